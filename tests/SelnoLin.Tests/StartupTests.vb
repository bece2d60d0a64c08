''' <summary>
''' Drives the program's startup through real forms on the test thread. It covers registration on
''' first start, the new-version notice, the encrypted social-post token and the exit prompt.
''' Ui.Answer queues dialog answers, which are used in the order dialogs appear; a dialog with no
''' answer left is cancelled. Ui.Dialogs collects each dialog's title and text so the tests can
''' assert what was shown. Ui.Start shows mdiMain and waits until the project list form has a
''' handle.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub FirstStartAsksForRegistrationAndEndsWhenCancelled()
        Ui.Run(Sub()
                   SelnoLin.My.Settings.IsRegistered = False
                   ' The steps are used in order: an empty name typed in the register box, OK on
                   ' the next dialog, then Cancel on the third. The test then expects that
                   ' cancellation to end the program.
                   Ui.Answer(Ui.Type("", "Register"), Ui.Press("OK"), Ui.Press("Cancel"))
                   Dim main As mdiMain = SelnoLin.My.MyProject.Forms.mdiMain
                   main.Show()
                   Ui.WaitFor(Function() main.IsDisposed, "the program to end")
                   Assert.Contains("Register SelnoLin: Enter your Name to register", Ui.Dialogs)
                   Assert.False(SelnoLin.My.Settings.IsRegistered)
               End Sub)
    End Sub

    <Fact>
    Public Sub RegisteringGoesOnToTheProjectListAndIsKept()
        Ui.Run(Sub()
                   SelnoLin.My.Settings.IsRegistered = False
                   ' This answer fills the register form directly and clicks its button, so
                   ' registration succeeds without any input box.
                   Ui.Answer(Sub(f As Form)
                                 CType(f, frmRegister).txtName.Text = "Pat Doe"
                                 CType(f, frmRegister).txtEmail.Text = "pat@example.org"
                                 CType(f, frmRegister).btnRegister.PerformClick()
                             End Sub)
                   Ui.Start()
                   Assert.True(SelnoLin.My.Settings.IsRegistered)
                   Assert.Equal("pat@example.org", SelnoLin.My.Settings.RegisteredEmail)
                   ' Startup is expected to create a log file named by today's date under the data
                   ' folder.
                   Assert.True(File.Exists(myPath & "\Log\" & Format(Now, "yyyy.MM.dd") & ".txt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub NewVersionIsToldOnlyWhenALaterOneIsPublished()
        Ui.Run(Sub()
                   Dim versionFile As String = Path.Combine(myPath, "version.txt")
                   ' VersionUrl points at a local file, so CheckNewVersion reads the published
                   ' version from disk.
                   SelnoLin.My.Settings.VersionUrl = versionFile
                   Dim current As Version = GetType(mdiMain).Assembly.GetName().Version
                   Dim frmR As New frmRegister
                   ' A minor version one above the running assembly must report true. An equal
                   ' version or unparseable text must report false.
                   File.WriteAllText(versionFile, New Version(current.Major, current.Minor + 1, 0, 0).ToString())
                   Assert.True(frmR.CheckNewVersion())
                   File.WriteAllText(versionFile, current.ToString())
                   Assert.False(frmR.CheckNewVersion())
                   File.WriteAllText(versionFile, "not a version")
                   Assert.False(frmR.CheckNewVersion())
                   ' With 99.0 published, a normal start must show the new-version dialog before
                   ' the project list.
                   File.WriteAllText(versionFile, "99.0")
                   Ui.Start()
                   Assert.Contains(Ui.Dialogs, Function(d) d.StartsWith("New Version Available: A later version of SelnoLin is available"))
               End Sub)
    End Sub

    <Fact>
    Public Sub FacebookTokenIsKeptEncryptedAndThePostIsMade()
        Ui.Run(Sub()
                   ' The wall file is deleted first, so the count below sees only the two posts
                   ' made here.
                   Dim wall As String = Path.Combine(Path.GetTempPath(), "FB_Claim_wall.txt")
                   File.Delete(wall)
                   Assert.Equal(0, FaceBookPost())
                   Dim token As String = File.ReadAllText(myPath & "\tkn.tmp")
                   Assert.DoesNotContain("YOUR_FACEBOOK_APP_ID", token)
                   ' The second post must reuse the stored token unchanged, and each post adds one
                   ' line to the wall.
                   Assert.Equal(0, FaceBookPost())
                   Assert.Equal(token, File.ReadAllText(myPath & "\tkn.tmp"))
                   Dim posts As String = File.ReadAllText(wall)
                   Assert.Contains(Environment.UserName & " is using SelnoLin", posts)
                   Assert.Equal(2, posts.Split({"is using SelnoLin"}, StringSplitOptions.None).Length - 1)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheProgramAsksFirst()
        Ui.Run(Sub()
                   Dim main As mdiMain = Ui.Start()
                   ' Answering No must cancel the close and leave the main form alive.
                   Ui.Answer(Ui.Press("No"))
                   main.Close()
                   Assert.False(main.IsDisposed)
                   Assert.Contains("Exit Program: Close SelnoLin?", Ui.Dialogs)
                   Ui.Answer(Ui.Press("Yes"))
                   main.Close()
                   Ui.WaitFor(Function() main.IsDisposed, "the program to close")
               End Sub)
    End Sub

End Class
