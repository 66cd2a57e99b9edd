''' <summary>
''' Valve control kind: Head is 0, VolFlow is 1 and MassFlow is 2.
''' </summary>
Public Enum valveControlTypeEnum
    valveControlTypeHead
    valveControlTypeVolFlow
    valveControlTypeMassFlow
End Enum
