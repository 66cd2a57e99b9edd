''' <summary>
''' Two members: transSpecCondHydraulicTimescale is 0 and transSpecCondNormal is 1.
''' </summary>
Public Enum transSpecCondEnum
    transSpecCondHydraulicTimescale
    transSpecCondNormal
End Enum
