Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' The framework's default instance of frmMain becomes the startup form.
            Me.MainForm = Global.MakeOnf.frmMain
        End Sub
    End Class
End Namespace
