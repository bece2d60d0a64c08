''' <summary>
''' A borderless window that shows a hovered picture enlarged beside the pointer, without taking
''' the focus.
''' </summary>
Public Class ZoomBox

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Size 1, 2 or 3 gives a picture 200, 400 or 600 pixels wide. The window opens to the right
    ''' of the pointer, past the hovered picture of the given width, and stays on the screen.
    ''' </summary>
    Public Sub DisplayImage(ByVal PicturePath As String, ByVal Title As String, ByVal OwnerForm As Form, ByVal PictureWidth As Integer, ByVal ZoomSize As Integer)

        Dim myImage As Image = LoadOriginalImage(PicturePath)
        If myImage Is Nothing Then Exit Sub

        Dim myWidth As Integer = 200 * ZoomSize
        picImage.Image = myImage
        lblTitle.Text = Title
        lblTitle.Visible = Len(Title) > 0
        Me.ClientSize = New Size(myWidth, CInt(myWidth * myImage.Height / myImage.Width) + IIf(lblTitle.Visible, lblTitle.Height, 0))

        Dim myScreen As Rectangle = Screen.FromControl(OwnerForm).WorkingArea
        Dim myLeft As Integer = Cursor.Position.X + PictureWidth \ 2
        Dim myTop As Integer = Cursor.Position.Y - Me.Height \ 2
        If myLeft + Me.Width > myScreen.Right Then myLeft = Cursor.Position.X - PictureWidth \ 2 - Me.Width
        myTop = Math.Max(myScreen.Top, Math.Min(myTop, myScreen.Bottom - Me.Height))
        Me.Location = New Point(Math.Max(myScreen.Left, myLeft), myTop)

        Me.Show()

    End Sub

End Class
