''' <summary>
''' Shows the project's pictures as a grid of thumbnail panels, where the user selects pictures,
''' renames them, assigns them to a room and deletes them. DisplayImages builds one panel per
''' picture from colImages, and each panel carries its data in Tag values that the handlers read
''' back. Selection is shared state kept only in each panel's BackColor, and SelectedImages recounts
''' it, keeps the checkboxes in step and drives whether Delete and the room box are enabled. Every
''' change is saved with SaveImagesToFile, reread with LoadImagesFromFile and redrawn with
''' DisplayImages, in that order.
''' </summary>
Public Class frmPictures
    ''' <summary>
    ''' One zoom box is reused for every thumbnail; ShowZoom fills and shows it and HideZoom hides
    ''' it.
    ''' </summary>
    Dim c_zoomBox As New ZoomBox
    ''' <summary>
    ''' Sequence tag of the panel last selected by a click, used as the anchor for Shift-click
    ''' ranges; 0 means no anchor, so a Shift-click then toggles like a Ctrl-click.
    ''' </summary>
    Dim LastSelectedImage As Integer = 0
    ''' <summary>
    ''' A panel counts as selected exactly when its BackColor equals this color; unselected panels
    ''' are white.
    ''' </summary>
    Dim SelectedColor As Color = Color.Blue
    Dim colMacroNotes As New Collection

    Private Sub frmPictures_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'check to see if they have not been assigned to a room yet
        Dim MyImage As clsImage
        ' The loop stops at the first unassigned picture, so the warning appears once; it does not
        ' cancel the close.
        For Each MyImage In colImages
            If Trim(MyImage.Room).Length = 0 Then
                MsgBox("One or more pictures have not been assigned to a room. Pictures cannot be used in a project until they have been assigned", MsgBoxStyle.Exclamation, "Warning")
                Exit For
            End If
        Next
        'close any open image files
        Try
            Dim childControl As Control
            Dim grandchildControl As Control
            ' Each thumbnail's bitmap is found through the child named "PictureBox" and released;
            ' any error ends this loop silently.
            For Each childControl In pnlFlow.Controls
                For Each grandchildControl In childControl.Controls
                    If grandchildControl.Name = "PictureBox" Then
                        Dim PictureBox1 As PictureBox = grandchildControl
                        PictureBox1.Image.Dispose()
                    End If
                Next
            Next
        Catch
        End Try
    End Sub

    Private Sub frmPictures_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+A selects every panel by color only; SelectedImages then ticks the matching
        ' checkboxes and returns the count for the button state.
        If e.Control And e.KeyCode = Keys.A Then
            Dim Ctrl As Control
            Try
                For Each Ctrl In pnlFlow.Controls
                    Ctrl.BackColor = SelectedColor
                Next
            Catch
            End Try
            If SelectedImages() > 0 Then
                btnDelete.Enabled = True
                cboRoom.Enabled = True
            Else
                btnDelete.Enabled = False
                cboRoom.Enabled = False
            End If
        End If
        ' In a title box these keys edit the text and delete no picture.
        If TypeOf ActiveControl Is TextBox Then Exit Sub
        ' Ctrl+X and Delete both go through DeleteImages, which asks for confirmation first.
        If e.Control And e.KeyCode = Keys.X Then
            DeleteImages()
        End If
        If e.KeyCode = Keys.Delete Then
            DeleteImages()
        End If
    End Sub

    Private Sub frmPictures_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps Close and Refresh 100 pixels from the right edge and leaves pnlFlow a 50-pixel
        ' margin below the menu; every resize rebuilds all thumbnails, which rereads each file and
        ' clears the selection.
        btnClose.Left = Me.Width - 100
        btnRefresh.Left = btnClose.Left
        pnlFlow.Height = Me.Height - pnlMenu.Height - 50
        DisplayImages()
    End Sub

    Private Sub frmPictures_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Text = "Add Pictures to Project - " & myProperty.PropertyName

        'make sure directory exists for pictures
        Try
            ' Pictures live in a folder named "P_" plus the property name under myPath; it is
            ' created on first show, and a failure to create it is ignored.
            If Not IO.Directory.Exists(myPath & "\" & "P_" & myProperty.PropertyName) Then
                IO.Directory.CreateDirectory(myPath & "\" & "P_" & myProperty.PropertyName)
            End If
        Catch ex As Exception

        End Try
        'load images
        LoadImagesFromFile(myProperty.PropertyName)
        ' The loaded list is written straight back before it is drawn.
        SaveImagesToFile(myProperty.PropertyName)
        DisplayImages()
        ' Index 0 leaves hover zoom off, because ShowZoom returns for any index below 1.
        cboSize.SelectedIndex = 0

        If SelectedImages() > 0 Then
            btnDelete.Enabled = True
            cboRoom.Enabled = True
        Else
            btnDelete.Enabled = False
            cboRoom.Enabled = False
        End If

        PopulateRooms()
    End Sub

    Private Sub PopulateRooms()
        Dim MyRoom As clsRoom
        ' Items are room-name strings; cboRoom_SelectedIndexChanged stores the chosen string in
        ' each selected image's Room.
        cboRoom.Items.Clear()
        For Each MyRoom In myProperty.Rooms
            cboRoom.Items.Add(MyRoom.RoomName)
        Next
    End Sub

    Private Sub DisplayImages()
        'clear out the screen, releasing the panels and pictures shown before
        For Each MyOldPanel As Control In pnlFlow.Controls.Cast(Of Control)().ToList()
            CType(MyOldPanel.Controls("PictureBox"), PictureBox).Image.Dispose()
            MyOldPanel.Dispose()
        Next
        pnlFlow.Controls.Clear()

        'now add the images

        Dim MyImage As clsImage
        Dim MyFile As IO.FileInfo
        Dim MyStream As IO.FileStream
        Dim MyIm As Image
        Dim MyPanel As Panel
        Dim MyPictureBox As PictureBox
        Dim MyCheckBox As CheckBox
        Dim MyTextBox As TextBox
        Dim MyLabel As Label
        Dim MySizeLabel As Label
        Dim strType As String
        Try
            For Each MyImage In colImages
                ' Each picture has its own Try, so a missing or unreadable file drops only that
                ' thumbnail, while lblCount below still counts the whole collection.
                Try
                    MyFile = New IO.FileInfo(MyImage.Path)
                    strType = Replace(MyFile.Extension, ".", "")
                    ' Only these four extensions, in any case, get a panel; any other file is left
                    ' out silently.
                    Select Case UCase(strType)
                        Case "JPG", "JPEG", "PNG", "GIF"
                            'image type supported by .net library

                            'create the panel with the picture and text boxes on it
                            MyPanel = New Panel
                            MyPanel.BorderStyle = BorderStyle.FixedSingle
                            MyPanel.Width = 315
                            MyPanel.Height = 100
                            MyPanel.BackColor = Color.White
                            ' The panel Tag is the picture's sequence number, compared in
                            ' Shift-click ranges and used to look the picture up in colImages.
                            MyPanel.Tag = MyImage.Sequence
                            AddHandler MyPanel.Click, AddressOf SelectImage

                            'create the picture box
                            MyPictureBox = New PictureBox
                            MyPictureBox.Name = "PictureBox"
                            MyPictureBox.SetBounds(17, 5, 112, 90)
                            MyPictureBox.SizeMode = PictureBoxSizeMode.Zoom
                            MyStream = New IO.FileStream(MyFile.FullName, IO.FileMode.Open, IO.FileAccess.Read)
                            Try
                                ' A copy is shown, which no longer needs the stream once it is
                                ' closed; the stream is closed even when the file is no image.
                                Using myStreamImage As Image = Image.FromStream(MyStream)
                                    MyPictureBox.Image = New Bitmap(myStreamImage)
                                End Using
                            Finally
                                MyStream.Close()
                            End Try
                            MyStream = Nothing
                            ' The Tag packs the full path and title around "|"; ShowZoom,
                            ' EditImage and DeleteImages split it and take the path as part 0, and
                            ' TitleChanged turns any "|" typed into a title into a space.
                            MyPictureBox.Tag = MyFile.FullName & "|" & MyImage.Title
                            AddHandler MyPictureBox.MouseEnter, AddressOf ShowZoom
                            AddHandler MyPictureBox.MouseLeave, AddressOf HideZoom
                            AddHandler MyPictureBox.Click, AddressOf SelectImage
                            AddHandler MyPictureBox.DoubleClick, AddressOf EditImage
                            MyPanel.Controls.Add(MyPictureBox)

                            'create the checkbox
                            MyCheckBox = New CheckBox
                            MyCheckBox.Text = ""
                            MyCheckBox.SetBounds(0, 0, 15, 15)
                            ' The checkbox mirrors the panel's selection: ticking it recolors the
                            ' panel through ImageCheckSelected, and SelectedImages sets it from
                            ' the color.
                            AddHandler MyCheckBox.CheckedChanged, AddressOf ImageCheckSelected
                            MyPanel.Controls.Add(MyCheckBox)

                            'create the title
                            MyTextBox = New TextBox
                            MyPanel.Controls.Add(MyTextBox)
                            MyTextBox.SetBounds(137, 5, 163, 20)
                            ' A title holds at most 50 characters and is saved when the box has
                            ' been validated on losing focus.
                            MyTextBox.MaxLength = 50
                            MyTextBox.Text = MyImage.Title
                            ' Carries the sequence number so TitleChanged can find the picture in
                            ' colImages.
                            MyTextBox.Tag = MyImage.Sequence
                            MyTextBox.BackColor = Color.LightYellow
                            AddHandler MyTextBox.Validated, AddressOf TitleChanged

                            'create the room label
                            MyLabel = New Label
                            MyPanel.Controls.Add(MyLabel)
                            ' A blank or all-space room shows red warning text, the same test
                            ' FormClosing uses for its warning.
                            If Trim(MyImage.Room).Length = 0 Then
                                MyLabel.Text = "No room assigned"
                                MyLabel.ForeColor = Color.Red
                            Else
                                MyLabel.Text = MyImage.Room
                                MyLabel.ForeColor = Color.Black
                            End If
                            MyLabel.SetBounds(137, 25, 163, 20)
                            MyLabel.TextAlign = ContentAlignment.MiddleLeft

                            'create the sequence number
                            MyLabel = New Label
                            MyPanel.Controls.Add(MyLabel)
                            MyLabel.Text = MyImage.Sequence
                            MyLabel.SetBounds(253, 80, 50, 20)
                            MyLabel.TextAlign = ContentAlignment.MiddleRight

                            'create the file size label
                            MySizeLabel = New Label
                            MyPanel.Controls.Add(MySizeLabel)
                            ' The full image is loaded a second time only to measure it; the
                            ' format gives thousands separators and no decimals, e.g. 1234 shows
                            ' "1,234 KB", and the image is disposed right after.
                            MyIm = LoadOriginalImage(MyFile.FullName)
                            MySizeLabel.Text = Format(ImageSize(MyIm), "###,##0") & " KB"
                            MySizeLabel.SetBounds(137, 80, 50, 20)
                            MySizeLabel.TextAlign = ContentAlignment.MiddleLeft
                            MyIm.Dispose()
                            MyIm = Nothing

                            pnlFlow.Controls.Add(MyPanel)
                    End Select
                Catch
                End Try
            Next
        Catch ex As Exception

        End Try

        lblCount.Text = colImages.Count & " pictures"

        ' Every panel was just created white, so this branch always disables Delete and the room
        ' box after a rebuild.
        If SelectedImages() > 0 Then
            btnDelete.Enabled = True
            cboRoom.Enabled = True
        Else
            btnDelete.Enabled = False
            cboRoom.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Counts panels colored SelectedColor and sets each panel's checkbox to match, so callers can
    ''' change the selection by color alone and call this to resync. A changed Checked raises
    ''' CheckedChanged, so ImageCheckSelected runs for that panel and applies the same color again.
    ''' </summary>
    Private Function SelectedImages() As Integer
        Dim ChildControl As Control
        Dim GrandchildControl As Control
        Dim intCounter As Integer = 0
        Dim GrandchildCheckBox As CheckBox
        For Each ChildControl In pnlFlow.Controls
            For Each GrandchildControl In ChildControl.Controls
                ' The checkbox is found by its type name; the picture box is found elsewhere by
                ' its Name.
                If GrandchildControl.GetType.Name = "CheckBox" Then
                    If ChildControl.BackColor = SelectedColor Then
                        intCounter = intCounter + 1
                        GrandchildCheckBox = GrandchildControl
                        GrandchildCheckBox.Checked = True
                    Else
                        GrandchildCheckBox = GrandchildControl
                        GrandchildCheckBox.Checked = False
                    End If
                End If
            Next
        Next
        Return intCounter
    End Function

    ''' <summary>
    ''' The sender is a panel or its picture box; for a picture box the parent panel carries the
    ''' selection and the sequence tag.
    ''' </summary>
    Private Sub SelectImage(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ChildControl As Control
        Dim SenderColor As Color
        Dim ControlColor As Color
        Dim intTag As Integer
        Try
            ' A plain click clears every selection first, so the clicked panel ends up selected
            ' alone even if it was selected before; Ctrl skips the clearing so the click below
            ' toggles.
            If Not My.Computer.Keyboard.CtrlKeyDown And Not My.Computer.Keyboard.ShiftKeyDown Then
                If SelectedImages() > 0 Then
                    'unselect everything
                    For Each ChildControl In pnlFlow.Controls
                        If ChildControl.BackColor = SelectedColor Then
                            ChildControl.BackColor = Color.White
                        End If
                    Next
                End If
            End If

            ' Example: with anchor 3, Shift-clicking panel 7 clears the selection, selects panels
            ' tagged 3 through 7 inclusive and moves the anchor to 7; Shift-clicking panel 2 next
            ' then selects 2 through 7.
            If My.Computer.Keyboard.ShiftKeyDown And LastSelectedImage > 0 Then
                'select between here and last selected image

                'unselect everything first
                For Each ChildControl In pnlFlow.Controls
                    If ChildControl.BackColor = SelectedColor Then
                        ChildControl.BackColor = Color.White
                    End If
                Next

                'now select the correct images
                intTag = 0
                If sender.GetType.Name = "PictureBox" Then
                    intTag = sender.parent.tag
                Else
                    intTag = sender.tag
                End If
                ' The Tag comparisons below are late-bound against the sequence values stored on
                ' each panel.
                If intTag > LastSelectedImage Then
                    For Each ChildControl In pnlFlow.Controls
                        If ChildControl.Tag >= LastSelectedImage And ChildControl.Tag <= intTag Then
                            ChildControl.BackColor = SelectedColor
                        End If
                    Next
                Else
                    For Each ChildControl In pnlFlow.Controls
                        If ChildControl.Tag <= LastSelectedImage And ChildControl.Tag >= intTag Then
                            ChildControl.BackColor = SelectedColor
                        End If
                    Next
                End If
                LastSelectedImage = intTag
            Else
                If sender.GetType.Name = "PictureBox" Then
                    'get parent's color instead
                    SenderColor = sender.parent.backcolor
                    ' Only selecting a panel sets the anchor; deselecting leaves it where it was.
                    If SenderColor <> SelectedColor Then
                        sender.parent.backcolor = SelectedColor

                        LastSelectedImage = sender.parent.tag
                    Else
                        sender.parent.backcolor = Color.White
                    End If
                Else
                    'get their color
                    ControlColor = sender.backcolor
                    If ControlColor <> SelectedColor Then
                        sender.backcolor = SelectedColor
                        LastSelectedImage = sender.tag
                    Else
                        sender.backcolor = Color.White
                    End If
                End If
            End If
        Catch
        End Try

        ' Any error above is swallowed, and the button state is refreshed either way.
        If SelectedImages() > 0 Then
            btnDelete.Enabled = True
            cboRoom.Enabled = True
        Else
            btnDelete.Enabled = False
            cboRoom.Enabled = False
        End If
    End Sub

    Private Sub ImageCheckSelected(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Checkbox changes from the user, from chkAll and from SelectedImages all land here and
        ' recolor the panel.
        If sender.checked Then
            sender.parent.backcolor = SelectedColor
        Else
            sender.parent.backcolor = Color.White
        End If

        If SelectedImages() > 0 Then
            btnDelete.Enabled = True
            cboRoom.Enabled = True
        Else
            btnDelete.Enabled = False
            cboRoom.Enabled = False
        End If
    End Sub

    Private Sub ShowZoom(ByVal sender As Object, ByVal e As System.EventArgs)
        If cboSize.SelectedIndex < 1 Then Exit Sub
        Try
            ' The Tag "path|title" is split and both parts go to the zoom box with the thumbnail
            ' width and the chosen size index.
            Dim strParts() As String = Split(sender.tag, "|")
            c_zoomBox.DisplayImage(strParts(0), strParts(1), Me, sender.Width, cboSize.SelectedIndex)
        Catch

        End Try
    End Sub

    Private Sub HideZoom(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            c_zoomBox.Hide()
        Catch

        End Try
    End Sub

    Private Sub EditImage(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strParts() As String
        Try
            strParts = Split(sender.tag, "|")
            ' Process.Start with a file path opens the picture in the program Windows associates
            ' with its type.
            Process.Start(strParts(0))
        Catch

        End Try
    End Sub

    Private Sub TitleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim MyImage As clsImage
            ' The text box Tag is the sequence number; every validated title rewrites the whole
            ' list file.
            MyImage = colImages.Item(sender.tag)
            MyImage.Title = Replace(sender.text, "|", " ")
            SaveImagesToFile(myProperty.PropertyName)
        Catch

        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The cursor is reset after LoadImages, and the list is saved, reread and redrawn so new
        ' pictures appear.
        LoadImages("")
        Me.Cursor = Cursors.Default
        SaveImagesToFile(myProperty.PropertyName)
        LoadImagesFromFile(myProperty.PropertyName)
        DisplayImages()
    End Sub

    Private Sub DeleteImages()
        Dim ChildControl As Control
        Dim GrandchildControl As Control
        Dim intCount As Integer
        Dim strPicture As String
        Try
            ' SelectedImages also resyncs the checkboxes before the count is used.
            intCount = SelectedImages()
            Select Case intCount
                Case 0
                    Exit Sub
                Case 1
                    ' Both No and Cancel abort, and the list is then not reloaded.
                    If MsgBox("Are you sure you want to delete this picture?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, _
                              "Delete 1 picture") <> MsgBoxResult.Yes Then Exit Sub
                Case Else
                    If MsgBox("Are you sure you want to delete these " & intCount & " pictures?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, _
                              "Delete " & intCount & " pictures") <> MsgBoxResult.Yes Then Exit Sub
            End Select
            ' Only the files are deleted here; the list is saved and reread after the ReloadImages
            ' label.
            For Each ChildControl In pnlFlow.Controls
                If ChildControl.BackColor = SelectedColor Then
                    For Each GrandchildControl In ChildControl.Controls
                        If GrandchildControl.Name = "PictureBox" Then
                            strPicture = ""
                            Try
                                'get the path
                                Dim strTemp() As String = Split(GrandchildControl.Tag, "|")
                                strPicture = strTemp(0)
                                IO.File.Delete(strPicture)
                            Catch ex As Exception
                                ' OK moves on, with Continue For resuming the loop over this
                                ' panel's controls; Cancel jumps to ReloadImages and skips the
                                ' remaining pictures.
                                If MsgBox("iScope failed to delete picture '" & strPicture & "'" & vbCrLf & ex.Message & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Delete Picture Failed") = MsgBoxResult.Cancel Then GoTo ReloadImages
                                Continue For
                            End Try
                        End If
                    Next
                End If
            Next
        Catch

        End Try
' Reached by falling through or by the GoTo; the redraw also clears the selection.
ReloadImages:
        SaveImagesToFile(myProperty.PropertyName)
        LoadImagesFromFile(myProperty.PropertyName)
        DisplayImages()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteImages()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Refresh rereads the list file without saving first.
        LoadImagesFromFile(myProperty.PropertyName)
        DisplayImages()
    End Sub

    Private Sub pnlFlow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlFlow.Click
        ' A click on empty space in pnlFlow clears the whole selection.
        If SelectedImages() > 0 Then
            Dim ChildControl As Control
            For Each ChildControl In pnlFlow.Controls
                If ChildControl.BackColor = SelectedColor Then
                    ChildControl.BackColor = Color.White
                End If
            Next
        End If
        If SelectedImages() > 0 Then
            btnDelete.Enabled = True
            cboRoom.Enabled = True
        Else
            btnDelete.Enabled = False
            cboRoom.Enabled = False
        End If
    End Sub

    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        Try
            Dim ChildControl As Control
            Dim MyImage As clsImage
            Dim MyRoom As clsRoom
            Dim MyItem As clsItem
            ' Each selected picture gets the chosen room, and any item in another room whose
            ' PictureFile is this picture's path is cleared and saved, so a picture stays linked
            ' only to items of its own room.
            For Each ChildControl In pnlFlow.Controls
                If ChildControl.BackColor = SelectedColor Then
                    MyImage = colImages.Item(ChildControl.Tag)
                    MyImage.Room = cboRoom.SelectedItem
                    For Each MyRoom In myProperty.Rooms
                        If MyRoom.RoomName <> cboRoom.SelectedItem Then
                            For Each MyItem In MyRoom.colItems
                                If MyItem.PictureFile = MyImage.Path Then
                                    'need to remove it from that item
                                    MyItem.PictureFile = ""
                                    MyRoom.SaveItem(MyItem)
                                End If
                            Next
                        End If
                    Next
                End If
            Next

        Catch

        End Try
        ' Runs even after an error above; the redraw clears the selection, which disables the room
        ' box again.
        SaveImagesToFile(myProperty.PropertyName)
        LoadImagesFromFile(myProperty.PropertyName)
        DisplayImages()
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        Dim ChildControl As Control
        Dim GrandchildControl As Control
        Dim GrandchildCheckBox As CheckBox
        ' Each checkbox set here whose state changes fires ImageCheckSelected, which recolors its
        ' panel before the count below.
        For Each ChildControl In pnlFlow.Controls
            For Each GrandchildControl In ChildControl.Controls
                If GrandchildControl.GetType.Name = "CheckBox" Then
                    GrandchildCheckBox = GrandchildControl
                    GrandchildCheckBox.Checked = chkAll.Checked
                End If
            Next
        Next
        If SelectedImages() > 0 Then
            btnDelete.Enabled = True
            cboRoom.Enabled = True
        Else
            btnDelete.Enabled = False
            cboRoom.Enabled = False
        End If
    End Sub
End Class
