''' <summary>
''' Drives the program's default form instances (Form1, Form2, Form5 and the others) through clicks
''' and direct handler calls. It checks their labels, menus, dialogs and logs against Device, which
''' each test starts with a node list and queries with Heard and Log. Every class shares the same
''' forms, globals such as node_timeout, and the node panels. Later tests therefore rely on state
''' left by earlier ones: SID 5 from the receive tests, the four nodes back after the reset, and the
''' open port. Conditions that arrive later are handed to Until as lambdas, while Check takes a
''' result at once.
''' </summary>
Public Class StartAndSerialTests

    ''' <summary>
    ''' Only the startup message, the English menu texts and the two panel labels are checked, so
    ''' this must run before any language switch.
    ''' </summary>
    Public Sub Start_shows_the_main_window_in_English()
        Form1.Show()
        Until(Function() MessageSaid("Connect the mesh monitor"), "the StartupMessage box")
        Check(Form1.Visible And Form1.FileToolStripMenuItem.Text = "&File" And Form1.CommandToolStripMenuItem.Text = "&Command", "English menus")
        Check(Form1.Label3.Text = "Active Nodes" And Form1.Label4.Text = "Missing Nodes", "the panel labels")
    End Sub

    ''' <summary>
    ''' Runs before Device.Start, so no serial port is open yet. Button1 reports the setup error,
    ''' and each listed menu handler is expected to end in its own Catch with a
    ''' NullReferenceException message, leaving the program running.
    ''' </summary>
    Public Sub Commands_with_no_port_set_up_say_so_and_the_program_goes_on()
        Form1.Button1.PerformClick()
        Until(Function() MessageSaid("Set up the serial port first"), "SerialPortSetupError")
        For Each item In {Form1.MissingNodesReportToolStripMenuItem, Form1.RequestLocalSIDMapToolStripMenuItem, Form1.TestNodeZWaveToolStripMenuItem,
                          Form1.AlarmZWaveToolStripMenuItem, Form1.AlarmStopZWaveToolStripMenuItem, Form1.GetRMIDToolStripMenuItem}
            ' Clearing Messages before each click ties the NullReferenceException message to that
            ' one item.
            Messages.Clear()
            item.PerformClick()
            Until(Function() MessageSaid("NullReferenceException"), "the handler's own message for " & item.Text)
        Next
        Messages.Clear()
        Form1.FaultZWaveToolStripMenuItem.PerformClick()
        ' The Z-Wave fault item only opens Form8; the send happens on Form8's Button1, which is
        ' where this message comes from. Hide leaves Form8 for the fault test further down.
        Form8.Button1.PerformClick()
        Until(Function() MessageSaid("NullReferenceException"), "Form8's own message")
        Form8.Hide()
    End Sub

    Public Sub File_Open_shows_the_bin_file_dialog()
        ' Both items share OpenFileDialog1, whose FileName must read "*.bin" after either click.
        Messages.Clear()
        Form1.ApplicationToolStripMenuItem.PerformClick()
        Check(MessageSaid("DialogForm") And Form1.OpenFileDialog1.FileName = "*.bin", "the Application file dialog")
        Messages.Clear()
        Form1.ConfigurationToolStripMenuItem.PerformClick()
        Check(MessageSaid("DialogForm") And Form1.OpenFileDialog1.FileName = "*.bin", "the Configuration file dialog")
    End Sub

    Public Sub Serial_setup_lists_the_port_opens_it_and_Cancel_hides()
        ' Device.Start brings up the port that this test and later ones use.
        Device.Start()
        Form1.SetupToolStripMenuItem.PerformClick()
        Check(Form2.Visible, "Form2 shown")
        ' Activated again while the port is open: the pick and the open port stay.
        Form2.ComboBox1.SelectedIndex = Form2.ComboBox1.Items.Count - 1
        Dim picked As Object = Form2.ComboBox1.SelectedItem
        ' Activating Form1 and opening setup again gives Form2 a second activation with the port
        ' already open.
        Form1.Activate()
        Pump(0.5)
        Form1.SetupToolStripMenuItem.PerformClick()
        Pump(0.5)
        Check(Equals(Form2.ComboBox1.SelectedItem, picked), "the pick kept: " & CStr(Form2.ComboBox1.SelectedItem))
        Messages.Clear()
        Form2.Button2.PerformClick()
        Check(Not Form2.Visible, "Cancel hides Form2")
        ' Emptying the RX log first means any "RX2" seen after Cancel comes from polling that kept
        ' running.
        Form5.TextBox3.Text = ""
        Until(Function() Form5.TextBox3.Text.Contains("RX2"), "polling to go on")
        Check(Form2.SerialPort1.IsOpen And Not MessageSaid("not available"), "the open port kept")
    End Sub

    Public Sub Setup_OK_with_no_port_chosen_says_SerialPortConnectionError()
        ' SelectedIndex -1 leaves no port chosen, so OK must report the connection error and leave
        ' Form1.Timer1 stopped.
        Form1.SetupToolStripMenuItem.PerformClick()
        Form2.ComboBox1.SelectedIndex = -1
        Form2.Button1.PerformClick()
        Check(MessageSaid("Unable to open the serial port") And Not Form1.Timer1.Enabled, "SerialPortConnectionError and no polling")
        ' Restores the port for the tests that follow, since the failed OK left polling off.
        Device.Start()
    End Sub

    Public Sub Learn_In_reaches_the_monitor_and_is_logged()
        ' Button1 is Learn In. Device.Heard confirms the 0xD3 0x12 0x01 bytes, and the sent log
        ' shows them after a "TX>" line.
        Form1.Button1.PerformClick()
        Device.Heard("0xD3 0x12 0x01 learn in")
        Check(Form5.TextBox1.Text.Contains("TX>" & vbCrLf & "0xD3 0x12 0x01"), "Learn In in the sent log")
        ' Learn In makes every node announce itself, the silent one too.
        Until(Function() Box(Form1.PictureBox2, 12) IsNot Nothing Or Box(Form1.PictureBox1, 12) IsNot Nothing, "SID 12 to appear")
    End Sub

