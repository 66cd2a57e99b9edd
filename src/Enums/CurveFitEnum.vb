' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum CurveFitEnum
    CurveFitEquationInterpXY
    UserDefinedVaporPressure
    UserDefinedPolynomialViscosity
    Awk_Equation
    Awk_Equation_Dyn
    Awk_Equation_Log
    CurveFitEquationPolynomial
End Enum
