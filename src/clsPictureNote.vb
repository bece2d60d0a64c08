''' <summary>
''' Data holder that pairs a note's title with its text.
''' </summary>
Public Class clsPictureNote
    Public NoteTitle As String
    Public NoteText As String
End Class
