' Resolves a drive-based path to its universal network name through WNetGetUniversalName in
' mpr.dll. The constructor stores the path. Each call to GetUnivseralName allocates an unmanaged
' buffer, has the API fill it, copies the result into a UNIVERSAL_NAME_INFO object and frees the
' buffer. Failures give an empty string rather than an exception.
Imports System
Imports System.Runtime.InteropServices

Public Class MPR_DotNET_Version
    Public Enum INFO_LEVEL
        UNIVERSAL_NAME_INFO_LEVEL = 1
        ''' <summary>
        ''' Auto-numbering makes this 2, following the explicit 1 above.
        ''' </summary>
        REMOTE_NAME_INFO_LEVEL
    End Enum

    ''' <summary>
    ''' The API returns 0 on success. bSize is passed ByRef so the API can write a size back.
    ''' </summary>
    <DllImport("mpr.dll", CharSet:=CharSet.Auto, EntryPoint:="WNetGetUniversalName")> _
    Private Overloads Shared Function GetUName( _
    ByVal Path As [String], ByVal outName As INFO_LEVEL, ByVal bObj As IntPtr, _
    ByRef bSize As Integer) As Integer
    End Function
 
    ''' <summary>
    ''' The 1000-byte buffer is allocated on each lookup call and released when that call ends.
    ''' </summary>
    Private bufSize As Integer = 1000
    Private myPath As String = ""
    Private lpBuffer As IntPtr = IntPtr.Zero

    Public Sub New(ByVal path As String)
        myPath = path
    End Sub

    Public Function GetUnivseralName() As String
        Dim returnValue As String

        Dim nameInfo As New UNIVERSAL_NAME_INFO()

        lpBuffer = Marshal.AllocHGlobal(bufSize)
        Try
            Dim apiRet As Integer = GetUName(myPath, INFO_LEVEL.UNIVERSAL_NAME_INFO_LEVEL, lpBuffer, bufSize)

            If apiRet = 0 Then
                Marshal.PtrToStructure(lpBuffer, nameInfo)
            ElseIf apiRet = 2250 Then
                Throw New ArgumentException("Not Connected")
            End If

        Catch ex As Exception
            Return ""
        Finally
            Marshal.FreeHGlobal(lpBuffer)
        End Try

        ' Any other non-zero code leaves nameInfo unfilled, so UniversalName stays Nothing and ""
        ' is returned.
        If nameInfo.UniversalName Is Nothing Then
            returnValue = ""
        Else
            returnValue = nameInfo.UniversalName.ToString()
        End If
        Return returnValue
    End Function
End Class

''' <summary>
''' Sequential layout makes the field order match the unmanaged structure. LPTStr marshalling copies
''' each string the API points to into a managed String.
''' </summary>
<Serializable(), StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
Friend Class UNIVERSAL_NAME_INFO
    <MarshalAs(UnmanagedType.LPTStr)> Public UniversalName As String
    <MarshalAs(UnmanagedType.LPTStr)> Public ConnectionName As String
    <MarshalAs(UnmanagedType.LPTStr)> Public RemainingPath As String
End Class
