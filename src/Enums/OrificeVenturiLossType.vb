''' <summary>
''' lossTypeLossK is the only member and has the implicit value 0.
''' </summary>
Public Enum OrificeVenturiLossType
    lossTypeLossK
End Enum
