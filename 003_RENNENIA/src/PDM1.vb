' Shared helpers for a part and ECO (engineering change order) system: they issue dated ECO
' reference numbers, look up users and notification emails, launch files, fill a part grid, and
' encode text for storage. Most of them read from or write to list boxes on frmNull, which serve
' as shared working tables. lstPass holds one user per line, and fields are read with GetLineArg:
' field 1 is the login, 3 is the sign-off bits, 4 is the full name, 5 is the department and 6 is
' the email. lstPass must be loaded before any user lookup, and NetworkDrive and LocalDataPath
' must be set before any file helper runs.
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Management

Partial Module PDM1

    'GLOBAL VARIABLES
    Public ShowPartsIcons As Boolean
    ''' <summary>
    ''' When False, LoadPrefixtoGridData always takes its latest-revision branch and shows only root
    ''' part numbers in the grid.
    ''' </summary>
    Public AllowDownrev As Boolean
    Public revsepform As String 'TPN+revsepform+Revision = TPN-Revision

    ''' <summary>
    ''' GetNotifEmails maps each of these keys to a sign-off bit mask; it treats any other string as
    ''' a single login.
    ''' </summary>
    Public Const ECO1NOTFILE As String = "ECO1NOTFILE"
    Public Const ECO2NOTFILE As String = "ECO2NOTFILE"
    Public Const ECO3NOTFILE As String = "ECO3NOTFILE"
    Public Const ECO4NOTFILE As String = "ECO4NOTFILE"
    Public Const ECO5NOTFILE As String = "ENGMGR"   'For customer, this file should be empty
    Public Const ALLENGSFILE As String = "ENGS"
    Public Const INVOICEFILE As String = "INVOICE"  'For accounting personel
    ''' <summary>
    ''' Each sign-off role is a single bit, so one user value in field 3 of lstPass can carry
    ''' several roles at once.
    ''' </summary>
    ''' <summary>
    ''' ECO files are found at NetworkDrive &amp; ECOPath &amp; document number &amp; ECOPattern, so
    ''' NetworkDrive must end with a backslash.
    ''' </summary>
    Public Const ECOPath As String = "ECO\"
    Public Const ECOPattern As String = ".ECO"

    ''' <summary>
    ''' TEMP.XLS is appended straight onto this path, so it must end with a backslash.
    ''' </summary>
    Public LocalDataPath As String
    ''' <summary>
    ''' isecoauthor matches this as a substring of an ECO file's author line.
    ''' </summary>
    Public UserName As String

    'FILES
    Public Function GetECORef() As String
        ' Builds the next reference as today's yyyymmdd plus a three-digit counter stored in
        ' ECO\curref.dat. If the stored line has today's date and a counter of 007, the result is
        ' today's date followed by 008. A missing file or an earlier date restarts the counter at
        ' 001. Past 999 the counter grows to four digits.
        On Error Resume Next
        Dim tstr As String
        Dim last As Integer
        Dim datestr As String

        If Not System.IO.File.Exists(NetworkDrive & "ECO\curref.dat") Then
            tstr = VB6.Format(Today, "yyyymmdd") & "001"
        Else
            datestr = NetworkDrive & "ECO\curref.dat"
            tstr = getfirstline(datestr)
            ' Only the first eight characters, the date, are compared to decide whether the
            ' counter continues.
            If Left(tstr, 8) = VB6.Format(Today, "yyyymmdd") Then
                datestr = VB6.Format(Today, "yyyymmdd")
                ' The date prefix is stripped and Val reads the rest, so a non-numeric remainder
                ' counts as 0 and the next value is 001.
                last = Val(GetRightOf(tstr, datestr))
                tstr = VB6.Format(Today, "yyyymmdd") & VB6.Format(Trim(Str(last + 1)), "000")
            Else
                tstr = VB6.Format(Today, "yyyymmdd") & "001"
            End If
        End If
        datestr = NetworkDrive & "ECO\curref.dat"
        ' The new value is written back so that the next call continues from it.
        WriteFileLine(datestr, tstr, False)
        GetECORef = tstr

    End Function
    Public Sub GetNotifEmails(ByRef notifstr As String, ByRef inlist As System.Windows.Forms.ListBox)
        ' Fills inlist with notification emails. For a role key, each lstPass user whose field-3
        ' value holds every bit of the role mask contributes their field-6 email. For any other
        ' string, only that login's email is added.
        On Error Resume Next
        Dim i As Integer
        Dim usr As String
        Dim signdata As Integer
        Dim userdata As Integer

        ' The list is cleared first, so it holds only this call's results.
        inlist.Items.Clear()

        If notifstr = ECO1NOTFILE Then
            signdata = ECO1_SIGNOFF
        ElseIf notifstr = ECO2NOTFILE Then
            signdata = ECO2_SIGNOFF
        ElseIf notifstr = ECO3NOTFILE Then
            signdata = ECO3_SIGNOFF
        ElseIf notifstr = ECO4NOTFILE Then
            signdata = ECO4_SIGNOFF
        ElseIf notifstr = ECO5NOTFILE Then
            signdata = ENG_MGR
        ElseIf notifstr = ALLENGSFILE Then
            signdata = 2                'This value has to be 2
        ElseIf notifstr = INVOICEFILE Then
            signdata = RMA_INVOICES
        Else
            usr = GetUserEmail(notifstr)
            If usr <> "" Then
                inlist.Items.Add(usr)
            End If
            Exit Sub
        End If

        For i = 0 To frmNull.lstPass.Items.Count - 1
            userdata = Val(GetLineArg(frmNull.lstPass.Items(i).ToString, 3))

            ' Every bit of the mask must be set. With mask 2, a user value of 6 (binary 110) gives
            ' 6 And 2 = 2 and is included, while 5 gives 0 and is skipped.
            If (userdata And signdata) = signdata Then
                usr = GetLineArg(frmNull.lstPass.Items(i).ToString, 6)
                ' Users with an empty email field are left out.
                If usr <> "" Then
                    inlist.Items.Add(usr)
                End If
            End If
        Next i

    End Sub
    Public Function GetUserEmail(ByRef inuser As String) As String
        ' Scans lstPass in order for a field-1 login equal to inuser and returns that line's
        ' trimmed field 6. The first match wins, and it returns an empty string when nothing
        ' matches.
        On Error Resume Next
        Dim i As Integer

        GetUserEmail = ""
        For i = 0 To frmNull.lstPass.Items.Count - 1
            If inuser = GetLineArg(frmNull.lstPass.Items(i).ToString, 1) Then
                GetUserEmail = Trim(GetLineArg(frmNull.lstPass.Items(i).ToString, 6))
                Exit Function
            End If
        Next i

    End Function
    Public Function GetUserFullName(ByRef inuser As String) As String
        ' Same scan as GetUserEmail, but it returns field 4 untrimmed.
        On Error Resume Next
        Dim i As Integer

        GetUserFullName = ""
        For i = 0 To frmNull.lstPass.Items.Count - 1
            If inuser = GetLineArg(frmNull.lstPass.Items(i).ToString, 1) Then
                GetUserFullName = GetLineArg(frmNull.lstPass.Items(i).ToString, 4)
                Exit Function
            End If
        Next i

    End Function
    Public Function GetUserfromFullName(ByRef inuser As String) As String
        ' The reverse lookup: it matches field 4 and returns field 1. If two users share a full
        ' name, the first one listed wins.
        On Error Resume Next
        Dim i As Integer

        GetUserfromFullName = ""
        For i = 0 To frmNull.lstPass.Items.Count - 1
            If inuser = GetLineArg(frmNull.lstPass.Items(i).ToString, 4) Then
                GetUserfromFullName = GetLineArg(frmNull.lstPass.Items(i).ToString, 1)
                Exit Function
            End If
        Next i

    End Function
    Public Function GetUserDept(ByRef inuser As String) As String
        ' Same scan as GetUserEmail, but it returns field 5.
        On Error Resume Next
        Dim i As Integer

        GetUserDept = ""
        For i = 0 To frmNull.lstPass.Items.Count - 1
            If inuser = GetLineArg(frmNull.lstPass.Items(i).ToString, 1) Then
                GetUserDept = GetLineArg(frmNull.lstPass.Items(i).ToString, 5)
                Exit Function
            End If
        Next i

    End Function
    Public Function isecoauthor(ByRef tpn As String) As Boolean
        ' Loads the part's ECO file into lstFile and reads it bottom-up, returning True when a
        ' "-WHOOPN-" line contains UserName. Reading stops at the last "*****" line, so only
        ' author lines after that marker count.
        On Error Resume Next
        Dim i As Integer
        Dim tstr As String

        isecoauthor = False
        ' With no ECO file for the document number, the result stays False.
        If Not System.IO.File.Exists(NetworkDrive & ECOPath & ConverRootToDocPN(GetPNRoot(tpn)) & ECOPattern) Then
            Exit Function
        End If

        LoadfiletoList(NetworkDrive & ECOPath & ConverRootToDocPN(GetPNRoot(tpn)) & ECOPattern, frmNull.lstFile)

        For i = frmNull.lstFile.Items.Count - 1 To 0 Step -1
            tstr = frmNull.lstFile.Items(i).ToString
            If tstr = "*****" Then
                Exit Function
            ElseIf Left(tstr, 8) = "-WHOOPN-" Then
                ' The match is a substring test, so a login contained inside a longer name on the
                ' line also counts.
                If InStr(Trim(Right(tstr, Len(tstr) - 8)), UserName) > 0 Then
                    isecoauthor = True
                    Exit Function
                End If
            End If
        Next i
        Exit Function

    End Function
    Public Sub LaunchFile(ByRef infile As String)
        ' A path ending in a backslash opens Explorer on that folder. Any other path is run with
        ' the program FindExec returns for it.
        On Error Resume Next
        Dim tstr As String
        Dim tstr2 As String

        tstr = Trim(infile)
        If Right(tstr, 1) = "\" Then ' GOTO DIRECTORY
            Shell("explorer /e," & tstr, 1)
            Exit Sub
        End If

        ' Both program and file are quoted so that paths with spaces survive the Shell command
        ' line.
        tstr = QT & tstr & QT
        tstr2 = FindExec(infile)
        If tstr2 <> "" Then
            tstr2 = QT & tstr2 & QT
            Shell(tstr2 & " " & tstr, 1)
        Else
            MsgBox("Can't find program associated to extension '" & GetFileExtension(infile) & "' to launch '" & infile & "'.")
        End If

    End Sub
    Public Sub LaunchExcelFile(ByRef infile As String)
        ' Excel is found by asking FindExec about a local copy named TEMP.XLS, but it is started
        ' on the original infile path.
        On Error Resume Next
        Dim tstr As String
        Dim epath As String

        tstr = Trim(infile)

        ' The copy is made only when TEMP.XLS is missing, so an existing copy from an earlier call
        ' is reused just to locate the program.
        If Not System.IO.File.Exists(LocalDataPath & "TEMP.XLS") Then
            FileCopy(infile, LocalDataPath & "TEMP.XLS")
        End If
        If Not System.IO.File.Exists(LocalDataPath & "TEMP.XLS") Then
            MsgBox("ERROR - Could not create 'TEMP.XLS'.")
            Exit Sub
        End If

        tstr = QT & tstr & QT
        epath = FindExec(LocalDataPath & "TEMP.XLS")
        If epath <> "" Then
            epath = QT & epath & QT
            Shell(epath & " " & tstr, 1)
        Else
            MsgBox("ERROR - Can't find Excel.")
        End If

    End Sub
    Public Sub LoadPrefixtoGridData(ByRef prfx As String, ByRef ingrid As System.Windows.Forms.DataGridView, ByVal latestrevsonly As Boolean)
        ' Loads the prefix's part file into lstTPL and builds lstTemp2 rows of display PN,
        ' description, status and full PN. It then copies them into grid columns 1 to 3, coloured
        ' by status, and leaves column 0 for icons.
        On Error Resume Next
        Dim inpn As String
        Dim index As Integer
        Dim i As Integer
        Dim k As Integer
        Dim tempstr As String
        Dim pn1 As String
        Dim rev1 As String
        Dim descr1 As String
        Dim stat1 As String
        Dim pn0 As String
        Dim descr0 As String
        Dim stat0 As String
        Dim passrev As String
        Dim TempArr(4) As Object

        Cursor.Current = Cursors.WaitCursor
        ingrid.Rows.Clear()

        ' An empty part file leaves the grid empty and restores the cursor.
        LoadPartFile(prfx, frmNull.lstTPL, False)
        If frmNull.lstTPL.Items.Count = 0 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        frmNull.lstTemp2.Items.Clear()
        frmNull.lstFileSorted.Items.Clear()

        ' This branch groups consecutive lstTPL entries by root part number, with lstRevs
        ' collecting each group's revision, description and status. Only adjacent entries join a
        ' group.
        If latestrevsonly Or (Not AllowDownrev) Then
            'ALTERNATIVE 1: SHOWING ONLY LATEST REVS
            frmNull.lstRevs.Items.Clear()
            tempstr = frmNull.lstTPL.Items(0).ToString
            inpn = GetLineArg(tempstr, 1)
            descr1 = GetLineArg(tempstr, 2)
            stat1 = GetLineArg(tempstr, 6)
            pn1 = GetPNRoot(inpn)
            rev1 = GetPNRev(inpn)

            frmNull.lstRevs.Items.Add(rev1 & TB & descr1 & TB & stat1)
            pn0 = pn1
            descr0 = descr1
            stat0 = stat1
            ' A single entry gives one row whose first field is the root and whose fourth field is
            ' the full part number.
            If frmNull.lstTPL.Items.Count < 2 Then
                frmNull.lstTemp2.Items.Add(pn0 & TB & descr0 & TB & stat0 & TB & inpn)
            Else
                'MULTIPLE ITEMS IN lstTPL
                For i = 1 To frmNull.lstTPL.Items.Count - 1
                    tempstr = frmNull.lstTPL.Items(i).ToString
                    inpn = GetLineArg(tempstr, 1)
                    descr1 = GetLineArg(tempstr, 2)
                    stat1 = GetLineArg(tempstr, 6)
                    pn1 = GetPNRoot(inpn)
                    rev1 = GetPNRev(inpn)

                    If pn1 = pn0 Then
                        frmNull.lstRevs.Items.Add(rev1 & TB & descr1 & TB & stat1)
                    Else
                        If frmNull.lstRevs.Items.Count = 0 Then
                            passrev = rev1
                            descr0 = descr1
                            stat0 = stat1
                        ElseIf frmNull.lstRevs.Items.Count > 1 Then
                            ' With several revisions, the entry GetLatestRevList returns supplies
                            ' the revision, description and status for the row.
                            tempstr = GetLatestRevList(frmNull.lstRevs)
                            passrev = GetLineArg(tempstr, 1)
                            descr0 = GetLineArg(tempstr, 2)
                            stat0 = GetLineArg(tempstr, 3)
                        Else
                            passrev = GetLineArg(frmNull.lstRevs.Items(0).ToString, 1)
                            descr0 = GetLineArg(frmNull.lstRevs.Items(0).ToString, 2)
                            stat0 = GetLineArg(frmNull.lstRevs.Items(0).ToString, 3)
                        End If

                        ' The part number is rebuilt as root plus revsepform plus revision, or
                        ' just the root when the revision is empty. It goes into both field 1 and
                        ' field 4.
                        If passrev <> "" Then
                            inpn = (pn0 & revsepform & passrev)
                        Else
                            inpn = pn0
                        End If

                        frmNull.lstTemp2.Items.Add(inpn & TB & descr0 & TB & stat0 & TB & inpn)

                        ' The entry that changed the root starts the next group.
                        pn0 = pn1
                        descr0 = descr1
                        stat0 = stat1
                        passrev = rev1

                        'ReBeginning List
                        frmNull.lstRevs.Items.Clear()
                        frmNull.lstRevs.Items.Add(rev1 & TB & descr1 & TB & stat1)
                    End If

                    ' The last entry has no following root change to flush its group, so it is
                    ' flushed here. Example: A-1, A-2, B-1 gives row A plus the latest of A's
                    ' revisions, then row B plus 1.
                    If i = frmNull.lstTPL.Items.Count - 1 Then
                        If frmNull.lstRevs.Items.Count = 0 Then
                            passrev = rev1
                            descr0 = descr1
                            stat0 = stat1
                        ElseIf frmNull.lstRevs.Items.Count > 1 Then
                            tempstr = GetLatestRevList(frmNull.lstRevs)
                            passrev = GetLineArg(tempstr, 1)
                            descr0 = GetLineArg(tempstr, 2)
                            stat0 = GetLineArg(tempstr, 3)
                        Else
                            passrev = GetLineArg(frmNull.lstRevs.Items(0).ToString, 1)
                            descr0 = GetLineArg(frmNull.lstRevs.Items(0).ToString, 2)
                            stat0 = GetLineArg(frmNull.lstRevs.Items(0).ToString, 3)
                        End If

                        If passrev <> "" Then
                            inpn = (pn1 & revsepform & passrev)
                        Else
                            inpn = pn1
                        End If
                        frmNull.lstTemp2.Items.Add(inpn & TB & descr0 & TB & stat0 & TB & inpn)
                    End If
                Next i
            End If
        Else
            'SHOWING FULL LIST OF REVS
            index = -1
            ' Copies each entry to lstFileSorted with DisplayPN first. An entry whose part number
            ' equals the next entry's is skipped, and its index is recorded.
            For i = 0 To frmNull.lstTPL.Items.Count - 1
                tempstr = frmNull.lstTPL.Items(i).ToString
                inpn = GetLineArg(tempstr, 1)
                pn1 = DisplayPN(inpn)
                descr1 = GetLineArg(tempstr, 2)
                stat1 = GetLineArg(tempstr, 6)

                If i < (frmNull.lstTPL.Items.Count - 1) Then
                    If inpn <> GetLineArg(frmNull.lstTPL.Items(i + 1).ToString, 1) Then
                        frmNull.lstFileSorted.Items.Add(pn1 & TB & descr1 & TB & stat1 & TB & inpn)
                    Else
                        index = i
                    End If
                Else
                    frmNull.lstFileSorted.Items.Add(pn1 & TB & descr1 & TB & stat1 & TB & inpn)
                End If
            Next i

            ' index holds only the last duplicate found, so one entry is removed per call. The
            ' part file is then rewritten and tmpl.dat is stamped with the time and date.
            If index > -1 Then
                frmNull.lstTPL.Items.RemoveAt(index)
                WritePartFileList(prfx, frmNull.lstTPL, False)
                WriteFileLine(NetworkDrive & "parts\" & "tmpl.dat", TimeOfDay & Today, False)
            End If

            frmNull.lstTemp2.Items.Clear()
            frmNull.lstRevs.Items.Clear()
            ' lstFileSorted has at least one entry, because the final lstTPL entry is always
            ' added.
            tempstr = frmNull.lstFileSorted.Items(0).ToString
            tempstr = GetLineArg(tempstr, 4)

            pn1 = GetPNRoot(tempstr)
            frmNull.lstRevs.Items.Add(frmNull.lstFileSorted.Items(0).ToString)

            ' Consecutive entries sharing a root form a group. Each group is sorted by the
            ' revision in field 4 before it is appended to lstTemp2.
            For i = 1 To frmNull.lstFileSorted.Items.Count - 1
                tempstr = frmNull.lstFileSorted.Items(i).ToString
                tempstr = GetLineArg(tempstr, 4)

                pn0 = GetPNRoot(tempstr)
                If pn0 = pn1 Then
                    frmNull.lstRevs.Items.Add(frmNull.lstFileSorted.Items(i).ToString)
                Else
                    'pn0 is the root of the next PN, so attach pn1's children
                    SortListPNsbyRevs(frmNull.lstRevs, 4)
                    For k = 0 To frmNull.lstRevs.Items.Count - 1
                        tempstr = frmNull.lstRevs.Items(k).ToString
                        frmNull.lstTemp2.Items.Add(tempstr)
                    Next k
                    frmNull.lstRevs.Items.Clear()

                    pn1 = pn0
                    frmNull.lstRevs.Items.Add(frmNull.lstFileSorted.Items(i).ToString)
                End If
            Next i
            'Attach
            SortListPNsbyRevs(frmNull.lstRevs, 4)
            For k = 0 To frmNull.lstRevs.Items.Count - 1
                tempstr = frmNull.lstRevs.Items(k).ToString
                frmNull.lstTemp2.Items.Add(tempstr)
            Next k
        End If

        For i = 0 To frmNull.lstTemp2.Items.Count - 1
            tempstr = frmNull.lstTemp2.Items(i).ToString
            pn1 = GetLineArg(tempstr, 1)
            ' Without downrev, column 1 shows only the root, while column 3 keeps the full part
            ' number.
            If Not AllowDownrev Then
                pn1 = GetPNRoot(pn1)
            End If
            TempArr(1) = pn1
            TempArr(2) = GetLineArg(frmNull.lstTemp2.Items(i).ToString, 2)
            TempArr(3) = GetLineArg(frmNull.lstTemp2.Items(i).ToString, 4) 'AFTER SUBSTRACTION WE ONLY NEED inPN
            ingrid.Rows.Add(TempArr)
            ' The status from field 3 colours column 1, and column 2 copies that colour.
            ingrid(1, ingrid.Rows.Count - 1).Style.BackColor = GetStatColor(GetLineArg(frmNull.lstTemp2.Items(i).ToString, 3))
            ingrid(2, ingrid.Rows.Count - 1).Style.BackColor = ingrid(1, ingrid.Rows.Count - 1).Style.BackColor
        Next i

        If ShowPartsIcons Then
            ' Icons are set only for rows visible at this moment; rows scrolled into view later
            ' get no icon from this method.
            For i = ingrid.FirstDisplayedScrollingRowIndex To ingrid.FirstDisplayedScrollingRowIndex + ingrid.DisplayedRowCount(True) - 1
                ingrid.Rows(i).Cells(0).Value = GetGridItemIcon(ingrid.Rows(i).Cells(3).Value.ToString)
            Next i
        End If

        ' Clears the selection the grid makes by default, so no row starts selected.
        If ingrid.SelectedRows.Count > 0 Then
            ingrid.SelectedRows(0).Selected = False
        End If
        Cursor.Current = Cursors.Default

    End Sub
    'GENERAL FUNCTIONS
    Public Function ReportBufferText(ByRef intext As String) As String
        ' Replaces each "||" with two spaces, which keeps the length and the loop indexes
        ' unchanged; "a||b" becomes "a  b". Text of one character or less is returned as is.
        On Error Resume Next
        Dim i As Integer
        ReportBufferText = intext
        If Len(intext) <= 1 Then Exit Function

        For i = 1 To Len(intext)
            If Mid(intext, i, 2) = "||" Then
                ReportBufferText = Left(ReportBufferText, i - 1) & "  " & Mid(ReportBufferText, i + 2, Len(intext) - i - 1)
            End If
        Next i

    End Function
    Public Function BufferText(ByRef intext As String) As String
        ' Encodes text into a single line: leading CR and LF characters are stripped, every line
        ' break becomes "||", and each tab becomes "~". For example, "x", CRLF, "y", tab, "z"
        ' gives "x||y~z". Because intext is ByRef, the caller's string is changed too.
        On Error Resume Next
        Dim i As Integer

        ' Stripping stops when one character remains, so text that is a single CR keeps it and is
        ' then encoded as "|".
        While Len(intext) > 1
            If Left(intext, 1) = Chr(13) Or Left(intext, 1) = Chr(10) Then
                intext = Mid(intext, 2, Len(intext) - 1)
            Else
                Exit While
            End If
        End While
        ' Each replacement is one character for one, so the length and the index i stay valid; a
        ' CR/LF pair becomes "||", and so does a lone LF (a line break typed under Mono).
        intext = intext.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        For i = 1 To Len(intext)
            If Mid(intext, i, 1) = Chr(13) Then
                intext = Left(intext, i - 1) & "|" & Mid(intext, i + 1, Len(intext) - i)
            ElseIf Mid(intext, i, 1) = Chr(10) Then
                intext = Left(intext, i - 1) & "|" & Mid(intext, i + 1, Len(intext) - i)
            ElseIf Mid(intext, i, 1) = Chr(9) Then
                intext = Left(intext, i - 1) & "~" & Mid(intext, i + 1, Len(intext) - i)
            End If
        Next i
        BufferText = intext

    End Function
    Public Function GetFileExtension(ByRef tfile As String) As String
        ' Returns whatever in tfile follows the part that GetFileWithoutExtension returns for it.
        On Error Resume Next

        Return GetRightOf(tfile, GetFileWithoutExtension(tfile))

    End Function
End Module
'----------END OF CODE---------- '
