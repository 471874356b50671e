' Holds the program-wide state shared by the forms, and the helpers that act on it: a serial
' receive buffer, Z-Wave identity bytes, request and response flags, per-device fault text tables,
' the Form4 progress dialog, a daily text logger and a bit-serial CRC-16. display_message_box sets
' up Form4 for the request named by Current_Message, disables Form1, Node_Commands and Form3, and
' for requests that wait on a reply starts Form4.countdown_timer. update_display_message_box then
' replaces the dialog's last status line for each response type and raises message_end, and for
' SID maps message_success; display_message_box clears both at its start. initialise_faults must
' run before any status table is read, because the arrays stay Nothing until then. CRCByte
' accumulates into the shared crc field, so callers seed crc before feeding bytes and read it
' after the last one.
Imports System.IO
Imports System.Windows
Imports System.Reflection

Module Module1

    ''' <summary>
    ''' Upper bound 100 gives 101 bytes, indexes 0 through 100, so any writer must keep its index at
    ''' or below 100 or an IndexOutOfRangeException is raised.
    ''' </summary>
    Public Serial_buffer(100) As Byte             'Serial receive buffer
    Public Serial_buffer_count As Integer = 0
    Public status_message As String               'Status Message
    Public Network_Detect_Time As Integer
    ''' <summary>
    ''' These identity bytes are public fields with preset defaults, so any code in the program can
    ''' overwrite them at run time.
    ''' </summary>
    Public ZWave_ID0 As Byte = &H11
    Public ZWave_ID1 As Byte = &H22
    Public ZWave_ID2 As Byte = &H33
    Public ZWave_MD0 As Byte = &H11
    Public ZWave_MD1 As Byte = &H3
    Public ZWave_PR As Byte = &H81

    Public Number_Of_Nodes As Integer = 0 'Number of nodes in the network

    Public CONFIGURATIONPAGE_SIZE As Integer = 1024   'Configure Storage 1st page size

    Public App_Flag As Boolean = True      'To distinguish from ZWaveDongle to Radio
    Public Comms_Flag As Boolean = True

    Public NormalMessageBarrier As String = "======================================="
    Public SniffedMessageBarrier As String = "**********************************************************"
    ''' <summary>
    ''' Current_Message picks the case in display_message_box, and its value 215 picks the map
    ''' branch of CONFIRM handling in update_display_message_box. Current_SID supplies the alarm
    ''' number printed in the dialog texts and, for message 215, chooses between the &amp;H99,
    ''' &amp;HAA and single-node texts.
    ''' </summary>
    Public Current_Message As Byte = 0
    Public Current_SID As Byte = 0
    Public External_Hacking As Boolean = False
    Public RemoteNetworkIndex As Integer = 1
    Public Network_Join_Flag As Boolean = False
    ''' <summary>
    ''' Both flags are reset to False by display_message_box and set True only by
    ''' update_display_message_box; message_success is raised only for a successful SID map
    ''' response.
    ''' </summary>
    Public message_end As Boolean = False
    Public message_success As Boolean = False

    Public node_timeout As Integer = 185
    ''' <summary>
    ''' Declared As Object but initialised with True, so it holds a boxed Boolean, and a value of
    ''' any type could later be stored in it.
    ''' </summary>
    Public Update_Received_Messages As Object = True

    ''' <summary>
    ''' initialise_faults does not set this flag, so whatever code calls initialise_faults is left
    ''' to maintain it.
    ''' </summary>
    Public Faults_Init As Boolean = False

    Public RSSI_STEP As Integer = 30 '/2dB
    ''' <summary>
    ''' Generator polynomial for CRCBit0 and CRCBit1; &amp;H8005 sets bits 15, 2 and 0, i.e. x^16 +
    ''' x^15 + x^2 + 1 with the x^16 term implied by the 16-bit register.
    ''' </summary>
    Dim POLY As UInt16 = &H8005
    Dim POLYBITS As UInt16 = 16
    Public TESTING As Boolean = False
    Public CAL_TEST As Boolean = False

    ''' <summary>
    ''' Running CRC register shared by every CRCByte call; nothing here resets it, so a caller sets
    ''' its starting value before the first byte and reads the result after the last.
    ''' </summary>
    Public crc As UInt16
    ''' <summary>
    ''' Four parallel arrays for one device type. Once initialise_faults has run, each holds 16
    ''' entries, and index n in Name, Pass, Fail and Spaces all describe the same status field.
    ''' </summary>
    Structure Faults

        Dim Name() As String
        Dim Pass() As String
        Dim Fail() As String
        Dim Spaces() As Integer
    End Structure

    ''' <summary>
    ''' Upper bound 8 gives nine slots while Device_Type runs from 0 to 7, so initialise_faults
    ''' never fills slot 8 and its arrays stay Nothing.
    ''' </summary>
    Public status(8) As Faults
    Public SF As SmokeFaults
    Public DT As Device_Type

    ''' <summary>
    ''' Starts at -1, which lies below any zero-based index.
    ''' </summary>
    Public current_tooltipbox_index As Integer = -1

    ''' <summary>
    ''' Fills status for all eight Device_Type values with 16-entry tables; code that reads a
    ''' field's text before this call finds Nothing. Fields named "NA" carry blank Pass and Fail
    ''' text. For some fields the Pass word is "No" and the Fail word is "Yes" (the sensor circuit,
    ''' EOL and neighbour fields, for example), so a field's wording must come from these tables
    ''' rather than be assumed.
    ''' </summary>
    Public Sub initialise_faults()


        status(Device_Type.SMOKE).Name = {"ADCStatus", "TemperatureDiode", "SDBatteryLevel", "BatteryImpedance", "ChamberStatus", "CalibrationStatus", "RMStatus", "RMBatteryLevel", "NA", "SPIBufferStatus", "EEPROMStatus", "EEPROMBufferStatus", "ThermoptekStatus", "NA", "NA", "NA"}
        status(Device_Type.SMOKE).Pass = (New String() {"Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "", "Ok", "Ok", "Ok", "Ok", "", "", ""})
        status(Device_Type.SMOKE).Fail = (New String() {"Failed", "Failed", "LOW", "High", "Degraded", "Corrupted", "Failed", "LOW", "", "Overflow", "Failed", "Overflow", "Failed", "", "", ""})
        status(Device_Type.SMOKE).Spaces = (New Integer() {2, 1, 1, 1, 2, 1, 2, 1, 2, 2, 2, 1, 1, 2, 2, 2})

        ' ACSMOKE matches SMOKE in slots 0 to 12 and names three more fields in slots 13 to 15,
        ' where SMOKE has "NA"; Spaces is identical for both.
        status(Device_Type.ACSMOKE).Name = {"ADCStatus", "TemperatureDiode", "SDBatteryLevel", "BatteryImpedance", "ChamberStatus", "CalibrationStatus", "RMStatus", "RMBatteryLevel", "NA", "SPIBufferStatus", "EEPROMStatus", "EEPROMBufferStatus", "ThermoptekStatus", "InterlinkInterferenceStatus", "SounderStatus", "FuseStatus"}
        status(Device_Type.ACSMOKE).Pass = (New String() {"Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok"})
        status(Device_Type.ACSMOKE).Fail = (New String() {"Failed", "Failed", "LOW", "High", "Degraded", "Corrupted", "Failed", "LOW", "", "Overflow", "Failed", "Overflow", "Failed", "Failed", "Failed", "Failed"})
        status(Device_Type.ACSMOKE).Spaces = (New Integer() {2, 1, 1, 1, 2, 1, 2, 1, 2, 2, 2, 1, 1, 2, 2, 2})

        ' HEAT differs from SMOKE in slots 1 and 12, which are "NA", in slot 4, which is
        ' ThermistorStatus, and in the Spaces value for slot 4 (1 rather than 2).
        status(Device_Type.HEAT).Name = {"ADCStatus", "NA", "SDBatteryLevel", "BatteryImpedance", "ThermistorStatus", "CalibrationStatus", "RMStatus", "RMBatteryLevel", "NA", "SPIBufferStatus", "EEPROMStatus", "EEPROMBufferStatus", "NA", "NA", "NA", "NA"}
        status(Device_Type.HEAT).Pass = (New String() {"Ok", "", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "", "Ok", "Ok", "Ok", "", "", "", ""})
        status(Device_Type.HEAT).Fail = (New String() {"Failed", "", "LOW", "High", "Degraded", "Corrupted", "Failed", "LOW", "", "Overflow", "Failed", "Overflow", "", "", "", ""})
        status(Device_Type.HEAT).Spaces = (New Integer() {2, 1, 1, 1, 1, 1, 2, 1, 2, 2, 2, 1, 1, 2, 2, 2})

        ' ACHEAT extends HEAT the same way ACSMOKE extends SMOKE, naming slots 13 to 15 and
        ' leaving 1 and 12 as "NA".
        status(Device_Type.ACHEAT).Name = {"ADCStatus", "NA", "SDBatteryLevel", "BatteryImpedance", "ThermistorStatus", "CalibrationStatus", "RMStatus", "RMBatteryLevel", "NA", "SPIBufferStatus", "EEPROMStatus", "EEPROMBufferStatus", "NA", "InterlinkInterferenceStatus", "SounderStatus", "FuseStatus"}
        status(Device_Type.ACHEAT).Pass = (New String() {"Ok", "", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "", "Ok", "Ok", "Ok", "", "Ok", "Ok", "Ok"})
        status(Device_Type.ACHEAT).Fail = (New String() {"Failed", "", "LOW", "High", "Degraded", "Corrupted", "Failed", "LOW", "", "Overflow", "Failed", "Overflow", "", "Failed", "Failed", "Failed"})
        status(Device_Type.ACHEAT).Spaces = (New Integer() {2, 1, 1, 1, 1, 1, 2, 1, 2, 2, 2, 1, 1, 2, 2, 2})

        ' CO and WETA have no "NA" in slot 8, so SPIBufferStatus and the fields after it sit one
        ' index lower than in the smoke and heat tables. The same name therefore does not share an
        ' index across device types.
        status(Device_Type.CO).Name = {"ADCStatus1", "TemperatureDiode1", "SDBatteryLevel", "BatteryImpedance1", "VrefStatus", "CalibrationStatus", "RMStatus", "RMBatteryLevel", "SPIBufferStatus", "EEPROMStatus", "EEPROMBufferStatus", "SensorOpenCirc", "SensorShortCirc", "EOLState", "TempCalState", "BatteryLife"}
        status(Device_Type.CO).Pass = (New String() {"Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "No", "No", "No", "Ok", "Ok"})
        status(Device_Type.CO).Fail = (New String() {"Failed", "Failed", "LOW", "High", "LOW", "Corrupted", "Failed", "LOW", "Overflow", "Failed", "Overflow", "Yes", "Yes", "Yes", "Failed", "Ended"})
        status(Device_Type.CO).Spaces = (New Integer() {2, 1, 1, 1, 2, 1, 2, 1, 2, 2, 1, 1, 1, 2, 1, 2})

        status(Device_Type.WETA).Name = {"ADCStatus", "TemperatureSensor", "SDBatteryLevel", "BatteryImpedance", "VrefStatus", "CalibrationStatus", "RMStatus", "RMBatteryLevel", "SPIBufferStatus", "EEPROMStatus", "EEPROMBufferStatus", "NA", "NA", "NA", "NA", "NA"}
        status(Device_Type.WETA).Pass = (New String() {"Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "Ok", "", "", "", "", ""})
        status(Device_Type.WETA).Fail = (New String() {"Failed", "Failed", "LOW", "High", "LOW", "Corrupted", "Failed", "LOW", "Overflow", "Failed", "Overflow", "", "", "", "", ""})
        status(Device_Type.WETA).Spaces = (New Integer() {2, 1, 1, 1, 2, 1, 2, 1, 2, 2, 1, 1, 1, 2, 2, 2})

        ' SVP repeats MissingNeighbour in slots 0 and 8, BatteryStatus in slots 4 and 10, and
        ' PadStatus in slots 2 and 11; LFS keeps the same layout but blanks the pad fields in
        ' slots 1, 2 and 11.
        status(Device_Type.SVP).Name = {"MissingNeighbour", "PadDetected", "PadStatus", "RemoteFault", "BatteryStatus", "RadioStatus", "RemoteOffBase", "RemoteBatteryFault", "MissingNeighbour", "ACStatus", "BatteryStatus", "PadStatus", "NA", "NA", "NA", "ACConnected"}
        status(Device_Type.SVP).Pass = (New String() {"No", "Yes", "Ok", "No", "Ok", "Ok", "No", "No", "No", "Ok", "Ok", "Ok", "", "", "", "Yes"})
        status(Device_Type.SVP).Fail = (New String() {"Yes", "No", "Failed", "Yes", "Failed", "Failed", "Yes", "Yes", "Yes", "Failed", "Failed", "Failed", "", "", "", "No"})
        status(Device_Type.SVP).Spaces = (New Integer() {1, 2, 2, 2, 2, 2, 1, 1, 1, 2, 2, 2, 2, 2, 2, 2})

        status(Device_Type.LFS).Name = {"MissingNeighbour", "NA", "NA", "RemoteFault", "BatteryStatus", "RadioStatus", "RemoteOffBase", "RemoteBatteryFault", "MissingNeighbour", "ACStatus", "BatteryStatus", "NA", "NA", "NA", "NA", "ACConnected"}
        status(Device_Type.LFS).Pass = (New String() {"No", "", "", "No", "Ok", "Ok", "No", "No", "No", "Ok", "Ok", "", "", "", "", "Yes"})
        status(Device_Type.LFS).Fail = (New String() {"Yes", "", "", "Yes", "Failed", "Failed", "Yes", "Yes", "Yes", "Failed", "Failed", "", "", "", "", "No"})
        status(Device_Type.LFS).Spaces = (New Integer() {1, 2, 2, 2, 2, 2, 1, 1, 1, 2, 2, 2, 2, 2, 2, 2})


    End Sub

    ''' <summary>
    ''' Stored as Byte, with members numbered 0, 1 and 2 by default ordering.
    ''' </summary>
    Enum NODEUPDATE As Byte

        REMOVENODE
        CHECKNODES
        REMOVEMISSING
    End Enum

    ''' <summary>
    ''' Each value is a single bit from 1 to 32, so several can be combined in one Integer with Or
    ''' and tested with And; for example, Calibrated Or OnBase is 5.
    ''' </summary>
    Enum SmokeFaults As Integer

        Calibrated = 1
        Faulty = 2
        OnBase = 4
        SDBatteryFault = 8
        ACFailed = 16
        RMBatteryFailed = 32
    End Enum

    ''' <summary>
    ''' Values 0 to 7 index the status array, so the member order must match the slots filled in
    ''' initialise_faults.
    ''' </summary>
    Enum Device_Type As Integer

        SMOKE = 0
        ACSMOKE
        HEAT
        ACHEAT
        CO
        WETA
        SVP
        LFS

    End Enum


    ''' <summary>
    ''' These values 0 to 7 are what update_display_message_box receives as reference; its Select
    ''' Case covers all eight, so any other number reaches the error message box.
    ''' </summary>
    Enum Message_Respone As Integer

        CONFIRM = 0 'NODE_DELIVERY_ACK + CONFIRM,
        STATUS 'NODE_STATUS + STATUS,
        ID 'NODE_IDENTIFY + IDENTITY,
        FAULTS 'NODE_FAULTS + FAULTS,
        BATTERY 'NODE_BATTERY + BATTERY,
        SIDMAP 'NODE_SIDMAP  + SIDMAP,
        MISSING 'NODE_MISSING  + MISSING,
        EEPROM 'NODE_EEPROM_CHECK + RESPONSE,

    End Enum

    ''' <summary>
    ''' Shows Form4 non-modally with Show and disables Form1, Node_Commands and Form3 instead, so
    ''' only Form4 accepts input. Cases 97 and 112 show text and Button1 only. Every other listed
    ''' case disables Button1, resets and shows ProgressBar1 and Label1, and starts
    ''' Form4.countdown_timer. Nothing in this method re-enables the other forms.
    ''' </summary>
    Public Sub display_message_box()

        Dim Message_Para As String = vbCr & vbLf
        Dim rm As New ResourceHandler()
        ' Clearing both flags first means a response to an earlier request cannot leave
        ' message_end True for the new one.
        message_end = False
        message_success = False
        Form4.TextBox2.ForeColor = Color.Black
        ' Maximum returns to 300 on every call, so the 600 and 450 set by cases 215 and 228 do not
        ' carry over into later requests.
        Form4.ProgressBar1.Maximum = 300

        Select Case Current_Message

            Case 97

                Form4.TextBox1.Text = rm.GetTranslatedString("LocateFaultyAlarm")
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("FaultyAlarmsAreBeingLocated") + Message_Para + rm.GetTranslatedString("FaultyAlarmsMessage")
                ' "/" yields a Double, which is converted to Integer for Point with rounding half
                ' to even. For example, a form width of 400 and a button width of 75 give 200 -
                ' 37.5 = 162.5, which becomes 162.
                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                ' Cases 97 and 112 never set Button1.Enabled, so it keeps whatever state the
                ' previous request left; the waiting cases set it False.
                Form4.Button1.Visible = True
                Form4.Button2.Visible = False
                Form4.ProgressBar1.Visible = False
                Form4.Label1.Visible = False
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()


            Case 112


                Form4.TextBox1.Text = rm.GetTranslatedString("TestAlarm")
                ' CStr prints Current_SID in decimal, so &H1A appears as 26.
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + "Alarm#" + CStr(Current_SID) + Space(1) + rm.GetTranslatedString("IsBeingTested") + Message_Para + rm.GetTranslatedString("TestAlarmMessage")
                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                Form4.Button1.Visible = True
                Form4.Button2.Visible = False
                Form4.ProgressBar1.Visible = False
                Form4.Label1.Visible = False
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()

            Case 114


                Form4.TextBox1.Text = rm.GetTranslatedString("AlarmFaultDetailsRequest")
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("FaultDetailsOfRemote") + rm.GetTranslatedString("alarm_") + CStr(Current_SID) + Space(1) + rm.GetTranslatedString("AreBeingRequested") + Message_Para + rm.GetTranslatedString("WaitingForAlarmResponse")
                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                Form4.Button1.Visible = True
                Form4.Button1.Enabled = False
                Form4.Button2.Visible = False
                ' Resetting Value to 0 before showing the bar keeps progress left over from a
                ' previous request from appearing.
                Form4.ProgressBar1.Value = 0
                Form4.ProgressBar1.Visible = True
                Form4.Label1.Visible = True
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()
                Form4.countdown_timer.Start()
                Form4.countdown_timer.Enabled = True

            Case 197


                Form4.TextBox1.Text = rm.GetTranslatedString("CheckFaultEventsLog")
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("FaultEventsLogOfRemote") + rm.GetTranslatedString("alarm_") + CStr(Current_SID) + Space(1) + rm.GetTranslatedString("AreBeingChecked") + Message_Para + rm.GetTranslatedString("WaitingForAlarmResponse")
                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                Form4.Button1.Visible = True
                Form4.Button1.Enabled = False
                Form4.Button2.Visible = False
                Form4.ProgressBar1.Value = 0
                Form4.ProgressBar1.Visible = True
                Form4.Label1.Visible = True
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()
                Form4.countdown_timer.Start()
                Form4.countdown_timer.Enabled = True


            Case 199


                Form4.TextBox1.Text = rm.GetTranslatedString("AlarmBatteryVoltageRequest")
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("BatteryVoltageOfRemote") + rm.GetTranslatedString("alarm_") + CStr(Current_SID) + Space(1) + rm.GetTranslatedString("IsBeingRequested") + Message_Para + rm.GetTranslatedString("WaitingForAlarmResponse")
                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                Form4.Button1.Visible = True
                Form4.Button1.Enabled = False
                Form4.Button2.Visible = False
                Form4.ProgressBar1.Value = 0
                Form4.ProgressBar1.Visible = True
                Form4.Label1.Visible = True
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()
                Form4.countdown_timer.Start()
                Form4.countdown_timer.Enabled = True

            Case 215

                ' Every branch below replaces this title, so NetworkSIDMapUpdateRequest is never
                ' left on screen.
                Form4.TextBox1.Text = rm.GetTranslatedString("NetworkSIDMapUpdateRequest")
                ' &H99 and &HAA select whole-network texts; any other value is treated as one
                ' alarm number and printed after the "alarm_" text.
                If Current_SID = &H99 Then

                    Form4.TextBox1.Text = rm.GetTranslatedString("NetworkMissingNodesCheck")
                    Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("NetworkBeingCheckedForMissingNodes") + Message_Para + rm.GetTranslatedString("WaitingForMissingNodesReport")

                ElseIf Current_SID = &HAA Then

                    Form4.TextBox1.Text = rm.GetTranslatedString("NetworkReorganise")
                    Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("NetworkReorganiseMessage") + Message_Para + rm.GetTranslatedString("WaitingForMessageDeliveryConfirmation")

                Else

                    Form4.TextBox1.Text = rm.GetTranslatedString("NetworkSingleNodeRemoval")
                    Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("NetworkBeingReorganisedByRemoving") + rm.GetTranslatedString("alarm_") + CStr(Current_SID) + Message_Para + rm.GetTranslatedString("WaitingForMessageDeliveryConfirmation")
                End If

                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                Form4.Button1.Visible = True
                Form4.Button1.Enabled = False
                Form4.Button2.Visible = False
                Form4.ProgressBar1.Value = 0
                ' Raised to 600 for this request only; the reset at the top of the method restores
                ' 300 on the next call.
                Form4.ProgressBar1.Maximum = 600
                Form4.ProgressBar1.Visible = True
                Form4.Label1.Visible = True
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()
                Form4.countdown_timer.Start()
                Form4.countdown_timer.Enabled = True


            Case 217


                Form4.TextBox1.Text = rm.GetTranslatedString("AlarmStatusRequest")
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("StatusOfRemote") + rm.GetTranslatedString("alarm_") + CStr(Current_SID) + Space(1) + rm.GetTranslatedString("IsBeingRequested") + Message_Para + rm.GetTranslatedString("WaitingForMessageDeliveryConfirmation")
                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                Form4.Button1.Visible = True
                Form4.Button1.Enabled = False
                Form4.Button2.Visible = False
                Form4.ProgressBar1.Value = 0
                Form4.ProgressBar1.Visible = True
                Form4.Label1.Visible = True
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()
                Form4.countdown_timer.Start()
                Form4.countdown_timer.Enabled = True

            Case 218


                Form4.TextBox1.Text = rm.GetTranslatedString("AlarmIDInformationRequest")
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("IDInformationOfRemote") + rm.GetTranslatedString("alarm_") + CStr(Current_SID) + Space(1) + rm.GetTranslatedString("AreBeingRequested") + Message_Para + rm.GetTranslatedString("WaitingForMessageDeliveryConfirmation")
                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                Form4.Button1.Visible = True
                Form4.Button1.Enabled = False
                Form4.Button2.Visible = False
                Form4.ProgressBar1.Value = 0
                Form4.ProgressBar1.Visible = True
                Form4.Label1.Visible = True
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()
                Form4.countdown_timer.Start()
                Form4.countdown_timer.Enabled = True

            Case 228


                Form4.TextBox1.Text = rm.GetTranslatedString("AlarmSIDMapRequest")
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para + rm.GetTranslatedString("SIDMapOfRemote") + rm.GetTranslatedString("alarm_") + CStr(Current_SID) + Space(1) + rm.GetTranslatedString("IsBeingRequested") + Message_Para + rm.GetTranslatedString("WaitingForMessageDeliveryConfirmation")
                Form4.Button1.Location = New Point((Form4.Width / 2 - Form4.Button1.Width / 2), Form4.Button1.Location.Y)
                Form4.Button1.Visible = True
                Form4.Button1.Enabled = False
                Form4.Button2.Visible = False
                Form4.ProgressBar1.Value = 0
                ' Raised to 450 for this request only, and restored to 300 on the next call.
                Form4.ProgressBar1.Maximum = 450
                Form4.ProgressBar1.Visible = True
                Form4.Label1.Visible = True
                Form1.Enabled = False
                Node_Commands.Enabled = False
                Form3.Enabled = False
                Form4.Select()
                Form4.Show()
                Form4.countdown_timer.Start()
                Form4.countdown_timer.Enabled = True

            ' For an unlisted code Form4 is not shown, but the flags have already been cleared and
            ' the colour and Maximum already reset.
            Case Else
                MsgBox(rm.GetTranslatedString("ErrorInDisplayingMessageBox"))


        End Select
    End Sub

    ''' <summary>
    ''' Rewrites Form4.TextBox2 when a delivery result or reply arrives; reference is a
    ''' Message_Respone value and is never assigned, despite being ByRef. For most response types
    ''' message_end is set only when success is True. MISSING, EEPROM and the 215 confirmation set
    ''' it regardless of success, and a failed delivery of any other message sets it with red text.
    ''' </summary>
    Public Sub update_display_message_box(ByRef reference As Integer, ByVal success As Boolean)
        Dim rm As New ResourceHandler()
        Dim s As String
        Dim i As Integer
        Dim Message_Para As String = vbCr & vbLf

        Select Case reference

            Case Message_Respone.CONFIRM
                If Current_Message = 215 Then

                    Dim lines() As String

                    ' Text set by display_message_box is three breaks, a header line and a status
                    ' line, so Lines is {"", "", "", header, status}. The loop copies indexes 0 to
                    ' 3 and drops the last entry; since Lines entries carry no breaks, the empties
                    ' add nothing. The appended break plus the new text then replace the old
                    ' status line. Any other lines before the last are joined with no break
                    ' between them. An empty box gives an upper bound of -1 and copies nothing.
                    lines = Form4.TextBox2.Lines
                    Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                    For i = 0 To lines.GetUpperBound(0) - 1
                        Form4.TextBox2.Text += lines(i)
                    Next

                    Form4.TextBox2.Text += Message_Para

                    ' Missing_Map takes Confirmation_Map's value here, so a later MISSING update
                    ' lists these same nodes.
                    Form1.Missing_Map = Form1.Confirmation_Map

                    If Form1.Confirmation_Map = 0 Then
                        Form4.TextBox2.Text += rm.GetTranslatedString("ConfirmationNoMissingNodes")
                    Else
                        Form4.TextBox2.Text += rm.GetTranslatedString("ConfirmationReportedMissingNodes")
                        ' i counts set bits. At the 25th, the list closes with ")" and a new line
                        ' opens with "(", so at most 25 numbers share the first line. For example,
                        ' bits 0, 2 and 5 give "(0,2,5,", and the final replacement below turns it
                        ' into "(0,2,5)".
                        i = 0 ' To evaluate the starting point of the network count
                        s = Message_Para + "("

                        For index As Integer = 0 To 63

                            If ((Form1.Confirmation_Map >> index) And 1) = 1 Then
                                i = i + 1
                                If i = 25 Then
                                    s = s + CStr(index) + ")" + Message_Para + "("
                                Else
                                    s = s + CStr(index) + ","
                                End If
                            End If
                        Next

                        ' With exactly 25 set bits, s ends with the "(" opened for a second line,
                        ' which is blanked to a space; otherwise the trailing comma becomes ")".
                        ' The break happens only once, so numbers after the 25th all share the
                        ' second line.
                        If i = 25 Then
                            Mid(s, s.Length, 1) = " "
                        Else
                            Mid(s, s.Length, 1) = ")"
                        End If

                        Form4.TextBox2.Text += s

                    End If
                    ' The 215 confirmation always ends the exchange in green, whether or not nodes
                    ' were reported; success is not consulted in this branch.
                    Form4.TextBox2.ForeColor = Color.Green
                    message_end = True

                Else
                    Dim lines() As String

                    lines = Form4.TextBox2.Lines
                    Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                    For i = 0 To lines.GetUpperBound(0) - 1
                        Form4.TextBox2.Text += lines(i)
                    Next

                    Form4.TextBox2.Text += Message_Para

                    ' A successful delivery leaves message_end False, so the dialog keeps waiting
                    ' for the reply reported by a later call; only a failed delivery ends it, in
                    ' red.
                    If success Then
                        Form4.TextBox2.Text += rm.GetTranslatedString("MessageDelivered")
                    Else
                        Form4.TextBox2.Text += rm.GetTranslatedString("MessageFailed")
                        Form4.TextBox2.ForeColor = Color.Red
                        message_end = True
                    End If
                End If

            Case Message_Respone.STATUS
                Dim lines() As String

                lines = Form4.TextBox2.Lines
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                For i = 0 To lines.GetUpperBound(0) - 1
                    Form4.TextBox2.Text += lines(i)
                Next

                Form4.TextBox2.Text += Message_Para

                ' When success is False, the old status line is dropped with nothing in its place,
                ' and message_end stays False.
                If success Then
                    Form4.TextBox2.Text += rm.GetTranslatedString("AlarmStatusReportReceived")
                    Form4.TextBox2.ForeColor = Color.Green
                    message_end = True
                End If
            Case Message_Respone.ID
                Dim lines() As String

                lines = Form4.TextBox2.Lines
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                For i = 0 To lines.GetUpperBound(0) - 1
                    Form4.TextBox2.Text += lines(i)
                Next

                Form4.TextBox2.Text += Message_Para

                If success Then
                    Form4.TextBox2.Text += rm.GetTranslatedString("AlarmIDInformationReceived")
                    Form4.TextBox2.ForeColor = Color.Green
                    message_end = True
                End If

            Case Message_Respone.FAULTS
                Dim lines() As String

                lines = Form4.TextBox2.Lines
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                For i = 0 To lines.GetUpperBound(0) - 1
                    Form4.TextBox2.Text += lines(i)
                Next

                Form4.TextBox2.Text += Message_Para

                If success Then
                    Form4.TextBox2.Text += rm.GetTranslatedString("AlarmFaultDetailsReceived")
                    Form4.TextBox2.ForeColor = Color.Green
                    message_end = True
                End If

            Case Message_Respone.EEPROM
                Dim lines() As String

                lines = Form4.TextBox2.Lines
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                For i = 0 To lines.GetUpperBound(0) - 1
                    Form4.TextBox2.Text += lines(i)
                Next

                Form4.TextBox2.Text += Message_Para

                ' Here success True means a fault-event record was found, shown in OrangeRed;
                ' False means none was found, shown in green. Either way the exchange ends.
                If success Then
                    Form4.TextBox2.Text += rm.GetTranslatedString("FaultEventsRecordFound")
                    Form4.TextBox2.ForeColor = Color.OrangeRed

                Else
                    Form4.TextBox2.Text += rm.GetTranslatedString("NoFaultEventsFound")
                    Form4.TextBox2.ForeColor = Color.Green

                End If
                message_end = True

            Case Message_Respone.BATTERY
                Dim lines() As String

                lines = Form4.TextBox2.Lines
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                For i = 0 To lines.GetUpperBound(0) - 1
                    Form4.TextBox2.Text += lines(i)
                Next

                Form4.TextBox2.Text += Message_Para

                If success Then

                    Form4.TextBox2.Text += rm.GetTranslatedString("AlarmBatteryVoltageReceived")
                    Form4.TextBox2.ForeColor = Color.Green
                    message_end = True

                End If

            Case Message_Respone.SIDMAP
                Dim lines() As String

                lines = Form4.TextBox2.Lines
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                For i = 0 To lines.GetUpperBound(0) - 1
                    Form4.TextBox2.Text += lines(i)
                Next

                Form4.TextBox2.Text += Message_Para

                If success Then

                    Form4.TextBox2.Text += rm.GetTranslatedString("AlarmSIDMapReceived")
                    Form4.TextBox2.ForeColor = Color.Green
                    message_end = True
                    ' This is the only place message_success becomes True.
                    message_success = True
                End If

                ' This listing runs whether or not success is True, and unlike CONFIRM and MISSING
                ' it also runs when Remote_Map is zero. In that case s is a break plus "(", and
                ' the final replacement turns the "(" into ")".
                i = 0 'To evaluate the starting point of the network count
                s = Message_Para + "("
                For index As Integer = 0 To 63

                    If ((Form1.Remote_Map >> index) And 1) = 1 Then
                        i = i + 1
                        If i = 25 Then
                            s = s + CStr(index) + ")" + Message_Para + "("
                        Else
                            s = s + CStr(index) + ","
                        End If
                    End If
                Next

                If i = 25 Then

                    Mid(s, s.Length, 1) = " "
                Else
                    Mid(s, s.Length, 1) = ")"
                End If

                Form4.TextBox2.Text += s

            Case Message_Respone.MISSING
                Dim lines() As String

                lines = Form4.TextBox2.Lines
                Form4.TextBox2.Text = Message_Para + Message_Para + Message_Para

                For i = 0 To lines.GetUpperBound(0) - 1
                    Form4.TextBox2.Text += lines(i)
                Next

                Form4.TextBox2.Text += Message_Para

                ' Reads the Missing_Map copied during the 215 confirmation; success is not used,
                ' and the exchange always ends in green.
                If Form1.Missing_Map = 0 Then
                    Form4.TextBox2.Text += rm.GetTranslatedString("ConfirmationNoMissingNodes")
                Else
                    Form4.TextBox2.Text += rm.GetTranslatedString("ConfirmationReportedMissingNodes")
                    i = 0 ' To evaluate the starting point of the network count
                    s = Message_Para + "("

                    For index As Integer = 0 To 63

                        If ((Form1.Missing_Map >> index) And 1) = 1 Then
                            i = i + 1
                            If i = 25 Then
                                s = s + CStr(index) + ")" + Message_Para + "("
                            Else
                                s = s + CStr(index) + ","
                            End If
                        End If
                    Next

                    If i = 25 Then
                        Mid(s, s.Length, 1) = " "
                    Else
                        Mid(s, s.Length, 1) = ")"
                    End If

                    Form4.TextBox2.Text += s

                End If
                Form4.TextBox2.ForeColor = Color.Green
                message_end = True
            Case Else
                MsgBox(rm.GetTranslatedString("ErrorInUpdatingDisplayBox"))
        End Select

    End Sub

    ''' <summary>
    ''' Write adds one line to a log file per calendar day, creating the folder and the file on
    ''' first use.
    ''' </summary>
    Public Class logger

        Public Shared Sub Write(ByRef s As String)
            'declaration, here s is the string to be written in the log

            Dim fname As String
            Dim direc_name As String
            Dim f_log As String

            ' VB does not treat a backslash as an escape, so "\\" puts two backslashes into the
            ' path; Windows treats repeated separators as one when it resolves the path.
            fname = "c:\W2MM"            'path+name acceptable
            direc_name = fname + "\\Debug"               'path+folder+Debug
            ' "MMM" gives the abbreviated month name in the current culture, and "yyy" prints the
            ' year with at least three digits, so a four-digit year appears in full.
            f_log = direc_name + "\\MM " + Date.Now.ToString("dd-MMM-yyy") + ".txt" 'path+folder+Debug+MM+date
            Dim errorLogged As String = "No error"

            Try

                If Not Directory.Exists(direc_name) Then
                    Directory.CreateDirectory(direc_name)
                End If
                ' Lines added to an existing file are prefixed with TimeOfDay and two spaces. A
                ' new file instead starts with the message, with no time, then "Start Log at-- "
                ' and the full Date.Now, and WriteLine's own break leaves a blank line after it.
                If File.Exists(f_log) Then
                    ' Using closes the writer after each line, so every call reopens the file and
                    ' this method holds no lock between calls.
                    Using writer As StreamWriter = File.AppendText(f_log)
                        errorLogged = TimeOfDay & "  " & s
                        writer.WriteLine(errorLogged)
                    End Using
                Else
                    Using writer As StreamWriter = File.CreateText(f_log)
                        errorLogged = s & vbCrLf & "Start Log at-- " & Date.Now & vbCrLf

                        writer.WriteLine(errorLogged)
                    End Using
                End If

            Catch ex As Exception
                ' Any I/O failure, such as no permission to create the folder, is shown in a
                ' message box with the full exception text and is not rethrown to the caller.
                errorLogged = ex.ToString
                MsgBox(errorLogged)
            End Try

        End Sub
    End Class


#Region "CRC-16 Algorithm"
    ''' <summary>
    ''' Each bit step shifts crc left one place; the UInt16 shift drops bit 15 without overflow.
    ''' POLY is XORed in when the outgoing bit 15 differs from the input bit, which is 0 here and 1
    ''' in CRCBit1. This is the direct MSB-first CRC-16 update, needing no appended zero bits.
    ''' Example: crc = &amp;H8000 with input 0 becomes &amp;H0000 Xor &amp;H8005 = &amp;H8005.
    ''' </summary>
    Private Sub CRCBit0() '0*X^0 + 0
        If (crc And &H8000) <> 0 Then   ''' the bit 15
            crc <<= 1
            crc = crc Xor POLY
        Else
            crc <<= 1
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CRCBit0 for an input bit of 1: POLY is applied when bit 15 is clear. With crc =
    ''' &amp;H8000 the result is &amp;H0000.
    ''' </summary>
    Private Sub CRCBit1() '0*X^0 + 1
        If (crc And &H8000) <> 0 Then '' the 15 bit
            crc <<= 1
        Else
            crc <<= 1
            crc = crc Xor POLY
        End If
    End Sub

    ''' <summary>
    ''' Feeds x's bits most significant first. The mask i starts at &amp;H80 and halves each pass,
    ''' so exactly eight bit steps run, and the loop ends when the mask shifts from 1 to 0. x And i
    ''' is nonzero only for a set bit, and VB converts that to True. Example: x = &amp;HA0 calls
    ''' CRCBit1, CRCBit0, CRCBit1, then CRCBit0 five times.
    ''' </summary>
    Public Sub CRCByte(ByVal x As Byte) '''calculating the CRC-16 for a single byte
        Dim i As Byte = &H80
        Do While i <> 0
            If (x And i) Then
                CRCBit1()
            Else
                CRCBit0()
            End If

            i >>= 1
        Loop
    End Sub


#End Region


End Module
