''' <summary>
''' Its one member, ModelStateData, takes the default value 0.
''' </summary>
Public Enum eModelDataCategory
    ModelStateData
End Enum
