' Constants that the code of INPUTMOD uses.
Partial Module INPUTMOD
    ' Number of junction types: INPUTMOD.FillMDJctGrid.vb runs over types 1 to NumJctTypes and names each with
    ' COMPDATA.JunctionTypeText, so it is the last type of GlobalMod.JunctionTypeEnum.
    Private Const NumJctTypes As Integer = GlobalMod.JunctionTypeEnum.MaxJctType
End Module
