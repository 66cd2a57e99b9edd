Partial Class CJctReliefValve
    Private Const notapplicable As Integer = 0
    Private Const psiaOrft As Integer = 0
    Private Const psiaOrftOut As Integer = 1
    Private Const PressureIDVar As Integer = 0
    Private Const PressureVar As Integer = 1
    Private Const unitlessType As Integer = 0
    Private Const SingleDynamicProfile As Integer = 0
    Private Const ConstantTransients As Integer = 0
    Private Const RampProfile As Integer = 0
    Private Const ImportFromScadaFile As Integer = 0
    Private Const CseProfile As Integer = 0
    Private Const closeandcycleopenprofile As Integer = 0
    Private Const fullopen As Integer = 0
    Private Const base_pipe_area As Integer = 0
    Private Const TimeVar As Integer = 0
    Private Const Yindex1 As Integer = 0
    Private Const Yindex2 As Integer = 1
    Private Const Yindex3 As Integer = 2
End Class
