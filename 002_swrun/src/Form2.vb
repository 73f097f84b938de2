' Opens or copies a set of same-named SolidWorks documents (assembly, part, drawing) given on the
' command line, driving SolidWorks through COM and then exiting. Form2_Load parses one or two path
' arguments down to extension-less base names, starts SolidWorks or a viewer through the
' registered file association if no SolidWorks process is running, and polls once a second until
' the running application can be fetched by GetObject. With one argument each existing document is
' opened and left open. With two, each is opened and saved under the second base name. The
' document fields are shared with EndItAll, which releases them and ends the process; the
' window-handle helpers serve the licence-failure check in the polling loop.
Imports System.IO
Imports Microsoft.Win32

Public Class Form2
    ''' <summary>
    ''' Late-bound COM application object, filled only by the polling loop in Form2_Load and set
    ''' back to Nothing before the process ends.
    ''' </summary>
    Public swApp As Object
    ''' <summary>
    ''' The three document fields hold COM documents opened by Form2_Load, and EndItAll releases
    ''' them too, so pressing Cancel releases the same references.
    ''' </summary>
    Public Partfile = Nothing
    Public Drawingfile = Nothing
    Public Asmfile = Nothing


Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Command_Renamed As String, ExtCommand_01 As String, swPath As String
        Dim mypath As String, pname As String
        Dim swProcess As Process
        Dim processName As String
        Dim ProcessStartInfo As ProcessStartInfo
        Dim processdestination As Process
        Dim swWinHandle As IntPtr
        Dim swChildWinhandles As ArrayList
        Dim swChildWinhandle As IntPtr
        Dim sw As Text.StringBuilder
        Dim ret As Integer
        Dim wText As String
        Dim i As Short
        Dim c As MsgBoxResult
        Dim boolstatus As Boolean
        Dim longstatus As Integer, longwarnings As Integer
        Dim longstatus2 As Integer

        ' From here on a failing statement is skipped rather than raised, so a failed COM or file
        ' call leaves its target variable unchanged (usually Nothing), and the checks that follow
        ' rely on that.
        On Error Resume Next 'error handling redefined, Resume next for Solidworks basic file I/O, COM object manipulation

        mypath = UCase(My.Application.Info.DirectoryPath)
        If Microsoft.VisualBasic.Right(mypath, 1) <> "\" Then mypath = mypath & "\"
        ' The interop assembly must sit beside the executable; without it the COM calls below
        ' cannot be made, so the program ends at once.
        If File.Exists(mypath & "Interop.SldWorks.dll") = False Then
            MsgBox("This PDMLynx/SolidWorks Extension requires file 'Interop.SldWorks.dll' to be present in the '" & mypath & "' directory.  Insure that the current PDMLynx version is 8.83 or later and that 'Interop.SldWorks.dll' is installed into the PPMLynx database.")
            End
        End If
        Cursor.Current = Cursors.WaitCursor
        Label1.Text = "Initializing SolidWorks..."

        Me.Show() 'creates a window
        ' Halves the form's left coordinate, moving the window toward the left edge of the screen.
        Me.Left = Me.Left / 2

        Application.DoEvents()

        'Read command line arguments
        Command_Renamed = Trim(Microsoft.VisualBasic.Command) 'strips blank spaces from command line

        'parse the command line for source (file) and destination (new name) '
        ' expects arguments separated by double quotes where required by
        ' spaces in name or path in the following format
        ' pathnameT have <space> so no quotes needed "pathname have <space>\filename.ext" extensiontoLaunch
        If InStr(Command_Renamed, """") <> 0 Then
            ' With quotes present, the closing quote, a space and an opening quote mark the
            ' boundary between the two arguments. For "C:\a\p.SLDPRT" "C:\b\n.SLDPRT" the second
            ' part keeps its leading quote and the first part keeps its trailing quote; the quotes
            ' are stripped below.
            If InStr(Command_Renamed, """ """) = 0 Then
                'only one argument
                ExtCommand_01 = ""
            Else
                'two arguments, leaving first
                ExtCommand_01 = Microsoft.VisualBasic.Right(Command_Renamed, Len(Command_Renamed) - InStr(Command_Renamed, """ """) - 1)
                Command_Renamed = Microsoft.VisualBasic.Left(Command_Renamed, InStr(Command_Renamed, """ """))
            End If
        Else
            ' Without quotes the first space splits the arguments, so paths given this way cannot
            ' contain spaces.
            If InStr(Command_Renamed, " ") = 0 Then
                'only one argument
                ExtCommand_01 = ""
            Else
                'two arguments, leaving the first
                ExtCommand_01 = Microsoft.VisualBasic.Right(Command_Renamed, Len(Command_Renamed) - InStr(Command_Renamed, " "))
                Command_Renamed = Microsoft.VisualBasic.Left(Command_Renamed, InStr(Command_Renamed, " ") - 1)
            End If
        End If

        'now strip off quotes surrounding argument with spaces in them if any
        If Not ExtCommand_01 = "" Then
            'find file extension
            For i = Len(ExtCommand_01) To 1 Step -1
                ' The search runs backward so that only the last dot counts, keeping dots inside
                ' the name. If no dot is found the loop leaves i at 0.
                If Mid(ExtCommand_01, i, 1) = "." Then Exit For
            Next i
            If i = 0 Then
                MsgBox("Can't resolve SolidWorks destination filename.")
                End
            End If

            ' Drops the extension, leaving a base name to which each document extension is added
            ' later; e.g. "C:\b\n.SLDPRT" becomes "C:\b\n after this step and C:\b\n once the
            ' quote is removed.
            ExtCommand_01 = Microsoft.VisualBasic.Left(ExtCommand_01, i - 1)

            If Microsoft.VisualBasic.Left(ExtCommand_01, 1) = """" Then
                ExtCommand_01 = Microsoft.VisualBasic.Right(ExtCommand_01, Len(ExtCommand_01) - 1)
            End If
            If Microsoft.VisualBasic.Right(ExtCommand_01, 1) = """" Then
                ExtCommand_01 = Microsoft.VisualBasic.Left(ExtCommand_01, Len(ExtCommand_01) - 1)
            End If
        End If


        If Command_Renamed <> "" Then
            ' find file extension to strip off (from last "." to end of string)
            ' this allows renaming of Solidworks files with embeded dot '
            ' as in part.ver1.1 etc
            'first read the name of the SWfile

            For i = Len(Command_Renamed) To 1 Step -1
                ' part.ver1.1.SLDPRT is cut at its last dot, giving part.ver1.1, so any of the
                ' three document types with that base name will be found.
                If Mid(Command_Renamed, i, 1) = "." Then Exit For
            Next i
            If i = 0 Then
                MsgBox("Can't resolve SolidWorks filename.")
                End
            End If

            Command_Renamed = Microsoft.VisualBasic.Left(Command_Renamed, i - 1)

            If Microsoft.VisualBasic.Left(Command_Renamed, 1) = """" Then
                Command_Renamed = Microsoft.VisualBasic.Right(Command_Renamed, Len(Command_Renamed) - 1)
            End If
            If Microsoft.VisualBasic.Right(Command_Renamed, 1) = """" Then
                Command_Renamed = Microsoft.VisualBasic.Left(Command_Renamed, Len(Command_Renamed) - 1)
            End If

            For i = Len(Command_Renamed) To 1 Step -1
                ' The source must contain a directory; a bare file name has no backslash, leaves i
                ' at 0 and ends the program.
                If Mid(Command_Renamed, i, 1) = "\" Then Exit For
            Next i
            If i = 0 Then
                MsgBox("Can't resolve SolidWorks path.")
                End
            End If

            ' Keeps the trailing backslash, e.g. C:\a\ from C:\a\p, for use as SolidWorks' working
            ' directory.
            swPath = Microsoft.VisualBasic.Left(Command_Renamed, i)
        Else
            swPath = "" 'no files to open, so run SolidWorks directly
        End If

        'check if SolidWorks is already open and if not, then start it
        Dim processlist As Process() = Process.GetProcesses()
        boolstatus = False

        For Each swProcess In processlist
            ' Any process whose name contains SLDWORKS, in any case, counts as a running
            ' SolidWorks, so no second instance is started.
            If InStr(UCase(swProcess.ProcessName), "SLDWORKS") > 0 Then boolstatus = True
        Next

        'start SolidWorks as background process

        If boolstatus = False Then
            processName = ""

            ' Asks the registry which program opens assemblies; this may be full SolidWorks or a
            ' viewer, and the branches below differ on that.
            processName = GetAssociatedProgram(".SLDASM")
            If Trim(processName) = "" Then
                MsgBox("Could not find an installed program for SolidWorks documents.")
                ' EndItAll terminates the process, so nothing below runs when no association
                ' exists.
                EndItAll()
            End If

            ProcessStartInfo = New ProcessStartInfo(processName)
            ProcessStartInfo.Arguments = ""
            ProcessStartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' Started directly rather than through the shell, so processName must be an executable
            ' path and not a document.
            ProcessStartInfo.UseShellExecute = False

            'if SolidWorks Viewer, launch an individual instance for each file
            If InStr(UCase(processName), "EMODELVIEWER") > 0 Or InStr(UCase(processName), "SWVIEWER") > 0 Then
                ' A viewer gets one process per existing document, with that document as its
                ' argument. The program then ends without the COM steps below, and a second
                ' argument has no effect on this path.
                If Not Command_Renamed = "" Then

                    If File.Exists(Command_Renamed & ".SLDASM") Then
                        ProcessStartInfo.Arguments = Command_Renamed & ".SLDASM"
                        processdestination = Process.Start(ProcessStartInfo)
                        Application.DoEvents()
                        If processdestination Is Nothing Then MsgBox("Could not start SolidWorks Viewer.")
                    End If

                    If File.Exists(Command_Renamed & ".SLDPRT") Then
                        ProcessStartInfo.Arguments = Command_Renamed & ".SLDPRT"
                        processdestination = Process.Start(ProcessStartInfo)
                        Application.DoEvents()
                        If processdestination Is Nothing Then MsgBox("Could not start SolidWorks Viewer.")
                    End If

                    If File.Exists(Command_Renamed & ".SLDDRW") Then
                        ProcessStartInfo.Arguments = Command_Renamed & ".SLDDRW"
                        processdestination = Process.Start(ProcessStartInfo)
                        Application.DoEvents()
                        If processdestination Is Nothing Then MsgBox("Could not start SolidWorks Viewer.")
                    End If
                End If

                EndItAll()


            Else
                'start normal solidworks
                processdestination = Process.Start(ProcessStartInfo)
                Application.DoEvents()
                If processdestination Is Nothing Then
                    MsgBox("Could not start SolidWorks.")
                    EndItAll()
                End If
            End If

        End If

        'wait for SolidWorks to attach to the COM library
        Dim strBuilder As New System.Text.StringBuilder
        strBuilder.Append("")
        i = 0

        ' Each pass sleeps one second, so the counter i counts seconds; after 180 passes (three
        ' minutes) the user is asked whether to wait another three.
        Do
            Threading.Thread.Sleep(1000)
            Application.DoEvents()

            'check for "could not get license message"
            swWinHandle = FindWindow(vbNullString, "SolidWorks")
            ' Looks for a top-level window titled SolidWorks and checks the text of its child
            ' windows for the licence failure message, ending the program if it is found.
            If Not swWinHandle = 0 Then
                swChildWinhandles = GetChildWindowHandles(swWinHandle)
                For Each swChildWinhandle In swChildWinhandles
                    If Not swChildWinhandle = 0 Then
                        ' Only the first 31 characters of each child's text are read into this
                        ' buffer, with room kept for the terminator, so the phrase is matched only
                        ' within them.
                        sw = New System.Text.StringBuilder("", 32)
                        ret = GetWindowText(swChildWinhandle, sw, sw.Capacity)
                        If ret > 0 Then
                            wText = sw.ToString
                            If InStr(UCase(wText), "COULD NOT OBTAIN A LICENSE") > 0 Then EndItAll()
                        End If
                        sw = Nothing
                    End If
                Next
            End If

            ' GetObject with no path attaches to an already running instance. While none is
            ' registered the call fails, the error is skipped and swApp stays Nothing, so the loop
            ' continues.
            swApp = GetObject(, "Sldworks.Application")

            If Not swApp Is Nothing Then Exit Do
            i = i + 1
            If i > 180 Then
                c = MsgBox("Timeout - could not start SolidWorks within 3 minutes.  Wait an additional 3 minutes?", vbYesNo)
                If c = vbNo Then End
                i = 0
            End If
        Loop

        swApp.Visible = True

        If ExtCommand_01 = "" Then
            Label1.Text = "Opening Files..."
            Application.DoEvents()
            ' With no source argument, swPath and Command_Renamed are empty, no File.Exists check
            ' passes, and SolidWorks is only made visible.
            If Not Command_Renamed = "" Then longstatus = swApp.SetCurrentWorkingDirectory(swPath)
            If File.Exists(Command_Renamed & ".SLDASM") Then
                Asmfile = swApp.OpenDoc6((Command_Renamed & ".SLDASM"), swConst.swDocumentTypes_e.swDocASSEMBLY, 33, "", longstatus2, longwarnings)
                Application.DoEvents()
                ' Releases this program's reference only; the document stays open in SolidWorks
                ' for the user.
                If Not (Asmfile Is Nothing) Then Asmfile = Nothing
            End If
            If File.Exists(Command_Renamed & ".SLDPRT") Then
                Partfile = swApp.OpenDoc6((Command_Renamed & ".SLDPRT"), swConst.swDocumentTypes_e.swDocPART, 33, "", longstatus2, longwarnings)
                Application.DoEvents()
                If Not (Partfile Is Nothing) Then Partfile = Nothing
            End If
            If File.Exists(Command_Renamed & ".SLDDRW") Then
                Drawingfile = swApp.OpenDoc6((Command_Renamed & ".SLDDRW"), swConst.swDocumentTypes_e.swDocDRAWING, 33, "", longstatus2, longwarnings)
                Application.DoEvents()
                If Not (Drawingfile Is Nothing) Then Drawingfile = Nothing
            End If

        Else
            If Not Command_Renamed = "" Then
                Label1.Text = "Copying Files..."
                Application.DoEvents()
                ' Copy mode: every existing document type is opened first, then all are saved, so
                ' a drawing can be saved after the part and assembly it may refer to.
                longstatus = swApp.SetCurrentWorkingDirectory(swPath)

                If File.Exists(Command_Renamed & ".SLDASM") Then
                    Asmfile = swApp.OpenDoc6((Command_Renamed & ".SLDASM"), swConst.swDocumentTypes_e.swDocASSEMBLY, 33, "", longstatus2, longwarnings)
                    Application.DoEvents()
                End If
                If File.Exists(Command_Renamed & ".SLDPRT") Then
                    Partfile = swApp.OpenDoc6((Command_Renamed & ".SLDPRT"), swConst.swDocumentTypes_e.swDocPART, 33, "", longstatus2, longwarnings)
                    Application.DoEvents()
                End If
                If File.Exists(Command_Renamed & ".SLDDRW") Then
                    Drawingfile = swApp.OpenDoc6((Command_Renamed & ".SLDDRW"), swConst.swDocumentTypes_e.swDocDRAWING, 33, "", longstatus2, longwarnings)
                    Application.DoEvents()
                End If

                'save files as new names in ExtCommand_01 argument
                If Not Asmfile Is Nothing Then
                    ' Each document is saved under the destination base name with its own
                    ' extension; e.g. destination C:\b\n turns the part into C:\b\n.SLDPRT.
                    longstatus = Asmfile.SaveAs4((ExtCommand_01 & ".SLDASM"), swConst.swSaveAsVersion_e.swSaveAsCurrentVersion, 0, longstatus2, longwarnings)
                    Application.DoEvents()
                End If
                If Not Partfile Is Nothing Then
                    longstatus = Partfile.SaveAs4((ExtCommand_01 & ".SLDPRT"), swConst.swSaveAsVersion_e.swSaveAsCurrentVersion, 0, longstatus2, longwarnings)
                    Application.DoEvents()
                End If
                If Not Drawingfile Is Nothing Then
                    longstatus = Drawingfile.SaveAs4((ExtCommand_01 & ".SLDDRW"), swConst.swSaveAsVersion_e.swSaveAsCurrentVersion, 0, longstatus2, longwarnings)
                    Application.DoEvents()
                End If

                ' The references are dropped only after all saves; the documents themselves are
                ' not closed here.
                If Not Asmfile Is Nothing Then
                    Asmfile = Nothing
                    Application.DoEvents()
                End If
                If Not Partfile Is Nothing Then
                    Partfile = Nothing
                    Application.DoEvents()
                End If
                If Not Drawingfile Is Nothing Then
                    Drawingfile = Nothing
                    Application.DoEvents()
                End If

            End If

        End If
        ' The status and warning variables are overwritten by every OpenDoc6 or SaveAs4 call, so
        ' only the values from the last call are reported. Str adds a leading space for positive
        ' numbers.
        If longwarnings <> 0 Then MsgBox("Solidworks warning #" & Str(longwarnings))
        If longstatus2 <> 0 Then MsgBox("Solidworks error #" & Str(longstatus2))
        Application.DoEvents()
        ' End then terminates the process, so the form is never left waiting for user input.
        swApp = Nothing

        Cursor.Current = Cursors.Default
        End


    End Sub

    ''' <summary>
    ''' Derives the folder from infile (everything up to and including the last backslash, or empty)
    ''' and launches every file named infile.* with its associated executable. Only if no file had
    ''' an association does it fall back to running swviewer on each of them.
    ''' </summary>
    Public Sub launchswviewer(ByRef infile As String)
        Dim path As String
        Dim filepath As String
        Dim fileprgid As String
        Dim i As Short
        Dim bstatus As Boolean


        On Error Resume Next
        path = ""
        For i = Len(infile) To 1 Step -1
            If Mid(infile, i, 1) = "\" Then Exit For
        Next i
        If i > 0 Then path = Microsoft.VisualBasic.Left(infile, i)

        bstatus = False
        ' Dir with a pattern starts an enumeration, and each later Dir() call with no argument
        ' returns the next match, or an empty string when there are no more.
        filepath = Dir(infile & ".*", FileAttribute.Normal)
        Do While filepath <> ""
            fileprgid = FindExec(path & filepath)
            If Not fileprgid = "" Then
                bstatus = True
                ' Both the executable and the file are quoted so paths with spaces survive the
                ' shell command line.
                Shell("""" & fileprgid & """ """ & path & filepath & """", AppWinStyle.MinimizedFocus)
            End If
            filepath = Dir()
        Loop
        If bstatus = True Then Exit Sub


        filepath = Dir(infile & ".*", FileAttribute.Normal)
        Do While filepath <> ""
            Shell("swviewer """ & path & filepath & """", AppWinStyle.MinimizedFocus)
            filepath = Dir()
        Loop

    End Sub
    ''' <summary>
    ''' Returns the executable path registered to open sfile, or an empty string when the lookup
    ''' fails.
    ''' </summary>
    Public Function FindExec(ByRef sfile As String) As String
        'find the associated executable file to open a file

        Dim i As Short, fileprgid As String

        On Error Resume Next
        ' A 260-character buffer of spaces is filled by FindExecutable; return values of 32 and
        ' above are treated as success.
        fileprgid = New String(Chr(32), 260)
        i = FindExecutable(sfile, Nothing, fileprgid)
        If i >= 32 Then
            For i = 1 To Len(fileprgid)
                ' Embedded null characters are turned into spaces so that Trim removes the
                ' terminator and the padding after it.
                If Mid(fileprgid, i, 1) = Chr(0) Then
                    Mid(fileprgid, i, 1) = " "
                End If
            Next i
            FindExec = Trim(fileprgid)
        Else
            FindExec = ""
        End If

    End Function

    ''' <summary>
    ''' Reads the file type name stored under the extension's key, then that type's open command,
    ''' and returns the executable part of it. Any failure, such as a missing key or an empty
    ''' extension, returns an empty string through the Catch.
    ''' </summary>
    Public Function GetAssociatedProgram(ByVal FileExtension As String) As String
        Dim key1 As Microsoft.Win32.RegistryKey = Registry.ClassesRoot
        Dim key2 As Microsoft.Win32.RegistryKey = Registry.ClassesRoot

        Try
            If FileExtension.Substring(0, 1) <> "." Then FileExtension = "." & FileExtension

            'For example ".txt"
            key1 = key1.OpenSubKey(FileExtension.Trim)
            Dim RegisteredProgramAlias As String = key1.GetValue("")

            'relies on first quoted string being the executable path, not working for "F:\Program Files\Microsoft SQL Server\90\Tools\Binn\VSShell\Common7\IDE\SqlWb.exe" /dde
            key2 = key2.OpenSubKey(RegisteredProgramAlias & "\shell\open\command")
            ' Splitting on quotes: "C:\App\x.exe" "%1" gives an empty first element, so the path
            ' comes from element 1. The unquoted form C:\App\x.exe %1 stays whole in element 0 and
            ' becomes C:\App\x.exe with a trailing space once %1 is removed.
            Dim pathArray() As String = Split(key2.GetValue(Nothing), """")

            'find first part that exist
            If pathArray(0).Trim.Length > 0 Then

                Return pathArray(0).Replace("%1", "")
            Else
                Return pathArray(1).Replace("%1", "")
            End If
        Catch
            Return ""
        End Try
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'end program if user clicks cancel button
        On Error Resume Next

        ' The cancel button ends the program through the same cleanup path used on errors.
        EndItAll()

    End Sub

    ''' <summary>
    ''' Drops the document and application references, restores the cursor and terminates the
    ''' process with End, so callers never continue after this call.
    ''' </summary>
    Public Sub EndItAll()
        On Error Resume Next
        If Not Asmfile Is Nothing Then
            Asmfile = Nothing
            Application.DoEvents()
        End If
        If Not Partfile Is Nothing Then
            Partfile = Nothing
            Application.DoEvents()
        End If
        If Not Drawingfile Is Nothing Then
            Drawingfile = Nothing
            Application.DoEvents()
        End If

        Application.DoEvents()
        swApp = Nothing

        Cursor.Current = Cursors.Default
        End

    End Sub

    ''' <summary>
    ''' Collects the direct child windows of a window in order: the first child, then each next
    ''' sibling, until a zero handle ends the list. An invalid parent gives an empty list.
    ''' </summary>
    Public Function GetChildWindowHandles(ByVal ParentWindowHandle As IntPtr) As ArrayList

        GetChildWindowHandles = New ArrayList

        Dim wnd As IntPtr

        On Error Resume Next

        wnd = GetChildWindowHandle(ParentWindowHandle)

        While Not wnd.Equals(IntPtr.Zero)
            GetChildWindowHandles.Add(wnd)
            wnd = GetNextWindowHandle(wnd)
        End While
    End Function

    Public Function GetChildWindowHandle(ByVal ParentWindowHandle As IntPtr) As IntPtr
        On Error Resume Next
        ' Win32 GetWindow with the child flag gives the first child window, or zero when there is
        ' none.
        GetChildWindowHandle = GetWindow(ParentWindowHandle, GW_CHILD)
    End Function

    Public Function GetNextWindowHandle(ByVal CurrentWindowhandle As IntPtr) As IntPtr
        On Error Resume Next
        ' Win32 GetWindow with the next-window flag moves to the following sibling, returning zero
        ' after the last.
        GetNextWindowHandle = GetWindow(CurrentWindowhandle, GW_HWNDNEXT)
    End Function

End Class
