''' <summary>
''' The four output pressure choices take 0 to 3, in the same Absolute, Relative, Either, Both
''' pattern as the temperature tolerance enum.
''' </summary>
Public Enum PressType
    OutputPressure
    OutputPressureRelative
    OutputPressureEither
    OutputPressureBoth
End Enum
