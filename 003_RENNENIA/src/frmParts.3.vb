' Runs the master-copy mode started by the fifth toolbar button and manages the form's twelve
' custom-field label and textbox pairs. SetForMasterCopy either asks two questions and switches
' the part list into destination-picking mode with Timer3 running, or puts the normal list
' captions back. The custom-field routines do more at each step: Disable locks the boxes, Clear
' empties them and locks them only when no part is selected, and Hide also blanks and hides their
' labels. Every routine here uses On Error Resume Next, so a statement that fails is skipped and
' the rest still run.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label26 As System.Windows.Forms.Label
#End Region 
    ''' <summary>
    ''' Acts on the button's current pressed state, so it serves both for entering and for leaving
    ''' master-copy mode. Declining either prompt unchecks and disables the button and restores the
    ''' cursor and tooltip before exiting.
    ''' </summary>
    Public Sub SetForMasterCopy()

        On Error Resume Next
        Dim r As MsgBoxResult

        ' Items is zero-based, so index 4 is the fifth toolbar item.
        If Toolbar1.Items(4).Pressed Then 'if master copy button is pressed

            r = MsgBox("This option will copy all associated documents, BOM, supply info, and attributes from " & DisplayPN(CurrentPartKey) & " to another part number.  Continue?", MsgBoxStyle.YesNo)
            If r = vbNo Then
                DirectCast(Toolbar1.Items(4), ToolStripButton).Checked = False
                Toolbar1.Items(4).Enabled = False
                Cursor.Current = Cursors.Default
                Toolbar1.Items(4).ToolTipText = "Master Copy"
                Exit Sub
            End If
            ' The source key is captured before the fields are cleared; writing it back afterwards
            ' is what lets the later destination pick know which part to copy from.
            CopySrcKey = CurrentPartKey
            Dim srckey As String = CopySrcKey
            txtPN.Text = ""
            cmbUOM.Text = ""
            clearallfields()
            CopySrcKey = srckey 'it is cleared by clearallfields
            r = MsgBox("Select (double-click) destination part number.", MsgBoxStyle.OkCancel)

            ' By this point the form is already blank and CopySrcKey is still set, so cancelling
            ' here does not restore the source part's display.
            If r = vbCancel Then
                DirectCast(Toolbar1.Items(4), ToolStripButton).Checked = False
                Toolbar1.Items(4).Enabled = False
                Cursor.Current = Cursors.Default
                Toolbar1.Items(4).ToolTipText = "Master Copy"
                Exit Sub
            End If

            Label3.Text = "Destination P/N"
            lblEdit.Text = "double-click to select"
            ' Timer3 runs only while a destination is being awaited; the other branch stops it.
            Timer3.Enabled = True


        Else

            Label3.Text = "Existing P/Ns"
            lblEdit.Text = "double-click to edit"
            Timer3.Enabled = False
            ' Only this branch touches the label's boldness, turning it off when the normal
            ' captions return.
            Label3.Font = VB6.FontChangeBold(Label3.Font, False)

        End If
    End Sub
    ''' <summary>
    ''' Image positions are fixed indexes into ImageList1; if one is out of range, that assignment
    ''' is skipped and the remaining menus still get their images.
    ''' </summary>
    Private Sub InitMenus()
        On Error Resume Next
        mnuDatasheet.Image = ImageList1.Images(4)
        mnuwhere.Image = ImageList1.Images(9)
        mnuSrch.Image = ImageList1.Images(9)
        mnuWatch.Image = ImageList1.Images(12)
        mnuWatchAll.Image = ImageList1.Images(12)

    End Sub
    ''' <summary>
    ''' Only locks the boxes; their text and visibility are left as they are. Setting White keeps
    ''' locked boxes from taking the default grey read-only background.
    ''' </summary>
    Public Sub DisableAllCustFields()

        On Error Resume Next

        txtCust_1.ReadOnly = True
        txtCust_1.BackColor = Color.White
        txtCust_2.ReadOnly = True
        txtCust_2.BackColor = Color.White
        txtCust_3.ReadOnly = True
        txtCust_3.BackColor = Color.White
        txtCust_4.ReadOnly = True
        txtCust_4.BackColor = Color.White
        txtCust_5.ReadOnly = True
        txtCust_5.BackColor = Color.White
        txtCust_6.ReadOnly = True
        txtCust_6.BackColor = Color.White
        txtCust_7.ReadOnly = True
        txtCust_7.BackColor = Color.White
        txtCust_8.ReadOnly = True
        txtCust_8.BackColor = Color.White
        txtCust_9.ReadOnly = True
        txtCust_9.BackColor = Color.White
        txtCust_10.ReadOnly = True
        txtCust_10.BackColor = Color.White
        txtCust_11.ReadOnly = True
        txtCust_11.BackColor = Color.White
        txtCust_12.ReadOnly = True
        txtCust_12.BackColor = Color.White


    End Sub

    ''' <summary>
    ''' Texts are always emptied. Whether a box is editable changes only when CurrentPartKey is
    ''' empty; with a part selected, each box keeps its current ReadOnly state.
    ''' </summary>
    Public Sub ClearAllCustFields()
        On Error Resume Next

        'step 1: clear all texts
        txtCust_1.Text = ""
        txtCust_2.Text = ""
        txtCust_3.Text = ""
        txtCust_4.Text = ""
        txtCust_5.Text = ""
        txtCust_6.Text = ""
        txtCust_7.Text = ""
        txtCust_8.Text = ""
        txtCust_9.Text = ""
        txtCust_10.Text = ""
        txtCust_11.Text = ""
        txtCust_12.Text = ""

        'step 2: disable all fields when no part is selected

        If CurrentPartKey = "" Then
            txtCust_1.ReadOnly = True
            txtCust_2.ReadOnly = True
            txtCust_3.ReadOnly = True
            txtCust_4.ReadOnly = True
            txtCust_5.ReadOnly = True
            txtCust_6.ReadOnly = True
            txtCust_7.ReadOnly = True
            txtCust_8.ReadOnly = True
            txtCust_9.ReadOnly = True
            txtCust_10.ReadOnly = True
            txtCust_11.ReadOnly = True
            txtCust_12.ReadOnly = True
            txtCust_1.BackColor = Color.White
            txtCust_2.BackColor = Color.White
            txtCust_3.BackColor = Color.White
            txtCust_4.BackColor = Color.White
            txtCust_5.BackColor = Color.White
            txtCust_6.BackColor = Color.White
            txtCust_7.BackColor = Color.White
            txtCust_8.BackColor = Color.White
            txtCust_9.BackColor = Color.White
            txtCust_10.BackColor = Color.White
            txtCust_11.BackColor = Color.White
            txtCust_12.BackColor = Color.White
        End If

        ' With every text cleared there is nothing to apply or cancel, so both buttons are turned
        ' off whether or not a part is selected.
        cmdCustApply.Enabled = False
        cmdCustCancel.Enabled = False

    End Sub
    ''' <summary>
    ''' Removes each pair entirely by hiding it and blanking both caption and value. ReadOnly state
    ''' and the Apply/Cancel buttons are left untouched.
    ''' </summary>
    Public Sub HideAllCustFields()
        On Error Resume Next

        LblCust_1.Visible = False
        LblCust_1.Text = ""
        txtCust_1.Visible = False
        txtCust_1.Text = ""
        LblCust_2.Visible = False
        LblCust_2.Text = ""
        txtCust_2.Visible = False
        txtCust_2.Text = ""
        LblCust_3.Visible = False
        LblCust_3.Text = ""
        txtCust_3.Visible = False
        txtCust_3.Text = ""
        LblCust_4.Visible = False
        LblCust_4.Text = ""
        txtCust_4.Visible = False
        txtCust_4.Text = ""
        LblCust_5.Visible = False
        LblCust_5.Text = ""
        txtCust_5.Visible = False
        txtCust_5.Text = ""
        LblCust_6.Visible = False
        LblCust_6.Text = ""
        txtCust_6.Visible = False
        txtCust_6.Text = ""
        LblCust_7.Visible = False
        LblCust_7.Text = ""
        txtCust_7.Visible = False
        txtCust_7.Text = ""
        LblCust_8.Visible = False
        LblCust_8.Text = ""
        txtCust_8.Visible = False
        txtCust_8.Text = ""
        LblCust_9.Visible = False
        LblCust_9.Text = ""
        txtCust_9.Visible = False
        txtCust_9.Text = ""
        LblCust_10.Visible = False
        LblCust_10.Text = ""
        txtCust_10.Visible = False
        txtCust_10.Text = ""
        LblCust_11.Visible = False
        LblCust_11.Text = ""
        txtCust_11.Visible = False
        txtCust_11.Text = ""
        LblCust_12.Visible = False
        LblCust_12.Text = ""
        txtCust_12.Visible = False
        txtCust_12.Text = ""
    End Sub

End Class
