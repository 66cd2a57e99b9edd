''' <summary>
''' Goal kinds by place: VarReqPres is 0 and VarReqGradeline is 1.
''' </summary>
Public Enum VarGoalEnum
    VarReqPres
    VarReqGradeline
End Enum
