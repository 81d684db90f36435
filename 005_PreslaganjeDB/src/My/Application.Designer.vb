Namespace My

    ' The application framework's start (My.MyApplication.Main): opens MainForm.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PreslaganjeDB.MainForm
        End Sub
    End Class
End Namespace
