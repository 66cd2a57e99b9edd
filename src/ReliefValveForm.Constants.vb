' Constants that the code of ReliefValveForm uses.
Partial Class ReliefValveForm
    Private Const cdaiReliefValve As Integer = 0
End Class
