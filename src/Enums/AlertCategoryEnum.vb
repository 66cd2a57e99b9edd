''' <summary>
''' A single alert category, AlertCategoryDataEntry, carrying the implicit value 0.
''' </summary>
Public Enum AlertCategoryEnum
    AlertCategoryDataEntry
End Enum
