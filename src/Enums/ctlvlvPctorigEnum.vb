''' <summary>
''' Its one member, PctDependentValuesOff, takes the default value 0.
''' </summary>
Public Enum ctlvlvPctorigEnum
    PctDependentValuesOff
End Enum
