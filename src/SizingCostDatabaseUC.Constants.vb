' Constants that the code of SizingCostDatabaseUC uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class SizingCostDatabaseUC
    Private Const specificCostAssignRowStart As Integer = 0
    Private Const specificEnergyAssignRowStart As Integer = 1
    Private Const specificEnergyAssignColStart As Integer = 2
    Private Const MaxAssignGridGeneralCol As Integer = 1
    Private Const PipeGridDurCol As Integer = 2
End Class
