Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Virtual_Installer.Main
        End Sub
    End Class
End Namespace
