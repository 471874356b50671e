Public Class Form8

    Private Sub Form8_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Items.AddRange([Enum].GetNames(GetType(Device_Type)))
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Sends the Z-Wave fault packet: the Z-Wave header of the other Z-Wave packets (opcode
    ''' &amp;H71, ZWave_ID0 to 2, ZWave_PR), then the device type DT and the fault flags SF.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DT = CType(ComboBox1.SelectedIndex, Device_Type)
        SF = 0
        For Each c As CheckBox In {CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, CheckBox6}
            If c.Checked Then SF = SF Or CType(c.Tag, SmokeFaults)
        Next

        Dim PacketArray() As Byte = {&H71, ZWave_ID0, ZWave_ID1, ZWave_ID2, ZWave_PR, CByte(DT), CByte(SF)}

        'Send Packet
        Try
            Form5.TextBox1.Text = Mid(Form1.FaultZWaveToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 7)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
