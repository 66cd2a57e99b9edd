''' <summary>
''' Actual_Test_Data is the only member. It is numbered 0, the default.
''' </summary>
Public Enum CurveFitTypeParam
    Actual_Test_Data
End Enum
