' Constants that the code of UNITS uses.
Partial Module UNITS
    ' UNITS.UnitFamily holds the families 0 to 43 (UNITS.SetUpUnitArray.vb).
    Private Const NumberOfUnitTypes As Integer = 44
End Module
