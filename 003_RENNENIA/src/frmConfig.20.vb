' Handles events on the configuration form. Most handlers only enable the Apply button of the
' settings group that changed (BOM, status, ECO, email, path or part number); saving happens
' later, when that button is clicked. The status checkboxes and the color button keep lstStat and
' lstColor in step, so each status name sits at the same index as its stored color. cmdPNlog scans
' the shared log files for one part number and fills frmMyECOs' grid with the matches.
' UpdateStatusList writes ASS.CFG and the matching globals, and cmdNewDB registers a new database
' folder, first asking for an admin password if that folder already has a password file.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' A change here only enables cmdBOMApply. Nothing is written until that button is clicked.
	''' </summary>
	Private Sub chkAlwaysSortBOM_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlwaysSortBOM.CheckedChanged
		
		' Any runtime error jumps to the empty hell label, so the handler ends without a message.
		' Most handlers in this form use the same pattern.
		On Error GoTo hell
		
		cmdBOMApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub

	''' <summary>
	''' This arms the status Apply button because UpdateStatusList writes EXPORTSEPREV from this
	''' option's state.
	''' </summary>
	Private Sub optExpSepRev_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optExpSepRev.CheckedChanged
		On Error GoTo hell

		cmdStatApply.Enabled = True

		Exit Sub
hell:
	End Sub

    Private Sub UsersManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsersManualToolStripMenuItem.Click
        On Error GoTo hell
        HelpID = "" 'set help topic ID
        LaunchUserHelp()
        Exit Sub
hell:
    End Sub

	Private Sub chkUseExcel_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseExcel.CheckedChanged
		
		On Error GoTo hell
		
		cmdBOMApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	''' <summary>
	''' Only a mouse release on the combo enables cmdBOMApply. The SelectedIndexChanged handler
	''' below has no code.
	''' </summary>
	Private Sub cmbQtyFmt_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmbQtyFmt.MouseUp
		
		On Error GoTo hell
		
		cmdBOMApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub cmbQtyFmt_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbQtyFmt.SelectedIndexChanged
		
		
	End Sub
	
	''' <summary>
	''' Chooses a color for the status named in txtStat. It stores the color only when that status
	''' already exists in lstStat.
	''' </summary>
	Private Sub cmdStatColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStatColor.Click
		
		On Error GoTo hell
		Dim i As Integer
		
		' The ShowDialog result is not checked, so the dialog's current Color is copied whether
		' the user clicks OK or Cancel.
		ColorDialog1.ShowDialog()
		txtStat.BackColor = ColorDialog1.Color
		
		' When cmdAddStat's Tag is ">", the color is only previewed in txtStat and nothing is
		' stored here.
		If cmdAddStat.Tag.ToString = ">" Then Exit Sub
		
		For i = 0 To lstStat.Items.Count - 1
			If lstStat.Items.Item(i).ToString = txtStat.Text Then
				' The color is kept as the Str of its OLE value at the same index as the status,
				' because lstColor runs parallel to lstStat. Pure red has OLE value 255 and is
				' stored as " 255", with the leading space that Str adds.
				Support.SetItemString(Me.lstColor, i, Str(System.Drawing.ColorTranslator.ToOle(txtStat.BackColor)))
				cmdStatApply.Enabled = True
				Exit For
			End If
		Next i
		
		Exit Sub
hell: 
		
	End Sub
	
	''' <summary>
	''' Lists every logged action on one part number. It keeps each log line whose ID field starts
	''' with the typed text and shows the results newest first in frmMyECOs.
	''' </summary>
	Private Sub cmdPNlog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPNlog.Click
		
		Dim iX As Integer
		Dim jX As Integer
        Dim pX As String
		Dim oX As String
		Dim pNum As String
        Dim dt(6) As Object
		
		
		On Error GoTo hell
		
		' The cleaned text is written back into the box, so the search and the window title use
		' the same upper-cased value.
		txtAllPNact.Text = Trim(UCase(txtAllPNact.Text))
		
		pNum = txtAllPNact.Text
		
		If pNum = "" Then
			MsgBox("No Part Number specified to search for.")
			Exit Sub
		End If
		
		' DoEvents lets the wait cursor appear before the file scan starts.
		Cursor.Current = Cursors.WaitCursor
		System.Windows.Forms.Application.DoEvents()
		
		lstfile2.Items.Clear()
		
        ' Only top-level files matching log*.DAT in the shared CONFIG\logs folder are read.
        For Each tfile As String In My.Computer.FileSystem.GetFiles( _
                            NetworkDrive & "CONFIG\logs\", _
                            FileIO.SearchOption.SearchTopLevelOnly, "log*.DAT")
            LoadfiletoList(tfile, lstFile)
            Cursor.Current = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            For iX = 0 To lstFile.Items.Count - 1
                oX = lstFile.Items.Item(iX).ToString
                ' A Select Case with a single Case acts as a prefix test. With pNum "AB12", the ID
                ' "AB12-003" is kept because its first 4 characters equal pNum, but "XAB12" is
                ' not.
                Select Case pNum
                    Case Mid(GetLineArg(oX, SLog.ID), 1, Len(pNum))
                        lstfile2.Items.Add(oX)
                End Select
            Next iX
        Next
		
		'user, date/time, action, item, pnum
		
		
		frmMyECOs.Grid.Rows.Clear()
		frmMyECOs.Grid.MultiSelect = True
		frmMyECOs.Text = "Document activity log for: " & txtAllPNact.Text
		
		frmMyECOs.Grid.Columns(0).HeaderText = "User"
		frmMyECOs.Grid.Columns(1).HeaderText = "Date/Time"
		frmMyECOs.Grid.Columns(3).HeaderText = "Action"
		frmMyECOs.Grid.Columns(4).HeaderText = "Item"
		frmMyECOs.Grid.Columns(5).HeaderText = "Part Number"
		
		frmMyECOs.Grid.Columns(2).Visible = False 'file attachments don't apply to whole PN
		frmMyECOs.Grid.Columns(4).Visible = True 'row type
		frmMyECOs.Grid.Columns(5).Visible = True 'pnum
		
		'Now sort into grid
		
		For iX = lstfile2.Items.Count - 1 To 0 Step -1
			
			oX = lstfile2.Items.Item(iX).ToString
			
			' dt has seven slots. Slots 2 and 6 are never filled, so the hidden attachment column
			' and the last column stay empty.
			dt(0) = GetLineArg(oX, SLog.User)
			dt(3) = GetLineArg(oX, SLog.Act)
			dt(4) = GetLineArg(oX, SLog.RowType)
			dt(5) = GetLineArg(oX, SLog.ID)
			
			' Only the last "/" in the time field is treated as the split between date and time
			' and is replaced with a space before CDate. If the field has no "/", column 1 is left
			' empty.
			pX = GetLineArg(oX, SLog.Time)
			' dt is reused for every row, so the date slot must be cleared here. Without this, a
			' row with no "/" in its time field would show the previous row's date.
			dt(1) = Nothing
			For jX = Len(pX) To 1 Step -1
				If Mid(pX, jX, 1) = "/" Then
					' The text left of the last slash, a space and the text right of it are
					' joined, so "d/m/y/hh:mm" becomes "d/m/y hh:mm". If CDate cannot parse the
					' result, control jumps to hell and the whole listing is abandoned with a
					' message.
					dt(1) = CDate(Strings.Left(pX, jX - 1) & " " & Strings.Right(pX, Len(pX) - jX))
					Exit For
				End If
			Next jX
			
			' Each element of the array becomes one cell, in column order.
			frmMyECOs.Grid.Rows.Add(dt)
			
		Next iX
		
		
		frmMyECOs.Show()
		' Sorting descending after Show sets the displayed order no matter how the rows were
		' added.
		frmMyECOs.Grid.Sort(frmMyECOs.Dt, System.ComponentModel.ListSortDirection.Descending)
		frmMyECOs.WindowState = System.Windows.Forms.FormWindowState.Normal
		frmMyECOs.Focus()
		Cursor.Current = Cursors.Default
		
		
		
		Exit Sub
hell: 
		' The cursor is restored here as well, because the normal exit path that resets it is
		' skipped.
		Cursor.Current = Cursors.Default
		MsgBox("Unable to build the document activity log: " & Err.Description)
		
	End Sub
	
	Private Sub chkTreeStatColor_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTreeStatColor.CheckedChanged
		
		On Error GoTo hell
		
		
		cmdStatApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub ChkShowTrivialECO_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ChkShowTrivialECO.MouseClick
		
		On Error GoTo hell
		
		
		cmdECOApply1.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub ChkShowObsoleteECO_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ChkShowObsoleteECO.MouseClick
		
		On Error GoTo hell
		
		
		cmdECOApply1.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub ChkShowInactiveECO_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ChkShowInactiveECO.MouseClick
		
		On Error GoTo hell
		
		
		cmdECOApply1.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	''' <summary>
	''' At mouse-up, Checked already holds the new state. Checking adds ACTIVE if it is missing, and
	''' unchecking removes it from both parallel lists.
	''' </summary>
	Private Sub chkAct_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkAct.MouseUp
		
		On Error GoTo hell
		
		Dim iX As Integer
		
		cmdStatApply.Enabled = True
		
		If chkAct.Checked = True Then
			For iX = 0 To lstStat.Items.Count - 1
				If lstStat.Items.Item(iX).ToString = "ACTIVE" Then
					Exit For
				End If
			Next iX
			
			' If the loop finds no match it runs to completion and iX ends equal to Count. With 3
			' items and no ACTIVE entry, iX is 3, so the status is added.
			If iX = lstStat.Items.Count Then
				lstStat.Items.Add("ACTIVE")
				' The new status takes txtStat's current back color as its initial color.
				lstColor.Items.Add(Str(System.Drawing.ColorTranslator.ToOle(txtStat.BackColor)))
			End If
		Else
			For iX = 0 To lstStat.Items.Count - 1
				If lstStat.Items.Item(iX).ToString = "ACTIVE" Then
					' The same index is removed from both lists so every remaining status keeps
					' its own color.
					lstStat.Items.RemoveAt(iX)
					lstColor.Items.RemoveAt(iX)
					Exit For
				End If
			Next iX
		End If
		Exit Sub
		
hell: 
		
	End Sub
	
	''' <summary>
	''' Same add-or-remove logic as chkAct, but for the INACTIVE status.
	''' </summary>
	Private Sub chkInact_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkInact.MouseUp
		
		On Error GoTo hell
		
		Dim iX As Integer
		
		cmdStatApply.Enabled = True
		
		If chkInact.Checked = True Then
			For iX = 0 To lstStat.Items.Count - 1
				If lstStat.Items.Item(iX).ToString = "INACTIVE" Then
					Exit For
				End If
			Next iX
			
			If iX = lstStat.Items.Count Then
				lstStat.Items.Add("INACTIVE")
				lstColor.Items.Add(Str(System.Drawing.ColorTranslator.ToOle(txtStat.BackColor)))
			End If
		Else
			For iX = 0 To lstStat.Items.Count - 1
				If lstStat.Items.Item(iX).ToString = "INACTIVE" Then
					lstStat.Items.RemoveAt(iX)
					lstColor.Items.RemoveAt(iX)
					Exit For
				End If
			Next iX
		End If
		Exit Sub
		
