' Helpers for a parts program: they open files or filtered copies in an external viewer, build
' part-number lists and grids from tab-separated part files, look up a part number's record
' through an in-memory cache, wrap the Dir function and remove notification lines. Most routines
' use hidden list boxes on frmNull (lstFile, lstTemp, lstTPL, lstMPL, lstPRF, lstFileSorted) as
' scratch buffers, so a call overwrites whatever an earlier call left in the same list. Fields
' within a line are taken with GetLineArg, where field 1 is the part number or document key and
' field 2 is the rest. GetPnInfo depends on MPLOK to check the cache's freshness once before its
' first lookup.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32


Partial Module PDM1

    ''' <summary>
    ''' Viewer used when the registry holds no Viewer value; ViewFile also writes it back, so later
    ''' calls find a stored value.
    ''' </summary>
    Public Const DEFAULTVIEWER As String = "notepad.exe"
    Public RMA As String
    ''' <summary>
    ''' Stays False until GetPnInfo has compared the cache date with the master file; while True,
    ''' that check is skipped.
    ''' </summary>
    Public MPLOK As Boolean

    ''' <summary>
    ''' Opens tfile in the configured viewer, or, when insrch is not blank, writes only the matching
    ''' lines to TMP.TXT under LocalDataPath and opens that file instead. Matching ignores case
    ''' because both the search text and each line are uppercased. Errors are ignored, so a missing
    ''' file or viewer just shows nothing.
    ''' </summary>
    Public Sub ViewFile(ByRef tfile As String, ByRef insrch As String)
        On Error Resume Next
        Dim TIDX As Integer
        Dim CRCMD As String
        Dim tline As String
        Dim tsrch As String
        Dim viewerprog As String

        tsrch = Trim(UCase(insrch))
        ' The viewer is read from the registry on every call, so a change there applies to the
        ' next view.
        viewerprog = ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "Viewer")
        If viewerprog = "" Then
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "Viewer", DEFAULTVIEWER)
            viewerprog = DEFAULTVIEWER
        End If

        If tsrch = "" Then
            ' Both the program and the file are quoted so that paths with spaces reach the viewer
            ' as single arguments.
            CRCMD = QT & viewerprog & QT & " " & QT & tfile & QT
        Else
            ' Cleared first so that matches from an earlier search do not carry over into the new
            ' temp file.
            frmNull.lstTemp.Items.Clear()

            LoadfiletoList(tfile, frmNull.lstFile)

            For TIDX = 0 To frmNull.lstFile.Items.Count - 1
                tline = UCase(frmNull.lstFile.Items.Item(TIDX).ToString)

                ' Lines are stored in their uppercased form, so the filtered view shows uppercase
                ' text; e.g. search " abc " becomes "ABC" and the line "Part abc1" is kept as
                ' "PART ABC1".
                If InStr(tline, tsrch) > 0 Then frmNull.lstTemp.Items.Add(tline)
            Next TIDX
            WriteFileList(LocalDataPath & "TMP.TXT", frmNull.lstTemp, False)
            CRCMD = QT & viewerprog & QT & " " & QT & LocalDataPath & "TMP.TXT" & QT
        End If

        ' Window style 1 opens the viewer in a normal, focused window, and the call returns
        ' without waiting for it.
        Shell(CRCMD, 1)

    End Sub

    ''' <summary>
    ''' Copies every item of inlist into the viewer's list and shows the viewer form with ViewHead
    ''' as its caption; the file label is blanked because no file is involved.
    ''' </summary>
    Public Sub ListtoTextViewer(ByRef inlist As System.Windows.Forms.ListBox, ByRef ViewHead As String)
        On Error Resume Next
        Dim IDX As Integer
        frmViewer.lblfile.Text = ""
        frmViewer.lstView.Items.Clear()

        For IDX = 0 To inlist.Items.Count - 1
            frmViewer.lstView.Items.Add(inlist.Items.Item(IDX))
        Next IDX
        frmViewer.Text = ViewHead
        frmViewer.Show()
    End Sub

    ''' <summary>
    ''' Does not read infile itself; it only puts the path into frmViewer.lblfile, sets the caption
    ''' and shows the form.
    ''' </summary>
    Public Sub FiletoTextViewer(ByRef infile As String, ByRef ViewHead As String)
        On Error Resume Next
        frmViewer.lblfile.Text = infile
        frmViewer.Text = ViewHead
        frmViewer.Show()
    End Sub

    ''' <summary>
    ''' Fills inlist with "partnumber&lt;TAB&gt;field2" rows for one prefix. With AllowDownrev every
    ''' entry is listed, with field 1 kept raw (israwpn) or passed through DisplayPN; otherwise
    ''' consecutive entries with the same GetPNRoot collapse into one row holding the root and the
    ''' last entry's field 2. If three lines have roots R1, R1, R2 with field 2 values x, y, z, the
    ''' rows are "R1 y" and "R2 z".
    ''' </summary>
    Public Sub LoadPrefixtoList(ByRef Prefix As String, ByRef inlist As System.Windows.Forms.ListBox, ByVal israwpn As Boolean)
        On Error Resume Next
        Dim toldline As String
        Dim tcurline As String
        Dim idx As Integer
        Dim toldpn As String
        Dim tcurpn As String
        Dim tcurrev As String
        Dim toldrev As String
        Dim modstr As String
        Dim curargidx As Short

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        LoadPartFile(Prefix, frmNull.lstTPL, False)

        ' Lets the UI repaint after the potentially slow file load.
        System.Windows.Forms.Application.DoEvents()

        inlist.Items.Clear()
        ' An empty part file leaves inlist empty and restores the cursor before returning.
        If frmNull.lstTPL.Items.Count = 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        If AllowDownrev = True Then
            For idx = 0 To frmNull.lstTPL.Items.Count - 1
                If israwpn = True Then
                    modstr = frmNull.lstTPL.Items.Item(idx).ToString
                    curargidx = 1
                    tcurpn = GetLineArg(modstr, curargidx)
                Else
                    modstr = frmNull.lstTPL.Items.Item(idx).ToString
                    curargidx = 1
                    tcurrev = GetLineArg(modstr, curargidx)
                    tcurpn = DisplayPN(tcurrev)
                End If
                modstr = frmNull.lstTPL.Items.Item(idx).ToString
                curargidx = 2
                tcurline = GetLineArg(modstr, curargidx)
                inlist.Items.Add(tcurpn & TB & tcurline)
            Next idx
        Else
            modstr = frmNull.lstTPL.Items.Item(0).ToString
            curargidx = 1
            toldrev = GetLineArg(modstr, curargidx)
            toldpn = GetPNRoot(toldrev)
            tcurpn = toldpn
            modstr = frmNull.lstTPL.Items.Item(0).ToString
            curargidx = 2
            toldline = GetLineArg(modstr, curargidx)
            For idx = 1 To frmNull.lstTPL.Items.Count - 1
                modstr = frmNull.lstTPL.Items.Item(idx).ToString
                curargidx = 1
                tcurrev = GetLineArg(modstr, curargidx)
                tcurpn = GetPNRoot(tcurrev)
                ' A change of root ends a run, so the previous run's row is emitted using the last
                ' field 2 seen in it.
                If tcurpn <> toldpn Then inlist.Items.Add(toldpn & TB & toldline)
                modstr = frmNull.lstTPL.Items.Item(idx).ToString
                curargidx = 2
                toldline = GetLineArg(modstr, curargidx)
                toldpn = tcurpn
            Next idx
            inlist.Items.Add(tcurpn & TB & GetLineArg(frmNull.lstTPL.Items.Item(idx - 1).ToString, 2))

        End If
        ' Removes an entry whose field 1 equals the one before it and rescans from the start after
        ' each removal, because RemoveAt shifts the indices. Only adjacent duplicates are merged.
        Do
            For idx = 0 To inlist.Items.Count - 2
                modstr = inlist.Items.Item(idx).ToString
                curargidx = 1
                tcurpn = GetLineArg(modstr, curargidx)
                modstr = inlist.Items.Item(idx + 1).ToString
                curargidx = 1
                If tcurpn = GetLineArg(modstr, curargidx) Then
                    inlist.Items.RemoveAt(idx + 1)
                    GoTo RestartScan
                End If
            Next idx
            Exit Do
RestartScan:
        Loop

    End Sub

    ''' <summary>
    ''' Fills the grid with two columns from the shared prefix file rennenia.PRF in the parts folder
    ''' on NetworkDrive, skipping blank lines; the third array slot is never set.
    ''' </summary>
    Public Sub LoadPrefixGridData(ByRef ingrid As System.Windows.Forms.DataGridView)
        Dim tar(2) As String
        Dim idx As Integer
        Dim tln As String
        Dim tsep As Short
        Dim FileFSO As String
        On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ingrid.Rows.Clear()

        FileFSO = NetworkDrive & "parts\rennenia.PRF"
        LoadfiletoList(FileFSO, frmNull.lstFileSorted)

        If frmNull.lstFileSorted.Items.Count = 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        For idx = 0 To frmNull.lstFileSorted.Items.Count - 1

            tln = Trim(frmNull.lstFileSorted.Items.Item(idx).ToString)
            If tln <> "" Then
                tsep = 1 : tar(0) = GetLineArg(tln, tsep)
                tsep = 2 : tar(1) = GetLineArg(tln, tsep)
                ingrid.Rows.Add(tar)
            End If
        Next idx
        ' Adding rows can leave the first row selected, so that selection is cleared to show no
        ' row as chosen.
        If ingrid.SelectedRows.Count > 0 Then
            ingrid.SelectedRows.Item(0).Selected = False
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the first four fields of each non-blank inlist line into a grid row, walking inlist
    ''' from its last item to its first so the grid shows the list in reverse order.
    ''' </summary>
    Public Sub LoadECRGridData(ByRef ingrid As System.Windows.Forms.DataGridView, ByRef inlist As System.Windows.Forms.ListBox)
        Dim tar(4) As String
        Dim idx As Integer
        Dim tln As String
        Dim tsep As Short
        On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ingrid.Rows.Clear()

        If inlist.Items.Count = 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        For idx = inlist.Items.Count - 1 To 0 Step -1
            tln = Trim(inlist.Items.Item(idx).ToString)
            If tln <> "" Then
                tsep = 1 : tar(0) = GetLineArg(tln, tsep)
                tsep = 2 : tar(1) = GetLineArg(tln, tsep)
                tsep = 3 : tar(2) = GetLineArg(tln, tsep)
                tsep = 4 : tar(3) = GetLineArg(tln, tsep)
                ingrid.Rows.Add(tar)
            End If
        Next idx
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Like the collapsing branch of LoadPrefixtoList, but each run of equal roots is represented
    ''' by the full field 1 of its last entry, not the root. When testforeco flags that part number
    ''' as newkey, an extra row for oldkey with its description is inserted just before it.
    ''' </summary>
    Public Sub LoadPrefixtoListLatestRev(ByRef Prefix As String, ByRef inlist As System.Windows.Forms.ListBox)

        Dim idx As Integer
        Dim toldline As String
        Dim toldpn As String
        Dim tcurpn As String = ""
        Dim modstr As String
        Dim curargidx As Short
        On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        LoadPartFile(Prefix, frmNull.lstTPL, False)

        inlist.Items.Clear()
        If frmNull.lstTPL.Items.Count = 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        modstr = frmNull.lstTPL.Items.Item(0).ToString
        curargidx = 1
        toldpn = GetLineArg(modstr, curargidx)

        modstr = frmNull.lstTPL.Items.Item(0).ToString
        curargidx = 2
        toldline = GetLineArg(modstr, curargidx)

        If frmNull.lstTPL.Items.Count > 1 Then
            For idx = 1 To frmNull.lstTPL.Items.Count - 1
                modstr = frmNull.lstTPL.Items.Item(idx).ToString
                curargidx = 1
                tcurpn = GetLineArg(modstr, curargidx)
                ' Runs are found by root, but toldpn keeps the full part number, so the emitted
                ' row carries the last entry's number in the run.
                If GetPNRoot(tcurpn) <> GetPNRoot(toldpn) Then
                    ' opeco, newkey and oldkey are read right after testforeco is called for the
                    ' same part number, so this order must be kept.
                    testforeco(toldpn)
                    If opeco And (toldpn = newkey) Then
                        inlist.Items.Add(oldkey & TB & ReturnDescription(oldkey))
                    End If
                    inlist.Items.Add(toldpn & TB & toldline)
                End If
                modstr = frmNull.lstTPL.Items.Item(idx).ToString
                curargidx = 2
                toldline = GetLineArg(modstr, curargidx)
                toldpn = tcurpn
            Next idx
            testforeco(tcurpn)
            If opeco And (tcurpn = newkey) Then
                inlist.Items.Add(oldkey & TB & ReturnDescription(oldkey))
            End If
            ' As in LoadPrefixtoList, idx - 1 is the last line after the loop, so this emits the
            ' final run.
            inlist.Items.Add(tcurpn & TB & GetLineArg(frmNull.lstTPL.Items.Item(idx - 1).ToString, 2))
            For idx = 0 To inlist.Items.Count - 2
                modstr = inlist.Items.Item(idx).ToString
                curargidx = 1
                tcurpn = GetLineArg(modstr, curargidx)
                modstr = inlist.Items.Item(idx + 1).ToString
                curargidx = 1
                If tcurpn = GetLineArg(modstr, curargidx) Then
                    inlist.Items.RemoveAt(idx + 1)
                End If
            Next idx
        Else
            ' A single line skips the ECO test and the duplicate pass and is listed as it is.
            inlist.Items.Add(toldpn & TB & toldline)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns GetFileDateUpdated for tmpl.dat in the network parts folder, or "" if that call
    ''' fails; GetPnInfo compares this with the stored MPLdate.
    ''' </summary>
    Public Function getmpldate() As String
        On Error Resume Next
        Dim tmplfilename As String
        getmpldate = ""
        tmplfilename = NetworkDrive & "parts\tmpl.dat"
        getmpldate = GetFileDateUpdated(tmplfilename)

    End Function

    ''' <summary>
    ''' Reads the prefix's part file into lstFile and returns the first line whose text before the
    ''' first tab equals pn exactly (case-sensitive), or "" if none does.
    ''' </summary>
    Public Function GetPnInfoDirect(ByRef pn As String) As String
        On Error Resume Next
        Dim tline As String
        Dim tpn As String
        Dim idx As Integer

        tpn = GetPNPrfx(pn)
        LoadPartFile(tpn, frmNull.lstFile, False)

        For idx = 0 To frmNull.lstFile.Items.Count - 1
            If pn = GetLeftOf(frmNull.lstFile.Items.Item(idx).ToString, TB) Then
                tline = frmNull.lstFile.Items.Item(idx).ToString
                GetPnInfoDirect = tline
                Exit Function
            End If
        Next

        tline = ""
        GetPnInfoDirect = tline

    End Function

    ''' <summary>
    ''' Returns "" for a line without a tab; otherwise converts only the first field with
    ''' ConverDocToPN and keeps the rest unchanged, e.g. "X&lt;TAB&gt;Y&lt;TAB&gt;Z" becomes
    ''' ConverDocToPN("X") &amp; "&lt;TAB&gt;Y&lt;TAB&gt;Z".
    ''' </summary>
    Public Function ConvertPartDataLine(ByRef datline As String) As String
        On Error Resume Next
        ConvertPartDataLine = ""
        If InStr(datline, TB) = 0 Then Exit Function

        ConvertPartDataLine = ConverDocToPN(GetLeftOf(datline, TB)) & TB & GetRightOf(datline, TB)

    End Function

    ''' <summary>
    ''' Text after the first occurrence of tcmp, or "" when absent. For "AB&lt;TAB&gt;CD" split on a
    ''' tab, InStr gives 3 and 5 - (3 - 1 + 1) = 2, giving "CD".
    ''' </summary>
    Public Function GetRightOf(ByRef tstr As String, ByRef tcmp As String) As String
        On Error Resume Next
        If InStr(tstr, tcmp) > 0 Then
            GetRightOf = Right(tstr, Len(tstr) - (InStr(tstr, tcmp) - 1 + Len(tcmp)))
        Else
            GetRightOf = ""
        End If

    End Function

    ''' <summary>
    ''' Text before the first occurrence of tcmp, or "" when absent; "AB&lt;TAB&gt;CD" split on a
    ''' tab gives Left(..., 2) = "AB".
    ''' </summary>
    Public Function GetLeftOf(ByRef tstr As String, ByRef tcmp As String) As String
        On Error Resume Next
        GetLeftOf = ""
        If InStr(tstr, tcmp) > 0 Then
            GetLeftOf = Left(tstr, InStr(tstr, tcmp) - 1)
        End If

    End Function

    ''' <summary>
    ''' Finds the record line for pn through two caches: lstMPL holds part lines appended one prefix
    ''' block at a time, and lstPRF maps each cached prefix to the index where its block starts. If
    ''' the prefix is uncached, its block is appended first. When the cache scan finds nothing, the
    ''' part file is read directly. Returns "" for a blank pn.
    ''' </summary>
    Public Function GetPnInfo(ByRef pn As String) As String
        On Error Resume Next
        Dim tline As String
        Dim tmplfiledate As String
        Dim tidx As Integer
        Dim tstartidx As Integer
        Dim sidx As Integer
        Dim fline As String
        Dim fpn As String

        GetPnInfo = ""
        If Trim(pn) = "" Then Exit Function
        ' Before the first lookup, if the stored MPLdate differs from the master file's date, the
        ' local cache files are deleted, both lists are emptied and the new date is stored, so
        ' stale blocks are not reused.
        If MPLOK = False Then
            CurMPLdate = Trim(ADVAPI32.RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "MPLdate"))
            tmplfiledate = getmpldate()
            If CurMPLdate <> tmplfiledate Then
                DeleteFile(LocalDataPath & TMPLFILE, False)
                DeleteFile(LocalDataPath & TPRFFILE, False)
                frmNull.lstMPL.Items.Clear()
                frmNull.lstPRF.Items.Clear()
                CurMPLdate = tmplfiledate
                ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "MPLdate", CurMPLdate)
            End If
            MPLOK = True
            frmNull.MPLtimer.Enabled = True
        End If
        fline = pn
        fpn = GetPNPrfx(fline)
        tidx = StringInList(frmNull.lstPRF, fpn, False, 0)
        ' StringInList returns -1 when the prefix has no index entry yet.
        If tidx > -1 Then
            tline = frmNull.lstPRF.Items.Item(tidx).ToString
            ' Field 2 of the index entry is the start of the prefix's block; "ABC<TAB>120" starts
            ' the scan at lstMPL item 120.
            tstartidx = Val(GetLineArg(tline, 2))
            For sidx = tstartidx To frmNull.lstMPL.Items.Count - 1
                tline = frmNull.lstMPL.Items.Item(sidx).ToString
                If fline = GetLeftOf(tline, TB) Then
                    GetPnInfo = tline
                    Exit Function
                End If
                ' Each prefix's lines were appended as one contiguous block, so the first line
                ' with another prefix ends the search.
                If GetPNPrfx(tline) <> fpn Then Exit For
            Next sidx

            tline = GetPnInfoDirect(pn)
        Else
            tstartidx = frmNull.lstMPL.Items.Count
            ' The entry is written before appending, so it records the current count, which is
            ' where the new block begins; with 120 items cached, the entry is "prefix<TAB>120".
            ' Trim removes the leading space that Str puts before positive numbers.
            frmNull.lstPRF.Items.Add(fpn & TB & Trim(Str(frmNull.lstMPL.Items.Count)))
            LoadMPLfileAppend(fpn, frmNull.lstMPL)
            System.Windows.Forms.Application.DoEvents()

            For sidx = tstartidx To frmNull.lstMPL.Items.Count - 1
                tline = frmNull.lstMPL.Items.Item(sidx).ToString
                If fline = GetLeftOf(tline, TB) Then
                    GetPnInfo = tline
                    Exit Function
                End If
            Next sidx

            tline = GetPnInfoDirect(pn)
        End If
        ' Reached only when the cache scan failed, so the result is whatever GetPnInfoDirect
        ' found.
        GetPnInfo = tline

    End Function

    ''' <summary>
    ''' Dir with no argument continues the listing started by the last ddir, fdir or hdir call and
    ''' returns "" when no more entries match.
    ''' </summary>
    Public Function ndir() As String

        On Error Resume Next

        ndir = Dir()

    End Function

    ''' <summary>
    ''' Starts a Dir listing that includes directories as well as plain files; an empty path returns
    ''' "" without starting one.
    ''' </summary>
    Public Function ddir(ByRef tpath As String) As String

        On Error Resume Next
        Dim ipath As String

        ipath = tpath
        If ipath = "" Then
            ddir = ""
        Else
            ddir = Dir(ipath, FileAttribute.Directory)
        End If
    End Function

    ''' <summary>
    ''' Starts a Dir listing of files that have no special attributes; an empty path returns "".
    ''' </summary>
    Public Function fdir(ByRef tpath As String) As String

        On Error Resume Next
        If tpath = "" Then
            fdir = ""
        Else
            fdir = Dir(tpath, FileAttribute.Normal)
        End If

    End Function

    ''' <summary>
    ''' Starts a Dir listing that also includes hidden files; an empty path returns "".
    ''' </summary>
    Public Function hdir(ByRef tpath As String) As String
        On Error Resume Next
        If tpath = "" Then
            hdir = ""
        Else
            hdir = Dir(tpath, FileAttribute.Hidden)
        End If
    End Function


    ''' <summary>
    ''' Removes from NotifUser's notification file every line that contains tstr or is contained in
    ''' it, ignoring case and surrounding spaces, then writes the file back. Unless norfsh is set,
    ''' it runs the main form's timer handler to refresh the display. If the file does not exist,
    ''' nothing is done.
    ''' </summary>
    Public Sub RemoveNotification3(ByRef NotifUser As String, ByRef tstr As String, ByVal norfsh As Boolean)
        On Error Resume Next
        Dim idx As Integer
        Dim tln As String

        If System.IO.File.Exists(NetworkDrive & NotifPath & NotifUser & ".DAT") = False Then Exit Sub

        LoadNotifFile(NotifUser, frmNull.lstFile)

        Do
            For idx = 0 To frmNull.lstFile.Items.Count - 1
                tln = UCase(Trim(frmNull.lstFile.Items.Item(idx).ToString))
                ' Matching works both ways: for tstr "ECO 12", "ECO 12 REVIEW" is removed and so
                ' is "ECO".
                If InStr(tln, UCase(Trim(tstr))) <> 0 Or InStr(UCase(Trim(tstr)), tln) <> 0 Then
                    frmNull.lstFile.Items.RemoveAt(idx)
                    frmNull.lstFile.Refresh()        'update remaining items
                    ' Rescans from the start after each removal because RemoveAt shifts the later
                    ' indices.
                    GoTo RestartScan
                End If
            Next idx
            Exit Do
RestartScan:
        Loop

        WriteNotifFile(NotifUser, frmNull.lstFile, False)
        System.Windows.Forms.Application.DoEvents()
        If norfsh = False Then
            ' Calls the tick handler directly with a Nothing sender to force an immediate refresh.
            frmPDM.Timer1_Tick(Nothing, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Offers to delete inline from the current user's notifications, then from each role-based
    ''' list the user's roles allow, in a fixed order. The first CheckForNotifandConfirmDel that
    ''' returns False stops the routine, so the later lists are left untouched.
    ''' </summary>
    Public Sub removenotificationline(ByRef inline As String, ByRef remsilently As Boolean)
        On Error Resume Next

        If CheckForNotifandConfirmDel(UserName, inline, remsilently, UserName) = False Then Exit Sub
        If (IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR)) = True Then
            If CheckForNotifandConfirmDel(ALLENGSFILE, inline, remsilently, "all document editors") = False Then Exit Sub
        End If
        ' The four ECO approver lists are checked only when an approver name is set; the ECO5 list
        ' below needs only the ENG_MGR role.
        If IsUserAllowed(ECO1_SIGNOFF) And ECOaprv1 <> "" Then
            If CheckForNotifandConfirmDel(ECO1NOTFILE, inline, remsilently, ECOaprv1) = False Then Exit Sub
        End If
        If IsUserAllowed(ECO2_SIGNOFF) And ECOaprv2 <> "" Then
            If CheckForNotifandConfirmDel(ECO2NOTFILE, inline, remsilently, ECOaprv2) = False Then Exit Sub
        End If
        If IsUserAllowed(ECO3_SIGNOFF) And ECOaprv3 <> "" Then
            If CheckForNotifandConfirmDel(ECO3NOTFILE, inline, remsilently, ECOaprv3) = False Then Exit Sub
        End If
        If IsUserAllowed(ECO4_SIGNOFF) And ECOaprv4 <> "" Then
            If CheckForNotifandConfirmDel(ECO4NOTFILE, inline, remsilently, ECOaprv4) = False Then Exit Sub
        End If
        If IsUserAllowed(ENG_MGR) Then
            If CheckForNotifandConfirmDel(ECO5NOTFILE, inline, remsilently, ECOaprv5) = False Then Exit Sub
        End If
        If IsUserAllowed(RMA_INVOICES) Then
            If CheckForNotifandConfirmDel(INVOICEFILE, inline, remsilently, "RMA invoice group") = False Then Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Copies indate one character at a time and turns each "-" into "/", e.g. "a-b-c" becomes
    ''' "a/b/c"; an empty input returns "".
    ''' </summary>
    Public Function ConvertDate(ByRef indate As String) As String
        On Error Resume Next
        Dim tchar As String
        Dim idx As Integer

        ConvertDate = ""
        For idx = 1 To Len(indate)
            tchar = Mid(indate, idx, 1)
            If tchar = "-" Then tchar = "/"
            ConvertDate = ConvertDate & tchar
        Next idx

    End Function

End Module
