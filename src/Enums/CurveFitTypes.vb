''' <summary>
''' fitPolynomial is 0, fitInterpData 1, POLYNOMIAL 2 and RAW_DATA 3, so the two polynomial names
''' hold different values.
''' </summary>
Public Enum CurveFitTypes
    fitPolynomial
    fitInterpData
    POLYNOMIAL
    RAW_DATA
End Enum
