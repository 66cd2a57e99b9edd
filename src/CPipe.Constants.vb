' Constants that the code of CPipe uses.
Partial Class CPipe
    ''' <summary>
    ''' Undefined through PipeComma take distinct consecutive values 0 to 9, and Private keeps them
    ''' visible only within CPipe's partial class files.
    ''' </summary>
    Private Const Undefined As Integer = 0
    Private Const NotApplicable As Integer = 1
    Private Const Variable_Renamed As Integer = 2
    Private Const ConvectiveHeatTransfer As Integer = 3
    Private Const ConvectiveHTWithKnownHF As Integer = 4
    Private Const ConvectiveHTandTracing As Integer = 5
    Private Const AliasWithColon As Integer = 6
    Private Const None_Renamed As Integer = 7
    Private Const Pipe_Open_End As Integer = 8
    Private Const PipeComma As Integer = 9
    ''' <summary>
    ''' Shares 0 with Undefined and ERR_SUCCESS, so a stored 0 alone cannot show which of these
    ''' three constants it came from.
    ''' </summary>
    Private Const psIH_UserSpecifiedSource As Integer = 0
    Private Const ERR_SUCCESS As Integer = 0
End Class
