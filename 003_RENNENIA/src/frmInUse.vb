' Shows the shared document reservations kept in CONFIG\docinuse.dat on PDM1.NetworkDrive as a
' grid, and lets the user release one of them. Each load, refresh or release reads the file into
' frmNull.lstInUse, and RefreshGrid builds one row per list line, so that list box is the state
' the handlers share. cmdRelease_Click finds the line that matches the selected row, then either
' deletes it or rewrites its mode field to WARN or KILL. It then writes the whole list back and
' rebuilds the grid. The window position is kept in PDM1.InUseTop and InUseLeft, in twips, between
' openings.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Public Class frmInUse

    Private Sub frmInUse_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next

        ' The position is stored in twips so that frmInUse_Load can convert it back to pixels with
        ' the matching TwipsToPixels calls.
        PDM1.InUseTop = VB6.Support.PixelsToTwipsY(Me.Top)
        PDM1.InUseLeft = VB6.Support.PixelsToTwipsX(Me.Left)

    End Sub

    Private Sub frmInUse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' The list must be filled before RefreshGrid, because the grid is built only from
        ' frmNull.lstInUse and never reads the file itself.
        PDM1.LoadfiletoListTrim(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)
        RefreshGrid()


        ' RefreshGrid already disables the button, so it stays off until a cell click enables it.
        ' Position is restored last, after the grid is built.
        cmdRelease.Enabled = False
        Me.Text = "All Reserved Documents"


        Me.Top = VB6.Support.TwipsToPixelsY(PDM1.InUseTop)
        Me.Left = VB6.Support.TwipsToPixelsX(PDM1.InUseLeft)
    End Sub

    Private Sub GridInUse_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridInUse.CellClick
        On Error Resume Next
        ' Any cell click enables release. cmdRelease_Click still checks that a row is selected.
        cmdRelease.Enabled = True
    End Sub
    Private Sub cmdRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRelease.Click
        Dim X As Integer
        Dim ans As Microsoft.VisualBasic.MsgBoxResult
        Dim tempstring As String, CurrentFileName As String, CurrentDocIND As String, CurrentComputerName As String, CurrentDocAPP As String, CurrentUser As String
        Dim CurrentProcHWND As String
        On Error Resume Next
        ' The button is disabled up front. On the early Exit Sub paths below it stays off, because
        ' RefreshGrid is skipped.
        cmdRelease.Enabled = False
        If GridInUse.SelectedRows.Count < 1 Then
            MsgBox("No document selected.")
            Exit Sub
        End If
        Dim RowNumber As Integer
        ' The row index is captured before the selection is cleared below, so every later Cells
        ' lookup uses this saved index.
        RowNumber = GridInUse.SelectedRows.Item(0).Index
        ' The file is reread so the match and the write-back use the current shared contents
        ' rather than the lines the grid was built from. Another user's changes since the last
        ' refresh are kept.
        PDM1.LoadfiletoListTrim(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)
        'Cycle thru all files reserved
        If GridInUse.SelectedRows.Count > 0 Then GridInUse.SelectedRows(0).Selected = False
        ' Only the first matching line is changed, because every branch ends at Exit For. That
        ' makes RemoveAt(X) safe inside the loop. If nothing matches, nothing is written and the
        ' grid is just refreshed.
        For X = 0 To (frmNull.lstInUse.Items.Count - 1)
            tempstring = frmNull.lstInUse.Items(X).ToString
            CurrentFileName = PDM1.GetLineArg(tempstring, 1)
            CurrentUser = PDM1.GetLineArg(tempstring, 2)
            CurrentDocIND = PDM1.GetLineArg(tempstring, 4)
            CurrentDocAPP = PDM1.GetLineArg(tempstring, 5)
            ' A line matches on file name, user, document index and application, taken from grid
            ' columns 7, 9, 5 and 6. Lines already marked KILL or WARN never match, just as
            ' RefreshGrid never shows them.
            If CurrentFileName = GridInUse.Rows.Item(RowNumber).Cells(7).Value.ToString And _
                CurrentUser = GridInUse.Rows.Item(RowNumber).Cells(9).Value.ToString And _
                CurrentDocIND = GridInUse.Rows.Item(RowNumber).Cells(5).Value.ToString And _
                CurrentDocAPP = GridInUse.Rows.Item(RowNumber).Cells(6).Value.ToString And _
                PDM1.GetLineArg(tempstring, 8) <> "KILL" And _
                PDM1.GetLineArg(tempstring, 8) <> "WARN" Then
                ' The name is trimmed and upper-cased, so the comparison with PDM1.computername
                ' below only succeeds if that value is also upper case.
                CurrentComputerName = Trim(UCase(PDM1.GetLineArg(tempstring, 6)))
                ' Column 10 is NO when the reserving computer was not found on the network. In
                ' that case the line is deleted outright, with no prompt.
                If GridInUse.Rows.Item(RowNumber).Cells(10).Value.ToString <> "YES" Then
                    frmNull.lstInUse.Items.RemoveAt(X)
                    ' Under On Error Resume Next, clearing Err here means the check below sees
                    ' only a failure raised by the write. Reloading after a failure puts the list
                    ' back to the file's contents.
                    Err.Clear()
                    PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                    If Err.Number = 0 Then
                        MsgBox("Document reservation has been removed.")
                    Else
                        MsgBox("Document reservation could not be removed because the shared file could not be written.")
                        PDM1.LoadfiletoListTrim(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)
                    End If
                Else
                    'Current computer to remove
                    If CurrentUser = PDM1.UserName And _
                        CurrentComputerName = PDM1.computername Then
                        ' Field 7 holds a window handle. "0", or a handle whose window no longer
                        ' exists, falls through to a plain delete.
                        CurrentProcHWND = Trim(PDM1.GetLineArg(tempstring, 7))
                        If CurrentProcHWND <> "0" And PDM1.WindowPresent(CurrentProcHWND) Then
                            '1. Ask if user wants to kill process and remove document from list
                            'KILL PROCESS
                            Dim Temp As IntPtr : Temp = New IntPtr(CLng(CurrentProcHWND))
                            If GridInUse.Rows.Item(RowNumber).Cells(4).Value.ToString = "VIEW" Then
                                frmNull.lstInUse.Items.RemoveAt(X)
                                PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                                ans = MsgBox("Document reservation has been removed.  WARNING! - The file is open for viewing on your workstation.  Close your viewing application for this document as well?", MsgBoxStyle.YesNoCancel)
                                ' The reservation is already gone whatever is answered here; only the
                                ' window close depends on it.
                                If ans = MsgBoxResult.Yes Then
                                    ADVAPI32.PostMessage(Temp, 16, CType(0, IntPtr), CType(0, IntPtr))
                                End If
                            Else
                                ans = MsgBox("WARNING! - The file is open for editing on your workstation.  Removing this document's reservation without closing your editing application may cause loss of work.  Continue to remove document's reservation?", MsgBoxStyle.YesNoCancel)
                                ' The editing application is brought forward after the prompt,
                                ' whatever the answer is. No, or Cancel, leaves the reservation in
                                ' place and skips the grid refresh.
                                ADVAPI32.AppToForeground(CurrentProcHWND, 1)
                                If ans = MsgBoxResult.Yes Then
                                    frmNull.lstInUse.Items.RemoveAt(X)
                                    PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                                Else
                                    Exit Sub
                                End If
                            End If
                        Else
                            frmNull.lstInUse.Items.RemoveAt(X)
                            PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                        End If
                    Else
                        ' Another user's online computer: an EDIT reservation is marked WARN only
                        ' after confirmation. A file name ending in a backslash is deleted without
                        ' asking.
                        If GridInUse.Rows.Item(RowNumber).Cells(4).Value.ToString = "EDIT" Then
                            If Strings.Right(CurrentFileName, 1) <> "\" Then
                                ans = MsgBox("WARNING!  Document file may be in use for editing by " & CurrentUser & " on computer " & CurrentComputerName & ".  Removing this document's reservation while an editing application is running may cause loss of " & CurrentUser & "'s work.  Continue to remove document's reservation?", MsgBoxStyle.YesNoCancel)
                                If ans = MsgBoxResult.Yes Then
                                    MsgBox(CurrentUser & " will be warned of the removal of their document reservation.")
                                    'WARN PROCESS to remove document from list
                                    frmNull.lstInUse.Items(X) = PDM1.GetLineArg(tempstring, 1) & PDM1.TB & PDM1.GetLineArg(tempstring, 2) & PDM1.TB & PDM1.GetLineArg(tempstring, 3) & PDM1.TB & PDM1.GetLineArg(tempstring, 4) & PDM1.TB & PDM1.GetLineArg(tempstring, 5) & PDM1.TB & PDM1.GetLineArg(tempstring, 6) & PDM1.TB & PDM1.GetLineArg(tempstring, 7) & PDM1.TB & "WARN" & PDM1.TB & PDM1.GetLineArg(tempstring, 9)
                                    PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                                Else
                                    Exit Sub
                                End If
                            Else
                                frmNull.lstInUse.Items.RemoveAt(X)
                                PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                            End If
                        Else
                            'WARN PROCESS to remove document from list
                            frmNull.lstInUse.Items(X) = PDM1.GetLineArg(tempstring, 1) & PDM1.TB & PDM1.GetLineArg(tempstring, 2) & PDM1.TB & PDM1.GetLineArg(tempstring, 3) & PDM1.TB & PDM1.GetLineArg(tempstring, 4) & PDM1.TB & PDM1.GetLineArg(tempstring, 5) & PDM1.TB & PDM1.GetLineArg(tempstring, 6) & PDM1.TB & PDM1.GetLineArg(tempstring, 7) & PDM1.TB & "KILL" & PDM1.TB & PDM1.GetLineArg(tempstring, 9)
                            PDM1.WriteFileList(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                        End If
                    End If
                End If
                Exit For
            End If

        Next
        RefreshGrid()
    End Sub



    Sub RefreshGrid() 'Added on 12/27/2007 1.2.2.365
        Dim X As Integer
        Dim tempicon As Icon
        Dim tempstring As String
        ' The twelve slots match grid columns 0 to 11, and every slot is assigned for each shown
        ' line, so reusing the array across rows carries no stale values.
        Dim rowdata(11) As Object
        Dim tempfilename As String
        On Error Resume Next

        ' Called once before the loop, ahead of the IsComputerOnNetwork checks made for each row.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Cycle once to display docinuse
        PDM1.LoadComputersOnNetwork(False, 0, 0)
        ' Old rows are cleared first, so after a refresh the grid reflects only the current list.
        GridInUse.Rows.Clear()
        For X = 0 To (frmNull.lstInUse.Items.Count - 1)
            tempstring = frmNull.lstInUse.Items(X).ToString
            'displayed UNLESS MARKED AS "KILL"
            If PDM1.GetLineArg(tempstring, 8) <> "KILL" And PDM1.GetLineArg(tempstring, 8) <> "WARN" Then
                rowdata(0) = PDM1.DisplayPN(PDM1.GetLineArg(tempstring, 1))
                ' Reset for each row, so an icon extraction that fails (silently, under On Error
                ' Resume Next) falls back to image 15 instead of reusing the previous row's icon.
                tempicon = Nothing
                ' Val turns the index and application fields into numbers. For example, "12" gives
                ' 12, and non-numeric text gives 0.
                tempicon = Icon.ExtractAssociatedIcon(PDM1.getanytarget(Val(PDM1.GetLineArg(tempstring, 4)), Val(PDM1.GetLineArg(tempstring, 5)), PDM1.GetLineArg(tempstring, 1)))

                If tempicon Is Nothing Then
                    rowdata(1) = frmDocs.ImageList3.Images(15)
                Else
                    rowdata(1) = tempicon.ToBitmap
                End If

                rowdata(2) = PDM1.doc(Val(PDM1.GetLineArg(tempstring, 4)), Val(PDM1.GetLineArg(tempstring, 5)), 2)
                rowdata(3) = PDM1.GetLineArg(tempstring, 3)
                rowdata(4) = PDM1.GetLineArg(tempstring, 8)
                rowdata(5) = PDM1.GetLineArg(tempstring, 4)
                rowdata(6) = PDM1.GetLineArg(tempstring, 5)
                rowdata(7) = PDM1.GetLineArg(tempstring, 1)
                rowdata(8) = PDM1.GetLineArg(tempstring, 7)
                rowdata(9) = PDM1.GetLineArg(tempstring, 2)
                ' The YES or NO value in column 10 decides which branch cmdRelease_Click takes
                ' when this row is released.
                If PDM1.IsComputerOnNetwork(PDM1.GetLineArg(tempstring, 6)) = True Then
                    rowdata(10) = "YES"
                Else
                    rowdata(10) = "NO"
                End If

                'Add file in use column
                tempfilename = PDM1.getanytarget(Val(PDM1.GetLineArg(tempstring, 4)), Val(PDM1.GetLineArg(tempstring, 5)), PDM1.GetLineArg(tempstring, 1))
                '1.2.2.365
                'Add ?) to filename if can't see for Windows 7
                If Strings.Right(tempfilename, 1) = "\" Then
                    ' A target ending in a backslash is not a file path, so FileInUse is not asked
                    ' and the column shows "?".
                    rowdata(11) = "?"
                Else
                    If PDM1.FileInUse(tempfilename) Then
                        rowdata(11) = "YES"
                    Else
                        rowdata(11) = "NO"
                    End If
                End If
                ' end add file in use column

                GridInUse.Rows.Add(rowdata)
            End If
        Next
        ' Rows.Add can leave a row selected, so the selection is cleared and the button disabled,
        ' forcing a fresh click before a release.
        cmdRelease.Enabled = False
        If GridInUse.SelectedRows.Count > 0 Then GridInUse.SelectedRows(0).Selected = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        On Error Resume Next
        Me.Close()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        On Error Resume Next
        ' Rereads the shared file, so reservations added or released elsewhere since the last load
        ' appear.
        PDM1.LoadfiletoListTrim(PDM1.NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)
        RefreshGrid()
    End Sub

End Class
