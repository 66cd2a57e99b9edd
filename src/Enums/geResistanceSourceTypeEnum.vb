''' <summary>
''' Resistance source kind: calculated is 0 and user specified is 1.
''' </summary>
Public Enum geResistanceSourceTypeEnum
    geHTCalculated
    geHTUserSpecified
End Enum
