Option Strict Off
Option Explicit On
Partial Friend Class frmECO
    Inherits System.Windows.Forms.Form

    ' OLE colour value of red, as ColorTranslator.ToOle gives it.
    Private Const vbRed As Integer = &HFF

    ''' <summary>
    ''' Copies document Index, application appid, of begrev to where endrev's document of that kind
    ''' belongs (a folder type copies the folder), logs the transfer and offers to open the copy.
    ''' </summary>
    Private Sub TransferDoc(ByRef begrev As String, ByRef endrev As String, ByRef Description As String, ByVal Index As Integer, ByVal appid As Integer)
        Dim response As MsgBoxResult
        Dim src, dest, begname, endname As String
        On Error Resume Next

        src = getanytarget(Index, appid, begrev)
        If src = "" Then Exit Sub
        dest = makenewtarget(Index, appid, endrev, targetextension)
        If doc(Index, appid, 4) = "RPNdir" Or doc(Index, appid, 4) = "FPNdir" Then
            IO.Directory.CreateDirectory(dest)
            DirCopy(src, dest, False)
        Else
            IO.Directory.CreateDirectory(getpathfromfile(dest))
            CpyFile(src, dest, True)
        End If
        Logxfer(src, dest)

        begname = begrev
        endname = endrev
        If Not AllowDownrev Then
            begname = GetPNRoot(begrev) & ", rev " & GetPNRev(begrev)
            endname = GetPNRoot(endrev) & ", rev " & GetPNRev(endrev)
        End If
        response = MsgBox(doc(Index, appid, 2) & " for '" & begname & "' has been copied to '" & endname & "'.  EDIT new revision " & doc(Index, appid, 2) & "?", MsgBoxStyle.YesNo)
        If response = MsgBoxResult.Yes Then launchapp(Index, endrev, appid, False, True)
    End Sub
End Class
