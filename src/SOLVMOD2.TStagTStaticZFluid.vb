Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Module SOLVMOD2

    ''' <summary>
    ''' Returns the compressibility factor for the active property source. Unless ForcePT is set, P
    ''' and T are first passed through the solver limits. The result is never zero or negative.
    ''' </summary>
    Private Function Z_Fluid(ByRef FluidNumber As Integer, ByVal P1 As Double, ByVal T1 As Double, ByVal Z_Start As Double, Optional ByRef ForcePT As Boolean = False) As Double
        Dim Pr_R As Single, Tc_R As Single, VApresp As Integer, A As Single
        Dim B As Single, C As Single, Tr_R As Single
        Dim Z1 As Double, W As Double, V As Double
        Dim Joutofrange As Integer
        Dim Rg As Double, Tlow As Double, Thigh As Double, Plow As Double, Phigh As Double
        Dim TableError As Boolean
        Dim Z_Approx As Double
        Dim Thigh2 As Double, Tlow2 As Double
        Z_Approx = 1.0#

        Rg = Rg_Prop(FluidNumber)
        If (Not ForcePT) Then
            P1 = PressureLimit(P1)
            T1 = TemperatureLimit(T1)
        End If
        Select Case SystemData.DatabaseSource
            Case EFluidDatabase.eAFT
                Select Case SystemData.StateModel
                    Case GlobalMod.StateModelEnum.StateModelZConstant
                        Z_Approx = SystemData.CompressibilityFactorUser
                    Case GlobalMod.StateModelEnum.StateModelIdealGas
                        Z_Approx = 1.0#
                    Case GlobalMod.StateModelEnum.StateModelRedlichKwong
                        Z_Approx = Z_RedlichKwong(Z_Start, FluidNumber, P1, T1, ForcePT)
                    Case GlobalMod.StateModelEnum.StateModelThreeParameter
                        ' Generalized correlation Z = 1 + (A + omega*B)*Pr/Tr, computed in Single
                        ' precision. Example: Tr = 1.5, Pr = 1 and omega = 0 give A of about
                        ' -0.138 and Z of about 0.908.
                        Pr_R = CSng((P1 / Pc_Prop(FluidNumber)))
                        Tr_R = CSng((T1 / Tc_Prop(FluidNumber)))
                        A = CSng((0.083 + ((-0.422 / (Tr_R ^ 1.6)))))
                        B = CSng((0.139 - 0.172 / (Tr_R ^ 4.2)))
                        Z_Approx = 1.0# + A * Pr_R / Tr_R + SystemData.ProjectFluid(FluidNumber).AcentricFactor * B * Pr_R / Tr_R
                    Case GlobalMod.StateModelEnum.StateModelTable
                        ' Z is the ratio of V, computed from P, T and Rg, to the density looked up
                        ' from the table.
                        V = P1 / (T1 * Rg * 5.40395279239963)
                        Z_Approx = V / CalcTableLookupDensity(T1, P1)
                End Select
                If Z_Approx <= 0.0# Then Z_Approx = 1.0#
            Case EFluidDatabase.eChempak
                Z_Approx = Chempak.RENVEVIAGetChempakPropertyPT(8, P1, T1, 0, VApresp, 0, True, 1)
                ' A positive VApresp from Chempak makes Z fall back to 1.
                If (VApresp > 0) Then Z_Approx = 1.0#
                If Z_Approx <= 0.0# Then Z_Approx = 1.0#
			Case EFluidDatabase.eSteam
				V = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, FLUID.stmcalcPropEnum.stmcalcTemperature, FLUID.stmcalcPropEnum.stmcalcDensity, P1, T1)
				Z_Approx = P1 / (T1 * V * Rg * 0.0069444438888889 / 0.00128506746)


			Case EFluidDatabase.eRefProp
				Z_Approx = RefProp.GetProperty_FromPT(RefProp.DynamicPropertyEnum.Z, P1, T1, PipeObj(1).FluidComposition, 1)

		End Select
		' Last guard for every source. A non-positive Z becomes 0.01 here, while the AFT and
		' Chempak branches already replaced it with 1.
		If (Z_Approx <= 0.0#) Then Z_Approx = 0.01
		Z_Fluid = Z_Approx

    End Function

	''' <summary>
	''' Successive substitution for Z starting from Z_Start, which must be nonzero because it
	''' divides A on the first pass. P1 and T1 are ByRef, so unless ForcePT is set the caller's
	''' values are replaced by the limited ones.
	''' </summary>
	Private Function Z_RedlichKwong(ByVal Z_Start As Double, ByRef FluidNumber As Short, ByRef P1 As Double, ByRef T1 As Double, Optional ByRef ForcePT As Boolean = False) As Double
        Dim A As Double, nIter As Integer, Z_old As Double
        Dim Pr As Double, Tr As Double
        If (Not ForcePT) Then
            P1 = PressureLimit(P1)
            T1 = TemperatureLimit(T1)
        End If
        Pr = P1 / Pc_Prop(FluidNumber)
        Tr = T1 / Tc_Prop(FluidNumber)
        Z_RedlichKwong = Z_Start
        nIter = 0
        Do
            nIter = nIter + 1
            Z_old = Z_RedlichKwong
            A = 0.08664 * Pr / (Z_RedlichKwong * Tr)
            Z_RedlichKwong = 1.0# / (1.0# - A) - (4.934 / (Tr ^ 1.5)) * (A / (1.0# + A))
        Loop Until ((Math.Abs((Z_RedlichKwong - Z_old) / Z_RedlichKwong) < 0.000001) Or (nIter > SolutionData.Max_Local_Iterations))
        If (nIter > SolutionData.Max_Local_Iterations) Then
            If Not EXE_Mode Then

            End If
            SolveMod.SolverError = SolveMod.SolverErrorEnum.REDLICHKWONG_ERROR
        End If
    End Function

    ''' <summary>
    ''' Reads four values in this fixed order from one running position: FlowLeg, RLeg, ChokeStatus
    ''' as an integer, then RLegChoke. The writer must emit the same order. An out-of-range LegIndex
    ''' is ignored.
    ''' </summary>
    Friend Sub UnarchiveLegData(ByRef LegIndex As Integer, ByRef ArchiveSB As System.Text.StringBuilder)
        'This data includes the most recent solution with pertinent variables needed by network optimization
        'these variables have originally been supplied by the user, not the solution, but are included here
        'so that network optimization can be invoked from a solution and from a newly opened, unsolved file.
        'Converging a choke valve requires knowledge of its design (user supplied) R-value.

        Dim AscStr As String, temp As Object, NewLine As Integer
        Dim FileStart As Long, ByteCount As Integer, dataValue As Double
        Dim ChokeValue As Integer
        If (LegIndex < 1 Or LegIndex > NumSolverLegObjs) Then Exit Sub
        FileStart = 1
        ByteCount = 0

        AscStr = ArchiveSB.ToString()

        With SolverLegObj(LegIndex)
            GetDoubleData(AscStr, FileStart, ByteCount, dataValue, NewLine)
            .FlowLeg = dataValue
            GetDoubleData(AscStr, FileStart, ByteCount, dataValue, NewLine)
            .RLeg = dataValue
            GetIntegerData(AscStr, FileStart, ByteCount, ChokeValue, NewLine)
            .ChokeStatus = CType(ChokeValue, GlobalMod.ChokeParams)
            GetDoubleData(AscStr, FileStart, ByteCount, dataValue, NewLine)
            .RLegChoke = dataValue
        End With

    End Sub
    ''' <summary>
    ''' EndPoint &gt; 0 selects that end. Any other value averages the static temperatures at ends 1
    ''' and 2.
    ''' </summary>
    Friend Function TemperatureStaticInPipe(ByRef Pipe As Integer, ByVal EndPoint As Integer) As Double
        With PipeObj(Pipe)
            If (EndPoint > 0) Then
                TemperatureStaticInPipe = TStatic(Pipe, .OutputTemperatureStag(EndPoint), .OutputPressureStatic(EndPoint), .OutputMachNumber(EndPoint), .OutputGamma(EndPoint), .OutputRg(EndPoint))
            Else
                TemperatureStaticInPipe = (TStatic(Pipe, .OutputTemperatureStag(1), .OutputPressureStatic(1), .OutputMachNumber(1), .OutputGamma(1), .OutputRg(1)) + TStatic(Pipe, .OutputTemperatureStag(2), .OutputPressureStatic(2), .OutputMachNumber(2), .OutputGamma(2), .OutputRg(2))) / 2.0#
            End If
        End With
        TemperatureStaticInPipe = TemperatureLimit(TemperatureStaticInPipe)
    End Function
    ''' <summary>
    ''' Returns stagnation temperature from static temperature and Mach number. Pipe &lt; 0 always
    ''' uses the closed form, as does Pipe = 0 with Chempak. The result is passed through
    ''' TemperatureLimit.
    ''' </summary>
    Friend Function TStag(ByVal Pipe As Integer, ByRef T_1 As Double, ByVal P1 As Double, ByVal M1 As Double, ByVal gamma1 As Double, ByVal Rg1 As Double, Optional ByVal TStagStart As Double = -1.0#) As Double

        Dim Cp1 As Single, Gamma2 As Double
        Dim Z2 As Double, Asonic2 As Double
        Dim TAvg As Double, To_2 As Double
        'For ChemPack this method works the same for all points.
        'For Arrow the correction should not be applied when using average pipe pressure, which is when Pipe = 0.
        'Pressure in a pipe might drop below vapor pressure and the solution models assume that the velocity decreases
        'as the pressure decreases (so there is a constant flow area to keep the continuity equation satisfied).  The
        'solution models also assume that the enthalpy of the vapor is the same as the liquid.  Therefore, the temperature
        'should remain constant.
        'The user has the option to not use the improved general approach; setting UseImprovedStagStaticMethod to
        'False reverts back to the original method that has an analytical solution.
        'Locally Optimized Gamma accuracy is the 2nd general approach.
        If ((Pipe = 0 And SystemData.DatabaseSource = EFluidDatabase.eChempak) Or Pipe < 0 Or Not SolutionData.UseImprovedStagStaticMethod Or SystemData.GammaAccuracy = 2) Then    'if no need for iteration
            ' Closed form. Example: T_1 = 500, gamma1 = 1.4 and M1 = 0.5 give 500 * (1 + 0.2 *
            ' 0.25) = 525.
            To_2 = T_1 * (1.0# + (gamma1 - 1.0#) / 2.0# * M1 ^ 2)
        Else
            ' A negative TStagStart marks a first call, and the ideal-gas result seeds the mean
            ' temperature. A single property evaluation is done here, so a caller can iterate by
            ' passing the previous result back in.
            If (TStagStart < 0.0#) Then TStagStart = T_1 * (1.0# + (gamma1 - 1.0#) / 2.0# * M1 ^ 2)   'If this is the first call

            TAvg = (TStagStart + T_1) / 2.0#

            GetProps_Cp_Gamma_Z_ASonic(Pipe, TAvg, P1, Cp1, Gamma2, Z2, Asonic2, False, 0.0#, 0.0#, 0.0#, 0.0F, False, True)  'here P1 is the average of the static and stag pressure

            ' Gamma2 is evaluated at the mean of static and stagnation temperature. When Gamma2
            ' equals gamma1, the factor gamma/2*(1-1/gamma) reduces to (gamma-1)/2, so this
            ' matches the closed form.
            To_2 = T_1 * (1.0# + gamma1 / 2.0# * (1.0# - 1.0# / Gamma2) * M1 ^ 2)
        End If
        TStag = TemperatureLimit(To_2)

    End Function
    ''' <summary>
    ''' Inverse of TStag, with the same branch rules, and the result is also passed through
    ''' TemperatureLimit.
    ''' </summary>
    Friend Function TStatic(ByVal Pipe As Integer, ByVal To_1 As Double, ByVal P1 As Double, ByVal M1 As Double, ByVal gamma1 As Double, ByVal Rg1 As Double, Optional ByVal TStaticStart As Double = -1.0#) As Double
        'calculate the static temperature from stagnation pressure, with specific heat evaluated at average of stagnation and static temperatures
        Dim Cp1 As Single, Gamma2 As Double
        Dim Z2 As Double, Asonic2 As Double
        Dim TAvg As Double, T_2 As Double
        'For ChemPack this method works the same for all points.
        'For Arrow the correction should not be applied when using average pipe pressure, which is when Pipe = 0.
        'Pressure in a pipe might drop below vapor pressure and the solution models assume that the velocity decreases
        'as the pressure decreases (so there is a constant flow area to keep the continuity equation satisfied).  The
        'solution models also assume that the enthalpy of the vapor is the same as the liquid.  Therefore, the temperature
        'should remain constant.
        'The user has the option to not use the improved general approach; setting UseImprovedStagStaticMethod to
        'False reverts back to the original method that has an analytical solution.
        'Locally Optimized Gamma accuracy is the 2nd general approach.
        If ((Pipe = 0 And SystemData.DatabaseSource = EFluidDatabase.eChempak) Or Pipe < 0 Or Not SolutionData.UseImprovedStagStaticMethod Or SystemData.GammaAccuracy = 2) Then    'if no need for iteration
            ' Example: To_1 = 525, gamma1 = 1.4 and M1 = 0.5 give 525 / 1.05 = 500.
            T_2 = To_1 / (1.0# + (gamma1 - 1.0#) / 2.0# * M1 ^ 2)
        Else
            If (TStaticStart < 0.0#) Then
                TStaticStart = To_1 / (1.0# + (gamma1 - 1.0#) / 2.0# * M1 ^ 2)   'If this is the first call based on ideal gas
            End If

            TAvg = (TStaticStart + To_1) / 2.0#

            GetProps_Cp_Gamma_Z_ASonic(Pipe, TAvg, P1, Cp1, Gamma2, Z2, Asonic2, False, 0.0#, 0.0#, 0.0#, 0.0F, False, True)  'pressure here is average of Pstat and Ptot

            ' Same correction as in TStag, solved for static temperature; with equal gammas it
            ' reduces to the closed form.
            T_2 = To_1 / (1.0# + gamma1 / 2.0# * (1.0# - 1.0# / Gamma2) * M1 ^ 2)
        End If
        TStatic = TemperatureLimit(T_2)
    End Function
    ''' <summary>
    ''' Length-weighted mean of U_Total. Entry 0 must hold the inlet position. Example: sections of
    ''' 40 and 60 ft with U of 2 and 3 give (80 + 180) / 100 = 2.6.
    ''' </summary>
    Friend Function U_Overall_WholePipe(ByRef Pipe As Integer) As Single
        Dim i As Long, Utot As Single
        With PipeObj(Pipe)
            For i = 1 To .NumCompSections
                Utot = Utot + InternalPipeResults(Pipe, i).U_Total * (InternalPipeResults(Pipe, i).X - InternalPipeResults(Pipe, i - 1).X)
            Next i
            U_Overall_WholePipe = Utot / .LengthTotalFeet
        End With
    End Function
    ''' <summary>
    ''' A positive Index selects a pipe and a negative Index selects junction -Index. Pressure is
    ''' limited before any source is used.
    ''' </summary>
    Friend Function T_FROM_H_Arrow(ByVal H As Double, ByVal p As Double, ByRef Index As Integer) As Double
        Dim VApresp As Integer, JctIndex As Integer
        Dim P_Pipe(10) As Double, iWarn As Integer, PipeIndex As Integer, i As Integer
        Dim temp As Double, TINIT As Double
        Dim DeltaH(10) As Double

		VApresp = 1 'turn on the vapor pressure
		If (Index > 0) Then
			PipeIndex = Index
        ElseIf (Index < 0) Then
            JctIndex = -Index
        End If
        p = PressureLimit(p)
        With SystemData
            Select Case .DatabaseSource
                Case EFluidDatabase.eAFT
                    ' The AFT models have no junction-specific properties, so junctions use pipe
                    ' 1.
                    If (Index < 0) Then PipeIndex = 1
                    Select Case SystemData.EnthalpyModel
                        Case GlobalMod.EnthalpyModelEnum.EnthalpyModelReference
                            temp = CalcRefTemp(H, p, PipeIndex)
                        Case GlobalMod.EnthalpyModelEnum.EnthalpyModelGeneralized
                            temp = CalcGeneralizedTemp(H, p, PipeIndex)
                        Case GlobalMod.EnthalpyModelEnum.EnthalpyModelTable
                            ' For the table model, the reference-model temperature is the starting
                            ' guess for the lookup.
                            TINIT = CalcRefTemp(H, p, PipeIndex)
                            temp = CalcTableLookupTemp(TINIT, H, p, PipeIndex)
                    End Select
                Case EFluidDatabase.eChempak
                    If (Index > 0) Then
                        ' Concentrations are set for the same object before the Chempak lookup, so
                        ' the lookup sees that object's mixture.
                        Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)
                    Else
                        Chempak.AFTSetConcentrations(NumberOfPureFluids, JctIndex, objtypesEnum.objtypeJct, SolutionData.ConcentrationBalance)
                    End If
                    temp = ChempakPropertyFromP_Any(1, 3, p, H)

                Case EFluidDatabase.eRefProp
                    If (Index > 0) Then
                        temp = RefProp.GetT_FromPh(p, H, PipeObj(PipeIndex).FluidComposition, 1)
                    Else
                        temp = RefProp.GetT_FromPh(p, H, JctObj(JctIndex).FluidComposition, 1)
                    End If

                Case EFluidDatabase.eSteam
                    temp = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, FLUID.stmcalcPropEnum.stmcalcEnthalpy, FLUID.stmcalcPropEnum.stmcalcTemperature, p, H)
            End Select
        End With
        T_FROM_H_Arrow = temp
    End Function
    Friend Sub UpdateCriticalPressureStatusInLegs()
        Dim i As Integer
        For i = 1 To NumSolverLegObjs
            SolverLegObj(i).SetCriticalPressureStatus()
        Next
    End Sub
    ''' <summary>
    ''' Converts junction flows given in standard or normal volume units to lbm/s. Flows in other
    ''' units are left unchanged. Nothing is done when there are no pure fluids.
    ''' </summary>
    Private Sub SetJunctionFlowData()
        Dim i As Integer, j As Integer, PipeIndex As Integer
        Dim FlowJ As Double
        Dim VA_P As Integer
        If (NumberOfPureFluids <= 0) Then Exit Sub
        For i = 1 To COMPDATA.NumberOfComponentTypes(GlobalMod.BaseObjTypeEnum.BaseObjJctFlowKnown)
            j = JctFlowKnown(i).JctIndex 'what junction object corresponds to this element
            With JctObj(j).JFlowKnown
                If (UnitsExist(.FlowUnits)) Then
                    If (IsStdNormFlow(.FlowUnits)) Then
                        PipeIndex = JctObj(j).PipeIndex(1)
                        ' Concentrations and STP conditions are set from the junction's first
                        ' connected pipe before the conversion, so the conversion sees that pipe's
                        ' fluid.
                        Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, True)
                        UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                        JctObj(j).FlowJct = .Flow * Convert_To_lbm_s(.FlowUnits)
                        ' A flow specified at the downstream position is stored negated; upstream
                        ' keeps its sign.
                        Select Case .Position
                            Case ComponentIndexEnumFlowPosition.Upstream
                            Case ComponentIndexEnumFlowPosition.Downstream
                                JctObj(j).FlowJct = -JctObj(j).FlowJct
                        End Select
                    End If
                End If 'flows with units STD or NORM are converted to Scfh & Nflowfh in chempak
            End With
        Next i
        For i = 1 To COMPDATA.NumberOfComponentTypes(GlobalMod.BaseObjTypeEnum.BaseObjJctPump)
            j = JctPump(i).JctIndex 'what junction object corresponds to this element
            With JctObj(j).JPump
                If (.PumpType = GlobalMod.PumpResultsEnum.PumpSpecifyHead And UnitsExist(.DesignFlowHeadUnits)) Then
                    If (IsStdNormFlow(.DesignFlowHeadUnits)) Then
                        PipeIndex = JctObj(j).PipeIndex(1)
                        Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, True)
                        UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                        JctObj(j).FlowJct = .DesignFlowHead * Convert_To_lbm_s(.DesignFlowHeadUnits) 'lbm/s
                    End If
                ElseIf (.ControlType = ControlTypeEnum.PumpControlDesignFlow) Then
                    If (IsStdNormFlow(.ControlUnits)) Then
                        PipeIndex = JctObj(j).PipeIndex(1)
                        Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, True)
                        UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                        JctObj(j).FlowJct = .ControlValue * Convert_To_lbm_s(.ControlUnits) 'lbm/s
                        ' Called after FlowJct is set so that density-dependent values use the
                        ' converted flow.
                        .UpdateDensityDependentValues()
                    End If 'control flows with units STD or NORM are converted to Scfh and Nflowfh in chempak
                End If
            End With
        Next i
        For i = 1 To COMPDATA.NumberOfComponentTypes(GlobalMod.BaseObjTypeEnum.BaseObjJctControlValve)
            j = JctControlValve(i).JctIndex  'what junction object corresponds to this element
            With JctObj(j).JControlValve
                If (.ValveType = GlobalMod.ValveResultsEnum.ValveControlValve And .ControlType = 1) Then
                    If (UnitsExist(.ControlUnits)) Then
                        If (IsStdNormFlow(.ControlUnits)) Then
							PipeIndex = JctObj(j).PipeIndex(1)
							Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeIndex, objtypesEnum.objtypePipe, True)
                            UpdateSTPConditions(PipeIndex, objtypesEnum.objtypePipe)
                            JctObj(j).FlowJct = .ControlValue * Convert_To_lbm_s(.ControlUnits) 'lbm/s
                        End If 'control flows with units STD or NORM are converted to Scfh and Nflowfh in chempak
                    End If
                End If
            End With
        Next i
        For i = 1 To COMPDATA.NumberOfComponentTypes(GlobalMod.BaseObjTypeEnum.BaseObjJctBranch)
            j = JctBranch(i).JctIndex  'what junction object corresponds to this element
            With JctObj(j).JBranch
                ' Only positive boundary flows are converted, and the branch junction's own
                ' concentrations are used.
                If (.BoundaryFlowType = 1 And UnitsExist(.BoundaryFlowUnits) And .BoundaryFlow > 0.0#) Then
                    If (IsStdNormFlow(.BoundaryFlowUnits)) Then
                        Chempak.AFTSetConcentrations(NumberOfPureFluids, j, objtypesEnum.objtypeJct, True)
                        JctObj(j).FlowJct = .BoundaryFlow * Convert_To_lbm_s(.BoundaryFlowUnits)
                    End If
                End If
            End With
        Next i
    End Sub 'set the junction flow argument for junctions whose flow was specified
	Friend Sub TransferJctResultsToPipe(ByRef JctIndexKnown As Integer, ByRef PipeIndex As Integer, ByRef LegCompressorDP As Double, Optional ByRef PropagateToDownJct As Boolean = True, Optional ByRef OnlyDoJctSideOfPipe As Boolean = False)
        Dim PipeEndpoint As Integer, JohTot As Double, JStot As Double, ZJ As Double, ASonic As Double
		Dim DsmallJ As Single, Gamma As Double, GammaS As Double, RgS As Double, RhoS As Double, ZS As Single, ASonicS As Double
		Dim JctIndexDown As Integer, NewComp As Integer, sect As Integer, UservalueIndex As Integer, OtherPipeEndPoint As Integer
		Dim CpS As Single, mus As Single, Ks As Single, Pr As Single, TS As Double, PS As Double
		Dim Pstag As Double, TstagJ As Double, Hstag As Double, jctindex As Integer, JctType As Integer, found As Boolean, Pct As Integer
		Dim TWC(6) As Double
		Dim pipeLength As Single
		Dim i As Integer
		Dim HTResult1 As Single, HTResult2 As Double, HTResult3 As Single, HTResult4 As Single
		PipeEndpoint = FindPipeEndpoint(PipeIndex, JctIndexKnown)
		JctIndexDown = PipeObj(PipeIndex).GetOtherJctIndex(JctIndexKnown)
		OtherPipeEndPoint = OtherEndPoint(PipeEndpoint)
		With JctObj(JctIndexKnown)
			JctType = .JctType
			' An implicit junction with only one open leg carries no stagnation state of its own.
			' It takes P, T and H from the end, at this junction, of the first connected pipe that
			' is not closed.
			If (JctType = ComponentIndexEnumJunctionObjectTypes.JunctionImplicit And .NumOpenLegsAtJct = 1) Then 'Get the P,T,and H from the open leg's other jct side
				jctindex = 0
				For i = 1 To .NumberOfPipes
					jctindex = .PipeIndex(i)
					If (jctindex > 0) Then 'Because of the way the solver leg for Open legs works, the pressure-matching leg must match the open leg flow.
						If (String.IsNullOrEmpty(PipeObj(jctindex).PipeClosedBy)) Then 'and the other leg must not be closed
							found = True : Exit For
						End If
					End If
				Next i
				If (jctindex > 0) Then
					Pct = FindPipeEndpoint(jctindex, JctIndexKnown)
					Pstag = PipeObj(jctindex).OutputPressureStag(Pct)
					TstagJ = PipeObj(jctindex).OutputTemperatureStag(Pct)
					Hstag = PipeObj(jctindex).OutputEnthalpyStag(Pct)
				End If
			Else 'normal case: stagnation P, T, and H exist at the junction
				Pstag = JctObj(JctIndexKnown).OutputPressureStag
				TstagJ = JctObj(JctIndexKnown).OutputTemperatureStag
				Hstag = JctObj(JctIndexKnown).OutputEnthalpyStag
			End If
		End With
        'Calculate all values at the PipeIndex junction
		With PipeObj(PipeIndex)
			' The junction end is initialised at zero Mach, with the junction's stagnation state
			' plus any compressor pressure rise in the leg.
			.OutputPressureStag(PipeEndpoint) = Pstag + LegCompressorDP
			.OutputTemperatureStag(PipeEndpoint) = TstagJ
			.OutputEnthalpyStag(PipeEndpoint) = Hstag
			.OutputMachNumber(PipeEndpoint) = 0#
			ZJ = .OutputZ(PipeEndpoint)
            GetProps_Cp_Gamma_Z_ASonic(PipeIndex, .OutputTemperatureStag(PipeEndpoint), .OutputPressureStag(PipeEndpoint), DsmallJ, Gamma, ZJ, ASonic, False, 0.0#, 0.0#, 0.0#, 0.0F, False, False)
            ' On a steam calculation failure the routine returns at once. Outputs already written
            ' stay in place, and the later steps, including propagation, are skipped.
            If (SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR) Then Exit Sub
			.OutputZ(PipeEndpoint) = ZJ
			.OutputGamma(PipeEndpoint) = Gamma
			.OutputASonic(PipeEndpoint) = ASonic
			.OutputRhoStatic(PipeEndpoint) = rho(PipeIndex, .OutputPressureStag(PipeEndpoint), .OutputTemperatureStag(PipeEndpoint), .OutputRg(PipeEndpoint), .OutputZ(PipeEndpoint))
            If (SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR) Then Exit Sub
            GetPandTStatic(PipeIndex, .OutputPressureStag(PipeEndpoint), .OutputTemperatureStag(PipeEndpoint), .OutputMachNumber(PipeEndpoint), .OutputGamma(PipeEndpoint), .OutputRg(PipeEndpoint), PS, TS, -1.0#)
			.OutputTemperatureStatic(PipeEndpoint) = TS
			.OutputPressureStatic(PipeEndpoint) = PS
			' The pipe is reset to a single section. Results for end 1 therefore go in slot 0 at
			' length 0, and results for end 2 go in slot 1 at the full length.
			.NumCompSections = 1
			If (PipeEndpoint = 1) Then
				NewComp = 0
				pipeLength = 0.0
			Else
				NewComp = .NumCompSections
				pipeLength = .LengthTotalFeet
			End If
			'Set up wall heat transfer constants here for use in individual compressible pipe sections
			Select Case .HeatTransferModel
				Case 2, 5, 6, 7
                    ' Row 0 column 0 and row 6 column 0 are shared by both ends. When both ends
                    ' are processed, the far end's values overwrite these.
                    .PipeWallHT(0, 0) = TemperatureLimit(.OutputTemperatureStatic(PipeEndpoint))
					.PipeWallHT(6, 0) = .AmbientTemperatureDegR
                    CalcWallTemperatureProfile(PipeIndex, 0.0#, .OutputTemperatureStag(PipeEndpoint), .OutputPressureStatic(PipeEndpoint), .AmbientTemperatureDegR, TWC, HTResult1, HTResult2, HTResult3, HTResult4, True)
					For i = 1 To 5
						.PipeWallHT(i, NewComp) = TWC(i)
					Next i
			End Select
            SaveInternalPipeResults(NewComp, pipeLength, PipeIndex, 0.0#, .OutputPressureStag(PipeEndpoint), .OutputTemperatureStag(PipeEndpoint), .OutputEnthalpyStag(PipeEndpoint), 0.0#, .OutputTemperatureStatic(PipeEndpoint), _
            .OutputPressureStatic(PipeEndpoint), .OutputZ(PipeEndpoint), 0.0#, 0, HTResult1, HTResult3, HTResult4)
			'Calculate hydraulic outlet conditions, accounting for static pressure difference due to flow direction.
			If Not OnlyDoJctSideOfPipe Then
				.PipeDP_Hydro = CalcPipeDP_Hydro(PipeIndex)
				If (PipeEndpoint = 1) Then
					' PipeDP_Hydro is applied as end 2 minus end 1. Example: Pstag = 100 and
					' PipeDP_Hydro = -5 give 95 at end 2 when end 1 is known, and 105 at end 1
					' when end 2 is known. LegCompressorDP is added at both ends.
					.OutputPressureStag(OtherPipeEndPoint) = Pstag + .PipeDP_Hydro + LegCompressorDP
				Else
					.OutputPressureStag(OtherPipeEndPoint) = Pstag - .PipeDP_Hydro + LegCompressorDP
				End If
				.OutputTemperatureStag(OtherPipeEndPoint) = TstagJ
				.OutputEnthalpyStag(OtherPipeEndPoint) = Hstag
				.OutputMachNumber(OtherPipeEndPoint) = 0#
				ZJ = .OutputZ(OtherPipeEndPoint)
                GetProps_Cp_Gamma_Z_ASonic(PipeIndex, .OutputTemperatureStag(OtherPipeEndPoint), .OutputPressureStag(OtherPipeEndPoint), DsmallJ, Gamma, ZJ, ASonic, False, 0.0#, 0.0#, 0.0#, 0.0F, False, False)
                If (SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR) Then Exit Sub
				.OutputZ(OtherPipeEndPoint) = ZJ
				.OutputGamma(OtherPipeEndPoint) = Gamma
				.OutputASonic(OtherPipeEndPoint) = ASonic
                .OutputRhoStatic(OtherPipeEndPoint) = rho(PipeIndex, .OutputPressureStag(OtherPipeEndPoint), .OutputTemperatureStag(OtherPipeEndPoint), .OutputRg(OtherPipeEndPoint), .OutputZ(OtherPipeEndPoint))
                If (SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR) Then Exit Sub
                GetPandTStatic(PipeIndex, .OutputPressureStag(OtherPipeEndPoint), .OutputTemperatureStag(OtherPipeEndPoint), .OutputMachNumber(OtherPipeEndPoint), .OutputGamma(OtherPipeEndPoint), .OutputRg(OtherPipeEndPoint), PS, TS, -1.0#)
				.OutputTemperatureStatic(OtherPipeEndPoint) = TS
				.OutputPressureStatic(OtherPipeEndPoint) = PS
				If (OtherPipeEndPoint = 2) Then
					NewComp = .NumCompSections
					pipeLength = .LengthTotalFeet
				Else
					NewComp = 0
					pipeLength = 0.0
				End If
				'Set up wall heat transfer constants here for use in individual compressible pipe sections
				Select Case .HeatTransferModel
					Case 2, 5, 6, 7
						.PipeWallHT(0, 0) = TemperatureLimit(.OutputTemperatureStatic(OtherPipeEndPoint))
                        .PipeWallHT(6, 0) = .AmbientTemperatureDegR
                        CalcWallTemperatureProfile(PipeIndex, 0.0#, .OutputTemperatureStag(OtherPipeEndPoint), .OutputPressureStatic(OtherPipeEndPoint), .AmbientTemperatureDegR, TWC, HTResult1, HTResult2, HTResult3, HTResult4, True)
						For i = 1 To 5
							.PipeWallHT(i, NewComp) = TWC(i)
						Next i
				End Select
                SaveInternalPipeResults(NewComp, pipeLength, PipeIndex, 0.0#, .OutputPressureStag(OtherPipeEndPoint), .OutputTemperatureStag(OtherPipeEndPoint), _
                .OutputEnthalpyStag(OtherPipeEndPoint), 0.0#, .OutputTemperatureStatic(OtherPipeEndPoint), .OutputPressureStatic(OtherPipeEndPoint), .OutputZ(OtherPipeEndPoint), 0.0#, 0, HTResult1, HTResult3, HTResult4)
				ActualPipeResultsSegments(PipeIndex) = PipeObj(PipeIndex).NumCompSections
			End If
		End With  'PipeObj(PipeIndex)
		'Send values to the junction at the other end of the pipe, for use in the NEXT leg.
		If (PropagateToDownJct) Then 'for example, PropagateToDownJct is normally true if the cause of dealing with this code is due to unblocking of a check valve or closure of a smart valve.
			'But the solver also sets PropagateToDownJct to false in cases where only one tentative solution is being done on the current leg, but no result is being implemented
			With JctObj(JctIndexDown)
                ' The downstream junction receives the far-end stagnation pressure, including the
                ' hydraulic and compressor changes, and the unchanged T and H. When
                ' OnlyDoJctSideOfPipe is True, the pressure sent is whatever was already stored at
                ' that end.
                .OutputPressureStag = PipeObj(PipeIndex).OutputPressureStag(OtherPipeEndPoint)
				.OutputTemperatureStag = TstagJ
				.OutputEnthalpyStag = Hstag
			End With
		End If
    End Sub 'PipeIndex outputs are modified, Gamma, ZStatic, Asonic,Pstatic,Tstatic
End Module
