' Exports the indented bill of materials for part tkey, either to a new Excel worksheet or to a
' delimited text file. GetBOMItems supplies the top-level items. The method then repeatedly
' expands the first unexpanded row whose part has its own BOM, inserting that part's children
' directly below it, so the list ends in depth-first order with a level number on each row. The
' list box frmNull.lstExport holds the working rows throughout, and lstFile and lstTemp4 serve as
' scratch lists. Finally each row is written out, with its level shown as a column offset or as
' leading delimiters.
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Module PDM1

    ''' <summary>
    ''' Returns True only when the whole report was written. Every early exit leaves it False: the
    ''' Excel version check, a failed file write, a circular BOM and any exception. The Finally
    ''' block still runs on those paths.
    ''' </summary>
    Public Function ExportIndentedBOM(ByVal tkey As String, ByVal tfile As String, ByVal useexcel As Boolean, ByVal verbose As Boolean, ByVal delim As String) As Boolean
        ' The Excel objects are late-bound through CreateObject and stay Nothing in text mode; the
        ' Finally block uses that to decide what to close.
        Dim PDMexcel As Object = Nothing
        Dim PDMwb As Object = Nothing
        Dim PDMws As Object = Nothing
        Dim resp As MsgBoxResult

        ExportIndentedBOM = False

        Try
            Dim array() As String, found As Boolean
            Dim respd As Integer
            Dim pn As String, tcnt As Integer, i As Integer, loc As Integer
            Dim tpart As PARTATTRIB
            Dim eline As String, tqty As String
            Dim uom As String, p1 As String, tstr As String
            Dim j As Integer, return1 As Boolean
            Dim loc1 As Integer, foundloc As Integer

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            If useexcel Then
                PDMexcel = CreateObject("excel.application")
                ' Excel 2000 reports version 9. Older versions stop here, and because this Exit
                ' Function is inside the Try, the Finally block still quits the Excel instance
                ' just created.
                If Val(PDMexcel.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.")
                    Exit Function
                Else
                    PDMwb = PDMexcel.Workbooks.Add
                    PDMws = PDMexcel.Worksheets(1)
                    ' With ExportSepRev the part number is split into separate P/N and Rev
                    ' columns, so the heading gains a Rev column; the same flag drives the row
                    ' layout later.
                    If ExportSepRev Then
                        pn = "Indented BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
                        p1 = "Item" & TB & "P/N" & TB & "Rev" & TB & "Qty" & TB & "UOM" & TB & "Desc" & TB & "Refs"
                        AddExcelReportHeading(pn, p1, 0, PDMws)
                    Else
                        pn = "Indented BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
                        p1 = "Item" & TB & "P/N" & TB & "Qty" & TB & "UOM" & TB & "Desc" & TB & "Refs"
                        AddExcelReportHeading(pn, p1, 0, PDMws)
                    End If
                End If
            Else    'excel
                If ExportSepRev Then
                    pn = "Indented BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
                    p1 = "Item" & delim & "P/N" & delim & "Rev" & delim & "Qty" & delim & "UOM" & delim & "Desc" & delim & "Refs"
                    AddReportHeading(pn, frmNull.lstExport, p1, 0)

                Else
                    pn = "Indented BOM for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
                    p1 = "Item" & delim & "P/N" & delim & "Qty" & delim & "UOM" & delim & "Desc" & delim & "Refs"
                    AddReportHeading(pn, frmNull.lstExport, p1, 0)
                End If
                ' In text mode the heading is written to tfile now, before any rows exist; the
                ' rows follow in a second write at the end.
                return1 = WriteFileListVerbose(tfile, frmNull.lstExport, False)

                If return1 = False Then GoTo exitout
            End If
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Removes the heading lines, which were already written, so lstExport holds only BOM
            ' rows from here on.
            frmNull.lstExport.Items.Clear()
            tcnt = 1
            array = GetBOMItems(tkey)
            ' A part with no BOM items gives an empty list, so the report contains only its
            ' heading.
            If array Is Nothing Then array = New String() {}
            ' Each top-level row is stored as level 0, an item number counting from 1, and three
            ' fields, all separated by TB.
            For i = 0 To array.Length - 1
                tstr = array(i)
                ' When the second field contains a space, only the text before the first space is
                ' kept.
                If InStr(GetLineArg(tstr, 2), " ") > 0 Then
                    frmNull.lstExport.Items.Add("0" & TB & Trim(Str(tcnt)) & TB & GetLineArg(tstr, 1) & TB & GetLeftOf(GetLineArg(tstr, 2), " ") & TB & GetLineArg(tstr, 3))
                Else
                    frmNull.lstExport.Items.Add("0" & TB & Trim(Str(tcnt)) & TB & GetLineArg(tstr, 1) & TB & GetLineArg(tstr, 2) & TB & GetLineArg(tstr, 3))
                End If
                tcnt += 1
            Next
            ' Each pass finds the first row not yet marked with '~' and marks it. If that row's
            ' part has a BOM, its children are inserted below it and the scan restarts from the
            ' top. All earlier rows are already marked, so the next unmarked row is the first new
            ' child, which makes the list fill depth-first. The loop ends after a pass that
            ' expands nothing.
            Do
                found = False
                For loc = 0 To frmNull.lstExport.Items.Count - 1
                    eline = frmNull.lstExport.Items(loc).ToString
                    If Left(eline, 1) <> "~" Then
                        p1 = GetLineArg(eline, 3)
                        ' Marking before the BOM check means a row is visited once whether or not
                        ' it has children; the mark is stripped again when rows are written.
                        SetItemString(frmNull.lstExport, loc, "~" & eline)
                        respd = Val(GetLineArg(eline, 1))
                        If BOMexists(p1) Then
                            LoadBOMfile(p1, frmNull.lstFile)
                            tcnt = 1
                            found = True
                            For i = 0 To frmNull.lstFile.Items.Count - 1
                                eline = frmNull.lstFile.Items(i).ToString
                                pn = GetLineArg(eline, 1)
                                uom = GetLineArg(eline, 2)
                                tqty = GetLineArg(eline, 3)
                                ' j is the level being searched for while walking back up; the
                                ' first match is the current row itself at level respd.
                                j = respd + 1
                                frmNull.lstTemp4.Items.Clear()
                                ' Walks backwards from the current row, collecting the part number
                                ' of the nearest row at each lower level until a level 0 row is
                                ' reached. For example, expanding a level 2 row collects that row,
                                ' then the nearest level 1 row above it, then the nearest level 0
                                ' row.
                                For k As Integer = loc To 0 Step -1
                                    tstr = frmNull.lstExport.Items(k).ToString
                                    If Left(tstr, 1) = "~" Then tstr = Right(tstr, Len(tstr) - 1)

                                    loc1 = Val(GetLineArg(tstr, 1))
                                    If loc1 = j - 1 Then
                                        tstr = GetLineArg(tstr, 3)
                                        If IsPN(tstr) Then
                                            frmNull.lstTemp4.Items.Add(tstr)
                                        End If
                                        If loc1 = 0 Then
                                            Exit For
                                        Else
                                            j -= 1
                                        End If
                                    End If
                                Next
                                If frmNull.lstTemp4.Items.Count > 0 Then
                                    ' If the child part already appears in its own ancestor chain,
                                    ' expansion would never finish, so the export is abandoned
                                    ' with a message naming both parts.
                                    foundloc = CompleteStringInList(frmNull.lstTemp4, pn, True, 0)
                                    If foundloc > -1 Then
                                        MsgBox("EXPORT ERROR!  Circular BOM detected.  Remove '" & DisplayPN(pn) & "' from '" & DisplayPN(p1) & "' BOM.")
                                        GoTo exitout
                                    End If
                                End If
                                ' Children go directly after the parent in the BOM file's order,
                                ' one level deeper, and are numbered from 1 within that parent.
                                frmNull.lstExport.Items.Insert(loc + i + 1, Trim(Str(respd + 1)) & TB & Trim(Str(tcnt)) & TB & pn & TB & uom & TB & tqty)
                                tcnt += 1
                            Next
                            ' The list has just changed, so the scan restarts from the top instead
                            ' of continuing with shifted indices.
                            Exit For
                        End If
                    End If
                    Application.DoEvents()
                Next
                If found = False Then
                    Exit Do
                End If
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Loop
            If useexcel Then
                For i = 0 To frmNull.lstExport.Items.Count - 1
                    tstr = frmNull.lstExport.Items(i).ToString
                    If Left(tstr, 1) = "~" Then
                        tstr = Right(tstr, Len(tstr) - 1)
                    End If
                    ' The level becomes the starting column letter: level 0 starts at column A and
                    ' level 2 at column C, so deeper items are indented one column per level.
                    respd = Val(GetLeftOf(tstr, TB)) + 65
                    tstr = GetRightOf(tstr, TB)
                    pn = GetLineArg(tstr, 2)
                    tpart = GetPartAttribs(pn)
                    ' The first list entry lands on row 8. The item number goes in the level
                    ' column, followed by P/N (or root and revision), quantity, UOM, description
                    ' and refs in the columns to its right.
                    PDMws.Range(Chr(respd) & Trim(Str(i + 8))).Value = GetLineArg(tstr, 1)
                    respd += 1
                    If ExportSepRev Then
                        ' Text format stops Excel from reinterpreting part numbers, revisions and
                        ' quantities as numbers.
                        PDMws.Range(Chr(respd) & Trim(Str(i + 8))).NumberFormat = "@"
                        PDMws.Range(Chr(respd) & Trim(Str(i + 8))).Value = GetPNRoot(pn)
                        respd += 1
                        PDMws.Range(Chr(respd) & Trim(Str(i + 8))).NumberFormat = "@"
                        PDMws.Range(Chr(respd) & Trim(Str(i + 8))).Value = GetPNRev(pn)
                    Else
                        PDMws.Cells.Range(Chr(respd) & Trim(Str(i + 8))).NumberFormat = "@"
                        PDMws.Range(Chr(respd) & Trim(Str(i + 8))).Value = DisplayPN(pn)
                    End If
                    respd += 1
                    PDMws.Range(Chr(respd) & Trim(Str(i + 8))).NumberFormat = "@"
                    PDMws.Range(Chr(respd) & Trim(Str(i + 8))).Value = FormatBOMqty(GetLineArg(tstr, 3))
                    respd += 1
                    PDMws.Range(Chr(respd) & Trim(Str(i + 8))).Value = tpart.uom
                    respd += 1
                    PDMws.Range(Chr(respd) & Trim(Str(i + 8))).Value = tpart.desc
                    respd += 1
                    PDMws.Range(Chr(respd) & Trim(Str(i + 8))).Value = GetLineArg(tstr, 4)
                    System.Windows.Forms.Application.DoEvents()
                Next
                ' Versions above 11 save with file format code 56, the Excel 97-2003 .xls format;
                ' older versions use their default format.
                If Val(PDMexcel.Version) > 11 Then
                    PDMws.SaveAs(tfile, 56)
                Else
                    PDMws.saveas(tfile)
                End If
            Else
                For i = 0 To frmNull.lstExport.Items.Count - 1
                    tstr = frmNull.lstExport.Items(i).ToString
                    If Left(tstr, 1) = "~" Then tstr = Right(tstr, Len(tstr) - 1)
                    ' In text mode the level becomes that many leading delimiters, so a level 2
                    ' row with a comma delimiter starts with two commas.
                    respd = Val(GetLeftOf(tstr, TB))
                    tstr = GetRightOf(tstr, TB)
                    pn = GetLineArg(tstr, 2)
                    tpart = GetPartAttribs(pn)
                    If ExportSepRev Then
                        pn = GetPNRoot(pn) & TB & GetPNRev(pn)
                    Else
                        pn = DisplayPN(pn)
                    End If
                    ' UOM and description come from GetPartAttribs for the part, not from the
                    ' stored BOM fields.
                    tstr = GetLineArg(tstr, 1) & TB & pn & TB & FormatBOMqty(GetLineArg(tstr, 3)) & TB & tpart.uom & TB & tpart.desc & TB & GetLineArg(tstr, 4)
                    SetItemString(frmNull.lstExport, i, New String(delim, respd) & ReplaceChars(tstr, TB, delim))
                    System.Windows.Forms.Application.DoEvents()
                Next
                return1 = WriteFileListVerbose(tfile, frmNull.lstExport, True)
                If return1 = False Then GoTo exitout
            End If

            ExportIndentedBOM = True

        Catch ex As Exception
            ' Errors whose message contains this COM error code are not shown; the method still
            ' returns False.
            If InStr(ex.Message, "0x800A03EC") = 0 Then
                MsgBox(ex.Message)
            End If
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Only after success does this branch close Excel and, when verbose is set and the
            ' file exists, offer to open the report.
            If ExportIndentedBOM Then
                If useexcel Then
                    PDMwb.Close()
                    PDMexcel.Quit()
                    PDMexcel.Caption = "PDMLynx Export" & TimeOfDay
                End If
                If verbose And File.Exists(tfile) Then
                    resp = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If resp = MsgBoxResult.Yes Then
                        LaunchFile(tfile)
                    End If
                End If
            Else
                ' On failure, any workbook and Excel instance that were created are closed and
                ' quit here.
                If Not PDMwb Is Nothing Then
                    PDMwb.Close()
                End If
                If Not PDMexcel Is Nothing Then
                    PDMexcel.Quit()
                End If
            End If
        End Try
exitout:
    End Function

End Module
