''' <summary>
''' Shows the current room's name and, on OK, renames the room's folder and retags the project's
''' pictures with the new name, keeping the room's number.
''' </summary>
Public Class frmRoom

    Private Sub frmRoom_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtRoomName.Text = myRoom.RoomName
    End Sub

    ''' <summary>
    ''' Renames the room folder R_nnnn_&lt;old&gt; to R_nnnn_&lt;new&gt; and moves the project's
    ''' pictures for the room to the new name. frmMain reloads the tree afterwards.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim NewName As String = Trim(txtRoomName.Text)
        Dim OldName As String = myRoom.RoomName

        If NewName = "" Then
            MsgBox("Enter a Name for the room", MsgBoxStyle.Exclamation, "Rename a Room")
            Exit Sub
        End If

        For Each Room As clsRoom In myProperty.Rooms
            ' The room being renamed is skipped, so keeping its own name passes this check.
            If Room.RoomName = NewName And Not Room Is myRoom Then
                MsgBox("A Room with this name already exists. Please choose a different name", MsgBoxStyle.Exclamation, "Rename a Room")
                Exit Sub
            End If
        Next

        Try
            ' The number keeps four digits, so Index 3 and the name Den give R_0003_Den.
            RenameFolder(myRoom.DataPath, myProperty.DataPath & "\R_" & Format(myRoom.Index, "0000") & "_" & NewName)
            ' Pictures are matched by the old name, which is why it was read before the rename.
            For Each myImage As clsImage In colImages
                If myImage.Room = OldName Then myImage.Room = NewName
            Next
            SaveImagesToFile(myProperty.PropertyName)
            WriteLog("Room " & OldName & " renamed to " & NewName)
        Catch ex As Exception
            ' The failure is shown and logged, and the dialog still closes with OK below.
            MsgBox(ex.Message)
            WriteLog("Room Rename failed with error " & ex.Message)
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
