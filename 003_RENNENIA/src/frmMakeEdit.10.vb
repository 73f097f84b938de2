' Handlers on the BOM editing form for exporting the open BOM, routing toolbar clicks and moving
' GridBom rows. The open BOM is identified by OpenBOMKey, and the export handlers share
' diaImportSave and LastExportPath. Both save-dialog exports pick their format from the file
' extension and store the chosen folder in the registry before writing. A row move copies the
' selected row's cells into a new row, recolours it by part status and removes the original. It
' then calls reitemize, which renumbers column 0 and calls updatebom.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math

#End Region

#Region "frmMakeEdit.vb"

Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    Private Sub mnuEXPCurrent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEXPCurrent.Click
        ' Errors in the load or export are skipped, so the default cursor is still restored at the
        ' end.
        On Error Resume Next

        ' The BOM must be loaded into lstExport first because ExportBOM reads from that same list.
        LoadBOMfile(OpenBOMKey, lstExport)

        ExportBOM(OpenBOMKey, lstExport)

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuExpIndent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExpIndent.Click
        Dim bAsXL As Boolean = False
        Dim delim As String = TB
        Dim resp As DialogResult
        Dim tfile As String
        Dim sKeyName, sValueName As String

        tfile = ""

        ' With no remembered folder, the dialog opens in LocalDataPath.
        If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
        diaImportSave.Title = "Select export name and path for " & DisplayPN(OpenBOMKey) & " BOM."
        diaImportSave.InitialDirectory = LastExportPath
        diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
        diaImportSave.FileName = "IndentBOM"
        resp = diaImportSave.ShowDialog()
        ' Cancelling or clearing the name does nothing.
        If diaImportSave.FileName = "" Or resp = DialogResult.Cancel Then
        Else
            tfile = diaImportSave.FileName
            ' The folder of the chosen file is saved to the registry so the next export dialog
            ' starts there.
            LastExportPath = getpathfromfile(tfile)
            sKeyName = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
            sValueName = "LastExportPath"
            RegSetValue(sKeyName, sValueName, LastExportPath)

            'check for readonly or can't create
            If File.Exists(tfile) Then DeleteFile(tfile, False)
            If File.Exists(tfile) Then
                MsgBox("ERROR - Can't write to file '" & tfile & "' as it may be in use.")
            Else

                ' The format follows the last three characters of the name, in any case: "x.csv"
                ' is comma-delimited, "x.XLS" sets bAsXL, and anything else, such as
                ' "IndentBOM.txt", stays tab-delimited.
                If UCase(VB.Right(tfile, 3)) = "CSV" Then delim = ","
                If UCase(VB.Right(tfile, 3)) = "XLS" Then bAsXL = True
                ExportIndentedBOM(OpenBOMKey, tfile, bAsXL, True, delim)

            End If

        End If
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        On Error Resume Next

        ' Every toolbar click disables mnuImpInfo, whichever button was pressed.
        mnuImpInfo.Enabled = False

        Select Case e.ClickedItem.Name
            Case "NewBOM"
                Label5.Text = ""

                ' The tooltip on item 1 decides the action: with the "Select a different BOM" text
                ' it reopens the load menu, otherwise it toggles the load button.
                If Toolbar1.Items(1).ToolTipText = "Select a different BOM" Then
                    mnuLoad_Click(mnuLoad, New System.EventArgs())
                Else
                    cmdLoadBOM_CheckStateChanged(cmdLoadBOM, New System.EventArgs())
                End If

            Case "CopyBOM"
                mnuCopy_Click(mnuCopy, New System.EventArgs())

            Case "AddPart"
                cmdAdd_CheckStateChanged(cmdAdd, New System.EventArgs())

            Case "DelPart"
                cmdDel_CheckStateChanged(cmdDel, New System.EventArgs())

            Case "UpdtPart"
                cmdUpdate_CheckStateChanged(cmdUpdate, New System.EventArgs())

        End Select

    End Sub

    '******* MOVING DISABLED *******
    Private Sub GridPrfx_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridPrfx.CellContentClick
        On Error Resume Next

        ' Clicking in the prefix or parts grid hides the move buttons, which only act on the
        ' selected GridBom row.
        cmdDn.Visible = False
        cmdUp.Visible = False
    End Sub

    Private Sub GridParts_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridParts.CellContentClick
        On Error Resume Next

        cmdDn.Visible = False
        cmdUp.Visible = False
    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        Dim ib As Integer
        Dim nr(7) As Object
        Dim sattribs As PARTATTRIB

        On Error Resume Next

        ib = GridBom.SelectedRows(0).Index

        ' Column 0 gets a placeholder because reitemize renumbers every row after the move.
        nr(0) = "0"
        nr(1) = GridBom.Rows(ib).Cells(1).Value
        nr(2) = GridBom.Rows(ib).Cells(2).Value
        nr(3) = GridBom.Rows(ib).Cells(3).Value
        nr(4) = GridBom.Rows(ib).Cells(4).Value
        nr(5) = GridBom.Rows(ib).Cells(5).Value
        nr(6) = GridBom.Rows(ib).Cells(6).Value

        ' Inserting above shifts the original row down by one. For example, with ib = 3 the copy
        ' lands at index 2, the old row 2 becomes 3 and the original ends up at 4.
        GridBom.Rows.Insert(ib - 1, nr)

        sattribs = GetPartAttribs(CStr(nr(6)))

        ' Columns 2 to 5 of the moved row are coloured by the status of the part in column 6.
        GridBom.Item(2, ib - 1).Style.BackColor = GetStatColor(sattribs.status)
        GridBom.Item(3, ib - 1).Style.BackColor = GridBom.Item(2, ib - 1).Style.BackColor
        GridBom.Item(4, ib - 1).Style.BackColor = GridBom.Item(2, ib - 1).Style.BackColor
        GridBom.Item(5, ib - 1).Style.BackColor = GridBom.Item(2, ib - 1).Style.BackColor

        ' The original, now at ib + 1, is removed, leaving the copy one place higher.
        GridBom.Rows.RemoveAt(ib + 1)

        GridBom.Rows(ib - 1).Selected = True
        ' Up is disabled once the row reaches index 0, that is when ib was 0 or 1.
        If ib < 2 Then cmdUp.Enabled = False
        cmdDn.Enabled = True

        reitemize()

    End Sub

    Private Sub txtQty_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQty.MouseEnter
        On Error Resume Next

        HelpID = "EditBOM"
    End Sub

    Private Sub cmdDn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDn.Click
        Dim ib As Integer
        Dim nr(7) As Object
        Dim sattribs As PARTATTRIB

        On Error Resume Next

        ib = GridBom.SelectedRows(0).Index

        nr(0) = "0"
        nr(1) = GridBom.Rows(ib).Cells(1).Value
        nr(2) = GridBom.Rows(ib).Cells(2).Value
        nr(3) = GridBom.Rows(ib).Cells(3).Value
        nr(4) = GridBom.Rows(ib).Cells(4).Value
        nr(5) = GridBom.Rows(ib).Cells(5).Value
        nr(6) = GridBom.Rows(ib).Cells(6).Value

        ' Removing first lets the row that followed slide into ib, so inserting at ib + 1 places
        ' the copy after it. For example, ib = 3 swaps rows 3 and 4.
        GridBom.Rows.RemoveAt(ib)
        GridBom.Rows.Insert(ib + 1, nr)

        sattribs = GetPartAttribs(CStr(nr(6)))

        GridBom.Item(2, ib + 1).Style.BackColor = GetStatColor(sattribs.status)
        GridBom.Item(3, ib + 1).Style.BackColor = GridBom.Item(2, ib + 1).Style.BackColor
        GridBom.Item(4, ib + 1).Style.BackColor = GridBom.Item(2, ib + 1).Style.BackColor
        GridBom.Item(5, ib + 1).Style.BackColor = GridBom.Item(2, ib + 1).Style.BackColor

        GridBom.Rows(ib + 1).Selected = True
        ' Down is disabled when the row lands on the last index, Count - 1, that is when ib was
        ' Count - 2 or more.
        If ib >= GridBom.Rows.Count - 2 Then cmdDn.Enabled = False
        cmdUp.Enabled = True

        reitemize()

    End Sub

    Public Sub reitemize()
        On Error Resume Next

        Dim i As Integer

        For i = 0 To GridBom.Rows.Count - 1
            ' Numbers are 1-based strings. Str gives a leading space for positive numbers, which
            ' Trim removes, so row 0 gets "1".
            GridBom.Rows(i).Cells(0).Value = Trim(Str(i + 1))
        Next

        ' updatebom runs after renumbering so that it works from the new order.
        updatebom()

    End Sub

    Private Sub mnuEXPCurrentBOM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEXPCurrentBOM.Click
        Dim bAsXL As Boolean = False
        Dim delim As String = TB
        Dim resp As DialogResult
        Dim tfile As String
        Dim sKeyName, sValueName As String

        tfile = ""

        If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
        diaImportSave.Title = "Select export name and path for " & DisplayPN(OpenBOMKey) & " BOM."
        diaImportSave.InitialDirectory = LastExportPath
        diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
        diaImportSave.FileName = "CurBOM"
        resp = diaImportSave.ShowDialog()

        If diaImportSave.FileName = "" Or resp = DialogResult.Cancel Then
        Else
            tfile = diaImportSave.FileName
            LastExportPath = getpathfromfile(tfile)
            sKeyName = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
            sValueName = "LastExportPath"
            RegSetValue(sKeyName, sValueName, LastExportPath)

            'check for readonly or can't create
            If File.Exists(tfile) Then DeleteFile(tfile, False)
            If File.Exists(tfile) Then
                MsgBox("ERROR - Can't write to file '" & tfile & "' as it may be in use.")
            Else

                ' The format is chosen by extension as in the indented export, but this handler
                ' writes the single-level BOM through ExportIndividualBOM.
                If UCase(VB.Right(tfile, 3)) = "CSV" Then delim = ","
                If UCase(VB.Right(tfile, 3)) = "XLS" Then bAsXL = True
                ExportIndividualBOM(OpenBOMKey, tfile, bAsXL, True, delim)

            End If

        End If

    End Sub

End Class
#End Region
