Imports System.Drawing.Printing
Imports System.DirectoryServices
Imports System.Net
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports System.Management
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds an existing database folder as a startup choice. The user picks a folder, names it, and
    ''' proves admin rights if the folder already has a password file; otherwise the current
    ''' password file is copied in. The entry is then registered through AddToDBLists.
    ''' </summary>
    Private Sub cmdFindDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindDB.Click

        ' Failing statements are skipped silently, so results that matter, such as the
        ' password-file copy, are checked afterwards by testing whether the file exists.
        On Error Resume Next

        Dim i As Integer
        Dim resp As MsgBoxResult
        Dim tmp1 As String
        Dim tmp2 As String
        Dim tmp3 As String

        Do
            frmDirBrowse.ShowDialog()
            ' An empty DirBrowsePath means the browse dialog was cancelled. The path is expected
            ' to end with a separator, because "CONFIG" is appended to it directly.
            If DirBrowsePath = "" Then Exit Sub
            ' A folder counts as a database only if it has a CONFIG subfolder. Answering Yes
            ' reopens the browser; No or Cancel leaves without changes.
            If Directory.Exists(DirBrowsePath & "CONFIG") = False Then
                resp = MsgBox("Folder '" & DirBrowsePath & "' does not appear to be a valid " & Me.ProductName & " database.  Try again?", MsgBoxStyle.YesNoCancel)
                If resp <> MsgBoxResult.Yes Then Exit Sub
                Continue Do
            End If
            Exit Do
        Loop

        tmp3 = InputBox("Enter Database Name:", Me.ProductName & " Database")
        ' An empty name, including a cancelled InputBox, stops before any file is touched.
        If tmp3 = "" Then Exit Sub

        If File.Exists(DirBrowsePath & "CONFIG\PCHECK2.PSW") Then
            frmInput.Label1.Text = "WARNING - An existing " & Me.ProductName & " password security file has been found in the chosen database folder.  Enter any administrative password for that password security file to continue."
            frmInput.TextBox1.Text = ""
            frmInput.ShowDialog()
            tmp1 = Trim(frmInput.TextBox1.Text)
            ' An empty entry or the literal word CANCEL from the input form both abort.
            If tmp1 = "" Or tmp1 = "CANCEL" Then
                MsgBox("Cancelling addition of database.")
                Exit Sub
            End If
            LoadPassfile(DirBrowsePath & "CONFIG\PCHECK2.PSW", frmNull.lstFile)
            ' Field 2 of each password line is compared with the entered password; the first exact
            ' match wins.
            For i = 0 To frmNull.lstFile.Items.Count - 1
                tmp2 = frmNull.lstFile.Items.Item(i).ToString
                If tmp1 = GetLineArg(tmp2, 2) Then Exit For
            Next i
            ' If no line matched, the loop ran to the end and left i equal to Count, which marks a
            ' failed search.
            If i = frmNull.lstFile.Items.Count Then
                MsgBox("Administrative password on '" & DirBrowsePath & "' not valid.  Cancelling addition of database.")
                Exit Sub
            End If
            ' Field 3 is used as a bit set, and bit 16 grants administrative rights. For example,
            ' 17 And 16 = 16 passes, while 15 And 16 = 0 is refused.
            If (CInt(Val(GetLineArg(frmNull.lstFile.Items.Item(i).ToString, 3))) And 16) <> 16 Then
                MsgBox("This password does not carry administrative rights.  Cancelling addition of database.")
                Exit Sub
            End If
        Else
            ' A folder without its own password file gets a copy of the current network drive's
            ' file. Copy errors are suppressed, so the check below decides the outcome.
            File.Copy(NetworkDrive & "CONFIG\PCHECK2.PSW", DirBrowsePath & "CONFIG\PCHECK2.PSW")
            If File.Exists(DirBrowsePath & "CONFIG\PCHECK2.PSW") = False Then
                MsgBox("Unable to copy the " & Me.ProductName & " password security file to '" & DirBrowsePath & "'.  Cancelling addition of database.")
                Exit Sub
            End If
        End If

        ' The workstation file is copied only when missing, so an existing one in the target
        ' folder is kept.
        If File.Exists(DirBrowsePath & "CONFIG\WRKSTN2.PSW") = False Then
            File.Copy(NetworkDrive & "CONFIG\WRKSTN2.PSW", DirBrowsePath & "CONFIG\WRKSTN2.PSW")
        End If

        AddToDBLists(tmp3, DirBrowsePath)

    End Sub

    Private Sub gridDB_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridDB.CellMouseUp

        On Error Resume Next

        ' Paths containing the "???" marker cannot be moved to. Rename and remove stay available
        ' for any selected row.
        If InStr(gridDB.SelectedRows(0).Cells(1).Value.ToString, "???") = 0 Then cmdMoveOrg.Enabled = True
        cmdChgName.Enabled = True
        cmdRemoveDB.Enabled = True
        ' The database already in use as NetworkDrive cannot be moved to either; string case and
        ' surrounding spaces are ignored in this comparison.
        If Trim(UCase(gridDB.SelectedRows(0).Cells(1).Value.ToString)) = Trim(UCase(NetworkDrive)) Then cmdMoveOrg.Enabled = False

    End Sub

    ''' <summary>
    ''' Registers or renames a database in the dblist.dat on NetworkDrive, then pushes that list to
    ''' every other listed database. It also refreshes the program copies kept under the target's
    ''' CONFIG\NVCURRENT and NVHISTORY folders. Lines in dblist.dat are name, tab, path.
    ''' </summary>
    Public Sub AddToDBLists(ByVal tname As String, ByVal tp As String)

        On Error Resume Next

        Dim i As Integer
        Dim tmp1 As String = ""
        Dim tmp2 As String
        Dim tmp3 As String
        Dim ver1 As Integer
        Dim ver2 As Integer

        ' lstFile serves as a working buffer for the list's lines; it is reloaded here and again
        ' after the write.
        LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", lstFile)

        ' Names are unique ignoring case and surrounding spaces. A clash, including renaming a row
        ' to its current name, shows a message and changes nothing.
        For i = 0 To lstFile.Items.Count - 1

            tmp1 = Trim(UCase(GetLineArg(lstFile.Items.Item(i).ToString, 1)))
            If tmp1 = Trim(UCase(tname)) Then
                MsgBox("DB Name already exists.")
                Exit Sub
            End If

        Next i

        ' The path is stored uppercase, with any "??? - " prefix stripped. For example, "??? -
        ' \\srv\data\" becomes "\\SRV\DATA\".
        tmp2 = UCase(tp)
        If InStr(tmp2, "??? - ") > 0 Then
            tmp2 = GetRightOf(tmp2, "??? - ")
        End If
        ' The entry is matched by path. A known path has its line replaced, which is how
        ' cmdChgName renames; an unknown path gets a new line.
        For i = 0 To lstFile.Items.Count - 1
            tmp1 = Trim(UCase(GetLineArg(lstFile.Items.Item(i).ToString, 2)))
            If tmp1 = Trim(UCase(tmp2)) Then Exit For
        Next i
        If i >= lstFile.Items.Count Then
            WriteFileLine(NetworkDrive & "CONFIG\dblist.dat", tname & TB & tmp2, True)
        Else
            lstFile.Items.Item(i) = tname & TB & tmp2
            WriteFileList(NetworkDrive & "CONFIG\dblist.dat", lstFile, False)
        End If

        ' The grid is refreshed from the new list before it is copied to the other databases.
        UpdateDBGrid()

        LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", lstFile)

        For i = 0 To lstFile.Items.Count - 1

            'find each DB
            tmp1 = Trim(UCase(GetLineArg(lstFile.Items.Item(i).ToString, 2)))
            ' The token SAMPLE stands for the sample database kept under the local data path, not
            ' a real folder name.
            If tmp1 = "SAMPLE" Then
                tmp1 = LocalDataPath & "SAMPLEDB\"
            End If

            'is this the NetworkDrive (already updated, yippie!)
            If tmp1 = Trim(UCase(NetworkDrive)) = False Then

                ' Each other database's copy is overwritten when missing or when its modified time
                ' differs from the master on NetworkDrive.
                If File.Exists(tmp1 & "CONFIG\dblist.dat") = True Then

                    If GetFileDateModified(tmp1 & "CONFIG\dblist.dat") <> GetFileDateModified(NetworkDrive & "CONFIG\dblist.dat") Then

                        My.Computer.FileSystem.CopyFile(NetworkDrive & "CONFIG\dblist.dat", tmp1 & "CONFIG\dblist.dat", True)

                    End If

                Else

                    My.Computer.FileSystem.CopyFile(NetworkDrive & "CONFIG\dblist.dat", tmp1 & "CONFIG\dblist.dat", True)

                End If

            End If

        Next i

        ' The running program's version number comes from characters 6 to 8 of the assembly name.
        ' For example, "215" gives 215; Val reads only leading digits, so text that is not a
        ' number gives 0.
        ver1 = CInt(Val(Mid(My.Application.Info.AssemblyName, 6, 3)))

        ' Version upkeep runs only when the target database has both the NVCURRENT and NVHISTORY
        ' folders.
        If Directory.Exists(tmp2 & "CONFIG\NVCURRENT\") = True And Directory.Exists(tmp2 & "CONFIG\NVHISTORY\") Then

            'if older than current in folder, move to old
            For Each tmp3 In My.Computer.FileSystem.GetFiles(tmp2 & "CONFIG\NVCURRENT\", FileIO.SearchOption.SearchTopLevelOnly, "RENNENIA*.EXE")

                ' Each executable is compared using characters 6 to 8 of its own file name. Ones
                ' numbered lower than the running program are moved to history.
                tmp1 = Trim(UCase(getfilefrompath(tmp3)))
                ver2 = CInt(Val(Mid(tmp1, 6, 3)))
                If ver1 > ver2 Then
                    ' Clearing Err first means that only a failure of this copy can stop the
                    ' original from being deleted. A file is deleted only after its copy to
                    ' history succeeded.
                    Err.Clear()
                    FileCopy(tmp3, tmp2 & "CONFIG\NVHISTORY\" & tmp1)
                    If Err.Number = 0 Then Kill(tmp3)
                End If

            Next

            'if current program is not in the folder, move it in
            If My.Computer.FileSystem.GetFiles(tmp2 & "CONFIG\NVCURRENT\", FileIO.SearchOption.SearchTopLevelOnly, "RENNENIA*.EXE").Count = 0 Then

                ' If no matching executable is left in NVCURRENT, the running one is copied in
                ' from the local application path.
                FileCopy(LocalAppPath & My.Application.Info.AssemblyName & ".EXE", tmp2 & "CONFIG\NVCURRENT\" & My.Application.Info.AssemblyName & ".EXE")

            End If

            'make sure pdmlynx.exe is the latest one available
            If File.Exists(tmp2 & "CONFIG\NVCURRENT\PDMLYNX.EXE") = True Then

                ' A copy in NVCURRENT that is older than the local one is moved to history, using
                ' the same copy-then-delete guard as above.
                If GetFileDateModified(tmp2 & "CONFIG\NVCURRENT\PDMLYNX.EXE") < GetFileDateModified(LocalAppPath & "PDMLYNX.EXE") Then

                    Err.Clear()
                    FileCopy(tmp2 & "CONFIG\NVCURRENT\PDMLYNX.EXE", tmp2 & "CONFIG\NVHISTORY\PDMLYNX.EXE")
                    If Err.Number = 0 Then Kill(tmp2 & "CONFIG\NVCURRENT\PDMLYNX.EXE")

                End If

            End If

            ' After that move, or if the file never existed, the local copy is placed in
            ' NVCURRENT.
            If File.Exists(tmp2 & "CONFIG\NVCURRENT\PDMLYNX.EXE") = False Then

                FileCopy(LocalAppPath & "PDMLYNX.EXE", tmp2 & "CONFIG\NVCURRENT\PDMLYNX.EXE")

            End If

        End If 'End of database additions to historical versions

    End Sub

    ''' <summary>
    ''' Removes a database by name from the master dblist.dat, then overwrites the list in every
    ''' remaining database. Nothing is written if the name is not found.
    ''' </summary>
    Public Sub RemoveFromDBLists(ByVal tname As String)

        On Error Resume Next

        Dim i As Integer
        Dim tmp1 As String = ""

        LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", lstFile)

        For i = 0 To lstFile.Items.Count - 1

            tmp1 = Trim(UCase(GetLineArg(lstFile.Items.Item(i).ToString, 1)))
            If tmp1 = Trim(UCase(tname)) Then
                Exit For
            End If

        Next i

        ' i is below Count only if the search loop exited on a match.
        If i < lstFile.Items.Count Then
            lstFile.Items.RemoveAt(i)
            WriteFileList(NetworkDrive & "CONFIG\dblist.dat", lstFile, False)
        Else
            Exit Sub
        End If

        UpdateDBGrid()

        LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", lstFile)

        For i = 0 To lstFile.Items.Count - 1

            'find each DB
            tmp1 = Trim(UCase(GetLineArg(lstFile.Items.Item(i).ToString, 2)))
            If tmp1 = "SAMPLE" Then
                tmp1 = LocalDataPath & "SAMPLEDB\"
            End If

            'is this the NetworkDrive (already updated, yippie!)
            If tmp1 = Trim(UCase(NetworkDrive)) = False Then

                ' Unlike AddToDBLists, every other database's copy is overwritten here without
                ' comparing dates.
                My.Computer.FileSystem.CopyFile(NetworkDrive & "CONFIG\dblist.dat", tmp1 & "CONFIG\dblist.dat", True)

            End If

        Next i

    End Sub

    ''' <summary>
    ''' Renames the first selected row. Column 0 holds the name and column 1 the path. The unchanged
    ''' path makes AddToDBLists replace that row's line rather than add a new one.
    ''' </summary>
    Private Sub cmdChgName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChgName.Click

        On Error Resume Next

        Dim i As Integer
        Dim tmp1 As String
        Dim tmp2 As String = ""
        Dim tmp3 As String

        For i = 0 To gridDB.Rows.Count - 1
            If gridDB.Rows(i).Selected Then
                tmp2 = gridDB.Rows(i).Cells(0).Value.ToString
                tmp3 = gridDB.Rows(i).Cells(1).Value.ToString
                ' The sample entry is recognised by its grid name and cannot be renamed.
                If UCase(tmp2) = "SAMPLE DB" Then
                    MsgBox("Can't modify the name of the sample database.")
                    Exit Sub
                End If
                tmp1 = Trim(InputBox("Enter Database Name:", Me.ProductName & " Database", tmp2))
                If tmp1 = "" Then Exit Sub
                AddToDBLists(tmp1, tmp3)
                Exit Sub
            End If
        Next i

    End Sub

    Private Sub cmdRemoveDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveDB.Click

        On Error Resume Next

        Dim resp As MsgBoxResult

        ' Confirmation is asked before checking whether a row is selected.
        resp = MsgBox("This action will remove this database as a startup choice.  It will not remove or modify the selected database files.  CONTINUE?", MsgBoxStyle.YesNoCancel)
        If resp <> MsgBoxResult.Yes Then Exit Sub

        If gridDB.SelectedRows.Count < 1 Then Exit Sub
        ' The entry is removed by its name in column 0. The buttons are then disabled until a new
        ' row is clicked.
        RemoveFromDBLists(gridDB.SelectedRows(0).Cells(0).Value.ToString)
        cmdRemoveDB.Enabled = False
        cmdChgName.Enabled = False
        cmdMoveOrg.Enabled = False
        If gridDB.SelectedRows.Count > 0 Then gridDB.SelectedRows(0).Selected = False

    End Sub

    Private Sub cmdRefreshWkstns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefreshWkstns.Click

        On Error Resume Next

        ' The workstation detail fields and buttons are cleared before reloading, so no stale
        ' selection stays editable.
        chkVerify.Checked = False
        txtLocation.Text = ""
        lblMac.Text = ""
        lblAuth.Text = ""
        cmdCompDelete.Enabled = False
        cmdCompApply.Enabled = False

        loadcomputers()

    End Sub

    ''' <summary>
    ''' Switches the program to the selected database folder. The choice is saved for the old folder
    ''' and in the registry, then the program restarts.
    ''' </summary>
    Private Sub cmdMoveOrg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoveOrg.Click

        On Error Resume Next

        cmdMoveOrg.Enabled = False

        txtNetDrv.Text = UCase(Trim(gridDB.SelectedRows(0).Cells(1).Value.ToString))
        ' A trailing backslash is added so later CONFIG paths can be built by simple
        ' concatenation.
        If Strings.Right(txtNetDrv.Text, 1) <> "\" Then txtNetDrv.Text = txtNetDrv.Text & "\"
        If Directory.Exists(txtNetDrv.Text) = False Then
            MsgBox("Folder: '" & txtNetDrv.Text & "' does not exist or is no longer accessible.  No action taken.")
            Exit Sub
        End If

        ' The local tmpl.dat and tprf.dat files are deleted before the switch.
        DeleteFile(LocalDataPath & "tmpl.dat", False)
        DeleteFile(LocalDataPath & "tprf.dat", False)
        ' A REROUTE.INI holding the new path is written into the old folder's CONFIG. Any
        ' REROUTE.INI already in the new folder is then deleted, so the new folder has none.
        WriteFileLine(OldNetDrive & "CONFIG\REROUTE.INI", UCase(txtNetDrv.Text), False)
        System.Windows.Forms.Application.DoEvents()
        If File.Exists(txtNetDrv.Text & "CONFIG\REROUTE.INI") = True Then DeleteFile(txtNetDrv.Text & "CONFIG\REROUTE.INI", False)
        ' The same uppercase path is stored for both the current user and the local machine.
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", UCase(txtNetDrv.Text))
        ADVAPI32.RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive", UCase(txtNetDrv.Text))
        MsgBox("Restarting " & Me.ProductName & " to access new data folder.")
        ' The companion executable is launched if it is present, then End stops this process at
        ' once.
        If File.Exists(LocalAppPath & "pdmlynx.exe") Then Shell(LocalAppPath & "pdmlynx.exe")
        End

    End Sub

    Private Sub chkSample_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkSample.MouseUp

        On Error Resume Next

        ' On MouseUp, Checked already shows the new state. The sample entry uses SAMPLE as both
        ' its name and its path token.
        If chkSample.Checked = True Then
            AddToDBLists("SAMPLE", "SAMPLE")
        Else
            RemoveFromDBLists("SAMPLE")
        End If

    End Sub

    Private Sub cmdAuth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAuth.CheckedChanged

    End Sub

    ''' <summary>
    ''' Applies an authorization code. If it is accepted, every workstation line is rebuilt and
    ''' saved to WRKSTN2.PSW. The workstation list is reloaded whether or not the code was accepted.
    ''' </summary>
    Private Sub cmdAuth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAuth.Click

        On Error Resume Next

        Dim i As Integer
        Dim response As MsgBoxResult
        Dim rootauthc As String
        Dim tmp1 As String

        ' A code starting with T over a full license needs confirmation. This check runs before
        ' the text is trimmed, so a leading space skips it.
        If trialmode = False And Strings.Left(txtAuth.Text, 1) = "T" Then
            response = MsgBox("WARNING!  The authorization code entered is for a Limited-Time License and current installation has a full license.  Overwrite full license with Limited-Time License?", MsgBoxStyle.YesNo)
            If response = MsgBoxResult.No Then Exit Sub
        End If

        txtAuth.Text = Trim(txtAuth.Text)
        If txtAuth.Text = "" Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        ' Only the root part of the code is checked. The full code is passed to SetPDMoptions once
        ' it is accepted.
        rootauthc = getrootauth(txtAuth.Text)
        If CheckCompAuth(rootauthc) Then
            SetPDMoptions(txtAuth.Text)
            For i = 0 To frmNull.lstComp.Items.Count - 1
                tmp1 = frmNull.lstComp.Items.Item(i).ToString 'comp name, user name, description, authorized features
                ' Fields 1 to 4 are kept, and field 5 is recomputed by GetFullAuth from the
                ' computer and user names.
                VB6.SetItemString(frmNull.lstComp, i, GetLineArg(tmp1, 1) & TB & GetLineArg(tmp1, 2) & TB & GetLineArg(frmNull.lstComp.Items.Item(i).ToString, 3) & TB & GetLineArg(tmp1, 4) & TB & GetFullAuth(GetLineArg(tmp1, 1), GetLineArg(tmp1, 2)))
            Next i
            WritePassFileList(NetworkDrive & "CONFIG\WRKSTN2.PSW", frmNull.lstComp, False)
            MsgBox("Keycode accepted.")
        Else
            MsgBox("Keycode not accepted.")
        End If

        loadcomputers()
        Cursor.Current = Cursors.Default

        ' This restart notice is shown after both accepted and rejected codes.
        MsgBox("If the set of features has been changed with new Authorization Code, then " & Me.ProductName & " must be restarted to make changes effective.")

    End Sub

    ''' <summary>
    ''' Empties NetworkDrive's nvtemp folder with one progress pass for files and another for
    ''' directories. Files go first, so the second pass removes only the folder tree.
    ''' </summary>
    Private Sub cmdClnDBtemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClnDBtemp.Click

        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor
        frmProgress.Text = "Deleting temporary 'view-only' files..."
        ' The maximum is the item count plus 2 while the value starts at 1. For example, 5 files
        ' give a maximum of 7 and a final value of 6, staying in range.
        frmProgress.Prog1.Maximum = My.Computer.FileSystem.GetFiles(NetworkDrive & "nvtemp\", FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count + 2
        frmProgress.Prog1.Value = 1
        frmProgress.Show()
        frmProgress.Height = 58
        System.Windows.Forms.Application.DoEvents()

        For Each tmp1 As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "nvtemp\", FileIO.SearchOption.SearchAllSubDirectories, "*.*")

            File.Delete(tmp1)
            frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
            System.Windows.Forms.Application.DoEvents()

        Next

        frmProgress.Text = "Deleting temporary 'view-only' directories..."
        frmProgress.Prog1.Maximum = My.Computer.FileSystem.GetDirectories(NetworkDrive & "nvtemp\", FileIO.SearchOption.SearchAllSubDirectories, "*.*").Count + 2
        frmProgress.Prog1.Value = 1
        System.Windows.Forms.Application.DoEvents()

        For Each tmp1 As String In My.Computer.FileSystem.GetDirectories(NetworkDrive & "nvtemp\", FileIO.SearchOption.SearchAllSubDirectories, "*.*")

            ' Folders are deleted recursively. Nested folders listed after their parent are
            ' already gone, and the errors this raises are passed over.
            Directory.Delete(tmp1, True)
            frmProgress.Prog1.Value = frmProgress.Prog1.Value + 1
            System.Windows.Forms.Application.DoEvents()

        Next

        frmProgress.Close()
        Cursor.Current = Cursors.Default

    End Sub

End Class
