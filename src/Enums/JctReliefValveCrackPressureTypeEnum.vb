''' <summary>
''' crackPressureInputTypeMeasured is 0 and the default; crackPressureInputTypeStatic is 1.
''' </summary>
Public Enum JctReliefValveCrackPressureTypeEnum
    crackPressureInputTypeMeasured
    crackPressureInputTypeStatic
End Enum
