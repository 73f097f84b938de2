Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Module PDM1

    Public Const DocByRefFile As String = "byref.dat"
    Public Const DOCCORRECTION As Short = 2
    Public Const OBSOLETE As Short = 3
    Public Const TRIVIAL As Short = 4
    Public Const INACTIVE As Short = 5
    Public Const ACTIVE As Short = 6
    Public Const AssignPath As String = "CONFIG\Assignments\"
    Public Const CompliancePath As String = "CONFIG\Compliances\"
    Public Const TempPath As String = "nvtemp\"
    Public Const ECOApprovalPath As String = "ECO\APRVLS\"
    Public Const ECOApprovalPattern As String = ".APR"
    Public NoAssNoEdit As Boolean
    Public systype As Short
    Public LocalAppPath As String

    Function ECOWorkDone(ByRef key As String) As Boolean
        Dim i, r As Integer
        Dim tstr, tcompare As String
        Dim tdateeco As String = ""
        Dim tnewrev As String = ""
        Dim tDOCCorrectCodeRunning As Short
        Dim tnewdoc As String
        On Error Resume Next


        ECOWorkDone = False
        ' 1 means a normal ECO. The values 2 and 4 match DOCCORRECTION and TRIVIAL and choose the
        ' branch below.
        tDOCCorrectCodeRunning = 1

        'See if ECO exists
        If Not (System.IO.File.Exists(NetworkDrive & ECOPath & (ConverRootToDocPN(GetPNRoot(key)) & (ECOPattern)))) Then Exit Function
        LoadfiletoList(RENNENIA.NetworkDrive & ECOPath & ConverRootToDocPN(GetPNRoot(key)) & ECOPattern, RENNENIA.frmNull.lstFile)

        'Is workeg completed??
        For i = (frmNull.lstFile.Items.Count - 1) To 0 Step -1
            tcompare = frmNull.lstFile.Items.Item(i).ToString
            ' Scanning runs from the last line upward, and meeting "*****" first returns False, so
            ' only lines after the last "*****" are ever used.
            If tcompare = "*****" Then Exit Function
            ' The ECO type is read from the line right after -APLDTO- in file order. Any other
            ' text there keeps code 1 and the normal ECO path below.
            If tcompare = "-APLDTO-" Then
                'Are we doing a DOCCORRECTION?
                If Microsoft.VisualBasic.Left(frmNull.lstFile.Items.Item(i + 1).ToString, 6) = "DOCCOR" Then
                    tDOCCorrectCodeRunning = 2
                    'Are we doing a TRIVIAL ECO
                ElseIf Microsoft.VisualBasic.Left(frmNull.lstFile.Items.Item(i + 1).ToString, 6) = "TRIVIA" Then
                    tDOCCorrectCodeRunning = 4
                End If
                Exit For
            End If
        Next

        If tDOCCorrectCodeRunning = 2 Then
            'Running DCO - Find APPLIED-TO to get new (doc) Rev
            For i = (frmNull.lstFile.Items.Count - 1) To 0 Step -1
                tcompare = frmNull.lstFile.Items.Item(i).ToString
                If tcompare = "*****" Then Exit Function
                If Strings.Left(tcompare, 8) = "-NEWREV-" Then
                    tnewrev = GetRightOf(tcompare, "-NEWREV-")
                    Exit For
                End If
            Next

            'Load APR file and look for WAS or REV/PASS/FAIL for each signatory
            If Not (System.IO.File.Exists(RENNENIA.NetworkDrive & RENNENIA.ECOApprovalPath & ConverToDocPN(tnewrev) & ECOApprovalPattern)) _
            Then Exit Function
            LoadfiletoList(RENNENIA.NetworkDrive & RENNENIA.ECOApprovalPath & ConverToDocPN(tnewrev) & ECOApprovalPattern, RENNENIA.frmNull.lstFile)
            If RENNENIA.frmNull.lstFile.Items.Count = 0 Then Exit Function
            If StringInList(frmNull.lstFile, "W ", False, 0) = -1 Then Exit Function

        ElseIf tDOCCorrectCodeRunning = 4 Then

            'Generate Docname from -NEWREV- field first then -OPNDAT- date in case this is an Update only
            'Find APPLIED-TO to get new Rev
            For i = (frmNull.lstFile.Items.Count - 1) To 0 Step -1
                tcompare = frmNull.lstFile.Items.Item(i).ToString
                If tcompare = "*****" Then Exit Function
                If Strings.Left(tcompare, 8) = "-NEWREV-" Then
                    tnewrev = GetRightOf(tcompare, "-NEWREV-")
                    Exit For
                End If
            Next

            'Find the open date
            tdateeco = ""
            For i = (frmNull.lstFile.Items.Count - 1) To 0 Step -1
                tcompare = frmNull.lstFile.Items.Item(i).ToString
                If tcompare = "*****" Then Exit Function
                If Strings.Left(tcompare, 8) = "-OPNDAT-" Then
                    tdateeco = GetRightOf(tcompare, "-OPNDAT-")
                    Exit For
                End If
            Next

            ' If tdateeco is blank. then the forward slash in the REV code. Then we were just generating files for an update and never made it to the new P/N generation

            If InStr(tnewrev, "+") > 0 And tdateeco <> "" Then
                ' With a "+" in the new rev and an open date, the APR name is the converted part
                ' before "+", then "+", then the date code of the open date. Otherwise the whole
                ' new rev is converted.
                tnewdoc = ConverToDocPN(GetLeftOf(Trim(tnewrev), "+")) & "+" & GetDateTimeCode(tdateeco)
            Else
                tnewdoc = ConverToDocPN(Trim(tnewrev))
            End If


            ' Check for existence of .APR
            If Not (System.IO.File.Exists(RENNENIA.NetworkDrive & RENNENIA.ECOApprovalPath & tnewdoc & ECOApprovalPattern)) Then Exit Function
            LoadfiletoList(RENNENIA.NetworkDrive & RENNENIA.ECOApprovalPath & tnewdoc & ECOApprovalPattern, RENNENIA.frmNull.lstFile)
            If RENNENIA.frmNull.lstFile.Items.Count = 0 Then Exit Function
            If StringInList(frmNull.lstFile, "W ", False, 0) = -1 Then Exit Function


        Else

            'Find DESCRIPTION of ECO
            Call frmNull.lstFileSorted.Items.Clear()
            ' If this loop ends without a match, tcompare still holds the first line (or Nothing
            ' for an empty list), so the test after the loop catches a missing -DSCRPN-.
            For i = (frmNull.lstFile.Items.Count - 1) To 0 Step -1
                tcompare = frmNull.lstFile.Items.Item(i).ToString
                If tcompare = "*****" Then Exit Function
                If tcompare = "-DSCRPN-" Then Exit For
            Next i
            If tcompare <> "-DSCRPN-" Then Exit Function

            'Gather APPLIED-TO list
            For r = (i - 1) To 0 Step -1
                ' Collects the lines between -APLDTO- and -DSCRPN- in reverse file order. The
                ' order does not matter because every entry must pass below.
                tcompare = frmNull.lstFile.Items.Item(r).ToString
                If tcompare = "*****" Then Exit Function
                If tcompare = "-APLDTO-" Then Exit For
                frmNull.lstFileSorted.Items.Add(tcompare)
            Next r
            If tcompare <> "-APLDTO-" Then Exit Function

            'Now load APR file and look for WAS or REV/PASS/FAIL for each signatory
            For i = 0 To frmNull.lstFileSorted.Items.Count - 1
                tstr = frmNull.lstFileSorted.Items.Item(i).ToString
                ' Lines starting with a space are not checked for approval.
                If Not (Strings.Left(tstr, 1) = " ") Then
                    'Note tstr may have a filename ext. that must be stripped off.
                    tstr = GetEndrevFromStr(tstr)
                    If Not (System.IO.File.Exists(RENNENIA.NetworkDrive & RENNENIA.ECOApprovalPath & tstr & ECOApprovalPattern)) Then Exit Function
                    LoadfiletoList(RENNENIA.NetworkDrive & RENNENIA.ECOApprovalPath & tstr & ECOApprovalPattern, RENNENIA.frmNull.lstFile)
                    If RENNENIA.frmNull.lstFile.Items.Count = 0 Then Exit Function
                    ' A single applied-to item with no APR file, an empty one, or no "W " line
                    ' leaves the result False.
                    If StringInList(frmNull.lstFile, "W ", False, 0) = -1 Then Exit Function
                End If
            Next i
        End If

        ' Reached only when no check above exited early.
        ECOWorkDone = True
    End Function

    Public Sub CopyList(ByRef inlist As ListBox, ByRef outlist As ListBox)
        On Error Resume Next
        Dim i As Integer
        outlist.Items.Clear()
        For i = 0 To inlist.Items.Count - 1
            outlist.Items.Add(inlist.Items.Item(i))
        Next i
    End Sub

    Function IsAssignee() As Boolean
        On Error Resume Next ' Set up error trap.
        Dim i As Integer
        ' Engineering managers and administrators always pass. An empty list admits everyone only
        ' while NoAssNoEdit is False. With NoAssNoEdit True and no list, the loop finds nothing
        ' and the result is False.
        IsAssignee = True
        ' IF Eng Mgr, return true
        If IsUserAllowed(ENG_MGR) Then Exit Function
        ' IF Administrator, return true
        If IsUserAllowed(ADMINISTER) Then Exit Function
        'If no assignment list, return
        If NoAssNoEdit = False And (frmNull.lstAss.Items.Count = 0) Then Exit Function
        'If Current user name is in the assignment list, return true
        For i = 0 To frmNull.lstAss.Items.Count - 1
            ' Exact, case-sensitive match against UserName.
            If frmNull.lstAss.Items.Item(i).ToString = UserName Then Exit Function
        Next
        IsAssignee = False
    End Function

    ' This function returns a comma delimited list of P/Ns that the user is not to be an assignee to in the
    ' selected (by "inlist") list
    Function IsAssigneeList(ByVal inlist As ListBox) As String
        On Error Resume Next ' Set up error trap.
        Dim i As Integer
        Dim tstatus As String
        IsAssigneeList = ""
        For i = 0 To inlist.Items.Count - 1
            tstatus = Trim$(inlist.Items.Item(i).ToString)
            ' Remove any filetype extension
            If InStr(tstatus, "~") > 0 Then tstatus = Trim$(GetLeftOf(tstatus, "~"))
            ' Return blank if this is DOCCORRECTION, an ECO, a TRIVIAL ECO or release an INACTIVE, OBSOLETE, ACTIVE or DOCCORRECTED item
            If tstatus <> "INACTIVE" And tstatus <> "OBSOLETE" And _
               tstatus <> "DOCCORRECTION" And tstatus <> "ACTIVE" And _
               tstatus <> "TRIVIAL" Then
                ' Get the assgnees for this item into lstAss
                Call LoadAssignments(tstatus)
                ' IsAssignee reads lstAss as just replaced by LoadAssignments. A part with no
                ' assignment file gives an empty list.
                If Not (IsAssignee()) Then IsAssigneeList = IsAssigneeList & DisplayPN(tstatus) & ", "
            End If
        Next i

        ' Drops the trailing ", ", so "A, B, " becomes "A, B".
        If IsAssigneeList <> "" Then IsAssigneeList = Microsoft.VisualBasic.Left(IsAssigneeList, Microsoft.VisualBasic.Len(IsAssigneeList) - 2)

    End Function


    Function IsEditingAssignee() As Boolean
        On Error Resume Next ' Set up error trap.
        Dim i As Integer
        ' Unlike IsAssignee, an empty assignment list allows editing only when IsUserAllowed(EDIT_DOCS)
        ' also passes and NoAssNoEdit is False.
        IsEditingAssignee = True
        ' IF Eng Mgr, return true
        If IsUserAllowed(ENG_MGR) Then Exit Function
        ' IF Administrator, return true
        If IsUserAllowed(ADMINISTER) Then Exit Function
        ' If OK to NOT Assign Engineers AND assignment list is zero length, then Assignee NOT ok
        If IsUserAllowed(EDIT_DOCS) And NoAssNoEdit = False And (frmNull.lstAss.Items.Count = 0) Then Exit Function
        'If Current user name is in the assignment list, return true
        For i = 0 To frmNull.lstAss.Items.Count - 1
            If frmNull.lstAss.Items.Item(i).ToString = UserName Then Exit Function
        Next
        IsEditingAssignee = False
    End Function

    Function IsListedUsername(ByVal tuser As String) As Boolean
        On Error Resume Next ' Set up error trap.
        Dim i As Integer
        IsListedUsername = True
        For i = 0 To frmNull.lstPass.Items.Count - 1
            ' Compares field 1 of each lstPass line to tuser, exact match only.
            If GetLineArg(frmNull.lstPass.Items.Item(i).ToString, 1) = tuser Then Exit Function
        Next
        IsListedUsername = False
    End Function
    '- This function loads the assignment list for a P/N into the ASSIGN list box
    Sub LoadAssignments(ByRef key As String)
        On Error Resume Next ' Set up error trap.
        Dim tnewpn As String
        tnewpn = ConverToDocPN(key)
        ' Cleared before the existence check, so a missing file leaves an empty list rather than
        ' the previous part's assignees.
        frmNull.lstAss.Items.Clear()
        If System.IO.File.Exists(NetworkDrive & AssignPath & (tnewpn & (".DAT"))) Then
            LoadfiletoList(NetworkDrive & AssignPath & (tnewpn & (".DAT")), frmNull.lstAss)
        End If
    End Sub
    '- This function loads the compliances for a P/N into the COMPLIANCES list box
    Sub LoadCompliances(ByRef key As String)
        On Error Resume Next ' Set up error trap.
        Dim tnewpn As String
        tnewpn = ConverToDocPN(key)
        frmNull.lstCompliances.Items.Clear()
        If System.IO.File.Exists(NetworkDrive & CompliancePath & (tnewpn & (".DAT"))) Then
            LoadfiletoList(NetworkDrive & CompliancePath & (tnewpn & (".DAT")), frmNull.lstCompliances)
        End If
    End Sub

    '- This is the central exec launch point and accounts for Windoze versions here.
    Function launchexec(ByRef exec As String, ByRef targetfile As String, ByVal gethwnd As String) As Boolean
        'Function launches an exec on the targetfile  [targetfile is a path\file]
        Dim psi As System.Diagnostics.ProcessStartInfo
        Try
            ' targetfile is ByRef, so the caller's string comes back wrapped in QT. Wrapping
            ' happens when systype is above 4, so that the path stays one argument, its
            ' backslashes kept, under Mono too. A folder's closing "\" is doubled, else it would
            ' escape the closing quote.
            If systype > 4 Then targetfile = QT & targetfile & If(Right(targetfile, 1) = "\", "\", "") & QT

            If exec = "" Then
                MsgBox("Launchexec error:  No executable specified.")
                Exit Function
            End If

            If debugmode = True Then
                MsgBox(exec & " " & targetfile)
            End If

            'Run the exec
            psi = New System.Diagnostics.ProcessStartInfo()
            psi.FileName = exec
            psi.Arguments = targetfile
            psi.WindowStyle = ProcessWindowStyle.Normal
            ' For scripting, the must be false for power shell command. Otherwise, no dir name for script execution will be recognized by the OS
            psi.UseShellExecute = False
            ' With UseShellExecute False, FileName must name an executable. A document path is not
            ' opened through its file association. The process is kept for the caller.
            curprocess = System.Diagnostics.Process.Start(psi)
        Catch ex As Exception
            ' Returns False when exec is empty or the start throws. It returns True only after
            ' Process.Start returns.
            Exit Function
        End Try

        launchexec = True
    End Function

    '- This function pulls the required file into the nvtemp diretory for processing
    Function copydoctotemp(ByRef Index As Integer, ByRef appid As Integer, ByRef targetpathfile As String) As String
        On Error Resume Next ' Set up error trap.

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        copydoctotemp = ""
        ' Format code "y" yields the day of the year (1 to 366), not the year, so ThisYear and
        ' filecreatedyear hold day numbers. The age checks below therefore compare days: an item
        ' created on day 100 is deleted on day 102 (difference 2) but kept on day 101.
        Dim ThisYear As Double = Val(Microsoft.VisualBasic.Compatibility.VB6.Format(DateAndTime.Today, "y"))
        Dim dir As String
        Dim filecreatedyear As Double
        Dim tmptmppn As String
        Dim tmpfilepath As String
        Dim tmpext As String
        Dim dirparamstr As String
        Dim ftmp As String
        Dim fpath As String

        'Look for existing temp prns in use by this user and delete any which are older then today.
        'Read file date created and compare to today's date.  If >1 day off then delete P/N and old temp
        'directories.
        'Does target existing in the temp directory? If so, use that.  If not, pull down from
        'the file server.
        'Return value is the temp directory in which the file was left.  For folders a backslash is appended.

        'For the folders get the temp folders created by the user's login name and compare the date and delete if older
        If doc(Index, appid, 4) = "RPNdir" Or doc(Index, appid, 4) = "FPNdir" Then

            ' Add leading code if prn0.sec is set to 1 for this directory to not copy the file to prn temp directory
            ' just set the path to the prn specific directory ($LCOD, Supply the $LCOD directory.
            If doc(Index, 0, 17) = "1" Then
                ' This flag is read from application slot 0 of the row, whatever appid is. When it
                ' is set, nothing is copied and the original folder path is returned, or "" if
                ' setting permissions fails.
                If Not (SetFolderPermissionsShell(targetpathfile, True)) Then Exit Function
                copydoctotemp = targetpathfile
            Else
                ' Only this user's entries, named UserName & "~", are aged out.
                dirparamstr = NetworkDrive & TempPath & UserName & "~" & "*.*"
                ftmp = ddir(dirparamstr)
                Do While ftmp <> ""
                    'Check if user's temp directory is out od date
                    dirparamstr = NetworkDrive & TempPath & ftmp
                    filecreatedyear = Val(Microsoft.VisualBasic.Compatibility.VB6.Format(GetDirDateCreated(dirparamstr), "y"))
                    If Math.Abs(ThisYear - filecreatedyear) > 1 Then
                        'delete this temp folder
                        dirparamstr = NetworkDrive & TempPath & ftmp
                        DeleteFolder(dirparamstr)
                        System.Windows.Forms.Application.DoEvents()
                        RmDir(NetworkDrive & TempPath & ftmp)
                    End If
                    ftmp = ndir()
                Loop

                'Check for existing targetfile in temp.  If not there then bring it in.
                tmptmppn = GetTempFilename(True)
                My.Computer.FileSystem.CreateDirectory(tmptmppn)
                DirCopy(targetpathfile, tmptmppn, False)
                ' The trailing backslash marks a folder result. For documents the source extension
                ' is appended to the temp name instead.
                copydoctotemp = tmptmppn & "\"
            End If

            'For the documents look for existing temp prns by this user and delete any older then today
        Else
            For Each dir In My.Computer.FileSystem.GetFiles(NetworkDrive & TempPath, FileIO.SearchOption.SearchTopLevelOnly, UserName & "~" & "*.*")
                ftmp = getfilefrompath(dir)
                ' Documents are aged by last-access date, while folders use their creation date.
                filecreatedyear = Val(Microsoft.VisualBasic.Compatibility.VB6.Format(GetFileDateAccessed(dir), "y"))
                If Math.Abs(ThisYear - filecreatedyear) > 1 Then
                    Call DeleteAllExtensions(dir, False)
                    System.Windows.Forms.Application.DoEvents()
                End If
            Next

            'Check for existing targetfile in temp.  If not there then bring it in.
            tmptmppn = GetTempFilename(False)
            Call CpyAllFilesOverwrite(targetpathfile, tmptmppn)
            tmpext = GetFileExtension(targetpathfile)
            If tmpext <> "" Then tmptmppn = tmptmppn & tmpext
            copydoctotemp = tmptmppn
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
    End Function

    Sub launchcopyapp(ByRef Index As Integer, ByRef appid As Integer, ByRef insource As String, ByRef indest As String)
        On Error Resume Next ' Set up error trap.
        Dim tcmd As String
        Dim committostr As String
        Dim tcopyexe As String
        Dim tmppath As String

        ' Same rule as launchexec: paths are wrapped in QT only when systype is 5 or more.
        If systype < 5 Then
            committostr = ""
        Else
            committostr = QT
        End If

        ' Check if Communication Application Micro-selection variable present for indirected selection of application
        If InStr(doc(Index, appid, 11), "*") <> 0 Then
            ' A "*" in column 11 is resolved with fdir against LocalAppPath. Otherwise the name is
            ' used as given, and both cases are run from LocalAppPath.
            tmppath = LocalAppPath & doc(Index, appid, 11)
            tcopyexe = fdir(tmppath)
        Else
            tcopyexe = doc(Index, appid, 11)
        End If

        tcmd = committostr & LocalAppPath & tcopyexe & committostr & " " & committostr & insource & committostr & " " & committostr & _
                indest & committostr

        If debugmode = True Then
            MsgBox((tcmd))
        End If

        Call Shell((tcmd), AppWinStyle.NormalFocus)
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Error 53 is file not found. On Error Resume Next lets a failed Shell continue to this
        ' test, which reports it.
        If Err.Number = 53 Then
            MsgBox("Can't run: '" + tcmd + "'.  Try putting '" + tcopyexe + "' in directory: " + LocalAppPath)
        End If
    End Sub

    Function testfordocs(ByRef key As String) As Boolean
        ' Scans for existing docs for the given part number ($LPN = full P/N)
        On Error Resume Next ' Set up error trap.
        Dim i As Integer
        ' Only rows 0 to 19 are scanned, and only those with column 0 set in slot 0.
        For i = 0 To 19
            If Not doc(i, 0, 0) = "" Then
                If scandoc(i, 0, key) Then
                    testfordocs = True
                ElseIf doc(i, 1, 2) <> "" Then
                    ' Slot 1 is tried only when slot 0 finds nothing and slot 1 has a caption in
                    ' column 2. Its scan overwrites docexists(i) and doccaption(i).
                    If scandoc(i, 1, key) Then testfordocs = True
                End If
            End If
        Next i
    End Function

    Function scandoc(ByRef i As Integer, ByRef app As Integer, ByRef key As String) As Boolean

        ' Scans for existing doc of the given part number ($LPN = full P/N)
        On Error Resume Next ' Set up error trap.
        Dim ttrunkpn As String
        ttrunkpn = GetPNRoot(key)
        scandoc = False
        ' docisfolder and docfilepath are written only on a hit, so read them only when
        ' docexists(i) is True.
        docexists(i) = False
        doccaption(i) = ""
        byrefpathfile(i, app) = ""
        'Prcss scandoc
        Dim tPathPN As String
        Dim tFilePN As String
        tFilePN = key
        ' The path is built from the full key before tFilePN is cut to the root for RPNfile
        ' entries.
        tPathPN = getpath(i, app, tFilePN)

        ' Update PN
        ' If $LFPN then the rootpart is appended to the part number.  If $LPN is specified then only the base part
        If InStr(doc(i, app, 4), "RPNfile") > 0 Then tFilePN = GetPNRoot(key)
        ' Folder PN
        ' If $LFPN then as entered is used.  If $LPN is specified then only the full part number is used as the file path
        tFilePN = GetDocFileName(tFilePN, i, app)

        If tFilePN = "" Or tPathPN = "" Then Exit Function
        ' The first hit wins: the extension in column 5, then 6, then 7, then the folder itself,
        ' then the by-ref list. Found items take their caption from column 2, missing ones from
        ' column 1.
        If System.IO.File.Exists(tPathPN & (tFilePN & (doc(i, app, 5)))) Then
            docexists(i) = True
            doccaption(i) = doc(i, app, 2)
            docisfolder(i) = False
            docfilepath(i) = tPathPN & tFilePN & (doc(i, app, 5))
        ElseIf doc(i, app, 6) <> "" And (System.IO.File.Exists(tPathPN & (tFilePN & (doc(i, app, 6))))) Then
            docexists(i) = True
            doccaption(i) = doc(i, app, 2)
            docisfolder(i) = False
            docfilepath(i) = tPathPN & tFilePN & (doc(i, app, 6))
        ElseIf doc(i, app, 7) <> "" And (System.IO.File.Exists(tPathPN & (tFilePN & (doc(i, app, 7))))) Then
            docexists(i) = True
            doccaption(i) = doc(i, app, 2)
            docisfolder(i) = False
            docfilepath(i) = tPathPN & tFilePN & (doc(i, app, 7))
        ElseIf (doc(i, app, 4) = "RPNdir" Or doc(i, app, 4) = "FPNdir") And (System.IO.Directory.Exists(tPathPN)) Then
            docexists(i) = True
            doccaption(i) = doc(i, app, 2)
            docisfolder(i) = True
            docfilepath(i) = tPathPN 'gfilepath doesn't have the actual filename in this case
        ElseIf doc(i, app, 19) = "1" Then
            ' This item is selected for reference file lookup
            If System.IO.File.Exists(NetworkDrive & doc(i, app, 3) & DocByRefFile) Then
                ' The by-ref file is looked for under NetworkDrive and column 3, while
                ' scandoctrivial looks under tPathPN.
                byrefpathfile(i, app) = GetRefDocPath(tFilePN, docbyref(i, app))
                If byrefpathfile(i, app) <> "" Then
                    docexists(i) = True
                    doccaption(i) = doc(i, app, 2)
                    docisfolder(i) = False
                    docfilepath(i) = byrefpathfile(i, app)
                End If
            End If
        End If

        If docexists(i) Then
            scandoc = True
        Else
            doccaption(i) = doc(i, app, 1)
        End If

    End Function

    Function GetRefDocPath(ByVal tkey As String, ByVal reflist As System.Collections.ArrayList) As String
        On Error Resume Next
        GetRefDocPath = ""
        Dim tref As String
        Dim ts As String
        'Refernce filename is built from key only because if we get to this point of the script
        'then any filename extensions will always be .ANY and this is the key of the doc for the
        'reference file
        ts = ConverToDocPN(tkey)
        For Each tref In reflist
            ' Matches the key followed by TB anywhere in the line. The first matching line wins
            ' and its field 2 is returned, while no match or an empty list gives "".
            If InStr(tref, ts & TB) > 0 Then
                GetRefDocPath = GetLineArg(tref, 2)
                Exit For
            End If
        Next
    End Function

    Function scandoctrivial(ByRef i As Integer, ByRef app As Integer, ByRef key As String) As Boolean

        ' Scans for existing doc of the given part number ($LPN = full P/N)
        On Error Resume Next ' Set up error trap.
        Dim ttrunkpn As String
        ttrunkpn = GetPNRoot(key)
        scandoctrivial = False
        docexists(i) = False
        doccaption(i) = ""
        byrefpathfile(i, app) = ""
        'Proc scandoctrivial
        Dim tPathPN As String
        Dim tFilePN As String
        tFilePN = key
        ' The path is taken from the plain key. Only the file name gets "+update", which
        ' GetDocFileName keeps as a suffix.
        tPathPN = getpathtrivial(i, app, tFilePN)
        tFilePN = tFilePN & "+update"

        'file PN
        'Builds file with extention for trivial case.  If $LFPN then the rootpart is appended to the part number for root.
        tFilePN = GetDocFileName(tFilePN, i, app)

        If tFilePN = "" Or tPathPN = "" Then Exit Function
        ' Unlike scandoc, hits here set only docexists and doccaption. docisfolder and docfilepath
        ' keep their earlier values.
        If System.IO.File.Exists(tPathPN & (tFilePN & (doc(i, app, 5)))) Then
            docexists(i) = True
            doccaption(i) = doc(i, app, 2)
        ElseIf doc(i, app, 6) <> "" And (System.IO.File.Exists(tPathPN & (tFilePN & (doc(i, app, 6))))) Then
            docexists(i) = True
            doccaption(i) = doc(i, app, 2)
        ElseIf doc(i, app, 7) <> "" And (System.IO.File.Exists(tPathPN & (tFilePN & (doc(i, app, 7))))) Then
            docexists(i) = True
            doccaption(i) = doc(i, app, 2)
        ElseIf (doc(i, app, 4) = "RPNdir" Or (doc(i, app, 4) = "FPNdir")) And (System.IO.Directory.Exists(tPathPN)) Then
            docexists(i) = True
            doccaption(i) = doc(i, app, 2)
        ElseIf doc(i, app, 19) = "1" Then

            ' This item is selected for reference file lookup
            If System.IO.File.Exists(tPathPN & DocByRefFile) Then
                byrefpathfile(i, app) = GetRefDocPath(tFilePN, docbyref(i, app))
                If byrefpathfile(i, app) <> "" Then
                    docexists(i) = True
                    doccaption(i) = doc(i, app, 2)
                End If
            End If
        End If

        If docexists(i) Then
            scandoctrivial = True
        Else
            doccaption(i) = doc(i, app, 1)
        End If

    End Function

    'Returns the "body" of the path and filename.  Accounting for RPN/FPN modifiers are handled here too
    'Parameters are pn=PN read from the PARM file with key inserted for PN read from the CONFIG file.
    'Indices i and app are specified for a specific document
    Function GetDocFileName(ByRef pn As String, ByRef i As Integer, ByRef app As Integer) As String
        On Error Resume Next ' Set up error trap.
        GetDocFileName = ""
        Dim tPN1 As String = ""
        Dim tpre As String = ""
        Dim tbdy As String = ""
        Dim trev As String = ""
        Dim tpn As String = pn

        'At this point, the document provided may not be an update (trivial in design mode) so we just return the root number
        'as the base file name, e.g. LAL00134RC.LDP is returned becaue the PN is "UNKOWN+00" because the +00's indicate and update
        ' DEF All defaults (P/Ns) are set to DEF by the software so a file for the default does not have to exist.
        If tpn = "DEF" Then
            ' "DEF" passes through unchanged, so a default needs no real part number.
            GetDocFileName = "DEF"
            Exit Function
        Else
            ' The prefix comes from the full string, while body and rev come from the part before
            ' "+".
            tpre = GetPNPrfx(tpn)
            If InStr(tpn, "+") > 0 Then
                tPN1 = GetLeftOf(tpn, "+")
                tbdy = GetPNBody(tPN1)
                trev = GetPNRev(tPN1)
                ' Whatever follows "+" is replaced by "+update". With prefix P, body B and rev R
                ' the result is P, StdPrfxSepChar, B, StdRevSepChar, R, "+update". Without a rev,
                ' the rev separator is dropped too, and a missing prefix or body gives "".
                If tpre = "" Or tbdy = "" Then GetDocFileName = "" : Exit Function
                If trev <> "" Then GetDocFileName = tpre & StdPrfxSepChar & tbdy & StdRevSepChar & trev & "+update" Else GetDocFileName = tpre & StdPrfxSepChar & tbdy & "+update"
            Else
                tbdy = GetPNBody(tpn)
                trev = GetPNRev(tpn)
                If tpre = "" Or tbdy = "" Then GetDocFileName = "" : Exit Function
                If trev <> "" Then GetDocFileName = tpre & StdPrfxSepChar & tbdy & StdRevSepChar & trev Else GetDocFileName = tpre & StdPrfxSepChar & tbdy
            End If
        End If
    End Function
End Module
