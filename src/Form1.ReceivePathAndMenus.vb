Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses the frames the mesh monitor sends and updates the state the forms read. Each frame
    ''' is one line of text: "#", a letter, its data bytes in two hex digits each, "*", then the
    ''' CRC-16 (CRCByte, starting from 0) of the letter and the data bytes in four hex digits.
    ''' A line cut off at the end of a batch waits in input_str for the rest. value gets the
    ''' chirp count of an "H" frame.
    ''' </summary>
    Private Sub parse_frames(ByVal received As String, ByRef value As Integer)
        Dim rm As New ResourceHandler()
        Dim frame As String
        Dim d() As Byte
        Dim index As Integer
        Dim sid As Integer

        input_str = input_str & received
        Do While InStr(input_str, vbLf) > 0
            frame = Trim(Strings.Left(input_str, InStr(input_str, vbLf) - 1)).Replace(vbCr, "")
            input_str = Mid(input_str, InStr(input_str, vbLf) + 1)
            d = frame_bytes(frame)
            If d Is Nothing Then Continue Do
            sid = If(d.Length > 0, d(0), -1)

            Select Case Mid(frame, 2, 1)

                Case "M"    ' monitor SID, mesh ID (3 bytes), mesh SID map (8 bytes)
                    Dim new_mesh As Integer = d(1) Or (CInt(d(2)) << 8) Or (CInt(d(3)) << 16)
                    If mesh_id <> -1 And new_mesh <> mesh_id Then clear_nodes()
                    mesh_id = new_mesh
                    monitor_id = d(0)
                    Mesh_Map = to_map(d, 4, Nothing)
                    Label2.Text = rm.GetTranslatedString("MeshID") & mesh_id
                    check_node(monitor_id, index)
                    PictureBox1.Controls.Remove(PctArray(index))
                    PictureBox2.Controls.Add(PctArray(index))
                    If Network_Join_Flag Then
                        Form3.PictureBox1.Visible = False
                        Form3.Button1.Enabled = True
                        Form3.Button2.Enabled = True
                        Network_Join_Flag = False
                    End If

                Case "Z"    ' the monitor was reset
                    clear_nodes()

                Case "N"    ' node report: SID, model id (2 bytes), priority, RSSI, device id (3 bytes)
                    store_model(sid, d(1), d(2), d(3))
                    Device_ID(sid, 0) = d(5)
                    Device_ID(sid, 1) = d(6)
                    Device_ID(sid, 2) = d(7)
                    check_node(sid, index)
                    R_S_S_I(index) = d(4)
                    Node_Timer(index) = 0

                Case "C"    ' delivery confirmation: SID, delivered, map of the nodes that did not answer
                    Confirmation_Map = to_map(d, 2, Confirm_Map)
                    answer(Message_Respone.CONFIRM, d(1) = 1)

                Case "S"    ' status: SID, fault status, critical faults (2 bytes)
                    FS(sid) = d(1)
                    CRITICAL_FAULTS(sid) = d(2) Or (CInt(d(3)) << 8)
                    answer(Message_Respone.STATUS, True)

                Case "I"    ' ID information: SID, device id (3 bytes), firmware revision, model id (2 bytes), priority
                    Device_ID(sid, 0) = d(1)
                    Device_ID(sid, 1) = d(2)
                    Device_ID(sid, 2) = d(3)
                    FW_REV(sid) = d(4)
                    store_model(sid, d(5), d(6), d(7))
                    answer(Message_Respone.ID, True)

                Case "F"    ' fault details: SID, fault bits (2 bytes)
                    FAULTS_0x71(sid) = d(1) Or (CInt(d(2)) << 8)
                    answer(Message_Respone.FAULTS, True)

                Case "B"    ' battery: SID, BV, BVNL, BVWL in mV (2 bytes each)
                    BV(sid) = d(1) Or (CInt(d(2)) << 8)
                    BVNL(sid) = d(3) Or (CInt(d(4)) << 8)
                    BVWL(sid) = d(5) Or (CInt(d(6)) << 8)
                    answer(Message_Respone.BATTERY, True)

                Case "E"    ' fault events log: SID, number of fault events recorded
                    Fault_Events_log(sid) = d(1)
                    answer(Message_Respone.EEPROM, d(1) <> 0)

                Case "R"    ' remote SID map: SID, the SID map that node holds
                    Remote_Map = to_map(d, 1, Rem_Map)
                    answer(Message_Respone.SIDMAP, True)

                Case "X"    ' missing nodes map
                    Missing_Map = to_map(d, 0, Miss_Map)
                    answer(Message_Respone.MISSING, True)

                Case "H"    ' chirps heard in the last interval
                    value = d(0)

                Case "W"    ' another network heard: mesh magic (3 bytes), its SID map
                    If External_Hacking Then network_heard(d)

            End Select
        Loop
    End Sub

    ''' <summary>
    ''' The data bytes of a frame whose checksum is right (letter not included), or Nothing.
    ''' </summary>
    Private Function frame_bytes(ByVal frame As String) As Byte()
        Dim star As Integer = InStr(frame, "*")

        If Strings.Left(frame, 1) <> "#" Or star < 3 Or (star - 3) Mod 2 <> 0 Then Return Nothing

        Dim d((star - 3) \ 2 - 1) As Byte
        crc = 0
        CRCByte(CByte(Asc(Mid(frame, 2, 1))))
        For i As Integer = 0 To d.Length - 1
            d(i) = CByte(Val("&H" & Mid(frame, 3 + 2 * i, 2)))
            CRCByte(d(i))
        Next
        If Hex(crc).PadLeft(4, "0"c) <> UCase(Mid(frame, star + 1, 4)) Then Return Nothing
        Return d
    End Function

    ' Eight map bytes, least significant first, as a 64-bit map; copied into map_bytes if given.
    Private Function to_map(ByVal d() As Byte, ByVal start As Integer, ByVal map_bytes() As Byte) As ULong
        Dim m As ULong = 0

        For i As Integer = 0 To 7
            If map_bytes IsNot Nothing Then map_bytes(i) = d(start + i)
            m = m Or (CULng(d(start + i)) << (8 * i))
        Next
        Return m
    End Function

    Private Sub store_model(ByVal sid As Integer, ByVal id_low As Byte, ByVal id_high As Byte, ByVal priority As Byte)
        Dim rm As New ResourceHandler()

        Mod_ID(sid, 0) = id_low
        Mod_ID(sid, 1) = id_high
        Device_Priority(sid) = priority
        get_model(id_low + 256 * id_high, Model(sid))
        If Model(sid) = rm.GetTranslatedString("Unknown") Then get_priority_model(priority, Model(sid))
    End Sub

    ' An answer goes to the Form4 dialog only while it is waiting for one.
    Private Sub answer(ByVal kind As Message_Respone, ByVal success As Boolean)
        If Form4.Visible Then update_display_message_box(kind, success)
        If Node_Commands.Visible Then Node_Commands.update_tooltips()
    End Sub

    ''' <summary>
    ''' Lists a network heard during detection on Form3: a new one gets a radio button (its Tag is
    ''' the mesh ID) and a text box; one already listed is updated.
    ''' </summary>
    Private Sub network_heard(ByVal d() As Byte)
        Dim rm As New ResourceHandler()
        Dim tag As Integer = d(0) Or (CInt(d(1)) << 8) Or (CInt(d(2)) << 16)
        Dim found As Boolean
        Dim n As Integer
        Dim sids As String = ""
        Dim count As Integer = 0

        CheckTag(tag, found, n)
        If Not found Then
            n = RemoteNetworkIndex
            ReDim Preserve Network(n), NetworkBox(n), NetworkTextBox(n)
            NetworkBox(n) = New RadioButton With {.Tag = tag, .Location = New Point(12, 10 + 40 * n), .Width = 100}
            NetworkTextBox(n) = New TextBox With {.ReadOnly = True, .Multiline = True, .Location = New Point(115, 10 + 40 * n), .Size = New Size(315, 34)}
            Form3.Controls.Add(NetworkBox(n))
            Form3.Controls.Add(NetworkTextBox(n))
            RemoteNetworkIndex += 1
            NetworkCounts += 1
        End If

        Network(n).MeshMagic0 = d(0)
        Network(n).MeshMagic1 = d(1)
        Network(n).MeshMagic2 = d(2)
        Network(n).Counter += 1
        Network(n).SIDMap = to_map(d, 3, Nothing)
        For i As Integer = 0 To 63
            If ((Network(n).SIDMap >> i) And 1UL) = 1 Then
                sids = sids & i & ","
                count += 1
            End If
        Next

        NetworkBox(n).Text = rm.GetTranslatedString("Network") & " " & n
        NetworkTextBox(n).Text = rm.GetTranslatedString("NetworkID") & tag & "   " & rm.GetTranslatedString("NetworkNodes") & count & vbCrLf & rm.GetTranslatedString("SIDMAP") & "(" & sids.TrimEnd(","c) & ")"
        Form5.TextBox3.Select(0, 0)
        Form5.TextBox3.SelectedText = SniffedMessageBarrier & vbCrLf & NetworkTextBox(n).Text & vbCrLf & SniffedMessageBarrier & vbCrLf
        Form5.TextBox3.Invalidate()
    End Sub

    ' Ends a network detection whose time has run out.
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        If External_Hacking And Network_Detect_Time <= 0 Then Form3.stop_detection()
    End Sub

    Private Sub ChirpMonitorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChirpMonitorToolStripMenuItem.Click
        Dim rm As New ResourceHandler()
        Dim out_tx As String

        ' ">C 01" starts the monitor's chirp count, ">C 00" stops it.
        Try
            Form5.TextBox1.Text = ChirpMonitorToolStripMenuItem.Text + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text
            out_tx = ">" + "C" + " " + If(monitor_chirps, "00", "01")
            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            monitor_chirps = Not monitor_chirps
            ChirpMonitorToolStripMenuItem.Text = rm.GetTranslatedString(If(monitor_chirps, "StopChirpMonitor", "StartChirpMonitor"))
        Catch ex As Exception
            MessageBox.Show(rm.GetTranslatedString("SerialPortSetupError"), rm.GetTranslatedString("Error_"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub JoinNetworkExternallyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JoinNetworkExternallyToolStripMenuItem.Click
        Form3.Show()
    End Sub

    Private Sub MessagesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MessagesToolStripMenuItem.Click
        Form5.Show()
    End Sub

    ' Ticks the language in force.
    Private Sub LanguageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LanguageToolStripMenuItem.Click
        Dim language As String = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName

        EnglishToolStripMenuItem.Checked = (language <> "de" And language <> "fr" And language <> "nl")
        GermanToolStripMenuItem.Checked = (language = "de")
        FrenchToolStripMenuItem.Checked = (language = "fr")
        NederlandsToolStripMenuItem.Checked = (language = "nl")
    End Sub

    Private Sub UserManualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserManualToolStripMenuItem.Click
        Dim manual As String = Path.Combine(Path.GetTempPath(), "MM_User_Manual.pdf")

        Try
            File.WriteAllBytes(manual, My.Resources.MM_User_Manual)
            Process.Start(manual)
        Catch ex As Exception
            Dim res As New ResourceHandler
            MessageBox.Show(res.GetTranslatedString("UnableToOpenHelpFile"), res.GetTranslatedString("Error_"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox(My.Application.Info.Title & vbCrLf & My.Application.Info.Version.ToString(), MsgBoxStyle.Information, AboutToolStripMenuItem.Text)
    End Sub

    ' The banner shows or hides CheckBox1.
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        CheckBox1.Visible = Not CheckBox1.Visible
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ToolTipBox.Visible = False
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ToolTipBox.Visible = False
    End Sub

    Private Sub vScrollBar1_scroll(sender As Object, e As ScrollEventArgs)
        scroll_nodes(PictureBox1, e.NewValue - vscrollBar1Saved)
        vscrollBar1Saved = e.NewValue
    End Sub

    Private Sub vScrollBar2_scroll(sender As Object, e As ScrollEventArgs)
        scroll_nodes(PictureBox2, e.NewValue - vscrollBar2Saved)
        vscrollBar2Saved = e.NewValue
    End Sub

    Private Sub scroll_nodes(ByVal panel As PictureBox, ByVal change As Integer)
        For Each box As MyPictureBox In panel.Controls.OfType(Of MyPictureBox)()
            box.Top -= change
        Next
    End Sub

    Private Sub refresh_picturebox1_nodes_display()
        layout_nodes(PictureBox1, vscrollBar1Saved)
    End Sub

    Private Sub refresh_picturebox2_nodes_display()
        layout_nodes(PictureBox2, vscrollBar2Saved)
    End Sub

    ''' <summary>
    ''' Lays the node boxes now in the panel out again in check_node's grid, in slot order and with
    ''' no gaps, shifted up by the panel's scroll position.
    ''' </summary>
    Private Sub layout_nodes(ByVal panel As PictureBox, ByVal scroll As Integer)
        Dim position As Integer = 0

        For i As Integer = 0 To PctArray.Length - 1
            If Node(i) <> -1 And panel.Controls.Contains(PctArray(i)) Then
                PctArray(i).Location = New Point(loc_x_ref + (position Mod cols) * loc_x_offset, loc_y_ref + ((position Mod 2) + (position \ cols) * 2) * loc_y_offset - scroll)
                position += 1
            End If
        Next
    End Sub

End Class
