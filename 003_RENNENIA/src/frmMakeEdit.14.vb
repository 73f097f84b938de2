' Builds a multi-level picklist for the open BOM and exports it to an Excel workbook, a CSV file
' or a tab-delimited text file. The click handler first asks for a build quantity and a target
' file. It then walks every sub-assembly through lstBOMs while addtocondbom2 builds a condensed
' BOM that is later loaded from tempcond.BOM. Each condensed line gains a description, unit and
' total required in lstExport, which is then reformatted into worksheet cells or delimited lines.
' The Finally block shuts Excel down and offers to open the finished report.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Management
Imports System.Security.Cryptography
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form

    Private Sub ExportPicklistToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMultiPicklist.Click
        Dim xlApp As Object : xlApp = Nothing
        Dim xlBook As Object : xlBook = Nothing
        Dim xlSheet As Object : xlSheet = Nothing
        Dim Failed As Boolean : Failed = False
        Dim Sep As String = TB
        Dim BOMref As String
        Dim Result As MsgBoxResult
        Dim previousrev As String
        Dim daResult As DialogResult
        Dim boflag As Integer
        Dim boflag2 As Integer
        Dim i As Integer
        Dim nextline As String
        Dim pn As String : pn = ""
        Dim PartNum As String
        Dim PA As PARTATTRIB
        Dim FileName As String
        Dim Quantity As Integer
        Dim Inbom As String
        Dim mrow As String
        Dim isexcel As Boolean : isexcel = False
        Try
            ' Val returns 0 for blank or non-numeric input, so cancelling the input box or typing
            ' text ends the export before anything is written; CInt rounds a fractional entry.
            Quantity = CInt(Val(InputBox("Enter quantity to build:")))
            If Quantity = 0 Then Exit Sub
            ' tempcond.BOM is the file LoadCondBOM reads after the walk below, so any copy left by
            ' an earlier export is removed first.
            DeleteFile(LocalDataPath & "tempcond.BOM", True)

            If VB.Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
            diaImportSave.Title = "Select RFQ List report name and path for " & DisplayPN(OpenBOMKey)

            diaImportSave.InitialDirectory = LastExportPath

            diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
            diaImportSave.FileName = "Multi-Picklist"
            daResult = diaImportSave.ShowDialog()
            ' Exit Sub inside the Try still runs Finally, but pn is still empty here, so the
            ' File.Exists check there fails and no open prompt appears.
            If diaImportSave.FileName = "" Or daResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            pn = diaImportSave.FileName

            LastExportPath = getpathfromfile(pn)

            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", LastExportPath)

            ' The file is checked again after the delete; if it is still there, for example
            ' because another program holds it open, the export stops instead of writing over it.
            If System.IO.File.Exists(pn) Then
                DeleteFile(pn, False)
            End If
            If System.IO.File.Exists(pn) Then
                MsgBox("ERROR - Can't write to file '" & pn & "' as it may be in use.")
                Failed = True
                Exit Sub
            End If
            ' The extension picks the format: CSV switches to a comma, XLS drives Excel, and any
            ' other extension keeps the tab separator.
            If UCase(VB.Right(pn, 3)) = "CSV" Then
                Sep = ","
            ElseIf UCase(VB.Right(pn, 3)) = "XLS" Then
                isexcel = True
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            lstExport.Items.Clear()
            If isexcel Then
                xlApp = CreateObject("excel.application")
                ' Excel is late-bound, and Val reads only the leading number of its Version
                ' string.
                If Val(xlApp.Version) < 9 Then
                    MsgBox("Report only works with Excel versions 2000 or later.")
                    Exit Sub
                End If
                xlBook = xlApp.Workbooks.Add
                xlSheet = xlApp.Worksheets(1)
                If ExportSepRev Then
                    AddExcelReportHeading("Multi-level Picklist for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), _
                      "Item" & TB & "P/N" & TB & "Rev" & TB & "Desc" & TB & "Qty Per" & TB & "Tot Req'd", Quantity, xlSheet)
                Else
                    AddExcelReportHeading("Multi-level Picklist for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), _
                            "Item" & TB & "P/N" & TB & "Desc" & TB & "Qty Per" & TB & "Tot Req'd", Quantity, xlSheet)
                End If

            Else
                If ExportSepRev Then
                    AddReportHeading("Multi-level Picklist for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), _
                        lstExport, "Item" & Sep & "P/N" & Sep & "Rev" & Sep & "Desc" & Sep & "Qty Per" & Sep & "Tot Req'd", Quantity)
                Else
                    AddReportHeading("Multi-level Picklist for: " & DisplayPN(OpenBOMKey) & ", " & ReturnDescription(OpenBOMKey), _
                                        lstExport, "Item" & Sep & "P/N" & Sep & "Desc" & Sep & "Qty Per" & Sep & "Tot Req'd", Quantity)
                End If

                ' The heading goes to the file now with the False flag, and lstExport is cleared
                ' so the data rows can be written later with the True flag.
                If Not WriteFileListVerbose(pn, lstExport, False) Then Failed = True : Exit Sub
            End If

            lstExport.Items.Clear()

            lstBOMs.Items.Clear()
            ' Each lstBOMs entry is "BOM key<TAB>multiplier", and the top-level BOM starts with a
            ' multiplier of 1.
            lstBOMs.Items.Add(OpenBOMKey & TB & "1")
            boflag2 = 0
            ' Loop Until re-reads Items.Count on every pass, so entries appended inside the loop
            ' are processed too and all levels are reached breadth-first. Each occurrence of a
            ' sub-assembly is queued separately, so one used in two places is passed to
            ' addtocondbom2 twice, each time with its own multiplier.
            Do
                BOMref = Trim(GetLineArg(lstBOMs.Items.Item(boflag2).ToString(), 1)) 'BOM to add
                mrow = Trim(GetLineArg(lstBOMs.Items.Item(boflag2).ToString(), 2))
                GlobalLoadBOMtoList(BOMref, My.Forms.frmNull.lstTemp4)
                addtocondbom2(My.Forms.frmNull.lstTemp4, mrow, False)
                Application.DoEvents()
                My.Forms.frmNull.lstTemp4.Refresh()
                ' The following code adds BOM multiple to qty if advanced
                ' revisioning used for sub assemblies...
                For boflag = 0 To My.Forms.frmNull.lstTemp4.Items.Count - 1    'Go through the new BOM
                    Inbom = GetLineArg(My.Forms.frmNull.lstTemp4.Items.Item(boflag).ToString, 2)
                    If BOMexists(Inbom) Then
                        ' The child multiplier is the parent multiplier times the line quantity.
                        ' For example, mrow "2" and a quantity of 3 queue the child with "6", and
                        ' that child's own sub-assemblies are then scaled from 6.
                        lstBOMs.Items.Add(Inbom & TB & Trim(Str(Val(mrow) * Val(GetLineArg(My.Forms.frmNull.lstTemp4.Items.Item(boflag).ToString, 3)))))
                    End If
                Next boflag

                boflag2 = boflag2 + 1
            Loop Until boflag2 >= lstBOMs.Items.Count

            ' Sorted is set before LoadCondBOM fills the list, so when AlwaysSortBOM is on, items
            ' are ordered as they are added.
            If AlwaysSortBOM Then
                My.Forms.frmNull.lstTemp4.Sorted = True
            Else
                My.Forms.frmNull.lstTemp4.Sorted = False
            End If
            Call LoadCondBOM(LocalDataPath & "tempcond.BOM", My.Forms.frmNull.lstTemp4)
            For boflag = 0 To My.Forms.frmNull.lstTemp4.Items.Count - 1
                nextline = My.Forms.frmNull.lstTemp4.Items.Item(boflag).ToString
                PartNum = GetLineArg(nextline, 2) 'get next PN in the BOM in the listbox
                If Not IncludeRev Then
                    ' When IncludeRev is off, every line reports the latest revision of its part
                    ' number root.
                    PartNum = GetLatestRevPN(GetPNRoot(PartNum))
                End If
                previousrev = GetLineArg(nextline, 3)
                ' Field 3 can hold the quantity followed by a space and more text; only the text
                ' before the first space is kept so Val can read it.
                If InStr(previousrev, " ") > 0 Then previousrev = GetLeftOf(previousrev, " ")
                PA = GetPartAttribs(PartNum)
                ' Fields are item number, P/N, description, quantity per plus unit, and total plus
                ' unit. For example, a quantity per of "2.5" with Quantity 10 gives a total of
                ' "25" followed by the unit.
                lstExport.Items.Add(Trim(Str(boflag + 1)) & TB & PartNum & TB & PA.desc & TB & previousrev & PA.uom & TB & Trim(Str(Quantity * Val(previousrev))) & PA.uom)
            Next boflag
            My.Forms.frmNull.lstTemp4.Sorted = False
            If isexcel Then
                For i = 0 To lstExport.Items.Count - 1
                    nextline = lstExport.Items.Item(i).ToString()
                    ' FileName holds the worksheet row number as text, and data rows start at row
                    ' 8.
                    FileName = Trim(Str(i + 8))
                    xlSheet.Range("a" & FileName).Value = GetLineArg(nextline, 1)
                    ' With ExportSepRev, the P/N is split into root and revision in columns B and
                    ' C, which moves the description and quantities one column to the right.
                    If ExportSepRev Then
                        ' The text format is set before Value so Excel keeps part numbers and
                        ' quantities exactly as written instead of converting them to numbers.
                        xlSheet.Range("B" & FileName).NumberFormat = "@"
                        xlSheet.Range("B" & FileName).Value = GetPNRoot(GetLineArg(nextline, 2))
                        xlSheet.Range("C" & FileName).NumberFormat = "@"
                        xlSheet.Range("C" & FileName).Value = GetPNRev(GetLineArg(nextline, 2))
                        xlSheet.Range("D" & FileName).Value = GetLineArg(nextline, 3)
                        xlSheet.Range("E" & FileName).NumberFormat = "@"
                        xlSheet.Range("E" & FileName).Value = FormatBOMqty(GetLineArg(nextline, 4))
                        xlSheet.Range("F" & FileName).NumberFormat = "@"
                        xlSheet.Range("F" & FileName).Value = FormatBOMqty(GetLineArg(nextline, 5))

                    Else
                        xlSheet.Range("B" & FileName).NumberFormat = "@"
                        xlSheet.Range("B" & FileName).Value = DisplayPN(GetLineArg(nextline, 2))
                        xlSheet.Range("C" & FileName).Value = GetLineArg(nextline, 3)
                        xlSheet.Range("D" & FileName).NumberFormat = "@"
                        xlSheet.Range("D" & FileName).Value = FormatBOMqty(GetLineArg(nextline, 4))
                        xlSheet.Range("E" & FileName).NumberFormat = "@"
                        xlSheet.Range("E" & FileName).Value = FormatBOMqty(GetLineArg(nextline, 5))

                    End If
                Next i
                ' Excel versions above 11 get an explicit file format argument, while older
                ' versions use the default format.
                If Val(xlApp.Version) > 11 Then
                    xlSheet.SaveAs(pn, 56)
                Else
                    xlSheet.saveas(pn)
                End If

            Else
                For i = 0 To lstExport.Items.Count - 1
                    ' lstExport lines still use tabs here, so GetLineArg can split them before the
                    ' tabs are swapped for Sep.
                    nextline = lstExport.Items.Item(i)
                    PartNum = GetLineArg(nextline, 2)
                    If ExportSepRev Then
                        PartNum = GetPNRoot(PartNum) & TB & GetPNRev(PartNum)
                    Else
                        PartNum = DisplayPN(PartNum)
                    End If
                    nextline = GetLineArg(nextline, 1) & TB & PartNum & TB & GetLineArg(nextline, 3) & TB & _
                        FormatBOMqty(GetLineArg(nextline, 4)) & TB & FormatBOMqty(GetLineArg(nextline, 5))
                    ' For a tab-delimited export, Sep is TB, so ReplaceChars leaves the line
                    ' unchanged.
                    VB6.SetItemString(lstExport, i, ReplaceChars(nextline, TB, Sep))
                Next i
                If Not WriteFileListVerbose(pn, lstExport, True) Then Failed = True : Exit Sub
            End If


        Catch ex As Exception
            ' Excel errors carrying that code raise no message box, but Failed is still set, so no
            ' open prompt follows.
            If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)
            Failed = True
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Excel is closed whenever it was started. The open prompt is offered only when no exception occurred.
            If isexcel AndAlso xlApp IsNot Nothing Then
                ' Close(False) closes the workbook without saving it, because the report was
                ' already written by SaveAs.
                If xlBook IsNot Nothing Then xlBook.Close(False)
                xlApp.Quit()
                xlApp.Caption = ProductName & " Export" & CStr(TimeOfDay)
            End If
            ' The open prompt needs both a run without failure and the file on disk, which also
            ' rules out the early exits that leave Failed False.
            If Not Failed Then
                If System.IO.File.Exists(pn) Then
                    Result = MsgBox("Open report?", MsgBoxStyle.YesNo)
                    If Result = MsgBoxResult.Yes Then LaunchFile(pn)
                End If
            End If
        End Try
    End Sub

End Class
