' The application framework's startup: Form1 is the main form.
Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Complex.Form1
        End Sub

        ' Under Mono an exception that a button's handler leaves unhandled ends the program, for
        ' example a box that does not parse; it is shown instead, and the form goes on.
        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            MsgBox(e.Exception.Message)
            e.ExitApplication = False
        End Sub
    End Class
End Namespace
