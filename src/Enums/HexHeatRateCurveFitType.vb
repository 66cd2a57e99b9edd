''' <summary>
''' JctCurveFit is 0 and the default; JctTabularData is 1.
''' </summary>
Public Enum HexHeatRateCurveFitType
    JctCurveFit
    JctTabularData
End Enum
