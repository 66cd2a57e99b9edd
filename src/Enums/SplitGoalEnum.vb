''' <summary>
''' SplitReqMassFlow is 0 and SplitReqFlow is 1, in declaration order.
''' </summary>
Public Enum SplitGoalEnum
    SplitReqMassFlow
    SplitReqFlow
End Enum
