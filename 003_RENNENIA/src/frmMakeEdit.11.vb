' Produces an RFQ list report for the open BOM, scaled by a quantity the user enters, as an Excel
' workbook or a tab- or comma-delimited text file chosen by the save dialog's extension. The
' handler first walks nested sub-BOMs breadth-first through lstBOMs, passing each one and its
' multiplier to addtocondbom2, then reads the condensed result back from tempcond.BOM. Each
' condensed part is matched against its supply .DAT file, giving one full row in lstExport plus
' continuation rows for further distinct manufacturer/part-number pairs. lstExport is then written
' cell by cell into a worksheet or, after re-delimiting, to the text file, and the user is offered
' to open the result.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports RENNENIA.PDM1
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    Private Sub mnuRFQ_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRFQ.Click
        Dim V1 As String
        Dim Delim As String
        Dim ans As VB.MsgBoxResult
        Dim answer As System.Windows.Forms.DialogResult
        Dim HaveErr As Boolean
        Dim jj As Integer
        Dim M5 As String
        Dim M1 As String
        Dim M2 As String
        Dim PN As String
        Dim PNDesc As String
        Dim Qty As String
        Dim MergedReportPath As String
        Dim modstr As Boolean
        Dim ComponentQty As String
        Dim PNString As String
        Dim ExcelObj As Object = Nothing
        Dim ExcelBook As Object = Nothing
        Dim ExcelSheet As Object = Nothing
        Dim tempstring As String
        Dim i As Integer
        Dim ff As Integer
        Dim StartLine As Integer
        Dim SupplierID As String
        Dim DistRep As String
        Dim MfgName As String
        Dim MfgPN As String
        Dim PNQty As Integer
        Dim norev As Boolean

        HaveErr = False
        modstr = False
        Delim = TB
        MergedReportPath = ""
        Try
            ' Val turns blank, cancelled or non-numeric input into 0, which ends the handler
            ' before anything is touched; e.g. "10 pcs" gives 10.
            PNQty = CInt(Val(InputBox("Enter quantity to quote:")))
            If PNQty = 0 Then Exit Sub

            ' The condensed-BOM scratch file is removed first, because LoadCondBOM reads it back
            ' after the sub-BOM walk below.
            DeleteFile(LocalDataPath & "tempcond.BOM", True)

            If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
            diaImportSave.Title = "Select RFQ List report name and path for " & DisplayPN(OpenBOMKey)
            diaImportSave.InitialDirectory = LastExportPath
            diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|" & "Tab Delimited Files (*.TXT)|*.TXT|" & "Comma Seperated Variable files (*.CSV)|*.CSV"
            diaImportSave.FileName = "RFQList"
            answer = diaImportSave.ShowDialog
            If diaImportSave.FileName = "" Or answer = Windows.Forms.DialogResult.Cancel Then Exit Sub

            MergedReportPath = diaImportSave.FileName

            LastExportPath = getpathfromfile(MergedReportPath)
            ' The chosen folder is stored per user in the registry so the next export dialog opens
            ' there.
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)
            ' An existing report is deleted first; if it still exists afterwards, for example
            ' because it is held open, the handler stops rather than overwrite it.
            If File.Exists(MergedReportPath) Then DeleteFile(MergedReportPath, False)
            If File.Exists(MergedReportPath) Then MsgBox("ERROR - Can't write to file '" & MergedReportPath & "' as it may be in use.") : GoTo ExitHere
            ' Only the last three characters are tested, case-insensitively: CSV switches the
            ' delimiter to a comma, XLS routes output through Excel, and anything else such as TXT
            ' keeps tab.
            If UCase(VB.Right(MergedReportPath, 3)) = "CSV" Then Delim = "," Else If UCase(VB.Right(MergedReportPath, 3)) = "XLS" Then modstr = True
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            'Delete the contents of the lstExport list
            lstExport.Items.Clear()

            'Define the header for the TAB delimited text file
            If modstr = True Then
                ' Excel is driven late-bound, so member calls on these Object variables are
                ' resolved at run time under Option Strict Off; versions below 9 are refused.
                ExcelObj = CreateObject("excel.application", "")
                If Val(ExcelObj.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.")
                    GoTo ExitHere
                End If
                ExcelBook = ExcelObj.Workbooks.Add
                ExcelSheet = ExcelObj.Worksheets(1)
                ' ExportSepRev adds a separate Rev column after P/N, and the body columns written
                ' later follow the same layout.
                If ExportSepRev = True Then
                    AddExcelReportHeading("RFQ List Report for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), "P/N" & TB & "Rev" & TB & "Desc" & TB & "Qty Rq'd" & TB & "Dist/Rep" & TB & "Mfg Name" & TB & "Mfg P/N" & TB & "Notes", PNQty, ExcelSheet)
                Else
                    AddExcelReportHeading("RFQ List Report for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), "P/N" & TB & "Desc" & TB & "Qty Rq'd" & TB & "Dist/Rep" & TB & "Mfg Name" & TB & "Mfg P/N" & TB & "Notes", PNQty, ExcelSheet)
                End If
            Else
                If ExportSepRev = True Then
                    AddReportHeading("RFQ List Report for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), lstExport, "P/N" & Delim & "Rev" & Delim & "Desc" & Delim & "Qty Rq'd" & Delim & "Dist/Rep" & Delim & "Mfg Name" & Delim & "Mfg P/N" & Delim & "Notes", PNQty)
                Else
                    AddReportHeading("RFQ List Report for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), lstExport, "P/N" & Delim & "Desc" & Delim & "Qty Rq'd" & Delim & "Dist/Rep" & Delim & "Mfg Name" & Delim & "Mfg P/N" & Delim & "Notes", PNQty)
                End If
                ' For text output the heading is written to the file now; the body rows are
                ' written at the end, with True as the third argument.
                norev = False
                If Not WriteFileListVerbose(MergedReportPath, lstExport, norev) Then GoTo ExitHere
            End If

            ' lstExport is reused to collect body rows, and lstBOMs becomes a work queue of
            ' "PN<tab>multiplier" entries seeded with the open BOM at 1.
            lstExport.Items.Clear()
            lstBOMs.Items.Clear()
            lstBOMs.Items.Add(OpenBOMKey & TB & "1")
            i = 0
            ' Each queued BOM is loaded and passed to addtocondbom2 with its multiplier; any line
            ' whose part is itself a BOM is appended with multiplier = parent multiplier × line
            ' quantity. For example, a sub-BOM used 3 times in an entry queued at 2 is queued at
            ' 6. The loop ends when the index catches up with the growing queue, and a sub-BOM
            ' reached by two paths is queued once per path.
            Do
                Cursor.Current = Cursors.WaitCursor

                'examine all the subsemblies of each item in the new BOM
                PN = Trim(GetLineArg(lstBOMs.Items.Item(i).ToString, 1))
                Qty = Trim(GetLineArg(lstBOMs.Items.Item(i).ToString, 2))

                GlobalLoadBOMtoList(PN, frmNull.lstTemp4)
                addtocondbom2(frmNull.lstTemp4, Qty, False)
                Application.DoEvents()
                frmNull.lstTemp4.Refresh()

                For jj = 0 To frmNull.lstTemp4.Items.Count - 1
                    'if the property list item points to a BOM file, load it as well
                    PN = GetLineArg(frmNull.lstTemp4.Items.Item(jj).ToString, 2)

                    If BOMexists(PN) Then lstBOMs.Items.Add(PN & TB & Trim(Str(Val(Qty) * Val(GetLineArg(frmNull.lstTemp4.Items.Item(jj).ToString, 3)))))
                Next jj
                i = i + 1
            Loop Until i >= lstBOMs.Items.Count

            ' AlwaysSortBOM decides whether condensed lines load into lstTemp4 in sorted order;
            ' Sorted is reset to False once the rows are built.
            If AlwaysSortBOM Then
                frmNull.lstTemp4.Sorted = True
            Else
                frmNull.lstTemp4.Sorted = False
            End If
            LoadCondBOM(LocalDataPath & "tempcond.BOM", frmNull.lstTemp4)
            For i = 0 To frmNull.lstTemp4.Items.Count - 1
                Cursor.Current = Cursors.WaitCursor

                M5 = frmNull.lstTemp4.Items.Item(i).ToString
                V1 = GetBOMListPN(M5)

                ' Without IncludeRev each part is replaced by the latest revision of its root part
                ' number, so supply data is looked up for that revision.
                If Not IncludeRev Then
                    V1 = GetLatestRevPN(GetPNRoot(V1))
                End If

                Qty = GetBOMListQty(M5)
                ' Only the text before the first space is kept, then scaled by the requested
                ' quantity; e.g. "2 EA" with 10 requested gives 20.
                If InStr(Qty, " ") > 0 Then Qty = GetLeftOf(Qty, " ")

                PNDesc = GetBOMListDesc(M5)
                ' Supply lines come from the part's .DAT file on the network drive; a part with
                ' none still gets a row with only P/N, description and quantity.
                LoadfiletoList(NetworkDrive & "parts\Supply\" & ConverToDocPN(V1) & ".DAT", frmNull.lstTemp2)

                If frmNull.lstTemp2.Items.Count = 0 Then
                    lstExport.Items.Add(V1 & TB & PNDesc & TB & Trim(Str(PNQty * Val(Qty))))
                Else

                    For jj = 0 To frmNull.lstTemp2.Items.Count - 1
                        M5 = frmNull.lstTemp2.Items.Item(jj).ToString
                        ' Field 6 goes to the Notes column, and the supplier ID is the part of
                        ' field 1 left of the first "-".
                        M1 = GetLineArg(M5, 6)
                        M2 = GetLineArg(M5, 1)
                        SupplierID = GetLeftOf(M2, "-")

                        ' Manufacturer entries hold name and part number in fields 2 and 3. Other
                        ' suppliers hold the distributor in field 2, the manufacturer in field 4
                        ' and its part number in field 13, falling back to field 3 when that is
                        ' empty.
                        If GetSupplierInfo(SupplierID, "Type=") = "Manufacturer" Then
                            DistRep = ""
                            MfgName = GetLineArg(M5, 2)
                            MfgPN = GetLineArg(M5, 3)
                        Else
                            DistRep = GetLineArg(M5, 2)
                            MfgName = Trim(GetLineArg(M5, 4))
                            MfgPN = Trim(GetLineArg(M5, 13))
                            If MfgPN = "" Then MfgPN = GetLineArg(M5, 3)
                            ' For one company-name setting, a distributor entry with no
                            ' manufacturer name but a "#" in the part number is split at the "#"
                            ' into name and part number.
                            If InStr(UCase(CmpnyNm), "IXRALIO") > 0 Then
                                If MfgName = "" And InStr(MfgPN, "#") > 0 Then
                                    MfgName = Trim(GetLeftOf(MfgPN, "#"))
                                    MfgPN = Trim(GetRightOf(MfgPN, "#"))
                                End If
                            End If
                        End If

                        'check to see if the supplier is already in the list

                        If jj = 0 Then
                            ' The first supply line of a part produces the full row, and StartLine
                            ' records it so later lines for the same part are compared against
                            ' rows from there on.
                            lstExport.Items.Add(V1 & TB & PNDesc & TB & Trim(Str(PNQty * Val(Qty))) & TB & DistRep & TB & MfgName & TB & MfgPN & TB & M1)
                            StartLine = lstExport.Items.Count - 1
                        Else
                            ' Fields 5 and 6 of the rows from StartLine on are compared
                            ' case-insensitively with this manufacturer name and part number. If
                            ' the loop finishes without Exit For, ff equals StartLine + jj and a
                            ' continuation row with empty P/N, description and quantity is added;
                            ' a match drops the line.
                            For ff = StartLine To StartLine + jj - 1
                                If UCase(MfgName) = UCase(GetLineArg(lstExport.Items.Item(ff).ToString, 5)) And UCase(MfgPN) = UCase(GetLineArg(lstExport.Items.Item(ff).ToString, 6)) Then Exit For
                            Next
                            If ff = (StartLine + jj) Then
                                lstExport.Items.Add(TB & TB & TB & DistRep & TB & MfgName & TB & MfgPN & TB & M1)
                            End If
                        End If
                    Next jj
                End If
            Next i
            frmNull.lstTemp4.Sorted = False
            If modstr = True Then
                For i = 0 To lstExport.Items.Count - 1
                    Cursor.Current = Cursors.WaitCursor
                    tempstring = lstExport.Items.Item(i).ToString
                    ' List item i goes to worksheet row i + 8, so the first body row lands in row
                    ' 8 below the heading.
                    ComponentQty = Trim(Str(i + 8))

                    ' P/N, revision and quantity cells are set to text format before assignment so
                    ' Excel stores the strings as given rather than converting them to numbers.
                    If ExportSepRev = True Then
                        'set the cell format to text
                        ExcelSheet.Range("A" & ComponentQty).NumberFormat = "@"
                        ExcelSheet.Range("A" & ComponentQty).Value = GetPNRoot(GetLineArg(tempstring, 1))

                        ExcelSheet.Range("B" & ComponentQty).NumberFormat = "@"
                        ExcelSheet.Range("B" & ComponentQty).Value = GetPNRev(GetLineArg(tempstring, 1))

                        ExcelSheet.Range("C" & ComponentQty).Value = GetLineArg(tempstring, 2)
                        'set the cell format to text
                        ExcelSheet.Range("D" & ComponentQty).NumberFormat = "@"
                        ExcelSheet.Range("D" & ComponentQty).Value = FormatBOMqty(GetLineArg(tempstring, 3))
                        ExcelSheet.Range("E" & ComponentQty).Value = GetLineArg(tempstring, 4)
                        ExcelSheet.Range("F" & ComponentQty).Value = GetLineArg(tempstring, 5)
                        ExcelSheet.Range("G" & ComponentQty).Value = GetLineArg(tempstring, 6)
                        ExcelSheet.Range("H" & ComponentQty).Value = GetLineArg(tempstring, 7)
                    Else
                        'set the cell format to text
                        ExcelSheet.Range("A" & ComponentQty).NumberFormat = "@"
                        ExcelSheet.Range("A" & ComponentQty).Value = DisplayPN(GetLineArg(tempstring, 1))

                        ExcelSheet.Range("B" & ComponentQty).Value = GetLineArg(tempstring, 2)
                        'set the cell format to text
                        ExcelSheet.Range("C" & ComponentQty).NumberFormat = "@"
                        ExcelSheet.Range("C" & ComponentQty).Value = FormatBOMqty(GetLineArg(tempstring, 3))
                        ExcelSheet.Range("D" & ComponentQty).Value = GetLineArg(tempstring, 4)
                        ExcelSheet.Range("E" & ComponentQty).Value = GetLineArg(tempstring, 5)
                        ExcelSheet.Range("F" & ComponentQty).Value = GetLineArg(tempstring, 6)
                        ExcelSheet.Range("G" & ComponentQty).Value = GetLineArg(tempstring, 7)
                    End If

                Next i

                ' Versions above 11 save with an explicit file-format argument; earlier versions
                ' save with the default format.
                If Val(ExcelObj.Version) > 11 Then
                    ExcelSheet.SaveAs(MergedReportPath, 56)
                Else
                    ExcelSheet.saveas(MergedReportPath)
                End If
            Else
                ' Squash the excess information down into one output stream.
                For i = 0 To lstExport.Items.Count - 1
                    ' Each row is rebuilt from fields 1–7, with the P/N split into root and rev or
                    ' formatted for display and the quantity formatted. Its tabs are then replaced
                    ' in place by the chosen delimiter.
                    V1 = lstExport.Items(i)
                    PNString = GetLineArg(V1, 1)
                    If ExportSepRev = True Then
                        PNString = GetPNRoot(PNString) & TB & GetPNRev(PNString)
                    Else
                        PNString = DisplayPN(PNString)
                    End If
                    V1 = PNString & TB & GetLineArg(V1, 2) & TB & FormatBOMqty(GetLineArg(V1, 3)) & TB & GetLineArg(V1, 4) & TB & GetLineArg(V1, 5) & TB & GetLineArg(V1, 6) & TB & GetLineArg(V1, 7)
                    VB6.SetItemString(lstExport, i, ReplaceChars(V1, TB, Delim))
                    Cursor.Current = Cursors.WaitCursor
                Next
                If Not WriteFileListVerbose(MergedReportPath, lstExport, True) Then GoTo ExitHere
            End If

        Catch ex As Exception
            ' Errors whose message contains this code skip the message box. Any error sets
            ' HaveErr, which makes the Finally block skip closing Excel and the open-report
            ' prompt.
            If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)
            HaveErr = True
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Finally also runs after the Exit Sub and GoTo exits; the prompt appears only when a
            ' file exists at the chosen path.
            If HaveErr = False Then
                If modstr = True Then
                    ' The workbook is closed and the Excel instance quit so the automation
                    ' instance started above is not left running.
                    ExcelBook.Close()
                    ExcelObj.Quit()
                    ExcelObj.Caption = Me.ProductName & " Export" & TimeOfDay
                End If
                If File.Exists(MergedReportPath) Then
                    ans = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If ans = MsgBoxResult.Yes Then LaunchFile(MergedReportPath)
                End If

            End If
        End Try
ExitHere:
    End Sub

End Class
