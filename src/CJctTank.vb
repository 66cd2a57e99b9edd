Partial Friend Class CJctTank
    '***********************************************************
    '*                 PUBLIC PROPERTIES
    '***********************************************************
    'Public elevation (and pressure) of liquid in tank
    'Liquid elevation properties
    Public DepthUnits As String
    Public SurfacePressure As Single 'Storage for surface pressure
    Public SurfacePressureUnits As String
    Public Density As Single
    Public DensityUnits As String
    Public Temperature As Single
    Public TemperatureUnits As String
    Public BalanceEnergy As Integer '-1 = ON or  0 = OFF
    Public BalanceConcentration As Integer '-1 = ON or  0 = OFF
    Public UsePipeElevation As Integer '    0 = Centerline   or   1 = Invert
    'Determines whether NewPressure dialog box used to set surface pressure
    Public TankType As Integer '0 = Atmospheric, 1 = Low Pressure, 2 = Relief Valve
    Public LiquidSurfaceType As Integer '0 = Known pressure, 1 = known elevation
    'Liquid elevation properties
    Public LiquidElevation As Single
    Public LiquidElevationUnits As String
    'true if liquid elev or surface pressure supplied
    Public KnownParametersInitially As Integer
    Public TankElevationBottom As Single
    Public TankElevationBottomUnits As String
    Public TankHeight As Single
    Public TankHeightUnits As String
    Public UseTankVolumeData As Integer '-1 = ON or  0 = OFF
    Private mvarTankVolumeData As CRawDataSet
    Public PolytropicConstant As Single
    Public PressureMax As Single
    Public PressureMaxUnits As String
    Public PressureMin As Single
    Public PressureMinUnits As String
    Public TankArea As Single
    Public TankAreaUnits As String
    Public FlowRateOut As Double
    Public HeatType As Integer
    Public TankVolume_Constant As Single
    Public TankVolume_Constant_Units As String
    Public TankVolume_ConstantSolver As Single
    Public FiniteTankThermodynamics As FiniteTankThermodynamicType
    Private mvarOptimizeFlag As Integer
    Public JctCostDBDesc As String
    Private mvarTransientData() As CRawDataSet
    ''' <summary>
    ''' When set, the steady value compared against the transient start is 100.
    ''' </summary>
    Public PctDependentValues As Integer 'Specify whether transient dependent values are taken as percent of steady-state values
    Private mvarTransientSpecialCondition As Integer 'Specify whether hold pipe constant,free variable
    Private mvarRepeatTransient() As Integer
    Public AbsoluteTime As Integer 'Specify whether transient data are absolute time (TRUE) or event-dependent time
    Private mvarEventParameter() As Integer
    Private mvarEventOperator() As Integer
    Private mvarEventValue() As Single
    Private mvarEventValueUnits() As String
    Private mvarEventFirstLocation() As Integer '-1=Upstream of pipe/Left of junction, 1=Downstream of pipe/Right of junction
    Private mvarEventFirstObject() As Integer 'Pipe or glsbry or psv associated with event
    Private mvarEventSecondLocation() As Integer '-1=Upstream of pipe/Left of junction, 1=Downstream of pipe/Right of junction, only for pipe specified as D/S pipe for JM relief pressure
    Private mvarEventSecondObject() As Integer 'Pipe associated with event, only for pipe specified as D/S pipe for JM relief pressure
    Public TransientModel As Integer 'Tank transient model is specified by 0=none, 1=level, 2=surface pressure, 3=relief pressure
    Public FluidName As String
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters() As Integer
    Private mvarMDStore As CDynArray
    Public TankDensity As Single 'Density of tank vapor phase


    '***********************************************************
    '*                 PUBLIC PROPERTIES FROM TREND
    '***********************************************************
    'Used by this class to store boolean info about this object
    Public JctHasPipeValues As Boolean 'Does this junction have pipe values (JMerge)
    Public JctHasRestrictedArea As Boolean 'Does this junction have a restricted area
    Public JctHasCostData As Boolean 'Does this object have cost data
    Public JctHasConstraints As Boolean
    Public JctTypeName As String
    Public JctTypeVerNum As Integer
    Public JctSupportsSpecialCondition As Boolean '-could be read from edit file
    Public JctHasEvents As Boolean 'Does this object have event-related data
    Public JctSupportsTransientData As Boolean 'Does this junction type support transient data
    Public JctDirectionalType As Boolean 'Is this a directional junction (does it have pipes specified as upstream or downstream pipes)
    Public JctSupportsReferencePressure As Boolean 'Does this junction have a reference pressure
    Public JctSupportsTransientDataInOutfile As Boolean 'Does this junction have transient data available for output
    Public NumTransientOutput As Integer 'Number of data types for transient output (columns in editor), currently used for tank, relief valve, and pressure transmitter
    Public NumTransientDataTypes As Integer 'Number of transient data types (depends on general type and specific type of tank)
    Private mvarEventFirstObjectIndex() As Integer
    Private mvarEventSecondObjectIndex() As Integer


    '***********************************************************
    '*                 PUBLIC PROPERTIES
    '***********************************************************
    Public NumJctTypePopUpLines As Integer
    ''' <summary>
    ''' Holds the user values saved before a solver transfer, so that a reset can restore them.
    ''' </summary>
    Private mvarStoredSurfacePressure As Single 'PRIVATED MAY 20, 2014
    Private mvarStoredTemperature As Single

    ''' <summary>
    ''' Steady surface pressure in absolute solver units, set during solver setup.
    ''' </summary>
    Public SurfacePressureSteady As Single
    Public TransientExists As Boolean
    Public BottomTankElevationFt As Single
    Public TankHeightFt As Single
    Private mvarResistanceIn() As Single
    Private mvarResistanceOut() As Single
    Public ResistanceDataExists As Boolean
    '1-based
    Public ParentJctIndex As Integer

    Public NumJctTypePipes As Integer
    Private mvarMaxNumPipes As Integer

    Private mvarK_In() As Single 'array of pipe K values
    Private mvarK_Out() As Single
    Private mvarLossType() As Integer 'array of jump pipe loss types
    Private mvarR_D() As Single 'array of jump pipe Roughness values (values of R/D)
    Private mvarPipeDepthElev() As Single 'array of pipe depths below the surface
    Private mvarPipeDepthFt() As Single 'array of pipe depths  - note - in Northwoods editor, this is pipe centerline minus tank bottom
    Private mvarPipeElevFt() As Single 'elevations.
    Private mvarLiquidElevationFt As Single 'Actual current tank liquid elevation above tank bottom
    Private mvarLiquidElevationPreviousTimeFt As Single 'Actual previous time step tank liquid elevation above tank bottom
    Private mvarLiquidHeightFt As Single 'Actual current tank liquid height above the pipe for VOC calculations 7/23/02
    Private mvarLiquidHeightPreviousTimeFt As Single 'Actual previous time step tank liquid height above the pipe for VOC calculations 7/23/02


    'Surface pressure in current tank-fluid interface solvers
    Public SurfacePressureSolver As Single 'Internal solver surface pressure in current time step, stored in solver units
    Public SurfacePressureSolverPreviousTime As Single 'Internal solver surface pressure in previous time step (ts - 1), stored in solver units

    'Temperature in current tank-fluid interface solvers, stored in solver units
    Public TemperatureSolver As Single

    Public TankAreaFt2 As Single '(area at the surface)
    Public IsReferencePressure As Boolean
    Public PressureMaxSolver As Single 'Convert to solver units
    Public PressureMinSolver As Single 'Convert to solver units
    'Data to store the elevation and pressure at bottom of tank for back-calculating tank features
    'from spreadsheet in SETUP, length of these arrays is same as number of junctions (JCount(Trend) in Trend)
    'index into array is junction number (as 1-based index)
    'set these equal to zero when tank initializations performed
    Public LastElevation As Single
    Public LastPressure As Double
    ''' <summary>
    ''' Reset to 0 during solver setup.
    ''' </summary>
    Public StartIndex As Integer


    '***********************************************************
    '*                 PROPERTY DEFINITION LINES
    '*  FUNCTION, SUB, OR PROPERTY DEFINITION  -- Changed 190x line
    '***********************************************************
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString() As String
    Private mvarPropDefStatus() As Integer
    Private mvarDataOrigin() As String
    Private mvarDataOriginDisplay() As String


    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
        'TransferSolverValuesToUser - Transfers value from solver object and transfers to external
        '                      user units.
        'ResetFlag ... set this to TRUE to restore to original user values

        'Added May 21, 2014, must replace calls to .SurfacePressureSolver and .SurfacePressureSolverPreviousTime with an XTS call (since these hold the output time)
        If (solverValueType = solverValueTypeEnum.solverValueTypeAll) Or (solverValueType = solverValueTypeEnum.solverValueTypeXTS) Then
            'XTS first
            If TransientExists Then
                If Not ResetFlag Then
                    ' The user value is saved before it is overwritten so that a later call with
                    ' ResetFlag can put it back. A second call without a reset in between replaces
                    ' the saved value with the converted one.
                    Me.mvarStoredSurfacePressure = Me.SurfacePressure
                    Me.SurfacePressure = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeXTS)
                Else 'reset flag is set, so
                    'reset to original values
                    Me.SurfacePressure = Me.mvarStoredSurfacePressure
                End If
            Else
                'no XTS exist, so just transfer steady-state parameters
                If Not ResetFlag Then
                    Me.mvarStoredSurfacePressure = Me.SurfacePressure
                    Me.SurfacePressure = UNITS.ConvertPressure(Me.SurfacePressureSolver, "", Me.SurfacePressureUnits, -1)
                Else
                    Me.SurfacePressure = Me.mvarStoredSurfacePressure
                End If
            End If
        End If

        ' With solverValueTypeAll and GSCParameter 1, both this block and the XTS block run. The
        ' GSC value is the one left in SurfacePressure, and the saved value stays the user's
        ' pressure saved by the XTS block.
        If (solverValueType = solverValueTypeEnum.solverValueTypeAll) Or (solverValueType = solverValueTypeEnum.solverValueTypeGSC) Then
            'GSC will always override XTS values (I think 5/21/2014)
            Select Case GSCParameter
                Case 1 'GSCPres
                    If Not ResetFlag Then
                        If solverValueType = solverValueTypeEnum.solverValueTypeGSC Then Me.mvarStoredSurfacePressure = Me.SurfacePressure
                        Me.SurfacePressure = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        Me.SurfacePressure = Me.mvarStoredSurfacePressure
                    End If

                Case 2 'GSCTemp
                    If Not ResetFlag Then
                        Me.mvarStoredTemperature = Me.Temperature
                        Me.Temperature = Me.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
                    Else
                        Me.Temperature = Me.mvarStoredTemperature
                    End If
            End Select
        End If
    End Sub

    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        'GetSolverValueInUserUnits - Transfers value from solver object and transfers to external
        '                      user units
        Dim G As Single
        ' Cleared first so that any case not handled below returns empty units along with a result
        ' of 0.
        ReturnUnits = ""
        Select Case solverValueType
            Case solverValueTypeEnum.solverValueTypeXTS
                'Retrim surface pressure for hydrostatic head - used to check for pipe pressure
                'that is different from surface pressure if NO hydro head.  Note that GetPAmbientAt
                'requires current time step values
                'PERIODIC OUTPUT TIME STORED IN THE SURFACE PRESSURE SOLVER FOR TRANSIENT, SO NO NEED TO CONVERT
                If TransientExists Then
                    ' SolverValue is ByRef, so the caller also gets the raw solver-unit value that
                    ' was converted.
                    SolverValue = Me.SurfacePressureSolver
                    GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", Me.SurfacePressureUnits, -1)
                    ReturnUnits = Me.SurfacePressureUnits
                End If
            Case solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case 1 'GSCPres
                        SolverValue = Me.SurfacePressureSolver
                        ' GSC pressure is converted against the ambient pressure at the parent
                        ' junction's first elevation; the XTS case passes -1 instead.
                        G = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(Me.ParentJctIndex).JctElevation(1), 0)
                        GetSolverValueInUserUnits = UNITS.ConvertPressure(SolverValue, "", Me.SurfacePressureUnits, G)
                        ReturnUnits = Me.SurfacePressureUnits

                    Case 2 'GSCTemp  -- need another function for GSCPotLength
                        SolverValue = Me.TemperatureSolver
                        GetSolverValueInUserUnits = UNITS.ConvertTemperature(SolverValue, "", Me.TemperatureUnits)
                        ReturnUnits = Me.TemperatureUnits
                    Case Else
                        'add default case to reduce compiler type warnings at startup
                End Select
        End Select
    End Function

    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
        ' Only a known-parameters value of 0 makes this tank a reference pressure.
        If Me.KnownParametersInitially = 0 Then
            Me.IsReferencePressure = True
        Else
            Me.IsReferencePressure = False
        End If

        '------------------------------------------------------------------------------
        'SET INITIAL SOLVER PARAMETERS
        '------------------------------------------------------------------------------
        'AT THIS POINT FOR UPSTREAM SOLVING, SURFACE NAME IS ABSOLUTE SURFACE NAME STORED IN SYSTEM UNITS  -- 'otherwise convert 5/30/03
        'NOTE THAT EVEN THOUGHT USER VALUE MAY BE GIVEN IN ATMOSPHERIC UNITS, SO NO CONVERSION NECESSARY (surface pressure already stored in absolute units, and surface pressureunit is absolute pressure unit - psia or pa, etc)
        'HERE, SHOULD ALWAYS STORE PRESSURE IN ABSOLUTE SOLVER UNITS FOR UPSTREAM SOLVING.
        'NO NEED TO USE PARSEVALUE FUNCTION SINCE PROPERTY IN TANK IS NUMERIC
        If Me.KnownParametersInitially = 2 Then
            ' Known-parameters value 2 ignores the entered SurfacePressure and starts the solver
            ' at exactly 1 atm in solver units; every other value converts the user entry using
            ' the ambient pressure at the initial liquid elevation.
            Me.SurfacePressureSteady = UNITS.ConvertPressure(1, "atm", "", -1)
            Me.SurfacePressureSolver = Me.SurfacePressureSteady
        Else
            Dim PAtmospheric As Single
            ' Needs ParentJctIndex to point at this tank's junction, because the initial liquid
            ' elevation is read through the junction list.
            PAtmospheric = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(Me.ParentJctIndex).JTank.LiquidElevationFt(LiqLevelEnum.LiqLevelInitial), 0)
            Me.SurfacePressureSteady = UNITS.ConvertPressure(Me.SurfacePressure, Me.SurfacePressureUnits, "", PAtmospheric)
            Me.SurfacePressureSolver = Me.SurfacePressureSteady
        End If

        'Parsevalue property if needed
        Me.PressureMaxSolver = -1 : Me.PressureMinSolver = -1
        If CommonStrings.UnitsExist(Me.PressureMaxUnits) Then
            Me.PressureMaxSolver = UNITS.ConvertPressure(Me.PressureMax, Me.PressureMaxUnits, "", -1)
            ' A converted maximum of zero is treated the same as no maximum, which is -1. The
            ' minimum gets no such mapping, so a zero minimum stays zero.
            If Me.PressureMaxSolver = 0 Then Me.PressureMaxSolver = -1
        End If
        If CommonStrings.UnitsExist(Me.PressureMinUnits) Then
            Me.PressureMinSolver = UNITS.ConvertPressure(Me.PressureMin, Me.PressureMinUnits, "", -1)
        End If

        ' Starting index is reset each time solver data are set up.
        Me.StartIndex = 0

        'JM TRANSIENT ADDITIONAL 2110
        'SET FLAG TRUE IF TRANSIENT DATA SPECIFIED (SET FALSE FOR TRANSIENT SPECIAL CONDITION)
        If Me.TransientSpecialCondition >= 1 Then
            Me.TransientExists = False
        Else
            ' Only column 1 of the first transient data set decides whether transient data exist.
            ' The second set is not consulted here.
            Me.TransientExists = Me.mvarTransientData(0).YDataVaries(1)
        End If

        ' Temperature in solver units is left as it was when no temperature units are given.
        If CommonStrings.UnitsExist(Me.TemperatureUnits) Then
            Me.TemperatureSolver = UNITS.ConvertTemperature(Me.Temperature, Me.TemperatureUnits, "")
        End If

        'New for NOS
        Me.SurfacePressureSolverPreviousTime = Me.SurfacePressureSolver
    End Sub

    'Get    transient output data and store to module
    '------------------------------------------------------------------------------
    'INITIALIZE TRANSIENT DATA IF XTS DATA SPECIFIED OR IS COMPUTED
    '------------------------------------------------------------------------------
    'NOTE - PERIODIC VALUE(s) should go here, so can get initial values for entropy, potential temperature, etc. ONLY DO THEM WHEN XTS DATA EXST
    'NOTES FOR PERIODIC DATA SETS
    '1.  PERIODIC FORM STORES INITIAL STAGNATION VALUES AS RECORD 0 IN THE PERIODIC DATA SETS, SO TEMPERATURE AND PRESSURE
    'CAN NOT BE INTERPOLATED ARRAYS
    '2.  SECOND AND THIRD PERIODIC ARRAYS USED IF COLD SOLVER.  Note that second set needed for mass flux, third set needed for Ma, area changes
    '3.  HERE SHOULD SET LAST ELEVATION AND PRESSURE EQUAL TO ZERO SO GET COPY OF ARRAY AT LOADTIME CORRECT
    '4.  SET LASTPRESSURE, LASTELEVATION EQUAL TO ZERO FOR NEW CONFIGURATION SINCE ARRAYS ARE DIFFERENT DUE TO DIFFERENT HOLD STATES
    '2110 moved to CPTab

    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
    End Sub

    'Function SteadyTransientConsistent
    '   - Check that transient data start time is compatible with steady-state data values
    '     (consider only first set of data in nonrepeating first event)
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        'Added 80465
        Dim ErrFlag As Boolean
        Dim TransientStartTimeSec As Single
        Dim SteadyValue As Single
        Dim TransientValue As Single
        Dim secondValue As Single
        Dim valueSteady As Object
        Dim valueTransient As Object
        Dim PlaceHolder As Double
        Dim ReturnArg As Boolean

        ' Defaults to consistent. Empty transient data and steady-state analysis both leave it
        ' True.
        SteadyTransientConsistent = True

        'Again, assume steady and transient consistent if steady or transient data values
        'unavailable to check
        If Me.TransientData(0).NumDataPoints = 0 Then
            'Do nothing, OK
        Else
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
                'Should be doing control now since TransientSteadyValuesMatch called from GrowHelper
                'Do nothing OK

            Else 'Transient is valid
                'Initialize
                ErrorMessage = ""
                ' Only the OFF special condition is checked. Any other special condition leaves
                ' the result True without touching ErrorMessage.
                If Me.TransientSpecialCondition = TransientSpecCondEnum.transientSpecCondOFF Then 'D3179 101416
                    'Get compatible values defined differently depending on tank type and transient model
                    Select Case Me.TankType
                        Case 0
                            Select Case Me.TransientModel
                                Case 1
                                    If Me.PctDependentValues = CBoolStrict.booleanF Then 'D3179
                                        SteadyValue = Me.LiquidElevation
                                    Else
                                        SteadyValue = 100
                                    End If
                                Case 2
                                    If Me.PctDependentValues = CBoolStrict.booleanF Then 'D3179
                                        SteadyValue = Me.SurfacePressure
                                    Else
                                        SteadyValue = 100
                                    End If
                            End Select

                        Case 1
                            If Me.PctDependentValues = CBoolStrict.booleanF Then 'D3179
                                SteadyValue = Me.SurfacePressure
                            Else
                                SteadyValue = 100
                            End If

                        Case 2
                            If Me.PctDependentValues = CBoolStrict.booleanF Then 'D3179
                                SteadyValue = Me.PressureMax
                            Else
                                SteadyValue = 100
                            End If
                    End Select

                    ' Stays 0 unless AbsoluteTime is 0; negative AbsoluteTime leaves
                    ' TransientValue at 0.
                    TransientStartTimeSec = 0

                    Select Case Me.AbsoluteTime
                        Case 0
                            ' The simulation start time is converted from seconds into the
                            ' preferred unit that is also printed for the junction's time column.
                            ' For example, a 120 s start shown in minutes becomes 2.
                            TransientStartTimeSec = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
                            TransientValue = Me.TransientData(0).GetInterpolatedValue(TransientStartTimeSec, 1, True, False, 0)

                            valueSteady = SteadyValue
                            valueTransient = TransientValue
                            ' The tolerance argument for the start-value match is looser here than
                            ' in the repeat checks below (0.99999).
                            PlaceHolder = 0.999
                            ReturnArg = CommonNumbers.NearRealNumbers(valueSteady, valueTransient, PlaceHolder)
                            TransientValue = CType(valueTransient, System.Single)
                            SteadyValue = CType(valueSteady, System.Single)
                            If Not ReturnArg Then
                                ErrFlag = True
                            End If
                        Case Is >= 1 'New 80437
                            ' Event-based data count time from the event, so the value at time 0
                            ' is compared with the steady value.
                            TransientStartTimeSec = 0 'should always read second set of data unless for sequential first event data set invalid
                            TransientValue = Me.TransientData(0).GetInterpolatedValue(TransientStartTimeSec, 1, True, False, 0)
                            valueSteady = SteadyValue
                            valueTransient = TransientValue
                            PlaceHolder = 0.999
                            ReturnArg = CommonNumbers.NearRealNumbers(valueSteady, valueTransient, PlaceHolder)

                            TransientValue = CType(valueTransient, System.Single)
                            SteadyValue = CType(valueSteady, System.Single)
                            If Not ReturnArg Then
                                ErrFlag = True
                            End If

                    End Select
                    'If errors written, print error messages here
                    If ErrFlag Then
                        'Print error message describing the inconsistency, and read in cancel or continue (add OK for continue option)
                        If Me.PctDependentValues = 0 Then
                            Select Case Me.TransientModel
                                Case 1
                                    ErrorMessage = "Steady-state surface elevation is " & CommonStrings.FormatStandard(SteadyValue, True) & "."
                                    ErrorMessage = ErrorMessage & vbCrLf & "Initial transient surface elevation is " & CommonStrings.FormatStandard(TransientValue, True) & "."
                                Case 2
                                    ErrorMessage = "Steady-state surface pressure is " & CommonStrings.FormatStandard(SteadyValue, True) & "."
                                    'JM TRANSIENT ADDITIONAL 2110
                                    ErrorMessage = ErrorMessage & vbCrLf & "Initial transient surface pressure is " & CommonStrings.FormatStandard(TransientValue, True) & "."
                                Case 3
                                    'JM TRANSIENT ADDITIONAL 2110
                                    ErrorMessage = "Steady-state relief pressure is " & CommonStrings.FormatStandard(SteadyValue, True) & "."
                                    ErrorMessage = ErrorMessage & vbCrLf & "Initial transient relief pressure is " & CommonStrings.FormatStandard(TransientValue, True) & "."
                            End Select
                        Else
                            'Print message about surface elevation being 100%
                            ErrorMessage = "Initial transient surface elevation percentage should be 100%, but is specified as " & CommonStrings.FormatStandard(TransientValue, True) & "%."
                        End If
                        ' The heading is added after the detail lines so it appears first.
                        ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage
                        If Me.AbsoluteTime = 0 Then 'only check the first data set for AbsoluteTime = 0.
                            'Also, often can specify each record separately, so only check if start time is not zero.
                            TransientStartTimeSec = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
                            ' The start-time note is added only when the simulation start is
                            ' nonzero and differs from the first X value of the junction's data.
                            If (TransientStartTimeSec <> Me.TransientData(0).XValue(1)) And (TransientStartTimeSec <> 0) Then
                                'Warning.
                                ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & Me.TransientData(0).XValue(1).ToString & " " & COMPDATA.ParameterData.PreferredUnits(24) & ") is different than simulation start time (" & TransientStartTimeSec.ToString & " " & COMPDATA.ParameterData.PreferredUnits(24) & ")."
                            End If
                        End If

                    Else
                        ' The repeat checks run only when the start value already matched the
                        ' steady value. A repeating set must end on the value it starts with: data
                        ' point 1 is compared with the last point.
                        If Me.RepeatTransient(0) Then
                            'If so, the first data point is the same as the last data point
                            secondValue = Me.TransientData(0).YValue(1, 1)
                            TransientValue = Me.TransientData(0).YValue(Me.TransientData(0).NumDataPoints, 1)
                            valueSteady = secondValue
                            valueTransient = TransientValue
                            PlaceHolder = 0.99999
                            ReturnArg = CommonNumbers.NearRealNumbers(valueSteady, valueTransient, PlaceHolder)
                            TransientValue = CType(valueTransient, System.Single)
                            secondValue = CType(valueSteady, System.Single)
                            If Not ReturnArg Then
                                ErrFlag = True
                                ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                                ErrorMessage = ErrorMessage & vbCrLf
                                ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & CommonStrings.FormatStandard(secondValue, True) & "."
                                ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & CommonStrings.FormatStandard(TransientValue, True) & "."
                            End If
                        ElseIf Me.RepeatTransient(1) And (Me.AbsoluteTime >= 2) Then
                            'If so, the first data point is the same as the last data point
                            secondValue = Me.TransientData(1).YValue(1, 1)
                            TransientValue = Me.TransientData(1).YValue(Me.TransientData(1).NumDataPoints, 1)
                            valueSteady = secondValue
                            valueTransient = TransientValue
                            PlaceHolder = 0.99999
                            ReturnArg = CommonNumbers.NearRealNumbers(valueSteady, valueTransient, PlaceHolder)
                            TransientValue = CType(valueTransient, System.Single)
                            secondValue = CType(valueSteady, System.Single)
                            If Not ReturnArg Then
                                ErrFlag = True
                                ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
                                ErrorMessage = ErrorMessage & vbCrLf
                                ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & CommonStrings.FormatStandard(secondValue, True) & "."
                                ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & CommonStrings.FormatStandard(TransientValue, True) & "."
                                'We will handle it in growhelper..NOTE SECOND SET OF TRANSIENT DATA IS COPY OF FIRST TRANSIENT DATA, SO ALL AGREE...
                            End If
                        End If
                    End If
                    ' ErrFlag is set by either the start-value check or a repeat check.
                    SteadyTransientConsistent = Not ErrFlag
                Else
                    'Special Condition conditionOFF is automatically consistent
                End If
            End If
        End If
    End Function


    'GetTransientTextData returns a string containing transient data to be added to the transient data for a jct and reduces duplication of code.
    Public Function GetTransientTextData() As String
        Dim i As Integer
        Dim srt As String
        Dim j As Integer
        Dim index1 As Integer
        Dim StartIndex As Integer
        Dim MessageText As New System.Text.StringBuilder

        'Check that pipe transient data exists
        If Me.mvarTransientData(0).YDataVaries(1) Or Me.mvarTransientData(1).YDataVaries(1) Then
            MessageText.Append(JctObj(Me.ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:")


            If Me.TransientSpecialCondition = 1 Then
                MessageText.Append(vbCrLf & vbTab & "Transient Special Condition set - transient data will be ignored")
            End If

            If Me.PctDependentValues = 1 Then
                MessageText.Append(vbCrLf & vbTab & "Dependent values are a percent of steady-state values")
            End If

            ' This local StartIndex hides the StartIndex field, which is not changed here.
            index1 = 0 'hard-coded to zero
            StartIndex = 0
            Select Case Me.AbsoluteTime
                Case 0
                    'Junction not event-dependent, not requiring additional information
                    MessageText.Append(vbCrLf & vbTab & "Time Data")
                Case 1
                    MessageText.Append(vbCrLf & vbTab & "Single Event Transient Data")
                Case 2
                    MessageText.Append(vbCrLf & vbTab & "First Event of Cyclic Dual Event Transient Data")
                    ' Dual-event data (AbsoluteTime 2 or 3) list both data sets; time data and
                    ' single-event data list only the first.
                    StartIndex = 1
                Case 3
                    MessageText.Append(vbCrLf & vbTab & "First Event of Sequential Dual Event Transient Data")
                    StartIndex = 1
            End Select

            'Fix for JM will do for both GO and JM
            For i = index1 To StartIndex
                'Display branch transient data and event data for valves and pipe (event may be on right or left of junction for JM)
                If Me.mvarTransientData(i).YDataVaries(1) Then

                    'Change below changeb 2/5/2013
                    If i = 1 Then
                        ' A blank line separates the second event from the first.
                        MessageText.Append(vbCrLf)
                        Select Case Me.AbsoluteTime
                            Case 2
                                MessageText.Append(vbCrLf & vbTab & "Second Event of Cyclic Dual Event Transient Data")
                            Case 3
                                MessageText.Append(vbCrLf & vbTab & "Second Event of Sequential Dual Event Transient Data")
                        End Select
                    End If

                    If (Me.AbsoluteTime >= 1) Then
                        MessageText.Append(vbCrLf & vbTab & "Event Parameter: " & GetEventText(Me.mvarEventParameter(i), False))
                        ' Type -1 is a single pipe and -2 is a pipe pair. Types 1 to 3 name a
                        ' junction. Any other type prints no location line.
                        Select Case PIPEMod.EventParameterType(Me.mvarEventParameter(i))
                            Case -1 'Event is pipe related
                                MessageText.Append(vbCrLf & vbTab & "Event Location: Pipe " & ToSTR(Me.mvarEventFirstObject(i)))
                                'For pipe
                                If Me.mvarEventFirstLocation(i) = 1 Then
                                    MessageText.Append(" inlet")
                                Else
                                    MessageText.Append(" outlet")
                                End If


                            Case -2 'JM relief pressure event (pipe event with 2 pipes)
                                'No separate valve events
                                MessageText.Append(vbCrLf & vbTab & "Event First Location: Pipe " & ToSTR(Me.mvarEventFirstObject(i)))
                                If Me.mvarEventFirstLocation(i) = 1 Then
                                    MessageText.Append(" inlet")
                                Else
                                    MessageText.Append(" outlet")
                                End If
                                MessageText.Append(vbCrLf & vbTab & "Event Second Location: Pipe " & ToSTR(Me.mvarEventSecondObject(i)))
                                ' The second location prints "inlet" when it is 1, as the first
                                ' location does.
                                If Me.mvarEventSecondLocation(i) = 1 Then
                                    MessageText.Append(" inlet")
                                Else
                                    MessageText.Append(" outlet")
                                End If

                            Case 1, 2, 3
                                'Event is junction related
                                MessageText.Append(vbCrLf & vbTab & "Event Location: Junction " & ToSTR(Me.mvarEventFirstObject(i)))
                        End Select

                        ' Parameters 0 to 7 and 11 to 30 print operator, value and units.
                        ' Parameters 8 and 9 print a valve state, and 10 prints a valve state with
                        ' the second flag set.
                        If Me.mvarEventParameter(i) <> 31 Then 'May 3, 2017, Might have issues. Change back if problems arise.
                            MessageText.Append(vbCrLf & vbTab & "Event Criteria: ")
                            Select Case Me.mvarEventParameter(i)
                                Case 0 To 7, 11 To 31
                                    MessageText.Append(GetOperatorText(Me.mvarEventOperator(i)) & " " & ToSTR(Me.mvarEventValue(i)) & " " & Me.mvarEventValueUnits(i))
                                Case 8 To 9
                                    MessageText.Append(GetValveStateText(Me.mvarEventOperator(i), False))
                                Case 10
                                    MessageText.Append(GetValveStateText(Me.mvarEventOperator(i), True))
                            End Select
                        Else
                            'multiple conditions event
                            'Me.EventOperator(i)     is equal to e2record  (see in MMJunction module for more information)
                            'The 5 is variable in TransientEvent class
                            'NOTE: No resource strings available for each event formula or formula description, will store all these in the TransientEvent class as implemented for grid display.
                            'Get all multification condition information for this event record from TransientEvent class definition of these data.
                            MessageText.Append(TransientEventMod.GetMultiConditionEventInfo(TransientEventMod.TransientEventMultiConditionList("M" & Format(Me.mvarEventOperator(i), "000")), 5, TransientEventMod.TransientEventSimpleList, TransientEventMod.TransientEventMultiConditionList))
                        End If
                    End If
                    Select Case Me.TransientModel
                        Case TransientModelEnum.TransientModelNone
                            MessageText.Append(vbCrLf & vbTab & "Time" & vbTab & "None ")
                        Case TransientModelEnum.TransientModelLevel
                            MessageText.Append(vbCrLf & vbTab & "Time" & vbTab & "Surface Elev. ")
                        Case TransientModelEnum.TransientModelPressure
                            MessageText.Append(vbCrLf & vbTab & "Time" & vbTab & "Surface Pressure ")
                        Case TransientModelEnum.TransientModelRelief
                            MessageText.Append(vbCrLf & vbTab & "Time" & vbTab & "Relief Pressure ")
                    End Select

                    ' Units follow the model: elevation units for level, surface pressure units
                    ' for pressure, and PressureMax units for relief.
                    If Me.PctDependentValues = CBoolStrict.booleanF Then
                        Select Case Me.TransientModel
                            Case TransientModelEnum.TransientModelNone
                                MessageText.Append("(None)")
                            Case TransientModelEnum.TransientModelLevel
                                MessageText.Append(AddParen(JctObj(Me.ParentJctIndex).ElevationUnits, False))
                            Case TransientModelEnum.TransientModelPressure
                                MessageText.Append(AddParen(Me.SurfacePressureUnits, False))
                            Case TransientModelEnum.TransientModelRelief
                                MessageText.Append(AddParen(Me.PressureMaxUnits, False))
                        End Select
                    Else
                        MessageText.Append(AddParen("Percent of Steady Value", False))
                    End If

                    'Modification added fall 2004, transient data first column (event value) set negative if corresponding
                    'transient data is repeat data, added below
                    For j = 1 To Me.mvarTransientData(i).NumDataPoints
                        srt = vbCrLf & vbTab & ToSTR(Me.mvarTransientData(i).XValue(j)) & vbTab & ToSTR(Me.mvarTransientData(i).YValue(j, 1))
                        MessageText.Append(srt)
                    Next j
                    ' A repeat flag of -1 (True) marks a data set that wraps around after its last
                    ' row.
                    If Me.mvarRepeatTransient(i) = -1 Then
                        MessageText.Append(vbCrLf & vbTab & "Repeat data at end")
                    End If
                End If
            Next i
        End If
        GetTransientTextData = MessageText.ToString
    End Function

    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
        ' Only GSC writes are handled. An XTS-only call does nothing, and the value is stored as
        ' given, with no unit conversion.
        If (solverValueType = solverValueTypeEnum.solverValueTypeAll) Or (solverValueType = solverValueTypeEnum.solverValueTypeGSC) Then
            'GSC value are always used over XTS values (I think 5/21/2014)
            Select Case GSCParameter
                Case 1 'GSCPres
                    ' With the default ValueToSet this writes 0 into the solver pressure.
                    Me.SurfacePressureSolver = ValueToSet
                Case 2 'GSCTemp  '-- need another function for GSCPotLength
                    Me.TemperatureSolver = ValueToSet
                Case Else
                    'add default case to reduce compiler type warnings.
            End Select
        End If
    End Sub

    '***********************************************************
    '*                 PUBLIC PROPERTIES
    '***********************************************************
    Default Public Property TransientData(ByVal Index As Integer) As CRawDataSet
        Get
            ' Index 0 is the first event's data set and index 1 the second.
            TransientData = mvarTransientData(Index)
        End Get

        Set(ByVal Value As CRawDataSet)
            mvarTransientData(Index) = Value
        End Set
    End Property
    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
            ' Negative values are stored as 0. The value is copied to the parent junction only
            ' once ParentJctIndex, which is 1-based, has been set.
            If Me.mvarTransientSpecialCondition < 0 Then Me.mvarTransientSpecialCondition = 0
            If Me.ParentJctIndex > 0 Then
                'Set value in parent junction
                JctObj(Me.ParentJctIndex).TransientSpecialCondition = Me.mvarTransientSpecialCondition
            End If
        End Set
    End Property

    '-   Property AllPipesSameDepth     entire function  5-3-99
    Public ReadOnly Property AllPipesSameDepth() As Boolean
        Get
            ' Every pipe is compared with pipe 1, so zero or one pipe returns True.
            Dim I As Integer
            AllPipesSameDepth = True


            For I = 2 To Me.NumJctTypePipes
                If Me.mvarPipeDepthElev(I) <> Me.mvarPipeDepthElev(1) Then
                    AllPipesSameDepth = False
                    Exit For
                End If
            Next I
        End Get
    End Property

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get

    End Property

    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            ' In EXE mode an error is skipped and the default of 0 is returned.
            If EXE_Mode Then On Error Resume Next


            ' Indices are 1-based; anything outside 1 to NumMDParameters returns 0.
            If ((Index > 0) And (Index <= Me.mvarNumMDParameters)) Then
                MDParam = Me.mvarMDParameters(Index)
            End If
        End Get
    End Property

    'Returns the hydrostatic pressure (asbolute) at the depth of a ConnectionIndex (Index) using
    '  the density Density and the depth elevations provided by the Steady-state solution.
    Public ReadOnly Property HydroPressAtPipe(ByVal ConnectionIndex As Integer) As Single
        Get
            ' Connection indices are 1-based. Any index outside 1 to NumJctTypePipes returns 0.
            If EXE_Mode Then On Error Resume Next

            Dim PipeDepthFt As Single

            Select Case ConnectionIndex
                Case 1 To Me.NumJctTypePipes
                    PipeDepthFt = Me.PipeDepth(ConnectionIndex)

                    ' A negative depth means the pipe is above the liquid surface, so there is no
                    ' hydrostatic head.
                    If (PipeDepthFt < 0) Then
                        'When pipe is above the liquid surface, the hydro pressure should be 0.
                        HydroPressAtPipe = 0
                    Else
                        'CStatic in psi, Me.TankDensity in lb/ft3, Depth in ft, and G in ft/sec2 (so divide by 144 to convert to psi)
                        HydroPressAtPipe = Me.TankDensity * PipeDepthFt * SolveMod.G * 0.0069444438888889 / 32.17404
                    End If

                Case Else
                    HydroPressAtPipe = 0
            End Select


            'hydrostatic pressure in psi
            If (HydroPressAtPipe < 0.0!) Then HydroPressAtPipe = 0.0!
        End Get
    End Property


    Public Property K_In(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            ' Indices are 1-based. An out-of-range read returns 0, and an out-of-range write is
            ' ignored. The same applies to LossType, R_D and PipeDepthElev.
            If Index >= 1 And Index <= NumJctTypePipes Then
                K_In = mvarK_In(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarK_In(Index) = Value
            End If
        End Set
    End Property

    Public Property LossType(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            If Index >= 1 And Index <= NumJctTypePipes Then
                LossType = mvarLossType(Index)
            End If
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next

            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarLossType(Index) = Value
            End If
        End Set
    End Property

    Public Property R_D(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            If Index >= 1 And Index <= NumJctTypePipes Then
                R_D = mvarR_D(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next

            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarR_D(Index) = Value
            End If
        End Set
    End Property

    Public Property PipeDepthElev(ByVal Index As Integer) As Single
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index >= 1 And Index <= NumJctTypePipes Then
                PipeDepthElev = Me.mvarPipeDepthElev(Index)
            End If
        End Get
        Set(ByVal Value As Single)
            If EXE_Mode Then On Error Resume Next
            ' Indexes outside 1..NumJctTypePipes are ignored silently.
            If Index >= 1 And Index <= NumJctTypePipes Then
                mvarPipeDepthElev(Index) = Value
            End If
        End Set

    End Property


End Class 'JTANK
