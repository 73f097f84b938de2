' Builds an approved-manufacturers report for the currently open BOM and saves it as an Excel
' sheet, a tab-delimited file or a CSV file, chosen by the extension of the picked file name. The
' menu handler asks for a path, writes a heading, then walks the BOM and all its sub-BOMs through
' lstBOMs and reads back the consolidated part list from tempcond.BOM. For each part it reads that
' part's supplier file and collects one row per distinct manufacturer and part number in
' lstExport. Those rows are then written cell by cell into Excel, or reformatted with the chosen
' delimiter and saved as text. Scratch lists on frmNull carry data between these steps, and the
' Finally block closes Excel and offers to open the saved report.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form
#Region "Drawing code"
    Private Sub mnuAprMfg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAprMfg.Click
        Dim sDelim As String
        Dim bErr As Boolean
        Dim i, j, k As Integer
        Dim sBOM, sRev, sSavedAsFile As String
        Dim result As MsgBoxResult
        Dim DRresult As DialogResult
        Dim sPN As String
        Dim sDesc As String
        Dim sLine As String
        Dim sXLName As String
        Dim bExcel As Boolean
        Dim ExcelApp As Object = Nothing ' calls to excel application
        Dim ExcelBook As Object = Nothing ' Temp holding var for stuff 
        Dim ExcelSheet As Object = Nothing ' Holder for new sheet
        Dim sMfg, sMfgP, sMfgD, sWeb As String
        ' Index in lstExport of the first supplier row of the current part, so the duplicate check
        ' only scans that part's rows.
        Dim llStartSupp As Integer

        bErr = False
        bExcel = False
        ' Tab is the default delimiter and is also what the rows in lstExport use internally; only
        ' a CSV target switches the output to commas.
        sDelim = TB
        sSavedAsFile = ""

        Try

            ' Removes any tempcond.BOM left from an earlier run; the same file is read back by
            ' LoadCondBOM after the BOM walk.
            DeleteFile((LocalDataPath & "tempcond.BOM"), True)
            If Trim(LastExportPath) = "" Then
                LastExportPath = LocalDataPath
            End If

            diaImportSave.Title = "Select Approved Mfgs report name and path for " & DisplayPN(OpenBOMKey)
            diaImportSave.InitialDirectory = LastExportPath

            diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (" & "*.CSV)|*.CSV"
            diaImportSave.FileName = "ApvdMfgs"
            DRresult = diaImportSave.ShowDialog()
            ' Cancelling or leaving the name empty leaves the handler before anything is deleted
            ' or written.
            If diaImportSave.FileName = "" Or DRresult = DialogResult.Cancel Then
                Exit Sub
            End If
            sSavedAsFile = diaImportSave.FileName

            LastExportPath = getpathfromfile(sSavedAsFile)
            ' Stores the chosen folder in the registry so the next export dialog opens there.
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)

            ' An existing file is deleted first; if it still exists afterwards it is taken to be
            ' locked by another program.
            If System.IO.File.Exists(sSavedAsFile) Then
                DeleteFile(sSavedAsFile, False)
            End If
            If System.IO.File.Exists(sSavedAsFile) Then
                MsgBox("ERROR - Can't write to file '" & sSavedAsFile & "' as it may be in use.")
                bErr = True
                Exit Sub
            End If

            ' Only the last three characters are checked, so any name not ending in CSV or XLS
            ' (such as .TXT) keeps tabs and text output.
            If UCase(Strings.Right(sSavedAsFile, 3)) = "CSV" Then
                sDelim = ","
            ElseIf UCase(Strings.Right(sSavedAsFile, 3)) = "XLS" Then
                bExcel = True
            End If

            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            lstExport.Items.Clear()


            If bExcel Then
                ExcelApp = CreateObject("excel.application", "")
                ' Val turns a version string such as "11.0" into 11; anything below 9 stops the
                ' report.
                If Val(ExcelApp.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.")
                    Exit Sub
                End If
                ExcelBook = ExcelApp.Workbooks.Add
                ExcelSheet = ExcelApp.Worksheets(1)

                ' ExportSepRev adds a separate Rev column, giving eight columns instead of seven.
                If ExportSepRev Then
                    sXLName = "Approved Manufacturers list for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey)
                    sLine = "P/N" & TB & "Rev" & TB & "Desc" & TB & "Mfg Name" & TB & "Mfg P/N" & TB & "Mfg Desc" & TB & "Notes" & TB & "Weblink"
                    AddExcelReportHeading(sXLName, sLine, 0, ExcelSheet)
                Else
                    sXLName = "Approved Manufacturers list for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey)
                    sLine = "P/N" & TB & "Desc" & TB & "Mfg Name" & TB & "Mfg P/N" & TB & "Mfg Desc" & TB & "Notes" & TB & "Weblink"
                    AddExcelReportHeading(sXLName, sLine, 0, ExcelSheet)
                End If
            Else
                If ExportSepRev Then
                    sXLName = "Approved Manufacturers list for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey)
                    AddReportHeading(sXLName, lstExport, "P/N" & sDelim & "Rev" & sDelim & "Desc" & sDelim & "Mfg Name" & sDelim & "Mfg P/N" & sDelim & "Mfg Desc" & sDelim & "Notes" & sDelim & "Weblink", 0)
                Else
                    sXLName = "Approved Manufacturers list for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey)
                    AddReportHeading(sXLName, lstExport, "P/N" & sDelim & "Desc" & sDelim & "Mfg Name" & sDelim & "Mfg P/N" & sDelim & "Mfg Desc" & sDelim & "Notes" & sDelim & "Weblink", 0)
                End If
                If Not WriteFileListVerbose(sSavedAsFile, lstExport, False) Then
                    bErr = True
                    GoTo ExitPoint
                End If
            End If


            ' lstBOMs is seeded with the open BOM and a quantity multiplier of 1, separated by a
            ' tab.
            lstExport.Items.Clear()
            lstBOMs.Items.Clear()
            lstBOMs.Items.Add(OpenBOMKey & TB & CStr(1))

            j = 0

            ' lstBOMs works as a queue: j reads forward while the inner loop appends sub-BOMs, so
            ' the walk ends only when j catches up with the list count. Field 2 holds a
            ' multiplier, not a revision.
            Do While True
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                sBOM = Trim(GetLineArg(lstBOMs.Items(j).ToString, 1))
                sRev = Trim(GetLineArg(lstBOMs.Items(j).ToString, 2))

                GlobalLoadBOMtoList(sBOM, frmNull.lstTemp4)
                addtocondbom2(frmNull.lstTemp4, sRev, False)
                System.Windows.Forms.Application.DoEvents() ' shouldn't be needed, but also didn't seem to work with it, so????????????????
                frmNull.lstTemp4.Refresh()
                For i = 0 To frmNull.lstTemp4.Items.Count - 1
                    sPN = GetLineArg((frmNull.lstTemp4.Items(i).ToString), 2)
                    ' Only parts that are themselves BOMs are queued. A child's multiplier is the
                    ' parent's multiplier times the quantity in field 3, so a parent at 2 with a
                    ' child quantity of 3 queues the child with "6".
                    If BOMexists(sPN) Then
                        lstBOMs.Items.Add(sPN & TB & Trim(Str(Val(sRev) * Val(GetLineArg((frmNull.lstTemp4.Items(i).ToString), 3)))))
                    End If
                Next i

                j = j + 1
                If j >= lstBOMs.Items.Count Then Exit Do

            Loop

            ' Sorted is set before LoadCondBOM fills the list so the consolidated parts arrive in
            ' the required order; it is set back to False after the loop.
            If AlwaysSortBOM Then
                frmNull.lstTemp4.Sorted = True
            Else
                frmNull.lstTemp4.Sorted = False
            End If

            LoadCondBOM(LocalDataPath & "tempcond.BOM", frmNull.lstTemp4)

            For j = 0 To frmNull.lstTemp4.Items.Count - 1
                Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                sLine = frmNull.lstTemp4.Items(j).ToString ' get the item in the list
                sPN = GetBOMListPN(sLine)
                ' With IncludeRev off, each part is reported under the latest revision of its root
                ' part number.
                If Not IncludeRev Then
                    sPN = GetLatestRevPN(GetPNRoot(sPN))
                End If
                sDesc = GetBOMListDesc(sLine)
                LoadfiletoList(NetworkDrive & "parts\Supply\" & ConverToDocPN(sPN) & ".DAT", frmNull.lstTemp2)
                ' A part with no supplier file entries still gets a row holding only its part
                ' number and description.
                If frmNull.lstTemp2.Items.Count = 0 Then
                    lstExport.Items.Add((sPN & TB & sDesc))
                End If
                For i = 0 To frmNull.lstTemp2.Items.Count - 1
                    sBOM = frmNull.lstTemp2.Items(i).ToString
                    sMfg = GetLineArg(sBOM, 6)
                    sMfgP = GetLineArg(sBOM, 5)
                    sWeb = GetLineArg(sBOM, 14)
                    ' The supplier ID is the part of field 1 before "-". For a manufacturer,
                    ' fields 2 and 3 are its name and part number; otherwise fields 4 and 13 are
                    ' used, falling back to the distributor's fields 2 and 3 with a prefix. sRev
                    ' is reused here as the manufacturer part number.
                    If GetSupplierInfo(GetLeftOf(GetLineArg(sBOM, 1), "-"), "Type=") = "Manufacturer" Then
                        sMfgD = GetLineArg(sBOM, 2)
                        sRev = GetLineArg(sBOM, 3)
                    Else
                        sMfgD = Trim(GetLineArg(sBOM, 4))
                        If sMfgD = "" Then
                            sMfgD = "dist/rep: " & GetLineArg(sBOM, 2)   'if manufacturer not there use the dist/rep as the 'mfg name'
                        End If
                        sRev = Trim(GetLineArg(sBOM, 13))
                        If sRev = "" Then
                            sRev = "dist/rep #: " & GetLineArg(sBOM, 3)   'if mfg part number not there, use to dist/rep part number instead
                        End If
                    End If
                    ' if it is the first one, no need to look for other supplier with same name or part number
                    If i = 0 Then
                        ' Only the first supplier row carries the part number and description;
                        ' later rows leave those columns blank.
                        lstExport.Items.Add((sPN & TB & sDesc & TB & sMfgD & TB & sRev & TB & sMfgP & TB & sMfg & TB & sWeb))
                        llStartSupp = lstExport.Items.Count - 1
                    Else
                        ' Matches name and part number case-insensitively against this part's
                        ' rows. With rows 10 and 11 and a count of 12, a miss lets the For loop
                        ' finish with k = 12, which equals the count, so the row is added.
                        For k = llStartSupp To lstExport.Items.Count - 1
                            If UCase(sMfgD) = UCase(GetLineArg(lstExport.Items(k).ToString, 3)) And UCase(sRev) = UCase(GetLineArg(lstExport.Items(k).ToString, 4)) Then
                                Exit For
                            End If
                        Next k
                        ' if didn't find a duplicate mfg and pn, add it
                        If k = lstExport.Items.Count Then
                            lstExport.Items.Add(TB & TB & sMfgD & TB & sRev & TB & sMfgP & TB & sMfg & TB & sWeb)
                        End If
                    End If
                Next i
            Next j
            'if sorting the bom, then restore the sorting state
            frmNull.lstTemp4.Sorted = False

            If bExcel Then

                For j = 0 To lstExport.Items.Count - 1
                    Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    sLine = lstExport.Items(j).ToString
                    ' Data rows start at sheet row 8, so item 0 goes to row 8, below the heading.
                    sXLName = Trim(Str(j + 8))
                    If ExportSepRev Then
                        ' Text format keeps Excel from converting part numbers or revisions into
                        ' numbers.
                        ExcelSheet.Range("A" & sXLName).NumberFormat = "@"
                        ExcelSheet.Range("A" & sXLName).Value = GetPNRoot(GetLineArg(sLine, 1))
                        ExcelSheet.Range("B" & sXLName).NumberFormat = "@"
                        ExcelSheet.Range("B" & sXLName).Value = GetPNRev(GetLineArg(sLine, 1))
                        ExcelSheet.Range("C" & sXLName).Value = GetLineArg(sLine, 2)
                        ExcelSheet.Range("D" & sXLName).Value = GetLineArg(sLine, 3)
                        ExcelSheet.Range("E" & sXLName).Value = GetLineArg(sLine, 4)
                        ExcelSheet.Range("F" & sXLName).Value = GetLineArg(sLine, 5)
                        ExcelSheet.Range("G" & sXLName).Value = GetLineArg(sLine, 6)
                        ExcelSheet.Range("H" & sXLName).Value = GetLineArg(sLine, 7)
                    Else
                        ExcelSheet.Range("A" & sXLName).NumberFormat = "@"
                        ExcelSheet.Range("A" & sXLName).Value = DisplayPN(GetLineArg(sLine, 1))
                        ExcelSheet.Range("B" & sXLName).Value = GetLineArg(sLine, 2)
                        ExcelSheet.Range("C" & sXLName).Value = GetLineArg(sLine, 3)
                        ExcelSheet.Range("D" & sXLName).Value = GetLineArg(sLine, 4)
                        ExcelSheet.Range("E" & sXLName).Value = GetLineArg(sLine, 5)
                        ExcelSheet.Range("F" & sXLName).Value = GetLineArg(sLine, 6)
                        ExcelSheet.Range("G" & sXLName).Value = GetLineArg(sLine, 7)
                    End If
                Next j
                ' 56 is Excel's xlExcel8 constant, which saves in the older .xls format from Excel
                ' 2007 (version 12) onward.
                If Val(ExcelApp.Version) > 11 Then ' excel 2007 is version 12
                    ExcelSheet.SaveAs(sSavedAsFile, 56)
                Else
                    ExcelSheet.saveas(sSavedAsFile)
                End If
            Else
                For j = 0 To lstExport.Items.Count - 1
                    ' Each row is rebuilt with the part number either split into root and revision
                    ' or shown in display form, then its tabs are replaced by the output
                    ' delimiter.
                    sLine = lstExport.Items(j)
                    sXLName = GetLineArg(sLine, 1)
                    If ExportSepRev Then
                        sXLName = GetPNRoot(sXLName) & TB & GetPNRev(sXLName)
                    Else
                        sXLName = DisplayPN(sXLName)
                    End If
                    sLine = sXLName & TB & GetLineArg(sLine, 2) & TB & GetLineArg(sLine, 3) & TB & GetLineArg(sLine, 4) & TB & GetLineArg(sLine, 5) & TB & GetLineArg(sLine, 6) & TB & GetLineArg(sLine, 7)
                    VB6.SetItemString(lstExport, j, ReplaceChars(sLine, TB, sDelim))
                    Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Next j

                ' sort the file just to make look like the files in the supplier data directory
                If Not WriteFileListVerbose(sSavedAsFile, lstExport, True) Then
                    bErr = True
                    GoTo ExitPoint
                End If

            End If
            GoTo ExitPoint
ExitPoint:
        Catch ex As Exception
            ' Errors whose message contains 0x800A03EC are not shown, but they still mark the
            ' export as failed.
            If InStr(ex.Message, "0x800A03EC") = 0 Then
                MsgBox(ex.Message)
            End If
            bErr = True
        Finally
            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Excel is closed and the open prompt is offered only when no error was flagged.
            If Not bErr Then
                If bExcel Then
                    ExcelBook.Close()
                    ExcelApp.Quit()
                    ExcelApp.Caption = ProductName & " Export" & TimeOfDay
                End If
                ' The prompt only appears if the report file actually exists.
                If System.IO.File.Exists(sSavedAsFile) Then
                    result = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If result = MsgBoxResult.Yes Then
                        LaunchFile(sSavedAsFile)
                    End If
                End If
            End If
        End Try

    End Sub


#End Region


End Class
