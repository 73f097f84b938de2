<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNull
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
	Public WithEvents lstCompliances As System.Windows.Forms.ListBox
	Public WithEvents lstTemp3 As System.Windows.Forms.ListBox
	Public WithEvents lstTemp2 As System.Windows.Forms.ListBox
	Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
	Public CommonDialog1Font As System.Windows.Forms.FontDialog
	Public CommonDialog1Color As System.Windows.Forms.ColorDialog
	Public CommonDialog1Print As System.Windows.Forms.PrintDialog
	Public WithEvents lstPass As System.Windows.Forms.ListBox
	Public WithEvents lstComp As System.Windows.Forms.ListBox
	Public WithEvents lstOpenECOs As System.Windows.Forms.ListBox
	Public WithEvents lstAss As System.Windows.Forms.ListBox
	Public WithEvents MPLtimer As System.Windows.Forms.Timer
	Public WithEvents lstTPL As System.Windows.Forms.ListBox
	Public WithEvents lstReport As System.Windows.Forms.ListBox
	Public WithEvents lstPRF As System.Windows.Forms.ListBox
	Public WithEvents lstMPL As System.Windows.Forms.ListBox
	Public WithEvents lstTemp As System.Windows.Forms.ListBox
	Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents ProgBar As System.Windows.Forms.ProgressBar
	Public WithEvents lstFileSorted As System.Windows.Forms.ListBox
	Public WithEvents lstFile As System.Windows.Forms.ListBox
	Public WithEvents lstSearch As System.Windows.Forms.ListBox
	Public WithEvents lblBOM As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lblPN As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNull))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdCancel = New System.Windows.Forms.CheckBox
		Me.lstCompliances = New System.Windows.Forms.ListBox
		Me.lstTemp3 = New System.Windows.Forms.ListBox
		Me.lstTemp2 = New System.Windows.Forms.ListBox
		Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
		Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
		Me.CommonDialog1Font = New System.Windows.Forms.FontDialog
		Me.CommonDialog1Color = New System.Windows.Forms.ColorDialog
		Me.CommonDialog1Print = New System.Windows.Forms.PrintDialog
		Me.lstPass = New System.Windows.Forms.ListBox
		Me.lstComp = New System.Windows.Forms.ListBox
		Me.lstOpenECOs = New System.Windows.Forms.ListBox
		Me.lstAss = New System.Windows.Forms.ListBox
		Me.MPLtimer = New System.Windows.Forms.Timer(Me.components)
		Me.lstTPL = New System.Windows.Forms.ListBox
		Me.lstReport = New System.Windows.Forms.ListBox
		Me.lstPRF = New System.Windows.Forms.ListBox
		Me.lstMPL = New System.Windows.Forms.ListBox
		Me.lstTemp = New System.Windows.Forms.ListBox
		Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
		Me.ProgBar = New System.Windows.Forms.ProgressBar
		Me.lstFileSorted = New System.Windows.Forms.ListBox
		Me.lstFile = New System.Windows.Forms.ListBox
		Me.lstSearch = New System.Windows.Forms.ListBox
		Me.lblBOM = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblPN = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lstRevs = New System.Windows.Forms.ListBox
		Me.lstTemp4 = New System.Windows.Forms.ListBox
		Me.lstFileSort2 = New System.Windows.Forms.ListBox
		Me.lstprev = New System.Windows.Forms.ListBox
		Me.lstnew = New System.Windows.Forms.ListBox
		Me.lstPrint = New System.Windows.Forms.ListBox
		Me.lstImpBOM = New System.Windows.Forms.ListBox
		Me.lstCircBOM = New System.Windows.Forms.ListBox
		Me.lstTemp5 = New System.Windows.Forms.ListBox
		Me.lstInUse = New System.Windows.Forms.ListBox
		Me.lstWindows = New System.Windows.Forms.ListBox
		Me.lstCompsOnline = New System.Windows.Forms.ListBox
		Me.lstExport = New System.Windows.Forms.ListBox
		Me.lstBOMs = New System.Windows.Forms.ListBox
		Me.lstBOM = New System.Windows.Forms.ListBox
		Me.lstSortBOM = New System.Windows.Forms.ListBox
		Me.lstDBs = New System.Windows.Forms.ListBox
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.Appearance = System.Windows.Forms.Appearance.Button
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.Color.Red
		Me.cmdCancel.Location = New System.Drawing.Point(4, 262)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(213, 21)
		Me.cmdCancel.TabIndex = 21
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'lstCompliances
		'
		Me.lstCompliances.BackColor = System.Drawing.SystemColors.Window
		Me.lstCompliances.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstCompliances.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstCompliances.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstCompliances.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstCompliances.ItemHeight = 14
		Me.lstCompliances.Location = New System.Drawing.Point(112, 524)
		Me.lstCompliances.Name = "lstCompliances"
		Me.lstCompliances.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstCompliances.Size = New System.Drawing.Size(97, 16)
		Me.lstCompliances.TabIndex = 20
		Me.lstCompliances.Visible = False
		'
		'lstTemp3
		'
		Me.lstTemp3.BackColor = System.Drawing.SystemColors.Window
		Me.lstTemp3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstTemp3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstTemp3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstTemp3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstTemp3.ItemHeight = 14
		Me.lstTemp3.Location = New System.Drawing.Point(112, 428)
		Me.lstTemp3.Name = "lstTemp3"
		Me.lstTemp3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstTemp3.Size = New System.Drawing.Size(97, 16)
		Me.lstTemp3.TabIndex = 19
		Me.lstTemp3.Visible = False
		'
		'lstTemp2
		'
		Me.lstTemp2.BackColor = System.Drawing.SystemColors.Window
		Me.lstTemp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstTemp2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstTemp2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstTemp2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstTemp2.ItemHeight = 14
		Me.lstTemp2.Location = New System.Drawing.Point(112, 412)
		Me.lstTemp2.Name = "lstTemp2"
		Me.lstTemp2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstTemp2.Size = New System.Drawing.Size(97, 16)
		Me.lstTemp2.TabIndex = 18
		Me.lstTemp2.Visible = False
		'
		'lstPass
		'
		Me.lstPass.BackColor = System.Drawing.SystemColors.Window
		Me.lstPass.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstPass.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstPass.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstPass.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstPass.ItemHeight = 14
		Me.lstPass.Location = New System.Drawing.Point(8, 484)
		Me.lstPass.Name = "lstPass"
		Me.lstPass.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstPass.Size = New System.Drawing.Size(97, 16)
		Me.lstPass.Sorted = True
		Me.lstPass.TabIndex = 17
		Me.lstPass.Visible = False
		'
		'lstComp
		'
		Me.lstComp.BackColor = System.Drawing.SystemColors.Window
		Me.lstComp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstComp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstComp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstComp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstComp.ItemHeight = 14
		Me.lstComp.Location = New System.Drawing.Point(112, 504)
		Me.lstComp.Name = "lstComp"
		Me.lstComp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstComp.Size = New System.Drawing.Size(97, 16)
		Me.lstComp.TabIndex = 16
		Me.lstComp.Visible = False
		'
		'lstOpenECOs
		'
		Me.lstOpenECOs.BackColor = System.Drawing.SystemColors.Window
		Me.lstOpenECOs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstOpenECOs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstOpenECOs.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstOpenECOs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstOpenECOs.ItemHeight = 14
		Me.lstOpenECOs.Location = New System.Drawing.Point(112, 484)
		Me.lstOpenECOs.Name = "lstOpenECOs"
		Me.lstOpenECOs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstOpenECOs.Size = New System.Drawing.Size(97, 16)
		Me.lstOpenECOs.TabIndex = 15
		Me.lstOpenECOs.Visible = False
		'
		'lstAss
		'
		Me.lstAss.BackColor = System.Drawing.SystemColors.Window
		Me.lstAss.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstAss.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstAss.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstAss.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstAss.ItemHeight = 14
		Me.lstAss.Location = New System.Drawing.Point(112, 464)
		Me.lstAss.Name = "lstAss"
		Me.lstAss.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstAss.Size = New System.Drawing.Size(97, 16)
		Me.lstAss.TabIndex = 14
		Me.lstAss.Visible = False
		'
		'MPLtimer
		'
		Me.MPLtimer.Interval = 10000
		'
		'lstTPL
		'
		Me.lstTPL.BackColor = System.Drawing.SystemColors.Window
		Me.lstTPL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstTPL.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstTPL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstTPL.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstTPL.ItemHeight = 14
		Me.lstTPL.Location = New System.Drawing.Point(112, 344)
		Me.lstTPL.Name = "lstTPL"
		Me.lstTPL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstTPL.Size = New System.Drawing.Size(97, 16)
		Me.lstTPL.Sorted = True
		Me.lstTPL.TabIndex = 13
		Me.lstTPL.Visible = False
		'
		'lstReport
		'
		Me.lstReport.BackColor = System.Drawing.SystemColors.Window
		Me.lstReport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstReport.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstReport.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstReport.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstReport.ItemHeight = 14
		Me.lstReport.Location = New System.Drawing.Point(112, 308)
		Me.lstReport.Name = "lstReport"
		Me.lstReport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstReport.Size = New System.Drawing.Size(89, 16)
		Me.lstReport.TabIndex = 12
		Me.lstReport.Visible = False
		'
		'lstPRF
		'
		Me.lstPRF.BackColor = System.Drawing.SystemColors.Window
		Me.lstPRF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstPRF.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstPRF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstPRF.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstPRF.ItemHeight = 14
		Me.lstPRF.Location = New System.Drawing.Point(112, 328)
		Me.lstPRF.Name = "lstPRF"
		Me.lstPRF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstPRF.Size = New System.Drawing.Size(97, 16)
		Me.lstPRF.Sorted = True
		Me.lstPRF.TabIndex = 11
		Me.lstPRF.Visible = False
		'
		'lstMPL
		'
		Me.lstMPL.BackColor = System.Drawing.SystemColors.Window
		Me.lstMPL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstMPL.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMPL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstMPL.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMPL.ItemHeight = 14
		Me.lstMPL.Location = New System.Drawing.Point(112, 448)
		Me.lstMPL.Name = "lstMPL"
		Me.lstMPL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMPL.Size = New System.Drawing.Size(97, 16)
		Me.lstMPL.TabIndex = 10
		Me.lstMPL.Visible = False
		'
		'lstTemp
		'
		Me.lstTemp.BackColor = System.Drawing.SystemColors.Window
		Me.lstTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstTemp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstTemp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstTemp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstTemp.ItemHeight = 14
		Me.lstTemp.Location = New System.Drawing.Point(112, 396)
		Me.lstTemp.Name = "lstTemp"
		Me.lstTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstTemp.Size = New System.Drawing.Size(97, 16)
		Me.lstTemp.TabIndex = 9
		Me.lstTemp.Visible = False
		'
		'File1
		'
		Me.File1.BackColor = System.Drawing.SystemColors.Window
		Me.File1.Cursor = System.Windows.Forms.Cursors.Default
		Me.File1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.File1.FormattingEnabled = True
		Me.File1.Location = New System.Drawing.Point(0, 380)
		Me.File1.Name = "File1"
		Me.File1.Pattern = "*.*"
		Me.File1.Size = New System.Drawing.Size(105, 60)
		Me.File1.TabIndex = 8
		Me.File1.Visible = False
		'
		'ProgBar
		'
		Me.ProgBar.Location = New System.Drawing.Point(2, 55)
		Me.ProgBar.Name = "ProgBar"
		Me.ProgBar.Size = New System.Drawing.Size(215, 21)
		Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.ProgBar.TabIndex = 7
		'
		'lstFileSorted
		'
		Me.lstFileSorted.BackColor = System.Drawing.SystemColors.Window
		Me.lstFileSorted.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstFileSorted.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstFileSorted.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstFileSorted.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstFileSorted.ItemHeight = 14
		Me.lstFileSorted.Location = New System.Drawing.Point(112, 380)
		Me.lstFileSorted.Name = "lstFileSorted"
		Me.lstFileSorted.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstFileSorted.Size = New System.Drawing.Size(97, 16)
		Me.lstFileSorted.Sorted = True
		Me.lstFileSorted.TabIndex = 1
		Me.lstFileSorted.Visible = False
		'
		'lstFile
		'
		Me.lstFile.BackColor = System.Drawing.SystemColors.Window
		Me.lstFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstFile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.lstFile.ItemHeight = 14
		Me.lstFile.Location = New System.Drawing.Point(112, 360)
		Me.lstFile.Name = "lstFile"
		Me.lstFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstFile.Size = New System.Drawing.Size(97, 16)
		Me.lstFile.TabIndex = 0
		Me.lstFile.Visible = False
		'
		'lstSearch
		'
		Me.lstSearch.BackColor = System.Drawing.SystemColors.Window
		Me.lstSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstSearch.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lstSearch.ItemHeight = 14
		Me.lstSearch.Location = New System.Drawing.Point(4, 82)
		Me.lstSearch.Name = "lstSearch"
		Me.lstSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstSearch.Size = New System.Drawing.Size(213, 172)
		Me.lstSearch.TabIndex = 6
		'
		'lblBOM
		'
		Me.lblBOM.BackColor = System.Drawing.SystemColors.Control
		Me.lblBOM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblBOM.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBOM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblBOM.Location = New System.Drawing.Point(79, 28)
		Me.lblBOM.Name = "lblBOM"
		Me.lblBOM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBOM.Size = New System.Drawing.Size(137, 21)
		Me.lblBOM.TabIndex = 5
		Me.lblBOM.Text = "lblBOM"
		Me.lblBOM.Visible = False
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Label2.Location = New System.Drawing.Point(3, 28)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(106, 21)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "In all BOMs..."
		'
		'lblPN
		'
		Me.lblPN.BackColor = System.Drawing.SystemColors.Control
		Me.lblPN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPN.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblPN.Location = New System.Drawing.Point(79, 4)
		Me.lblPN.Name = "lblPN"
		Me.lblPN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPN.Size = New System.Drawing.Size(137, 21)
		Me.lblPN.TabIndex = 3
		Me.lblPN.Text = "lblPN"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(2, 4)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(85, 17)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Searching for:"
		'
		'lstRevs
		'
		Me.lstRevs.FormattingEnabled = True
		Me.lstRevs.ItemHeight = 14
		Me.lstRevs.Location = New System.Drawing.Point(8, 640)
		Me.lstRevs.Name = "lstRevs"
		Me.lstRevs.Size = New System.Drawing.Size(68, 18)
		Me.lstRevs.TabIndex = 22
		Me.lstRevs.Visible = False
		'
		'lstTemp4
		'
		Me.lstTemp4.FormattingEnabled = True
		Me.lstTemp4.ItemHeight = 14
		Me.lstTemp4.Location = New System.Drawing.Point(113, 546)
		Me.lstTemp4.Name = "lstTemp4"
		Me.lstTemp4.Size = New System.Drawing.Size(95, 18)
		Me.lstTemp4.TabIndex = 23
		Me.lstTemp4.Visible = False
		'
		'lstFileSort2
		'
		Me.lstFileSort2.FormattingEnabled = True
		Me.lstFileSort2.ItemHeight = 14
		Me.lstFileSort2.Location = New System.Drawing.Point(5, 312)
		Me.lstFileSort2.Name = "lstFileSort2"
		Me.lstFileSort2.Size = New System.Drawing.Size(107, 18)
		Me.lstFileSort2.Sorted = True
		Me.lstFileSort2.TabIndex = 24
		Me.lstFileSort2.Visible = False
		'
		'lstprev
		'
		Me.lstprev.FormattingEnabled = True
		Me.lstprev.ItemHeight = 14
		Me.lstprev.Location = New System.Drawing.Point(11, 507)
		Me.lstprev.Name = "lstprev"
		Me.lstprev.Size = New System.Drawing.Size(93, 18)
		Me.lstprev.TabIndex = 25
		Me.lstprev.Visible = False
		'
		'lstnew
		'
		Me.lstnew.FormattingEnabled = True
		Me.lstnew.ItemHeight = 14
		Me.lstnew.Location = New System.Drawing.Point(11, 531)
		Me.lstnew.Name = "lstnew"
		Me.lstnew.Size = New System.Drawing.Size(93, 18)
		Me.lstnew.TabIndex = 26
		Me.lstnew.Visible = False
		'
		'lstPrint
		'
		Me.lstPrint.FormattingEnabled = True
		Me.lstPrint.ItemHeight = 14
		Me.lstPrint.Location = New System.Drawing.Point(11, 555)
		Me.lstPrint.Name = "lstPrint"
		Me.lstPrint.Size = New System.Drawing.Size(93, 18)
		Me.lstPrint.TabIndex = 27
		Me.lstPrint.Visible = False
		'
		'lstImpBOM
		'
		Me.lstImpBOM.FormattingEnabled = True
		Me.lstImpBOM.ItemHeight = 14
		Me.lstImpBOM.Location = New System.Drawing.Point(12, 576)
		Me.lstImpBOM.Name = "lstImpBOM"
		Me.lstImpBOM.Size = New System.Drawing.Size(93, 18)
		Me.lstImpBOM.TabIndex = 28
		Me.lstImpBOM.Visible = False
		'
		'lstCircBOM
		'
		Me.lstCircBOM.FormattingEnabled = True
		Me.lstCircBOM.ItemHeight = 14
		Me.lstCircBOM.Location = New System.Drawing.Point(6, 328)
		Me.lstCircBOM.Name = "lstCircBOM"
		Me.lstCircBOM.Size = New System.Drawing.Size(99, 18)
		Me.lstCircBOM.TabIndex = 29
		Me.lstCircBOM.Visible = False
		'
		'lstTemp5
		'
		Me.lstTemp5.FormattingEnabled = True
		Me.lstTemp5.ItemHeight = 14
		Me.lstTemp5.Location = New System.Drawing.Point(114, 567)
		Me.lstTemp5.Name = "lstTemp5"
		Me.lstTemp5.Size = New System.Drawing.Size(94, 18)
		Me.lstTemp5.TabIndex = 30
		Me.lstTemp5.Visible = False
		'
		'lstInUse
		'
		Me.lstInUse.FormattingEnabled = True
		Me.lstInUse.ItemHeight = 14
		Me.lstInUse.Location = New System.Drawing.Point(11, 463)
		Me.lstInUse.Name = "lstInUse"
		Me.lstInUse.Size = New System.Drawing.Size(92, 18)
		Me.lstInUse.TabIndex = 31
		Me.lstInUse.Visible = False
		'
		'lstWindows
		'
		Me.lstWindows.FormattingEnabled = True
		Me.lstWindows.ItemHeight = 14
		Me.lstWindows.Location = New System.Drawing.Point(6, 350)
		Me.lstWindows.Name = "lstWindows"
		Me.lstWindows.Size = New System.Drawing.Size(96, 18)
		Me.lstWindows.TabIndex = 32
		Me.lstWindows.Visible = False
		'
		'lstCompsOnline
		'
		Me.lstCompsOnline.FormattingEnabled = True
		Me.lstCompsOnline.ItemHeight = 14
		Me.lstCompsOnline.Location = New System.Drawing.Point(113, 589)
		Me.lstCompsOnline.Name = "lstCompsOnline"
		Me.lstCompsOnline.Size = New System.Drawing.Size(94, 18)
		Me.lstCompsOnline.TabIndex = 33
		Me.lstCompsOnline.Visible = False
		'
		'lstExport
		'
		Me.lstExport.FormattingEnabled = True
		Me.lstExport.ItemHeight = 14
		Me.lstExport.Location = New System.Drawing.Point(12, 597)
		Me.lstExport.Name = "lstExport"
		Me.lstExport.Size = New System.Drawing.Size(92, 18)
		Me.lstExport.TabIndex = 34
		Me.lstExport.Visible = False
		'
		'lstBOMs
		'
		Me.lstBOMs.FormattingEnabled = True
		Me.lstBOMs.ItemHeight = 14
		Me.lstBOMs.Location = New System.Drawing.Point(13, 616)
		Me.lstBOMs.Name = "lstBOMs"
		Me.lstBOMs.Size = New System.Drawing.Size(90, 18)
		Me.lstBOMs.TabIndex = 35
		Me.lstBOMs.Visible = False
		'
		'lstBOM
		'
		Me.lstBOM.FormattingEnabled = True
		Me.lstBOM.ItemHeight = 14
		Me.lstBOM.Location = New System.Drawing.Point(113, 613)
		Me.lstBOM.Name = "lstBOM"
		Me.lstBOM.Size = New System.Drawing.Size(94, 18)
		Me.lstBOM.TabIndex = 36
		Me.lstBOM.Visible = False
		'
		'lstSortBOM
		'
		Me.lstSortBOM.FormattingEnabled = True
		Me.lstSortBOM.ItemHeight = 14
		Me.lstSortBOM.Location = New System.Drawing.Point(114, 634)
		Me.lstSortBOM.Name = "lstSortBOM"
		Me.lstSortBOM.Size = New System.Drawing.Size(94, 18)
		Me.lstSortBOM.TabIndex = 37
		Me.lstSortBOM.Visible = False
		'
		'lstDBs
		'
		Me.lstDBs.FormattingEnabled = True
		Me.lstDBs.ItemHeight = 14
		Me.lstDBs.Location = New System.Drawing.Point(115, 655)
		Me.lstDBs.Name = "lstDBs"
		Me.lstDBs.Size = New System.Drawing.Size(91, 18)
		Me.lstDBs.TabIndex = 38
		Me.lstDBs.Visible = False
		'
		'frmNull
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(224, 295)
		Me.ControlBox = False
		Me.Controls.Add(Me.lstDBs)
		Me.Controls.Add(Me.lstSortBOM)
		Me.Controls.Add(Me.lstBOM)
		Me.Controls.Add(Me.lstBOMs)
		Me.Controls.Add(Me.lstExport)
		Me.Controls.Add(Me.lstCompsOnline)
		Me.Controls.Add(Me.lstWindows)
		Me.Controls.Add(Me.lstInUse)
		Me.Controls.Add(Me.lstTemp5)
		Me.Controls.Add(Me.lstCircBOM)
		Me.Controls.Add(Me.lstImpBOM)
		Me.Controls.Add(Me.lstPrint)
		Me.Controls.Add(Me.lstnew)
		Me.Controls.Add(Me.lstprev)
		Me.Controls.Add(Me.lstFileSort2)
		Me.Controls.Add(Me.lstTemp4)
		Me.Controls.Add(Me.lstRevs)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.lstCompliances)
		Me.Controls.Add(Me.lstTemp3)
		Me.Controls.Add(Me.lstTemp2)
		Me.Controls.Add(Me.lstPass)
		Me.Controls.Add(Me.lstComp)
		Me.Controls.Add(Me.lstOpenECOs)
		Me.Controls.Add(Me.lstAss)
		Me.Controls.Add(Me.lstTPL)
		Me.Controls.Add(Me.lstReport)
		Me.Controls.Add(Me.lstPRF)
		Me.Controls.Add(Me.lstMPL)
		Me.Controls.Add(Me.lstTemp)
		Me.Controls.Add(Me.File1)
		Me.Controls.Add(Me.ProgBar)
		Me.Controls.Add(Me.lstFileSorted)
		Me.Controls.Add(Me.lstFile)
		Me.Controls.Add(Me.lstSearch)
		Me.Controls.Add(Me.lblBOM)
		Me.Controls.Add(Me.lblPN)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNull"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Search"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lstRevs As System.Windows.Forms.ListBox
	Friend WithEvents lstTemp4 As System.Windows.Forms.ListBox
	Friend WithEvents lstFileSort2 As System.Windows.Forms.ListBox
	Friend WithEvents lstprev As System.Windows.Forms.ListBox
	Friend WithEvents lstnew As System.Windows.Forms.ListBox
	Friend WithEvents lstPrint As System.Windows.Forms.ListBox
	Friend WithEvents lstImpBOM As System.Windows.Forms.ListBox
	Friend WithEvents lstCircBOM As System.Windows.Forms.ListBox
	Friend WithEvents lstTemp5 As System.Windows.Forms.ListBox
	Friend WithEvents lstInUse As System.Windows.Forms.ListBox
	Friend WithEvents lstWindows As System.Windows.Forms.ListBox
	Friend WithEvents lstCompsOnline As System.Windows.Forms.ListBox
	Friend WithEvents lstExport As System.Windows.Forms.ListBox
	Friend WithEvents lstBOMs As System.Windows.Forms.ListBox
	Friend WithEvents lstBOM As System.Windows.Forms.ListBox
	Friend WithEvents lstSortBOM As System.Windows.Forms.ListBox
	Friend WithEvents lstDBs As System.Windows.Forms.ListBox
#End Region
End Class
