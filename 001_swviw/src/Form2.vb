''' <summary>
''' Opens a SolidWorks document named on the command line, first trying lightweight viewer programs
''' and falling back to the full SolidWorks application. Load parses the command line, checks that
''' the file exists, strips its extension and passes that base name to launchswviewer. Only when no
''' viewer starts does Load read a network drive and user name from the registry, copy the document
''' set under a numbered per-user temp name through copydoctotemp and CpyAllFilesOverwrite, start or
''' attach to SolidWorks, and open each matching assembly, part and drawing. Load finishes with End,
''' and its failure branches call End or EndItAll.
''' </summary>
Public Class Form2
    ''' <summary>
    ''' Late-bound application object that Load fills through GetObject once SolidWorks is running,
    ''' and clears before the process ends.
    ''' </summary>
    Public swApp As Object
    ''' <summary>
    ''' The three document fields hold an OpenDoc6 result only briefly: Load clears each one right
    ''' after opening, and EndItAll clears any that are still set.
    ''' </summary>
    Public Partfile As Object = Nothing
    Public Drawingfile As Object = Nothing
    Public Asmfile As Object = Nothing
    ''' <summary>
    ''' Upper-cased folder of the running executable. Load makes sure it ends in a backslash, so
    ''' file names can be appended to it directly.
    ''' </summary>
    Public LocalAppPath As String
    ''' <summary>
    ''' Read from the registry in Load. temppath appends "nvtemp\" straight onto networkdrive, so
    ''' that value must already end with a separator.
    ''' </summary>
    Public networkdrive As String
    Public username As String
    Public temppath As String

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Under On Error Resume Next a failing statement is skipped and the next line runs, so
        ' later checks such as the swApp IsNot Nothing test are what detect failures.
        On Error Resume Next

        Dim dwgcord As Integer = 0
        Dim dwgsw As Integer = 0
        LocalAppPath = UCase(My.Application.Info.DirectoryPath)
        If Strings.Right(LocalAppPath, 1) <> "\" Then LocalAppPath = LocalAppPath & "\"
        Cursor.Current = Cursors.WaitCursor
        Label1.Text = "Initializing SWViewer..."
        ' The form is shown and messages are pumped before the long work starts, so the status
        ' label and the wait cursor are visible.
        Me.Show()

        ' Moves the form halfway toward the left edge of the screen; for example, a Left of 800
        ' becomes 400.
        Me.Left = Me.Left / 2
        System.Windows.Forms.Application.DoEvents()

        Dim arguments As String

        'Get the Solidworks file name to be opened via "pdmlynx.exe"
        Dim sfilename As String = Trim(Command())
        ' Splits the raw command line into the document path and the text after it. With quotes,
        ' the split is at the first quote-space-quote: for "C:\a\b.SLDASM" "D:\x\y.txt" InStr
        ' returns 15, so sfilename keeps the first 15 characters and arguments gets everything
        ' from position 17. Without quotes, the first space is the split point.
        If InStr(sfilename, Chr(34)) Then
            If InStr(sfilename, Chr(34) + " " + Chr(34)) = 0 Then
                arguments = ""
            Else
                arguments = Strings.Right(sfilename, Len(sfilename) - InStr(sfilename, Chr(34) + " " + Chr(34)) - 1)
                sfilename = Strings.Left(sfilename, InStr(sfilename, Chr(34) + " " + Chr(34)))
            End If
        Else
            If InStr(sfilename, " ") = 0 Then
                arguments = ""
            Else
                arguments = Strings.Right(sfilename, Len(sfilename) - InStr(sfilename, " "))
                sfilename = Strings.Left(sfilename, InStr(sfilename, " ") - 1)
            End If
        End If

        Dim de As Short
        ' Reduces arguments to a path with no extension and no surrounding quotes: "D:\x\y.txt"
        ' loses everything from its last dot and then its leading quote, which leaves D:\x\y. An
        ' argument with no dot ends the program.
        If arguments <> "" Then
            de = Len(arguments)
            Do While de >= 1
                If Mid(arguments, de, 1) = "." Then Exit Do
                de = de - 1
            Loop
            If de = 0 Then
                MsgBox("Can't resolve SolidWorks destination filename.")
                End
            End If
            arguments = Strings.Left(arguments, de - 1)
            If Strings.Left(arguments, 1) = Chr(34) Then arguments = Strings.Right(arguments, Len(arguments) - 1)
            If Strings.Right(arguments, 1) = Chr(34) Then arguments = Strings.Left(arguments, Len(arguments) - 1)
        End If

        Dim i As Integer
        Dim prc As Process
        Dim r As MsgBoxResult
        Dim de2 As Integer
        Dim sw As String
        Dim sourcedir As String

        If sfilename <> "" Then

            ' After its quotes are removed, the argument must name an existing file, including its
            ' extension. Otherwise the user is told and the program ends.
            If Strings.Left(sfilename, 1) = Chr(34) Then sfilename = Strings.Right(sfilename, Len(sfilename) - 1)
            If Strings.Right(sfilename, 1) = Chr(34) Then sfilename = Strings.Left(sfilename, Len(sfilename) - 1)
            If Not System.IO.File.Exists(sfilename) Then
                MsgBox("Can't locate file " & sfilename & ".")
                EndItAll()
            End If

            ' Cuts the name at its last dot, so C:\a\b.SLDPRT becomes C:\a\b. launchswviewer and
            ' copydoctotemp later expand this base name with ".*" or with fixed extensions.
            de = Len(sfilename)
            Do While de >= 1
                If Mid(sfilename, de, 1) = "." Then Exit Do
                de = de - 1
            Loop
            If de = 0 Then
                MsgBox("Can't resolve SolidWorks filename.")
                End
            End If
            sfilename = Strings.Left(sfilename, de - 1)

            ' The last backslash marks the folder. In C:\a\b it is at position 5, which gives a
            ' sourcedir of C:\a\ with the trailing backslash kept. A bare name with no folder ends
            ' the program.
            de2 = Len(sfilename)
            Do While de2 >= 1
                If Mid(sfilename, de2, 1) = "\" Then Exit Do
                de2 = de2 - 1
            Loop
            If de2 = 0 Then
                MsgBox("Can't resolve SolidWorks path.")
                End
            End If

            sourcedir = Strings.Left(sfilename, de2)
        Else
            sourcedir = ""
        End If

        sfilename = Trim(sfilename)
        ' A command line with no argument leaves sfilename empty, and the program ends here.
        If sfilename = "" Then
            MsgBox("Can't determine or find SolidWorks file to open.")
            EndItAll()
        End If


        Dim err As String
        ' A True result means a viewer process was started. Load then skips the whole SolidWorks
        ' path and goes straight to its final cleanup.
        Dim ri As Boolean = launchswviewer(sfilename)
        If ri = False Then
            networkdrive = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive")
            username = RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser")
            temppath = networkdrive & "nvtemp\"
            Dim sourcefile As String
            ' Returns the numbered temp base name, for example the nvtemp folder plus U~3. The
            ' OpenDoc6 calls below add each document extension to it.
            sourcefile = copydoctotemp(sfilename)

            sw = ""
            ' The program registered for assemblies is the executable started when no SolidWorks
            ' process is found. An empty result ends the program.
            sw = GetAssociatedProgram(".SLDASM")
            If Trim(sw) = "" Then
                MsgBox("Could not find an installed program for SolidWorks documents.")
                EndItAll()
            End If

            Dim info As New System.Diagnostics.ProcessStartInfo(sw)
            info.Arguments = ""
            info.WindowStyle = ProcessWindowStyle.Normal
            ' With shell execution off, sw must be an executable path, which is how
            ' GetAssociatedProgram returns it.
            info.UseShellExecute = False

            ' The interop assembly has to sit beside this executable. If it is missing, the
            ' program ends before it starts SolidWorks.
            If Not System.IO.File.Exists(LocalAppPath & "Interop.SldWorks.dll") Then
                MsgBox("This PDMLynx/SolidWorks Extension requires file 'Interop.SldWorks.dll' to be present in the '" & LocalAppPath & "' directory.  Insure that the current PDMLynx version is 8.83 or later and that 'Interop.SldWorks.dll' is installed into the PPMLynx database.")
                End
            End If

            Label1.Text = "Initializing SWViewer..."
            System.Windows.Forms.Application.DoEvents()

            ' A process counts as running when its name contains SLDWORKS in any letter case. A
            ' new instance is started only when no process matches.
            Dim p As Process() = Process.GetProcesses
            Dim running As Boolean = False
            For Each prc In p
                If InStr(UCase(prc.ProcessName), "SLDWORKS") > 0 Then running = True
            Next
            If running = False Then
                prc = Process.Start(info)
                System.Windows.Forms.Application.DoEvents()
                If prc Is Nothing Then
                    MsgBox("Could not start SolidWorks.")
                    EndItAll()
                End If
            End If

            Dim sb As New System.Text.StringBuilder
            sb.Append("")

            'wait on the solidworks process to init
            Dim found As Boolean
            Dim hWndChildWindow(0 To 0) As IntPtr
            Dim ChildWindow As IntPtr
            Dim ChildWindowText As System.Text.StringBuilder
            Dim WindowTextLength As Integer
            Dim toeout As Short = 0
            Dim ChildWindowList As System.Collections.ArrayList
            ' Polls about once a second. Each pass looks for a top-level window titled exactly
            ' SolidWorks, checks its child windows for a license failure (which ends the program)
            ' and then tries to attach. The loop ends only when GetObject returns an object or the
            ' user declines to keep waiting.
            Do
                System.Threading.Thread.Sleep(1000) 'Give Solidworks a second per loop..
                System.Windows.Forms.Application.DoEvents()
                hWndChildWindow(0) = FindWindow(Nothing, "SolidWorks")
                If hWndChildWindow(0) <> 0 Then

                    'check for the "could not obtain a license" message
                    ChildWindowList = GetChildWindowHandles(hWndChildWindow(0))
                    For Each window As System.IntPtr In ChildWindowList
                        ChildWindow = window
                        If ChildWindow <> 0 Then
                            ' The 32-character buffer means only the start of each child's text is
                            ' read. That is enough to hold the 26-character license phrase tested
                            ' below.
                            ChildWindowText = New System.Text.StringBuilder("", 32)
                            WindowTextLength = GetWindowText(ChildWindow, ChildWindowText, ChildWindowText.Capacity)
                            If WindowTextLength > 0 Then 'Get the Window Text of this child
                                err = ChildWindowText.ToString()
                                If InStr(UCase(err), "COULD NOT OBTAIN A LICENSE") > 0 Then
                                    EndItAll()
                                End If
                            End If
                            ChildWindowText = Nothing 'Reset The string builder
                        End If
                    Next

                End If
                ' GetObject with no path attaches to a running instance registered under that
                ' class name. While none is registered the call fails, the error is skipped and
                ' swApp stays Nothing.
                swApp = GetObject(, "Sldworks.Application")
                If swApp IsNot Nothing Then
                    Exit Do
                End If
                ' toeout counts passes of roughly one second each, so 180 passes matches the three
                ' minutes in the message. Answering Yes resets the count for another round.
                toeout = toeout + 1
                If toeout > 180 Then
                    r = MsgBox("Timeout - could not start SolidWorks within 3 minutes.  Wait an additional 3 minutes?", MsgBoxStyle.YesNo)
                    If r = MsgBoxResult.No Then
                        End
                    Else
                        toeout = 0
                    End If
                End If
            Loop
            swApp.Visible = True

            Label1.Text = "Opening Files..."
            System.Windows.Forms.Application.DoEvents()
            ' The working directory is set to the original document's folder, while the files
            ' opened below are the temp copies.
            If sourcefile <> "" Then i = swApp.SetCurrentWorkingDirectory(sourcedir)
            ' Each document type that exists under the temp base name is opened in turn with the
            ' same option value and an empty configuration. Error and warning codes come back by
            ' reference in dwgcord and dwgsw.
            If System.IO.File.Exists(sourcefile & ".SLDASM") Then
                Asmfile = swApp.OpenDoc6(sourcefile & ".SLDASM", swConst.swDocumentTypes_e.swDocASSEMBLY, 33, _
                  "", dwgcord, dwgsw)
                System.Windows.Forms.Application.DoEvents()
                ' Only the open call matters here, so the returned document reference is dropped
                ' at once.
                If Asmfile IsNot Nothing Then
                    Asmfile = Nothing
                End If
            End If
            If System.IO.File.Exists(sourcefile & ".SLDPRT") Then
                Partfile = swApp.OpenDoc6(sourcefile & ".SLDPRT", swConst.swDocumentTypes_e.swDocPART, 33, _
                  "", dwgcord, dwgsw)
                System.Windows.Forms.Application.DoEvents()
                If Partfile IsNot Nothing Then
                    Partfile = Nothing
                End If
            End If
            If System.IO.File.Exists(sourcefile & ".SLDDRW") Then
                Drawingfile = swApp.OpenDoc6(sourcefile & ".SLDDRW", swConst.swDocumentTypes_e.swDocDRAWING, 33, _
                  "", dwgcord, dwgsw)
                System.Windows.Forms.Application.DoEvents()
                If Drawingfile IsNot Nothing Then
                    Drawingfile = Nothing
                End If
            End If

        End If

        'Show any warnings
        If dwgsw <> 0 Then
            ' Every OpenDoc6 call overwrites dwgcord and dwgsw, so these messages report the codes
            ' from the last document opened. Both stay 0 when a viewer was launched.
            MsgBox("Solidworks warning #" & Str(dwgsw))
        End If

        'Show any fatal errors
        If dwgcord <> 0 Then
            MsgBox("Solidworks error #" & Str(dwgcord))
        End If

        System.Windows.Forms.Application.DoEvents()

        swApp = Nothing
        Cursor.Current = Cursors.Default
        End

    End Sub

    ''' <summary>
    ''' Tries four viewer command lines in a fixed order, then the program associated with
    ''' assemblies, and returns at the first tier that starts anything. filename is the base path
    ''' without an extension and is passed ByRef but never changed.
    ''' </summary>
    Function launchswviewer(ByRef filename As String) As Boolean 'Attempt to launch SwViewer

        On Error Resume Next

        Dim sw As String
        Dim r As Boolean
        Dim pt As Process
        Dim info As System.Diagnostics.ProcessStartInfo
        Dim ri As Integer

        ri = 0
        r = False
        Dim fell As String
        ' Dir with a pattern returns the first match and Dir() returns the next, until it gives an
        ' empty string. Only the extension is kept and added back onto filename, so C:\a\b with
        ' b.SLDPRT and b.SLDDRW launches the viewer once for each file.
        fell = System.IO.Path.GetExtension(Dir(filename & ".*"))
        Do While fell <> ""
            ' Shell returns the started program's process ID, which is nonzero on success. This
            ' first tier keeps going after a failed launch, while the three later tiers stop at
            ' their first failure.
            ri = Shell("emodelviewer """ & filename & fell & """", 2)
            If ri <> 0 Then
                r = True
            End If
            fell = System.IO.Path.GetExtension(Dir())
        Loop
        If r = True Then
            Return r
        End If

        ' Each later tier restarts the Dir enumeration from the first match. This one runs the
        ' same viewer from the application folder, with that path quoted.
        fell = System.IO.Path.GetExtension(Dir(filename & ".*"))
        Do While fell <> ""
            ri = Shell("""" & LocalAppPath & "emodelviewer"" """ & filename & fell & """", 2)
            If ri <> 0 Then
                r = True
            Else
                Exit Do
            End If
            fell = System.IO.Path.GetExtension(Dir())
        Loop
        If r = True Then
            Return r
        End If

        fell = System.IO.Path.GetExtension(Dir(filename & ".*"))
        Do While fell <> ""
            ri = Shell("SWViewer """ & filename & fell & """", 2)
            If ri <> 0 Then
                r = True
            Else
                Exit Do
            End If
            fell = System.IO.Path.GetExtension(Dir())
        Loop
        If r = True Then
            Return r
        End If

        fell = System.IO.Path.GetExtension(Dir(filename & ".*"))
        Do While fell <> ""
            ri = Shell("""" & LocalAppPath & "SWViewer"" """ & filename & fell & """", 2)
            If ri <> 0 Then
                r = True
            Else
                Exit Do
            End If
            fell = System.IO.Path.GetExtension(Dir())
        Loop
        If r = True Then
            Return r
        End If

        sw = ""
        sw = Trim(GetAssociatedProgram(".SLDASM"))

        If sw = "" Then 'Already tested, don't have SolidWorks installed
            Return r
        End If

        ' The program's folder names the viewer; the program itself is started below. Any other
        ' associated program is left to the full-application path in Load.
        Dim swdir As String = My.Computer.FileSystem.GetParentPath(sw)
        If InStr(UCase(swdir), "EMODELVIEWER") = 0 And InStr(UCase(swdir), "SWVIEWER") = 0 Then
            Return r
        End If

        ' One ProcessStartInfo is reused, with Arguments replaced before each start, so each
        ' document type present gets its own viewer process.
        info = New System.Diagnostics.ProcessStartInfo(sw)
        info.WindowStyle = ProcessWindowStyle.Normal
        info.UseShellExecute = False

        If System.IO.File.Exists(filename & ".SLDASM") Then
            info.Arguments = filename & ".SLDASM"
            pt = Process.Start(info)
            System.Windows.Forms.Application.DoEvents()
            If pt IsNot Nothing Then
                r = True
            End If
        End If

        If System.IO.File.Exists(filename & ".SLDPRT") Then
            info.Arguments = filename & ".SLDPRT"
            pt = Process.Start(info)
            System.Windows.Forms.Application.DoEvents()
            If pt IsNot Nothing Then
                r = True
            End If
        End If

        If System.IO.File.Exists(filename & ".SLDDRW") Then
            info.Arguments = filename & ".SLDDRW"
            pt = Process.Start(info)
            System.Windows.Forms.Application.DoEvents()
            If pt IsNot Nothing Then
                r = True
            End If
        End If

        Return r

    End Function

    ''' <summary>
    ''' Asks FindExecutable for the program registered for sfile, using a 260-character buffer. A
    ''' result of 32 or more means success: embedded null characters become spaces so that Trim
    ''' strips the padding. Any smaller result returns an empty string.
    ''' </summary>
    Function FindExec(ByRef sfile As String) As String
        Dim de As Short
        Dim strAssoc As String
        Dim hx As Short
        On Error Resume Next

        strAssoc = New String(" "c, 260)
        hx = FindExecutable(sfile, Nothing, strAssoc) 'strAssoc will return as length of 260
        If hx >= 32 Then 'Success
            For de = 1 To Len(strAssoc)
                If Mid(strAssoc, de, 1) = Chr(0) Then
                    Mid(strAssoc, de, 1) = " "
                End If
            Next
            FindExec = Trim(strAssoc)
        Else
            FindExec = ""
        End If
    End Function

    ''' <summary>
    ''' Follows the registry from the extension's default value, the document class name, to that
    ''' class's shell\open\command value. Any missing key yields Nothing, and the exception this
    ''' causes is caught and turned into an empty string.
    ''' </summary>
    Public Function GetAssociatedProgram(ByVal FileExtension As String) As String
        Dim RootRegKey As Microsoft.Win32.RegistryKey
        Dim CommandRegKey As Microsoft.Win32.RegistryKey
        RootRegKey = Microsoft.Win32.Registry.ClassesRoot
        CommandRegKey = Microsoft.Win32.Registry.ClassesRoot
        Dim KeyName As String
        Dim KeyValue() As String

        Try 'try statement, just in case an error ocurres
            'checking if file extension is provided with dot before it
            'if not then add it as regkey requires
            If FileExtension.Substring(0, 1) <> "." Then FileExtension = "." & FileExtension
            RootRegKey = RootRegKey.OpenSubKey(FileExtension.Trim)
            KeyName = CStr(RootRegKey.GetValue(""))
            CommandRegKey = CommandRegKey.OpenSubKey(KeyName & "\shell\open\command")
            ' Splitting on quotes handles both command forms. "C:\P\x.exe" "%1" splits into an
            ' empty string and C:\P\x.exe, so element 1 is used. An unquoted C:\P\x.exe %1 stays
            ' whole in element 0, its %1 is removed, and callers trim the trailing space.
            KeyValue = Split(CommandRegKey.GetValue(Nothing), """")

            If KeyValue(0).Trim.Length > 0 Then
                GetAssociatedProgram = KeyValue(0).Replace("%1", "")
            Else
                GetAssociatedProgram = KeyValue(1).Replace("%1", "")
            End If

        Catch
            'error is trapped but returning value would be empty string
            GetAssociatedProgram = ""
        End Try

    End Function

    ''' <summary>
    ''' The button takes effect whenever Load pumps messages, for example during the one-second
    ''' polling loop, and ends the process through EndItAll.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        EndItAll()
    End Sub

    ''' <summary>
    ''' Drops the document and application references, restores the cursor and ends the process with
    ''' End. No caller continues after this call.
    ''' </summary>
    Sub EndItAll()
        On Error Resume Next
        If Asmfile IsNot Nothing Then
            Asmfile = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If
        If Partfile IsNot Nothing Then
            Partfile = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If
        If Drawingfile IsNot Nothing Then
            Drawingfile = Nothing
            System.Windows.Forms.Application.DoEvents()
        End If
        System.Windows.Forms.Application.DoEvents()
        swApp = Nothing
        Cursor.Current = Cursors.Default
        End 'Thats it. Get out.
    End Sub

    ''' <summary>
    ''' Starts from the first handle GetChildWindowHandle returns and follows GetNextWindowHandle
    ''' until it reaches a zero handle. A window with no children gives an empty list.
    ''' </summary>
    Function GetChildWindowHandles(ByVal ParentWindowHandle As IntPtr) As System.Collections.ArrayList
        'populate the array list with the childwindow handles of each child of the window
        Dim ChildWindowHandles As New System.Collections.ArrayList
        On Error Resume Next

        Dim ChildWindowHandle As IntPtr
        ChildWindowHandle = GetChildWindowHandle(ParentWindowHandle)
        While Not ChildWindowHandle.Equals(IntPtr.Zero)
            ChildWindowHandles.Add(ChildWindowHandle)
            ChildWindowHandle = GetNextWindowHandle(ChildWindowHandle)
        End While

        Return ChildWindowHandles
    End Function

    ''' <summary>
    ''' These are thin wrappers over GetWindow; the second argument chooses which related window is
    ''' returned.
    ''' </summary>
    Function GetChildWindowHandle(ByVal ParentWindowHandle As IntPtr) As IntPtr
        On Error Resume Next
        Return GetWindow(ParentWindowHandle, 5)
    End Function

    Function GetNextWindowHandle(ByVal CurrentWindowhandle As IntPtr) As IntPtr
        On Error Resume Next
        Return GetWindow(CurrentWindowhandle, 2)
    End Function

    ''' <summary>
    ''' Clears out this user's old temp copies, picks the lowest free number n, copies every file
    ''' that shares targetpathfile's base name to the temp folder as username~n with the original
    ''' extensions, and returns that temp base name.
    ''' </summary>
    Function copydoctotemp(ByVal targetpathfile As String) As String

        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor
        Dim sx As String 'filedir \ file section
        ' For each of this user's temp files whose last-access day of the year differs from
        ' today's by more than one, every file that shares its base name is deleted.
        Dim object_file_name As String = Dir(temppath & username & "~*.*")
        Dim outarg As Integer
        Dim dx, sfile As String
        Dim g, h As Date
        Do While object_file_name <> ""
            sfile = GetFileWithoutExtension(object_file_name)
            g = Now()
            outarg = g.DayOfYear
            h = System.IO.File.GetLastAccessTime(temppath & object_file_name)
            If Math.Abs(outarg - h.DayOfYear) > 1 Then
                Kill(temppath & sfile & ".*")
                System.Windows.Forms.Application.DoEvents()
            End If
            object_file_name = Dir()
        Loop

        ' Finds the first unused number: if U~1.SLDPRT and U~2.SLDDRW exist, the counter steps 1,
        ' 2, 3 and the new name is U~3.
        Dim tempfilecounter As Integer = 1
        object_file_name = Dir(temppath & username & "~" & Trim(Str(tempfilecounter)) & ".*")
        Do While object_file_name <> ""
            tempfilecounter = tempfilecounter + 1
            object_file_name = Dir(temppath & username & "~" & Trim(Str(tempfilecounter)) & ".*")
        Loop

        sx = temppath & username & "~" & Trim(Str(tempfilecounter))

        Call CpyAllFilesOverwrite(targetpathfile, sx)
        'copy the original filename w/o extension as a file in the prime .temp dir

        dx = ""
        ' Only a name given with its extension (a file itself) passes it on: the base name of a
        ' document set may hold a dot of its own, as in A100.B.
        If System.IO.File.Exists(targetpathfile) Then dx = System.IO.Path.GetExtension(targetpathfile)
        If dx <> "" Then
            sx = sx & dx
        End If
        copydoctotemp = sx

        Cursor.Current = Cursors.Default
        System.Windows.Forms.Application.DoEvents()

    End Function
    ''' <summary>
    ''' Copies every file named srcfile plus any extension to destfile plus the same extension,
    ''' after deleting all of destfile's existing matches so that no file types from an earlier copy
    ''' remain.
    ''' </summary>
    Sub CpyAllFilesOverwrite(ByVal srcfile As String, ByVal destfile As String)

        ' The handler resumes at the next statement, so a failed Kill or FileCopy skips only that
        ' one step.
        On Error GoTo errhere
        Dim i As Integer
        Dim ext As String

        Dim strSourceFileName As String = srcfile
        Dim srcfilepath As String = ""
        Dim destfilepath As String = ""
        Dim strDestFileName As String = destfile
        If Dir(strSourceFileName & ".*") = "" Then
            MsgBox("Can't find: '" & srcfile & "'.  Copy aborted.")
            Exit Sub
        End If

        'if same file just get out
        If srcfile = destfile Then Exit Sub

        If Dir(strDestFileName & ".*") <> "" Then
            Kill(strDestFileName & ".*")
        End If

        ' Splits each path at its last backslash into a folder, which keeps the backslash, and a
        ' bare name, so that Dir's bare results can be joined back onto the folder.
        If InStr(strSourceFileName, "\") Then
            i = Len(strSourceFileName) 'Is there a path section here?
            Do While i >= 1
                If Mid(strSourceFileName, i, 1) = "\" Then Exit Do
                i = i - 1
            Loop
            If i > 0 Then
                srcfilepath = Strings.Left(strSourceFileName, i)
                strSourceFileName = Strings.Right(strSourceFileName, Len(strSourceFileName) - i)
            End If
        End If
        If InStr(strDestFileName, "\") Then
            i = Len(strDestFileName)
            Do While i >= 1
                If Mid(strDestFileName, i, 1) = "\" Then Exit Do
                i = i - 1
            Loop
            If i > 0 Then
                destfilepath = Strings.Left(strDestFileName, i)
                strDestFileName = Strings.Right(strDestFileName, Len(strDestFileName) - i)
            End If
        End If

        ' For example, a source of C:\a\b and a destination of T:\nvtemp\U~3 copy b.SLDPRT to
        ' T:\nvtemp\U~3.SLDPRT and b.SLDDRW to T:\nvtemp\U~3.SLDDRW.
        strSourceFileName = Dir(srcfilepath & strSourceFileName & ".*")
        Do While strSourceFileName <> ""
            ext = System.IO.Path.GetExtension(strSourceFileName)    ' extension
            strSourceFileName = GetFileWithoutExtension(strSourceFileName) ' document name only
            FileCopy(srcfilepath & strSourceFileName & ext, destfilepath & strDestFileName & ext)
            strSourceFileName = Dir()
        Loop

        Exit Sub
errhere:
        Resume Next
    End Sub
    ''' <summary>
    ''' Removes only the last extension by its length: A100.B.SLDPRT becomes A100.B, and a name with
    ''' no extension comes back unchanged.
    ''' </summary>
    Function GetFileWithoutExtension(ByVal tfile As String) As String

        On Error Resume Next 'Just in case there was another file type similar enough that Dir Would return it
        'ex: file.sldasm & file.sldasmsis would return a sldasmsis if looking for a sldasm
        GetFileWithoutExtension = tfile
        Dim tfileext As String = System.IO.Path.GetExtension(tfile)
        GetFileWithoutExtension = Strings.Left(tfile, Len(tfile) - Len(tfileext))

    End Function
End Class
