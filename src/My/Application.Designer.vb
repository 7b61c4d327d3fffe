Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Electroscope.ScopeForm
        End Sub
    End Class
End Namespace
