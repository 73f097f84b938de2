' Imports bills of materials from an Excel, CSV or tab-delimited file into the per-part BOM files,
' and routes a load menu item and two print menu items to other routines of the form. The import
' first copies every non-empty input row into frmNull.lstFile as tab-separated text. It then walks
' those lines: columns 1 and 2 give the parent part and its rev, columns 3 and 4 the component and
' its rev, column 5 the quantity and column 6 the references. For each valid row, the parent's BOM
' is loaded into lstImpBOM, changed and written back. Each row is tagged OK or ERROR, and the
' tagged list is saved as a report beside the import file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    Public Sub mnuImportBOMs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImportBOMs.Click
        Dim tmppn, sparts, tmpstr As String
        Dim apart, rqty, rlev, compno As String
        Dim I, J, K, liimax, cou As Integer
        Dim xlapp, xlstk, workbk, sh, xrng As Object
        Dim tchar As String
        Dim xlrowct As Object
        Dim xlcolct As Integer
        Dim rtn As DialogResult
        Dim tmptype As String
        ' Answering No leaves before any dialog is shown or any file or registry value is touched.
        If MsgBox("This action will add to " & Me.ProductName & "'s existing Bills of Materials (BOMs).  It is recommended that the '" & NetworkDrive & "boms\' " & "folder is backed up before the import process is started.  Invalid part numbers and duplicates will be ignored.  Make sure to first close the application from which the import file was created.  For Excel files, import data must be contained in 'Sheet1'.  PROCEED?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Try
            ' Without a remembered folder, the dialog starts in LocalDataPath; after a pick, the
            ' folder is saved to the registry so the next import starts there.
            If Trim(LastImportPath) = "" Then
                LastImportPath = LocalDataPath
            End If

            diaImportOpen.Title = "BOMs Import"
            diaImportOpen.InitialDirectory = LastImportPath
            diaImportOpen.Filter = "Excel Files (*.XLSX, XLS)|*.XLS*|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            diaImportOpen.FileName = "BOMs Import"
            rtn = diaImportOpen.ShowDialog()
            If diaImportOpen.FileName = "" Or rtn = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            tmppn = diaImportOpen.FileName
            LastImportPath = getpathfromfile(tmppn)
            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", LastImportPath)
            Cursor.Current = Cursors.WaitCursor
            ' Any extension containing XLS, so both .xls and .xlsx, goes through Excel automation;
            ' CSV is converted to tabs; anything else is loaded as tab-delimited text.
            If InStr(UCase(GetFileExtension(tmppn)), "XLS") > 0 Then
                frmNull.lstFile.Items.Clear()
                xlstk = CreateObject("excel.application")
                ' Version is read as a number with Val; below 9, Excel is quit before any workbook
                ' is opened.
                If Val(xlstk.Version) < 9 Then
                    MsgBox("Excel import only works with Excel versions 2000 or later.")
                    xlstk.Quit()
                    Exit Sub
                End If
                workbk = xlstk.Workbooks.Open(tmppn)
                sh = workbk.Worksheets("Sheet1")
                ' Cells are read through UsedRange, so the indexes count from the top-left used
                ' cell rather than from A1.
                xlrowct = sh.usedrange
                tmpstr = ""
                For I = 1 To xlrowct.Rows.Count
                    tmpstr = ""
                    For K = 1 To xlrowct.Columns.Count
                        ' Every cell adds a trailing tab, so cells A, B, C give
                        ' "A{tab}B{tab}C{tab}"; the next line drops the last character and trims
                        ' spaces before the empty test.
                        tmpstr = tmpstr & xlrowct.cells(I, K).value & TB
                    Next K
                    tmpstr = Trim(VB.Left(tmpstr, Len(tmpstr) - 1))
                    If tmpstr <> "" Then
                        frmNull.lstFile.Items.Add(tmpstr)
                    End If
                Next I
                workbk.Close()
                xlstk.Quit()
                xlstk.Caption = Me.ProductName & " Import" & TimeOfDay
                workbk = Nothing
                xlstk = Nothing
            ElseIf InStr(UCase(GetFileExtension(tmppn)), "CSV") > 0 Then
                LoadfiletoList(tmppn, frmNull.lstFile)
                For I = 0 To frmNull.lstFile.Items.Count - 1
                    ' Commas outside quoted fields become tabs so that CSV lines are split by
                    ' GetLineArg the same way as tab-delimited lines.
                    tchar = CsvLineToTabs(frmNull.lstFile.Items.Item(I).ToString())
                    VB6.SetItemString(frmNull.lstFile, I, tchar)
                Next I
            Else
                LoadfiletoList(tmppn, frmNull.lstFile)
            End If
            If frmNull.lstFile.Items.Count > 0 Then '******got file list, start processing        
                For I = 0 To frmNull.lstFile.Items.Count - 1
                    tmpstr = frmNull.lstFile.Items.Item(I).ToString()

                    ' The parent rev is read before the parent number because, with IncludeRev
                    ' False, a non-empty rev is joined to the part with revsepform; with it True,
                    ' an unrevised part that is not listed itself is swapped for its latest
                    ' revision.
                    rlev = checkrevformat(GetLineArg(tmpstr, 2))
                    tmptype = Trim(UCase(GetLineArg(tmpstr, 1)))
                    If IncludeRev = False Then
                        If rlev <> "" Then
                            tmptype = tmptype & revsepform & rlev
                        End If
                    Else
                        If IsRevdPN(tmptype) = False And IsListedPN(tmptype) = False Then
                            tmptype = GetLatestRevPN(tmptype)
                        End If
                    End If
                    ' Only listed parents are processed; any other row gets ERROR:INVALID PARENT
                    ' P/N and no BOM file is touched.
                    If IsListedPN(tmptype) = True Then
                        compno = Trim(UCase(GetLineArg(tmpstr, 3)))

                        rlev = checkrevformat(GetLineArg(tmpstr, 4))
                        If IncludeRev = False Then
                            If rlev <> "" Then
                                compno = compno & revsepform & rlev
                            End If
                        Else
                            If IsRevdPN(compno) = False And IsListedPN(compno) = False Then
                                compno = GetLatestRevPN(compno)
                            End If
                        End If
                        If IsListedPN(compno) = True Then
                            ' Quantities whose Val exceeds 9999 are capped, so 12000 is stored as
                            ' the formatted form of 9999.
                            rqty = FormatBOMqty(Trim(GetLineArg(tmpstr, 5)))
                            If Val(rqty) > 9999 Then   'limit to max 9999
                                rqty = FormatBOMqty("9999")
                            End If
                            rlev = Trim(GetLineArg(tmpstr, 6))
                            Do While I < frmNull.lstFile.Items.Count - 1 'try next line ref
                                tmppn = frmNull.lstFile.Items.Item(I + 1).ToString()

                                tchar = Trim(GetLineArg(tmppn, 6))  'chk for seccond line of ref

                                If Trim(UCase(GetLineArg(tmppn, 1))) = "" And tchar <> "" Then 'yes have more refnem
                                    rlev = rlev & "," & tchar
                                    I = I + 1
                                Else
                                    Exit Do
                                End If
                            Loop
                            ' The list is cleared and the parent's BOM reloaded and rewritten for
                            ' every row, so rows for the same parent build on each other through
                            ' the file.
                            lstImpBOM.Items.Clear()
                            If BOMexists(tmptype) = True Then
                                LoadBOMfile(tmptype, lstImpBOM)
                                For J = 0 To lstImpBOM.Items.Count - 1
                                    tmppn = lstImpBOM.Items.Item(J).ToString()
                                    ' The match on column 1 is exact; the first matching line is
                                    ' replaced with the new quantity and references, not added to,
                                    ' and Exit For leaves J below the count.
                                    If compno = GetLineArg(tmppn, 1) Then '******update existing bom
                                        VB6.SetItemString(lstImpBOM, J, compno & TB & rqty & TB & BufferText(rlev))
                                        Exit For
                                    End If
                                Next J
                                ' J reaches the item count only when the loop ran to its end
                                ' without a match, so only then is the component appended.
                                If J >= lstImpBOM.Items.Count Then '******didnt find q# add part
                                    If compno <> tmptype Then
                                        lstImpBOM.Items.Add(compno & TB & rqty & TB & BufferText(rlev))
                                    End If
                                End If
                                WriteBOMFileList(tmptype, lstImpBOM, False)
                            Else '*****add new BOM file
                                ' A component equal to its parent is never written into the BOM,
                                ' yet the row is still tagged OK and the new, possibly empty, BOM
                                ' file is still written.
                                If compno <> tmptype Then
                                    lstImpBOM.Items.Add(compno & TB & rqty & TB & BufferText(rlev))
                                End If
                                WriteBOMFileList(tmptype, lstImpBOM, True)
                            End If
                            VB6.SetItemString(frmNull.lstFile, I, frmNull.lstFile.Items.Item(I).ToString() & TB & "OK:" & tmptype & "," & compno & "," & rqty & "," & rlev)
                        Else
                            VB6.SetItemString(frmNull.lstFile, I, frmNull.lstFile.Items.Item(I).ToString() & TB & "ERROR:INVALID ITEM P/N")
                        End If
                        ' Yielding here keeps the form responsive during long imports, though only
                        ' rows with a valid parent reach it.
                        System.Windows.Forms.Application.DoEvents()
                    Else
                        VB6.SetItemString(frmNull.lstFile, I, frmNull.lstFile.Items.Item(I).ToString() & TB & "ERROR:INVALID PARENT P/N")
                    End If
                Next I
                Cursor.Current = Cursors.Default
                ' The report keeps each input line in order, with its status appended after a tab,
                ' under a fixed name in the import folder.
                WriteFileList(LastImportPath & "BOM Import Report.TXT", frmNull.lstFile, False) 'write report of import
                If MsgBox("View BOM Import report?  The results of imported BOMs will appear in at the end of each report line.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    LaunchFile(LastImportPath & "BOM Import Report.TXT")
                End If
            Else
                Cursor.Current = Cursors.Default
                MsgBox("No data found for import.")
            End If
        Catch ex As Exception
            ' Errors whose message holds this code are not shown; either way Excel is closed if it
            ' was started, which only the Excel branch does.
            If InStr(ex.Message, "0x800A03EC") = 0 Then
                MsgBox(ex.Message)
            End If
            If xlstk IsNot Nothing Then
                If workbk IsNot Nothing Then
                    workbk.Close()
                End If
                xlstk.Quit()
                xlstk.Caption = Me.ProductName & " Import" & TimeOfDay
            End If
        End Try
    End Sub

    Public Sub mnuOpt1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpt1.Click

        ' Any error raised while printing is silently skipped.
        On Error Resume Next

        ' The check on mnuTextfrmt picks plain text or Excel output for the OptPrefixA listing;
        ' mnuOpt2 does the same with OptPrefixB.
        If mnuTextfrmt.Checked = True Then
            BOMPrint(OptPrefixA, "TEXT")
        Else
            BOMPrint(OptPrefixA, "EXCEL")
        End If

    End Sub

    Public Sub mnuLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLoad.Click

        On Error Resume Next

        Label5.Text = ""
        cmdDn.Visible = False
        cmdUp.Visible = False
        ' The menu caption selects the action: with "Select BOM" it prepares the form for choosing
        ' a BOM; otherwise it runs the cmdLoadBOM handler as if that button had changed state.
        If InStr(mnuLoad.Text, "Select BOM") > 0 Then
            SetForLoad()
        Else
            cmdLoadBOM_CheckStateChanged(cmdLoadBOM, New System.EventArgs())
        End If

    End Sub

    Public Sub mnuOpt2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpt2.Click

        On Error Resume Next

        If mnuTextfrmt.Checked = True Then
            BOMPrint(OptPrefixB, "TEXT")
        Else
            BOMPrint(OptPrefixB, "EXCEL")
        End If

    End Sub
End Class