hell: 
		
	End Sub
	
	''' <summary>
	''' Same add-or-remove logic as chkAct, but for the OBSOLETE status.
	''' </summary>
	Private Sub chkObs_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkObs.MouseUp
		
		On Error GoTo hell
		
		Dim iX As Integer
		
		cmdStatApply.Enabled = True
		
		If chkObs.Checked = True Then
			For iX = 0 To lstStat.Items.Count - 1
				If lstStat.Items.Item(iX).ToString = "OBSOLETE" Then
					Exit For
				End If
			Next iX
			
			If iX = lstStat.Items.Count Then
				lstStat.Items.Add("OBSOLETE")
				lstColor.Items.Add(Str(System.Drawing.ColorTranslator.ToOle(txtStat.BackColor)))
			End If
		Else
			For iX = 0 To lstStat.Items.Count - 1
				If lstStat.Items.Item(iX).ToString = "OBSOLETE" Then
					lstStat.Items.RemoveAt(iX)
					lstColor.Items.RemoveAt(iX)
					Exit For
				End If
			Next iX
		End If
		Exit Sub
		
hell: 
		
	End Sub
	
	''' <summary>
	''' Same add-or-remove logic as chkAct, but for the LOCKED status.
	''' </summary>
	Private Sub chkLock_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkLock.MouseUp
		
		On Error GoTo hell
		
		Dim iX As Integer
		
		cmdStatApply.Enabled = True
		
		If chkLock.Checked = True Then
			For iX = 0 To lstStat.Items.Count - 1
				If lstStat.Items.Item(iX).ToString = "LOCKED" Then
					Exit For
				End If
			Next iX
			
			If iX = lstStat.Items.Count Then
				lstStat.Items.Add("LOCKED")
				lstColor.Items.Add(Str(System.Drawing.ColorTranslator.ToOle(txtStat.BackColor)))
			End If
		Else
			For iX = 0 To lstStat.Items.Count - 1
				If lstStat.Items.Item(iX).ToString = "LOCKED" Then
					lstStat.Items.RemoveAt(iX)
					lstColor.Items.RemoveAt(iX)
					Exit For
				End If
			Next iX
		End If
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub ChkShowActiveECO_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ChkShowActiveECO.MouseClick
		
		On Error GoTo hell
		
		
		cmdECOApply1.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub cmdEmailTest_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmailTest.CheckedChanged
		
	End Sub
	
	Private Sub txtUser_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUser.TextChanged
		
	End Sub
	
	''' <summary>
	''' Any key released in the password box enables the email Apply button, even keys that leave
	''' the text unchanged.
	''' </summary>
	Private Sub txtPass_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPass.KeyUp
		
		On Error GoTo hell
		
		
		cmdEmailApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub chkEnRefCount_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnRefCount.Click
		
		On Error GoTo hell
		
		
		cmdBOMApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	''' <summary>
	''' Copies the first selected status and its color into the default-status box.
	''' </summary>
	Private Sub cmdSetDefStat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetDefStat.Click
		
		On Error GoTo hell
		
		' The box is cleared before the selection check. With nothing selected it is left blank
		' and white, and cmdStatApply is not enabled.
		txtDefStat.Text = ""
		txtDefStat.BackColor = Color.White
		If lstStat.SelectedIndex = -1 Then Exit Sub
		
		txtDefStat.Text = lstStat.SelectedItems(0).ToString
		txtDefStat.BackColor = GetStatColor(txtDefStat.Text)
		cmdStatApply.Enabled = True
		Exit Sub
		
hell: 
	End Sub
	
	Private Sub chkImpDateReq_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkImpDateReq.CheckedChanged
		
		On Error GoTo hell
		cmdECOApply.Enabled = True
		Exit Sub
		
hell: 
	End Sub
	
	''' <summary>
	''' Writes the assignment and status options to ASS.CFG and sets the matching globals, so the
	''' running program uses the new values without reloading the file.
	''' </summary>
	Sub UpdateStatusList()
		
		On Error GoTo hell
		
		If optNoAssEdit(0).Checked = True Then
			' Only this first write passes False as WriteFileLine's third argument, and every
			' later write passes True. Keep that pattern when adding or reordering settings.
			WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "NOASSNOEDIT", False)
			NoAssNoEdit = True
		Else
			WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "NOASSALLEDIT", False)
			NoAssNoEdit = False
		End If
		
		If chkAutoAssign.Checked = True Then
			WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "AUTOASSIGN=TRUE", True)
			AutoAssign = True
		Else
			WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "AUTOASSIGN=FALSE", True)
			AutoAssign = False
		End If
		
		If optExpSepRev.Checked = True Then
			WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "EXPORTSEPREV=TRUE", True)
			ExportSepRev = True
		Else
			WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "EXPORTSEPREV=FALSE", True)
			ExportSepRev = False
		End If
		
		If chkTreeStatColor.Checked = True Then
			WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "SHOWTREESTATCOLOR=TRUE", True)
			ShowTreeStatColors = True
		Else
			WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "SHOWTREESTATCOLOR=FALSE", True)
			ShowTreeStatColors = False
		End If
		
		' The trimmed text is written back, so the box, the file line and DefaultStatus all hold
		' the same value.
		txtDefStat.Text = Trim(txtDefStat.Text)
		WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "DEFAULTSTATUS=" & Trim(txtDefStat.Text), True)
		DefaultStatus = txtDefStat.Text
		Exit Sub
		
hell: 
		' Unlike most handlers here, a failure is reported, with the file path and the error text.
		MsgBox("Unable to save settings to '" & NetworkDrive & "CONFIG\ASS.CFG': " & Err.Description)
	End Sub
	
	Private Sub chkRevZero_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRevZero.CheckedChanged
		
		On Error GoTo hell
		
		cmdPNApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub txtPort_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPort.KeyUp
		
		On Error GoTo hell
		
		
		cmdEmailApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub chkSSL_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkSSL.MouseUp
		
		On Error GoTo hell
		
		cmdEmailApply.Enabled = True
		Exit Sub
		
hell: 
		
		
	End Sub
	
	''' <summary>
	''' Acts only while editable is True. It stores the checkbox state in doc(butindex, 0, 17) as a
	''' trimmed number, "1" for checked and "0" for unchecked, because Str(1) gives " 1".
	''' </summary>
	Private Sub chkVwRdOnly_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkVwRdOnly.MouseUp
		
		On Error GoTo hell
		
		If editable = True Then
			doc(butindex, 0, 17) = Trim(Str(chkVwRdOnly.CheckState))
			Command4.Enabled = True
			' Turning read-only view on or off also clears chkAllEdit.
			chkAllEdit.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub txtDomPass_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDomPass.KeyUp
		
		On Error GoTo hell
		
		cmdPathApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub txtDomain_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDomain.KeyUp
		
		On Error GoTo hell
		
		
		cmdPathApply.Enabled = True
		Exit Sub
		
hell: 
		
	End Sub
	
	Private Sub cmdVerify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVerify.Click
		
		On Error GoTo hell
		
		Dim odom As New RunAs_Impersonator
		
		' Logs on as the typed account through RunAs_Impersonator. Nothing is shown when
		' impersonation fails.
		If odom.ImpersonateStart(txtDomain.Text, txtDomPass.Text) = True Then
			If UCase(System.Security.Principal.WindowsIdentity.GetCurrent().Name) = UCase(txtDomain.Text) Then
				MsgBox("Admin account verified: " & System.Security.Principal.WindowsIdentity.GetCurrent().Name)
			End If
			odom.ImpersonateStop()
		End If
		
		Exit Sub
hell: 
		
		
	End Sub
	
	Private Sub Button3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowAccount.Click
		
		' Shows the account the process runs under at that moment, with no impersonation in
		' effect.
		MsgBox(System.Security.Principal.WindowsIdentity.GetCurrent().Name)
		
	End Sub
	
	Private Sub chkDomain_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDomain.CheckedChanged
		
		On Error GoTo hell
		
		
		cmdPathApply.Enabled = True
		SetDomAccess()
		
		Exit Sub
hell: 
		
	End Sub
	
	''' <summary>
	''' Enables or disables the domain login controls together.
	''' </summary>
	Public Sub SetDomAccess()
		
		On Error GoTo hell
		
		If chkDomain.Checked = True Then
			txtDomain.Enabled = True
			txtDomPass.Enabled = True
			Label25.Enabled = True
			Label26.Enabled = True
			cmdVerify.Enabled = True
			cmdShowAccount.Enabled = True
			' Turning the option on reloads the stored AdminAccount and AdminPass, which replaces
			' anything typed in these boxes. Turning it off blanks them.
			txtDomain.Text = AdminAccount
			txtDomPass.Text = AdminPass
			txtDomain.Focus()
		Else
			txtDomain.Enabled = False
			txtDomPass.Enabled = False
			Label25.Enabled = False
			Label26.Enabled = False
			cmdVerify.Enabled = False
			cmdShowAccount.Enabled = False
			txtDomain.Text = ""
			txtDomPass.Text = ""
		End If
		
		Exit Sub
