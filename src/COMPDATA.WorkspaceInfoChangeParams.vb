' Declares the shared record types and code lists that this module uses for pipe and junction
' defaults, workspace display preferences, custom materials, bulk parameter changes, pulsation
' analysis settings and transient control summaries. Structures that hold arrays, lists, fonts or
' tables leave those members Nothing until their Initialize, InitializeDataTable or CopyMeFrom
' routine runs, so one of these must be called before the members are indexed. Each CopyMeFrom
' first reallocates the destination's own containers and then copies field by field, which keeps
' the copy's arrays apart from the source's arrays. GetTransientControlParameterValue reads the
' TransientControlStyle fields and turns them into multi-line display text. Option Compare Text
' makes every string comparison in this file case-insensitive.
Option Compare Text
Option Explicit On

Imports System.Math
Imports System.Runtime.InteropServices
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Utils.Serialization


Partial Friend Module COMPDATA


#Region "Structures"

    ''' <summary>
    ''' Default settings for new pipes and junctions. VB structures cannot give instance fields
    ''' initial values, so PreferredUnits and UnitIndustries stay Nothing until Initialize is
    ''' called, and indexing or adding to them before that throws.
    ''' </summary>
    Public Structure ParameterSpecs
        Dim UseLastPipeAsDefault As Integer
        Dim DefaultMaterial As String

        Dim LossType As Integer
        Dim ElevationSpecified As Integer
        Dim DefaultElevation As Single
        Dim DefaultElevationUnits As String
        Dim PressureType As Integer

        Dim FlowType As Integer
        Dim PowerEffType As Integer

        'Unit Preferences
        Dim UnitSystem As Integer 'Custom Option=0, English=1, Canadian=2, SI=3
        ''' <summary>
        ''' Initialize sizes this array 0 To 43, which gives 44 slots that each start as Nothing.
        ''' Index 44 or higher throws IndexOutOfRangeException.
        ''' </summary>
        Dim PreferredUnits() As String
        Dim SIDefault As Boolean
        Dim UnitFilter As UNITS.unitcommonlevelEnum
        ''' <summary>
        ''' Nothing until Initialize creates an empty list, so calling Add before then throws
        ''' NullReferenceException.
        ''' </summary>
        Dim UnitIndustries As List(Of Integer)

        Dim DesignFactorPipe As Single
        Dim DesignFactorPipeLosses As Single
        Dim DesignFactorJct As Single
        Dim DesignFactorPump As Single
        Dim DesignFactorHeatTransfer As Single

        Dim Highlight As Integer
        Dim TankDefaultUseElevation As Integer
        Dim ControlValveDefaultAlwaysControl As Boolean

        Dim LastMaterial As String
        Dim LastSize As String
        Dim LastType As String
        Dim LastElevation As Single
        Dim LastElevationUnits As String

        ''' <summary>
        ''' ReDim without Preserve and New List replace whatever was there before. Calling this on a
        ''' populated instance therefore discards every preferred unit and industry entry, and it
        ''' does not only allocate.
        ''' </summary>
        Friend Sub Initialize()
            ReDim PreferredUnits(0 To 43)
            UnitIndustries = New List(Of Integer)
        End Sub
    End Structure

    ''' <summary>
    ''' Canvas drawing preferences. A plain struct assignment copies the array and Font references,
    ''' so the two copies would share them. CopyMeFrom is the route that gives the destination
    ''' arrays of its own.
    ''' </summary>
    Public Structure WorkspaceInfo
        Dim GridSizeIndex As Integer
        Dim ShowGrid As Boolean
        Dim GridLineStyle As Integer
        Dim SnapToGrid As Integer
        Dim PipeDrawMode As PipeDrawModeEnum
        Dim PipeLineThickness As Integer
        Dim ReverseCTRL As Integer
        Dim VaryThickness As Integer
        ''' <summary>
        ''' Initialize dimensions this as (2, 2), which means indices 0 to 2 on each axis for 9
        ''' cells. Only the four cells indexed 1 to 2 are carried across by CopyMeFrom.
        ''' </summary>
        Dim DiaThickValues(,) As Single
        Dim DiaThickUnits As String
        Dim ClosedPipeStyle As System.Drawing.Drawing2D.DashStyle
        Dim ArrowsOnPipes As Integer
        Dim AutoAdjust As Boolean
        Dim JctIconStyle As JctIconStyleEnum
        Dim JunctionIconSize As Integer
        Dim JctLabelLoc As Integer
        Dim ShowClosedJctBorder As Integer
        Dim AutoIncPipeLabel As Integer
        Dim AutoIncJctLabel As Integer
        Dim ShowNameNum As Integer
        Dim UseShiftForLabelDrags As Integer 'Boolean

        Dim PipeLabelColor As System.Drawing.Color
        Dim JctLabelColor As System.Drawing.Color
        Dim WorkspaceBaseColor As Color
        Dim WorkspaceChildColor As Color
        Dim WorkspaceGrandChildColor As Color
        Dim WorkspaceGen3Color As Color
        Dim WorkspaceGen4Color As Color
        Dim WorkspaceOptimizedColor As Color
        Dim UndefinedColor As Color
        Dim PipeColor As Color
        Dim SelectColor As Color
        Dim ClosedJctColor As System.Drawing.Color
        Dim GridColor As System.Drawing.Color
        Dim WkspFont As System.Drawing.Font

        Dim InflowSymbol As Char
        Dim OutflowSymbol As Char
        Dim ClosedPipeSymbol As Char
        Dim ClosedJctSymbol As Char
        Dim PipeFittingSymbol As Char
        Dim TransientSpecialConditionSymbol As Char
        Dim TransientExistsSymbol As Char
        Dim InfinitePipeSpecialConditionSymbol As Char

        Dim GSCVariable As Char
        Dim GSCGoal As Char
        Dim ReverseSelectBehavior As Integer
        Dim Popup As Boolean
        Dim BackgroundPictureScaling As Single
        Dim UseFlowSymbols As Integer
        Dim UseClosedSymbols As Integer
        Dim ForceUpdateConnections As Integer

        'Colors
        Dim MaxDiameter As Single
        Dim MinDiameter As Single
        ''' <summary>
        ''' Holds 101 entries (0 To 100) after Initialize. CopyMeFrom reads every one of these from
        ''' the source.
        ''' </summary>
        Dim ColorArray() As Integer
        Dim ColorKey As Integer
        Dim ColorOffSet As Integer
        ''' <summary>
        ''' ReDim ColorRGB(3) yields indices 0 to 3. CopyMeFrom only transfers 1 to 3, so index 0
        ''' stays at 0 in a copy.
        ''' </summary>
        Dim ColorRGB() As Double

        ''' <summary>
        ''' Each call allocates zero-filled arrays and a new 8-point Arial font. Calling it after
        ''' the fields are set resets DiaThickValues, ColorArray and ColorRGB to zeros, and it also
        ''' swaps out the font.
        ''' </summary>
        Friend Sub Initialize()
            ReDim Me.DiaThickValues(2, 2)
            ReDim Me.ColorArray(0 To 100)
            ReDim ColorRGB(3)
            Me.WkspFont = New System.Drawing.Font("Arial", 8)

        End Sub

        ''' <summary>
        ''' Calls Initialize first so that Me gets freshly allocated arrays before the element
        ''' copies. Without that step, writes into DiaThickValues, ColorArray or ColorRGB would
        ''' throw while they are Nothing, or would land in arrays shared with another instance. The
        ''' source must also have been initialized, otherwise reading its array elements throws.
        ''' ByRef only passes the source without copying it, because no line writes to it.
        ''' </summary>
        Friend Sub CopyMeFrom(ByRef OtherWorkspacePref As WorkspaceInfo)
            Me.Initialize()
            Me.GridSizeIndex = OtherWorkspacePref.GridSizeIndex
            Me.ShowGrid = OtherWorkspacePref.ShowGrid
            Me.GridLineStyle = OtherWorkspacePref.GridLineStyle
            Me.SnapToGrid = OtherWorkspacePref.SnapToGrid
            Me.PipeDrawMode = OtherWorkspacePref.PipeDrawMode
            Me.PipeLineThickness = OtherWorkspacePref.PipeLineThickness
            Me.ReverseCTRL = OtherWorkspacePref.ReverseCTRL
            Me.VaryThickness = OtherWorkspacePref.VaryThickness
            ' Only cells (1,1), (1,2), (2,1) and (2,2) are copied. Row 0 and column 0 keep the
            ' zeros that Initialize just wrote.
            Me.DiaThickValues(1, 1) = OtherWorkspacePref.DiaThickValues(1, 1)
            Me.DiaThickValues(1, 2) = OtherWorkspacePref.DiaThickValues(1, 2)
            Me.DiaThickValues(2, 1) = OtherWorkspacePref.DiaThickValues(2, 1)
            Me.DiaThickValues(2, 2) = OtherWorkspacePref.DiaThickValues(2, 2)
            Me.DiaThickUnits = OtherWorkspacePref.DiaThickUnits
            Me.ClosedPipeStyle = OtherWorkspacePref.ClosedPipeStyle
            Me.ArrowsOnPipes = OtherWorkspacePref.ArrowsOnPipes
            Me.AutoAdjust = OtherWorkspacePref.AutoAdjust
            Me.JctIconStyle = OtherWorkspacePref.JctIconStyle
            Me.JunctionIconSize = OtherWorkspacePref.JunctionIconSize
            Me.JctLabelLoc = OtherWorkspacePref.JctLabelLoc
            Me.ShowClosedJctBorder = OtherWorkspacePref.ShowClosedJctBorder
            Me.AutoIncPipeLabel = OtherWorkspacePref.AutoIncPipeLabel
            Me.AutoIncJctLabel = OtherWorkspacePref.AutoIncJctLabel
            Me.ShowNameNum = OtherWorkspacePref.ShowNameNum
            Me.UseShiftForLabelDrags = OtherWorkspacePref.UseShiftForLabelDrags

            Me.PipeLabelColor = OtherWorkspacePref.PipeLabelColor
            Me.JctLabelColor = OtherWorkspacePref.JctLabelColor
            Me.WorkspaceBaseColor = OtherWorkspacePref.WorkspaceBaseColor
            Me.WorkspaceChildColor = OtherWorkspacePref.WorkspaceChildColor
            Me.WorkspaceGrandChildColor = OtherWorkspacePref.WorkspaceGrandChildColor
            Me.WorkspaceGen3Color = OtherWorkspacePref.WorkspaceGen3Color
            Me.WorkspaceGen4Color = OtherWorkspacePref.WorkspaceGen4Color
            Me.WorkspaceOptimizedColor = OtherWorkspacePref.WorkspaceOptimizedColor
            Me.UndefinedColor = OtherWorkspacePref.UndefinedColor
            Me.PipeColor = OtherWorkspacePref.PipeColor
            Me.SelectColor = OtherWorkspacePref.SelectColor
            Me.ClosedJctColor = OtherWorkspacePref.ClosedJctColor
            Me.GridColor = OtherWorkspacePref.GridColor
            ' Assigns the Font reference, which replaces the font Initialize created. Both
            ' structures then point at one Font object, so disposing it through either one affects
            ' the other.
            Me.WkspFont = OtherWorkspacePref.WkspFont
            Me.InflowSymbol = OtherWorkspacePref.InflowSymbol
            Me.OutflowSymbol = OtherWorkspacePref.OutflowSymbol
            Me.ClosedPipeSymbol = OtherWorkspacePref.ClosedPipeSymbol
            Me.ClosedJctSymbol = OtherWorkspacePref.ClosedJctSymbol
            Me.PipeFittingSymbol = OtherWorkspacePref.PipeFittingSymbol
            Me.TransientSpecialConditionSymbol = OtherWorkspacePref.TransientSpecialConditionSymbol
            Me.TransientExistsSymbol = OtherWorkspacePref.TransientExistsSymbol
            Me.InfinitePipeSpecialConditionSymbol = OtherWorkspacePref.InfinitePipeSpecialConditionSymbol

            Me.GSCVariable = OtherWorkspacePref.GSCVariable
            Me.GSCGoal = OtherWorkspacePref.GSCGoal
            Me.ReverseSelectBehavior = OtherWorkspacePref.ReverseSelectBehavior
            Me.Popup = OtherWorkspacePref.Popup
            Me.BackgroundPictureScaling = OtherWorkspacePref.BackgroundPictureScaling
            Me.UseFlowSymbols = OtherWorkspacePref.UseFlowSymbols
            Me.UseClosedSymbols = OtherWorkspacePref.UseClosedSymbols
            Me.ForceUpdateConnections = OtherWorkspacePref.ForceUpdateConnections
            Me.MaxDiameter = OtherWorkspacePref.MaxDiameter
            Me.MinDiameter = OtherWorkspacePref.MinDiameter
            ' Copying element by element into the array just allocated keeps the two ColorArrays
            ' independent. A later change to one does not show up in the other.
            For I As Integer = 0 To 100
                Me.ColorArray(I) = OtherWorkspacePref.ColorArray(I)
            Next
            Me.ColorKey = OtherWorkspacePref.ColorKey
            Me.ColorOffSet = OtherWorkspacePref.ColorOffSet
            ' Starts at 1, so ColorRGB(0) is not carried over.
            For J As Integer = 1 To 3
                Me.ColorRGB(J) = OtherWorkspacePref.ColorRGB(J)
            Next

        End Sub

    End Structure

    Public Structure CustomComponentList
        Dim Name As String
        Dim Icon As Integer
        Dim SourceDBIndex As Integer
    End Structure

#End Region

    ''' <summary>
    ''' Each numeric size value is kept with its own unit string, ID with IDUnits and Roughness with
    ''' RoughnessUnits, so readers must use the pair together rather than assume a fixed unit.
    ''' </summary>
    Public Structure CustomMaterialInfo
        Dim Material As String
        Dim Size As String
        Dim Type As String
        Dim ID As Single
        Dim IDUnits As String
        Dim RoughnessType As Integer
        Dim Roughness As Single
        Dim RoughnessUnits As String
        Dim SourceDBIndex As Integer
    End Structure

    ''' <summary>
    ''' LossName is Nothing until Initialize is called.
    ''' </summary>
    Public Structure AddLossType
        Dim LossName() As String

        Friend Sub Initialize()
            ' Allocates eight names, indices 0 to 7, each starting as Nothing.
            ReDim LossName(0 To 7)
        End Sub
    End Structure

    Friend Enum ATKFMethodEnum
        atkfUndefined = 0
        atkfOriginal = 1
        atkfImproved = 2
    End Enum

    ''' <summary>
    ''' Values are grouped in bands of ten: 1 to 3 for real-number changes, 11 to 12 for integer
    ''' changes and 21 to 23 for string changes. A new code belongs in the band of the value type it
    ''' works on.
    ''' </summary>
    Public Enum ChangeCodeEnum
        chngSetEqualTo = 1
        chngAddValue = 2
        chngAddValuePct = 3
        chngSetIntegerTo = 11
        chngAddIntegerValue = 12
        chngSetStringTo = 21
        chngAddString = 22
        chngDeleteString = 23
    End Enum


    ''' <summary>
    ''' chngerrNone is 0, so an ErrorFlag field that has not been assigned already reads as no
    ''' error.
    ''' </summary>
    Public Enum ChangeObjErrorEnum
        chngerrNone = 0
        chngerrObjNotFound = 1
        chngerrInvalidParamID = 2
        chngerrParamConflict = 3
        chngerrParamValueInvalid = 4
        chngerrChangeTypeInvalid = 5
        chngerrExcelDataInvalid = 6
        chngerrParamNoUnits = 7
        chngerrObjTypeInvalid = 8
        chngerrScenarioNotFound = 9
        chngerrScenarioNotUnique = 10
        chngerrJctTypeInvalid = 11
    End Enum

    ''' <summary>
    ''' Pipe and junction members reuse the same numbers. For example prmPipeDesignFctAddLoss and
    ''' prmJctCommElevIn are both 1, and prmPipeDesignFct and prmJctCommDesignFct are both 3. A
    ''' value only has meaning together with an object type, and converting a shared value back to a
    ''' name cannot tell which member was meant.
    ''' </summary>
    Public Enum ChangeParamsEnum
        prmPipeDesignFctAddLoss = 1
        prmPipeDesignFctHT = 2
        prmPipeDesignFct = 3
        prmPipeSpecialCond = 4
        prmPipeOptLevel = 5
        prmPipeScaleFactor = 6
        prmPipeName = 7
        prmPipeInitialGuessFlowrate = 8
        prmPipeLength = 10
        prmPipeNominalSizeSet = 11
        prmPipeNominalSizeInc = 12
        prmPipeNominalTypeSet = 13
        prmPipeID = 15
        prmPipeDuctHeight = 16
        prmPipeDuctWidth = 17
        prmPipeFlowArea = 18
        prmPipeWetPerim = 19
        prmPipeSpecifiedLoss = 20
        prmPipeRoughnessValue = 30
        prmPipeHeatFlux = 31
        prmPipeHeatRate = 32
        prmPipeAmbTemp = 33
        prmPipeAmbVelocity = 34
        prmPipeSoilTemp = 35
        prmPipeBuriedDepth = 36
        ''' <summary>
        ''' Common junction parameters take the low numbers 1 to 9, which is the same range the pipe
        ''' parameters above use.
        ''' </summary>
        prmJctCommElevIn = 1
        prmJctCommElevOut = 2
        prmJctCommDesignFct = 3
        prmJctCommSpecialCond = 4
        prmJctCommOptLevel = 5
        prmJctCommName = 7
        prmJctCommInitialGuessPressure = 8
        prmJctCommInitialGuessTemperature = 9
        ''' <summary>
        ''' Parameters for a particular junction type sit in their own hundred band. For example the
        ''' pump uses 1700 to 1709, the check valve 1000 to 1012 and the weir 2800 to 2809, so a new
        ''' parameter for a type goes in that type's band.
        ''' </summary>
        prmJctAChangeLossValue = 500
        prmJctBranchImposedFlow = 100
        prmJctBranchImposedTemp = 101
        prmJctCheckVlvLossValue = 1000
        prmJctCheckVlvFBArea = 1001
        prmJctCheckVlvEstVelDecelerationInterval = 1002
        prmJctCheckVlvFBSwingDistanceToCG = 1003
        prmJctCheckVlvCustomVelForwardCloseVelocity = 1004
        prmJctCheckVlvFBSwingInertia = 1005
        prmJctCheckVlvFBTransMaxLength = 1006
        prmJctCheckVlvEstVelMinVelocityToOpen = 1007
        prmJctCheckVlvCustomVelPressureToOpen = 1008
        prmJctCheckVlvFBSpringConst = 1009
        prmJctCheckVlvFBTransSpringForce = 1010
        prmJctCheckVlvFBSwingSpringTorque = 1011
        prmJctCheckVlvFBWeight = 1012
        prmJctCtrlValveSetting = 900
        prmJctCtrlValveFullOpenLoss = 901
        prmJctElbowLossValue = 600
        prmJctFlowKnownFlowSet = 300
        prmJctFlowKnownFlowTemp = 301
        prmJctGasAccInitialGas = 2200
        prmJctGasAccPolyConst = 2201
        prmJctGenCompLossValue = 2000
        prmJctHEXLossValue = 1500
        prmJctHEXHeatRate = 1501
        prmJctHEXControlTemp = 1502
        prmJctHEXSecFlow = 1503
        prmJctHEXSecTemp = 1504
        prmJctHEXSecSpecHeat = 1505
        prmJctHEXSecConvCoef = 1506
        prmJctHEXSecArea = 1507
        prmJctHEXDesignFctHT = 1508
        prmJctLiquidAccInitialVolume = 2300
        prmJctLiquidAccElasticity = 2301
        prmJctOrificeLossValue = 1200
        prmJctOrificeBackPres = 1201
        prmJctOrificeBackTemp = 1202
        prmJctOrificeAreaOrDiameter = 1203
        prmJctPresKnownPressureSet = 400
        prmJctPresKnownTemp = 401
        prmJctPumpSpeed = 1700
        prmJctPumpFlow = 1701
        prmJctPumpControlPoint = 1702
        prmJctPumpSpeedRPM = 1703
        prmJctPumpChkVlvVelToClose = 1704
        prmJctPumpChkVlvDeltaHeadReopen = 1705
        prmJctPumpSubmergedSuctionPress = 1706
        prmJctPumpImpellerRatioPct = 1707
        prmJctPumpPDNumHeads = 1708
        prmJctPumpPDOperatingSpeed = 1709
        prmJctReliefVlvLossValue = 2100
        prmJctReliefVlvCrackPres = 2101
        prmJctReliefVlvBackPres = 2102
        prmJctScreenLossValue = 1400
        prmJctSprayLossValue = 1600
        prmJctSprayFlowArea = 1601
        prmJctSprayNumHoles = 1602
        prmJctSprayExitPres = 1603
        prmJctSprayExitTemp = 1604
        prmJctSurgeTankSurfacePres = 2400
        prmJctSurgeTankContArea = 2401
        prmJctTankSurfPres = 200
        prmJctTankTemp = 201
        prmJctTankLiqSurfElev = 202
        prmJctTankLiqSurfType = 203
        prmJctTankBottomElev = 204
        prmJctTankArea = 205
        prmJctThreeWayValveOpenPercentage = 2700
        prmJctVacuumValveType = 2500
        prmJctVacuumValveOrificeCdAInflow = 2501
        prmJctVacuumValveOrificeCdAOutflow = 2502
        prmJctVacuumValveOrificeCdAIntermediate = 2503
        prmJctVacuumValveGasPressure = 2504
        prmJctVacuumValveGasTemperature = 2505
        prmJctVacuumValveInitialGasMass = 2506
        prmJctVacuumValveCrackPressure = 2507
        prmJctVacuumValveTrigger = 2508
        prmJctVlvLossValue = 800
        prmJctVlvRestrictArea = 801
        prmJctVlvOpenPercentage = 802
        prmJctVlvBackPres = 803
        prmJctVlvBackTemp = 804
        prmJctVenturiLossValue = 1300
        prmJctWeirType = 2800
        prmJctWeirSurfacePres = 2801
        prmJctWeirNotchWidth = 2802
        prmJctWeirChannelWidth = 2803
        prmJctWeirUpstreamBottomElev = 2804
        prmJctWeirUpstreamWeirHeight = 2805
        prmJctWeirUpstreamArea = 2806
        prmJctWeirDownstreamBottomElev = 2807
        prmJctWeirDownstreamWeirHeight = 2808
        prmJctWeirDownstreamArea = 2809
    End Enum

    'ExcelChangeLine designed to hold data for a single object that is
    ' to have a single parameter changed. There will be many of these. If
    ' algorithms are built against ADB data rather than cad data them some
    ' of this is not necessary. The entire series of lines all for the same
    ' parameter for the same object type (pipe or junction) is used to
    ' build the Array of ExcelObjectChangeStructure. This array is then passed
    ' one object per call to the code the does the actual change.

    Private Structure ExcelChangeLine
        ''' <summary>
        ''' ObjType and ObjID together identify the target. Because ChangeParamsEnum values overlap
        ''' between pipes and junctions, PrameterID must always be read in the light of ObjType.
        ''' </summary>
        Dim ObjType As objtypesEnum
        Dim ObjID As Integer
        Dim PrameterID As COMPDATA.ChangeParamsEnum
        Dim ChangeCode As ChangeCodeEnum
        Dim NewSingleParam As Single
        Dim NewIntParam As Integer
        Dim NewStringParam As String
        Dim ScenarioPath As String
        Dim ScenarioIndex As Integer
        Dim ChangeValueAsString As String
        ''' <summary>
        ''' Starts as chngerrNone because the enum's zero member is the default value of any new
        ''' line.
        ''' </summary>
        Dim ErrorFlag As ChangeObjErrorEnum
        Dim ExcelErrorString As String
        Dim RowNum As Integer
    End Structure

    ''' <summary>
    ''' Settings for pulsation analysis. Initialize does nothing here, so DataTableForPFA stays
    ''' Nothing until InitializeDataTable or CopyMeFrom creates it.
    ''' </summary>
    Public Structure PFAParamsStruct
        Dim PFAPulseLocationTag As Integer
        Dim PFAPulseLocationJctIndex As Integer
        Dim PFAPulseStartTime As Single
        Dim PFAPulseStartTimeUnits As String
        Dim PFAPulseMagnitudeType As Integer
        Dim PFAUserPulseMagnitudeValue As Single
        Dim PFAPulseMagnitudeUnits As String
        Dim PFAPulseMagnitudeValue As Single
        Dim PFAPulseSource As PFAPulseSourceEnum
        Dim PFAPumpNumHeads As Integer
        Dim PFAPumpSpeed As Single
        Dim PFAPumpSpeedBuffer As Single
        Dim PFAUseFiltering As Boolean
        Dim PFAFilterType As Integer
        Dim PFAFilterOrder As Integer
        Dim PFAFilterRipple As Single
        Dim PFACutoffFequencyType As pfacutofftypeEnum
        Dim PFACutoffFrequency As Single
        Dim PFAPumpMinRPM As Single
        Dim PFAPumpMinRPMUnits As String
        Dim PFAPumpBore As Single
        Dim PFAPumpBoreUnits As String
        Dim PFAPumpStroke As Single
        Dim PFAPumpStrokeUnits As String
        Dim PFAPumpRodLength As Single
        Dim PFAPumpRodLengthUnits As String
        Dim PFAPumpClearance As Single
        Dim PFAPumpClearanceUnits As String
        Dim PFAPumpSuctionPress As Single
        Dim PFAPumpSuctionPressUnits As String
        Dim PFAPumpDischargePress As Single
        Dim PFAPumpDischargePressUnits As String
        Dim PFAPhaseLag As Single
        Dim PFAScenarioRPM As Single
        Dim PFAScenarioFreq As Single
        Dim DataTableForPFA As System.Data.DataTable
        Dim PFAGraphFrequencyResolution As String
        Dim PFASteadyStatePulsationTolerance As Single
        Dim PFAStepsToEliminateWHTransients As Integer

        Friend Sub Initialize()
        End Sub

        ''' <summary>
        ''' On the first call it builds an empty table with eight columns, in the order Frequency,
        ''' Pump Speed, User Selected, Row, Column, Pipe, Section and Point Index. Later calls keep
        ''' that schema and only remove the rows, so calling it twice leaves the same columns and no
        ''' data.
        ''' </summary>
        Friend Sub InitializeDataTable()
            If DataTableForPFA Is Nothing Then
                Dim FreqColumn As New DataColumn("Frequency", GetType(Double))
                Dim PumpSpeedRPMColumn As New DataColumn("Pump Speed", GetType(Double))
                Dim UserChoseColumn As New DataColumn("User Selected", GetType(Boolean))
                Dim RowNumColumn As New DataColumn("Row", GetType(Integer))
                Dim ColNumColumn As New DataColumn("Column", GetType(Integer))
                Dim PipeNumColumn As New DataColumn("Pipe", GetType(Integer))
                Dim SectionNumColumn As New DataColumn("Section", GetType(Integer))
                Dim PointIndexColumn As New DataColumn("Point Index", GetType(Integer))
                DataTableForPFA = New System.Data.DataTable
                DataTableForPFA.Columns.Add(FreqColumn)
                DataTableForPFA.Columns.Add(PumpSpeedRPMColumn)
                DataTableForPFA.Columns.Add(UserChoseColumn)
                DataTableForPFA.Columns.Add(RowNumColumn)
                DataTableForPFA.Columns.Add(ColNumColumn)
                DataTableForPFA.Columns.Add(PipeNumColumn)
                DataTableForPFA.Columns.Add(SectionNumColumn)
                DataTableForPFA.Columns.Add(PointIndexColumn)
            Else
                ' Clear empties the existing DataTable instance in place. Any other struct copy
                ' that holds the same table reference sees the rows disappear as well.
                DataTableForPFA.Clear()
            End If

        End Sub

        ''' <summary>
        ''' InitializeDataTable runs first, and then the table is replaced by a copy of the source
        ''' table, so only its side effect of clearing an existing shared instance remains. The
        ''' source's DataTableForPFA must not be Nothing, because Copy is called on it and would
        ''' throw NullReferenceException.
        ''' </summary>
        Friend Sub CopyMeFrom(ByRef OtherPFAParamStruct As PFAParamsStruct)
            InitializeDataTable()
            Me.PFAPulseLocationTag = OtherPFAParamStruct.PFAPulseLocationTag
            Me.PFAPulseLocationJctIndex = OtherPFAParamStruct.PFAPulseLocationJctIndex
            Me.PFAPulseStartTime = OtherPFAParamStruct.PFAPulseStartTime
            Me.PFAPulseStartTimeUnits = OtherPFAParamStruct.PFAPulseStartTimeUnits
            Me.PFAPulseMagnitudeType = OtherPFAParamStruct.PFAPulseMagnitudeType
            Me.PFAUserPulseMagnitudeValue = OtherPFAParamStruct.PFAUserPulseMagnitudeValue
            Me.PFAPulseMagnitudeUnits = OtherPFAParamStruct.PFAPulseMagnitudeUnits
            Me.PFAPulseMagnitudeValue = OtherPFAParamStruct.PFAPulseMagnitudeValue
            Me.PFAPulseSource = OtherPFAParamStruct.PFAPulseSource
            Me.PFAPumpNumHeads = OtherPFAParamStruct.PFAPumpNumHeads
            Me.PFAPumpSpeed = OtherPFAParamStruct.PFAPumpSpeed
            Me.PFAPumpSpeedBuffer = OtherPFAParamStruct.PFAPumpSpeedBuffer
            Me.PFAUseFiltering = OtherPFAParamStruct.PFAUseFiltering
            Me.PFAFilterType = OtherPFAParamStruct.PFAFilterType
            Me.PFAFilterOrder = OtherPFAParamStruct.PFAFilterOrder
            Me.PFAFilterRipple = OtherPFAParamStruct.PFAFilterRipple
            Me.PFACutoffFequencyType = OtherPFAParamStruct.PFACutoffFequencyType
            Me.PFACutoffFrequency = OtherPFAParamStruct.PFACutoffFrequency
            Me.PFAPumpMinRPM = OtherPFAParamStruct.PFAPumpMinRPM
            Me.PFAPumpMinRPMUnits = OtherPFAParamStruct.PFAPumpMinRPMUnits
            Me.PFAPumpBore = OtherPFAParamStruct.PFAPumpBore
            Me.PFAPumpBoreUnits = OtherPFAParamStruct.PFAPumpBoreUnits
            Me.PFAPumpStroke = OtherPFAParamStruct.PFAPumpStroke
            Me.PFAPumpStrokeUnits = OtherPFAParamStruct.PFAPumpStrokeUnits
            Me.PFAPumpRodLength = OtherPFAParamStruct.PFAPumpRodLength
            Me.PFAPumpRodLengthUnits = OtherPFAParamStruct.PFAPumpRodLengthUnits
            Me.PFAPumpClearance = OtherPFAParamStruct.PFAPumpClearance
            Me.PFAPumpClearanceUnits = OtherPFAParamStruct.PFAPumpClearanceUnits
            Me.PFAPumpSuctionPress = OtherPFAParamStruct.PFAPumpSuctionPress
            Me.PFAPumpSuctionPressUnits = OtherPFAParamStruct.PFAPumpSuctionPressUnits
            Me.PFAPumpDischargePress = OtherPFAParamStruct.PFAPumpDischargePress
            Me.PFAPumpDischargePressUnits = OtherPFAParamStruct.PFAPumpDischargePressUnits
            Me.PFAPhaseLag = OtherPFAParamStruct.PFAPhaseLag
            Me.PFASteadyStatePulsationTolerance = OtherPFAParamStruct.PFASteadyStatePulsationTolerance
            Me.PFAStepsToEliminateWHTransients = OtherPFAParamStruct.PFAStepsToEliminateWHTransients
            Me.PFAScenarioRPM = OtherPFAParamStruct.PFAScenarioRPM
            Me.PFAScenarioFreq = OtherPFAParamStruct.PFAScenarioFreq
            ' DataTable.Copy duplicates both the schema and the rows, which gives this structure a
            ' table of its own. AcceptChanges then commits them, so every copied row is Unchanged
            ' instead of carrying the source's Added or Modified state.
            Me.DataTableForPFA = OtherPFAParamStruct.DataTableForPFA.Copy()
            Me.DataTableForPFA.AcceptChanges()

            Me.PFAGraphFrequencyResolution = OtherPFAParamStruct.PFAGraphFrequencyResolution

        End Sub


    End Structure

    Partial Public Structure TransientControlStyle

        ''' <summary>
        ''' Selects which group of transient settings GetTransientControlParameterValue describes.
        ''' TransCtrlIDAdvanced has no Case of its own there, so it returns Nothing.
        ''' </summary>
        Friend Enum TransientControlParameterID
            TransCtrlIDTimeDuration = 1
            TransCtrlIDFiniteTankSettings = 2
            TransCtrlIDCavitationSettings = 3
            TransCtrlIDArtificialTransientSettings = 4
            TransCtrlIDVariableResistance = 5
            TransCtrlIDThreading = 6
            TransCtrlIDAdvanced = 7

        End Enum

        ''' <summary>
        ''' Returns display text for one settings group, with lines joined by vbCrLf. The return is
        ''' Nothing for groups or field values that no branch handles. When iScenario is positive,
        ''' the time step line comes from that scenario's sectioning properties instead of this
        ''' structure's TimeStep.
        ''' </summary>
        Friend Function GetTransientControlParameterValue( _
            ByVal TransCtrlID As TransientControlParameterID, _
            Optional ByVal iScenario As Integer = 0) As Object

            ' These locals start as Nothing. In VB the & operator treats Nothing as an empty
            ' string, so the first append in each branch begins from "".
            Dim sSummary As String
            Dim sString As String
            Dim sConcat As String
            Dim sString2 As String

            Select Case TransCtrlID
                Case TransientControlParameterID.TransCtrlIDTimeDuration
                    ' When UnitsExist rejects TimeUnits, all four lines read Undefined. Otherwise,
                    ' for example with StartTime 0, StopTime 5 and TimeUnits "s", the first two
                    ' lines are "Start Time = 0 s" and "Stop Time = 5 s".
                    If UnitsExist(Me.TimeUnits) Then
                        sString = sString & "Start Time = " & Me.StartTime & " " & Me.TimeUnits
                        sString = sString & vbCrLf & "Stop Time = " & Me.StopTime & " " & Me.TimeUnits

                        ' The If operator evaluates only the chosen branch. With the default
                        ' iScenario of 0, the scenario manager is never touched and the line uses
                        ' TimeStep with TimeStepUnits. Those units can differ from the TimeUnits
                        ' used for the start and stop times.
                        sString = sString & vbCrLf & "Time Step = " _
                            & If(iScenario > 0, ScenarioMgr.Scenario(iScenario).GetScenarioSectioningProps.GetSectioningParameterValue(SectioningProperties.SectioningParameterID.SectioningIDTimeStep), _
                                Me.TimeStep & " " & Me.TimeStepUnits)

                        sString = sString & vbCrLf & "Total Time Steps = " & Me.TotalTimeSteps

                    Else
                        sString = sString & "Start Time = " & "Undefined"
                        sString = sString & vbCrLf & "Stop Time = " & "Undefined"
                        sString = sString & vbCrLf & "Time Step = " & "Undefined"
                        sString = sString & vbCrLf & "Total Time Steps = " & "Undefined"
                    End If

                    sSummary = sString

                Case TransientControlParameterID.TransCtrlIDFiniteTankSettings
                    ' DifferenceMethod 0 produces a single phrase. Any other value lists four
                    ' tolerance lines.
                    If Me.DifferenceMethod = 0 Then
                        sSummary = "Forward Difference"
                    Else
                        ' A value of zero or less shows as Undefined. For example,
                        ' RelativeTolerance 0 gives "Relative = Undefined", while 0.001 gives
                        ' "Relative = 0.001".
                        sConcat = sConcat & "Relative = " & If(Me.RelativeTolerance > 0, Me.RelativeTolerance, "Undefined")
                        ' The absolute tolerance depends on its unit string rather than on its
                        ' sign. With no valid units the line says Undefined even when a number is
                        ' stored.
                        sConcat = sConcat & vbCrLf & "Absolute = " & If(UnitsExist(Me.AbsoluteToleranceUnits), Me.AbsoluteTolerance & " " & Me.AbsoluteToleranceUnits, "Undefined")
                        sConcat = sConcat & vbCrLf & "Relaxation = " & If(Me.Relaxation > 0, Me.Relaxation, "Undefined")
                        sConcat = sConcat & vbCrLf & "Maximum = " & If(Me.MaxIterations > 0, Me.MaxIterations, "Undefined")
                        sSummary = sConcat
                    End If
                Case TransientControlParameterID.TransCtrlIDCavitationSettings
                    ' Only models 0, 1 and 2 are handled. Any other CavitationModel value matches
                    ' no branch and leaves sSummary Nothing.
                    If Me.CavitationModel = 0 Then
                        sSummary = "Not Modeled"
                    ElseIf Me.CavitationModel = 1 Then
                        sConcat = "Discrete Vapor Cavity Model"
                        sConcat = sConcat & vbCrLf & "Psi = " & Me.PSI
                        sSummary = sConcat
                    ElseIf Me.CavitationModel = 2 Then
                        sString2 = "Discrete Gas Cavity Model"
                        sString2 = sString2 & vbCrLf & "Psi = " & Me.PSI
                        sString2 = sString2 & vbCrLf & "Initial Void Fraction = " & Me.VoidFraction
                        sString2 = sString2 & vbCrLf & "Void Fraction Reference Pressure = " & Me.VoidFractionReferencePressure & " " & Me.VoidFractionReferencePressureUnits

                        sSummary = sString2

                    End If

                Case TransientControlParameterID.TransCtrlIDArtificialTransientSettings
                    ' Any nonzero StopOnArtificialTransient reads as Yes.
                    ' ArtificialTransientCriteria is shown with a percent sign appended, so a
                    ' value of 5 displays as "Criteria = 5%".
                    sConcat = "Stop Run if Artificial Transient is Detected = " & If(Me.StopOnArtificialTransient <> 0, "Yes", "No")
                    sConcat = sConcat & vbCrLf & "Criteria = " & Me.ArtificialTransientCriteria & "%"
                    sConcat = sConcat & vbCrLf & "Ignore Flows Less Than " & Me.ArtificialTransientMinFlowCriteria & " " & Me.ArtificialTransientMinFlowCriteriaUnits

                    sSummary = sConcat

                Case TransientControlParameterID.TransCtrlIDVariableResistance

                    ' Only the Constant, TV_Simple and TV_Brunone members are matched. Any other
                    ' TransientFrictionModel value returns Nothing.
                    If Me.TransientFrictionModel = GlobalMod.transientFrictionModelEnum.Constant Then
                        sSummary = "Constant"
                    ElseIf Me.TransientFrictionModel = GlobalMod.transientFrictionModelEnum.TV_Simple Then
                        sSummary = "Time Varying - Simple"
                    ElseIf Me.TransientFrictionModel = GlobalMod.transientFrictionModelEnum.TV_Brunone Then
                        sSummary = "Time Varying - Advanced - Unsteady Brunone"
                    End If

                Case TransientControlParameterID.TransCtrlIDThreading

                    ' Any nonzero UseThreads displays as Automatic, and zero displays as None.
                    sSummary = If(Me.UseThreads <> 0, "Automatic", "None")

                ' Reached by TransCtrlIDAdvanced and by any integer cast to the enum that is not
                ' one of its members.
                Case Else

                    sSummary = Nothing

            End Select

            ' Returns the summary by assigning to the function name, so a branch that never set
            ' sSummary returns Nothing.
            GetTransientControlParameterValue = sSummary

        End Function

    End Structure



End Module
