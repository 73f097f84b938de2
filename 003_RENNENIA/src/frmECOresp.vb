Option Strict Off
Option Explicit On

''' <summary>
''' An approver's response to the ECO open in frmECO, for the group frmECO.ApproveButtonAction
''' names in CurrentAprCode/CurrentAprGrp. It lists the approval history (the lines after "*****"
''' in frmECO.lstApprovals). Shown modally it edits lstApprovals, which the caller then saves:
''' Approve puts "code user" + TB + "1" at the top (a green discussion mark), Disapprove puts
''' "code user" + TB + "3" (a red one, so the group stays unapproved), Respond only adds the
''' text. Each adds a dated history entry with the response text. Shown modelessly it only lists.
''' </summary>
Friend Class frmECOresp
	Inherits System.Windows.Forms.Form

	Private Sub frmECOresp_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
		On Error Resume Next
		Dim i As Integer
		If Not Me.Visible Then Exit Sub
		Me.Text = CmpnyECOname & " Response - " & CurrentAprGrp
		lblGroup.Text = currentapprover & " for '" & CurrentAprGrp & "'"
		lstHist.Items.Clear()
		i = StringInList(frmECO.lstApprovals, "*****", True, 0)
		If i > -1 Then
			For i = i + 1 To frmECO.lstApprovals.Items.Count - 1
				lstHist.Items.Add(frmECO.lstApprovals.Items(i))
			Next i
		End If
		txtResp.Text = ""
		txtResp.ReadOnly = Not Me.Modal
		cmdRespond.Enabled = Me.Modal
		' The author answers but does not sign off for a group.
		cmdApprove.Enabled = Me.Modal And CurrentAprCode <> "" And CurrentAprGrp <> "ECO Author"
		cmdDisapprove.Enabled = cmdApprove.Enabled
	End Sub

	''' <summary>
	''' Logs the response under "*****". A statusline replaces the group's status lines above it.
	''' </summary>
	Private Sub Respond(ByVal action As String, ByVal statusline As String)
		Dim i As Integer
		If statusline <> "" Then
			i = StringInList(frmECO.lstApprovals, "*****", True, 0)
			If i = -1 Then i = frmECO.lstApprovals.Items.Count
			For i = i - 1 To 0 Step -1
				If Microsoft.VisualBasic.Left(frmECO.lstApprovals.Items(i).ToString, 2) = CurrentAprCode & " " Then frmECO.lstApprovals.Items.RemoveAt(i)
			Next i
			frmECO.lstApprovals.Items.Insert(0, statusline)
		End If
		frmECO.AddtoApprovals(UserName & ", " & CurrentAprGrp & ", " & action & ", " & Today & " " & TimeOfDay & IIf(Trim(txtResp.Text) = "", "", ", " & Replace(Trim(txtResp.Text), vbCrLf, " ")))
		Me.Close()
	End Sub

	Private Sub cmdApprove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApprove.Click
		' As with a left-click approval, "~W" marks an approval given after the work was done.
		If frmECO.chkDone.Checked Then
			Respond("Approve", CurrentAprCode & " " & UserName & TB & "~W" & TB & "1")
		Else
			Respond("Approve", CurrentAprCode & " " & UserName & TB & "1")
		End If
	End Sub

	Private Sub cmdDisapprove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDisapprove.Click
		Respond("Disapprove", CurrentAprCode & " " & UserName & TB & "3")
	End Sub

	Private Sub cmdRespond_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRespond.Click
		Respond("Respond", "")
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
End Class
