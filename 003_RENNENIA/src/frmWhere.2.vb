' Manages the option boxes of a where-used search form, keeping the search command enabled only
' when a complete set of criteria is present. Check2, Check3, Check4 and chkAllBOMs act as one
' group: checking one clears the others, and a mouse release that would leave none checked
' re-checks the clicked box. Check8 to Check11 pick the category that fills cmbList, and each
' click also clears its siblings and ChkUOM and chkECO. A separate rule built on Text2 and Check5,
' Check6, Check7, Check12 and Check13 also sets cmdSearch.Enabled, so whichever handler ran last
' decides it. Every handler clears lblSearch when it changes the criteria.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Class frmWhere
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public WithEvents cmdSearch As System.Windows.Forms.CheckBox
	Public WithEvents Check11 As System.Windows.Forms.CheckBox
	Public WithEvents Check10 As System.Windows.Forms.CheckBox
	Public WithEvents Check9 As System.Windows.Forms.CheckBox
	Public WithEvents Check8 As System.Windows.Forms.CheckBox
	''' <summary>
	''' Holds the values for the category chosen by Check8 to Check11, either loaded from a config
	''' file or built from frmNull.lstPass.
	''' </summary>
	Public WithEvents cmbList As System.Windows.Forms.ComboBox
	Public WithEvents lblList As System.Windows.Forms.Label
	''' <summary>
	''' Hidden whenever Check2, Check3 or Check4 becomes checked; nothing here makes it visible
	''' again.
	''' </summary>
	Public WithEvents chkLatest As System.Windows.Forms.CheckBox
	Public WithEvents Check3 As System.Windows.Forms.CheckBox
	Public WithEvents Check4 As System.Windows.Forms.CheckBox
	Public WithEvents chkAllBOMs As System.Windows.Forms.CheckBox
	Public WithEvents Check2 As System.Windows.Forms.CheckBox
	Public WithEvents Check13 As System.Windows.Forms.CheckBox
	Public WithEvents Check12 As System.Windows.Forms.CheckBox
