Option Strict Off
Option Explicit On
Imports System.Security.Principal

''' <summary>
''' Runs the calling thread as another Windows account (ORG.CFG AdmAct/AdmPass, or the account
''' being verified on the configuration screen) until ImpersonateStop.
''' </summary>
Public Class RunAs_Impersonator
    Private Declare Auto Function LogonUser Lib "advapi32.dll" (ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String, ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As IntPtr) As Boolean
    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    Private context As WindowsImpersonationContext

    ''' <summary>
    ''' user is "DOMAIN\name" (a name alone is taken as a local account). The sign-in is interactive,
    ''' so WindowsIdentity.GetCurrent then names that account. False when it is refused or cannot be made.
    ''' </summary>
    Public Function ImpersonateStart(ByVal user As String, ByVal pass As String) As Boolean
        Dim token As IntPtr
        Dim domain As String = "."
        If InStr(user, "\") > 0 Then domain = GetLeftOf(user, "\") : user = GetRightOf(user, "\")
        Try
            If Not LogonUser(user, domain, pass, 2, 0, token) Then Return False
            context = New WindowsIdentity(token).Impersonate()
            CloseHandle(token)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub ImpersonateStop()
        If context IsNot Nothing Then context.Undo()
        context = Nothing
    End Sub
End Class