End Class

Public Class ReceivePathTests

    Public Sub Nodes_of_the_file_appear_with_SID_model_and_RSSI_bars()
        ' With no argument, Device.Start loads the default node list. Each node box holds its
        ' button at Controls(0), its model label at Controls(1) and six RSSI bars at Controls(2)
        ' to Controls(7).
        Device.Start()
        Until(Function() Box(Form1.PictureBox2, 5) IsNot Nothing And Box(Form1.PictureBox2, 9) IsNot Nothing, "SIDs 5 and 9 in the Active panel")
        Dim b As Control = Box(Form1.PictureBox2, 5)
        Check(b.Controls(1).Text = "WST-630", "model label of SID 5 (model id 785)")
        Check(Box(Form1.PictureBox2, 9).Controls(1).Text = "W2-CO-10X", "model label of SID 9")
        ' RSSI 150 lights the bars above 2*30, 3*30 and 4*30: bars 2 to 4.
        Until(Function() Enumerable.Range(2, 6).Count(Function(i) b.Controls(i).BackColor = Color.Green) = 3, "three RSSI bars")
        ' SID 1 is the monitor itself and gets the "Monitor" label rather than a model name.
        Check(Box(Form1.PictureBox2, 1).Controls(1).Text = "Monitor", "the monitor's own box")
        Check(Form1.Label2.Text = "Mesh ID: 4660", "the mesh ID label")
    End Sub

    Public Sub Hovering_a_node_shows_RSSI_device_ID_and_last_contact()
        ' Reuses the SID 5 box left by the test above. The tooltip box is found by its type name
        ' among Form1's controls. Its children are, in order, state, node, RSSI, device ID and
        ' last contact.
        Dim b As Control = Box(Form1.PictureBox2, 5)
        Form1.MouseHoverHandler(b, EventArgs.Empty)
        Dim tip As Control = Form1.Controls.Cast(Of Control)().First(Function(c) c.GetType().Name = "MyToolTipBox")
        Check(tip.Visible, "the tooltip box")
        Check(tip.Controls(1).Text.Contains("Node: 5") And tip.Controls(0).Text.Contains("Active"), "node and state")
        ' (150 - 35) * 86 / 169 - 6 = 52.52, rounded to 53; device ID 0A0312.
        Check(tip.Controls(2).Text.Contains("53 dBm") And tip.Controls(3).Text.Contains("0A0312") And tip.Controls(4).Text.Contains("Last Contact"), "RSSI, device ID and last contact: " & tip.Controls(2).Text & tip.Controls(3).Text)
        ' After the mouse leaves, Timer2 writes the node's text, device ID included, into ToolTip3
        ' on the node box itself.
        Form1.MouseLeaveHandler(b, EventArgs.Empty)
        Until(Function() Form1.ToolTip3.GetToolTip(b).Contains("0A0312"), "Timer2's text in the node box's tooltip")
    End Sub

    Public Sub A_silent_node_moves_to_Missing_after_node_timeout()
        ' Lowering node_timeout to 2 lets SID 12, which only answers Learn In, fall silent long
        ' enough to move to the Missing panel (PictureBox1) while SID 5 keeps answering. The value
        ' goes back to 185 for the later tests.
        node_timeout = 2
        Form1.Button1.PerformClick()
        Until(Function() Box(Form1.PictureBox1, 12) IsNot Nothing, "SID 12 in the Missing panel")
        Check(Box(Form1.PictureBox2, 5) IsNot Nothing, "live SID 5 still active")
        node_timeout = 185
    End Sub

    Public Sub Reset_monitor_reaches_the_stand_in_and_its_answer_shows_in_RX()
        ' Clearing the RX log first ties the "#Z" bytes to this reset's answer.
        Form5.TextBox3.Text = ""
        Form1.ResetMonitorToolStripMenuItem.PerformClick()
        Device.Heard("0xD3 0x12 0x65 reset")
        Check(Form5.TextBox1.Text.Contains("Reset Mesh Monitor"), "the sent log")
        ' "#Z" is 23 5A in the hex RX log.
        Until(Function() Form5.TextBox3.Text.Contains("RX2 23 5A"), "the reset answer in the RX log")
    End Sub

    Public Sub Frames_with_a_wrong_checksum_are_dropped_and_cut_frames_wait_for_the_rest()
        ' parse_frames takes the text and a second argument that it sets to the chirp count. A -1
        ' left in args(1) means no frame was accepted.
        Dim value As Integer = -1
        ' "*0000" does not match the CRC of "H" 0x05, so the whole frame is dropped.
        Dim args() As Object = {"#H05*0000" & vbCrLf, value}
        Run(Form1, "parse_frames", args)
        Check(CInt(args(1)) = -1, "a frame with a wrong CRC is dropped")
        ' CRC-16 0x8005 of "H" 0x05 is 0x301B; the frame comes in two batches.
        args = {"#H05*30", -1}
        ' Splitting the frame after "*30" checks that the partial text is held until "1B" and the
        ' line end arrive. The completed frame carries 05, which is read as 5.
        Run(Form1, "parse_frames", args)
        Check(CInt(args(1)) = -1, "half a frame waits")
        args = {"1B" & vbCrLf, -1}
        Run(Form1, "parse_frames", args)
        Check(CInt(args(1)) = 5, "the completed frame gives the chirp count 5, got " & CStr(args(1)))
    End Sub

