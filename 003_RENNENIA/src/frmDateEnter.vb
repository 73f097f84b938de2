' Lets the user edit one date on the selected rows of frmOrderEntry.lstViewDates. It edits the due
' date when frmOrderEntry.Label26 is empty and the actual ship date otherwise. On load, the
' current date from the first selected row is copied into Text1 and selected. On Enter, the key
' handler turns the typed text into a ten-character MM-DD-YYYY date (or "Schedule"), writes it
' back, moves the selection on and rebuilds the matching block in frmOrderEntry.lstShip. All state
' is shared through frmOrderEntry's controls, the ReadyToEnterItem flag and the TB separator.
Option Strict Off
Option Explicit On
Friend Class frmDateEnter
	Inherits System.Windows.Forms.Form

	Private Sub frmDateEnter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		Dim I As Integer

		InitializeForm(Me)
		' Only X and Y are applied, so the size stays as designed; X is 0 and Y centres the form
		' vertically on the primary screen.
		Me.SetBounds(0, (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)


		For I = 0 To frmOrderEntry.lstViewDates.Items.Count - 1
			If frmOrderEntry.lstViewDates.GetSelected(I) Then
				Exit For
			End If
		Next I
		' The form is shown again for each date and keeps the text of its last use.
		Text1.Text = ""
		If frmOrderEntry.Label26.Text = "" Then
			Me.Text = "Due Date"
			' A row holds a four-character prefix, the due date in characters 5 to 14, and, when
			' longer than 14, the ship date from character 16.
			Text1.SelectedText = Mid(frmOrderEntry.lstViewDates.Items.Item(I).ToString, 5, 10)
		Else ' Actual Ship Date is displayed.
			Me.Text = "Actual Ship Date"
			If Len(frmOrderEntry.lstViewDates.Items.Item(I)) > 14 Then
				Text1.SelectedText = Mid(frmOrderEntry.lstViewDates.Items.Item(I).ToString, 16, 10)
			Else
				' Ten spaces keep the selection of ten characters below valid when no ship date
				' exists yet.
				Text1.SelectedText = "          "
			End If
		End If
		' Selecting the whole date lets the first keystroke replace it.
		Text1.SelectionStart = 0
		Text1.SelectionLength = 10

	End Sub

	Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		Dim I As Integer
		Dim Item As String
		Dim Changed As Boolean

		On Error Resume Next
		Changed = False
		' Only Enter (13) commits the edit; other keys are typed normally.
		If KeyAscii = 13 Then
			' Short forms are padded to two-digit month and day, and two-digit years get "19"; for
			' example "3-5-98" becomes "0" + "3-" + "0" + "5-" + "19" + "98", giving "03-05-1998".
			If Text1.Text Like "##-##-##" Then
				Text1.Text = Microsoft.VisualBasic.Left(Text1.Text, 6) + "19" + Mid(Text1.Text, 7, 2)
			ElseIf Text1.Text Like "#-##-##" Then
				Text1.Text = "0" + Microsoft.VisualBasic.Left(Text1.Text, 5) + "19" + Mid(Text1.Text, 6, 2)
			ElseIf Text1.Text Like "#-#-##" Then
				Text1.Text = "0" + Microsoft.VisualBasic.Left(Text1.Text, 2) + "0" + Mid(Text1.Text, 3, 2) + "19" + Mid(Text1.Text, 5, 2)
			ElseIf Text1.Text Like "##-#-##" Then
				Text1.Text = Microsoft.VisualBasic.Left(Text1.Text, 3) + "0" + Mid(Text1.Text, 4, 2) + "19" + Mid(Text1.Text, 6, 2)
			ElseIf Text1.Text Like "##-#-####" Then
				Text1.Text = Microsoft.VisualBasic.Left(Text1.Text, 3) + "0" + Mid(Text1.Text, 4, 6)
			ElseIf Text1.Text Like "#-##-####" Then
				Text1.Text = "0" + Microsoft.VisualBasic.Left(Text1.Text, 9)
			ElseIf Text1.Text Like "#-#-####" Then
				Text1.Text = "0" + Microsoft.VisualBasic.Left(Text1.Text, 2) + "0" + Mid(Text1.Text, 3, 6)
			ElseIf Text1.Text Like "##-##-####" Then
			Else
				' Text matching no pattern, including an empty box, becomes "Schedule" padded to
				' ten characters, the width of a date.
				Text1.Text = "Schedule  "
			End If

			' Years ending 00 to 49 are moved to the 2000s, so "7-4-03" becomes "07-04-1903" and
			' then "07-04-2003"; a typed "1920" also becomes "2020".
			If Not (Text1.Text = "Schedule  ") And Val(Mid(Text1.Text, 9, 2)) < 50 Then
				Text1.Text = Microsoft.VisualBasic.Left(Text1.Text, 6) + "20" + Mid(Text1.Text, 9, 2)
			End If

			If frmOrderEntry.Label26.Text = "" Then ' Due Date
				For I = 0 To frmOrderEntry.lstViewDates.Items.Count - 1
					If frmOrderEntry.lstViewDates.GetSelected(I) Then
						If Len(frmOrderEntry.lstViewDates.Items.Item(I)) > 14 Then
							' Characters 5 to 14 are replaced, while the prefix and any ship date
							' after them are kept.
							frmOrderEntry.lstViewDates.Items.Item(I) = Microsoft.VisualBasic.Left(frmOrderEntry.lstViewDates.Items.Item(I).ToString, 4) + Text1.Text + Mid(frmOrderEntry.lstViewDates.Items.Item(I).ToString, 15, Len(frmOrderEntry.lstViewDates.Items.Item(I)) - 14)
						Else
							frmOrderEntry.lstViewDates.Items.Item(I) = Microsoft.VisualBasic.Left(frmOrderEntry.lstViewDates.Items.Item(I).ToString, 4) + Text1.Text
						End If
					End If
				Next I
				' Advancing to the next row lets due dates be entered one after another; the last
				' row sets ReadyToEnterItem instead.
				If frmOrderEntry.lstViewDates.SelectedIndex < frmOrderEntry.lstViewDates.Items.Count - 1 Then
					frmOrderEntry.lstViewDates.SetSelected(frmOrderEntry.lstViewDates.SelectedIndex, False)
					frmOrderEntry.lstViewDates.SelectedIndex = frmOrderEntry.lstViewDates.SelectedIndex + 1
					frmOrderEntry.lstViewDates.SetSelected(frmOrderEntry.lstViewDates.SelectedIndex, True)
				Else
					ReadyToEnterItem = True
				End If
			Else
				For I = 0 To frmOrderEntry.lstViewDates.Items.Count - 1
					If frmOrderEntry.lstViewDates.GetSelected(I) Then
						' Don't write over an actual ship date with "Schedule".
						If Not (Text1.Text = "Schedule  ") Then
							' The row is cut back to prefix and due date before the new ship date
							' is appended, so an old ship date is replaced.
							frmOrderEntry.lstViewDates.Items.Item(I) = Microsoft.VisualBasic.Left(frmOrderEntry.lstViewDates.Items.Item(I).ToString, 14) + TB + Text1.Text
							Changed = True
						Else
							frmOrderEntry.lstViewDates.Items.Item(I) = Microsoft.VisualBasic.Left(frmOrderEntry.lstViewDates.Items.Item(I).ToString, 14)
						End If
					End If
				Next I
			End If
			If Changed Then

				' The serial-number prompt is skipped only when the label holds exactly this
				' padded text.
				If Not (frmOrderEntry.Label26.Text = "                          Ship Dates") Then

					System.Windows.Forms.Application.DoEvents()
					frmTextInput.Text = "Enter Serial Number"
					frmTextInput.ShowDialog()
					If frmOrderEntry.lstViewDates.SelectedIndex < frmOrderEntry.lstViewDates.Items.Count - 1 Then
						frmOrderEntry.lstViewDates.SetSelected(frmOrderEntry.lstViewDates.SelectedIndex, False)
						frmOrderEntry.lstViewDates.SetSelected(frmOrderEntry.lstViewDates.SelectedIndex + 1, True)
					End If

				End If
			End If
			' Also update the Ship Date header if it has changed.
			Item = frmOrderEntry.lstItem.Items.Item(0).ToString + "/" + frmOrderEntry.lstItem.Items.Item(1).ToString + "/" + frmOrderEntry.lstItem.Items.Item(2).ToString + "/" + frmOrderEntry.lstItem.Items.Item(3).ToString + "/" + frmOrderEntry.lstItem.Items.Item(4).ToString + "/" + frmOrderEntry.lstItem.Items.Item(5).ToString + "/" + frmOrderEntry.lstItem.Items.Item(6).ToString + "/" + frmOrderEntry.lstItem.Items.Item(7).ToString + "/" + frmOrderEntry.lstItem.Items.Item(8).ToString + "/" + frmOrderEntry.lstItem.Items.Item(9).ToString + "/" + frmOrderEntry.lstItem.Items.Item(10).ToString

			' The header searched for is the first eleven lstItem entries joined with "/", so
			' lstItem needs at least eleven items.
			For I = 0 To frmOrderEntry.lstShip.Items.Count - 1
				If frmOrderEntry.lstShip.Items.Item(I).ToString = Item Then Exit For
			Next I
			If I < frmOrderEntry.lstShip.Items.Count Then
				' Header found.
				frmOrderEntry.lstShip.Items.RemoveAt(I)
				' Remove everything that begins with a TB up to the next date.
				Do While I < frmOrderEntry.lstShip.Items.Count
					If Microsoft.VisualBasic.Left(frmOrderEntry.lstShip.Items.Item(I).ToString, 1) = TB Then
						frmOrderEntry.lstShip.Items.RemoveAt(I)
					Else
						Exit Do
					End If
				Loop
				' The rebuilt header and all date rows are appended at the end of lstShip, not at
				' the header's old position.
				frmOrderEntry.lstShip.Items.Add(Item)
				For I = 0 To frmOrderEntry.lstViewDates.Items.Count - 1
					frmOrderEntry.lstShip.Items.Add(TB + frmOrderEntry.lstViewDates.Items.Item(I).ToString)
				Next I
			End If
			Me.Close()
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub Text1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text1.TextChanged

	End Sub
End Class
