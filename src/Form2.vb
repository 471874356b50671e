Imports System.IO.Ports


Public Class Form2

    Private Shared _continue As Boolean
    Public Property SerialPort1 As SerialPort


    Private Sub Form2_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated

        ' Activated runs each time the dialog regains focus: the first one makes the SerialPort,
        ' which set_port closes and reopens on each OK, and each one lists the ports again.
        If SerialPort1 Is Nothing Then SerialPort1 = New SerialPort
        Call serialport_detect()

    End Sub

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call serialport_detect()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Hide()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Call set_port()
        Me.Hide()

    End Sub

    Private Sub set_port()


        ' Any failure below jumps to PortError, which stops polling and shows the error. A missing
        ' port name, a non-numeric baud rate or a busy port all end there.
        On Error GoTo PortError

        ' PortName cannot be changed while the port is open, so it is closed first. Closing an
        ' already closed port does nothing.
        SerialPort1.Close()
        ' This is Nothing when no ports were found, and that fails into PortError.
        SerialPort1.PortName = ComboBox1.SelectedItem
        SerialPort1.BaudRate = ComboBox2.SelectedItem

        ' The case indexes must follow the order of the items in the resource file. Index -1 keeps
        ' the previous value.
        Select Case ComboBox3.SelectedIndex

            Case 0

                SerialPort1.DataBits = 8

            Case 1

                SerialPort1.DataBits = 7

        End Select

        Select Case ComboBox4.SelectedIndex

            Case 0

                SerialPort1.Parity = IO.Ports.Parity.None

            Case 1

                SerialPort1.Parity = IO.Ports.Parity.Odd

            Case 2

                SerialPort1.Parity = IO.Ports.Parity.Even

        End Select

        Select Case ComboBox5.SelectedIndex

            Case 0

                SerialPort1.StopBits = IO.Ports.StopBits.One

            Case 1

                SerialPort1.StopBits = IO.Ports.StopBits.OnePointFive

            Case 2

                SerialPort1.StopBits = IO.Ports.StopBits.Two

        End Select

        ' The read loops end after 250 ms without a new character.
        SerialPort1.ReadTimeout = 250

        ' ReceivedBytesThreshold stays at its default: it only paces the DataReceived event, which
        ' nothing here handles (Timer1 polls), and Mono's SerialPort throws on setting it.

        SerialPort1.Open()


        ' Form1's Timer1 drives polling and runs only while the port is open.
        If SerialPort1.IsOpen = True Then
            Form1.Timer1.Enabled = True
            Exit Sub
        Else
            Form1.Timer1.Enabled = False
            Exit Sub
        End If
PortError:

        Form1.Timer1.Enabled = False

        Dim RM As ResourceHandler = New ResourceHandler()
        Dim strMessage As String = RM.GetTranslatedString("SerialPortConnectionError")
        MessageBox.Show(strMessage)

    End Sub

    Public Function Read() As String

        Dim inByte As Byte
        Dim reading As String = ""

        ' CR and LF each become two spaces, so "AB" followed by CR LF gives "AB" plus four spaces.
        ' Only a timeout ends the loop; other exceptions reach the caller.
        Do ' Looping is usually simpler than recursion.
            Try
                inByte = SerialPort1.ReadChar()

                If inByte = 10 Then
                    reading = reading & "  "
                    Continue Do
                End If

                If inByte = 13 Then
                    reading = reading & "  "
                Else
                    reading = reading & Chr(inByte)
                End If
            Catch ex As TimeoutException
                Exit Do
            End Try
        Loop

        Read = reading

    End Function

    Public Function Get_response() As String

        Dim strResponse As String = ""

        Do ' Looping is usually simpler than recursion.
            Try
                strResponse = strResponse & Chr(SerialPort1.ReadChar())
            Catch ex As TimeoutException
                Exit Do
            End Try
        Loop

        Get_response = strResponse

    End Function

    Public Function Get_Serial_old() As String

        Dim cnt As Integer = 0
        Dim RxData As Integer = 0
        Dim strRx As String = ""

        Do
            cnt = cnt + 1
            RxData = -1
            Try
                RxData = SerialPort1.ReadChar()

                If RxData <> -1 Then

                    strRx = strRx & Chr(RxData)

                    SerialPort1.ReadTimeout = 250


                End If

                ' Caps one call at 150 characters.
                If cnt >= 150 Then Exit Do
            Catch ex As TimeoutException
                Exit Do
            Catch ex As Exception
                Dim D As DialogResult
                Dim RM As ResourceHandler = New ResourceHandler()
                Dim strMessage As String

                Form1.Timer1.Enabled = False
                ' Comms_Flag stays False only while the question is shown, and is True again after
                ' either answer.
                Comms_Flag = False
                strMessage = RM.GetTranslatedString("NoSerialPort")
                D = MessageBox.Show(strMessage, RM.GetTranslatedString("Error_"), MessageBoxButtons.YesNo)
                If D = DialogResult.Yes Then
                    Me.Activate()
                    Me.Select()
                    Me.Show()
                    Call serialport_detect()

                End If
                Comms_Flag = True
                Exit Do
            End Try
        Loop

        Get_Serial_old = strRx

    End Function

    Public Function Get_Serial() As String

        Dim strRx As String = ""

        Try
            ' With nothing waiting nothing is read: Mono's Read and ReadExisting wait ReadTimeout
            ' for a byte even when none is asked for, where .NET returns at once.
            If SerialPort1.BytesToRead = 0 Then GoTo Done

            If CAL_TEST Then
                ' Serial_buffer must hold at least BytesToRead bytes. The GoTo skips ReadExisting
                ' so these bytes are not overwritten.
                Serial_buffer_count = SerialPort1.Read(Serial_buffer, 0, SerialPort1.BytesToRead)

                For i = 0 To Serial_buffer_count - 1
                    strRx = strRx & Chr(Serial_buffer(i))
                Next
                GoTo Done
            End If

            ' Returns only what is already buffered, possibly an empty string, without waiting.
            strRx = SerialPort1.ReadExisting

        Catch ex As Exception
            Dim D As DialogResult
            Dim RM As ResourceHandler = New ResourceHandler()
            Dim strMessage As String

            Form1.Timer1.Enabled = False
            Comms_Flag = False
            strMessage = RM.GetTranslatedString("NoSerialPort")
            D = MessageBox.Show(strMessage, RM.GetTranslatedString("Error_"), MessageBoxButtons.YesNo)
            If D = DialogResult.Yes Then
                Me.Activate()
                Me.Select()
                Me.Show()
                Call serialport_detect()

            End If
            Comms_Flag = True
        End Try

Done:

        Get_Serial = strRx

    End Function

    Public Sub DataReceivedHandler(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

    End Sub

    Private Sub serialport_detect()

        Dim ports() As String = IO.Ports.SerialPort.GetPortNames()
        Dim port As String
        Dim picked As Object = ComboBox1.SelectedItem

        Me.ComboBox1.Items.Clear()
        For Each port In ports
            Me.ComboBox1.Items.Add(port)
        Next
        ' With no ports, the selection stays at -1; a port picked before stays picked while listed.
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = Math.Max(0, Array.IndexOf(ports, picked))
        End If
        ComboBox2.SelectedIndex = 3
        ComboBox3.SelectedIndex = 0
        ComboBox4.SelectedIndex = 0
        ComboBox5.SelectedIndex = 0

        ' The line settings are locked to the defaults set above.
        ComboBox2.Enabled = False
        ComboBox3.Enabled = False
        ComboBox4.Enabled = False
        ComboBox5.Enabled = False

    End Sub


End Class
