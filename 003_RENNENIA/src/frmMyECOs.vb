' Shows ECO, activity, import, sign-in or on-hold rows in a grid and builds text reports from
' them, with the window title choosing the layout. Load restores the window from shared twip-based
' size and position values, and FormClosed writes those values back, so both must keep using
' twips. Resize and PrepareReport test the upper-cased title for the same keywords in the same
' order, so a new view needs a matching branch in each. Double-clicking a row opens that part in
' frmECO while the shared current key is briefly swapped. Menu items and the Delete key prune grid
' rows, and reports are built from whatever rows remain.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmMyECOs
    Inherits System.Windows.Forms.Form
    Private Sub frmMyECOs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        InitializeForm(Me)
        System.Windows.Forms.Application.DoEvents()
        ' Stored values are in twips; a width or height under 300 twips or a negative position
        ' means the saved state is unusable. In that case it falls back to 10000 by 3000 twips at
        ' the origin, which is about 667 by 200 pixels at 96 DPI.
        If MyECOWidth < 300 Or MyECOHeight < 300 Or MyECOTop < 0 Or MyECOLeft < 0 Then
            MyECOHeight = 3000
            MyECOWidth = 10000
            MyECOTop = 0
            MyECOLeft = 0
            'resize the window
            Me.Height = VB6.TwipsToPixelsY(MyECOHeight)
            Me.Width = VB6.TwipsToPixelsX(MyECOWidth)
            Me.Top = VB6.TwipsToPixelsY(MyECOTop)
            Me.Left = VB6.TwipsToPixelsX(MyECOLeft)
            ' Only the Location part of the bounds is applied, so this pins the window to 0,0 and
            ' leaves the size just set unchanged.
            Me.SetBounds(0, 0, 0, 0, Windows.Forms.BoundsSpecified.Location)
        Else
            Me.Height = VB6.TwipsToPixelsY(MyECOHeight)
            Me.Width = VB6.TwipsToPixelsX(MyECOWidth)
            Me.Top = VB6.TwipsToPixelsY(MyECOTop)
            Me.Left = VB6.TwipsToPixelsX(MyECOLeft)
        End If
        ' Hiding the print item leaves only the screen and file report outputs reachable from the
        ' menu.
        mnuReportPrint.Visible = False

    End Sub

    Private Sub frmMyECOs_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        On Error Resume Next
        ' The grid keeps a fixed 15-pixel horizontal and 62-pixel vertical margin inside the form.
        ' Column widths below are shares of the grid width, chosen by title keyword.
        Grid.Width = Me.Width - 15
        Grid.Height = Me.Height - 62
        If InStr(UCase(Me.Text), "ACTIVITY") > 0 Then
            ' For example, a 700-pixel grid in an activity view gives 700/7 = 100, so PN, Desc and
            ' Usr get 95 each and Dt and Ref get 195 each. Non-integral shares are rounded when
            ' assigned, because Option Strict is off.
            PN.Width = (Grid.Width / 7) - 5
            Desc.Width = (Grid.Width / 7) - 5
            Dt.Width = (2 * (Grid.Width / 7)) - 5
            Usr.Width = (Grid.Width / 7) - 5
            Ref.Width = (2 * (Grid.Width / 7)) - 5
        ElseIf InStr(UCase(Me.Text), "IMPORT") > 0 Then
            ' Import and sign-in views size only four columns and on-hold views only three. Any
            ' column not set in a branch keeps the width it already had.
            PN.Width = (Grid.Width / 6) - 7
            Desc.Width = (Grid.Width / 6) - 7
            Dt.Width = (2 * (Grid.Width / 6)) - 7
            Usr.Width = (2 * (Grid.Width / 6)) - 7
        ElseIf InStr(UCase(Me.Text), "SIGNIN") > 0 Then
            PN.Width = (Grid.Width / 5) - 7
            Desc.Width = (Grid.Width / 5) - 7
            Dt.Width = (2 * (Grid.Width / 5)) - 7
            Usr.Width = (Grid.Width / 5) - 7
        ElseIf InStr(UCase(Me.Text), "ON HOLDS") > 0 Then
            PN.Width = (Grid.Width / 5) - 6
            Desc.Width = (3 * (Grid.Width / 5)) - 6
            Usr.Width = (Grid.Width / 5) - 6
        Else
            PN.Width = (Grid.Width / 7) - 5
            ' In the default ECO layout, Desc gets three sevenths of the grid and the other four
            ' columns copy PN's one-seventh share. At 700 pixels that is 295 for Desc and 95 for
            ' each of the others.
            Desc.Width = (3 * Grid.Width / 7) - 5
            Dt.Width = PN.Width
            Usr.Width = PN.Width
            Ref.Width = PN.Width
        End If
    End Sub

    Private Sub frmMyECOs_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        'Get the window height, Width, Top, Left position for later
        MyECOHeight = VB6.PixelsToTwipsY(Me.Height)
        MyECOWidth = VB6.PixelsToTwipsX(Me.Width)
        MyECOTop = VB6.PixelsToTwipsY(Me.Top)
        MyECOLeft = VB6.PixelsToTwipsX(Me.Left)
    End Sub

    Private Sub Grid_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        On Error Resume Next

        'if it's the open ECO list do nothing (the title is shown after InitializeForm's prefix)
        If Replace(Me.Text, TitleText & " - ", "") = "Open ECOs" Or Replace(Me.Text, TitleText & " - ", "") = "ECOs" Then Exit Sub

        If frmECO.Visible = True Then
            frmECO.Close()
        End If
        ' currentkey is a shared value and is restored at the end. Only this handler's calls see
        ' the clicked part number. VB names are case-insensitive, so CurrentKey below is the same
        ' variable.
        Dim SaveCurrentKey As String = currentkey
        Dim ans As MsgBoxResult

        'get the user selected part
        Dim sPN As String

        ' Only the first cell of the first selected row is used. When a tab or '+' appears after
        ' the first character, the value is cut at that separator with GetLeftOf. A separator in
        ' position 1 is left alone.
        sPN = Grid.SelectedRows(0).Cells(0).Value.ToString
        If InStr(sPN, TB) > 1 Then
            sPN = GetLeftOf(sPN, TB)
        End If

        If InStr(sPN, "+") > 1 Then
            sPN = GetLeftOf(sPN, "+")
        End If

        If Not IsPN(sPN) Then Exit Sub
        currentkey = sPN

        testforeco(sPN)
        ' View-only is the default. Edit mode is offered only when opeco is set and the user is
        ' the assignee, an administrator or an engineering manager, and it is logged as an EDIT
        ' event.
        ECOeditMode = False
        If opeco And (IsAssignee() Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR)) Then
            ans = MsgBox("Open in 'EDIT MODE'?  (NO for 'VIEW ONLY').", MsgBoxStyle.YesNo)

            If ans = MsgBoxResult.Yes Then
                LogEvent("EDIT", "ECO", CurrentKey)
                ECOeditMode = True
           End If
        End If
        GetDescription(CurrentKey)
        NewECO = False
        ' frmECO was closed above if it was showing, so it is reopened here for the newly selected
        ' part and brought to the front in normal state.
        frmECO.Show()
        frmECO.WindowState = System.Windows.Forms.FormWindowState.Normal
        frmECO.Focus()
        currentkey = SaveCurrentKey
    End Sub

    Private Sub Grid_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyUp
        On Error Resume Next
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Delete Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            Dim row As DataGridViewRow
            For Each row In Grid.SelectedRows
                Grid.Rows.Remove(row)
            Next
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    Private Sub Grid_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grid.MouseEnter
        On Error Resume Next
        ' Sets the shared HelpID to this view's help topic whenever the pointer enters the grid.
        HelpID = "ViewMyECOs"
    End Sub

    Private Sub mnuReportPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportPrint.Click
        On Error Resume Next
        ' All three report outputs rebuild frmNull.lstReport from the current grid first, so rows
        ' deleted from the grid never reach the report.
        PrepareReport(frmNull.lstReport)
        Call SetupPrinter(Me, frmNull.lstReport)
    End Sub

    ''' <summary>
    ''' Returns linein forced to exactly tlen characters, truncating or right-padding with spaces.
    ''' For example, "ABC" with 5 gives "ABC  ", and "ABCDEFG" with 5 gives "ABCDE".
    ''' </summary>
    Function setprintline(ByVal linein As String, ByVal tlen As Integer) As String
        On Error Resume Next
        Dim templine As String
        templine = ""
        templine = linein
        If Len(linein) > tlen Then
            templine = VB.Left(templine, tlen)
            setprintline = templine
            Exit Function
        ElseIf Len(linein) < tlen Then
            templine = templine & Space(tlen - Len(templine))
        End If
        setprintline = templine
    End Function

    Private Sub mnuReportScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportScreen.Click
        On Error Resume Next
        PrepareReport(frmNull.lstReport)
        ' The screen output writes the report to TEMPLOG.TXT under LocalDataPath and then opens
        ' that file with ViewFile.
        Call WriteFileList(LocalDataPath & "TEMPLOG.TXT", frmNull.lstReport, False)
        Call ViewFile(LocalDataPath & "TEMPLOG.TXT", "")
    End Sub

    Private Sub mnuReportFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReportFile.Click
        On Error Resume Next
        Dim LogFileName As String

        PrepareReport(frmNull.lstReport)
        Dim ans As MsgBoxResult
        Dim response1 As System.Windows.Forms.DialogResult

        ' A blank remembered export folder falls back to LocalDataPath, so the save dialog always
        ' starts in a real folder.
        If Trim(LastExportPath) = "" Then
            LastExportPath = LocalDataPath
        End If

        CommonDialog1Save.Title = "Select file for writing LOG"
        CommonDialog1Save.InitialDirectory = LastExportPath
        CommonDialog1Save.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        CommonDialog1Save.FileName = "CurLOG.TXT"
        response1 = CommonDialog1Save.ShowDialog
        ' An empty name or a Cancel response stops the export before anything is written or
        ' persisted.
        If CommonDialog1Save.FileName = "" Or response1 = Windows.Forms.DialogResult.Cancel Then Exit Sub
        LogFileName = CommonDialog1Save.FileName
        If LogFileName = "" Then Exit Sub

        LastExportPath = getpathfromfile(LogFileName)
        Dim rRegKey As String, rRegVal As String

        rRegKey = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
        rRegVal = "LastExportPath"
        ' The chosen folder is stored in the current user's registry under the LastExportPath
        ' value so that the next export starts there.
        Call ADVAPI32.RegSetValue(rRegKey, rRegVal, LastExportPath)

        Call WriteFileList(LogFileName, frmNull.lstReport, False)
        ' The offer to open the report appears only if the file exists after writing.
        If System.IO.File.Exists(LogFileName) Then
            ans = MsgBox("Open LOG report?", MsgBoxStyle.YesNo)
            If ans = MsgBoxResult.No Then Exit Sub
            Call LaunchFile(LogFileName)
        End If
    End Sub

    Sub PrepareReport(ByVal outlist As ListBox)
        On Error Resume Next
        outlist.Items.Clear()
        Dim i As Integer
        Dim s As String
        ' Keywords are tested in a fixed order, so a title containing both ACTIVITY and IMPORT
        ' takes the activity layout. The list gets a title line, a tab-separated column header and
        ' a blank line, then one line per grid row.
        If VB.InStr(UCase(Me.Text), "ACTIVITY") > 0 Then
            outlist.Items.Add("Part Number Activity Report")
            outlist.Items.Add("User" & TB & "Date" & TB & "Time" & TB & "Action" & TB & "Item" & TB & "P/N")
        ElseIf VB.InStr(UCase(Me.Text), "IMPORT") > 0 Then
            outlist.Items.Add("Document Import Report")
            outlist.Items.Add("User" & TB & "Date" & TB & "Time" & TB & "P/N")
        ElseIf VB.InStr(UCase(Me.Text), "SIGNIN") > 0 Then
            outlist.Items.Add("User Log in/out Activity Report")
            outlist.Items.Add("User" & TB & "Date" & TB & "Time" & TB & "Workstation")
        ElseIf VB.InStr(UCase(Me.Text), "ON HOLDS") > 0 Then
            outlist.Items.Add("Part Number 'ON HOLDS' Report for: " & username)
            outlist.Items.Add("P/N" & TB & "Description" & TB & "User")
        Else
            ' Among ECO lists, only the all-open, my-open and tree-history titles get a title
            ' line. Any other ECO view starts directly with the column header.
            If VB.InStr(UCase(Me.Text), "ALL OPEN") > 0 Then
                outlist.Items.Add("All Open ECOs Report")
            ElseIf VB.InStr(UCase(Me.Text), "MY OPEN") > 0 Then
                outlist.Items.Add("My Open ECOs Report")
            ElseIf VB.InStr(UCase(Me.Text), "ALL ECOS UNDER") > 0 Then
                outlist.Items.Add(DisplayPN(CurrentKey) & " Tree ECO History Report")
            End If
            outlist.Items.Add("P/N" & TB & "Date/Time" & TB & "Description" & TB & "User" & TB & "Type")
        End If
        outlist.Items.Add("")

        ' Every cell read uses ToString, so a row with an empty (Nothing) cell makes its whole
        ' assignment fail. Under Resume Next, s stays "" and a blank line is added for that row.
        For i = 0 To Grid.Rows.Count - 1
            s = ""
            If VB.InStr(UCase(Me.Text), "ACTIVITY") > 0 Then
                ' Cell 1 holds date and time separated by a space and is split into two columns.
                ' Cell 2 is skipped.
                s = Grid.Rows(i).Cells(0).Value.ToString & TB & GetLeftOf(Grid.Rows(i).Cells(1).Value.ToString, " ") & TB _
                    & GetRightOf(Grid.Rows(i).Cells(1).Value.ToString, " ") & TB & Grid.Rows(i).Cells(3).Value.ToString & TB _
                    & Grid.Rows(i).Cells(4).Value.ToString & TB & Grid.Rows(i).Cells(5).Value.ToString
                outlist.Items.Add(s)

            ElseIf VB.InStr(UCase(Me.Text), "IMPORT") > 0 Then
                s = Grid.Rows(i).Cells(0).Value.ToString & TB & GetLeftOf(Grid.Rows(i).Cells(1).Value.ToString, " ") & TB _
                    & GetRightOf(Grid.Rows(i).Cells(1).Value.ToString, " ") & TB & Grid.Rows(i).Cells(3).Value.ToString
                outlist.Items.Add(s)
                ' Import rows take two report lines, the second being a tab-indented "FROM:" line
                ' built from cell 4.
                s = TB & "FROM: " & Grid.Rows(i).Cells(4).Value.ToString
                outlist.Items.Add(s)

            ElseIf VB.InStr(UCase(Me.Text), "SIGNIN") > 0 Then
                s = Grid.Rows(i).Cells(0).Value.ToString & TB & GetLeftOf(Grid.Rows(i).Cells(1).Value.ToString, " ") & TB _
                    & GetRightOf(Grid.Rows(i).Cells(1).Value.ToString, " ") & TB & Grid.Rows(i).Cells(3).Value.ToString
                outlist.Items.Add(s)

            ElseIf VB.InStr(UCase(Me.Text), "ON HOLDS") > 0 Then

                ' On-hold reports take P/N from cell 0 and description and user from cells 3 and
                ' 4, matching the three-column header.
                s = Grid.Rows(i).Cells(0).Value.ToString & TB & Grid.Rows(i).Cells(3).Value.ToString & TB _
                    & Grid.Rows(i).Cells(4).Value.ToString
                outlist.Items.Add(s)
            Else
                s = Grid.Rows(i).Cells(0).Value.ToString & TB & Grid.Rows(i).Cells(1).Value.ToString _
                    & Grid.Rows(i).Cells(2).Value.ToString & TB & Grid.Rows(i).Cells(3).Value.ToString & TB & Grid.Rows(i).Cells(4).Value.ToString & TB & Grid.Rows(i).Cells(5).Value.ToString
                outlist.Items.Add(s)
            End If
        Next i
    End Sub

    Private Sub DeleteSelectedRowsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteSelectedRowsToolStripMenuItem.Click
        On Error Resume Next
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Dim row As DataGridViewRow
        For Each row In Grid.SelectedRows
            Grid.Rows.Remove(row)
        Next
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub DeleteUnselectedRowsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteUnselectedRowsToolStripMenuItem.Click
        On Error Resume Next
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Dim row As DataGridViewRow
        Dim selectedRows As DataGridViewSelectedRowCollection
        ' The current selection is captured before the grid is cleared, and each captured row is
        ' then added back, so the intent is that only the selected rows remain.
        selectedRows = Grid.SelectedRows
        Grid.Rows.Clear()
        For Each row In selectedRows
            Grid.Rows.Add(row)
        Next
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RemoveAboveFirstSelectedRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveAboveFirstSelectedRowToolStripMenuItem.Click
        On Error Resume Next
        'get index of first selected row
        If Grid.SelectedRows(0).Index = -1 Then Exit Sub

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Dim i As Integer
        ' The loop runs once per row above the first selected row, and each pass removes row 0.
        ' For example, with the selection at index 3, three passes remove rows 0 to 2, leaving the
        ' selected row on top.
        For i = Grid.SelectedRows(0).Index - 1 To 0 Step -1
            Grid.Rows.RemoveAt(0)
        Next i
        Cursor.Current = System.Windows.Forms.Cursors.Default
   End Sub

    Private Sub RemoveBelowFirstSelectedRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveBelowFirstSelectedRow.Click
        On Error Resume Next
        'get index of first selected row
        If Grid.SelectedRows(0).Index = -1 Then Exit Sub

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Dim i As Integer
        ' idx stays fixed while later rows shift into it. The For end bound is evaluated once, so
        ' with 10 rows and the selection at 3, idx is 4 and six removals at index 4 leave rows 0
        ' to 3.
        Dim idx As Integer = Grid.SelectedRows(0).Index + 1
        For i = idx To Grid.Rows.Count - 1
            Grid.Rows.RemoveAt(idx)

        Next i
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Grid_SortCompare(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles Grid.SortCompare

    End Sub

End Class
