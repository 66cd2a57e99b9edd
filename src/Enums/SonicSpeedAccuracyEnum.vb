Public Enum SonicSpeedAccuracyEnum
    StandardCalculation
End Enum
