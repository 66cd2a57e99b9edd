' Constants that the code of CJctReliefValve uses.
Partial Class CJctReliefValve
    Private Const notapplicable As Integer = 0
    Private Const psiaOrft As Integer = 0
    Private Const psiaOrftOut As Integer = 1
    Private Const PressureIDVar As Integer = 0
    Private Const PressureVar As Integer = 1
    Private Const TimeVar As Integer = 2
    Private Const unitlessType As Integer = 0
    Private Const SingleDynamicProfile As Integer = 0
    Private Const ConstantTransients As Integer = 0
    Private Const RampProfile As Integer = 0
    Private Const ImportFromScadaFile As Integer = 0
    Private Const CseProfile As Integer = 0
    Private Const closeandcycleopenprofile As Integer = 0
    Private Const fullopen As Integer = 0
    Private Const base_pipe_area As Integer = 0
    Private Const Yindex1 As Integer = 0
    Private Const Yindex2 As Integer = 1
    Private Const Yindex3 As Integer = 2
    ' RemoteLocationType's initial value: the code writes 1 (inlet) and 2 (outlet) and shows no value for this name, so it takes 0, which selects neither.
    Private Const CurrentProperty As Integer = 0
End Class
