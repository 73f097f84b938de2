Imports System.Reflection
Imports System.Windows.Forms
Imports RENNENIA

''' <summary>
''' The exports and imports that go through CreateObject("excel.application"), run from
''' their menu items; the workbooks written are read back through the spreadsheet program.
''' </summary>
Public Class SpreadsheetTests
    Implements IDisposable

    ''' <summary>
    ''' A shorthand for vbTab used to build and split tab-separated lines.
    ''' </summary>
    Private Shared ReadOnly TB As String = vbTab

    Public Sub Dispose() Implements IDisposable.Dispose
        Settle()
    End Sub

    <Fact>
    Public Sub CurrentBomExportWritesTheBomLines()
        ' Rows 1 to 4 are header matter; from row 5 come the column titles, a blank row and the
        ' lines in BOM order, with references only where a line has them.
        Dim rows As List(Of String) = ExportBom("CURBOM", Function(f) f.mnuEXPCurrentBOM, "Select export name and path for ASM-1000 BOM.")
        Assert.Equal("BOM for: ASM-1000, Top assembly", rows(0))
        Assert.Equal({"Item|P/N|Qty|UOM|Desc|Refs", "", "1|SUB-2000|2|EA|Sub assembly", "2|PRT-3000|4|EA|Resistor 10k|R1,R2,R3,R4"}, rows.Skip(5))
    End Sub

    <Fact>
    Public Sub IndentedBomExportIndentsEachLevel()
        ' The subassembly's own item follows it, its item number shifted one cell right to mark
        ' the second level.
        Dim rows As List(Of String) = ExportBom("INDBOM", Function(f) f.mnuExpIndent, "Select export name and path for ASM-1000 BOM.")
        Assert.Equal("Indented BOM for: ASM-1000, Top assembly", rows(0))
        Assert.Equal({"Item|P/N|Qty|UOM|Desc|Refs", "", "1|SUB-2000|2|EA|Sub assembly", "|1|PRT-3001|3|EA|Bracket", "2|PRT-3000|4|EA|Resistor 10k|R1,R2,R3,R4"}, rows.Skip(5))
    End Sub

    <Fact>
    Public Sub SingleLevelPicklistExportMultipliesByTheBuildQuantity()
        ' The quantity is asked first; totals are quantity per times build quantity, 2 × 5 = 10
        ' and 4 × 5 = 20, and rows 1 to 3 aren't compared.
        Dim rows As List(Of String) = ExportBom("SGLPICK", Function(f) f.mnuSinglePicklist, "Select RFQ List report name and path for ASM-1000", "5")
        Assert.Equal({"Single-level Picklist for: ASM-1000, Top assembly", "Build Qty: 5", "Item|P/N|Desc|Qty Per|Tot Req'd", "", "1|SUB-2000|Sub assembly|2|10", "2|PRT-3000|Resistor 10k|4|20"}, rows.Where(Function(r, i) i = 0 OrElse i >= 4))
    End Sub

    <Fact>
    Public Sub MultiLevelPicklistExportCondensesTheSubassemblies()
        ' Subassemblies drop out and their items are multiplied through: the bracket is 2 × 3 = 6
        ' per top assembly and 30 for five, while the resistor stays at 4 and 20.
        Dim rows As List(Of String) = ExportBom("MLTPICK", Function(f) f.mnuMultiPicklist, "Select RFQ List report name and path for ASM-1000", "5")
        Assert.Equal({"Multi-level Picklist for: ASM-1000, Top assembly", "Build Qty: 5", "Item|P/N|Desc|Qty Per|Tot Req'd", "", "1|PRT-3000|Resistor 10k|4|20", "2|PRT-3001|Bracket|6|30"}, rows.Where(Function(r, i) i = 0 OrElse i >= 4))
    End Sub

    <Fact>
    Public Sub RfqListExportListsTheSuppliersOfEachPart()
        ' The resistor row adds its first supplier, maker, maker part number and note; the bracket
        ' has no supplier record, so its row ends at the quantity once ReadSheet trims the empty
        ' cells.
        Dim rows As List(Of String) = ExportBom("RFQ", Function(f) f.mnuRFQ, "Select RFQ List report name and path for ASM-1000", "5")
        Assert.Equal({"RFQ List Report for: ASM-1000, Top assembly", "Build Qty: 5", "P/N|Desc|Qty Rq'd|Dist/Rep|Mfg Name|Mfg P/N|Notes", "", "PRT-3000|Resistor 10k|20|Digi Parts|Yageo|RC0603-10K|Stock item", "PRT-3001|Bracket|30"}, rows.Where(Function(r, i) i = 0 OrElse i >= 4))
    End Sub

    <Fact>
    Public Sub ApprovedManufacturersExportListsTheMakers()
        ' The maker name, maker part number, description, note and link come from fields 3, 12, 4,
        ' 5 and 13 of the distributor record.
        Dim rows As List(Of String) = ExportBom("APVMFG", Function(f) f.mnuAprMfg, "Select Approved Mfgs report name and path for ASM-1000")
        Assert.Equal({"Approved Manufacturers list for: ASM-1000, Top assembly", "P/N|Desc|Mfg Name|Mfg P/N|Mfg Desc|Notes|Weblink", "", "PRT-3000|Resistor 10k|Yageo|RC0603-10K|Chip resistor|Stock item|www.yageo.example", "PRT-3001|Bracket"}, rows.Where(Function(r, i) i = 0 OrElse i >= 5))
    End Sub

    <Fact>
    Public Sub SourcingOptionsExportListsSupplierContacts()
        ' The distributor row gives the supplier number without its -1 suffix, name, supplier part
        ' number, contact, phone and email from the supplier file, then maker, maker number, note
        ' and link, then fields 15, 14, 8, 9, 11, 10, 6 and 7; the maker's own record gets a
        ' second row.
        Dim rows As List(Of String) = ExportBom("SRCOPT", Function(f) f.mnuSource, "Select Sourcing Options report name and path for ASM-1000", "5")
        Assert.Equal("Sourcing Options for: ASM-1000, Top assembly", rows(0))
        Assert.Equal({"PRT-3000|Resistor 10k|20|Distributor|4|Digi Parts|DP-10K|Ann Lee|555-0100|ann@digi.example|Yageo|RC0603-10K|Stock item|www.yageo.example|f16|f15|f9|f10|f12|f11|f7|f8",
                      "|||Manufacturer|5|Yageo|RC0603-10K| |||Yageo|RC0603-10K|Direct", "PRT-3001|Bracket|30"}, rows.Skip(7))
    End Sub

    <Fact>
    Public Sub AllBomsExportListsEveryBomLine()
        ' Rows are sorted before comparing, so the order in which the export visits BOMs doesn't
        ' matter.
        Dim rows As List(Of String) = ExportBom("ALLBOMS", Function(f) f.MnuExpAllBOMsTDF, "Select name and path for BOM export file.")
        Assert.Equal({"BOMs for all part numbers.", "Parent P/N|Item P/N|Qty|UOM|Item Desc|Refs", ""}, rows.Where(Function(r, i) i = 0 OrElse i = 5 OrElse i = 6))
        Assert.Equal({"ASM-1000|PRT-3000|4|EA|Resistor 10k|R1,R2,R3,R4", "ASM-1000|SUB-2000|2|EA|Sub assembly", "SUB-2000|PRT-3001|3|EA|Bracket"}, rows.Skip(7).OrderBy(Function(r) r))
    End Sub

    <Fact>
    Public Sub MasterPartsListExportWritesEveryPart()
        Dim dir As String = NewPartsFolder("XMPL")
        Using f As New frmParts(), dialogs As New DialogAnswers(dir & "MPL.XLS", "No")
            ' The form is never shown; its menu item is clicked directly.
            f.mnuExcel.PerformClick()
            ' The save dialog's title and the open-report question are the only two dialogs.
            Assert.Equal({"Select name and path for MPL export file.", "Open report?"}, dialogs.Asked)
        End Using
        Dim rows As List(Of String) = ReadSheet(dir & "MPL.XLS")
        Assert.Equal("Master Parts List Export", rows(0))
        ' StartsWith, since more column titles follow.
        Assert.StartsWith("Part Number|Description|Notes|UOM|Critical|Status|User|Src Code|", rows(5))
        Assert.Equal({"ASM-1000|Top assembly||EA|N|OK|ADMIN", "PRT-3000|Resistor 10k||EA|N|OK|ADMIN", "PRT-3001|Bracket||EA|N|OK|ADMIN", "SUB-2000|Sub assembly||EA|N|OK|ADMIN"}, rows.Skip(7).OrderBy(Function(r) r))
    End Sub

    <Fact>
    Public Sub SupplierExportWritesEverySupplier()
        Dim dir As String = NewPartsFolder("XSUP")
        Using f As New frmSupply(), dialogs As New DialogAnswers(dir & "SUP.XLS", "No")
            f.mnuExpSuppliers.PerformClick()
            Assert.Equal({"Select Supplier Export name and path for ", "Open report?"}, dialogs.Asked)
        End Using
        Dim rows As List(Of String) = ReadSheet(dir & "SUP.XLS")
        Assert.Equal("All Suppliers Export Report", rows(0))
        ' Supplier cells follow the supplier file's keys: name and type, then, after empty address
        ' cells, first and last name, email and phone.
        Assert.Contains("Digi Parts|Distributor|||||||||Ann|Lee||ann@digi.example|555-0100", rows)
        Assert.Contains("Yageo|Manufacturer", rows)
    End Sub

    <Fact>
    Public Sub MasterPartsListImportAddsAndUpdatesParts()
        Dim dir As String = NewPartsFolder("IMPL")
        ' The header row is read as data and reported as an invalid number; NEW-5000 with revision
        ' 2 becomes NEW-5000-2, and ASM-1000 with no revision matches ASM-1000-1 and only has its
        ' description updated.
        WriteSheet(dir & "MPL.XLS", "P/N|Rev|Desc|Notes|UOM|Critical|Status|Source|Compliance", "NEW-5000|2|Spacer|Nylon|ea|Yes|OK|Buy|ROHS,REACH|Blue", "ASM-1000||Top assembly, painted")
        Dim report As String() = Import(New frmParts(), Function(f) DirectCast(f, frmParts).mnuImpMPL, dir & "MPL.XLS", "Master Parts List Import", "MPL Import Report.TXT")
        Assert.Equal({"ERROR:INVALID P/N", "OK:NEW-5000-2", "OK:ASM-1000-1"}, report.Select(Function(l) l.Split(CChar(TB)).Last()))
        Dim part As PDM1.PARTATTRIB = PDM1.GetPartAttribs("NEW-5000-2")
        ' UOM ea, source Buy and critical Yes are normalised to EA, BUY and True.
        Assert.Equal({"Spacer", "EA", "OK", "BUY"}, {part.desc, part.uom, part.status, part.srccode})
        Assert.True(part.crit)
        Assert.Equal({"Top assembly, painted", "EA"}, {PDM1.ReturnDescription("ASM-1000-1"), PDM1.GetPartAttribs("ASM-1000-1").uom})
        ' The comma list ROHS,REACH becomes one compliance per line, and the unknown prefix NEW is
        ' created with the description NEW prefix.
        Assert.Equal({"ROHS", "REACH"}, File.ReadAllLines(PDM1.NetworkDrive.Replace("\", "/") & "CONFIG/Compliances/NEW_5000_2.DAT"))
        Assert.Contains("NEW" & TB & "NEW prefix", File.ReadAllLines(PDM1.NetworkDrive.Replace("\", "/") & "parts/rennenia.PRF"))
    End Sub

    <Fact>
    Public Sub MasterPartsListImportReadsCommaSeparatedText()
        Dim dir As String = NewPartsFolder("IMPLCSV")
        File.WriteAllLines(dir & "MPL.CSV", {"NEW-5000,2,Spacer,,EA"})
        Dim report As String() = Import(New frmParts(), Function(f) DirectCast(f, frmParts).mnuImpMPL, dir & "MPL.CSV", "Master Parts List Import", "MPL Import Report.TXT")
        ' The report line is the input split at commas and rejoined with tabs, followed by the
        ' result.
        Assert.Equal({"NEW-5000" & TB & "2" & TB & "Spacer" & TB & TB & "EA" & TB & "OK:NEW-5000-2"}, report)
        Assert.Equal("Spacer", PDM1.ReturnDescription("NEW-5000-2"))
    End Sub

    <Fact>
    Public Sub PrefixImportAddsNewPrefixesAndRenamesKnownOnes()
        Dim dir As String = NewPartsFolder("IPRF")
        WriteSheet(dir & "PRF.XLS", "PRT|Purchased parts", "new|New items", "TOOLONG|Bad")
        Dim report As String() = Import(New frmParts(), Function(f) DirectCast(f, frmParts).mnuImpPref, dir & "PRF.XLS", "Master Parts Prefixes Import", "Prefix Import Report.TXT")
        ' new is accepted and upper-cased, PRT only renames its description and gets no status,
        ' and a seven-character prefix is refused; NEW is appended after the existing three in
        ' file order.
        Assert.Equal({"new" & TB & "New items" & TB & "OK:NEW", "PRT" & TB & "Purchased parts", "TOOLONG" & TB & "Bad" & TB & "ERROR:INVALID PREFIX"}, report)
        Assert.Equal({"ASM" & TB & "Assemblies", "PRT" & TB & "Purchased parts", "SUB" & TB & "Sub assemblies", "NEW" & TB & "New items"}, File.ReadAllLines(PDM1.NetworkDrive.Replace("\", "/") & "parts/rennenia.PRF"))
    End Sub

    <Fact>
    Public Sub PrefixImportReadsTabSeparatedText()
        Dim dir As String = NewPartsFolder("IPRFTXT")
        File.WriteAllLines(dir & "PRF.TXT", {"NEW" & TB & "New items"})
        Dim report As String() = Import(New frmParts(), Function(f) DirectCast(f, frmParts).mnuImpPref, dir & "PRF.TXT", "Master Parts Prefixes Import", "Prefix Import Report.TXT")
        Assert.Equal({"NEW" & TB & "New items" & TB & "OK:NEW"}, report)
    End Sub

    <Fact>
    Public Sub PartSupplierImportAddsSuppliersToParts()
        Dim dir As String = NewPartsFolder("IPNSUP")
        WriteSheet(dir & "PNSUP.XLS", "PRT-3001|1|digi parts|DP-BRK|Bracket maker|Steel|x7", "PRT-3001|1|Acme Metal|AM-7", "PRT-3000|1|Digi Parts|DP-10K", "ZZZ-9999|1|Acme Metal|AM-8")
        Dim report As String() = Import(New frmParts(), Function(f) DirectCast(f, frmParts).mnuImpSup, dir & "PNSUP.XLS", "P/N Supplier Information Import", "PN Supplier Import Report.TXT")
        ' The lower-case supplier name matches supplier 0004 whatever its case; the second name is
        ' new and becomes 0006, as 0004 and 0005 exist; the PRT-3000 line repeats the fixture's
        ' supplier and is a duplicate; ZZZ-9999 is no part.
        Assert.Equal({"OK: 0004 added to PRT-3001-1", "OK:NEW SUPPLIER CREATED|OK: 0006 added to PRT-3001-1", "ERROR:DUPLICATE PN/SUPPLIER", "ERROR:INVALID P/N"}, report.Select(Function(l) String.Join("|", l.Split(CChar(TB)).Where(Function(f) f.StartsWith("OK") OrElse f.StartsWith("ERROR")))))
        Assert.Equal("Acme Metal", PDM1.GetSupplierInfo("0006", "Name="))
        ' The sheet cells after the supplier part number land in fields 4, 3 and 12 (Bracket
        ' maker, Steel, x7) of a 16-field record.
        Assert.Equal({"0004-1|Digi Parts|DP-BRK|Steel|Bracket maker||||||||x7|||", "0006-1|Acme Metal|AM-7|||||||||||||"}, File.ReadAllLines(PDM1.NetworkDrive.Replace("\", "/") & "parts/Supply/PRT_3001_1.DAT").Select(Function(l) l.Replace(TB, "|")))
    End Sub

    <Fact>
    Public Sub PartSupplierImportReadsCommaSeparatedText()
        Dim dir As String = NewPartsFolder("IPNSUPCSV")
        File.WriteAllLines(dir & "PNSUP.CSV", {"PRT-3001,1,Digi Parts,DP-BRK"})
        Dim report As String() = Import(New frmParts(), Function(f) DirectCast(f, frmParts).mnuImpSup, dir & "PNSUP.CSV", "P/N Supplier Information Import", "PN Supplier Import Report.TXT")
        Assert.Equal({"PRT-3001" & TB & "1" & TB & "Digi Parts" & TB & "DP-BRK" & TB & "OK: 0004 added to PRT-3001-1"}, report)
    End Sub

    <Fact>
    Public Sub BomImportAddsLinesToBoms()
        Dim dir As String = NewPartsFolder("IBOM")
        ' The third row holds only a reference, R6, which joins the line above; that line's result
        ' shows only on the continuation row, with both references.
        WriteSheet(dir & "BOM.XLS", "ASM-1000|1|PRT-3001|1|5", "PRT-3001|1|PRT-3000|1|2|R5", "|||||R6", "XYZ-9999|1|PRT-3000|1|1", "ASM-1000|1|XYZ-9999|1|1")
        Dim report As String() = Import(New frmMakeEdit(), Function(f) DirectCast(f, frmMakeEdit).mnuImportBOMs, dir & "BOM.XLS", "BOMs Import", "BOM Import Report.TXT")
        Assert.Equal({"OK:ASM-1000-1,PRT-3001-1,5,", "R5", "OK:PRT-3001-1,PRT-3000-1,2,R5,R6", "ERROR:INVALID PARENT P/N", "ERROR:INVALID ITEM P/N"}, report.Select(Function(l) l.Split(CChar(TB)).Last()))
        ' The imported item comes after the existing two, with quantity 5.
        Assert.Equal({"SUB-2000-1|2|", "PRT-3000-1|4|R1,R2,R3,R4", "PRT-3001-1|5|"}, PDM1.GetBOMItems("ASM-1000-1").Select(Function(l) l.Replace(TB, "|")))
        Assert.Equal({"PRT-3000-1|2|R5,R6"}, PDM1.GetBOMItems("PRT-3001-1").Select(Function(l) l.Replace(TB, "|")))
    End Sub

    <Fact>
    Public Sub BomImportReadsTabSeparatedText()
        Dim dir As String = NewPartsFolder("IBOMTXT")
        File.WriteAllLines(dir & "BOM.TXT", {"PRT-3001" & TB & "1" & TB & "PRT-3000" & TB & "1" & TB & "2" & TB & "R5"})
        Dim report As String() = Import(New frmMakeEdit(), Function(f) DirectCast(f, frmMakeEdit).mnuImportBOMs, dir & "BOM.TXT", "BOMs Import", "BOM Import Report.TXT")
        Assert.Equal({"OK:PRT-3001-1,PRT-3000-1,2,R5"}, report.Select(Function(l) l.Split(CChar(TB)).Last()))
    End Sub

    <Fact>
    Public Sub SupplierImportCreatesNewSuppliers()
        Dim dir As String = NewPartsFolder("ISUP")
        ' D is stored as Distributor (and R as Mfg Rep. below); the lower-case name matches an
        ' existing supplier and is refused as a duplicate, while the new one gets number 0006.
        WriteSheet(dir & "SUP.XLS", "D|Mouser|1000 N Main||Mansfield|TX|USA|76063|mouser.example|Ms.|Jo|Ray||jo@mouser.example|555-0199", "M|digi parts")
        Dim report As String() = Import(New frmSupply(), Function(f) DirectCast(f, frmSupply).mnuImpSup, dir & "SUP.XLS", "Supplier List Import", "Supplier Import Report.TXT")
        Assert.Equal({"OK:Mouser", "ERROR:DUPLICATE SUPPLIER"}, report.Select(Function(l) l.Split(CChar(TB)).Last()))
        ' Sheet columns 2, 5, 8 and 15 map to the name, city, postcode and first work phone keys.
        Assert.Equal({"Distributor", "Mouser", "Mansfield", "76063", "555-0199"}, {"Type=", "Name=", "City=", "PostCode=", "WorkPhone1="}.Select(Function(k) PDM1.GetSupplierInfo("0006", k)))
    End Sub

    <Fact>
    Public Sub SupplierImportReadsCommaSeparatedText()
        Dim dir As String = NewPartsFolder("ISUPCSV")
        File.WriteAllLines(dir & "SUP.CSV", {"R,Reps Inc,1 Main St"})
        Dim report As String() = Import(New frmSupply(), Function(f) DirectCast(f, frmSupply).mnuImpSup, dir & "SUP.CSV", "Supplier List Import", "Supplier Import Report.TXT")
        Assert.Equal({"R" & TB & "Reps Inc" & TB & "1 Main St" & TB & "OK:Reps Inc"}, report)
        Assert.Equal({"Mfg Rep.", "1 Main St"}, {PDM1.GetSupplierInfo("0006", "Type="), PDM1.GetSupplierInfo("0006", "Add1=")})
    End Sub

    ''' <summary>
    ''' Runs an import menu item of a shown form on file, answering "PROCEED?", the file dialog and
    ''' the offer to view the report; returns the report's lines.
    ''' </summary>
    Private Shared Function Import(ByVal form As Form, ByVal item As Func(Of Form, ToolStripMenuItem), ByVal file As String, ByVal title As String, ByVal report As String) As String()
        ' Answers in turn: Yes to the proceed question, the file path to the open dialog, No to
        ' viewing the report; Asked(0) is the proceed question and isn't checked.
        Using shown As Form = form, dialogs As New DialogAnswers("Yes", file, "No")
            shown.Show()
            item(shown).PerformClick()
            Assert.Equal(title, dialogs.Asked(1))
            Assert.StartsWith("View ", dialogs.Asked(2))
            Assert.Equal(3, dialogs.Asked.Count)
        End Using
        ' The report is written beside the imported file under a fixed name.
        Return IO.File.ReadAllLines(Path.GetDirectoryName(file) & "/" & report)
    End Function

    ''' <summary>Writes a workbook through the spreadsheet program, cells of a row split at "|".</summary>
    Private Shared Sub WriteSheet(ByVal file As String, ParamArray rows() As String)
        ' Late-bound automation of the spreadsheet program; each member call here is resolved at
        ' run time.
        Dim excel As Object = CreateObject("excel.application")
        Dim book As Object = excel.Workbooks.Add
        Dim sheet As Object = book.Worksheets(1)
        For r As Integer = 0 To rows.Length - 1
            Dim cells() As String = rows(r).Split("|"c)
            For c As Integer = 0 To cells.Length - 1
                ' Chr(65 + c) gives column letters A to Z, so a row can hold at most 26 cells.
                sheet.Range(Chr(65 + c) & (r + 1)).Value = cells(c)
            Next
        Next
        ' 56 is the spreadsheet program's file-format constant for the older binary .XLS workbook.
        sheet.SaveAs(file, 56)
        book.Close()
        excel.Quit()
    End Sub

    ''' <summary>
    ''' Runs a BOM export menu item of frmMakeEdit on ASM-1000-1 into name.XLS, answering the
    ''' quantity (when asked), the file dialog and "Open report?"; returns the sheet's rows.
    ''' </summary>
    Private Shared Function ExportBom(ByVal name As String, ByVal item As Func(Of frmMakeEdit, ToolStripMenuItem), ByVal title As String, Optional ByVal quantity As String = Nothing) As List(Of String)
        ' Each export gets a fresh data folder set up by NewPartsFolder and writes into its OUT
        ' folder.
        Dim dir As String = NewPartsFolder("X" & name)
        Dim answers() As String = {dir & name & ".XLS", "No"}
        ' The quantity dialog, when there is one, comes before the file dialog.
        If quantity IsNot Nothing Then answers = {quantity, dir & name & ".XLS", "No"}
        Using f As New frmMakeEdit(), dialogs As New DialogAnswers(answers)
            PDM1.OpenBOMKey = "ASM-1000-1"
            PDM1.AlwaysSortBOM = False ' items in their BOM order (AlwaysSortBOM=N); another test class may have left it on
            item(f).PerformClick()
            ' The quantity prompt is skipped before the remaining two are compared.
            Assert.Equal({title, "Open report?"}, dialogs.Asked.Skip(If(quantity Is Nothing, 0, 1)))
        End Using
        Return ReadSheet(dir & name & ".XLS")
    End Function

    ''' <summary>
    ''' A data folder with part numbers set up as PRE-NNNN-R (fixed one-character revision kept
    ''' apart), an assembly ASM-1000-1 of 2 SUB-2000-1 and 4 PRT-3000-1, and SUB-2000-1 of 3
    ''' PRT-3001-1, PRT-3000-1 bought from a distributor and its maker; returns a folder for the files.
    ''' </summary>
    Private Shared Function NewPartsFolder(ByVal name As String) As String
        Dim dir As String = NewDataFolder(name)
        Using config As New frmConfig()
            ' Prefix length 3, dash separators and a fixed one-character revision, applied through
            ' the configuration form's private apply handler, invoked by reflection.
            config.txtPrfxLen.Text = "3" : config.txtPrfxSep.Text = "-" : config.txtRevSep.Text = "-"
            config.cmbRevLen.Text = "FIXED 1"
            config.chkPN(0).CheckState = CheckState.Checked
            GetType(frmConfig).GetMethod("cmdPNApply_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(config, {Nothing, EventArgs.Empty})
        End Using
        ' As the program's start (GlobalAssign) sets them.
        PDM1.StdPrfxSepChar = "_" : PDM1.StdRevSepChar = "_"
        AddPart("ASM-1000-1", "Top assembly")
        AddPart("SUB-2000-1", "Sub assembly")
        AddPart("PRT-3000-1", "Resistor 10k")
        AddPart("PRT-3001-1", "Bracket")
        ' References are passed through the program's BufferText before being stored.
        WriteBom("ASM-1000-1", "SUB-2000-1" & TB & "2" & TB, "PRT-3000-1" & TB & "4" & TB & PDM1.BufferText("R1,R2,R3,R4"))
        WriteBom("SUB-2000-1", "PRT-3001-1" & TB & "3" & TB)
        WriteLines("Suppliers\0004.DAT", "Type=Distributor", "Name=Digi Parts", "FirstName1=Ann", "LastName1=Lee", "WorkPhone1=555-0100", "Email1=ann@digi.example")
        WriteLines("Suppliers\0005.DAT", "Type=Manufacturer", "Name=Yageo")
        ' The distributor record fills all 16 fields with recognisable values, f7 to f16 where
        ' only the position matters, so the export tests can see which field goes to which column;
        ' the maker record has six.
        WriteLines("parts\Supply\" & PDM1.ConverToDocPN("PRT-3000-1") & ".DAT",
                   String.Join(TB, {"0004-1", "Digi Parts", "DP-10K", "Yageo", "Chip resistor", "Stock item", "f7", "f8", "f9", "f10", "f11", "f12", "RC0603-10K", "www.yageo.example", "f15", "f16"}),
                   String.Join(TB, {"0005-1", "Yageo", "RC0603-10K", "", "", "Direct"}))
        WriteLines("parts\rennenia.PRF", "ASM" & TB & "Assemblies", "PRT" & TB & "Parts", "SUB" & TB & "Sub assemblies")
        ' Export and import paths and the open BOM are cleared, so nothing carries over from
        ' another test.
        PDM1.LastExportPath = "" : PDM1.OpenBOMKey = ""
        PDM1.LastImportPath = ""
        ' Output files go to a separate folder, name followed by OUT.
        Return NewFolder(name & "OUT")
    End Function

    Private Shared Sub AddPart(ByVal pn As String, ByVal desc As String)
        Dim part As New PDM1.PARTATTRIB With {.pn = pn, .desc = desc, .uom = "EA", .status = "OK", .statby = "ADMIN"}
        PDM1.SetPartAttribs(part, "")
    End Sub

    Private Shared Sub WriteLines(ByVal file As String, ParamArray lines() As String)
        Using list As New ListBox()
            list.Items.AddRange(lines)
            PDM1.WriteFileList(PDM1.NetworkDrive & file, list, False)
        End Using
    End Sub

    Private Shared Sub WriteBom(ByVal pn As String, ParamArray lines() As String)
        Using list As New ListBox()
            list.Items.AddRange(lines)
            PDM1.WriteBOMFileList(pn, list, False)
        End Using
    End Sub

    ''' <summary>The rows of the first sheet from its first used row, cells joined by "|".</summary>
    Private Shared Function ReadSheet(ByVal file As String) As List(Of String)
        Dim excel As Object = CreateObject("excel.application")
        Dim book As Object = excel.Workbooks.Open(file)
        ' UsedRange starts at the first used cell, so rows(0) is the first non-empty row of the
        ' sheet.
        Dim used As Object = book.Worksheets(1).UsedRange
        Dim rows As New List(Of String)
        For r As Integer = 1 To used.Rows.Count
            Dim cells As New List(Of String)
            For c As Integer = 1 To used.Columns.Count
                ' CStr of an empty cell gives Nothing, which String.Join writes as an empty
                ' string.
                cells.Add(CStr(used.Cells(r, c).Value))
            Next
            ' Trailing empty cells are trimmed, so a short row compares without its blank tail.
            rows.Add(String.Join("|", cells).TrimEnd("|"c))
        Next
        ' The workbook is closed and the program quit, so the file is let go before the next test
        ' reads or writes it.
        book.Close()
        excel.Quit()
        Return rows
    End Function

    ''' <summary>
    ''' Answers the dialogs the program shows, in turn: a file or input dialog gets the answer
    ''' typed, a message box has the button of that caption pressed. Asked records each dialog's
    ''' message or title; a dialog beyond the answers is closed with its first button.
    ''' </summary>
    Private NotInheritable Class DialogAnswers
        Implements IDisposable
        ''' <summary>
        ''' Checks for a dialog every 100 ms on the UI thread, which a modal dialog's loop keeps
        ''' pumping.
        ''' </summary>
        Private WithEvents Clock As New Timer With {.Interval = 100}
        Private ReadOnly Pending As Queue(Of String)
        Public ReadOnly Asked As New List(Of String)

        Public Sub New(ParamArray answers() As String)
            Pending = New Queue(Of String)(answers)
            Clock.Start()
        End Sub

        Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
            ' The last open modal form is taken to be the dialog now waiting.
            Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
            If dialog Is Nothing Then Return
            ' A dialog whose type has a private msgbox_text field has that text recorded; any
            ' other dialog has its title recorded.
            Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Asked.Add(If(message Is Nothing, dialog.Text, CStr(message.GetValue(dialog))))
            Dim controls As List(Of Control) = AllControls(dialog).ToList()
            ' Once the answers run out, an empty answer is used, which falls through to the first
            ' button.
            Dim answer As String = If(Pending.Count > 0, Pending.Dequeue(), "")
            ' Captions are compared with their & accelerator markers removed.
            Dim button As Button = controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer)
            If button Is Nothing AndAlso answer <> "" Then
                ' An answer that is no button caption is typed into the first text box or editable
                ' combo box, and then OK, Save or Open is pressed.
                controls.First(Function(c) TypeOf c Is TextBox OrElse (c.GetType() Is GetType(ComboBox) AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)).Text = answer
                button = controls.OfType(Of Button)().First(Function(b) {"OK", "Save", "Open"}.Contains(b.Text.Replace("&", "")))
            End If
            If button Is Nothing Then button = controls.OfType(Of Button)().First()
            button.PerformClick()
        End Sub

        ''' <summary>
        ''' Depth-first, each control before its children, so nested controls are found as well.
        ''' </summary>
        Private Shared Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
            For Each c As Control In parent.Controls
                Yield c
                For Each child As Control In AllControls(c)
                    Yield child
                Next
            Next
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only the timer is disposed, so no further dialogs are answered.
            Clock.Dispose()
        End Sub
    End Class
End Class
