''' <summary>
''' Norm is 0 and the default; High is 1.
''' </summary>
Public Enum InterpolationAccuracyEnum
    Norm
    High
End Enum
