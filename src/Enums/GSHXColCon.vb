''' <summary>
''' losscoef is 0 and cda is 1, the same numbers ControlValveCol gives them.
''' </summary>
Public Enum GSHXColCon
    losscoef
    cda
End Enum
