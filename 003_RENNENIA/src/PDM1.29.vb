' Exports the bill of materials for one part key to a file, either through Excel automation or as
' delimited text. It writes a heading, then fills the shared list box frmNull.lstExport with
' tab-separated rows built from GetBOMItems. Each row is then reshaped for the chosen target. The
' list box is cleared before the heading and again before the rows, so it holds only one stage at
' a time. The global ExportSepRev decides whether part numbers are split into separate root and
' revision columns. The result is True only when the whole export finishes, and the Finally block
' uses that result to choose cleanup.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module PDM1

    Function ExportIndividualBOM(ByVal tkey As String, ByVal tfile As String, ByVal useexcel As Boolean, ByVal verbose As Boolean, ByVal delim As String) As Boolean
        Dim i As Integer, cnt As Integer, log2 As MsgBoxResult
        Dim j As Integer, nxt As String, Attribs As PARTATTRIB
        Dim vPN As String, temppath As String
        Dim objExcel As Object, objWbk As Object, exSheet As Object
        Dim ExportBOM() As String
        ' The result stays False until the last step, so any early Exit Function or exception
        ' sends Finally down the failure branch.
        ExportIndividualBOM = False
        Try

            Cursor.Current = Cursors.WaitCursor
            frmNull.lstExport.Items.Clear()
            If useexcel Then
                objExcel = CreateObject("excel.application")
                ' Exiting here returns False, and Finally then quits the Excel instance that was
                ' just created.
                If Val(objExcel.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.") : Exit Function
                End If
                objWbk = objExcel.Workbooks.Add
                exSheet = objExcel.Worksheets(1)
                If ExportSepRev Then
                    Call AddExcelReportHeading("BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey), "Item" & TB & "P/N" & TB & "Rev" & TB & "Qty" & TB & "UOM" & TB & "Desc" & TB & "Refs", 0, exSheet)
                Else
                    Call AddExcelReportHeading("BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey), "Item" & TB & "P/N" & TB & "Qty" & TB & "UOM" & TB & "Desc" & TB & "Refs", 0, exSheet)
                End If
            Else
                If ExportSepRev Then
                    Call AddReportHeading("BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey), frmNull.lstExport, "Item" & delim & "P/N" & delim & "Rev" & delim & "Qty" & delim & "UOM" & delim & "Desc" & delim & "Refs", 0)
                Else
                    Call AddReportHeading("BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey), frmNull.lstExport, "Item" & delim & "P/N" & delim & "Qty" & delim & "UOM" & delim & "Desc" & delim & "Refs", 0)
                End If
                ' In the text path the heading reaches the file before any rows exist, and a
                ' second call below writes the rows with the flag set to True.
                If Not WriteFileListVerbose(tfile, frmNull.lstExport, False) Then Exit Function
            End If
            ' Clearing here leaves only BOM rows in the list, whether the heading went to the file
            ' or to the sheet.
            frmNull.lstExport.Items.Clear()
            cnt = 0 : i = 1
            ExportBOM = GetBOMItems(tkey)
            ' A missing item array is treated as empty, so the output holds only the heading.
            If ExportBOM Is Nothing Then ExportBOM = New String() {}
            For j = 0 To ExportBOM.Length - 1
                nxt = ExportBOM(j)
                Cursor.Current = Cursors.WaitCursor
                ' Each BOM entry is read by field: 1 is the part number, 2 is the quantity,
                ' possibly followed by a space and a unit, and 3 holds the references.
                Attribs = GetPartAttribs(GetLineArg(nxt, 1))
                ' When the quantity field has a space, it is split there, for example "4 EA" gives
                ' quantity "4" and unit "EA". Otherwise the unit comes from the part attributes.
                If InStr(GetLineArg(nxt, 2), " ") > 0 Then
                    frmNull.lstExport.Items.Add(Trim(Str(i)) & TB & GetLineArg(nxt, 1) & TB & GetLeftOf(GetLineArg(nxt, 2), " ") & TB & GetRightOf(GetLineArg(nxt, 2), " ") & TB & ReturnDescription(GetLineArg(nxt, 1)) & TB & AntiBufferText(GetLineArg(nxt, 3)))
                Else
                    frmNull.lstExport.Items.Add(Trim(Str(i)) & TB & GetLineArg(nxt, 1) & TB & GetLineArg(nxt, 2) & TB & Attribs.uom & TB & ReturnDescription(GetLineArg(nxt, 1)) & TB & AntiBufferText(GetLineArg(nxt, 3)))
                End If
                i = i + 1 : System.Windows.Forms.Application.DoEvents()
            Next
            If useexcel Then
                For cnt = 0 To frmNull.lstExport.Items.Count - 1
                    Cursor.Current = Cursors.WaitCursor
                    nxt = frmNull.lstExport.Items.Item(cnt).ToString
                    ' Data rows start at sheet row 8, so list item 0 goes to A8 and item 1 to A9.
                    vPN = Trim(Str(cnt + 8))
                    exSheet.Range("A" & vPN).Value = GetLineArg(nxt, 1)
                    If ExportSepRev Then
                        ' The text format is set before the value so Excel keeps part numbers,
                        ' revisions and quantities exactly as written.
                        exSheet.Range("B" & vPN).NumberFormat = "@"
                        ' Splitting the part number into root and revision shifts the quantity,
                        ' unit, description and references one column right compared with the
                        ' other branch.
                        exSheet.Range("B" & vPN).Value = GetPNRoot(GetLineArg(nxt, 2))
                        exSheet.Range("C" & vPN).NumberFormat = "@"
                        exSheet.Range("C" & vPN).Value = GetPNRev(GetLineArg(nxt, 2))
                        exSheet.Range("D" & vPN).NumberFormat = "@"
                        exSheet.Range("D" & vPN).Value = FormatBOMqty(GetLineArg(nxt, 3))
                        exSheet.Range("E" & vPN).Value = GetLineArg(nxt, 4)
                        exSheet.Range("F" & vPN).Value = GetLineArg(nxt, 5)
                        exSheet.Range("G" & vPN).Value = GetLineArg(nxt, 6)
                    Else
                        exSheet.Range("B" & vPN).NumberFormat = "@"
                        exSheet.Range("B" & vPN).Value = DisplayPN(GetLineArg(nxt, 2))
                        exSheet.Range("C" & vPN).NumberFormat = "@"
                        exSheet.Range("C" & vPN).Value = FormatBOMqty(GetLineArg(nxt, 3))
                        exSheet.Range("D" & vPN).Value = GetLineArg(nxt, 4)
                        exSheet.Range("E" & vPN).Value = GetLineArg(nxt, 5)
                        exSheet.Range("F" & vPN).Value = GetLineArg(nxt, 6)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next
                If Val(objExcel.Version) > 11 Then '2007
                    exSheet.SaveAs(tfile, 56)
                Else
                    exSheet.saveas(tfile)
                End If
            Else 'could do this will arrays as an option if memory is a concern
                For cnt = 0 To frmNull.lstExport.Items.Count - 1
                    nxt = frmNull.lstExport.Items.Item(cnt).ToString() : vPN = GetLineArg(nxt, 2)
                    ' The text path applies the same root and revision split, joins fields with
                    ' tabs, and then swaps the tabs for the caller's delimiter.
                    If ExportSepRev Then vPN = GetPNRoot(vPN) & TB & GetPNRev(vPN) Else vPN = DisplayPN(vPN)
                    nxt = GetLineArg(nxt, 1) & TB & vPN & TB & FormatBOMqty(GetLineArg(nxt, 3)) & TB & GetLineArg(nxt, 4) & TB & GetLineArg(nxt, 5) & TB & GetLineArg(nxt, 6)
                    ' Each row is overwritten in place, so the list holds the final delimited
                    ' lines when it is written to the file.
                    VB6.SetItemString(frmNull.lstExport, cnt, ReplaceChars(nxt, TB, delim))
                    System.Windows.Forms.Application.DoEvents()
                Next
                If Not WriteFileListVerbose(tfile, frmNull.lstExport, True) Then Exit Function
            End If
            ExportIndividualBOM = True
        Catch ex As Exception
            ' Errors whose message contains this code are not shown. Every exception still leaves
            ' the result False.
            If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
            If ExportIndividualBOM Then
                If useexcel Then
                    objWbk.Close()
                    objExcel.Quit()
                    objExcel.Caption = "PDMLynx Export" & TimeOfDay
                End If
                ' The file is offered for opening only in verbose mode and only if it now exists.
                If verbose And System.IO.File.Exists(tfile) Then
                    log2 = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If log2 = MsgBoxResult.Yes Then Call LaunchFile(tfile)
                End If
            Else
                ' The Nothing checks cover failures before Excel or the workbook was created, and
                ' also the text-only path.
                If Not objWbk Is Nothing Then objWbk.Close()
                If Not objExcel Is Nothing Then objExcel.Quit()
            End If
        End Try
    End Function

End Module
