' Export handlers and small menu actions for the parts form. Both report handlers ask for a file
' name and remember its folder. They pick a delimiter from the extension, fill lstPrint under a
' heading, and write it out. They visit every part by selecting each row of GridPrfx and GridParts
' and calling the grids' own click handlers, then read the supplier .DAT file for each part. The
' smaller handlers copy the description to the clipboard, edit a prefix guideline file, or edit
' the prefix list, then refresh the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.ComponentModel.TypeDescriptor
Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one row per distinct manufacturer and manufacturer P/N for each part. Only the first
    ''' row of a part carries its P/N and description. A part with no supply file gets a row holding
    ''' only its P/N and description.
    ''' </summary>
    Sub mnuAprMfg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAprMfg.Click
        Dim p, s, t, e, sl As Integer
        Dim tmp, Delim, aa, bb, cc, dd, mfgName, mfgPN As String
        Dim xx, Response As Short

        ' Any failing statement is skipped and the next one runs, so the form is still re-enabled
        ' and the grids shown again even if one part fails to load.
        On Error Resume Next

        If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
        diaImportSave.Title = "Select Approved Mfgs report name and path for " & DisplayPN(OpenBOMKey)
        diaImportSave.InitialDirectory = LastExportPath
        diaImportSave.Filter = "Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
        diaImportSave.FileName = "AllApvdMfgs"
        xx = diaImportSave.ShowDialog
        If xx = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim fi As String = diaImportSave.FileName
        LastExportPath = getpathfromfile(fi)
        RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' The delimiter comes from the last three characters of the chosen name. "list.csv" gives
        ' a comma, while "list.txt" or any other extension gives a tab.
        If UCase(VB.Right(fi, 3)) = "TXT" Then
            Delim = TB
        Else
            If UCase(VB.Right(fi, 3)) = "CSV" Then
                Delim = ","
            Else
                Delim = TB
            End If
        End If
        ' The form stays disabled while the grids are driven in code, because DoEvents inside the
        ' loop would otherwise let user clicks change the selection mid-run.
        Me.Enabled = False
        AddReportHeading("Approved Manufacturers list for all part numbers", lstPrint, "P/N" & Delim & "Desc" & Delim & "Mfg Name" & Delim & "Mfg P/N" & Delim & "Mfg Desc" & Delim & "Notes" & Delim & "Weblink", 0)
        GridParts.Visible = False
        GridPrfx.Visible = False

        System.Windows.Forms.Application.DoEvents()
        ' step 1: step thru prefix list. for each prefix, step thru all parts of that prefix
        For p = 0 To GridPrfx.Rows.Count - 1
            GridPrfx.Rows(p).Selected = True
            ' The prefix grid's click handler is called directly, so the inner loop depends on it
            ' having refilled GridParts for prefix p.
            GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, p, 0, 0, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
            GridPrfx.CurrentCell = GridPrfx.Item(0, p)
            For t = 0 To GridParts.Rows.Count - 1
                GridParts.Rows(t).Selected = True
                ' After this call the loop reads CurPart, so the part handler must have loaded the
                ' clicked row into CurPart.
                GridParts_CellMouseClick(GridParts, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, t, 0, 0, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                aa = CurPart.PN
                cc = CurPart.desc
                If System.IO.File.Exists(NetworkDrive & "parts\Supply\" & ConverToDocPN(aa) & ".DAT") Then
                    LoadfiletoList(NetworkDrive & "parts\Supply\" & ConverToDocPN(aa) & ".DAT", lstFile)
                    For s = 0 To lstFile.Items.Count - 1
                        tmp = lstFile.Items.Item(s).ToString
                        dd = GetLineArg(tmp, 6) 'notes
                        ' cc now holds the supplier line's description, which fills the Mfg Desc
                        ' column. The part's own description column reads CurPart.desc directly.
                        cc = GetLineArg(tmp, 5) 'desc
                        bb = GetLineArg(tmp, 14) 'link
                        ' For a supplier whose type is Manufacturer, fields 2 and 3 are already
                        ' the manufacturer name and P/N. For any other type, fields 4 and 13 are
                        ' used, falling back to 2 and 3 when blank.
                        If GetSupplierInfo(GetLeftOf(GetLineArg(tmp, 1), "-"), "Type=") = "Manufacturer" Then
                            mfgName = GetLineArg(tmp, 2)
                            mfgPN = GetLineArg(tmp, 3)
                        Else
                            mfgName = Trim(GetLineArg(tmp, 4))
                            If mfgName = "" Then
                                mfgName = GetLineArg(tmp, 2)
                            End If
                            mfgPN = Trim(GetLineArg(tmp, 13))
                            If mfgPN = "" Then
                                mfgPN = GetLineArg(tmp, 3)
                            End If
                        End If
                        ' sl marks the first row of this part, so duplicate checks only look at
                        ' rows belonging to the current part.
                        If s = 0 Then
                            lstPrint.Items.Add(DisplayPN(aa) & Delim & CurPart.desc & Delim & mfgName & Delim & mfgPN & Delim & cc & Delim & dd & Delim & bb)
                            sl = lstPrint.Items.Count - 1
                        Else
                            For e = sl To lstPrint.Items.Count - 1
                                ' Arguments 3 and 4 of a row built here line up with its Mfg Name
                                ' and Mfg P/N columns. The comparison is case-insensitive.
                                If UCase(mfgName) = UCase(GetLineArg(lstPrint.Items.Item(e).ToString, 3)) And UCase(mfgPN) = UCase(GetLineArg(lstPrint.Items.Item(e).ToString, 4)) Then
                                    Exit For
                                End If
                            Next e
                            ' A completed For leaves e one past its end value. With sl = 10 and 12
                            ' rows, no match leaves e = 12 = Count, so the line is added. A match
                            ' exits earlier with e below Count.
                            If e = lstPrint.Items.Count Then ' if this part is not already in the list, add it. Otherwise it is a duplicate, so disregard
                                lstPrint.Items.Add(Delim & Delim & mfgName & Delim & mfgPN & Delim & cc & Delim & dd & Delim & bb)
                            End If
                        End If
                    Next s
                Else
                    lstPrint.Items.Add(DisplayPN(aa) & Delim & CurPart.desc)
                End If
                System.Windows.Forms.Application.DoEvents()
            Next t
        Next p

        Me.Enabled = True
        GridParts.Visible = True
        GridPrfx.Visible = True
        System.Windows.Forms.Application.DoEvents()

        Dim ct As Boolean = WriteFileListVerbose(fi, lstPrint, False)

        ' The browse loop left the last visited part loaded, so the part fields and current key
        ' are cleared afterwards.
        txtPN.Text = ""
        CurrentPartKey = ""
        clearallfields()
        clearallsupfields()
        Label22.Text = "Suppliers"
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        ' The view prompt is offered only when WriteFileListVerbose reports success.
        If Not ct Then Exit Sub
        Response = MsgBox("View report?", MsgBoxStyle.YesNo)
        If Response = vbNo Then Exit Sub
        LaunchFile(fi)
    End Sub
    ''' <summary>
    ''' Lists every supplier line for every part, with supplier, manufacturer, cost and purchasing
    ''' columns. Unlike the manufacturer report, no duplicates are removed.
    ''' </summary>
    Sub mnuAVL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAVL.Click
        Dim p, t, q As Integer
        Dim ct As Boolean
        Dim Response As Short
        Dim tmp, aa, Delim, bb, mm, mfgName, mfgPN, supType As String
        Dim xx As Short

        On Error Resume Next

        If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
        diaImportSave.Title = "Select Approved Vendor List report name and path"
        diaImportSave.InitialDirectory = LastExportPath
        diaImportSave.Filter = "Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
        diaImportSave.FileName = "ApvdVend"
        xx = diaImportSave.ShowDialog
        If xx = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim fi As String = diaImportSave.FileName
        ' An empty file name ends the handler before anything is stored or written.
        If fi = "" Then Exit Sub
        LastExportPath = getpathfromfile(fi)
        RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        If UCase(VB.Right(fi, 3)) = "TXT" Then
            Delim = TB
        Else
            If UCase(VB.Right(fi, 3)) = "CSV" Then
                Delim = ","
            Else
                Delim = TB
            End If
        End If

        AddReportHeading("Approved Vendor List for all part numbers", lstPrint, "P/N" & Delim & "Desc" & Delim & "Supplier Type" & Delim & "Supplier ID" & Delim & "Supplier Name" & Delim & "Supplier Part#" & Delim & "Mfg Name" & Delim & "Mfg P/N" & Delim & "Notes" & Delim & "Weblink" & Delim & "Labor Cost" & Delim & "Material Cost" & Delim & "Last Buy Qty" & Delim & "Unit Price" & Delim & "Date of Purchase" & Delim & "Leadtime" & Delim & "MOQ" & Delim & "MPQ", 0)

        Me.Enabled = False
        GridParts.Visible = False

        ' step 1: step thru prefix list. for each prefix, step thru all parts of that prefix
        For p = 0 To GridPrfx.Rows.Count - 1
            GridPrfx.Rows(p).Selected = True
            GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, p, 0, 0, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
            GridPrfx.CurrentCell = GridPrfx.Item(0, p)
            System.Windows.Forms.Application.DoEvents()
            For t = 0 To GridParts.Rows.Count - 1
                GridParts.Rows(t).Selected = True
                GridParts_CellMouseClick(GridParts, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, t, 0, 0, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))

                System.Windows.Forms.Application.DoEvents()

                ' With IncludeRev set, the P/N is taken from the grid row as shown. Otherwise it
                ' is replaced by the latest revision's P/N, and that number names the supply file
                ' read below.
                If IncludeRev Then
                    bb = GridParts.SelectedRows.Item(0).Cells.Item(1).Value.ToString
                Else
                    bb = GetLatestRevPN(GridParts.SelectedRows.Item(0).Cells.Item(1).Value.ToString)
                End If
                mm = GridParts.SelectedRows.Item(0).Cells.Item(2).Value.ToString
                If Not System.IO.File.Exists(NetworkDrive & "parts\Supply\" & ConverToDocPN(bb) & ".DAT") Then
                    lstPrint.Items.Add(DisplayPN(bb) & Delim & mm)
                Else
                    LoadfiletoList(NetworkDrive & "parts\Supply\" & ConverToDocPN(bb) & ".DAT", frmNull.lstTemp2)
                    ' frmNull.lstTemp2 serves as scratch storage for the supply file lines of the
                    ' current part only. It is reloaded for each part.
                    For q = 0 To frmNull.lstTemp2.Items.Count - 1
                        tmp = frmNull.lstTemp2.Items.Item(q).ToString
                        aa = GetLeftOf(GetLineArg(tmp, 1), "-")
                        If GetSupplierInfo(GetLeftOf(GetLineArg(tmp, 1), "-"), "Type=") = "Manufacturer" Then
                            mfgName = GetLineArg(tmp, 2)
                            mfgPN = GetLineArg(tmp, 3)
                        Else
                            ' Non-manufacturer suppliers take fields 4 and 13 with no fallback, so
                            ' those columns may be blank here.
                            mfgName = GetLineArg(tmp, 4)
                            mfgPN = GetLineArg(tmp, 13)
                        End If
                        supType = GetSupplierInfo(aa, "Type=")
                        If q = 0 Then
                            ' Fields are written in heading order, not file order. After notes (6)
                            ' and weblink (14) come labor (16) and material (15) costs, then last
                            ' buy quantity (9), unit price (10), purchase date (12), leadtime
                            ' (11), MOQ (7) and MPQ (8).
                            lstPrint.Items.Add(DisplayPN(bb) & Delim & mm & Delim & supType & Delim & aa & Delim & GetLineArg(tmp, 2) & Delim & GetLineArg(tmp, 3) & Delim & mfgName & Delim & mfgPN & Delim & GetLineArg(tmp, 6) & Delim & GetLineArg(tmp, 14) & Delim & GetLineArg(tmp, 16) & Delim & GetLineArg(tmp, 15) & Delim & GetLineArg(tmp, 9) & Delim & GetLineArg(tmp, 10) & Delim & GetLineArg(tmp, 12) & Delim & GetLineArg(tmp, 11) & Delim & GetLineArg(tmp, 7) & Delim & GetLineArg(tmp, 8))
                        Else
                            ' Following supplier lines of the same part leave the P/N and
                            ' description columns empty.
                            lstPrint.Items.Add(Delim & Delim & supType & Delim & aa & Delim & GetLineArg(tmp, 2) & Delim & GetLineArg(tmp, 3) & Delim & mfgName & Delim & mfgPN & Delim & GetLineArg(tmp, 6) & Delim & GetLineArg(tmp, 14) & Delim & GetLineArg(tmp, 16) & Delim & GetLineArg(tmp, 15) & Delim & GetLineArg(tmp, 9) & Delim & GetLineArg(tmp, 10) & Delim & GetLineArg(tmp, 12) & Delim & GetLineArg(tmp, 11) & Delim & GetLineArg(tmp, 7) & Delim & GetLineArg(tmp, 8))
                        End If
                    Next q
                End If
            Next t
        Next p
        Me.Enabled = True
        GridParts.Visible = True

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        ct = WriteFileListVerbose(fi, lstPrint, False)
        If Not ct Then Exit Sub

        ' The open prompt appears only if the write succeeded and the file is actually present.
        If System.IO.File.Exists(fi) = False Then Exit Sub
        Response = MsgBox("Open report?", MsgBoxStyle.YesNo)
        If Response = MsgBoxResult.No Then Exit Sub
        LaunchFile(fi)
    End Sub

    Sub mnuCopyClip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyClip.Click
        On Error Resume Next
        ' The clipboard is cleared first so it holds only the description text afterwards.
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(txtDesc.Text)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Sub mnuEditGuide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditGuide.Click
        On Error Resume Next
        ' GetPNPrfx must find a prefix in txtPN; otherwise there is no guideline file to open.
        If GetPNPrfx(txtPN.Text) = "" Then
            MsgBox("No prefix selected.")
            Exit Sub
        End If
        ViewFile(NetworkDrive & "parts\" & GetPNPrfx(txtPN.Text) & ".GDE", "")
        ' The message box holds the reload until the user dismisses it, so edits saved to the .GDE
        ' file by then appear in lstGuide.
        MsgBox("Finished editing prefix guideline.")
        LoadfiletoList(NetworkDrive & "parts\" & GetPNPrfx(txtPN.Text) & ".GDE", lstGuide)
    End Sub
    Sub mnuEditPrefixes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPrefixes.Click
        On Error Resume Next
        ' The dialog is modal, so the grid reload runs only after the prefix editor closes. Fields
        ' are then cleared because the previous selection may no longer match the grid.
        frmPrefixes.ShowDialog()
        LoadPrefixGridData(GridPrfx)
        txtPN.Text = ""
        ClearAllCustFields()
        clearallsupfields()
        clearallfields()

    End Sub
End Class
