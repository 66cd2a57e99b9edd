''' <summary>
''' Gravity takes 0 and Rms takes 1, numbered implicitly by declaration order.
''' </summary>
Public Enum AccelerationEnum
    Gravity
    Rms
End Enum
