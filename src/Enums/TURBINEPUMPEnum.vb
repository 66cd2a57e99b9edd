''' <summary>
''' isTurbine is the only member and has the implicit value 0.
''' </summary>
Public Enum TURBINEPUMPEnum
    isTurbine
End Enum
