Option Strict Off
Option Explicit On

Imports System.Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
''' <summary>
''' The type data of one known-flow junction; the owning CJctCommon exposes it as JFlowKnown (see
''' CopyJctTypeFrom), and this object reaches back to its owner through ParentJctIndex into JctObj.
''' Option Strict Off above lets Integer flags be tested directly in If and mixed with Boolean in
''' And/Or, which several methods here rely on.
''' </summary>
Friend Class CJctFlowKnown

    'this class holds the properties and methods for flowknown junction type

    Public FlowType As Integer '0 = VFR, 1 = MFR, None= Undefined
    ''' <summary>
    ''' Held in FlowUnits. ChangeJctSpecificParams accepts only values above zero, and
    ''' TransferSolverValuesToUser can temporarily replace it with a solver result, keeping the user
    ''' value in mvarStoredFlow.
    ''' </summary>
    Public Flow As Single
    ''' <summary>
    ''' InitializeJctType sets "None"; UnitsExist(FlowUnits) decides whether the flow is shown, sent
    ''' to the solver and counted as defined by JctPropertiesOK, and transient tables with absolute
    ''' values must carry these exact units.
    ''' </summary>
    Public FlowUnits As String
    ''' <summary>
    ''' Compared with LIQPOS_INFLOW and LIQPOS_OUTFLOW elsewhere; JctConnectionsOK may rewrite it to
    ''' match the sign of the connected pipe number, and a value of 1 negates the transient solver
    ''' result in GetSolverValueInUserUnits.
    ''' </summary>
    Public Position As Integer '0 = inflow, 1=outflow, 2 = bidirectional,None = Undefined

    'Add properties that can be set for dual criteria transients
    Public Temperature As Single
    Public TemperatureUnits As String
    ''' <summary>
    ''' Displays show the value only when it is above zero; zero or a negative value is shown as
    ''' "0".
    ''' </summary>
    Public LossValue As Single
    ''' <summary>
    ''' ParseJctTypeData passes it through AddFluidComma and BuildJctTypeData through
    ''' RemoveFluidComma, the same pair used for JctCostDBDesc, so the two calls need to stay
    ''' matched for a saved name to read back unchanged.
    ''' </summary>
    Public FluidName As String

    'Add properties for slurry flow
    Public SlurryFlowType As Integer  '0=Mass,1=Standard

    ''' <summary>
    ''' Item IDs shared by the bulk-edit grid (as RowData), the model-data column list in
    ''' mvarMDParameters, the parameter dictionary and ConvertI4MDParam, so changing a number
    ''' changes which item an existing ID list or grid row selects.
    ''' </summary>
    Private Enum jctflowknownlistItems
        jctflowknownlistSpecialCondition = 101
        jctflowknownlistPosition = 102
        jctflowknownlistFlow = 103
        jctflowknownlistTemperature = 104
        jctflowknownlistLossValue = 105
        jctflowknownlistFluid = 106
        jctflowknownlistOptFlag = 107
        jctflowknownlistCostDBDesc = 108
        jctflowknownlistFirstTransientData = 109
        jctflowknownlistSecondTransientData = 110
        jctflowknownlistPctValues = 111
        jctflowknownlistTransientSpecialCondition = 112
        jctflowknownlistRepeatTransient = 113
        jctflowknownlistAbsoluteTime = 114
        jctflowknownlistFirstEvent = 115
        jctflowknownlistSecondEvent = 116
        jctflowknownlistPeriodic = 117
        ''' <summary>
        ''' Referenced by this exact spelling in CopyJctTypeDataFromGrid and LoadJctTypeMDHeader.
        ''' </summary>
        jctflowknownlidtChoppedSine = 118
        jctflowknownlistFrequency = 119
        jctflowknownlistAmplitude = 120
        jctflowknownlistReferencePressure = 121
    End Enum

    'junction optimization flag. 0 = no opt, 2 = cost only,3= optimize, 4 = Done, 5 = at lower bound when cost used in sizing
    Private mvarOptimizeFlag As Integer

    'Add property to allow update of junction cost database if there was a .db file name in a previous .trv file
    'Moved conversion to Legacy substitution
    Public JctCostDBDesc As String

    'TRANSIENT OPTION DATA
    Private mvarTransientData(1) As CRawDataSet '2 lines for now, 10 after dual criteria implemented
    ''' <summary>
    ''' No bounds check, so Index must be 0 or 1. The setter stores the reference it is given,
    ''' whereas CopyJctTypeFrom and CopyJctTypeDataFromGrid copy contents into the object this class
    ''' already holds.
    ''' </summary>
    Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            TransientData = mvarTransientData(Index)
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' 0 means the transient values are absolute flows in FlowUnits; other values are treated as
    ''' percent of steady state, and SteadyTransientConsistent then compares against 100. The
    ''' model-data grid labels its column "Absolute Transient Data", so it shows "Yes" for 0.
    ''' </summary>
    Public PctDependentValues As Integer
    'Add this property to give all objects transient flags (from .Net)
    Private mvarTransientSpecialCondition As Integer
    ''' <summary>
    ''' The setter pushes the value to the owning junction in JctObj when ParentJctIndex is above 0,
    ''' so every write through this property, including those in ParseJctTypeData and
    ''' InitializeJctType, also changes the parent; with ParentJctIndex 0 only this object changes.
    ''' Values handled by the displays are -1, 0, 1 and 2.
    ''' </summary>
    Public Property TransientSpecialCondition() As Integer
        Get
            Return mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property
    Public Property OptimizeFlag() As Integer
        Get
            Return mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as Integer while the property exposes Boolean: CInt(True) is -1 in VB, so setting
    ''' True stores -1, the getter reads any nonzero value as True, and BuildJctTypeData writes the
    ''' raw integer, e.g. "-1".
    ''' </summary>
    Private mvarRepeatTransient(1) As Integer
    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = mvarRepeatTransient(Index) <> 0
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = CInt(Value)
        End Set
    End Property
    ''' <summary>
    ''' 0 starts the transient at the simulation start time, 1 on a single event, 2 and 3 on dual
    ''' events (cyclic and sequential, per the display labels); values of 2 or more bring the second
    ''' event and second table into checks and displays.
    ''' </summary>
    Public AbsoluteTime As Integer
    'Dual Criteria Transient Data
    Private mvarEventParameter(1) As Integer
    Private mvarEventOperator(1) As Integer
    Private mvarEventValue(1) As Single
    Private mvarEventValueUnits(1) As String
    Private mvarEventFirstLocation(1) As Integer
    Private mvarEventFirstObject(1) As Integer
    Private mvarEventSecondLocation(1) As Integer
    Private mvarEventSecondObject(1) As Integer

    ''' <summary>
    ''' These indexed properties, like the ones below, do no bounds check; Index must be 0 or 1.
    ''' </summary>
    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventParameter(Index) = Value
        End Set
    End Property
    Public Property EventOperator(ByVal Index As Integer) As Integer
        Get
            EventOperator = mvarEventOperator(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventOperator(Index) = Value
        End Set
    End Property
    Public Property EventValue(ByVal Index As Integer) As Single
        Get
            EventValue = mvarEventValue(Index)
        End Get
        Set(ByVal Value As Single)
            mvarEventValue(Index) = Value
        End Set
    End Property
    Public Property EventValueUnits(ByVal Index As Integer) As String
        Get
            EventValueUnits = mvarEventValueUnits(Index)
        End Get
        Set(ByVal Value As String)
            mvarEventValueUnits(Index) = Value
        End Set
    End Property
    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstLocation(Index) = Value
        End Set
    End Property
    Public Property EventFirstObject(ByVal Index As Integer) As Integer
        Get
            EventFirstObject = mvarEventFirstObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObject(Index) = Value
        End Set
    End Property
    Public Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondLocation(Index) = Value
        End Set
    End Property
    Public Property EventSecondObject(ByVal Index As Integer) As Integer
        Get
            EventSecondObject = mvarEventSecondObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObject(Index) = Value
        End Set
    End Property

    'Array Indices in main model to reduce look-ups
    Private mvarEventFirstObjectIndex(1) As Integer
    Private mvarEventSecondObjectIndex(1) As Integer
    Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObjectIndex(Index) = Value
        End Set
    End Property
    Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObjectIndex(Index) = Value
        End Set
    End Property


    'new transient input
    Public Periodic As Integer
    Public ChoppedSine As Integer
    Public Frequency As Single
    Public Amplitude As Single
    Public AmplitudeUnits As String

    'new reference pressure elements
    Public UseReferencePressure As Integer
    Public ReferencePressureType As Integer
    Public ReferencePressure As Single
    Public ReferencePressureUnits As String

    'MODEL DATA VARIABLES
    Private mvarNumMDParameters As Integer
    ''' <summary>
    ''' A 1-based list of item IDs with mvarNumMDParameters entries; every loop here starts at 1, so
    ''' slot 0 left by ReDim is not read.
    ''' </summary>
    Private mvarMDParameters() As Integer
    'used when editing multiple jcts or pipes
    Private mvarMDStore As CDynArray
    Public ReferencePressurePSIA As Single

    'junction type settings
    Public JctHasPipeValues As Boolean
    Public JctHasRestrictedArea As Boolean
    Public JctHasConstraints As Boolean
    Public JctHasEvents As Boolean
    Public JctHasCostData As Boolean
    Public JctSupportsSpecialCondition As Boolean
    Public JctSupportsTransientData As Boolean
    Public JctSupportsTransientDataInOutfile As Boolean
    Public JctSupportsReferencePressure As Boolean
    Public JctDirectionalType As Boolean
    Public NumTransientDataTypes As Integer
    Public NumTransientOutput As Integer
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    ''' <summary>
    ''' Index into JctObj of the owning junction, used for error messages, the transient text title,
    ''' the special-condition mirror and solver setup; the value 0 makes the
    ''' TransientSpecialCondition setter skip the parent.
    ''' </summary>
    Public ParentJctIndex As Integer
    Public NumJctTypePipes As Integer
    ''' <summary>
    ''' Set to 1 in Class_Initialize_Renamed and handed out by InitializeJctType; JctConnectionsOK
    ''' likewise requires exactly one connected pipe.
    ''' </summary>
    Private mvarMaxNumPipes As Integer
    ''' <summary>
    ''' Set by FillJctTypePopUp to the number of filled entries in the array it returns, which are
    ''' indices 1 to this count.
    ''' </summary>
    Public NumJctTypePopUpLines As Integer
    ''' <summary>
    ''' mvarStoredFlow and mvarStoredTemperature keep the user values while
    ''' TransferSolverValuesToUser shows solver results, and are copied back when it is called with
    ''' ResetFlag.
    ''' </summary>
    Private mvarStoredFlow As Single
    Private mvarStoredElevation As Single
    Private mvarStoredTemperature As Single
    ''' <summary>
    ''' Count of entries in mvarPropDefString and mvarPropDefStatus (1-based).
    ''' GetPropertyDefinedString with PrevLineNumber -2 zeroes it and allocates indices 0 to 10;
    ''' JctConnectionsOK and JctPropertiesOK then append without resizing, so that reset has to come
    ''' before them.
    ''' </summary>
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer

    'solver data
    Public TransientExists As Boolean
    ''' <summary>
    ''' In lbm/s: SetupInitialSolverData sets it for mass flow with units and forces 0 for a closed
    ''' junction; in other cases it keeps its earlier value.
    ''' </summary>
    Public SteadyFlow As Single
    ''' <summary>
    ''' InitializeJctType sets 1 and SetupInitialSolverData replaces it with the result of
    ''' GetSlurryFlowMultiplier before FlowSolver is formed.
    ''' </summary>
    Public SlurryFlowMultiplier As Single
    Public AmplitudeSolver As Single
    Public ResistanceDataExists As Boolean
    Private mvarResistance As Single
    Public FlowSolver As Double
    Public TemperatureSolver As Double
    Public StartIndex As Integer
    Public InfinitePipeCavitationReached As Boolean
    Public HeatType As Integer

    Private mvarDataOrigin(20) As String
    Private mvarDataOriginDisplay(20) As String

    Public ReadOnly Property Resistance() As Single
        Get
            Resistance = mvarResistance
        End Get
    End Property

    ''' <summary>
    ''' Undo for bulk editing: for each grid row whose column-1 box is checked, copies the fields
    ''' named by that row's item ID from SourceJct.JFlowKnown into this object, leaving unchecked
    ''' rows' fields as they are. Returns True when a transient table was refused because its units
    ''' clash with this object's FlowUnits, after adding three lines to the parent's error list. Row
    ''' IDs with no case here, such as special condition, sizing level, cost database and percent
    ''' values, copy nothing.
    ''' </summary>
    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1FlexGridClassic) As Boolean

        'This is called when an undo is requested
        'This takes the previous grid values and copies them into the UI
        'NOTE - this also needs to check the update flag for each grid entry
        'so that unselected data is not copied when bulk editing multiple objects


        Dim TempJct As CJctFlowKnown

        ' With EXE_Mode set, any runtime error resumes at the next statement, so one bad row does
        ' not stop the loop; outside EXE_Mode errors reach the caller.
        If EXE_Mode Then On Error Resume Next

        CopyJctTypeDataFromGrid = False

        ' TempJct refers to the source junction's own object; it is only read, and the reference
        ' is dropped at the end.
        TempJct = SourceJct.JFlowKnown

        Dim I As Integer

        'first populate the output grid with current data
        For I = 0 To GEGrid.Rows - 1
            ' Only checked rows count, which keeps fields the user did not select out of a bulk
            ' undo.
            If GEGrid.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked Then
                Select Case GEGrid.RowData(I)
                    Case jctflowknownlistItems.jctflowknownlistPosition
                        Position = TempJct.Position
                    Case jctflowknownlistItems.jctflowknownlistFluid
                        FluidName = TempJct.FluidName
                    Case jctflowknownlistItems.jctflowknownlistFlow
                        FlowType = TempJct.FlowType
                        Flow = TempJct.Flow
                        FlowUnits = TempJct.FlowUnits
                        SlurryFlowType = TempJct.SlurryFlowType
                    Case jctflowknownlistItems.jctflowknownlistTemperature
                        Temperature = TempJct.Temperature
                        TemperatureUnits = TempJct.TemperatureUnits
                    Case jctflowknownlistItems.jctflowknownlistLossValue
                        LossValue = TempJct.LossValue
                    Case jctflowknownlistItems.jctflowknownlistFirstTransientData
                        ' VB And does not short-circuit, but both tests are plain string compares.
                        ' The table is refused only if its units differ from this object's
                        ' FlowUnits and are not "Percent": with FlowUnits "kg/s", a table in
                        ' "lbm/sec" is refused, one in "Percent" or "kg/s" is accepted.
                        If Not (FlowUnits = TempJct.TransientData(0).YUnits(1)) And Not TempJct.TransientData(0).YUnits(1) = "Percent" Then
                            'error
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & TempJct.TransientData(0).YUnits(1) & ") do not match original Flow Specification units (" & FlowUnits & ").")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Flow Specification units")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Flow Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Flow Specification.")
                            CopyJctTypeDataFromGrid = True
                        Else
                            ' Clears the slot to an empty single-group table with preferred time X
                            ' units before CopyMeFrom brings in the source table;
                            ' PctDependentValues follows the table because it decides how the Y
                            ' values are read.
                            ClearAllTransientData(0, , 1)
                            mvarTransientData(0).CopyMeFrom(TempJct.TransientData(0))
                            PctDependentValues = TempJct.PctDependentValues
                        End If
                    Case jctflowknownlistItems.jctflowknownlistSecondTransientData
                        If Not (FlowUnits = TempJct.TransientData(1).YUnits(1)) And Not TempJct.TransientData(1).YUnits(1) = "Percent" Then
                            'error
                            JctObj(ParentJctIndex).AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & TempJct.TransientData(1).YUnits(1) & ") do not match original Flow Specification units (" & FlowUnits & ").")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Flow Specification units")
                            JctObj(ParentJctIndex).AddStringToErrorArray("  -- on the Flow Model tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Flow Specification.")
                            CopyJctTypeDataFromGrid = True
                        Else
                            ClearAllTransientData(1, , 1)
                            mvarTransientData(1).CopyMeFrom(TempJct.TransientData(1))
                            PctDependentValues = TempJct.PctDependentValues
                        End If

                    Case jctflowknownlistItems.jctflowknownlistTransientSpecialCondition
                        ' Going through the property also updates the owning junction in JctObj.
                        TransientSpecialCondition = TempJct.TransientSpecialCondition
                    Case jctflowknownlistItems.jctflowknownlistRepeatTransient
                        ' One grid row carries both repeat flags.
                        RepeatTransient(0) = TempJct.RepeatTransient(0)
                        RepeatTransient(1) = TempJct.RepeatTransient(1)
                    Case jctflowknownlistItems.jctflowknownlistAbsoluteTime
                        AbsoluteTime = TempJct.AbsoluteTime
                    Case jctflowknownlistItems.jctflowknownlistFirstEvent
                        EventParameter(0) = TempJct.EventParameter(0)
                        EventOperator(0) = TempJct.EventOperator(0)
                        EventValue(0) = TempJct.EventValue(0)
                        EventValueUnits(0) = TempJct.EventValueUnits(0)
                        EventFirstLocation(0) = TempJct.EventFirstLocation(0)
                        EventFirstObject(0) = TempJct.EventFirstObject(0)
                        EventSecondLocation(0) = TempJct.EventSecondLocation(0)
                        EventSecondObject(0) = TempJct.EventSecondObject(0)
                    Case jctflowknownlistItems.jctflowknownlistSecondEvent
                        EventParameter(1) = TempJct.EventParameter(1)
                        EventOperator(1) = TempJct.EventOperator(1)
                        EventValue(1) = TempJct.EventValue(1)
                        EventValueUnits(1) = TempJct.EventValueUnits(1)
                        EventFirstLocation(1) = TempJct.EventFirstLocation(1)
                        EventFirstObject(1) = TempJct.EventFirstObject(1)
                        EventSecondLocation(1) = TempJct.EventSecondLocation(1)
                        EventSecondObject(1) = TempJct.EventSecondObject(1)
                    Case jctflowknownlistItems.jctflowknownlistPeriodic
                        Periodic = TempJct.Periodic
                    Case jctflowknownlistItems.jctflowknownlidtChoppedSine
                        ChoppedSine = TempJct.ChoppedSine
                    Case jctflowknownlistItems.jctflowknownlistFrequency
                        Frequency = TempJct.Frequency
                    Case jctflowknownlistItems.jctflowknownlistAmplitude
                        Amplitude = TempJct.Amplitude
                        AmplitudeUnits = TempJct.AmplitudeUnits
                    Case jctflowknownlistItems.jctflowknownlistReferencePressure
                        UseReferencePressure = TempJct.UseReferencePressure
                        ReferencePressureType = TempJct.ReferencePressureType
                        ReferencePressure = TempJct.ReferencePressure
                        ReferencePressureUnits = TempJct.ReferencePressureUnits
                End Select
            End If
        Next I
        'now the frontend grid should be updated, and the UI is ready
        'to take the update flag into account for updating the values
        TempJct = Nothing
    End Function

    ''' <summary>
    ''' Fills the bulk-edit grid with this junction type's rows under "Flow Model", "Transient Data"
    ''' (only when ShowTransientFeatures) and "Optional", with the common junction rows inserted by
    ''' Parent.FillEditGridJctCommon. Each row's item ID is what CopyJctTypeDataFromGrid later
    ''' matches, so labels can change freely but IDs must stay aligned.
    ''' </summary>
    Public Function FillJctTypeGrid(ByRef GEGrid As C1FlexGridClassic, ByRef Parent As CJctCommon)

        'Add common grid fill subs
        'This fills the grid with junction type-specific head ID and
        'data for the Junction Edit tab with a listbox control

        Dim UnspecUnits As String = "Unspecified"

        Dim J As Integer
        Dim DataUsed As Boolean

        Dim HasHeader As Boolean

        If EXE_Mode Then On Error Resume Next

        'first remove changing Tank header
        With GEGrid
            ' Walks rows from last to first because RemoveItem shifts the rows after the removed
            ' one; going downward keeps every row still to be visited at its index. Column 3 rows
            ' titled "Inlet Elevation" are renamed to "Elevation" and "Outlet Elevation" rows are
            ' removed.
            For J = .Rows - 1 To 0 Step -1
                If .Cell(CellPropertySettings.flexcpText, J, 3) = "Inlet Elevation" Then
                    .TextMatrix(J, 3) = "Elevation"
                ElseIf .Cell(CellPropertySettings.flexcpText, J, 3) = "Outlet Elevation" Then
                    .RemoveItem(J)
                End If
            Next J
        End With


        'This first section is Flow Model

        HasHeader = AddCheckBoxGridHeaderSection(GEGrid, "Flow Model", 0, 0, False)

        ' A Position other than 0 or 1 adds no Flow Type row.
        If Position = 0 Then
            DataUsed = AddCheckBoxGridRow(GEGrid, "Flow Type", "Inflow", 0, jctflowknownlistItems.jctflowknownlistPosition, "", False, "")
        ElseIf Position = 1 Then
            DataUsed = AddCheckBoxGridRow(GEGrid, "Flow Type", "Outflow", 0, jctflowknownlistItems.jctflowknownlistPosition, "", False, "")
        End If

        If Not EmptyString(FluidName) Then
            DataUsed = AddCheckBoxGridRow(GEGrid, "Fluid", FluidName, 0, jctflowknownlistItems.jctflowknownlistFluid, "", False, "")
        Else
            DataUsed = AddCheckBoxGridRow(GEGrid, "Fluid", UnspecUnits, 0, jctflowknownlistItems.jctflowknownlistFluid, "", False, "")
        End If


        ' In settling slurry mode the label also names the slurry flow basis; without flow units
        ' the row reads "Unspecified".
        If UnitsExist(FlowUnits) Then
            If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                DataUsed = AddCheckBoxGridRow(GEGrid, "Flow Rate " & SlurryFlowText(SlurryFlowType), ToSTR(Flow) & " " & FlowUnits,
                                                      0, jctflowknownlistItems.jctflowknownlistFlow, "", False, "")
            Else
                DataUsed = AddCheckBoxGridRow(GEGrid, "Flow Rate", ToSTR(Flow) & " " & FlowUnits,
                                                      0, jctflowknownlistItems.jctflowknownlistFlow, "", False, "")
            End If
        Else
            DataUsed = AddCheckBoxGridRow(GEGrid, "Flow Rate", UnspecUnits, 0, jctflowknownlistItems.jctflowknownlistFlow, "", False, "")
        End If
        'flow type has no units
        'Temperature shows up only if it has units
        If UnitsExist(TemperatureUnits) Then
            DataUsed = AddCheckBoxGridRow(GEGrid, "Flow Temperature", ToSTR(Temperature) & " " & TemperatureUnits, 0,
                                                  jctflowknownlistItems.jctflowknownlistTemperature, "", False, "")
        ElseIf IsHeatTransferModeled() Then
            'always allow entry of temperature value so it doesn't disappear on screen
            'when it is entered
            DataUsed = AddCheckBoxGridRow(GEGrid, "Flow Temperature", UnspecUnits, 0, jctflowknownlistItems.jctflowknownlistTemperature, "", False, "")
        End If

        If ShowTransientFeatures() Then
            'transients may be specified in junction type header

            'transients
            HasHeader = AddCheckBoxGridHeaderSection(GEGrid, "Transient Data", 0, 0, False)

            'always show this for now
            If mvarEventParameter(0) < 0 Then
                DataUsed = AddCheckBoxGridRow(GEGrid, "First Event", "Undefined", 0, jctflowknownlistItems.jctflowknownlistFirstEvent, "", False, "")
            Else
                DataUsed = AddCheckBoxGridRow(GEGrid, "First Event", GetEventText(EventParameter(0), False), 0, jctflowknownlistItems.jctflowknownlistFirstEvent, "", False, "")
            End If

            If mvarEventParameter(1) < 0 Then
                DataUsed = AddCheckBoxGridRow(GEGrid, "Second Event", "Undefined", 0, jctflowknownlistItems.jctflowknownlistSecondEvent, "", False, "")
            Else
                DataUsed = AddCheckBoxGridRow(GEGrid, "Second Event", GetEventText(EventParameter(1), False), 0, jctflowknownlistItems.jctflowknownlistSecondEvent, "", False, "")
            End If

            ' An AbsoluteTime outside 0 to 3 adds no Transient Initiation row.
            Select Case AbsoluteTime
                Case 0
                    DataUsed = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Start Time", 0, jctflowknownlistItems.jctflowknownlistAbsoluteTime, "", False, "")
                Case 1
                    DataUsed = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Single Event", 0, jctflowknownlistItems.jctflowknownlistAbsoluteTime, "", False, "")
                Case 2
                    DataUsed = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, jctflowknownlistItems.jctflowknownlistAbsoluteTime, "", False, "")
                Case 3
                    DataUsed = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, jctflowknownlistItems.jctflowknownlistAbsoluteTime, "", False, "")
            End Select

            ' The row reports whether group 1 of the table varies rather than its point count.
            If mvarTransientData(0).YDataVaries(1) Then
                DataUsed = AddCheckBoxGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, jctflowknownlistItems.jctflowknownlistFirstTransientData, "", False, "")
            Else
                DataUsed = AddCheckBoxGridRow(GEGrid, "First Transient Data", "None", 0, jctflowknownlistItems.jctflowknownlistFirstTransientData, "", False, "")
            End If

            If mvarTransientData(1).YDataVaries(1) Then
                DataUsed = AddCheckBoxGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, jctflowknownlistItems.jctflowknownlistSecondTransientData, "", False, "")
            Else
                DataUsed = AddCheckBoxGridRow(GEGrid, "Second Transient Data", "None", 0, jctflowknownlistItems.jctflowknownlistSecondTransientData, "", False, "")
            End If
            ' Integer Or: with flags 0 and -1 the result is -1, which If treats as True, so "Yes"
            ' shows when either table repeats.
            If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                DataUsed = AddCheckBoxGridRow(GEGrid, "Repeat Transient", "Yes", 0, jctflowknownlistItems.jctflowknownlistRepeatTransient, "", False, "")
            Else
                DataUsed = AddCheckBoxGridRow(GEGrid, "Repeat Transient", "No", 0, jctflowknownlistItems.jctflowknownlistRepeatTransient, "", False, "")
            End If

            ' A schedule value (-1) or any other value outside 0 to 2 adds no row.
            Select Case TransientSpecialCondition
                Case 0

                    DataUsed = AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "None", 0, jctflowknownlistItems.jctflowknownlistTransientSpecialCondition, "", False, "")
                Case 1

                    DataUsed = AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, jctflowknownlistItems.jctflowknownlistTransientSpecialCondition, "", False, "")
                Case 2
                    DataUsed = AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "No Reflections (Infinite Pipe)", 0, jctflowknownlistItems.jctflowknownlistTransientSpecialCondition, "", False, "")

            End Select
        End If

        'junction-only fields
        HasHeader = AddCheckBoxGridHeaderSection(GEGrid, "Optional", 0, 0, False)

        Parent.FillEditGridJctCommon(GEGrid, Parent, False)

        ' Special Condition comes from the parent junction; only 0 and 1 produce a row.
        Select Case Parent.SpecialCondition
            Case 0
                DataUsed = AddCheckBoxGridRow(GEGrid, "Special Condition", "None", 0, jctflowknownlistItems.jctflowknownlistSpecialCondition, "", False, "")
            Case 1
                DataUsed = AddCheckBoxGridRow(GEGrid, "Special Condition", "Flow Off", 0, jctflowknownlistItems.jctflowknownlistSpecialCondition, "", False, "")
        End Select


        If LossValue > 0 Then
            DataUsed = AddCheckBoxGridRow(GEGrid, "Loss Factor", ToSTR(LossValue), 0, jctflowknownlistItems.jctflowknownlistLossValue, "", False, "")
        Else
            DataUsed = AddCheckBoxGridRow(GEGrid, "Loss Factor", "0", 0, jctflowknownlistItems.jctflowknownlistLossValue, "", False, "")
        End If


    End Function


    ''' <summary>
    ''' Stores a value the caller already has in solver units: parameter 0 goes to FlowSolver and 2
    ''' to TemperatureSolver. It acts only for the All and GSC value types, so an XTS request or any
    ''' other parameter number changes nothing.
    ''' </summary>
    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0.0#)

        If solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeAll _
        Or solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0
                    FlowSolver = ValueToSet
                Case 2
                    TemperatureSolver = ValueToSet
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Converts a solver value back to user units and also returns, through ByRef, the units
    ''' (ReturnUnits) and the raw solver value (SolverValue). Flow uses
    ''' Convert_from_lbm_s(FlowUnits) and only for mass flow, so with any other FlowType the result
    ''' stays 0; temperature uses ConvertTemperature into TemperatureUnits. ReturnUnits is emptied
    ''' first, so a case that sets nothing returns 0 with empty units.
    ''' </summary>
    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0.0#) As Single

        'this needs to be overridden by each flow object that sets solver values from inputs

        'XTS and GSC values are handled here, in internal units
        'GFX handled in the graphobject module using objects in internal units
        'user values are stored in SI units.

        'in this case, return the solver value in user units if defined, otherwise return solver value is SI units


        ReturnUnits = ""
        'must supply solver value

        Select Case solverValueType
            Case GlobalMod.solverValueTypeEnum.solverValueTypeXTS
                'transient values should not be adjusted for valid fluid areas
                If TransientExists Then
                    ' For the transient type the value is negated for outflow: with FlowSolver 2
                    ' and a conversion factor f, an outflow junction returns -2f and SolverValue
                    ' -2.
                    If FlowType = FLOWTYPEOPTION.flowtypeoptionMFR Then
                        SolverValue = FlowSolver
                        GetSolverValueInUserUnits = SolverValue * Convert_from_lbm_s(FlowUnits)
                    End If
                    If Position = 1 Then
                        GetSolverValueInUserUnits = -GetSolverValueInUserUnits
                        SolverValue = -SolverValue
                    End If
                    ReturnUnits = FlowUnits
                End If

            Case GlobalMod.solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case 0
                        If FlowType = FLOWTYPEOPTION.flowtypeoptionMFR Then
                            SolverValue = FlowSolver
                            GetSolverValueInUserUnits = SolverValue * Convert_from_lbm_s(FlowUnits)
                        End If
                        ReturnUnits = FlowUnits

                    Case 2
                        SolverValue = TemperatureSolver
                        ' This conversion uses the arguments of the one in SetupInitialSolverData
                        ' in reverse, so the two calls undo each other.
                        GetSolverValueInUserUnits = ConvertTemperature(SolverValue, "", TemperatureUnits)
                        ReturnUnits = TemperatureUnits
                End Select
        End Select
    End Function


    ''' <summary>
    ''' Prepares solver inputs. For transient XTS or WH runs it resets StartIndex and sets
    ''' TransientExists: any TransientSpecialCondition of 1 or more suppresses the transient,
    ''' otherwise only the first table's group 1 decides. Then mass flow is converted to lbm/s, a
    ''' closed parent forces 0, and the slurry multiplier is applied: Flow 10 with factor c and
    ''' multiplier 1 gives FlowSolver 10c.
    ''' </summary>
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)

        If SolverType = GlobalMod.analysisTypeEnum.analysisTypeTransientXTS _
        Or SolverType = GlobalMod.analysisTypeEnum.analysisTypeTransientWH Then

            StartIndex = 0

            If TransientSpecialCondition >= 1 Then
                TransientExists = False
            Else
                TransientExists = mvarTransientData(0).YDataVaries(1)
            End If
        End If
        FlowSolver = 0
        If UnitsExist(FlowUnits) Then
            Select Case FlowType
                Case FLOWTYPEOPTION.flowtypeoptionMFR
                    SteadyFlow = Flow * Convert_To_lbm_s(FlowUnits)
            End Select
        End If
        If JctObj(ParentJctIndex).SpecialCondition = LIQJCT_CLOSED Then
            SteadyFlow = 0
        End If
        ' The multiplier is computed for the junction's first (and only) connected pipe.
        SlurryFlowMultiplier = GetSlurryFlowMultiplier(ParentJctIndex, JctObj(ParentJctIndex).PipeIndex(1), SlurryFlowType, FlowType)
        FlowSolver = SteadyFlow * SlurryFlowMultiplier

        ' Without temperature units TemperatureSolver keeps its earlier value.
        If UnitsExist(TemperatureUnits) Then
            TemperatureSolver = ConvertTemperature(Temperature, TemperatureUnits, "")
        End If
    End Sub

    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

    End Sub

    ''' <summary>
    ''' Returns True unless the first transient table disagrees with the steady-state input, or a
    ''' repeat or percent setting cannot hold; ErrorMessage then explains the mismatch. It returns
    ''' True at once when flow units are missing, the first table has no points, transients are
    ''' hidden or the analysis is steady; those early returns leave ErrorMessage as passed in. Only
    ''' TransientSpecialCondition 0 is checked.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean

        Dim TransValue0 As Single, TransValueMax As Single
        Dim SteadyValue As Single, TransValue As Single
        Dim GoodFlag As Boolean
        Dim Time As Single
        GoodFlag = True

        'no need to check if units don't exist or no transient data
        If Not (UnitsExist(FlowUnits)) Or mvarTransientData(0).NumDataPoints = 0 Then Return GoodFlag
        'no need to check if not showing data
        If Not ShowTransientFeatures() Then Return GoodFlag
        If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then Return GoodFlag

        Dim SystemTransBad As Boolean

        ErrorMessage = ""
        If TransientSpecialCondition = 0 Then
            ' only checked for condition 0 (internal transient)


            'for condition -1 (schedule) should not check since transient data may be unrelated
            'to steady state value

            Select Case ParentObj.SpecialCondition
                ' A closed junction has a steady value of 0, whatever PctDependentValues holds.
                Case LIQJCT_CLOSED
                    SteadyValue = 0!
                Case Else
                    ' Absolute tables compare with Flow and must carry FlowUnits; percent tables
                    ' compare with 100.
                    Select Case PctDependentValues
                        Case 0
                            SteadyValue = Flow
                            If FlowUnits <> mvarTransientData(0).YUnits(1) Then
                                GoodFlag = False
                                ErrorMessage = "The units for assigned flow differ for the steady-state " & CommonStrings.AddParen(FlowUnits, False)
                                'Add Constants to make display more specific
                                ErrorMessage = ErrorMessage & " and transient data " & CommonStrings.AddParen(mvarTransientData(0).YUnits(1), False)
                                ErrorMessage = ErrorMessage & " for this assigned flow. Review the input in assigned flow junction window."

                                ' Exit Function returns the function's own value, which is never
                                ' assigned and so is False.
                                Exit Function
                            End If
                        Case Else
                            SteadyValue = 100

                    End Select
            End Select

            Select Case AbsoluteTime
                Case 0
                    ' Start time converted into the preferred time units, the ones
                    ' ClearAllTransientData assigns as the table's X units, so the table is read
                    ' at the simulation start. Steady 100 with a table starting at 50 percent
                    ' fails here.
                    Time = TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", ParameterData.PreferredUnits(24))
                    TransValue = mvarTransientData(0).GetInterpolatedValue(Time, 1, True, False, 0)

                    If Not NearRealNumbers(SteadyValue, TransValue, 0.999) Then
                        SystemTransBad = True
                    End If

                ' Event-started transients are compared at time 0 of the table, since they begin
                ' whenever the event occurs.
                Case Is >= 1
                    Time = 0
                    TransValue = mvarTransientData(0).GetInterpolatedValue(Time, 1, True, False, 0)
                    If Not NearRealNumbers(SteadyValue, TransValue, 0.999) Then
                        SystemTransBad = True
                    End If

            End Select

            ' The message depends on whether values are absolute or percent and whether the
            ' junction is closed; all variants get the "Inconsistent input." prefix.
            If SystemTransBad Then
                'Modified Error Message
                If PctDependentValues = 0 Then
                    If ParentObj.SpecialCondition = LIQJCT_CLOSED Then
                        ErrorMessage = "Steady-state flow is closed."
                    Else
                        ErrorMessage = "Steady-state flow is " & FormatStandard(SteadyValue, True) & "."
                    End If
                    ErrorMessage = ErrorMessage & vbNewLine & "Initial transient flow is " & FormatStandard(TransValue, True) & "."
                Else
                    If ParentObj.SpecialCondition = LIQJCT_CLOSED Then
                        ErrorMessage = "Steady-state branch is closed."
                        ErrorMessage = ErrorMessage & vbNewLine & "Initial transient flow percentage should be 0%."
                    Else
                        ErrorMessage = "Initial transient flow percentage should be 100%, but is specified as " & FormatStandard(TransValue, True) & "%."
                    End If
                End If

                ErrorMessage = "Inconsistent input." & vbNewLine & vbNewLine & ErrorMessage
                If AbsoluteTime = 0 Then
                    Time = TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", ParameterData.PreferredUnits(24))
                    ' Adds a note when the table's first time differs from a nonzero simulation
                    ' start: start 5 with a first point at 0 adds it, start 0 does not.
                    If Not (Time = mvarTransientData(0).XValue(1)) And Not (Time = 0) Then
                        ErrorMessage = ErrorMessage & vbNewLine & "Note: The junction transient start time (" & mvarTransientData(0).XValue(1).ToString & " " & ParameterData.PreferredUnits(24) & ") is different than simulation start time (" & Time.ToString & " " & ParameterData.PreferredUnits(24) & ")."
                    End If
                End If
            Else
                ' Reached only when the start values agree. The ElseIf chain checks at most one of
                ' three rules: the first table repeating, the second repeating in dual modes, or
                ' percent values on a closed junction.
                If RepeatTransient(0) Then
                    TransValue0 = mvarTransientData(0).YValue(1, 1)
                    ' For a repeating table the first and last points must match within
                    ' NearRealNumbers' 0.99999 criterion, e.g. 0 at the start and 0 at the end.
                    TransValueMax = mvarTransientData(0).YValue(mvarTransientData(0).NumDataPoints, 1)

                    'Check for repeated pattern attribute
                    If Not (NearRealNumbers(TransValue0, TransValueMax, 0.99999)) Then
                        SystemTransBad = True
                        ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                        ErrorMessage = ErrorMessage & vbNewLine
                        ErrorMessage = ErrorMessage & vbNewLine & "The first data point is " & FormatStandard(TransValue0, True) & "."
                        ErrorMessage = ErrorMessage & vbNewLine & "The last data point is " & FormatStandard(TransValueMax, True) & "."
                    End If
                ElseIf RepeatTransient(1) And AbsoluteTime >= 2 Then
                    TransValue0 = mvarTransientData(1).YValue(1, 1)
                    TransValueMax = mvarTransientData(1).YValue(mvarTransientData(1).NumDataPoints, 1)

                    'Check for repeated pattern attribute
                    If Not (NearRealNumbers(TransValue0, TransValueMax, 0.99999)) Then
                        SystemTransBad = True
                        ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
                        ErrorMessage = ErrorMessage & vbNewLine
                        ErrorMessage = ErrorMessage & vbNewLine & "The first data point is " & FormatStandard(TransValue0, True) & "."
                        ErrorMessage = ErrorMessage & vbNewLine & "The last data point is " & FormatStandard(TransValueMax, True) & "."
                    End If

                ElseIf PctDependentValues = 1 And ParentObj.SpecialCondition = LIQJCT_CLOSED Then
                    SystemTransBad = True
                    ErrorMessage = "The junction is closed (using a Special Condition) and the transient is specified"
                    ErrorMessage = ErrorMessage & " as a percentage of steady-state. Since the steady-state condition is closed"
                    ErrorMessage = ErrorMessage & " the steady-state is undefined. This operation is not allowed."
                    ErrorMessage = ErrorMessage & vbNewLine & vbNewLine
                    ErrorMessage = ErrorMessage & "It is recommended that you change the transient to use Absolute Values."
                End If

            End If

            GoodFlag = Not (SystemTransBad)
        End If

        Return GoodFlag

    End Function

    ''' <summary>
    ''' Swaps solver results into Flow (parameter 0) or Temperature (parameter 2) for display and
    ''' swaps the user values back when ResetFlag is True. The calls have to pair up: a second call
    ''' without reset overwrites the saved user value with the solver value, and a reset with
    ''' nothing saved restores whatever the stored field holds, initially 0.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, _
                                                    Optional ByRef ResetFlag As Boolean = False)

        If solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeAll _
        Or solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeGSC Then
            Select Case GSCParameter
                Case 0
                    If Not (ResetFlag) Then
                        mvarStoredFlow = Flow
                        Flow = GetSolverValueInUserUnits(GlobalMod.solverValueTypeEnum.solverValueTypeGSC, GSCParameter, "", 0)
                    Else
                        Flow = mvarStoredFlow
                    End If
                Case 2
                    If Not (ResetFlag) Then
                        mvarStoredTemperature = Temperature
                        Temperature = GetSolverValueInUserUnits(GlobalMod.solverValueTypeEnum.solverValueTypeGSC, GSCParameter, "", 0)
                    Else
                        Temperature = mvarStoredTemperature
                    End If
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Builds the transient report shown on screen, or returns "" when neither table varies. It
    ''' prints the header and flags, then loops over table 0, and over table 1 too only for
    ''' dual-event modes (AbsoluteTime 2 or 3), giving for each the event description, the column
    ''' heading and the time and value pairs.
    ''' </summary>
    Public Function GetTransientTextData() As String
        'this returns a string with all the transient input data for
        'the selected junction, for for displaying data on the screen

        Dim I As Integer
        Dim DataSB As StringBuilder
        Dim XY As StringBuilder
        Dim J As Integer, K As Integer, L As Integer


        DataSB = New StringBuilder

        XY = New StringBuilder

        If Not (mvarTransientData(0).YDataVaries(1) Or mvarTransientData(1).YDataVaries(1)) Then Return DataSB.ToString

        DataSB.Append(JctObj(ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:")

        If mvarTransientSpecialCondition = 1 Then
            DataSB.Append(vbNewLine & vbTab & "Transient Special Condition set - transient data will be ignored")
        End If

        If PctDependentValues = 1 Then
            DataSB.Append(vbNewLine & vbTab & "Dependent values are a percent of steady-state values")
        End If

        J = 0
        K = 0

        Select Case AbsoluteTime
            Case 0
                DataSB.Append(vbNewLine & vbTab & "Time Data")
            Case 1
                DataSB.Append(vbNewLine & vbTab & "Single Event Transient Data")
            Case 2
                DataSB.Append(vbNewLine & vbTab & "First Event of Cyclic Dual Event Transient Data")

                K = 1
            Case 3
                DataSB.Append(vbNewLine & vbTab & "First Event of Sequential Dual Event Transient Data")

                K = 1
        End Select

        ' J is 0 here; K becomes 1 only for modes 2 and 3, so the second table is not printed in
        ' modes 0 and 1.
        For L = J To K

            If mvarTransientData(L).YDataVaries(1) Then
                If L = 1 Then
                    DataSB.Append(vbNewLine)
                    Select Case AbsoluteTime
                        Case 2

                            DataSB.Append(vbNewLine & vbTab & "Second Event of Cyclic Dual Event Transient Data")

                        Case 3

                            DataSB.Append(vbNewLine & vbTab & "Second Event of Sequential Dual Event Transient Data")

                    End Select
                End If
                If AbsoluteTime >= 1 Then

                    DataSB.Append(vbNewLine & vbTab & "Event Parameter: " & GetEventText(mvarEventParameter(L), False))

                    ' EventParameterType decides which location text applies: one pipe end, two
                    ' pipe ends, or a junction.
                    Select Case EventParameterType(mvarEventParameter(L))
                        Case eventTypeEnum.eventvaluereltopipestate
                            DataSB.Append(vbNewLine & vbTab & "Event Location: Pipe " & ToSTR(mvarEventFirstObject(L)))
                            If mvarEventFirstLocation(L) = 1 Then
                                DataSB.Append(" inlet")
                            Else
                                DataSB.Append(" outlet")
                            End If

                        Case eventTypeEnum.eventvaluecompathsbtwpipelocations
                            DataSB.Append(vbNewLine & vbTab & "Event First Location: Pipe " & ToSTR(mvarEventFirstObject(L)))
                            If mvarEventFirstLocation(L) = 1 Then
                                DataSB.Append(" inlet")
                            Else
                                DataSB.Append(" outlet")
                            End If
                            DataSB.Append(vbNewLine & vbTab & "Event Second Location: Pipe " & ToSTR(mvarEventSecondObject(L)))
                            If mvarEventSecondLocation(L) = 1 Then
                                DataSB.Append(" inlet")
                            Else
                                DataSB.Append(" outlet")
                            End If

                        Case eventTypeEnum.eventvaluereltotankinflow, eventTypeEnum.eventvaluereltotankoutflow, eventTypeEnum.eventvaluereltoopenvalvestate

                            DataSB.Append(vbNewLine & vbTab & "Event Location: Junction " & ToSTR(mvarEventFirstObject(L)))

                    End Select
                    ' Multi-condition events are described by looking up the key "M" plus the
                    ' operator as three digits, so operator 7 looks up "M007".
                    If Not mvarEventParameter(L) = EventParameterEnum.eventparametermulticondition Then

                        DataSB.Append(vbNewLine & vbTab & "Event Criteria: ")

                        Select Case mvarEventParameter(L)
                            ' Parameters 0 to 7 and 11 to 31 print operator, value and units; 8, 9
                            ' and 10 print a valve state, with 10 passing True.
                            Case 0 To 7, 11 To 31
                                DataSB.Append(GetOperatorText(mvarEventOperator(L)) & " " & ToSTR(mvarEventValue(L)) & " " & mvarEventValueUnits(L))
                            Case 8, 9
                                DataSB.Append(GetValveStateText(mvarEventOperator(L), False))

                            Case 10
                                DataSB.Append(GetValveStateText(mvarEventOperator(L), True))
                        End Select
                    Else
                        DataSB.Append(GetMultiConditionEventInfo(TransientEventMultiConditionList(("M" & Format(mvarEventOperator(L), "000"))), 5, _
                                    TransientEventSimpleList, TransientEventMultiConditionList))
                    End If
                End If
                If FlowType = FLOWTYPEOPTION.flowtypeoptionVFR Then
                    DataSB.Append(vbNewLine & vbTab & "Time" & vbTab & "Vol. Flow Rate ")
                ElseIf FlowType = FLOWTYPEOPTION.flowtypeoptionMFR Then
                    DataSB.Append(vbNewLine & vbTab & "Time" & vbTab & "Mass Flow Rate ")
                End If

                If PctDependentValues = 0 Then
                    DataSB.Append(CommonStrings.AddParen(FlowUnits, False))
                Else
                    DataSB.Append(CommonStrings.AddParen("Percent of Steady Value", False))
                End If


                ' XY is reused for each table, so it is cleared before the points are added.
                XY.Clear()
                For I = 1 To mvarTransientData(L).NumDataPoints
                    XY.Append(vbNewLine & vbTab & mvarTransientData(L).XValue(I).ToString & vbTab & mvarTransientData(L).YValue(I, 1).ToString)
                Next

                DataSB.Append(XY.ToString)
                If mvarRepeatTransient(L) <> 0 Then
                    DataSB.Append(vbNewLine & vbTab & "Repeat data at end")
                End If

            End If
        Next L

        GetTransientTextData = DataSB.ToString

    End Function
    ''' <summary>
    ''' Applies one parameter change: ChangeIntegerValue or ChangeSingleValue combine ChangeCode
    ''' with the current value in a temporary and set the error code through the ByRef function
    ''' result, and the field is written only when that code is chngerrNone and the value passes the
    ''' range check below. Returns chngerrNone on success; an unknown PrameterID gives
    ''' chngerrInvalidParamID.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
        'This returns true if a change is invalid
        'no change will be made if the validity function returns TRUE!
        Dim TempSingle As Single
        Dim TempRankine As Single
        Dim TempInt As Integer

        If EXE_Mode Then On Error Resume Next

        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID

            Case ChangeParamsEnum.prmPipeSpecialCond
                'special condition
                Select Case NewIntParam
                    Case JCTSPCCOND_NONE, JCTSPCCOND_CLOSED
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select
            Case ChangeParamsEnum.prmPipeOptLevel
                'optimization flag
                If OptimizeFlag <> VARIES_BOOLEAN Then

                    TempInt = OptimizeFlag
                    ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        Select Case TempInt
                            ' Only 0, SIZE_USE_COST and SIZE_COST_REPORT are accepted as a result.
                            Case 0, SIZE_USE_COST, SIZE_COST_REPORT
                                OptimizeFlag = TempInt
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If

                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case ChangeParamsEnum.prmJctFlowKnownFlowSet
                'not done by ParamCode for now
                TempSingle = Flow
                ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    ' Zero is refused as well as negative flow.
                    If TempSingle > 0 Then
                        Flow = TempSingle
                    Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmJctFlowKnownFlowTemp
                ' Without heat transfer the change is a conflict rather than an invalid value.
                If IsHeatTransferModeled() Then
                    'technically this check is not needed since it cannot be modified if it is not there
                    'changes actually not allowed if heat in not in simulation
                    'note this is not checked if heat is not in the simulation
                    'only allow positive values in Rankine
                    'so that the input does not vary from
                    'the SI to the user values
                    TempSingle = Temperature
                    ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        ' Positive values pass directly; others pass only if still above absolute
                        ' zero, e.g. -40 in Fahrenheit is about 419.67 Rankine and is accepted,
                        ' while -500 Fahrenheit is below 0 Rankine and is refused.
                        If TempSingle > 0 Then
                            Temperature = TempSingle
                        Else
                            TempRankine = ConvertTemperature(TempSingle, TemperatureUnits, "deg. R")
                            If TempRankine > 0 Then
                                Temperature = TempSingle
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict

                End If

            Case Else
                'this happens when the junction type is not coded into the add/remove procedures
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID

        End Select

    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        'this routine sets all values of transient data set to 0
        'to suppress the display of unused transient data columns
        'when displaying in custom editor mode
        'transient values are replaced by zeros in the string so that the
        'number of columns remains the same in the output file

        If EXE_Mode Then On Error Resume Next

        ' The string comes back unchanged for this junction type.
        RemoveNonCustomData = InString

        'No additional special processing when in core input file mode

    End Function

    ''' <summary>
    ''' Reads the property-definition list built by JctConnectionsOK and JctPropertiesOK.
    ''' PrevLineNumber -2 clears it; another negative value returns in PrevLineNumber the count of
    ''' entries whose status equals ReturnStatus (2 matches all); a value of 0 or more returns the
    ''' next match after that index and its index, or 0 and "" at the end. With statuses 1, 0, 1 and
    ''' ReturnStatus 1: start 0 gives entry 1, then 1 skips entry 2 and gives entry 3, then 3 gives
    ''' 0.
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        'This is called only when junction type changes
        'All other changes to junction are handled like junction types
        'JctColorChanges are handled by base class and done when the main model is filled.
        'If color is stored in a junction, it is handled automatically as a base junction property
        'Finally, this only returns a line if a definition has been made, otherwise skips over the line.

        Dim LineNumber As Integer
        Dim ToDo As Integer
        Dim ReturnCount As Integer

        If EXE_Mode Then On Error Resume Next


        If PrevLineNumber = -2 Then
            'reset

            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)

            Exit Sub
        End If

        If PrevLineNumber < 0 Then
            'get number of returnable lines
            LineNumber = 1
        Else
            'get specific line
            LineNumber = PrevLineNumber + 1
        End If

        'begin test for too many lines
        If LineNumber > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub

        End If
        'end test

        'begin search loop
        ReturnCount = 0

        For ToDo = LineNumber To mvarNumPropDefs
            If mvarPropDefStatus(ToDo) = ReturnStatus Or ReturnStatus = 2 Then

                If PrevLineNumber < 0 Then
                    ReturnCount = ReturnCount + 1
                Else

                    ' DefinitionOnly returns the bare name; otherwise the status is added as "=
                    ' Defined" or "= Undefined".
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(ToDo)
                    ElseIf mvarPropDefStatus(ToDo) = 0 Then
                        DefinedString = mvarPropDefString(ToDo) & " = Undefined"
                    Else
                        DefinedString = mvarPropDefString(ToDo) & " = Defined"
                    End If

                    PrevLineNumber = ToDo
                    Exit For

                End If

            Else
                ' Reaching the last entry without a match ends the walk the same way as running
                ' past the end.
                If ToDo = mvarNumPropDefs And PrevLineNumber >= 0 Then
                    PrevLineNumber = 0
                    DefinedString = ""
                End If
            End If

        Next ToDo

        If PrevLineNumber < 0 Then
            PrevLineNumber = ReturnCount
            DefinedString = ""

        End If


    End Sub

    ''' <summary>
    ''' Restores the model-data ID list from the snapshot of MakeTempJctTypeMDSettings, re-adding
    ''' each stored ID through SetJctTypeMDParam, which skips IDs already present. ClearTempOnly
    ''' only drops the snapshot. Otherwise the snapshot is kept, so the same state can be restored
    ''' several times.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        Dim J As Integer

        If EXE_Mode Then On Error Resume Next

        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ClearAllJctTypeMDParams()
        With mvarMDStore
            For J = 1 To .NumElements
                SetJctTypeMDParam(.Element(J), True)
            Next
        End With
        'don't kill now so that multiple temp states can be saved and restored
        'if not at end of test sequence, this should be done before this routine
        'to save stored setting for future reuse
    End Sub

    ''' <summary>
    ''' Replaces any earlier snapshot with a fresh CDynArray holding the current IDs 1 to
    ''' mvarNumMDParameters; the list itself is not changed.
    ''' </summary>
    Public Sub MakeTempJctTypeMDSettings()
        'makes temporary settings that can be reset but doesnt kill the original array
        'if you want to update, you must at least use the original array to set new values
        'pipeindex array auto populated with -1 if larger array needed

        If EXE_Mode Then On Error Resume Next

        mvarMDStore = Nothing

        mvarMDStore = New CDynArray
        Dim J As Integer
        For J = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(J), -1)
        Next


    End Sub

    ''' <summary>
    ''' Replaces this junction's ID list with the one held by AllJctTypeObj.JFlowKnown, read through
    ''' NumMDParams and MDParam.
    ''' </summary>
    Public Sub TransferMDSettings()

        If EXE_Mode Then On Error Resume Next

        Dim J As Integer

        Dim FlowTemp As CJctFlowKnown

        FlowTemp = AllJctTypeObj.JFlowKnown

        mvarNumMDParameters = FlowTemp.NumMDParams
        ReDim mvarMDParameters(mvarNumMDParameters)

        For J = 1 To mvarNumMDParameters
            mvarMDParameters(J) = FlowTemp.MDParam(J)
        Next

        FlowTemp = Nothing

    End Sub

    ''' <summary>
    ''' Appends a tab and the value or values for one item ID to ClipString. The number of cells per
    ''' ID must match the columns LoadJctTypeMDHeader adds for that ID, which is why missing values
    ''' still append empty cells.
    ''' </summary>
    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        'fills detabase or clipboard with data
        'this can be a simple text data dump for Ex=0 Mode, or
        'Ex > 0 used to create interface grid data

        'Called from base class, which then has already initialized the grid
        'and will populate the first 4 (fixed) columns.


        If EXE_Mode Then On Error Resume Next
        '325.05 Changes to support new header structure
        Select Case ParamNum


            Case jctflowknownlistItems.jctflowknownlistPosition
                If Position = 0 Then
                    ClipString = ClipString & vbTab & "Inflow"
                ElseIf Position = 1 Then
                    ClipString = ClipString & vbTab & "Outflow"
                End If

            Case jctflowknownlistItems.jctflowknownlistFlow
                If UnitsExist(FlowUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(Flow)
                    ClipString = ClipString & vbTab & FlowUnits.Trim

                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab & SlurryFlowText(SlurryFlowType)
                    End If
                Else
                    ' Two tabs stand for the empty value and units columns, plus one for the flow
                    ' type column in settling slurry mode.
                    ClipString = ClipString & vbTab & vbTab
                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        ClipString = ClipString & vbTab
                    End If
                End If

            Case jctflowknownlistItems.jctflowknownlistTemperature

                If UnitsExist(TemperatureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(Temperature)
                    ClipString = ClipString & vbTab & TemperatureUnits.Trim
                Else
                    ClipString = ClipString & vbTab & vbTab

                End If

            Case jctflowknownlistItems.jctflowknownlistFluid

                If Not EmptyString(FluidName) Then
                    ClipString = ClipString & vbTab & FluidName.Trim
                Else
                    ClipString = ClipString & vbTab
                End If

            Case jctflowknownlistItems.jctflowknownlistLossValue

                ClipString = ClipString & vbTab & ToSTR(LossValue)

            Case jctflowknownlistItems.jctflowknownlistFirstTransientData

                ' The first table is reported "Yes" when it has any points, the second when its
                ' group 1 varies; both add a cell only when transients are shown, as the header
                ' does.
                If ShowTransientFeatures() Then

                    'transient data in database
                    If Not mvarTransientData(0).NumDataPoints = 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"

                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistSecondTransientData

                If ShowTransientFeatures() Then

                    If mvarTransientData(1).YDataVaries(1) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"

                    End If
                End If

            Case jctflowknownlistItems.jctflowknownlistPctValues
                If ShowTransientFeatures() Then

                    ' The column is headed "Absolute Transient Data", so 0 (absolute values) shows
                    ' "Yes".
                    If PctDependentValues = 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"

                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistTransientSpecialCondition
                If ShowTransientFeatures() Then

                    Select Case TransientSpecialCondition
                        Case 0
                            ClipString = ClipString & vbTab & "None"
                        Case 1
                            ClipString = ClipString & vbTab & "Ignore Transient"
                        Case 2
                            ClipString = ClipString & vbTab & "No Reflections"
                    End Select
                End If
            Case jctflowknownlistItems.jctflowknownlistRepeatTransient

                If ShowTransientFeatures() Then

                    If mvarRepeatTransient(0) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistAbsoluteTime
                If ShowTransientFeatures() Then

                    ' Any nonzero AbsoluteTime is shown as "Event".
                    If AbsoluteTime = 0 Then
                        ClipString = ClipString & vbTab & "Start Time"
                    Else
                        ClipString = ClipString & vbTab & "Event"
                    End If
                End If

            Case jctflowknownlistItems.jctflowknownlistFirstEvent

                If ShowTransientFeatures() Then


                    If mvarEventParameter(0) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If

            Case jctflowknownlistItems.jctflowknownlistSecondEvent

                If ShowTransientFeatures() Then

                    If mvarEventParameter(1) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistOptFlag
                If mvarOptimizeFlag = SIZE_NORMAL Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = SIZE_USE_COST Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = SIZE_COST_REPORT Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If
            Case jctflowknownlistItems.jctflowknownlistCostDBDesc
                ClipString = ClipString & vbTab & JctCostDBDesc
        End Select
    End Sub
    ''' <summary>
    ''' Returns the value of one model-data item as an Object: a string for most items, a Tuple of
    ''' "Yes - Table" and the table for a varying transient table, and Nothing when no case applies,
    ''' such as hidden transients or a Position other than 0 or 1.
    ''' </summary>
    Public Function GetMDParameterValue(ByVal ParentJct As CJctCommon, ByVal ModelDataID As Integer) As Object
        Dim FirstTransData As CRawDataSet
        Dim SecondTransData As CRawDataSet
        Select Case ModelDataID
            Case jctflowknownlistItems.jctflowknownlistPosition
                If Position = 0 Then
                    GetMDParameterValue = "Inflow"
                ElseIf Position = 1 Then
                    GetMDParameterValue = "Outflow"
                End If
            Case jctflowknownlistItems.jctflowknownlistFlow
                If UnitsExist(FlowUnits) Then
                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        GetMDParameterValue = ToSTR(Flow) & " " & FlowUnits.Trim & SlurryFlowText(SlurryFlowType)
                    Else
                        GetMDParameterValue = ToSTR(Flow) & " " & FlowUnits.Trim
                    End If
                Else
                    GetMDParameterValue = "Undefined"
                End If

            Case jctflowknownlistItems.jctflowknownlistTemperature
                If UnitsExist(TemperatureUnits) Then
                    GetMDParameterValue = ToSTR(Temperature) & " " & TemperatureUnits.Trim
                Else
                    GetMDParameterValue = "N/A"
                End If

            Case jctflowknownlistItems.jctflowknownlistFluid
                If Not EmptyString(FluidName) Then
                    GetMDParameterValue = FluidName.Trim
                Else
                    GetMDParameterValue = "N/A"
                End If
            Case jctflowknownlistItems.jctflowknownlistLossValue
                GetMDParameterValue = ToSTR(LossValue)
            Case jctflowknownlistItems.jctflowknownlistFirstTransientData
                If ShowTransientFeatures() Then
                    'transient data in database
                    If mvarTransientData(0).YDataVaries(1) Then
                        ' FirstTransData refers to the stored table, so the header names and curve
                        ' type set below change that table itself.
                        FirstTransData = mvarTransientData(0)
                        With FirstTransData
                            .HeaderColumnNames.Clear()

                            .HeaderColumnNames.Add("Data" & vbCrLf & "Point")
                            .HeaderColumnNames.Add("Time")
                            If PctDependentValues = 0 Then
                                ' FlowType 0 is labelled volumetric and any other value mass flow.
                                If FlowType = 0 Then
                                    .HeaderColumnNames.Add("Vol. Flow")
                                Else
                                    .HeaderColumnNames.Add("Mass Flow")
                                End If
                            Else
                                .HeaderColumnNames.Add("% Flow of " & vbCrLf & "Steady State")
                            End If
                            .CurveType = curvefittypeEnums.curvefittypeXYInterpolation

                        End With

                        GetMDParameterValue = System.Tuple.Create(Of String, CRawDataSet)("Yes - Table", FirstTransData)
                    Else
                        GetMDParameterValue = "No"

                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistSecondTransientData
                If ShowTransientFeatures() Then
                    If mvarTransientData(1).YDataVaries(1) Then
                        SecondTransData = mvarTransientData(1)
                        With SecondTransData
                            .HeaderColumnNames.Clear()
                            .HeaderColumnNames.Add("Data" & vbCrLf & "Point")
                            .HeaderColumnNames.Add("Time")
                            If PctDependentValues = 0 Then
                                If FlowType = 0 Then
                                    .HeaderColumnNames.Add("Vol. Flow")
                                Else
                                    .HeaderColumnNames.Add("Mass Flow")
                                End If
                            Else
                                .HeaderColumnNames.Add("% Flow of " & vbCrLf & "Steady State")
                            End If
                            .CurveType = curvefittypeEnums.curvefittypeXYInterpolation

                        End With

                        GetMDParameterValue = System.Tuple.Create(Of String, CRawDataSet)("Yes - Table", SecondTransData)
                    Else
                        GetMDParameterValue = "No"

                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistPctValues
                If ShowTransientFeatures() Then
                    If PctDependentValues = 0 Then
                        GetMDParameterValue = "Yes"
                    Else
                        GetMDParameterValue = "No"
                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistTransientSpecialCondition
                If ShowTransientFeatures() Then
                    Select Case TransientSpecialCondition
                        Case 0
                            GetMDParameterValue = "None"
                        Case 1
                            GetMDParameterValue = "Ignore Transient"
                        Case 2
                            GetMDParameterValue = "Infinite Pipe"
                        Case VARIES_BOOLEAN
                            GetMDParameterValue = "N/A"
                    End Select
                End If
            Case jctflowknownlistItems.jctflowknownlistRepeatTransient
                If ShowTransientFeatures() Then

                    If mvarRepeatTransient(0) Then
                        GetMDParameterValue = "Yes"
                    Else
                        GetMDParameterValue = "No"
                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistAbsoluteTime
                If ShowTransientFeatures() Then
                    If AbsoluteTime = 0 Then
                        GetMDParameterValue = "Start Time"
                    Else
                        GetMDParameterValue = "Event"
                    End If
                End If

            Case jctflowknownlistItems.jctflowknownlistFirstEvent

                If ShowTransientFeatures() Then

                    If mvarEventParameter(0) >= 0 Then
                        GetMDParameterValue = "Exists"
                    Else
                        GetMDParameterValue = "Does Not Exist"
                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistSecondEvent

                If ShowTransientFeatures() Then


                    If mvarEventParameter(1) >= 0 Then
                        GetMDParameterValue = "Exists"
                    Else
                        GetMDParameterValue = "Does Not Exist"
                    End If
                End If
            Case jctflowknownlistItems.jctflowknownlistOptFlag
                If mvarOptimizeFlag = SIZE_NORMAL Then
                    GetMDParameterValue = "Sized"
                ElseIf mvarOptimizeFlag = SIZE_USE_COST Then
                    GetMDParameterValue = "Cost in Sizing"
                ElseIf mvarOptimizeFlag = SIZE_COST_REPORT Then
                    GetMDParameterValue = "Cost Report Only"
                Else
                    GetMDParameterValue = "None"
                End If

        End Select
    End Function
    ''' <summary>
    ''' Adds the header column or columns for one item ID, advancing the caller's GridCol through
    ''' ByRef before titling each column. The columns added per ID must match the cells
    ''' FillJctTypeMDGrid appends; transient headers appear only when ShowTransientFeatures, as
    ''' their cells do.
    ''' </summary>
    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)

        If EXE_Mode Then On Error Resume Next

        With LocalGrid
            'jct specific parameters
            Select Case ParamNum
            Case jctflowknownlistItems.jctflowknownlistPosition
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Type"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                ' flow known
            Case jctflowknownlistItems.jctflowknownlistFlow
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Flow"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Flow" & vbCrLf & "Units"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Flow" & vbCrLf & "Type"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If
            Case jctflowknownlistItems.jctflowknownlistTemperature
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Temperature"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Temperature" & vbCrLf & "Units"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
            Case jctflowknownlistItems.jctflowknownlistFluid
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Fluid"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)
            Case jctflowknownlistItems.jctflowknownlistLossValue
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Loss" & vbCrLf & "Factor"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
            Case jctflowknownlistItems.jctflowknownlistFirstTransientData
                If ShowTransientFeatures() Then
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "First Transient" & vbCrLf & "Data"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If
            Case jctflowknownlistItems.jctflowknownlistSecondTransientData
                If ShowTransientFeatures() Then
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Second Transient" & vbCrLf & "Data"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If

            Case jctflowknownlistItems.jctflowknownlistFirstEvent
                If ShowTransientFeatures() Then
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "First" & vbCrLf & "Event"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If
            Case jctflowknownlistItems.jctflowknownlistSecondEvent
                If ShowTransientFeatures() Then
                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Second" & vbCrLf & "Event"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If
            Case jctflowknownlistItems.jctflowknownlistPctValues
                If ShowTransientFeatures() Then

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Absolute" & vbCrLf & "Transient Data"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If

            Case jctflowknownlistItems.jctflowknownlistTransientSpecialCondition
                If ShowTransientFeatures() Then

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Transient" & vbCrLf & "Special Condition"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If
            Case jctflowknownlistItems.jctflowknownlistRepeatTransient
                If ShowTransientFeatures() Then

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Repeat" & vbCrLf & "Transient"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If
            Case jctflowknownlistItems.jctflowknownlistAbsoluteTime
                If ShowTransientFeatures() Then

                    GridCol = GridCol + 1
                    .Col = GridCol
                    .Text = "Transient" & vbCrLf & "Start"
                    CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                End If
            Case jctflowknownlistItems.jctflowknownlistPeriodic
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Periodic" & vbCrLf & "Flow"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
            Case jctflowknownlistItems.jctflowknownlidtChoppedSine
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Chopped" & vbCrLf & "Sine"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
            Case jctflowknownlistItems.jctflowknownlistFrequency
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Frequency" & vbCrLf & "1/s"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
            Case jctflowknownlistItems.jctflowknownlistAmplitude
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Periodic" & vbCrLf & "Amplitude"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Periodic" & vbCrLf & "Units"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)

            Case jctflowknownlistItems.jctflowknownlistReferencePressure
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Reference" & vbCrLf & "Pressure"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, GridCol, 1, TextAlignEnum.CenterTop)
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Reference" & vbCrLf & "Pressure Units"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)


            Case jctflowknownlistItems.jctflowknownlistOptFlag
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Sizing" & vbCrLf & "Level"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, GridCol, 1, TextAlignEnum.CenterTop)
            Case jctflowknownlistItems.jctflowknownlistCostDBDesc
                GridCol = GridCol + 1
                .Col = GridCol
                .Text = "Jct. Cost" & vbCrLf & "Database"
                CommonControls.SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, GridCol, 1, TextAlignEnum.CenterTop)

        End Select
        End With

    End Sub

    ''' <summary>
    ''' Linear search returning the 1-based position of the first match, or 0 when the ID is absent.
    ''' </summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        MDParamIndex = 0

        For I = 1 To mvarNumMDParameters
            If mvarMDParameters(I) = Param Then
                MDParamIndex = I
                Exit For
            End If
        Next I

    End Function

    ''' <summary>
    ''' Adds the ID at the end when selecting an absent ID, or removes it and shifts later entries
    ''' left when deselecting a present one; other combinations change nothing, so an ID is never
    ''' listed twice. Removing 103 from 101, 103, 105 leaves 101, 105 with count 2.
    ''' </summary>
    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim RemoveIndex As Integer

        If EXE_Mode Then On Error Resume Next

        RemoveIndex = MDParamIndex(Param)

        If Selected And (RemoveIndex = 0) Then
            'add the element
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param

        ElseIf Not (Selected) And (RemoveIndex > 0) Then

            Dim I As Integer

            For I = RemoveIndex + 1 To mvarNumMDParameters
                mvarMDParameters(I - 1) = mvarMDParameters(I)
            Next I
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub
    ''' <summary>
    ''' Adds ID and label pairs for the items a user may pick: temperature only when ComplexityLevel
    ''' is below 100, transient items only when they are shown, sizing items only when automated
    ''' sizing is used. Dictionary.Add throws on a duplicate key, so the dictionary must not already
    ''' hold these IDs.
    ''' </summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As Dictionary(Of Integer, String))

        If EXE_Mode Then On Error Resume Next

        With LocalDictionary
            .Add(jctflowknownlistItems.jctflowknownlistSpecialCondition, "Special Condition")
            .Add(jctflowknownlistItems.jctflowknownlistPosition, "Flow Type")
            .Add(jctflowknownlistItems.jctflowknownlistFlow, "Flow")
            If ComplexityLevel < 100 Then
                .Add(jctflowknownlistItems.jctflowknownlistTemperature, "Temperature")
            End If
            .Add(jctflowknownlistItems.jctflowknownlistFluid, "Fluid Name")
            .Add(jctflowknownlistItems.jctflowknownlistLossValue, "Loss factors")
            'The rest are transient properties
            If ShowTransientFeatures() Then
                .Add(jctflowknownlistItems.jctflowknownlistFirstTransientData, "First Transient Data")
                .Add(jctflowknownlistItems.jctflowknownlistSecondTransientData, "Second Transient Data")
                .Add(jctflowknownlistItems.jctflowknownlistPctValues, "Absolute Transient Data")
                .Add(jctflowknownlistItems.jctflowknownlistTransientSpecialCondition, "Transient Special Condition")
                .Add(jctflowknownlistItems.jctflowknownlistRepeatTransient, "Repeat Transient")
                .Add(jctflowknownlistItems.jctflowknownlistAbsoluteTime, "Transient Start")
                .Add(jctflowknownlistItems.jctflowknownlistFirstEvent, "First Event")
                .Add(jctflowknownlistItems.jctflowknownlistSecondEvent, "Second Event")
            End If
            If IsAutomatedSizingUsedAny() Then
                .Add(jctflowknownlistItems.jctflowknownlistOptFlag, "Sizing Level")
                .Add(jctflowknownlistItems.jctflowknownlistCostDBDesc, "Cost Database")
            End If

        End With


    End Sub
    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        'Note this is only used to set data in the list box.
        Return (MDParamIndex(iMDParam) > 0)
    End Function
    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        Dim i As Integer
        With LocalList
            ' AFTList is indexed from 0, so each item's check is set from whether its Value is in
            ' the 1-based ID list.
            For i = 0 To .AFTList.Count - 1 'Note this is adjusted to 0 based array
                .SetItemChecked(i, JctTypeMDParamIsSelected(LocalList.AFTList(i).Value))
            Next
        End With
    End Sub
    Public Function GetCustomHeader() As String
        '325.05 Changes to support new header structure

        GetCustomHeader = "[Flow List]"
    End Function


    ''' <summary>
    ''' Reads the fields in the order BuildJctTypeData writes them, each helper advancing IPos past
    ''' one field and reporting through ErrFlag. CustomJctDataOnly must match the flag used when
    ''' writing, since it skips the sizing fields and the whole transient block; the periodic and
    ''' reference-pressure block is read only when DataStringVersion is 3 or more, and HeatType is
    ''' read last in every case.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, _
                                ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, _
                                ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, _
                                Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, _
                                Optional ByRef ConvertFromVer As Single = 0)

        Dim I As Integer
        Dim TransSpecCond As Integer
        Dim TempGenericField As String ' Generic string

        If EXE_Mode Then On Error Resume Next

        'Version 280-changed unspecified to none
        Call GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        Call GetSingleData(DataString, IPos, SepType, Flow, ErrFlag)
        'Flow units are incorrectly being saved with embedded spaces, fix here
        Call GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)

        'Version 280-if these are both none, set to MFLR and none flowtype
        If FlowType = 0 Then
            FlowType = FLOWTYPEOPTION.flowtypeoptionMFR
            FlowUnits = "None"
        End If


        Call GetIntegerData(DataString, IPos, SepType, Position, ErrFlag)

        'temperature added for dual criteria transients
        Call GetSingleData(DataString, IPos, SepType, Temperature, ErrFlag)
        Call GetStringData(DataString, IPos, SepType, TemperatureUnits, ErrFlag, True)
        Call GetSingleData(DataString, IPos, SepType, LossValue, ErrFlag)
        Call GetStringData(DataString, IPos, SepType, TempGenericField, ErrFlag, True)
        FluidName = AddFluidComma(TempGenericField, True)

        If Not CustomJctDataOnly Then
            Call GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, TempGenericField, ErrFlag, True)
            'convert from legacy format if this gets selected.
            JctCostDBDesc = AddFluidComma(TempGenericField, True)
        End If

        If Not CustomJctDataOnly Then

            Call GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            '*** Don't read special condition.
            Call GetIntegerData(DataString, IPos, SepType, TransSpecCond, ErrFlag)
            TransientSpecialCondition = TransSpecCond


            'transient: all except GetI4 must be done because these are pointers
            Call GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            Call GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            ' TransSpecCond is reused as a temporary to read AbsoluteTime.
            Call GetIntegerData(DataString, IPos, SepType, TransSpecCond, ErrFlag)
            AbsoluteTime = TransSpecCond
            'Version 2.1l
            For I = 0 To 1
                Call GetIntegerData(DataString, IPos, SepType, mvarEventParameter(I), ErrFlag)
                Call GetIntegerData(DataString, IPos, SepType, mvarEventOperator(I), ErrFlag)
                Call GetSingleData(DataString, IPos, SepType, mvarEventValue(I), ErrFlag)
                Call GetStringData(DataString, IPos, SepType, mvarEventValueUnits(I), ErrFlag, True)
                Call GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(I), ErrFlag)
                Call GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(I), ErrFlag)
                Call GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(I), ErrFlag)
                Call GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(I), ErrFlag)

            Next

            ' Each slot is cleared before its table is parsed, so no points from an earlier read
            ' remain; both slots must already exist.
            Call ClearAllTransientData(0)
            mvarTransientData(0).ParseDataSetData(DataString, IPos, True)

            Call ClearAllTransientData(1)
            mvarTransientData(1).ParseDataSetData(DataString, IPos, True)

        End If
        'don't read option for slingle phase (not in GUI either)
        Call GetIntegerData(DataString, IPos, SepType, SlurryFlowType, ErrFlag)
        ' The value is read in every mode so IPos stays aligned, then dropped outside settling
        ' slurry mode.
        If SlurryMode() <> slurrymodeEnum.slurrymodeSettling Then SlurryFlowType = 0
        If DataStringVersion >= 3 Then
            'version 1.2
            ' We don't need most of these values:
            Call GetIntegerData(DataString, IPos, SepType, Periodic, ErrFlag)
            Call GetIntegerData(DataString, IPos, SepType, ChoppedSine, ErrFlag)
            Call GetSingleData(DataString, IPos, SepType, Frequency, ErrFlag)
            Call GetSingleData(DataString, IPos, SepType, Amplitude, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, AmplitudeUnits, ErrFlag, True)
            Call GetIntegerData(DataString, IPos, SepType, UseReferencePressure, ErrFlag)
            Call GetIntegerData(DataString, IPos, SepType, ReferencePressureType, ErrFlag)
            Call GetSingleData(DataString, IPos, SepType, ReferencePressure, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, ReferencePressureUnits, ErrFlag, True)
        End If

        Call GetIntegerData(DataString, IPos, SepType, HeatType, ErrFlag)

    End Sub
    ''' <summary>
    ''' With TerminateObject the slot reference is set to Nothing. Otherwise the table loses its
    ''' points, gets NumYGroups groups with units "None" and preferred time X units.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False, Optional ByVal NumYGroups As Integer = 1)
        Dim J As Integer
        If TerminateObject Then
            mvarTransientData(Index) = Nothing
        Else
            With mvarTransientData(Index)
                .ClearAllXYData()
                .ResetNumYGroups(NumYGroups)
                .XUnits = ParameterData.PreferredUnits(24)
                For J = 1 To NumYGroups
                    .YUnits(J) = "None"
                Next J
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns the junction name, pipe limit and a special condition of 0 through ByRef, then
    ''' resets the inputs to defaults, creates new CRawDataSet objects for both slots (replacing any
    ''' held before) and sets this type's capability flags. TransientSpecialCondition is set through
    ''' its property, so the parent is reset too when ParentJctIndex is above 0.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)

        If EXE_Mode Then On Error Resume Next
        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes

        SpcCond = 0

        FlowType = FLOWTYPEOPTION.flowtypeoptionMFR 'for backward compatibility
        Flow = 0
        FlowUnits = "None"
        Position = 0

        'defaults for dual criteria transients
        TemperatureUnits = "None"
        LossValue = 0
        FluidName = "None"

        'Set slurry data defaults
        SlurryFlowType = 0
        SlurryFlowMultiplier = 1

        HeatType = 0
        Dim I As Integer
        'transient data init
        '*** KEEP for 5.1.0 but only support 1 transient
        For I = 0 To 1
            mvarTransientData(I) = New CRawDataSet
            With mvarTransientData(I)
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
            End With

            'Dual Criteria initialization
            mvarEventParameter(I) = EventTypeEnum.eventundefined
            mvarEventOperator(I) = -1
            mvarEventValueUnits(I) = "None"
            mvarEventFirstLocation(I) = -1
            mvarEventFirstObject(I) = -1
            mvarEventSecondLocation(I) = -1
            mvarEventSecondObject(I) = -1
        Next I
        PctDependentValues = 0
        TransientSpecialCondition = 0
        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0
        AbsoluteTime = 0
        mvarOptimizeFlag = 0
        JctCostDBDesc = "NA"


        'transient input
        Periodic = 0
        ChoppedSine = 0
        Frequency = -1!
        AmplitudeUnits = "None"

        UseReferencePressure = 0
        ReferencePressureType = ParameterData.PressureType
        ReferencePressureUnits = "None"


        'set constants
        '=====================================
        JctHasPipeValues = False
        JctHasRestrictedArea = False
        JctHasConstraints = False
        JctHasEvents = True
        JctHasCostData = True

        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False

        JctDirectionalType = False

        NumTransientOutput = 0
        NumTransientDataTypes = 0


        '******************************************
    End Sub

    ''' <summary>
    ''' Adds a point (Time, Trans) to group 1 of the table in slot Index; the index returned by
    ''' AddXYData is not used.
    ''' </summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        Dim J As Integer

        If EXE_Mode Then On Error Resume Next

        '*** KEEP for 5.1.0
        J = mvarTransientData(Index).AddXYData(Time, Trans, 1, -2, False)

    End Sub

    Public Sub TransientUpdate()

    End Sub

    ''' <summary>
    ''' Writes the junction type fields as one comma-separated string that begins with a comma, so
    ''' it is attached to a preceding line. The order must match ParseJctTypeData and positions 1 to
    ''' 44 of BuildJctTypeScenarioData; numbers go through ToSTR and CDecimalWrite, units are
    ''' trimmed, and CustomJctDataOnly drops the sizing and transient fields (positions 9 to 33).
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        Dim T As Integer
        Dim DataSB As StringBuilder
        DataSB = New StringBuilder
        If EXE_Mode Then On Error Resume Next

        '325.05 Changed to multiline with stringbuilder
        DataSB.Append("") 'Indicate attach previous line

        DataSB.Append("," & CDecimalWrite(ToSTR(FlowType)))
        DataSB.Append("," & CDecimalWrite(ToSTR(Flow)))
        DataSB.Append("," & FlowUnits.Trim)
        'use multilines
        DataSB.Append("," & CDecimalWrite(ToSTR(Position)))
        DataSB.Append("," & CDecimalWrite(ToSTR(Temperature)))
        DataSB.Append("," & TemperatureUnits.Trim)

        DataSB.Append("," & CDecimalWrite(ToSTR(LossValue)))
        DataSB.Append("," & RemoveFluidComma(FluidName, "", True))

        If Not CustomJctDataOnly Then
            DataSB.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
            DataSB.Append("," & RemoveFluidComma(JctCostDBDesc, "", True))
            DataSB.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))

            'changed for dual criteria transients
            DataSB.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))

            'transient
            DataSB.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(0))))
            DataSB.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(1))))
            DataSB.Append("," & CDecimalWrite(ToSTR(AbsoluteTime)))
            For T = 0 To 1
                DataSB.Append("," & CDecimalWrite(ToSTR(mvarEventParameter(T))))
                DataSB.Append("," & CDecimalWrite(ToSTR(mvarEventOperator(T))))
                DataSB.Append("," & CDecimalWrite(ToSTR(mvarEventValue(T))))
                DataSB.Append("," & mvarEventValueUnits(T).Trim)
                DataSB.Append("," & CDecimalWrite(ToSTR(mvarEventFirstLocation(T))))
                DataSB.Append("," & CDecimalWrite(ToSTR(mvarEventFirstObject(T))))
                DataSB.Append("," & CDecimalWrite(ToSTR(mvarEventSecondLocation(T))))
                DataSB.Append("," & CDecimalWrite(ToSTR(mvarEventSecondObject(T))))

            Next T

            ' Both tables are written here, as positions 32 and 33, even when they are empty, so
            ' later fields keep their places.
            DataSB.Append("," & mvarTransientData(0).BuildDataSetData(True))
            'now add the second transient data set
            DataSB.Append("," & mvarTransientData(1).BuildDataSetData(True))

        End If

        ' version 3.09
        ' Add slurry flow type to the model file:
        DataSB.Append("," & ToSTR(SlurryFlowType).Trim)
        'version 1.2
        DataSB.Append("," & CDecimalWrite(ToSTR(Periodic)))
        DataSB.Append("," & CDecimalWrite(ToSTR(ChoppedSine)))
        DataSB.Append("," & CDecimalWrite(ToSTR(Frequency)))
        DataSB.Append("," & CDecimalWrite(ToSTR(Amplitude)))
        DataSB.Append("," & AmplitudeUnits.Trim)
        'reference pressure option (not in interface yet)
        DataSB.Append("," & CDecimalWrite(ToSTR(UseReferencePressure)))
        DataSB.Append("," & CDecimalWrite(ToSTR(ReferencePressureType)))
        DataSB.Append("," & CDecimalWrite(ToSTR(ReferencePressure)))
        DataSB.Append("," & ReferencePressureUnits.Trim)
        DataSB.Append("," & CDecimalWrite(ToSTR(HeatType)))

        BuildJctTypeData = DataSB.ToString

    End Function
    ''' <summary>
    ''' Builds popup text lines in an array of 21 slots, filling indices 1 to NumPopLines and
    ''' returning the array with NumJctTypePopUpLines set to the count. The restricted-area popup
    ''' type also lists unspecified items, while the other types list mainly what is set.
    ''' </summary>
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)
        Dim UnspecUnits As String = "Unspecified"
        Dim NumPops As Integer
        Dim PopStringList() As String
        Dim NumPopLines As Integer
        Dim EventString As String
        Dim EventString2 As String

        If EXE_Mode Then On Error Resume Next

        NumPops = 20
        ReDim PopStringList(NumPops)
        NumPopLines = 0

        ' A special condition of none is listed only in restricted-area mode; a closed junction is
        ' always listed.
        Select Case Parent.SpecialCondition
            Case LIQJCT_NOT_SPECIFIED
                If TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
                    'if Not in junction restricted area mode: never: only reported when specified occurs in CJctCommon routine
                    'add comments from jct object module
                    NumPopLines = NumPopLines + 1
                    PopStringList(NumPopLines) = "Special Condition: None"
                End If


            Case LIQJCT_CLOSED
                'comments are only added in Set_Jct_Size routine
                NumPopLines = NumPopLines + 1
                PopStringList(NumPopLines) = "Special Condition: Closed"


        End Select

        'flowknown Dual Criteria data
        If Position = LIQPOS_INFLOW Then
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Flow Type: Inflow"
        ElseIf Position = LIQPOS_OUTFLOW Then
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Flow Type: Outflow"
        End If

        If UnitsExist(FlowUnits) Then
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Flow Rate: " & ToSTR(Flow) & " " & FlowUnits
            If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                PopStringList(NumPopLines) = PopStringList(NumPopLines) & " " & CommonStrings.AddParen(SlurryFlowText(SlurryFlowType), False)
            End If
        ElseIf TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
            'only report if in restricted area mode
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Flow Rate: " & UnspecUnits
        End If

        'flow temperaure only if heat balance
        If UnitsExist(TemperatureUnits) And Position = LIQPOS_INFLOW Then
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Flow Temperature: " & ToSTR(Temperature) & " " & TemperatureUnits
        ElseIf TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea And IsHeatTransferModeled() Then
            'only report if in restricted area mode and heat is in model
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Flow Temperature: " & UnspecUnits
            'show if fully specified or in restricted area mode and partialy specified

        End If

        If Not EmptyString(FluidName) Then
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Fluid= " & FluidName.Trim
        Else
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Fluid= " & UnspecUnits
        End If

        If LossValue > 0 Then
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Loss Factor= " & ToSTR(LossValue)

        ElseIf TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
            'show only if specified or in restricted area mode and partialy specified
            NumPopLines = NumPopLines + 1
            PopStringList(NumPopLines) = "Loss Factor= 0"
        End If
        'skipping rest of flowknown data

        GenerateTransientEventStrings(Me.mvarEventParameter, Me.mvarEventOperator, Me.mvarEventValue,
                                      Me.mvarEventValueUnits, Me.mvarEventFirstLocation,
                                      Me.mvarEventFirstObject, Me.mvarEventSecondLocation,
                                      Me.mvarEventSecondObject, EventString, EventString2)

        If ShowTransientFeatures() Then
            ' The event lines appear in restricted-area mode, or when the transient is
            ' event-started and at least one event is set.
            If TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea _
                        Or (AbsoluteTime >= 1 And (mvarEventParameter(0) >= 0 Or mvarEventParameter(1) >= 0)) Then


                NumPopLines = NumPopLines + 1
                If mvarEventParameter(0) < 0 Then
                    ' Changed length of string for formatting
                    If TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
                        PopStringList(NumPopLines) = "First Event = Unspecified"
                    End If
                Else
                    PopStringList(NumPopLines) = "First Event = " & EventString
                End If

                ' The second event matters only for dual event initiation (AbsoluteTime 2 or 3)
                ' when it is set, unless everything is listed.
                If (AbsoluteTime >= 2 And mvarEventParameter(1) >= 0) Or TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
                    NumPopLines = NumPopLines + 1

                    If mvarEventParameter(1) < 0 Then
                        ' Changed length of string for formatting
                        If TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
                            PopStringList(NumPopLines) = "Second Event = Unspecified"
                        End If
                    Else
                        PopStringList(NumPopLines) = "Second Event = " & EventString2
                    End If
                End If
            End If

            If mvarTransientData(0).YDataVaries(1) _
            Or mvarTransientData(1).YDataVaries(1) _
            Or TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
                NumPopLines = NumPopLines + 1

                Select Case AbsoluteTime
                    Case 0
                        PopStringList(NumPopLines) = "Transient Initiation: Start Time"
                    Case 1
                        PopStringList(NumPopLines) = "Transient Initiation: Single Event"
                    Case 2
                        PopStringList(NumPopLines) = "Transient Initiation: Cyclic Dual Events"
                    Case 3
                        PopStringList(NumPopLines) = "Transient Initiation: Sequential Dual Events"
                End Select

                NumPopLines = NumPopLines + 1
                PopStringList(NumPopLines) = "First Transient Data"

                If mvarTransientData(0).YDataVaries(1) Then
                    PopStringList(NumPopLines) = PopStringList(NumPopLines) & " = Exists"

                Else
                    PopStringList(NumPopLines) = PopStringList(NumPopLines) & " = Unspecified"
                End If


                'end test
                If AbsoluteTime >= 2 Or TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
                    'always repot 2nd transient

                    'second transient data
                    NumPopLines = NumPopLines + 1
                    PopStringList(NumPopLines) = "Second Transient Data"

                    If mvarTransientData(1).YDataVaries(1) Then
                        PopStringList(NumPopLines) = PopStringList(NumPopLines) & " = Exists"

                    Else
                        PopStringList(NumPopLines) = PopStringList(NumPopLines) & " = Unspecified"

                    End If

                End If

                If TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
                    NumPopLines = NumPopLines + 1
                    PopStringList(NumPopLines) = "Repeat Transient= "
                    If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
                        PopStringList(NumPopLines) = PopStringList(NumPopLines) & "Yes"
                    Else
                        PopStringList(NumPopLines) = PopStringList(NumPopLines) & "No"
                    End If
                End If

                ' A schedule (-1) is not listed; None is listed only in restricted-area mode.
                Select Case TransientSpecialCondition
                    Case -1
                        'do not report if schedule
                    Case 0
                        If TypeFlag = PopUpTypeOptions.poptypeoptionRestrictedArea Then
                            NumPopLines = NumPopLines + 1
                            PopStringList(NumPopLines) = "Transient Special Condition: None"

                        End If
                    Case 1
                        NumPopLines = NumPopLines + 1
                        PopStringList(NumPopLines) = "Transient Special Condition: Ignore Data"
                    Case 2
                        NumPopLines = NumPopLines + 1
                        PopStringList(NumPopLines) = "Transient Special Condition: No Reflections"
                End Select
            Else

                ' Without any transient data the only condition listed is No Reflections.
                Select Case TransientSpecialCondition
                    Case 2
                        NumPopLines = NumPopLines + 1
                        PopStringList(NumPopLines) = "Transient Special Condition: No Reflections"
                End Select
            End If
        End If


        ' With automated sizing the sizing level is shown; otherwise, when full cost info is
        ' shown, only whether the junction is in the cost report.
        If IsAutomatedSizingUsedAny() Then
            Select Case mvarOptimizeFlag
                Case SIZE_NORMAL
                    NumPopLines = NumPopLines + 1
                    PopStringList(NumPopLines) = "Sizing Level= Sized"
                Case SIZE_USE_COST, SIZE_COST_REPORT
                    NumPopLines = NumPopLines + 1
                    If mvarOptimizeFlag = SIZE_USE_COST Then
                        PopStringList(NumPopLines) = "Sizing Level= Cost Used in Sizing"
                    Else
                        PopStringList(NumPopLines) = "Sizing Level= Cost Report Only"
                    End If
                Case Else
                    NumPopLines = NumPopLines + 1
                    PopStringList(NumPopLines) = "Sizing Level= None"
            End Select
        ElseIf ShowFullCostInfo() Then
            Select Case mvarOptimizeFlag
                Case SIZE_COST_REPORT
                    NumPopLines = NumPopLines + 1
                    PopStringList(NumPopLines) = "Cost Report= Included"
                Case Else
                    NumPopLines = NumPopLines + 1
                    PopStringList(NumPopLines) = "Cost Report= Not Included"
            End Select
        End If
        '*** now reset dimensioned array to true datasize
        NumJctTypePopUpLines = NumPopLines
        ' Returns the whole array; callers use NumJctTypePopUpLines to know how many entries are
        ' filled.
        FillJctTypePopUp = PopStringList

    End Function
    ''' <summary>
    ''' Copies only the sizing flag, directly into the field.
    ''' </summary>
    Public Sub CopyOptimizationData(ByRef OtherFlowKnown As CJctFlowKnown)


        If EXE_Mode Then On Error Resume Next

        With OtherFlowKnown
            Me.mvarOptimizeFlag = .OptimizeFlag
        End With

    End Sub
    ''' <summary>
    ''' Copies all input fields from another junction, but only when its JctType is 3. Tables are
    ''' copied through ClearAllTransientData and CopyMeFrom into this object's own CRawDataSet
    ''' instances rather than by sharing references. JctCostDBDesc and the solver fields are not
    ''' copied, and TransientSpecialCondition goes through its property, so the parent is updated
    ''' too.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)
        If EXE_Mode Then On Error Resume Next
        If OtherJct.JctType <> 3 Then Exit Sub
        Dim I As Integer
        With OtherJct.JFlowKnown
            Me.FlowType = .FlowType
            Me.Flow = .Flow
            Me.FlowUnits = .FlowUnits
            Me.Position = .Position
            Me.Temperature = .Temperature
            Me.TemperatureUnits = .TemperatureUnits
            Me.LossValue = .LossValue
            Me.FluidName = .FluidName
            Me.SlurryFlowType = .SlurryFlowType
            Me.CopyOptimizationData(OtherJct.JFlowKnown)
            Me.PctDependentValues = .PctDependentValues

            'Changed for dual criteria transients
            Me.TransientSpecialCondition = .TransientSpecialCondition
            Me.RepeatTransient(0) = .RepeatTransient(0)
            Me.RepeatTransient(1) = .RepeatTransient(1)

            Me.AbsoluteTime = .AbsoluteTime
            For I = 0 To 1
                Me.mvarEventParameter(I) = .EventParameter(I)
                Me.mvarEventOperator(I) = .EventOperator(I)
                Me.mvarEventValue(I) = .EventValue(I)
                Me.mvarEventValueUnits(I) = .EventValueUnits(I)
                Me.mvarEventFirstLocation(I) = .EventFirstLocation(I)
                Me.mvarEventFirstObject(I) = .EventFirstObject(I)
                Me.mvarEventSecondLocation(I) = .EventSecondLocation(I)
                Me.mvarEventSecondObject(I) = .EventSecondObject(I)
                Call Me.ClearAllTransientData(I)
                Me.mvarTransientData(I).CopyMeFrom(.TransientData(I))

            Next I
            Me.Periodic = .Periodic
            Me.ChoppedSine = .ChoppedSine
            Me.Frequency = .Frequency
            Me.Amplitude = .Amplitude
            Me.AmplitudeUnits = .AmplitudeUnits
            Me.UseReferencePressure = .UseReferencePressure
            Me.ReferencePressureType = .ReferencePressureType
            Me.ReferencePressure = .ReferencePressure
            Me.ReferencePressureUnits = .ReferencePressureUnits

            Me.HeatType = .HeatType


        End With

    End Sub

    ''' <summary>
    ''' Accepts only one connected pipe and first flips Position to match the sign of that pipe's
    ''' number: a positive number makes the junction outflow, a negative one inflow. Pipe number 5
    ''' with Position inflow becomes outflow and passes. Appends a "Pipe Connections" entry with
    ''' status 1 or 0, and also updates NumJctTypePipes and Position as side effects.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        'sub to validate junction connections
        'Check OK
        JctConnectionsOK = True
        If Parent.NumberOfPipes <> 1 Then
            JctConnectionsOK = False
        End If
        '*** change type if needed - Note pipe number + or - !
        If Parent.NumberOfPipes = 1 Then
            If Parent.PipeNumber(1) > 0 And Position = LIQPOS_INFLOW Then
                Position = LIQPOS_OUTFLOW
            ElseIf Parent.PipeNumber(1) < 0 And Position = LIQPOS_OUTFLOW Then
                Position = LIQPOS_INFLOW
            End If
        End If

        If Position = LIQPOS_INFLOW Then
            If Math.Sign(Parent.PipeNumber(1)) >= 0 Then JctConnectionsOK = False
        Else
            If Math.Sign(Parent.PipeNumber(1)) <= 0 Then JctConnectionsOK = False

        End If
        'also update type test
        If NumJctTypePipes <> Parent.NumberOfPipes Then NumJctTypePipes = Parent.NumberOfPipes

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        If JctConnectionsOK Then
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If

    End Function
    ''' <summary>
    ''' Returns False if flow units are missing, an inflow junction lacks temperature units while
    ''' heat transfer is modeled, the fluid name is empty, an event value needing units has none, or
    ''' reference pressure is on without units. Each check except the last appends a name and status
    ''' entry, so the arrays must have been reset beforehand.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        'sub to validate all junction properites
        Dim GoodFlag As Boolean

        'assume a good object
        '=================================================================
        GoodFlag = True

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Flow Rate"

        'test whatever properties may be vital to the calculations
        'Don't check for all flow values anymore - only flow units was required
        If Not (UnitsExist(FlowUnits)) Then
            'change for partial data acccess
            GoodFlag = False
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If

        If IsHeatTransferModeled() Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Flow Temperature"

            'test whatever properties may be vital to the calculations
            If Not (UnitsExist(TemperatureUnits)) And Position = LIQPOS_INFLOW Then
                'change for partial data acccess
                GoodFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        'other nonvital data (just to record)
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Fluid"

        If EmptyString(FluidName) Then
            GoodFlag = False
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If


        'always check first dual value
        If AbsoluteTime >= 1 And EventParameterType(EventParameter(0)) <= 2 Then
            If AbsoluteTime = 1 Then
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Event Value"
            Else
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "First Event Value"

            End If
            If Not (UnitsExist(EventValueUnits(0))) Then
                'change for partial data acccess
                GoodFlag = False

                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If
        'always check First value for non-time events
        If AbsoluteTime >= 2 And EventParameterType(EventParameter(1)) <= 2 Then
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Second Event Value"
            If Not (UnitsExist(EventValueUnits(1))) Then
                GoodFlag = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If
        ' Integer And Boolean: Not(...) converts to -1 or 0, so UseReferencePressure 1 And -1
        ' gives 1, taken as True, while 0 gives 0.
        If UseReferencePressure And Not (UnitsExist(ReferencePressureUnits)) Then
            GoodFlag = False
        End If

        JctPropertiesOK = GoodFlag

    End Function
    ''' <summary>
    ''' Merges the scenario and parent data strings field by field in the BuildJctTypeData order,
    ''' with CompareDataString appending the chosen value to the result for each of positions 1 to
    ''' 44. Positions 32 and 33 are the two transient tables, merged by
    ''' ScenarioMgr.BuildRawDataScenarioData. ActionType 3 handles only positions 1 to 8 and 34 to
    ''' 44, the layout written when CustomJctDataOnly is True; with ActionType 4 each position taken
    ''' from the scenario is recorded through SetDataOrigin.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = VARIES_BOOLEAN, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        Dim TransDataString As String
        Dim ErrFlag As Integer, DataSourceFlag As datasourceEnum
        Dim ParentErrFlag As Integer

        Dim ScenarioValue As String, ParentValue As String

        Dim TempScenarioPosition As Integer

        Dim PreserveDefinitionsOnly As Boolean

        BuildJctTypeScenarioData = ""

        If EXE_Mode Then On Error Resume Next

        ' A negative ScenarioAppNum makes both data versions this junction type's version.
        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        'note the RawDataSet is not called for jct type data, not added to struct
        For TempScenarioPosition = 1 To 8
            GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ErrFlag, True)
            GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)

            ' If the first field, taken from the scenario or else the parent, reads as integer 0,
            ' then non-empty scenario values at positions 2 and 3 become "0" and "None". This
            ' matches ParseJctTypeData's handling of FlowType 0: scenario "0,12.5,kg/s" becomes
            ' "0,0,None".
            If TempScenarioPosition = 1 Then
                PreserveDefinitionsOnly = False
                If Not (String.IsNullOrEmpty(ScenarioValue)) Then
                    If CommonNumbers.CInteger(ScenarioValue, False) = 0 Then
                        PreserveDefinitionsOnly = True
                    End If
                ElseIf Not (String.IsNullOrEmpty(ParentValue)) Then
                    If CommonNumbers.CInteger(ParentValue, False) = 0 Then
                        PreserveDefinitionsOnly = True
                    End If
                End If
            ElseIf TempScenarioPosition = 2 And PreserveDefinitionsOnly And Not (String.IsNullOrEmpty(ScenarioValue)) Then
                'get a real value for element2
                ErrFlag = 0
                ScenarioValue = "0"
            ElseIf TempScenarioPosition = 3 And PreserveDefinitionsOnly And Not (String.IsNullOrEmpty(ScenarioValue)) Then
                'get a real value for element3
                ErrFlag = 0
                ScenarioValue = "None"
            End If

            CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioValue, ParentValue, DataSourceFlag, JctTypeDataSource, ErrFlag, ParentErrFlag, 0)
            If ActionType = 4 And DataSourceFlag = datasourceEnum.datasourceScenario Then
                SetDataOrigin(TempScenarioPosition, ScenarioName)
            End If
        Next TempScenarioPosition

        If Not ActionType = 3 Then
            For TempScenarioPosition = 9 To 10
                GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ErrFlag, True)
                GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)
                '*** NOTE using itemstartindex-1 instead of jctobjtype.jctnumtransientoutput
                '*** case is different since transient data in flow known junction is an object
                CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioValue, ParentValue, DataSourceFlag, JctTypeDataSource, ErrFlag, ParentErrFlag, 0)
                If ActionType = 4 And DataSourceFlag = datasourceEnum.datasourceScenario Then

                    SetDataOrigin(TempScenarioPosition, ScenarioName)
                End If
            Next TempScenarioPosition

        End If

        If Not ActionType = 3 Then
            For TempScenarioPosition = 11 To 31
                GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ErrFlag, True)
                GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)
                '*** NOTE using itemstartindex-1 instead of jctobjtype.jctnumtransientoutput
                '*** case is different since transient data in flow known junction is an object
                CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioValue, ParentValue, DataSourceFlag, JctTypeDataSource, ErrFlag, ParentErrFlag, 0)
                If ActionType = 4 And DataSourceFlag = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(TempScenarioPosition, ScenarioName)
                End If
            Next TempScenarioPosition
        End If
        'note the RawDataSet is not called for jct type data, not added to struct
        If Not ActionType = 3 Then

            TempScenarioPosition = 32
            TransDataString = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, _
                                                          SepType, DataSourceFlag, JctTypeDataSource, _
                                                          ScenarioName)
            BuildJctTypeScenarioData = BuildJctTypeScenarioData & TransDataString
            If ActionType = 4 And DataSourceFlag = datasourceEnum.datasourceScenario Then
                SetDataOrigin(TempScenarioPosition, ScenarioName)
            End If
        End If

        If Not ActionType = 3 Then
            TempScenarioPosition = 33
            TransDataString = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, _
                                                          SepType, DataSourceFlag, JctTypeDataSource, _
                                                          ScenarioName)
            BuildJctTypeScenarioData = BuildJctTypeScenarioData & TransDataString
            If ActionType = 4 And DataSourceFlag = datasourceEnum.datasourceScenario Then
                SetDataOrigin(TempScenarioPosition, ScenarioName)
            End If
        End If

        'note the above is not called for jct type data, not added to struct
        For TempScenarioPosition = 34 To 44
            GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ErrFlag, True)
            GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)

            '*** NOTE using itemstartindex-1 instead of jctobjtype.jctnumtransientoutput
            '*** case is different since transient data in flow known junction is an object
            CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioValue, ParentValue, DataSourceFlag, JctTypeDataSource, ErrFlag, ParentErrFlag, 0)
            If ActionType = 4 And DataSourceFlag = datasourceEnum.datasourceScenario Then

                SetDataOrigin(TempScenarioPosition, ScenarioName)
            End If
        Next TempScenarioPosition

    End Function
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        If EXE_Mode Then On Error Resume Next
    End Sub
    ''' <summary>
    ''' Sets the values every new object starts with: the type name, a limit of one pipe, an empty
    ''' ID list and type version 8, which BuildJctTypeScenarioData uses as its data version.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        ' Set the Junction Type Description:
        JctTypeName = JunctionTypeText(JunctionTypeOptions.jcttypeoptionKnownFlows)
        mvarMaxNumPipes = 1
        mvarNumMDParameters = 0
        JctTypeVerNum = 8

    End Sub
    ''' <summary>
    ''' The constructor runs the initializer; InitializeJctType still has to be called before the
    ''' transient tables can be used.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Builds the default ID list of NumBefore + 4 + NumAfter entries: the first NumBefore common
    ''' IDs, then special condition, flow type, flow and 105 (jctflowknownlistLossValue), then the
    ''' remaining common IDs. With NumBefore 2 and NumAfter 1 the list is C1, C2, 101, 102, 103,
    ''' 105, C3.
    ''' </summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        Dim ArraySize As Integer = 4
        mvarNumMDParameters = NumBefore + ArraySize + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)

        For I = 1 To NumBefore
            mvarMDParameters(I) = CommonArray(I)
        Next I

        mvarMDParameters(NumBefore + 1) = jctflowknownlistItems.jctflowknownlistSpecialCondition
        mvarMDParameters(NumBefore + 2) = jctflowknownlistItems.jctflowknownlistPosition
        mvarMDParameters(NumBefore + 3) = jctflowknownlistItems.jctflowknownlistFlow
        mvarMDParameters(NumBefore + 4) = 105

        For I = 1 To NumAfter
            mvarMDParameters(NumBefore + ArraySize + I) = CommonArray(NumBefore + I)
        Next I

    End Sub
    ''' <summary>
    ''' Empties the ID list but leaves an array with indices 0 and 1 so later ReDim Preserve calls
    ''' have an array to grow.
    ''' </summary>
    Public Sub ClearAllJctTypeMDParams()
        If EXE_Mode Then On Error Resume Next

        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub
    ''' <summary>
    ''' Default property, so obj(i) reads the i-th ID (1-based); an index outside 1 to the count
    ''' gives 0.
    ''' </summary>
    Default Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        '** READ ONLY ***********************************************************************************
        Get
            If EXE_Mode Then On Error Resume Next
            MDParam = 0
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        '*** KEEP for 5.1.0
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property
    ''' <summary>
    ''' Maps an ID from the I4 numbering onto the current enum, e.g. 104 becomes 105 (loss value)
    ''' and 106 becomes 109 (first transient data); 116 and 117 go to 115 and 116, ahead of the IDs
    ''' mapped from 112 to 115, and any other value passes through unchanged.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        '*** KEEP for 5.1.0

        Select Case OldI4Param
            Case 104
                ConvertI4MDParam = 105
            Case 105
                ConvertI4MDParam = 106
            Case 106
                ConvertI4MDParam = 109
            Case 107
                ConvertI4MDParam = 110
            Case 108
                ConvertI4MDParam = 111
            Case 109
                ConvertI4MDParam = 112
            Case 110
                ConvertI4MDParam = 113
            Case 111
                ConvertI4MDParam = 114
            Case 112
                ConvertI4MDParam = 117
            Case 113
                ConvertI4MDParam = 118
            Case 114
                ConvertI4MDParam = 119
            Case 115
                ConvertI4MDParam = 120
            Case 116
                ConvertI4MDParam = 115
            Case 117
                ConvertI4MDParam = 116
            Case 118
                ConvertI4MDParam = 121
            Case Else
                ConvertI4MDParam = OldI4Param
        End Select


    End Function


    Private Sub Class_Terminate_Renamed()
        mvarMDStore = Nothing

    End Sub
    ''' <summary>
    ''' Releases the snapshot before the base finalizer runs.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
End Class
