Option Strict Off
Option Explicit On

Imports System.Math

Partial Module SOLVMOD2

    Private Sub LegCalcKnownMdot_Isothermal(ByRef Pipe As Integer, ByRef Mdot_pipe As Double, ByRef M1 As Double, ByRef M2 As Double, ByRef gamma1 As Double, ByRef GAMMA2 As Double, ByRef CP1 As Single, ByRef Z1 As Double, ByRef Z2 As Double, ByRef Po_1 As Double, ByRef Po_2 As Double, ByRef To_1 As Double, ByRef To_2 As Double, ByRef T1 As Double, ByRef T2 As Double, ByRef Ho_1 As Double, ByRef Ho_2 As Double, ByRef P1 As Double, ByRef P2 As Double, Optional ByRef SaveInternalResults As Boolean = True)

        'Solve the leg differential equation to find P2, M2, T2, Po2, To2 and Ho2
        'given Pipe, P1, M1, and all stagnation temperatures and enthalpies
        'Straight isothermal duct solution

        Dim a_1 As Double
        Dim ff1 As Single
        Dim fL_D1 As Single
        Dim Is_Choke As Boolean

        ' A zero or negative inlet Mach means no flow, so the outlet takes the inlet state
        ' unchanged and M2 is not touched.
        If M1 <= 0 Then
            GAMMA2 = gamma1
            Z2 = Z1
            To_2 = To_1
            Ho_2 = Ho_1
            Po_2 = Po_1
            T2 = T1
            P2 = P1
        Else

            With PipeObj(Pipe)

                'Old method solves the problem one section at a time
                'new method solves the total length in one step
                ff1 = f_factor(Pipe, Mdot_pipe, Re_Arrow(Pipe, Mdot_pipe, T1, P1)) + GetPipeKFactor(Pipe) * .IDFeet / .LengthTotalFeet
                ' The K factor is folded into the friction factor as K*ID/L, so fL_D1 = f*L/D + K.
                ' With f = 0.02, L = 100 ft, ID = 0.5 ft and K = 2, ff1 is 0.03 and fL_D1 is 6.
                fL_D1 = ff1 * .LengthTotalFeet / .IDFeet

            End With

            ' UnknownEnd 2 solves for the outlet Mach from the known inlet Mach over the whole
            ' pipe length in one step.
            M2 = MachIsothermalFromfL_D(M1, 2, gamma1, fL_D1, Is_Choke)

            If Is_Choke Then
                ' Choked isothermal flow is capped at the limiting Mach 1/sqrt(gamma), not the
                ' value 1 the solver returns. For gamma = 1.4 this gives about 0.845.
                M2 = 1 / Math.Pow(gamma1, 0.5)
            ElseIf SolverError <> SolverErrorEnum.NO_ERRORS Then
                ' On a solver error the outlet values are left as they came in and nothing is
                ' saved.
                GoTo LOCAL_EXIT
            End If

            GAMMA2 = gamma1
            Z2 = Z1
            T2 = T1

            ' With constant temperature and area, constant mass flow keeps P*M fixed along the
            ' pipe. P1 = 100, M1 = 0.3 and M2 = 0.6 give P2 = 50.
            P2 = P1 * M1 / M2

            GetPandTStag(Pipe, P2, T2, M2, GAMMA2, PipeObj(Pipe).OutputRg(2), Po_2, To_2)

            Dim H1 As Double

            ' H1 is the static enthalpy at outlet T2 and P2. The stagnation value adds the kinetic
            ' term from M2 times the local sound speed.
            H1 = H_From_T(T2, P2, Pipe)
            a_1 = a_sonic(Pipe, T2, P2, Z1, gamma1, PipeObj(Pipe).OutputRg(2))

            If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                GoTo LOCAL_EXIT
            End If

            ' The constant puts the velocity-squared term into the same units as H1.
            Ho_2 = H1 + ((M2 * a_1) ^ 2) / (2 * 25036.849038259825)

            ' Stores only two points, the inlet at length 0 and the outlet at the full length.
            If SaveInternalResults Then
                SaveInternalPipeResults(0, 0, Pipe, Mdot_pipe, Po_1, To_1, Ho_1, M1, T1, P1, Z1, 0, ff1, 0, 0, 0)
                SaveInternalPipeResults(10, PipeObj(Pipe).LengthTotalFeet _
                               , Pipe, Mdot_pipe, Po_2, To_2, Ho_2, M2, T2, P2, Z2, 0, ff1, 0, 0, 0)
            End If

        End If

LOCAL_EXIT:

    End Sub


    ''' <summary>
    ''' Only legs of type legtypeClosed are examined; any other leg type returns False. The first
    ''' closing junction found ends the search.
    ''' </summary>
    Friend Function LegClosedByInternalJct(ByRef Leg As Integer) As Boolean
        Dim Jct As Integer
        Dim JctArrayIndex As Integer

        'return true if the specified leg is closed by an internal jct
        '(either a CV that is closed and has no reverse flow rating
        'or a throttle motor that is set to CLOSED

        LegClosedByInternalJct = False

        With SolverLegObj(Leg)
            If .LegType = CLegObject.legtypeEnum.legtypeClosed Then
                'at least one jct in the leg is closed
                For JctArrayIndex = 1 To .NumJcts
                    Jct = .JctIndex(JctArrayIndex)
                    If JctObj(Jct).SpecialCondition = 1 Then
                        LegClosedByInternalJct = True
                        GoTo LOCAL_EXIT
                    End If
                    ' A check valve closes the leg only when its ValveType is 1 and
                    ' SpecialCondition is 0.
                    If JctObj(Jct).JctType = ComponentType.jctCheckValve Then
                        If JctObj(Jct).JReliefValve.ValveType = 1 And JctObj(Jct).SpecialCondition = 0 Then
                            LegClosedByInternalJct = True
                            GoTo LOCAL_EXIT
                        End If
                    End If
                Next JctArrayIndex
            End If
        End With

