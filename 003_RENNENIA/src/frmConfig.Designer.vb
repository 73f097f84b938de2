Partial Class frmConfig
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Dim doccolors(3) As System.Drawing.Color
	Public WithEvents mnuConnect As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuIE As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTOC As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSpecial As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents cmdEmailTest As System.Windows.Forms.CheckBox
	Public WithEvents txtFrom As System.Windows.Forms.TextBox
	Public WithEvents cmdEmailApply As System.Windows.Forms.Button
	Public WithEvents txtPass As System.Windows.Forms.TextBox
	Public WithEvents txtUser As System.Windows.Forms.TextBox
	Public WithEvents txtServer As System.Windows.Forms.TextBox
	Public WithEvents Check2 As System.Windows.Forms.CheckBox
	Public WithEvents _Label2_3 As System.Windows.Forms.Label
	Public WithEvents _Label2_2 As System.Windows.Forms.Label
	Public WithEvents _Label2_1 As System.Windows.Forms.Label
	Public WithEvents _Label2_0 As System.Windows.Forms.Label
	Public WithEvents cmdViewArchive As System.Windows.Forms.CheckBox
	Public WithEvents _cmdViewLog_7 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdViewLog_3 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdViewLog_6 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdViewLog_2 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdViewLog_4 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdViewLog_0 As System.Windows.Forms.CheckBox
	Public WithEvents lstLog As System.Windows.Forms.ListBox
	Public WithEvents _Label_1 As System.Windows.Forms.Label
	Public WithEvents _Label_0 As System.Windows.Forms.Label
	Public WithEvents cmdExit As System.Windows.Forms.CheckBox
	Public WithEvents lstPassFile As System.Windows.Forms.ListBox
	Public WithEvents lstfile2 As System.Windows.Forms.ListBox
	Public WithEvents lstFile As System.Windows.Forms.ListBox
	Public WithEvents cmdUpdate As System.Windows.Forms.Button
	Public WithEvents cmdCatCancel As System.Windows.Forms.Button
	Public WithEvents txtCat As System.Windows.Forms.TextBox
	Public WithEvents lstCategory As System.Windows.Forms.ListBox
	Public WithEvents cmdCatApply As System.Windows.Forms.Button
	Public WithEvents _Label_53 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents cmdECOSample As System.Windows.Forms.CheckBox
	Public WithEvents chkAutoNbr As System.Windows.Forms.CheckBox
	Public WithEvents chkSecAuth As System.Windows.Forms.CheckBox
	Public WithEvents chkECO20 As System.Windows.Forms.CheckBox
	Public WithEvents chkECO19 As System.Windows.Forms.CheckBox
	Public WithEvents chkECO18 As System.Windows.Forms.CheckBox
	Public WithEvents chkECO17 As System.Windows.Forms.CheckBox
	Public WithEvents chkECO16 As System.Windows.Forms.CheckBox
	Public WithEvents chkECO15 As System.Windows.Forms.CheckBox
	Public WithEvents chkECO14 As System.Windows.Forms.CheckBox
	Public WithEvents chkECO13 As System.Windows.Forms.CheckBox
#End Region
End Class
