''' <summary>
''' Groups an integer seconds value, an integer count and a single-precision factor.
''' </summary>
Public Class clsCleaningTime
    Public Seconds As Integer
    Public Count As Integer
    Public Factor As Single
End Class
