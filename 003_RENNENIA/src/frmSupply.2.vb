' Exports every supplier record to a file whose format follows the extension chosen in a save
' dialog: Excel workbook, comma-separated or tab-delimited. Each top-level .DAT file in the
' network Suppliers folder is loaded into lstFile and read by key into one tab-joined row of 26
' fields in lstPrint. For Excel, the rows are split back into cells A to Z of a worksheet driven
' through late-bound automation. For text, the rows are rejoined with the chosen separator and
' written after a heading. A shared Finally block resets the cursor, closes Excel and offers to
' open the result unless an exception was caught.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmSupply
	Inherits System.Windows.Forms.Form
	
	
    ''' <summary>
    ''' Both menu items run this same export; the output format depends only on the extension of the
    ''' file name picked in the dialog, not on which item was clicked.
    ''' </summary>
    Public Sub mnuExpSuppliers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExpSuppliers.Click, mnuTextExport.Click
		
        Dim i As Integer
        Dim Answ As Microsoft.VisualBasic.MsgBoxResult
        Dim DLGAnsw As DialogResult
		
        Dim ReportPathName As String
        Dim Tx, ExportSpacer As String
        Dim objExcel As Object = Nothing
        Dim objworkbook As Object = Nothing
        Dim objworksheet As Object = Nothing
        Dim ErrorDetected As Boolean = False
        Dim ExcelFlag As Boolean = False
        Dim LineCnt As String
        ' The separator starts as the tab used inside list rows, so any extension other than CSV
        ' or XLS, such as TXT, produces tab-delimited output.
        ExportSpacer = PDM1.TB
        ReportPathName = ""

        Try

            ' The dialog opens on the local data folder with "ExpSups" as the suggested name.
            CommonDialog1Save.Title = "Select Supplier Export name and path for " & PDM1.DisplayPN(PDM1.OpenBOMKey)
            CommonDialog1Save.InitialDirectory = PDM1.LocalDataPath
            CommonDialog1Save.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            CommonDialog1Save.FileName = "ExpSups"
            DLGAnsw = CommonDialog1Save.ShowDialog()
            ' Cancelling leaves before any file, registry value or list is touched.
            If DLGAnsw = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                ReportPathName = CommonDialog1Save.FileName
            End If

            ' The folder of the chosen file is kept in PDM1 and stored under the current user's
            ' registry key.
            PDM1.LastExportPath = PDM1.getpathfromfile(ReportPathName)
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", PDM1.LastExportPath)

            ' An existing target file is removed first so that the header and rows written below
            ' start a fresh file.
            If System.IO.File.Exists(ReportPathName) Then
                PDM1.DeleteFile(ReportPathName, False)
            End If

            ' If the file still exists after the delete attempt, it is treated as locked and the
            ' export stops with a message.
            If System.IO.File.Exists(ReportPathName) Then
                MsgBox("ERROR - Can't write to file '" & ReportPathName & "' as it may be in use.")
                Exit Sub
            End If

            ' The last three characters decide the format, ignoring case: "ExpSups.csv" gives
            ' "CSV" and switches the separator to a comma, while "ExpSups.xls" sets the Excel
            ' flag.
            If UCase(Microsoft.VisualBasic.Right(ReportPathName, 3)) = "CSV" Then
                ExportSpacer = ","
            ElseIf UCase(Microsoft.VisualBasic.Right(ReportPathName, 3)) = "XLS" Then
                ExcelFlag = True
            End If
            ' lstPrint first collects the heading lines for the text file.
            lstPrint.Items.Clear()


            If ExcelFlag Then
                ' Excel is created by ProgID and used through Object variables, so each member
                ' call is resolved at run time, which Option Strict Off allows.
                objExcel = CreateObject("excel.application")

                ' Val reads the leading number of the version string, so any version below 9 ends
                ' the export here with a message.
                If Val(objExcel.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.")
                    Exit Sub
                End If
                ' A new workbook is added and its first worksheet receives the heading and all
                ' data rows.
                objworkbook = objExcel.Workbooks.Add
                objworksheet = objExcel.Worksheets(1)
                PDM1.AddExcelReportHeading("All Suppliers Export Report", "Supplier Name" & PDM1.TB & "Supplier Type" & PDM1.TB & "Address 1" & PDM1.TB & "Address 2" & PDM1.TB & "City" & PDM1.TB & "State" & PDM1.TB & "Country" & PDM1.TB & "Postcode" & PDM1.TB & "Website" & PDM1.TB & "Salutation 1" & PDM1.TB & "First Name 1" & PDM1.TB & "Last Name 1" & PDM1.TB & "Title 1" & PDM1.TB & "Email 1" & PDM1.TB & "Work Phone 1" & PDM1.TB & "Cell Phone 1" & PDM1.TB & "FAX 1" & PDM1.TB & "Salutation 2" & PDM1.TB & "First Name 2" & PDM1.TB & "Last Name 2" & PDM1.TB & "Title 2" & PDM1.TB & "Email 2" & PDM1.TB & "Work Phone 2" & PDM1.TB & "Cell Phone 2" & PDM1.TB & "FAX 2" & PDM1.TB & "Notes", 0, objworksheet)
            Else
                ' The heading for text output lists the same 26 column names, joined with the
                ' chosen separator rather than tabs.
                PDM1.AddReportHeading("All Suppliers Export Report", lstPrint, "Supplier Name" & ExportSpacer & "Supplier Type" & ExportSpacer & "Address 1" & ExportSpacer & "Address 2" & ExportSpacer & "City" & ExportSpacer & "State" & ExportSpacer & "Country" & ExportSpacer & "Postcode" & ExportSpacer & "Website" & ExportSpacer & "Salutation 1" & ExportSpacer & "First Name 1" & ExportSpacer & "Last Name 1" & ExportSpacer & "Title 1" & ExportSpacer & "Email 1" & ExportSpacer & "Work Phone 1" & ExportSpacer & "Cell Phone 1" & ExportSpacer & "FAX 1" & ExportSpacer & "Salutation 2" & ExportSpacer & "First Name 2" & ExportSpacer & "Last Name 2" & ExportSpacer & "Title 2" & ExportSpacer & "Email 2" & ExportSpacer & "Work Phone 2" & ExportSpacer & "Cell Phone 2" & ExportSpacer & "FAX 2" & ExportSpacer & "Notes", 0)
                ' The heading is written to the file now, before lstPrint is cleared and reused
                ' for data rows, so the later write must add to this file for the heading to
                ' remain.
                If Not PDM1.WriteFileListVerbose(ReportPathName, lstPrint, False) Then GoTo ErrorExit2
            End If
            ' From here on lstPrint holds only data rows, one per supplier file.
            lstPrint.Items.Clear()

            ' Only .DAT files directly inside the Suppliers folder are read; if none exist, the
            ' output holds just the heading.
            For Each fileNamea As String In My.Computer.FileSystem.GetFiles(PDM1.NetworkDrive & "Suppliers\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
                PDM1.LoadfiletoList(fileNamea, lstFile)
                ' Each row takes its 26 fields in a fixed order by key from the loaded file; this
                ' order must match the heading and the A to Z columns below.
                lstPrint.Items.Add(PDM1.LoadStrParam("Name=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Type=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Add1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Add2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("City=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("State=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Country=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("PostCode=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Website=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Sal1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("FirstName1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("LastName1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Title1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Email1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("WorkPhone1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("CellPhone1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("FAX1=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Sal2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("FirstName2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("LastName2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Title2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Email2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("WorkPhone2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("CellPhone2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("FAX2=", lstFile) & PDM1.TB & _
                    PDM1.LoadStrParam("Notes=", lstFile))
                ' Pumping messages for each file keeps the form responsive while many supplier
                ' files are read.
                Application.DoEvents()
            Next


            If ExcelFlag Then
                For i = 0 To lstPrint.Items.Count - 1
                    Tx = lstPrint.Items.Item(i).ToString
                    ' Data rows start at worksheet row 8: i = 0 gives Str(8) = " 8", trimmed to
                    ' "8", so the first supplier fills A8 to Z8.
                    LineCnt = Trim(Str(i + 8))
                    ' Each cell is set to text format before its value is assigned, so values such
                    ' as postcodes or phone numbers keep their leading zeros and are not turned
                    ' into numbers or dates.
                    objworksheet.Range("A" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("B" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("C" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("D" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("E" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("F" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("G" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("H" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("I" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("J" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("K" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("L" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("M" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("N" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("O" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("P" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("Q" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("R" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("S" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("T" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("U" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("V" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("W" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("X" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("Y" & LineCnt).NumberFormat = "@"
                    objworksheet.Range("Z" & LineCnt).NumberFormat = "@"
                    ' Field n of the tab-joined row goes to the nth column letter, from field 1 in
                    ' column A to field 26 in column Z.
                    objworksheet.Range("A" & LineCnt).Value = PDM1.GetLineArg(Tx, 1)
                    objworksheet.Range("B" & LineCnt).Value = PDM1.GetLineArg(Tx, 2)
                    objworksheet.Range("C" & LineCnt).Value = PDM1.GetLineArg(Tx, 3)
                    objworksheet.Range("D" & LineCnt).Value = PDM1.GetLineArg(Tx, 4)
                    objworksheet.Range("E" & LineCnt).Value = PDM1.GetLineArg(Tx, 5)
                    objworksheet.Range("F" & LineCnt).Value = PDM1.GetLineArg(Tx, 6)
                    objworksheet.Range("G" & LineCnt).Value = PDM1.GetLineArg(Tx, 7)
                    objworksheet.Range("H" & LineCnt).Value = PDM1.GetLineArg(Tx, 8)
                    objworksheet.Range("I" & LineCnt).Value = PDM1.GetLineArg(Tx, 9)
                    objworksheet.Range("J" & LineCnt).Value = PDM1.GetLineArg(Tx, 10)
                    objworksheet.Range("K" & LineCnt).Value = PDM1.GetLineArg(Tx, 11)
                    objworksheet.Range("L" & LineCnt).Value = PDM1.GetLineArg(Tx, 12)
                    objworksheet.Range("M" & LineCnt).Value = PDM1.GetLineArg(Tx, 13)
                    objworksheet.Range("N" & LineCnt).Value = PDM1.GetLineArg(Tx, 14)
                    objworksheet.Range("O" & LineCnt).Value = PDM1.GetLineArg(Tx, 15)
                    objworksheet.Range("P" & LineCnt).Value = PDM1.GetLineArg(Tx, 16)
                    objworksheet.Range("Q" & LineCnt).Value = PDM1.GetLineArg(Tx, 17)
                    objworksheet.Range("R" & LineCnt).Value = PDM1.GetLineArg(Tx, 18)
                    objworksheet.Range("S" & LineCnt).Value = PDM1.GetLineArg(Tx, 19)
                    objworksheet.Range("T" & LineCnt).Value = PDM1.GetLineArg(Tx, 20)
                    objworksheet.Range("U" & LineCnt).Value = PDM1.GetLineArg(Tx, 21)
                    objworksheet.Range("V" & LineCnt).Value = PDM1.GetLineArg(Tx, 22)
                    objworksheet.Range("W" & LineCnt).Value = PDM1.GetLineArg(Tx, 23)
                    objworksheet.Range("X" & LineCnt).Value = PDM1.GetLineArg(Tx, 24)
                    objworksheet.Range("Y" & LineCnt).Value = PDM1.GetLineArg(Tx, 25)
                    objworksheet.Range("Z" & LineCnt).Value = PDM1.GetLineArg(Tx, 26)
                Next
                ' Versions above 11 are given an explicit file format code when saving, while
                ' older versions save with their default format.
                If Val(objExcel.Version) > 11 Then
                    objworksheet.SaveAs(ReportPathName, 56)
                Else
                    objworksheet.saveas(ReportPathName)
                End If
            Else
                ' Each text row is rewritten in place, then the whole list is written out once
                ' after the loop.
                For i = 0 To lstPrint.Items.Count - 1
                    Tx = lstPrint.Items.Item(i).ToString
                    ' The row is split into its 26 fields and rejoined with tabs, so that the
                    ' single replacement below turns every field boundary into the chosen
                    ' separator.
                    Tx = PDM1.GetLineArg(Tx, 1) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 2) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 3) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 4) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 5) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 6) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 7) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 8) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 9) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 10) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 11) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 12) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 13) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 14) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 15) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 16) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 17) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 18) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 19) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 20) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 21) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 22) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 23) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 24) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 25) & PDM1.TB & _
                        PDM1.GetLineArg(Tx, 26)
                    ' For a CSV target, "Acme" TAB "Retail" becomes "Acme,Retail"; for a TXT
                    ' target, the separator is the tab itself, so the row is unchanged.
                    SetItemString(lstPrint, i, PDM1.ReplaceChars(Tx, PDM1.TB, ExportSpacer))
                Next
                ' The data rows are written with the final flag set to True, unlike the heading
                ' write above.
                If Not PDM1.WriteFileListVerbose(ReportPathName, lstPrint, True) Then GoTo ErrorExit2
            End If

            ' Jumping to the label at the end still runs the Finally block, which does the cleanup
            ' and offers to open the report.
            GoTo ErrorExit2

        Catch ue As Exception

            ' Messages containing this particular code are suppressed, but the error flag is still
            ' set, so the prompt and Excel cleanup are skipped.
            If InStr(ue.Message, "0x800A03EC") = 0 Then MsgBox(ue.Message)
            ErrorDetected = True

        Finally

            ' The cursor is reset whether the export succeeded or failed.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' After a caught exception, nothing below runs, so the workbook is not closed and
            ' Excel is not quit in that case.
            If Not ErrorDetected Then

                ' The workbook is closed and Excel quit only when the export was to XLS, since
                ' only then were these objects created.
                If ExcelFlag Then
                    objworkbook.Close()
                    objExcel.Quit()
                    objExcel.Caption = Me.ProductName & " Export" & CStr(TimeOfDay)
                End If

                ' The prompt appears only when the output file actually exists, so a failed or
                ' empty write offers nothing to open.
                If System.IO.File.Exists(ReportPathName) Then
                    Answ = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If Answ = MsgBoxResult.Yes Then
                        PDM1.LaunchFile(ReportPathName)
                    End If
                End If

            End If
        End Try
' Target of the early exits after a failed file write and of the normal end of the Try block.
ErrorExit2:

    End Sub
	
End Class
