''' <summary>
''' Continuous is the only member. It is numbered 0, the default.
''' </summary>
Public Enum DOTSearchEnum
    Continuous
End Enum
