''' <summary>
''' Valve loss kinds Orifice, Discrete, Three_Kv and K_Factor, valued 0 to 3.
''' </summary>
Public Enum lossValveType
    Orifice
    Discrete
    Three_Kv
    K_Factor
End Enum
