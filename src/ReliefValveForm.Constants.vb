Partial Class ReliefValveForm
    Private Const cdaiReliefValve As Integer = 0
End Class