hell: 
		
	End Sub
	
	''' <summary>
	''' Same pattern as chkVwRdOnly, but the exclusion state goes into slot 18 of the current doc
	''' entry.
	''' </summary>
	Private Sub chkDocExcl_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkDocExcl.MouseUp
		
		On Error GoTo hell
		
		
		If editable = True Then
			doc(butindex, 0, 18) = Trim(Str(chkDocExcl.CheckState))
			Command4.Enabled = True
		End If
		Exit Sub
		
hell: 
		
	End Sub
	
	''' <summary>
	''' Asks for a database name and a folder, checks admin rights against any existing password
	''' file, creates the folder structure if needed and adds the database to the lists.
	''' </summary>
	Private Sub cmdNewDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewDB.Click
		
		On Error GoTo hell
		
		Dim newPath As String
		Dim resp As MsgBoxResult
		Dim tempstring2 As String
		Dim tempstring3 As String
		Dim ix As Integer
		Dim NewDBName As String
		
        NewDBName = InputBox("Enter Database Name:", Me.ProductName & " Database")
		' An empty name, which is also what InputBox returns on Cancel, ends the action without
		' changes.
		If NewDBName = "" Then Exit Sub
		
		' The loop repeats only through GoTo NextTry. Every other path either leaves with Exit Do,
		' once the folder exists, or ends the action with Exit Sub.
		Do 
			MsgBox("Next, locate or create new database folder...")
			frmDirBrowse.ShowDialog()
			If DirBrowsePath = "" Then Exit Sub
			' frmDirBrowse returns the chosen folder through the shared DirBrowsePath, which is
			' upper-cased here.
			newPath = UCase(DirBrowsePath)
			If System.IO.Directory.Exists(newPath) = False Then
				resp = MsgBox("Database folder '" & newPath & "' cannot be found.  Create?", MsgBoxStyle.YesNo)
				If resp = MsgBoxResult.Yes Then
					My.Computer.FileSystem.CreateDirectory(newPath)
					' DoEvents runs before the folder's existence is checked again.
					System.Windows.Forms.Application.DoEvents()
					If System.IO.Directory.Exists(newPath) = False Then
						resp = MsgBox("Database folder creation unsuccessful.  Try again?", MsgBoxStyle.YesNo)
						If resp = MsgBoxResult.Yes Then
							resp = MsgBoxResult.No
							GoTo NextTry
						End If
						Exit Sub
					End If
					Exit Do
				Else
					resp = MsgBox("Try to create a new database folder again?", MsgBoxStyle.YesNo)
					If resp = MsgBoxResult.Yes Then
						resp = MsgBoxResult.No
						GoTo NextTry
					End If
					Exit Sub
				End If
			End If
			' A folder that already existed is accepted without asking.
			Exit Do
