<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrice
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
	Public WithEvents lvPrice As System.Windows.Forms.ListView
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lvPrice = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'lvPrice
        '
        Me.lvPrice.Columns.Add("Unit Price", 80)
        Me.lvPrice.Columns.Add("Quantity", 60)
        Me.lvPrice.Columns.Add("Open Date", 80)
        Me.lvPrice.Columns.Add("Order", 80)
        Me.lvPrice.Columns.Add("Model/Power", 160)
        Me.lvPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPrice.FullRowSelect = True
        Me.lvPrice.Name = "lvPrice"
        Me.lvPrice.TabIndex = 0
        Me.lvPrice.View = System.Windows.Forms.View.Details
        '
        'frmPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(480, 260)
        Me.Controls.Add(Me.lvPrice)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimizeBox = False
        Me.Name = "frmPrice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unit Prices"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
