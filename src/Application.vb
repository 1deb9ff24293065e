Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' The default instance of MainForm becomes the startup form.
            Me.MainForm = Global.Spielerliste.MainForm
        End Sub
    End Class
End Namespace
