Public Class frmRegister

    ''' <summary>
    ''' Keeps the name and e-mail address beside IsRegistered. Cancel closes the form unregistered,
    ''' which ends the program.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click

        If Trim(txtName.Text) = "" Then
            MsgBox("Enter your Name to register", MsgBoxStyle.Exclamation, "Register SelnoLin")
            Exit Sub
        End If
        If Trim(txtEmail.Text) = "" Then
            MsgBox("Enter your E-mail address to register", MsgBoxStyle.Exclamation, "Register SelnoLin")
            Exit Sub
        End If

        My.Settings.RegisteredName = Trim(txtName.Text)
        My.Settings.RegisteredEmail = Trim(txtEmail.Text)
        My.Settings.IsRegistered = True
        My.Settings.Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' True when the version number published at My.Settings.VersionUrl is later than this
    ''' program's. Any failure, such as no network or bad text, gives False.
    ''' </summary>
    Public Function CheckNewVersion() As Boolean

        Try
            Using myClient As New System.Net.WebClient
                Dim myVersion As New Version(Trim(myClient.DownloadString(My.Settings.VersionUrl)))
                Return myVersion > My.Application.Info.Version
            End Using
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
