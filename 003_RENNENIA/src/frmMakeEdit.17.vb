Option Strict Off
Option Explicit On
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the references just entered for pn, as BOM.CFG asks: EnableChkRefCount wants as many
    ''' references as the quantity, EnableChkDupRefs wants no reference twice in the BOM (List4 holds
    ''' every line as P/N, qty and refs). References are separated by commas, spaces or line breaks,
    ''' and lstRefs holds this line's. A mismatch is reported; the line is kept.
    ''' </summary>
    Private Sub CheckRefs(ByVal pn As String, ByVal refs As String, ByVal qty As String)
        Dim seps() As Char = {","c, " "c, "|"c, Chr(13), Chr(10)}
        Dim r, dups As String
        Dim i As Integer
        On Error Resume Next
        dups = ""
        lstRefs.Items.Clear()
        For Each r In UCase(refs).Split(seps, StringSplitOptions.RemoveEmptyEntries)
            If lstRefs.Items.Contains(r) Then dups = dups & " " & r
            lstRefs.Items.Add(r)
        Next
        If ChkRefCount And lstRefs.Items.Count > 0 And lstRefs.Items.Count <> Val(qty) Then
            MsgBox("P/N '" & DisplayPN(pn) & "' has " & lstRefs.Items.Count & " references for a quantity of " & qty & ".")
        End If
        If Not ChkDupRefs Then Exit Sub
        For i = 0 To List4.Items.Count - 1
            If GetLineArg(List4.Items(i).ToString, 1) <> pn Then
                For Each r In UCase(GetLineArg(List4.Items(i).ToString, 3)).Split(seps, StringSplitOptions.RemoveEmptyEntries)
                    If lstRefs.Items.Contains(r) Then dups = dups & " " & r
                Next
            End If
        Next
        If dups <> "" Then MsgBox("Duplicate references in this BOM:" & dups)
    End Sub

    ''' <summary>Saves the BOM grid, in its order, to boms\&lt;P/N&gt;.BOM and logs the edit.</summary>
    Private Sub updatebom()
        On Error Resume Next
        WriteBOMFileGrid(OpenBOMKey, GridBom, False)
        Logevent("EDIT", "BOM", OpenBOMKey)
    End Sub

    ''' <summary>A click on a prefix loads that prefix's part numbers into GridParts.</summary>
    Private Sub GridPrfx_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridPrfx.CellMouseClick
        On Error Resume Next
        ' RowIndex -1 is the column header row.
        If e.RowIndex = -1 Then Exit Sub
        GridPrfx.CurrentCell = GridPrfx(0, e.RowIndex)
        curprfx = GetPNPrfx(GridPrfx.Rows.Item(e.RowIndex).Cells(0).Value.ToString)
        LoadPrefixtoGridData(curprfx, GridParts, chkLatRev.CheckState)
    End Sub
End Class
