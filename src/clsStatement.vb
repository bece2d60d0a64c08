''' <summary>
''' Pairs a statement's name with a flag for covering all pages.
''' </summary>
Public Class clsStatement
    Public Name As String
    Public AllPages As Boolean

End Class
