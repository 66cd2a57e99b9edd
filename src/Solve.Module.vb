' Defines the shared data types for the solver module: a per-location pipe result record, a
' convergence history record, and enumerations for run modes, tee flow patterns, wall boundary and
' node indices, solver error codes, pipe value selection and pump control state. No procedures are
' declared here, so these types only carry values between routines elsewhere in the partial
' module. Option Compare Text makes the string comparisons and Select Case string matches in this
' file case-insensitive.
Option Compare Text

#Region " Imports "

Imports System.Math
Imports System.Runtime.InteropServices
Imports EpanetErrMsgs

#End Region

Partial Module SolveMod

#Region " Public Structures "
    ''' <summary>
    ''' Holds one computed location along a pipe: position, thermodynamic state, flow, friction and
    ''' heat transfer terms. Every field is Single except InletPipeOutputType, so values carry
    ''' single precision even when they come from Double calculations.
    ''' </summary>
    Public Structure PipeResultsType

  ''' <summary>
  ''' Because this is a fraction rather than a length, a record's position stays meaningful whatever
  ''' the pipe's actual length.
  ''' </summary>
  Public X As Single         ' Fraction of pipe length from start

  Public T As Single

  Public T_o As Single       ' Stagnation temperature

  Public p As Single

  Public Po As Single

  Public rho As Single       ' Density

  Public Rho_o As Single     ' Stagnation density

  Public M As Single         ' Mach number

  Public V As Single         ' Velocity

  Public H As Single         ' Local enthalpy

  Public Ho As Single        ' Stagnation enthalpy

  Public ReNum As Single     ' Reynolds number

  Public Q As Single         ' Local mass flow rate

  Public Z As Single         ' Compressibility factor

  Public GAMMA As Single     ' Ratio of specific heats

  Public A As Single         ' Cross sectional area of estimated section

  Public F As Single         ' Local friction factor

  Public U_Total As Single   ' Local heat transfer coeff used in energy eqn.

  Public HT_coeff As Single  ' Component of heat transfer coeff.

  ''' <summary>
  ''' The four dp_ fields split the pressure change into hydrostatic, acceleration, distributed
  ''' friction and component terms, which lets each contribution be reported on its own.
  ''' </summary>
  Public dp_hydro As Single  ' Hydrostatic pressure drop

  Public dp_accel As Single  ' Acceleration pressure drop

  Public dp_friction As Single    ' Local friction pressure drop

  Public dp_component As Single   ' Compon. friction pressure drop

  Public kt As Single

  Public mu As Single        ' Viscosity

  Public cp As Single        ' Cp

  Public wallTemp As Single

  ''' <summary>
  ''' This is the only Integer field in the record and holds a code rather than a physical quantity.
  ''' </summary>
  Public InletPipeOutputType As Integer

  Public OuterSurfTemp As Single

  Public HT_coeff_Ext As Single
    End Structure

    ''' <summary>
    ''' Records one convergence history entry: iteration counters plus the worst mismatch found, in
    ''' both relative and absolute form.
    ''' </summary>
    Public Structure HistoryInfo

  Public HType As String

  ' Totals
  Public Flow_Total As Integer

  Public TH_Total As Integer

  Public TH_Local As Integer

  Public P_Total As Integer

  Public P_Local As Integer

  Public C_Total As Integer

  Public C_Local As Integer

  ' Relative mismatches 
  Public MaxResRel As Single

  ''' <summary>
  ''' The worst pipe and junction are stored as Integer index numbers, not object references, so
  ''' they must be looked up again to get the item.
  ''' </summary>
  Public MaxPipeRel As Integer    ' Pipe # with highest pressure mismatch

  Public MaxJctRel As Integer     ' Junction # with highest flow mismatch

  ' Absolute mismatches 
  Public MaxResAbs As Single

  Public MaxPipeAbs As Integer    ' Pipe # with highest pressure mismatch

  Public MaxJctAbs As Integer     ' Junction # with highest flow mismatch
    End Structure

