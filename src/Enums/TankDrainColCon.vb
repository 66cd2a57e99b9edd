''' <summary>
''' OpenAreaFt is 0, losscoef is 1 and CadDrain is 2.
''' </summary>
Public Enum TankDrainColCon
    OpenAreaFt
    losscoef
    CadDrain
End Enum
