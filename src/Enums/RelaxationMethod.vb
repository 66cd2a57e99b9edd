''' <summary>
''' Automatic is 0 and Fixed is 1, so Automatic is the default.
''' </summary>
Public Enum RelaxationMethod
    Automatic
    Fixed
End Enum
