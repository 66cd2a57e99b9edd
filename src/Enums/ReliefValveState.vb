''' <summary>
''' rvValveStateClosed is the only member, so a zeroed value reads as closed.
''' </summary>
Public Enum ReliefValveState
    rvValveStateClosed
End Enum
