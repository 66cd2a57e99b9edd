''' <summary>
''' None is the only member and is 0, the value an unset variable holds.
''' </summary>
Public Enum HTLayerSourceEnum
    None
End Enum
