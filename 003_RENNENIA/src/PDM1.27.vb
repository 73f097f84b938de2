' Builds a sourcing report for the assembly `tkey` and writes it to `tfile`, either as an Excel
' workbook or as a delimited text file. It first writes a heading, then walks the BOM tree
' breadth-first through the `lstBOMs` queue, multiplying quantities level by level. Next it
' reloads the condensed buy-part list from `tempcond.BOM`. For each part it adds one export row
' per supplier line found in that part's supply file. The rows are staged as TAB-separated strings
' in `frmNull.lstExport` and are only reordered into the heading's column order when they are
' written out. The Compatibility import supplies `VB6.SetItemString`, which the text path uses to
' rewrite list items in place.
Imports Microsoft.VisualBasic.Compatibility

Partial Module PDM1
    ''' <summary>
    ''' `tkey` is the top part number and `bldqty` multiplies every condensed quantity. `useexcel`
    ''' chooses Excel over text output, and `verbose` enables the "Open report?" prompt. `delim` is
    ''' used only by the text output, for both the heading and the rows. The function returns True
    ''' only when the whole export has completed.
    ''' </summary>
    Public Function ExportSourcingOptions(ByVal tkey As String, ByVal tfile As String, ByVal bldqty As Integer, ByVal useexcel As Boolean, ByVal verbose As Boolean, ByVal delim As String) As Boolean
        Dim tstr As String
        Dim tpn As String
        Dim j As Integer
        Dim tstr2 As String
        Dim tint As Integer
        Dim RetVal As MsgBoxResult
        Dim tmf As String
        Dim tmrev As String
        Dim tqty As String
        Dim tdesc As String
        Dim tstr3 As String
        Dim tstr4 As String
        Dim tsupp As String
        Dim ttype As String
        Dim tval As String
        Dim otemprow As Object = Nothing
        Dim oBook As Object = Nothing
        Dim oRange As Object = Nothing


        Dim sFile As String
        ' Every early exit below, including the `Exit Function` calls inside the `Try` block,
        ' leaves the result False. The `Finally` block reads that result to decide between the
        ' success and failure cleanup.
        ExportSourcingOptions = False
        Try
            sFile = LocalDataPath & "tempcond.BOM"
            ' The condensed BOM file that `LoadCondBOM` reads back later is removed before the BOM
            ' walk starts.
            DeleteFile(sFile, True)
            If System.IO.File.Exists(tfile) Then DeleteFile(tfile, False)
            ' If `tfile` still exists after the delete attempt, the file is treated as in use.
            ' Nothing is exported and the function returns False.
            If System.IO.File.Exists(tfile) Then
                MsgBox("ERROR - Can't write to file '" & tfile & "' as it may be in use.")
            Else
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ' `lstExport` is shared scratch space on `frmNull`, so it is emptied before the
                ' heading lines are added.
                frmNull.lstExport.Items.Clear()

                If useexcel Then
                    'setup spredsheet and accompaning object variables
                    otemprow = CreateObject("excel.application", "")
                    ' Excel is late-bound through `CreateObject`, so its version string is checked
                    ' at run time. Exiting here still runs `Finally`, which quits this Excel
                    ' instance because the result is False and `otemprow` is set.
                    If Val(otemprow.Version) < 9 Then
                        MsgBox("Report only works with Excel versions 2000 or later installed on workstation.")
                        Exit Function
                    End If
                    oBook = otemprow.Workbooks.Add
                    ' `oRange` holds the first worksheet rather than a range. The later
                    ' `.Range(...)` writes and the `SaveAs` call both go through it.
                    oRange = otemprow.Worksheets(1)
                    ' When `ExportSepRev` is set, the heading gains a separate "Rev" column after
                    ' "P/N". The data writers below split the part number into root and revision
                    ' to match it.
                    If ExportSepRev Then
                        'Add Table headers
                        tstr = "Sourcing Options for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
                        tstr2 = "P/N" & TB & "Rev" & TB & "Desc" _
                                           & TB & "Qty Rq'd" _
                                           & TB & "Supplier Type" _
                                           & TB & "Supplier ID" _
                                           & TB & "Supplier Name" _
                                           & TB & "Supplier Part#" _
                                           & TB & "Pri Contact" _
                                           & TB & "Pri Phone" _
                                           & TB & "Pri Email" _
                                           & TB & "Mfg Name" _
                                           & TB & "Mfg P/N" _
                                           & TB & "Notes" _
                                           & TB & "Weblink" _
                                           & TB & "Labor Cost" _
                                           & TB & "Material Cost" _
                                           & TB & "Last Buy Qty" _
                                           & TB & "Last Cost" _
                                           & TB & "Date of Purchase" _
                                           & TB & "Leadtime" _
                                           & TB & "MOQ" _
                                           & TB & "MPQ"

                        ' The Excel heading uses TB between titles whatever `delim` is, and
                        ' `bldqty` is passed along with the titles.
                        AddExcelReportHeading(tstr, tstr2, bldqty, oRange)
                    Else
                        'Add Table headers
                        tstr = "Sourcing Options for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
                        tstr2 = "P/N" & TB & "Desc" _
                                           & TB & "Qty Rq'd" _
                                           & TB & "Supplier Type" _
                                           & TB & "Supplier ID" _
                                           & TB & "Supplier Name" _
                                           & TB & "Supplier Part#" _
                                           & TB & "Pri Contact" _
                                           & TB & "Pri Phone" _
                                           & TB & "Pri Email" _
                                           & TB & "Mfg Name" _
                                           & TB & "Mfg P/N" _
                                           & TB & "Notes" _
                                           & TB & "Weblink" _
                                           & TB & "Labor Cost" _
                                           & TB & "Material Cost" _
                                           & TB & "Last Buy Qty" _
                                           & TB & "Last Cost" _
                                           & TB & "Date of Purchase" _
                                           & TB & "Leadtime" _
                                           & TB & "MOQ" _
                                           & TB & "MPQ"

                        AddExcelReportHeading(tstr, tstr2, bldqty, oRange)

                    End If

                Else
                    'add a header for a text file
                    '***MUST be the first entry in lstExport
                    If ExportSepRev Then
                        ' The text heading joins its titles with `delim` directly, so it already
                        ' matches the separator the data rows get later.
                        tstr = "Sourcing Options for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
                        'Add Table headers 
                        tstr2 = "P/N" & delim & "Rev" & delim & "Desc" _
                                & delim & "Qty Rq'd" _
                                & delim & "Supplier Type" _
                                & delim & "Supplier ID" _
                                & delim & "Supplier Name" _
                                & delim & "Supplier Part#" _
                                & delim & "Pri Contact" _
                                & delim & "Pri Phone" _
                                & delim & "Pri Email" _
                                & delim & "Mfg Name" _
                                & delim & "Mfg P/N" _
                                & delim & "Notes" _
                                & delim & "Weblink" _
                                & delim & "Labor Cost" _
                                & delim & "Material Cost" _
                                & delim & "Last Buy Qty" _
                                & delim & "Last Cost" _
                                & delim & "Date of Purchase" _
                                & delim & "Leadtime" _
                                & delim & "MOQ" _
                                & delim & "MPQ"

                        AddReportHeading(tstr, frmNull.lstExport, tstr2, bldqty)

                    Else
                        'Add Table headers 
                        tstr = "Sourcing Options for: " & DisplayPN(tkey) & ", " & ReturnDescription(tkey)
                        'Add Table headers 
                        tstr2 = "P/N" & delim & "Desc" _
                                & delim & "Qty Rq'd" _
                                & delim & "Supplier Type" _
                                & delim & "Supplier ID" _
                                & delim & "Supplier Name" _
                                & delim & "Supplier Part#" _
                                & delim & "Pri Contact" _
                                & delim & "Pri Phone" _
                                & delim & "Pri Email" _
                                & delim & "Mfg Name" _
                                & delim & "Mfg P/N" _
                                & delim & "Notes" _
                                & delim & "Weblink" _
                                & delim & "Labor Cost" _
                                & delim & "Material Cost" _
                                & delim & "Last Buy Qty" _
                                & delim & "Last Cost" _
                                & delim & "Date of Purchase" _
                                & delim & "Leadtime" _
                                & delim & "MOQ" _
                                & delim & "MPQ"
                        ' The heading lines are written to `tfile` at this point because
                        ' `lstExport` is cleared right after and reused for the data rows. A
                        ' failed write exits with False before any BOM work is done.
                        AddReportHeading(tstr, frmNull.lstExport, tstr2, bldqty)
                    End If

                    'write to file
                    If Not WriteFileListVerbose(tfile, frmNull.lstExport, False) Then Exit Function
                End If

                '*******************************
                'do the conditioned BOM
                '*******************************
                frmNull.lstExport.Items.Clear()
                ' `lstBOMs` is a work queue of "part TAB multiplier" entries, seeded with the top
                ' assembly at a multiplier of 1.
                frmNull.lstBOMs.Items.Clear()
                frmNull.lstBOMs.Items.Add(tkey & TB & "1")
                j = 0
                ' Entries appended inside the loop are reached by later passes, so every
                ' sub-assembly level gets processed. The seed entry guarantees that the first pass
                ' always runs.
                Do
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    tstr = frmNull.lstBOMs.Items.Item(j).ToString
                    tpn = Trim(GetLineArg(tstr, 1))
                    tstr = frmNull.lstBOMs.Items.Item(j).ToString
                    ' Field 2 of the queue entry is the accumulated multiplier for this assembly,
                    ' and it is passed to `addtocondbom2` along with the loaded BOM lines.
                    tstr4 = Trim(GetLineArg(tstr, 2))
                    'max conditioning in list 4
                    GlobalLoadBOMtoList(tpn, frmNull.lstTemp4)
                    addtocondbom2(frmNull.lstTemp4, tstr4, False)
                    ' `DoEvents` lets pending messages run, which can reset `Cursor.Current`, so
                    ' the wait cursor is set again at the top of each pass.
                    System.Windows.Forms.Application.DoEvents()
                    'expand out all to the condensed BOM
                    frmNull.lstTemp4.Refresh()
                    ' Each BOM line carries the child part number in field 2 and its quantity in
                    ' field 3.
                    For tint = 0 To frmNull.lstTemp4.Items.Count - 1
                        tstr = frmNull.lstTemp4.Items.Item(tint).ToString
                        tpn = GetLineArg(tstr, 2)


                        ' Only children that have their own BOM are queued, with multiplier × line
                        ' quantity. For example, a queued entry at multiplier 2 whose line shows
                        ' qty 3 queues its child at 6. `Trim(Str(...))` removes the leading space
                        ' that `Str` puts before positive numbers.
                        If BOMexists(tpn) Then
                            frmNull.lstBOMs.Items.Add(tpn & TB & Trim(Str(Val(tstr4) _
                                                      * Val(GetLineArg(frmNull.lstTemp4.Items.Item(tint).ToString, 3)))))
                        End If
                    Next

                    j = j + 1
                    ' The count is read after the increment, so the queue that grew during this
                    ' pass decides whether another pass runs.
                    If j >= frmNull.lstBOMs.Items.Count Then Exit Do

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    System.Windows.Forms.Application.DoEvents()
                Loop


                'at this point, we should have a condensed object (buy PN only) so write this to temp file and reload it up
                If AlwaysSortBOM Then frmNull.lstTemp4.Sorted = True Else frmNull.lstTemp4.Sorted = False
                ' `Sorted` has to be set before the file is loaded so the condensed list is
                ' ordered as it fills. It is switched back off after the export loop.
                LoadCondBOM(LocalDataPath & "tempcond.BOM", frmNull.lstTemp4)
                ' Each condensed line gives a part number, a quantity and a description.
                For j = 0 To frmNull.lstTemp4.Items.Count - 1
                    'what is the tempcond line: has PN, Revision, description, and quantity
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    tstr3 = frmNull.lstTemp4.Items.Item(j).ToString
                    'get Part Number 
                    tpn = GetBOMListPN(tstr3)
                    ' Without `IncludeRev`, the part number is replaced by the latest revision of
                    ' its root. Every later lookup and output then uses that revision.
                    If Not IncludeRev Then
                        tpn = GetLatestRevPN(GetPNRoot(tpn))
                    End If
                    tqty = GetBOMListQty(tstr3)
                    ' Only the text before the first space is kept as the quantity, so "4 xx"
                    ' becomes "4" before `Val` is applied.
                    If InStr(tqty, " ") > 0 Then
                        tqty = GetLeftOf(tqty, " ")
                    End If
                    tdesc = GetBOMListDesc(tstr3)
                    'add the sourcing options here.....
                    'mutiple suppliers possible so the first line 
                    'should be pn, rev, desc, quantity
                    LoadfiletoList(NetworkDrive & PNSupplyPath & (ConverToDocPN(tpn)) & ".DAT", frmNull.lstTemp2)
                    ' With no supplier lines, the part still gets one row: part number,
                    ' description and total quantity. For example, `bldqty` 10 × qty "2.5" gives
                    ' "25".
                    If frmNull.lstTemp2.Items.Count = 0 Then
                        'no sourcing options
                        frmNull.lstExport.Items.Add(tpn & TB & tdesc _
                                                    & TB & Trim(Str(bldqty * Val(tqty))))
                    Else
                        ' Each line of the part's supply file produces one export row, and row k =
                        ' 0 also carries the part columns.
                        For k = 0 To frmNull.lstTemp2.Items.Count - 1
                            'buy pn in the condensed bom may include a global rev.
                            tsupp = frmNull.lstTemp2.Items.Item(k).ToString
                            tstr = GetLineArg(tsupp, 1)
                            ' `tmf` and `tmrev` are both taken from field 1 of the supply line,
                            ' cut at the first "-".
                            tmf = GetLeftOf(tstr, "-")
                            tstr = GetLineArg(tsupp, 1)
                            tmrev = GetLeftOf(tstr, "-")

                            tval = "Type="
                            ' If the looked-up `Type=` is "Manufacturer", the Mfg Name and Mfg P/N
                            ' columns come from supply fields 2 and 3. Otherwise they come from
                            ' fields 4 and 13.
                            If GetSupplierInfo(tmrev, tval) = "Manufacturer" Then
                                tstr3 = GetLineArg(tsupp, 2)
                                tstr4 = GetLineArg(tsupp, 3)
                            Else
                                tstr3 = GetLineArg(tsupp, 4)
                                tstr4 = GetLineArg(tsupp, 13)
                            End If

                            'get supplier stuff
                            tval = "Type="
                            ' `tval` is a scratch string: first the key passed to
                            ' `GetSupplierInfo`, then the path of the supplier's own file.
                            ' `lstTemp3` is loaded from that path and supplies the contact values.
                            ttype = GetSupplierInfo(tmf, tval)
                            tval = NetworkDrive & SupplyPath & tmf & ".DAT"
                            LoadfiletoList(tval, frmNull.lstTemp3)
                            If k = 0 Then
                                ' The stored row has 22 TAB fields. Fields 1–14 match the
                                ' heading's order, but the values for the "Labor Cost" and
                                ' "Material Cost" columns are stored last, as fields 22 and 21.
                                ' Fields 15–20 hold Last Buy Qty through MPQ.
                                frmNull.lstExport.Items.Add(tpn & TB & tdesc _
                                                            & TB & Trim(Str(bldqty * Val(tqty))) _
                                                            & TB & ttype _
                                                            & TB & tmf _
                                                            & TB & GetLineArg(tsupp, 2) _
                                                            & TB & GetLineArg(tsupp, 3) _
                                                            & TB & LoadStrParam("FirstName1=", frmNull.lstTemp3) & " " & LoadStrParam("LastName1=", frmNull.lstTemp3) _
                                                            & TB & LoadStrParam("WorkPhone1=", frmNull.lstTemp3) _
                                                            & TB & LoadStrParam("Email1=", frmNull.lstTemp3) _
                                                            & TB & tstr3 _
                                                            & TB & tstr4 _
                                                            & TB & GetLineArg(tsupp, 6) _
                                                            & TB & GetLineArg(tsupp, 14) _
                                                            & TB & GetLineArg(tsupp, 9) _
                                                            & TB & GetLineArg(tsupp, 10) _
                                                            & TB & GetLineArg(tsupp, 12) _
                                                            & TB & GetLineArg(tsupp, 11) _
                                                            & TB & GetLineArg(tsupp, 7) _
                                                            & TB & GetLineArg(tsupp, 8) _
                                                            & TB & GetLineArg(tsupp, 15) _
                                                            & TB & GetLineArg(tsupp, 16))
                                tint = frmNull.lstExport.Items.Count - 1
                            Else ' subsequent lines suppliers
                                ' The three leading TBs leave fields 1–3 empty, so later suppliers
                                ' of the same part keep the same 22-field layout but show blank
                                ' P/N, Desc and Qty.
                                frmNull.lstExport.Items.Add(TB _
                                                            & TB _
                                                            & TB _
                                                            & ttype _
                                                            & TB & tmf _
                                                            & TB & GetLineArg(tsupp, 2) _
                                                            & TB & GetLineArg(tsupp, 3) _
                                                            & TB & LoadStrParam("FirstName1=", frmNull.lstTemp3) & " " & LoadStrParam("LastName1=", frmNull.lstTemp3) _
                                                            & TB & LoadStrParam("WorkPhone1=", frmNull.lstTemp3) _
                                                            & TB & LoadStrParam("Email1=", frmNull.lstTemp3) _
                                                            & TB & tstr3 _
                                                            & TB & tstr4 _
                                                            & TB & GetLineArg(tsupp, 6) _
                                                            & TB & GetLineArg(tsupp, 14) _
                                                            & TB & GetLineArg(tsupp, 9) _
                                                            & TB & GetLineArg(tsupp, 10) _
                                                            & TB & GetLineArg(tsupp, 12) _
                                                            & TB & GetLineArg(tsupp, 11) _
                                                            & TB & GetLineArg(tsupp, 7) _
                                                            & TB & GetLineArg(tsupp, 8) _
                                                            & TB & GetLineArg(tsupp, 15) _
                                                            & TB & GetLineArg(tsupp, 16))


                            End If
                        Next

                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next

                ' This resets the sort flag that was set from `AlwaysSortBOM`, so the next user of
                ' `lstTemp4` gets an unsorted list.
                frmNull.lstTemp4.Sorted = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                'write to file or excel
                If useexcel Then
                    ' Data rows start at worksheet row 8, because export row j goes to row j + 8.
                    For j = 0 To frmNull.lstExport.Items.Count - 1
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        tstr2 = frmNull.lstExport.Items.Item(j).ToString
                        '********************************
                        tstr3 = Trim(Str(j + 8))

                        ' In this layout the part number is split into root (column A) and
                        ' revision (column B), which shifts every following column one place
                        ' right. The other layout writes the formatted part number in column A.
                        If ExportSepRev Then
                            With oRange
                                ' The text format "@" makes Excel keep the part number, revision
                                ' and quantity exactly as written, instead of converting them to
                                ' numbers.
                                .Range("A" & tstr3).NumberFormat = "@"
                                .Range("A" & tstr3).Value = GetPNRoot(GetLineArg(tstr2, 1))
                                .Range("B" & tstr3).NumberFormat = "@"
                                .Range("B" & tstr3).Value = GetPNRev(GetLineArg(tstr2, 1))
                                .Range("C" & tstr3).Value = GetLineArg(tstr2, 2)
                                .Range("D" & tstr3).NumberFormat = "@"
                                .Range("D" & tstr3).Value = FormatBOMqty(GetLineArg(tstr2, 3))
                                .Range("E" & tstr3).Value = GetLineArg(tstr2, 4)
                                .Range("F" & tstr3).Value = GetLineArg(tstr2, 5)
                                .Range("G" & tstr3).Value = GetLineArg(tstr2, 6)
                                .Range("H" & tstr3).Value = GetLineArg(tstr2, 7)
                                .Range("I" & tstr3).Value = GetLineArg(tstr2, 8)
                                .Range("J" & tstr3).Value = GetLineArg(tstr2, 9)
                                .Range("K" & tstr3).Value = GetLineArg(tstr2, 10)
                                .Range("L" & tstr3).Value = GetLineArg(tstr2, 11)
                                .Range("M" & tstr3).Value = GetLineArg(tstr2, 12)
                                .Range("N" & tstr3).Value = GetLineArg(tstr2, 13)
                                .Range("O" & tstr3).Value = GetLineArg(tstr2, 14)
                                ' Stored fields 22 and 21 are written here, right after Weblink,
                                ' to line up with the "Labor Cost" and "Material Cost" headings.
                                ' The same reordering is used in the other layout and in the text
                                ' output.
                                .Range("P" & tstr3).Value = GetLineArg(tstr2, 22)
                                .Range("Q" & tstr3).Value = GetLineArg(tstr2, 21)
                                .Range("R" & tstr3).Value = GetLineArg(tstr2, 15)
                                .Range("S" & tstr3).Value = GetLineArg(tstr2, 16)
                                .Range("T" & tstr3).Value = GetLineArg(tstr2, 17)
                                .Range("U" & tstr3).Value = GetLineArg(tstr2, 18)
                                .Range("V" & tstr3).Value = GetLineArg(tstr2, 19)
                                .Range("W" & tstr3).Value = GetLineArg(tstr2, 20)
                            End With
                        Else
                            With oRange
                                .Range("A" & tstr3).NumberFormat = "@"
                                .Range("A" & tstr3).Value = DisplayPN(GetLineArg(tstr2, 1))
                                .Range("B" & tstr3).Value = GetLineArg(tstr2, 2)
                                .Range("C" & tstr3).NumberFormat = "@"
                                .Range("C" & tstr3).Value = FormatBOMqty(GetLineArg(tstr2, 3))
                                .Range("D" & tstr3).Value = GetLineArg(tstr2, 4)
                                .Range("E" & tstr3).Value = GetLineArg(tstr2, 5)
                                .Range("F" & tstr3).Value = GetLineArg(tstr2, 6)
                                .Range("G" & tstr3).Value = GetLineArg(tstr2, 7)
                                .Range("H" & tstr3).Value = GetLineArg(tstr2, 8)
                                .Range("I" & tstr3).Value = GetLineArg(tstr2, 9)
                                .Range("J" & tstr3).Value = GetLineArg(tstr2, 10)
                                .Range("K" & tstr3).Value = GetLineArg(tstr2, 11)
                                .Range("L" & tstr3).Value = GetLineArg(tstr2, 12)
                                .Range("M" & tstr3).Value = GetLineArg(tstr2, 13)
                                .Range("N" & tstr3).Value = GetLineArg(tstr2, 14)
                                .Range("O" & tstr3).Value = GetLineArg(tstr2, 22)
                                .Range("P" & tstr3).Value = GetLineArg(tstr2, 21)
                                .Range("Q" & tstr3).Value = GetLineArg(tstr2, 15)
                                .Range("R" & tstr3).Value = GetLineArg(tstr2, 16)
                                .Range("S" & tstr3).Value = GetLineArg(tstr2, 17)
                                .Range("T" & tstr3).Value = GetLineArg(tstr2, 18)
                                .Range("U" & tstr3).Value = GetLineArg(tstr2, 19)
                                .Range("V" & tstr3).Value = GetLineArg(tstr2, 20)

                            End With
                        End If
                        System.Windows.Forms.Application.DoEvents()

                    Next
                    ' Excel versions above 11 are given file format 56 (`xlExcel8`), so `tfile` is
                    ' saved as an Excel 97–2003 workbook. Older versions save with their default
                    ' format.
                    If (Val(otemprow.Version) > 11) Then
                        oRange.SaveAs(tfile, 56)
                    Else
                        oRange.saveas(tfile)
                    End If
                Else
                    'write out to file
                    For j = 0 To frmNull.lstExport.Items.Count - 1
                        tstr2 = frmNull.lstExport.Items(j).ToString
                        tpn = GetLineArg(tstr2, 1)
                        If ExportSepRev Then
                            ' For the text output, the part number becomes root TAB revision here.
                            ' The later TB-to-delim replacement then turns that into two separate
                            ' columns.
                            tpn = GetPNRoot(tpn) & TB & GetPNRev(tpn)
                        Else
                            tpn = DisplayPN(tpn)
                        End If
                        ' The row is rebuilt in heading order, with stored fields 22 and 21 moved
                        ' in front of 15–20, as in the Excel output.
                        tstr2 = tpn & TB _
                            & GetLineArg(tstr2, 2) & TB _
                            & FormatBOMqty(GetLineArg(tstr2, 3)) & TB _
                            & GetLineArg(tstr2, 4) & TB _
                            & GetLineArg(tstr2, 5) & TB _
                            & GetLineArg(tstr2, 6) & TB _
                            & GetLineArg(tstr2, 7) & TB _
                            & GetLineArg(tstr2, 8) & TB _
                            & GetLineArg(tstr2, 9) & TB _
                            & GetLineArg(tstr2, 10) & TB _
                            & GetLineArg(tstr2, 11) & TB _
                            & GetLineArg(tstr2, 12) & TB _
                            & GetLineArg(tstr2, 13) & TB _
                            & GetLineArg(tstr2, 14) & TB _
                            & GetLineArg(tstr2, 22) & TB _
                            & GetLineArg(tstr2, 21) & TB _
                            & GetLineArg(tstr2, 15) & TB _
                            & GetLineArg(tstr2, 16) & TB _
                            & GetLineArg(tstr2, 17) & TB _
                            & GetLineArg(tstr2, 18) & TB _
                            & GetLineArg(tstr2, 19) & TB _
                            & GetLineArg(tstr2, 20)
                        ' The TB separators are swapped for `delim` only after the row is
                        ' assembled. The list item is overwritten in place, so `lstExport` ends up
                        ' holding the finished text lines.
                        VB6.SetItemString(frmNull.lstExport, j, ReplaceChars(tstr2, TB, delim))

                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    ' This second write passes True where the heading write passed False, and it
                    ' targets the same `tfile`. A failure here returns False.
                    If Not WriteFileListVerbose(tfile, frmNull.lstExport, True) Then Exit Function
                End If

                ' This is the only place the result becomes True. Reaching it means the data rows
                ' were saved to the workbook or written to the file.
                ExportSourcingOptions = True

            End If
        Catch ex As System.Exception

            ' Exceptions whose message contains "0x800A03EC" are not shown. Every caught exception
            ' still leaves the result False.
            If InStr(ex.Message, "0x800A03EC") = 0 Then
                MsgBox(ex.Message)
            End If
        Finally
            ' The `Finally` block runs on every path, including the early `Exit Function` calls,
            ' so the default cursor is always restored.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            If ExportSourcingOptions Then
                If useexcel Then
                    ' After a successful Excel export, the saved workbook is closed and the Excel
                    ' instance started by this function is shut down.
                    oBook.Close()
                    otemprow.Quit()
                    otemprow.Caption = "PDMLynx Export" & TimeOfDay
                End If
                ' The prompt appears only when `verbose` is set and `tfile` actually exists.
                ' Answering Yes opens the file with `LaunchFile`.
                If verbose And System.IO.File.Exists(tfile) Then
                    RetVal = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If RetVal = vbYes Then LaunchFile(tfile)
                End If
            Else
                ' On failure, any open workbook is closed without saving and Excel is quit. Both
                ' objects start as Nothing, so this is skipped in text mode or when Excel was
                ' never created.
                If Not (oBook Is Nothing) Then
                    oBook.Close(False)
                End If
                If Not (otemprow Is Nothing) Then
                    otemprow.Quit()
                End If
            End If
        End Try
    End Function
End Module
