Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form
	
	Private a As Boolean
	
	Private Sub cmdUserApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUserApply.Click
		
		Dim resp As MsgBoxResult
		
		Dim isrch, i, j As Integer
		Dim pass As String
		Dim dbpath As String
		
		
		On Error Resume Next
		
		If txtPassword2.Visible = True And txtPassword.Text <> txtPassword2.Text Then
			MsgBox("Password not confirmed.  Try again.")
			txtPassword2.Text = ""
			txtPassword.Text = ""
			txtPassword.Focus()
			Exit Sub
		End If
		' Editing an existing user (confirm box hidden) who is the signed-in user: the box this
		' message ties to administrative rights is forced back on, and saving carries on with it
		' set.
		If txtPassword2.Visible = False And lblUsername.Text = UserName And Check1(14).CheckState = System.Windows.Forms.CheckState.Unchecked Then
			MsgBox("Current administrator cannot remove themselves from having administrative rights.  To relinquish administrative rights, log in as a different or create another administrator to remove you.")
			Check1(14).CheckState = System.Windows.Forms.CheckState.Checked
		End If
		
		Cursor.Current = Cursors.WaitCursor
		' Each permission box adds its CheckState times its own power-of-two weight into one
		' access number; for example, only boxes 14 and 12 checked gives 16 + 1 = 17.
		axlev = (Check1(14).CheckState * 16) + (Check1(0).CheckState * 65536) + (Check1(1).CheckState * 8) + (Check1(2).CheckState * 4) + (Check1(3).CheckState * 2) + (Check1(4).CheckState * 8192) + (Check1(6).CheckState * 256) + (Check1(7).CheckState * 512) + (Check1(8).CheckState * 1024) + (Check1(9).CheckState * 2048) + (Check1(15).CheckState * 4096) + (Check1(10).CheckState * 128) + (Check1(11).CheckState * 16384) + (Check1(12).CheckState * 1) + (Check1(13).CheckState * 32) + (Check1(5).CheckState * 64) + (Check1(16).CheckState * 32768) + (chkECRs.CheckState * 131072)
		
		pass = ""
		' A visible username label means an existing user is being edited, so the matching record
		' is replaced in place; otherwise a new record built from the typed username is added to
		' the list.
		If lblUsername.Visible = True Then
			For isrch = 0 To frmNull.lstPass.Items.Count - 1
				' A record matches when it begins with the username followed by TB, so a name that
				' is only a prefix of another name does not match.
				If lblUsername.Text & TB = Microsoft.VisualBasic.Left(frmNull.lstPass.Items(isrch).ToString, 1 + Len(lblUsername.Text)) Then
					pass = lblUsername.Text & TB & txtPassword.Text & TB & Trim(Str(axlev)) & TB & txtFullName.Text & TB & txtLoc.Text & TB & txtUserEmail.Text
					VB6.SetItemString(frmNull.lstPass, isrch, pass)
					' Editing the signed-in user also updates the in-memory level, so the new
					' rights apply without signing in again.
					If UserName = lblUsername.Text Then
						level = axlev
					End If
					frmPDM.Timer1_Tick(Nothing, New System.EventArgs())
					Exit For
				End If
			Next 
		Else
			pass = txtUsername.Text & TB & txtPassword.Text & TB & Trim(Str(axlev)) & TB & txtFullName.Text & TB & txtLoc.Text & TB & txtUserEmail.Text
			
			frmNull.lstPass.Items.Add((pass))
		End If
		
		loadecofile()
		
		WritePassFileList(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstPass, False)
		
		' The record is copied to every other database listed in dblist.dat, where field 2 of each
		' entry is its root path and SAMPLE maps to the local sample database.
		If pass <> vbNullString And File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then
			LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", frmNull.lstDBs)
			For i = 0 To frmNull.lstDBs.Items.Count - 1
				dbpath = frmNull.lstDBs.Items(i).ToString
				dbpath = Trim(UCase(GetLineArg(dbpath, 2)))
				If dbpath = "SAMPLE" Then dbpath = LocalDataPath & "SAMPLEDB\"
				
				' The current database is skipped because its password file was already written
				' above.
				If dbpath <> Trim(UCase(NetworkDrive)) Then
					
					' A password file with the same modified date as the current one is treated as
					' already in step and is left alone.
					If GetFileDateModified(dbpath & "CONFIG\PCHECK2.PSW") <> GetFileDateModified(NetworkDrive & "CONFIG\PCHECK2.PSW") Then
						' This reuses lstPass for the other database's records, overwriting the
						' current list; the reload after the loop restores it.
						LoadPassfile(dbpath & "CONFIG\PCHECK2.PSW", frmNull.lstPass)
						' StringInList returns -1 when no record starts with the username and TB,
						' which selects the add branch instead of the update branch.
						j = StringInList(frmNull.lstPass, GetLineArg(pass, 1) & TB, True, 0)
						If j > -1 Then
							resp = MsgBox("The username exists in another database, named '" & GetLineArg(frmNull.lstDBs.Items(i).ToString, 1) & "'.  Update User-access file in this database as well?", MsgBoxStyle.YesNo)
							If resp = MsgBoxResult.Yes Then
								' The matching line is replaced and the whole file is rewritten,
								' so other users in that database are kept.
								VB6.SetItemString(frmNull.lstPass, j, pass)
								WritePassFileList(dbpath & "CONFIG\PCHECK2.PSW", frmNull.lstPass, False)
							End If
						Else
							resp = MsgBox("The username does not exist in another database, named '" & GetLineArg(frmNull.lstDBs.Items(i).ToString, 1) & "'.  Add username to the User-access file in this database as well?", MsgBoxStyle.YesNo)
							If resp = MsgBoxResult.Yes Then
								WritePassFileLine(dbpath & "CONFIG\PCHECK2.PSW", pass, True)
							End If
						End If
					End If
				End If
			Next 
			LoadPassfile(NetworkDrive & "CONFIG\PCHECK2.PSW", frmNull.lstPass)
		End If
		
		' The user list is rebuilt from the reloaded records, then the previously selected user is
		' selected again.
		updateuserlist()
		lstUser.SelectedIndex = userindex
		
		Cursor.Current = Cursors.Default
	End Sub
	
	''' <summary>
	''' Acts as a push button: a checked state is reset at once, and the reset raises this event
	''' again in the unchecked state, which is the pass that does the work.
	''' </summary>
	Private Sub cmdViewArchive_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewArchive.CheckStateChanged
		Dim archivetype As String
		
		On Error Resume Next
		If cmdViewArchive.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdViewArchive.CheckState = System.Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If
		' Field 1 of the selected log entry is the archive file name; its text picks the list
		' format below.
		archivetype = GetLineArg(lstLog.Items(lstLog.SelectedIndex).ToString, 1)
		
		' The checks run in order, so a name that contains both LOG and XFR is shown as ACTIVITY.
		If InStr(UCase(archivetype), "LOG") > 0 Then
			MakeLogList(NetworkDrive & "CONFIG\logs\" & archivetype, "ACTIVITY")
			
		ElseIf InStr(UCase(archivetype), "XFR") > 0 Then 
			MakeLogList(NetworkDrive & "CONFIG\logs\" & archivetype, "IMPORT")
			
		ElseIf InStr(UCase(archivetype), "USR") > 0 Then 
			MakeLogList(NetworkDrive & "CONFIG\logs\" & archivetype, "SIGNIN")
		End If
	End Sub
	''' <summary>
	''' The shared handler for the button array: indexes 0, 2 and 3 show the current activity,
	''' transfer and user logs; indexes 4, 6 and 7 archive and clear them.
	''' </summary>
	Private Sub cmdViewLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewLog.CheckStateChanged
		Dim Index As Short = cmdViewLog.GetIndex(eventSender)
		Dim resp As MsgBoxResult
		Dim fname As String
		Dim i, ifile As Integer
		
		On Error Resume Next
		If cmdViewLog(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdViewLog(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
			Exit Sub
		End If
		If Index = 0 Then
			cmdViewArchive.Enabled = False
			MakeLogList(NetworkDrive & "CONFIG\logs\log.DAT", "ACTIVITY")
		ElseIf Index = 2 Then 
			cmdViewArchive.Enabled = False
			MakeLogList(NetworkDrive & "CONFIG\logs\xfr.DAT", "IMPORT")
		ElseIf Index = 3 Then 
			cmdViewArchive.Enabled = False
			MakeLogList(NetworkDrive & "CONFIG\logs\usr.DAT", "SIGNIN")
		Else
			cmdViewArchive.Enabled = False
			
			If Index = 4 Then
				resp = MsgBox("This action will archive and clear the current activity log.  Continue?", MsgBoxStyle.YesNo)
			ElseIf Index = 6 Then 
				resp = MsgBox("This action will archive and clear the current file transfer log.  Continue?", MsgBoxStyle.YesNo)
			ElseIf Index = 7 Then 
				resp = MsgBox("This action will archive and clear the current user log.  Continue?", MsgBoxStyle.YesNo)
			End If
			' Only an explicit No aborts; any other index leaves resp at its default, passes this
			' check and then matches no branch.
			If resp = MsgBoxResult.No Then
				Exit Sub
			End If
			Cursor.Current = Cursors.WaitCursor
			
			' The new archive number is one more than the highest numeric suffix among the listed
			' files; with log.DAT, log1.DAT and log3.DAT the bare log.DAT has no suffix and is
			' skipped, so log4.DAT is created.
			ifile = 0
			If Index = 4 Then
				For i = 0 To lstLog.Items.Count - 1
					fname = lstLog.Items(i).ToString
					fname = Microsoft.VisualBasic.Left(fname, VB.InStr(fname, ".") - 1)
					If UCase(Microsoft.VisualBasic.Left(fname, Len("log"))) = UCase("log") Then
						If Len(fname) > Len("log") Then
							fname = VB.Right(fname, Len(fname) - Len("log"))
							If Val(fname) > ifile Then
								ifile = Val(fname)
							End If
						End If
					End If
				Next 
				
				ifile = ifile + 1
				fname = NetworkDrive & "CONFIG\logs\log" & Trim(Str(ifile)) & ".DAT"
				' An existing target is never overwritten; the user gets an error message and the
				' current log stays.
				If Not File.Exists(fname) Then
					FileCopy(NetworkDrive & "CONFIG\logs\log.DAT", fname)
					System.Windows.Forms.Application.DoEvents()
					' The live log is deleted only once the copy is confirmed on disk, so a failed
					' copy loses no entries; because errors are ignored, a failed delete leaves it
					' in place.
					If File.Exists(fname) Then
						DeleteFile(NetworkDrive & "CONFIG\logs\log.DAT", False)
					End If
					System.Windows.Forms.Application.DoEvents()
					' The log list is reloaded so the new archive appears and the next numbering
					' sees it.
					LoadLogs()
					
				Else
					MsgBox("Error in making activity archive.")
				End If
				
			ElseIf Index = 6 Then 
				
				
				' Same numbering and copy-then-delete steps as the activity log, using the xfr
				' prefix.
				For i = 0 To lstLog.Items.Count - 1
					fname = lstLog.Items(i).ToString
					fname = Microsoft.VisualBasic.Left(fname, VB.InStr(fname, ".") - 1)
					If UCase(Microsoft.VisualBasic.Left(fname, Len("xfr"))) = UCase("xfr") Then
						If Len(fname) > Len("xfr") Then
							fname = VB.Right(fname, Len(fname) - Len("xfr"))
							If Val(fname) > ifile Then
								ifile = Val(fname)
							End If
						End If
					End If
				Next 
				
				ifile = ifile + 1
				fname = NetworkDrive & "CONFIG\logs\xfr" & Trim(Str(ifile)) & ".DAT"
				If Not File.Exists(fname) Then
					FileCopy(NetworkDrive & "CONFIG\logs\xfr.DAT", fname)
					System.Windows.Forms.Application.DoEvents()
					If File.Exists(fname) Then
						DeleteFile(NetworkDrive & "CONFIG\logs\xfr.DAT", False)
					End If
					System.Windows.Forms.Application.DoEvents()
					LoadLogs()
					
				Else
					MsgBox("Error in making file transfer archive.")
				End If
			ElseIf Index = 7 Then 
				
				' Same numbering and copy-then-delete steps, using the usr prefix for the user
				' log.
				For i = 0 To lstLog.Items.Count - 1
					fname = lstLog.Items(i).ToString
					fname = Microsoft.VisualBasic.Left(fname, VB.InStr(fname, ".") - 1)
					If UCase(Microsoft.VisualBasic.Left(fname, Len("usr"))) = UCase("usr") Then
						If Len(fname) > Len("usr") Then
							fname = VB.Right(fname, Len(fname) - Len("usr"))
							If Val(fname) > ifile Then
								ifile = Val(fname)
							End If
						End If
					End If
				Next 
				
				ifile = ifile + 1
				fname = NetworkDrive & "CONFIG\logs\usr" & Trim(Str(ifile)) & ".DAT"
				If Not File.Exists(fname) Then
					FileCopy(NetworkDrive & "CONFIG\logs\usr.DAT", fname)
					System.Windows.Forms.Application.DoEvents()
					If File.Exists(fname) Then
						DeleteFile(NetworkDrive & "CONFIG\logs\usr.DAT", False)
					End If
					System.Windows.Forms.Application.DoEvents()
					LoadLogs()
					
				Else
					MsgBox("Error in making user archive.")
				End If
			End If
		End If
		Cursor.Current = Cursors.Default
	End Sub
End Class
