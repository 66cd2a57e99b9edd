' Builds the starting state the network solver iterates from. Known junction pressures and
' temperatures are averaged into seeds for the unknown junctions. Those seeds are interpolated
' onto interior junctions and pipe ends. A pipe flow is estimated from an assumed Mach number. Leg
' flows are then chosen from known, user-supplied or estimated values and mapped back to pipes.
' Mach numbers, sonic speeds, pump and hydrostatic pressure changes, enthalpies and concentrations
' are recomputed from those flows. A choked-flow check runs last. All work goes through the shared
' JctObj, PipeObj and SolverLegObj arrays and the SolverError flag.
Option Compare Text

Imports System.Math
Imports CodeBase.SOLVMOD2
Imports CodeBase.COMPDATA
Imports CodeBase.PUMPMod
Imports CodeBase.RefProp
Imports CodeBase.Chempak
Imports CodeBase.CommonStrings
Imports CodeBase.UNITS
Imports CodeBase.GlobalMod
Imports CodeBase.STMCalc
Imports CodeBase.MathMod
Imports CodeBase.OUTPUT
Imports CodeBase.FluidMod



Partial Module SolveMod
    ''' <summary>
    ''' Returns early with SolverError left set whenever a property call reports STMCALC_ERROR. The
    ''' parameter only gates the opening progress message; the later choking message goes to
    ''' FORMIterate regardless.
    ''' </summary>
    Private Sub InitialGuess(Optional ByRef ShowFormIterateMessages As Boolean = False)
        Dim i As Integer
        Dim Num_P_Known As Integer
        Dim Total_P_Known As Single
        Dim MsgToIterate As String
        Dim js, ps, ks, ses As Integer
        Dim l As Integer
        Dim Pj As Double
        Dim pipeDP As Boolean
        Dim CPPipe As Single
        Dim potenPSP As Double
        Dim AOut As Double
        Dim ksonic As Integer
        Dim PctDist As Single
        Dim C1 As Double
        Dim numCPTries As Integer
        Dim test1 As Single
        Dim test2 As Single
        Dim Temp As Double
        Dim TotalTKnown As Single
        Dim NumModeledHeatTransfer As Integer
        Dim errfound As Boolean


        ' Run counters are cleared so every call to this routine starts a fresh count.
        TotalTHIterations = 0
        TotalCIterations = 0
        TotalFlowIterations = 0
        TotalPIterations = 0
        TotalOptimizationCalls = 0
        HistoryNumber = 0
        ' The handler is armed only when ErrorTrap is True; otherwise runtime errors propagate to
        ' the caller.
        If ErrorTrap = True Then On Error GoTo StopError


        If ShowFormIterateMessages Then
            MsgToIterate = "Initializing model..."
            AddMessageToIterateForm(MsgToIterate)
            ' Scrolls the list to the newest entry, and DoEvents lets the form repaint before the
            ' long setup work starts.
            FORMIterate.LST_Message.TopIndex = FORMIterate.LST_Message.Items.Count - 1
            Application.DoEvents()
        End If

        ' NEQNS must be current before it is compared with MaxJctIndex further down.
        SetNEQNS()              'Set the number of equations
        FlowRateMinAllowed = 0
        'Locate input pressures
        Total_P_Known = 0.0#
        TotalTKnown = 0.0#
        NumModeledHeatTransfer = 0
        Num_P_Known = 0

        ' First pass sums every user-fixed pressure so their mean can seed the unknowns. More, PRV
        ' and PSV junctions add the mean of static and stagnation, e.g. static 100 and stagnation
        ' 104 add 102. Pressure junctions, exit reservoirs, exit valves, exit rupture or
        ' buckle-disk relief valves, pumps at PRV control or higher, and sprays add one value
        ' each.
        For i = 1 To MaxJctIndex
            Select Case JctObj(i).JctType
                Case eJunctionType.More
                    With JctObj(i)
                        Total_P_Known = Total_P_Known + 0.5# * (.OutputPressureStatic + .OutputPressureStag)
                        Num_P_Known = Num_P_Known + 1
                    End With
                ' Noding junctions add nothing to the pressure sum.
                Case eJunctionType.Noding
                    'don't use coefficient of discharge object for initialization

                Case eJunctionType.Pressure
                    Total_P_Known = Total_P_Known + JctObj(i).OutputPressureStag
                    Num_P_Known = Num_P_Known + 1
                Case eJunctionType.Reservoir
                    If Is_Exit_Type(i) Then
                        Total_P_Known = Total_P_Known + JctObj(i).OutputPressureStag
                        Num_P_Known = Num_P_Known + 1
                    End If
                Case eJunctionType.Valve
                    If Is_Exit_Type(i) Then
                        Total_P_Known = Total_P_Known + JctObj(i).OutputPressureStag
                        Num_P_Known = Num_P_Known + 1
                    End If
                Case eJunctionType.ReliefValve
                    If Is_Exit_Type(i) Then
                        If ReliefValveType(i) = eReliefOption.BuckleDisk Or ReliefValveType(i) = eReliefOption.RuptureDisk Then
                            Total_P_Known = Total_P_Known + JctObj(i).OutputPressureStag
                            Num_P_Known = Num_P_Known + 1
                        End If
                    End If
                Case eJunctionType.FlowControl
                    If JctIsPRV(i) Then
                        Total_P_Known = Total_P_Known + (JctObj(i).OutputPressureStatic + JctObj(i).OutputPressureStag) / 2.0#
                        Num_P_Known = Num_P_Known + 1
                    ElseIf JctIsPSV(i) Then
                        Total_P_Known = Total_P_Known + (JctObj(i).OutputPressureStatic + JctObj(i).OutputPressureStag) / 2.0#
                        Num_P_Known = Num_P_Known + 1
                    ElseIf JctIsFCV(i) Then
                    End If
                Case eJunctionType.Pump
                    If PumpCtrlState(i) >= ePumpCtrl.PRV Then
                        Dim pump As CJctPump = JctObj(i).JPump
                        Total_P_Known = Total_P_Known + pump.PumpControlPressure(0)
                        Num_P_Known = Num_P_Known + 1
                    End If
                Case eJunctionType.Spray
                    Dim spray As CJctSpray = JctObj(i).JSpray
                    ps = JctObj(i).PipeIndex(1)
                    ' Spray exit pressure is converted from its own units with an empty target
                    ' unit string before being added.
                    Total_P_Known = Total_P_Known + ConvertPressure(spray.ExitPressure, spray.ExitPressureUnits, "", -1)
                    Num_P_Known = Num_P_Known + 1
            End Select
            ' Independent of junction type, closed junctions and those with constant or transient
            ' flow-velocity status start with zero junction flow.
            If JctObj(i).ModelStatus = eModelStatus.Closed Then
                JctObj(i).FlowJct = 0.0#
            ElseIf JctObj(i).ModelStatus = eModelStatus.ConstantFlowVelocity Or JctObj(i).ModelStatus = eModelStatus.TransientFlowVelocity Then
                JctObj(i).FlowJct = 0.0#
            End If


        Next i

        ' ksonic flips sign each time it is used, so successive unknown junctions get guesses
        ' alternately below and above the mean.
        ksonic = 1


        'Set initial pressure guesses for all junctions whose pressures are not known.
        If MaxJctIndex > NEQNS Then
            ' The mean seed is used only when there are more junctions than equations; otherwise
            ' control jumps straight to StopError, which sets GENERAL_ERROR.
            Pj = Total_P_Known / Num_P_Known
        Else
            GoTo StopError
        End If
        For i = 1 To MaxJctIndex

            ' And binds tighter than Or here. Skipped junctions are those with known pressure,
            ' topping junctions, and spray or rupture-disk relief junctions that have no equation
            ' number.
            If Not (IsKnownPressure(i) Or IsSetToppingJct(i) Or JctObj(i).JctType = eJunctionType.Spray And JctObj(i).JctEqnNumber = 0 Or ReliefValveType(i) = eReliefOption.RuptureDisk And JctObj(i).JctEqnNumber = 0) Then
                ' With no initial pressure units the spread guess is used. Example with Pj = 100:
                ' junction 1 gets 99.9, junction 2 gets 100.2 and junction 3 gets 99.7.
                If Not UnitsExist(JctObj(i).InitialPressureUnits) Then
                    ksonic = -1 * ksonic
                    potenPSP = Pj * (1 + ksonic * 0.001 * i)
                    ' A seed below 0.01 in magnitude is replaced by a value that grows with the
                    ' index, e.g. junction 7 gets 0.7. Abs then keeps the stored guess positive
                    ' even if Pj is negative.
                    If Abs(potenPSP) < 0.01 Then
                        'Pj is zero or too small. Use 0.1 as the minimum guess value.
                        potenPSP = i * 0.1
                    End If
                    JctObj(i).OutputPressureStag = Abs(potenPSP)
                Else
                    ' A user initial pressure takes priority over the spread guess and is stored
                    ' in psia.
                    JctObj(i).OutputPressureStag = ConvertPressure(JctObj(i).InitialPressure, JctObj(i).InitialPressureUnits, "psia", -1)
                End If
            End If
        Next i

        'Get initial guesses for temperatures of unknown temp junctions in heat transfer cases

        If IsHeatTransferModeled() Then
            For i = 1 To MaxJctIndex
                ' More and Pressure junctions add the mean of static and stagnation temperature.
                ' Boundary junctions add either their initial temperature or, with positive
                ' boundary flow and BoundaryTempEnthFlag other than 1, their boundary temperature.
                ' Thermal junctions add only when JFlowKnown.Position is 0.
                Select Case JctObj(i).JctType
                    Case eJunctionType.More
                        TotalTKnown = TotalTKnown + 0.5 * (JctObj(i).OutputTemperatureStatic + JctObj(i).OutputTemperatureStag)
                        NumModeledHeatTransfer = NumModeledHeatTransfer + 1
                    Case eJunctionType.Pressure
                        TotalTKnown = TotalTKnown + 0.5 * (JctObj(i).OutputTemperatureStatic + JctObj(i).OutputTemperatureStag)
                        NumModeledHeatTransfer = NumModeledHeatTransfer + 1
                    Case eJunctionType.Boundary
                        If Not UnitsExist(JctObj(i).InitialTemperatureUnits) Then
                            With JctObj(i).JBranch
                                If .BoundaryFlow > 0 Then       'boundary flow
                                    If .BoundaryTempEnthFlag <> 1 Then
                                        ' Boundary temperature is stored in deg. R, clamped by
                                        ' TemperatureLimit, and copied to static so both forms
                                        ' agree.
                                        JctObj(i).OutputTemperatureStag = ConvertTemperature(.BoundaryTemperature, .BoundaryTemperatureUnits, "deg. R")
                                        JctObj(i).OutputTemperatureStag = TemperatureLimit(JctObj(i).OutputTemperatureStag)
                                        JctObj(i).OutputTemperatureStatic = JctObj(i).OutputTemperatureStag
                                        TotalTKnown = TotalTKnown + JctObj(i).OutputTemperatureStag
                                        NumModeledHeatTransfer = NumModeledHeatTransfer + 1
                                    End If
                                End If
                            End With
                        Else
                            With JctObj(i)
                                ' A user initial temperature overrides the boundary data; this
                                ' conversion passes an empty target unit string.
                                .OutputTemperatureStag = ConvertTemperature(.InitialTemperature, .InitialTemperatureUnits, "")
                                .OutputTemperatureStag = TemperatureLimit(.OutputTemperatureStag)
                                .OutputTemperatureStatic = .OutputTemperatureStag
                                TotalTKnown = TotalTKnown + .OutputTemperatureStag
                                NumModeledHeatTransfer = NumModeledHeatTransfer + 1
                            End With
                        End If
                    Case eJunctionType.Thermal
                        With JctObj(i)
                            If .JFlowKnown.Position = 0 Then
                                TotalTKnown = TotalTKnown + 0.5 * (.OutputTemperatureStatic + .OutputTemperatureStag)
                                NumModeledHeatTransfer = NumModeledHeatTransfer + 1
                            End If
                        End With
                End Select
            Next i

            'Set initial temperature guesses for all junctions whose temps are not known.
            ksonic = 1
            ' With no known temperatures, unknown junctions keep whatever temperature they had.
            ' Example: known means of 520 and 540 give 530, which goes to every unknown junction
            ' lacking initial units.
            If NumModeledHeatTransfer > 0 Then

                Temp = TotalTKnown / NumModeledHeatTransfer
                Temp = TemperatureLimit(Temp)
                For i = 1 To MaxJctIndex
                    With JctObj(i)
                        If Not IsKnownTemperature(i) Then
                            If Not UnitsExist(.InitialTemperatureUnits) Then
                                .OutputTemperatureStag = Temp
                            Else
                                .OutputTemperatureStag = ConvertTemperature(.InitialTemperature, .InitialTemperatureUnits, "deg. R")
                                .OutputTemperatureStag = TemperatureLimit(.OutputTemperatureStag)
                            End If
                        End If
                    End With

                Next i
            End If
        End If

        ' Starting pipe composition depends on the fluid setup. One pure fluid gets fraction 1. A
        ' single project fluid copies its mixture fractions. Otherwise every fluid gets an equal
        ' share, e.g. 4 fluids get 0.25 each.
        For ps = 1 To MaxPipeIndex
            If NumberOfPureFluids = 1 Then
                PipeObj(ps).OutputConc(1) = 1.0#
            Else
                If SystemData.NumberOfProjectFluids = 1 Then
                    For l = 1 To SystemData.ProjectFluid(1).CPNumFluidsInMixture
                        PipeObj(ps).OutputConc(l) = SystemData.ProjectFluid(1).CPMixture(l).MixtureFraction
                    Next l
                Else
                    For l = 1 To NumberOfPureFluids
                        PipeObj(ps).OutputConc(l) = 1 / NumberOfPureFluids
                    Next l
                End If
            End If
        Next ps

        ' Runs only for the REFPROP database, after the fractions above are written.
        If SystemData.DatabaseSource = eDatabaseSource.REFPROP Then
            ConfigurePipeCompositionArrays_Arrow()
        End If

        'Set pipe Mach numbers to initial guess and compute Mach function values for all pipes.
        'Compute initial guesses of flow and Mach function markers based on the initial Mach
        'number guesses for the sonic pipes.  Set first position variables.

        For ses = 1 To NumSolverLegObjs
            ' A leg whose first (or else last) junction is Thermal with JFlowKnown.Position 1
            ' takes a still-zero temperature from the opposite end. A still-zero pressure is set
            ' 0.1 below the opposite end, giving a small drop along the leg. Because only zero
            ' values are replaced, repeating this per pipe changes nothing after the first pass.
            For ks = 1 To SolverLegObj(ses).NumPipes
                If JctObj(SolverLegObj(ses).FirstJctIndex).JctType = eJunctionType.Thermal Then
                    i = SolverLegObj(ses).FirstJctIndex
                    If JctObj(i).JFlowKnown.Position = 1 Then
                        If JctObj(i).OutputTemperatureStag = 0 Then
                            Temp = JctObj(SolverLegObj(ses).LastJctIndex).OutputTemperatureStag
                            JctObj(i).OutputTemperatureStag = TemperatureLimit(Temp)
                        End If
                        If JctObj(i).OutputPressureStag = 0 Then
                            JctObj(i).OutputPressureStag = JctObj(SolverLegObj(ses).LastJctIndex).OutputPressureStag - 0.1#
                        End If
                    End If
                ElseIf JctObj(SolverLegObj(ses).LastJctIndex).JctType = eJunctionType.Thermal Then
                    i = SolverLegObj(ses).LastJctIndex
                    If JctObj(i).JFlowKnown.Position = 1 Then
                        If JctObj(i).OutputTemperatureStag = 0 Then
                            Temp = JctObj(SolverLegObj(ses).FirstJctIndex).OutputTemperatureStag
                            JctObj(i).OutputTemperatureStag = TemperatureLimit(Temp)
                        End If
                        If JctObj(i).OutputPressureStag = 0 Then
                            JctObj(i).OutputPressureStag = JctObj(SolverLegObj(ses).FirstJctIndex).OutputPressureStag - 0.1#
                        End If
                    End If
                End If

                With SolverLegObj(ses)
                    ' AOut is the mean of the leg's end temperatures, used below as the
                    ' temperature for the CP lookup.
                    AOut = 0.5 * (JctObj(.FirstJctIndex).OutputTemperatureStag + JctObj(.LastJctIndex).OutputTemperatureStag)
                    AOut = TemperatureLimit(AOut)
                    ps = .PipeIndex(ks)
                    ' For every pipe except the last, the junction at its downstream end by the
                    ' sign of PipeIndexSigned is interior to the leg. Zero values there are
                    ' interpolated linearly, e.g. ends 100 and 80 with PctDist 0.25 give 95.
                    If ks < .NumPipes Then
                        PctDist = .PercentLengthAlongLeg(ks)
                        If .PipeIndexSigned(ks) > 0 Then
                            js = PipeObj(ps).JctIndexAtPipeEnd(2)
                        Else
                            js = PipeObj(ps).JctIndexAtPipeEnd(1)
                        End If
                        If JctObj(js).OutputPressureStag = 0 Then
                            JctObj(js).OutputPressureStag = PctDist * (JctObj(.LastJctIndex).OutputPressureStag - JctObj(.FirstJctIndex).OutputPressureStag) + JctObj(.FirstJctIndex).OutputPressureStag
                        End If
                        If JctObj(js).OutputTemperatureStag = 0 Then
                            Temp = PctDist * (JctObj(.LastJctIndex).OutputTemperatureStag - JctObj(.FirstJctIndex).OutputTemperatureStag) + JctObj(.FirstJctIndex).OutputTemperatureStag
                            JctObj(js).OutputTemperatureStag = TemperatureLimit(Temp)
                        End If
                        With JctObj(js)
                            If .OutputEnthalpyStag = 0 Then
                                ' Enthalpy comes from the interpolated temperature and pressure
                                ' using pipe ps properties; zero means not yet set.
                                .OutputEnthalpyStag = H_From_T(.OutputTemperatureStag, .OutputPressureStag, ps)
                                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                                    Exit Sub
                                End If
                            End If
                        End With
                    End If
                End With


                ' Pipe ends copy their junction pressures. End 2 takes the end 1 temperature when
                ' JctAtLegEndPoint returns nonzero for its junction, otherwise that junction's own
                ' temperature.
                With PipeObj(ps)
                    .OutputPressureStag(1) = JctObj(.JctIndexAtPipeEnd(1)).OutputPressureStag
                    .OutputPressureStag(2) = JctObj(.JctIndexAtPipeEnd(2)).OutputPressureStag
                    Temp = JctObj(.JctIndexAtPipeEnd(1)).OutputTemperatureStag
                    .OutputTemperatureStag(1) = TemperatureLimit(Temp)
                    If Not JctAtLegEndPoint(.JctIndexAtPipeEnd(2), True) = 0 Then
                        Temp = PipeObj(ps).OutputTemperatureStag(1)
                    Else
                        Temp = JctObj(.JctIndexAtPipeEnd(2)).OutputTemperatureStag
                    End If
                    .OutputTemperatureStag(2) = TemperatureLimit(Temp)
                    ' Mach 0.1 at both ends is the assumed state from which the first flow
                    ' estimate is derived.
                    .OutputMachNumber(1) = 0.1#
                    .OutputMachNumber(2) = 0.1#
                    .OutputEnthalpyStag(1) = H_From_T(.OutputTemperatureStag(1), .OutputPressureStag(1), ps)
                    .OutputEnthalpyStag(2) = H_From_T(.OutputTemperatureStag(2), .OutputPressureStag(2), ps)
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                        Exit Sub
                    End If
                    .OutputZ(1) = Z(CShort(ps), .OutputPressureStag(1), .OutputTemperatureStag(1), 1)
                    .OutputZ(2) = .OutputZ(1)                  'equating these will cause flow to be adjusted in optimization
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                        Exit Sub
                    End If
                    If .OutputPressureStag(1) > 0 Then
                        ' A non-positive end pressure is replaced by 15 for the CP lookup only.
                        Pj = .OutputPressureStag(1)
                    Else
                        Pj = 15
                    End If
                    CPPipe = CP_Arrow(ps, AOut, Pj)
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                        Exit Sub
                    End If
                    ' Only for NIST_WTMC, a zero CP triggers retries with pressure raised by 15
                    ' each time. The loop stops at the first positive CP or after 26 tries, e.g.
                    ' from 15 up to 405. If CP is still zero it is passed on unchanged.
                    If CPPipe = 0.0# And SystemData.DatabaseSource = eDatabaseSource.NIST_WTMC Then
                        numCPTries = 0
                        Do Until CPPipe > 0.0# Or numCPTries > 25
                            numCPTries = numCPTries + 1
                            Pj = Pj + 15
                            CPPipe = CP_Arrow(ps, AOut, Pj)
                        Loop
                    End If
                    .OutputGamma(1) = GammaInPipe(ps, .OutputTemperatureStag(1), .OutputPressureStag(1), CPPipe, False)
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                        Exit Sub
                    End If
                    .OutputGamma(2) = .OutputGamma(1)          'equating these will cause flow to be adjusted in optimization
                    ' C1 is the Mach function at M = 0.1. Flow is then sign times P times
                    ' solver-reduced area times C1 over the square root of |T|, negative for pipes
                    ' reversed in the leg.
                    C1 = MachFunction(.OutputMachNumber(1), .OutputGamma(1), .OutputZ(1), .OutputRg(1))

                    .OutputFlowPipe = Sign(SolverLegObj(ses).PipeIndexSigned(ks), True) * .OutputPressureStag(1) * .Area(diaChangeEnum.diaSolverReduced) * C1 / Sqrt(Abs(.OutputTemperatureStag(1)))
                    ' End junctions still lacking an enthalpy get one from their own temperature
                    ' and pressure.
                    With JctObj(PipeObj(ps).JctIndexAtPipeEnd(1))
                        If .OutputEnthalpyStag = 0 Then
                            .OutputEnthalpyStag = H_From_T(.OutputTemperatureStag, .OutputPressureStag, ps)
                            If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                                Exit Sub
                            End If
                        End If
                    End With
                    'get h02 if 0
                    With JctObj(PipeObj(ps).JctIndexAtPipeEnd(2))
                        If .OutputEnthalpyStag = 0 Then
                            .OutputEnthalpyStag = H_From_T(.OutputTemperatureStag, .OutputPressureStag, ps)
                            If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                                Exit Sub
                            End If
                        End If
                    End With
                End With
            Next ks
        Next ses

        'find known flows in legs with known flow rates

        For ses = 1 To NumSolverLegObjs
            ' Set-flow legs take their known flow in both internal and user units. Closed legs get
            ' zero. Summed legs are left untouched here. Other legs take the largest-magnitude
            ' user initial flow among their pipes, in lbm/s and signed by pipe direction, e.g. -3
            ' wins over 2. Failing that, they take the first pipe's Mach-based estimate.
            With SolverLegObj(ses)
                If .LegType = CLegObject.legtypeEnum.legtypeSetInternal Or .LegType = CLegObject.legtypeEnum.legtypeSetExternal Then
                    .FlowLeg = FindKnownFlowInLeg(ses)
                    .FlowLegUserUnits = FindKnownUserUnitsFlowInLeg(ses)
                ElseIf Not .LegType = CLegObject.legtypeEnum.legtypeSummed Then
                    If .LegType = CLegObject.legtypeEnum.legtypeClosed Then
                        .FlowLeg = 0.0#
                        .FlowLegUserUnits = 0.0!
                    Else
                        test1 = 0.0#                                'set zero flow guess to initialize
                        For ks = 1 To .NumPipes
                            ps = .PipeIndex(ks)
                            If UnitsExist(PipeObj(ps).InitialFlowUnits) Then
                                ' Convert_To_lbm_s supplies a factor that scales the user value
                                ' into lbm/s.
                                test2 = Convert_To_lbm_s(PipeObj(ps).InitialFlowUnits) * PipeObj(ps).InitialFlow * Sign(.PipeIndexSigned(ks), True)
                                If Abs(test2) > Abs(test1) Then
                                    test1 = test2
                                End If
                            End If
                        Next ks
                        If test1 <> 0.0# Then       'if nonzero initial flow given use it
                            .FlowLeg = test1
                        Else                        'if zero initial flow given set flow to small amount
                            .FlowLeg = PipeObj(.PipeIndex(1)).OutputFlowPipe
                        End If
                    End If
                End If
            End With
        Next ses

        'Map flows for known flow legs to pipes
        MapKnownFlows(False)

        'Adjust flows for any flow continuity override type components

        UpdateDependentFlows()

        ' Mach is recomputed from the pipe flow now in place: F_Trans forms a flow parameter and
        ' M_Trans turns it into a Mach number.
        For ses = 1 To NumSolverLegObjs
            For ks = 1 To SolverLegObj(ses).NumPipes
                ps = SolverLegObj(ses).PipeIndex(ks)
                With PipeObj(ps)
                    If Not PipeObj(ps).OutputFlowPipe = 0.0# Then
                        .OutputMachNumber(1) = M_Trans(F_Trans(.OutputPressureStag(1), .OutputTemperatureStag(1), Abs(.OutputFlowPipe), .Area(diaChangeEnum.diaSolverReduced)), .OutputZ(1), .OutputGamma(1), .OutputRg(1))
                        ' A result of exactly 1 or 0 falls back to 0.1.
                        If .OutputMachNumber(1) = 1.0# Or .OutputMachNumber(1) = 0.0# Then
                            .OutputMachNumber(1) = 0.1#
                        End If
                        .OutputMachNumber(2) = .OutputMachNumber(1)
                        ' Sonic speed is velocity over Mach. Example: flow 2, area 0.5 and density
                        ' 0.4 give velocity 10, which with Mach 0.1 gives 100.
                        .OutputASonic(1) = Abs(.OutputFlowPipe) / (.Area(diaChangeEnum.diaSolverReduced) * rho(ps, .OutputPressureStag(1), .OutputTemperatureStag(1), -1, -1)) / .OutputMachNumber(1)
                        If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                            Exit Sub
                        End If
                        .OutputASonic(2) = .OutputASonic(1)      'this will cause flow to be adjusted in optimization
                    Else
                        ' Zero-flow pipes get zero Mach and sonic speed at both ends.
                        .OutputMachNumber(1) = 0.0#
                        .OutputMachNumber(2) = 0.0#
                        .OutputASonic(1) = 0.0#
                        .OutputASonic(2) = 0.0#
                    End If
                End With
            Next
        Next ses

        ' Runs before the pump loop, whose CompressorDP results are added onto each leg's existing
        ' PumpDPArray.
        ZeroPumpDPInLegs(-1)

        'Check pump flows and set pump delta P's to initial values
        If COMPDATA.NumberOfComponentTypes(eComponent.Compressor) + COMPDATA.NumberOfComponentTypes(eComponent.CentrifugalPump) > 0 Then
            For i = 1 To MaxJctIndex
                If JctObj(i).JctType = eJunctionType.Pump Then
                    ' Only pumps at SetInternal control or lower that are not flow pumps are
                    ' handled, and SteadyFlowMoment pumps are skipped.
                    If PumpCtrlState(i) <= ePumpCtrl.SetInternal And Not JctIsFlowPump(i) Then
                        If (JctObj(i).JPump).PumpCategory = ePumpCategory.SteadyFlowMoment Then
                            Continue For
                        End If
                        test1 = MaxPumpMDot(i)
                        ses = JctObj(i).JctInWhichLeg
                        If ses > 0 Then         'pump at tee or valve
                            With SolverLegObj(ses)
                                ' A leg flow above a positive pump maximum is cut to half that
                                ' maximum when LegType is below 4, e.g. maximum 10 and flow 12
                                ' give 5.
                                If .FlowLeg > test1 And test1 > 0 And .LegType < 4 Then
                                    .FlowLeg = test1 / 2.0#
                                End If
                                .PumpDPArray = CompressorDP(i, .FlowLeg, False, -1, False, False, -1) + .PumpDPArray
                            End With
                        End If
                    End If
                End If
            Next i
        End If

        For ps = 1 To MaxPipeIndex
            ' Hydrostatic pressure change per pipe is summed into its leg with the pipe's
            ' direction sign. Example: +2 forward and +1 reversed give 1.
            PipeObj(ps).PipeDP_Hydro = CalcPipeDP_Hydro(ps)
        Next ps
        For ses = 1 To NumSolverLegObjs
            With SolverLegObj(ses)
                .LegDP_Hydro = 0.0#
                For ks = 1 To .NumPipes
                    ps = .PipeIndex(ks)
                    .LegDP_Hydro = .LegDP_Hydro + PipeObj(ps).PipeDP_Hydro * Sign(.PipeIndexSigned(ks), True)
                Next ks
            End With
        Next ses

        'Set flag to show all pipes are isothermal
        'all pipes damped isothermal.
        AllPipesIsothermal = False
        ' Damped isothermal solutions mark all pipes isothermal. Otherwise the flag stays True
        ' only if every pipe uses the hxIsothermal model, and the search stops at the first pipe
        ' that does not.
        If SolutionData.SolutionMethod = SolutionMethods.DAMPED_ISOTHERMAL Then
            AllPipesIsothermal = True
        Else
            AllPipesIsothermal = True
            For ps = 1 To MaxPipeIndex
                ses = PipeObj(ps).PipeInWhichLeg
                If Not PipeObj(ps).HeatTransferModel = ePipeHeatTransferModel.hxIsothermal Then
                    AllPipesIsothermal = False
                    Exit For
                End If
            Next ps
        End If
        'Get junction outlet enthalpies
        For i = 1 To MaxJctIndex
            ' pipeDP serves here as a flag for whether the enthalpy was already computed from the
            ' junction's own composition.
            pipeDP = False
            With JctObj(i)
                For ks = 1 To NumberOfPureFluids
                    If .OutputConc(ks) > 0.0# Then
                        ' Passes the negated junction index instead of a pipe index when the
                        ' junction has any positive concentration.
                        .OutputEnthalpyStag = H_From_T(.OutputTemperatureStag, .OutputPressureStag, -i)
                        If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                            Exit Sub
                        End If
                        pipeDP = True
                        Exit For
                    End If
                Next
            End With
            If Not pipeDP Then          'set enthalpy based on a connected pipe.
                With JctObj(i)
                    ' Otherwise a connected pipe supplies properties: the only pipe, or else pipe
                    ' 1 if positively signed, else pipe 2.
                    If .NumberOfPipes = 1 Then
                        ps = .PipeIndex(1)
                    Else
                        If .PipeIndexSigned(1) > 0 Then
                            ps = .PipeIndex(1)
                        Else
                            ps = .PipeIndex(2)
                        End If
                    End If
                    .OutputEnthalpyStag = H_From_T(.OutputTemperatureStag, .OutputPressureStag, ps)
                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                        Exit Sub
                    End If
                End With
            End If
        Next i

        If NumberOfPureFluids > 1 Then
            Dim tempConcBal As Boolean
            tempConcBal = SolutionData.ConcentrationBalance
            ' ConcentrationBalance is forced True for the four concentration calls and then
            ' restored to the caller's setting.
            SolutionData.ConcentrationBalance = True
            'Default conditions
            CalcJctandPipeConcentrations(False, True)
            AFTSetConcentrations(NumberOfPureFluids, 1, COMPDATA.objtypesEnum.objtypePipe, True)
            UpdateSTPConditions(1, COMPDATA.objtypesEnum.objtypePipe)
            CalcJctandPipeConcentrations(True, False)
            SolutionData.ConcentrationBalance = tempConcBal
            For ses = 1 To NumSolverLegObjs
                With SolverLegObj(ses)
                    If .LegType = CLegObject.legtypeEnum.legtypeSetInternal Or .LegType = CLegObject.legtypeEnum.legtypeSetExternal Then
                        ' Set-flow legs re-read their known flow after compositions change, before
                        ' flows are passed to pipes.
                        .FlowLeg = FindKnownFlowInLeg(ses)
                    End If
                End With
            Next ses
            UpdateDependentFlows()
            TransferLegFlowToPipe(0)
        Else
            'set constituent fraction = 1 if only one pure species modeled
            For i = 1 To MaxJctIndex
                ' With one species, every junction gets concentration 1.
                JctObj(i).OutputConc(1) = 1.0#
            Next
        End If
        For ses = 1 To NumSolverLegObjs
            With SolverLegObj(ses)
                ' Summed legs become variable legs from here on, after the leg-flow loop above has
                ' skipped them.
                If .LegType = CLegObject.legtypeEnum.legtypeSummed Then
                    .LegType = CLegObject.legtypeEnum.legtypeVariable
                End If
            End With
        Next ses

        'Find known flows in each leg, map them to the pipes, then find unknown leg flows.

        MapKnownFlows(False)
        ' Known flows are mapped again after the concentration and leg-type changes above.
        UpdateDependentFlows()
        'Get junction outlet enthalpies

        CalcJctEnthalpies(True)


        UpdateSpecialValveLosses()

        ' Any error left by the calls since the last STMCALC check ends initialization here.
        If Not SolverError = SolverErrorEnum.NO_ERRORS Then Exit Sub

        ' This progress message is shown regardless of ShowFormIterateMessages.
        FORMIterate.LST_Message.Items.Add("Checking if sonic choking exists based on initial guesses...")
        FORMIterate.LST_Message.TopIndex = FORMIterate.LST_Message.Items.Count - 1
        System.Windows.Forms.Application.DoEvents()

        UpdateSprayJcts()

        errfound = False
        For ses = 1 To NumSolverLegObjs
            ' AOut now holds the leg flow; it is written back so any change CheckChokedFlow makes
            ' to its argument is kept.
            AOut = SolverLegObj(ses).FlowLeg
            CheckChokedFlow(ses, AOut, errfound, 0.8!)
            SolverLegObj(ses).FlowLeg = AOut
            ' Cancellation is checked between legs, so a long check can stop partway through.
            If CancelSolver() Then Exit Sub
            UpdateFormIterateTime()
        Next ses
        ' Dependent flows are updated once after all legs, and only if any leg set errfound.
        If errfound Then UpdateDependentChokedFlows()
        If Not SolverError = SolverErrorEnum.NO_ERRORS Then Exit Sub
        Exit Sub

StopError:
        ' Reached through the error handler and also through the jump taken when junctions do not
        ' outnumber equations. GENERAL_ERROR is set first.
        SolverError = SolverErrorEnum.GENERAL_ERROR
        ' Error 9, subscript out of range, with numErrorTraps at most 1 is stored silently as
        ' SolverError value 9. Any other error is shown to the user in a message box.
        If Err.Number = 9 And numErrorTraps <= 1 Then
            SolverError = CType(Err.Number, SolverErrorEnum)
        Else
            MsgToIterate = "The following error occurred during initialization:" & vbCrLf & vbCrLf
            MsgToIterate = MsgToIterate & "".PadLeft(6) & ErrorToString(Err.Number)
            ShowMessage(MsgToIterate, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub
End Module
