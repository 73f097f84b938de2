' Imports a program file into the shared CONFIG\NVCURRENT folder and archives the version it
' replaces in CONFIG\NVHISTORY. It also reloads settings from configuration files into the form's
' controls. An import starts in cmdNewVer_CheckStateChanged, which runs UpdateVersions for
' NetworkDrive first. It then runs it again for each database folder listed in CONFIG\dblist.dat
' whose current copy has a different modified date, and finally calls loadversions to refresh the
' two version lists. The loaders for ORG.CFG, EMAIL2.CFG, BOM.CFG and ECOS1.CFG all fill the
' shared lstFile list and then read keyed values from it, so each must finish reading before
' another loader refills it. Every routine uses On Error Resume Next, so a failing step is skipped
' and the routine carries on.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Imports the file the user picks and refreshes the version lists; the chosen path stays in
    ''' diaImportOpen, which UpdateVersions later reads as its copy source.
    ''' </summary>
    Private Sub cmdNewVer_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewVer.CheckStateChanged

        Dim fandm, mdir As String
        Dim X As Integer
        Dim scnd As String
        Dim setcast As String

        On Error Resume Next
        ' The checkbox works as a push button: a click checks it, this branch clears it and exits,
        ' and clearing it raises the event again with the box unchecked, which is the pass that
        ' does the import.
        If cmdNewVer.CheckState = 1 Then
            cmdNewVer.CheckState = 0
            Exit Sub
        End If

        ' These stay off after the import; only cmdExit is re-enabled below, and loadversions
        ' keeps cmdUpdtList off.
        cmdOldVersion.Enabled = False
        cmdMove.Enabled = False
        cmdUpdtList.Enabled = False
        cmdDelCur.Enabled = False
        cmdDelOld.Enabled = False


        If Trim(LastImportPath) = "" Then LastImportPath = LocalDataPath
        diaImportOpen.Title = "Select file for distribution"
        diaImportOpen.InitialDirectory = LastImportPath
        diaImportOpen.Filter = "All files (*.*)|*.*"
        diaImportOpen.FileName = ""

        Dim thefileX As System.Windows.Forms.DialogResult = diaImportOpen.ShowDialog
        ' Leaves only when the dialog returned Cancel.
        If Not thefileX <> System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        fandm = diaImportOpen.FileName
        If fandm = "" Then Exit Sub
        If System.IO.File.Exists(fandm) = False Then Exit Sub
        ' Stored in LastImportPath and written through RegSetValue under HKEY_CURRENT_USER, so the
        ' next dialog opens in the same folder.
        LastImportPath = getpathfromfile(fandm)
        setcast = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
        scnd = "LastImportPath"
        Call RegSetValue(setcast, scnd, LastImportPath)
        cmdExit.Enabled = False
        ' DoEvents lets the wait cursor and the disabled buttons repaint before the copying
        ' starts.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        ' Only the upper-cased bare name is passed on; UpdateVersions parses its prefix and number
        ' from it, and the upper case makes its ".EXE" test match whatever case the file had.
        fandm = UCase(getfilefrompath(fandm))
        UpdateVersions(NetworkDrive, fandm)

        frmNull.lstDBs.Items.Clear()
        If System.IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") Then
            scnd = NetworkDrive & "CONFIG\dblist.dat"
            LoadfiletoList(scnd, frmNull.lstDBs)
            For X = 0 To frmNull.lstDBs.Items.Count - 1
                scnd = frmNull.lstDBs.Items(X).ToString
                ' The second argument of each dblist.dat line is a database folder; "SAMPLE" maps
                ' to the local sample database, and the network drive itself is skipped because it
                ' was updated above.
                mdir = Trim(UCase(GetLineArg(scnd, 2)))
                If mdir = "SAMPLE" Then mdir = LocalDataPath & "SAMPLEDB\"
                If mdir = Trim(UCase(NetworkDrive)) Then GoTo 1020
                scnd = mdir & "CONFIG\NVCURRENT\" & fandm
                ' If the folder's NVCURRENT copy has the same modified date as the copy just
                ' placed on NetworkDrive, that folder is treated as current and skipped.
                setcast = GetFileDateModified(scnd)
                scnd = NetworkDrive & "CONFIG\NVCURRENT\" & fandm
                If setcast = GetFileDateModified(scnd) Then GoTo 1020
                Call UpdateVersions(mdir, fandm)
