Public Class AboutForm

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The version is shown as the main window's title shows it, for example "v1.0".
        lblName.Text &= "v" & My.Application.Info.Version.ToString(2)
    End Sub
End Class
