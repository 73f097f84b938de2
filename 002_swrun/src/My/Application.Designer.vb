Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.swrun.Form2
        End Sub
    End Class
End Namespace
