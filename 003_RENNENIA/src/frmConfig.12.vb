' Holds configuration-form routines: loading part-number settings from PN.CFG into the form,
' rebuilding and showing the document-button list held in the shared doc array, locking and
' unlocking its edit fields, and the selection handlers for the button, category, company and
' computer lists. Selecting a list entry copies one doc slot into the fields and locks them with
' disableall; a double click unlocks them with enableall for editing. refreshdocs,
' lstButtons_SelectedIndexChanged and enableall share butindex, doclstindex, numbuttons and
' EditMode. Almost every routine uses On Error Resume Next, so a failing statement is skipped
' rather than stopping the routine.
Option Strict Off
Option Explicit On
Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form

#Region "Config PN part support"
    ''' <summary>
    ''' Reads the PN.CFG lines into lstFile, and LoadStrParam then picks each value out of that list
    ''' by its "Key=" prefix. When the file is absent, hard-coded defaults fill the same controls.
    ''' Both paths end by storing the prefix length in cfgprfxlen and disabling cmdPNApply, so the
    ''' form starts with nothing pending to apply.
    ''' </summary>
    Sub loadpnfile()
        'loads config options for the part. file, PN.CFG
        'These are stored in the config dir in the PNDM vault

        On Error Resume Next

        If Not IO.File.Exists(NetworkDrive & "CONFIG\PN.CFG") Then
            'file does not exist, use defaults for those options
            txtPrfxSep.Text = "-"
            ' In the default branch the prefix length is "2", which is also written to cfgprfxlen.
            txtPrfxLen.Text = "2"

            'loads  prefix len
            cfgprfxlen = 2

            txtRevSep.Text = "-"

            ' Optional prefixes A to C default to blank when there is no file.
            txtOptA.Text = ""
            txtOptB.Text = ""
            txtOptC.Text = ""
            ' The key-press handler is raised by hand with the field's first character. If the
            ' field is empty, Asc raises an error and On Error Resume Next skips the whole call.
            txtPrfxLen_KeyPress(txtPrfxLen, New System.Windows.Forms.KeyPressEventArgs(Chr(Asc(txtPrfxLen.Text))))

            'Added routine to check which revision length is in effect
            'and then call the proper fixes
            'This solves problems when your checkerboards are specified to not be all and
            'are check in & out of advanced mode
            'With any luck you won't have to manually change them at all!

            cmbRevLen_SelectedIndexChanged(Me, New System.EventArgs())

            ' The separator handlers are raised the same way, each with the first character of its
            ' own field.
            txtPrfxSep_KeyPress(txtPrfxSep, New System.Windows.Forms.KeyPressEventArgs(Chr(Asc(txtPrfxSep.Text))))
            txtRevSep_KeyPress(txtRevSep, New System.Windows.Forms.KeyPressEventArgs(Chr(Asc(txtRevSep.Text))))

            'Set defaults in case no file found
            txtPrfxSep.Text = "-"
            ' These fields are set again after the handler calls, so they end up with the default
            ' values whatever those handlers did to them.
            txtPrfxLen.Text = "2"
            txtRevSep.Text = "-"


            'sets radio selection
            chkPN(1).CheckState = System.Windows.Forms.CheckState.Unchecked
            ' In this branch chkPN(0) is the only chkPN box left checked; 1 to 5 are cleared.
            chkPN(0).CheckState = System.Windows.Forms.CheckState.Checked
            chkPN(2).CheckState = System.Windows.Forms.CheckState.Unchecked
            chkPN(3).CheckState = System.Windows.Forms.CheckState.Unchecked
            chkPN(4).CheckState = System.Windows.Forms.CheckState.Unchecked
            chkPN(5).CheckState = System.Windows.Forms.CheckState.Unchecked

            ' Leaves before the shared tail, so in this branch cfgprfxlen keeps the 2 set above
            ' and cmdPNApply is not touched.
            Exit Sub
        Else
            Dim mrevlen As String

            ' lstFile serves as the line buffer that every LoadStrParam call below searches.
            LoadfiletoList(NetworkDrive & "CONFIG\PN.CFG", lstFile)

            txtPrfxSep.Text = LoadStrParam("Prefix Seperator=", lstFile)
            txtPrfxLen.Text = LoadStrParam("Prefix Length=", lstFile)
            txtRevSep.Text = LoadStrParam("Rev Seperator=", lstFile)
            ' The revision length is kept as a code string and mapped onto cmbRevLen further down.
            mrevlen = LoadStrParam("Rev Length=", lstFile)

            txtOptA.Text = LoadStrParam("OptPrefixA=", lstFile)
            txtOptB.Text = LoadStrParam("OptPrefixB=", lstFile)
            txtOptC.Text = LoadStrParam("OptPrefixC=", lstFile)


            ' The handlers run on the file's values before the combo is set from the file, so
            ' cmbRevLen_SelectedIndexChanged sees the combo's earlier text.
            txtPrfxLen_KeyPress(txtPrfxLen, New System.Windows.Forms.KeyPressEventArgs(Chr(Asc(txtPrfxLen.Text))))

            'Added routine to check which revision length is in effect
            'and then call the proper fixes
            'This solves problems when your checkerboards are specified to not be all and
            'are check in & out of advanced mode
            'With any luck you won't have to manually change them at all!

            cmbRevLen_SelectedIndexChanged(Me, New System.EventArgs())

            txtPrfxSep_KeyPress(txtPrfxSep, New System.Windows.Forms.KeyPressEventArgs(Chr(Asc(txtPrfxSep.Text))))
            txtRevSep_KeyPress(txtRevSep, New System.Windows.Forms.KeyPressEventArgs(Chr(Asc(txtRevSep.Text))))


            'set the revision length
            txtPrfxSep.Text = LoadStrParam("Prefix Seperator=", lstFile)
            ' Reloaded from lstFile after the handlers, so the fields show exactly what the file
            ' holds.
            txtPrfxLen.Text = LoadStrParam("Prefix Length=", lstFile)
            txtRevSep.Text = LoadStrParam("Rev Seperator=", lstFile)

            ' FIXED 1 is the fallback. A Rev Length that is missing or outside "1" to "6" leaves
            ' it in place.
            cmbRevLen.Text = "FIXED 1"
            If mrevlen = "1" Then
                cmbRevLen.Text = "FIXED 1"
            ElseIf mrevlen = "2" Then
                cmbRevLen.Text = "FIXED 2"
            ElseIf mrevlen = "3" Then
                cmbRevLen.Text = "FIXED 3"
            ElseIf mrevlen = "4" Then
                ' Codes 4 to 6 are the variable-length choices; for example "5" gives "VAR 2-3".
                cmbRevLen.Text = "VAR 1-2"
            ElseIf mrevlen = "5" Then
                cmbRevLen.Text = "VAR 2-3"
            ElseIf mrevlen = "6" Then
                cmbRevLen.Text = "VAR 1-3"
            End If

            Dim tmpy As String

            tmpy = LoadStrParam("ShowIcons=", lstFile)
            ' Icons stay on unless the file says exactly "N". A missing key therefore leaves
            ' chkIcons checked.
            If tmpy = "N" Then
                chkIcons.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                chkIcons.CheckState = System.Windows.Forms.CheckState.Checked
            End If

            tmpy = LoadStrParam("RevZero=", lstFile)
            ' RevZero works the other way from ShowIcons: it is checked only on an explicit "Y".
            If tmpy = "Y" Then
                chkRevZero.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                chkRevZero.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            tmpy = LoadStrParam("AllowAlltoExport=", lstFile)
            ' Export-for-all defaults to checked; only "N" turns it off.
            If tmpy = "N" Then
                chkPartsExpAll.CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                chkPartsExpAll.CheckState = System.Windows.Forms.CheckState.Checked
            End If

            'sets radio selection
            tmpy = LoadStrParam("Rev Release=", lstFile)
            ' chkPN(0) and chkPN(1) act as a radio pair: "N" checks 1, and any other value,
            ' including a missing key, checks 0.
            If tmpy = "N" Then
                chkPN(1).CheckState = System.Windows.Forms.CheckState.Checked
                chkPN(0).CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                chkPN(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                chkPN(0).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            ' The labels get the same text whether or not Include Rev is "Y", so the branch below
            ' repeats them.
            lblPNcfg.Text = "Downrevs not allowed in boms"
            lblPNcfgB.Text = CmpnyECOname & " required to make new rev PN"
            tmpy = LoadStrParam("Include Rev=", lstFile)
            If tmpy = "Y" Then
                ' chkPN(2) to chkPN(5) are only ever set to checked here, never cleared. A key
                ' other than "Y" leaves the box in whatever state it already had.
                chkPN(2).CheckState = System.Windows.Forms.CheckState.Checked
                lblPNcfg.Text = "Downrevs not allowed in boms"
                lblPNcfgB.Text = CmpnyECOname & " required to make new rev PN"
            Else
            End If
            tmpy = LoadStrParam("Allow Downrev=", lstFile)
            If tmpy = "Y" Then
                chkPN(3).CheckState = System.Windows.Forms.CheckState.Checked
            Else
            End If
            tmpy = LoadStrParam("Allow Manrev=", lstFile)
            If tmpy = "Y" Then
                chkPN(4).CheckState = System.Windows.Forms.CheckState.Checked
            Else
            End If
            tmpy = LoadStrParam("Allow All PMgr=", lstFile)
            If tmpy = "Y" Then
                chkPN(5).CheckState = System.Windows.Forms.CheckState.Checked
            Else
            End If

        End If

        'value back up for cancel buttons
        cfgprfxlen = Val(txtPrfxLen.Text)
        ' Val gives 0 for a non-numeric prefix length, so cfgprfxlen becomes 0 in that case.
        cmdPNApply.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds lstButtons from the 20 slots of doc. Every named slot counts toward numbuttons, but
    ''' only slots whose type letter matches the first letter of cmbDocType are listed.
    ''' </summary>
    Sub refreshdocs()
        On Error Resume Next
        editable = False
        Command6.Enabled = False
        chkbyRefB.Enabled = False
        chkB9.Enabled = False
        lstButtons.Items.Clear()
        numbuttons = 0
        For i As Integer = 0 To 19
            ' A slot counts as used when its name field (doc(i, 0, 1)) is not blank.
            If doc(i, 0, 1) <> "" Then
                numbuttons = numbuttons + 1 'use this number for enabling the "+"
                ' doc(i, 0, 0) holds the type letter; for example "A - HIGH CONTROL" lists only
                ' the slots whose letter is "A".
                If doc(i, 0, 0) = Microsoft.VisualBasic.Left(cmbDocType.Text, 1) Then
                    lstButtons.Items.Add(doc(i, 0, 1))
                End If
            End If
        Next
        ' Adding is allowed while at least one of the 20 slots is free: 19 used gives 19 and
        ' enables CmdAdd, and 20 used disables it.
        If numbuttons <= 19 Then CmdAdd.Enabled = True Else CmdAdd.Enabled = False

        cmdBut.Text = "" 'sets the view a and view b buttons back to default
        ' The earlier selection is restored only when doclstindex is above 0, so index 0 is not
        ' reselected. Setting SelectedIndex raises lstButtons_SelectedIndexChanged, which loads
        ' that slot's fields.
        If doclstindex > 0 Then
            lstButtons.SelectedIndex = doclstindex
        End If

        Command4.Enabled = False 'disable the change button till required
    End Sub

    Sub setDocType()
        On Error Resume Next
        ' Expands a bare letter to its full combo text; any other text is left unchanged.
        If cmbDocType.Text = "A" Then cmbDocType.Text = "A - HIGH CONTROL"
        If cmbDocType.Text = "B" Then cmbDocType.Text = "B - LOOSE CONTROL"
        If cmbDocType.Text = "C" Then cmbDocType.Text = "C - NO CONTROL"
    End Sub

    ''' <summary>
    ''' Blanks every view A and view B field and resets the default-file buttons to a disabled "NEW"
    ''' state. It starts with setcombos, so the directory choices match the current document type.
    ''' </summary>
    Sub clearall()
        On Error Resume Next
        cmdBut.Text = ""
        cmdBut.BackColor = SystemColors.Control
        txtDefBut.Text = ""
        setcombos()
        txtAButLbl.Text = ""
        txtBButLbl.Text = ""
        txtAPath.Text = ""
        txtBPath.Text = ""
        txtAExec.Text = ""
        txtBExec.Text = ""
        txtAExt1.Text = ""
        txtBExt1.Text = ""
        txtAExt2.Text = ""
        txtBExt2.Text = ""
        txtAExt3.Text = ""
        txtBExt3.Text = ""
        txtAView.Text = ""
        txtBView.Text = ""
        txtACopy.Text = ""
        txtBCopy.Text = ""
        chkbyRefA.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkbyRefB.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkA9.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkB9.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkA10.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkB10.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' The B-side options stay disabled after a clear; enableall turns them on again only when
        ' view B has a path.
        chkbyRefB.Enabled = False
        chkB9.Enabled = False
        chkB10.Enabled = False
        chkAllEdit.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkAllView.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkVwRdOnly.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkDocExcl.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkbyRefA.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkbyRefB.CheckState = System.Windows.Forms.CheckState.Unchecked
        cmdNewADef.Enabled = False
        cmdNewADef.Text = "NEW"
        cmdDelADef.Enabled = False

        cmdNewBDef.Enabled = False
        cmdNewBDef.Text = "NEW"
        cmdDelBDef.Enabled = False

        ' Resets the add button to its "+" state and stops flashing, undoing any pending-add
        ' indication.
        CmdAdd.Tag = "+"
        stopflashbuttons()
        ToolTip1.SetToolTip(CmdAdd, "Add Document Type")
        ToolTip1.SetToolTip(Command6, "Delete Document Type")
        Command2.Enabled = False
        Command3.Enabled = False
    End Sub

    Sub setcombos()
        On Error Resume Next
        ' Types A and B both use the full part-number setup and C uses the root setup. Any other
        ' first letter leaves the combos as they are.
        If Microsoft.VisualBasic.Left(cmbDocType.Text, 1) = "A" Then
            setforfullpns()
        ElseIf Microsoft.VisualBasic.Left(cmbDocType.Text, 1) = "B" Then
            setforfullpns()
        ElseIf Microsoft.VisualBasic.Left(cmbDocType.Text, 1) = "C" Then
            setforrootpns()
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the fields of the slot at butindex for editing. doc(butindex, 1, 3), the view B
    ''' path, decides whether the B-side by-reference and option boxes can be used.
    ''' </summary>
    Sub enableall()
        On Error Resume Next
        txtDefBut.Enabled = True
        ' Extension fields stay locked when the A directory is RPNdir or FPNdir.
        If cmbADocDir.Text <> "RPNdir" And cmbADocDir.Text <> "FPNdir" Then
            txtAExt1.Enabled = True
            txtAExt2.Enabled = True
            txtAExt3.Enabled = True
        End If
        cmbADocDir.Enabled = True
        txtAButLbl.Enabled = True
        txtAPath.Enabled = True
        txtAExec.Enabled = True
        txtAView.Enabled = True
        txtACopy.Enabled = True
        chkbyRefA.Enabled = True
        ' chkbyRefB is enabled here only when view B has a path.
        If doc(butindex, 1, 3) <> "" Then chkbyRefB.Enabled = True
        chkA9.Enabled = True
        chkA10.Enabled = True
        chkAllEdit.Enabled = True
        chkAllView.Enabled = True
        chkVwRdOnly.Enabled = True
        chkDocExcl.Enabled = True
        ' The B extensions follow the same directory rule as the A side.
        If cmbBDocDir.Text <> "RPNdir" And cmbBDocDir.Text <> "FPNdir" Then
            txtBExt1.Enabled = True
            txtBExt3.Enabled = True
            txtBExt2.Enabled = True
            If doc(butindex, 1, 3) <> "" Then chkbyRefB.Enabled = True
        End If
        cmbBDocDir.Enabled = True
        txtBButLbl.Enabled = True
        txtBPath.Enabled = True
        txtBExec.Enabled = True
        txtBView.Enabled = True
        txtBCopy.Enabled = True
        If doc(butindex, 1, 3) <> "" Then
            chkB9.Enabled = True
            chkB10.Enabled = True
        End If
        'Don't allow setting by reference for root or full pn docs
        If cmbADocDir.Text = "RPNdir" Or cmbADocDir.Text = "FPNdir" Then chkbyRefA.Enabled = False
        If cmbBDocDir.Text = "RPNdir" Or cmbBDocDir.Text = "FPNdir" Then chkbyRefB.Enabled = False
    End Sub

    ''' <summary>
    ''' Locks every edit field of both views. lstButtons_SelectedIndexChanged calls it after loading
    ''' a slot, so the fields stay read-only until a double click.
    ''' </summary>
    Sub disableall()
        On Error Resume Next
        txtDefBut.Enabled = False
        cmbADocDir.Enabled = False
        cmbBDocDir.Enabled = False
        txtAButLbl.Enabled = False
        txtBButLbl.Enabled = False
        txtAPath.Enabled = False
        txtBPath.Enabled = False
        txtAExec.Enabled = False
        txtBExec.Enabled = False
        txtAExt1.Enabled = False
        txtBExt1.Enabled = False
        txtAExt2.Enabled = False
        txtBExt2.Enabled = False
        txtAExt3.Enabled = False
        txtBExt3.Enabled = False
        txtAView.Enabled = False
        txtBView.Enabled = False
        txtACopy.Enabled = False
        txtBCopy.Enabled = False
        chkbyRefA.Enabled = False
        chkbyRefB.Enabled = False
        chkA9.Enabled = False
        chkB9.Enabled = False
        chkA10.Enabled = False
        chkB10.Enabled = False
        chkAllEdit.Enabled = False
        chkAllView.Enabled = False
        chkVwRdOnly.Enabled = False
        chkDocExcl.Enabled = False
        chkbyRefA.Enabled = False
        chkbyRefB.Enabled = False
    End Sub

    Private Sub frmConfig_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        ' -1 marks that no configuration frame is current any more, and the guide button on frmPDM
        ' is reset to white.
        cfgcurframe = -1
        frmPDM.cmdGuide.BackColor = ColorTranslator.FromOle(&HFFFFFF)

    End Sub

    Private Sub Label52_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label52.Click
        On Error Resume Next
        ' Copies the clicked label's text onto the sample ECO button.
        cmdECOSample.Text = Label52.Text
    End Sub

    Private Sub lstButtons_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstButtons.DoubleClick, lstButtons.MouseUp
        On Error Resume Next
        ' Mono raises SelectedIndexChanged after DoubleClick on the same release, which locks the
        ' fields again; the release's MouseUp comes after both.
        If TypeOf eventArgs Is MouseEventArgs AndAlso CType(eventArgs, MouseEventArgs).Clicks < 2 Then Exit Sub
        ' Enters edit mode. The default-file buttons and add are locked and Command4 is enabled,
        ' while Command6's tooltip changes to cancel.
        EditMode = True
        enableall()
        cmdNewADef.Enabled = False
        cmdNewBDef.Enabled = False
        cmdDelADef.Enabled = False
        cmdDelBDef.Enabled = False
        CmdAdd.Enabled = False
        Command4.Enabled = True
        ToolTip1.SetToolTip(Command6, "Cancel Update")
    End Sub

    ''' <summary>
    ''' Finds the doc slot whose name matches the selected entry, stores it in butindex and
    ''' doclstindex, copies its view A (second index 0) and view B (second index 1) fields into the
    ''' controls, and then locks them.
    ''' </summary>
    Private Sub lstButtons_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstButtons.SelectedIndexChanged
        On Error Resume Next

        Dim i As System.Int16

        'highlight a button, set variable for calling other doc details, flash button state
        lstButtons.Refresh()
        ' Refresh and DoEvents let the list repaint its new selection before the work below runs.
        System.Windows.Forms.Application.DoEvents()
        Command2.Enabled = False
        Command3.Enabled = False
        If lstButtons.Items.Count > 0 Then
            ' Command2 is enabled only when an entry sits above the selection, and Command3 only
            ' when one sits below.
            If lstButtons.SelectedIndex > 0 Then
                Command2.Enabled = True
            End If
            If lstButtons.SelectedIndex < lstButtons.Items.Count - 1 Then
                Command3.Enabled = True
            End If
        End If

        EditMode = False
        CmdAdd.Tag = "+"
        stopflashbuttons()
        ToolTip1.SetToolTip(CmdAdd, "Add Document Type")
        ToolTip1.SetToolTip(Command6, "Delete Document Type")
        ' SelectedIndex is -1 when the selection is cleared, which happens when the list is
        ' emptied, so nothing is loaded.
        If lstButtons.SelectedIndex = -1 Then Exit Sub
        For i = 0 To 20
            If lstButtons.Items(lstButtons.SelectedIndex).ToString = doc(i, 0, 1) Then
                butindex = i
                editable = True
                Exit For
            End If
        Next
        ' When the loop finds no slot with a matching name it ends with i at 21, and the handler
        ' leaves without loading any fields.
        If i = 21 Then Exit Sub
        doclstindex = lstButtons.SelectedIndex
        Command6.Enabled = True

        cmdBut.Text = doc(butindex, 0, 1)
        setDocType()
        ' Flags are stored as strings, and Val turns "1" into Checked and "0" or a blank into
        ' Unchecked.
        chkAllEdit.CheckState = Val(doc(butindex, 0, 13))
        chkAllView.CheckState = Val(doc(butindex, 0, 16))
        chkVwRdOnly.CheckState = Val(doc(butindex, 0, 17))
        chkDocExcl.CheckState = Val(doc(butindex, 0, 18))
        chkbyRefA.CheckState = Val(doc(butindex, 0, 19))
        chkbyRefB.CheckState = Val(doc(butindex, 1, 19))

        txtDefBut.Text = doc(butindex, 0, 1)

        cmbADocDir.Text = doc(butindex, 0, 4)
        txtAButLbl.Text = doc(butindex, 0, 2)

        txtAPath.Text = doc(butindex, 0, 3)

        txtAExec.Text = doc(butindex, 0, 8)
        txtAExt1.Text = doc(butindex, 0, 5)
        txtAExt2.Text = doc(butindex, 0, 6)
        txtAExt3.Text = doc(butindex, 0, 7)
        txtAView.Text = doc(butindex, 0, 9)
        txtACopy.Text = doc(butindex, 0, 11)
        chkA9.CheckState = Val(doc(butindex, 0, 14))
        chkA10.CheckState = Val(doc(butindex, 0, 15))

        cmbBDocDir.Text = doc(butindex, 1, 4)

        txtBButLbl.Text = doc(butindex, 1, 2)
        txtBPath.Text = doc(butindex, 1, 3)

        txtBExec.Text = doc(butindex, 1, 8)
        txtBExt1.Text = doc(butindex, 1, 5)
        txtBExt2.Text = doc(butindex, 1, 6)
        txtBExt3.Text = doc(butindex, 1, 7)
        txtBView.Text = doc(butindex, 1, 9)
        txtBCopy.Text = doc(butindex, 1, 11)
        chkB9.CheckState = Val(doc(butindex, 1, 14))
        chkB10.CheckState = Val(doc(butindex, 1, 15))

        ' Locking comes after loading, so that viewing a slot cannot change it; a double click on
        ' the list unlocks it.
        disableall()

        'set the new/edit state of the default file buttons
        Dim defpath As String
        ' The default file path is the slot's "DEF" path from getpath joined to the file name
        ' stored in field 10.
        defpath = getpath(butindex, 0, "DEF") & doc(butindex, 0, 10)
        ' RPNdir and FPNdir documents get no default file, so both buttons are disabled. Otherwise
        ' an existing file switches the button to "EDIT" and allows delete, and a missing file
        ' offers "NEW".
        If doc(butindex, 0, 4) = "FPNdir" Or doc(butindex, 0, 4) = "RPNdir" Then
            cmdNewADef.Enabled = False
            cmdNewADef.Text = "NEW"
            cmdNewADef.ForeColor = ColorTranslator.FromOle(&H8000)
            cmdDelADef.Enabled = False
        ElseIf IO.File.Exists(defpath) Then
            cmdNewADef.Enabled = True
            cmdNewADef.Text = "EDIT"
            cmdNewADef.ForeColor = ColorTranslator.FromOle(&H40C0)
            cmdDelADef.Enabled = True
        Else
            cmdNewADef.Enabled = True
            cmdNewADef.Text = "NEW"
            cmdNewADef.ForeColor = ColorTranslator.FromOle(&H8000)
            cmdDelADef.Enabled = False
        End If

        defpath = getpath(butindex, 1, "DEF") & doc(butindex, 1, 10)
        ' An empty B path means view B is not defined, so neither default-file button works for
        ' it.
        If doc(butindex, 1, 3) = "" Then
            cmdNewBDef.Enabled = False
            cmdNewBDef.Text = "NEW"
            cmdDelBDef.Enabled = False
        ElseIf doc(butindex, 1, 4) = "FPNdir" Or doc(butindex, 1, 4) = "RPNdir" Then
            cmdNewBDef.Enabled = False
            cmdNewBDef.Text = "NEW"
            cmdNewBDef.ForeColor = ColorTranslator.FromOle(&H8000)
            cmdDelBDef.Enabled = False
        ElseIf IO.File.Exists(defpath) Then
            cmdNewBDef.Text = "EDIT"
            cmdNewBDef.ForeColor = ColorTranslator.FromOle(&H40C0)
            cmdDelBDef.Enabled = True
            cmdNewBDef.Enabled = True
        Else
            cmdNewBDef.Text = "NEW"
            cmdNewBDef.ForeColor = ColorTranslator.FromOle(&H8000)
            cmdDelBDef.Enabled = False
            cmdNewBDef.Enabled = True
        End If

        ' Uses the same free-slot rule as refreshdocs. Command4 stays off until a double click.
        If numbuttons <= 19 Then CmdAdd.Enabled = True Else CmdAdd.Enabled = False
        Command4.Enabled = False
    End Sub

    Private Sub lstCategory_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCategory.SelectedIndexChanged
        On Error Resume Next
        ' A cleared selection does nothing.
        If lstCategory.SelectedIndex = -1 Then Exit Sub
        Command11.Enabled = False
        Command12.Enabled = False
        cmdDelCat.Enabled = True
        ' Command11 is enabled only when an entry sits above the selection, and Command12 only
        ' when one sits below.
        If lstCategory.SelectedIndex > 0 Then
            Command11.Enabled = True
        End If
        If lstCategory.SelectedIndex < lstCategory.Items.Count - 1 Then
            Command12.Enabled = True
        End If
        cmdAddCat.Tag = "+"
        stopflashbuttons()
        ' Puts the selected category into txtCat for editing, and the caption changes to match.
        If lstCategory.SelectedIndex > -1 Then txtCat.Text = lstCategory.Items(lstCategory.SelectedIndex).ToString
        txtCat.Enabled = True
        Label1.Text = "Edit Category"

    End Sub

    Private Sub lstComp_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstComp.SelectedIndexChanged
        On Error Resume Next
        ' A cleared selection does nothing.
        If lstComp.SelectedIndex = -1 Then Exit Sub
        Command15.Enabled = False
        Command18.Enabled = False
        cmdDelComp.Enabled = True
        ' Command15 and Command18 follow the same above and below rule as the other lists.
        If lstComp.SelectedIndex > 0 Then
            Command15.Enabled = True
        End If
        If lstComp.SelectedIndex < lstComp.Items.Count - 1 Then
            Command18.Enabled = True
        End If
        cmdAddComp.Tag = "+"

        stopflashbuttons()
        cmdAddStat.Enabled = True
        cmdAddSrccd.Enabled = True
        cmdAddComp.Enabled = True
        ' Hides and clears the entry box so that a selection cancels any entry in progress.
        txtComp.Enabled = False
        _Label_10.Visible = False
        txtComp.Visible = False
        txtComp.Text = ""

        Exit Sub
    End Sub

    Private Sub lstComps_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstComps.SelectedIndexChanged
        On Error Resume Next
        ' These details are cleared first, so a row that fails the match below shows blanks and
        ' cmdCompDelete keeps its earlier state.
        lblMac.Text = ""
        chkVerify.CheckState = System.Windows.Forms.CheckState.Unchecked
        lblAuth.Text = ""
        txtLocation.Text = ""
        Dim i As Integer

        i = lstComps.SelectedIndex
        Dim teststring As String 'build from frmnull data
        ' frmNull.lstComp is read at the same index as lstComps, so the two lists must stay in the
        ' same order.
        teststring = frmNull.lstComp.Items(i).ToString
        ' The row matches when the entry's text is a prefix of the stored line; for example "PC1"
        ' matches a stored line that begins "PC1".
        If lstComps.Items(lstComps.SelectedIndex).ToString = Microsoft.VisualBasic.Left(teststring, Microsoft.VisualBasic.Len(lstComps.Items(lstComps.SelectedIndex))) Then
            ' GetLineArg field 3 is a flag, where "V" ticks chkVerify; field 4 fills txtLocation
            ' and field 2 fills lblMac.
            If GetLineArg(teststring, 3) = "V" Then chkVerify.CheckState = System.Windows.Forms.CheckState.Checked
            txtLocation.Text = GetLineArg(teststring, 4)
            lblMac.Text = GetLineArg(teststring, 2)
            cmdCompDelete.Enabled = True
        End If

    End Sub
End Class
