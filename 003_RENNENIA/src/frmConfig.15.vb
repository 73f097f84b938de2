' Filters and rewrites what is typed into the configuration form's text boxes, copies edited
' document-button values into the shared doc array, and saves that array to a config file. The
' key-up handlers for the primary and secondary fields write into doc(butindex, 0, n) or
' doc(butindex, 1, n), but only while editable is true, and then enable Command4. Other handlers
' store nothing and only enable the apply button of their own group: cmdOrgApply, cmdPNApply,
' cmdPathApply or cmdUserApply. savedocfile later reads every row of doc back out as key=value
' lines and writes them through WriteFileList, so the field numbers written here must match the
' ones it reads.
Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form
#Region "Event Declarations Section"
    ''' <summary>
    ''' Upper-cases the typed character and lets it through only when filenamechars, indexed by
    ''' character code, is true for it. Any other character is swallowed by zeroing the code and
    ''' marking the event handled.
    ''' </summary>
    Private Sub txtNetDrv_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNetDrv.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' With this in place, a runtime error in any later statement is skipped and the handler
        ' carries on with the next statement.
        On Error Resume Next
        ' For example, 'a' (97) becomes 'A' (65) before the check, so the drive text is always
        ' entered in upper case.
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        If Not filenamechars(KeyAscii) Then : KeyAscii = 0
        End If
        ' Writing the code back is what makes the upper-cased character appear instead of the one
        ' actually typed.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Marks the Delete key (key code 46) as handled so the prefix length cannot be cleared that
    ''' way; every other key passes unchanged.
    ''' </summary>
    Private Sub txtPrfxLen_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPrfxLen.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If KeyCode = 46 Then : KeyCode = 0
        End If
        If KeyCode = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps the prefix length box at a single digit from 1 to 6 and redraws the prefix sample to
    ''' match. Backspace selects the first character and is then swallowed, so it never empties the
    ''' box. Any key outside '1' (49) to '6' (54) is rejected.
    ''' </summary>
    Private Sub txtPrfxLen_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrfxLen.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 8 Then
            txtPrfxLen.SelectionStart = 0
            txtPrfxLen.SelectionLength = 1
            KeyAscii = 0
        ElseIf KeyAscii < 49 Or KeyAscii > 54 Then
            KeyAscii = 0
        Else
            If KeyAscii = 49 Then
                lblPrfx.Text = "X"
            ElseIf KeyAscii = 50 Then
                lblPrfx.Text = "X X"
            ElseIf KeyAscii = 51 Then
                lblPrfx.Text = "X X X"
            ElseIf KeyAscii = 52 Then
                lblPrfx.Text = "X X X X"
            ElseIf KeyAscii = 53 Then
                lblPrfx.Text = "X X X X X"
            ElseIf KeyAscii = 54 Then
                lblPrfx.Text = "X X X X X X"
            End If
            ' n = KeyAscii - 48 is the chosen length. Each extra character moves the line ends and
            ' the label 10 units left and widens the label by 10. For '3', Line4.X1, Line1.X1 and
            ' Line1.X2 become 70, lblPrfx.Left becomes 79 and lblPrfx.Width becomes 41.
            Line4.X1 = 100 - (KeyAscii - 48) * 10
            Line1.X1 = 100 - (KeyAscii - 48) * 10
            Line1.X2 = 100 - (KeyAscii - 48) * 10
            lblPrfx.Left = 109 - (KeyAscii - 48) * 10
            lblPrfx.Width = 11 + (KeyAscii - 48) * 10
            ' Clearing the box before the key is processed makes the accepted digit, which is not
            ' marked handled, the only text, replacing the old value.
            txtPrfxLen.Text = ""
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the primary label on cmdBut at once, even when editing is off, but stores it in field
    ''' 2 of the primary side of the current row only while editable is true.
    ''' </summary>
    Private Sub txtAButLbl_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAButLbl.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdBut.Text = txtAButLbl.Text
        If editable Then
            ' savedocfile writes this field out as "primary label".
            doc(butindex, 0, 2) = txtAButLbl.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Stores the primary copy executable in field 11. Like the other field handlers, it saves on
    ''' every key release, so doc always holds the box's current text.
    ''' </summary>
    Private Sub txtACopy_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtACopy.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 11) = txtACopy.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' A key release in txtAdmin only enables cmdOrgApply; nothing is stored here.
    ''' </summary>
    Private Sub txtAdmin_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAdmin.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Field 8 of the primary side, which is saved as "primary executable".
    ''' </summary>
    Private Sub txtAExec_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAExec.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 8) = txtAExec.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Fields 5, 6 and 7 hold the three primary extensions, one field per box.
    ''' </summary>
    Private Sub txtAExt1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAExt1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 5) = txtAExt1.Text
            Command4.Enabled = True
        End If
    End Sub
    Private Sub txtAExt2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAExt2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 6) = txtAExt2.Text
            Command4.Enabled = True
        End If
    End Sub
    Private Sub txtAExt3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAExt3.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 7) = txtAExt3.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Field 3 of the primary side, which is saved as "primary path".
    ''' </summary>
    Private Sub txtAPath_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAPath.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 3) = txtAPath.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Field 9 of the primary side, which is saved as "primary nonedit viewer".
    ''' </summary>
    Private Sub txtAView_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAView.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 9) = txtAView.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Gives the same cmdBut preview as the primary label, but stores the text in doc(butindex, 1,
    ''' 2), the secondary side.
    ''' </summary>
    Private Sub txtBButLbl_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBButLbl.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdBut.Text = txtBButLbl.Text
        If editable Then
            doc(butindex, 1, 2) = txtBButLbl.Text
            Command4.Enabled = True
            ' chkB9 and chkB10 are enabled only when the label, cmbBDocDir and the path are all
            ' non-empty; if any of them is empty, all three check boxes are disabled. chkbyRefB
            ' also needs the directory to be neither "RPNdir" nor "FPNdir". When the directory is
            ' one of those, the enabling branch leaves chkbyRefB in whatever state it already had.
            If txtBButLbl.Text <> "" And cmbBDocDir.Text <> "" And txtBPath.Text <> "" Then
                If cmbBDocDir.Text <> "RPNdir" And cmbBDocDir.Text <> "FPNdir" Then chkbyRefB.Enabled = True
                chkB9.Enabled = True
                chkB10.Enabled = True
            Else
                chkbyRefB.Enabled = False
                chkB9.Enabled = False
                chkB10.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Field 11 of the secondary side, which is saved as "secondary copy executable".
    ''' </summary>
    Private Sub txtBCopy_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBCopy.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 1, 11) = txtBCopy.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Field 8 of the secondary side, which is saved as "secondary executable".
    ''' </summary>
    Private Sub txtBExec_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBExec.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 1, 8) = txtBExec.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Fields 5 to 7 of the secondary side hold its three extensions, in the same layout as the
    ''' primary side.
    ''' </summary>
    Private Sub txtBExt1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBExt1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 1, 5) = txtBExt1.Text
            Command4.Enabled = True
        End If
    End Sub
    Private Sub txtBExt2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBExt2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 1, 6) = txtBExt2.Text
            Command4.Enabled = True
        End If
    End Sub
    Private Sub txtBExt3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBExt3.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 1, 7) = txtBExt3.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs the same three-field check as txtBButLbl_KeyUp, so typing in either box can switch the
    ''' secondary check boxes on or off.
    ''' </summary>
    Private Sub txtBPath_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBPath.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 1, 3) = txtBPath.Text
            Command4.Enabled = True
            If txtBButLbl.Text <> "" And cmbBDocDir.Text <> "" And txtBPath.Text <> "" Then
                If cmbBDocDir.Text <> "RPNdir" And cmbBDocDir.Text <> "FPNdir" Then chkbyRefB.Enabled = True
                chkB9.Enabled = True
                chkB10.Enabled = True
            Else
                chkbyRefB.Enabled = False
                chkB9.Enabled = False
                chkB10.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Field 9 of the secondary side, which is saved as "secondary nonedit viewer".
    ''' </summary>
    Private Sub txtBView_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBView.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        If editable Then
            doc(butindex, 1, 9) = txtBView.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Limits txtOptB to cfgprfxlen upper-case letters or digits, and Backspace always passes. With
    ''' no selection, a key is refused once the length reaches cfgprfxlen (Len &gt; cfgprfxlen - 1).
    ''' With cfgprfxlen = 3, "AB" still accepts a third character, but "ABC" accepts no more. When
    ''' text is selected the key passes, because typing replaces the selection.
    ''' </summary>
    Private Sub txtOptB_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOptB.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 8 Then
        ElseIf Len(txtOptB.SelectedText) = 0 And Len(txtOptB.Text) > cfgprfxlen - 1 Then : KeyAscii = 0
        Else
            ' Lower-case a to z (97 to 122) are shifted down by 32 to A to Z; after that only
            ' codes 65 to 90 and 48 to 57 survive.
            If KeyAscii > 96 And KeyAscii < 123 Then : KeyAscii = KeyAscii - 32
            End If
            If KeyAscii > 64 And KeyAscii < 91 Then
            ElseIf KeyAscii > 47 And KeyAscii < 58 Then
            Else
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Any key release in txtOptB enables cmdPNApply, even if the key was rejected.
    ''' </summary>
    Private Sub txtOptB_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOptB.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdPNApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Applies the same length, case and character rules as txtOptB_KeyPress, bounded by the same
    ''' cfgprfxlen.
    ''' </summary>
    Private Sub txtOptC_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOptC.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 8 Then
        ElseIf Len(txtOptC.SelectedText) = 0 And Len(txtOptC.Text) > cfgprfxlen - 1 Then : KeyAscii = 0
        Else
            If KeyAscii > 96 And KeyAscii < 123 Then : KeyAscii = KeyAscii - 32
            End If
            If KeyAscii > 64 And KeyAscii < 91 Then
            ElseIf KeyAscii > 47 And KeyAscii < 58 Then
            Else
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtOptC_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOptC.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdPNApply.Enabled = True
    End Sub
    ''' <summary>
    ''' The default label goes to field 1 of the primary side and is also shown on cmdBut straight
    ''' away.
    ''' </summary>
    Private Sub txtDefBut_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDefBut.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdBut.Text = txtDefBut.Text
        If editable Then
            doc(butindex, 0, 1) = txtDefBut.Text
            Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Only enables cmdOrgApply; the text itself is not stored by this handler.
    ''' </summary>
    Private Sub txtEngGuide_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtEngGuide.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Any key press enables cmdUserApply. Enter (13) or Tab (9) moves focus to txtLoc with its
    ''' whole text selected, so the next typing replaces it; the key itself is still passed on.
    ''' </summary>
    Private Sub txtFullName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFullName.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        cmdUserApply.Enabled = True
        If KeyAscii = 13 Or KeyAscii = 9 Then
            txtLoc.Focus()
            txtLoc.SelectionStart = 0
            txtLoc.SelectionLength = Len(txtLoc.Text)
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the same rules as txtOptB_KeyPress, so all three option boxes accept the same
    ''' characters and the same maximum length.
    ''' </summary>
    Private Sub txtOptA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOptA.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 8 Then
        ElseIf Len(txtOptA.SelectedText) = 0 And Len(txtOptA.Text) > cfgprfxlen - 1 Then : KeyAscii = 0
        Else
            If KeyAscii > 96 And KeyAscii < 123 Then : KeyAscii = KeyAscii - 32
            End If
            If KeyAscii > 64 And KeyAscii < 91 Then
            ElseIf KeyAscii > 47 And KeyAscii < 58 Then
            Else
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtOptA_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOptA.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdPNApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Any key press enables cmdUserApply; Enter or Tab moves focus to that button.
    ''' </summary>
    Private Sub txtLoc_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLoc.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        cmdUserApply.Enabled = True
        If KeyAscii = 13 Or KeyAscii = 9 Then
            cmdUserApply.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Follows the same rule as txtLoc_KeyPress: mark the user settings as changed and send Enter
    ''' or Tab to cmdUserApply.
    ''' </summary>
    Private Sub txtLocation_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        cmdUserApply.Enabled = True
        If KeyAscii = 13 Or KeyAscii = 9 Then
            cmdUserApply.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLoginImg_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtLoginImg.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Editing the network drive only enables cmdPathApply; the drive value is not stored by this
    ''' handler.
    ''' </summary>
    Private Sub txtNetDrv_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNetDrv.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdPathApply.Enabled = True
    End Sub
    Private Sub txtOrg_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOrg.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Enables cmdUserApply only when both a user name and a password are present. The name is read
    ''' from lblUsername when that label is visible and from txtUsername otherwise. This handler
    ''' never disables the button.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.TextChanged
        On Error Resume Next
        If lblUsername.Visible Then
            If lblUsername.Text <> "" And txtPassword.Text <> "" Then
                cmdUserApply.Enabled = True
            End If
        Else
            If txtUsername.Text <> "" And txtPassword.Text <> "" Then
                cmdUserApply.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every key press here shows the confirmation box and empties it, so the confirmation must be
    ''' typed again after any change to the password. Enter or Tab moves focus to the confirmation
    ''' box.
    ''' </summary>
    Private Sub txtPassword_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        txtPassword2.Visible = True
        txtPassword2.Text = ""
        lblPassword2.Visible = True
        If KeyAscii = 13 Or KeyAscii = 9 Then
            txtPassword2.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter or Tab moves on to txtFullName with its whole text selected, continuing the entry
    ''' order from password to confirmation to name to location.
    ''' </summary>
    Private Sub txtPassword2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword2.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        If KeyAscii = 13 Or KeyAscii = 9 Then
            txtFullName.Focus()
            txtFullName.SelectionStart = 0
            txtFullName.SelectionLength = Len(txtFullName.Text)
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Only enables cmdOrgApply; the text itself is not stored by this handler.
    ''' </summary>
    Private Sub txtPDMImg_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPDMImg.KeyUp
        On Error Resume Next
        cmdOrgApply.Enabled = True
    End Sub
#End Region
    ''' <summary>
    ''' Rebuilds lstFile from doc and writes it to CONFIG\DOCS.CFG under NetworkDrive. Rows 0 to 20,
    ''' 21 in all, are visited. For each non-empty field, one line is added: the row number, the
    ''' key, "=" and the value, with no separator after the number. For example, row 2's path
    ''' becomes "3primary path=...".
    ''' </summary>
    Public Sub savedocfile()
        On Error Resume Next
        lstFile.Items.Clear()
        ' The header comment stays at index 0 because every later entry is inserted at index 1.
        lstFile.Items.Insert(0, "'NV_PDM document control list")
        Dim num As String
        Dim r As Short = 0
        Do
            ' Str puts a leading space before a positive number and Trim removes it, so row 0
            ' gives "1" and row 11 gives "12".
            num = Trim(Str(r + 1))
            If doc(r, 0, 0) <> "" Then
                ' Inserting at index 1 pushes earlier lines down, so the saved file lists the rows
                ' in reverse, row 21 first. Within each row, "sec doc by ref" comes first and
                ' "button type" last. For row 0 with a button type and a default label, "1default
                ' label=" ends up above "1button type=".
                lstFile.Items.Insert(1, num & "button type=" & doc(r, 0, 0))
            End If
            If doc(r, 0, 1) <> "" Then
                lstFile.Items.Insert(1, num & "default label=" & doc(r, 0, 1))
            End If
            If doc(r, 0, 13) <> "" Then
                lstFile.Items.Insert(1, num & "always edit=" & doc(r, 0, 13))
            End If
            If doc(r, 0, 16) <> "" Then
                lstFile.Items.Insert(1, num & "always view=" & doc(r, 0, 16))
            End If
            If doc(r, 0, 17) <> "" Then
                lstFile.Items.Insert(1, num & "view by readonly=" & doc(r, 0, 17))
            End If
            If doc(r, 0, 18) <> "" Then
                lstFile.Items.Insert(1, num & "doc pkg exclude=" & doc(r, 0, 18))
            End If
            If doc(r, 0, 2) <> "" Then
                lstFile.Items.Insert(1, num & "primary label=" & doc(r, 0, 2))
            End If
            If doc(r, 0, 3) <> "" Then
                lstFile.Items.Insert(1, num & "primary path=" & doc(r, 0, 3))
            End If
            If doc(r, 0, 4) <> "" Then
                lstFile.Items.Insert(1, num & "primary filetype=" & doc(r, 0, 4))
            End If
            If doc(r, 0, 5) <> "" Then
                lstFile.Items.Insert(1, num & "primary extension1=" & doc(r, 0, 5))
            End If
            If doc(r, 0, 6) <> "" Then
                lstFile.Items.Insert(1, num & "primary extension2=" & doc(r, 0, 6))
            End If
            If doc(r, 0, 7) <> "" Then
                lstFile.Items.Insert(1, num & "primary extension3=" & doc(r, 0, 7))
            End If
            If doc(r, 0, 8) <> "" Then
                lstFile.Items.Insert(1, num & "primary executable=" & doc(r, 0, 8))
            End If
            If doc(r, 0, 9) <> "" Then
                lstFile.Items.Insert(1, num & "primary nonedit viewer=" & doc(r, 0, 9))
            End If
            If doc(r, 0, 11) <> "" Then
                lstFile.Items.Insert(1, num & "primary copy executable=" & doc(r, 0, 11))
            End If
            If doc(r, 0, 14) <> "" Then
                lstFile.Items.Insert(1, num & "pri non-editor exclude=" & doc(r, 0, 14))
            End If
            If doc(r, 0, 15) <> "" Then
                lstFile.Items.Insert(1, num & "pri view only app=" & doc(r, 0, 15))
            End If
            ' Any non-empty by-reference field on either side sets CheckbyRef to YES under the
            ' application's key in HKEY_CURRENT_USER. This method never sets it back.
            If doc(r, 0, 19) <> "" Then
                lstFile.Items.Insert(1, num & "pri doc by ref=" & doc(r, 0, 19))
                RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CheckbyRef", "YES")
            End If
            ' Secondary entries come from doc(r, 1, n) and use the same field numbers as the
            ' primary side. Fields 0, 1, 13 and 16 to 18 are read only from the primary side.
            If doc(r, 1, 2) <> "" Then
                lstFile.Items.Insert(1, num & "secondary label=" & doc(r, 1, 2))
            End If
            If doc(r, 1, 3) <> "" Then
                lstFile.Items.Insert(1, num & "secondary path=" & doc(r, 1, 3))
            End If
            If doc(r, 1, 4) <> "" Then
                lstFile.Items.Insert(1, num & "secondary filetype=" & doc(r, 1, 4))
            End If
            If doc(r, 1, 5) <> "" Then
                lstFile.Items.Insert(1, num & "secondary extension1=" & doc(r, 1, 5))
            End If
            If doc(r, 1, 6) <> "" Then
                lstFile.Items.Insert(1, num & "secondary extension2=" & doc(r, 1, 6))
            End If
            If doc(r, 1, 7) <> "" Then
                lstFile.Items.Insert(1, num & "secondary extension3=" & doc(r, 1, 7))
            End If
            If doc(r, 1, 8) <> "" Then
                lstFile.Items.Insert(1, num & "secondary executable=" & doc(r, 1, 8))
            End If
            If doc(r, 1, 9) <> "" Then
                lstFile.Items.Insert(1, num & "secondary nonedit viewer=" & doc(r, 1, 9))
            End If
            If doc(r, 1, 11) <> "" Then
                lstFile.Items.Insert(1, num & "secondary copy executable=" & doc(r, 1, 11))
            End If
            If doc(r, 1, 14) <> "" Then
                lstFile.Items.Insert(1, num & "sec non-editor exclude=" & doc(r, 1, 14))
            End If
            If doc(r, 1, 15) <> "" Then
                lstFile.Items.Insert(1, num & "sec view only app=" & doc(r, 1, 15))
            End If
            If doc(r, 1, 19) <> "" Then
                lstFile.Items.Insert(1, num & "sec doc by ref=" & doc(r, 1, 19))
                RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CheckbyRef", "YES")
            End If
            ' The loop ends after row 20 has been written, whether or not any of its fields were
            ' set.
            r = r + 1
        Loop Until r > 20
        ' NetworkDrive is joined directly to "CONFIG\DOCS.CFG", so it has to end with a path
        ' separator. lstFile, which was just rebuilt, is handed to WriteFileList as the content to
        ' write.
        WriteFileList(NetworkDrive & "CONFIG\DOCS.CFG", lstFile, False)
    End Sub
End Class
