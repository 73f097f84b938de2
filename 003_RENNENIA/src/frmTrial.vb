' Gates startup on a time-limited license: on load it compares today's date with TrialEndDate and
' shows either the days left or expiry, in which case Command1 becomes Exit and ends the program.
' Entering an authorization code that CheckCompAuth accepts rewrites every workstation row in
' frmNull.lstComp, saves that list to WRKSTN2.PSW and opens frmPDM. Another button puts
' registration details on the clipboard as Key=value lines.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.DirectoryServices

Friend Class frmTrial
	Inherits System.Windows.Forms.Form
	
    Private Sub cmdAuth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAuth.CheckStateChanged
        Dim tmp As String
        Dim CompAuth As String
        Dim n As Integer
        Dim tmpstr As String

        On Error Resume Next

        ' Setting CheckState back to 0 raises this event again, and that second call, with the
        ' state at 0, is the one that prompts for the code.
        If cmdAuth.CheckState = 1 Then
            cmdAuth.CheckState = 0 ' must be checked from msgbox
            Exit Sub
        End If
        tmp = Trim(InputBox("Enter Authorization Code", Me.ProductName & " Security", ""))
        If tmp = "" Then Exit Sub
        CompAuth = getrootauth(tmp)

        If CheckCompAuth(CompAuth) = True Then
            lblTimeLeft.Text = "Authorization Code Accepted"

            SetPDMoptions(tmp)
            'save reg

            For n = 0 To frmNull.lstComp.Items.Count - 1
                tmpstr = frmNull.lstComp.Items.Item(n).ToString
                ' Each row keeps its first four tab-separated fields and gets a fifth built by
                ' GetFullAuth from fields 1 and 2.
                Microsoft.VisualBasic.Compatibility.VB6.SetItemString(frmNull.lstComp, n, GetLineArg(tmpstr, 1) & TB & GetLineArg(tmpstr, 2) & TB & GetLineArg(frmNull.lstComp.Items.Item(n).ToString, 3) & TB & GetLineArg(tmpstr, 4) & TB & GetFullAuth(GetLineArg(tmpstr, 1), GetLineArg(tmpstr, 2)))

            Next n

	            WritePassFileList(NetworkDrive & "CONFIG\WRKSTN2.PSW", frmNull.lstComp, False)

	            FadeOut(Me, 1)
	            frmPDM.Show()


	        Else
	            MsgBox("Incorrect Authorization Code for this workstation.", vbOKOnly)
	        End If
	    End Sub

	    Private Sub Command1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.CheckStateChanged
	        On Error Resume Next

	        ' When the license has expired, End stops the whole program; otherwise the form fades
	        ' out and frmPDM opens.
	        If Command1.Text = "Exit" Then
	            FadeOut(Me, 1)
	            End

	        End If
	        FadeOut(Me, 1)
	        frmPDM.Show()

	    End Sub

	    Private Sub frmTrial_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	        On Error Resume Next

	        frmLogin.Hide()

	        Dim TodayDate As String

	        TodayDate = MakeAbsoluteHexDate(CStr(Today))

	        ' The "&H" prefix makes Val read both strings as hexadecimal, so the dates compare as
	        ' numbers; for example, TodayDate "1A" (26) and TrialEndDate "28" (40) show "14 days
	        ' remaining".
	        If Val("&H" & TodayDate) > Val("&H" & TrialEndDate) Then
	            lblTimeLeft.Text = "Limited Time License period has expired."
	            Command1.Text = "Exit"
	        Else
	            lblTimeLeft.Text = Trim(Str(Val("&H" & TrialEndDate) - Val("&H" & TodayDate))) & " days remaining"
	        End If
	        FadeIn(Me, 1)
	    End Sub

	    Private Sub cmdCpyClip_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCpyClip.CheckStateChanged
	        On Error Resume Next
	        ' This uses the same reset pattern as cmdAuth: the clipboard copy runs on the event
	        ' raised when the state returns to 0.
	        If cmdCpyClip.CheckState = 1 Then
	            cmdCpyClip.CheckState = 0
	            Exit Sub
	        End If

	        ' REG.CFG is loaded into frmNull.lstFile so that LoadStrParam can read the Phone= and
	        ' Email= values from it.
	        LoadfiletoList(NetworkDrive & "CONFIG\REG.CFG", frmNull.lstFile)

	        txtReg.Text = "Version=" & VersionText & CRLF
	        txtReg.Text = txtReg.Text & "Serial=" & "903592744315" & CRLF
	        txtReg.Text = txtReg.Text & "Org=" & CmpnyNm & CRLF
	        txtReg.Text = txtReg.Text & "Name=" & CompAdmin & CRLF
	        txtReg.Text = txtReg.Text & "Phone=" & LoadStrParam("Phone=", frmNull.lstFile) & CRLF
	        txtReg.Text = txtReg.Text & "Email=" & LoadStrParam("Email=", frmNull.lstFile) & CRLF
	        txtReg.Text = txtReg.Text & "Comp=" & computername & CRLF
	        txtReg.Text = txtReg.Text & "MACid=" & macident & CRLF
	        txtReg.Text = txtReg.Text & "Editors=" & Trim(Str(max_editors)) & CRLF
	        txtReg.Text = txtReg.Text & "FeatureSet= " & Trim(Str(FeatureSet))

	        My.Computer.Clipboard.Clear()
	        My.Computer.Clipboard.SetText(txtReg.Text)

	        MsgBox("Registration info has been copied to clipboard.", vbOKOnly)


	        Exit Sub
	    End Sub

    Private Sub Command1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Command1.CheckedChanged

    End Sub

    Private Sub cmdAuth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAuth.CheckedChanged

    End Sub
End Class
