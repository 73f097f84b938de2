' Maintains the part list, checks this workstation's authorization against its Ethernet adapters,
' decodes the license code into editor limits and feature flags, pulls fields out of TB-delimited
' BOM lines, and writes BOM report headers. SetPartAttribs loads a part file into the hidden
' frmNull.lstTPL list, updates or appends the part, writes it back and may export it.
' SetPDMoptions checks the code's checksums, calls CheckCompAuth, trims editors in frmNull.lstPass
' and sets the global flags. The BOM field helpers all rely on GetLineArg or on skipping
' TB-separated fields. Most routines use On Error Resume Next, so a failing line is skipped
' silently.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports System.Net.NetworkInformation

Partial Module PDM1



    ''' <summary>
    ''' Joined as NetworkDrive &amp; BOMPath &amp; document pn &amp; BOMPattern to build the path
    ''' that BOMexists checks.
    ''' </summary>
    Public Const BOMPath As String = "boms\"
    Public Const BOMPattern As String = ".BOM"

    ''' <summary>
    ''' Feature bitmask decoded by SetPDMoptions; the individual feature flags are set from the same
    ''' value.
    ''' </summary>
    Public FeatureSet As Short

    Public macident As String
    ''' <summary>
    ''' Its length sets how much of an incoming code CheckCompAuth compares, and in trial mode it
    ''' marks where the trial end date starts in the root code.
    ''' </summary>
    Public CompAuth As String

    ''' <summary>
    ''' Adds or replaces one part's line in the part file for its pn prefix; oldrev is a previous
    ''' pn, and when it differs, a new line is recorded as a revision rather than a new part.
    ''' </summary>
    Sub SetPartAttribs(ByRef patts As PARTATTRIB, ByRef oldrev As String)

        Dim ndx As Integer
        Dim filenm As String
        Dim tpn As String
        Dim updtype As String

        Dim tcrit As String
        Dim ttline As String

        updtype = ""

        On Error Resume Next

        ' An invalid pn leaves before any file is read or written.
        If Not IsPN(patts.pn) Then Exit Sub
        filenm = GetPNPrfx(patts.pn)
        LoadPartFile(filenm, My.Forms.frmNull.lstTPL, False)
        tcrit = "N"
        If patts.crit Then tcrit = "C"

        ' Lines are matched on their first TB field; only the first matching line is replaced.
        For ndx = 0 To My.Forms.frmNull.lstTPL.Items.Count - 1

            ttline = My.Forms.frmNull.lstTPL.Items(ndx).ToString
            tpn = GetLeftOf(ttline, TB)
            If tpn = patts.pn Then
                VB6.SetItemString(My.Forms.frmNull.lstTPL, ndx, CStr(patts.pn & TB & patts.desc & TB & patts.note & TB & patts.uom & TB & tcrit & TB & patts.status & TB & patts.statby & TB & patts.srccode))
                updtype = "UPD"
                Exit For
            End If

        Next ndx

        ' ndx reaches Count only when the loop ends without Exit For, so this also covers an empty
        ' list (ndx 0 = Count 0).
        If ndx >= My.Forms.frmNull.lstTPL.Items.Count Then
            My.Forms.frmNull.lstTPL.Items.Add(CStr(patts.pn & TB & patts.desc & TB & patts.note & TB & patts.uom & TB & tcrit & TB & patts.status _
                                & TB & patts.statby & TB & patts.srccode))
            updtype = "NEW"

            'if we had a old version of the part (the part number changed)
            'then record the revision rather than treating it like a new part
            If oldrev <> "" And oldrev <> patts.pn Then updtype = "REV"

        End If

        ' The file is written back whether the line was updated or appended.
        WritePartFileList(filenm, My.Forms.frmNull.lstTPL, False)
        ' tmpl.dat is rewritten with the current time and date as a change stamp.
        WriteFileLine(NetworkDrive & "parts\" & "tmpl.dat", CStr(VB.DateAndTime.TimeOfDay) & CStr(VB.DateAndTime.Today), False)

        My.Forms.frmNull.lstMPL.Items.Clear()

        'export the part record as part of the
        'total part list used by the web content
        If Not EXTDATA Or debugmode Then Exit Sub
        ' updtype is "UPD", "NEW" or "REV" by this point.
        ImpExp.ExportPartListAdd(patts.pn, updtype, oldrev)

    End Sub

    ''' <summary>
    ''' True when, for any Ethernet adapter, GetAuth on the computer name and that adapter's MAC
    ''' equals the first Len(CompAuth) characters of inauth. With CompAuth of 10 characters, a
    ''' 14-character input is cut to 10, while an 8-character input returns False at once.
    ''' </summary>
    Public Function CheckCompAuth(ByVal inauth As String) As Boolean

        Dim tauth As String
        Dim tauth2 As String
        Dim tnic As NetworkInterface

        Dim nics As NetworkInterface()

        On Error Resume Next

        tauth = inauth
        CheckCompAuth = False

        If Len(tauth) > Len(CompAuth) Then tauth = Left$(tauth, Len(CompAuth))
        If Len(tauth) < Len(CompAuth) Then Exit Function

        nics = NetworkInterface.GetAllNetworkInterfaces()


        For Each tnic In nics
            If tnic.NetworkInterfaceType = NetworkInterfaceType.Ethernet Then
                ' PhysicalAddress formats as its hex digits with no separators.
                tauth2 = String.Format("{0}", tnic.GetPhysicalAddress())
                tauth2 = GetAuth(computername, tauth2, False)
                If tauth2 = tauth Then
                    CheckCompAuth = True
                    Exit For
                End If
            End If
        Next tnic
    End Function

    ''' <summary>
    ''' Like CheckCompAuth but compares the raw MAC text; the input must match macident's length
    ''' exactly, and only Ethernet adapters are considered.
    ''' </summary>
    Public Function CheckMacIdents(ByVal inmac As String) As Boolean

        Dim tauth As String
        Dim tauth2 As String
        Dim tnic As NetworkInterface

        Dim nics As NetworkInterface()
        On Error Resume Next

        tauth = inmac
        CheckMacIdents = False

        If Len(tauth) <> Len(macident) Then Exit Function

        nics = NetworkInterface.GetAllNetworkInterfaces()


        For Each tnic In nics
            If tnic.NetworkInterfaceType = NetworkInterfaceType.Ethernet Then
                tauth2 = String.Format("{0}", tnic.GetPhysicalAddress())
                If tauth = tauth2 Then
                    CheckMacIdents = True
                    Exit For
                End If
            End If
        Next tnic
    End Function
    ''' <summary>
    ''' Decodes an authorization code, stops the program if it fails its checks, then sets
    ''' max_editors, FeatureSet, the feature flags and TrialEndDate.
    ''' </summary>
    Public Sub SetPDMoptions(ByRef tauth As String)

        Dim tfeat As Short
        Dim tfstr As String
        Dim tcsum As Integer

        Dim checkstr As String
        Dim checkstr2 As String
        Dim checkstr3 As String
        Dim tcode As String
        Dim tauthstr As String

        Dim tval As Integer
        Dim tval2 As Integer

        Dim nxln As String
        Dim nxpass As Integer
        On Error Resume Next

        tauthstr = tauth
        trialmode = False
        ' An "X" code updates the stored trial code and is replaced by what GetCompAuth returns; a
        ' "T" prefix then marks trial mode and is stripped.
        If VB.Left(tauthstr, 1) = "X" Then
            UpdateTrialAuth(tauthstr)
            tauthstr = GetCompAuth()
        End If

        If VB.Left(tauthstr, 1) = "T" Then
            trialmode = True
            tauthstr = VB.Right(tauthstr, Len(tauthstr) - 1)
        End If

        tfstr = tauthstr
        ' The first two characters must equal the last two digits of GetCsum over the rest, e.g. a
        ' sum of 1234 needs "34".
        checkstr = VB.Left(tfstr, 2)
        tfstr = VB.Right(tfstr, Len(tfstr) - 2)
        tcsum = GetCsum(tfstr)

        ' A failed check ends the whole application, not just this routine.
        If VB.Right(Trim(Str(tcsum)), 2) <> checkstr Or Not CheckCompAuth(getrootauth(tauthstr)) Then
            MsgBox("Authorization Code error.  There is a listing for this workstation's name, '" _
                    & computername & "', in the database but the listed MACid might be different.  Contact administrator.")
            End
        End If

        ' The last four characters are two hex pairs; the text before them is summed again to
        ' unmask them.
        tcode = VB.Right(tfstr, 4)
        checkstr2 = "&H" & VB.Left(tcode, 2)
        checkstr3 = "&H" & VB.Right(tcode, 2)
        tfstr = VB.Left(tfstr, Len(tfstr) - 4)
        checkstr = Trim(Str(GetCsum(tfstr)))

        ' Editors = first pair minus the sum's first two digits, features = second pair minus its
        ' last two. With "1A2F" and a sum of 1503: 26 - 15 = 11 editors, 47 - 3 = 44 features.
        tval = CInt(Val(checkstr2) - Val(VB.Left(checkstr, 2)))
        tfeat = CShort(Val(checkstr3) - Val(VB.Right(checkstr, 2)))
        max_editors = 0
        ' Counts users whose third password field has bit 2 set, meaning edit rights.
        For nxpass = 0 To My.Forms.frmNull.lstPass.Items.Count - 1
            nxln = My.Forms.frmNull.lstPass.Items(nxpass).ToString
            tval2 = Val(GetLineArg(nxln, 3))
            If (tval2 And 2) = 2 Then
                max_editors = max_editors + 1
            End If
        Next nxpass

        'reduce the number of editors if required by the authorization
        'code
        If max_editors > tval Then
            ' Removes bit 2, and EDIT_ECOS if present, from users in list order until the count
            ' fits; the password file is saved only once it fits.
            For nxpass = 0 To My.Forms.frmNull.lstPass.Items.Count - 1
                nxln = My.Forms.frmNull.lstPass.Items(nxpass).ToString
                tval2 = Val(GetLineArg(nxln, 3))
                If (tval2 And 2) = 2 Then
                    tval2 = tval2 - 2
                    If (tval2 And EDIT_ECOS) = EDIT_ECOS Then tval2 = tval2 - EDIT_ECOS
                    max_editors = max_editors - 1

                    VB6.SetItemString(My.Forms.frmNull.lstPass, nxpass, GetLineArg(nxln, 1) & TB & GetLineArg(nxln, 2) _
                        & TB & Trim(Str(tval2)) & TB & GetLineArg(nxln, 4) _
                        & TB & GetLineArg(nxln, 5))

                    If max_editors <= tval Then
                        ' The notice is skipped when working against the sample database.
                        If NetworkDrive <> LocalDataPath & "SAMPLEDB\" Then
                            MsgBox("Some usernames had their 'Edit Document' rights removed to reduce the number of document editors to the new authorization code's license size.")
                        End If
                        WritePassFileList(NetworkDrive & "CONFIG\" & "PCHECK2.PSW", My.Forms.frmNull.lstPass, False)
                        Exit For
                    End If
                End If
            Next nxpass
        End If
        ' After trimming, max_editors holds the licensed limit, not the user count.
        max_editors = tval

        FeatureSet = tfeat

        ' All flags are cleared first so a code without a bit turns the feature off.
        PRODCONFIG_VIEW = False
        EXTDATA = False
        WORK_MGR = False
        SALES_ENTRY = False
        BACKLOG_VIEW = False
        SHIP_LOG = False
        RMA_ACCESS = False

        'RENNENIA by default has product configurations (minimal features are functional, though)
        If (tfeat And 1) = 1 Then PRODCONFIG_VIEW = True

        'enable any features specified by the authorization code
        If (tfeat And 2) = 2 Then EXTDATA = True
        If (tfeat And 4) = 4 Then WORK_MGR = True
        If (tfeat And 8) = 8 Then SALES_ENTRY = True
        ' These three flags are driven by the ADMINISTER, VIEW_BACKLOG and ECO_NOTIFS bit
        ' constants.
        If (tfeat And ADMINISTER) = ADMINISTER Then BACKLOG_VIEW = True
        If (tfeat And VIEW_BACKLOG) = VIEW_BACKLOG Then SHIP_LOG = True
        If (tfeat And ECO_NOTIFS) = ECO_NOTIFS Then RMA_ACCESS = True

        If trialmode Then
            tauthstr = getrootauth(tauthstr)
            ' The trial end date is whatever follows CompAuth in the root code.
            TrialEndDate = GetRightOf(tauthstr, CompAuth)
        Else
            TrialEndDate = ""
        End If

    End Sub
    Public Function GetBOMListPN(ByRef LineIn As String) As String

        'returns the pn from a line read from a BOM list

        Dim tstr As String

        On Error Resume Next

        tstr = LineIn
        GetBOMListPN = ""
        '1.6.6.6-change the item field is now 1, pn is field 2
        GetBOMListPN = GetLineArg(tstr, 2)

    End Function

    ''' <summary>
    ''' Field 3 holds "qty uom"; skipping two fields and one stray leading TB leaves it first, and
    ''' the text before its space is the quantity, e.g. "1 TB ABC TB 2 EA TB desc" gives "2".
    ''' </summary>
    Public Function GetBOMListQty(ByRef LineIn As String) As String

        Dim tstr As String

        On Error Resume Next

        tstr = LineIn
        GetBOMListQty = ""

        If InStr(tstr, TB) > 0 Then tstr = GetRightOf(tstr, TB)
        If InStr(tstr, TB) > 0 Then tstr = GetRightOf(tstr, TB)

        If Left(tstr, 1) = TB Then tstr = Right(tstr, Len(tstr) - 1)

        GetBOMListQty = GetLeftOf(tstr, " ")

    End Function
    ''' <summary>
    ''' From field 3, returns the text after the first space up to the next TB, so "2 EA" gives
    ''' "EA". It returns empty if field 3 has no space or is the last field.
    ''' </summary>
    Public Function GetBOMListUOM(ByRef LineIn As String) As String

        Dim tstr As String

        On Error Resume Next

        tstr = LineIn
        GetBOMListUOM = ""

        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If Left(tstr, 1) = TB Then tstr = Right(tstr, Len(tstr) - 1)

        If InStr(tstr, TB) > 0 Then
            If InStr(GetLineArg(tstr, 1), " ") > 0 Then
                tstr = Right(tstr, Len(tstr) - InStr(tstr, " "))
                GetBOMListUOM = Left(tstr, InStr(tstr, TB) - 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Skips fields 1 to 3, then returns field 5 when present, e.g. "1 TB ABC TB 2 EA TB desc TB
    ''' R1,R2" gives "R1,R2"; with no field 5 it returns empty.
    ''' </summary>
    Public Function GetBOMListRefs(ByRef LineIn As String) As String

        Dim tstr As String

        On Error Resume Next

        tstr = LineIn
        GetBOMListRefs = ""

        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
        If Left(tstr, 1) = TB Then tstr = Right(tstr, Len(tstr) - 1)

        If InStr(tstr, TB) > 0 Then tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))

        'has refs
        If InStr(tstr, TB) > 0 Then
            tstr = Right(tstr, Len(tstr) - InStr(tstr, TB))
            If InStr(tstr, TB) > 0 Then tstr = GetLeftOf(tstr, TB)
            GetBOMListRefs = tstr
        End If
    End Function
    Public Function GetBOMListDesc(ByRef LineIn As String) As String

        Dim tstr As String

        On Error Resume Next

        tstr = LineIn
        GetBOMListDesc = ""
        '1.6.6.6-change the description is now field 4
        GetBOMListDesc = GetLineArg(tstr, 4)

    End Function

    ''' <summary>
    ''' Fields are numbered from 1; argind 1 or less gives the first field.
    ''' </summary>
    Public Function GetLineArg(ByRef inline As String, ByRef argind As Short) As String

        '''Removes everything from the line except the Nth argument
        '''Returns the argument or nothing if not avail or an error occurs
        '''

        Dim nxArg As Integer
        Dim tline As String

        On Error Resume Next

        GetLineArg = ""
        ' The appended TB terminates the last field, so "a TB b TB c" with argind 3 returns "c";
        ' an index past the last field returns empty.
        tline = inline & TB
        'NOTE: GetLineArg results are independant of base used to call function.
        'The next two lines set the result base to 1
        For nxArg = 2 To argind
            If InStr(tline, TB) > 0 Then tline = GetRightOf(tline, TB)
        Next nxArg
        If InStr(tline, TB) > 0 Then GetLineArg = GetLeftOf(tline, TB)

    End Function

    ''' <summary>
    ''' Rebuilds the line with field argind replaced, e.g. "a TB b TB c", 2, "x" gives "a TB x TB
    ''' c". The field count is taken as InstrQty of TB plus one, and an index outside 1 to that
    ''' count returns empty.
    ''' </summary>
    Public Function ReplaceLineArg(ByRef inline As String, ByRef argind As Short, ByRef newarg As String) As String

        Dim tline As Integer, nxarg As Integer

        On Error Resume Next

        ReplaceLineArg = ""

        nxarg = InstrQty(inline, TB) + 1
        If argind > nxarg Then Exit Function
        If argind < 1 Then Exit Function

        For tline = 1 To nxarg

            If tline = argind Then
                ReplaceLineArg = ReplaceLineArg & newarg & TB
            Else
                ReplaceLineArg = ReplaceLineArg & GetLineArg(inline, CShort(tline)) & TB
            End If

        Next tline

        ' Drops the TB added after the last field.
        ReplaceLineArg = Left(ReplaceLineArg, Len(ReplaceLineArg) - 1)

    End Function

    Public Function BOMexists(ByRef pn As String) As Boolean

        On Error Resume Next

        BOMexists = False

        ' A pn carrying "+update" is checked as the base pn's document name plus "+update.BOM".
        If InStr(pn, "+update") = 0 Then

            If File.Exists(NetworkDrive & BOMPath & ConverToDocPN(pn) & BOMPattern) Then BOMexists = True

        Else

            'note: treat inference files as if they are archived...(no size checking)

            If System.IO.File.Exists(NetworkDrive & BOMPath & ConverToDocPN(GetLeftOf(pn, "+update")) & "+update.BOM") Then BOMexists = True


        End If

    End Function


    ''' <summary>
    ''' Splits on TB into a string array; a missing trailing TB is added so the last field is kept,
    ''' and an empty input gives one empty element.
    ''' </summary>
    Public Function ConvStringToArray(ByVal tstr As String) As String()

        Dim tstr2 As String
        Dim ndx As Integer
        Dim tarray(1) As String

        On Error Resume Next

        tstr2 = tstr
        ndx = 0

        If Right(tstr2, 1) <> TB Then tstr2 = tstr2 & TB

        Do While InStr(tstr2, TB) > 0

            tarray(ndx) = GetLeftOf(tstr2, TB)
            ndx = ndx + 1
            ' The array is kept one slot ahead of ndx and cut to exactly ndx elements after the
            ' loop.
            ReDim Preserve tarray(ndx + 1)
            tstr2 = GetRightOf(tstr2, TB)

        Loop
        ReDim Preserve tarray(ndx - 1)

        Return tarray

    End Function


    ''' <summary>
    ''' Writes the report title lines and column headings: fixed-width text when frmt is "TEXT",
    ''' otherwise one TB-delimited heading line. Cost columns depend on wcost and matonly, and a
    ''' references heading depends on wrefs.
    ''' </summary>
    Public Sub BOMRptScreenHeader(ByRef tkey As String, ByRef outlist As System.Windows.Forms.ListBox, ByRef ttitle As String, ByRef wcost As Boolean, ByVal wrefs As Boolean, ByVal frmt As String, ByVal mincost As Boolean, ByVal matonly As Boolean)

        Dim tstr As String

        On Error Resume Next

        outlist.Items.Add("")

        outlist.Items.Add(CmpnyNm & ", " & VB6.Format(VB.DateAndTime.Now, "ddddd ttttt"))
        ' The title is limited to 84 characters, the width of the text ruler below.
        outlist.Items.Add(MaxStringLength("PDMLynx " & ttitle & DisplayPN(tkey) & ", " & Trim(ReturnDescription(tkey)), 84))
        ' The costing line states materials-only or total costing, and minimized-cost or primary
        ' suppliers.
        If wcost Then
            If matonly Then
                tstr = "With Materials Costing"
            Else
                tstr = "With Total Costing"
            End If

            If mincost Then
                tstr = tstr & " - Minimized Total-Cost Suppliers"
            Else
                tstr = tstr & " - Primary Suppliers"
            End If

            outlist.Items.Add(tstr)

        End If

        outlist.Items.Add("")

        If frmt = "TEXT" Then

            If wcost Then
                If matonly Then
                    outlist.Items.Add("Item# Part#,  Description                                 Qty     MatCost   Extended")
                Else
                    outlist.Items.Add("Item# Part#,  Description                                 Qty       Labor  Materials")
                End If
            Else
                outlist.Items.Add("Item# Part#,  Description                                                        Qty")
            End If

            If wrefs Then outlist.Items.Add("              References (optional)")
            outlist.Items.Add("------------------------------------------------------------------------------------")
            outlist.Items.Add("")
        Else

            tstr = "Item#" & TB & "Part#" & TB & "Description" & TB & "Qty"
            If wcost Then
                If matonly Then
                    tstr = tstr & TB & "Materials Cost" & TB & "Extended"
                Else
                    tstr = tstr & TB & "Labor" & TB & "Materials"
                End If
            End If
            If wrefs Then tstr = tstr & TB & "References"

            outlist.Items.Add(tstr)

        End If
    End Sub
End Module
