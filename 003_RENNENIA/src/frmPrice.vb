Option Strict Off
Option Explicit On

''' <summary>
''' Unit prices charged before for the Model/Power of the item on frmOrderEntry (every item when
''' none is entered), taken from the open and archived order files.
''' </summary>
Friend Class frmPrice
	Inherits System.Windows.Forms.Form

	Private Sub frmPrice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		Dim OrderFile As String
		Dim OrderDate As String
		Dim Model As String
		Dim i, j As Integer

		' An empty slot holds " ", so Model is "" until a model has been entered.
		Model = Trim(frmOrderEntry.lstItem.Items(0).ToString)
		Me.Text = "Unit Prices " & Model
		lvPrice.Items.Clear()
		' Prices are shown only to users with permission 1, as on the order form.
		If Not IsUserAllowed(ORDER_ENTRY) Then Exit Sub
		For Each OrderFile In My.Computer.FileSystem.GetFiles(NetworkDrive & "Orders\", FileIO.SearchOption.SearchAllSubDirectories, "*.ORD")
			LoadfiletoList(OrderFile, frmNull.lstFile)
			OrderDate = ""
			For i = 0 To frmNull.lstFile.Items.Count - 1
				If Microsoft.VisualBasic.Left(frmNull.lstFile.Items(i).ToString, 8) = "-DATE  -" Then OrderDate = Mid(frmNull.lstFile.Items(i).ToString, 9)
				If frmNull.lstFile.Items(i).ToString = "-DETAIL-" Then Exit For
			Next i
			' The detail block holds 12 lines per item up to "-SHPDTS-": line 0 is Model/Power, 10 the
			' unit price and 11 the quantity.
			For j = i + 1 To frmNull.lstFile.Items.Count - 12 Step 12
				If Microsoft.VisualBasic.Left(frmNull.lstFile.Items(j).ToString, 8) = "-SHPDTS-" Then Exit For
				If Model = "" Or UCase(Trim(frmNull.lstFile.Items(j).ToString)) = UCase(Model) Then
					lvPrice.Items.Add(frmNull.lstFile.Items(j + 10).ToString).SubItems.AddRange(New String() {frmNull.lstFile.Items(j + 11).ToString, OrderDate, getfilefrompath(OrderFile), frmNull.lstFile.Items(j).ToString})
				End If
			Next j
		Next OrderFile
	End Sub
End Class
