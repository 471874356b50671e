' Keeps the main form's view of the mesh network in step with per-node data, and switches the
' interface language at run time. A timer tick advances a per-slot contact counter and places each
' node box in one of two picture boxes. The tick also lights that box's signal bars and rebuilds
' its tooltip text. The tooltip's Popup handler reads the same counters to choose between a
' Missing and an Active title. Each language handler sets the thread's UI culture first, then
' reapplies resources to Form1, Node_Commands, Form2, Form5 and Form3. Setting the culture must
' come first, because ApplyResources reads the current UI culture.
Imports System.DirectoryServices
Imports System.Threading
Imports System.ComponentModel
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once per tick. It advances each reporting node's contact timer, moves nodes between the
    ''' active and missing panels, redraws the signal bars and sets each node box's tooltip text.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim tooltip_text As String
        Dim ResxHndlr As New ResourceHandler
        Dim dBm As Integer

        ' The countdown is shown before it is decremented, so the first tick shows the starting
        ' value; nothing here stops it from going below zero.
        Form3.Label1.Text = ResxHndlr.GetTranslatedString("RemainingSearchTime") & CStr(Network_Detect_Time) & " sec"
        Network_Detect_Time = Network_Detect_Time - 1
        ' Node_Timer's length sets how many slots are visited; Node, R_S_S_I and PctArray are read
        ' with the same index, so each must be at least as long.
        For index = 0 To Node_Timer.Length - 1

            ' A slot counts as reporting only when it holds a node number other than -1 and a
            ' nonzero signal reading. VB's And evaluates both sides. Slots that fail this test
            ' keep their panel and get the no-contact tooltip.
            If Node(index) <> -1 And R_S_S_I(index) <> 0 Then
                ' One tick adds one to the count, and the Last Contact line formats it as minutes
                ' and seconds, so each tick is read as one second.
                Node_Timer(index) = Node_Timer(index) + 1

                ' The monitor node never moves to PictureBox1, however large its count grows.
                If (Node_Timer(index) > node_timeout And Node(index) <> monitor_id) Then

                    ' Remove does nothing when the box is not in that panel, so the same move can
                    ' safely repeat on every tick.
                    PictureBox2.Controls.Remove(PctArray(index))
                    PictureBox1.Controls.Add(PctArray(index))

                    ' Bars are child controls 2 to 7 of each node box; control 1 holds the model
                    ' text. Clearing every bar shows a missing node with no signal.
                    For bar_index = 2 To 7
                        PctArray(index).Controls(bar_index).BackColor = Color.Empty
                    Next
                Else
                    PictureBox1.Controls.Remove(PctArray(index))
                    PictureBox2.Controls.Add(PctArray(index))

                    For bar_index = 2 To 7
                        ' Bar n lights only when the reading exceeds RSSI_STEP times n. For
                        ' example, if RSSI_STEP were 20, a reading of 90 lights bars 2, 3 and 4
                        ' (thresholds 40, 60, 80) and clears bars 5 to 7 (100, 120, 140).
                        If (R_S_S_I(index) > RSSI_STEP * bar_index) Then
                            PctArray(index).Controls(bar_index).BackColor = Color.Green
                        Else
                            PctArray(index).Controls(bar_index).BackColor = Color.Empty
                        End If
                    Next
                End If
                ' Model and Device_ID are indexed by the node number held in the slot, not by the
                ' slot index.
                PctArray(index).Controls(1).Text = Model(Node(index))
                tooltip_text = vbCrLf & ResxHndlr.GetTranslatedString("Node") & Space(1) & Node(index) & vbCrLf

                ' The / operator yields a Double, which is rounded to the nearest integer (ties to
                ' even) on assignment. Worked example: a reading of 204 gives (204-35)*86/169 =
                ' 86, then 86-106+100 = 80 dBm. A reading of 35 gives -6.
                dBm = ((R_S_S_I(index) - 35) * 86 / 169) - 106 + 100
                tooltip_text = tooltip_text & "RSSI:  " & vbTab & vbTab & dBm & " dBm" & vbCrLf
                tooltip_text = tooltip_text & ResxHndlr.GetTranslatedString("DeviceID") & vbTab
                ' Three zero bytes mean no ID is known, so NA is shown instead of 000000.
                If Device_ID(Node(index), 0) = 0 And Device_ID(Node(index), 1) = 0 And Device_ID(Node(index), 2) = 0 Then
                    tooltip_text &= ResxHndlr.GetTranslatedString("NA")
                Else
                    ' Bytes are written from index 2 down to 0, each padded to two uppercase hex
                    ' digits. For example, bytes 5, 163 and 1 at indexes 0, 1 and 2 give "01A305".
                    If Device_ID(Node(index), 2) < 16 Then
                        tooltip_text = tooltip_text & "0" & Hex(Device_ID(Node(index), 2))
                    Else
                        tooltip_text &= Hex(Device_ID(Node(index), 2))
                    End If
                    If Device_ID(Node(index), 1) < 16 Then
                        tooltip_text = tooltip_text & "0" & Hex(Device_ID(Node(index), 1))
                    Else
                        tooltip_text &= Hex(Device_ID(Node(index), 1))
                    End If
                    If Device_ID(Node(index), 0) < 16 Then
                        tooltip_text = tooltip_text & "0" & Hex(Device_ID(Node(index), 0))
                    Else
                        tooltip_text &= Hex(Device_ID(Node(index), 0))
                    End If
                End If
                tooltip_text &= vbCrLf
                ' Int truncates to whole minutes, and Mod gives the remaining seconds, so a count
                ' of 135 shows "2min  15sec".
                tooltip_text = tooltip_text & ResxHndlr.GetTranslatedString("LastContact") & vbTab & Int(Node_Timer(index) / 60) & "min  " & (Node_Timer(index) Mod 60) & "sec"

            Else
                tooltip_text = vbCrLf & ResxHndlr.GetTranslatedString("Node") & Space(1) & Node(index) & vbCrLf
                ' The monitor's caption is a fixed literal, not a translated resource string.
                If (Node(index) <> monitor_id) Then
                    tooltip_text &= ResxHndlr.GetTranslatedString("NoContactYet")
                Else
                    tooltip_text &= "Mesh Monitor"
                End If

            End If
            ' Every slot's tooltip text is replaced on every tick, so a popup shows the state from
            ' the latest tick.
            ToolTip3.SetToolTip(PctArray(index), tooltip_text)


        Next
        ' Runs once per tick, after every slot has been updated.
        update_tooltipbox()

    End Sub
    Private Sub ToolTip3_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip3.Popup
        Dim index As Integer
        Dim ResxHndlr As New ResourceHandler

        ' The slot is found through the control's TabIndex, so each box in PctArray must have a
        ' TabIndex equal to its array position.
        index = e.AssociatedControl.TabIndex

        ' The title depends only on Node_Timer, not on the signal reading. A count of -1 also
        ' shows Missing, while the monitor node always shows Active.
        If (Node_Timer(index) > node_timeout Or Node_Timer(index) = -1) And Node(index) <> monitor_id Then
            ToolTip3.ToolTipTitle = ResxHndlr.GetTranslatedString("Missing")
        Else
            ToolTip3.ToolTipTitle = ResxHndlr.GetTranslatedString("Active")
        End If


    End Sub
    'Language switch
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        ' The checkbox's visibility is saved here and put back after its resources are reapplied,
        ' so a stored Visible value cannot override the current state.
        Dim cbx_visibility As Boolean = CheckBox1.Visible
        ' ComponentResourceManager.ApplyResources without a culture argument uses
        ' CurrentUICulture, so this assignment must precede every ApplyResources call below.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("en")
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim resxhndlr As New ResourceHandler

        ' Only Form1's top-level controls are visited; menu items are reached separately below.
        For Each c As Control In Controls
            If TypeOf c Is Button Then
                resources.ApplyResources(c, c.Name)
                ' Button1 is re-placed 75 pixels in from the form's right edge at y 58. This runs
                ' after each button's resources are applied, because those resources can reset its
                ' location.
                Button1.Location = New Point(Me.Width - Button1.Width - 75, 58)
            End If
            If TypeOf c Is Label Then
                resources.ApplyResources(c, c.Name)
                ' The labels are hidden while they are moved and shown again afterwards. This
                ' block runs once for each Label in Controls and recomputes the same positions
                ' each time. Label2's text is rebuilt from mesh_id unless mesh_id is -1.
                Label2.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                If mesh_id <> -1 Then
                    Label2.Text = resxhndlr.GetTranslatedString("MeshID") & mesh_id
                End If
                ' Label3 and Label4 are centred over their panels, 5 pixels below each panel's
                ' top. For example, a panel at X 20 and 400 wide with a 60-wide label gives
                ' 20+200-30 = 190. In English, Label2 sits 70 pixels left of PictureBox2's centre.
                Label1.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 + 170, PictureBox2.Location.Y - 30)
                Label2.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 - 70, PictureBox2.Location.Y - 40)
                Label3.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 - Label3.Width / 2, PictureBox2.Location.Y + 5)
                Label4.Location = New Point(PictureBox1.Location.X + PictureBox1.Width / 2 - Label4.Width / 2, PictureBox1.Location.Y + 5)

                Label2.Visible = True
                Label3.Visible = True
                Label4.Visible = True

            End If
            If TypeOf c Is CheckBox Then
                resources.ApplyResources(c, c.Name)
                CheckBox1.Visible = cbx_visibility
            End If


            ' Only top-level menu items and their first-level drop-down items get resources.
            ' DirectCast throws an InvalidCastException if a top-level item is not a
            ' ToolStripMenuItem.
            If TypeOf c Is MenuStrip Then
                Dim menu As MenuStrip = c

                For i As Integer = 0 To menu.Items.Count - 1
                    resources.ApplyResources(menu.Items(i), menu.Items(i).Name)
                    For j As Integer = 0 To DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems.Count - 1
                        resources.ApplyResources(DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems(j), DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems(j).Name)
                    Next j
                Next i
            End If
        Next

        'Change language on forms

        Dim resources1 As New System.ComponentModel.ComponentResourceManager(GetType(Node_Commands))
        ' Node_Commands' top-level controls get their resources first; "$this" then applies the
        ' form's own entries, such as its caption.
        For Each c As Control In Node_Commands.Controls
            resources1.ApplyResources(c, c.Name)
        Next
        resources1.ApplyResources(Node_Commands, "$this")
        ' Label1 is placed for the English caption length. Its text is rebuilt with
        ' Node_Commands.index, because the resource text has just replaced it.
        Node_Commands.Label1.Location = New Point(124, 9)
        Node_Commands.Label1.Text = resxhndlr.GetTranslatedString("Node") & Space(1) & Node_Commands.index
        ' ToolTip titles are not controls, so the loop above does not reach them and each title is
        ' set from the translated strings.
        Node_Commands.ToolTip1.ToolTipTitle = resxhndlr.GetTranslatedString("NodeStatus")
        Node_Commands.ToolTip2.ToolTipTitle = resxhndlr.GetTranslatedString("FaultDetails")
        Node_Commands.ToolTip3.ToolTipTitle = resxhndlr.GetTranslatedString("IdInformation")
        Node_Commands.ToolTip4.ToolTipTitle = resxhndlr.GetTranslatedString("AlarmBatteryVoltage")
        Node_Commands.ToolTip5.ToolTipTitle = resxhndlr.GetTranslatedString("FaultEventsLog")

        Dim resources2 As New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        For Each c As Control In Form2.Controls
            resources2.ApplyResources(c, c.Name)
        Next
        resources2.ApplyResources(Form2, "$this")

        Dim resources3 As New System.ComponentModel.ComponentResourceManager(GetType(Form5))
        ' Form5 receives only its form-level resources; its controls are not visited.
        resources3.ApplyResources(Form5, "$this")

        Dim resources4 As New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        For Each c As Control In Form3.Controls
            resources4.ApplyResources(c, c.Name)
        Next
        resources4.ApplyResources(Form3, "$this")
    End Sub

    Private Sub GermanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GermanToolStripMenuItem.Click
        Dim cbx_visibility As Boolean = CheckBox1.Visible
        ' Same sequence as the English handler, with the "de" culture.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("de")
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim resxhndlr As New ResourceHandler

        For Each c As Control In Controls
            If TypeOf c Is Button Then
                resources.ApplyResources(c, c.Name)
                Button1.Location = New Point(Me.Width - Button1.Width - 75, 58)
            End If
            If TypeOf c Is Label Then
                resources.ApplyResources(c, c.Name)
                Label2.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                If mesh_id <> -1 Then
                    Label2.Text = resxhndlr.GetTranslatedString("MeshID") & mesh_id
                End If
                Label1.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 + 170, PictureBox2.Location.Y - 30)
                ' In German, Label2 sits 120 pixels left of PictureBox2's centre.
                Label2.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 - 120, PictureBox2.Location.Y - 40)
                Label3.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 - Label3.Width / 2, PictureBox2.Location.Y + 5)
                Label4.Location = New Point(PictureBox1.Location.X + PictureBox1.Width / 2 - Label4.Width / 2, PictureBox1.Location.Y + 5)

                Label2.Visible = True
                Label3.Visible = True
                Label4.Visible = True

            End If
            If TypeOf c Is CheckBox Then
                resources.ApplyResources(c, c.Name)
                CheckBox1.Visible = cbx_visibility
            End If


            If TypeOf c Is MenuStrip Then
                Dim menu As MenuStrip = c

                For i As Integer = 0 To menu.Items.Count - 1
                    resources.ApplyResources(menu.Items(i), menu.Items(i).Name)
                    For j As Integer = 0 To DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems.Count - 1
                        resources.ApplyResources(DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems(j), DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems(j).Name)
                    Next j
                Next i
            End If
        Next

        'Change language on forms
        Dim resources1 As New System.ComponentModel.ComponentResourceManager(GetType(Node_Commands))
        For Each c As Control In Node_Commands.Controls
            resources1.ApplyResources(c, c.Name)
        Next
        resources1.ApplyResources(Node_Commands, "$this")
        ' Label1 is moved to x 98 to suit the German caption length.
        Node_Commands.Label1.Location = New Point(98, 9)
        Node_Commands.Label1.Text = resxhndlr.GetTranslatedString("Node") & Space(1) & Node_Commands.index
        Node_Commands.ToolTip1.ToolTipTitle = resxhndlr.GetTranslatedString("NodeStatus")
        Node_Commands.ToolTip2.ToolTipTitle = resxhndlr.GetTranslatedString("FaultDetails")
        Node_Commands.ToolTip3.ToolTipTitle = resxhndlr.GetTranslatedString("IdInformation")
        Node_Commands.ToolTip4.ToolTipTitle = resxhndlr.GetTranslatedString("AlarmBatteryVoltage")
        Node_Commands.ToolTip5.ToolTipTitle = resxhndlr.GetTranslatedString("FaultEventsLog")

        Dim resources2 As New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        For Each c As Control In Form2.Controls
            resources2.ApplyResources(c, c.Name)
        Next
        resources2.ApplyResources(Form2, "$this")

        Dim resources3 As New System.ComponentModel.ComponentResourceManager(GetType(Form5))
        resources3.ApplyResources(Form5, "$this")

        Dim resources4 As New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        For Each c As Control In Form3.Controls
            resources4.ApplyResources(c, c.Name)
        Next
        resources4.ApplyResources(Form3, "$this")

    End Sub

    ''' <summary>
    ''' This is the same as the English handler except for the culture and the label offsets.
    ''' Nederlands uses it too, with its own culture and the French offsets.
    ''' </summary>
    Private Sub FrenchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrenchToolStripMenuItem.Click, NederlandsToolStripMenuItem.Click
        Dim cbx_visibility As Boolean = CheckBox1.Visible
        ' Any sender other than the Nederlands item, including the French item, selects "fr".
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(If(sender Is NederlandsToolStripMenuItem, "nl", "fr"))
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim resxhndlr As New ResourceHandler

        For Each c As Control In Controls
            If TypeOf c Is Button Then
                resources.ApplyResources(c, c.Name)
                Button1.Location = New Point(Me.Width - Button1.Width - 75, 58)
            End If
            If TypeOf c Is Label Then
                resources.ApplyResources(c, c.Name)
                Label2.Visible = False
                Label3.Visible = False
                Label4.Visible = False
                If mesh_id <> -1 Then
                    Label2.Text = resxhndlr.GetTranslatedString("MeshID") & mesh_id
                End If
                Label1.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 + 170, PictureBox2.Location.Y - 30)
                ' In French and Dutch, Label2 sits 100 pixels left of PictureBox2's centre.
                Label2.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 - 100, PictureBox2.Location.Y - 40)
                Label3.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 - Label3.Width / 2, PictureBox2.Location.Y + 5)
                Label4.Location = New Point(PictureBox1.Location.X + PictureBox1.Width / 2 - Label4.Width / 2, PictureBox1.Location.Y + 5)

                Label2.Visible = True
                Label3.Visible = True
                Label4.Visible = True

            End If
            If TypeOf c Is CheckBox Then
                resources.ApplyResources(c, c.Name)
                CheckBox1.Visible = cbx_visibility
            End If


            If TypeOf c Is MenuStrip Then
                Dim menu As MenuStrip = c

                For i As Integer = 0 To menu.Items.Count - 1
                    resources.ApplyResources(menu.Items(i), menu.Items(i).Name)
                    For j As Integer = 0 To DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems.Count - 1
                        resources.ApplyResources(DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems(j), DirectCast(menu.Items(i), ToolStripMenuItem).DropDownItems(j).Name)
                    Next j
                Next i
            End If
        Next

        'Change language on forms
        Dim resources1 As New System.ComponentModel.ComponentResourceManager(GetType(Node_Commands))
        For Each c As Control In Node_Commands.Controls
            resources1.ApplyResources(c, c.Name)
        Next
        resources1.ApplyResources(Node_Commands, "$this")
        ' This position is specific to French (and Dutch) and matches the length of its caption.
        Node_Commands.Label1.Location = New Point(114, 9)
        Node_Commands.Label1.Text = resxhndlr.GetTranslatedString("Node") & Space(1) & Node_Commands.index
        Node_Commands.ToolTip1.ToolTipTitle = resxhndlr.GetTranslatedString("NodeStatus")
        Node_Commands.ToolTip2.ToolTipTitle = resxhndlr.GetTranslatedString("FaultDetails")
        Node_Commands.ToolTip3.ToolTipTitle = resxhndlr.GetTranslatedString("IdInformation")
        Node_Commands.ToolTip4.ToolTipTitle = resxhndlr.GetTranslatedString("AlarmBatteryVoltage")
        Node_Commands.ToolTip5.ToolTipTitle = resxhndlr.GetTranslatedString("FaultEventsLog")

        Dim resources2 As New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        For Each c As Control In Form2.Controls
            resources2.ApplyResources(c, c.Name)
        Next
        resources2.ApplyResources(Form2, "$this")

        Dim resources3 As New System.ComponentModel.ComponentResourceManager(GetType(Form5))
        resources3.ApplyResources(Form5, "$this")

        Dim resources4 As New System.ComponentModel.ComponentResourceManager(GetType(Form3))
        For Each c As Control In Form3.Controls
            resources4.ApplyResources(c, c.Name)
        Next
        resources4.ApplyResources(Form3, "$this")
    End Sub

End Class
