''' <summary>
''' losscoef is 0, elevation 1, cda 2 and OpenPercent 3, so cda is 2 here but 3 in
''' GeneralJuncConsCol.
''' </summary>
Public Enum GeneralValveColCon
    losscoef
    elevation
    cda
    OpenPercent
End Enum
