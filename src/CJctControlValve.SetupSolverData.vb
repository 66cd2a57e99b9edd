' Sets up a control valve's solver values, checks its transient input, and converts setpoints
' between user units and solver units. SetupInitialSolverData turns the user setpoint into
' PressureControlSolver or FlowControlSolver and computes FullyOpenCV. It then clears the failure
' fields and calls UpdateLossFactor. For transient runs, SetupTransientData maps the parent
' junction's ModelStatus to a TransientState and may also load FlowJct. SteadyTransientConsistent
' compares the steady setpoint with the transient percent-open data at the transient start. The
' transfer methods move setpoint values both ways, using GetSolverValueInUserUnits and getDensity;
' most steps read or write the parent junction JctObj(ParentJctIndex).
Partial Friend Class CJctControlValve

#Region "Conversion Variables (not saved in file)"
#End Region

#Region "transient"
#End Region

#Region "solver"
    '=================================================================================
    ' Method to set up the initial solver properties for the valve; same regardless of 
    ' solver type
    '=================================================================================
    Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)

        Dim Density As Single
        Dim PAmb As Single
        Dim i As Integer

        ' The setpoint is converted by valve type and copied into the solver field. Only the Head
        ' or flow control types are converted. For any other control type, the previous
        ' PressureControlSteady or FlowControlSteady is copied into the solver value unchanged.
        Select Case ValveType
            Case CA_ValveType_Pressure
                Select Case ControlType
                    Case valveControlTypeEnum.valveControlTypeHead
                        ' Outlet-pressure valves take ambient pressure at JctElevation(2) and
                        ' inlet-pressure valves at JctElevation(1). GetSolverValueInUserUnits uses
                        ' the same elevations for the reverse conversion, so the two must stay
                        ' paired.
                        PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(2), 0)
                        PressureControlSteady = ConvertPressure(ControlValue, ControlUnits, "", PAmb)
                End Select
                PressureControlSolver = PressureControlSteady
            Case CA_ValveType_PressureIn
                Select Case ControlType
                    Case valveControlTypeEnum.valveControlTypeHead
                        PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)
                        PressureControlSteady = ConvertPressure(ControlValue, ControlUnits, "", PAmb)
                End Select
                PressureControlSolver = PressureControlSteady
            Case CA_ValveType_FlowRate
                Select Case ControlType
                    Case valveControlTypeEnum.valveControlTypeVolFlow      'assume all derived from flow converted to volume flow
                        ' A volume-flow setpoint becomes mass flow as value times CFS factor times
                        ' average density. For example, a setpoint of 2 with factor 1 and density
                        ' 60 gives 120. If the units are missing or the density is not positive,
                        ' FlowControlSteady keeps its earlier value.
                        Density = getDensity(0)
                        If Density > 0 And UnitsExist(ControlUnits) Then
                            FlowControlSteady = ControlValue * UNITS.Convert_To_CFS(ControlUnits) * Density
                        End If
                        ' The volumetric setpoint is stored without density and is set even when
                        ' the check above failed. FlowControlVolFlow(diaSolver) reads it back.
                        mvarFlowControlVolFlowSolver = ControlValue * UNITS.Convert_To_CFS(ControlUnits)
                    Case valveControlTypeEnum.valveControlTypeMassFlow
                        ' A mass-flow setpoint is converted with the lbm/s factor alone, with no
                        ' density or units-exist check.
                        FlowControlSteady = ControlValue * UNITS.Convert_To_lbm_s(ControlUnits)
                End Select
                FlowControlSolver = FlowControlSteady
            Case CA_ValveType_PressureDrop
                Select Case ControlType
                    Case valveControlTypeEnum.valveControlTypeHead
                        ' A pressure-drop setpoint is converted straight to psid, with -1 as the
                        ' ambient argument and no elevation lookup. GetSolverValueInUserUnits
                        ' reverses it with Convert_From_psid.
                        PressureControlSteady = ConvertPressure(ControlValue, ControlUnits, "psid", -1)
                End Select
                PressureControlSolver = PressureControlSteady
        End Select

        'will get initial Cv at full open; this is needed during DOC and solving
        Select Case LossType
            ' When CvKvFromTable is 0, FullOpenLoss already holds the Cv. Otherwise the Cv is
            ' interpolated at 100 percent open from the first Y group of OpenPctInfo.
            Case lossTypeEnum.lossCvKvData
                If CvKvFromTable = 0 Then 'stored directly
                    FullyOpenCV = FullOpenLoss
                Else 'value from data table using table minimum
                    FullyOpenCV = OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0)
                End If

            ' Kv is read from the same two sources and passed through Kv_To_Cv, so FullyOpenCV is
            ' held in Cv terms for every loss type that yields a value.
            Case lossTypeEnum.lossKv
                If CvKvFromTable = 0 Then 'stored directly
                    FullyOpenCV = UNITS.Kv_To_Cv(FullOpenLoss)
                Else 'value from data table using table minimum
                    FullyOpenCV = UNITS.Kv_To_Cv(OpenPctInfo.GetInterpolatedValue(100, 1, True, False, 0))
                End If

            Case lossTypeEnum.lossKArrow      'attached pipe must be defined
                i = JctObj(ParentJctIndex).PipeIndex(1)
                ' For K-based loss, a FullOpenLoss of 0 yields the -1 marker. Any other value is
                ' turned into a Cv by Cv_From_K_Arrow for the parent junction.
                If FullOpenLoss = 0 Then 'K zeroed first time map is called
                    FullyOpenCV = -1
                Else
                    FullyOpenCV = Cv_From_K_Arrow(ParentJctIndex, -1, True)
                End If

            ' -1 marks that no fully open Cv is available; the design-factor step below only acts
            ' on positive values.
            Case Else
                FullyOpenCV = -1
        End Select

        'Include design factor in the initial Cv
        If FullyOpenCV > 0 Then
            ' The ^ operator binds before /, so the Cv is divided by the square root of
            ' DesignFactor. For example, 100 / 4^0.5 gives 50. The -1 marker is never scaled.
            FullyOpenCV = FullyOpenCV / JctObj(ParentJctIndex).DesignFactor ^ 0.5

        End If

        ' Only XTS runs touch TransientExists, TransientState and StartIndex here; other solver
        ' types leave them as they were.
        If SolverType = analysisTypeEnum.analysisTypeTransientXTS Then
            ' At or beyond the hydraulic-timescale special condition, the valve has no transient.
            ' Otherwise TransientExists follows whether group 1 of the percent-open data varies.
            ' When it is False, GetSolverValueInUserUnits returns 0 for XTS requests.
            If Me.TransientSpecialCondition >= transSpecCondEnum.transSpecCondHydraulicTimescale Then
                TransientExists = False
            Else
                TransientExists = mvarTransientData(TransientDataCode.transientData_PercentOpen).YDataVaries(1)
            End If

            ' For the two combined steady-transient statuses, a valve with a special condition or
            ' no percent-open points is pinned to a fixed state. That state is constant for
            ' all-junction runs and default control for transient-junction runs. Any other status
            ' keeps TransientState, and SetupTransientData applies the same rule again.
            Select Case JctObj(ParentJctIndex).ModelStatus
                Case modStatSteadyTrans_AllJunctions
                    If Me.TransientSpecialCondition >= transSpecCondEnum.transSpecCondHydraulicTimescale Or mvarTransientData(TransientDataCode.transientData_PercentOpen).NumDataPoints = 0 Then
                        TransientState = transValveStateConstant
                    End If

                Case modStatSteadyTrans_TransientJunctions
                    If Me.TransientSpecialCondition >= transSpecCondEnum.transSpecCondHydraulicTimescale Or mvarTransientData(TransientDataCode.transientData_PercentOpen).NumDataPoints = 0 Then
                        TransientState = transValveStateDefaultControl
                    End If
            End Select
            StartIndex = 0
        End If

        ' Each setup starts the valve unfailed. The solver failure actions are copied from the
        ' user settings, which SetupTransientData may later overwrite by valve type.
        ValveFailed = False
        ValveAddedPressure = False
        ValveFailureTime = 0
        If (ParentJctIndex > 0) Then
            'This may not be set yet, so need to reset here, otherwise will use value from last time...Also comes into play if more than one valve in model.
            JctObj(ParentJctIndex).CurveRefDensitySolver = -1
        End If
        SolverFailureState = 0
        FailureActionInletSolver = FailureActionInlet
        FailureActionOutletSolver = FailureActionOutlet

        ' Runs last, after the setpoints, FullyOpenCV and failure fields are in place.
        UpdateLossFactor(diaChangeEnum.diaInputReduced)
    End Sub

