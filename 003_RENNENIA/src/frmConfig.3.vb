' Event handlers and helpers for a configuration form. They load custom part-number attribute
' fields from a shared config file, reset the attributes tab, fill the document storage-type combo
' lists, and keep groups of checkboxes consistent with each other. The document-type handlers
' write each checkbox state as text into doc(butindex, side, slot), where side 0 is the A set of
' controls and side 1 the B set, and then enable Command4. The ECO, user and email handlers enable
' their own Apply buttons instead. Each routine turns on On Error Resume Next, so a failing
' statement is skipped and the lines after it still run.
Imports System.Math
Imports System.IO.Ports
Imports System.IO
Imports System.Management
Imports ADVAPI32.Registry
Imports System.DirectoryServices

Partial Friend Class frmConfig
    Inherits System.Windows.Forms.Form
#Region "Load and Save"
    ''' <summary>
    ''' Clears the twelve txtCustom boxes first, so a missing or short CUSTPNATT.CFG leaves empty
    ''' fields rather than stale ones. When the file exists it is read into frmNull.lstTemp3, and
    ''' box i gets the value of key "CustPNAttrib(i+1)=".
    ''' </summary>
    Public Sub LoadPNAttribs2()
        Dim i As Short
        Dim txtBox() As TextBox
        ' The order of this array decides which key each box receives. Element 0 gets attribute 1
        ' and element 11 gets attribute 12.
        txtBox = ADVAPI32.ControlArrayUtils.getControlArray(Me.TabPage5, "txtCustom", "")
        ' Error trapping starts only after the lookup, so an error from getControlArray is not
        ' suppressed. An error from indexing a box that is not there is skipped.
        On Error Resume Next
        For i = 0 To 11
            txtBox(i).Text = ""
        Next
        ' Apply starts disabled after a load. Nothing in this routine turns it back on.
        Me.cmdPN2Apply.Enabled = False
        If System.IO.File.Exists(NetworkDrive & "CONFIG\CUSTPNATT.CFG") Then
            LoadfiletoList(NetworkDrive & "CONFIG\CUSTPNATT.CFG", frmNull.lstTemp3)
            For i = 0 To 11
                ' Str puts a leading space before positive numbers, so Trim is needed. For i = 0,
                ' Str(1) is " 1" and the key becomes "CustPNAttrib1=".
                txtBox(i).Text = LoadStrParam("CustPNAttrib" & Trim(Str(i + 1)) & "=", frmNull.lstTemp3)
            Next i
        End If
    End Sub
    ''' <summary>
    ''' Returns the attributes tab to its idle state. The three add buttons get Tag "+" and are
    ''' enabled, the delete buttons and Command9 through Command18 are disabled, and the source-code
    ''' and component entry boxes are locked.
    ''' </summary>
    Public Sub ResetAttribsTab()
        On Error Resume Next
        cmdAddStat.Tag = "+"
        cmdAddSrccd.Tag = "+"
        cmdAddComp.Tag = "+"
        stopflashbuttons()
        txtSrcCode.Enabled = False
        txtComp.Enabled = False
        cmdAddStat.Enabled = True
        cmdDelStat.Enabled = False
        cmdAddSrccd.Enabled = True
        cmdDelSrccd.Enabled = False
        cmdAddComp.Enabled = True
        cmdDelComp.Enabled = False
        Command9.Enabled = False
        Command10.Enabled = False
        Command13.Enabled = False
        Command14.Enabled = False
        Command15.Enabled = False
        Command18.Enabled = False
    End Sub
    ''' <summary>
    ''' Data-sheet mode gives the A storage list the single choice FPNfile and leaves the B list
    ''' empty.
    ''' </summary>
    Public Sub setfordatasheets()
        On Error Resume Next
        cmbADocDir.Items.Clear()
        cmbADocDir.Items.Add("FPNfile")
        cmbBDocDir.Items.Clear()
    End Sub
    ''' <summary>
    ''' Full-PN mode gives both lists the same five storage types, four file variants plus FPNdir.
    ''' Clearing first stops repeated calls from adding duplicates.
    ''' </summary>
    Public Sub setforfullpns()
        On Error Resume Next
        cmbADocDir.Items.Clear()
        cmbADocDir.Items.Add("FPNfile")
        cmbADocDir.Items.Add("FPNfile-PRFX")
        cmbADocDir.Items.Add("FPNfile-ROOT")
        cmbADocDir.Items.Add("FPNfile-FULL")
        cmbADocDir.Items.Add("FPNdir")
        cmbBDocDir.Items.Clear()
        cmbBDocDir.Items.Add("FPNfile")
        cmbBDocDir.Items.Add("FPNfile-PRFX")
        cmbBDocDir.Items.Add("FPNfile-ROOT")
        cmbBDocDir.Items.Add("FPNfile-FULL")
        cmbBDocDir.Items.Add("FPNdir")
    End Sub
    ''' <summary>
    ''' Root-PN mode lists four RPN storage types in both combos. It has no FULL variant, unlike the
    ''' full-PN lists.
    ''' </summary>
    Public Sub setforrootpns()
        On Error Resume Next
        cmbADocDir.Items.Clear()
        cmbADocDir.Items.Add("RPNfile")
        cmbADocDir.Items.Add("RPNfile-PRFX")
        cmbADocDir.Items.Add("RPNfile-ROOT")
        cmbADocDir.Items.Add("RPNdir")
        cmbBDocDir.Items.Clear()
        cmbBDocDir.Items.Add("RPNfile")
        cmbBDocDir.Items.Add("RPNfile-PRFX")
        cmbBDocDir.Items.Add("RPNfile-ROOT")
        cmbBDocDir.Items.Add("RPNdir")
    End Sub
    ''' <summary>
    ''' MouseButtons.Left is &amp;H100000, so the integer division turns a left click into 1 and a
    ''' right click (&amp;H200000) into 2.
    ''' </summary>
    Private Sub Check1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim Index As Short = Check1.GetIndex(eventSender)
        On Error Resume Next
        ' Boxes 0 and 1 are linked: checking 0 also checks 1, and unchecking 1 also clears 0, so 0
        ' is never left checked without 1.
        If Index = 0 Then
            If Check1(0).CheckState = CheckState.Checked Then Check1(1).CheckState = CheckState.Checked
        ElseIf Index = 1 Then
            ' Box 16 excludes boxes 1, 2, 3, 14 and 15. Checking any of those clears 16, and
            ' checking 16 clears them along with box 4.
            Check1(16).CheckState = 0
            If Check1(1).CheckState = 0 Then
                Check1(0).CheckState = 0
            End If
        ElseIf Index = 2 Then
            Check1(16).CheckState = 0
        ElseIf Index = 3 Then
            ' tcount counts checked document-editor boxes against max_editors. Unchecking box 3
            ' also clears box 4, which depends on it.
            Check1(16).CheckState = 0
            If Check1(3).CheckState = 0 Then
                Check1(4).CheckState = 0
                tcount -= 1
            Else
                tcount += 1
            End If
            ' When the count goes over the limit, the increment is undone and the box is cleared.
            ' For example, with max_editors = 5 and tcount = 5, a check makes tcount 6, so the
            ' message appears, tcount returns to 5 and box 3 is unchecked.
            If tcount > max_editors Then
                MsgBox("Document Editor license limit.")
                tcount -= 1
                Check1(3).CheckState = 0
                Check1(4).CheckState = 0
            End If
        ElseIf Index = 4 Then
            ' Box 4 needs box 3, so checking 4 while 3 is clear is refused and 4 is unchecked
            ' again.
            If Check1(3).CheckState = 0 Then
                MsgBox("Can't write " & CmpnyECOname & "s without being a document editor.")
                Check1(4).CheckState = 0
            End If
        ElseIf Index = 5 Then
            If Check1(5).CheckState = 1 Then
            End If
        ElseIf Index = 6 Then
            ' Boxes 6, 7, 8, 9 and 15 form a radio-style group. Checking any one clears the other
            ' four, and all five may be clear at once.
            If Check1(6).CheckState = 1 Then
                Check1(9).CheckState = 0
                Check1(7).CheckState = 0
                Check1(8).CheckState = 0
                Check1(15).CheckState = 0
            End If
        ElseIf Index = 7 Then
            If Check1(7).CheckState = 1 Then
                Check1(6).CheckState = 0
                Check1(9).CheckState = 0
                Check1(8).CheckState = 0
                Check1(15).CheckState = 0
            End If
        ElseIf Index = 8 Then
            If Check1(8).CheckState = 1 Then
                Check1(6).CheckState = 0
                Check1(7).CheckState = 0
                Check1(9).CheckState = 0
                Check1(15).CheckState = 0
            End If
        ElseIf Index = 9 Then
            If Check1(9).CheckState = 1 Then
                Check1(6).CheckState = 0
                Check1(7).CheckState = 0
                Check1(8).CheckState = 0
                Check1(15).CheckState = 0
            End If
        ElseIf Index = 10 Then
        ElseIf Index = 11 Then
        ElseIf Index = 12 Then
        ElseIf Index = 13 Then
        ElseIf Index = 14 Then
            Check1(16).CheckState = 0
            ' Box 14 stays checked only while IsUserAllowed(ADMINISTER) is true.
            If IsUserAllowed(ADMINISTER) Then
                Me.cmdUserApply.Enabled = True
            Else
                Me.cmdUserApply.Enabled = False
                Check1(14).CheckState = 0
            End If
        ElseIf Index = 15 Then
            ' Besides clearing the rest of its group, box 15 also clears box 16, to match the rule
            ' kept in the box 16 branch.
            If Check1(15).CheckState = 1 Then
                Check1(9).CheckState = 0
                Check1(6).CheckState = 0
                Check1(7).CheckState = 0
                Check1(8).CheckState = 0
                Check1(16).CheckState = 0
            End If
        ElseIf Index = 16 Then
            If Check1(16).CheckState = 1 Then
                Check1(1).CheckState = 0
                Check1(2).CheckState = 0
                Check1(3).CheckState = 0
                Check1(4).CheckState = 0
                Check1(14).CheckState = 0
                Check1(15).CheckState = 0
            End If
        End If
        ' Any click on any Check1 box marks the user settings as changed.
        Me.cmdUserApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Unchecking Check2 greys out every email setting and the test button, and checking it enables
    ''' them. The user box is made read-only instead of disabled. Either change enables the email
    ''' Apply button.
    ''' </summary>
    Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.CheckStateChanged
        On Error Resume Next
        If Me.Check2.CheckState = 0 Then
            Me.chkLocal.Enabled = False
            Me.Label2(0).Enabled = False
            Me.Label2(1).Enabled = False
            Me.Label2(2).Enabled = False
            Me.Label2(3).Enabled = False
            Me.txtServer.Enabled = False
            Me.txtUser.ReadOnly = True
            Me.txtPass.Enabled = False
            Me.txtFrom.Enabled = False
            Me.cmdEmailTest.Enabled = False
            Me.txtPort.Enabled = False
            Me.Label24.Enabled = False
            Me.chkSSL.Enabled = False
        Else
            Me.chkLocal.Enabled = True
            Me.Label2(0).Enabled = True
            Me.Label2(1).Enabled = True
            Me.Label2(2).Enabled = True
            Me.Label2(3).Enabled = True
            Me.txtServer.Enabled = True
            Me.txtUser.ReadOnly = False
            Me.txtPass.Enabled = True
            Me.txtFrom.Enabled = True
            Me.cmdEmailTest.Enabled = True
            Me.txtPort.Enabled = True
            Me.Label24.Enabled = True
            Me.chkSSL.Enabled = True
        End If
        Me.cmdEmailApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Stores the checkbox state as text in slot 15 of side A. Str of Checked gives " 1", which
    ''' Trim turns into "1". Nothing is stored unless editable is set.
    ''' </summary>
    Private Sub chkA10_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkA10.MouseUp
        On Error Resume Next
        If editable Then
            'close data sheet locally
            doc(butindex, 0, 15) = Trim(Str(chkA10.CheckState))
            Me.Command4.Enabled = True
            ' Clearing chkAllEdit from code does not raise its MouseUp, so doc slot 13 is not
            ' rewritten here.
            chkAllEdit.CheckState = 0
        End If
    End Sub
    ''' <summary>
    ''' Handles chkbyRefA despite the handler name. The state goes to slot 19 of side A.
    ''' </summary>
    Private Sub chkA8_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkbyRefA.MouseUp
        On Error Resume Next
        If editable Then
            'allows short pn, file link and direct file save.
            doc(butindex, 0, 19) = Trim(Str(chkbyRefA.CheckState))
            Me.Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Side A slot 14 holds chkA9's state, in the same "0"/"1" text form as the other slots.
    ''' </summary>
    Private Sub chkA9_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkA9.MouseUp
        On Error Resume Next
        If editable Then
            doc(butindex, 0, 14) = Trim(Str(chkA9.CheckState))
            Me.Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Slot 13 receives the all-edit state. The view and per-side checkboxes are then cleared on
    ''' screen only, because setting CheckState from code raises no MouseUp. Their doc slots keep
    ''' their old values until they are clicked.
    ''' </summary>
    Private Sub chkAllEdit_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkAllEdit.MouseUp
        On Error Resume Next
        If editable Then
            'open allows everyone to edit then otherwise id user specific
            doc(butindex, 0, 13) = Trim(Str(chkAllEdit.CheckState))
            Me.chkA9.CheckState = 0
            Me.chkB9.CheckState = 0
            Me.chkA10.CheckState = 0
            Me.chkB10.CheckState = 0
            Me.chkAllView.CheckState = 0
            Me.chkVwRdOnly.CheckState = 0
            Me.Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Any change to auto-numbering only marks the ECO settings as changed.
    ''' </summary>
    Private Sub chkAutoNbr_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoNbr.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Same as chkA10 but for the B side: doc(butindex, 1, 15) holds the state and chkAllEdit is
    ''' cleared.
    ''' </summary>
    Private Sub chkB10_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkB10.MouseUp
        On Error Resume Next
        If editable Then
            'close data sheet locally
            doc(butindex, 1, 15) = Trim(Str(chkB10.CheckState))
            Me.Command4.Enabled = True
            chkAllEdit.CheckState = 0
        End If
    End Sub
    ''' <summary>
    ''' Handles chkbyRefB, writing side B slot 19.
    ''' </summary>
    Private Sub chkB8_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkbyRefB.MouseUp
        On Error Resume Next
        If editable Then
            'allows short pn, file link and direct file save.
            doc(butindex, 1, 19) = Trim(Str(chkbyRefB.CheckState))
            Me.Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Side B slot 14 mirrors what chkA9 writes for side A.
    ''' </summary>
    Private Sub chkB9_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkB9.MouseUp
        On Error Resume Next
        If editable Then
            doc(butindex, 1, 14) = Trim(Str(chkB9.CheckState))
            Me.Command4.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' ECO boxes 1–5 pair with 6–10 (1/6, 2/7, 3/8, 4/9, 5/10), and both members of a pair can
    ''' never be checked at once. Clearing the partner raises its own CheckStateChanged. That
    ''' handler sees its box unchecked and only re-enables Apply, so the chain stops.
    ''' </summary>
    Private Sub chkECO1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO1.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO6.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO1.CheckState = 1 Then Me.chkECO6.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub chkECO10_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO10.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO10.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO5.CheckState = 1 Then Me.chkECO5.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    ''' <summary>
    ''' Boxes 11–15 and 16–20 are complementary pairs. After a click exactly one of each pair is
    ''' checked. MouseUp is not raised by the code-driven change to the partner, so the two handlers
    ''' do not call each other.
    ''' </summary>
    Private Sub chkECO11_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO11.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO11.CheckState = 1 Then Me.chkECO16.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO16.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO12_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO12.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO12.CheckState = 1 Then Me.chkECO17.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO17.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO13_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO13.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO13.CheckState = 1 Then Me.chkECO18.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO18.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO14_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO14.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO14.CheckState = 1 Then Me.chkECO19.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO19.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO15_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO15.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO15.CheckState = 1 Then Me.chkECO20.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO20.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO16_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO16.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO16.CheckState = 1 Then Me.chkECO11.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO11.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO17_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO17.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO17.CheckState = 1 Then Me.chkECO12.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO12.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO18_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO18.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO18.CheckState = 1 Then Me.chkECO13.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO13.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO19_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO19.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO19.CheckState = 1 Then Me.chkECO14.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO14.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO2.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO7.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO2.CheckState = 1 Then Me.chkECO7.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub chkECO20_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkECO20.MouseUp
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO20.CheckState = 1 Then Me.chkECO15.CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkECO15.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub
    Private Sub chkECO3_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO3.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO8.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO3.CheckState = 1 Then Me.chkECO8.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub chkECO4_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO4.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO9.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO4.CheckState = 1 Then Me.chkECO9.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub chkECO5_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO5.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO10.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO5.CheckState = 1 Then Me.chkECO10.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub chkECO6_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO6.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO6.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO1.CheckState = 1 Then Me.chkECO1.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub chkECO7_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO7.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO7.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO2.CheckState = 1 Then Me.chkECO2.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub chkECO8_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO8.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO8.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO3.CheckState = 1 Then Me.chkECO3.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    Private Sub chkECO9_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkECO9.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
        If Me.chkECO9.CheckState = System.Windows.Forms.CheckState.Checked And Me.chkECO4.CheckState = 1 Then Me.chkECO4.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub
    ''' <summary>
    ''' Boxes 0 and 1 are complements. Checking 0 unchecks 1, which fires this handler for 1. That
    ''' call sets 0 to Checked, which it already is, so no further event follows.
    ''' </summary>
    Private Sub chkPN_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPN.CheckStateChanged
        Dim Index As Short = chkPN.GetIndex(eventSender)
        On Error Resume Next
        If Index = 0 Then
            If Me.chkPN(0).CheckState = System.Windows.Forms.CheckState.Checked Then Me.chkPN(1).CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkPN(1).CheckState = System.Windows.Forms.CheckState.Checked
        ElseIf Index = 1 Then
            If Me.chkPN(1).CheckState = System.Windows.Forms.CheckState.Checked Then Me.chkPN(0).CheckState = System.Windows.Forms.CheckState.Unchecked Else Me.chkPN(0).CheckState = System.Windows.Forms.CheckState.Checked
        ElseIf Index = 2 Then
            ' Box 2 switches the revision part of the part-number layout. Unchecked hides the
            ' separator, revision label and lines; checked shows them.
            If Me.chkPN(2).CheckState = System.Windows.Forms.CheckState.Unchecked Then
                Me.Line6.X1 = 192
                Me.Line6.X2 = Line6.X1
                ' The separator is set to "_" while hidden. The checked branch turns a "_" back
                ' into "-" so the visible separator is never the hidden placeholder.
                Me.txtRevSep.Text = "_"
                Me.txtRevSep.Visible = False
                Me.Line2.Visible = False
                Me.Label41.Visible = False
                Me.Label43.Visible = False
                Me.Label44.Text = "X X"
                Me.lblRev.Visible = False
                Me.Line5.Visible = False
                ' Without a revision, the base part number gets the characters the revision would
                ' have used. For example, with temprevlen = 2 the label reads "29 CHARS MAX".
                Me.Label39.Text = Trim(Str(CShort(31 - temprevlen))) & " CHARS MAX"
                Me.Line7.X1 = Me.Line6.X1
                ' Box 3 is forced clear and left editable here, and box 4 is hidden. The checked
                ' branch does the reverse: box 3 is forced on and locked, and box 4 is shown.
                Me.chkPN(3).CheckState = 0
                Me.chkPN(3).Enabled = True
                Me.chkPN(4).Visible = False
                lblPNcfg.Text = "Downrevs not allowed in boms"
                lblPNcfgB.Text = CmpnyECOname & " required to make new rev PN"
            Else
                If txtRevSep.Text = "_" Then txtRevSep.Text = "-"
                Me.txtRevSep.Visible = True
                Me.Line2.Visible = True
                Me.Label41.Visible = True
                Me.Label43.Visible = True
                Me.Label44.Text = "X X -"
                Me.lblRev.Visible = True
                Me.Line5.Visible = True
                Me.Label39.Text = Trim(Str(CShort(31))) & " CHARS MAX"
                ' The marker line moves right by 10 units for each revision character: 215, 225 or
                ' 235 for lengths 1 to 3. Any other length keeps the previous X1 value.
                If temprevlen = 1 Then
                    Me.Line7.X1 = 215
                ElseIf temprevlen = 2 Then
                    Me.Line7.X1 = 225
                ElseIf temprevlen = 3 Then
                    Me.Line7.X1 = 235
                End If
                Me.Line6.X1 = Me.Line7.X1
                Me.Line6.X2 = Line7.X1
                Me.chkPN(3).CheckState = 1
                Me.chkPN(4).Visible = True
                Me.chkPN(3).Enabled = False
                ' The revision-length handler is called directly after both lines are placed, so
                ' it sees the new positions.
                Me.cmbRevLen_SelectedIndexChanged(Me, New System.EventArgs())
                lblPNcfg.Text = "Downrevs allowed in boms"
                lblPNcfgB.Text = CmpnyECOname & " not required to make new rev PN"
            End If
        ElseIf Index = 3 Then
        ElseIf Index = 4 Then
        End If
        ' Any change to any chkPN box enables the part-number Apply button.
        Me.cmdPNApply.Enabled = True
    End Sub
    Private Sub chkSecAuth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSecAuth.CheckStateChanged
        On Error Resume Next
        Me.cmdECOApply.Enabled = True
    End Sub
    Private Sub chkVerify_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles chkVerify.MouseUp
        On Error Resume Next
        Me.cmdCompApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Directory storage types (RPNdir, FPNdir) take no file extensions, so the three extension
    ''' boxes are emptied and disabled. For other types the boxes are re-enabled only in EditMode,
    ''' and their text is kept.
    ''' </summary>
    Private Sub cmbADocDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbADocDir.TextChanged
        On Error Resume Next
        If cmbADocDir.Text = "RPNdir" Or cmbADocDir.Text = "FPNdir" Then
            Me.txtAExt1.Enabled = False
            Me.txtAExt2.Enabled = False
            Me.txtAExt3.Enabled = False
            Me.txtAExt1.Text = ""
            Me.txtAExt2.Text = ""
            Me.txtAExt3.Text = ""
        Else
            If EditMode Then
                Me.txtAExt1.Enabled = True
                Me.txtAExt2.Enabled = True
                Me.txtAExt3.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' When editable and the choice differs from side A slot 4, the user must confirm. Answering No
    ''' puts the stored value back in the combo and exits before the layout updates below. Answering
    ''' Yes stores the new type and enables Command4.
    ''' </summary>
    Private Sub cmbADocDir_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbADocDir.SelectedIndexChanged
        On Error Resume Next
        If editable Then
            Dim cmmsg As MsgBoxResult
            If doc(butindex, 0, 4) <> Me.cmbADocDir.Text Then
                cmmsg = MsgBox("WARNING:  Updating Document Type with a different Storage Type may cause any documents " & _
                               "currently residing in Document Type Folder to become inaccessible. " & _
                               " Continue?", MsgBoxStyle.YesNo)
                If cmmsg = MsgBoxResult.No Then Me.cmbADocDir.Text = doc(butindex, 0, 4) : Exit Sub
            End If
            doc(butindex, 0, 4) = Me.cmbADocDir.Text
            Me.Command4.Enabled = True
        End If
        ' The read-only view box is shown only for directory storage types and is hidden for every
        ' other type.
        Me.chkVwRdOnly.Visible = False
        If Me.cmbADocDir.Text = "RPNdir" Or Me.cmbADocDir.Text = "FPNdir" Then
            Me.txtAExt1.Enabled = False
            Me.txtAExt2.Enabled = False
            Me.txtAExt3.Enabled = False
            Me.txtAExt1.Text = ""
            Me.txtAExt2.Text = ""
            Me.txtAExt3.Text = ""
            Me.chkVwRdOnly.Visible = True
            ' Directory storage also forces by-reference off and locks it. Setting Checked from
            ' code raises no MouseUp, so doc slot 19 is not rewritten here.
            Me.chkbyRefA.Checked = False
            Me.chkbyRefA.Enabled = False
        Else
            ' Outside EditMode the extension and by-reference controls stay as they were, even
            ' when the new type is a file type.
            If EditMode Then
                Me.txtAExt1.Enabled = True
                Me.txtAExt2.Enabled = True
                Me.txtAExt3.Enabled = True
                Me.chkbyRefA.Enabled = True
            End If
        End If
    End Sub
#End Region
End Class
