' HeatTransferOn is the pipe model the solver compares with 1 in the sibling branches (the static temperature held
' at ambient, SOLVMOD2.CalcPropKnownTPolyCon.vb).
Public Enum HeatTransferModels
    HeatTransferOn = 1
    LiquidConvection = 1
    None
    UserSpecified
End Enum
