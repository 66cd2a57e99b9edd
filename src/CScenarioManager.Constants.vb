' Constants that the code of CScenarioManager uses.
Partial Class CScenarioManager
    Private Const AreaChange As Integer = 0
    Private Const AreaChangeDeleted As Integer = 1
End Class
