Public Class frmAbout

    ''' <summary>
    ''' This runs on Shown, replacing the designer placeholders with assembly information.
    ''' </summary>
    Private Sub frmAbout_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        lblVersion.Text = "Version : " & My.Application.Info.Version.ToString
        lblCopyright.Text = My.Application.Info.Copyright
        Label1.Text = My.Application.Info.Title
    End Sub
End Class
