Public Class Form3

    ''' <summary>
    ''' Starts or stops listening for other mesh networks. While External_Hacking is set the
    ''' receive path lists each network heard on this form; Form1's Timer3 stops the search once
    ''' Network_Detect_Time has run out.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rm As New ResourceHandler()

        If External_Hacking Then
            stop_detection()
        Else
            send_detect(1)
            External_Hacking = True
            Network_Detect_Time = 60
            Button1.Text = rm.GetTranslatedString("StopNetworkDetection")
            Form1.Timer3.Enabled = True
        End If
    End Sub

    Public Sub stop_detection()
        Dim rm As New ResourceHandler()

        External_Hacking = False
        Form1.Timer3.Enabled = False
        Button1.Text = rm.GetTranslatedString("StartNetworkDetection")
        send_detect(0)
    End Sub

    ' ">D 01" asks the monitor to listen for other networks, ">D 00" to stop.
    Private Sub send_detect(ByVal listen As Integer)
        Dim out_tx As String = ">" + "D" + " " + "0" + CStr(listen)

        Try
            Form5.TextBox1.Text = Button1.Text + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text
            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text
        Catch ex As Exception
            Dim res As New ResourceHandler
            MessageBox.Show(res.GetTranslatedString("SerialPortSetupError"), res.GetTranslatedString("Error_"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the network picked in the list: 0xD3 0x05, its three mesh magic bytes and its SID
    ''' map, least significant byte first. Nothing is sent while no network is picked.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim picked As Integer = -1
        Dim out_tx As String = ""

        For i As Integer = 1 To RemoteNetworkIndex - 1
            If Form1.NetworkBox(i).Checked Then picked = i
        Next
        If picked = -1 Then Exit Sub

        If External_Hacking Then stop_detection()

        Form1.NewNetworkData(0) = &HD3
        Form1.NewNetworkData(1) = &H5
        Form1.NewNetworkData(2) = Form1.Network(picked).MeshMagic0
        Form1.NewNetworkData(3) = Form1.Network(picked).MeshMagic1
        Form1.NewNetworkData(4) = Form1.Network(picked).MeshMagic2
        For i As Integer = 0 To 7
            Form1.NewNetworkData(i + 5) = CByte((Form1.Network(picked).SIDMap >> (8 * i)) And &HFFUL)
        Next
        For i As Integer = 0 To 12
            out_tx = out_tx + "0x" + Hex(Form1.NewNetworkData(i)).PadLeft(2, "0"c) + " "
        Next

        Try
            Form5.TextBox1.Text = Button2.Text + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text
            Form2.SerialPort1.Write(Form1.NewNetworkData, 0, 13)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            ' The receive path ends the join when the monitor reports the new mesh ID.
            Network_Join_Flag = True
            PictureBox1.Visible = True
            Button1.Enabled = False
            Button2.Enabled = False
        Catch ex As Exception
            Dim res As New ResourceHandler
            MessageBox.Show(res.GetTranslatedString("SerialPortSetupError"), res.GetTranslatedString("Error_"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
