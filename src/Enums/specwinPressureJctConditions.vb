''' <summary>
''' Two pressure junction conditions: stagnation is 0 and static is 1.
''' </summary>
Public Enum specwinPressureJctConditions
    PercW_Stagnation
    PercW_Static
End Enum