NextTry: 
		Loop 
		
		' An existing PCHECK2.PSW means the folder already holds a database. The user must then
		' give an admin password from that file before it can be added.
		If System.IO.File.Exists(newPath & "CONFIG\PCHECK2.PSW") Then
            frmInput.Label1.Text = "WARNING - An existing " & Me.ProductName & " password security file has been found in the chosen database folder.  Enter any administrative password for that password security file to continue."
			frmInput.TextBox1.Text = ""
			frmInput.ShowDialog()
			tempstring2 = Trim(frmInput.TextBox1.Text)
			' An empty or "CANCEL" entry cancels only this action.
			If tempstring2 = "" Or tempstring2 = "CANCEL" Then
				Exit Sub
			Else
                ' The password file is loaded into frmNull's hidden list so it can be searched
                ' line by line.
                LoadPassfile(newPath & "CONFIG\PCHECK2.PSW", frmNull.lstFile)
				
				For ix = 0 To frmNull.lstFile.Items.Count - 1
					tempstring3 = frmNull.lstFile.Items.Item(ix).ToString
					' Field 2 of each line must equal the entered text exactly. If no line
					' matches, ix ends equal to Count.
					If tempstring2 = PDM1.GetLineArg(tempstring3, 2) Then
						Exit For
					End If
				Next ix
				
				If ix = frmNull.lstFile.Items.Count Then
					MsgBox("Administrative password on '" & DirBrowsePath & "' not valid.  Cancelling creation of new database.")
					Exit Sub
				Else
					'Make sure user has administrative rights
					tempstring3 = frmNull.lstFile.Items.Item(ix).ToString
					' Field 3 is read as a number, and bit 16 marks administrative rights. For
					' example, 48 (32+16) passes and 40 (32+8) fails; text that Val cannot read
					' becomes 0 and fails.
					If (CInt(Val(PDM1.GetLineArg(tempstring3, 3))) And 16) <> 16 Then
						MsgBox("This password does not carry administrative rights.  Cancelling creation of new database.")
						Exit Sub
					End If
				End If
			End If
		End If
		
		' New folder structure is made only when CONFIG\ is missing, so the files of an existing
		' database are left untouched and the database is only added to the lists.
		If System.IO.Directory.Exists(newPath & "CONFIG\") = False Then
			PDM1.MakeNewDataPath(newPath)
		End If
		
		AddToDBLists(NewDBName, newPath)
		
		Exit Sub
hell: 
		' Any failure, including one from MakeNewDataPath or AddToDBLists, is reported with its
		' error text.
		MsgBox("Unable to create or add the database: " & Err.Description)
		
	End Sub
End Class
