' Sends notices about an engineering change and keeps category lists up to date when a part key
' changes. ECOnotify builds one tab-separated notice line and puts the prepared report into
' EmailBodyText. It then calls SendOutNotification for recipients chosen by the notice number and
' by the state of the five approval options. AddToCategory scans the category text files and uses
' frmNull.lstFileSorted as a shared scratch list. It collects the names of affected categories in
' lstUpdtCat. Both methods use On Error Resume Next, so a failed step moves on to the next
' statement.
Option Strict Off
Option Explicit On

Partial Friend Class frmECO
	Inherits System.Windows.Forms.Form

	Public WithEvents Check3D19 As System.Windows.Forms.CheckBox
	Public WithEvents Check3D18 As System.Windows.Forms.CheckBox
	Public WithEvents Check3D17 As System.Windows.Forms.CheckBox
	Public WithEvents Check3D16 As System.Windows.Forms.CheckBox
	
	Public Sub ECOnotify(ByRef inkey As String, ByRef inrev As String, ByRef noticenum As Short)
		
		On Error Resume Next
		
		Dim x As Integer
		Dim msg As String
		Dim idxpn As String
		Dim tsk As String
		Dim tuser As String
		Dim temppn As String
		Dim tline As String
		Dim outtxt As String
		Dim tpn As String
		Dim trev As String
		Dim tcount As Integer
		Dim taction As Integer
		Dim sky As String
		Dim tneedlist As Boolean
		Dim temp As String
		Dim username_Renamed As Object
		Dim usermsg As String
		Dim email As String
		
		'create the PN text
		
		idxpn = inkey
		' A key containing "+" is cut with GetLeftOf on "+" before any lookup.
		If InStr(idxpn, "+") > 0 Then idxpn = GetLeftOf(idxpn, "+")
		outtxt = idxpn
		' With IncludeRev False the text is the root plus the revision, e.g. inrev "B" gives
		' "<root>, rev B".
		If IncludeRev = False Then
			outtxt = GetPNRoot(idxpn) & ", rev " & inrev
		End If
		' A trailing underscore makes the text the latest-revision part number of its root.
		If Microsoft.VisualBasic.Right(outtxt, 1) = "_" Then
			outtxt = GetPNRoot(outtxt)
			outtxt = GetLatestRevPN(outtxt)
		End If
		
		'who's action is this
		If Trim(UserFullName) = "" Then
			tuser = UserName
		Else
			tuser = UserFullName
		End If
		
		'create the text line
		msg = CmpnyECOname & TB & outtxt & TB & ReturnDescription(idxpn) & TB & Today & TB & tuser & TB
		If noticenum = 1 Then
			msg = msg & "(NEW/EDIT)"
		ElseIf noticenum = 2 Then 
			msg = msg & "(WORK DONE)"
		ElseIf noticenum = 3 Then 
			msg = msg & "(COMPLETE)"
		Else
			msg = ""
		End If
		
		'WRITE THE REPORT
		Call prepareECOreport()
		EmailBodyText = MakeStringFromList(lstPrint)
		
		If noticenum = 3 Then  'send all users to complete
			' A line is notified when its third field has bit 64 set, e.g. "70" gives 70 And 64 =
			' 64 and is sent, "32" gives 0 and is skipped; the first field is the recipient.
			LoadPassfile(NetworkDrive & "CONFIG\PCHECK2.PSW", lstFile)
			For tcount = 0 To lstFile.Items.Count - 1
				tline = lstFile.Items(tcount).ToString
				'CHECK APPROVAL BIT
				taction = Val(GetLineArg(tline, 3))
				If (taction And 64) = 64 Then
					temppn = GetLineArg(tline, 1)
					Call SendOutNotification(temppn, msg)
				End If
			Next tcount
			' ALSO SEND TO THE USER WHO IS COMPLETING(IF IT IS YOU)
			tuser = lblOpenBy.Text
			email = ""
			' A label of the form "name/email" notifies both parts; without "/" only the whole
			' label text is notified.
			If InStr(lblOpenBy.Text, "/") > 0 Then
				tuser = GetLeftOf(lblOpenBy.Text, "/")
				email = GetRightOf(lblOpenBy.Text, "/")
			End If
			Call SendOutNotification(tuser, msg)
			If email <> "" Then Call SendOutNotification(email, msg)
			' Completion exits here, so it never reaches the approval or notify-only steps.
			Exit Sub
		Else
			' ECO REVIEW LIST
			If optAprvl1.Enabled = True And optAprvl1.Visible = True Then
				If ColorTranslator.ToOle(optAprvl1.ForeColor) = vbRed Then
					Call SendOutNotification("ECO1NOTFILE", msg)
				End If
			End If
			If optAprvl2.Enabled = True And optAprvl2.Visible = True Then
				If ColorTranslator.ToOle(optAprvl2.ForeColor) = vbRed Then
					Call SendOutNotification("ECO2NOTFILE", msg)
				End If
			End If
			If optAprvl3.Enabled = True And optAprvl3.Visible = True Then
				If ColorTranslator.ToOle(optAprvl3.ForeColor) = vbRed Then
					Call SendOutNotification("ECO3NOTFILE", msg)
				End If
			End If
			If optAprvl4.Enabled = True And optAprvl4.Visible = True Then
				If ColorTranslator.ToOle(optAprvl4.ForeColor) = vbRed Then
					Call SendOutNotification("ECO4NOTFILE", msg)
				End If
			End If
			If optAprvl5.Enabled = True And optAprvl5.Visible = True Then
				If ColorTranslator.ToOle(optAprvl5.ForeColor) = vbRed Then
					Call SendOutNotification("ENGMGR", msg)
				End If
			End If
		End If
		
		' Only notice 1 (NEW/EDIT) goes on to the notify-only step.
		If noticenum = 2 Then Exit Sub
		
		'SEND OUT NOTIFCATION TO THOSE WHO NEED NOTICE
		usermsg = GetLineArg(msg, 1) & TB & GetLineArg(msg, 2) & TB & GetLineArg(msg, 3) & TB & GetLineArg(msg, 4) & TB & GetLineArg(msg, 5) & TB & "(NOTIFY ONLY)"
		
		' Options that are visible but disabled get information only.
		If optAprvl1.Visible = True And optAprvl1.Enabled = False Then
			Call SendOutNotification("ECO1NOTFILE", usermsg)
		End If
		If optAprvl2.Visible = True And optAprvl2.Enabled = False Then
			Call SendOutNotification("ECO2NOTFILE", usermsg)
		End If
		If optAprvl3.Visible = True And optAprvl3.Enabled = False Then
			Call SendOutNotification("ECO3NOTFILE", usermsg)
		End If
		If optAprvl4.Visible = True And optAprvl4.Enabled = False Then
			Call SendOutNotification("ECO4NOTFILE", usermsg)
		End If
		If optAprvl5.Visible = True And optAprvl5.Enabled = False Then
			Call SendOutNotification("ENGMGR", usermsg)
		End If
	End Sub
	
	Public Sub AddToCategory(ByRef oldkey As String, ByRef newkey As String)
		
		On Error Resume Next
		
		Dim tfile As String
		Dim x As Integer
		Dim z As Integer
		Dim z1 As Integer
		Dim y As Integer
		Dim tline As String
		Dim tprefix As String
		Dim temp As String
		Dim trev As String
		Dim temppn As String
		Dim tfound As Boolean
		Dim sky As String
		
		'loop thru files and look for categories
		For Each tfile In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\Categories\", FileIO.SearchOption.SearchTopLevelOnly, "*.TXT")
			Call LoadfiletoList(tfile, frmNull.lstFileSorted)
			If frmNull.lstFileSorted.Items.Count > 0 Then
				tline = frmNull.lstFileSorted.Items(0).ToString
				' A first line without "PREFIX:" means the file is a plain list of document part
				' numbers.
				If GetLineArg(tline, 1) <> "PREFIX:" Then
					'SEE IF NEWKEY IS ALREADY IN LIST
					tfound = False
					For x = 0 To frmNull.lstFileSorted.Items.Count - 1
						tline = frmNull.lstFileSorted.Items(x).ToString
						' The duplicate check compares the converted newkey, so a file that
						' already holds it is left unchanged.
						If GetLineArg(tline, 1) = ConverToDocPN(newkey) Then
							tfound = True
							Exit For
						End If
					Next x
					If tfound = False Then
						For x = 0 To frmNull.lstFileSorted.Items.Count - 1
							tline = frmNull.lstFileSorted.Items(x).ToString
							' When oldkey is found, newkey is appended at the end and the whole
							' list is rewritten. Exit For ensures this happens once per file.
							If ConverDocToPN(tline) = oldkey Then
								frmNull.lstFileSorted.Items.Add(ConverToDocPN(newkey))
								Call WriteFileList(tfile, frmNull.lstFileSorted, False)
								lstUpdtCat.Items.Add(GetFileWithoutExtension(getfilefrompath(tfile)))
								Exit For
							End If
						Next x
					End If
				Else
					'LIST CONTAINS PREFIX CODE
					tline = frmNull.lstFileSorted.Items(0).ToString
					' A prefix category is rebuilt from its prefix code and never written back. It
					' is recorded only if oldkey or newkey appears as a first field.
					tprefix = GetLineArg(tline, 2)
					Call LoadPrefixtoList(tprefix, frmNull.lstFileSorted, True)
					'SEE IF NEWKEY IS ALREADY IN LIST
					For x = 0 To frmNull.lstFileSorted.Items.Count - 1
						tline = frmNull.lstFileSorted.Items(x).ToString
						If (GetLineArg(tline, 1) = oldkey) Or (GetLineArg(frmNull.lstFileSorted.Items(x).ToString, 1) = newkey) Then
							lstUpdtCat.Items.Add(GetFileWithoutExtension(getfilefrompath(tfile)))
							Exit For
						End If
					Next x
				End If
			End If
		Next tfile
	End Sub
End Class
