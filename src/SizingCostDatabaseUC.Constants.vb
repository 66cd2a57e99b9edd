' Constants that the code of SizingCostDatabaseUC uses.
Partial Class SizingCostDatabaseUC
    Private Const specificCostAssignRowStart As Integer = 0
    Private Const specificEnergyAssignRowStart As Integer = 1
    ''' <summary>
    ''' Same index, 2, as colAllCDBs in every Assign grid column enum.
    ''' </summary>
    Private Const specificEnergyAssignColStart As Integer = 2
    Private Const MaxAssignGridGeneralCol As Integer = 1
    Private Const PipeGridDurCol As Integer = 2
End Class
