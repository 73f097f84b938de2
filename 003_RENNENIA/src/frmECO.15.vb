' Part of the ECO form that adds a newly opened ECO to the shared OPEN.ECO list, formats the
' disposition and affected-parts text, and sets up and enforces the priority and effect check
' boxes. It also moves revised documents and BOM files into place. ECOeditMode gates editing: when
' it is off, check-box clicks are reverted from checkarray and the description colour is left
' alone. TrivECODocReplace first promotes a pending "+update" BOM file, then calls ReplaceDoc for
' each document slot that holds both revisions. ReplaceDoc backs up, deletes and rewrites the
' original file, asking the user before each retry. Almost every routine runs under On Error
' Resume Next, so failures show up only through explicit file-existence checks, never as
' exceptions.
Option Strict Off
Option Explicit On
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    Private Sub UpdateOpenECO(ByVal ineco As String)
        'open writing file
        On Error Resume Next
        Dim i As Integer
        Dim nstr, newstr, str2 As String

        ' Builds the entry key as "<ineco>~<revsepform><suffix>". For ECOType 1 and 2 the suffix
        ' is the revision taken from lblNewPart; for every other type it is the literal "+update".
        If (ECOType = 2) Or (ECOType = 1) Then
            nstr = ineco & "~" & revsepform & GetPNRev(lblNewPart.Text)
        Else
            nstr = ineco & "~" & revsepform & "+update"
        End If

        newstr = ""
        ' Maps ECOType to the one-letter code stored as the last tab field of the OPEN.ECO line. A
        ' type outside 1 to 7 leaves the field empty but still writes the line.
        If (ECOType = 2) Then
            newstr = "C"
        ElseIf (ECOType = 1) Then
            newstr = "D"
        ElseIf (ECOType = 6) Then
            newstr = "A"
        ElseIf (ECOType = 5) Then
            newstr = "I"
        ElseIf (ECOType = 3) Then
            newstr = "O"
        ElseIf (ECOType = 4) Then
            newstr = "T"
        ElseIf (ECOType = 7) Then
            newstr = "P"
        End If

        ' Duplicate guard: if any entry already in frmNull.lstOpenECOs has the same part-number
        ' root, nothing is written. With an empty list the loop never runs and the line is always
        ' appended.
        For i = 0 To frmNull.lstOpenECOs.Items.Count - 1
            str2 = GetPNRoot(GetBegrevFromStr(Trim(nstr)))
            If str2 = GetPNRoot(GetBegrevFromStr(Trim(frmNull.lstOpenECOs.Items(i).ToString))) Then
                Exit Sub
            End If
        Next
        str2 = NetworkDrive & "ECO\OPEN.ECO"
        ' The line written is a leading space, then the key, a tab, the new description, a tab and
        ' the type letter. The final True argument to WriteFileLine appends it to the shared
        ' network file.
        nstr = " " & nstr & TB & txtNewDesc.Text & TB & newstr
        WriteFileLine(str2, nstr, True)
        ' DoEvents runs before UpdateOpenECOList so the form can process pending messages first;
        ' the list is then reloaded to include the new line.
        System.Windows.Forms.Application.DoEvents()
        UpdateOpenECOList()
    End Sub

    Private Sub txtNewDesc_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNewDesc.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        ' F1 opens help and returns early, so it never changes the label colour, even in edit
        ' mode.
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Return
        End If

        If Not ECOeditMode Then Exit Sub
        ' Trim acts on the Boolean result of the comparison, so a description made only of spaces
        ' still counts as filled. Label18 turns &H8000& when the description has text and &HFF&
        ' when it is empty.
        If Trim((txtNewDesc.Text <> "")) Then
            Label18.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000&)
        Else
            Label18.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
        End If
    End Sub

    Private Sub txtNewDesc_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewDesc.MouseEnter
        On Error Resume Next
        ' Records which help topic key belongs to the control under the pointer.
        HelpID = "NewDescription"
    End Sub

    Private Sub SetDispositionLabel()
        On Error Resume Next
        ' ECOType 4 always shows a blank disposition. If the old part has no root, the label keeps
        ' whatever it showed before.
        If ECOType = 4 Then
            lblDisp.Text = ""
            Exit Sub
        End If
        If GetPNRoot(lblOldPart.Text) = "" Then Exit Sub
        ' Without IncludeRev the label is rebuilt as "<root>, rev <rev>". With IncludeRev the old
        ' part text is shown exactly as entered.
        If Not IncludeRev Then
            lblDisp.Text = GetPNRoot(lblOldPart.Text) & ", rev " & GetPNRev(lblOldPart.Text)
        Else
            lblDisp.Text = lblOldPart.Text
        End If

    End Sub
    Private Sub UpdatelstChgAfctsB()
        On Error Resume Next
        ' With IncludeRev the method returns before clearing, so lstChgAfctsB keeps its previous
        ' contents.
        If IncludeRev Then Exit Sub
        lstChgAfctsB.Items.Clear()
        Dim i, i2 As Integer
        Dim cvpn, pnw, str, vpn As String
        For i = 0 To lstChgAfcts.Items.Count - 1
            str = Trim(lstChgAfcts.Items(i).ToString)
            ' i2 is the 1-based position of the trimmed text inside the raw item, so i2 - 1 is the
            ' count of leading spaces. For example, "   X~Y" gives i2 = 4, and three spaces of
            ' indentation are rebuilt in the output.
            i2 = InStr(lstChgAfcts.Items(i).ToString, str)
            ' Status keyword lines are copied trimmed, so their indentation is dropped, unlike the
            ' part-number lines below.
            If Microsoft.VisualBasic.Left(str, 6) = "OBSOLE" Or Microsoft.VisualBasic.Left(str, 6) = "TRIVIA" _
            Or Microsoft.VisualBasic.Left(str, 6) = "ACTIVE" Or Microsoft.VisualBasic.Left(str, 6) = "INACTI" _
            Or Microsoft.VisualBasic.Left(str, 5) = "PNSUB" Then
                lstChgAfctsB.Items.Add(str)
                Continue For
            End If

            ' A "~" line holds an old part number before the tilde and the new revision after it.
            ' pnw joins the old root to that revision, and the output reads "<root>, rev <old> >
            ' <new>".
            If InStr(str, "~") > 0 Then
                cvpn = Trim(GetLeftOf(str, "~"))
                pnw = GetPNRoot(cvpn) & Trim(GetRightOf(str, "~"))
                vpn = GetLeftOf(str, cvpn)
                lstChgAfctsB.Items.Add(vpn & New String(" "c, i2 - 1) & GetPNRoot(cvpn) & ", rev " & GetPNRev(cvpn) & " > " & GetPNRev(pnw))
                Continue For
            End If

            ' A plain part number keeps its revision only for ECOType 1; every other type shows
            ' the root alone. Items that match none of the three cases are left out of
            ' lstChgAfctsB.
            If IsPN(str) Then
                If ECOType = 1 Then 'delete
                    lstChgAfctsB.Items.Add(New String(" "c, i2 - 1) & GetPNRoot(str) & ", rev " & GetPNRev(str))
                Else
                    lstChgAfctsB.Items.Add(New String(" "c, i2 - 1) & GetPNRoot(str))
                End If
                Continue For
            End If
        Next
    End Sub
    Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        AddToCategory("FA7016R2", "FA7016R3")
    End Sub

    Public Sub SetupECOframes()
        On Error Resume Next
        ' All fourteen option boxes start hidden. Only those with a configured caption are shown
        ' again below.
        Check3D6.Visible = False
        Check3D7.Visible = False
        Check3D8.Visible = False
        Check3D9.Visible = False
        Check3D10.Visible = False
        Check3D11.Visible = False
        Check3D12.Visible = False
        Check3D13.Visible = False
        Check3D14.Visible = False
        Check3D15.Visible = False
        Check3D16.Visible = False
        Check3D17.Visible = False
        Check3D18.Visible = False
        Check3D19.Visible = False

        Dim i As Integer
        i = 0
        ' Fills at most seven priority boxes, in the order 11, 12, 13, 16, 17, 18, 19. The loop
        ' stops at the first empty PriorityClass entry, so any entries after a gap are never
        ' shown.
        Do
            If PriorityClass(i) = "" Then Exit Do
            Select Case i
                Case 0
                    Check3D11.Text = PriorityClass(i)
                    Check3D11.Visible = True
                Case 1
                    Check3D12.Text = PriorityClass(i)
                    Check3D12.Visible = True
                Case 2
                    Check3D13.Text = PriorityClass(i)
                    Check3D13.Visible = True
                Case 3
                    Check3D16.Text = PriorityClass(i)
                    Check3D16.Visible = True
                Case 4
                    Check3D17.Text = PriorityClass(i)
                    Check3D17.Visible = True
                Case 5
                    Check3D18.Text = PriorityClass(i)
                    Check3D18.Visible = True
                Case 6
                    Check3D19.Text = PriorityClass(i)
                    Check3D19.Visible = True
            End Select
            i = i + 1
        Loop While i < 7
        ' i is still 0 only when the first entry was empty; in that case the whole priority frame
        ' is hidden.
        If i = 0 Then Frame3.Visible = False : Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000&)

        i = 0
        ' Same scheme for EffectOfChange. Note that slot 5 goes to Check3D15 and slot 6 to
        ' Check3D14, reversing the numeric order of those two controls.
        Do
            If EffectOfChange(i) = "" Then Exit Do
            Select Case i
                Case 0
                    Check3D6.Text = EffectOfChange(i)
                    Check3D6.Visible = True
                Case 1
                    Check3D7.Text = EffectOfChange(i)
                    Check3D7.Visible = True
                Case 2
                    Check3D8.Text = EffectOfChange(i)
                    Check3D8.Visible = True
                Case 3
                    Check3D9.Text = EffectOfChange(i)
                    Check3D9.Visible = True
                Case 4
                    Check3D10.Text = EffectOfChange(i)
                    Check3D10.Visible = True
                Case 5
                    Check3D15.Text = EffectOfChange(i)
                    Check3D15.Visible = True
                Case 6
                    Check3D14.Text = EffectOfChange(i)
                    Check3D14.Visible = True
            End Select
            i = i + 1
        Loop While i < 7
        If i = 0 Then Frame1.Visible = False : Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000&)
    End Sub

    ''' <summary>
    ''' F1 on any of these priority boxes opens user help; other keys do nothing.
    ''' </summary>
    Private Sub Check3D16_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D16.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
    End Sub
    Private Sub Check3D17_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D17.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
    End Sub
    Private Sub Check3D18_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D18.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
    End Sub

    Private Sub Check3D19_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D19.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
    End Sub
    Private Sub Check3D16_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3D16.MouseEnter
        On Error Resume Next
        HelpID = "PriorityClass"
    End Sub
    Private Sub Check3D17_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3D17.MouseEnter
        On Error Resume Next
        HelpID = "PriorityClass"
    End Sub

    Private Sub Check3D18_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3D18.MouseEnter
        On Error Resume Next
        HelpID = "PriorityClass"
    End Sub

    Private Sub Check3D19_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check3D19.MouseEnter
        On Error Resume Next
        HelpID = "PriorityClass"
    End Sub

    Private Sub Check3D16_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D16.MouseUp
        On Error Resume Next
        ' Outside edit mode the click is undone by restoring the state saved in checkarray(26),
        ' which makes the box effectively read-only.
        If Not ECOeditMode Then
            Check3D16.CheckState = checkarray(26)
            Exit Sub
        End If
        ' Marks the ECO as changed and relabels the save command so leaving the form will save.
        chgmade = True
        Me.mnuSave.Text = "Save and &Exit"
        ' If Check3D13 was checked, every other priority box is cleared, including Check3D13
        ' itself, so only the box just clicked stays set. If Check3D13 is unchecked, several boxes
        ' may be checked together.
        If Check3D13.CheckState = System.Windows.Forms.CheckState.Checked Then
            Check3D11.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D12.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D13.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D17.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D18.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D19.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        If ECOeditMode Then
            ' CheckState converts to 0 for Unchecked, 1 for Checked and 2 for Indeterminate. A
            ' total of 0 therefore means no priority is selected, and the frame caption switches
            ' to &HFF&.
            If CInt(Check3D11.CheckState) + CInt(Check3D12.CheckState) + CInt(Check3D13.CheckState) + CInt(Check3D16.CheckState) + CInt(Check3D17.CheckState) + CInt(Check3D18.CheckState) + CInt(Check3D19.CheckState) = 0 Then
                Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Else
                Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000&)
            End If
        End If
    End Sub
    Private Sub Check3D17_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D17.MouseUp
        On Error Resume Next
        ' Same pattern as Check3D16, restoring from checkarray(27) when not in edit mode.
        If Not ECOeditMode Then
            Check3D17.CheckState = checkarray(27)
            Exit Sub
        End If
        chgmade = True
        Me.mnuSave.Text = "Save and &Exit"
        If Check3D13.CheckState = System.Windows.Forms.CheckState.Checked Then
            Check3D11.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D12.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D16.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D13.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D18.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D19.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        If ECOeditMode Then
            If CInt(Check3D11.CheckState) + CInt(Check3D12.CheckState) + CInt(Check3D13.CheckState) + CInt(Check3D16.CheckState) + CInt(Check3D17.CheckState) + CInt(Check3D18.CheckState) + CInt(Check3D19.CheckState) = 0 Then
                Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Else
                Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000&)
            End If
        End If
    End Sub
    Private Sub Check3D18_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D18.MouseUp
        On Error Resume Next
        ' Same pattern, restoring from checkarray(28) when not in edit mode.
        If Not ECOeditMode Then
            Check3D18.CheckState = checkarray(28)
            Exit Sub
        End If
        chgmade = True
        Me.mnuSave.Text = "Save and &Exit"
        If Check3D13.CheckState = System.Windows.Forms.CheckState.Checked Then
            Check3D11.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D12.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D16.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D17.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D13.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D19.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        If ECOeditMode Then
            If CInt(Check3D11.CheckState) + CInt(Check3D12.CheckState) + CInt(Check3D13.CheckState) + CInt(Check3D16.CheckState) + CInt(Check3D17.CheckState) + CInt(Check3D18.CheckState) + CInt(Check3D19.CheckState) = 0 Then
                Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Else
                Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000&)
            End If
        End If
    End Sub

    Private Sub Check3D19_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D19.MouseUp
        On Error Resume Next
        ' Same pattern, restoring from checkarray(29) when not in edit mode.
        If Not ECOeditMode Then
            Check3D19.CheckState = checkarray(29)
            Exit Sub
        End If
        chgmade = True
        Me.mnuSave.Text = "Save and &Exit"
        If Check3D13.CheckState = System.Windows.Forms.CheckState.Checked Then
            Check3D11.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D12.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D16.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D17.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D18.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3D13.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        If ECOeditMode Then
            If CInt(Check3D11.CheckState) + CInt(Check3D12.CheckState) + CInt(Check3D13.CheckState) + CInt(Check3D16.CheckState) + CInt(Check3D17.CheckState) + CInt(Check3D18.CheckState) + CInt(Check3D19.CheckState) = 0 Then
                Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Else
                Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000&)
            End If
        End If
    End Sub

    Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveECO.Click
        On Error Resume Next
        ' Hands the save button's click to the commit menu handler, with cmdSaveECO as the sender.
        mnuCommit_Click(cmdSaveECO, New System.EventArgs())
    End Sub

    Public Sub TrivECODocReplace(ByVal origrev As String, ByVal replrev As String)
        On Error Resume Next
        Dim bomfn As String
        ' bomfn is the pending "+update" BOM for the original revision, and bomfn2 is the plain
        ' BOM it replaces.
        bomfn = NetworkDrive & "boms\" & ConverToDocPN(origrev) & "+update.BOM"
        Dim bomfn2 As String
        bomfn2 = NetworkDrive & "boms\" & ConverToDocPN(origrev) & ".BOM"

        Dim i As Integer
        If System.IO.File.Exists(bomfn) Then
            CpyFileOverwrite(bomfn, bomfn2, False)
            ' The pending update file is deleted only when the plain BOM now matches it, so a failed
            ' copy keeps it for another attempt.
            If BOMFilesMatch(bomfn, bomfn2) Then System.IO.File.Delete(bomfn)
            ' The BOM is reloaded into ListBOM only after a promotion attempt, and exported only
            ' when EXTDATA is set.
            LoadBOMfile(origrev, ListBOM)
            If EXTDATA Then ImpExp.ExportBOM(origrev, ListBOM)
        End If

        For i = 0 To NumberOfDocuments - 1
            ' Only documents whose type code is "A" or "B" are handled. Slot 0 is tried first.
            ' Slot 1 is used only when its name entry is non-empty, slot 0 matches neither
            ' revision, and slot 1 matches both.
            If doc(i, 0, 0) = "A" Or doc(i, 0, 0) = "B" Then
                If scandoc(i, 0, origrev) And scandoc(i, 0, replrev) Then
                    ReplaceDoc(origrev, replrev, i, 0)
                ElseIf doc(i, 1, 2) <> "" Then
                    If Not scandoc(i, 0, origrev) And Not scandoc(i, 0, replrev) And scandoc(i, 1, origrev) And scandoc(i, 1, replrev) Then
                        ReplaceDoc(origrev, replrev, i, 1)
                    End If
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Compares the two files byte for byte. Any read failure, such as a missing or locked file,
    ''' returns False, so the caller keeps the pending file.
    ''' </summary>
    Private Function BOMFilesMatch(ByVal fn1 As String, ByVal fn2 As String) As Boolean
        Try
            Return System.Linq.Enumerable.SequenceEqual(System.IO.File.ReadAllBytes(fn1), System.IO.File.ReadAllBytes(fn2))
        Catch
            Return False
        End Try
    End Function
    Public Sub ReplaceDoc(ByVal origrev As String, ByVal replrev As String, ByVal apind As Integer, ByVal appid As Integer)
        On Error Resume Next
        Dim origfn, replfn, targext As String
        ' targetextension is read right after the original's target is resolved, so the backup
        ' gets the original file's extension before the second getanytarget call runs.
        origfn = getanytarget(apind, appid, origrev)
        targext = targetextension
        replfn = getanytarget(apind, appid, replrev)

        ' Entries of type "RPNdir" or "FPNdir" are skipped, so no file is touched for them.
        If doc(apind, appid, 4) = "RPNdir" Or doc(apind, appid, 4) = "FPNdir" Then Exit Sub

' Stage 1 copies the original to a temp backup. Success is judged only by whether the file exists,
' because On Error Resume Next hides FileCopy exceptions. A retry jumps back here and gets a fresh
' temp name.
GetBakFn:
        Dim tempbakorig As String
        tempbakorig = GetTempFilename(False) & targext
        Cursor.Current = Cursors.WaitCursor
        If System.IO.File.Exists(tempbakorig) Then
            DeleteFile(tempbakorig, False)
        End If

        System.Windows.Forms.Application.DoEvents()
        FileCopy(origfn, tempbakorig)

        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        If Not System.IO.File.Exists(tempbakorig) Then

            Dim msgr As MsgBoxResult
            msgr = MsgBox("In the process of updating '" & doc(apind, appid, 1) & "' document, could not create a backup copy of the original to: '" & tempbakorig & "'.  Try again?  (NO leave the original document intact).", MsgBoxStyle.YesNo)
            If msgr = MsgBoxResult.Yes Then GoTo GetBakFn
            Exit Sub
        End If

' Stage 2 deletes the original. If the user declines a retry, the backup is removed and the
' original stays as it was.
DeleteSourceFB:
        Cursor.Current = Cursors.WaitCursor
        DeleteFile(origfn, False)
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        If System.IO.File.Exists(origfn) Then
            Dim msgr As MsgBoxResult
            msgr = MsgBox("In the process of replacing original '" & doc(apind, appid, 1) & "' document with updated version, " & ProductName & " could not delete the original.  Suggest closing any application that may have the document open.  Try deletion of original again?  (NO to leave the original document intact).", MsgBoxStyle.YesNo)
            If msgr = MsgBoxResult.Yes Then GoTo DeleteSourceFB
            DeleteFile(tempbakorig, False)
            Exit Sub
        End If

' Stage 3 copies the replacement onto the original's name. If the user declines a retry, the
' backup is copied back. The backup is deleted only when that restore produced the file, so a
' failed restore leaves the backup on disk.
WriteSourceFB:
        Cursor.Current = Cursors.WaitCursor
        FileCopy(replfn, origfn)
        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        If Not System.IO.File.Exists(origfn) Then
            Dim msgr As MsgBoxResult
            msgr = MsgBox("In the process of replacing original '" & doc(apind, appid, 1) & "' document with updated version, " & ProductName & " could not write to the original filename.  Suggest closing any application that may have the document open.  Try update of original again?  (NO to leave the original document intact).", MsgBoxStyle.YesNo)
            If msgr = MsgBoxResult.Yes Then
                GoTo WriteSourceFB
            Else
                FileCopy(tempbakorig, origfn)
                System.Windows.Forms.Application.DoEvents()
                If System.IO.File.Exists(origfn) Then DeleteFile(tempbakorig, False)
                Exit Sub
            End If
        End If

        ' On success, the replacement file and the backup are both removed, leaving only the
        ' updated original.
        DeleteFile(replfn, False)
        DeleteFile(tempbakorig, False)

    End Sub
    Private Sub mnuToPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToPrinter.Click
        On Error Resume Next
        ' The three output destinations act as a radio group: exactly one menu item stays checked.
        mnuToPrinter.Checked = True
        mnuToScreen.Checked = False
        mnuToFile.Checked = False
        ' Sends Alt+R to the focused window, which fires whichever control carries the &R
        ' accelerator, so the chosen destination takes effect.
        System.Windows.Forms.SendKeys.Send("%r")
    End Sub

    Private Sub mnuToScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToScreen.Click
        On Error Resume Next
        mnuToPrinter.Checked = False
        mnuToScreen.Checked = True
        mnuToFile.Checked = False
        System.Windows.Forms.SendKeys.Send("%r")
    End Sub

    Private Sub mnuToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToFile.Click
        On Error Resume Next
        mnuToPrinter.Checked = False
        mnuToScreen.Checked = False
        mnuToFile.Checked = True
        System.Windows.Forms.SendKeys.Send("%r")
    End Sub

    Public Sub CheckBOMDifferences()
        On Error Resume Next
        ' The BOM comparison button appears only when both the old and new parts have a BOM.
        cmdBOMDiff.Visible = BOMexists(lblOldPart.Text) And BOMexists(lblNewPart.Text)
    End Sub

    Private Sub cmdBOMDiff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBOMDiff.Click
        On Error Resume Next
        ' The new part is passed first and the old part second.
        MakeRedlineBOM(lblNewPart.Text, lblOldPart.Text)
    End Sub

    Private Sub Check7_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check7.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If

    End Sub
    Private Sub Check7_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check7.MouseEnter
        On Error Resume Next
        ' Records the help topic key for the stock disposition check box while the pointer is over
        ' it.
        HelpID = "StockDisposition"
    End Sub
End Class
