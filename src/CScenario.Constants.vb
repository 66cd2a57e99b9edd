' Constants that the code of CScenario uses.
Partial Class CScenario
    ''' <summary>
    ''' Ind0, Ind1 and Ind2 all equal 0, and the others run from 1 to 7 in declaration order, not in
    ''' the order of the digits in their names.
    ''' </summary>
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
