Public Enum HeatTransferModels
    HeatTransferOn
    LiquidConvection
    None
    UserSpecified
End Enum
