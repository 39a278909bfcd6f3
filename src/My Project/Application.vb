Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Names frmMain's default instance as the form the application starts with.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Client_XNA.frmMain
        End Sub
    End Class
End Namespace
