''' <summary>
''' TransientModelNone is 0, followed by Level 1, Pressure 2 and Relief 3.
''' </summary>
Public Enum TransientModelEnum
    TransientModelNone
    TransientModelLevel
    TransientModelPressure
    TransientModelRelief
End Enum
