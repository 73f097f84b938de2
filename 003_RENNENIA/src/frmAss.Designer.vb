<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAss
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
	Public WithEvents Command3 As System.Windows.Forms.CheckBox
	Public WithEvents Command2 As System.Windows.Forms.CheckBox
	Public WithEvents Command1 As System.Windows.Forms.CheckBox
	Public WithEvents lstComp As System.Windows.Forms.ListBox
	Public WithEvents lstEditors As System.Windows.Forms.ListBox
	Public WithEvents lstAss As System.Windows.Forms.ListBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Command3 = New System.Windows.Forms.CheckBox
        Me.Command2 = New System.Windows.Forms.CheckBox
        Me.Command1 = New System.Windows.Forms.CheckBox
        Me.lstComp = New System.Windows.Forms.ListBox
        Me.lstEditors = New System.Windows.Forms.ListBox
        Me.lstAss = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Command3
        '
        Me.Command3.Appearance = System.Windows.Forms.Appearance.Button
        Me.Command3.BackColor = System.Drawing.SystemColors.Control
        Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Command3.Location = New System.Drawing.Point(112, 127)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(41, 25)
        Me.Command3.TabIndex = 7
        Me.Command3.Text = "Exit"
        Me.Command3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Command3.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.Appearance = System.Windows.Forms.Appearance.Button
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.Color.Red
        Me.Command2.Location = New System.Drawing.Point(112, 64)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(41, 25)
        Me.Command2.TabIndex = 6
        Me.Command2.Text = ">"
        Me.Command2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Command1.Location = New System.Drawing.Point(112, 36)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(41, 25)
        Me.Command1.TabIndex = 5
        Me.Command1.Text = "<"
        Me.Command1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Command1.UseVisualStyleBackColor = False
        '
        'lstComp
        '
        Me.lstComp.BackColor = System.Drawing.SystemColors.Window
        Me.lstComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstComp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstComp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstComp.ItemHeight = 14
        Me.lstComp.Location = New System.Drawing.Point(160, 36)
        Me.lstComp.Name = "lstComp"
        Me.lstComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstComp.Size = New System.Drawing.Size(97, 116)
        Me.lstComp.TabIndex = 4
        '
        'lstEditors
        '
        Me.lstEditors.BackColor = System.Drawing.SystemColors.Window
        Me.lstEditors.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstEditors.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstEditors.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstEditors.ItemHeight = 14
        Me.lstEditors.Location = New System.Drawing.Point(160, 36)
        Me.lstEditors.Name = "lstEditors"
        Me.lstEditors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstEditors.Size = New System.Drawing.Size(97, 116)
        Me.lstEditors.Sorted = True
        Me.lstEditors.TabIndex = 1
        '
        'lstAss
        '
        Me.lstAss.BackColor = System.Drawing.SystemColors.Window
        Me.lstAss.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAss.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAss.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lstAss.ItemHeight = 14
        Me.lstAss.Location = New System.Drawing.Point(8, 36)
        Me.lstAss.Name = "lstAss"
        Me.lstAss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAss.Size = New System.Drawing.Size(97, 116)
        Me.lstAss.Sorted = True
        Me.lstAss.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(97, 29)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Assignees"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(160, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(97, 29)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Document Editing Users"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmAss
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(264, 163)
        Me.ControlBox = False
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.lstComp)
        Me.Controls.Add(Me.lstEditors)
        Me.Controls.Add(Me.lstAss)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmAss"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Assignments"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
