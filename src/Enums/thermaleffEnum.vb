''' <summary>
''' Single member thermaleffNone, which takes the default value 0 in this enum.
''' </summary>
Public Enum thermaleffEnum
    thermaleffNone
End Enum