End Class

Public Class CommandTests

    Public Sub View_Messages_opens_the_messages_window()
        ' Form5 is the messages window: its TextBox1 is the sent log and its TextBox3 the RX log
        ' that the other tests read.
        Form1.MessagesToolStripMenuItem.PerformClick()
        Check(Form5.Visible, "Form5 shown")
    End Sub

    Public Sub Each_plain_command_reaches_the_stand_in_and_is_logged_with_its_title()
        ' Sets the value the E8 command sends, which Device reads as "0xE8 0x5" and the sent log
        ' shows as "TX>E8 5".
        Form1.ToolStripComboBox1.Text = "5"
        ' Each tuple holds the menu item, the text Device.Heard must find and the title the sent
        ' log must show.
        Dim commands = {(Form1.MeshMonitorInformationToolStripMenuItem, ">M monitor information", "Mesh Monitor Information"),
                        (Form1.MissingNodesReportToolStripMenuItem, ">R missing nodes report", "Missing Nodes Report"),
                        (Form1.SaveNetworkInformationToolStripMenuItem, ">v save network", "Save Network Information"),
                        (Form1.RequestLocalSIDMapToolStripMenuItem, "0xD3 0x03 local SID map", "Request Local SID Map"),
                        (Form1.TestNodeZWaveToolStripMenuItem, "Z-Wave 0x70 test node from 112233", "Z-Wave Test Node"),
                        (Form1.AlarmZWaveToolStripMenuItem, "Z-Wave 0x50 alarm from", "Z-Wave Alarm"),
                        (Form1.AlarmStopZWaveToolStripMenuItem, "Z-Wave 0x51 alarm stop", "Z-Wave Alarm Stop"),
                        (Form1.GetRMIDToolStripMenuItem, "0xE6 RM ID request", "Get RM ID"),
                        (Form1.E8ToolStripMenuItem, "0xE8 0x5 branch request", "TX>E8 5"),
                        (Form1.E2ToolStripMenuItem, "0xE2 node count request", "TX>E2"),
                        (Form1.D1ToolStripMenuItem, "0xD1 mesh ID request", "TX>D1")}
        For Each entry In commands
            entry.Item1.PerformClick()
            Device.Heard(entry.Item2)
            Check(Form5.TextBox1.Text.Contains(entry.Item3), "the sent log to show " & entry.Item3)
        Next
        ' E6 sends the same request as Get RM ID above, so the log now holds it twice. Splitting
        ' on it gives three pieces, one more than the number of times it occurs.
        Form1.E6ToolStripMenuItem.PerformClick()
        Until(Function() Device.Log().Split({"0xE6 RM ID request"}, StringSplitOptions.None).Length = 3, "the second 0xE6")
        ' The E6 answer "#A" E6 + RM ID A1B2C3, least significant byte first: "C3B2A1".
        Until(Function() Form5.TextBox3.Text.Replace(vbCrLf, "").Contains("23 41 45 36 43 33 42 32 41 31"), "the RM ID answer in the RX log")
    End Sub

    Public Sub E8_with_a_value_CByte_refuses_sends_nothing()
        ' 300 is outside CByte's 0 to 255 range, so the handler's Catch shows Overflow. Cut to a
        ' byte, it would be 300 - 256 = 44 = 0x2C, which is why the log is searched for "0xE8
        ' 0x2C" after a 1.5 second pause.
        Messages.Clear()
        Form1.ToolStripComboBox1.Text = "300"
        Form1.E8ToolStripMenuItem.PerformClick()
        Until(Function() MessageSaid("Overflow"), "the handler's own Catch message")
        Pump(1.5)
        Check(Not Device.Log().Contains("0xE8 0x2C"), "nothing sent")
    End Sub

    Public Sub Command_menu_combos_list_the_known_nodes()
        ' Nodes 1, 5, 7 and 9 must be back after the reset before the menu combos are read.
        Until(Function() Number_Of_Nodes = 4, "the nodes back after the reset")
        ' Opening the Command menu fills ToolStripComboBox3 and ToolStripComboBox2 with the known
        ' SIDs, so both must hold the same count. HideDropDown closes the menu again for the next
        ' test.
        Form1.CommandToolStripMenuItem.PerformClick()
        Dim items = Form1.ToolStripComboBox3.Items.Cast(Of Object)().Select(Function(x) CInt(x)).ToList()
        Check(items.Contains(1) And items.Contains(5) And items.Contains(7) And items.Contains(9) And Form1.ToolStripComboBox2.Items.Count = items.Count, "the known SIDs: " & String.Join(",", items))
        Form1.CommandToolStripMenuItem.HideDropDown()
    End Sub

    Public Sub Locate_faulty_alarms_opens_dialog_97_and_OK_closes_it()
        ' Form4 is the result dialog, here number 97. Form1 stays disabled until CloseDialog.
        Form1.LocateFaultyAlarmsToolStripMenuItem.PerformClick()
        Device.Heard(">L locate faulty alarms")
        Check(Form4.Visible And Form4.TextBox1.Text = "Locate Faulty Alarms" And Not Form1.Enabled, "dialog 97 with Form1 disabled")
        Until(Function() Form4.TextBox2.Text.Contains("Message delivered"), "the delivery")
        CloseDialog()
    End Sub

    Public Sub Test_alarm_sends_T_with_the_picked_SID()
        ' The SID goes out as two hex digits, ">T 05".
        Form1.ToolStripComboBox4.Text = "5"
        Form1.TestAlarmToolStripMenuItem.PerformClick()
        Device.Heard(">T 05")
        Check(Form4.TextBox2.Text.Contains("Alarm#5 is being tested"), "dialog 112")
        CloseDialog()
    End Sub

    Public Sub Remote_SID_map_lists_that_nodes_SIDs()
        Form1.ToolStripComboBox2.Text = "7"
        ' Clearing the sent log lets the first check show that nothing has gone out at the click
        ' itself. The ">N 07" request only follows about a second after another node is woken,
        ' hence the 0.9 s bound.
        Form5.TextBox1.Text = ""
        Dim clicked As DateTime = DateTime.Now
        Form1.RemoteSIDMapToolStripMenuItem.PerformClick()
        Check(Not Form5.TextBox1.Text.Contains(">N 07"), "the form free during the second before the request")
        Until(Function() Form5.TextBox1.Text.Contains(">N 07"), "the request in the sent log")
        Check((DateTime.Now - clicked).TotalSeconds >= 0.9, "a second's wait after waking the first other node")
        ' Device.Heard is called in send order: the wake to node 1 first, then the map request.
        Device.Heard(">y 1 wake node")
        Device.Heard(">N 07")
        Dim body As String = DialogResultText()
        Check(body.Contains("Alarm SID map received") And body.Contains("(1,5,7,9,12)"), "the SID list: " & body)
        CloseDialog()
    End Sub

    Public Sub Status_ends_in_AlarmStatusReportReceived()
        ' SID 9 is sent as ">S 09".
        Form1.ToolStripComboBox3.Text = "9"
        Form1.AlarmStatusToolStripMenuItem.PerformClick()
        Device.Heard(">S 09")
        Check(DialogResultText().Contains("Alarm status report received"), "the status report")
        CloseDialog()
    End Sub

    Public Sub A_request_left_unanswered_times_out()
        ' SID 30 is not in the mesh and is sent as hex 1E. With no answer, the dialog can only end
        ' in the timeout text.
        Form1.ToolStripComboBox3.Text = "30"
        Form1.AlarmStatusToolStripMenuItem.PerformClick()
        Device.Heard(">S 1E (no such node")
        ' Setting the bar five short of its maximum brings the wait near its end, so the timed-out
        ' text shows without the full wait.
        Form4.ProgressBar1.Value = Form4.ProgressBar1.Maximum - 5
        Check(DialogResultText().Contains("Message response timed out") And Form4.TextBox2.ForeColor = Color.Red, "MessageResponseTimedOut in red")
        CloseDialog()
    End Sub

    Public Sub Missing_nodes_check_lists_the_silent_node_and_removing_them_empties_it()
        ' A second Learn In brings SID 12 back, so five nodes are known.
        Form1.Button1.PerformClick()
        Until(Function() Number_Of_Nodes = 5, "SID 12 learnt in")
        Form1.MissingNodesCheckToolStripMenuItem.PerformClick()
        Device.Heard("0xD3 0x04 new SID map 1,5,7,9,12")
        Dim body As String = DialogResultText()
        ' Missing_Map holds one bit per SID, so SID 12 alone gives 1UL << 12 = 4096.
        Check(body.Contains("missing nodes reported") And body.Contains("(12)") And Form1.Missing_Map = (1UL << 12), "SID 12 missing: " & body)
        CloseDialog()

        Messages.Clear()
        Form1.RemoveMissingNodesToolStripMenuItem.PerformClick()
        Check(MessageSaid("Remove missing nodes?") And MessageSaid("(12)"), "the confirmation box")
        ' The new map from Device no longer holds 12, so the removal confirms there are no missing
        ' nodes.
        Device.Heard("0xD3 0x04 new SID map 1,5,7,9" & vbLf)
        Check(DialogResultText().Contains("no missing nodes"), "ConfirmationNoMissingNodes")
        CloseDialog()

        Messages.Clear()
        ' With Missing_Map back at 0, the item refuses before anything is sent.
        Form1.RemoveMissingNodesToolStripMenuItem.PerformClick()
        Check(MessageSaid("There are no missing nodes to be removed"), "NoMissingNodesToBeRemoved with Missing_Map = 0")
    End Sub

    Public Sub Chirp_monitor_shows_the_interference_beyond_one_chirp_per_node()
        Device.Start()
        ' The same item toggles. Its text becomes "Stop Chirp Monitor" while the monitor runs, and
        ' the second click sends ">C 00".
        Form1.ChirpMonitorToolStripMenuItem.PerformClick()
        Device.Heard(">C 01 chirp monitor on")
        Check(Form1.ChirpMonitorToolStripMenuItem.Text = "Stop Chirp Monitor", "the item's text")
        ' 3 live nodes + the monitor + 3 chirps from outside, less 4 known nodes.
        Until(Function() Form1.Label1.Text = "03 Chirps Interference", "the interference count")
        Form1.ChirpMonitorToolStripMenuItem.PerformClick()
        Device.Heard(">C 00 chirp monitor off")
        ' Overwriting Label1 after stopping, then waiting 2.5 s, shows that no further chirp
        ' counts are written.
        Form1.Label1.Text = "unchanged"
        Pump(2.5)
        Check(Form1.Label1.Text = "unchanged", "the label stops changing")
    End Sub

    Public Sub Z_Wave_fault_sends_the_type_and_flags()
        Form1.FaultZWaveToolStripMenuItem.PerformClick()
        Check(Form8.Visible, "Form8 shown")
        ' The ComboBox1 index and the two check boxes make up the type and flags that Device.Heard
        ' expects as CO with Faulty and OnBase.
        Form8.ComboBox1.SelectedIndex = 4
        Form8.CheckBox2.Checked = True
        Form8.CheckBox3.Checked = True
        Form8.Button1.PerformClick()
        Device.Heard("Z-Wave 0x71 fault: type CO, flags Faulty OnBase")
        Check(Form5.TextBox1.Text.Contains("Z-Wave Fault"), "the sent log")
        Form8.Hide()
    End Sub

