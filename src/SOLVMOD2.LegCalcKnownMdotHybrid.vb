' Marches one pipe from its inlet state to its outlet, section by section, solving compressible
' flow with friction, heat transfer and optional gravity or rotational head, and returns the
' outlet state through the ByRef arguments. Each section is solved either by fixing its length and
' iterating on outlet stagnation pressure or Mach (methods 3, 5 and 8), or by fixing a Mach step
' DeltaM and solving for the length (methods 2 and 4). The method can switch mid-march whenever a
' section overshoots the pipe end, gives a negative length or fails to converge. After each
' converged section the outlet values become the next inlet values, the hydrostatic drop is summed
' into DPHydro, and wall temperatures and per-station results are stored. The march stops at the
' pipe end, at the Mach limit, or when SolverError signals cancellation.
Partial Module SOLVMOD2

    ''' <summary>
    ''' The M1/P1/T1/Z1/Po_1/To_1/Ho_1/gamma1 set is read as the inlet state and overwritten section
    ''' by section, so on return it holds the last station's values; MaxMach is both the limit read
    ''' in and, for HeatTransferModel 1, rewritten each section. When MocGridMarch is True, results
    ''' are saved only at equal-length grid points rather than at every computed section.
    ''' </summary>
    Private Sub LegCalcKnownMdot_dxdM_Hybrid(ByVal Pipe As Integer, ByVal Mdot_pipe As Double, ByRef M1 As Double, ByRef M2 As Double, ByRef gamma1 As Double, ByRef GAMMA2 As Double, ByRef CP1 As Single, ByRef Z1 As Double, ByRef Z2 As Double, ByRef Po_1 As Double, ByRef Po_2 As Double, ByRef To_1 As Double, ByRef To_2 As Double, ByRef T1 As Double, ByRef T2 As Double, ByRef Ho_1 As Double, ByRef Ho_2 As Double, ByRef P1 As Double, ByRef P2 As Double, ByRef DPHydro As Double, ByRef MaxMach As Double, Optional ByRef SaveInternalResults As Boolean = True, Optional ByVal MocGridMarch As Boolean = False)
        Dim SolutionMethod As Integer
        Dim HorizontalStep As Single
        Dim MaxHorizontalStep As Single
        Dim DeltaM As Single
        Dim Convergence As Double
        Dim SectionLength As Double
        Dim SectionLength1 As Double
        Dim Error_Renamed As Boolean
        Dim Counter As Integer
        Dim MarchCounter As Integer
        Dim Height As Double
        Dim SectionHeight As Double
        Dim CroverRho As Double
        Dim RateAtVt As Double
        Dim RateAtV2 As Double
        Dim RateAtVx As Double
        Dim Max_RateAt_Vt_Change As Double
        Dim To_Temp1 As Double
        Dim GammaAvg As Double
        Dim M2Temp As Double
        Dim ErrorValue As Double
        Dim i As Integer
        Dim HydroError As Double
        Dim DPHydroSection As Double
        Dim GeoFriction1 As Double
        Dim GeoFriction2 As Single
        Dim F2 As Single
        Dim N1 As Integer
        Dim N3 As Double
        Dim LengthCounter As Long
        Dim SecondPass As Boolean
        Dim LengthChanged As Integer
        Dim ConvergeError As Double
        Dim TempMaxMach As Double
        Dim OldHorizontalStep As Double
        Dim Converged As Boolean
        Dim WallTemp(6) As Double
        Dim TempM2 As Double
        Dim ConvD1 As Single
        Dim ConvD2 As Single
        Dim ConvD3 As Double
        Dim MaxIterationCount As Long
        Dim ErrorNumber As Integer
        Dim ErrorDescription As String
        Dim ErrorLocation As Integer
        Dim TempConvergence As Single
        Dim OldPressure As Double
        Dim SavedPressureLength As Double
        Dim TempConv1 As Single
        Dim TempConv2 As Double
        Dim MaxLengthPasses As Integer
        Dim LocalHardLimit As Single
        Dim TempMaxLength As Double
        Dim SectionCounter As Integer
        Dim RhoCroverDensity1 As Double
        Dim RhoCroverDensity2 As Double
        Dim Avg_rho As Double

        ' A grid march splits the pipe into NSections equal passes and forces method 8 (fixed
        ' length per pass); otherwise a single pass covers the whole length with the configured
        ' method.
        If MocGridMarch Then
            HorizontalStep = PipeObj(Pipe).LengthTotalFeet / PipeObj(Pipe).NSections
            MaxLengthPasses = PipeObj(Pipe).NSections
            SolutionMethod = 8
        Else
            HorizontalStep = PipeObj(Pipe).LengthTotalFeet
            MaxLengthPasses = 1
            SolutionMethod = SolutionData.SolutionMethod
        End If

        ' Fluid concentrations for this pipe are set before any property call made by the flow
        ' routines below.
        Chempak.AFTSetConcentrations(NumberOfPureFluids, Pipe, objtypesEnum.objtypePipe, SolutionData.ConcentrationBalance)

        ' Used as a relative tolerance on lengths: covered length counts as reaching
        ' HorizontalStep when it exceeds HorizontalStep*LocalHardLimit, and a step overshoots when
        ' it passes HorizontalStep/LocalHardLimit; for a 100 ft step these bounds are 99.99999 and
        ' about 100.00001.
        LocalHardLimit = 0.9999999
        TempMaxMach = MaxMach
        DPHydro = 0.0
        SectionCounter = 0
        ' Read once and used in the gravity terms and the density calls, so it is taken from the
        ' inlet value for the whole pipe.
        CroverRho = PipeObj(Pipe).OutputRg(1)
        If SolutionData.MachSize > 0 Then
            DeltaM = SolutionData.MachSize 'sections subdivided based on Mach change
        Else
            DeltaM = 0.01
        End If
        N1 = 1
        ' With a horizontal pipe or zero gravity no elevation term is computed, and GeoFriction1,
        ' RateAtVx and HydroError stay zero for every section.
        If PipeObj(Pipe).SinePipe = 0 Or SystemData.Gravity = 0 Then
            SecondPass = False
            GeoFriction1 = 0.0
            RateAtVx = 0.0
            HydroError = 0.0
        Else 'EXPANDED VIEW SUPPORT
            'SEGMENTS ASSUMED TO BE NOT PARALLEL TO GRAVITY SO MUST CALCULATE ALL PRESSURE DROP THROUGH EACH SEGMENT
            'BECAUSE SLOPE/HEIGHT CAN CHANGE WITH POSITION
            SecondPass = True
            ' Source 0 gives a constant acceleration; source 1 instead recomputes RateAtVx at each
            ' section's mid-height, starting from the elevation of whichever end the flow enters,
            ' with N1 = -1 flipping its sign.
            If SystemData.AccelerationSource = 0 Then
                RateAtVx = SystemData.Gravity 'yes, in this case, it is actually rate, not rate squared
            ElseIf SystemData.AccelerationSource = 1 Then
                N1 = -1
                If Mdot_pipe >= 0 Then
                    Height = PipeObj(Pipe).PipeElevationFeet(1)
                Else
                    Height = PipeObj(Pipe).PipeElevationFeet(2)
                End If
            End If
        End If
        ' Running length already marched; every overshoot test and every end-of-pipe trim is
        ' measured from this value.
        SectionLength1 = 0.0

        ' F2 is the Darcy factor at the inlet Reynolds number plus the pipe's K factor spread over
        ' its length (K*D/L), so the fixed losses are applied in proportion to section length.
        F2 = CSng(f_factor(Pipe, Mdot_pipe, Re_Arrow(Pipe, Mdot_pipe, T1, P1, False, False, 0, 0, 0, 0), False, -1, True, -1) + GetPipeKFactor(Pipe, -1.2201901E+20F) * PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) / PipeObj(Pipe).LengthTotalFeet)

        ' Methods 2 and 4 divide by F2 to find a section length, so a frictionless pipe is pushed
        ' to the fixed-length method 3.
        If F2 = 0 And (SolutionMethod = 2 Or SolutionMethod = 4) Then SolutionMethod = 3
        'USE MAX SIZE TO START SINCE WE JUST CREATED A NEW LOOP
        Error_Renamed = False
        ' Chooses the first section length and the cap MaxHorizontalStep, and sizes the wall
        ' heat-transfer sections to match.
        Select Case SolutionMethod
            ' A positive SegmentLength shorter than the pipe overrides the even split by
            ' NumCompSectionsMin.
            Case 3, 5
                With PipeObj(Pipe)
                    If .NumCompSectionsMin > 0 Then
                        SectionLength = .LengthTotalFeet / .NumCompSectionsMin
                        .PipeWallHT.CreateSections(.NumCompSectionsMin, False)
                        .NumCompSections = .NumCompSectionsMin
                    Else
                        SectionLength = .LengthTotalFeet
                        .PipeWallHT.CreateSections(1, False)
                        .NumCompSections = 1
                    End If
                    If SegmentLength > 0 And SegmentLength < .LengthTotalFeet Then
                        SectionLength = SegmentLength
                    End If
                    MaxHorizontalStep = SectionLength
                End With
            ' The Mach-step methods start as method 3 with Error_Renamed set; once a section's M2
            ' exceeds M1 + DeltaM the reset block below restores the configured method with a
            ' Mach-based length estimate.
            Case 2, 4
                With PipeObj(Pipe)
                    If SolutionMethod = 4 Then
                        MaxHorizontalStep = .LengthTotalFeet / .NumCompSectionsMin
                    Else
                        MaxHorizontalStep = .LengthTotalFeet
                    End If
                    SectionLength = MaxHorizontalStep
                    .PipeWallHT.CreateSections(1, False)
                    .NumCompSections = 1
                End With
                ' Method 4 divides by NumCompSectionsMin, so it assumes that count is nonzero.
                SolutionMethod = 3
                Error_Renamed = True
            ' In a grid march each pass is exactly one grid step.
            Case 8
                SectionLength = HorizontalStep
                MaxHorizontalStep = HorizontalStep
        End Select

        ' First guess of the stagnation-pressure drop over the section, gamma*M^2/2*f*L/D, with
        ' 0.02 used as the friction factor when F2 is zero; e.g. gamma 1.4, M1 0.3, L/D 100, F2
        ' 0.02 gives 1.4*0.09/2*2 = 0.126, used as a drop in Po_1's units.
        If F2 > 0 Then
            N3 = gamma1 * M1 ^ 2 / 2 * (SectionLength * F2 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced))
        Else
            N3 = gamma1 * M1 ^ 2 / 2 * (SectionLength * 0.02 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced))
        End If
        ' Wall profile models store the fluid temperature in slot 0, ambient in slot 6 and the
        ' computed wall layers in slots 1 to 5; here LengthCounter is still zero, so this fills
        ' the inlet station.
        With PipeObj(Pipe)
            Select Case .HeatTransferModel
                Case 2, 5, 6, 7
                    .PipeWallHT(0, 0) = TemperatureLimit(T1)
                    .PipeWallHT(6, 0) = .AmbientTemperatureDegR
                    CalcWallTemperatureProfile(Pipe, Mdot_pipe, To_1, P1, .AmbientTemperatureDegR, WallTemp, ConvD1, ConvD3, ConvD2, GeoFriction2, True)
                    For i = 1 To 5
                        .PipeWallHT(i, LengthCounter) = WallTemp(i)
                    Next
            End Select
        End With
        ' The inlet is stored as station 0 at length 0; a grid march stores it at grid point 0.
        If SaveInternalResults Then 'Save initial increment's results, which is just starting point
            LengthCounter = 0
            SaveInternalPipeResults(LengthCounter, 0, Pipe, Mdot_pipe, Po_1, To_1, Ho_1, M1, _
                T1, P1, Z1, DPHydroSection, F2, ConvD1, ConvD2, GeoFriction2)
        ElseIf MocGridMarch Then 'Save initial increment's results, which is just starting point
            SaveInternalPipeResults(SectionCounter, SectionCounter * HorizontalStep, Pipe, Mdot_pipe, Po_1, To_1, Ho_1, M1, _
                T1, P1, Z1, DPHydroSection, F2, ConvD1, ConvD2, GeoFriction2)
        End If
        ' Each pass marches until its grid step is covered; without a grid march there is one pass
        ' whose step is the whole pipe.
        For SectionCounter = 1 To MaxLengthPasses
            If MocGridMarch Then
                SectionLength = HorizontalStep
                MaxHorizontalStep = SectionLength
                SolutionMethod = 8
            End If
            ' One iteration of this Do loop produces one converged (or abandoned) section and then
            ' advances the inlet state.
            Do
                Converged = False
                Counter = 0
                LengthChanged = 0
                MaxIterationCount = 0
                ErrorLocation = -1
                ' Previous length, used to measure length convergence in the Mach-step methods and
                ' to halve the step when the solved length comes out negative.
                OldHorizontalStep = SectionLength
                ' Fixed-length methods iterate on the pressure drop N3 starting from the current
                ' guess; the Mach-step methods instead fix M2 one DeltaM above M1.
                If SolutionMethod = 3 Or SolutionMethod = 5 Or SolutionMethod = 8 Then
                    OldPressure = Po_1 - N3
                    Convergence = 0.00005
                    TempConv1 = 0.00001
                Else
                    M2 = M1 + DeltaM
                    Convergence = 0.00001
                    TempConv1 = 0.0
                    ' If a method 4 Mach step would pass the Mach limit while its length already
                    ' exceeds the cap or reaches beyond the pipe end, the section switches to
                    ' fixed-length method 5 with M2 just below the limit, and the length is
                    ' clipped to the cap or to the remaining pipe.
                    If SolutionMethod = 4 And M2 > TempMaxMach AndAlso (SectionLength > MaxHorizontalStep Or SectionLength1 + SectionLength > HorizontalStep / LocalHardLimit) Then
                        M2 = TempMaxMach * 0.999 'increase mach no. change if hit maximum pressure
                        SolutionMethod = 5
                        Convergence = 0.00005
                        TempConv1 = 0.000001
                        SavedPressureLength = SectionLength
                        If SectionLength > MaxHorizontalStep Then
                            SectionLength = MaxHorizontalStep
                            LengthChanged += 1
                            Counter = 1
                            If SectionLength1 + SectionLength > PipeObj(Pipe).LengthTotalFeet / LocalHardLimit Then
                                SectionLength = PipeObj(Pipe).LengthTotalFeet - SectionLength1
                            End If
                        Else
                            SectionLength = PipeObj(Pipe).LengthTotalFeet - SectionLength1
                            Counter = 0
                        End If
                        ' The outlet pressure guess for the clipped length is interpolated between
                        ' Po_1 at the section start and Po_2 at the end of the previous, longer
                        ' length.
                        OldPressure = CommonNumbers.Interpolate_Y_Double(SectionLength1 + SectionLength, SectionLength1, SectionLength1 + SavedPressureLength, Po_1, Po_2)
                        N3 = Po_1 - OldPressure
                        Converged = False
                        MaxIterationCount = 0
                        ErrorLocation = -1
                    End If
                End If
                MarchCounter = 0
                ' Iterates one section until converged, until Max_Local_Iterations is exceeded, or
                ' until M2 passes the Mach limit.
                While Not Converged And MaxIterationCount <= SolutionData.Max_Local_Iterations And M2 <= TempMaxMach
                    MaxIterationCount += 1
                    ' HydroError is the signed elevation change across the section (its length
                    ' times SinePipe, negative for reverse flow); under rotational acceleration
                    ' the rate is evaluated at the section's mid-height.
                    If SecondPass Then
                        HydroError = Math.Sign(Mdot_pipe) * SectionLength * PipeObj(Pipe).SinePipe
                        If SystemData.AccelerationSource = 1 Then
                            SectionHeight = Height + If(Mdot_pipe >= 0, 1.0, -1.0) * (SectionLength1 + SectionLength / 2.0) * PipeObj(Pipe).SinePipe
                            RateAtVx = N1 * RotationalAcceleration(SectionHeight)
                        End If
                    End If
                    ' Fixed-length branch: the section length is known and either the outlet
                    ' pressure or the outlet Mach is iterated.
                    If SolutionMethod = 3 Or SolutionMethod = 5 Or SolutionMethod = 8 Then
                        ' Far from the Mach limit, or for plain method 3, the outlet stagnation
                        ' pressure is iterated; method 5 and 8 sections switch to Mach iteration
                        ' after ten marches or when M1 is within 0.01 + DeltaM of the limit.
                        If M1 < TempMaxMach - 0.01 - DeltaM And (MarchCounter < 10 Or SolutionMethod = 3) Then 'might not even be near converging if still on first pass until deltam reach certain limit away from max mach
                            ' The guess is floored at PressureMinAllowed before it is handed to
                            ' the flow calculation.
                            If OldPressure < SolutionData.PressureMinAllowed Then OldPressure = SolutionData.PressureMinAllowed
                            Po_2 = OldPressure
                            TempConv2 = N3
                            ' Given the guessed Po_2 and the fixed length, this returns the outlet
                            ' Mach, temperatures, compressibility and gamma used in the pressure
                            ' relation below.
                            PerformLengthMarchFlowCalc(Pipe, Mdot_pipe, M2, GAMMA2, CP1, Z2, Po_2, To_1, To_2, T1, T2, Ho_1, Ho_2, P1, P2, SectionLength, _
                                F2, ConvD1, ConvD2, HydroError, RateAtVx, GeoFriction2)
                            If SolverError < 0 Then GoTo UserCancelledError
                            If SecondPass Then
                                ' Gravity correction for this section, scaled by RateAtVx and the
                                ' signed height change and divided by the average T*Z and
                                ' CroverRho; it is subtracted in the exponent below, so flow
                                ' uphill (positive HydroError) lowers the outlet pressure further.
                                GeoFriction1 = RateAtVx * HydroError / (CommonNumbers.Avg_D(T1 * Z1, T2 * Z2) * CroverRho) * 0.00128506746
                            End If

                            ' With HeatTransferModel 1 the limit is recomputed as
                            ' SONIC_MACH_NUMBER/sqrt(GAMMA2) from the latest outlet gamma and
                            ' written back to MaxMach; other models keep the MaxMach passed in.
                            If PipeObj(Pipe).HeatTransferModel = 1 Then
                                'technically is meaningless in no heat transfer pipes, assume same for next section
                                TempMaxMach = 1.0 / Math.Sqrt(GAMMA2) * SONIC_MACH_NUMBER
                                MaxMach = TempMaxMach
                            Else
                                TempMaxMach = MaxMach
                            End If

                            GammaAvg = CommonNumbers.Avg_D(gamma1, GAMMA2)
                            M2Temp = CommonNumbers.Avg_D(M1, M2)
                            If To_2 > 0 And To_1 > 0 Then
                                ' Log form of the stagnation-pressure ratio using the average
                                ' gamma and average Mach, with temperature, friction,
                                ' compressibility and gamma changes; the temperature term falls
                                ' back to a relative difference if either To is not positive,
                                ' since Log needs a positive ratio.
                                ErrorValue = -GammaAvg / 2 * M2Temp ^ 2 * (Math.Log(To_2 / To_1) + SectionLength * F2 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) + Math.Log(Z2 / Z1) + Math.Log(GAMMA2 / gamma1)) - GeoFriction1
                            Else
                                ErrorValue = -GammaAvg / 2 * M2Temp ^ 2 * ((To_2 - To_1) / (0.5 * (To_2 + To_1)) + SectionLength * F2 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) + Math.Log(Z2 / Z1) + Math.Log(GAMMA2 / gamma1)) - GeoFriction1
                            End If
                            ' E.g. Po_1 = 100 and ErrorValue = -0.01 give OldPressure =
                            ' 100*exp(-0.01) = 99.005 and so N3 = 0.995.
                            OldPressure = Po_1 * Math.Exp(ErrorValue)
                            If OldPressure <= SolutionData.PressureMinAllowed Then OldPressure = SolutionData.PressureMinAllowed
                            ' N3 is compared with the previous drop saved in TempConv2 to judge
                            ' convergence.
                            N3 = Po_1 - OldPressure
                            ' A zero drop counts as converged relative error, avoiding division by
                            ' zero.
                            If N3 = 0.0 Then
                                ConvergeError = 0.0
                            Else
                                ConvergeError = Math.Abs((N3 - TempConv2) / N3)
                            End If
                            TempConvergence = Math.Abs(N3 - TempConv2)
                            ErrorNumber = 304
                            ErrorDescription = "Stagnation Pressure"
                            ' Once the relative error is within 100 times the tolerance and
                            ' AutoDetectLocal is -1, DetectLocalIteration is called; an
                            ' ErrorLocation of -2 ends the section's iteration.
                            If ConvergeError < Convergence * 100 And AutoDetectLocal = -1 Then
                                DetectLocalIteration(-Pipe, "Stagnation Pressure", 304, ConvergeError, Convergence, ErrorLocation, TempMaxLength)
                                If SolverError <= -5 Then GoTo UserCancelledError
                                If ErrorLocation = -2 Then Exit While
                            End If
                            ' Converges on either a relative change below Convergence or an
                            ' absolute change below TempConv1.
                            If ConvergeError < Convergence Or TempConvergence < TempConv1 Then
                                Converged = True
                            End If
                        Else 'change to mach num iteration once about half way to mach 1
                            ' Mach iteration on a fixed length: M2 starts from M1 if unset, and
                            ' GammaAvg from gamma1 if no average exists yet.
                            If M2 = 0.0 Then M2 = M1
                            TempM2 = M2
                            If SecondPass Then
                                HydroError = Math.Sign(Mdot_pipe) * PipeObj(Pipe).SinePipe * SectionLength
                                If SystemData.AccelerationSource = 1 Then
                                    SectionHeight = Height + If(Mdot_pipe >= 0, 1.0, -1.0) * (SectionLength1 + SectionLength / 2.0) * PipeObj(Pipe).SinePipe
                                    RateAtVx = N1 * RotationalAcceleration(SectionHeight)
                                End If
                            End If
                            If GammaAvg = 0.0 Then
                                GammaAvg = gamma1
                            End If

                            PerformMachMarchFlowCalc(Pipe, Mdot_pipe, M2, GammaAvg, CP1, Z2, Po_2, To_1, To_2, T1, T2, Ho_1, Ho_2, P1, P2, SectionLength, _
                             F2, ConvD1, ConvD2, HydroError, RateAtVx, GeoFriction2)
                            If SolverError <= -5 Then GoTo UserCancelledError

                            If PipeObj(Pipe).HeatTransferModel = 1 Then
                                'technically is meaningless in no heat transfer pipes, assume same for next section
                                TempMaxMach = 1.0 / Math.Sqrt(GAMMA2) * SONIC_MACH_NUMBER
                                MaxMach = TempMaxMach
                            Else
                                TempMaxMach = MaxMach
                            End If

                            GammaAvg = CommonNumbers.Avg_D(gamma1, GAMMA2)
                            ' F_To, F_f, F_gamma and F_Gravity give the weights for the
                            ' temperature, friction, gamma and gravity terms of the Mach relation
                            ' between M1 and M2 at the average gamma.
                            To_Temp1 = F_To(M1, M2, GammaAvg)
                            RateAtVt = F_f(M1, M2, GammaAvg)
                            RateAtV2 = F_gamma(M1, M2, GammaAvg)
                            Max_RateAt_Vt_Change = F_Gravity(M1, M2, GammaAvg)
                            If SecondPass Then
                                M2Temp = CommonNumbers.Avg_D(M1, M2)
                                ' Same gravity term as in the pressure iteration, further weighted
                                ' by F_Gravity.
                                GeoFriction1 = Max_RateAt_Vt_Change * RateAtVx * HydroError / (CommonNumbers.Avg_D(T1 * Z1, T2 * Z2) * CroverRho) * 0.00128506746
                            End If
                            If To_2 > 0 And To_1 > 0 Then
                                ErrorValue = To_Temp1 * (Math.Log(To_2 / To_1) + Math.Log(Z2 / Z1)) + RateAtV2 * Math.Log(GAMMA2 / gamma1) + SectionLength * RateAtVt * F2 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) + GeoFriction1
                            Else
                                ErrorValue = To_Temp1 * ((To_2 - To_1) / (0.5 * (To_2 + To_1)) + Math.Log(Z2 / Z1)) + RateAtV2 * Math.Log(GAMMA2 / gamma1) + SectionLength * RateAtVt * F2 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) + GeoFriction1
                            End If
                            ' Exp of a large argument would overflow, so above 300 M2 is set
                            ' straight to the limit.
                            If ErrorValue < 300.0 Then 'avoid infinity numbers
                                ' Half-step relaxation towards M1*sqrt(exp(ErrorValue)); e.g. M1
                                ' 0.5, ErrorValue 0.04 and TempM2 0.5 give a target of 0.5101 and
                                ' a new M2 of 0.50505.
                                M2 = TempM2 + 0.5 * (M1 * Math.Sqrt(Math.Exp(ErrorValue)) - TempM2)
                            Else
                                M2 = TempMaxMach
                            End If
                            If M2 > TempMaxMach Then M2 = TempMaxMach
                            ' Relative change of M2 between iterations; M2 is at least M1 here, so
                            ' it is nonzero for any positive M1.
                            ConvergeError = Math.Abs((M2 - TempM2) / M2)
                            ErrorNumber = 306
                            ErrorDescription = "Mach Number"
                            If ConvergeError < Convergence * 100 And AutoDetectLocal = -1 Then
                                DetectLocalIteration(-Pipe, "Mach Number", 306, ConvergeError, Convergence, ErrorLocation, TempMaxLength)
                                If SolverError <= -5 Then GoTo UserCancelledError
                                If ErrorLocation = -2 Then Exit While
                            End If
                            If ConvergeError < Convergence Then
                                Converged = True
                            End If
                            TempM2 = M2
                        End If
                    Else
                        ' Mach-step branch: M2 is fixed and the section length is solved. Models 0
                        ' and 1 use a closed form; the wall heat-transfer models solve it inside
                        ' PerformMachMarchWithHeatTransferFlowCalc.
                        Select Case PipeObj(Pipe).HeatTransferModel
                            Case 0, 1
                                PerformMachMarchFlowCalc(Pipe, Mdot_pipe, M2, GAMMA2, CP1, Z2, Po_2, To_1, To_2, T1, T2, Ho_1, Ho_2, P1, P2, _
                                        SectionLength, F2, ConvD1, ConvD2, HydroError, RateAtVx, GeoFriction2)
                                If SolverError <= -5 Then GoTo UserCancelledError
                                If PipeObj(Pipe).HeatTransferModel = 1 Then
                                    'technically is meaningless in no heat transfer pipes, assume same for next section
                                    TempMaxMach = 1.0 / Math.Sqrt(GAMMA2) * SONIC_MACH_NUMBER
                                    MaxMach = TempMaxMach
                                Else
                                    TempMaxMach = MaxMach
                                End If

                                GammaAvg = CommonNumbers.Avg_D(gamma1, GAMMA2)
                                To_Temp1 = F_To(M1, M2, GammaAvg)
                                RateAtVt = F_f(M1, M2, GammaAvg)
                                RateAtV2 = F_gamma(M1, M2, GammaAvg)
                                Max_RateAt_Vt_Change = F_Gravity(M1, M2, GammaAvg)
                                If SecondPass Then
                                    ' Unlike the fixed-length branches this gravity term has no
                                    ' length factor, because the length is the unknown and the
                                    ' term joins the per-length denominator below.
                                    GeoFriction1 = Max_RateAt_Vt_Change * RateAtVx * Math.Sign(Mdot_pipe) * PipeObj(Pipe).SinePipe / (CommonNumbers.Avg_D(T1 * Z1, T2 * Z2) * CroverRho) * 0.00128506746
                                End If
                                ' Length = (2 ln(M2/M1) minus the temperature, compressibility and
                                ' gamma terms) divided by the per-length friction and gravity
                                ' terms; e.g. with those extra terms zero, M1 0.5, M2 0.51 and a
                                ' denominator of 0.002 per foot give 0.0396/0.002 = 19.8 ft.
                                If To_2 > 0 And To_1 > 0 Then
                                    If F2 > 0.0# Then
                                        SectionLength = (2 * (Math.Log(M2 / M1)) - To_Temp1 * (Math.Log(To_2 / To_1) + Math.Log(Z2 / Z1)) _
                                            - RateAtV2 * Math.Log(GAMMA2 / gamma1)) / (RateAtVt * F2 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) + GeoFriction1)
                                    ElseIf GeoFriction1 <> 0 Then
                                        SectionLength = (2 * (Math.Log(M2 / M1)) - To_Temp1 * (Math.Log(To_2 / To_1) + Math.Log(Z2 / Z1)) _
                                            - RateAtV2 * Math.Log(GAMMA2 / gamma1)) / GeoFriction1
                                    Else
                                        ' With neither friction nor gravity there is no per-length
                                        ' term, so the section takes the rest of the step.
                                        SectionLength = HorizontalStep - SectionLength1
                                    End If
                                Else
                                    SectionLength = (2 * (Math.Log(M2 / M1)) - (To_Temp1 * ((To_2 - To_1) / CommonNumbers.Avg_D(To_2, To_1) + Math.Log(Z2 / Z1)) + RateAtV2 * Math.Log(GAMMA2 / gamma1))) _
                                        / (RateAtVt * F2 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced) + GeoFriction1)
                                End If
                            ' These models also update GAMMA2, Z2 and the section length through
                            ' their ByRef arguments and keep MaxMach as the limit.
                            Case 2, 3, 4, 5, 6, 7
                                PerformMachMarchWithHeatTransferFlowCalc(Pipe, Mdot_pipe, M1, M2, gamma1, GAMMA2, CP1, Z1, Z2, Po_2, To_1, To_2, T1, T2, Ho_1, _
                                     Ho_2, P1, P2, SectionLength, F2, ConvD1, ConvD2, HydroError, SecondPass, RateAtVx, GeoFriction2)
                                If SolverError <= -5 Then GoTo UserCancelledError
                                TempMaxMach = MaxMach
                        End Select
                        ' A negative length has no physical meaning, so the step is halved from
                        ' the previous length; OldHorizontalStep is reset to zero after each
                        ' section, so on a section's first try the magnitude of the negative
                        ' result is halved instead.
                        If SectionLength < 0.0 Then
                            If OldHorizontalStep > 0 Then
                                SectionLength = OldHorizontalStep / 2.0
                            Else
                                SectionLength = Math.Abs(SectionLength) / 2.0
                            End If
                        Else
                            ' Length convergence uses the same relative and absolute tests as the
                            ' pressure iteration, with ErrorNumber 305.
                            ConvergeError = Math.Abs((SectionLength - OldHorizontalStep) / SectionLength)
                            TempConvergence = Math.Abs(SectionLength - OldHorizontalStep)
                            ErrorNumber = 305
                            ErrorDescription = "Computing Section Length Change"
                            If ConvergeError < Convergence * 100 And AutoDetectLocal = -1 Then
                                DetectLocalIteration(-Pipe, "Computing Section Length Change", 305, ConvergeError, Convergence, ErrorLocation, TempMaxLength)
                                If SolverError <= -5 Then GoTo UserCancelledError
                                If ErrorLocation = -2 Then Exit While
                            End If
                            ' The converged length becomes the reference for the next iteration.
                            If ConvergeError < Convergence Or TempConvergence < TempConv1 Then
                                Converged = True
                            End If
                            OldHorizontalStep = SectionLength
                        End If
                    End If

                    ' Start-up handoff: once a section steps M2 more than DeltaM above M1, the
                    ' configured method is restored with M2 = M1 + DeltaM and a first length from
                    ' 2 ln(M2/M1)/(F_f*F2/D), capped at the step, before iterating again. The
                    ' label is also jumped to from after the loop for the same case.
                    If Error_Renamed And M2 > M1 + DeltaM Then
