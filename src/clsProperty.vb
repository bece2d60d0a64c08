''' <summary>
''' Keeps one property's policy details and its rooms, stored on disk as one small text file per
''' attribute inside DataPath. Load reads every attribute through GetPropertyAttribute and, when
''' asked, rebuilds Rooms from the R_ folders under DataPath. Save writes the same attributes back
''' through AddPropertyAttribute. DataPath must be set before either call. The ReplacementCost,
''' Depreciation and ACV totals sum the loaded rooms, so they are 0 until Rooms is filled.
''' </summary>
Public Class clsProperty
    Public PropertyName As String
    Public PolicyHolder As String
    Public Address As String
    Public City As String
    Public State As String
    Public ZIP As String
    Public TaxRate As Single
    Public PolicyNumber As String
    Public ClaimNumber As String
    Public Adjuster As String
    Public LossDate As String
    ''' <summary>
    ''' The value starts from the program-wide setting, and Load replaces it only when a stored
    ''' DEPRECIATIONMODEL file converts to an integer.
    ''' </summary>
    Public DepreciationModel As Integer = mySettings.DepreciationModel
    Public CompanyInfo As String
    Public OpeningStatement As String
    Public Rooms As New Collection
    Public DataPath As String
    Public ImportPath As String = ""
    Public Overhead As Single = 0
    Public Profit As Single = 0
    Public CumulativeOP As Boolean = False
    Public SalesTaxOP As Boolean = False
    Public IncludePictures As Boolean = False

    ''' <summary>
    ''' An attribute whose file is missing comes back as Nothing. Where a conversion then fails,
    ''' LossDate becomes Nothing, TaxRate becomes 0, and the other typed fields keep their current
    ''' values.
    ''' </summary>
    Public Sub Load(ByVal IncludeItems As Boolean)
        PolicyHolder = GetPropertyAttribute("NAME")
        Address = GetPropertyAttribute("ADDRESS")
        City = GetPropertyAttribute("CITY")
        State = GetPropertyAttribute("STATE")
        ZIP = GetPropertyAttribute("ZIP")
        PolicyNumber = GetPropertyAttribute("POLICY")
        ClaimNumber = GetPropertyAttribute("CLAIM")
        Adjuster = GetPropertyAttribute("ADJUSTER")
        CompanyInfo = GetPropertyAttribute("COMPANYINFO")
        OpeningStatement = GetPropertyAttribute("OPENINGSTATEMENT")
        Try
            LossDate = CDate(GetPropertyAttribute("LOSSDATE"))
        Catch ex As Exception
            LossDate = Nothing
        End Try
        Try
            TaxRate = GetPropertyAttribute("TAXRATE")
        Catch ex As Exception
            TaxRate = 0.0!
        End Try
        Try
            DepreciationModel = CInt(GetPropertyAttribute("DEPRECIATIONMODEL"))
        Catch ex As Exception

        End Try
        Try
            Overhead = GetPropertyAttribute("OVERHEAD")
        Catch ex As Exception

        End Try
        Try
            Profit = GetPropertyAttribute("PROFIT")
        Catch ex As Exception

        End Try
        Try
            CumulativeOP = GetPropertyAttribute("CUMULATIVEOP")
        Catch ex As Exception

        End Try
        Try
            SalesTaxOP = GetPropertyAttribute("SALESTAXOP")
        Catch ex As Exception

        End Try
        Try
            ImportPath = GetPropertyAttribute("IMPORTPATH")
        Catch ex As Exception

        End Try
        Try
            IncludePictures = GetPropertyAttribute("INCLUDEPICTURES")
        Catch ex As Exception

        End Try
        ' A missing IMPORTPATH file returns Nothing without throwing, so it is turned back into an
        ' empty string here.
        If ImportPath Is Nothing Then ImportPath = ""
        If IncludeItems Then
            Try
                Rooms.Clear()
            Catch ex As Exception

            End Try
            Try
                Dim roomDir As New System.IO.DirectoryInfo(DataPath)
                Dim dirs As IO.DirectoryInfo()

                Dim f As IO.DirectoryInfo

                dirs = roomDir.GetDirectories()
                ' Sorted by name, as Windows lists them, so rooms keep their order on every system.
                Array.Sort(dirs, Function(a, b) String.Compare(a.Name, b.Name, StringComparison.OrdinalIgnoreCase))

                Dim r As clsRoom
                For Each f In dirs
                    ' Only folders named R_, then four digits, an underscore and a name are used;
                    ' for example, R_0003_Kitchen gives Index 3 and RoomName Kitchen.
                    If Mid(f.Name, 1, 2) = "R_" Then
                        If IsNumeric(Mid(f.Name, 3, 4)) Then
                            r = New clsRoom
                            r.Index = CInt(Mid(f.Name, 3, 4))
                            r.RoomName = Mid(f.Name, 8, Len(f.Name) - 7)
                            ' The path is rebuilt from the parsed parts, and it matches the folder
                            ' name because the index digits are already four wide.
                            r.DataPath = DataPath & "\R_" & Format(r.Index, "0000") & "_" & r.RoomName
                            r.LoadPictures()
                            ' Rooms are keyed by index text. A second folder with the same index
                            ' makes Add throw, which ends the scan and leaves the rooms added so
                            ' far.
                            Rooms.Add(r, CStr(r.Index))
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the same attributes that Load reads. PropertyName is stored by neither method.
    ''' </summary>
    Public Sub Save()
        AddPropertyAttribute("NAME", PolicyHolder)
        AddPropertyAttribute("ADDRESS", Address)
        AddPropertyAttribute("CITY", City)
        AddPropertyAttribute("STATE", State)
        AddPropertyAttribute("ZIP", ZIP)
        AddPropertyAttribute("POLICY", PolicyNumber)
        AddPropertyAttribute("CLAIM", ClaimNumber)
        AddPropertyAttribute("LOSSDATE", LossDate)
        AddPropertyAttribute("ADJUSTER", Adjuster)
        AddPropertyAttribute("TAXRATE", TaxRate)
        AddPropertyAttribute("COMPANYINFO", CompanyInfo)
        AddPropertyAttribute("OPENINGSTATEMENT", OpeningStatement)
        AddPropertyAttribute("DEPRECIATIONMODEL", DepreciationModel)
        AddPropertyAttribute("IMPORTPATH", ImportPath)
        AddPropertyAttribute("OVERHEAD", Overhead)
        AddPropertyAttribute("PROFIT", Profit)
        AddPropertyAttribute("CUMULATIVEOP", CumulativeOP)
        AddPropertyAttribute("SALESTAXOP", SalesTaxOP)
        AddPropertyAttribute("INCLUDEPICTURES", IncludePictures)
    End Sub

    ''' <summary>
    ''' Each attribute becomes its own file named after the attribute. Values arrive here converted
    ''' to text, and write errors are ignored.
    ''' </summary>
    Private Function AddPropertyAttribute(ByVal Attribute As String, ByVal Data As String) As Boolean
        Try
            IO.File.WriteAllText(DataPath & "\" & Attribute, Data)
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing when the file is missing or unreadable, so the callers deal with any
    ''' conversion that fails.
    ''' </summary>
    Private Function GetPropertyAttribute(ByVal Attribute As String) As String
        Dim s As String

        Try
            s = IO.File.ReadAllText(DataPath & "\" & Attribute)
        Catch ex As Exception
            s = Nothing
        End Try

        Return s
    End Function

    ''' <summary>
    ''' The room totals are accumulated in an Object, so the addition is late-bound, and the result
    ''' is 0 when Rooms is empty.
    ''' </summary>
    Public Property ReplacementCost()
        Get
            Dim myRoom As clsRoom
            Dim r As Object = 0

            For Each myRoom In Rooms
                r += myRoom.ReplacementCost
            Next
            Return r
        End Get
        Set(ByVal value)

        End Set
    End Property

    ''' <summary>
    ''' Uses the same summing pattern as ReplacementCost, over each room's depreciation.
    ''' </summary>
    Public Property Depreciation()
        Get
            Dim myRoom As clsRoom
            Dim r As Object = 0

            For Each myRoom In Rooms
                r += myRoom.Depreciation
            Next
            Return r
        End Get
        Set(ByVal value)

        End Set
    End Property

    ''' <summary>
    ''' Uses the same summing pattern, over each room's actual cash value.
    ''' </summary>
    Public Property ACV()
        Get
            Dim myRoom As clsRoom
            Dim r As Object = 0

            For Each myRoom In Rooms
                r += myRoom.ACV
            Next
            Return r
        End Get
        Set(ByVal value)

        End Set
    End Property

End Class
