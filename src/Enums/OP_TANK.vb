' Tank summary output parameter IDs (index into TankSumOutputParams).
Public Enum OP_TANK
    Name = 1
    Type = 2
    PressureTank = 3
    MNetOut = 4
    MassFlowRateAccum = 5
    TempTank = 6
    GasMass = 7
End Enum
