' Constants that the code of CScenario uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class CScenario
    Private Const Ind0 As Integer = 0
    Private Const Ind1 As Integer = 0
    Private Const Ind3 As Integer = 1
    Private Const Ind9 As Integer = 2
    Private Const Ind4 As Integer = 3
    Private Const Ind5 As Integer = 4
    Private Const Ind6 As Integer = 5
    Private Const Ind8 As Integer = 6
    Private Const Ind_1 As Integer = 7
    Private Const Ind2 As Integer = 0
    Private Const apditPipeBranch As Integer = 0
    Private Const apditJunction As Integer = 1
End Class
