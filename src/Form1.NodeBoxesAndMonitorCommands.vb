' Adds to Form1 a record type for mesh networks, two PictureBox subclasses that build their child
' controls and artwork in code, and menu handlers that send short byte packets over
' Form2.SerialPort1. Each send handler puts the menu text and NormalMessageBarrier at the top of
' Form5.TextBox1, then writes the bytes. Some handlers also put a "TX>" echo of the bytes above
' that, send the same lines to logger, or set the shared CAL_TEST flag. Exceptions are caught
' inside each handler and shown in a message box. CheckTag searches NetworkBox entries by their
' Tag.
Option Explicit On

Imports System.Threading
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds three single-byte fields, a 16-bit counter and a 64-bit map in one value-type record,
    ''' so assigning it copies every field.
    ''' </summary>
    Public Structure Networks
        Public MeshMagic0 As Byte
        Public MeshMagic1 As Byte
        Public MeshMagic2 As Byte
        Public Counter As UShort
        Public SIDMap As UInt64
    End Structure

    ''' <summary>
    ''' Fixed 62 by 65 tile holding a button across the top, a small caption label at y 24 and a row
    ''' of bars along the bottom edge, all created in the constructor.
    ''' </summary>
    Public Class MyPictureBox
        Inherits PictureBox

        Private BtnInPctArray As Button
        Private ModelLabel As Label
        Private LblInPctArray(6) As Label

        Sub New()
            Dim bar_height As Integer
            Dim index As Integer
            ' The loop runs from 0 to Max, so Max 5 creates six bars.
            Dim Max As Integer = 5

            Width = 62
            Me.Height = 65
            Me.BorderStyle = BorderStyle.Fixed3D

            'Initialize Control button Picture and position
            BtnInPctArray = New Button
            Me.Controls.Add(BtnInPctArray)
            BtnInPctArray.Width = 55
            BtnInPctArray.Location = New Point(2, 1)

            'Initialize Model Label and position
            ModelLabel = New Label
            Me.Controls.Add(ModelLabel)
            ModelLabel.Height = 15
            ModelLabel.Width = 60
            ModelLabel.BorderStyle = BorderStyle.None
            ModelLabel.BackColor = Color.Empty
            ModelLabel.Location = New Point(0, 24)
            ModelLabel.TextAlign = ContentAlignment.MiddleCenter
            ModelLabel.Font = New Font("Times New Roman", 7, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            'Initialize Input Labels and positions
            For index = 0 To Max

                ' Bar heights rise by 3 from 5 to 20. Placing each bar at 59 - bar_height keeps
                ' every bottom edge at y 59.
                bar_height = 5 + (index * 3)
                LblInPctArray(index) = New Label
                Me.Controls.Add(LblInPctArray(index))
                LblInPctArray(index).Height = bar_height
                LblInPctArray(index).Width = 7
                LblInPctArray(index).BorderStyle = BorderStyle.Fixed3D
                LblInPctArray(index).BackColor = Color.Empty
                ' Each step moves the bar 9 pixels: its 7-pixel width plus a 2-pixel gap. The last
                ' bar (index 5) sits at x 49 and ends at x 56, inside the 62-pixel tile.
                LblInPctArray(index).Location = New Point(4 + (index * 9), 59 - bar_height)
            Next

        End Sub

    End Class
    ''' <summary>
    ''' Fixed 214 by 125 panel. The constructor paints its orange frame once into a bitmap used as
    ''' the Image, then lays a title label and a column of info labels over it.
    ''' </summary>
    Public Class MyToolTipBox
        Inherits PictureBox

        Private TitleLabel As Label
        Private InfoLabelArray(5) As Label
        Sub New()
            Dim g As Graphics
            Dim bmp As Bitmap

            Dim Max As Integer = 4

            'Setup the Dimensions
            Width = 214
            Height = 125
            BorderStyle = BorderStyle.None

            'Draw the Borders
            bmp = New Bitmap(Width, Height)
            g = Graphics.FromImage(bmp)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.Clear(Color.FromArgb(220, 220, 220))
            Dim frame_height As Integer
            Dim corner_diameter As Integer = 14
            Dim x As Integer
            Dim y As Integer
            Dim frame_width As Integer
            Dim warp_size As Integer = 1
            ' With warp_size 1 the loop runs once with warping 0. That gives x = y = 0, frame 213
            ' by 124 and corner diameter 14. The -1 keeps the right and bottom strokes on the last
            ' pixel of the 214 by 125 bitmap.
            For warping As Integer = 0 To warp_size - 1
                x = warping
                y = warping
                frame_width = Width - warping * 2 - 1
                frame_height = Height - warping * 2 - 1
                corner_diameter -= warping * 2
                DrawRoundedRectangle(g, x, y, frame_width, frame_height, corner_diameter)
                ' The second frame shares the top edge but is 124 - 96 = 28 pixels high. It
                ' outlines a header band around the title label at y 4.
                DrawRoundedRectangle(g, x, y, frame_width, frame_height - 96, corner_diameter)
            Next

            ' Only the Graphics is disposed. The bitmap stays alive because it becomes the
            ' control's Image.
            g.Dispose()
            Image = bmp

            'initialize Title Label
            TitleLabel = New Label
            Me.Controls.Add(TitleLabel)
            TitleLabel.Height = 20
            TitleLabel.Width = Width - 8
            TitleLabel.BorderStyle = BorderStyle.None
            TitleLabel.ForeColor = Color.Green
            TitleLabel.BackColor = Color.Transparent
            TitleLabel.Location = New Point(4, 4)
            TitleLabel.Font = New Font("Times New Roman", 13, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

            ' Info rows step 21 pixels from y 38, so row 2 sits at 38 + 2 * 21 = 80.
            For index As Integer = 0 To Max
                'Initialize Info Labels and positions
                InfoLabelArray(index) = New Label
                Me.Controls.Add(InfoLabelArray(index))
                InfoLabelArray(index).Height = 20
                InfoLabelArray(index).Width = Width - 6
                InfoLabelArray(index).BorderStyle = BorderStyle.None
                InfoLabelArray(index).BackColor = Color.Transparent
                InfoLabelArray(index).Location = New Point(1, 38 + (index * 21))
                InfoLabelArray(index).Font = New Font("Times New Roman", 10, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Next
        End Sub

        ''' <summary>
        ''' Draws the outline as four quarter arcs and four straight sides with Pens.Orange. Each
        ''' arc's bounding box is a diameter-sized square pushed into one corner, and each side
        ''' stops half a diameter from the corners so it meets the arcs. Example: x 0, width 213,
        ''' diameter 14 gives a top line from 7 to 206. CInt rounds half to even, so diameter 13
        ''' gives CInt(6.5) = 6.
        ''' </summary>
        Private Sub DrawRoundedRectangle(ByVal g As Graphics,
                                 ByVal rect_X As Integer, ByVal rect_Y As Integer,
                                 ByVal rect_Width As Integer, ByVal rect_Height As Integer,
                                 ByVal rect_Cornerdiameter As Integer)

            ' Get the rectangle.
            Dim Rect As New RectangleF(rect_X, rect_Y, rect_Width, rect_Height)

            ' Make an RectangleF to represent the arc's bounding box.
            Dim arc_rect As New RectangleF(Rect.Location,
                New SizeF(rect_Cornerdiameter, rect_Cornerdiameter))

            ' Draw top left arc.
            g.DrawArc(Pens.Orange, arc_rect, 180, 90)

            ' Draw top side.
            g.DrawLine(Pens.Orange,
                rect_X + CInt(rect_Cornerdiameter / 2),
                rect_Y,
                rect_X + rect_Width - CInt(rect_Cornerdiameter / 2),
                rect_Y)

            ' Draw Top right arc.
            arc_rect.X = Rect.Right - rect_Cornerdiameter
            ' The box moves to Right - diameter (213 - 14 = 199 in the example). The 90-degree
            ' sweep from 270 covers the top-right corner.
            g.DrawArc(Pens.Orange, arc_rect, 270, 90)

            ' Draw right side.
            g.DrawLine(Pens.Orange,
                rect_X + rect_Width,
                rect_Y + CInt(rect_Cornerdiameter / 2),
                rect_X + rect_Width,
                rect_Y + rect_Height - CInt(rect_Cornerdiameter / 2))

            ' Draw bottom right arc.
            arc_rect.Y = Rect.Bottom - rect_Cornerdiameter
            ' Only Y moves here; X stays at the right, so this box sits in the bottom-right
            ' corner.
            g.DrawArc(Pens.Orange, arc_rect, 0, 90)

            ' Draw bottom side.
            g.DrawLine(Pens.Orange,
                rect_X + CInt(rect_Cornerdiameter / 2),
                rect_Y + rect_Height,
                rect_X + rect_Width - CInt(rect_Cornerdiameter / 2),
                rect_Y + rect_Height)

            ' Draw bottom left arc.
            arc_rect.X = Rect.Left
            ' X returns to the left while Y stays at the bottom, which places the last box in the
            ' bottom-left corner.
            g.DrawArc(Pens.Orange, arc_rect, 90, 90)

            ' Draw left side.
            g.DrawLine(Pens.Orange,
                rect_X,
                rect_Y + CInt(rect_Cornerdiameter / 2),
                rect_X,
                rect_Y + rect_Height - CInt(rect_Cornerdiameter / 2))
        End Sub

    End Class

    ''' <summary>
    ''' Sends the two-byte command 0xD3 0x03. Because every Form5 update is prepended, the "TX&gt;"
    ''' echo ends up above the command name.
    ''' </summary>
    Private Sub RequestLocalSIDMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RequestLocalSIDMapToolStripMenuItem.Click
        Dim PacketArray() As Byte = {&HD3, &H3}
        Dim message As String

        ' Set before the Try, so CAL_TEST is True even if the write fails.
        CAL_TEST = True
        Try
            Form5.TextBox1.Text = Mid(Me.RequestLocalSIDMapToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 2)

            'Create Output and update form 5
            message = "0xD3 0x03"
            Form5.TextBox1.Text = "TX>" & vbNewLine & message & vbNewLine & Form5.TextBox1.Text

            ' Reached only after a successful write, so the menu stays open when sending throws.
            CommandToolStripMenuItem.HideDropDown()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an 8-byte packet from the 0x70 command, the ZWave_ID0 to ZWave_ID2 and ZWave_PR
    ''' fields, a literal 1 and the two ZWave_MD fields. The fields are read at click time. This
    ''' handler echoes no TX bytes to Form5.
    ''' </summary>
    Private Sub TestNodeZWaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestNodeZWaveToolStripMenuItem.Click
        Dim PacketArray() As Byte = {&H70, ZWave_ID0, ZWave_ID1, ZWave_ID2, ZWave_PR, &H1, ZWave_MD0, ZWave_MD1}

        'Send Packet
        Try
            Form5.TextBox1.Text = Mid(Me.TestNodeZWaveToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 8)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub AlarmZWaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlarmZWaveToolStripMenuItem.Click
        ' Same prefix as the test packet but with command 0x50 and a trailing 0. The Write length
        ' of 6 matches the array.
        Dim PacketArray() As Byte = {&H50, ZWave_ID0, ZWave_ID1, ZWave_ID2, ZWave_PR, &H0}

        'Send Packet
        Try
            Form5.TextBox1.Text = Mid(Me.AlarmZWaveToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 6)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub AlarmStopZWaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlarmStopZWaveToolStripMenuItem.Click
        ' Command 0x51 with the ID and PR bytes and nothing after them, five bytes in all.
        Dim PacketArray() As Byte = {&H51, ZWave_ID0, ZWave_ID1, ZWave_ID2, ZWave_PR}

        'Send Packet
        Try
            Form5.TextBox1.Text = Mid(Me.AlarmStopZWaveToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 5)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub FaultZWaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FaultZWaveToolStripMenuItem.Click
        ' Only opens Form8; nothing goes to the serial port here.
        Form8.Show()
    End Sub

    ''' <summary>
    ''' Sends the same single 0xE6 byte as E6ToolStripMenuItem_Click, but echoes its hex text and
    ''' leaves CAL_TEST unchanged.
    ''' </summary>
    Private Sub GetRMIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetRMIDToolStripMenuItem.Click
        Dim PacketArray() As Byte = {&HE6}
        Dim message As String

        Try
            Form5.TextBox1.Text = Mid(Me.GetRMIDToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 1)

            'Create Output and update form 5
            message = "0xE6"
            Form5.TextBox1.Text = "TX>" & vbNewLine & message & vbNewLine & Form5.TextBox1.Text

            CommandToolStripMenuItem.HideDropDown()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the menu-text handlers, this one writes a fixed caption and sends the caption and the
    ''' TX bytes to logger as well as to Form5.
    ''' </summary>
    Private Sub ResetMonitorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetMonitorToolStripMenuItem.Click
        Dim PacketArray() As Byte = {&HD3, &H12, &H65}
        Dim message As String

        Try
            'update logger
            message = "Reset Mesh Monitor"
            logger.Write(message)

            Form5.TextBox1.Text = "Reset Mesh Monitor" & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 3)

            'Update Logger
            message = "0xD3 0x12 0x65"
            logger.Write("TX>" & vbNewLine & message)

            'update screen
            Form5.TextBox1.Text = "TX>" & vbNewLine & message & vbNewLine & Form5.TextBox1.Text

        Catch ex As Exception
            ' Any exception in the Try, including one from logger, gives the same localized
            ' serial-port setup message instead of the exception text.
            Dim res As New ResourceHandler
            MessageBox.Show(res.GetTranslatedString("SerialPortSetupError"), res.GetTranslatedString("Error_"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return


        End Try
    End Sub

    ''' <summary>
    ''' Linear search over NetworkBox indexes 1 to RemoteNetworkIndex - 1 for a Tag equal to i. The
    ''' first match sets status True and index, then returns. On no match, or when
    ''' RemoteNetworkIndex is 1 or less and the loop never runs, status is False and index keeps the
    ''' caller's value, so callers must test status first.
    ''' </summary>
    Private Sub CheckTag(ByVal i As Integer, ByRef status As Boolean, ByRef index As Integer)
        Dim x As Integer

        status = False

        For x = 1 To RemoteNetworkIndex - 1
            If CInt(NetworkBox(x).Tag) = i Then
                status = True
                index = x
                Exit Sub
            End If
        Next
    End Sub

    Private Sub SaveNetworkInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveNetworkInformationToolStripMenuItem.Click
        ' 0x3E and 0x76 are the ASCII codes for ">" and "v", which is why the echo text below
        ' reads ">v".
        Dim PacketArray() As Byte = {&H3E, &H76}
        Dim message As String

        Try
            'update logger
            message = "Save Network Information"
            logger.Write(message)

            Form5.TextBox1.Text = "Save Network Information" & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 2)

            'Update Logger
            message = ">v"
            logger.Write("TX>" & vbNewLine & message)

            'update screen
            Form5.TextBox1.Text = "TX>" & vbNewLine & message & vbNewLine & Form5.TextBox1.Text

        Catch ex As Exception
            Dim res As New ResourceHandler

            MessageBox.Show(res.GetTranslatedString("SerialPortSetupError"), res.GetTranslatedString("Error_"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return

        End Try
    End Sub

    Private Sub E8ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles E8ToolStripMenuItem.Click
        Dim BranchIndex As Integer
        Dim PacketArray() As Byte

        Try
            ' Val reads the leading number of the combo text and returns 0 for non-numeric text.
            ' CByte rounds fractions half to even and throws for values outside 0 to 255, which
            ' the Catch shows. Example: "12" gives the packet 0xE8 0x0C.
            BranchIndex = CByte(Val(ToolStripComboBox1.Text))
            PacketArray = {&HE8, CByte(BranchIndex)}

            'Create PacketArray

            Form5.TextBox1.Text = "TX>" & Mid(Me.E8ToolStripMenuItem.Text, 5) & " " & Hex(BranchIndex) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 2)

            CommandToolStripMenuItem.HideDropDown()

            ' Set only after the write succeeds, unlike the flag in
            ' RequestLocalSIDMapToolStripMenuItem_Click.
            CAL_TEST = True
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Private Sub E6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles E6ToolStripMenuItem.Click
        Dim PacketArray() As Byte

        Try

            ' Single-byte command. Form5 gets the menu text with its first four characters cut off
            ' by Mid, not the hex bytes.
            PacketArray = {&HE6}

            'Create PacketArray

            Form5.TextBox1.Text = "TX>" & Mid(Me.E6ToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 1)

            CommandToolStripMenuItem.HideDropDown()

            CAL_TEST = True
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Private Sub E2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles E2ToolStripMenuItem.Click
        Dim PacketArray() As Byte

        Try

            ' Same single-byte pattern with 0xE2. CAL_TEST is set only if the write does not
            ' throw.
            PacketArray = {&HE2}

            'Create PacketArray

            Form5.TextBox1.Text = "TX>" & Mid(Me.E2ToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 1)

            CommandToolStripMenuItem.HideDropDown()

            CAL_TEST = True
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Private Sub D1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles D1ToolStripMenuItem.Click
        Dim PacketArray() As Byte

        Try

            ' Same single-byte pattern with 0xD1.
            PacketArray = {&HD1}

            'Create PacketArray

            Form5.TextBox1.Text = "TX>" & Mid(Me.D1ToolStripMenuItem.Text, 5) & vbNewLine & NormalMessageBarrier & vbNewLine & Form5.TextBox1.Text
            Form2.SerialPort1.Write(PacketArray, 0, 1)

            CommandToolStripMenuItem.HideDropDown()

            CAL_TEST = True
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Shown is raised the first time the form is displayed, so the localized startup message
    ''' appears over the visible main window.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim res As New ResourceHandler()

        MsgBox(res.GetTranslatedString("StartupMessage"), MsgBoxStyle.OkOnly, "")

    End Sub

End Class
