''' <summary>001_swviw and 002_swrun, started as 003 starts them, with the CAD program's stand-in.</summary>
Public Class CadLauncherTests
    Implements IDisposable

    ''' <summary>
    ''' Journal reads this file back; the constructor deletes it, so only the lines written during
    ''' the current test count.
    ''' </summary>
    Private ReadOnly journalFile As String = SldWorks.SldWorks.JournalFile
    Private ReadOnly docs As String

    Public Sub New()
        Install()
        ' xUnit builds a new instance for each test, so this runs before every test. DOCS then
        ' holds one part and its drawing under the same base name, which is the file set both
        ' launchers work on.
        File.Delete(journalFile)
        docs = NewFolder("DOCS")
        File.WriteAllText(docs & "A100.SLDPRT", "part A100")
        File.WriteAllText(docs & "A100.SLDDRW", "drawing A100")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The running file holds the process id of the CAD program once it has started. A launcher
        ' run can leave that program open, so it is killed and waited for. The file is deleted
        ' even when nothing was running, so the next test starts with no process.
        Dim running As String = StandInGetObject.RunningFile("Sldworks.Application")
        If StandInGetObject.IsRunning("Sldworks.Application") Then
            Using host As Process = Process.GetProcessById(CInt(File.ReadAllText(running)))
                host.Kill()
                host.WaitForExit()
            End Using
        End If
        File.Delete(running)
    End Sub

    Private Function Journal() As String()
        ' Each line loses everything up to and including its first tab, and its backslashes become
        ' slashes. A line with no tab is kept whole, because IndexOf gives -1 and Substring(0)
        ' returns the whole line. Lines written with Windows paths then compare with the Unix
        ' paths built here. With no journal the result is an empty array.
        Return If(File.Exists(journalFile), File.ReadAllLines(journalFile).Select(Function(l) l.Substring(l.IndexOf(vbTab) + 1).Replace("\", "/")).ToArray(), New String() {})
    End Function

    <Fact>
    Public Sub ViewerCopiesTheFileSetToTempAndOpensEachCopy()
        Dim data As String = NewFolder("DATA")
        Directory.CreateDirectory(data & "nvtemp")
        ' A copy three days old already holds the first name, and the assertions show the new copy
        ' is written over it under that same name.
        File.WriteAllText(data & "nvtemp/TESTER~1.SLDPRT", "stale copy")
        File.SetLastAccessTime(data & "nvtemp/TESTER~1.SLDPRT", Now.AddDays(-3))
        SetUserSetting("NetworkDrive", WinPath(data))
        SetUserSetting("CurrentUser", "TESTER")

        Assert.True(RunProgram("swviw.exe", """" & WinPath(docs & "A100.SLDPRT") & """"))

        Assert.Equal("part A100", File.ReadAllText(data & "nvtemp/TESTER~1.SLDPRT"))
        Assert.Equal("drawing A100", File.ReadAllText(data & "nvtemp/TESTER~1.SLDDRW"))
        ' The drawing is found from the part's base name and copied under the same number with its
        ' own extension. The part is opened before the drawing.
        Assert.Equal({"OPEN" & vbTab & data & "nvtemp/TESTER~1.SLDPRT", "OPEN" & vbTab & data & "nvtemp/TESTER~1.SLDDRW"}, Journal())
        ' A base name with a dot of its own: its copy is found and opened too.
        File.Delete(journalFile)
        ' While the TESTER~1 copies remain in nvtemp, this part's copy is expected under the next
        ' number, 2.
        File.WriteAllText(docs & "B200.1.SLDPRT", "part B200.1")
        Assert.True(RunProgram("swviw.exe", """" & WinPath(docs & "B200.1.SLDPRT") & """"))
        Assert.Equal({"OPEN" & vbTab & data & "nvtemp/TESTER~2.SLDPRT"}, Journal())
    End Sub

    <Fact>
    Public Sub ViewerStartsTheViewerThatTheDocumentTypeIsAssociatedWith()
        Directory.CreateDirectory(AppDir & "SWVIEWER")
        OutsideProgram("SWVIEWER/viewer")
        ' This points the document class's open command at a fake viewer that takes the file as
        ' %1. With that association in place the drawing goes to the viewer, and the CAD program's
        ' journal stays empty.
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("SldWorks.Document\shell\open\command")
            key.SetValue("", """" & AppDir & "SWVIEWER/viewer"" ""%1""")
            key.Flush()
        End Using
        Try
            Assert.True(RunProgram("swviw.exe", """" & WinPath(docs & "A100.SLDPRT") & """"))
            ' (Mono parses the unquoted argument as a shell would, dropping its backslashes.)
            Assert.EndsWith("DOCSA100.SLDDRW", Started("SWVIEWER/viewer"))
            Assert.Empty(Journal())
        Finally
            ' This runs in Finally, so the CAD program's own registration is repeated even when an
            ' assertion above fails.
            RunProgram("SLDWORKS.exe", "/regserver")
        End Try
    End Sub

    <Fact>
    Public Sub RunOpensTheFileSet()
        Assert.True(RunProgram("swrun.exe", """" & WinPath(docs & "A100.SLDPRT") & """"))
        ' Without a destination the originals under DOCS are opened where they lie, part first.
        Assert.Equal({"OPEN" & vbTab & docs & "A100.SLDPRT", "OPEN" & vbTab & docs & "A100.SLDDRW"}, Journal())
    End Sub

    <Fact>
    Public Sub RunWithADestinationSavesEachDocumentUnderTheNewName()
        ' The second quoted argument names the destination, so both the part and the drawing of
        ' A100 are saved as B200 with their own extensions.
        Assert.True(RunProgram("swrun.exe", """" & WinPath(docs & "A100.SLDPRT") & """ """ & WinPath(docs & "B200.SLDPRT") & """"))
        Assert.Equal("part A100", File.ReadAllText(docs & "B200.SLDPRT"))
        Assert.Equal("drawing A100", File.ReadAllText(docs & "B200.SLDDRW"))
        Assert.Contains("SAVEAS" & vbTab & docs & "A100.SLDPRT" & vbTab & docs & "B200.SLDPRT", Journal())
    End Sub
End Class
