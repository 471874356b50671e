Public Class Node_Commands

    ''' <summary>
    ''' The SID of the node this window is for. Form1's ClickHandler sets it before showing the
    ''' window.
    ''' </summary>
    Public index As Integer

    ''' <summary>
    ''' Fills Form1.Map(0) to Map(7) with the SID map to send after &amp;HD3 &amp;H04, bit i of the
    ''' 64-bit map standing for SID i, least significant byte first.
    ''' </summary>
    Friend Sub update_map(ByVal mode As NODEUPDATE)
        Dim new_map As ULong = Form1.Mesh_Map

        Select Case mode
            Case NODEUPDATE.REMOVEMISSING
                new_map = new_map And Not Form1.Missing_Map
            Case NODEUPDATE.REMOVENODE
                new_map = new_map And Not (1UL << index)
        End Select

        For i As Integer = 0 To 7
            Form1.Map(i) = CByte((new_map >> (8 * i)) And &HFFUL)
        Next
    End Sub

    ''' <summary>
    ''' Sends ">" + letter + " " + the SID in two hex digits, logs it in Form5 as the Form1
    ''' commands do, and opens the Form4 dialog for the request.
    ''' </summary>
    Private Sub send_request(ByVal letter As String, ByVal request As Byte, ByVal title As String)
        Dim out_tx As String

        Try
            Form5.TextBox1.Text = title + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text

            out_tx = ">" + letter + " " + Hex(index).PadLeft(2, "0"c)
            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            Current_Message = request
            Current_SID = CByte(index)
            display_message_box()

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        send_request("S", 217, Button1.Text)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        send_request("F", 114, Button2.Text)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        send_request("I", 218, Button3.Text)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        send_request("B", 199, Button4.Text)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        send_request("E", 197, Button5.Text)
    End Sub

    ' Removes this node: the mesh map without it goes to the monitor as 0xD3 0x04 + map.
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim message_array_tx(9) As Byte
        Dim out_tx As String = "0xD3 0x04"

        Try
            update_map(NODEUPDATE.REMOVENODE)
            message_array_tx(0) = &HD3
            message_array_tx(1) = &H4
            For i As Integer = 0 To 7
                message_array_tx(i + 2) = Form1.Map(i)
                out_tx = out_tx + " 0x" + Hex(Form1.Map(i)).PadLeft(2, "0"c)
            Next

            Form5.TextBox1.Text = Button6.Text + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text
            Form2.SerialPort1.Write(message_array_tx, 0, 10)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            Current_Message = 215
            Current_SID = CByte(index)
            display_message_box()

        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    Private Sub Node_Commands_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        update_tooltips()
    End Sub

    ''' <summary>
    ''' Puts this node's last reported values into the tooltips of its request buttons. The
    ''' receive path calls it again each time it stores a new answer. -1 means not reported yet.
    ''' </summary>
    Public Sub update_tooltips()
        Dim rm As New ResourceHandler()
        Dim na As String = rm.GetTranslatedString("InformationNA")
        Dim s As String
        Dim sid As Integer = index

        If sid < 0 Or sid >= Form1.Model.Length Then Exit Sub

        ' Status: the fault status and the critical faults that are set
        If Form1.FS(sid) = -1 Then
            s = na
        Else
            s = rm.GetTranslatedString("NodeStatus") + ":" + vbTab + rm.GetTranslatedString(If(Form1.FS(sid) = 0, "Ok", "Failed"))
            s += fault_lines(Form1.CRITICAL_FAULTS(sid), True)
        End If
        ToolTip1.SetToolTip(Button1, s)

        ' Fault details: every fault position of the node's device type, passed or failed
        If Form1.FAULTS_0x71(sid) = -1 Then
            s = na
        Else
            s = Form1.Model(sid).Trim() + fault_lines(Form1.FAULTS_0x71(sid), False)
        End If
        ToolTip2.SetToolTip(Button2, s)

        ' ID information
        If Form1.FW_REV(sid) = -1 Then
            s = na
        Else
            s = rm.GetTranslatedString("DeviceID") + vbTab + Hex(Form1.Device_ID(sid, 2)).PadLeft(2, "0"c) + Hex(Form1.Device_ID(sid, 1)).PadLeft(2, "0"c) + Hex(Form1.Device_ID(sid, 0)).PadLeft(2, "0"c) + vbCrLf
            s += rm.GetTranslatedString("FWREV") + vbTab + CStr(Form1.FW_REV(sid)) + vbCrLf + Form1.Model(sid).Trim()
        End If
        ToolTip3.SetToolTip(Button3, s)

        ' Battery voltages in mV: plain, with no load and with load
        If Form1.BV(sid) = -1 Then
            s = na
        Else
            s = rm.GetTranslatedString("BatteryVoltage") + vbTab + CStr(Form1.BV(sid)) + " mV" + vbCrLf + "BVNL" + vbTab + CStr(Form1.BVNL(sid)) + " mV" + vbCrLf + "BVWL" + vbTab + CStr(Form1.BVWL(sid)) + " mV"
        End If
        ToolTip4.SetToolTip(Button4, s)

        ' Fault events log: the number of fault events the node has recorded
        If Form1.Fault_Events_log(sid) = -1 Then
            s = na
        ElseIf Form1.Fault_Events_log(sid) = 0 Then
            s = rm.GetTranslatedString("NoPreviousFaultEvents")
        Else
            s = rm.GetTranslatedString("FaultEventsRecordExist") + ": " + CStr(Form1.Fault_Events_log(sid))
        End If
        ToolTip5.SetToolTip(Button5, s)
    End Sub

    ''' <summary>
    ''' One line per fault position of the node's device type (positions named "NA" left out):
    ''' the name, Spaces tabs, then Fail where the bit is set and Pass where not. With only_failed
    ''' the positions that pass are left out too.
    ''' </summary>
    Private Function fault_lines(ByVal bits As Integer, ByVal only_failed As Boolean) As String
        Dim rm As New ResourceHandler()
        Dim t As Faults = status(device_type(Form1.Model(index).Trim()))
        Dim s As String = ""

        For b As Integer = 0 To 15
            If t.Name(b) <> "NA" And (Not only_failed Or ((bits >> b) And 1) = 1) Then
                s += vbCrLf + rm.GetTranslatedString(t.Name(b)) + StrDup(t.Spaces(b), vbTab) + rm.GetTranslatedString(If(((bits >> b) And 1) = 1, t.Fail(b), t.Pass(b)))
            End If
        Next
        Return s
    End Function

    ''' <summary>
    ''' The fault table a model's faults are read with: the mains (AC) smoke and heat alarms, the
    ''' heat, CO, WETA, SVP and LFS models, and the smoke layout for every other model.
    ''' </summary>
    Private Function device_type(ByVal model As String) As Device_Type
        Select Case model
            Case "WSM-1"
                Return Device_Type.ACSMOKE
            Case "WHT-630"
                Return Device_Type.HEAT
            Case "WHM-1"
                Return Device_Type.ACHEAT
            Case "W2-CO-10X"
                Return Device_Type.CO
            Case "WETA-10X"
                Return Device_Type.WETA
            Case "W2-SVP-630"
                Return Device_Type.SVP
            Case "W2-LFS-630"
                Return Device_Type.LFS
            Case Else
                Return Device_Type.SMOKE
        End Select
    End Function

End Class
