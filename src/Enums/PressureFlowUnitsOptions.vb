''' <summary>
''' KeepPF is the only member and has the implicit value 0.
''' </summary>
Public Enum PressureFlowUnitsOptions
    KeepPF
End Enum
