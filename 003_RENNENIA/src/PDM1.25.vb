' Helpers for a document-management module. They look up status colours in the shared
' statlist/statcolor tables, expand and join comma-separated part-number lists that may contain ~
' ranges, set or clear read-only flags on folders or file families, and keep a shared reservation
' file, CONFIG\docinuse.dat under NetworkDrive, recording who views or edits which document.
' ReserveDoc adds or refreshes a line, ReturnDoc deletes one, and IsDocReserved reads the matching
' lines. Each of these reloads the file into frmNull.lstInUse and then rewrites the whole file.
' Other hidden frmNull lists act as scratch storage, and frmProgress.Prog1 shows progress for the
' attribute routines.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging
Imports System.Drawing.Bitmap
Imports System.Drawing.Image
Imports System.Drawing.Font
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports Microsoft.Win32
Imports System.Management

Partial Module PDM1
    ''' <summary>
    ''' Written into every reservation line made by ReserveDoc: the handle goes to field 7, the name
    ''' to field 9 and the title to field 10.
    ''' </summary>
    Public curprochandle As IntPtr
    Public curprocname As String
    Public curprocwintitle As String

    ''' <summary>
    ''' Returns White for a blank status, when no entry matches, or when a matching entry has no
    ''' colour. statcolor holds OLE colour numbers as text, which are read with Val and converted by
    ''' ColorTranslator.FromOle.
    ''' </summary>
    Function GetStatColor(ByVal instat As String) As System.Drawing.Color
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next
        Dim tcolor As System.Drawing.Color
        Dim tcint As Integer

        tcolor = System.Drawing.Color.White

        If Trim(instat) = "" Then ' default, if blank
            GetStatColor = tcolor
            Exit Function
        End If


        ' Any status containing "pending" matches the first table entry that also contains
        ' "pending", so every pending variant shares one colour. Other statuses need an exact
        ' match.
        If InStr(instat, "pending") > 0 Then
            For tcint = 0 To 19
                ' The table ends at its first blank entry; later entries are never examined.
                If statlist(tcint) = "" Then
                    GetStatColor = tcolor
                    Exit Function
                End If
                If InStr(statlist(tcint), "pending") > 0 Then
                    If statcolor(tcint) <> "" Then
                        tcolor = System.Drawing.ColorTranslator.FromOle(CInt(Val(statcolor(tcint))))
                    End If
                    GetStatColor = tcolor
                    Exit Function
                End If
            Next tcint
        Else
            For tcint = 0 To 19
                If statlist(tcint) = "" Then
                    GetStatColor = tcolor
                    Exit Function
                End If
                If instat = statlist(tcint) Then
                    If statcolor(tcint) <> "" Then
                        tcolor = System.Drawing.ColorTranslator.FromOle(CInt(Val(statcolor(tcint))))
                    End If
                    GetStatColor = tcolor
                    Exit Function
                End If
            Next tcint
        End If
        GetStatColor = tcolor
    End Function

    ''' <summary>
    ''' Does an exact, whole-string search of statlist and stops at the first blank entry. A status
    ''' listed after a blank slot is reported as absent.
    ''' </summary>
    Function IsInStatlist(ByVal instat As String) As Boolean
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next
        Dim tcint As Integer

        IsInStatlist = False
        For tcint = 0 To 20
            If statlist(tcint) = "" Then
                Exit Function
            End If
            If statlist(tcint) = instat Then
                IsInStatlist = True
                Exit Function
            End If
        Next tcint
    End Function

    ''' <summary>
    ''' Splits a comma-separated line and fills outlist with the part numbers it names. A plain
    ''' entry is added only if IsListedPN accepts it. "A~B" adds every listed number from A through
    ''' B in the order of the sorted prefix list, for example "X-10~X-12, Y-3" gives X-10, X-11,
    ''' X-12, Y-3.
    ''' </summary>
    Sub ParseLinetoList(ByVal complexline As String, ByVal outlist As ListBox)
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next
        Dim tline1, tline2, tpsfx, tpn, tdel, tcur As String
        Dim i As Integer
        Dim startfound As Boolean
        outlist.Items.Clear()
        tline1 = complexline

        Do
            If InStr(tline1, ",") > 0 Then
                tline2 = Trim(GetLeftOf(tline1, ","))
                tline1 = Trim(GetRightOf(tline1, ","))
            Else
                tline2 = Trim(tline1)
                tline1 = ""
            End If
            If InStr(tline2, "~") > 0 Then
                startfound = False
                tpn = Trim(GetLeftOf(tline2, "~"))
                tdel = Trim(GetRightOf(tline2, "~"))
                tpsfx = GetPNPrfx(tpn)
                ' A range is expanded only when both ends have the same GetPNPrfx result and both
                ' pass IsListedPN; otherwise the whole range entry is dropped.
                If tpsfx = GetPNPrfx(tdel) Then
                    If IsListedPN(tpn) And IsListedPN(tdel) Then
                        ' Reloads frmNull.lstFileSorted for this prefix; field 1 of each line is
                        ' the part number compared with the range ends.
                        LoadPrefixtoList(tpsfx, frmNull.lstFileSorted, True)
                        For i = 0 To frmNull.lstFileSorted.Items.Count - 1
                            tcur = GetLineArg(frmNull.lstFileSorted.Items(i).ToString, 1)
                            If tcur = tpn Then
                                startfound = True
                            End If
                            ' Adding comes after the start test and before the end test, so both
                            ' ends are included. If B is never met, adding runs to the end of the
                            ' list. If A is never met, nothing is added.
                            If startfound Then outlist.Items.Add((tcur))
                            If tcur = tdel Then
                                Exit For
                            End If
                        Next i
                    End If
                End If
            Else
                If IsListedPN(tline2) Then
                    outlist.Items.Add((tline2))
                End If
            End If
        Loop Until tline1 = ""
    End Sub

    ''' <summary>
    ''' Joins the items with ", " and no trailing separator, so ParseLinetoList can split the result
    ''' again. An empty list gives "".
    ''' </summary>
    Function MakeLinefromList(ByVal inlist As ListBox) As String
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next
        Dim i As Integer
        MakeLinefromList = ""
        For i = 0 To inlist.Items.Count - 1
            If i = inlist.Items.Count - 1 Then
                MakeLinefromList = MakeLinefromList & inlist.Items(i).ToString
            Else
                MakeLinefromList = MakeLinefromList & inlist.Items(i).ToString & ", "
            End If
        Next i
    End Function

    ''' <summary>
    ''' Checks each character against [0-9], so signs, spaces and decimal points fail. An empty
    ''' string skips the loop and returns True; "123" gives True and "12a" gives False.
    ''' </summary>
    Function NumbersOnly(ByVal tstr As String) As Boolean
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next
        Dim testchar As String
        Dim i As Integer
        NumbersOnly = False
        For i = 1 To Len(tstr)
            testchar = Mid(tstr, i, 1)
            If Not testchar Like "[0-9]" Then Exit Function
        Next
        NumbersOnly = True
    End Function

    ''' <summary>
    ''' Recursively sets or clears ReadOnly on every file under Dir. The progress bar is reset and
    ''' resized for each folder's own file count, so it tracks only the folder being processed.
    ''' </summary>
    Sub SetDirAttribs(ByVal Dir As String, ByVal rdonly As Boolean)
        Dim di As New IO.DirectoryInfo(Dir)
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.*")
        Dim fi As IO.FileInfo
        Dim aryDi As IO.DirectoryInfo() = di.GetDirectories("*.*")
        Dim diCurrent As IO.DirectoryInfo
        Dim i, ii As Integer
        Dim testfile As String
        Dim tdir As String
        ii = 0
        frmProgress.Prog1.Value = 0
        frmProgress.Prog1.Maximum = aryFi.GetLength(0)

        ' A trailing backslash is removed first so getfilefrompath returns the folder's own name
        ' for the progress caption.
        If Microsoft.VisualBasic.Right(Dir, 1) = "\" Then
            tdir = Microsoft.VisualBasic.Left(Dir, Len(Dir) - 1)
            testfile = getfilefrompath(tdir)
        Else
            testfile = getfilefrompath(Dir)
        End If
        frmProgress.Text = "Setting file attributes in " & testfile

        ' A file whose attributes cannot be changed is logged to the console and skipped. The bar
        ' is not advanced for it, so it may stop short of its maximum.
        For Each fi In aryFi
            Try
                If rdonly Then
                    fi.Attributes = fi.Attributes Or FileAttributes.ReadOnly
                Else
                    fi.Attributes = fi.Attributes And Not FileAttributes.ReadOnly
                End If
                ii += 1
                frmProgress.Prog1.Value = ii
            Catch ex As Exception
                Console.WriteLine("Error changing attribute for {0}", fi.FullName)
                Console.WriteLine("Error: {0}", ex.Message)
            End Try
        Next

        For Each diCurrent In aryDi

            Try
                ' Errors in a subfolder, including the GetFiles call made when it starts, are
                ' caught here, so one unreadable folder does not stop its siblings.
                SetDirAttribs(diCurrent.FullName, rdonly)
            Catch ex As Exception
                Console.WriteLine("Error accessing {0}", diCurrent.FullName)
                Console.WriteLine("Error: {0}", ex.Message)
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Applies the read-only choice to every file in infile's folder that shares its base name. For
    ''' example, C:\docs\P1.dwg uses the pattern "P1.*", which matches P1.dwg and P1.pdf. Attributes
    ''' are written only when the flag actually needs to change.
    ''' </summary>
    Sub SetFileAttribs(ByVal infile As String, ByVal rdonly As Boolean)
        Dim tpathdir As String
        Dim tfile As String
        Dim di As IO.DirectoryInfo
        Dim fi As IO.FileInfo
        Dim aryFi As IO.FileInfo()
        Dim i As Integer

        tpathdir = getpathfromfile(infile)
        If Microsoft.VisualBasic.Right(tpathdir, 1) = "\" Then
            tpathdir = Microsoft.VisualBasic.Left(tpathdir, Len(tpathdir) - 1)
        End If
        tfile = getfilefrompath(infile)
        tfile = GetFileWithoutExtension(tfile)
        di = New IO.DirectoryInfo(tpathdir)
        aryFi = di.GetFiles(tfile & ".*")

        i = 0
        frmProgress.Prog1.Value = 0
        frmProgress.Prog1.Maximum = aryFi.GetLength(0)
        frmProgress.Text = "Setting file attributes for " & tfile

        For Each fi In aryFi
            Try

                If rdonly Then
                    If Not (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then _
                                       fi.Attributes = fi.Attributes Or FileAttributes.ReadOnly
                Else
                    If (fi.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then _
                                       fi.Attributes = fi.Attributes And Not FileAttributes.ReadOnly
                End If

                i += 1
                frmProgress.Prog1.Value = i

            Catch ex As Exception
                Console.WriteLine("Error changing attribute for {0}", fi.FullName)
                Console.WriteLine("Error: {0}", ex.Message)
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Returns every docinuse.dat line whose part number, index and app id (fields 1, 4 and 5)
    ''' match, from any user and of either type. An empty array means no reservation, the file is
    ''' missing, or field 17 of the doc entry is "0".
    ''' </summary>
    Function IsDocReserved(ByVal tpn As String, ByVal tIndex As Integer, ByVal tappid As Integer) As String()
        Dim tstring As String
        Dim i, tlines As Integer
        Dim tres(0) As String
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next

        ' tres starts with one element; resizing it to upper bound -1 leaves a zero-length array
        ' that callers can test by Length.
        ReDim Preserve tres(tres.Length - 2)

        If Not File.Exists(NetworkDrive & "CONFIG\docinuse.dat") Then
            IsDocReserved = tres
            Exit Function
        Else
            If doc(tIndex, tappid, 17) = "0" Then
                IsDocReserved = tres
                Exit Function
            End If
            Call LoadfiletoListTrim(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)

            tlines = 0
            For i = 0 To frmNull.lstInUse.Items.Count - 1
                tstring = frmNull.lstInUse.Items(i).ToString
                If tpn = GetLineArg(tstring, 1) And tIndex = Val(GetLineArg(tstring, 4)) And tappid = Val(GetLineArg(tstring, 5)) Then
                    ' Grows the array by one slot per match, and tlines fills the new last slot.
                    ReDim Preserve tres(tres.Length)
                    tres(tlines) = tstring
                    tlines = tlines + 1
                End If
            Next i
        End If

        IsDocReserved = tres

    End Function

    ''' <summary>
    ''' A reservation line holds these fields: part number, user, time, index, app id, computer,
    ''' process handle, type (EDIT or VIEW), process name and window title, each separated by TB. An
    ''' existing line with the same user, part, index, app id and type is overwritten in place with
    ''' fresh values. Otherwise a new line is appended, so one user may hold both a VIEW and an EDIT
    ''' line.
    ''' </summary>
    Sub ReserveDoc(ByVal tpn As String, ByVal tIndex As Integer, ByVal tappid As Integer, ByVal editmode As Boolean)
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next
        Dim i As Integer
        Dim ii As Short
        Dim techo, tstring As String
        Dim tpindex, tpappid, ttype As String
        Dim tlinepn, tlinetype As String
        If editmode Then
            ttype = "EDIT"
        Else
            ttype = "VIEW"
        End If
        Call LoadfiletoListTrim(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)

        For i = 0 To frmNull.lstInUse.Items.Count - 1

            techo = frmNull.lstInUse.Items(i).ToString
            ' ii holds the field number for each GetLineArg call; 2 is the user, 1 the part
            ' number, 4 the index, 5 the app id and 8 the type.
            ii = 2
            tstring = GetLineArg(techo, ii)
            ii = 1
            tlinepn = GetLineArg(techo, ii)
            ii = 4
            tpindex = GetLineArg(techo, ii)
            ii = 5
            tpappid = GetLineArg(techo, ii)
            ii = 8
            tlinetype = GetLineArg(techo, ii)
            If UserName = tstring And tpn = tlinepn And tIndex = Val(tpindex) And tappid = Val(tpappid) And ttype = tlinetype Then
                frmNull.lstInUse.Items(i) = tpn & TB & UserName & TB & Now & TB & Trim(Str(tIndex)) & TB & Trim(Str(tappid)) & TB & computername & TB & curprochandle.ToString & TB & ttype & TB & curprocname & TB & curprocwintitle
                ' The whole list is written back and the routine returns at once, so at most one
                ' existing line is refreshed.
                Call WriteFileList(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                Exit Sub
            End If
        Next i
        frmNull.lstInUse.Items.Add((tpn & TB & UserName & TB & Now & TB & Trim(Str(tIndex)) & TB & Trim(Str(tappid)) & TB & computername & TB & curprochandle.ToString & TB & ttype & TB & curprocname & TB & curprocwintitle))
        Call WriteFileList(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)

    End Sub

    ''' <summary>
    ''' Deletes only the first line for this user, part, index and app id, whatever its type. A user
    ''' holding both VIEW and EDIT lines needs two calls to clear both.
    ''' </summary>
    Sub ReturnDoc(ByVal tpn As String, ByVal tIndex As Integer, ByVal tappid As Integer)
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next

        Dim i As Integer
        Dim techo, tstring, tpindex, tpappid, tlinepn As String
        Dim tstat_Renamed_2 As String

        Call LoadfiletoListTrim(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse)

        For i = 0 To frmNull.lstInUse.Items.Count - 1

            techo = frmNull.lstInUse.Items(i).ToString
            tstring = GetLineArg(techo, 2)
            tlinepn = GetLineArg(techo, 1)
            tpindex = GetLineArg(techo, 4)
            tpappid = GetLineArg(techo, 5)
            tstat_Renamed_2 = GetLineArg(techo, 8)
            If UserName = tstring And tpn = tlinepn And tIndex = Val(tpindex) And tappid = Val(tpappid) Then
                ' The file is rewritten and the loop left straight after RemoveAt, so the shifted
                ' indexes are never used.
                frmNull.lstInUse.Items.RemoveAt(i)
                Call WriteFileList(NetworkDrive & "CONFIG\docinuse.dat", frmNull.lstInUse, False)
                Exit Sub
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Takes a window handle as text and reports whether any current top-level window has that
    ''' handle. "0" counts as no window and returns False without enumerating.
    ''' </summary>
    Function WindowPresent(ByVal inwnd As String) As Boolean
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next

        Dim mwindows As List(Of ADVAPI32.ManagedWindow)
        Dim mwin As ADVAPI32.ManagedWindow
        Dim tresult As Integer
        WindowPresent = False
        If inwnd = "0" Then Exit Function

        frmNull.lstWindows.Items.Clear()
        mwindows = ADVAPI32.GetWindows
        For Each mwin In mwindows
            ' Each handle is trimmed so it matches the text form stored in reservation lines.
            frmNull.lstWindows.Items.Add(Trim(mwin.Handle))
        Next

        ' StringInList returns -1 when the handle is not found; any other index means present.
        tresult = StringInList(frmNull.lstWindows, inwnd, True, 0)
        If tresult > -1 Then
            WindowPresent = True
        Else
        End If

    End Function

    ''' <summary>
    ''' Returns the length of the longest substring of the shorter string that appears in the longer
    ''' one. Outer i is the substring length and inner ii is its end position. For "ABCD" against
    ''' "XBCY", "B" matches at i=1 and "BC" at i=2, but no length-3 piece matches, so the score is
    ''' 2.
    ''' </summary>
    Function GetStringMatchScore(ByVal instr1 As String, ByVal instr2 As String) As Integer
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next
        Dim i, ii, matchscore As Integer
        Dim tstring, testr As String

        If instr1.Length > instr2.Length Then
            tstring = instr2
            testr = instr1
        Else
            tstring = instr1
            testr = instr2
        End If

        matchscore = 0
        For i = 1 To tstring.Length
            For ii = i To tstring.Length
                If InStr(testr, Mid(tstring, ii - i + 1, i)) > 0 Then
                    matchscore = i
                    ' This leaves only the inner loop. Longer lengths are still tried, so
                    ' matchscore ends at the largest length found; an empty string scores 0.
                    Exit For
                End If
            Next
        Next
        GetStringMatchScore = matchscore
    End Function

    Sub LoadComputersOnNetwork(ByVal tcheck As Boolean, ByVal tindex As Integer, ByVal tappid As Integer)
        Dim objWMIserviceManagementScope As ManagementScope
        Dim objItems As ManagementObjectCollection
        Dim objSearcher As ManagementObjectSearcher
        Dim objCollection As New List(Of String)
        Dim strQuery As String
        Dim objSelectQuery As SelectQuery

        strQuery = "SELECT * FROM Win32_ComputerSystem"
        objWMIserviceManagementScope = New ManagementScope("root\cimv2")
        objSelectQuery = New SelectQuery(strQuery)

        On Error Resume Next
        Exit Sub
        frmNull.lstCompsOnline.Items.Clear()
        If tcheck And doc(tindex, tappid, 17) = "0" Then Exit Sub
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        objSearcher = New ManagementObjectSearcher(objWMIserviceManagementScope, objSelectQuery)

        objItems = objSearcher.Get()

        Dim mdir As DirectoryServices.DirectoryEntry
        Dim ADSearch As DirectoryServices.DirectorySearcher
        Dim ADSearchAll As DirectoryServices.DirectorySearcher
        Dim ADResultAll As DirectoryServices.SearchResult
        Dim compname As String

        For Each mwmiobj As ManagementObject In objItems
            mdir = New System.DirectoryServices.DirectoryEntry(String.Format("LDAP://{0}", mwmiobj("Domain")))
            Using (mdir)
                ADSearch = New DirectoryServices.DirectorySearcher(mdir, "(&(objectCategory=person)(objectClass=user))", New String() {"Computer"})
                ADSearchAll = New DirectoryServices.DirectorySearcher(mdir)
                ADSearchAll.Filter = "(objectClass=computer)"
                For Each ADResultAll In ADSearchAll.FindAll
                    compname = ADResultAll.GetDirectoryEntry.Name.ToString
                    If InStr(compname, "CN=") > 0 Then
                        compname = GetRightOf(compname, "CN=")
                    End If
                    frmNull.lstCompsOnline.Items.Add(compname)
                Next
            End Using
            mdir = Nothing
        Next mwmiobj
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Function IsComputerOnNetwork(ByVal tcompname As String) As Boolean
        'UPGRADE_WARNING: On Error GoTo statement could not be replaced Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="92AFAAD7-9AD0-476F-8926-CF8085CC8FC6"'
        On Error Resume Next
        Dim i As Integer

        IsComputerOnNetwork = True
        Exit Function
        If tcompname = computername Then
            IsComputerOnNetwork = True
            Exit Function
        End If

        IsComputerOnNetwork = False
        For i = 0 To frmNull.lstCompsOnline.Items.Count - 1
            If UCase(Trim(frmNull.lstCompsOnline.Items(i).ToString)) = UCase(Trim(tcompname)) Then
                IsComputerOnNetwork = True
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' Reports True when the file exists but cannot be opened for reading with FileShare.None. Any
    ''' failure counts, including lack of permission as well as another process holding it open.
    ''' </summary>
    Function FileInUse(ByVal tfile As String) As Boolean
        Dim fi As FileStream
        Dim ex As Exception

        FileInUse = False
        ' A path ending in a backslash names a folder and is never tested. A folder path or a file
        ' that does not exist returns False.
        If Microsoft.VisualBasic.Right(tfile, 1) <> "\" Then
            If File.Exists(tfile) Then
                Try
                    fi = File.Open(tfile, FileMode.Open, FileAccess.Read, FileShare.None)
                    ' The exclusive handle is closed at once so the check does not itself leave
                    ' the file locked.
                    fi.Close()
                Catch ex
                    FileInUse = True
                End Try
            End If
        End If

    End Function

End Module
