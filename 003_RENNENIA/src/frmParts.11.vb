' Exports the master parts list to an Excel workbook, a tab-delimited text file or a
' comma-separated file, depending on the extension the user picks. The handler first builds a
' heading row from the compliance config and the custom field labels. It then loads every part
' data file into lstPrint and enriches each line with matching compliance entries and per-part
' custom values. Excel rows are written straight into a worksheet, while text rows are rewritten
' in lstPrint and saved afterwards. The Finally block restores the form state and saves the output
' only while BlankFil stays False.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility
Imports System.Collections.ObjectModel
Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' When the company name contains a specific marker, the work is handed to EvbefenMPLExport and
    ''' nothing below runs.
    ''' </summary>
    Public Sub mnuExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExcel.Click
        'Read in the Master report and write it out as an excel doc
        '*************************************************************************************
        'Some companies use the other export method
        If InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then
            Call EvbefenMPLExport()
            Exit Sub
        End If

        Dim a, TabVal, ExportFil As String
        Dim h As String
        Dim FoundExcel, BlankFil As Boolean
        Dim i, j As Integer
        Dim excelapp, sheet1, oFile As Object
        Dim OType As Microsoft.VisualBasic.MsgBoxResult
        Dim excelfils As ReadOnlyCollection(Of String)
        Dim SFil, SFilPN, Pn2Conv As String
        Dim arrHold() As String
        Dim KeyInd As Short
        Dim SupKey As String
        Dim XLDataString As String
        Dim mdret As System.Windows.Forms.DialogResult
        'Initialise
        BlankFil = False
        ' TabVal starts as the tab separator, and only a CSV choice switches it to a comma. TXT
        ' output therefore stays tab-delimited, and Excel output splits cells on TB.
        TabVal = TB
        ExportFil = ""
        FoundExcel = False
        'get export file name
        Try
            ' The notification timer stays off for the whole export and is turned back on by every
            ' exit path, including the Finally block.
            FrmPDM.TimerNotifs.Enabled = False
            System.Windows.Forms.Application.DoEvents()
            searchinprogress = True
            'get registered path from the registry
            If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
            diaImportSave.Title = "Select name and path for MPL export file."
            diaImportSave.InitialDirectory = LastExportPath
            'Set file type filter.
            diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            ' Set the default filename.
            diaImportSave.FileName = "MPLexport"
            'Display the dialog.
            mdret = diaImportSave.ShowDialog()
            ' An Exit Sub inside Try still runs Finally, so the form is re-enabled there. Setting
            ' BlankFil to True makes Finally skip saving.
            If diaImportSave.FileName = "" Or mdret = System.Windows.Forms.DialogResult.Cancel Then
                FrmPDM.TimerNotifs.Enabled = True
                BlankFil = True
                Exit Sub
            End If
            ExportFil = diaImportSave.FileName
            If ExportFil = "" Then
                FrmPDM.TimerNotifs.Enabled = True
                BlankFil = True
                Exit Sub
            End If
            'write the last path to registry
            LastExportPath = getpathfromfile(ExportFil)
            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)
            'delete the file if it already exists
            If System.IO.File.Exists(ExportFil) = True Then
                ' After the delete, the existence check is repeated, because a file that is still
                ' there means it could not be removed.
                DeleteFile(ExportFil, False)
            End If
            If System.IO.File.Exists(ExportFil) = True Then
                MsgBox("ERROR - Can't write to file '" & ExportFil & "' as it may be in use.")
                BlankFil = True
                Exit Sub
            End If
            'if type is csv then tabval = commas
            If UCase(VB.Right(ExportFil, 3)) = "CSV" Then
                TabVal = ","
            ElseIf UCase(VB.Right(ExportFil, 3)) = "XLS" Then
                FoundExcel = True
            End If
            Dim Prfxlodnum As String
            Prfxlodnum = ""
            ' Each non-blank line of COMPL.CFG is one compliance entry. For lines "A", "", "B" the
            ' loop builds "/A/B", and the leading "/" is then stripped off. lstRpt keeps these
            ' entries for the per-part matching below.
            LoadfiletoList(NetworkDrive & "CONFIG\COMPL.CFG", lstRpt)
            For i = 0 To lstRpt.Items.Count - 1
                If Trim(lstRpt.Items(i).ToString) <> "" Then
                    Prfxlodnum = Prfxlodnum & "/" & Trim(lstRpt.Items(i).ToString)
                End If
            Next
            If VB.Left(Prfxlodnum, 1) = "/" Then
                Prfxlodnum = GetRightOf(Prfxlodnum, "/")
            End If
            'Read the column titles
            XLDataString = Trim(LblCust_1.Text) & TB & Trim(LblCust_2.Text) & TB & Trim(LblCust_3.Text) & TB & Trim(LblCust_4.Text) & TB & Trim(LblCust_5.Text) & TB & Trim(LblCust_6.Text) & TB & Trim(LblCust_7.Text) & TB & Trim(LblCust_8.Text) & TB & Trim(LblCust_9.Text) & TB & Trim(LblCust_10.Text) & TB & Trim(LblCust_11.Text) & TB & Trim(LblCust_12.Text)
            ' The form stays disabled until Finally runs, so the user cannot change the grids
            ' while the long loops call DoEvents.
            Me.Enabled = False
            lstPrint.Items.Clear()
            'Excel version
            If FoundExcel = True Then
                'Open excel
                excelapp = CreateObject("excel.application")
                ' Older Excel instances are closed again at once, and BlankFil stops Finally from
                ' trying to save a workbook that was never created.
                If Val(excelapp.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.")
                    excelapp.Quit()
                    BlankFil = True
                    Exit Sub
                End If
                oFile = excelapp.Workbooks.Add
                sheet1 = excelapp.Worksheets(1)
                'Add the header titles
                If ExportSepRev = True Then
                    ' With ExportSepRev, the heading gets an extra Revision column, which matches
                    ' the root and revision columns that each row gets later.
                    Call AddExcelReportHeading("Master Parts List Export", "Part Number" & TB & "Revision" & TB & "Description" & TB & "Notes" & TB & "UOM" & TB & "Critical" & TB & "Status" & TB & "User" & TB & "Src Code" & TB & Prfxlodnum & TabVal & XLDataString, 0, sheet1)
                Else
                    Call AddExcelReportHeading("Master Parts List Export", "Part Number" & TB & "Description" & TB & "Notes" & TB & "UOM" & TB & "Critical" & TB & "Status" & TB & "User" & TB & "Src Code" & TB & Prfxlodnum & TB & XLDataString, 0, sheet1)
                End If
            Else
                ' The custom labels were joined with TB, so they are converted to the chosen
                ' separator before being added to the text heading.
                XLDataString = ReplaceChars(XLDataString, TB, TabVal)
                'Non excel version
                'Add the header titles
                If ExportSepRev = True Then
                    Call AddReportHeading("Master Parts List Export", lstPrint, "Part Number" & TabVal & "Revision" & TabVal & "Description" & TabVal & "Notes" & TabVal & "UOM" & TabVal & "Critical" & TabVal & "Status" & TabVal & "User" & TabVal & "Src Code" & TabVal & Prfxlodnum & TabVal & XLDataString, 0)
                Else
                    Call AddReportHeading("Master Parts List Export", lstPrint, "Part Number" & TabVal & "Description" & TabVal & "Notes" & TabVal & "UOM" & TabVal & "Critical" & TabVal & "Status" & TabVal & "User" & TabVal & "Src Code" & TabVal & Prfxlodnum & TabVal & XLDataString, 0)
                End If

                ' Only the heading is written to the file here. The data rows are written from
                ' lstPrint in Finally, with True as the third argument.
                If WriteFileListVerbose(ExportFil, lstPrint, False) = False Then
                    GoTo ExitSUb
                End If
            End If

            lstPrint.Items.Clear()
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            GridParts.Visible = False
            GridPrfx.Visible = False
            ' After this clear, lstPrint holds only the raw lines of the part files, so list index
            ' i maps one-to-one to output rows.
            lstPrint.Items.Clear()
            'Read all the parts in ~\parts directory
            excelfils = My.Computer.FileSystem.GetFiles(NetworkDrive & "parts\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
            frmProgress.Show()
            frmProgress.Text = "Loading all Part Files..."
            frmProgress.Prog1.Value = 0
            frmProgress.Prog1.Maximum = excelfils.Count
            For Each SFil In excelfils
                If InStr(UCase(SFil), "TMPL.DAT") = 0 Then
                    LoadfiletoListAppend(SFil, lstPrint)
                End If
                frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
                System.Windows.Forms.Application.DoEvents()
            Next
            frmProgress.Prog1.Value = 0
            frmProgress.Prog1.Maximum = lstPrint.Items.Count

            If FoundExcel = True Then
                frmProgress.Text = "Writing Excel fields..."
            Else
                frmProgress.Text = "Writing Text fields..."
            End If

            'Now look at each file and get the relevent entries
            For i = 0 To lstPrint.Items.Count - 1
                SFil = lstPrint.Items(i).ToString  'Get line from file
                KeyInd = 1
                ' The first field of each line is the document key. It is converted to a part
                ' number, and lines that fail IsPN are left untouched. In text mode such lines are
                ' still written as they stand, and in Excel mode their row stays empty.
                Pn2Conv = GetLineArg(SFil, KeyInd)  'get PN and rev
                SFilPN = ConverDocToPN(Pn2Conv)
                If IsPN(SFilPN) Then
                    'if exportsep rev then convert part number to rev and sub
                    If ExportSepRev = True Then
                        SFilPN = GetPNRoot(SFilPN) & TB & GetPNRev(SFilPN)
                    Else
                        SFilPN = DisplayPN(SFilPN)
                    End If
                    ' The key field is replaced by the displayed part number, or by root, tab and
                    ' revision, while the remaining fields keep their order.
                    SFil = GetRightOf(SFil, TB) 'Get rest of fields
                    SFil = SFilPN & TB & SFil 'Add PN ad description
                    'Next read the custom data file for that part and add in the value for user defined num entries
                    a = ""
                    If System.IO.File.Exists(NetworkDrive & "CONFIG\Compliances\" & Pn2Conv & ".DAT") Then 'found custom data file
                        h = ""
                        ' The custom data file lines are joined with trailing commas, for example
                        ' "X,Y,". A leading comma is also added, so each config entry is matched
                        ' as a whole item: ",AB," is found in ",X,AB," but not in ",ABC,".
                        LoadfiletoList(NetworkDrive & "CONFIG\Compliances\" & Pn2Conv & ".DAT", lstFile) 'load to listbox
                        For j = 0 To lstFile.Items.Count - 1
                            h = h & lstFile.Items(j).ToString & ","
                        Next
                        'Now search entries in report cfg for presence in custom data file
                        'Add valid fields to report
                        For j = 0 To lstRpt.Items.Count - 1
                            If Trim(lstRpt.Items(j).ToString) <> "" Then
                                If InStr("," & UCase(h), "," & UCase(lstRpt.Items(j).ToString) & ",") > 0 Then
                                    a = a & "/" & lstRpt.Items(j).ToString
                                End If
                            End If
                        Next
                        If VB.Left(a, 1) = "/" Then
                            a = VB.Right(a, VB.Len(a) - 1)
                        End If
                    End If
                    If a <> "" Then
                        ' A bare TB is still appended when no compliance entry matches. This keeps
                        ' the compliance column in place, so the custom values that follow stay
                        ' under their own heading columns.
                        SFil = SFil & TB & a 'add user defined numbers and supplier into the report line
                    Else
                        SFil = SFil & TB
                    End If

                    'now see if part has user specific values
                    If System.IO.File.Exists(NetworkDrive & "parts\Custom\" & Pn2Conv & ".DAT") Then  'found custom data file
                        h = ""
                        LoadfiletoList(NetworkDrive & "parts\Custom\" & Pn2Conv & ".DAT", lstFile)
                        For j = 0 To lstFile.Items.Count - 1
                            h = h & lstFile.Items(j).ToString & TB
                        Next
                        ' The trailing TB left by the join is trimmed so that no empty cell
                        ' follows the last custom value.
                        If VB.Right(h, 1) = TB Then h = VB.Left(h, Len(h) - 1)
                        If h <> "" Then
                            SFil = SFil & TB & h
                        End If
                    End If
                    'write custom data fields into SFil
                    If FoundExcel = True Then
                        ' Data rows start at worksheet row 8, at i + 8, below the heading block.
                        ' The end column comes from the field count: five fields give Chr(69), so
                        ' the range is "A8:E8".
                        SupKey = Trim(Str(i + 8))
                        arrHold = ConvStringToArray(SFil)
                        sheet1.Range("A" & SupKey & ":" & VB.Chr(arrHold.Length + 64) & SupKey) = arrHold  'copy the array to the excel page
                    Else
                        'Or simply write straught into the listbox to write to file later (non execel version)
                        VB6.SetItemString(lstPrint, i, ReplaceChars(SFil, TB, TabVal))
                    End If
                End If
                'Change progress bar
                frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
                System.Windows.Forms.Application.DoEvents()
            Next i
        Catch excepterror As Exception
            ' On error the workbook is closed without saving and Excel is quit. BlankFil then
            ' stops Finally from touching the released objects. Messages containing the listed
            ' error code are not shown.
            frmProgress.Close()
            If Not excelapp Is Nothing Then
                If Not oFile Is Nothing Then oFile.Close(False)
                excelapp.Quit()
            End If
            sheet1 = Nothing
            oFile = Nothing
            excelapp = Nothing
            If InStr(excepterror.Message, "0x800A03EC") = 0 Then MsgBox(excepterror.Message)
            BlankFil = True
        Finally
            frmProgress.Close()
            Me.Enabled = True
            GridParts.Visible = True
            GridPrfx.Visible = True
            ' These resets run on every exit, including a cancelled dialog, so the part currently
            ' being edited is always cleared after an export attempt.
            txtPN.Text = ""
            CurrentPartKey = ""
            clearallfields()
            clearallsupfields()
            Label22.Text = "Suppliers"
            searchinprogress = False
            FrmPDM.TimerNotifs.Enabled = True
            Cursor.Current = System.Windows.Forms.Cursors.Default
            If BlankFil = False Then 'tidy excel file up for printing
                If FoundExcel = True Then
                    ' Description and Notes are set to text format. They sit in columns C and D
                    ' when the revision has its own column, and in B and C otherwise.
                    sheet1.Columns("C").NumberFormat = "@" ' Clean column formatting
                    If ExportSepRev = True Then
                        sheet1.Columns("D").NumberFormat = "@" ' Clean column formatting
                    Else
                        sheet1.Columns("B").NumberFormat = "@" ' Clean column formatting
                    End If
                    ' Newer Excel versions are given an explicit file-format argument so that the
                    ' .XLS extension matches the saved format, while older ones use the default
                    ' format.
                    If Val(excelapp.Version) > 11 Then
                        sheet1.SaveAs(ExportFil, 56)
                    Else
                        sheet1.saveas(ExportFil)
                    End If
                    oFile.Close()
                    excelapp.Quit()
                    excelapp.Caption = Me.ProductName & " Export" & TimeOfDay
                Else
                    WriteFileListVerbose(ExportFil, lstPrint, True)
                End If
                ' The open prompt appears only when the output file really exists. Otherwise the
                ' Excel references are released.
                If System.IO.File.Exists(ExportFil) = True Then
                    OType = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If OType = MsgBoxResult.Yes Then
                        LaunchFile(ExportFil)
                    End If
                Else
                    sheet1 = Nothing
                    oFile = Nothing
                    excelapp = Nothing
                End If

            End If
        End Try

ExitSUb:
    End Sub

End Class
