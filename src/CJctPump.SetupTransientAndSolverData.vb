Option Strict Off
Option Explicit On

Partial Friend Class CJctPump
	Public PDAccHeadPipeList As New SortedDictionary(Of Integer, PDAccHeadItem)

    Public Function EfficiencyDataExists(Optional ByVal CheckConfigNum As Integer = 0) As Boolean

        Dim ConstCount(4) As Single
        Dim ConstNum As Integer
        Dim DSIndex As Integer
        Dim RawDataExists As Boolean
        Dim RawDataKey As String
        Dim LocalConfig As Integer
        Dim Index As Integer

        'Set local config to the current config if argument has not been passed
        If CheckConfigNum < 1 Then
            ' A value of zero or less means use the current config. If CurrentConfig is also 0,
            ' the function returns False.
            LocalConfig = Me.CurrentConfig
        Else
            LocalConfig = CheckConfigNum
        End If

        'Check for head raw data
        RawDataExists = False
        If LocalConfig > 0 Then
            If Me.PumpConfig(LocalConfig).CurveFitType = 2 Then
                RawDataExists = True
                'Junction raw data key will always be the data key for the first instance of this junction
                RawDataKey = Me.PumpConfig(LocalConfig).RawDataFileName
                ' Index is assigned here only when the head data is raw data (fit type 2). The
                ' efficiency check below looks up its own index.
                Index = COMPDATA.RawDataManager.GetDataSetIndex(RawDataKey)
            End If
        End If

        'Check for efficiency raw data
        Dim EffDataExists As Boolean
        EffDataExists = False
        If LocalConfig > 0 Then
            With Me.PumpConfig(LocalConfig)
                'First check pump raw data
                If .EffCurveFitType = 2 Then
                    Index = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
                    If Not COMPDATA.RawDataManager(Index) Is Nothing Then
                        With COMPDATA.RawDataManager(Index)
                            'Efficiency raw data is the second set. Start check with one point, everything considered
                            'to be an extrapolation presently
                            If .NumValidYDataPoints(2) > 1 Then
                                ' At least two valid efficiency points are required; a single
                                ' point is not enough.
                                EffDataExists = True
                            End If
                        End With
                    End If
                Else
                    'Check that efficiencies are > 0 for at least one value
                    ConstNum = .NumEffCurveFitConsts
                    For DSIndex = 0 To ConstNum - 1
                        ' ConstCount has indices 0 to 4, so it holds at most five constants.
                        ConstCount(DSIndex) = .EffCurveFitConstant(DSIndex)
                    Next DSIndex
                    'Call duplicate of polydataexists to determine if any constants exist
                    EffDataExists = JUNCTION.PolyDataExists(ConstNum, ConstCount)
                End If
            End With
        End If

        'Populate return variable
        EfficiencyDataExists = EffDataExists

    End Function

    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)

        Dim RawDataNum As Integer

        'Create raw data reference to data set, if required by head or efficiency data
        If EXE_Mode Then On Error Resume Next

        If Not CommonStrings.EmptyString(RawDataKey) Then
            ' A return of 0 means no reference was made. RawDataKey is ByRef, so the caller's key
            ' is replaced with "None" in that case.
            RawDataNum = COMPDATA.RawDataManager.AddRawDataReference(RawDataKey, JctNumber, COMPDATA.ScenarioMgr.CurrentNumber, 1)
            If RawDataNum = 0 Then
                RawDataKey = "None"
            End If
        End If

    End Sub

    Public Sub UpdateRawDataLink(ByRef OldNumber As Integer, ByRef NewNumber As Integer)

        Dim ConfigNum As Integer
        Dim RawDataNum As Integer

        'Sub uses raw data manager routines to update link between raw data and junction

        'Call routine if object is attached to any raw data
        If EXE_Mode Then On Error Resume Next
        For ConfigNum = 1 To mvarNumConfigs
            With mvarPumpConfig(ConfigNum)
                If Not CommonStrings.EmptyString(.RawDataFileName) Then
                    'Remove link between old number and raw data. This should cause current
                    'set of raw data to unlink and relink to specified number and raw data set
                    COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, OldNumber, COMPDATA.ScenarioMgr.CurrentNumber)
                    RawDataNum = COMPDATA.RawDataManager.AddRawDataReference(.RawDataFileName, NewNumber, COMPDATA.ScenarioMgr.CurrentNumber, _
                        1)
                End If
            End With
        Next ConfigNum

    End Sub

	Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)

		'Changes the specified constraint name to the new name
		If ((Index > 0) And (Index <= mvarNumConstraints)) Then
			mvarConstraintName(Index) = NewName
		End If

	End Sub

	Public Sub CopyOptimizationData(ByRef OtherPump As CJctPump)

		Dim ConstraintNum As Integer
		Dim ConstIndex As Integer
		Dim ConstName As String

		If EXE_Mode Then On Error Resume Next

		With OtherPump
			'Copy all optimization data items
			mvarOptimizeFlag = .OptimizeFlag
			Me.PumpListName = .PumpListName
			Me.LinkData = .LinkData

			'Call to remove all constraints
			Me.ClearConstraints()

			'Add constraints from other pump
			ConstraintNum = .NumConstraints
			For ConstIndex = 1 To ConstraintNum
				ConstName = .ConstraintName(ConstIndex)
				Me.AddConstraint(ConstName)
			Next ConstIndex
		End With

	End Sub

    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)

        'This routine is called from the SetDefaults routine in CJunction in place of code
        'that now exists in the MD control code to overwrite the input DESCRIP data with
        'whatever data is specified on the form. The form is populated from the common data
        'which is read from the DESCRIP file.
        'All I need to do is to copy in the correct number of parameters and the correct
        'default values. The call to MD_InitializeVars is what is dangerous because it
        'initializes everything to zero as if all parameters were not present. For the
        'program to subsequently overwrite the data correctly, I need to correctly set the
        'flags and set the parameter values. If not, they stay at zero and the page fails
        'to draw.
        'The following code is the "fake" code to write the data to the MDParameters array.

        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer
        'number of new parameters required
        Dim NumNewParameters As Integer = 11

        'Set the new value of NumMDMParameters
        mvarNumMDParameters = NumBefore + NumNewParameters + NumAfter

        'Resize the array of MDParameters
        ReDim mvarMDParameters(mvarNumMDParameters)

        'Copy over all parameters before the new parameters
        For Index = 1 To NumBefore
            mvarMDParameters(Index) = CommonArray(Index)
        Next Index

        'Set all values for the new parameters.
        mvarMDParameters(NumBefore + 1) = 101 'drpJctTypeEnumType
        mvarMDParameters(NumBefore + 2) = 102 'drpEquipmentOperatingData
        mvarMDParameters(NumBefore + 3) = 105 'drpCurrentConfiguration
        mvarMDParameters(NumBefore + 4) = 103 'dSlipSpeed
        mvarMDParameters(NumBefore + 5) = 118 'drpControlOperatingData
        mvarMDParameters(NumBefore + 6) = 119 'dControlType
        mvarMDParameters(NumBefore + 7) = 123 'dRefDensity
        mvarMDParameters(NumBefore + 8) = 151 'aErrMsg(1)
        mvarMDParameters(NumBefore + 9) = 106 'dDataOptions
        mvarMDParameters(NumBefore + 10) = 107 'drpConstSpeedSteadyMode
        mvarMDParameters(NumBefore + 11) = 124 'drpDataOrigin

        'Copy over all parameters after the new parameters
        For Index = 1 To NumAfter
            ' The entries after the block come from CommonArray(NumBefore + 1) onward, so the 11
            ' new entries are inserted between the two halves rather than overwriting any. For
            ' example, NumBefore 3 and NumAfter 2 give 16 entries, and CommonArray(4) and (5) land
            ' at 15 and 16.
            mvarMDParameters(NumBefore + NumNewParameters + Index) = CommonArray(NumBefore + Index)
        Next Index

        'If the number of Junction specific parameters has been increased, this code will need
        'to be updated manually.

    End Sub
	Private Sub Class_Initialize_Renamed()

		JctTypeName = COMPDATA.JunctionTypeText(17)
		' A pump junction connects at most two pipes.
		mvarMaxNumPipes = 2
		mvarNumMDParameters = 0
        JctTypeVerNum = 12

	End Sub

	Public Sub New()
		MyBase.New()

		' The transient and event arrays start with indices 0 and 1. The data origin arrays hold
		' indices 0 to 60.
		ReDim mvarTransientData(1)
        ReDim mvarRepeatTransient(1)
		ReDim mvarEventParameter(1)
		ReDim mvarEventOperator(1)
		ReDim mvarEventValue(1)
		ReDim mvarEventValueUnits(1)
		ReDim mvarEventFirstLocation(1)
		ReDim mvarEventFirstObject(1)
		ReDim mvarEventSecondLocation(1)
		ReDim mvarEventSecondObject(1)
		ReDim mvarEventFirstObjectIndex(1)
		ReDim mvarEventSecondObjectIndex(1)
		ReDim mvarDataOrigin(60)
		ReDim mvarDataOriginDisplay(60)
		' Runs after the arrays are sized, so the initialization never sees unallocated arrays.
		Class_Initialize_Renamed()

	End Sub

	Private Sub Class_Terminate_Renamed()

		mvarMDStore = Nothing

	End Sub


    Public Function CalcHeadRise(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByRef Density As Single = 62.375, Optional ByRef LocalG As Single = 1.0) As Double

        'Calculates the head rise and returns if for the subroutine (flow rate out if flow in)
        'Headrise is in feet always
        'NOTE: Flow in ft3/s
        Dim Index As Integer
        Dim DataSetNum As Integer
        Dim ResultValue As Single
        Dim Flow As Single
        Dim ConvertedValue As Single

        ' Only the raw-data interpolation uses this Single copy; the polynomial path uses the
        ' Double argument.
        Flow = CSng(Flowrate)

        ResultValue = 0
        ConvertedValue = 0

        'check config number validity
        If ((LocalConfig > 0) And (LocalConfig <= mvarNumConfigs)) Then
            With mvarPumpConfig(LocalConfig)
                Select Case .CurveFitType
                    Case 1
                        ' Polynomial fit: sum of c(i) * Q^i using the full Double flow. For
                        ' example, constants 100, 0 and -2 at Q = 3 give 100 - 18 = 82.
                        For Index = 0 To .NumCurveFitConsts - 1
                            ResultValue = ResultValue + .CurveFitConstant(Index) * (Flowrate ^ Index)
                        Next Index
                    Case 2
                        DataSetNum = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
                        ' Interpolation needs at least two data points. With fewer, or with no
                        ' matching data set, the result stays at 0.
                        If DataSetNum > 0 AndAlso COMPDATA.RawDataManager(DataSetNum).NumDataPoints > 1 Then
                            ResultValue = COMPDATA.RawDataManager(DataSetNum).GetInterpolatedValue(Flow, 1, True, False, 0)
                        End If
                End Select
                If Me.PressureType = 1 Then
                    ConvertedValue = UNITS.ConvertPressure(ResultValue, Me.PressureUnits, "psid", -1)
                    ' The two constants multiply to 1/144, so this is head = psid * 144 / (Density
                    ' * LocalG). For example, 10 psid at 62.375 lbm/ft3 and LocalG 1 gives 10 *
                    ' 144 / 62.375 = 23.09 ft.
                    ResultValue = ConvertedValue / (Density * LocalG * 0.0002158399718807119 * 32.17404)
                End If
            End With
        End If

        ' An out-of-range config, or a fit type other than 1 or 2, returns 0.
        CalcHeadRise = ResultValue

    End Function

    Public Function CalcPressureRise(ByRef LocalConfig As Integer, ByRef Flowrate As Double, Optional ByRef Density As Single = 0.07, Optional ByRef LocalG As Single = 1.0) As Double
        'Calculates the pressure rise and returns it for the subroutine (flow rate out if flow in)
        'Pressure rise in pound/inch2 always
        'NOTE: Flowrate in ft3/s

        Dim Index As Integer
        Dim DataSetNum As Integer
        Dim ResultValue As Single
        Dim Flow As Single

        Flow = CSng(Flowrate)
        ResultValue = 0
        'check config number validity
        If ((LocalConfig > 0) And (LocalConfig <= mvarNumConfigs)) Then
            With mvarPumpConfig(LocalConfig)
                Select Case .CurveFitType
                    Case 1
                        For Index = 0 To .NumCurveFitConsts - 1
                            ' Same polynomial form as CalcHeadRise, with the result in pounds per
                            ' square inch.
                            ResultValue = ResultValue + .CurveFitConstant(Index) * (Flowrate ^ Index)
                        Next Index
                    Case 2
                        DataSetNum = COMPDATA.RawDataManager.GetDataSetIndex(.RawDataFileName)
                        ' Fewer than two data points, or no matching data set, leaves the pressure
                        ' rise at 0.
                        If DataSetNum > 0 AndAlso COMPDATA.RawDataManager(DataSetNum).NumDataPoints > 1 Then
                            ResultValue = COMPDATA.RawDataManager(DataSetNum).GetInterpolatedValue(Flow, 1, True, False, 0)
                        End If
                End Select
                If Me.PressureType = 0 Then
                    ResultValue = ResultValue * (Density * 0.0069444438888889)
                End If
            End With
        End If
        ' An out-of-range config, or an unrecognised fit type, returns 0.
        CalcPressureRise = ResultValue
    End Function

    Public Property CompressorControlFlowVol As Single
        Get
            CompressorControlFlowVol = Me.mvarCompressorControlFlowVol
        End Get
        Set(ByVal value As Single)

        End Set
    End Property

    Public Property CompressorDesignFlowVol(Optional ByVal DataType As diaChangeEnum = diaChangeEnum.diaSolver) As Single
        Get
            Select Case DataType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    ' Any DataType not listed returns 0.
                    CompressorDesignFlowVol = mvarCompressorDesignFlowVol
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    CompressorDesignFlowVol = mvarCompressorDesignFlowVolSolver
            End Select

        End Get
        Set(ByVal value As Single)

        End Set
    End Property
	Public Sub UpdateDensityDependentValues()

		Dim Density As Single

		'Called from any routine that could result in changing the conditions. If these conditions
		'exist, then this routine should cause an update of the conditions

		'If control type is none, set defaults and exit
		mvarPumpControlPressure = 0
		mvarPumpControlFlow = 0
		mvarCompressorControlFlowVol = 0
		If mvarControlType = 0 Then Exit Sub

		'Check id ParentJctIndex has not been set
		If Me.ParentJctIndex <= 0 Then Exit Sub

		'Check to see that the control condition is not in consistent units
		If Not CommonStrings.UnitsExist(Me.ControlUnits) Then Exit Sub

		With Me
			'Always get the results in the current units
			Density = .GetDensity(0)
			'Based on the current C-type, find the controlling variable as energy/mass
			Select Case mvarControlType
				Case 6
					mvarPumpControlPressure = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0.0#, JctObj(ParentJctIndex).JctElevation(1), 0)
					' The ambient pressure found on the line above is only an input to the
					' conversion. The variable is then overwritten with the converted control
					' value. Case 6 uses the elevation of end 1, and case 4 uses end 2.
					mvarPumpControlPressure = UNITS.ConvertPressure(Me.ControlValue, Me.ControlUnits, "", mvarPumpControlPressure)
				Case 4
					mvarPumpControlPressure = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0.0#, JctObj(ParentJctIndex).JctElevation(2), 0)
					mvarPumpControlPressure = UNITS.ConvertPressure(Me.ControlValue, Me.ControlUnits, "", mvarPumpControlPressure)
				Case 1
                    ' With no usable density, this exits before the BEP update, and both flow
                    ' values stay at zero.
                    If Density <= 0 Then Exit Sub
                    mvarPumpControlFlow = Me.ControlValue * UNITS.Convert_To_CFS(Me.ControlUnits) * Density * Me.NumberParallelPumps
                    mvarCompressorControlFlowVol = Me.ControlValue * UNITS.Convert_To_CFS(Me.ControlUnits) * Me.NumberParallelPumps
				Case 2
					mvarPumpControlFlow = Me.ControlValue * UNITS.Convert_To_lbm_s(Me.ControlUnits) * Me.NumberParallelPumps
			End Select

			'Update BEP values for best efficiency control
            If Density > 0.0# Then
                Me.UpdateBEP(Me.CurrentConfig, 0.0#, Density, 0)
            End If

		End With

	End Sub
	Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)

		'Called at the start of the transient run to capture the steady state condidtions
		'If the pump is transient controlling, than any values that are not explicitly called
		'out should be set to the steady state value
		Dim CurvePipeIndex As Integer
        Dim vapour_pressure As Single

		'Set steady state values
        CurvePipeIndex = JctObj(ParentJctIndex).PipeIndex(1)
		SteadyFlowCombinedPump = PipeObj(CurvePipeIndex).OutputFlowPipe
		' Flow is split evenly across parallel pumps. For example, 0.9 ft3/s through 3 pumps gives
		' 0.3 ft3/s each. PumpFlowSolver below multiplies it back before the slurry multiplier is
		' applied.
		SteadyFlowOnePump = SteadyFlowCombinedPump / NumberParallelPumps

        ' A value of 0 selects stagnation pressures, and any other value selects static pressures.
        ' Pipe 1 is read at its end 2 and pipe 2 at its end 1, the two sides that meet at the
        ' pump.
        If (ControlPressureStagnation = 0) Then
            If Not Me.SubmergedPump Then
                SteadyPressureUpstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).OutputPressureStag(2)
                SteadyPressureDownstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(2)).OutputPressureStag(1)
            Else
                SteadyPressureUpstream = SubmergedPressureSolver
                SteadyPressureDownstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).OutputPressureStag(1)
            End If
        Else
            If Not Me.SubmergedPump Then
                SteadyPressureUpstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).OutputPressureStatic(2)
                SteadyPressureDownstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(2)).OutputPressureStatic(1)
            Else
                SteadyPressureUpstream = SubmergedPressureSolver
                SteadyPressureDownstream = PipeObj(JctObj(ParentJctIndex).PipeIndex(1)).OutputPressureStatic(1)
            End If
        End If

        ' SteadyPressureUpstream above reads SubmergedPressureSolver before it is reset here and
        ' recalculated below, so moving this reset above the pressure block changes that captured
        ' value.
        SubmergedPressureSolver = 0.0#

		'Set the solver submerged pressure value, if required
		If (Me.SubmergedPump <> 0) Then
            SubmergedPressureSolver = JUNCTION.ConvertExitValueToPressure(ParentJctIndex, Me.SubmergedPumpPressureType, Me.SubmergedPumpPressure, Me.SubmergedPumpPressureUnits, 1)
            If OUTPUT.IsHeatTransferModeled() Then
                SubmergedTemperatureSolver = UNITS.ConvertTemperature(Me.SubmergedPumpTemperature, Me.SubmergedPumpTemperatureUnits, "deg. R")
            ElseIf CommonStrings.UnitsExist(COMPDATA.SystemData.TemperatureUnits) Then
                SubmergedTemperatureSolver = UNITS.ConvertTemperature(COMPDATA.SystemData.Temperature, COMPDATA.SystemData.TemperatureUnits, "deg. R")
            End If
        End If

		'Set the steady state pressure rise
		SteadyPressureRise = SteadyPressureDownstream - SteadyPressureUpstream
		' The steady rise is stored per series stage. For example, 120 psi across 3 series pumps
		' gives 40 psi per pump.
		SteadyPressureRise = SteadyPressureRise / NumberSeriesPumps
        'Update solver speed to the transient speeds for turbine
        With JctObj(ParentJctIndex)
            Select Case .SpecialCondition
                Case 0
                    ' When the GSC drives speed, the solver speed from steady state is kept,
                    ' because the GSC values are relative to it.
                    If GSCManager.ActiveVariableIndex(17, .Number, 0) > 0 Then
                        'This section is used when the speed becomes driven by the GSC
                        'The value during the initializaiton process should equal mvarSpeedSolver and
                        'Preseve the steady state value since the GSC numbers are based on the current value.
                        SteadySpeed = SpeedSolver
                    Else
                        ' Without a positive user speed and with no control, the pump runs at the
                        ' default speed of 1.0. Any control type takes its speed from the control
                        ' calculation instead.
                        SteadySpeed = 1.0#
                        If Me.Speed > 0 And mvarControlType = 0 Then
                            SteadySpeed = Me.Speed
                        ElseIf mvarControlType > 0 Then
                            SteadySpeed = Solver3.CalcCtrlPumpSpeed(ParentJctIndex, 0)
                        End If
                    End If
                Case 1, 2
                    ' Special conditions 1 and 2 start the transient at zero speed. LastPower is
                    ' then set to 0 below because SteadySpeed is not positive.
                    SteadySpeed = 0
                    If PumpCategory = 4 Then
                        SteadyTurbineSpeed = PAT_TurbineSpeed
                    End If
            End Select
        End With


		' SpeedSolver and LastSpeed both start at the steady speed, so the first transient step
		' sees no speed change.
		SpeedSolver = SteadySpeed
		LastSpeed = SteadySpeed

		'Set the last power value (important for power calculations so that the pump laststart
		'routine works correctly
		If Me.NumConfigs >= 1 Then
			If (SteadySpeed > 0) Then
				If Me.FourQuadRatedConditions = 2 Then
					LastPower = CalcPowerSolverUnits(Me.CurrentConfig, SteadyFlowOnePump, False, Double.NaN, False)
				Else
					LastPower = CalcPowerSolverUnits(Me.CurrentConfig, SteadyFlowOnePump, False, Double.NaN, True)
				End If
			Else
				LastPower = 0
			End If
		End If

		If ParentJctIndex > 0 Then
            If Me.PumpCH > 0 Then
                ' The per-stage rise is multiplied back to the full junction rise and then divided
                ' by DesignFactor and, when positive, by PumpCH. For example, 40 psi * 3 / 1.2 /
                ' 0.9 = 111.1 psi. PumpCH of zero or less is skipped so it can never cause a
                ' divide by zero.
                PressureRiseSolver = SteadyPressureRise * NumberSeriesPumps / JctObj(ParentJctIndex).DesignFactor / Me.PumpCH
            Else
                PressureRiseSolver = SteadyPressureRise * NumberSeriesPumps / JctObj(ParentJctIndex).DesignFactor
            End If
		Else
			PressureRiseSolver = SteadyPressureRise * NumberSeriesPumps
		End If

		PumpFlowSolver = SteadyFlowOnePump * NumberParallelPumps

        ' Reset on every run, so pump types other than 1 and 2 get no slurry adjustment, and a
        ' value left from an earlier run is never reused.
        SlurryFlowMultiplier = 1
        'Set the slurry flow multiplier to account for slurry flow. This must be placed after pressure rise to
        'prevent pump effective diameter calcualtions from being off

        If Me.PumpType = 1 Then
            'pressure based solution
            'set flow multipliers for density, viscosity and sand fraction
            Me.SlurryFlowMultiplier = GetSlurryFlowMultiplier(ParentJctIndex, JctObj(ParentJctIndex).PipeIndex(1), Me.SlurryFlowType, 0)
        ElseIf Me.PumpType = 2 Then
            'delta P based solution
            Me.SlurryFlowMultiplier = GetSlurryFlowMultiplier(ParentJctIndex, JctObj(ParentJctIndex).PipeIndex(1), Me.SlurryFlowType, 1)
        End If

        'Set the flowrate multiplier
        PumpFlowSolver = PumpFlowSolver * SlurryFlowMultiplier
		
		'Set the initial value for the control value
		Select Case Me.ControlType
			'No control
			Case 0
				ControlValueSolver = 0
				PumpIsControllingTransient = False

				'Pressure control
			Case 3, 4

				'Set all values only if GSC not currently controlling
                If Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then

                    ' When the GSC already uses variable type 4, ControlValueSolver is not touched
                    ' here and keeps whatever value it held before this call.
                    If Me.ControlType = 3 Then
                        CurvePipeIndex = JctObj(ParentJctIndex).PipeIndex(2)
                        ControlValueSolver = Me.ControlValue * Convert_To_Feet(Me.ControlUnits)
                        vapour_pressure = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0.0#, JctObj(ParentJctIndex).JctElevation(2), 0)
                    ElseIf Me.ControlType = 4 Then
                        vapour_pressure = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0.0#, JctObj(ParentJctIndex).JctElevation(2), 0)
                        ' Types 3 and 4 refer to end 2, the downstream pipe side, while types 5
                        ' and 6 below use end 1. This matches the elevations used in
                        ' UpdateDensityDependentValues.
                        ControlValueSolver = UNITS.ConvertPressure(Me.ControlValue, Me.ControlUnits, "", vapour_pressure)
                    End If
                End If

				'Set the flag to identify if the pump will control over transient condtions
				Select Case JctObj(ParentJctIndex).SpecialCondition
					Case 0
						PumpIsControllingTransient = Me.IsPumpControlling
					Case 1, 2
						PumpIsControllingTransient = False
				End Select


							'Control types flowrate and mass flow rate
			Case 1, 2

				'Set all values only if GSC not currently controlling
                If Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then


                    If Me.ControlType = 2 Then
                        ControlValueSolver = Me.ControlValue * Convert_To_lbm_s(Me.ControlUnits) * NumberParallelPumps
                        SlurryFlowMultiplier = GetSlurryFlowMultiplier(ParentJctIndex, JctObj(ParentJctIndex).PipeIndex(1), Me.SlurryFlowType, 1)
                    ElseIf Me.ControlType = 1 Then
                    End If
                    ControlValueSolver = ControlValueSolver * SlurryFlowMultiplier
                End If

                'Set the flag to identify if the pump will control over transient condtions
                Select Case JctObj(ParentJctIndex).SpecialCondition
                    Case 0
                        'Since the Q control for PD pumps can only be used in direct downstream cases the
                        'solver mvarPumpFlowSolver should always be the global solver flowrate.
                        PumpIsControllingTransient = True
                    Case 1, 2
                        PumpIsControllingTransient = False
                End Select

			Case 5, 6

				'Set all values only if GSC not currently controlling
                If Not JctObj(ParentJctIndex).IsGSCVariableTypeUsed(4) Then


                    If Me.ControlType = 5 Then
                        CurvePipeIndex = JctObj(ParentJctIndex).PipeIndex(1)
                        ControlValueSolver = Me.ControlValue * Convert_To_Feet(Me.ControlUnits)
                        vapour_pressure = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0.0#, JctObj(ParentJctIndex).JctElevation(1), 0)
                    ElseIf Me.ControlType = 6 Then
                        vapour_pressure = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0.0#, JctObj(ParentJctIndex).JctElevation(1), 0)
                        ControlValueSolver = UNITS.ConvertPressure(Me.ControlValue, Me.ControlUnits, "", vapour_pressure)
                    End If
                End If

				'Identify if the pump will control over transient condtions
				Select Case JctObj(ParentJctIndex).SpecialCondition
					Case 0
						PumpIsControllingTransient = Me.IsPumpControlling
					Case 1, 2
						PumpIsControllingTransient = False
				End Select
		End Select

        'Set the search start index to zero
		StartIndex = 0

	End Sub
	Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)

		'Routine to set the initial solver data for the pump to set for both the optimization
		'case and for the case of which the property sheet is accessed before the optimization
		'sheet is seen
		'Numeric variables
		Dim GSCVarIndex As Integer
		Dim GSCMinBound As Single
		Dim GSCMaxBound As Single

		If Me.ParentJctIndex > 0 Then
			With JctObj(Me.ParentJctIndex)
				Select Case Me.RefDensityType
					Case refdensityEnum.NoCorrection
						' A value of -1 marks "no density correction". User-specified density
						' without valid units falls back to this same value.
						.CurveRefDensitySolver = -1
					Case refdensityEnum.WaterAtSTP
						' Water reference density in lbm/ft3, the same value as the default
						' Density in CalcHeadRise.
						.CurveRefDensitySolver = 62.375
					Case refdensityEnum.UserSpecified
						If UnitsExist(Me.RefDensityUserUnits) Then
							.CurveRefDensitySolver = Me.RefDensityUserValue * Convert_To_lbm_ft3(Me.RefDensityUserUnits)
						Else
							.CurveRefDensitySolver = -1
						End If
				End Select
			End With
		End If

        'Set flags and other values based on the current control conditions
        Me.UpdateControlSettings()

		'Set solver variables to starting value
		InitializeSolverVariables(True)

		'Set transient exists flag
		If SolverType = analysisTypeEnum.analysisTypeTransientXTS Then
            ' Any special condition of 1 or more disables transient data. Otherwise the flag
            ' follows whether the first transient set's Y data varies.
            If Me.TransientSpecialCondition >= 1 Then
                Me.TransientExists = False
            Else
                Me.TransientExists = Me.mvarTransientData(0).YDataVaries(1)
            End If
		End If

		'Set the starting condition of the check value. This is necessary only if
		'this includes an integral check valve
		If JctObj(Me.ParentJctIndex).GetJctState() = jctstatusEnum.jctstatusOpen Then
			' Any junction state other than open starts the integral check valve closed.
			Me.IntegralCheckValveClosed = False
		Else
			Me.IntegralCheckValveClosed = True
		End If

		'Reset the data on the variable bounds


		If Me.ParentJctIndex > 0 And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then

			'Synchronize the variable bounds and lower bound and assign the solver variables to their initial values
            If JctObj(Me.ParentJctIndex).IsGSCVariableTypeUsed(4) Then
                GSCVarIndex = GSCManager.GetVarIndexForJunction(JctObj(Me.ParentJctIndex).Number, 4)
                With GSCManager.VariableObj(GSCVarIndex)
                    GSCMinBound = .BoundLower
                    GSCMaxBound = .BoundUpper
                    If GSCMinBound < COMMON.GetSpecialOutputFlags(3, False) Then
                        GSCMinBound = 0
                    End If
                    If GSCMaxBound < COMMON.GetSpecialOutputFlags(3, False) Then
                        GSCMaxBound = 0
                    End If

                    ' Only the solver copies of the bounds are replaced. The input bounds
                    ' BoundLower and BoundUpper are left unchanged.
                    If .BoundLower < COMMON.GetSpecialOutputFlags(0, False) Then .BoundLowerSolver = COMMON.GetSpecialOutputFlags(3, False)
                    If .BoundUpper < COMMON.GetSpecialOutputFlags(0, False) Then .BoundUpperSolver = COMMON.GetSpecialOutputFlags(3, False)
                End With
            End If
		End If

	End Sub

End Class
