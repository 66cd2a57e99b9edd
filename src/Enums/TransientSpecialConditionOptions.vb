''' <summary>
''' NormalTransientSimulationType is the only member and has the implicit value 0.
''' </summary>
Public Enum TransientSpecialConditionOptions
    NormalTransientSimulationType
End Enum
