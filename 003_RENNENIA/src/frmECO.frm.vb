' Handles the ECO form's checkbox, paging and document-transfer events. F1 on these controls opens
' help for whatever topic the last MouseEnter stored in PDM1.HelpID. The work-done box drives the
' signoff flow: MouseDown keeps the prior state in DoneStat, and MouseUp checks permission and
' then reverts the click, undoes the signoff or records it in lstApprovals, saving through
' SaveApproval. CompareDocs and cmdTransferDocs_Click share foundindex, foundbegrev, foundendrev,
' foundappid and previndex. CompareDocs finds the next item that exists for the old part but not
' for the new one, and the button runs the matching transfer and then calls SearchDocuments to
' look again. The previous and next buttons page through records by PresentECO and reload the form
' and its approvals.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Imports Compat = Microsoft.VisualBasic.Compatibility
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' F1 opens help for the topic the last MouseEnter stored in PDM1.HelpID; the other KeyUp
	''' handlers here follow the same pattern.
	''' </summary>
	Private Sub Check5_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check5.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1
				PDM1.LaunchUserHelp()
		End Select
	End Sub
	
	''' <summary>
	''' Hovering sets the help topic that a later F1 press opens.
	''' </summary>
	Private Sub Check6_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check6.MouseEnter
		On Error Resume Next
		PDM1.HelpID = "StockDisposition"
	End Sub
	
	Private Sub Check6_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check6.MouseUp
		On Error Resume Next
		' Outside edit mode the click is undone by restoring the state kept in checkarray(21), so
		' the box cannot change.
		If Not PDM1.ECOeditMode Then
			Check6.CheckState = checkarray(21)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' Ticking this box clears Check1, Check3 and Check5, so it cannot be combined with them;
		' Check2, Check4, Check7 and Check8 are left as they are.
		If Check6.CheckState = 1 Then
			Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If PDM1.ECOeditMode Then
			' CheckState values are 0, 1 or 2, so the sum is 0 only when all eight boxes are
			' unchecked; the frame caption then takes the &HFF colour to show a choice is still
			' needed, otherwise &H8000.
			If (Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState) = 0 Then
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check6_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check6.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1
				PDM1.LaunchUserHelp()
		End Select
	End Sub
	
	Private Sub chkDone_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkDone.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1
				PDM1.LaunchUserHelp()
		End Select
	End Sub
	
	Private Sub chkDone_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkDone.MouseDown
		On Error Resume Next
		' Keeps the box state from press time, since by MouseUp the click may already have toggled
		' it; MouseUp uses DoneStat both to put the box back and to decide between signoff and
		' undo.
		DoneStat = chkDone.Checked
	End Sub
	
	Private Sub chkDone_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDone.MouseEnter
		On Error Resume Next
		PDM1.HelpID = "ECOworkDone"
	End Sub
	
	Private Sub chkDone_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkDone.MouseUp
		On Error Resume Next
        Dim i As Integer
        ' The box may change only when the ECO is open and the user's name appears in lblOpenBy,
        ' or the user holds ENG_MGR or ADMINISTER rights; otherwise it is restored to DoneStat and
        ' a message explains why.
        If Not ECOOpen Or (InStr(lblOpenBy.Text, PDM1.UserName) = 0 And (Not PDM1.IsUserAllowed(ENG_MGR)) And (Not PDM1.IsUserAllowed(ADMINISTER))) Then
            chkDone.Checked = DoneStat
            If DoneStat Then
                ' Entries above the ***** marker are scanned, and the first one starting with W
                ' names who signed off; the message shows it without its two-character prefix, so
                ' "W " plus a name reports just the name. Reaching the marker first ends silently.
                For i = 0 To lstApprovals.Items.Count - 1
                    If lstApprovals.Items.Item(i).ToString = "*****" Then Exit Sub 'All approvals are in, you can't do anything more
                    If VB.Left(lstApprovals.Items.Item(i).ToString, 1) = "W" Then
                        If Len(lstApprovals.Items.Item(i).ToString) > 2 Then
                            MsgBox(Microsoft.VisualBasic.Right(lstApprovals.Items.Item(i).ToString, Len(lstApprovals.Items.Item(i)) - 2) & " has confirmed " & PDM1.CmpnyECOname & " work is done.")
                        End If
                        Exit For
                    End If
                Next i
            Else
                If Not ECOOpen Then
                    MsgBox(PDM1.CmpnyECOname & " is closed.  No signoffs.")
                Else
                    MsgBox("Only an " & PDM1.CmpnyECOname & " author, Engineering Manager, or Administrator can signoff work done.")
                End If
            End If
        Else
            If DoneStat Then
                ' Undo path: the box is cleared at once, so it stays unchecked whatever follows.
                chkDone.Checked = False
                chkDone.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                ' Removing an item shifts the rest up, so i is stepped back to recheck the same
                ' slot. The For limit was fixed on entry, so the guard below stops the loop once i
                ' passes the shrunken count.
                For i = 0 To lstApprovals.Items.Count - 1
                    If Not i < lstApprovals.Items.Count Then
                        Exit For
                    End If
                    If lstApprovals.Items.Item(i).ToString = "*****" Then Exit For
                    Dim prevstring As String
                    prevstring = lstApprovals.Items.Item(i).ToString
                    ' The leading letter of each ~W entry picks which approval option is
                    ' recoloured with &HFF before the entry is dropped.
                    If InStr(prevstring, "~W") Then
                        If VB.Left(prevstring, 1) = "M" Then _
                            optAprvl1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        If VB.Left(prevstring, 1) = "F" Then _
                            optAprvl2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        If VB.Left(prevstring, 1) = "P" Then _
                            optAprvl3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        If VB.Left(prevstring, 1) = "Q" Then _
                            optAprvl4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        If VB.Left(prevstring, 1) = "T" Then _
                            optAprvl5.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                        lstApprovals.Items.RemoveAt(i)
                        i = i - 1
                        lstApprovals.Refresh()
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Next i
                ' Next the single "W " entry above the marker is removed; Exit For right after
                ' RemoveAt avoids stepping over shifted items.
                For i = 0 To lstApprovals.Items.Count - 1
                    If lstApprovals.Items.Item(i).ToString = "*****" Then Exit For
                    If VB.Left(lstApprovals.Items.Item(i).ToString, 2) = "W " Then
                        lstApprovals.Items.RemoveAt(i)
                        lstApprovals.Refresh()
                        Exit For
                    End If
                Next i
                ' The undo is logged with user, date and time, and the list is written back.
                AddtoApprovals(PDM1.UserName & ", WORK UNDONE, " & VB.Today & " " & VB.TimeOfDay)
                SaveApproval()
                ' For ECOType 4 the transfer button returns and CompareDocs is rerun from the old
                ' to the new part, which may enable it for the next pending item.
                If PDM1.ECOType = 4 Then
                    cmdDocDone.Visible = False
                    cmdTransferDocs.Visible = True
                    cmdTransferDocs.Enabled = True
                    'COMPARE THE LIST OF PARTS TO THE LISTBOX
                    CompareDocs(lblOldPart.Text, lblNewPart.Text)
                End If
            Else
                ' Signoff path: the box stays cleared until every check below passes, so each Exit
                ' Sub leaves it unchecked.
                chkDone.Checked = False
                chkDone.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                If Text1.Text = "" Then
                    MsgBox("Enter 'Description of Change/s'...")
                    Text1.Focus()
                    Exit Sub
                End If
                ' ECOType 3, 5 and 6 do not need a New Description.
                If txtNewDesc.Text = "" And PDM1.ECOType <> 3 And PDM1.ECOType <> 5 And PDM1.ECOType <> 6 Then
                    MsgBox("Enter 'New Description'...")
                    txtNewDesc.Focus()
                    Exit Sub
                End If
                ' Except for ECOType 3, 5, 6 and 7, SearchDocuments runs first; if it leaves
                ' cmdTransferDocs enabled, a transfer is still pending and the signoff stops.
                If PDM1.ECOType <> 3 And PDM1.ECOType <> 5 And PDM1.ECOType <> 6 And PDM1.ECOType <> 7 Then
                    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    SearchDocuments()
                    If cmdTransferDocs.Enabled = True Then
                        Cursor.Current = System.Windows.Forms.Cursors.Default
                        MsgBox("Document/s still need to be transferred.")
                        Exit Sub
                    End If
                End If
                ' The notification with code 2 for the new part and revision is sent before the
                ' signoff is recorded.
                ECOnotify(VB.Trim(lblNewPart.Text), lblNewRev.Text, 2)
                chkDone.Checked = True
                chkDone.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
                ' b turns True at the ***** marker, so only a "W " entry above the marker ends the
                ' loop early. When the loop runs to the end, i equals Count (3 items with no such
                ' entry leave i = 3), and a "W " entry for the user is inserted at the top; an
                ' existing one is not duplicated.
                Dim b As Boolean = False
                For i = 0 To lstApprovals.Items.Count - 1
                    If lstApprovals.Items.Item(i).ToString = "*****" Then b = True
                    If b = False And VB.Left(lstApprovals.Items.Item(i).ToString, 2) = "W " Then Exit For
                Next i
                If i >= lstApprovals.Items.Count Then
                    lstApprovals.Items.Insert(0, "W " & PDM1.UserName)
                End If
                AddtoApprovals(PDM1.UserName & ", WORK DONE, " & VB.Today & " " & VB.TimeOfDay)
                SaveApproval()
                ' When ECOApproved holds, finishing the work also closes the ECO, with the current
                ' user as closer.
                If ECOApproved Then
                    lblClose.Text = PDM1.UserName
                    CloseECO("", False)
                End If
            End If
        End If
	End Sub
	
	Private Sub chkNoAction_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoAction.MouseEnter
		On Error Resume Next
		PDM1.HelpID = "ActionRequiredBy"
	End Sub
	
	Private Sub chkNoAction_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkNoAction.MouseUp
		On Error Resume Next
		' Outside edit mode the click is reverted from checkarray(23).
		If Not PDM1.ECOeditMode Then
			chkNoAction.CheckState = checkarray(23)
			Exit Sub
		End If
		chgmade = True
		' Clicking this box clears all five Check3D boxes.
		Check3D1.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check3D2.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check3D3.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check3D4.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check3D5.CheckState = System.Windows.Forms.CheckState.Unchecked
		mnuSave.Text = "Save and &Exit"
		If PDM1.ECOeditMode Then
			' After the clearing above, the sum is just chkNoAction's own state, so the caption
			' takes &HFF exactly when this box was unticked.
			If (Check3D1.CheckState + Check3D2.CheckState + Check3D3.CheckState + Check3D4.CheckState + Check3D5.CheckState + chkNoAction.CheckState) = 0 Then
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub chkNoAction_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkNoAction.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1
				PDM1.LaunchUserHelp()
		End Select
	End Sub
	
	Private Sub cmdDocDone_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdDocDone.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1
				PDM1.LaunchUserHelp()
		End Select
	End Sub
	
	Private Sub cmdDocDone_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDocDone.MouseEnter
		On Error Resume Next
		PDM1.HelpID = "TransferDocuments"
	End Sub
	
	Private Sub cmdNextECO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextECO.Click
		On Error Resume Next
		' PresentECO is the record on display. Next hides itself at ECOCount and Prev hides below
		' 2, so records run from 1 to ECOCount.
		PresentECO = PresentECO + 1
		cmdPrevECO.Visible = True
		If PresentECO = ECOCount Then
			cmdNextECO.Visible = False
		End If
		LoadECOForm((PresentECO))
		' The approval file is loaded after LoadECOForm, using whatever part number lblNewPart
		' shows once the record is loaded.
		LoadApprovalFile((lblNewPart.Text))
		SetUndoMenu()
		' DisableAllControls and CheckBOMDifferences run after loading so they act on the new
		' record's values.
		DisableAllControls()
		CheckBOMDifferences()
	End Sub
	
	Private Sub cmdNextECO_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdNextECO.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1
				PDM1.LaunchUserHelp()
		End Select
	End Sub
	
	Private Sub cmdNextECO_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextECO.MouseEnter
		On Error Resume Next
		PDM1.HelpID = "ECOhistScrl"
	End Sub
	
	Private Sub cmdPrevECO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevECO.Click
		On Error Resume Next
		PresentECO = PresentECO - 1
		cmdNextECO.Visible = True
		' Going back turns off the Undo and Unimpl menu items, whereas Next calls SetUndoMenu
		' instead.
		mnuUndo.Enabled = False
		mnuUnimpl.Enabled = False
		If PresentECO < 2 Then
			cmdPrevECO.Visible = False
		End If
		LoadECOForm((PresentECO))
		LoadApprovalFile((lblNewPart.Text))
		DisableAllControls()
		CheckBOMDifferences()
		' A record counts as open only when both the closer name and the close date are blank;
		' chkDone_MouseUp relies on ECOOpen for its permission check.
		If VB.Trim(lblClose.Text) = "" And VB.Trim(lblCloseDate.Text) = "" Then
			ECOOpen = True
		Else
			ECOOpen = False
		End If
	End Sub
	
	Private Sub cmdPrevECO_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdPrevECO.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		Select Case KeyCode
			Case System.Windows.Forms.Keys.F1
				PDM1.LaunchUserHelp()
		End Select
	End Sub
	
	Private Sub cmdPrevECO_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevECO.MouseEnter
		On Error Resume Next
		PDM1.HelpID = "ECOhistScrl"
	End Sub
	
	Private Sub cmdTransferDocs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTransferDocs.Click
		On Error Resume Next
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The button is disabled before the transfer so a second click cannot repeat it; a later
		' CompareDocs can enable it again for the next pending item.
		cmdTransferDocs.Enabled = False
		cmdDocDone.Visible = False
        ' GetDescription is called with the target revision before dispatch, and each transfer
        ' then receives PDM1.CurrentDescription.
        GetDescription(foundendrev)
        ' foundindex is set by CompareDocs: -1 BOM, -2 supply file, -3 custom files, -4
        ' compliances, -5 datasheet. Zero or more is a document index, and foundappid picks that
        ' document's first or second entry.
        If foundindex = -1 Then
            TransferBOM(foundbegrev, foundendrev, PDM1.CurrentDescription)
        Else
            If foundindex = -2 Then
                TransferSupply(foundbegrev, foundendrev, PDM1.CurrentDescription)
            Else
                If foundindex = -3 Then
                    TransferPNmore(foundbegrev, foundendrev, PDM1.CurrentDescription)
                Else
                    If foundindex = -4 Then
                        TransferCompliances(foundbegrev, foundendrev, PDM1.CurrentDescription)
                    Else
                        If foundindex = -5 Then
                            TransferDatasheet(foundbegrev, foundendrev, PDM1.CurrentDescription)
                        Else
                            If foundindex > -1 Then
                                TransferDoc(foundbegrev, foundendrev, PDM1.CurrentDescription, foundindex, foundappid)
                            End If
                        End If
                    End If
                End If
            End If
        End If
		' Searching again finds the next item still missing for the new revision, so repeated
		' clicks step through them one at a time.
		SearchDocuments()

        Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
    ''' <summary>
    ''' Returns True when something exists for begrev but is missing for endrev, and stores it in
    ''' the found fields for cmdTransferDocs_Click. Checks run in a fixed order: datasheet (-5),
    ''' compliances (-4), custom (-3), supply (-2), BOM (-1), then documents by index. A find
    ''' enables the button and exits only if its code is above previndex; otherwise checking
    ''' continues. For example, with previndex = -3 a missing datasheet gives -5, and since -5 &gt;
    ''' -3 fails, the supply check runs next.
    ''' </summary>
    Private Function CompareDocs(ByRef begrev As String, ByRef endrev As String) As Boolean
        On Error Resume Next
        Dim retcmp As Boolean = False
        CompareDocs = False
        ' ECOType 4 skips all the file-kind checks and goes straight to the document scan.
        If PDM1.ECOType <> 4 And PDM1.fdir(PDM1.NetworkDrive & "parts\Datasheets\" & ConverToDocPN(begrev) & ".*") <> "" Then
            If PDM1.fdir(PDM1.NetworkDrive & "parts\Datasheets\" & ConverToDocPN(endrev) & ".*") = "" Then
                CompareDocs = True
                chkDone.Enabled = False
                foundbegrev = begrev
                foundendrev = endrev
                foundindex = -5
                If foundindex > previndex Then
                    previndex = foundindex
                    cmdTransferDocs.Enabled = True
                    cmdSaveECO.Visible = False
                    cmdTransferDocs.Refresh()
                    Exit Function
                End If
            End If
        End If
        If PDM1.ECOType <> 4 And PDM1.fdir(PDM1.NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(begrev) & "*.*") <> "" Then
            If PDM1.fdir(PDM1.NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(endrev) & "*.*") = "" Then
                CompareDocs = True
                chkDone.Enabled = False
                foundbegrev = begrev
                foundendrev = endrev
                foundindex = -4
                If foundindex > previndex Then
                    previndex = foundindex
                    cmdTransferDocs.Enabled = True
                    cmdSaveECO.Visible = False
                    cmdTransferDocs.Refresh()
                    Exit Function
                End If
            End If
        End If

        If PDM1.ECOType <> 4 And PDM1.fdir(PDM1.NetworkDrive & "parts\Custom\" & ConverToDocPN(begrev) & "*.*") <> "" Then
            If PDM1.fdir(PDM1.NetworkDrive & "parts\Custom\" & ConverToDocPN(endrev) & "*.*") = "" Then
                CompareDocs = True
                chkDone.Enabled = False
                foundbegrev = begrev
                foundendrev = endrev
                foundindex = -3
                If foundindex > previndex Then
                    previndex = foundindex
                    cmdTransferDocs.Enabled = True
                    cmdSaveECO.Visible = False
                    cmdTransferDocs.Refresh()
                    Exit Function
                End If
            End If
        End If
        ' A supply file counts only if it has lines; an empty one for begrev is deleted instead of
        ' being offered for transfer.
        If PDM1.ECOType <> 4 And System.IO.File.Exists(PDM1.NetworkDrive & "parts\Supply\" & ConverToDocPN(begrev) & ".DAT") Then
            LoadfiletoList(PDM1.NetworkDrive & "parts\Supply\" & ConverToDocPN(begrev) & ".DAT", frmNull.lstFile)
            If frmNull.lstFile.Items.Count > 0 Then
                If Not System.IO.File.Exists(PDM1.NetworkDrive & "parts\Supply\" & ConverToDocPN(endrev) & ".DAT") Then
                    CompareDocs = True
                    chkDone.Enabled = False
                    foundbegrev = begrev
                    foundendrev = endrev
                    foundindex = -2
                    If foundindex > previndex Then
                        previndex = foundindex
                        cmdTransferDocs.Enabled = True
                        cmdSaveECO.Visible = False
                        cmdTransferDocs.Refresh()
                        Exit Function
                    End If
                End If
            Else
                DeleteFile(PDM1.NetworkDrive & "parts\Supply\" & ConverToDocPN(begrev) & ".DAT", False)
            End If
        End If
        'added next Dim line to allow for the "+update" BOM revisions
        Dim bomendrev As String
        ' The target BOM name depends on endrev. If endrev is longer than 9 characters and ends in
        ' +update, it maps to begrev's document number plus +update, so a 12-character endrev
        ' ending +update gives ConverToDocPN(begrev) & "+update". Any other endrev maps to its own
        ' document number.
        bomendrev = endrev
        If Len(bomendrev) > 9 Then
            If VB.Right(bomendrev, 7) = "+update" Then
                bomendrev = ConverToDocPN(begrev) & "+update"
            Else
                bomendrev = ConverToDocPN(endrev)
            End If
        Else
            bomendrev = ConverToDocPN(endrev)
        End If
        If PDM1.BOMexists(begrev) Then
            If Not System.IO.File.Exists((PDM1.NetworkDrive & "boms\" & bomendrev) & ".BOM") Then
                CompareDocs = True
                chkDone.Enabled = False
                foundbegrev = begrev
                foundendrev = endrev
                foundindex = -1
                If foundindex > previndex Then
                    previndex = foundindex
                    cmdTransferDocs.Enabled = True
                    cmdSaveECO.Visible = False
                    cmdTransferDocs.Refresh()
                    Exit Function
                End If
            End If
        End If
        ' For ECOType 4 the scan resumes after previndex, or starts at 0 while previndex is still
        ' negative, so documents already offered are skipped.
        Dim startindex As Integer
        If PDM1.ECOType = 4 Then
            If previndex < 0 Then
                startindex = 0
            Else
                startindex = previndex + 1
            End If
            For i As Integer = startindex To PDM1.NumberOfDocuments - 1
                ' Only documents whose type field is A or B are checked.
                If PDM1.doc(i, 0, 0) = "A" Or PDM1.doc(i, 0, 0) = "B" Then
                    ' A document is pending when scandoc finds begrev in its first entry,
                    ' scandoctrivial does not mark it trivial, and field 15 is not "1". If the
                    ' first test fails, a non-blank second entry is checked the same way.
                    If PDM1.scandoc(i, 0, begrev) And Not PDM1.scandoctrivial(i, 0, begrev) Then
                        If PDM1.doc(i, 0, 15) <> "1" Then
                            retcmp = True
                            foundbegrev = begrev
                            foundendrev = endrev
                            foundindex = i
                            foundappid = 0
                            Exit For
                        End If
                    Else
                        If PDM1.doc(i, 1, 2) <> "" Then
                            If Not PDM1.scandoc(i, 0, begrev) And Not PDM1.scandoctrivial(i, 0, begrev) And PDM1.scandoc(i, 1, begrev) And Not PDM1.scandoctrivial(i, 1, begrev) Then
                                If PDM1.doc(i, 1, 15) <> "1" Then
                                    retcmp = True
                                    foundbegrev = begrev
                                    foundendrev = endrev
                                    foundindex = i
                                    foundappid = 1
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                End If
            Next i
        Else
            ' Other ECO types always scan from 0. A document is pending when begrev is in its
            ' first entry and endrev is not, or, with neither in the first entry, when the second
            ' entry has begrev but not endrev.
            For i As Integer = 0 To PDM1.NumberOfDocuments - 1
                If PDM1.doc(i, 0, 0) = "A" Or PDM1.doc(i, 0, 0) = "B" Then
                    If PDM1.scandoc(i, 0, begrev) And Not PDM1.scandoc(i, 0, endrev) Then
                        retcmp = True
                        foundbegrev = begrev
                        foundendrev = endrev
                        foundindex = i
                        foundappid = 0
                        Exit For
                    End If
                    If PDM1.doc(i, 1, 2) <> "" Then
                        If Not PDM1.scandoc(i, 0, begrev) And Not PDM1.scandoc(i, 0, endrev) And PDM1.scandoc(i, 1, begrev) And Not PDM1.scandoc(i, 1, endrev) Then
                            retcmp = True
                            foundbegrev = begrev
                            foundendrev = endrev
                            foundindex = i
                            foundappid = 1
                            Exit For
                        End If
                    End If
                End If
            Next i
        End If
        ' Any find disables chkDone, while previndex still decides whether the transfer button is
        ' enabled again.
        If retcmp Then
            CompareDocs = True
            If foundindex > previndex Then
                previndex = foundindex
                cmdTransferDocs.Enabled = True
                cmdSaveECO.Visible = False
                cmdTransferDocs.Refresh()
            End If
            chkDone.Enabled = False
            ' For ECOType 4 with work already marked done, DocDone replaces the transfer button.
            ' For other types the done mark is withdrawn, the first W entry is removed and the
            ' approvals are saved.
            If PDM1.ECOType = 4 Then
                If chkDone.Checked Then
                    cmdTransferDocs.Visible = False
                    cmdDocDone.Visible = True
                End If
            Else
                If chkDone.Checked Then
                    chkDone.Checked = False
                    For i As Integer = 0 To lstApprovals.Items.Count - 1
                        If VB.Left(lstApprovals.Items.Item(i).ToString, 1) = "W" Then
                            lstApprovals.Items.RemoveAt(i)
                            lstApprovals.Refresh()
                            SaveApproval()
                            Exit For
                        End If
                    Next i
                End If
            End If
        Else
            ' And binds tighter than Or, so ECOType 1 qualifies only when topeco holds for the old
            ' part, while types 2, 4 and 7 always re-enable the box; any other type gets it
            ' unchecked.
            If PDM1.ECOType = 2 Or PDM1.ECOType = 4 Or PDM1.ECOType = 1 And topeco(lblOldPart.Text) Or PDM1.ECOType = 7 Then
                chkDone.Enabled = True
            Else
                chkDone.Checked = False
            End If
        End If
    End Function
End Class
