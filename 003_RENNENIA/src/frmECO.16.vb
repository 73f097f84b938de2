' Handles part of the ECO form's user interaction. Mouse-up handlers for Check7 and Check8 keep
' Check2, Check5, Check7 and Check8 mutually exclusive and colour Frame4 by whether any box is
' ticked. The four approval option buttons pass a letter code to ApproveButtonAction and then
' clear themselves. SetUndoMenu enables the undo and un-implement menus from user rights and
' ECOType. lstApprovals holds status rows above a "*****" marker and a history log below it;
' AddtoApprovals, ResetApprovalFile and the approval report all locate that marker before working.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    Private Sub Check7_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check7.MouseUp
        On Error Resume Next
        ' Outside edit mode the click is undone by putting back the state stored in
        ' checkarray(22), so the box cannot change.
        If Not ECOeditMode Then
            Check7.CheckState = checkarray(22)
            Exit Sub
        End If
        chgmade = True
        mnuSave.Text = "Save and &Exit"
        ' Ticking Check7 clears Check5, Check2 and Check8, so at most one of these four stays
        ' ticked.
        If Check7.CheckState = CheckState.Checked Then
            Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        If ECOeditMode Then
            ' CheckState values add up (Unchecked is 0), so a sum of 0 means no box is ticked; for
            ' example, after unticking the only ticked box the frame turns red, and any tick gives
            ' the &H8000 colour.
            If (Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState) = 0 Then
                Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(vbRed))
            Else
                Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
            End If
        End If
    End Sub

    Private Sub optAprvl1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl1.MouseDown
        On Error Resume Next
        ' Passes the code "M", the button's current forecolour as an OLE integer, the mouse
        ' arguments and its ImageKey; the other buttons send "F", "P" and "Q", matching the row
        ' prefixes that ResetApprovalFile scans.
        ApproveButtonAction("M", System.Drawing.ColorTranslator.ToOle(optAprvl1.ForeColor), e, optAprvl1.ImageKey)
    End Sub

    Private Sub optAprvl1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAprvl1.MouseEnter
        On Error Resume Next
        ' Stores the help topic for the control under the pointer; all four approval buttons share
        ' the same topic.
        HelpID = "ECOappAck"
    End Sub

    Private Sub optAprvl2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl2.MouseDown
        On Error Resume Next
        ApproveButtonAction("F", System.Drawing.ColorTranslator.ToOle(optAprvl2.ForeColor), e, optAprvl2.ImageKey)
    End Sub

    Private Sub optAprvl2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAprvl2.MouseEnter
        On Error Resume Next
        HelpID = "ECOappAck"
    End Sub

    Private Sub optAprvl3_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl3.MouseDown
        On Error Resume Next
        ApproveButtonAction("P", System.Drawing.ColorTranslator.ToOle(optAprvl3.ForeColor), e, optAprvl3.ImageKey)
    End Sub

    Private Sub optAprvl3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAprvl3.MouseEnter
        On Error Resume Next
        HelpID = "ECOappAck"
    End Sub


    Private Sub optAprvl4_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl4.MouseDown
        On Error Resume Next
        ApproveButtonAction("Q", System.Drawing.ColorTranslator.ToOle(optAprvl4.ForeColor), e, optAprvl4.ImageKey)
    End Sub

    Private Sub optAprvl4_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAprvl4.MouseEnter
        On Error Resume Next
        HelpID = "ECOappAck"
    End Sub

    ''' <summary>
    ''' Both menus start disabled, and each one is enabled only when a rule below allows it, so
    ''' every call reflects the current state.
    ''' </summary>
    Public Sub SetUndoMenu()
        On Error Resume Next
        mnuUndo.Enabled = False
        mnuUnimpl.Enabled = False
        Dim isOpener As Boolean = False
        ' lblOpenBy may hold two names joined by "/"; a user who matches either side, for example
        ' "A" in "A/B", counts as the opener.
        If InStr(lblOpenBy.Text, "/") > 0 Then
            If UserName = GetLeftOf(lblOpenBy.Text, "/") Or UserName = GetRightOf(lblOpenBy.Text, "/") Then isOpener = True
        Else
            If UserName = lblOpenBy.Text Then isOpener = True
        End If
        ' Only engineering managers, administrators or the opener get past this test; everyone
        ' else keeps both menus disabled.
        If IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Or isOpener Then
            'If topeco or Root eco and approvals active eco
            If (ECOType = 1 And topeco(RootECO)) Or (ECOType = 2) Then
                mnuUndo.Enabled = True
                'microfiche/manual change
            ElseIf (ECOType = 4 And opeco) Then
                mnuUndo.Enabled = True
                'prototype approval
            ElseIf (ECOType = 3) Then
                mnuUndo.Enabled = True
                'revision change
            ElseIf (ECOType = 5) Then
                mnuUndo.Enabled = True
            End If
            ' When cmdNextECO is hidden, an ECO already marked "~Un-Implemented" in lblNewPart
            ' cannot be undone, and un-implement is offered only for ECOType 1 or 2 with opeco
            ' set.
            If Not cmdNextECO.Visible Then
                If InStr(lblNewPart.Text, "~Un-Implemented") > 0 Then
                    mnuUndo.Enabled = False
                End If
                If opeco And (ECOType = 2 Or ECOType = 1) Then mnuUnimpl.Enabled = True
            End If
        End If
    End Sub

    Private Sub Check8_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Check8.KeyUp
        ' KeyAscii holds the key code, not a character, so it can be compared directly with
        ' Keys.F1.
        Dim KeyAscii As Integer = e.KeyCode
        On Error Resume Next
        Select Case KeyAscii
            Case System.Windows.Forms.Keys.F1
                LaunchUserHelp()
        End Select
    End Sub


    Private Sub Check8_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check8.MouseEnter
        On Error Resume Next
        HelpID = "StockDisposition"
    End Sub

    Private Sub Check8_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check8.MouseUp
        On Error Resume Next
        If Not ECOeditMode Then
            ' Same guard as Check7 but with checkarray(30); ticking Check8 clears Check5, Check2
            ' and Check7.
            Check8.CheckState = checkarray(30)
            Exit Sub
        End If
        chgmade = True
        mnuSave.Text = "Save and &Exit"
        If Check8.CheckState = CheckState.Checked Then
            Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check7.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
        If ECOeditMode Then
            If (Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState) = 0 Then
                Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(vbRed))
            Else
                Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
            End If
        End If
    End Sub

    Private Sub optAprvl1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl1.MouseUp
        On Error Resume Next
        ' Clearing the option on mouse-up stops the button from staying selected, so the same
        ' button can be pressed again later.
        optAprvl1.Checked = False
    End Sub

    Private Sub optAprvl2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl2.MouseUp
        On Error Resume Next
        optAprvl2.Checked = False
    End Sub

    Private Sub optAprvl3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl3.MouseUp
        On Error Resume Next
        optAprvl3.Checked = False
    End Sub

    Private Sub optAprvl4_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl4.MouseUp
        On Error Resume Next
        optAprvl4.Checked = False
    End Sub

    Private Sub optAprvl5_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles optAprvl5.MouseUp
        On Error Resume Next
        optAprvl5.Checked = False
    End Sub

    Private Sub mnuUnimpl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnimpl.Click
        On Error Resume Next
        ' Un-implement reuses the undo handler and passes mnuUnimpl as the sender.
        mnuUndo_Click(mnuUnimpl, e)
    End Sub
    Public Sub ResetApprovalFile()
        On Error Resume Next
        ' Does nothing unless an approval file name is set and that file exists on disk.
        If currentaprvlfile = "" Then Exit Sub
        If Not System.IO.File.Exists(currentaprvlfile) Then Exit Sub
        Dim tlstr As String
        Dim loopcounter As Integer
        For loopcounter = 0 To lstApprovals.Items.Count - 1
            tlstr = lstApprovals.Items(loopcounter).ToString
            ' Stops at the marker so that history entries below it are never rewritten.
            If tlstr = "*****" Then Exit For
            ' Only rows beginning with M, F, P, Q or T are approval status rows.
            If Microsoft.VisualBasic.Left(tlstr, 1) = "M" Or Microsoft.VisualBasic.Left(tlstr, 1) = "F" Or Microsoft.VisualBasic.Left(tlstr, 1) = "P" Or Microsoft.VisualBasic.Left(tlstr, 1) = "Q" Or Microsoft.VisualBasic.Left(tlstr, 1) = "T" Then
                If InStr(tlstr, "~W") > 0 Then
                    ' Rows containing "~W" keep their status in argument 3, and other rows keep it
                    ' in argument 2; a status of "1" is rewritten as "2". For example, "M " TB "1"
                    ' becomes "M " TB "2", and any later arguments are dropped.
                    If GetLineArg(tlstr, 3) = "1" Then lstApprovals.Items(loopcounter) = Microsoft.VisualBasic.Left(tlstr, 1) & " " & TB & "~W" & TB & "2"
                Else
                    If GetLineArg(tlstr, 2) = "1" Then lstApprovals.Items(loopcounter) = Microsoft.VisualBasic.Left(tlstr, 1) & " " & TB & "2"
                End If
            End If
        Next
        ' Logs the editing user with the date and time, then saves the list so the reset statuses
        ' and the log entry are written together.
        AddtoApprovals(UserName & ", ECO EDIT, " & Today & " " & TimeOfDay)
        SaveApproval()
    End Sub
    Public Sub AddtoApprovals(ByVal tstr As String)
        On Error Resume Next
        Dim loopcounter As Integer
        ' StringInList returns -1 when the marker is missing.
        loopcounter = StringInList(lstApprovals, "*****", True, 0)
        If loopcounter = -1 Then
            ' With no marker, a new log section is started: marker, entry, then a blank separator
            ' line.
            lstApprovals.Items.Add("*****")
            lstApprovals.Items.Add(tstr)
            lstApprovals.Items.Add("")
        Else
            ' Both inserts go to the index just after the marker, so the entry ends up above its
            ' blank line; with the marker at 4, the entry lands at 5 and the blank at 6. The
            ' newest entry is therefore always first.
            lstApprovals.Items.Insert(loopcounter + 1, "")
            lstApprovals.Items.Insert(loopcounter + 1, tstr)
        End If
    End Sub
    Private Sub ApprovalReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApprovalReportToolStripMenuItem.Click
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the report is built.
        System.Windows.Forms.Application.DoEvents()
        lstPrint.Items.Clear()
        Dim loopcounter As Integer
        Dim DefaultPrinter As String
        Dim Response As System.Windows.Forms.DialogResult
        loopcounter = StringInList(lstApprovals, "*****", True, 0)
        ' Without a marker, lstPrint stays empty, but the chosen output step still runs.
        If loopcounter > -1 Then
            lstPrint.Items.Add("")
            ' Format "ddddd ttttt" gives the short date and time of the moment the report is
            ' printed.
            lstPrint.Items.Add(CmpnyNm & ", " & VB6.Format(Now, "ddddd ttttt"))
            DefaultPrinter = "ECO Approval report for: " & DisplayPN(CurrentKey) & ", " & Trim(ReturnDescription(CurrentKey))
            ' The title line is capped at 84 characters.
            If Len(DefaultPrinter) > 84 Then DefaultPrinter = Microsoft.VisualBasic.Left(DefaultPrinter, 84)
            lstPrint.Items.Add(DefaultPrinter)
            lstPrint.Items.Add("----------------------------------------------------------------")
            'We need to print the contents of lstapprovals from loopcounter+1 on
            For loopcounter = loopcounter + 1 To lstApprovals.Items.Count - 1
                lstPrint.Items.Add(lstApprovals.Items(loopcounter))
            Next
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If (mnuToPrinter.Checked = True) Then
            ' Printing stops here if SetupPrinter reports failure.
            If SetupPrinter(Me, lstPrint) = False Then Exit Sub
        ElseIf (mnuToScreen.Checked = True) Then
            ' Screen output goes through a fixed report file under LocalDataPath, which is then
            ' opened for viewing.
            WriteFileList(LocalDataPath & CmpnyECOname & "RPT.TXT", lstPrint, False)
            ViewFile(LocalDataPath & CmpnyECOname & "RPT.TXT", "")
        Else

            CommonDialog1Save.Title = "Select file for writing " & CmpnyECOname & " Report"
            CommonDialog1Save.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
            CommonDialog1Save.FileName = CmpnyECOname & "RPT.TXT"
            Response = CommonDialog1Save.ShowDialog()
            ' The report is not written if the dialog is cancelled or the file name is empty.
            If CommonDialog1Save.FileName = "" Or (Response = System.Windows.Forms.DialogResult.Cancel) Then Exit Sub
            WriteFileList(CommonDialog1Save.FileName, lstPrint, False)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub lstChgAfcts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstChgAfcts.SelectedIndexChanged

    End Sub
End Class
