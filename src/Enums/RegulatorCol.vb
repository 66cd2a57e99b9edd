''' <summary>
''' losscoef is 0 and cda is 1, numbered implicitly.
''' </summary>
Public Enum RegulatorCol
    losscoef
    cda
End Enum
