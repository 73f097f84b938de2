''' <summary>
''' The Windows calls that Form2 makes. On a machine without these DLLs the calls raise an
''' error, which Form2's On Error takes.
''' </summary>
Module NativeMethods
    Public Const GW_CHILD As Integer = 5
    Public Const GW_HWNDNEXT As Integer = 2
    Declare Auto Function FindWindow Lib "user32" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Declare Auto Function GetWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal uCmd As Integer) As IntPtr
    Declare Auto Function GetWindowText Lib "user32" (ByVal hWnd As IntPtr, ByVal lpString As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Declare Auto Function FindExecutable Lib "shell32" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As String) As Integer
End Module
