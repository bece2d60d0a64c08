''' <summary>
''' Hosts the program's child windows and runs its startup sequence once the window is first shown.
''' Startup loads settings, carries settings forward once when the NewVersion flag is set, and
''' requires registration through a dialog, disposing the window if the user is still unregistered
''' afterwards. It then reports a newer version, warns when offline and, unless Shift is held, runs
''' the wall-post routine, whose result 2 also ends the program. Only then does it open the project
''' list and prepare the log folder, pruning old logs and naming today's log file. Closing asks for
''' confirmation and cancels on No or Cancel.
''' </summary>
Public Class mdiMain

    Private Sub mdiMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        WriteLog("Program Closed")
    End Sub

    Private Sub mdiMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MsgBox("Close SelnoLin?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Exit Program") = MsgBoxResult.Yes Then

        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub mdiMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Text = My.Application.Info.Title

        mySettings.Load()

        'check for new version
        If My.Settings.NewVersion = True Then
            My.Settings.Upgrade()
            My.Settings.NewVersion = False
            My.Settings.Save()
        End If

        Dim frmR As New frmRegister
        If My.Settings.IsRegistered = False Then
            frmR.ShowDialog()
            If My.Settings.IsRegistered = False Then
                Me.Dispose()
                Return
            End If
        End If

        If frmR.CheckNewVersion Then
            MsgBox("A later version of SelnoLin is available" + vbCrLf + "For details visit www.cyrenex.org", MsgBoxStyle.Information, "New Version Available")
        End If

        Try
            frmR.Dispose()
        Catch ex As Exception

        End Try

        OnlineCheck()


        If My.Computer.Keyboard.ShiftKeyDown = False Then
            Select Case FaceBookPost()
                Case 0

                Case 1

                Case 2
                    Me.Dispose()
                    Return
            End Select
        End If

        ShowProjects()

        'setup log system
        CreateFolder(myPath)
        CreateFolder(myPath + "\Log")
        DeleteOldLogs(myPath + "\Log")
        LogPath = myPath + "\Log\" + Format(Now(), "yyyy.MM.dd") + ".txt"
        WriteLog("Program started. Version " & My.Application.Info.Version.ToString)
    End Sub

    Public Sub ShowProjects()
        Dim t As New frmProject
        t.MdiParent = Me
        t.Show()
    End Sub

    Public Sub LoadProject(ByVal EditNew As Boolean)
        Dim t As New frmMain
        t.EditNew = EditNew
        t.MdiParent = Me
        t.Show()
    End Sub
End Class
