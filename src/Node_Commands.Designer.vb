<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Node_Commands
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Node_Commands))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip4 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip5 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(124, 9)
        Me.Label1.Name = "Label1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Location = New System.Drawing.Point(20, 40)
        Me.Button1.Size = New System.Drawing.Size(280, 30)
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, "")
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Location = New System.Drawing.Point(20, 76)
        Me.Button2.Size = New System.Drawing.Size(280, 30)
        Me.Button2.Name = "Button2"
        Me.ToolTip2.SetToolTip(Me.Button2, "")
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Location = New System.Drawing.Point(20, 112)
        Me.Button3.Size = New System.Drawing.Size(280, 30)
        Me.Button3.Name = "Button3"
        Me.ToolTip3.SetToolTip(Me.Button3, "")
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Location = New System.Drawing.Point(20, 148)
        Me.Button4.Size = New System.Drawing.Size(280, 30)
        Me.Button4.Name = "Button4"
        Me.ToolTip4.SetToolTip(Me.Button4, "")
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Location = New System.Drawing.Point(20, 184)
        Me.Button5.Size = New System.Drawing.Size(280, 30)
        Me.Button5.Name = "Button5"
        Me.ToolTip5.SetToolTip(Me.Button5, "")
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Location = New System.Drawing.Point(20, 220)
        Me.Button6.Size = New System.Drawing.Size(280, 30)
        Me.Button6.Name = "Button6"
        '
        'ToolTip1 to ToolTip5
        '
        Me.ToolTip1.ToolTipTitle = "Node Status"
        Me.ToolTip2.ToolTipTitle = "Fault Details"
        Me.ToolTip3.ToolTipTitle = "ID Information"
        Me.ToolTip4.ToolTipTitle = "Alarm Battery Voltage"
        Me.ToolTip5.ToolTipTitle = "Fault Events Log"
        '
        'Node_Commands
        '
        resources.ApplyResources(Me, "$this")
        Me.ClientSize = New System.Drawing.Size(320, 266)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Node_Commands"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip4 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip5 As System.Windows.Forms.ToolTip
End Class
