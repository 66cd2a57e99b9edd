' Constants that the code of ImpulseImport uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Module ImpulseImport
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
    Private Const SOE_Variable As Integer = 0
End Module
