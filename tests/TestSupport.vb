Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Installs the built programs into an all-upper-case folder, as the programs upper-case their
''' own folder, and runs them under Mono as a user would start them.
''' </summary>
Public Module TestSupport
    ' An all-upper-case folder; RENNENIATEST may name another one.
    Public ReadOnly AppDir As String = If(Environment.GetEnvironmentVariable("RENNENIATEST"), "/RENNENIATEST/")
    Private installed As Boolean

    Public Sub Install()
        If installed Then Return
        Directory.CreateDirectory(AppDir)
        For Each f As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(f, AppDir & Path.GetFileName(f), True)
        Next
        RunProgram("SLDWORKS.exe", "/regserver")
        installed = True
    End Sub

    ''' <summary>Runs a program of AppDir and waits for it to end; False when it had to be killed.</summary>
    Public Function RunProgram(ByVal exe As String, ByVal args As String, Optional ByVal seconds As Integer = 60) As Boolean
        Dim info As New ProcessStartInfo("mono", """" & AppDir & exe & """ " & args)
        info.UseShellExecute = False
        info.WorkingDirectory = AppDir
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(info)
            If p.WaitForExit(seconds * 1000) Then Return True
            p.Kill()
            Return False
        End Using
    End Function

    ''' <summary>A fresh folder below AppDir, given as the programs write paths (backslashes).</summary>
    Public Function NewFolder(ByVal name As String) As String
        Dim dir As String = AppDir & name & "/"
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Public Function WinPath(ByVal unixPath As String) As String
        Return unixPath.Replace("/", "\")
    End Function

    ''' <summary>Writes a value under the programs' registry root and flushes it for them to read.</summary>
    Public Sub SetUserSetting(ByVal name As String, ByVal value As String)
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Belvofen\rennenia")
            key.SetValue(name, value)
            key.Flush()
        End Using
    End Sub
End Module
