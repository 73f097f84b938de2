<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSupply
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
	Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuImpSup As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuExpSuppliers As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTOC As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
	'NOTE: The following procedure is required by the Windows Form Designer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog()
		Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuAddDoc = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTextImport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuImpSup = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTextExport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuExpSuppliers = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuTOC = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
		Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
		Me.tb1 = New System.Windows.Forms.ToolStripButton()
		Me.tb2 = New System.Windows.Forms.ToolStripButton()
		Me.tb3 = New System.Windows.Forms.ToolStripButton()
		Me.tb4 = New System.Windows.Forms.ToolStripButton()
		Me.tb5 = New System.Windows.Forms.ToolStripButton()
		Me.cmdID = New System.Windows.Forms.Button()
		Me.cmdName = New System.Windows.Forms.Button()
		Me.lstSuppliers = New System.Windows.Forms.ListBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtSearch = New System.Windows.Forms.TextBox()
		Me.cmdUpdate = New System.Windows.Forms.CheckBox()
		Me.cmdDelete = New System.Windows.Forms.CheckBox()
		Me.cmdCancel = New System.Windows.Forms.CheckBox()
		Me.cmdDoc = New System.Windows.Forms.CheckBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lblID = New System.Windows.Forms.Label()
		Me.cmbType = New System.Windows.Forms.ComboBox()
		Me.cmbSal1 = New System.Windows.Forms.ComboBox()
		Me.cmbSal2 = New System.Windows.Forms.ComboBox()
		Me.txtNotes = New System.Windows.Forms.TextBox()
		Me.lstFile = New System.Windows.Forms.ListBox()
		Me.lstPrint = New System.Windows.Forms.ListBox()
		Me.Label = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.Text_Renamed = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.MainMenu1.SuspendLayout()
		Me.Toolbar1.SuspendLayout()
		CType(Me.Label, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Text_Renamed, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ImageList1 (blank 16x16 placeholders for indexes 0-11 used by the menus and toolbar)
		'
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		For i As Integer = 0 To 11
			Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
		Next
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuHelp})
		Me.MainMenu1.Name = "MainMenu1"
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddDoc, Me.mnuSearch, New System.Windows.Forms.ToolStripSeparator(), Me.mnuTextImport, Me.mnuImpSup, Me.mnuTextExport, Me.mnuExpSuppliers, New System.Windows.Forms.ToolStripSeparator(), Me.mnuExit})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Text = "&File"
		Me.mnuAddDoc.Name = "mnuAddDoc"
		Me.mnuAddDoc.Text = "&Attach Document"
		Me.mnuSearch.Name = "mnuSearch"
		Me.mnuSearch.Text = "&Where Used"
		Me.mnuTextImport.Name = "mnuTextImport"
		Me.mnuTextImport.Text = "IMPORT"
		Me.mnuImpSup.Name = "mnuImpSup"
		Me.mnuImpSup.Text = "      &Suppliers"
		Me.mnuTextExport.Name = "mnuTextExport"
		Me.mnuTextExport.Text = "EXPORT"
		Me.mnuExpSuppliers.Name = "mnuExpSuppliers"
		Me.mnuExpSuppliers.Text = "      Su&ppliers"
		Me.mnuExit.Name = "mnuExit"
		Me.mnuExit.Text = "E&xit"
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTOC, Me.mnuAbout})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Text = "&Help"
		Me.mnuTOC.Name = "mnuTOC"
		Me.mnuTOC.Text = "&Contents"
		Me.mnuAbout.Name = "mnuAbout"
		Me.mnuAbout.Text = "&About"
		'
		'Toolbar1 (the buttons tb1-tb5 are added to it at Load)
		'
		Me.Toolbar1.Name = "Toolbar1"
		Me.tb1.Text = "New"
		Me.tb2.Text = "Delete"
		Me.tb3.Text = "Update"
		Me.tb4.Text = "Attach"
		Me.tb5.Text = "View"
		'
		'Supplier list, sorted by ID or by name
		'
		Me.cmdID.Location = New System.Drawing.Point(8, 56)
		Me.cmdID.Name = "cmdID"
		Me.cmdID.Size = New System.Drawing.Size(50, 22)
		Me.cmdID.TabIndex = 0
		Me.cmdID.Text = "ID"
		Me.cmdName.Location = New System.Drawing.Point(58, 56)
		Me.cmdName.Name = "cmdName"
		Me.cmdName.Size = New System.Drawing.Size(130, 22)
		Me.cmdName.TabIndex = 1
		Me.cmdName.Text = "Name"
		Me.lstSuppliers.IntegralHeight = False
		Me.lstSuppliers.Location = New System.Drawing.Point(8, 78)
		Me.lstSuppliers.Name = "lstSuppliers"
		Me.lstSuppliers.Sorted = True
		Me.lstSuppliers.Size = New System.Drawing.Size(180, 340)
		Me.lstSuppliers.TabIndex = 2
		Me.Label2.Location = New System.Drawing.Point(8, 427)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(48, 17)
		Me.Label2.Text = "Search:"
		Me.ToolTip1.SetToolTip(Me.txtSearch, "F3 finds the next match")
		Me.txtSearch.Location = New System.Drawing.Point(56, 424)
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(132, 20)
		Me.txtSearch.TabIndex = 3
		'
		'Buttons
		'
		Me.cmdUpdate.Location = New System.Drawing.Point(8, 452)
		Me.cmdUpdate.Name = "cmdUpdate"
		Me.cmdUpdate.Text = "Add"
		Me.cmdDelete.Location = New System.Drawing.Point(100, 452)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.Text = "Delete"
		Me.cmdCancel.Location = New System.Drawing.Point(8, 480)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Text = "Cancel"
		Me.cmdDoc.Location = New System.Drawing.Point(100, 480)
		Me.cmdDoc.Name = "cmdDoc"
		Me.cmdDoc.Text = "View Document"
		For Each b As System.Windows.Forms.CheckBox In New System.Windows.Forms.CheckBox() {Me.cmdUpdate, Me.cmdDelete, Me.cmdCancel, Me.cmdDoc}
			b.Appearance = System.Windows.Forms.Appearance.Button
			b.Size = New System.Drawing.Size(88, 24)
			b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Next
		'
		'Supplier ID, type, salutations and notes
		'
		Me.Label1.Location = New System.Drawing.Point(200, 59)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(80, 17)
		Me.Label1.Text = "Supplier ID"
		Me.lblID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblID.Location = New System.Drawing.Point(285, 56)
		Me.lblID.Name = "lblID"
		Me.lblID.Size = New System.Drawing.Size(60, 20)
		Me.cmbType.Items.AddRange(New Object() {"Manufacturer", "Distributor", "Mfg Rep."})
		Me.cmbType.Location = New System.Drawing.Point(445, 56)
		Me.cmbType.Name = "cmbType"
		Me.cmbType.Size = New System.Drawing.Size(190, 21)
		Me.cmbSal1.Name = "cmbSal1"
		Me.cmbSal2.Name = "cmbSal2"
		For Each c As System.Windows.Forms.ComboBox In New System.Windows.Forms.ComboBox() {Me.cmbSal1, Me.cmbSal2}
			c.Items.AddRange(New Object() {"Mr.", "Mrs.", "Ms.", "Dr."})
			c.Size = New System.Drawing.Size(130, 21)
		Next
		Me.txtNotes.Location = New System.Drawing.Point(285, 488)
		Me.txtNotes.Multiline = True
		Me.txtNotes.Name = "txtNotes"
		Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtNotes.Size = New System.Drawing.Size(350, 44)
		Me.lstFile.Name = "lstFile"
		Me.lstFile.Visible = False
		Me.lstPrint.Name = "lstPrint"
		Me.lstPrint.Visible = False
		'
		'Text_Renamed(0-21) with their labels Label(0-21), then Label(22-25) for type, salutations
		'and notes. Field names are those of the supplier export heading. Company fields run down
		'the first column; contacts 1 and 2 sit side by side below.
		'
		Dim captions() As String = {"Supplier Name", "Address 1", "Address 2", "City", "State", "Country", "Postcode", "Website", "First Name 1", "Last Name 1", "Email 1", "Work Phone 1", "Cell Phone 1", "FAX 1", "First Name 2", "Last Name 2", "Email 2", "Work Phone 2", "Cell Phone 2", "FAX 2", "Title 1", "Title 2", "Supplier Type", "Salutation 1", "Salutation 2", "Notes"}
		Dim layout() As Short = {0, 1, 2, 3, 4, 5, 6, 7, 23, 8, 9, 20, 10, 11, 12, 13, 24, 14, 15, 21, 16, 17, 18, 19}
		Dim n, x, y As Integer
		For n = 0 To 25
			Dim lbl As New System.Windows.Forms.Label()
			lbl.Name = "_Label_" & n
			lbl.Text = captions(n)
			lbl.Size = New System.Drawing.Size(82, 17)
			Me.Label.SetIndex(lbl, CShort(n))
			Me.Controls.Add(lbl)
			If n <= 21 Then
				Dim txt As New System.Windows.Forms.TextBox()
				txt.Name = "_Text_Renamed_" & n
				Me.Text_Renamed.SetIndex(txt, CShort(n))
				Me.Controls.Add(txt)
			End If
		Next
		For n = 0 To layout.Length - 1
			If n < 8 Then
				x = 200 : y = 84 + 24 * n
			Else
				x = 200 + 220 * ((n - 8) \ 8) : y = 284 + 24 * ((n - 8) Mod 8)
			End If
			Me.Label(layout(n)).Location = New System.Drawing.Point(x, y + 3)
			Dim fld As System.Windows.Forms.Control = Me.cmbSal1
			If layout(n) = 24 Then fld = Me.cmbSal2
			If layout(n) <= 21 Then
				fld = Me.Text_Renamed(layout(n))
				fld.Size = New System.Drawing.Size(If(n < 8, 350, 130), 20)
			End If
			fld.Location = New System.Drawing.Point(x + 85, y)
		Next
		Me.Label(22).Location = New System.Drawing.Point(360, 59)
		Me.Label(25).Location = New System.Drawing.Point(200, 491)
		'
		'frmSupply
		'
		Me.ClientSize = New System.Drawing.Size(644, 545)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdID, Me.cmdName, Me.lstSuppliers, Me.Label2, Me.txtSearch, Me.cmdUpdate, Me.cmdDelete, Me.cmdCancel, Me.cmdDoc, Me.Label1, Me.lblID, Me.cmbType, Me.cmbSal1, Me.cmbSal2, Me.txtNotes, Me.lstFile, Me.lstPrint, Me.Toolbar1, Me.MainMenu1})
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MainMenuStrip = Me.MainMenu1
		Me.MaximizeBox = False
		Me.Name = "frmSupply"
		Me.Text = "Suppliers"
		CType(Me.Label, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Text_Renamed, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.Toolbar1.ResumeLayout(False)
		Me.Toolbar1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
