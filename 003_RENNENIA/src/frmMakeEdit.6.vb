' Exports the bills of materials for all or selected parent part numbers to an Excel workbook, a
' tab-delimited text file or a CSV file. The user picks the output file, which also sets the
' format, and then chooses every BOM or a typed list that is checked against existing BOMs. Header
' lines and one block of rows per BOM are first gathered in lstPrint with tab separators; parent
' rows are marked with a leading "~". In a final pass those rows go either into Excel cells
' through late-bound COM or, with the chosen delimiter, into the text file.
Option Explicit On

Partial Friend Class frmMakeEdit
	Inherits System.Windows.Forms.Form
    Sub EvbefenBOMsExport()
        Dim CleanupOK As Boolean = True
        Dim Filenm As String
        Dim i As Integer
        Dim j As Integer
        Dim MsgFldr As MsgBoxResult
        Dim MyAnswer As DialogResult
        Dim NextPN As String
        Dim NextRec As String
        Dim Objappl As Object = Nothing
        Dim ObjSheet As Object = Nothing
        Dim ObjWB As Object = Nothing
        Dim MyDelimiter As String = TB
        Dim RecPos As String
        Dim IsStringVB As Boolean = False
        Dim ExportNm As String = ""
        Dim Criteria1 As String
        Dim Criteria2 As String
        Try
            ' A blank saved path falls back to LocalDataPath. The chosen folder is stored in the
            ' registry so the next export starts there.
            If Trim$(LastExportPath) = "" Then LastExportPath = LocalDataPath
            diaImportSave.Title = "Select export name and path for " & DisplayPN(OpenBOMKey) & " BOMs Export."
            diaImportSave.InitialDirectory = LastExportPath
            diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            diaImportSave.FileName = "BOMsExport"
            MyAnswer = diaImportSave.ShowDialog()
            ' Cancelling the dialog or clearing the name ends the export before anything is
            ' written.
            If diaImportSave.FileName = "" Or MyAnswer = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            ExportNm = diaImportSave.FileName
            LastExportPath = getpathfromfile(ExportNm)
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)
            Cursor.Current = Cursors.WaitCursor
            ' The checkbox only changes the purpose line printed in the report header.
            If chkLatRev.CheckState = System.Windows.Forms.CheckState.Checked Then
                Criteria1 = "Purpose: Current Revision BOMs"
            Else
                Criteria1 = "Purpose: All Revisions BOMs"
            End If
            lstExport.Items.Clear()
            ' MsgBox returns 6 for Yes, 7 for No and 2 for Cancel. Yes exports every BOM, No asks
            ' for a list, and Cancel stops.
            MsgFldr = MsgBox("Export all BOMs?  (NO to export a selection of BOMs)", MsgBoxStyle.YesNoCancel)
            If MsgFldr = 2 Then Exit Sub

            If MsgFldr = 6 Then
                Criteria2 = "All BOMs"
            Else
                NextRec = ""
                Do
                    ' The last entry is offered again as the default, so a retry keeps what was
                    ' typed. Input is trimmed and uppercased before parsing.
                    NextRec = Trim$(UCase$(InputBox("Enter individual BOM part numbers seperated by commas, and/or a range of part numbers seperated by a tilde (startPN~stopPN).  Start and stop range of P/Ns must have the same prefix.  Start-of-range P/N must be listed before the end-of-range P/N.  ALL P/Ns MUST BE LISTED IN MASTER PARTS LIST.", "Selected BOM Part Numbers...", NextRec)))
                    If NextRec = "" Then
                        MsgFldr = MsgBox("No part numbers entered.  Try again?", MsgBoxStyle.YesNo)
                        If MsgFldr = 6 Then
                            ' The jump goes to the label just before Loop, so the Do loop prompts
                            ' again. It exits only through Exit Do after confirmation, or through
                            ' Exit Sub.
                            GoTo DoOver_Export
                        Else
                            Exit Sub
                        End If
                    End If
                    Criteria2 = "From selected BOMs: " & NextRec
                    ParseLinetoList(NextRec, lstexpsort)
                    If lstexpsort.Items.Count = 0 Then
                        MsgFldr = MsgBox("None of the part numbers entered are valid or listed part numbers.  Try again?", MsgBoxStyle.YesNo)
                        If MsgFldr = 6 Then
                            GoTo DoOver_Export
                        Else
                            Exit Sub
                        End If
                    End If
                    lstExport.Items.Clear()
                    For i = 0 To lstexpsort.Items.Count - 1
                        NextPN = lstexpsort.Items(i).ToString
                        ' Only part numbers that have a BOM are kept. For example, if three valid
                        ' P/Ns are entered and one has no BOM, two go to lstExport.
                        If BOMexists(NextPN) Then lstExport.Items.Add(lstexpsort.Items(i))
                    Next i
                    If lstExport.Items.Count = 0 Then
                        MsgFldr = MsgBox("None of the part numbers entered have BOMs attached.  Try again?", MsgBoxStyle.YesNo)
                        If MsgFldr = 6 Then
                            GoTo DoOver_Export
                        Else
                            Exit Sub
                        End If
                    End If

                    ' Str$ puts a leading space before positive numbers, so Trim$ is needed. A No
                    ' answer here stops the export.
                    MsgFldr = MsgBox(Trim$(Str$(lstExport.Items.Count)) & " BOMs identified: " & MakeLinefromList(lstExport) & ".  Continue?", MsgBoxStyle.YesNo)
                    If MsgFldr = 7 Then Exit Sub
                    Exit Do

