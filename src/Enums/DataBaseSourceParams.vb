' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum DataBaseSourceParams
    RENVEVIA_Steam_Water
    RENVEVIA_Fluids
    RefProp_Fluids
    Project
End Enum
