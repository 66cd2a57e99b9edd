''' <summary>
''' AbsoluteVale takes 0 and RelativeVale takes 1, numbered by declaration order.
''' </summary>
Public Enum AbsRelEnum
    AbsoluteVale
    RelativeVale
End Enum
