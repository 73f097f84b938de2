''' <summary>
''' Lets the user choose which company database folder the program works against, listing entries
''' read from dblist.dat in the CONFIG folder of the current NetworkDrive. Loading the form fills
''' the grid through UpdateDBGrid, which bolds and selects the row whose path matches NetworkDrive.
''' Clicking a cell moves focus to the Go button, and double-clicking a cell acts like pressing it.
''' Go switches NetworkDrive to the selected path, first copying into that folder's CONFIG any
''' needed files it lacks, then stores the choice and the show-again setting in the registry. The
''' globals NetworkDrive and DBName carry the choice to the rest of the program.
''' </summary>
Public Class FRMDBSEL

    Public Sub UpdateDBGrid()
        Dim lRowIndex As Integer
        Dim sLine As String
        Dim varTemp(3) As Object
        Dim bSampleDBSet As Boolean

        On Error Resume Next

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        gridDB.Rows.Clear()

        If IO.Directory.Exists(NetworkDrive & "CONFIG\") = True Then
            ' A missing list is only created for a path containing "\SAMPLEDB" (case-sensitive).
            ' It is one line holding CmpnyNm and NetworkDrive, so the sample database lists
            ' itself.
            If IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") = False Then
                'Missing dblist.dat file in our Sample DB location, create it
                If InStr(NetworkDrive, "\SAMPLEDB", CompareMethod.Binary) > 0 Then
                    WriteFileLine(NetworkDrive & "CONFIG\dblist.dat", CmpnyNm & TB & NetworkDrive, False)
                End If
            End If
        End If

        'call the new dblist file:
        LoadfiletoList(NetworkDrive & "CONFIG\dblist.dat", Me.lstfile)

        bSampleDBSet = False

        For lRowIndex = 0 To lstfile.Items.Count - 1
            sLine = lstfile.Items(lRowIndex).ToString
            varTemp(0) = Trim(GetLineArg(sLine, 1)) 'Company Name
            varTemp(1) = Trim(GetLineArg(sLine, 2)) 'Company Path
            ' An entry whose name and path are both "SAMPLE" points at the local sample folder.
            ' For example, with LocalDataPath "C:\Data\" the row shows "SAMPLE DB" and
            ' "C:\Data\SAMPLEDB\".
            If varTemp(0).ToString = "SAMPLE" And varTemp(1).ToString = "SAMPLE" Then
                varTemp(0) = "SAMPLE DB"
                varTemp(1) = LocalDataPath & "SAMPLEDB\"
                bSampleDBSet = True
            End If
            ' "CONFIG\" is appended directly, so a path must end in a backslash to pass this
            ' check. Blank entries and folders without CONFIG are dropped.
            If varTemp(0).ToString <> "" And varTemp(1).ToString <> "" And IO.Directory.Exists(varTemp(1).ToString & "CONFIG\") = True Then
                gridDB.Rows.Add(varTemp)
                ' The path is compared with NetworkDrive ignoring case, so the active database
                ' shows in bold.
                If UCase(varTemp(1).ToString) = Trim(UCase(NetworkDrive)) Then
                    gridDB.Rows(gridDB.Rows.Count - 1).Cells(0).Style.Font = New Font("Arial", 8, FontStyle.Bold)
                    gridDB.Rows(gridDB.Rows.Count - 1).Cells(1).Style.Font = New Font("Arial", 8, FontStyle.Bold)
                Else
                    gridDB.Rows(gridDB.Rows.Count - 1).Cells(0).Style.Font = New Font("Arial", 8, FontStyle.Regular)
                    gridDB.Rows(gridDB.Rows.Count - 1).Cells(1).Style.Font = New Font("Arial", 8, FontStyle.Regular)
                End If
            End If
        Next
        ' The grid's automatic selection is cleared so that only the row for the current drive
        ' ends up selected. If no row matches, nothing is selected and Go just closes the form.
        If gridDB.SelectedRows.Count > 0 Then gridDB.Rows(gridDB.SelectedRows(0).Index).Selected = False
        For lRowIndex = 0 To gridDB.Rows.Count - 1
            If Trim(UCase(gridDB.Rows(lRowIndex).Cells(1).Value.ToString)) = Trim(UCase(NetworkDrive)) Then
                gridDB.Rows(lRowIndex).Selected = True
            End If
        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' With nothing to offer, the form closes at once.
        If gridDB.Rows.Count = 0 Then
            Me.Close()
        End If

    End Sub

    Private Sub FRMDBSEL_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        cmdGo.Select()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        On Error Resume Next
        End
    End Sub

    Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click
        Dim lRowIndex As Integer
        Dim sOriginalNetworkDrive As String

        On Error Resume Next

        For lRowIndex = 0 To gridDB.Rows.Count - 1
            If gridDB.Rows(lRowIndex).Selected = True Then
                If Trim(UCase(gridDB.Rows(lRowIndex).Cells(1).Value.ToString)) <> Trim(UCase(NetworkDrive)) Then
                    'Only copy stuff if this is not our current network drive
                    sOriginalNetworkDrive = Trim(UCase(gridDB.Rows(lRowIndex).Cells(1).Value.ToString))
                    ' These copies read from NetworkDrive, so they must run before it is
                    ' reassigned below. Existing files in the target are never overwritten.
                    If Not IO.File.Exists(sOriginalNetworkDrive & "CONFIG\PCHECK2.PSW") Then
                        My.Computer.FileSystem.CopyFile(NetworkDrive & "CONFIG\PCHECK2.PSW", sOriginalNetworkDrive & "CONFIG\PCHECK2.PSW")
                    End If
                    If Not IO.File.Exists(sOriginalNetworkDrive & "CONFIG\WRKSTN2.PSW") Then
                        My.Computer.FileSystem.CopyFile(NetworkDrive & "CONFIG\WRKSTN2.PSW", sOriginalNetworkDrive & "CONFIG\WRKSTN2.PSW")
                    End If
                    If IO.File.Exists(NetworkDrive & "CONFIG\dblist.dat") = True And IO.File.Exists(sOriginalNetworkDrive & "CONFIG\dblist.dat") = False Then
                        My.Computer.FileSystem.CopyFile(NetworkDrive & "CONFIG\dblist.dat", sOriginalNetworkDrive & "CONFIG\dblist.dat")
                    End If
                    NetworkDrive = sOriginalNetworkDrive
                    ' The new drive is saved under both the user and machine keys.
                    If NetworkDrive <> "" Then
                        RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "NetworkDrive", NetworkDrive)
                        RegSetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Belvofen\rennenia", "NetworkDrive", NetworkDrive)
                    End If
                End If
                ' A ticked box stores "NO", so the choice is not offered again.
                If chkDoNotShow.Checked = True Then
                    RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "ShowDBChoices", "NO")
                Else
                    RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "ShowDBChoices", "YES")
                End If
                ' DBName is saved even when the selected row is already the current drive.
                DBName = Trim(gridDB.Rows(lRowIndex).Cells(0).Value.ToString)
                RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "DBName", DBName)
                ' Only the first selected row is used.
                Exit For
            End If
        Next lRowIndex
        Me.Close()
    End Sub

    Private Sub gridDB_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridDB.CellClick
        On Error Resume Next
        cmdGo.Select()
    End Sub

    Private Sub gridDB_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridDB.CellDoubleClick
        On Error Resume Next
        cmdGo_Click(Me, e)
    End Sub

    Private Sub FRMDBSEL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next
        Me.UpdateDBGrid()
        ' The checkbox starts unticked on every load.
        Me.chkDoNotShow.Checked = False
    End Sub
End Class