#End Region

#Region "Solver for Overrides"
    '=================================================================================
    ' Method to set up the initial solver properties for overrides; same regardless of 
    ' solver type
    '=================================================================================
    Public Sub SetupOverrideData()

        ' With no override units, the solver override value is forced to 0; otherwise whatever
        ' value it holds is kept.
        If UnitsExist(OverrideUnits) = False Then
            OverrideControlSolver = 0
        End If

    End Sub

#End Region

#Region "Transient"

    '=================================================================================
    ' Method to set up the transient model solver properties for the valve
    '=================================================================================
    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
        Dim PInUp As Single
        Dim PInDwn As Single
        Dim DeltaP As Single
        Dim Index As Integer

        'set transient states and determine whether valve should be closed, open, or controlling down

        'get pressures at the two ends of the pipeline
        Index = JctObj(ParentJctIndex).PipeIndex(CA_JunctionConnection_Up)
        ' The upstream pipe's end point and the downstream pipe's beginning point are the two ends
        ' that touch the valve.
        With PipeObj(Index)
            PInUp = .OutputPressureStag(CA_EndPoint_End)
        End With
        Index = JctObj(ParentJctIndex).PipeIndex(CA_JunctionConnection_Dwn)
        With PipeObj(Index)
            PInDwn = .OutputPressureStag(CA_EndPoint_Beg)
        End With
        DeltaP = PInUp - PInDwn

        ' LastCv stays -1 only for statuses that are not set to 0 below.
        Me.LastCv = -1

        ' ModelStatus 0 gives state 0, 1 or 5 gives 2, 3 or 4 gives 0, and 2 or 6 gives 1. Any
        ' other status keeps the previous TransientState, and the block further down may still
        ' override the result.
        Select Case JctObj(ParentJctIndex).ModelStatus
            Case 0
                TransientState = 0
            Case 1, 5
                TransientState = 2
                LastCv = 0 'this allows mapping in Map_Extern_to_Solver
            Case 3, 4
                TransientState = 0
                LastCv = 0 'this allows mapping in Map_Extern_to_Solver
                ' For statuses 3, 4, 2 and 6, a mass-flow valve with units loads its setpoint into
                ' the parent's FlowJct in lbm/s. With no control units, FlowJct is zeroed for
                ' every valve type. Pressure valves with units leave FlowJct untouched.
                If UnitsExist(ControlUnits) = True Then
                    If Me.ValveType = CA_ValveType_FlowRate Then
                        If Me.ControlType = valveControlTypeEnum.valveControlTypeVolFlow Then
                            'Do nothing, this has been implemented elsewhere
                        Else
                            JctObj(ParentJctIndex).FlowJct = Me.ControlValue * UNITS.Convert_To_lbm_s(Me.ControlUnits)
                        End If
                    End If
                Else
                    JctObj(ParentJctIndex).FlowJct = 0
                End If
            Case 2, 6
                TransientState = 1
                If UnitsExist(ControlUnits) = True Then
                    If Me.ValveType = CA_ValveType_FlowRate Then
                        If Me.ControlType = valveControlTypeEnum.valveControlTypeVolFlow Then
                            'Do nothing, this has been implemented elsewhere
                        Else
                            JctObj(ParentJctIndex).FlowJct = Me.ControlValue * UNITS.Convert_To_lbm_s(Me.ControlUnits)
                        End If
                    End If
                Else
                    JctObj(ParentJctIndex).FlowJct = 0
                End If
        End Select

        TransientStartTime = 0

        ' This runs after the status mapping, so the pinned constant or default-control state wins
        ' over the value chosen above.
        Select Case JctObj(ParentJctIndex).ModelStatus
            Case modStatSteadyTrans_AllJunctions
                If Me.TransientSpecialCondition >= transSpecCondEnum.transSpecCondHydraulicTimescale Or mvarTransientData(TransientDataCode.transientData_PercentOpen).NumDataPoints = 0 Then
                    TransientState = transValveStateConstant
                End If

            Case modStatSteadyTrans_TransientJunctions
                If Me.TransientSpecialCondition >= transSpecCondEnum.transSpecCondHydraulicTimescale Or mvarTransientData(TransientDataCode.transientData_PercentOpen).NumDataPoints = 0 Then
                    TransientState = transValveStateDefaultControl
                End If
        End Select

        ' Failure actions are fixed by valve type: outlet-pressure gets 0 and 1, inlet-pressure
        ' gets 1 and 0, and flow-rate gets 0 and 0. Pressure-drop valves keep the actions copied
        ' in SetupInitialSolverData.
        Select Case ValveType
            Case CA_ValveType_Pressure
                FailureActionInletSolver = 0
                FailureActionOutletSolver = 1

            Case CA_ValveType_PressureIn
                FailureActionInletSolver = 1
                FailureActionOutletSolver = 0
            Case CA_ValveType_FlowRate
                FailureActionInletSolver = 0
                FailureActionOutletSolver = 0
            Case CA_ValveType_PressureDrop
        End Select

        ' All three start indices are reset together so no index from an earlier run carries over.
        StartIndexOpening = 0
        StartIndexClosing = 0
        StartIndex = 0

    End Sub

    ''' <summary>
    ''' Returns True when the steady setpoint, the transient data and the optional override data
    ''' agree. When it returns False, ErrorMessage holds a user-facing explanation.
    ''' </summary>
    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        'This is a new function (version 3.6).  It checks whether the transient data and 
        'steady state data are consistent.  In the past the control value and the initial transient
        'data at time zero were assumed to be equal even when they were defined separately.  
        'The presumption was that the point 0,x would be added to the transient data in HGL.
        'In version 3.6 this point is added to the data table when input is completed.
        'However the user can still save a file with invalid arrangements that would cause
        'the solver to become unstable (in the past). 
        'Transient files saved prior to 2017 may have inconsistent data.
        Dim DiffPct As Single

        Dim HaveData As Boolean
        Dim ConsistentLocal As Boolean
        Dim SteadyName As String
        Dim TransValue As Single
        Dim ControlValueLocal As Single 'set depending on absolute time or relative
        Dim TransientStartTimeLocal As Single
        Dim TransientFinalValue As Single  'only for differences testing

        ' The two early returns below give True without clearing ErrorMessage, so it keeps
        ' whatever the caller passed in.
        ConsistentLocal = True

        If Not (ShowTransientFeatures()) Then
            Return ConsistentLocal
        End If

        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
            Return True
        End If

        ErrorMessage = ""

        ' AlwaysControl fails the check by itself and skips every other test.
        If Me.AlwaysControl Then
            ConsistentLocal = False
            ErrorMessage = "The Setpoint Not Achievable Action 'Always Control During Steady-State' is not relevant for transient models and cannot be used."
        Else


            ' SpecialCondition 1 or 2 returns True before any data is compared.
            Select Case ParentObj.SpecialCondition
                Case 1, 2 'limits calcs to this error message if initialize error only
                    Return ConsistentLocal
            End Select
            HaveData = UnitsExist(ControlUnits)

            ' Without control units or percent-open points there is nothing to compare, so the
            ' input counts as consistent.
            If Not HaveData Or mvarTransientData(TransientDataCode.transientData_PercentOpen).NumDataPoints = 0 Then
                Return ConsistentLocal
            End If

            'now test value against first point of superseded variable
            'in this case it is the same variable, calculated relative to the first point (point zero).
            If TransientSpecialCondition = transSpecCondEnum.transSpecCondNormal Then 'changed in version 3.6 to allow for less than steady-state pressures at transient start
                Select Case ValveType
                    Case RelationshipCode.CA_ValveType_Pressure, RelationshipCode.CA_ValveType_PressureIn
                        SteadyName = "pressure/head"
                    Case RelationshipCode.CA_ValveType_FlowRate
                        SteadyName = "flow rate"
                    Case RelationshipCode.CA_ValveType_PressureDrop
                        SteadyName = "pressure/head drop"
                End Select

                ' With PctDependentValues 0, the absolute setpoint is compared, and its units must
                ' match the transient Y units unless TransientParameter_Cv is nonzero. Otherwise
                ' the transient must start at 100 percent.
                If Me.PctDependentValues = 0 Then
                    ControlValueLocal = Me.ControlValue
                    'verify that steady type and transient type are the same
                    If ControlUnits <> Me.TransientData(TransValve).YUnits(1) And Me.TransientParameter_Cv = 0 Then
                        ConsistentLocal = False
                        ErrorMessage = "The units for setpoint differ for the steady-state " & CommonStrings.AddParen(ControlUnits, False)
                        ErrorMessage = ErrorMessage & " and transient data " & CommonStrings.AddParen(Me.TransientData(TransValve).YUnits(1), False)
                        ErrorMessage = ErrorMessage & " for this control valve. Review the input in control valve junction window."
                        Return ConsistentLocal
                    End If

                Else
                    ControlValueLocal = 100
                End If
                TransientStartTimeLocal = 0
                ' With AbsoluteTime 0, the data is sampled at the simulation start time converted
                ' to the preferred time units; with 1 or more, it is sampled at time 0. A negative
                ' value matches neither case, so TransValue stays 0 and the flag is not changed.
                Select Case Me.AbsoluteTime
                    Case 0 'relative: time at start of transient not necessarily zero
                        TransientStartTimeLocal = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
                        TransValue = mvarTransientData(TransientDataCode.transientData_PercentOpen).GetInterpolatedValue(TransientStartTimeLocal, 1, True, False, 0)
                        ' A mismatch under NearRealNumbers with factor 0.999 counts only when
                        ' TransientParameter_Cv is 0. For example, percentage data starting at 80
                        ' is compared against 100.
                        If Not NearRealNumbers(ControlValueLocal, TransValue, 0.999) And Me.TransientParameter_Cv = 0 Then
                            ConsistentLocal = False
                        End If
                    Case Is >= 1 'absolute: time at start of transient at zero, even though simulation starts at another time
                        TransientStartTimeLocal = 0
                        TransValue = mvarTransientData(TransientDataCode.transientData_PercentOpen).GetInterpolatedValue(TransientStartTimeLocal, 1, True, False, 0)
                        If Not NearRealNumbers(ControlValueLocal, TransValue, 0.999) And Me.TransientParameter_Cv = 0 Then
                            ConsistentLocal = False
                        End If
                End Select
                ' The message shows either both absolute values or the wrong starting percentage,
                ' prefixed with "Inconsistent input." For relative time, a note is added when the
                ' first X value differs from a nonzero start time.
                If ConsistentLocal = False Then
                    'only report error if alternative methods are not consistent
                    If PctDependentValues = 0 Then
                        ErrorMessage = "Steady-state " & SteadyName & " is " & CommonStrings.FormatStandard(ControlValueLocal, True) & "."
                        ErrorMessage = ErrorMessage & vbCrLf & "Initial transient " & SteadyName & " is " & CommonStrings.FormatStandard(TransValue, True) & "."

                    Else
                        ErrorMessage = "Initial transient " & SteadyName & " percentage should be 100%, but is specified as " & CommonStrings.FormatStandard(TransValue, True) & "%."
                    End If

                    ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage
                    If Me.AbsoluteTime = 0 Then
                        TransientStartTimeLocal = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
                        If (TransientStartTimeLocal <> mvarTransientData(TransientDataCode.transientData_PercentOpen).XValue(1)) And TransientStartTimeLocal <> 0 Then
                            ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & Me.TransientData(TransValve).XValue(1).ToString & " " & COMPDATA.ParameterData.PreferredUnits(24) & ") is different than simulation start time " &
                                         "(" & TransientStartTimeLocal.ToString & " " & COMPDATA.ParameterData.PreferredUnits(24) & ")."
                        End If
                    End If
                ElseIf RepeatTransient(TransValve) Then
                    ' Only when the start matches does a repeating transient also need group 1's
                    ' first and last Y values to agree, under the tighter factor 0.99999.
                    DiffPct = mvarTransientData(TransientDataCode.transientData_PercentOpen).YValue(1, 1)
                    TransientFinalValue = mvarTransientData(TransientDataCode.transientData_PercentOpen).YValue(mvarTransientData(TransientDataCode.transientData_PercentOpen).NumDataPoints, 1)
                    If Not NearRealNumbers(DiffPct, TransientFinalValue, 0.99999) Then
                        ConsistentLocal = False
                        ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                        ErrorMessage = ErrorMessage & vbCrLf
                        ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & CommonStrings.FormatStandard(DiffPct, True) & "."
                        ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & CommonStrings.FormatStandard(TransientFinalValue, True) & "."
                    End If
                End If
            End If

            ' The override check runs only when the earlier tests passed, overrides are on and the
            ' data has two Y groups. It also needs the parent's normal transient condition,
            ' varying override data and a SpecialCondition of 0.
            If (ConsistentLocal = True) And (UseControlValveOverrides = True) And (Me.TransientData(TransValve).NumYGroups = 2) Then
                If (ParentObj.TransientSpecialCondition = transSpecCondEnum.transSpecCondNormal) And (mvarTransientData(TransientDataCode.transientData_PercentOpen).YDataVaries(TransOverrideValve) = True) And (ParentObj.SpecialCondition = 0) Then
                    If Me.PctDependentValues = 0 Then
                        ' The override value, or 100 for percentage data, is the expected start.
                        ' Unlike the setpoint check, there is no TransientParameter_Cv exemption
                        ' here.
                        ControlValueLocal = Me.OverrideValue
                    Else
                        ControlValueLocal = 100
                    End If
                    Select Case Me.AbsoluteTime
                        Case 0 'relative: time at start of transient not necessarily zero
                            TransientStartTimeLocal = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
                            TransValue = mvarTransientData(TransientDataCode.transientData_PercentOpen).GetInterpolatedValue(TransientStartTimeLocal, TransOverrideValve, True, False, 0)
                            If Not NearRealNumbers(ControlValueLocal, TransValue, 0.999) Then
                                ConsistentLocal = False
                            End If
                        Case Is >= 1 'absolute: time at start of transient at zero, even though simulation starts at another time
                            TransientStartTimeLocal = 0
                            TransValue = mvarTransientData(TransientDataCode.transientData_PercentOpen).GetInterpolatedValue(TransientStartTimeLocal, TransOverrideValve, True, False, 0)
                            If Not NearRealNumbers(ControlValueLocal, TransValue, 0.999) Then
                                ConsistentLocal = False
                            End If
                    End Select

                    If ConsistentLocal = False Then
                        'only report error if alternative methods are not consistent
                        If PctDependentValues = 0 Then
                            ErrorMessage = "Steady-state override value is " & CommonStrings.FormatStandard(ControlValueLocal, True) & "."
                            ErrorMessage = ErrorMessage & vbCrLf & "Initial override transient is " & CommonStrings.FormatStandard(TransValue, True) & "."
                        Else
                            ErrorMessage = "Initial override transient percentage should be 100%, but is specified as " & CommonStrings.FormatStandard(TransValue, True) & "%."
                        End If

                        ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage
                        If Me.AbsoluteTime = 0 Then
                            TransientStartTimeLocal = COMPDATA.TransientControl.StartTimeSeconds * UNITS.GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
                            If (TransientStartTimeLocal <> mvarTransientData(TransientDataCode.transientData_PercentOpen).XValue(1)) And TransientStartTimeLocal <> 0 Then
                                ErrorMessage = ErrorMessage & vbCrLf & "Note: The junction transient start time (" & Me.TransientData(TransValve).XValue(1).ToString & " " & COMPDATA.ParameterData.PreferredUnits(24) & ") is different than simulation start time " &
                                             "(" & TransientStartTimeLocal.ToString & " " & COMPDATA.ParameterData.PreferredUnits(24) & ")."
                            End If
                        End If
                    ElseIf RepeatTransient(TransValve) Then
                        ' This is the same first-versus-last repeat test, applied to the override
                        ' Y group.
                        DiffPct = mvarTransientData(TransientDataCode.transientData_PercentOpen).YValue(1, TransOverrideValve)
                        TransientFinalValue = mvarTransientData(TransientDataCode.transientData_PercentOpen).YValue(mvarTransientData(TransientDataCode.transientData_PercentOpen).NumDataPoints, TransOverrideValve)
                        If Not NearRealNumbers(DiffPct, TransientFinalValue, 0.99999) Then
                            ConsistentLocal = False
                            ErrorMessage = "The override transient is specified to repeat, but the first and last data points are different."
                            ErrorMessage = ErrorMessage & vbCrLf
                            ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & CommonStrings.FormatStandard(DiffPct, True) & "."
                            ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & CommonStrings.FormatStandard(TransientFinalValue, True) & "."
                        End If
                    End If
                End If
            End If
        End If

        ' Every path that passed the early exits ends here.
        Return ConsistentLocal
    End Function

