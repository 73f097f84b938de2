' Runs the button panel on frmPDM, where each check-style button acts as a push button that opens
' another form, launches an external program or opens a document. When a button becomes Checked,
' its CheckStateChanged handler sets it back to Unchecked, and WinForms raises CheckStateChanged
' again; that second pass does the work. Pressing Enter sends a button's KeyPress handler into the
' same CheckStateChanged handler, F1 in KeyUp calls LaunchUserHelp, and the MouseMove handlers use
' mouse capture to raise a button on hover and flatten it when the pointer leaves. Several actions
' first store UserName and level in the current user's registry key, then look for an executable
' by wildcard under LocalAppPath, while others open forms only when IsUserAllowed grants a
' permission. Every handler runs under On Error Resume Next, so a failing step is skipped and the
' next line still runs.
Option Strict Off
Option Explicit On

Partial Friend Class frmPDM
	Inherits System.Windows.Forms.Form

	Private f As Boolean

#Region "Windows Form Designer generated code "
#End Region

	''' <summary>
	''' Gives cmdGuide a hover effect. The first move over the button captures the mouse and raises
	''' it. While it holds the capture, the button keeps getting MouseMove even outside its bounds,
	''' which is how leaving is detected.
	''' </summary>
	Private Sub cmdGuide_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdGuide.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		' Any error in the capture or drawing calls is ignored, so a failed call never breaks
		' mouse handling.
		On Error Resume Next
		
		' Sets the shared HelpID on every move over this button, before the bounds test, so it
		' holds the key of the last button the pointer touched.
		HelpID = "AdminMgrBtn"
		
		' Coordinates are relative to the button. With a Width of 100, X = 105 or X = -3 counts as
		' outside, so the capture is released and the button flattened, while X = 50 falls through
		' to the capture branch.
		If X < 0 Or Y < 0 Or X > cmdGuide.Width Or Y > cmdGuide.Height Then
			ReleaseCapture()
			FlattenButton(cmdGuide)
		Else
			' Comparing the current capture owner with this button's handle means SetCapture and
			' RaiseButton run once on entry, not on every move inside the button.
			If GetCapture <> cmdGuide.Handle.ToInt32 Then
				SetCapture(cmdGuide.Handle.ToInt32)
				RaiseButton(cmdGuide)
			End If
		End If
	End Sub

	''' <summary>
	''' Lets the keyboard press the button. Enter runs the same action as a click by calling the
	''' CheckStateChanged handler directly with the current, unchecked state.
	''' </summary>
	Private Sub cmdOrders_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdOrders.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		On Error Resume Next
		
		' 13 is the carriage return that Enter produces.
		If KeyAscii = 13 Then
			cmdOrders_CheckStateChanged(cmdOrders, New System.EventArgs())
		End If
		' Writes the character back unchanged, so the key reaches the button as usual.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' F1 on the focused button opens user help through LaunchUserHelp.
	''' </summary>
	Private Sub cmdOrders_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdOrders.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		
		On Error Resume Next
		
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			LaunchUserHelp()
		End If
	End Sub

	''' <summary>
	''' Same hover and capture logic as cmdGuide, but this handler leaves HelpID untouched, so it
	''' keeps whatever an earlier button set.
	''' </summary>
	Private Sub cmdOrders_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdOrders.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		On Error Resume Next
		
		If X < 0 Or Y < 0 Or X > cmdOrders.Width Or Y > cmdOrders.Height Then
			ReleaseCapture()
			FlattenButton(cmdOrders)
		Else
			If GetCapture <> cmdOrders.Handle.ToInt32 Then
				SetCapture(cmdOrders.Handle.ToInt32)
				RaiseButton(cmdOrders)
			End If
		End If
	End Sub

	''' <summary>
	''' Opens the folder or file named by EngGuideline in Windows Explorer.
	''' </summary>
	Private Sub cmdOrg_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOrg.CheckStateChanged
		Dim Tempstring As String
		
		On Error Resume Next
		
		' Setting the state back to Unchecked raises this event again. The re-entered call takes
		' the Else branch and does the work, so the button never stays checked and one click runs
		' the action once.
		If cmdOrg.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdOrg.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			FlattenButton(cmdOrg)
			' QT wraps the path in quotes, so a path with spaces reaches explorer as one argument.
			Tempstring = "explorer " & QT & EngGuideline & QT
			Shell(Tempstring, AppWinStyle.NormalFocus)
		End If
	End Sub

	Private Sub cmdOrg_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdOrg.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		On Error Resume Next
		
		If KeyAscii = 13 Then
			cmdOrg_CheckStateChanged(cmdOrg, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub cmdOrg_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdOrg.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		
		On Error Resume Next
		
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			LaunchUserHelp()
		End If
	End Sub

	Private Sub cmdOrg_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdOrg.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		On Error Resume Next
		
		' Stores this button's help key in HelpID while the pointer is over the folder button.
		HelpID = "RefDocsFldrBtn"
		
		If X < 0 Or Y < 0 Or X > cmdOrg.Width Or Y > cmdOrg.Height Then
			ReleaseCapture()
			FlattenButton(cmdOrg)
		Else
			If GetCapture <> cmdOrg.Handle.ToInt32 Then
				SetCapture(cmdOrg.Handle.ToInt32)
				RaiseButton(cmdOrg)
			End If
		End If
	End Sub

	Private Sub cmdParts_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdParts.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		On Error Resume Next
		
		If KeyAscii = 13 Then
			cmdParts_CheckStateChanged(cmdParts, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub cmdParts_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdParts.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		
		On Error Resume Next
		
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			LaunchUserHelp()
		End If
	End Sub

	Private Sub cmdParts_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdParts.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		On Error Resume Next
		
		' Stores the parts button's help key in HelpID on hover.
		HelpID = "PartsMgrBtn"
		
		If X < 0 Or Y < 0 Or X > cmdParts.Width Or Y > cmdParts.Height Then
			ReleaseCapture()
			FlattenButton(cmdParts)
		Else
			If GetCapture <> cmdParts.Handle.ToInt32 Then
				SetCapture(cmdParts.Handle.ToInt32)
				RaiseButton(cmdParts)
			End If
		End If
	End Sub

	''' <summary>
	''' Launches the first program under LocalAppPath that matches NVqsp*.exe, passing it the
	''' argument ALL.
	''' </summary>
	Private Sub cmdQuikSpec_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuikSpec.CheckStateChanged
		Dim Tempstring As String
		Dim tmpexename As String
		
		On Error Resume Next
		
		If cmdQuikSpec.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdQuikSpec.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			' The user name and numeric level are written before the file lookup, so they are
			' stored even when no matching program is found and the error message appears.
			RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", UserName)
			RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentLevel", level)
			' fdir returns a bare file name for the wildcard pattern, and an empty result is taken
			' to mean no match.
			tmpexename = fdir(LocalAppPath & "NVqsp*.exe")
			If tmpexename <> "" Then
				FlattenButton(cmdQuikSpec)
				' With LocalAppPath set to C:\App\ and a match of NVqsp2.exe, the command becomes
				' "C:\App\NVqsp2.exe" ALL, with the quotes keeping a spaced path as one token.
				Tempstring = QT & LocalAppPath & tmpexename & QT & " ALL"
				Shell(Tempstring, AppWinStyle.NormalFocus)
			Else
				If tmpexename <> "" Then
					MsgBox("Can't find '" & LocalAppPath & tmpexename & "'.")
				Else
					MsgBox("Can't find '" & LocalAppPath & "NVqsp*.exe'.")
				End If
			End If
		End If
	End Sub

	Private Sub cmdQuikSpec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdQuikSpec.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		On Error Resume Next
		
		If KeyAscii = 13 Then
			cmdQuikSpec_CheckStateChanged(cmdQuikSpec, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' Hover and capture handling for the QuikSpec button, without setting HelpID.
	''' </summary>
	Private Sub cmdQuikSpec_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdQuikSpec.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		On Error Resume Next
		
		If X < 0 Or Y < 0 Or X > cmdQuikSpec.Width Or Y > cmdQuikSpec.Height Then
			ReleaseCapture()
			FlattenButton(cmdQuikSpec)
		Else
			If GetCapture <> cmdQuikSpec.Handle.ToInt32 Then
				SetCapture(cmdQuikSpec.Handle.ToInt32)
				RaiseButton(cmdQuikSpec)
			End If
		End If
	End Sub

	Private Sub cmdSched_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdSched.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		On Error Resume Next
		
		If KeyAscii = 13 Then
			cmdSched_CheckStateChanged(cmdSched, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub cmdSched_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdSched.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		
		On Error Resume Next
		
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			LaunchUserHelp()
		End If
	End Sub

	Private Sub cmdSched_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSched.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		On Error Resume Next
		
		If X < 0 Or Y < 0 Or X > cmdSched.Width Or Y > cmdSched.Height Then
			ReleaseCapture()
			FlattenButton(cmdSched)
		Else
			If GetCapture <> cmdSched.Handle.ToInt32 Then
				SetCapture(cmdSched.Handle.ToInt32)
				RaiseButton(cmdSched)
			End If
		End If
	End Sub

	''' <summary>
	''' Launches the first NVtrk*.exe found under LocalAppPath with no arguments, after storing the
	''' current user and level in the registry.
	''' </summary>
	Private Sub cmdService_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdService.CheckStateChanged
		Dim Tempstring As String
		Dim tmpexename As String
		
		On Error Resume Next
		
		If cmdService.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdService.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", UserName)
			RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentLevel", level)
			' An empty fdir result leads to the message that names the wildcard pattern.
			tmpexename = fdir(LocalAppPath & "NVtrk*.exe")
			If tmpexename <> "" Then
				FlattenButton(cmdService)
				Tempstring = QT & LocalAppPath & tmpexename & QT
				Shell(Tempstring, AppWinStyle.NormalFocus)
			Else
				If tmpexename <> "" Then
					MsgBox("Can't find '" & LocalAppPath & tmpexename & "'.")
				Else
					MsgBox("Can't find '" & LocalAppPath & "NVtrk*.exe'.")
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Brings up frmDocs. The wait cursor and the new back color are set first, and DoEvents
	''' handles pending messages so the change is painted before the form loads.
	''' </summary>
	Private Sub cmdDocs_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDocs.CheckStateChanged
		On Error Resume Next
		
		If cmdDocs.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdDocs.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			cmdDocs.BackColor = System.Drawing.ColorTranslator.FromOle(&HA8FFE2)
			System.Windows.Forms.Application.DoEvents()
			FlattenButton(cmdDocs)
			' Show, then restoring WindowState to Normal, then Focus brings the form forward even
			' if it was open but minimized.
			frmDocs.Show()
			frmDocs.WindowState = System.Windows.Forms.FormWindowState.Normal
			frmDocs.Focus()
		End If
	End Sub

	''' <summary>
	''' Opens frmMakeEdit for a new edit session after the same cursor, color and repaint steps as
	''' the documents button.
	''' </summary>
	Private Sub cmdBOMs_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBOMs.CheckStateChanged
		On Error Resume Next
		
		If cmdBOMs.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdBOMs.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			
			' Clearing EditBOM before showing frmMakeEdit leaves it with no bill of materials
			' already chosen.
			EditBOM = ""
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			cmdBOMs.BackColor = System.Drawing.ColorTranslator.FromOle(&HA8FFE2)
			System.Windows.Forms.Application.DoEvents()
			FlattenButton(cmdBOMs)
			frmMakeEdit.Show()
			frmMakeEdit.WindowState = System.Windows.Forms.FormWindowState.Normal
			frmMakeEdit.Focus()
		End If
	End Sub

	''' <summary>
	''' Opens frmParts. The cursor and color are set as for the other form buttons, but without a
	''' DoEvents call, so the repaint can wait until the form has loaded.
	''' </summary>
	Private Sub cmdParts_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdParts.CheckStateChanged
		On Error Resume Next
		
		If cmdParts.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdParts.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			cmdParts.BackColor = System.Drawing.ColorTranslator.FromOle(&HA8FFE2)
			
			FlattenButton(cmdParts)
			frmParts.Show()
			frmParts.WindowState = System.Windows.Forms.FormWindowState.Normal
			frmParts.Focus()
		End If
	End Sub

	Private Sub cmdBacklog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBacklog.CheckStateChanged
		On Error Resume Next
		
		If cmdBacklog.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdBacklog.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			' The report opens only when IsUserAllowed(VIEW_BACKLOG) returns True. Otherwise this handler
			' does nothing more.
			If IsUserAllowed(VIEW_BACKLOG) Then
				FlattenButton(cmdBacklog)
				' Starts Internet Explorer with the report page address as its only argument.
				System.Diagnostics.Process.Start("IExplore.exe", "http://reports.example/Reports/Pages/Report.aspx?ItemPath=%2fCompany+Reports%2fBacklog1")
			End If
		End If
	End Sub
	
	''' <summary>
	''' Opens order entry for users with the ORDER_ENTRY permission. When PRODCONFIG_VIEW is set, it
	''' first launches the matching NVcfg*.exe.
	''' </summary>
	Private Sub cmdOrders_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOrders.CheckStateChanged
		Dim Tempstring As String
		Dim tmpexename As String
		
		On Error Resume Next
		
		If cmdOrders.CheckState = System.Windows.Forms.CheckState.Checked Then
			
			cmdOrders.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			
			RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", UserName)
			RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentLevel", level)
			' The registry writes above happen for every user. Only the steps after this check
			' depend on permission.
			If IsUserAllowed(ORDER_ENTRY) Then
				' ConfigFile is cleared on each open, so order entry starts without a
				' configuration file chosen.
				ConfigFile = ""
				If PRODCONFIG_VIEW Then
					tmpexename = fdir(LocalAppPath & "NVcfg*.exe")
					' If no NVcfg*.exe matches, the launch is skipped silently and frmOrderEntry
					' still opens.
					If tmpexename <> "" Then
						Tempstring = QT & LocalAppPath & tmpexename & QT
						Shell(Tempstring, AppWinStyle.NormalFocus)
					End If
				End If
				FlattenButton(cmdOrders)
				cmdOrders.BackColor = System.Drawing.ColorTranslator.FromOle(&HA8FFE2)
				
				frmOrderEntry.Show()
				frmOrderEntry.Focus()
			End If
		End If
	End Sub

	''' <summary>
	''' Opens frmConfig for users holding ADMINISTER or ENG_MGR, after closing the related forms
	''' that are currently visible.
	''' </summary>
	Private Sub cmdGuide_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGuide.CheckStateChanged
		On Error Resume Next
		
		If cmdGuide.CheckState = System.Windows.Forms.CheckState.Checked Then
			
			cmdGuide.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			' VB's Or does not short-circuit, so IsUserAllowed runs for both permissions even when
			' the first one is granted.
			If IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR) Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				
				System.Windows.Forms.Application.DoEvents()
				' Each form is closed only if it is visible, so none of the seven listed forms
				' stays on screen alongside frmConfig.
				If frmDocs.Visible Then
					frmDocs.Close()
				End If
				If frmECO.Visible Then
					frmECO.Close()
				End If
				If frmMakeEdit.Visible Then
					frmMakeEdit.Close()
				End If
				If frmParts.Visible Then
					frmParts.Close()
				End If
				If frmSupply.Visible Then
					frmSupply.Close()
				End If
				If frmECreq.Visible Then
					frmECreq.Close()
				End If
				If frmWhere.Visible Then
					frmWhere.Close()
				End If
				cmdGuide.BackColor = System.Drawing.ColorTranslator.FromOle(&HA8FFE2)
				FlattenButton(cmdGuide)
				frmConfig.Show()
				frmConfig.WindowState = System.Windows.Forms.FormWindowState.Normal
				frmConfig.Focus()
			End If
		End If
	End Sub

	''' <summary>
	''' Enter on the service button runs the NVtrk launch through its CheckStateChanged handler.
	''' </summary>
	Private Sub cmdService_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdService.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		On Error Resume Next
		
		If KeyAscii = 13 Then
			cmdService_CheckStateChanged(cmdService, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub cmdService_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdService.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		
		On Error Resume Next
		
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			LaunchUserHelp()
		End If
	End Sub

	''' <summary>
	''' Hover and capture handling for the service button.
	''' </summary>
	Private Sub cmdService_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdService.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		On Error Resume Next
		
		If X < 0 Or Y < 0 Or X > cmdService.Width Or Y > cmdService.Height Then
			ReleaseCapture()
			FlattenButton(cmdService)
		Else
			If GetCapture <> cmdService.Handle.ToInt32 Then
				SetCapture(cmdService.Handle.ToInt32)
				RaiseButton(cmdService)
			End If
		End If
	End Sub

	''' <summary>
	''' Launches the first NVcpk*.exe under LocalAppPath after storing the current user and level.
	''' If nothing matches, a message names the pattern.
	''' </summary>
	Private Sub cmdShip_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShip.CheckStateChanged
		Dim Tempstring As String
		Dim tmpexename As String
		
		On Error Resume Next
		
		If cmdShip.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdShip.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", UserName)
			RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentLevel", level)
			tmpexename = fdir(LocalAppPath & "NVcpk*.exe")
			If tmpexename <> "" Then
				FlattenButton(cmdShip)
				Tempstring = QT & LocalAppPath & tmpexename & QT
				Shell(Tempstring, AppWinStyle.NormalFocus)
			Else
				If tmpexename <> "" Then
					MsgBox("Can't find '" & LocalAppPath & tmpexename & "'.")
				Else
					MsgBox("Can't find '" & LocalAppPath & "NVcpk*.exe'.")
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Launches the first NVprj*.exe found under LocalAppPath.
	''' </summary>
	Private Sub cmdSched_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSched.CheckStateChanged
		Dim Tempstring As String
		Dim tmpexename As String
		
		On Error Resume Next
		
		If cmdSched.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdSched.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			' ScheduleLockout is cleared and the button flattened before the registry writes and
			' the file lookup, so both happen whether or not a program is found.
			ScheduleLockout = False
			FlattenButton(cmdSched)
			RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", UserName)
			RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentLevel", level)
			tmpexename = fdir(LocalAppPath & "NVprj*.exe")
			If tmpexename <> "" Then
				FlattenButton(cmdShip)
				Tempstring = QT & LocalAppPath & tmpexename & QT
				Shell(Tempstring, AppWinStyle.NormalFocus)
			Else
				If tmpexename <> "" Then
					MsgBox("Can't find '" & LocalAppPath & tmpexename & "'.")
				Else
					MsgBox("Can't find '" & LocalAppPath & "NVprj*.exe'.")
				End If
			End If
			
		End If
	End Sub

	''' <summary>
	''' Enter on the shipping button runs the NVcpk launch directly.
	''' </summary>
	Private Sub cmdShip_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdShip.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		On Error Resume Next
		
		If KeyAscii = 13 Then
			cmdShip_CheckStateChanged(cmdShip, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub cmdShip_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdShip.KeyUp
		Dim KeyCode As Integer = eventArgs.KeyCode
		
		On Error Resume Next
		
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			LaunchUserHelp()
		End If
	End Sub

	''' <summary>
	''' Hover and capture handling for the shipping button.
	''' </summary>
	Private Sub cmdShip_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdShip.MouseMove
		Dim Button As Integer = eventArgs.Button \ &H100000
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		
		On Error Resume Next
		
		If X < 0 Or Y < 0 Or X > cmdShip.Width Or Y > cmdShip.Height Then
			ReleaseCapture()
			FlattenButton(cmdShip)
		Else
			If GetCapture <> cmdShip.Handle.ToInt32 Then
				SetCapture(cmdShip.Handle.ToInt32)
				RaiseButton(cmdShip)
			End If
		End If
	End Sub

	''' <summary>
	''' Opens frmSupply for users holding EDIT_SUPPLY or ADMINISTER. The wait cursor is set before
	''' the permission test, so it changes even when access is refused.
	''' </summary>
	Private Sub cmdSupply_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSupply.CheckStateChanged
		On Error Resume Next
		
		If cmdSupply.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdSupply.CheckState = System.Windows.Forms.CheckState.Unchecked
		Else
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			' Both IsUserAllowed calls run, because Or evaluates both sides.
			If IsUserAllowed(EDIT_SUPPLY) Or IsUserAllowed(ADMINISTER) Then
				FlattenButton(cmdSupply)
				cmdSupply.BackColor = System.Drawing.ColorTranslator.FromOle(&HA8FFE2)
				
				frmSupply.Show()
				frmSupply.WindowState = System.Windows.Forms.FormWindowState.Normal
				frmSupply.Focus()
			End If
		End If
	End Sub

	''' <summary>
	''' Enter on the supply button goes through the same permission check as a click.
	''' </summary>
	Private Sub cmdSupply_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdSupply.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		On Error Resume Next
		
		If KeyAscii = 13 Then
			cmdSupply_CheckStateChanged(cmdSupply, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
