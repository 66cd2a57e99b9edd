' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum ReliefValveLossTypeEnum
    Pipe_LD_from_Celerity_Change
    Pipe_LD_under_Surge_Conditions
End Enum