End Class

Public Class NodeCommandsTests

    ''' <summary>
    ''' Shared by every Node_Commands button: click, have Device confirm the request, read the
    ''' dialog text and close the dialog, so the next button starts with Form1 free.
    ''' </summary>
    Private Sub ask(button As Button, heard As String, result As String)
        button.PerformClick()
        Device.Heard(heard)
        Dim body As String = DialogResultText()
        Check(body.Contains(result), result & " in: " & body)
        CloseDialog()
    End Sub

    Public Sub Each_node_request_ends_in_its_result_and_fills_its_tooltip()
        Device.Start()
        Until(Function() Box(Form1.PictureBox2, 9) IsNot Nothing, "SID 9")
        ' The node box's first child is its button, which opens Node_Commands for that SID.
        CType(Box(Form1.PictureBox2, 9).Controls(0), Button).PerformClick()
        Check(Node_Commands.Visible And Node_Commands.index = 9 And Node_Commands.Label1.Text = "Node 9", "Node_Commands for SID 9")

        ask(Node_Commands.Button1, ">S 09", "Alarm status report received")
        Check(Node_Commands.ToolTip1.GetToolTip(Node_Commands.Button1).Contains("Failed"), "status tooltip")
        ask(Node_Commands.Button3, ">I 09", "Alarm ID information received")
        Check(Node_Commands.ToolTip3.GetToolTip(Node_Commands.Button3).Contains("0C2233") And Node_Commands.ToolTip3.GetToolTip(Node_Commands.Button3).Contains("W2-CO-10X"), "ID tooltip")
        ask(Node_Commands.Button2, ">F 09", "Alarm fault details received")
        ' Bit 2 of a CO alarm is SDBatteryLevel, whose Fail text is LOW; bit 0 passes.
        Dim faults As String = Node_Commands.ToolTip2.GetToolTip(Node_Commands.Button2)
        ' The tab counts differ per line because the expected text copies how labels of different
        ' widths are aligned.
        Check(faults.Contains("SD Battery Level" & vbTab & "Low") And faults.Contains("ADC Status" & vbTab & vbTab & "Ok"), "fault details tooltip: " & faults)
        ask(Node_Commands.Button4, ">B 09", "Alarm battery voltage received")
        Check(Node_Commands.ToolTip4.GetToolTip(Node_Commands.Button4).Contains("2700 mV"), "battery tooltip")
        ask(Node_Commands.Button5, ">E 09", "Fault events record found")
        Check(Node_Commands.ToolTip5.GetToolTip(Node_Commands.Button5).Contains(": 5"), "fault events tooltip")

        ' The stand-in's mesh holds the silent SID 12 too, which the confirmation lists as missing.
        ask(Node_Commands.Button6, "0xD3 0x04 new SID map 1,5,7,12", "(12)")
        ' Removing SID 9 leaves bits 1, 5, 7 and 12, that is 2 + 32 + 128 + 4096 = 4258.
        Until(Function() Form1.Mesh_Map = ((1UL << 1) Or (1UL << 5) Or (1UL << 7) Or (1UL << 12)), "the mesh map without SID 9")
        Node_Commands.Hide()
    End Sub

