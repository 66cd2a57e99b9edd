' Works out species concentrations at each junction by mixing the flows that enter it, weighted by
' flow. It repeats whole passes over the junctions until their concentrations stop changing. It
' then sets gas constants (Rg) on junctions and pipes and, if asked, refreshes junction loss and
' flow data and the pump curve constants. A second routine uses the same flow-weighted mixing for
' stagnation enthalpy and temperature. Both walk JctObj junctions, their LegsAtJct/LegsAtJctSigned
' leg lists, SolverLegObj legs and PipeObj pipes. A leg counts as inflow when the sign of its
' LegsAtJctSigned entry matches the sign of its FlowLeg, and results are pushed down outflowing
' legs, so junction order within a pass matters.
Option Strict Off
Option Explicit On

Imports ArrowGlobals

Partial Module SOLVMOD2

    ''' <summary>
    ''' The two flags gate separate sections: DoConcentrations covers mixing, convergence and Rg,
    ''' and UpdateJunctionData covers the loss, flow and pump constant refresh at the end.
    ''' </summary>
    Friend Sub CalcJctandPipeConcentrations(Optional ByRef UpdateJunctionData As Boolean = True, Optional ByRef DoConcentrations As Boolean = True)

        If (DoConcentrations = True) Then

            ' With concentration balance off, this jumps straight to ExitSub, so the junction-data
            ' refresh below is skipped too, even when UpdateJunctionData is True.
            If (CompData.SolutionData.ConcentrationBalance = False) Then GoTo ExitSub
            Dim PipeIndex, LegIndex As Integer
            Dim J, i, NodeIndex, PipeObjIndex, JctIndex, IV, IIJ As Integer
            Dim DJunction, TotalFlow, TotalConcen, MomRestoreFlowRate, OutputConcentrationTemp, gascon As Double
            Dim ChempakErrorFlag As Integer

            ' This fixed state is used only for the Chempak molecular-weight query that gives each
            ' leg's gas constant.
            Dim AveragePressure As Double = 14.7
            Dim AveragePipeTemperature As Double = 1000

            ' RestoreFlag starts True so the loop runs at least once. Each pass clears it, and any
            ' junction that misses a tolerance sets it again.
            Dim RestoreFlag As Boolean = True
            Dim AbsConcentrationsConverged, RelConcentrationsConverged As Boolean

            Dim SuppliedSpeciesFlow As Double

            ' The loop ends only after a complete pass in which every junction that was checked
            ' met both the absolute and the relative tolerance.
            Do While RestoreFlag 'Mainly to converge large split recirculating loops

                RestoreFlag = False

                'save concentrations in solver list array
                For J = 1 To MaxJctIndex
                    ' Each junction's concentrations are snapshotted before the pass, so the
                    ' convergence test compares against the values at the start of this same pass.
                    JctObj(J).SaveRestoreConcentrations(saverestoreEnum.dataSave)

                Next J

                'Start calculating the concentrations
                For J = 1 To MaxJctIndex

                    ' Concentrations are recomputed only for junctions with more than one open
                    ' leg, JctType 2 or 4, or exit-type junctions. Every junction still pushes its
                    ' current value down its outflowing legs below.
                    With JctObj(J)

                        'Calculate branch concentrations AND ANY PIPE END CONCENTRATIONS at junction endpoints
                        If ((.NumOpenLegsAtJct > 1) Or (.JctType = 2) Or (.JctType = 4) Or (Is_Exit_Type(J) = True)) Then

                            'Calculate the flowing concentration for each gas
                            For i = 1 To NumberOfPureFluids

                                ' DJunction gathers species mass flow (flow times concentration)
                                ' and MomRestoreFlowRate gathers total inflow, both reset per
                                ' species. The inflow sum is the same for every species, and the
                                ' separator block reads the value left after the last species.
                                DJunction = 0
                                MomRestoreFlowRate = 0

                                'Use following code only for junction legs inflowing to branch node AND flow splits (can bias flow)
                                If (((.NumOpenLegsAtJct > 1) And (.JctType <> 2) And (.JctType <> 4)) Or (SpecialBalanceConcentration(J) = True) Or (Is_Exit_Type(J) = True)) Then

                                    'Backward looking

                                    'Collect the flow from input legs (includes mixing model junctions)
                                    'Use last pipe of in flowing backward looking legs
                                    For LegIndex = 1 To .NumLegsAtJct

                                        ' A leg counts as inflow only if its type is below
                                        ' BRANCHTYPE and its flow sign matches the signed entry.
                                        ' For example, an entry of -5 with FlowLeg -1.2 means flow
                                        ' arrives through the leg's first pipe.
                                        PipeIndex = .LegsAtJct(LegIndex)

                                        'If backward flowing into node then add to inflowing leg list
                                        If ((SolverLegObj(PipeIndex).LegType < MergeTypeEnum.BRANCHTYPE) AndAlso System.Math.Sign(.LegsAtJctSigned(LegIndex)) = System.Math.Sign(SolverLegObj(PipeIndex).FlowLeg)) Then

                                            ' A positive signed entry means this junction sits at
                                            ' the leg's end, so that leg's last pipe touches it.
                                            ' Otherwise the leg starts here and its first pipe is
                                            ' used.
                                            If (.LegsAtJctSigned(LegIndex) > 0) Then
                                                PipeObjIndex = SolverLegObj(PipeIndex).LastPipeIndex(False)
                                            Else
                                                PipeObjIndex = SolverLegObj(PipeIndex).PipeIndex(1)
                                            End If

                                            MomRestoreFlowRate = MomRestoreFlowRate + System.Math.Abs(PipeObj(PipeObjIndex).OutputFlowPipe)
                                            ' Worked case: pipes flowing 3 at 0.2 and 1 at 0.6
                                            ' give DJunction 1.2 and MomRestoreFlowRate 4, so the
                                            ' junction value becomes 0.3.
                                            DJunction = DJunction + System.Math.Abs(PipeObj(PipeObjIndex).OutputFlowPipe) * PipeObj(PipeObjIndex).OutputConc(i)

                                        End If
                                    Next LegIndex

                                    'Collect the flow from any feed flows for lightweight junction
                                    If (.JctType = MergeTypeEnum.MIXING_MODEL) And (JctObj(J).FlowJct > 0) Then
                                        ' Only a positive FlowJct on a mixing-model junction
                                        ' counts as an extra feed, at
                                        ' Concentration_BranchInFlow(J, i). A zero or negative
                                        ' FlowJct adds nothing.
                                        MomRestoreFlowRate = MomRestoreFlowRate + JctObj(J).FlowJct
                                        DJunction = DJunction + JctObj(J).FlowJct * Concentration_BranchInFlow(J, i)
                                    End If

                                    'Set node concentration
                                    If (MomRestoreFlowRate <> 0) Then
                                        ' Only the upper bound of 1 is clamped here.
                                        .OutputConc(i) = DJunction / MomRestoreFlowRate

                                        'Keep concentration within limits, also quiets small roundoff errors  
                                        If (.OutputConc(i) > 1) Then .OutputConc(i) = 1

                                    Else

                                        'No flows entering node so just input flow weighting to calculate junction concentration

                                        'Then total flow into node from inflow pipes

                                        LegIndex = 1
                                        ' This fallback runs when no leg flows in. The numerator
                                        ' uses absolute pipe flows but the denominator sums signed
                                        ' FlowLeg, hence the Abs. For example, outflows of -1 at
                                        ' 0.4 and -3 at 0.2 give 1.0 / -4, which becomes 0.25.
                                        TotalFlow = 0
                                        TotalConcen = 0

                                        For LegIndex = 1 To .NumLegsAtJct

                                            PipeIndex = .LegsAtJct(LegIndex)

                                            If ((SolverLegObj(PipeIndex).LegType < MergeTypeEnum.BRANCHTYPE)) Then

                                                TotalFlow = TotalFlow + SolverLegObj(PipeIndex).FlowLeg

                                                If (.LegsAtJctSigned(LegIndex) > 0) Then
                                                    PipeObjIndex = SolverLegObj(PipeIndex).LastPipeIndex(False)
                                                    TotalConcen = TotalConcen + System.Math.Abs(PipeObj(PipeObjIndex).OutputFlowPipe) * PipeObj(PipeObjIndex).OutputConc(i)
                                                Else
                                                    PipeObjIndex = SolverLegObj(PipeIndex).PipeIndex(1)
                                                    TotalConcen = TotalConcen + System.Math.Abs(PipeObj(PipeObjIndex).OutputFlowPipe) * PipeObj(PipeObjIndex).OutputConc(i)
                                                End If
                                            End If
                                        Next LegIndex

                                        If (TotalFlow <> 0) Then
                                            .OutputConc(i) = System.Math.Abs(TotalConcen / TotalFlow)

                                            'Keep concentration within limits, also quiets small roundoff errors  
                                            If (.OutputConc(i) > 1) Then .OutputConc(i) = 1

                                        Else

                                            ' If the signed flows sum to zero, the value is copied
                                            ' from the adjoining pipe end of the first leg. A
                                            ' branch-type first leg leaves OutputConc as it was.
                                            PipeIndex = .LegsAtJct(1)

                                            If (SolverLegObj(PipeIndex).LegType < MergeTypeEnum.BRANCHTYPE) Then
                                                If (.LegsAtJctSigned(1) > 0) Then
                                                    'Last pipe in leg
                                                    PipeObjIndex = SolverLegObj(PipeIndex).LastPipeIndex(False)
                                                    .OutputConc(i) = PipeObj(PipeObjIndex).OutputConc(i)
                                                Else
                                                    'First pipe in leg
                                                    PipeObjIndex = SolverLegObj(PipeIndex).PipeIndex(1)
                                                    .OutputConc(i) = PipeObj(PipeObjIndex).OutputConc(i)
                                                End If

                                                'Keep concentration within limits, also quiets small roundoff errors  
                                                If (.OutputConc(i) > 1) Then .OutputConc(i) = 1
                                            End If
                                        End If
                                    End If
                                End If   'End of check for valid calculation
                            Next i      'End concentration loop
                        End If

                        'calculate separator concentrations
                        If ((.JctType = MergeTypeEnum.SEPARATOR) And (.SpecialConditionSolver = 0)) Then
                            ' For a separator with SpecialConditionSolver 0, FlowJct is rebuilt
                            ' from zero as minus the total species mass removed. Each listed
                            ' species is matched to a pure fluid by name, and the search stops at
                            ' the first match.
                            JctObj(J).FlowJct = 0
                            With .JSeparator
                                For i = 1 To .NumSpecies
                                    For IV = 1 To NumberOfPureFluids
                                        If (PureFluidNames(IV) = .SpeciesName(i)) Then
                                            ' A negative SpeciesFlowrate means all of that species
                                            ' is removed.
                                            If (.SpeciesFlowrate(i) < 0.0#) Then
                                                JctObj(J).FlowJct = JctObj(J).FlowJct - (JctObj(J).OutputConc(IV) * MomRestoreFlowRate)
                                                JctObj(J).OutputConc(IV) = 0.0#
                                            Else
                                                ' The requested removal is converted to lbm/s and
                                                ' capped at what arrives. Example: inflow 4 at 0.5
                                                ' gives 2 available, so removing 0.5 leaves FlowJct
                                                ' at -0.5 and a concentration of 1.5/4 = 0.375 on
                                                ' the inflow basis.
                                                SuppliedSpeciesFlow = (.SpeciesFlowrate(i) * UNITS.Convert_To_lbm_s(.FlowrateUnits))
                                                If (SuppliedSpeciesFlow < JctObj(J).OutputConc(IV) * MomRestoreFlowRate) Then
                                                    JctObj(J).FlowJct = JctObj(J).FlowJct - SuppliedSpeciesFlow
                                                    JctObj(J).OutputConc(IV) = ((JctObj(J).OutputConc(IV) * MomRestoreFlowRate) - SuppliedSpeciesFlow) / MomRestoreFlowRate

                                                Else
                                                    JctObj(J).FlowJct = JctObj(J).FlowJct - (JctObj(J).OutputConc(IV) * MomRestoreFlowRate)
                                                    JctObj(J).OutputConc(IV) = 0.0#

                                                End If
                                            End If

                                            Exit For
                                        End If
                                    Next IV
                                Next i
                            End With
                            ' Values are renormalised to the remaining flow. Continuing the
                            ' example, 0.375*4/3.5 ≈ 0.429 and an untouched 0.5 becomes 0.5*4/3.5
                            ' ≈ 0.571, which together sum to 1. If nothing remains, positive
                            ' values are zeroed.
                            For IV = 1 To NumberOfPureFluids
                                If (.OutputConc(IV) > 0) Then
                                    If (MomRestoreFlowRate + JctObj(J).FlowJct) > 0 Then
                                        .OutputConc(IV) = (.OutputConc(IV) * MomRestoreFlowRate) / (MomRestoreFlowRate + JctObj(J).FlowJct)
                                        If (.OutputConc(IV) > 1.0#) Then .OutputConc(IV) = 1.0#
                                    Else
                                        .OutputConc(IV) = 0.0#
                                    End If
                                End If
                            Next IV
                        End If

                        'Set all the junction output concentration legs to the pipe legs
                        For IV = 1 To NumberOfPureFluids

                            ' The junction value is copied into every pipe of each non-branch leg
                            ' whose flow sign differs from its signed entry and whose flow is
                            ' nonzero. This is how a downstream junction later sees upstream
                            ' changes within the same pass.
                            For LegIndex = 1 To .NumLegsAtJct

                                PipeIndex = .LegsAtJct(LegIndex)

                                If ((SolverLegObj(PipeIndex).LegType < MergeTypeEnum.BRANCHTYPE)) Then
                                    NodeIndex = SolverLegObj(PipeIndex).LastJctIndex

                                    If (System.Math.Sign(.LegsAtJctSigned(LegIndex)) <> System.Math.Sign(SolverLegObj(PipeIndex).FlowLeg) And System.Math.Abs(SolverLegObj(PipeIndex).FlowLeg) > 0) Then

                                        'Use the first pipe to get the new concentration at the junction
                                        OutputConcentrationTemp = .OutputConc(IV)

                                        'Use the following to prevent out of range problems
                                        If (OutputConcentrationTemp > 1) Then OutputConcentrationTemp = 1


                                        For IIJ = 1 To SolverLegObj(PipeIndex).NumPipes

                                            PipeObjIndex = SolverLegObj(PipeIndex).PipeIndex(IIJ)
                                            PipeObj(PipeObjIndex).OutputConc(IV) = OutputConcentrationTemp

                                            JctIndex = SolverLegObj(PipeIndex).JctIndex(IIJ)

                                            ' Junctions along the leg take the value too, except
                                            ' the one equal to the leg's LastJctIndex, which keeps
                                            ' its own computed value.
                                            If (JctIndex <> NodeIndex) Then JctObj(JctIndex).OutputConc(IV) = OutputConcentrationTemp

                                        Next IIJ
                                    End If
                                End If
                            Next LegIndex
                        Next IV

                        'Quick check of convergence
                        If (RestoreFlag = False) Then
                            ' Each species must pass both tests. The relative test divides by the
                            ' saved value, for example 0.2 to 0.2002 gives 0.001. When the saved
                            ' value is zero it falls back to the absolute difference against
                            ' RelConcentrationTolerance.
                            For IV = 1 To NumberOfPureFluids
                                AbsConcentrationsConverged = True
                                RelConcentrationsConverged = True

                                If (System.Math.Abs(.OutputConc(IV) - .GetSavedConc(IV)) > AbsConcentrationTolerance) Then AbsConcentrationsConverged = False

                                If (System.Math.Abs(.GetSavedConc(IV)) > 0.0#) Then
                                    If (System.Math.Abs((.OutputConc(IV) - .GetSavedConc(IV)) / .GetSavedConc(IV)) > RelConcentrationTolerance) Then RelConcentrationsConverged = False
                                Else
                                    If (System.Math.Abs(.OutputConc(IV) - .GetSavedConc(IV)) > RelConcentrationTolerance) Then RelConcentrationsConverged = False
                                End If

                                'If not converged then we must do another pass
                                If (AbsConcentrationsConverged = False) Or (RelConcentrationsConverged = False) Then
                                    ' The first failing species ends the checks for the rest of
                                    ' this pass. Later junctions are still computed but not
                                    ' checked, and the whole pass repeats.
                                    RestoreFlag = True
                                    GoTo EndOfLoop
                                End If
                            Next IV
                        End If
EndOfLoop:

                    End With
                Next J

            Loop

            'Now deal with Rg Values
            If (CompData.SystemData.DatabaseSource = DatabaseSources.Thermo6) And (DoConcentrations) Then
                ' For Thermo6, composition arrays are configured here, before FluidComposition is
                ' read to get Rg for junctions and pipes below.
                RefProp.ConfigurePipeCompositionArrays_Arrow()
                RefProp.ConfigureJctCompositionArrays_Arrow()

            End If


            'Branch and junction output Rgs
            'This needs to be done before pipe output Rgs are updated
            'Use input to preserve output Rg for special junctions that have zero output concentrations

            Dim PermanentRg As Double = 0.0#
            ' PermanentRg carries the most recent computed Rg forward in junction order, so a
            ' later junction whose concentrations are all zero can borrow it. Before any junction
            ' has computed one, the fallback is 100.
            Dim GaszeroFlag As Boolean

            For J = 1 To MaxJctIndex
                With JctObj(J)

                    'Calculate branch concentrations only for junction branches and for split nodes and break nodes   
                    If (((.NumOpenLegsAtJct > 1) And (.JctType <> 2) And (.JctType <> 4)) Or (SpecialBalanceConcentration(J) = True)) Then
                        GaszeroFlag = True

                        For IV = 1 To NumberOfPureFluids

                            'Check for zero gas flows
                            If (.OutputConc(IV) > 0) Then GaszeroFlag = False

                        Next IV

                        'Outlet rg calculation for zero flow conditions
                        If (GaszeroFlag = False) Then
                            ' For any other database source OutputRg is left unchanged, but it is
                            ' still copied into PermanentRg.
                            If CompData.SystemData.DatabaseSource = DatabaseSources.Chempak Then
                                .OutputRg = ChempakGetJctGasConstant(J)
                            ElseIf CompData.SystemData.DatabaseSource = DatabaseSources.Thermo6 Then
                                .OutputRg = RefProp.GetR_FromComposition(.FluidComposition)

                            End If

                            PermanentRg = .OutputRg
                        Else

                            'Allow flowing junction to push its properties to a zero flow junction
                            If (PermanentRg > 0.0#) Then
                                .OutputRg = PermanentRg
                            Else
                                'Last ditch effort to set Rg in order to avoid SOLV errors
                                .OutputRg = 100.0#
                            End If
                        End If
                    End If
                End With
            Next J

            'Now set the pipe output concentrations

            For LegIndex = 1 To NumSolverLegObjs
                With SolverLegObj(LegIndex)
                    ' Each leg gets one gas constant, worked out from the composition of its first
                    ' pipe. That value is applied to both ends of every pipe in the leg.
                    PipeObjIndex = .PipeIndex(1)

                    Chempak.AFTSetConcentrations(NumberOfPureFluids, PipeObjIndex, COMPDATA.objtypesEnum.objtypePipe, CompData.SolutionData.ConcentrationBalance)

                    If (CompData.SystemData.DatabaseSource = DatabaseSources.Chempak) Then
                        ' Chempak path: the constant is divided by the molecular weight returned
                        ' at the fixed AveragePressure and AveragePipeTemperature state.
                        gascon = 1.9858532979618 / Chempak.RENVEVIAGetChempakPropertyPT(Chempak.PROPFLAG.MOLECULAR_WEIGHT, AveragePressure, AveragePipeTemperature, 0, ChempakErrorFlag, 0, True, 1)
                    ElseIf (CompData.SystemData.DatabaseSource = DatabaseSources.Thermo6) Then
                        gascon = RefProp.GetR_FromComposition(PipeObj(PipeObjIndex).FluidComposition)

                    End If

                    ' As with concentrations, the leg's LastJctIndex junction is skipped, so it
                    ' keeps the Rg set in the junction loop above.
                    NodeIndex = .LastJctIndex

                    For IIJ = 1 To .NumPipes

                        PipeObjIndex = .PipeIndex(IIJ)
                        PipeObj(PipeObjIndex).OutputRg(1) = gascon
                        PipeObj(PipeObjIndex).OutputRg(2) = gascon

                        JctIndex = .JctIndex(IIJ)

                        If (JctIndex <> NodeIndex) Then JctObj(JctIndex).OutputRg = gascon
                    Next IIJ
                End With
            Next LegIndex

        End If


        'Update junction loss and flow data before the solver updates pipe fluid properties
        If (UpdateJunctionData = True) Then
            Dim JctIndex, JunPump, JJ As Integer
            JctIndex = 0
            ' Loss data and junction flow data are refreshed before the pump constants are
            ' converted.
            SetJctLossData(JctIndex, True, True)
            SetJunctionFlowData()

            ' For each junction pump of PumpType 0 whose units exist and whose curve is
            ' POLYNOMIAL_1, the five coefficients are converted. Coefficient JJ is
            ' pressure-converted, divided by the flow conversion raised to JJ, and multiplied by
            ' Speed^(2-JJ); so JJ=0 scales by Speed squared and JJ=2 by Speed^0.
            For JunPump = 1 To CompData.NumberOfComponentTypes(COMPDATA.objtypesEnum.objtypeJctPump)
                JctIndex = JctPump(JunPump).JctIndex
                With JctObj(JctIndex).JPump

                    If (.PumpType = 0) And UnitsExist(.PressureUnits) And UnitsExist(.FlowUnits) Then
                        If (.PumpConfig(.CurrentConfig).CurveFitType = CJctPumpConfig.CURVE_FIT_TYPE_ENUM.POLYNOMIAL_1) Then
                            For JJ = 0 To 4
                                ' Only PressureType 1 is converted. FlowType 0 uses the CFS
                                ' conversion and FlowType 1 the lbm/s conversion, and any other
                                ' combination leaves JctConstant as it was. Results are stored as
                                ' Single.
                                Select Case .PressureType
                                    Case 1
                                        Select Case .FlowType
                                            Case 0
                                                JctConstant(JctIndex, JJ) = CSng((ConvertPressure(.PumpConfig(.CurrentConfig).CurveFitConstant(JJ), .PressureUnits, "", -1)) / ((Convert_To_CFS(.FlowUnits)) ^ (JJ)) * ((.Speed) ^ (2 - JJ)))

                                            Case 1
                                                JctConstant(JctIndex, JJ) = CSng((ConvertPressure(.PumpConfig(.CurrentConfig).CurveFitConstant(JJ), .PressureUnits, "", -1)) / ((Convert_To_lbm_s(.FlowUnits)) ^ (JJ)) * ((.Speed) ^ (2 - JJ)))

                                        End Select
                                End Select
                            Next JJ

                        End If
                    End If

                End With
            Next
        End If

ExitSub:

    End Sub

    ''' <summary>
    ''' Skips everything when all pipes are isothermal, unless the caller passes False. Mixing
    ''' applies only to junctions with more than one open leg that are not fluid sources (or are
    ''' JctType 1) and are not dynamic mixtures.
    ''' </summary>
    Friend Sub CalcJctEnthalpies(Optional ByRef SkipIfIsothermal As Boolean = True)

        Dim PipeIndex, SolverLegIndex As Integer

        Dim J, LegIndex, NumberOfLegs, PipeEndpointIndex As Integer
        Dim DJunction, DumJ, TempFlow, MomRestoreFlowRate, AveTemperature As Double

        If (AllPipesIsothermal = True) And (SkipIfIsothermal = True) Then Exit Sub

        'Start calculating the enthalpies
        For J = 1 To MaxJctIndex

            With JctObj(J)

                DJunction = 0
                MomRestoreFlowRate = 0
                ' PipeIndex is reset so the feed-flow step can tell whether any inflowing pipe was
                ' found before falling back to the junction's first pipe.
                PipeIndex = 0

                'Weight junction enthalpies if junction runs THERMAL MIXING MODEL  
                If (.NumOpenLegsAtJct > 1) And (JctFluidSource(J) = False Or .JctType = 1) And (.IsDynamicMixture = False) Then

                    'Backward looking

                    'Sum nodal energy stream
                    'Backward looking = legs flowing into node, 0 otherwise 

                    NumberOfLegs = 0

                    'Loop thru all legs at junction to find all backward looking legs
                    For LegIndex = 1 To .NumLegsAtJct

                        SolverLegIndex = .LegsAtJct(LegIndex)

                        If ((System.Math.Sign(.LegsAtJctSigned(LegIndex)) = (System.Math.Sign(SolverLegObj(SolverLegIndex).FlowLeg))) And (SolverLegObj(SolverLegIndex).LegType < MergeTypeEnum.BRANCHTYPE)) Then

                            If ((.LegsAtJctSigned(LegIndex)) > 0) Then

                                PipeIndex = SolverLegObj(SolverLegIndex).LastPipeIndex(False)

                            Else

                                PipeIndex = SolverLegObj(SolverLegIndex).PipeIndex(1)

                            End If
                            MomRestoreFlowRate = MomRestoreFlowRate + System.Math.Abs(PipeObj(PipeIndex).OutputFlowPipe)

                            ' The endpoint index picks which end of the pipe touches junction J,
                            ' for both its stagnation enthalpy and its temperature.
                            PipeEndpointIndex = FindPipeEndpoint(PipeIndex, J)

                            DJunction = DJunction + System.Math.Abs(PipeObj(PipeIndex).OutputFlowPipe) * PipeObj(PipeIndex).OutputEnthalpyStag(PipeEndpointIndex)
                            ' Only the last inflowing pipe's temperature is kept. It is used only
                            ' when exactly one stream enters, which avoids an
                            ' enthalpy-to-temperature conversion.
                            AveTemperature = PipeObj(PipeIndex).OutputTemperatureStag(PipeEndpointIndex)

                            NumberOfLegs = NumberOfLegs + 1

                        End If

                    Next LegIndex

                    'Collect the flow from any feed flows for lightweight junction
                    If (.JctType = MergeTypeEnum.MIXING_MODEL) And (JctObj(J).FlowJct > 0) Then

                        MomRestoreFlowRate = MomRestoreFlowRate + JctObj(J).FlowJct
                        NumberOfLegs = NumberOfLegs + 1

                        ' With BoundaryTempEnthFlag 1 the inflow temperature itself enters the
                        ' weighted sum. Otherwise it is converted to enthalpy at the junction's
                        ' stagnation pressure.
                        If (.JBranch.BoundaryTempEnthFlag = 1) Then    'Flow temp based on fixed branch input temp

                            DJunction = DJunction + JctObj(J).FlowJct * Temperature_InFlowPipe(J)

                        Else

                            If (PipeIndex = 0) Then
                                PipeIndex = .PipeIndex(1)
                            End If

                            DJunction = DJunction + (JctObj(J).FlowJct * H_From_T(CommonNumbers.CDouble(CStr(Temperature_InFlowPipe(J)), False, False), .OutputPressureStag, PipeIndex))

                            ' A steam calculation error abandons the whole routine, leaving later
                            ' junctions and the mixture step undone.
                            If (SolverError = SolverErrorEnum.STMCALC_ERROR) Then Exit Sub

                        End If
                    End If

                    'Set node enthalpy 
                    If (MomRestoreFlowRate <> 0) Then
                        ' Example: inflows of 2 at 100 and 1 at 130 give 330/3 = 110.
                        .OutputEnthalpyStag = DJunction / MomRestoreFlowRate

                        'Need to check for nonthermal equilibrium junctions
                        If (.JctType <> MergeTypeEnum.HEAT_EXCHANGER) Then

                            'Thermal equilibrium node
                            If (NumberOfLegs = 1) Then
                                .OutputTemperatureStag = AveTemperature
                            Else
                                .OutputTemperatureStag = T_FROM_H_Arrow(.OutputEnthalpyStag, .OutputPressureStag, 0 - J)
                            End If
                            If (SolverError = SolverErrorEnum.STMCALC_ERROR) Then Exit Sub
                        End If

                    Else

                        'If Not mixing node, just input flow weighting to calculate junction energy
                        If (.JctType = MergeTypeEnum.P_THEORY) Then GoTo NextJct

                        'Then total flow into node from inflow pipes then get junction Ht
                        LegIndex = 1
                        ' This fallback weights every non-branch leg by its absolute FlowLeg,
                        ' whatever the direction. Example: flows of 1 at 100 and 3 at 120 give
                        ' (100+360)/4 = 115. Temperature is not updated on this path.
                        TempFlow = 0
                        DumJ = 0

                        'Loop thru all legs at junction to find all backward looking legs
                        For LegIndex = 1 To .NumLegsAtJct

                            SolverLegIndex = .LegsAtJct(LegIndex)

                            If ((SolverLegObj(SolverLegIndex).LegType < MergeTypeEnum.BRANCHTYPE)) Then

                                TempFlow = TempFlow + System.Math.Abs(SolverLegObj(SolverLegIndex).FlowLeg)

                                If (.LegsAtJctSigned(LegIndex) > 0) Then

                                    PipeIndex = SolverLegObj(SolverLegIndex).LastPipeIndex(False)

                                Else

                                    PipeIndex = SolverLegObj(SolverLegIndex).PipeIndex(1)

                                End If

                                PipeEndpointIndex = FindPipeEndpoint(PipeIndex, J)

                                DumJ = DumJ + (System.Math.Abs(PipeObj(PipeIndex).OutputFlowPipe) * PipeObj(PipeIndex).OutputEnthalpyStag(PipeEndpointIndex))

                            End If
                        Next LegIndex

                        If (TempFlow <> 0) Then
                            .OutputEnthalpyStag = System.Math.Abs(DumJ / TempFlow)
                        Else

                            'Last ditch effort  
                            SolverLegIndex = .LegsAtJct(1)

                            If (SolverLegObj(SolverLegIndex).LegType < MergeTypeEnum.BRANCHTYPE) Then

                                If (JctObj(J).LegsAtJctSigned(1) > 0) Then

                                    PipeIndex = SolverLegObj(SolverLegIndex).LastPipeIndex(False)

                                Else
                                    PipeIndex = SolverLegObj(SolverLegIndex).PipeIndex(1)

                                End If

                                PipeEndpointIndex = FindPipeEndpoint(PipeIndex, J)

                                .OutputEnthalpyStag = PipeObj(PipeIndex).OutputEnthalpyStag(PipeEndpointIndex)

                            End If
                        End If
                    End If
                End If
NextJct:
            End With
        Next J

        ' Mixture-specific enthalpies are computed after the flow-weighted values above, and only
        ' when concentration balance is on.
        If (CompData.SolutionData.ConcentrationBalance = True) Then CalcJctEnthalpiesForMixtures()

    End Sub


End Module
