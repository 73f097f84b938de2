' Reverses a part-number revision change. It puts the earlier revision back into bills of
' materials in place of the undone one. It then removes the undone revision from the parts file,
' categories, its own BOM file, the open list, document stores, supplier, compliance, custom,
' datasheet, notification and assignment files, and finally resets the restored revision's status.
' ECOType decides which of these steps run, and keepECOrecord decides whether the revision's ECO
' file is marked un-implemented or cut back. The list frmNull.lstFile is a shared scratch buffer
' that each step reloads before use, and each finished step is shown by making the next
' frmUndoECO.Picture1 item visible.
Imports System.IO 'Many classes, such as FileInfo, DirectoryInfo, Path, etc.
Imports System.Text.RegularExpressions 'Regex
Imports System.Text 'StringBuilder
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmECO
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' begundo is the revision to restore and endundo is the revision being undone; neither is
    ''' assigned here. When keepECOrecord is True, the ECO file is kept and annotated and the
    ''' approval file is archived. Otherwise the revision's section is cut out of the ECO file and
    ''' the approval file is deleted.
    ''' </summary>
    Public Sub UndoPNECO(ByRef begundo As String, ByRef endundo As String, ByVal keepECOrecord As Boolean)
        Dim cnt As Integer
        Dim posprtnum As Boolean
        Dim i As Integer
        Dim ff As String
        Dim compliance As Boolean
        Dim TmpNodes() As TreeNode
        Dim tempstr As String
        Dim Reply As MsgBoxResult
        Dim num As String
        Dim aprvlfilename As String
        Dim bom_qty As String = ""
        Dim bom_refs As String = ""
        Dim openECOfound As Boolean
        Dim expQty As New System.Collections.Generic.List(Of String)
        Dim expRefs As New System.Collections.Generic.List(Of String)

        Dim j As Integer
        Dim tmpPN As String
        Dim currevpn As String
        Dim cdir As String
        Dim cfile As String
        Dim attachrev As Integer
        Dim bomfilename As String
        Dim devPN As String
        Dim fname As String
        Dim partfileread As Boolean

        ' From here on, any runtime error sends execution to the next statement, so a failed file
        ' step does not stop the later ones; Err is tested only after the approval file load.
        On Error Resume Next

        ' currevpn (restored) and tmpPN (undone) are the two names used everywhere below.
        currevpn = begundo
        tmpPN = endundo

        frmUndoECO.clearall() 'Set up form

        Me.Enabled = False
        searchinprogress = True
        lstExpBOM.Items.Clear()

        If keepECOrecord Then
            'Get aprovals from attached file, hang on to a copy in frmNull
            aprvlfilename = NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(currevpn)) & ".ECO"
            ' Clearing Err first means the test below sees only a failure of this one load.
            Err.Clear()
            LoadfiletoList(aprvlfilename, frmNull.lstFile)
            'See if any aprovl logged, if NOT, add aprvl line for UNDO revision
            num = "*****"
            ' Only the tail of the file is searched, starting three lines before the end. The
            ' "*****" line is written to disk right away, so the later reload of the same file
            ' includes it. A file that could not be read is reported and not written over.
            If Err.Number <> 0 Then
                MsgBox("Could not read '" & aprvlfilename & "': " & Err.Description)
            ElseIf StringInList(frmNull.lstFile, num, True, frmNull.lstFile.Items.Count - 3) = -1 Then
                frmNull.lstFile.Items.Add("*****")
                WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(currevpn)) & ".ECO", frmNull.lstFile, False)
            End If
        End If

        Cursor.Current = Cursors.WaitCursor
        'if selected PN rev is in BOMs, remove it and add new PN
        devPN = GetPNPrfx(tmpPN)

        ' With ECOType 2, every BOM file in the boms folder is scanned for the undone number.
        If ECOType = 2 Then
            frmNull.Show()
            frmNull.lblPN.Text = tmpPN
            frmNull.File1.Path = NetworkDrive & "boms\"
            ' The bar maximum comes from File1's item count, and the increment below is capped, so
            ' the value never passes the maximum even when GetFiles returns more files.
            frmNull.ProgBar.Maximum = frmNull.File1.Items.Count
            frmNull.ProgBar.Value = 0
            frmNull.cmdCancel.Enabled = False

            ' A BOM file with no base name is deleted first, so the scan never loads it.
            If File.Exists(NetworkDrive & "boms\.BOM") Then
                DeleteFile(NetworkDrive & "boms\.BOM", False)
            End If

            For Each ff In My.Computer.FileSystem.GetFiles(NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")
                ff = UCase(ff)
                ' The BOM name is derived from the path: file name, no extension, turned from
                ' document form into part-number form and upper-cased, the form LoadBOMfile is
                ' given.
                bomfilename = UCase(ConverDocToPN(GetFileWithoutExtension(getfilefrompath(ff))))
                Application.DoEvents()
                frmNull.lblBOM.Text = bomfilename
                If frmNull.ProgBar.Value < frmNull.ProgBar.Maximum Then
                    frmNull.ProgBar.Value = frmNull.ProgBar.Value + 1
                End If
                LoadBOMfile(bomfilename, frmNull.lstFile)
                For i = 0 To frmNull.lstFile.Items.Count - 1
                    tempstr = GetBOMLinePN(frmNull.lstFile.Items(i).ToString)
                    ' The match is exact and case-sensitive, and Exit For below means only the
                    ' first matching line of each BOM is replaced.
                    If tmpPN = tempstr Then
                        frmNull.lstSearch.Items.Add(bomfilename)
                        bom_qty = GetBOMLineQty(frmNull.lstFile.Items(i).ToString)
                        bom_refs = GetBOMLineRefs(frmNull.lstFile.Items(i).ToString)
                        ' The line keeps its quantity and reference fields, tab-joined behind the
                        ' restored number, and the BOM is written back at once.
                        VB6.SetItemString(frmNull.lstFile, i, currevpn & TB & bom_qty & TB & bom_refs)
                        WriteBOMFileList(bomfilename, frmNull.lstFile, False)
                        Logevent("EDIT", "BOM", bomfilename)
                        ' expQty and expRefs are filled in step with lstExpBOM, so index i in all
                        ' three refers to the same BOM in the export loop below.
                        If EXTDATA Then
                            'Export part substitution
                            lstExpBOM.Items.Add(bomfilename)
                            expQty.Add(bom_qty)
                            expRefs.Add(bom_refs)
                        End If
                        Exit For
                    End If
                Next
            Next
            frmNull.Visible = False
        ElseIf ECOType = 1 Then
            'Locate affected BOMs
            For i = 1 To lstChgAfcts.Items.Count - 1
                If Not lstChgAfcts.GetSelected(i) And AllowDownrev Then
                    Application.DoEvents()
                    ' With ECOType 1, only entries from index 1 on are looked at, only unselected
                    ' ones, and only when AllowDownrev is True; each entry yields a BOM name
                    ' through GetEndrevFromStr.
                    bomfilename = GetEndrevFromStr(lstChgAfcts.Items(i).ToString)  'Substitute oldrev for oldpn part in BOM
                    LoadBOMfile(bomfilename, frmNull.lstFile)
                    For cnt = 0 To frmNull.lstFile.Items.Count - 1
                        tempstr = GetBOMLinePN(frmNull.lstFile.Items(cnt).ToString)
                        If tmpPN = tempstr Then
                            bom_qty = GetBOMLineQty(frmNull.lstFile.Items(cnt).ToString)
                            bom_refs = GetBOMLineRefs(frmNull.lstFile.Items(cnt).ToString)
                            VB6.SetItemString(frmNull.lstFile, cnt, (currevpn & TB & bom_qty & TB & bom_refs))
                            WriteBOMFileList(bomfilename, frmNull.lstFile, False)
                            Logevent("EDIT", "BOM", bomfilename)
                            If EXTDATA Then
                                'Export part substitution
                                lstExpBOM.Items.Add(bomfilename)
                                expQty.Add(bom_qty)
                                expRefs.Add(bom_refs)
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next i
        End If

        frmUndoECO.Picture1.Item(1).Visible = True
        Application.DoEvents()

        ' Types 3, 4, 5 and 6 skip the export, parts-file and category steps.
        If ECOType <> 3 And ECOType <> 4 And ECOType <> 5 And ECOType <> 6 Then

            If EXTDATA Then
                'Import downrev into Externally Maintained System
                If lstExpBOM.Items.Count > 0 Then
                    ' For each edited BOM, the undone number is removed externally and the
                    ' restored one added with the same quantity and references.
                    For i = 0 To lstExpBOM.Items.Count - 1 'For each affected PBOM
                        ImpExp.ExportBomPartDel(lstExpBOM.Items(i).ToString, tmpPN)
                        ImpExp.ExportBomPartAdd(lstExpBOM.Items(i).ToString, currevpn, expQty(i), expRefs(i))
                    Next
                End If
                frmUndoECO.Picture1.Item(0).Visible = True
                Application.DoEvents()
            End If
            'Fix part file
            If File.Exists(NetworkDrive & "parts\" & devPN & ".DAT") Then
                'Delete latest rev PN from file
                frmNull.lstFile.Items.Clear()
                ' The return value records whether the file was read, and it gates the write-back
                ' below.
                partfileread = LoadPartfileAppendAllRevs(devPN, frmNull.lstFile, False)
' After each removal the scan restarts at index 0, because RemoveAt shifts later items and the For
' bound was fixed on entry; e.g. [A, X, X, B] with X the undone number takes three passes and ends
' as [A, B].
FindIt:
                frmNull.lstFile.Refresh()
                For j = 0 To frmNull.lstFile.Items.Count - 1
                    If tmpPN = GetPartsLinePN(frmNull.lstFile.Items(j).ToString) Then
                        frmNull.lstFile.Items.RemoveAt(j)
                        GoTo FindIt
                    End If
                Next
                frmNull.lstFile.Refresh()
                ' A parts file that could not be read whole is reported and not written back, so
                ' its other parts are not lost.
                If partfileread Then WritePartFileList(devPN, frmNull.lstFile, False) Else MsgBox("Could not read the parts file of '" & devPN & "'; '" & tmpPN & "' stays in it.")
            End If
            Application.DoEvents()
            ' The delete is logged and exported whether or not a parts file was found.
            Logevent("DELETE", "PART", tmpPN)
            If EXTDATA Then
                ImpExp.ExportPartListDel(tmpPN)
            End If

            'Fix category file does this too
            compliance = False
            ' CAT.CFG lists category names, each with its own TXT file of document-form part
            ' numbers in the Categories folder.
            LoadfiletoList(NetworkDrive & "CONFIG\CAT.CFG", lstSorted)

            For cnt = 0 To lstSorted.Items.Count - 1
                ' compliance ends True when the category already lists the restored number. The
                ' undone number's line is then dropped; otherwise it is overwritten with the
                ' restored number. Either way the category ends with the restored number and not
                ' the undone one.
                compliance = False
                LoadfiletoList(NetworkDrive & "CONFIG\Categories\" & lstSorted.Items(cnt).ToString & ".TXT", lstFile)
                For j = 0 To lstFile.Items.Count - 1
                    If ConverToDocPN(currevpn) = lstFile.Items(j).ToString Then
                        compliance = True
                    End If
                Next
                For j = 0 To lstFile.Items.Count - 1
                    ' Only the first line equal to the undone number is handled in each category,
                    ' because of the Exit For after the write.
                    If tmpPN = ConverDocToPN(lstFile.Items(j).ToString) Then 'Remove any line that has the tmpPN
                        If compliance Then
                            lstFile.Items.RemoveAt(j)
                        Else 'Replace tmpPN with currevpn
                            MsgBox("Replaced '" & tmpPN & "' in category '" & lstSorted.Items(cnt).ToString & "' with '" & currevpn & "'.")
                            VB6.SetItemString(lstFile, j, ConverToDocPN(currevpn))
                        End If
                        lstFile.Refresh()
                        WriteFileList(NetworkDrive & "CONFIG\Categories\" & lstSorted.Items(cnt).ToString & ".TXT", lstFile, False)
                        'Refresh category only if expaned
                        TmpNodes = frmDocs.TreeView1.Nodes.Find(lstSorted.Items(cnt).ToString, True)
                        If TmpNodes.Length > 0 AndAlso TmpNodes(0).IsExpanded Then
                            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "MPLdate", "0")
                            TmpNodes(0).Collapse()
                            TmpNodes(0).Expand()
                        End If
                        Exit For
                    End If
                Next
            Next
        End If

        ' Types 3, 5 and 6 keep the undone number's own BOM. Otherwise, with EXTDATA, each of its
        ' line parts is removed externally before the file is deleted.
        If Not (ECOType = 3 Or ECOType = 5 Or ECOType = 6) Then
            'Delete BOM file line items
            If File.Exists(NetworkDrive & "boms\" & GetBOMFileName(tmpPN) & ".BOM") Then
                If EXTDATA Then
                    LoadBOMfile(tmpPN, frmNull.lstFile)
                    For cnt = 0 To frmNull.lstFile.Items.Count - 1
                        tempstr = GetBOMLinePN(frmNull.lstFile.Items(cnt).ToString)
                        ImpExp.ExportBomPartDel(tmpPN, tempstr)
                    Next
                End If
                DeleteFile(NetworkDrive & "boms\" & GetBOMFileName(tmpPN) & ".BOM", False)
            End If
        End If
        frmUndoECO.Picture1.Item(2).Visible = True
        Application.DoEvents()

        openECOfound = False
        If File.Exists(NetworkDrive & "ECO\OPEN.ECO") Then
            LoadfiletoList(NetworkDrive & "ECO\OPEN.ECO", frmNull.lstFile)
            'Remove current PN from opens
FindItOPEN:
            For cnt = 0 To frmNull.lstFile.Items.Count - 1
                ' This is a prefix test on the trimmed line, so any line that begins with the
                ' restored number's characters is removed.
                If Strings.Left(Trim(frmNull.lstFile.Items(cnt).ToString), Len(currevpn)) = currevpn Then
                    frmNull.lstFile.Items.RemoveAt(cnt) 'Remove line from OPEN file
                    frmNull.lstFile.Refresh()
                    openECOfound = True
                    GoTo FindItOPEN
                End If
            Next
            ' The file is rewritten only when a line was removed, but the open list is refreshed
            ' whenever the file exists.
            If openECOfound Then WriteFileList(NetworkDrive & "ECO\OPEN.ECO", frmNull.lstFile, False)
            UpdateOpenECOList()
        End If

        frmUndoECO.Picture1.Item(4).Visible = True
        Application.DoEvents()

        'Clean up attached aprvl file.
        'A. Define the _BegRev_ section
        'B. Note where it goes from.
        'Append "-CLSDAT-CloseDate" line "" TIME
        'And "-APPRVD-Username" line
        'Save to file
        Dim tmpnum As Integer
        If File.Exists(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(currevpn)) & ".ECO") Then
            LoadfiletoList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(currevpn)) & ".ECO", frmNull.lstFile)
            If keepECOrecord Then

                ' The search runs backward to find the last "-BEGREV-" line for the restored
                ' number; if none matches, the loop leaves j at -1, which the next test catches.
                For j = frmNull.lstFile.Items.Count - 1 To 0 Step -1
                    If frmNull.lstFile.Items(j).ToString = "-BEGREV-" & currevpn Then Exit For
                Next

                If j > -1 Then
                    ' From that section start, the first line containing "-NEWREV-" is found; cnt
                    ' equal to Count means none was found and nothing is changed.
                    For cnt = j To frmNull.lstFile.Items.Count - 1
                        If InStr(frmNull.lstFile.Items(cnt).ToString, "-NEWREV-") > 0 Then Exit For
                    Next
                    If cnt < frmNull.lstFile.Items.Count Then
                        ' attachrev becomes the lowest number from 1 whose "~Un-Implemented-N.APR"
                        ' file is absent in APRVLS; e.g. with -1 and -2 present it becomes 3. The
                        ' same number names the approval copy made further down.
                        attachrev = 1
                        While File.Exists(NetworkDrive & "ECO\APRVLS\" & ConverToDocPN(tmpPN) & "~Un-Implemented-" & Trim(Str(attachrev)) & ".APR")
                            attachrev = attachrev + 1
                        End While
                        frmNull.lstFile.Items(cnt) = frmNull.lstFile.Items(cnt).ToString & "~Un-Implemented-" & Trim(Str(attachrev))

                        ' A "-NEWDSC-" line right after the marked line is reset to the bare tag,
                        ' dropping the description it held.
                        If Strings.Left(frmNull.lstFile.Items(cnt + 1).ToString, 8) = "-NEWDSC-" Then frmNull.lstFile.Items(cnt + 1) = "-NEWDSC-"

                        ' From the marked line to the end, bare "-CLSDAT-" and "-APPRVD-" tags are
                        ' filled with the current date and time and the user name; tags that
                        ' already carry text are left as they are.
                        For tmpnum = cnt To frmNull.lstFile.Items.Count - 1

                            If frmNull.lstFile.Items(tmpnum).ToString = "-CLSDAT-" Then
                                frmNull.lstFile.Items(tmpnum) = "-CLSDAT-" & Today & " " & TimeOfDay
                            End If

                            If frmNull.lstFile.Items(tmpnum).ToString = "-APPRVD-" Then
                                frmNull.lstFile.Items(tmpnum) = "-APPRVD-" & UserName
                            End If
                        Next
                        'Fix the attached file
                        WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(currevpn)) & ".ECO", frmNull.lstFile, False)
                    End If
                End If
            Else
                'Remove the -BEGREV- section of this revision from the list
                ListClose.Items.Clear()
                ' The last "-BEGREV-" line of the restored number is found the same backward way,
                ' with j = -1 when absent.
                For j = frmNull.lstFile.Items.Count - 1 To 0 Step -1
                    If frmNull.lstFile.Items(j).ToString = "-BEGREV-" & currevpn Then Exit For
                Next
                'Deletes the whole ECO if only one revision is left
                If j > -1 Then
                    ' When that section starts within the first five lines, the whole ECO file is
                    ' deleted.
                    If j < 5 Then
                        DeleteFile(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(currevpn)) & ".ECO", False)
                    Else
                        For cnt = 0 To j - 1
                            ListClose.Items.Add(frmNull.lstFile.Items(cnt))
                        Next
                        WriteFileList(NetworkDrive & "ECO\" & ConverRootToDocPN(GetPNRoot(currevpn)) & ".ECO", ListClose, False)
                    End If
                End If
                frmUndoECO.Picture1.Item(3).Visible = True
                Application.DoEvents()
            End If
        End If

        ' Document deletion runs for every type except 3, 5 and 6. Type 4 checks the restored
        ' number with scandoctrivial and words its prompts "+update"; the others check the undone
        ' number with scandoc.
        If Not (ECOType = 3 Or ECOType = 5 Or ECOType = 6) Then

            If ECOType = 4 Then
                For cnt = 0 To NumberOfDocuments - 1
                    ' In each doc entry, element 2 is the name shown in the prompt and element 4
                    ' decides whether the target is a directory ("RPNdir" or "FPNdir") or a file.
                    If doc(cnt, 0, 0) = "A" Or doc(cnt, 0, 0) = "B" Then 'Don't touch doc C
                        If scandoctrivial(cnt, 0, currevpn) Then
                            If IncludeRev Then
                                Reply = MsgBox("Found '" & doc(cnt, 0, 2) & "' document for '" & currevpn & "+update'.  Confirm delete...", MsgBoxStyle.YesNo)
                            Else
                                Reply = MsgBox("Found '" & doc(cnt, 0, 2) & "' document for '" & GetPNRoot(currevpn) & ", rev " & GetPNRev(currevpn) & "+update'.  Confirm delete...", MsgBoxStyle.YesNo)
                            End If
                            If Reply = MsgBoxResult.Yes Then
                                ' The target path is always built from the undone number, even in
                                ' type 4, where the match was found with the restored number.
                                cdir = getanytarget(cnt, 0, tmpPN)
                                If doc(cnt, 0, 4) = "RPNdir" Or doc(cnt, 0, 4) = "FPNdir" Then
                                    If Directory.Exists(cdir) Then
                                        ' Deleting a whole directory needs a second Yes; a file
                                        ' target is removed through DeleteAllExtensions without
                                        ' one.
                                        Reply = MsgBox("WARNING!  You are about to delete all files and folders in directory " & cdir & ".  Proceed?", MsgBoxStyle.YesNo)
                                        If Reply = MsgBoxResult.Yes Then DeleteFolder(cdir)
                                    End If
                                Else
                                    If File.Exists(cdir) Then DeleteAllExtensions(cdir, True)
                                End If
                            End If
                        Else 'If trivial PN file exist, it may be intended to be deleted
                            ' The second entry of a doc row is tried only when the first did not
                            ' match and the second has a name.
                            If doc(cnt, 1, 2) <> "" Then
                                If scandoc(cnt, 1, tmpPN) Then
                                    If IncludeRev Then
                                        Reply = MsgBox("Found '" & doc(cnt, 1, 2) & "' document for '" & currevpn & "+update'.  Confirm delete...", MsgBoxStyle.YesNo)
                                    Else
                                        Reply = MsgBox("Found '" & doc(cnt, 1, 2) & "' document for '" & GetPNRoot(currevpn) & ", rev " & GetPNRev(currevpn) & "+update'.  Confirm delete...", MsgBoxStyle.YesNo)
                                    End If
                                    If Reply = MsgBoxResult.Yes Then
                                        cdir = getanytarget(cnt, 1, tmpPN)
                                        If doc(cnt, 1, 4) = "RPNdir" Or doc(cnt, 1, 4) = "FPNdir" Then
                                            If Directory.Exists(cdir) Then
                                                Reply = MsgBox("WARNING!  You are about to delete all files and folders in directory " & cdir & ".  Proceed?", MsgBoxStyle.YesNo)
                                                If Reply = MsgBoxResult.Yes Then DeleteFolder(cdir)
                                            End If
                                        Else
                                            If File.Exists(cdir) Then DeleteAllExtensions(cdir, True)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Else
                For cnt = 0 To NumberOfDocuments - 1
                    If doc(cnt, 0, 0) = "A" Or doc(cnt, 0, 0) = "B" Then 'Don't touch doc C
                        If scandoc(cnt, 0, tmpPN) Then
                            If IncludeRev Then
                                Reply = MsgBox("Found '" & doc(cnt, 0, 2) & "' document for '" & tmpPN & "'.  Confirm delete...", MsgBoxStyle.YesNo)
                            Else
                                Reply = MsgBox("Found '" & doc(cnt, 0, 2) & "' document for '" & GetPNRoot(tmpPN) & ", rev " & GetPNRev(tmpPN) & "'.  Confirm delete...", MsgBoxStyle.YesNo)
                            End If
                            If Reply = MsgBoxResult.Yes Then
                                cdir = getanytarget(cnt, 0, tmpPN)
                                If doc(cnt, 0, 4) = "RPNdir" Or doc(cnt, 0, 4) = "FPNdir" Then
                                    If Directory.Exists(cdir) Then
                                        Reply = MsgBox("WARNING!  You are about to delete all files and folders in directory " & cdir & ".  Proceed?", MsgBoxStyle.YesNo)
                                        If Reply = MsgBoxResult.Yes Then DeleteFolder(cdir)
                                    End If
                                Else
                                    If File.Exists(cdir) Then DeleteAllExtensions(cdir, True)
                                End If
                            End If
                        Else 'If trivial PN file exist, it may be intended to be deleted
                            If doc(cnt, 1, 2) <> "" Then
                                If scandoc(cnt, 1, tmpPN) Then
                                    If IncludeRev Then
                                        Reply = MsgBox("Found '" & doc(cnt, 1, 2) & "' document for '" & tmpPN & "'.  Confirm delete...", MsgBoxStyle.YesNo)
                                    Else
                                        Reply = MsgBox("Found '" & doc(cnt, 1, 2) & "' document for '" & GetPNRoot(tmpPN) & ", rev " & GetPNRev(tmpPN) & "'.  Confirm delete...", MsgBoxStyle.YesNo)
                                    End If
                                    If Reply = MsgBoxResult.Yes Then
                                        cdir = getanytarget(cnt, 1, tmpPN)
                                        If doc(cnt, 1, 4) = "RPNdir" Or doc(cnt, 1, 4) = "FPNdir" Then
                                            If Directory.Exists(cdir) Then
                                                Reply = MsgBox("WARNING!  You are about to delete all files and folders in directory " & cdir & ".  Proceed?", MsgBoxStyle.YesNo)
                                                If Reply = MsgBoxResult.Yes Then DeleteFolder(cdir)
                                            End If
                                        Else
                                            If File.Exists(cdir) Then DeleteAllExtensions(cdir, True)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        End If
        frmUndoECO.Picture1.Item(5).Visible = True
        Application.DoEvents()

        ' Supplier, compliance, custom and datasheet files are kept for types 3 to 6.
        If Not (ECOType = 3 Or ECOType = 4 Or ECOType = 5 Or ECOType = 6) Then
            'clean up suppliers stuffs
            If File.Exists(NetworkDrive & "parts\Supply\" & ConverToDocPN(tmpPN) & ".DAT") Then
                DeleteFile(NetworkDrive & "parts\Supply\" & ConverToDocPN(tmpPN) & ".DAT", False)
            End If
            'Go through the Supply\Docs folder and delete any doc of this PN
            For Each cfile In My.Computer.FileSystem.GetFiles(NetworkDrive & "parts\Supply\Docs\", FileIO.SearchOption.SearchTopLevelOnly, ConverToDocPN(tmpPN) & "~*.*")
                DeleteFile(cfile, False)
            Next
            'Delete compliance file for PN
            fname = NetworkDrive & "CONFIG\Compliances\" & ConverToDocPN(tmpPN) & ".DAT"
            ' fdir's result is joined to the folder path as a file name, and an empty result skips
            ' the delete.
            num = fdir(fname)
            If num <> "" Then
                DeleteFile(NetworkDrive & "CONFIG\Compliances\" & num, False)
            End If
            'End Part, delete File(s) from custom specification
            fname = NetworkDrive & "parts\Custom\" & ConverToDocPN(tmpPN) & ".DAT"
            num = fdir(fname)
            If num <> "" Then
                DeleteFile(NetworkDrive & "parts\Custom\" & num, False)
            End If
            'Part datasheets
            fname = NetworkDrive & "parts\Datasheets\" & ConverToDocPN(tmpPN) & ".*"
            num = fdir(fname)
            If num <> "" Then
                DeleteFile(NetworkDrive & "parts\Datasheets\" & num, True)
            End If

        End If


        'Clean up notifications
        'Remove any notification lines with that part number.
        'Loop through all group files
        Dim dataline As String
        ' In every notification file, lines whose first argument is CmpnyECOname and whose second,
        ' in part-number form, is the undone number are removed. This uses the same
        ' restart-from-zero pattern, and the file is rewritten only if something changed.
        For Each dataline In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\notifs\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")

            posprtnum = False
            LoadfiletoList(dataline, frmNull.lstFile)

NTnext:
            For cnt = 0 To frmNull.lstFile.Items.Count - 1
                If GetLineArg(frmNull.lstFile.Items(cnt).ToString, 1) = CmpnyECOname And ConverDocToPN(GetLineArg(frmNull.lstFile.Items(cnt).ToString, 2)) = tmpPN Then
                    frmNull.lstFile.Items.RemoveAt(cnt)
                    posprtnum = True
                    GoTo NTnext
                End If
            Next cnt
            frmNull.lstFile.Refresh()
            If posprtnum Then WriteFileList(dataline, frmNull.lstFile, False)
            Application.DoEvents()
        Next
        ' The PDM timer handler is called directly with no sender to run its refresh now.
        frmPDM.Timer1_Tick(Nothing, New EventArgs())
        frmUndoECO.Picture1.Item(6).Visible = True
        Application.DoEvents()


        'Moves newrev aprvls file to the Aprvl folder
        If keepECOrecord Then
            ' The current approval file is copied under the attachrev name worked out above, and
            ' the source is deleted only when the copy is found afterward.
            If File.Exists(currentaprvlfile) Then
                FileCopy(currentaprvlfile, NetworkDrive & "ECO\APRVLS\" & ConverToDocPN(tmpPN) & "~Un-Implemented-" & Trim(Str(attachrev)) & ".APR")
                Application.DoEvents()
                If File.Exists(NetworkDrive & "ECO\APRVLS\" & ConverToDocPN(tmpPN) & "~Un-Implemented-" & Trim(Str(attachrev)) & ".APR") Then
                    DeleteFile(currentaprvlfile, False)
                End If
            End If
        Else
            If File.Exists(currentaprvlfile) Then DeleteFile(currentaprvlfile, False)
        End If

        ' Assignment files of both the undone and the restored revision are removed.
        If File.Exists(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(tmpPN) & ".DAT") Then
            DeleteFile(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(tmpPN) & ".DAT", False)
        End If
        If File.Exists(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(currevpn) & ".DAT") Then
            DeleteFile(NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(currevpn) & ".DAT", False)
        End If

        frmUndoECO.Picture1.Item(7).Visible = True
        Application.DoEvents()


        ' The restored revision's attributes are reloaded, its status reset to DefaultStatus and
        ' credited to the current user. Type 4 also brings back the old description from
        ' lblOldDesc, and the result is written back before the category view is refreshed and the
        ' undo logged.
        CurPart = GetPartAttribs(currevpn)
        CurPart.status = DefaultStatus
        CurPart.statby = UserName
        If ECOType = 4 Then
            CurPart.desc = lblOldDesc.Text
        End If

        SetPartAttribs(CurPart, currevpn)
        frmUndoECO.Picture1.Item(8).Visible = True
        RefreshCategoryPN(currevpn)
        Logevent("UNDO", CmpnyECOname, tmpPN)
        Application.DoEvents()
    End Sub
End Class
