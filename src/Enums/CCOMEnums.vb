''' <summary>
''' Five pipe geometries numbered 0 to 4 in declaration order.
''' </summary>
Public Enum CCOMEnums
    geoPipeCircPipe
    geoPipeAnnularPipe
    geoPipeRectPipe
    geoPipeCircCoil
    geoPipeRectDuct
End Enum
