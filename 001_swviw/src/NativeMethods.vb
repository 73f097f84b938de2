''' <summary>
''' The Windows calls that Form2 makes. On a machine without these DLLs the calls raise an
''' error, which Form2's On Error takes. The registry is read through Microsoft.Win32.
''' </summary>
Module NativeMethods
    Declare Auto Function FindWindow Lib "user32" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Declare Auto Function GetWindow Lib "user32" (ByVal hWnd As IntPtr, ByVal uCmd As Integer) As IntPtr
    Declare Auto Function GetWindowText Lib "user32" (ByVal hWnd As IntPtr, ByVal lpString As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Declare Auto Function FindExecutable Lib "shell32" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As String) As Integer

    ''' <summary>
    ''' Reads a value of a full key such as HKEY_CURRENT_USER\SOFTWARE\...; "" when it is missing.
    ''' </summary>
    Function RegGetValue(ByVal KeyName As String, ByVal ValueName As String) As String
        Return CStr(Microsoft.Win32.Registry.GetValue(KeyName, ValueName, ""))
    End Function
End Module
