<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmECOresp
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
	Public WithEvents lblGroup As System.Windows.Forms.Label
	Public WithEvents lstHist As System.Windows.Forms.ListBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents txtResp As System.Windows.Forms.TextBox
	Public WithEvents cmdApprove As System.Windows.Forms.Button
	Public WithEvents cmdDisapprove As System.Windows.Forms.Button
	Public WithEvents cmdRespond As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblGroup = New System.Windows.Forms.Label()
        Me.lstHist = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtResp = New System.Windows.Forms.TextBox()
        Me.cmdApprove = New System.Windows.Forms.Button()
        Me.cmdDisapprove = New System.Windows.Forms.Button()
        Me.cmdRespond = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblGroup
        '
        Me.lblGroup.Location = New System.Drawing.Point(8, 8)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(404, 16)
        Me.lblGroup.TabIndex = 6
        '
        'lstHist
        '
        Me.lstHist.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstHist.HorizontalScrollbar = True
        Me.lstHist.IntegralHeight = False
        Me.lstHist.Location = New System.Drawing.Point(8, 28)
        Me.lstHist.Name = "lstHist"
        Me.lstHist.Size = New System.Drawing.Size(404, 140)
        Me.lstHist.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 176)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(404, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Response:"
        '
        'txtResp
        '
        Me.txtResp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResp.Location = New System.Drawing.Point(8, 194)
        Me.txtResp.Multiline = True
        Me.txtResp.Name = "txtResp"
        Me.txtResp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResp.Size = New System.Drawing.Size(404, 64)
        Me.txtResp.TabIndex = 0
        '
        'cmdApprove
        '
        Me.cmdApprove.Location = New System.Drawing.Point(8, 266)
        Me.cmdApprove.Name = "cmdApprove"
        Me.cmdApprove.Size = New System.Drawing.Size(75, 23)
        Me.cmdApprove.TabIndex = 1
        Me.cmdApprove.Text = "Approve"
        '
        'cmdDisapprove
        '
        Me.cmdDisapprove.Location = New System.Drawing.Point(89, 266)
        Me.cmdDisapprove.Name = "cmdDisapprove"
        Me.cmdDisapprove.Size = New System.Drawing.Size(81, 23)
        Me.cmdDisapprove.TabIndex = 2
        Me.cmdDisapprove.Text = "Disapprove"
        '
        'cmdRespond
        '
        Me.cmdRespond.Location = New System.Drawing.Point(256, 266)
        Me.cmdRespond.Name = "cmdRespond"
        Me.cmdRespond.Size = New System.Drawing.Size(75, 23)
        Me.cmdRespond.TabIndex = 3
        Me.cmdRespond.Text = "Respond"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(337, 266)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Close"
        '
        'frmECOresp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(420, 297)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lstHist)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtResp)
        Me.Controls.Add(Me.cmdApprove)
        Me.Controls.Add(Me.cmdDisapprove)
        Me.Controls.Add(Me.cmdRespond)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmECOresp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Response"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
