' These helpers serve a parts and bill-of-materials system kept on a network drive. They find
' which BOMs use a part, add up material and labour costs, print a list, pick temporary file names
' and format part numbers and dates. A where-used lookup runs through SearchBomstoList, which
' fills frmNull's hidden lists, and AllWhereUsed then filters those lists into the caller's list
' box. Cost rollup passes back and forth between getPNcost and getBOMitemsCost, and labour travels
' between them in the shared curlabcost string. Every function uses On Error Resume Next, so a
' failing step is skipped and the function carries on.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Runtime.InteropServices
Partial Module PDM1
	
	''' <summary>
	''' Folder below NetworkDrive that holds one supplier .DAT file for each part number, named by
	''' its document form.
	''' </summary>
	Public Const PNSupplyPath As String = "parts\Supply\"
	
	''' <summary>
	''' SearchBomstoList sets this to true and stops its scan as soon as it reads false; anything
	''' that clears it between files ends the search early.
	''' </summary>
	Public searchinprogress As Boolean
	
	''' <summary>
	''' Results are appended to outlist, which is not cleared first, and the function returns False
	''' if the search was stopped. When down-revving is off, the search uses the latest revision of
	''' tkey's root rather than tkey itself.
	''' </summary>
	Function AllWhereUsed(ByRef tkey As String, ByRef outlist As System.Windows.Forms.ListBox, ByRef cancancel As Boolean, ByVal latrevonly As Boolean) As Boolean
		Dim i As Integer
		Dim LastEntry As String
		Dim LatestRev As String
		Dim tempkey As String
		On Error Resume Next
		
		AllWhereUsed = False
        If Not RENNENIA.PDM1.AllowDownrev Then
            tempkey = GetPNRoot(tkey)
            LatestRev = GetLatestRevPN(tempkey)
        Else
            LatestRev = tkey
        End If

        If Not SearchBomstoList(LatestRev, cancancel) Then Exit Function

        LastEntry = ""
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' With down-revving off or latrevonly set, only BOMs that are already the latest revision
		' of their own root are kept; otherwise every BOM is kept, dropping an entry only when it
		' repeats the one just before it.
		For i = 0 To frmNull.lstFileSorted.Items.Count - 1
            If Not RENNENIA.PDM1.AllowDownrev Or latrevonly Then
                If frmNull.lstFileSorted.Items.Item(i).ToString = GetLatestRevPN(GetPNRoot(frmNull.lstFileSorted.Items.Item(i).ToString)) Then
                    outlist.Items.Add(frmNull.lstFileSorted.Items.Item(i))
                    LastEntry = frmNull.lstFileSorted.Items.Item(i).ToString
                End If
            Else
                If LastEntry <> frmNull.lstFileSorted.Items.Item(i).ToString Then
                    outlist.Items.Add(frmNull.lstFileSorted.Items.Item(i))
                    LastEntry = frmNull.lstFileSorted.Items.Item(i).ToString
                End If
            End If
        Next
		AllWhereUsed = True
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Function
	
    ''' <summary>
    ''' Wraps the text in a red font tag plus a strike tag, so RedStrikeThroughHTM("X1") gives the
    ''' font element around &lt;s&gt;X1&lt;/s&gt;; the text is not escaped.
    ''' </summary>
    Function RedStrikeThroughHTM(ByRef LineIn As String) As String
        On Error Resume Next
        RedStrikeThroughHTM = "<font color=" & QT & "#FF0000" & QT & "><s>" & LineIn & "</s></font>"
        Exit Function
    End Function
    Function RedHTM(ByRef LineIn As String) As String
        On Error Resume Next
        RedHTM = "<font color=" & QT & "#FF0000" & QT & ">" & LineIn & "</font>"
        Exit Function
    End Function
    Function GreenHTM(ByRef LineIn As String) As String
        On Error Resume Next
        GreenHTM = "<font color=" & QT & "#00CC00" & QT & ">" & LineIn & "</font>"
        Exit Function
    End Function
	
	''' <summary>
	''' The return value is the material cost, and the labour cost is left in curlabcost, so callers
	''' must read curlabcost straight after the call. With supply lines (material 5, labour 2) and
	''' (4, 4) and getmins set, totals 7 and 8 give "5.00" and curlabcost "2.00".
	''' </summary>
	Function getPNcost(ByRef tpn As String, ByVal getitemscost As Boolean, ByVal getmins As Boolean) As String
		'Get the most recent total lowest cost for a supplier part
		Dim i As Integer
		Dim materialcost, tcost, mintcost, itemscost, labcost As Double
		Dim dummy As String
		Dim cmppn As String
		Dim suplines() As String
		On Error Resume Next
		
		cmppn = tpn
		getPNcost = "0.00"
		curlabcost = "0.00"
		materialcost = 0
		tcost = 0
		itemscost = 0
		labcost = 0
		' A very large starting minimum means the first supply line's total always takes it.
		mintcost = 10000000000#
		' Without revision tracking, costs are always taken from the latest revision's supply
		' file.
		If Not IncludeRev Then
			dummy = GetPNRoot(cmppn)
			cmppn = GetLatestRevPN(dummy)
		End If
		If File.Exists(NetworkDrive & PNSupplyPath & ConverToDocPN(cmppn) & ".DAT") Then
            dummy = NetworkDrive & PNSupplyPath & ConverToDocPN(cmppn) & ".DAT"
            LoadfiletoList(dummy, frmNull.lstTemp3)
            ReDim suplines(frmNull.lstTemp3.Items.Count - 1)
            For i = 0 To frmNull.lstTemp3.Items.Count - 1
                suplines(i) = frmNull.lstTemp3.Items.Item(i).ToString
            Next
            For i = 0 To UBound(suplines)
                dummy = suplines(i)
                ' Material cost comes from field 15, or from field 10 when field 15 is zero or
                ' empty.
                materialcost = Val(GetLineArg(dummy, 15))
                If materialcost = 0 Then
                    dummy = suplines(i)
                    materialcost = Val(GetLineArg(dummy, 10))
                End If
                dummy = suplines(i)
                tcost = Val(GetLineArg(dummy, ADMINISTER))
                ' A line with no material price falls back to rolling up the part's own BOM; that
                ' call leaves the BOM's labour in curlabcost, which is added to this line's
                ' labour.
                If getitemscost And BOMexists(cmppn) And materialcost = 0 Then
                    materialcost = getBOMitemsCost(cmppn, getmins)
                    tcost = tcost + Val(curlabcost)
                End If
                If (tcost + materialcost) < mintcost Then
                    mintcost = tcost + materialcost
                    itemscost = materialcost
                    labcost = tcost
                End If
                ' Without getmins, only the first supply line counts.
                If Not getmins Then Exit For
            Next
        Else
            ' With no supply file, the cost is the BOM rollup alone, or zero if no rollup is
            ' requested.
            If getitemscost And BOMexists(cmppn) Then
                itemscost = getBOMitemsCost(cmppn, getmins)
                labcost = labcost + Val(curlabcost)
            End If
        End If
		' The format keeps at least one integer digit and two decimals, so 5 becomes "5.00".
		getPNcost = VB6.Format(itemscost, "#######0.00")
		curlabcost = VB6.Format(labcost, "#######0.00")
	End Function
	
	''' <summary>
	''' Explodes the BOM breadth-first, using lstImpBOM as a queue of "part TAB quantity" that
	''' starts with tpn at quantity 1. Sub-assemblies without their own price are queued with their
	''' multiplied quantity. Every other item goes to lstTemp2 and is priced in a second pass.
	''' Returns the material total and leaves the labour total in curlabcost.
	''' </summary>
	Function getBOMitemsCost(ByVal tpn As String, ByVal usemincosts As Boolean) As Double
		Dim tpn2 As String
		Dim i, j As Integer
		Dim tfile As String
		Dim tq As String
		Dim pricepp As Double
		Dim totalcost As Double
		On Error Resume Next
		
		tfile = LocalDataPath & "tempcond.BOM"
		DeleteFile(tfile, False)
		
		pricepp = 0
		totalcost = 0
		frmNull.lstTemp2.Items.Clear()
		frmNull.lstImpBOM.Items.Clear()
        frmNull.lstImpBOM.Items.Add(tpn & TB & "1")
        i = 0
        Do
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()
            tfile = frmNull.lstImpBOM.Items(i).ToString
            tpn2 = Trim(GetLineArg(tfile, 1))
            tfile = frmNull.lstImpBOM.Items(i).ToString
            tq = Trim(GetLineArg(tfile, 2))
            frmNull.lstPrint.Items.Clear()
            LoadBOMfile(tpn2, frmNull.lstPrint)
            'NOW WE HAVE THE ITEMS IN THIS PN!
            For j = 0 To frmNull.lstPrint.Items.Count - 1
                tfile = frmNull.lstPrint.Items(j).ToString
                tpn2 = GetLineArg(tfile, 1)
                ' getPNcost also sets curlabcost to this child's labour, which the next line uses.
                pricepp = Val(getPNcost(tpn2, False, usemincosts))
                If BOMexists(tpn2) And pricepp = 0 Then
                    ' Example: a queued quantity of 2, a BOM quantity of 3 and a labour cost of
                    ' 1.50 add 9.00 of labour, and the child is queued at quantity 6.
                    totalcost = totalcost + (Val(tq) * Val(GetLineArg(frmNull.lstPrint.Items(j).ToString, 2)) * Val(curlabcost)) 'lab cost will be count * val @ bom
                    frmNull.lstImpBOM.Items.Add(tpn2 & TB & Trim(Str(Val(tq) * Val(GetLineArg(frmNull.lstPrint.Items(j).ToString, 2)))))
                Else
                    frmNull.lstTemp2.Items.Add(tpn2 & TB & Trim(Str(Val(tq) * Val(GetLineArg(frmNull.lstPrint.Items(j).ToString, 2)))))
                End If
            Next
            i = i + 1
        Loop While i < frmNull.lstImpBOM.Items.Count
        pricepp = 0 'next loop will get amt from listed parts
        For i = 0 To frmNull.lstTemp2.Items.Count - 1
            tfile = frmNull.lstTemp2.Items(i).ToString
            tpn2 = Trim(GetLineArg(tfile, 1))
            tfile = frmNull.lstTemp2.Items(i).ToString
            tq = Trim(GetLineArg(tfile, 2))
            ' Items that are not listed parts add neither price nor labour.
            If IsListedPN(tpn2) Then
                pricepp = pricepp + (Val(getPNcost(tpn2, False, usemincosts)) * Val(tq))
                totalcost = totalcost + (Val(curlabcost) * Val(tq))
            End If
        Next
        getBOMitemsCost = pricepp
        ' Labour goes back as unformatted Str text, not in the two-decimal form used by getPNcost.
        curlabcost = Trim(Str(totalcost))
    End Function

    ''' <summary>
    ''' Returns False if the user cancels the dialog. Otherwise prints each item of inlist as one
    ''' line in Courier New 10 on the chosen printer, with the dialog's copies and duplex settings.
    ''' </summary>
    Function SetupPrinter(ByRef currentform As System.Windows.Forms.Form, ByRef inlist As System.Windows.Forms.ListBox) As Boolean
        Dim ConfigToReplace As String
        Dim x As Printer
        Dim myPrinter As New Printer
        Dim i As Integer
        On Error Resume Next
        SetupPrinter = False
        Dim myDialog As New PrintDialog
        myDialog.PrinterSettings.PrinterName = myPrinter.DeviceName
        myDialog.ShowNetwork = True
        myDialog.AllowCurrentPage = False     'Current page option is disabled
        myDialog.AllowPrintToFile = True     'Print to file option is enabled
        myDialog.AllowSelection = False     'Selection Printing option is disabled
        myDialog.AllowSomePages = False      'Pages Radio option is disabled
        myDialog.PrintToFile = False
        myDialog.ShowHelp = False
        If myDialog.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Function
        ConfigToReplace = UCase(myDialog.PrinterSettings.PrinterName)

        ' The chosen name is compared without case against the installed printers; if none
        ' matches, the default printer is used.
        If UCase(myPrinter.DeviceName) <> ConfigToReplace Then
            For Each x In Printers
                If UCase(x.DeviceName) = ConfigToReplace Then myPrinter = x
            Next
        End If

        myPrinter.Copies = myDialog.PrinterSettings.Copies
        myPrinter.Duplex = myDialog.PrinterSettings.Duplex

        myPrinter.FontName = "Courier New"
        myPrinter.FontSize = 10

        For i = 0 To inlist.Items.Count - 1
            myPrinter.Print(inlist.Items(i))
        Next

        myPrinter.EndDoc()
        SetupPrinter = True
    End Function

    ''' <summary>
    ''' Returns False for the reserved top-level data folder names, compared without case, so "boms"
    ''' gives False and "Projects" gives True. Only the whole name is checked.
    ''' </summary>
    Function foldernameok(ByRef inpath As String) As Boolean
        Dim indir As String

        On Error Resume Next
        foldernameok = False
        indir = UCase(inpath)
        If indir = "PARTS" Then Exit Function
        If indir = "BOMS" Then Exit Function
        If indir = "PARTS2" Then Exit Function
        If indir = "BOMS2" Then Exit Function
        If indir = "CONFIG" Then Exit Function
        If indir = "NVTEMP" Then Exit Function
        If indir = "ECO" Then Exit Function
        If indir = "ORDERS" Then Exit Function
        If indir = "TRACKING" Then Exit Function
        If indir = "PRODCFGS" Then Exit Function
        If indir = "PRODSKED" Then Exit Function
        If indir = "SHIPLOG" Then Exit Function
        If indir = "SUPPLIERS" Then Exit Function
        If indir = "AUTOTEST" Then Exit Function
        If indir = "BOMS" Then Exit Function
        foldernameok = True
    End Function

    ''' <summary>
    ''' Builds NetworkDrive, TempPath, UserName and "~n", with no extension, where n counts up from
    ''' 1 until the lookup of n with any extension returns an empty string. Folders are checked when
    ''' dirtype is set, files otherwise. With user~1.txt and user~2.dat present, the result ends in
    ''' "~3".
    ''' </summary>
    Function GetTempFilename(ByRef dirtype As Boolean) As String
        Dim dummy, tl As String
        Dim x As Integer
        Dim tpath As String
        On Error Resume Next

        ' TempPath is expected to end in a separator, which is dropped for the existence check.
        If Not System.IO.Directory.Exists(NetworkDrive & VB.Left(TempPath, Len(TempPath) - 1)) Then My.Computer.FileSystem.CreateDirectory(NetworkDrive & TempPath)

        x = 1
        If dirtype Then
            tpath = NetworkDrive & TempPath & UserName & "~" & Trim(Str(x)) & ".*"
            dummy = ddir(tpath)
            Do Until dummy = ""
                x = x + 1
                tpath = NetworkDrive & TempPath & UserName & "~" & Trim(Str(x)) & ".*"
                dummy = ddir(tpath)
            Loop
        Else
            tpath = NetworkDrive & TempPath & UserName & "~" & Trim(Str(x)) & ".*"
            dummy = fdir(tpath)
            Do Until dummy = ""
                x = x + 1
                tpath = NetworkDrive & TempPath & UserName & "~" & Trim(Str(x)) & ".*"
                dummy = fdir(tpath)
            Loop
        End If
        tl = NetworkDrive & TempPath & UserName & "~" & Trim(Str(x))
        GetTempFilename = tl
    End Function
	
	''' <summary>
	''' Example: "ab12" with revision "C" gives "AB12" plus revsepform plus "C". With IncludeRev
	''' set, or a revision of "No rev" or empty, only the uppercased key is returned.
	''' </summary>
	Function CompletePN(ByRef tkey As String, ByRef trev As String) As String
		On Error Resume Next
		If IncludeRev Or trev = "No rev" Or trev = "" Then
			CompletePN = UCase(tkey)
		Else
			CompletePN = UCase(tkey & revsepform & trev)
		End If
	End Function
	
	Function MakeAbsoluteHexDate(ByRef indate As String) As String
		On Error Resume Next
		' Day of year plus 365 times the year, in hexadecimal; for 1 February 2000, 32 + 730000 =
		' 730032 gives "B23B0".
		MakeAbsoluteHexDate = Hex(Val(VB6.Format(indate, "y")) + (365 * Val(VB6.Format(indate, "yyyy"))))
	End Function
	
	''' <summary>
	''' Shows frmNull as a progress window and reads each top-level .BOM file. A BOM is recorded
	''' once if any line's first field equals the document form of cmpkey exactly. On a normal
	''' finish, only listed part numbers are copied into lstFileSorted. If stopped, it returns False
	''' and leaves lstFileSorted untouched.
	''' </summary>
	Function SearchBomstoList(ByRef cmpkey As String, ByVal cancancel As Boolean) As Boolean
        'puts every bom that contains the cmpkey into the search list
        Dim i As Integer
        Dim j As Integer
        Dim pntt As String
        Dim filename As String
        Dim fln() As String

        On Error Resume Next
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        SearchBomstoList = False
        searchinprogress = True
        frmNull.Show()
        If cancancel Then
            frmNull.cmdCancel.Enabled = True
        Else
            frmNull.cmdCancel.Enabled = False
        End If
        frmNull.Text = "Where used"

        frmNull.lblPN.Text = cmpkey
        frmNull.File1.Path = NetworkDrive & BOMPath
        frmNull.ProgBar.Maximum = (frmNull.File1.Items.Count + 1)
        frmNull.ProgBar.Value = 0
        frmNull.lstSearch.Items.Clear()
        frmNull.lblBOM.Text = "..."

        pntt = ConverToDocPN(cmpkey)
        'make sure a common bom is erased
        If File.Exists(NetworkDrive & "boms\.BOM") Then File.Delete(NetworkDrive & "boms\.BOM")

        For Each filename In My.Computer.FileSystem.GetFiles(NetworkDrive & BOMPath, FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")
            If Not searchinprogress Then
                frmNull.Visible = False
                Exit Function
            End If
            frmNull.ProgBar.Value = frmNull.ProgBar.Value + 1
            fln = New String() {}
            fln = File.ReadAllLines(filename)
            For j = 0 To fln.GetLength(0) - 1
                If pntt = GetLineArg(fln(j), 1) Then
                    ' The match is turned back into a part number from the BOM's own file name.
                    frmNull.lstSearch.Items.Add(UCase(ConverDocToPN(getfilefrompath(GetFileWithoutExtension(filename)))))
                    Exit For
                End If
            Next
            Cursor.Current = Cursors.WaitCursor
            ' Lets pending UI events run between files, so the window stays responsive and the
            ' cancel flag can change before the next file.
            Application.DoEvents()
        Next

        frmNull.lstFileSorted.Items.Clear()
        For i = 0 To frmNull.lstSearch.Items.Count - 1
            pntt = frmNull.lstSearch.Items(i).ToString
            If IsListedPN(pntt) Then frmNull.lstFileSorted.Items.Add(frmNull.lstSearch.Items(i))
        Next
        SearchBomstoList = True
        Cursor.Current = Cursors.Default
        Application.DoEvents()
        frmNull.Visible = False
    End Function
    ''' <summary>
    ''' Counts case-insensitive matches of incmp in inline, cutting the text after each match with
    ''' GetRightOf and searching again until no match remains.
    ''' </summary>
    Function GetOccurancesOf(ByVal inline As String, ByVal incmp As String) As Integer
        Dim cline As String
        On Error Resume Next
        GetOccurancesOf = 0
        cline = UCase(inline)
        Do While cline <> ""
            If InStr(cline, UCase(incmp)) > 0 Then
                GetOccurancesOf = GetOccurancesOf + 1
                cline = GetRightOf(cline, UCase(incmp))
            Else
                Exit Do
            End If
        Loop
    End Function

End Module
