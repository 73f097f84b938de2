' Handles the configuration form's list editing and Apply actions. The status, category, ECO
' priority and effect-of-change lists are edited in place, and the BOM and ECO option pages are
' written out as key=value lines to files in the CONFIG folder under NetworkDrive. Each Add
' button's Tag works as a two-state switch: "+" means idle, and "<" means an entry box is open so
' that the next click commits it. The paired Delete button cancels the open entry or removes the
' selected item. While an entry is open, flashbutton stores that button in the shared curbut field
' and tmrButton swaps its image on every tick, until stopflashbuttons halts the timer and resets
' every Add button. Edits only enable an Apply button, and nothing reaches the shared settings or
' disk until an Apply handler copies the lists and check boxes into them.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Partial Friend Class frmConfig
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two-click handler. The first click (Tag "+") opens txtStat and the colour button and locks
    ''' the other Add/Delete buttons on this tab. The second click (Tag "&lt;") commits the typed
    ''' name and colour, then restores the idle layout. lstStat and lstColor are parallel lists, so
    ''' index i in one always describes index i in the other.
    ''' </summary>
    Private Sub cmdAddStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddStat.Click
        On Error Resume Next
        ' The source-code and component Add buttons are forced back to idle, so at most one entry
        ' box on this tab is in add mode at a time.
        cmdAddSrccd.Tag = "+"
        cmdAddComp.Tag = "+"
        stopflashbuttons()
        Dim i As Integer
        If cmdAddStat.Tag.ToString = "+" Then
            cmdAddStat.Tag = "<"

            cmdDelStat.Enabled = True
            cmdAddSrccd.Enabled = False
            cmdAddComp.Enabled = False
            cmdDelSrccd.Enabled = False
            cmdDelComp.Enabled = False

            ' ClearUpDowns empties the list selections, so no reorder button stays active against
            ' an item while the entry box is open.
            ClearUpDowns()

            Me.ToolTip1.SetToolTip(cmdAddStat, "Apply Add")
            Me.ToolTip1.SetToolTip(cmdDelStat, "Cancel Add")


            lblPNstat.Text = "Add Status"
            txtStat.Visible = True
            txtStat.Enabled = True
            cmdStatColor.Visible = True
            txtStat.Text = ""
            ' Starts the blinking on this button as a cue that the typed text still has to be
            ' applied with a second click.
            flashbutton(cmdAddStat)
            txtStat.Focus()
        Else
            ' An empty box commits nothing and simply falls through to the reset that closes add
            ' mode, which makes a second click on an empty box act as a cancel.
            If Len(txtStat.Text) > 0 Then
                For i = 0 To lstStat.Items.Count - 1
                    ' An existing status name is not added again. Only its colour at the matching
                    ' index in lstColor is replaced. The handler exits without resetting the Tag,
                    ' so the box stays open for further entries.
                    If lstStat.Items.Item(i).ToString = txtStat.Text Then
                        ' The colour is stored as text: ToOle converts the box's BackColor to an
                        ' OLE colour integer, and Str turns it into a string, which carries a
                        ' leading space for non-negative values.
                        Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemString(lstColor, i, Str(ColorTranslator.ToOle(txtStat.BackColor)))
                        cmdStatApply.Enabled = True
                        txtStat.Text = ""
                        txtStat.BackColor = Color.White
                        txtStat.Focus()
                        Exit Sub
                    End If
                Next i
                ' With 20 items already present (Count 20 > 19), a 21st is refused. Add mode stays
                ' open and the typed text is kept.
                If lstStat.Items.Count > 19 Then
                    MsgBox("Status count limited to 20.")
                    Exit Sub
                End If
                ' Both lists are appended together, so the new colour lands at the same index as
                ' the new name.
                lstStat.Items.Add(txtStat.Text)
                lstColor.Items.Add(Str(ColorTranslator.ToOle(txtStat.BackColor)))
                cmdStatApply.Enabled = True
            End If
            txtStat.Text = ""
            txtStat.BackColor = Color.White

            ' Restores the idle state: the Tag goes back to "+", the tooltips revert, the blink
            ' stops and the neighbouring Add buttons are re-enabled.
            cmdAddStat.Tag = "+"
            Me.ToolTip1.SetToolTip(cmdAddStat, "Add")
            Me.ToolTip1.SetToolTip(cmdDelStat, "Delete")

            stopflashbuttons()

            cmdDelStat.Enabled = False
            Command10.Enabled = False
            Command13.Enabled = False
            lblPNstat.Text = "Status"
            cmdStatColor.Visible = False
            cmdAddSrccd.Enabled = True
            cmdAddComp.Enabled = True
            ' Clearing the selection leaves no stale item targeted by the Delete or reorder
            ' buttons.
            lstStat.SelectedIndex = -1
            lstStat.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Does double duty. If cmdAddCat is in add mode ("&lt;"), this click cancels the entry.
    ''' Otherwise it removes the selected category and marks the category page as changed.
    ''' </summary>
    Private Sub cmdDelCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelCat.Click
        On Error Resume Next
        If cmdAddCat.Tag.ToString = "<" Then
            txtCat.Text = ""
            Me.ToolTip1.SetToolTip(cmdAddCat, "Add")
            Me.ToolTip1.SetToolTip(cmdDelCat, "Delete")
            txtCat.Enabled = False
            cmdDelCat.Enabled = False
            cmdAddCat.Enabled = True
            cmdAddCat.Tag = "+"
            stopflashbuttons()
        Else
            ' When nothing is selected, SelectedIndex is -1 and RemoveAt raises an error. On Error
            ' Resume Next then carries on with the remaining lines, so the buttons are reset
            ' regardless.
            lstCategory.Items.RemoveAt(lstCategory.SelectedIndex)
            cmdCatApply.Enabled = True
            cmdCatCancel.Enabled = True
            txtCat.Text = ""
            cmdDelCat.Enabled = False
            Command11.Enabled = False
            Command12.Enabled = False
        End If
        Label1.Text = "Category"
    End Sub

    ''' <summary>
    ''' Only records which button should blink and starts the timer. tmrButton_Tick does the actual
    ''' image swapping through the shared curbut field, so only one button can blink at a time.
    ''' </summary>
    Private Sub flashbutton(ByRef inbut As System.Windows.Forms.Button)
        On Error Resume Next
        curbut = inbut
        tmrButton.Enabled = True
    End Sub
    ''' <summary>
    ''' Stops the timer and puts image 1, the resting image, back on all seven Add buttons.
    ''' Whichever button was blinking is left in its normal look, whatever phase it stopped in.
    ''' </summary>
    Private Sub stopflashbuttons()
        On Error Resume Next
        tmrButton.Enabled = False
        CmdAdd.Image = ImageList1.Images.Item(1)
        cmdAddCat.Image = ImageList1.Images.Item(1)
        cmdAddComp.Image = ImageList1.Images.Item(1)
        cmdAddSrccd.Image = ImageList1.Images.Item(1)
        cmdAddStat.Image = ImageList1.Images.Item(1)
        PriorityAdd.Image = ImageList1.Images.Item(1)
        EOFadd.Image = ImageList1.Images.Item(1)
    End Sub

    ''' <summary>
    ''' Alternates curbut between image 0 and image 1 on each tick, using flashOn to remember which
    ''' one is showing.
    ''' </summary>
    Private Sub tmrButton_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrButton.Tick
        On Error Resume Next
        If flashOn Then
            flashOn = False
            curbut.Image = ImageList1.Images.Item(1)
        Else
            flashOn = True
            curbut.Image = ImageList1.Images.Item(0)
        End If
    End Sub
    ''' <summary>
    ''' Resets shared selection state across several tabs. It clears the status, component and
    ''' source-code selections, blanks txtStat, and disables the reorder buttons, including the
    ''' priority and EOF Up/Down, so none act on a stale index.
    ''' </summary>
    Private Sub ClearUpDowns()
        On Error Resume Next
        lstStat.SelectedIndex = -1
        lstComp.SelectedIndex = -1
        lstSrcCode.SelectedIndex = -1
        txtStat.Text = ""
        txtStat.BackColor = Color.White
        Command9.Enabled = False
        Command10.Enabled = False
        Command13.Enabled = False
        Command14.Enabled = False
        Command15.Enabled = False
        Command18.Enabled = False
        PriorityUp.Enabled = False
        EOFup.Enabled = False
        PriorityDown.Enabled = False
        EOFdown.Enabled = False
    End Sub
    ''' <summary>
    ''' Changing any BOM option only enables Apply. The settings take effect in cmdBOMApply_Click_1.
    ''' </summary>
    Private Sub chkAllBOMs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllBOMs.Click
        On Error Resume Next
        cmdBOMApply.Enabled = True
    End Sub

    Private Sub chkEnDupRefs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnDupRefs.Click
        On Error Resume Next
        cmdBOMApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Rebuilds BOM.CFG from scratch. lstfile2 is emptied and filled with one key=Y/N line per
    ''' check box plus the quantity format. At the same time each shared flag (AllowAllBMgr,
    ''' ChkDupRefs and the others) is set, so memory and file match. The whole list is then handed
    ''' to WriteFileList.
    ''' </summary>
    Private Sub cmdBOMApply_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBOMApply.Click
        On Error Resume Next
        Cursor.Current = Cursors.WaitCursor
        lstfile2.Items.Clear()
        If chkAllBOMs.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("Allow All BMgr=Y")
            AllowAllBMgr = True
        Else
            lstfile2.Items.Add("Allow All BMgr=N")
            AllowAllBMgr = False
        End If
        If chkAllowAllBOMExports.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("AllowAllBOMExports=Y")
            AllowAllBOMExports = True
        Else
            lstfile2.Items.Add("AllowAllBOMExports=N")
            AllowAllBOMExports = False
        End If
        If chkUseExcel.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("AlwaysOpenWithExcel=Y")
            AlwaysOpenWithExcel = True
        Else
            lstfile2.Items.Add("AlwaysOpenWithExcel=N")
            AlwaysOpenWithExcel = False
        End If
        If chkEnDupRefs.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("EnableChkDupRefs=Y")
            ChkDupRefs = True
        Else
            lstfile2.Items.Add("EnableChkDupRefs=N")
            ChkDupRefs = False
        End If
        If chkEnRefCount.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("EnableChkRefCount=Y")
            ChkRefCount = True
        Else
            lstfile2.Items.Add("EnableChkRefCount=N")
            ChkRefCount = False
        End If
        If chkAlwaysSortBOM.CheckState = System.Windows.Forms.CheckState.Checked Then
            lstfile2.Items.Add("AlwaysSortBOM=Y")
            AlwaysSortBOM = True
        Else
            lstfile2.Items.Add("AlwaysSortBOM=N")
            AlwaysSortBOM = False
        End If
        ' The quantity format is written as free text taken straight from the combo box, with no
        ' Y/N mapping.
        lstfile2.Items.Add("BOMqtyFormat=" & cmbQtyFmt.Text)
        BOMqtyFormat = cmbQtyFmt.Text
        WriteFileList(NetworkDrive & "CONFIG\" & "BOM.CFG", lstfile2, False)
        cmdBOMApply.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        On Error Resume Next
        ' Tab index 0 maps to frame 1. The order of this chain must follow the tab order; the ECO
        ' Attribs tab (11) and tabs beyond 15 get an empty HelpID.
        setconfigframe = TabStrip1.SelectedIndex + 1

        If setconfigframe = 1 Then
            HelpID = "ConfigDataFolder"
        ElseIf setconfigframe = 2 Then
            HelpID = "ConfigDocs"
        ElseIf setconfigframe = 3 Then
            HelpID = "ConfigParts"
        ElseIf setconfigframe = 4 Then
            HelpID = "ConfigPNstat"
        ElseIf setconfigframe = 5 Then
            HelpID = "PAttributes2"
        ElseIf setconfigframe = 6 Then
            HelpID = "ConfigOrg"
        ElseIf setconfigframe = 7 Then
            HelpID = "ConfigWorkstations"
        ElseIf setconfigframe = 8 Then
            HelpID = "ConfigUsers"
        ElseIf setconfigframe = 9 Then
            HelpID = "ControlVersions"
        ElseIf setconfigframe = 10 Then
            HelpID = "ConfigECOs"
        ElseIf setconfigframe = 12 Then
            HelpID = "ConfigProdCats"
        ElseIf setconfigframe = 13 Then
            HelpID = "AccessLogs"
        ElseIf setconfigframe = 14 Then
            HelpID = "config_email"
        ElseIf setconfigframe = 15 Then
            HelpID = "ConfigBOMs"
        Else
            HelpID = ""
        End If
        ' HelpID stays set after this call, and mnuCustHelp_Click uses it as the anchor into the
        ' custom help page.
        LaunchAdminHelp()

    End Sub

    ''' <summary>
    ''' Opens the vendor's support contact page through LaunchWebsite.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        On Error Resume Next
        LaunchWebsite("http://www.vendorsupport.example/contactSupport.htm")
    End Sub
    ''' <summary>
    ''' Saves the ECO page. The priority and effect-of-change lists are copied into the
    ''' PriorityClass and EffectOfChange arrays, and each entry is written as a PriClass= or EOF=
    ''' line. The four display flags follow as Y/N lines. frmNull.lstFile serves as the scratch list
    ''' passed to WriteFileList.
    ''' </summary>
    Private Sub cmdECOApply1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdECOApply1.Click
        On Error Resume Next

        Dim i As Integer

        frmNull.lstFile.Items.Clear()
        For i = 0 To lstPriority.Items.Count - 1
            PriorityClass(i) = lstPriority.Items.Item(i).ToString
            frmNull.lstFile.Items.Add("PriClass=" & lstPriority.Items.Item(i).ToString)
        Next i
        ' After the loop, i equals Items.Count, so this blanks the slot just past the last entry
        ' as an end marker. With 3 priorities, slots 0 to 2 hold the names and PriorityClass(3) =
        ' "".
        PriorityClass(i) = ""
        For i = 0 To lstEOF.Items.Count - 1
            EffectOfChange(i) = lstEOF.Items.Item(i).ToString
            frmNull.lstFile.Items.Add("EOF=" & lstEOF.Items.Item(i).ToString)
        Next i
        ' Same end marker for EffectOfChange. With 7 entries, slot 7 is set to "", so the array
        ' must have room for the list limit plus one.
        EffectOfChange(i) = ""
        If ChkShowTrivialECO.Checked Then
            frmNull.lstFile.Items.Add("TrivialECOoption=Y")
            ShowTrivialECO = True
        Else
            frmNull.lstFile.Items.Add("TrivialECOoption=N")
            ShowTrivialECO = False
        End If

        If ChkShowObsoleteECO.Checked Then
            frmNull.lstFile.Items.Add("ObsoleteECOoption=Y")
            ShowObsoleteECO = True
        Else
            frmNull.lstFile.Items.Add("ObsoleteECOoption=N")
            ShowObsoleteECO = False
        End If
        If ChkShowActiveECO.Checked Then
            frmNull.lstFile.Items.Add("ActiveECOoption=Y")
            ShowActiveECO = True
        Else
            frmNull.lstFile.Items.Add("ActiveECOoption=N")
            ShowActiveECO = False
        End If
        If ChkShowInactiveECO.Checked Then
            frmNull.lstFile.Items.Add("InactiveECOoption=Y")
            ShowInactiveECO = True
        Else
            frmNull.lstFile.Items.Add("InactiveECOoption=N")
            ShowInactiveECO = False
        End If
        WriteFileList(NetworkDrive & "CONFIG\" & "ECOS1.CFG", frmNull.lstFile, False)
        cmdECOApply1.Enabled = False
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves the selected priority up one place by moving its upper neighbour down instead. With
    ''' A,B,C and B selected: t=0, A is removed, leaving B,C, and then A is inserted at 1, giving
    ''' B,A,C. The selection handler enables this button only when the selected index is above 0,
    ''' which keeps t from going below 0.
    ''' </summary>
    Private Sub PrioirtyUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriorityUp.Click
        On Error Resume Next
        PriorityDown.Enabled = True
        Dim t As Integer
        Dim temp As String

        t = lstPriority.SelectedIndex - 1
        temp = lstPriority.Items.Item(t).ToString
        lstPriority.Items.RemoveAt(t)
        lstPriority.Items.Insert(t + 1, temp)
        cmdECOApply1.Enabled = True

        ' At the top of the list there is nothing further to move above, so the Up button is
        ' turned off.
        If lstPriority.SelectedIndex < 1 Then
            PriorityUp.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same neighbour-swap as PrioirtyUp_Click, applied to the effect-of-change list: the item
    ''' above the selection is removed and reinserted one place lower.
    ''' </summary>
    Private Sub EOFup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EOFup.Click
        On Error Resume Next
        EOFdown.Enabled = True
        Dim t As Integer
        Dim temp As String

        t = lstEOF.SelectedIndex - 1
        temp = lstEOF.Items.Item(t).ToString
        lstEOF.Items.RemoveAt(t)
        lstEOF.Items.Insert(t + 1, temp)
        cmdECOApply1.Enabled = True

        If lstEOF.SelectedIndex < 1 Then
            EOFup.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected priority down by pulling its lower neighbour up. With A,B,C and B
    ''' selected: t=2, C is removed, leaving A,B, and then C is inserted at 1, giving A,C,B. The
    ''' button is enabled only while the selection is not the last item.
    ''' </summary>
    Private Sub PriorityDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriorityDown.Click
        On Error Resume Next
        PriorityUp.Enabled = True
        Dim t As Integer
        Dim temp As String

        t = lstPriority.SelectedIndex + 1
        temp = lstPriority.Items.Item(t).ToString
        lstPriority.Items.RemoveAt(t)
        lstPriority.Items.Insert(t - 1, temp)
        cmdECOApply1.Enabled = True

        ' Once the selection sits at Count-1, the last position, the Down button is turned off.
        If lstPriority.SelectedIndex > lstPriority.Items.Count - 2 Then
            PriorityDown.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirror of PriorityDown_Click for the effect-of-change list.
    ''' </summary>
    Private Sub EOFdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EOFdown.Click
        On Error Resume Next
        EOFup.Enabled = True
        Dim t As Integer
        Dim temp As String

        t = lstEOF.SelectedIndex + 1
        temp = lstEOF.Items.Item(t).ToString
        lstEOF.Items.RemoveAt(t)
        lstEOF.Items.Insert(t - 1, temp)
        cmdECOApply1.Enabled = True

        If lstEOF.SelectedIndex > lstEOF.Items.Count - 2 Then
            EOFdown.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Cancels an open priority entry if PriorityAdd is in add mode. Otherwise it deletes the
    ''' selected priority. Either way, the shared tail below clears the entry box and the selection
    ''' and re-enables EOFadd.
    ''' </summary>
    Private Sub PriorityDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriorityDelete.Click
        On Error Resume Next
        If PriorityAdd.Tag.ToString = "<" Then
            txtPriority.Enabled = False
            PriorityAdd.Tag = "+"
            ToolTip1.SetToolTip(PriorityAdd, "Add")
            ToolTip1.SetToolTip(PriorityDelete, "Delete")
            stopflashbuttons()

            PriorityUp.Enabled = False
            PriorityDown.Enabled = False

            Label6.Visible = False
            txtPriority.Visible = False

        Else
            lstPriority.Items.RemoveAt(lstPriority.SelectedIndex)
            cmdECOApply1.Enabled = True
            lstPriority.Focus()
            Command9.Enabled = False
            Command12.Enabled = False

        End If
        PriorityDelete.Enabled = False
        txtPriority.Text = ""
        EOFadd.Enabled = True
        ' Setting -1 fires lstPriority_SelectedIndexChanged, which exits at once on -1, so the
        ' Delete button stays disabled.
        lstPriority.SelectedIndex = -1
        lstPriority.Focus()

    End Sub
    ''' <summary>
    ''' Same cancel-or-delete logic as PriorityDelete_Click, for the effect-of-change list. It
    ''' re-enables PriorityAdd afterwards.
    ''' </summary>
    Private Sub EOFdelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EOFdelete.Click
        On Error Resume Next
        If EOFadd.Tag.ToString = "<" Then
            txtEOF.Enabled = False
            EOFadd.Tag = "+"
            ToolTip1.SetToolTip(EOFadd, "Add")
            ToolTip1.SetToolTip(EOFdelete, "Delete")
            stopflashbuttons()

            EOFup.Enabled = False
            EOFdown.Enabled = False

            Label7.Visible = False
            txtEOF.Visible = False

        Else
            lstEOF.Items.RemoveAt(lstEOF.SelectedIndex)
            cmdECOApply1.Enabled = True
            lstEOF.Focus()
            Command8.Enabled = False
            Command10.Enabled = False

        End If
        EOFdelete.Enabled = False
        txtEOF.Text = ""
        PriorityAdd.Enabled = True
        lstEOF.SelectedIndex = -1
        lstEOF.Focus()

    End Sub

    ''' <summary>
    ''' Two-click add for ECO priorities, following the same Tag protocol as the status list.
    ''' Duplicates are refused with a message, and the list is capped at 7. EOFadd.Tag is reset
    ''' first so only one of the two ECO lists is in add mode at a time.
    ''' </summary>
    Private Sub PriorityAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PriorityAdd.Click
        On Error Resume Next
        EOFadd.Tag = "+"
        stopflashbuttons()
        Dim i As Integer
        If PriorityAdd.Tag.ToString = "+" Then
            PriorityAdd.Tag = "<"

            PriorityDelete.Enabled = True
            EOFadd.Enabled = False
            EOFdelete.Enabled = False

            ClearUpDowns()

            ToolTip1.SetToolTip(PriorityAdd, "Apply Add")
            ToolTip1.SetToolTip(PriorityDelete, "Cancel Add")

            Label6.Visible = True
            txtPriority.Visible = True
            txtPriority.Enabled = True
            flashbutton(PriorityAdd)
            txtPriority.Focus()
        Else
            If Len(txtPriority.Text) > 0 Then
                For i = 0 To lstPriority.Items.Count - 1
                    ' The comparison is case-sensitive, so "High" and "HIGH" are both accepted as
                    ' distinct priorities.
                    If lstPriority.Items.Item(i).ToString = txtPriority.Text Then
                        MsgBox("Priority already in list.")
                        txtPriority.Text = ""
                        txtPriority.Focus()
                        Exit Sub
                    End If
                Next i
                ' Count > 6 means 7 entries already exist. The cap is kept within the arrays
                ' filled in cmdECOApply1_Click, which also need the extra end-marker slot.
                If lstPriority.Items.Count > 6 Then
                    MsgBox("Priority count limited to 7.")
                    Exit Sub
                End If
                lstPriority.Items.Add(txtPriority.Text)
                cmdECOApply1.Enabled = True
            End If
            txtPriority.Text = ""
            txtPriority.Enabled = False
            PriorityAdd.Tag = "+"
            ToolTip1.SetToolTip(PriorityAdd, "Add")
            ToolTip1.SetToolTip(PriorityDelete, "Delete")
            stopflashbuttons()
            PriorityDelete.Enabled = False
            PriorityUp.Enabled = False
            PriorityDown.Enabled = False
            Label6.Visible = False
            txtPriority.Visible = False
            EOFadd.Enabled = True

            lstPriority.SelectedIndex = -1
            lstPriority.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Two-click add for effect-of-change entries, with the same duplicate check and 7-entry cap as
    ''' PriorityAdd_Click. It resets PriorityAdd.Tag so the two ECO lists never share add mode.
    ''' </summary>
    Private Sub EOFadd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EOFadd.Click
        On Error Resume Next
        PriorityAdd.Tag = "+"
        stopflashbuttons()
        Dim i As Integer
        If EOFadd.Tag.ToString = "+" Then
            EOFadd.Tag = "<"

            EOFdelete.Enabled = True
            PriorityAdd.Enabled = False
            PriorityDelete.Enabled = False

            ClearUpDowns()

            ToolTip1.SetToolTip(EOFadd, "Apply Add")
            ToolTip1.SetToolTip(EOFdelete, "Cancel Add")

            Label7.Visible = True
            txtEOF.Visible = True
            txtEOF.Enabled = True
            flashbutton(EOFadd)
            txtEOF.Focus()
        Else
            If Len(txtEOF.Text) > 0 Then
                For i = 0 To lstEOF.Items.Count - 1
                    If lstEOF.Items.Item(i).ToString = txtEOF.Text Then
                        MsgBox("EOF already in list.")
                        txtEOF.Text = ""
                        txtEOF.Focus()
                        Exit Sub
                    End If
                Next i
                If lstEOF.Items.Count > 6 Then
                    MsgBox("EOF count limited to 7.")
                    Exit Sub
                End If
                lstEOF.Items.Add(txtEOF.Text)
                cmdECOApply1.Enabled = True
            End If
            txtEOF.Text = ""
            txtEOF.Enabled = False
            EOFadd.Tag = "+"
            ToolTip1.SetToolTip(EOFadd, "Add")
            ToolTip1.SetToolTip(EOFdelete, "Delete")
            stopflashbuttons()
            EOFdelete.Enabled = False
            EOFup.Enabled = False
            EOFdown.Enabled = False
            Label7.Visible = False
            txtEOF.Visible = False
            PriorityAdd.Enabled = True
            lstEOF.SelectedIndex = -1
            lstEOF.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Runs whenever the selection moves, including when the code itself sets SelectedIndex. The
    ''' early exit on -1 lets other handlers clear the selection without re-enabling buttons. A real
    ''' selection enables Delete, enables Up or Down only where a neighbour exists in that
    ''' direction, and cancels any open priority entry.
    ''' </summary>
    Private Sub lstPriority_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPriority.SelectedIndexChanged
        On Error Resume Next
        If lstPriority.SelectedIndex = -1 Then Exit Sub
        PriorityUp.Enabled = False
        PriorityDown.Enabled = False
        PriorityDelete.Enabled = True
        If lstPriority.SelectedIndex > 0 Then
            PriorityUp.Enabled = True
        End If
        If lstPriority.SelectedIndex < lstPriority.Items.Count - 1 Then
            PriorityDown.Enabled = True
        End If
        PriorityAdd.Tag = "+"
        stopflashbuttons()
        txtPriority.Enabled = False
        Label6.Visible = False
        txtPriority.Visible = False
        txtPriority.Text = ""
    End Sub
    ''' <summary>
    ''' Mirror of lstPriority_SelectedIndexChanged for the effect-of-change list. It also re-enables
    ''' both ECO Add buttons after cancelling any open entry.
    ''' </summary>
    Private Sub lstEOF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEOF.SelectedIndexChanged
        On Error Resume Next
        If lstEOF.SelectedIndex = -1 Then Exit Sub
        EOFup.Enabled = False
        EOFdown.Enabled = False
        EOFdelete.Enabled = True
        If lstEOF.SelectedIndex > 0 Then
            EOFup.Enabled = True
        End If
        If lstEOF.SelectedIndex < lstEOF.Items.Count - 1 Then
            EOFdown.Enabled = True
        End If
        EOFadd.Tag = "+"
        stopflashbuttons()
        PriorityAdd.Enabled = True
        EOFadd.Enabled = True
        txtEOF.Enabled = False
        Label7.Visible = False
        txtEOF.Visible = False
        txtEOF.Text = ""
    End Sub

    ''' <summary>
    ''' Clicking into the entry box makes Add the active action and disables Delete, so a Delete
    ''' click cannot remove a list item while text is being typed.
    ''' </summary>
    Private Sub txtPriority_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPriority.Click
        On Error Resume Next
        PriorityDelete.Enabled = False
        PriorityAdd.Enabled = True
    End Sub

    Private Sub txtEOF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEOF.Click
        On Error Resume Next
        EOFdelete.Enabled = False
        EOFadd.Enabled = True
    End Sub

    Private Sub chkIcons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIcons.CheckedChanged
        On Error Resume Next
        cmdPNApply.Enabled = True
    End Sub

    ''' <summary>
    ''' When chkPN(2) is checked, the chosen revision format is stored as a code in temprevlen:
    ''' FIXED 1/2/3 become 1 to 3, VAR 1-2 becomes 4, VAR 2-3 becomes 5 and VAR 1-3 becomes 6. The
    ''' preview text and marker lines are updated to match. Any change marks the part-number page as
    ''' needing Apply.
    ''' </summary>
    Private Sub cmbRevLen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRevLen.SelectedIndexChanged
        On Error Resume Next
        If chkPN(2).CheckState = System.Windows.Forms.CheckState.Checked Then
            If cmbRevLen.Text = "FIXED 1" Then
                temprevlen = 1
                lblRev.Text = "X"
                Line7.X1 = 215
            ElseIf cmbRevLen.Text = "FIXED 2" Then
                temprevlen = 2
                lblRev.Text = "X X"
                Line7.X1 = 225
            ElseIf cmbRevLen.Text = "FIXED 3" Then
                temprevlen = 3
                lblRev.Text = "X X X"
                Line7.X1 = 235
            ElseIf cmbRevLen.Text = "VAR 1-2" Then
                temprevlen = 4
                lblRev.Text = "X - X X"
                Line7.X1 = 245
            ElseIf cmbRevLen.Text = "VAR 2-3" Then
                temprevlen = 5
                lblRev.Text = "X X - X X X"
                Line7.X1 = 265
            ElseIf cmbRevLen.Text = "VAR 1-3" Then
                temprevlen = 6
                lblRev.Text = "X - X X X"
                Line7.X1 = 255
            End If
            ' Line6 is moved to the same horizontal position as Line7, so the two markers stay
            ' aligned.
            Line6.X1 = Line7.X1
            Line6.X2 = Line7.X1
        End If
        ' When unchecked, the longest revision for the last stored temprevlen code is taken off a
        ' 31-character total. Codes 1 to 3 count as themselves, 4 counts as 2, and 5 and 6 count
        ' as 3. For example, VAR 2-3 (code 5) shows "28 CHARS MAX".
        If chkPN(2).CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Dim temp As Short
            If temprevlen < 4 Then
                temp = temprevlen
            ElseIf temprevlen = 4 Then
                temp = 2
            Else
                temp = 3
            End If

            Label39.Text = Trim(Str(31 - temp)) & " CHARS MAX"
        End If
        cmdPNApply.Enabled = True

    End Sub

    Private Sub chkPartsExpAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPartsExpAll.CheckedChanged
        On Error Resume Next
        cmdPNApply.Enabled = True
    End Sub

    Private Sub chkAllowAllBOMExports_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowAllBOMExports.CheckedChanged
        On Error Resume Next
        cmdBOMApply.Enabled = True
    End Sub

    Private Sub chkECRs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkECRs.CheckedChanged
        On Error Resume Next
        cmdUserApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the first custom*.htm page found at the top level of the local help folder, in
    ''' whichever program FindExec reports for it. HelpID is passed as the page anchor. The handler
    ''' stops quietly if no such page or no viewer is found.
    ''' </summary>
    Private Sub mnuCustHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustHelp.Click
        On Error Resume Next
        Dim tempstr As String

        tempstr = ""
        For Each foundFile As String In My.Computer.FileSystem.GetFiles _
            (LocalDataPath & "help\", FileIO.SearchOption.SearchTopLevelOnly, "custom*.htm")
            tempstr = foundFile
            Exit For
        Next
        If tempstr = "" Then Exit Sub

        Dim temphelpviewer As String
        temphelpviewer = FindExec(tempstr)
        If temphelpviewer = "" Then Exit Sub
        ' MakeURL receives the file path with "#" and HelpID appended, so the viewer can jump to
        ' the section for the current tab. When HelpID is empty the URL ends in a bare "#".
        Shell(temphelpviewer & " " & MakeURL(tempstr & "#" & HelpID), AppWinStyle.NormalFocus)
        Application.DoEvents()


    End Sub
End Class
