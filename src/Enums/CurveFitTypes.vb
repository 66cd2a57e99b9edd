Public Enum CurveFitTypes
    fitPolynomial
    fitInterpData
    POLYNOMIAL
End Enum
