' Drives the parts form through its modes: it labels and fills twelve custom attribute boxes,
' switches the form between viewing an existing part, creating a new one and editing one, and
' reloads the form when a revision is picked. Captions for the custom boxes come from a shared
' config file, and values come from a per-part .DAT file with one line per box. Picking a revision
' builds CurrentPartKey, finds the part in GridParts, fills the controls from GetPartAttribs, then
' runs setstatus, LoadPNSups and LoadPNCustAttribs; when no grid row matches, it falls through to
' setfornewpart. The newpart flag decides whether clicks on chkCritical are kept, and LoadingRevs,
' searchinprogress and newrevfound suppress or redirect the revision handler. Every routine uses
' On Error Resume Next, so a failing step is skipped and the following steps still run.
Option Strict Off
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads captions for the twelve custom slots from CONFIG\CUSTPNATT.CFG under NetworkDrive,
    ''' using frmNull.lstTemp3 as a scratch list; slot N takes the value keyed "CustPNAttribN=". If
    ''' the file is absent, nothing on the form changes.
    ''' </summary>
    Sub LoadCustFieldNames()
        On Error Resume Next
        If File.Exists(NetworkDrive & "CONFIG\CUSTPNATT.CFG") = True Then
            LoadfiletoList(NetworkDrive & "CONFIG\CUSTPNATT.CFG", frmNull.lstTemp3)
            LblCust_1.Text = LoadStrParam("CustPNAttrib1=", frmNull.lstTemp3)
            LblCust_2.Text = LoadStrParam("CustPNAttrib2=", frmNull.lstTemp3)
            LblCust_3.Text = LoadStrParam("CustPNAttrib3=", frmNull.lstTemp3)
            LblCust_4.Text = LoadStrParam("CustPNAttrib4=", frmNull.lstTemp3)
            LblCust_5.Text = LoadStrParam("CustPNAttrib5=", frmNull.lstTemp3)
            LblCust_6.Text = LoadStrParam("CustPNAttrib6=", frmNull.lstTemp3)
            LblCust_7.Text = LoadStrParam("CustPNAttrib7=", frmNull.lstTemp3)
            LblCust_8.Text = LoadStrParam("CustPNAttrib8=", frmNull.lstTemp3)
            LblCust_9.Text = LoadStrParam("CustPNAttrib9=", frmNull.lstTemp3)
            LblCust_10.Text = LoadStrParam("CustPNAttrib10=", frmNull.lstTemp3)
            LblCust_11.Text = LoadStrParam("CustPNAttrib11=", frmNull.lstTemp3)
            LblCust_12.Text = LoadStrParam("CustPNAttrib12=", frmNull.lstTemp3)

            ' A non-empty caption shows both the label and its box; an empty caption only blanks
            ' the box's text and hides nothing, so a slot made visible earlier stays visible.
            If LblCust_1.Text <> "" Then
                LblCust_1.Visible = True
                txtCust_1.Visible = True
            Else
                txtCust_1.Text = ""
            End If
            If LblCust_2.Text <> "" Then
                LblCust_2.Visible = True
                txtCust_2.Visible = True
            Else
                txtCust_2.Text = ""
            End If
            If LblCust_3.Text <> "" Then
                LblCust_3.Visible = True
                txtCust_3.Visible = True
            Else
                txtCust_3.Text = ""
            End If
            If LblCust_4.Text <> "" Then
                LblCust_4.Visible = True
                txtCust_4.Visible = True
            Else
                txtCust_4.Text = ""
            End If
            If LblCust_5.Text <> "" Then
                LblCust_5.Visible = True
                txtCust_5.Visible = True
            Else
                txtCust_5.Text = ""
            End If
            If LblCust_6.Text <> "" Then
                LblCust_6.Visible = True
                txtCust_6.Visible = True
            Else
                txtCust_6.Text = ""
            End If
            If LblCust_7.Text <> "" Then
                LblCust_7.Visible = True
                txtCust_7.Visible = True
            Else
                txtCust_7.Text = ""
            End If
            If LblCust_8.Text <> "" Then
                LblCust_8.Visible = True
                txtCust_8.Visible = True
            Else
                txtCust_8.Text = ""
            End If
            If LblCust_9.Text <> "" Then
                LblCust_9.Visible = True
                txtCust_9.Visible = True
            Else
                txtCust_9.Text = ""
            End If
            If LblCust_10.Text <> "" Then
                LblCust_10.Visible = True
                txtCust_10.Visible = True
            Else
                txtCust_10.Text = ""
            End If
            If LblCust_11.Text <> "" Then
                LblCust_11.Visible = True
                txtCust_11.Visible = True
            Else
                txtCust_11.Text = ""
            End If
            If LblCust_12.Text <> "" Then
                LblCust_12.Visible = True
                txtCust_12.Visible = True
            Else
                txtCust_12.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the twelve custom boxes from parts\Custom\&lt;ConverToDocPN of the key&gt;.DAT, file
    ''' line i going to txtCust_i. The boxes are cleared first, so an empty key or a missing file
    ''' leaves blanks rather than the previous part's values.
    ''' </summary>
    Sub LoadPNCustAttribs()
        On Error Resume Next
        Dim i As Integer
        ClearAllCustFields()
        If CurrentPartKey = "" Then
            Exit Sub
        End If
        ' On a failed load this returns before the Apply and Cancel buttons are touched, so they
        ' keep whatever state they had.
        If LoadfiletoList(NetworkDrive & "parts\Custom\" & ConverToDocPN(CurrentPartKey) & ".DAT", lstCustom) = False Then
            Exit Sub
        End If
        ' Lines past the twelfth match no If and are ignored; a short file fills only the first
        ' boxes, e.g. a 3-line file sets txtCust_1 to txtCust_3 and leaves 4 to 12 cleared.
        For i = 1 To lstCustom.Items.Count
            If i = 1 Then txtCust_1.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 2 Then txtCust_2.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 3 Then txtCust_3.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 4 Then txtCust_4.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 5 Then txtCust_5.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 6 Then txtCust_6.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 7 Then txtCust_7.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 8 Then txtCust_8.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 9 Then txtCust_9.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 10 Then txtCust_10.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 11 Then txtCust_11.Text = lstCustom.Items.Item(i - 1).ToString
            If i = 12 Then txtCust_12.Text = lstCustom.Items.Item(i - 1).ToString
        Next i
        ' Values just loaded have no pending changes, so Apply and Cancel start disabled.
        cmdCustApply.Enabled = False
        cmdCustCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Makes all twelve boxes editable and tints them LemonChiffon, the colour setforeditpart uses
    ''' for its other editable fields; setforexistingpart and setfornewpart call
    ''' DisableAllCustFields instead.
    ''' </summary>
    Sub EnableCustAttribs()
        On Error Resume Next
        txtCust_1.ReadOnly = False
        txtCust_1.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_2.ReadOnly = False
        txtCust_2.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_3.ReadOnly = False
        txtCust_3.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_4.ReadOnly = False
        txtCust_4.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_5.ReadOnly = False
        txtCust_5.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_6.ReadOnly = False
        txtCust_6.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_7.ReadOnly = False
        txtCust_7.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_8.ReadOnly = False
        txtCust_8.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_9.ReadOnly = False
        txtCust_9.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_10.ReadOnly = False
        txtCust_10.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_11.ReadOnly = False
        txtCust_11.BackColor = System.Drawing.Color.LemonChiffon
        txtCust_12.ReadOnly = False
        txtCust_12.BackColor = System.Drawing.Color.LemonChiffon
    End Sub

    ''' <summary>
    ''' Shows CurPart's status and takes a snapshot of it into currentstatus, currentstatby,
    ''' currentsourcecode and currentuom. It copies the current texts of cmbSrcCode and cmbUOM, so
    ''' those must be set before it is called, as the revision handler does.
    ''' </summary>
    Sub setstatus()
        On Error Resume Next
        ' An empty status is displayed as a single space, and the later check hides lblStat for
        ' that value.
        If CurPart.status = "" Then
            cmbStat.Text = " "
        Else
            cmbStat.Text = CurPart.status
        End If
        cmbStat.BackColor = GetStatColor(cmbStat.Text)
        lblStat.Text = CurPart.statby
        currentstatus = cmbStat.Text
        currentstatby = CurPart.statby
        currentsourcecode = cmbSrcCode.Text
        currentuom = cmbUOM.Text
        ' "(blank)" is stored in currentstatus as " ", the same as an empty status, while cmbStat
        ' keeps the "(blank)" text, so lblBy and lblStat are still shown for it.
        If currentstatus = "(blank)" Then
            currentstatus = " "
        End If
        lblStat.Visible = False
        If cmbStat.Text <> " " Then
            lblBy.Visible = True
            lblStat.Visible = True
        End If

        ' Assignments and compliances are loaded into frmNull's lists and then copied into this
        ' form's lstAss and lstComp.
        LoadAssignments(CurPart.pn)
        CopyList(frmNull.lstAss, lstAss)
        LoadCompliances(CurPart.pn)
        CopyList(frmNull.lstCompliances, lstComp)
    End Sub

    ''' <summary>
    ''' Returns the form to read-only viewing with newpart False and empty inputs. Unlike
    ''' clearallfields, it keeps CurrentPartKey, blanks the combos to "" rather than " ", and
    ''' enables cmdChange and cmdAllSup for users holding any one of the four listed rights.
    ''' </summary>
    Sub setforexistingpart()
        On Error Resume Next
        newpart = False
        lblPart.Text = "Part number"
        cmbStat.Text = ""
        cmbStat.BackColor = System.Drawing.Color.White
        cmbSrcCode.Text = ""
        cmbUOM.Text = ""
        cmdDelete.Visible = False
        cmdCancel.Visible = False
        cmdEditDesc.Visible = False
        cmdChange.Enabled = False
        cmdAllSup.Enabled = False
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(EDIT_SUPPLY) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            cmdChange.Enabled = True
            cmdAllSup.Enabled = True
        End If
        cmdAdd.Visible = False
        Toolbar1.Items(1).Enabled = False
        Toolbar1.Items(2).Enabled = False
        Toolbar1.Items(3).Enabled = False
        Toolbar1.Items(4).Enabled = False
        txtNote.Text = ""
        txtDesc.Text = ""
        txtDesc.ReadOnly = True
        chkCritical.CheckState = System.Windows.Forms.CheckState.Unchecked
        mnuwhere.Enabled = False
        ' mnuWatch is only switched on here and keeps its previous state when the test fails,
        ' while mnuInfo is set either way.
        If Not IsUserAllowed(LIMITED_ACCESS) And EXTDATA Then mnuWatch.Enabled = True
        If EXTDATA And Not IsUserAllowed(LIMITED_ACCESS) Then
            mnuInfo.Enabled = True
        Else
            mnuInfo.Enabled = False
        End If
        mnuPNlog.Enabled = True
        lstAss.Items.Clear()
        lstComp.Items.Clear()
        cmbStat.BackColor = System.Drawing.Color.White
        cmbSrcCode.BackColor = System.Drawing.Color.White
        chkCritical.BackColor = Me.BackColor
        txtDesc.BackColor = System.Drawing.Color.White
        txtNote.BackColor = System.Drawing.Color.White
        DisableAllCustFields()
    End Sub

    ''' <summary>
    ''' Empties the form and clears CurrentPartKey, disabling the part menus and several toolbar
    ''' items. Unlike setforexistingpart, it re-enables txtPN, sets the combos to a single space and
    ''' leaves the custom fields untouched.
    ''' </summary>
    Sub clearallfields()
        On Error Resume Next
        CurrentPartKey = ""
        newpart = False
        lblPart.Text = "Part number"
        lblStat.Text = ""
        cmbStat.Text = " "
        cmbStat.BackColor = System.Drawing.Color.White
        lblStat.Visible = False
        cmbSrcCode.Text = " "
        cmbUOM.Text = " "
        cmdDelete.Visible = False
        cmdCancel.Visible = False
        cmdEditDesc.Visible = False
        cmdAdd.Visible = False
        txtPN.Enabled = True
        txtNote.Text = ""
        txtNote.ReadOnly = True
        txtDesc.Text = ""
        txtDesc.ReadOnly = True
        chkCritical.CheckState = System.Windows.Forms.CheckState.Unchecked
        mnuwhere.Enabled = False
        mnuWatch.Enabled = False
        mnuDatasheet.Enabled = False
        mnuInfo.Enabled = False
        mnuPNlog.Enabled = False
        Toolbar1.Items(1).Enabled = False
        Toolbar1.Items(2).Enabled = False
        Toolbar1.Items(3).Enabled = False
        Toolbar1.Items(6).Enabled = False
        Toolbar1.Items(7).Enabled = False
        Toolbar1.Items(9).Enabled = False
        Toolbar1.Items(10).Enabled = False
        lstAss.Items.Clear()
        lstComp.Items.Clear()
    End Sub

    ''' <summary>
    ''' Users without EDIT_PARTS, ADMINISTER or ENG_MGR get no change at all. Otherwise the form is
    ''' switched to new-part mode, with the status defaulting to DefaultStatus and the current user
    ''' shown as the one who set it.
    ''' </summary>
    Sub setfornewpart()
        On Error Resume Next
        If Not IsUserAllowed(EDIT_PARTS) And Not IsUserAllowed(ADMINISTER) And Not IsUserAllowed(ENG_MGR) Then
            Exit Sub
        End If
        If IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then Toolbar1.Items(9).Enabled = True
        If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then Toolbar1.Items(10).Enabled = True
        clearallsupfields()
        cmdEditDesc.Visible = False
        Toolbar1.Items(3).Enabled = False
        Toolbar1.Items(4).Enabled = False
        cmdDelete.Visible = False
        Toolbar1.Items(2).Enabled = False
        cmdCancel.Visible = False
        cmdChange.Enabled = False
        cmdAllSup.Enabled = False
        lstAss.Items.Clear()
        lstComp.Items.Clear()
        ' Deletes any assignment and compliance .DAT files named by CompletePN of the typed number
        ' and chosen rev, so the new part starts with none on disk as well as in lstAss and
        ' lstComp.
        If File.Exists(NetworkDrive & "CONFIG\Assignments\" & CompletePN(txtPN.Text, cmbRevs.Text) & ".DAT") Then Kill(NetworkDrive & "CONFIG\Assignments\" & CompletePN(txtPN.Text, cmbRevs.Text) & ".DAT")
        If File.Exists(NetworkDrive & "CONFIG\Compliances\" & CompletePN(txtPN.Text, cmbRevs.Text) & ".DAT") Then Kill(NetworkDrive & "CONFIG\Compliances\" & CompletePN(txtPN.Text, cmbRevs.Text) & ".DAT")
        ' newpart True is what lets chkCritical_MouseUp keep a click on the critical box.
        newpart = True
        lblPart.Text = "New Part"
        lblStat.Visible = True
        lblStat.Text = UserName
        lblBy.Visible = True
        ' In new-part mode the custom fields are left disabled and empty; only setforeditpart
        ' enables them.
        DisableAllCustFields()
        ClearAllCustFields()
        cmbStat.Enabled = True
        cmbStat.Text = DefaultStatus
        cmbStat.BackColor = GetStatColor(DefaultStatus)
        cmbSrcCode.Enabled = True
        cmbUOM.Enabled = True
        txtNote.ReadOnly = False
        txtDesc.ReadOnly = False
        mnuEditGuide.Enabled = False
        mnuwhere.Enabled = False
        mnuInfo.Enabled = False
        mnuPNlog.Enabled = False
        cmdAdd.Visible = True
        Toolbar1.Items(1).Enabled = True
    End Sub

    ''' <summary>
    ''' Needs any one of EDIT_PARTS, EDIT_DOCS, ADMINISTER or ENG_MGR. It sets the same newpart flag
    ''' as new-part mode and disables txtPN and cmbRevs, so the part key stays fixed while editing.
    ''' </summary>
    Sub setforeditpart()
        On Error Resume Next
        If Not IsUserAllowed(EDIT_PARTS) And Not IsUserAllowed(EDIT_DOCS) And Not IsUserAllowed(ADMINISTER) And Not IsUserAllowed(ENG_MGR) Then
            Exit Sub
        End If
        newpart = True
        txtPN.Enabled = False
        cmbRevs.Enabled = False
        lblPart.Text = "Edit part"
        cmdEditDesc.Visible = True
        Toolbar1.Items(3).Enabled = True
        cmdAdd.Visible = False
        Toolbar1.Items(1).Enabled = False
        ' cmdDelete and cmdCancel are hidden here and shown again a few lines below, so both end
        ' up visible in edit mode.
        cmdDelete.Visible = False
        Toolbar1.Items(4).Enabled = False
        cmdCancel.Visible = False
        cmdAss.Enabled = False
        Toolbar1.Items(9).Enabled = False
        cmdComp.Enabled = False
        Toolbar1.Items(10).Enabled = False
        mnuwhere.Enabled = False
        mnuInfo.Enabled = False
        mnuPNlog.Enabled = False
        mnuEditGuide.Enabled = False
        txtNote.ReadOnly = False
        cmbSrcCode.Enabled = True
        cmbStat.Enabled = True
        cmdDelete.Visible = True
        Toolbar1.Items(2).Enabled = True
        cmdCancel.Visible = True
        cmbUOM.Enabled = True
        txtDesc.ReadOnly = False
        ' Removes a trailing "New rev" entry from a non-empty list; for example, items A, B, "New
        ' rev" become A, B.
        If cmbRevs.Items.Count > 0 Then If cmbRevs.Items(cmbRevs.Items.Count - 1).ToString = "New rev" Then cmbRevs.Items.RemoveAt(cmbRevs.Items.Count - 1)
        cmbStat.BackColor = System.Drawing.Color.LemonChiffon
        cmbSrcCode.BackColor = System.Drawing.Color.LemonChiffon
        chkCritical.BackColor = System.Drawing.Color.LemonChiffon
        txtDesc.BackColor = System.Drawing.Color.LemonChiffon
        txtNote.BackColor = System.Drawing.Color.LemonChiffon
        ' The description box gets focus, and the custom boxes are unlocked as the last step.
        txtDesc.Focus()
        EnableCustAttribs()
    End Sub

    ''' <summary>
    ''' F1 calls LaunchUserHelp; the mouse-move handler below sets HelpID to "CriticalPN" while the
    ''' pointer is over the box.
    ''' </summary>
    Private Sub chkCritical_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkCritical.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = Keys.F1 Then LaunchUserHelp()
    End Sub

    Private Sub chkCritical_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkCritical.MouseMove
        On Error Resume Next
        HelpID = "CriticalPN"
    End Sub

    Private Sub chkCritical_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkCritical.MouseUp
        On Error Resume Next
        ' Outside new or edit mode, a click is undone by restoring lastcritstate, so the box
        ' behaves as read-only.
        If newpart = False Then
            chkCritical.Checked = lastcritstate
            Exit Sub
        End If
        ' When toolbar item 2 is enabled, as setforeditpart leaves it, changing the box shows
        ' cmdEditDesc and enables toolbar item 3.
        If Toolbar1.Items(2).Enabled = True Then
            cmdEditDesc.Visible = True
            Toolbar1.Items(3).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Main loader for a chosen revision. It does nothing while LoadingRevs is set or while the
    ''' form is in New Part mode.
    ''' </summary>
    Private Sub cmbRevs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRevs.SelectedIndexChanged
        Dim i As Integer
        Dim newrev As String
        Dim pn As String
        Dim fil As String
        On Error Resume Next
        If LoadingRevs = True Then Exit Sub
        If lblPart.Text = "New Part" Then Exit Sub
        ' Choosing "New rev" gets a new revision from AssignNewRev, replaces the whole list with
        ' it and sets newrevfound. On the next pass, the flag skips the grid lookup and goes
        ' straight to setfornewpart, which then resets it.
        If cmbRevs.Text = "New rev" Then
            newrev = GetPNRev(AssignNewRev(txtPN.Text, False))
            newrevfound = True
            cmbRevs.Items.Clear()
            cmbRevs.Items.Add((newrev))
            cmbRevs.Text = newrev
            Exit Sub
        End If
        CurrentPartKey = CompletePN(txtPN.Text, cmbRevs.Text)
        ' The datasheet controls are refreshed unless a search is running and a new revision is
        ' pending at the same time.
        If searchinprogress = False Or newrevfound = False Then
            ' The ".*" pattern finds a datasheet with any extension; a hit switches toolbar item 6
            ' and the menu to Change/Delete and enables item 7.
            fil = fdir(NetworkDrive & "parts\Datasheets\" & ConverToDocPN(Trim(CurrentPartKey)) & ".*")
            If fil <> "" Then
                Toolbar1.Items(6).ImageIndex = 5
                Toolbar1.Items(6).ToolTipText = "Delete Datasheet"
                Toolbar1.Items(7).Enabled = True
                mnuDatasheet.Text = "&Change/Delete Datasheet"
                mnuDatasheet.Image = ImageList1.Images(5)
            Else
                Toolbar1.Items(6).ImageIndex = 4
                Toolbar1.Items(6).ToolTipText = "Attach Datasheet"
                Toolbar1.Items(7).Enabled = False
                mnuDatasheet.Text = "&Attach Datasheet"
                mnuDatasheet.Image = ImageList1.Images(4)
            End If
            ' Datasheet actions are enabled only for EDIT_PARTS or EDIT_DOCS users, and only when
            ' IsPN accepts the key.
            If (IsUserAllowed(EDIT_PARTS) = True Or IsUserAllowed(EDIT_DOCS) = True) And IsPN(CurrentPartKey) Then
                mnuDatasheet.Enabled = True
                Toolbar1.Items(6).Enabled = True
            Else
                mnuDatasheet.Enabled = False
                Toolbar1.Items(6).Enabled = False
            End If
        End If
        pn = txtPN.Text
        GridParts.Enabled = True
        ' Takes the first grid row whose column 1 starts with the typed number, a prefix match:
        ' typing "123" picks a row "12345" if it comes first. The loop exits at once while
        ' newrevfound is True.
        For i = 0 To GridParts.Rows.Count - 1
            If newrevfound = True Then Exit For
            If pn = Microsoft.VisualBasic.Left(GridParts.Rows(i).Cells(1).Value.ToString, Microsoft.VisualBasic.Len(pn)) Then
                ' The key is rebuilt from the grid cell's full value, not from the typed text.
                CurrentPartKey = CompletePN(GridParts.Rows(i).Cells(1).Value.ToString, cmbRevs.Text)
                CurPart = GetPartAttribs(CurrentPartKey)
                ' If GetPartAttribs returns a different part number, the handler leaves with the
                ' fields as they were and does not fall through to new-part mode.
                If CurPart.pn <> CurrentPartKey Then Exit Sub
                If CurPart.srccode = "" Then
                    cmbSrcCode.Text = " "
                Else
                    cmbSrcCode.Text = CurPart.srccode
                End If
                txtNote.Text = AntiBufferText(CurPart.note)
                txtDesc.Text = CurPart.desc
                ' A leading "(PHANTOM) " is removed for display, e.g. "(PHANTOM) BRACKET" is shown
                ' as "BRACKET".
                If Microsoft.VisualBasic.Left(txtDesc.Text, Microsoft.VisualBasic.Len("(PHANTOM) ")) = "(PHANTOM) " Then
                    txtDesc.Text = Microsoft.VisualBasic.Right(txtDesc.Text, Microsoft.VisualBasic.Len(txtDesc.Text) - Microsoft.VisualBasic.Len("(PHANTOM) "))
                End If
                cmbUOM.Text = CurPart.uom
                ' Called after the source code and UOM are set, so the snapshot in setstatus
                ' captures this part's values.
                setstatus()
                If CurPart.crit = True Then
                    chkCritical.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    chkCritical.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
                ' These controls are disabled first and then enabled by right: toolbar items 4 and
                ' 9 for ENG_MGR or ADMINISTER, and cmdComp with item 10 for EDIT_PARTS, ENG_MGR or
                ' ADMINISTER. cmdAss stays disabled on this path.
                cmdAss.Enabled = False
                Toolbar1.Items(9).Enabled = False
                cmdComp.Enabled = False
                Toolbar1.Items(10).Enabled = False
                If IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
                    Toolbar1.Items(4).Enabled = True
                    Toolbar1.Items(9).Enabled = True
                End If
                ' Any case of "no rev" leaves the revision out of the heading; rev B gives
                ' "<DisplayPN> Rev B Suppliers".
                If UCase(cmbRevs.Text) <> "NO REV" Then
                    Label22.Text = DisplayPN(CurrentPartKey) & " Rev " & cmbRevs.Text &
                                   " Suppliers"
                Else
                    Label22.Text = DisplayPN(CurrentPartKey) & " Suppliers"
                End If
                If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ENG_MGR) Or IsUserAllowed(ADMINISTER) Then
                    cmdComp.Enabled = True
                    Toolbar1.Items(10).Enabled = True
                    Label22.Text = Label22.Text & " - d'click to edit"
                End If
                ' Suppliers are skipped while a search runs; custom attributes always reload, and
                ' cmdBOMcosts follows BOMexists for the key.
                If searchinprogress = False Then LoadPNSups()
                LoadPNCustAttribs()
                If BOMexists(CurrentPartKey) = True Then
                    cmdBOMcosts.Enabled = True
                Else
                    cmdBOMcosts.Enabled = False
                End If
                Exit Sub
            End If
        Next
        ' Reached when no row matched or a new rev is pending. Without a new rev, the form is
        ' wiped and defaults to DefaultStatus, BUY and EA; with one, the current fields are kept.
        ' newrevfound is cleared even when setfornewpart returns early for lack of rights.
        If newrevfound = False Then
            clearallfields()
            cmbStat.Text = DefaultStatus
            cmbStat.BackColor = GetStatColor(DefaultStatus)
            cmbSrcCode.Text = "BUY"
            cmbUOM.Text = "EA"
        End If
        setfornewpart()
        newrevfound = False
    End Sub

    ''' <summary>
    ''' Sets the shared statusmousedown flag when the mouse is pressed on the source code combo.
    ''' </summary>
    Private Sub cmbSrcCode_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbSrcCode.MouseDown
        On Error Resume Next
        statusmousedown = True
    End Sub

    ''' <summary>
    ''' Any text change, including those made in code by setstatus or clearallfields, sets HelpID to
    ''' the source code topic.
    ''' </summary>
    Private Sub cmbSrcCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSrcCode.TextChanged
        On Error Resume Next
        HelpID = "PartsSrcCodes"
    End Sub

    ''' <summary>
    ''' F1 opens help for the topic HelpID currently holds.
    ''' </summary>
    Private Sub cmbSrcCode_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbSrcCode.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = Keys.F1 Then LaunchUserHelp()
    End Sub

End Class
