' Event handlers for the configuration form. They maintain shared configuration files in
' NetworkDrive's CONFIG folder and copy changes into each database folder listed in dblist.dat.
' Settings are first staged in list boxes (lstfile2, frmNull.lstComp, frmNull.lstTemp3). Each list
' is then written out as a whole file, and the values are copied into module-level globals and
' other forms. Every handler runs under On Error Resume Next, so a failing step is skipped and the
' following steps still run.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Text "NEW" means browse for a file and copy it over the button's default document. Any other
	''' text opens the existing default through launchapp. Both paths end by refreshing the button
	''' details.
	''' </summary>
	Private Sub cmdNewBDef_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewBDef.CheckStateChanged
		Dim response As System.Windows.Forms.DialogResult
		Dim c_Path As String
		Dim c_file As String
		Dim rootkey As String
		Dim keyname As String
		
		On Error Resume Next
		
		' A checked state is set back to 0 and the handler exits. The reset raises
		' CheckStateChanged again with state 0, and that second pass does the work, so one click
		' acts only once.
		If cmdNewBDef.CheckState = 1 Then
			cmdNewBDef.CheckState = 0
			Exit Sub
		End If
		
		If cmdNewBDef.Text = "NEW" Then
			
			If Trim(LastImportPath) = "" Then
				LastImportPath = LocalDataPath
			End If
			
			'New Code 5/8/2005 to show the user the extension
			diaImportOpen.Title = "Browse for New Default Document"
			' With doc(butindex, 1, 2) = "Spec" and doc(butindex, 1, 5) = ".txt", the filter reads
			' "Spec files (*.txt)|*.txt" and the dialog opens showing "*.txt".
			diaImportOpen.Filter = doc(butindex, 1, 2) & " files (*" & doc(butindex, 1, 5) & ")|*" & doc(butindex, 1, 5)
			Dim Filespec As String
			Filespec = "*" & doc(butindex, 1, 5)
			diaImportOpen.FileName = Filespec
			diaImportOpen.InitialDirectory = LastImportPath
			'End New Code
			
			response = diaImportOpen.ShowDialog
			If response = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
			
			c_file = diaImportOpen.FileName
			
			If c_file = "" Then Exit Sub
			
			' The chosen folder is kept in memory and saved to the registry, so the next browse
			' starts there.
			LastImportPath = getpathfromfile(c_file)
			
			rootkey = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
			keyname = "LastImportPath"
			ADVAPI32.RegSetValue(rootkey, keyname, LastImportPath)
			
			' The target is the button's DEF folder plus the file name in doc(butindex, 1, 10).
			' Copy with overwrite True replaces any existing default.
			c_Path = getpath(butindex, 1, "DEF")
			c_Path = c_Path & doc(butindex, 1, 10)
			
			System.IO.File.Copy(c_file, c_Path, True)
			
		Else
			
			launchapp(butindex, "DEF", 1, False, True)
			
		End If
		
		' Calling the list's selection handler directly redraws the details for the current button
		' after the change.
		lstButtons_SelectedIndexChanged(lstButtons, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Archives every current file that shares the first five characters of the chosen name, then
	''' restores the chosen file from NVHISTORY into NVCURRENT. The same swap is repeated in each
	''' listed database folder.
	''' </summary>
	Private Sub cmdOldVersion_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOldVersion.CheckStateChanged
		'** Purpose: To make an old version the current configuration based on user choice.
		Dim i As Integer
		Dim this_doc As String
		
		Dim tfile As String
		Dim h As String
		Dim dblinepath, dblocalpath As String
		Dim arg As Short
		
		On Error Resume Next
		
		If cmdOldVersion.CheckState = 1 Then
			cmdOldVersion.CheckState = 0
			Exit Sub
		End If
		
		cmdDelCur.Enabled = False
		cmdDelOld.Enabled = False
		
		
		' The selected entry names a file in NVHISTORY, and its first five characters pick which
		' current files belong to the same document.
		this_doc = lstOldVer.Items.Item(lstOldVer.SelectedIndex).ToString
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		'Delete all config files
		For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\NVCURRENT\", Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, VB.Left(this_doc, 5) & "*.*")
			tfile = foundFile
			h = getfilefrompath(tfile)
			' The chosen file itself is not copied to history, since the restore reads it from
			' there. It is still deleted here, but it is copied back once the loop ends.
			If this_doc <> h Then
				' Err is cleared first so that Err.Number reflects only this copy and not an
				' earlier error.
				Err.Clear()
				System.IO.File.Copy(tfile, NetworkDrive & "CONFIG\NVHISTORY\" & h, True)
				' A file that could not be copied to the history stays current, so it is not lost.
				If Err.Number <> 0 Then Continue For
				System.Windows.Forms.Application.DoEvents()
			End If
			DeleteFile(tfile, False)
		Next foundFile
		
		'Move chosen version to CURRENT
		System.IO.File.Copy(NetworkDrive & "CONFIG\NVHISTORY\" & this_doc, NetworkDrive & "CONFIG\NVCURRENT\" & this_doc, True)
		
		'** Find Symbolic links for Customer Databases, Reload dbfile.dat, populate lstDB

		frmNull.lstDBs.Items.Clear()
		If System.IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then
			LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", frmNull.lstDBs)

			For i = 0 To frmNull.lstDBs.Items.Count - 1
				dblinepath = frmNull.lstDBs.Items.Item(i).ToString
				arg = 2
				' The second argument of each dblist.dat line is the database folder. "SAMPLE"
				' maps to the local SAMPLEDB folder.
				dblocalpath = Trim(UCase(GetLineArg(dblinepath, arg)))
				If dblocalpath = "SAMPLE" Then
					dblocalpath = LocalDataPath & "SAMPLEDB" & "\"
				End If
				' A database whose folder is the network drive itself was already handled above,
				' so it is skipped.
				If dblocalpath = Trim(UCase(NetworkDrive)) Then
				Else
					' Only databases that do not already have the chosen file current are changed.
					If System.IO.File.Exists(dblocalpath & "CONFIG\NVCURRENT\" & this_doc) = False Then

						For Each foundFile As String In My.Computer.FileSystem.GetFiles(dblocalpath & "CONFIG\NVCURRENT\", Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, VB.Left(this_doc, 5) & "*.*")
							tfile = foundFile
							h = getfilefrompath(tfile)
							If this_doc <> h Then
								Err.Clear()
								System.IO.File.Copy(tfile, dblocalpath & "CONFIG\NVHISTORY\" & h, True)
								If Err.Number <> 0 Then Continue For
								System.Windows.Forms.Application.DoEvents()
							End If
							DeleteFile(tfile, False)
						Next foundFile

						'Move chosen version to CURRENT
						System.IO.File.Copy(dblocalpath & "CONFIG\NVHISTORY\" & this_doc, dblocalpath & "CONFIG\NVCURRENT\" & this_doc, True)

					End If
				End If
			Next

		End If
		
		' The version lists are reloaded. The restore and move buttons stay disabled until a new
		' selection is made.
		loadversions()
		
		cmdOldVersion.Enabled = False
		cmdMove.Enabled = False
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' Replaces the AdmAct and AdmPass lines in ORG.CFG with the text box values, or appends them
	''' if absent. The values are then copied to the AdminAccount and AdminPass globals.
	''' </summary>
	Private Sub cmdPathApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPathApply.Click
		
		Dim lineid, tfile, tstr As String
		Dim rc1 As Integer
		
		On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		tfile = NetworkDrive & "CONFIG\ORG.CFG"
		LoadfiletoList(tfile, lstfile2)
		
		tstr = ""
		For rc1 = 0 To lstfile2.Items.Count - 1
			lineid = lstfile2.Items.Item(rc1).ToString
			' Lines are stored encoded, so each one is decoded with GetPassLine before the search.
			' The replacement line is encoded with MakePassLine.
			tstr = GetPassLine(lineid)
			If InStr(tstr, "AdmAct=") > 0 Then
				lstfile2.Items.Item(rc1) = MakePassLine("AdmAct=" & txtDomain.Text)
				Exit For
			End If
		Next rc1
		' After Exit For, rc1 holds the matching index. If nothing matched, the loop leaves rc1
		' equal to Count, so with three lines and no match rc1 = 3 and a new line is appended.
		If rc1 >= lstfile2.Items.Count Then
			lstfile2.Items.Add(MakePassLine("AdmAct=" & txtDomain.Text))
		End If
		For rc1 = 0 To lstfile2.Items.Count - 1
			lineid = lstfile2.Items.Item(rc1).ToString
			tstr = GetPassLine(lineid)
			If InStr(tstr, "AdmPass=") > 0 Then
				lstfile2.Items.Item(rc1) = MakePassLine("AdmPass=" & txtDomPass.Text)
				Exit For
			End If
		Next rc1
		If rc1 >= lstfile2.Items.Count Then
			lstfile2.Items.Add(MakePassLine("AdmPass=" & txtDomPass.Text))
		End If
		' The domain checkbox is ticked only when both account and password are filled in.
		If txtDomain.Text <> "" And txtDomPass.Text <> "" Then
			chkDomain.Checked = True
		Else
			chkDomain.Checked = False
		End If
		WriteFileList(tfile, lstfile2, False)
		AdminAccount = txtDomain.Text
		AdminPass = txtDomPass.Text
		cmdPathApply.Enabled = False
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	'This button is used to verify or to ask for verification from another client
	Private Sub cmdCompApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCompApply.Click
		
		Dim lineid, tline As String
		Dim i As Integer
		Dim tstr As String
		Dim disposition As String
		Dim argstr As String
		
		On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Index i in lstComps is assumed to match index i in frmNull.lstComp. The prefix test
		' below writes only when the displayed text begins the stored line.
		i = lstComps.SelectedIndex
		lineid = frmNull.lstComp.Items.Item(i).ToString
		
		If (lstComps.Items.Item(i).ToString = VB.Left(lineid, Len(lstComps.Items.Item(i).ToString))) Then
			
			'** Record lineid for proper workstation ONLY when selected
			
			If chkVerify.CheckState = 1 Then
				' A verified record gets "V" and an authorization built by GetFullAuth from the
				' line's first two arguments. An unverified record gets "U" and "XX".
				disposition = "V"
				'** Parse lineid to extract macid and user number
				tline = GetLineArg(lineid, 1)
				argstr = GetLineArg(lineid, 2)
				tstr = GetFullAuth(tline, argstr)
			Else
				disposition = "U"
				tstr = "XX"
			End If
			
			If txtLocation.Text = "" Then
				txtLocation.Text = GetLineArg(lineid, 4)
			End If
			
			' The record is rebuilt as five TB-separated fields: the first two arguments, the
			' disposition, the location and the authorization. It then replaces the stored line,
			' and the whole list is written to WRKSTN2.PSW.
			lineid = GetLineArg(lineid, 1) & TB & GetLineArg(lineid, 2) & TB & disposition & TB & txtLocation.Text & TB & tstr
			VB6.SetItemString(frmNull.lstComp, i, lineid)
			lineid = NetworkDrive & "CONFIG\WRKSTN2.PSW"
			WritePassFileList(lineid, frmNull.lstComp, False)
			cmdCompApply.Enabled = False
			cmdCompDelete.Enabled = False
			
			txtLocation.Text = ""
			lblMac.Text = ""
			lblAuth.Text = ""
			chkVerify.CheckState = System.Windows.Forms.CheckState.Unchecked
			' The entry fields are cleared and the list is reloaded so the display matches the
			' rewritten file.
			loadcomputers()
			
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub cmdCompDelete_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCompDelete.CheckStateChanged
		
		Dim i, j As Integer
		Dim response As MsgBoxResult
		Dim dblinepath, dblocalpath As String
		Dim lineid, tstr, tfile As String
		
		On Error Resume Next
		
		If cmdCompDelete.CheckState = 1 Then
			cmdCompDelete.CheckState = 0
			Exit Sub
		End If
		
		' With more than one entry, removing a verified workstation needs a Yes. With a single
		' entry, removal is refused whatever its state.
		If lstComps.Items.Count > 1 And chkVerify.CheckState = 1 Then
			response = MsgBox("WARNING:  Removing a verified workstation reduces the number of workstations from which any new workstation installation can be verified.  Continue with removal of this verified workstation?", MsgBoxStyle.YesNo)
			If response = MsgBoxResult.No Then Exit Sub
		ElseIf lstComps.Items.Count = 1 Then 
			MsgBox("ERROR:  A minimum of one verified workstation must remain in order to verify any new workstation installation.")
			Exit Sub
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		For i = 0 To frmNull.lstComp.Items.Count - 1
			' The selected display text must prefix the stored line. Only the first match is
			' removed, because the handler exits after handling it.
			If (lstComps.Items.Item(lstComps.SelectedIndex).ToString = VB.Left(frmNull.lstComp.Items.Item(i).ToString, Len(lstComps.Items.Item(lstComps.SelectedIndex)))) Then
				
				'** Record lineid for proper workstation ONLY when selected
				
				frmNull.lstComp.Items.RemoveAt(i)
				
				'** Write out changes to wrkstn2.psw
				tfile = NetworkDrive & "CONFIG\WRKSTN2.PSW"
				WritePassFileList(tfile, frmNull.lstComp, False)
				
				'sync all of the databases
				'** Find Symbolic links for Customer Databases, Reload dbfile.dat, populate lstDB
				
				frmNull.lstDBs.Items.Clear()
				If System.IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then
					LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", frmNull.lstDBs)

					For j = 0 To frmNull.lstDBs.Items.Count - 1
						dblinepath = frmNull.lstDBs.Items.Item(j).ToString
						dblocalpath = Trim(UCase(GetLineArg(dblinepath, 2)))
						If dblocalpath = "SAMPLE" Then
							dblocalpath = LocalDataPath & "SAMPLEDB\"
						End If
						If dblocalpath = Trim(UCase(NetworkDrive)) Then
						Else
							tfile = NetworkDrive & "CONFIG\WRKSTN2.PSW"
							' Each database copy of WRKSTN2.PSW is rewritten only when its
							' modified date differs from the network copy.
							tstr = GetFileDateModified(tfile)
							lineid = dblocalpath & "CONFIG\WRKSTN2.PSW"
							If tstr <> GetFileDateModified(lineid) Then
								WritePassFileList(lineid, frmNull.lstComp, False)
							End If
						End If
					Next
				End If
				Exit Sub
				
			End If
		Next 
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''' <summary>
	''' When cmdAddStat's Tag is "&lt;", this button cancels that mode: the tag goes back to "+",
	''' the tooltips are reset and the flashing stops. Otherwise the selected status is deleted.
	''' </summary>
	Private Sub cmdDelStat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelStat.Click
		Dim i As Integer
		
		On Error Resume Next
		
		If cmdAddStat.Tag.ToString = "<" Then
			cmdAddStat.Tag = "+"
			ToolTip1.SetToolTip(cmdAddStat, "Add")
			ToolTip1.SetToolTip(cmdDelStat, "Delete")
			stopflashbuttons()
			Command10.Enabled = False
			Command13.Enabled = False
			lblPNstat.Text = "Status"
		Else
			
			i = lstStat.SelectedIndex
			
			' If the deleted status was the default, the default field is cleared so it does not
			' name a status that no longer exists.
			If lstStat.Items.Item(i).ToString = txtDefStat.Text Then
				txtDefStat.Text = ""
			End If
			
			' lstStat and lstColor are parallel lists, so the same index is removed from both to
			' keep each status paired with its color.
			lstStat.Items.RemoveAt(i)
			lstColor.Items.RemoveAt(i)
			
			cmdStatApply.Enabled = True
			
			lstStat.Focus()
			
			Command10.Enabled = False
			Command13.Enabled = False
			
			
		End If
		
		cmdDelStat.Enabled = False
		txtStat.Text = ""
		txtStat.BackColor = System.Drawing.Color.White
		cmdAddSrccd.Enabled = True
		cmdAddComp.Enabled = True
		
		cmdStatColor.Visible = False
		
		
		lstStat.SelectedIndex = -1
		
		lstStat.Focus()
	End Sub
	''' <summary>
	''' Rebuilds ORG.CFG from the text boxes in a fixed order, keeping the domain lines encoded. It
	''' then updates the globals and the main form, and offers to create any missing reference
	''' folders.
	''' </summary>
	Private Sub cmdOrgApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOrgApply.Click
		Dim answer As MsgBoxResult
		
		On Error Resume Next
		
		' Turn hourglass on
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		lstfile2.Items.Clear()
		
		lstfile2.Items.Add("'Organization globals")
		
		'Duplicated from save source button
		lstfile2.Items.Add("Organization=" & txtOrg.Text)
		lstfile2.Items.Add("Administrator=" & txtAdmin.Text)
		lstfile2.Items.Add("Login Image=" & txtLoginImg.Text)
		lstfile2.Items.Add("PDM Image=" & txtPDMImg.Text)
		lstfile2.Items.Add("PDM Image2=" & txtPDMImg2.Text)
		lstfile2.Items.Add("Eng Guide=" & txtEngGuide.Text)
		lstfile2.Items.Add("Eng Guide2=" & txtEngGuide2.Text)
		lstfile2.Items.Add("Ref Title1=" & txtRef1.Text)
		lstfile2.Items.Add("Ref Title2=" & txtRef2.Text)
		lstfile2.Items.Add(MakePassLine("AdmAct=" & txtDomain.Text))
		lstfile2.Items.Add(MakePassLine("AdmPass=" & txtDomPass.Text))

		WriteFileList(NetworkDrive & "CONFIG\ORG.CFG", lstfile2, False)

		CmpnyNm = txtOrg.Text

		CompAdmin = txtAdmin.Text
		' An empty folder field skips the existence check and the prompt. A declined prompt still
		' stores the path in the global.
		If Not txtEngGuide.Text = "" And Not System.IO.Directory.Exists(txtEngGuide.Text) Then
			answer = MsgBox("Reference Folder #1, '" + txtEngGuide.Text + "' not found.  Create?", MsgBoxStyle.YesNo)
			If answer = MsgBoxResult.Yes Then
				My.Computer.FileSystem.CreateDirectory(txtEngGuide.Text)
			End If
		End If
		EngGuideline = txtEngGuide.Text
		If Not txtEngGuide2.Text = "" And Not System.IO.Directory.Exists(txtEngGuide2.Text) Then
			answer = MsgBox("Reference Folder #2, '" + txtEngGuide2.Text + "' not found.  Create?", MsgBoxStyle.YesNo)
			If answer = MsgBoxResult.Yes Then
				My.Computer.FileSystem.CreateDirectory(txtEngGuide2.Text)
			End If
		End If
		EngGuideline2 = txtEngGuide2.Text
		' The main window title is rebuilt so the new organization name shows at once.
		frmPDM.Text = Me.ProductName & " - " & CmpnyNm & " - " & VersionText & " (" & UserName & ")"

		Loginpic = txtLoginImg.Text
		PDMpic = txtPDMImg.Text
		PDMpic2 = txtPDMImg2.Text
		Ref1ButtonTitle = txtRef1.Text
		Ref2ButtonTitle = txtRef2.Text
		frmPDM.cmdOrg.Text = txtRef1.Text
		frmPDM.cmdOrg2.Text = txtRef2.Text
		If Not PDMpic = "" Then
			' Backslashes are replaced with the platform's separator before the image is loaded.
			' An empty path leaves the current image in place.
			frmPDM.cmdOrg.Image = System.Drawing.Image.FromFile(PDMpic.Replace("\", IO.Path.DirectorySeparatorChar))
		End If
		If Not PDMpic2 = "" Then
			frmPDM.cmdOrg2.Image = System.Drawing.Image.FromFile(PDMpic2.Replace("\", IO.Path.DirectorySeparatorChar))
		End If

		cmdOrgApply.Enabled = False

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	Private Sub cmdPN2Apply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPN2Apply.Click
		Dim i As Short
		' The txtCustom text boxes on TabPage5 are gathered into an array. The loop below reads
		' indexes 0 to 11, so twelve boxes are expected.
		Dim custatt() As System.Windows.Forms.TextBox = ADVAPI32.ControlArrayUtils.getControlArray(Me.TabPage5, "txtCustom", "")

		On Error Resume Next

		frmNull.lstTemp3.Items.Clear()
		' Writes out new attributes for next screen visit
		For i = 0 To 11
			' Str puts a leading space before positive numbers and Trim removes it, so i = 0
			' yields "CustPNAttrib1=" followed by the box text.
			frmNull.lstTemp3.Items.Add("CustPNAttrib" & Trim(Str(i + 1)) & "=" & custatt(i).Text)
		Next i
		' The whole file is rewritten from the list, so the next visit to the screen loads exactly
		' these twelve lines.
		WriteFileList(NetworkDrive & "CONFIG\CUSTPNATT.CFG", frmNull.lstTemp3, False)
		cmdPN2Apply.Enabled = False
	End Sub
End Class
