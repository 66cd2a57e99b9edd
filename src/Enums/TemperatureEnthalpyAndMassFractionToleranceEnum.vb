''' <summary>
''' The four tolerance modes take 0 to 3: Absolute, Relative, Either, then Both.
''' </summary>
Public Enum TemperatureEnthalpyAndMassFractionToleranceEnum
    tempenthConvergeAbsolute
    tempenthConvergeRelative
    tempenthConvergeEither
    tempenthConvergeBoth
End Enum
