' Lets the user pick one kind of ECO before frmECO opens, and for design changes can demand a
' second person's name and password. Load disables frmPDM and frmDocs, colors the panels, stacks
' the optional ones and stores the collapsed height in SmHeight. The MouseUp handlers of the kind
' checkboxes keep at most one kind checked, resize the form and switch cmdExit on or off.
' cmdExit_Click validates the choice, calling CheckPassword when ECOSecAuthReq is 1, sets the
' shared ECOType and opens frmECO, while cmdCancel re-enables the main forms and closes. MouseMove
' handlers store a topic in the shared HelpID, so F1 in any KeyUp handler opens help for the
' control last under the mouse.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmECOChoice
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Collapsed form height, computed in Load as the top of PanelECOChoice plus 68. Every kind
    ''' handler shrinks back to it, and the design handler grows the form by 168 when ECOSecAuthReq
    ''' is 1, or by 95 when AllowDownrev is on and ECOSecAuthReq is not 1.
    ''' </summary>
    Dim SmHeight As Integer

    ''' <summary>
    ''' Scans frmNull.lstPass, where each item holds a name, a password and an ID separated by TB.
    ''' It compares the trimmed txtName with the trimmed lblPass, which holds the real typed
    ''' password because txtPassword only shows asterisks. Returns True only for a match whose name
    ''' differs from UserName and whose ID has bit 8192 set. Every failing path shows a message,
    ''' clears the three fields and refocuses txtName. ECOApprover is a shared global overwritten on
    ''' each item, so on success it holds the matched approver's name.
    ''' </summary>
    Private Function CheckPassword() As Boolean

        On Error Resume Next
        Dim I As Integer
        Dim tmp, Ls As String
        Dim xid As Integer

        ' Set first so that every Exit Function that does not reach the authorized branch reports
        ' failure.
        CheckPassword = False
        For I = 0 To frmNull.lstPass.Items.Count - 1
            tmp = frmNull.lstPass.Items.Item(I).ToString
            ' Each field is cut off at the next TB and the rest is kept in tmp. For example, an
            ' item of A, TB, pw, TB, 8200, TB, x gives ECOApprover = A, Ls = pw and xid = 8200;
            ' the ID is read only up to a following TB.
            ECOApprover = VB.Left(tmp, InStr(tmp, TB) - 1) 'Name
            tmp = VB.Right(tmp, Len(tmp) - InStr(tmp, TB))
            Ls = VB.Left(tmp, InStr(tmp, TB) - 1)          'Pass
            tmp = VB.Right(tmp, Len(tmp) - InStr(tmp, TB))
            ' Val keeps only the leading number of the ID field, so any trailing text after the
            ' digits is ignored.
            xid = Val(VB.Left(tmp, InStr(tmp, TB) - 1))    'ID
            ' Both name and password must match the same entry. A matching name with a wrong
            ' password simply moves on to the next item.
            If Trim(txtName.Text) = Trim(ECOApprover) And Trim(lblPass.Text) = Trim(Ls) Then
                ' The untrimmed list name is compared with UserName, so the author of the ECO can
                ' never approve it.
                If ECOApprover = UserName Then
                    MsgBox("Approver can't be same person as author of ECO.")
                    txtName.Text = ""
                    txtPassword.Text = ""
                    lblPass.Text = ""
                    txtName.Focus()
                    Exit Function
                End If

                ' Bit test on the ID: 8200 = 8192 + 8 passes, while 4096 or 8191 gives a result of
                ' 0 and is refused.
                If (xid And 8192) = 8192 Then
                    CheckPassword = True
                    Exit Function
                Else
                    ' cmdExit stays off until the user clicks a kind checkbox again, because those
                    ' handlers are the ones that re-enable it.
                    cmdExit.Enabled = False
                    MsgBox("Approver not authorized to write ECOs.")
                    txtName.Text = ""
                    txtPassword.Text = ""
                    lblPass.Text = ""
                    txtName.Focus()
                    Exit Function
                End If
            End If
            ' Keeps the UI responsive while a long password list is scanned.
            System.Windows.Forms.Application.DoEvents()
        Next I
        ' Reached only when no entry matched both the name and the password.
        MsgBox("Name/Password not recognized.")
        txtName.Text = ""
        txtPassword.Text = ""
        lblPass.Text = ""
        txtName.Focus()

    End Function
    ''' <summary>
    ''' Same pattern for every KeyUp handler in the form: F1 opens LaunchUserHelp, and the topic
    ''' comes from the HelpID last set by a MouseMove handler.
    ''' </summary>
    Private Sub Check1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If
    End Sub

    Private Sub Check1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseMove
        On Error Resume Next
        ' HelpID is shared state, so the help topic follows the mouse rather than the keyboard
        ' focus.
        HelpID = "ApplyProdTree"

    End Sub

    ''' <summary>
    ''' Check1 to Check4 choose the scope and behave like a radio group: checking one clears the
    ''' other three. Unchecking the only checked box leaves none checked, which cmdExit_Click
    ''' rejects for a design change.
    ''' </summary>
    Private Sub Check1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseUp
        On Error Resume Next
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub

    Private Sub Check2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode


        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If

    End Sub

    Private Sub Check2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseMove
        On Error Resume Next
        HelpID = "ApplyCategory"

    End Sub

    ''' <summary>
    ''' Same radio-group rule as Check1_MouseUp, applied from Check2.
    ''' </summary>
    Private Sub Check2_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check2.MouseUp
        On Error Resume Next
        If Check2.CheckState = System.Windows.Forms.CheckState.Checked Then
            Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub Check3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check3.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode


        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If


    End Sub

    Private Sub Check3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3.MouseMove
        On Error Resume Next
        HelpID = "ApplyAllCategories"

    End Sub

    ''' <summary>
    ''' Same radio-group rule, applied from Check3.
    ''' </summary>
    Private Sub Check3_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check3.MouseUp
        On Error Resume Next
        If Check3.CheckState = System.Windows.Forms.CheckState.Checked Then
            Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

    End Sub

    Private Sub Check4_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Check4.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If

    End Sub

    Private Sub Check4_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check4.MouseMove
        On Error Resume Next
        HelpID = "ApplyAllBOMTrees"

    End Sub

    ''' <summary>
    ''' Same radio-group rule, applied from Check4.
    ''' </summary>
    Private Sub Check4_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check4.MouseUp
        On Error Resume Next
        If Check4.CheckState = System.Windows.Forms.CheckState.Checked Then
            Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
            Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub
    Private Sub chkCorrection_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkCorrection.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If

    End Sub

    Private Sub chkCorrection_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkCorrection.MouseMove
        On Error Resume Next
        HelpID = "OpenDocCorECO"

    End Sub

    ''' <summary>
    ''' The kind handlers share one rule: collapse to SmHeight, clear every other kind, and enable
    ''' cmdExit only while this box ends up checked. So a second click that unchecks it leaves no
    ''' kind chosen and disables cmdExit.
    ''' </summary>
    Private Sub chkCorrection_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkCorrection.MouseUp
        On Error Resume Next
        Me.Height = SmHeight
        chkDesign.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkObsolete.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkTrivial.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkInactive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkActive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkPNsub.CheckState = System.Windows.Forms.CheckState.Unchecked
        If chkCorrection.CheckState = CheckState.Checked Then
            cmdExit.Enabled = True
        Else
            cmdExit.Enabled = False
        End If
    End Sub

    Private Sub chkDesign_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkDesign.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If

    End Sub

    Private Sub chkDesign_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkDesign.MouseMove
        On Error Resume Next
        HelpID = "OpenDesChgECO"

    End Sub

    ''' <summary>
    ''' Design change is the only kind that expands the form to show the scope boxes and the
    ''' approver fields.
    ''' </summary>
    Private Sub chkDesign_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkDesign.MouseUp
        On Error Resume Next
        ' True when this click has just unchecked Design and none of the listed kinds is checked,
        ' so the form collapses and cannot be submitted.
        If chkDesign.CheckState = CheckState.Unchecked And chkCorrection.CheckState = CheckState.Unchecked And _
        chkPNsub.CheckState = CheckState.Unchecked And chkObsolete.CheckState = CheckState.Unchecked And _
        chkTrivial.CheckState = CheckState.Unchecked And chkInactive.CheckState = CheckState.Unchecked Then
            cmdExit.Enabled = False
            Me.Height = SmHeight
            Exit Sub
        End If
        chkCorrection.CheckState = CheckState.Unchecked
        chkObsolete.CheckState = CheckState.Unchecked
        chkTrivial.CheckState = CheckState.Unchecked
        chkInactive.CheckState = CheckState.Unchecked
        chkActive.CheckState = CheckState.Unchecked
        chkPNsub.CheckState = CheckState.Unchecked

        ' With down-revision off, the scope boxes are hidden and Check4 is forced on, so the scope
        ' check in cmdExit_Click always passes. The form grows only when an approver is required;
        ' otherwise its height is left unchanged.
        If AllowDownrev = False Then
            Label6.Visible = False
            Check1.Visible = False
            Check2.Visible = False
            Check3.Visible = False
            Check4.Visible = False
            Check4.CheckState = System.Windows.Forms.CheckState.Checked
            If ECOSecAuthReq = 1 Then
                Me.Height = SmHeight + 168
            End If
        Else
            ' For a company name containing this text, Check1 becomes the default scope in place
            ' of Check4.
            If InStr(UCase(CmpnyNm), "EVBEFEN") > 0 Then     'make product tree default for Evbefen
                Check1.CheckState = System.Windows.Forms.CheckState.Checked
                Check4.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            ' The 168 extra includes room for the approver fields; 95 shows only the scope area.
            If ECOSecAuthReq = 1 Then
                Me.Height = SmHeight + 168
            Else
                Me.Height = SmHeight + 95
            End If
        End If
        cmdExit.Enabled = True
        ' Focus is passed through cmdExit and ends on txtName, ready for the approver's name.
        cmdExit.Focus()
        txtName.Focus()
    End Sub

    Private Sub cmdCancel_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdCancel.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If


    End Sub

    ''' <summary>
    ''' Undoes what Load did: clears NewECO, re-enables both main forms, resets the frmDocs buttons
    ''' and the new-document menu check, and calls frmDocs.TreeView_MouseUp with an event that has
    ''' no button and no coordinates before closing.
    ''' </summary>
    Private Sub cmdCancel_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseClick

        On Error Resume Next
        NewECO = False
        frmPDM.Enabled = True
        frmDocs.Enabled = True
        frmDocs.clearbuttons()
        frmDocs.mnuNewDoc.Checked = False
        frmDocs.TreeView_MouseUp(Nothing, New System.Windows.Forms.MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
        Me.Close()

    End Sub


    Private Sub cmdCancel_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
        On Error Resume Next
        HelpID = "OpenECO"

    End Sub

    Private Sub cmdExit_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdExit.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If


    End Sub

    Private Sub cmdExit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdExit.MouseMove
        On Error Resume Next
        HelpID = "OpenECO"

    End Sub


    ''' <summary>
    ''' Sets up the form. Disabling frmPDM and frmDocs here makes the form modal in practice; only
    ''' cmdCancel re-enables them.
    ''' </summary>
    Private Sub frmECOChoice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim I As Integer
        initializeform(Me)
        frmDocs.clearbuttons()
        frmPDM.Enabled = False
        frmDocs.Enabled = False
        Me.Text = CmpnyECOname & " Choices"
        lblPass.Text = ""
        txtName.Text = ""
        txtPassword.Text = ""
        ' Check4 is not reset here, so its starting state comes from the designer, and
        ' chkDesign_MouseUp may change it later.
        Check1.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check2.CheckState = System.Windows.Forms.CheckState.Unchecked
        Check3.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' The form and its scope controls take the color returned by GetStatColor for the pending
        ' status, and the kind panels use the colors for OK, ACTIVE, INACTIVE or OBSOLETE.
        Me.BackColor = GetStatColor(CmpnyECOname & " pending")
        Label1.BackColor = Me.BackColor
        Label2.BackColor = Me.BackColor
        Label3.BackColor = Me.BackColor
        Label6.BackColor = Me.BackColor
        Check1.BackColor = Me.BackColor
        Check2.BackColor = Me.BackColor
        Check3.BackColor = Me.BackColor
        Check4.BackColor = Me.BackColor
        PanelDesignChange.Visible = True
        PanelDesignChange.BackColor = GetStatColor("OK")
        chkDesign.BackColor = PanelDesignChange.BackColor
        Label4.BackColor = PanelDesignChange.BackColor
        PanelDocCor.Visible = True
        PanelDocCor.BackColor = PanelDesignChange.BackColor
        chkCorrection.BackColor = PanelDesignChange.BackColor
        Label5.BackColor = PanelDesignChange.BackColor
        PanelPNsub.BackColor = PanelDesignChange.BackColor
        lblDC.BackColor = PanelDesignChange.BackColor
        lblDR.BackColor = PanelDesignChange.BackColor
        lblPS.BackColor = PanelDesignChange.BackColor
        ' The optional panels are stacked from 98 below the top of PanelDocCor, 38 apart. For
        ' example, with PanelDocCor.Top = 10 and only Trivial and Obsolete shown, Trivial sits at
        ' 108 and Obsolete at 146, PanelECOChoice at 184, and SmHeight becomes 252.
        I = PanelDocCor.Top + 98
        If ShowTrivialECO Then
            PanelTrivial.Visible = True
            PanelTrivial.BackColor = PanelDesignChange.BackColor
            chkTrivial.BackColor = PanelTrivial.BackColor
            Label8.BackColor = PanelTrivial.BackColor
            lblTC.BackColor = PanelTrivial.BackColor
            PanelTrivial.Top = I
            I = I + 38
        Else
            PanelTrivial.Visible = False
        End If
        If ShowActiveECO Then
            PanelActive.Visible = True
            PanelActive.BackColor = GetStatColor("ACTIVE")
            chkActive.BackColor = PanelActive.BackColor
            Label10.BackColor = PanelActive.BackColor
            lblSCA.BackColor = PanelActive.BackColor
            PanelActive.Top = I
            I = I + 38
        Else
            PanelActive.Visible = False
        End If
        If ShowInactiveECO Then
            PanelInactive.Visible = True
            PanelInactive.BackColor = GetStatColor("INACTIVE")
            chkInactive.BackColor = PanelInactive.BackColor
            Label9.BackColor = PanelInactive.BackColor
            lblSCI.BackColor = PanelInactive.BackColor
            PanelInactive.Top = I
            I = I + 38
        Else
            PanelInactive.Visible = False
        End If
        If ShowObsoleteECO Then
            PanelObsolete.Visible = True
            PanelObsolete.BackColor = GetStatColor("OBSOLETE")
            chkObsolete.BackColor = PanelObsolete.BackColor
            Label7.BackColor = PanelObsolete.BackColor
            lblSCO.BackColor = PanelObsolete.BackColor
            PanelObsolete.Top = I
            I = I + 38
        Else
            PanelObsolete.Visible = False
        End If
        ' PanelECOChoice always follows the last visible panel, so hidden panels leave no gap.
        PanelECOChoice.Top = I
        SmHeight = I + 68
        Me.Height = SmHeight

        cmdExit.Enabled = True
    End Sub

    Private Sub Label1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        On Error Resume Next
        HelpID = "OpenDesChgECO"
    End Sub

    Private Sub Label2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        On Error Resume Next
        HelpID = "OpenDesChgECO"

    End Sub

    Private Sub Label3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        On Error Resume Next
        HelpID = "OpenDesChgECO"

    End Sub

    ''' <summary>
    ''' Enter or Tab clears any old password and moves focus to txtPassword. Every other key is
    ''' uppercased, so CheckPassword can match only list names stored in upper case.
    ''' </summary>
    Private Sub txtName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 13 Or KeyAscii = 9 Then  'enter key or tab to pass
            txtPassword.Text = ""
            lblPass.Text = ""
            txtPassword.Focus()
        Else
            KeyAscii = AscW(UCase(ChrW(KeyAscii)))
        End If
        ' Writes the possibly uppercased character back. KeyAscii becomes 0 only if the incoming
        ' character was NUL, which is then suppressed.
        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtName_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If


    End Sub

    Private Sub txtName_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtName.MouseMove
        On Error Resume Next
        HelpID = "OpenDesChgECO"

    End Sub

    ''' <summary>
    ''' The real password is built in lblPass while the textbox shows only asterisks. Tab moves to
    ''' Check1, Backspace drops the last real character and lets the textbox delete one asterisk,
    ''' and Enter submits the form directly.
    ''' </summary>
    Private Sub txtPassword_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 9 Then 'tab 
            Check1.Focus()
        ElseIf KeyAscii = 8 Then 'backspace
            ' The length guard stops Backspace on an empty password from calling Left with -1.
            If Len(lblPass.Text) > 0 Then lblPass.Text = VB.Left(lblPass.Text, Len(lblPass.Text) - 1)
        ElseIf KeyAscii = 13 Then 'enter
            ' Enter submits through cmdExit_Click, which ignores its arguments, so any EventArgs
            ' object will do.
            cmdExit_Click(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.ControlKey))
        Else
            lblPass.Text = lblPass.Text & Chr(KeyAscii)
            KeyAscii = 42 'asterisk
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPassword_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If

    End Sub

    Private Sub txtPassword_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.Leave

    End Sub

    Private Sub txtPassword_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtPassword.MouseMove
        On Error Resume Next
        HelpID = "OpenDesChgECO"

    End Sub

    ''' <summary>
    ''' Same single-kind rule as chkCorrection_MouseUp, applied to Obsolete.
    ''' </summary>
    Private Sub chkObsolete_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkObsolete.MouseUp
        On Error Resume Next
        Me.Height = SmHeight
        chkDesign.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkCorrection.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkTrivial.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkInactive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkActive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkPNsub.CheckState = System.Windows.Forms.CheckState.Unchecked
        If chkObsolete.CheckState = CheckState.Checked Then
            cmdExit.Enabled = True
        Else
            cmdExit.Enabled = False
        End If
    End Sub

    Private Sub chkTrivial_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkTrivial.KeyUp
        Dim KeyCode As Integer = e.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
        End If
    End Sub

    Private Sub chkTrivial_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkTrivial.MouseMove
        On Error Resume Next
        HelpID = "OpenDocCorECO"
    End Sub

    ''' <summary>
    ''' Same single-kind rule, applied to Trivial.
    ''' </summary>
    Private Sub chkTrivial_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkTrivial.MouseUp
        On Error Resume Next
        Me.Height = SmHeight
        chkDesign.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkCorrection.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkObsolete.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkInactive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkActive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkPNsub.CheckState = System.Windows.Forms.CheckState.Unchecked
        If chkTrivial.CheckState = CheckState.Checked Then
            cmdExit.Enabled = True
        Else
            cmdExit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same single-kind rule, applied to Inactive.
    ''' </summary>
    Private Sub chkInactive_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkInactive.MouseUp
        On Error Resume Next
        Me.Height = SmHeight
        chkDesign.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkCorrection.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkTrivial.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkObsolete.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkActive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkPNsub.CheckState = System.Windows.Forms.CheckState.Unchecked
        If chkInactive.CheckState = CheckState.Checked Then
            cmdExit.Enabled = True
        Else
            cmdExit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same single-kind rule, applied to Active.
    ''' </summary>
    Private Sub chkActive_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkActive.MouseUp
        On Error Resume Next
        Me.Height = SmHeight
        chkDesign.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkCorrection.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkTrivial.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkObsolete.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkInactive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkPNsub.CheckState = System.Windows.Forms.CheckState.Unchecked
        If chkActive.CheckState = CheckState.Checked Then
            cmdExit.Enabled = True
        Else
            cmdExit.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same single-kind rule, applied to part-number substitution.
    ''' </summary>
    Private Sub chkPNsub_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chkPNsub.MouseUp
        On Error Resume Next
        Me.Height = SmHeight
        chkDesign.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkCorrection.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkTrivial.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkInactive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkActive.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkObsolete.CheckState = System.Windows.Forms.CheckState.Unchecked
        If chkPNsub.CheckState = CheckState.Checked Then
            cmdExit.Enabled = True
        Else
            cmdExit.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Turns the checked kind into the shared ECOType and opens frmECO. NewECO is set to True
    ''' before any validation, so it stays True even when validation fails and the form remains
    ''' open. The ElseIf chain means the first checked box wins, although the handlers keep only one
    ''' checked.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        On Error Resume Next
        NewECO = True
        If chkDesign.CheckState = CheckState.Checked Then
            ' The approver is checked before the scope, so a failed password stops the process
            ' before scope is validated.
            If ECOSecAuthReq = 1 Then
                If Not CheckPassword() Then Exit Sub
            End If
            If Check1.CheckState = CheckState.Unchecked _
            And Check2.CheckState = CheckState.Unchecked _
            And Check3.CheckState = CheckState.Unchecked _
            And Check4.CheckState = CheckState.Unchecked Then
                MsgBox("Must choose a possible set of part numbers to apply " & CmpnyECOname & " to.")
                Check1.Focus()
                Exit Sub
            End If
            ' For design changes only, the main forms stay disabled while frmECO takes over.
            ' (This form is not disabled: it closes below, and Mono leaves a disabled form open.)
            ECOType = 1
            frmPDM.Enabled = False
            frmDocs.Enabled = False
        ElseIf chkCorrection.CheckState = CheckState.Checked Then
            ' The other kinds map to fixed codes: Correction 2, PNsub 7, Trivial 4, Active 6,
            ' Inactive 5 and Obsolete 3. For example, a checked chkPNsub gives ECOType = 7.
            ECOType = 2
        ElseIf chkPNsub.CheckState = CheckState.Checked Then
            ECOType = 7
        ElseIf chkTrivial.CheckState = CheckState.Checked Then
            ECOType = 4
        ElseIf chkActive.CheckState = CheckState.Checked Then
            ECOType = 6
        ElseIf chkInactive.CheckState = CheckState.Checked Then
            ECOType = 5
        ElseIf chkObsolete.CheckState = CheckState.Checked Then
            ECOType = 3
        Else
            ' Reached when no kind is checked, for example after Enter is pressed in the password
            ' box with nothing chosen.
            MsgBox("Make a choice or CANCEL.")
            Exit Sub
        End If

        ' frmECO is shown and focused before this form closes, and DoEvents lets it paint first,
        ' so the main forms never regain focus in between.
        frmECO.Show()
        frmECO.WindowState = FormWindowState.Normal
        frmECO.Focus()
        System.Windows.Forms.Application.DoEvents()
        Me.Close()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged

    End Sub
End Class
