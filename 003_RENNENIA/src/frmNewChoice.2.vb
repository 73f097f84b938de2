Option Strict Off
Option Explicit On
Partial Friend Class frmNewChoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a document type is picked: the new document's path for that type and extension goes
    ''' to newdocfilepath, lblFilePath and the clipboard (Option1's text tells the user to paste it
    ''' into the application's Save As), and launching is offered. The template choice is offered
    ''' when the default document of that type exists (the "DEF" part number, as frmConfig keeps it).
    ''' </summary>
    Private Sub setnewdoctarget()
        On Error Resume Next
        newdocfilepath = makenewtarget(newdocindex, newdocappid, CurrentKey, doc(newdocindex, newdocappid, newdocext))
        lblFilePath.Text = newdocfilepath
        lblFilePath.Enabled = True
        lblFilePath.Visible = True
        My.Computer.Clipboard.SetText(newdocfilepath)
        Option1.Enabled = True
        If IO.File.Exists(getpath(newdocindex, newdocappid, "DEF") & "DEF" & doc(newdocindex, newdocappid, newdocext)) Then
            Option3.Enabled = True
            lblTemplate.Enabled = True
        End If
    End Sub
End Class
