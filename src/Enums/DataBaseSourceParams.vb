Public Enum DataBaseSourceParams
    RENVEVIA_Steam_Water
    RENVEVIA_Fluids
    RefProp_Fluids
    Project
End Enum
