''' <summary>
''' losscoef is 0 and cda is 1, numbered in declaration order.
''' </summary>
Public Enum ControlValveCol
    losscoef
    cda
End Enum
