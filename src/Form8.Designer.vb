<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form8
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form8))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.Name = "Label1"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(110, 12)
        Me.ComboBox1.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox1.Name = "ComboBox1"
        '
        'CheckBox1 to CheckBox6: one SmokeFaults flag each, the flag in the Tag
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Location = New System.Drawing.Point(12, 45)
        Me.CheckBox1.Size = New System.Drawing.Size(248, 22)
        Me.CheckBox1.Tag = SmokeFaults.Calibrated
        Me.CheckBox1.Name = "CheckBox1"
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Location = New System.Drawing.Point(12, 70)
        Me.CheckBox2.Size = New System.Drawing.Size(248, 22)
        Me.CheckBox2.Tag = SmokeFaults.Faulty
        Me.CheckBox2.Name = "CheckBox2"
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.Location = New System.Drawing.Point(12, 95)
        Me.CheckBox3.Size = New System.Drawing.Size(248, 22)
        Me.CheckBox3.Tag = SmokeFaults.OnBase
        Me.CheckBox3.Name = "CheckBox3"
        resources.ApplyResources(Me.CheckBox4, "CheckBox4")
        Me.CheckBox4.Location = New System.Drawing.Point(12, 120)
        Me.CheckBox4.Size = New System.Drawing.Size(248, 22)
        Me.CheckBox4.Tag = SmokeFaults.SDBatteryFault
        Me.CheckBox4.Name = "CheckBox4"
        resources.ApplyResources(Me.CheckBox5, "CheckBox5")
        Me.CheckBox5.Location = New System.Drawing.Point(12, 145)
        Me.CheckBox5.Size = New System.Drawing.Size(248, 22)
        Me.CheckBox5.Tag = SmokeFaults.ACFailed
        Me.CheckBox5.Name = "CheckBox5"
        resources.ApplyResources(Me.CheckBox6, "CheckBox6")
        Me.CheckBox6.Location = New System.Drawing.Point(12, 170)
        Me.CheckBox6.Size = New System.Drawing.Size(248, 22)
        Me.CheckBox6.Tag = SmokeFaults.RMBatteryFailed
        Me.CheckBox6.Name = "CheckBox6"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Location = New System.Drawing.Point(90, 205)
        Me.Button1.Size = New System.Drawing.Size(100, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Form8
        '
        resources.ApplyResources(Me, "$this")
        Me.ClientSize = New System.Drawing.Size(274, 245)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form8"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
