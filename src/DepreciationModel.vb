''' <summary>
''' The depreciation basis stored in clsProperty.DepreciationModel and clsSettings.
''' </summary>
Public Enum DepreciationModel
    ByAgeAndLife = 0
End Enum
