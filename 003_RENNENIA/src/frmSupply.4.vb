' Imports suppliers from Excel, CSV or other delimited text files into numbered .DAT files, and
' wires up the supplier toolbar, search and help actions. The import first normalises every source
' row into the frmNull.lstFile list as TB-separated fields. Each row is then checked against
' lstSuppliers by name, given the next free number, and written through the lstPrint scratch list.
' Each row is annotated with its outcome, so the same list becomes the saved report. Timer1_Tick
' must run before the toolbar handlers, because it creates the toolbar buttons and fixes the item
' indices they address.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmSupply
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scratch buffer of Key=Value lines for one supplier, cleared and refilled for every row that
    ''' gets written to a .DAT file.
    ''' </summary>
    Public WithEvents lstPrint As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Serves both import menu items. lstSuppliers is expected to hold lines whose field 1 is the
    ''' supplier number and whose field 2 is the name; both the duplicate check and the numbering
    ''' depend on that layout.
    ''' </summary>
    Public Sub mnuImpSup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImpSup.Click, mnuTextImport.Click
        Dim A As Integer
        Dim I As Integer
        Dim R As Integer
        Dim status As MsgBoxResult
        Dim C As Integer
        Dim FileName As String
        Dim lineout, line, SuppType, Supp1 As String
        Dim TempName As String
        Dim record As Object
        Dim sheet As Object
        Dim excel As Object = Nothing
        Dim book As Object = Nothing
        status = MsgBox("This action will import suppliers into PDMLynx Supplier database.  Duplicates will be ignored.  Excel files must have data in 'Sheet1'  PROCEED?", MsgBoxStyle.YesNo)
        If status = MsgBoxResult.No Then Exit Sub
        Try
            ' If no import folder has been remembered yet, the dialog starts in the local data
            ' folder.
            If Trim(PDM1.LastImportPath) = "" Then PDM1.LastImportPath = PDM1.LocalDataPath
            CommonDialog1Open.Title = "Supplier List Import"
            CommonDialog1Open.InitialDirectory = PDM1.LastImportPath
            CommonDialog1Open.Filter = "Excel Files (*.XLSX, XLS)|*.XLS*|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            CommonDialog1Open.FileName = "Supplier Import"
            Dim DLoad As System.Windows.Forms.DialogResult = CommonDialog1Open.ShowDialog
            If DLoad = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            FileName = CommonDialog1Open.FileName
            If FileName = "" Then Exit Sub
            ' The chosen folder is kept in memory and in the registry, so the next import dialog
            ' opens there and the report is saved beside the source file.
            PDM1.LastImportPath = PDM1.getpathfromfile(FileName)
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", PDM1.LastImportPath)
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Extensions are matched by substring, so both .XLS and .XLSX take the Excel path;
            ' anything that is neither XLS nor CSV is loaded as already separated text.
            If InStr(UCase(PDM1.GetFileExtension(FileName)), "XLS") > 0 Then
                frmNull.lstFile.Items.Clear()
                excel = CreateObject("excel.application")
                ' Val reads the leading number of the Excel version string; below 9 the import
                ' stops, and Quit is called first so no Excel instance stays running.
                If Val(excel.Version) < 9 Then
                    MsgBox("Excel import only works with Excel versions 2000 or later.")
                    excel.Quit()
                    Exit Sub
                End If
                book = excel.Workbooks.Open(FileName)
                sheet = book.Worksheets("Sheet1")
                ' Cell indices below are relative to the used range, so a sheet whose data starts
                ' at column C still yields that column as field 1.
                record = sheet.usedrange
                line = ""
                For I = 1 To CInt(record.Rows.Count)
                    line = ""
                    ' Every cell is followed by TB; with three used columns a row becomes a TB b
                    ' TB c TB, and the next step drops the final one-character separator.
                    For A = 1 To CInt(record.Columns.Count)
                        line = line & record.cells(I, A).value & TB
                    Next
                    line = Trim(VB.Left(line, Len(line) - 1))
                    ' Rows whose cells are all blank are skipped, so empty spreadsheet rows never
                    ' become suppliers.
                    If Trim(Replace(line, TB, "")) <> "" Then
                        frmNull.lstFile.Items.Add(line)
                    End If
                Next
                ' After closing and quitting, the COM references are cleared and a collection is
                ' forced so the Excel process is able to exit.
                book.Close()
                excel.Quit()
                excel.Caption = Me.ProductName & " Import" & TimeOfDay
                record = Nothing
                sheet = Nothing
                book = Nothing
                excel = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
            ElseIf InStr(UCase(PDM1.GetFileExtension(FileName)), "CSV") > 0 Then
                ' replace commas outside quoted text with the tab code
                PDM1.LoadfiletoList(FileName, frmNull.lstFile)
                ' Each CSV line is converted and written back at the same index, so the list keeps
                ' its row order.
                For I = 0 To frmNull.lstFile.Items.Count - 1
                    line = PDM1.CsvLineToTabs(frmNull.lstFile.Items(I).ToString)
                    VB6.SetItemString(frmNull.lstFile, I, line)
                Next
            Else
                PDM1.LoadfiletoList(FileName, frmNull.lstFile)
            End If
            Application.DoEvents()
            If frmNull.lstFile.Items.Count > 0 Then
                For R = 0 To frmNull.lstFile.Items.Count - 1
                    line = frmNull.lstFile.Items(R).ToString
                    Application.DoEvents()
                    ' Field 2 holds the supplier name and field 1 the type code; fields 3 to 26
                    ' map in order to address, website, two contacts and notes.
                    TempName = GetLineArg(line, 2)
                    For I = 0 To lstSuppliers.Items.Count - 1
                        If UCase(TempName) = UCase(GetLineArg(lstSuppliers.Items(I).ToString, 2)) Then Exit For
                    Next
                    If I >= lstSuppliers.Items.Count Then
                        C = 0
                        ' The next number is the highest numeric field 1 plus one. For example,
                        ' existing 0003 and 0012 give 13, and an empty list gives 1; non-numeric
                        ' entries count as 0 under Val.
                        For I = 0 To lstSuppliers.Items.Count - 1
                            Supp1 = GetLineArg(lstSuppliers.Items(I).ToString, 1)
                            If Val(Supp1) > C Then C = Val(Supp1)
                        Next
                        C = C + 1
                        SuppType = UCase(GetLineArg(line, 1))
                        ' R maps to Mfg Rep. and D to Distributor; any other code, including a
                        ' blank one, is stored as Manufacturer.
                        If SuppType = "R" Then
                            SuppType = "Mfg Rep."
                        ElseIf SuppType = "D" Then
                            SuppType = "Distributor"
                        Else
                            SuppType = "Manufacturer"
                        End If
                        lstPrint.Items.Clear()
                        lstPrint.Items.Add("Type=" & SuppType)
                        lstPrint.Items.Add("Name=" & TempName)
                        lstPrint.Items.Add("Add1=" & GetLineArg(line, 3))
                        lstPrint.Items.Add("Add2=" & GetLineArg(line, 4))
                        lstPrint.Items.Add("City=" & GetLineArg(line, 5))
                        lstPrint.Items.Add("State=" & GetLineArg(line, 6))
                        lstPrint.Items.Add("Country=" & GetLineArg(line, 7))
                        lstPrint.Items.Add("PostCode=" & GetLineArg(line, 8))
                        lstPrint.Items.Add("Website=" & GetLineArg(line, 9))
                        lstPrint.Items.Add("Sal1=" & GetLineArg(line, 10))
                        lstPrint.Items.Add("FirstName1=" & GetLineArg(line, 11))
                        lstPrint.Items.Add("LastName1=" & GetLineArg(line, 12))
                        lstPrint.Items.Add("Title1=" & GetLineArg(line, 13))
                        lstPrint.Items.Add("Email1=" & GetLineArg(line, 14))
                        lstPrint.Items.Add("WorkPhone1=" & GetLineArg(line, 15))
                        lstPrint.Items.Add("CellPhone1=" & GetLineArg(line, 16))
                        lstPrint.Items.Add("FAX1=" & GetLineArg(line, 17))
                        lstPrint.Items.Add("Sal2=" & GetLineArg(line, 18))
                        lstPrint.Items.Add("FirstName2=" & GetLineArg(line, 19))
                        lstPrint.Items.Add("LastName2=" & GetLineArg(line, 20))
                        lstPrint.Items.Add("Title2=" & GetLineArg(line, 21))
                        lstPrint.Items.Add("Email2=" & GetLineArg(line, 22))
                        lstPrint.Items.Add("WorkPhone2=" & GetLineArg(line, 23))
                        lstPrint.Items.Add("CellPhone2=" & GetLineArg(line, 24))
                        lstPrint.Items.Add("FAX2=" & GetLineArg(line, 25))
                        lstPrint.Items.Add("Notes=" & PDM1.BufferText(GetLineArg(line, 26)))
                        ' The number is zero-padded to four digits, so 13 becomes 0013 and the
                        ' file is Suppliers\0013.DAT under the network drive.
                        FileName = VB6.Format(Trim(Str(C)), "0000")
                        lineout = PDM1.NetworkDrive & "Suppliers\" & FileName & ".DAT"
                        PDM1.WriteFileList(lineout, lstPrint, False)
                        ' The new supplier is added to lstSuppliers at once, so later rows in the
                        ' same file see it in both the duplicate check and the numbering.
                        lstSuppliers.Items.Add(FileName & TB & TempName)
                        Application.DoEvents()
                        ' The outcome is appended to the source row after TB; these annotated rows
                        ' become the report written below.
                        VB6.SetItemString(frmNull.lstFile, R, frmNull.lstFile.Items(R).ToString & TB & "OK:" & TempName)
                    Else
                        VB6.SetItemString(frmNull.lstFile, R, frmNull.lstFile.Items(R).ToString & TB & "ERROR:DUPLICATE SUPPLIER")
                    End If
                Next
                ' The form is reset to its browse/Add state, and the supplier list is reloaded
                ' from disk, replacing the entries added in memory during the loop.
                clearallfields()
                DisableAllFields()
                DisableButtons()
                lstSuppliers.Focus()
                cmdUpdate.Enabled = True
                cmdUpdate.Text = "Add"
                Toolbar1.Items(1).Enabled = True
                Toolbar1.Items(3).Enabled = False
                cmdID.Font = VB6.FontChangeBold(cmdID.Font, True)
                PDM1.LoadSuppliers(lstSuppliers, True)
                ' The report is saved in the import folder under a fixed name.
                lineout = PDM1.LastImportPath & "Supplier Import Report.TXT"
                PDM1.WriteFileList(lineout, frmNull.lstFile, False)
                status = MsgBox("View Supplier Import report?  The results of imported Suppliers will appear in at the end of each report line.", MsgBoxStyle.YesNo)
                If status = MsgBoxResult.Yes Then
                    lineout = PDM1.LastImportPath & "Supplier Import Report.TXT"
                    PDM1.LaunchFile(lineout)
                End If
                Cursor.Current = System.Windows.Forms.Cursors.Default
            Else
                ' Nothing was read: the source file was empty or had only blank rows.
                Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("No data found for import.")
            End If
        Catch ex As Exception
            ' Errors whose message contains this code are not shown; all others are. When Excel
            ' was started, the workbook and Excel are still closed and released, as on the normal
            ' path.
            If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)
            If Not excel Is Nothing Then
                If Not book Is Nothing Then book.Close()
                excel.Quit()
                excel.Caption = Me.ProductName & " Import" & TimeOfDay
                record = Nothing
                sheet = Nothing
                book = Nothing
                excel = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The current key is handed to frmWhere through the shared WhereKey, and its tab handler is
    ''' called so the search form refreshes for that key; errors are ignored.
    ''' </summary>
    Public Sub mnuSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSearch.Click
        On Error Resume Next
        WhereKey = CurrentKey
        frmWhere.Show()
        frmWhere.TabStrip1_ClickEvent(Nothing, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' HelpID is reset before the help launch; any failure is ignored.
    ''' </summary>
    Public Sub mnuTOC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTOC.Click
        On Error Resume Next
        HelpID = ""
        PDM1.LaunchUserHelp()
    End Sub

    ''' <summary>
    ''' An edit in any of the Text_Renamed controls enables Update. The count check guards index 3,
    ''' which only exists once Timer1_Tick has built the toolbar.
    ''' </summary>
    Private Sub Text_Renamed_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text_Renamed.TextChanged
        Dim Index As Short = Text_Renamed.GetIndex(eventSender)
        On Error Resume Next
        cmdUpdate.Enabled = True
        If Toolbar1.Items.Count > 3 Then Toolbar1.Items(3).Enabled = True
    End Sub

    ''' <summary>
    ''' Buttons are dispatched by the Name values set in Timer1_Tick. For NewSupply, the tooltip
    ''' text doubles as the add-mode flag: Cancel Add means an add is in progress and is cancelled,
    ''' otherwise a new add starts. The other cases uncheck item 1 so the Add toggle is reset.
    ''' </summary>
    Private Sub Toolbar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        On Error Resume Next
        Select Case eventArgs.ClickedItem.Name
            Case "NewSupply"
                If Toolbar1.Items.Item(1).ToolTipText = "Cancel Add" Then
                    Toolbar1.Items.Item(1).ToolTipText = "Add Supplier"
                    cmdCancel_CheckStateChanged(cmdCancel, New System.EventArgs())
                Else
                    Toolbar1.Items.Item(1).ToolTipText = "Cancel Add"
                    cmdUpdate_CheckStateChanged(cmdUpdate, New System.EventArgs())
                    Toolbar1.Items(1).Enabled = True
                End If
            Case "DelSupply"
                cmdDelete_CheckStateChanged(cmdDelete, New System.EventArgs())
                DirectCast(Toolbar1.Items.Item(1), System.Windows.Forms.ToolStripButton).Checked = False
            Case "UpdtSupply"
                cmdUpdate_CheckStateChanged(cmdUpdate, New System.EventArgs())
                DirectCast(Toolbar1.Items.Item(1), System.Windows.Forms.ToolStripButton).Checked = False
                Toolbar1.Items.Item(1).ToolTipText = "Add Supplier"
            Case "AddSupplyDoc"
                DirectCast(Toolbar1.Items.Item(1), System.Windows.Forms.ToolStripButton).Checked = False
                mnuAddDoc_Click(mnuAddDoc, New System.EventArgs())
            Case "ViewSupplyDoc"
                cmdDoc_CheckStateChanged(cmdDoc, New System.EventArgs())
                DirectCast(Toolbar1.Items.Item(1), System.Windows.Forms.ToolStripButton).Checked = False
        End Select
    End Sub

    Private Sub txtNotes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNotes.TextChanged
        On Error Resume Next
        cmdUpdate.Enabled = True
        If Toolbar1.Items.Count > 3 Then Toolbar1.Items(3).Enabled = True
    End Sub

    ''' <summary>
    ''' F3 starts the search just after the current selection, which finds the next match. Any other
    ''' key leaves nowItem at 0, so the search starts from the top; the returned index becomes the
    ''' selection.
    ''' </summary>
    Private Sub txtSearch_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim nowItem As Integer
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F3 Then
            nowItem = lstSuppliers.SelectedIndex + 1
        End If
        lstSuppliers.SelectedIndex = PDM1.StringInList(lstSuppliers, txtSearch.Text, True, nowItem)
    End Sub

    ''' <summary>
    ''' The timer disables itself first, so this setup runs only once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        Timer1.Enabled = False
        Toolbar1.ImageList = ImageList1
        ' With the separator added first, tb1 lands at index 1 and tb3 at index 3, the positions
        ' the other handlers address by number.
        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb1)
        Toolbar1.Items.Add(tb2)
        Toolbar1.Items.Add(tb3)
        Toolbar1.Items.Add(New System.Windows.Forms.ToolStripSeparator)
        Toolbar1.Items.Add(tb4)
        Toolbar1.Items.Add(tb5)
        tb1.Name = "NewSupply"
        tb2.Name = "DelSupply"
        tb3.Name = "UpdtSupply"
        tb4.Name = "AddSupplyDoc"
        tb5.Name = "ViewSupplyDoc"
        tb1.ImageIndex = 1
        tb2.ImageIndex = 2
        tb3.ImageIndex = 3
        tb4.ImageIndex = 4
        tb5.ImageIndex = 11
        tb1.ToolTipText = "Add Supplier"
        tb2.ToolTipText = "Delete Supplier"
        tb3.ToolTipText = "Update Supplier"
        tb4.ToolTipText = "Attach Supplier Document"
        tb5.ToolTipText = "View Supplier Document"
        tb1.CheckOnClick = True
        ' At first only Add is enabled; delete, update and the document buttons stay off until
        ' other code enables them.
        Toolbar1.Items(1).Enabled = True
        Toolbar1.Items(2).Enabled = False
        Toolbar1.Items(3).Enabled = False
        Toolbar1.Items(4).Enabled = False
        Toolbar1.Items(5).Enabled = False
        Toolbar1.Items(6).Enabled = False
        clearallfields()
        DisableAllFields()
        DisableButtons()
        lstSuppliers.Focus()
        cmdUpdate.Enabled = True
        cmdUpdate.Text = "Add"
        cmdID.Font = VB6.FontChangeBold(cmdID.Font, True)
        PDM1.LoadSuppliers(lstSuppliers, True)
        Toolbar1.Items(1).Enabled = True
    End Sub
End Class
