Option Strict Off
Option Explicit On
Partial Module SOLVMOD2

    ''' <summary>
    ''' The reference depends on the junction type: the junction itself, another pipe end, or an
    ''' exit pressure. The result is 0 for an unchoked pipe and for any case no branch assigns.
    ''' </summary>
    Private Function GetChokedJctStagPressureDrop(ByRef PipeIndex As Integer) As Single

        'This function finds the probable stagnation pressure drop for a choked
        '   pipe leaving a junction.
        'Called by:
        '   SOLVERMOD - GetCompDeltaP()

        Dim LocalPipeIndex, AdjacentPipeIndex As Integer
        Dim JctIndex As Integer
        Dim MatchingEndIndex, AssociatedPipeIndex As Integer
        Dim J, I As Integer
        Dim tempCPipe As CPipe
        Dim tempCJctCommon As CJctCommon

        'First, find the junction from which the pipe leaves

        tempCPipe = PipeObj(PipeIndex)
        With tempCPipe
            If .ChokeStatus = ChokeParams.UNCHOKED Then
                GetChokedJctStagPressureDrop = 0.0#
                Exit Function
            End If
            ' Zero flow counts as forward, so the outlet-end junction is used.
            If .OutputFlowPipe >= 0.0# Then
                JctIndex = .JctIndexAtPipeEnd(PIPEEND.OUTLET)
            Else
                JctIndex = .JctIndexAtPipeEnd(PIPEEND.INLET)
            End If
        End With
        tempCPipe = Nothing
        LocalPipeIndex = FindPipeEndpoint(PipeIndex, JctIndex)

        'Now, we need to find another pipe associated with this jct

        With JctObj(JctIndex)
            If .PipeIndex(1) = PipeIndex Then
                AssociatedPipeIndex = .PipeIndex(2)
            Else
                AssociatedPipeIndex = .PipeIndex(1)
            End If
        End With
        tempCJctCommon = Nothing
        ' A partner index of 0 or less means no second pipe, and MatchingEndIndex stays 0.
        If AssociatedPipeIndex <= 0 Then MatchingEndIndex = 0 Else MatchingEndIndex = FindPipeEndpoint(AssociatedPipeIndex, JctIndex)

        'Now, we should have all the pieces, so calculate the stagnation pressure drop

        Select Case JctObj(JctIndex).JctType
            Case 2, 4
                With PipeObj(PipeIndex)
                    GetChokedJctStagPressureDrop = .OutputPressureStag(LocalPipeIndex) - JctObj(JctIndex).OutputPressureStag
                End With
            Case 1, 7
                For I = 1 To JctObj(JctIndex).NumberOfPipes
                    AssociatedPipeIndex = JctObj(JctIndex).PipeIndex(I)
                    ' A negative product of signed index and flow marks a pipe flowing into the
                    ' junction. The first such pipe other than the choked one is used; if none
                    ' qualifies, the result stays 0.
                    If AssociatedPipeIndex <> PipeIndex AndAlso (JctObj(JctIndex).PipeIndexSigned(I) * PipeObj(AssociatedPipeIndex).OutputFlowPipe) < 0.0# Then
                        'We have found the incoming pipe which feeds the choked flow divider pipe
                        MatchingEndIndex = FindPipeEndpoint(AssociatedPipeIndex, JctIndex)
                        With PipeObj(PipeIndex)
                            GetChokedJctStagPressureDrop = .OutputPressureStag(LocalPipeIndex) - PipeObj(AssociatedPipeIndex).OutputPressureStag(MatchingEndIndex)
                        End With
                        Exit Function
                    End If
                Next I
                'We should NEVER get here!!!!
            Case 8, 10, 12
                'Flow Combiner/Multi-port Diffuser,
                'Exit, Tank, or Open Jct
                With PipeObj(PipeIndex)
                    If Is_Exit_Type(JctIndex) Then
                        GetChokedJctStagPressureDrop = .OutputPressureStag(LocalPipeIndex) - JctObj(JctIndex).OutputPressureStag
                    Else
                        GetChokedJctStagPressureDrop = .OutputPressureStag(LocalPipeIndex) - PipeObj(AssociatedPipeIndex).OutputPressureStag(MatchingEndIndex)
                    End If
                End With
            Case 16
                If JctObj(JctIndex).NumberOfPipes = 1 Then
                    GetChokedJctStagPressureDrop = PipeObj(PipeIndex).OutputPressureStag(LocalPipeIndex) - P_Exit(JctIndex)
                Else
                    GetChokedJctStagPressureDrop = JctObj(JctIndex).OutputPressureStag - P_Exit(JctIndex)
                End If
            Case 21
                ' A relief valve type not listed here leaves the result at 0.
                Select Case ReliefValveType(JctIndex)
                    Case Arrow_Enums.ReliefValveTypeParam.ARROWVALVETYPE_EXIT
                        GetChokedJctStagPressureDrop = JctObj(JctIndex).OutputPressureStag - P_Exit(JctIndex)
                    Case Arrow_Enums.ReliefValveTypeParam.ARROWVALVETYPE_OPEN
                        GetChokedJctStagPressureDrop = PipeObj(PipeIndex).OutputPressureStag(LocalPipeIndex) - P_Exit(JctIndex)
                    Case Arrow_Enums.ReliefValveTypeParam.ARROWVALVETYPE_SOLVER
                        GetChokedJctStagPressureDrop = PipeObj(PipeIndex).OutputPressureStag(LocalPipeIndex) - PipeObj(AssociatedPipeIndex).OutputPressureStag(MatchingEndIndex)
                End Select
            Case Else
                GetChokedJctStagPressureDrop = PipeObj(PipeIndex).OutputPressureStag(LocalPipeIndex) - PipeObj(AssociatedPipeIndex).OutputPressureStag(MatchingEndIndex)
        End Select

    End Function

    Friend Function GetChokeStatusShort(ByVal Leg As Integer) As String

        'This function returns a character representation of Choke Status
        'Called by:
        '   CALCMOD - TblCalcs_Solver
        '   CALCMOD - TblSolverOutput
        '   CALCMOD - TblTransMassFlow_Solver

        If ErrorTrap Then On Error Resume Next

        Dim TempString As String = Nothing

        ' A status not listed, or any error while ErrorTrap is set, returns Nothing.
        Select Case CInt(SolverLegObj(Leg).ChokeStatus)
            Case ChokeParams.UNCHOKED
                TempString = "Not choked"
            Case ChokeParams.CHOKE_DEP
                TempString = "Choke Dep"
            Case ChokeParams.CHOKED
                TempString = "Choked"
            Case ChokeParams.CHOKE_UNIQUE
                TempString = "Choke Unique"
            Case ChokeParams.CHOKE_EXCEEDED
                TempString = "Choke Exceed"
        End Select

        GetChokeStatusShort = TempString

    End Function

    Private Sub GetPandTStag(ByVal Pipe As Integer, ByVal P1 As Double, ByVal T1 As Double, ByVal M1 As Double, ByVal gamma1 As Double, ByVal Rg1 As Double, ByRef PStag1 As Double, ByRef TStag1 As Double, Optional ByVal TStagStart As Double = -1.0#)

        'This subroutine calculates stagnation conditions at a specified Mach Number from static conditions.
        'Inputs
        'Pipe - Name Index of the Pipe Object for the Given Static Conditions and Mach Number
        'P1 - Given Static Pressure
        'T1 - Given Static Temperature
        'M1 - Given Mach Number
        'gamma1 - Given Ratio of Specific Heats
        'Rg1 - Given Gas Constant
        'TStagStart - Estimated Stagnation Temperature (optional)
        'Outputs
        'PStag1 - Stagnation Pressure at Given Conditions
        'TStag1 - Stagnation Temperature at Given Conditions
        'Calls:
        '   SOLVMOD2->PressureLimit
        '   SOLVEMOD->TemperatureLimit

        '3/15/99 - this code is now also used as the "improved" methodology for updating gamma and z.
        'A concern in the stagnation calcs is that as Mach number increases (and static temperature
        'concurrently decreases), gamma and zstag will typically increase as the fluid approaches its
        'liquid state.  This is often characteristic of a liquid-vapor mixture, such as a refrigerant.
        'Normally, in stagnation calcs for arrow, we approximate that gamma and z are invariant
        'from static to stagnation condition.  For a refrigerant flowing from a storage tank to choke
        'conditions as an expanding gas (choke mass flow and relief sizing calcs), this approximation
        'can lead to inflated mass flow rates.  The "improved" method evaluates the fluid properties at
        'the average of the static and estimated stagnation temperatures and uses the resulting Cp
        'in the stagnation relations.

        '6/15/2012 - for safety, bypass the new methodology when pipe=0.
        'We do not want to call GetProps_Cp_Gamma_Z_ASonic here when pipe=0.
        'In some (typically transient) arrow calcs, pipes with a pipeindex of
        '0 may occur in pipes that exist but do not yet have a defined flow
        'because flow has not reached them.  GetProps_Cp_Gamma_Z_ASonic should
        'never be called in such circumstances.
        Dim Rg As Single
        Dim Cp, gamma, Z, SoundSpeed, TStagStar As Double

        ' The simple formulas are used when Pipe is negative, Pipe is 0 with DatabaseSource 2, the
        ' improved method is off, or gamma is constant. Pipe 0 with any other database source
        ' still reaches the property call.
        If (Pipe = 0 And SystemData.DatabaseSource = 2) Or (Pipe < 0) Or Not SolutionData.UseImprovedStagStaticMethod Or SystemData.GammaAccuracy = GammaAccuracyParam.CONSTANT Then

            ' With gamma1 = 1.4 and M1 = 1 the factor is 1.2, so TStag1 = 1.2 × T1 and PStag1 =
            ' 1.2^3.5 × P1, about 1.893 × P1.
            TStag1 = T1 * (1 + (gamma1 - 1) / 2 * M1 ^ 2)
            PStag1 = P1 * (1 + (gamma1 - 1) / 2 * M1 ^ 2) ^ (gamma1 / (gamma1 - 1))

        Else

            'Estimate the stagnation temperature from the energy equation.  Rely on
            'solver result if this is provided
            Dim T1Star, gamma1Star, Cp1Star, TStag_est As Double
            Dim z1Star As Single
            Dim i As Integer

            'First, we must calculate Cp, gamma, and z at the average of the static and
            'estimated stagnation temperatures.
            If TStagStart < 0.0# Then TStag_est = T1 * (1 + (gamma1 - 1) / 2 * M1 ^ 2) Else TStag_est = TStagStart
            ' A negative TStagStart, including the default -1, means no solver estimate.
            ' Properties are taken at the mean of the estimate and T1, e.g. 500 and 600 give 550.
            TStagStar = (TStag_est + T1) / 2
            GetProps_Cp_Gamma_Z_ASonic(Pipe, TStagStar, P1, Rg, Cp, Z, SoundSpeed, False, 0.0#, 0.0#, 0.0#, 0.0!, False, True)

            ' gamma1 × (1 − 1/Cp) stands where gamma1 − 1 stood, so the two forms agree when Cp
            ' equals gamma1. The exponent still uses gamma1.
            TStag1 = T1 * (1 + gamma1 / 2 * (1 - 1 / Cp) * M1 ^ 2)
            PStag1 = P1 * (1 + gamma1 / 2 * (1 - 1 / Cp) * M1 ^ 2) ^ (gamma1 / (gamma1 - 1))
        End If

        'Not sure why we are checking if any Nans result here
        'This will protect arrow from blowing up.
        PStag1 = PressureLimit(PStag1)
        ' Both branches pass through these limits, so they must stay after the If block.
        TStag1 = TemperatureLimit(TStag1)

    End Sub
    Friend Sub GetPandTStatic(ByVal Pipe As Integer, ByVal Po_1 As Double, ByVal To_1 As Double, ByVal M1 As Double, ByVal gamma1 As Double, ByVal Rg1 As Double, ByRef PStatic1 As Double, ByRef TStatic1 As Double, Optional ByVal TStaticStart As Double = -1.0#)

        'This subroutine calculates static conditions at a specified Mach Number from stagnation conditions.
        'Inputs
        'Pipe - Name Index of the Pipe Object for the Given Static Conditions and Mach Number
        'Po-1 - Stagnation Pressure (psi)
        'To-1 - Stagnation Temperature (Rankine)
        'M1 - Given Mach Number
        'gamma1 - Given Ratio of Specific Heats
        'Rg1 - Given Gas Constant
        'TStaticStart - Estimated Static Temperature (optional)
        'Outputs
        'PStatic1 - Static Pressure at Given Conditions (psi)
        'TStatic1 - Static Temperature at Given Conditions (Rankine)
        'Calls:
        '   SOLVMOD2->PressureLimit
        '   SOLVEMOD->TemperatureLimit
        'Called by:
        '   SOLVMOD2 - CompressorDP

        '3/15/99 - this code is now also used as the "improved" methodology for updating gamma and z.
        'A concern in the stagnation calcs is that as Mach number increases (and static temperature
        'concurrently decreases), gamma and zstag will typically increase as the fluid approaches its
        'liquid state.  This is often characteristic of a liquid-vapor mixture, such as a refrigerant.
        'Normally, in stagnation calcs for arrow, we approximate that gamma and z are invariant
        'from static to stagnation condition.  For a refrigerant flowing from a storage tank to choke
        'conditions as an expanding gas (choke mass flow and relief sizing calcs), this approximation
        'can lead to inflated mass flow rates.  The "improved" method evaluates the fluid properties at
        'the average of the estimated static and stagnation temperatures and uses the resulting Cp
        'in the stagnation relations.

        '6/15/2012 - for safety, bypass the new methodology when pipe=0.
        'We do not want to call GetProps_Cp_Gamma_Z_ASonic here when pipe=0.
        'In some (typically transient) arrow calcs, pipes with a pipeindex of
        '0 may occur in pipes that exist but do not yet have a defined flow
        'because flow has not reached them.  GetProps_Cp_Gamma_Z_ASonic should
        'never be called in such circumstances.

        Dim Rg As Single
        Dim Cp, gamma, Z, SoundSpeed, TStaticStar As Double

        ' Same tests as GetPandTStag. On this path the two routines are exact inverses: with
        ' gamma1 = 1.4 and M1 = 1, TStatic1 = To_1 / 1.2 and PStatic1 is about 0.528 × Po_1.
        If (Pipe = 0 And SystemData.DatabaseSource = 2) Or (Pipe < 0) Or Not SolutionData.UseImprovedStagStaticMethod Or SystemData.GammaAccuracy = GammaAccuracyParam.CONSTANT Then
            TStatic1 = To_1 / (1 + (gamma1 - 1) / 2 * M1 ^ 2)
            PStatic1 = Po_1 * (1 + (gamma1 - 1) / 2 * M1 ^ 2) ^ (-(gamma1 / (gamma1 - 1)))
        Else
            'Estimate the static temperature from the energy equation.  Rely on solver result if this is provided
            Dim T1Star, gamma1Star, Cp1Star, TStatic_est As Double
            Dim z1Star As Single
            Dim i As Integer

            'First, we must calculate Cp, gamma, and z at the average of the estimated static and
            'stagnation temperatures.
            If TStaticStart < 0.0# Then TStatic_est = To_1 / (1 + (gamma1 - 1) / 2 * M1 ^ 2) Else TStatic_est = TStaticStart
            ' Properties are taken at the mean of the estimated static and the stagnation
            ' temperature, and at the stagnation pressure Po_1.
            TStaticStar = (TStatic_est + To_1) / 2
            GetProps_Cp_Gamma_Z_ASonic(Pipe, TStaticStar, Po_1, Rg, Cp, Z, SoundSpeed, False, 0.0#, 0.0#, 0.0#, 0.0!, False, True)

            TStatic1 = To_1 / (1 + gamma1 / 2 * (1 - 1 / Cp) * M1 ^ 2)
            PStatic1 = Po_1 * (1 + gamma1 / 2 * (1 - 1 / Cp) * M1 ^ 2) ^ (-(gamma1 / (gamma1 - 1)))
        End If

        'Not sure why we are checking if any Nans result here
        'This will protect arrow from blowing up.
        PStatic1 = PressureLimit(PStatic1)
        TStatic1 = TemperatureLimit(TStatic1)

    End Sub
    ''' <summary>
    ''' Any path that assigns nothing returns 0. This covers special-algorithm junctions, fixed-flow
    ''' pumps, a data set that is not found, and a controlling pump with neither discharge nor
    ''' suction control.
    ''' </summary>
    Friend Function CompressorDP(ByRef jct As Integer, ByRef mdotLocal As Double, Optional ByRef IgnoreControlPumps As Boolean = False, Optional ByRef CurrentPumpSpeed As Single = -1.0!, Optional ByRef AllowNegativeDP As Boolean = False, Optional ByRef ReturnStaticPressure As Boolean = False, Optional ByRef Rho1 As Single = -1.0!) As Double

        'This function calculates the pressure rise across a compressor following guidelines used
        'for the centrifugal pump.
        'input parameters
        'jct - index of junction
        'mdotLocal - mass flow rate
        'IgnoreControlPumps - If True, pressure rise across a solver pump is never implied from
        '   known control pressures.  This should be true when calling CompressorDP from
        '   the official solver code, since it can lead to convergence problems.
        'CurrentPumpSpeed - Currently selected pump speed (rpm).  If not positive, the solver speed is used.
        'AllowNegativeDP - if True, it is assumed that the compressor can provide a negative delta p,
        '   and CompressorDP will NOT truncate delta p to zero.
        'ReturnStaticPressure - Generally, when called from the intelligent solver, CompressorDP will return
        '   the total pressure rise across the compressor.  If True, the subroutine returns
        '   the STATIC pressure rise across the compressor instead.
        'Rho1 - Density used to scale the pressure rise.  If not positive, the static density
        '   in the inlet pipe is used.
        'Calls:
        '   SOLVERMOD->DynPressureInPipe_Arrow
        '   SOLVERMOD->DensityStaticInPipe
        '   SOLVERMOD->FindFlowVariable
        '   SOLVERMOD->GetPumpDischargePressure
        '   SOLVERMOD->GetPumpSuctionPressure
        'Called by:
        '   SOLVERMOD18->SetupSolverPumpMatrix
        '   SOLVERMOD20->CalcJctMatrixCoeffs
        '   SOLVERMOD21->GetCompDeltaP()

        Dim deltaP As Double = 0.0#
        Dim mdotMag, mdot_lagProd As Double
        Dim TotHeadHatResult, TStatic2 As Double
        Dim i As Integer
        Dim FlowVar, PressureMultiplier As Single
        Dim RawdataSetIndex As Integer
        Dim JctSpeed As Single
        Dim ExitPipeIndex As Integer
        Dim qHat, Vhat As Single
        Dim Rgstar, TStarStag As Single
        Dim Mhat_in As Single
        Dim gammastar, gam1, Cpstar As Single
        Dim theta_in, newdelta_in As Single
        Dim Mhat_exit, deltaP_hat, ZAve, Temp As Single
        Dim PStag_exit, z2 As Single
        Dim PRRF, Cp_RF, Cv_RF, area_exit As Single
        Dim AvgDensity As Single
        Dim PumpSuctionPressure, PumpDischargePressure, DynPress As Single

        'A negative mass flow is treated as zero flow
        If mdotLocal > 0.0# Then
            ' Negative flow is read from the curves as zero flow. mdotLocal keeps its sign and
            ' still picks the downstream pipe in the outlet stagnation path.
            mdotMag = mdotLocal
        Else
            mdotMag = 0.0#
        End If

        Dim JctRef As CJctPump = JctObj(jct).JPump
        ' Everything below uses the flow through one pump; for example, 10 with 2 parallel pumps
        ' gives 5. NumberParallelPumps must be at least 1.
        mdot_lagProd = mdotMag / JctRef.NumberParallelPumps

        'Is flow modeled by a special algorithm, or is it a controlling compressor, or is it a fixed
        'flow compressor?
        If JctObj(jct).SpecialConditionSolver > 0 Then
        ElseIf Not JctRef.IsPumpControlling Or IgnoreControlPumps Then
            ' Reached only when no special algorithm applies and the pump is not controlling or
            ' control is ignored.
            If JctRef.IsFixedFlowPump Then
                CompressorDP = 0.0#
                Exit Function
            End If

            'index of upstream pipe
            ExitPipeIndex = JctObj(jct).PipeIndex(1)
            FlowVar = FindFlowVariable(jct, ExitPipeIndex, JctRef.FlowType, mdot_lagProd, 0.0!, Rho1)

            ' Scales the curve by inlet density over CompressorBaseDensity, e.g. 0.09 / 0.075 =
            ' 1.2. A negative ratio becomes 0, a non-positive base density gives 1, and a positive
            ' Rho1 replaces the pipe density.
            If JctObj(jct).JPump.CompressorBaseDensity > 0.0# Then
                If Rho1 <= 0.0# Then
                    PressureMultiplier = DensityStaticInPipe(ExitPipeIndex, 2, mdot_lagProd) / JctObj(jct).JPump.CompressorBaseDensity
                Else
                    PressureMultiplier = Rho1 / JctObj(jct).JPump.CompressorBaseDensity
                End If
                If PressureMultiplier < 0.0# Then PressureMultiplier = 0.0#
            Else
                PressureMultiplier = 1
            End If

            If JctRef.PumpType = Arrow_Enums.PumpTypeParam.PressureBooster Then
                'Adjust for series configuration.
                deltaP = JctRef.PressureRiseSolver / JctRef.NumberSeriesPumps
                ' The booster rise is split per series stage here and restored by the multiply at
                ' the end.
                deltaP = JctObj(jct).DesignFactor * deltaP * PressureMultiplier

            ElseIf JctRef.PumpType = Arrow_Enums.PumpTypeParam.GeneralHead Then
                deltaP = JctRef.HeadRiseSolver / JctRef.NumberSeriesPumps
                deltaP = JctObj(jct).DesignFactor * CalcCompressorDPFromHeadPressure(jct, deltaP)
            ElseIf JctRef.PumpType = Arrow_Enums.PumpTypeParam.ProportionalRegulator Then
                PumpSuctionPressure = GetPumpSuctionPressure(jct, ReturnStaticPressure)
                ' PressureRiseSolver is a pressure ratio here: suction 50 with ratio 1.2 gives a
                ' rise of 10.
                deltaP = PumpSuctionPressure * (JctRef.PressureRiseSolver - 1)
            Else
                If JctRef.PumpConfig(JctRef.CurrentConfig).CurveFitType = CurveFitTypeParam.Actual_Test_Data Then
                    ' A non-positive CurrentPumpSpeed, including the default -1, falls back to
                    ' SpeedSolver. Curves are read at flow over speed and scaled by speed squared,
                    ' so speed must be nonzero. Doubling speed at fixed flow halves the curve
                    ' argument and multiplies the rise by 4.
                    If CurrentPumpSpeed > 0.0! Then
                        JctSpeed = CurrentPumpSpeed
                    Else
                        JctSpeed = JctRef.SpeedSolver
                    End If

                    Dim datasetName As String = JctRef.PumpConfig(JctRef.CurrentConfig).RawDataFileName
                    RawdataSetIndex = RawDataManager.GetDataSetIndex(datasetName)
                    ' An index of 0 or less means the named data set was not found, and the rise
                    ' is set to 0.
                    If RawdataSetIndex > 0 Then
                        FlowVar /= JctSpeed

                        If JctRef.PressureType = Arrow_Enums.PumpPressureTypeParam.DimensionlessTotalHead Then
                            'Total pressure ratio corresponding to inlet ISO standard density
                            Dim Pstar_in As Single

                            ' The ISO reference is 14.7 psia and 518.67 deg. R. A user reference
                            ' is converted to the same units.
                            If JctRef.RefInletConditionsType = refInletConditionsEnum.ISO Then
                                Pstar_in = 14.7
                                TStarStag = 518.67
                            Else
                                Pstar_in = UNITS.ConvertPressure(JctRef.RefInletStaticPressure, JctRef.RefInletStaticPressureUnits, "psia", -1.0!)
                                TStarStag = UNITS.ConvertTemperature(JctRef.RefInletStaticTemperature, JctRef.RefInletStaticTemperatureUnits, "deg. R")
                            End If

                            Rgstar = 547
                            gammastar = 238.5
                            Cpstar = 0.06855
                            theta_in = Pstar_in / Rgstar
                            newdelta_in = TStarStag / gammastar
                            deltaP_hat = 1

                            'Redlich-Kwong compressibility at the reference inlet conditions
                            i = 0
                            ' Fixed-point iteration starting from 1. It stops when the relative
                            ' change falls below 1e-6 or the count exceeds Max_Local_Iterations,
                            ' and the last value is used either way.
                            Do
                                i += 1
                                Temp = deltaP_hat
                                Vhat = 0.08664 * theta_in / (deltaP_hat * newdelta_in)
                                deltaP_hat = 1 / (1 - Vhat) - 4.934 / newdelta_in ^ 1.5 * (Vhat / (1 + Vhat))
                            Loop Until Math.Abs((deltaP_hat - Temp) / deltaP_hat) < 0.000001 Or i > SolutionData.Max_Local_Iterations
                            ZAve = deltaP_hat
                            ' This replaces the PressureMultiplier set earlier, so
                            ' CompressorBaseDensity has no effect for this pressure type.
                            AvgDensity = Pstar_in / (TStarStag * ZAve * Cpstar * 5.40395279239963)
                            If Rho1 <= 0.0# Then
                                PressureMultiplier = DensityStaticInPipe(ExitPipeIndex, 2, mdot_lagProd) / AvgDensity
                            Else
                                PressureMultiplier = Rho1 / AvgDensity
                            End If
                            '...and finally adjust for non-typical density
                            If JctRef.FlowType = Arrow_Enums.frFlowType.frStdVol Then
                                ' Only standard volumetric flow is rescaled by the density ratio
                                ' before the curve lookup.
                                FlowVar *= PressureMultiplier
                            End If

                            TotHeadHatResult = RawDataManager(RawdataSetIndex).GetInterpolatedValueSolverUnits(FlowVar, 1, True, 0, False, False, False)

                            If JctRef.Stagnation = Arrow_Enums.stagnationModel.CompInletStagnation Then
                                ' The curve gives a total pressure ratio. With inlet stagnation
                                ' the rise is Pstar_in × (ratio − 1), e.g. 14.7 × (1.5 − 1) =
                                ' 7.35.
                                deltaP = Pstar_in * TotHeadHatResult - Pstar_in
                            Else
                                Dim PipeIndex As Integer
                                Dim MatchingEndIndex As Integer
                                Dim downstreamPipe As CPipe

                                ' Forward or zero flow uses the second pipe slot, reverse flow the
                                ' first.
                                If mdotLocal >= 0 Then PipeIndex = JctObj(jct).PipeIndex(2) Else PipeIndex = JctObj(jct).PipeIndex(1)
                                MatchingEndIndex = FindPipeEndpoint(PipeIndex, jct)
                                downstreamPipe = PipeObj(PipeIndex)
                                ' z2 receives the static pressure from GetPandTStatic, and
                                ' TStatic2 the static temperature, at the junction's stagnation
                                ' state.
                                GetPandTStatic(PipeIndex, JctObj(jct).OutputPressureStag, JctObj(jct).OutputTemperatureStag, downstreamPipe.OutputMachNumber(MatchingEndIndex), downstreamPipe.OutputGamma(MatchingEndIndex), downstreamPipe.OutputRg(MatchingEndIndex), z2, TStatic2)
                                downstreamPipe = Nothing

                                qHat = Math.Abs(mdot_lagProd) / ((TStatic2 / TStarStag) ^ 0.5 * (Pstar_in / z2))

                                ' Flow area in square feet from the reduced solver diameter, pi
                                ' D^2 / 4.
                                area_exit = 3.1415927 * PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) ^ 2 / 4
                                Vhat = qHat / (AvgDensity * area_exit)

                                'Specific heat and gamma from the reference inlet temperature
                                PRRF = TStarStag * 5 / 9
                                ' PRRF is the reference temperature converted from Rankine to
                                ' Kelvin, and Cp_RF is a quadratic in it.
                                Cp_RF = 0.2309036 + 0.00002123811 * PRRF + 0.00000002166666 * PRRF ^ 2
                                Cv_RF = Cp_RF - Cpstar
                                gam1 = Cp_RF / Cv_RF
                                Mhat_in = Math.Sqrt(Math.Abs(ZAve * gam1 * Cpstar * TStarStag * 25036.849038259825))
                                Mhat_exit = Vhat / Mhat_in

                                ' The rise is the exit stagnation pressure times (ratio − 1).
                                PStag_exit = Pstar_in * (1 + (gam1 - 1) / 2 * Mhat_exit ^ 2) ^ (gam1 / (gam1 - 1))
                                deltaP = PStag_exit * TotHeadHatResult - PStag_exit
                            End If
                        Else
                            deltaP = RawDataManager(RawdataSetIndex).GetInterpolatedValueSolverUnits(FlowVar, 1, True, 0, False, False, False)
                        End If
                        ' Speed-squared and density scaling apply to both the dimensionless and
                        ' the plain raw-data result.
                        deltaP = JctObj(jct).DesignFactor * JctSpeed ^ 2 * deltaP * PressureMultiplier
                    Else
                        deltaP = 0.0#
                    End If  'If RawdataSetIndex > 0

                    'For now, I will assume that the delta-p from the fan curve is HEAD and not pressure.
                    If JctRef.PressureType = Arrow_Enums.PumpPressureTypeParam.Head Then
                        ' Head conversion runs after all scaling, and also when the data set was
                        ' not found and deltaP is 0.
                        deltaP = CalcCompressorDPFromHeadPressure(jct, deltaP)
                    End If  'If IsHead
                Else
                    If CurrentPumpSpeed > 0.0! Then
                        JctSpeed = CurrentPumpSpeed
                    Else
                        JctSpeed = JctRef.SpeedSolver
                    End If

                    If JctRef.PressureType = Arrow_Enums.PumpPressureTypeParam.DimensionlessTotalHead Then
                        'Total pressure ratio corresponding to inlet ISO standard density
                        Dim Pstar_in As Single

                        If JctRef.RefInletConditionsType = refInletConditionsEnum.ISO Then
                            Pstar_in = 14.7
                            TStarStag = 518.67
                        Else
                            Pstar_in = UNITS.ConvertPressure(JctRef.RefInletStaticPressure, JctRef.RefInletStaticPressureUnits, "psia", -1.0!)
                            TStarStag = UNITS.ConvertTemperature(JctRef.RefInletStaticTemperature, JctRef.RefInletStaticTemperatureUnits, "deg. R")
                        End If

                        Rgstar = 547
                        gammastar = 238.5
                        Cpstar = 0.06855
                        theta_in = Pstar_in / Rgstar
                        newdelta_in = TStarStag / gammastar
                        deltaP_hat = 1

                        'Redlich-Kwong compressibility at the reference inlet conditions
                        i = 0
                        Do
                            i += 1
                            Temp = deltaP_hat
                            Vhat = 0.08664 * theta_in / (deltaP_hat * newdelta_in)
                            deltaP_hat = 1 / (1 - Vhat) - 4.934 / newdelta_in ^ 1.5 * (Vhat / (1 + Vhat))
                        Loop Until Math.Abs((deltaP_hat - Temp) / deltaP_hat) < 0.000001 Or i > SolutionData.Max_Local_Iterations
                        ZAve = deltaP_hat
                        AvgDensity = Pstar_in / (TStarStag * ZAve * Cpstar * 5.40395279239963)
                        If Rho1 <= 0.0# Then
                            PressureMultiplier = DensityStaticInPipe(ExitPipeIndex, 2, mdot_lagProd) / AvgDensity
                        Else
                            PressureMultiplier = Rho1 / AvgDensity
                        End If
                        '...and finally adjust for non-typical density
                        If JctRef.FlowType = Arrow_Enums.frFlowType.frStdVol Then
                            FlowVar *= PressureMultiplier
                        End If
                        For i = 0 To 4
                            ' TotHeadHatResult starts at 0 on each call. The quartic sums
                            ' JctConstant(jct, i) × (FlowVar / JctSpeed)^i; for example, constants
                            ' 1.5, −0.2, 0, 0, 0 at a ratio of 1 give 1.3.
                            TotHeadHatResult += JctConstant(jct, i) * (FlowVar / JctSpeed) ^ i
                        Next i

                        If JctRef.Stagnation = Arrow_Enums.stagnationModel.CompInletStagnation Then
                            deltaP = Pstar_in * TotHeadHatResult - Pstar_in
                        Else
                            Dim PipeIndex As Integer
                            Dim MatchingEndIndex As Integer
                            Dim downstreamPipe As CPipe

                            If mdotLocal >= 0 Then PipeIndex = JctObj(jct).PipeIndex(2) Else PipeIndex = JctObj(jct).PipeIndex(1)
                            MatchingEndIndex = FindPipeEndpoint(PipeIndex, jct)
                            downstreamPipe = PipeObj(PipeIndex)
                            GetPandTStatic(PipeIndex, JctObj(jct).OutputPressureStag, JctObj(jct).OutputTemperatureStag, downstreamPipe.OutputMachNumber(MatchingEndIndex), downstreamPipe.OutputGamma(MatchingEndIndex), downstreamPipe.OutputRg(MatchingEndIndex), z2, TStatic2)
                            downstreamPipe = Nothing

                            qHat = Math.Abs(mdot_lagProd) / ((TStatic2 / TStarStag) ^ 0.5 * (Pstar_in / z2))

                            area_exit = 3.1415927 * PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) ^ 2 / 4
                            Vhat = qHat / (AvgDensity * area_exit)

                            'Specific heat and gamma from the reference inlet temperature
                            PRRF = TStarStag * 5 / 9
                            Cp_RF = 0.2309036 + 0.00002123811 * PRRF + 0.00000002166666 * PRRF ^ 2
                            Cv_RF = Cp_RF - Cpstar
                            gam1 = Cp_RF / Cv_RF
                            Mhat_in = Math.Sqrt(Math.Abs(ZAve * gam1 * Cpstar * TStarStag * 25036.849038259825))
                            Mhat_exit = Vhat / Mhat_in

                            PStag_exit = Pstar_in * (1 + (gam1 - 1) / 2 * Mhat_exit ^ 2) ^ (gam1 / (gam1 - 1))
                            deltaP = PStag_exit * TotHeadHatResult - PStag_exit
                        End If
                    Else
                        ' The same quartic gives the rise directly, then is scaled below by speed
                        ' squared, density ratio and DesignFactor.
                        For i = 0 To 4
                            deltaP += JctConstant(jct, i) * (FlowVar / JctSpeed) ^ i
                        Next i
                    End If  'If .PressureType

                    deltaP = JctObj(jct).DesignFactor * deltaP * JctSpeed ^ 2 * PressureMultiplier
                    If JctRef.PressureType = Arrow_Enums.PumpPressureTypeParam.Head Then
                        deltaP = CalcCompressorDPFromHeadPressure(jct, deltaP)
                    End If  'If IsHead
                End If    'If raw data based delta P
            End If   'If JctRef.PumpType...

            ' Clamping happens before the dynamic correction and the series multiply.
            If AllowNegativeDP = False And deltaP < 0.0# Then deltaP = 0.0#

            ' This correction runs after the zero clamp, so the returned value can be negative
            ' even when AllowNegativeDP is False. It applies only for inlet stagnation with a
            ' total rise requested, or outlet stagnation with a static rise requested.
            If (JctObj(jct).JPump.Stagnation = Arrow_Enums.stagnationModel.CompInletStagnation And ReturnStaticPressure = False) _
               Or (JctObj(jct).JPump.Stagnation = Arrow_Enums.stagnationModel.CompOutletStagnation And ReturnStaticPressure = True) Then
                Dim PipeIndex1, PipeIndex2 As Integer
                Dim FlowVel As Double

                PipeIndex1 = JctObj(jct).PipeIndex(1)
                PipeIndex2 = JctObj(jct).PipeIndex(2)
                ' FlowVel holds a dynamic pressure difference, inlet pipe minus outlet pipe, both
                ' at the per-pump flow. It is subtracted for inlet stagnation and added for outlet
                ' stagnation.
                FlowVel = DynPressureInPipe_Arrow(jct, PipeIndex1, Math.Abs(mdot_lagProd), False, False) - DynPressureInPipe_Arrow(jct, PipeIndex2, Math.Abs(mdot_lagProd), False, False)
                If JctObj(jct).JPump.Stagnation = Arrow_Enums.stagnationModel.CompInletStagnation Then
                    deltaP -= FlowVel
                ElseIf JctObj(jct).JPump.Stagnation = Arrow_Enums.stagnationModel.CompOutletStagnation Then
                    deltaP += FlowVel
                End If
            End If
            ' The per-stage rise is multiplied back by NumberSeriesPumps after the per-stage
            ' correction. For example, a booster set to 30 with 3 stages is handled as 10 per
            ' stage, corrected, then times 3.
            deltaP *= JctRef.NumberSeriesPumps

        ElseIf JctRef.IsControlDischargePressurePump And JctRef.IsPumpControlling Then
            'This is a controlling discharge pressure pump. deltaP = control discharge pressure less pump suction pressure
            PumpSuctionPressure = GetPumpSuctionPressure(jct, ReturnStaticPressure)
            ' With two pipes the discharge pipe is the second slot. A single-pipe junction uses
            ' its only pipe.
            If JctObj(jct).NumberOfPipes = 2 Then
                ExitPipeIndex = JctObj(jct).PipeIndex(2)
            Else
                ExitPipeIndex = JctObj(jct).PipeIndex(1)
            End If

            ' PumpControlPressure is given the dynamic pressure at the per-pump flow. When a
            ' static rise is requested, DynPress is subtracted from its result.
            DynPress = DynPressureInPipe_Arrow(jct, ExitPipeIndex, mdot_lagProd, False, False)
            PumpDischargePressure = JctRef.PumpControlPressure(DynPress)
            If ReturnStaticPressure Then PumpDischargePressure -= DynPress
            deltaP = PumpDischargePressure - PumpSuctionPressure

        ElseIf JctRef.IsControlSuctionPressurePump And JctRef.IsPumpControlling Then
            'This is a controlling suction pressure pump. deltaP = pump discharge
            'pressure less control pressure
            PumpDischargePressure = GetPumpDischargePressure(jct, ReturnStaticPressure)
            ' Suction control reads the dynamic pressure in the first pipe slot.
            ExitPipeIndex = JctObj(jct).PipeIndex(1)

            DynPress = DynPressureInPipe_Arrow(jct, ExitPipeIndex, mdot_lagProd, False, False)
            PumpSuctionPressure = JctRef.PumpControlPressure(DynPress)
            If ReturnStaticPressure Then PumpSuctionPressure -= DynPress
            deltaP = PumpDischargePressure - PumpSuctionPressure
        End If
        JctRef = Nothing
        If mdotLocal >= 0.0# Then
            CompressorDP = deltaP
        Else
            CompressorDP = deltaP
        End If

    End Function
    Friend Function GetFlowGroupShort(ByVal Leg As Integer) As String

        'This function returns a character representation of flow group
        'Called by:
        '   CALCMOD - TblSolverOutput

        If ErrorTrap Then On Error Resume Next

        Dim ShortString As String = Nothing

        Select Case CInt(SolverLegObj(Leg).FlowGroup)
            Case FLOWGROUP.FLOWVAR : ShortString = "Var"
            Case FLOWGROUP.FLOWDEP : ShortString = "Dep"
            Case FLOWGROUP.FLOWDEPSTAG_IN : ShortString = "Inflow"
            Case FLOWGROUP.FLOWDEPSTAG_OUT : ShortString = "Outflow"
            Case FLOWGROUP.CLOSEDEPEND : ShortString = "Closed"
        End Select

        ' An unlisted group leaves ShortString as Nothing, which concatenates as empty, giving
        ' "FG: ".
        GetFlowGroupShort = "FG: " & ShortString

    End Function
    Friend Function GetFlowLegUserUnits(ByRef Leg As Integer) As Single

        'A disconnector function to eliminate direct access of INTROUTINES

        GetFlowLegUserUnits = SolverLegObj(Leg).FlowLegUserUnits

    End Function
    Private Function GetGammaAtSprayJct(ByRef JctIndex As Integer) As Double

        Dim PipeEndIndex As Integer
        Dim GammaX As Double = 0.0#
        Dim GammaAveX As Double
        Dim cntr As Integer
        Dim N As Integer
        Dim tempJctCommon As CJctCommon

        With JctObj(JctIndex)
            'Find the approaching high pressure pipe to which
            'the mass flow from the spray jct must be matched

            GammaX = -1.0#
            For N = 1 To .NumberOfPipes
                ' A pipe approaches when its flow is positive and the sign of its signed index
                ' differs. Only the first such pipe is used, and a gamma of 0 becomes 1.4.
                If PipeObj(.PipeIndex(N)).OutputFlowPipe > 0.0# AndAlso System.Math.Sign(.PipeIndexSigned(N)) <> System.Math.Sign(PipeObj(.PipeIndex(N)).OutputFlowPipe) Then
                    PipeEndIndex = FindPipeEndpoint(.PipeIndex(N), JctIndex)
                    GammaX = PipeObj(.PipeIndex(N)).OutputGamma(PipeEndIndex)
                    If GammaX = 0.0# Then GammaX = 1.4
                    Exit For
                End If
            Next N
            If GammaX < 0.0# Then
                'In this [improbable rare] case, there are no approaching pipes.  Use the gamma
                'values from the spray exit.
                cntr = 0
                GammaX = 0.0#
                For N = 1 To .NumberOfPipes
                    If PipeObj(.PipeIndex(N)).OutputFlowPipe > 0.0# Then
                        PipeEndIndex = FindPipeEndpoint(.PipeIndex(N), JctIndex)
                        GammaX = GammaX + PipeObj(.PipeIndex(N)).OutputGamma(PipeEndIndex)
                        cntr = cntr + 1
                    End If
                Next N
                ' cntr is kept at least 1, so no positive-flow pipes gives 1.4 instead of a
                ' division by zero. For example, gammas 1.3 and 1.4 average to 1.35.
                If cntr = 0 Then cntr = 1
                If GammaX = 0.0# Then
                    GammaX = 1.4
                End If
                GammaAveX = GammaX / cntr
            Else
                GammaAveX = GammaX
            End If

        End With
        tempJctCommon = Nothing

        GetGammaAtSprayJct = GammaAveX

    End Function
    Private Sub DbgDisplayLegAndChokeStatus()

        Dim Leg As Integer

        For Leg = 1 To NumSolverLegObjs

        Next

    End Sub
    Friend Sub ChempakSetupJctFluid(ByRef JctIndex As Integer, ByVal JctFluidName As String)

        'This subroutine initializes the jct concentration based on user definition
        'Called by:
        '   SOLVERMOD17->CalculateNewJctCompositions

        Dim FluidIndex, I As Integer
        Dim CurFluid As CFluid

        ' Only DatabaseSource 2 and 6 use junction compositions; other sources return unchanged.
        If SystemData.DatabaseSource <> 2 And SystemData.DatabaseSource <> 6 Then Exit Sub

        ' " (mixture)" is exactly 10 characters. It is stripped so the name matches ProjectFluid
        ' names, which are compared in upper case.
        If JctFluidName.Length > 10 AndAlso
           JctFluidName.Substring(JctFluidName.Length - 10) = " (mixture)" Then
            JctFluidName = JctFluidName.Substring(0, JctFluidName.Length - 10)
        End If
        JctFluidName = CommonStrings.ToUpperAFT(JctFluidName)
        FluidIndex = 1

        ' This loop has no upper bound, so the name must exist in ProjectFluid.
        Do Until JctFluidName = CommonStrings.ToUpperAFT(SystemData.ProjectFluid(FluidIndex).FluidName)
            FluidIndex += 1
        Loop

        With SystemData.ProjectFluid(FluidIndex)
            If .CPNumFluidsInMixture = 0 Then
                I = 1
                Do Until JctFluidName = CommonStrings.ToUpperAFT(PureFluidNames(I))
                    I = I + 1
                Loop
                ' Only matching entries of OutputConc are written; other entries keep their
                ' previous values.
                JctObj(JctIndex).OutputConc(I) = 1.0#
            Else
                For I = 1 To .CPNumFluidsInMixture
                    FluidIndex = 1
                    ' Zero-fraction components are skipped, and each listed component must exist
                    ' in PureFluidNames.
                    If .CPMixture(I).MixtureFraction > 0.0# Then
                        Do Until CommonStrings.ToUpperAFT(.CPMixture(I).Fluidname) = CommonStrings.ToUpperAFT(PureFluidNames(FluidIndex))
                            FluidIndex = FluidIndex + 1
                        Loop
                        JctObj(JctIndex).OutputConc(FluidIndex) = .CPMixture(I).MixtureFraction
                    End If
                Next I
            End If
        End With

        'Convert to mass fraction if arrow is working with the mole fraction instead
        If SystemData.FractionUnitsType = FluidTypeParam.MoleFraction Then
            For FluidIndex = 1 To NumberOfPureFluids
                MoleFractionHolder(FluidIndex) = JctObj(JctIndex).OutputConc(FluidIndex)
            Next FluidIndex
            ' Mole fractions are converted to mass fractions before the gas constant is computed.
            ' For example, 0.5 and 0.5 with molecular weights 16 and 44 give about 0.267 and
            ' 0.733.
            SwitchMixtureFraction(FluidTypeParam.MoleFraction, MoleFractionHolder, MassFractionHolder)
            For FluidIndex = 1 To NumberOfPureFluids
                JctObj(JctIndex).OutputConc(FluidIndex) = MassFractionHolder(FluidIndex)
            Next
            If SystemData.DatabaseSource = 6 Then RefProp.ConfigureJctCompositionArrays_Arrow()
        End If
        Dim tempJctCommon As CJctCommon = JctObj(JctIndex)
        ' The gas constant is set only after OutputConc holds its final mass fractions, so this
        ' must stay last.
        If SystemData.DatabaseSource = 2 Then
            tempJctCommon.OutputRg = ChempakGetJctGasConstant(JctIndex)
        ElseIf SystemData.DatabaseSource = 6 Then
            RefProp.ConfigureJctCompositionArrays_Arrow()
            tempJctCommon.OutputRg = RefProp.GetR_FromComposition(tempJctCommon.FluidComposition)
        End If
        tempJctCommon = Nothing

    End Sub

    ''' <summary>
    ''' MoleFraction input is multiplied by Mw_Prop and MassFraction input divided, then normalized
    ''' to sum 1. For example, mass 0.5 and 0.5 with weights 16 and 44 give about 0.733 and 0.267.
    ''' </summary>
    Private Sub SwitchMixtureFraction(ByVal MixType As Integer, ByRef OldFraction() As Single, ByRef NewFraction() As Single)

        'This subroutine switches a given set of mixture fractions from mass to mole basis, or vice versa
        Dim I As Integer
        Dim NormSum As Single = 0.0!

        For I = 1 To NumberOfPureFluids
            Select Case MixType
                Case FluidTypeParam.MoleFraction
                    NewFraction(I) = OldFraction(I) * Mw_Prop(I)
                Case FluidTypeParam.MassFraction
                    NewFraction(I) = OldFraction(I) / Mw_Prop(I)
            End Select
            NormSum += NewFraction(I)
        Next I

        'Normalization
        If NormSum > 0.0! Then
            ' A zero sum, as with all fractions zero, leaves NewFraction unnormalized.
            For I = 1 To NumberOfPureFluids
                NewFraction(I) /= NormSum
            Next I
        End If

    End Sub

End Module
