' Constants that the code of ImpulseImport uses.
Partial Module ImpulseImport
    ''' <summary>
    ''' Constants sharing a prefix are codes of one setting, and groups reuse 0 and 1, so compare a
    ''' value only against constants of its own prefix.
    ''' </summary>
    Private Const eEntranceState_Closing As Integer = 0
    Private Const eEntranceState_Opening As Integer = 1
    Private Const DPS_RawDataLink As Integer = 0
    Private Const DPS_RawDataInit As Integer = 1
    Private Const MP_RawDataLink As Integer = 0
    Private Const MP_RawDataInit As Integer = 1
    Private Const ITJ_Uniform As Integer = 0
    Private Const AT_Skip As Integer = 0
    Private Const AT_Data As Integer = 1
    Private Const ITR1 As Integer = 0
    Private Const pcLen_ScenarioJctSpray As Integer = 0
    Private Const pcLen_ScenarioJctValve As Integer = 1
    ''' <summary>
    ''' Private constants are visible only inside this module, across all its partial files.
    ''' </summary>
    Private Const SOE_Variable As Integer = 0
End Module
