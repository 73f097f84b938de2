' Builds one bill-of-materials report from every .BOM file at the top level of the network boms
' folder. The output is an Excel workbook, a CSV file or a tab-delimited file, depending on the
' extension chosen in the save dialog. Each BOM file is loaded into frmNull.lstTemp4, and each of
' its lines is expanded with the item's unit and description into a tab-separated row in
' lstExport, which is the staging buffer for the whole export. The staged rows are then either
' written into worksheet cells or converted to the chosen delimiter and written to the file. For
' text output, one call writes the heading to the file before lstExport is cleared, and a second
' call writes the rows afterwards.
Imports VB = Microsoft.VisualBasic
Imports System.Management '.ManagementObjectSearcher
Imports System.IO
Imports System.DirectoryServices
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region
#Region "Used in code"
    ''' <summary>
    ''' The result is the file at actualcommand. Only the Catch block sets exitflag, and when it is
    ''' set the Finally block skips the Excel shutdown and the open-report prompt.
    ''' </summary>
    Private Sub MnuExpAllBOMsTDF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuExpAllBOMsTDF.Click
        ' Field delimiter for text output: PDM1.TB by default, replaced by a comma for CSV files.
        Dim excelbackslash As String
        Dim lineitem As String
        Dim tempbom As PDM1.PARTATTRIB
        Dim exitflag As Boolean
        Dim lpos As Integer
        Dim normalbom As Boolean
        Dim actualcommand As String
        Dim testpnr As String
        Dim userresponse As MsgBoxResult
        Dim res As DialogResult
        Dim testpn As String
        Dim filepnr As String
        Dim itemrev As String
        Dim itempnr As String
        Dim part As String
        Dim qty As String
        Dim IsEvbefen As Boolean
        ' The Excel objects are late-bound Objects, so every member call on them is resolved at
        ' run time.
        Dim ExcelObj As Object : ExcelObj = Nothing
        Dim ExcelSheet1 As Object : ExcelSheet1 = Nothing
        Dim ExcelBook As Object : ExcelBook = Nothing
        Dim linenum As String

        ' A company name containing EVBEFEN, in any case, gets its own export routine, and
        ' nothing below runs for it.
        IsEvbefen = InStr(UCase(PDM1.CmpnyNm), "EVBEFEN") > 0

        If IsEvbefen Then
            Call EvbefenBOMsExport()
            Exit Sub
        End If

        lineitem = PDM1.OpenBOMKey
        exitflag = False
        normalbom = False
        excelbackslash = PDM1.TB
        actualcommand = ""

        Try

            ' With no remembered export folder, the dialog starts in the local data path.
            If Trim(PDM1.LastExportPath) = "" Then
                PDM1.LastExportPath = PDM1.LocalDataPath
            End If
            diaImportSave.Title = "Select name and path for BOM export file."
            diaImportSave.InitialDirectory = PDM1.LastExportPath
            diaImportSave.Filter = _
            "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            diaImportSave.FileName = "BOMsExport"
            res = diaImportSave.ShowDialog()
            ' An empty name or Cancel leaves the Try with no output written, and the Finally block
            ' still runs.
            If diaImportSave.FileName = "" Or res = System.Windows.Forms.DialogResult.Cancel Then
                Exit Try
            End If
            actualcommand = diaImportSave.FileName
            ' The folder is remembered in memory and in the current user's registry key, so the
            ' next export starts there.
            PDM1.LastExportPath = PDM1.getpathfromfile(actualcommand)
            'user selection
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", PDM1.LastExportPath)

            ' Any existing file is deleted first, and if it is still present afterwards it is
            ' taken to be locked, so the export stops.
            If File.Exists(actualcommand) Then
                PDM1.DeleteFile(actualcommand, False)
            End If
            If File.Exists(actualcommand) Then
                MsgBox("ERROR - Can't write to file '" + actualcommand + "' as it may be in use.")
                Exit Try
            End If
            'Bomlistwrite
            If UCase(Strings.Right(actualcommand, 3)) = "CSV" Then
                excelbackslash = ","
            ElseIf UCase(Strings.Right(actualcommand, 3)) = "XLS" Then
                normalbom = True
            End If
            lstExport.Items.Clear()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If normalbom = True Then
                ExcelObj = CreateObject("excel.application")
                ' Excel versions below 9 are rejected before any workbook is created.
                If Val(ExcelObj.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.")
                    Exit Try
                End If
                ExcelBook = ExcelObj.Workbooks.Add
                ExcelSheet1 = ExcelObj.Worksheets(1)
                ' With ExportSepRev, each part number is split into root and revision columns, so
                ' the heading has 8 columns instead of 6.
                If Not PDM1.ExportSepRev Then
                    Call PDM1.AddExcelReportHeading("BOMs for all part numbers.", "Parent P/N" + PDM1.TB + "Item P/N" + PDM1.TB + "Qty" + PDM1.TB + "UOM" + PDM1.TB + "Item Desc" + PDM1.TB + "Refs", 0, ExcelSheet1)
                Else
                    Call PDM1.AddExcelReportHeading("BOMs for all part numbers.", "Parent P/N" + PDM1.TB + "Parent Rev" + PDM1.TB + "Item P/N" + PDM1.TB + "Item Rev" + PDM1.TB + "Qty" + PDM1.TB + "UOM" + PDM1.TB + "Item Desc" + PDM1.TB + "Refs", 0, ExcelSheet1)
                End If
            Else
                If Not PDM1.ExportSepRev Then
                    Call PDM1.AddReportHeading("BOMs for all part numbers.", lstExport, "Parent P/N" + excelbackslash + "Item P/N" + excelbackslash + "Qty" + excelbackslash + "UOM" + excelbackslash + "Item Desc" + excelbackslash + "Refs", 0)
                Else
                    Call PDM1.AddReportHeading("BOMs for all part numbers.", lstExport, "Parent P/N" + excelbackslash + "Parent Rev" + excelbackslash + "Item P/N" + excelbackslash + "Item Rev" + excelbackslash + "Qty" + excelbackslash + "UOM" + excelbackslash + "Item Desc" + excelbackslash + "Refs", 0)
                End If
                ' For text output the heading goes to the file now; the rows follow in the second
                ' write once all BOMs are read.
                If PDM1.WriteFileListVerbose(actualcommand, lstExport, False) = False Then
                    Exit Try
                End If
            End If
            ' LOAD partnumber from file into temp4
            lstExport.Items.Clear()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' searchinprogress stays True for the duration of the folder scan and is cleared once
            ' every BOM file has been read.
            PDM1.searchinprogress = True

            ' The path is uppercased, then reduced to a bare file name without extension, and that
            ' name is converted to the parent part number used to load the BOM.
            For Each foundFile As String In My.Computer.FileSystem.GetFiles( _
PDM1.NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")
                testpn = UCase(foundFile)
                filepnr = PDM1.getfilefrompath(testpn)
                testpnr = PDM1.GetFileWithoutExtension(filepnr)
                part = PDM1.ConverDocToPN(testpnr)
                Call PDM1.LoadBOMfile(part, frmNull.lstTemp4)
                ' In each BOM line, field 1 is the item P/N, field 2 the quantity and field 3 the
                ' value that ends up in the sixth column, headed Refs.
                For lpos = 0 To frmNull.lstTemp4.Items.Count - 1
                    lineitem = frmNull.lstTemp4.Items(lpos).ToString
                    itempnr = PDM1.GetLineArg(lineitem, 1)
                    qty = PDM1.getlinearg(lineitem, 2)
                    itemrev = PDM1.getlinearg(lineitem, 3)
                    ' The unit and description are looked up for each item, so the same item
                    ' appearing in several BOMs is looked up each time.
                    tempbom = PDM1.GetPartAttribs(itempnr)
                    lstExport.Items.Add(part + PDM1.TB + _
                    itempnr + PDM1.TB + _
                    qty + PDM1.TB + _
                    tempbom.uom + PDM1.TB + _
                    tempbom.desc + PDM1.TB + _
                    PDM1.AntiBufferText(itemrev))
                Next lpos
                ' DoEvents runs once per BOM file to keep the form responsive, and the wait cursor
                ' is set again afterwards.
                Application.DoEvents()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Next
            PDM1.searchinprogress = False
            If normalbom = True Then
                For lpos = 0 To lstExport.Items.Count - 1
                    lineitem = lstExport.Items.Item(lpos).ToString()
                    ' Data rows begin at sheet row 8, so lpos 0 goes to row 8. Str(8) returns " 8"
                    ' with a leading space, which Trim removes before the value is used in the
                    ' cell address.
                    linenum = Trim(Str(lpos + 8))
                    If PDM1.ExportSepRev Then
                        ' Setting the cell's NumberFormat to "@" before assigning the value makes
                        ' Excel store it as text, so part numbers and quantities keep their exact
                        ' characters instead of being reinterpreted as numbers.
                        ExcelSheet1.Range("A" & linenum).NumberFormat = "@"
                        ExcelSheet1.Range("A" & linenum).Value = PDM1.GetPNRoot(PDM1.GetLineArg(lineitem, 1))
                        ExcelSheet1.Range("B" & linenum).NumberFormat = "@"
                        ExcelSheet1.Range("B" & linenum).Value = PDM1.GetPNRev(PDM1.GetLineArg(lineitem, 1))
                        ExcelSheet1.Range("C" & linenum).NumberFormat = "@"
                        ExcelSheet1.Range("C" & linenum).Value = PDM1.GetPNRoot(PDM1.GetLineArg(lineitem, 2))
                        ExcelSheet1.Range("D" & linenum).NumberFormat = "@"
                        ExcelSheet1.Range("D" & linenum).Value = PDM1.GetPNRev(PDM1.GetLineArg(lineitem, 2))
                        ExcelSheet1.Range("E" & linenum).NumberFormat = "@"
                        ExcelSheet1.Range("E" & linenum).Value = PDM1.FormatBOMqty(PDM1.GetLineArg(lineitem, 3))
                        ' Unit, description and refs are written without a text format, so Excel
                        ' may interpret their contents.
                        ExcelSheet1.Range("F" & linenum).Value = PDM1.GetLineArg(lineitem, 4)
                        ExcelSheet1.Range("G" & linenum).Value = PDM1.GetLineArg(lineitem, 5)
                        ExcelSheet1.Range("H" & linenum).Value = PDM1.GetLineArg(lineitem, 6)
                    Else
                        ExcelSheet1.Range("A" & linenum).NumberFormat = "@"
                        ExcelSheet1.Range("A" & linenum).Value = PDM1.DisplayPN(PDM1.GetLineArg(lineitem, 1))
                        ExcelSheet1.Range("B" & linenum).NumberFormat = "@"
                        ExcelSheet1.Range("B" & linenum).Value = PDM1.DisplayPN(PDM1.GetLineArg(lineitem, 2))
                        ExcelSheet1.Range("C" & linenum).NumberFormat = "@"
                        ExcelSheet1.Range("C" & linenum).Value = PDM1.FormatBOMqty(PDM1.GetLineArg(lineitem, 3))
                        ExcelSheet1.Range("D" & linenum).Value = PDM1.GetLineArg(lineitem, 4)
                        ExcelSheet1.Range("E" & linenum).Value = PDM1.GetLineArg(lineitem, 5)
                        ExcelSheet1.Range("F" & linenum).Value = PDM1.GetLineArg(lineitem, 6)
                    End If
                Next lpos
                ' Versions above 11 save with an explicit file-format argument of 56; earlier
                ' versions save in their default format.
                If Val(ExcelObj.Version) > 11 Then
                    ExcelSheet1.SaveAs(actualcommand, 56)
                Else
                    ExcelSheet1.saveas(actualcommand)
                End If
            Else
                ' Each staged row is rewritten in place: part numbers are split or formatted, and
                ' then every tab is replaced by the chosen delimiter.
                For lpos = 0 To lstExport.Items.Count - 1
                    lineitem = lstExport.Items.Item(lpos).ToString()
                    part = PDM1.GetLineArg(lineitem, 1)
                    itempnr = PDM1.GetLineArg(lineitem, 2)
                    If PDM1.ExportSepRev Then
                        part = PDM1.GetPNRoot(part) + PDM1.TB + PDM1.GetPNRev(part)
                        itempnr = PDM1.GetPNRoot(itempnr) + PDM1.TB + PDM1.GetPNRev(itempnr)
                    Else
                        part = PDM1.DisplayPN(part)
                        itempnr = PDM1.DisplayPN(itempnr)
                    End If
                    ' The rebuilt row keeps fields 3 to 6 unchanged. For a CSV export,
                    ' "P1<tab>I2<tab>2<tab>EA<tab>Bolt<tab>R1" becomes "P1,I2,2,EA,Bolt,R1" once
                    ' the parts are reformatted.
                    lineitem = part & PDM1.TB & _
                    itempnr & PDM1.TB & _
                    PDM1.GetLineArg(lineitem, 3) & PDM1.TB & _
                    PDM1.GetLineArg(lineitem, 4) & PDM1.TB & _
                    PDM1.GetLineArg(lineitem, 5) & PDM1.TB & _
                    PDM1.GetLineArg(lineitem, 6)
                    VB6.SetItemString(lstExport, lpos, PDM1.ReplaceChars(lineitem, PDM1.TB, excelbackslash))
                Next lpos
                If PDM1.WriteFileListVerbose(actualcommand, lstExport, True) = False Then
                    Exit Try
                End If
            End If
        Catch ex As Exception
            ' An exception whose message contains this code closes silently, while any other
            ' message is shown to the user.
            If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)
            exitflag = True
            Exit Try
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' The Finally block runs on every exit from the Try. Excel is closed and quit only for
            ' the workbook format, and only when no exception was caught.
            If exitflag = False Then
                If normalbom Then
                    ExcelBook.Close()
                    ExcelObj.Quit()
                    ExcelObj.Caption = ProductName + " Export" + TimeOfDay
                End If
                ' The user is offered to open the file whenever it exists at this point.
                If File.Exists(actualcommand) Then
                    userresponse = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If userresponse = MsgBoxResult.Yes Then
                        PDM1.LaunchFile(actualcommand)
                    End If

                End If
            End If
        End Try
    End Sub
#End Region

End Class
