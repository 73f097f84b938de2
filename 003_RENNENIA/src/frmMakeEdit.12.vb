' Partial form code that handles a menu command to export a sourcing options report for the open
' BOM. It asks for a build quantity, lets the user choose an output file, and saves that file's
' folder to the registry for next time. It then clears any existing file and picks the output
' format from the file's extension. The report is written by PDM1.ExportSourcingOptions.
Partial Friend Class frmMakeEdit
    Inherits System.Windows.Forms.Form
#Region "Dimensions"

#End Region

#Region "Menus"
    Private Sub mnuSource_Click(sender As Object, e As EventArgs) Handles mnuSource.Click
        On Error GoTo ExportError
        Dim quantity As Integer
        Dim delimiter As String
        Dim result As DialogResult
        Dim fileName As String
        Dim isExcel As Boolean = False
        delimiter = PDM1.TB
        fileName = ""
        ' Val reads only the leading number, so "12abc" gives 12. A cancelled or non-numeric entry
        ' gives 0, which ends the export below.
        quantity = CInt(Val(InputBox("Enter quantity to build/buy:")))
        If quantity = 0 Then
            Exit Sub
        End If
        PDM1.DeleteFile(PDM1.LocalDataPath & "tempcond.BOM", True)
        If Trim(PDM1.LastExportPath) = "" Then
            PDM1.LastExportPath = PDM1.LocalDataPath
        End If
        diaImportSave.Title = "Select Sourcing Options report name and path for " & PDM1.DisplayPN(PDM1.OpenBOMKey)
        diaImportSave.InitialDirectory = PDM1.LastExportPath
        diaImportSave.Filter = "Excel Files (*.XLS)|*.XLS|Tab Delimited Files (*.TXT)|*.TXT|Comma Seperated Variable files (*.CSV)|*.CSV"
        diaImportSave.FileName = "SrcOpts"
        result = diaImportSave.ShowDialog()
        If diaImportSave.FileName = "" Or result = DialogResult.Cancel Then
            Exit Sub
        End If
        fileName = diaImportSave.FileName
        PDM1.LastExportPath = PDM1.getpathfromfile(fileName)
        ADVAPI32.RegSetValue("HKEY_CURRENT_USER\SOFTWARE\Belvofen\rennenia", "LastExportPath", PDM1.LastExportPath)
        If System.IO.File.Exists(fileName) Then
            PDM1.DeleteFile(fileName, False)
        End If
        ' A file that survives the delete is treated as locked, and the export stops.
        If System.IO.File.Exists(fileName) Then
            MsgBox("ERROR - Can't write to file '" & fileName & "' as it may be in use.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' The last three characters of the name are compared without regard to case. CSV switches
        ' to commas, and XLS sets the Excel flag. Any other extension keeps the PDM1.TB delimiter.
        If UCase(Strings.Right(fileName, 3)) = "CSV" Then
            delimiter = ","
        Else
            If UCase(Strings.Right(fileName, 3)) = "XLS" Then
                isExcel = True
            End If
        End If
        PDM1.ExportSourcingOptions(PDM1.OpenBOMKey, fileName, quantity, isExcel, True, delimiter)
        Exit Sub
' Any runtime error in this handler lands here. fileName is empty if the failure came before the
' dialog.
ExportError:
        MsgBox("ERROR - Sourcing Options report '" & fileName & "' was not written: " & Err.Description, MsgBoxStyle.OkOnly)
    End Sub
#End Region

End Class
