Partial Class CPipe
    Private Const Undefined As Integer = 0
    Private Const NotApplicable As Integer = 0
    Private Const Variable_Renamed As Integer = 0
    Private Const ConvectiveHeatTransfer As Integer = 0
    Private Const ConvectiveHTWithKnownHF As Integer = 1
    Private Const ConvectiveHTandTracing As Integer = 2
    Private Const psIH_UserSpecifiedSource As Integer = 0
    Private Const AliasWithColon As Integer = 0
    Private Const None_Renamed As Integer = 0
    Private Const Pipe_Open_End As Integer = 0
    Private Const PipeComma As Integer = 1
    Private Const ERR_SUCCESS As Integer = 0
End Class
