' Constants that the code of InputPreferenceForm uses.
Partial Class InputPreferenceForm
    Private Const BasicMode As Integer = 0
End Class
