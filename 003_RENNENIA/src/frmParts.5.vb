' Handles the part-number form's status and unit-of-measure combo boxes, its add, cancel, assign
' and supplier buttons, and F1 presses on several controls. Each button acts as a toggle. Its
' CheckStateChanged handler resets a Checked state to Unchecked and returns, which raises the
' event again, and the real work runs on that unchecked pass. The status combo draws each item in
' a color from GetStatColor. The statusmousedown flag, set by a mouse press, arms the status and
' UOM selection handlers, so text set in code does not repeat their checks and logging. Adding a
' part validates its fields and revision rules, fills CurPart, stores it through SetPartAttribs,
' and then resets the form for the next entry.
Option Strict Off
Option Explicit On
Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Owner-draw handler that paints each status item. It fills the item's bounds with that
    ''' status's color and draws a border that is black for the focused item and status-colored
    ''' otherwise. The text is then drawn in navy at the item's top-left corner.
    ''' </summary>
    Private Sub cmbStat_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbStat.DrawItem
        On Error Resume Next
        Dim BrushBorder, Backbrush As System.Drawing.SolidBrush
        Dim DrawColor As System.Drawing.Color, PenColor As System.Drawing.Pen
        Dim Rect As System.Drawing.Rectangle

        ' An index of -1 means there is no item to paint. Returning here keeps sender.items(-1)
        ' from being read.
        If e.Index < 0 Then Exit Sub

        'Set RECT to BOUND of ITEM
        Rect = e.Bounds

        'Set the background colors
        Backbrush = New System.Drawing.SolidBrush(GetStatColor(sender.items(e.Index)))
        'Change the border colors
        PenColor = New System.Drawing.Pen(GetStatColor(sender.items(e.Index)), 1)

        ' The sender is read late-bound through its items collection, which Option Strict Off
        ' permits.
        e.Graphics.FillRectangle(Backbrush, Rect)

        'Draw rectangle is combo is the one with the focus
        If (e.State And System.Windows.Forms.DrawItemState.Focus) = System.Windows.Forms.DrawItemState.Focus Then
            e.Graphics.DrawRectangle(Pens.Black, Rect)
        Else
            e.Graphics.DrawRectangle(PenColor, Rect)
        End If

        'Set the ForeColor
        DrawColor = System.Drawing.Color.Navy
        BrushBorder = New System.Drawing.SolidBrush(DrawColor)

        'Draw text
        e.Graphics.DrawString(sender.items(e.Index), e.Font, BrushBorder, e.Bounds.X, e.Bounds.Y)

        ' The two brushes and the pen are created on every draw call, so they are disposed here
        ' rather than left for the garbage collector.
        Backbrush.Dispose()
        PenColor.Dispose()
        BrushBorder.Dispose()

    End Sub

    ''' <summary>
    ''' Saves the colored background in currentstatcolor and shows white while the list is open, so
    ''' the colored items stand out. A committed selection later restores a status color through
    ''' GetStatColor.
    ''' </summary>
    Private Sub cmbStat_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStat.DropDown
        On Error Resume Next
        currentstatcolor = cmbStat.BackColor
        cmbStat.BackColor = System.Drawing.Color.White

    End Sub

    Private Sub cmbStat_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbStat.MouseDown
        On Error Resume Next
        ' Arms the next mouse-driven selection. The flag is shared with cmbUOM's selection handler
        ' and is cleared by whichever handler consumes it.
        statusmousedown = True

    End Sub

    Private Sub cmbStat_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStat.TextChanged
        On Error Resume Next
        HelpID = "PNstatus"

    End Sub

    Private Sub cmbStat_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStat.SelectedIndexChanged
        On Error Resume Next

        ' Nothing to do when the chosen text already equals the committed status and the status
        ' label already names the current user.
        If cmbStat.Text = currentstatus And UserName = lblStat.Text Then Exit Sub

        ' Only a selection armed by a mouse press continues. The rejection branches below set
        ' cmbStat.Text back, which raises this event again, but the flag is already false, so that
        ' re-entry exits here.
        If statusmousedown = False Then Exit Sub
        statusmousedown = False

        ' Each rejection shows a message, restores the default cursor and puts back the last
        ' committed status.
        If getstatuspermission() = False Then
            MsgBox("You are not authorized to change P/N status.")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            cmbStat.Text = currentstatus
            Exit Sub
        End If

        ' Status can only be changed while newpart is True, the form's edit mode.
        If newpart = False Then
            MsgBox("Not in edit mode.  Double-click P/N for edit mode.")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            cmbStat.Text = currentstatus
            Exit Sub
        End If

        Dim true1 As MsgBoxResult
        ' Leaving OBSOLETE on a released part needs the engineering-manager or administer right
        ' and then a Yes confirmation. Any refusal puts OBSOLETE back into the box.
        If CurPart.status = "OBSOLETE" Then
            If cmbStat.Text <> "OBSOLETE" And CurPart.status = "OBSOLETE" Then
                If IsRelPN(CurPart.pn) Then
                    If IsUserAllowed(ENG_MGR) = False And IsUserAllowed(ADMINISTER) = False Then
                        MsgBox("Only administrator or engineering manager can change a released part number's status from 'OBSOLETE' to anything else.")
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        cmbStat.Text = "OBSOLETE"
                        Exit Sub
                    Else
                        true1 = MsgBox("Attention:  Released part number's status is 'OBSOLETE'.  Proceed?", MsgBoxStyle.YesNo)
                        If true1 = MsgBoxResult.No Then
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            cmbStat.Text = "OBSOLETE"
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        ' For one company-name match only, moving a part from ON HOLD to OK sends a status-change
        ' notification. CurPart.status still holds the old status at this point.
        If InStr(UCase(CmpnyNm), "IXRALIO") > 0 Then
            If CurPart.status = "ON HOLD" And cmbStat.Text = "OK" Then PNstatusChangeNotify(CurPart.pn)
        End If

        ' Commits the selection as the current status and records the user who set it.
        currentstatus = cmbStat.Text
        currentstatby = UserName

        ' The "(blank)" list entry is stored and logged as a single space.
        If currentstatus = "(blank)" Then
            currentstatus = " "
        End If

        Logevent("STATUS CHG", currentstatus, CompletePN(txtPN.Text, cmbRevs.Text))

        ' Replaces the white background set by the DropDown handler with the new status's color.
        cmbStat.BackColor = GetStatColor(cmbStat.Text)

        ' The by-user labels are shown only for a real status. A blank status hides the name, but
        ' the name text is still updated.
        If cmbStat.Text <> "(blank)" And cmbStat.Text <> "" Then
            lblBy.Visible = True
            lblStat.Visible = True
        Else
            lblStat.Visible = False
        End If
        lblStat.Text = UserName

    End Sub

    Private Sub cmbStat_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbStat.KeyUp
        ' Key code 112 is Keys.F1. Any other key is ignored.
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode <> 112 Then Exit Sub
        LaunchUserHelp()

    End Sub

    Private Sub cmbUOM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUOM.TextChanged
        On Error Resume Next
        ' Runs on every text change, including typing and text restored by the handler below. It
        ' keeps the unit-of-measure description label in step with the box.
        lblUOMtxt.Text = SetUOM(cmbUOM.Text)
        HelpID = "EditExistingPN"
    End Sub

    Private Sub cmbUOM_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUOM.SelectedIndexChanged
        On Error Resume Next
        ' Uses the same mouse-armed flag as the status combo. The label is refreshed before the
        ' permission and edit-mode checks. A rejection restores currentuom.
        If statusmousedown = False Then Exit Sub
        statusmousedown = False
        lblUOMtxt.Text = SetUOM(cmbUOM.Text)
        If getstatuspermission() = False Then
            MsgBox("You are not authorized to change P/N Unit of Measure.")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            cmbUOM.Text = currentuom
            Exit Sub
        End If
        If newpart = False Then
            MsgBox("Not in edit mode.  Double-click P/N for edit mode.")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            cmbUOM.Text = currentuom
            Exit Sub
        End If

    End Sub

    Private Sub cmbUOM_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbUOM.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode <> 112 Then Exit Sub
        LaunchUserHelp()

    End Sub

    ''' <summary>
    ''' Validates and creates a new part from the edit fields. Any failed check shows a message,
    ''' usually moves focus to the offending field, and returns without saving.
    ''' </summary>
    Private Sub cmdAdd_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.CheckStateChanged
        Dim Item(2) As Object
        On Error Resume Next
        Dim desc As String
        Dim i As Integer
        Dim tmpstr, docpn, newpartkey As String
        Dim critical As Boolean
        Dim rev, bomprefix As String
        Dim tstring As String
        Dim uom, srccode As String

        If cmdAdd.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdAdd.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        ' Descriptions over 60 characters may be cut with consent. For example, a 75-character
        ' description keeps its first 60 characters on Yes and the part is not entered on No.
        If Len(txtDesc.Text) > 60 Then
            Dim true6 As MsgBoxResult = MsgBox("Description length longer than " & Trim(CStr(Val(CStr(60)))) & " characters.  OK to truncate?", MsgBoxStyle.YesNo)
            If true6 = MsgBoxResult.Yes Then
                txtDesc.Text = Microsoft.VisualBasic.Left(txtDesc.Text, 60)
            Else
                MsgBox("Part not entered.")
                Exit Sub
            End If
        ElseIf Len(txtDesc.Text) = 0 Then
            Dim true7 As MsgBoxResult = MsgBox("Enter part with no description?", MsgBoxStyle.YesNo)
            If true7 = MsgBoxResult.No Then
                txtDesc.Focus()
                Exit Sub
            Else
                ' An accepted empty description is stored as a single space.
                txtDesc.Text = " "
            End If
        End If

        ' Status and unit of measure are required whatever the description length.
        If cmbStat.Text = "" Then
            MsgBox("Enter Status Code...")
            cmbStat.Focus()
            Exit Sub
        End If

        If cmbUOM.Text = "" Then
            MsgBox("Enter Unit of Measure Code...")
            cmbUOM.Focus()
            Exit Sub
        End If

        ' The full key joins the typed number with the selected revision. Its root is used to look
        ' up the newest existing revision of the same part.
        newpartkey = CompletePN(txtPN.Text, cmbRevs.Text)
        docpn = GetPNRoot(newpartkey)

        Dim latestpartrev As String, newrev As String
        latestpartrev = GetLatestRevPN(docpn)

        ' A revisioned number whose revision is "0", "00" or "000" is refused unless AllowRevZero
        ' is set.
        If IsRevdPN(newpartkey) And AllowRevZero = False And (GetPNRev(newpartkey) = "0" Or GetPNRev(newpartkey) = "00" Or GetPNRev(newpartkey) = "000") Then
            MsgBox("Revision level '" & GetPNRev(newpartkey) & "' not allowed.  Must be non-zero.")
            txtPN.Focus()
            Exit Sub
        End If

        ' With no existing revision, the number may have no revision after a confirmation. If it
        ' has one, that revision must be beginningrev or initrelrev unless AllowManrev is set.
        If latestpartrev = "" Then
            If IsRevdPN(newpartkey) Then
                If GetPNRev(newpartkey) <> beginningrev And GetPNRev(newpartkey) <> initrelrev And AllowManrev = False Then
                    MsgBox("Error - the new part number must either have no revision or have a beginning un-released/released revision '" & beginningrev & "/" & initrelrev & "'.")
                    txtPN.Focus()
                    Exit Sub
                End If
            Else
                Dim true8 As MsgBoxResult = MsgBox("Note - The part number as entered has no revision level.  Proceed?", MsgBoxStyle.YesNo)
                If true8 = MsgBoxResult.No Then
                    txtPN.Focus()
                    Exit Sub
                End If
            End If
        Else
            ' When revisions already exist, manual entry requires AllowManrev, and the new number
            ' must carry a revision.
            If AllowManrev = False Then
                MsgBox("Error - Manual entry of new revision for existing part number not allowed.  Must use " & CmpnyECOname & " to create new revision.")
                txtPN.Focus()
                Exit Sub
            End If
            If IsRevdPN(newpartkey) = False Then
                MsgBox("Error - the new part number must have revision level.")
                txtPN.Focus()
                Exit Sub
            End If
            ' After an unreleased latest revision at endnonrelrev, only initrelrev is accepted.
            ' After any other unreleased revision, the next unreleased revision or initrelrev is
            ' expected.
            If IsRelPN(latestpartrev) = False Then
                If GetPNRev(latestpartrev) = endnonrelrev Then
                    If GetPNRev(newpartkey) <> initrelrev Then
                        MsgBox("Error - the new part number must be at the first released revision level '" & initrelrev & "'.")
                        txtPN.Focus()
                        Exit Sub
                    End If
                Else
                    ' When revrel is "L", unreleased revisions step numerically and released ones
                    ' alphabetically. Any other revrel value reverses this.
                    If revrel = "L" Then
                        newrev = GetNextNumericRev(GetPNRev(latestpartrev))
                    Else
                        newrev = GetNextAlphaRev(GetPNRev(latestpartrev))
                    End If
                    If GetPNRev(newpartkey) <> newrev And GetPNRev(newpartkey) <> initrelrev And AllowManrev = False Then
                        MsgBox("Error - the new part number revision must be at the next unreleased level '" & newrev & "', or at the first released level '" & initrelrev & "'.")
                        txtPN.Focus()
                        Exit Sub
                    End If
                End If
            Else
                If revrel = "L" Then
                    newrev = GetNextAlphaRev(GetPNRev(latestpartrev))
                Else
                    newrev = GetNextNumericRev(GetPNRev(latestpartrev))
                End If
                If GetPNRev(newpartkey) <> newrev And AllowManrev = False Then
                    MsgBox("Error - the new part number revision must be at the next released level '" & newrev & "'.")
                    txtPN.Focus()
                    Exit Sub
                End If
            End If
        End If

        rev = ""

        ' Leaves new-part mode and hides the add, toolbar and cancel controls before the slow work
        ' starts. DoEvents lets the hidden controls and the wait cursor repaint.
        newpart = False
        cmdAdd.Visible = False
        Toolbar1.Items(1).Enabled = False
        cmdCancel.Visible = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        desc = txtDesc.Text
        ' Notes pass through BufferText and are then capped at 255 characters.
        tstring = BufferText(txtNote.Text)

        If Len(tstring) > 255 Then
            MsgBox("Notes field length longer than 255 characters.  Truncating to 255.")
            tstring = Microsoft.VisualBasic.Left(tstring, 255)
        End If

        uom = cmbUOM.Text
        srccode = cmbSrcCode.Text
        ' A "(blank)" source code is stored as a single space.
        If srccode = "(blank)" Then srccode = " "

        If CBool(chkCritical.CheckState) Then
            critical = True
        Else
            critical = False
        End If

        bomprefix = GetPNPrfx(newpartkey)

        'now t map out the new part with the properties in the edit boxes
        rev = GetPrevRev(newpartkey)
        ' rev stays empty when GetPrevRev finds nothing and otherwise holds the new key. It is
        ' then passed to SetPartAttribs.
        If rev <> "" Then rev = newpartkey

        CurPart.pn = newpartkey
        CurPart.desc = desc
        ' The PHANTOM prefix is added before the 60-character cap. For example, a 60-character
        ' description becomes 70 characters and is cut back to 60, losing its last 10 characters.
        If srccode = "PHANTOM" Then
            CurPart.desc = "(PHANTOM) " & desc
        End If
        If Len(CurPart.desc) > 60 Then CurPart.desc = Microsoft.VisualBasic.Left(CurPart.desc, 60)
        CurPart.note = tstring
        CurPart.uom = uom
        CurPart.crit = critical
        If cmbStat.Text <> "" Then
            CurPart.status = cmbStat.Text
            If CurPart.status = "(blank)" Then CurPart.status = " "
            CurPart.statby = UserName
        Else
            CurPart.status = ""
            CurPart.statby = ""
        End If
        CurPart.srccode = srccode

        'Add the part to the grid
        If IncludeRev Then
            If ShowPartsIcons Then
                Item(0) = GetGridItemIcon(newpartkey)
            End If
            Item(1) = newpartkey
            Item(2) = CurPart.desc
            GridParts.Rows.Add(Item)
            GridParts.Item(1, GridParts.Rows.Count - 1).Style.BackColor = GetStatColor(CurPart.status)
        End If

        ' With auto-assignment on, the current user is written into the part's assignments file,
        ' named from the document form of the number.
        If AutoAssign Then
            tmpstr = NetworkDrive & "CONFIG\Assignments\" & ConverToDocPN(CurPart.pn) & ".DAT"
            WriteFileLine(tmpstr, UserName, False)
        End If

        SetPartAttribs(CurPart, rev)

        ' Logged only once stored: a parts file that can't be written has shown its message.
        If IsListedPN(newpartkey) Then Logevent("NEW", "PART", newpartkey)

        cmbRevs.Items.Clear()
        cmbRevs.Text = ""

        ' Selects the current prefix row again and simulates a left click on it so the part list
        ' reloads. If no row is selected, On Error Resume Next leaves i at 0.
        i = GridPrfx.SelectedRows.Item(0).Index
        GridPrfx.FirstDisplayedScrollingRowIndex = i
        GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, i, 0, 0, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
        GridPrfx.CurrentCell = GridPrfx(0, i)

        ' Returns the form to existing-part mode and clears every field. It then prefills the
        ' prefix and any separator with the caret at the end, ready for the next number.
        setforexistingpart()
        cmbRevs.Items.Clear()
        cmbRevs.Text = ""
        cmbRevs.Enabled = True
        cmbStat.BackColor = System.Drawing.Color.White
        clearallfields()
        txtPN.Text = GetPNPrfx(newpartkey)
        If prfxsepform <> "" Then txtPN.Text = txtPN.Text & prfxsepform
        txtPN.SelectionStart = Len(txtPN.Text)
        txtPN.Focus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdAdd_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdAdd.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode <> 112 Then Exit Sub
        LaunchUserHelp()

    End Sub

    Private Sub cmdAdd_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdAdd.MouseMove
        On Error Resume Next
        HelpID = "CreateNewPN"

    End Sub

    ''' <summary>
    ''' The supplier editor dialog opens only for users with EDIT_SUPPLY or ADMINISTER. The supplier
    ''' list is reloaded in every case.
    ''' </summary>
    Private Sub cmdAllSup_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAllSup.CheckStateChanged
        On Error Resume Next

        If cmdAllSup.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdAllSup.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        If IsUserAllowed(EDIT_SUPPLY) Or IsUserAllowed(ADMINISTER) Then
            frmSupply.ShowDialog()
        End If

        LoadSuppliers(lstSuppliers, True)

    End Sub

    Private Sub cmdAss_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAss.CheckStateChanged
        On Error Resume Next

        If cmdAss.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdAss.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        'Assign people to P/N
        AssWindowFunction = "Assign"

        ' The assignment window is opened modelessly and only for engineering managers or
        ' administrators. AssWindowFunction is set to "Assign" whether or not it opens.
        If IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
            frmAssPN = CompletePN(txtPN.Text, cmbRevs.Text)
            frmAss.Show()
        End If

        System.Windows.Forms.Application.DoEvents()

        ' Show does not wait, so the assignments are reloaded right away rather than after the
        ' editor closes. They are loaded into frmNull.lstAss and then copied into this form's
        ' list.
        LoadAssignments(CompletePN(txtPN.Text, cmbRevs.Text))

        'copy the list of assignments from null to current
        CopyList(frmNull.lstAss, lstAss)

    End Sub

    Private Sub cmdAss_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdAss.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode <> 112 Then Exit Sub
        LaunchUserHelp()

    End Sub

    Private Sub cmdAss_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdAss.MouseMove
        On Error Resume Next
        HelpID = "AssignmentsEditor"

    End Sub

    Private Sub cmdCancel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.CheckStateChanged
        On Error Resume Next

        If cmdCancel.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdCancel.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        ' Cancel hands control to PNSelect with argument 1.
        PNSelect(1)

    End Sub

    Private Sub cmdChange_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChange.CheckStateChanged
        On Error Resume Next

        Dim i, j As Integer
        Dim tmpstr, tstring As String

        If cmdChange.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdChange.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If

        ' The button's caption holds the mode. "Edit P/N Suppliers" enters supplier editing, and
        ' any other caption leaves it.
        If cmdChange.Text = "Edit P/N Suppliers" Then

            ' Offers to save pending part edits before the supplier editing controls take over.
            QuerySave()

            cmdChange.Text = "Done"

            lstSuppliers.Visible = True
            ' Narrows the part-supplier list from 297 to 134 so the full supplier list can sit
            ' beside it. The arrow buttons stay disabled until an entry is picked.
            lstPNsup.Width = 134
            cmdSupplyUp.Visible = True
            cmdSupplyLt.Visible = True
            cmdSupplyRt.Visible = True
            cmdSupplyDn.Visible = True

            cmdSupplyUp.Enabled = False
            cmdSupplyLt.Enabled = False
            cmdSupplyRt.Enabled = False
            cmdSupplyDn.Enabled = False

            lblCurSups.Visible = True

            clearsupdetailfields()
            ' The supplier detail boxes become read-only while assignments are being edited.
            disablesupdetails()
        Else   'otherwise, turn it off
            lstSuppliers.Visible = False
            lstPNsup.Width = 297
            cmdSupplyUp.Visible = False
            cmdSupplyLt.Visible = False
            cmdSupplyRt.Visible = False
            cmdSupplyDn.Visible = False
            lblCurSups.Visible = False
            lblSupplier.Text = ""
            lblSupType.Text = ""
            cmdChange.Text = "Edit P/N Suppliers"

            Logevent("EDIT", "PART SUPPLIER", CurrentPartKey)

            ' An empty supplier list deletes the part's supply file instead of writing an empty
            ' one.
            If lstPNsup.Items.Count = 0 Then
                If System.IO.File.Exists(NetworkDrive & "parts\Supply\" & ConverToDocPN(CurrentPartKey) & ".DAT") = True Then
                    tmpstr = NetworkDrive & "parts\Supply\" & ConverToDocPN(CurrentPartKey) & ".DAT"
                    DeleteFile(tmpstr, False)
                End If
            Else
                If lstPNsup.SelectedIndex = -1 Then lstPNsup.SelectedIndex = 0
                lblSupplier.Text = ""
                lblSupType.Text = ""
                cmdChange.Text = "Edit P/N Suppliers"
                lstFileOut.Items.Clear()

                ' Each part supplier is matched on its first field against lstSup. A match keeps
                ' the full stored line, and an unmatched entry gets a new line with ten TB
                ' separators, today's date and four more TB separators.
                For i = 0 To lstPNsup.Items.Count - 1
                    tmpstr = lstPNsup.Items(i).ToString()
                    tstring = GetLineArg(tmpstr, 1)
                    For j = 0 To lstSup.Items.Count - 1
                        If tstring = GetLineArg(lstSup.Items(j).ToString(), 1) Then Exit For
                    Next j
                    ' When the inner loop ends without Exit For, j equals lstSup.Items.Count,
                    ' which marks the entry as not found.
                    If j >= lstSup.Items.Count Then
                        lstFileOut.Items.Add(lstPNsup.Items(i).ToString() & TB & TB & TB & TB & TB & TB & TB & TB & TB & TB & Today & TB & TB & TB & TB)
                    Else
                        lstFileOut.Items.Add(lstSup.Items(j))
                    End If
                Next i
                tmpstr = NetworkDrive & "parts\Supply\" & ConverToDocPN(CurrentPartKey) & ".DAT"
                WriteFileList(tmpstr, lstFileOut, False)
                ' Reloads the written file into the list and clears the selection so no detail is
                ' shown.
                LoadPNSups()
                lstPNsup.SelectedIndex = -1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Makes every supply detail text box read-only. It is called when entering supplier editing,
    ''' after the detail fields are cleared.
    ''' </summary>
    Sub disablesupdetails()
        On Error Resume Next
        'disables the edit boxes for supply entries
        txtSupPN.ReadOnly = True
        txtMfg.ReadOnly = True
        txtMfgPN.ReadOnly = True
        txtSupDesc.ReadOnly = True
        txtSupNotes.ReadOnly = True
        txtWebLink.ReadOnly = True
        txtMinQty.ReadOnly = True
        txtLot.ReadOnly = True
        txtLastQty.ReadOnly = True
        txtPrice.ReadOnly = True
        txtMatCost.ReadOnly = True
        txtLabCost.ReadOnly = True
        txtBOMcost.ReadOnly = True
        txtLead.ReadOnly = True
        txtDate.ReadOnly = True
    End Sub

End Class
