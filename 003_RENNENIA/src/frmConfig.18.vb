' A configuration form's event handlers, led by a converter that copies the whole database folder
' to a sibling folder ending in "NEW" and rewrites part numbers in it from hyphen separators to
' underscore separators. cmdConvert_Click drives the job: it copies the tree, rewrites the
' part-list contents, then calls UpdateFilenamesinFolder folder by folder, which in turn calls
' ConvertPN on each name. The two routines share the global separator settings and lstFile, which
' serves as a scratch line buffer for each file being rewritten. The converted copy only takes
' effect once the user clicks the path Apply button. Most other handlers enable one of the form's
' Apply buttons when a field is touched, and one of them copies a chosen image into the database's
' CONFIG folder.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and converts the new database in fixed stages: make the folder, copy everything,
    ''' convert contents, then rename. Each rename step works on the copy, so the live database at
    ''' NetworkDrive is read but never renamed. With On Error Resume Next, a failing file or folder
    ''' is skipped and the run goes on.
    ''' </summary>
    Private Sub cmdConvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConvert.Click
        On Error Resume Next
        Dim i As Integer
        Dim F, folder, file As String
        Dim CurrentItem As Integer
        Dim answer As MsgBoxResult
        Dim pn, tpn As String
        Dim PF, FF, PFN, pnfn As String

        file = txtNetDrv.Text
        ' A trailing backslash is dropped so the NEW suffix is added to the folder name itself
        ' rather than placed after a separator.
        If Microsoft.VisualBasic.Right(file, 1) = "\" Then file = VB.Left(file, Len(file) - 1)
        answer = VB.MsgBox("This action will create a duplicate but converted database named: '" & getpathfromfile(file) & getfilefrompath(file) & "NEW" & "\" & "'.  Continue?", MsgBoxStyle.YesNo)
        If answer = MsgBoxResult.No Then Exit Sub
        Cursor.Current = Cursors.WaitCursor

        'Make a copy of the existing database to a new sub folder
        Dim NewDB As String
        NewDB = getpathfromfile(file) & getfilefrompath(file) & "NEW" & "\"

        IO.Directory.CreateDirectory(NewDB)
        Application.DoEvents()
        ' CreateDirectory does not report failure here because of Resume Next, so the folder is
        ' checked for afterwards and the run stops before any copying.
        If Not IO.Directory.Exists(NewDB) Then
            answer = VB.MsgBox("New Database folder: '" & NewDB & "' could not be created.  Database conversion cancelled.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If


        ' The copy source is the NetworkDrive global, not the text box value; the text box only
        ' decides where the new folder goes.
        Call DirCopy(NetworkDrive, NewDB, False)
        Application.DoEvents()

        'Convert each header line in a parts list file
        For Each F In My.Computer.FileSystem.GetFiles(NewDB & "parts\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
            Call LoadfiletoList(F, lstFile)
            For CurrentItem = 0 To lstFile.Items.Count - 1
                tpn = lstFile.Items.Item(CurrentItem).ToString
                pn = GetLineArg(tpn, 1)
                tpn = GetRightOf(tpn, TB)
                lstFile.Items.Item(CurrentItem) = ConvertPN(pn) & TB & tpn
            Next CurrentItem
            Call WriteFileList(F, lstFile, False)
        Next F
        Application.DoEvents()

        'Update BOM filenames
        Call UpdateFilenamesinFolder(NewDB & "boms\", ".BOM", True)


        'Update ECO filenames
        Call UpdateFilenamesinFolder(NewDB & "ECO\", ".ECO", False)


        'Update ECO approvals filenames
        Call UpdateFilenamesinFolder(NewDB & "ECO\APRVLS\", ".APR", False)

        'Update ECR log filenames     
        Call UpdateFilenamesinFolder(NewDB & "ECR\", ".DAT", False)

        'Update document filenames
        For i = 0 To NumberOfDocuments - 1

            If doc(i, 0, 1) <> "" Then
                'If Document name uses PN Scheme then rename folder.
                folder = doc(i, 0, 3)
                ' Plain schemes keep their files directly in the document folder, so only the file
                ' names there are converted.
                If doc(i, 0, 4) = "FPNfile" Or doc(i, 0, 4) = "RPNfile" Then

                    'Update filenames in PN folder
                    Call UpdateFilenamesinFolder(NewDB & folder, ".*", False)

                ElseIf doc(i, 0, 4) = "FPNfile-PRFX" Or doc(i, 0, 4) = "RPNfile-PRFX" Then

                    'Update filenames in PN folder
                    For Each F In My.Computer.FileSystem.GetDirectories(NewDB & folder, FileIO.SearchOption.SearchTopLevelOnly)
                        Call UpdateFilenamesinFolder(F & "\", ".*", False)
                    Next F

                    'Rename folder and update filenames in PN folder
                ElseIf doc(i, 0, 4) = "FPNfile-ROOT" Or doc(i, 0, 4) = "FPNfile-FULL" Or doc(i, 0, 4) = "RPNfile-ROOT" Then
                    For Each F In My.Computer.FileSystem.GetDirectories(NewDB & folder, FileIO.SearchOption.SearchTopLevelOnly)
                        PF = getpathfromfile(F)
                        FF = getfilefrompath(F)
                        PFN = ConvertPN(GetFileWithoutExtension(FF))

                        folder = PF & PFN
                        If folder <> F Then
                            Call DirCopy(F, folder, False)
                            Application.DoEvents()
                        End If

                        'Update filenames in PN folder
                        Call UpdateFilenamesinFolder(folder & "\", ".*", False)
                    Next F
                ElseIf doc(i, 0, 4) = "RPNdir" Or doc(i, 0, 4) = "FPNdir" Then

                    'Update filenames in each PN folder
                    For Each F In My.Computer.FileSystem.GetDirectories(NewDB & folder, FileIO.SearchOption.SearchTopLevelOnly)
                        PF = getpathfromfile(F)
                        FF = getfilefrompath(F)
                        PFN = ConvertPN(GetFileWithoutExtension(FF))

                        folder = PF & PFN
                        If folder <> F Then
                            IO.Directory.CreateDirectory(folder)
                            Application.DoEvents()
                            If Not IO.Directory.Exists(NewDB) Then
                                answer = VB.MsgBox("New Database folder: '" & NewDB & "' could not be created.  Database conversion cancelled.", MsgBoxStyle.OkOnly)
                            Else
                                Call DirCopy(F, folder, False)
                            End If
                            Application.DoEvents()
                        End If
                    Next F

                End If
            End If
            ' Same handling as slot 0, using the second definition slot of the same document.
            If doc(i, 1, 1) <> "" Then
                'If Document name uses PN Scheme then rename folder.
                folder = doc(i, 1, 3)
                If doc(i, 1, 4) = "FPNfile" Or doc(i, 1, 4) = "RPNfile" Then

                    'Update filenames in PN folder
                    Call UpdateFilenamesinFolder(NewDB & folder, ".*", False)


                ElseIf doc(i, 1, 4) = "FPNfile-PRFX" Or doc(i, 1, 4) = "RPNfile-PRFX" Then
                    'Update filenames in PN folder
                    For Each F In My.Computer.FileSystem.GetDirectories(NewDB & folder, FileIO.SearchOption.SearchTopLevelOnly)
                        Call UpdateFilenamesinFolder(F & "\", ".*", False)
                    Next F

                ElseIf doc(i, 1, 4) = "FPNfile-ROOT" Or doc(i, 1, 4) = "FPNfile-FULL" Or doc(i, 1, 4) = "RPNfile-ROOT" Then
                    'Update filenames in PN folder
                    For Each F In My.Computer.FileSystem.GetDirectories(NewDB & folder, FileIO.SearchOption.SearchTopLevelOnly)
                        PF = getpathfromfile(F)
                        FF = getfilefrompath(F)
                        PFN = ConvertPN(GetFileWithoutExtension(FF))

                        folder = PF & PFN
                        If folder <> F Then
                            Call DirCopy(F, folder, False)
                            Application.DoEvents()
                        End If

                        'Update filenames in PN folder
                        Call UpdateFilenamesinFolder(folder & "\", ".*", False)
                    Next F

                ElseIf doc(i, 1, 4) = "RPNdir" Or doc(i, 1, 4) = "FPNdir" Then

                    'Update filenames in each PN folder
                    For Each F In My.Computer.FileSystem.GetDirectories(NewDB & folder, FileIO.SearchOption.SearchTopLevelOnly)
                        PF = getpathfromfile(F)
                        FF = getfilefrompath(F)
                        PFN = ConvertPN(GetFileWithoutExtension(FF))

                        folder = PF & PFN
                        If folder <> F Then
                            IO.Directory.CreateDirectory(folder)
                            Application.DoEvents()
                            If Not IO.Directory.Exists(NewDB) Then
                                answer = VB.MsgBox("New Database folder: '" & NewDB & "' could not be created.  Database conversion cancelled.", MsgBoxStyle.OkOnly)
                            Else
                                Call DirCopy(F, folder, False)
                            End If
                            Application.DoEvents()
                        End If
                    Next F

                End If
            End If

        Next i

        'Update supply part filenames
        Call UpdateFilenamesinFolder(NewDB & "parts\Supply\", ".DAT", False)

        ' Supply documents are named part number, a tilde, then free text; only the part before
        ' the tilde is converted. For example, "12345678-A~spec.pdf" becomes "12345678_A~spec.pdf"
        ' when revcharlen is 1. Names without a tilde are left alone.
        For Each F In My.Computer.FileSystem.GetFiles(NewDB & "parts\Supply\Docs\", FileIO.SearchOption.SearchTopLevelOnly, "*.*")
            FF = getfilefrompath(F)
            pnfn = GetFileWithoutExtension(FF)

            If InStr(pnfn, "~") > 0 Then
                tpn = GetLeftOf(pnfn, "~")
                pn = ConvertPN(tpn)
                pnfn = pn & "~" & GetRightOf(pnfn, "~")
                file = getpathfromfile(F) & pnfn & GetFileExtension(F)
                If file <> F Then
                    ' The rename is done as copy then delete, and the original is removed only
                    ' once the copy is known to exist.
                    FileCopy(F, file)
                    Application.DoEvents()
                    If IO.File.Exists(file) Then
                        IO.File.Delete(F)
                    End If
                End If
            End If
        Next F

        'Update Engineering Compliance docs to new pn scheme
        Call UpdateFilenamesinFolder(NewDB & "CONFIG\Compliances\", ".DAT", False)

        'Update custom library part filenames
        Call UpdateFilenamesinFolder(NewDB & "parts\Custom\", ".DAT", False)

        'Update custom Datasheets filenames
        Call UpdateFilenamesinFolder(NewDB & "parts\Datasheets\", ".*", False)

        'Update user access part assignment filenames
        Call UpdateFilenamesinFolder(NewDB & "CONFIG\Assignments\", ".DAT", False)


        ' Restores the underscore separators that the new scheme uses and reapplies company
        ' settings, leaving the program configured for the converted database.
        StdPrfxSepChar = "_"
        StdRevSepChar = "_"
        Call CustCfg.SetForCompany()


        'Auto enter & apply the new database path.
        txtNetDrv.Text = NewDB
        ' Only the path text is filled in; the new database is not used until the user clicks
        ' Apply.
        cmdPathApply.Enabled = True

        Call VB.MsgBox("Click on 'APPLY' to finish this operation.")

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Turns an old-style part number into the underscore form in two passes: a hyphen after the
    ''' prefix, then the hyphen before the revision. For example, "12345678-A" has its first hyphen
    ''' at position 9, which is not below 8, so the prefix pass is skipped. With revcharlen 1, the
    ''' character at Len-1 is the hyphen, giving "12345678_A".
    ''' </summary>
    Function ConvertPN(ByVal tpn As String) As String
        On Error Resume Next
        ConvertPN = tpn
        'Convert PN prefix separator
        If InStr(ConvertPN, "-") > 1 And InStr(ConvertPN, "-") < 8 Then
            ConvertPN = GetPNPrfx(ConvertPN) & "_" & GetRightOf(ConvertPN, "-")
        End If

        'Convert PN rev 
        If revcharlen = 1 And VB.Mid(ConvertPN, Len(ConvertPN) - 1, 1) = "-" Then
            ConvertPN = VB.Left(ConvertPN, Len(ConvertPN) - 2) & "_" & VB.Right(ConvertPN, 1)
        ElseIf revcharlen = 2 And VB.Mid(ConvertPN, Len(ConvertPN) - 2, 1) = "-" Then
            ConvertPN = VB.Left(ConvertPN, Len(ConvertPN) - 3) & "_" & VB.Right(ConvertPN, 2)
        ElseIf revcharlen = 3 And VB.Mid(ConvertPN, Len(ConvertPN) - 3, 1) = "-" Then
            ConvertPN = VB.Left(ConvertPN, Len(ConvertPN) - 4) & "_" & VB.Right(ConvertPN, 3)
        ElseIf VB.Mid(ConvertPN, Len(ConvertPN) - 1, 1) = "-" Then
            ConvertPN = VB.Left(ConvertPN, Len(ConvertPN) - 2) & "_" & VB.Right(ConvertPN, 1)
        ElseIf VB.Mid(ConvertPN, Len(ConvertPN) - 2, 1) = "-" Then
            ConvertPN = VB.Left(ConvertPN, Len(ConvertPN) - 3) & "_" & VB.Right(ConvertPN, 2)
        ElseIf VB.Mid(ConvertPN, Len(ConvertPN) - 3, 1) = "-" Then
            ConvertPN = VB.Left(ConvertPN, Len(ConvertPN) - 4) & "_" & VB.Right(ConvertPN, 3)
        End If

    End Function

    ''' <summary>
    ''' Renames the part-numbered files matching "*" &amp; inpattern at the top level of inpath
    ''' (".*" gives "*.*"). When includefirstargs is True, it also converts the first field of each
    ''' line in those files.
    ''' </summary>
    Sub UpdateFilenamesinFolder(ByVal inpath As String, ByVal inpattern As String, ByVal includefirstargs As Boolean)
        On Error Resume Next
        Dim CurrentItem As Integer
        Dim pn, tpn As String
        Dim ext, pfn, dbfile, fn, pnfn As String
        ' Hyphen separators are set while scanning because the names being recognised are still in
        ' the old scheme. The underscore settings and company configuration are restored when the
        ' loop ends.
        StdPrfxSepChar = "-"
        StdRevSepChar = "-"
        For Each dbfile In My.Computer.FileSystem.GetFiles(inpath, FileIO.SearchOption.SearchTopLevelOnly, "*" & inpattern)
            fn = getfilefrompath(dbfile)
            pfn = GetFileWithoutExtension(fn)
            pnfn = ConverDocToPN(pfn)
            ' Files whose converted document name is not judged a part number by IsPN keep their
            ' names and contents.
            If IsPN(pnfn) Then
                ' The extension is uppercased, so a renamed file gets an uppercase extension.
                ext = UCase(GetFileExtension(dbfile))

                'Don't rename SW files
                If Not ext = ".SLDASM" And Not ext = ".SLDPRT" And Not ext = ".SLDDRW" Then
                    ' Files with these three extensions are neither renamed nor rewritten.
                    pfn = getpathfromfile(dbfile) & ConvertPN(pfn) & ext

                    ' A name that converts to itself, letter case aside, is not copied (on a
                    ' case-blind drive the copy would be the file itself, which is then deleted).
                    If UCase(pfn) <> UCase(dbfile) Then
                        FileCopy(dbfile, pfn)
                        Application.DoEvents()
                        If IO.File.Exists(pfn) Then IO.File.Delete(dbfile)
                    Else
                        ' When no rename happens, the original path is used for the content update
                        ' below.
                        pfn = dbfile
                    End If

                    ' Part-list files also get the first tab-separated field of each line
                    ' converted, renamed or not. The rest of each line is kept as is.
                    If includefirstargs And IO.File.Exists(pfn) Then
                        'Update ItemNumbers in part lists
                        Call LoadfiletoList(pfn, lstFile)
                        For CurrentItem = 0 To lstFile.Items.Count - 1
                            tpn = lstFile.Items.Item(CurrentItem).ToString
                            pn = GetLineArg(tpn, 1)
                            tpn = GetRightOf(tpn, TB)
                            lstFile.Items.Item(CurrentItem) = ConvertPN(pn) & TB & tpn
                        Next CurrentItem
                        Call WriteFileList(pfn, lstFile, False)
                    End If
                End If
            End If


        Next dbfile

        StdPrfxSepChar = "_"
        StdRevSepChar = "_"
        Call CustCfg.SetForCompany()

    End Sub

    Private Sub txtAPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAPath.TextChanged

    End Sub

    ''' <summary>
    ''' Takes the folder picked in the browse dialog from the DirBrowsePath global and puts it in
    ''' the second guide field. An empty result leaves the field unchanged. With skipchars at its
    ''' default of zero, Right returns the whole path.
    ''' </summary>
    Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        frmDirBrowse.ShowDialog()
        If DirBrowsePath = "" Then Exit Sub
        Dim result As String
        Dim skipchars As Short
        result = DirBrowsePath

        If Len(result) < 1 Then Exit Sub
        result = VB.Right(result, Len(result) - skipchars)

        txtEngGuide2.Text = result
        cmdOrgApply.Enabled = True

    End Sub

    ''' <summary>
    ''' Any key release, even one that changes nothing, enables the organisation Apply button; the
    ''' value is saved only when that button is clicked.
    ''' </summary>
    Private Sub txtEngGuide2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtEngGuide2.KeyUp
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub

    Private Sub TextBox2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRef1.KeyUp
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub

    Private Sub TextBox2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRef1.TextChanged

    End Sub

    Private Sub txtRef2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRef2.KeyUp
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub

    Private Sub _chkPN_4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _chkPN_4.CheckedChanged

    End Sub

    Private Sub Frame3_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Frame3.Enter

    End Sub

    Private Sub txtPDMImg2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPDMImg2.KeyUp
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Lets the user pick a JPG, GIF or ICO image, copies it into the database's CONFIG folder and
    ''' shows it in Picture3. The copied path is placed in txtPDMImg2 and takes effect when Apply is
    ''' clicked.
    ''' </summary>
    Private Sub Picture3Path_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Picture3Path.Click
        On Error Resume Next
        Dim splashpath As String
        Dim splashfile As String
        Dim answer As MsgBoxResult
        Dim result1 As DialogResult
        ' The dialog opens in the last import folder, falling back to the local data path the
        ' first time.
        If Trim(LastImportPath) = "" Then LastImportPath = LocalDataPath
        diaImportOpen.Title = "Select image file for 2nd custom reference button in Main PDM Window"
        diaImportOpen.InitialDirectory = LastImportPath
        diaImportOpen.Filter = "JPG files (*.jpg)|*.jpg|GIF files (*.gif)|*.gif|Icon files (*.ico)|*.ico"
        diaImportOpen.FileName = ""
        result1 = diaImportOpen.ShowDialog
        If result1 = DialogResult.Cancel Then Exit Sub


        splashfile = diaImportOpen.FileName
        If splashfile = "" Then Exit Sub

        LastImportPath = getpathfromfile(splashfile)
        ' The chosen folder is stored in the current user's registry so the next import starts
        ' there.
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", LastImportPath)

        'strip out path 
        splashpath = getfilefrompath(splashfile)

        'Does splash image file exist in Data path
        If IO.File.Exists(NetworkDrive & "CONFIG\" & splashpath) Then
            answer = VB.MsgBox("This image name is already being used for 2nd custom reference button.  Overwrite?", MsgBoxStyle.YesNo)
            If answer = MsgBoxResult.No Then Exit Sub
        End If


        'Copy file to Data path
        CpyFileOverwrite(splashfile, NetworkDrive & "CONFIG\" & splashpath, True)


        txtPDMImg2.Text = NetworkDrive & "CONFIG\" & splashpath

        If txtPDMImg2.Text <> "" Then
            ' The displayed image is loaded from the copy in CONFIG, not from the file the user
            ' picked.
            Picture3.Image = Image.FromFile(txtPDMImg2.Text.Replace("\", IO.Path.DirectorySeparatorChar))
        End If

        cmdOrgApply.Enabled = True

    End Sub

    ''' <summary>
    ''' Changes to the ECO fields and the show-latest box enable the ECO Apply button.
    ''' </summary>
    Private Sub txtECOname_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECOname.TextChanged
        On Error Resume Next
        cmdECOApply.Enabled = True
    End Sub

    Private Sub txtECOrefname_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtECOrefname.KeyUp
        On Error Resume Next
        cmdECOApply.Enabled = True
    End Sub

    Private Sub txtECOname_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtECOname.KeyUp
        On Error Resume Next
        cmdECOApply.Enabled = True
    End Sub

    Private Sub chkShowLatest_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowLatest.CheckedChanged
        On Error Resume Next
        cmdECOApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Toggling auto-assign enables the status Apply button.
    ''' </summary>
    Private Sub chkAutoAssign_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoAssign.CheckedChanged
        On Error Resume Next
        cmdStatApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies only while the document definition is editable. It stores the box state for the
    ''' document being edited (butindex) in field 16 of slot 0, as text: Str puts a leading space
    ''' before non-negative numbers, so Trim leaves "0" or "1". It also clears all-edit and enables
    ''' the save button Command4.
    ''' </summary>
    Private Sub chkAllView_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkAllView.MouseUp
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 16) = Trim(Str(chkAllView.CheckState))
            Command4.Enabled = True
            chkAllEdit.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub chkAllEdit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllEdit.CheckedChanged

    End Sub

    ''' <summary>
    ''' Keystrokes in any of the twelve custom part-number fields enable the second part-number
    ''' Apply button.
    ''' </summary>
    Private Sub _Text_1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom0.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom1.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCustom1.TextChanged

    End Sub

    Private Sub _Text_3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom2.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_4_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom3.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_5_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom4.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_6_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom5.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_7_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom6.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_8_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom7.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_9_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom8.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_10_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom9.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    Private Sub _Text_11_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom10.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

    ''' <summary>
    ''' Last of the custom part-number fields; same effect as the handlers above.
    ''' </summary>
    Private Sub _Text_12_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCustom11.KeyUp
        On Error Resume Next
        cmdPN2Apply.Enabled = True
    End Sub

End Class
