''' <summary>
''' Holds one room's cleaning totals: item counts, cleaning cost, and the counts of uncleanable,
''' uneconomical and clothing items.
''' </summary>
Public Class clsRoomTotal
    Public RoomName As String = ""
    Public CleaningItems As Integer = 0
    Public CleaningCost As Single = 0
    Public UnCleanableItems As Integer = 0
    Public NonEconomicalItems As Integer = 0
    Public ClothingItems As Integer = 0
End Class
