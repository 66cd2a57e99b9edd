' Marches a known mass flow through one solver leg, pipe by pipe, and returns the last stagnation
' pressure and whether the flow chokes. For each pipe it builds the upstream-end state from the
' upstream junction, allowing for K-factor loss, control-valve or pump set pressures, and
' compressor or heat-exchanger junctions. It stores that state on the pipe's upstream end and
' calls the adiabatic, isothermal or hybrid integrator for the downstream end. It then passes the
' exit state to the downstream junction for the next pipe. All state is shared through
' GlobalMod.PipeObj, GlobalMod.JctObj, SolveMod.SolverLegObj and the global SolverError, which is
' checked after property calls to stop the march. Negative flow walks the leg backwards, and any
' choke ends the march with the pipe recorded in MidPipe.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.Windows.Forms
Partial Module SOLVMOD2

    ''' <summary>
    ''' Loops over leg locations in flow direction. MidPipe = 0 runs the whole leg. A positive
    ''' MidPipe restarts at the location after that pipe. A negative MidPipe recalculates only pipe
    ''' Abs(MidPipe). On return, MidPipe holds the pipe where choking or a pressure failure stopped
    ''' the march. Po_Last is -1 when the pressure fell to zero or below the allowed minimum.
    ''' </summary>
    Friend Sub LegCalcKnownMdot(ByVal Leg As Integer, ByVal Localmdot1 As Double, ByRef Po_Last As Double, _
                                ByRef IsChoked As Boolean, Optional ByRef MidPipe As Integer = 0, Optional ByRef MachChoke As Single = SONIC_MACH_NUMBER, Optional ByRef SaveInternalResults As Boolean = True)
        'This function calcs the pressure change across a given leg of pipes
        'leg #                       Leg
        'leg solution flow           Localmdot1
        'stagnation pressure         Po_Last   OUT
        'Is the pipe choked          IsChoked  OUT
        'the name of the mid pipe    MidPipe   IN/OUT, 0=program sets value
        Const OUTLET As Integer = 2, INLET As Integer = 1
        Dim V1 As Double
        Dim nPipe, Count, mSign, iSign, cSign As Integer
        Dim inLoc As Integer
        Dim HPipe As Double
        Dim OutputHo_Stag_The_JCT As Double
        Dim Po_Inlet, Po_Exit As Double
        Dim StartPipe As Integer
        Dim EndPipe As Integer
        Dim InletGamma As Double
        Dim InletTo As Double
        Dim OutletTo As Double
        Dim InletPres As Double
        Dim To_Exit_Jct As Double
        Dim To_Outlet As Double
        Dim TStatic_Exit As Double
        Dim dP As Double
        Dim Mach_Exit As Double
        Dim Z3, Z_Outlet As Double
        Dim iPipe As Integer
        Dim Jct1 As Integer, Jct2 As Integer
        Dim PipeVel2 As Double
        Dim LocalMdot As Double
        Dim nLeg, RealSign, SaveSign As Integer
        Dim iEnd As Integer
        Dim PressureDropFromKFactor As Single
        Dim cp1 As Single
        Dim Zm1 As Double
        Dim GAMMA2 As Double
        Dim gamma1 As Double
        Dim To_Pipe As Double
        Dim Ho_Inlet As Double
        Dim Po_2 As Double
        Dim PCalc1 As Double
        Dim ziMach As Double
        Dim ziMach1 As Double
        Dim ziPStatic As Double
        Dim Rgas As Double
        Dim MachChokeLocal As Double
        Dim MachIsothermal As Double
        Dim logic4 As Boolean

        ' Works on a copy, so the caller's flow value is never changed. The sign of the copy picks
        ' the walking direction.
        LocalMdot = Localmdot1
        IsChoked = False

        'Find the first and last pipes of the leg and determine the
        '# of cycles for the loop and the direction to index it.
        iPipe = SolveMod.SolverLegObj(Leg).PipeIndex(1)
        ' Gas constant of the first pipe's inlet end; this single value is used for every pipe in
        ' the leg.
        Rgas = GlobalMod.PipeObj(iPipe).OutputRg(INLET)
        'Initialize this to zero - will be incremented by any other addition to TY type pressure
        SolveMod.SolverLegObj(Leg).AddedTYPressureInLeg = 0
        SolveMod.SolverLegObj(Leg).LegDP_Hydro = 0
        ' Forward flow runs locations inLoc..NumPipes with step +1. Example with 4 pipes: MidPipe
        ' 0 gives 1..4. A positive MidPipe at location 2 gives 3..4. A negative MidPipe at
        ' location 2 gives 2..2.
        If LocalMdot >= 0 Then
            RealSign = 1      'Set this variable for use later
            'Set up the starting variable
            nPipe = SolveMod.SolverLegObj(Leg).NumPipes
            SaveSign = 1
            If MidPipe = 0 Then
                inLoc = 1
            ElseIf MidPipe > 0 Then
                inLoc = SolveMod.SolverLegObj(Leg).LocationInLeg(MidPipe) + 1
                ' Keeps the restart location inside the leg when MidPipe is already the last pipe.
                If inLoc > SolveMod.SolverLegObj(Leg).NumPipes Then inLoc = SolveMod.SolverLegObj(Leg).NumPipes
            ElseIf MidPipe < 0 Then
                inLoc = SolveMod.SolverLegObj(Leg).LocationInLeg(Abs(MidPipe))
                If inLoc > SolveMod.SolverLegObj(Leg).NumPipes Then inLoc = SolveMod.SolverLegObj(Leg).NumPipes
                nPipe = inLoc 'Only calcs one pipe
            End If
        Else
            ' Reverse flow runs from inLoc down to location 1 with step -1. Example with 4 pipes:
            ' MidPipe 0 gives 4..1, and a positive MidPipe at location 3 gives 2..1.
            RealSign = (-1)
            nPipe = 1
            SaveSign = -1
            If MidPipe = 0 Then
                inLoc = SolveMod.SolverLegObj(Leg).NumPipes
            ElseIf MidPipe > 0 Then
                inLoc = SolveMod.SolverLegObj(Leg).LocationInLeg(MidPipe) - 1
                If inLoc < 1 Then inLoc = 1
            ElseIf MidPipe < 0 Then
                inLoc = SolveMod.SolverLegObj(Leg).LocationInLeg(Abs(MidPipe))
                If inLoc < 1 Then inLoc = 1
                nPipe = inLoc 'Only calcs one pipe
            End If
        End If

        'Main driver for the pipe loops
        For Count = inLoc To nPipe Step SaveSign
            ' The location loop maps Count to a pipe; PipeIndexSigned's sign says whether the pipe
            ' is stored against the leg direction.
            iPipe = SolveMod.SolverLegObj(Leg).PipeIndex(Count)
            GlobalMod.PipeObj(iPipe).PipeDP_Hydro = 0
            ' Picks which pipe end is upstream for this flow. For example, a pipe stored reversed
            ' (negative signed index) with positive leg flow gives iSign = OUTLET and cSign = -1.
            ' The same pipe with negative leg flow gives iSign = INLET and cSign = +1.
            If Sign(RealSign * SolveMod.SolverLegObj(Leg).PipeIndexSigned(Count)) >= 0 Then
                iSign = INLET
                mSign = OUTLET
                cSign = +1
            Else
                iSign = OUTLET
                mSign = INLET
                cSign = (-1)
            End If
            'Find Jct# start and end on the pipe ends
            Jct1 = GlobalMod.PipeObj(iPipe).JctIndexAtPipeEnd(iSign)
            Jct2 = GlobalMod.PipeObj(iPipe).JctIndexAtPipeEnd(mSign)
            With GlobalMod.JctObj(Jct1)
                ' Only at leg location 1 are boundary junction stagnation conditions computed and
                ' written back to the junction. With reverse flow this happens on the last pass.
                If (Count = 1) Then
                    If .JctType = eJunctionType.ModifiedTee Then
                        'initialize the tee output conditions and send the stagnation conditions to the pipe
                        OutletTo = .OutputTemperatureStatic
                        If (SolutionData.SolutionMethod = eSolutionMethod.Isothermal) Then OutletTo = PipeObj(iPipe).IsothermalTemperatureDegR
                        InletPres = .OutputPressureStag
                        To_Exit_Jct = .OutputTemperatureStag
                        OutputHo_Stag_The_JCT = .OutputEnthalpyStag
                        CalcProp_Known_T_Po(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PipeVel2, OutletTo, ziMach, Z3, gamma1)
                        .OutputPressureStag = InletPres
                        .OutputTemperatureStag = To_Exit_Jct
                        .OutputEnthalpyStag = OutputHo_Stag_The_JCT
                    ElseIf .JctType = eJunctionType.Source Then
                        ' A stagnation-specified source gives Po and To directly; isothermal runs
                        ' solve at the pipe's isothermal temperature instead.
                        If IsSourceJctStagnation(Jct1) Then
                            Z3 = 1
                            InletPres = .OutputPressureStag
                            To_Exit_Jct = .OutputTemperatureStag
                            OutputHo_Stag_The_JCT = .OutputEnthalpyStag
                            If (SolutionData.SolutionMethod = eSolutionMethod.Isothermal) Then
                                OutletTo = PipeObj(iPipe).IsothermalTemperatureDegR
                                CalcProp_Known_T_Po(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PipeVel2, _
                                        OutletTo, ziMach, Z3, gamma1)
                            Else
                                CalcProp_Known_To_Po(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PCalc1, OutletTo, ziMach, Z3, gamma1)
                            End If
                            .OutputPressureStag = InletPres
                            .OutputTemperatureStag = To_Exit_Jct
                            .OutputEnthalpyStag = OutputHo_Stag_The_JCT
                        Else
                            ' A static-specified source supplies static pressure and temperature.
                            ' CalcProp_Known_T_P turns these into the stagnation values copied
                            ' back to the junction.
                            PCalc1 = .OutputPressureStatic
                            To_Pipe = .OutputTemperatureStatic
                            If SolutionData.SolutionMethod = 7 Then
                                OutletTo = PipeObj(iPipe).IsothermalTemperatureDegR
                            Else
                                OutletTo = To_Pipe
                            End If
                            CalcProp_Known_T_P(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PCalc1, OutletTo, _
                                               ziMach, Z3, gamma1)
                            .OutputPressureStag = InletPres
                            .OutputTemperatureStag = To_Exit_Jct
                            .OutputEnthalpyStag = OutputHo_Stag_The_JCT
                        End If
                    ' A relief valve in its highest state is handled like a stagnation source, but
                    ' the results are not written back to the junction. Only the computed enthalpy
                    ' survives, because the reread below skips enthalpy for this case.
                    ElseIf .JctType = eJunctionType.ReliefValve And .SpecialCondition = eReliefValveStatus.Highest Then
                        Z3 = 1
                        InletPres = .OutputPressureStag
                        To_Exit_Jct = .OutputTemperatureStag
                        OutputHo_Stag_The_JCT = .OutputEnthalpyStag
                        If SolutionData.SolutionMethod = 7 Then
                            OutletTo = PipeObj(iPipe).IsothermalTemperatureDegR
                            CalcProp_Known_T_Po(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PipeVel2, _
                             OutletTo, ziMach, Z3, gamma1)
                        Else
                            CalcProp_Known_To_Po(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PCalc1, OutletTo, _
                                                  ziMach, Z3, gamma1)
                        End If
                    End If
                End If
            End With
            ' SolverError values of -5 or lower abort the march before any pipe data is written
            ' for this location.
            If SolverError <= -5 Then Exit For
            'Assign the local info
            Z3 = PipeObj(iPipe).OutputZ(iSign)
            gamma1 = PipeObj(iPipe).OutputGamma(iSign)
            With GlobalMod.JctObj(Jct1)
                InletPres = .OutputPressureStag
                To_Exit_Jct = .OutputTemperatureStag
                If (Not (.JctType = eJunctionType.ReliefValve And .SpecialCondition = eReliefValveStatus.Highest)) Then
                    OutputHo_Stag_The_JCT = .OutputEnthalpyStag
                End If
            End With
            ' The flag selects a known-To/Po property call for tank, source and tee junctions and
            ' a known-Ho/Po call for others. It is cleared below whenever a nonzero junction
            ' K-factor loss changes the pressure.
            Select Case GlobalMod.JctObj(Jct1).JctType
                Case eJunctionType.PumpSourceTank, eJunctionType.Source, eJunctionType.ModifiedTee
                    logic4 = True
                Case Else
                    logic4 = False
            End Select
            ' A single-pipe recalculation restarts from the pipe's own stored upstream stagnation
            ' state, not from the junction.
            If MidPipe < 0 Then
                With PipeObj(iPipe)
                    InletPres = .OutputPressureStag(iSign)
                    To_Exit_Jct = .OutputTemperatureStag(iSign)
                    OutputHo_Stag_The_JCT = .OutputEnthalpyStag(iSign)
                End With
            ElseIf JctIsPRV(Jct1) = True And GlobalMod.JctObj(Jct1).GetJctState() = GlobalMod.jctstatusEnum.jctstatusOpen And LocalMdot >= 0 Then
                If GlobalMod.JctObj(Jct1).JControlValve.Stagnation = eStagnation.Static Then
                    InletPres = GlobalMod.JctObj(Jct1).JControlValve.PrSet
                Else
                    gamma1 = PipeObj(iPipe).OutputGamma(iSign)
                    InletPres = PStag(iPipe, GlobalMod.JctObj(Jct1).JControlValve.PrSet, PipeObj(iPipe).OutputMachNumber(iSign), gamma1, PipeObj(iPipe).OutputRg(iSign), PipeObj(iPipe).OutputTemperatureStag(iSign), PipeObj(iPipe).OutputTemperatureStatic(iSign), -1)
                    GlobalMod.JctObj(Jct1).OutputPressureStag = InletPres
                End If
            ElseIf PumpCtrlState(Jct1) >= 5 And JctIsControlDischargePressurePump(Jct1) = True Then
                If GlobalMod.JctObj(Jct1).JPump.ControlPressureStagnation = eStagnation.Static Then
                    InletPres = GlobalMod.JctObj(Jct1).JPump.PumpControlPressure(0)
                Else
                    gamma1 = PipeObj(iPipe).OutputGamma(iSign)
                    InletPres = PStag(iPipe, GlobalMod.JctObj(Jct1).JPump.PumpControlPressure(0), PipeObj(iPipe).OutputMachNumber(iSign), gamma1, PipeObj(iPipe).OutputRg(iSign), PipeObj(iPipe).OutputTemperatureStag(iSign), PipeObj(iPipe).OutputTemperatureStatic(iSign), -1)
                    GlobalMod.JctObj(Jct1).OutputPressureStag = InletPres
                End If
            Else
                If MidPipe = 0 Then
                    ' Inlet stagnation pressure is junction Po minus K times the dynamic pressure
                    ' in the pipe at StartPipe. Example: Po 100 and loss 2 gives 98. A loss of
                    ' -1.5 gives 101.5, and that -1.5 is added to AddedTYPressureInLeg.
                    PipeIndexAndEndPointForJctKFactor(iPipe, Jct1, StartPipe, EndPipe)
                    PressureDropFromKFactor = KJct(Jct1, iPipe, cSign * Abs(LocalMdot), 0, -1, 0) * DynPressureInPipe_Arrow(Jct1, StartPipe, LocalMdot, False, True)
                    If PressureDropFromKFactor < 0 Then SolverLegObj(Leg).AddedTYPressureInLeg = SolverLegObj(Leg).AddedTYPressureInLeg + PressureDropFromKFactor
                    InletPres = GlobalMod.JctObj(Jct1).OutputPressureStag - PressureDropFromKFactor
                    If PressureDropFromKFactor <> 0 Then logic4 = False
                ElseIf (SolverLegObj(Leg).LocationInLeg(MidPipe) + SaveSign = SolverLegObj(Leg).LocationInLeg(iPipe)) Then
                    InletPres = GlobalMod.JctObj(Jct1).OutputPressureStag
                Else
                    PipeIndexAndEndPointForJctKFactor(iPipe, Jct1, StartPipe, EndPipe)
                    PressureDropFromKFactor = KJct(Jct1, iPipe, cSign * Abs(LocalMdot), 0, -1, 0) * DynPressureInPipe_Arrow(Jct1, StartPipe, LocalMdot, False, True)
                    If PressureDropFromKFactor < 0 Then SolverLegObj(Leg).AddedTYPressureInLeg = SolverLegObj(Leg).AddedTYPressureInLeg + PressureDropFromKFactor
                    InletPres = GlobalMod.JctObj(Jct1).OutputPressureStag - PressureDropFromKFactor
                    If PressureDropFromKFactor <> 0 Then logic4 = False
                End If
            End If

            ' A non-positive inlet pressure cannot carry the flow. It is reported as choked with
            ' the -1 sentinel and stops the march.
            If InletPres <= 0 Then
                IsChoked = True
                Po_Last = -1.0#
                MidPipe = iPipe
                Exit For
            End If

            If MidPipe < 0 Then
                With PipeObj(iPipe)
                    ' The Mach number is found from pressure, temperature, flow and reduced flow
                    ' area through F_Trans/M_Trans, and is then used for the static pressure and
                    ' temperature.
                    V1 = M_Trans(F_Trans(InletPres, To_Exit_Jct, LocalMdot, .Area(diaChangeEnum.diaSolverReduced)), Z3, gamma1, Rgas)
                    If SolutionData.SolutionMethod = 7 Then
                        To_Pipe = .IsothermalTemperatureDegR
                        PCalc1 = PStatic(iPipe, InletPres, V1, .OutputGamma(iSign), Rgas, To_Exit_Jct, To_Pipe, -1)
                    Else
                        GetPandTStatic(iPipe, InletPres, To_Exit_Jct, V1, .OutputGamma(iSign), Rgas, PCalc1, To_Pipe, -1)
                    End If
                End With
            Else
                ' A high-point vacuum relief junction sets inlet conditions through the compressor
                ' routines. Flow-controlled or suction-pressure-controlled pumps use the
                ' fixed-flow variant.
                If (GlobalMod.JctObj(Jct1).JctType = eJunctionType.HighPointVacuumReliefSystem) Then
                    If JctIsFlowPump(Jct1) Or JctIsControlSuctionPressurePump(Jct1) Then
                        CalcFixedFlowCompressorConditions(Jct1, iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PCalc1, To_Pipe, V1, Z3, gamma1, True, 0)
                    Else
                        CalcCompressorConditions(Jct1, iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PCalc1, To_Pipe, V1, Z3, gamma1, True, 0)
                    End If
                ElseIf (GlobalMod.JctObj(Jct1).JctType = eJunctionType.RenewableHeatExchanger) And (GlobalMod.JctObj(Jct1).SpecialCondition = 0) Then
                    ' The heat-exchanger's thermal link is refreshed before its outlet conditions
                    ' are computed, so the exchanger uses current coupled data.
                    Call SolveMod.UpdateThermalLinkHex(Jct1)
                    CalcHeatExchangerConditions_Arrow(Jct1, iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PCalc1, To_Pipe, V1, Z3, gamma1)
                Else
                    If (GlobalMod.PipeObj(iPipe).HeatTransferModel = 1) Or (AllPipesIsothermal = True) Then
                        ' The isothermal choke limit is MachChoke/sqrt(gamma). Example: gamma 1.4
                        ' and MachChoke 1 give about 0.845.
                        MachChokeLocal = (1.0# / (gamma1 ^ 0.5)) * MachChoke
                    Else
                        MachChokeLocal = MachChoke
                    End If
                    If (logic4) Then
                        CalcProp_Known_To_Po(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PCalc1, To_Pipe, V1, _
                                            Z3, gamma1)
                    Else
                        CalcProp_Known_Ho_Po(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PCalc1, To_Pipe, V1, _
                                            Z3, gamma1)
                    End If
                    ' The inlet is choked if its Mach exceeds 1 or the pipe area is smaller than
                    ' the sonic area for this flow. Po_Last is then the inlet pressure plus the
                    ' leg's dPAddLeg.
                    If (V1 > 1 Or PipeObj(iPipe).Area(diaChangeEnum.diaSolverReduced) < SonicArea(iPipe, LocalMdot, To_Exit_Jct, _
                                                                                   InletPres, Z3, gamma1, Rgas)) Then
                        IsChoked = True
                        Po_Last = InletPres + SolverLegObj(Leg).dPAddLeg()
                        PipeObj(iPipe).OutputPressureStag(iSign) = Po_Last
                        PipeObj(iPipe).OutputEnthalpyStag(iSign) = OutputHo_Stag_The_JCT
                        MidPipe = iPipe 'to show pipe in which choked flow occurs
                        Exit For
                    End If
                End If
            End If
            ' In isothermal method 7 or heat-transfer model 1, inlet properties are re-evaluated
            ' at the pipe's isothermal temperature before being stored.
            If (SolutionData.SolutionMethod = 7) Or (PipeObj(iPipe).HeatTransferModel = 1) Then
                To_Pipe = PipeObj(iPipe).IsothermalTemperatureDegR
                CalcProp_Known_T_Po(iPipe, LocalMdot, InletPres, To_Exit_Jct, OutputHo_Stag_The_JCT, PipeVel2, To_Pipe, ziMach, Z3, gamma1)
            End If
            If SolverError <= -5 Then Exit For
            With PipeObj(iPipe)
                ' Writes the upstream-end state. Gamma and sonic speed are refreshed at the static
                ' temperature and pressure, and density uses the stored Z3.
                .OutputPressureStag(iSign) = InletPres
                .OutputTemperatureStag(iSign) = To_Exit_Jct
                .OutputEnthalpyStag(iSign) = OutputHo_Stag_The_JCT
                .OutputMachNumber(iSign) = V1
                .OutputZ(iSign) = Z3
                Call GetProps_Cp_Gamma_Z_ASonic(iPipe, To_Pipe, PCalc1, cp1, gamma1, Zm1, ziMach1, False, 0, 0, 0, 0, False, False)
                If SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR Then Exit For
                .OutputGamma(iSign) = gamma1
                .OutputASonic(iSign) = ziMach1
                .OutputRhoStatic(iSign) = rho(iPipe, PCalc1, To_Pipe, Rgas, Z3)
                If SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR Then Exit For
                .OutputTemperatureStatic(iSign) = To_Pipe
                .OutputPressureStatic(iSign) = PCalc1
                ' Sonic or faster flow at the inlet ends the march. The upstream junction Po is
                ' copied to the pipe's downstream end and returned.
                If V1 >= 1 Then
                    IsChoked = True
                    Po_Last = GlobalMod.JctObj(Jct1).OutputPressureStag
                    .OutputPressureStag(mSign) = Po_Last
                    MidPipe = iPipe   'this is the pipe(end) it choked
                    Exit For
                End If
            End With

            ' Loads the integrator's in/out variables. Outlet values start equal to the inlet
            ' values and are overwritten by the chosen method.
            Po_Inlet = InletPres
            Ho_Inlet = OutputHo_Stag_The_JCT
            InletTo = To_Exit_Jct
            To_Outlet = InletTo
            ziMach = V1
            TStatic_Exit = To_Pipe
            ziPStatic = PCalc1
            Z_Outlet = Z3
            Po_2 = 0
            ziMach = V1
            InletGamma = gamma1
            GAMMA2 = gamma1

            Select Case SolutionData.SolutionMethod
                Case eSolutionMethod.Adiabatic
                    ' Adiabatic and isothermal runs reset the leg hydrostatic total rather than
                    ' accumulating it. Only the hybrid branch adds to it.
                    SolverLegObj(Leg).LegDP_Hydro = 0 'Reset this variable for use in next subroutine
                    MachChokeLocal = MachChoke
                    ' Passes the negation of UseLumpedMethodToInitialize as the flag that decides
                    ' whether internal pipe results are saved.
                    LegCalcKnownMdot_Adiabatic(iPipe, LocalMdot, ziMach, Mach_Exit, InletGamma, GAMMA2, cp1, Z3, Z_Outlet, Po_Inlet, Po_Exit, InletTo, To_Outlet, To_Pipe, TStatic_Exit, Ho_Inlet, HPipe, PCalc1, ziPStatic, (Not SolutionData.UseLumpedMethodToInitialize))
                Case eSolutionMethod.Isothermal
                    SolverLegObj(Leg).LegDP_Hydro = 0 'Reset this variable for use in next subroutine
                    ' Isothermal flow chokes at SONIC_MACH_NUMBER/sqrt(gamma), not at Mach 1.
                    MachIsothermal = 1 / InletGamma ^ 0.5 * SONIC_MACH_NUMBER
                    MachChokeLocal = MachIsothermal
                    LegCalcKnownMdot_Isothermal(iPipe, LocalMdot, ziMach, Mach_Exit, InletGamma, GAMMA2, cp1, Z3, Z_Outlet, Po_Inlet, Po_Exit, InletTo, To_Outlet, To_Pipe, TStatic_Exit, Ho_Inlet, HPipe, PCalc1, ziPStatic, (Not SolutionData.UseLumpedMethodToInitialize))
                Case Else
                    If (PipeObj(iPipe).HeatTransferModel = 1) Or AllPipesIsothermal Then
                        MachIsothermal = 1 / InletGamma ^ 0.5 * MachChoke
                        MachChokeLocal = MachIsothermal
                    Else
                        MachChokeLocal = MachChoke
                    End If
                    ' The hybrid integrator receives flow signed in the pipe's own orientation
                    ' (cSign*RealSign). The leg hydrostatic total accumulates the pipe's dP with
                    ' the opposite of that sign.
                    LegCalcKnownMdot_dxdM_Hybrid(iPipe, (cSign * RealSign) * LocalMdot, ziMach, Mach_Exit, InletGamma, GAMMA2, cp1, Z3, Z_Outlet, Po_Inlet, Po_Exit, InletTo, To_Outlet, To_Pipe, TStatic_Exit, Ho_Inlet, HPipe, PCalc1, ziPStatic, dP, MachChokeLocal, True, False)
                    PipeObj(iPipe).PipeDP_Hydro = dP
                    SolverLegObj(Leg).LegDP_Hydro = SolverLegObj(Leg).LegDP_Hydro - (cSign * RealSign) * PipeObj(iPipe).PipeDP_Hydro
            End Select 'Choose method
            ' Any solver error from an integrator stops the march before the exit end is written.
            If SolverError <> SolveMod.SolverErrorEnum.NO_ERRORS Then Exit For
            With PipeObj(iPipe)
                ' Downstream-end results. Sonic speed and density use the exit static temperature
                ' and pressure.
                .OutputMachNumber(mSign) = Mach_Exit
                .OutputTemperatureStag(mSign) = To_Outlet
                .OutputEnthalpyStag(mSign) = HPipe
                .OutputPressureStag(mSign) = Po_Exit
                .OutputZ(mSign) = Z_Outlet
                .OutputGamma(mSign) = GAMMA2
                .OutputASonic(mSign) = a_sonic(iPipe, TStatic_Exit, ziPStatic, Z_Outlet, GAMMA2, Rgas)
                .OutputRhoStatic(mSign) = rho(iPipe, ziPStatic, TStatic_Exit, Rgas, Z_Outlet)
                If SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR Then Exit For
                .OutputTemperatureStatic(mSign) = TStatic_Exit
                .OutputPressureStatic(mSign) = ziPStatic
            End With

            'Check if choked
            If (Mach_Exit >= MachChokeLocal) Then
                ' Exit Mach reached the choke limit, so Mach is clamped and Po_Last is rebuilt
                ' from exit static pressure. Both ends of every remaining pipe in walking order
                ' then get this choked exit state, so later code sees consistent values.
                IsChoked = True
                If (PipeObj(iPipe).HeatTransferModel = 1) Or (AllPipesIsothermal = True) Then
                    Mach_Exit = MachChokeLocal
                Else
                    Mach_Exit = MachChoke
                End If
                Po_Last = PStag(iPipe, ziPStatic, Mach_Exit, GAMMA2, Rgas, To_Outlet, TStatic_Exit, -1)
                'Now 'fix' the exit pressures of the remaining pipes in the leg
                MidPipe = iPipe 'to show pipe in which choked flow occurs
                For nLeg = Count + SaveSign To nPipe Step SaveSign
                    iPipe = SolverLegObj(Leg).PipeIndex(nLeg)
                    With PipeObj(iPipe)
                        .PipeDP_Hydro = 0
                        For iEnd = 1 To 2
                            .OutputMachNumber(iEnd) = Mach_Exit
                            .OutputTemperatureStag(iEnd) = To_Outlet
                            .OutputEnthalpyStag(iEnd) = HPipe
                            .OutputPressureStag(iEnd) = Po_Last
                            .OutputZ(iEnd) = Z_Outlet
                            .OutputGamma(iEnd) = GAMMA2
                            .OutputASonic(iEnd) = a_sonic(iPipe, TStatic_Exit, ziPStatic, Z_Outlet, GAMMA2, Rgas)
                            .OutputRhoStatic(iEnd) = rho(iPipe, ziPStatic, TStatic_Exit, Rgas, Z_Outlet)
                            ' A steam-property error returns at once. IsChoked is already set, and
                            ' the remaining pipes may be only partly written.
                            If SolverError = SolveMod.SolverErrorEnum.STMCALC_ERROR Then Exit Sub
                            .OutputTemperatureStatic(iEnd) = TStatic_Exit
                            .OutputPressureStatic(iEnd) = ziPStatic
                        Next iEnd
                    End With
                Next nLeg
                Exit For
            End If
            'Set the To pipe exit = Ho Jct and calc the pipe end k factor
            If (Count < nPipe And nPipe > inLoc) Or (Count > nPipe And nPipe < inLoc) Then
                ' The downstream interior junction takes the pipe exit To and Ho and the exit Po
                ' minus its K-factor loss, which becomes the next pipe's inlet source.
                With GlobalMod.JctObj(Jct2)
                    .OutputTemperatureStag = To_Outlet
                    .OutputEnthalpyStag = HPipe
                    PipeIndexAndEndPointForJctKFactor(iPipe, Jct2, StartPipe, EndPipe)
                    PressureDropFromKFactor = KJct(Jct2, iPipe, cSign * Abs(LocalMdot), 0, -1, 0) * DynPressureInPipe_Arrow(Jct2, StartPipe, LocalMdot, False, True)
                    If PressureDropFromKFactor < 0 Then SolverLegObj(Leg).AddedTYPressureInLeg = SolverLegObj(Leg).AddedTYPressureInLeg + PressureDropFromKFactor
                    .OutputPressureStag = GlobalMod.PipeObj(iPipe).OutputPressureStag(mSign) - PressureDropFromKFactor
                    ' Pressure below the allowed minimum is clamped on the junction and reported
                    ' as choked with the -1 sentinel.
                    If .OutputPressureStag < SolutionData.PressureMinAllowed Then
                        IsChoked = True
                        Po_Last = -1.0#
                        .OutputPressureStag = SolutionData.PressureMinAllowed
                        MidPipe = iPipe
                        Exit For
                    End If
                    ' Choke check at the junction using its CdA, with exit Po and gamma. Po_Last
                    ' keeps the pipe exit pressure, before the K loss.
                    If IsFlowChokedAtJct(Jct2, iPipe, LocalMdot, .OutputTemperatureStag, GlobalMod.PipeObj(iPipe).OutputPressureStag(mSign), GlobalMod.JctObj(Jct2).CdASolver(False), GlobalMod.PipeObj(iPipe).OutputGamma(mSign), Z_Outlet, Rgas, Mach_Exit) Then
                        IsChoked = True
                        Po_Last = GlobalMod.PipeObj(iPipe).OutputPressureStag(mSign)
                        MidPipe = Abs(iPipe)
                        Exit For
                    End If
                End With
            Else
                ' For the last pipe, Po_Last is exit Po minus the end junction's K-factor loss.
                ' Only tees store this pressure; X, Y and mixing junctions receive only To and Ho.
                PipeIndexAndEndPointForJctKFactor(iPipe, Jct2, StartPipe, EndPipe)
                PressureDropFromKFactor = KJct(Jct2, iPipe, cSign * Abs(LocalMdot), 0, -1, 0) * DynPressureInPipe_Arrow(Jct2, StartPipe, LocalMdot, False, True)
                If PressureDropFromKFactor < 0 Then SolverLegObj(Leg).AddedTYPressureInLeg = SolverLegObj(Leg).AddedTYPressureInLeg + PressureDropFromKFactor
                Po_Last = GlobalMod.PipeObj(iPipe).OutputPressureStag(mSign) - PressureDropFromKFactor
                With GlobalMod.JctObj(Jct2)
                    If .JctType = eJunctionType.ModifiedTee Then
                        .OutputTemperatureStag = To_Outlet
                        .OutputEnthalpyStag = HPipe
                        .OutputPressureStag = Po_Last
                    ElseIf (.JctType = eJunctionType.ModifiedXJct Or .JctType = eJunctionType.ModifiedYJct Or .JctType = eJunctionType.ReliefValveDischargeMixingJct) Then
                        .OutputTemperatureStag = To_Outlet
                        .OutputEnthalpyStag = HPipe
                    End If
                    If (Po_Last < SolutionData.PressureMinAllowed) Then
                        IsChoked = True
                        Po_Last = -1.0#
                        If .OutputPressureStag < SolutionData.PressureMinAllowed Then
                            .OutputPressureStag = SolutionData.PressureMinAllowed
                        End If
                        MidPipe = iPipe
                        Exit For
                    End If
                End With

                With GlobalMod.PipeObj(iPipe)
                    ' Open spray or type-A relief junctions with more than one open leg skip the
                    ' junction choke test. When a choke is found, Po_Last keeps the value set
                    ' above.
                    If (GlobalMod.JctObj(Jct2).JctType = eJunctionType.Spray And GlobalMod.JctObj(Jct2).NumOpenLegsAtJct > 1 And SprayTypeJctIsOpen(Jct2)) Or (ReliefValveType(Jct2) = eReliefValveType.Type_A And GlobalMod.JctObj(Jct2).NumOpenLegsAtJct > 1 And SprayTypeJctIsOpen(Jct2)) Then
                    ElseIf (IsFlowChokedAtJct(Jct2, iPipe, LocalMdot, .OutputTemperatureStag(mSign), .OutputPressureStag(mSign), GlobalMod.JctObj(Jct2).CdASolver(False), .OutputGamma(mSign), Z_Outlet, Rgas, Mach_Exit)) Then
                        IsChoked = True
                        MidPipe = iPipe
                        Exit For
                    End If
                End With
            End If
            ' Last check against the undivided MachChoke. Po_Last becomes the pipe exit stagnation
            ' pressure.
            If Mach_Exit >= MachChoke Then
                IsChoked = True
                Po_Last = Po_Exit
                MidPipe = iPipe 'this is the pipe(end) it choked
                Exit For
            End If
        Next Count
    End Sub

    ''' <summary>
    ''' Returns False if the junction's solver state is Closed or any closer name is recorded in
    ''' JctClosedBy, and True otherwise.
    ''' </summary>
    Friend Function SprayTypeJctIsOpen(ByRef JctIndex As Integer) As Boolean
        SprayTypeJctIsOpen = True
        With GlobalMod.JctObj(JctIndex)
            If .SpecialConditionSolver = eSprayStatus.Closed Then
                SprayTypeJctIsOpen = False
            ElseIf Not String.IsNullOrEmpty(.JctClosedBy) Then
                SprayTypeJctIsOpen = False
            End If
        End With
    End Function

    ''' <summary>
    ''' Fanno-flow step for one pipe. It finds the exit Mach from the inlet Mach and fL/D, scales
    ''' static pressure and temperature with Fanno ratios, and holds gamma, Z, To and Ho constant.
    ''' Po_2 is rebuilt from the exit static state with PStag.
    ''' </summary>
    Private Sub LegCalcKnownMdot_Adiabatic(ByRef Pipe As Integer, ByRef Mdot_pipe As Double, ByRef M1 As Double, ByRef M2 As Double, _
                                           ByRef gamma1 As Double, ByRef GAMMA2 As Double, ByRef CP1 As Single, ByRef Z1 As Double, _
                                           ByRef Z2 As Double, ByRef Po_1 As Double, ByRef Po_2 As Double, ByRef To_1 As Double, _
                                           ByRef To_2 As Double, ByRef T1 As Double, ByRef T2 As Double, ByRef Ho_1 As Double, _
                                           ByRef Ho_2 As Double, ByRef P1 As Double, ByRef P2 As Double, Optional ByRef SaveInternalResults As Boolean = True) 'This is an adiabatic calculation dealing only with velocites, mach nos, and t1/t2
        Dim f_pipe As Single
        Dim h_1 As Single
        Dim IsChokedLocal As Boolean
        GAMMA2 = gamma1

        Z2 = Z1
        To_2 = To_1
        Ho_2 = Ho_1
        ' Zero or negative inlet Mach means no flow to integrate, so every outlet value is copied
        ' from the inlet.
        If M1 <= 0.0# Then
            GAMMA2 = gamma1
            Z2 = Z1
            To_2 = To_1
            Ho_2 = Ho_1
            Po_2 = Po_1
            T2 = T1
            P2 = P1
            Exit Sub
        End If
        With GlobalMod.PipeObj(Pipe)
            ' The pipe K factor is spread along the length as K*D/L and added to the friction
            ' factor, and h_1 is the total fL/D. Example: f 0.02, K 0.5, D 0.5 ft, L 100 ft gives
            ' 0.0225 and h_1 = 4.5.
            f_pipe = SolveMod.f_factor(Pipe, Mdot_pipe, Re_Arrow(Pipe, Mdot_pipe, T1, P1, False, False, 0, 0, 0, 0), False, -1, True, -1) + SolveMod.GetPipeKFactor(Pipe, -1.2201901E+20F) * .IDFeet(diaChangeEnum.diaSolverReduced) / .LengthTotalFeet
            h_1 = f_pipe * .LengthTotalFeet / .IDFeet(diaChangeEnum.diaSolverReduced)
        End With
        ' If fL/D exceeds what the inlet Mach can sustain, the routine flags choking and the exit
        ' is pinned at Mach 1. Other solver errors return before any outlet values are computed.
        M2 = MachAdiabaticFromfL_D(M1, 2, gamma1, h_1, IsChokedLocal, -1)
        If IsChokedLocal Then
            M2 = 1
        ElseIf SolverError <> SolveMod.SolverErrorEnum.NO_ERRORS Then
            Exit Sub
        End If
        GAMMA2 = gamma1
        Z2 = Z1
        To_2 = To_1
        Ho_2 = Ho_1
        'THIS IS ONLY VALID IN AN ADIABATIC SYSTEM where h1 = h2, gamma 1 = gamma 2, and z1 = z2
        Dim Z_Pipe_1, Z_pipe_2, Rgas As Double
        ' Fanno ratio (g+1)/(2+(g-1)M^2) at each end, with P2/P1 = M1/M2*sqrt(Z2/Z1) and T2/T1 =
        ' Z2/Z1. Example: g 1.4, M1 0.3 and M2 0.5 give T2/T1 about 0.970 and P2/P1 about 0.591.
        Z_Pipe_1 = (gamma1 + 1) / (2 + (gamma1 - 1) * (M1 ^ 2))
        Z_pipe_2 = (gamma1 + 1) / (2 + (gamma1 - 1) * (M2 ^ 2))
        P2 = P1 * M1 / M2 * (Z_pipe_2 / Z_Pipe_1) ^ 0.5
        T2 = T1 * Z_pipe_2 / Z_Pipe_1
        Rgas = GlobalMod.PipeObj(Pipe).OutputRg(1)
        Po_2 = PStag(Pipe, P2, M2, GAMMA2, Rgas, To_2, T2, -1)
        'save the results
        If (SaveInternalResults) Then
            Call SaveInternalPipeResults(0, 0, Pipe, Mdot_pipe, Po_1, To_1, Ho_1, M1, T1, P1, Z1, 0, f_pipe, 0, 0, 0)
            Call SaveInternalPipeResults(10, GlobalMod.PipeObj(Pipe).LengthTotalFeet, Pipe, Mdot_pipe, Po_2, To_2, Ho_2, M2, T2, P2, Z2, 0, f_pipe, 0, 0, 0)
        End If
    End Sub

    Friend Sub MapSteadyResultsToMOCSections(ByVal Pipe As Integer)
    End Sub
End Module
