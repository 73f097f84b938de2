Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports RENNENIA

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

    ''' <summary>An executable in the program folder that writes its arguments to its name & ".txt".</summary>
    Public Sub OutsideProgram(ByVal name As String)
        File.Delete(AppDir & name & ".txt")
        File.WriteAllText(AppDir & name, "#!/bin/sh" & vbLf & "printf '%s\n' ""$*"" > """ & AppDir & name & ".txt""" & vbLf)
        Process.Start("chmod", "+x " & AppDir & name).WaitForExit()
    End Sub

    ''' <summary>What the outside program was started with, once it has run; Nothing if it was not.</summary>
    Public Function Started(ByVal name As String) As String
        For i As Integer = 1 To 50
            If File.Exists(AppDir & name & ".txt") AndAlso File.ReadAllText(AppDir & name & ".txt") <> "" Then Return File.ReadAllText(AppDir & name & ".txt").Trim()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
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

    ''' <summary>
    ''' Mono's Form finalizer detaches a dialog from the form that owned it by laying that form out
    ''' again on the finalizer thread, which fails once the owner is disposed (a fatal exception, often
    ''' at exit) and corrupts memory while the owner is being drawn. Every form that is shown, and every
    ''' default instance, is kept from that finalizer. Mono also saves a changed registry key from a
    ''' timer and again from the key's finalizer at exit, which then collide on the file: the program's
    ''' keys are saved once more before exit.
    ''' </summary>
    Private ReadOnly Settling As Boolean = SettleAlways()

    Private Declare Sub EndProcess Lib "libc" Alias "_exit" (ByVal status As Integer)

    Private Function SettleAlways() As Boolean
        ' A form on screen is seen within a tick: dialogs run their own message loops, which run timers too.
        Dim watch As New Timer With {.Interval = 10, .Enabled = True}
        AddHandler watch.Tick, Sub() Keep(Application.OpenForms.Cast(Of Form))
        AddHandler AppDomain.CurrentDomain.ProcessExit,
            Sub()
                For Each name As String In {"SOFTWARE\Belvofen\rennenia", "SOFTWARE\Belvofen\rennenia\forms"}
                    For Each root As RegistryKey In {Registry.CurrentUser, Registry.LocalMachine}
                        Using key As RegistryKey = root.OpenSubKey(name, True)
                            If key IsNot Nothing Then key.Flush()
                        End Using
                    Next
                Next
                ' Then the process ends with its exit code and without the finalizers that Mono runs at exit,
                ' which free GDI+ fonts twice and lay out disposed forms once the results are written.
                Console.Out.Flush() : Console.Error.Flush()
                EndProcess(Environment.ExitCode)
            End Sub
        Return True
    End Function

    ''' <summary>Called when each test ends, before its forms are closed (see Settling).</summary>
    Public Sub Settle()
        Dim app As Object = RENNENIA.My.MyProject.Forms
        Keep(app.GetType().GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).
             Select(Function(x) x.GetValue(app)).OfType(Of Form).Concat(Application.OpenForms.Cast(Of Form)))
    End Sub

    Private Sub Keep(ByVal forms As IEnumerable(Of Form))
        For Each f As Form In forms.ToList()
            GC.SuppressFinalize(f)
        Next
    End Sub

    ''' <summary>
    ''' Answers the program's modal boxes while it waits on them: a message box with the next queued
    ''' answer (else its first button), a file dialog with the next queued file; message texts are kept.
    ''' Given inputs, the folder browser, frmInput and an input box take the next queued text.
    ''' </summary>
    Public Sub AnswerDialogs(ByVal seen As List(Of String), ByVal answers As Queue(Of String), ByVal files As Queue(Of String), Optional ByVal inputs As Queue(Of String) = Nothing)
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim buttons As List(Of Button) = box.Controls.OfType(Of Button).ToList()
            If box.GetType().Name = "MessageBoxForm" Then
                seen.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                Dim answer As String = If(answers.Count > 0, answers.Dequeue(), buttons(0).Text)
                buttons.First(Function(b) b.Text = answer).PerformClick()
            ElseIf box.GetType().Name = "DialogForm" And files.Count > 0 Then
                box.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*.")).Text = files.Dequeue()
                buttons.First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
            ElseIf inputs IsNot Nothing Then
                If TypeOf box Is frmDirBrowse Then
                    PDM1.DirBrowsePath = inputs.Dequeue()
                    box.Close()
                ElseIf TypeOf box Is frmInput Then
                    CType(box, frmInput).TextBox1.Text = inputs.Dequeue()
                    box.Close()
                ElseIf box.GetType() Is GetType(Form) And box.Controls.OfType(Of TextBox).Count = 1 And inputs.Count > 0 Then
                    box.Controls.OfType(Of TextBox).Single().Text = inputs.Dequeue()
                    buttons.First(Function(b) b.Text = "OK").PerformClick()
                End If
            End If
        Next
    End Sub

    ''' <summary>Runs a form's method or event handler by name, as its control's event would.</summary>
    Public Sub Run(ByVal target As Object, ByVal name As String, Optional ByVal e As EventArgs = Nothing)
        Dim m As MethodInfo = target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        m.Invoke(target, If(m.GetParameters().Length = 0, Nothing, New Object() {Nothing, If(e, EventArgs.Empty)}))
    End Sub

    ''' <summary>A data file's lines, read by the program's own LoadfiletoList.</summary>
    Public Function Lines(ByVal file As String) As String()
        Dim lst As New ListBox()
        PDM1.LoadfiletoList(WinPath(file), lst)
        Return lst.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()
    End Function

    ''' <summary>A password file's lines, read by the program's own LoadPassfile.</summary>
    Public Function PassLines(ByVal file As String) As String()
        Dim lst As New ListBox()
        PDM1.LoadPassfile(WinPath(file), lst)
        Return lst.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()
    End Function
End Module