End Class

Public Class NetworkTests

    Public Sub Detection_lists_each_foreign_network_once_and_a_join_takes_it_over()
        Device.Start()
        Form1.JoinNetworkExternallyToolStripMenuItem.PerformClick()
        Check(Form3.Visible, "Form3 shown")
        ' On Form3, Button2 is Join and Button1 starts detection; Join with no network ticked must
        ' send nothing.
        Form3.Button2.PerformClick()
        Pump(0.5)
        Check(Not Device.Log().Contains("join network"), "Join with no network picked sends nothing")

        Form3.Button1.PerformClick()
        Device.Heard(">D 01 network detection on")
        Dim first As String = Form3.Label1.Text
        Until(Function() Form1.NetworkBox.Length > 1 AndAlso Form1.NetworkBox(1) IsNot Nothing AndAlso Form1.Network(1).Counter >= 2, "the foreign network heard twice")
        ' NetworkBox keeps its length at 2 even after the foreign network is heard twice (Counter
        ' >= 2), so each network takes a single entry.
        Check(Form1.NetworkBox.Length = 2 And Form1.NetworkTextBox(1).Text.Contains("Network ID: 11259375") And Form1.NetworkTextBox(1).Text.Contains("(20,21,22)"), "listed once: " & Form1.NetworkTextBox(1).Text)
        Check(Form3.Label1.Text <> first And Form3.Label1.Text.StartsWith("Remaining search time"), "Label1 counts down")

        ' Ticking the entry and pressing Join switches meshes. SID 21 of the new network appears,
        ' SID 5 of the old one goes, and Form3's busy picture hides as Button1 is enabled again.
        Form1.NetworkBox(1).Checked = True
        Form3.Button2.PerformClick()
        Device.Heard("join network 11259375")
        Until(Function() Form1.Label2.Text = "Mesh ID: 11259375" And Box(Form1.PictureBox2, 21) IsNot Nothing, "the new mesh and its nodes")
        Check(Box(Form1.PictureBox2, 5) Is Nothing And Not Form3.PictureBox1.Visible And Form3.Button1.Enabled, "the old nodes gone and the join ended")
        Form3.Hide()
    End Sub

