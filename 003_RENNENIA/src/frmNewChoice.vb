' Offers the choices for creating a new document for the entry picked by the shared newdocindex:
' up to three new-file or new-folder options for each of two application rows (0 and 1), then
' three actions for the chosen option. Load reads the shared doc table to colour and label the
' buttons and options, restores two checkbox states from the registry, and resets newdocoutstat.
' Clicking one of Option4 to Option9 writes newdocappid and newdocext into shared state and calls
' setnewdoctarget. Clicking Option1 to Option3 records the action in newdocoutstat and enables
' Proceed, which saves the checkboxes and closes with DialogResult.OK. MouseMove handlers set
' HelpID, and F1 on any button or option calls LaunchUserHelp.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmNewChoice
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Only F1 is acted on; every other key release passes through with no effect.
    ''' </summary>
    Private Sub cmdButA_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdButA.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData carries modifier flags above the key code, so integer division by &H10000 keeps
        ' only the flags: Shift gives 1, Ctrl 2 and Alt 4. For example, Shift+F1 is &H10070, and
        ' &H10070 \ &H10000 = 1.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub cmdButA_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdButA.MouseMove
        ' MouseButtons.Left is &H100000 and Right is &H200000, so the division maps them to 1 and
        ' 2 and maps no button to 0.
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        ' HelpID holds the topic of the last control the pointer moved over, not the control with
        ' focus. Every control on this form's choice area shares this same topic.
        HelpID = "NewDocChoices"
    End Sub
    Private Sub cmdButB_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdButB.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub cmdButB_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdButB.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    Private Sub cmdCancel_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdCancel.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub cmdCancel_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    Private Sub cmdProceed_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdProceed.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub cmdProceed_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdProceed.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    ''' <summary>
    ''' Builds the whole initial state from shared data. It needs newdocindex set, and newdocappid
    ''' set to 0 or 1, before the form loads, because both are used as doc indices below.
    ''' </summary>
    Private Sub frmNewChoice_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim targetpath As String
        ' This runs before any control settings here, so the assignments below win over anything
        ' it applies to these controls.
        Call initializeform(CType(Me, System.Windows.Forms.Form))

        ' Start all six file options blank, unchecked and disabled. An option is then enabled and
        ' captioned only when its doc field is present, so an empty field leaves that option
        ' unclickable.
        Option4.Text = ""
        Option5.Text = ""
        Option6.Text = ""
        Option7.Text = ""
        Option8.Text = ""
        Option9.Text = ""
        Option4.Checked = False
        Option5.Checked = False
        Option6.Checked = False
        Option7.Checked = False
        Option8.Checked = False
        Option9.Checked = False
        Option5.Enabled = False
        Option6.Enabled = False
        Option7.Enabled = False
        Option8.Enabled = False
        Option9.Enabled = False

        ' The colour scheme follows field 0 of the row for the current newdocappid. If the value
        ' is anything other than A, B or C, both buttons keep their designer colours.
        If doc(newdocindex, newdocappid, 0) = "A" Then
            cmdButA.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80)
            cmdButB.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80)
            cmdButA.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0FF)
            cmdButB.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0FF)
        Else
            If doc(newdocindex, newdocappid, 0) = "B" Then
                cmdButA.ForeColor = System.Drawing.ColorTranslator.FromOle(&H800000)
                cmdButB.ForeColor = System.Drawing.ColorTranslator.FromOle(&H800000)
                cmdButA.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFC0C0)
                cmdButB.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFC0C0)
            Else
                If doc(newdocindex, newdocappid, 0) = "C" Then
                    cmdButA.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0)
                    cmdButB.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0)
                    cmdButA.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                    cmdButB.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                End If
            End If
        End If

        ' Field 2 of rows 0 and 1 gives the captions of the two application buttons.
        cmdButA.Text = doc(newdocindex, 0, 2)
        cmdButB.Text = doc(newdocindex, 1, 2)

        cmdButB.Enabled = True
        ' An empty caption in row 1 disables button B. That also skips the whole secondary block
        ' below, so Option7 to Option9 keep the blank, disabled state set above.
        If cmdButB.Text = "" Then
            cmdButB.Enabled = False
        End If

        'Fill in appname for appid = 0 options first...
        Option4.Enabled = True
        ' For a folder-type row (field 4 is RPNdir or FPNdir), only one folder option is offered,
        ' and Option5 and Option6 stay disabled. Otherwise Option4 is always captioned from field
        ' 5, even when that field is empty.
        If doc(newdocindex, 0, 4) = "RPNdir" Or doc(newdocindex, 0, 4) = "FPNdir" Then
            Option4.Text = "New Folder"
        Else
            ' The extension field is upper-cased into the caption. For example, field 5 holding
            ' "txt" gives "New TXT File".
            Option4.Text = "New " & UCase(doc(newdocindex, 0, 5)) & " File"
            If doc(newdocindex, 0, 6) <> "" Then
                Option5.Enabled = True
                Option5.Text = "New " & UCase(doc(newdocindex, 0, 6)) & " File"
            End If
            If doc(newdocindex, 0, 7) <> "" Then
                Option6.Enabled = True
                Option6.Text = "New " & UCase(doc(newdocindex, 0, 7)) & " File"
            End If
        End If

        'Add options only for those Primary applications that have been defined for corresponding Secondary
        If cmdButB.Enabled = True Then
            targetpath = NetworkDrive & doc(newdocindex, 1, 3)
            Option7.Enabled = True
            ' Same layout as row 0: fields 4 to 7 of row 1 drive Option7 to Option9 exactly as
            ' fields 4 to 7 of row 0 drive Option4 to Option6.
            If doc(newdocindex, 1, 4) = "RPNdir" Or doc(newdocindex, 1, 4) = "FPNdir" Then
                Option7.Text = "New Folder"
            Else
                Option7.Text = "New " & UCase(doc(newdocindex, 1, 5)) & " File"
                If doc(newdocindex, 1, 6) <> "" Then
                    Option8.Enabled = True
                    Option8.Text = "New " & UCase(doc(newdocindex, 1, 6)) & " File"
                End If
                If doc(newdocindex, 1, 7) <> "" Then
                    Option9.Enabled = True
                    Option9.Text = "New " & UCase(doc(newdocindex, 1, 7)) & " File"
                End If
            End If
            'OPERAND 1 - READ -child specific target for primary doc appid
            'already populated, so OK to disable the secondary new document option(s)
            If getanytarget((newdocindex), 1, CurrentKey) <> "" Then
                Option7.Enabled = False
                Option8.Enabled = False
                Option9.Enabled = False
            End If
        End If

        ' The three action choices start disabled. Only a file-option click, through setoptions,
        ' turns Option2 back on.
        Option1.Enabled = False
        Option2.Enabled = False
        Option3.Enabled = False

        lblTemplate.Enabled = False
        lblImport.Enabled = False
        lblLaunch.Enabled = False
        lblFilePath.Text = ""
        lblFilePath.Enabled = False
        lblFilePath.Visible = False
        ' Proceed stays disabled until one of Option1 to Option3 is clicked, so OK can only be
        ' returned after an action has been chosen.
        cmdProceed.Enabled = False


        chkAutoOpen.Enabled = False

        ' Only the exact stored text NO unchecks the box; every other value returns checked. The
        ' box stays disabled until the browse action is chosen.
        If RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LaunchAtImport") = "NO" Then
            chkAutoOpen.Checked = False
        Else
            chkAutoOpen.Checked = True
        End If

        ' A doc field 19 of "1" on the current row shows the by-reference box, disabled until the
        ' browse action is chosen. Any other value hides it, and the action handlers then leave it
        ' alone.
        If doc(newdocindex, newdocappid, 19) = "1" Then
            chkByRef.Visible = True
            chkByRef.Enabled = False
            If RegGetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CheckbyRef") = "NO" Then
                chkByRef.Checked = False
            Else
                chkByRef.Checked = True
            End If
        Else
            chkByRef.Visible = False
        End If
        ' Set last, so only an option click changes it. Closing the window with the title-bar
        ' close box counts as a cancel whatever was clicked: only Proceed answers OK, and the
        ' answer of an earlier showing is cleared here.
        newdocoutstat = "CANCEL"
        ' Clearing DialogResult here means an earlier showing's OK cannot be carried into this
        ' one.
        Me.DialogResult = System.Windows.Forms.DialogResult.None

    End Sub
    Private Sub Label2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    Private Sub Label3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub


    Private Sub lblFilePath_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblFilePath.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        ' The file-path label shares the LaunchApp topic with lblLaunch and Option1.
        HelpID = "LaunchApp"
    End Sub
    Private Sub lblImport_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblImport.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        ' Same ImportFile topic as Option2, so the label and its option bring up the same help.
        HelpID = "ImportFile"
    End Sub
    Private Sub lblLaunch_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblLaunch.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "LaunchApp"
    End Sub
    Private Sub lblTemplate_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblTemplate.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        ' Same UseTemplate topic as Option3.
        HelpID = "UseTemplate"
    End Sub
    ''' <summary>
    ''' Option1 to Option3 uncheck one another by hand, so at most one action is checked and
    ''' newdocoutstat matches it. Handlers fire on a click that leaves the option unchecked as well,
    ''' hence the Checked test.
    ''' </summary>
    Private Sub Option1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option1.Click
        On Error Resume Next
        If Option1.Checked = True Then
            Option3.Checked = False
            Option2.Checked = False
            newdocoutstat = "LAUNCHAPP"
            cmdProceed.Enabled = True
            ' Both checkboxes apply only to the browse action, so the launch action disables them.
            ' Their checked states are kept for the next time they are saved.
            chkAutoOpen.Enabled = False
            ' The visibility test keeps a by-reference box hidden by Load from being touched by
            ' this handler.
            If chkByRef.Visible Then
                chkByRef.Enabled = False
            End If
        End If
    End Sub
    Private Sub Option1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option1.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "LaunchApp"
    End Sub
    Private Sub Option2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option2.Click
        On Error Resume Next
        If Option2.Checked = True Then
            Option1.Checked = False
            Option3.Checked = False
            ' BROWSE is the only action that enables the two checkboxes, which Proceed then writes
            ' back to the registry.
            newdocoutstat = "BROWSE"
            cmdProceed.Enabled = True
            chkAutoOpen.Enabled = True
            If chkByRef.Visible Then
                chkByRef.Enabled = True
            End If
        End If
    End Sub
    Private Sub Option2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option2.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "ImportFile"
    End Sub
    Private Sub Option3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option3.Click
        On Error Resume Next
        If Option3.Checked = True Then
            Option1.Checked = False
            Option2.Checked = False
            ' The template action disables both checkboxes, the same as the launch action.
            newdocoutstat = "TEMPLATE"
            cmdProceed.Enabled = True
            chkAutoOpen.Enabled = False
            If chkByRef.Visible Then
                chkByRef.Enabled = False
            End If
        End If
    End Sub
    Private Sub Option3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option3.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option3.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "UseTemplate"
    End Sub
    ''' <summary>
    ''' Runs after any file option is picked. It enables the browse action and its import and launch
    ''' labels, and keeps the template action and its label disabled. An action already checked and
    ''' the value in newdocoutstat are left as they are.
    ''' </summary>
    Private Sub setoptions()
        On Error Resume Next
        Option2.Enabled = True
        Option3.Enabled = False
        lblTemplate.Enabled = False
        lblImport.Enabled = True
        lblLaunch.Enabled = True
    End Sub
    ''' <summary>
    ''' Every file option follows the same pattern. It sets newdocappid to its row (0 for Option4 to
    ''' Option6, 1 for Option7 to Option9) and newdocext to the doc field its caption came from,
    ''' then calls setoptions and setnewdoctarget in that order.
    ''' </summary>
    Private Sub Option4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option4.Click
        On Error Resume Next
        If Option4.Checked = True Then
            newdocappid = 0
            ' 5 is the doc field that supplied Option4's caption. Likewise, Option8 sets row 1 and
            ' field 6, matching doc(newdocindex, 1, 6) used for its caption in Load.
            newdocext = 5
            Call setoptions()
            ' The shared newdocappid and newdocext are already updated when setnewdoctarget is
            ' called.
            Call setnewdoctarget()
        End If
    End Sub
    Private Sub Option4_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option4.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option4_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option4.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    Private Sub Option5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option5.Click
        On Error Resume Next
        If Option5.Checked = True Then
            newdocappid = 0
            ' Field 6 is the column that captioned Option5 in Load.
            newdocext = 6
            Call setoptions()
            Call setnewdoctarget()
        End If
    End Sub
    Private Sub Option5_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option5.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option5_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option5.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    Private Sub Option6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option6.Click
        On Error Resume Next
        If Option6.Checked = True Then
            newdocappid = 0
            ' Field 7 is the column that captioned Option6 in Load.
            newdocext = 7
            Call setoptions()
            Call setnewdoctarget()
        End If
    End Sub
    Private Sub Option6_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option6.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option6_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option6.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    Private Sub Option7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option7.Click
        On Error Resume Next
        If Option7.Checked = True Then
            ' Row 1 is the secondary application. Load disables this option whenever getanytarget
            ' already returns a target for that row.
            newdocappid = 1
            newdocext = 5
            Call setoptions()
            Call setnewdoctarget()
        End If
    End Sub
    Private Sub Option7_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option7.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option7_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option7.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    Private Sub Option8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option8.Click
        On Error Resume Next
        If Option8.Checked = True Then
            newdocappid = 1
            ' Row 1, field 6 matches the caption source of Option8.
            newdocext = 6
            Call setoptions()
            Call setnewdoctarget()
        End If
    End Sub
    Private Sub Option8_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option8.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option8_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option8.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    Private Sub Option9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option9.Click
        On Error Resume Next
        If Option9.Checked = True Then
            newdocappid = 1
            ' Row 1, field 7 matches the caption source of Option9.
            newdocext = 7
            Call setoptions()
            Call setnewdoctarget()
        End If
    End Sub
    Private Sub Option9_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Option9.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then Call LaunchUserHelp()
    End Sub
    Private Sub Option9_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Option9.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X / VB6.TwipsPerPixelX
        Dim Y As Single = eventArgs.Y / VB6.TwipsPerPixelY
        On Error Resume Next
        HelpID = "NewDocChoices"
    End Sub
    ''' <summary>
    ''' Saves both checkbox states as YES or NO, which Load reads back on the next showing. The
    ''' by-reference value is written even when that box is hidden. No errors are suppressed in this
    ''' handler, so a failing RegSetValue ends it before DialogResult is set.
    ''' </summary>
    Private Sub cmdProceed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProceed.Click
        If chkAutoOpen.Checked Then
            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LaunchAtImport", "YES")
        Else
            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LaunchAtImport", "NO")
        End If
        If chkByRef.Checked Then
            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CheckbyRef", "YES")
        Else
            RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CheckbyRef", "NO")
        End If
        ' OK is returned only from this handler; newdocoutstat keeps the action recorded by
        ' Option1 to Option3.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Resets newdocoutstat to CANCEL even after an action was clicked, and closes without setting
    ''' DialogResult, so it stays at the None set in Load. Neither registry value is written on this
    ''' path.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        On Error Resume Next
        newdocoutstat = "CANCEL"
        Me.Close()
    End Sub
End Class
