' Event handlers for this part of frmECO: key and mouse handling for the lstChgAfctsB list, which
' is kept in step row for row with lstChgAfcts, and the menu commands to commit, save, report,
' open, exit and undo. Commit and save both write through SaveECOfile and then refresh matching
' nodes in frmDocs.TreeView. After a commit, mnuSave is relabelled "Exit", and that changes what
' mnuSave_Click does. Undo gathers rows into lstUndo, checks revisions and asks the user to
' confirm, then passes each old and new part pair to UndoPNECO while frmUndoECO is shown.
' MouseDown stores currentindex and currentstate for MouseUp to use, so the two events must fire
' in that order, and nearly every handler uses On Error Resume Next, so a failing statement is
' skipped rather than stopping the handler.
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key code 112 is F1, which opens user help. Key code 46 is Delete, which removes the selected
    ''' row from lstChgAfctsB and the same index from lstChgAfcts so both lists stay aligned. Delete
    ''' only works while a new type 7 ECO is being edited.
    ''' </summary>
    Private Sub lstChgAfctsB_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstChgAfctsB.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim seliter As Integer
        On Error Resume Next
        If KeyCode = 112 Then
            LaunchUserHelp()
        ElseIf NewECOinProgress And KeyCode = 46 And ECOeditMode And ECOType = 7 Then
            If lstChgAfctsB.SelectedItems.Count > 0 Then
                seliter = lstChgAfctsB.SelectedIndices(0)
                ' Row 0 is never deleted, and a row is removed only when more than two rows exist.
                ' For example, with three rows and index 2 selected, the list drops to two rows;
                ' with two rows, Delete does nothing.
                If lstChgAfctsB.Items.Count > 2 And seliter > 0 Then
                    lstChgAfctsB.Items.RemoveAt(seliter)
                    lstChgAfcts.Items.RemoveAt(seliter)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only for ECOType 1 with AllowDownrev: records the clicked row and its selected state as seen
    ''' at MouseDown, for MouseUp to apply to related rows.
    ''' </summary>
    Private Sub lstChgAfctsB_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstChgAfctsB.MouseDown
        On Error Resume Next
        If ECOType = 1 Then
            If AllowDownrev Then
                currentindex = lstChgAfctsB.SelectedIndex
                If lstChgAfctsB.GetSelected(lstChgAfctsB.SelectedIndex) Then
                    currentstate = True
                Else
                    currentstate = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For ECOType 1 without AllowDownrev, every row is forced back to selected, so no part can be
    ''' deselected. With AllowDownrev, the clicked row's state is applied to its ancestors and
    ''' descendants by depth, then copied to lstChgAfcts.
    ''' </summary>
    Private Sub lstChgAfctsB_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstChgAfctsB.MouseUp
        On Error Resume Next
        If ECOType = 1 Then
            Dim ind As Integer
            Dim indents, indents2, iter As Integer
            Dim oldstate As Boolean
            If Not AllowDownrev Then
                For ind = 0 To lstChgAfctsB.Items.Count - 1
                    lstChgAfctsB.SetSelected(ind, True)
                Next
                Exit Sub
            End If
            ' oldstate is just a copy of currentstate as captured by MouseDown.
            oldstate = False
            ind = currentindex

            If currentstate Then
                oldstate = True
            Else
                oldstate = False
            End If
            ' The upward walk follows only rows that are strictly shallower than the last row
            ' reached, so it lowers indents at each step. The downward walk then compares against
            ' the clicked row's depth, so only the following rows deeper than the clicked row take
            ' the clicked state.
            indents = GetIndents(lstChgAfctsB.Items(ind).ToString)
            ' Example with depths 0, 1, 2 in rows 0 to 2 and row 2 clicked: row 1 (depth 1 < 2)
            ' takes the state and indents becomes 1, then row 0 (0 < 1) takes it. A row at the
            ' same depth as the current one ends the walk.
            If ind > 0 Then
                'Search up 
                For iter = ind - 1 To 0 Step -1
                    indents2 = GetIndents(lstChgAfctsB.Items(iter).ToString)
                    If indents2 < indents Then
                        If oldstate Then
                            lstChgAfctsB.SetSelected(iter, True)
                        Else
                            lstChgAfctsB.SetSelected(iter, False)
                        End If
                        indents = GetIndents(lstChgAfctsB.Items(iter).ToString)
                    Else
                        Exit For
                    End If
                Next
            End If
            ' indents is reset to the clicked row's depth because the upward walk lowered it.
            ' Example: clicked depth 1 followed by depths 2, 2, 1: the two depth-2 rows take the
            ' state and the depth-1 row stops the walk.
            indents = GetIndents(lstChgAfctsB.Items(ind).ToString)
            If ind < (lstChgAfctsB.Items.Count - 1) Then
                'Search Down
                For iter = ind + 1 To lstChgAfctsB.Items.Count - 1
                    indents2 = GetIndents(lstChgAfctsB.Items(iter).ToString)
                    If indents2 > indents Then
                        If oldstate Then
                            lstChgAfctsB.SetSelected(iter, True)
                        Else
                            lstChgAfctsB.SetSelected(iter, False)
                        End If

                    Else
                        Exit For
                    End If
                Next
            End If
            ' Copies each row's selection into lstChgAfcts by index. This relies on both lists
            ' holding the same rows in the same order.
            For ind = 0 To lstChgAfctsB.Items.Count - 1
                lstChgAfcts.SetSelected(ind, lstChgAfctsB.GetSelected(ind))

            Next ind
        End If
    End Sub
    Public Sub mnuCommit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCommit.Click
        Dim temp2 As String
        On Error Resume Next
        lblClose.Text = ""
        lblCloseDate.Text = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' DoEvents lets the wait cursor show before SaveECOfile blocks the UI thread.
        System.Windows.Forms.Application.DoEvents()
        ' Exit and save are disabled before saving, so the form cannot be closed mid-save. They
        ' are re-enabled when the save fails.
        Me.mnuExit.Enabled = False
        Me.cmdSaveECO.Enabled = False
        If Not (SaveECOfile()) Then
            Me.mnuExit.Enabled = True
            Me.cmdSaveECO.Enabled = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If
        ' ECOSaveInProcess stays True while the saved ECO is reloaded and the follow-up controls
        ' are set, and is reset to False near the end.
        ECOSaveInProcess = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        Dim Node As System.Windows.Forms.TreeNode
        ' For each top-level node whose text before the first comma equals lblOldPart, that node's
        ' parent, if it exists and is expanded, is collapsed and expanded again.
        For Each Node In frmDocs.TreeView.Nodes
            With Node
                temp2 = GetLeftOf(.Text, ",")
                If temp2 = lblOldPart.Text Then
                    Node = Node.Parent
                    If Not (Node Is Nothing) Then
                        If Node.IsExpanded Then
                            Node.Collapse()
                            Node.Expand()
                        End If
                    End If
                End If
            End With

        Next
        ' Reloads the ECO file just saved for the old part and sets PresentECO to the resulting
        ' ECOCount.
        Call loadecofile(lblOldPart.Text)
        PresentECO = ECOCount
        System.Windows.Forms.Application.DoEvents()
        ' After a commit, mnuSave acts as an exit item: mnuSave_Click checks for the text "Exit"
        ' and only closes the form. mnuCommit and cmdSaveECO can no longer be used on this form.
        mnuSave.Enabled = True
        mnuSave.Text = "Exit"
        mnuCommit.Enabled = False
        cmdSaveECO.Visible = False
        ' Types 3, 5, 6 and 7 only enable chkDone. Type 4 also shows cmdTransferDocs and runs
        ' SearchDocuments. Every other type shows cmdTransferDocs and runs SearchDocuments but
        ' leaves chkDone as it was.
        If (ECOType = 3 Or ECOType = 5 Or ECOType = 6 Or ECOType = 7) Then
            chkDone.Enabled = True
        Else
            If (ECOType = 4) Then
                chkDone.Enabled = True
                cmdTransferDocs.Visible = True
                Call SearchDocuments()
            Else
                cmdTransferDocs.Visible = True
                Call SearchDocuments()
            End If
        End If
        ECOSaveInProcess = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' When TriedtoExit is set, frmTextInput and this form are closed as soon as the commit
        ' finishes.
        If TriedtoExit Then
            frmTextInput.Close()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds the report into lstPrint, then sends it to the printer, the screen or a file,
    ''' depending on which menu item is checked.
    ''' </summary>
    Public Sub mnuECOReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuECOReport.Click
        Dim prtchoice As System.Windows.Forms.DialogResult
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Call prepareECOreport()
        Cursor.Current = Cursors.Default
        If mnuToPrinter.Checked Then
            ' If printer setup fails, the handler returns without further output.
            If Not (SetupPrinter(Me, lstPrint)) Then Exit Sub
        ElseIf mnuToScreen.Checked Then
            ' Screen output is written to a file in LocalDataPath named CmpnyECOname followed by
            ' "RPT.TXT", and that file is then opened with ViewFile.
            Call WriteFileList((LocalDataPath & CmpnyECOname & "RPT.TXT"), lstPrint, False)
            Call ViewFile((LocalDataPath & CmpnyECOname & "RPT.TXT"), "")
        Else
            CommonDialog1Save.Title = ("Select file for writing " & CmpnyECOname & " Report")
            CommonDialog1Save.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
            CommonDialog1Save.FileName = CmpnyECOname & "RPT.TXT"
            prtchoice = CommonDialog1Save.ShowDialog
            ' Cancelling the dialog or leaving the file name empty returns without writing
            ' anything.
            If CommonDialog1Save.FileName = "" Or prtchoice = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            Call WriteFileList(CommonDialog1Save.FileName, lstPrint, False)
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' The form is closed first, and then frmDocs.mnuNewDoc is disabled.
    ''' </summary>
    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        On Error Resume Next
        Me.Close()
        frmDocs.mnuNewDoc.Enabled = False
    End Sub
    Public Sub mnuOpenECO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenECO.Click
        On Error Resume Next
        MakeECOList(False, False, True)
    End Sub
    ''' <summary>
    ''' If a commit has already happened, mnuSave reads "Exit" and only closes the form. Otherwise
    ''' it saves, refreshes the matching tree nodes the same way as mnuCommit_Click, and closes.
    ''' </summary>
    Public Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
        Dim Node As System.Windows.Forms.TreeNode
        Dim temp2 As String
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If mnuSave.Text = "Exit" Then
            Me.Close()
            Exit Sub
        End If
        lblClose.Text = ""
        lblCloseDate.Text = ""
        ' A failed save keeps the form open and leaves the tree untouched.
        If Not (SaveECOfile()) Then Exit Sub
        For Each Node In frmDocs.TreeView.Nodes
            With Node
                temp2 = GetLeftOf(.Text, ",")

                If temp2 = lblOldPart.Text Then
                    Node = Node.Parent
                    If Not (Node Is Nothing) Then
                        If Node.IsExpanded Then
                            Node.Collapse()
                            Node.Expand()
                        End If
                    End If
                End If
            End With
        Next
        Me.Close()
    End Sub
    Public Sub mnuUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUndo.Click
        Dim respounds As Integer
        Dim temp, temp2, iter, iter2, iter3 As Integer
        Dim temp4, tempprtnum, oldpn As String
        Dim temp5 As MsgBoxResult
        Dim tempstr As String
        On Error Resume Next
        ' In ECOType 1, each lstUndo row is a change-affects entry: GetBegrevFromStr gives its old
        ' part number and GetEndrevFromStr gives the new one.
        Me.lstUndo.Items.Clear()
        If ECOType = 1 Then
            ' frmNull.lstFile keeps a copy of the original change-affects rows, because
            ' lstChgAfcts is refilled each time loadecofile and LoadECOForm load another ECO
            ' below.
            frmNull.lstFile.Items.Clear()
            For temp = 0 To lstChgAfcts.Items.Count - 1
                lstUndo.Items.Add(lstChgAfcts.Items(temp))
                frmNull.lstFile.Items.Add(lstChgAfcts.Items(temp))
            Next
            makeECOchainList(lstUndo, lstECOchain)
            frmNull.lstSearch.Items.Clear()
            ' For each new part number listed, its ECO is loaded and its change-affects rows are
            ' appended to frmNull.lstSearch, so lstCurECOchain is built from the chains of all
            ' affected ECOs.
            For temp = 0 To frmNull.lstFile.Items.Count - 1
                tempprtnum = GetEndrevFromStr(frmNull.lstFile.Items(temp).ToString)
                Call loadecofile(tempprtnum)
                Call LoadECOForm((ECOCount))
                For temp2 = 0 To lstChgAfcts.Items.Count - 1
                    frmNull.lstSearch.Items.Add(lstChgAfcts.Items(temp2))
                Next
            Next
            lstCurECOchain.Items.Clear()
            makeECOchainList(frmNull.lstSearch, lstCurECOchain)
            'Mark the ECOChain entries not to be setected
            For iter = 0 To lstCurECOchain.Items.Count - 1
                For iter2 = 0 To lstECOchain.Items.Count - 1
                    If (lstCurECOchain.Items(iter).ToString = lstECOchain.Items(iter2).ToString) Then
                        Microsoft.VisualBasic.Compatibility.VB6.SetItemString(lstCurECOchain, iter, " ")
                    End If
                Next iter2
            Next iter
            'Mark the undo list not to be selected
            For iter = 0 To lstUndo.Items.Count - 1
                For iter2 = 0 To lstCurECOchain.Items.Count - 1
                    If InStr(lstCurECOchain.Items(iter2).ToString, Trim(lstUndo.Items(iter).ToString)) Then
                        Microsoft.VisualBasic.Compatibility.VB6.SetItemString(lstUndo, iter, " ")
                        Exit For
                    End If
                Next
            Next

            'remove duplicate lines and leave only the top one
            lstECOchain.Items.Clear()
            makeECOchainList(lstUndo, lstECOchain)
            Call updatelstchgafcts(lstECOchain, lstUndo)

removedups:
            ' After each removal the scan restarts from the top, so the first occurrence of each
            ' row is kept. For example, X, Y, X, " ", " " becomes X, Y, " ", since blanked rows
            ' are duplicates of each other too.
            For iter = 0 To lstUndo.Items.Count - 1
                For iter2 = iter + 1 To lstUndo.Items.Count - 1
                    If lstUndo.Items(iter).ToString = lstUndo.Items(iter2).ToString Then
                        lstUndo.Items.RemoveAt(iter2)
                        GoTo removedups
                    End If
                Next
            Next
            'See if there is anything to undo
            tempprtnum = ""
            ' Every row adds ", ", so tempprtnum stays empty only when lstUndo has no rows at all.
            For iter = 0 To lstUndo.Items.Count - 1
                tempstr = lstUndo.Items(iter).ToString
                tempprtnum = tempprtnum & GetEndrevFromStr(tempstr) & ", "
            Next
            If tempprtnum = "" Then
                Call loadecofile(RootECO)
                Call LoadECOForm(ECOCount)
                MsgBox("First select " & CmpnyECOname & " portion/s to be undone in 'Change affects' list.")
                Call LoadECOForm(ECOCount)
                lstChgAfcts.Select()
                Exit Sub
            End If
            ' Drops the trailing ", ", so "P1, P2, " becomes "P1, P2" for the confirmation
            ' message.
            tempprtnum = Microsoft.VisualBasic.Left(tempprtnum, Len(tempprtnum) - 2)
            'Find out if AllowDownrev is valid to carry this out
            For iter = 0 To lstUndo.Items.Count - 1
                tempstr = lstUndo.Items(iter).ToString
                temp4 = GetEndrevFromStr(tempstr) 'New pn
                tempstr = lstUndo.Items(iter).ToString
                oldpn = GetBegrevFromStr(tempstr) 'Old pn


                Call testforeco(temp4)
                If IncludeRev Then
                    If opeco Then
                        tempstr = GetPNRoot(temp4)
                        If GetLatestRevPN(tempstr) <> oldpn Then
                            MsgBox("A higher revision than '" & temp4 & "' exists.  Can only undo " & CmpnyECOname & " for latest revision.")
                            Exit Sub
                        End If

                    Else
                        tempstr = GetPNRoot(temp4)
                        If GetLatestRevPN(tempstr) <> temp4 Then
                            MsgBox("A higher revision than '" & temp4 & "' exists.  Can only undo " & CmpnyECOname & " for latest revision.")
                            Exit Sub
                        End If

                    End If
                End If
            Next
            ' DefaultButton2 makes No the default answer, so pressing Enter does not delete
            ' anything.
            respounds = MsgBox("This action will delete part numbers, BOMs, and documents for: " & tempprtnum & ".  Proceed?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo)
            If respounds = MsgBoxResult.No Then Exit Sub
            Call updatelstchgafcts(lstCurECOchain, frmNull.lstFile)
            'now remove all lstChgAfcts items from lstECOchain
            For iter = 0 To frmNull.lstFile.Items.Count - 1
                tempstr = frmNull.lstFile.Items(iter).ToString
                tempprtnum = GetEndrevFromStr(tempstr)
                Call loadecofile(tempprtnum)
                Call LoadECOForm((ECOCount))
                For iter3 = 0 To lstUndo.Items.Count - 1
                    Text1.Text = getfilteredecodetail(GetBegrevFromStr(lstUndo.Items(iter3).ToString), lstOpenECO)
                    MakeECOsaveList()
                Next
                lstCurECOchain.Items.Clear()
                makeECOchainList(frmNull.lstFile, lstCurECOchain)
                For iter2 = 0 To lstECOchain.Items.Count - 1
                    For iter3 = 0 To lstCurECOchain.Items.Count - 1
                        If lstECOchain.Items(iter2).ToString = lstCurECOchain.Items(iter3).ToString Then
                            Microsoft.VisualBasic.Compatibility.VB6.SetItemString(lstCurECOchain, iter3, " ")
                        End If
                    Next iter3
                Next iter2
                Call updatelstchgafcts(lstCurECOchain, lstChgAfcts)
                lstDisp.Items.Clear()
                Call SaveECO()
            Next iter

        Else
            ' For other ECO types, a single undo row is built from lblOldPart and lblNewPart.
            temp4 = lblNewPart.Text
            tempprtnum = lblOldPart.Text
            Call testforeco(temp4)
            If (ECOType = 3 Or ECOType = 5 Or ECOType = 6 Or ECOType = 7) Then
                MsgBox("This action will set this part number's status to '" & DefaultStatus & "'.")
                ' The row holds the old part, "~" and revsepform, followed by "+update" for types
                ' 3 to 7, or by the new part's revision from GetPNRev for the remaining types.
                lstUndo.Items.Add(tempprtnum & "~" & revsepform & "+update")
            Else
                If ECOType = 4 Then
                    MsgBox("This action will undo Trivial " & CmpnyECOname & " without updating BOM or any documents.")
                    lstUndo.Items.Add(tempprtnum & "~" & revsepform & "+update")
                Else
                    If IncludeRev Then
                        If opeco Then
                            tempstr = GetPNRoot(temp4)
                            If GetLatestRevPN(tempstr) <> tempprtnum Then
                                MsgBox("A higher revision than '" & temp4 & "' exists.  Can only undo " & CmpnyECOname & " for latest revision.")
                                Exit Sub
                            End If
                        Else
                            tempstr = GetPNRoot(temp4)
                            If GetLatestRevPN(tempstr) <> temp4 Then
                                MsgBox("A higher revision than '" & temp4 & "' exists.  Can only undo " & CmpnyECOname & " for latest revision.")
                                Exit Sub
                            End If

                        End If
                    End If
                    ' The warning text depends on AllowDownrev: the whole new part number, or only
                    ' the latest revision's BOM and documents under the part root.
                    If AllowDownrev Then
                        temp5 = MsgBox("This action will delete the part number, BOM, and documents for '" & temp4 & "'.  Continue?", vbDefaultButton2 + vbYesNo)
                    Else
                        temp5 = MsgBox("This action will delete the latest rev BOM and documents for '" & GetPNRoot(temp4) & "'.  Continue?", vbDefaultButton2 + vbYesNo)
                    End If
                    If (temp5 = MsgBoxResult.No) Then Exit Sub


                    lstUndo.Items.Add(tempprtnum & "~" & revsepform & GetPNRev(temp4))
                End If


            End If
        End If
        frmUndoECO.Show()
        ' frmUndoECO is centred, then its left edge is moved to 0, so only the vertical centring
        ' remains.
        frmUndoECO.SetBounds((Screen.PrimaryScreen.Bounds.Width - frmUndoECO.Width) \ 2, (Screen.PrimaryScreen.Bounds.Height - frmUndoECO.Height) \ 2, 0, 0, Windows.Forms.BoundsSpecified.Location)
        frmUndoECO.Left = 0
        ' Command1 on frmUndoECO stays disabled until every UndoPNECO call has returned.
        frmUndoECO.Command1.Enabled = False
        ' Types 3, 5 and 6 run with frmUndoECO hidden and close it afterwards. Type 7 is not in
        ' this list, so frmUndoECO stays visible for it.
        If ECOType = 3 Or ECOType = 5 Or ECOType = 6 Then frmUndoECO.Hide()
        For iter = 0 To lstUndo.Items.Count - 1
            temp4 = lstUndo.Items(iter).ToString
            tempprtnum = GetEndrevFromStr(temp4)
            temp4 = lstUndo.Items(iter).ToString
            oldpn = GetBegrevFromStr(temp4)
            ' UndoPNECO runs only when the old part passes IsPN. Types 3, 4, 5 and 6 skip the
            ' check on the new part; other types, including 7, also need IsPN on it. The third
            ' argument is True only when eventSender is mnuUnimpl.
            If (ECOType = 3 Or ECOType = 5 Or ECOType = 6 Or ECOType = 4 Or IsPN(tempprtnum)) And IsPN(oldpn) Then
                frmUndoECO.Text = "Undo " & CmpnyECOname & " for " & tempprtnum
                UndoPNECO(oldpn, tempprtnum, eventSender.Equals(mnuUnimpl))
            End If
        Next
        If ECOType = 3 Or ECOType = 5 Or ECOType = 6 Then
            frmUndoECO.Close()
        End If
        frmUndoECO.Command1.Enabled = True
        System.Windows.Forms.Application.DoEvents()
        ' Re-enables this form and clears searchinprogress, refreshes the My ECOs list if
        ' frmMyECOs is visible, resets the buttons on frmDocs, then closes this form and brings
        ' frmUndoECO to the front.
        Me.Enabled = True
        searchinprogress = False
        If frmMyECOs.Visible Then Call frmDocs.mnuMyECOs_Click(Nothing, New System.EventArgs())
        Call frmDocs.clearbuttons()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Close()
        frmUndoECO.Activate()
    End Sub
    ''' <summary>
    ''' F1 on any of the four approval options opens user help; all other keys are ignored.
    ''' </summary>
    Private Sub optAprvl1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles optAprvl1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = 112 Then LaunchUserHelp()
    End Sub
    Private Sub optAprvl2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles optAprvl2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = 112 Then LaunchUserHelp()
    End Sub
    Private Sub optAprvl3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles optAprvl3.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = 112 Then LaunchUserHelp()
    End Sub
    Private Sub optAprvl4_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles optAprvl4.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = 112 Then LaunchUserHelp()
    End Sub

End Class