LOCAL_EXIT:
    End Function


    ''' <summary>
    ''' Inverts MachFunction. Returns a Single, so the Mach result has single precision.
    ''' </summary>
    Friend Function M_Trans(ByVal F_M As Single, ByRef Z1 As Double, ByRef gamma1 As Double, ByRef Rg As Double) As Single
        'Returns the Mach number corresponding to the flow function F_M
        'returns 1 if the flow function exceeds the sonic value

        Dim iterations As Long
        Dim Sonic_check_Mach As Single
        Dim Old_M As Single
        Dim CheckError As Single

        ' Flow functions at or below 1e-8 are taken as zero flow.
        If F_M <= (CDbl(1) / 100000000.0#) Then
            M_Trans = 0
        Else

            ' MachFunction peaks at Mach 1, so a ratio above 1 means F_M is more than the sonic
            ' flow can carry, and the answer is 1.
            Sonic_check_Mach = F_M / MachFunction(1, gamma1, Z1, Rg)

            If Sonic_check_Mach > 1 Then
                M_Trans = 1
            Else
                iterations = 0
                Do
                    iterations = iterations + 1
                    Old_M = Sonic_check_Mach
                    ' Fixed-point step: F_M divided by the flow factor at the current Mach, which
                    ' is MachFunction(M)/M.
                    Sonic_check_Mach = F_M * Sonic_check_Mach / MachFunction(Sonic_check_Mach, gamma1, Z1, Rg)
                    ' Near Mach 1 the step changes very little each pass, so a near-sonic answer
                    ' is accepted before the 1e-6 relative test is met.
                    If Sonic_check_Mach > SONIC_MACH_NUMBER And Old_M > SONIC_MACH_NUMBER _
                        And Math.Abs(Sonic_check_Mach - Old_M) < 0.0001 Then
                        Exit Do
                    End If
                    CheckError = Math.Abs((Sonic_check_Mach - Old_M) / Sonic_check_Mach)
                Loop Until CheckError < 0.000001 Or iterations > COMPDATA.SolutionData.Max_Local_Iterations

                M_Trans = Sonic_check_Mach

                ' When the iteration cap is hit, the last estimate is still returned, and
                ' SolverError is also set.
                If iterations > COMPDATA.SolutionData.Max_Local_Iterations Then
                    If EXE_Mode = False Then
                    End If
                    SolverError = SolverErrorEnum.MACH_NUMBER_ITERATION_ERROR
                End If
            End If

        End If

    End Function

    ''' <summary>
    ''' Returns the Mach at the unknown end of an adiabatic duct. It returns 0 if the 500-iteration
    ''' cap is passed.
    ''' </summary>
    Private Function MachAdiabaticFromfL_D(ByVal MachKnown As Double, _
                                           ByRef UnknownEnd As Integer, _
                                           ByRef GAMMA As Double, _
                                           ByRef fL_D As Single, _
                                           ByRef IsChoked As Boolean, _
                                           Optional ByRef MachUnknown As Double = -1) As Double

        'UnknownEnd specfies which end is the unknown 1= Mach 1 and 2 = Mach 2 is the unknown

        '3/19/13 If UnknownEnd=1 then input fL_D should be positive for M1<M2 in the duct flow
        'This is contrary to the previousle established convention

        Dim iterations As Long
        Dim fL_D_star As Single
        Dim M_2 As Double
        Dim CheckError As Single
        Dim fL_D2 As Single
        Dim UnknownOld As Double

        If UnknownEnd = 2 Then
            MachUnknown = MachKnown
        ElseIf UnknownEnd = 1 Then
            If MachUnknown < 0 Then
                ' With no guess supplied (default -1), the inlet search starts at half the known
                ' Mach.
                MachUnknown = MachKnown / 2.0#
            End If
        End If

        ' fL_D_star is the friction length from the known Mach to sonic conditions.
        fL_D_star = fL_D_Adiabatic(MachKnown, GAMMA)

        If UnknownEnd = 2 Then
            'if we are solving for M2, then we are usually flowing from a known state to
            'more subsonic state. fl_D is positive in the direction of flow,
            'positive gas flows in the direction of increasing length,friction
            If fL_D > fL_D_star Then

                'flowing in the direction which we know becomes sonic because fL_D <0 for
                'the minimum system length at sonic conditions
                'perhaps a shock eventually occurs, but we will solve the isentropic
                'flow to sonic at this length
                MachAdiabaticFromfL_D = 1
                ' A pipe longer than the friction length to sonic chokes. The result is 1 and no
                ' iteration is done.
                IsChoked = True
                GoTo LOCAL_EXIT
            End If

            IsChoked = False
            ' The outlet's remaining friction length to sonic. fL_D_star = 5 and fL_D = 3 leave 2,
            ' so the outlet Mach is higher.
            fL_D2 = fL_D_star - fL_D
        Else
            If MachKnown >= 1 Then
                IsChoked = True
            Else
                IsChoked = False
            End If
            ' For an unknown inlet, the inlet lies fL_D further from sonic than the known outlet.
            fL_D2 = fL_D + fL_D_star
        End If

        Dim RESIDUAL As Double
        Dim CheckError_FLD As Single
        Dim IterationLimit As Long
        Dim Denominator_dMSQ As Double

        'Iterate to find the Mach umber associated with fL_D_star

        IterationLimit = 500
        CheckError_FLD = 0.00001
        iterations = 0
        CheckError = 1
        M_2 = MachUnknown ^ 2
        Do While CheckError >= CheckError_FLD And iterations <= IterationLimit

            iterations = iterations + 1
            UnknownOld = MachUnknown
            RESIDUAL = fL_D_Adiabatic(MachUnknown, GAMMA) - fL_D2
            Denominator_dMSQ = fL_D_Adiabatic_dMSQ(MachUnknown, GAMMA)

            ' Newton step on M squared, using the derivative with respect to M squared.
            M_2 = M_2 - RESIDUAL / Denominator_dMSQ

            ' Only subsonic steps are accepted. Otherwise the inlet guess is halved, or the outlet
            ' guess moves halfway to 1, and Newton restarts from there.
            If M_2 > 0 And M_2 < 1 Then
                MachUnknown = M_2 ^ 0.5
            Else
                If UnknownEnd = 1 Then
                    MachUnknown = MachUnknown / 2
                Else
                    MachUnknown = (MachUnknown + 1) / 2
                End If
                M_2 = MachUnknown ^ 2
            End If

            ' Convergence is an absolute Mach change below 1e-5.
            CheckError = Math.Abs(UnknownOld - MachUnknown)

        Loop

        ' On failure the function value stays at the Double default of 0.
        If iterations > IterationLimit Then

            If EXE_Mode = False Then
            End If
            SolverError = SolverErrorEnum.ADIABATIC_METHOD_ERROR
        Else
            MachAdiabaticFromfL_D = MachUnknown
        End If
LOCAL_EXIT:

    End Function

    ''' <summary>
    ''' M1 is ByVal, so clamping it to 1 does not reach the caller. The result never exceeds the
    ''' sonic value for the given gamma, Z and Rg.
    ''' </summary>
    Friend Function MachFunction(ByVal M1 As Double, ByRef gamma1 As Double, ByRef Z1 As Double, ByRef Rg As Double) As Double
        Dim FlowFactor As Double
        Const Conversion_22_Sqrt_s_to_ReturnUnits As Double = 0.0069444438888889
        'Determines the value of the mach function given M1, gamma1, Z1 and Rg
        'Mach numbers above 1 are limited to 1

        If M1 = 0 Then
            MachFunction = 0
        Else
            If M1 > 1 Then
                M1 = 1
            End If

            ' This factor depends on gamma, Z, Rg and Mach only. It rises with Mach up to 1.
            FlowFactor = Math.Sqrt(gamma1 / (Z1 * Rg)) * ((1 + M1 ^ 2 * (gamma1 - 1) / 2) ^ (-(gamma1 + 1) / (2 * (gamma1 - 1)))) * Math.Sqrt(0.0413458118607384) / Conversion_22_Sqrt_s_to_ReturnUnits

            MachFunction = M1 * FlowFactor

        End If

    End Function

    ''' <summary>
    ''' Same scheme as MachAdiabaticFromfL_D using the isothermal friction relation.
    ''' MaxIsothermalMach bounds accepted Newton steps and the choke test for an unknown inlet.
    ''' </summary>
    Private Function MachIsothermalFromfL_D(ByVal MachKnown As Double, _
                                            ByRef UnknownEnd As Integer, _
                                            ByRef GAMMA As Double, _
                                            ByRef fL_D As Single, _
                                            ByRef IsChoked As Boolean, _
                                            Optional ByRef MachUnknown As Double = -1, _
                                            Optional ByRef MaxIsothermalMach As Double = 1) As Double

        'UnknownEnd specfies which end is the unknown 1= Mach 1 and 2 = Mach 2 is the unknown

        '3/19/13 If UnknownEnd=1 then input fL_D should be positive for M1<M2 in the duct flow
        'This is contrary to the previousle established convention

        Dim iterations As Long
        Dim fL_D_Star As Single
        Dim M_2 As Double
        Dim CheckError As Single
        Dim fL_D2 As Single
        Dim UnknownOld As Double

        If UnknownEnd = 2 Then
            MachUnknown = MachKnown
        ElseIf UnknownEnd = 1 Then
            If MachUnknown < 0 Then
                MachUnknown = MachKnown / 2.0#
            End If
        End If

        fL_D_Star = fL_D_Isothermal(MachKnown, GAMMA)
        'MachUnknown is the value of the unknown end

        If UnknownEnd = 2 Then
            'if we are solving for M2, then we are usually flowing from a known state to
            'more subsonic state. fl_D is positive in the direction of flow,
            'positive gas flows in the direction of increasing length,friction
            If fL_D > fL_D_Star Then

                'flowing in the direction which we know becomes sonic because fL_D <0 for
                'the minimum system length at sonic conditions
                'perhaps a shock eventually occurs, but we will solve the isentropic
                'flow to sonic at this length
                MachIsothermalFromfL_D = 1
                ' Returns 1 when choked. LegCalcKnownMdot_Isothermal replaces this with
                ' 1/sqrt(gamma).
                IsChoked = True
                GoTo LOCAL_EXIT
            End If

            IsChoked = False
            ' The outlet's remaining friction length, as in the adiabatic case.
            fL_D2 = fL_D_Star - fL_D
        Else
            ' With the default bound of 1, a known outlet at or above Mach 1 is flagged as choked,
            ' but the inlet is still solved.
            If MachKnown >= MaxIsothermalMach Then
                IsChoked = True
            Else
                IsChoked = False
            End If

            'In either case fL_D is positive in the direction of increasing mach number
            'since positve gas flows in the direction of increasing  length,friction
            fL_D2 = fL_D + fL_D_Star
        End If
        'for AdiabaticFromfL_D positive gas flow in the direction of DECREASING fL_D
        Dim RESIDUAL As Double
        Dim CheckError_FLD As Single
        Dim IterationLimit As Long
        Dim Denominator_dMSQ As Double

        'Iterate to find the Mach umber associated with fL_D_star

        IterationLimit = 500
        CheckError_FLD = 0.00001
        iterations = 0
        CheckError = 1
        M_2 = MachUnknown ^ 2
        Do While CheckError >= CheckError_FLD And iterations <= IterationLimit

            iterations = iterations + 1
            UnknownOld = MachUnknown
            RESIDUAL = fL_D_Isothermal(MachUnknown, GAMMA) - fL_D2
            Denominator_dMSQ = fL_D_Isothermal_dMSQ(MachUnknown, GAMMA)

            M_2 = M_2 - RESIDUAL / Denominator_dMSQ

            ' The accepted range for M squared is compared directly against MaxIsothermalMach.
            If M_2 > 0 And M_2 < MaxIsothermalMach Then
                MachUnknown = M_2 ^ 0.5
            Else
                'these guesses are purly empirical and I found through testing
                If UnknownEnd = 1 Then
                    MachUnknown = MachUnknown / 2
                Else
                    MachUnknown = (MachUnknown + 1) / 2
                End If
                M_2 = MachUnknown ^ 2
            End If

            CheckError = Math.Abs(UnknownOld - MachUnknown)

        Loop

        ' The function value stays 0 on failure, and SolverError is set.
        If iterations > IterationLimit Then
            'If it does not converge in IterationLimit+ iterations, perhaps it
            'does not have a solution for this value of fL_D2

            If EXE_Mode = False Then
            End If
            SolverError = SolverErrorEnum.ISOTHERMAL_METHOD_ERROR

        Else
            MachIsothermalFromfL_D = MachUnknown
        End If
LOCAL_EXIT:


    End Function


    ''' <summary>
    ''' Sets FlowGroup on every solver leg. All legs are reset to leggroupVariable first, so
    ''' SetFlowGroup can tell which legs are still unclassified.
    ''' </summary>
    Friend Sub MapFlowGroups()

        Dim LegArrayIndex As Integer
        Dim JctArrayIndex As Integer
        Dim BeginEndJct As Integer
        Dim FromMap As Integer
        Dim LegGroupFlowMap() As Integer
        '***************************************************
        If EXE_Mode And ErrorTrap Then
            ' Errors are skipped only when both EXE_Mode and ErrorTrap are set.
            On Error Resume Next
        End If

        'initialize leg groups to indeterminate
        For LegArrayIndex = 1 To NumSolverLegObjs
            SolverLegObj(LegArrayIndex).FlowGroup = CLegObject.leggroupEnum.leggroupVariable
        Next LegArrayIndex

        'map leg networks to flow groups
        ReDim LegGroupFlowMap(NumSolverLegObjs)

        For LegArrayIndex = 1 To NumSolverLegObjs
            With SolverLegObj(LegArrayIndex)
                If .FlowGroup = CLegObject.leggroupEnum.leggroupVariable Then
                    ' Relies on the enum order: types above legtypeMaxRegularBranch are closed,
                    ' and types from legtypeAttachToFivePlus up to it carry junctions.
                    If .LegType > CLegObject.legtypeEnum.legtypeMaxRegularBranch Then
                        'legs that have note been classified can be either closed or dependent legs
                        .FlowGroup = CLegObject.leggroupEnum.leggroupClosed
                    ElseIf .LegType >= CLegObject.legtypeEnum.legtypeAttachToFivePlus Then
                        'both leg dependent and regular branches have junctions
                        'find the junction and see if it has been classified
                        If .FlowLeg >= 0 Then
                            ' Mapping starts at the upstream junction of the solved flow: the
                            ' first junction for zero or positive FlowLeg, otherwise the last.
                            BeginEndJct = .FirstJctIndex
                        Else
                            BeginEndJct = .LastJctIndex
                        End If

                        Call SetFlowGroup(LegArrayIndex, BeginEndJct, FromMap, LegGroupFlowMap)
                    ElseIf .LegType = CLegObject.legtypeEnum.legtypeDependentIndirect Or .LegType = CLegObject.legtypeEnum.legtypeDependentDirect Then
                        .FlowGroup = CLegObject.leggroupEnum.leggroupDependent
                    End If
                End If
            End With
        Next LegArrayIndex

        'map junctions to flow groups
        For JctArrayIndex = 1 To MaxJctIndex
            If JctObj(JctArrayIndex).JctType = CJctCommon.ComponentType.jctPBV Then
                If JctObj(JctArrayIndex).JFlowKnown.Position = 1 Then
                    LegArrayIndex = JctObj(JctArrayIndex).JctInWhichLeg
                End If
            End If
        Next JctArrayIndex

    End Sub

    Friend Function MaxNumPipeSegmentsFixed() As Long

        'Returns the maximum number of compressible sections for any
        'pipe.

        Dim MaxNumCompSections As Long
        Dim PipeArrayIndex As Integer

        MaxNumPipeSegmentsFixed = 1
        ' SolutionMethod 2 always reports one segment.
        If COMPDATA.SolutionData.SolutionMethod = 2 Then
            'nothing to do
            GoTo LOCAL_EXIT
        End If

        For PipeArrayIndex = 1 To MaxPipeIndex
            Dim numSegments As Long = PipeObj(PipeArrayIndex).NumCompSections

            If numSegments > MaxNumCompSections Then
                MaxNumCompSections = numSegments
            End If
        Next PipeArrayIndex

        ' With no pipes, or none with compressible sections, this returns 0, not 1.
        MaxNumPipeSegmentsFixed = MaxNumCompSections

LOCAL_EXIT:

    End Function

    ''' <summary>
    ''' Viscosity for the pipe's fluid at T and p. DatabaseSource values not listed here, and
    ''' unlisted curve-fit types, return 0.
    ''' </summary>
    Friend Function mu(ByVal Pipe As Integer, ByVal T As Double, ByVal p As Double) As Single

        Dim ChempakError As Integer
        Dim ProductIndex As Integer
        Dim mu1 As Single
        Dim Temp1 As Single
        Dim n As Integer

        ' A zero pressure is replaced by 15 before any property call.
        If p = 0 Then
            p = 15
        End If

        ' Temperature is limited for every source. Pressure is limited only for sources 2, 4 and
        ' 6.
        T = TemperatureLimit(T)

        Select Case COMPDATA.SystemData.DatabaseSource

            Case 1

                ProductIndex = 1

                'get the temperature corresponding to the bounding temperatures
                'for the curve fit from the fcn GetTemperatureForProperty
                T = TemperatureLimit(T)
                Temp1 = GetTemperatureForProperty(T, Temp_Prop(ProductIndex))

                Select Case COMPDATA.SystemData.ProjectFluid(1).ViscosityCurveFitType

                    Case CurveFitEnum.CurveFitEquationPolynomial

                        'cubic curve fit
                        mu1 = 0
                        ' Polynomial in the limited temperature with coefficients con(0) to
                        ' con(Number). With Number = 3, mu = c0 + c1*T + c2*T^2 + c3*T^3.
                        For n = 0 To mu_Prop(ProductIndex).Number
                            mu1 = mu1 + mu_Prop(ProductIndex).con(n) * Temp1 ^ n
                        Next n

                    Case CurveFitEnum.CurveFitEquationInterpXY

                        With COMPDATA.SystemData.ProjectFluid(1)
                            ' Column 2 of the raw data is interpolated, then converted from the
                            ' fluid's viscosity units.
                            mu1 = .RawDataSet.GetInterpolatedValue(Temp1, 2, True, False, 0)
                            mu1 = mu1 * Convert_To_lbm_p_sec_ft(.ViscosityUnits)
                        End With

                End Select

                mu = mu1

            Case 2 ' Chemical mixture

                p = PressureLimit(p)

                ' Concentrations must be set for this pipe before the property call reads them.
                AFTSetConcentrations(NumberOfPureFluids, Pipe, _
                                     COMPDATA.objtypesEnum.objtypePipe, COMPDATA.SolutionData.ConcentrationBalance)

                mu = RENVEVIAGetChempakPropertyPT(6, p, T, 0, ChempakError, 0, True, 1)



            Case 4 ' Pure substance


                p = PressureLimit(p)
                mu = SteamCalcProp(FLUID.stmcalcPropEnum.stmcalcPressure, FLUID.stmcalcPropEnum.stmcalcTemperature, FLUID.stmcalcPropEnum.stmcalcViscosity, p, T)

            Case 6
                p = PressureLimit(p)
                ' Uses the pipe's own fluid composition, so pipes can differ.
                mu = GetProperty_FromPT(RefProp.DynamicPropertyEnum.Viscosity, p, T, PipeObj(Pipe).FluidComposition, 1)
        End Select

    End Function

    ''' <summary>
    ''' A leg counts as outflow when its signed index and its solved flow differ in sign. Closed leg
    ''' types and higher are skipped. A leg with zero flow has sign 0, so it also counts.
    ''' </summary>
    Private Function NumPipesPhysicallyFlowOutOfJct(ByRef JctIndex As Integer, ByRef PipeIndex As Integer) As Integer

        Dim NumLegsPhysicallyFlowOffJct As Integer
        Dim LocalLegIndex As Integer
        Dim LegArrayIndex As Integer

        'sets PipeIndex to the index of the only pipe that
        'physically flows out of Jct
        'returns the number of pipes flowing physically out of the Jct


        NumLegsPhysicallyFlowOffJct = 0
        PipeIndex = 0

        With JctObj(JctIndex)

            For LocalLegIndex = 1 To .NumLegsAtJct

                LegArrayIndex = .LegsAtJct(LocalLegIndex)

                'if the sign of the direction of .LegsAtJctSigned(LocalLegIndex)
                'is != the solved flow direction of the leg then the gas
                'is flowing out of the jct into leg LegArrayIndex

                If Not Math.Sign(.LegsAtJctSigned(LocalLegIndex)) = Math.Sign(SolverLegObj(LegArrayIndex).FlowLeg) And SolverLegObj(LegArrayIndex).LegType < CLegObject.legtypeEnum.legtypeClosed Then
                    NumLegsPhysicallyFlowOffJct = NumLegsPhysicallyFlowOffJct + 1

                    'set pipe index to the outflowing pipe
                    If .LegsAtJctSigned(LocalLegIndex) > 0 Then
                        ' A positive signed entry means the junction is at the leg's end, so the
                        ' outflowing pipe is the leg's last pipe; otherwise it is its first pipe.
                        PipeIndex = SolverLegObj(LegArrayIndex).LastPipeIndex
                    Else
                        PipeIndex = SolverLegObj(LegArrayIndex).PipeIndex(1)
                    End If

                End If

            Next LocalLegIndex

        End With

        ' PipeIndex is kept only when exactly one leg flows out.
        If NumLegsPhysicallyFlowOffJct <> 1 Then
            'not a PHYSICALLY termed-out Jct
            PipeIndex = 0
        End If

        NumPipesPhysicallyFlowOutOfJct = NumLegsPhysicallyFlowOffJct

    End Function
    ''' <summary>
    ''' Advances the state over DX with the outlet pressure known, for the pipe's heat-transfer
    ''' model. F1 is computed only when no model step exits early.
    ''' </summary>
    Private Sub PerformLengthMarchFlowCalc(ByVal Pipe As Integer, _
                                           ByVal Mdot_pipe As Double, _
                                           ByRef M2 As Double, _
                                           ByRef GAMMA As Double, _
                                           ByRef CP1 As Single, _
                                           ByRef Z2 As Double, _
                                           ByRef Po_2 As Double, _
                                           ByRef To_1 As Double, _
                                           ByRef To_2 As Double, _
                                           ByRef T1 As Double, _
                                           ByRef T2 As Double, _
                                           ByRef Ho_1 As Double, _
                                           ByRef Ho_2 As Double, _
                                           ByRef P1 As Double, _
                                           ByRef P2 As Double, _
                                           ByRef DX As Double, _
                                           ByRef F1 As Single, _
                                           ByRef U1_Overall As Single, _
                                           ByRef H1_internal As Single, _
                                           ByRef d_El As Double, _
                                           ByRef LocalGravityInGs As Double, _
                                           ByRef H1_external As Single)

        Dim T_Wall As Double
        Dim Qinccf As Double
        Dim TemperatureProfile(6) As Double
        Dim T_avg As Double
        Dim P_avg As Double

        ' These are filled only by the wall-temperature models and stay 0 otherwise.
        U1_Overall = 0
        H1_internal = 0
        H1_external = 0

        ' ByVal, so the sign change does not reach the caller. All heat terms below are per unit
        ' of positive flow.
        Mdot_pipe = Math.Abs(Mdot_pipe)

        With PipeObj(Pipe)

            '********************STEP # 1 determine To_2  *******************************
            Select Case .HeatTransferModel
                Case 1 'Isothermal
                    'Ho2 is not known T2 is, solve for Ho_2 and Po_2 and M_2 (Ideal gas Ht=Cp*T_avg)
                    T2 = T1
                    CalcProp_Known_T_Po(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)

                    If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                        GoTo LOCAL_EXIT
                    End If

                    ' Every model subtracts the elevation term. A rise lowers Ho_2 in proportion
                    ' to d_El and the local gravity in g.
                    Ho_2 = Ho_2 - d_El * LocalGravityInGs * 0.00128506746  'STMCALC works with positive heights

                    T2 = T1


                Case 0 'Adiabatic Ho_2 = Ho_1

                    'Z2 is not known, solve for T2,M_2, Ho2, and Po_2, from Mdot_pipe, P2, Ho_1
                    Ho_2 = Ho_1 - d_El * LocalGravityInGs * 0.00128506746

                    CalcProp_Known_Ho_Po(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)
                    If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                        GoTo LOCAL_EXIT
                    End If



                Case 3 'Adiabatic Wall Heat Flux

                    ' q times N = PipeHeatFlux * Perimeter
                    'q = PipeHeatFlux*perimeter/Npipes
                    'Ho_2 = Ho_1 + q*dx*N/Mdot_pipe Coverage = 1/N
                    'Ho_2 = Ho_1 + PipeHeatFlux*dx*Perim*Coverage/Mdot_pipe
                    If DX >= 0 And DX <= .LengthTotalFeet Then
                        ' DX is clamped to 0..LengthTotalFeet. With flux 10, DX 5, perimeter 2,
                        ' ratio 1 and flow 4, Ho_2 gains 25.
                        Ho_2 = Ho_1 + .PipeHeatFlux * DX * .Perimeter(diaChangeEnum.diaSolverReduced) * .HTAreaRatio / Mdot_pipe
                    ElseIf DX < 0 Then
                        Ho_2 = Ho_1
                    ElseIf DX > .LengthTotalFeet Then
                        'DX Can not be greater than Length, but if it is, ther is rounding error
                        Ho_2 = Ho_1 + .PipeHeatFlux * .LengthTotalFeet * .Perimeter(diaChangeEnum.diaSolverReduced) * .HTAreaRatio / Mdot_pipe
                    End If

                    Ho_2 = Ho_2 - d_El * LocalGravityInGs * 0.00128506746

                    'now solve for T_2 and ect.
                    CalcProp_Known_Ho_Po(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)
                    If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                        GoTo LOCAL_EXIT
                    End If

                Case 4

                    If DX >= 0 And DX <= .LengthTotalFeet Then
                        ' The total heat rate is spread by length fraction. Rate 1000, DX 25 of
                        ' 100, ratio 1 and flow 2 add 125.
                        Ho_2 = Ho_1 + .PipeHeatRate * (DX / .LengthTotalFeet) * .HTAreaRatio / Mdot_pipe
                    ElseIf DX < 0 Then
                        Ho_2 = Ho_1
                    ElseIf DX > .LengthTotalFeet Then
                        'DX Can not be greater than Length, but if it is, ther is rounding error
                        Ho_2 = Ho_1 + .PipeHeatRate * .HTAreaRatio / Mdot_pipe
                    End If

                    Ho_2 = Ho_2 - d_El * LocalGravityInGs * 0.00128506746

                    'now solve for T_2 and ect.
                    CalcProp_Known_Ho_Po(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)
                    If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                        GoTo LOCAL_EXIT
                    End If

                Case 2, 5, 6, 7 'USER Supplied T_wall from Interpolation Tables
                    'Determine Wall Temperature Profile
                    'setting values into P_avg and T_avg
                    'variable values for T2 or P2 or To_2 assumed here
                    If T2 = 0 Then
                        ' Zero outlet values mean not yet solved, so the inlet values stand in for
                        ' the first averages.
                        T2 = T1
                    End If
                    If P2 = 0 Then
                        P2 = P1
                    End If
                    If To_2 = 0 Then
                        To_2 = To_1
                    End If
                    T_avg = CommonNumbers.Avg_D(T1, T2)
                    P_avg = CommonNumbers.Avg_D(P1, P2)

                    ' To_2 is replaced by the mean of inlet and outlet stagnation temperatures,
                    ' and the wall profile is computed from that mean.
                    To_2 = Avg_D(To_1, To_2)
                    CP1 = CP_Arrow(Pipe, T_avg, P_avg)

                    If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                        GoTo LOCAL_EXIT
                    End If

                    CalcWallTemperatureProfile(Pipe, Mdot_pipe, To_2, P_avg, CDbl(.AmbientTemperatureDegR), TemperatureProfile, U1_Overall, T_Wall, H1_internal, H1_external, True)

                    ' At DX = 0 the exponential is 1, so this gives To_1 back. As DX grows it
                    ' approaches T_Wall plus ambient.
                    To_2 = (T_Wall + .AmbientTemperatureDegR) - (.AmbientTemperatureDegR - To_1 + T_Wall) * Exp(-1 * U1_Overall * DX * .Perimeter(diaChangeEnum.diaSolverReduced) / (3600 * Mdot_pipe * CP1))

                    ' Ho_2 then changes by CP1*(To_2 - To_1).
                    Qinccf = Mdot_pipe * CP1 * (To_2 - To_1)
                    ' Zero flow keeps only the elevation term.
                    If Mdot_pipe = 0 Then
                        Ho_2 = Ho_1 - d_El * LocalGravityInGs * 0.00128506746
                    Else
                        Ho_2 = Ho_1 + Qinccf / Mdot_pipe - d_El * LocalGravityInGs * 0.00128506746
                    End If

                    CalcProp_Known_Ho_Po(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)

                    If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                        GoTo LOCAL_EXIT
                    End If

            End Select

            ' The friction factor uses the mean of inlet and outlet static T and P, plus K*ID/L as
            ' in LegCalcKnownMdot_Isothermal.
            F1 = f_factor(Pipe, Mdot_pipe, Re_Arrow(Pipe, Mdot_pipe, Avg_D(T1, T2), Avg_D(P1, P2))) _
                + GetPipeKFactor(Pipe) * .IDFeet / .LengthTotalFeet
        End With

LOCAL_EXIT:


    End Sub

    ''' <summary>
    ''' Same as PerformLengthMarchFlowCalc, but the outlet Mach is known, so the CalcProp_Known_*_M
    ''' routines are used.
    ''' </summary>
    Private Sub PerformMachMarchFlowCalc(ByVal Pipe As Integer, _
                                         ByVal Mdot_pipe As Double, _
                                         ByRef M2 As Double, _
                                         ByRef GAMMA As Double, _
                                         ByRef CP1 As Single, _
                                         ByRef Z2 As Double, _
                                         ByRef Po_2 As Double, _
                                         ByRef To_1 As Double, _
                                         ByRef To_2 As Double, _
                                         ByRef T1 As Double, _
                                         ByRef T2 As Double, _
                                         ByRef Ho_1 As Double, _
                                         ByRef Ho_2 As Double, _
                                         ByRef P1 As Double, _
                                         ByRef P2 As Double, _
                                         ByRef DX As Double, _
                                         ByRef F1 As Single, _
                                         ByRef U1_Overall As Single, _
                                         ByRef H1_internal As Single, _
                                         ByRef d_El As Double, _
                                         ByRef LocalGravityInGs As Double, _
                                         ByRef H1_External As Single)

        Dim Rg As Double
        Dim Qinccf As Double
        Dim TemperatureProfile(6) As Double
        Dim T_wall As Double
        Dim T_avg As Double
        Dim P_avg As Double


        U1_Overall = 0
        H1_internal = 0
        H1_External = 0

        Mdot_pipe = Math.Abs(Mdot_pipe)


        '********************STEP # 1 determine To_2  *******************************
        Rg = PipeObj(Pipe).OutputRg(2)
        Select Case PipeObj(Pipe).HeatTransferModel
            Case 1 'Isothermal
                'Ho2 is not known  M2 is known solve for Ho_2 and other state parameters
                T2 = T1
                CalcProp_Known_T_M(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)
                If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                    GoTo LOCAL_EXIT
                End If

                Ho_2 = Ho_2 - d_El * LocalGravityInGs * 0.00128506746
                'Ho2 should be in joules/lbm
            Case 0 'Adiabatic Ho_2 = Ho_1
                'To_2 is not known solve for Po_2 * (M1/M2)(T2/T1)^((gamma+1)/(2*(gamma-1)))

                'first guess T_2=0
                'T_2 is not known to guess Ho_2=Ho_1
                'solve for Ho sub 2.
                'Ho_2 = Ho_1 + Cp_gas*(TWALL - T_2)

                'given Mdot_pipe,Ho_2  find T_2, M_2, P_1, T_avg_gas , and CP_gas

                Ho_2 = Ho_1 - d_El * LocalGravityInGs * 0.00128506746
                CalcProp_Known_Ho_M(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)
                If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                    GoTo LOCAL_EXIT
                End If

            Case 3 'Adiabatic Wall Heat Flux
                ' q times N = PipeHeatFlux * Perimeter
                'q = PipeHeatFlux*perimeter/Npipes
                'Ho_2 = Ho_1 + q*dx*N/Mdot_pipe Coverage = 1/N
                'Ho_2 = Ho_1 + PipeHeatFlux*dx*Perim*Coverage/Mdot_pipe
                With PipeObj(Pipe)
                    If DX >= 0 And DX <= .LengthTotalFeet Then
                        Ho_2 = Ho_1 + .PipeHeatFlux * DX * .Perimeter(diaChangeEnum.diaSolverReduced) * .HTAreaRatio / Mdot_pipe
                    ElseIf DX < 0 Then
                        Ho_2 = Ho_1
                    ElseIf DX > .LengthTotalFeet Then
                        Ho_2 = Ho_1 + .PipeHeatFlux * .LengthTotalFeet * .Perimeter(diaChangeEnum.diaSolverReduced) * .HTAreaRatio / Mdot_pipe
                    End If

                    Ho_2 = Ho_2 - d_El * LocalGravityInGs * 0.00128506746
                End With

                'now solve for T_2 and ect.
                CalcProp_Known_Ho_M(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)
                If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                    GoTo LOCAL_EXIT
                End If

            Case 4
                With PipeObj(Pipe)
                    If DX >= 0 And DX <= .LengthTotalFeet Then
                        Ho_2 = Ho_1 + .PipeHeatRate * (DX / .LengthTotalFeet) * .HTAreaRatio / Mdot_pipe
                    ElseIf DX < 0 Then
                        Ho_2 = Ho_1
                    ElseIf DX > .LengthTotalFeet Then
                        Ho_2 = Ho_1 + .PipeHeatRate * .HTAreaRatio / Mdot_pipe
                    End If

                    Ho_2 = Ho_2 - d_El * LocalGravityInGs * 0.00128506746
                End With

                'now solve for T_2 and ect.
                CalcProp_Known_Ho_M(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)
                If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                    GoTo LOCAL_EXIT
                End If

            Case 2, 5, 6, 7 'USER Supplied T_wall from Interpolation Tables
                'Determine Wall Temperature Profile

                'setting values into P_avg and T_avg
                'variable values for  T2 or P2 or To_2 assumed here

                If T2 = 0 Then
                    'T_2 is not known to guess
                    'Ho_2=Ho_1  however T1 is used instead
                    'solve for Ho sub 2.
                    'Ho_2 = Ho_1 + Cp_gas*(TWALL - T_2)

                    T2 = T1
                End If

                If P2 = 0 Then
                    'CheckError for convergence on P2 guess and convergence on solved P2value
                    P2 = P1
                End If

                If To_2 = 0 Then
                    'CheckError for convergence on To2 guess and convergence on solved To2value
                    To_2 = To_1
                End If

                T_avg = CommonNumbers.Avg_D(T1, T2)
                P_avg = CommonNumbers.Avg_D(P1, P2)

                ' As in the length march, To_2 becomes the inlet/outlet stagnation mean before the
                ' wall profile is computed.
                To_2 = Avg_D(To_1, To_2)
                CP1 = CP_Arrow(Pipe, T_avg, P_avg)
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                    GoTo LOCAL_EXIT
                End If

                'use to_avg just calculated above to determine the twall profile and furture calculations
                'no change in flowrate because iteration on Mdot was solved with known M1 and M2
                With PipeObj(Pipe)
                    CalcWallTemperatureProfile(Pipe, Mdot_pipe, To_2, P_avg, CDbl(.AmbientTemperatureDegR), TemperatureProfile, U1_Overall, T_wall, H1_internal, H1_External, True)

                    To_2 = (T_wall + .AmbientTemperatureDegR) - (.AmbientTemperatureDegR - To_1 + T_wall) * Exp(-1 * U1_Overall * DX * .Perimeter(diaChangeEnum.diaSolverReduced) / (3600 * Mdot_pipe * CP1))

                    Qinccf = Mdot_pipe * CP1 * (To_2 - To_1)
                End With

                ' Unlike the length march, there is no zero-flow branch here; Mdot_pipe divides
                ' directly.
                Ho_2 = Ho_1 + Qinccf / Mdot_pipe - d_El * LocalGravityInGs * 0.00128506746

                'now solve for T_2 and ect.
                CalcProp_Known_Ho_M(Pipe, Mdot_pipe, Po_2, To_2, Ho_2, P2, T2, M2, Z2, GAMMA)
                If SolverError <= SolverErrorEnum.STMCALC_ERROR Then
                    GoTo LOCAL_EXIT
                End If

        End Select


        With PipeObj(Pipe)
            F1 = f_factor(Pipe, _
                          Mdot_pipe, _
                          Re_Arrow(Pipe, Mdot_pipe, Avg_D(T1, T2), Avg_D(P1, P2))) _
                          + GetPipeKFactor(Pipe) * .IDFeet / .LengthTotalFeet
        End With

LOCAL_EXIT:

    End Sub

End Module
