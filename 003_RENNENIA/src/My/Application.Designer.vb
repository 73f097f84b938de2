Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.RENNENIA.frmLogin
        End Sub
    End Class
End Namespace
