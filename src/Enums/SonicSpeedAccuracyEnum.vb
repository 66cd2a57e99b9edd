' Standard sonic speed is 2 (SystemPropertiesForm_Arrow's standard option, COMPDATA's default); high is 1.
Public Enum SonicSpeedAccuracyEnum
    StandardCalculation = 2
End Enum
