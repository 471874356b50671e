' Handles the node map and the operator's command menu for a mesh network reached over a serial
' port. check_node places nodes into a fixed grid of picture boxes and clear_nodes empties it. The
' hover box is filled by update_tooltipbox from the slot arrays Node, R_S_S_I, Device_ID and
' Node_Timer, all indexed by a control's TabIndex. Each menu handler builds an ASCII or byte
' command, writes it through Form2.SerialPort1 and prepends a log entry to Form5.TextBox1 so the
' newest text stays on top. Several handlers then set Current_Message and Current_SID before
' calling display_message_box, and the missing-node commands first have Node_Commands.update_map
' fill the shared Map bytes used as payload.
Imports System
Imports System.Threading
Imports Microsoft.Win32
Imports System.DirectoryServices
Imports System.IO.Ports
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the per-node command form for the clicked button. The button's TabIndex is the slot
    ''' index that check_node assigned, so Node(TabIndex) yields the node id, which is passed both
    ''' as index and as a string Tag before the form is shown.
    ''' </summary>
    Public Sub ClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim BtnTabIndex As Integer = CType(sender, Button).TabIndex

        Node_Commands.index = Node(BtnTabIndex)            ' Pass index to another form
        Node_Commands.Tag = CStr(Node(BtnTabIndex))

        Dim rm As New ResourceHandler()

        Node_Commands.Label1.Text = rm.GetTranslatedString("Node") + Space(1) + CStr(Node_Commands.index)
        Node_Commands.Select()
        Node_Commands.Show()

    End Sub

    ''' <summary>
    ''' Refreshes ToolTipBox for the slot in current_tooltipbox_index, which the hover handlers set
    ''' first. Controls(0) holds active or missing status, (1) the node id, (2) RSSI, (3) the device
    ''' id and (4) the last-contact time or a placeholder; the box is then moved next to the mouse.
    ''' </summary>
    Public Sub update_tooltipbox()
        Dim rssi As Integer
        Dim info_text As String

        Dim array_index As Integer = current_tooltipbox_index

        ' An out-of-range slot index returns without touching the box, so it keeps whatever text
        ' it last showed.
        If array_index < 0 Or array_index >= PctArray.Length Then
            Exit Sub
        End If
        Dim rm As New ResourceHandler()

        ' SID and Control Status
        info_text = Space(2) + rm.GetTranslatedString("Node") + ":" + Space(1) + CStr(Node(array_index))
        ToolTipBox.Controls(1).Text = info_text

        ' SN and RSSI

        If Node(array_index) <> -1 And R_S_S_I(array_index) <> 0 Then

            ' Only slots with a real node id (not -1) and a nonzero RSSI reach here, and
            ' clear_nodes resets both to those values. The raw reading is scaled to dBm: raw 204
            ' gives (204-35)*86/169 = 86, then 86-106+100 = 80, so the two constants act as a net
            ' offset of -6.
            rssi = CInt((R_S_S_I(array_index) - 35) * 86 / 169 - 106 + 100)
            info_text = Space(2) + rm.GetTranslatedString("RSSI") + CStr(rssi) + " dBm"
            ToolTipBox.Controls(2).Text = info_text

            info_text = Space(2) + rm.GetTranslatedString("DeviceID")

            ' An all-zero three-byte id counts as not received, matching the zeros clear_nodes
            ' stores. Here Device_ID is indexed by the node id, not the slot, so the node id must
            ' lie within that array's first dimension.
            If Device_ID(Node(array_index), 0) = 0 And Device_ID(Node(array_index), 1) = 0 And Device_ID(Node(array_index), 2) = 0 Then
                info_text = info_text + rm.GetTranslatedString("NA")
            Else
                ' Bytes print most significant first (index 2, 1, 0), each as two hex digits with
                ' a leading zero below 16; bytes 1, 0x2A and 0xFF give 012AFF.
                If Device_ID(Node(array_index), 2) < 16 Then
                    info_text = info_text + "0" + Hex(Device_ID(Node(array_index), 2))
                Else
                    info_text = info_text + Hex(Device_ID(Node(array_index), 2))
                End If
                If Device_ID(Node(array_index), 1) < 16 Then
                    info_text = info_text + "0" + Hex(Device_ID(Node(array_index), 1))
                Else
                    info_text = info_text + Hex(Device_ID(Node(array_index), 1))
                End If
                If Device_ID(Node(array_index), 0) < 16 Then
                    info_text = info_text + "0" + Hex(Device_ID(Node(array_index), 0))
                Else
                    info_text = info_text + Hex(Device_ID(Node(array_index), 0))
                End If
            End If

            ToolTipBox.Controls(3).Text = info_text

            ' Node_Timer is shown as minutes and seconds: 125 becomes 2min 5sec through
            ' Int(125/60) and 125 Mod 60.
            info_text = Space(2) + rm.GetTranslatedString("LastContact") + CStr(Int(Node_Timer(array_index) / 60)) + "min " + CStr(Node_Timer(array_index) Mod 60) + "sec"
            ToolTipBox.Controls(4).Text = info_text

        Else
            ToolTipBox.Controls(2).Text = ""
            ToolTipBox.Controls(3).Text = ""

            ' Without contact data, the monitor's own slot is labelled as the mesh monitor rather
            ' than as not yet contacted.
            If Node(array_index) <> monitor_id Then
                info_text = Space(2) + rm.GetTranslatedString("NoContactYet")
            Else
                info_text = "  " + "Mesh Monitor"
            End If

            ToolTipBox.Controls(4).Text = info_text

        End If

        ' Active or Missing Node
        If (Node_Timer(array_index) > node_timeout Or Node_Timer(array_index) = -1) And Node(array_index) <> monitor_id Then
            ' A slot shows as missing when its timer exceeds node_timeout or is still -1 from
            ' clear_nodes. The monitor's slot is exempt and always shows as active.
            ToolTipBox.Controls(0).ForeColor = System.Drawing.Color.Red
            ToolTipBox.Controls(0).Text = Space(1) + rm.GetTranslatedString("Missing")
        Else
            ToolTipBox.Controls(0).ForeColor = System.Drawing.Color.Green
            ToolTipBox.Controls(0).Text = Space(1) + rm.GetTranslatedString("Active")
        End If

        ' pop the tooltipbox to the left of mouse if mouse is beyond nodes  thresholds
        If (System.Windows.Forms.Control.MousePosition.X - Me.Location.X) > (Me.Size.Width - ToolTipBox.Size.Width) Then
            ' Mouse positions are screen coordinates, so the form's location is subtracted. When
            ' the mouse is closer to the right edge than the box's width, the box is pinned 50
            ' pixels in from that edge instead of following the cursor; in both cases the -10
            ' lifts it slightly above the cursor.
            ToolTipBox.Location = New System.Drawing.Point((Me.Size.Width - ToolTipBox.Size.Width - 50), (System.Windows.Forms.Control.MousePosition.Y - Me.Location.Y - 10))
        Else
            ToolTipBox.Location = New System.Drawing.Point((System.Windows.Forms.Control.MousePosition.X - Me.Location.X), (System.Windows.Forms.Control.MousePosition.Y - Me.Location.Y - 10))
        End If

    End Sub

    ''' <summary>
    ''' Stores the picture box's TabIndex so that update_tooltipbox reads the same slot, then shows
    ''' the filled box.
    ''' </summary>
    Public Sub MouseHoverHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        current_tooltipbox_index = CType(sender, MyPictureBox).TabIndex

        update_tooltipbox()

        ToolTipBox.Visible = True

    End Sub

    ''' <summary>
    ''' Button variant of the hover handler; it relies on the button's TabIndex matching its slot in
    ''' the same way.
    ''' </summary>
    Public Sub MouseOnButtonHoverHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        current_tooltipbox_index = CType(sender, Button).TabIndex

        update_tooltipbox()

        ToolTipBox.Visible = True


    End Sub

    ''' <summary>
    ''' Only hides the box; current_tooltipbox_index keeps its last value.
    ''' </summary>
    Public Sub MouseLeaveHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        ToolTipBox.Visible = False

    End Sub

    Public Sub MouseOnButtonLeaveHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        ToolTipBox.Visible = False

    End Sub


    ''' <summary>
    ''' Returns through index the grid slot holding node_id, adding the node when it is absent. The
    ''' search scans all NRow*NCol slots and keeps the last match. A new node goes into slot
    ''' Number_Of_Nodes, so slots fill in arrival order, and callers must keep Number_Of_Nodes below
    ''' the number of slots.
    ''' </summary>
    Private Sub check_node(ByVal node_id As Integer, ByRef index As Integer)


        Dim found_flag As Boolean = False
        Dim i As Integer
        Dim x_row, y_row, y_col, x_position, y_position As Integer

        i = 0

        While i <= (NRow * NCol) - 1
            If Node(i) = node_id Then
                found_flag = True
                index = i
            End If
            i += 1
        End While

        If found_flag = False Then

            index = Number_Of_Nodes

            Node(index) = node_id

            ' The column is index Mod cols, and the row is twice (index \ cols) plus index Mod 2,
            ' so alternate slots drop one row. With cols = 4, slot 5 gives y_col 1, y_row 2 and
            ' x_row 1, which is row 3.
            x_row = index Mod 2
            y_row = (index \ cols) * 2
            y_col = index Mod cols

            ' The monitor's slot gets a flat border, a green background and a second label. Other
            ' nodes get a 3D border and a grey built from RGB_Light in all three channels.
            If node_id = monitor_id Then
                PctArray(index).BorderStyle = BorderStyle.FixedSingle
                PctArray(index).BackColor = Color.DarkSeaGreen
                PctArray(index).Controls(0).Text = "SID" + " " + CStr(node_id)
                PctArray(index).Controls(1).Text = "Monitor"
            Else
                PctArray(index).BorderStyle = BorderStyle.Fixed3D
                PctArray(index).BackColor = Color.FromArgb(RGB_Light, RGB_Light, RGB_Light)
                PctArray(index).Controls(0).Text = "SID" + " " + CStr(node_id)
            End If


            ' TabIndex on the box and on its first label is the slot index that the click and
            ' hover handlers read back to find the node.
            PctArray(index).Controls(0).TabIndex = index
            PctArray(index).TabIndex = index

            x_position = loc_x_ref + y_col * loc_x_offset
            y_position = loc_y_ref + (x_row + y_row) * loc_y_offset

            PctArray(index).Location = New Point(x_position, y_position)

            PctArray(index).Visible = True
            PctArray(index).Refresh()

            ' The count rises only after the slot is placed, so the next new node takes the
            ' following slot.
            Number_Of_Nodes += 1

        End If

    End Sub
 

    ''' <summary>
    ''' Resets every slot to its empty markers: -1 for Node, Node_Timer and the status fields, 0 for
    ''' RSSI and the ids, and a three-space Model. check_node and update_tooltipbox rely on Node =
    ''' -1 meaning empty and Node_Timer = -1 meaning never heard.
    ''' </summary>
    Private Sub clear_nodes()

        Dim i As Integer
        Dim j As Integer


        For i = 0 To PctArray.Length - 1
            PctArray(i).Visible = False
            PctArray(i).Controls(0).Text = ""
            PctArray(i).Controls(1).Text = ""
            Node(i) = -1
            Node_Timer(i) = -1
            R_S_S_I(i) = 0
            Model(i) = "   "
            Mod_ID(i, 0) = 0
            Mod_ID(i, 1) = 0
            Device_ID(i, 0) = 0
            Device_ID(i, 1) = 0
            Device_ID(i, 2) = 0
            Device_Priority(i) = 0
            BV(i) = -1
            BVNL(i) = -1
            BVWL(i) = -1
            FS(i) = -1
            FW_REV(i) = -1
            CRITICAL_FAULTS(i) = -1
            FAULTS_0x71(i) = -1
            Fault_Events_log(i) = -1


            ' Each box is moved from PictureBox2 back into PictureBox1, so boxes shown in the
            ' second panel return to the first.
            PictureBox2.Controls.Remove(PctArray(i))
            PictureBox1.Controls.Add(PctArray(i))
            ' Child controls 2 through 7 of every box lose their indicator colour, so each box
            ' must have at least eight children.
            For j = 2 To 7

                PctArray(i).Controls(j).BackColor = Color.Empty

            Next


        Next
        ' Zeroed after the loop so that check_node starts filling from slot 0 again.
        Number_Of_Nodes = 0

    End Sub

    ''' <summary>
    ''' Maps a numeric model id to a model name through v. Any unlisted id, including 0, gives the
    ''' translated Unknown text, and ids 907 and 1219 yield the same name.
    ''' </summary>
    Private Sub get_model(ByVal id As Integer, ByRef v As String)

        Select Case id
            Case 743
                v = "WSM-1"
            Case 785
                v = "WST-630"
            Case 888
                v = "W2-CO-10X"
            Case 907
                v = "W2-SVP-630"
            Case 930
                v = "W2-LFS-630"
            Case 1022
                v = "IFG-100"
            Case 1052
                v = "IFG-200"
            Case 1041
                v = "WHT-630"
            Case 1044
                v = "WHM-1"
            Case 1093
                v = "W2-TSL"
            Case 1148
                v = "ST-630-DE"
            Case 1157
                v = "WETA-10X"
            Case 1219
                v = "W2-SVP-630"
            Case Else
                Dim rm As New ResourceHandler()
                v = rm.GetTranslatedString("Unknown")
        End Select

    End Sub

    ''' <summary>
    ''' Like get_model but keyed on a separate numbering, so one model has different ids in the two
    ''' tables. Unlisted values again give the translated Unknown text.
    ''' </summary>
    Private Sub get_priority_model(ByVal id As Integer, ByRef v As String)

        Select Case id
            Case 1
                v = "WETA-10X"
            Case 65
                v = "W2-CO-10X"
            Case 129
                v = "WST-630"
            Case 130
                v = "WHT-630"
            Case 134
                v = "WSM-1"
            Case 135
                v = "WHM-1"
            Case 196
                v = "W2-TSL"
            Case 199
                v = "IFG-100"
            Case 200
                v = "IFG-200"
            Case 201
                v = "Gateway"
            Case 250
                v = "W2-LFS-630"
            Case 255
                v = "W2-SVP-630"
            Case Else
                Dim rm As New ResourceHandler()
                v = rm.GetTranslatedString("Unknown")
        End Select

    End Sub


    Private Sub SerialPortToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialPortToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Sends the two-character command &gt;M and logs it. It also clears Learn_In_Flag first, which
    ''' no other handler here does.
    ''' </summary>
    Sub MeshMonitorInformationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MeshMonitorInformationToolStripMenuItem.Click

        Dim out_tx As String

        Learn_In_Flag = False


        ' >M  
        'Send message 
        Try

            ' Each handler logs the menu item's text from its fifth character on, followed by
            ' NormalMessageBarrier, above the existing log.
            Form5.TextBox1.Text = Mid(MeshMonitorInformationToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text

            out_tx = ">" + "M"
            ' A write failure such as a closed port throws, and the catch shows it in a message
            ' box, so the TX log line is skipped.
            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            CommandToolStripMenuItem.HideDropDown()


        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Sub

    Private Sub LocateFaultyAlarmsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocateFaultyAlarmsToolStripMenuItem.Click

        Dim out_tx As String

        ' >L 
        'Send message 

        Try

            Form5.TextBox1.Text = Mid(LocateFaultyAlarmsToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text

            ' Same send-and-log sequence as >M, using the command >L.
            out_tx = ">" + "L"
            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            CommandToolStripMenuItem.HideDropDown()
            ' display_message_box reads Current_Message, so it is set before the call.
            Current_Message = 97
            display_message_box()

        Catch ex As Exception
            MsgBox(ex.ToString())

        End Try

    End Sub

    Private Sub MissingNodesCheckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MissingNodesCheckToolStripMenuItem.Click

        ' Builds a ten-byte frame from two header bytes followed by the eight Map bytes. The 0xFF
        ' filler is fully overwritten by the loop below.
        Dim message_array_tx() As Byte = {&HD3, &H4, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF}
        Dim out_tx As String
        Dim i As Integer

        ' 0xD3 0x04 Extended Learn in
        'Send message 
        Try

            message_array_tx(0) = &HD3
            message_array_tx(1) = &H4

            ' The log text writes a literal 0x0 before the second header byte, which gives two
            ' digits only because that byte is below 16.
            out_tx = "0x" + Hex(message_array_tx(0)) + " 0x0" + Hex(message_array_tx(1))

            ' update_map must run before the loop, because the loop copies Map as it stands for
            ' the CHECKNODES case.
            Node_Commands.update_map(NODEUPDATE.CHECKNODES)

            For i = 0 To 7

                message_array_tx(i + 2) = Map(i)

                ' Each payload byte is logged as two hex digits, so 5 appears as 0x05 and 200 as
                ' 0xC8.
                If message_array_tx(i + 2) < 16 Then

                    out_tx = out_tx + " " + "0x0" + Hex(message_array_tx(i + 2))

                Else

                    out_tx = out_tx + " " + "0x" + Hex(message_array_tx(i + 2))

                End If

            Next

            Form5.TextBox1.Text = Mid(MissingNodesCheckToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text

            ' All ten bytes go out in one Write. Current_SID &H99 distinguishes this message from
            ' the remove command, which uses &HAA with the same Current_Message.
            Form2.SerialPort1.Write(message_array_tx, 0, 10)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            Current_Message = 215
            Current_SID = &H99

            display_message_box()

        Catch ex As Exception
            MsgBox(ex.ToString())

        End Try

    End Sub

    ''' <summary>
    ''' Asks for confirmation before sending the removal frame and returns early with a notice when
    ''' Missing_Map is 0.
    ''' </summary>
    Private Sub RemoveMissingNodesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveMissingNodesToolStripMenuItem.Click

        Dim display_msg As String
        Dim message_array_tx() As Byte = {&HD3, &H4, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &HFF}
        Dim out_tx As String
        Dim i As Integer

        Dim rm As New ResourceHandler()

        Try
            If Missing_Map = 0 Then
                MsgBox(rm.GetTranslatedString("NoMissingNodesToBeRemoved"), , rm.GetTranslatedString("NetworkReOrganiseConfirmation"))
                Exit Sub
            End If
            display_msg = rm.GetTranslatedString("RemoveMissingNodes") + "?" + vbCrLf + "("
            For i = 0 To 63
                ' In VB, >> binds tighter than And, so this tests bit i; when bits 3 and 10 are
                ' set the text lists (3,10).
                If (Missing_Map >> i And &H1) = 1 Then
                    display_msg = display_msg + CStr(i) + ","
                End If
            Next
            ' Overwrites the trailing comma with the closing bracket. Missing_Map is nonzero here,
            ' so at least one id was appended and the last character is a comma.
            Mid(display_msg, display_msg.Length, 1) = ")"

            If MsgBox(display_msg, vbYesNo, rm.GetTranslatedString("NetworkReOrganiseConfirmation")) = MsgBoxResult.Yes Then

                ' 0xD3 0x04 Extended Learn in
                'Send message 

                message_array_tx(0) = &HD3
                message_array_tx(1) = &H4

                out_tx = "0x" + Hex(message_array_tx(0)) + " 0x0" + Hex(message_array_tx(1))

                ' Same frame layout as the check command, but update_map is told REMOVEMISSING
                ' before Map is copied.
                Node_Commands.update_map(NODEUPDATE.REMOVEMISSING)

                For i = 0 To 7

                    message_array_tx(i + 2) = Map(i)

                    If message_array_tx(i + 2) < 16 Then

                        out_tx = out_tx + " " + "0x0" + Hex(message_array_tx(i + 2))

                    Else

                        out_tx = out_tx + " " + "0x" + Hex(message_array_tx(i + 2))

                    End If

                Next

                Form5.TextBox1.Text = Mid(RemoveMissingNodesToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text

                Form2.SerialPort1.Write(message_array_tx, 0, 10)
                Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

                Current_Message = 215
                Current_SID = &HAA

                display_message_box()

            End If

        Catch ex As Exception

            MsgBox(ex.ToString())
        End Try

    End Sub


    ''' <summary>
    ''' Async, so the one-second pause does not block the UI. Before sending &gt;N with the chosen
    ''' SID, it writes a four-byte frame to the first listed node whose id differs from the target,
    ''' then waits.
    ''' </summary>
    Public Async Sub RemoteSIDMapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteSIDMapToolStripMenuItem.Click

        Dim out_tx As String
        Dim i, j As Integer
        Dim message_array_tx() As Byte

        ' >N + SID
        ' User selects SID - i
        'Send message 
        Try

            Form5.TextBox1.Text = Mid(RemoteSIDMapToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text


            ' Val reads the leading number of the combo text, so empty or non-numeric text yields
            ' 0. Values under 16 get a leading zero, so 10 gives >N 0A.
            i = CInt(Val(ToolStripComboBox2.Text))

            If i < 16 Then
                out_tx = ">" + "N" + " " + "0" + Hex(i)
            Else
                out_tx = ">" + "N" + " " + Hex(i)
            End If

            ' Before doing the REORG, send "y" to the first other node
            ' Wait for 1s and then do the reorg

            For j = 1 To Number_Of_Nodes
                ' Walks slots 0 to Number_Of_Nodes-1. If there are no nodes, or every node equals
                ' the target, the extra frame and the delay are skipped.
                If Node(j - 1) <> i Then

                    ReDim message_array_tx(3)
                    message_array_tx(0) = &H3E
                    message_array_tx(1) = &H79
                    ' CByte throws for node ids outside 0 to 255, and the exception is shown by
                    ' the catch below.
                    message_array_tx(2) = CByte(Node(j - 1))
                    message_array_tx(3) = &H40

                    Form2.SerialPort1.Write(message_array_tx, 0, 4)
                    ' Waits one second without holding the UI thread, so the form still responds.
                    Await Tasks.Task.Delay(1000)
                    Exit For

                End If
            Next

            ' A pending network join in Form3 is ended before the command goes out, hiding its
            ' picture and re-enabling both buttons.
            If Network_Join_Flag Then
                Form3.PictureBox1.Visible = False
                Form3.Button1.Enabled = True
                Form3.Button2.Enabled = True
                Network_Join_Flag = False
            End If

            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            CommandToolStripMenuItem.HideDropDown()

            Current_Message = 228
            Current_SID = CByte(i)

            display_message_box()

        Catch ex As Exception

            MsgBox(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Has no Handles clause here. It writes a fixed three-byte frame without a Try, so a port
    ''' error reaches the caller, and its log header reuses the mesh monitor menu item's text.
    ''' </summary>
    Private Sub LearnInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim out_tx As String
        Dim message_array_tx() As Byte = {&HD3, &H12, &H1}

        ' 0xD3 0x12 0x01
        'Send message 
        Form5.TextBox1.Text = Mid(MeshMonitorInformationToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text

        Form2.SerialPort1.Write(message_array_tx, 0, 3)

        out_tx = "0xD3 0x12 0x01"
        Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text
        CommandToolStripMenuItem.HideDropDown()

    End Sub

    ''' <summary>
    ''' Sends &gt;R without a SID and shows no message box afterwards, unlike the status and test
    ''' commands.
    ''' </summary>
    Private Sub MissingNodesReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MissingNodesReportToolStripMenuItem.Click

        Dim out_tx As String

        ' >R at the monitor Id
        'Send message 
        Try

            Form5.TextBox1.Text = Mid(MissingNodesReportToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text

            out_tx = ">" + "R"

            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            CommandToolStripMenuItem.HideDropDown()

        Catch ex As Exception

            MsgBox(ex.ToString())
        End Try

    End Sub


    Private Sub AlarmStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlarmStatusToolStripMenuItem.Click

        Dim out_tx As String
        Dim i As Integer

        ' >S + SID
        'Send message 
        Try

            Form5.TextBox1.Text = Mid(AlarmStatusToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text


            ' Same parsing as the SID map command: empty text gives SID 0, and values under 16 are
            ' padded to two hex digits.
            i = CInt(Val(ToolStripComboBox3.Text))

            If i < 16 Then
                out_tx = ">" + "S" + " " + "0" + Hex(i)
            Else
                out_tx = ">" + "S" + " " + Hex(i)
            End If

            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            CommandToolStripMenuItem.HideDropDown()

            ' Current_SID keeps the target node for display_message_box.
            Current_Message = 217
            Current_SID = CByte(i)

            display_message_box()

        Catch ex As Exception

            MsgBox(ex.ToString())
        End Try

    End Sub

    Private Sub TestAlarmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestAlarmToolStripMenuItem.Click

        Dim out_tx As String
        Dim i As Integer

        ' >T + SID
        'Send message 
        Try

            Form5.TextBox1.Text = Mid(TestAlarmToolStripMenuItem.Text, 5) + vbCrLf + NormalMessageBarrier + vbCrLf + Form5.TextBox1.Text

            ' Same as the status command but uses ToolStripComboBox4, the letter T and a different
            ' Current_Message.
            i = CInt(Val(ToolStripComboBox4.Text))

            If i < 16 Then
                out_tx = ">" + "T" + " " + "0" + Hex(i)
            Else
                out_tx = ">" + "T" + " " + Hex(i)
            End If

            Form2.SerialPort1.Write(out_tx)
            Form5.TextBox1.Text = "TX>" + vbCrLf + out_tx + vbCrLf + Form5.TextBox1.Text

            CommandToolStripMenuItem.HideDropDown()

            Current_Message = 112
            Current_SID = CByte(i)

            display_message_box()

        Catch ex As Exception

            MsgBox(ex.ToString())
        End Try

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        ' Resets the scroll bar and its saved copy together, so the refresh redraws the first
        ' panel from the top.
        vScrollBar1.Value = 0
        vscrollBar1Saved = 0
        refresh_picturebox1_nodes_display()
    End Sub

    Private Sub PictureBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.DoubleClick
        ' Same reset for the second panel, keeping vScrollBar2 and vscrollBar2Saved in step.
        vScrollBar2.Value = 0
        vscrollBar2Saved = 0
        refresh_picturebox2_nodes_display()
    End Sub
End Class
