' The application framework's startup: Form1 is the main form.
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Complex.Form1
        End Sub
    End Class
End Namespace