DoOver_Export:
                Loop
            End If

            Cursor.Current = Cursors.WaitCursor

            ' lstExport is still empty only on the "All BOMs" path, because the selection path
            ' either fills it or exits. In that case every *.BOM file in the network boms folder
            ' is listed.
            If lstExport.Items.Count = 0 Then
                Dim MyFiles As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(NetworkDrive & "boms\", Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")
                For Each foundFile As String In MyFiles
                    ' The path and extension are removed and the rest is uppercased before it
                    ' becomes a part number. Names that convert to an empty string are skipped.
                    NextPN = ConverDocToPN(UCase$(GetFileWithoutExtension(getfilefrompath(UCase$(foundFile)))))
                    If NextPN <> "" Then lstExport.Items.Add(NextPN)
                Next
            End If
            If lstExport.Items.Count = 0 Then
                MsgBox("No BOMs to export.")
                Exit Sub
            End If

            ' An existing file is deleted first. If it still exists afterwards, it is treated as
            ' locked and the export stops.
            If System.IO.File.Exists(ExportNm) Then DeleteFile(ExportNm, False)
            If System.IO.File.Exists(ExportNm) Then
                MsgBox("ERROR - Can't write to file '" & ExportNm & "' as it may be in use.")
                Exit Sub
            End If
            ' The format comes from the last three characters of the chosen name, not from the
            ' dialog filter. TXT and any other extension keep the tab delimiter.
            If UCase$(Microsoft.VisualBasic.Right(ExportNm, 3)) = "CSV" Then
                MyDelimiter = ","
            ElseIf UCase$(Microsoft.VisualBasic.Right(ExportNm, 3)) = "XLS" Then
                IsStringVB = True
            End If

            Cursor.Current = Cursors.WaitCursor

            If IsStringVB Then
                Objappl = CreateObject("excel.application")
                ' Val reads the leading number of the version string, so "11.0" gives 11.
                If Val(Objappl.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.")
                    Exit Sub
                End If
                ObjWB = Objappl.Workbooks.Add

                ' Rows 1 to 6 hold the title, company, date, time and the two criteria lines. Rows
                ' 8 and 9 hold the parent and component column headings, and the data starts at
                ' row 11.
                ObjSheet = Objappl.Worksheets(1)
                ObjSheet.Range("A1").Value = "BOMs Report"

                ObjSheet.Range("A2").Value = CmpnyNm

                ObjSheet.Range("A3").Value = "Date: " & Today()
                ObjSheet.Range("A4").Value = "Time: " & TimeOfDay()

                ObjSheet.Range("A5").Value = Criteria1
                ObjSheet.Range("A6").Value = Criteria2

                ObjSheet.Range("A8").Value = "Parent"
                ObjSheet.Range("B8").Value = "Rev"
                ObjSheet.Range("C8").Value = "Desc"

                ObjSheet.Range("A9").Value = "Item"
                ObjSheet.Range("B9").Value = "P/N"
                ObjSheet.Range("C9").Value = "Rev"
                ObjSheet.Range("D9").Value = "Desc"
                ObjSheet.Range("E9").Value = "Req Qty"
                ObjSheet.Range("F9").Value = "UOM"

            Else

                lstPrint.Items.Clear()
                lstPrint.Items.Add("BOMs Report")
                lstPrint.Items.Add(CmpnyNm)
                lstPrint.Items.Add("Date: " & Today())
                lstPrint.Items.Add("Time: " & TimeOfDay())
                lstPrint.Items.Add(Criteria1)
                lstPrint.Items.Add(Criteria2)
                lstPrint.Items.Add(" ")
                lstPrint.Items.Add("Parent" & MyDelimiter & "Rev" & MyDelimiter & "Desc")
                lstPrint.Items.Add("Item" & MyDelimiter & "P/N" & MyDelimiter & "Rev" & MyDelimiter & "Desc" & MyDelimiter & "Req Qty" & MyDelimiter & "UOM")
                lstPrint.Items.Add(" ")
                ' The header block is written now, and lstPrint is then reused for the data. The
                ' second write, with True as its last argument, adds the data rows.
                If Not WriteFileListVerbose(ExportNm, lstPrint, False) Then Exit Sub

            End If

            lstPrint.Items.Clear()
            For j = 0 To lstExport.Items.Count - 1
                Cursor.Current = Cursors.WaitCursor
                Filenm = lstExport.Items(j).ToString
                ' The leading "~" marks a parent row so that the output pass can give it three
                ' columns instead of six. Fields are joined with tabs whatever the final delimiter
                ' is.
                lstPrint.Items.Add("~" & GetPNRoot(Filenm) & TB & GetPNRev(Filenm) & TB & ReturnDescription(Filenm))
                ' Fills lstBOMs with the component records of this parent, and each record is
                ' broken into item, P/N root, rev, description, formatted quantity and UOM.
                GlobalLoadBOMtoList(Filenm, lstBOMs)
                For i = 0 To lstBOMs.Items.Count - 1
                    NextRec = lstBOMs.Items(i).ToString
                    lstPrint.Items.Add(GetBOMListItem(NextRec) & TB & GetPNRoot(GetBOMListPN(NextRec)) & TB & GetPNRev(GetBOMListPN(NextRec)) & TB & GetBOMListDesc(NextRec) & TB & FormatBOMqty(GetBOMListQty(NextRec)) & TB & GetBOMListUOM(NextRec))
                Next i
                ' An empty entry separates one BOM's block from the next.
                lstPrint.Items.Add("")
            Next j

            Cursor.Current = Cursors.WaitCursor
            If IsStringVB Then
                For i = 0 To lstPrint.Items.Count - 1
                    NextRec = lstPrint.Items(i).ToString
                    ' Offset by 11 so that the data follows the header rows. For example, i = 0
                    ' gives row "11" and i = 5 gives row "16".
                    RecPos = Trim$(Str$(i + 11))
                    If Microsoft.VisualBasic.Left(NextRec, 1) = "~" Then
                        NextRec = Microsoft.VisualBasic.Right(NextRec, Len(NextRec) - 1)
                        ' Text format ("@") is set before the value so that Excel stores part
                        ' numbers and revisions exactly as written instead of turning them into
                        ' numbers.
                        ObjSheet.Range("A" & RecPos).NumberFormat = "@"
                        ObjSheet.Range("A" & RecPos).Value = GetLineArg(NextRec, 1)
                        ObjSheet.Range("B" & RecPos).NumberFormat = "@"
                        ObjSheet.Range("B" & RecPos).Value = GetLineArg(NextRec, 2)
                        ObjSheet.Range("C" & RecPos).Value = GetLineArg(NextRec, 3)
                    Else
                        ' Component rows fill columns A to F. The P/N, rev and quantity columns
                        ' are forced to text.
                        ObjSheet.Range("A" & RecPos).Value = GetLineArg(NextRec, 1)
                        ObjSheet.Range("B" & RecPos).NumberFormat = "@"
                        ObjSheet.Range("B" & RecPos).Value = GetLineArg(NextRec, 2)
                        ObjSheet.Range("C" & RecPos).NumberFormat = "@"
                        ObjSheet.Range("C" & RecPos).Value = GetLineArg(NextRec, 3)
                        ObjSheet.Range("D" & RecPos).Value = GetLineArg(NextRec, 4)
                        ObjSheet.Range("E" & RecPos).NumberFormat = "@"
                        ObjSheet.Range("E" & RecPos).Value = GetLineArg(NextRec, 5)
                        ObjSheet.Range("F" & RecPos).Value = GetLineArg(NextRec, 6)
                    End If
                Next i

                ' Versions above 11 are given an explicit file format code; older versions save
                ' with their default format.
                If Val(Objappl.Version) > 11 Then
                    ObjSheet.SaveAs(ExportNm, 56)
                Else
                    ObjSheet.saveas(ExportNm)
                End If

            Else

                For i = 0 To lstPrint.Items.Count - 1
                    NextRec = lstPrint.Items(i).ToString
                    ' In text output the parent marker is only stripped. Tabs are then replaced by
                    ' the chosen delimiter, which leaves TXT rows unchanged.
                    If Microsoft.VisualBasic.Left(NextRec, 1) = "~" Then NextRec = Microsoft.VisualBasic.Right(NextRec, Len(NextRec) - 1)
                    Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemString(lstPrint, i, ReplaceChars(NextRec, TB, MyDelimiter))
                Next i
                If Not WriteFileListVerbose(ExportNm, lstPrint, True) Then Exit Sub

            End If
            ' The Finally block always closes Excel, but offers to open the file only when this
            ' line was reached. An early Exit Sub or an exception leaves CleanupOK True and skips
            ' that step.
            CleanupOK = False
            Exit Sub

        Catch excep As System.Exception
            ' All errors are shown to the user.
            MsgBox(excep.Message)
            ' Keeps the offer to open the file suppressed after a failure.
            CleanupOK = True

        Finally

            Cursor.Current = Cursors.Default

            ' Excel is closed whatever the outcome, and the workbook is discarded unsaved, since
            ' any save already happened above.
            If IsStringVB AndAlso Objappl IsNot Nothing Then
                If ObjWB IsNot Nothing Then ObjWB.Close(False)
                Objappl.Quit()
                Objappl.Caption = ProductName & " Export" & TimeOfDay
            End If

            If Not CleanupOK Then

                ' The file is offered for opening only if it exists on disk after a successful
                ' run.
                If System.IO.File.Exists(ExportNm) Then
                    MsgFldr = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If MsgFldr = 6 Then LaunchFile(ExportNm)
                End If

            End If

        End Try

    End Sub

End Class 'RENNENIA.frmMakeEdit
