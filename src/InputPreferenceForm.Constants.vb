Partial Class InputPreferenceForm
    Private Const BasicMode As Integer = 0
End Class
