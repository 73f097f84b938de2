Partial Class frmConfig
	Inherits System.Windows.Forms.Form
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Line7 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents UsersManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCustHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents diaImportOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents diaImportSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents txtEngGuide2 As System.Windows.Forms.TextBox
    Public WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents txtPDMImg2 As System.Windows.Forms.TextBox
    Public WithEvents Picture3 As System.Windows.Forms.PictureBox
    Public WithEvents Picture3Path As System.Windows.Forms.Button
    Public WithEvents txtRef2 As System.Windows.Forms.TextBox
    Public WithEvents txtRef1 As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents TabStrip1 As System.Windows.Forms.TabControl
	Public WithEvents TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents cmdClnDBtemp As System.Windows.Forms.Button
	Public WithEvents chkSample As System.Windows.Forms.CheckBox
	Public WithEvents cmdRemoveDB As System.Windows.Forms.Button
	Public WithEvents Label34 As System.Windows.Forms.Label
	Public WithEvents Label33 As System.Windows.Forms.Label
	Public WithEvents Label32 As System.Windows.Forms.Label
	Public WithEvents cmdMoveOrg As System.Windows.Forms.Button
	Public WithEvents Label31 As System.Windows.Forms.Label
	Public WithEvents cmdConvert As System.Windows.Forms.Button
	Public WithEvents Label30 As System.Windows.Forms.Label
	Public WithEvents Label29 As System.Windows.Forms.Label
	Public WithEvents cmdChgName As System.Windows.Forms.Button
	Public WithEvents cmdNewDB As System.Windows.Forms.Button
	Public WithEvents Label28 As System.Windows.Forms.Label
	Public WithEvents Label27 As System.Windows.Forms.Label
	Public WithEvents gridDB As System.Windows.Forms.DataGridView
	Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents colPath As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents chkDomain As System.Windows.Forms.CheckBox
	Public WithEvents cmdShowAccount As System.Windows.Forms.Button
	Public WithEvents txtDomPass As System.Windows.Forms.TextBox
	Public WithEvents cmdVerify As System.Windows.Forms.Button
	Public WithEvents Label26 As System.Windows.Forms.Label
	Public WithEvents txtDomain As System.Windows.Forms.TextBox
	Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents cmdCleanDatabase As System.Windows.Forms.Button
    Public WithEvents TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents chkDocExcl As System.Windows.Forms.CheckBox
	Public WithEvents chkAllView As System.Windows.Forms.CheckBox
	Public WithEvents chkVwRdOnly As System.Windows.Forms.CheckBox
    Public WithEvents TabPage3 As System.Windows.Forms.TabPage
	Public WithEvents chkRevZero As System.Windows.Forms.CheckBox
	Public WithEvents chkPartsExpAll As System.Windows.Forms.CheckBox
	Public WithEvents cmbRevLen As System.Windows.Forms.ComboBox
	Public WithEvents chkIcons As System.Windows.Forms.CheckBox
	Friend WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Public WithEvents TabPage4 As System.Windows.Forms.TabPage
	Public WithEvents chkAutoAssign As System.Windows.Forms.CheckBox
	Public WithEvents txtDefStat As System.Windows.Forms.TextBox
	Public WithEvents Label23 As System.Windows.Forms.Label
	Public WithEvents cmdSetDefStat As System.Windows.Forms.Button
	Public WithEvents Label19 As System.Windows.Forms.Label
	Public WithEvents chkLock As System.Windows.Forms.CheckBox
	Public WithEvents chkInact As System.Windows.Forms.CheckBox
	Public WithEvents chkAct As System.Windows.Forms.CheckBox
	Public WithEvents cmdStatColor As System.Windows.Forms.Button
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents optExpSepRev As System.Windows.Forms.RadioButton
    Public WithEvents optExpCmbRev As System.Windows.Forms.RadioButton
    Public WithEvents chkTreeStatColor As System.Windows.Forms.CheckBox
    Public WithEvents chkObs As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Public WithEvents lstColor As System.Windows.Forms.ListBox
    Public WithEvents TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents TabPage6 As System.Windows.Forms.TabPage
    Public WithEvents TabPage7 As System.Windows.Forms.TabPage
    Public WithEvents cmdRefreshWkstns As System.Windows.Forms.Button
    Public WithEvents TabPage8 As System.Windows.Forms.TabPage
	Public WithEvents chkECRs As System.Windows.Forms.CheckBox
    Public WithEvents TabPage9 As System.Windows.Forms.TabPage
	Public WithEvents TabPage10 As System.Windows.Forms.TabPage
	Public WithEvents chkImpDateReq As System.Windows.Forms.CheckBox
	Public WithEvents chkShowLatest As System.Windows.Forms.CheckBox
	Public WithEvents txtECOrefname As System.Windows.Forms.TextBox
	Public WithEvents txtECOname As System.Windows.Forms.TextBox
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
	Public WithEvents TabPage15 As System.Windows.Forms.TabPage
	Public WithEvents Label22 As System.Windows.Forms.Label
	Public WithEvents Label20 As System.Windows.Forms.Label
	Public WithEvents ChkShowActiveECO As System.Windows.Forms.CheckBox
	Public WithEvents ChkShowObsoleteECO As System.Windows.Forms.CheckBox
	Public WithEvents ChkShowInactiveECO As System.Windows.Forms.CheckBox
	Public WithEvents ChkShowTrivialECO As System.Windows.Forms.CheckBox
	Public WithEvents lstEOF As System.Windows.Forms.ListBox
	Public WithEvents lstPriority As System.Windows.Forms.ListBox
	Public WithEvents cmdECOApply1 As System.Windows.Forms.Button
	Public WithEvents txtEOF As System.Windows.Forms.TextBox
	Public WithEvents txtPriority As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents TabPage11 As System.Windows.Forms.TabPage
    Public WithEvents TabPage12 As System.Windows.Forms.TabPage
    Public WithEvents chkAllPNact As System.Windows.Forms.CheckBox
    Public WithEvents txtAllPNact As System.Windows.Forms.TextBox
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents cmdPNlog As System.Windows.Forms.Button
    Public WithEvents TabPage13 As System.Windows.Forms.TabPage
    Public WithEvents chkSSL As System.Windows.Forms.CheckBox
    Public WithEvents txtPort As System.Windows.Forms.TextBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents chkLocal As System.Windows.Forms.CheckBox
    Public WithEvents TabPage14 As System.Windows.Forms.TabPage
    Public WithEvents chkEnRefCount As System.Windows.Forms.CheckBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents cmbQtyFmt As System.Windows.Forms.ComboBox
    Public WithEvents chkUseExcel As System.Windows.Forms.CheckBox
    Public WithEvents chkAlwaysSortBOM As System.Windows.Forms.CheckBox
    Public WithEvents chkAllowAllBOMExports As System.Windows.Forms.CheckBox
    Public WithEvents cmdBOMApply As System.Windows.Forms.Button
    Public WithEvents chkEnDupRefs As System.Windows.Forms.CheckBox
    Public WithEvents chkAllBOMs As System.Windows.Forms.CheckBox
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tmrButton As System.Windows.Forms.Timer
    Public WithEvents cmdHelp As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Command4 = New System.Windows.Forms.Button()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.Command3 = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Command6 = New System.Windows.Forms.Button()
        Me.Command13 = New System.Windows.Forms.Button()
        Me.Command15 = New System.Windows.Forms.Button()
        Me.Command9 = New System.Windows.Forms.Button()
        Me.Command18 = New System.Windows.Forms.Button()
        Me.Command14 = New System.Windows.Forms.Button()
        Me.Command10 = New System.Windows.Forms.Button()
        Me.cmdDelComp = New System.Windows.Forms.Button()
        Me.cmdDelSrccd = New System.Windows.Forms.Button()
        Me.cmdDelStat = New System.Windows.Forms.Button()
        Me.cmdAddComp = New System.Windows.Forms.Button()
        Me.cmdAddSrccd = New System.Windows.Forms.Button()
        Me.cmdAddStat = New System.Windows.Forms.Button()
        Me.Command11 = New System.Windows.Forms.Button()
        Me.Command12 = New System.Windows.Forms.Button()
        Me.cmdAddCat = New System.Windows.Forms.Button()
        Me.cmdDelCat = New System.Windows.Forms.Button()
        Me.CmdAdd = New System.Windows.Forms.Button()
        Me.EOFadd = New System.Windows.Forms.Button()
        Me.PriorityAdd = New System.Windows.Forms.Button()
        Me.EOFdelete = New System.Windows.Forms.Button()
        Me.PriorityDelete = New System.Windows.Forms.Button()
        Me.EOFdown = New System.Windows.Forms.Button()
        Me.PriorityDown = New System.Windows.Forms.Button()
        Me.EOFup = New System.Windows.Forms.Button()
        Me.PriorityUp = New System.Windows.Forms.Button()
        Me.Line8 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Line2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Shape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Shape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Shape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuIE = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsersManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTOC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCustHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpecial = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdEmailTest = New System.Windows.Forms.CheckBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.cmdEmailApply = New System.Windows.Forms.Button()
        Me.txtPass = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.Check2 = New System.Windows.Forms.CheckBox()
        Me._Label2_3 = New System.Windows.Forms.Label()
        Me._Label2_2 = New System.Windows.Forms.Label()
        Me._Label2_1 = New System.Windows.Forms.Label()
        Me._Label2_0 = New System.Windows.Forms.Label()
        Me.cmdViewArchive = New System.Windows.Forms.CheckBox()
        Me._cmdViewLog_7 = New System.Windows.Forms.CheckBox()
        Me._cmdViewLog_3 = New System.Windows.Forms.CheckBox()
        Me._cmdViewLog_6 = New System.Windows.Forms.CheckBox()
        Me._cmdViewLog_2 = New System.Windows.Forms.CheckBox()
        Me._cmdViewLog_4 = New System.Windows.Forms.CheckBox()
        Me._cmdViewLog_0 = New System.Windows.Forms.CheckBox()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me._Label_1 = New System.Windows.Forms.Label()
        Me._Label_0 = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.CheckBox()
        Me.lstPassFile = New System.Windows.Forms.ListBox()
        Me.lstfile2 = New System.Windows.Forms.ListBox()
        Me.diaImportOpen = New System.Windows.Forms.OpenFileDialog()
        Me.diaImportSave = New System.Windows.Forms.SaveFileDialog()
        Me.lstFile = New System.Windows.Forms.ListBox()
        Me.cmdCatCancel = New System.Windows.Forms.Button()
        Me.txtCat = New System.Windows.Forms.TextBox()
        Me.lstCategory = New System.Windows.Forms.ListBox()
        Me.cmdCatApply = New System.Windows.Forms.Button()
        Me._Label_53 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdECOSample = New System.Windows.Forms.CheckBox()
        Me.chkAutoNbr = New System.Windows.Forms.CheckBox()
        Me.chkSecAuth = New System.Windows.Forms.CheckBox()
        Me.chkECO20 = New System.Windows.Forms.CheckBox()
        Me.chkECO19 = New System.Windows.Forms.CheckBox()
        Me.chkECO18 = New System.Windows.Forms.CheckBox()
        Me.chkECO17 = New System.Windows.Forms.CheckBox()
        Me.chkECO16 = New System.Windows.Forms.CheckBox()
        Me.chkECO15 = New System.Windows.Forms.CheckBox()
        Me.chkECO14 = New System.Windows.Forms.CheckBox()
        Me.chkECO13 = New System.Windows.Forms.CheckBox()
        Me.chkECO12 = New System.Windows.Forms.CheckBox()
        Me.chkECO11 = New System.Windows.Forms.CheckBox()
        Me.chkECO10 = New System.Windows.Forms.CheckBox()
        Me.chkECO9 = New System.Windows.Forms.CheckBox()
        Me.chkECO8 = New System.Windows.Forms.CheckBox()
        Me.chkECO7 = New System.Windows.Forms.CheckBox()
        Me.chkECO6 = New System.Windows.Forms.CheckBox()
        Me.cmdECOApply = New System.Windows.Forms.Button()
        Me.chkECO5 = New System.Windows.Forms.CheckBox()
        Me.chkECO4 = New System.Windows.Forms.CheckBox()
        Me.chkECO3 = New System.Windows.Forms.CheckBox()
        Me.chkECO2 = New System.Windows.Forms.CheckBox()
        Me.chkECO1 = New System.Windows.Forms.CheckBox()
        Me.txtECO5 = New System.Windows.Forms.TextBox()
        Me.txtECO4 = New System.Windows.Forms.TextBox()
        Me.txtECO3 = New System.Windows.Forms.TextBox()
        Me.txtECO2 = New System.Windows.Forms.TextBox()
        Me.txtECO1 = New System.Windows.Forms.TextBox()
        Me._Label_39 = New System.Windows.Forms.Label()
        Me._Label_42 = New System.Windows.Forms.Label()
        Me._Label_44 = New System.Windows.Forms.Label()
        Me._Label_43 = New System.Windows.Forms.Label()
        Me._Label_41 = New System.Windows.Forms.Label()
        Me._Label_40 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me._Label_38 = New System.Windows.Forms.Label()
        Me._Label_37 = New System.Windows.Forms.Label()
        Me.cmdUserDel = New System.Windows.Forms.CheckBox()
        Me.cmdUserCopy = New System.Windows.Forms.CheckBox()
        Me.cmdUserAdd = New System.Windows.Forms.CheckBox()
        Me._Check1_0 = New System.Windows.Forms.CheckBox()
        Me.txtUserEmail = New System.Windows.Forms.TextBox()
        Me._Check1_16 = New System.Windows.Forms.CheckBox()
        Me.lstUser = New System.Windows.Forms.ListBox()
        Me.txtLoc = New System.Windows.Forms.TextBox()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.txtPassword2 = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.cmdUserApply = New System.Windows.Forms.Button()
        Me._Check1_15 = New System.Windows.Forms.CheckBox()
        Me._Check1_14 = New System.Windows.Forms.CheckBox()
        Me._Check1_13 = New System.Windows.Forms.CheckBox()
        Me._Check1_12 = New System.Windows.Forms.CheckBox()
        Me._Check1_11 = New System.Windows.Forms.CheckBox()
        Me._Check1_10 = New System.Windows.Forms.CheckBox()
        Me._Check1_9 = New System.Windows.Forms.CheckBox()
        Me._Check1_8 = New System.Windows.Forms.CheckBox()
        Me._Check1_7 = New System.Windows.Forms.CheckBox()
        Me._Check1_6 = New System.Windows.Forms.CheckBox()
        Me._Check1_5 = New System.Windows.Forms.CheckBox()
        Me._Check1_4 = New System.Windows.Forms.CheckBox()
        Me._Check1_3 = New System.Windows.Forms.CheckBox()
        Me._Check1_2 = New System.Windows.Forms.CheckBox()
        Me._Check1_1 = New System.Windows.Forms.CheckBox()
        Me._Label_52 = New System.Windows.Forms.Label()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.lblLicenses = New System.Windows.Forms.Label()
        Me.lblEditCount = New System.Windows.Forms.Label()
        Me._Label_51 = New System.Windows.Forms.Label()
        Me._Label_50 = New System.Windows.Forms.Label()
        Me.lblPassword2 = New System.Windows.Forms.Label()
        Me._Label_49 = New System.Windows.Forms.Label()
        Me._Label_48 = New System.Windows.Forms.Label()
        Me._Label_47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lblPrfx = New System.Windows.Forms.Label()
        Me._chkPN_5 = New System.Windows.Forms.CheckBox()
        Me._chkPN_4 = New System.Windows.Forms.CheckBox()
        Me._chkPN_3 = New System.Windows.Forms.CheckBox()
        Me._chkPN_2 = New System.Windows.Forms.CheckBox()
        Me.txtOptC = New System.Windows.Forms.TextBox()
        Me.txtOptB = New System.Windows.Forms.TextBox()
        Me.txtOptA = New System.Windows.Forms.TextBox()
        Me._chkPN_0 = New System.Windows.Forms.CheckBox()
        Me._chkPN_1 = New System.Windows.Forms.CheckBox()
        Me.txtPrfxSep = New System.Windows.Forms.TextBox()
        Me.txtPrfxLen = New System.Windows.Forms.TextBox()
        Me.txtRevSep = New System.Windows.Forms.TextBox()
        Me.cmdPNApply = New System.Windows.Forms.Button()
        Me.lblPNcfgB = New System.Windows.Forms.Label()
        Me.lblPNcfg = New System.Windows.Forms.Label()
        Me._Label_29 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me._Label_28 = New System.Windows.Forms.Label()
        Me._Label_4 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblRev = New System.Windows.Forms.Label()
        Me._Label_27 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me._Label_26 = New System.Windows.Forms.Label()
        Me._Label_3 = New System.Windows.Forms.Label()
        Me._Label_2 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cmdAuth = New System.Windows.Forms.CheckBox()
        Me.cmdRegInfo = New System.Windows.Forms.CheckBox()
        Me.cmdDelOld = New System.Windows.Forms.CheckBox()
        Me.cmdDelCur = New System.Windows.Forms.CheckBox()
        Me.cmdUpdtList = New System.Windows.Forms.CheckBox()
        Me.cmdOldVersion = New System.Windows.Forms.CheckBox()
        Me.cmdMove = New System.Windows.Forms.CheckBox()
        Me.cmdNewVer = New System.Windows.Forms.CheckBox()
        Me.txtReg = New System.Windows.Forms.TextBox()
        Me.txtAuth = New System.Windows.Forms.TextBox()
        Me.lstOldVer = New System.Windows.Forms.ListBox()
        Me.lstCurVer = New System.Windows.Forms.ListBox()
        Me._Label_46 = New System.Windows.Forms.Label()
        Me._Label_45 = New System.Windows.Forms.Label()
        Me.cmdCompDelete = New System.Windows.Forms.CheckBox()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.lstCompfile = New System.Windows.Forms.ListBox()
        Me.lstComps = New System.Windows.Forms.ListBox()
        Me.chkVerify = New System.Windows.Forms.CheckBox()
        Me.cmdCompApply = New System.Windows.Forms.Button()
        Me.lblAuth = New System.Windows.Forms.Label()
        Me._Label_34 = New System.Windows.Forms.Label()
        Me._Label_36 = New System.Windows.Forms.Label()
        Me.lblMac = New System.Windows.Forms.Label()
        Me._Label_35 = New System.Windows.Forms.Label()
        Me._Label_33 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.Command7 = New System.Windows.Forms.Button()
        Me.txtOrg = New System.Windows.Forms.TextBox()
        Me.txtLoginImg = New System.Windows.Forms.TextBox()
        Me.txtAdmin = New System.Windows.Forms.TextBox()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me._Label_31 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.txtEngGuide2 = New System.Windows.Forms.TextBox()
        Me.Picture2 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtEngGuide = New System.Windows.Forms.TextBox()
        Me.txtPDMImg2 = New System.Windows.Forms.TextBox()
        Me.Picture3 = New System.Windows.Forms.PictureBox()
        Me.Command8 = New System.Windows.Forms.Button()
        Me.Picture3Path = New System.Windows.Forms.Button()
        Me.txtRef2 = New System.Windows.Forms.TextBox()
        Me.txtRef1 = New System.Windows.Forms.TextBox()
        Me.txtPDMImg = New System.Windows.Forms.TextBox()
        Me.Picture2Path = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdOrgApply = New System.Windows.Forms.Button()
        Me.cmdPN2Apply = New System.Windows.Forms.Button()
        Me.txtCustom11 = New System.Windows.Forms.TextBox()
        Me.txtCustom7 = New System.Windows.Forms.TextBox()
        Me.txtCustom3 = New System.Windows.Forms.TextBox()
        Me.txtCustom10 = New System.Windows.Forms.TextBox()
        Me.txtCustom6 = New System.Windows.Forms.TextBox()
        Me.txtCustom2 = New System.Windows.Forms.TextBox()
        Me.txtCustom9 = New System.Windows.Forms.TextBox()
        Me.txtCustom5 = New System.Windows.Forms.TextBox()
        Me.txtCustom1 = New System.Windows.Forms.TextBox()
        Me.txtCustom8 = New System.Windows.Forms.TextBox()
        Me.txtCustom4 = New System.Windows.Forms.TextBox()
        Me.txtCustom0 = New System.Windows.Forms.TextBox()
        Me._Label_67 = New System.Windows.Forms.Label()
        Me._Label_66 = New System.Windows.Forms.Label()
        Me._Label_65 = New System.Windows.Forms.Label()
        Me._Label_64 = New System.Windows.Forms.Label()
        Me._Label_62 = New System.Windows.Forms.Label()
        Me._Label_63 = New System.Windows.Forms.Label()
        Me._Label_61 = New System.Windows.Forms.Label()
        Me._Label_60 = New System.Windows.Forms.Label()
        Me._Label_59 = New System.Windows.Forms.Label()
        Me._Label_58 = New System.Windows.Forms.Label()
        Me._Label_57 = New System.Windows.Forms.Label()
        Me._Label_56 = New System.Windows.Forms.Label()
        Me._Label_55 = New System.Windows.Forms.Label()
        Me._optNoAssEdit_1 = New System.Windows.Forms.RadioButton()
        Me._optNoAssEdit_0 = New System.Windows.Forms.RadioButton()
        Me.txtComp = New System.Windows.Forms.TextBox()
        Me.lstComp = New System.Windows.Forms.ListBox()
        Me.txtSrcCode = New System.Windows.Forms.TextBox()
        Me.lstSrcCode = New System.Windows.Forms.ListBox()
        Me.txtStat = New System.Windows.Forms.TextBox()
        Me.lstStat = New System.Windows.Forms.ListBox()
        Me.cmdStatApply = New System.Windows.Forms.Button()
        Me._Label_10 = New System.Windows.Forms.Label()
        Me._Label_7 = New System.Windows.Forms.Label()
        Me._Label_5 = New System.Windows.Forms.Label()
        Me._Label_9 = New System.Windows.Forms.Label()
        Me._Label_6 = New System.Windows.Forms.Label()
        Me.lblPNstat = New System.Windows.Forms.Label()
        Me.chkB10 = New System.Windows.Forms.CheckBox()
        Me.chkA10 = New System.Windows.Forms.CheckBox()
        Me.cmdDelBDef = New System.Windows.Forms.CheckBox()
        Me.cmdNewBDef = New System.Windows.Forms.CheckBox()
        Me.cmdDelADef = New System.Windows.Forms.CheckBox()
        Me.cmdNewADef = New System.Windows.Forms.CheckBox()
        Me.cmdBut = New System.Windows.Forms.CheckBox()
        Me.lstButtons = New System.Windows.Forms.ListBox()
        Me.cmbDocType = New System.Windows.Forms.ComboBox()
        Me.cmbBDocDir = New System.Windows.Forms.ComboBox()
        Me.cmbADocDir = New System.Windows.Forms.ComboBox()
        Me.chkB9 = New System.Windows.Forms.CheckBox()
        Me.chkA9 = New System.Windows.Forms.CheckBox()
        Me.chkAllEdit = New System.Windows.Forms.CheckBox()
        Me.chkbyRefB = New System.Windows.Forms.CheckBox()
        Me.chkbyRefA = New System.Windows.Forms.CheckBox()
        Me.txtBCopy = New System.Windows.Forms.TextBox()
        Me.txtACopy = New System.Windows.Forms.TextBox()
        Me.txtBView = New System.Windows.Forms.TextBox()
        Me.txtBExt3 = New System.Windows.Forms.TextBox()
        Me.txtBExt2 = New System.Windows.Forms.TextBox()
        Me.txtBExt1 = New System.Windows.Forms.TextBox()
        Me.txtBExec = New System.Windows.Forms.TextBox()
        Me.txtBPath = New System.Windows.Forms.TextBox()
        Me.txtBButLbl = New System.Windows.Forms.TextBox()
        Me.txtAView = New System.Windows.Forms.TextBox()
        Me.txtAExt3 = New System.Windows.Forms.TextBox()
        Me.txtAExt2 = New System.Windows.Forms.TextBox()
        Me.txtAExt1 = New System.Windows.Forms.TextBox()
        Me.txtAExec = New System.Windows.Forms.TextBox()
        Me.txtAPath = New System.Windows.Forms.TextBox()
        Me.txtAButLbl = New System.Windows.Forms.TextBox()
        Me.txtDefBut = New System.Windows.Forms.TextBox()
        Me._Label_11 = New System.Windows.Forms.Label()
        Me._Label_12 = New System.Windows.Forms.Label()
        Me._Label_13 = New System.Windows.Forms.Label()
        Me._Label_24 = New System.Windows.Forms.Label()
        Me._Label_23 = New System.Windows.Forms.Label()
        Me._Label_25 = New System.Windows.Forms.Label()
        Me._Label_16 = New System.Windows.Forms.Label()
        Me._Label_19 = New System.Windows.Forms.Label()
        Me._Label_18 = New System.Windows.Forms.Label()
        Me._Label_17 = New System.Windows.Forms.Label()
        Me._Label_22 = New System.Windows.Forms.Label()
        Me._Label_15 = New System.Windows.Forms.Label()
        Me._Label_14 = New System.Windows.Forms.Label()
        Me._Label_20 = New System.Windows.Forms.Label()
        Me._Label_21 = New System.Windows.Forms.Label()
        Me.cmdPathApply = New System.Windows.Forms.Button()
        Me.cmdFindDB = New System.Windows.Forms.Button()
        Me.txtNetDrv = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Check1 = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.Label = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.chkPN = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.cmdViewLog = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.optNoAssEdit = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TabStrip1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdClnDBtemp = New System.Windows.Forms.Button()
        Me.chkSample = New System.Windows.Forms.CheckBox()
        Me.cmdRemoveDB = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmdMoveOrg = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmdConvert = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmdChgName = New System.Windows.Forms.Button()
        Me.cmdNewDB = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.gridDB = New System.Windows.Forms.DataGridView()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkDomain = New System.Windows.Forms.CheckBox()
        Me.cmdShowAccount = New System.Windows.Forms.Button()
        Me.txtDomPass = New System.Windows.Forms.TextBox()
        Me.cmdVerify = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDomain = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmdCleanDatabase = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkDocExcl = New System.Windows.Forms.CheckBox()
        Me.chkAllView = New System.Windows.Forms.CheckBox()
        Me.chkVwRdOnly = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkRevZero = New System.Windows.Forms.CheckBox()
        Me.chkPartsExpAll = New System.Windows.Forms.CheckBox()
        Me.cmbRevLen = New System.Windows.Forms.ComboBox()
        Me.chkIcons = New System.Windows.Forms.CheckBox()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.chkAutoAssign = New System.Windows.Forms.CheckBox()
        Me.txtDefStat = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdSetDefStat = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.chkLock = New System.Windows.Forms.CheckBox()
        Me.chkInact = New System.Windows.Forms.CheckBox()
        Me.chkAct = New System.Windows.Forms.CheckBox()
        Me.cmdStatColor = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optExpSepRev = New System.Windows.Forms.RadioButton()
        Me.optExpCmbRev = New System.Windows.Forms.RadioButton()
        Me.chkTreeStatColor = New System.Windows.Forms.CheckBox()
        Me.chkObs = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.cmdRefreshWkstns = New System.Windows.Forms.Button()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.chkECRs = New System.Windows.Forms.CheckBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.chkImpDateReq = New System.Windows.Forms.CheckBox()
        Me.chkShowLatest = New System.Windows.Forms.CheckBox()
        Me.txtECOrefname = New System.Windows.Forms.TextBox()
        Me.txtECOname = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ChkShowActiveECO = New System.Windows.Forms.CheckBox()
        Me.ChkShowObsoleteECO = New System.Windows.Forms.CheckBox()
        Me.ChkShowInactiveECO = New System.Windows.Forms.CheckBox()
        Me.ChkShowTrivialECO = New System.Windows.Forms.CheckBox()
        Me.lstEOF = New System.Windows.Forms.ListBox()
        Me.lstPriority = New System.Windows.Forms.ListBox()
        Me.cmdECOApply1 = New System.Windows.Forms.Button()
        Me.txtEOF = New System.Windows.Forms.TextBox()
        Me.txtPriority = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.chkAllPNact = New System.Windows.Forms.CheckBox()
        Me.txtAllPNact = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmdPNlog = New System.Windows.Forms.Button()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkLocal = New System.Windows.Forms.CheckBox()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.chkEnRefCount = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbQtyFmt = New System.Windows.Forms.ComboBox()
        Me.chkUseExcel = New System.Windows.Forms.CheckBox()
        Me.chkAlwaysSortBOM = New System.Windows.Forms.CheckBox()
        Me.chkAllowAllBOMExports = New System.Windows.Forms.CheckBox()
        Me.cmdBOMApply = New System.Windows.Forms.Button()
        Me.chkEnDupRefs = New System.Windows.Forms.CheckBox()
        Me.chkAllBOMs = New System.Windows.Forms.CheckBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrButton = New System.Windows.Forms.Timer(Me.components)
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.lstColor = New System.Windows.Forms.ListBox()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Check1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optNoAssEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabStrip1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.gridDB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.SuspendLayout()
        '
        'Command4
        '
        Me.Command4.BackColor = System.Drawing.SystemColors.Control
        Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command4.Location = New System.Drawing.Point(131, 101)
        Me.Command4.Name = "Command4"
        Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command4.Size = New System.Drawing.Size(25, 25)
        Me.Command4.TabIndex = 54
        Me.Command4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Command4, "Update")
        Me.Command4.UseVisualStyleBackColor = False
        '
        'cmdUpdate
        '
        Me.cmdUpdate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpdate.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpdate.Location = New System.Drawing.Point(228, 111)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUpdate.Size = New System.Drawing.Size(25, 25)
        Me.cmdUpdate.TabIndex = 207
        Me.ToolTip1.SetToolTip(Me.cmdUpdate, "Update")
        Me.cmdUpdate.UseVisualStyleBackColor = False
        '
        'Command3
        '
        Me.Command3.BackColor = System.Drawing.SystemColors.Control
        Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command3.Image = CType(resources.GetObject("Command3.Image"), System.Drawing.Image)
        Me.Command3.Location = New System.Drawing.Point(131, 147)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(25, 25)
        Me.Command3.TabIndex = 281
        Me.Command3.TabStop = False
        Me.Command3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command3, "Move down")
        Me.Command3.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Image = CType(resources.GetObject("Command2.Image"), System.Drawing.Image)
        Me.Command2.Location = New System.Drawing.Point(131, 55)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(25, 25)
        Me.Command2.TabIndex = 281
        Me.Command2.TabStop = False
        Me.Command2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command2, "Move up")
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command6
        '
        Me.Command6.BackColor = System.Drawing.SystemColors.Control
        Me.Command6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command6.Image = CType(resources.GetObject("Command6.Image"), System.Drawing.Image)
        Me.Command6.Location = New System.Drawing.Point(131, 124)
        Me.Command6.Name = "Command6"
        Me.Command6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command6.Size = New System.Drawing.Size(25, 25)
        Me.Command6.TabIndex = 281
        Me.Command6.TabStop = False
        Me.Command6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command6, "Delete")
        Me.Command6.UseVisualStyleBackColor = False
        '
        'Command13
        '
        Me.Command13.BackColor = System.Drawing.SystemColors.Control
        Me.Command13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command13.Image = CType(resources.GetObject("Command13.Image"), System.Drawing.Image)
        Me.Command13.Location = New System.Drawing.Point(194, 20)
        Me.Command13.Name = "Command13"
        Me.Command13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command13.Size = New System.Drawing.Size(25, 25)
        Me.Command13.TabIndex = 282
        Me.Command13.TabStop = False
        Me.Command13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command13, "Move up")
        Me.Command13.UseVisualStyleBackColor = False
        '
        'Command15
        '
        Me.Command15.BackColor = System.Drawing.SystemColors.Control
        Me.Command15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command15.Image = CType(resources.GetObject("Command15.Image"), System.Drawing.Image)
        Me.Command15.Location = New System.Drawing.Point(464, 20)
        Me.Command15.Name = "Command15"
        Me.Command15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command15.Size = New System.Drawing.Size(25, 25)
        Me.Command15.TabIndex = 283
        Me.Command15.TabStop = False
        Me.Command15.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command15, "Move up")
        Me.Command15.UseVisualStyleBackColor = False
        '
        'Command9
        '
        Me.Command9.BackColor = System.Drawing.SystemColors.Control
        Me.Command9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command9.Image = CType(resources.GetObject("Command9.Image"), System.Drawing.Image)
        Me.Command9.Location = New System.Drawing.Point(337, 20)
        Me.Command9.Name = "Command9"
        Me.Command9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command9.Size = New System.Drawing.Size(25, 25)
        Me.Command9.TabIndex = 284
        Me.Command9.TabStop = False
        Me.Command9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command9, "Move up")
        Me.Command9.UseVisualStyleBackColor = False
        '
        'Command18
        '
        Me.Command18.BackColor = System.Drawing.SystemColors.Control
        Me.Command18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command18.Image = CType(resources.GetObject("Command18.Image"), System.Drawing.Image)
        Me.Command18.Location = New System.Drawing.Point(464, 112)
        Me.Command18.Name = "Command18"
        Me.Command18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command18.Size = New System.Drawing.Size(25, 25)
        Me.Command18.TabIndex = 282
        Me.Command18.TabStop = False
        Me.Command18.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command18, "Move down")
        Me.Command18.UseVisualStyleBackColor = False
        '
        'Command14
        '
        Me.Command14.BackColor = System.Drawing.SystemColors.Control
        Me.Command14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command14.Image = CType(resources.GetObject("Command14.Image"), System.Drawing.Image)
        Me.Command14.Location = New System.Drawing.Point(337, 112)
        Me.Command14.Name = "Command14"
        Me.Command14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command14.Size = New System.Drawing.Size(25, 25)
        Me.Command14.TabIndex = 283
        Me.Command14.TabStop = False
        Me.Command14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command14, "Move down")
        Me.Command14.UseVisualStyleBackColor = False
        '
        'Command10
        '
        Me.Command10.BackColor = System.Drawing.SystemColors.Control
        Me.Command10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command10.Image = CType(resources.GetObject("Command10.Image"), System.Drawing.Image)
        Me.Command10.Location = New System.Drawing.Point(194, 112)
        Me.Command10.Name = "Command10"
        Me.Command10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command10.Size = New System.Drawing.Size(25, 25)
        Me.Command10.TabIndex = 284
        Me.Command10.TabStop = False
        Me.Command10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command10, "Move down")
        Me.Command10.UseVisualStyleBackColor = False
        '
        'cmdDelComp
        '
        Me.cmdDelComp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelComp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelComp.Image = CType(resources.GetObject("cmdDelComp.Image"), System.Drawing.Image)
        Me.cmdDelComp.Location = New System.Drawing.Point(464, 78)
        Me.cmdDelComp.Name = "cmdDelComp"
        Me.cmdDelComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelComp.Size = New System.Drawing.Size(25, 25)
        Me.cmdDelComp.TabIndex = 282
        Me.cmdDelComp.TabStop = False
        Me.cmdDelComp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdDelComp, "Delete")
        Me.cmdDelComp.UseVisualStyleBackColor = False
        '
        'cmdDelSrccd
        '
        Me.cmdDelSrccd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelSrccd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelSrccd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelSrccd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelSrccd.Image = CType(resources.GetObject("cmdDelSrccd.Image"), System.Drawing.Image)
        Me.cmdDelSrccd.Location = New System.Drawing.Point(337, 78)
        Me.cmdDelSrccd.Name = "cmdDelSrccd"
        Me.cmdDelSrccd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelSrccd.Size = New System.Drawing.Size(25, 25)
        Me.cmdDelSrccd.TabIndex = 283
        Me.cmdDelSrccd.TabStop = False
        Me.cmdDelSrccd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdDelSrccd, "Delete")
        Me.cmdDelSrccd.UseVisualStyleBackColor = False
        '
        'cmdDelStat
        '
        Me.cmdDelStat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelStat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelStat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelStat.Image = CType(resources.GetObject("cmdDelStat.Image"), System.Drawing.Image)
        Me.cmdDelStat.Location = New System.Drawing.Point(194, 78)
        Me.cmdDelStat.Name = "cmdDelStat"
        Me.cmdDelStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelStat.Size = New System.Drawing.Size(25, 25)
        Me.cmdDelStat.TabIndex = 284
        Me.cmdDelStat.TabStop = False
        Me.cmdDelStat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdDelStat, "Delete")
        Me.cmdDelStat.UseVisualStyleBackColor = False
        '
        'cmdAddComp
        '
        Me.cmdAddComp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddComp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddComp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddComp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddComp.Image = CType(resources.GetObject("cmdAddComp.Image"), System.Drawing.Image)
        Me.cmdAddComp.Location = New System.Drawing.Point(464, 55)
        Me.cmdAddComp.Name = "cmdAddComp"
        Me.cmdAddComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddComp.Size = New System.Drawing.Size(25, 25)
        Me.cmdAddComp.TabIndex = 282
        Me.cmdAddComp.TabStop = False
        Me.cmdAddComp.Tag = "+"
        Me.cmdAddComp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddComp, "Add")
        Me.cmdAddComp.UseVisualStyleBackColor = False
        '
        'cmdAddSrccd
        '
        Me.cmdAddSrccd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddSrccd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSrccd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSrccd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddSrccd.Image = CType(resources.GetObject("cmdAddSrccd.Image"), System.Drawing.Image)
        Me.cmdAddSrccd.Location = New System.Drawing.Point(337, 55)
        Me.cmdAddSrccd.Name = "cmdAddSrccd"
        Me.cmdAddSrccd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSrccd.Size = New System.Drawing.Size(25, 25)
        Me.cmdAddSrccd.TabIndex = 283
        Me.cmdAddSrccd.TabStop = False
        Me.cmdAddSrccd.Tag = "+"
        Me.cmdAddSrccd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddSrccd, "Add")
        Me.cmdAddSrccd.UseVisualStyleBackColor = False
        '
        'cmdAddStat
        '
        Me.cmdAddStat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddStat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddStat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddStat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddStat.Image = CType(resources.GetObject("cmdAddStat.Image"), System.Drawing.Image)
        Me.cmdAddStat.Location = New System.Drawing.Point(194, 55)
        Me.cmdAddStat.Name = "cmdAddStat"
        Me.cmdAddStat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddStat.Size = New System.Drawing.Size(25, 25)
        Me.cmdAddStat.TabIndex = 284
        Me.cmdAddStat.TabStop = False
        Me.cmdAddStat.Tag = "+"
        Me.cmdAddStat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddStat, "Add")
        Me.cmdAddStat.UseVisualStyleBackColor = False
        '
        'Command11
        '
        Me.Command11.BackColor = System.Drawing.SystemColors.Control
        Me.Command11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command11.Image = CType(resources.GetObject("Command11.Image"), System.Drawing.Image)
        Me.Command11.Location = New System.Drawing.Point(228, 39)
        Me.Command11.Name = "Command11"
        Me.Command11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command11.Size = New System.Drawing.Size(25, 25)
        Me.Command11.TabIndex = 283
        Me.Command11.TabStop = False
        Me.Command11.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command11, "Move up")
        Me.Command11.UseVisualStyleBackColor = False
        '
        'Command12
        '
        Me.Command12.BackColor = System.Drawing.SystemColors.Control
        Me.Command12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command12.Image = CType(resources.GetObject("Command12.Image"), System.Drawing.Image)
        Me.Command12.Location = New System.Drawing.Point(228, 186)
        Me.Command12.Name = "Command12"
        Me.Command12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command12.Size = New System.Drawing.Size(25, 25)
        Me.Command12.TabIndex = 285
        Me.Command12.TabStop = False
        Me.Command12.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Command12, "Move down")
        Me.Command12.UseVisualStyleBackColor = False
        '
        'cmdAddCat
        '
        Me.cmdAddCat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddCat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddCat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddCat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddCat.Image = CType(resources.GetObject("cmdAddCat.Image"), System.Drawing.Image)
        Me.cmdAddCat.Location = New System.Drawing.Point(228, 85)
        Me.cmdAddCat.Name = "cmdAddCat"
        Me.cmdAddCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddCat.Size = New System.Drawing.Size(25, 25)
        Me.cmdAddCat.TabIndex = 285
        Me.cmdAddCat.TabStop = False
        Me.cmdAddCat.Tag = "+"
        Me.cmdAddCat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdAddCat, "Add")
        Me.cmdAddCat.UseVisualStyleBackColor = False
        '
        'cmdDelCat
        '
        Me.cmdDelCat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelCat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelCat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelCat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelCat.Image = CType(resources.GetObject("cmdDelCat.Image"), System.Drawing.Image)
        Me.cmdDelCat.Location = New System.Drawing.Point(228, 137)
        Me.cmdDelCat.Name = "cmdDelCat"
        Me.cmdDelCat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelCat.Size = New System.Drawing.Size(25, 25)
        Me.cmdDelCat.TabIndex = 284
        Me.cmdDelCat.TabStop = False
        Me.cmdDelCat.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdDelCat, "Delete")
        Me.cmdDelCat.UseVisualStyleBackColor = False
        '
        'CmdAdd
        '
        Me.CmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.CmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdAdd.Image = CType(resources.GetObject("CmdAdd.Image"), System.Drawing.Image)
        Me.CmdAdd.Location = New System.Drawing.Point(131, 78)
        Me.CmdAdd.Name = "CmdAdd"
        Me.CmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdAdd.Size = New System.Drawing.Size(25, 25)
        Me.CmdAdd.TabIndex = 281
        Me.CmdAdd.TabStop = False
        Me.CmdAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.CmdAdd, "Add")
        Me.CmdAdd.UseVisualStyleBackColor = False
        '
        'EOFadd
        '
        Me.EOFadd.BackColor = System.Drawing.SystemColors.Control
        Me.EOFadd.Cursor = System.Windows.Forms.Cursors.Default
        Me.EOFadd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EOFadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EOFadd.Image = CType(resources.GetObject("EOFadd.Image"), System.Drawing.Image)
        Me.EOFadd.Location = New System.Drawing.Point(261, 79)
        Me.EOFadd.Name = "EOFadd"
        Me.EOFadd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EOFadd.Size = New System.Drawing.Size(25, 25)
        Me.EOFadd.TabIndex = 305
        Me.EOFadd.TabStop = False
        Me.EOFadd.Tag = "+"
        Me.EOFadd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.EOFadd, "Add")
        Me.EOFadd.UseVisualStyleBackColor = False
        '
        'PriorityAdd
        '
        Me.PriorityAdd.BackColor = System.Drawing.SystemColors.Control
        Me.PriorityAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.PriorityAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PriorityAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PriorityAdd.Image = CType(resources.GetObject("PriorityAdd.Image"), System.Drawing.Image)
        Me.PriorityAdd.Location = New System.Drawing.Point(118, 79)
        Me.PriorityAdd.Name = "PriorityAdd"
        Me.PriorityAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PriorityAdd.Size = New System.Drawing.Size(25, 25)
        Me.PriorityAdd.TabIndex = 310
        Me.PriorityAdd.TabStop = False
        Me.PriorityAdd.Tag = "+"
        Me.PriorityAdd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PriorityAdd, "Add")
        Me.PriorityAdd.UseVisualStyleBackColor = False
        '
        'EOFdelete
        '
        Me.EOFdelete.BackColor = System.Drawing.SystemColors.Control
        Me.EOFdelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.EOFdelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EOFdelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EOFdelete.Image = CType(resources.GetObject("EOFdelete.Image"), System.Drawing.Image)
        Me.EOFdelete.Location = New System.Drawing.Point(261, 105)
        Me.EOFdelete.Name = "EOFdelete"
        Me.EOFdelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EOFdelete.Size = New System.Drawing.Size(25, 25)
        Me.EOFdelete.TabIndex = 304
        Me.EOFdelete.TabStop = False
        Me.EOFdelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.EOFdelete, "Delete")
        Me.EOFdelete.UseVisualStyleBackColor = False
        '
        'PriorityDelete
        '
        Me.PriorityDelete.BackColor = System.Drawing.SystemColors.Control
        Me.PriorityDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.PriorityDelete.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PriorityDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PriorityDelete.Image = CType(resources.GetObject("PriorityDelete.Image"), System.Drawing.Image)
        Me.PriorityDelete.Location = New System.Drawing.Point(118, 105)
        Me.PriorityDelete.Name = "PriorityDelete"
        Me.PriorityDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PriorityDelete.Size = New System.Drawing.Size(25, 25)
        Me.PriorityDelete.TabIndex = 309
        Me.PriorityDelete.TabStop = False
        Me.PriorityDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PriorityDelete, "Delete")
        Me.PriorityDelete.UseVisualStyleBackColor = False
        '
        'EOFdown
        '
        Me.EOFdown.BackColor = System.Drawing.SystemColors.Control
        Me.EOFdown.Cursor = System.Windows.Forms.Cursors.Default
        Me.EOFdown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EOFdown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EOFdown.Image = CType(resources.GetObject("EOFdown.Image"), System.Drawing.Image)
        Me.EOFdown.Location = New System.Drawing.Point(261, 143)
        Me.EOFdown.Name = "EOFdown"
        Me.EOFdown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EOFdown.Size = New System.Drawing.Size(25, 25)
        Me.EOFdown.TabIndex = 306
        Me.EOFdown.TabStop = False
        Me.EOFdown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.EOFdown, "Move down")
        Me.EOFdown.UseVisualStyleBackColor = False
        '
        'PriorityDown
        '
        Me.PriorityDown.BackColor = System.Drawing.SystemColors.Control
        Me.PriorityDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.PriorityDown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PriorityDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PriorityDown.Image = CType(resources.GetObject("PriorityDown.Image"), System.Drawing.Image)
        Me.PriorityDown.Location = New System.Drawing.Point(118, 143)
        Me.PriorityDown.Name = "PriorityDown"
        Me.PriorityDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PriorityDown.Size = New System.Drawing.Size(25, 25)
        Me.PriorityDown.TabIndex = 311
        Me.PriorityDown.TabStop = False
        Me.PriorityDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.PriorityDown, "Move down")
        Me.PriorityDown.UseVisualStyleBackColor = False
        '
        'EOFup
        '
        Me.EOFup.BackColor = System.Drawing.SystemColors.Control
        Me.EOFup.Cursor = System.Windows.Forms.Cursors.Default
        Me.EOFup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EOFup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EOFup.Image = CType(resources.GetObject("EOFup.Image"), System.Drawing.Image)
        Me.EOFup.Location = New System.Drawing.Point(261, 37)
        Me.EOFup.Name = "EOFup"
        Me.EOFup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EOFup.Size = New System.Drawing.Size(25, 25)
        Me.EOFup.TabIndex = 308
        Me.EOFup.TabStop = False
        Me.EOFup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.EOFup, "Move up")
        Me.EOFup.UseVisualStyleBackColor = False
        '
        'PriorityUp
        '
        Me.PriorityUp.BackColor = System.Drawing.SystemColors.Control
        Me.PriorityUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.PriorityUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub
End Class
