' Carries out the closing steps of an ECO on this form: closing out a part-number range, clearing
' user assignments, testing whether a part heads the affected-changes list, and holding the form
' open during a save. CloseoutPN updates the ECO record, part statuses, the shared OPEN.ECO list
' and the list of categories to update. RemoveAssignments edits the per-revision assignment files
' under CONFIG\Assignments. Both use frmNull's list boxes as scratch buffers and set
' readytocontinue on success and on error. The form-closing handler reads ECOSaveInProcess to
' refuse a close while a save runs.
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports Conversions = Microsoft.VisualBasic.CompilerServices.Conversions
Imports System.IO
Imports System.Math
Imports System.Drawing.Printing
Imports PDM1
#End Region

Partial Class frmECO
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "Functions"
    ''' <summary>
    ''' pnstoclose holds a begin and an end revision. The begin one is the part whose status is set,
    ''' and the end one gets its status restored for ECOType 1 or 2. Any runtime error jumps to
    ''' CloseoutFailed.
    ''' </summary>
    Private Sub CloseoutPN(ByRef pnstoclose As String, ByRef CloseDate As String, ByRef Closeby As String)
        'closes out pns or rev letters
        On Error GoTo CloseoutFailed
        Cursor.Current = Cursors.WaitCursor
        Dim oldrev As String 'latest revision
        Dim pntoclose As String = GetBegrevFromStr(pnstoclose)
        oldrev = GetEndrevFromStr(pnstoclose)
        Dim pnroot As String = GetPNRoot(pntoclose)

        'load eco file
        loadecofile(pntoclose)
        ' The form is reloaded from the ECO file, and the close date and closer are put on it
        ' before SaveECO, so the saved record carries them. DoEvents lets the UI repaint before
        ' the slower file work.
        LoadECOForm(ECOCount)

        lblCloseDate.Text = CloseDate
        lblClose.Text = Closeby

        lstDisp.Items.Clear()
        SaveECO()
        System.Windows.Forms.Application.DoEvents()
        'change status of old part to obsolete
        CurPart = GetPartAttribs(pntoclose) 'make sure this is right rev PN

        If ECOType = 4 Then
            CurPart.desc = txtNewDesc.Text
        End If
        ' Status priority is Check2 for OBSOLETE, then Check7 for INACTIVE, then Check8 for
        ' ACTIVE. If none is ticked, the part keeps the status in lblOldStatus. For example, with
        ' Check7 and Check8 both ticked the part becomes INACTIVE.
        If Me.Check2.CheckState = CheckState.Checked Then
            CurPart.status = "OBSOLETE"
        ElseIf Me.Check7.CheckState = CheckState.Checked Then
            CurPart.status = "INACTIVE"
        ElseIf Me.Check8.CheckState = CheckState.Checked Then
            CurPart.status = "ACTIVE"
        Else
            CurPart.status = lblOldStatus.Text
        End If
        CurPart.statby = lblOldStatBy.Text
        SetPartAttribs(CurPart, pntoclose)

        ' For ECOType 1 or 2 the end revision takes the prior status. A prior INACTIVE or OBSOLETE
        ' is not carried forward but replaced by DefaultStatus; any other prior status is copied
        ' as is.
        If ECOType = 2 Or ECOType = 1 Then 'change to new rev to active
            CurPart = GetPartAttribs(oldrev)
            If lblOldStatus.Text = "INACTIVE" Or lblOldStatus.Text = "OBSOLETE" Then
                CurPart.status = DefaultStatus
            Else
                CurPart.status = lblOldStatus.Text
            End If
            CurPart.statby = lblOldStatBy.Text
            SetPartAttribs(CurPart, oldrev)
        End If

        'move document to obsolete
        Dim statecoquery As String = NetworkDrive & "ECO\OPEN.ECO"
        LoadfiletoList(statecoquery, lstAllECO)
        Dim k, j As Integer
LoopThroughEcos:

        ' After each removal the loop restarts at index 0 through LoopThroughEcos, because
        ' RemoveAt shifts later items down and the For bound was fixed at the start. This removes
        ' every line whose trimmed text left of the separator equals pnstoclose exactly. The
        ' remaining list then overwrites OPEN.ECO.
        For k = 0 To lstAllECO.Items.Count - 1
            If pnstoclose = Trim(GetLeftOf(lstAllECO.Items.Item(k).ToString, TB)) Then
                lstAllECO.Items.RemoveAt(k)
                lstAllECO.Refresh()
                GoTo LoopThroughEcos
            End If
        Next k
        statecoquery = NetworkDrive & "ECO\OPEN.ECO"
        WriteFileList(statecoquery, lstAllECO, False)

        ' Each top-level category file is checked for a reference to this part. If the first
        ' argument of a file's first line is not PREFIX:, the file is itself a document list,
        ' matched by PN root. Otherwise its second argument names a parts DAT file, which is
        ' loaded and matched exactly against the document forms of oldkey and newkey.
        For Each StateORFile In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\Categories\", FileIO.SearchOption.SearchTopLevelOnly, "*.TXT")
            LoadfiletoList(StateORFile, frmNull.lstFileSorted)

            If frmNull.lstFileSorted.Items.Count > 0 Then
                If GetLineArg(frmNull.lstFileSorted.Items.Item(0).ToString, 1) <> "PREFIX:" Then
                    For j = 0 To frmNull.lstFileSorted.Items.Count - 1
                        If GetPNRoot(ConverDocToPN(frmNull.lstFileSorted.Items.Item(j).ToString)) = pnroot Then
                            ' Exit For adds each category at most once per file. lstUpdtCat is not
                            ' cleared in this method.
                            lstUpdtCat.Items.Add(GetFileWithoutExtension(getfilefrompath(StateORFile)))
                            Exit For
                        End If
                    Next j
                Else
                    Dim DocList As String = NetworkDrive & "parts\" & GetLineArg(frmNull.lstFileSorted.Items.Item(0).ToString, 2) & ".DAT"
                    LoadfiletoList(DocList, frmNull.lstFileSorted)
                    For j = 0 To frmNull.lstFileSorted.Items.Count - 1
                        If frmNull.lstFileSorted.Items.Item(j).ToString = ConverToDocPN(oldkey) Or frmNull.lstFileSorted.Items.Item(j).ToString = ConverToDocPN(newkey) Then
                            lstUpdtCat.Items.Add(GetFileWithoutExtension(getfilefrompath(StateORFile)))
                            Exit For
                        End If
                    Next j
                End If
            End If
        Next
        ' For ECOType 4 the description was already replaced above, and the document swap from
        ' oldkey to newkey runs last, after the status and list updates.
        If ECOType = 4 Then
            TrivECODocReplace(oldkey, newkey)
        End If
        readytocontinue = True
        Cursor.Current = Cursors.Default
        Exit Sub
' The error path restores the cursor and sets readytocontinue just as the normal exit does, so the
' flag is raised whether or not the closeout succeeded.
CloseoutFailed:
        Cursor.Current = Cursors.Default
        MsgBox("Closeout of " & pnstoclose & " failed: " & Err.Description, MsgBoxStyle.Exclamation)
        readytocontinue = True
    End Sub
    ''' <summary>
    ''' Closeby may hold two names as main/supplemental, split at the first slash. For A/B, InStr
    ''' gives 2, Right takes 3 - 2 = 1 character giving B, and Left takes 2 - 1 = 1 character giving
    ''' A. With no slash, supmac stays empty.
    ''' </summary>
    Private Sub RemoveAssignments(ByRef Closeby As String, ByRef newrevision As String, ByRef oldrevision As String, ByRef silently As Boolean)
        On Error GoTo AssignmentsFailed
        Dim indp As Integer
        Dim macoun As String = Closeby
        Dim supmac As String = ""
        If InStr(macoun, "/") <> 0 Then
            supmac = Microsoft.VisualBasic.Right(macoun, Len(macoun) - InStr(macoun, "/"))
            macoun = Microsoft.VisualBasic.Left(macoun, InStr(macoun, "/") - 1)
        End If

        Dim aresult As MsgBoxResult
        ' The prompt is shown only when silently is False, ECOType is not 3, 4, 5 or 6, and the
        ' current user is one of the two names. In every other case the answer is taken as Yes
        ' without asking. The wording varies with ECOType 7, AllowDownrev, and whether a second
        ' name must be shown.
        If silently = False And ECOType <> 3 And ECOType <> 4 And ECOType <> 5 And ECOType <> 6 Then
            If UserName = macoun Or UserName = supmac Then
                If supmac = "" Then
                    If ECOType = 7 Then
                        aresult = MsgBox("Remove your assignment to: " & GetPNRoot(oldrevision) & "?", MsgBoxStyle.YesNo)
                    Else
                        If AllowDownrev Then
                            aresult = MsgBox("Remove your assignment to new rev: " & newrevision & " and old rev: " & oldrevision & "?", MsgBoxStyle.YesNo)
                        Else
                            aresult = MsgBox("Remove your assignment to: " & GetPNRoot(newrevision) & "?", MsgBoxStyle.YesNo)
                        End If
                    End If
                Else
                    If ECOType = 7 Then
                        If UserName = macoun Then
                            aresult = MsgBox("Remove yours and " & supmac & "'s assignments to: " & GetPNRoot(oldrevision) & "?", MsgBoxStyle.YesNo)
                        Else
                            aresult = MsgBox("Remove yours and " & macoun & "'s assignments to: " & GetPNRoot(oldrevision) & "?", MsgBoxStyle.YesNo)
                        End If
                    Else
                        If AllowDownrev Then
                            If UserName = macoun Then
                                aresult = MsgBox("Remove yours and " & supmac & "'s assignments to new rev: " & newrevision & " and old rev: " & oldrevision & "?", MsgBoxStyle.YesNo)
                            Else
                                aresult = MsgBox("Remove yours and " & macoun & "'s assignments to new rev: " & newrevision & " and old rev: " & oldrevision & "?", MsgBoxStyle.YesNo)
                            End If
                        Else
                            If UserName = macoun Then
                                aresult = MsgBox("Remove yours and " & supmac & "'s assignments to: " & GetPNRoot(newrevision) & "?", MsgBoxStyle.YesNo)
                            Else
                                aresult = MsgBox("Remove yours and " & macoun & "'s assignments to: " & GetPNRoot(newrevision) & "?", MsgBoxStyle.YesNo)
                            End If
                        End If
                    End If
                End If
            Else
                aresult = MsgBoxResult.Yes
            End If
        Else
            aresult = MsgBoxResult.Yes
        End If
        ' The new and old revision files are edited the same way. Each is loaded into
        ' frmNull.lstAss, the first entry matching each name is dropped, and then the file is
        ' deleted if nothing remains or rewritten otherwise. A missing file is skipped, and a No
        ' answer leaves both files untouched.
        If aresult = MsgBoxResult.Yes And File.Exists(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(newrevision) & ".DAT") Then
            LoadAssignments(newrevision)
            indp = StringInList(frmNull.lstAss, macoun, True, 0) 'remove consultant
            If indp > -1 Then
                frmNull.lstAss.Items.RemoveAt(indp)
            End If
            'check pcb supplemental name
            If supmac <> "" Then
                indp = StringInList(frmNull.lstAss, supmac, True, 0) 'remove consultant
                If indp > -1 Then
                    frmNull.lstAss.Items.RemoveAt(indp)
                End If
            End If
            If frmNull.lstAss.Items.Count = 0 Then
                'delete assignment file
                DeleteFile(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(newrevision) & ".DAT", False)
            Else
                'record new one
                WriteFileList(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(newrevision) & ".DAT", frmNull.lstAss, False)
            End If
        End If
        If aresult = MsgBoxResult.Yes And File.Exists(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(oldrevision) & ".DAT") Then
            LoadAssignments(oldrevision)
            indp = StringInList(frmNull.lstAss, macoun, True, 0) 'remove consultant
            If indp > -1 Then
                frmNull.lstAss.Items.RemoveAt(indp)
            End If
            'check pcb supplemental name
            If supmac <> "" Then
                indp = StringInList(frmNull.lstAss, supmac, True, 0) 'remove consultant
                If indp > -1 Then
                    frmNull.lstAss.Items.RemoveAt(indp)
                End If
            End If
            If frmNull.lstAss.Items.Count = 0 Then
                'delete assignment file
                DeleteFile(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(oldrevision) & ".DAT", False)
            Else
                'record new one
                WriteFileList(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(oldrevision) & ".DAT", frmNull.lstAss, False)
            End If
        End If
        readytocontinue = True
        Exit Sub
