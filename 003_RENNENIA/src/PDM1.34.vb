Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Net.NetworkInformation

Partial Module PDM1

    ' Rights behind frmPDM's buttons: the database guide is the administrator and the knowledge-base
    ' guide the engineering manager (cmdGuide opens for either), sales is the backlog viewer.
    Public Const lmsDBguide As Int32 = ADMINISTER
    Public Const lmsKBguide As Int32 = ENG_MGR
    Public Const lmsSales As Int32 = VIEW_BACKLOG

    ''' <summary>
    ''' The MAC of this machine's first Ethernet adapter as 12 hex digits, the form CheckCompAuth and
    ''' CheckMacIdents compare; "" when there is none.
    ''' </summary>
    Public Function GetMACs_AdaptInfo() As String
        For Each tnic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If tnic.NetworkInterfaceType = NetworkInterfaceType.Ethernet Then Return String.Format("{0}", tnic.GetPhysicalAddress())
        Next
        Return ""
    End Function

    ''' <summary>Raises the form's opacity from 0 to 1 in steps of 5% times speed.</summary>
    Public Sub FadeIn(ByVal frm As Form, ByVal speed As Integer)
        Dim o As Double
        For o = 0 To 1 Step 0.05 * speed
            frm.Opacity = o
            frm.Refresh()
            Threading.Thread.Sleep(20)
        Next
        frm.Opacity = 1
    End Sub

    ''' <summary>Lowers the form's opacity to 0 in steps of 5% times speed, then hides it at full opacity.</summary>
    Public Sub FadeOut(ByVal frm As Form, ByVal speed As Integer)
        Dim o As Double
        For o = 1 To 0 Step -0.05 * speed
            frm.Opacity = o
            frm.Refresh()
            Threading.Thread.Sleep(20)
        Next
        frm.Hide()
        frm.Opacity = 1
    End Sub

    ''' <summary>
    ''' The existing document Index, application appid, of part number key, found as scandoc finds it
    ''' (extension 1, 2, 3, the folder, the by-ref list) but without touching the doc* lists: a file path,
    ''' a folder path ending in "\", or "" when there is none. targetextension gets the file's extension.
    ''' </summary>
    Function getanytarget(ByVal Index As Integer, ByVal appid As Integer, ByVal key As String) As String
        On Error Resume Next
        Dim tpath, tfile As String
        Dim e As Integer
        getanytarget = ""
        targetextension = ""
        tpath = getpath(Index, appid, key)
        tfile = key
        If InStr(doc(Index, appid, 4), "RPNfile") > 0 Then tfile = GetPNRoot(key)
        tfile = GetDocFileName(tfile, Index, appid)
        If tfile = "" Or tpath = "" Then Exit Function
        For e = 5 To 7
            If doc(Index, appid, e) <> "" And File.Exists(tpath & tfile & doc(Index, appid, e)) Then
                targetextension = doc(Index, appid, e)
                Return tpath & tfile & targetextension
            End If
        Next
        If (doc(Index, appid, 4) = "RPNdir" Or doc(Index, appid, 4) = "FPNdir") And Directory.Exists(tpath) Then Return tpath
        If doc(Index, appid, 19) = "1" Then getanytarget = GetRefDocPath(tfile, docbyref(Index, appid))
    End Function

    ''' <summary>
    ''' Opens document Index, application appid, of part number key (a missing one by its new path,
    ''' so the application creates it there) in the executable of column 8; when viewonly, a copy of
    ''' it in nvtemp (copydoctotemp), in the viewer of column 9 when one is set. A "*" in the name is
    ''' looked up in LocalAppPath, as launchcopyapp does; no name at all means the program
    ''' associated with the file. gethwnd is handed to launchexec.
    ''' </summary>
    Sub launchapp(ByVal Index As Integer, ByVal key As String, ByVal appid As Integer, ByVal viewonly As Boolean, ByVal gethwnd As Boolean)
        On Error Resume Next
        Dim exec, target As String
        target = getanytarget(Index, appid, key)
        If target = "" Then target = makenewtarget(Index, appid, key, doc(Index, appid, 5))
        If viewonly Then target = copydoctotemp(Index, appid, target)
        exec = doc(Index, appid, 8)
        If viewonly And doc(Index, appid, 9) <> "" Then exec = doc(Index, appid, 9)
        If InStr(exec, "*") > 0 Then exec = LocalAppPath & fdir(LocalAppPath & exec)
        If exec = "" Then exec = FindExec(target)
        launchexec(exec, target, CStr(gethwnd))
    End Sub
End Module
