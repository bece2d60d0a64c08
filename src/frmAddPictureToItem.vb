' Shows the current room's pictures that no item in that room uses yet as a grid of thumbnails,
' and lets the user pick one or take them all. DisplayPictures builds one white panel per usable
' file, each holding a PictureBox whose Tag is the file path. Clicking highlights a panel by
' setting its BackColor to SelectedColor, and that colour is the only record of what is selected.
' btnOK_Click reads the highlight into SelectedImagePath, and each button reports its choice
' through DialogResult. Hovering a thumbnail opens the zoom box when settings allow it, and
' closing the form disposes the thumbnail bitmaps.
Imports System.IO

Public Class frmAddPictureToItem

    ''' <summary>
    ''' SelectImage, SelectedImages and btnOK_Click all compare panel BackColor against this value
    ''' to find the selection.
    ''' </summary>
    Private SelectedColor As Color = Color.Blue
    ''' <summary>
    ''' Read by the caller after the dialog closes; it is empty, a single path, or several paths
    ''' joined with "|" in panel order.
    ''' </summary>
    Public SelectedImagePath As String = ""
    Private c_zoomBox As New ZoomBox()

    Private Sub DisplayPictures()

        Dim myImage As clsImage
        pnlFlow.Controls.Clear()

        ' Only images whose Room equals the current room name are considered, and each is skipped
        ' if any item in that room has the same PictureFile path, compared as exact strings.
        For Each myImage In colImages
            If myImage.Room = myRoom.RoomName Then
                Dim EverythingOK As Boolean = False
                Dim myExtension As String
                Dim myItem As clsItem
                Dim AlreadyUsed As Boolean = False
                For Each myItem In myRoom.colItems
                    If myItem.PictureFile = myImage.Path Then
                        AlreadyUsed = True
                        Exit For
                    End If
                Next
                If AlreadyUsed = False Then
                    Try
                        ' For example, "photo.JPEG" gives the extension ".JPEG", then "JPEG",
                        ' which is accepted; any exception in this block, such as an unreadable
                        ' file, silently skips the image.
                        Dim fi As New System.IO.FileInfo(myImage.Path)
                        myExtension = Replace(fi.Extension, ".", "")
                        Select Case UCase(myExtension)
                            Case "JPG", "JPEG", "PNG", "GIF"
                                EverythingOK = True
                        End Select

                        If EverythingOK Then

                            Dim mypanel As New Panel()
                            mypanel.BorderStyle = BorderStyle.FixedSingle
                            mypanel.Width = 126
                            mypanel.Height = 100
                            mypanel.BackColor = Color.White
                            ' The panel Tag holds the image Sequence; nothing in this form reads
                            ' it back.
                            mypanel.Tag = myImage.Sequence
                            AddHandler mypanel.Click, AddressOf SelectImage
                            Dim mypicture As New PictureBox()
                            ' The name "PictureBox" is how btnOK_Click and the closing handler
                            ' find the thumbnail inside each panel.
                            mypicture.Name = "PictureBox"
                            ' 7+112+7 = 126 and 5+90+5 = 100, so a white margin surrounds the
                            ' picture, and that margin shows the selection colour.
                            mypicture.SetBounds(7, 5, 112, 90)
                            mypicture.SizeMode = PictureBoxSizeMode.Zoom
                            Dim fsThumbnail As New FileStream(fi.FullName, FileMode.Open, FileAccess.Read)
                            Try
                                ' A copy is shown, which no longer needs the stream once it is
                                ' closed; the stream is closed even when the file is no image.
                                Using myStreamImage As Image = Image.FromStream(fsThumbnail)
                                    mypicture.Image = New Bitmap(myStreamImage)
                                End Using
                            Finally
                                fsThumbnail.Close()
                            End Try
                            fsThumbnail = Nothing
                            ' The path in Tag is what btnOK_Click returns and what the zoom box is
                            ' given.
                            mypicture.Tag = myImage.Path
                            ' Both the panel and its picture handle Click, so clicking either one
                            ' highlights the same panel.
                            AddHandler mypicture.Click, AddressOf SelectImage
                            AddHandler mypicture.MouseEnter, AddressOf ShowZoom
                            AddHandler mypicture.mouseleave, AddressOf HideZoom
                            mypanel.Controls.Add(mypicture)
                            pnlFlow.Controls.Add(mypanel)

                        End If

                    Catch
                    End Try
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts highlighted panels; because SelectImage clears the others first, the count is 0 or 1.
    ''' </summary>
    Private Function SelectedImages() As Integer

        Dim Counter As Integer = 0
        For Each myControl As Control In pnlFlow.Controls
            If myControl.BackColor = SelectedColor Then
                Counter += 1
            End If
        Next
        Return Counter

    End Function

    Private Sub SelectImage(ByVal sender As Object, ByVal e As EventArgs)

        ' highlights a thumbnail to show it is selected

        Try
            ' Every highlight is cleared before setting a new one, so at most one panel is
            ' highlighted at a time.
            For Each myControl As Control In pnlFlow.Controls
                If myControl.BackColor = SelectedColor Then
                    myControl.BackColor = Color.White
                End If
            Next

            ' A PictureBox sender highlights its parent panel; any other sender is the panel
            ' itself. These late-bound calls on Object are why errors are caught.
            If sender.GetType.Name = "PictureBox" Then
                If CType(sender.parent.backcolor, Color) <> SelectedColor Then
                    sender.parent.backcolor = SelectedColor
                Else
                    sender.parent.backcolor = Color.White
                End If
            Else
                If CType(sender.backcolor, Color) <> SelectedColor Then
                    sender.backcolor = SelectedColor
                Else
                    sender.backcolor = Color.White
                End If
            End If

        Catch
            ' display is no big deal
        End Try

    End Sub

    Private Sub frmAddPictureToItem_formclosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' free up thumbnail memory
        For Each myControl As Control In pnlFlow.Controls
            For Each mySubControl As Control In myControl.Controls
                If mySubControl.Name = "PictureBox" Then
                    Dim myPicture As PictureBox = mySubControl
                    ' These bitmaps are the copies made in DisplayPictures.
                    myPicture.Image.Dispose()
                End If
            Next
        Next

    End Sub

    Private Sub frmAddPictureToItem_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        DisplayPictures()
        ' No panel is added when every room picture is already used, has another file type or
        ' fails to load; hiding chkAddAll then leaves nothing to add.
        If pnlFlow.Controls.Count = 0 Then
            lblHeading.Text = "All pictures assigned to this room have been allocated to items"
            chkAddAll.Visible = False
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        SelectedImagePath = ""
        ' Add all ignores the highlight; for example, thumbnails a.jpg and b.png give
        ' "a.jpg|b.png". Yes tells the caller several paths may follow.
        If chkAddAll.Checked Then
            For Each myControl As Control In pnlFlow.Controls
                For Each mySubControl As Control In myControl.Controls
                    If mySubControl.Name = "PictureBox" Then
                        Dim myPicture As PictureBox = mySubControl
                        If SelectedImagePath.Length = 0 Then
                            SelectedImagePath = myPicture.Tag
                        Else
                            SelectedImagePath &= "|" & myPicture.Tag
                        End If
                    End If
                Next
            Next
            DialogResult = Windows.Forms.DialogResult.Yes
        Else
            ' The highlighted panel's path is returned with OK; when nothing is highlighted the
            ' path stays empty and the result is Cancel.
            For Each myControl As Control In pnlFlow.Controls
                If myControl.BackColor = SelectedColor Then
                    For Each mySubControl As Control In myControl.Controls
                        If mySubControl.Name = "PictureBox" Then
                            Dim myPicture As PictureBox = mySubControl
                            SelectedImagePath = myPicture.Tag
                            Exit For
                        End If
                    Next
                End If
            Next
            If SelectedImagePath.Length > 0 Then
                DialogResult = Windows.Forms.DialogResult.OK
            Else
                DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' No tells the caller to remove the picture; SelectedImagePath is not set here.
        DialogResult = Windows.Forms.DialogResult.No
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub ShowZoom(ByVal sender As Object, ByVal e As EventArgs)
        ' Sender is the thumbnail, so its Tag is the file path and its Width (112) is passed on
        ' with this form; failures are ignored.
        If mySettings.ZoomPictures = False Then Exit Sub

        Try
            c_zoomBox.DisplayImage(sender.tag, "", Me, sender.Width, 2)
        Catch
        End Try
    End Sub
    Private Sub HideZoom(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Errors while hiding the zoom box are ignored so that leaving a thumbnail never
            ' raises an error.
            c_zoomBox.Hide()
        Catch
        End Try
    End Sub
End Class