AssignmentsFailed:
        MsgBox("Removing assignments failed: " & Err.Description, MsgBoxStyle.Exclamation)
        readytocontinue = True
    End Sub
    ''' <summary>
    ''' Finds the first line in lstChgAfcts whose begin revision has the same PN root as ineco, and
    ''' returns True only if that line has no indent. The search stops at that first match, so later
    ''' lines with the same root are ignored; with no match the result is False.
    ''' </summary>
    Public Function topeco(ByRef ineco As String) As Boolean
        On Error Resume Next
        Dim inde As Integer
        topeco = False
        For inde = 0 To lstChgAfcts.Items.Count - 1
            If GetPNRoot(GetBegrevFromStr(lstChgAfcts.Items.Item(inde).ToString)) = GetPNRoot(ineco) Then
                If GetIndents(lstChgAfcts.Items.Item(inde).ToString) = 0 Then
                    topeco = True
                End If
                Exit Function
            End If
        Next
    End Function
#End Region

    Private Sub cmdTransferDocs_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdTransferDocs.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If
    End Sub

    Private Sub cmdTransferDocs_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTransferDocs.MouseEnter
        On Error Resume Next
        ' HelpID changes when the pointer enters the button, independent of keyboard focus.
        HelpID = "TransferDocuments"
    End Sub

    Private Sub frmECO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' TriedtoExit is set before the check, so it is raised even when the close is refused.
        ' While ECOSaveInProcess is true, the close is cancelled and frmTextInput shows a saving
        ' message. Otherwise the close goes ahead and that message form is closed as well.
        TriedtoExit = True
        If ECOSaveInProcess Then
            frmTextInput.Show()
            frmTextInput.Text = ""
            frmTextInput.Text1.Text = "SAVING ECO..."
            System.Windows.Forms.Application.DoEvents()
            e.Cancel = True
        Else
            e.Cancel = False
            frmTextInput.Close()
        End If
    End Sub
End Class
