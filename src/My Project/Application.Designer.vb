Namespace My
    ' The application framework's start: Form1 is the main form.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Mp3Slave.Form1
        End Sub
    End Class
End Namespace
