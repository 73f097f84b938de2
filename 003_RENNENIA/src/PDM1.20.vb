' Builds the ECO list window from ECO files on the network drive, builds and reads back a trailer
' date code kept in the registry, looks up this computer's authorization, assigns the next
' revision to a part number, formats part numbers for display, writes condensed BOM rows to a
' local temp file, and filters where-used results to the latest revisions. Several routines share
' scratch list boxes on frmNull: MakeECOList and the condensed-BOM routines refill
' frmNull.lstFile, and LatestWhereUsed reads frmNull.lstFileSorted after calling SearchBomstoList,
' so callers should not expect those lists to survive a call here. AssignNewRev compares revisions
' against the rev fields below, so those must hold their values before it runs. Every routine uses
' On Error Resume Next, so a failing statement is skipped and the routine carries on with whatever
' values it had.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Partial Module PDM1


    ''' <summary>
    ''' Value name read from the registry key in GetDaysSinceInstall.
    ''' </summary>
    Public Const RegTrlCode As String = "394710BB53D8C02719ADB639FE5629C3"
    ''' <summary>
    ''' Supplies the leading 20 characters and the trailing padding of the code built by
    ''' MakeTrlDateCode.
    ''' </summary>
    Public Const TrlJunkCode As String = "849303BBDA89302BD7EC9287B0936DA9"

    'Document correction type switch:
    'Part state type switches:

    'Rev numbers:
    Public nonrelrevform As String   'Pattern matching string for non-released (internal) rev
    ''' <summary>
    ''' Last rev of the non-released sequence; when the current rev equals it, AssignNewRev moves to
    ''' initrelrev instead of incrementing.
    ''' </summary>
    Public endnonrelrev As String
    ''' <summary>
    ''' Last released rev; when the current rev equals it, AssignNewRev restarts at initrelrev.
    ''' </summary>
    Public endrelrev As String

    ''' <summary>
    ''' Fills frmMyECOs.Grid with one row per qualifying ECO entry. With showall every *.ECO file in
    ''' the ECO directory except OPENECOFILE is scanned; otherwise only files for entries in
    ''' frmNull.lstOpenECOs. justuser keeps only rows whose opener matches UserName, and lockout
    ''' changes only the window title. If no row is added, a message box is shown instead of the
    ''' form.
    ''' </summary>
    Public Sub MakeECOList(ByRef justuser As Boolean, ByRef showall As Boolean, ByRef lockout As Boolean)
        Dim FullPN As String
        Dim index As Integer
        Dim returnval As Boolean
        Dim k As Integer
        Dim olddate As String = ""
        Dim l$, pn$, hld1$
        Dim Mytime As String = ""
        Dim rootkey As String
        Dim temp As String

        ' Row slots: 0 P/N, 1 open date, 3 description, 4 user, 5 type; slot 2 is blanked but
        ' never filled. Slots 1, 4 and 5 are not reset between files, so a file lacking those tags
        ' keeps the previous file's values.
        Dim ecorow(6) As Object

        ' An out-of-range Items(index - 1) or Items(index + 1) at either end of the list, or a
        ' date CDate cannot convert, skips that statement rather than stopping the scan.
        On Error Resume Next

        frmMyECOs.lstFile.Items.Clear()
        returnval = False
        frmMyECOs.Grid.MultiSelect = False
        frmMyECOs.Tm.Visible = False
        If frmMyECOs.Visible Then
            frmMyECOs.Grid.Rows.Clear()
        End If
        If showall Then
            'Loop over the contents of the ECO directory on the network drive
            'to find all ".ECO" files.  Then make entries in frmMyECOs.grid
            'with data derived from each line in the various .ECO files:
            For Each HexFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & ECOPath, _
                         FileIO.SearchOption.SearchTopLevelOnly, "*.ECO")
                ' The file name is upper-cased before being compared with OPENECOFILE, which is
                ' left out of the scan.
                HexFile = UCase$(HexFile)
                FullPN = getfilefrompath(HexFile)
                If FullPN <> OPENECOFILE Then
                    LoadfiletoList(HexFile, frmNull.lstFile)
                    ecorow(0) = ""
                    ecorow(2) = ""
                    ecorow(3) = ""
                    index = frmNull.lstFile.Items.Count - 1
                    ' In this branch a -WHOOPN- line whose user fails the justuser filter ends the
                    ' file, while a matching one adds a row and scanning continues upward, so one
                    ' file can add several rows.
                    Do While index >= 0
                        'Examine each line of the displayed ECO file, gathering
                        'data in reverse order, as usually the first few items are
                        'those most recently edited.
                        l$ = frmNull.lstFile.Items(index).ToString()
                        If Left$(l$, 8) = "-NEWDSC-" Then
                            ' Text after the 8-character tag becomes the description, e.g.
                            ' "-NEWDSC-BRACKET" gives "BRACKET".
                            ecorow(3) = Right$(l$, Len(l$) - 8)
                        ElseIf Left$(l$, 8) = "-NEWREV-" Then
                            FullPN = Right$(l$, Len(l$) - 8)
                            ' A P/N ending in "_" matches the underscore revs AssignNewRev gives
                            ' obsolete parts; the row then shows the latest rev of the same root
                            ' and that rev's description.
                            If Right$(FullPN, 1) = "_" Then
                                temp = GetPNRoot(FullPN)
                                FullPN = GetLatestRevPN(temp)
                                ecorow(3) = ReturnDescription(FullPN)
                            ElseIf InStr(FullPN, "+") > 0 Then
                                temp = "+"
                                FullPN = GetLeftOf(FullPN, temp)
                            End If
                            ecorow(0) = FullPN
                        ElseIf Left$(l$, 8) = "-WHOOPN-" Then
                            ecorow(4) = Right$(l$, Len(l$) - 8)
                            ' The user is cut at the first "/": "ABC/PC1" has "/" at position 4,
                            ' so Left$ keeps 3 characters, "ABC".
                            If InStr(ecorow(4).ToString, "/") Then ecorow(4) = Left$(ecorow(4).ToString, InStr(ecorow(4).ToString, "/") - 1)
                            If justuser = False Or UserName = Trim$(ecorow(4).ToString) Then
                                ' The open date must be on the line just above -WHOOPN-; a row is
                                ' added only when that line is -OPNDAT-, and CDate makes slot 1 a
                                ' date rather than text.
                                l$ = frmNull.lstFile.Items(index - 1).ToString()
                                If Left$(l$, 8) = "-OPNDAT-" Then
                                    olddate = Right$(l$, Len(l$) - 8)
                                    ecorow(1) = CDate(ConvertDate(olddate))
                                    frmMyECOs.Grid.Rows.Add(ecorow)
                                    returnval = True
                                End If
                            Else
                                Exit Do
                            End If
                        ElseIf Left$(l$, 8) = "-APLDTO-" Then
                            ' The type keyword sits on the line after -APLDTO-, already passed in
                            ' this backward scan; an unrecognised keyword is shown as DESIGN
                            ' CHANGE.
                            l$ = frmNull.lstFile.Items(index + 1).ToString()
                            If l$ = "DOCCORRECTION" Then
                                ecorow(5) = "DOC CORRECTION"
                            ElseIf l$ = "TRIVIAL" Then
                                ecorow(5) = "TRIVIAL"
                            ElseIf l$ = "OBSOLETE" Then
                                ecorow(5) = "PN OBSOLETE"
                            ElseIf l$ = "ACTIVE" Then
                                ecorow(5) = "PN ACTIVE"
                            ElseIf l$ = "INACTIVE" Then
                                ecorow(5) = "PN INACTIVE"
                            ElseIf l$ = "PNSUBSTITUTION" Then
                                ecorow(5) = "PN SUBSTITUTION"
                            Else
                                ecorow(5) = "DESIGN CHANGE"
                            End If
                        End If
                        index -= 1
                    Loop
                End If
            Next
        Else
            'Loop over the list of open ECO files, ignoring any that 
            'have been closed, opening the associated ECO file to find
            'the first ECO item.  A copy of the list of open ECOs (frmMain.lstOpenECOs)
            'is made in frmNull.lstopenECOS:
            For index = 0 To frmNull.lstOpenECOs.Items.Count - 1
                hld1$ = frmNull.lstOpenECOs.Items(index).ToString()
                ' Each open-ECO entry is reduced to its root, converted to the document P/N, and
                ' joined with ECOPath and ECOPattern to form the ECO file path.
                pn$ = GetEndrevFromStr(hld1$)
                rootkey = GetPNRoot(pn$)
                FullPN = ConverRootToDocPN(rootkey)
                hld1$ = NetworkDrive & ECOPath & FullPN & ECOPattern
                'Make sure    that this ECO file actually exists (only the ECOs in
                'frmMain.lstOpenECOs have been fully verified):
                If File.Exists(hld1$) Then
                    LoadfiletoList(hld1$, frmNull.lstFile)
                    ecorow(0) = ""
                    ecorow(2) = ""
                    ecorow(3) = ""
                    k = frmNull.lstFile.Items.Count - 1
                    ' In this branch the scan stops at the first -WHOOPN- reached from the end,
                    ' matching or not, or at a line that is exactly "*****", so each open ECO adds
                    ' at most one row.
                    While k >= 0
                        l$ = frmNull.lstFile.Items(k).ToString()
                        If Left$(l$, 8) = "-NEWDSC-" Then
                            ecorow(3) = VB.Right$(l$, VB.Len(l$) - 8)
                        ElseIf Left$(l$, 8) = "-NEWREV-" Then

                            FullPN = Right$(l$, Len(l$) - 8)
                            If Right$(FullPN, 1) = "_" Then
                                temp = GetPNRoot(FullPN)
                                FullPN = GetLatestRevPN(temp)
                                ecorow(3) = ReturnDescription(FullPN)
                            ElseIf InStr(FullPN, "+") > 0 Then
                                temp = "+"
                                FullPN = GetLeftOf(FullPN, temp)
                            End If
                            ecorow(0) = FullPN
                        ElseIf Left$(l$, 8) = "-WHOOPN-" Then
                            ecorow(4) = VB.Right$(l$, VB.Len(l$) - 8)
                            If VB.InStr(ecorow(4).ToString, "/") Then
                                ecorow(4) = VB.Left$(ecorow(4).ToString(), VB.InStr(ecorow(4).ToString(), "/") - 1)
                            End If
                            If justuser = False Or UserName = Trim$(ecorow(4).ToString) Then
                                l$ = frmNull.lstFile.Items(k - 1).ToString()
                                If Left$(l$, 8) = "-OPNDAT-" Then
                                    olddate = Right$(l$, Len(l$) - 8)
                                    ecorow(1) = CDate(ConvertDate(olddate))
                                    frmMyECOs.Grid.Rows.Add(ecorow)
                                    returnval = True
                                End If
                            End If
                            Exit While
                        ElseIf Left$(l$, 8) = "-APLDTO-" Then
                            l$ = frmNull.lstFile.Items(k + 1).ToString()

                            If l$ = "DOCCORRECTION" Then
                                ecorow(5) = "DOC CORRECTION"
                            ElseIf l$ = "TRIVIAL" Then
                                ecorow(5) = "TRIVIAL"
                            ElseIf l$ = "OBSOLETE" Then
                                ecorow(5) = "PN OBSOLETE"
                            ElseIf l$ = "ACTIVE" Then
                                ecorow(5) = "PN ACTIVE"
                            ElseIf l$ = "INACTIVE" Then
                                ecorow(5) = "PN INACTIVE"
                            ElseIf l$ = "PNSUBSTITUTION" Then
                                ecorow(5) = "PN SUBSTITUTION"
                            Else
                                ecorow(5) = "DESIGN CHANGE"
                            End If

                        ElseIf VB.Left$(l$, 8) = "*****" Then
                            Exit While
                        End If
                        k -= 1
                    End While
                End If
            Next
        End If
        ' The title reflects the justuser and showall filters; lockout then replaces it with a
        ' title that leaves out the user name.
        If returnval Then
            If justuser And showall Then
                frmMyECOs.Text = CmpnyECOname & "s for: " & UserName
            ElseIf justuser Then
                frmMyECOs.Text = "Open " & CmpnyECOname & "s for: " & UserName
            ElseIf showall Then
                frmMyECOs.Text = "All " & CmpnyECOname & "s"
            Else
                frmMyECOs.Text = "All Open " & CmpnyECOname & "s"
            End If
            If lockout Then
                If showall Then
                    frmMyECOs.Text = CmpnyECOname & "s"
                Else
                    frmMyECOs.Text = "Open " & CmpnyECOname & "s"
                End If
            End If
            frmMyECOs.PN.HeaderText = "P/N"
            frmMyECOs.Desc.HeaderText = "Description"
            frmMyECOs.Dt.HeaderText = "Date/Time"
            frmMyECOs.Tm.HeaderText = "Time"
            frmMyECOs.Usr.HeaderText = "User"
            frmMyECOs.Ref.HeaderText = "Type"

            frmMyECOs.Grid.Columns(4).Visible = True
            frmMyECOs.Show()
            ' Sorting on the Dt column in descending order puts the newest ECO first.
            frmMyECOs.Grid.Sort(frmMyECOs.Dt, System.ComponentModel.ListSortDirection.Descending)
            frmMyECOs.WindowState = FormWindowState.Normal
            frmMyECOs.Focus()
        Else
            If justuser Then
                MsgBox("'" & UserName & "' has no open " & CmpnyECOname & "s.")
            ElseIf showall Then
                MsgBox("There are no " & CmpnyECOname & "s.")
            Else
                MsgBox("There are no open " & CmpnyECOname & "s.")
            End If
            ' The cursor is reset only on the path where nothing was found.
            Cursor.Current = Cursors.Default
        End If

    End Sub


    ''' <summary>
    ''' Day count is (year − 2000) × 365 + day of year, in hex. With year − 2000 = 10 and day 100
    ''' this is 3750, hex "EA6". The result is the first 20 characters of TrlJunkCode, "EA6",
    ''' Right(TrlJunkCode, 30 − 23 = 7) as padding, then "03", the hex length: 32 characters in all.
    ''' </summary>
    Public Function MakeTrlDateCode() As String
        Dim datecd$, juncd$
        Dim hexval As String

        'Builds the trailer code: the start of the junk code, today's day count
        'since 2000 in hex, junk padding and the length of the hex day count.
        On Error Resume Next
        hexval = Trim$(Hex$((Val(VB6.Format(Today, "yyyy")) - 2000) * 365 + Val(VB6.Format(Today, "y"))))
        datecd$ = VB.Left$(TrlJunkCode, 20) & hexval
        ' Padding is 10 minus the hex length, so hex digits plus padding always total 10
        ' characters and the last 12 always hold hex, padding and the two-digit length.
        juncd$ = VB.Right$(TrlJunkCode, 30 - VB.Len(datecd$))
        juncd$ = juncd$ & VB6.Format(VB.Len(hexval), "00")
        MakeTrlDateCode = datecd$ & juncd$
    End Function
    ''' <summary>
    ''' Reads the stored trailer code and returns today's day count, computed with the same 365-day
    ''' formula as MakeTrlDateCode, minus the stored count.
    ''' </summary>
    Public Function GetDaysSinceInstall() As Integer
        Dim temp$
        Dim trlnumlen As Integer
        Dim trlkey As String

        'Returns the number of days between today and the
        'trailer's date
        On Error Resume Next
        trlkey = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\S-1-5-18\Components\7A94B81E00CFB48D947502FF375109E3"
        temp$ = ADVAPI32.RegGetValue(trlkey, RegTrlCode)
        ' Following the example in MakeTrlDateCode, the last 12 characters are "EA6", 7 padding
        ' characters and "03"; "03" gives the length, so Left takes "EA6".
        temp$ = VB.Right$(temp$, 12)
        trlnumlen = CInt(VB.Right(temp$, 2))
        ' The stored hex digits are parsed by Convert.ToInt32 with ADMINISTER as the number base
        ' before being subtracted from today's count.
        GetDaysSinceInstall = CInt((Val(VB6.Format(Today, "yyyy")) - 2000) * 365 + Val(VB6.Format(Today, "y"))) - System.Convert.ToInt32(VB.Left(temp$, trlnumlen), ADMINISTER)
    End Function
    ''' <summary>
    ''' Scans frmNull.lstComp for the first line whose first field equals computername and returns
    ''' that line's fifth field.
    ''' </summary>
    Public Function GetCompAuth() As String
        Dim tempstr As String
        Dim compname As String
        Dim index As Integer

        On Error Resume Next

        GetCompAuth = "" 'If not, then this PC is not (yet) authorized

        For index = 0 To frmNull.lstComp.Items.Count - 1
            tempstr = frmNull.lstComp.Items(index).ToString()
            compname = GetLineArg(tempstr, 1)
            If compname = computername Then
                GetCompAuth = GetLineArg(tempstr, 5)
                Exit For
            End If
        Next

    End Function
    ''' <summary>
    ''' Returns root, revsepform and the new rev. The key is trimmed in place, so the caller's
    ''' string changes too. When a rev is first assigned or could be promoted, the user is asked
    ''' whether to move to initrelrev.
    ''' </summary>
    Public Function AssignNewRev(ByRef key As String, ByVal isobs As Boolean) As String
        Dim temp$, revpart$, newrev$
        Dim Response As MsgBoxResult
        On Error Resume Next
        revpart$ = GetPNPrfx(key)
        key = Trim$(key)
        temp$ = key
        newrev$ = GetPNRev(temp$)
        ' An empty rev becomes a single space so the first-assignment tests below can match it;
        ' the final Trim removes it again.
        If newrev$ = "" Then newrev$ = " "

        ' An obsolete part gets a rev of underscores whose count is set by revcharlen; a
        ' revcharlen outside 1 to 6 keeps the current rev. The increment logic is skipped.
        If isobs Then
            If revcharlen = 1 Then
                newrev$ = "_"
            ElseIf revcharlen = 2 Then
                newrev$ = "__"
            ElseIf revcharlen = 3 Then
                newrev$ = "___"
            ElseIf revcharlen = 4 Then
                newrev$ = "__"
            ElseIf revcharlen = 5 Then
                newrev$ = "__"
            ElseIf revcharlen = 6 Then
                newrev$ = "___"
            End If
            GoTo aftercommonprocess
        End If

        ' When revrel is "L", non-released revs step with GetNextNumericRev and released ones with
        ' GetNextAlphaRev; the other branch swaps the two.
        If revrel = "L" Then
            If newrev$ = " " Then
                'First time rev is being assigned, make this a dialog to pick either externally
                'released rev number or internal only alpha rev number:
                Response = MsgBox("Do you want to release '" & GetPNRoot(key) & "' to an alpha revision?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                If Response = MsgBoxResult.Yes Then
                    newrev$ = initrelrev
                Else
                    newrev$ = beginningrev
                End If
            ElseIf Right$(newrev$, 1) Like nonrelrevform Then
                If newrev$ = endnonrelrev Then
                    MsgBox("Numeric Rev at '" & endnonrelrev & "'.  Using Alpha Rev '" & initrelrev & "'")
                    Cursor.Current = Cursors.WaitCursor
                    newrev$ = initrelrev
                Else
                    Response = MsgBox("Do you want to release '" & GetPNRoot(key) & "' to an alpha revision?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                    If Response = MsgBoxResult.Yes Then
                        newrev$ = initrelrev
                    Else
                        newrev$ = GetNextNumericRev(newrev$)
                    End If
                End If
            Else

                ' A released rev at endrelrev wraps back to initrelrev rather than incrementing
                ' past it.
                If newrev$ = endrelrev Then
                    MsgBox("Alpha Rev at '" & endrelrev & "'.  Restarting at Rev '" & initrelrev & "'")
                    Cursor.Current = Cursors.WaitCursor
                    newrev$ = initrelrev
                Else
                    newrev$ = GetNextAlphaRev(newrev$)
                End If
            End If
        Else 'could be internal release only
            If newrev$ = " " Then
                'First time rev is being assigned, make this a dialog to pick either externally
                'released rev number or internal only alpha rev number:
                Response = MsgBox("Do you want to release '" & GetPNRoot(key) & "' to a numeric revision?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                If Response = MsgBoxResult.Yes Then
                    newrev$ = initrelrev
                Else
                    newrev$ = beginningrev
                End If
            ElseIf Right$(newrev$, 1) Like nonrelrevform Then
                If newrev$ = endnonrelrev Then
                    MsgBox("Alpha Rev at '" & endnonrelrev & "'.  Using Numeric Rev '" & initrelrev & "'")
                    Cursor.Current = Cursors.WaitCursor
                    newrev$ = initrelrev
                Else
                    Response = MsgBox("Do you want to release '" & GetPNRoot(key) & "' to a numeric revision?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
                    If Response = MsgBoxResult.Yes Then
                        newrev$ = initrelrev
                    Else
                        newrev$ = GetNextAlphaRev(newrev$)
                    End If
                End If

            Else
                If newrev$ = endrelrev Then
                    MsgBox("Numeric Rev at '" & endrelrev & "'.  Restarting at Rev '" & initrelrev & "'")
                    Cursor.Current = Cursors.WaitCursor
                    newrev$ = initrelrev
                Else
                    newrev$ = GetNextNumericRev(newrev$)
                End If
            End If
        End If

aftercommonprocess:

        newrev$ = Trim$(newrev$)
        ' temp$ holds the trimmed key, so the root comes from the trimmed part number.
        AssignNewRev = GetPNRoot(temp$) & revsepform & newrev$

    End Function
    ''' <summary>
    ''' With IncludeRev true the input is returned untrimmed. Otherwise a P/N without a rev is
    ''' returned trimmed; with a rev, AllowDownrev gives "root, rev X" and its absence gives the
    ''' root alone.
    ''' </summary>
    Public Function DisplayPN(ByRef pn As String) As String

        Dim temp$
        Dim trimpn As String
        On Error Resume Next
        trimpn = Trim$(pn)
        If IncludeRev = False Then
            temp$ = GetPNRev(trimpn)
            If temp$ = "" Then
                DisplayPN = trimpn
            ElseIf AllowDownrev = True Then
                DisplayPN = GetPNRoot(trimpn) + ", rev " + temp$
            Else
                DisplayPN = GetPNRoot(trimpn)
            End If
        Else
            DisplayPN = pn
        End If
    End Function

    ''' <summary>
    ''' Rebuilds frmNull.lstFile with one row per input line whose part (field 1) has no BOM, then
    ''' writes it to tempcond.BOM in LocalDataPath.
    ''' </summary>
    Public Sub addtocondbom(ByRef inlist As ListBox, ByRef Qty As String)

        Dim index As Integer
        Dim partno As String
        Dim bomqty As String
        Dim days As String

        On Error Resume Next

        frmNull.lstFile.Items.Clear()
        For index = 0 To inlist.Items.Count - 1
            partno = Trim$(GetLineArg(inlist.Items(index).ToString(), 1))
            If BOMexists(partno) = False Then 'The new part number does not
                'have a populated BOM, so just add it to the BOM
                bomqty = Trim$(GetLineArg(inlist.Items(index).ToString(), 2))
                days = Trim$(GetLineArg(inlist.Items(index).ToString(), 3))
                ' Row is part, TAB, Qty × BOM qty, TAB, days; with Qty "2" and BOM qty "3", Str$
                ' gives " 6" and Trim$ leaves "6".
                frmNull.lstFile.Items.Add(partno + TB + Trim$(Str$(Val(Qty) * Val(bomqty))) + TB + days)
            End If 'not found
        Next

        WriteFileList(LocalDataPath + "tempcond.BOM", frmNull.lstFile, True)

    End Sub

    ''' <summary>
    ''' Same as addtocondbom but reads part, qty and days from fields 2, 3 and 4, and includeboms
    ''' adds parts even when they have a BOM.
    ''' </summary>
    Public Sub addtocondbom2(ByRef inlist As ListBox, ByRef Qty As String, ByVal includeboms As Boolean)

        Dim index As Integer
        Dim partno As String
        Dim bomqty As String
        Dim days As String

        On Error Resume Next

        frmNull.lstFile.Items.Clear()
        For index = 0 To inlist.Items.Count - 1
            partno = Trim$(GetLineArg(inlist.Items(index).ToString(), 2))
            If includeboms Or BOMexists(partno) = False Then 'The new part number does not
                'have a populated BOM, so just add it to the BOM

                bomqty = Trim$(GetLineArg(inlist.Items(index).ToString(), 3))
                days = Trim$(GetLineArg(inlist.Items(index).ToString(), 4))
                frmNull.lstFile.Items.Add(partno + TB + Trim$(Str$(Val(Qty) * Val(bomqty))) + TB + days)
            End If 'not found
        Next

        WriteFileList(LocalDataPath + "tempcond.BOM", frmNull.lstFile, True)

    End Sub
    ''' <summary>
    ''' Returns False when SearchBomstoList returns False; otherwise adds to outlist each entry of
    ''' frmNull.lstFileSorted that is the latest rev of its root and returns True. outlist is not
    ''' cleared first, so rows add to what it holds.
    ''' </summary>
    Public Function LatestWhereUsed(ByRef tkey As String, ByRef outlist As ListBox, ByRef cancancel As Boolean) As Boolean
        Dim index As Integer, temppart As String, temppartroot As String

        On Error Resume Next

        LatestWhereUsed = False

        temppart = tkey
        If SearchBomstoList(temppart, cancancel) = False Then Exit Function
        For index = 0 To frmNull.lstFileSorted.Items.Count - 1
            temppart = frmNull.lstFileSorted.Items(index).ToString()
            temppartroot = GetPNRoot(temppart)
            If temppart = GetLatestRevPN(temppartroot) Then outlist.Items.Add(temppart)
        Next index
        LatestWhereUsed = True

        Cursor.Current = Cursors.Default

    End Function

End Module
