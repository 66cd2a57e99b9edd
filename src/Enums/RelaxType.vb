''' <summary>
''' Relax is the only member and has the implicit value 0.
''' </summary>
Public Enum RelaxType
    Relax
End Enum
