' Test harness: runs every public Sub of the test classes on one UI thread, in order, and prints
' the closing line "N passed, N failed". Message boxes and file dialogs that the program opens
' are answered (Yes / OK) and recorded, so the tests can read what they said.
Imports System.Reflection
Imports System.Threading

Module Harness

    Public Messages As New List(Of String)
    Private ReadOnly Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Function Main() As Integer
        Dim passed, failed As Integer
        Dim closer As New Windows.Forms.Timer With {.Interval = 150}
        AddHandler closer.Tick, AddressOf answer_dialogs
        closer.Start()

        For Each t In {GetType(StartAndSerialTests), GetType(ReceivePathTests), GetType(CommandTests), GetType(NodeCommandsTests),
                       GetType(NetworkTests), GetType(LanguageAndHelpTests), GetType(PanelTests), GetType(ExitTest)}
            Dim instance As Object = Activator.CreateInstance(t)
            For Each m In t.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                Try
                    m.Invoke(instance, Nothing)
                    passed += 1
                    Console.WriteLine("PASS " & t.Name & "." & m.Name)
                Catch ex As TargetInvocationException
                    failed += 1
                    Console.WriteLine("FAIL " & t.Name & "." & m.Name & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Device.Stop()
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Return If(failed = 0, 0, 1)
    End Function

    ' Closes each message box or file dialog and records its type, caption and text.
    Private Sub answer_dialogs(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim kind As String = f.GetType().Name
            If kind.Contains("MessageBox") Or kind = "DialogForm" Then
                Dim texts = f.GetType().GetFields(Flags).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
                Messages.Add(kind & " | " & f.Text & " | " & String.Join(" | ", texts))
                f.DialogResult = If(kind.Contains("MessageBox"), DialogResult.Yes, DialogResult.Cancel)
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Runs the message loop until the condition holds; fails after the time.</summary>
    Sub Until(condition As Func(Of Boolean), what As String, Optional seconds As Integer = 10)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Throw New Exception("timed out waiting for: " & what & " (nodes known: " & Number_Of_Nodes & ")")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    Sub Pump(seconds As Double)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do While DateTime.Now < limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    Sub Check(condition As Boolean, what As String)
        If Not condition Then Throw New Exception("expected: " & what & " (last messages: " & String.Join(" / ", Messages.Skip(Math.Max(0, Messages.Count - 2))) & ")")
    End Sub

    ''' <summary>Runs a Private member of a program object, as a timer, scroll bar or mouse would.</summary>
    Function Run(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Flags).Invoke(target, args)
    End Function

    Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, Flags).GetValue(target)
    End Function

    Function MessageSaid(text As String) As Boolean
        Return Messages.Any(Function(m) m.Contains(text))
    End Function

End Module

''' <summary>
''' The serial line for the tests: the socat pty pair and the mesh monitor stand-in (stubs/) on
''' a network file written by the test, opened through Form2 as a user would.
''' </summary>
Module Device

    Public Const Port As String = "/dev/ttyUSB7"
    Public LogFile As String = Path.Combine(Path.GetTempPath(), "mesh-monitor-test.log")
    Private socat As Process

    Public Const Network As String = "monitor 1 4660 A1B2C3" & vbLf &
        "node 5 785 129 0A0312 150 3000 3050 2900 0000 0000 0 live" & vbLf &
        "node 7 1041 130 0B1020 120 2950 3000 2800 0000 0000 2 live" & vbLf &
        "node 9 888 65 0C2233 95 2700 2800 2500 0004 0004 5 live" & vbLf &
        "node 12 907 255 0D0001 140 3100 3150 3000 0000 0000 0 silent" & vbLf &
        "foreign 11259375 785 20,21,22" & vbLf & "chirps 3" & vbLf & "interval 1" & vbLf

    Sub Start(Optional network_text As String = Network)
        [Stop]()
        Dim file As String = Path.Combine(Path.GetTempPath(), "mesh-monitor-test.txt")
        IO.File.WriteAllText(file, network_text)
        IO.File.WriteAllText(LogFile, "")
        Dim stub As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs"))
        Dim info As New ProcessStartInfo(Path.Combine(stub, "serial-line.sh"), file & " " & LogFile) With {.UseShellExecute = False}
        info.EnvironmentVariables("PORT") = Port
        socat = Process.Start(info)
        Until(Function() IO.File.Exists(Port), "the pty " & Port)
        Harness.Pump(0.5)
        Form1.SetupToolStripMenuItem.PerformClick()
        Until(Function() Form2.SerialPort1 IsNot Nothing AndAlso Form2.ComboBox1.Items.Contains(Port), "Form2 activated, listing " & Port)
        Harness.Pump(0.5)
        Form2.ComboBox1.SelectedItem = Port
        Form2.Button1.PerformClick()
        Check(Form2.SerialPort1.IsOpen And Form1.Timer1.Enabled, "the port open and Timer1 polling " & Err.Description & " " & CStr(Form2.ComboBox1.SelectedItem))
        ' Reset: the monitor and the panels start from the network in the file.
        Form1.ResetMonitorToolStripMenuItem.PerformClick()
        Until(Function() Form1.monitor_id = 1 And Number_Of_Nodes = 4, "the monitor and its three live nodes")
    End Sub

    Sub [Stop]()
        ' The program lets go of the line first, as a user would before unplugging it.
        Form1.Timer1.Enabled = False
        If Form2.SerialPort1 IsNot Nothing Then Form2.SerialPort1.Close()
        If socat IsNot Nothing AndAlso Not socat.HasExited Then
            socat.Kill()
            socat.WaitForExit()
        End If
        Harness.Pump(0.3)
    End Sub

    Function Log() As String
        Return IO.File.ReadAllText(LogFile)
    End Function

    Sub Heard(text As String)
        Until(Function() Log().Contains(text), "the stand-in to log " & text)
    End Sub

End Module

''' <summary>The program's own default form instances (My.Forms), as its code reaches them.</summary>
Module ProgramForms
    ReadOnly Property Form1 As Mesh_Monitor_Utility.Form1
        Get
            Return Global.Mesh_Monitor_Utility.My.MyProject.Forms.Form1
        End Get
    End Property
    ReadOnly Property Form2 As Mesh_Monitor_Utility.Form2
        Get
            Return Global.Mesh_Monitor_Utility.My.MyProject.Forms.Form2
        End Get
    End Property
    ReadOnly Property Form3 As Mesh_Monitor_Utility.Form3
        Get
            Return Global.Mesh_Monitor_Utility.My.MyProject.Forms.Form3
        End Get
    End Property
    ReadOnly Property Form4 As Mesh_Monitor_Utility.Form4
        Get
            Return Global.Mesh_Monitor_Utility.My.MyProject.Forms.Form4
        End Get
    End Property
    ReadOnly Property Form5 As Mesh_Monitor_Utility.Form5
        Get
            Return Global.Mesh_Monitor_Utility.My.MyProject.Forms.Form5
        End Get
    End Property
    ReadOnly Property Form8 As Mesh_Monitor_Utility.Form8
        Get
            Return Global.Mesh_Monitor_Utility.My.MyProject.Forms.Form8
        End Get
    End Property
    ReadOnly Property Node_Commands As Mesh_Monitor_Utility.Node_Commands
        Get
            Return Global.Mesh_Monitor_Utility.My.MyProject.Forms.Node_Commands
        End Get
    End Property

    ' The node box showing a SID in a panel, or Nothing.
    Function Box(panel As PictureBox, sid As Integer) As Control
        Return panel.Controls.Cast(Of Control)().FirstOrDefault(Function(c) c.Visible And c.Controls.Count > 0 AndAlso c.Controls(0).Text = "SID " & sid)
    End Function

    ' The Form4 dialog's body once its request has ended.
    Function DialogResultText() As String
        Until(Function() Form4.Visible And Form4.Button1.Enabled, "the dialog to finish", 15)
        Return Form4.TextBox2.Text
    End Function

    Sub CloseDialog()
        Form4.Button1.PerformClick()
        Check(Not Form4.Visible And Form1.Enabled, "OK to close the dialog and enable Form1")
    End Sub
End Module
