''' <summary>
''' Data holder for one picture: its file names, description, category, rate and time.
''' </summary>
Public Class clsPicture
    Public FileName As String
    Public Description As String
    Public Category As String
    Public HourlyRate As Single = 0
    Public CleanTime As Integer = 0
    Public OriginalFileName As String = ""

End Class
