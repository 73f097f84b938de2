Partial Module PDM1
    Public Const TMPLFILE As String = "tmpl.dat"
    Public Const TPRFFILE As String = "tprf.dat"
    Public LoadingRevs As Boolean
    Public CurMPLdate As String

    Public Function filenamechars(ByRef inasc As Integer) As Boolean
        On Error Resume Next
        filenamechars = False
        If inasc >= 48 And inasc <= 57 Then filenamechars = True    '0-9
        If inasc >= 65 And inasc <= 90 Then filenamechars = True    'A-Z
        If inasc >= 97 And inasc <= 122 Then filenamechars = True   'a-z
        If inasc = 58 Then filenamechars = True                     ':
        If inasc = 92 Then filenamechars = True                     'backslash
        If inasc = 32 Then filenamechars = True                     'space
        If inasc = 45 Then filenamechars = True                     '-
        If inasc = 46 Then filenamechars = True                     '.
        If inasc = 36 Then filenamechars = True                     '$
        If inasc = 95 Then filenamechars = True                     '_
        ' Backspace is accepted so that the same check can filter keystrokes without blocking
        ' deletion.
        If inasc = 8 Then filenamechars = True                      'BS

    End Function
	
	
    Public Function dirnamechars(ByRef inasc As Integer) As Boolean
        On Error Resume Next
        ' Unlike file names, colon, period, $ and _ are rejected.
        dirnamechars = False
        If inasc >= 48 And inasc <= 57 Then dirnamechars = True    '0-9
        If inasc >= 65 And inasc <= 90 Then dirnamechars = True    'A-Z
        If inasc >= 97 And inasc <= 122 Then dirnamechars = True   'a-z
        If inasc = 92 Then dirnamechars = True                     'backslash
        If inasc = 32 Then dirnamechars = True                     'space
        If inasc = 45 Then dirnamechars = True                     '-
        If inasc = 8 Then dirnamechars = True                      'BS

    End Function
	
    Public Sub StringtoList(ByRef instrg As String, ByRef outlist As System.Windows.Forms.ListBox)
        On Error Resume Next
        Dim tstr As String
        Dim loc As String

        tstr = instrg
        Do While Len(tstr) > 0
            loc = CRLF
            If InStr(tstr, loc) = 0 Then
                outlist.Items.Add(tstr)
                Exit Do
            ElseIf InStr(tstr, loc) = 1 Then
                ' A blank line becomes a single-space item, so line positions are kept.
                outlist.Items.Add(" ")
            Else
                outlist.Items.Add(Left(tstr, InStr(tstr, loc) - 1))
            End If
            ' Skips the two-character CRLF. Example: "ab"+CRLF+"cd" has CRLF at 3 and length 6, so
            ' Right(...,2) gives "cd". A trailing CRLF adds no empty item.
            tstr = Right(tstr, Len(tstr) - InStr(tstr, loc) - 1)
        Loop
    End Sub
    '- get root authorization from text string
    Public Function getrootauth(ByRef tstr As String) As String
        On Error Resume Next
        getrootauth = ""
        If Trim(tstr) = "" Then Exit Function
        If Left(tstr, 1) = "T" Then
            ' Drops three leading characters when the text starts with "T", otherwise two. It
            ' always drops the last four.
            getrootauth = Right(tstr, Len(tstr) - 3)
        Else
            getrootauth = Right(tstr, Len(tstr) - 2)
        End If
        getrootauth = Left(getrootauth, Len(getrootauth) - 4)
       
    End Function
    '- get option authorization from text string
    Public Function getoptionauth(ByRef tstr As String) As String
        On Error Resume Next
        ' Drops the first two characters.
        getoptionauth = Right(tstr, Len(tstr) - 2)
    End Function
    '- get pn from a parts template line
    Function GetPartsLinePN(ByRef LineIn As String) As String
        On Error Resume Next
        ' Field order is pn, desc, note, uom, crit, status, statby, srccode, separated by tabs. A
        ' line with no tab gives no pn.
        GetPartsLinePN = ""
        If InStr(LineIn, TB) > 0 Then
            GetPartsLinePN = GetLeftOf(LineIn, TB)
        End If
    End Function
    '- get description from a parts template line
    Function GetPartsLineDesc(ByRef LineIn As String) As String
        Dim tstr As String
        On Error Resume Next
        tstr = LineIn
        GetPartsLineDesc = ""
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        ' desc may be the last field on the line. The note to statby fields need a tab after them
        ' or they come back empty.
        If InStr(tstr, TB) > 0 Then
            GetPartsLineDesc = Left(tstr, InStr(tstr, TB) - 1)
        ElseIf Len(tstr) > 0 Then
            GetPartsLineDesc = tstr
        End If
    End Function
    '- get note from a parts template line
    Function GetPartsLineNote(ByRef LineIn As String) As String
        Dim tstr As String

        On Error Resume Next
        tstr = LineIn
        GetPartsLineNote = ""
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            GetPartsLineNote = Left(tstr, InStr(tstr, TB) - 1)
        End If
    End Function
    '- get uom from a parts template line
    Function GetPartsLineUOM(ByRef LineIn As String) As String
        Dim tstr As String

        On Error Resume Next
        tstr = LineIn
        GetPartsLineUOM = ""
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            GetPartsLineUOM = Left(tstr, InStr(tstr, TB) - 1)
        End If
    End Function
    '- get crit from a parts template line
    Function GetPartsLineCrit(ByRef LineIn As String) As Boolean
        Dim tstr As String

        On Error Resume Next
        tstr = LineIn
        GetPartsLineCrit = False
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        ' Only a crit field of exactly "C" makes the part critical.
        If InStr(tstr, TB) > 0 Then
            If GetLeftOf(tstr, TB) = "C" Then GetPartsLineCrit = True
        End If
    End Function
    '- get status from a parts template line
    Function GetPartsLineStatus(ByRef LineIn As String) As String
        Dim tstr As String

        On Error Resume Next
        tstr = LineIn
        GetPartsLineStatus = ""
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            GetPartsLineStatus = Left(tstr, InStr(tstr, TB) - 1)
        End If
    End Function
    '- get status by from a parts template line
    Function GetPartsLineStatBy(ByRef LineIn As String) As String
        Dim tstr As String

        On Error Resume Next
        tstr = LineIn
        GetPartsLineStatBy = ""
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        End If
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
            GetPartsLineStatBy = Left(tstr, InStr(tstr, TB) - 1)
        End If
    End Function
    '- get src code from a parts template line
    Function GetPartsLineSrcCode(ByRef LineIn As String) As String
        Dim tstr As String

        On Error Resume Next
        tstr = LineIn
        GetPartsLineSrcCode = ""
        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        ' srccode is everything after the seventh tab, including any further tabs.
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
            GetPartsLineSrcCode = tstr
        End If
    End Function
    '- check the MPL date and load the MPL and PRF arrays
    Sub LoadtMPL()
        Dim CurMPL As String
        Dim tstr, rstr As String

        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        CurMPLdate = Trim(RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "MPLdate"))

        'check for stale copy of tmpl or tprf whether networkdrive or localdatapath
        CurMPL = fdir(NetworkDrive & "parts\" & TMPLFILE)
        ' A missing server tmpl or a registry date that differs from getmpldate() both count as
        ' stale.
        If CurMPL = "" Or CurMPLdate <> getmpldate() Then
            If CurMPL = "" Then
                ' Creates the server tmpl with a time-and-date line so that the file exists.
                tstr = NetworkDrive & "parts\" & TMPLFILE
                rstr = TimeOfDay & Today
                WriteFileLine(tstr, rstr, False)
            End If

            'client and server files do not exist or the dates diff
            'clear arrays, delete local files
            frmNull.lstMPL.Items.Clear()
            frmNull.lstPRF.Items.Clear()
            ' Removes the local copies so that stale data is not loaded later. The lists stay
            ' empty on this path.
            If System.IO.File.Exists(LocalDataPath & TMPLFILE) Then DeleteFile(LocalDataPath & TMPLFILE, False) 'may not exist in LocalDataPath, erase it if it exists
            If System.IO.File.Exists(LocalDataPath & TPRFFILE) Then DeleteFile(LocalDataPath & TPRFFILE, False) 'same

            'get file dates
            CurMPLdate = getmpldate()
            ' The new date is stored only after the local copies are cleared.
            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "MPLdate", CurMPLdate)
            Cursor.Current = Cursors.Default
        Else
            'local copy current
            If System.IO.File.Exists(LocalDataPath & TMPLFILE) Then Call LoadfiletoList(LocalDataPath & TMPLFILE, frmNull.lstMPL)
            If System.IO.File.Exists(LocalDataPath & TPRFFILE) Then Call LoadfiletoList(LocalDataPath & TPRFFILE, frmNull.lstPRF)
        End If

        Cursor.Current = Cursors.Default
    End Sub
    '- put 1st page part info into part info array
    Function GetPartAttribs(ByRef inkey As String) As PARTATTRIB

        On Error Resume Next
        GetPartAttribs.pn = ""
        GetPartAttribs.desc = ""
        GetPartAttribs.note = ""
        GetPartAttribs.uom = ""
        GetPartAttribs.status = ""
        GetPartAttribs.statby = ""
        GetPartAttribs.crit = False

        'get master parts list line
        Dim tstr As String = GetPnInfo(inkey)
        ' An unknown key returns the key itself as pn with a not-found description.
        If tstr = "" Then
            GetPartAttribs.pn = inkey
            GetPartAttribs.desc = "Part not found in Master Parts List."
            Exit Function
        End If

        GetPartAttribs.pn = GetPartsLinePN(tstr)
        GetPartAttribs.desc = GetPartsLineDesc(tstr)
        GetPartAttribs.note = GetPartsLineNote(tstr)
        GetPartAttribs.uom = GetPartsLineUOM(tstr)
        GetPartAttribs.crit = GetPartsLineCrit(tstr)
        GetPartAttribs.status = Trim(GetPartsLineStatus(tstr))
        GetPartAttribs.statby = GetPartsLineStatBy(tstr)
        GetPartAttribs.srccode = Trim(GetPartsLineSrcCode(tstr))
    End Function
    '- get rev info from template
    Function LoadRevs(ByRef tkey As String, ByRef tctl As System.Windows.Forms.ComboBox, ByRef tnew As Boolean) As String
        Dim i As Integer
        Dim foundpn, foundpnbase As Boolean
        Dim tstr, trev As String 'revision number
        Dim tchar As String 'single char
        Dim iasc As Integer
        Dim newrevpos As Integer
        Dim tline As String
        Dim foundp As Integer
        Dim newrevnum, newrevpchar, revnum As String
        Dim pnroot As String
        Dim partnum As String
        Dim tn As Integer
        Dim tpos As Integer

        On Error Resume Next
        LoadRevs = ""

        ' While this is True, the combo is being refilled.
        LoadingRevs = True
        tctl.Items.Clear()
        partnum = GetPNPrfx(tkey)
        LoadPartFile(partnum, frmNull.lstTPL, False)
        foundpn = False
        For i = 0 To frmNull.lstTPL.Items.Count - 1
            tline = frmNull.lstTPL.Items(i).ToString
            tstr = GetLineArg(tline, 1)
            ' The character just after the key length must be a tab or revsepform. This stops a
            ' key from matching a longer part number that starts with it.
            tchar = Mid(frmNull.lstTPL.Items(i).ToString, Len(tkey) + 1, 1)
            If InStr(tstr, tkey) > 0 And (tchar = TB Or tchar = revsepform) Then
                trev = GetPNRev(tstr)
                If trev = "" Then trev = "No rev"
                tctl.Items.Add(trev)
                foundpn = True
            End If
        Next
        ' With no matching line, this returns "" and the combo is left empty.
        If Not foundpn Then LoadingRevs = False : Return LoadRevs
        pnroot = GetPNRoot(tkey)

        'choose rev, if alpha and numeric revs exist, pick by revrel
        foundpnbase = False
        frmNull.lstTemp.Items.Clear()
        'search the tmpl backwards because the latest records will be at the end
        'once the first instance of pnroot is found, records of previous pnroots here are ignored
        For i = frmNull.lstTPL.Items.Count - 1 To 0 Step -1

            tline = frmNull.lstTPL.Items(i).ToString
            tstr = GetLineArg(tline, 1)
            If GetPNRoot(tstr) = pnroot Then
                frmNull.lstTemp.Items.Add(tstr)
                foundpnbase = True
            Else
                If foundpnbase Then Exit For
            End If

        Next
        newrevnum = ""
        newrevpchar = ""
        newrevpos = 0
        foundp = -1
        If frmNull.lstTemp.Items.Count > 0 Then

            'get latest rev - highest numeric rev and highest alpha rev
            For i = 0 To frmNull.lstTemp.Items.Count - 1
                tline = frmNull.lstTemp.Items(i).ToString
                trev = GetPNRev(tline)
                ' foundp starts at -1 so that a rev of "0" still counts as the highest numeric
                ' rev.
                If Left(trev, 1) Like "[0-9]" Then
                    If Val(trev) > foundp Then
                        foundp = CInt(Val(trev))
                        newrevnum = trev
                    End If
                ElseIf trev <> "" Then
                    Select Case Len(trev)
                        Case 1
                            tn = Asc(trev) - 64
                        Case 2
                            ' Two-letter alpha revs count past Z, so "AA" scores 26*1+1 = 27 and
                            ' sorts after "Z" (26). Only uppercase A-Z gives these values.
                            tn = 26 * (Asc(Mid(trev, 1, 1)) - 64) + (Asc(Mid(trev, 2, 1)) - 64)
                        Case Else
                            ' Three-letter revs score 676*first + 26*second + third, so "ABC" =
                            ' 676+52+3 = 731. Longer revs are scored on their first three letters
                            ' only.
                            tn = 676 * (Asc(Mid(trev, 1, 1)) - 64) + 26 * (Asc(Mid(trev, 2, 1)) - 64) + (Asc(Mid(trev, 3, 1)) - 64)
                    End Select
                    If tn > newrevpos Then
                        newrevpos = tn
                        newrevpchar = trev
                    End If
                End If
            Next

            ' "L" prefers the highest alpha rev. Any other revrel value prefers the highest
            ' numeric rev. Either way it falls back to the other kind, then to the bare root.
            If revrel = "L" Then
                'if there is a alpha rev, use it
                If newrevpchar <> "" Then
                    LoadRevs = pnroot & revsepform & newrevpchar
                    'if there is num rev but not alpha rev use it
                Else
                    If newrevnum <> "" Then
                        LoadRevs = pnroot & revsepform & newrevnum
                    Else
                        LoadRevs = pnroot
                    End If
                End If
            Else 'revrel=n
                'if there is a num rev, use it
                If newrevnum <> "" Then
                    LoadRevs = pnroot & revsepform & newrevnum
                    'if there is alpha rev but not num rev use it
                Else
                    If newrevpchar <> "" Then
                        LoadRevs = pnroot & revsepform & newrevpchar
                    Else
                        LoadRevs = pnroot
                    End If
                End If
            End If
        End If

        'revisions list is read from the bottom of the file so the last ones are the latest, and reclist is built this way too, so alpha revs will be latest, then numeric revs
        SortComboRevs(tctl)

        ' "New rev" is added after sorting so it stays last and becomes the default pick. It needs
        ' permission 8, ADMINISTER or ENG_MGR.
        If tnew And IncludeRev And IsNonRelPN(LoadRevs) Then
            If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then tctl.Items.Add("New rev")
        End If

        ' The list is not empty here because at least one rev was added before the foundpn check
        ' passed.
        tctl.Text = tctl.Items(tctl.Items.Count - 1).ToString

        testforeco(LoadRevs)

        'if ops users select a part with an openeco, after an engineer has edited it, make sure that all changes are backed out from revs display
        If opeco Then
            'cannot view changes in the rev history until after checkin, only availabile to those with rights to other than ops user
            If Not IsEditingAssignee() And Not SignoffMember() And Not isecoauthor(LoadRevs) And Not IsUserAllowed(ADMINISTER) And Not IsUserAllowed(ENG_MGR) Then
                LoadRevs = oldkey
                i = StringInCombo(tctl, "New rev", False, 0)
                If i <> -1 Then tctl.Items.RemoveAt(i) 'clear out new rev placeholder
                i = StringInCombo(tctl, GetPNRev(newkey), False, 0) 'remove editor changes from revs combobox
                If i <> -1 Then tctl.Items.RemoveAt(i)
                tctl.Text = tctl.Items(tctl.Items.Count - 1).ToString
            End If
        End If
        LoadingRevs = False
        ' Going through -1 raises SelectedIndexChanged even when the last item was already
        ' selected. LoadingRevs is cleared first so handlers act on it.
        tctl.SelectedIndex = -1
        tctl.SelectedIndex = tctl.Items.Count - 1
        Return LoadRevs

    End Function

End Module
