' Key, mouse, text-change and tab-drawing handlers for the parts form. Typing in txtPN drives the
' form: once the text reaches prfxcharlen, GridPrfx_CellMouseClick is called with a synthetic
' click to load that prefix's parts into GridParts and lstDesc. Later keystrokes then pick the
' first part row whose number starts with the text, and an exact root or full-number match calls
' PNSelect. txtDesc searches lstDesc by row index, which only works because
' GridPrfx_CellMouseClick fills lstDesc from GridParts in row order. Shared form state (keydn,
' curprfx, CurrentPartKey, HelpID, Toolbar1 item states) links these handlers, and keydn must be
' True before txtPN keystrokes do anything.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Imports System.ComponentModel
Partial Friend Class frmParts
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Searches part descriptions as the user types and selects the first matching GridParts row.
    ''' F3 continues the search from the row after the current selection.
    ''' </summary>
    Private Sub txtDesc_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim j As Integer

        ' With this in effect, a failing statement (for example, an out-of-range row) is skipped
        ' and execution continues at the next line instead of raising.
        On Error Resume Next

        Dim i As Integer
        
        
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Exit Sub
        End If

        ' Descriptions are capped at 60 characters. The keystroke that overflows is trimmed back,
        ' the caret is moved to the end, and no search runs for it.
        If Len(txtDesc.Text) > 60 Then
            txtDesc.Text = Microsoft.VisualBasic.Left(txtDesc.Text, 60)
            txtDesc.SelectionStart = 60
            Exit Sub
        End If

        If newpart Then
            Exit Sub
        End If

        ' Toolbar item 3 is enabled together with cmdEditDesc when a note is being edited (see
        ' txtNote_KeyUp), so typing here then counts as editing rather than searching.
        If Toolbar1.Items(3).Enabled = True Then
           
            Exit Sub
        End If

        If Trim(txtDesc.Text) = "" Or Len(txtDesc.Text) = 0 Then
            
            Exit Sub
        End If

        ' F3 starts one row past the selected row (selected row 4 gives start row 5); any other
        ' key restarts the search at row 0.
        Dim startrow As Integer
        If KeyCode <> System.Windows.Forms.Keys.F3 Then
            startrow = 0
        Else
            If GridParts.SelectedRows.Count > 0 Then
                startrow = GridParts.SelectedRows.Item(0).Index + 1
            Else
                startrow = 0
            End If
        End If
        Dim searchStr1 As String
        Dim searchstr2 As String
        Dim searchlen As Short
       
        ' searchlen picks the match mode: 0 means one term, 1 means both terms must appear ("&"),
        ' and 2 means either term may appear ("|"). "&" is tested first, so text that contains
        ' both symbols is split on "&". If the part right of the symbol trims to empty, the mode
        ' falls back to 0 using only the left part.
        searchlen = 0
        searchStr1 = Microsoft.VisualBasic.UCase(Trim(txtDesc.Text))
        searchstr2 = ""
        If InStr(searchStr1, "&") > 0 Then
            searchstr2 = Microsoft.VisualBasic.UCase(Trim(GetRightOf(searchStr1, "&")))
            searchStr1 = Microsoft.VisualBasic.UCase(Trim(GetLeftOf(searchStr1, "&")))
            If searchstr2 <> "" Then
                searchlen = 1
            Else
                searchlen = 0
            End If
        ElseIf InStr(searchStr1, "|") > 0 Then
            searchstr2 = Microsoft.VisualBasic.UCase(Trim(GetRightOf(searchStr1, "|")))
            searchStr1 = Microsoft.VisualBasic.UCase(Trim(GetLeftOf(searchStr1, "|")))
            If searchstr2 <> "" Then
                searchlen = 2
            Else
                searchlen = 0
            End If
        End If

        ' lstDesc index i is used directly as the GridParts row index, relying on lstDesc having
        ' been filled from GridParts column 2 in the same order. Matching is a case-insensitive
        ' substring test, because both sides are upper-cased.
        For i = startrow To lstDesc.Items.Count - 1
            If searchlen = 0 Then
                If InStr(UCase(lstDesc.Items.Item(i).ToString), searchStr1) > 0 Then
                    GridParts.Rows.Item(i).Selected = True
                    GridParts.FirstDisplayedScrollingRowIndex = i
                    If ShowPartsIcons Then
                        GridParts.CurrentCell = GridParts(0, i)
                    Else
                        GridParts.CurrentCell = GridParts(1, i)
                    End If
                    Exit Sub
                End If
            ElseIf searchlen = 1 Then
                If InStr(UCase(lstDesc.Items.Item(i).ToString), searchStr1) > 0 And InStr(UCase(lstDesc.Items.Item(i).ToString), searchstr2) > 0 Then
                    GridParts.Rows.Item(i).Selected = True
                    GridParts.FirstDisplayedScrollingRowIndex = i
                    If ShowPartsIcons Then
                        GridParts.CurrentCell = GridParts(0, i)
                    Else
                        GridParts.CurrentCell = GridParts(1, i)
                    End If
                    Exit Sub
                End If
            ElseIf searchlen = 2 Then
                If InStr(UCase(lstDesc.Items.Item(i).ToString), searchStr1) > 0 Or InStr(UCase(lstDesc.Items.Item(i).ToString), searchstr2) > 0 Then
                    GridParts.Rows.Item(i).Selected = True
                    GridParts.FirstDisplayedScrollingRowIndex = i
                    If ShowPartsIcons Then
                        GridParts.CurrentCell = GridParts(0, i)
                    Else
                        GridParts.CurrentCell = GridParts(1, i)
                    End If
                    Exit Sub
                End If
            End If
        Next i
        ' After a full pass with no match, i equals lstDesc.Items.Count and the selection is
        ' cleared. A repeated F3 past the last match therefore deselects rather than wrapping back
        ' to row 0.
        If i < lstDesc.Items.Count Then
            GridParts.FirstDisplayedScrollingRowIndex = i
            Exit Sub
        Else
            If GridParts.SelectedRows.Count > 0 Then GridParts.SelectedRows.Item(0).Selected = False
        End If

    End Sub


    ''' <summary>
    ''' While toolbar item 2 is enabled, typing in the note shows cmdEditDesc and enables toolbar
    ''' item 3. That in turn stops txtDesc_KeyUp from searching.
    ''' </summary>
    Private Sub txtNote_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNote.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If Toolbar1.Items(2).Enabled = True Then

            cmdEditDesc.Visible = True
            Toolbar1.Items(3).Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Interprets each keystroke in the part number box. It inserts or removes the prefix
    ''' separator, selects and loads the matching prefix, and selects the matching part, or readies
    ''' the form for a new part when nothing matches exactly.
    ''' </summary>
    Sub txtPN_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPN.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        Dim PartPrefix As String
        Dim capPN As String
        ' 8 is the key code of Backspace.
        Const deletebut As Integer = 8

        Dim loadPart As Boolean

        On Error Resume Next

        Dim i As Integer
        Dim j As Integer
        
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Exit Sub
        End If

        ' keydn is set True by txtPN_MouseUp and set False by the grid click and double-click
        ' handlers. Until it is True, keystrokes here are ignored.
        If keydn = False Then
            Exit Sub
        End If

        If Len(txtPN.Text) = prfxcharlen Then 'ADD separator - OK on every key (but delete) OK on delete - hit length again
            If KeyCode = deletebut And prfxsepform <> "" Then
                txtPN.Text = Microsoft.VisualBasic.Left(txtPN.Text, prfxcharlen - 1)
                txtPN.SelectionStart = prfxcharlen - 1
            Else
                txtPN.Text = txtPN.Text & prfxsepform
                txtPN.SelectionStart = prfxlen
            End If
            txtPN.SelectionStart = prfxlen
        End If

        Label22.Text = "Suppliers"
        
        ' Part numbers are limited to 31 characters; longer text is truncated with a message.
        If Len(txtPN.Text) > 31 Then
            MsgBox("Part number length at maximum.")
            txtPN.Text = Microsoft.VisualBasic.Left(txtPN.Text, 31)
            txtPN.SelectionStart = 31
            Exit Sub
        End If

        ' Nothing below runs unless both the prefix grid and the parts grid are visible.
        If GridPrfx.Visible = False Then
          
            Exit Sub
        Else

            If GridParts.Visible = False Then

            Else

                ' While a number is being typed, the add, edit, delete, cancel, assembly and
                ' component commands are all turned off.
                cmdAdd.Visible = False
                Toolbar1.Items(1).Enabled = False
                cmdEditDesc.Visible = False
                Toolbar1.Items(3).Enabled = False
                Toolbar1.Items(4).Enabled = False
                cmdDelete.Visible = False
                Toolbar1.Items(2).Enabled = False
                cmdCancel.Visible = False
                cmdAss.Enabled = False
                Toolbar1.Items(9).Enabled = False
                cmdComp.Enabled = False
                Toolbar1.Items(10).Enabled = False

               
                ' Comparisons below use an upper-cased copy; the text box itself is left as typed.
                capPN = UCase(txtPN.Text)

                clearallfields()

                txtDesc.ReadOnly = False
                Label2.Text = "Description"
                If GridParts.SelectedRows.Count > 0 Then GridParts.SelectedRows.Item(0).Selected = False

                

                ' There are three cases by length. Empty text clears the parts grid and the prefix
                ' selection. Text shorter than prfxcharlen only highlights a prefix row. Text of
                ' at least prfxcharlen loads the prefix and searches its parts.
                If Len(capPN) = 0 Then
                    GridParts.Rows.Clear()
                    Toolbar1.Items(14).Enabled = False
                    If GridPrfx.SelectedRows.Count > 0 Then GridPrfx.SelectedRows.Item(0).Selected = False
                    If lstGuide.Visible Then
                        lstGuide.Items.Clear()
                        frmParts_Resize(Me, New System.EventArgs())
                    End If
                ElseIf Len(capPN) < prfxcharlen Then
                    GridParts.Rows.Clear()
                    Toolbar1.Items(14).Enabled = False

                    curprfx = ""
                    For i = 0 To GridPrfx.Rows.Count - 1
                        ' This is a starts-with test, so "AB" highlights the first prefix row such
                        ' as "ABC"; no parts are loaded yet.
                        If capPN = Microsoft.VisualBasic.Left(GridPrfx.Rows(i).Cells(0).Value.ToString, Len(capPN)) Then

                            GridPrfx.Rows(i).Selected = True
                            GridPrfx.FirstDisplayedScrollingRowIndex = i
                            Exit For
                        End If
                    Next i
                    If lstGuide.Visible Then
                        lstGuide.Items.Clear()
                        frmParts_Resize(Me, New System.EventArgs())
                    End If
                Else

                    i = 0

                    PartPrefix = GetPNPrfx(capPN)
                    ' The prefix is reloaded only when it changed or the parts grid is empty. The
                    ' reload calls GridPrfx_CellMouseClick with a synthetic left click on column
                    ' 0, which runs QuerySave, refills GridParts and lstDesc, and sets keydn
                    ' False.
                    If curprfx <> PartPrefix Or GridParts.Rows.Count = 0 Then

                        For i = 0 To GridPrfx.Rows.Count - 1
                            If PartPrefix = GridPrfx.Rows(i).Cells(0).Value.ToString Then

                                curprfx = PartPrefix
                                GridPrfx.Rows(i).Selected = True
                                GridPrfx.FirstDisplayedScrollingRowIndex = i
                                GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, i, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                                GridPrfx.CurrentCell = GridPrfx(0, i)
                                UpdateIcons()

                                Exit For
                            End If
                        Next i

                    End If
                    ' If the loop ran to the end, no prefix row matched, so the selection and the
                    ' parts grid are cleared.
                    If i >= GridPrfx.Rows.Count Then
                        If GridPrfx.SelectedRows.Count > 0 Then GridPrfx.SelectedRows.Item(0).Selected = False
                        GridParts.Rows.Clear()
                        Toolbar1.Items(14).Enabled = False
                        Exit Sub
                    End If

                    ' When the text is exactly the prefix, no part search is done. For an existing
                    ' part the three combo boxes are taken out of the tab order.
                    If Len(capPN) = prfxcharlen Then
                        If newpart = False And Len(txtPN.Text) = prfxcharlen Then
                            cmbUOM.TabStop = False
                            cmbSrcCode.TabStop = False
                            cmbStat.TabStop = False
                        End If

                       
                        Exit Sub
                    End If

                    cmbUOM.TabStop = True
                    cmbSrcCode.TabStop = True
                    cmbStat.TabStop = True

                    GridParts.Enabled = True

                    loadPart = False
                    ' Selects the first row whose number (column 1) starts with the typed text. If
                    ' the text equals that row's full number or its GetPNRoot value, PNSelect(0)
                    ' loads the part and the handler exits. A partial match keeps the row selected
                    ' and falls through.
                    For i = 0 To GridParts.Rows.Count - 1

                        If capPN = Microsoft.VisualBasic.Left(GridParts.Rows(i).Cells(1).Value.ToString, Len(capPN)) Then
                            GridParts.Rows(i).Selected = True
                            GridParts.FirstDisplayedScrollingRowIndex = i
                            If ShowPartsIcons Then
                                GridParts.CurrentCell = GridParts(0, i)
                            Else
                                GridParts.CurrentCell = GridParts(1, i)
                            End If
                            loadPart = True
                            If capPN = GetPNRoot(GridParts.Rows(i).Cells(1).Value.ToString) Or capPN = GridParts.Rows(i).Cells(1).Value.ToString Then


                                PNSelect(0)
                                txtPN.Focus()
                                
                                Exit Sub
                            End If
                            txtPN.Focus()
                           
                            Exit For
                        End If
                    Next i
                    ' With no match at all, the old selection is removed. Fields are then cleared
                    ' for either a partial match or no match.
                    If loadPart = False And GridParts.SelectedRows.Count > 0 Then GridParts.SelectedRows.Item(0).Selected = False
                   
                    clearallfields()
                    clearallsupfields()
                    ClearAllCustFields()

                    ' Reached after a partial match or no match. If the completed number passes
                    ' IsPN, is at least minpnlen long, and the user holds one of the three edit
                    ' permissions, the form is primed for a new part. Defaults are DefaultStatus,
                    ' "BUY", "EA", and beginningrev as the only revision.
                    If IsPN(CompletePN(txtPN.Text, cmbRevs.Text)) And Len(CompletePN(txtPN.Text, cmbRevs.Text)) >= minpnlen And (IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR)) Then

                        cmbStat.Text = DefaultStatus
                        cmbStat.BackColor = GetStatColor(DefaultStatus)
                        cmbSrcCode.Text = "BUY"
                        cmbUOM.Text = "EA"
                        setfornewpart()
                        cmbRevs.Items.Clear()
                        cmbRevs.Items.Add(beginningrev)
                        cmbRevs.Text = beginningrev

                    End If

                End If
            End If
        End If
        
    End Sub


    Private Sub txtPN_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPN.MouseEnter
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Chooses HelpID from the current caption of lblPart, with "EditExistingPN" for any caption
    ''' other than the two checked.
    ''' </summary>
    Private Sub txtPN_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtPN.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        On Error Resume Next

        If lblPart.Text = "Part number" Then
            HelpID = "ViewPNinfo"
        ElseIf lblPart.Text = "New Part" Then
            HelpID = "CreateNewPN"
        Else
            HelpID = "EditExistingPN"
        End If
    End Sub

    ''' <summary>
    ''' Upper-cases the number and appends prfxsepform when the length is exactly prfxcharlen. If
    ''' the selection covered just the prefix characters, it is widened to prfxlen to include the
    ''' separator. It then sets keydn True, which enables txtPN_KeyUp processing.
    ''' </summary>
    Private Sub txtPN_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtPN.MouseUp
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        On Error Resume Next

        txtPN.Text = UCase(txtPN.Text)
        If Len(txtPN.Text) = prfxcharlen Then
            txtPN.Text = txtPN.Text & prfxsepform
            If prfxsepform <> "" And txtPN.SelectionLength = prfxcharlen Then
                txtPN.SelectionLength = prfxlen
            End If

        End If

        keydn = True

    End Sub

    ''' <summary>
    ''' Any edit to a supplier field enables Apply and Cancel. TabMore_MouseClick disables them
    ''' again after it has cleared and loaded the supplier fields.
    ''' </summary>
    Private Sub txtPrice_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPrice.TextChanged
        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True
        Exit Sub
    End Sub

    Private Sub txtSupDesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSupDesc.TextChanged
        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True
        Exit Sub
    End Sub

    Private Sub txtSupNotes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSupNotes.TextChanged
        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True
        Exit Sub
    End Sub

    Private Sub txtSupPN_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSupPN.TextChanged
        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' The web link button is usable only while the link text is non-empty.
    ''' </summary>
    Private Sub txtWebLink_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWebLink.TextChanged
        On Error Resume Next

        cmdSupApply.Enabled = True
        cmdSupCancel.Enabled = True
        If txtWebLink.Text <> "" Then
            cmdWebLink.Enabled = True
        Else
            cmdWebLink.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Owner-draws the TabMore captions rotated by -90 degrees.
    ''' </summary>
    Private Sub TabMore_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabMore.DrawItem
        'Get the item from the collection. 
        Dim _TabPage As Windows.Forms.TabPage = Me.TabMore.TabPages(e.Index)

        'Get the real bounds for the tab rectangle.
        Dim _TabRect As Rectangle = Me.TabMore.GetTabRect(e.Index)
        ' A fixed 100 by 100 box is used as the layout rectangle, and the text is centred in it
        ' before rotation.
        _TabRect.Height = 100
        _TabRect.Width = 100

        Dim _g As Graphics = e.Graphics
        Dim _TextBrush As Brush = New SolidBrush(e.ForeColor)
        'If the tab is selected use the default background
        If (e.State = DrawItemState.Selected) Then
            e.DrawBackground()
        Else
            'For normal items draw your own background instead of the default 
            _g.FillRectangle(Brushes.White, e.Bounds)


        End If
        Dim _StringFlags As New System.Drawing.StringFormat
        _StringFlags.Alignment = StringAlignment.Center
        _StringFlags.LineAlignment = StringAlignment.Center
        Dim _Font As Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)

        ' Each of tabs 0 and 1 gets its own translation, so its rotated text lands over its tab;
        ' any other index is drawn without rotation.
        If e.Index = 0 Then
            _g.TranslateTransform(-40, 95)
            _g.RotateTransform(-90)


        ElseIf e.Index = 1 Then
            _g.TranslateTransform(-120, 175)
            _g.RotateTransform(-90)
        End If

        'Draw the text using our text rectangle
        _g.DrawString(_TabPage.Text, _Font, _TextBrush, _TabRect, _StringFlags)
        ' The format, font and brush are created on every paint, so they are disposed here each
        ' time.
        _StringFlags.Dispose()
        _Font.Dispose()
        _TextBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Records which tab is active in partcurframe, clears the supplier and custom fields, then
    ''' loads that tab's data. Tab 1 loads the supplier list and, when a part is current, that
    ''' part's suppliers; any other tab loads the custom attributes.
    ''' </summary>
    Sub TabMore_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabMore.MouseClick

        On Error Resume Next

        If TabMore.SelectedTab.Name = TabPage1.Name Then
            partcurframe = 1

        Else
            partcurframe = 2
        End If
        clearallsupfields()
        ClearAllCustFields()

        If partcurframe = 1 Then
            LoadSuppliers(lstSuppliers, True)
            If CurrentPartKey = "" Then
                lstPNsup.Items.Clear()
            Else
                LoadPNSups()
            End If
            
            ' Disabled after the clear and load calls, so TextChanged events those calls raise do
            ' not leave Apply and Cancel enabled.
            cmdSupApply.Enabled = False
            cmdSupCancel.Enabled = False


        ElseIf partcurframe = 2 Then


            LoadPNCustAttribs()


        End If

        lblCurSups.Visible = False

        ' widthoffset is 0 only before the first tab click. That click widens the form by 320 and
        ' raises the minimum size to 869 x 695; later clicks leave the size alone.
        If widthoffset = 0 Then
            widthoffset = 320
            Me.Width = Me.Width + widthoffset
            Dim formsize As New System.Drawing.Size
            formsize.Width = 869
            formsize.Height = 695
            Me.MinimumSize = formsize
        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked prefix. txtPN_KeyUp and GridPrfx_KeyUp also call this with synthetic click
    ''' arguments.
    ''' </summary>
    Private Sub GridPrfx_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridPrfx.CellMouseClick
        Dim i As Integer
        Dim partprfxstr As String
        Dim prfx As String
        On Error Resume Next

        On Error Resume Next

        statusmousedown = False


        ' Row index -1 is the header row and is ignored.
        If e.RowIndex = -1 Then
            
            Exit Sub
        End If

        GridPrfx.CurrentCell = GridPrfx(0, e.RowIndex)

        prfx = GridPrfx.Rows.Item(e.RowIndex).Cells(0).Value.ToString

        partprfxstr = GetPNPrfx(prfx)

        ' During a search only the parts grid is reloaded; fields, guide and revisions are left as
        ' they are.
        If searchinprogress Then
            LoadPrefixtoGridData(partprfxstr, GridParts, chkLatRev.CheckState)

        Else

            ' QuerySave runs before any field is cleared, so pending edits are still present when
            ' it runs.
            QuerySave()

            chkCritical.CheckState = System.Windows.Forms.CheckState.Unchecked
            txtNote.Text = ""

            curprfx = partprfxstr

            lstGuide.Items.Clear()
            ' The prefix guide file is read from the "parts" folder under NetworkDrive, with the
            ' prefix as its name and a .GDE extension. If the file is missing, lstGuide stays
            ' empty.
            If System.IO.File.Exists(NetworkDrive & "parts\" & partprfxstr & ".GDE") Then
                prfx = NetworkDrive & "parts\" & partprfxstr & ".GDE"
                Call LoadfiletoList(prfx, lstGuide)
                
            End If

            If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
                mnuEditGuide.Enabled = True
            End If

            clearallfields()
            ClearAllCustFields()
            clearallsupfields()

            Label22.Text = "Suppliers"
            txtDesc.ReadOnly = False

            
            ' The resize handler runs after lstGuide is refilled, so the layout follows the new
            ' guide contents.
            frmParts_Resize(Me, New System.EventArgs())

            LoadPrefixtoGridData(partprfxstr, GridParts, chkLatRev.CheckState)

            If IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
                mnuEditGuide.Enabled = True
                If GridParts.Rows.Count > 0 Then
                    Toolbar1.Items(14).Enabled = True
                End If
            End If

            ' lstDesc is rebuilt from column 2 in grid row order. txtDesc_KeyUp depends on list
            ' index and row index being equal.
            lstDesc.Items.Clear()
            For i = 0 To GridParts.Rows.Count - 1
                lstDesc.Items.Add(GridParts.Rows(i).Cells(2).Value)
            Next i

            cmbRevs.Text = ""
            cmbRevs.Enabled = True
            cmbRevs.Items.Clear()
            ' keydn is cleared, so txtPN keystrokes are ignored until txtPN_MouseUp sets it again.
            keydn = False

            curprfx = partprfxstr
        End If
        
    End Sub

    ''' <summary>
    ''' Runs after the click handler has set curprfx. It puts the prefix and separator into txtPN
    ''' and leaves the caret at prfxlen, ready for the rest of the number.
    ''' </summary>
    Private Sub GridPrfx_CellMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridPrfx.CellMouseUp
        On Error Resume Next

        txtPN.Text = curprfx & prfxsepform
        txtPN.SelectionStart = prfxlen

    End Sub

    ''' <summary>
    ''' C copies the selected prefix row as "column 0, column 1". Up, Right and Down replay the
    ''' click handler on the selected row, because KeyUp fires after the selection has already
    ''' moved.
    ''' </summary>
    Private Sub GridPrfx_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridPrfx.KeyUp

        On Error Resume Next

        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Exit Sub
        ElseIf e.KeyCode = System.Windows.Forms.Keys.C Then
            If GridPrfx.SelectedCells.Count > 0 Then
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(GridPrfx.SelectedRows.Item(0).Cells(0).Value.ToString & ", " & GridPrfx.SelectedRows.Item(0).Cells(1).Value.ToString)
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Right Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            If GridPrfx.SelectedCells.Count > 0 Then
                GridPrfx_CellMouseClick(GridPrfx, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, GridPrfx.SelectedCells.Item(0).RowIndex, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                GridPrfx.CurrentCell = GridPrfx(0, GridPrfx.SelectedCells.Item(0).RowIndex)
                GridPrfx.FirstDisplayedScrollingColumnIndex = 0

            End If
        End If
    End Sub

    Private Sub GridPrfx_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPrfx.MouseEnter
        On Error Resume Next

        HelpID = "ViewPNinfo"

    End Sub

    ''' <summary>
    ''' Makes the clicked part current. The key comes from column 3, and txtPN shows either its root
    ''' or the full key depending on IncludeRev. PNSelect(1) then loads it.
    ''' </summary>
    Private Sub GridParts_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridParts.CellMouseClick
        On Error Resume Next

        statusmousedown = False

        If e.RowIndex = -1 Then
            Exit Sub
        End If

        If ShowPartsIcons Then
            GridParts.CurrentCell = GridParts(0, e.RowIndex)
        Else
            GridParts.CurrentCell = GridParts(1, e.RowIndex)
        End If
        CurrentPartKey = GridParts.Rows.Item(e.RowIndex).Cells(3).Value.ToString

        ' Cleared before the text is set, so later typing in txtPN is ignored until a mouse-up in
        ' the box.
        keydn = False
        If IncludeRev = False Then
            txtPN.Text = GetPNRoot(CurrentPartKey)
        Else
            txtPN.Text = CurrentPartKey
        End If
        txtPN.SelectionStart = txtPN.Text.Length
        PNSelect(1)
        
    End Sub

    ''' <summary>
    ''' If Label3 reads "Destination P/N", a double-click makes a master copy. Otherwise it enters
    ''' edit mode and strips a leading "(PHANTOM) " marker, so "(PHANTOM) BRACKET" becomes
    ''' "BRACKET".
    ''' </summary>
    Private Sub GridParts_CellMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GridParts.CellMouseDoubleClick
        On Error Resume Next
        If Label3.Text = "Destination P/N" Then

            MakeMasterCopy()
        Else

            setforeditpart()

            If Microsoft.VisualBasic.Left(txtDesc.Text, 10) = "(PHANTOM) " Then
                txtDesc.Text = Microsoft.VisualBasic.Right(txtDesc.Text, Len(txtDesc.Text) - 10)
            End If
            keydn = False
        End If
    End Sub

    ''' <summary>
    ''' C copies the selected part as "number, description" (columns 1 and 2). Arrow keys replay the
    ''' click handler for the newly selected row, and scroll to the icon column or the number column
    ''' depending on ShowPartsIcons.
    ''' </summary>
    Private Sub GridParts_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridParts.KeyUp

        On Error Resume Next

        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            LaunchUserHelp()
            Exit Sub
        ElseIf e.KeyCode = System.Windows.Forms.Keys.C Then
            If GridParts.SelectedRows.Count > 0 Then
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(GridParts.SelectedRows.Item(0).Cells(1).Value.ToString & ", " & GridParts.SelectedRows.Item(0).Cells(2).Value.ToString)
            End If
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Right Or e.KeyCode = System.Windows.Forms.Keys.Down Then

            If GridParts.SelectedRows.Count > 0 Then
                GridParts_CellMouseClick(GridParts, New System.Windows.Forms.DataGridViewCellMouseEventArgs(0, GridParts.SelectedCells.Item(0).RowIndex, 0, 0, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0)))
                If ShowPartsIcons Then
                    GridParts.CurrentCell = GridParts(0, GridParts.SelectedCells.Item(0).RowIndex)
                    GridParts.FirstDisplayedScrollingColumnIndex = 0
                Else
                    GridParts.CurrentCell = GridParts(1, GridParts.SelectedCells.Item(0).RowIndex)
                    GridParts.FirstDisplayedScrollingColumnIndex = 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hovering over the parts grid sets HelpID to the part-information topic.
    ''' </summary>
    Private Sub GridParts_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridParts.MouseEnter
        On Error Resume Next

        HelpID = "ViewPNinfo"

    End Sub

End Class
