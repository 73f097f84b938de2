' Ranks part revisions and uses that ranking to sort controls, reads ECO and BOM text files into
' list boxes, builds part-number lists across a prefix range, and reduces a date-time string to a
' code. Numeric revisions are compared by Val and letter revisions by a base-26 value, and the
' global revrel decides which kind counts as later, with "L" preferring letters. Several routines
' share scratch list boxes on frmNull (lstTemp2, lstTemp3, lstTemp4, lstFile, lstPRF, lstTPL), so
' one routine must finish before another that uses the same list runs. For example, LoadECOfile
' fills lstTemp4 for the two ECO readers, and the sort routines drain lstTemp4 through
' GetLatestRevIndexFromList. Every routine runs under On Error Resume Next, so a failing statement
' is skipped rather than raised.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.IO

Partial Module PDM1

    ''' <summary>
    ''' Picks the row of a tab-separated revision list whose first field is the latest revision and
    ''' returns that revision, field 2 and field 3 joined by TB. An empty list gives "" and a single
    ''' row is returned as is, without parsing.
    ''' </summary>
    Public Function GetLatestRevList(ByVal inlist As System.Windows.Forms.ListBox) As String
        On Error Resume Next
        Dim i As Integer
        Dim tstr As String
        Dim latestnum As Integer
        Dim latestalpha As Integer
        Dim outstr As String
        Dim smtemp As String
        Dim bigstr As String
        Dim alphastr As String
        Dim numrev As String
        Dim numeco As String
        Dim alpharev As String
        Dim alphaeco As String
        Dim blankrev As String
        Dim blankeco As String
        Dim sbit As Integer

        GetLatestRevList = ""
        If inlist.Items.Count = 0 Then
            Exit Function
        End If
        If inlist.Items.Count = 1 Then
            GetLatestRevList = inlist.Items(0).ToString
            Exit Function
        End If

        latestnum = -1
        latestalpha = 0
        bigstr = ""
        alphastr = ""
        numeco = ""
        alphaeco = ""
        numrev = ""
        alpharev = ""
        blankrev = ""
        blankeco = ""
        smtemp = ""
        outstr = ""
        For i = 0 To inlist.Items.Count - 1
            tstr = inlist.Items(i).ToString
            smtemp = GetLineArg(tstr, 1)
            If Not smtemp = "" Then
                ' A revision ending in a digit counts as numeric and is ranked by Val. The strict
                ' > keeps the first of equal values, and starting latestnum at -1 lets revision 0
                ' win.
                If Right(smtemp, 1) Like "[0-9]" Then
                    If Val(smtemp) > latestnum Then
                        latestnum = CInt(Val(smtemp))
                        bigstr = smtemp
                        tstr = inlist.Items(i).ToString
                        numrev = GetLineArg(tstr, 2)
                        tstr = inlist.Items(i).ToString
                        numeco = GetLineArg(tstr, 3)
                    End If
                Else
                    ' Letter revisions are read as base 26 with A=1: "B" is 2, "AB" is 1*26+2=28
                    ' and "ABC" is 1*676+2*26+3=731. For longer strings only the first three
                    ' characters count.
                    If Len(smtemp) = 1 Then
                        sbit = Asc(smtemp) - 64
                    ElseIf Len(smtemp) = 2 Then
                        sbit = (Asc(Mid(smtemp, 1, 1)) - 64) * 26 + Asc(Mid(smtemp, 2, 1)) - 64
                    Else
                        sbit = (Asc(Mid(smtemp, 1, 1)) - 64) * 676 + (Asc(Mid(smtemp, 2, 1)) - 64) * 26 + Asc(Mid(smtemp, 3, 1)) - 64
                    End If
                    If sbit > latestalpha Then
                        latestalpha = sbit
                        alphastr = smtemp
                        tstr = inlist.Items(i).ToString
                        alpharev = GetLineArg(tstr, 2)
                        tstr = inlist.Items(i).ToString
                        alphaeco = GetLineArg(tstr, 3)
                    End If
                End If
            Else
                ' Rows with a blank revision are not ranked; the last such row supplies the
                ' fallback fields used when nothing else was found.
                tstr = inlist.Items(i).ToString
                blankrev = GetLineArg(tstr, 2)
                tstr = inlist.Items(i).ToString
                blankeco = GetLineArg(tstr, 3)
            End If
        Next
        ' With revrel "L" any letter revision beats any numeric one; otherwise numbers win. For
        ' example, revisions "3" and "B" give "B" under "L" and "3" otherwise.
        If revrel = "L" Then
            If Not alphastr = "" Then
                outstr = alphastr & TB & alpharev & TB & alphaeco
            ElseIf Not bigstr = "" Then
                outstr = bigstr & TB & numrev & TB & numeco
            Else
                outstr = "" & TB & blankrev & TB & blankeco
            End If
        Else
            If Not bigstr = "" Then
                outstr = bigstr & TB & numrev & TB & numeco
            ElseIf Not alphastr = "" Then
                outstr = alphastr & TB & alpharev & TB & alphaeco
            Else
                outstr = "" & TB & blankrev & TB & blankeco
            End If
        End If
        GetLatestRevList = outstr
    End Function

    ''' <summary>
    ''' Reorders the combo's items from oldest to latest. Each pass takes the latest remaining item
    ''' from the lstTemp4 copy and inserts it at index 0, which pushes earlier picks down; the last
    ''' leftover item ends up at the top.
    ''' </summary>
    Public Sub SortComboRevs(ByVal inctl As System.Windows.Forms.ComboBox)
        On Error Resume Next
        Dim i As Integer
        Dim t As Integer
        frmNull.lstTemp4.Items.Clear()
        For i = 0 To inctl.Items.Count - 1
            frmNull.lstTemp4.Items.Add(inctl.Items(i))
        Next
        inctl.Items.Clear()
        Do Until frmNull.lstTemp4.Items.Count <= 1
            t = GetLatestRevIndexFromList(frmNull.lstTemp4)
            ' -1 means no remaining item could be ranked because all are empty, so the first one
            ' is taken to keep the loop shrinking.
            If t < 0 Then t = 0
            inctl.Items.Insert(0, frmNull.lstTemp4.Items(t))
            frmNull.lstTemp4.Items.RemoveAt(t)
        Loop
        ' For an empty combo this Items(0) fails and is skipped, so the combo stays empty.
        inctl.Items.Insert(0, frmNull.lstTemp4.Items(0))
    End Sub

    ''' <summary>
    ''' Gives the same oldest-to-latest ordering as SortComboRevs, but ranks each line by the
    ''' revision GetPNRev derives from field targ. lstTemp3 holds the whole lines and lstTemp4 their
    ''' revisions at matching indexes, so both lists must lose the same index on each pass to stay
    ''' aligned.
    ''' </summary>
    Public Sub SortListPNsbyRevs(ByVal inctl As System.Windows.Forms.ListBox, ByVal targ As Short)
        On Error Resume Next
        Dim i As Integer
        Dim t As Integer
        frmNull.lstTemp3.Items.Clear()
        frmNull.lstTemp4.Items.Clear()
        For i = 0 To inctl.Items.Count - 1
            frmNull.lstTemp3.Items.Add(inctl.Items(i))
            frmNull.lstTemp4.Items.Add(GetPNRev(GetLineArg(inctl.Items(i).ToString, targ)))
        Next
        inctl.Items.Clear()
        Do Until frmNull.lstTemp4.Items.Count <= 1
            t = GetLatestRevIndexFromList(frmNull.lstTemp4)
            If t < 0 Then t = 0
            inctl.Items.Insert(0, frmNull.lstTemp3.Items(t))
            frmNull.lstTemp4.Items.RemoveAt(t)
            frmNull.lstTemp3.Items.RemoveAt(t)
        Loop
        inctl.Items.Insert(0, frmNull.lstTemp3.Items(0))
    End Sub

    ''' <summary>
    ''' Returns the index of the latest revision in a list of bare revision strings, or -1 when
    ''' every item is empty. Here an item is numeric when its first character is a digit, whereas
    ''' GetLatestRevList checks the last one. For example, items "1", "A", "C", "2" return 3
    ''' normally and 2 when revrel is "L".
    ''' </summary>
    Public Function GetLatestRevIndexFromList(ByVal inlist As System.Windows.Forms.ListBox) As Integer
        On Error Resume Next
        Dim i As Integer
        Dim tstr As String
        Dim smtemp As String
        Dim latestnum As Integer
        Dim latestalpha As Integer
        Dim numindex As Integer
        Dim alphaindex As Integer
        Dim numpart As String
        Dim alphapart As String

        GetLatestRevIndexFromList = -1
        latestnum = -1
        latestalpha = -1
        numindex = -1
        alphaindex = -1
        numpart = ""
        alphapart = ""
        smtemp = ""
        tstr = ""
        For i = 0 To inlist.Items.Count - 1
            smtemp = inlist.Items(i).ToString
            If Left(smtemp, 1) Like "[0-9]" Then
                If Val(smtemp) > latestnum Then
                    latestnum = CInt(Val(smtemp))
                    numpart = smtemp
                    numindex = i
                End If
            Else
                Dim sbit As Integer
                If Not smtemp = "" Then
                    If Len(smtemp) = 1 Then
                        sbit = Asc(smtemp) - 64
                    ElseIf Len(smtemp) = 2 Then
                        sbit = (Asc(Mid(smtemp, 1, 1)) - 64) * 26 + Asc(Mid(smtemp, 2, 1)) - 64
                    Else
                        sbit = (Asc(Mid(smtemp, 1, 1)) - 64) * 676 + (Asc(Mid(smtemp, 2, 1)) - 64) * 26 + Asc(Mid(smtemp, 3, 1)) - 64
                    End If
                    If sbit > latestalpha Then
                        latestalpha = sbit
                        alphapart = smtemp
                        alphaindex = i
                    End If
                Else
                    'do nothing here!!!! important
                End If
            End If
        Next
        If revrel = "L" Then
            If Not alphapart = "" Then
                GetLatestRevIndexFromList = alphaindex
            ElseIf Not numpart = "" Then
                GetLatestRevIndexFromList = numindex
            Else
                GetLatestRevIndexFromList = -1
            End If
        Else
            If Not numpart = "" Then
                GetLatestRevIndexFromList = numindex
            ElseIf Not alphapart = "" Then
                GetLatestRevIndexFromList = alphaindex
            Else
                GetLatestRevIndexFromList = -1
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the text after "-IMPREF-" on the last line of the part's ECO file that starts with
    ''' that marker, or "" if the file is missing or has no such line. Scanning backwards makes the
    ''' newest entry win, and the length check skips a bare marker line.
    ''' </summary>
    Public Function GetLatestECORef(ByVal tkey As String) As String
        On Error Resume Next
        Dim dstr As String
        Dim i As Integer
        GetLatestECORef = ""
        If LoadECOfile(tkey, frmNull.lstTemp4) = False Then Exit Function
        For i = frmNull.lstTemp4.Items.Count - 1 To 0 Step -1
            dstr = frmNull.lstTemp4.Items(i).ToString
            If Len(dstr) > 8 Then
                If Left(dstr, 8) = "-IMPREF-" Then
                    GetLatestECORef = GetRightOf(dstr, "-IMPREF-")
                    Exit Function
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads the keyword on the line after the last "-APLDTO-" line of the ECO file and maps it to
    ''' a type constant, with PNSUBSTITUTION mapped to 7. The result stays 1 when the file is
    ''' missing, when there is no marker or when the keyword is unknown; the search stops at the
    ''' last marker even then.
    ''' </summary>
    Public Function GetLatestECOType(ByVal tkey As String) As Integer
        On Error Resume Next
        Dim i As Integer
        Dim dstr As String
        GetLatestECOType = 1
        If LoadECOfile(tkey, frmNull.lstTemp4) = False Then Exit Function
        For i = frmNull.lstTemp4.Items.Count - 1 To 0 Step -1
            dstr = frmNull.lstTemp4.Items(i).ToString
            If Len(dstr) = 8 Then
                If dstr = "-APLDTO-" Then
                    dstr = frmNull.lstTemp4.Items(i + 1).ToString
                    If dstr = "DOCCORRECTION" Then
                        GetLatestECOType = DOCCORRECTION
                    ElseIf dstr = "TRIVIAL" Then
                        GetLatestECOType = TRIVIAL
                    ElseIf dstr = "OBSOLETE" Then
                        GetLatestECOType = OBSOLETE
                    ElseIf dstr = "ACTIVE" Then
                        GetLatestECOType = ACTIVE
                    ElseIf dstr = "INACTIVE" Then
                        GetLatestECOType = INACTIVE
                    ElseIf dstr = "PNSUBSTITUTION" Then
                        GetLatestECOType = 7
                    End If
                    Exit Function
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Clears inlist first, so it is empty whenever False is returned. The path is built from
    ''' NetworkDrive, ECOPath, the document part number derived from the key's root, and ECOPattern.
    ''' True means the file existed and loading was attempted.
    ''' </summary>
    Public Function LoadECOfile(ByVal inkey As String, ByVal inlist As System.Windows.Forms.ListBox) As Boolean
        On Error Resume Next
        Dim tdocpn As String
        Dim tpnroot As String
        LoadECOfile = False
        inlist.Items.Clear()
        tpnroot = GetPNRoot(inkey)
        tdocpn = ConverRootToDocPN(tpnroot)
        If Not File.Exists(NetworkDrive & ECOPath & tdocpn & ECOPattern) Then Exit Function
        tpnroot = NetworkDrive & ECOPath & tdocpn & ECOPattern
        LoadfiletoList(tpnroot, inlist)
        LoadECOfile = True
    End Function

    ''' <summary>
    ''' Builds a numbered BOM view for the part named before the first TB in bomtoload. Lines no
    ''' longer than minpnlen are dropped, duplicate part numbers are merged and the blanks removed.
    ''' Each line is then rewritten as item number, part number, quantity with unit, description and
    ''' references, using GetPartAttribs.
    ''' </summary>
    Public Sub GlobalLoadBOMtoList(ByRef bomtoload As String, ByRef inlist As System.Windows.Forms.ListBox)
        On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim qty0 As String
        Dim qty1 As String
        Dim ref0 As String
        Dim ref1 As String
        Dim pn0 As String
        Dim p_attrib As PARTATTRIB
        Dim tstr As String
        Dim descr As String
        tstr = bomtoload
        If InStr(tstr, TB) > 0 Then
            tstr = GetLeftOf(tstr, TB)
        End If
        descr = ReturnDescription(tstr)
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        LoadBOMfile(tstr, frmNull.lstTemp2)
        inlist.Items.Clear()
        For i = 0 To frmNull.lstTemp2.Items.Count - 1
            If Len(frmNull.lstTemp2.Items(i)) > minpnlen Then
                inlist.Items.Add(frmNull.lstTemp2.Items(i))
            End If
        Next
        ' Merges every later line with the same part number into line i: quantities add and
        ' references are joined with a comma. The later line is blanked so it is neither matched
        ' again nor kept. For example, "X TB 2 TB R1" and "X TB 3 TB R4" become "X TB 5 TB R1,R4".
        For i = 0 To inlist.Items.Count - 2
            pn0 = GetBOMLinePN(inlist.Items(i).ToString)
            For j = i + 1 To inlist.Items.Count - 1
                If Not inlist.Items(j).ToString = "" And pn0 = GetBOMLinePN(inlist.Items(j).ToString) Then
                    qty0 = GetBOMLineQty(inlist.Items(i).ToString)
                    ref0 = GetBOMLineRefs(inlist.Items(i).ToString)
                    qty1 = GetBOMLineQty(inlist.Items(j).ToString)
                    ref1 = GetBOMLineRefs(inlist.Items(j).ToString)
                    ' Str puts a leading space before a positive number, hence the Trim: Str(5) is
                    ' " 5".
                    qty0 = Trim(Str(Val(qty0) + Val(qty1)))
                    ref0 = ref0 & "," & ref1
                    VB6.SetItemString(inlist, i, pn0 & TB & qty0 & TB & ref0)
                    Call VB6.SetItemString(inlist, j, "")
                End If
            Next
        Next
        ' Compacts the list through lstFile to drop the blanked lines, so the item numbers written
        ' below run 1, 2, 3 without gaps.
        frmNull.lstFile.Items.Clear()
        For i = 0 To inlist.Items.Count - 1
            If Not inlist.Items(i).ToString = "" Then
                frmNull.lstFile.Items.Add(inlist.Items(i))
            End If
        Next
        inlist.Items.Clear()
        For i = 0 To frmNull.lstFile.Items.Count - 1
            inlist.Items.Add(frmNull.lstFile.Items(i))
        Next
        For i = 0 To inlist.Items.Count - 1
            pn0 = GetBOMLinePN(inlist.Items(i).ToString)
            qty0 = Trim(Str(Val(GetBOMLineQty(inlist.Items(i).ToString))))
            ref0 = GetBOMLineRefs(inlist.Items(i).ToString)
            p_attrib = GetPartAttribs(pn0)
            VB6.SetItemString(inlist, i, Trim(Str(i + 1)) & TB & p_attrib.pn & TB & qty0 & " " & p_attrib.uom & TB & p_attrib.desc & TB & ref0)
        Next
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills outlist with the part numbers from startpn to endpn across the prefixes between them,
    ''' in the order of the PRF prefix file, optionally converted to document part numbers. It then
    ''' asks the user to confirm and clears the list on No. An invalid or out-of-order prefix shows
    ''' a message and leaves outlist untouched.
    ''' </summary>
    Public Sub GetPNRangeList(ByVal startpn As String, ByVal endpn As String, ByVal outlist As System.Windows.Forms.ListBox, ByVal asdocpns As Boolean)
        On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim tstr As String
        Dim pre0 As String
        Dim pre1 As String
        Dim p0 As String
        Dim p1 As String
        Dim resp As MsgBoxResult
        tstr = NetworkDrive & "parts\" & "rennenia.PRF"
        LoadfiletoList(tstr, frmNull.lstPRF)
        ' Keeps only the first field of each PRF line, so a prefix's position in lstPRF gives the
        ' order used to check and walk the range.
        For i = 0 To frmNull.lstPRF.Items.Count - 1
            frmNull.lstPRF.Items(i) = GetLineArg(frmNull.lstPRF.Items(i).ToString, 1)
        Next
        p0 = UCase(startpn)
        p1 = UCase(endpn)
        tstr = UCase(p0)
        pre0 = GetPNPrfx(tstr)
        pre1 = GetPNPrfx(p1)
        If pre0 = "" Or pre1 = "" Then
            MsgBox("Part number range undeterminable.  Invalid P/N prefix.")
            Exit Sub
        End If
        If StringInList(frmNull.lstPRF, pre0, True, 0) = -1 Then
            MsgBox("Prefix '" & pre0 & "' not found.")
            Exit Sub
        End If
        If StringInList(frmNull.lstPRF, pre1, True, 0) = -1 Then
            MsgBox("Prefix '" & pre1 & "' not found.")
            Exit Sub
        End If
        ' The range is valid only when the end prefix appears at or after the start prefix in the
        ' file.
        If StringInList(frmNull.lstPRF, pre1, True, 0) < StringInList(frmNull.lstPRF, pre0, True, 0) Then
            MsgBox("Part number range undeterminable.  Ending prefix comes before Starting prefix.")
            Exit Sub
        End If
        outlist.Items.Clear()
        frmNull.lstTemp4.Items.Clear()
        For i = StringInList(frmNull.lstPRF, pre0, True, 0) To StringInList(frmNull.lstPRF, pre1, True, 0)
            frmNull.lstTemp4.Items.Add(frmNull.lstPRF.Items(i))
        Next
        ' With more than one prefix, the start prefix contributes its rows after the start part,
        ' each middle prefix contributes all its rows, and the end prefix contributes its rows
        ' before the end part.
        If frmNull.lstTemp4.Items.Count > 1 Then
            i = 0
            LoadPartFile(frmNull.lstTemp4.Items(i).ToString, frmNull.lstTPL, True)
            ' Appending the start part guarantees that StringInList finds a match, so copying
            ' begins just after its first occurrence in this prefix's part file.
            frmNull.lstTPL.Items.Add(p0)
            For j = 1 + StringInList(frmNull.lstTPL, p0, True, 0) To frmNull.lstTPL.Items.Count - 1
                If asdocpns Then
                    outlist.Items.Add(ConverToDocPN(frmNull.lstTPL.Items(j).ToString))
                Else
                    outlist.Items.Add(frmNull.lstTPL.Items(j))
                End If
            Next
            i = i + 1
            ' Stops on reaching the end prefix, which is the last entry in lstTemp4, so the walk
            ' cannot run past it.
            Do Until pre1 = frmNull.lstTemp4.Items(i).ToString
                LoadPartFile(frmNull.lstTemp4.Items(i).ToString, frmNull.lstTPL, True)
                For j = 0 To frmNull.lstTPL.Items.Count - 1
                    If asdocpns Then
                        outlist.Items.Add(ConverToDocPN(frmNull.lstTPL.Items(j).ToString))
                    Else
                        outlist.Items.Add(frmNull.lstTPL.Items(j))
                    End If
                Next
                i = i + 1
            Loop
            LoadPartFile(frmNull.lstTemp4.Items(i).ToString, frmNull.lstTPL, True)
            ' The end part is appended so StringInListBackwards has an entry to find; the rows
            ' before the position it reports are copied.
            frmNull.lstTPL.Items.Add(p1)
            For j = 0 To StringInListBackwards(frmNull.lstTPL, p1, True, 0) - 1
                If asdocpns Then
                    outlist.Items.Add(ConverToDocPN(frmNull.lstTPL.Items(j).ToString))
                Else
                    outlist.Items.Add(frmNull.lstTPL.Items(j))
                End If
            Next
        Else
            ' Both bounds share one prefix, so only the rows strictly between the positions found
            ' for the two parts are copied.
            i = 0
            LoadPartFile(frmNull.lstTemp4.Items(i).ToString, frmNull.lstTPL, True)
            frmNull.lstTPL.Items.Add(p0)
            frmNull.lstTPL.Items.Add(p1)
            For j = 1 + StringInList(frmNull.lstTPL, p0, True, 0) To StringInListBackwards(frmNull.lstTPL, p1, True, 0) - 1
                If asdocpns Then
                    outlist.Items.Add(ConverToDocPN(frmNull.lstTPL.Items(j).ToString))
                Else
                    outlist.Items.Add(frmNull.lstTPL.Items(j))
                End If
            Next
        End If
        ' The count shown is the whole outlist total, and answering No discards it.
        resp = MsgBox(Trim(Str(outlist.Items.Count)) & " part numbers have been identified over this range.  PROCEED?", MsgBoxStyle.YesNo)
        If resp = MsgBoxResult.No Then
            outlist.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Keeps, in order, only the characters that match [A-Z0-9]; for example, "A1-B2 :3" becomes
    ''' "A1B23". An empty input gives "".
    ''' </summary>
    Public Function GetDateTimeCode(ByVal indattim As String) As String
        On Error Resume Next
        Dim i As Integer
        Dim tstr As String

        Dim choutstr As String
        GetDateTimeCode = ""
        choutstr = ""
        For i = 1 To Len(indattim)
            tstr = Mid(indattim, i, 1)
            If tstr Like "[A-Z0-9]" Then choutstr = choutstr & tstr
        Next
        GetDateTimeCode = choutstr
    End Function

End Module