End Class

Public Class LanguageAndHelpTests

    Public Sub Languages_switch_menus_forms_and_strings()
        ' A separate ResourceHandler shows that GetTranslatedString follows the menu's language as
        ' well as the form texts do.
        Dim rm As New Mesh_Monitor_Utility.ResourceHandler()
        Dim cases = {(Form1.GermanToolStripMenuItem, "&Datei", "Anschluss", "Knotenstatus", "Knoten"),
                     (Form1.FrenchToolStripMenuItem, "&Fichier", "Port", "État du nœud", "Nœud"),
                     (Form1.NederlandsToolStripMenuItem, "&Bestand", "Poort", "Knooppuntstatus", "Knooppunt"),
                     (Form1.EnglishToolStripMenuItem, "&File", "Port", "Node Status", "Node")}
        For Each c In cases
            ' Each click must update Form1's menus, Form2's Label1 and Node_Commands' Button1 at
            ' once, hidden forms included. English goes last so the later tests see English texts.
            c.Item1.PerformClick()
            Check(Form1.FileToolStripMenuItem.Text = c.Item2 And Form2.Label1.Text = c.Item3 And Node_Commands.Button1.Text = c.Item4 And rm.GetTranslatedString("Node") = c.Item5, "language " & c.Item2)
            ' The Language menu is clicked before the tick is read, and the chosen item must then
            ' show Checked.
            Form1.LanguageToolStripMenuItem.PerformClick()
            Check(c.Item1.Checked, "the language in force ticked")
        Next
    End Sub

    Public Sub User_manual_is_written_and_with_no_viewer_says_UnableToOpenHelpFile()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Messages.Clear()
        ' Emptying PATH leaves no program to open the PDF, so the help item ends in
        ' UnableToOpenHelpFile. PATH is restored right after the click so later steps run as
        ' before.
        Environment.SetEnvironmentVariable("PATH", "")
        Form1.UserManualToolStripMenuItem.PerformClick()
        Environment.SetEnvironmentVariable("PATH", path)
        ' The manual is still written to the temp folder first, and its first five bytes must be
        ' the PDF header.
        Dim manual() As Byte = IO.File.ReadAllBytes(IO.Path.Combine(IO.Path.GetTempPath(), "MM_User_Manual.pdf"))
        Check(Text.Encoding.ASCII.GetString(manual, 0, 5) = "%PDF-", "the placeholder manual")
        Until(Function() MessageSaid("Unable to open the help file"), "UnableToOpenHelpFile")
    End Sub

    Public Sub Help_second_item_shows_the_about_box_and_the_banner_shows_CheckBox1()
        Messages.Clear()
        Form1.AboutToolStripMenuItem.PerformClick()
        Until(Function() MessageSaid("About Mesh Monitor Utility"), "the about box")
        ' PictureBox3's click is raised through OnClick. CheckBox1 must stay visible across a
        ' language switch, and English is put back afterwards.
        Run(Form1.PictureBox3, "OnClick", EventArgs.Empty)
        Check(Form1.CheckBox1.Visible, "the banner click shows CheckBox1")
        Form1.GermanToolStripMenuItem.PerformClick()
        Check(Form1.CheckBox1.Visible, "a language switch keeps it")
        Form1.EnglishToolStripMenuItem.PerformClick()
    End Sub

