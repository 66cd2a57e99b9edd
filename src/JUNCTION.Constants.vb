' Constants that the code of JUNCTION uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.7.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Module JUNCTION
    ' Item data for a list entry that carries none.
    Friend Const LIST_NOITEMDATA As Integer = -1
    Friend Const DATABASE_FLDCostImport As Integer = 0
    Private Const DATABASE_FLDEnergyCostImport As Integer = 1
    ' Types that no junction has (JctType is 1 or more).
    Private Const COMPTYPE_ENERGYJUNCTION As Integer = -1
    Private Const COMPTYPE_COSTJUNCTION As Integer = -2
    Private Const SERVDUR_UNDEFINEDVALUE As Integer = -1
    Private Const JLOSS_COLEBROOK As Integer = 0
    Private Const JLOSS_USERKLOSS As Integer = 1
    Private Const JLOSS_CV As Integer = 2
    Private Const JLOSS_KV As Integer = 3
    ' As GlobalMod.FlowTypeEnum: volume, mass, velocity, Reynolds.
    Private Const FLOWTYPE_VOLUMETRIC As Integer = 0
    Private Const FLOWTYPE_MASS As Integer = 1
    Private Const FLOWTYPE_VELOCITY As Integer = 2
    Private Const FLOWTYPE_REYNOLDS As Integer = 3
    Private Const eventPressureS As Integer = 0
    Private Const eventPressureT As Integer = 1
    Private Const eventVolumeFlow As Integer = 2
    Private Const eventCompressorSpeed As Integer = 3
    Private Const eventCheck As Integer = 4
    Private Const eventRelief As Integer = 5
    Private Const eventControl As Integer = 6
    Private Const eventPressureSDiff As Integer = 7
    Private Const eventPressureTDiff As Integer = 8
    Private Const eventHGLDiff As Integer = 9
    Private Const eventEGLDiff As Integer = 10
    Private Const eventPressureSBetween As Integer = 11
    Private Const eventPressureTBetween As Integer = 12
    Private Const eventHGLBetween As Integer = 13
    Private Const eventEGLBetween As Integer = 14
    Private Const eventSprayDischarge As Integer = 15
    Private Const eventTankPressure As Integer = 16
    Private Const eventReservoirSurface As Integer = 17
    Private Const eventReservoirHeight As Integer = 18
    Private Const eventReservoirVolume As Integer = 19
    Private Const eventVOPercent As Integer = 20
    Private Const eventCV As Integer = 21
    Private Const eventKV As Integer = 22
    Private Const eventMulti As Integer = 23
    Private Const CTYP_COMPFAN As Integer = 17
    Private Const CTYP_CHECK As Integer = 10
    Private Const CTYP_RELIEF As Integer = 21
    Private Const CTYP_CONTROL As Integer = 9
    Private Const CTYP_SPRAYDISCHARGE As Integer = 16
    ' Junction type numbers of GlobalMod.JunctionTypeEnum, as NumberOfComponentTypes counts them.
    Private Const CTYP_TANK As Integer = 2
    Private Const CTYP_PIPEAREA As Integer = 5
    Private Const CTYP_TRACKVALVE As Integer = 27
End Module
