' Declares the shared numeric codes and value-type layouts used across the COMPDATA module: enums
' for unit scales, loss-coefficient correction, object kinds, drawing and transient options, and
' structures that group preferences for model data display, the toolbox, guide colors and general
' behavior. No logic runs here; the types only fix codes and field layouts that other code reads
' and writes. Option Compare Text makes string comparisons in this file case-insensitive, so
' "psia" = "PSIA" is True. Assigning one of these structures copies its scalar fields, but its
' array fields stay references shared by both copies.
Option Compare Text
Option Explicit On
Option Strict On

Imports EGIS.ShapeFileLib

Partial Module COMPDATA

#Region "Declarations"

    ''' <summary>
    ''' Each value equals the power of ten that its name implies, so unitstyleThousands is 3 because
    ''' 10^3 = 1000, and unitstyleHundreds is 2 because 10^2 = 100; whole units take exponent 0.
    ''' </summary>
    Friend Enum unitstyleEnum
        unitstyleWholeUnits = 0
        unitstyleHundreds = 2
        unitstyleThousands = 3
        unitstyleMillions = 6
        unitstyleBillions = 9
        unitstyleTrillions = 12
    End Enum

    Friend Enum kcorrectTypeEnum
        kcorrectPipeFriction = 0
        kcorrectATKF = 1
        kcorrectNone = 2
    End Enum

    ''' <summary>
    ''' Links a parameter ID to the units it is shown in, and to two grid column positions, one of
    ''' which is specific to transient max/min grids.
    ''' </summary>
    Friend Structure OutputDisplayStruct
        Dim ParamID As Integer
        Dim OutputDisplayUnits As String
        Dim GridColumn As Integer
        Dim TransMaxMinGridCol As Integer
    End Structure


    ''' <summary>
    ''' Several names share a value, so comparing against either one gives the same result.
    ''' Converting such a value back to text cannot tell which of those names was meant.
    ''' </summary>
    Friend Enum objtypesEnum
        objtypeBoth = 0
        objtypeJct = 1
        objtypePipe = 2
        objtypeGroup = 3
        objtypeAnnotation = 4
        objtypeAddLoss = 5
        objtypeRawData = 6
        objtypeFlange_DEAD = 7
        objtypeEnergy = 8
        objtypePipeInternal = 11
        objtypePipeOptOutput = 12
        objtypePipeJctAnnotation = 13
        objtypeSummaryTables = 20
        objtypePumpSummary = 21
        objtypeHexSummary = 22
        objtypeValveSummary = 23
        objtypeCostReport = 24
        objtypePipeHTOutput = 30
        objtypeTankSummary = 26
        objtypeSlurryOutput = 27
        objtypeDatabase = 30
        objtypePipeTransient = 31
        objtypeJctTransient = 32
        objtypePumpTransient = 33
        objtypeHexTransient = 34
        objtypeValveTransient = 35
        objtypeTankTransient = 36
        objtypePipeRangeSet = 37
        objtypeSlurryTransient = 38
        objtypeForceSet = 39
        objtypeProfileGraph = 40
        objTypePumpSystemCurveGraph = 41
        objtypeGSCVariable = 42
        objtypeGSCGoal = 43
        objtypeSlurrySystemCurveGraph = 44
        objtypePipeTransientMaxMin = 45
        objtypeForceGraph = 46
        objtypePFAGraph = 47
        objtypeXTSTransientGraph = 48
        objtypeTransientPipeGraph = 49
        objtypeTransientJctGraph = 50
        objtypeSizingPipeDesignReq = 51
        objtypeSizingJctDesignReq = 52
        objtypeSizingPumpDesignReq = 53
        objtypeSizingControlValveDesignReq = 54
        objtypeSizingDatabaseSources = 55
        objtypeSizingSizingTable = 56
        objtypeCostReportPipes = 57
        objtypeCostReportJcts = 58
        ''' <summary>
        ''' Shares 58 with objtypeCostReportJcts, so it names the end of the consecutive block
        ''' instead of adding a new kind.
        ''' </summary>
        objtypeLast = 58
        [error] = 59
        ''' <summary>
        ''' Codes from 60 upward follow declaration order. They skip 61, 70 and 77, which is where a
        ''' name takes an existing code (9, objtypeAddLoss, objtypeSlurryTransient) instead of a new
        ''' number.
        ''' </summary>
        objtypeBends = 60
        ' Counts control valves in NumberOfComponentTypes, which is indexed by junction type (9 control valve).
        objtypeCtrlVlv = 9
        objtypeForce = 62
        objtypeGenHexTransient = 63
        objtypeJctConstraint1 = 64
        objtypeJctConstraint2 = 65
        objtypeJctOptimization = 66
        objtypeJctPump = 67
        objtypeNodes = 68
        objtypeNonTransient = 69
        objtypePipeAddLoss = objtypeAddLoss
        objtypePipeConstraint1 = 71
        objtypePipeConstraint2 = 72
        objtypePipeOptimization = 73
        objtypePointState = 74
        objtypeProfileDatum = 75
        objtypePump = 76
        objtypeSlurryTrans = objtypeSlurryTransient
        objtypeSpecialJunctions = 78
        objtypeSumOutput = objtypeSummaryTables
    End Enum

    Friend Enum MDDisplayTypeEnum
        mddisplaytypeCurrentOnly = 0
        mddisplaytypeAncentors = 1
    End Enum

    ''' <summary>
    ''' Holds model-data display preferences. Several on/off settings here are Integer rather than
    ''' Boolean, so code that reads them has to compare numbers.
    ''' </summary>
    Public Structure ModelDataPref
        Dim MDDisplayType As MDDisplayTypeEnum
        ''' <summary>
        ''' Gives the count of entries meant for ScenarioColors. The array is Nothing until it is
        ''' sized, and its length is not kept in step with this count automatically.
        ''' </summary>
        Dim NumScenarioColors As Integer
        Dim ScenarioColors() As Color
        Dim DataChangeType As Integer
        Dim DataChangeColor As Color
        Dim HeaderColor As Color
        Dim FixedColColor As Color
        Dim ShowGridsBW As Boolean
        Dim PipeElevStyle As Integer
        Dim ShowJctRawData As Integer
        Dim ShowDesignAlerts As Integer
        Dim ShowForceSets As Integer
        Dim IncludeBillOfMaterials As Integer
    End Structure

    Friend Enum JctIconStyleEnum
        jcticonstyleClassic = 0
        jcticonstyleTransparent = 1
    End Enum

    Friend Enum PFAPulseSourceEnum
        PFAPulseSourcePDPump = 0
        PFAPulseSourceOther = 1
    End Enum

    Friend Enum TransTeeOptEnum
        transteeNone = 0
        transteeFlowAvg = 1
        transteeKFactorAvg = 2
        transteeKeepPatern = 3
        transteeKeepSteady = 4
        transteeLimitK = 5
        transteePrintDebug = 6
    End Enum

    Friend Enum pfacutofftypeEnum
        pfacutofftypeUser = 0
        pfacutofftypePDPump = 1
    End Enum

    ''' <summary>
    ''' Pairs an upstream and a downstream junction index with a difference type code and the unit
    ''' string used to show it.
    ''' </summary>
    Public Structure JctDeltaType
        Dim DeltaType As Integer
        Dim JctDeltaUnits As String
        Dim UpJct As Integer
        Dim DownJct As Integer
    End Structure

    Friend Enum PipeDrawModeEnum
        Line = 0
        ''' <summary>
        ''' Line and Orthogonal match VB's integer values for False (0) and True (-1), so CInt of a
        ''' Boolean gives one of these two modes.
        ''' </summary>
        Orthogonal = -1
        Isometric = 1
    End Enum

    ''' <summary>
    ''' Keeps three parallel sets of icon, rotation and color, as the user default, AFT default and
    ''' revert default, along with the toolbox positions and flags for the shortcut button and
    ''' label.
    ''' </summary>
    Public Structure ToolboxInfo
        Dim Position As Integer
        Dim UserDefaultIcon As Integer
        Dim UserDefaultRotation As Integer
        Dim AFTPosition As Integer
        Dim AFTDefaultIcon As Integer
        Dim AFTDefaultRotation As Integer
        Dim ShowShortcutButton As Boolean
        Dim ShowShortcutLabel As Boolean
        Dim AFTDefaultColor As Color
        Dim UserDefaultColor As Color
        Dim RevertDefaultIcon As Integer
        Dim RevertDefaultRotation As Integer
        Dim RevertDefaultColor As Color
    End Structure

    Public Structure GuideSettingsStruct
        Dim AutoShowGraphGuide As Boolean
        Dim DirectionBubbleBackColor As Color
        Dim DirectionBubbleTextColor As Color
        Dim DirectionBubbleArrowColor As Color
        Dim GuideFirstLevelTileBackColor As Color
        Dim GuideSecondLevelTileBackColor As Color
        Dim GuideThridLevelTileBackColor As Color
    End Structure

    ''' <summary>
    ''' Groups application-wide preferences. Each list of paths comes with its own count field, and
    ''' the array fields stay Nothing until they are dimensioned.
    ''' </summary>
    Public Structure GeneralPrefDef
        Dim ShowStartUpWindow As Boolean
        Dim ShowTipAtStartup As Integer
        Dim ShowOrthoTips As Boolean
        Dim ShowForceSetSummaryMessage As Boolean
        Dim ConfirmClearOutput As Integer
        Dim SaveLastScenario As Integer
        Dim PromptWhenOpening As Integer
        Dim HighlightRequired As Boolean
        Dim HighlightColor As Color
        Dim MaxDataPointsInTables As Integer
        Dim NumFlashes As Integer
        Dim DefaultFolder As String
        ''' <summary>
        ''' This count describes DefaultFolders in the same way that NumDatabaseLocations and
        ''' NumBackupLocations describe their arrays. Code that walks a list should bound the loop
        ''' by both the count and the array length, because nothing here keeps the two in step.
        ''' </summary>
        Dim NumDefaultFolders As Integer
        Dim DefaultFolders() As String
        Dim NumDatabaseLocations As Integer
        Dim DatabaseLocations() As String
        Dim NumBackupLocations As Integer
        Dim BackupLocations() As String
        Dim AutoSave As Integer
        Dim AutoSaveMinutes As Integer
        Dim NumBackups As Integer
        Dim WaterhammerAssistantEachRun As Integer
        Dim ExtrapolateData As Integer
        Dim AlwaysSaveTransientJctData As Boolean
        Dim CavitationPressureType As StagStaticTypeEnum
        Dim ShowSectioningDetails As Integer
        Dim NextTip As Integer
        Dim NumTips As Integer
        Dim ShowActivateModulesStartup As Boolean
        Dim GraphAnimationFilePreference As String
        Dim NFPAAccessMode As NFPAmodeEnum
        Dim NFPAHWValue As Single
        Dim NFPAPipeMaterial As String
        Dim NFPAAmbientPressure As Single
        Dim NFPAAmbientPressureUnits As String
        Dim LockAfterRun As Boolean
        Dim ScenCompareShowAllObjs As Boolean
        Dim ScenCompareShowAllParams As Boolean
        Dim ScenCompareColorDifferences As Boolean
    End Structure

#End Region

End Module