End Class

Public Class PanelTests

    Public Sub Scrolling_the_active_panel_moves_the_boxes_and_back()
        ' The monitor plus nodes 2 to 34 gives 34 boxes, more than the Active panel's height
        ' holds. The extra 45 goes to Until for this larger list.
        Dim many As String = "monitor 1 4660 A1B2C3" & vbLf & "interval 1" & vbLf
        For sid = 2 To 34
            many &= "node " & sid & " 785 129 0A0312 150 3000 3050 2900 0000 0000 0 live" & vbLf
        Next
        Device.Start(many)
        Until(Function() Box(Form1.PictureBox2, 34) IsNot Nothing, "the last node active", 45)
        Dim b As Control = Box(Form1.PictureBox2, 34)
        Dim top As Integer = b.Top
        Check(top + b.Height > Form1.PictureBox2.Height, "more nodes than fit the panel")
        ' A ThumbPosition of 100 moves the box up by 100 pixels, and a ThumbPosition of 0 puts it
        ' back at its first place.
        Run(Form1, "vScrollBar2_scroll", Field(Form1, "vScrollBar2"), New ScrollEventArgs(ScrollEventType.ThumbPosition, 100))
        Check(b.Top = top - 100, "the box moved up by 100")
        Run(Form1, "vScrollBar2_scroll", Field(Form1, "vScrollBar2"), New ScrollEventArgs(ScrollEventType.ThumbPosition, 0))
        Check(b.Top = top, "and back")
    End Sub

    Public Sub Double_click_lays_each_panel_out_with_no_gap()
        ' Takes the same silent-SID-12 route as the timeout test, then double-clicks both panels
        ' to lay them out again.
        Device.Start()
        node_timeout = 2
        Form1.Button1.PerformClick()
        Until(Function() Box(Form1.PictureBox1, 12) IsNot Nothing, "SID 12 in Missing")
        node_timeout = 185
        ' SID 12 took slot 4; in Missing it moves to the first grid place, and Active keeps 1,5,7,9.
        Run(Form1.PictureBox1, "OnDoubleClick", EventArgs.Empty)
        Run(Form1.PictureBox2, "OnDoubleClick", EventArgs.Empty)
        Check(Box(Form1.PictureBox1, 12).Location = New Point(10, 40), "SID 12 at the first place")
        Dim places = {1, 5, 7, 9}.Select(Function(s) Box(Form1.PictureBox2, s).Location).ToList()
        ' The grid steps 66 pixels across and alternates between rows 40 and 92, giving (10,40),
        ' (76,92), (142,40) and (208,92).
        Check(places(0) = New Point(10, 40) And places(1) = New Point(76, 92) And places(2) = New Point(142, 40) And places(3) = New Point(208, 92), "grid order: " & String.Join(" ", places))
        Run(Form1.PictureBox2, "OnClick", EventArgs.Empty)
    End Sub

End Class

Public Class ExitTest

    Public Sub File_Exit_closes_the_main_window()
        ' Either a disposed or a hidden Form1 counts as closed. This test must come last, since it
        ' ends the shared main window.
        Form1.ExitToolStripMenuItem.PerformClick()
        Check(Form1.IsDisposed Or Not Form1.Visible, "Form1 closed")
    End Sub

End Class