#End Region
#Region " Public Enumerated Types "

    ' Used by RunSolver
    Friend Enum runsolverEnum
  runsolverResume = 0

  runsolverNewRun = 1

  runsolverArchive = 2

  runsolverGraph = 3

  RunSolverTransient = 4
    End Enum

    ' Used by GetPipeResults
  Enum TeePatterns
    TEE_DIV_RIGHT = 1
    TEE_CONV_RIGHT
    TEE_DIV_LEFT
    TEE_CONV_LEFT
    TEE_DIV_BRANCH
    TEE_CONV_BRANCH
  End Enum


    ' Used by TimeHistory
    Friend Enum wallBoundaryEnum
  wallBoundaryFluid = 0

  wallBoundaryPipeID = 1

  wallBoundaryPipeOD = 2

  wallBoundaryPipeIns1OD = 3

  wallBoundaryPipeIns2OD = 4

  wallBoundaryPipeIns3OD = 5

  wallBoundaryExternal = 6
    End Enum

    ' Used by TimeHistory
    Friend Enum wallNodeEnum
  wallNodeFluid = 1

  wallNodePipe = 2

  wallNodePipeIns1 = 3

  wallNodePipeIns2 = 4

  wallNodePipeIns3 = 5

  wallNodeExternal = 6
    End Enum


    ''' <summary>
    ''' Zero means success and nearly every failure is negative. The codes fall into bands: -1 to
    ''' -110 general and transient, -200s discrete, -300s fluid lookup and -500s gas transient. The
    ''' numbering has gaps, such as -13, -14, -28 and -29.
    ''' </summary>
    Enum SolverErrorEnum
    NO_ERRORS = 0
    FLOWRATE_CONVERGENCE_ERROR = -1
    PRESSURE_CONVERGENCE_ERROR = -2
    CANCEL_SOLVER = -3      ' Error associated with Cancelling Solver.
    TEMPERATURE_CONVERGENCE_ERROR = -4
    GENERAL_ERROR = -5
    TEMPERATURE_FROM_ENTHALPY_ERROR = -6
    HEAT_EXCHANGER_ERROR = -7
    PIPE_fluidVariablePropertiesHeatTransfer_ERROR = -8
    PIPE_HEAT_FLUX_ERROR = -9
    REDLICHKWONG_ERROR = -10
    MACH_NUMBER_ITERATION_ERROR = -11
    GENERALIZED_ENTHALPY_ERROR = -12
    LOG_MEAN_TEMP_PROBLEM = -15
    ENTHALPY_INTERPOLATION = -16
    MIXTURE_ENTHALPY_CONVERGENCE_ERROR = -17
    VOL_FLOW_PUMP_ERROR = -18
    VOL_FLOW_CONTROL_VALVE_ERROR = -19
    MATRIX_ERROR = -20
    ENTHALPY_CONVERGENCE_ERROR = -21
    REF_TEMPERATURE_ERROR = -22
    ENTHALPY_TABLE_LOOKUP_ERROR = -23
    COMPRESSIBILITY_FACTOR_ERROR = -24
    ADIABATIC_METHOD_ERROR = -25
    ISOTHERMAL_METHOD_ERROR = -26
    INCONSISTENT_TRANSIENT_ERROR = -27
    PIPE_COSTS_NOT_ALL_DEFINED = -30
    JCT_COSTS_NOT_ALL_DEFINED = -31
    OPTIMIZATION_SETUP_ERROR = -32
    OPTIMIZATION_SETUP_SIZE = -33
    UNARCHIVE_ERROR = -34
    PIPE_MATERIAL_NOT_IN_DB = -35
    RELIEF_VALVE_ITERATION_ERROR = -36
    TANK_LIQUIDLEVEL_ERROR = -37
    TANK_SURFACEPRESSURE_ERROR = -38
    MULTIFLUID_ERROR = -39
    GSC_SETUP_ERROR = -40
    FORCE_SET_ERROR = -41
    STMCALC_ERROR = -50
    TRANSIENT_ITERATION_ERROR = -51
    BAYER_DLL_ERROR = -52
    DETERMINE_LEG_ERROR = -53
    OUT_FILE_PERMISSIONS_ERROR = -54
    FLUID_PROPERTY_ERROR = -55
    NO_REF_PRESSURE_ERROR = -56
    SOLUTION_CONTROL_ERROR = -57
    FRICTION_FACTOR_CONVERGENCE_ERROR = -58
    VACUUM_VALVE_TEMPERATURE_ERROR = -60
    PUMP_FOUR_QUAD_ITERATION_ERROR = -61
    ARTIFICIAL_TRANSIENT_ERROR = -62
    PUMP_INERTIA_ERROR = -63
    ACCUMULATOR_ITERATION_ERROR = -64
    PUMP_SPEED_ITERATION_ERROR = -65
    INTERIOR_FLOW_ERROR = -66
    LOCAL_LOSS_ROOT_ERROR = -67
    VACUUM_VALVE_ITERATION_ERROR = -68
    PIPE_SECTION_ERROR = -69
    TRANSIENT_INPUT_ERROR = -70
    NO_STEADY_SOLUTION_ERROR = -71
    IMPROPER_PARTIAL_PIPE = -72
    VALVE_ITERATION_ERROR = -74
    CAVITATION_ERROR = -75
    WEIR_ITERATION_ERROR = -76
    DUPLICATE_REF_PRESSURES = -77
    PAT_SPEED_ITERATION_ERROR = -78
    PAT_INERTIA_ERROR = -79
    DGCM_VALVE_ITERATION_ERROR = -80
    DGCM_PUMP_ITERATION_ERROR = -81
    DGCM_GENCOMP_ITERATION_ERROR = -82
    DGCM_SPRAY_ERROR = -83
    DGCM_FOURQUAD_ITERATION_ERROR = -84
    DGCM_RELIEFVALVE_ITERATION_ERROR = -85
    CHKVLV_DECELERATION_OUTOFRANGE = -86
    CHKVLV_SWINGCHK_ITERATION_ERROR = -87
    SURGE_TANK_HEIGHT_ERROR = -88
    CHKVLV_SWINGCHKOPENING_ITERATION_ERROR = -89
    MULTI_CONDITION_EVENT_ERROR = -90
    GENERAL_TRANSIENT_ERROR = -98
    PROTECTION_ERROR = -99
    CONTINUOUS_ERROR = -100
    CONTINUOUS_ERROR_WK = -101
    CONTINUOUS_ERROR_BOUND = -102
    CONTINUOUS_ERROR_NCOLA1 = -103
    CONTINUOUS_ERROR_NCOLA2 = -104
    CONTINUOUS_INFEASIBLE_ERROR = -105
    NONPROGRESS_ERROR = -106
    PFADATA_ERROR = -110
    DISCRETE_ERROR = -200
    DISCRETE_ERROR_WK = -201
    DISCRETE_ERROR_BOUND = -202
    DISCRETE_ERROR_NCOLA1 = -203
    DISCRETE_ERROR_NCOLA2 = -204
    DISCRETE_INFEASIBLE_ERROR = -205
    REFPROP_FLUID_NOT_FOUND_GENERAL = -300
    REFPROP_FLUID_NOT_FOUND_INTERNAL = -301
    REFPROP_FLUID_NOT_FOUND_EXTERNAL = -302
    REFPROP_MIXTURE_COMPONENT_NOT_FOUND = -303
    GASTRAN_BOUNDARY_SONIC_INFLOW_CONVERGENCE = -500
    GASTRAN_BOUNDARY_SONIC_OUTFLOW_CONVERGENCE = -501
    GASTRAN_BOUNDARY_STAGNATION_INFLOW_CONVERGENCE = -502
    GASTRAN_BOUNDARY_STAGNATION_KFACTOR_INFLOW_CONVERGENCE = -503
    GASTRAN_BOUNDARY_STAGNATION_KFACTOR_OUTFLOW_CONVERGENCE = -504
    GASTRAN_BOUNDARY_STAGNATION_OUTFLOW_CONVERGENCE = -505
    GASTRAN_BOUNDARY_STATICPRESSURE_KFACTOR_INFLOW_CONVERGENCE = -506
    GASTRAN_BOUNDARY_STATICPRESSURE_KFACTOR_OUTFLOW_CONVERGENCE = -507
    GASTRAN_BOUNDARY_FLOW_INFLOW_CONVERGENCE = -508
    GASTRAN_BOUNDARY_FLOW_KFACTOR_INFLOW_CONVERGENCE = -509
    GASTRAN_BOUNDARY_FLOW_KFACTOR_OUTFLOW_CONVERGENCE = -510
    GASTRAN_BRANCH_CONVERGENCE = -511
    GASTRAN_FINITE_TANK_CONVERGENCE = -512
    GASTRAN_FLOWCOEFF_EXIT_REVERSAL_CONVERGENCE = -513
    GASTRAN_FLOWCOEFF_INFLOW_STATE_CONVERGENCE = -514
    GASTRAN_FLOWCOEFF_INFLOW_SUBSONIC_CONVERGENCE = -515
    GASTRAN_FLOWCOEFF_INLINE_REVERSAL_CONVERGENCE = -516
    GASTRAN_FLOWCOEFF_INLINE_SONIC_ERROR = -517
    GASTRAN_FLOWCOEFF_INLINE_STATE_CONVERGENCE = -518
    GASTRAN_FLOWCOEFF_INLINE_SUBSONIC_CONVERGENCE = -519
    GASTRAN_FLOWCOEFF_OUTFLOW_SONIC_ERROR = -520
    GASTRAN_FLOWCOEFF_OUTFLOW_STATE_CONVERGENCE = -521
    GASTRAN_FLOWCOEFF_OUTFLOW_SUBSONIC_CONVERGENCE = -522
    GASTRAN_KFACTOR_INFLOW_SUBSONIC_CONVERGENCE = -523
    GASTRAN_KFACTOR_INLINE_REVERSAL_CONVERGENCE = -524
    GASTRAN_KFACTOR_INLINE_SONIC_CONVERGENCE = -525
    GASTRAN_KFACTOR_INLINE_SUBSONIC_CONVERGENCE = -526
    GASTRAN_KFACTOR_OUTFLOW_SUBSONIC_CONVERGENCE = -527
    GASTRAN_SECTION_CONDENSATION_VIOLATION = -528
    GASTRAN_SECTION_MACH_ONE_EXCEEDED = -529
    GASTRAN_SECTION_SIGNIFICANT_GAMMA_CHANGE = -530
    GASTRAN_TRANSIENT_SETUP_DATA_MAPPING = -531
    GASTRAN_TRANSIENT_SETUP_GRIDSPEED = -532
    GASTRAN_TRANSIENT_SETUP_CHARACTERISTIC_INTERPOLATION_ERROR = -533  'Nexus Issue 4852
    GASTRAN_STEADY_RESULTS_PROBLEM = -534
    ''' <summary>
    ''' This code and the last two members are positive, so a test that treats only negative results
    ''' as errors would not catch them.
    ''' </summary>
    CHEMPAK_TEMP_ITERATION_ERROR = 320
    ''' <summary>
    ''' At -999 this value sits far outside every other band.
    ''' </summary>
    IGNORE_LOCAL_ITERATION_ERROR = -999
        FAILED_TO_COMPUTE_ERROR = 321
        MAJOR_ERROR_EXISTS = 322
    End Enum 'SolverErrorEnum

    ''' <remarks>Enumerated list defining the types of pipes available in Grade. 
    ''' Used by pipeMagnitude() to extract the correct variable for 
    ''' certain dialog data fields (such as Output as Pipe Inlet/Outlet)</remarks>
    Friend Enum pipeMagnitudeEnum
    pipeMagnitudeStaticInlet = 1
    pipeMagnitudeStaticOutlet = 2
    pipeMagnitudeStagInlet = 3
    pipeMagnitudeStagOutlet = 4
    pipeMagnitudeMaximum = 5
    pipeMagnitudeMinimum = 6
    pipeMagnitudeStaticAverage = 7
    pipeMagnitudeStagAverage = 8
    End Enum

  ''' <remarks>This is the set of options that are calulated in a typical flow 
  ''' iteration
  ''' </remarks>
  Friend Enum PumpCtrlStateEnum
    PumpCtrlStateNotPump
    PumpCtrlStateNotControlled
    PumpCtrlStateOff
    PumpCtrlStatePressureNotExceeded
    PumpCtrlStateFlow
    PumpCtrlStatePressureExceeded
    PumpCtrlStatePressureAlways
      ''' <summary>
      ''' This is an alias with the same value 2 as PumpCtrlStateOff. Comparisons treat the two
      ''' names as equal, and converting the value to a string may give either name.
      ''' </summary>
      off = PumpCtrlStateOff
      ''' <summary>
      ''' Numbering this member 7 places it just after PumpCtrlStatePressureAlways (6), so it does
      ''' not collide with any implicit value.
      ''' </summary>
      pumpOutOfService = 7
  End Enum 'PumpCtrlStateEnum

#End Region

End Module
