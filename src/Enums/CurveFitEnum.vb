' A fluid's curve fit types hold these and CurveFitParamsEnum alike (SpecificHeatCurveFitType is read with both):
' the polynomial is GasCp's 0, the default of a new fluid, and the X-Y data RawDataSet's 1.
Public Enum CurveFitEnum
    CurveFitEquationInterpXY = 1
    UserDefinedVaporPressure
    UserDefinedPolynomialViscosity
    Awk_Equation
    Awk_Equation_Dyn
    Awk_Equation_Log
    CurveFitEquationPolynomial = 0
End Enum
