' Edits one of two per-document lists for the part number in the shared frmAssPN, with the shared
' AssWindowFunction choosing the "Assign" or "Compliance" mode. Load calls LoadAssignments or
' LoadCompliances, copies the matching frmNull list into lstAss, and fills a source list to pick
' from. The add and remove buttons edit lstAss. Closing saves lstAss as a .DAT file named by
' ConverToDocPN under the mode's CONFIG folder. Both globals must be set before the form opens; an
' empty frmAssPN closes it without saving.
Option Strict Off
Option Explicit On
Friend Class frmAss
	Inherits System.Windows.Forms.Form
	
	
	Private Sub frmAss_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		Dim temp2 As String
		Dim temp3 As Integer
		Dim temp4 As String = ""
		Dim tempstr As String
		Dim arg1 As Short
		' Errors are skipped, so an empty source list makes the SelectedIndex = 0 assignment fail
		' quietly and loading carries on.
		On Error Resume Next
		
		If frmAssPN = "" Then
			Me.Close()
			Exit Sub
		End If
		
		SetBounds((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Width) \ 2, _
                (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Height) \ 2, 0, 0, _
                System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
		
		temp2 = frmAssPN
		
		' Only the title is shortened to "root rev N"; file lookups and saves still use the full
		' frmAssPN.
		If Not IncludeRev And IsRevdPN(frmAssPN) Then
			temp2 = GetPNRoot(frmAssPN) & " rev " & GetPNRev(frmAssPN)
		End If
		
		If AssWindowFunction = "Assign" Then
			lstComp.Visible = False
			lstEditors.Visible = True
			Me.Text = temp2 & " Assignees:"
			Label2.Text = "Assignees"
			Label1.Text = "Document Editing Users"
			LoadAssignments(frmAssPN)
			CopyList((frmNull.lstAss), lstAss)
			lstEditors.Items.Clear()
			' Each lstPass line gives the user name as field 1 and numeric flags as field 3. A
			' user is listed only when bit 2 is set: flags 6 gives 6 And 2 = 2 and is kept, while
			' flags 5 gives 0 and is skipped.
			For i = 0 To frmNull.lstPass.Items.Count - 1
				tempstr = frmNull.lstPass.Items.Item(i).ToString
				arg1 = 1
				temp4 = GetLineArg(tempstr, arg1)
				arg1 = 3
				temp3 = CInt(Val(GetLineArg(tempstr, arg1)))
				
				If (temp3 And 2) = 2 Then
					lstEditors.Items.Add((temp4))
				End If
			Next i
			lstEditors.SelectedIndex = 0
		ElseIf AssWindowFunction = "Compliance" Then 
			lstComp.Visible = True
			lstEditors.Visible = False
			Me.Text = temp2 & " Compliances:"
			Label2.Text = "Current Compliances"
			Label1.Text = "Available Compliances"
			LoadCompliances(frmAssPN)
			CopyList((frmNull.lstCompliances), lstAss)
			' In compliance mode the choices come from COMPL.CFG on the network drive rather than
			' from the user list.
			LoadfiletoList((NetworkDrive & "CONFIG\COMPL.CFG"), lstComp)
			lstComp.SelectedIndex = 0
		End If
	End Sub
	
	Private Sub frmAss_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Dim temppn As String
		On Error Resume Next
		
		' This guard also covers the early close in Load, so nothing is written when no part
		' number was given.
		If frmAssPN = "" Then Exit Sub
		
		If AssWindowFunction = "Assign" Then
			
			' An empty list deletes the file instead of writing an empty one, so a missing file
			' means no entries. A failed write is reported, as the window is closing.
			If lstAss.Items.Count > 0 Then
				temppn = NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(frmAssPN) & ".DAT"
				WriteFileListVerbose(temppn, lstAss, False)
			Else
				temppn = NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(frmAssPN) & ".DAT"
				DeleteFile(temppn, False)
			End If
			
		ElseIf AssWindowFunction = "Compliance" Then 
			
			If lstAss.Items.Count > 0 Then
				temppn = NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(frmAssPN) & ".DAT"
				WriteFileListVerbose(temppn, lstAss, False)
			Else
				temppn = NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(frmAssPN) & ".DAT"
				DeleteFile(temppn, False)
			End If
		End If
	End Sub
	
	Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
		Dim j As Integer
		
		On Error Resume Next
		
		' The selected item is added only if no existing entry has the same text, so duplicates
		' are ignored.
		If AssWindowFunction = "Assign" Then
			For j = 0 To lstAss.Items.Count - 1
				If lstAss.Items(j).ToString = lstEditors.Items(lstEditors.SelectedIndex).ToString Then
					Exit Sub
				End If
			Next j
			lstAss.Items.Add(lstEditors.Items(lstEditors.SelectedIndex))
			lstAss.Refresh()
			
		Else
			
			For j = 0 To lstAss.Items.Count - 1
				If lstAss.Items(j).ToString = lstComp.Items(lstComp.SelectedIndex).ToString Then
					Exit Sub
				End If
			Next j
			lstAss.Items.Add(lstComp.Items(lstComp.SelectedIndex))
			lstAss.Refresh()
		End If
	End Sub
	
	Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
		On Error Resume Next
		
		' If nothing is selected, RemoveAt(-1) fails and the error is skipped.
		lstAss.Items.RemoveAt(lstAss.SelectedIndex)
		
		lstAss.Refresh()
		
		' Emptying the list deletes the saved file at once, without waiting for the window to
		' close.
		If lstAss.Items.Count = 0 Then
			If AssWindowFunction = "Assign" Then
				
				If System.IO.File.Exists((NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(frmAssPN) & ".DAT")) Then
					Kill((NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(frmAssPN) & ".DAT"))
				End If
			ElseIf AssWindowFunction = "Compliance" Then 
				
				If System.IO.File.Exists((NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(frmAssPN) & ".DAT")) Then
					Kill((NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(frmAssPN) & ".DAT"))
				End If
			End If
		End If
	End Sub
	
	Private Sub Command3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command3.Click
		On Error Resume Next
		
		Me.Close()
	End Sub
End Class
