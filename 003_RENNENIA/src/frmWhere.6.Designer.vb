<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmWhere
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' ImageList1's pictures can't be had (the designer reads no image stream); index 2, the job and
		' supplier icon, is a blank placeholder like the part icons of frmDocs.ImageList1.
		For i As Integer = 0 To 2 : ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16)) : Next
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
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuClip As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents cmdCancel As System.Windows.Forms.CheckBox
	Public WithEvents lstSearch As System.Windows.Forms.ListBox
	Public WithEvents lstParts As System.Windows.Forms.ListBox
#End Region
	' Set by Cancel (or closing) to stop a running search; closeflag marks that the form is closing.
	Dim cancelflag As Boolean
	Dim closeflag As Boolean
End Class
