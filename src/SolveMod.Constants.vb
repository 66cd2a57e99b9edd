' Constants that the code of SolveMod uses.
Partial Module SolveMod
    ''' <summary>
    ''' Closed is 0 and open is 2 here, with the sub-step closure at 1 between them. The
    ''' iterationstatus group below instead puts closed at 2 and open at 3, so these values must not
    ''' be mixed across groups.
    ''' </summary>
    Private Const JunctionSpecialCondition_Closed As Integer = 0
    Private Const JunctionSpecialCondition_ClosedBySuccessiveSubSteps As Integer = 1
    Private Const JunctionSpecialCondition_Open As Integer = 2
    Private Const outputMode_Closed As Integer = 0
    Private Const outputMode_Error As Integer = 1
    ' OutputType of COMMON.GetSpecialOutputFlags for a value that does not apply; the code names 0 (error) and 1
    ' (see general), and 2 is the next sentinel.
    Private Const GetSpecialData_NA As Integer = 2
    ''' <summary>
    ''' The comparison operators run from 0 to 5 in the order same, greater, greater-or-equal,
    ''' equal, less-or-equal, less. Each direction keeps its strict and non-strict forms next to
    ''' each other, with equal in the middle.
    ''' </summary>
    Private Const opSame As Integer = 0
    Private Const opGT As Integer = 1
    Private Const opGE As Integer = 2
    Private Const opEQ As Integer = 3
    Private Const opLE As Integer = 4
    Private Const opLT As Integer = 5
    ' Junction types, from the junction type table (the known-flow junction is the REQ flow one: it holds JFlowKnown).
    Private Const jcttypeREQFLOW As Integer = GlobalMod.JunctionTypeEnum.FLOW_KNOWN
    ''' <summary>
    ''' These junction-type constants take their values from GlobalMod.JunctionTypeEnum, so they
    ''' follow any renumbering of it. The literal type numbers tested in ChkForwardFlow and
    ''' ChkPumpResults (9, 16, 17 and the skip list) are not tied to these constants and would not
    ''' change with it.
    ''' </summary>
    Private Const jcttypeTANK As Integer = GlobalMod.JunctionTypeEnum.TANK
    Private Const jcttypeVALVE As Integer = GlobalMod.JunctionTypeEnum.VALVE
    Private Const jcttypeORIFICE As Integer = GlobalMod.JunctionTypeEnum.ORIFICE
    Private Const jcttypeControlVALVE As Integer = GlobalMod.JunctionTypeEnum.CONTROL_VALVE
    Private Const jcttypeRELIEFVALVE As Integer = GlobalMod.JunctionTypeEnum.RELIEF_VALVE
    Private Const jcttypeCheckVALVE As Integer = GlobalMod.JunctionTypeEnum.CHECK_VALVE
    Private Const jcttypePUMP As Integer = GlobalMod.JunctionTypeEnum.PUMP
    ''' <summary>
    ''' The control valve sub-state puts closed at 0 and open at 1, the reverse of the jctrv and
    ''' jctcv pairs below. A stored sub-state should be compared only with constants from this
    ''' group.
    ''' </summary>
    Private Const jctcontrolvalvesubCLOSED As Integer = 0
    Private Const jctcontrolvalvesubOPEN As Integer = 1
    Private Const jctcontrolvalvesubCUSTOMLEG As Integer = 2
    Private Const spcondtypeSpecifiedFLOW As Integer = 0
    Private Const spcondtypeTerminatedLEG_CustomOut As Integer = 1
    Private Const iterationstatusCheck As Integer = 0
    Private Const iterationstatusNone As Integer = 1
    Private Const iterationstatusClosed As Integer = 2
    Private Const iterationstatusOpen As Integer = 3
    ''' <summary>
    ''' In each of these four pairs open is 0 and closed is 1. For any of them, a nonzero value
    ''' therefore means closed.
    ''' </summary>
    Private Const jctrvOPEN As Integer = 0
    Private Const jctrvCLOSED As Integer = 1
    Private Const jctcvOPEN As Integer = 0
    Private Const jctcvCLOSED As Integer = 1
    Private Const jctpmpOPEN As Integer = 0
    Private Const jctpmpCLOSED As Integer = 1
    Private Const jctlossvalveOPEN As Integer = 0
    Private Const jctlossvalveCLOSED As Integer = 1
    Private Const gcEmptyString As String = ""
    ' Pipe output IDs as GetPipeOutputVars' cases and GetPipeInternalOutputVar number them (157/158
    ' ambient pressure, 160/161 the gauge pressures, 18 friction and 20 acceleration loss, 50-52
    ' density, 71-73 wall and 165-167 outer surface temperature, 78 inlet flow energy).
    Private Const objoutPressAmbientAtInlet As Integer = 157
    Private Const objoutPressAmbientAtOutlet As Integer = 158
    Private Const objoutPressSDInletGauge As Integer = 160
    Private Const objoutPressSDOutletGauge As Integer = 161
    ''' <summary>
    ''' These delta-P IDs are not one block: 5 and 7 lie between them, and 7 is held by
    ''' Enum_TotalCost further down.
    ''' </summary>
    Private Const objoutDeltaPAnnularFlow As Integer = 4
    Private Const objoutDeltaPFriction As Integer = 18
    Private Const objoutDeltaPVel As Integer = 6
    Private Const objoutDeltaPAccel As Integer = 20
    Private Const objoutDeltaPPump As Integer = 8
    Private Const objoutPipeDeltaPSDCalc As Integer = 9
    Private Const objoutK_vs_L_L_D As Integer = 10
    Private Const objoutK_vs_FittingsOnly As Integer = 11
    ''' <summary>
    ''' Density uses 50, 51 and 52 in the order upstream, downstream, average. The wall and
    ''' outer-surface temperature triples below keep the same order.
    ''' </summary>
    Private Const objoutDensity_Up As Integer = 50
    Private Const objoutDensity_Down As Integer = 51
    Private Const objoutDensity_Ave As Integer = 52
    Private Const Enum_HTOuterSurfaceTempUp_Pipe As Integer = 165
    Private Const Enum_HTWallTempUp_Pipe As Integer = 71
    Private Const Enum_HTOuterSurfaceTempDown_Pipe As Integer = 166
    Private Const Enum_HTWallTempDown_Pipe As Integer = 72
    Private Const Enum_HTOuterSurfaceTempAve_Pipe As Integer = 167
    Private Const Enum_HTWallTempAve_Pipe As Integer = 73
    Private Const Enum_HeatStagnationUp As Integer = 78
    Private Const Enum_TotalCost As Integer = 7
    ''' <summary>
    ''' pdcFeet and pdcMonetary are both 0, as are several constants further down. A bare 0 cannot
    ''' show which option was meant unless the setting it came from is known.
    ''' </summary>
    Private Const pdcFeet As Integer = 0
    Private Const pdcMonetary As Integer = 0
    Private Const eltypeRotationalSpeed As Integer = 0
    Private Const eltypeABSFlowRate As Integer = 1
    Private Const eltypeStdFlowRateStdDens As Integer = 2
    Private Const jctOutputHeatCondBranch As Integer = 0
    Private Const JCT_AREACHANGE As Integer = GlobalMod.JunctionTypeEnum.AREA_CHANGE
    ''' <summary>
    ''' Each JCT_ constant with a literal value takes its own number from 101 to 106. The enum-based
    ''' ones, such as JCT_CHECKVALVE and jcttypeCheckVALVE, hold the same value as their jcttype
    ''' counterparts.
    ''' </summary>
    Private Const JCT_AREACHANGE_SIMPLE As Integer = 101
    Private Const JCT_CHECKVALVE As Integer = GlobalMod.JunctionTypeEnum.CHECK_VALVE
    Private Const JCT_CONTROLVALVE As Integer = GlobalMod.JunctionTypeEnum.CONTROL_VALVE
    Private Const JCT_RUPTUREDISC As Integer = 102
    Private Const JCT_ELBOW_LOWERDWNST As Integer = 103
    ' Junction type numbers of GlobalMod.JunctionTypeEnum; the rest lie past MaxJctType.
    Private Const JCT_FLOWKNOWN As Integer = GlobalMod.JunctionTypeEnum.FLOW_KNOWN
    Private Const JCT_LINE As Integer = 104
    Private Const JCT_GENCOMP As Integer = GlobalMod.JunctionTypeEnum.GENCOMP
    Private Const JCT_HEATEXCH As Integer = GlobalMod.JunctionTypeEnum.HEAT_EXCH
    Private Const JCT_INITIALCONDITION As Integer = 105
    Private Const JCT_LAMBERTW As Integer = 106
    Private Const JCT_ORIFICE As Integer = GlobalMod.JunctionTypeEnum.ORIFICE
    Private Const JCT_RELIEFVALVE As Integer = GlobalMod.JunctionTypeEnum.RELIEF_VALVE
    Private Const JCT_SCREEN As Integer = GlobalMod.JunctionTypeEnum.SCREEN_LOSS
    Private Const JCT_SPRAY As Integer = GlobalMod.JunctionTypeEnum.SPRAY
    Private Const JCT_VALVE As Integer = GlobalMod.JunctionTypeEnum.VALVE
    Private Const JCT_VENTURI As Integer = GlobalMod.JunctionTypeEnum.VENTURI
    ' A curve given as raw X-Y data, interpolated rather than fitted.
    Private Const CURVEFIT_RAWDATA As Integer = curvefittypeEnums.curvefittypeXYInterpolation
    Private Const CVKVEQUALSFIXED As Integer = 0
    Private Const SPECIFY_DP As Integer = 0
    Private Const RELIEF_SPRAY As Integer = 0
    Private Const STPressure As Integer = 0
    Private Const FPIn As Integer = 0
    ''' <summary>
    ''' Only two sides are named, inlet at 0 and outlet at 1.
    ''' </summary>
    Private Const FPOut As Integer = 1
    ''' <summary>
    ''' The three options run from 0 to 2: variable, fixed, external.
    ''' </summary>
    Private Const IPVariable As Integer = 0
    Private Const IPFixed As Integer = 1
    Private Const IPExternal As Integer = 2
    ''' <summary>
    ''' Each reverse option comes directly after its forward one: constant pressure at 3 and 4, and
    ''' constant suction pressure at 5 and 6.
    ''' </summary>
    Private Const PQCurve As Integer = 0
    Private Const PQSimpleSpeed As Integer = 1
    Private Const PQSimpleFlow As Integer = 2
    Private Const PQConstantPressure As Integer = 3
    Private Const PQConstantPressureReverse As Integer = 4
    Private Const PQConstantSuctionPressureFlow As Integer = 5
    Private Const PQConstantSuctionPresReverse As Integer = 6
    ''' <summary>
    ''' Wedge wire is the only screen type named here, at 0.
    ''' </summary>
    Private Const STypeWedgeWire As Integer = 0
End Module
