' Builds pick-list reports for the currently open bill of materials, scaled by the build quantity
' typed into Text1. On load the form shows the open BOM's part number and description and picks
' fixed-width or tab-separated output from a menu check on frmMakeEdit. A pick request loads BOM
' lines into the shared list frmNull.lstTemp4, writes header lines into lstView through
' PicklistHeader, adds one row per component through MakePickList, and hands lstView to
' PDM1.OutputBOMReport. Multi-level requests walk sub-assemblies using frmMakeEdit.lstBOMs as a
' work queue, then report each level separately or one consolidated list. The form closes itself
' when output is done.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmPickList
	Inherits System.Windows.Forms.Form
	Dim OrigKey As String
	Dim OrigDesc As String
	''' <summary>
	''' Holds "TEXT" or "TABBED", set in Load. PicklistHeader and MakePickList branch on it, and it
	''' is passed on to OutputBOMReport.
	''' </summary>
	Dim prntfrmt As String
	
	''' <summary>
	''' Clears lstView first, so each report starts from an empty buffer. In TEXT mode the title is
	''' limited to 84 characters and the build quantity to 7. The column captions line up with the
	''' 5/53/5/5/11 widths used by MakePickList.
	''' </summary>
	Public Sub PicklistHeader(ByVal tkey As String, ByVal ttitle As String)
        On Error Resume Next
        lstView.Items.Clear()
        lstView.Items.Add("")
        lstView.Items.Add(PDM1.CmpnyNm & ", " & VB6.Format(Now, "ddddd ttttt"))
        If prntfrmt = "TEXT" Then
            lstView.Items.Add(PDM1.MaxStringLength(Me.ProductName & " " & ttitle & PDM1.DisplayPN(tkey) & ", " & Trim(PDM1.ReturnDescription(tkey)), 84))
            lstView.Items.Add("Build Qty " & PDM1.MaxStringLength(Me.Text1.Text, 7))
            lstView.Items.Add("                                                            Qty   Tot   Qty")
            lstView.Items.Add("Item# Part#,  Description                                   Per   reqd  Picked")
            lstView.Items.Add("___________________________________________________________________________________")
        Else
            lstView.Items.Add(Me.ProductName & " " & ttitle & PDM1.DisplayPN(tkey) & ", " & Trim(PDM1.ReturnDescription(tkey)))
            lstView.Items.Add("Build Qty " & Me.Text1.Text)
            lstView.Items.Add("")
            lstView.Items.Add("Item#" & PDM1.TB & "Part#" & PDM1.TB & "Description" & PDM1.TB & "Qty Per" & PDM1.TB & "Qty Rqd" & PDM1.TB & "UOM")
        End If
    End Sub
	
	Private Sub cmdPick_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPick.CheckStateChanged
		
        Dim Readpn As String
        Dim j As Integer
        Dim i As Integer
        Dim n As Integer
        Dim Qty As String

        On Error Resume Next
        ' Clicking the button checks it, and resetting it here raises this event again with the
        ' Unchecked state. So each click runs the report body once, on the second pass.
        If cmdPick.CheckState = CheckState.Checked Then
            cmdPick.CheckState = CheckState.Unchecked
            Exit Sub
        End If

        ' Report sequence number for OutputBOMReport; it only advances when each level is reported
        ' separately.
        j = 1
        ' Removes temporary files left by earlier runs, so the consolidated data starts empty.
        PDM1.DeleteFile(PDM1.LocalDataPath & "tempcond.BOM", True)
        If PDM1.fdir(PDM1.LocalDataPath & "TEMPBOM*.TXT") <> "" Then PDM1.DeleteFile(PDM1.LocalDataPath & "TEMPBOM*.TXT", True)
        PDM1.GlobalLoadBOMtoList(PDM1.OpenBOMKey, frmNull.lstTemp4)
        If frmMakeEdit.mnuBOMSingle.Checked Then
            PicklistHeader(PDM1.OpenBOMKey, "Single-level Picklist for: ")
            ' The multiplier is "1" at the top level; the build quantity from Text1 is applied
            ' inside MakePickList.
            MakePickList("1", frmNull.lstTemp4)
            PDM1.OutputBOMReport(j, prntfrmt, lstView)
            If PDM1.fdir(PDM1.LocalDataPath & "picklist*.TXT") <> "" Then PDM1.DeleteFile(PDM1.LocalDataPath & "picklist*.TXT", True)
        Else
            ' A single header is written only for the consolidated report; in per-level mode each
            ' level writes its own header below.
            If frmMakeEdit.mnuBOMAllCond.Checked Then
                PicklistHeader(PDM1.OpenBOMKey, "Multi-level Picklist for: ")
            End If
            frmMakeEdit.lstBOMs.Items.Clear()
            ' Seeds the queue with the open BOM. Each entry is "part number, tab, quantity needed
            ' per one top-level assembly".
            frmMakeEdit.lstBOMs.Items.Add(PDM1.OpenBOMKey & PDM1.TB & "1")
            n = 0
            ' The loop test reads the growing Count each time, so sub-BOMs added during a pass are
            ' handled later; the walk ends when no unprocessed entry remains.
            Do
                Readpn = Trim(GetLineArg(frmMakeEdit.lstBOMs.Items(n).ToString, 1))
                Qty = Trim(GetLineArg(frmMakeEdit.lstBOMs.Items(n).ToString, 2))
                PDM1.GlobalLoadBOMtoList(Readpn, frmNull.lstTemp4)
                If frmMakeEdit.mnuBOMAllCond.Checked Then
                    ' Accumulates this level's lines, multiplied by Qty, for the consolidated
                    ' report.
                    PDM1.addtocondbom2(frmNull.lstTemp4, Qty, False)
                Else
                    PicklistHeader(Readpn, "Single-level Picklist for: ")
                    MakePickList(Qty, frmNull.lstTemp4)
                    PDM1.OutputBOMReport(j, prntfrmt, lstView)
                    j = j + 1
                End If
                ' Keeps the UI responsive during long multi-level walks.
                System.Windows.Forms.Application.DoEvents()
                frmNull.lstTemp4.Refresh()
                For i = 0 To frmNull.lstTemp4.Items.Count - 1 Step 1
                    Readpn = GetLineArg(frmNull.lstTemp4.Items(i).ToString, 2)
                    ' A line whose part has its own BOM joins the queue with the parent multiplier
                    ' times the line quantity. For example, parent Qty 2 and line quantity 3 queue
                    ' the child with 6.
                    If PDM1.BOMexists(Readpn) Then frmMakeEdit.lstBOMs.Items.Add(Readpn & PDM1.TB & Trim(Str(Val(Qty) * Val(GetLineArg(frmNull.lstTemp4.Items(i).ToString, 3)))))
                Next i
                n = n + 1
            Loop While n < frmMakeEdit.lstBOMs.Items.Count
            If frmMakeEdit.mnuBOMAllCond.Checked Then
                ' The sort is set before loading, so the consolidated lines arrive in the
                ' preferred order. It is reset afterwards so the shared list is not left sorted.
                If PDM1.AlwaysSortBOM Then
                    frmNull.lstTemp4.Sorted = True
                Else
                    frmNull.lstTemp4.Sorted = False
                End If
                PDM1.LoadCondBOM(PDM1.LocalDataPath & "tempcond.BOM", frmNull.lstTemp4)
                ' The multiplier is "1" because quantities were already scaled during the walk.
                MakePickList("1", frmNull.lstTemp4)
                PDM1.OutputBOMReport(j, prntfrmt, lstView)
                frmNull.lstTemp4.Sorted = False
                PDM1.DeleteFile(PDM1.LocalDataPath & "tempcond.BOM", True)
            End If
        End If
        Me.Close()
    End Sub
	
	Private Sub cmdPick_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdPick.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		On Error Resume Next
		' F1 opens help for the topic last set in HelpID.
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			LaunchUserHelp()
		End If
	End Sub
	
	Private Sub cmdPick_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdPick.MouseMove
		On Error Resume Next
		
		' Points context help at the picklist topic while the pointer is over this control.
		PDM1.HelpID = "PicklistReport"
	End Sub
	
	Private Sub frmPickList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		initializeform(Me)
		' Defaults the build quantity to 1 with the digit selected, so typing replaces it.
		Me.Text1.Text = "1"
		Me.Text1.SelectionStart = 0
		Me.Text1.SelectionLength = 1
		Me.Label2.Text = DisplayPN(PDM1.OpenBOMKey)
		Me.Label3.Text = PDM1.ReturnDescription(PDM1.OpenBOMKey)
		' lstView is only a buffer for report lines and is never shown.
		Me.lstView.Visible = False
		If frmMakeEdit.mnuTextfrmt.Checked = True Then
			prntfrmt = "TEXT"
		Else
			prntfrmt = "TABBED"
		End If
		
	End Sub
	
	Private Sub Label1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
		On Error Resume Next
		PDM1.HelpID = "PicklistReport"
	End Sub

    Private Sub Label2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove
        On Error Resume Next
        PDM1.HelpID = "PicklistReport"
    End Sub

    Private Sub Label3_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Label3.MouseMove
        On Error Resume Next
        PDM1.HelpID = "PicklistReport"
    End Sub

    Private Sub pnlmeter_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next
        PDM1.HelpID = "PicklistReport"
    End Sub

    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        On Error Resume Next
        ' Enter runs the same path as a button click. Because cmdPick is unchecked, the handler
        ' goes straight to building the report.
        If KeyAscii = 13 Then
            cmdPick_CheckStateChanged(cmdPick, New System.EventArgs())
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
    ''' <summary>
    ''' Qty is the multiplier per top-level assembly. ItemQty is Qty times the line quantity, and
    ''' the total is the build quantity times ItemQty. For example, Qty "2", line quantity 3 and
    ''' Text1 "5" give ItemQty "6"; it has no decimal point, so the total is formatted "####" as
    ''' "30".
    ''' </summary>
    Private Sub MakePickList(ByRef Qty As String, ByVal inlist As System.Windows.Forms.ListBox)
        Dim PartNo As String
        Dim j As Integer
        Dim i As String
        Dim desc As String
        Dim tmpstr As String
        Dim ItemQty As String
        Dim UOM As String
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        For j = 0 To inlist.Items.Count - 1
            tmpstr = inlist.Items(j).ToString
            PartNo = PDM1.GetBOMListPN(tmpstr)
            desc = PDM1.GetBOMListDesc(tmpstr)
            ItemQty = Trim(Str(Val(Qty) * Val(PDM1.GetBOMListQty(tmpstr))))
            ' Two decimal places are kept only when the per-assembly quantity itself is
            ' fractional.
            If InStr(ItemQty, ".") > 0 Then
                i = VB6.Format(Val(Text1.Text) * Val(ItemQty), "####.##")
            Else
                i = VB6.Format(Val(Text1.Text) * Val(ItemQty), "####")
            End If
            UOM = PDM1.GetBOMListUOM(tmpstr)

            ' Lines whose description starts with "(PHANTOM) " produce no row. Item numbers still
            ' come from j + 1, so skipped phantoms leave gaps in the numbering.
            If VB.Left(desc, 10) <> "(PHANTOM) " Then
                If prntfrmt = "TEXT" Then
                    ' Fixed-width row with pipe separators, followed by an underline rule that
                    ' matches the header columns.
                    lstView.Items.Add( _
                    PDM1.MakeStringLength(Trim(Str(j + 1)), 5, False) & " " & _
                    PDM1.MakeStringLength(PartNo & ",  " & desc, 53, False) & _
                    "|" & PDM1.MakeStringLength(ItemQty, 5, False) & "|" & PDM1.MakeStringLength(i, 5, False) & _
                    "|" & PDM1.MakeStringLength(UOM, 11, False) & "|")
                    lstView.Items.Add("___________________________________________________________|_____|_____|___________|")
                Else
                    ' Tab-separated columns in the same order as the tabbed header in
                    ' PicklistHeader.
                    lstView.Items.Add( _
                        Trim(Str(j + 1)) & PDM1.TB & PartNo & PDM1.TB & desc & PDM1.TB & ItemQty & _
                        PDM1.TB & i & PDM1.TB & UOM)
                End If
            End If
        Next j
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
	
	Private Sub Text1_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyUp
		Dim KeyCode As Short = eventArgs.KeyCode
		On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			LaunchUserHelp()
		End If
	End Sub
	
	Private Sub Text1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Text1.MouseMove
		On Error Resume Next
		PDM1.HelpID = "PicklistReport"
	End Sub

    Private Sub cmdPick_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPick.CheckedChanged

    End Sub
End Class
