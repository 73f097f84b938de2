<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewChoice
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
	Public WithEvents cmdProceed As System.Windows.Forms.CheckBox
	Public WithEvents cmdCancel As System.Windows.Forms.CheckBox
	Public WithEvents cmdButB As System.Windows.Forms.CheckBox
	Public WithEvents cmdButA As System.Windows.Forms.CheckBox
	Public WithEvents Option9 As System.Windows.Forms.RadioButton
	Public WithEvents Option8 As System.Windows.Forms.RadioButton
	Public WithEvents Option7 As System.Windows.Forms.RadioButton
	Public WithEvents Option6 As System.Windows.Forms.RadioButton
	Public WithEvents Option5 As System.Windows.Forms.RadioButton
	Public WithEvents Option4 As System.Windows.Forms.RadioButton
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Option3 As System.Windows.Forms.RadioButton
	Public WithEvents Option2 As System.Windows.Forms.RadioButton
	Public WithEvents Option1 As System.Windows.Forms.RadioButton
	Public WithEvents lblLaunch As System.Windows.Forms.Label
	Public WithEvents lblImport As System.Windows.Forms.Label
	Public WithEvents lblTemplate As System.Windows.Forms.Label
	Public WithEvents lblFilePath As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewChoice))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdProceed = New System.Windows.Forms.CheckBox
        Me.cmdCancel = New System.Windows.Forms.CheckBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdButB = New System.Windows.Forms.CheckBox
        Me.cmdButA = New System.Windows.Forms.CheckBox
        Me.Option9 = New System.Windows.Forms.RadioButton
        Me.Option8 = New System.Windows.Forms.RadioButton
        Me.Option7 = New System.Windows.Forms.RadioButton
        Me.Option6 = New System.Windows.Forms.RadioButton
        Me.Option5 = New System.Windows.Forms.RadioButton
        Me.Option4 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Option3 = New System.Windows.Forms.RadioButton
        Me.Option2 = New System.Windows.Forms.RadioButton
        Me.Option1 = New System.Windows.Forms.RadioButton
        Me.lblLaunch = New System.Windows.Forms.Label
        Me.lblImport = New System.Windows.Forms.Label
        Me.lblTemplate = New System.Windows.Forms.Label
        Me.lblFilePath = New System.Windows.Forms.Label
        Me.chkAutoOpen = New System.Windows.Forms.CheckBox
        Me.chkByRef = New System.Windows.Forms.CheckBox
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdProceed
        '
        Me.cmdProceed.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdProceed.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProceed.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProceed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProceed.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdProceed.Location = New System.Drawing.Point(232, 371)
        Me.cmdProceed.Name = "cmdProceed"
        Me.cmdProceed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProceed.Size = New System.Drawing.Size(201, 21)
        Me.cmdProceed.TabIndex = 21
        Me.cmdProceed.Text = "Proceed with New Document"
        Me.cmdProceed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdProceed.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdCancel.Location = New System.Drawing.Point(16, 371)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(201, 21)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "Cancel New Document"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmdButB)
        Me.Frame1.Controls.Add(Me.cmdButA)
        Me.Frame1.Controls.Add(Me.Option9)
        Me.Frame1.Controls.Add(Me.Option8)
        Me.Frame1.Controls.Add(Me.Option7)
        Me.Frame1.Controls.Add(Me.Option6)
        Me.Frame1.Controls.Add(Me.Option5)
        Me.Frame1.Controls.Add(Me.Option4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(425, 137)
        Me.Frame1.TabIndex = 4
        Me.Frame1.TabStop = False
        '
        'cmdButB
        '
        Me.cmdButB.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdButB.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdButB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdButB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdButB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdButB.Location = New System.Drawing.Point(260, 28)
        Me.cmdButB.Name = "cmdButB"
        Me.cmdButB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdButB.Size = New System.Drawing.Size(89, 21)
        Me.cmdButB.TabIndex = 17
        Me.cmdButB.Text = "SSCommand2"
        Me.cmdButB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdButB.UseVisualStyleBackColor = False
        '
        'cmdButA
        '
        Me.cmdButA.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdButA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdButA.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdButA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdButA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdButA.Location = New System.Drawing.Point(48, 28)
        Me.cmdButA.Name = "cmdButA"
        Me.cmdButA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdButA.Size = New System.Drawing.Size(89, 21)
        Me.cmdButA.TabIndex = 16
        Me.cmdButA.Text = "SSCommand1"
        Me.cmdButA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdButA.UseVisualStyleBackColor = False
        '
        'Option9
        '
        Me.Option9.BackColor = System.Drawing.SystemColors.Control
        Me.Option9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option9.Location = New System.Drawing.Point(280, 104)
        Me.Option9.Name = "Option9"
        Me.Option9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option9.Size = New System.Drawing.Size(137, 25)
        Me.Option9.TabIndex = 10
        Me.Option9.TabStop = True
        Me.Option9.Text = "Option9"
        Me.Option9.UseVisualStyleBackColor = False
        '
        'Option8
        '
        Me.Option8.BackColor = System.Drawing.SystemColors.Control
        Me.Option8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option8.Location = New System.Drawing.Point(280, 80)
        Me.Option8.Name = "Option8"
        Me.Option8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option8.Size = New System.Drawing.Size(137, 25)
        Me.Option8.TabIndex = 9
        Me.Option8.TabStop = True
        Me.Option8.Text = "Option8"
        Me.Option8.UseVisualStyleBackColor = False
        '
        'Option7
        '
        Me.Option7.BackColor = System.Drawing.SystemColors.Control
        Me.Option7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option7.Location = New System.Drawing.Point(280, 56)
        Me.Option7.Name = "Option7"
        Me.Option7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option7.Size = New System.Drawing.Size(137, 25)
        Me.Option7.TabIndex = 8
        Me.Option7.TabStop = True
        Me.Option7.Text = "Option7"
        Me.Option7.UseVisualStyleBackColor = False
        '
        'Option6
        '
        Me.Option6.BackColor = System.Drawing.SystemColors.Control
        Me.Option6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option6.Location = New System.Drawing.Point(72, 104)
        Me.Option6.Name = "Option6"
        Me.Option6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option6.Size = New System.Drawing.Size(137, 25)
        Me.Option6.TabIndex = 7
        Me.Option6.TabStop = True
        Me.Option6.Text = "Option6"
        Me.Option6.UseVisualStyleBackColor = False
        '
        'Option5
        '
        Me.Option5.BackColor = System.Drawing.SystemColors.Control
        Me.Option5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option5.Location = New System.Drawing.Point(72, 80)
        Me.Option5.Name = "Option5"
        Me.Option5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option5.Size = New System.Drawing.Size(137, 25)
        Me.Option5.TabIndex = 6
        Me.Option5.TabStop = True
        Me.Option5.Text = "Option5"
        Me.Option5.UseVisualStyleBackColor = False
        '
        'Option4
        '
        Me.Option4.BackColor = System.Drawing.SystemColors.Control
        Me.Option4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option4.Location = New System.Drawing.Point(72, 56)
        Me.Option4.Name = "Option4"
        Me.Option4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option4.Size = New System.Drawing.Size(129, 25)
        Me.Option4.TabIndex = 5
        Me.Option4.TabStop = True
        Me.Option4.Text = "Option4"
        Me.Option4.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(256, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(113, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Secondary Document"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(48, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Primary Document"
        '
        'Option3
        '
        Me.Option3.BackColor = System.Drawing.SystemColors.Control
        Me.Option3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option3.Location = New System.Drawing.Point(136, 154)
        Me.Option3.Name = "Option3"
        Me.Option3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option3.Size = New System.Drawing.Size(289, 33)
        Me.Option3.TabIndex = 2
        Me.Option3.TabStop = True
        Me.Option3.Text = "A pre-defined template exists for this document type.  Use to create new document."
        Me.Option3.UseVisualStyleBackColor = False
        '
        'Option2
        '
        Me.Option2.BackColor = System.Drawing.SystemColors.Control
        Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option2.Location = New System.Drawing.Point(136, 192)
        Me.Option2.Name = "Option2"
        Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option2.Size = New System.Drawing.Size(289, 37)
        Me.Option2.TabIndex = 1
        Me.Option2.TabStop = True
        Me.Option2.Text = "Browse for document to be copied, renamed, and associated with Part Number."
        Me.Option2.UseVisualStyleBackColor = False
        '
        'Option1
        '
        Me.Option1.BackColor = System.Drawing.SystemColors.Control
        Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Option1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Option1.Location = New System.Drawing.Point(136, 274)
        Me.Option1.Name = "Option1"
        Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option1.Size = New System.Drawing.Size(289, 47)
        Me.Option1.TabIndex = 0
        Me.Option1.TabStop = True
        Me.Option1.Text = "Launch Application and create NEW document from within Application.  File/path be" & _
            "low is in clipboard for pasting into Application's 'SAVE AS' destination."
        Me.Option1.UseVisualStyleBackColor = False
        '
        'lblLaunch
        '
        Me.lblLaunch.BackColor = System.Drawing.SystemColors.Control
        Me.lblLaunch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLaunch.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLaunch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblLaunch.Location = New System.Drawing.Point(16, 285)
        Me.lblLaunch.Name = "lblLaunch"
        Me.lblLaunch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLaunch.Size = New System.Drawing.Size(113, 25)
        Me.lblLaunch.TabIndex = 15
        Me.lblLaunch.Text = "Launch App"
        Me.lblLaunch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblImport
        '
        Me.lblImport.BackColor = System.Drawing.SystemColors.Control
        Me.lblImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImport.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblImport.Location = New System.Drawing.Point(16, 200)
        Me.lblImport.Name = "lblImport"
        Me.lblImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImport.Size = New System.Drawing.Size(113, 21)
        Me.lblImport.TabIndex = 14
        Me.lblImport.Text = "Import File"
        Me.lblImport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTemplate
        '
        Me.lblTemplate.BackColor = System.Drawing.SystemColors.Control
        Me.lblTemplate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTemplate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemplate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTemplate.Location = New System.Drawing.Point(10, 156)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTemplate.Size = New System.Drawing.Size(121, 28)
        Me.lblTemplate.TabIndex = 13
        Me.lblTemplate.Text = " Use Template"
        Me.lblTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFilePath
        '
        Me.lblFilePath.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilePath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilePath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilePath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilePath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblFilePath.Location = New System.Drawing.Point(156, 327)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilePath.Size = New System.Drawing.Size(277, 35)
        Me.lblFilePath.TabIndex = 3
        Me.lblFilePath.Text = "lblFilePath"
        '
        'chkAutoOpen
        '
        Me.chkAutoOpen.AutoSize = True
        Me.chkAutoOpen.ForeColor = System.Drawing.Color.Navy
        Me.chkAutoOpen.Location = New System.Drawing.Point(156, 229)
        Me.chkAutoOpen.Name = "chkAutoOpen"
        Me.chkAutoOpen.Size = New System.Drawing.Size(194, 18)
        Me.chkAutoOpen.TabIndex = 22
        Me.chkAutoOpen.Text = "Automatically open New Document"
        Me.chkAutoOpen.UseVisualStyleBackColor = True
        '
        'chkByRef
        '
        Me.chkByRef.AutoSize = True
        Me.chkByRef.ForeColor = System.Drawing.Color.Navy
        Me.chkByRef.Location = New System.Drawing.Point(156, 249)
        Me.chkByRef.Name = "chkByRef"
        Me.chkByRef.Size = New System.Drawing.Size(244, 18)
        Me.chkByRef.TabIndex = 23
        Me.chkByRef.Text = "Import by Reference only  (will not 'Save As')"
        Me.chkByRef.UseVisualStyleBackColor = True
        '
        'frmNewChoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(446, 406)
        Me.Controls.Add(Me.chkByRef)
        Me.Controls.Add(Me.chkAutoOpen)
        Me.Controls.Add(Me.cmdProceed)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Option3)
        Me.Controls.Add(Me.Option2)
        Me.Controls.Add(Me.Option1)
        Me.Controls.Add(Me.lblLaunch)
        Me.Controls.Add(Me.lblImport)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.lblFilePath)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewChoice"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "New Document Choices"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents chkAutoOpen As System.Windows.Forms.CheckBox
    Friend WithEvents chkByRef As System.Windows.Forms.CheckBox
#End Region
End Class
