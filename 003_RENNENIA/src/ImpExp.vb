' Writes tab-separated change records for parts and BOM lines into new files in the network export
' folder, so that another system can pick them up. Every output file is named by getseqfile, which
' builds a 12-digit timestamp and moves past any name already used in that folder. Single changes
' are written straight to their own file. Whole BOMs are first collected in the local SYNC.DAT,
' copied to a new export file, and the local file is deleted only after the copy succeeds. When
' debugmode is set, records are shown in a message box or skipped, and nothing is written.
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Module ImpExp
    Public Const ExportPath As String = "Alliance6\"
    Public Const EXPSYNCFILE As String = "SYNC.DAT"

    Public Sub ExportPartListAdd(ByRef key As String, ByRef expstat As String, ByRef oldrev As String)
        On Error Resume Next
        Dim costval As String = ""
        Dim stockval As String = ""
        Dim addstring As String = ""
        ' Filled from the part key by GetPartAttribs, and used for every record type below.
        Dim attribs As PARTATTRIB
        Dim status As String = ""

        Application.DoEvents()
        attribs = GetPartAttribs(key)
        Application.DoEvents()
        'set blank uom => each
        If attribs.uom = "" Then
            attribs.uom = "EA"
        End If
        ' The status column stays empty unless the part is on hold or waiting on an ECO. In those
        ' cases it names who set that status, or the current user if nobody is recorded.
        If attribs.status = "ON HOLD" Or _
           attribs.status = CmpnyECOname & " pending" Then
            If attribs.statby = "" Then
                status = UserName
            Else
                status = attribs.statby
            End If
        End If

        ' The record layout depends on expstat. UPD has seven fields, REV adds the old revision as
        ' an eighth, and NEW adds cost and safety stock after the note. Any other value leaves
        ' addstring empty.
        If expstat = "UPD" Then
            addstring = _
                "UPD" & TB & _
                attribs.pn & TB & _
                attribs.desc & TB & _
                attribs.uom & TB & _
                attribs.srccode & TB & _
                status & TB & _
                attribs.note
        Else
            If expstat = "REV" Then
                addstring = _
                    expstat & TB & _
                    attribs.pn & TB & _
                    attribs.desc & TB & _
                    attribs.uom & TB & _
                    attribs.srccode & TB & _
                    status & TB & _
                    attribs.note & TB & _
                    oldrev
            End If
        End If
        If expstat = "NEW" Then
            If attribs.srccode = "BUY" Then
                costval = "0"
                If Val(costval) > 9999.99 Then
                    MsgBox("Setting cost to $9999.99")
                    costval = "9999.99"
                End If
            End If
            ' Makes sure cost is never written as a negative or non-numeric value.
            If Val(costval) <= 0 Then costval = "0"
            If attribs.srccode <> "PHANTOM" Then
                stockval = "0"
                If Val(stockval) > 10000 Then
                    MsgBox("Setting safety stock to 10000")
                    stockval = "10000"
                End If
            End If
            If Val(stockval) <= 0 Then stockval = "0"
            addstring = _
                expstat & TB & _
                attribs.pn & TB & _
                attribs.desc & TB & _
                attribs.uom & TB & _
                attribs.srccode & TB & _
                status & TB & _
                attribs.note & TB & _
                costval & TB & _
                stockval
        End If
        If debugmode Then
            MsgBox("Add part: " & addstring)
            Exit Sub
        End If
        ' Output mode creates the file. Because getseqfile returns a name that is not in use yet,
        ' each call produces a separate one-record file.
        Dim expID As Integer = FreeFile()
        FileOpen(expID, getseqfile() & ".PAD", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
        PrintLine(expID, addstring)
        FileClose(expID)
    End Sub
    Public Sub SyncExportParts()
        On Error Resume Next
        If debugmode Then Exit Sub
        ' The caller must already have filled SYNC.DAT. It is removed after a successful copy, so
        ' every call needs a fresh batch.
        Err.Clear()
        ' Err is cleared just before the copy, so the check below reacts only to a copy failure.
        ' The local batch is deleted only after the copy succeeds, which keeps it from being lost
        ' when the network is unreachable.
        FileCopy(LocalDataPath & EXPSYNCFILE, getseqfile() & ".PAD")
        If Err.Number <> 0 Then
            MsgBox("Could not copy export file: " & Err.Description)
            Exit Sub
        End If
        Application.DoEvents()
        DeleteFile(LocalDataPath & EXPSYNCFILE, False)
    End Sub
    ''' <summary>
    ''' Same flow as SyncExportParts, but the batch goes out with the .BAD extension that BOM line
    ''' exports use.
    ''' </summary>
    Public Sub SyncExportBOM()
        On Error Resume Next
        If debugmode Then Exit Sub
        Err.Clear()
        FileCopy(LocalDataPath & EXPSYNCFILE, getseqfile() & ".BAD")
        If Err.Number <> 0 Then
            MsgBox("Could not copy export file: " & Err.Description)
            Exit Sub
        End If
        Application.DoEvents()
        DeleteFile(LocalDataPath & EXPSYNCFILE, False)
    End Sub

    Public Sub ExportPartListDel(ByRef key As String)
        On Error Resume Next
        Dim expID As Integer
        Dim DelString As String = key
        If debugmode Then
            MsgBox("Delete part: " & DelString)
            Exit Sub
        End If
        expID = FreeFile()
        ' The .PDL file holds only the part key on one line.
        FileOpen(expID, getseqfile() & ".PDL", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
        PrintLine(expID, key)
        FileClose(expID)
    End Sub
    Public Sub ExportBomPartAdd(ByRef Bom As String, ByRef Part As String, ByRef Quantity As String, ByRef Refdes As String)
        On Error Resume Next
        Dim expID As Integer
        Dim AddString As String
        ' The quantity is formatted with two decimal places.
        AddString = Bom & TB & _
                    Part & TB & _
                    Format(Quantity, "#####.00") & TB & _
                    Refdes
        If debugmode Then
            MsgBox("Add BOM item: " & AddString)
            Exit Sub
        End If
        expID = FreeFile()
        FileOpen(expID, getseqfile() & ".BAD", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
        PrintLine(expID, AddString)
        FileClose(expID)
    End Sub
    Public Sub ExportBomPartDel(ByRef Bom As String, ByRef Part As String)
        On Error Resume Next
        Dim expID As Integer
        ' A BOM line is identified for deletion by the BOM name and part number alone.
        Dim DelString As String = Bom & TB & Part
        If debugmode Then
            MsgBox("Delete BOM item: " & DelString)
            Exit Sub
        End If
        expID = FreeFile()
        FileOpen(expID, getseqfile() & ".BDL", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
        PrintLine(expID, DelString)
        FileClose(expID)
    End Sub
    ''' <summary>
    ''' The base name is the current date and time as yyMMddHHmmss, which is 12 characters. While
    ''' any file in the export folder starts with that name, whatever its extension, the number is
    ''' increased by one and checked again. The result is the full network path without an
    ''' extension, and callers add the extension.
    ''' </summary>
    Public Function getseqfile() As String
        On Error Resume Next
        Dim file As String
        Dim found As Boolean
        getseqfile = Format(Today, "yyMMdd") & Format(TimeOfDay, "HHmmss")
        Do
            file = fdir(NetworkDrive & ExportPath & getseqfile & ".*")
            If file <> "" Then
                ' Val drops leading zeros, so a name beginning with 0 would lose a digit. The loop
                ' below pads it back to 12 characters, so names keep the same length and sort in
                ' order.
                getseqfile = Trim(Str(Val(getseqfile) + 1))
                Do While Len(getseqfile) < 12
                    getseqfile = "0" & getseqfile
                    Application.DoEvents()
                Loop
                found = True
            Else
                found = False
            End If
        Loop While found
        getseqfile = NetworkDrive & ExportPath & getseqfile
    End Function
    ''' <summary>
    ''' The menu caption serves as the link state. Turning the link off writes pdmlock.dat to the
    ''' network share, and turning it on deletes that file, each only after the user confirms.
    ''' </summary>
    Public Sub ControlLink()
        On Error Resume Next
        Dim control As MsgBoxResult
        Dim file As String
        Dim data As String
        If frmConfig.mnuConnect.Text = "Disconnect" Then
            control = MsgBox("Turn OFF Import/Export Link?", MsgBoxStyle.YesNo)
            If control = MsgBoxResult.Yes Then
                frmConfig.mnuConnect.Text = "Connect"
                file = NetworkDrive & "Alliance6\pdmlock.dat"
                data = "External Data Locked"
                WriteFileLine(file, data, False)
            End If
        Else
            control = MsgBox("Turn ON Import/Export Link?", MsgBoxStyle.YesNo)
            If control = MsgBoxResult.Yes Then
                frmConfig.mnuConnect.Text = "Disconnect"
                file = NetworkDrive & "Alliance6\pdmlock.dat"
                DeleteFile(file, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each list item is parsed into part number, quantity and reference designators. Items with an
    ''' empty part number or quantity are skipped. The rest are written to SYNC.DAT, and the whole
    ''' batch is then sent as one .BAD file.
    ''' </summary>
    Public Sub ExportBOM(ByRef BomName As String, ByRef BomList As System.Windows.Forms.ListBox)
        On Error Resume Next
        If debugmode Then Exit Sub
        Dim ID As Integer
        Dim ListCnt As Integer
        Dim line As String
        Dim partnum As String
        Dim quantity As String
        Dim refdes As String
        Dim prefix As String = Left(BomName, prfxcharlen)
        ID = FreeFile()
        ' Output mode replaces any earlier SYNC.DAT, so this batch holds only this BOM.
        FileOpen(ID, LocalDataPath & EXPSYNCFILE, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
        For ListCnt = 0 To BomList.Items.Count - 1
            line = BomList.Items.Item(ListCnt).ToString()
            refdes = GetBOMLineRefs(line)
            line = BomList.Items.Item(ListCnt).ToString()
            quantity = GetBOMLineQty(line)
            line = BomList.Items.Item(ListCnt).ToString()
            partnum = GetBOMLinePN(line)
            If partnum <> "" And quantity <> "" Then
                PrintLine(ID, BomName & TB & partnum & TB & Format(quantity, "#####.00") & TB & refdes)
            End If
        Next
        FileClose(ID)
        Err.Clear()
        FileCopy(LocalDataPath & EXPSYNCFILE, getseqfile() & ".BAD")
        If Err.Number <> 0 Then
            MsgBox("Could not copy export file: " & Err.Description)
            Exit Sub
        End If
        Application.DoEvents()
        DeleteFile(LocalDataPath & EXPSYNCFILE, False)
    End Sub
    ''' <summary>
    ''' Only top-level *.BOM files on the network drive whose names pass IsPN are exported. Each one
    ''' is loaded into lstExport and written out through ExportBOM, one export file per BOM.
    ''' </summary>
    Public Sub ExportAllBoms()
        On Error Resume Next
        If debugmode Then Exit Sub
        Dim impBomName As String
        Dim BomName As String
        Dim ListCnt As Integer

        frmMakeEdit.lstExport.Items.Clear()
        frmMakeEdit.lstBOMs.Items.Clear()

        'load bom list exclusively from R&D drive
        With My.Computer.FileSystem
            ' Loop through the boms dir in R&D
            For Each file As String In .GetFiles(NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")
                ' The path is upper-cased before the name is taken out, so list entries and the
                ' rebuilt path use the same case.
                impBomName = UCase(file) 'eliminates any funny char problems
                BomName = getfilefrompath(impBomName)
                BomName = UCase(GetFileWithoutExtension(BomName))
                If IsPN(BomName) Then
                    frmMakeEdit.lstBOMs.Items.Add(BomName)
                End If
                Application.DoEvents()
            Next
        End With
        For ListCnt = 0 To frmMakeEdit.lstBOMs.Items.Count - 1
            BomName = frmMakeEdit.lstBOMs.Items.Item(ListCnt).ToString()
            impBomName = NetworkDrive & "boms\" & BomName & ".BOM"
            LoadfiletoList(impBomName, frmMakeEdit.lstExport)
            ExportBOM(BomName, frmMakeEdit.lstExport)
        Next

    End Sub
End Module
