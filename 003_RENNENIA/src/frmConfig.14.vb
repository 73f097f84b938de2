' Converts the shared data tree to a standard file-naming scheme, and handles several controls on
' the configuration form. mnuSpecial_Click reads ECO, approval, compliance, assignment, BOM and
' part files from folders under NetworkDrive. It writes renamed or rewritten copies into
' "*convert" folders under LocalDataPath, and the network files are never written to. frmNull's
' two list boxes serve as shared scratch buffers: LoadfiletoList fills one, lines are edited in
' place, and WriteFileList saves it. The remaining handlers filter keystrokes, refresh the log
' list, manage the exit button and keep each txtECO box in step with its group of four checkboxes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Runs six passes in a fixed order: ECOs, approvals, compliances, assignments, BOMs, then
    ''' parts. The first four passes only rename files through ConverToDocPN. The BOM and part
    ''' passes also rewrite the first tab-delimited field of every line.
    ''' </summary>
    Public Sub mnuSpecial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSpecial.Click		
		'On Error Resume Next
        Dim i, pl As Short
		Dim MSG As Microsoft.VisualBasic.MsgBoxResult
		Dim DirFile As String
		Dim DirPN As String
		Dim Rev As String
        Dim SrcPath, filestr, ECOstr, PNstr As String
		
        ' Answering No leaves every folder untouched, because nothing is created before this
        ' check.
        MSG = MsgBox("This utility converts parts, boms, assignments, compliances, " & CmpnyECOname & "s and approval files to a standardized file name convention.  Converted files are put in " & Me.ProductName & " local path.  Continue?", MsgBoxStyle.YesNo)
		If MSG = MsgBoxResult.No Then
			Exit Sub
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' My.Computer.FileSystem.CreateDirectory does nothing if the folder already exists, so a
		' second run reuses the same output folders.
		My.Computer.FileSystem.CreateDirectory(LocalDataPath & "ecoconvert")
		
		' The ECO path is uppercased before the name is split off, so ConverToDocPN always
		' receives an uppercase base name here.
		For Each SrcPath In My.Computer.FileSystem.GetFiles(NetworkDrive & "ECO\", FileIO.SearchOption.SearchTopLevelOnly, "*.ECO")
			filestr = UCase(SrcPath)
			DirPN = getfilefrompath(filestr)
			DirFile = GetFileWithoutExtension(DirPN)
			' A file whose base name is OPEN, in any letter case, is not copied.
			If UCase(DirFile) <> "OPEN" Then
				FileCopy(filestr, LocalDataPath & "ecoconvert\" & ConverToDocPN(DirFile) & ".ECO")
			End If
			Application.DoEvents()
		Next SrcPath
		
		My.Computer.FileSystem.CreateDirectory(LocalDataPath & "ecoconvert\aprvls")
		
		' Approval names are not uppercased, unlike the ECO pass, so ConverToDocPN receives the
		' name in its on-disk case.
		For Each SrcPath In My.Computer.FileSystem.GetFiles(NetworkDrive & "ECO\APRVLS\", FileIO.SearchOption.SearchTopLevelOnly, "*.APR")
			DirPN = getfilefrompath(SrcPath)
			DirFile = GetFileWithoutExtension(DirPN)
			FileCopy(SrcPath, LocalDataPath & "ecoconvert\aprvls\" & ConverToDocPN(DirFile) & ".APR")
			Application.DoEvents()
		Next SrcPath
		
		My.Computer.FileSystem.CreateDirectory(LocalDataPath & "complianceconvert")
		
		' Compliance and assignment files are copied byte for byte; only their names pass through
		' ConverToDocPN.
		For Each SrcPath In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\Compliances\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
			DirPN = getfilefrompath(SrcPath)
			DirFile = GetFileWithoutExtension(DirPN)
			FileCopy(SrcPath, LocalDataPath & "complianceconvert\" & ConverToDocPN(DirFile) & ".DAT")
			Application.DoEvents()
		Next SrcPath
		
		My.Computer.FileSystem.CreateDirectory(LocalDataPath & "assignconvert")
		
		For Each SrcPath In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\Assignments\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
			DirPN = getfilefrompath(SrcPath)
			DirFile = GetFileWithoutExtension(DirPN)
			FileCopy(SrcPath, LocalDataPath & "assignconvert\" & ConverToDocPN(DirFile) & ".DAT")
			Application.DoEvents()
		Next SrcPath
		
		My.Computer.FileSystem.CreateDirectory(LocalDataPath & "bomconvert")
		
		' Each BOM is loaded into frmNull.lstFile, which is refilled for every file, so no lines
		' carry over from the previous BOM.
		For Each SrcPath In My.Computer.FileSystem.GetFiles(NetworkDrive & "boms\", FileIO.SearchOption.SearchTopLevelOnly, "*.BOM")
			filestr = UCase(SrcPath)
			DirPN = getfilefrompath(filestr)
			DirFile = GetFileWithoutExtension(DirPN)
			LoadfiletoList(filestr, frmNull.lstFile)
			
			' Only the text before the first TB is converted. Example: "E12<TB>R1<TB>5" becomes
			' ConverToDocPN("E12") & TB & "R1<TB>5". Every line must contain a TB; otherwise InStr
			' returns 0 and VB.Left is called with a length of -1, which raises an error.
			For i = 0 To frmNull.lstFile.Items.Count - 1
				filestr = frmNull.lstFile.Items(i).ToString
				ECOstr = VB.Left(filestr, InStr(filestr, TB) - 1)
				filestr = VB.Right(filestr, Len(filestr) - InStr(filestr, TB))
				VB6.SetItemString(frmNull.lstFile, i, ConverToDocPN(ECOstr) & TB & filestr)
			Next i
			
			' The output name is the converted BOM base name, so the BOM file name and the ECO
			' references inside it follow the same scheme.
			WriteFileList(LocalDataPath & "bomconvert\" & ConverToDocPN(DirFile) & ".BOM", frmNull.lstFile, False)
			Application.DoEvents()
		Next SrcPath
		
		My.Computer.FileSystem.CreateDirectory(LocalDataPath & "pnconvert")
		' rennenia.PRF serves as the index of parts. The first field of each of its lines names a
		' DAT file in the same folder, and it is read into the second buffer so lstFile stays free
		' for the per-part contents.
		LoadfiletoList(NetworkDrive & "parts\rennenia.PRF", frmNull.lstFileSorted)
		
		For i = 0 To frmNull.lstFileSorted.Items.Count - 1
			
			PNstr = frmNull.lstFileSorted.Items(i).ToString
			' Like the BOM pass, this requires a TB on every index line.
			PNstr = VB.Left(PNstr, InStr(PNstr, TB) - 1)
			
			' The same buffer list is reused for every part file. PNstr is the first tab-delimited
			' field of a line in rennenia.PRF, and it is not converted. The output file keeps the
			' same PNstr name.
			LoadfiletoList(NetworkDrive & "parts\" & PNstr & ".DAT", frmNull.lstFile)
			Application.DoEvents()
			
			For pl = 0 To frmNull.lstFile.Items.Count - 1
				
				filestr = frmNull.lstFile.Items(pl).ToString
				
				' This pass uses GetLeftOf/GetRightOf instead of InStr arithmetic to split the
				' line at TB.
				ECOstr = GetLeftOf(filestr, TB)
				filestr = GetRightOf(filestr, TB)
				
				' The revision is taken from the field before GetPNRoot strips it, because
				' GetPNRoot replaces ECOstr.
				Rev = GetPNRev(ECOstr)
				ECOstr = GetPNRoot(ECOstr)
				' Drops the first prfxcharlen characters of the root. For example, with
				' prfxcharlen 3, "ABC1001" becomes "1001". A root shorter than prfxcharlen makes
				' the length negative, and VB.Right then raises an error.
				ECOstr = VB.Right(ECOstr, Len(ECOstr) - prfxcharlen)
				
				' The new first field is the part file name, the prefix separator, the trimmed
				' root and, only when a revision exists, the revision separator and revision.
				' Example: PNstr "P7", root "1001", Rev "B" gives P7 & StdPrfxSepChar & "1001" &
				' StdRevSepChar & "B". An empty Rev gives P7 & StdPrfxSepChar & "1001".
				If Rev <> "" Then
					VB6.SetItemString(frmNull.lstFile, pl, PNstr & StdPrfxSepChar & ECOstr & StdRevSepChar & Rev & TB & filestr)
				Else
					VB6.SetItemString(frmNull.lstFile, pl, PNstr & StdPrfxSepChar & ECOstr & TB & filestr)
				End If
				
				Application.DoEvents()
				
			Next pl
			
			' Unlike the other passes, the output file keeps the unconverted PNstr name.
			WriteFileList(LocalDataPath & "pnconvert\" & PNstr & ".DAT", frmNull.lstFile, False)
			
		Next i
		' The wait cursor is reset only after all six passes finish.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
    ''' <summary>
    ''' HelpID is cleared first, so LaunchAdminHelp is called with no topic id set.
    ''' </summary>
    Public Sub mnuTOC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTOC.Click
        'On Error Resume Next
        HelpID = ""
        LaunchAdminHelp()

    End Sub
	
    ''' <summary>
    ''' cmdExit is a check-style button. A click sets it to Checked, and this handler immediately
    ''' resets it to Unchecked. That reset raises CheckStateChanged again, and the exit logic runs
    ''' on that second call, so a click runs it exactly once and the button never stays pressed.
    ''' </summary>
    Private Sub cmdExit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.CheckStateChanged
		'On Error Resume Next
        Dim MSG As Microsoft.VisualBasic.MsgBoxResult
		
        If cmdExit.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdExit.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub

        End If

        ' If checkmincfgs passes, the form closes normally.
        If checkmincfgs() = True Then
            Me.Close()
        Else
            MSG = MsgBox("PDM not configured yet.  Exit anyway?", MsgBoxStyle.YesNo)
            ' Yes ends the process with End, which stops execution immediately without closing
            ' forms through their normal events.
            If MSG = MsgBoxResult.Yes Then
                End
            Else
                MsgBox(configmsg)
                ' On No, configmsg is shown and the tab selected by configID is opened. A
                ' synthetic left-button click at 0,0 is then sent to TabStrip1_MouseClick, so that
                ' handler runs as if the user had clicked the tab.
                TabStrip1.SelectedIndex = configID
                Call TabStrip1_MouseClick(TabStrip1, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
            End If
        End If

    End Sub
	
	
	''' <summary>
	''' Three fixed log files each control a pair of view buttons: log.DAT controls indexes 0 and 4,
	''' xfr.DAT controls 2 and 6, and usr.DAT controls 3 and 7. Indexes 1 and 5 are not changed
	''' here. Every other .DAT file in the folder is added to lstLog.
	''' </summary>
	Public Sub LoadLogs()
		'On Error Resume Next
        Dim file As String
		Dim logfile As String
	
		
		' The list is cleared first, so repeated calls do not duplicate entries.
		lstLog.Items.Clear()
		If System.IO.File.Exists(NetworkDrive & "CONFIG\logs\log.DAT") = False Then
            cmdViewLog(0).Enabled = False
            cmdViewLog(4).Enabled = False
        Else
            cmdViewLog(0).Enabled = True
            cmdViewLog(4).Enabled = True
        End If
		If System.IO.File.Exists(NetworkDrive & "CONFIG\logs\xfr.DAT") = False Then
            cmdViewLog(2).Enabled = False
            cmdViewLog(6).Enabled = False
        Else
            cmdViewLog(2).Enabled = True
            cmdViewLog(6).Enabled = True
        End If

        If System.IO.File.Exists(NetworkDrive & "CONFIG\logs\usr.DAT") = False Then
            cmdViewLog(3).Enabled = False
            cmdViewLog(7).Enabled = False
        Else
            cmdViewLog(3).Enabled = True
            cmdViewLog(7).Enabled = True
        End If

        For Each logfile In My.Computer.FileSystem.GetFiles(NetworkDrive & "CONFIG\logs\", FileIO.SearchOption.SearchTopLevelOnly, "*.DAT")
            file = UCase(getfilefrompath(logfile))
            ' Both sides are uppercased, so the comparison ignores case; for example, "Log.dat" is
            ' also left out of the list.
            If file <> UCase("log.DAT") And file <> UCase("xfr.DAT") And file <> UCase("usr.DAT") Then
                ' Each item is the file name in its on-disk case, a TB, then the result of
                ' GetFileDateModified.
                lstLog.Items.Add(IO.Path.GetFileName(logfile) & TB & GetFileDateModified(logfile))

            End If
        Next

	End Sub

    ''' <summary>
    ''' The character is uppercased before the test, so a typed "a" is checked and inserted as "A".
    ''' A rejected key becomes Chr(0) and Handled is set, so the text box never receives it. The
    ''' other extension boxes use the same pattern.
    ''' </summary>
    Private Sub txtAExt1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAExt1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If Not filenamechars(KeyAscii) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtAExt2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAExt2.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If Not filenamechars(KeyAscii) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtAExt3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAExt3.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If Not filenamechars(KeyAscii) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtAPath_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAPath.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        ' The A path box is tested with dirnamechars, not the file-name set used by the extension
        ' boxes.
        If Not dirnamechars(KeyAscii) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtBExt1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBExt1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If Not filenamechars(KeyAscii) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtBExt2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBExt2.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If Not filenamechars(KeyAscii) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtBExt3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBExt3.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If Not filenamechars(KeyAscii) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The B path box is tested with filenamechars, the same set as the extension boxes, and is
    ''' uppercased like them.
    ''' </summary>
    Private Sub txtBPath_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBPath.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If Not filenamechars(KeyAscii) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtCat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCat.Click
        'On Error Resume Next
        cmdDelCat.Enabled = False
    End Sub


	''' <summary>
	''' Unlike the other filtered boxes, txtCat does not uppercase, so category text keeps the case
	''' the user types.
	''' </summary>
	Private Sub txtCat_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCat.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		'On Error Resume Next
		If Not filenamechars(KeyAscii) Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
	

    ''' <summary>
    ''' Does nothing in add mode, detected by Label1's text, or when no category is selected.
    ''' </summary>
    Private Sub txtCat_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCat.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        'On Error Resume Next

        If Label1.Text = "Add Category" Then Exit Sub
        If lstCategory.SelectedIndex = -1 Then Exit Sub

        'dont allow adding a category that matches another existing one
        If lstCategory.Items(lstCategory.SelectedIndex).ToString = txtCat.Text Then
            cmdUpdate.Enabled = False
        Else
            cmdUpdate.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Clicking the compliance box switches to add mode: delete is disabled and add is enabled.
    ''' </summary>
    Private Sub txtComp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtComp.Click
        'On Error Resume Next
        cmdDelComp.Enabled = False
        cmdAddComp.Enabled = True
    End Sub

    ''' <summary>
    ''' Each txtECOn box controls checkboxes n, n+5, n+10 and n+15, and every edit also marks the
    ''' ECO settings as changed by enabling cmdECOApply. Clearing the box disables and unchecks all
    ''' four checkboxes.
    ''' </summary>
    Private Sub txtECO1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO1.TextChanged
        'On Error Resume Next
        cmdECOSample.Text = txtECO1.Text
        cmdECOApply.Enabled = True
        If txtECO1.Text <> "" Then
            chkECO1.Enabled = True
            chkECO6.Enabled = True
            chkECO11.Enabled = True
            chkECO16.Enabled = True
            ' This ensures a non-empty field always has at least one option selected. Example:
            ' typing into an empty txtECO1 while all four boxes are unchecked checks chkECO16.
            If chkECO1.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO6.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO11.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO16.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                chkECO16.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        Else
            chkECO1.Enabled = False
            chkECO6.Enabled = False
            chkECO11.Enabled = False
            chkECO16.Enabled = False
            chkECO1.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO6.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO11.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO16.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' A click only mirrors the text into the sample button and does not enable cmdECOApply.
    ''' </summary>
    Private Sub txtECO1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO1.Click
        'On Error Resume Next
        cmdECOSample.Text = txtECO1.Text
    End Sub

    Private Sub txtECO2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO2.TextChanged
        'On Error Resume Next
        cmdECOSample.Text = txtECO2.Text
        cmdECOApply.Enabled = True
        If txtECO2.Text <> "" Then
            chkECO2.Enabled = True
            chkECO7.Enabled = True
            chkECO12.Enabled = True
            chkECO17.Enabled = True
            If chkECO2.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO7.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO12.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO17.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                chkECO17.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        Else
            chkECO2.Enabled = False
            chkECO7.Enabled = False
            chkECO12.Enabled = False
            chkECO17.Enabled = False
            chkECO2.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO7.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO12.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO17.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub txtECO2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO2.Click
        'On Error Resume Next
        cmdECOSample.Text = txtECO2.Text
    End Sub

    Private Sub txtECO3_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO3.TextChanged
        'On Error Resume Next
        cmdECOSample.Text = txtECO3.Text
        cmdECOApply.Enabled = True
        If txtECO3.Text <> "" Then
            chkECO3.Enabled = True
            chkECO8.Enabled = True
            chkECO13.Enabled = True
            chkECO18.Enabled = True
            If chkECO3.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO8.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO13.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO18.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                chkECO18.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        Else
            chkECO3.Enabled = False
            chkECO8.Enabled = False
            chkECO13.Enabled = False
            chkECO18.Enabled = False
            chkECO3.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO8.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO13.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO18.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub txtECO3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO3.Click
        'On Error Resume Next
        cmdECOSample.Text = txtECO3.Text
    End Sub

    Private Sub txtECO4_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO4.TextChanged
        'On Error Resume Next
        cmdECOSample.Text = txtECO4.Text
        cmdECOApply.Enabled = True
        If txtECO4.Text <> "" Then
            chkECO4.Enabled = True
            chkECO9.Enabled = True
            chkECO14.Enabled = True
            chkECO19.Enabled = True
            If chkECO4.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO9.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO14.CheckState = System.Windows.Forms.CheckState.Unchecked And chkECO19.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                chkECO19.CheckState = System.Windows.Forms.CheckState.Checked
            End If
        Else
            chkECO4.Enabled = False
            chkECO9.Enabled = False
            chkECO14.Enabled = False
            chkECO19.Enabled = False
            chkECO4.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO9.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO14.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO19.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub txtECO4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO4.Click
        'On Error Resume Next
        cmdECOSample.Text = txtECO4.Text
    End Sub

    ''' <summary>
    ''' Unlike fields one to four, field five has no default: after typing, all four of its
    ''' checkboxes can stay unchecked.
    ''' </summary>
    Private Sub txtECO5_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtECO5.TextChanged
        'On Error Resume Next
        cmdECOSample.Text = txtECO5.Text
        cmdECOApply.Enabled = True
        If txtECO5.Text <> "" Then
            chkECO5.Enabled = True
            chkECO10.Enabled = True
            chkECO15.Enabled = True
            chkECO20.Enabled = True
        Else
            chkECO5.Enabled = False
            chkECO10.Enabled = False
            chkECO15.Enabled = False
            chkECO20.Enabled = False
            chkECO5.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO10.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO15.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkECO20.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Any key release enables cmdEmailApply, including keys that do not change the text.
    ''' </summary>
    Private Sub txtFrom_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtFrom.KeyUp
        'On Error Resume Next
        cmdEmailApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Any key release in the location box enables cmdCompApply.
    ''' </summary>
    Private Sub txtLocation_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtLocation.KeyUp
        'On Error Resume Next
        cmdCompApply.Enabled = True
    End Sub
End Class
