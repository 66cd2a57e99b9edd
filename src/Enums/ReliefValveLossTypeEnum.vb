''' <summary>
''' Pipe_LD_from_Celerity_Change is 0 and Pipe_LD_under_Surge_Conditions is 1.
''' </summary>
Public Enum ReliefValveLossTypeEnum
    Pipe_LD_from_Celerity_Change
    Pipe_LD_under_Surge_Conditions
End Enum
