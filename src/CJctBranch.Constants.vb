' Constants that the code of CJctBranch uses.
Partial Class CJctBranch
    ''' <summary>
    ''' Each group below is a set of integer codes counted up from 0, so within a group every stored
    ''' code matches exactly one name. Groups reuse the same numbers, so a code only means something
    ''' next to its group.
    ''' </summary>
    Private Const flowTypeMass As Integer = 0
    Private Const flowTypeVolume As Integer = 1
    Private Const specjctClose As Integer = 0
    Private Const specjctNone As Integer = 1
    ''' <summary>
    ''' Four event-start codes run from 0 to 3, and a stored value outside that range matches none
    ''' of them.
    ''' </summary>
    Private Const transeventtimeinitiateStartTime As Integer = 0
    Private Const transeventtimeinitiateSingleEvent As Integer = 1
    Private Const transeventtimeinitiateCyclicDualEvents As Integer = 2
    Private Const transeventtimeinitiateSequentialDualEvents As Integer = 3
    Private Const transbcTempTransientNone As Integer = 0
    Private Const transbcTempTransientIgnoreData As Integer = 1
    Private Const transbcTempTransientInfinitePipe As Integer = 2
    ''' <summary>
    ''' Being Private, these codes are seen by every part of the partial class CJctBranch and by no
    ''' other class.
    ''' </summary>
    Private Const optimizeCostReportOnly As Integer = 0
    Private Const optimizeCostUsed As Integer = 1
    Private Const optimizeNone As Integer = 2
    Private Const optimizeSized As Integer = 3
    ' Units text of a value that has none.
    Private Const NONE_DEFINED As String = ""
    Private Const tempTypeTemperature As Integer = 0
    Private Const xtsrepeatno As Integer = 0
    Private Const NextJctTypeButtonPressed As Integer = 0
    ' The branch, the plain pipe junction (GlobalMod.JunctionTypeEnum.BRANCH).
    Private Const PIPE_JUNCTION As Integer = 1
    Private Const compareActionNew As Integer = 0
    Private Const compareActionView As Integer = 1
End Class
