Public Enum HeatTransferModels
    HeatTransferOn
End Enum
