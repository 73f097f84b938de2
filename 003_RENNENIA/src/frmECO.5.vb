' Drives the check boxes of the ECO form and turns '>'-separated strings into an indented list.
' Each box here has three handlers. Pointer entry stores a help topic in HelpID, releasing F1
' calls LaunchUserHelp, and a mouse release applies the edit rules. Outside edit mode (ECOeditMode
' false) a mouse release puts the box back to the state saved for it in checkarray, so clicks
' change nothing; in edit mode it sets chgmade, renames the save menu item, clears boxes that may
' not be combined with it, and recolours the box's frame. checkarray slots 1 to 15 belong to
' Check3D1 to Check3D15 and slots 16 to 20 to Check1 to Check5, so it must be filled before the
' user can click.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.collections
Partial Friend Class frmECO
	Inherits System.Windows.Forms.Form
	'*************************************************************************************************************
	'*************************************** ECO Form   **********************************************************
	'*************************************************************************************************************
	
    Sub updatelstchgafcts(ByRef inlist As ListBox, ByRef outlist As ListBox)
        ' Rebuilds outlist as an outline: each inlist item longer than minpnlen is split at '>'
        ' and each piece that ends in a '>' goes on its own line, indented two spaces per depth.
        ' For example "A>B>C>" gives "A", "  B" and "    C", while "A>B>C" gives only "A" and "
        ' B", because text after the last '>' is never added. On Error Resume Next skips a failing
        ' step and goes on with the next line instead of stopping the fill.
        On Error Resume Next
        Dim lvl, j As Integer
        Dim tempst, itemstr As String
        ' outlist is emptied first, so it shows only the result of this call, and an empty inlist
        ' leaves it blank.
        outlist.Items.Clear()
        For j = 0 To inlist.Items.Count - 1
            ' Items whose string length is minpnlen or less are skipped and add no lines.
            If Len(inlist.Items(j)) > minpnlen Then
                ' Depth restarts at zero for each item, so indentation never carries over from one
                ' item to the next.
                lvl = 0
                itemstr = inlist.Items(j).ToString
                ' The first piece is the text before the first '>'; an item that starts with '>'
                ' gives an empty piece, so the loop below does not run for it.
                tempst = VB.Left(itemstr, InStr(itemstr, ">", vbBinaryCompare) - 1)
                ' An empty piece ends the item, so "A>>B>" stops after "A" and drops "B".
                Do While tempst <> ""
                    outlist.Items.Add(Space(lvl * 2) & tempst)
                    ' Keeps only the text after the first '>', dropping the piece just added
                    ' together with its separator.
                    itemstr = VB.Right(itemstr, Len(itemstr) - InStr(itemstr, ">", vbBinaryCompare))
                    ' When no '>' remains, the leftover text has no closing '>', and setting
                    ' tempst to empty ends the loop without adding it.
                    If InStr(itemstr, ">", vbBinaryCompare) <> 0 Then
                        tempst = VB.Left(itemstr, InStr(itemstr, ">", vbBinaryCompare) - 1)
                    Else
                        tempst = ""
                    End If
                    ' Depth rises once per piece added, so the nth piece of an item is indented by
                    ' 2*(n-1) spaces.
                    lvl = lvl + 1
                Loop
            End If
        Next j
    End Sub
	
    ''' <summary>
    ''' HelpID is one shared value that every MouseEnter handler here overwrites, so it holds the
    ''' topic of the box the pointer entered last. Check1 to Check5 all set StockDisposition.
    ''' </summary>
    Private Sub Check1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check1.MouseEnter
        On Error Resume Next
        HelpID = "StockDisposition"
    End Sub
	
	Private Sub Check1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseUp
		On Error Resume Next
		
		
		' Outside edit mode the box is put back to its saved state in checkarray(16) and the
		' handler stops, so no flag, menu text or colour changes.
		If Not ECOeditMode Then
			Check1.CheckState = checkarray(16)
			Exit Sub
		End If
		' Marks unsaved changes and renames the save menu item; the & makes E its access key.
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' A CheckState of 1 is Checked. Checking Check1 clears Check3, Check5 and Check6; because
		' Check3 clears Check1 in turn, those two are not left checked together by these handlers.
		If Check1.CheckState = 1 Then
			Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check6.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		If ECOeditMode Then
			' CheckState values are Unchecked 0, Checked 1 and Indeterminate 2, so the sum is zero
			' only when all eight stock boxes are clear. ColorTranslator.FromOle reads &HFF as red
			' and &H8000 as dark green, so the Frame4 caption turns red when no choice is made and
			' green once one is.
			If (Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState) = 0 Then
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check1.KeyUp
		' KeyCode is read before On Error Resume Next, so a failure on that line is not
		' suppressed. Only F1 is acted on; toggling the box with the space bar does not run the
		' MouseUp rules.
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check2.MouseEnter
        On Error Resume Next
        HelpID = "StockDisposition"
    End Sub
	
	Private Sub Check2_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseUp
		On Error Resume Next
		
		
		' checkarray(17) holds the saved state of Check2.
		If Not ECOeditMode Then
			Check2.CheckState = checkarray(17)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' Checking Check2 clears Check5, Check7 and Check8; Check1, Check3, Check4 and Check6 may
		' stay checked beside it.
		If Check2.CheckState = 1 Then
			Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check7.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		If ECOeditMode Then
			' Frame4 uses the same eight-box test in every stock handler, so its colour does not
			' depend on which box was clicked last.
			If (Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState) = 0 Then
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check2.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3.MouseEnter
        On Error Resume Next
        HelpID = "StockDisposition"
    End Sub
	
	Private Sub Check3_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3.MouseUp
		On Error Resume Next
		
		
		' checkarray(18) holds the saved state of Check3.
		If Not ECOeditMode Then
			Check3.CheckState = checkarray(18)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' Mirrors the Check1 rule: checking Check3 clears Check1, Check5 and Check6.
		If Check3.CheckState = 1 Then
			Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check6.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		If ECOeditMode Then
			If (Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState) = 0 Then
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    ''' <summary>
    ''' Check3D1 to Check3D5 share the ActionRequiredBy topic.
    ''' </summary>
    Private Sub Check3D1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D1.MouseEnter
        On Error Resume Next
        HelpID = "ActionRequiredBy"
    End Sub
	
	Private Sub Check3D1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D1.MouseUp
		On Error Resume Next
		
		
		' checkarray(1) holds the saved state of Check3D1.
		If Not ECOeditMode Then
			Check3D1.CheckState = checkarray(1)
			Exit Sub
		End If
		' chkNoAction is cleared on every click here, whether this box was checked or unchecked,
		' so it does not stay checked next to an action box after a click.
		chkNoAction.CheckState = 0
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			' The Frame2 sum covers the five action boxes plus chkNoAction, so checking only
			' chkNoAction also counts as an answer and turns the frame green.
			If (Check3D1.CheckState + Check3D2.CheckState + Check3D3.CheckState + Check3D4.CheckState + Check3D5.CheckState + chkNoAction.CheckState) = 0 Then
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D1.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    ''' <summary>
    ''' Check3D6 to Check3D10, Check3D14 and Check3D15 share the EffectOfChange topic.
    ''' </summary>
    Private Sub Check3D10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D10.MouseEnter
        On Error Resume Next
        HelpID = "EffectOfChange"
    End Sub
	
	Private Sub Check3D10_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D10.MouseUp
		On Error Resume Next
		' checkarray(10) holds the saved state of Check3D10.
		If Not ECOeditMode Then
			Check3D10.CheckState = checkarray(10)
			Exit Sub
		End If
		' Effect-of-change boxes have no exclusion rule, so any mix of them may be checked.
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			' Frame1 sums these seven boxes, Check3D6 to Check3D10, Check3D14 and Check3D15, and
			' turns red only when all of them are clear.
			If (Check3D6.CheckState + Check3D7.CheckState + Check3D8.CheckState + Check3D9.CheckState + Check3D10.CheckState + Check3D14.CheckState + Check3D15.CheckState) = 0 Then
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D10_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D10.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    ''' <summary>
    ''' Check3D11, Check3D12 and Check3D13 share the PriorityClass topic.
    ''' </summary>
    Private Sub Check3D11_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D11.MouseEnter
        On Error Resume Next
        HelpID = "PriorityClass"
    End Sub
	
	Private Sub Check3D11_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D11.MouseUp
		On Error Resume Next
		
		
		' checkarray(11) holds the saved state of Check3D11.
		If Not ECOeditMode Then
			Check3D11.CheckState = checkarray(11)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' The priority boxes act like option buttons: checking this one clears Check3D12,
		' Check3D13 and Check3D16 to Check3D19, leaving at most one of the seven checked.
		' Unchecking it leaves the group empty, which the test below shows in red.
		If Check3D11.CheckState = 1 Then
			Check3D12.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D13.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D16.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D17.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D18.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D19.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If ECOeditMode Then
			' Frame3 sums the same seven priority boxes that the exclusion rule above clears.
			If (Check3D11.CheckState + Check3D12.CheckState + Check3D13.CheckState + Check3D16.CheckState + Check3D17.CheckState + Check3D18.CheckState + Check3D19.CheckState) = 0 Then
				Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D11_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D11.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D12_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D12.MouseEnter
        On Error Resume Next
        HelpID = "PriorityClass"
    End Sub
	
	Private Sub Check3D12_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D12.MouseUp
		On Error Resume Next
		
		
		' checkarray(12) holds the saved state of Check3D12.
		If Not ECOeditMode Then
			Check3D12.CheckState = checkarray(12)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' Same rule as Check3D11: Check3D12 stays checked and the other six priority boxes are
		' cleared.
		If Check3D12.CheckState = 1 Then
			Check3D11.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D13.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D16.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D17.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D18.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D19.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If ECOeditMode Then
			If (Check3D11.CheckState + Check3D12.CheckState + Check3D13.CheckState + Check3D16.CheckState + Check3D17.CheckState + Check3D18.CheckState + Check3D19.CheckState) = 0 Then
				Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D12_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D12.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D13_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D13.MouseEnter
        On Error Resume Next
        HelpID = "PriorityClass"
    End Sub
	
	Private Sub Check3D13_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D13.MouseUp
		On Error Resume Next
		
		
		' checkarray(13) holds the saved state of Check3D13.
		If Not ECOeditMode Then
			Check3D13.CheckState = checkarray(13)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' Checking Check3D13 clears the other six priority boxes, in the same way as Check3D11 and
		' Check3D12.
		If Check3D13.CheckState = 1 Then
			Check3D11.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D12.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D16.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D17.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D18.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3D19.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If ECOeditMode Then
			If (Check3D11.CheckState + Check3D12.CheckState + Check3D13.CheckState + Check3D16.CheckState + Check3D17.CheckState + Check3D18.CheckState + Check3D19.CheckState) = 0 Then
				Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame3.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D13_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D13.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D14_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D14.MouseEnter
        On Error Resume Next
        HelpID = "EffectOfChange"
    End Sub
	
	Private Sub Check3D14_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D14.MouseUp
		On Error Resume Next
		' checkarray(14) holds the saved state of Check3D14; it sits outside the consecutive
		' Check3D6 to Check3D10 run but in the same Frame1 group.
		If Not ECOeditMode Then
			Check3D14.CheckState = checkarray(14)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D6.CheckState + Check3D7.CheckState + Check3D8.CheckState + Check3D9.CheckState + Check3D10.CheckState + Check3D14.CheckState + Check3D15.CheckState) = 0 Then
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D14_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D14.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D15_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D15.MouseEnter
        On Error Resume Next
        HelpID = "EffectOfChange"
    End Sub
	
	Private Sub Check3D15_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D15.MouseUp
		On Error Resume Next
		' checkarray(15) holds the saved state of Check3D15, the last of the Check3D slots; Check1
		' to Check5 start at 16.
		If Not ECOeditMode Then
			Check3D15.CheckState = checkarray(15)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D6.CheckState + Check3D7.CheckState + Check3D8.CheckState + Check3D9.CheckState + Check3D10.CheckState + Check3D14.CheckState + Check3D15.CheckState) = 0 Then
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D15_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D15.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D2.MouseEnter
        On Error Resume Next
        HelpID = "ActionRequiredBy"
    End Sub
	
	Private Sub Check3D2_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D2.MouseUp
		On Error Resume Next
		' checkarray(2) holds the saved state of Check3D2.
		If Not ECOeditMode Then
			Check3D2.CheckState = checkarray(2)
			Exit Sub
		End If
		' Setting 0 here is the same as CheckState.Unchecked, which the other action handlers use
		' by name.
		chkNoAction.CheckState = 0
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D1.CheckState + Check3D2.CheckState + Check3D3.CheckState + Check3D4.CheckState + Check3D5.CheckState + chkNoAction.CheckState) = 0 Then
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D2.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D3.MouseEnter
        On Error Resume Next
        HelpID = "ActionRequiredBy"
    End Sub
	
	Private Sub Check3D3_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D3.MouseUp
		On Error Resume Next
		' checkarray(3) holds the saved state of Check3D3.
		If Not ECOeditMode Then
			Check3D3.CheckState = checkarray(3)
			Exit Sub
		End If
		chkNoAction.CheckState = System.Windows.Forms.CheckState.Unchecked
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D1.CheckState + Check3D2.CheckState + Check3D3.CheckState + Check3D4.CheckState + Check3D5.CheckState + chkNoAction.CheckState) = 0 Then
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D3.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D4.MouseEnter
        On Error Resume Next
        HelpID = "ActionRequiredBy"
    End Sub
	
	Private Sub Check3D4_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D4.MouseUp
		On Error Resume Next
		
		' checkarray(4) holds the saved state of Check3D4.
		If Not ECOeditMode Then
			Check3D4.CheckState = checkarray(4)
			Exit Sub
		End If
		chkNoAction.CheckState = System.Windows.Forms.CheckState.Unchecked
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D1.CheckState + Check3D2.CheckState + Check3D3.CheckState + Check3D4.CheckState + Check3D5.CheckState + chkNoAction.CheckState) = 0 Then
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D4_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D4.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D5.MouseEnter
        On Error Resume Next
        HelpID = "ActionRequiredBy"
    End Sub
	
	Private Sub Check3D5_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D5.MouseUp
		On Error Resume Next
		
		' checkarray(5) holds the saved state of Check3D5, the last action box.
		If Not ECOeditMode Then
			Check3D5.CheckState = checkarray(5)
			Exit Sub
		End If
		chkNoAction.CheckState = System.Windows.Forms.CheckState.Unchecked
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D1.CheckState + Check3D2.CheckState + Check3D3.CheckState + Check3D4.CheckState + Check3D5.CheckState + chkNoAction.CheckState) = 0 Then
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame2.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D5_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D5.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D6.MouseEnter
        On Error Resume Next
        HelpID = "EffectOfChange"
    End Sub
	
	Private Sub Check3D6_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D6.MouseUp
		On Error Resume Next
		' checkarray(6) holds the saved state of Check3D6, the first effect-of-change box.
		If Not ECOeditMode Then
			Check3D6.CheckState = checkarray(6)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D6.CheckState + Check3D7.CheckState + Check3D8.CheckState + Check3D9.CheckState + Check3D10.CheckState + Check3D14.CheckState + Check3D15.CheckState) = 0 Then
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D6_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D6.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D7.MouseEnter
        On Error Resume Next
        HelpID = "EffectOfChange"
    End Sub
	
	Private Sub Check3D7_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D7.MouseUp
		On Error Resume Next
		
		
		' checkarray(7) holds the saved state of Check3D7.
		If Not ECOeditMode Then
			Check3D7.CheckState = checkarray(7)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D6.CheckState + Check3D7.CheckState + Check3D8.CheckState + Check3D9.CheckState + Check3D10.CheckState + Check3D14.CheckState + Check3D15.CheckState) = 0 Then
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D7_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D7.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
	''' <summary>
	''' Where a handler sits in the class does not matter; the Handles clause binds it to Check3D8.
	''' </summary>
	Private Sub Check3D8_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D8.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check3D8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D8.MouseEnter
        On Error Resume Next
        HelpID = "EffectOfChange"
    End Sub
	
	Private Sub Check3D8_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D8.MouseUp
		On Error Resume Next
		
		
		' checkarray(8) holds the saved state of Check3D8.
		If Not ECOeditMode Then
			Check3D8.CheckState = checkarray(8)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D6.CheckState + Check3D7.CheckState + Check3D8.CheckState + Check3D9.CheckState + Check3D10.CheckState + Check3D14.CheckState + Check3D15.CheckState) = 0 Then
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
    Private Sub Check3D9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check3D9.MouseEnter
        On Error Resume Next
        HelpID = "EffectOfChange"
    End Sub
	
	Private Sub Check3D9_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3D9.MouseUp
		On Error Resume Next
		
		' checkarray(9) holds the saved state of Check3D9.
		If Not ECOeditMode Then
			Check3D9.CheckState = checkarray(9)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		If ECOeditMode Then
			If (Check3D6.CheckState + Check3D7.CheckState + Check3D8.CheckState + Check3D9.CheckState + Check3D10.CheckState + Check3D14.CheckState + Check3D15.CheckState) = 0 Then
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame1.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check3D9_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3D9.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check4.MouseEnter
        On Error Resume Next
        HelpID = "StockDisposition"
    End Sub
	
	Private Sub Check4_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check4.MouseUp
		On Error Resume Next
		' checkarray(19) holds the saved state of Check4.
		If Not ECOeditMode Then
			Check4.CheckState = checkarray(19)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' Checking Check4 clears only Check5, then shows a message box and appends CRLF to Text1
		' so the user can add the details there. Each check adds another CRLF, so checking and
		' unchecking it several times leaves extra line breaks.
		If Check4.CheckState = 1 Then
			Check5.CheckState = System.Windows.Forms.CheckState.Unchecked
			MsgBox("Give details of safety stock level change in 'Description of changes'.")
			Text1.Text = Text1.Text & CRLF
			' SelectionStart equal to the text length puts the caret after the appended CRLF, so
			' typing continues at the end once Text1 has focus.
			Text1.SelectionStart = Len(Text1.Text)
			Text1.Focus()
		End If
		If ECOeditMode Then
			If (Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState) = 0 Then
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
	Private Sub Check4_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check4.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then LaunchUserHelp()
	End Sub
	
    Private Sub Check5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check5.MouseEnter
        On Error Resume Next
        HelpID = "StockDisposition"
    End Sub
	
	Private Sub Check5_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check5.MouseUp
		On Error Resume Next
		' checkarray(20) holds the saved state of Check5, the last slot used here.
		If Not ECOeditMode Then
			Check5.CheckState = checkarray(20)
			Exit Sub
		End If
		chgmade = True
		mnuSave.Text = "Save and &Exit"
		' Check5 excludes every other stock box: checking it clears all seven, and Check1 to
		' Check4 each clear Check5 when checked, so these handlers do not leave it checked beside
		' any of them.
		If Check5.CheckState = 1 Then
			Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check6.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check7.CheckState = System.Windows.Forms.CheckState.Unchecked
			Check8.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		If ECOeditMode Then
			' After Check5 clears the rest, the sum is 1 while Check5 is checked and 0 once it is
			' unchecked, so Frame4 turns red again.
			If (Check1.CheckState + Check2.CheckState + Check3.CheckState + Check4.CheckState + Check5.CheckState + Check6.CheckState + Check7.CheckState + Check8.CheckState) = 0 Then
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
			Else
				Frame4.ForeColor = System.Drawing.ColorTranslator.FromOle(&H8000)
			End If
		End If
	End Sub
	
End Class
