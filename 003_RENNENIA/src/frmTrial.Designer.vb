<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrial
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
    Public WithEvents cmdAuth As System.Windows.Forms.CheckBox
    Public WithEvents cmdCpyClip As System.Windows.Forms.CheckBox
    Public WithEvents Command1 As System.Windows.Forms.CheckBox
	Public WithEvents txtReg As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblTimeLeft As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrial))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAuth = New System.Windows.Forms.CheckBox
        Me.cmdCpyClip = New System.Windows.Forms.CheckBox
        Me.Command1 = New System.Windows.Forms.CheckBox
        Me.txtReg = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTimeLeft = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdAuth
        '
        Me.cmdAuth.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdAuth.BackColor = System.Drawing.Color.White
        Me.cmdAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAuth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAuth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdAuth.Location = New System.Drawing.Point(157, 272)
        Me.cmdAuth.Name = "cmdAuth"
        Me.cmdAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAuth.Size = New System.Drawing.Size(148, 21)
        Me.cmdAuth.TabIndex = 2
        Me.cmdAuth.Text = "Enter Authorization Code"
        Me.cmdAuth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAuth.UseVisualStyleBackColor = False
        '
        'cmdCpyClip
        '
        Me.cmdCpyClip.Appearance = System.Windows.Forms.Appearance.Button
        Me.cmdCpyClip.BackColor = System.Drawing.Color.White
        Me.cmdCpyClip.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCpyClip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCpyClip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdCpyClip.Location = New System.Drawing.Point(8, 272)
        Me.cmdCpyClip.Name = "cmdCpyClip"
        Me.cmdCpyClip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCpyClip.Size = New System.Drawing.Size(148, 21)
        Me.cmdCpyClip.TabIndex = 1
        Me.cmdCpyClip.Text = "Copy Reg Info > Clipboard"
        Me.cmdCpyClip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCpyClip.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Command1.BackColor = System.Drawing.Color.White
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Command1.Location = New System.Drawing.Point(56, 244)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(201, 21)
        Me.Command1.TabIndex = 0
        Me.Command1.Text = "Continue with Limited Time License"
        Me.Command1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Command1.UseVisualStyleBackColor = False
        '
        'txtReg
        '
        Me.txtReg.AcceptsReturn = True
        Me.txtReg.BackColor = System.Drawing.SystemColors.Window
        Me.txtReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReg.Location = New System.Drawing.Point(144, 8)
        Me.txtReg.MaxLength = 0
        Me.txtReg.Name = "txtReg"
        Me.txtReg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReg.Size = New System.Drawing.Size(89, 20)
        Me.txtReg.TabIndex = 6
        Me.txtReg.TabStop = False
        Me.txtReg.Text = "txtReg"
        Me.txtReg.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(8, 221)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(297, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Order full license @  www.licensing.example or  555.010.0100"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTimeLeft
        '
        Me.lblTimeLeft.BackColor = System.Drawing.SystemColors.Window
        Me.lblTimeLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeLeft.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeLeft.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTimeLeft.Location = New System.Drawing.Point(0, 184)
        Me.lblTimeLeft.Name = "lblTimeLeft"
        Me.lblTimeLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeLeft.Size = New System.Drawing.Size(313, 25)
        Me.lblTimeLeft.TabIndex = 4
        Me.lblTimeLeft.Text = "30 days remaining"
        Me.lblTimeLeft.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Window
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(297, 33)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Limited  Time License"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmTrial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(315, 308)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdAuth)
        Me.Controls.Add(Me.cmdCpyClip)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.txtReg)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTimeLeft)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrial"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
