' Recomputes the stagnation enthalpy and temperature of each dynamic-mixture junction. It mixes
' the enthalpy carried by the legs whose flow sign agrees with their signed junction entry, plus
' any external junction inflow. It then solves for the state whose enthalpy flux over the
' complementary out legs, summed fluid by fluid at each fluid's partial pressure, matches that
' mix. Pipe and junction concentrations are saved first because the per-fluid property calls
' switch pipes and junctions to one pure fluid through SetPurePipeConcentration and
' SetPureJctConcentration; they are restored between stages and for every pipe and junction at the
' end. Per junction the flow proceeds as: inflow totals, rescaled out-leg shares, a bracketed
' search on temperature, then either a direct enthalpy from the pipe PipePhysicallyFlowsIntoJct
' reports or a second bracketed search on enthalpy. A search passing 1000 iterations sets
' SolverError and ends the junction loop.
Option Strict Off
Option Explicit On
Imports System.Math
Partial Module SOLVMOD2

    ''' <summary>
    ''' Sets each processed junction's OutputEnthalpyStag and, except for meter junctions, its
    ''' OutputTemperatureStag, and sets SolverError when a search fails to converge;
    ''' MassFractionHolder and MoleFractionHolder serve as shared scratch arrays for
    ''' SwitchMixtureFraction.
    ''' </summary>
    Private Sub CalcJctEnthalpiesForMixtures()
        Dim Pstagnation As Double
        Dim JonTemp As Double
        ' Despite its name, holds partial pressures: entry (iPipe, fluid) is an out-leg pipe's
        ' static pressure times that fluid's mole fraction, and entry (1, 1) is also reused as
        ' scratch for the partial pressure in the mixing loop.
        Dim MixtureEnthalpy(MaxPipeIndex, NumberOfPureFluids) As Double
        ' Partial pressure of each fluid at the junction's own stagnation pressure, filled only
        ' when the junction has an external outflow (FlowJct below zero).
        Dim MixTempJunction(MaxJctIndex, NumberOfPureFluids) As Double

        Dim ny As Double
        ' Residuals (target minus computed enthalpy flux) at the two bracket ends of a search:
        ' index 1 belongs to the lower end, where the residual was positive, index 2 to the upper
        ' end, where it was negative; a magnitude of 1e30 marks an end not found yet.
        Dim TstaticMustMatch(2) As Double
        ' Enthalpy values at the bracket ends of the second search, paired index for index with
        ' TstaticMustMatch.
        Dim MixtureEnthalpyMustMatch(2) As Double
        Dim Ty As Double
        Dim Ta As Double
        ' Tolerance on the absolute enthalpy-flux residual for both searches; each search also
        ' stops after 1000 passes.
        Dim fAccuracy As Single = 0.0001
        Dim AbsArea As Double
        Dim SumMassFlows As Double
        Dim dSign As Double

        Dim Diffold As Double
        Dim Pa As Double
        ' Declared Single, so the old-versus-new comparison in each search treats iterates that
        ' agree to single precision as equal and stops.
        Dim Ta1 As Single
        Dim Ta2 As Single
        Dim iJunction As Integer
        Dim iPipe As Integer
        Dim iLeg As Integer
        Dim i As Integer

        Dim TotalOutLegFlow As Double
        Dim ImInPipeBranch As Integer
        Dim Ienditer As Integer

        Dim JEnthDictVAl As Double

        Dim iPureFluid As Integer
        Dim DictVal As Double
        Dim OutLegsum As Double
        Dim DictVal2 As Double
        Dim DictValJ As Double
        Dim SumStagFlow As Double
        Dim JEndpoint As Integer
        Dim JunctionTstag As Double
        ' Flow share of each out leg, indexed by pipe number; slot 0 holds the magnitude of the
        ' junction's own external flow. The ReDim before use clears it for every junction.
        Dim OutLegMassFractiondef(MaxPipeIndex) As Double

        Dim JEnthalpyOld As Double
        Dim DJNew As Double

        Dim StartConvergenceEnthalp As Double
        Dim JunctionEnthalpy As Double
        Dim JunStagEnthalpy As Double
        ' First holds the lowest (1) and highest (2) static temperature seen among the mixed
        ' streams, then is reset and reused as the lower and upper temperature bracket of the
        ' first search.
        Dim JunctionTstatic(2) As Double
        Dim JunStagEnthalpyOld As Double
        Dim Tstatx As Double
        Dim DynamicMixture As Boolean


        ' MixtureEnthalpyMustMatch and TstaticMustMatch are reset again before each search, so
        ' these starting values matter only until then; JunctionTstatic starts at opposite
        ' extremes so later comparisons can raise index 2 and lower index 1.
        MixtureEnthalpyMustMatch(2) = -1.0E+30
        MixtureEnthalpyMustMatch(1) = 1.0E+30

        TstaticMustMatch(2) = -1.0E+30
        JunctionTstatic(2) = -1.0E+30
        TstaticMustMatch(1) = 1.0E+30
        JunctionTstatic(1) = 1.0E+30

        'SAVE THE CONCENTRATIONS
        For iPipe = 1 To MaxPipeIndex
            ' The saved copies are what GetSavedConc reads and what each restore brings back after
            ' SetPurePipeConcentration has switched a pipe to one pure fluid.
            Pipeobj(iPipe).SaveRestoreConcentrations(saverestoreEnum.dataSave)
        Next iPipe

        ' Junctions are saved too because SetPureJctConcentration and the external-inflow branch
        ' overwrite their concentrations.
        For iJunction = 1 To MaxJctIndex
            Jctobj(iJunction).SaveRestoreConcentrations(saverestoreEnum.dataSave)
        Next iJunction

        'given flow yes the junction  type
        For iJunction = 1 To MaxJctIndex
            With Jctobj(iJunction)
                DynamicMixture = .IsDynamicMixture
                ' Only junctions flagged IsDynamicMixture are processed; the rest keep whatever
                ' enthalpy and temperature they already hold.
                If Not DynamicMixture Then Continue For

                'NOW FIND THE PIPE THAT FLOWS INTO THE JUNCTION COMPUTE THE STAG CONDITIONS
                If .NumOpenLegsAtJct > 1 And (Not JctFluidSource(iJunction) Or .JctType = JunctionType.IsJunction) Then
                    ' A result above zero is a pipe index; PipePhysicallyFlowsIntoJct is called
                    ' again after the searches to choose how the final enthalpy is formed.
                    ImInPipeBranch = PipePhysicallyFlowsIntoJct(iJunction)
                    If ImInPipeBranch > 0 And Not DynamicMixture Then
                        JEndpoint = FindPipeEndpoint(ImInPipeBranch, iJunction)

                        SumMassFlows = Abs(Pipeobj(ImInPipeBranch).OutputFlowPipe)
                        JunStagEnthalpy = Abs(Pipeobj(ImInPipeBranch).OutputFlowPipe) * EnthalpyStagnationLocal(ImInPipeBranch, JEndpoint)
                    Else
                        ' Builds the inflow totals from every non-open leg whose flow sign agrees
                        ' with its signed entry: SumMassFlows is the fluid-weighted mass flow,
                        ' JunStagEnthalpy the flow-weighted stagnation enthalpy, JunctionEnthalpy
                        ' a flow-weighted sum of static temperatures.
                        SumMassFlows = 0
                        JunStagEnthalpy = 0
                        JunStagEnthalpyOld = 0
                        JunctionEnthalpy = 0

                        For i = 1 To .NumLegsAtJct
                            iLeg = .LegsAtJct(i)
                            ' This filter is the complement of the one in the later leg loops,
                            ' where Not applies to the whole comparison, so each non-open leg
                            ' counts either as a mixing input here or as an out leg there, never
                            ' both.
                            If Sign(.LegsAtJctSigned(i)) <> Sign(SolverLegObj(iLeg).FlowLeg) Or SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then
                                Continue For
                            End If
                            ' Picks the leg's last pipe when the signed entry is positive and its
                            ' first pipe otherwise, and FindPipeEndpoint then gives the end of
                            ' that pipe used for this junction; every leg loop below repeats this
                            ' rule.
                            If .LegsAtJctSigned(i) > 0 Then
                                iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                            Else
                                iPipe = SolverLegObj(iLeg).PipeIndex(1)
                            End If
                            JEndpoint = FindPipeEndpoint(iPipe, iJunction)

                            For iPureFluid = 1 To NumberOfPureFluids
                                MassFractionHolder(iPureFluid) = Pipeobj(iPipe).GetSavedConc(iPureFluid)
                            Next

                            ' SwitchMixtureFraction with mode 1 fills MoleFractionHolder from
                            ' MassFractionHolder; the mole fractions turn pressures into per-fluid
                            ' partial pressures.
                            SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)


                            For iPureFluid = 1 To NumberOfPureFluids
                                ' Each fluid present is treated as a pure substance at its partial
                                ' pressure, so the mixture enthalpy is a mass-fraction-weighted
                                ' sum of pure-fluid enthalpies. Example: a pipe carrying 4 with
                                ' fractions 0.75 and 0.25 adds 3 and 1 to SumMassFlows.
                                If Pipeobj(iPipe).GetSavedConc(iPureFluid) > 0 Then
                                    SumMassFlows = SumMassFlows + Abs(Pipeobj(iPipe).OutputFlowPipe) *
                                                   Pipeobj(iPipe).GetSavedConc(iPureFluid)
                                    ' Switches the pipe's property state to this single fluid so
                                    ' GetPandTStatic and H_From_T evaluate that fluid alone; the
                                    ' pipe's mixture returns only with a later restore.
                                    SetPurePipeConcentration(iPipe, iPureFluid)
                                    'Assume static, which in effect sets Pstag to Pstat. We don't do this calc for major pressure dropping elements such as meters,branchs, etc.


                                    With Pipeobj(iPipe)
                                        ' Gives static pressure Pa and temperature Ta at the
                                        ' junction end from the stagnation state and Mach number.
                                        GetPandTStatic(iPipe, .OutputPressureStag(JEndpoint),
                                                       .OutputTemperatureStag(JEndpoint),
                                                       .OutputMachNumber(JEndpoint),
                                                       .OutputGamma(JEndpoint), .OutputRg(JEndpoint), Pa,
                                                       Ta, -1.0)

                                        ' Partial pressure of this fluid: static pressure times
                                        ' its mole fraction.
                                        MixtureEnthalpy(1, 1) = Pa * MoleFractionHolder(iPureFluid)
                                        'NOte Ta is the static temperature, which is essentially used as the Tstag
                                        If Ta > JunctionTstatic(2) Then JunctionTstatic(2) = Ta
                                        If Ta < JunctionTstatic(1) Then JunctionTstatic(1) = Ta

                                        ' Static enthalpy of this pure fluid at its static
                                        ' temperature and partial pressure.
                                        JonTemp = H_From_T(Ta, MixtureEnthalpy(1, 1), iPipe)

                                        ' Adds the fluid's share of stagnation enthalpy flux:
                                        ' static enthalpy plus half the squared velocity, velocity
                                        ' being sonic speed times Mach number, divided by the same
                                        ' fixed constant used for every kinetic term in this
                                        ' routine.
                                        JunStagEnthalpy = JunStagEnthalpy +
                                                       Pipeobj(iPipe).GetSavedConc(iPureFluid) *
                                                       Abs(Pipeobj(iPipe).OutputFlowPipe) *
                                                       (JonTemp + 0.5 * (.OutputASonic(JEndpoint) * .OutputMachNumber(JEndpoint)) ^ 2 / 25036.849038259825)
                                        ' Accumulates mass-weighted static temperature, not
                                        ' enthalpy; dividing by SumMassFlows later gives the mean
                                        ' temperature that seeds the first search.
                                        JunctionEnthalpy = JunctionEnthalpy +
                                                           Pipeobj(iPipe).GetSavedConc(iPureFluid) *
                                                           Abs(Pipeobj(iPipe).OutputFlowPipe) * Ta

                                    End With
                                End If
                            Next
                        Next
                    End If
                    ' CALCULATE LEG FLOWS
                    ReDim OutLegMassFractiondef(MaxPipeIndex)
                    ' Records the raw flow magnitude of every out leg's junction-side pipe; the
                    ' shares are rescaled below once the inflow total is known.
                    For i = 1 To .NumLegsAtJct
                        iLeg = .LegsAtJct(i)
                        If Not Sign(.LegsAtJctSigned(i)) <> Sign(SolverLegObj(iLeg).FlowLeg) Or SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then Continue For

                        If .LegsAtJctSigned(i) > 0 Then
                            iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                        Else
                            iPipe = SolverLegObj(iLeg).PipeIndex(1)
                        End If

                        OutLegMassFractiondef(iPipe) = Abs(Pipeobj(iPipe).OutputFlowPipe)
                    Next

                    ' An IsJunction with positive FlowJct has an external inflow that joins the
                    ' mix: its flow adds to SumMassFlows and its composition, copied into the
                    ' junction's OutputConc from Concentration_BranchInFlow, contributes per-fluid
                    ' enthalpy at partial pressures of the junction stagnation pressure.
                    If .JctType = JunctionType.IsJunction And JctObj(iJunction).FlowJct > 0 Then
                        SumMassFlows = SumMassFlows + JctObj(iJunction).FlowJct
                        If Not DynamicMixture Then
                            If .JBranch.BoundaryTempEnthFlag = 1 Then
                                ' With BoundaryTempEnthFlag equal to 1 the value from
                                ' Temperature_InFlowPipe is multiplied by the flow directly as an
                                ' enthalpy, with no H_From_T conversion.
                                JunStagEnthalpy = JunStagEnthalpy + JctObj(iJunction).FlowJct * Temperature_InFlowPipe(iJunction)
                            Else
                                If iPipe = 0 Then
                                    iPipe = .PipeIndex(1)
                                End If

                                DictVal = H_From_T(CDouble(CStr(Temperature_InFlowPipe(iJunction)), False, False),
                                                   .OutputPressureStag, -iJunction)
                                JunStagEnthalpy = JunStagEnthalpy + JctObj(iJunction).FlowJct * DictVal
                            End If
                        Else
                            'In this case we add the input flow
                            For iPureFluid = 1 To NumberOfPureFluids
                                JctObj(iJunction).OutputConc(iPureFluid) = Concentration_BranchInFlow(iJunction,
                                                                                                      iPureFluid)
                                MassFractionHolder(iPureFluid) = JctObj(iJunction).OutputConc(iPureFluid)
                            Next

                            SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)

                            For iPureFluid = 1 To NumberOfPureFluids
                                If Concentration_BranchInFlow(iJunction, iPureFluid) > 0 Then
                                    Pstagnation = JctObj(iJunction).OutputPressureStag * MoleFractionHolder(iPureFluid)
                                    ' Same rule as above: flag 1 makes Temperature_InFlowPipe an
                                    ' enthalpy taken as is.
                                    If .JBranch.BoundaryTempEnthFlag = 1 Then
                                        DictVal2 = Temperature_InFlowPipe(iJunction)
                                    Else
                                        'We are going to have to find the stag enthalpy via a method similar to what we do for a
                                        'a multi exit branch, except for a pipe. We have enthalpy concentrations
                                        SetPureJctConcentration(iJunction, iPureFluid)

                                        ' Otherwise the boundary value is a temperature; it widens
                                        ' the temperature range and is turned into enthalpy with
                                        ' the junction index passed negated, the form every
                                        ' junction-side property call in this routine uses.
                                        StartConvergenceEnthalp = Temperature_InFlowPipe(iJunction)
                                        If StartConvergenceEnthalp > JunctionTstatic(2) Then JunctionTstatic(2) = StartConvergenceEnthalp
                                        If StartConvergenceEnthalp < JunctionTstatic(1) Then JunctionTstatic(1) = StartConvergenceEnthalp
                                        DictVal2 = H_From_T(StartConvergenceEnthalp, Pstagnation, -iJunction)
                                    End If

                                    JunStagEnthalpy = JunStagEnthalpy +
                                                      Concentration_BranchInFlow(iJunction, iPureFluid) *
                                                      Abs(JctObj(iJunction).FlowJct) * DictVal2
                                    ' Adds flow times temperature to the mean-temperature sum,
                                    ' matching the pipe streams above.
                                    JunctionEnthalpy = JunctionEnthalpy +
                                                       Concentration_BranchInFlow(iJunction, iPureFluid) *
                                                       Abs(JctObj(iJunction).FlowJct) * StartConvergenceEnthalp
                                End If
                            Next
                        End If
                    Else
                        ' Any other junction keeps its external flow magnitude in slot 0; for an
                        ' IsJunction with negative FlowJct this is the outflow leaving through the
                        ' junction, which joins the out-side balance.
                        OutLegMassFractiondef(0) = Abs(JctObj(iJunction).FlowJct)
                    End If
                    ' A junction with no mixed inflow is skipped entirely and keeps its outputs.
                    If SumMassFlows = 0 Then Continue For
                    ' OutLegsum totals slot 0 plus every out leg's raw flow. Example: inflow 10
                    ' and raw out flows 3 and 5 with slot 0 at 0 give OutLegsum 8, and the next
                    ' loop scales the shares to 3.75 and 6.25.
                    OutLegsum = OutLegMassFractiondef(0)
                    'ON FIRST GO AROUND, WE MAKE NO MIXED FRACTION ASSUMPTIONS

                    For i = 1 To .NumLegsAtJct
                        iLeg = .LegsAtJct(i)
                        If Not Sign(.LegsAtJctSigned(i)) <> Sign(SolverLegObj(iLeg).FlowLeg) Or SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then Continue For

                        If .LegsAtJctSigned(i) > 0 Then
                            iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                        Else
                            iPipe = SolverLegObj(iLeg).PipeIndex(1)
                        End If
                        OutLegsum = OutLegsum + OutLegMassFractiondef(iPipe)
                    Next
                    For i = 1 To .NumLegsAtJct
                        iLeg = .LegsAtJct(i)
                        If Not Sign(.LegsAtJctSigned(i)) <> Sign(SolverLegObj(iLeg).FlowLeg) Or SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then Continue For

                        If .LegsAtJctSigned(i) > 0 Then
                            iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                        Else
                            iPipe = SolverLegObj(iLeg).PipeIndex(1)
                        End If

                        ' Scaling makes the outgoing shares sum to the mixed inflow, so the
                        ' enthalpy balance below compares like totals.
                        OutLegMassFractiondef(iPipe) = OutLegMassFractiondef(iPipe) * SumMassFlows /
                                                       OutLegsum
                    Next
                    If OutLegsum <> 0 Then OutLegMassFractiondef(0) = OutLegMassFractiondef(0) * SumMassFlows / OutLegsum

                    'At this point we  want to Subtract the Pdelta/Rhoi   from the total stag enthalpy at the JunStagEnthalpyOld.
                    JunStagEnthalpyOld = JunStagEnthalpy
                    ' Each out leg contributes two things here: its kinetic term is removed from
                    ' the search target JunStagEnthalpyOld, and the partial pressures of its saved
                    ' mixture at its static pressure are stored in MixtureEnthalpy(iPipe, fluid).
                    For i = 1 To .NumLegsAtJct
                        iLeg = .LegsAtJct(i)
                        If Not Sign(.LegsAtJctSigned(i)) <> Sign(SolverLegObj(iLeg).FlowLeg) Or SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then Continue For
                        If .LegsAtJctSigned(i) > 0 Then
                            iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                        Else
                            iPipe = SolverLegObj(iLeg).PipeIndex(1)
                        End If
                        JEndpoint = FindPipeEndpoint(iPipe, iJunction)

                        ' Uses the unscaled FlowLeg magnitude, not the rescaled share, when
                        ' removing the leg's kinetic energy.
                        JunStagEnthalpyOld = JunStagEnthalpyOld -
                                                 Abs(SolverLegObj(iLeg).FlowLeg) * 0.5 *
                                                 (Pipeobj(iPipe).OutputASonic(JEndpoint) *
                                                  Pipeobj(iPipe).OutputMachNumber(JEndpoint)) ^ 2 / 25036.849038259825

                        For iPureFluid = 1 To NumberOfPureFluids
                            MassFractionHolder(iPureFluid) = Pipeobj(iPipe).GetSavedConc(iPureFluid)
                        Next

                        SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)
                        With Pipeobj(iPipe)
                            ' Despite the variable name this is the static pressure from PStatic
                            ' at the junction end, so the per-fluid values below are partial
                            ' static pressures.
                            Pstagnation = PStatic(iPipe, .OutputPressureStag(JEndpoint), .OutputMachNumber(JEndpoint),
                                                  .OutputGamma(JEndpoint),
                                                  .OutputRg(JEndpoint), .OutputTemperatureStag(JEndpoint),
                                                  .OutputTemperatureStatic(JEndpoint), -1)
                        End With


                        For iPureFluid = 1 To NumberOfPureFluids
                            MixtureEnthalpy(iPipe, iPureFluid) = Pstagnation * MoleFractionHolder(iPureFluid)

                        Next
                    Next

                    ' For an external outflow the junction's own composition supplies partial
                    ' pressures at its stagnation pressure, used for the slot-0 term of both
                    ' searches.
                    If .JctType = JunctionType.IsJunction And JctObj(iJunction).FlowJct < 0 Then

                        For iPureFluid = 1 To NumberOfPureFluids

                            ' The restore brings back the saved junction composition before
                            ' OutputConc is read, undoing any pure-fluid switch.
                            JctObj(iJunction).SaveRestoreConcentrations(saverestoreEnum.dataRestore)

                            MassFractionHolder(iPureFluid) = JctObj(iJunction).OutputConc(iPureFluid)

                        Next
                        SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)

                        Pstagnation = JctObj(iJunction).OutputPressureStag

                        For iPureFluid = 1 To NumberOfPureFluids
                            MixTempJunction(iJunction, iPureFluid) = Pstagnation * MoleFractionHolder(iPureFluid)

                        Next
                    End If

                    ' First search: find the single static temperature JunctionTstag at which the
                    ' out legs' per-fluid enthalpy flux, each fluid at its partial pressure,
                    ' equals JunStagEnthalpyOld.
                    If DynamicMixture Then
                        ' Seed is the mass-weighted mean of the mixed streams' static
                        ' temperatures, for example flows 2 at 300 and 2 at 320 give 310.
                        JunctionTstag = JunctionEnthalpy / SumMassFlows
                        ' A mean outside the observed range is replaced by the midpoint of the
                        ' range, for example 300 when the streams ran from 280 to 320;
                        ' TemperatureLimit then clamps it.
                        If JunctionTstag > JunctionTstatic(2) Or JunctionTstag < JunctionTstatic(1) Then _
                            JunctionTstag = Avg_D(JunctionTstatic(2), JunctionTstatic(1))
                        JunctionTstag = TemperatureLimit(JunctionTstag)
                        ' Bracket ends are reset to unknown (index 2 at 1e30, index 1 at -1e30) so
                        ' the search builds them from its own residuals.
                        JunctionTstatic(2) = 1.0E+30
                        JunctionTstatic(1) = -1.0E+30
                        TstaticMustMatch(2) = 1.0E+30
                        TstaticMustMatch(1) = -1.0E+30
                        ' Diffold starts at 10, above fAccuracy, so the loop runs at least once.
                        Diffold = 10.0
                        dSign = 0.0

                        Ienditer = 0

                        ' Stops on a residual below fAccuracy, on any branch that zeroes Diffold,
                        ' or after 1000 passes.
                        Do Until Abs(Diffold) < fAccuracy Or Ienditer > 1000
                            Ienditer = Ienditer + 1
                            dSign = 0
                            ' dSign is rebuilt each pass as the computed flux at the current
                            ' temperature: each fluid's enthalpy at JunctionTstag and its partial
                            ' pressure, weighted by saved fraction and the leg's scaled share.
                            For i = 1 To .NumLegsAtJct

                                iLeg = .LegsAtJct(i)
                                If Not Sign(.LegsAtJctSigned(i)) <> Sign(SolverLegObj(iLeg).FlowLeg) Or SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then Continue For

                                If .LegsAtJctSigned(i) > 0 Then
                                    iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                                Else
                                    iPipe = SolverLegObj(iLeg).PipeIndex(1)
                                End If
                                JEndpoint = FindPipeEndpoint(iPipe, iJunction)
                                For iPureFluid = 1 To NumberOfPureFluids
                                    If Pipeobj(iPipe).GetSavedConc(iPureFluid) > 0 Then
                                        SetPurePipeConcentration(iPipe, iPureFluid)
                                        DictVal = H_From_T(JunctionTstag, MixtureEnthalpy(iPipe, iPureFluid), iPipe)

                                        dSign = dSign + Pipeobj(iPipe).GetSavedConc(iPureFluid) *
                                                Abs(OutLegMassFractiondef(iPipe)) * DictVal
                                    End If
                                Next
                            Next

                            ' The junction's external outflow adds its slot-0 share using either
                            ' the boundary value as enthalpy (flag 1) or per-fluid enthalpy at the
                            ' junction partial pressures.
                            If .JctType = JunctionType.IsJunction And JctObj(iJunction).FlowJct < 0 Then
                                For iPureFluid = 1 To NumberOfPureFluids
                                    If JctObj(iJunction).GetSavedConc(iPureFluid) > 0 Then
                                        If .JBranch.BoundaryTempEnthFlag = 1 Then
                                            DictVal = Temperature_InFlowPipe(iJunction)
                                        Else
                                            SetPureJctConcentration(iJunction, iPureFluid)
                                            DictVal = H_From_T(JunctionTstag, MixTempJunction(iJunction, iPureFluid),
                                                               -iJunction)
                                        End If

                                        dSign = dSign + JctObj(iJunction).GetSavedConc(iPureFluid) *
                                                OutLegMassFractiondef(0) * DictVal
                                    End If
                                Next
                            End If
                            ' A positive residual means the computed flux is below the target, a
                            ' negative one above it; the bracket logic takes enthalpy to rise with
                            ' temperature, so a positive residual marks a lower temperature end.
                            Diffold = JunStagEnthalpyOld - dSign

                            If Abs(Diffold) > fAccuracy Then
                                'Interpolate to try to make diff slope zero
                                If TstaticMustMatch(2) < 1.0E+29 Or TstaticMustMatch(1) > -1.0E+29 Then
                                    ' Once one bracket end exists, the new temperature is
                                    ' interpolated to zero residual through the current point and
                                    ' whichever stored end has the smaller residual magnitude; an
                                    ' unset end has magnitude 1e30, so it is not chosen while the
                                    ' other is set.
                                    If Abs(TstaticMustMatch(2)) < Abs(TstaticMustMatch(1)) Then
                                        ' Equal residuals give no slope to interpolate along, so
                                        ' the search stops at the current temperature by zeroing
                                        ' Diffold.
                                        If Diffold = TstaticMustMatch(2) Then
                                            'We may never get anywhere if it hits here
                                            Diffold = 0.0
                                            ny = JunctionTstag
                                        Else
                                            ' Worked case: start 300 with residual +50 stores the
                                            ' lower end and steps to 310; residual -30 there,
                                            ' taken in a straight line toward (300, +50), gives
                                            ' 310 - 30*10/80 = 306.25, and 310 becomes the upper
                                            ' end.
                                            ny = Interpolate_Y_Double(0, Diffold, TstaticMustMatch(2), JunctionTstag,
                                                                      JunctionTstatic(2))
                                        End If
                                    Else
                                        If Diffold = TstaticMustMatch(1) Then
                                            'We may never get anywhere if it hits here
                                            Diffold = 0.0
                                            ny = JunctionTstag
                                        Else
                                            ny = Interpolate_Y_Double(0, Diffold, TstaticMustMatch(1), JunctionTstag,
                                                                      JunctionTstatic(1))
                                        End If
                                    End If
                                    ' A bracket end is replaced only by a point that tightens it:
                                    ' a lower upper end for negative residuals, a higher lower end
                                    ' for positive ones.
                                    If Diffold < 0 Then
                                        If JunctionTstag < JunctionTstatic(2) Then
                                            TstaticMustMatch(2) = Diffold
                                            JunctionTstatic(2) = JunctionTstag
                                        End If
                                    ElseIf Diffold > 0 Then
                                        If JunctionTstag > JunctionTstatic(1) Then
                                            TstaticMustMatch(1) = Diffold
                                            JunctionTstatic(1) = JunctionTstag
                                        End If
                                    End If

                                    ' Iterates equal at single precision end the search by zeroing
                                    ' Diffold, even if the residual is still above fAccuracy.
                                    Ta1 = JunctionTstag
                                    Ta2 = ny
                                    If Ta1 <> Ta2 Then
                                        JunctionTstag = ny
                                    Else
                                        Diffold = 0.0
                                    End If
                                    ' With both ends known, an interpolated step landing outside
                                    ' them is replaced by interpolating zero between the two
                                    ' stored ends, which keeps the guess inside the bracket.
                                    If JunctionTstatic(2) < 1.0E+29 And JunctionTstatic(1) > -1.0E+29 Then
                                        If JunctionTstag < JunctionTstatic(1) Or JunctionTstag > JunctionTstatic(2) _
                                            Then JunctionTstag = Interpolate_Y_Double(0, TstaticMustMatch(1),
                                                                                      TstaticMustMatch(2),
                                                                                      JunctionTstatic(1),
                                                                                      JunctionTstatic(2))
                                    End If
                                Else
                                    ' With no bracket end yet, the first residual fixes one end
                                    ' and the temperature steps 10 toward the other side.
                                    If Diffold > 0 Then
                                        TstaticMustMatch(1) = Diffold
                                        JunctionTstatic(1) = JunctionTstag
                                        JunctionTstag = JunctionTstag + 10.0
                                    Else
                                        TstaticMustMatch(2) = Diffold
                                        JunctionTstatic(2) = JunctionTstag
                                        JunctionTstag = JunctionTstag - 10.0
                                    End If
                                End If
                            End If
                            ' Each iterate, including interpolated ones, is clamped by
                            ' TemperatureLimit before the next evaluation.
                            JunctionTstag = TemperatureLimit(JunctionTstag)
                        Loop

                        ' Exit For leaves the remaining junctions unprocessed, but the
                        ' concentration restore at the end of this routine still runs.
                        If Ienditer > 1000 Then
                            SolverError = SolverErrorEnum.MIXTURE_ENTHALPY_CONVERGENCE_ERROR
                            Exit For
                        End If

                        ' JonTemp carries the converged temperature into the final enthalpy for
                        ' the case with a reported inflow pipe.
                        JonTemp = JunctionTstag
                    End If
                    'sum enthalpies for all out legs
                    ImInPipeBranch = PipePhysicallyFlowsIntoJct(iJunction)
                    If Not DynamicMixture Then
                        .OutputEnthalpyStag = JunStagEnthalpy / SumMassFlows
                    ElseIf ImInPipeBranch > 0 Then


                        ' Pipes are restored first so the H_From_T call below sees the inflow
                        ' pipe's mixture rather than the last pure fluid set during the search.
                        For iPipe = 1 To MaxPipeIndex
                            Pipeobj(iPipe).SaveRestoreConcentrations(saverestoreEnum.dataRestore)
                        Next iPipe
                        JEndpoint = FindPipeEndpoint(ImInPipeBranch, iJunction)

                        With Pipeobj(ImInPipeBranch)
                            Pstagnation = PStatic(ImInPipeBranch, .OutputPressureStag(JEndpoint),
                                                  .OutputMachNumber(JEndpoint), .OutputGamma(JEndpoint),
                                                  .OutputRg(JEndpoint),
                                                  .OutputTemperatureStag(JEndpoint), .OutputTemperatureStatic(JEndpoint), -1)
                        End With

                        'In this case the pipe flows into the junction and then we get the stag temperature

                        DictVal = H_From_T(JonTemp, Pstagnation, ImInPipeBranch)
                        ' Stagnation enthalpy is the static enthalpy at the converged temperature
                        ' and that pipe's static pressure plus the pipe's own kinetic term at the
                        ' junction end.
                        .OutputEnthalpyStag = DictVal +
                                              0.5 * (Pipeobj(ImInPipeBranch).OutputASonic(JEndpoint) *
                                                     Pipeobj(ImInPipeBranch).OutputMachNumber(JEndpoint)) ^ 2 /
                                              25036.849038259825

                    Else
                        ' Second search, used when no inflow pipe is reported: it solves for the
                        ' junction stagnation enthalpy itself rather than for a temperature.
                        For iPipe = 1 To MaxPipeIndex
                            Pipeobj(iPipe).SaveRestoreConcentrations(saverestoreEnum.dataRestore)
                        Next iPipe
                        ' Starting guess: flow-weighted mean, over out legs and any junction
                        ' outflow, of the stagnation enthalpy at JunctionTstag.
                        JEnthDictVAl = 0.0
                        TotalOutLegFlow = 0.0
                        For i = 1 To .NumLegsAtJct
                            iLeg = .LegsAtJct(i)
                            If Not Sign(.LegsAtJctSigned(i)) <> Sign(SolverLegObj(iLeg).FlowLeg) Or SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then Continue For
                            If .LegsAtJctSigned(i) > 0 Then
                                iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                            Else
                                iPipe = SolverLegObj(iLeg).PipeIndex(1)
                            End If
                            JEndpoint = FindPipeEndpoint(iPipe, iJunction)

                            TotalOutLegFlow = TotalOutLegFlow + Abs(OutLegMassFractiondef(iPipe))
                            With Pipeobj(iPipe)
                                Pstagnation = PStatic(iPipe, .OutputPressureStag(JEndpoint),
                                                      .OutputMachNumber(JEndpoint), .OutputGamma(JEndpoint),
                                                      .OutputRg(JEndpoint),
                                                      .OutputTemperatureStag(JEndpoint),
                                                      .OutputTemperatureStatic(JEndpoint), -1)
                            End With
                            DictVal = H_From_T(JunctionTstag, Pstagnation, iPipe)
                            JEnthDictVAl = JEnthDictVAl + Abs(OutLegMassFractiondef(iPipe)) *
                                           (DictVal +
                                            0.5 * (Pipeobj(iPipe).OutputASonic(JEndpoint) * Pipeobj(iPipe).OutputMachNumber(JEndpoint)) ^ 2 /
                                            25036.849038259825)
                        Next

                        If .JctType = JunctionType.IsJunction And JctObj(iJunction).FlowJct < 0 Then
                            TotalOutLegFlow = TotalOutLegFlow + Abs(JctObj(iJunction).FlowJct)
                            JctObj(iJunction).SaveRestoreConcentrations(saverestoreEnum.dataRestore)

                            Pstagnation = JctObj(iJunction).OutputPressureStag

                            'In this case the pipe flows into the junction and then we get the stag temperature

                            DictVal = H_From_T(JunctionTstag, Pstagnation, -iJunction)

                            JEnthDictVAl = JEnthDictVAl + Abs(JctObj(iJunction).FlowJct) * DictVal

                        End If
                        ' With no out flow the guess falls back to the mixed inflow average if the
                        ' junction has no enthalpy yet, otherwise to its current
                        ' OutputEnthalpyStag.
                        If TotalOutLegFlow <> 0 Then
                            JEnthalpyOld = JEnthDictVAl / TotalOutLegFlow
                        Else
                            If .OutputEnthalpyStag = 0.0 And SumMassFlows <> 0 Then
                                JEnthalpyOld = JunStagEnthalpy / SumMassFlows
                            Else
                                JEnthalpyOld = .OutputEnthalpyStag
                            End If
                        End If

                        Diffold = 10.0
                        Ienditer = 0
                        dSign = 0

                        ' Brackets restart as unknown; here TstaticMustMatch holds residuals and
                        ' MixtureEnthalpyMustMatch the matching enthalpy ends.
                        TstaticMustMatch(2) = 1.0E+30
                        TstaticMustMatch(1) = -1.0E+30
                        MixtureEnthalpyMustMatch(2) = 1.0E+30
                        MixtureEnthalpyMustMatch(1) = -1.0E+30

                        Do Until Abs(Diffold) < fAccuracy Or Ienditer > 1000
                            Ienditer = Ienditer + 1

                            ' Restoring at the top of every pass is needed because the previous
                            ' pass left pipes set to pure fluids, and T_FROM_H_Arrow below must
                            ' see each pipe's mixture.
                            For iPipe = 1 To MaxPipeIndex
                                Pipeobj(iPipe).SaveRestoreConcentrations(saverestoreEnum.dataRestore)
                            Next iPipe
                            dSign = 0

                            For i = 1 To .NumLegsAtJct
                                'Find lastpipe into this leg

                                iLeg = .LegsAtJct(i)
                                If Not Sign(.LegsAtJctSigned(i)) <> Sign(SolverLegObj(iLeg).FlowLeg) Or SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then
                                    Continue For
                                End If
                                If .LegsAtJctSigned(i) > 0 Then
                                    iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                                Else
                                    iPipe = SolverLegObj(iLeg).PipeIndex(1)
                                End If
                                JEndpoint = FindPipeEndpoint(iPipe, iJunction)

                                With Pipeobj(iPipe)
                                    ' For each out leg the trial junction stagnation enthalpy
                                    ' minus that leg's kinetic term gives a static enthalpy, which
                                    ' T_FROM_H_Arrow turns into a static temperature at the leg's
                                    ' static pressure.
                                    DJNew = JEnthalpyOld - 0.5 * (.OutputASonic(JEndpoint) *
                                                                  .OutputMachNumber(JEndpoint)) ^ 2 / 25036.849038259825

                                    Pstagnation = PStatic(iPipe, .OutputPressureStag(JEndpoint),
                                                          .OutputMachNumber(JEndpoint), .OutputGamma(JEndpoint),
                                                          .OutputRg(JEndpoint), .OutputTemperatureStag(JEndpoint),
                                                          .OutputTemperatureStatic(JEndpoint), -1)
                                End With

                                'ok. we convert DJNew to a staticTemperature
                                Tstatx = T_FROM_H_Arrow(DJNew, Pstagnation, iPipe)

                                For iPureFluid = 1 To NumberOfPureFluids
                                    If Pipeobj(iPipe).GetSavedConc(iPureFluid) > 0 Then
                                        SetPurePipeConcentration(iPipe, iPureFluid)
                                        ' Each fluid's enthalpy is then re-evaluated at that
                                        ' temperature and its partial pressure and summed with the
                                        ' same weights as in the first search.
                                        DictVal2 = H_From_T(Tstatx, MixtureEnthalpy(iPipe, iPureFluid), iPipe)
                                        dSign = dSign + Pipeobj(iPipe).GetSavedConc(iPureFluid) *
                                                Abs(OutLegMassFractiondef(iPipe)) * DictVal2
                                    End If
                                Next
                            Next
                            ' The outflow term here still uses JunctionTstag from the first
                            ' search, not a temperature derived from the trial enthalpy.
                            If .JctType = JunctionType.IsJunction And JctObj(iJunction).FlowJct < 0 Then
                                JctObj(iJunction).SaveRestoreConcentrations(saverestoreEnum.dataRestore)
                                For iPureFluid = 1 To NumberOfPureFluids
                                    If JctObj(iJunction).GetSavedConc(iPureFluid) > 0 Then
                                        If .JBranch.BoundaryTempEnthFlag = 1 Then
                                            DictValJ = Temperature_InFlowPipe(iJunction)
                                        Else
                                            SetPureJctConcentration(iJunction, iPureFluid)
                                            DictValJ = H_From_T(JunctionTstag, MixTempJunction(iJunction, iPureFluid),
                                                                -iJunction)

                                        End If

                                        dSign = dSign + JctObj(iJunction).GetSavedConc(iPureFluid) *
                                                OutLegMassFractiondef(0) * DictValJ
                                    End If
                                Next
                            End If

                            ' Same residual as the first search, against the same target
                            ' JunStagEnthalpyOld.
                            Diffold = JunStagEnthalpyOld - dSign

                            If Abs(Diffold) > fAccuracy Then
                                'Interpolate to try to make diff slope zero
                                If TstaticMustMatch(2) < 1.0E+29 Or TstaticMustMatch(1) > -1.0E+29 Then

                                    ' Same bracketed interpolation as the temperature search,
                                    ' applied to JEnthalpyOld with the enthalpy ends kept in
                                    ' MixtureEnthalpyMustMatch; unlike that search, iterates here
                                    ' are not clamped.
                                    If Abs(TstaticMustMatch(2)) < Abs(TstaticMustMatch(1)) Then
                                        If Diffold = TstaticMustMatch(2) Then
                                            'We may never get anywhere if it hits here
                                            Diffold = 0.0
                                            Ty = JEnthalpyOld
                                        Else
                                            Ty = Interpolate_Y_Double(0, Diffold, TstaticMustMatch(2), JEnthalpyOld,
                                                                      MixtureEnthalpyMustMatch(2))
                                        End If
                                    Else
                                        If Diffold = TstaticMustMatch(1) Then
                                            'We may never get anywhere if it hits here
                                            Diffold = 0.0
                                            Ty = JEnthalpyOld
                                        Else
                                            Ty = Interpolate_Y_Double(0, Diffold, TstaticMustMatch(1), JEnthalpyOld,
                                                                      MixtureEnthalpyMustMatch(1))
                                        End If
                                    End If
                                    If Diffold < 0 Then
                                        If JEnthalpyOld < MixtureEnthalpyMustMatch(2) Then
                                            TstaticMustMatch(2) = Diffold
                                            MixtureEnthalpyMustMatch(2) = JEnthalpyOld
                                        End If
                                    ElseIf Diffold > 0 Then
                                        If JEnthalpyOld > MixtureEnthalpyMustMatch(1) Then
                                            TstaticMustMatch(1) = Diffold
                                            MixtureEnthalpyMustMatch(1) = JEnthalpyOld
                                        End If
                                    End If
                                    Ta1 = JEnthalpyOld
                                    Ta2 = Ty
                                    If Ta1 <> Ta2 Then
                                        JEnthalpyOld = Ty
                                    Else
                                        Diffold = 0.0
                                    End If
                                    If MixtureEnthalpyMustMatch(2) < 1.0E+29 And MixtureEnthalpyMustMatch(1) >
                                        -1.0E+29 Then
                                        If JEnthalpyOld < MixtureEnthalpyMustMatch(1) Or JEnthalpyOld >
                                            MixtureEnthalpyMustMatch(2) _
                                            Then JEnthalpyOld = Interpolate_Y_Double(0, TstaticMustMatch(1),
                                                                                     TstaticMustMatch(2),
                                                                                     MixtureEnthalpyMustMatch(1),
                                                                                     MixtureEnthalpyMustMatch(2))
                                    End If
                                Else
                                    ' With no bracket end yet, the enthalpy steps by 10 in the
                                    ' direction the residual sign points.
                                    If Diffold > 0 Then
                                        TstaticMustMatch(1) = Diffold
                                        MixtureEnthalpyMustMatch(1) = JEnthalpyOld
                                        JEnthalpyOld = JEnthalpyOld + 10
                                    Else
                                        TstaticMustMatch(2) = Diffold
                                        MixtureEnthalpyMustMatch(2) = JEnthalpyOld
                                        JEnthalpyOld = JEnthalpyOld - 10
                                    End If
                                End If
                            End If
                        Loop
                        ' A second search that runs past 1000 passes sets the same error code and
                        ' leaves OutputEnthalpyStag as it was.
                        If Ienditer > 1000 Then
                            SolverError = SolverErrorEnum.MIXTURE_ENTHALPY_CONVERGENCE_ERROR
                            Exit For
                        End If

                        .OutputEnthalpyStag = JEnthalpyOld

                    End If

                    'sum deltas for all out legs
                    For iPipe = 1 To MaxPipeIndex
                        ' Undoes all pure-fluid switches from this junction's searches before the
                        ' temperature conversion below reads the junction's mixture state.
                        Pipeobj(iPipe).SaveRestoreConcentrations(saverestoreEnum.dataRestore)
                    Next iPipe

                    .SaveRestoreConcentrations(saverestoreEnum.dataRestore)
                    If SumMassFlows <> 0 Then


                        If JctObj(iJunction).JctType = JunctionType.IsMeterJct Then
                            'for some reason if we are given this then must assume enthalpy changes do not occur...
                        Else
                            ' Temperature matching the new stagnation enthalpy at the junction
                            ' stagnation pressure; meter junctions keep their previous
                            ' temperature.
                            .OutputTemperatureStag = T_FROM_H_Arrow(.OutputEnthalpyStag, .OutputPressureStag, -iJunction)

                        End If

                    Else
                        ' Without inflow, fixed solver junctions are left alone; others average
                        ' each non-open leg's local stagnation enthalpy, weighted by absolute pipe
                        ' flow, over the signed sum of leg flows.
                        If JctObj(iJunction).JctType = JunctionType.FixedSolverJunction Then _
                            Continue For

                        i = 1
                        SumStagFlow = 0.0
                        AbsArea = 0.0
                        For i = 1 To .NumLegsAtJct
                            iLeg = .LegsAtJct(i)
                            If Not SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then
                                SumStagFlow = SumStagFlow + SolverLegObj(iLeg).FlowLeg
                                If .LegsAtJctSigned(i) > 0 Then
                                    iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                                Else
                                    iPipe = SolverLegObj(iLeg).PipeIndex(1)
                                End If
                                JEndpoint = FindPipeEndpoint(iPipe, iJunction)
                                AbsArea = AbsArea + Abs(Pipeobj(iPipe).OutputFlowPipe) *
                                          EnthalpyStagnationLocal(iPipe, JEndpoint)
                            End If
                        Next

                        ' Flows in opposite directions can cancel in SumStagFlow. Example: equal
                        ' enthalpy 50 on flows +6 and -4 gives 500 over 2, so 250. At a net of
                        ' zero the first leg's pipe value is used if that leg is not open,
                        ' otherwise the enthalpy is unchanged.
                        If SumStagFlow <> 0 Then
                            .OutputEnthalpyStag = Abs(AbsArea / SumStagFlow)
                        Else
                            iLeg = .LegsAtJct(1)
                            If Not SolverLegObj(iLeg).LegType >= LegType.OpenLeg Then
                                If .LegsAtJctSigned(1) > 0 Then
                                    iPipe = SolverLegObj(iLeg).LastPipeIndex(False)
                                Else
                                    iPipe = SolverLegObj(iLeg).PipeIndex(1)
                                End If
                                JEndpoint = FindPipeEndpoint(iPipe, iJunction)

                                .OutputEnthalpyStag = EnthalpyStagnationLocal(iPipe, JEndpoint)

                            End If
                        End If
                    End If
                End If
            End With
        Next iJunction
        ' Returns every pipe and junction to its saved concentrations, covering junctions that
        ' left the loop early through Continue For after pure-fluid switches.
        For iPipe = 1 To MaxPipeIndex
            Pipeobj(iPipe).SaveRestoreConcentrations(saverestoreEnum.dataRestore)
        Next iPipe
        For iJunction = 1 To MaxJctIndex
            Jctobj(iJunction).SaveRestoreConcentrations(saverestoreEnum.dataRestore)
        Next iJunction
    End Sub


End Module