ResetSolutionMethod:
                        Error_Renamed = False
                        SolutionMethod = SolutionData.SolutionMethod
                        With PipeObj(Pipe)
                            If SolutionMethod = 4 Then
                                MaxHorizontalStep = HorizontalStep / .NumCompSectionsMin
                            End If
                            'only set the mach to add to be one step more each time
                            M2 = M1 + DeltaM
                            RateAtVt = F_f(M1, M2, gamma1)
                            SectionLength = 2 * Math.Log(M2 / M1) / (RateAtVt * F2 / .IDFeet(diaChangeEnum.diaSolverReduced))
                            ' The capped estimate keeps the restart within HorizontalStep, and the
                            ' wall sections are rebuilt for the new layout.
                            If SectionLength > HorizontalStep Then SectionLength = HorizontalStep
                            .PipeWallHT.CreateSections(1, True)
                            LengthChanged = 0
                        End With
                        Converged = False
                        MaxIterationCount = 0
                    ElseIf SectionLength1 + SectionLength > HorizontalStep / LocalHardLimit And SolutionMethod = 2 And LengthChanged <= 2 And Converged Then
                        SavedPressureLength = SectionLength
                        SectionLength = HorizontalStep - SectionLength1
                        OldPressure = CommonNumbers.Interpolate_Y_Double(SectionLength1 + SectionLength, SectionLength1, SectionLength1 + SavedPressureLength, Po_1, Po_2)
                        N3 = Po_1 - OldPressure
                        Converged = False
                        MaxIterationCount = 0
                        ErrorLocation = -1
                        If M1 < TempMaxMach - DeltaM Then
                            Convergence = 0.00005
                            TempConv1 = 0.000001
                            M2 = M1
                        Else
                            Convergence = 0.00001
                            TempConv1 = 0.0
                            M2 = M1 + DeltaM
                            If M2 > TempMaxMach Then M2 = TempMaxMach
                        End If
                        SolutionMethod = 3 'set so does other solution method first in attempt to see if that can get it converged
                        Counter = 0
                    ElseIf SectionLength < 0 And (SolutionMethod = 2 Or SolutionMethod = 4) And LengthChanged <= 2 Then
                        With PipeObj(Pipe)
                            If SolutionMethod = 2 Then MaxHorizontalStep = HorizontalStep / 10.0F
                            SectionLength = MaxHorizontalStep
                            If SectionLength1 + SectionLength > HorizontalStep / LocalHardLimit Then SectionLength = HorizontalStep - SectionLength1
                            F2 = CSng(f_factor(Pipe, Mdot_pipe, Re_Arrow(Pipe, Mdot_pipe, T1, P1, False, False, 0, 0, 0, 0), False, -1, True, -1) + GetPipeKFactor(Pipe, -1.2201901E+20F) * .IDFeet(diaChangeEnum.diaSolverReduced) / .LengthTotalFeet)
                            N3 = gamma1 * M1 ^ 2 / 2 * (SectionLength * F2 / .IDFeet(diaChangeEnum.diaSolverReduced))
                        End With
                        OldPressure = Po_1 - N3
                        Converged = False
                        MaxIterationCount = 0
                        ErrorLocation = -1
                        Convergence = 0.00005
                        TempConv1 = 0.000001
                        SolutionMethod = 5
                        Counter = 0
                    ElseIf Converged = True Then
                        If SolutionMethod >= 4 And LengthChanged <= 1 Then
                            Select Case SolutionMethod
                                Case 4
                                    If SectionLength > MaxHorizontalStep Or SectionLength1 + SectionLength > HorizontalStep / LocalHardLimit Then
                                        SolutionMethod = 5
                                        Convergence = 0.00005
                                        TempConv1 = 0.000001
                                        SavedPressureLength = SectionLength
                                        If SectionLength > MaxHorizontalStep Then
                                            SectionLength = MaxHorizontalStep
                                            LengthChanged += 1
                                            Counter = 1
                                            If SectionLength1 + SectionLength > HorizontalStep / LocalHardLimit Then SectionLength = HorizontalStep - SectionLength1
                                        Else
                                            SectionLength = HorizontalStep - SectionLength1
                                            Counter = 0
                                        End If
                                        OldPressure = CommonNumbers.Interpolate_Y_Double(SectionLength1 + SectionLength, SectionLength1, SectionLength1 + SavedPressureLength, Po_1, Po_2)
                                        N3 = Po_1 - OldPressure
                                        Converged = False
                                        MaxIterationCount = 0
                                        ErrorLocation = -1
                                    End If
                                Case 5
                                    If M2 > M1 + DeltaM Then
                                        SolutionMethod = 4
                                        Convergence = 0.00001
                                        TempConv1 = 0.000001
                                        ' The length is interpolated back to where Mach would
                                        ' reach M1 + DeltaM, taking M1 at the section start and M2
                                        ' at its end.
                                        SectionLength = CommonNumbers.Interpolate_Y_Double(M1 + DeltaM, M1, M2, SectionLength1, SectionLength1 + SectionLength)
                                        M2 = M1 + DeltaM 'prevent possible interpolate Errors
                                        Converged = False
                                        MaxIterationCount = 0
                                        ErrorLocation = -1
                                        LengthChanged += 1
                                        Counter = 1
                                    ElseIf SolutionData.SolutionMethod = 2 Then
                                        SolutionMethod = 2
                                    End If
                            End Select
                        End If
                    ElseIf MaxIterationCount > SolutionData.Max_Local_Iterations AndAlso (SolutionMethod >= 4 And Counter <= 1) Then
                        Select Case SolutionMethod
                            Case 4
                                SolutionMethod = 5
                                Convergence = 0.00005
                                TempConv1 = 0.000001
                                SectionLength = MaxHorizontalStep
                                N3 = gamma1 * M1 ^ 2 / 2 * (SectionLength * F2 / PipeObj(Pipe).IDFeet(diaChangeEnum.diaSolverReduced))
                                OldPressure = Po_1 - N3
                            Case 5
                                SolutionMethod = 4
                                Convergence = 0.00001
                                TempConv1 = 0.000001
                                M2 = M1 + DeltaM
                        End Select
                        Counter = 2
                        Converged = False
                        MaxIterationCount = 0
                        ErrorLocation = -1
                        LengthChanged = 0
                    End If
                    ' More than 50 passes through this block end the section's iteration and
                    ' record a "Leg March" report.
                    MarchCounter += 1
                    If MarchCounter > 50 Then
                        ErrorNumber = 321
                        ErrorDescription = "Leg March"
                        ConvergeError = COMMON.GetSpecialOutputFlags(3, False)
                        Convergence = COMMON.GetSpecialOutputFlags(3, False)
                        SetLocalIterationStrings(-Pipe, ErrorDescription, ErrorNumber, ConvergeError, Convergence)
                        Exit While
                    End If
                End While
                ' Runs the start-up handoff when the loop ended by Mach exceeding the limit rather
                ' than by converging.
                If Error_Renamed And M2 > M1 + DeltaM Then
                    GoTo ResetSolutionMethod
                End If
                ' A section that hit the iteration cap is still accepted, with its last errors
                ' recorded.
                If MaxIterationCount > SolutionData.Max_Local_Iterations Then
                    SetLocalIterationStrings(-Pipe, ErrorDescription, ErrorNumber, ConvergeError, Convergence)
                End If
                ' Passing the Mach limit (1/sqrt(GAMMA2) for HeatTransferModel 1, 1 otherwise)
                ' ends the routine before this section's state is copied back as the new inlet.
                If PipeObj(Pipe).HeatTransferModel = 1 Then
                    If M2 > (1.0 / Math.Sqrt(GAMMA2)) Then
                        GoTo UserCancelledError
                    End If
                ElseIf M2 > 1.0 Then
                    GoTo UserCancelledError
                End If
                ' Hydrostatic drop for the section uses the average density at its two ends,
                ' length times SinePipe and RateAtVx, and is added to DPHydro.
                If SecondPass Then
                    RhoCroverDensity1 = rho(Pipe, P1, T1, CroverRho, Z1)
                    RhoCroverDensity2 = rho(Pipe, P2, T2, CroverRho, Z2)
                    Avg_rho = (RhoCroverDensity1 + RhoCroverDensity2) / 2.0
                    DPHydroSection = Avg_rho * SectionLength * PipeObj(Pipe).SinePipe * 0.0069444438888889 * RateAtVx
                    DPHydro = DPHydro + DPHydroSection
                End If

                ' Advances the covered length; OldHorizontalStep is cleared so the next section's
                ' negative-length fallback does not reuse this length.
                SectionLength1 += SectionLength
                OldHorizontalStep = 0.0

                ' The converged outlet becomes the next section's inlet; these ByRef values
                ' therefore end up holding the final outlet state.
                gamma1 = GAMMA2
                Po_1 = Po_2
                To_1 = To_2
                Ho_1 = Ho_2
                M1 = M2
                Z1 = Z2
                T1 = T2
                P1 = P2
                ' Counts computed sections and stores it on the pipe; wall models grow their
                ' section storage when this count exceeds it.
                LengthCounter += 1
                With PipeObj(Pipe)
                    .NumCompSections = LengthCounter
                    Select Case .HeatTransferModel
                        Case 2, 5, 6, 7
                            If LengthCounter > .PipeWallHT.NumSections Then
                                .PipeWallHT.CreateSections(LengthCounter, True)
                            End If
                            .PipeWallHT(0, LengthCounter) = TemperatureLimit(T1)
                            .PipeWallHT(6, LengthCounter) = .AmbientTemperatureDegR
                            CalcWallTemperatureProfile(Pipe, Mdot_pipe, To_1, P1, .AmbientTemperatureDegR, WallTemp, ConvD1, ConvD3, ConvD2, GeoFriction2, False)
                            For i = 1 To 5
                                .PipeWallHT(i, LengthCounter) = WallTemp(i)
                            Next
                    End Select
                End With
                ' The results array grows to the largest section count seen so far across pipes.
                If SaveInternalResults Or MocGridMarch Then
                    If LengthCounter > MaxPipeResultsSegments Then
                        MaxPipeResultsSegments = LengthCounter
                        ReDim Preserve InternalPipeResults(MaxPipeIndex, MaxPipeResultsSegments)
                    End If
                    If MocGridMarch Then
                        ' A grid march saves only when the covered length lands on the current
                        ' grid point within LocalHardLimit; e.g. a 10 ft step at pass 3 saves only
                        ' between about 29.999997 and 30.000003 ft.
                        If SectionLength1 > CDbl(HorizontalStep) * SectionCounter * LocalHardLimit And SectionLength1 < CDbl(HorizontalStep) * SectionCounter / LocalHardLimit Then SaveInternalPipeResults(SectionCounter, HorizontalStep * SectionCounter, Pipe, Mdot_pipe, Po_2, To_2, Ho_2, M2, T2, P2, Z2, DPHydroSection, F2, ConvD1, ConvD2, GeoFriction2)
                    Else
                        SaveInternalPipeResults(LengthCounter, SectionLength1, Pipe, Mdot_pipe, Po_2, To_2, Ho_2, M2, T2, P2, Z2, DPHydroSection, F2, ConvD1, ConvD2, GeoFriction2)
                    End If
                End If
                ' Fixed-length methods trim the next section so it ends at the step end rather
                ' than past it.
                If (SolutionMethod = 3 Or SolutionMethod = 5) And SectionLength1 + SectionLength > HorizontalStep / LocalHardLimit Then
                    SectionLength = HorizontalStep - SectionLength1
                End If
            Loop Until M2 >= TempMaxMach Or SectionLength1 > HorizontalStep * LocalHardLimit
        Next SectionCounter
UserCancelledError:
    End Sub
End Module
