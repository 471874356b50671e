' Lays out the main window and its per-node slots on load, and polls the serial link on a timer to
' report interference chirps and log received bytes. Form1_Load sizes three stacked picture boxes
' from the screen height, adds scroll bars, and creates one hidden MyPictureBox per slot in
' PctArray while resetting every per-node array to its empty marker. Timer1_Tick calls GetValue,
' which reads Form2's serial buffer, hands the raw text to parse_frames for the chirp count and
' prepends a hex dump to Form5's receive log. Button1 sends the learn-in frame through
' Form2.SerialPort1 and raises Learn_In_Flag for later handling.
Imports System.Globalization.CultureInfo
Imports System.IO
Imports System.IO.Ports
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' now set controls on form property
        Me.BackColor = Color.Orange
        logger.Write("Application Start")
        Me.StartPosition = FormStartPosition.CenterScreen
        ' The window fills the primary screen height less 50 pixels, and every size below is
        ' derived from it. For example, a 1080-pixel screen gives a height of 1030, so PictureBox2
        ' is 515 - 80 - 2 * rectangle_thickness tall.
        Me.Height = Screen.PrimaryScreen.Bounds.Height - 50
        ' These positions are computed once from the form width at load time.
        Button1.Location = New Point(Me.Width - Button1.Width - 75, 58)
        CheckBox1.Location = New Point(Me.Width - CheckBox1.Width - 65, 92)
        PictureBox2.Height = Me.Height / 2 - 80 - 2 * rectangle_thickness
        PictureBox2.Width = Me.Width - 20 - 2 * rectangle_thickness
        PictureBox1.Height = Me.Height / 2 - 85 - 2 * rectangle_thickness
        PictureBox1.Width = PictureBox2.Width
        PictureBox1.BackColor = Color.FromArgb(225, 225, 225)
        PictureBox2.BackColor = Color.FromArgb(225, 225, 225)
        PictureBox3.Height = 125
        PictureBox3.Width = PictureBox2.Width
        ' The stack runs from top to bottom: PictureBox3 as a 125-pixel header, then PictureBox2,
        ' then PictureBox1, each inset by rectangle_thickness.
        PictureBox2.Location = New Point(0 + rectangle_thickness, PictureBox3.Height + rectangle_thickness + 1)
        PictureBox1.Location = New Point(0 + rectangle_thickness, PictureBox2.Height + PictureBox3.Height + 2 + 2 * rectangle_thickness)
        PictureBox3.Location = New Point(0 + rectangle_thickness, 0 + rectangle_thickness - 4)
        PictureBox3.SendToBack()
        Label1.ForeColor = Color.White
        ' Label positions are offsets from PictureBox2's horizontal centre, so they depend on
        ' PictureBox2 already being sized and placed above.
        Label1.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 + 170, PictureBox2.Location.Y - 30)
        Label1.BackColor = Color.FromArgb(25, 25, 25)
        Label2.ForeColor = Color.White
        Label2.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 - 70, PictureBox2.Location.Y - 40)
        Label2.BackColor = Color.FromArgb(25, 25, 25)
        Label3.Location = New Point(PictureBox2.Location.X + PictureBox2.Width / 2 - 77, PictureBox2.Location.Y + 5)
        Label3.BackColor = Color.FromArgb(225, 225, 225)
        Label3.ForeColor = Color.Green
        Label4.Location = New Point(PictureBox1.Location.X + PictureBox1.Width / 2 - 77, PictureBox1.Location.Y + 5)
        Label4.BackColor = Color.FromArgb(225, 225, 225)
        Label4.ForeColor = Color.Red
        ' set up the tool tips

        toolTip1.AutoPopDelay = 5000
        toolTip1.InitialDelay = 1000
        toolTip1.ReshowDelay = 500
        toolTip1.BackColor = Color.LightPink
        toolTip1.IsBalloon = True
        toolTip1.ShowAlways = True
        toolTip2.AutoPopDelay = 5000
        toolTip2.InitialDelay = 1000
        toolTip2.ReshowDelay = 500
        toolTip2.BackColor = Color.LightGray
        toolTip2.IsBalloon = False
        toolTip2.ShowAlways = True
        ' set up the specialised tool tip object
        ToolTipBox = New MyToolTipBox()
        Me.Controls.Add(ToolTipBox)
        ToolTipBox.BringToFront()
        ToolTipBox.Visible = False
        ' now set up the scroll bars
        vScrollBar1.Dock = DockStyle.Right
        vScrollBar1.Minimum = 0
        ' Each scroll bar covers the range 0 to 180, and its saved value starts at 0 to match.
        vScrollBar1.Maximum = 180
        vScrollBar1.Value = 0
        vscrollBar1Saved = 0
        PictureBox1.Controls.Add(vScrollBar1)
        AddHandler vScrollBar1.Scroll, AddressOf vScrollBar1_scroll
        vScrollBar2.Dock = DockStyle.Right
        vScrollBar2.Minimum = 0
        vScrollBar2.Maximum = 180
        vScrollBar2.Value = 0
        vscrollBar2Saved = 0
        PictureBox2.Controls.Add(vScrollBar2)
        AddHandler vScrollBar2.Scroll, AddressOf vScrollBar2_scroll


        ' our own initialisations for the screen layout
        Dim i As Integer
        Call initialise_faults()
        ' Node, Model, Mod_ID, Device_ID and the other per-node arrays are indexed by the same i,
        ' so each must be at least as long as PctArray.
        For i = 0 To PctArray.Length - 1

            PctArray(i) = New MyPictureBox()
            PctArray(i).AutoSize = True

            PictureBox2.Controls.Add(PctArray(i))
            PctArray(i).Visible = False
            ' Controls(0) must already exist when MyPictureBox is constructed, otherwise this
            ' indexing throws during load.
            AddHandler PctArray(i).Controls(0).Click, AddressOf ClickHandler
            AddHandler PctArray(i).MouseHover, AddressOf MouseHoverHandler
            AddHandler PctArray(i).MouseLeave, AddressOf MouseLeaveHandler
            AddHandler PctArray(i).Controls(0).MouseHover, AddressOf MouseOnButtonHoverHandler
            AddHandler PctArray(i).Controls(0).MouseLeave, AddressOf MouseOnButtonLeaveHandler

            ' A value of -1 marks a slot with no node or no data yet; the ID pairs and triples
            ' start at zero instead.
            Node(i) = -1
            Node_Timer(i) = -1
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

        Next

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Private Sub Form1_InputLanguageChanged(sender As Object, e As InputLanguageChangedEventArgs) Handles Me.InputLanguageChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Learn_In() As Byte = {&HD3, &H12, &H1}
        Dim tx_string As String

        Try
            logger.Write("Learn In")
            ' The log text is prepended so the newest entry appears first, and it is written
            ' before the serial write, so it appears even if the write then fails.
            Form5.TextBox1.Text = "Learn In" & vbCrLf & NormalMessageBarrier & vbCrLf & Form5.TextBox1.Text
            Form2.SerialPort1.Write(Learn_In, 0, 3) ' send mesh learn in command
            tx_string = "0xD3 0x12 0x01"
            logger.Write("TX>" & vbCrLf & tx_string)
            Form5.TextBox1.Text = "TX>" & vbCrLf & tx_string & vbCrLf & Form5.TextBox1.Text

            ' The flag is set only once the write and the logging have both succeeded; any
            ' exception skips it and shows the translated setup error instead.
            Learn_In_Flag = True
        Catch ex As Exception
            Dim resHand As ResourceHandler = New ResourceHandler()
            MessageBox.Show(resHand.GetTranslatedString("SerialPortSetupError"), resHand.GetTranslatedString("Error_"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Public Sub SetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetupToolStripMenuItem.Click
        Form2.Activate()
        Form2.Select()
        Form2.Show()

    End Sub
    Private Sub ApplicationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApplicationToolStripMenuItem.Click
        OpenFileDialog1.InitialDirectory = Path.GetFullPath(Application.StartupPath)
        OpenFileDialog1.FileName = "*.bin"
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub ConfigurationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConfigurationToolStripMenuItem.Click
        OpenFileDialog1.InitialDirectory = Path.GetFullPath(Application.StartupPath)
        OpenFileDialog1.FileName = "*.bin"
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub CommandToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CommandToolStripMenuItem.Click
        Dim i As Integer

        ' The lists are cleared first so that opening the menu again does not duplicate entries.
        ToolStripComboBox2.Items.Clear()
        ToolStripComboBox3.Items.Clear()
        ToolStripComboBox4.Items.Clear()

        ' This loop fills all three lists with the first Number_Of_Nodes entries of Node, so Node
        ' must hold at least that many.
        For i = 1 To Number_Of_Nodes
            ToolStripComboBox2.Items.Add(Node(i - 1))
            ToolStripComboBox3.Items.Add(Node(i - 1))
            ToolStripComboBox4.Items.Add(Node(i - 1))
        Next

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim Chirps As Integer

        Call GetValue(Chirps)
        ' GetValue returns -1 when no chirp count was parsed, so nothing is updated on such ticks
        ' or while monitoring is off.
        If monitor_chirps = False Or Chirps < 0 Then
            Exit Sub
        Else
            ' The node count is subtracted from the parsed chirps and the result is clamped at
            ' zero. For example, 7 chirps with 3 nodes gives 4, which shows as "04"; a value of
            ' 123 still shows all three digits.
            Chirps = Chirps - Number_Of_Nodes
            If Chirps < 0 Then Chirps = 0

        End If

        Dim resHand As ResourceHandler = New ResourceHandler()
        Label1.Text = Format(Chirps, "00") & resHand.GetTranslatedString("ChirpsInterference")
    End Sub

    Private Sub GetValue(ByRef value As Integer)
        Dim StringReceived As String = ""
        Dim i As Integer
        Dim Temp As String = ""

        Temp = Form2.Get_Serial()
        ' Each received character becomes its hex code plus a space, and Hex does not pad, so code
        ' 10 yields "A ". Once the text after the last line feed passes 42 characters, a line
        ' break is added. With three-character entries, the break comes after the fifteenth entry,
        ' at 45 characters.
        For i = 1 To Len(Temp)
            StringReceived = StringReceived & Hex(Asc(Mid(Temp, i, 1))) & " "
            If Len(StringReceived) - InStrRev(StringReceived, vbLf) > 42 Then
                StringReceived = StringReceived & vbCrLf
            End If
        Next i
        If StringReceived <> "" Then
            StringReceived = StringReceived & "END" & vbCrLf
        End If

        value = -1 ' init the value to the fact that nothing was received
        ' parse_frames receives the raw text, not the hex dump; the -1 set just above stays in
        ' place unless it finds a value.
        Call parse_frames(Temp, value)

        If StringReceived <> "" Then
            ' The dump is shown only when Update_Received_Messages is set; otherwise it is
            ' discarded, although it was still built.
            If Update_Received_Messages Then
                ' Inserted at the start rather than setting Text anew, so that Mono lays out only
                ' what is added; Invalidate repaints the lines below, which Mono leaves unpainted.
                Form5.TextBox3.Select(0, 0)
                Form5.TextBox3.SelectedText = "RX2 " & StringReceived
                Form5.TextBox3.Invalidate()
                StringReceived = ""
            End If
        End If

    End Sub

End Class
