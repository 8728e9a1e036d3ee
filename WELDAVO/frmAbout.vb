''' <summary>
''' On load, puts the resource title in caption and label and shows the application version.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.Text.Titel
        LblTitel.Text = My.Resources.Text.Titel
        LblVersion.Text = My.Application.Info.Version.ToString
    End Sub

End Class
