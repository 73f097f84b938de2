' Exports a single-level picklist for the open BOM, either as an Excel workbook or as a tab- or
' comma-delimited file, with each component's per-unit quantity multiplied by a build quantity the
' user enters. The export asks for the quantity and the file, writes a heading, expands the open
' BOM into frmNull.lstTemp4, and builds tab-separated lines in lstExport. Those lines are then
' written into worksheet cells or rewritten with the chosen separator. When part icons are
' enabled, the scroll and resize handlers fill icons only for grid rows on screen that don't have
' one yet.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO

Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    Private Sub ExportSinglelevelPicklistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSinglePicklist.Click

        ' BOMWS2 holds the added workbook so that Finally can close it without saving. BOMWS is
        ' worksheet 1, which receives every cell value.
        Dim BOMWS2 As Object = Nothing
        Dim BOMWS As Object = Nothing
        Dim BOMApp As Object = Nothing
        Dim Qty As Integer
        Dim Canceled As Boolean
        Dim SepChar As String
        Dim TestCol As String
        Dim usemacro As Boolean
        Dim i As Integer
        Dim itm As String
        Dim newqty As String
        Dim newfilename As String
        ' Tab is the default separator and changes to a comma only for .CSV names. The XLS path
        ' keeps tab-separated list lines as its internal format.
        SepChar = TB
        Canceled = False
        usemacro = False
        newfilename = ""

        Dim ff As String
        Try
            ' Val gives 0 for empty or non-numeric text, so Cancel or blank input ends here. Val
            ' reads the numeric prefix, so "12abc" gives 12, and CInt rounds 2.5 to 2.
            Qty = CInt(Val(InputBox("Enter quantity to build:", , "")))
            If Qty = 0 Then Exit Sub

            ff = LocalDataPath & "tempcond.BOM"
            ' Empties the temp file at the path LoadCondBOM reads after the expansion loop, so no
            ' earlier export is left in it.
            DeleteFile(ff, True)

            If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
            diaImportSave.Title = "Select RFQ List report name and path for " & DisplayPN(OpenBOMKey)
            diaImportSave.InitialDirectory = LastExportPath
            diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            diaImportSave.FileName = "Single-Picklist"
            Dim result As DialogResult = diaImportSave.ShowDialog
            ' Leaving early is safe: Finally runs, but newfilename is still empty, so no "Open
            ' report?" prompt appears.
            If diaImportSave.FileName = "" Or result = Windows.Forms.DialogResult.Cancel Then Exit Sub
            newfilename = diaImportSave.FileName
            LastExportPath = getpathfromfile(newfilename)
            Call RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)

            ' If the file still exists after deletion it is probably locked. Canceled stops
            ' Finally from offering to open it.
            If File.Exists(newfilename) Then DeleteFile(newfilename, False)
            If File.Exists(newfilename) Then MsgBox("ERROR - Can't write to file '" & newfilename & "' as it may be in use.") : Canceled = True : Exit Sub

            ' Only the last three characters are checked. CSV switches to commas, XLS switches to
            ' Excel automation, and anything else (e.g. .TXT) stays tab-delimited.
            If UCase(VB.Right(newfilename, 3)) = "CSV" Then
                SepChar = ","

            ElseIf UCase(VB.Right(newfilename, 3)) = "XLS" Then
                usemacro = True

            End If

            Cursor.Current = Cursors.WaitCursor
            lstExport.Items.Clear()

            If usemacro = True Then
                BOMApp = CreateObject("excel.application")
                ' Val reads the leading number of a version string such as "11.0". This Exit Sub
                ' still reaches Finally, which quits Excel.
                If Val(BOMApp.Version) < 9 Then MsgBox("Report only works with Excel versions 2000 or later.") : Exit Sub
                BOMWS2 = BOMApp.Workbooks.Add

                BOMWS = BOMApp.Worksheets(1)

                ' With ExportSepRev the heading gets a separate Rev column, giving six columns
                ' instead of five.
                If ExportSepRev = True Then
                    AddExcelReportHeading("Single-level Picklist for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), "Item" & TB & "P/N" & TB & "Rev" & TB & "Desc" & TB & "Qty Per" & TB & "Tot Req'd", Qty, BOMWS)
                Else
                    AddExcelReportHeading("Single-level Picklist for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), "Item" & TB & "P/N" & TB & "Desc" & TB & "Qty Per" & TB & "Tot Req'd", Qty, BOMWS)
                End If
            Else
                If ExportSepRev = True Then
                    Call AddReportHeading("Single-level Picklist for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), lstExport, "Item" & SepChar & "P/N" & SepChar & "Rev" & SepChar & "Desc" & SepChar & "Qty Per" & SepChar & "Tot Req'd", Qty)
                Else
                    Call AddReportHeading("Single-level Picklist for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), lstExport, "Item" & SepChar & "P/N" & SepChar & "Desc" & SepChar & "Qty Per" & SepChar & "Tot Req'd", Qty)
                End If
                ' The heading goes into the file before lstExport is cleared and reused for the
                ' body lines.
                If Not WriteFileListVerbose(newfilename, lstExport, False) Then Canceled = True : Exit Sub
            End If

            lstExport.Items.Clear()
            lstBOMs.Items.Clear()

            ' Seed line "key TAB 1": field 1 is the BOM to expand and field 2 its multiplier. The
            ' loop re-reads Count on every pass and stops once i reaches it.
            lstBOMs.Items.Add(OpenBOMKey & TB & "1")

            i = 0
            Do

                itm = GetLineArg(lstBOMs.Items(i).ToString, 1)
                itm = Trim(itm)
                newqty = GetLineArg(lstBOMs.Items(i).ToString, 2)
                newqty = Trim(newqty)

                'load the contents of the BOM to the temp list
                GlobalLoadBOMtoList(itm, frmNull.lstTemp4)

                addtocondbom2(frmNull.lstTemp4, newqty, True)

                '----do events to let form refresh
                System.Windows.Forms.Application.DoEvents()
                frmNull.lstTemp4.Refresh()
                i = i + 1
                If i >= lstBOMs.Items.Count Then Exit Do
            Loop

            'sort the bom if indicated
            If AlwaysSortBOM = True Then
                ' Sorted is set before LoadCondBOM fills the list, so the row order follows
                ' AlwaysSortBOM. It is reset to False after the lines are built.
                frmNull.lstTemp4.Sorted = True
            Else
                frmNull.lstTemp4.Sorted = False
            End If

            Call LoadCondBOM(LocalDataPath & "tempcond.BOM", frmNull.lstTemp4)

            Dim NewLine As String
            Dim ItemQty As String
            Dim PA As PARTATTRIB
            For i = 0 To frmNull.lstTemp4.Items.Count - 1
                NewLine = frmNull.lstTemp4.Items(i).ToString
                itm = GetLineArg(NewLine, 2)
                ' Without IncludeRev, the revision is dropped and the part resolves to its latest
                ' revision.
                If IncludeRev = False Then
                    itm = GetPNRoot(itm)
                    itm = GetLatestRevPN(itm)
                End If

                ItemQty = GetLineArg(NewLine, 3)
                ' Only the number before a space is kept, e.g. "2.5 EA" becomes "2.5". With Qty 10
                ' and uom "FT", the line gets "2.5FT" and total "25FT", since Trim removes the
                ' leading space Str adds.
                If InStr(ItemQty, " ") > 0 Then ItemQty = GetLeftOf(ItemQty, " ")

                PA = GetPartAttribs(itm)
                lstExport.Items.Add(Trim(Str(i + 1)) & TB & itm & TB & PA.desc & TB & ItemQty & PA.uom & TB & Trim(Str(Qty * Val(ItemQty))) & PA.uom)

            Next i
            frmNull.lstTemp4.Sorted = False

            If usemacro = True Then
                Dim TestLine As String
                For i = 0 To lstExport.Items.Count - 1
                    TestLine = lstExport.Items(i).ToString
                    ' Data starts at row 8, leaving the rows above for the heading; i = 0 writes
                    ' row 8.
                    TestCol = Trim(Str(i + 8))
                    BOMWS.Range("a" & TestCol).Value = GetLineArg(TestLine, 1)
                    If ExportSepRev = True Then
                        ' The "@" text format is applied before the value so Excel keeps part
                        ' numbers and revisions as typed instead of converting them to numbers.
                        BOMWS.Range("B" & TestCol).NumberFormat = "@"
                        BOMWS.Range("B" & TestCol).Value = GetPNRoot(GetLineArg(TestLine, 2))
                        BOMWS.Range("C" & TestCol).NumberFormat = "@"
                        BOMWS.Range("C" & TestCol).Value = GetPNRev(GetLineArg(TestLine, 2))
                        BOMWS.Range("D" & TestCol).Value = GetLineArg(TestLine, 3)
                        BOMWS.Range("E" & TestCol).NumberFormat = "@"
                        ' FormatBOMqty receives the quantity with its unit already appended, e.g.
                        ' "2.5FT".
                        BOMWS.Range("E" & TestCol).Value = FormatBOMqty(GetLineArg(TestLine, 4))
                        BOMWS.Range("F" & TestCol).NumberFormat = "@"
                        BOMWS.Range("F" & TestCol).Value = FormatBOMqty(GetLineArg(TestLine, 5))
                    Else
                        BOMWS.Range("B" & TestCol).NumberFormat = "@"
                        BOMWS.Range("B" & TestCol).Value = DisplayPN(GetLineArg(TestLine, 2))
                        BOMWS.Range("C" & TestCol).Value = GetLineArg(TestLine, 3)
                        BOMWS.Range("D" & TestCol).NumberFormat = "@"
                        BOMWS.Range("D" & TestCol).Value = FormatBOMqty(GetLineArg(TestLine, 4))
                        BOMWS.Range("E" & TestCol).NumberFormat = "@"
                        BOMWS.Range("E" & TestCol).Value = FormatBOMqty(GetLineArg(TestLine, 5))
                    End If
                Next i

                ' Versions above 11 save with file format 56, the Excel 97-2003 .xls format,
                ' matching the name. Older versions use their default format.
                If Val(BOMApp.Version) > 11 Then
                    BOMWS.SaveAs(newfilename, 56)
                Else
                    BOMWS.saveas(newfilename)
                End If

            Else
                Dim ExcelLine As String
                For i = 0 To lstExport.Items.Count - 1
                    ' Each line is rebuilt with the part shown as root and revision or in display
                    ' form, then its tabs are swapped for SepChar. For .TXT, SepChar is a tab, so
                    ' the line keeps its tabs.
                    ExcelLine = lstExport.Items(i)
                    itm = GetLineArg(ExcelLine, 2)
                    If ExportSepRev = True Then
                        itm = GetPNRoot(itm) & TB & GetPNRev(itm)
                    Else
                        itm = DisplayPN(itm)
                    End If
                    ExcelLine = GetLineArg(ExcelLine, 1) & TB & itm & TB & GetLineArg(ExcelLine, 3) & TB & FormatBOMqty(GetLineArg(ExcelLine, 4)) & TB & FormatBOMqty(GetLineArg(ExcelLine, 5))
                    Call VB6.SetItemString(lstExport, i, ReplaceChars(ExcelLine, TB, SepChar))
                Next i
                If Not WriteFileListVerbose(newfilename, lstExport, True) Then Canceled = True : Exit Sub

            End If


        Catch ex As Exception
            ' Messages containing that error code are not shown. Every exception still sets
            ' Canceled, so no open prompt follows.
            If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)
            Canceled = True
        Finally
            Cursor.Current = Cursors.Default
            ' Excel is closed on every path once it was started, including the early version exit.
            ' The workbook is closed unsaved because SaveAs has already written the file.
            If usemacro = True And Not BOMApp Is Nothing Then
                If Not BOMWS2 Is Nothing Then BOMWS2.Close(False)
                BOMApp.Quit()
                BOMApp.Caption = Me.ProductName & " Export" & TimeOfDay
            End If
            ' The open prompt appears only for a completed export whose file exists.
            If Canceled = False Then
                If File.Exists(newfilename) Then
                    Dim response As MsgBoxResult
                    response = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If response = MsgBoxResult.Yes Then
                        LaunchFile(newfilename)
                    End If
                End If
            End If
        End Try

    End Sub

    Private Sub GridParts_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles GridParts.Scroll
        ' Errors such as an empty column 3 or a row index past the end are skipped. Icons come
        ' from column 3's text and go only into visible rows whose cell 0 is still empty.
        On Error Resume Next
        If ShowPartsIcons = True Then
            Dim i As Integer
            Dim u As Integer
            u = GridParts.FirstDisplayedScrollingRowIndex
            For i = u To u + (GridParts.DisplayedRowCount(True) - 1)
                If GridParts.Rows(i).Cells(0).Value Is Nothing Then
                    GridParts.Rows(i).Cells(0).Value = GetGridItemIcon(GridParts.Rows(i).Cells(3).Value.ToString)
                End If
            Next
        End If
    End Sub

    Private Sub frmMakeEdit_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Resizing can bring new rows into view, so the same visible-row icon fill as on scroll is
        ' repeated here.
        On Error Resume Next
        If ShowPartsIcons = True Then
            Dim i As Integer
            Dim u As Integer
            u = GridParts.FirstDisplayedScrollingRowIndex
            For i = u To u + (GridParts.DisplayedRowCount(True) - 1)
                If GridParts.Rows(i).Cells(0).Value Is Nothing Then
                    GridParts.Rows(i).Cells(0).Value = GetGridItemIcon(GridParts.Rows(i).Cells(3).Value.ToString)
                End If
            Next
        End If
    End Sub
End Class
