' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum lossValveType
    Orifice
    Discrete
    Three_Kv
    K_Factor
End Enum
