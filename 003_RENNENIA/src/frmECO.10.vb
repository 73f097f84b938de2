' Manages the change-effects list and the closing of an ECO on this form. The mouse-enter handlers
' set HelpID for context help. lstChgAfcts_MouseDown stores the clicked row and its selection
' state in currentindex and currentstate, and MouseUp uses those values to select or clear that
' row's parents and children by indentation. MakeNewPartNumber marks the old part pending and
' builds a part record for the new number. CloseECO works in order: it updates where-used lists or
' BOMs by ECO type, then rewrites category files, then closes each ListClose entry and waits on
' readytocontinue, and finally refreshes the other forms and closes this one.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports System.Drawing
Partial Friend Class frmECO
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Its text is passed to ECOnotify when the ECO is closed.
	''' </summary>
	Public WithEvents lblNewRev As System.Windows.Forms.Label
	
	
	''' <summary>
	''' Records the help topic for the control under the mouse; any error is ignored.
	''' </summary>
	Private Sub lblOldDesc_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldDesc.MouseEnter
		On Error Resume Next
		HelpID = "FillOutECOForm"
	End Sub
	
	Private Sub lblOldPart_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldPart.MouseEnter
		On Error Resume Next
		HelpID = "FillOutECOForm"
	End Sub
	
	Private Sub lblOpenBy_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOpenBy.MouseEnter
		On Error Resume Next
		HelpID = "ViewECO"
	End Sub
	
	Private Sub lstChgAfcts_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles lstChgAfcts.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = Keys.F1 Then 'Help
			LaunchUserHelp()
		Else
			' Delete works only while a new type-7 ECO is being edited. The list must have more
			' than two items, and the first selected index must not be 0, so the top row can never
			' be deleted this way.
			If NewECOinProgress And KeyCode = Keys.Delete And ECOeditMode And ECOType = 7 Then
				If lstChgAfcts.SelectedItems.Count > 0 Then
					If lstChgAfcts.Items.Count > 2 And lstChgAfcts.SelectedIndices(0) > 0 Then
						RemoveSelectedListboxItems(lstChgAfcts)
					End If
				End If
			End If
		End If
	End Sub
	
	Private Sub lstChgAfcts_MouseDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstChgAfcts.MouseDown
		On Error Resume Next
		' Row tracking applies only to type-1 ECOs that allow downrev; otherwise the stored index
		' and state are left as they were.
		If ECOType <> 1 Then Exit Sub
		If AllowDownrev = False Then Exit Sub
		currentindex = lstChgAfcts.IndexFromPoint(New Point(e.X, e.Y))
		If lstChgAfcts.GetSelected(currentindex) Then
			currentstate = True
		Else
			currentstate = False
		End If
		
	End Sub
	
	Private Sub lstChgAfcts_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstChgAfcts.MouseEnter
		On Error Resume Next
		HelpID = "EffectOfChange"
	End Sub
	
	Private Sub lstChgAfcts_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstChgAfcts.MouseUp
		Dim index As Integer
		Dim indentlevel As Integer
		Dim selected As Boolean
		Dim i As Integer
		On Error Resume Next
		If ECOType = 1 Then
			' If downrev is not allowed, every row is reselected, so the user cannot clear any of
			' them.
			If AllowDownrev = False Then
				For i = 0 To lstChgAfcts.Items.Count - 1
					lstChgAfcts.SetSelected(i, True)
				Next i
				Exit Sub
			End If
			selected = False
			index = currentindex
			If currentstate = True Then
				selected = True
			Else
				selected = False
			End If
			' Indentation sets the hierarchy. Walking upward, each row shallower than the current
			' level is treated as an ancestor, gets the same state, and becomes the new level. The
			' walk stops at the first row that is not shallower.
			indentlevel = GetIndents(lstChgAfcts.Items.Item(index).ToString)
			If index > 0 Then
				For i = index - 1 To 0 Step -1
					If GetIndents(lstChgAfcts.Items.Item(i).ToString) < indentlevel Then
						If selected Then
							lstChgAfcts.SetSelected(i, True)
						Else
							lstChgAfcts.SetSelected(i, False)
						End If
						indentlevel = GetIndents(lstChgAfcts.Items.Item(i).ToString)
					Else
						Exit For
					End If
				Next i
			End If
			' The downward walk compares against the level left by the upward walk, not the
			' clicked row's own level. For indents [0,1,2,1,0] with a click on index 2, rows 1 and
			' 0 are set and the level drops to 0. Row 3 (indent 1 > 0) is then set, and the walk
			' stops at row 4.
			If index < lstChgAfcts.Items.Count - 1 Then
				For i = index + 1 To lstChgAfcts.Items.Count - 1
					If GetIndents(lstChgAfcts.Items.Item(i).ToString) > indentlevel Then
						If selected Then
							lstChgAfcts.SetSelected(i, True)
						Else
							lstChgAfcts.SetSelected(i, False)
						End If
					Else
						Exit For
					End If
				Next i
			End If
		ElseIf ECOType = 7 Then
			'drop out
		End If
	End Sub
	
	
	Private Sub MakeNewPartNumber(ByRef newrev As String, ByRef Description As String, ByRef oldrev As String)
		On Error Resume Next
		Dim i As MsgBoxResult
		' Description is ByRef, so the caller's text is also cut to 60 characters.
		If Len(Description) > 60 Then
			Description = Microsoft.VisualBasic.Left(Description, 60)
		End If
		If ECOType = 2 Or ECOType = 1 Then
			' For types 1 and 2, the old revision's assignment file is copied under the new
			' document number if it exists.
			If System.IO.File.Exists(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(oldrev) & ".DAT") = True Then
				FileCopy(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(oldrev) & ".DAT", NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(newrev) & ".DAT")
			End If
			CurPart = GetPartAttribs(oldrev)
			
			CurPart.status = CmpnyECOname & " pending"
			CurPart.statby = UserName
			SetPartAttribs(CurPart, oldrev)
			
			
			CurPart.pn = newrev
			CurPart.desc = Description
			' Notes are carried to the new number unless the user answers No.
			If CurPart.note <> "" Then
				i = MsgBox("Copy '" & oldrev & "' notes to '" & newrev & "'?  (Notes: " & CurPart.note & ")", MsgBoxStyle.YesNo)
				If i = MsgBoxResult.No Then
					CurPart.note = ""
				End If
			End If
			
			SetPartAttribs(CurPart, oldrev)
			
			
			Logevent("NEW", CmpnyECOname & " PART", newrev)
		Else
			' For other types, the old part is only marked pending by the current user.
			CurPart = GetPartAttribs(oldrev)
			CurPart.status = CmpnyECOname & " pending"
			CurPart.statby = UserName
			SetPartAttribs(CurPart, oldrev)
		End If
	End Sub
	
	
	''' <summary>
	''' ApproveCode is used to remove the approval if the where-used search fails. silently
	''' suppresses the category prompts.
	''' </summary>
	Private Sub CloseECO(ByRef ApproveCode As String, ByRef silently As Boolean)
		Dim rev As String
		Dim closedate As String
		Dim oldtag As String
		Dim i As Integer
		Dim j As Integer
		Dim CloseTag As String
		Dim begrev As String
		Dim Endrev As String
		Dim answer As MsgBoxResult
		Dim ii As Integer

		On Error Resume Next

		Cursor.Current = Cursors.WaitCursor

		lstUpdtCat.Items.Clear()

		' For type 2, the list is seeded with "DOCCORRECTION" before AllWhereUsed fills it. A
		' False result re-enables the form, clears lblClose, and returns without closing anything.
		If ECOType = 2 Then
			Me.Enabled = False
			lstChgAfcts.Items.Clear()
			lstChgAfcts.Items.Add("DOCCORRECTION")
			Cursor.Current = Cursors.WaitCursor
			Application.DoEvents()


			Dim bln As Boolean = AllWhereUsed(lblOldPart.Text, lstChgAfcts, False, False)
			If bln = False Then
				Me.Enabled = True
				lblClose.Text = ""
				If ApproveCode <> "" Then
					RemoveApproval(Trim(lblNewPart.Text), ApproveCode)
				End If
				Me.Select()
				Exit Sub
			Else
				UpdatelstChgAfctsB()
				AutoUpdateBOMs(silently)
			End If
		ElseIf ECOType = 7 Then
			Me.Enabled = False
			Cursor.Current = Cursors.WaitCursor
			Application.DoEvents()
			AutoUpdatePNsubBOMs()
		End If


		Cursor.Current = Cursors.WaitCursor
		MakeCloseList()

		' closedate keeps the old lblClose text. CloseTag is the current date and time written to
		' lblCloseDate.
		closedate = lblClose.Text
		lblCloseDate.Text = Today & " " & TimeOfDay
		CloseTag = lblCloseDate.Text
		oldtag = lblOldPart.Text
		Cursor.Current = Cursors.WaitCursor

		ECOnotify(Trim(lblNewPart.Text), lblNewRev.Text, 3)

		' For types 1 and 2, every ListClose entry is checked against every category named in
		' CAT.CFG. A leading "-" is removed before the begin and end revisions are parsed.
		If ECOType = 1 Or ECOType = 2 Then
			LoadfiletoList(NetworkDrive & "CONFIG\CAT.CFG", lstSorted)

			For i = 0 To ListClose.Items.Count - 1
				If Microsoft.VisualBasic.Left(ListClose.Items(i).ToString, 1) = "-" Then
					begrev = GetBegrevFromStr(Microsoft.VisualBasic.Right(ListClose.Items(i).ToString, Len(ListClose.Items(i)) - 1))
					Endrev = GetEndrevFromStr(Microsoft.VisualBasic.Right(ListClose.Items(i).ToString, Len(ListClose.Items(i)) - 1))
				Else
					begrev = GetBegrevFromStr(ListClose.Items(i).ToString)
					Endrev = GetEndrevFromStr(ListClose.Items(i).ToString)
				End If

				For j = 0 To lstSorted.Items.Count - 1
					Dim lFoundOldPosition As Integer = -1
					Dim bFoundNew As Boolean = False
					LoadfiletoList(NetworkDrive & "CONFIG\Categories\" & lstSorted.Items(j).ToString & ".TXT", lstFile)
					If lstFile.Items.Count > 0 Then
						' Category files whose first line has "PREFIX:" as argument 1 are skipped
						' and not rewritten.
						If GetLineArg(lstFile.Items(0).ToString, 1) <> "PREFIX:" Then
							' lFoundOldPosition ends at the last line that matches the old
							' revision. bFoundNew is set if any line matches the new revision.
							For ii = 0 To lstFile.Items.Count - 1
								If begrev = ConverDocToPN(lstFile.Items(ii).ToString) Then
									lFoundOldPosition = ii
								End If
								If Endrev = ConverDocToPN(lstFile.Items(ii).ToString) Then
									bFoundNew = True
								End If
							Next ii
							' Old revision present and new revision absent: without AllowDownrev,
							' the old line is replaced in place. With it, a silent run inserts
							' after the old line, and an interactive run asks first whether to add
							' or replace. The inserted text comes from CurrentKey, not Endrev.
							If lFoundOldPosition <> -1 And bFoundNew = False Then
								Cursor.Current = Cursors.Default
								If AllowDownrev = True Then
									If silently = False Then
										answer = MsgBox("Old revision '" & begrev & "' found in category '" & lstSorted.Items(j).ToString & "'.  Add or replace with new revision?", MsgBoxStyle.YesNo)
										If answer = MsgBoxResult.Yes Then
											GetDescription((Endrev))
											answer = MsgBox("REPLACE old revision with new revision?  (NO to ADD new revision to category)", MsgBoxStyle.YesNo)
											If answer = MsgBoxResult.Yes Then
												VB6.SetItemString(lstFile, lFoundOldPosition, ConverToDocPN(CurrentKey))
											Else
												lstFile.Items.Insert(lFoundOldPosition + 1, ConverToDocPN(CurrentKey))
											End If
										End If
									Else
										lstFile.Items.Insert(lFoundOldPosition + 1, ConverToDocPN(CurrentKey))
									End If
								Else
									VB6.SetItemString(lstFile, lFoundOldPosition, ConverToDocPN(CurrentKey))
								End If
								Cursor.Current = Cursors.WaitCursor
							ElseIf lFoundOldPosition <> -1 And bFoundNew = True Then
								If AllowDownrev = True Then
									If silently = False Then
										answer = MsgBox("Old revision '" & begrev & "' still in category '" & lstSorted.Items(j).ToString & "'.  Remove?", MsgBoxStyle.YesNo)
										If answer = MsgBoxResult.Yes Then
											lstFile.Items.RemoveAt(lFoundOldPosition)
											lstFile.Refresh()
										End If
									End If
								Else
									lstFile.Items.RemoveAt(lFoundOldPosition)
									lstFile.Refresh()
								End If
							End If
							' The file is rewritten on every pass, whether or not it changed.
							WriteFileList(NetworkDrive & "CONFIG\Categories\" & lstSorted.Items(j).ToString & ".TXT", lstFile, False)
						End If

					End If
				Next j
			Next i
		End If

		For i = 0 To ListClose.Items.Count - 1
			' Entries without "-" are fully closed: approvals are loaded, assignments removed, and
			' the part closed out. Entries with "-" only lose their assignments.
			If Microsoft.VisualBasic.Left(ListClose.Items(i).ToString, 1) <> "-" Then
				Cursor.Current = Cursors.WaitCursor
				Application.DoEvents()
				rev = GetEndrevFromStr(ListClose.Items(i).ToString)
				begrev = GetBegrevFromStr(ListClose.Items(i).ToString)
				LoadApprovalFile(rev)
				Cursor.Current = Cursors.WaitCursor
				Application.DoEvents()
				RemoveAssignments((lblOpenBy.Text), rev, begrev, silently)
				Cursor.Current = Cursors.WaitCursor
				Application.DoEvents()
				readytocontinue = False
				CloseoutPN(ListClose.Items(i).ToString, CloseTag, closedate)
			Else
				rev = GetEndrevFromStr(Microsoft.VisualBasic.Right(ListClose.Items(i).ToString, Len(ListClose.Items(i)) - 1))
				begrev = GetBegrevFromStr(Microsoft.VisualBasic.Right(ListClose.Items(i).ToString, Len(ListClose.Items(i)) - 1))
				readytocontinue = False 'this should be true even with no assignments and will never be reached
				RemoveAssignments((lblOpenBy.Text), rev, begrev, silently)
			End If
			' Messages are pumped until readytocontinue is True. This method only sets it False,
			' so leaving the loop depends on code that runs during DoEvents.
			Do Until readytocontinue = True
				Cursor.Current = Cursors.WaitCursor
				Application.DoEvents()
			Loop
		Next i

		UpdateOpenECOList()

		frmPDM.Enabled = True
		frmDocs.Enabled = True
		Me.Enabled = True


		' IncludeRev decides whether the message names the full old part text or only its root.
		If IncludeRev = True Then
			MsgBox("This action closes out " & CmpnyECOname & " for '" & oldtag & "'.")
		Else
			MsgBox("This action closes out " & CmpnyECOname & " for '" & GetPNRoot(oldtag) & "'.")
		End If


		UpdateOpenECOList()

		frmDocs.clearbuttons()

		' Replays a node click and a left mouse-up on frmDocs' selected node so that its view
		' reflects the closed ECO.
		Dim myNodey As TreeNode
		myNodey = frmDocs.TreeView1.SelectedNode
		If myNodey IsNot Nothing Then
			frmDocs.TreeView1_NodeClick(frmDocs.TreeView1, New System.Windows.Forms.TreeNodeMouseClickEventArgs(myNodey, MouseButtons.None, 0, 0, 0))
			Application.DoEvents()
			frmDocs.TreeView1_MouseUp(frmDocs.TreeView1, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
			Application.DoEvents()
		End If
		' After this form closes, frmMyECOs is brought forward if it is showing.
		Me.Close()
		If frmMyECOs.Visible = True Then
			frmMyECOs.Activate()
		End If
		Cursor.Current = Cursors.Default
	End Sub
 
End Class
