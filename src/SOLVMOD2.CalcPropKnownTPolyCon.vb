' Solves the fluid state at a pipe end next to a junction and checks and updates the choke status
' of solver legs. The two PolyCon routines take the upstream pipe's static state and apply a
' polytropic or gamma-based temperature relation across the junction. They then call
' CalcProp_Known_T_P or CalcProp_Known_T_Po until the downstream Mach number settles. The
' CalcProp_Known_* routines each take a different pair of known values and return stagnation
' values, static values, Mach number, Z, gamma and stagnation enthalpy through ByRef arguments.
' CheckChokedFlow uses the leg's stored ChokeStatus to pick between known-flow and
' known-pressure-drop leg solutions and moves the status between UNCHOKED, CHOKED_REGULAR and
' CHOKE_UNIQUE.
Imports ArrowVB

Imports System.Math

Imports C1.Win.C1FlexGrid

Imports FIREPROPSLib
Imports TPSLib
Imports FluidPropertyLibrary

Imports EngineeringConstants.Values
Imports EngineeringTypes
Imports EngineeringRoutines

Imports CommonGlobalMod
Imports GlobalMod

Imports TDProps
Imports TServer
Imports CommonSolvMod
Imports SolveMod
Imports GasModelProps
Imports VordMod
Imports TurboMod
Imports MachLib

