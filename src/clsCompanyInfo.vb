''' <summary>
''' Keeps the company name, info text and image path, each in its own file named CompanyName, Info
''' or Image inside DataPath. Save writes all three, and Load reads them back, giving Nothing for
''' any file that cannot be read. Abbrev is neither saved nor loaded.
''' </summary>
Public Class clsCompanyInfo

    Public Abbrev As String
    Public CompanyName As String = ""
    Public Info As String = ""
    Public ImagePath As String

    Public DataPath As String

    Public Sub Load()
        ' get all the info and set the property values
        CompanyName = GetInfoAttribute("CompanyName")
        Info = GetInfoAttribute("Info")
        ImagePath = GetInfoAttribute("Image")
    End Sub

    Public Sub Save()
        ' write all the property values
        AddInfoAttribute("CompanyName", CompanyName)
        AddInfoAttribute("Info", Info)
        AddInfoAttribute("Image", ImagePath)
    End Sub

    Private Function AddInfoAttribute(Attribute As String, Data As String) As Boolean
        Try
            ' Any error from creating the folder is ignored, and the write below is still
            ' attempted.
            CreateFolder(DataPath)
        Catch ex As Exception
        End Try
        Try
            ' Write errors are swallowed, so Save gives no sign when a value was not stored.
            System.IO.File.WriteAllText(DataPath & "\" & Attribute, Data)
        Catch ex As Exception
        End Try
    End Function

    Private Function GetInfoAttribute(Attribute As String) As String
        Dim Value As String
        Try
            Value = System.IO.File.ReadAllText(DataPath & "\" & Attribute)
        Catch ex As Exception
            Value = Nothing
        End Try
        Return Value
    End Function

End Class
