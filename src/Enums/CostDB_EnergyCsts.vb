''' <summary>
''' HasEnergyCosts is the only member. It is numbered 0 and is the default.
''' </summary>
Public Enum CostDB_EnergyCsts
    HasEnergyCosts
End Enum