Partial Module SOLVMOD2

    ''' <summary>
    ''' Solves the downstream pipe's end state when the static pressure P1 there is known, by
    ''' iterating on T1 and M1. Po1, To1, Ho1, T1, M1, Z1 and gamma come back through ByRef.
    ''' SolverError must be checked by the caller, since the routine can leave early.
    ''' </summary>
    Private Sub CalcProp_Known_P_PolyCon(ByVal UpPipe As Integer, ByVal DownPipe As Integer, ByVal JctIndex As Integer, ByVal mdot1 As Double, _
                                        ByRef Po1 As Double, ByRef To1 As Double, ByRef Ho1 As Double, ByVal P1 As Double, _
                                        ByRef T1 As Double, ByRef M1 As Double, ByRef Z1 As Double, ByRef gamma As Double, _
                                        ByVal PolyCon As Single)

        ' This function calculates all the properties at the exit plane given the Pressure at the exit plane and the flow per unit area.
        Const AcHalf As Single = 0.5

        Dim H2 As Double
        Dim P2 As Double
        Dim T2 As Double
        Dim Z2 As Double
        Dim rg2 As Double
        Dim gamma2 As Double
        Dim M1_Start As Double
        Dim T1_Start As Double
        Dim Iterations As Long
        Dim Tolerance As Double
        Dim RelError As Double
        Dim RelErrorWork As Double
        Dim UpIndex As Integer
        Dim DownIndex As Integer
        Dim gamma1 As Double
        Dim Cp2 As Single
        Dim DownMachReturn As Integer

        mdot1 = Abs(mdot1)
        ' UpIndex and DownIndex select which end of each pipe meets the junction, and every
        ' Output* array lookup depends on them.
        UpIndex = FindPipeEndpoint(UpPipe, JctIndex)
        DownIndex = FindPipeEndpoint(DownPipe, JctIndex)
        With PipeObj(UpPipe)
            rg2 = .OutputRg(UpIndex)
            gamma2 = .OutputGamma(UpIndex)
            Z2 = .OutputZ(UpIndex)
            ' The upstream static pressure P2 and temperature T2 come from that pipe's stored
            ' stagnation values and Mach number. These are the fixed reference state for the
            ' temperature relation inside the loop.
            Call GetPandTStatic(UpPipe, .OutputPressureStag(UpIndex), .OutputTemperatureStag(UpIndex), _
                                .OutputMachNumber(UpIndex), gamma2, rg2, P2, T2, -1)
            H2 = .OutputEnthalpyStag(UpIndex)
        End With
        gamma1 = gamma2
        gamma = gamma2
        ' Starting with Z1 equal to Z2 makes the compressibility ratio 1 on the first pass. The
        ' downstream pipe's stored Mach number is the first guess for M1.
        Z1 = Z2
        M1 = PipeObj(DownPipe).OutputMachNumber(DownIndex)
        ' T1 starts at -1 so that the T1_Start > 0 test skips damping on the first pass, when
        ' there is no earlier temperature to average with.
        T1 = -1
        Iterations = 0
        Tolerance = 0.000001
        DownMachReturn = -1

        Do
            Iterations = Iterations + 1
            M1_Start = M1
            T1_Start = T1
            ' 10/29/11 Used PolyCon to overide gamma1 and gamma2
            If PolyCon > 0 Then
                ' This is the polytropic relation with exponent (n-1)/n, corrected by Z2/Z1. For
                ' example, PolyCon 1.4, P1/P2 = 2, T2 = 500 and Z2/Z1 = 1 give an exponent of
                ' about 0.2857 and T1 of about 609.5.
                T1 = T2 * (P1 / P2) ^ ((PolyCon - 1) / PolyCon) * Z2 / Z1
            Else
                ' Without a polytropic constant, the exponent uses the mean of the upstream gamma
                ' and the latest downstream gamma. That gamma is refreshed by CalcProp_Known_T_P
                ' on each pass.
                gamma1 = (gamma2 + gamma) / 2.0#
                T1 = T2 * (P1 / P2) ^ ((gamma1 - 1) / gamma1) * Z2 / Z1
            End If
            ' When Z2/Z1 is below SONIC_MACH_NUMBER or above 1.01, the step is halved. The new T1
            ' moves only half way from the previous value, which damps swings driven by a changing
            ' Z1.
            If (Math.Abs((Z2 / Z1)) < SONIC_MACH_NUMBER Or Math.Abs((Z2 / Z1)) > 1.01) And T1_Start > 0 Then T1 = T1_Start + AcHalf * (T1 - T1_Start)
            T1 = TemperatureLimit(T1)
            ' This recomputes M1, Z1, gamma and the stagnation values for the trial T1 at the
            ' fixed P1. Convergence is judged on how much M1 moves between passes.
            Call CalcProp_Known_T_P(DownPipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, gamma)
            ' A zero Mach number ends the loop before the relative error would divide by zero.
            If M1 = 0.0# Then Exit Do
            RelError = Abs((M1 - M1_Start) / M1)
            ' Once the change is within 100 times the tolerance (1E-4), and when AutoDetectLocal
            ' is -1, DetectLocalIteration gets a chance to declare the iteration settled. A return
            ' of -2 stops the loop early.
            If (RelError < (Tolerance * 100)) And (AutoDetectLocal = -1) Then
                Call DetectLocalIteration(-DownPipe, "Compressor Mach Number", 309, RelError, Tolerance, DownMachReturn, RelErrorWork)
                If SolverError <= SolverErrorEnum.MAJOR_ERROR_EXISTS Then Exit Sub
                If DownMachReturn = -2 Then Exit Do
            End If
        Loop Until RelError < Tolerance Or Iterations > SolutionData.Max_Local_Iterations

        ' Hitting the iteration limit does not abort the routine. It only records a message under
        ' code 209, and the last iterate is kept.
        If Iterations > SolutionData.Max_Local_Iterations Then Call SetLocalIterationStrings(-DownPipe, _
                    "Compressor Mach Number", 209, RelError, Tolerance)

        'Now Check for Isothermal
        If PipeObj(DownPipe).HeatTransferModel = 1 Then
            ' Pipes with HeatTransferModel 1 get their inlet state reworked by IsothermalPipeInlet
            ' after the loop has converged.
            Call IsothermalPipeInlet(DownPipe, T1, Po1, To1, mdot1, P1, M1, Z1, rg2, Cp2, gamma)
        End If

        If SolverError <= SolverErrorEnum.MAJOR_ERROR_EXISTS Then Exit Sub

    End Sub
    ''' <summary>
    ''' Same scheme as CalcProp_Known_P_PolyCon, except that the stagnation pressure Po1 is known
    ''' and the static pressure P1 is solved for and returned.
    ''' </summary>
    Private Sub CalcProp_Known_Po_PolyCon(ByVal UpPipe As Integer, ByVal DownPipe As Integer, ByVal JctIndex As Integer, ByVal mdot1 As Double, _
                                        ByVal Po1 As Double, ByRef To1 As Double, ByRef Ho1 As Double, ByRef P1 As Double, _
                                        ByRef T1 As Double, ByRef M1 As Double, ByRef Z1 As Double, ByRef gamma As Double, _
                                        ByVal PolyCon As Single)

        ' This function calculates all the properties at the exit plane given the Pressure at the exit plane and the flow per unit area.
        Const AcHalf As Single = 0.5

        Dim H2 As Double
        Dim P2 As Double
        Dim T2 As Double
        Dim Z2 As Double
        Dim gamma2 As Double
        Dim M1_Start As Double
        Dim T1_Start As Double
        Dim Iterations As Long
        Dim Tolerance As Double
        Dim RelError As Double
        Dim RelErrorWork As Double
        Dim UpIndex As Integer
        Dim DownIndex As Integer
        Dim gamma1 As Double
        Dim rg2 As Double
        Dim Cp2 As Single
        Dim DownMachReturn As Integer

        mdot1 = Abs(mdot1)
        UpIndex = FindPipeEndpoint(UpPipe, JctIndex)
        DownIndex = FindPipeEndpoint(DownPipe, JctIndex)
        With PipeObj(UpPipe)
            rg2 = .OutputRg(UpIndex)
            gamma2 = .OutputGamma(UpIndex)
            Z2 = .OutputZ(UpIndex)
            Call GetPandTStatic(UpPipe, .OutputPressureStag(UpIndex), .OutputTemperatureStag(UpIndex), _
                                .OutputMachNumber(UpIndex), gamma2, rg2, P2, T2, -1)
            H2 = .OutputEnthalpyStag(UpIndex)
        End With
        gamma1 = gamma2
        gamma = gamma2
        Z1 = Z2
        M1 = PipeObj(DownPipe).OutputMachNumber(DownIndex)
        ' The first P1 estimate comes from Po1 and the downstream pipe's stored Mach number, gas
        ' constant and temperatures. The loop then refines it through CalcProp_Known_T_Po.
        P1 = PStatic(DownPipe, Po1, M1, gamma, PipeObj(DownPipe).OutputRg(DownIndex), PipeObj(DownPipe).OutputTemperatureStag(DownIndex), _
                     PipeObj(DownPipe).OutputTemperatureStatic(DownIndex), -1)

        T1 = -1
        Iterations = 0
        Tolerance = 0.000001
        DownMachReturn = -1

        Do
            Iterations = Iterations + 1
            M1_Start = M1
            T1_Start = T1
            ' 10/29/11 Used PolyCon to overide gamma1 and gamma2
            If PolyCon > 0 Then
                ' P1 changes on every pass here, so the polytropic temperature tracks both the
                ' pressure ratio and the Z ratio as they move.
                T1 = T2 * (P1 / P2) ^ ((PolyCon - 1) / PolyCon) * Z2 / Z1
            Else
                gamma1 = (gamma2 + gamma) / 2.0#
                T1 = T2 * (P1 / P2) ^ ((gamma1 - 1) / gamma1) * Z2 / Z1
            End If
            If (Math.Abs((Z2 / Z1)) < SONIC_MACH_NUMBER Or Math.Abs((Z2 / Z1)) > 1.01) And T1_Start > 0 Then _
                        T1 = T1_Start + AcHalf * (T1 - T1_Start)
            T1 = TemperatureLimit(T1)
            Call CalcProp_Known_T_Po(DownPipe, mdot1, Po1, To1, Ho1, P1, T1, M1, Z1, gamma)
            ' Unlike the known-P variant, a zero Mach number does not end the loop. The error
            ' falls back to the absolute change in M1, which avoids dividing by zero.
            If M1 <> 0.0# Then
                RelError = Abs((M1 - M1_Start) / M1)
            Else
                RelError = Abs(M1 - M1_Start)
            End If
            If (RelError < (Tolerance * 100)) And (AutoDetectLocal = -1) Then
                Call DetectLocalIteration(-DownPipe, "Compressor Mach Number", 309, RelError, Tolerance, DownMachReturn, RelErrorWork)
                If SolverError <= SolverErrorEnum.MAJOR_ERROR_EXISTS Then Exit Sub
                If DownMachReturn = -2 Then Exit Do
            End If
        Loop Until RelError < Tolerance Or Iterations > SolutionData.Max_Local_Iterations
        If Iterations > SolutionData.Max_Local_Iterations Then Call SetLocalIterationStrings(-DownPipe, _
                             "Compressor Mach Number", 209, RelError, Tolerance)

        'Now Check for Isothermal
        If PipeObj(DownPipe).HeatTransferModel = 1 Then
            Call IsothermalPipeInlet(DownPipe, T1, Po1, To1, mdot1, P1, M1, Z1, rg2, Cp2, gamma)
        End If

        If SolverError <= SolverErrorEnum.MAJOR_ERROR_EXISTS Then Exit Sub

    End Sub

    ''' <summary>
    ''' Finds the static pressure P1 that carries mdot1 at the given T1 and M1, then derives the
    ''' stagnation state and Ho1. A P1 of zero on entry is replaced by 15 as the starting guess.
    ''' </summary>
    Private Sub CalcProp_Known_T_M(ByVal Pipe As Integer, ByVal mdot1 As Double, ByRef Po1 As Double, _
                                  ByRef To1 As Double, ByRef Ho1 As Double, ByRef P1 As Double, _
                                  ByVal T1 As Double, ByVal M1 As Double, ByRef Z1 As Double, ByRef gamma As Double)

        ' This function calculates all the properties at the exit plane given the Mach No at the exit plane and the flow per unit area.
        Dim H1 As Double
        Dim Iterations As Long
        Dim Tolerance As Double
        Dim gamma1 As Single
        Dim To1_Orig As Double
        Dim p1_Orig As Double
        Dim Z1_Orig As Double
        Dim gamma_Orig As Double
        Dim R1k As Single
        Dim c1k As Double
        Dim RG As Double
        Dim vel1 As Double
        Dim P1_Start As Double
        Dim RelError As Double
        Dim LocalStatus As Integer
        Dim RelErrorWork As Double

        To1_Orig = To1
        p1_Orig = P1
        Z1_Orig = Z1
        gamma_Orig = gamma


        mdot1 = Abs(mdot1)
        If P1 = 0.0# Then P1 = 15.0#
        ' The gas constant always comes from element 1 of the pipe's OutputRg, whichever end is
        ' being solved.
        R1k = PipeObj(Pipe).OutputRg(1)

        Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, gamma1, gamma, Z1, c1k, False, 0, 0, 0, 0, False, False)
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub
        Iterations = 0
        Tolerance = 0.000001

        LocalStatus = -1

        Do
            Iterations = Iterations + 1
            P1_Start = P1
            ' RG here holds the velocity M1 * c1k, and vel1 holds mdot1 divided by area times that
            ' velocity, which is a density. It is clamped to 0.000001 so that a zero Mach number
            ' or sound speed cannot divide by zero.
            RG = M1 * c1k
            If RG <= 0.0# Then RG = 0.000001
            vel1 = mdot1 / (PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced) * RG)
            ' P1 follows from Z, density, gas constant and T1, times a fixed constant. The new P1
            ' changes Z1 and c1k, which is why the property call and the loop repeat.
            P1 = Z1 * vel1 * R1k * T1 * 5.40395279239963

            ' A nonpositive pressure is clamped to a tiny positive value before the property
            ' routine is called with it.
            If P1 <= 0.0# Then P1 = 0.000001
            Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, gamma1, gamma, Z1, c1k, False, 0, 0, 0, 0, False, False)
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

            RelError = Abs((P1 - P1_Start) / P1)
            If (RelError < (Tolerance * 100)) And (AutoDetectLocal = -1) Then
                Call DetectLocalIteration(-Pipe, "Static Pressure", 316, RelError, Tolerance, LocalStatus, RelErrorWork)
                If SolverError <= SolverErrorEnum.MAJOR_ERROR_EXISTS Then Exit Sub
                If LocalStatus = -2 Then Exit Do
            End If
        Loop Until RelError < Tolerance Or Iterations > SolutionData.Max_Local_Iterations

        Call GetPandTStag(Pipe, P1, T1, M1, gamma, R1k, Po1, To1, -1)

        H1 = H_From_T(T1, P1, Pipe)

        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        ' Stagnation enthalpy adds the kinetic term from velocity c1k * M1, squared and halved, to
        ' the static enthalpy, then divides by a fixed constant.
        Ho1 = H1 + 0.5 * c1k ^ 2 * M1 ^ 2 / 25036.849038259825

        ' If the loop ended after one pass, P1 goes back to its entry value when that value was
        ' positive. To1, Z1 and gamma go back to their entry values unless ChangedAlotDouble
        ' reports a change beyond 0.000005.
        If Iterations = 1 Then
            If p1_Orig > 0.0# Then P1 = p1_Orig
            If Not ChangedAlotDouble(To1, To1_Orig, 0.000005) Then To1 = To1_Orig
            If Not ChangedAlotDouble(Z1, Z1_Orig, 0.000005) Then Z1 = Z1_Orig
            If Not ChangedAlotDouble(gamma, gamma_Orig, 0.000005) Then gamma = gamma_Orig
        ElseIf Iterations > SolutionData.Max_Local_Iterations Then
            Call SetLocalIterationStrings(-Pipe, "Static Pressure", 216, RelError, Tolerance)
        End If

    End Sub
    ''' <summary>
    ''' Direct, non-iterative solution for a known static P1 and T1. Properties give Z1, gamma and
    ''' the sound speed, density gives velocity from mdot1, and velocity over sound speed gives M1.
    ''' </summary>
    Private Sub CalcProp_Known_T_P(ByVal Pipe As Integer, ByVal mdot1 As Double, ByRef Po1 As Double, _
                                  ByRef To1 As Double, ByRef Ho1 As Double, _
                                  ByVal P1 As Double, ByVal T1 As Double, ByRef M1 As Double, _
                                  ByRef Z1 As Double, ByRef gamma As Double)

        ' This function calculates all the properties at the exit plane given the Pressure at the exit plane and the flow per unit area.

        Dim H1 As Double
        Dim gamma1 As Single
        Dim R1k As Double
        Dim c1k As Double
        Dim rho1 As Double
        Dim vel1 As Double

        mdot1 = Abs(mdot1)

        R1k = PipeObj(Pipe).OutputRg(1)

        Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, gamma1, gamma, Z1, c1k, False, 0, 0, 0, 0, False, False)
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        ' The density uses the Z1 just refreshed by the property call, so the two calls must stay
        ' in this order.
        rho1 = rho(Pipe, P1, T1, R1k, Z1)

        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        vel1 = mdot1 / (PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced) * rho1)
        M1 = vel1 / c1k

        ' M1 is capped just below 1. A supersonic result from continuity is reported as 0.999
        ' rather than passed on to the stagnation calculation.
        If M1 > 1.0 Then M1 = 0.999


        Call GetPandTStag(Pipe, P1, T1, M1, gamma, R1k, Po1, To1, -1)

        H1 = H_From_T(T1, P1, Pipe)

        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        ' Here the kinetic term uses the continuity velocity vel1 directly. It does not use c1k *
        ' M1, so the 0.999 cap does not affect Ho1.
        Ho1 = H1 + 0.5 * (vel1 ^ 2) / 25036.849038259825

    End Sub

    ''' <summary>
    ''' Iterates for static P1 when Po1, T1 and mdot1 are known. Each pass refreshes properties,
    ''' then To1 from T1, then M1 from the flow function, then P1 from Po1 and M1, until P1 changes
    ''' by less than 1E-6 relative.
    ''' </summary>
    Private Sub CalcProp_Known_T_Po(ByVal Pipe As Integer, ByVal mdot1 As Double, ByVal Po1 As Double, _
                                    ByRef To1 As Double, ByRef Ho1 As Double, ByRef P1 As Double, _
                                    ByVal T1 As Double, ByRef M1 As Double, ByRef Z1 As Double, ByRef gamma As Double)

        ' This function calculates all the properties at the exit plane given the Pressure at the exit plane and the flow per unit area.

        Dim Iterations As Long
        Dim Tolerance As Double
        Dim M1k As Double
        Dim gamma1 As Single
        Dim To1_Orig As Double
        Dim p1_Orig As Double
        Dim Z1_Orig As Double
        Dim gamma_Orig As Double
        Dim R1k As Double
        Dim c1k As Double
        Dim P1_Start As Double
        Dim RelError As Double
        Dim RelErrorWork As Double
        Dim LocalReturn As Integer


        To1_Orig = To1
        p1_Orig = P1
        ' M1k, To1_Orig, Z1_Orig and gamma_Orig keep the entry values for the restore step after
        ' the loop.
        M1k = M1
        Z1_Orig = Z1
        gamma_Orig = gamma

        mdot1 = Abs(mdot1)
        ' R1k is read from element 1 of OutputRg, as in the other single-pipe routines.
        R1k = PipeObj(Pipe).OutputRg(1)

        P1 = PStatic(-1, Po1, M1, gamma, R1k, c1k, c1k, -1)
        Iterations = 0
        Tolerance = 0.000001
        LocalReturn = -1


        Do

            Iterations = Iterations + 1
            P1_Start = P1
            Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, gamma1, gamma, Z1, c1k, False, 0, 0, 0, 0, False, False)
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub
            ' To1 must be updated before M_Trans, because F_Trans uses To1 together with Po1,
            ' mdot1 and the solver-reduced area to form the flow parameter.
            To1 = TStag(Pipe, T1, P1, M1, gamma, R1k, To1)

            M1 = M_Trans(F_Trans(Po1, To1, mdot1, PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)), Z1, gamma, R1k)

            ' The new P1 feeds the next pass's property call. This makes P1 the fixed-point
            ' variable and the quantity used for the convergence test.
            P1 = PStatic(Pipe, Po1, M1, gamma, R1k, To1, T1, -1)
            RelError = Abs((P1 - P1_Start) / P1)
            If (RelError < (Tolerance * 100)) And (AutoDetectLocal = -1) Then
                Call DetectLocalIteration(-Pipe, "Static Pressure", 317, RelError, Tolerance, LocalReturn, RelErrorWork)
                If SolverError <= SolverErrorEnum.MAJOR_ERROR_EXISTS Then Exit Sub
                If LocalReturn = -2 Then Exit Do
            End If

        Loop Until RelError < Tolerance Or Iterations > SolutionData.Max_Local_Iterations

        Ho1 = H_From_T(T1, P1, Pipe) + 0.5 * c1k ^ 2 * M1 ^ 2 / 25036.849038259825

        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        ' These properties must be reset to entry values because because they are in the
        ' iteration loop and the most current values do not coorespond until after the local
        ' converges.
        If Not ChangedAlotDouble(P1, P1_Orig, 0.000001) Then
            P1 = P1_Orig
            If Not ChangedAlotDouble(M1, M1k, 0.000005) Then M1 = M1k
            If Not ChangedAlotDouble(To1, To1_Orig, 0.000005) Then To1 = To1_Orig
            If Not ChangedAlotDouble(Z1, Z1_Orig, 0.000005) Then Z1 = Z1_Orig
            If Not ChangedAlotDouble(gamma, gamma_Orig, 0.000005) Then gamma = gamma_Orig
        ElseIf Iterations > SolutionData.Max_Local_Iterations Then
            Call SetLocalIterationStrings(-Pipe, "Static Pressure", 217, RelError, Tolerance)
        End If

    End Sub
    ''' <summary>
    ''' Solves the static state from known Po1 and To1 and the flow, iterating on M1. Initial
    ''' properties are taken at the stagnation state to seed the first Mach number.
    ''' </summary>
    Private Sub CalcProp_Known_To_Po(ByVal Pipe As Integer, ByVal mdot1 As Double, ByVal Po1 As Double, _
                                    ByVal To1 As Double, ByRef Ho1 As Double, ByRef P1 As Double, _
                                    ByRef T1 As Double, ByRef M1 As Double, ByRef Z1 As Double, ByRef gamma As Double)

        ' This function calculates all the properties at the exit plane given the Pressure at the exit plane and the flow per unit area.

        Dim M1k As Double
        Dim gamma1 As Single
        Dim R1k As Double
        Dim c1k As Double
        Dim RelError As Double
        Dim P1k As Double
        Dim T1_Start As Double
        Dim M1_Start As Double
        Dim Iterations As Long
        Dim Tolerance As Double
        Dim RelErrorWork As Double
        Dim LocalReturn As Integer
        Dim Z1_Orig As Double
        Dim gamma_Orig As Double

        M1k = M1
        T1_Start = T1
        P1k = P1
        Z1_Orig = Z1
        gamma_Orig = gamma
        mdot1 = Abs(mdot1)
        R1k = PipeObj(Pipe).OutputRg(1)
        Call GetProps_Cp_Gamma_Z_ASonic(Pipe, To1, Po1, gamma1, gamma, Z1, c1k, False, 0, 0, 0, 0, False, False)
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        ' The Mach number comes from the flow function of Po1, To1, mdot1 and the solver-reduced
        ' area, using the current Z1 and gamma. Each loop pass repeats this with updated
        ' properties.
        M1 = M_Trans(F_Trans(Po1, To1, mdot1, PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)), Z1, gamma, R1k)
        Iterations = 0
        Tolerance = 0.000001
        LocalReturn = -1

        ' With HeatTransferModel 1, T1 is held at the pipe's ambient temperature, and only P1 is
        ' recomputed from Po1 and M1. In other cases both P1 and T1 come from GetPandTStatic.
        If PipeObj(Pipe).HeatTransferModel = 1 Then
            T1 = PipeObj(Pipe).AmbientTemperatureDegR
            Do
                Iterations = Iterations + 1
                M1_Start = M1
                P1 = PStatic(Pipe, Po1, M1, gamma, R1k, To1, T1, -1)
                Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, gamma1, gamma, Z1, c1k, False, 0, 0, 0, 0, False, False)
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub
                M1 = M_Trans(F_Trans(Po1, To1, mdot1, PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)), Z1, gamma, R1k)
                ' A zero Mach number ends the loop before the relative error divides by it. The
                ' same guard appears in both branches.
                If M1 = 0 Then Exit Do
                RelError = Abs((M1 - M1_Start) / M1)
                If (RelError < (Tolerance * 100)) And (AutoDetectLocal = -1) Then
                    Call DetectLocalIteration(-Pipe, "Mach Number", 318, RelError, Tolerance, LocalReturn, RelErrorWork)
                    If SolverError <= SolverErrorEnum.MAJOR_ERROR_EXISTS Then Exit Sub
                    If LocalReturn = -2 Then Exit Do
                End If
            Loop Until RelError < Tolerance Or Iterations > SolutionData.Max_Local_Iterations
        Else
            Do
                Iterations = Iterations + 1
                M1_Start = M1
                Call GetPandTStatic(Pipe, Po1, To1, M1, gamma, R1k, P1, T1, -1)
                Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, gamma1, gamma, Z1, c1k, False, 0, 0, 0, 0, False, False)
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub
                M1 = M_Trans(F_Trans(Po1, To1, mdot1, PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)), Z1, gamma, R1k)
                If M1 = 0 Then Exit Do
                RelError = Abs((M1 - M1_Start) / M1)
                If (RelError < (Tolerance * 100)) And (AutoDetectLocal = -1) Then
                    Call DetectLocalIteration(-Pipe, "Mach Number", 318, RelError, Tolerance, LocalReturn, RelErrorWork)
                    If SolverError <= SolverErrorEnum.MAJOR_ERROR_EXISTS Then Exit Sub
                    If LocalReturn = -2 Then Exit Do
                End If
            Loop Until RelError < Tolerance Or Iterations > SolutionData.Max_Local_Iterations
        End If

        Ho1 = H_From_T(T1, P1, Pipe) + 0.5 * c1k ^ 2 * M1 ^ 2 / 25036.849038259825

        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        ' The entry values are restored only when the loop ran exactly one pass and M1 moved by no
        ' more than 0.000001. In that case T1, P1, Z1 and gamma also go back if each is within
        ' 0.000005.
        If Not ChangedAlotDouble(M1, M1k, 0.000001) And Iterations = 1 Then
            M1 = M1k
            ' Restore the remaining input variables to their original value
            If Not ChangedAlotDouble(T1, T1_Start, 0.000005) Then T1 = T1_Start
            If Not ChangedAlotDouble(P1, P1k, 0.000005) Then P1 = P1k
            If Not ChangedAlotDouble(Z1, Z1_Orig, 0.000005) Then Z1 = Z1_Orig
            If Not ChangedAlotDouble(gamma, gamma_Orig, 0.000005) Then gamma = gamma_Orig
        ElseIf Iterations > SolutionData.Max_Local_Iterations Then
            Call SetLocalIterationStrings(-Pipe, "Mach Number", 218, RelError, Tolerance)
        End If

    End Sub

    ''' <summary>
    ''' Rechecks choking for one leg and may replace NewFlow with a known-pressure-drop solution.
    ''' LocalChokeStatusChange is only ever set to True here, so the caller must reset it. MachChoke
    ''' defaults to 0.99.
    ''' </summary>
    Friend Sub CheckChokedFlow(ByRef Leg As Integer, ByRef NewFlow As Double, ByRef LocalChokeStatusChange As Boolean, _
                                    Optional ByRef MachChoke As Single = 0.99)

        With SolverLegObj(Leg)
            ' Legs with a positive LegType are left untouched. Only LegType 0 or below goes
            ' through the choke logic.
            If .LegType > 0 Then Exit Sub

            ' Setup flow bookkeeping variables
            Dim StartJct As Integer
            Dim EndJct As Integer
            Dim EndPipe As Integer
            ' The sign of NewFlow sets direction. For negative flow, the leg's last junction
            ' becomes the start, and its first pipe is the end pipe.
            If NewFlow >= 0 Then
                StartJct = .FirstJctIndex
                EndJct = .LastJctIndex
                EndPipe = .LastPipeIndex(False)
            Else
                StartJct = .LastJctIndex
                EndJct = .FirstJctIndex
                EndPipe = .PipeIndex(1)
            End If

            Dim EndIndex As Integer = FindPipeEndpoint(EndPipe, EndJct)   ' Find end index for pipe at end of the leg
            Dim PreviousChokeStatus As ChokeParams
            Dim LegChoked As Boolean
            Dim EndChoked As Boolean
            Dim CFActual As Double
            PreviousChokeStatus = .ChokeStatus

            ' The previous status picks the path. Statuses numbered 1 or below are first solved at
            ' known flow to test for choking. CHOKED_REGULAR is re-solved at known pressure drop.
            ' CHOKE_UNIQUE keeps the flow and only tests whether the end is still choked.
            Select Case PreviousChokeStatus
                Case Is <= 1
                    ' LegCalcKnownMdot reports through LegChoked whether the leg chokes at
                    ' MachChoke for NewFlow. SetPipesChokeStatus then clears the pipe choke flags
                    ' before any re-solve.
                    Call LegCalcKnownMdot(Leg, NewFlow, CFActual, LegChoked, 0, MachChoke, True)
                    Call SetPipesChokeStatus(Leg, 0, 0)
                    If LegChoked Then
                        'solve forward to find new downstream node boundary conditions...
                        NewFlow = LegCalcKnownDP(Leg)
                        LocalChokeStatusChange = True
                        If .ChokeStatus = ChokeParams.CHOKED_REGULAR Then
                            Dim ChokedPipe As Integer = FindFirstChokedPipeInLeg(Leg)
                            If ChokedPipe = EndPipe Then
                                ' The status is raised to CHOKE_UNIQUE only when the first choked
                                ' pipe is the end pipe. It also needs a start junction of type 2
                                ' or 4, or else type 16 or an exit type with LegType below 8 and
                                ' exactly one open leg.
                                If JctObj(StartJct).JctType = 2 Or JctObj(StartJct).JctType = 4 Then
                                    .ChokeStatus = ChokeParams.CHOKE_UNIQUE
                                ElseIf (JctObj(StartJct).JctType = 16 Or Is_Exit_Type(StartJct)) And .LegType < 8 And JctObj(StartJct).NumOpenLegsAtJct = 1 Then
                                    .ChokeStatus = ChokeParams.CHOKE_UNIQUE
                                End If
                            End If
                        End If
                    End If
                Case ChokeParams.CHOKED_REGULAR
                    Call SetPipesChokeStatus(Leg, 0, 0)
                    NewFlow = LegCalcKnownDP(Leg)

                    If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub

                    ' If the re-solve kept CHOKED_REGULAR, the same end-pipe test as above may
                    ' raise it to CHOKE_UNIQUE. Otherwise the leg falls back to UNCHOKED and a
                    ' change is flagged.
                    If .ChokeStatus = ChokeParams.CHOKED_REGULAR Then
                        Dim ChokedPipe As Integer = FindFirstChokedPipeInLeg(Leg)
                        If ChokedPipe = EndPipe Then
                            If JctObj(StartJct).JctType = 2 Or JctObj(StartJct).JctType = 4 Then
                                .ChokeStatus = ChokeParams.CHOKE_UNIQUE
                            ElseIf (JctObj(StartJct).JctType = 16 Or Is_Exit_Type(StartJct)) And .LegType < 8 And JctObj(StartJct).NumOpenLegsAtJct = 1 Then
                                .ChokeStatus = ChokeParams.CHOKE_UNIQUE
                            End If
                        Else
                            ' When the choke lies inside the leg rather than at its end,
                            ' FindUpPressure_KnownMdot is repeated until ChokedPipe reads zero
                            ' after a call. A solver error aborts the whole routine.
                            Do
                                Call UpdateTimer()
                                Call FindUpPressure_KnownMdot(NewFlow, Leg, ChokedPipe)

                                If SolverError <> SolverErrorEnum.NO_ERRORS Then Exit Sub

                            Loop While ChokedPipe <> 0
                        End If
                    Else
                        .ChokeStatus = ChokeParams.UNCHOKED
                        LocalChokeStatusChange = True
                    End If


                Case ChokeParams.CHOKE_UNIQUE
                    NewFlow = .FlowLeg
                    EndChoked = True
                    ' For a single-leg type 16 junction with a CdA value, the choke test is
                    ' delegated to the junction's JSpray.IsChoked.
                    If JctObj(EndJct).JctType = 16 And JctObj(EndJct).NumOpenLegsAtJct = 1 And JctObj(EndJct).CdASolverExists() Then
                        If Not JctObj(EndJct).JSpray.IsChoked Then
                            EndChoked = False
                        End If
                    ElseIf Is_Exit_Type(EndJct) And JctObj(EndJct).NumOpenLegsAtJct = 1 Then
                        Dim ExitPipe As Integer = JctObj(EndJct).PipeIndex(1)
                        ' EndIndex is recomputed for the exit junction's first pipe, because that
                        ' pipe can differ from EndPipe.
                        EndIndex = FindPipeEndpoint(ExitPipe, EndJct)
                        With PipeObj(ExitPipe)
                            ' A Mach number above MachChoke counts as choked without further
                            ' testing. Otherwise IsFlowChokedAtJct decides, using the pipe-end
                            ' stagnation state and the junction's CdA.
                            If .OutputMachNumber(EndIndex) > MachChoke Then
                            ElseIf Not IsFlowChokedAtJct(EndJct, ExitPipe, NewFlow, .OutputTemperatureStag(EndIndex), .OutputPressureStag(EndIndex), _
                                                         CSng(JctObj(EndJct).CdASolver(False)), .OutputGamma(EndIndex), .OutputZ(EndIndex), _
                                                         .OutputRg(EndIndex), .OutputMachNumber(EndIndex)) Then
                                EndChoked = False
                            End If
                        End With
                    Else
                        ' For other junctions, the end stays choked only while the pipe-end
                        ' stagnation pressure is above the junction's stagnation pressure.
                        If PipeObj(EndPipe).OutputPressureStag(EndIndex) <= JctObj(EndJct).OutputPressureStag Then EndChoked = False
                    End If
                    If Not EndChoked Then
                        .ChokeStatus = ChokeParams.UNCHOKED
                        LocalChokeStatusChange = True
                    End If
            End Select

        End With


    End Sub


End Module
