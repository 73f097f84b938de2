<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUndoECO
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
	Public WithEvents Picture1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Command1 As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        ' Step n of frmECO.UndoPNECO is marked by Picture1(n); Row(n) is the line it runs on.
        Dim Steps() As String = {"External database updated", "Where-used BOMs restored", "Part list, categories and BOM updated", "ECO record updated", "Open ECO list updated", "Documents removed", "Supplier, datasheet and notification files cleaned", "Approvals and assignments moved", "Part status restored"}
        Dim Row() As Integer = {1, 0, 2, 4, 3, 5, 6, 7, 8}
        Dim Mark As System.Windows.Forms.Label
        Dim Caption As System.Windows.Forms.Label
        Dim n As Short
        Me.components = New System.ComponentModel.Container()
        Me.Picture1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Command1 = New System.Windows.Forms.Button()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture1 and the step captions
        '
        For n = 0 To 8
            Mark = New System.Windows.Forms.Label()
            Mark.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Mark.ForeColor = System.Drawing.Color.Green
            Mark.Location = New System.Drawing.Point(8, 8 + Row(n) * 22)
            Mark.Name = "_Picture1_" & n
            Mark.Size = New System.Drawing.Size(20, 20)
            Mark.Text = Global.Microsoft.VisualBasic.ChrW(&H221A)
            Mark.Visible = False
            Me.Picture1.SetIndex(Mark, n)
            Caption = New System.Windows.Forms.Label()
            Caption.Location = New System.Drawing.Point(30, 11 + Row(n) * 22)
            Caption.Size = New System.Drawing.Size(300, 16)
            Caption.Text = Steps(n)
            Me.Controls.Add(Mark)
            Me.Controls.Add(Caption)
        Next n
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(255, 208)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(75, 23)
        Me.Command1.TabIndex = 0
        Me.Command1.Text = "OK"
        '
        'frmUndoECO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(338, 239)
        Me.Controls.Add(Me.Command1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUndoECO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Undo"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
