Public Enum JctType
    HeatExchanger
    jctVenturi
End Enum
