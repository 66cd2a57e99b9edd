' Constants that the code of COMPDATA uses.
Partial Module COMPDATA
    ' Upper bounds of the output parameter tables (OutputMain.SetUpOutputParamObjects ReDims).
    Private Const MAX_PIPE_OUTPUT As Integer = 172
    ''' <summary>
    ''' Used as ReDim upper bounds, so a table with bound N has indices 0 to N, one more entry than
    ''' the number.
    ''' </summary>
    Private Const MAX_JCT_OUTPUT As Integer = 66
    Private Const MAX_PUMPSUM_OUTPUT As Integer = 47
    Private Const MAX_VALVESUM_OUTPUT As Integer = 24
    Private Const MAX_HEXSUM_OUTPUT As Integer = 22
    Private Const MAX_TANKSUM_OUTPUT As Integer = 14
    Private Const MAX_PIPEOPT_OUTPUT As Integer = 19
    Private Const MAX_PIPEHT_OUTPUT As Integer = 30
    Private Const MAX_SLURRY_OUTPUT As Integer = 52
    Private Const TIME_UNIT_LOCATION As Integer = 0
    Private Const ERR_Identifier As Integer = 0
    ''' <summary>
    ''' BranchObj holds 1, the same number as BranchJct below.
    ''' </summary>
    Private Const BranchObj As Integer = 1
    ' Junction type numbers of GlobalMod.JunctionTypeEnum.
    Private Const BranchJct As Integer = 1
    ''' <summary>
    ''' These are listed out of numeric order. Each value equals the matching ComponentTypeEnum kind
    ''' in COMPDATA.Enums, for example BendJct 6 and node_Elbow 6, or CheckValveJct 10 and
    ''' node_CheckValve 10.
    ''' </summary>
    Private Const AreaChangeJct As Integer = 5
    Private Const CheckValveJct As Integer = 10
    Private Const ControlValveJct As Integer = 9
    Private Const DeadEndJct As Integer = 11
    Private Const BendJct As Integer = 6
    Private Const AssignedFlowJct As Integer = 3
    Private Const AssignedPressureJct As Integer = 4
    Private Const GasAccumulatorJct As Integer = 22
    Private Const GeneralComponentJct As Integer = 20
    Private Const LiquidAccumulatorJct As Integer = 23
    ''' <summary>
    ''' The value 15 is the junction type itself; COMMON's hexType constants are a separate
    ''' numbering of CJctHeatExch.HexType.
    ''' </summary>
    Private Const HeatExchangerJct As Integer = 15
    Private Const JetPumpJct As Integer = 18
    Private Const ReliefValveJct As Integer = 21
    Private Const OrificeJct As Integer = 12
    Private Const PumpJct As Integer = 17
    Private Const TankJct As Integer = 2
    Private Const ScreenJct As Integer = 14
    Private Const SprayDischargeJct As Integer = 16
    Private Const SurgeTankJct As Integer = 24
    Private Const TeeWyeJct As Integer = 7
    Private Const ThreeWayValveJct As Integer = 27
    Private Const VacuumBreakerJct As Integer = 25
    Private Const ValveJct As Integer = 8
    ''' <summary>
    ''' This is the same number that CJctVenturi reports as its type through
    ''' JunctionTypeEnum.VENTURI.
    ''' </summary>
    Private Const VenturiJct As Integer = 13
    Private Const VolumeBalanceJct As Integer = 19
    Private Const SeparatorJct As Integer = 26
    Private Const WeirJct As Integer = 28
    Private Const TurbineJct As Integer = 29
    ' Integer cell data of the Excel export grid (ExcelExportManagerForm): GetObjectFromKey maps -1 to None
    ' and -999, -9999 and -99999 (CExcelExportManager.DOES_NOT_EXIST_VALUE) to N/A; the N/A marker takes
    ' -999, the undefined parameter -9999.
    Friend Const NoneType As Integer = -1
    Friend Const NA_INTEGER As Integer = -999
    ''' <summary>
    ''' Both -999 and -9999 show as N/A in the export grid, so only the stored integer tells an
    ''' undefined parameter from the N/A marker.
    ''' </summary>
    Friend Const UNDEFINEDPARAM As Integer = -9999
End Module
