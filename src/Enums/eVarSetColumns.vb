''' <summary>
''' Values follow place, not name: Column7 is 0, Column5 1, Column3 2.
''' </summary>
Public Enum eVarSetColumns
    Column7
    Column5
    Column3
End Enum