1020:       Next X
        End If
        loadversions()
        cmdExit.Enabled = True
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub



    ''' <summary>
    ''' Installs finame into tnet's CONFIG\NVCURRENT and archives what it replaces into
    ''' CONFIG\NVHISTORY. finame is only the name; the data comes from diaImportOpen.FileName, so
    ''' the dialog must have been completed first, and the same source is reused for every database
    ''' folder.
    ''' </summary>
    Sub UpdateVersions(ByVal tnet As String, ByVal finame As String)
        On Error Resume Next
        Dim tfile, fin, SysType, finey, appy, cfig As String
        Dim X As Integer
        Dim PathVar As String
        Dim hlpf As String
        PathVar = getpathfromfile(diaImportOpen.FileName)

        hlpf = PathVar
        ' The first five characters are the system prefix and characters 6 to 8 are the version
        ' number. For example, "ABCDE801.EXE" gives SysType "ABCDE" and X = 801; a name of seven
        ' characters or fewer gets X = 0.
        SysType = UCase(VB.Left(finame, 5))
        If Len(finame) > 7 Then
            X = Val(Mid(finame, 6, 3))
        Else
            X = 0
        End If
        ' These two fixed executables are rotated in place: the old history copy is deleted, the
        ' current copy is copied into history and deleted, and then the import is copied in as the
        ' new current file. No prefix or number check applies to them.
        If UCase(finame) = UCase("pdmlynx.exe") Then
            tfile = tnet & "CONFIG\NVHISTORY\pdmlynx.exe"
            DeleteFile(tfile, False)
            System.Windows.Forms.Application.DoEvents()
            FileCopy(tnet & "CONFIG\NVCURRENT\pdmlynx.exe", tnet & "CONFIG\NVHISTORY\pdmlynx.exe")
            System.Windows.Forms.Application.DoEvents()
            tfile = tnet & "CONFIG\NVCURRENT\pdmlynx.exe"
            DeleteFile(tfile, False)
            System.Windows.Forms.Application.DoEvents()
            tfile = diaImportOpen.FileName
            CpyFileOverwrite(tfile, tnet & "CONFIG\NVCURRENT\pdmlynx.exe", True)
        ElseIf UCase(finame) = UCase("pdmstart.exe") Then
            appy = tnet & "CONFIG\NVHISTORY\pdmstart.exe"
            DeleteFile(appy, False)
            System.Windows.Forms.Application.DoEvents()
            FileCopy(tnet & "CONFIG\NVCURRENT\pdmstart.exe", tnet & "CONFIG\NVHISTORY\pdmstart.exe")
            System.Windows.Forms.Application.DoEvents()
            appy = tnet & "CONFIG\NVCURRENT\pdmstart.exe"
            DeleteFile(appy, False)
            System.Windows.Forms.Application.DoEvents()
            appy = diaImportOpen.FileName
            CpyFileOverwrite(appy, tnet & "CONFIG\NVCURRENT\pdmstart.exe", True)
        Else

            ' A name already present in NVCURRENT is refused with a message, but the help folder
            ' is still copied below.
            If Not System.IO.File.Exists(tnet & "CONFIG\NVCURRENT\" & finame) Then
                ' Older files are archived only when the prefix differs from "RENNENIA" or the
                ' version exceeds 799; otherwise the else branch rejects numbered executables.
                If (SysType <> "RENNENIA") Or X > 799 Then
                    ' Every current file that shares the five-character prefix is tested with its
                    ' own number, because X is recomputed for each file, and moved to history when
                    ' it passes.
                    For Each fin In My.Computer.FileSystem.GetFiles( _
                    tnet & "CONFIG\NVCURRENT\", _
                    FileIO.SearchOption.SearchTopLevelOnly, SysType & "*.*")
                        finey = getfilefrompath(fin)
                        If Len(finey) > 7 Then
                            X = Val(Mid(finey, 6, 3))
                        Else
                            X = 0
                        End If
                        If (SysType <> "RENNENIA") Or X > 799 Then
                            appy = tnet & "CONFIG\NVHISTORY\" & finey
                            DeleteFile(appy, False)
                            System.Windows.Forms.Application.DoEvents()
                            ' Err is cleared before the copy so that a failed FileCopy leaves
                            ' Err.Number nonzero; the current file is then kept instead of being
                            ' deleted with no archived copy.
                            Err.Clear()
                            FileCopy(fin, tnet & "CONFIG\NVHISTORY\" & finey)
                            If Err.Number = 0 Then
                                System.Windows.Forms.Application.DoEvents()
                                DeleteFile(fin, False)
                            End If
                        End If
                    Next fin
                    ' The new file is copied in after the old ones are archived, so the prefix
                    ' search above cannot pick it up and move it to history.
                    CpyFileOverwrite(diaImportOpen.FileName, tnet & "CONFIG\NVCURRENT\" & finame, True)
                    ' A companion file named after the prefix with a .HST extension in the source
                    ' folder is copied alongside as <prefix>.HST.
                    If System.IO.File.Exists(hlpf & VB.Left(finame, 5) & ".HST") Then
                        cfig = hlpf & SysType & ".HST"
                        CpyFileOverwrite(cfig, tnet & "CONFIG\NVCURRENT\" & SysType & ".HST", False)
                    End If
                Else
                    ' A numbered .EXE is rejected here. Exit Sub skips the help copy and resets
                    ' the form itself; when this is called from the database loop, the caller
                    ' simply continues with the next folder.
                    If InStr(finame, ".EXE") > 0 And X > 0 Then
                        MsgBox("ERROR:  The imported RENNENIA update is for the " & ProductName & " VB6 version and must be installed from within that program.")
                        loadversions()
                        cmdExit.Enabled = True
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                End If
            Else
                MsgBox("File '" & finame & "' already exists in current program list.")
            End If
        End If

        ' Files in a "help" subfolder beside the imported file are copied into NVCURRENT\help on
        ' every route that does not exit early, including the two fixed executables.
        hlpf = hlpf & "help\"
        If System.IO.Directory.Exists(hlpf) Then
            For Each cfig In My.Computer.FileSystem.GetFiles( _
            hlpf, FileIO.SearchOption.SearchTopLevelOnly, "*.*")
                FileCopy(cfig, tnet & "CONFIG\NVCURRENT\help\" & getfilefrompath(cfig))
            Next cfig
        End If

    End Sub
    ''' <summary>
    ''' Moves the selected lstSrcCode entry up one place by taking the entry above it and
    ''' reinserting it just below. For example, with index 5 selected, entry 4 is removed and
    ''' reinserted at 5, so the selected entry now sits at 4.
    ''' </summary>
    Private Sub Command9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command9.Click

        Dim tem As Integer
        Dim ln As String

        On Error Resume Next
        Command14.Enabled = True
        tem = lstSrcCode.SelectedIndex - 1
        ln = lstSrcCode.Items(tem).ToString
        lstSrcCode.Items.RemoveAt(tem)
        lstSrcCode.Items.Insert(tem + 1, ln)
        cmdStatApply.Enabled = True
        ' Checks the selection as it stands after the move; positions below 7 are not offered for
        ' moving further up.
        If lstSrcCode.SelectedIndex < 7 Then Command9.Enabled = False

    End Sub



    Private Sub frmConfig_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        On Error Resume Next

        ' Restores the normal cursor whenever the form regains focus, in case a wait cursor was
        ' left set.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub
    Private Sub frmConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        Me.Height = 436
        Me.Width = 523
        Call initializeform(Me)
        Timer1.Enabled = True
        System.Windows.Forms.Application.DoEvents()
        ' FromOle reads each value with red in the lowest byte, so these literals are in
        ' blue-green-red order; index 0 is the starting background of cmbDocType.
        doccolors(0) = System.Drawing.ColorTranslator.FromOle(&HC0C0FF)
        doccolors(1) = System.Drawing.ColorTranslator.FromOle(&HFFC0C0)
        doccolors(2) = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        cmbDocType.BackColor = doccolors(0)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Refills the current and history lists from the network drive's two version folders.
    ''' </summary>
    Sub loadversions()

        On Error Resume Next

        Loaddirexeclist(NetworkDrive & "CONFIG\NVCURRENT\", lstCurVer)
        Loaddirexeclist(NetworkDrive & "CONFIG\NVHISTORY\", lstOldVer)
        cmdUpdtList.Enabled = False

    End Sub
    Sub loadorgfile()
        On Error Resume Next

        ' lstFile is shared scratch storage; LoadStrParam reads from whatever file was loaded into
        ' it last, so the loads and reads must stay together.
        LoadfiletoList(NetworkDrive & "CONFIG\ORG.CFG", lstFile)
        txtOrg.Text = LoadStrParam("Organization=", lstFile)
        txtAdmin.Text = LoadStrParam("Administrator=", lstFile)
        txtLoginImg.Text = LoadStrParam("Login Image=", lstFile)
        txtPDMImg.Text = LoadStrParam("PDM Image=", lstFile)
        txtPDMImg2.Text = LoadStrParam("PDM Image2=", lstFile)
        txtEngGuide.Text = LoadStrParam("Eng Guide=", lstFile)
        txtEngGuide2.Text = LoadStrParam("Eng Guide2=", lstFile)
        txtRef1.Text = LoadStrParam("Ref Title1=", lstFile)
        txtRef2.Text = LoadStrParam("Ref Title2=", lstFile)
        ' The domain account and password are read with LoadStrPassParam, unlike the plain keys.
        ' chkDomain is checked only when both are non-empty, and SetDomAccess runs afterwards so
        ' it sees that state.
        txtDomain.Text = LoadStrPassParam("AdmAct=", lstFile)
        txtDomPass.Text = LoadStrPassParam("AdmPass=", lstFile)
        If txtDomain.Text <> "" And txtDomPass.Text <> "" Then
            chkDomain.Checked = True
        Else
            chkDomain.Checked = False
        End If
        SetDomAccess()

    End Sub
    Sub loadEmail()

        Dim scnd As String

        On Error Resume Next



        ' EMAIL2.CFG is read through LoadPassfile rather than LoadfiletoList.
        LoadPassfile(NetworkDrive & "CONFIG\EMAIL2.CFG", lstFile)
        txtServer.Text = LoadStrParam("Server=", lstFile)
        txtPort.Text = LoadStrParam("Port=", lstFile)
        txtUser.Text = LoadStrParam("User=", lstFile)
        txtPass.Text = LoadStrParam("Pass=", lstFile)
        txtFrom.Text = LoadStrParam("From=", lstFile)
        ' Only an exact "Y" checks the box; any other value, including a missing key, clears it.
        scnd = LoadStrParam("Enable=", lstFile)
        If scnd = "Y" Then
            Check2.CheckState = 1
        Else
            Check2.CheckState = 0
        End If
        scnd = LoadStrParam("SSL=", lstFile)
        If scnd = "Y" Then
            chkSSL.CheckState = 1
        Else
            chkSSL.CheckState = 0
        End If
        ' Called directly because assigning an unchanged CheckState raises no CheckStateChanged,
        ' so the handler would otherwise not run on load.
        Call Check2_CheckStateChanged(Check2, New System.EventArgs())
        ' "localhost" takes priority even when Check2 is off and locks the remote server fields.
        ' With Check2 off, everything is disabled, including chkLocal and the test button.
        ' Otherwise the remote fields are enabled.
        If txtServer.Text = "localhost" Then
            chkLocal.Checked = True
            txtServer.Enabled = False
            txtUser.ReadOnly = True
            txtPass.Enabled = False
            _Label2_0.Enabled = False
            _Label2_1.Enabled = False
            _Label2_2.Enabled = False
            txtPort.Enabled = False
            Label24.Enabled = False
            chkSSL.Enabled = False
        ElseIf Check2.CheckState = 0 Then
            chkLocal.Enabled = False
            Label2(0).Enabled = False
            Label2(1).Enabled = False
            Label2(2).Enabled = False
            Label2(3).Enabled = False
            txtServer.Enabled = False
            txtUser.ReadOnly = True
            txtPass.Enabled = False
            txtFrom.Enabled = False
            cmdEmailTest.Enabled = False
            txtPort.Enabled = False
            Label24.Enabled = False
            chkSSL.Enabled = False
        Else
            chkLocal.Checked = False
            txtServer.Enabled = True
            txtUser.ReadOnly = False
            txtPass.Enabled = True
            _Label2_0.Enabled = True
            _Label2_1.Enabled = True
            _Label2_2.Enabled = True
            txtPort.Enabled = True
            Label24.Enabled = True
            chkSSL.Enabled = True
        End If
        ' Turned off last, after every field is filled, so the loaded values start with nothing
        ' pending to apply.
        cmdEmailApply.Enabled = False

    End Sub
    Sub loadBOMcfg()

        Dim scnd As String

        On Error Resume Next
        LoadfiletoList(NetworkDrive & "CONFIG\BOM.CFG", lstFile)
        ' Each BOM flag is on only for an exact "Y".
        scnd = LoadStrParam("Allow All BMgr=", lstFile)
        If scnd = "Y" Then
            chkAllBOMs.CheckState = 1
        Else
            chkAllBOMs.CheckState = 0
        End If
        scnd = LoadStrParam("AllowAllBOMExports=", lstFile)
        If scnd = "Y" Then
            chkAllowAllBOMExports.CheckState = 1
        Else
            chkAllowAllBOMExports.CheckState = 0
        End If
        scnd = LoadStrParam("AlwaysOpenWithExcel=", lstFile)
        If scnd = "Y" Then
            chkUseExcel.CheckState = 1
        Else
            chkUseExcel.CheckState = 0
        End If
        scnd = LoadStrParam("EnableChkDupRefs=", lstFile)
        If scnd = "Y" Then
            chkEnDupRefs.CheckState = 1
        Else
            chkEnDupRefs.CheckState = 0
        End If
        scnd = LoadStrParam("EnableChkRefCount=", lstFile)
        If scnd = "Y" Then
            chkEnRefCount.CheckState = 1
        Else
            chkEnRefCount.CheckState = 0
        End If
        scnd = LoadStrParam("AlwaysSortBOM=", lstFile)
        If scnd = "Y" Then
            chkAlwaysSortBOM.CheckState = 1
        Else
            chkAlwaysSortBOM.CheckState = 0
        End If

        ' An empty or missing format falls back to "No Numeric formatting".
        scnd = LoadStrParam("BOMqtyFormat=", lstFile)
        If scnd <> "" Then
            cmbQtyFmt.Text = LoadStrParam("BOMqtyFormat=", lstFile)
        Else
            cmbQtyFmt.Text = "No Numeric formatting"
        End If


        cmdBOMApply.Enabled = False

    End Sub
    ''' <summary>
    ''' Resets the priority and EOF editors to empty, hidden and disabled, then refills both lists
    ''' from ECOS1.CFG.
    ''' </summary>
    Sub loadeco1file()

        Dim tof As String
        Dim X As Integer

        On Error Resume Next
        lstPriority.Items.Clear()
        lstEOF.Items.Clear()
        txtPriority.Text = ""
        txtPriority.Visible = False
        txtEOF.Text = ""
        txtEOF.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        PriorityUp.Enabled = False
        PriorityDown.Enabled = False
        PriorityDelete.Enabled = False
        EOFup.Enabled = False
        EOFdown.Enabled = False
        EOFdelete.Enabled = False
        Call LoadfiletoList(NetworkDrive & "CONFIG\ECOS1.CFG", lstFile)
        ' Each line is matched by substring anywhere in the line, so one line can affect several
        ' controls. A later line overrides an earlier one for the same option, and an option
        ' missing from the file leaves its checkbox unchanged.
        For X = 0 To lstFile.Items.Count - 1
            tof = lstFile.Items(X).ToString
            If InStr(tof, "PriClass=") > 0 Then lstPriority.Items.Add(GetRightOf(tof, "PriClass="))
            If InStr(tof, "EOF=") > 0 Then lstEOF.Items.Add(GetRightOf(tof, "EOF="))
            If InStr(tof, "TrivialECOoption=Y") > 0 Then ChkShowTrivialECO.Checked = True
            If InStr(tof, "TrivialECOoption=N") > 0 Then ChkShowTrivialECO.Checked = False
            If InStr(tof, "ObsoleteECOoption=Y") > 0 Then ChkShowObsoleteECO.Checked = True
            If InStr(tof, "ObsoleteECOoption=N") > 0 Then ChkShowObsoleteECO.Checked = False
            If InStr(tof, "ActiveECOoption=Y") > 0 Then ChkShowActiveECO.Checked = True
            If InStr(tof, "ActiveECOoption=N") > 0 Then ChkShowActiveECO.Checked = False
            If InStr(tof, "InactiveECOoption=Y") > 0 Then ChkShowInactiveECO.Checked = True
            If InStr(tof, "InactiveECOoption=N") > 0 Then ChkShowInactiveECO.Checked = False
        Next X

    End Sub


End Class
