' Backs several tabs of the configuration form. It rebuilds the database list grid from
' CONFIG\dblist.dat and, on each tab change, reloads that tab's data after a permission check. It
' maps F1 to a help topic, toggles the email fields for local delivery, and runs a two-click add
' for document types, categories, compliance entries and source codes. Each add button's Tag is
' "+" while idle and "<" while waiting for the value, and the next click validates and applies it.
' The code relies on shared state: NetworkDrive as the base path, cfgcurframe as the 1-based
' current tab, and lstFile as a scratch list that several loaders refill.
Option Strict Off
Option Explicit On
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each line of dblist.dat is read as two arguments, a name and a folder path. The
	''' SAMPLE/SAMPLE line is not shown as a row; it only ticks chkSample. Lines with an empty name
	''' or path are skipped. The method ends with no row selected and the rename and remove buttons
	''' disabled until the user picks a row.
	''' </summary>
	Public Sub UpdateDBGrid()
		Dim g As Integer
		Dim tmpStr As String
		Dim tmpAry(3) As Object

		' A failing step is skipped and the following lines still run.
		On Error Resume Next

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		gridDB.Rows.Clear()

		' If the list file is missing but a CONFIG folder exists, the file is seeded. It gets the
		' current company and drive, unless the drive path contains \SAMPLEDB, followed by the
		' SAMPLE entry.
		If System.IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") = False Then
			If System.IO.Directory.Exists(NetworkDrive & "CONFIG\") Then
				If InStr(NetworkDrive, "\SAMPLEDB") = 0 Then
					WriteFileLine(NetworkDrive & "CONFIG\dblist.dat", CmpnyNm & TB & NetworkDrive, False)
				End If
				WriteFileLine(NetworkDrive & "CONFIG\dblist.dat", "SAMPLE" & TB & "SAMPLE", True)
			Else
				' The grid was already cleared above, so after this message it stays empty.
				MsgBox("This folder does not appear to contain a " & Me.ProductName & " database.")
				Exit Sub
			End If
		End If

		' lstFile is shared scratch storage; the status tab refills it from STAT2.CFG.
		LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", lstFile)
		chkSample.Checked = False
		For g = 0 To lstFile.Items.Count - 1 Step 1
			tmpStr = lstFile.Items(g).ToString
			tmpAry(0) = Trim$(getlinearg(tmpStr, 1))
			tmpAry(1) = Trim$(getlinearg(tmpStr, 2))
			If CStr(tmpAry(0)) = "SAMPLE" And CStr(tmpAry(1)) = "SAMPLE" Then
				chkSample.Checked = True
			Else
				If CStr(tmpAry(0)) <> "" And CStr(tmpAry(1)) <> "" Then
					' The path is joined directly to "CONFIG\", so stored paths must end with a
					' backslash, as NetworkDrive does everywhere in this code.
					If Not System.IO.Directory.Exists(CStr(tmpAry(1)) & "CONFIG\") Then
						tmpAry(1) = "??? - " & CStr(tmpAry(1))
					End If
					gridDB.Rows.Add(tmpAry)
					' The test runs after any "??? - " prefix is added, so a row whose folder is
					' missing never matches. The test ignores case: for a stored path "X:\DATA\"
					' and NetworkDrive "x:\data\", the row is bolded.
					If UCase(tmpAry(1)) = Trim(UCase(NetworkDrive)) Then
						gridDB.Rows.Item(gridDB.Rows.Count - 1).Cells(0).Style.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
						gridDB.Rows.Item(gridDB.Rows.Count - 1).Cells(1).Style.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
					Else
						gridDB.Rows.Item(gridDB.Rows.Count - 1).Cells(0).Style.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
						gridDB.Rows.Item(gridDB.Rows.Count - 1).Cells(1).Style.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
					End If
				End If
			End If
		Next g
		' Clears the grid's own initial selection so nothing looks picked while both row buttons
		' are disabled.
		If gridDB.SelectedRows.Count > 0 Then
			gridDB.SelectedRows(0).Selected = False
		End If
		cmdChgName.Enabled = False
		cmdRemoveDB.Enabled = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub TabStrip1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TabStrip1.KeyUp
		On Error Resume Next
		' The branches are exact matches, so their order (6 tested before 4) has no effect.
		If e.KeyCode = System.Windows.Forms.Keys.F1 Then
			' Help topics follow the 1-based tab position. Tabs 11 and 15 set nothing, so HelpID
			' keeps its previous value.
			If TabStrip1.SelectedIndex + 1 = 1 Then
				HelpID = "ConfigDataFolder"
			ElseIf TabStrip1.SelectedIndex + 1 = 2 Then
				HelpID = "ConfigDocs"
			ElseIf TabStrip1.SelectedIndex + 1 = 3 Then
				HelpID = "ConfigParts"
			ElseIf TabStrip1.SelectedIndex + 1 = 6 Then
				HelpID = "ConfigOrg"
			ElseIf TabStrip1.SelectedIndex + 1 = 4 Then
				HelpID = "ConfigPNstat"
			ElseIf TabStrip1.SelectedIndex + 1 = 5 Then
				HelpID = "PAttributes2"
			ElseIf TabStrip1.SelectedIndex + 1 = 7 Then
				HelpID = "ConfigWorkstations"
			ElseIf TabStrip1.SelectedIndex + 1 = 8 Then
				HelpID = "ConfigUsers"
			ElseIf TabStrip1.SelectedIndex + 1 = 9 Then
				HelpID = "ControlVersions"
			ElseIf TabStrip1.SelectedIndex + 1 = 10 Then
				HelpID = "ConfigECOs"
			ElseIf TabStrip1.SelectedIndex + 1 = 12 Then
				HelpID = "ConfigProdCats"
			ElseIf TabStrip1.SelectedIndex + 1 = 13 Then
				HelpID = "AccessLogs"
			ElseIf TabStrip1.SelectedIndex + 1 = 14 Then
				HelpID = "SetupEmail"
			End If
			LaunchAdminHelp()
		End If
	End Sub

	''' <summary>
	''' cmdfgcurframe holds the 1-based tab number. Clicking the tab that is already current returns
	''' early, so its loader does not rerun and throw away unsaved edits.
	''' </summary>
	Private Sub TabStrip1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabStrip1.MouseClick
		On Error Resume Next
		Dim g As Integer
		If cfgcurframe = TabStrip1.SelectedIndex + 1 Then Exit Sub
		cfgcurframe = TabStrip1.SelectedIndex + 1
		' Users without ADMINISTER may only open TabPage8, TabPage11 or TabPage12; any other tab
		' sends them back to TabPage8. cfgcurframe has already been set to the refused tab, and
		' the TabPage8 loader does not run on this path.
		If Not IsUserAllowed(ADMINISTER) Then
			If TabStrip1.SelectedTab.Name <> TabPage8.Name And TabStrip1.SelectedTab.Name <> TabPage11.Name And TabStrip1.SelectedTab.Name <> TabPage12.Name Then
				TabStrip1.SelectedTab = TabPage8
				Exit Sub
			End If
		End If
		If cfgcurframe = 1 Then
			txtNetDrv.Text = NetworkDrive
			cmdPathApply.Enabled = False
			cmdFindDB.Select()
		ElseIf cfgcurframe = 2 Then
			loaddocfile()
			cmbDocType_SelectedIndexChanged(cmbDocType, New System.EventArgs())
			clearall()
			disableall()
			cmdBut.BackColor = ColorTranslator.FromOle(&HC0C0FF)
			EditMode = False
			refreshdocs()
		ElseIf cfgcurframe = 3 Then
			loadpnfile()
			' Calls the handler with chkPN.Item(2) so the controls that depend on that check box
			' are enabled or disabled to match the loaded settings.
			chkPN_CheckStateChanged(chkPN.Item(2), New System.EventArgs())
			cmdPNApply.Enabled = False
		ElseIf cfgcurframe = 4 Then
			lblPNstat.Text = "Status"
			_Label_9.Visible = False
			_Label_10.Visible = False
			txtSrcCode.Visible = False
			txtComp.Visible = False
			cmdAddStat.Enabled = True
			cmdAddComp.Enabled = True
			cmdAddSrccd.Enabled = True
			txtStat.Text = ""
			txtStat.BackColor = System.Drawing.Color.White
			' Each STAT2.CFG line holds a status in argument 1 and a colour in argument 2. They go
			' into the parallel lists lstStat and lstColor, so index g means the same entry in
			' both.
			LoadfiletoList(NetworkDrive & "CONFIG\STAT2.CFG", lstFile)
			lstStat.Items.Clear()
			lstColor.Items.Clear()
			For g = 0 To lstFile.Items.Count - 1 Step 1
				lstStat.Items.Add(getlinearg(lstFile.Items(g).ToString, 1))
				lstColor.Items.Add(getlinearg(lstFile.Items(g).ToString, 2))
			Next g
			chkAct.Checked = False
			chkInact.Checked = False
			chkObs.Checked = False
			chkLock.Checked = False
			' Each of the four fixed statuses gets its box ticked only if it appears in the list;
			' all four were cleared first.
			For g = 0 To lstStat.Items.Count - 1
				If lstStat.Items(g).ToString = "ACTIVE" Then
					chkAct.Checked = True
				ElseIf lstStat.Items(g).ToString = "INACTIVE" Then
					chkInact.Checked = True
				ElseIf lstStat.Items(g).ToString = "OBSOLETE" Then
					chkObs.Checked = True
				ElseIf lstStat.Items(g).ToString = "LOCKED" Then
					chkLock.Checked = True
				End If
			Next g
			LoadfiletoList(NetworkDrive & "CONFIG\SRCCD.CFG", lstSrcCode)
			LoadfiletoList(NetworkDrive & "CONFIG\COMPL.CFG", lstComp)
			loadassfile()
			ResetAttribsTab()
		ElseIf cfgcurframe = 5 Then
			LoadPNAttribs2()
			cmdPN2Apply.Enabled = False
		ElseIf cfgcurframe = 6 Then
			loadorgfile()
			' An image loads only when its path is set and the file exists. Backslashes are then
			' swapped for the platform separator.
			If Loginpic <> "" And System.IO.File.Exists(Loginpic) = True Then
				Picture1.Image = System.Drawing.Image.FromFile(Loginpic.Replace("\", IO.Path.DirectorySeparatorChar))
			End If
			If PDMpic <> "" And System.IO.File.Exists(PDMpic) = True Then
				Picture2.Image = System.Drawing.Image.FromFile(PDMpic.Replace("\", IO.Path.DirectorySeparatorChar))
			End If
			If PDMpic2 <> "" And System.IO.File.Exists(PDMpic2) = True Then
				Picture3.Image = System.Drawing.Image.FromFile(PDMpic2.Replace("\", IO.Path.DirectorySeparatorChar))
			End If
		ElseIf cfgcurframe = 7 Then
			loadcomputers()
		ElseIf cfgcurframe = 8 Then
			loadecofile()
			loadusers()
		ElseIf cfgcurframe = 9 Then
			txtAuth.Text = ""
			loadversions()
		ElseIf cfgcurframe = 10 Then
			loadecofile()
			cmdECOApply.Enabled = False
		ElseIf cfgcurframe = 11 Then
			loadeco1file()
			ChkShowActiveECO.Enabled = True
			ChkShowInactiveECO.Enabled = True
			ChkShowObsoleteECO.Enabled = True
			' An ECO display filter is offered only for a status that exists. Missing statuses are
			' unchecked and disabled after all three boxes were re-enabled above.
			If IsInStatlist("ACTIVE") = False Then
				ChkShowActiveECO.Checked = False
				ChkShowActiveECO.Enabled = False
			End If
			If IsInStatlist("INACTIVE") = False Then
				ChkShowInactiveECO.Checked = False
				ChkShowInactiveECO.Enabled = False
			End If
			If IsInStatlist("OBSOLETE") = False Then
				ChkShowObsoleteECO.Checked = False
				ChkShowObsoleteECO.Enabled = False
			End If
			cmdECOApply1.Enabled = False
		ElseIf cfgcurframe = 12 Then
			LoadfiletoList(NetworkDrive & "CONFIG\CAT.CFG", lstCategory)
			cmdCatCancel.Enabled = False
			txtAllPNact.Text = ""
			cmdAddCat.Focus()
		ElseIf cfgcurframe = 13 Then
			LoadLogs()
		ElseIf cfgcurframe = 14 Then
			loadEmail()
		ElseIf cfgcurframe = 15 Then
			loadBOMcfg()
		End If
		' Lets the newly shown tab repaint after its data has loaded.
		System.Windows.Forms.Application.DoEvents()
	End Sub

	''' <summary>
	''' Local delivery forces the server to "localhost", blanks the credentials and locks the
	''' server, port and SSL fields. Unchecking clears the server as well, so it must be typed
	''' again. Either way Apply is enabled.
	''' </summary>
	Private Sub chkLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLocal.Click
		On Error Resume Next
		cmdEmailApply.Enabled = True
		If chkLocal.Checked Then
			txtServer.Text = "localhost"
			txtUser.Text = ""
			txtPass.Text = ""
			txtServer.Enabled = False
			txtUser.ReadOnly = True
			txtPass.Enabled = False
			_Label2_0.Enabled = False
			_Label2_1.Enabled = False
			_Label2_2.Enabled = False
			txtPort.Enabled = False
			Label24.Enabled = False
			chkSSL.Enabled = False
		Else
			txtServer.Text = ""
			txtUser.Text = ""
			txtPass.Text = ""
			txtServer.Enabled = True
			txtUser.ReadOnly = False
			txtPass.Enabled = True
			_Label2_0.Enabled = True
			_Label2_1.Enabled = True
			_Label2_2.Enabled = True
			txtPort.Enabled = True
			Label24.Enabled = True
			chkSSL.Enabled = True
		End If
	End Sub

	''' <summary>
	''' On the first click (Tag "+") the editors open in add mode. On the second click (Tag "&lt;")
	''' the input is checked in this order: a name is given, the name is not a duplicate,
	''' foldernameok accepts the primary folder, the user confirms if the primary folder is already
	''' in use, the same checks run for the secondary folder, then checkminfields. Any rejection
	''' exits with Tag still "&lt;", so the user can correct the input and click again.
	''' </summary>
	Private Sub CmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd.Click
		Dim x As Short
		Dim response As MsgBoxResult
		Dim tmpPath As String

		On Error Resume Next
		If CmdAdd.Tag.ToString = "+" Then
			enableall()
			clearall()
			CmdAdd.Tag = "<"
			ToolTip1.SetToolTip(CmdAdd, "Apply Add")
			Command4.Enabled = False
			Command6.Enabled = True
			ToolTip1.SetToolTip(Command6, "Cancel Add")
			editable = False
			EditMode = True
			flashbutton(CmdAdd)
			txtDefBut.Focus()
		Else
			If txtDefBut.Text = "" Then
				MsgBox("Must Enter a Document Type name")
				txtDefBut.Focus()
				Exit Sub
			End If
			' The comparison ignores case and covers doc(x, 0, 1) for x from 0 to 20, which is 21
			' slots.
			For x = 0 To 20 Step 1
				If UCase(txtDefBut.Text) = UCase(doc(x, 0, 1)) Then
					MsgBox("Document type '" & txtDefBut.Text & "' already exists.  Choose another document type name.")
					txtDefBut.Text = ""
					txtDefBut.Focus()
					Exit Sub
				End If
			Next x
			If Not foldernameok(txtAPath.Text) Then
				MsgBox("Primary Application Folder name '" & txtAPath.Text & "' not allowed because it is already used by " & Me.ProductName & ".  Choose another folder name.")
				txtAPath.Text = ""
				txtAPath.Focus()
				Exit Sub
			End If

			' ddir starts a listing under NetworkDrive and ndir returns each next name until it
			' returns an empty string. Answering Yes lets the scan go on, so each match asks
			' again.
			tmpPath = ddir(NetworkDrive)
			Do While tmpPath <> ""
				If UCase(txtAPath.Text) = UCase(tmpPath) Then
					response = MsgBox("WARNING - Primary Application Folder name '" & txtAPath.Text & "' already in use.  Proceed? (NO to choose another folder name).", MsgBoxStyle.YesNo)
					If response = MsgBoxResult.No Then
						txtAPath.Text = ""
						txtAPath.Focus()
						Exit Sub
					End If
				End If
				tmpPath = ndir()
			Loop
			' A secondary folder name of one character or fewer skips every secondary check.
			If Len(txtBPath.Text) > 1 Then
				If Not foldernameok(txtBPath.Text) Then
					MsgBox("Secondary Application Folder name '" & txtBPath.Text & "' not allowed because it is already used by " & Me.ProductName & ".  Choose another folder name.")
					txtBPath.Text = ""
					txtBPath.Focus()
					Exit Sub
				End If

				If UCase(txtBPath.Text) = UCase(txtAPath.Text) Then
					response = MsgBox("WARNING - Secondary Application Folder name is the same as the Primary Application Folder name.  Proceed? (NO to choose another folder name).", MsgBoxStyle.YesNo)
					If response = MsgBoxResult.No Then
						txtBPath.Text = ""
						txtBPath.Focus()
						Exit Sub
					End If

				End If

				tmpPath = ddir(NetworkDrive)
				Do While tmpPath <> ""

					If UCase(txtBPath.Text) = UCase(tmpPath) Then
						response = MsgBox("WARNING - Secondary Application Folder name '" & txtBPath.Text & "' already in use.  Proceed? (NO to choose another folder name).", MsgBoxStyle.YesNo)
						If response = MsgBoxResult.No Then
							txtBPath.Text = ""
							txtBPath.Focus()
							Exit Sub
						End If
					End If

					tmpPath = ndir()
				Loop
			End If
			'Check to make sure all text fields are populated before applying
			If checkminfields = False Then Exit Sub

			' The Tag returns to "+" only after every check has passed. The array is filled, then
			' sorted, then saved, so the file holds the sorted order.
			CmdAdd.Tag = "+"
			stopflashbuttons()
			ToolTip1.SetToolTip(CmdAdd, "Add Document Type")
			ToolTip1.SetToolTip(Command6, "Delete Document Type")
			filldocarray(numbuttons)
			resortdocs()
			savedocfile()
			clearall()
			' As after a change, the types are read back so that the template name (DEF and extension) is set.
			loaddocfile()
			disableall()
			EditMode = False
			refreshdocs()
		End If

	End Sub

	''' <summary>
	''' Same two-click pattern as CmdAdd. Empty text on the second click just leaves add mode. A new
	''' category only goes into lstCategory; cmdCatApply is enabled so the change can be saved.
	''' </summary>
	Private Sub cmdAddCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddCat.Click
		Dim x As Integer
		On Error Resume Next
		If cmdAddCat.Tag.ToString = "+" Then
			txtCat.Text = ""
			Label1.Text = "Add Category"
			ToolTip1.SetToolTip(cmdAddCat, "Apply Add")
			ToolTip1.SetToolTip(cmdDelCat, "Cancel Add")
			cmdUpdate.Enabled = False
			cmdAddCat.Tag = "<"
			Command11.Enabled = False
			Command12.Enabled = False
			txtCat.Enabled = True
			cmdDelCat.Enabled = True
			flashbutton(cmdAddCat)
			txtCat.Focus()
		Else
			If Len(txtCat.Text) > 0 Then
				' With no match the loop leaves x equal to Count, so x < Count means a duplicate
				' was found. Both sides are trimmed and compared ignoring case: with "Resistor" at
				' index 0, entering " resistor " stops at x = 0.
				For x = 0 To lstCategory.Items.Count - 1 Step 1
					If UCase(Trim(lstCategory.Items(x).ToString)) = UCase(Trim(txtCat.Text)) Then
						Exit For
					End If
				Next x
				If x < lstCategory.Items.Count Then
					MsgBox("Category already exists in list.")
					' On a duplicate the button stays in add mode with txtCat still holding the
					' text.
					Exit Sub
				Else

					lstCategory.Items.Add(txtCat.Text)
					lstCategory.SelectedIndex = lstCategory.Items.Count - 1
					cmdCatApply.Enabled = True
					cmdCatCancel.Enabled = True
					lstCategory.Focus()
				End If
			End If
			txtCat.Text = ""
			txtCat.Enabled = False
			cmdDelCat.Enabled = False
			cmdAddCat.Enabled = True
			cmdAddCat.Tag = "+"
			stopflashbuttons()
			Label1.Text = "Category"
		End If

	End Sub


	''' <summary>
	''' The sibling Tags are reset and flashing stops first, so only one of the three status-tab add
	''' modes can be active.
	''' </summary>
	Private Sub cmdAddComp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddComp.Click
		Dim x As Integer
		On Error Resume Next
		cmdAddSrccd.Tag = "+"
		cmdAddStat.Tag = "+"

		stopflashbuttons()
		If cmdAddComp.Tag.ToString = "+" Then
			cmdAddComp.Tag = "<"
			cmdDelComp.Enabled = True
			cmdAddSrccd.Enabled = False
			cmdAddStat.Enabled = False
			cmdDelSrccd.Enabled = False
			cmdDelStat.Enabled = False
			ClearUpDowns()
			ToolTip1.SetToolTip(cmdAddComp, "Apply Add")
			ToolTip1.SetToolTip(cmdDelComp, "Cancel Add")
			_Label_10.Visible = True
			txtComp.Visible = True
			txtComp.Enabled = True
			flashbutton(cmdAddComp)
			txtComp.Focus()
		Else

			If Len(txtComp.Text) > 0 Then
				' Unlike categories, this duplicate check matches case and does not trim.
				For x = 0 To lstComp.Items.Count - 1 Step 1
					If lstComp.Items(x).ToString = txtComp.Text Then
						MsgBox("Compliance already in list.")
						txtComp.Text = ""
						txtComp.Focus()
						Exit Sub
					End If
				Next x
				' The list is capped at 20: with 20 entries, Count > 19 rejects the 21st and the
				' button stays in add mode.
				If lstComp.Items.Count > 19 Then
					MsgBox("Compliance count limited to 20.")
					Exit Sub
				Else
					lstComp.Items.Add(txtComp.Text)
					cmdStatApply.Enabled = True
				End If
			End If

			txtComp.Text = ""
			txtComp.Enabled = False
			cmdAddComp.Tag = "+"
			ToolTip1.SetToolTip(cmdAddComp, "Add")
			ToolTip1.SetToolTip(cmdDelComp, "Delete")
			stopflashbuttons()
			cmdDelComp.Enabled = False
			Command15.Enabled = False
			Command18.Enabled = False
			_Label_10.Visible = False
			txtComp.Visible = False
			cmdAddStat.Enabled = True
			cmdAddSrccd.Enabled = True
			lstComp.SelectedIndex = -1
			lstComp.Focus()
		End If

	End Sub

	''' <summary>
	''' Mirrors cmdAddComp for lstSrcCode, txtSrcCode and _Label_9, with the same exact-match
	''' duplicate check and 20-entry cap. Both lists enable the shared cmdStatApply for saving.
	''' </summary>
	Private Sub cmdAddSrccd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSrccd.Click
		Dim x As Integer
		On Error Resume Next
		cmdAddStat.Tag = "+"
		cmdAddComp.Tag = "+"
		stopflashbuttons()
		If cmdAddSrccd.Tag.ToString = "+" Then
			cmdAddSrccd.Tag = "<"
			cmdDelSrccd.Enabled = True
			cmdAddStat.Enabled = False
			cmdAddComp.Enabled = False
			cmdDelComp.Enabled = False
			cmdDelStat.Enabled = False
			ClearUpDowns()
			ToolTip1.SetToolTip(cmdAddSrccd, "Apply Add")
			ToolTip1.SetToolTip(cmdDelSrccd, "Cancel Add")
			_Label_9.Visible = True
			txtSrcCode.Visible = True
			txtSrcCode.Enabled = True
			flashbutton(cmdAddSrccd)
			txtSrcCode.Focus()
		Else
			If Len(txtSrcCode.Text) > 0 Then
				For x = 0 To lstSrcCode.Items.Count - 1 Step 1
					If lstSrcCode.Items(x).ToString = txtSrcCode.Text Then
						MsgBox("Source Code already in list.")
						txtSrcCode.Text = ""
						txtSrcCode.Focus()
						Exit Sub
					End If
				Next x
				If lstSrcCode.Items.Count > 19 Then
					MsgBox("Source Code count limited to 20.")
					Exit Sub
				Else
					lstSrcCode.Items.Add(txtSrcCode.Text)
					cmdStatApply.Enabled = True
				End If
			End If

			' Reached on success or with empty text: leaves add mode, hides the entry box and
			' re-enables the other two add buttons.
			txtSrcCode.Text = ""
			txtSrcCode.Enabled = False
			cmdAddSrccd.Tag = "+"
			ToolTip1.SetToolTip(cmdAddSrccd, "Add")
			ToolTip1.SetToolTip(cmdDelSrccd, "Delete")
			stopflashbuttons()
			cmdDelSrccd.Enabled = False
			Command9.Enabled = False
			Command14.Enabled = False
			_Label_9.Visible = False
			txtSrcCode.Visible = False
			cmdAddStat.Enabled = True
			cmdAddComp.Enabled = True
			lstSrcCode.SelectedIndex = -1
			lstSrcCode.Focus()
		End If

	End Sub

End Class
