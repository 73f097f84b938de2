' Supplier maintenance form that keeps one key=value file per supplier, named by a four-digit ID,
' in the network Suppliers folder. It also lets the user attach or open a document for each
' supplier. The cmdUpdate caption drives a small state machine: "Add" prepares an empty record
' with the next free ID and switches to "Apply", and the next press writes the file. Save, delete
' and cancel all return the form to the disabled "Add" state. Save and delete reload the list in
' whichever order the bold ID or Name button shows. The load handler builds the toolbar, and the
' other handlers address its buttons by index.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmSupply
	Inherits System.Windows.Forms.Form

	Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents mnuTextImport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuTextExport As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' File name of the attached document (supplier ID plus any extension), found by LoadSupplier
	''' and opened by cmdDoc.
	''' </summary>
	Dim CurrentDoc As String
	''' <summary>
	''' All five are typed ToolStripButton. They go onto Toolbar1 in the load handler, which fixes
	''' the index numbers the other handlers use.
	''' </summary>
	Dim tb1, tb2, tb3, tb4, tb5 As ToolStripButton
	Public WithEvents mnuAddDoc As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
	Public WithEvents lstFile As System.Windows.Forms.ListBox
	Public WithEvents cmbSal2 As System.Windows.Forms.ComboBox
	Public WithEvents cmbSal1 As System.Windows.Forms.ComboBox
	Public WithEvents cmdID As System.Windows.Forms.Button
	Public WithEvents cmdName As System.Windows.Forms.Button
	Public WithEvents lstSuppliers As System.Windows.Forms.ListBox
	Public WithEvents cmdDoc As System.Windows.Forms.CheckBox
	Public WithEvents cmdCancel As System.Windows.Forms.CheckBox
	Public WithEvents cmdDelete As System.Windows.Forms.CheckBox
	Public WithEvents cmdUpdate As System.Windows.Forms.CheckBox
	Public WithEvents txtNotes As System.Windows.Forms.TextBox
	Public WithEvents cmbType As System.Windows.Forms.ComboBox
	Public WithEvents lblID As System.Windows.Forms.Label
	''' <summary>
	''' Control arrays indexed 0-21. Index 0 is the supplier name, 1-7 the address and website, 8-13
	''' the first contact, 14-19 the second contact, and 20 and 21 the two contact titles.
	''' </summary>
	Public WithEvents Label As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Text_Renamed As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray

	''' <summary>
	''' Any edit marks the record dirty by enabling Update. The count check keeps this from failing
	''' if the text changes before the load handler has added the toolbar buttons.
	''' </summary>
	Private Sub cmbSal1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSal1.TextChanged
		On Error Resume Next
		
		cmdUpdate.Enabled = True
		If Toolbar1.Items.Count > 3 Then
			Toolbar1.Items(3).Enabled = True
		End If
	End Sub
	''' <summary>
	''' Same as the TextChanged handler, but with no count check. Any failure before the toolbar is
	''' built is absorbed by On Error Resume Next.
	''' </summary>
	Private Sub cmbSal1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSal1.SelectedIndexChanged
		On Error Resume Next
		
		cmdUpdate.Enabled = True
		Toolbar1.Items(3).Enabled = True

	End Sub
	
	Private Sub cmbSal2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSal2.TextChanged
		On Error Resume Next
		
		cmdUpdate.Enabled = True
		If Toolbar1.Items.Count > 3 Then
			Toolbar1.Items(3).Enabled = True
		End If
	End Sub
	Private Sub cmbSal2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSal2.SelectedIndexChanged
		On Error Resume Next
		
		cmdUpdate.Enabled = True
		Toolbar1.Items(3).Enabled = True
	End Sub
	
	Private Sub cmbType_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbType.TextChanged
		On Error Resume Next
		
		cmdUpdate.Enabled = True
		If Toolbar1.Items.Count > 3 Then
			Toolbar1.Items(3).Enabled = True
		End If
	End Sub
	Private Sub cmbType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbType.SelectedIndexChanged
		On Error Resume Next
		
		cmdUpdate.Enabled = True
		Toolbar1.Items(3).Enabled = True
	End Sub
	
	''' <summary>
	''' In "Apply" mode the fields hold an unsaved record, so they are cleared. An existing record
	''' that was only viewed keeps its values on screen, read-only. Either way the form goes back to
	''' the idle "Add" state.
	''' </summary>
	Private Sub cmdCancel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.CheckStateChanged
		On Error Resume Next
		
		If cmdUpdate.Text = "Apply" Then
			clearallfields()
		End If
		Call DisableAllFields()
		
		cmdCancel.Enabled = False
		cmdUpdate.Enabled = True
		cmdUpdate.Text = "Add"
		Toolbar1.Items(1).Enabled = True
		Toolbar1.Items(3).Enabled = False
		cmdDelete.Enabled = False
		Toolbar1.Items(2).Enabled = False
		lstSuppliers.Focus()
	End Sub
	Private Sub cmdDelete_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.CheckStateChanged
		Dim cntr As Integer
		
		On Error Resume Next
		
		' Builds a where-used list before deleting. Every *.DAT file in the parts Supply folder is
		' read line by line, and a part is listed when the line's second argument equals the
		' supplier name. The part number comes from the file name.
		Call frmNull.lstTemp2.Items.Clear()
		Dim cmpr As String = Text_Renamed(0).Text
		' Err is cleared first, so the check after the loop catches any failure during the scan,
		' such as an unreadable folder. A failure aborts the delete instead of deleting on a
		' partial scan.
		Err.Clear()
		For Each fil As String In My.Computer.FileSystem.GetFiles( _
NetworkDrive & "parts\Supply\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
			Call LoadfiletoList(fil, frmNull.lstTemp)
			For cntr = 0 To frmNull.lstTemp.Items.Count - 1
				Dim lpn As String = frmNull.lstTemp.Items(cntr).ToString
				' Select Case with a single Case is just an equality test between the supplier
				' name and the line's second argument.
				Select Case cmpr
					Case GetLineArg(lpn, 2)
						frmNull.lstTemp2.Items.Add(DisplayPN(GetFileWithoutExtension(getfilefrompath(fil))))
				End Select
			Next cntr
		Next
		If Err.Number <> 0 Then
			MsgBox("Can't read parts folder.  Supplier '" & cmpr & "' not deleted.")
			Exit Sub
		End If
		If frmNull.lstTemp2.Items.Count > 0 Then
			' Shows the where-used list in the text viewer before asking, so the user sees which
			' parts still name this supplier. The supplier file is removed only on Yes. Part files
			' are left unchanged.
			Call ListtoTextViewer(frmNull.lstTemp2, (Me.ProductName & " - " & CmpnyNm & " - Where Supplier '" & cmpr & "' Used"))
			If MsgBox("Supplier '" & Text_Renamed(0).Text & "' used for these part numbers.  Confirm deletion of supplier?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				Call DeleteFile(NetworkDrive & "Suppliers\" & lblID.Text & ".DAT", False)
				Call Logevent("DELETE", "SUPPLIER", lblID.Text & "/" & Text_Renamed(0).Text)
			End If
		Else
			If MsgBox("Confirm deletion of supplier '" & Text_Renamed(0).Text & "'?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				Call DeleteFile(NetworkDrive & "Suppliers\" & lblID.Text & ".DAT", False)
				Call Logevent("DELETE", "SUPPLIER", lblID.Text & "/" & Text_Renamed(0).Text)
			End If
			
		End If
		' This runs whether or not the user confirmed, so declining also resets the form and
		' refreshes the list.
		clearallfields()
		DisableAllFields()
		
		cmdUpdate.Text = "Add"
		cmdUpdate.Enabled = True
		Toolbar1.Items(1).Enabled = True
		Toolbar1.Items(3).Enabled = False
		cmdDelete.Enabled = False
		Toolbar1.Items(2).Enabled = False
		cmdCancel.Enabled = False
		' The bold button marks the current sort order. The list is reloaded by ID when cmdID is
		' bold, otherwise by name.
		If cmdID.Font.Bold Then
			Call LoadSuppliers(lstSuppliers, True)
		Else
			Call LoadSuppliers(lstSuppliers, False)
		End If
		lstSuppliers.Focus()
		lstSuppliers.SelectedIndex = - 1
		' The list reload takes focus, so the where-used viewer is brought back to the front
		' afterwards.
		If frmNull.lstTemp2.Items.Count > 0 Then
			frmViewer.Activate()
		End If
		
	End Sub
	
	Private Sub cmdDoc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDoc.CheckStateChanged
		On Error Resume Next
		Call LaunchFile(NetworkDrive & "Suppliers\Docs\" & CurrentDoc)
	End Sub
	
	''' <summary>
	''' Returns the chosen full path, or an empty string on Cancel. The dialog opens in the last
	''' import folder, or in LocalDataPath when none is recorded. The chosen folder is saved to
	''' LastImportPath and to the current user's registry key for the next call.
	''' </summary>
	Function browsefordoc(ByRef ttitle As String) As String
		On Error Resume Next
		
		Dim bffname As String
		
		If Trim(LastImportPath) = "" Then
			LastImportPath = LocalDataPath
		End If
		
		CommonDialog1Open.Title = ttitle
		CommonDialog1Open.InitialDirectory = LastImportPath
		CommonDialog1Open.Filter = "All files (*.*)|*.*"
		CommonDialog1Open.FileName = "" ' Specify strFile.
		
		If CommonDialog1Open.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
			bffname = ""
			browsefordoc = bffname
			Exit Function
		End If
		
		bffname = CommonDialog1Open.FileName
		LastImportPath = getpathfromfile(bffname)
		Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", LastImportPath)
		
		browsefordoc = bffname
	End Function
	Private Sub cmdID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdID.Click
		On Error Resume Next

		' Making one button bold and the other regular records the sort order that later reloads
		' read.
		cmdName.Font = VB6.FontChangeBold(cmdName.Font, False)
		cmdID.Font = VB6.FontChangeBold(cmdID.Font, True)
		lstSuppliers.Focus()
		cmdID.BringToFront()
		Call LoadSuppliers(lstSuppliers, True)

	End Sub

	Private Sub cmdName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdName.Click
		On Error Resume Next

		cmdName.Font = VB6.FontChangeBold(cmdName.Font, True)
		cmdID.Font = VB6.FontChangeBold(cmdID.Font, False)
		lstSuppliers.Focus()
		cmdName.BringToFront()
		Call LoadSuppliers(lstSuppliers, False)

	End Sub

	Private Sub cmdUpdate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.CheckStateChanged
		On Error Resume Next

		' First press in "Add" mode: clear the form, take the next free ID, switch the caption to
		' "Apply" and unlock the fields. Saving happens only on the next press.
		If cmdUpdate.Text = "Add" Then
			clearallfields()
			Call SetNextID()
			cmdUpdate.Text = "Apply"
			Toolbar1.Items(1).Enabled = False
			Toolbar1.Items(3).Enabled = True
			cmdCancel.Enabled = True
			EnableAllFields()
			cmbType.Focus()
			Exit Sub
		End If
		If Text_Renamed(0).Text = "" Then
			MsgBox("Must enter supplier name.")
			Text_Renamed(0).Focus()
			Exit Sub
		End If
		' Builds the file as one key=value line per field, in a fixed order. LoadSupplier reads
		' each key back by name, so the order matters less than keeping the key strings identical
		' in both methods.
		lstFile.Items.Clear()
		lstFile.Items.Add("Type=" & cmbType.Text)
		lstFile.Items.Add("Name=" & Text_Renamed(0).Text)
		lstFile.Items.Add("Add1=" & Text_Renamed(1).Text)
		lstFile.Items.Add("Add2=" & Text_Renamed(2).Text)
		lstFile.Items.Add("City=" & Text_Renamed(3).Text)
		lstFile.Items.Add("State=" & Text_Renamed(4).Text)
		lstFile.Items.Add("Country=" & Text_Renamed(5).Text)
		lstFile.Items.Add("PostCode=" & Text_Renamed(6).Text)
		lstFile.Items.Add("Website=" & Text_Renamed(7).Text)
		lstFile.Items.Add("Sal1=" & cmbSal1.Text)
		lstFile.Items.Add("FirstName1=" & Text_Renamed(8).Text)
		lstFile.Items.Add("LastName1=" & Text_Renamed(9).Text)
		lstFile.Items.Add("Title1=" & Text_Renamed(20).Text)
		lstFile.Items.Add("Email1=" & Text_Renamed(10).Text)
		lstFile.Items.Add("WorkPhone1=" & Text_Renamed(11).Text)
		lstFile.Items.Add("CellPhone1=" & Text_Renamed(12).Text)
		lstFile.Items.Add("FAX1=" & Text_Renamed(13).Text)
		lstFile.Items.Add("Sal2=" & cmbSal2.Text)
		lstFile.Items.Add("FirstName2=" & Text_Renamed(14).Text)
		lstFile.Items.Add("LastName2=" & Text_Renamed(15).Text)
		lstFile.Items.Add("Title2=" & Text_Renamed(21).Text)
		lstFile.Items.Add("Email2=" & Text_Renamed(16).Text)
		lstFile.Items.Add("WorkPhone2=" & Text_Renamed(17).Text)
		lstFile.Items.Add("CellPhone2=" & Text_Renamed(18).Text)
		lstFile.Items.Add("FAX2=" & Text_Renamed(19).Text)
		' Notes go through BufferText, which LoadSupplier undoes with AntiBufferText. This keeps
		' the multi-line notes within a single key line.
		lstFile.Items.Add("Notes=" & BufferText(txtNotes.Text))

		' Existence is checked before the write, because afterwards the file always exists. The
		' check decides between the NEW and UPDATE log entries.
		Dim supExists As Boolean = System.IO.File.Exists(NetworkDrive & "Suppliers\" & lblID.Text & ".DAT")

		' Clearing Err first means the check below reflects only the write. On failure the form
		' stays in edit mode with the data intact.
		Err.Clear()
		Call WriteFileList(NetworkDrive & "Suppliers\" & lblID.Text & ".DAT", lstFile, False)
		If Err.Number <> 0 Then
			MsgBox("Can't save supplier '" & Text_Renamed(0).Text & "'.  " & Err.Description)
			Exit Sub
		End If
		If supExists Then
			Call Logevent("UPDATE", "SUPPLIER", lblID.Text & "/" & Text_Renamed(0).Text)
		Else
			Call Logevent("NEW", "SUPPLIER", lblID.Text & "/" & Text_Renamed(0).Text)
		End If
		clearallfields()
		DisableAllFields()
		cmdUpdate.Text = "Add"
		cmdUpdate.Enabled = True
		Toolbar1.Items(1).Enabled = True
		Toolbar1.Items(3).Enabled = False
		cmdDelete.Enabled = False
		Toolbar1.Items(2).Enabled = False
		cmdCancel.Enabled = False
		If cmdID.Font.Bold Then
			Call LoadSuppliers(lstSuppliers, True)
		Else
			Call LoadSuppliers(lstSuppliers, False)
		End If
		lstSuppliers.Focus()
		lstSuppliers.SelectedIndex = -1
	End Sub
	
	''' <summary>
	''' Finds the lowest unused ID by probing 0001.DAT upward, so gaps left by deleted suppliers are
	''' reused. For example, with 0001 and 0002 present and 0003 missing, lblID becomes "0003".
	''' </summary>
	Sub SetNextID()
		On Error Resume Next
		
		Dim ppid As Short
		
		For ppid = 1 To 9999
			If Not System.IO.File.Exists(NetworkDrive & "Suppliers\" & VB6.Format(Trim(Str(ppid)), "0000") & ".DAT") Then
				lblID.Text = VB6.Format(Trim(Str(ppid)), "0000")
				Exit For
			End If
		Next ppid
		
		' The loop ends with ppid = 10000 only when all 9,999 files exist; Exit For leaves it at
		' the free ID instead. A Short holds 10000 without overflow.
		If ppid > 9999 Then
			MsgBox("Can't create new supplier.  ID quantity at maximum of 9,999.")
			clearallfields()
			DisableAllFields()
			' The caption becomes "New", not "Add", so later presses match neither branch of
			' cmdUpdate's "Add" test.
			cmdUpdate.Text = "New"
			Toolbar1.Items(1).Enabled = False
			Toolbar1.Items(3).Enabled = False
			lblID.Text = ""
		End If
		
	End Sub
	
	Private Sub frmSupply_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		Call initializeform(Me)

		Me.Height = 584

		' Menu icons use ImageList slots 6-10, and the toolbar buttons use slots 1-5 and 11 from
		' the same list.
		mnuExit.Image = ImageList1.Images(6)
		mnuSearch.Image = ImageList1.Images(7)
		mnuTextImport.Image = ImageList1.Images(8)
		mnuTextExport.Image = ImageList1.Images(9)
		mnuAddDoc.Image = ImageList1.Images(10)

		Toolbar1.ImageList = ImageList1
		' The added order is separator, tb1, tb2, tb3, separator, tb4, tb5. On an otherwise empty
		' strip this makes index 1 Add, 2 Delete, 3 Update, 5 Attach and 6 View. The index-based
		' Enabled calls throughout depend on this.
		Toolbar1.Items.Add(New ToolStripSeparator())
		Toolbar1.Items.Add(tb1)
		Toolbar1.Items.Add(tb2)
		Toolbar1.Items.Add(tb3)
		Toolbar1.Items.Add(New ToolStripSeparator())
		Toolbar1.Items.Add(tb4)
		Toolbar1.Items.Add(tb5)

		tb1.Name = "NewSupply"
		tb2.Name = "DelSupply"
		tb3.Name = "UpdtSupply"
		tb4.Name = "AddSupplyDoc"
		tb5.Name = "ViewSupplyDoc"

		tb1.ImageIndex = 1
		tb2.ImageIndex = 2
		tb3.ImageIndex = 3
		tb4.ImageIndex = 4
		tb5.ImageIndex = 11

		tb1.ToolTipText = "Add Supplier"
		tb2.ToolTipText = "Delete Supplier"
		tb3.ToolTipText = "Update Supplier"
		tb4.ToolTipText = "Attach Supplier Document"
		tb5.ToolTipText = "View Supplier Document"

		tb1.CheckOnClick = True

		' At start only Add is usable. Delete, Update and the document buttons stay disabled until
		' a supplier is loaded or edited.
		Toolbar1.Items(1).Enabled = True
		Toolbar1.Items(2).Enabled = False
		Toolbar1.Items(3).Enabled = False
		Toolbar1.Items(4).Enabled = False
		Toolbar1.Items(5).Enabled = False
		Toolbar1.Items(6).Enabled = False

		Call clearallfields()
		Call DisableAllFields()
		Call DisableButtons()
		lstSuppliers.Focus()

		cmdUpdate.Enabled = True
		cmdUpdate.Text = "Add"

		' Sorting by ID is the default, and marking cmdID bold keeps later reloads consistent with
		' that.
		cmdID.Font = VB6.FontChangeBold(cmdID.Font, True)
		Call LoadSuppliers(lstSuppliers, True)

		Toolbar1.Items(1).Enabled = True
		Me.Visible = True

	End Sub
	
	''' <summary>
	''' Fills every field from the supplier's file by key, so a key missing from the file yields
	''' whatever LoadStrParam returns for an absent key. lblID is set first because later saves and
	''' deletes build the file path from it.
	''' </summary>
	Sub LoadSupplier(ByRef tsup As String)
		On Error Resume Next
		lblID.Text = tsup
		Call LoadfiletoList(NetworkDrive & "Suppliers\" & tsup & ".DAT", lstFile)
		cmbType.Text = LoadStrParam("Type=", lstFile)
		Text_Renamed(0).Text = LoadStrParam("Name=", lstFile)
		Text_Renamed(1).Text = LoadStrParam("Add1=", lstFile)
		Text_Renamed(2).Text = LoadStrParam("Add2=", lstFile)
		Text_Renamed(3).Text = LoadStrParam("City=", lstFile)
		Text_Renamed(4).Text = LoadStrParam("State=", lstFile)
		Text_Renamed(5).Text = LoadStrParam("Country=", lstFile)
		Text_Renamed(6).Text = LoadStrParam("PostCode=", lstFile)
		Text_Renamed(7).Text = LoadStrParam("Website=", lstFile)
		cmbSal1.Text = LoadStrParam("Sal1=", lstFile)
		Text_Renamed(8).Text = LoadStrParam("FirstName1=", lstFile)
		Text_Renamed(9).Text = LoadStrParam("LastName1=", lstFile)
		Text_Renamed(20).Text = LoadStrParam("Title1=", lstFile)
		Text_Renamed(10).Text = LoadStrParam("Email1=", lstFile)
		Text_Renamed(11).Text = LoadStrParam("WorkPhone1=", lstFile)
		Text_Renamed(12).Text = LoadStrParam("CellPhone1=", lstFile)
		Text_Renamed(13).Text = LoadStrParam("FAX1=", lstFile)
		cmbSal2.Text = LoadStrParam("Sal2=", lstFile)
		Text_Renamed(14).Text = LoadStrParam("FirstName2=", lstFile)
		Text_Renamed(15).Text = LoadStrParam("LastName2=", lstFile)
		Text_Renamed(21).Text = LoadStrParam("Title2=", lstFile)
		Text_Renamed(16).Text = LoadStrParam("Email2=", lstFile)
		Text_Renamed(17).Text = LoadStrParam("WorkPhone2=", lstFile)
		Text_Renamed(18).Text = LoadStrParam("CellPhone2=", lstFile)
		Text_Renamed(19).Text = LoadStrParam("FAX2=", lstFile)
		txtNotes.Text = AntiBufferText(LoadStrParam("Notes=", lstFile))
		' Looks for a file of any extension named after the ID in the Docs folder. Its name
		' becomes CurrentDoc, which cmdDoc opens.
		CurrentDoc = fdir(NetworkDrive & "Suppliers\Docs\" & tsup & ".*")
		' The attach button is reset to its default image and tooltip first, so the previous
		' supplier's document state does not carry over when this one has none.
		Toolbar1.Items(5).ImageIndex = 4
		Toolbar1.Items(5).ToolTipText = "Attach Supplier Document"
		If CurrentDoc <> "" Then
			cmdDoc.Enabled = True
			Toolbar1.Items(5).Enabled = False
			Toolbar1.Items(5).ImageIndex = 5
			Toolbar1.Items(5).ToolTipText = "Change/Delete Supplier Document"
			Toolbar1.Items(6).Enabled = True
		End If
	End Sub
	
	Private Sub frmSupply_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		On Error Resume Next
		
		' &HFFFFFF as an OLE colour is white. This resets the main form's supplier button colour
		' when this form closes.
		frmPDM.cmdSupply.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
	End Sub
	Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
		On Error Resume Next
		
		frmAbout.Show()
	End Sub
End Class
