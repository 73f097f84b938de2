' Prepares shared settings and on-disk data at startup: per-company overrides of global settings,
' moving a registry tree from an old key name to a new one, one-time upgrades of files under
' NetworkDrive, and creation of default registry values, folders and config files. The upgrade
' routines share the log file CONFIG\filecvt1.dat and the hidden lists on frmNull. frmNull.lstFile
' holds the loaded log between checks, but it is also the scratch buffer for file rewrites. Every
' routine runs under On Error Resume Next, so a failing statement is skipped and the next one
' still runs. NetworkDrive must already hold the data root path, ending in a separator, because
' every path is built by plain concatenation.
Imports System.IO

Module CustCfg
    Public Const ProductName As String = "PDMLynx"
    Public Const CopyrightText As String = "Copyright 2008-2014 Belvofen, LLC"
    Public Const DefaultTrialPeriod As Int16 = 30
    Public Const DefaultTrialEditors As Int16 = 2
    Public Const LoginDebug As Boolean = False

    ''' <summary>
    ''' Overrides separator and feature globals for a few customers by testing CmpnyNm, so CmpnyNm
    ''' must be loaded first. The test is a case-insensitive substring match, and because of ElseIf
    ''' only the first matching branch applies. A name that matches none leaves all globals as they
    ''' were.
    ''' </summary>
    Public Sub SetForCompany()
        On Error Resume Next

        If InStr(UCase(CmpnyNm), "IXRALIO") > 0 Then
            SingleUserPerWkstn = False
            IncludeQuikSpec = True
            ' An empty prefix separator joins prefix and number directly, and the revision
            ' separator and revsepform are set to the same letter.
            StdPrfxSepChar = ""
            StdRevSepChar = "R"
            revsepform = "R"
        ElseIf InStr(UCase(CmpnyNm), "ELTANO") > 0 Then
            StdPrfxSepChar = ""
            StdRevSepChar = "R"
            revsepform = "R"
        ElseIf InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then
            IncludeSupply = False
        End If

    End Sub


    ''' <summary>
    ''' Moves settings under SOFTWARE from the key named by oldprodname to the key named by
    ''' newprodname, once for the current user and once for the machine. Each hive is handled on its
    ''' own, and only when the new key is missing and the old one exists. Once the new key is
    ''' present, later runs leave both keys untouched.
    ''' </summary>
    Public Sub PreNetworkDriveID()
        On Error Resume Next

        Dim oldprodname As String
        Dim newprodname As String

        oldprodname = "VelneVik"
        newprodname = "Belvofen"

        Dim key As Microsoft.Win32.RegistryKey
        Dim parentkey As Microsoft.Win32.RegistryKey
        ' The key is opened for writing, but the result is only used as a presence test.
        key = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\" & newprodname, True)

        If key Is Nothing Then
            parentkey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
            key = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\" & oldprodname, True)
            If key IsNot Nothing Then
                ' CopyKey gets the SOFTWARE parent key plus both subkey names. The old key opened
                ' just above is not passed in.
                Call CopyKey(parentkey, oldprodname, newprodname)
            End If
        End If

        ' The same check is repeated for HKEY_LOCAL_MACHINE. Write access there can be refused to
        ' a non-elevated process, and any error raised is skipped by On Error Resume Next.
        key = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\" & newprodname, True)

        If key Is Nothing Then
            parentkey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\", True)
            key = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\" & oldprodname, True)
            If key IsNot Nothing Then
                Call CopyKey(parentkey, oldprodname, newprodname)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs up to four one-time conversions, each gated by a phrase in the log: old password and
    ''' email files to new-format copies, the status list, the category files and the notification
    ''' files. Each block shows the updating alert and calls DoEvents so the form can paint before
    ''' the slow file work starts.
    ''' </summary>
    Public Sub UpdateDBConfigFiles()
        On Error Resume Next
        Dim actualfileversion As String

        Dim status_default_mightactive As String
        Dim status_default_ok As String
        Dim status_default_onhold As String
        Dim status_default_pending As String
        Dim status_default_obsolete As String
        Dim x As Integer
        Dim lockedstat As String
        Dim statusline As String
        Dim Value1 As String
        Dim categoryfile As String
        Dim dataline As String
        Dim currentdate As String
        Dim tmpfile As String


        ' filecvt1.dat is a log of finished one-time conversions. Each block below runs only while
        ' its phrase is missing from the loaded list, and appends a dated line when done. A
        ' changed phrase on either side makes that conversion run on every startup. A block that
        ' uses the same list as a buffer loads the log again when it is done.
        actualfileversion = NetworkDrive & "CONFIG\filecvt1.dat"
        Call LoadfiletoList(actualfileversion, frmNull.lstFile)
        ' StringInList returning -1 means the phrase was not found, which is the signal to run the
        ' block.
        If StringInList(frmNull.lstFile, "PASSWORD FILES CONVERTED TO UNICODE", True, 0) = -1 Then

            Call AlertMode("Updating", 49152)
            Windows.Forms.Application.DoEvents()
            ' A file is converted only when the old file exists and its new-named copy does not.
            ' The old file is kept, and a later run never overwrites a converted copy.
            If File.Exists(NetworkDrive & "CONFIG\PCHECK.PSW") And Not File.Exists(NetworkDrive & "CONFIG\PCHECK2.PSW") Then
                ' LoadOldPassfile fills lstFile with the old file's contents, and
                ' WritePassFileList writes them to the new name. This replaces the log lines held
                ' in the list.
                Call LoadOldPassfile(NetworkDrive & "CONFIG\PCHECK.PSW", frmNull.lstFile)
                Call WritePassFileList(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstFile, False)
            End If

            If File.Exists(NetworkDrive & "CONFIG\WRKSTN.PSW") And Not File.Exists(NetworkDrive & "CONFIG\WRKSTN2.PSW") Then
                Call LoadOldPassfile(NetworkDrive & "CONFIG\WRKSTN.PSW", frmNull.lstFile)
                Call WritePassFileList(NetworkDrive & "CONFIG\WRKSTN2.PSW", frmNull.lstFile, False)
            End If

            If File.Exists(NetworkDrive & "CONFIG\EMAIL.CFG") And Not File.Exists(NetworkDrive & "CONFIG\EMAIL2.CFG") Then
                Call LoadOldPassfile(NetworkDrive & "CONFIG\EMAIL.CFG", frmNull.lstFile)
                Call WritePassFileList(NetworkDrive & "CONFIG\EMAIL2.CFG", frmNull.lstFile, False)
            End If
            ' Passing True appends. EstablishMinConfigs uses the same rule, passing False only for
            ' the first line of a new file. Today is formatted in the current culture.
            Call WriteFileLine(NetworkDrive & "CONFIG\filecvt1.dat", Today & ", Password files converted to unicode", True)
            Call LoadfiletoList(actualfileversion, frmNull.lstFile)
        End If

        If StringInList(frmNull.lstFile, "'INACTIVE' ADDED TO STATUS LIST", True, 0) = -1 Then

            Call AlertMode("Updating", 49152)
            Windows.Forms.Application.DoEvents()
            ' If STAT2.CFG is missing, nothing is rewritten and no log line is added, so this
            ' check repeats on the next run.
            If File.Exists(NetworkDrive & "CONFIG\STAT2.CFG") Then
                Call LoadfiletoList(NetworkDrive & "CONFIG\STAT2.CFG", frmNull.lstFile)
                ' This is the fallback second field for the INACTIVE line when the list has no
                ' INACTIVE entry. The other five defaults start as empty strings.
                status_default_mightactive = "16777215"
                status_default_ok = ""
                status_default_onhold = ""
                status_default_pending = ""
                lockedstat = ""
                status_default_obsolete = ""
                ' Every line is tested against every keyword, and a later match overwrites an
                ' earlier one, so the last line containing a keyword wins. This first pass matches
                ' on upper-cased text.
                For x = 0 To frmNull.lstFile.Items.Count - 1
                    statusline = frmNull.lstFile.Items(x).ToString
                    If InStr(UCase(statusline), "OK") > 0 Then
                        status_default_ok = statusline
                    End If

                    If InStr(UCase(statusline), "ON HOLD") > 0 Then
                        status_default_onhold = statusline
                    End If

                    If InStr(UCase(statusline), "PENDING") > 0 Then
                        status_default_pending = statusline
                    End If

                    If InStr(UCase(statusline), "LOCKED") > 0 Then
                        lockedstat = statusline
                    End If

                    If InStr(UCase(statusline), "INACTIVE") > 0 Then
                        ' For INACTIVE only the second field of the line is kept, because the
                        ' label itself is rebuilt below.
                        status_default_mightactive = GetLineArg(statusline, 2)
                    End If

                    If InStr(UCase(statusline), "OBSOLETE") > 0 Then
                        status_default_obsolete = statusline
                    End If

                Next x

                ' The new list starts with six entries in a fixed order. A keyword with no match
                ' still takes its slot, as an empty line.
                frmNull.lstTemp4.Items.Clear()
                frmNull.lstTemp4.Items.Add(status_default_ok)
                frmNull.lstTemp4.Items.Add(status_default_onhold)
                frmNull.lstTemp4.Items.Add(status_default_pending)
                frmNull.lstTemp4.Items.Add(lockedstat)
                frmNull.lstTemp4.Items.Add("INACTIVE" & TB & status_default_mightactive)
                frmNull.lstTemp4.Items.Add(status_default_obsolete)
                ' The remaining lines are appended after the six fixed slots. Example: OK, ON
                ' HOLD, ECO pending, LOCKED, ACTIVE, Scrap becomes OK, ON HOLD, ECO pending,
                ' LOCKED, INACTIVE with the fallback field, an empty OBSOLETE slot, ACTIVE, Scrap.
                For x = 0 To frmNull.lstFile.Items.Count - 1
                    statusline = frmNull.lstFile.Items(x).ToString
                    If InStr(statusline, "OK") = 0 And InStr(statusline, "ON HOLD") = 0 And InStr(statusline, "pending") = 0 And InStr(statusline, "INACTIVE") = 0 And InStr(statusline, "OBSOLETE") = 0 And InStr(statusline, "LOCKED") = 0 Then
                        frmNull.lstTemp4.Items.Add(statusline)
                    End If
                Next x

                ' Passing False replaces STAT2.CFG with the rebuilt list.
                Call WriteFileList(NetworkDrive & "CONFIG\STAT2.CFG", frmNull.lstTemp4, False)
                Call WriteFileLine(NetworkDrive & "CONFIG\filecvt1.dat", Today & ", 'INACTIVE' added to status list", True)
                Call LoadfiletoList(actualfileversion, frmNull.lstFile)
            End If
        End If

        If StringInList(frmNull.lstFile, "CATEGORY FILES UPDATED", True, 0) = -1 Then

            Call AlertMode("Updating", 49152)
            Windows.Forms.Application.DoEvents()
            ' Only top-level *.DAT files in CONFIG\Categories are processed.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\Categories\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
                categoryfile = foundFile
                ' A non-Unicode file is first rewritten in place through lstFile. That overwrites
                ' the log held in the list, which is why the log is reloaded after this block.
                If Not IsFileUnicode(categoryfile) Then
                    Call LoadfiletoList(categoryfile, frmNull.lstFile)
                    Call WriteFileList(categoryfile, frmNull.lstFile, False)
                End If
                Call LoadfiletoList(categoryfile, frmNull.lstTemp4)
                ' Each line is reduced to its first field, except PREFIX: lines, which are kept
                ' whole. Without revisions the field is split by position. Example: with
                ' prfxcharlen 3, prfxlen 3 and separator '-', ABC123 becomes ABC, then '-', then
                ' the last 6-3=3 characters, giving ABC-123.
                For x = 0 To frmNull.lstTemp4.Items.Count - 1
                    dataline = frmNull.lstTemp4.Items(x).ToString
                    Value1 = GetLineArg(dataline, 1)
                    If Value1 = "PREFIX:" Then
                        Value1 = frmNull.lstTemp4.Items(x).ToString
                    Else
                        If IncludeRev Then
                            Value1 = ConverToDocPN(Value1)
                        Else
                            Value1 = Left(Value1, prfxcharlen) & StdPrfxSepChar & Right(Value1, Value1.Length - prfxlen)
                        End If
                    End If
                    ' Any other fields on the line are dropped. Writing back into lstTemp4 by
                    ' index keeps the line count and order.
                    frmNull.lstTemp4.Items(x) = Value1
                Next
                ' The result goes to a .TXT file beside the source, and the .DAT file is left as
                ' it was.
                categoryfile = GetFileWithoutExtension(categoryfile)
                Call WriteFileList(categoryfile & ".TXT", frmNull.lstTemp4, False)
            Next
            Call WriteFileLine(NetworkDrive & "CONFIG\filecvt1.dat", Today & ", Category files updated", True)
            Call LoadfiletoList(actualfileversion, frmNull.lstFile)
        End If

        If StringInList(frmNull.lstFile, "NOTIFICATION FILES UPDATED", True, 0) = -1 Then
            Call AlertMode("Updating", 49152)
            Windows.Forms.Application.DoEvents()

            ' Each top-level *.NOT file is rebuilt line by line into a .DAT file with the same
            ' base name. The .NOT file itself is not rewritten.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\notifs\", FileIO.SearchOption.SearchTopLevelOnly, "*.NOT")
                categoryfile = foundFile
                'Marking them like this because otherwise the filter has been apparently getting lost
                categoryfile = UCase(categoryfile)
                Call LoadfiletoList(categoryfile, frmNull.lstTemp4)
                For x = 0 To frmNull.lstTemp4.Items.Count - 1
                    dataline = frmNull.lstTemp4.Items(x).ToString
                    ' The date defaults to today for each line. It is replaced by the date part of
                    ' the linked file's modified time when that file exists.
                    currentdate = Today
                    ' The ElseIf order decides the kind when a line holds more than one marker,
                    ' and the loose 'RMA ' test comes after the ECO and ECR tests. Lines matching
                    ' no marker are written back unchanged.
                    If InStr(dataline, CmpnyECOname & " for: ") > 0 Then
                        tmpfile = GetLineArg(dataline, 1)
                        Value1 = GetRightOf(tmpfile, CmpnyECOname & " for: ")
                        If File.Exists(NetworkDrive & "ECO\" & GetPNRoot(Value1) & ".ECO") Then
                            tmpfile = NetworkDrive & "ECO\" & GetPNRoot(Value1) & ".ECO"
                            ' actualfileversion is reused here as scratch, so from this point it
                            ' no longer holds the log path. Nothing later in this routine reads it
                            ' as a path.
                            actualfileversion = GetFileDateModified(tmpfile)
                            ' Taking the text left of the first space keeps only the date from the
                            ' timestamp.
                            currentdate = GetLeftOf(actualfileversion, " ")
                        End If

                        ' ECO layout: kind, document part number, old second field, date, an empty
                        ' field, old third field.
                        frmNull.lstTemp4.Items(x) = CmpnyECOname & TB & ConverToDocPN(Value1) & TB & GetLineArg(dataline, 2) & TB & currentdate & TB & TB & GetLineArg(dataline, 3)

                    ElseIf InStr(dataline, "ECR for: ") > 0 Then
                        tmpfile = GetLineArg(dataline, 1)
                        Value1 = GetRightOf(tmpfile, "ECR for: ")
                        ' ECR keeps old fields two and three, but in swapped order, and adds a
                        ' looked-up description.
                        frmNull.lstTemp4.Items(x) = "ECR" & TB & ConverToDocPN(Value1) & TB & ReturnDescription(Value1) & TB & GetLineArg(dataline, 3) & TB & GetLineArg(dataline, 2) & TB & GetLineArg(dataline, 4)

                    ElseIf InStr(dataline, "RMA ") > 0 Then
                        tmpfile = GetLineArg(dataline, 1)
                        Value1 = GetRightOf(tmpfile, "RMA ")
                        ' Example: a first field of 'RMA 1234' and a second field of 'RMA - Bad
                        ' unit' give RMA, empty, Bad unit, the date, empty, 1234.
                        If InStr(dataline, "RMA - ") > 0 Then
                            frmNull.lstTemp4.Items(x) = "RMA" & TB & TB & GetRightOf(GetLineArg(dataline, 2), "RMA - ") & TB & currentdate & TB & TB & (Value1)
                        Else
                            frmNull.lstTemp4.Items(x) = "RMA" & TB & TB & GetLineArg(dataline, 2) & TB & currentdate & TB & TB & (Value1)

                        End If

                    ElseIf InStr(dataline, "Watch Alarm For: ") > 0 Then
                        tmpfile = GetLineArg(dataline, 1)
                        Value1 = GetRightOf(tmpfile, "Watch Alarm For: ")
                        If File.Exists(NetworkDrive & "parts\watches\" & Value1 & ".WCH") Then
                            tmpfile = NetworkDrive & "parts\watches\" & Value1 & ".WCH"
                            actualfileversion = GetFileDateModified(tmpfile)
                            currentdate = GetLeftOf(actualfileversion, " ")
                        End If
                        ' Watch lines get a fixed text as their last field and have five fields,
                        ' one fewer than the other kinds.
                        frmNull.lstTemp4.Items(x) = "PN WATCH" & TB & ConverToDocPN(Value1) & TB & ReturnDescription(Value1) & TB & currentdate & TB & ("PDM Server")

                    ElseIf InStr(dataline, "Testlog Incident") > 0 Then
                        ' Here the part number comes from the trimmed second field, not from the
                        ' first.
                        Value1 = Trim(GetLineArg(dataline, 2))
                        If File.Exists(NetworkDrive & "autotest\testlogs\" & GetPNRoot(Value1) & ".tlg") Then
                            tmpfile = NetworkDrive & "autotest\testlogs\" & GetPNRoot(Value1) & ".tlg"
                            actualfileversion = GetFileDateModified(tmpfile)
                            currentdate = GetLeftOf(actualfileversion, " ")
                        End If
                        frmNull.lstTemp4.Items(x) = "TESTLOG" & TB & ConverToDocPN(Value1) & TB & ReturnDescription(Value1) & TB & currentdate & TB & TB & GetLineArg(dataline, 3)

                    End If

                Next

                categoryfile = GetFileWithoutExtension(categoryfile)
                Call WriteFileList(categoryfile & ".DAT", frmNull.lstTemp4, False)
            Next
            ' The log is not reloaded after this last block, since nothing below reads lstFile.
            Call WriteFileLine(NetworkDrive & "CONFIG\filecvt1.dat", Today & ", Notification files updated", True)
        End If
    End Sub

    ''' <summary>
    ''' Converts whole data folders to Unicode in one pass, gated by a single log phrase. It covers
    ''' top-level CFG files in CONFIG, BOMs, part data, logs, notification data, supply data, ECR
    ''' data, watch files and the open ECO list. Each non-Unicode file is read into lstFile and
    ''' written back in place, and files already in Unicode are left alone. A rerun after a partial
    ''' pass therefore only touches what remains.
    ''' </summary>
    Public Sub UpdateDBDataFiles()
        On Error Resume Next

        Dim fname As String
        Dim bomfile As String
        Dim partfile As String
        Dim historyfile As String
        Dim datafile As String
        Dim ECRfile As String
        Dim watchfile As String
        Dim suppfile As String
        Dim actualfileversion As String

        actualfileversion = NetworkDrive & "CONFIG\filecvt1.dat"
        Call LoadfiletoList(actualfileversion, frmNull.lstFile)
        ' The line logged at the end is mixed-case and longer, and it starts with the words
        ' searched for here.
        If StringInList(frmNull.lstFile, "CONVERT BOM, PART, NOTIFICATION", True, 0) = -1 Then

            Call AlertMode("Updating", 49152)
            Windows.Forms.Application.DoEvents()
            ' Each search is top-level only, and subfolders such as CONFIG\logs are handled by
            ' their own loops below.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\", FileIO.SearchOption.SearchTopLevelOnly, "*.CFG")
                fname = foundFile
                'Marking them like this because otherwise the filter has been apparently getting lost
                fname = UCase(fname)
                If Not IsFileUnicode(fname) Then
                    Call LoadfiletoList(fname, frmNull.lstFile)
                    Call WriteFileList(fname, frmNull.lstFile, False)
                End If
            Next

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")
                bomfile = foundFile
                'Marking them like this because otherwise the filter has been apparently getting lost
                bomfile = UCase(bomfile)
                If Not IsFileUnicode(bomfile) Then
                    Call LoadfiletoList(bomfile, frmNull.lstFile)
                    Call WriteFileList(bomfile, frmNull.lstFile, False)
                End If
            Next

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "parts\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
                partfile = foundFile
                'Marking them like this because otherwise the filter has been apparently getting lost
                partfile = UCase(partfile)
                If Not IsFileUnicode(partfile) Then
                    Call LoadfiletoList(partfile, frmNull.lstFile)
                    Call WriteFileList(partfile, frmNull.lstFile, False)
                End If
            Next

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\logs\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
                historyfile = foundFile
                'Marking them like this because otherwise the filter has been apparently getting lost
                historyfile = UCase(historyfile)
                If Not IsFileUnicode(historyfile) Then
                    Call LoadfiletoList(historyfile, frmNull.lstFile)
                    Call WriteFileList(historyfile, frmNull.lstFile, False)
                End If
            Next

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\notifs\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
                datafile = foundFile
                'Marking them like this because otherwise the filter has been apparently getting lost
                datafile = UCase(datafile)
                If Not IsFileUnicode(datafile) Then
                    Call LoadfiletoList(datafile, frmNull.lstFile)
                    Call WriteFileList(datafile, frmNull.lstFile, False)
                End If
            Next

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "parts\Supply\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
                suppfile = foundFile

                If Not IsFileUnicode(suppfile) Then
                    Call LoadfiletoList(suppfile, frmNull.lstFile)
                    Call WriteFileList(suppfile, frmNull.lstFile, False)
                End If
            Next

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "ECR\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
                ECRfile = foundFile
                'Marking them like this because otherwise the filter has been apparently getting lost
                ECRfile = UCase(ECRfile)
                If Not IsFileUnicode(ECRfile) Then
                    Call LoadfiletoList(ECRfile, frmNull.lstFile)
                    Call WriteFileList(ECRfile, frmNull.lstFile, False)
                End If
            Next

            For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "parts\watches\", FileIO.SearchOption.SearchTopLevelOnly, "*.WCH")
                watchfile = foundFile
                'Marking them like this because otherwise the filter has been apparently getting lost
                watchfile = UCase(watchfile)
                If Not IsFileUnicode(watchfile) Then
                    Call LoadfiletoList(watchfile, frmNull.lstFile)
                    Call WriteFileList(watchfile, frmNull.lstFile, False)
                End If
            Next

            ' The open ECO list is a single named file, so it is checked for existence instead of
            ' listed.
            If File.Exists(NetworkDrive & "ECO\OPEN.ECO") Then
                If Not IsFileUnicode(NetworkDrive & "ECO\OPEN.ECO") Then
                    Call LoadfiletoList(NetworkDrive & "ECO\OPEN.ECO", frmNull.lstFile)
                    Call WriteFileList(NetworkDrive & "ECO\OPEN.ECO", frmNull.lstFile, False)
                End If
            End If

            Call DeleteFile(NetworkDrive & "parts\tmpl.dat", False)

            ' The log line is written only after all the loops. If the process ends before this
            ' point, the conversion repeats next time, and files already converted are skipped by
            ' the Unicode check.
            Call WriteFileLine(NetworkDrive & "CONFIG\filecvt1.dat", Today & ", convert BOM, Part, Notification, and Log files to Unicode encoding.", True)
        End If

    End Sub

    ''' <summary>
    ''' Fills in defaults only where something is missing: two per-user registry values, the data
    ''' folders, the default config files and a local copy of the interop DLL. Existing values and
    ''' files are not overwritten by these checks, so once everything exists, running it again
    ''' changes nothing.
    ''' </summary>
    Public Sub EstablishMinConfigs()
        On Error Resume Next
        Dim linedata As String
        Dim key As String
        Dim valu As String
        Dim theVal As Object
        theVal = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Belvofen\rennenia", True).GetValue("ShowDBChoices")
        If theVal Is Nothing Then
            key = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
            valu = "ShowDBChoices"
            linedata = "NO"
            ' RegSetValue takes the full key path including the hive name, then the value name,
            ' then the data.
            RegSetValue(key, valu, linedata)
        End If

        theVal = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Belvofen\rennenia", True).GetValue("NotifSort")
        If theVal Is Nothing Then
            ' Here linedata holds the key path and key holds the data, the reverse of the block
            ' above. The order of the arguments passed is the same.
            linedata = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
            valu = "NotifSort"
            key = "32"
            RegSetValue(linedata, valu, key)
        End If

        ' Each folder level is checked and created on its own, parents before children.
        If Not Directory.Exists(NetworkDrive & "parts\Supply\") Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & "parts\Supply\")
        If Not Directory.Exists(NetworkDrive & "parts\Supply\Docs\") Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & "parts\Supply\Docs\")
        If Not Directory.Exists(NetworkDrive & "parts\Custom\") Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & "parts\Custom\")
        If Not Directory.Exists(NetworkDrive & "parts\Datasheets\") Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & "parts\Datasheets\")
        If Not Directory.Exists(NetworkDrive & "Suppliers\") Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & "Suppliers\")
        If Not Directory.Exists(NetworkDrive & "Suppliers\Docs\") Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & "Suppliers\Docs\")
        If Not Directory.Exists(NetworkDrive & "ECR\") Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & "ECR\")
        If Not Directory.Exists(NetworkDrive & "CONFIG\logins\") Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & "CONFIG\logins\")


        ' This copy must come before the default STAT2.CFG block below. An older STAT.CFG carries
        ' its statuses over, and the seven defaults are written only when neither file exists.
        If Not File.Exists(NetworkDrive & "CONFIG\STAT2.CFG") And File.Exists(NetworkDrive & "CONFIG\STAT.CFG") Then
            FileCopy(NetworkDrive & "CONFIG\STAT.CFG", NetworkDrive & "CONFIG\STAT2.CFG")
        End If

        ' Each default file is built line by line. The first WriteFileLine passes False to start
        ' the file, and the rest pass True to append.
        If Not File.Exists(NetworkDrive & "CONFIG\ECOS1.CFG") Then
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "PriClass=Safety", False)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "PriClass=Improvement", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "PriClass=Routine", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "EOF=Documentation", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "EOF=Parts in Stock", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "EOF=Future Units", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "EOF=Units in Progress", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "EOF=Product Recall", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "EOF=Agency Aprvl.", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "EOF=Sugg. Upgrade", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "TrivialECOoption=Y", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "ObsoleteECOoption=Y", True)
            WriteFileLine(NetworkDrive & "CONFIG\ECOS1.CFG", "InactiveECOoption=Y", True)
        End If

        If Not File.Exists(NetworkDrive & "CONFIG\STAT2.CFG") Then
            WriteFileLine(NetworkDrive & "CONFIG\STAT2.CFG", "OK", False)
            WriteFileLine(NetworkDrive & "CONFIG\STAT2.CFG", "ON HOLD", True)
            WriteFileLine(NetworkDrive & "CONFIG\STAT2.CFG", "ECO pending", True)
            WriteFileLine(NetworkDrive & "CONFIG\STAT2.CFG", "LOCKED", True)
            WriteFileLine(NetworkDrive & "CONFIG\STAT2.CFG", "ACTIVE", True)
            WriteFileLine(NetworkDrive & "CONFIG\STAT2.CFG", "INACTIVE", True)
            WriteFileLine(NetworkDrive & "CONFIG\STAT2.CFG", "OBSOLETE", True)
        End If

        If Not File.Exists(NetworkDrive & "CONFIG\BOM.CFG") Then
            WriteFileLine(NetworkDrive & "CONFIG\BOM.CFG", "Allow All BMgr=N", False)
            WriteFileLine(NetworkDrive & "CONFIG\BOM.CFG", "AllowAllBOMExports=N", True)
            WriteFileLine(NetworkDrive & "CONFIG\BOM.CFG", "AlwaysOpenWithExcel=Y", True)
            WriteFileLine(NetworkDrive & "CONFIG\BOM.CFG", "EnableChkDupRefs=Y", True)
            WriteFileLine(NetworkDrive & "CONFIG\BOM.CFG", "EnableChkRefCount=Y", True)
            WriteFileLine(NetworkDrive & "CONFIG\BOM.CFG", "AlwaysSortBOM=Y", True)
            WriteFileLine(NetworkDrive & "CONFIG\BOM.CFG", "BOMqtyFormat=No Numeric formatting", True)
        End If

        If Not File.Exists(NetworkDrive & "CONFIG\ASS.CFG") Then
            WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "NOASSALLEDIT", False)
            WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "AUTOASSIGN=FALSE", True)
            WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "EXPORTSEPREV=FALSE", True)
            WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "SHOWTREESTATCOLOR=TRUE", True)
            WriteFileLine(NetworkDrive & "CONFIG\ASS.CFG", "DEFAULTSTATUS=OK", True)
        End If

        ' The interop DLL is copied from CONFIG\NVCURRENT only when it is missing locally and
        ' present on the share. The copy into LocalAppPath happens only when isElevated is set.
        ' Otherwise restartprocess is called with a message instead.
        If Not File.Exists(LocalAppPath & "Interop.SldWorks.dll") And File.Exists(NetworkDrive & "CONFIG\NVCURRENT\Interop.SldWorks.dll") Then
            If isElevated Then
                FileCopy(NetworkDrive & "CONFIG\NVCURRENT\Interop.SldWorks.dll", LocalAppPath & "Interop.SldWorks.dll")
            Else
                restartprocess("PDMLynxSolidworks Extension needs to be updated...")
            End If
        End If
    End Sub

End Module
