''' <summary>
''' Holds one image's sequence number, path, title and room, which start as 0 and empty strings.
''' </summary>
Public Class clsImage
    Public Sequence As Integer = 0
    Public Path As String = ""
    Public Title As String = ""
    Public Room As String = ""
End Class
