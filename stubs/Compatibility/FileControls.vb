' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility), which Mono lacks: only the members RENNENIA calls.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    ''' <summary>Lists the names of the files in Path that match Pattern (patterns separated by ";").</summary>
    Public Class FileListBox
        Inherits ListBox
        Private PathValue As String = Directory.GetCurrentDirectory(), PatternValue As String = "*.*"

        Public Property Path As String
            Get
                Return PathValue
            End Get
            Set(Value As String)
                PathValue = Value
                RefreshFiles()
            End Set
        End Property

        Public Property Pattern As String
            Get
                Return PatternValue
            End Get
            Set(Value As String)
                PatternValue = Value
                RefreshFiles()
            End Set
        End Property

        Private Sub RefreshFiles()
            Dim Names As New List(Of String)
            For Each OnePattern As String In PatternValue.Split(";"c)
                ' In VB6 "*.*" also matches names without an extension.
                For Each FileName As String In Directory.GetFiles(PathValue, If(OnePattern = "*.*", "*", OnePattern))
                    FileName = System.IO.Path.GetFileName(FileName)
                    If Not Names.Contains(FileName) Then Names.Add(FileName)
                Next
            Next
            Names.Sort(StringComparer.OrdinalIgnoreCase)
            Items.Clear()
            Items.AddRange(Names.ToArray())
        End Sub
    End Class

    ''' <summary>
    ''' Shows the folders from the root down to Path, then the folders inside Path. As in VB6, DirList(-1) is
    ''' Path itself, -2 its parent and so on, and DirList(0) onwards are the folders inside it.
    ''' </summary>
    Public Class DirListBox
        Inherits ListBox
        Public Event Change As EventHandler
        Private PathValue As String
        Private ReadOnly Ancestors As New List(Of String)
        Private SubFolders As String()

        Public Sub New()
            Path = Directory.GetCurrentDirectory()
        End Sub

        Public Property Path As String
            Get
                Return PathValue
            End Get
            Set(Value As String)
                If Value = PathValue Then Return
                PathValue = Value
                Ancestors.Clear()
                Dim Folder As New DirectoryInfo(Value)
                Do While Folder IsNot Nothing
                    Ancestors.Insert(0, Folder.FullName)
                    Folder = Folder.Parent
                Loop
                SubFolders = Directory.GetDirectories(Value)
                Array.Sort(SubFolders, StringComparer.OrdinalIgnoreCase)
                Items.Clear()
                For Level As Integer = 0 To Ancestors.Count - 1
                    Items.Add(Space(2 * Level) & If(Level = 0, Ancestors(0), System.IO.Path.GetFileName(Ancestors(Level))))
                Next
                For Each SubFolder As String In SubFolders
                    Items.Add(Space(2 * Ancestors.Count) & System.IO.Path.GetFileName(SubFolder))
                Next
                SelectedIndex = Ancestors.Count - 1
                RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property DirList(Index As Integer) As String
            Get
                Return If(Index < 0, Ancestors(Ancestors.Count + Index), SubFolders(Index))
            End Get
        End Property

        ''' <summary>The selected entry in DirList numbering.</summary>
        Public ReadOnly Property DirListIndex As Integer
            Get
                Return SelectedIndex - Ancestors.Count
            End Get
        End Property
    End Class

    ''' <summary>Lists the drives; Drive is the one selected, at first the drive of the current folder.</summary>
    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.AddRange(Directory.GetLogicalDrives())
            SelectedItem = Directory.GetDirectoryRoot(Directory.GetCurrentDirectory())
        End Sub

        Public ReadOnly Property Drive As String
            Get
                Return CStr(SelectedItem)
            End Get
        End Property
    End Class
End Namespace
