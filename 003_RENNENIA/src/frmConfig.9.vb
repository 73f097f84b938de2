' Builds log views and drives the configuration screen's reorder, document-type and image
' controls. MakeLogList loads a log file into the hidden frmNull.lstFile, parses each line for its
' log type into a seven-slot row, and fills and sorts frmMyECOs.Grid. The move-up/down handlers
' swap neighbouring entries in lstStat (kept index-aligned with lstColor), lstCategory, lstSrcCode
' and lstComp, enabling the opposite button and an apply button. Document-type handlers edit the
' shared doc array through filldocarray and swapbuttons, then call savedocfile, clearall and
' refreshdocs in that order so the screen is redrawn from the saved data. The image handlers copy
' a chosen file into the CONFIG folder under NetworkDrive and display it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO

Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows a log in frmMyECOs.Grid. logtype picks ACTIVITY, IMPORT or SIGNIN parsing; any other
    ''' value still loads the file and shows the form, but with an empty grid and unchanged headers.
    ''' </summary>
    Public Sub MakeLogList(ByRef logfile As String, ByVal logtype As String)
        Dim i As Integer
        ' Rows.Add takes the array's values as cells by position (slot n goes to column n). Slots
        ' 2 and 6 are never assigned, so those cells stay empty. The array is reused for every
        ' row, so each branch must overwrite every slot it uses.
        Dim adddt() As Object = New Object(6) {}

        ' With Resume Next, a failing line (for example CDate on odd text) is skipped and the row
        ' is still added with whatever slots were filled.
        On Error Resume Next
        ' The grid is cleared before the existence check, so a missing file leaves an empty grid
        ' and the form is not shown.
        frmMyECOs.Grid.Rows.Clear()
        If File.Exists(logfile) = False Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the possibly long file load.
        Application.DoEvents()
        ' Every branch below parses the lines that LoadfiletoList placed in frmNull.lstFile, not
        ' the file itself.
        LoadfiletoList(logfile, frmNull.lstFile)
        Dim mstr, adstr As String
        Dim ww As Integer
        Dim tempstr As String
        Dim tempstr2 As String
        Dim tempstr3 As String
        Dim enddate As String
        ' The file's modified time goes into the window title as the log's end date.
        enddate = GetFileDateModified(logfile)
        frmMyECOs.Grid.MultiSelect = True
        Select Case logtype
            Case "ACTIVITY"
                frmMyECOs.Text = "Document activity log, end date: " & enddate
                frmMyECOs.Grid.Columns(0).HeaderText = "User"
                frmMyECOs.Grid.Columns(1).HeaderText = "Date/Time"
                frmMyECOs.Grid.Columns(3).HeaderText = "Action"
                frmMyECOs.Grid.Columns(4).HeaderText = "Item"
                frmMyECOs.Grid.Columns(5).HeaderText = "Part Number"
                frmMyECOs.Grid.Columns(2).Visible = False
                frmMyECOs.Grid.Columns(4).Visible = True
                frmMyECOs.Grid.Columns(5).Visible = True
                ' Lines are read from last to first, but the final Sort by Dt decides the
                ' displayed order.
                For i = frmNull.lstFile.Items.Count - 1 To 0 Step -1
                    ' ACTIVITY lines are split by GetLineArg: fields 1 to 4 go to slots 0, 3, 4
                    ' and 5 (User, Action, Item, Part Number), and field 5 holds the timestamp.
                    mstr = frmNull.lstFile.Items(i).ToString
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(0). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    adddt(0) = GetLineArg(mstr, 1)
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(3). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    adddt(3) = GetLineArg(mstr, 2)
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(4). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    adddt(4) = GetLineArg(mstr, 3)
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(5). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    adddt(5) = GetLineArg(mstr, 4)
                    adstr = GetLineArg(mstr, 5)
                    ' Slot 1 is reset on each row, so a timestamp without a slash gives an empty
                    ' date cell instead of repeating the previous row's date.
                    adddt(1) = Nothing
                    ' The timestamp has the form A/B/C/T. The scan from the right finds the last
                    ' slash and replaces it with a space, so CDate sees "A/B/C T". For a
                    ' 19-character value whose last slash is at position 11, Left keeps 10
                    ' characters and Right keeps 8.
                    For ww = Len(adstr) To 1 Step -1
                        If Mid(adstr, ww, 1) = "/" Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object adddt(1). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            adddt(1) = CDate(VB.Left(adstr, ww - 1) & " " & VB.Right(adstr, Len(adstr) - ww))

                            Exit For
                        End If
                    Next ww
                    ' One grid row is added per log line, including lines whose fields were not
                    ' found.
                    frmMyECOs.Grid.Rows.Add(adddt)
                    ' The wait cursor is set again on each row because Cursor.Current can revert
                    ' when messages are processed.
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Next i
            Case "IMPORT"
                frmMyECOs.Text = "File import log, end date: " & enddate
                frmMyECOs.Grid.Columns(0).HeaderText = "User"
                frmMyECOs.Grid.Columns(4).HeaderText = "Imported From"
                frmMyECOs.Grid.Columns(1).HeaderText = "Date/Time"
                frmMyECOs.Grid.Columns(2).HeaderText = "Time"
                frmMyECOs.Grid.Columns(3).HeaderText = "Part Number"
                frmMyECOs.Grid.Columns(2).Visible = False
                frmMyECOs.Grid.Columns(4).Visible = True
                frmMyECOs.Grid.Columns(5).Visible = False
                For i = frmNull.lstFile.Items.Count - 1 To 0 Step -1
                    ' IMPORT lines are uppercased first, so every parsed value appears in capitals
                    ' and the markers searched for are written in capitals.
                    mstr = UCase(frmNull.lstFile.Items(i).ToString)
                    ' The first field is appended directly after the source path in column 4, with
                    ' no separator.
                    tempstr = GetLineArg(mstr, 1)
                    tempstr2 = "TRANSFERRED FROM: "
                    ' Each GetRightOf trims mstr past a marker, so the calls must stay in this
                    ' order: FROM, then TO, then the first ", ", then ", BY: ". Reordering them
                    ' would search the wrong remainder.
                    mstr = GetRightOf(mstr, tempstr2)
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(4). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    tempstr2 = " TO: "
                    adddt(4) = GetLeftOf(mstr, tempstr2) & tempstr
                    tempstr2 = " TO: "
                    mstr = GetRightOf(mstr, tempstr2)
                    tempstr2 = ", "
                    ' The destination path runs up to the first comma. Only its file name without
                    ' extension goes to the Part Number column.
                    tempstr3 = GetLeftOf(mstr, tempstr2)
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(3). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    adddt(3) = GetFileWithoutExtension(getfilefrompath(tempstr3))
                    tempstr2 = ", "
                    mstr = GetRightOf(mstr, tempstr2)
                    tempstr2 = ", BY: "
                    ' The text between that comma and ", BY: " is the timestamp, parsed with the
                    ' same last-slash rule as ACTIVITY.
                    adstr = GetLeftOf(mstr, tempstr2)
                    adddt(1) = Nothing
                    For ww = Len(adstr) To 1 Step -1
                        If Mid(adstr, ww, 1) = "/" Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object adddt(1). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            adddt(1) = CDate(VB.Left(adstr, ww - 1) & " " & VB.Right(adstr, Len(adstr) - ww))
                            Exit For
                        End If
                    Next ww
                    ' The user name is everything after ", BY: " in the remainder.
                    tempstr2 = ", BY: "
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(0). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    adddt(0) = GetRightOf(mstr, tempstr2)
                    frmMyECOs.Grid.Rows.Add(adddt)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Next i
            Case "SIGNIN"
                frmMyECOs.Text = "User signin log, end date: " & enddate
                frmMyECOs.Grid.Columns(0).HeaderText = "User"
                frmMyECOs.Grid.Columns(3).HeaderText = "Workstation"
                frmMyECOs.Grid.Columns(1).HeaderText = "Date/Time"
                frmMyECOs.Grid.Columns(2).HeaderText = "Time"
                frmMyECOs.Grid.Columns(4).HeaderText = "IN/OUT"
                frmMyECOs.Grid.Columns(2).Visible = False
                frmMyECOs.Grid.Columns(5).Visible = False
                ' prevuser is declared but not read by this loop.
                Dim prevuser As String = ""
                For i = frmNull.lstFile.Items.Count - 1 To 0 Step -1
                    ' SIGNIN lines are uppercased and parsed by fixed markers. The part before "
                    ' LOGGED" is a quoted user name, and Mid drops its first and last characters:
                    ' for "'USER1'" (length 7), Mid(…, 2, 5) gives "USER1".
                    mstr = UCase(frmNull.lstFile.Items(i).ToString)
                    tempstr2 = " LOGGED"
                    tempstr = GetLeftOf(mstr, tempstr2)
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(0). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    adddt(0) = Mid(tempstr, 2, Len(tempstr) - 2)
                    tempstr2 = "LOGGED "
                    mstr = GetRightOf(mstr, tempstr2)
                    ' Only a remainder starting with "IN" counts as a sign-in; anything else,
                    ' including a missing marker, is shown as OUT.
                    If VB.Left(mstr, 2) = "IN" Then
                        'UPGRADE_WARNING: Couldn't resolve default property of object adddt(4). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        adddt(4) = "IN"
                    Else
                        'UPGRADE_WARNING: Couldn't resolve default property of object adddt(4). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        adddt(4) = "OUT"
                    End If
                    ' The workstation name lies between "WORKSTATION '" and "' ON ", and the text
                    ' after "' ON " is the timestamp.
                    tempstr2 = "WORKSTATION '"
                    mstr = GetRightOf(mstr, tempstr2)
                    tempstr2 = "' ON "
                    'UPGRADE_WARNING: Couldn't resolve default property of object adddt(3). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    adddt(3) = GetLeftOf(mstr, tempstr2)
                    tempstr2 = "' ON "
                    adstr = GetRightOf(mstr, tempstr2)
                    adddt(1) = Nothing
                    For ww = Len(adstr) To 1 Step -1
                        If Mid(adstr, ww, 1) = "/" Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object adddt(1). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            adddt(1) = CDate(VB.Left(adstr, ww - 1) & " " & VB.Right(adstr, Len(adstr) - ww))
                            Exit For
                        End If
                    Next ww
                    frmMyECOs.Grid.Rows.Add(adddt)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Next i
        End Select
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        frmMyECOs.Show()
        ' The grid is shown first and then sorted on the Dt column, newest first, so parsed
        ' date/time order replaces file order.
        frmMyECOs.Grid.Sort(frmMyECOs.Dt, System.ComponentModel.ListSortDirection.Descending)
        frmMyECOs.WindowState = System.Windows.Forms.FormWindowState.Normal
        frmMyECOs.Focus()
    End Sub
	''' <summary>
	''' Swaps the selected lstStat entry with the one below it by moving the lower entry up one
	''' place. lstColor gets the same remove and insert so each colour stays at its status's index.
	''' </summary>
	Private Sub Command10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command10.Click
		On Error Resume Next
		Dim movedown As Integer
		Dim replace1, replace2 As String
		Command13.Enabled = True
		movedown = lstStat.SelectedIndex + 1
		replace1 = lstStat.Items(movedown).ToString
		lstStat.Items.RemoveAt(movedown)
		lstStat.Items.Insert(movedown - 1, replace1)
		replace2 = lstColor.Items(movedown).ToString
		lstColor.Items.RemoveAt(movedown)
		lstColor.Items.Insert(movedown - 1, replace2)
		cmdStatApply.Enabled = True
		' The button turns off when the selection is above index 3 or at or past the
		' second-to-last entry. This mirrors Command13, which stops below index 4, so the top
		' entries are not moved by these buttons.
		If lstStat.SelectedIndex < 3 Or lstStat.SelectedIndex > lstStat.Items.Count - 2 Then Command10.Enabled = False
	End Sub
	
	''' <summary>
	''' Moves the entry above the lstCategory selection down one place, which swaps the two. Both
	''' the category apply and cancel buttons are enabled.
	''' </summary>
	Private Sub Command11_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command11.Click
		On Error Resume Next
		Dim tempname As String
		Dim movedown As Integer
		Command12.Enabled = True
		movedown = lstCategory.SelectedIndex - 1
		tempname = lstCategory.Items(movedown).ToString
		lstCategory.Items.RemoveAt(movedown)
		lstCategory.Items.Insert(movedown + 1, tempname)
		cmdCatApply.Enabled = True
		cmdCatCancel.Enabled = True
		If lstCategory.SelectedIndex < 1 Then Command11.Enabled = False
	End Sub
	
	''' <summary>
	''' Moves the entry below the lstCategory selection up one place, the downward counterpart of
	''' Command11.
	''' </summary>
	Private Sub Command12_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command12.Click
		On Error Resume Next
		Dim tempname As String
		Dim movedown As Integer
		Command11.Enabled = True
		movedown = lstCategory.SelectedIndex + 1
		tempname = lstCategory.Items(movedown).ToString
		lstCategory.Items.RemoveAt(movedown)
		lstCategory.Items.Insert(movedown - 1, tempname)
		cmdCatApply.Enabled = True
		cmdCatCancel.Enabled = True
		If lstCategory.SelectedIndex > lstCategory.Items.Count - 2 Then Command12.Enabled = False
	End Sub
	
	''' <summary>
	''' Swaps the selected lstStat entry with the one above it. Both lists have their item removed
	''' before either insert, and the two use the same indices, so lstColor stays aligned with
	''' lstStat.
	''' </summary>
	Private Sub Command13_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command13.Click
		On Error Resume Next
		Dim movedown As Integer
		Dim replace1, replace2 As String
		Command10.Enabled = True
		movedown = lstStat.SelectedIndex - 1
		replace1 = lstStat.Items(movedown).ToString
		replace2 = lstColor.Items(movedown).ToString
		lstColor.Items.RemoveAt(movedown)
		lstStat.Items.RemoveAt(movedown)
		lstColor.Items.Insert(movedown + 1, replace2)
		lstStat.Items.Insert(movedown + 1, replace1)
		cmdStatApply.Enabled = True
		If lstStat.SelectedIndex < 4 Then Command13.Enabled = False
	End Sub
	
	''' <summary>
	''' Swaps the selected lstSrcCode entry with the one below. This list shares cmdStatApply with
	''' the status list.
	''' </summary>
	Private Sub Command14_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command14.Click
		On Error Resume Next
		Dim movedown As Integer
		Dim replace1 As String
		Command9.Enabled = True
		movedown = lstSrcCode.SelectedIndex + 1
		replace1 = lstSrcCode.Items(movedown).ToString
		lstSrcCode.Items.RemoveAt(movedown)
		lstSrcCode.Items.Insert(movedown - 1, replace1)
		cmdStatApply.Enabled = True
		If lstSrcCode.SelectedIndex < 4 Or lstSrcCode.SelectedIndex > lstSrcCode.Items.Count - 2 Then Command14.Enabled = False
	End Sub
	
	''' <summary>
	''' Swaps the selected lstComp entry with the one above. Command18 is the downward counterpart,
	''' and each re-enables the other.
	''' </summary>
	Private Sub Command15_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command15.Click
		On Error Resume Next
		Dim movedown As Integer
		Dim replace1 As String
		Command18.Enabled = True
		movedown = lstComp.SelectedIndex - 1
		replace1 = lstComp.Items(movedown).ToString
		lstComp.Items.RemoveAt(movedown)
		lstComp.Items.Insert(movedown + 1, replace1)
		cmdStatApply.Enabled = True
		If lstComp.SelectedIndex < 1 Then Command15.Enabled = False
	End Sub
	
	Private Sub Command18_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command18.Click
		On Error Resume Next
		Dim movedown As Integer
		Dim replace1 As String
		Command15.Enabled = True
		movedown = lstComp.SelectedIndex + 1
		replace1 = lstComp.Items(movedown).ToString
		lstComp.Items.RemoveAt(movedown)
		lstComp.Items.Insert(movedown - 1, replace1)
		cmdStatApply.Enabled = True
		If lstComp.SelectedIndex > lstComp.Items.Count - 2 Then Command18.Enabled = False
	End Sub
	
	''' <summary>
	''' Moves a document type up. doclstindex is decremented so it follows the moved entry, and
	''' swapbuttons exchanges the doc rows. The list is rebuilt from doc after saving, so the doc
	''' swap is what actually reorders it.
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		On Error Resume Next
		If lstButtons.SelectedIndex > 0 Then
			doclstindex = doclstindex - 1
			swapbuttons(lstButtons.SelectedIndex, (lstButtons.SelectedIndex - 1))
			savedocfile()
			clearall()
			refreshdocs()
		End If
		If lstButtons.SelectedIndex < 1 Then Command2.Enabled = False
	End Sub
	
	''' <summary>
	''' Moves a document type down, the mirror of Command2. The guard stops at the last list entry.
	''' </summary>
	Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
		On Error Resume Next
		If lstButtons.SelectedIndex < lstButtons.Items.Count - 1 Then
			doclstindex = doclstindex + 1
			swapbuttons(lstButtons.SelectedIndex, (lstButtons.SelectedIndex + 1))
			savedocfile()
			clearall()
			refreshdocs()
		End If
		If lstButtons.SelectedIndex > lstButtons.Items.Count - 2 Then Command3.Enabled = False
	End Sub
	
	''' <summary>
	''' Stores the edited document type once checkminfields passes. The Tag is set back to "+"
	''' (Command6 treats "&lt;" as an add in progress) and the tooltips are reset. The form fields
	''' are written into doc row butindex, re-sorted, saved, then reloaded from the file and
	''' redrawn.
	''' </summary>
	Private Sub Command4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command4.Click
		On Error Resume Next
		If checkminfields() = False Then Exit Sub
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		CmdAdd.Tag = "+"
		stopflashbuttons()
		ToolTip1.SetToolTip(CmdAdd, "Add Document Type")
		ToolTip1.SetToolTip(Command6, "Delete Document Type")
        CmdAdd.Enabled = True
        filldocarray(butindex)
        resortdocs()
        savedocfile()
        clearall()
        loaddocfile()
        refreshdocs()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the form's fields into doc(buttontodo, set, slot). Set 0 takes the A controls plus
    ''' the shared fields (slots 0, 1, 13, 16–18); set 1 takes the B controls. Slots 10 and 12 are
    ''' not written and keep their previous values.
    ''' </summary>
    Public Sub filldocarray(ByRef buttontodo As Integer)
        On Error Resume Next
        ' Only the first character of the document type text is stored.
        doc(buttontodo, 0, 0) = VB.Left(cmbDocType.Text, 1)
        doc(buttontodo, 0, 1) = txtDefBut.Text
        ' Check states are stored as text: Checked (1) becomes " 1" from Str, and Trim turns it
        ' into "1". Unchecked gives "0" and Indeterminate gives "2".
        doc(buttontodo, 0, 13) = Trim(Str(chkAllEdit.CheckState))
        doc(buttontodo, 0, 16) = Trim(Str(chkAllView.CheckState))
        doc(buttontodo, 0, 17) = Trim(Str(chkVwRdOnly.CheckState))
        doc(buttontodo, 0, 18) = Trim(Str(chkDocExcl.CheckState))
        doc(buttontodo, 0, 19) = Trim(Str(chkbyRefA.CheckState))
        doc(buttontodo, 0, 4) = cmbADocDir.Text
        doc(buttontodo, 0, 2) = txtAButLbl.Text
        doc(buttontodo, 0, 3) = txtAPath.Text
        doc(buttontodo, 0, 8) = txtAExec.Text
        doc(buttontodo, 0, 5) = txtAExt1.Text
        doc(buttontodo, 0, 6) = txtAExt2.Text
        doc(buttontodo, 0, 7) = txtAExt3.Text
        doc(buttontodo, 0, 9) = txtAView.Text
        doc(buttontodo, 0, 11) = txtACopy.Text
        doc(buttontodo, 0, 14) = Trim(Str(chkA9.CheckState))
        doc(buttontodo, 0, 15) = Trim(Str(chkA10.CheckState))
        doc(buttontodo, 1, 19) = Trim(Str(chkbyRefB.CheckState))
        doc(buttontodo, 1, 4) = cmbBDocDir.Text
        doc(buttontodo, 1, 2) = txtBButLbl.Text
        doc(buttontodo, 1, 3) = txtBPath.Text
        doc(buttontodo, 1, 8) = txtBExec.Text
        doc(buttontodo, 1, 5) = txtBExt1.Text
        doc(buttontodo, 1, 6) = txtBExt2.Text
        doc(buttontodo, 1, 7) = txtBExt3.Text
        doc(buttontodo, 1, 9) = txtBView.Text
        doc(buttontodo, 1, 11) = txtBCopy.Text
        doc(buttontodo, 1, 14) = Trim(Str(chkB9.CheckState))
        doc(buttontodo, 1, 15) = Trim(Str(chkB10.CheckState))
    End Sub

    ''' <summary>
    ''' Finds the doc rows whose name (slot 0,1) matches the two list entries by scanning rows 0 to
    ''' 20. If a name appears more than once, the last match wins. A name that is not found leaves
    ''' its index at 0.
    ''' </summary>
    Sub swapbuttons(ByRef abut As Integer, ByRef bbut As Integer)
        Dim acount, bcount, zz As Short
        Dim swap(2, 20) As String
        On Error Resume Next
        For zz = 0 To 20
            If lstButtons.Items(abut).ToString = doc(zz, 0, 1) Then acount = zz
            If lstButtons.Items(bbut).ToString = doc(zz, 0, 1) Then bcount = zz
        Next zz
        ' Both sets (0 and 1) of slots 0 to 19 are exchanged between the two rows through the
        ' temporary array. Slot 20 is not exchanged.
        For zz = 0 To 19
            swap(0, zz) = doc(acount, 0, zz)
            swap(1, zz) = doc(acount, 1, zz)
            doc(acount, 0, zz) = doc(bcount, 0, zz)
            doc(acount, 1, zz) = doc(bcount, 1, zz)
            doc(bcount, 0, zz) = swap(0, zz)
            doc(bcount, 1, zz) = swap(1, zz)
        Next zz
    End Sub

    ''' <summary>
    ''' Picks an image file, copies it into NetworkDrive's CONFIG folder and shows it in Picture2.
    ''' The folder it was picked from is saved to the current user's registry so the next dialog
    ''' starts there.
    ''' </summary>
    Private Sub Command5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Picture2Path.Click
        Dim result As System.Windows.Forms.DialogResult
        Dim setimage, imgfil As String
        On Error Resume Next
        If Trim(LastImportPath) = "" Then LastImportPath = LocalDataPath
        diaImportOpen.Title = "Select image file for 1st custom reference button in Main PDM Window"
        diaImportOpen.InitialDirectory = LastImportPath
        diaImportOpen.Filter = "JPG files (*.jpg)|*.jpg|" & "GIF files (*.gif)|*.gif|" & "Icon files (*.ico)|*.ico"
        diaImportOpen.FileName = ""
        result = diaImportOpen.ShowDialog
        If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        setimage = diaImportOpen.FileName
        If setimage = "" Then Exit Sub
        LastImportPath = getpathfromfile(setimage)
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", LastImportPath)
        imgfil = getfilefrompath(setimage)
        ' An image of the same name already in CONFIG is replaced only after the user confirms.
        If File.Exists(NetworkDrive & "CONFIG\" & imgfil) Then
            Dim mbret As MsgBoxResult
            mbret = MsgBox("This image name is already being used for 1st custom reference button.  Overwrite?", MsgBoxStyle.YesNo)
            If mbret = MsgBoxResult.No Then Exit Sub
        End If
        ' The old image is disposed and released before the copy because Image.FromFile keeps its
        ' file open, and the copy may overwrite that same file.
        If Picture2.Image IsNot Nothing Then Picture2.Image.Dispose()
        Picture2.Image = Nothing
        CpyFileOverwrite(setimage, NetworkDrive & "CONFIG\" & imgfil, True)
        txtPDMImg.Text = NetworkDrive & "CONFIG\" & imgfil
        ' Backslashes are swapped for the platform's directory separator before the file is
        ' loaded.
        If txtPDMImg.Text <> "" Then Picture2.Image = System.Drawing.Image.FromFile(txtPDMImg.Text.Replace("\", IO.Path.DirectorySeparatorChar))
        cmdOrgApply.Enabled = True
    End Sub

    ''' <summary>
    ''' While an add is in progress (Tag "&lt;"), this button cancels it by redrawing without
    ''' deleting. Otherwise it asks for confirmation and deletes the selected document type.
    ''' </summary>
    Private Sub Command6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command6.Click
        On Error Resume Next
        Dim zz As Short
        If CmdAdd.Tag.ToString = "<" Then
            clearall()
            refreshdocs()
            ToolTip1.SetToolTip(Command6, "Delete Document Type")
        Else
            Dim result As Microsoft.VisualBasic.MsgBoxResult
            result = MsgBox("Confirm deletion of '" & doc(butindex, 0, 1) & "' Document Type?", MsgBoxStyle.YesNo)
            If result = MsgBoxResult.No Then
                lstButtons.Focus()
                Exit Sub
            End If
            'UPGRADE_WARNING: Lower bound of collection lstButtons.Items has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AD8F-475D-8FC9-4BC49DC37E5D"'
            For zz = 0 To 20
                'UPGRADE_WARNING: Lower bound of collection lstButtons.Items has changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AD8F-475D-8FC9-4BC49DC37E5D"'
                If lstButtons.Items(lstButtons.SelectedIndex).ToString = doc(zz, 0, 1) Then
                    ' Deletion blanks the row's name, then re-sorts, saves and redraws. Exit For
                    ' means only the first row with a matching name is cleared.
                    doc(zz, 0, 1) = ""
                    resortdocs()
                    savedocfile()
                    clearall()
                    refreshdocs()
                    Exit For
                End If
            Next zz
        End If
    End Sub

    ''' <summary>
    ''' Same dialog flow as the Picture2 handler, but for Picture1 and txtLoginImg. An image of the
    ''' same name already in CONFIG is reused without copying or asking.
    ''' </summary>
    Private Sub Command7_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command7.Click
        Dim result As System.Windows.Forms.DialogResult
        Dim setimage, imgfil As String
        On Error Resume Next
        If Trim(LastImportPath) = "" Then LastImportPath = LocalDataPath
        diaImportOpen.Title = "Select image file for PDM Login Window"
        diaImportOpen.InitialDirectory = LastImportPath
        diaImportOpen.Filter = "JPG files (*.jpg)|*.jpg|" & "GIF files (*.gif)|*.gif|" & "Icon files (*.ico)|*.ico"
        diaImportOpen.FileName = ""
        result = diaImportOpen.ShowDialog
        If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        setimage = diaImportOpen.FileName
        If setimage = "" Then Exit Sub
        LastImportPath = getpathfromfile(setimage)
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastImportPath", LastImportPath)
        imgfil = getfilefrompath(setimage)
        If Not File.Exists(NetworkDrive & "CONFIG\" & imgfil) Then
            CpyFileOverwrite(setimage, NetworkDrive & "CONFIG\" & imgfil, True)
        End If
        txtLoginImg.Text = NetworkDrive & "CONFIG\" & imgfil
        If txtLoginImg.Text <> "" Then Picture1.Image = System.Drawing.Image.FromFile(txtLoginImg.Text.Replace("\", IO.Path.DirectorySeparatorChar))
        cmdOrgApply.Enabled = True
    End Sub

    ''' <summary>
    ''' frmDirBrowse is shown modally and leaves the chosen folder in DirBrowsePath. An empty result
    ''' leaves txtEngGuide unchanged.
    ''' </summary>
    Private Sub Command8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command8.Click
        On Error Resume Next
        Dim showpath As String
        Dim pos As Short
        frmDirBrowse.ShowDialog()
        If DirBrowsePath = "" Then Exit Sub
        showpath = DirBrowsePath
        If Len(showpath) < 1 Then Exit Sub
        ' pos is still 0 here, so Right returns all Len characters and txtEngGuide receives the
        ' whole chosen path.
        showpath = VB.Right(showpath, Len(showpath) - pos)
        txtEngGuide.Text = showpath
        cmdOrgApply.Enabled = True
    End Sub

End Class
