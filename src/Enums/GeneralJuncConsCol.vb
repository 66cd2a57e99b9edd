''' <summary>
''' diarat is 0, losscoef 1, elev 2, cda 3 and sonic 4, in declaration order.
''' </summary>
Public Enum GeneralJuncConsCol
    diarat
    losscoef
    elev
    cda
    sonic
End Enum
