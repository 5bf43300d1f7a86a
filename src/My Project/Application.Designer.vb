Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Reticule.Reticule
        End Sub
    End Class
End Namespace