#End Region

#Region "GSC and XTS conversion methods"
    'these added for combining steady state and transient into one
    'solverValueType specifies which parameters have been saved in the solver.  If solverValueTypeAll
    '    then all parameters must be processed.
    'GSCParameter indicates that only one parameter is being transfered and specifies which parameter if so.

    Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0,
                                               Optional ByRef ValueToSet As Single = 0)
        'Transfer solver values form XTS or GSC to the dialog (available for all transient/steady methods)
        Select Case solverValueType
            ' Only the setpoint parameter is transferred, and an XTS-only value type does nothing.
            ' A mass-flow value goes to FlowControlSolver, a volume-flow value goes to the
            ' volumetric solver slot, and all pressure types go to PressureControlSolver.
            Case solverValueTypeEnum.solverValueTypeAll, solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case CtrlValveActionsEightParams.CtrlVal_SetPoint
                        Select Case ValveType
                            Case CA_ValveType_FlowRate
                                If ControlType = valveControlTypeEnum.valveControlTypeMassFlow Then
                                    FlowControlSolver = ValueToSet
                                Else
                                    FlowControlVolFlowSet(ValueToSet, [diaChangeEnum].diaSolver)
                                End If
                            Case CA_ValveType_Pressure, CA_ValveType_PressureIn, CA_ValveType_PressureDrop
                                PressureControlSolver = ValueToSet
                        End Select

                End Select
        End Select
    End Sub

    'assuming control value type is the same for steady-state and transient
    Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0,
                                               Optional ByRef ResetFlag As Boolean = False)
        'Transfer solver values form XTS or GSC to the public values (available for all transient/steady methods)
        Select Case solverValueType
            Case solverValueTypeEnum.solverValueTypeAll, solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case CtrlValveActionsEightParams.CtrlVal_SetPoint
                        ' A non-reset call saves ControlValue before overwriting it with the
                        ' solver value in user units, and a reset call restores the saved value.
                        ' Two non-reset calls in a row replace the saved original with the first
                        ' converted value.
                        If Not ResetFlag Then
                            mvarStoredControlValue = ControlValue
                            ' The GSC value type is passed whatever solverValueType was given, so
                            ' the reverse conversion always uses the GSC branch.
                            ControlValue = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter, "", 0)
                        Else
                            ControlValue = mvarStoredControlValue
                        End If
                End Select
        End Select
    End Sub

    Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0,
                                               Optional ByRef ReturnUnits As String = "",
                                               Optional ByRef SolverValue As Single = 0) As Single
        'Returns the value in output units from the solver.  This is used only to set XTS data in TXTIntf_ProcessFcns.
        Dim ControlValueInUserUnits As Single
        Dim PAmb As Single
        ' ReturnUnits and SolverValue are ByRef and are overwritten for the caller. When no branch
        ' matches, the result is 0 and ReturnUnits is empty.
        ReturnUnits = ""
        Select Case solverValueType
            Case solverValueTypeEnum.solverValueTypeXTS
                ' The XTS branch converts only when TransientExists is set by
                ' SetupInitialSolverData.
                If Me.TransientExists Then
                    ReturnUnits = ControlUnits
                    Select Case ValveType
                        Case CA_ValveType_FlowRate
                            If Me.ControlType = valveControlTypeEnum.valveControlTypeMassFlow Then
                                SolverValue = FlowControlSolver
                                ControlValueInUserUnits = SolverValue * UNITS.Convert_from_lbm_s(ControlUnits)
                            ElseIf Me.ControlType = valveControlTypeEnum.valveControlTypeVolFlow Then
                                ' Volume flow is mass flow divided by the average density, then
                                ' converted from CFS. For example, 120 with density 60 gives 2
                                ' before the unit factor.
                                SolverValue = FlowControlSolver / getDensity(0)
                                ControlValueInUserUnits = SolverValue * UNITS.Convert_From_CFS(ControlUnits)
                            End If
                        Case CA_ValveType_Pressure
                            If Me.ControlType = valveControlTypeEnum.valveControlTypeHead Then
                                SolverValue = PressureControlSolver
                                ' The ambient pressure comes from the same elevation used when the
                                ' setpoint was converted in, so the round trip uses one reference.
                                PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(2), 0)
                                ControlValueInUserUnits = ConvertPressure(SolverValue, "", Me.ControlUnits, PAmb)
                            End If
                        Case CA_ValveType_PressureIn
                            If Me.ControlType = valveControlTypeEnum.valveControlTypeHead Then
                                SolverValue = PressureControlSolver
                                PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)
                                ControlValueInUserUnits = ConvertPressure(SolverValue, "", Me.ControlUnits, PAmb)
                            End If
                        Case CA_ValveType_PressureDrop
                            If Me.ControlType = valveControlTypeEnum.valveControlTypeHead Then
                                SolverValue = PressureControlSolver
                                ' Pressure drop has no ambient term; it is a straight psid factor.
                                ControlValueInUserUnits = SolverValue * UNITS.Convert_From_psid(ControlUnits)
                            End If
                    End Select
                End If
            Case solverValueTypeEnum.solverValueTypeGSC
                Select Case GSCParameter
                    Case CtrlValveActionsEightParams.CtrlVal_SetPoint
                        ReturnUnits = ControlUnits
                        Select Case ValveType
                            Case CA_ValveType_FlowRate
                                If Me.ControlType = valveControlTypeEnum.valveControlTypeMassFlow Then
                                    SolverValue = FlowControlSolver
                                    ControlValueInUserUnits = SolverValue * UNITS.Convert_from_lbm_s(ControlUnits)
                                ElseIf Me.ControlType = valveControlTypeEnum.valveControlTypeVolFlow Then
                                    ' The GSC branch divides by the upstream density, whereas the
                                    ' XTS branch uses the average.
                                    SolverValue = FlowControlSolver / getDensity(1)
                                    ControlValueInUserUnits = SolverValue * UNITS.Convert_From_CFS(ControlUnits)
                                End If
                            Case CA_ValveType_Pressure
                                If Me.ControlType = valveControlTypeEnum.valveControlTypeHead Then
                                    SolverValue = PressureControlSolver
                                    PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(2), 0)
                                    ControlValueInUserUnits = ConvertPressure(SolverValue, "", Me.ControlUnits, PAmb)
                                End If
                            Case CA_ValveType_PressureIn
                                If Me.ControlType = valveControlTypeEnum.valveControlTypeHead Then
                                    SolverValue = PressureControlSolver
                                    PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ParentJctIndex).JctElevation(1), 0)
                                    ControlValueInUserUnits = ConvertPressure(SolverValue, "", Me.ControlUnits, PAmb)
                                End If
                            Case CA_ValveType_PressureDrop
                                If Me.ControlType = valveControlTypeEnum.valveControlTypeHead Then
                                    SolverValue = PressureControlSolver
                                    ControlValueInUserUnits = SolverValue * UNITS.Convert_From_psid(ControlUnits)
                                End If
                        End Select
                End Select
        End Select

        Return ControlValueInUserUnits
    End Function

    'FlowControlVolFlowSet - the sub-procedure used to set the values of the flow control volume variable

    Public Sub FlowControlVolFlowSet(ByVal vdata As Double, Optional ByVal diaChangeType As diaChangeEnum = [diaChangeEnum].diaInput)
        ' The Double is narrowed to Single. Only diaInput and diaSolver store a value; any other
        ' change type is ignored.
        Dim Temp As Single
        Temp = vdata
        Select Case diaChangeType
            Case [diaChangeEnum].diaInput
                mvarFlowControlVolFlow = Temp
            Case [diaChangeEnum].diaSolver
                mvarFlowControlVolFlowSolver = Temp
        End Select 'end select diaChangeType
    End Sub

    Default Public ReadOnly Property FlowControlVolFlow(ByVal DataType As diaChangeEnum) As Single
        Get
            Dim Temp As Single
            Temp = 0
            ' The reduced variants read the same two slots as their plain forms, and any other
            ' DataType returns 0.
            Select Case DataType
                Case [diaChangeEnum].diaInput, [diaChangeEnum].diaInputReduced
                    Temp = mvarFlowControlVolFlow
                Case [diaChangeEnum].diaSolver, [diaChangeEnum].diaSolverReduced
                    Temp = mvarFlowControlVolFlowSolver
            End Select 'end select DataType
            FlowControlVolFlow = Temp
        End Get
    End Property

    ''' <summary>
    ''' A Location other than 0, 1 or 2 computes neither density and returns the function's default
    ''' of 0.
    ''' </summary>
    Public Function getDensity(Optional ByRef Location As Integer = 0) As Single
        'location tells where you want the density is as code base constant; 0 = average; 1 = 
        'upstream; 2=downstream.
        Dim DensityUpstream As Single = 0.0#
        Dim DensityDwn As Single = 0.0#
        Dim IndexUp As Integer
        Dim IndexDwn As Integer


        If Location = 0 Or Location = 1 Then
            If JctObj(ParentJctIndex).NumberOfPipes > 0 Then
                IndexUp = 0
                ' PipeIndex is used when it is nonzero and not above MaxPipeIndex; otherwise the
                ' pipe is looked up by tag from PipeNumber. An index of 0 means no pipe, and the
                ' density stays 0.
                If JctObj(ParentJctIndex).PipeIndex(CA_JunctionConnection_Up) <> 0 And MaxPipeIndex >= JctObj(ParentJctIndex).PipeIndex(CA_JunctionConnection_Up) Then
                    IndexUp = JctObj(ParentJctIndex).PipeIndex(CA_JunctionConnection_Up)
                ElseIf JctObj(ParentJctIndex).PipeNumber(CA_JunctionConnection_Up) <> 0 Then
                    IndexUp = PipeIndexFromTag(JctObj(ParentJctIndex).PipeNumber(CA_JunctionConnection_Up))
                End If

                If IndexUp <> 0 Then
                    DensityUpstream = PipeObj(IndexUp).OutputRhoStatic(CA_EndPoint_End)
                End If
            End If
            ' A missing or non-positive density is replaced by 0.07. For example, with Location 1
            ' and an upstream pipe output of 0, the function returns 0.07.
            If (DensityUpstream <= 0) Then
                DensityUpstream = 0.07
            End If
        End If

        If Location = 0 Or Location = 2 Then
            If JctObj(ParentJctIndex).NumberOfPipes > 0 Then
                IndexDwn = 0
                If JctObj(ParentJctIndex).PipeIndex(CA_JunctionConnection_Down) <> 0 And MaxPipeIndex >= JctObj(ParentJctIndex).PipeIndex(CA_JunctionConnection_Down) Then
                    IndexDwn = JctObj(ParentJctIndex).PipeIndex(CA_JunctionConnection_Down)
                ElseIf JctObj(ParentJctIndex).PipeNumber(CA_JunctionConnection_Down) <> 0 Then
                    IndexDwn = PipeIndexFromTag(JctObj(ParentJctIndex).PipeNumber(CA_JunctionConnection_Down))
                End If

                If IndexDwn <> 0 Then
                    ' The downstream pipe's density is read at its beginning point, next to the
                    ' valve.
                    DensityDwn = PipeObj(IndexDwn).OutputRhoStatic(CA_EndPoint_Beg)
                End If
            End If
            If (DensityDwn <= 0) Then
                DensityDwn = 0.07
            End If
        End If

        Select Case Location
            Case 0
                ' Both ends have already been floored, so Avg_S never sees a non-positive input
                ' here.
                getDensity = Avg_S(DensityUpstream, DensityDwn)
            Case 1
                getDensity = DensityUpstream
            Case 2
                getDensity = DensityDwn
        End Select
    End Function

#End Region

#Region "Properties"
    Public Property TransientData(Index As Integer) As CodeBase.CRawDataSet
        Get
            ' The getter returns the array element itself; the setter replaces that element in
            ' mvarTransientData.
            TransientData = mvarTransientData(Index)
        End Get
        Set(value As CodeBase.CRawDataSet)
            mvarTransientData(Index) = value
        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(value As Integer)
            ' The value is mirrored to the parent junction only when ParentJctIndex is positive;
            ' with index 0 it is kept on the valve alone.
            mvarTransientSpecialCondition = value
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
            End If
        End Set
    End Property

    Public Property OpenPctInfo As CRawDataSet
        Get
            ' This is the data table that SetupInitialSolverData interpolates at 100 percent open
            ' when the Cv or Kv comes from a table.
            OpenPctInfo = mvarOpenPctInfo
        End Get
        Set(value As CRawDataSet)
            mvarOpenPctInfo = value
        End Set
    End Property
#End Region

End Class
