''' <summary>
''' pumpOptimize is the only member and has the implicit value 0.
''' </summary>
Public Enum OPTIMIZEENUM
    pumpOptimize
End Enum
