''' <summary>
''' Two members by declared order: NO_DeltaP is 0 and USER_DeltaP is 1.
''' </summary>
Public Enum valveDeltaPressureEnum
    NO_DeltaP
    USER_DeltaP
End Enum
