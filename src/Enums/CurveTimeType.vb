''' <summary>
''' RelativeTimeBasis is the only member and is numbered 0, the default.
''' </summary>
Public Enum CurveTimeType
    RelativeTimeBasis
End Enum
