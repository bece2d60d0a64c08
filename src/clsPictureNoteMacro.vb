''' <summary>
''' Named group of notes, kept in a Visual Basic Collection.
''' </summary>
Public Class clsPictureNoteMacro
    Public MacroName As String
    Public colNotes As New Collection
End Class
