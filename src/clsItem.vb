''' <summary>
''' Describes one inventory item and derives its money values. Load reads a pipe-separated record
''' from the item's file and passes it to ParseData, which fills the fields by position. ActualValue
''' uses Depreciation, and Depreciation uses ReplacementCost. ReplacementCost and Depreciation read
''' the tax rate and depreciation model from myProperty, so myProperty must be set before these
''' values are read.
''' </summary>
Public Class clsItem
    Public Index As Integer
    Public Qty As Integer
    Public ActionCode As String
    Public ActionDesc As String
    Public Description As String
    Public Make As String
    Public Model As String
    Public SerialNo As String
    Public LifeExpectancy As Integer
    Public PurchaseDate As String
    Public PurchasePrice As Single
    Public Notes As String
    Public Condition As Integer = 10
    Public PictureFile As String = ""
    Public ApplyTax As Boolean = True
    ''' <summary>
    ''' Positions 0 to 13 map to the fields in the order below. Each field has its own Try, so a
    ''' short record or an unconvertible value leaves that field at its prior value or default.
    ''' </summary>
    Private Sub ParseData(ByVal Data As String)
        Dim r() As String

        r = Split(Data, "|")

        Try
            Qty = CInt(r(0))
        Catch
        End Try
        Try
            Description = r(1)
        Catch
        End Try
        Try
            Make = r(2)
        Catch
        End Try
        Try
            Model = r(3)
        Catch
        End Try
        Try
            SerialNo = r(4)
        Catch
        End Try
        Try
            LifeExpectancy = CInt(r(5))
        Catch
        End Try
        Try
            PurchaseDate = r(6)
        Catch
        End Try
        Try
            PurchasePrice = r(7)
        Catch
        End Try
        Try
            ActionCode = r(8)
        Catch
        End Try
        Try
            ActionDesc = r(9)
        Catch
        End Try
        Try
            Notes = r(10)
        Catch
        End Try
        Try
            Condition = r(11)
        Catch
        End Try
        Try
            PictureFile = r(12)
        Catch
        End Try
        Try
            ApplyTax = r(13)
        Catch
        End Try

    End Sub

    Public Property Age() As Single
        Get
            Dim r As Single
            Dim i As Long

            ' An invalid date leaves r at 0, so Age is 0. For example, 730 days gives 730 / 365 =
            ' 2.0 years, rounded to one decimal.
            If IsDate(PurchaseDate) Then
                i = DateDiff(DateInterval.Day, CDate(PurchaseDate), Date.Today)
                r = Math.Round(i / 365, 1)
            End If
            Return r
        End Get

        Set(ByVal value As Single)

        End Set
    End Property

    Public Property ReplacementCost() As Single
        Get
            ' Tax is a percentage of the extended price: price 100, Qty 2 and TaxRate 8 give 200 +
            ' 16 = 216.
            If ApplyTax Then
                Return (PurchasePrice * Qty) + (PurchasePrice * Qty * myProperty.TaxRate / 100)
            Else
                Return PurchasePrice * Qty
            End If
        End Get
        Set(ByVal value As Single)

        End Set
    End Property

    Public Property Depreciation() As Single
        Get
            Dim r As Single

            Select Case myProperty.DepreciationModel
                Case DepreciationModel.ByAgeAndLife
                    'Use life expectancy
                    If Me.LifeExpectancy > 0 Then
                        ' A cost of 216 at Age 2 on a 10-year life gives 216 * 0.2 = 43.2.
                        r = Me.ReplacementCost * (Me.Age / Me.LifeExpectancy)
                    Else
                        r = 0
                    End If
                ' Condition 10 means no loss, while Condition 7 takes 30%, which is 64.8 of 216.
                Case Else
                    'Use condition
                    r = Me.ReplacementCost * ((10 - Me.Condition) / 10)
            End Select

            Return r
        End Get
        Set(ByVal value As Single)

        End Set
    End Property

    Public Property ActualValue() As Single
        Get
            Dim r As Single

            r = Me.ReplacementCost - Me.Depreciation
            ' An Age past LifeExpectancy makes Depreciation exceed the cost, so the value is
            ' floored at 0.
            If r < 0 Then
                r = 0
            End If
            Return r
        End Get
        Set(ByVal value As Single)

        End Set
    End Property

    Public Sub Load(ByVal RoomPath As String, ByVal Index As Integer)
        Dim sData As String = ""

        Try
            ' Index 7 reads RoomPath\I_0007. Read errors are ignored, and the fields keep their
            ' current values.
            sData = IO.File.ReadAllText(RoomPath & "\I_" & Format(Index, "0000"))
            ParseData(sData)
        Catch ex As Exception

        End Try

    End Sub

End Class
