' Constants that the code of PumpForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class PumpForm
    Private Const PctOfDesignValues As Integer = 0
    Private Const TimeParameter As Integer = 0
    Private Const orphanLocatedObjects As Integer = 0
    Private Const NoCurrentObject As Integer = 0
    Private Const NotAssigned As Integer = 0
    Private Const TransientModel4Q As Integer = 0
    Private Const nojunctionselected As Integer = 0
    ' Density of water, lbm/ft3.
    Private Const WaterDens As Double = 62.4
    Private Const pumpcategoryCentrifugal As Integer = 0
    Private Const pumpcategoryISBF As Integer = 1
    Private Const pumpcategoryPD As Integer = 2
    Private Const pumpcategoryFan As Integer = 3
    Private Const pumpcategoryPAT As Integer = 4
    Private Const PumpTypeNone As Integer = 0
    Private Const PumpPerformanceData As Integer = 1
    Private Const pumptypePumpCurve As Integer = 0
    Private Const pumptypeFixedFlowRate As Integer = 1
    Private Const pumptypeFixedMassFlow As Integer = 2
    Private Const controltypeNone As Integer = 0
    Private Const FlowRateTypeNone As Integer = 0
    Private Const FlowRateTypeFixed As Integer = 1
    Private Const FlowRateTypePeriodicSimple As Integer = 2
    Private Const FlowRateTypePeriodicDetailed As Integer = 3
    Private Const derateMethodFlowrateHead As Integer = 0
    Private Const derateMethodUserImpellerSize As Integer = 1
    Private Const derateMethodUserCurve As Integer = 2
    Private Const derateMethodNone As Integer = 3
    Private Const effderateOverride As Integer = 0
    Private Const thermaleffPolytropic As Integer = 0
    Private Const stagnBasisStagnation As Integer = 0
    Private Const stagnBasisStatic As Integer = 1
    Private Const theoreticalviscosityCorrectionMethod As Integer = 0
    Private Const objRawData As Integer = 0
    Private Const rawdataOVerwriteExisting As Integer = 0
    Private Const objPump As Integer = 0
    Private Const optSIZING_Nothing As Integer = 0
    Private Const optNOTHING As Integer = 1
    Private Const optSIZING_NumPumps As Integer = 2
    Private Const optNUMPUMPS As Integer = 3
    Private Const optSIZING_FirstImpeller As Integer = 4
    Private Const optCONFIGSELECTIONS As Integer = 5
    Private Const PMP_CENTRIFUGAL As Integer = 0
    Private Const PMP_POSDISP As Integer = 1
    Private Const PMP_MULTISTAGE As Integer = 2
    Private Const PMP_FANBLOWER As Integer = 3
    Private Const PMP_PAT As Integer = 4
    Private Const PRESSURE_STAGNATION As Integer = 1
    ' SystemData.VariableProperties: 0 (False) keeps the system density (SolveMod.ResetOutputGridInformation.vb tests it = False).
    Private Const DensityConstant As Integer = 0
End Class
