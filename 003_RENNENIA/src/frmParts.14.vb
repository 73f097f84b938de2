' Imports part-number prefixes and their descriptions from an Excel, CSV or tab-delimited file
' into the prefix grid GridPrfx, then saves the grid and writes a per-line report. Every format is
' first turned into tab-separated lines in frmNull.lstFileSorted, which is then used as the common
' input for parsing. Each line is split with GetLineArg. A prefix already in the grid only has its
' description replaced. A new prefix is added only when its length equals prfxcharlen. OK or ERROR
' results are appended to the list lines, and the list is saved as the report.
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form


    Public Sub mnuImpPref_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImpPref.Click
        Dim xlApp, xlBk, xlSht, xlRng As Object, aryTemp(0 To 2) As String
        Dim i, j As Integer
        Dim eRow As Integer
        Dim eCol As Integer
        Dim response As MsgBoxResult
        Dim ColumnLine, StateSelection, PNPrefix, PNDescription, Buffer As String
        response = MsgBox("This action will add to " & Me.ProductName & "'s existing Part Number Prefix List.  It is recommended that the '" & NetworkDrive & "parts\' folder is backed up before the import process is started.  Invalid prefixes or duplicates will be ignored.  Make sure to first close the application from which the import file was created.  For Excel files, import data must be contained in 'Sheet1'.  PROCEED?", MsgBoxStyle.YesNo)
        If response = MsgBoxResult.No Then Exit Sub
        Try
            ' A blank saved path falls back to LocalDataPath, so the dialog always opens in a real
            ' folder.
            If Trim(LastImportPath) = vbNullString Then LastImportPath = LocalDataPath
            diaImportOpen.Title = "Master Parts Prefixes Import"
            diaImportOpen.InitialDirectory = LastImportPath
            diaImportOpen.Filter = "Excel Files (*.XLSX, XLS)|*.XLS*|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            diaImportOpen.FileName = "MPL Prefixes"
            Dim DR = diaImportOpen.ShowDialog()
            If diaImportOpen.FileName = vbNullString Or DR = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Dim ImportFile = diaImportOpen.FileName
            LastImportPath = getpathfromfile(ImportFile)
            ' Saves the chosen folder in the registry so the next import opens there, and so the
            ' report is written next to the import file.
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", LastImportPath)
            Cursor.Current = Cursors.WaitCursor
            ' A substring test on the upper-cased extension, so both .xls and .xlsx take the Excel
            ' path.
            If InStr(UCase(GetFileExtension(ImportFile)), "XLS") > 0 Then
                frmNull.lstFileSorted.Items.Clear()
                xlApp = CreateObject("excel.application")
                ' Val reads the leading number of the Version string, so any version below 9 stops
                ' the import before a workbook is opened.
                If Val(xlApp.Version) < 9 Then
                    MsgBox("Excel import only works with Excel versions 2000 or later.")
                    xlApp.Quit()
                    Exit Sub
                End If
                xlBk = xlApp.Workbooks.Open(ImportFile)
                xlSht = xlBk.Worksheets("Sheet1")
                xlRng = xlSht.usedrange
                StateSelection = ""
                ' Reads every cell of Sheet1's used range and joins the cells of each row with
                ' tabs, matching the layout of tab-delimited files; rows that trim to nothing are
                ' skipped.
                For eRow = 1 To xlRng.Rows.Count
                    StateSelection = ""
                    For eCol = 1 To xlRng.Columns.Count
                        StateSelection = StateSelection & xlRng.cells(eRow, eCol).value & TB
                    Next eCol
                    ' Drops the trailing tab added after the last column.
                    StateSelection = Trim(Strings.Left(StateSelection, Len(StateSelection) - 1))
                    If StateSelection <> vbNullString Then frmNull.lstFileSorted.Items.Add(StateSelection)
                Next eRow
                xlBk.Close()
                xlApp.Quit()
                xlApp.Caption = Me.ProductName & " Import" & TimeOfDay
            ElseIf InStr(UCase(GetFileExtension(ImportFile)), "CSV") > 0 Then
                LoadfiletoList(ImportFile, frmNull.lstFileSorted)
                For i = 0 To frmNull.lstFileSorted.Items.Count - 1
                    ' Commas outside quoted fields become tabs and the quotes are removed, so that
                    ' GetLineArg reads CSV lines the same way as tab-delimited ones.
                    Buffer = CsvLineToTabs(frmNull.lstFileSorted.Items(i).ToString)
                    SetItemString(frmNull.lstFileSorted, i, Buffer)
                Next i
            Else
                LoadfiletoList(ImportFile, frmNull.lstFileSorted)
            End If
            If frmNull.lstFileSorted.Items.Count > 0 Then
                For i = 0 To frmNull.lstFileSorted.Items.Count - 1
                    StateSelection = frmNull.lstFileSorted.Items(i).ToString
                    PNPrefix = Trim(UCase(GetLineArg(StateSelection, 1)))
                    PNDescription = Trim(GetLineArg(StateSelection, 2))
                    ' Looks for an exact match between the trimmed, upper-cased prefix and column
                    ' 0. On a match, only the description is overwritten and no status is added to
                    ' that report line.
                    For j = 0 To GridPrfx.Rows.Count - 1
                        ColumnLine = GridPrfx.Rows(j).Cells(0).Value.ToString
                        If ColumnLine = PNPrefix Then
                            GridPrfx.Rows(j).Cells(1).Value = PNDescription
                            Exit For
                        End If
                    Next j
                    ' When no row matches, the loop runs to the end and leaves j equal to
                    ' Rows.Count. For example, with 3 grid rows, j ends at 3, and this test marks
                    ' the prefix as new.
                    If j >= GridPrfx.Rows.Count Then
                        ' If prfxcharlen were 3, "AB" and "ABCD" would get ERROR:INVALID PREFIX. A
                        ' prefix that repeats later in the file is found in the grid the second
                        ' time, so only its description is updated.
                        If Len(PNPrefix) = prfxcharlen Then
                            aryTemp(0) = PNPrefix
                            aryTemp(1) = PNDescription
                            GridPrfx.Rows.Add(aryTemp)
                            SetItemString(frmNull.lstFileSorted, i, frmNull.lstFileSorted.Items(i).ToString & TB & "OK:" & PNPrefix)
                        Else
                            SetItemString(frmNull.lstFileSorted, i, frmNull.lstFileSorted.Items(i).ToString & TB & "ERROR:INVALID PREFIX")
                        End If
                    End If
                Next i
                ' The whole grid, with updates and additions, is written back to the shared prefix
                ' file.
                WriteFileGridData(NetworkDrive & "parts\rennenia.PRF", GridPrfx, False)
                Cursor.Current = Cursors.Default
                WriteFileList(LastImportPath & "Prefix Import Report.TXT", frmNull.lstFileSorted, False)
                response = MsgBox("View Prefix Import report?  The results of imported Prefixes will appear at the end of each import line.", MsgBoxStyle.YesNo)
                If response = MsgBoxResult.Yes Then
                    LaunchFile(LastImportPath & "Prefix Import Report.TXT")
                End If
            Else
                Cursor.Current = Cursors.Default
                MsgBox("No data found for import.")
            End If
        Catch ex As Exception
            ' Messages containing this error code are not shown. Any other error is reported, and
            ' Excel is closed if it was started.
            If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)
            If Not xlApp Is Nothing Then
                If Not xlBk Is Nothing Then xlBk.Close()
                xlApp.Quit()
                xlApp.Caption = Me.ProductName & " Import" & TimeOfDay
            End If
        End Try
    End Sub

End Class
