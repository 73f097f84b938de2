' Lays out a row of toolbar-style checkbox buttons and handles their keyboard and mouse input.
' SizeButtons places every button whose Tag is 1 left to right, and splits the form width among
' them. Each button's KeyPress turns Enter into a direct call to that button's CheckStateChanged
' handler, and its KeyUp sends F1 to LaunchUserHelp. MouseMove captures the mouse and raises a
' button while the pointer is over it, then releases the mouse and flattens the button once the
' pointer leaves. The MouseMove handlers for BOMs, Configs and Docs also set the shared HelpID to
' that button's tag string.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Partial Friend Class frmPDM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Placed second in SizeButtons, right after cmdOrg, and keeps its own width the same way
    ''' cmdOrg does.
    ''' </summary>
    Public WithEvents cmdOrg2 As System.Windows.Forms.CheckBox
    Public WithEvents lblReserve As System.Windows.Forms.Label

    ''' <summary>
    ''' Lays out the visible buttons in a fixed order, from cmdOrg through cmdQuikSpec. Each button
    ''' with Tag 1 is placed at the running left edge sleft, and sleft then moves past it. Example:
    ''' Width 1030 and buttoncount 10 give bl = 100. With cmdOrg visible, bl = CInt(100 - 9.5) = 90,
    ''' since 90.5 rounds to the even 90. With cmdOrg2 also visible, bl = CInt(90 - 9.5) = 80, so
    ''' each later button is 80 wide.
    ''' </summary>
    Public Sub SizeButtons()

        ' Any error in the layout, such as a Tag that won't convert with CDbl, is skipped, and the
        ' remaining buttons are still handled.
        On Error Resume Next
        ' Without this guard, a zero buttoncount would reach the division below.
        If buttoncount = 0 Then Exit Sub
        ' bw is used as every button's Height and bt as its Top. bs is the gap added after each
        ' button, and sleft is the running left edge, starting at 8.
        Dim bw As Integer = 53
        Dim bs As Integer = 0
        Dim bt As Integer = 4
        Dim bl As Integer
        Dim sleft As Integer = 8
        ' Each button's share of the form width, after a 30-pixel margin is kept back.
        bl = CInt((Me.Width - 30) / buttoncount)
        ' cmdOrg keeps its own Width, so its space comes out of the shared width instead:
        ' 95/buttoncount is taken from bl.
        If CDbl(cmdOrg.Tag) = 1 Then
            cmdOrg.Top = bt
            cmdOrg.Height = bw
            cmdOrg.Left = sleft
            bl = CInt(bl - 95 / buttoncount)
            sleft = sleft + cmdOrg.Width + bs
        End If

        If CDbl(cmdOrg2.Tag) = 1 Then
            cmdOrg2.Top = bt
            cmdOrg2.Height = bw
            cmdOrg2.Left = sleft
            bl = CInt(bl - 95 / buttoncount)
            sleft = sleft + cmdOrg2.Width + bs
        End If
        ' From here on, each visible button gets width bl and moves sleft by bl + bs.
        If CDbl(cmdGuide.Tag) = 1 Then
            cmdGuide.Top = bt
            cmdGuide.Height = bw
            cmdGuide.Left = sleft
            cmdGuide.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdSupply.Tag) = 1 Then
            cmdSupply.Top = bt
            cmdSupply.Height = bw
            cmdSupply.Left = sleft
            cmdSupply.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdParts.Tag) = 1 Then
            cmdParts.Top = bt
            cmdParts.Height = bw
            cmdParts.Left = sleft
            cmdParts.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdBOMs.Tag) = 1 Then
            cmdBOMs.Top = bt
            cmdBOMs.Height = bw
            cmdBOMs.Left = sleft
            cmdBOMs.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdDocs.Tag) = 1 Then
            cmdDocs.Top = bt
            cmdDocs.Height = bw
            cmdDocs.Left = sleft
            cmdDocs.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdSched.Tag) = 1 Then
            cmdSched.Top = bt
            cmdSched.Height = bw
            cmdSched.Left = sleft
            cmdSched.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdOrders.Tag) = 1 Then
            cmdOrders.Top = bt
            cmdOrders.Height = bw
            cmdOrders.Left = sleft
            cmdOrders.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdConfigs.Tag) = 1 Then
            cmdConfigs.Top = bt
            cmdConfigs.Height = bw
            cmdConfigs.Left = sleft
            cmdConfigs.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdBacklog.Tag) = 1 Then
            cmdBacklog.Top = bt
            cmdBacklog.Height = bw
            cmdBacklog.Left = sleft
            cmdBacklog.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdShip.Tag) = 1 Then
            cmdShip.Top = bt
            cmdShip.Height = bw
            cmdShip.Left = sleft
            cmdShip.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdService.Tag) = 1 Then
            cmdService.Top = bt
            cmdService.Height = bw
            cmdService.Left = sleft
            cmdService.Width = bl
            sleft = sleft + bl + bs
        End If
        If CDbl(cmdQuikSpec.Tag) = 1 Then
            cmdQuikSpec.Top = bt
            cmdQuikSpec.Height = bw
            cmdQuikSpec.Left = sleft
            cmdQuikSpec.Width = bl
            sleft = sleft + bl + bs
        End If

        ' All twelve shared-width buttons are flattened, hidden ones included. cmdOrg and cmdOrg2
        ' are not flattened here.
        FlattenButton(cmdGuide)
        FlattenButton(cmdSupply)
        FlattenButton(cmdParts)
        FlattenButton(cmdBOMs)
        FlattenButton(cmdDocs)
        FlattenButton(cmdSched)
        FlattenButton(cmdOrders)
        FlattenButton(cmdConfigs)
        FlattenButton(cmdBacklog)
        FlattenButton(cmdShip)
        FlattenButton(cmdService)
        FlattenButton(cmdQuikSpec)

    End Sub

    ''' <summary>
    ''' Enter calls the CheckStateChanged handler directly, so the button acts without its check
    ''' state being toggled first.
    ''' </summary>
    Private Sub cmdBacklog_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdBacklog.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 13 Then 'Ascii code for Enter 
            Call cmdBacklog_CheckStateChanged(cmdBacklog, New System.EventArgs())
        End If
        ' KeyAscii is not changed above, so the same character is written back. Handled is set
        ' only when that character is Chr(0).
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' F1 is checked on key release and sends the user to LaunchUserHelp.
    ''' </summary>
    Private Sub cmdBacklog_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdBacklog.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If

    End Sub

    ''' <summary>
    ''' The Button value is computed but has no effect on what follows.
    ''' </summary>
    Private Sub cmdBacklog_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdBacklog.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        On Error Resume Next
        ' The pointer counts as outside only past the edges. X equal to Width still counts as
        ' inside, because the test uses a strict >.
        If (X < 0) Or (Y < 0) Or (X > cmdBacklog.Width) Or (Y > cmdBacklog.Height) Then
            ' Releasing the capture once the pointer has left stops this button from receiving
            ' further moves, and the button is drawn flat again.
            Call ADVAPI32.ReleaseCapture()
            Call FlattenButton(cmdBacklog)
        Else
            ' Capture keeps MouseMove events arriving after the pointer leaves, which is what lets
            ' the branch above detect the exit. The GetCapture check means RaiseButton runs only
            ' on entry, not on every move.
            If (ADVAPI32.GetCapture() <> cmdBacklog.Handle.ToInt32) Then
                Call ADVAPI32.SetCapture(cmdBacklog.Handle.ToInt32)
                Call RaiseButton(cmdBacklog)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same Enter-to-handler routing as the Backlog button, here for BOMs.
    ''' </summary>
    Private Sub cmdBOMs_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdBOMs.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 13 Then 'Ascii code for Enter 
            Call cmdBOMs_CheckStateChanged(cmdBOMs, New System.EventArgs())
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cmdBOMs_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdBOMs.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If

    End Sub

    Private Sub cmdBOMs_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdBOMs.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        On Error Resume Next
        ' HelpID is reassigned on every move over the button, so it names whichever of these
        ' buttons the pointer last moved over.
        HelpID = "BOMsMgrBtn"
        If (X < 0) Or (Y < 0) Or (X > cmdBOMs.Width) Or (Y > cmdBOMs.Height) Then
            Call ADVAPI32.ReleaseCapture()
            Call FlattenButton(cmdBOMs)
        Else
            If (ADVAPI32.GetCapture() <> cmdBOMs.Handle.ToInt32) Then
                Call ADVAPI32.SetCapture(cmdBOMs.Handle.ToInt32)
                Call RaiseButton(cmdBOMs)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clicking checks the box, and this branch unchecks it at once. That uncheck raises the event
    ''' again with the state Unchecked, so the body below runs once and the button always ends
    ''' unchecked. Enter calls the handler with the state already Unchecked, so it goes straight to
    ''' the body.
    ''' </summary>
    Private Sub cmdConfigs_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigs.CheckStateChanged
        Dim sConfiger As String
        On Error Resume Next
        If cmdConfigs.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmdConfigs.CheckState = System.Windows.Forms.CheckState.Unchecked
            Exit Sub
        End If
        ' The current user name and level are written under the current-user registry key before
        ' the configurator starts.
        Call ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentUser", UserName)
        Call ADVAPI32.RegSetValueNum("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "CurrentLevel", level)

        ' fdir returns the name of a file matching the pattern in LocalAppPath, or an empty string
        ' when no file matches.
        sConfiger = fdir(LocalAppPath & "NVcfg*.exe")
        If sConfiger <> "" Then
            Call FlattenButton(cmdConfigs)
            ' The full path is wrapped in QT so a path with spaces stays one command. Style 1
            ' opens the window normal and focused.
            Shell(QT & LocalAppPath & sConfiger & QT, 1)
        Else
            If sConfiger <> "" Then
                MsgBox("Can't find '" & LocalAppPath & sConfiger & "'.")
            Else
                ' The message shows the search pattern, since no file name was found.
                MsgBox("Can't find '" & LocalAppPath & "NVcfg*.exe'.")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The Configs button routes Enter to the same handler a click reaches, which runs the registry
    ''' write and the launch.
    ''' </summary>
    Private Sub cmdConfigs_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdConfigs.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 13 Then 'Ascii code for Enter 
            Call cmdConfigs_CheckStateChanged(cmdConfigs, New System.EventArgs())
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' F1 help for the Configs button. HelpID was set to "ProdCfgMgrBtn" the last time the pointer
    ''' moved over it.
    ''' </summary>
    Private Sub cmdConfigs_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdConfigs.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If

    End Sub

    ''' <summary>
    ''' Same capture-and-raise hover tracking as the other buttons, with the Configs help tag.
    ''' </summary>
    Private Sub cmdConfigs_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdConfigs.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        On Error Resume Next
        HelpID = "ProdCfgMgrBtn"
        If (X < 0) Or (Y < 0) Or (X > cmdConfigs.Width) Or (Y > cmdConfigs.Height) Then
            Call ADVAPI32.ReleaseCapture()
            Call FlattenButton(cmdConfigs)
        Else
            If (ADVAPI32.GetCapture() <> cmdConfigs.Handle.ToInt32) Then
                Call ADVAPI32.SetCapture(cmdConfigs.Handle.ToInt32)
                Call RaiseButton(cmdConfigs)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter on the Docs button calls cmdDocs_CheckStateChanged directly, with a new empty
    ''' EventArgs.
    ''' </summary>
    Private Sub cmdDocs_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdDocs.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 13 Then 'Ascii code for Enter 
            Call cmdDocs_CheckStateChanged(cmdDocs, New System.EventArgs())
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cmdDocs_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdDocs.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If

    End Sub

    ''' <summary>
    ''' Hover tracking for Docs. Because capture is held, a move reported outside the button's
    ''' bounds flattens it and releases the mouse.
    ''' </summary>
    Private Sub cmdDocs_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDocs.MouseMove
        Dim Button As Integer = eventArgs.Button \ &H100000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        On Error Resume Next
        HelpID = "DocsMgrBtn"
        If (X < 0) Or (Y < 0) Or (X > cmdDocs.Width) Or (Y > cmdDocs.Height) Then
            Call ADVAPI32.ReleaseCapture()
            Call FlattenButton(cmdDocs)
        Else
            If (ADVAPI32.GetCapture() <> cmdDocs.Handle.ToInt32) Then
                Call ADVAPI32.SetCapture(cmdDocs.Handle.ToInt32)
                Call RaiseButton(cmdDocs)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter on the Guide button goes through the same direct-call path, without its checked state
    ''' being toggled.
    ''' </summary>
    Private Sub cmdGuide_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmdGuide.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 13 Then 'Ascii code for Enter 
            Call cmdGuide_CheckStateChanged(cmdGuide, New System.EventArgs())
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' F1 on the Guide button opens user help. No MouseMove handler for Guide is shown here that
    ''' would set HelpID for it.
    ''' </summary>
    Private Sub cmdGuide_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmdGuide.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode

        On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call LaunchUserHelp()
        End If

    End Sub

End Class
