<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewDesc
#Region "Windows Form Designer generated code "
<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
End Sub
'Form overrides dispose to clean up the component list.
<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
    If Disposing Then
        If Not components Is Nothing Then
            components.Dispose()
        End If
    End If
    MyBase.Dispose(Disposing)
End Sub
'Required by the Windows Form Designer
Private components As System.ComponentModel.IContainer
Public ToolTip1 As System.Windows.Forms.ToolTip
Public WithEvents Command1 As System.Windows.Forms.CheckBox
Public WithEvents Text1 As System.Windows.Forms.TextBox
Public WithEvents Label4 As System.Windows.Forms.Label
Public WithEvents Label3 As System.Windows.Forms.Label
Public WithEvents Label2 As System.Windows.Forms.Label
Public WithEvents Label1 As System.Windows.Forms.Label
'NOTE: The following procedure is required by the Windows Form Designer
'It can be modified using the Windows Form Designer.
'Do not modify it using the code editor.
<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewDesc))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.Command1 = New System.Windows.Forms.CheckBox
Me.Text1 = New System.Windows.Forms.TextBox
Me.Label4 = New System.Windows.Forms.Label
Me.Label3 = New System.Windows.Forms.Label
Me.Label2 = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.Frame4 = New System.Windows.Forms.GroupBox
Me.Check8 = New System.Windows.Forms.CheckBox
Me.Label6 = New System.Windows.Forms.Label
Me.Label5 = New System.Windows.Forms.Label
Me.Check7 = New System.Windows.Forms.CheckBox
Me.Check5 = New System.Windows.Forms.CheckBox
Me.Check6 = New System.Windows.Forms.CheckBox
Me.Check3 = New System.Windows.Forms.CheckBox
Me.Check2 = New System.Windows.Forms.CheckBox
Me.Check1 = New System.Windows.Forms.CheckBox
Me.lblDisp = New System.Windows.Forms.Label
Me.Check4 = New System.Windows.Forms.CheckBox
Me.Frame4.SuspendLayout()
Me.SuspendLayout()
'
'Command1
'
Me.Command1.Appearance = System.Windows.Forms.Appearance.Button
Me.Command1.BackColor = System.Drawing.SystemColors.Control
Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Command1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
Me.Command1.Location = New System.Drawing.Point(387, 272)
Me.Command1.Name = "Command1"
Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Command1.Size = New System.Drawing.Size(113, 21)
Me.Command1.TabIndex = 5
Me.Command1.Text = "Continue"
Me.Command1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.Command1.UseVisualStyleBackColor = False
'
'Text1
'
Me.Text1.AcceptsReturn = True
Me.Text1.BackColor = System.Drawing.Color.White
Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
Me.Text1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Text1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
Me.Text1.Location = New System.Drawing.Point(12, 246)
Me.Text1.MaxLength = 0
Me.Text1.Name = "Text1"
Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Text1.Size = New System.Drawing.Size(489, 20)
Me.Text1.TabIndex = 3
'
'Label4
'
Me.Label4.BackColor = System.Drawing.Color.Transparent
Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
Me.Label4.Location = New System.Drawing.Point(12, 230)
Me.Label4.Name = "Label4"
Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label4.Size = New System.Drawing.Size(489, 17)
Me.Label4.TabIndex = 4
Me.Label4.Text = "Latestrev"
'
'Label3
'
Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
Me.Label3.Location = New System.Drawing.Point(12, 198)
Me.Label3.Name = "Label3"
Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label3.Size = New System.Drawing.Size(489, 17)
Me.Label3.TabIndex = 2
Me.Label3.Text = "Label3"
'
'Label2
'
Me.Label2.BackColor = System.Drawing.Color.Transparent
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label2.ForeColor = System.Drawing.Color.Red
Me.Label2.Location = New System.Drawing.Point(12, 270)
Me.Label2.Name = "Label2"
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label2.Size = New System.Drawing.Size(362, 21)
Me.Label2.TabIndex = 1
Me.Label2.Text = "Set new description (ENTER to copy original description)"
'
'Label1
'
Me.Label1.BackColor = System.Drawing.Color.Transparent
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
Me.Label1.Location = New System.Drawing.Point(12, 182)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(489, 17)
Me.Label1.TabIndex = 0
Me.Label1.Text = "Begrev"
'
'Frame4
'
Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Frame4.Controls.Add(Me.Check8)
Me.Frame4.Controls.Add(Me.Label6)
Me.Frame4.Controls.Add(Me.Label5)
Me.Frame4.Controls.Add(Me.Check7)
Me.Frame4.Controls.Add(Me.Check5)
Me.Frame4.Controls.Add(Me.Check6)
Me.Frame4.Controls.Add(Me.Check3)
Me.Frame4.Controls.Add(Me.Check2)
Me.Frame4.Controls.Add(Me.Check1)
Me.Frame4.Controls.Add(Me.lblDisp)
Me.Frame4.Controls.Add(Me.Check4)
Me.Frame4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Frame4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
Me.Frame4.Location = New System.Drawing.Point(176, 12)
Me.Frame4.Name = "Frame4"
Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Frame4.Size = New System.Drawing.Size(163, 165)
Me.Frame4.TabIndex = 66
Me.Frame4.TabStop = False
Me.Frame4.Text = "Stock Disposition"
'
'Check8
'
Me.Check8.AutoSize = True
Me.Check8.ForeColor = System.Drawing.Color.Navy
Me.Check8.Location = New System.Drawing.Point(88, 53)
Me.Check8.Name = "Check8"
Me.Check8.Size = New System.Drawing.Size(57, 18)
Me.Check8.TabIndex = 76
Me.Check8.Text = "Active"
Me.Check8.UseVisualStyleBackColor = True
'
'Label6
'
Me.Label6.AutoSize = True
Me.Label6.ForeColor = System.Drawing.Color.Navy
Me.Label6.Location = New System.Drawing.Point(7, 37)
Me.Label6.Name = "Label6"
Me.Label6.Size = New System.Drawing.Size(41, 14)
Me.Label6.TabIndex = 75
Me.Label6.Text = "Usage:"
'
'Label5
'
Me.Label5.AutoSize = True
Me.Label5.ForeColor = System.Drawing.Color.Navy
Me.Label5.Location = New System.Drawing.Point(85, 37)
Me.Label5.Name = "Label5"
Me.Label5.Size = New System.Drawing.Size(41, 14)
Me.Label5.TabIndex = 74
Me.Label5.Text = "Status:"
'
'Check7
'
Me.Check7.AutoSize = True
Me.Check7.ForeColor = System.Drawing.Color.Navy
Me.Check7.Location = New System.Drawing.Point(88, 71)
Me.Check7.Name = "Check7"
Me.Check7.Size = New System.Drawing.Size(63, 18)
Me.Check7.TabIndex = 73
Me.Check7.Text = "Inactive"
Me.Check7.UseVisualStyleBackColor = True
'
'Check5
'
Me.Check5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Check5.Cursor = System.Windows.Forms.Cursors.Default
Me.Check5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Check5.ForeColor = System.Drawing.Color.Navy
Me.Check5.Location = New System.Drawing.Point(8, 139)
Me.Check5.Name = "Check5"
Me.Check5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Check5.Size = New System.Drawing.Size(113, 17)
Me.Check5.TabIndex = 72
Me.Check5.Text = "No changes"
Me.Check5.UseVisualStyleBackColor = False
'
'Check6
'
Me.Check6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Check6.Cursor = System.Windows.Forms.Cursors.Default
Me.Check6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Check6.ForeColor = System.Drawing.Color.Navy
Me.Check6.Location = New System.Drawing.Point(8, 89)
Me.Check6.Name = "Check6"
Me.Check6.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Check6.Size = New System.Drawing.Size(67, 17)
Me.Check6.TabIndex = 70
Me.Check6.Text = "Deplete"
Me.Check6.UseVisualStyleBackColor = False
'
'Check3
'
Me.Check3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Check3.Cursor = System.Windows.Forms.Cursors.Default
Me.Check3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Check3.ForeColor = System.Drawing.Color.Navy
Me.Check3.Location = New System.Drawing.Point(8, 71)
Me.Check3.Name = "Check3"
Me.Check3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Check3.Size = New System.Drawing.Size(67, 17)
Me.Check3.TabIndex = 69
Me.Check3.Text = "Rework"
Me.Check3.UseVisualStyleBackColor = False
'
'Check2
'
Me.Check2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Check2.Cursor = System.Windows.Forms.Cursors.Default
Me.Check2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Check2.ForeColor = System.Drawing.Color.Navy
Me.Check2.Location = New System.Drawing.Point(88, 89)
Me.Check2.Name = "Check2"
Me.Check2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Check2.Size = New System.Drawing.Size(75, 17)
Me.Check2.TabIndex = 68
Me.Check2.Text = "Obsolete"
Me.Check2.UseVisualStyleBackColor = False
'
'Check1
'
Me.Check1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
Me.Check1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Check1.ForeColor = System.Drawing.Color.Navy
Me.Check1.Location = New System.Drawing.Point(8, 53)
Me.Check1.Name = "Check1"
Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Check1.Size = New System.Drawing.Size(67, 17)
Me.Check1.TabIndex = 67
Me.Check1.Text = "Scrap"
Me.Check1.UseVisualStyleBackColor = False
'
'lblDisp
'
Me.lblDisp.BackColor = System.Drawing.SystemColors.Control
Me.lblDisp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.lblDisp.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDisp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDisp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
Me.lblDisp.Location = New System.Drawing.Point(8, 16)
Me.lblDisp.Name = "lblDisp"
Me.lblDisp.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDisp.Size = New System.Drawing.Size(148, 17)
Me.lblDisp.TabIndex = 66
'
'Check4
'
Me.Check4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.Check4.Cursor = System.Windows.Forms.Cursors.Default
Me.Check4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Check4.ForeColor = System.Drawing.Color.Navy
Me.Check4.Location = New System.Drawing.Point(8, 107)
Me.Check4.Name = "Check4"
Me.Check4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Check4.Size = New System.Drawing.Size(113, 17)
Me.Check4.TabIndex = 71
Me.Check4.Text = "Modify safety"
Me.Check4.UseVisualStyleBackColor = False
'
'frmNewDesc
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(512, 304)
Me.ControlBox = False
Me.Controls.Add(Me.Frame4)
Me.Controls.Add(Me.Command1)
Me.Controls.Add(Me.Text1)
Me.Controls.Add(Me.Label4)
Me.Controls.Add(Me.Label3)
Me.Controls.Add(Me.Label2)
Me.Controls.Add(Me.Label1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.ForeColor = System.Drawing.SystemColors.WindowText
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(216, 210)
Me.Name = "frmNewDesc"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Frame4.ResumeLayout(False)
Me.Frame4.PerformLayout()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
Public WithEvents Frame4 As System.Windows.Forms.GroupBox
Public WithEvents Check5 As System.Windows.Forms.CheckBox
Public WithEvents Check4 As System.Windows.Forms.CheckBox
Public WithEvents Check6 As System.Windows.Forms.CheckBox
Public WithEvents Check3 As System.Windows.Forms.CheckBox
Public WithEvents Check2 As System.Windows.Forms.CheckBox
Public WithEvents Check1 As System.Windows.Forms.CheckBox
Public WithEvents lblDisp As System.Windows.Forms.Label
Friend WithEvents Check7 As System.Windows.Forms.CheckBox
Friend WithEvents Label5 As System.Windows.Forms.Label
Friend WithEvents Check8 As System.Windows.Forms.CheckBox
Friend WithEvents Label6 As System.Windows.Forms.Label
#End Region
End Class
