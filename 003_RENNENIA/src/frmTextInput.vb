Option Strict Off
Option Explicit On

''' <summary>
''' Single-line entry dialog; all of its setup is in the designer file. Enter hands the typed
''' value to the prompt of frmOrderEntry it was opened for.
''' </summary>
Friend Class frmTextInput
	Inherits System.Windows.Forms.Form
	
    Private Sub frmTextInput_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' The value goes into the selected item field, or after the selected ship date when the
    ''' serial number is asked. A Quantity lays out one unscheduled ship date per unit, shown for
    ''' entry once the item is complete (ChangeShipDates).
    ''' </summary>
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim i As Integer
        On Error Resume Next
        If Asc(eventArgs.KeyChar) <> 13 Then Exit Sub
        eventArgs.Handled = True
        If Me.Text = "Enter Serial Number" Then
            i = frmOrderEntry.lstViewDates.SelectedIndex
            frmOrderEntry.lstViewDates.Items(i) = frmOrderEntry.lstViewDates.Items(i).ToString & TB & Text1.Text
        Else
            i = frmOrderEntry.lstItem.SelectedIndex
            frmOrderEntry.lstItem.Items(i) = Text1.Text
            If i = 11 Then
                frmOrderEntry.lstViewDates.Items.Clear()
                For i = 1 To Val(Text1.Text)
                    ' Four characters of unit number, then the ten of the date, as frmDateEnter edits them.
                    frmOrderEntry.lstViewDates.Items.Add(Microsoft.VisualBasic.Left(i & ".   ", 4) & "Schedule  ")
                Next i
                ChangeShipDates = True
            End If
        End If
        Text1.Text = ""
        Me.Close()
    End Sub
End Class
