''' <summary>
''' Rigidity takes 0 and YieldStress takes 1, by declaration order.
''' </summary>
Public Enum Bingham
    Rigidity
    YieldStress
End Enum
