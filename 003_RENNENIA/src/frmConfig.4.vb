' Handlers and helpers on the configuration form edit document types and categories. Each document
' type's settings live in the shared doc array, which is indexed by row, half (0 or 1) and field.
' The handlers for the B-side storage type keep the extension, by-reference and chkB9/chkB10
' controls consistent with the chosen type. checkminfields trims, validates and normalizes the
' entered fields before they are accepted. resortdocs rebuilds doc in display order. The category
' handlers sync CAT.CFG and the per-category .TXT files with lstCategory.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Runs on every keystroke and disables the extension and by-reference controls for
	''' RPNdir/FPNdir. Unlike the SelectedIndexChanged handler, it never re-enables chkbyRefB.
	''' </summary>
	Private Sub cmbBDocDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBDocDir.TextChanged
		On Error Resume Next
		If cmbBDocDir.Text = "RPNdir" Or cmbBDocDir.Text = "FPNdir" Then
			txtBExt1.Enabled = False
			txtBExt2.Enabled = False
			txtBExt3.Enabled = False
			txtBExt1.Text = ""
			txtBExt2.Text = ""
			txtBExt3.Text = ""
			chkbyRefB.Checked = False
			chkbyRefB.Enabled = False
		Else
			If EditMode Then
				txtBExt1.Enabled = True
				txtBExt2.Enabled = True
				txtBExt3.Enabled = True
			End If
		End If
		' chkB9 and chkB10 are usable only when the label, storage type and path are all
		' non-empty. Clearing any one of them disables both.
		If txtBButLbl.Text <> "" And cmbBDocDir.Text <> "" And txtBPath.Text <> "" Then
			chkB9.Enabled = True
			chkB10.Enabled = True
		Else
			chkB9.Enabled = False
			chkB10.Enabled = False
		End If
	End Sub
	
	Private Sub cmbBDocDir_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBDocDir.SelectedIndexChanged
		On Error Resume Next
		If editable Then
			' The prompt appears only when the row already has a value in field 2 and a stored
			' storage type that differs from the new choice.
			If doc(butindex, 1, 2) <> "" And doc(butindex, 1, 4) <> "" And doc(butindex, 1, 4) <> cmbBDocDir.Text Then
				Dim response As VB.MsgBoxResult = MsgBox("WARNING:  Updating Document Type with a different Storage Type may cause any documents currently residing in Document Type Folder to become inaccessible.  Continue?", MsgBoxStyle.YesNo)
				If response = MsgBoxResult.No Then
					' Restores the stored type and leaves the controls untouched. If this
					' assignment re-enters the handler, the stored and displayed values now match,
					' so the warning is not shown again.
					cmbBDocDir.Text = doc(butindex, 1, 4)
					Exit Sub
				End If
			End If
			' The choice is written straight into the shared doc array. Command4 is enabled so the
			' change can be saved.
			doc(butindex, 1, 4) = cmbBDocDir.Text
			Command4.Enabled = True
		End If
		If cmbBDocDir.Text = "RPNdir" Or cmbBDocDir.Text = "FPNdir" Then
			txtBExt1.Enabled = False
			txtBExt2.Enabled = False
			txtBExt3.Enabled = False
			txtBExt1.Text = ""
			txtBExt2.Text = ""
			txtBExt3.Text = ""
			chkbyRefB.Checked = False
			chkbyRefB.Enabled = False
		Else
			If EditMode Then
				txtBExt1.Enabled = True
				txtBExt2.Enabled = True
				txtBExt3.Enabled = True
				chkbyRefB.Enabled = True
			End If
		End If
		If txtBButLbl.Text <> "" And cmbBDocDir.Text <> "" And txtBPath.Text <> "" Then
			chkB9.Enabled = True
			chkB10.Enabled = True
		Else
			chkB9.Enabled = False
			chkB10.Enabled = False
		End If
	End Sub
	
	''' <summary>
	''' Only ever enables controls while typing. Disabling is left to the TextChanged and
	''' SelectedIndexChanged handlers.
	''' </summary>
	Private Sub cmbBDocDir_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbBDocDir.KeyUp
		On Error Resume Next
		If txtBButLbl.Text <> "" And cmbBDocDir.Text <> "" And txtBPath.Text <> "" Then
			If cmbBDocDir.Text <> "RPNdir" And cmbBDocDir.Text <> "FPNdir" Then chkbyRefB.Enabled = True
			chkB9.Enabled = True
			chkB10.Enabled = True
		End If
	End Sub
	
	Private Sub cmbDocType_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbDocType.DrawItem
		On Error Resume Next
		' DrawItem can fire with index -1 when there is no item to draw, and doccolors(-1) would
		' fail.
		If e.Index < 0 Then
			Exit Sub
		End If
		Dim rect As Rectangle = e.Bounds
		' doccolors is indexed in step with the combo items, so item n is filled with
		' doccolors(n).
		Dim selbrush As New SolidBrush(doccolors(e.Index))
		Dim myPen As New Pen(doccolors(e.Index), 1)
		
		e.Graphics.FillRectangle(selbrush, rect)
		' The selected item gets a black border. Other items get a border in their own fill color,
		' which makes the border invisible.
		If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
			e.Graphics.DrawRectangle(Pens.Black, rect)
		Else
			e.Graphics.DrawRectangle(myPen, rect)
		End If
		Dim col As Color = Color.Navy
		
		Dim brush As New SolidBrush(col)
		e.Graphics.DrawString(sender.Items(e.Index), e.Font, brush, e.Bounds.X, e.Bounds.Y)
		brush.Dispose()
		myPen.Dispose()
		selbrush.Dispose()
	End Sub
	
	Private Sub cmbDocType_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDocType.DropDown
		On Error Resume Next
		' Saves the themed back color so DropDownClosed can restore it. The closed handler depends
		' on this call having run first.
		currentdoccolor = cmbDocType.BackColor
		cmbDocType.BackColor = Color.White
	End Sub
	
	Private Sub cmbDocType_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDocType.DropDownClosed
		On Error Resume Next
		cmbDocType.BackColor = currentdoccolor
	End Sub
	
	Private Sub cmbDocType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDocType.SelectedIndexChanged
		On Error Resume Next
		' The list is cleared before button 0 is selected, so that selection starts from empty
		' fields.
		clearall()
		If lstButtons.Items.Count > 0 Then
			lstButtons.SelectedIndex = 0
		End If
		
		' The first letter of the type name picks one of four fixed color schemes. Any letter
		' other than A, B or C falls to the last scheme.
		If VB.Left(cmbDocType.Text, 1) = "A" Then
			cmbDocType.BackColor = ColorTranslator.FromOle(&HC0C0FF)
			lstButtons.BackColor = ColorTranslator.FromOle(&HC0C0FF)
			txtDefBut.BackColor = ColorTranslator.FromOle(&HC0C0FF)
			cmdBut.BackColor = ColorTranslator.FromOle(&HC0C0FF)
			cmdBut.ForeColor = ColorTranslator.FromOle(&H80)
		ElseIf VB.Left(cmbDocType.Text, 1) = "B" Then 
			cmbDocType.BackColor = ColorTranslator.FromOle(&HFFC0C0)
			lstButtons.BackColor = ColorTranslator.FromOle(&HFFC0C0)
			txtDefBut.BackColor = ColorTranslator.FromOle(&HFFC0C0)
			cmdBut.BackColor = ColorTranslator.FromOle(&HFFC0C0)
			cmdBut.ForeColor = ColorTranslator.FromOle(&H800000)
		ElseIf VB.Left(cmbDocType.Text, 1) = "C" Then 
			cmbDocType.BackColor = ColorTranslator.FromOle(&HC0C0C0)
			lstButtons.BackColor = ColorTranslator.FromOle(&HC0C0C0)
			txtDefBut.BackColor = ColorTranslator.FromOle(&HC0C0C0)
			cmdBut.BackColor = ColorTranslator.FromOle(&HC0C0C0)
			cmdBut.ForeColor = ColorTranslator.FromOle(&H0)
		Else
			cmbDocType.BackColor = ColorTranslator.FromOle(&H0)
			lstButtons.BackColor = ColorTranslator.FromOle(&H0)
			txtDefBut.BackColor = ColorTranslator.FromOle(&H0)
			cmdBut.BackColor = ColorTranslator.FromOle(&H0)
			cmdBut.ForeColor = ColorTranslator.FromOle(&H80)
		End If
		
		' Clears again after the scheme and the button selection, then repopulates the combos and
		' the document list for the new type.
		clearall()
		setcombos()
		refreshdocs()
	End Sub
	
	Public Function checkminfields() As Boolean
		On Error Resume Next
		' Every early Exit Function returns False. Only a call that reaches the end returns True.
		checkminfields = False
		
		'----------Screen Trimming---------
		txtDefBut.Text = Trim(txtDefBut.Text)
		txtAButLbl.Text = Trim(txtAButLbl.Text)
		txtAPath.Text = Trim(txtAPath.Text)
		txtAExec.Text = Trim(txtAExec.Text)
		txtAExt1.Text = Trim(txtAExt1.Text)
		txtAExt2.Text = Trim(txtAExt2.Text)
		txtAExt3.Text = Trim(txtAExt3.Text)
		txtAView.Text = Trim(txtAView.Text)
		txtACopy.Text = Trim(txtACopy.Text)
		txtBButLbl.Text = Trim(txtBButLbl.Text)
		txtBPath.Text = Trim(txtBPath.Text)
		txtBExec.Text = Trim(txtBExec.Text)
		txtBExt1.Text = Trim(txtBExt1.Text)
		txtBExt2.Text = Trim(txtBExt2.Text)
		txtBExt3.Text = Trim(txtBExt3.Text)
		txtBView.Text = Trim(txtBView.Text)
		txtBCopy.Text = Trim(txtBCopy.Text)
		
		' A B path with no backslash at all gets one appended. For example, "Docs" becomes
		' "Docs\". An empty B path becomes "\", which the later check treats as missing.
		If InStr(txtBPath.Text, "\") = 0 Then
			txtBPath.Text = txtBPath.Text & "\"
		End If
		
		If txtDefBut.Text = "" Then
			MsgBox("Must enter Document Type name.")
			txtDefBut.Focus()
			Exit Function
		End If
		
		If cmbADocDir.Text = "" Then
			MsgBox("Must enter Primary Application Storage Type.")
			cmbADocDir.Focus()
			Exit Function
		End If
		
		If txtAButLbl.Text = "" Then
			MsgBox("Must enter Primary Application Button Label.")
			txtAButLbl.Focus()
			Exit Function
		End If
		
		If txtAPath.Text = "\" Or txtAPath.Text = "" Then
			MsgBox("Must enter Primary Application Folder Name.")
			txtAPath.Focus()
			Exit Function
		End If
		
		Dim response As MsgBoxResult
		
		' The folder warning stands alone. The branches after it form one ElseIf chain, so at
		' most one of them runs per call.
		If UCase(txtAPath.Text) <> "" And UCase(txtAPath.Text) = UCase(txtBPath.Text) Then
			response = MsgBox("WARNING! - Secondary Application Folder name is the same as the Primary Application Folder.  Proceed?", MsgBoxStyle.YesNo)
			If response = MsgBoxResult.No Then
				txtBPath.Focus()
				Exit Function
			End If
		End If
		If txtBButLbl.Text <> "" And UCase(txtBButLbl.Text) = UCase(txtAButLbl.Text) Then
			MsgBox("Secondary Application Button Label cannot be the same as the Primary Application Button Label.")
			txtBButLbl.Focus()
			Exit Function
		ElseIf cmbADocDir.Text <> "FPNdir" And cmbADocDir.Text <> "RPNdir" And txtAExt1.Text = "" Then
			MsgBox("Must enter Primary Application Extension 1.")
			txtAExt1.Focus()
			Exit Function
		ElseIf (cmbADocDir.Text = "FPNdir" Or cmbADocDir.Text = "RPNdir") And txtAExec.Text = "" Then 
			MsgBox("Must enter Primary Editing Executable.")
			txtAExec.Focus()
			Exit Function
		ElseIf txtBButLbl.Text <> "" Then
			If cmbBDocDir.Text = "" Then
				MsgBox("Must enter Secondary Application Storage Type.")
				cmbBDocDir.Focus()
				Exit Function
			End If
			
			If txtAButLbl.Text = "" Then
				MsgBox("Must enter Secondary Application Button Label.")
				txtBButLbl.Focus()
				Exit Function
			End If
			
			If txtBPath.Text = "\" Or txtBPath.Text = "" Then
				MsgBox("Must enter Secondary Application Folder Name.")
				txtBPath.Focus()
				Exit Function
			End If
			
			If cmbBDocDir.Text <> "FPNdir" And cmbBDocDir.Text <> "RPNdir" And txtBExt1.Text = "" Then
				MsgBox("Must enter Secondary Application Extension 1.")
				txtBExt1.Focus()
				Exit Function
			ElseIf (cmbBDocDir.Text = "FPNdir" Or cmbBDocDir.Text = "RPNdir") And txtBExec.Text = "" Then 
				MsgBox("Must enter Secondary Editing Executable.")
				txtBExec.Focus()
				Exit Function
			End If
			
		End If
		
		Dim tmpstring As String
		If Len(txtAPath.Text) > 0 Then
			' Normalizes to no leading and exactly one trailing backslash. For example, "\Docs"
			' becomes "Docs\".
			If VB.Left(txtAPath.Text, 1) = "\" Then txtAPath.Text = VB.Right(txtAPath.Text, Len(txtAPath.Text) - 1)
			If VB.Right(txtAPath.Text, 1) <> "\" Then txtAPath.Text = txtAPath.Text & "\"
			
			' A colon in the second position marks a drive-letter path, so "C:\Docs\" is used as
			' is. Any other path is taken relative to NetworkDrive.
			If Mid(txtAPath.Text, 2, 1) = ":" Then
				tmpstring = txtAPath.Text
			Else
				tmpstring = NetworkDrive & txtAPath.Text
			End If
			
			If Not System.IO.Directory.Exists(tmpstring) Then
				response = MsgBox("Folder Name '" & tmpstring & "' does not exist.  Create?", MsgBoxStyle.YesNo)
				If response = MsgBoxResult.Yes Then
					' The existence check is repeated after creation because the result of
					' CreateDirectory is not otherwise inspected.
					My.Computer.FileSystem.CreateDirectory((tmpstring))
					If Not System.IO.Directory.Exists(tmpstring) Then
						MsgBox("Folder Name '" & tmpstring & "' could not be created.")
						Exit Function
					End If
				Else
					' Declining to create the folder reloads the doc file and the list, then
					' re-runs the button selection. This discards unsaved edits, and the function
					' returns False.
					loaddocfile()
					refreshdocs()
					lstButtons_SelectedIndexChanged(lstButtons, New System.EventArgs())
					Exit Function
				End If
			End If
		End If
		
		
		If Len(txtBPath.Text) > 0 Then
			If VB.Left(txtBPath.Text, 1) = "\" Then txtBPath.Text = VB.Right(txtBPath.Text, Len(txtBPath.Text) - 1)
			If VB.Right(txtBPath.Text, 1) <> "\" Then txtBPath.Text = txtBPath.Text & "\"
			
			If Mid(txtBPath.Text, 2, 1) = ":" Then
				tmpstring = txtBPath.Text
			Else
				tmpstring = NetworkDrive & txtBPath.Text
			End If
			
			If Not System.IO.Directory.Exists(tmpstring) Then
				response = MsgBox("Folder Name '" & tmpstring & "' does not exist.  Create?", MsgBoxStyle.YesNo)
				If response = MsgBoxResult.Yes Then
					My.Computer.FileSystem.CreateDirectory((tmpstring))
					If Not System.IO.Directory.Exists(tmpstring) Then
						MsgBox("Folder Name '" & tmpstring & "' could not be created.")
						Exit Function
					End If
				Else
					loaddocfile()
					refreshdocs()
					lstButtons_SelectedIndexChanged(lstButtons, New System.EventArgs())
					Exit Function
				End If
			End If
		End If
		
		' Each non-empty extension gets a leading dot. For example, "pdf" becomes ".pdf", while
		' ".pdf" and "" are left unchanged.
		If Len(txtAExt1.Text) > 0 And VB.Left(txtAExt1.Text, 1) <> "." Then txtAExt1.Text = "." & txtAExt1.Text
		If Len(txtAExt2.Text) > 0 And VB.Left(txtAExt2.Text, 1) <> "." Then txtAExt2.Text = "." & txtAExt2.Text
		If Len(txtAExt3.Text) > 0 And VB.Left(txtAExt3.Text, 1) <> "." Then txtAExt3.Text = "." & txtAExt3.Text
		If Len(txtBExt1.Text) > 0 And VB.Left(txtBExt1.Text, 1) <> "." Then txtBExt1.Text = "." & txtBExt1.Text
		If Len(txtBExt2.Text) > 0 And VB.Left(txtBExt2.Text, 1) <> "." Then txtBExt2.Text = "." & txtBExt2.Text
		If Len(txtBExt3.Text) > 0 And VB.Left(txtBExt3.Text, 1) <> "." Then txtBExt3.Text = "." & txtBExt3.Text
		
		checkminfields = True
	End Function
	
	''' <summary>
	''' Rebuilds doc so its rows follow the order of the types in cmbDocType, and within each type
	''' the order of lstButtons. A doc row whose label matches no listed button is cleared.
	''' </summary>
	Public Sub resortdocs()
		On Error Resume Next
		Dim resortindex As Integer
		Dim newcheck As Integer
		Dim i, j, k, fld As Integer
		Dim sdoc(20, 2, 20) As String
		
		For i = 0 To 19
			For j = 0 To 10
				sdoc(i, 0, j) = ""
				sdoc(i, 1, j) = ""
			Next 
		Next 
		
		k = 0
		' Selecting each type in turn fires cmbDocType_SelectedIndexChanged, which reloads
		' lstButtons. The original index is restored at the end, which fires it once more.
		resortindex = cmbDocType.SelectedIndex
		For newcheck = 0 To cmbDocType.Items.Count - 1
			cmbDocType.SelectedIndex = newcheck
			clearall()
			refreshdocs()
			For i = 0 To lstButtons.Items.Count - 1
				For j = 0 To 19
					' Field 1 of half 0 holds the label that lstButtons displays. Only the first
					' matching row is copied, because of the Exit For.
					If lstButtons.Items(i).ToString = doc(j, 0, 1) Then
						For fld = 0 To 19
							' Both halves of the row are copied into the next free sdoc row k. For
							' example, the second button of the first type lands in row 1.
							sdoc(k, 0, fld) = doc(j, 0, fld)
							sdoc(k, 1, fld) = doc(j, 1, fld)
						Next 
						k = k + 1
						Exit For
					End If
				Next 
			Next 
		Next 
		
		' doc is fully blanked before the copy back. This ensures that rows beyond k end up empty
		' rather than keeping stale data.
		For i = 0 To 19
			For j = 0 To 19
				doc(i, 0, j) = ""
				doc(i, 1, j) = ""
			Next 
		Next 
		
		For i = 0 To 19
			For j = 0 To 19
				doc(i, 0, j) = sdoc(i, 0, j)
				doc(i, 1, j) = sdoc(i, 1, j)
			Next 
		Next 
		
		cmbDocType.SelectedIndex = resortindex
	End Sub
	
	Private Sub cmdAuth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAuth.CheckStateChanged
	End Sub
	
	Private Sub cmdBut_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBut.CheckStateChanged
		On Error Resume Next
		' Forces the control back to unchecked on every state change, so it behaves like a push
		' button.
		cmdBut.CheckState = System.Windows.Forms.CheckState.Unchecked
	End Sub
	
	Private Sub cmdCatApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCatApply.Click
		On Error Resume Next
		
		' Runs three passes over the category files: apply pending renames, create missing files,
		' then delete orphan files. The list is saved to CAT.CFG at the end.
		Cursor.Current = Cursors.WaitCursor
		
		'Rename Physical Files
		Dim i As Integer
		Dim tmpstring As String
		Dim file As String
		
		For i = 0 To lstCategory.Items.Count - 1
			tmpstring = lstCategory.Items(i).ToString
			' An entry of the form "old~new" marks a pending rename. The file old.TXT becomes
			' new.TXT and the list entry is cut down to "new". If an existing old.TXT can't be
			' renamed, the entry goes back to "old"; a category added since the last Apply has no
			' file yet and simply takes the new name.
			If InStr(tmpstring, "~") Then
				' The error state is cleared so that Err.Number reflects only this Rename. On
				' Error Resume Next lets execution continue past a failure.
				Err.Clear()
				Rename(NetworkDrive & "CONFIG\Categories\" & VB.Left(tmpstring, InStr(tmpstring, "~") - 1) & ".TXT", NetworkDrive & "CONFIG\Categories\" & VB.Right(tmpstring, Len(tmpstring) - InStr(tmpstring, "~")) & ".TXT")
				If Err.Number <> 0 And System.IO.File.Exists(NetworkDrive & "CONFIG\Categories\" & VB.Left(tmpstring, InStr(tmpstring, "~") - 1) & ".TXT") Then
					MsgBox("Category '" & VB.Left(tmpstring, InStr(tmpstring, "~") - 1) & "' could not be renamed.")
					VB6.SetItemString(lstCategory, i, VB.Left(tmpstring, InStr(tmpstring, "~") - 1))
				Else
					VB6.SetItemString(lstCategory, i, VB.Right(tmpstring, Len(tmpstring) - InStr(tmpstring, "~")))
				End If
			End If
		Next 
		
		'Write All Category Files Not In List
		For i = 0 To lstCategory.Items.Count - 1
			tmpstring = Trim(lstCategory.Items(i).ToString)
			' A listed category with no file gets one containing a single space.
			If Not System.IO.File.Exists(NetworkDrive & "CONFIG\Categories\" & tmpstring & ".TXT") Then
				WriteFileLine(NetworkDrive & "CONFIG\Categories\" & tmpstring & ".TXT", " ", False)
			End If
		Next 
		
		For Each file In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\Categories\", FileIO.SearchOption.SearchTopLevelOnly, "*.TXT")
			tmpstring = getfilefrompath(file)
			For i = 0 To lstCategory.Items.Count - 1
				' Matching is case-insensitive on the name plus ".TXT". When no entry matches, the
				' loop ends with i equal to Items.Count.
				If UCase(lstCategory.Items(i).ToString & ".TXT") = UCase(tmpstring) Then
					Exit For
				End If
			Next 
			If i = lstCategory.Items.Count Then
				' A .TXT file in the folder that matches no list entry is deleted. Removing a
				' category from the list therefore removes its file.
				DeleteFile(file, False)
			End If
		Next 
		
		' CAT.CFG is rewritten from the list, so its order and names follow lstCategory after the
		' renames.
		WriteFileList(NetworkDrive & "CONFIG\CAT.CFG", lstCategory, False)
		
		cmdCatApply.Enabled = False
		txtCat.Text = ""
		cmdCatCancel.Enabled = False
		cmdAddCat.Enabled = True
		cmdDelCat.Enabled = False
		cmdUpdate.Enabled = False
		Label1.Text = "Category"
		Cursor.Current = Cursors.Default
	End Sub
	
	Private Sub cmdCatCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCatCancel.Click
		On Error Resume Next
		
		cmdCatCancel.Enabled = False
		' Reloading from CAT.CFG discards every change made since the last Apply, including
		' pending "old~new" renames and added entries.
		LoadfiletoList(NetworkDrive & "CONFIG\CAT.CFG", lstCategory)
		' Restores the add button's Tag to "+", undoing any change made while editing.
		cmdAddCat.Tag = "+"
		stopflashbuttons()
		cmdCatApply.Enabled = False
		txtCat.Text = ""
		txtCat.Enabled = False
		lstCategory.Focus()
	End Sub
End Class
