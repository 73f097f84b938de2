Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

	Public Sub loadecofile()
		' Any runtime error in this routine, such as a missing ECOS.CFG or a bad value, is skipped
		' silently, and the next statement runs. A control that fails to update keeps the reset
		' state set just below.
		On Error Resume Next
		Dim curECO As Short
		Dim ApprovalReq As Short

		' The five approver boxes are blanked and all twenty grid checkboxes are unchecked and
		' re-enabled first. This way, rows disabled by an earlier call become usable again before
		' the file decides their state.
		txtECO1.Text = ""
		txtECO2.Text = ""
		txtECO3.Text = ""
		txtECO4.Text = ""
		txtECO5.Text = ""
		chkECO1.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO2.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO3.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO4.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO5.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO6.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO7.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO8.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO9.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO10.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO11.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO12.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO13.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO14.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO15.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO16.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO17.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO18.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO19.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO20.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO1.Enabled = True
		chkECO2.Enabled = True
		chkECO3.Enabled = True
		chkECO4.Enabled = True
		chkECO5.Enabled = True
		chkECO6.Enabled = True
		chkECO7.Enabled = True
		chkECO8.Enabled = True
		chkECO9.Enabled = True
		chkECO10.Enabled = True
		chkECO11.Enabled = True
		chkECO12.Enabled = True
		chkECO13.Enabled = True
		chkECO14.Enabled = True
		chkECO15.Enabled = True
		chkECO16.Enabled = True
		chkECO17.Enabled = True
		chkECO18.Enabled = True
		chkECO19.Enabled = True
		chkECO20.Enabled = True
		Dim DefaultsNeeded As Boolean = False
		' The config file is read into the form's own lstFile. Each LoadStrParam/LoadIntParam call
		' below looks up its value by the key text before "=".
		LoadfiletoList(NetworkDrive & "CONFIG\ECOS.CFG", lstFile)
		txtECO1.Text = LoadStrParam("ECO Approval 1=", lstFile)
		txtECO2.Text = LoadStrParam("ECO Approval 2=", lstFile)
		txtECO3.Text = LoadStrParam("ECO Approval 3=", lstFile)
		txtECO4.Text = LoadStrParam("ECO Approval 4=", lstFile)
		' Approver 5 is fixed rather than read, so its text is never empty and the fifth row is
		' always decoded from "Approval 5 req=".
		txtECO5.Text = "Engineering Mgr."
		' These four settings go into shared ECO variables as well as the checkboxes further down,
		' so other code can see what was loaded.
		ECOSecAuthReq = LoadIntParam("Second Auth req=", lstFile)
		ECOAutoGenRefs = LoadIntParam("Auto Gen Refs=", lstFile)
		ECOShowLatest = LoadIntParam("Show Latest=", lstFile)
		ECOReqImpDate = LoadIntParam("Require Imp Date=", lstFile)
		txtECOname.Text = LoadStrParam("ECO Name=", lstFile)
		txtECOrefname.Text = LoadStrParam("ECO Ref Name=", lstFile)
		' An empty or missing name falls back to "ECO" or "Reference".
		If txtECOname.Text = "" Then txtECOname.Text = "ECO"
		If txtECOrefname.Text = "" Then txtECOrefname.Text = "Reference"
		' Each approver row N holds one number that drives four checkboxes: chkECO(N) and
		' chkECO(N+5) come from the remainder mod 3, and chkECO(N+10) and chkECO(N+15) come from
		' the quotient by 3, with N+15 set as the complement of N+10.
		If txtECO1.Text <> "" Then
			ApprovalReq = LoadIntParam("Approval 1 req=", lstFile)
			curECO = ApprovalReq
			' Worked values: 4 gives 4 Mod 3 = 1, so chkECO1 is 1 and chkECO6 gets 1/2 = 0.5,
			' which converts to 0 under banker's rounding. Int(4/3) = 1 checks chkECO11 and leaves
			' chkECO16 at 0. The value 2 checks chkECO6 and chkECO16 instead.
			chkECO1.CheckState = curECO Mod 3 Mod 2
			chkECO6.CheckState = (curECO Mod 3) / 2
			chkECO11.CheckState = Int(curECO / 3)
			chkECO16.CheckState = 1 - chkECO11.CheckState
		Else
			' With no approver named, the row's four boxes are disabled and stay unchecked from
			' the reset above.
			chkECO1.Enabled = False
			chkECO6.Enabled = False
			chkECO11.Enabled = False
			chkECO16.Enabled = False
		End If
		If txtECO2.Text <> "" Then
			ApprovalReq = LoadIntParam("Approval 2 req=", lstFile)
			curECO = ApprovalReq
			chkECO2.CheckState = curECO Mod 3 Mod 2
			chkECO7.CheckState = (curECO Mod 3) / 2
			chkECO12.CheckState = Int(curECO / 3)
			chkECO17.CheckState = 1 - chkECO12.CheckState
		Else
			chkECO2.Enabled = False
			chkECO7.Enabled = False
			chkECO12.Enabled = False
			chkECO17.Enabled = False
		End If
		If txtECO3.Text <> "" Then
			ApprovalReq = LoadIntParam("Approval 3 req=", lstFile)
			curECO = ApprovalReq
			chkECO3.CheckState = curECO Mod 3 Mod 2
			chkECO8.CheckState = (curECO Mod 3) / 2
			chkECO13.CheckState = Int(curECO / 3)
			chkECO18.CheckState = 1 - chkECO13.CheckState
		Else
			chkECO3.Enabled = False
			chkECO8.Enabled = False
			chkECO13.Enabled = False
			chkECO18.Enabled = False
		End If
		If txtECO4.Text <> "" Then
			ApprovalReq = LoadIntParam("Approval 4 req=", lstFile)
			curECO = ApprovalReq
			chkECO4.CheckState = curECO Mod 3 Mod 2
			chkECO9.CheckState = (curECO Mod 3) / 2
			chkECO14.CheckState = Int(curECO / 3)
			chkECO19.CheckState = 1 - chkECO14.CheckState
		Else
			chkECO4.Enabled = False
			chkECO9.Enabled = False
			chkECO14.Enabled = False
			chkECO19.Enabled = False
		End If
		If txtECO5.Text <> "" Then
			ApprovalReq = LoadIntParam("Approval 5 req=", lstFile)
			curECO = ApprovalReq
			chkECO5.CheckState = curECO Mod 3 Mod 2
			chkECO10.CheckState = (curECO Mod 3) / 2
			chkECO15.CheckState = Int(curECO / 3)
			chkECO20.CheckState = 1 - chkECO15.CheckState
		Else
			chkECO5.Enabled = False
			chkECO10.Enabled = False
			chkECO15.Enabled = False
			chkECO20.Enabled = False
		End If
		' A row whose pair of checkboxes is both unchecked sets DefaultsNeeded. That includes any
		' row disabled because its approver is blank, since decoding always checks exactly one of
		' each enabled pair.
		If (chkECO11.CheckState + chkECO16.CheckState) = 0 Then DefaultsNeeded = True
		If (chkECO12.CheckState + chkECO17.CheckState) = 0 Then DefaultsNeeded = True
		If (chkECO13.CheckState + chkECO18.CheckState) = 0 Then DefaultsNeeded = True
		If (chkECO14.CheckState + chkECO19.CheckState) = 0 Then DefaultsNeeded = True
		If (chkECO15.CheckState + chkECO20.CheckState) = 0 Then DefaultsNeeded = True
		' For each of these flags, only the stored value 1 checks the box; 0, a missing key or any
		' other number leaves it unchecked.
		If ECOSecAuthReq = 1 Then
			chkSecAuth.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkSecAuth.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If ECOAutoGenRefs = 1 Then
			chkAutoNbr.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkAutoNbr.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If ECOShowLatest = 1 Then
			chkShowLatest.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkShowLatest.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If ECOReqImpDate = 1 Then
			chkImpDateReq.CheckState = System.Windows.Forms.CheckState.Checked
		Else
			chkImpDateReq.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		' Pending window messages are processed here, before the pairs are re-derived.
		System.Windows.Forms.Application.DoEvents()
		' Only when every row has one box of its pair checked are boxes 16-20 set again to the
		' complement of boxes 11-15.
		If Not DefaultsNeeded Then
			chkECO16.CheckState = 1 - chkECO11.CheckState
			chkECO17.CheckState = 1 - chkECO12.CheckState
			chkECO18.CheckState = 1 - chkECO13.CheckState
			chkECO19.CheckState = 1 - chkECO14.CheckState
			chkECO20.CheckState = 1 - chkECO15.CheckState
		End If
		' Captions for Check1(6)-(9) use CmpnyECOname, not the name just loaded into txtECOname. A
		' blank approver hides its checkbox.
		If txtECO1.Text = "" Then
			Check1(6).Visible = False
		Else
			Check1(6).Text = CmpnyECOname & " approver: " & txtECO1.Text
			Check1(6).Visible = True
		End If
		If txtECO2.Text = "" Then
			Check1(7).Visible = False
		Else
			Check1(7).Text = CmpnyECOname & " approver: " & txtECO2.Text
			Check1(7).Visible = True
		End If
		If txtECO3.Text = "" Then
			Check1(8).Visible = False
		Else
			Check1(8).Text = CmpnyECOname & " approver: " & txtECO3.Text
			Check1(8).Visible = True
		End If
		If txtECO4.Text = "" Then
			Check1(9).Visible = False
		Else
			Check1(9).Text = CmpnyECOname & " approver: " & txtECO4.Text
			Check1(9).Visible = True
		End If
		' These four checkboxes are only hidden here when their feature flag is False; nothing in
		' this routine makes them visible.
		If WORK_MGR = False Then Check1(10).Visible = False
		If RMA_ACCESS = False Then Check1(11).Visible = False
		If SALES_ENTRY = False Then Check1(12).Visible = False
		If BACKLOG_VIEW = False Then Check1(13).Visible = False
	End Sub

	Public Sub loadassfile()
		' Errors are ignored here too, so a failed write or read leaves the PDM1 values and
		' controls as they were before that statement.
		On Error Resume Next
		Dim WRITESTRING As String
		Dim CommentString As String
		Dim CommentTF As Boolean

		' When ASS.CFG is missing, it is created from the current PDM1 settings. Five lines are
		' written in the fixed order that the reader below expects by position: edit mode,
		' auto-assign, export revision mode, tree colours, default status.
		If Not IO.File.Exists(NetworkDrive & "CONFIG\ASS.CFG") Then
			If PDM1.NoAssNoEdit Then
				WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
				CommentString = "NOASSNOEDIT"
				CommentTF = False
				' The first line is written with False and every later line with True.
				WriteFileLine(WRITESTRING, CommentString, CommentTF)
			Else
				WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
				CommentString = "NOASSALLEDIT"
				CommentTF = False
				WriteFileLine(WRITESTRING, CommentString, CommentTF)
			End If
			If PDM1.AutoAssign Then
				WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
				CommentString = "AUTOASSIGN=TRUE"
				CommentTF = True
				WriteFileLine(WRITESTRING, CommentString, CommentTF)
			Else
				WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
				CommentString = "AUTOASSIGN=FALSE"
				CommentTF = True
				WriteFileLine(WRITESTRING, CommentString, CommentTF)
			End If
			If PDM1.ExportSepRev Then
				WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
				CommentString = "EXPORTSEPREV=TRUE"
				CommentTF = True
				WriteFileLine(WRITESTRING, CommentString, CommentTF)
			Else
				WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
				CommentString = "EXPORTSEPREV=FALSE"
				CommentTF = True
				WriteFileLine(WRITESTRING, CommentString, CommentTF)
			End If
			If PDM1.ShowTreeStatColors Then
				WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
				CommentString = "SHOWTREESTATCOLOR=TRUE"
				CommentTF = True
				WriteFileLine(WRITESTRING, CommentString, CommentTF)
			Else
				WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
				CommentString = "SHOWTREESTATCOLOR=FALSE"
				CommentTF = True
				WriteFileLine(WRITESTRING, CommentString, CommentTF)
			End If
			WRITESTRING = NetworkDrive & "CONFIG\ASS.CFG"
			CommentString = "DEFAULTSTATUS=" & PDM1.DefaultStatus
			CommentTF = True
			WriteFileLine(WRITESTRING, CommentString, CommentTF)
		End If

		LoadfiletoList(NetworkDrive & "CONFIG\ASS.CFG", frmNull.lstFile)
		If frmNull.lstFile.Items(0).ToString = "NOASSNOEDIT" Then
			PDM1.NoAssNoEdit = True
			optNoAssEdit(0).Checked = True
			optNoAssEdit(1).Checked = False
		Else
			PDM1.NoAssNoEdit = False
			optNoAssEdit(0).Checked = False
			optNoAssEdit(1).Checked = True
		End If
		If frmNull.lstFile.Items.Count > 1 Then
			If frmNull.lstFile.Items(1).ToString = "AUTOASSIGN=TRUE" Then
				PDM1.AutoAssign = True
				chkAutoAssign.Checked = True
			Else
				PDM1.AutoAssign = False
				chkAutoAssign.Checked = False
			End If
		Else
			PDM1.AutoAssign = False
			chkAutoAssign.Checked = False
		End If
		If frmNull.lstFile.Items.Count > 2 Then
			If frmNull.lstFile.Items(2).ToString = "EXPORTSEPREV=TRUE" Then
				PDM1.ExportSepRev = True
				optExpSepRev.Checked = True
			Else
				PDM1.ExportSepRev = False
				optExpCmbRev.Checked = True
			End If
		Else
			PDM1.ExportSepRev = False
			optExpCmbRev.Checked = True
		End If
		If frmNull.lstFile.Items.Count > 3 Then
			If frmNull.lstFile.Items(3).ToString = "SHOWTREESTATCOLOR=TRUE" Then
				PDM1.ShowTreeStatColors = True
				chkTreeStatColor.Checked = True
			Else
				PDM1.ShowTreeStatColors = False
				chkTreeStatColor.Checked = False
			End If
		Else
			PDM1.ShowTreeStatColors = False
			chkTreeStatColor.Checked = False
		End If
		If frmNull.lstFile.Items.Count > 4 Then
			If InStr(frmNull.lstFile.Items(4).ToString, "DEFAULTSTATUS=") > 0 Then
				PDM1.DefaultStatus = GetRightOf(frmNull.lstFile.Items(4).ToString, "DEFAULTSTATUS=")
				txtDefStat.Text = PDM1.DefaultStatus
				txtDefStat.BackColor = GetStatColor(txtDefStat.Text)
			Else
				txtDefStat.Text = ""
				txtDefStat.BackColor = Color.White
			End If
		Else
			' With fewer than five lines, only the colour is reset; any text already in txtDefStat
			' is kept and checked below.
			txtDefStat.BackColor = Color.White
		End If
		' An empty status, or one that StringInList cannot find in lstStat (result -1), is
		' replaced by the first entry of lstStat. That status is stored back into PDM1, and the
		' status list is refreshed.
		If txtDefStat.Text = "" Or StringInList(lstStat, txtDefStat.Text, True, 0) = -1 Then
			txtDefStat.Text = lstStat.Items(0).ToString
			txtDefStat.BackColor = GetStatColor(txtDefStat.Text)
			PDM1.DefaultStatus = txtDefStat.Text
			UpdateStatusList()
		End If
		' Apply starts disabled, since the controls now match what was just loaded.
		cmdStatApply.Enabled = False
	End Sub

	Public Sub loadcomputers()
		On Error Resume Next
		Dim i As Integer

		lstComps.Items.Clear()
		' The list stays empty and nothing more is done when hdir returns an empty string for the
		' workstation file.
		If hdir(NetworkDrive & "CONFIG\WRKSTN2.PSW") = "" Then Exit Sub

		LoadPassfile(NetworkDrive & "CONFIG\WRKSTN2.PSW", frmNull.lstComp)
		For i = 0 To frmNull.lstComp.Items.Count - 1
			' Only the text before the first TB character of each entry is shown. For an entry
			' with no TB, InStr returns 0, so Left gets -1 and raises an error. On Error Resume
			' Next skips that Add, and the entry is left out.
			lstComps.Items.Add(VB.Left(frmNull.lstComp.Items(i).ToString, InStr(frmNull.lstComp.Items(i).ToString, TB) - 1))
		Next
	End Sub
End Class
