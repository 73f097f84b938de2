' Menu handlers for the parts form. The largest imports part-number/supplier rows from an Excel,
' CSV or tab-delimited file. It loads the rows as tab-separated lines into frmNull.lstFile and
' checks each part number against the parts list. It matches the supplier by name in lstSuppliers,
' or writes a new supplier file and adds it to that list. It then appends the combination to the
' part's supply file unless it is already there, adds a status to every row and saves the rows as
' a report. The other handlers set a shared key (CurrentImportKey, WhereKey, WatchKey, HelpID)
' before showing another form or help.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmParts
	Inherits System.Windows.Forms.Form
    Private d As Boolean

    'THIS part OF PARTS FORM: MENUS, except COMMAND BUTTONS

    Public Sub mnuImpSup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImpSup.Click
        ' RC walks the import rows, CC walks lstSuppliers, and j walks the lines of one part's
        ' supply file.
        Dim RC As Integer
        Dim CC As Integer
        Dim j As Integer
        Dim currentcol As Integer
        Dim CurrentSheet As Object
        Dim nextrow As Long

        Dim TextLine As String
        Dim RevstoAdd As String
        Dim TestPN As String
        Dim Suppliername As String
        Dim SupplierID As String
        Dim NDX As Integer
        Dim Foundit As Boolean
        Dim Foundname As Boolean
        Dim newid As Integer
        Dim str3 As String
        Dim Str4 As String
        Dim RESULT As MsgBoxResult
        Dim DiaResult As DialogResult
        Dim EXCEL1, WorkbookX, worksheetX As Object

        'get output from excel files

        SupplierID = ""

        ' Choosing No exits before any dialog, file or list is touched.
        RESULT = MsgBox("This action will import supplier information for part numbers into " & Me.ProductName & " P/N database.  WARNING!-Suppliers should be imported into " & Me.ProductName & " SUPPLIER database first.  Otherwise, any unlisted suppliers will be added, but with no supplier-specific information.  Duplicate PN/Supplier/SupplierPN combinations will be ignored.  For Excel files, import data must be contained in 'Sheet1'.  PROCEED?", MsgBoxStyle.YesNo)
        If RESULT = MsgBoxResult.No Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        'MAKE SURE SUPPLIER LIST IS LOADED!!!!!
        Try

            ' An empty remembered folder falls back to LocalDataPath so the open dialog starts
            ' somewhere.
            If Trim(LastImportPath) = "" Then LastImportPath = LocalDataPath


            diaImportOpen.Title = "P/N Supplier Information Import"
            diaImportOpen.InitialDirectory = LastImportPath
            diaImportOpen.Filter = "Excel Files (*.XLSX, XLS)|*.XLS*|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"

            diaImportOpen.FileName = "PN Supplier Import"

            DiaResult = diaImportOpen.ShowDialog()

            ' Leaving here exits inside the Try, so no Excel instance exists yet and no report is
            ' written.
            If diaImportOpen.FileName = "" Or DiaResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

            str3 = diaImportOpen.FileName

            'DETERMINE IF EXCEL FILE OR TEXT FILE

            LastImportPath = getpathfromfile(str3)

            'update registry
            ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", LastImportPath)

            ' The test is a substring match on the upper-cased extension, so .xls, .xlsx and .xlsm
            ' all take the Excel path; anything containing neither XLS nor CSV is read as
            ' tab-delimited text.
            If InStr(UCase(GetFileExtension(str3)), "XLS") > 0 Then

                frmNull.lstFile.Items.Clear()
                EXCEL1 = CreateObject("excel.application")

                ' Version is text such as "16.0"; Val reads its leading number, and anything below
                ' 9 is refused and Excel is shut down.
                If Val(EXCEL1.Version) < 9 Then
                    MsgBox("Excel import only works with Excel versions 2000 or later.")
                    EXCEL1.Quit()
                    Cursor.Current = Cursors.Default

                    Exit Sub
                End If

                WorkbookX = EXCEL1.Workbooks.Open(str3) ' FILE TO LOAD
                worksheetX = WorkbookX.Worksheets("Sheet1")
                ' Reading is limited to UsedRange, so row and column 1 below are the top-left cell
                ' of the occupied block, not necessarily A1.
                CurrentSheet = worksheetX.usedrange


                TextLine = ""

                For nextrow = 1 To CurrentSheet.Rows.Count
                    TextLine = ""
                    For currentcol = 1 To CurrentSheet.Columns.Count
                        ' Every cell value is followed by TB, so a row of three cells "A","","C"
                        ' becomes "A" TB TB "C" TB.
                        TextLine = TextLine & CurrentSheet.cells(nextrow, currentcol).value & TB
                    Next currentcol

                    ' Dropping the last character removes the trailing TB, giving "A" TB TB "C";
                    ' Trim strips spaces, and only a line that ends up empty is left out of the
                    ' list.
                    TextLine = Trim(Strings.Left(TextLine, (Len(TextLine) - 1)))

                    If TextLine <> "" Then frmNull.lstFile.Items.Add(TextLine)

                Next nextrow
                WorkbookX.Close()
                EXCEL1.Quit()

                EXCEL1.Caption = Me.ProductName & " Import" & TimeOfDay


            ElseIf InStr(UCase(GetFileExtension(str3)), "CSV") > 0 Then
                'csv FILE

                LoadfiletoList(str3, frmNull.lstFile)

                ' Each CSV line is rewritten in place, so all three sources reach the row loop
                ' below in the same tab-separated shape.
                For RC = 0 To (frmNull.lstFile.Items.Count - 1)
                    TextLine = CsvLineToTabs(frmNull.lstFile.Items(RC).ToString)
                    VB6.SetItemString((frmNull.lstFile), RC, TextLine)
                Next RC
            Else
                'TXT FILE
                LoadfiletoList(str3, frmNull.lstFile)
            End If

            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()

            ' The supplier list is reloaded before matching; suppliers created during this run are
            ' added to it further down, so later rows with the same name match instead of creating
            ' another.
            lstSuppliers.Items.Clear()
            LoadSuppliers(Me.lstSuppliers, True)

            If frmNull.lstFile.Items.Count > 0 Then

                For RC = 0 To (frmNull.lstFile.Items.Count - 1)

                    TextLine = frmNull.lstFile.Items(RC).ToString

                    'GET THE PART NUMBER

                    RevstoAdd = checkrevformat(GetLineArg(TextLine, 2))
                    ' Field 1 is the part number and field 2 its revision. With a revision present
                    ' and IncludeRev False, "123-45" and rev "B" become "123-45" & revsepform &
                    ' "B" before the IsListedPN check.
                    TestPN = Trim(UCase(GetLineArg(TextLine, 1)))

                    If RevstoAdd <> "" And IncludeRev = False Then
                        TestPN = TestPN & revsepform & RevstoAdd

                    End If

                    If IsListedPN(TestPN) = True Then 'PART LISTED
                        Suppliername = Trim(GetLineArg(TextLine, 3))

                        Foundname = False

                        For CC = 0 To (lstSuppliers.Items.Count - 1)

                            ' The loop does not stop at a match, so the last entry with that name
                            ' wins. Its field 1 becomes the four-digit SupplierID, and its own
                            ' spelling replaces the imported name.
                            If UCase(Suppliername) = Trim(UCase(GetLineArg((lstSuppliers.Items(CC).ToString), 2))) Then
                                Foundname = True
                                SupplierID = lstSuppliers.Items(CC).ToString
                                Suppliername = Trim(GetLineArg(SupplierID, 2))
                                SupplierID = VB6.Format(GetLineArg(SupplierID, 1), "0000")

                            End If

                        Next CC

                        If Foundname = False And Suppliername <> "" Then
                            newid = 0

                            ' A new ID is the highest numeric field 1 plus one. For existing 0007
                            ' and 0012 it gives 13, formatted "0013"; an empty list gives "0001".
                            For CC = 0 To (lstSuppliers.Items.Count - 1)

                                Str4 = Trim(GetLineArg(lstSuppliers.Items(CC).ToString, 1))
                                If Val(Str4) > newid Then
                                    newid = Val(Str4)
                                End If
                            Next CC
                            newid = newid + 1

                            SupplierID = VB6.Format(Trim(Str(newid)), "0000")

                            'create new supplier
                            With lstPrint
                                ' lstPrint is reused as a buffer for the new supplier file; only
                                ' Type, Name and Notes carry values, and the contact fields stay
                                ' empty.
                                .Items.Clear()
                                .Items.Add("Type=Manufacturer")
                                .Items.Add("Name=" & Suppliername)
                                .Items.Add("Add1=")
                                .Items.Add("Add2=")
                                .Items.Add("City=")
                                .Items.Add("State=")
                                .Items.Add("Country=")
                                .Items.Add("PostCode=")
                                .Items.Add("Website=")
                                .Items.Add("Sal1=")
                                .Items.Add("FirstName1=")
                                .Items.Add("LastName1=")
                                .Items.Add("Title1=")
                                .Items.Add("Email1=")
                                .Items.Add("WorkPhone1=")
                                .Items.Add("CellPhone1=")
                                .Items.Add("FAX1=")
                                .Items.Add("Sal2=")
                                .Items.Add("FirstName2=")
                                .Items.Add("LastName2=")
                                .Items.Add("Title2=")
                                .Items.Add("Email2=")
                                .Items.Add("WorkPhone2=")
                                .Items.Add("CellPhone2=")
                                .Items.Add("FAX2=")

                                .Items.Add("Notes=This supplier was entered from PN Supplier import, on " & Today & ", at " & TimeOfDay & ".")

                            End With
                            WriteFileList(NetworkDrive & "Suppliers\" & SupplierID & ".DAT", lstPrint, False)

                            ' Added in the same ID TB name form that the matching loop reads.
                            lstSuppliers.Items.Add(SupplierID & TB & Suppliername)


                            ' A row that creates a supplier also gets the status from the append
                            ' step below, so it can end with two statuses.
                            VB6.SetItemString((frmNull.lstFile), RC, frmNull.lstFile.Items(RC).ToString & TB & "OK:NEW SUPPLIER CREATED")

                        End If 'foundname false

                        Foundit = False
                        ' NDX starts at 1 and is raised for each existing line for this supplier.
                        ' With two such lines and no duplicate, the new entry is keyed SupplierID
                        ' & "-3", for example "0013-3".
                        NDX = 1

                        If System.IO.File.Exists(NetworkDrive & "parts\Supply\" & ConverToDocPN(TestPN) & ".DAT") = True Then
                            LoadfiletoList(NetworkDrive & "parts\Supply\" & ConverToDocPN(TestPN) & ".DAT", lstFile)

                            For j = 0 To (lstFile.Items.Count - 1)

                                ' A duplicate needs both the same supplier name (file field 2) and
                                ' the same supplier part number (row field 4 against file field
                                ' 3).
                                If UCase(Suppliername) = UCase(GetLineArg(lstFile.Items(j).ToString, 2)) Then
                                    NDX = NDX + 1
                                    If UCase(GetLineArg(TextLine, 4)) = UCase(GetLineArg(lstFile.Items(j).ToString, 3)) Then
                                        Foundit = True
                                        Exit For
                                    End If

                                End If
                            Next j
                        End If
                        If Foundit = False And Suppliername <> "" Then 'PART SUPPLIER COMBO NOT FOUND

                            ' The record starts with the indexed ID, supplier name and supplier
                            ' part number, then copies the remaining import columns in the supply
                            ' file's order.
                            Str4 = SupplierID & "-" & Trim(Str(NDX)) & TB & Suppliername & TB & GetLineArg(TextLine, 4) & TB & GetLineArg(TextLine, 6) & TB & GetLineArg(TextLine, 5) & TB & GetLineArg(TextLine, 8) & TB & GetLineArg(TextLine, 10) & TB & GetLineArg(TextLine, 11) & TB & GetLineArg(TextLine, 12) & TB & GetLineArg(TextLine, 13) & TB & GetLineArg(TextLine, 14) & TB & GetLineArg(TextLine, 15) & TB & GetLineArg(TextLine, 7) & TB & GetLineArg(TextLine, 9) & TB & GetLineArg(TextLine, 15) & TB & GetLineArg(TextLine, 16)
                            WriteFileLine(NetworkDrive & "parts\Supply\" & ConverToDocPN(TestPN) & ".DAT", Str4, True)

                            VB6.SetItemString((frmNull.lstFile), RC, frmNull.lstFile.Items(RC).ToString & TB & "OK: " & SupplierID & " added to " & TestPN)
                        ElseIf Suppliername = "" Then
                            ' A row with no supplier name skips both supplier creation and the
                            ' supply-file write.
                            VB6.SetItemString((frmNull.lstFile), RC, frmNull.lstFile.Items(RC).ToString & TB & "ERROR:NO SUPPLIER NAME")
                        Else
                            VB6.SetItemString((frmNull.lstFile), RC, frmNull.lstFile.Items(RC).ToString & TB & "ERROR:DUPLICATE PN/SUPPLIER")

                        End If 'ends foundit false
                        Application.DoEvents()

                    Else

                        'UNLISTED PN

                        VB6.SetItemString((frmNull.lstFile), RC, frmNull.lstFile.Items(RC).ToString & TB & "ERROR:INVALID P/N")

                    End If 'ends If IsListedPN(TestPN) = True

                    ' Cursor.Current only holds until messages are processed, so the wait cursor
                    ' is set again on every row.
                    Cursor.Current = Cursors.WaitCursor
                    Application.DoEvents()
                Next RC

                Cursor.Current = Cursors.Default

                'this code works because frmnull only has one listbox
                WriteFileList(LastImportPath & "PN Supplier Import Report.TXT", frmNull.lstFile, False)
                RESULT = MsgBox("View PN Supplier Import report?  The results of imported suppliers will appear at the end of each report line.", MsgBoxStyle.YesNo)

                If RESULT = MsgBoxResult.Yes Then LaunchFile(LastImportPath & "PN Supplier Import Report.TXT")


            Else
                Cursor.Current = Cursors.Default
                MsgBox("No data found for import.")

            End If

        Catch ex As Exception

            Cursor.Current = Cursors.Default

            ' Errors whose message contains this code are not shown; all others are reported.
            If InStr(ex.Message, "0x800A03EC") = 0 Then MsgBox(ex.Message)

            ' Closes the workbook and quits Excel when a failure happens after Excel was started,
            ' so it does not stay running.
            If EXCEL1 IsNot Nothing Then

                If Not (WorkbookX Is Nothing) Then WorkbookX.Close()
                EXCEL1.Quit()

                EXCEL1.Caption = Me.ProductName & " Import" & TimeOfDay

            End If


        End Try

    End Sub
    Public Sub mnuInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInfo.Click
        ' Errors in this handler are ignored, and the same applies to the handlers below that use
        ' this statement.
        On Error Resume Next
        ' The current part key is handed over before the modal dialog opens.
        CurrentImportKey = CurrentPartKey

        frmimport.ShowDialog()

    End Sub

    Public Sub mnuSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSearch.Click
        On Error Resume Next
        ' HelpID is cleared before help is launched, so a topic left from earlier does not carry
        ' over.
        HelpID = ""
        LaunchUserHelp()

    End Sub
    Public Sub mnuSrch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSrch.Click
        On Error Resume Next

        ' An open instance is closed first, so the form is shown fresh with the new key.
        If frmWhere.Visible = True Then frmWhere.Close()
        ' The key combines the part number text and the selected revision through CompletePN.
        WhereKey = CompletePN(Me.txtPN.Text, Me.cmbRevs.Text)
        frmWhere.Show()
        ' The tab handler is called directly after Show to fill the form for the new key.
        frmWhere.TabStrip1_ClickEvent(Nothing, New System.EventArgs())

    End Sub

    Public Sub mnuWatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWatch.Click
        On Error Resume Next

        ' The watch form is given the current part's key.
        WatchKey = CurrentPartKey
        frmWatch.Show()

    End Sub
    Public Sub mnuWatchAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWatchAll.Click
        On Error Resume Next

        ' "ALL" is passed in place of a single part key.
        WatchKey = "ALL"
        frmWatch.Show()

    End Sub
    Public Sub mnuWhere_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuwhere.Click
        ' Same steps as mnuSrch_Click but without On Error Resume Next, so errors here are not
        ' suppressed.
        If frmWhere.Visible = True Then frmWhere.Close()
        WhereKey = CompletePN(Me.txtPN.Text, Me.cmbRevs.Text)
        frmWhere.Show()
        frmWhere.TabStrip1_ClickEvent(Nothing, New System.EventArgs())
    End Sub
End Class
