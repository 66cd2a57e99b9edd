'Module containing global variables.  Do not add a new global variable unless this truly needs to be done globally.
Partial Module GlobalMod
    Friend CrcTest As clsCrc

    Friend UseURLHelpLinks As Boolean = False
    Friend UndoRedoManager As New UndoRedoMgr

    'Chempak control flags
    Friend ChempakUsed As Boolean = False

    'Debug Global Variables
    Friend GroupTestMode As Boolean = True
    Friend AllowGeneralScenarioGroups As Boolean = False
    Friend PreviousPipeTag As Int32
    Friend HelpFilePath As String
    Friend MaxAllowedPipes As Int32
    Friend MaxAllowedJcts As Int32
    Friend CTMINPad As Single
    Friend OptionalColor As Color = Color.PaleGreen

    Friend ModelSavedFlag As ModelSaveFlagEnum 'Model saving variable
    Friend MaxPipeIndex As Int32
    Friend MaxJctIndex As Int32
    Friend MaxImageIndex As Int32
    Friend MaxWSLabelIndex As Int32

    Friend SelectedObjs As New SelectedObjsCls
    Friend AFTtoDevExprThemeNames As SortedDictionary(Of String, String)

    'Form Variables
    Friend FORMMDI As MDI_Form
    Friend FORMMDIControls As New MDIControls
    Friend FORMMenus As MDI_Form
    Friend FORMWorkspace As WorkspaceForm
    Friend FORMInput As InputForm
    Friend FORMOutput As OutputForm
    Friend FormChecklist As CheckListForm
    Friend FormOverview As WrkspaceOV
    Friend FormMagnifier As New WrkspaceMagnifier
    Friend FormMagnifierVR As New WrkspaceMagnifier
    Friend FormGraphTabber As GraphTabber
    Friend FORMGraph As GraphForm 'for the main graph form created by MDI
    Friend FORMGraphChild As GraphForm 'for all other graph forms that a child of FORMGraph
    Friend FORMGraphData As GraphDataForm
    Friend FORMGraphFormatting As GraphFormattingForm
    Friend FORMVisual As VisualForm
    Friend FORMIterate As IterateForm
    Friend FormPopUpDisplay As PopupDisplayForm
    Friend FormBatchManager As BatchManagerForm
    Friend FormCancelGlobal As CancelForm
    Friend FormGlobalMesssage As CancelForm
    ''' <summary>
    ''' Created with the module, unlike the form fields above, which stay Nothing until
    ''' assigned.
    ''' </summary>
    Friend FORMSizingPanel As New SizingConfigPanelForm

    Friend LastUserOptionSelected As String

    'Stored warning structure
    Friend NumStoredWarnings As Int32
    Structure StoredWarningStruct
        Friend WarningLevel As OUTPUT.warninglevelEnum
        Friend LangGroup As LangGroupEnum
        Friend MsgString As String
        Friend ObjType As COMPDATA.objtypesEnum
        Friend ObjIndex As Int32
        Friend NumVals As Int32
        Friend XReplace As String
        Friend YReplace As String
        Friend ZReplace As String
        Friend AReplace As String
    End Structure
    Friend StoredWarnings() As StoredWarningStruct
    Friend VacValveMgsShown As Boolean

    Friend PipeObj() As CPipe
    Friend JctObj() As CJctCommon
    Friend JctAreaChange() As CJctCommon
    Friend JctBranch() As CJctCommon
    Friend JctCheckValve() As CJctCommon
    Friend JctControlValve() As CJctCommon
    Friend JctDeadEnd() As CJctCommon
    Friend JctPressureKnown() As CJctCommon
    Friend JctPump() As CJctCommon
    Friend JctReliefValve() As CJctCommon
    Friend JctTank() As CJctCommon
    Friend JctSpray() As CJctCommon
    Friend JctTeeWye() As CJctCommon
    Friend JctThreeWayValve() As CJctCommon
    Friend JctValve() As CJctCommon
    Friend JctVenturi() As CJctCommon
    Friend JctFlowKnown() As CJctCommon
    Friend JctGenComp() As CJctCommon
    Friend JctElbow() As CJctCommon
    Friend JctHeatExch() As CJctCommon
    Friend JctOrifice() As CJctCommon
    Friend JctScreen() As CJctCommon

    Friend AllJctTypeObj As CJctCommon

    'General Pipe Data
    Friend GeneralPipeDataObj As CPipe

    Friend WorkspacePipeLinkColorMode As Int32
    Friend WorkspacePipeDRColorMode As Int32
    Friend previousGroupColored As Int32 = -1
    Friend previousDRColored As Int32 = -1
    Friend SuppressClearOutput As Boolean = False
    Friend WorkspaceComparer As New DirectedDiagram

    Friend ProjectDir As String

    Friend ToolboxLabelStyle As Int32
    Friend ProjectName As String
    Friend ProjectPathName As String
    ''' <summary>
    ''' Starts as "" rather than Nothing, so string comparisons work before the first
    ''' assignment.
    ''' </summary>
    Friend Property ProjectPathNamePrev() As String = ""
    Friend RefreshQuickFind As Boolean
    Friend GraphDataExpand As Boolean = False
    Friend ProjectOrigAppVer As String

    'Application settings
    Friend AppName As String
    Friend AFTAppName As String
    Friend AppNameVer As String
    Friend AFTAppNameVer As String
    Friend AppVersion As String
    Friend AppLicenseNum As String
    Friend ChempakVersionRequired As String
    Friend INIFileNotFound As Boolean = False
    Friend MeansCostDataAvailable As Boolean
    Friend KBaseEnabled As Boolean
    Friend LayoutRead As Boolean
    Friend SystemCurveValveStateChangesAllowed As Boolean

    Friend OutputFileName As String
    Friend OutputFilePathName As String
    Friend OutputPDFFilePathName As String
    Friend OptAFTFileName As String
    Friend OptVRDFileName As String

    Friend WorkspaceChangeFlag As Boolean

    'Current printer setup:
    Friend PrintFontName As String
    Friend PrintFontSize As Single
    Friend PrintFontBold As Int32
    Friend PrintFontItalic As Int32
    ''' <summary>
    ''' An upper bound of 4 gives five slots, 0 through 4.
    ''' </summary>
    Friend LastFile(4) As String 'Most recently used model files
    Friend SettingOptimizationList As Boolean 'Suppress event when setting value of optimization list (loading form).  Reset on closing form
    Friend StartTime As Single

    Friend RecentFluidList() As RecentFluidStruct
    Friend NumRecentFluids As Int32 = 0 'used to store recent fluids used
    Friend MaxRecentFluids As Int32 = 10

    ''' <summary>
    ''' A jagged array: each inner array is allocated separately and can have its own length.
    ''' </summary>
    Friend MillerElbowKFactorStructs()() As MillerElbowKFactorStruct

    Structure RecentFluidStruct
        Friend Name As String
        Friend FluidDBType As Int32
        Friend Pressure As Single
        Friend PressureUnits As String
        Friend Temperature As Single
        Friend TemperatureUnits As String
        Friend FluidIR As Long
        Friend IsMixture As Int32
        Friend MassMoleFlag As Int32
        Friend Phase As Int32
        Friend Accuracy As Int32
        Friend ModelHT As Int32
        Friend FluidString As String
    End Structure

    Friend AnnotationMode As annotateEnums
    Friend VRAnnotationMode As annotateEnums

    Friend SpecialValveCurve As Boolean
    Friend PipeStaticPressureBoundaryAvailable As Boolean

    Friend NusseltCorrelation As Int32
    Friend UseFilmReynolds As Boolean
    Friend UseAlternateSmoothFriction As Boolean
    Friend UseAltMomentumMixing As Boolean
    Friend LogUsersToFile As Boolean
    Friend OptDebug As Int32

    Friend DOTPrint As Boolean
    Friend GroveFlexFlo As Boolean
    Friend UseControlValveOverrides As Boolean
    Friend TVSimpleType As TVSimpleTypeEnum
    Friend RSecTriggerRelTolerance As Double
    Friend InfinitePipeMethod As Int32
    Friend PipesSupportPartiallyFull As Boolean
    Friend GraphHotSpot As Boolean
    Friend HideAllAnnotations As Boolean
    Friend EnableJalbeliaFeatures As Boolean
    Friend UseOldJalbeliaProps As Boolean
    Friend EnableMisaVoFeatures As Boolean
    Friend ShowMisaVoMenu As Boolean
    Friend UserATKFRoughnessFeet As Single = -1
    Friend EnableDalnoliaConstraints As Boolean
    Friend UserMinFlowSplit As Single 'Global minimum flow split variable
    Friend UseStaticPressureAtDeadTee As Int32
    Friend EnableHPTFeatures As Boolean
    Friend DontLPFForcingFunction As Boolean

    Friend UseOldVRDMethods As Boolean
    Friend ShowSolutionsGraph As Boolean
    Friend HideForceSummaryInOutput As Boolean
    Friend WriteOutputForceSetNum As Int32
    Friend WriteForceCalcDetails As Int32
    Friend ShowPFAFilterOption As Boolean = False
    Friend ShowPumpSystemCurveExplanation As Boolean
    Friend GraphMaxTotalPoints As Int32
    Friend GraphicsChange As Boolean
    Friend ObjectBackup As CBackup

    'Max/Min/Renumber Tag Flags
    Friend Const MIN_TAG As Int32 = 1
    Friend Const MAX_TAG As Int32 = 99999
    ''' <summary>
    ''' RENUM_TAG is MAX_TAG + 1, just above the tag range 1 to 99999.
    ''' </summary>
    Friend Const RENUM_TAG As Int32 = 100000
    'Renumber points check and updated variables
    Friend RenumberFlag As Boolean = False

    Friend CompanyName As String

    Friend AwkVariable As Single
    'Batch mode flag
    Friend BatchMode As Boolean
    Friend ModelDataEditMode As Boolean
    Friend DemoType As Int32
    Friend AcademicVersion As Boolean
    Friend ViewerVersion As Boolean
    Friend ComplexityLevel As Int32 = 0
    Friend LimitRuns As Int32
    Friend EXE_Mode As Boolean

    Friend Const NoSelect As String = "(None)" 'used as text on empty string value

    'General global String variables
    Friend Const NA As String = "NA"
    Friend Const ALL_MATERIALS As String = "All Materials"
    Friend Const ALL_SIZES As String = "All Sizes"
    Friend Const ALL_TYPES As String = "All Types"
    Friend Const MST_UNSPECIFIED As String = "(User Specified)"
    ''' <summary>
    ''' A single space, not an empty string.
    ''' </summary>
    Friend Const BLANK As String = " "
    Friend MinSettingForNormalization As Double
    Friend Const MixString As String = "(mixture)"
    Friend DecimalSymbol As String
    Friend ThousandSepSymbol As String 'used in csv file export
    Friend PathObj() As CPathObj

    Friend GeneralDebugValue As Single

    ''' <summary>
    ''' This differs from NoSelect, whose text is "(None)" with parentheses.
    ''' </summary>
    Friend Const EMPTY_VALUE As String = "None"

    Friend ChempakStatus As Int32

    Friend DebugTokens As Boolean

    Friend DebugCheckTime As Boolean

    Friend GeneralDebugFlag As gendebugEnum
    Friend USBNetworkIdleTimeMin As Int32

    'protection flags
    Friend ProtectionCheckType As protectmodeEnum
    Friend ChempakProtectionCheckType As protectmodeEnum
    Friend ProtectionMode As protectmodeEnum
    Friend ProtectionModeGSC As protectmodeEnum
    Friend ProtectionModeXTS As protectmodeEnum
    Friend ProtectionModeAPS As protectmodeEnum
    Friend ProtectionModeANS As protectmodeEnum
    Friend ProtectionModeSSL As protectmodeEnum
    Friend ProtectionModePFA As protectmodeEnum
    Friend ChempakProtectionMode As protectmodeEnum
    Friend AppKeyType As aftHASPKeyType
    Friend AppProtectionID As String

    Friend GSCTotkenState As copyproStateEnum
    Friend SSLTotkenState As copyproStateEnum
    Friend PFATotkenState As copyproStateEnum
    Friend XTSTotkenState As copyproStateEnum
    Friend APSTotkenState As copyproStateEnum
    Friend ANSTotkenState As copyproStateEnum
    Friend GSCEnabled As Boolean
    Friend SSLEnabled As Boolean
    Friend XTSEnabled As Boolean
    Friend APSEnabled As Boolean
    Friend ANSEnabled As Boolean
    Friend PFAEnabled As Boolean
    Friend CheckTokenOnlyAtStart As Boolean
    Friend SeminarInstall As Boolean
    Friend AppRD As String
    Friend SemRD As String
    Friend DefInternalDBFile As String
    Friend INI_FileName As String
    Friend UserData_FileName As String

    Friend UserAvailDBFileName As String
    Friend NetworkAvailDBFileName As String
    Friend CustomToolbarFileName As String

    Friend MenuLockedState As Int32

    'Tolerance types
    Friend Const TOL_ABS As Int32 = 0
    Friend Const TOL_REL As Int32 = 1
    Friend Const TOL_ABS_OR_REL As Int32 = 2
    Friend Const TOL_ABS_AND_REL As Int32 = 3

    ''' <summary>
    ''' Equals the highest JunctionTypeEnum value, TURBINE = 29, counting from BRANCH = 1.
    ''' </summary>
    Friend Const NumberofJunctionTypes As Int32 = 29

    ''' <summary>
    ''' The character code of lowercase "a", which is 97.
    ''' </summary>
    Friend Const ANSI_SMALL_A As Int32 = &H61
    Friend Const MOUSE_OVER As Int32 = 1
    'used to set state for various selections (all objects, all pipes, etc.)
    Friend Const ALL As Int32 = 0
    Friend Const CURRENT As Int32 = 1
    Friend Const SELECTED_OBJECTS As Int32 = 2

    'constant to indicate if object is locked or not
    Friend Const NOT_LOCKED As Int32 = 0
    Friend Const IS_LOCKED As Int32 = 1
    'Toolbar indexing constants
    Friend Const TB_OUTPUT_QUICKGRAPH As Int32 = 481
    Friend Const TB_ATTACHWS As Int32 = 511
    Friend Const TB_ATTACHMD As Int32 = 512
    Friend Const TB_ATTACHOP As Int32 = 513
    Friend Const TB_ATTACHVR As Int32 = 515
    ''' <summary>
    ''' These are numbered out of listing order: GR is 514 and VR is 515.
    ''' </summary>
    Friend Const TB_ATTACHGR As Int32 = 514
    Friend Const TB_NUDGE As Int32 = 600
    Friend Const TB_ZOOM100 As Int32 = 700
    Friend MenuItemFlag As Int32

    'flag to indicate that the toolbar has been customized and menu checks should be bypassed
    Friend ToolbarCustomized As Boolean

    'Other toolbar constants
    Friend Const TB_MAINMENU As Int32 = 980
    Friend Const TB_COMMON As Int32 = 0
    Friend Const TB_OPTTOOLS As Int32 = 6
    Friend Const TB_POPUPMENU As Int32 = 982
    Friend Const TB_POPUPPRIMARY As Int32 = 983
    Friend Const TB_POPUPALIGN As Int32 = 984
    Friend Const TB_POPUPNUDGE As Int32 = 985
    Friend Const TB_POPUPGRAPH As Int32 = 986

    'Mathematical Constants
    Friend Const PI As Double = 3.1415927
    Friend Const LN10 As Double = 2.302585

    Friend Const ANY_ANNOTATE As Int32 = 0
    Friend Const WS_ANNOTATE As Int32 = 1
    Friend Const VR_ANNOTATE As Int32 = 2
    Friend Const NUM_LANGUAGES As Int32 = 7
    Friend LanguageObj As CLanguage
    Friend Const PVProtectionKey As String = "PV_PROTECTION_KEY_PLACEHOLDER"

    Friend TransOutFile As CTransientOutput
    'path types
    Friend Const APP_DIR As Int32 = 1
    Friend Const CUR_DIR As Int32 = 2
    Friend Const WIN_DIR As Int32 = 3
    Friend Const SYS_DIR As Int32 = 4
    Friend Const LOG_DIR As Int32 = 5
    Friend Const CPLOG_DIR As Int32 = 6
    Friend Const MODEL_DIR As Int32 = 7
    Friend Const APP_DATA_DIR As Int32 = 8
    Friend Const APP_DATA_LOCAL_DIR As Int32 = 9
    Friend Const APP_DATA_COMMON_DIR As Int32 = 10
    Friend Const PROG_DATA_DIR As Int32 = 11
    Friend Const OTHER_DIR As Int32 = 99
    'Constants to indicate number of output parameters in each result type.
    Friend Const NUM_PIPE_OUT As Int32 = 172
    ''' <summary>
    ''' Equals the last JctOutputParameters value, OUT_JCT_EQIV_LEN = 66. Raise this whenever
    ''' that enum gains a member.
    ''' </summary>
    Friend Const NUM_JCT_OUT As Int32 = 66
    ''' <summary>
    ''' Equals PIPE_INTERNAL_HCONV_EXT = 29, the last PipeInternalParameters value.
    ''' </summary>
    Friend Const NUM_PIPE_INTERNAL As Int32 = 29
    ''' <summary>
    ''' Equals pipeoptoutOrigCost = 19, the last PipeOptOutputEnum value.
    ''' </summary>
    Friend Const NUM_PIPE_OPT_OUT As Int32 = 19
    ''' <summary>
    ''' Equals pumpsumPDAccHead = 47, the last pumpsumOutputEnum value.
    ''' </summary>
    Friend Const NUM_PUMP_SUM_OUT As Int32 = 47
    ''' <summary>
    ''' Equals valvesumKvEst = 24, the last valvesumOutputEnum value.
    ''' </summary>
    Friend Const NUM_VALVE_SUM_OUT As Int32 = 24
    ''' <summary>
    ''' Equals hexsumToIn = 22, the last hexsumOutputEnum value.
    ''' </summary>
    Friend Const NUM_HEX_SUM_OUT As Int32 = 22
    ''' <summary>
    ''' Equals tanksumGasMass = 14, the last tanksumOutputEnum value.
    ''' </summary>
    Friend Const NUM_TANK_SUM_OUT As Int32 = 14
    ''' <summary>
    ''' Equals costreportPipeFluidWeight = 23, the highest costreportOutputEnum value. That enum
    ''' has gaps, so fewer than 23 positions are named.
    ''' </summary>
    Friend Const NUM_COST_REPORT_OUT As Int32 = 23
    ''' <summary>
    ''' Equals pipehtoutKInsul3Outlet = 30, the last PipeHTOutputEnum value.
    ''' </summary>
    Friend Const NUM_PIPE_HT_OUT As Int32 = 30
    ''' <summary>
    ''' Equals slurryoutV2 = 52, the last SlurryOutputEnum value.
    ''' </summary>
    Friend Const NUM_SLURRY_OUT As Int32 = 52
    Friend Const OUTPUT_OK As Int32 = 0
    Friend Const OUTPUT_SEE_GENERAL As Int32 = 1
    Friend Const OUTPUT_SEE_LOSSES As Int32 = 2
    Friend Const OUTPUT_NA As Int32 = 3
    Friend Const OUTPUT_NO_SOLUTION As Int32 = 4
    Friend Const OUTPUT_SEE_OPTIMIZATION As Int32 = 5
    Friend Const OUTPUT_GENERAL_ERROR As Int32 = 6

    'model closing flags
    Friend Const MODEL_NORMAL As Int32 = 0
    Friend Const MODEL_USER_CLOSED As Int32 = 1
    Friend Const MODEL_USER_OPENED As Int32 = 2
    Friend Const MODEL_CLOSED_BY As Int32 = 3
    Friend Const MODEL_CLOSED_BY_MANY As Int32 = 4
    Friend Const MODEL_FAILED_CLOSED As Int32 = 5
    Friend Const MODEL_FAILED_OPEN As Int32 = 6
    Friend Const MODEL_CRACKED_OPEN As Int32 = 7
    Friend Const MODEL_INDETERMINENT As Int32 = 8
    Friend Const MODEL_INDETERMINENT_DOWN As Int32 = 9
    Friend Const MODEL_INDETERMINENT_UP As Int32 = 10
    Friend Const MODEL_FAILED_NEVER As Int32 = 11

    'type of special value
    Friend Const TYPE_SPECIALVALVE As Int32 = 99
    Friend Const TYPE_CV As Int32 = 4
    Friend Const TYPE_KV As Int32 = 5

    'Comma character used as Field separator in files
    Friend Const Comma As String = ","

    'Types of special valve
    Friend Const PRV As Int32 = 0
    Friend Const PSV As Int32 = 1
    Friend Const FCV As Int32 = 2
    Friend Const PDCV As Int32 = 3

    'Location of relief valves
    Friend Const RELIEF_INTERNAL As Int32 = 1
    Friend Const RELIEF_EXIT As Int32 = 2
    Friend Const RELIEF_INLINE_EXIT As Int32 = 3
    Friend Const VALVE_EXIT As Int32 = -1

    Friend KbaseLaunch As Boolean
    Friend KbaseProjectName As String
    Friend KbaseScenarioName As String
    Friend Const GSW_TERMINATE As Int32 = 0
    Friend Const GSW_CONTINUE As Int32 = 1
    Friend Const GSW_RENAME As Int32 = 2
    Friend Const GSW_RESTORE_NAME As Int32 = 3
    ' Network constants to indicate actions after encountering a network licence error
    Friend Const NETINST_TERMINATE As Int32 = 0
    Friend Const NETINST_CONTINUE As Int32 = 1
    Friend Const NETINST_CLIENT_SETUP As Int32 = 2
    'Constants to indicate what information to show
    Friend Const SHOW_NONE As Int32 = 0
    Friend Const SHOW_NUMBER As Int32 = 1
    Friend Const SHOW_NAME As Int32 = 2
    ''' <summary>
    ''' SHOW_BOTH is SHOW_NUMBER Or SHOW_NAME (1 Or 2 = 3).
    ''' </summary>
    Friend Const SHOW_BOTH As Int32 = 3
    Friend Const SHOW_DATA As Int32 = 4
    Friend Const SHOW_OBJ_ONLY As Int32 = 5
    Friend Const SHOW_JCT_OUTLINE As Int32 = 8
    Friend Const SHOW_JCT_FILLED As Int32 = 9
    ''' <summary>
    ''' SHOW_PIPE_SIZE equals SHOW_DATA (4), and SHOW_PIPE_SCHED equals SHOW_JCT_OUTLINE (8).
    ''' The value alone does not tell which meaning applies.
    ''' </summary>
    Friend Const SHOW_PIPE_SIZE As Int32 = 4
    Friend Const SHOW_PIPE_SCHED As Int32 = 8
    'Constant used to indicate the type of the object within other objects
    Friend Const ALL_OBJECTS As Int32 = 0
    Friend Const PIPES_ONLY As Int32 = 1
    Friend Const JCTS_ONLY As Int32 = 2
    Friend Const ALL_OBJ_ENDS As Int32 = 3

    Friend Const TY_Simple As Int32 = 2
    ''' <summary>
    ''' The SM_ values are Win32 GetSystemMetrics indices and must keep these numbers.
    ''' </summary>
    Friend Const SM_CYCAPTION As Int32 = 4
    Friend Const SM_CXBORDER As Int32 = 5
    Friend Const SM_CYBORDER As Int32 = 6
    Friend Const SM_CYMENU As Int32 = 15
    Friend Const SM_CXFRAME As Int32 = 32
    Friend Const SM_CYFRAME As Int32 = 33
    ''' <summary>
    ''' The Win32 GetDriveType result for a fixed disk.
    ''' </summary>
    Friend Const DRIVE_FIXED As Int32 = 3
    ''' <summary>
    ''' The Win32 BitBlt raster operation that copies the source rectangle unchanged.
    ''' </summary>
    Friend Const SRCCOPY As Int32 = &HCC0020
    ''' <summary>
    ''' A Win32 menu flag: the item argument is a zero-based position, not a command ID.
    ''' </summary>
    Friend Const MF_BYPOSITION As Int32 = &H400

    ''' <summary>
    ''' This is the highest unit index, not a count. LENGTH_UNITS is 0 and
    ''' POWER_PER_LENGTH_UNITS is 43, so there are 44 unit types, and a loop To NUM_UNITS visits
    ''' them all.
    ''' </summary>
    Friend Const NUM_UNITS As Int32 = 43
    Friend Const MAX_UNIT_ITEMS As Int32 = 46
    Friend Const NO_UNITS As Int32 = -1
    'Enumerated values for Units types.
    Friend Const LENGTH_UNITS As Int32 = 0
    Friend Const AREA_UNITS As Int32 = 1
    Friend Const VOLUME_UNITS As Int32 = 2
    Friend Const VELOCITY_UNITS As Int32 = 3
    Friend Const VOLFLOWRATE_UNITS As Int32 = 4
    Friend Const MASSFLOWRATE_UNITS As Int32 = 5
    Friend Const PRESSURE_UNITS As Int32 = 6
    Friend Const TEMPERATURE_UNITS As Int32 = 7
    Friend Const DENSITY_UNITS As Int32 = 8
    Friend Const POWER_UNITS As Int32 = 9
    Friend Const DIAMETER_UNITS As Int32 = 10
    Friend Const PRESSURE_DIFF_UNITS As Int32 = 11
    Friend Const PRESSURE_ABS_UNITS As Int32 = 12
    Friend Const PRESSURE_GRAD_UNITS As Int32 = 13
    Friend Const HEATFLUX_UNITS As Int32 = 14
    Friend Const CONDUCTIVITY_UNITS As Int32 = 15
    Friend Const SPECIFICHEAT_UNITS As Int32 = 16
    Friend Const CONVECTCOEFF_UNITS As Int32 = 17
    Friend Const RESISTANCE_UNITS As Int32 = 18
    Friend Const VISCOSITY_UNITS As Int32 = 19
    Friend Const MONETARY_UNITS As Int32 = 20
    Friend Const ENTHALPY_UNITS As Int32 = 21
    Friend Const PERCENT_UNITS As Int32 = 22
    Friend Const THERM_RESISTANCE_UNITS As Int32 = 23
    Friend Const TIME_UNITS As Int32 = 24
    Friend Const HEATRATE_UNITS As Int32 = 25
    Friend Const TEMPERATURE_DIFF_UNITS As Int32 = 26
    Friend Const WEIGHT_PER_LENGTH_UNITS As Int32 = 27
    Friend Const MASS_UNITS As Int32 = 28
    Friend Const ENERGY_UNITS As Int32 = 29
    Friend Const HEAD_GRADIENT_UNITS As Int32 = 30
    Friend Const CV_UNITS As Int32 = 31
    Friend Const INERTIA_UNITS As Int32 = 32
    Friend Const TORQUE_UNITS As Int32 = 33
    Friend Const SPECIFICVOLUME_UNITS As Int32 = 34
    Friend Const TIME_LONG_UNITS As Int32 = 35
    Friend Const FORCE_UNITS As Int32 = 36
    Friend Const ANGLE_UNITS As Int32 = 37
    Friend Const SEC_UNITS As Int32 = 38
    Friend Const TIME_INVERSE_UNITS As Int32 = 39
    Friend Const KV_UNITS As Int32 = 40
    Friend Const ACCERATION_UNITS As Int32 = 41
    Friend Const LINEAR_SPRING_UNITS As Int32 = 42
    Friend Const POWER_PER_LENGTH_UNITS As Int32 = 43

    Friend Const OldAllCostDBString As String = "All Cost Databases"
    'old value for that all cost DB category item in each pull down
    Friend Const NewAllCostDBString As String = "%ALL%"
    Friend Const DeletedItemFlag As String = "%DEL%"
    ''' <summary>
    ''' The length of DeletedItemFlag: "%DEL%" has 5 characters. Change the two together.
    ''' </summary>
    Friend Const conLenDeletedItemFlag As Int32 = 5
    Friend Const conNoServiceTime As Int32 = -9999

    Friend Const MSTMaterialGeometryField As Int32 = 1
    Friend Const MSTMaterialDataField As Int32 = 2
    Friend Const MSTSizeDataField As Int32 = 3
    Friend Const MSTTypeDataField As Int32 = 4
    ''' <summary>
    ''' Field numbers jump from 4 to 9; 5 through 8 have no constant here.
    ''' </summary>
    Friend Const MSTFrictionStartFlagField As Int32 = 9
    ' Field numbers of the friction data of an MST database line, from its start-flag field; the
    ' importer writes (0) as the first field of a friction record.
    Friend ReadOnly MSTFrictionDataField() As Int32 = {MSTFrictionStartFlagField}

    ''' <summary>
    ''' NumFormatMax is an alias of NumFormatYearsDays (3), not a separate format.
    ''' </summary>
    Friend Enum NumFormatEnum
        NumFormatOther = 1
        NumFormatDays = 2
        NumFormatYearsDays = 3
        NumFormatMax = 3
    End Enum
    'Color Constants
    Friend Const DARKGREY As Int32 = 8421504 'dark grey color definition
    ''' <summary>
    ''' &amp;HC0C0C0, with DARKGREY above being &amp;H808080. Red, green and blue are equal in
    ''' both, so they read the same in RGB and BGR order.
    ''' </summary>
    Friend Const LIGHTGREY As Int32 = 12632256 'light grey color definition

    Friend Const None As Int32 = 0

    Friend Const NO_SHIFT As Int32 = 0
    Friend Const GRID_ALIGNLEFT As Int32 = 0 'Grid Dimension Constants
    Friend Const GRID_ALIGNRIGHT As Int32 = 1
    Friend Const GRID_ALIGNCENTER As Int32 = 2
    ' Graphic constants
    Friend Const G_OFF As Int32 = 0
    Friend Const G_ON As Int32 = 1
    'Color definitions
    Friend Const G_BLACK As Int32 = 0
    ''' <summary>
    ''' Indices 0 to 15, starting from G_BLACK above, follow the classic 16-colour order: black,
    ''' blue, green, cyan, red, magenta, brown and light grey, then the bright set. G_AUTOBW at
    ''' 16 lies outside that palette.
    ''' </summary>
    Friend Const G_BLUE As Int32 = 1
    Friend Const G_GREEN As Int32 = 2
    Friend Const G_CYAN As Int32 = 3
    Friend Const G_RED As Int32 = 4
    Friend Const G_MAGENTA As Int32 = 5
    Friend Const G_BROWN As Int32 = 6
    Friend Const G_LIGHT_GRAY As Int32 = 7
    Friend Const G_DARK_GRAY As Int32 = 8
    Friend Const G_LIGHT_BLUE As Int32 = 9
    Friend Const G_LIGHT_GREEN As Int32 = 10
    Friend Const G_LIGHT_CYAN As Int32 = 11
    Friend Const G_LIGHT_RED As Int32 = 12
    Friend Const G_LIGHT_MAGENTA As Int32 = 13
    Friend Const G_YELLOW As Int32 = 14
    Friend Const G_WHITE As Int32 = 15
    Friend Const G_AUTOBW As Int32 = 16

    ''' <summary>
    ''' The Win32 GetDeviceCaps index for the device width in pixels.
    ''' </summary>
    Friend Const HORZRES As Int32 = 8

    ''' <summary>
    ''' The Win32 base for application-defined window messages, which is 1024.
    ''' </summary>
    Friend Const WM_USER As Int32 = &H400
    ''' <summary>
    ''' The Win32 edit-control read-only message, &amp;HCF.
    ''' </summary>
    Friend Const EM_SETREADONLY As Int32 = 207

    Friend Const DB_FLUID_UNSPECIFIED As Int32 = 0
    Friend Const DB_FLUID_FATHOM As Int32 = 1
    ''' <summary>
    ''' DB_FLUID_FATHOM and DB_FLUID_ARROW share the value 1, so a stored 1 cannot tell them
    ''' apart.
    ''' </summary>
    Friend Const DB_FLUID_ARROW As Int32 = 1
    Friend Const DB_FLUID_CHEMPAK As Int32 = 2
    Friend Const DB_FLUID_CHEMPAK_MIXTURE As Int32 = 3
    Friend Const DB_FLUID_STEAMCALC As Int32 = 4
    Friend Const DB_FLUID_BAYER_LIQUOR As Int32 = 5
    Friend Const DB_FLUID_REFPROP As Int32 = 6
    Friend Const DB_FLUID_REFPROP_MIXTURE As Int32 = 7

    Friend Const DB_FLUID_FRACTION_MASS As Int32 = 1
    Friend Const DB_FLUID_FRACTION_MOLE As Int32 = 2

    Friend Const DB_FLUID_HIGH_ACC As Int32 = 1
    Friend Const DB_FLUID_LOW_ACC As Int32 = 2

    'Constants indicating a fluid independent process variable
    Friend Const FLUID_IND_TEMPERATURE As Int32 = 0
    Friend Const FLUID_IND_SOLIDS_CONC As Int32 = 1
    Friend Const FLUID_IND_SOLIDS_CONC_BINGHAM As Int32 = 2
    ''' <summary>
    ''' &amp;HE0E0E0, which is lighter than LIGHTGREY (&amp;HC0C0C0).
    ''' </summary>
    Friend Const vbLightGrey As Int32 = &HE0E0E0 'LightGrey color

    Friend AutoSaveObj As CAutoSave

    Friend GSCManager As CgscManager
    Friend ExcelExportMgr As CExcelExportManager
    Friend OutputNotesMgr As COutputNotesManager

    Friend NoteForm As New OutputNote

    Friend GraphSetObj As CGraphSet
    Friend CurrentGraphSets As New List(Of CGraphSet)
    Friend CurrentGraphFormat As String = ""

    Friend GraphHighlightcolor As Color = Color.Green
    'Color when not in edit mode.
    Friend GraphHighlightcolorEdit As Color = Color.LightGreen
    'Color when in edit mode and not modified
    Friend GraphHighlightcolorEditNew As Color = Color.Orange
    'Color when in edit mode and new curve has been added.

    Friend FlashColor As Color = Color.AntiqueWhite 'color when flashing background for buttons
    Friend Const FlashInterval As Double = 0.25

    Friend gePipeInitialFlowComboText As String
    Friend gePipeShowOnWorkspaceComboText As String
    Friend gePipeNotesComboText As String
    Friend gePipeDesignLimitsComboText As String
    Friend gePipeLossesComboText As String
    Friend gePipeConstraintsComboText As String
    Friend gePipeHTFluidInternalComboText As String
    Friend gePipeHTPipeWallComboText As String
    Friend gePipeHTExternalComboText As String
    Friend gePipeHTInsulation1ComboText As String
    Friend gePipeHTInsulation2ComboText As String
    Friend gePipeHTInsulation3ComboText As String
    Friend gePipeCostDBComboText As String
    ''' <summary>
    ''' The same column numbers, 0 to 4, as the junction grid constants below.
    ''' </summary>
    Friend Const gePipeSectionLabelColumn As Int32 = 0
    Friend Const gePipeCheckBoxColumn As Int32 = 1
    Friend Const gePipeComboBoxColumn As Int32 = 2
    Friend Const gePipeDataLabelColumn As Int32 = 3
    Friend Const gePipeDataColumn As Int32 = 4

    Friend geJctShowOnWorkspaceComboText As String
    Friend geJctNotesComboText As String
    Friend geJctDesignLimitsComboText As String
    Friend geJctConstraintsComboText As String
    Friend geJctInitialPressureComboText As String
    Friend geJctInitialTemperatureComboText As String
    Friend geJctCostDBComboText As String
    Friend geJctEnergyCostDBComboText As String
    Friend Const geJctSectionLabelColumn As Int32 = 0
    Friend Const geJctCheckBoxColumn As Int32 = 1
    Friend Const geJctComboBoxColumn As Int32 = 2
    Friend Const geJctDataLabelColumn As Int32 = 3
    Friend Const geJctDataColumn As Int32 = 4
    ''' <summary>
    ''' Equals transFilePipeLast = 44.
    ''' </summary>
    Friend Const NUM_PIPE_TRANS_OUT As Int32 = 44
    ''' <summary>
    ''' Equals transjctOutLast = 89.
    ''' </summary>
    Friend Const NUM_JCT_TRANS_GRAPH As Int32 = 89

    ''' <summary>
    ''' Equals forcesumoutputLast = 16.
    ''' </summary>
    Friend Const NUM_FORCE_SUM_OUT As Int32 = 16
    ''' <summary>
    ''' These texts follow ForceNodeTypeEnum order: Difference, Point, DifferenceMultPipes,
    ''' DifferenceExit, DifferenceExitMultPipes.
    ''' </summary>
    Friend Const ForceDifferenceString As String = "Difference"
    Friend Const ForcePointString As String = "Point"
    Friend Const ForceDifferenceMultPipeString As String = "Difference (3+ Pipes)"
    Friend Const ForceDifferenceExitString As String = "Difference Exit"
    Friend Const ForceDifferenceExitMultPipeString As String = "Difference Exit (3+ Pipes)"
    'used in batch file runs
    Friend BatchFiles() As String
    Friend NumberOfBatchFiles As Int32
    Friend BatchFileError As Boolean
    Friend BatchRunTypeSelected As BatchRunTypeEnum
    Friend BatchExportOnly As Boolean = False

    Friend Enum BatchRunTypeEnum
        SelectedScenarios
        ProjectFileList
        AutomaticVariation
    End Enum

    'For automated valve varying during batch automation
    Friend NumAutoVaryValves As Int32
    ''' <summary>
    ''' A bound of 6 gives seven slots, 0 through 6. Every per-valve AutoVary array here uses
    ''' the same bound, so an index valid in one is valid in all of them.
    ''' </summary>
    Friend AutoVaryValveJctTag(6) As Int32
    Friend AutoVaryValvePhase(6) As Int32
    Friend AutoVaryValveFullOpenCv As Single
    Friend AutoVaryValveOpeningTime_ms As Single
    Friend AutoVaryValveClosingTime_ms As Single
    Friend AutoVaryValveDutyCycle_pct As Single
    Friend AutoVaryValveSearchMinTime_ms As Single
    Friend AutoVaryValveSearchMaxTime_ms As Single
    Friend AutoVaryValveSearchIncrTime_ms As Single
    Friend AutoVaryValveSteadyVolFlow As Single
    Friend AutoVaryValveSteadyVolFlowUnits As String
    Friend AutoVaryValveSteadyMassFlow_lbm_p_sec As Single
    Friend AutoVaryValveCdA As Single
    Friend AutoVaryValveCdAUnits As String
    Friend AutoVaryValveCdA_ft2 As Single
    Friend AutoVaryValvePerformanceStartTime_sec As Single
    Friend AutoVaryIncludeMomemtum As Boolean
    Friend AutoVaryIncludeFriction As Boolean
    Friend AutoVaryCavitationOccurs As Boolean
    Friend AutoVaryComplete As Boolean
    Friend AutoVaryValveBackupTransientData(6) As CRawDataSet
    Friend AutoVaryValveJctIndex(6) As Int32
    Friend AutoVaryValveBackup(6) As CJctCommon
    Friend AutoVaryCurrentCycleTime_ms As Single
    Friend AutoVaryFileNum(6) As Int32 'file numbers to which the data is written for auto valve variation
    Friend AutoVaryFileNameFullPath(6) As String 'fullpath name of file to which the auto vary graph information is written
    Friend AutoVaryBatchError As Boolean 'indicates that the batch run should stop

    Friend SuppressToolbarResizeCode As Boolean
    Friend SuppressMenuAndToolbarChanges As Boolean

    Friend TabIcons As ImageList = New ImageList
    Friend MaterialIcons As ImageList = New ImageList

    ''' <summary>
    ''' Adds the tab images only once; the Count test makes repeat calls do nothing. The add
    ''' order is the index order of tabIconsEnum (Fittings 0 through VariableSpeed 11), so the
    ''' two must change together.
    ''' </summary>
    Friend Sub SetTabIconImages()
        If TabIcons.Images.Count = 0 Then
            TabIcons.Images.Add(My.Resources.TabIcon_Fitting)
            TabIcons.Images.Add(My.Resources.TabIcon_Transient)
            TabIcons.Images.Add(My.Resources.TabIcon_Heat)
            TabIcons.Images.Add(My.Resources.DesignAlertBlack_16)
            TabIcons.Images.Add(My.Resources.TabIcon_Optional)
            TabIcons.Images.Add(My.Resources.TabIcon_Cost)
            TabIcons.Images.Add(My.Resources.TabIcon_CostConstraints)
            TabIcons.Images.Add(My.Resources.TabIcon_Notes)
            TabIcons.Images.Add(My.Resources.TabIcon_Optimize)
            TabIcons.Images.Add(My.Resources.TabIcon_OptimizeConstraints)
            TabIcons.Images.Add(My.Resources.TabIcon_Constraints)
            TabIcons.Images.Add(My.Resources.TabIcon_VariableSpeed)
        End If
    End Sub

    ''' <summary>
    ''' Adds the ten material images only once. Position n must match materialimageEnum value n,
    ''' from imageMaster 0 through imageTypeUser 9. External images sit at the Network positions
    ''' and local images at the User positions.
    ''' </summary>
    Friend Sub SetMaterialIconImages()
        If MaterialIcons.Images.Count = 0 Then
            MaterialIcons.Images.Add(My.Resources.MTL_MasterMaterial)
            MaterialIcons.Images.Add(My.Resources.MTL_AFTMaterial)
            MaterialIcons.Images.Add(My.Resources.MTL_ExternalMaterial)
            MaterialIcons.Images.Add(My.Resources.MTL_LocalMaterial)

            MaterialIcons.Images.Add(My.Resources.MTL_AFTSize)
            MaterialIcons.Images.Add(My.Resources.MTL_ExternalSize)
            MaterialIcons.Images.Add(My.Resources.MTL_LocalSize)

            MaterialIcons.Images.Add(My.Resources.MTL_AFTType)
            MaterialIcons.Images.Add(My.Resources.MTL_ExternalType)
            MaterialIcons.Images.Add(My.Resources.MTL_LocalType)
        End If
    End Sub
    ''' <summary>
    ''' NA is -1, so Inlet is 0, Outlet 1 and Overall 2.
    ''' </summary>
    Friend Enum ParamLocationEnum
        NA = -1
        Inlet
        Outlet
        Overall
    End Enum
    ''' <summary>
    ''' Returns display text for a location. A value outside the four named members falls
    ''' through the Select and returns Nothing.
    ''' </summary>
    Friend Function GetParameterLocationText(ByVal LocationIndex As ParamLocationEnum) As String
        Dim Text As String
        Select Case LocationIndex
            Case ParamLocationEnum.NA
                Text = "N/A"
            Case ParamLocationEnum.Inlet
                Text = "Inlet"
            Case ParamLocationEnum.Outlet
                Text = "Outlet"
            Case ParamLocationEnum.Overall
                Text = "Overall"
        End Select
        Return Text
    End Function

    ''' <summary>
    ''' True only for Pipeline or Network sizing. Returns False while FORMMDI is still Nothing,
    ''' so it may be called before the main form is assigned.
    ''' </summary>
    Friend Function IsAutomatedSizingUsedAny() As Boolean
        Dim IsUsed As Boolean
        If FORMMDI Is Nothing Then
            IsUsed = False
        ElseIf FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodePipeline Or FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork Then
            IsUsed = True
        Else
            IsUsed = False
        End If
        Return IsUsed
    End Function

    Friend ReadOnly Property CHAR_ALPHA As String
        Get
            ' Code point 945 is the Greek small letter alpha. A new string is built on each
            ' read.
            Return CStr(Convert.ToChar(945))
        End Get
    End Property

    Friend ReadOnly Property CHAR_BETA As String
        Get
            ' Code point 946 is the Greek small letter beta.
            Return CStr(Convert.ToChar(946))
        End Get
    End Property

    Friend ReadOnly Property CHAR_DEGREES As String
        Get
            ' Code point 176 is the degree sign.
            Return CStr(Convert.ToChar(176))
        End Get
    End Property

    Friend Enum pipeorientationEnum
        pipeorientationHorizontal
        pipeorientationVertical
        pipeorientationAngled
        pipeorientationMixed
    End Enum
    ' Tool bar button states used in Workspace display.
    Friend Enum wsTBBtnStateEnum
        wsTBBtnStateUp
        wsTBBtnStateDownFormat
        wsTBBtnStateDownSpecial
    End Enum
    Friend Enum nonNewtConsts
        nonNewtPipeAddLoss = 1
        nonNewtJctK
        nonNewtJctSpecial
        nonNewtJctPolys
    End Enum
    Friend Enum transientEventEnum
        transientEventFirst
        transientEventSecond
    End Enum
    Friend Enum transientTransientEnum
        transientTransientFirst
        transientTransientSecond
    End Enum
    ''' <summary>
    ''' Decides whether a setup section applies to the running application and its enabled
    ''' modules. Sections without a Case, such as PulsationSetup, leave IsValid at the Boolean
    ''' default, False.
    ''' </summary>
    Friend Function IsAnalysisSetupSectionValidForApp(ByVal AnalysisSetupSection As AnalysisSetupSection) As Boolean
        Dim appNumberCurrent As Int32 = COMMON.GetAppNumber("")
        Dim IsValid As Boolean
        Select Case AnalysisSetupSection
            Case GlobalMod.AnalysisSetupSection.General
                If appNumberCurrent = appNumbers.appNumberXStream Then
                    IsValid = True
                Else
                    IsValid = False
                End If
            Case GlobalMod.AnalysisSetupSection.SolutionControl
                IsValid = True
            Case GlobalMod.AnalysisSetupSection.Fluid
                IsValid = True
            Case GlobalMod.AnalysisSetupSection.Slurry
                ' Slurry is refused for Arrow and XStream even when SSLEnabled is set. Every
                ' other application needs SSLEnabled.
                If appNumberCurrent = appNumbers.appNumberArrow Or appNumberCurrent = appNumbers.appNumberXStream Then
                    IsValid = False
                ElseIf SSLEnabled Then
                    IsValid = True
                Else
                    IsValid = False
                End If
            Case GlobalMod.AnalysisSetupSection.EnvironmentalProperties
                IsValid = True
            Case GlobalMod.AnalysisSetupSection.Sectioning
                ' Sectioning and TransientControl share one rule: they apply only to Impulse
                ' or XStream, and are refused while PFAEnabled is set.
                If appNumberCurrent = appNumbers.appNumberImpulse OrElse appNumberCurrent = appNumbers.appNumberXStream Then
                    If PFAEnabled Then
                        IsValid = False
                    Else
                        IsValid = True
                    End If
                Else
                    IsValid = False
                End If
            Case GlobalMod.AnalysisSetupSection.Cost
                If appNumberCurrent = appNumbers.appNumberFathom Or appNumberCurrent = appNumbers.appNumberArrow Then
                    ' Reads FORMMDI.costcalcMode, so FORMMDI must be assigned before Cost is
                    ' checked for Fathom or Arrow. ANSEnabled alone is enough to allow Cost.
                    If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcPumpEnergy Or FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Or ANSEnabled Then
                        IsValid = True
                    Else
                        IsValid = False
                    End If
                Else
                    IsValid = False
                End If
            Case GlobalMod.AnalysisSetupSection.TransientControl
                If appNumberCurrent = appNumbers.appNumberImpulse OrElse appNumberCurrent = appNumbers.appNumberXStream Then
                    If PFAEnabled Then
                        IsValid = False
                    Else
                        IsValid = True
                    End If
                Else
                    IsValid = False
                End If
            Case GlobalMod.AnalysisSetupSection.GoalSeek
                ' Goal seek needs both an application of Fathom or Arrow and GSCEnabled.
                If appNumberCurrent = appNumbers.appNumberFathom Or appNumberCurrent = appNumbers.appNumberArrow Then
                    If GSCEnabled Then
                        IsValid = True
                    Else
                        IsValid = False
                    End If
                Else
                    IsValid = False
                End If
            Case GlobalMod.AnalysisSetupSection.Forces
                ' Forces is refused for every application.
                IsValid = False
            Case GlobalMod.AnalysisSetupSection.GasTranAdv
                If appNumberCurrent = appNumbers.appNumberXStream Then
                    IsValid = True
                Else
                    IsValid = False
                End If
        End Select
        Return IsValid
    End Function

    ''' <summary>
    ''' Arrays are reference types, so the constructor keeps the caller's arrays rather than
    ''' copies. Changing those arrays afterwards changes the stored factors.
    ''' </summary>
    Friend Structure MillerElbowKFactorStruct
        Friend rD_Ratio As Single
        Friend Angle As Int32
        Friend K_Array() As Single
        Friend ReynoldsNumArray() As Single
        Public Sub New(rD As Single, AngleDegrees As Int32, KFactors As Single(), ReynoldsNumbers As Single())
            rD_Ratio = rD
            Angle = AngleDegrees
            K_Array = KFactors
            ReynoldsNumArray = ReynoldsNumbers
        End Sub
    End Structure

    ''' <summary>
    ''' This is a value type that holds a reference. Copying the structure copies the
    ''' SizingColors reference, so both copies edit the same dictionary until one of them calls
    ''' LoadDefaults. SizingColors is Nothing until Initialize or LoadDefaults runs.
    ''' </summary>
    Friend Structure sizingPreferences
        Friend SizingColors As Dictionary(Of sizingColorsEnum, Color)
        Friend ShowCandSetContDiscCol As Boolean
        Friend SNPOrientation As SNPOrientationEnum

        Friend Sub Initialize()
            LoadDefaults()
        End Sub

        Friend Sub LoadDefaults()
            ' A new dictionary is made on each call, so copies of the structure taken earlier
            ' keep the old colours.
            SizingColors = New Dictionary(Of sizingColorsEnum, Color)
            SizingColors.Add(sizingColorsEnum.sizingColorSized, Color.PaleGoldenrod)
            ' Cost-only is a lightened BurlyWood, the not-sized colour, so the two differ only
            ' in lightness.
            SizingColors.Add(sizingColorsEnum.sizingColorCostOnly, ControlPaint.Light(Color.BurlyWood))
            SizingColors.Add(sizingColorsEnum.sizingColorNotSized, Color.BurlyWood)
            SizingColors.Add(sizingColorsEnum.sizingColorCSG, Color.LightSteelBlue)
            SizingColors.Add(sizingColorsEnum.sizingColorNotInGroup, Color.LightBlue)
            ' The custom output colour starts equal to the sized colour.
            SizingColors.Add(sizingColorsEnum.sizingColorOutputColorCustom, Color.PaleGoldenrod)
            ShowCandSetContDiscCol = False
            SNPOrientation = SNPOrientationEnum.SNPOrientBottom
        End Sub

        ''' <summary>
        ''' Runs for every sizing mode except aps_ans_sizingmodeUnavailable. Pipeline and
        ''' Network pass through IsAutomatedSizingUsedAny, and None is tested directly. FORMMDI
        ''' must be assigned, because its mode is read here without a Nothing check.
        ''' </summary>
        Friend Sub SetSNPOrientation()
            ' FORMSizingPanel is created with the module, so the IsNot Nothing test fails only
            ' after code sets it to Nothing.
            If (IsAutomatedSizingUsedAny() Or FORMMDI.APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNone) AndAlso FORMSizingPanel IsNot Nothing Then
                FORMSizingPanel.SetSNPOrientation()
            End If
        End Sub

        ''' <summary>
        ''' Copies values key by key into this structure's own dictionary rather than taking the
        ''' source's dictionary, so later edits to one do not appear in the other. The target
        ''' dictionary must exist. The source must hold every key from sizingColorSized to
        ''' sizingColorMax, or the lookup throws KeyNotFoundException.
        ''' </summary>
        Friend Sub CopyMeFrom(ByVal sizingPrefsIn As sizingPreferences)
            ' The loop is bounded by sizingColorMax, so it covers all six colours, 0 to 5.
            For ColorIndex As sizingColorsEnum = sizingColorsEnum.sizingColorSized To sizingColorsEnum.sizingColorMax
                SizingColors(ColorIndex) = sizingPrefsIn.SizingColors(ColorIndex)
            Next
            ShowCandSetContDiscCol = sizingPrefsIn.ShowCandSetContDiscCol
            SNPOrientation = sizingPrefsIn.SNPOrientation
        End Sub

        ''' <summary>
        ''' Writes one "Key= value" line per preference to a file number that is already open.
        ''' The key texts must match those read in ReadSizingPrefs. ToOle drops alpha and packs
        ''' the channels blue-green-red, so red is written as 255 and blue as 16711680.
        ''' </summary>
        Friend Sub PrintSizingPrefs(ByRef FileNum As Int32)
            PrintLine(FileNum, "ColorSized= " & CStr(ColorTranslator.ToOle(SizingColors(sizingColorsEnum.sizingColorSized))))
            PrintLine(FileNum, "ColorCostOnly= " & CStr(ColorTranslator.ToOle(SizingColors(sizingColorsEnum.sizingColorCostOnly))))
            PrintLine(FileNum, "ColorNotSized= " & CStr(ColorTranslator.ToOle(SizingColors(sizingColorsEnum.sizingColorNotSized))))
            PrintLine(FileNum, "ColorCSG= " & CStr(ColorTranslator.ToOle(SizingColors(sizingColorsEnum.sizingColorCSG))))
            PrintLine(FileNum, "ColorNotInGroup= " & CStr(ColorTranslator.ToOle(SizingColors(sizingColorsEnum.sizingColorNotInGroup))))
            PrintLine(FileNum, "ColorOutput= " & CStr(ColorTranslator.ToOle(SizingColors(sizingColorsEnum.sizingColorOutputColorCustom))))
            PrintLine(FileNum, "ShowCandSetContDiscCol= " & CommonNumbers.CBooleanWrite(ShowCandSetContDiscCol))
            PrintLine(FileNum, "SNPOrientation=" & CommonNumbers.CEnumWrite(SNPOrientation))
        End Sub

        ''' <summary>
        ''' Reads each sizing key from the current section. A key whose NumFound is 0 leaves its
        ''' value untouched, so the dictionary must already exist and hold sensible values; call
        ''' Initialize or LoadDefaults first. ErrLocation is cleared on entry and passed to
        ''' every GetInputLine call.
        ''' </summary>
        Friend Sub ReadSizingPrefs(ByRef ErrLocation As String)
            Dim InputValue As String
            Dim NumFound As Int32 = 0
            ErrLocation = ""
            READMOD.GetInputLine("ColorSized", NumFound, InputValue, ErrLocation)
            If NumFound > 0 Then
                ' FromOle reverses the ToOle used in PrintSizingPrefs. For example, 255 reads
                ' back as pure red (R 255, G 0, B 0).
                SizingColors(sizingColorsEnum.sizingColorSized) = ColorTranslator.FromOle(CommonNumbers.CInteger(InputValue, False))
            End If
            READMOD.GetInputLine("ColorCostOnly", NumFound, InputValue, ErrLocation)
            If NumFound > 0 Then
                SizingColors(sizingColorsEnum.sizingColorCostOnly) = ColorTranslator.FromOle(CommonNumbers.CInteger(InputValue, False))
            End If
            READMOD.GetInputLine("ColorNotSized", NumFound, InputValue, ErrLocation)
            If NumFound > 0 Then
                SizingColors(sizingColorsEnum.sizingColorNotSized) = ColorTranslator.FromOle(CommonNumbers.CInteger(InputValue, False))
            End If
            READMOD.GetInputLine("ColorCSG", NumFound, InputValue, ErrLocation)
            If NumFound > 0 Then
                SizingColors(sizingColorsEnum.sizingColorCSG) = ColorTranslator.FromOle(CommonNumbers.CInteger(InputValue, False))
            End If
            READMOD.GetInputLine("ColorNotInGroup", NumFound, InputValue, ErrLocation)
            If NumFound > 0 Then
                SizingColors(sizingColorsEnum.sizingColorNotInGroup) = ColorTranslator.FromOle(CommonNumbers.CInteger(InputValue, False))
            End If
            ' The key text is ColorOutput, not the enum name. It must stay equal to the text
            ' PrintSizingPrefs writes.
            READMOD.GetInputLine("ColorOutput", NumFound, InputValue, ErrLocation)
            If NumFound > 0 Then
                SizingColors(sizingColorsEnum.sizingColorOutputColorCustom) = ColorTranslator.FromOle(CommonNumbers.CInteger(InputValue, False))
            End If
            READMOD.GetInputLine("ShowCandSetContDiscCol", NumFound, InputValue, ErrLocation)
            If NumFound > 0 Then
                ShowCandSetContDiscCol = CommonNumbers.CBoolean(InputValue)
            End If
            READMOD.GetInputLine("SNPOrientation", NumFound, InputValue, ErrLocation)
            If NumFound > 0 Then
                ' Only 0 and 1 are accepted. Any other number leaves SNPOrientation unchanged.
                Select Case CommonNumbers.CInteger(InputValue, False)
                    Case 0
                        SNPOrientation = SNPOrientationEnum.SNPOrientBottom
                    Case 1
                        SNPOrientation = SNPOrientationEnum.SNPOrientTop
                End Select
            End If
            If ErrLocation.Length <= 0 Then
                ErrLocation = ""
            End If
        End Sub

        ''' <summary>
        ''' Loads the sizing section of the settings file over the current values. When the
        ''' heading is not found, defaults are loaded and Write_INI adds the section, so the
        ''' next read finds it. Both catch blocks are empty, so no exception leaves this method.
        ''' </summary>
        Friend Sub Read_INI()
            Dim ErrLocation As String
            Dim FileNum As Int32
            Dim Msg As String
            Dim HeadingFound As Int32
            Dim FileOpened As Boolean = False
            Try
                ' Set before the open so that a message built later can name the step that was
                ' under way.
                ErrLocation = "Opening " & INI_FileName
                FileNum = FreeFile()
                ' Opened Shared for input, so other programs holding the settings file do not
                ' block the read.
                FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                FileOpened = True
                ' HeadingFound stays 0 when the open or the heading search throws, which sends
                ' control to the defaults branch below.
                READMOD.LoadHeadingData(FileNum, "[Sizing Preferences]", HeadingFound, False, False)
            Catch ex As Exception
            End Try
            Try
                If HeadingFound > 0 Then
                    ' The file must stay open while ReadSizingPrefs reads its lines, so it is
                    ' closed only afterwards.
                    ReadSizingPrefs(ErrLocation)
                    FileClose(FileNum)
                Else
                    If FileOpened AndAlso Not EOF(FileNum) Then
                        Msg = "Error reading " & INI_FileName & " Sizing Preferences. "
                        Msg = Msg & AppName & " default preferences were used."
                        If Not String.IsNullOrEmpty(ErrLocation) Then
                            Msg = Msg & vbCrLf & ErrLocation
                        End If
                        FileClose(FileNum)
                    End If
                    ' Replaces the whole SizingColors dictionary with a new one holding the
                    ' defaults.
                    LoadDefaults()
                    FileClose(FileNum)
                    ' The file is closed before Write_INI, which opens it again and later
                    ' overwrites it with FileCopy.
                    Write_INI()
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Rewrites the settings file through a temporary copy. Lines up to the [Sizing
        ''' Preferences] heading are copied, and the heading is added if it is absent. The
        ''' current preferences are then written, the old section body is skipped up to the next
        ''' heading, and the rest of the file is copied. INI_FileName is replaced only after the
        ''' temporary file is complete and both files are closed, so a failure partway leaves
        ''' the original untouched.
        ''' </summary>
        Friend Sub Write_INI()
            Dim TempFileNum As Int32
            Dim FileNum As Int32
            Dim TempFileName As String
            Dim Msg As String
            Dim LineText As String
            Try
                TempFileName = IOFILES.GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
                TempFileNum = FreeFile()
                FileOpen(TempFileNum, TempFileName, OpenMode.Output)
                ' FreeFile is called after the first FileOpen. Called before it, FreeFile
                ' would return the same number for both files.
                FileNum = FreeFile()
                ' OpenShare.Shared lets other readers and writers keep the settings file open
                ' while it is copied.
                FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                LineText = ""
                ' Stops right after the heading line has been copied, so the heading is
                ' written once and reading resumes at the old section body. Copied lines are
                ' trimmed, so leading and trailing blanks elsewhere in the file are not kept.
                Do Until LineText = "[Sizing Preferences]" Or EOF(FileNum)
                    LineText = LineInput(FileNum)
                    LineText = LineText.Trim()
                    PrintLine(TempFileNum, LineText)
                Loop
                ' Without the heading, a new section is started at the end, preceded by a
                ' blank line.
                If LineText <> "[Sizing Preferences]" Then
                    PrintLine(TempFileNum, " ")
                    PrintLine(TempFileNum, "[Sizing Preferences]")
                End If
            Catch ex As Exception
                FileClose(FileNum)
                ' Error 53 is the Visual Basic "File not found" code. Opening for Output
                ' creates an empty settings file at INI_FileName.
                If Err.Number = 53 Then
                    FileOpen(FileNum, INI_FileName, OpenMode.Output)
                    FileClose(FileNum)
                    FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    PrintLine(TempFileNum, "[Sizing Preferences]")
                End If
            End Try
            Try
                ' The preferences go directly under the heading and take the place of whatever
                ' the section held.
                PrintSizingPrefs(TempFileNum)
                PrintLine(TempFileNum, " ")
                LineText = ""
                ' Discards the old section body by reading until a line whose first character
                ' is "[". The empty-string test keeps Substring(0, 1) from throwing on blank
                ' lines. These lines are not trimmed, so an indented heading does not end the
                ' skip.
                Do Until (Not String.IsNullOrEmpty(LineText) AndAlso LineText.Substring(0, 1) = "[") Or EOF(FileNum)
                    LineText = LineInput(FileNum)
                Loop
                ' When another section follows, its heading is the line just read, so it is
                ' written first and the remaining lines are copied trimmed. When the sizing
                ' section was last in the file, nothing more is copied.
                If Not String.IsNullOrEmpty(LineText) AndAlso LineText.Substring(0, 1) = "[" Then
                    PrintLine(TempFileNum, LineText)
                    LineText = ""
                    Do Until EOF(FileNum)
                        LineText = LineInput(FileNum)
                        LineText = LineText.Trim()
                        PrintLine(TempFileNum, LineText)
                    Loop
                End If
                ' Closing flushes the temporary file's buffers and releases the original
                ' before FileCopy overwrites it.
                FileClose(TempFileNum)
                FileClose(FileNum)
                ' FileCopy overwrites INI_FileName. If it throws, the handler below deletes
                ' the temporary file and reports that no updates were made.
                FileCopy(TempFileName, INI_FileName)
                Kill(TempFileName)
                ' The backup runs only after the copy and the temporary-file delete have both
                ' succeeded.
                IOFILES.BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
            Catch ex As Exception
                ' Err holds the failure that reached this handler, so its number and
                ' description name the failing step.
                Msg = "Error updating initialization file sizing preferences. User updates not made. Error #" & CommonStrings.ToSTR(Err.Number) & ": " & Err.Description
                COMMON.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                ' Both numbers are closed first, because Kill cannot remove a file this
                ' program still has open.
                FileClose(TempFileNum)
                FileClose(FileNum)
                If CommonFiles.FileExists(TempFileName) Then
                    Kill(TempFileName)
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Values 0 and 1 are the literals ReadSizingPrefs maps back, so renumbering them
        ''' changes how stored settings are read.
        ''' </summary>
        Friend Enum SNPOrientationEnum
            SNPOrientBottom = 0
            SNPOrientTop = 1
        End Enum
    End Structure

    Friend Structure ActionItem
        Public Description As String
        Public Details As String
        Public ShowMoreInfo As Boolean
        Public ShowDoItForMe As Boolean
        Public ShowOptionButton As Boolean
        Public ShowTopBorder As Boolean
        Public SetAsDefaultChoice As Boolean
        Public HelpTopicID As Int32
        Public MoreInfoString As String
        Public DoItConfirmMsg As String
    End Structure
    Friend Enum ModelSaveFlagEnum
        modelIsSaved
        modelNotSavedDoNotEraseOutput 'used to indicate model is modified but output does not need to be erased
        modelNotSavedEraseOutputRequired 'indicates we must erase the output before running and save as modified.
        'The junction windows name the -999 that GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges
        'returns when the user says no to clearing the output by these names.
        ModelSaved_Undeterminable = -999
        CancelClose = -999
        ClearOutput = -999
        ClearOutputAndAnyOutputSensitiveData = -999
        ERROR_RETURN = -999
        UserCanceledDataSaveAtClearOutputPrompt = -999
        msUndefined = -999
    End Enum

    ''' <summary>
    ''' The field order, X then Y, matches the Win32 POINT layout.
    ''' </summary>
    Friend Structure POINTAPI
        Public X As Int32
        Public Y As Int32
    End Structure
    ''' <summary>
    ''' The field order Left, Top, Right, Bottom matches the Win32 RECT layout.
    ''' </summary>
    Public Structure RECT
        Public Left_Renamed As Int32
        Public Top As Int32
        Public Right_Renamed As Int32
        Public Bottom As Int32
    End Structure

    ''' <summary>
    ''' Uses the same edge order as RECT, with Single fields.
    ''' </summary>
    Public Structure RECT_SINGLE
        Public Leftr As Single
        Public Topr As Single
        Public Rightr As Single
        Public Bottomr As Single
    End Structure
    ''' <summary>
    ''' Eight Int32 fields, 32 bytes, in Win32 MEMORYSTATUS field order.
    ''' </summary>
    Public Structure MEMORYSTATUS 'Windows memory checking structure
        Public dwLength As Int32
        Public dwMemoryLoad As Int32
        Public dwTotalPhys As Int32
        Public dwAvailPhys As Int32
        Public dwTotalPageFile As Int32
        Public dwAvailPageFile As Int32
        Public dwTotalVirtual As Int32
        Public dwAvailVirtual As Int32
    End Structure

    Friend Enum equivLengthFittingTypeEnum
        equivLengthFittingTypeElbow
        equivLengthFittingTypeTee
        equivLengthFittingTypeValve
        equivLengthFittingTypeUserAdded
    End Enum
    Friend Enum equivLengthLossTypeValveEnum
        equivLengthLossTypeValveButterfly
        equivLengthLossTypeValveGate
        equivLengthLossTypeValveSwingCheck
        equivLengthLossTypeValveUser
        equivLengthLossTypeValveMax = equivLengthLossTypeValveUser
        valveEquivLengthLossTypeUser = equivLengthLossTypeValveUser
        user_Leq_Adjust = equivLengthLossTypeValveUser
    End Enum
    Friend Enum equivLengthLossTypeElbowEnum
        equivLengthLossTypeElbow45
        equivLengthLossTypeElbow90Standard
        equivLengthLossTypeElbow90LR
        equivLengthLossTypeElbowUser
        equivLengthLossTypeElbowMax = equivLengthLossTypeElbowUser
    End Enum
    Friend Enum equivLengthLossTypeTeeEnum
        equivLengthLossTypeTee90Branch
        equivLengthLossTypeTeeMax = equivLengthLossTypeTee90Branch
    End Enum

    '3K Option enum Labels for the 3K elbow and valve options
    Friend Enum darby3KLossTypeElbowEnum
        darby3KLossTypeElbow90ThreadedStandard
        darby3KLossTypeElbow90ThreadedLongRadius
        darby3KLossTypeElbow90FlangedWeldedRD1
        darby3KLossTypeElbow90FlangedWeldedRD2
        darby3KLossTypeElbow90FlangedWeldedRD4
        darby3KLossTypeElbow90FlangedWeldedRD6
        darby3KLossTypeElbow90Mitered1Weld
        darby3KLossTypeElbow90Mitered2Welds
        darby3KLossTypeElbow90Mitered3Welds
        darby3KLossTypeElbow45ThreadedStandard
        darby3KLossTypeElbow45LongRadius
        darby3KLossTypeElbow45Mitered1Weld
        darby3KLossTypeElbow45Mitered2Welds
        darby3KLossTypeElbow180Threaded
        darby3KLossTypeElbow180Flanged
        darby3KLossTypeElbow180All
        darby3KLossTypeElbowUser
        darby3KLossTypeElbowMax = darby3KLossTypeElbowUser
    End Enum

    Friend Enum darby3KLossTypeValveEnum
        darby3KLossTypeValveAngle45Degrees
        darby3KLossTypeValveAngle90Degrees
        darby3KLossTypeValveGlobeStandard
        darby3KLossTypeValvePlugBranch
        darby3KLossTypeValvePlugStraight
        darby3KLossTypeValvePlugThreeWay
        darby3KLossTypeValveGate
        darby3KLossTypeValveBall
        darby3KLossTypeValveDiaphragm
        darby3KLossTypeValveSwingCheck
        darby3KLossTypeValveLiftCheck
        darby3KLossTypeValveUser
        darby3KLossTypeValveMax = darby3KLossTypeValveUser
    End Enum

    'Constant indicating if data is from current scenario or parent
    Friend Enum datasourceEnum
        ''' <summary>
        ''' Starts at 1, so an unassigned field (0) is neither scenario nor parent.
        ''' </summary>
        datasourceScenario = 1
        datasourceParent = 2
        datasourceCustomJunction = 3
    End Enum

    Friend Enum operatorEnum
        operatorGreaterThan
        operatorGreaterThanEqual
        operatorEqualTo
        operatorLessThanEqual
        operatorLessThan
        operatorStateLast = operatorLessThan
        ''' <summary>
        ''' This follows the alias at 4, so its value is 5, and a loop To operatorStateLast
        ''' never reaches it.
        ''' </summary>
        operatorStateEqual
    End Enum
    Friend Enum valveSourceEnum 'Indicates source of the valve information
        valveSourceHandbook
        valveSourceUser
        valveSourceDarby3K 'Pressure drop determined using 3K method defined by Darby
        valveSourceEquivLength
    End Enum

    Friend Enum valveMaxRateEnum
        valveMaxRateClosing
        valveMaxRateOpening
    End Enum
    Friend Enum OpenPctProfileEnum
        OpenPctProfileOptionUserDefined
        OpenPctProfileOptionLinear
        OpenPctProfileOptionEqualPercentage
        OpenPctProfileOptionPreDefined
        OpenPctProfilePreDefinedEqual
        OpenPctProfilePreDefinedBall
        OpenPctProfilePreDefinedButterfly
        OpenPctProfilePreDefinedPlug
        OpenPctProfilePreDefinedGlobe
        OpenPctProfilePreDefinedQuick
    End Enum 'Max Rate columns
    Friend Enum rategridcolsEnum
        rategridcolsFromPercent
        rategridcolsToPercent
        rategridcolsClosingRate
        rategridcolsOpeningRate
    End Enum
    ''' <summary>
    ''' sourceMSTAll is -1, so Material is 0, Size 1, Type 2 and None 3.
    ''' </summary>
    Friend Enum sourceMSTEnum
        sourceMSTAll = -1
        sourceMSTMaterial
        sourceMSTSize
        sourceMSTType
        sourceMSTNone
    End Enum
    Friend Enum statusEnum 'Object status variable (defined or undefined )
        statusUndefined
        statusDefined
        statusBoth 'indicates that both the defined and undefined options should be set
    End Enum
    ''' <summary>
    ''' Indexes into TabIcons in the order SetTabIconImages adds the images. tabIconsNothing is
    ''' -1, the Windows Forms ImageIndex value for no image.
    ''' </summary>
    Friend Enum tabIconsEnum
        tabIconsNothing = -1
        tabIconsFittings
        tabIconsTransient
        tabIconsHeat
        tabIconsDesignAlerts
        tabIconsOptional
        tabIconsCost
        tabIconsCostConstraints
        tabIconsNotes
        tabIconsOptimize
        tabIconsOptimizeConstraints
        tabIconsConstraints
        tabIconsVariableSpeed
    End Enum
    Friend Enum ObjSelectEnum 'Used to determine what objects are used in iterations
        ObjSelectAll
        ObjSelectWorkspaceSelected
        ObjSelectCost
        ObjSelectKbase
        ObjSelectKbaseRange
        ObjSelectWorkspaceVisible
        ObjSelectVisualReportVisible
        ObjSelectSPDrawing
        ObjSelectGroup
    End Enum
    Friend Enum gendebugEnum
        gendebugNone
        gendebugSpecWinClose
        gendebugFormUnload
        gendebugSkipUnload
        gendebugStatup
        gendebugFileRedirect
        gendebugHardKey
        gendebugModelRun
        gendebugSPPIDImport
        gendebugJalbeliaProps
        gendebugPipeSameAs
        gendebugMatLib
        gendebugTees
        gendebugCPLoad
        gendebugInterCancel
        gendebugLanguage
    End Enum
    ''' <summary>
    ''' NoProtection is 0, so a protection-mode field that is never assigned reads
    ''' protectmodeNoProtection.
    ''' </summary>
    Public Enum protectmodeEnum
        'Copy protection enumerations
        protectmodeNoProtection
        protectmodeHardwareKey
        protectmodeToken
        protectmodeNetworkKey
        protectmodeUSBKey
        protectmodeCrypKey
        protectmodeSeminar
        protectmodeELicense
    End Enum

    ''' <summary>
    ''' Starts at 1, so an unassigned field (0) is not an analysis type.
    ''' </summary>
    Friend Enum analysisTypeEnum
        analysisTypeSteady = 1
        analysisTypeTransientXTS = 2
        analysisTypeTransientWH = 3
    End Enum

    ''' <summary>
    ''' SPECIAL_NOTUSED is -1 and SPECIAL_NONE is 0, so an unassigned field reads SPECIAL_NONE.
    ''' </summary>
    Friend Enum SpecCondEnum
        SPECIAL_NOTUSED = -1
        SPECIAL_NONE
        SPECIAL_CLOSED
        SPECIAL_OPEN
        SPECIAL_CLOSED1
        SPECIAL_CLOSED2
        SPECIAL_IGNORE
    End Enum
    Friend Enum valvesumOutputEnum 'Valve summary output types and locations in Grid
        valvesumType = 1
        valvesumVolumeFlow = 2
        valvesumMassFlow = 3
        valvesumDP = 4
        valvesumDH = 5
        valvesumPInlet = 6
        valvesumCv = 7
        valvesumK = 8
        valvesumOpenPct = 9
        valvesumArea = 10
        valvesumState = 11
        valvesumName = 12
        valvesumOrificeArea = 13
        valvesumOrificeDiameter = 14
        valvesumVolumeFlowAcc = 15
        valvesumMassFlowAcc = 16
        valvesumPOutlet = 17
        valvesumDPStatic = 18
        valvesumFP = 19
        valvesumFR = 20
        valvesumRev = 21
        valvesumCvEst = 22
        valvesumKv = 23
        valvesumKvEst = 24
    End Enum
    Friend Enum hexsumOutputEnum 'Table output types
        hexsumVolumeFlow = 1
        hexsumMassFlow = 2
        hexsumDP = 3
        hexsumDH = 4
        hexsumDToLoss = 5
        hexsumTOut = 6
        hexsumHeatRateIn = 7
        hexsumName = 8
        hexsumTubeVel = 9
        hexsumSecondFluidOutTemp = 10
        hexsumVolumeFlowAcc = 11
        hexsumMassFlowAcc = 12
        hexsumEnergyAcc = 13
        hexsumTIn = 14
        hexsumSecondFluidInTemp = 15
        hexsumThermalLink = 16
        hexsumLMTD = 17
        hexsumType = 18
        hexsumDPo = 19
        hexsumDTLoss = 20
        hexsumToOut = 21
        hexsumToIn = 22
    End Enum

    Friend Enum tanksumOutputEnum 'Columns and output types for summary tank
        TanksumName = 1
        TanksumType = 2
        TanksumLiqHeight = 3
        TanksumSurfaceElev = 4
        TanksumSurfacePressure = 5
        TanksumGasVolume = 6
        TanksumLiquidVolume = 7
        TanksumLiquidMass = 8
        TanksumNetVolumeFlow = 9
        TanksumNetMassFlow = 10
        TanksumVolumeFlowAcc = 11
        TanksumMassFlowAcc = 12
        tanksumTemperature = 13
        tanksumGasMass = 14
    End Enum

    Friend Enum PipeHTOutputEnum
        pipehtoutName = 1
        pipehtoutTFluidInlet
        pipehtoutTInWallInlet
        pipehtoutTOutWallInlet
        pipehtoutTInsul1Inlet
        pipehtoutTInsul2Inlet
        pipehtoutTInsul3Inlet
        pipehtoutTFluidOutlet
        pipehtoutTInWallOutlet
        pipehtoutTOutWallOutlet
        pipehtoutTInsul1Outlet
        pipehtoutTInsul2Outlet
        pipehtoutTInsul3Outlet
        pipehtoutTAmbient
        pipehtoutTInsul1InsideInlet
        pipehtoutTInsul2InsideInlet
        pipehtoutTInsul3InsideInlet
        pipehtoutTInsul1InsideOutlet
        pipehtoutTInsul2InsideOutlet
        pipehtoutTInsul3InsideOutlet
        pipehtoutToFluidInlet
        pipehtoutToFluidOutlet
        pipehtoutHeatRate
        pipehtoutHeatFlux
        pipehtoutKInsul1Inlet
        pipehtoutKInsul2Inlet
        pipehtoutKInsul3Inlet
        pipehtoutKInsul1Outlet
        pipehtoutKInsul2Outlet
        pipehtoutKInsul3Outlet
    End Enum

    Friend Enum SlurryOutputEnum
        slurryoutName = 1
        slurryoutCv
        slurryoutCm
        slurryoutRhoMix
        slurryoutRhoSolid
        slurryoutRhoFluid
        slurryoutIw
        slurryoutIm
        slurryoutJm
        slurryoutViscMix
        slurryoutViscFluid
        slurryoutV50
        slurryoutVt50
        slurryoutVsm50
        slurryoutM
        slurryoutd50
        slurryoutd85
        slurryoutPipeDia
        slurryoutdHw
        slurryoutdHm
        slurryoutdPw
        slurryoutdPm
        slurryoutVelocity
        slurryoutMdot
        slurryoutMdotSolids
        slurryoutMdotLiquid
        slurryoutQ
        slurryoutQSolids
        slurryoutQLiquid
        slurryoutChw
        slurryoutAngle
        slurryoutRe
        slurryoutDeliveredSolids
        slurryoutFm
        slurryoutFw
        slurryoutImIw_SmSw
        slurryoutImIw
        slurryoutVsmRatio
        slurryoutSEC
        slurryoutVMin
        slurryoutImMin
        slurryoutQMin
        slurryoutMdotMin
        slurryoutVStandard
        slurryoutJmStandard
        slurryoutQStandard
        slurryoutMdotStandard
        slurryoutVs
        slurryoutVsRatio
        slurryoutBetaAngle
        slurryoutV1
        slurryoutV2
    End Enum

    Friend Enum transJctOutEnum 'locations of physical values for JUNCTION transient output
        transJctOutGasAccumVolume = 1
        transJctOutGasAccumInMassFlow
        transJctOutGasAccumInVolFlow
        transJctOutGasAccumPressure
        transJctOutPumpSpeed
        transJctOutSprayOutMassFlow
        transJctOutSprayOutVolFlow
        transJctOutSprayOutMassFlowIntegrated
        transJctOutSprayOutVolFlowIntegrated
        transJctOutSurgeTankInMassFlow
        transJctOutSurgeTankInVolFlow
        transJctOutSurgeTankInMassFlowIntegrated
        transJctOutSurgeTankInVolFlowIntegrated
        transJctOutSurgeTankLiquidHeight
        transJctOutSurgeTankGradeline
        transJctOutVacuumValveInMassFlow
        transJctOutVacuumValveInVolFlow
        transJctOutVacuumValveGasMassTotal
        transJctOutVacuumValveGasVolumeTotal
        transJctOutBranchOutMassFlow
        transJctOutBranchOutVolFlow
        transJctOutBranchOutMassFlowIntegrated
        transJctOutBranchOutVolFlowIntegrated
        transJctOutValveCv
        transJctOutControlValveCv
        transJctOutCheckValveCv
        transJctOutReliefValveCv
        transJctOutReliefValveOutMassFlow
        transJctOutReliefValveOutVolFlow
        transJctOutReliefValveOutMassFlowIntegrated
        transJctOutReliefValveOutVolFlowIntegrated
        transJctOutWeirMassFlow
        transJctOutWeirVolFlow
        transJctOutWeirMassFlowIntegrated
        transJctOutWeirVolFlowIntegrated
        transJctOutWeirUpLiquidHeight
        transJctOutWeirDownLiquidHeight
        transJctOutWeirUpGradeline
        transJctOutWeirDownGradeline
        transJctOutValveKv_Metric
        transJctOutControlValveKv_Metric
        transJctOutCheckValveKv_Metric
        transJctOutReliefValveKv_Metric
        transJctOutValveK
        transJctOutControlValveK
        transJctOutCheckValveK
        transJctOutReliefValveK
        transJctOutValvePctOpen
        transJctOutControlValvePctOpen
        transJctOutLiqAccumVolume
        transJctOutTurbineSpeed
        transJctOutTurbineGateOpenPct
        transJctOutTankInMassFlow
        transJctOutTankInVolFlow
        transJctOutTankInMassFlowIntegrated
        transJctOutTankInVolFlowIntegrated
        transJctOutTankLiquidHeight
        transJctOutTankGradeline
        transJctOutPumpDPTotal
        transJctOutPumpDPFriction
        transJctOutPumpDH
        transJctOutAllDPTotal
        transJctOutAllDPFriction
        transJctOutAllDH
        transJctOutAllMdotIn
        transJctOutAllMdotOut
        transJctOutAllVolFlowIn
        transJctOutAllVolFlowOut
        transJctOutAllPStaticIn
        transJctOutAllPStaticOut
        transJctOutAllPStagIn
        transJctOutAllPStagOut
        transJctOutAllHGLIn
        transJctOutAllHGLOut
        transJctOutAllEGLIn
        transJctOutAllEGLOut
        transJctOutAllVelocityIn
        transJctOutAllVelocityOut
        transJctOutPumpPower
        transJctOutPumpTorqueMotor
        transJctOutPumpTorqueHydraulic
        transJctOutFiniteTankPressureStag
        transJctOutFiniteTankTemperatureStag
        transJctOutFiniteTankMass
        transJctOutFiniteTankEnergy
        transJctOutAllTempStaticIn
        transJctOutAllTempStaticOut
        transJctOutAllDensityStaticIn
        transJctOutAllDensityStaticOut
        transjctOutLast = transJctOutAllDensityStaticOut
    End Enum

    Friend Enum GraphProfileEnum
        GraphProfileCompressibilityFactor
        GraphProfileConductivity
        GraphProfileConvectionCoefficientInternal
        GraphProfileConvectionCoefficientOverall
        GraphProfileDensityStagnation
        GraphProfileDensityStatic
        GraphProfileEnthalpyStagnation
        GraphProfileEnthalpyStatic
        GraphProfileFrictionFactor
        GraphProfileMachNumber
        GraphProfileMassFlowrate
        GraphProfilePressureStagnation
        GraphProfilePressureStatic
        GraphProfileReynoldsNumber
        GraphProfileSpecificHeat
        GraphProfileTemperatureStagnation
        GraphProfileTemperatureStatic
        GraphProfileTemperatureWall
        GraphProfileVelocity
        GraphProfileVelocitySonic
        GraphProfileViscosity
        GraphProfileVolumetricFlowrate
        GraphProfileResidenceTime
        GraphProfileTemperatureOuterSurf
        GraphProfileConvectionCoefficientExternal
        ProfileNone = 25
    End Enum

    ''' <summary>
    ''' Explicit values 0 to 5; pipeTransOutFileLast aliases pipeTransOutFileUser.
    ''' </summary>
    Friend Enum pipeTransOutFileEnum
        pipeTransOutFileAll = 0
        pipeTransOutFileInOut = 1
        pipeTransOutFileIn = 2
        pipeTransOutFileOut = 3
        pipeTransOutFileNone = 4
        pipeTransOutFileUser = 5
        pipeTransOutFileLast = pipeTransOutFileUser
    End Enum

    Friend Enum transFilePipeEnum
        'The order of the listing here MUST agree with the order of labeled items defined in LangGroupEnum.langgroupPIPE_TRANS_INFO
        transFilePipePressureStag = 1
        transFilePipePressureStatic
        transFilePipeEGL
        transFilePipeHGL
        transFilePipeMassFlow
        transFilePipeMassFlowUp
        transFilePipeMassFlowDown
        transFilePipeVolFlow
        transFilePipeVolFlowUp
        transFilePipeVolFlowDown
        transFilePipeVelocity
        transFilePipeVelocityUp
        transFilePipeVelocityDown
        transFilePipeVaporVolume
        transFilePipeElevation
        transFilePipeCumLength
        transFilePipeMassFlowIntegrated
        transFilePipeMassFlowUpIntegrated
        transFilePipeMassFlowDownIntegrated
        transFilePipeVolFlowIntegrated
        transFilePipeVolFlowUpIntegrated
        transFilePipeVolFlowDownIntegrated
        transFilePipeLiquidHeight
        transFilePipeLiquidElevation
        transFilePctLiquidFull
        transFileLiquidStation
        transFilePipeName
        transFilePipeVmVsm
        transFilePipeIm
        transFilePipeFFactor
        transFilePipeReynoldsNum
        transFilePipeReynoldsNumUp
        transFilePipeReynoldsNumDown
        transFilePipeEnthalpy
        transFilePipeEnthalpyStag
        transFilePipeTemperature
        transFilePipeTemperatureStag
        transFilePipeMachNumber
        transFilePipeDensity
        transFilePipeDensityStag
        transFilePipeSonicVelocity
        transFilePipeBeta
        transFilePipeGamma
        transFilePipeSpecHeat
        transFilePipeLast = transFilePipeSpecHeat 'Don't forget to change this number if you add more results
    End Enum

    Friend Enum pipeRestraintEnum
        pipeRestraintUserSpecified
        pipeRestraintThinAnchorUp
        pipeRestraintThinAnchorThrough
        pipeRestraintThinExpansions
        pipeRestraintThickAnchorUp
        pipeRestraintThickAnchorThrough
        pipeRestraintThickExpansions
        pipeRestraintTunnelUnlined
        pipeRestraintTunnelLined
        pipeRestraintBuriedPipe
        pipeRestraintMax = pipeRestraintBuriedPipe
    End Enum

    ''' <summary>
    ''' After the two fixed logs, the members follow ModuleEnum order (GSC, XTS, SSL, APS, ANS,
    ''' PFA), each one higher than its ModuleEnum value.
    ''' </summary>
    Friend Enum logfileTypeEnum
        logfileApp
        logfileChempak
        logfileGSC
        logfileXTS
        logfileSSL
        logfileAPS
        logfileANS
        logfilePFA
    End Enum

    Friend Enum frictionModels
        frictionAbsolute
        frictionRelative
        frictionSmooth
        frictionHW
        frictionExplicit
        frictionMIT
        frictionMiller
        Frictionless
        frictionWeymouth
        frictionPanhandle
        frictionResistance
    End Enum

    Friend Enum refdensityEnum
        NoCorrection = 0
        WaterAtSTP
        UserSpecified
    End Enum

    Friend Enum refInletConditionsEnum
        ISO
        UserSpecified
    End Enum

    Friend Enum aftHASPErrorEnum
        aftHASPErrorNone
        aftHASPErrorCannotFindKey
        aftHASPErrorLoginFailed
        aftHASPErrorFeatureNotAvailable
        aftHASPErrorWrongVersion
        aftHASPErrorInvalidEncrypt
        aftHASPErrorCannotGetKeyInfo
        aftHASPErrorCannotParseXMLData
        aftHASPErrorKeyIDMismatch
        aftHASPErrorGeneralKeyReading
        aftHASPErrorInactiveKey
        aftHASPErrorAlreadyRunning
        aftHASPErrorKeyIDInvalid
        aftHASPErrorKeyWiped 'Key cannot be read because it was wiped because the error counter reached its max value
        aftHASPErrorNoUsers 'no users exist for this product/this terminal key cannot be used
        aftHASPErrorInUse 'Key is being used by another computer on the network
        aftHASPErrorNoInteropDLL
    End Enum

    Friend Enum pipeMaterialPropertyEnum
        pipeMaterialPropertyDensity
        pipeMaterialPropertyConductivity
        pipeMaterialPropertySpecificHeat
        pipeMaterialPropertyBulkModulus
        pipeMaterialPropertyPoissonRatio
        pipeMaterialMax = pipeMaterialPropertyPoissonRatio
        pmpYieldStress = 5
    End Enum

    Friend Enum pipeMaterialDensityEnum
        pipeMaterialTypeDensity
        pipeMaterialTypeWeightPerLength
    End Enum

    Friend Enum kSourceEnum
        kSourceUserSpecified
        kSourceMSTDatabase
        kSourceInsulationDatabase
        Database = kSourceMSTDatabase
        Custom = kSourceUserSpecified
        Typical = 3
    End Enum

    Friend Enum paramValEnum
        paramValMaxMin 'Contains both max and min data
        paramValMax 'contains only max data
        paramValMin 'contains only min data
        paramValTime 'contains time only of exceedence
        paramValAnimateOutfile
        paramValAnimateSolver
        paramValSteadyState
        paramValDesignAlertMax
        paramValDesignAlertMin
    End Enum
    Friend Enum paramValGradelineEnum
        None
        Elevation
        HGLMax
        HGLMin
        EGLMax
        EGLMin
        HGLAnimateOutfile
        HGLAnimateSolver
        EGLAnimateOutfile
        EGLAnimateSolver
        EGLSteadyState
        HGLSteadyState
        EGLDesignAlertMax
        HGLDesignAlertMax
        EGLDesignAlertMin
        HGLDesignAlertMin
    End Enum
    Friend Enum MultiScenErrorEnum
        multiscenerrorNone
        multiscenerrorNoOutputFile
        multiscenerrorXTSSteps
        multiscenerrorXTSFrequency
        multiscenerrorXTSStartTime
        multiscenerrorXTSDeltaTime
    End Enum
    ''' <summary>
    ''' PumpEnergy and FullCost allow the Cost setup section for Fathom and Arrow.
    ''' </summary>
    Friend Enum costcalcmodeEnum
        costcalcDoNotCalc
        costcalcPumpEnergy
        costcalcFullCost
        CostCalcModeExtended = 3
        costcalcAlways = 4
        costcalcMonetaryOnly = 5
        costcalcNoIcons = 6
        costcalcmodeAnalysisError = 7
    End Enum

    'Costing related constants
    Friend Enum costreportOutputEnum
        ''' <summary>
        ''' Values jump twice. Material restarts at 10, running through ObjectTot at 17, and
        ''' FlowVolume restarts at 20, running to PipeFluidWeight at 23. The values 3 to 9 and
        ''' 18 to 19 are unused.
        ''' </summary>
        costreportObjType = 1
        costreportObjName
        costreportMaterial = 10
        costreportInstallation
        costreportNonRecurSubTot
        costreportMaintenance
        costreportDowntime
        costreportOperation
        costreportRecurSubTot
        costreportObjectTot
        costreportFlowVolume = 20
        costreportInnerSurface
        costreportPipeWeight
        costreportPipeFluidWeight
    End Enum

    Friend Enum gridcellborderEnum
        gridcellborderTop
        gridcellborderBottom
        gridcellborderLeft
        gridcellborderRight
        gridcellborderOutline
    End Enum
    Friend Enum annotateEnums
        annotateNone
        annotateStart
        annotateMouseDown
        annotateSelected
        annotateMove
        annotateGroup
        annotateResize
        annotateRefresh
    End Enum

    Friend Enum iconEnum
        iconSmall
        iconnormal
        iconLarge
        iconBitmap64
    End Enum

    Friend Enum jctstatusEnum
        jctstatusOpen
        jctstatusClosed
        jctstatusInadequate
        jctstatusOpening
        jctstatusClosing
        jctstatusMax = jctstatusClosing
    End Enum

    Friend Enum fourquadratedconditionsOptions
        fourquadratedconditionsUseSteadyState
        fourquadratedconditionsUseBEP
        fourquadratedconditionsFourQuadInSteadyState
    End Enum
    Friend Enum customjctstatusEnum
        customjctstatusOK
        customjctstatusDataChanged
        customjctstatusNotInDatabase
    End Enum

    Friend Enum gePipeGridComboListEnum
        gePipeGridComboReplace = 0
        gePipeGridComboReplaceAll
        gePipeGridComboAdd
        gePipeGridComboUpdate
        gePipeGridComboRemove
        gePipeGridComboApply
        gePipeGridComboApplyAll
        gePipeGridComboUnapply
        gePipeGridComboUnapplyAll
        gePipeGridComboHTConvection
        gePipeGridComboHTConductivity
        gePipeGridComboHTThickness
        gePipeGridComboHTAreaRatio
        gePipeGridComboDivider
        gePipeMax = gePipeGridComboDivider
    End Enum

    Friend Enum geEditGridComboBoxesEnum
        gePipeNoCombo
        gePipeInitialFlowCombo
        gePipeShowOnWorkspaceCombo
        gePipeNotesCombo
        gePipeDesignLimitsCombo
        gePipeLossesCombo
        gePipeConstraintsCombo
        gePipeHTResistanceCombo
        gePipeHTFluidInternalCombo
        gePipeHTPipeWallCombo
        gePipeHTExternalCombo
        gePipeHTInsulation1Combo
        gePipeHTInsulation2Combo
        gePipeHTInsulation3Combo
        gePipeCostDBCombo
        gePipeHTExternalBuriedCombo
        gePipeEditGridComboBoxesMax = gePipeHTExternalBuriedCombo
    End Enum

    Friend Enum geEditJctGridComboBoxesEnum
        geJctNoCombo
        geJctShowOnWorkspaceCombo
        geJctNotesCombo
        geJctDesignLimitsCombo
        geJctConstraintsCombo
        geJctInitialPressureCombo
        geJctCostDBCombo
        geJctEnergyCostDBCombo
        geJctInitialTemperatureCombo
        geJctEditGridComboBoxesMax = geJctInitialTemperatureCombo
    End Enum

    Friend Enum geJctGridComboListEnum
        geJctGridComboReplace = 0
        geJctGridComboReplaceAll
        geJctGridComboAdd
        geJctGridComboUpdate
        geJctGridComboRemove
        geJctGridComboDivider
        geJctMax = geJctGridComboDivider
        ' The choices of each junction field in the global edit grid, as GetGEJctGridComboListEnum reads them
        ' back (0 Replace With, 2 Add, 3 Update, 4 Remove); the design alerts' "no change" arm does nothing.
        geJctCostDBCompleteListAdd = geJctGridComboAdd
        geJctCostDBCompleteListOverwrite = geJctGridComboReplace
        geJctCostDBCompleteListRemove = geJctGridComboRemove
        geJctDesignLimitsAddNew = geJctGridComboAdd
        geJctDesignLimitsDelete = geJctGridComboRemove
        geJctDesignLimitsNoChange = 6
        geJctDesignLimitsOverwrite = geJctGridComboReplace
        geJctInitialPressureOverwrite = geJctGridComboReplace
        geJctInitialPressureSpecifiedOnes = geJctGridComboUpdate
        geJctInitialTemperatureOverwrite = geJctGridComboReplace
        geJctInitialTemperatureSpecifiedOnes = geJctGridComboUpdate
        geJctNotesAppend = geJctGridComboAdd
        geJctNotesOverwrite = geJctGridComboReplace
        geJctShowAdd = geJctGridComboAdd
        geJctShowOverwrite = geJctGridComboReplace
        geJctShowRemove = geJctGridComboRemove
    End Enum

    'Simulation button flag state
    Friend Enum btnStateEnum
        btnStateUp = 0
        btnStateDown
    End Enum

    Friend Enum rvOpenCloseTypeEnum
        rvOpenCloseTypeInstant
        rvOpenCloseTypeTime
        rvOpenCloseTypePressure
        rvOpenCloseTypeNever
    End Enum

    Friend Enum rvVariableDataTypeEnum
        rvVariableDataTypeLinear
        rvVariableDataTypeNonLinear
    End Enum

    ''' <summary>
    ''' NotValid is 0, so a token-state field that is never assigned reads copyproStateNotValid.
    ''' </summary>
    Friend Enum copyproStateEnum
        copyproStateNotValid
        copyproStateUnknown
        copyproStateRequested
        copyproStateNotAvailable
        copyproStateNotCheckedOut
        copyproStateCheckedOut
    End Enum

    Friend Enum outgroupEnum 'Grouping Categories for Summary Screen Output
        outgroupPressure = 1
        outgroupFlow
        outgroupTemp
        outgroupEnthalpy
        outgroupDensity
        outgroupEntropy
        outgroupTransport
        outgroupFluid
        outgroupGeometry
        outgroupThermal
        outgroupOptimization
        outgroupOther
    End Enum
    Friend Enum scaletableEnum 'Scale factor constants
        scaletableSize = 1
        scaletableTime 'Scale time
        scaletablePower 'Motor scale factor
        scaletableCv 'Cv scale factor
        scaletableMax = scaletableCv
        CvScaleTable = scaletableCv
        CompScaleTable = 5
        DiscScaleTable = 6
    End Enum

    'VISUAL REPORT
    Friend Enum rtfFlagEnums
        rtfPFlagHGL 'HGL/Elevation
        rtfPFlagPressure 'Pressure
        rtfPFlagNPSH
        rtfPFlagNPSP
        rtfPFlagEff
        rtfPFlagPower
        rtfPFlagHeatRate
        ''' <summary>
        ''' Set to 8, so 7 is skipped after rtfPFlagHeatRate (6).
        ''' </summary>
        rtfPFlagCompressionRatio = 8
    End Enum
    Friend Enum rtfTemperatureFlagEnums
        rtfTFlagDensity
        rtfTFlagViscosity
        rtfTFlagSpecificHeat
        rtfTFlagThermalConductivity
        rtfTFlagVaporPressure
    End Enum
    Friend Enum visualReportModeEnum
        visualreportModeNone = 0
        visualreportModeGroupDrag = 1
        visualreportModeAnnotate = 2
        visualreportModeAnnotationMove = 3
        visualreportModePan = 4
    End Enum

    Friend Enum saverestoreEnum
        dataSave
        dataRestore
        dataClear 'Set to no value in save procedure
    End Enum

    Friend Enum pumptakeoffConfig
        UpstreamOfTakeoff
        DownStreamOfTakeoff
    End Enum

    Friend Enum MaxMinEnum
        MinFlag
        MaxFlag
    End Enum

    Friend Enum mtrxEnum
        mtrxGaussElim
        mtrxGaussElimWithPivoting
        mtrxLUDecomp
    End Enum

    'Constants used in animation
    Friend Enum AnimationModeEnum
        AnimationModeNotUsed = 0
        AnimationModeInitialize = 1
        AnimationModePlay = 2
        AnimationModePause = 3
        AnimationModeStop = 4
        AnimationModeTerminate = 5
    End Enum

    Friend Enum optSummaryEnum
        optSummaryConstraints = 0
        optSummaryRangeSets
        optSummaryLinking
        optSummaryCostDatabases
    End Enum
    Friend Enum optlevelEnum
        optlevelJctNA = -1
        optlevelNone = 0
        optlevelDependentDesignCase = 1
        optlevelCostReportOnly = 2
        optlevelCostInObjective = 3
        optlevelContinous = 4
        optlevelDiscrete = 5
        optDiscrete = optlevelDiscrete
        optlevelDesignCase = optlevelDependentDesignCase
        enumOptimizeGlobal = 6
        optlevelAchieveGoal = 7
        optlevelAchievePropDiameter = 8
        optlevelAutoSize = 9
        optlevelByLabelAndSize = 10
        optlevelByLabelTypeSizeAndBendPt = 11
        optlevelCandidatePlus = 12
        optlevelCostOptionChoice = 13
        optlevelOptimize = 14
        optlevelPredictPerformance = 15
        optlevelSetSinglePipeFixedDiameter = 16
        optlevelSizeDiameters = 17
        optlevelSizeVelocities = 18
        optlevelSkipStrategy = 19
    End Enum

    Friend Enum curvefittypeEnums
        ''' <summary>
        ''' Counting up from -6, the six negative members end at -1, just below the explicit
        ''' Constant = 0.
        ''' </summary>
        curvefittypeViscosityFunc = -6
        curvefittypeVaporPressFunc
        curvefittypeSpecialValve
        curvefittypePolynomialFluid
        curvefittypeVariableK
        curvefittypeNPSHVarSpeed
        curvefittypeConstant = 0
        curvefittypePolynomial
        curvefittypeXYInterpolation
        ''' <summary>
        ''' The literal 3, one above curvefittypeXYInterpolation (2).
        ''' </summary>
        curvefittypeLast = 3
        PERF = curvefittypePolynomial
        curvefittypeExponential = 4
    End Enum
    ''' <summary>
    ''' Explicit jumps set Operation to 9 and FlowVolume to 11. The aliases resolve to
    ''' MaxMonetary = 3, MaxEngineering = 13 and LastValue = 14.
    ''' </summary>
    Friend Enum optobjCostTypeEnum
        optobjCostTypeMaterial = 1
        optobjCostTypeInstallation
        optobjCostTypeMaintenance 'Start of yearly costs
        optobjCostTypeDowntime 'Yearly cost - downtime costs
        optobjCostTypeOperation = 9 'Yearly cost - operation costs
        optobjCostTypeMaxMonetary = optobjCostTypeMaintenance
        optobjCostTypeFlowVolume = 11 'Engineering values
        optobjCostTypeInnerSurface
        optobjCostTypePipeWeight
        optobjCostTypePipeFluidWeight
        optobjCostTypeMaxEngineering = optobjCostTypePipeWeight
        optobjCostTypeLastValue = optobjCostTypePipeFluidWeight
        optobjCostTypeNone = 0
        None = 0
        optobjCostTypeConstruction = 15
        optobjCostTypeDesignVariable = 16
        optobjCostTypeObjective = 17
    End Enum

    ''' <summary>
    ''' Indexes into MaterialIcons in the order SetMaterialIconImages adds the images.
    ''' </summary>
    Friend Enum materialimageEnum
        imageMaster = 0
        imageMaterialAFT
        imageMaterialNetwork
        imageMaterialUser
        imageSizeAFT
        imageSizeNetwork
        imageSizeUser
        imageTypeAFT
        imageTypeNetwork
        imageTypeUser
    End Enum

    Friend Enum slrSlurryTypeEnum
        slurrytypeNotSet
        slurrytypeNonSettling
        slurrytypeSimple
        slurrytypeAdvanved
    End Enum
    Friend Enum slurrymodeEnum
        slurrymodeNone
        slurrymodeJalbelia
        slurrymodeSettling
        slurrymodeNonSettling
    End Enum
    Friend Enum slurrycalcEnum
        slurrycalcMinimal
        slurrycalcSimplified
        slurrycalcDetailed
    End Enum
    Friend Enum copylevelCopyMeFromDataLevel
        copylevelAll
        copylevelNoPipeUpdate
        copylevelNoPipes
        copylevelNoPipesOrNumber 'Does not copy name or number
        copylevelMorph
        copylevelDataOnly 'copies only data
        copylevelCurveFitOnly 'use to copy curvfit data only
        copylevelPumpCurveFitOnly 'Copy pump curve data only (including functions)
        copylevelJctSpecificOnly
        copylevelCostInfoOnly 'Cost info only
    End Enum
    Friend Enum HexEnum
        HexHeatInConstant
        HexParallelFlow
        HexCounterFlow
        HexCrossFlowBothUnmixed
        HexCrossFlowSystemMixed
        HexCrossFlowSecondaryMixed
        HexShellOnePassTubeTwoPass
        HexControlledDischargeTempStatic
        HexControlledDischargeTempStag
        HexShellTwoPassTubeFourPass
        HexTemperatureStagRise
        HexEnthalpyStagRise
        HexHeatInVariable
        HexLast = HexHeatInVariable
    End Enum

    Friend Enum LiqLevelEnum
        LiqLevelInitial = 0
        LiqLevelHydro = 1
        LiqLevelAll = 2
    End Enum

    Friend Enum TransObjTypeEnum
        TransObjTypePipe
        TransObjTypeJct
        TransObjTypePump
        TransObjTypeValve
        TransObjTypeHex
        TransObjTypeTank
        TransObjTypeVariable
        TransObjTypeGoal
        TransObjTypeOptPipe
        TransObjTypeOptPump
        TransObjTypeOptCV 'control valve
        TransObjTypeOptGenJct
        TransObjTypePipeCostReport 'pipe cost report region
        TransObjTypeJctCostReport 'junction cost report region
        TransObjTypeAddLossCostReport
        TransObjTypeChempakIR
        TransObjTypeFluidPipeInfo
        TransObjTypeFluidJctInfo
        TransObjTypeSlurry
    End Enum

    Friend Enum CVFailedCause
        CVFailedNot
        CVFailedInletAddPressureNeeded
        CVFailedInletBacklowPressureDrops
        CVFailedInletBacklowAddPressureNeeded
        CVFailedOutletAddPressureNeeded
        CVFailedOutletBackflowPressureDrops
        CVFailedOutletBackflowAddPressureNeeded
        CVFailedSonicWhenFullyOpen
    End Enum

    'cv bounding function constants
    Friend Enum cvoverrideFunctionEnum
        cvoverrideFunctionNone
        cvoverrideFunctionLowInletPressure
        cvoverrideFunctionHighOutletPressure
        cvoverrideFunctionHighFlow
    End Enum

    Friend Enum cvoverrideStateEnum
        cvoverrideStateNormal
        cvoverrideStateOverrideActive
    End Enum

    Friend Enum solverValueTypeEnum
        solverValueTypeAll
        solverValueTypeXTS
        solverValueTypeGSC
        solverValueTypeOptimization
    End Enum
    Friend Enum fluidVariablePropertiesEnum
        fluidVariablePropertiesConstant
        fluidVariablePropertiesVariable
        fluidVariablePropertiesHeatTransfer
        fluidVariablePropertiesHeatTransferMultiFluid
    End Enum
    Public Enum chempakStatusEnum
        chempakUnavailable
        chempakLoaded
        chempakNotNeeded
    End Enum
    Friend Enum cavitationModelEnum
        cavitationModelNone = 0
        cavitationModelDVCM
        cavitationModelDGCM 'Discrete gas cavity model
    End Enum

    'Constants for GradelineType
    Friend Enum StagStaticTypeEnum
        StagnationType
        StaticType
    End Enum

    ''' <summary>
    ''' All is -1, so None is 0 and is the default.
    ''' </summary>
    Friend Enum ListSelectEnum
        ListSelectAll = -1
        ListSelectNone
        ListSelectInvert
        ListSelectWorkspacePipes
        ListSelectWorkspaceJcts
        ListSelectSpecial
        EListSelectAll = ListSelectAll
        EListSelectInvert = ListSelectInvert
        EListSelectNone = ListSelectNone
    End Enum

    ''' <summary>
    ''' The same values as ListSelectEnum, with All at -1 and None at 0.
    ''' </summary>
    Friend Enum GridSelectEnum
        GridSelectAll = -1
        GridSelectNone
        GridSelectInvert
        GridSelectWorkspacePipes
        GridSelectWorkspaceJcts
        GridSelectSpecial
    End Enum

    Friend Enum GridTypeEnum
        GridTypeRectangular = 0
        GridTypeStaggered
    End Enum

    Friend Enum AmbientPressureVariationEnum
        ConstantPressure
        SubZeroDensity
        UseTable
    End Enum

    Friend Enum ChecklistEnum
        checkListSolutionControl
        checkListOutputControl
        checkListSystemProperties
        checkListDefinePipesJcts
        checkListOptimizationControl
        checkListTransientControl
        checkListCostSettings
        checkListGSCSettings
        checkListSectionPipes
        checkListMax = checkListSectionPipes
        ''' <summary>
        ''' This follows the alias at 8, so its value is 9, past checkListMax.
        ''' </summary>
        checkListPFAParameters
    End Enum

    Friend Enum FormatOutputEnum
        Print '= 0
        Export '=1
        SaveText '=2
        SaveTextAs '=3
    End Enum

    Friend Enum inertialEventStartupSpeedEnum
        startupSpeedShaft
        startupSpeedRated
        startupSpeedSynchronous
    End Enum

    'Pump Related Constants/Enumerations
    Friend Enum PumpOperationEnum
        PumpOperationNormal
        PumpOperationTripped
        PumpOperationStartup
        PumpOperationMax = PumpOperationStartup
    End Enum

    ''' <summary>
    ''' User is 0. The 26 named models run from 1 to 26, and PumpFourQuadModelMax aliases the
    ''' last of them.
    ''' </summary>
    Friend Enum PumpFourQuadModelEnum
        PumpFourQuadModelUser
        PumpFourQuadModelSpeed01800
        PumpFourQuadModelSpeed07600
        PumpFourQuadModelSpeed13500
        PumpFourQuadModelSpeed00810
        PumpFourQuadModelSpeed01500
        PumpFourQuadModelSpeed01140
        PumpFourQuadModelSpeed01320
        PumpFourQuadModelSpeed01490
        PumpFourQuadModelSpeed01565
        PumpFourQuadModelSpeed01935
        PumpFourQuadModelSpeed04400
        PumpFourQuadModelSpeed02160
        PumpFourQuadModelSpeed03300
        PumpFourQuadModelSpeed03725
        PumpFourQuadModelSpeed03940
        PumpFourQuadModelSpeed05000
        PumpFourQuadModelSpeed05200
        PumpFourQuadModelSpeed06340
        PumpFourQuadModelSpeed06790
        PumpFourQuadModelSpeed06940
        PumpFourQuadModelSpeed08760
        PumpFourQuadModelSpeed01030
        PumpFourQuadModelSpeed01700
        PumpFourQuadModelSpeed05420
        PumpFourQuadModelSpeed10800
        PumpFourQuadModelSpeed13500_Ayder
        PumpFourQuadModelMax = PumpFourQuadModelSpeed13500_Ayder
    End Enum

    Friend Enum PumpTransientModelEnum
        PumpTransientModelNone
        PumpTransientModelNoInertia
        PumpTransientModelTripInertiaNoBackflow
        PumpTransientModelTripInertiaFourQuad
        PumpTransientModelStartFourQuadKnownSpeed
        PumpTransientModelStartInertiaNoBackflow
        PumpTransientModelStartFourQuadKnownTorque
        PumpTransientModelFourQuadNoTransient
        PumpTransientModelMax = PumpTransientModelFourQuadNoTransient
    End Enum

    Friend Enum PumpCtrlTypeEnum
        PumpCtrlTypeNone = 0
        PumpCtrlTypeVolFlow
        PumpCtrlTypeMassFlow
        PumpCtrlTypeHeadDischarge
        PumpCtrlTypePressureDischarge
        PumpCtrlTypeHeadSuction
        PumpCtrlTypePressureSuction
        pumpctrltypeVariableSpeed = 7
    End Enum
    'Pump control exceedence types.
    Friend Enum PumpExceedCtrlEnum
        PumpExceedCtrlAlways = 0
        PumpExceedCtrlAbove
        PumpExceedCtrlBelow
    End Enum
    Friend Enum PumpTypeEnum
        PumpTypeCurve = 0
        PumpTypeVolFlow
        PumpTypeMassFlow
        PumpTypeFixedHeadRise
        PumpTypeFixedPressureRise
        PumpTypeFixedCompressionRatio
        PumpTypeVFR = PumpTypeVolFlow
        PumpTypeMFR = PumpTypeMassFlow
        PumpTypeDeltaH = PumpTypeFixedHeadRise
        PumpTypeDeltaP = PumpTypeFixedPressureRise
        PumpTypeCompressor = PumpTypeFixedCompressionRatio
        CENTRIFUGAL = 6
        Data = PumpTypeCurve
        GoulardsPumpType = 8
        IsCentrifugal = 9
        PUMP_TYPE_POLYNOMIAL = PumpTypeCurve
        PumpTypeRPM = 11
        discharge = 12
        ptBasic = 13
        pumptypeConstSpeed = 14
        suction = 15
    End Enum
    Friend Enum FlowTypeEnum
        TYPE_VOLFLOW = 0
        TYPE_MASSFLOW
        TYPE_VELOCITY
        TYPE_REYNOLDS
        TYPE_8VD
        FlowTypeMax = TYPE_8VD
        MassFlow = TYPE_MASSFLOW
        Mass = TYPE_MASSFLOW
        TYPE_MASS = TYPE_MASSFLOW
        Volumetric = TYPE_VOLFLOW
        VolumetricFlow = TYPE_VOLFLOW
        TYPE_VOLUMETRIC = TYPE_VOLFLOW
        NORMAL = 5
        TYPE_STANDARD = 6
        TYPE_OTHER = 7
    End Enum
    Friend Enum DiameterTypeEnum
        TYPE_AREA = 0
        TYPE_DIAMETER
        DiameterTypeMax = TYPE_DIAMETER
    End Enum
    Friend Enum PressureTypeEnum
        TYPE_HGL = 0
        TYPE_PRESSURE
        TYPE_NPSH
        TYPE_NPSP
        TYPE_JM
        TYPE_HEAD_GRADIENT
        TYPE_PRESSURE_GRADIENT
        TYPE_SHEARSTRESS_TAU
        TYPE_COMPRESSION_RATIO
        PressureTypeMax = TYPE_COMPRESSION_RATIO
        TYPE_COMPRESSIONRATIO = TYPE_COMPRESSION_RATIO
        TYPE_HEADGRADIENT = TYPE_HEAD_GRADIENT
        TYPE_PRESSUREGRADIENT = TYPE_PRESSURE_GRADIENT
        TYPE_SHEARSTRESS = TYPE_SHEARSTRESS_TAU
        TYPE_HEAD = TYPE_HGL
        pressureStatic = TYPE_PRESSURE
        PUMP_ELEVATION_HEAD = 9
    End Enum
    Friend Enum PowerTypeEnum
        TYPE_EFFICIENCY = 0
        TYPE_POWER
        PowerTypeMax = TYPE_POWER
    End Enum
    Friend Enum TemperatureTypeEnum
        TYPE_TEMPERATURE = 0
        TYPE_ENTHALPY
        TemperatureTypeMax = TYPE_ENTHALPY
    End Enum
    ''' <summary>
    ''' Unavailable is 0. IsAutomatedSizingUsedAny counts only Pipeline and Network as sizing in
    ''' use.
    ''' </summary>
    Friend Enum aps_ans_sizingmodeEnum
        aps_ans_sizingmodeUnavailable = 0
        aps_ans_sizingmodeNone
        aps_ans_sizingmodePipeline
        aps_ans_sizingmodeNetwork
    End Enum

    Friend Enum pdflowratetypeenum
        Steady
        PeriodicSimple
        PeriodicDetailed
    End Enum
    Friend Enum NFPAmodeEnum
        NFPAmodeUnavailable
        NFPAmodeDisable
        NFPAmodeQuickEasy
        NFPAmodeExhaustive
    End Enum
    'Alternative equivalent length options in the solver
    Friend Enum alternateLossMethodEnum
        alternateLossMethodNone = 0
        alternateLossMethod3K
        alternateLossMethodEquivLength_English
        alternateLossMethodEquivLength_Metric
    End Enum

    ''' <summary>
    ''' Starts at 2, with MachMarch 2 through MOC 8, so 0 and 1 are not members.
    ''' </summary>
    Friend Enum SolverMethodEnum
        SolverMethodMachMarch = 2
        SolverMethodLengthMarch
        SolverMethodMachMarchHybrid
        SolverMethodLengthMarchHybrid
        SolverMethodAdiabatic
        SolverMethodIsothermal
        SolverMethodMOC
    End Enum
    Friend Enum cvStateEnum
        cvStateControlling
        cvStateFailedOpen
        cvStateFailedClosed
        cvStateFailedNever
        cvStateOpeningTowardsFailure
        cvStateClosingTowardsFailure
        cvStateOpeningTowardsControl
        cvStateClosingTowardsControl
        cvStateFailedOpenPermanent
        cvStateFailedClosedPermanent
        cvStateCvTrasnsientAfterControl
        cvStateMax = cvStateCvTrasnsientAfterControl
        ''' <summary>
        ''' Value 11, one past cvStateMax (10).
        ''' </summary>
        cvStateOverrideControl 'Not saved to file.
    End Enum

    ''' <summary>
    ''' cvFailClosed is -1, so cvFailOpenAlways is 0, the default of an unassigned field.
    ''' </summary>
    Friend Enum cvFailSetting
        cvFailClosed = -1
        cvFailOpenAlways = 0
        cvFailOpenIfPositive
        cvFailNever
    End Enum
    Friend Enum TraceTypeEnum
        Flux
        PowerAndNumberTurns
    End Enum
    Friend Enum wavespeedType
        wavespeedUserSpecified
        wavespeedCalculated
    End Enum
    Friend Enum solidsourceEnum
        solidsourceNone
        solidsourceUser 'Indicates user specified values are used for slurry constants.
        solidsourceDatabase
    End Enum
    Friend Enum fluidPropertyTypeEnum
        fluidPropertyDensity
        fluidPropertyViscosity
        fluidPropertySpecificHeat
        fluidPropertyConductivity
        fluidPropertyVaporPressure
        fluidPropertyBulkModulus
        fluidPropertyRigidityCoef
        fluidPropertyYieldStress
        fluidPropertyEnthalpy
        fluidPropertyDensityTable
        fluidPropertyMax = fluidPropertyDensityTable
        fluidPropertyVaporPressure2 = 10
    End Enum

    Friend Enum LangGroupEnum
        langgroupCONSTRAINTS = 0
        langgroupCOST_INFO
        langgroupGENERAL
        langgroupGRAPH_INFO
        langgroupHEX_INFO
        langgroupTANK_INFO
        langgroupJCT_STATUS
        langgroupJCT_TYPE
        langgroupOPTIMIZATION
        langgroupOVERALL_VALUES
        langgroupPIPE_SPECS
        langgroupPUMP_INFO
        langgroupSOLUTION_INFO
        langgroupSPECIAL_VALVE_INFO
        langgroupSYSTEM_CHECKS
        langgroupSYSTEM_PROPERTIES
        langgroupVALVE_INFO
        langgroupPIPE_TRANS_INFO
        langgroupPIPE_TRANS_GRAPH_INFO
        langgroupJCT_TRANS_INFO
        langgroupEVENT_MESSAGES
        langgroupSTARTUP_CONTROL
        langgroupMENUS
        langgroupRESULTS_DIAGRAM
        langgroupRIGHTS_MANAGEMENT
        langgroupEXCEL_INFO
        langgroupUNDO
    End Enum

    Friend Enum TurbineTransientModelEnum
        TurbineTransientModelNone
        TurbineTransientModelTrip
        TurbineTransientModelStart
        TurbineTransientModelNormal
        TurbineTransientModelMax = TurbineTransientModelNormal
    End Enum

    ''' <summary>
    ''' TV_Simple is -1, so Constant is 0, the default, and TV_Brunone is 1.
    ''' </summary>
    Friend Enum transientFrictionModelEnum
        TV_Simple = -1
        Constant
        TV_Brunone
    End Enum
    ' Weir related constants
    Friend Enum WeirTypeEnum
        RectangularSharp
        VNotchSharp
        Cipolletti
        BroadCrested
    End Enum
    Friend Enum WeirEquationEnum
        KindsvaterCarter
        Francis
    End Enum
    Friend Enum VacValveZoneEnum
        VacValveZoneClosed
        VacValveZoneSonicInflow
        VacValveZoneSubsonicInflow
        VacValveZoneSubsonicOutflow
        VacValveZoneSonicOutflow
    End Enum
    Friend Enum pipeInsulationPropertyEnum
        pipeInsulationPropertyDensity
        pipeInsulationPropertyConductivity
        pipeInsulationPropertySpecificHeat
        pipeInsulationMax = pipeInsulationPropertySpecificHeat
    End Enum

    Friend Enum pipeExtConvectionEnum
        ForcedConvection
        FreeConvectionHoriz
        FreeConvectionVert
        pipeExtConvectionLast = FreeConvectionVert
    End Enum

    Friend Enum pipeIntConvectionEnum
        pipeIntConvectionDittusBoelter
        pipeIntConvectionGnielinski
        pipeIntConvectionLast = pipeIntConvectionGnielinski
    End Enum
    Friend Enum SlurryDerateMethodEnum
        SlurryDerateMethodNone
        SlurryDerateMethodHI 'Method from HI manual
        SlurryDerateMethodWarman 'Method from Warman
        SlurryDerateMethodUser
    End Enum
    Friend Enum SlurryFlowTypeEnum
        SlurryFlowTypeSlurry
        SlurryFlowTypeSolids
        SlurryFlowTypeLiquid
    End Enum

    Friend Enum SendToEnum
        SendToPrinter
        SendToPDF
    End Enum

    Friend Enum ChokeParams
        UNCHOKED
        CHOKE_DEPENDENT
        CHOKED_REGULAR
        CHOKE_UNIQUE
        SET_FLOW_EXCEEDS_CHOKED_FLOW
        BLOCKED_CHECK_VALVE = 5
        CHOKED = 6
        CHOKED_DIFFUSER = 7
        CHOKED_NOZZLE = 0 ' the leg CalcFlow_Arrow solves as not choked (SOLVMOD2.UpdateLegWithKnownFlow.vb)
        CHOKED_SONIC_KNOWN = 9
        CHOKED_SONIC_UNKNOWN = 10
        CHOKE_DEP = 11
        CHOKE_EXCEEDED = 12
    End Enum

    Friend Enum solidsPropertyEnum
        SolidsPropertyDensity
        solidsPropertySpecificHeat
        solidsPropertyConductivity
        solidsPropertyD50
        solidsPropertyD85
        solidsPropertyVoVs
        solidsPropertyMExponent
        solidsPropertyBulkModulus
        solidsPropertyMax = solidsPropertyBulkModulus
    End Enum
    Friend Enum pipeResistanceTypeEnum
        pipeResistanceRadial
        pipeResistanceLinear
    End Enum

    Friend Enum PrimaryWindowEnum
        MDI_WINDOW
        WORKSPACE_WINDOW
        MODEL_DATA_WINDOW
        OUTPUT_WINDOW
        GRAPH_RESULTS_WINDOW
        VISUAL_REPORT_WINDOW
        SIZING_WINDOW
    End Enum
    Friend Enum sepTypeEnum
        SepTypeComma = 0
        septypeBlank
        sepTypeTab
        septypeBackSlash
        septypeDoubleSpace
        septypeForwardSlash
        septypeColon
        septypeNone
        septypeCRLF
        COMMA = SepTypeComma
        commaSep = SepTypeComma
        isComma = SepTypeComma
        sepComma = SepTypeComma
        symComma = SepTypeComma
        TAB = sepTypeTab
        sepTab = sepTypeTab
        sepTabChar = sepTypeTab
        SPACE = septypeBlank
        sepspace = septypeBlank
        DEFSEPCHAR = 9
        DirName = 10
        DollarSep = 11
        FullName = 12
        Normal = 13
        Stars = septypeBlank ' the separator of CPipeAddLoss.BuildLossString, the one string parsed with it
    End Enum

    ''' <summary>
    ''' NotUsed is -1, so None is 0 and is the default.
    ''' </summary>
    Public Enum transientSpecConEnums
        transientSpecConNotUsed = -1
        transientSpecConNone
        transientSpecConIgnore
        transientSpecConInfinitePipe
    End Enum

    Friend Enum sortEnum
        sortAscending
        sortDescending
    End Enum

    Friend Enum valveCvKvTableTypeEnum
        valveCvKvFixedValue
        valveCvKvFromPctOpenTable
    End Enum
    Friend Enum pumpCategoryEnum
        Centifugal
        PositiveDisplacement
        MultistageWithTakeoff
        Fan
        PAT
        PUMP = Centifugal
        interstagebleed = MultistageWithTakeoff
        pcTakeoff = MultistageWithTakeoff
    End Enum
    Friend Enum outputControlTypeEnum
        outputControlTypeText
        outputControlTypeList
        outputControlTypeGrid
    End Enum

    Friend Enum PipeGeomEnum
        pipeGeomCylindrical
        pipeGeomAnnulus
        pipeGeomNonCylinder
        pipeGeomHelical
        pipeGeomRectangular
        pipeGeomLast = pipeGeomRectangular
    End Enum

    Friend Enum pipeInsulationType
        pipeInsulationNone
        pipeInsulationExternal
        pipeInsulationInternal
    End Enum

    Friend Enum TransientTypeEnum
        TransientTypeAbsTime
        TransientTypeSingleEvent
        TransientTypeDualEventCyclic
        TransientTypeDualEventSequential
    End Enum

    'Thermal model type (used in material management and datafile)
    Friend Enum StateModelEnum
        ''' <summary>
        ''' Explicit values with gaps (there is no 1 or 4). Walk the defined members, not a
        ''' numeric range.
        ''' </summary>
        StateModelZConstant = 2
        StateModelIdealGas = 3
        StateModelRedlichKwong = 5
        StateModelThreeParameter = 6
        StateModelTable = 7
        StateModelSteamTables = 8
        StateModelChempak = 9
        StateModelRefProp = 10
    End Enum
    Friend Enum EnthalpyModelEnum
        EnthalpyModelReference = 1
        EnthalpyModelGeneralized = 2
        EnthalpyModelTable = 3
        EnthalpyModelSteamTables = 4
        EnthalpyModelChempak = 5
    End Enum

    Friend Enum checkvalveFluidMassType
        Calculated
        User
        None
    End Enum

    Friend Enum checkvalvePerformanceDataType
        NonDimensional
        Dimensional
        UserDefined
    End Enum

    Friend Enum checkvalvedynperfDataSource
        TMovingBall
        TNozzleWeak
        TNozzleStrong
        TSplitDiscWeak
        TSplitDiscStrong
        TSwing
        BSwing
        BResilientHinge
        BResilientHingeWithSpring
        BSilent
        BDualDisc
        BTiltedDisc
        BBall
        UserDefined
        MaxType = UserDefined
    End Enum

    Friend Enum TVSimpleTypeEnum
        ModifiedSwamee_CB4_Method
        ModifiedSwamee_Fast_Method
        Haaland_Fast_Method
        Swamee_Fast_Method
        Haaland_Newton
    End Enum

    Friend Enum eventEnum 'Order in each of the event parameter arrays and/or parameter codes
        eventTime
        eventStaticPressure
        eventStagPressure
        eventMassFlow
        eventVolFlow
        eventHGL
        eventEGL
        eventPumpSpeed
        eventCheckValve
        eventReliefValve
        eventControlValve
        eventJctDiffPress
        eventJctDiffStagPress
        eventJctDiffHGL
        eventJctDiffEGL
        eventPipeDiffPress
        eventPipeDiffStagPress
        eventPipeDiffHGL
        eventPipeDiffEGL
        eventSprayOutflow
        eventReservoirGradeline
        eventReservoirLiquidHeight
        eventVelocity
        eventTimeDiff
        eventReservoirSurfacePressure
        eventValvePercentOpen
        eventSurgeTankGradeline
        eventSurgeTankLiquidHeight
        eventValveCv
        eventValveKv
        eventReservoirLiquidVolume
        eventMultiCondition
        eventEnumMax = eventMultiCondition
        eventDummy = 32
    End Enum
    Friend Enum magnitudeValueTypeEnum
        magnitudeGreaterThanOrEqualTo = 0
        magnitudeGreaterThan
        magnitudeNoMinimum

        ''' <summary>
        ''' These restart at 0 and reuse the values of the three members above. Which set
        ''' applies depends on the field, and ToString on a shared value may return either name.
        ''' </summary>
        magnitudeEqualOrLessThan = 0
        magnitudeLessThan = 1
        magnitudeNoMaximum = 2
        ' Other spellings the code uses. CheckParameterMagnitudeAsValue tests 0 as an inclusive bound, 1 as an
        ' exclusive bound; any other value is not checked (2).
        GE = magnitudeGreaterThanOrEqualTo
        GTE_Value = magnitudeGreaterThanOrEqualTo
        GT_EQ = magnitudeGreaterThanOrEqualTo
        GreaterThanOrEqual = magnitudeGreaterThanOrEqualTo
        GreaterThanOrEqualTo = magnitudeGreaterThanOrEqualTo
        MAG_GREATERTHANEQUAL = magnitudeGreaterThanOrEqualTo
        magGreaterThanOrEqualTo = magnitudeGreaterThanOrEqualTo
        magValueGreaterOrEqual = magnitudeGreaterThanOrEqualTo
        magnitudeValueIsGreaterThanOrEqual = magnitudeGreaterThanOrEqualTo
        ValuesMustBe_EQGT = magnitudeGreaterThanOrEqualTo
        valueTypeGreaterOrEqualThan = magnitudeGreaterThanOrEqualTo
        Inclusive = magnitudeGreaterThanOrEqualTo
        MinimumLimitInclusive = magnitudeGreaterThanOrEqualTo
        Zero_And_Above = magnitudeGreaterThanOrEqualTo
        VALID_GREATER_THAN_OR_EQUAL_TO_ZERO = magnitudeGreaterThanOrEqualTo
        NONNEGATIVE = magnitudeGreaterThanOrEqualTo
        mvFloatNonNegative = magnitudeGreaterThanOrEqualTo
        LE = magnitudeGreaterThanOrEqualTo
        LTE_Value = magnitudeGreaterThanOrEqualTo
        LT_EQ = magnitudeGreaterThanOrEqualTo
        LessThanOrEqualTo = magnitudeGreaterThanOrEqualTo
        magLessThanOrEqualTo = magnitudeGreaterThanOrEqualTo
        magValueLessOrEqual = magnitudeGreaterThanOrEqualTo
        ValuesMustBe_EQLT = magnitudeGreaterThanOrEqualTo
        UnsignedMin = magnitudeGreaterThanOrEqualTo
        NumberValue = magnitudeGreaterThanOrEqualTo
        GT = magnitudeGreaterThan
        GT_Value = magnitudeGreaterThan
        GreaterThan = magnitudeGreaterThan
        MAG_GREATERTHAN = magnitudeGreaterThan
        magValueGreaterThan = magnitudeGreaterThan
        magnitudeValueIsGreaterThan = magnitudeGreaterThan
        magnitudeValueTypeGreaterThan = magnitudeGreaterThan
        ValuesMustBe_GTValue = magnitudeGreaterThan
        valueTypeStrictGreaterThan = magnitudeGreaterThan
        Exclusive = magnitudeGreaterThan
        ExclusiveValue = magnitudeGreaterThan
        magnitudeValueTypeExclusive = magnitudeGreaterThan
        minValueIsExclusive = magnitudeGreaterThan
        NumberValueExclusive = magnitudeGreaterThan
        Above_Zero = magnitudeGreaterThan
        VALID_GREATER_THAN_ZERO = magnitudeGreaterThan
        mvFloatPositive = magnitudeGreaterThan
        MinimumLimit = magnitudeGreaterThan
        LT_Value = magnitudeGreaterThan
        GeneralMin = magnitudeGreaterThan
        LIMT_0_1 = magnitudeGreaterThan
        MagnitudeValueTypeInteger = magnitudeGreaterThan
        None = magnitudeNoMinimum
        MAG_NONE = magnitudeNoMinimum
        NoLimit = magnitudeNoMinimum
        NO_BOUND_CHECK = magnitudeNoMinimum
        Unrestricted = magnitudeNoMinimum
        magnitudeValueIsAnything = magnitudeNoMinimum
        magnitudeValueTypeNone = magnitudeNoMinimum
        magnitudeValueTypeUnbounded = magnitudeNoMinimum
        maxValueIsNone = magnitudeNoMinimum
        valueTypeNoCheck = magnitudeNoMinimum
        valuetypeNone = magnitudeNoMinimum
        DT = magnitudeNoMinimum
        FlowThruPipeMin = magnitudeNoMinimum
        MagnitudeValueTypeFloat = magnitudeNoMinimum
        ProgramDefaultValue = magnitudeNoMinimum
        mvFloatNonZeroNegInf = magnitudeNoMinimum
        valuetypeSingle = magnitudeNoMinimum
    End Enum

    Friend Enum aftHASPKeyType
        aftHASPKeyTypeMax
        aftHASPKeyTypeNet10
        aftHASPKeyTypeNet50
        aftHASPKeyTypeNet250
        aftHASPKeyTypeTime
    End Enum

    Friend Enum BaseAreaTypeEnum
        baseareaUpstream
        baseareaDownstream
        baseareaUserArea
        baseareaUserDiameter
        baseareaUpstreamReduced
        baseareaDownstreamReduced
        baseareaMax = baseareaDownstreamReduced
    End Enum
    Friend Enum AreaChngEnum
        AreaChngNA
        AreaChngExpansion
        AreaChngContraction
    End Enum

    Friend Enum CriticalPressureEnum
        CriticalPressureNA
        CriticalPressureAbove
        CriticalPressureBelow
    End Enum

    Friend Enum AreaChngAngleEnum
        AreaChngAngleConical
        AreaChngAngleAbrupt
        AreaChngAngleUser
    End Enum

    ' Workspace related constants
    Friend Enum workspaceModeEnum
        workspaceModeNone
        workspaceModeDrawSinglePipe
        workspaceModeDrawMultiplePipe
        workspaceModeAnnotate
        workspaceModeRenumberWizard
        workspaceModePan
        workspaceModeZoom
        workspaceModePrepaste
        workspaceModeDrawMultipleJunctions
    End Enum

    Friend Enum backupEnum 'backup type flags
        backupPipes
        backupJunctions
        backupPipesAndJunctions
    End Enum

    ''' <summary>
    ''' Values run 0 to 11 in listing order. PulsationSetup has no case in
    ''' IsAnalysisSetupSectionValidForApp, so it is reported invalid.
    ''' </summary>
    Friend Enum AnalysisSetupSection
        General
        SolutionControl
        Fluid
        Slurry
        EnvironmentalProperties
        Sectioning
        Cost
        PulsationSetup
        TransientControl
        GoalSeek
        Forces
        GasTranAdv
    End Enum

    ''' <summary>
    ''' Member values are neither angles nor in angle order: 180Deg is 1, 45Deg is 2, 90Deg is 3
    ''' and 135Deg is 4.
    ''' </summary>
    Friend Enum AutoVaryPhaseEnum
        AutoVaryPhaseInPhase
        AutoVaryPhase180Deg
        AutoVaryPhase45Deg
        AutoVaryPhase90Deg
        AutoVaryPhase135Deg
    End Enum

    Friend Enum ForceNodeTypeEnum
        ForceNodeTypeDifference
        ForceNodeTypePoint
        ForceNodeTypeDifferenceMultPipes
        ForceNodeTypeDifferenceExit
        ForceNodeTypeDifferenceExitMultPipes
    End Enum

    Friend Enum ForceSumOutputEnum
        forcesumoutputForceSetName = 1
        forcesumoutputMaxAbsForce
        forcesumoutputMaxAbsForceTime
        forcesumoutputMaxPositiveForce
        forcesumoutputMaxPositiveForceTime
        forcesumoutputMaxNegativeForce
        forcesumoutputMaxNegativeForceTime
        forcesumoutputMinForce
        forcesumoutputMinForceTime
        forcesumoutputAvgForce
        forcesumoutputRMS
        forcesumoutputFromNode
        forcesumoutputFromNodeStation
        forcesumoutputToNode
        forcesumoutputToNodeStation
        forcesumoutputPeaktoPeak
        forcesumoutputLast = forcesumoutputPeaktoPeak
    End Enum

    ''' <summary>
    ''' Every GSC goal and variable enum ends with a Max alias equal to its last member. Add new
    ''' members before the alias and move the alias with them.
    ''' </summary>
    Friend Enum GSCGoalBranchEnum
        GSCGoalBranchVolFlow
        GSCGoalBranchMassFlow
        GSCGoalBranchPressureStagnation
        GSCGoalBranchPressureStatic
        GSCGoalBranchEGL
        GSCGoalBranchHGL
        GSCGoalBranchTemperature
        GSCGoalBranchMax = GSCGoalBranchTemperature
    End Enum

    Friend Enum GSCGoalControlValveEnum
        GSCGoalControlValveVolFlow
        GSCGoalControlValveMassFlow
        GSCGoalControlValvePressureStagnation
        GSCGoalControlValvePressureStatic
        GSCGoalControlValveEGL
        GSCGoalControlValveHGL
        GSCGoalControlValvePressureLoss
        GSCGoalControlValveHeadLoss
        GSCGoalControlValveCv
        GSCGoalControlValveOpenPct
        GSCGoalControlValveTemperature
        GSCGoalControlValveKv
        GSCGoalControlValveMax = GSCGoalControlValveKv
    End Enum

    Friend Enum GSCGoalDeadEndEnum
        GSCGoalDeadEndPressureStagnation
        GSCGoalDeadEndEGL
        GSCGoalDeadEndMax = GSCGoalDeadEndEGL
    End Enum

    Friend Enum GSCGoalFlowAssignedEnum
        GSCGoalFlowAssignedPressureStagnation
        GSCGoalFlowAssignedPressureStatic
        GSCGoalFlowAssignedEGL
        GSCGoalFlowAssignedHGL
        GSCGoalFlowAssignedMax = GSCGoalFlowAssignedHGL
    End Enum

    Friend Enum GSCGoalGeneralJctEnum
        GSCGoalGeneralJctVolFlow
        GSCGoalGeneralJctMassFlow
        GSCGoalGeneralJctPressureStagnation
        GSCGoalGeneralJctPressureStatic
        GSCGoalGeneralJctTemperature
        GSCGoalGeneralJctEGL
        GSCGoalGeneralJctHGL
        GSCGoalGeneralJctMax = GSCGoalGeneralJctHGL
    End Enum

    Friend Enum GSCGoalGroupSumEnum
        GSCGoalGroupSumVolFlow
        GSCGoalGroupSumMassFlow
        GSCGoalGroupSumPressureDropFriction
        GSCGoalGroupSumHeadLoss
        GSCGoalGroupSumHeatRateIn
        GSCGoalGroupSumMax = GSCGoalGroupSumHeatRateIn
    End Enum

    Friend Enum GSCGoalHexEnum
        GSCGoalHexHeatRate
        GSCGoalHexVolFlow
        GSCGoalHexMassFlow
        GSCGoalHexPressureStagnation
        GSCGoalHexPressureStatic
        GSCGoalHexTemperature
        GSCGoalHexEGL
        GSCGoalHexHGL
        GSCGoalHexMax = GSCGoalHexHGL
    End Enum

    Friend Enum GSCGoalPipeEnum
        GSCGoalPipeVolFlow
        GSCGoalPipeMassFlow
        GSCGoalPipeVelocity
        GSCGoalPipePressureStagnation
        GSCGoalPipePressureStatic
        GSCGoalPipePressureStaticMaximum
        GSCGoalPipePressureStaticMinimum
        GSCGoalPipeEGL
        GSCGoalPipeHGL
        GSCGoalPipePressureDropFriction
        GSCGoalPipePressureGradientTotal
        GSCGoalPipeHeadLoss
        GSCGoalPipeHeadGradientTotal
        GSCGoalPipeTemperature
        GSCGoalPipeTemperatureLoss
        GSCGoalPipeWallTemp
        GSCGoalPipeHeatRate
        GSCGoalPipeTemperatureStatic
        GSCGoalPipeTemperatureLossStatic
        GSCGoalPipeReynoldsNumber
        GSCGoalPipeEnthalpyStagnation
        GSCGoalPipeEnthalpyStatic
        GSCGoalPipeMachNumber
        GSCGoalPipeInsulation1SurfaceTemp
        GSCGoalPipeInsulation2SurfaceTemp
        GSCGoalPipeInsulation3SurfaceTemp
        GSCGoalPipeDegreesSuperheat
        GSCGoalPipeOuterSurfTemp
        GSCGoalPipeMax = GSCGoalPipeOuterSurfTemp
    End Enum

    Friend Enum GSCGoalPressureKnownEnum
        GSCGoalPressureKnownVolFlowTotalIn
        GSCGoalPressureKnownMassFlowTotalIn
        GSCGoalPressureKnownMax = GSCGoalPressureKnownMassFlowTotalIn
    End Enum

    Friend Enum GSCGoalPumpEnum
        GSCGoalPumpVolFlow
        GSCGoalPumpMassFlow
        GSCGoalPumpPressureStagnation
        GSCGoalPumpPressureStatic
        GSCGoalPumpEGL
        GSCGoalPumpHGL
        GSCGoalPumpPressureRise
        GSCGoalPumpHeadRise
        GSCGoalPumpPowerOverall
        GSCGoalPumpTemperature
        GSCGoalPumpNPSHMarginAbsolute
        GSCGoalPumpNPSHMarginRatio
        GSCGoalPumpPercentBEP
        GSCGoalPumpCompressionRatio
        GSCGoalPumpMax = GSCGoalPumpCompressionRatio
    End Enum

    Friend Enum GSCGoalSprayEnum
        GSCGoalSprayVolFlowTotalOut
        GSCGoalSprayMassFlowTotalOut
        GSCGoalSprayMax = GSCGoalSprayMassFlowTotalOut
    End Enum

    Friend Enum GSCGoalTankEnum
        GSCGoalTankVolFlowTotalIn
        GSCGoalTankMassFlowTotalIn
        GSCGoalTankMax = GSCGoalTankMassFlowTotalIn
    End Enum

    Friend Enum GSCGoalTeeWyeEnum
        GSCGoalTeeWyePressureStagnation
        GSCGoalTeeWyePressureStatic
        GSCGoalTeeWyeEGL
        GSCGoalTeeWyeHGL
        GSCGoalTeeWyeTemperature
        GSCGoalTeeWyeMax = GSCGoalTeeWyeTemperature
    End Enum

    Friend Enum GSCGoalThreeWayValveEnum
        GSCGoalThreeWayValvePressureStagnation
        GSCGoalThreeWayValvePressureStatic
        GSCGoalThreeWayValveEGL
        GSCGoalThreeWayValveHGL
        GSCGoalThreeWayValveTemperature
        GSCGoalThreeWayValveMax = GSCGoalThreeWayValveTemperature
    End Enum

    Friend Enum GSCVarBranchEnum
        GSCVarBranchFlow
        GSCVarBranchMax = GSCVarBranchFlow
    End Enum

    Friend Enum GSCVarCheckValveEnum
        GSCVarCheckValveLoss
        GSCVarCheckValveCdA
        GSCVarCheckValveMax = GSCVarCheckValveCdA
    End Enum

    Friend Enum GSCVarControlValveEnum
        GSCVarControlValveSetpoint
        GSCVarControlValveMax = GSCVarControlValveSetpoint
    End Enum

    Friend Enum GSCVarFlowAssignedEnum
        GSCVarFlowAssignedFlow
        GSCVarFlowAssignedElevation
        GSCVarFlowAssignedTemperature
        GSCVarFlowAssignedMax = GSCVarFlowAssignedTemperature
    End Enum

    Friend Enum GSCVarGenCompEnum
        GSCVarGenCompLoss
        GSCVarGenCompCdA
        GSCVarGenCompMax = GSCVarGenCompCdA
    End Enum

    Friend Enum GSCVarHexEnum
        GSCVarHexLossFactor
        GSCVarHexHeatRate
        GSCVarHexDischargeTemp
        GSCVarHexTempRise
        GSCVarHexEnthalpyRise
        GSCVarHexHeatTransferArea
        GSCVarHexOverallU
        GSCVarHexSecondaryFlow
        GSCVarHexSecondaryInletTemp
        GSCVarHexMax = GSCVarHexSecondaryInletTemp
    End Enum

    Friend Enum GSCVarOrificeEnum
        GSCVarOrificeDiameter_Area
        GSCVarOrificeLossFactor
        GSCVarOrificeElevation
        GSCVarOrificeCdA
        GSCVarOrificeCdASonicAndSubsonic
        GSCVarOrificeMax = GSCVarOrificeCdASonicAndSubsonic
    End Enum

    Friend Enum GSCVarPipeEnum
        GSCVarPipeDesignFactor
        GSCVarPipeRoughness
        GSCVarPipeScaleFactor
        GSCVarPipeInsulationThickness
        GSCVarPipeMax = GSCVarPipeInsulationThickness
    End Enum

    Friend Enum GSCVarPressureAssignedEnum
        GSCVarPressureAssignedPressure
        GSCVarPressureAssignedElevation
        GSCVarPressureAssignedTemperature
        GSCVarPressureAssignedMax = GSCVarPressureAssignedTemperature
    End Enum

    Friend Enum GSCVarPumpEnum
        GSCVarPumpSpeed
        GSCVarPumpFlow
        GSCVarPumpHeadRise
        GSCVarPumpImpeller
        GSCVarPumpSetpoint
        GSCVarPumpPressureRise
        GSCVarPumpMax = GSCVarPumpPressureRise
    End Enum

    Friend Enum GSCVarReliefValveEnum
        GSCVarReliefValveLoss
        GSCVarReliefValveCdA
        GSCVarReliefValveMax = GSCVarReliefValveCdA
    End Enum

    Friend Enum GSCVarScreenEnum
        GSCVarScreenArea
        GSCVarScreenLossFactor
        GSCVarScreenCdA
        GSCVarScreenMax = GSCVarScreenCdA
    End Enum

    Friend Enum GSCVarSprayEnum
        GSCVarSprayArea
        GSCVarSprayK
        GSCVarSprayNumberSprinklers
        GSCVarSprayNumberHoles
        GSCVarSprayElevation
        GSCVarSprayCdA
        GSCVarSprayMax = GSCVarSprayCdA
    End Enum

    Friend Enum GSCVarTankEnum
        GSCVarTankLiquidLevel
        GSCVarTankPressure
        GSCVarTankTemperature
        GSCVarTankMax = GSCVarTankTemperature
    End Enum

    Friend Enum GSCVarThreeWayValveEnum
        GSCVarThreeWayValveOpenPct
        GSCVarThreeWayValveMax = GSCVarThreeWayValveOpenPct
    End Enum

    Friend Enum GSCVarValveEnum
        GSCVarValveLoss
        GSCVarValveElevation
        GSCVarValveCdA
        GSCVarValveOpenPct
        GSCVarValveMax = GSCVarValveOpenPct
    End Enum

    Friend Enum GSCVarVenturiEnum
        GSCVarVenturiLoss
        GSCVarVenturiCdA
        GSCVarVenturiMax = GSCVarVenturiCdA
    End Enum

    ''' <summary>
    ''' Parameter and units entries pair up as odd and even values from 1 to 8. The constant
    ''' groups start at 100, 200 and 300.
    ''' </summary>
    Friend Enum GridDataType
        gridDataTypeFlowParameter = 1
        gridDataTypeFlowUnits = 2
        gridDataTypePressureParameter = 3
        gridDataTypePressureUnits = 4
        gridDataTypePowerParameter = 5
        gridDataTypePowerUnits = 6
        gridDataTypeCvKvParameter = 7
        gridDataTypeCvKvUnits = 8
        GridDataTypeLossConstants = 100
        GridDataTypeNPSHConstants = 200
        GridDataTypeEfficiencyConstants = 300
        gridDataTypeEfficiencyParameter = 301
        gridDataTypeNPSHParameter = 302
    End Enum

    Friend Enum HT
        Adiabatic
        Isothermal
        Convection
        HeatFlux
        FixedHeatRate
        Convection_HeatFlux
        Convection_HeatTrace
        BuriedPipe
    End Enum

    Friend Enum HTResistEnum
        htresistanceFluidInternal = 1
        htresistancePipeWall
        htresistanceInsulation1
        htresistanceInsulation2
        htresistanceInsulation3
        htresistanceExternal
    End Enum

    ''' <summary>
    ''' Starts at 1. The last member, OUT_JCT_EQIV_LEN, is 66, which equals NUM_JCT_OUT.
    ''' </summary>
    Friend Enum JctOutputParameters
        OUT_JCT_P_IN = 1
        OUT_JCT_P_OUT
        OUT_JCT_PO_IN
        OUT_JCT_PO_OUT
        OUT_JCT_DP
        OUT_JCT_DPO
        OUT_JCT_HGL_IN
        OUT_JCT_HGL_OUT
        OUT_JCT_EGL_IN
        OUT_JCT_EGL_OUT
        OUT_JCT_DH
        OUT_JCT_T_IN
        OUT_JCT_T_OUT
        OUT_JCT_TO_IN
        OUT_JCT_TO_OUT
        OUT_JCT_DTO
        OUT_JCT_H_IN
        OUT_JCT_H_OUT
        OUT_JCT_HO_IN
        OUT_JCT_HO_OUT
        OUT_JCT_DHO
        OUT_JCT_S_IN
        OUT_JCT_S_OUT
        OUT_JCT_SO_IN
        OUT_JCT_SO_OUT
        OUT_JCT_SHO
        OUT_JCT_MASS_FLOW
        OUT_JCT_VOL_FLOW
        OUT_JCT_M_THRU
        OUT_JCT_Q_THRU
        OUT_JCT_CONC_MASS
        OUT_JCT_CONC_MOLE
        OUT_JCT_CONC_VOL
        OUT_JCT_SONIC
        OUT_JCT_HEAT_RATE
        OUT_JCT_ELEV_IN
        OUT_JCT_TYPE
        OUT_JCT_K
        OUT_JCT_PIPE
        OUT_JCT_NAME
        OUT_JCT_STATUS
        OUT_JCT_OPT_CUSTNAME
        OUT_JCT_OPT_COST
        OUT_JCT_OPT_LINK
        OUT_JCT_P_REST
        OUT_JCT_T_REST
        OUT_JCT_H_REST
        OUT_JCT_RHO_REST
        OUT_JCT_V_REST
        OUT_JCT_MACH_REST
        OUT_JCT_ELEV_OUT
        OUT_JCT_DPF
        OUT_JCT_DPG
        OUT_JCT_DSGNFCT
        OUT_JCT_MASS_FLOW_ACC
        OUT_JCT_VOL_FLOW_ACC
        OUT_JCT_M_THRU_ACC
        OUT_JCT_Q_THRU_ACC
        OUT_JCT_MODEL_STATUS
        OUT_JCT_SOLUTION_STATUS
        OUT_JCT_SPECIAL_COND
        OUT_JCT_STATE
        OUT_JCT_SUB_TYPE
        OUT_JCT_PAMBIENT_IN
        OUT_JCT_PAMBIENT_OUT
        OUT_JCT_EQIV_LEN
        OUT_JCT_ELEVATION = 67
        OUT_JCT_HGRADE = 68
        OUT_JCT_HPIEZ = 69
    End Enum

    ''' <summary>
    ''' Starts at 1, so an unassigned field (0) is not a junction type. TURBINE is 29, equal to
    ''' NumberofJunctionTypes, and MaxJctType aliases it.
    ''' </summary>
    Friend Enum JunctionTypeEnum
        BRANCH = 1
        TANK
        FLOW_KNOWN
        PRESSURE_KNOWN
        AREA_CHANGE
        ELBOW
        TEE_AND_WYE
        VALVE
        CONTROL_VALVE
        CHECK_VALVE
        DEAD_END
        ORIFICE
        VENTURI
        SCREEN_LOSS
        HEAT_EXCH
        SPRAY
        PUMP
        JET_PUMP
        VOLUME_BALANCE
        GENCOMP
        RELIEF_VALVE
        GAS_ACCUMULATOR
        LIQUID_ACCUMULATOR
        SURGE_TANK
        VACUUM_VALVE
        SEPARATOR_JCT
        THREE_WAY_VALVE
        WEIR
        TURBINE
        MaxJctType = TURBINE
        ' Other spellings the code uses: a junction kind takes the value of its type above; 0 is no junction;
        ' kinds that are no junction type of their own are numbered from 101.
        AFT_JUNCTION_NONE = 0
        AREACHANGE = AREA_CHANGE
        All_Jct = 101
        BASE = 102
        CHECKVALVE = CHECK_VALVE
        CONTROLVALVE = CONTROL_VALVE
        ComputeCoolerObj = 103
        ComputeFlowObj = 104
        ComputeFurnaceObj = 105
        ComputeHeaderObj = 106
        ComputePumpObj = PUMP
        ComputeTransferObj = 107
        ComputeWellObj = 108
        CoolerObj = 109
        DEADEND = DEAD_END
        EMPTY = 0
        Entrance = 110
        FLOWKNOWN = FLOW_KNOWN
        FurnaceObj = 111
        GENERAL = GENCOMP
        GSC = 112
        GateValve = VALVE
        HEATEXCHANGER = HEAT_EXCH
        HeaderObj = 113
        JUNCTION = BRANCH
        JctObj = 114
        JctTypeCheckValve = CHECK_VALVE
        JctTypeCombinedGC = 115
        JctTypeControlValve = CONTROL_VALVE
        JctTypeHeatExch = HEAT_EXCH
        JctTypeKnownFlow = FLOW_KNOWN
        JctTypeKnownPressure = PRESSURE_KNOWN
        JctTypeNozzleSpray = SPRAY
        JctTypeNull = 0
        JctTypeOrifice = ORIFICE
        JctTypePump = PUMP
        JctTypeReliefValve = RELIEF_VALVE
        JctTypeScreen = SCREEN_LOSS
        JctTypeTee = TEE_AND_WYE
        JctTypeValve = VALVE
        JctTypeVenturi = VENTURI
        JctTypeVolumeBalance = VOLUME_BALANCE
        JctTypeWeir = WEIR
        None = 0
        PRESSUREKNOWN = PRESSURE_KNOWN
        PhaseSourceSink = 116
        PipeMerge = 117
        PipeObj = 118
        PumpObj = PUMP
        PumpWCompObj = PUMP
        PumpWYECEObj = PUMP
        RELIEFVALVE = RELIEF_VALVE
        ReservoirObj = TANK
        SCREEN = SCREEN_LOSS
        SplitObj = BRANCH
        Sudden = 119
        SysDefObj = 120
        THREEWAYVALVE = THREE_WAY_VALVE
        TYPE_CONTROLVALVE = CONTROL_VALVE
        TYPE_ENERGY_MDOT = 121
        TYPE_FLOWINLET = 122
        TYPE_FLOWOUTLET = 123
        TYPE_GENERICLOSS_XN = GENCOMP
        TYPE_INLETCONNECT = 124
        TYPE_MAJORLOSS = 125
        TYPE_NPUMP = PUMP
        TYPE_ORIFICE = ORIFICE
        TYPE_SPHERICALNOZZLE = SPRAY
        TankDrain = TANK
        Tee = TEE_AND_WYE
        TeeObj = TEE_AND_WYE
        TransferObj = 126
        Unknown = 127
        VTeeObj = TEE_AND_WYE
        ValveObj = VALVE
        WellObj = 128
        anodeGround = 129
        flowcontrolinput = CONTROL_VALVE
        globalentry = 130
        gschx = HEAT_EXCH
        heatexch = HEAT_EXCH
        imposedflowinput = 131
        ishower = 132
        jTypeAutomatic_Pressure_Valve = VALVE
        jTypeCheck_Valve = CHECK_VALVE
        jTypeChoking_Restriction = 133
        jTypeControlling = 134
        jTypeExit = 135
        jTypeFlow_Balancing_Valve = VALVE
        jTypeGeneral_Pressure_Valve = VALVE
        jTypeGeneral_User_Specified = GENCOMP
        jTypeMotor_Control_Valve = CONTROL_VALVE
        jTypeNotLabeled = 136
        jTypePipe_Entrance = 137
        jTypeReducer = AREA_CHANGE
        jTypeRelief = RELIEF_VALVE
        jTypeSudden_Chng_Diam = 138
        jTypeUnion_Coupling = 139
        jTypeVacuum_Breaker_Check = VACUUM_VALVE
        jTypeWye_Or_Tee = TEE_AND_WYE
        jctCheckValve = CHECK_VALVE
        jctControlValve = CONTROL_VALVE
        jctHeatExch = HEAT_EXCH
        jctReliefValve = RELIEF_VALVE
        jctTypeAreaChange = AREA_CHANGE
        jctTypeBend = ELBOW
        jctTypeBranch = BRANCH
        jctTypeCheck = CHECK_VALVE
        jctTypeControl = CONTROL_VALVE
        jctTypeRotatingCmpnt = 140
        jcttypeCOMPRESSOR = PUMP
        jcttypeCONTROL_VALVE = CONTROL_VALVE
        jcttypeFlow = FLOW_KNOWN
        jcttypeFromTo = 141
        jcttypeMultiPath = 142
        jcttypePhaseSep = SEPARATOR_JCT
        jcttypeRELIEF_VALVE = RELIEF_VALVE
        jungschx = HEAT_EXCH
        pipeentry = 144
        regulator = CONTROL_VALVE
        storagejun = 145
        svrec = 146
    End Enum

    Friend Enum ModuleEnum
        ModuleNone
        ModuleGSC
        ModuleXTS
        ModuleSSL
        ModuleAPS
        ModuleANS
        ModulePFA
    End Enum

    Friend Enum PartialPipeEnum
        PartialPipeNone
        PartialPipeFull
        PartialPipeComputeAsFull
        PartialPipePartial
        PartialPipeComputeAsEmpty
        PartialPipeEmpty
    End Enum

    Friend Enum PipeInternalParameters
        PIPE_INTERNAL_X = 1
        PIPE_INTERNAL_MACH
        PIPE_INTERNAL_T
        PIPE_INTERNAL_TO
        PIPE_INTERNAL_P
        PIPE_INTERNAL_PO
        PIPE_INTERNAL_RHO
        PIPE_INTERNAL_RHO_O
        PIPE_INTERNAL_H
        PIPE_INTERNAL_HO
        PIPE_INTERNAL_KT
        PIPE_INTERNAL_MU
        PIPE_INTERNAL_CP
        PIPE_INTERNAL_V
        PIPE_INTERNAL_A
        PIPE_INTERNAL_RN
        PIPE_INTERNAL_Q
        PIPE_INTERNAL_MDOT
        PIPE_INTERNAL_Z
        PIPE_INTERNAL_GAMMA
        PIPE_INTERNAL_FF
        PIPE_INTERNAL_U_TOT
        PIPE_INTERNAL_HCONV_INT
        PIPE_INTERNAL_TWALL
        PIPE_INTERNAL_DP_HYDRO
        PIPE_INTERNAL_DPA
        PIPE_INTERNAL_DPC
        PIPE_INTERNAL_DPF
        PIPE_INTERNAL_HCONV_EXT
    End Enum

    Friend Enum PipeOptOutputEnum
        pipeoptoutMaterial = 1
        pipeoptoutSize
        pipeoptoutSchedule
        pipeoptoutID
        pipeoptoutArea
        pipeoptoutCost
        pipeoptoutLink
        pipeoptoutName
        pipeoptoutDuctWidth
        pipeoptoutDuctHeight
        pipeoptoutContID
        pipeoptoutContDuctWidth
        pipeoptoutContDuctHeight
        pipeoptoutDiscrIDDistance
        pipeoptoutDiscrDuctWidthDistance
        pipeoptoutDiscrDuctHeightDistance
        pipeoptoutOrigSize
        pipeoptoutOrigSchedule
        pipeoptoutOrigCost
    End Enum

    ''' <summary>
    ''' Runs from OUT_PIPE_Q_IN = 1 to OUT_PIPE_R_TOTAL = 172, which equals NUM_PIPE_OUT. The
    ''' _DEAD members hold their places, so removing one would shift every later value.
    ''' </summary>
    Friend Enum PipeOutputParameters
        OUT_PIPE_Q_IN = 1
        OUT_PIPE_Q_OUT
        OUT_PIPE_Q_AVG
        OUT_PIPE_MDOT
        OUT_PIPE_V_IN
        OUT_PIPE_V_OUT
        OUT_PIPE_V_AVG
        OUT_PIPE_P_IN
        OUT_PIPE_P_OUT
        OUT_PIPE_P_AVG
        OUT_PIPE_PO_IN
        OUT_PIPE_PO_OUT
        OUT_PIPE_PO_AVG
        OUT_PIPE_PMAX
        OUT_PIPE_PMIN
        OUT_PIPE_PDYN
        OUT_PIPE_DP
        OUT_PIPE_DPF
        OUT_PIPE_DPC
        OUT_PIPE_DPA
        OUT_PIPE_DPG
        OUT_PIPE_DPO
        OUT_PIPE_DPODX
        OUT_PIPE_DPFDX
        OUT_PIPE_DPGDX
        OUT_PIPE_DHFDX
        OUT_PIPE_HGL_IN
        OUT_PIPE_HGL_OUT
        OUT_PIPE_EGL_IN
        OUT_PIPE_EGL_OUT
        OUT_PIPE_DH
        OUT_PIPE_T_IN
        OUT_PIPE_T_OUT
        OUT_PIPE_T_AVG
        OUT_PIPE_TO_IN
        OUT_PIPE_TO_OUT
        OUT_PIPE_TO_AVG
        OUT_PIPE_DTO
        OUT_PIPE_ENTH_IN
        OUT_PIPE_ENTH_OUT
        OUT_PIPE_ENTH_AVG
        OUT_PIPE_ENTHO_IN
        OUT_PIPE_ENTHO_OUT
        OUT_PIPE_ENTHO_AVG
        OUT_PIPE_DENTHO
        OUT_PIPE_S_IN
        OUT_PIPE_S_OUT
        OUT_PIPE_S_AVG
        OUT_PIPE_DSO
        OUT_PIPE_RHO_IN
        OUT_PIPE_RHO_OUT
        OUT_PIPE_RHO_AVG
        OUT_PIPE_RHO_O_IN
        OUT_PIPE_RHO_O_OUT
        OUT_PIPE_RHO_O_AVG
        OUT_PIPE_CONC_MASS
        OUT_PIPE_CONC_MOLE
        OUT_PIPE_CONC_VOL
        OUT_PIPE_MU_IN
        OUT_PIPE_MU_OUT
        OUT_PIPE_MU_AVG
        OUT_PIPE_KT_IN
        OUT_PIPE_KT_OUT
        OUT_PIPE_KT_AVG
        OUT_PIPE_CP_IN
        OUT_PIPE_CP_OUT
        OUT_PIPE_CP_AVG
        OUT_PIPE_VP
        OUT_PIPE_QRATE
        OUT_PIPE_QFLUX
        OUT_PIPE_TWALL_IN
        OUT_PIPE_TWALL_OUT
        OUT_PIPE_TWALL_AVG
        OUT_PIPE_R_WALL
        OUT_PIPE_A_IN
        OUT_PIPE_A_OUT
        OUT_PIPE_A_AVG
        OUT_PIPE_E_IN
        OUT_PIPE_E_OUT
        OUT_PIPE_HCONV_INT
        OUT_PIPE_U_TOT
        OUT_PIPE_HTAREA
        OUT_PIPE_MACH_IN
        OUT_PIPE_MACH_OUT
        OUT_PIPE_MACH_AVG
        OUT_PIPE_FF
        OUT_PIPE_RN_IN
        OUT_PIPE_RN_OUT
        OUT_PIPE_RN_AVG
        OUT_PIPE_PR_IN
        OUT_PIPE_PR_OUT
        OUT_PIPE_PR_AVG
        OUT_PIPE_Z_IN
        OUT_PIPE_Z_OUT
        OUT_PIPE_Z_AVG
        OUT_PIPE_GAMMA_IN
        OUT_PIPE_GAMMA_OUT
        OUT_PIPE_GAMMA_AVG
        OUT_PIPE_KF
        OUT_PIPE_KC
        OUT_PIPE_KTOTAL
        OUT_PIPE_L
        OUT_PIPE_D
        OUT_PIPE_AREA
        OUT_PIPE_EPS
        OUT_PIPE_VISC_MODEL
        OUT_PIPE_TAMB
        OUT_PIPE_HTMODEL
        OUT_PIPE_FLUID
        OUT_PIPE_JCT
        OUT_PIPE_MAT
        OUT_PIPE_SIZE
        OUT_PIPE_SCH
        OUT_PIPE_NAME
        OUT_PIPE_STATUS
        OUT_PIPE_OPT_MAT_DEAD
        OUT_PIPE_OPT_SIZE_DEAD
        OUT_PIPE_OPT_SCH_DEAD
        OUT_PIPE_OPT_D_DEAD
        OUT_PIPE_OPT_AREA_DEAD
        OUT_PIPE_OPT_COST
        OUT_PIPE_OPT_LINK_DEAD
        OUT_PIPE_TSAT_IN
        OUT_PIPE_TSAT_OUT
        OUT_PIPE_TSUPHEAT_IN
        OUT_PIPE_TSUPHEAT_OUT
        OUT_PIPE_HDYN
        OUT_PIPE_RESIDENCE
        OUT_PIPE_EQIV_LEN
        OUT_PIPE_ELEV_IN
        OUT_PIPE_ELEV_OUT
        OUT_PIPE_DSGNFCT
        OUT_PIPE_DSGNFCT_LOSS
        OUT_PIPE_DSGNFCT_HT
        OUT_PIPE_SV_IN
        OUT_PIPE_SV_OUT
        OUT_PIPE_SV_AVG
        OUT_PIPE_Q_ACC
        OUT_PIPE_MDOT_ACC
        OUT_PIPE_EGL_AVG
        OUT_PIPE_HGL_AVG
        OUT_PIPE_DPFC
        OUT_PIPE_MODEL_STATUS
        OUT_PIPE_SOLUTION_STATUS
        OUT_PIPE_SPECIAL_COND
        OUT_PIPE_SUBMERGENCE_IN
        OUT_PIPE_SUBMERGENCE_OUT
        OUT_PIPE_DEPTH_IN
        OUT_PIPE_DEPTH_OUT
        OUT_PIPE_SUBMERGENCE_IN_MARGIN
        OUT_PIPE_SUBMERGENCE_OUT_MARGIN
        OUT_PIPE_DT
        OUT_PIPE_SCALE_FACTOR
        OUT_PIPE_FLUID_VOL
        OUT_PIPE_HEDSTROM_NUMBER
        OUT_PIPE_WAVESPEED
        OUT_PIPE_PAMBIENT_IN
        OUT_PIPE_PAMBIENT_OUT
        OUT_PIPE_ADJ_RESISTANCE
        OUT_PIPE_PMAX_GAGE
        OUT_PIPE_PMIN_GAGE
        OUT_PIPE_COMMUNICATION_TIME
        OUT_PIPE_EFF_HAZEN_WILLIAMS
        OUT_PIPE_VP_MARGIN_MIN
        OUT_PIPE_TOUTERSURF_IN
        OUT_PIPE_TOUTERSURF_OUT
        OUT_PIPE_TOUTERSURF_AVG
        OUT_PIPE_HCONV_EXT
        OUT_PIPE_ORIG_SIZE
        OUT_PIPE_ORIG_SCH
        OUT_PIPE_ORIG_COST
        OUT_PIPE_R_TOTAL
    End Enum

    Friend Enum PopUpConstants
        popupSelectData
        popupGlobalEdit
        popupAllData
        popupMoreData = 3
    End Enum

    Friend Enum PressureAmbientLocationEnum
        UsePipeIndex
        UseElevation
        UseJctIndexElevation = 2
    End Enum

    Friend Enum TankKnownEnum
        TankKnownLiquidLevelAndPressure
        TankKnownSurfacePressureOnly
        TankKnownLiquidLevelOnly
    End Enum

    Friend Enum TankTypeEnum
        TankTypeInfinite
        TankTypeFiniteOpen
        TankTypeFiniteClosed
        RESERVOIR = TankTypeInfinite
        TANK = TankTypeFiniteOpen
    End Enum

    ''' <summary>
    ''' Explicit, non-contiguous values from 0 to 20; only the listed numbers are members.
    ''' </summary>
    Friend Enum appNumbers
        appNumberCurrent = 0
        appNumberFathom = 1
        appNumberArrow = 6
        appNumberEUS = 7
        appNumberStmCalc = 8
        appNumberImpulse = 9
        appNumberMercury = 11
        appNumberCPViewer = 12
        appNumberTitan = 16
        appNumberPSIM = 18
        appNumberXStream = 20
        appNumberEnvironment = 21
    End Enum

    Friend Enum diaChangeEnum
        diaInput
        diaSolver
        diaInputReduced
        diaSolverReduced
    End Enum

    Friend Enum editEnum
        EditNone
        EditCut
        EditCopy
        EditPasteCut
        EditPasteCopy
        EditDeleted
        EditDuplicate
        EditGO
    End Enum

    Friend Enum elbowTypeEnum
        elbowTypeSmooth
        elbowTypeStandard
        elbowTypeMitre
        elbowTypeUserSpecified
        elbowType3K
        elbowTypeEquivLength
        BORDA_TERM = elbowTypeSmooth
        RADIUS90 = elbowTypeStandard
        MITER90_RAN = elbowTypeMitre
        elbowTypeDarby3K = elbowType3K
        elbowTypeR_D = elbowTypeStandard
    End Enum

    ''' <summary>
    ''' eventStatusNotUsed is -1, so Inactive is 0 and is the default.
    ''' </summary>
    Friend Enum eventStatusEnum
        eventStatusNotUsed = -1
        eventStatusInactive
        eventStatusFirstEvent
        eventStatusSecondEvent
    End Enum

    ''' <summary>
    ''' Starts at 1. Removing globalmultJctOperation_DEAD would shift every later value down by
    ''' one.
    ''' </summary>
    Friend Enum globalmultEnum
        globalmultPipeMaterial = 1
        globalmultPipeInstallation
        globalmultPipeMaintenance
        globalmultJctMaterial
        globalmultJctInstallation
        globalmultJctMaintenance
        globalmultJctOperation_DEAD
        globalmultAddLossMaterial
        globalmultAddLossInstallation
        globalmultAddLossMaintenance
        globalmultMax = globalmultAddLossMaintenance
        globalmultAddLossUnitCost = 11
        globalmultCoatingMaterial = 12
        globalmultJctRedTo = 13
        globalmultRoughness = 14
        globalmultSurgeEquipCost = 15
    End Enum

    Friend Enum gscAccessEnum
        gscAccessUnavailable
        gscAccessUse
        gscAccessIgnore
    End Enum

    ''' <summary>
    ''' English is 0 and SpanishIberian is 7; UserSpecified jumps to 99.
    ''' </summary>
    Friend Enum languageNames
        English
        French
        Spanish
        German
        Italian
        Portuguese
        Chinese
        SpanishIberian
        UserSpecified = 99
    End Enum

    ''' <summary>
    ''' Starts at -6, so lossModelNone is -1 and lossModelSpecific is 0, the value an unassigned
    ''' field holds. Removing lossModelOpenPct_DEAD would shift lossModelKv_metric (7) and every
    ''' member after it.
    ''' </summary>
    Public Enum lossModelEnum
        lossModelCraneSmthBend = -6
        lossModelKvsDdivfT
        lossModelKvsD
        lossModelKdivfT
        lossModelFromTable
        lossModelNone
        lossModelSpecific
        lossModelKConstant
        lossModelKVariable
        lossModelPolynomial
        lossModelHexTubes
        lossModelCvPolynomial
        lossModelOpenPct_DEAD
        lossModelKv_metric
        lossModelKvPoly_metric
        lossModelDarby3K
        lossModelEquivLength
        lossModelSwingCheckValveWithIntertia
        lossModelCdA
    End Enum

    ''' <summary>
    ''' Errors are negative (-3 to -1), and NoError is 0, the default.
    ''' </summary>
    Friend Enum pdpumpAccHeadErrors
        MultipleInflows = -3
        SubmergedPump
        GeneralError
        NoError
    End Enum

    Friend Enum pdpumpAccHeadFluidType
        UserDefined
        HotWater
        HotOil
        MaxValue = HotOil
    End Enum

    Friend Enum pdpumpAccHeadPumpType
        UserDefined
        Simplex_Single
        Simplex_Double
        Duplex_Single
        Duplex_Double
        Triplex
        Quintuplex
        Septuplex
        Nonuplex
        MaxValue = Nonuplex
    End Enum

    Friend Enum pfaAccessEnum
        pfaAccessUnavailable
        pfaAccessUse
        pfaAccessIgnore
    End Enum

    Friend Enum pipeExtConvFluidEnum
        Air
        Water
        Other
    End Enum

    Friend Enum pumpsumOutputEnum
        pumpsumVolumeFlow = 1
        pumpsumMassFlow
        pumpsumDP
        pumpsumDH
        pumpsumOverallEff
        pumpsumSpeed
        pumpsumOverallPower
        pumpsumBEP
        pumpsumPctBEP
        pumpsumNPSHA
        pumpsumNPSHR
        pumpsumCH
        pumpsumCQ
        pumpsumCE
        pumpsumName
        pumpsumIdealPower
        pumpsumShaftPower
        pumpsumMotorPower
        pumpsumPumpEff
        pumpsumMotorEff
        pumpsumVFDEff
        pumpsumVolumeFlowAcc
        pumpsumMassFlowAcc
        pumpsumOverallPowerAcc
        pumpsumIdealPowerAcc
        pumpsumShaftPowerAcc
        pumpsumMotorPowerAcc
        pumpsumNPSHMarginAbsolute
        pumpsumNumPumps
        pumpsumImpellerInfo
        pumpsumModel
        pumpsumDPo
        pumpsumCompRatio
        pumpsumBEPMass
        pumpsumPoly
        pumpsumEnergyCost
        pumpsumNPSHMarginRatio
        pumpsumRFr
        pumpsumRFq
        pumpsumRFd
        pumpsumRFt
        pumpsumPStaticIn
        pumpsumPStaticOut
        pumpsumPStagIn
        pumpsumPStagOut
        pumpsumSteadyCurveType
        pumpsumPDAccHead
        pumpsumVolFlow = pumpsumVolumeFlow
    End Enum

    ''' <summary>
    ''' sizingColorMax bounds the loop in sizingPreferences.CopyMeFrom. A new colour needs a
    ''' default in LoadDefaults, a line in PrintSizingPrefs and in ReadSizingPrefs, and the Max
    ''' alias moved onto it.
    ''' </summary>
    Friend Enum sizingColorsEnum
        sizingColorSized
        sizingColorCostOnly
        sizingColorNotSized
        sizingColorCSG
        sizingColorNotInGroup
        sizingColorOutputColorCustom
        sizingColorMax = sizingColorOutputColorCustom
    End Enum

    Friend Enum slurrymodulesAccessEnum
        slurrymodulesUnavailable
        slurrymodulesDisable
        slurrymodulesSettling
        slurrymodulesNonSettling
    End Enum

    Friend Enum specwinUsageEnum
        specwinUsageNormal
        specwinUsageGlobalEdit
        specwinUsageCustomJctEdit
        specwinUsageDataReview
        specwinUsageCustomJctReview
        specwinUsageNormalNoJump
    End Enum

    Friend Enum viscModelConsts
        viscNewtonian
        viscDuffy
        viscBH
        viscPowerLaw
        viscBingham
        viscWilsonAddieClift
        viscNonNewtonianScaleup
        viscSRC2Layer
    End Enum
End Module
