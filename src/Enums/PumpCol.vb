''' <summary>
''' Speed through SetPoint take the values 0 to 5 in declaration order; head is 2 and DP is 3.
''' </summary>
Public Enum PumpCol
    Speed
    Flow
    head
    DP
    DTrim
    SetPoint
End Enum
