''' <summary>
''' FLOWCFS is 0 and the default; FLOWKGS is 1.
''' </summary>
Public Enum HexHeatFlowType
    FLOWCFS
    FLOWKGS
End Enum
