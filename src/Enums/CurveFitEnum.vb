Public Enum CurveFitEnum
    CurveFitEquationInterpXY
    UserDefinedVaporPressure
    UserDefinedPolynomialViscosity
    Awk_Equation
    Awk_Equation_Dyn
    Awk_Equation_Log
    CurveFitEquationPolynomial
End Enum
