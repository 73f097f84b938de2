' Stand-in for the Windows text editor (notepad.exe), which can't be had here.
' "notepad.exe FILE" shows the text of FILE in a window titled "FILE - Notepad"; Ctrl+S saves it.
Public Module Notepad
    Public Sub Main(ByVal args As String())
        Dim name As String = String.Join(" ", args).Trim(""""c)
        Dim box As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        If File.Exists(name) Then box.Text = File.ReadAllText(name)
        Dim frm As New Form With {.Text = Path.GetFileName(name) & " - Notepad", .Width = 640, .Height = 400}
        frm.Controls.Add(box)
        AddHandler box.KeyDown, Sub(sender, e) If e.Control AndAlso e.KeyCode = Keys.S Then File.WriteAllText(name, box.Text)
        Application.Run(frm)
    End Sub
End Module
