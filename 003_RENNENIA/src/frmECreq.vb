' Writes, views, answers and exports ECRs, each stored as one field-separated line in a .DAT file
' under NetworkDrive & "ECR\", named from the root of the part key. The Load handler reads the
' shared currentECR value to pick a mode: empty starts a new entry, "ALL" lists every entry for
' the current key, and any other value selects one entry in the grid. Grid clicks, real or
' simulated, go through GridECR_CellMouseClick to loadrequest, which fills the fields from the
' matching line in lstFile, so lstFile must hold the loaded file first. cmdSubmit_Click either
' replaces the matching line or appends a new one and sends notifications, then closes the form.
' Size, position and column widths persist through shared twip values that are read on load and
' written on close.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmECreq
	Inherits System.Windows.Forms.Form
    Dim curecrpn As String
    ''' <summary>
    ''' Part key whose ECR file is read and written here; every file path in the form is built from
    ''' its root through PDM1.GetPNRoot, and mnuAll_Click restores it after scanning other files.
    ''' </summary>
    Dim CurrentECRKey As String

    ''' <summary>
    ''' Blanks every field and puts the form in view state: all check boxes unchecked and disabled,
    ''' all text boxes read-only, the grid and its heading shown, and Submit and Notify hidden.
    ''' Callers that allow editing, such as GridECR_CellMouseClick, unlock fields afterwards, so it
    ''' must run before them and not after.
    ''' </summary>
    Sub ClearECR()
        On Error Resume Next
        chkECO1.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO2.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO3.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO4.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO5.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkAllEngs.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkRework.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkScrap.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtUser.Text = ""
        txtDept.Text = ""
        txtDate.Text = ""
        txtTime.Text = ""
        lblDesc.Text = ""
        txtReq.Text = ""
        txtRes.Text = ""
        txtResBy.Text = ""
        txtResDept.Text = ""
        txtResDate.Text = ""
        txtResTime.Text = ""
        Label7.Visible = True
        GridECR.Visible = True
        txtReq.ReadOnly = True
        txtPN.ReadOnly = True
        txtUser.ReadOnly = True
        txtDept.ReadOnly = True
        txtDate.ReadOnly = True
        txtTime.ReadOnly = True
        cmdSubmit.Visible = True
        chkScrap.Enabled = False
        chkRework.Enabled = False
        chkECO1.Enabled = False
        chkECO2.Enabled = False
        chkECO3.Enabled = False
        chkECO4.Enabled = False
        chkECO5.Enabled = False
        chkAllEngs.Enabled = False
        cmdSubmit.Visible = False
        cmdNotify.Visible = False
        ' Restores the plain caption, because the response TextChanged handlers rewrite it to name
        ' the requester.
        cmdNotify.Text = "Notify"
        txtResBy.ReadOnly = True
        txtResDept.ReadOnly = True
        txtResDate.ReadOnly = True
        txtResTime.ReadOnly = True
        txtRes.ReadOnly = True


    End Sub

    ''' <summary>
    ''' Key code 112 is Keys.F1, so pressing F1 in this control opens user help for whatever topic
    ''' the last MouseMove stored in PDM1.HelpID; the other KeyUp handlers work the same way.
    ''' </summary>
    Private Sub chkAllEngs_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkAllEngs.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    ''' <summary>
    ''' Hovering sets the help topic that a later F1 opens; the check boxes, requester fields and
    ''' request box use "NewECR", the response fields use "ResolveECR".
    ''' </summary>
    Private Sub chkAllEngs_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkAllEngs.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    Private Sub chkECO1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkECO1.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    Private Sub chkECO1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO1.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    Private Sub chkECO2_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkECO2.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    Private Sub chkECO2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO2.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    Private Sub chkECO3_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkECO3.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    Private Sub chkECO3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO3.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    Private Sub chkECO4_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkECO4.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    Private Sub chkECO4_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO4.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    Private Sub chkECO5_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkECO5.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    Private Sub chkECO5_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO5.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    ''' <summary>
    ''' Rework and Scrap exclude each other: checking one clears the other, so the number packed
    ''' from them in cmdSubmit_Click is 0, 1 or 2. Clearing the other box fires that box's own
    ''' handler, which does nothing because that box is now unchecked.
    ''' </summary>
    Private Sub chkRework_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRework.CheckStateChanged
        On Error Resume Next
        If chkRework.CheckState = System.Windows.Forms.CheckState.Checked Then chkScrap.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    Private Sub chkRework_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkRework.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    Private Sub chkRework_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkRework.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    Private Sub chkScrap_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkScrap.CheckStateChanged
        On Error Resume Next
        If chkScrap.CheckState = System.Windows.Forms.CheckState.Checked Then chkRework.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

    Private Sub chkScrap_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles chkScrap.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    Private Sub chkScrap_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkScrap.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    ''' <summary>
    ''' Closes without saving; FormClosing and FormClosed still run, so the window size is stored
    ''' and the notification line is passed to removenotificationline.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        On Error Resume Next
        Me.Close()
    End Sub
    Private Sub cmdCancel_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdCancel.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    ''' <summary>
    ''' Cancel and Submit point help at "ECRpolicy" rather than "NewECR".
    ''' </summary>
    Private Sub cmdCancel_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ECRpolicy"
    End Sub

    ''' <summary>
    ''' Validates, encodes and saves the ECR shown, then closes the form. With currentECR set, the
    ''' matching line is edited in place. With it empty, a new line is appended and notifications go
    ''' out. cmdNotify_Click also calls this after sending its own message.
    ''' </summary>
    Private Sub cmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmit.Click
        Dim tfile, tline, JUNK, record As String
        Dim tnum As Integer
        Dim i As Integer
        Dim T1 As String
        Dim ll As Integer
        Dim mm As Short
        Dim T2 As String
        Dim ff As Short
        ' Any failing step is skipped and execution carries on, so the form still reaches Me.Close
        ' at the end.
        On Error Resume Next

        ' The checks run in this order and stop at the first empty field, giving it focus;
        ' department and response fields are not required.
        If txtReq.Text = "" Then
            MsgBox("Must enter a request.")
            txtReq.Focus()
            Exit Sub
        End If
        If txtUser.Text = "" Then
            MsgBox("Must enter name.")
            txtUser.Focus()
            Exit Sub
        End If
        If txtDate.Text = "" Then
            MsgBox("Must enter date.")
            txtDate.Focus()
            Exit Sub
        End If
        If txtTime.Text = "" Then
            MsgBox("Must enter time.")
            txtTime.Focus()
            Exit Sub
        End If

        ' Packs the notify boxes into one number with a weight each: AllEngs 2, ECO1 256, ECO2
        ' 512, ECO3 1024, ECO4 2048, ECO5 4096. A checked box adds CheckState 1 times its weight,
        ' so ECO1 plus ECO5 gives 256 + 4096 = 4352; loadrequest decodes it with And.
        tnum = chkECO5.CheckState * 4096 + chkAllEngs.CheckState * 2 + chkECO1.CheckState * 256 + chkECO2.CheckState * 512 + chkECO3.CheckState * 1024 + chkECO4.CheckState * 2048
        ' Str puts a leading space before non-negative numbers, and Trim removes it, so the stored
        ' field is "4352", not " 4352".
        JUNK = Trim(Str(tnum))
        ' Rework adds 1 and Scrap adds 2; the handlers above keep at most one of them checked, so
        ' the stored text is "0", "1" or "2".
        tnum = chkRework.CheckState * 1 + chkScrap.CheckState * 2
        T1 = Trim(Str(tnum))

        ' Builds the 13-field record in file order: part, requester, date, time, notify mask,
        ' rework/scrap, request, responder, response date, response time, response, requester
        ' department, responder department, joined with PDM1.TB. The two free-text fields go
        ' through PDM1.BufferText, matched by PDM1.AntiBufferText at fields 7 and 11 in
        ' loadrequest.
        T2 = txtPN.Text & PDM1.TB & txtUser.Text & PDM1.TB & txtDate.Text & PDM1.TB & txtTime.Text & PDM1.TB & JUNK & PDM1.TB & T1 & PDM1.TB & PDM1.BufferText(txtReq.Text) & PDM1.TB & txtResBy.Text & PDM1.TB & txtResDate.Text & PDM1.TB & txtResTime.Text & PDM1.TB & PDM1.BufferText(txtRes.Text) & PDM1.TB & txtDept.Text & PDM1.TB & txtResDept.Text

        'Handle editing ECR to current file
        If currentECR <> "" Then
            'Get ECR file
            tfile = NetworkDrive & "ECR\" & PDM1.ConverToDocPN(PDM1.GetPNRoot(CurrentECRKey)) & ".DAT"
            ' Reloads the whole file into lstFile so the edited line can be swapped in and the
            ' list written back in one piece.
            Call LoadfiletoList(tfile, lstFile)
            'Find the entry
            For ll = 0 To lstFile.Items.Count - 1
                ' An entry is identified by its first four fields: part, requester, date and time.
                ' These boxes are read-only during editing, so they still match the stored line.
                ' If two lines share them, the first one wins.
                If txtPN.Text = GetLineArg(lstFile.Items(ll).ToString(), 1) And txtUser.Text = GetLineArg(lstFile.Items(ll).ToString(), 2) And txtDate.Text = GetLineArg(lstFile.Items(ll).ToString(), 3) And txtTime.Text = GetLineArg(lstFile.Items(ll).ToString(), 4) Then
                    Exit For
                End If
            Next
            'If entry found, replace it
            If Not (ll >= lstFile.Items.Count) Then
                ' Replaces only the matched line with the rebuilt record; all other lines keep
                ' their text and order.
                VB6.SetItemString(lstFile, ll, T2)
                'Write file
                Call Logevent("EDIT", "ECR", CurrentECRKey)
                Call WriteFileList(NetworkDrive & "ECR\" & PDM1.ConverToDocPN(PDM1.GetPNRoot(CurrentECRKey)) & ".DAT", lstFile, False)
            End If

        Else
            'If just adding record to current
            'Save current user information
            EmailBodyText = "ECR Written by:   " & txtUser.Text & Enewline & "From Department:    " & txtDept.Text & Enewline & "Request:  " & txtReq.Text
            ' Logs the event and appends the record as one new line at the end of the part's file;
            ' lines already in the file are left as they are.
            Call Logevent("NEW", "ECR", CurrentECRKey)
            Call WriteFileLine(NetworkDrive & "ECR\" & PDM1.ConverToDocPN(PDM1.GetPNRoot(CurrentECRKey)) & ".DAT", T2, True)
            'Send out email notification
            If debugmode = False Then
                ' The notification record has six fields: "ECR", part, description looked up from
                ' the part number, date, requester and time. FormClosing builds the same layout
                ' but takes the description from lblDesc.
                record = "ECR" & PDM1.TB & txtPN.Text & PDM1.TB & PDM1.ReturnDescription(txtPN.Text) & PDM1.TB & txtDate.Text & PDM1.TB & txtUser.Text & PDM1.TB & txtTime.Text
                ' Each checked box adds one recipient group, and the submitting user (UserName)
                ' always gets a copy last; none of these calls run while debugmode is True.
                If chkAllEngs.CheckState = System.Windows.Forms.CheckState.Checked Then Call SendOutNotification("ENGS", record)
                If chkECO1.CheckState = System.Windows.Forms.CheckState.Checked Then Call SendOutNotification("ECO1NOTFILE", record)
                If chkECO2.CheckState = System.Windows.Forms.CheckState.Checked Then Call SendOutNotification("ECO2NOTFILE", record)
                If chkECO3.CheckState = System.Windows.Forms.CheckState.Checked Then Call SendOutNotification("ECO3NOTFILE", record)
                If chkECO4.CheckState = System.Windows.Forms.CheckState.Checked Then Call SendOutNotification("ECO4NOTFILE", record)
                If chkECO5.CheckState = System.Windows.Forms.CheckState.Checked Then Call SendOutNotification("ENGMGR", record)
                Call SendOutNotification(UserName, record)
            End If
        End If
        ' Closing here runs FormClosing and FormClosed, so size and column widths are stored after
        ' every submit as well.
        Me.Close()
    End Sub

    Private Sub cmdSubmit_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdSubmit.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub

    Private Sub cmdSubmit_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSubmit.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ECRpolicy"
    End Sub

    ''' <summary>
    ''' On every close, whether or not anything was saved, builds a record in the six-field
    ''' notification layout, with lblDesc as the description, and hands it to removenotificationline
    ''' with bb set to False.
    ''' </summary>
    Private Sub frmECreq_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim record As String
        Dim bb As Boolean
        On Error Resume Next
        record = "ECR" & PDM1.TB & txtPN.Text & PDM1.TB & lblDesc.Text & PDM1.TB & txtDate.Text & PDM1.TB & txtUser.Text & PDM1.TB & txtTime.Text
        bb = False
        Call removenotificationline(record, bb)
    End Sub

    ''' <summary>
    ''' Picks the form's mode from currentECR and then restores size and column widths. Captions for
    ''' ECO1 to ECO4 come from ECOaprv1 to ECOaprv4, and an empty name hides that box; the code does
    ''' not change the ECO5 and AllEngs boxes.
    ''' </summary>
    Private Sub frmECreq_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ii As Integer
        Dim Ni As String
        Dim tFUser, tuser, nuser As String
        On Error Resume Next

        Call initializeform(Me)

        If ECOaprv1 <> "" Then
            chkECO1.Text = ECOaprv1
        Else
            chkECO1.Visible = False
        End If
        If ECOaprv2 <> "" Then
            chkECO2.Text = ECOaprv2
        Else
            chkECO2.Visible = False
        End If
        If ECOaprv3 <> "" Then
            chkECO3.Text = ECOaprv3
        Else
            chkECO3.Visible = False
        End If
        If ECOaprv4 <> "" Then
            chkECO4.Text = ECOaprv4
        Else
            chkECO4.Visible = False
        End If
        txtPN.Text = ""
        'Set up the appearance of the screen if new ECR
        If currentECR = "" Then
            ' New entry: the key comes from currentkey, and setfornewecr fills in the current
            ' user's details with the grid hidden.
            CurrentECRKey = currentkey
            Call setfornewecr()
        Else
            'Set up the appearance of the screen if it is a view all, options are to edit, add a new entry in the ECR then view, see any particular ECR
            If currentECR = "ALL" Then
                ' All mode: the grid lists every entry in the key's file. No row is chosen, so the
                ' fields stay blank and read-only until one is clicked.
                CurrentECRKey = currentkey
                txtPN.Text = CurrentECRKey
                ClearECR()
                viewallecrs()
                ' Clears any row the grid selects by itself after loading, so no entry looks
                ' chosen.
                If GridECR.SelectedRows.Count > 0 Then
                    GridECR.SelectedRows(0).Selected = False
                End If
            Else
                ' Set up the appearance of the screen if its to view ECRs for specific part number
                'Getting entries for the current part number and the current ECR
                ClearECR()
                ' Single-entry mode: currentECR holds fields read with GetLineArg. Field 1 becomes
                ' the key, and field 2 (nuser) is spliced into each grid row's key in the search
                ' below.
                CurrentECRKey = GetLineArg(currentECR, 1)
                nuser = GetLineArg(currentECR, 2)

                viewallecrs()

                'foind the record in the list of records in the data grid - required to autoselect the proper record in the Grid
                tFUser = ""
                ' Builds each row's key from cell 0, then nuser, then cells 1 to 3, all joined
                ' with TB, and compares it with the whole of currentECR. For example, cells "A",
                ' "B", "C", "D" with nuser "U" give A, U, B, C, D in that order. When nothing
                ' matches, the loop leaves ii equal to Rows.Count.
                For ii = 0 To GridECR.Rows.Count - 1
                    tFUser = GridECR.Rows(ii).Cells(0).Value.ToString
                    tFUser = tFUser & TB & nuser
                    tFUser = tFUser & TB & GridECR.Rows(ii).Cells(1).Value.ToString
                    tFUser = tFUser & TB & GridECR.Rows(ii).Cells(2).Value.ToString
                    tFUser = tFUser & TB & GridECR.Rows(ii).Cells(3).Value.ToString
                    If currentECR = tFUser Then Exit For
                Next
                'Select the record found - have to force the Grid events in order to select right record and see things right
                If ii >= GridECR.Rows.Count Then
                    MsgBox("Can't find ECR record.")
                    Me.Close()
                    Exit Sub
                Else
                    ' Highlights the found row and scrolls it to the top of the grid so it is
                    ' visible.
                    GridECR.Rows(ii).Selected = True
                    GridECR.FirstDisplayedScrollingRowIndex = ii
                    ' Calls the click handler directly with a left click on row ii, column 0. This
                    ' way loadrequest fills the fields and edit rights are applied just as if the
                    ' user had clicked. DoEvents then lets pending redraws run before the defaults
                    ' below are tested.
                    GridECR_CellMouseClick(GridECR, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, ii, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                    System.Windows.Forms.Application.DoEvents()
                    ' Empty responder fields get the current user's full name (or login name when
                    ' that is empty), department, date and time. Each assignment fires that box's
                    ' TextChanged handler, which shows Submit and Notify for users passing
                    ' IsUserAllowed(ADMINISTER) or IsUserAllowed(ENG_MGR).
                    If txtResBy.Text = "" Then txtResBy.Text = UserFullName
                    If txtResBy.Text = "" Then txtResBy.Text = UserName
                    If txtResDept.Text = "" Then txtResDept.Text = UserDept
                    If txtResDate.Text = "" Then txtResDate.Text = Today
                    If txtResTime.Text = "" Then txtResTime.Text = TimeOfDay
                    If txtPN.Text = "" Then txtPN.Text = CurrentECRKey
                    lblDesc.Text = GetLineArg(currentECR, 2)

                    ' Check if the right person is allowed to make an entry and enable the response part of the form
                    If IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
                        txtRes.ReadOnly = False
                        txtResBy.ReadOnly = False
                        txtResDate.ReadOnly = False
                        txtResTime.ReadOnly = False
                    End If
                    ' If this is the user of the screen and record, then enable the request change
                    If UserFullName = txtUser.Text Or UserName = txtUser.Text Then
                        txtReq.ReadOnly = False
                    Else
                        txtReq.ReadOnly = True
                    End If
                End If
            End If
        End If
        '

        If ECRHeight = 0 Then
            Call SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.Location)
            Height = 509
            Width = 550
        Else
            Height = VB6.TwipsToPixelsY(ECRHeight)
            Width = VB6.TwipsToPixelsX(ECRWidth)
            Top = VB6.TwipsToPixelsY(ECRTop)
            Left = VB6.TwipsToPixelsX(ECRLeft)
        End If
        ' The heading names the key in every mode.
        Label7.Text = "ECRs for " & CurrentECRKey
        ' Column widths are kept in twips with a floor of 500, so a column saved very narrow comes
        ' back wide enough to see; GEtime is then stretched to the whole form width.
        If ECRcol0 < 500 Then ECRcol0 = 500
        If ECRcol1 < 500 Then ECRcol1 = 500
        If ECRcol2 < 500 Then ECRcol2 = 500

        GEpn.Width = VB6.TwipsToPixelsX(ECRcol0)
        GEreq.Width = VB6.TwipsToPixelsX(ECRcol1)
        GEdate.Width = VB6.TwipsToPixelsX(ECRcol2)
        GEtime.Width = Width

    End Sub


    ''' <summary>
    ''' Fills the form from the first lstFile line that contains tline, which is the grid cells
    ''' joined by GridECR_CellMouseClick, and hands the full line back through ByRef tline. If no
    ''' line contains it, the form is left unchanged. Field positions match the record built in
    ''' cmdSubmit_Click.
    ''' </summary>
    Private Sub loadrequest(ByRef tline As String)
        Dim tt, ii As Integer
        On Error Resume Next
        'Find the right line in the list of requests to load
        For ii = 0 To lstFile.Items.Count - 1
            ' InStr returns a 1-based position or 0, and any nonzero position counts as True, so a
            ' match anywhere in the line is enough.
            If InStr(lstFile.Items(ii).ToString(), tline) Then Exit For
        Next
        If ii >= lstFile.Items.Count Then Exit Sub
        'Load the form
        tline = lstFile.Items(ii).ToString()
        txtUser.Text = GetLineArg(tline, 2)
        txtDept.Text = GetLineArg(tline, 12)
        txtDate.Text = GetLineArg(tline, 3)
        txtTime.Text = GetLineArg(tline, 4)
        txtPN.Text = GetLineArg(tline, 1)
        lblDesc.Text = PDM1.ReturnDescription(txtPN.Text)

        chkECO1.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO2.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO3.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO4.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO5.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkAllEngs.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' Decodes the notify mask: each weight found in the stored number checks its box, so 4352
        ' = 4096 + 256 checks ECO5 and ECO1. The boxes are cleared first so that bits from the
        ' entry shown before don't carry over. Val gives 0 for a blank field, which leaves all of
        ' them unchecked.
        tt = Val(GetLineArg(tline, 5).ToString())

        If tt And 4096 Then chkECO5.CheckState = System.Windows.Forms.CheckState.Checked
        If tt And 2 Then chkAllEngs.CheckState = System.Windows.Forms.CheckState.Checked
        If tt And 256 Then chkECO1.CheckState = System.Windows.Forms.CheckState.Checked
        If tt And 512 Then chkECO2.CheckState = System.Windows.Forms.CheckState.Checked
        If tt And 1024 Then chkECO3.CheckState = System.Windows.Forms.CheckState.Checked
        If tt And 2048 Then chkECO4.CheckState = System.Windows.Forms.CheckState.Checked

        chkRework.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkScrap.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' Field 6 uses weight 1 for Rework and 2 for Scrap. Each box's handler clears the other,
        ' so a stored 3 would end with only Scrap checked, because Scrap is set second.
        tt = Val(GetLineArg(tline, 6))
        If tt And 1 Then chkRework.CheckState = System.Windows.Forms.CheckState.Checked
        If tt And 2 Then chkScrap.CheckState = System.Windows.Forms.CheckState.Checked

        ' Request and response text are unwrapped with PDM1.AntiBufferText, paired with the
        ' BufferText calls used when saving.
        txtReq.Text = PDM1.AntiBufferText(GetLineArg(tline, 7))
        txtResBy.Text = GetLineArg(tline, 8)
        txtResDept.Text = GetLineArg(tline, 13)
        txtResDate.Text = GetLineArg(tline, 9)
        txtResTime.Text = GetLineArg(tline, 10)
        txtRes.Text = PDM1.AntiBufferText(GetLineArg(tline, 11))
        System.Windows.Forms.Application.DoEvents()
        ' Hiding the buttons comes last because setting the response fields above fires their
        ' TextChanged handlers, which can show Submit and Notify. After a click the form stays in
        ' view state until something is typed.
        cmdSubmit.Visible = False
        cmdNotify.Visible = False
        cmdNotify.Text = "Notify"

    End Sub

    ''' <summary>
    ''' Lays out the form from its current Width and Height in pixels. The grid and both text areas
    ''' get the width less 238; labels and check boxes sit at Width - 224, and their value boxes sit
    ''' 64 further right. At 550 wide that gives a 312-wide grid, labels at 326 and boxes at 390.
    ''' </summary>
    Private Sub frmECreq_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim rc1, rrc As Integer
        On Error Resume Next

        GridECR.Width = Width - 238
        txtReq.Width = GridECR.Width
        txtRes.Width = GridECR.Width


        rc1 = Width - 224
        rrc = rc1 + 64

        Label2.Left = rc1
        Label4.Left = rc1

        Label5.Left = rc1
        Label6.Left = rc1
        Label8.Left = rc1
        Label10.Left = rc1
        Label11.Left = rc1
        Label12.Left = rc1
        Label13.Left = rc1
        Label14.Left = rc1
        chkRework.Left = rc1
        chkScrap.Left = rc1
        chkECO1.Left = rc1
        chkECO2.Left = rc1
        chkECO3.Left = rc1
        chkECO4.Left = rc1
        chkECO5.Left = rc1
        chkAllEngs.Left = rc1
        txtUser.Left = rrc
        txtDept.Left = rrc
        txtDate.Left = rrc
        txtTime.Left = rrc
        txtResBy.Left = rrc
        txtResDept.Left = rrc
        txtResDate.Left = rrc
        txtResTime.Left = rrc
        GEtime.Width = Width
        ' The height left after 173 pixels is split into thirds for the grid, request and
        ' response. At Height 509 each third is (509 - 173) / 3 = 112, giving a grid of 92 and
        ' text areas of 96.
        GridECR.Height = ((Height - 173) / 3) - 20

        ' Each control below the grid is placed relative to the one above it, so these assignments
        ' must stay in this order: each Top is set before the next line reads it.
        Label1.Top = GridECR.Height + 50

        txtPN.Top = Label1.Top + 16
        lblDesc.Top = txtPN.Top + 24
        Label3.Top = lblDesc.Top + 24
        txtReq.Top = Label3.Top + 16
        txtReq.Height = ((Height - 173) / 3) - 16
        Label9.Top = txtReq.Top + txtReq.Height + 7
        txtRes.Top = Label9.Top + 16
        txtRes.Height = ((Height - 173) / 3) - 16

        ' All three buttons share one row under the response box.
        cmdCancel.Top = txtRes.Top + txtRes.Height + 10
        cmdNotify.Top = cmdCancel.Top
        cmdSubmit.Top = cmdCancel.Top

    End Sub
    ''' <summary>
    ''' Always saves column widths in twips, but saves size and position only when the form is at
    ''' least 509 pixels tall, the default height from the Load handler. A form closed smaller than
    ''' that keeps the last stored size.
    ''' </summary>
    Private Sub frmECreq_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        On Error Resume Next
        ECRcol0 = VB6.PixelsToTwipsX(GEpn.Width)
        ECRcol1 = VB6.PixelsToTwipsX(GEreq.Width)
        ECRcol2 = VB6.PixelsToTwipsX(GEdate.Width)
        If Height >= 509 Then
            ECRHeight = VB6.PixelsToTwipsY(Height)
            ECRWidth = VB6.PixelsToTwipsX(Width)
            ECRTop = VB6.PixelsToTwipsY(Top)
            ECRLeft = VB6.PixelsToTwipsX(Left)
        End If
        ' Resets the lblDocFrm caption on frmDocs, however this form was closed.
        My.Forms.frmDocs.lblDocFrm.Text = "Documents"

    End Sub
    ''' <summary>
    ''' Here a click, not hovering, sets the policy help topic.
    ''' </summary>
    Private Sub Label1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label1.Click
        On Error Resume Next

        PDM1.HelpID = "ECRpolicy"
    End Sub
    Private Sub Label10_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label10.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ResolveECR"
    End Sub
    Private Sub Label11_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label11.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ResolveECR"
    End Sub
    Private Sub Label12_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label12.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ResolveECR"
    End Sub
    Private Sub Label2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub
    Private Sub Label3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub
    Private Sub Label4_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label4.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub
    Private Sub Label5_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label5.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub
    Private Sub Label6_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label6.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub
    ''' <summary>
    ''' The grid heading uses "ViewECR", the same topic GridECR_MouseEnter sets.
    ''' </summary>
    Private Sub Label7_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label7.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ViewECR"
    End Sub
    Private Sub Label8_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label8.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub
    Private Sub Label9_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label9.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ResolveECR"
    End Sub
    Private Sub lblDesc_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblDesc.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ECRpolicy"
    End Sub

    ''' <summary>
    ''' Loads the key's ECR file into lstFile and shows it through LoadECRGridData; later grid
    ''' clicks rely on lstFile still holding this file. The path here uses PDM1.ConverRootToDocPN,
    ''' while cmdSubmit_Click and mnuAll_Click build theirs with PDM1.ConverToDocPN.
    ''' </summary>
    Private Sub viewallecrs()
        Dim tfile As String
        On Error Resume Next
        tfile = NetworkDrive & "ECR\" & PDM1.ConverRootToDocPN(PDM1.GetPNRoot(CurrentECRKey)) & ".DAT"
        Call LoadfiletoList(tfile, lstFile)
        Call LoadECRGridData(GridECR, lstFile)
        ' In view modes the Cancel button is labelled Exit; setfornewecr sets it back to Cancel.
        cmdCancel.Text = "Exit"
        GridECR.Focus()

    End Sub

    ''' <summary>
    ''' Prepares a blank entry for CurrentECRKey. ECO5 is the only notify box checked by default.
    ''' The requester fields take the current user's details, and the response side stays read-only
    ''' with the grid and its heading hidden.
    ''' </summary>
    Private Sub setfornewecr()
        Dim tfile As String
        On Error Resume Next
        chkECO1.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO2.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO3.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO4.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkECO5.CheckState = System.Windows.Forms.CheckState.Checked
        chkAllEngs.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkRework.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkScrap.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtUser.Text = UserFullName
        ' Falls back to the login name when no full name is known.
        If txtUser.Text = "" Then txtUser.Text = UserName
        txtDept.Text = UserDept
        ' Date and time come from Today and TimeOfDay as text in the system's format. Together
        ' with part and requester, these strings later identify the entry in cmdSubmit_Click.
        txtDate.Text = Today
        txtTime.Text = TimeOfDay
        txtPN.Text = CurrentECRKey
        ' GetDescription leaves its result in the shared CurrentDescription, which the next line
        ' reads.
        Call GetDescription(CurrentECRKey)
        lblDesc.Text = CurrentDescription
        txtReq.Text = ""
        txtRes.Text = ""
        txtResBy.Text = ""
        txtResDept.Text = ""
        txtResDate.Text = ""
        txtResTime.Text = ""
        txtRes.ReadOnly = True
        txtResBy.ReadOnly = True
        txtResDept.ReadOnly = True
        txtResDate.ReadOnly = True
        txtResTime.ReadOnly = True

        Label7.Visible = False
        GridECR.Visible = False
        cmdCancel.Text = "Cancel"
        cmdSubmit.Text = "Submit"
        ' Submit is shown at once; Notify stays hidden for new entries.
        cmdSubmit.Visible = True
        cmdNotify.Visible = False
        cmdNotify.Text = "Notify"
        txtReq.Focus()

    End Sub

    ''' <summary>
    ''' Exports every ECR line found in any .DAT file under NetworkDrive &amp; "ECR\" and its
    ''' subfolders into one report file. It borrows the form's own grid and fields: each row is
    ''' loaded through a simulated click and the fields are read back. Because of this the display
    ''' changes during the scan and is reloaded for the saved key afterwards.
    ''' </summary>
    Public Sub mnuAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAll.Click
        Dim tFile As String
        Dim ii, jj, ff As Integer
        Dim T2, tsub, tt As String
        On Error Resume Next
        ' A blank LastExportPath falls back to LocalDataPath; the chosen folder is then stored
        ' under HKEY_CURRENT_USER for the next export.
        If Trim(LastExportPath) = "" Then LastExportPath = LocalDataPath
        diaImportSave.Title = "Select All ECRs report name and path"
        diaImportSave.InitialDirectory = LastExportPath
        diaImportSave.Filter = "Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
        diaImportSave.FileName = "AllECRs"
        ff = diaImportSave.ShowDialog()
        ' Nothing is written if the dialog is cancelled.
        If ff = DialogResult.Cancel Then Exit Sub
        tFile = diaImportSave.FileName

        lstPrint.Items.Clear()

        LastExportPath = getpathfromfile(tFile)
        Dim path As String = "HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia"
        ADVAPI32.RegSetValue(path, "LastExportPath", LastExportPath)


        ' searchinprogress stays True and the wait cursor stays up for the whole scan; both are
        ' reset before the report is written.
        searchinprogress = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The separator follows the file's last three characters: "CSV" in any case uses a comma,
        ' while "TXT" and anything else use TB.
        If UCase(Microsoft.VisualBasic.Right(tFile, 3)) = "TXT" Then
            tsub = TB
        ElseIf UCase(Microsoft.VisualBasic.Right(tFile, 3)) = "CSV" Then
            tsub = ","
        Else
            tsub = TB
        End If
        ' Keeps CurrentECRKey so it can be restored, because the scan loads other files into
        ' lstFile and the grid.
        tt = CurrentECRKey
        ' The heading names seven columns in the same order as the seven values added for each row
        ' below.
        Call AddReportHeading("All ECRs Report", lstPrint, "Part Number" & tsub & "Request Date" & tsub & "Requestor" & tsub & "Request" & tsub & "Response Date" & tsub & "Responder" & tsub & "Response", 0)

        For Each foundFile As String In My.Computer.FileSystem.GetFiles(NetworkDrive & "ECR\", Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*.DAT")
            ' ClearECR runs before each file so that fields from the previous file don't leak into
            ' this one.
            ClearECR()
            Call LoadfiletoList(foundFile, lstFile)
            Call LoadECRGridData(GridECR, lstFile)
            For jj = 0 To GridECR.Rows.Count - 1
                ' Simulates a left click on row jj so loadrequest copies that line into the text
                ' boxes, which are then read into the report. The click handler searches lstFile,
                ' so lstFile must hold this same file at that point.
                GridECR_CellMouseClick(GridECR, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, jj, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                System.Windows.Forms.Application.DoEvents()

                lstPrint.Items.Add(txtPN.Text & tsub & txtDate.Text & tsub & txtUser.Text & tsub & BufferText(txtReq.Text) & tsub & txtResDate.Text & tsub & txtResBy.Text & tsub & BufferText(txtRes.Text))
            Next
        Next
        searchinprogress = False

        'Reload original info and display it
        CurrentECRKey = tt
        ' Reloads the grid for the saved key; the fields stay blank until a row is clicked.
        ClearECR()
        Call LoadfiletoList(NetworkDrive & "ECR\" & PDM1.ConverToDocPN(PDM1.GetPNRoot(CurrentECRKey)) & ".DAT", lstFile)
        Call LoadECRGridData(GridECR, lstFile)


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' If the write fails, or the file is missing afterwards, the method ends without offering
        ' to open the report.
        If Not WriteFileListVerbose(tFile, lstPrint, False) Then Exit Sub
        If System.IO.File.Exists(tFile) = False Then Exit Sub
        ' Offers to open the finished report with PDM1.LaunchFile.
        ff = MsgBox("Open report?", MsgBoxStyle.YesNo)
        If ff = MsgBoxResult.No Then Exit Sub
        Call PDM1.LaunchFile(tFile)


    End Sub
    ''' <summary>
    ''' Copies only the request text, not the response, to the clipboard, replacing whatever was
    ''' there.
    ''' </summary>
    Public Sub mnuCopyClip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyClip.Click
        On Error Resume Next
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(txtReq.Text)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub txtDate_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDate.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtDate_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtDate.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    ''' <summary>
    ''' Uppercases each typed character before it reaches the box, so part numbers are always
    ''' entered in capitals; a character with code 0 is swallowed.
    ''' </summary>
    Private Sub txtPN_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPN.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        On Error Resume Next
        KeyAscii = Asc(UCase(Chr(KeyAscii)))
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtPN_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPN.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtPN_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtPN.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ECRpolicy"
    End Sub

    Private Sub txtReq_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtReq.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtReq_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtReq.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub
    ''' <summary>
    ''' Typing a response shows Submit and Notify for users passing IsUserAllowed(ADMINISTER) or
    ''' IsUserAllowed(ENG_MGR), and fills empty responder fields with the current user's details.
    ''' Those assignments fire the other response TextChanged handlers, which repeat the same button
    ''' check.
    ''' </summary>
    Private Sub txtRes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRes.TextChanged
        On Error Resume Next
        If IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            cmdSubmit.Visible = True
            cmdNotify.Visible = True
            ' The caption shows whatever txtUser holds at this moment.
            cmdNotify.Text = "Notify '" & txtUser.Text & "' and Submit"
        End If
        If txtResBy.Text = "" Then txtResBy.Text = UserFullName
        If txtResBy.Text = "" Then txtResBy.Text = UserName
        If txtResDept.Text = "" Then txtResDept.Text = UserDept
        If txtResDate.Text = "" Then txtResDate.Text = Today
        If txtResTime.Text = "" Then txtResTime.Text = TimeOfDay

    End Sub
    Private Sub txtRes_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRes.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtRes_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtRes.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ResolveECR"
    End Sub

    ''' <summary>
    ''' Editing any responder field shows the buttons for the same privileged users; only txtRes
    ''' also fills in defaults.
    ''' </summary>
    Private Sub txtResBy_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResBy.TextChanged
        On Error Resume Next
        If IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            cmdSubmit.Visible = True
            cmdNotify.Visible = True
            cmdNotify.Text = "Notify '" & txtUser.Text & "' and Submit"

        End If
    End Sub
    Private Sub txtResBy_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtResBy.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtResBy_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtResBy.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ResolveECR"
    End Sub

    Private Sub txtResDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResDate.TextChanged
        On Error Resume Next
        If IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            cmdSubmit.Visible = True
            cmdNotify.Visible = True
            cmdNotify.Text = "Notify '" & txtUser.Text & "' and Submit"
        End If
    End Sub
    Private Sub txtResDate_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtResDate.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtResDate_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtResDate.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ResolveECR"
    End Sub

    Private Sub txtResDept_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResDept.TextChanged
        On Error Resume Next
        If IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            cmdSubmit.Visible = True
            cmdNotify.Visible = True
            cmdNotify.Text = "Notify '" & txtUser.Text & "' and Submit"

        End If

    End Sub

    Private Sub txtResTime_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResTime.TextChanged
        On Error Resume Next
        If IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            cmdSubmit.Visible = True
            cmdNotify.Visible = True
            cmdNotify.Text = "Notify '" & txtUser.Text & "' and Submit"

        End If
    End Sub
    Private Sub txtResTime_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtResTime.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtResTime_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtResTime.MouseMove
        On Error Resume Next
        PDM1.HelpID = "ResolveECR"
    End Sub

    Private Sub txtTime_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTime.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtTime_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtTime.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub

    Private Sub txtUser_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUser.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = 112 Then PDM1.LaunchUserHelp()
    End Sub
    Private Sub txtUser_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtUser.MouseMove
        On Error Resume Next
        PDM1.HelpID = "NewECR"
    End Sub
    ''' <summary>
    ''' Loads the clicked row's entry and applies edit rights. The Load handler and mnuAll_Click
    ''' also call it directly with a made-up left click. Clicks on the header row, where RowIndex is
    ''' -1, are ignored.
    ''' </summary>
    Private Sub GridECR_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridECR.CellMouseClick
        Dim tspec As String
        On Error Resume Next
        If e.RowIndex = -1 Then Exit Sub
        ' Cells 0 to 3 joined with TB form the text that loadrequest looks for inside the lines of
        ' lstFile.
        tspec = GridECR.Rows(e.RowIndex).Cells(0).Value.ToString
        tspec = tspec & TB & GridECR.Rows(e.RowIndex).Cells(1).Value.ToString
        tspec = tspec & TB & GridECR.Rows(e.RowIndex).Cells(2).Value.ToString
        tspec = tspec & TB & GridECR.Rows(e.RowIndex).Cells(3).Value.ToString
        loadrequest(tspec)

        ' Privileged users may edit all five response fields, including txtResDept.
        If IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
            txtResBy.ReadOnly = False
            txtResDept.ReadOnly = False
            txtResDate.ReadOnly = False
            txtResTime.ReadOnly = False
            txtRes.ReadOnly = False
        End If
        ' The request text can be edited only when the logged-in user's full or login name equals
        ' the requester shown.
        If UserFullName = txtUser.Text Or UserName = txtUser.Text Then
            txtReq.ReadOnly = False
        Else
            txtReq.ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Same F1 help as the other controls, tested here through Keys.F1.
    ''' </summary>
    Private Sub GridECR_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridECR.KeyUp
        On Error Resume Next
        If (e.KeyCode = Keys.F1) Then Call LaunchUserHelp()
    End Sub
    ''' <summary>
    ''' Entering the grid sets the "ViewECR" topic and gives the grid focus so its KeyUp handler
    ''' receives F1; leaving it moves focus to txtPN.
    ''' </summary>
    Private Sub GridECR_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridECR.MouseEnter
        On Error Resume Next
        HelpID = "ViewECR"
        GridECR.Select()
    End Sub

    Private Sub GridECR_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridECR.MouseLeave
        On Error Resume Next
        txtPN.Select()
    End Sub

    ''' <summary>
    ''' Any change to the request shows Submit; Notify appears only when an existing ECR is open,
    ''' meaning currentECR is not empty.
    ''' </summary>
    Private Sub txtReq_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReq.TextChanged
        On Error Resume Next
        cmdSubmit.Visible = True
        If currentECR <> "" Then cmdNotify.Visible = True

    End Sub

    ''' <summary>
    ''' Fills empty responder fields, sends the requester a response message, then saves through
    ''' cmdSubmit_Click, which also closes the form. The message record ends with "RESPONSE" where a
    ''' new-entry notification carries the time.
    ''' </summary>
    Private Sub cmdNotify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotify.Click
        Dim tU As String
        On Error Resume Next
        If txtResBy.Text = "" Then txtResBy.Text = UserFullName
        If txtResBy.Text = "" Then txtResBy.Text = UserName
        If txtResDept.Text = "" Then txtResDept.Text = UserDept
        If txtResDate.Text = "" Then txtResDate.Text = Today
        If txtResTime.Text = "" Then txtResTime.Text = TimeOfDay

        ' EmailBodyText is set before SendOutNotification is called, the same way cmdSubmit_Click
        ' sets it for new entries, and it carries both the request and the response.
        EmailBodyText = "Original ECR by:   " & txtUser.Text & Enewline & "From Department:    " & txtDept.Text & Enewline & "Original Request:  " & txtReq.Text & Enewline & Enewline & "ECR Responded by:   " & txtResBy.Text & Enewline & "From Department:    " & txtResDept.Text & Enewline & "Response:  " & txtRes.Text
        ' The recipient is the login name found for the requester's full name; when none is found,
        ' the text in txtUser is used as it stands.
        tU = GetUserfromFullName(txtUser.Text)
        If tU = "" Then tU = txtUser.Text
        Call SendOutNotification(tU, "ECR" & PDM1.TB & txtPN.Text & PDM1.TB & PDM1.ReturnDescription(txtPN.Text) & PDM1.TB & txtDate.Text & PDM1.TB & txtUser.Text & PDM1.TB & "RESPONSE")
        ' Passes cmdSubmit as the sender so the save runs just as a Submit click would, including
        ' validation and closing the form.
        Call cmdSubmit_Click(cmdSubmit, New System.EventArgs())
    End Sub
    Private Sub cmdCancel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.CheckedChanged

    End Sub
    Private Sub cmdSubmit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmit.CheckedChanged

    End Sub
End Class
