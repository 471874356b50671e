Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApplicationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SerialPortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeshMonitorInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LocateFaultyAlarmsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MissingNodesCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveMissingNodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoteSIDMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MissingNodesReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlarmStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.TestAlarmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChirpMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.JoinNetworkExternallyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveNetworkInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RequestLocalSIDMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestNodeZWaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlarmZWaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlarmStopZWaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaultZWaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetRMIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.E8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.E6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.E2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.D1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.GermanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.FrenchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.NederlandsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MessagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DirectoryEntry1 = New System.DirectoryServices.DirectoryEntry()
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FolderBrowserDialog1
        '
        resources.ApplyResources(Me.FolderBrowserDialog1, "FolderBrowserDialog1")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        resources.ApplyResources(Me.OpenFileDialog1, "OpenFileDialog1")
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.FlatAppearance.BorderSize = 3
        Me.Button1.Name = "Button1"
        Me.ToolTip3.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FileToolStripMenuItem
        '
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        '
        'OpenToolStripMenuItem
        '
        resources.ApplyResources(Me.OpenToolStripMenuItem, "OpenToolStripMenuItem")
        Me.OpenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApplicationToolStripMenuItem, Me.ConfigurationToolStripMenuItem})
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        '
        'ApplicationToolStripMenuItem
        '
        resources.ApplyResources(Me.ApplicationToolStripMenuItem, "ApplicationToolStripMenuItem")
        Me.ApplicationToolStripMenuItem.Name = "ApplicationToolStripMenuItem"
        '
        'ConfigurationToolStripMenuItem
        '
        resources.ApplyResources(Me.ConfigurationToolStripMenuItem, "ConfigurationToolStripMenuItem")
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        '
        'ExitToolStripMenuItem
        '
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        '
        'MenuStrip1
        '
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SerialPortToolStripMenuItem, Me.CommandToolStripMenuItem, Me.LanguageToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.ToolTip3.SetToolTip(Me.MenuStrip1, resources.GetString("MenuStrip1.ToolTip"))
        '
        'SerialPortToolStripMenuItem
        '
        resources.ApplyResources(Me.SerialPortToolStripMenuItem, "SerialPortToolStripMenuItem")
        Me.SerialPortToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupToolStripMenuItem})
        Me.SerialPortToolStripMenuItem.Name = "SerialPortToolStripMenuItem"
        '
        'SetupToolStripMenuItem
        '
        resources.ApplyResources(Me.SetupToolStripMenuItem, "SetupToolStripMenuItem")
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        '
        'CommandToolStripMenuItem
        '
        resources.ApplyResources(Me.CommandToolStripMenuItem, "CommandToolStripMenuItem")
        Me.CommandToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MeshMonitorInformationToolStripMenuItem, Me.ToolStripSeparator1, Me.LocateFaultyAlarmsToolStripMenuItem, Me.ToolStripSeparator2, Me.MissingNodesCheckToolStripMenuItem, Me.ToolStripSeparator3, Me.RemoveMissingNodesToolStripMenuItem, Me.ToolStripSeparator4, Me.RemoteSIDMapToolStripMenuItem, Me.ToolStripSeparator5, Me.MissingNodesReportToolStripMenuItem, Me.ToolStripSeparator6, Me.AlarmStatusToolStripMenuItem, Me.ToolStripSeparator7, Me.TestAlarmToolStripMenuItem, Me.ToolStripSeparator8, Me.ChirpMonitorToolStripMenuItem, Me.ToolStripSeparator13, Me.JoinNetworkExternallyToolStripMenuItem, Me.SaveNetworkInformationToolStripMenuItem, Me.RequestLocalSIDMapToolStripMenuItem, Me.TestNodeZWaveToolStripMenuItem, Me.AlarmZWaveToolStripMenuItem, Me.AlarmStopZWaveToolStripMenuItem, Me.FaultZWaveToolStripMenuItem, Me.GetRMIDToolStripMenuItem, Me.ResetMonitorToolStripMenuItem, Me.E8ToolStripMenuItem, Me.E6ToolStripMenuItem, Me.E2ToolStripMenuItem, Me.D1ToolStripMenuItem})
        Me.CommandToolStripMenuItem.Name = "CommandToolStripMenuItem"
        '
        'MeshMonitorInformationToolStripMenuItem
        '
        resources.ApplyResources(Me.MeshMonitorInformationToolStripMenuItem, "MeshMonitorInformationToolStripMenuItem")
        Me.MeshMonitorInformationToolStripMenuItem.Name = "MeshMonitorInformationToolStripMenuItem"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'LocateFaultyAlarmsToolStripMenuItem
        '
        resources.ApplyResources(Me.LocateFaultyAlarmsToolStripMenuItem, "LocateFaultyAlarmsToolStripMenuItem")
        Me.LocateFaultyAlarmsToolStripMenuItem.Name = "LocateFaultyAlarmsToolStripMenuItem"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'MissingNodesCheckToolStripMenuItem
        '
        resources.ApplyResources(Me.MissingNodesCheckToolStripMenuItem, "MissingNodesCheckToolStripMenuItem")
        Me.MissingNodesCheckToolStripMenuItem.Name = "MissingNodesCheckToolStripMenuItem"
        '
        'ToolStripSeparator3
        '
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'RemoveMissingNodesToolStripMenuItem
        '
        resources.ApplyResources(Me.RemoveMissingNodesToolStripMenuItem, "RemoveMissingNodesToolStripMenuItem")
        Me.RemoveMissingNodesToolStripMenuItem.Name = "RemoveMissingNodesToolStripMenuItem"
        '
        'ToolStripSeparator4
        '
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'RemoteSIDMapToolStripMenuItem
        '
        resources.ApplyResources(Me.RemoteSIDMapToolStripMenuItem, "RemoteSIDMapToolStripMenuItem")
        Me.RemoteSIDMapToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox2})
        Me.RemoteSIDMapToolStripMenuItem.Name = "RemoteSIDMapToolStripMenuItem"
        '
        'ToolStripComboBox2
        '
        resources.ApplyResources(Me.ToolStripComboBox2, "ToolStripComboBox2")
        Me.ToolStripComboBox2.BackColor = System.Drawing.Color.Beige
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        '
        'ToolStripSeparator5
        '
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'MissingNodesReportToolStripMenuItem
        '
        resources.ApplyResources(Me.MissingNodesReportToolStripMenuItem, "MissingNodesReportToolStripMenuItem")
        Me.MissingNodesReportToolStripMenuItem.Name = "MissingNodesReportToolStripMenuItem"
        '
        'ToolStripSeparator6
        '
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'AlarmStatusToolStripMenuItem
        '
        resources.ApplyResources(Me.AlarmStatusToolStripMenuItem, "AlarmStatusToolStripMenuItem")
        Me.AlarmStatusToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox3})
        Me.AlarmStatusToolStripMenuItem.Name = "AlarmStatusToolStripMenuItem"
        '
        'ToolStripComboBox3
        '
        resources.ApplyResources(Me.ToolStripComboBox3, "ToolStripComboBox3")
        Me.ToolStripComboBox3.BackColor = System.Drawing.Color.Beige
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        '
        'ToolStripSeparator7
        '
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'TestAlarmToolStripMenuItem
        '
        resources.ApplyResources(Me.TestAlarmToolStripMenuItem, "TestAlarmToolStripMenuItem")
        Me.TestAlarmToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox4})
        Me.TestAlarmToolStripMenuItem.Name = "TestAlarmToolStripMenuItem"
        '
        'ToolStripComboBox4
        '
        resources.ApplyResources(Me.ToolStripComboBox4, "ToolStripComboBox4")
        Me.ToolStripComboBox4.BackColor = System.Drawing.Color.Beige
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        '
        'ToolStripSeparator8
        '
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'ChirpMonitorToolStripMenuItem
        '
        resources.ApplyResources(Me.ChirpMonitorToolStripMenuItem, "ChirpMonitorToolStripMenuItem")
        Me.ChirpMonitorToolStripMenuItem.Name = "ChirpMonitorToolStripMenuItem"
        '
        'ToolStripSeparator13
        '
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'JoinNetworkExternallyToolStripMenuItem
        '
        resources.ApplyResources(Me.JoinNetworkExternallyToolStripMenuItem, "JoinNetworkExternallyToolStripMenuItem")
        Me.JoinNetworkExternallyToolStripMenuItem.Name = "JoinNetworkExternallyToolStripMenuItem"
        '
        'SaveNetworkInformationToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveNetworkInformationToolStripMenuItem, "SaveNetworkInformationToolStripMenuItem")
        Me.SaveNetworkInformationToolStripMenuItem.Name = "SaveNetworkInformationToolStripMenuItem"
        '
        'RequestLocalSIDMapToolStripMenuItem
        '
        resources.ApplyResources(Me.RequestLocalSIDMapToolStripMenuItem, "RequestLocalSIDMapToolStripMenuItem")
        Me.RequestLocalSIDMapToolStripMenuItem.Name = "RequestLocalSIDMapToolStripMenuItem"
        '
        'TestNodeZWaveToolStripMenuItem
        '
        resources.ApplyResources(Me.TestNodeZWaveToolStripMenuItem, "TestNodeZWaveToolStripMenuItem")
        Me.TestNodeZWaveToolStripMenuItem.Name = "TestNodeZWaveToolStripMenuItem"
        '
        'AlarmZWaveToolStripMenuItem
        '
        resources.ApplyResources(Me.AlarmZWaveToolStripMenuItem, "AlarmZWaveToolStripMenuItem")
        Me.AlarmZWaveToolStripMenuItem.Name = "AlarmZWaveToolStripMenuItem"
        '
        'AlarmStopZWaveToolStripMenuItem
        '
        resources.ApplyResources(Me.AlarmStopZWaveToolStripMenuItem, "AlarmStopZWaveToolStripMenuItem")
        Me.AlarmStopZWaveToolStripMenuItem.Name = "AlarmStopZWaveToolStripMenuItem"
        '
        'FaultZWaveToolStripMenuItem
        '
        resources.ApplyResources(Me.FaultZWaveToolStripMenuItem, "FaultZWaveToolStripMenuItem")
        Me.FaultZWaveToolStripMenuItem.Name = "FaultZWaveToolStripMenuItem"
        '
        'GetRMIDToolStripMenuItem
        '
        resources.ApplyResources(Me.GetRMIDToolStripMenuItem, "GetRMIDToolStripMenuItem")
        Me.GetRMIDToolStripMenuItem.Name = "GetRMIDToolStripMenuItem"
        '
        'ResetMonitorToolStripMenuItem
        '
        resources.ApplyResources(Me.ResetMonitorToolStripMenuItem, "ResetMonitorToolStripMenuItem")
        Me.ResetMonitorToolStripMenuItem.Name = "ResetMonitorToolStripMenuItem"
        '
        'E8ToolStripMenuItem
        '
        resources.ApplyResources(Me.E8ToolStripMenuItem, "E8ToolStripMenuItem")
        Me.E8ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1})
        Me.E8ToolStripMenuItem.Name = "E8ToolStripMenuItem"
        '
        'ToolStripComboBox1
        '
        resources.ApplyResources(Me.ToolStripComboBox1, "ToolStripComboBox1")
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        '
        'E6ToolStripMenuItem
        '
        resources.ApplyResources(Me.E6ToolStripMenuItem, "E6ToolStripMenuItem")
        Me.E6ToolStripMenuItem.Name = "E6ToolStripMenuItem"
        '
        'E2ToolStripMenuItem
        '
        resources.ApplyResources(Me.E2ToolStripMenuItem, "E2ToolStripMenuItem")
        Me.E2ToolStripMenuItem.Name = "E2ToolStripMenuItem"
        '
        'D1ToolStripMenuItem
        '
        resources.ApplyResources(Me.D1ToolStripMenuItem, "D1ToolStripMenuItem")
        Me.D1ToolStripMenuItem.Name = "D1ToolStripMenuItem"
        '
        'LanguageToolStripMenuItem
        '
        resources.ApplyResources(Me.LanguageToolStripMenuItem, "LanguageToolStripMenuItem")
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnglishToolStripMenuItem, Me.ToolStripSeparator10, Me.GermanToolStripMenuItem, Me.ToolStripSeparator11, Me.FrenchToolStripMenuItem, Me.ToolStripSeparator12, Me.NederlandsToolStripMenuItem})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        '
        'EnglishToolStripMenuItem
        '
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        '
        'ToolStripSeparator10
        '
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'GermanToolStripMenuItem
        '
        resources.ApplyResources(Me.GermanToolStripMenuItem, "GermanToolStripMenuItem")
        Me.GermanToolStripMenuItem.Name = "GermanToolStripMenuItem"
        '
        'ToolStripSeparator11
        '
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'FrenchToolStripMenuItem
        '
        resources.ApplyResources(Me.FrenchToolStripMenuItem, "FrenchToolStripMenuItem")
        Me.FrenchToolStripMenuItem.Name = "FrenchToolStripMenuItem"
        '
        'ToolStripSeparator12
        '
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'NederlandsToolStripMenuItem
        '
        resources.ApplyResources(Me.NederlandsToolStripMenuItem, "NederlandsToolStripMenuItem")
        Me.NederlandsToolStripMenuItem.Name = "NederlandsToolStripMenuItem"
        '
        'ViewToolStripMenuItem
        '
        resources.ApplyResources(Me.ViewToolStripMenuItem, "ViewToolStripMenuItem")
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MessagesToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        '
        'MessagesToolStripMenuItem
        '
        resources.ApplyResources(Me.MessagesToolStripMenuItem, "MessagesToolStripMenuItem")
        Me.MessagesToolStripMenuItem.Name = "MessagesToolStripMenuItem"
        '
        'HelpToolStripMenuItem
        '
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UserManualToolStripMenuItem, Me.ToolStripSeparator9, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        '
        'UserManualToolStripMenuItem
        '
        resources.ApplyResources(Me.UserManualToolStripMenuItem, "UserManualToolStripMenuItem")
        Me.UserManualToolStripMenuItem.Name = "UserManualToolStripMenuItem"
        '
        'ToolStripSeparator9
        '
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'AboutToolStripMenuItem
        '
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip3.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ToolTip3.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        '
        'ToolTip3
        '
        Me.ToolTip3.ToolTipTitle = "OK"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Name = "Label3"
        Me.ToolTip3.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.LightGray
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Name = "Label4"
        Me.ToolTip3.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'PictureBox3
        '
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        Me.ToolTip3.SetToolTip(Me.PictureBox3, resources.GetString("PictureBox3.ToolTip"))
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.ForeColor = System.Drawing.Color.Green
        Me.CheckBox1.Name = "CheckBox1"
        Me.ToolTip3.SetToolTip(Me.CheckBox1, resources.GetString("CheckBox1.ToolTip"))
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip3.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip3.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'Timer3
        '
        Me.Timer3.Interval = 2500
        '
        'Form1
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ToolTip3.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SerialPortToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
