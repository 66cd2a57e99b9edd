''' <summary>
''' GasCp is 0 and RawDataSet is 1, numbered in declaration order.
''' </summary>
Public Enum CurveFitParamsEnum
    GasCp
    RawDataSet
End Enum