#End Region

	''' <summary>
	''' Turns the compliance category on or off, then re-checks whether a search is possible.
	''' </summary>
	Private Sub Check10_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check10.MouseUp
		On Error Resume Next
		' Clearing the text first keeps a value picked under another category from carrying over
		' into the new list.
		cmbList.Text = ""
		If Check10.CheckState = System.Windows.Forms.CheckState.Checked Then
			lblList.Text = "Compliances"

			Call PDM1.Loadfiletocombo(NetworkDrive & "CONFIG\COMPL.CFG", cmbList)
		Else
			lblList.Text = ""
			cmbList.Items.Clear()
		End If

		' Setting CheckState in code raises no MouseUp, so the sibling handlers do not run and
		' cmbList keeps the list loaded here.
		Check9.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check11.CheckState = System.Windows.Forms.CheckState.Unchecked
		ChkUOM.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO.CheckState = System.Windows.Forms.CheckState.Unchecked

		' DropDown style lets the user type a value that is not in the list; cmbList_TextChanged
		' re-checks the search state as they type.
		cmbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown


		' CheckState values are Unchecked 0, Checked 1 and Indeterminate 2, so a sum above zero
		' means at least one category box is set. Example: Check10 checked and cmbList empty gives
		' 1 but an empty text, so cmdSearch stays disabled.
		If cmbList.Text <> "" And (Check8.CheckState + Check9.CheckState + Check10.CheckState + Check11.CheckState + ChkUOM.CheckState + chkECO.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	''' <summary>
	''' Fills cmbList with the user numbers from frmNull.lstPass whose group value has bit 2 set.
	''' Nothing here reads a config file.
	''' </summary>
	Private Sub Check11_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check11.MouseUp

		Dim OneLine As String

		Dim CNT As Integer
		Dim ThisUserNumber As String
		Dim ThisUserGroup As Integer

		On Error Resume Next
		cmbList.Text = ""
		If Check11.CheckState = System.Windows.Forms.CheckState.Checked Then
			lblList.Text = "Assignees"
			' Emptied before the loop because the loop only adds items, so toggling the box twice
			' would otherwise list every user twice.
			cmbList.Items.Clear()

			For CNT = 0 To frmNull.lstPass.Items.Count - 1
				OneLine = frmNull.lstPass.Items(CNT).ToString
				ThisUserNumber = GetLineArg(OneLine, 1)
				' Val returns 0 for a missing or non-numeric field, so such users fail the bit
				' test and are skipped.
				ThisUserGroup = Val(GetLineArg(OneLine, 3))

				' Only the bit of value 2 is tested. A group of 6 gives 6 And 2 = 2 and the user
				' is listed, while a group of 5 gives 0 and the user is left out.
				If (ThisUserGroup And 2) = 2 Then
					cmbList.Items.Add(ThisUserNumber)
				End If

			Next

		Else
			lblList.Text = ""
			cmbList.Items.Clear()

		End If

		Check9.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check10.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
		ChkUOM.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO.CheckState = System.Windows.Forms.CheckState.Unchecked

		cmbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown


		If cmbList.Text <> "" And (Check8.CheckState + Check9.CheckState + Check10.CheckState + Check11.CheckState + ChkUOM.CheckState + chkECO.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	''' <summary>
	''' Check12, Check13 and Check5 to Check7 share one rule: search is possible when Text2 has text
	''' and at least one of those five boxes is set.
	''' </summary>
	Private Sub Check12_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check12.MouseUp
		On Error Resume Next
		If (Text2.Text <> "") And (Check5.CheckState + Check6.CheckState + Check7.CheckState + Check12.CheckState + Check13.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	Private Sub Check13_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check13.MouseUp
		On Error Resume Next
		If (Text2.Text <> "") And (Check5.CheckState + Check6.CheckState + Check7.CheckState + Check12.CheckState + Check13.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	''' <summary>
	''' Enforces the exclusive BOM group. Unchecking the siblings in code raises their own
	''' CheckStateChanged, but since they are then unchecked those handlers only clear lblSearch.
	''' </summary>
	Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.CheckStateChanged
		On Error Resume Next
		If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
			chkAllBOMs.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkLatest.Visible = False
		End If
		lblSearch.Text = ""
	End Sub

	''' <summary>
	''' F1 on any box of the BOM group calls PDM1.LaunchUserHelp. Check3_KeyUp and Check4_KeyUp work
	''' the same way.
	''' </summary>
	Private Sub Check2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check2.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			Call PDM1.LaunchUserHelp()
		End If
	End Sub

	''' <summary>
	''' Whenever the pointer passes over the box, the shared HelpID is set to the where-used topic.
	''' </summary>
	Private Sub Check2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseMove
		On Error Resume Next
		HelpID = "WhereUsedUtility"
	End Sub

	''' <summary>
	''' Runs after the click has already toggled the box. Example: Check2 is the only one checked
	''' and the user clicks it, so the sum drops to 0 and Check2 is checked again. This keeps one
	''' option of the group always set.
	''' </summary>
	Private Sub Check2_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseUp
		On Error Resume Next
		If (chkAllBOMs.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState) = 0 Then Check2.CheckState = System.Windows.Forms.CheckState.Checked
	End Sub

	Private Sub Check3_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check3.CheckStateChanged
		On Error Resume Next
		If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
			Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkAllBOMs.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkLatest.Visible = False
		End If
		lblSearch.Text = ""
	End Sub

	Private Sub Check3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			Call PDM1.LaunchUserHelp()
		End If
	End Sub

	Private Sub Check3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3.MouseMove
		On Error Resume Next
		HelpID = "WhereUsedUtility"
	End Sub

	Private Sub Check3_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3.MouseUp
		On Error Resume Next
		If (chkAllBOMs.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState) = 0 Then Check3.CheckState = System.Windows.Forms.CheckState.Checked
	End Sub

	Private Sub Check4_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check4.CheckStateChanged
		On Error Resume Next
		If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
			Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkAllBOMs.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
			chkLatest.Visible = False
		End If
		lblSearch.Text = ""
	End Sub

	Private Sub Check4_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check4.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			Call PDM1.LaunchUserHelp()
		End If
	End Sub

	Private Sub Check4_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check4.MouseMove
		On Error Resume Next
		HelpID = "WhereUsedUtility"
	End Sub

	Private Sub Check4_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check4.MouseUp
		On Error Resume Next
		If (chkAllBOMs.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState) = 0 Then Check4.CheckState = System.Windows.Forms.CheckState.Checked
	End Sub

	Private Sub Check5_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check5.MouseUp
		On Error Resume Next
		If (Text2.Text <> "") And (Check5.CheckState + Check6.CheckState + Check7.CheckState + Check12.CheckState + Check13.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	Private Sub Check6_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check6.MouseUp
		On Error Resume Next
		If (Text2.Text <> "") And (Check5.CheckState + Check6.CheckState + Check7.CheckState + Check12.CheckState + Check13.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	Private Sub Check7_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check7.MouseUp
		On Error Resume Next
		If (Text2.Text <> "") And (Check5.CheckState + Check6.CheckState + Check7.CheckState + Check12.CheckState + Check13.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	''' <summary>
	''' Same pattern as Check10_MouseUp, but it loads statuses from STAT2.CFG under NetworkDrive.
	''' </summary>
	Private Sub Check8_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check8.MouseUp
		On Error Resume Next
		cmbList.Text = ""
		If Check8.CheckState = System.Windows.Forms.CheckState.Checked Then
			lblList.Text = "Statuses"

			' The path is plain string concatenation, so NetworkDrive must end with a path
			' separator. Load errors are passed over by On Error Resume Next, so the list may be
			' left as it was.
			Call PDM1.Loadfiletocombo(NetworkDrive & "CONFIG\STAT2.CFG", cmbList)
		Else
			lblList.Text = ""
			cmbList.Items.Clear()
		End If

		Check9.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check10.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check11.CheckState = System.Windows.Forms.CheckState.Unchecked
		ChkUOM.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO.CheckState = System.Windows.Forms.CheckState.Unchecked

		cmbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown


		If cmbList.Text <> "" And (Check8.CheckState + Check9.CheckState + Check10.CheckState + Check11.CheckState + ChkUOM.CheckState + chkECO.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	''' <summary>
	''' Same pattern as Check10_MouseUp, but it loads source codes from SRCCD.CFG.
	''' </summary>
	Private Sub Check9_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check9.MouseUp
		On Error Resume Next
		cmbList.Text = ""
		If Check9.CheckState = System.Windows.Forms.CheckState.Checked Then
			lblList.Text = "Source Codes"

			Call PDM1.Loadfiletocombo(NetworkDrive & "CONFIG\SRCCD.CFG", cmbList)
		Else
			lblList.Text = ""
			cmbList.Items.Clear()
		End If

		Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check10.CheckState = System.Windows.Forms.CheckState.Unchecked
		Check11.CheckState = System.Windows.Forms.CheckState.Unchecked
		ChkUOM.CheckState = System.Windows.Forms.CheckState.Unchecked
		chkECO.CheckState = System.Windows.Forms.CheckState.Unchecked

		cmbList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown


		' Right after the clear above, the text is empty unless the load set it, so the search
		' command is normally disabled until the user picks or types a value.
		If cmbList.Text <> "" And (Check8.CheckState + Check9.CheckState + Check10.CheckState + Check11.CheckState + ChkUOM.CheckState + chkECO.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub

	''' <summary>
	''' Re-evaluates on each typed character. Unlike the other handlers it leaves lblSearch alone.
	''' </summary>
	Private Sub cmbList_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbList.TextChanged
		On Error Resume Next
		If cmbList.Text <> "" And (Check8.CheckState + Check9.CheckState + Check10.CheckState + Check11.CheckState + ChkUOM.CheckState + chkECO.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
	End Sub

	''' <summary>
	''' Picking from the list gets the same enable test and also clears lblSearch.
	''' </summary>
	Private Sub cmbList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbList.SelectedIndexChanged
		On Error Resume Next
		If cmbList.Text <> "" And (Check8.CheckState + Check9.CheckState + Check10.CheckState + Check11.CheckState + ChkUOM.CheckState + chkECO.CheckState) > 0 Then cmdSearch.Enabled = True Else cmdSearch.Enabled = False
		lblSearch.Text = ""
	End Sub
End Class
