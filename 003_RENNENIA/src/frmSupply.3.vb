' Manages the supplier form's editing state and the document attached to each supplier. A single
' click on the supplier list loads that supplier into read-only fields and leaves Add available.
' The double click that follows it makes the fields editable and enables Update, Delete, Cancel
' and the document menu. The document menu copies a chosen file into the shared Suppliers\Docs
' folder, named after the supplier ID, and replaces the previous file. It then switches the menu
' caption and toolbar image between attach and change/delete. Every routine uses On Error Resume
' Next, so a failing line is skipped silently and the routine carries on.
Option Strict Off
Option Explicit On
Partial Friend Class frmSupply
    Inherits System.Windows.Forms.Form

    Public WithEvents txtSearch As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Leaves every record and document action unavailable, for example while no supplier is being
    ''' edited. Toolbar item 5 is also reset to its attach image and tooltip, so it does not keep a
    ''' stale change/delete look.
    ''' </summary>
    Public Sub DisableButtons()
        On Error Resume Next

        cmdUpdate.Enabled = False
        Toolbar1.Items.Item(1).Enabled = False
        Toolbar1.Items.Item(2).Enabled = False
        Toolbar1.Items.Item(3).Enabled = False
        Toolbar1.Items.Item(4).Enabled = False
        cmdDelete.Enabled = False
        Toolbar1.Items.Item(2).Enabled = False
        cmdCancel.Enabled = False
        cmdDoc.Enabled = False
        Toolbar1.Items.Item(5).Enabled = False
        Toolbar1.Items.Item(5).ImageIndex = 4
        Toolbar1.Items.Item(5).ToolTipText = "Attach Supplier Document"
        Toolbar1.Items.Item(6).Enabled = False
    End Sub

    Public Sub clearallfields()
        On Error Resume Next
        Dim X As Short

        ' Indexes 0 to 21 cover the text boxes that EnableAllFields and DisableAllFields also loop
        ' over; changing the count means changing all three loops.
        For X = 0 To 21
            Text_Renamed(X).Text = ""
        Next X

        cmbType.Text = ""
        cmbSal1.Text = ""
        cmbSal2.Text = ""
        lblID.Text = ""
        txtSearch.Text = ""
        txtNotes.Text = ""

        ' With the fields cleared, no supplier is selected, so attaching a document is switched
        ' off.
        mnuAddDoc.Enabled = False
        Toolbar1.Items.Item(5).Enabled = False
        Toolbar1.Items.Item(5).ImageIndex = 4
        Toolbar1.Items.Item(5).ToolTipText = "Attach Supplier Document"
    End Sub

    Private Sub lstSuppliers_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSuppliers.MouseClick
        On Error Resume Next

        ' A click on empty list space gives -1; without this exit, the Items lookup below would
        ' fail.
        If lstSuppliers.SelectedIndex = -1 Then
            Exit Sub
        End If

        DisableAllFields()

        ' The supplier ID is taken from the selected list entry's text by GetLineArg, not from a
        ' separate key.
        Dim S As String = lstSuppliers.Items(lstSuppliers.SelectedIndex).ToString()
        Dim SupplierID As String = GetLineArg(S, 1)

        ' The document controls are turned off before LoadSupplier runs. Any enabled state found
        ' afterwards, notably on toolbar item 6, was therefore set during the load.
        mnuAddDoc.Enabled = False
        mnuAddDoc.Text = "Attach Supplier Document"

        Toolbar1.Items.Item(5).Enabled = False
        Toolbar1.Items.Item(5).ImageIndex = 4
        Toolbar1.Items.Item(5).ToolTipText = "Attach Supplier Document"

        cmdDoc.Enabled = False
        Toolbar1.Items.Item(6).Enabled = False

        LoadSupplier(SupplierID)

        ' Viewing is read-only, so only Add is offered until the entry is double-clicked.
        cmdUpdate.Enabled = True
        cmdUpdate.Text = "Add"
        Toolbar1.Items.Item(1).Enabled = True
        Toolbar1.Items.Item(3).Enabled = False
        cmdDelete.Enabled = False
        Toolbar1.Items.Item(2).Enabled = False
        cmdCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' WinForms raises MouseClick before DoubleClick, so the supplier is already loaded by the
    ''' handler above when this runs.
    ''' </summary>
    Private Sub lstSuppliers_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSuppliers.DoubleClick
        On Error Resume Next

        If lstSuppliers.SelectedIndex = -1 Then
            Exit Sub
        End If

        EnableAllFields()

        Toolbar1.Items.Item(5).Enabled = True
        cmdUpdate.Enabled = False
        cmdUpdate.Text = "Update"
        Toolbar1.Items.Item(1).Enabled = False
        Toolbar1.Items.Item(3).Enabled = False
        ' Update stays disabled here; Delete and Cancel become available for the open record.
        cmdDelete.Enabled = True
        Toolbar1.Items.Item(2).Enabled = True
        cmdCancel.Enabled = True

        ' Lets pending window messages run before the toolbar state is read below.
        System.Windows.Forms.Application.DoEvents()

        mnuAddDoc.Enabled = True

        ' Toolbar item 6 is taken to mean a document exists. When it is on, the menu offers
        ' change/delete with image 5; when it is off, the menu offers attach with image 4.
        If Toolbar1.Items.Item(6).Enabled = False Then
            mnuAddDoc.Text = "Attach Supplier Document"
            Toolbar1.Items.Item(5).ImageIndex = 4
            Toolbar1.Items.Item(5).ToolTipText = "Attach Supplier Document"
        Else
            mnuAddDoc.Text = "Change/Delete Document"
            Toolbar1.Items.Item(5).ImageIndex = 5
            Toolbar1.Items.Item(5).ToolTipText = "Change/Delete Supplier Document"
        End If
    End Sub

    Public Sub EnableAllFields()
        On Error Resume Next

        Dim X As Short

        'Columns to enable
        For X = 0 To 21
            Text_Renamed(X).[ReadOnly] = False
            ' The system window colour gives editable fields the normal background.
            Text_Renamed(X).BackColor = System.Drawing.SystemColors.Window
        Next X

        cmbType.Enabled = True
        cmbSal1.Enabled = True
        cmbSal2.Enabled = True

        txtNotes.ReadOnly = False
        txtNotes.BackColor = System.Drawing.SystemColors.Window

    End Sub

    Public Sub DisableAllFields()
        On Error Resume Next

        Dim X As Short

        'Columns to disable
        For X = 0 To 21
            Text_Renamed(X).[ReadOnly] = True
            ' Read-only fields get a fixed grey background, the counterpart of the Window colour
            ' set in EnableAllFields.
            Text_Renamed(X).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
        Next X

        cmbType.Enabled = False
        cmbSal1.Enabled = False
        cmbSal2.Enabled = False

        txtNotes.ReadOnly = True
        txtNotes.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)

        mnuAddDoc.Enabled = False
        Toolbar1.Items.Item(5).Enabled = False
        Toolbar1.Items.Item(6).Enabled = False
    End Sub

    Public Sub mnuAddDoc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddDoc.Click
        On Error Resume Next

        Dim Response As MsgBoxResult
        Dim strDestFolder As String
        Dim OldDocument As String
        Dim NewDocument As String

        ' Without edit-parts, administer or engineering-manager rights, the click does nothing and
        ' shows no message.
        If Not (IsUserAllowed(EDIT_PARTS) Or IsUserAllowed(ADMINISTER) Or IsUserAllowed(ENG_MGR)) Then Exit Sub

        strDestFolder = NetworkDrive & "Suppliers\Docs\" & lblID.Text
        ' The wildcard finds whatever file already carries the supplier ID. For ID 12 it searches
        ' Suppliers\Docs\12.*.
        OldDocument = fdir(strDestFolder & ".*")

        ' The mode is chosen from the menu caption, which the double-click handler and this
        ' routine set.
        If InStr(mnuAddDoc.Text, "Change") > 0 Then
            Response = MsgBox("Delete Supplier Document?  (NO to replace with new document)", MsgBoxStyle.YesNoCancel)
            If Response = MsgBoxResult.Cancel Then Exit Sub
            ' The old file is deleted here only for Yes. After No, it is replaced once the new
            ' document has been copied.
            If Response = MsgBoxResult.Yes Then
                DeleteFile(NetworkDrive & "Suppliers\Docs\" & OldDocument, True)
                mnuAddDoc.Text = "&Attach Document"
                mnuAddDoc.Image = ImageList1.Images.Item(4)
                Toolbar1.Items.Item(5).ImageIndex = 4
                Toolbar1.Items.Item(5).ToolTipText = "Attach Document"
                Toolbar1.Items.Item(6).Enabled = False
                Exit Sub
            End If
        Else
            If Not (OldDocument = "") Then
                Response = MsgBox("There is an existing document attached to this Supplier.  Overwrite?", MsgBoxStyle.YesNo)
                If Response = MsgBoxResult.No Then Exit Sub
            End If
        End If

        NewDocument = browsefordoc("Select document for Supplier " & lblID.Text & ", " & Text_Renamed(0).Text & ".")

        If NewDocument = "" Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The new file keeps its own extension. With ID 12, a picked file report.pdf is saved as
        ' Suppliers\Docs\12.pdf.
        strDestFolder = strDestFolder & GetFileExtension(NewDocument)
        ' Err is cleared first, so that under Resume Next a nonzero Err.Number can only come from
        ' the copy.
        Err.Clear()
        CpyFileOverwrite(NewDocument, strDestFolder, True)
        If Err.Number <> 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("The document could not be copied.")
            Exit Sub
        End If
        ' The old file is removed only when its path differs from the new one, compared without
        ' case. For example, 12.docx is deleted when 12.pdf is saved, but an old 12.pdf was
        ' already overwritten by the copy.
        If OldDocument <> "" AndAlso StrComp(NetworkDrive & "Suppliers\Docs\" & OldDocument, strDestFolder, CompareMethod.Text) <> 0 Then
            DeleteFile(NetworkDrive & "Suppliers\Docs\" & OldDocument, True)
        End If
        System.Windows.Forms.Application.DoEvents()
        If System.IO.File.Exists(strDestFolder) Then LaunchFile(strDestFolder)
        Toolbar1.Items.Item(5).Enabled = True

        ' The captions are chosen by whether the copied file actually exists, not by whether the
        ' copy call returned.
        If System.IO.File.Exists(strDestFolder) Then
            mnuAddDoc.Text = "&Change/Delete Document"
            mnuAddDoc.Image = ImageList1.Images.Item(5)
            Toolbar1.Items.Item(5).ImageIndex = 5
            Toolbar1.Items.Item(5).ToolTipText = "&Change/Delete Supplier Document"
            Toolbar1.Items.Item(6).Enabled = True
        Else
            mnuAddDoc.Text = "&Attach Document"
            mnuAddDoc.Image = ImageList1.Images.Item(4)
            Toolbar1.Items.Item(5).ImageIndex = 4
            Toolbar1.Items.Item(5).ToolTipText = "Attach Supplier Document"
            Toolbar1.Items.Item(6).Enabled = False
        End If

        ' Document controls are switched off again before the update handler is invoked, so they
        ' stay off until something re-enables them.
        cmdDoc.Enabled = False
        mnuAddDoc.Enabled = False
        Toolbar1.Items.Item(5).Enabled = False
        Toolbar1.Items.Item(6).Enabled = False
        cmdUpdate_CheckStateChanged(cmdUpdate, New System.EventArgs())
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        On Error Resume Next
        Me.Close()
    End Sub

End Class
