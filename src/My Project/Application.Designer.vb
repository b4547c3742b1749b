Namespace My

    Partial Friend Class MyApplication

        ' The start: My.Application's Main opens SpaPDir as the main window.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SPA942.SpaPDir
        End Sub

    End Class

End Namespace
