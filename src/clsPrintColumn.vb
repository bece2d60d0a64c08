''' <summary>
''' Layout of one printed column: its x position, two heading lines and a maximum length.
''' </summary>
Public Class clsPrintColumn
    Public x As Integer = 0
    Public Heading1 As String = ""
    Public Heading2 As String = ""
    Public MaxLength As Integer = 0
End Class
