<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCats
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
	Public WithEvents cmdCancel As System.Windows.Forms.CheckBox
	Public WithEvents cmdMove As System.Windows.Forms.CheckBox
	Public WithEvents lstSort As System.Windows.Forms.ListBox
	Public WithEvents lstCats As System.Windows.Forms.ListBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCats))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.CheckBox()
		Me.cmdMove = New System.Windows.Forms.CheckBox()
		Me.lstSort = New System.Windows.Forms.ListBox()
		Me.lstCats = New System.Windows.Forms.ListBox()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.Appearance = System.Windows.Forms.Appearance.Button
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmdCancel.Location = New System.Drawing.Point(0, 202)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(89, 21)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdMove
		'
		Me.cmdMove.Appearance = System.Windows.Forms.Appearance.Button
		Me.cmdMove.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMove.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.cmdMove.Location = New System.Drawing.Point(96, 202)
		Me.cmdMove.Name = "cmdMove"
		Me.cmdMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMove.Size = New System.Drawing.Size(89, 21)
		Me.cmdMove.TabIndex = 2
		Me.cmdMove.Text = "Move P/N"
		Me.cmdMove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdMove.UseVisualStyleBackColor = False
		'
		'lstSort
		'
		Me.lstSort.BackColor = System.Drawing.SystemColors.Window
		Me.lstSort.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstSort.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstSort.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstSort.ItemHeight = 14
		Me.lstSort.Location = New System.Drawing.Point(40, 268)
		Me.lstSort.Name = "lstSort"
		Me.lstSort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstSort.Size = New System.Drawing.Size(97, 18)
		Me.lstSort.Sorted = True
		Me.lstSort.TabIndex = 1
		Me.lstSort.Visible = False
		'
		'lstCats
		'
		Me.lstCats.BackColor = System.Drawing.SystemColors.Window
		Me.lstCats.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstCats.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstCats.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.lstCats.ItemHeight = 14
		Me.lstCats.Location = New System.Drawing.Point(0, 0)
		Me.lstCats.Name = "lstCats"
		Me.lstCats.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstCats.Size = New System.Drawing.Size(185, 200)
		Me.lstCats.TabIndex = 0
		'
		'frmCats
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(188, 224)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdMove)
		Me.Controls.Add(Me.lstSort)
		Me.Controls.Add(Me.lstCats)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCats"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.Text = "Pick Category"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
