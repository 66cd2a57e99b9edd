Public Enum HeatTransferEnum
    HEATMODEL_ADIABATIC
End Enum
