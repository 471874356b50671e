Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports System.IO.Ports
Imports System.DirectoryServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TestNodeZWaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlarmZWaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlarmStopZWaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FaultZWaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GetRMIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ResetMonitorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveNetworkInformationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents E8ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents E6ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents E2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents D1ToolStripMenuItem As ToolStripMenuItem

    Private rectangle_thickness As Integer = 5  'Set color settings and Grid Settings
    Private RGB_Light As Integer = 215
    Private RGB_Dark As Integer = 180
    Private button_message As Boolean = True

    Public monitor_id As Integer = -1
    Private mesh_id As Integer = -1

    ''' <summary>
    ''' Both names are Boolean and both start False.
    ''' </summary>
    Private count As Boolean = False, redraw As Boolean = False
    Private input_str As String = ""
    Private img As Bitmap, imgClone As Bitmap, img2 As Bitmap, imgClone2 As Bitmap
    Private widthInterval As Integer
    Private leftPad As Integer = 50
    Private downPad As Integer = 30
    Private upPad As Integer = 50
    Private rightPad As Integer = 50

    Private rn As New Random
    Private monitor_chirps As Boolean = False
    ''' <summary>
    ''' Field initializers run in textual order, so NRow and NCol must stay declared above the
    ''' arrays sized from them. Otherwise they are still zero there, and every array gets bound -1
    ''' and is empty.
    ''' </summary>
    Private NRow As Integer = 1, NCol As Integer = 64    'This is no. of rows and no. of columns of the grid of nodes

    ''' <summary>
    ''' VB array bounds are upper indexes, so each per-node array has NRow * NCol = 64 slots, 0 to
    ''' 63. These sizes are fixed when the form is built, and later changes to NRow or NCol leave
    ''' them unchanged.
    ''' </summary>
    Private BtnArray(NRow * NCol - 1) As Button    'Public Arrays for Buttons and scroll bars
    Private SclBarArray(NRow * NCol - 1) As ProgressBar
    Private LblArray(NRow * NCol - 1) As Label
    Private PctArray(NRow * NCol - 1) As MyPictureBox
    Private pct As MyPictureBox
    Private ToolTipBox As MyToolTipBox

    Private Node(NRow * NCol - 1) As Integer
    Private Node_Timer(NRow * NCol - 1) As Integer

    Private Learn_In_Flag As Boolean = False

    ''' <summary>
    ''' Bound 8 gives nine bytes, indexes 0 to 8, in each of these maps.
    ''' </summary>
    Public Map(8) As Byte
    Public Confirm_Map(8) As Byte
    Public Miss_Map(8) As Byte
    Public Rem_Map(8) As Byte

    Public Model(NRow * NCol - 1) As String
    ''' <summary>
    ''' This gives 64 nodes by 3 entries, with second index 0 to 2.
    ''' </summary>
    Public Mod_ID(NRow * NCol - 1, 2) As Integer
    ''' <summary>
    ''' This gives 64 nodes by 4 entries, with second index 0 to 3.
    ''' </summary>
    Public Device_ID(NRow * NCol - 1, 3) As Integer
    Public Device_Priority(NRow * NCol - 1) As Integer
    Public R_S_S_I(NRow * NCol - 1) As Integer
    ''' <summary>
    ''' A ULong holds 64 bits, the same count as the node slots.
    ''' </summary>
    Public Mesh_Map As ULong
    Public Confirmation_Map As ULong
    Public Missing_Map As ULong
    Public Remote_Map As ULong
    ''' <summary>
    ''' The single As clause applies to all four names, so each is a 64-slot Integer array.
    ''' </summary>
    Public BV(NRow * NCol - 1), BVNL(NRow * NCol - 1), BVWL(NRow * NCol - 1), FS(NRow * NCol - 1) As Integer
    Public FW_REV(NRow * NCol - 1) As Integer
    Public CRITICAL_FAULTS(NRow * NCol - 1) As Integer
    Public FAULTS_0x71(NRow * NCol - 1) As Integer
    Public Fault_Events_log(NRow * NCol - 1) As Integer

    Private loc_x_ref As Integer = 10   'This is the Top left corner of the grid for window 2
    Private loc_y_ref As Integer = 40
    Private loc_x_offset As Integer = 66  'x and y offset for each widget box.
    Private loc_y_offset As Integer = 52
    Private scroll_offset As Integer = 23   'These set the X and Y offsets of widgets within the box.
    Private label_offset As Integer = 37
    Private cols As Integer = 16

    Private Ref_box1 As Integer = 0   'Store the position of the clicked on button
    Private Ref_box2 As Integer = 0

    Private toolTip1 As New ToolTip

    Private toolTip2 As New ToolTip
    Private vScrollBar1 As VScrollBar = New VScrollBar
    Private vscrollBar1Saved As Integer 'Stores the current value of the scrollbar

    Private vScrollBar2 As VScrollBar = New VScrollBar
    Private vscrollBar2Saved As Integer

    ''' <summary>
    ''' Bound 1 gives two entries, indexes 0 and 1, in each of these arrays.
    ''' </summary>
    Public Network(1) As Networks
    Public NetworkCounts As Integer = 0
    Public NetworkBox(1) As RadioButton
    Public NetworkTextBox(1) As TextBox
    ''' <summary>
    ''' Bound 20 gives 21 bytes, indexes 0 to 20.
    ''' </summary>
    Public NewNetworkData(20) As Byte

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the components throws.
        Try
            ' components is Nothing when the designer added no components, and it is only released
            ' on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
