''' <summary>
''' A single branch flow type, BranchBoundaryFlowValue, which is implicitly numbered 0.
''' </summary>
Public Enum BranchBoundaryFlowTypeEnum
    BranchBoundaryFlowValue
End Enum
