' Stand-in for the CAD program's host process (SLDWORKS.exe), which can't be had here.
' "SLDWORKS.exe /regserver" registers the document file types as the CAD program's installer
' would (HKEY_CLASSES_ROOT\.SLDPRT/.SLDASM/.SLDDRW -> SldWorks.Document\shell\open\command).
' Run plainly, it enters itself as running (see GetObject.vb) and shows a window titled "SolidWorks" that lists the documents that the
' programs opened and saved through the stand-in (Interop.SldWorks).
Imports Microsoft.Win32

Public Module SldWorksHost
    Public Sub Main(ByVal args As String())
        If args.Length > 0 AndAlso args(0).ToLower() = "/regserver" Then
            Register()
            Return
        End If
        ' One instance, as the CAD program: a second start leaves the running one in place.
        If StandInGetObject.IsRunning("Sldworks.Application") Then Return
        File.WriteAllText(StandInGetObject.RunningFile("Sldworks.Application"), CStr(Diagnostics.Process.GetCurrentProcess().Id))
        Dim frm As New Form With {.Text = "SolidWorks", .Width = 640, .Height = 300}
        Dim lst As New ListBox With {.Dock = DockStyle.Fill}
        frm.Controls.Add(lst)
        Dim tmr As New Timer With {.Interval = 1000, .Enabled = True}
        Dim shown As Integer = -1
        AddHandler tmr.Tick, Sub()
                                 If Not File.Exists(SldWorks.SldWorks.JournalFile) Then Return
                                 Dim lines As String() = File.ReadAllLines(SldWorks.SldWorks.JournalFile)
                                 If lines.Length = shown Then Return
                                 shown = lines.Length
                                 lst.Items.Clear()
                                 lst.Items.AddRange(lines)
                             End Sub
        Application.Run(frm)
        File.Delete(StandInGetObject.RunningFile("Sldworks.Application"))
    End Sub

    Private Sub Register()
        Dim exe As String = Reflection.Assembly.GetExecutingAssembly().Location
        For Each key As String In {".SLDPRT", ".SLDASM", ".SLDDRW", "SldWorks.Document\shell\open\command"}
            ' Saved at once: Mono otherwise saves a key some seconds later, after this program has ended.
            Using entry As RegistryKey = Registry.ClassesRoot.CreateSubKey(key)
                entry.SetValue("", If(key.StartsWith("."), "SldWorks.Document", """" & exe & """ ""%1"""))
                entry.Flush()
            End Using
        Next
        Console.WriteLine("Registered " & exe)
    End Sub
End Module
