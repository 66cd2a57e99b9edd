''' <summary>
''' absoluteAbsolute is 0 and absoluteRelative is 1, numbered by declaration order.
''' </summary>
Public Enum AbsoluteEnum
    absoluteAbsolute
    absoluteRelative
End Enum
