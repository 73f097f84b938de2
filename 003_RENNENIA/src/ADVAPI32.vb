Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices

''' <summary>
''' The program's Windows helpers. Registry keys are full names with the hive first,
''' "HKEY_CURRENT_USER\SOFTWARE\...", as Microsoft.Win32.Registry.GetValue and SetValue take them.
''' Window handles are those of this program's own forms; a handle of another program is passed on
''' to user32.
''' </summary>
Namespace Global.ADVAPI32

    Module Registry
        ''' <summary>The value as text, or "" when the key or the value is missing.</summary>
        Public Function RegGetValue(ByVal KeyName As String, ByVal ValueName As String) As String
            Return CStr(Global.Microsoft.Win32.Registry.GetValue(KeyName, ValueName, ""))
        End Function

        ''' <summary>Writes a text value (Nothing as ""), creating the key when it is missing.</summary>
        Public Sub RegSetValue(ByVal KeyName As String, ByVal ValueName As String, ByVal Value As String)
            Global.Microsoft.Win32.Registry.SetValue(KeyName, ValueName, Value & "")
        End Sub

        Public Sub RegSetValueNum(ByVal KeyName As String, ByVal ValueName As String, ByVal Value As Integer)
            Global.Microsoft.Win32.Registry.SetValue(KeyName, ValueName, Value, Global.Microsoft.Win32.RegistryValueKind.DWord)
        End Sub

        ''' <summary>
        ''' The program that opens lpFile: extension, then its ProgId, then the ProgId's
        ''' shell\open\command, of which the program path is kept. Returns 2 when the file is missing,
        ''' 31 when nothing is associated, and 42 (above 32, success) with lpResult set.
        ''' </summary>
        Public Function FindExecutable(ByVal lpFile As String, ByVal lpDirectory As String, ByRef lpResult As String) As Integer
            If Not IO.File.Exists(lpFile) Then Return 2
            Dim cmd As String = RegGetValue("HKEY_CLASSES_ROOT\" & IO.Path.GetExtension(lpFile), "")
            If cmd <> "" Then cmd = Trim(RegGetValue("HKEY_CLASSES_ROOT\" & cmd & "\shell\open\command", ""))
            If cmd = "" Then Return 31
            ' "C:\x\app.exe" "%1" gives C:\x\app.exe; notepad.exe %1 gives notepad.exe.
            If Left(cmd, 1) = Chr(34) Then lpResult = Split(cmd, Chr(34))(1) Else lpResult = Split(cmd, " ")(0)
            Return 42
        End Function
    End Module

    Module Win32
        Public Const WM_CLOSE As Integer = &H10

        Private captured As Control

        Private Declare Auto Function User32PostMessage Lib "user32.dll" Alias "PostMessage" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
        Private Declare Function User32ShowWindow Lib "user32.dll" Alias "ShowWindow" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
        Private Declare Function User32SetForegroundWindow Lib "user32.dll" Alias "SetForegroundWindow" (ByVal hWnd As IntPtr) As Boolean

        ''' <summary>Computer name, NUL-terminated; nSize gets its length.</summary>
        Public Function GetComputerName(ByRef lpBuffer As String, ByRef nSize As Integer) As Integer
            lpBuffer = Environment.MachineName & Chr(0)
            nSize = Len(lpBuffer) - 1
            Return 1
        End Function

        ''' <summary>Logged-on user name, NUL-terminated; nSize counts the NUL too.</summary>
        Public Function GetUserName(ByRef lpBuffer As String, ByRef nSize As Integer) As Integer
            lpBuffer = Environment.UserName & Chr(0)
            nSize = Len(lpBuffer)
            Return 1
        End Function

        ''' <summary>WM_CLOSE to one of this program's forms closes it once pending messages are handled.</summary>
        Public Function PostMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Boolean
            For Each f As Form In Application.OpenForms
                If f.Handle = hWnd And Msg = WM_CLOSE Then
                    f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                    Return True
                End If
            Next
            Return User32PostMessage(hWnd, Msg, wParam, lParam)
        End Function

        ''' <summary>Brings the window whose handle is hwndText (decimal) to the front; nCmdShow 1 restores it when minimized.</summary>
        Public Sub AppToForeground(ByVal hwndText As String, ByVal nCmdShow As Integer)
            For Each f As Form In Application.OpenForms
                If f.Handle.ToString = Trim(hwndText) Then
                    If nCmdShow = 1 And f.WindowState = FormWindowState.Minimized Then f.WindowState = FormWindowState.Normal
                    f.Activate()
                    Exit Sub
                End If
            Next
            User32ShowWindow(New IntPtr(CLng(hwndText)), nCmdShow)
            User32SetForegroundWindow(New IntPtr(CLng(hwndText)))
        End Sub

        ''' <summary>This program's open forms.</summary>
        Public Function GetWindows() As List(Of ManagedWindow)
            Dim wins As New List(Of ManagedWindow)
            For Each f As Form In Application.OpenForms
                wins.Add(New ManagedWindow With {.Handle = f.Handle.ToInt32})
            Next
            Return wins
        End Function

        ''' <summary>Mouse capture goes to the control with handle hWnd; returns the previous holder.</summary>
        Public Function SetCapture(ByVal hWnd As Integer) As Integer
            SetCapture = GetCapture()
            captured = Control.FromHandle(New IntPtr(hWnd))
            captured.Capture = True
        End Function

        Public Function GetCapture() As Integer
            If captured IsNot Nothing AndAlso captured.Capture Then Return captured.Handle.ToInt32
            Return 0
        End Function

        Public Function ReleaseCapture() As Boolean
            If captured IsNot Nothing Then captured.Capture = False
            captured = Nothing
            Return True
        End Function

        Public Function CreateRectRgn(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Region
            Return New Region(Rectangle.FromLTRB(X1, Y1, X2, Y2))
        End Function

        ''' <summary>Limits the control with handle hWnd to the region hRgn.</summary>
        Public Function SetWindowRgn(ByVal hWnd As Integer, ByVal hRgn As Region, ByVal bRedraw As Boolean) As Integer
            Control.FromHandle(New IntPtr(hWnd)).Region = hRgn
            Return 1
        End Function

        ''' <summary>Connects to a network share (level 2: USE_INFO_2). 0 means connected.</summary>
        Public Declare Unicode Function NetUseAdd Lib "netapi32.dll" (ByVal UncServerName As String, ByVal Level As UInteger, ByRef Buf As USE_INFO_2, ByRef ParmError As UInteger) As UInteger

        ' The order and types are those netapi32 reads, so the fields the program leaves unset stay.
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
        Public Structure USE_INFO_2
            Public ui2_local As String
            Public ui2_remote As String
            Public ui2_password As String
            Public ui2_status As UInteger
            Public ui2_asg_type As UInteger
            Public ui2_refcount As UInteger
            Public ui2_usecount As UInteger
            Public ui2_username As String
            Public ui2_domainname As String
        End Structure
    End Module

    Public Class ManagedWindow
        Public Handle As Integer
    End Class

    Module ControlArrayUtils
        ''' <summary>
        ''' The text boxes inside parent named prefix &amp; N &amp; suffix, ordered by N, so txtCustom0
        ''' to txtCustom11 come back as items 0 to 11.
        ''' </summary>
        Public Function getControlArray(ByVal parent As Control, ByVal prefix As String, ByVal suffix As String) As TextBox()
            Dim found As New SortedList(Of Integer, TextBox)
            AddNamed(parent, prefix, suffix, found)
            Return New List(Of TextBox)(found.Values).ToArray()
        End Function

        Private Sub AddNamed(ByVal parent As Control, ByVal prefix As String, ByVal suffix As String, ByVal found As SortedList(Of Integer, TextBox))
            Dim n As String
            For Each c As Control In parent.Controls
                n = c.Name
                If TypeOf c Is TextBox And n.Length > prefix.Length + suffix.Length And n.StartsWith(prefix) And n.EndsWith(suffix) Then
                    n = n.Substring(prefix.Length, n.Length - prefix.Length - suffix.Length)
                    If IsNumeric(n) Then found(CInt(n)) = c
                End If
                AddNamed(c, prefix, suffix, found)
            Next
        End Sub
    End Module
End Namespace
