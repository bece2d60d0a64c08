' Stand-in for the maker's FB_Claim Facebook library, which can't be had here.
' It grants permission at once, makes no network call, and "posts" by appending the post to
' FB_Claim_wall.txt in the temp folder, where a try can read it.
Public Class Facebook

    Public Token As String = ""
    Public InsightLink As String = ""
    Private AppId As String

    Public Sub New(ByVal AppId As String)
        Me.AppId = AppId
    End Sub

    Public ReadOnly Property CanPostOnWall() As Boolean
        Get
            Return Len(Token) > 0
        End Get
    End Property

    Public ReadOnly Property Username() As String
        Get
            Return Environment.UserName
        End Get
    End Property

    Public Function GetFBPermission() As Boolean
        Token = AppId & "-" & Guid.NewGuid().ToString("N")
        Return True
    End Function

    Public Sub PostOnWall(ByVal Link As String, ByVal Caption As String, ByVal Message As String, ByVal LinkName As String, ByVal Description As String, ByVal Picture As String)
        System.IO.File.AppendAllText(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "FB_Claim_wall.txt"),
            Now.ToString("s") & vbCrLf & Message & vbCrLf & Caption & " " & Link & vbCrLf & LinkName & " " & Description & " " & Picture & vbCrLf & vbCrLf)
    End Sub

End Class
