' Works out fluid properties for one pipe from a stagnation enthalpy. It does this with a linear
' specific-heat reference model, with density and enthalpy tables, and with three iterative
' solvers, which take the Mach number, the static pressure or the stagnation pressure as the known
' quantity. Every routine reads property set nD = 1 and ProjectFluid(1), and reports failure
' through the shared SolverError flag rather than through its return value, so callers must check
' SolverError after each call. CalcTableLookupTemp inverts CalcTableLookupEnthalpy by calling it
' twice per Newton step. The CalcProp_Known_Ho routines pass updated state back through their
' ByRef arguments.
Imports System.Math

Partial Module SOLVMOD2


#Region "Shared Data Objects"
    'Gas Specific heat data for the entire system, indexed by component number
    'Enthalpy data for the entire system, indexed by component number
    'Density data for the entire system, indexed by component number
#End Region

    ''' <summary>
    ''' Linear reference model: H = HRef + Cp*(T1 - TRef). Cp is either the constant con(0), or
    ''' CP_Arrow evaluated at the clamped midpoint of T1 and TRef. On a Cp error it returns 0
    ''' (Nothing for a Double), and the caller must check SolverError.
    ''' </summary>
    Private Function CalcRefEnthalpy(ByVal T1 As Double, ByRef Pipe As Integer) As Double
        'Returns Enthalpy at Temp point T1
        'pass the loop number

        Dim CPcalc As Single 'Specific heat at constant pressure T1 & P1

        ' Only property set 1 is used throughout this module.
        Dim nD As Integer = 1
        If cp_Prop(nD).Number = 0 Then
            CPcalc = cp_Prop(nD).con(0)
        Else
            ' Taking Cp at the midpoint approximates the mean Cp over the interval TRef to T1.
            Dim TempRef As Double = 0.5 * (T1 + TRef_Prop(nD))
            'Change 1229 prevents CP_Arrow call outside table data
            TempRef = TemperatureLimit(TempRef)
            CPcalc = CP_Arrow(Pipe, TempRef, 0)
            'Dont allow solution to use bad Cp
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then Return Nothing
        End If
        ' Example: HRef = 100, TRef = 500, Cp = 0.25, T1 = 600 gives 100 + 0.25*100 = 125.
        CalcRefEnthalpy = HRef_Prop(nD) + CPcalc * (T1 - TRef_Prop(nD))
    End Function

    ''' <summary>
    ''' Inverts CalcRefEnthalpy by fixed-point iteration. Each pass takes Cp at the midpoint of the
    ''' current estimate and TRef, then solves the linear model for T. It stops when the relative
    ''' change is below 1e-4 or the local iteration cap is passed. If the cap is passed, it still
    ''' returns the last estimate but sets REF_TEMPERATURE_ERROR.
    ''' </summary>
    Private Function CalcRefTemp(ByVal H As Double, ByVal p As Double, ByVal Pipe As Integer) As Double
        'Returns Temperature of the stream at Enthalpy H1 & pressure p

        Dim CpCalc As Single 'Specific Heat at constant pressure calculated from an assumed Temperature T1
        Dim dT As Integer
        'Counters for loop calculation
        Dim nD As Integer = 1
        Dim j As Long
        Dim erlim As Single
        Dim T1 As Double
        Dim T2 As Double
        Dim T3 As Double

        ' A constant Cp gives an exact one-step inverse only for this source and fit type; every
        ' other case goes to the iteration.
        If cp_Prop(nD).Number = 0 And SystemData.DatabaseSource = DatabaseSources.CAPE_OPEN_SIM And SystemData.ProjectFluid(1).SpecificHeatCurveFitType = CurveFitTypes.POLYNOMIAL Then
            CpCalc = cp_Prop(nD).con(0)
            T3 = (H - HRef_Prop(nD)) / CpCalc + TRef_Prop(nD)
        Else
            erlim = 0.0001

            ' Starting Cp is HRef/TRef, with 0.25 used when that ratio is not positive. Example:
            ' HRef = 100, TRef = 500 gives 0.2, so H = 125 starts at T3 = 25/0.2 + 500 = 625.
            CpCalc = HRef_Prop(nD) / TRef_Prop(nD)
            If CpCalc <= 0 Then CpCalc = 0.25

            T3 = (H - HRef_Prop(nD)) / CpCalc + TRef_Prop(nD)

            ' Offsetting T2 by 0.1 percent from T3 makes the first convergence test fail (0.001 >
            ' 1e-4), so at least one pass runs.
            T2 = T3 * 1.001
            If T2 = 0 Then T2 = 2
            T2 = TemperatureLimit(T2)

            j = 0
            ' T2 holds the previous estimate and T3 the new one, so the test is on their relative
            ' change.
            While Not (Abs((T2 - T3) / T3) < erlim Or j > SolutionData.Max_Local_Iterations)
                j = j + 1
                T2 = T3
                T1 = 0.5 * (T3 + TRef_Prop(nD))
                T1 = TemperatureLimit(T1)
                ' The value returned on a Cp error is 0, because the function result has not been
                ' assigned yet.
                CpCalc = CP_Arrow(Pipe, T1, p)
                'Dont allow solution to use bad Cp
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                    Exit Function
                End If
                'Find limit error
                T3 = (H - HRef_Prop(nD)) / CpCalc + TRef_Prop(nD)
                T3 = TemperatureLimit(T3)

                ' Keeps the estimate positive, because the next convergence test divides by T3.
                If T3 <= 0 Then T3 = 0.001

            End While
        End If
        CalcRefTemp = TemperatureLimit(T3)

        ' j only exceeds the cap when the loop ended without converging; the constant-Cp path
        ' leaves j at 0.
        If j > SolutionData.Max_Local_Iterations Then
            If Not EXE_Mode Then
            End If
            SolverError = SolverErrorEnum.REF_TEMPERATURE_ERROR
        End If
    End Function

    ''' <summary>
    ''' Density from tabulated curves, one curve per reference pressure. At the given temperature it
    ''' evaluates the two curves that bracket P1, then interpolates between them in pressure. T1 is
    ''' ByRef and is clamped in place, so the caller's variable can change.
    ''' </summary>
    Private Function CalcTableLookupDensity(ByRef T1 As Double, ByRef P1 As Double) As Double
        'Returns the density at T1 & P1  using tabular data

        Dim i As Integer
        Dim j As Integer
        Dim nD As Integer = 1

        T1 = TemperatureLimit(T1)

        ' T4 is the temperature in the form the property curves expect, and it is used for every
        ' curve evaluation below.
        Dim T4 As Double = GetTemperatureForProperty(T1, Temp_Prop(nD))

        Dim rho1, rho2, rho3 As Single
        Dim db1, db2 As Single
        ' A single curve means density depends on temperature only, and pressure is ignored.
        If rho_Prop(nD).NData = 1 Then
            Select Case SystemData.ProjectFluid(1).DensityTableCurveFitType
                Case CurveFitTypes.POLYNOMIAL
                    rho1 = 0
                    ' Polynomial sum of con(0,i)*T4^i for i up to Number(0). Example: con = {1,
                    ' 0.5}, Number = 1, T4 = 10 gives 1 + 5 = 6.
                    For i = 0 To rho_Prop(nD).Number(0)
                        rho1 = rho1 + rho_Prop(nD).con(0, i) * T4 ^ i
                    Next
                Case CurveFitTypes.RAW_DATA
                    With SystemData.ProjectFluid(1)
                        rho1 = .RawDataSet.GetInterpolatedValue( _
                                CSng(T4), .GetDensityTableRawDataFirstCol,
                                        True, False, 0)
                        'The density is returned here is SystemUnits.Density_Unit and these need to be converted to lbm/ft3
                        rho1 *= UNITS.Convert_To_lbm_ft3(.DensityTableUnits)
                    End With
            End Select

            CalcTableLookupDensity = rho1
            Exit Function
        End If

        ' Finds the first reference pressure above P1, stopping at the last index. Example:
        ' RefPressure = {100, 200, 300} with P1 = 150 gives j = 1, and with P1 = 400 gives j = 2.
        j = 0
        Do
            If P1 < rho_Prop(nD).RefPressure(j) Then Exit Do
            If j = rho_Prop(nD).NData - 1 Then Exit Do
            j = j + 1
        Loop 'Used to do the table lookup
        ' P1 below the first reference pressure leaves j = 0, so it is raised to 1 to keep index
        ' j-1 valid; that case then uses curves 0 and 1.
        If j = 0 Then j = 1

        Select Case SystemData.ProjectFluid(1).DensityTableCurveFitType
            Case CurveFitTypes.POLYNOMIAL
                rho1 = 0
                For i = 0 To rho_Prop(nD).Number(j - 1)
                    rho1 = rho1 + rho_Prop(nD).con(j - 1, i) * T4 ^ i
                Next
                rho2 = 0
                For i = 0 To rho_Prop(nD).Number(j)
                    rho2 = rho2 + rho_Prop(nD).con(j, i) * T4 ^ i
                Next
            ' Raw-data curves sit in consecutive columns starting at the first density column, so
            ' curve j is that column plus j.
            Case CurveFitTypes.RAW_DATA
                With SystemData.ProjectFluid(1)
                    rho1 = .RawDataSet.GetInterpolatedValue( _
                            CSng(T4), .GetDensityTableRawDataFirstCol + j - 1,
                                    True, False, 0)
                    'The density is returned here is SystemUnits.Density_Unit and these need to be converted to lbm/ft3
                    rho1 *= UNITS.Convert_To_lbm_ft3(.DensityTableUnits)
                    rho2 = .RawDataSet.GetInterpolatedValue( _
                            CSng(T4), .GetDensityTableRawDataFirstCol + j,
                                    True, False, 0)
                    'The density is returned here is SystemUnits.Density_Unit and these need to be converted to lbm/ft3
                    rho2 *= UNITS.Convert_To_lbm_ft3(.DensityTableUnits)
                End With

        End Select

        ' Blends the two curve values linearly by where P1 falls between RefPressure(j-1) and
        ' RefPressure(j).
        CalcTableLookupDensity = Interpolate_Y(P1, rho_Prop(nD).RefPressure(j - 1), rho_Prop(nD).RefPressure(j), rho1, rho2)
    End Function

    ''' <summary>
    ''' Same table scheme as CalcTableLookupDensity, applied to enthalpy, with the result in
    ''' Btu/lbm. T1 is ByRef and is clamped in place. Pipe is not used in the lookup.
    ''' </summary>
    Private Function CalcTableLookupEnthalpy(ByRef T1 As Double, ByRef P1 As Double, ByRef Pipe As Integer) As Double
        'Returns the enthalpy at T1 & P1  using tabular data

        Dim i As Integer
        Dim j As Integer
        Dim nD As Integer = 1

        T1 = TemperatureLimit(T1)

        Dim T4 As Double = GetTemperatureForProperty(T1, Temp_Prop(nD))
        Dim h1, h2, h3 As Single

        ' A single enthalpy curve makes the result a function of temperature only.
        If h_Prop(nD).NData = 1 Then
            Select Case SystemData.ProjectFluid(1).EnthalpyCurveFitType
                Case CurveFitTypes.POLYNOMIAL
                    h2 = 0
                    For i = 0 To h_Prop(nD).Number(0)
                        h2 = h2 + h_Prop(nD).con(0, i) * T4 ^ i
                    Next
                Case CurveFitTypes.RAW_DATA
                    With SystemData.ProjectFluid(1)
                        h2 = .RawDataSet.GetInterpolatedValue( _
                        CSng(T4), .GetEnthalpyTableRawDataFirstCol,
                                True, False, 0)
                        'Enthalpy is given in Enthalpy_Unit/lbm and needs to be converted to Btu/lbm
                        h2 *= UNITS.Convert_To_Btu_p_lbm(.EnthalpyUnits)
                    End With
            End Select

            CalcTableLookupEnthalpy = h2
            Exit Function
        End If

        ' Bracketing search identical to the density lookup; j = 0 is raised to 1 below.
        j = 0
        Do
            If P1 < h_Prop(nD).RefPressure(j) Then Exit Do

            If j = h_Prop(nD).NData - 1 Then Exit Do
            j = j + 1
        Loop

        If j = 0 Then j = 1

        Select Case SystemData.ProjectFluid(1).EnthalpyCurveFitType
            Case CurveFitTypes.POLYNOMIAL
                h1 = 0
                For i = 0 To h_Prop(nD).Number(j - 1)
                    h1 = h1 + h_Prop(nD).con(j - 1, i) * T4 ^ i
                Next
                h2 = 0
                For i = 0 To h_Prop(nD).Number(j)
                    h2 = h2 + h_Prop(nD).con(j, i) * T4 ^ i
                Next
            Case CurveFitTypes.RAW_DATA
                With SystemData.ProjectFluid(1)
                    h1 = .RawDataSet.GetInterpolatedValue( _
                    CSng(T4), .GetEnthalpyTableRawDataFirstCol + j - 1,
                            True, False, 0)
                    'Enthalpy is given in Enthalpy_Unit/lbm and needs to be converted to Btu/lbm
                    h1 *= UNITS.Convert_To_Btu_p_lbm(.EnthalpyUnits)
                    h2 = .RawDataSet.GetInterpolatedValue(
                    CSng(T4), .GetEnthalpyTableRawDataFirstCol + j,
                            True, False, 0)
                    'Enthalpy is given in Enthalpy_Unit/lbm and needs to be converted to Btu/lbm
                    h2 *= UNITS.Convert_To_Btu_p_lbm(.EnthalpyUnits)
                End With
        End Select

        ' Linear interpolation in pressure between the bracketing curves.
        CalcTableLookupEnthalpy = Interpolate_Y(P1, h_Prop(nD).RefPressure(j - 1), h_Prop(nD).RefPressure(j), h1, h2)
    End Function

    ''' <summary>
    ''' Finds the temperature whose table enthalpy at P1 equals H1, by Newton iteration starting
    ''' from T_Start. The slope is a forward difference over a 0.01-degree step. It stops when the
    ''' relative step is below 1e-6 or the cap is passed. It flags ENTHALPY_TABLE_LOOKUP_ERROR only
    ''' when the cap is passed and the last relative step still exceeds 1e-5.
    ''' </summary>
    Private Function CalcTableLookupTemp(ByRef T_Start As Double, ByRef H1 As Double, ByRef P1 As Double,
                                         ByRef Pipe As Integer) As Double

        Dim T2 As Double
        Dim nD As Integer = 1
        Dim H0 As Single
        Dim H2 As Single
        Dim dTemp As Double
        Dim dH_dT As Double
        Dim i As Long
        Dim erlim As Single
        Dim EqFlag As Double

        Dim TestVal As Single
        Dim j As Integer

        TestVal = CSng(P1)

        ' erlim here is the finite-difference temperature step, not a tolerance; dTemp is the
        ' convergence tolerance.
        erlim = 0.01
        'Set criteria
        dTemp = 0.000001

        If h_Prop(nD).NData = 1 Then
            j = 1
        Else
            j = 0

            Do Until TestVal < h_Prop(nD).RefPressure(j)
                If j = h_Prop(nD).NData - 1 Then Exit Do
                j = j + 1
            Loop
        End If

        T2 = T_Start

        If j = 0 Then j = 1

        i = 0
        Do
            i = i + 1
            Dim T1 As Double = T2
            ' T2 is passed ByRef and is clamped inside the lookup, so the estimate stays within
            ' the temperature limits.
            H0 = CalcTableLookupEnthalpy(T2, P1, Pipe)
            Dim T4 As Double = T2 + erlim
            H2 = CalcTableLookupEnthalpy(T4, P1, Pipe)
            ' Example: H0 = 120 and H2 = 120.0025 give a slope of 0.25 per degree.
            dH_dT = (H2 - H0) / erlim
            ' Newton step. With H1 = 125, H0 = 120 and a slope of 0.25, T2 moves up by 20 degrees.
            T2 = T2 + (H1 - H0) / dH_dT
            T2 = TemperatureLimit(T2)

            EqFlag = Abs((T2 - T1) / T2)
        Loop Until EqFlag < dTemp Or i > SolutionData.Max_Local_Iterations

        CalcTableLookupTemp = TemperatureLimit(T2)

        If i > SolutionData.Max_Local_Iterations And EqFlag > dTemp * 10 Then
            If Not EXE_Mode Then
            End If
            SolverError = SolverErrorEnum.ENTHALPY_TABLE_LOOKUP_ERROR
        End If
    End Function

#Region "Known Ho fixed P"
    ''' <summary>
    ''' Known Mach number case. Each pass takes the sonic speed and properties at the current static
    ''' state, removes the kinetic term from Ho1 to get static enthalpy, and gets mass flux over
    ''' velocity from mdot1, the area and the velocity. It then recomputes static T and P and
    ''' updates the stagnation values. It converges on the relative change in To1.
    ''' </summary>
    Private Sub CalcProp_Known_Ho_M(ByVal Pipe As Integer, ByVal mdot1 As Double, ByRef Po1 As Double,
                ByRef To1 As Double, ByVal Ho1 As Double, ByRef P1 As Double, ByRef T1 As Double,
                ByVal M1 As Double, ByRef Z1 As Double, ByRef GAMMA As Double)

        'This subroutine calculates all properties BASED ON GIVEN PRESSURE,
        'MASS FLOW RATE AND STAGNATION ENTHALPY Ho1
        '  By Trial and Erorr Calculations On Stagnation Temperature/Enthalpy

        Dim a As Double
        Dim Cp As Single
        Dim h1 As Double

        Dim P_Sub, T_Sub, Z_Sub As Double
        Dim tol As Double
        Dim IterLim As Long
        Dim deltaP As Double
        Dim deltaT As Double
        Dim deltaZ As Double

        Dim y As Double
        Dim T2, T3, M2 As Double
        Dim T_Old As Double
        Dim P_Old As Double
        Dim Z_Old As Double
        Dim GAMMA_Old As Double
        Dim area As Double
        Dim Vmach As Double = 0
        Dim Rg As Double
        Dim AutoDetectFlag As LocalAutoDetect
        Dim MassIn As Double

        T_Old = To1
        T_Sub = T1
        P_Old = P1
        Z_Sub = Z1
        M2 = M1
        GAMMA_Old = GAMMA
        ' Only the flow magnitude is used, so the sign of mdot1 does not affect the properties.
        mdot1 = Abs(mdot1)

        Rg = PipeObj(Pipe).OutputRg(1)

        ' A zero pressure is replaced by 15 as the starting guess so the property call has a
        ' usable state.
        If P1 = 0 Then P1 = 15

        IterLim = 0
        tol = 0.000001
        AutoDetectFlag = LocalAutoDetect.DETECTION_ON

        Do
            IterLim = IterLim + 1
            T2 = To1
            Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, Cp, GAMMA, Z1, a, False, 0, 0, 0, 0, False, False)
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                Exit Sub
            End If

            ' Static enthalpy is Ho1 minus the kinetic term a^2*M1^2/2, scaled by the fixed
            ' divisor that is also used in the other two solvers.
            h1 = Ho1 - 0.5 * a ^ 2 * M1 ^ 2 / 25036.849038259825

            Vmach = M1 * a

            ' A zero velocity is replaced by 1e-6 so the division by Vmach stays finite.
            If Vmach > 0 Then
                area = PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)
                P_Sub = mdot1 / area / Vmach
            Else
                Vmach = 0.000001
                area = PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)
                P_Sub = mdot1 / area / Vmach
            End If

            T1 = T_FROM_H_Arrow(h1, P1, Pipe)
            'Dont allow solution to use bad value
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                Exit Sub
            End If

            ' Static pressure follows from Z, the mass-flux-over-velocity term, Rg and T1, times a
            ' fixed factor.
            P1 = Z1 * P_Sub * Rg * T1 * 5.40395279239963

            T3 = To1

            Call GetPandTStag(Pipe, P1, T1, M1, GAMMA, Rg, Po1, To1, T3)
            If P1 <= SolutionData.PressureMinAllowed Then P1 = SolutionData.PressureMinAllowed

            ' Convergence is judged on the relative change in stagnation temperature between
            ' passes.
            y = Abs((To1 - T2) / To1)

            ' Once within 100 times the tolerance, DetectLocalIteration may end the loop early by
            ' turning AutoDetectFlag off. SolverError at or below -5 aborts the whole routine.
            If y < tol * 100 And AutoDetectLocal = LocalAutoDetect.DETECTION_ON Then
                DetectLocalIteration(-Pipe, "Stagnation Temperature",
                                     301,
                                     y, tol, AutoDetectFlag, MassIn)
                If SolverError <= -5 Then
                    Exit Sub
                End If
                If AutoDetectFlag = LocalAutoDetect.DETECTION_OFF Then
                    Exit Do
                End If
            End If

        Loop Until y < tol Or IterLim > SolutionData.Max_Local_Iterations

        ' Converging on the first pass means the inputs were already consistent. Outputs that
        ' ChangedAlotDouble judges unchanged within 5e-6 keep their entry values, so they do not
        ' drift through round-off.
        If IterLim = 1 Then
            'This must be an ALL entry and the history has been check for pressure
            'We dont want to overwrite the ALL entry
            If T_Sub > 0 Then
                T1 = T_Sub
            End If
            If Not ChangedAlotDouble(To1, T_Old, 0.000005) Then
                To1 = T_Old
            End If
            If Not ChangedAlotDouble(P1, P_Old, 0.000005) Then
                P1 = P_Old
            End If
            If Not ChangedAlotDouble(Z1, Z_Sub, 0.000005) Then
                Z1 = Z_Sub
            End If
            If Not ChangedAlotDouble(GAMMA, GAMMA_Old, 0.000005) Then
                GAMMA = GAMMA_Old
            End If
        ElseIf IterLim > SolutionData.Max_Local_Iterations Then
            'Set Local error to O iteration
            Call SetLocalIterationStrings(-Pipe, "Stagnation Temperature",
                            201, y, tol)
        End If
    End Sub

    ''' <summary>
    ''' Known static pressure case. P1 is ByVal and stays fixed. A start-up sequence builds
    ''' estimates of Po1, To1, M1 and T1 from the entry Mach number. The loop then repeatedly finds
    ''' static T from enthalpy, density from the state, and Mach as velocity over sonic speed, until
    ''' the relative change in Mach is below 1e-6.
    ''' </summary>
    Private Sub CalcProp_Known_Ho_P(ByVal Pipe As Integer, ByVal mdot1 As Double,
                                    ByRef Po1 As Double, ByRef To1 As Double,
                                    ByVal Ho1 As Double, ByVal P1 As Double,
                                    ByRef T1 As Double, ByRef M1 As Double, ByRef Z1 As Double,
                                    ByRef GAMMA As Double)

        'This subroutine calculates all properties BASED ON GIVEN PRESSURE,
        'MASS FLOW RATE AND STAGNATION ENTHALPY Ho1
        '  By Trial and Erorr Calculations On Stagnation Temperature/Enthalpy

        Dim a_So As Double
        Dim Cp As Single
        Dim h1 As Double
        Dim Ho_Sub, T_Sub, M_Sub, P_Sub, Po_Sub, Z_Sub As Double

        Dim tol As Double
        Dim IterLim As Long

        Dim deltaP As Double
        Dim deltaT As Double
        Dim deltaM As Double
        Dim deltaZ As Double

        Dim y As Double
        Dim T2, T3, M2 As Double
        Dim T_Old As Double
        Dim M_Old As Double
        Dim P_Old As Double
        Dim Po_Old As Double
        Dim Z_Old As Double
        Dim GAMMA_Old As Double

        Dim Vmach As Double
        Dim Rg As Double
        Dim area As Double
        Dim Density As Double
        Dim AutoDetectFlag As LocalAutoDetect
        Dim MassIn As Double

        T_Old = To1
        T_Sub = T1
        M_Old = M1
        Po_Old = Po1
        Z_Old = Z1
        GAMMA_Old = GAMMA
        mdot1 = Abs(mdot1)

        Rg = PipeObj(Pipe).OutputRg(1)

        ''''''################################################################################
        ''''''Calculate the stag pressure from the given static pressure
        Po1 = PStag(-1, P1, M1, GAMMA, Rg, To1, T1, -1)
        ' Start-up chain: stagnation temperature from Ho1 at Po1, properties at stagnation, a
        ' first M1 from the flow function, then the static T1 and a first static enthalpy.
        To1 = T_FROM_H_Arrow(Ho1, Po1, Pipe)

        Call GetProps_Cp_Gamma_Z_ASonic(Pipe, To1, Po1, Cp, GAMMA, Z1, a_So, False, 0, 0, 0, 0, False, False)
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then
            Exit Sub
        End If

        ' A new Mach number is derived from mass flow, area and the stagnation state. This
        ' replaces the entry M1, which was used only to estimate Po1.
        M1 = M_Trans(F_Trans(Po1, To1, mdot1, PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)), Z1, GAMMA, Rg)
        T1 = TStatic(Pipe, To1, P1, M1, GAMMA, Rg, -1)
        a_So = a_sonic(Pipe, T1, P1, Z1, GAMMA, Rg)

        h1 = Ho1 - 0.5 * (a_So) ^ 2 * M1 ^ 2 / 25036.849038259825

        T1 = T_FROM_H_Arrow(h1, P1, Pipe)

        GetPandTStag(Pipe, P1, T1, M1, GAMMA, Rg, Po1, To1, -1)

        Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, Cp, GAMMA, Z1, a_So, False, 0, 0, 0, 0, False, False)
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then
            Exit Sub
        End If

        ''''''################################################################################
        IterLim = 0
        tol = 0.000001
        AutoDetectFlag = LocalAutoDetect.DETECTION_ON

        ' Each pass uses a_So and M1 from the previous pass to form the kinetic term, so the
        ' enthalpy split lags by one iteration until convergence.
        Do
            IterLim = IterLim + 1 'Update Counter

            T2 = To1  'Save old value for later comparison
            M2 = M1

            h1 = Ho1 - 0.5 * (a_So) ^ 2 * M1 ^ 2 / 25036.849038259825

            T1 = T_FROM_H_Arrow(h1, P1, Pipe)

            Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, Cp, GAMMA, Z1, a_So, False, 0, 0, 0, 0, False, False)
            'Dont allow solution to use bad value
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                Exit Sub
            End If

            Density = rho(Pipe, P1, T1, Rg, Z1)
            If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                Exit Sub
            End If

            ' Velocity is mass flow divided by area and density. Example: mdot1 = 10, area = 2 and
            ' density = 0.5 give 10.
            Vmach = mdot1 / PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced) / Density
            M1 = Vmach / a_So

            ' Mach number is capped at 1, because this solver does not produce supersonic states.
            If M1 > 1 Then
                M1 = 1
            End If

            GetPandTStag(Pipe, P1, T1, M1, GAMMA, Rg, Po1, To1, -1)

            ' A zero Mach number ends the loop before the relative change is computed, because
            ' that calculation divides by M1.
            If M1 = 0 Then
                Exit Do
            End If

            If M1 > 1 Then M1 = 1
            'Dont keep looping if to is same as before and both are above t Sonic  (Fix for bug XT_0494)
            If M1 > SONIC_MACH_NUMBER And M2 > SONIC_MACH_NUMBER And Abs(M1 - M2) < 0.0001 Then Exit Do

            If M1 = 0 Then Exit Do
            ' Relative Mach change between passes; T2 is saved but not used in the test.
            y = Abs((M1 - M2) / M1)

            If y < tol * 100 And AutoDetectLocal = LocalAutoDetect.DETECTION_ON Then
                DetectLocalIteration(-Pipe, "Mach Number",
                                     303,
                                     y, tol, AutoDetectFlag, MassIn)
                If SolverError <= -5 Then
                    Exit Sub
                End If
                If AutoDetectFlag = LocalAutoDetect.DETECTION_OFF Then
                    Exit Do
                End If
            End If

        Loop Until y < tol Or IterLim > SolutionData.Max_Local_Iterations

        ' When M1 ends within 1e-6 of its entry value, M1 and any other output that is unchanged
        ' within 5e-6 are restored to their entry values. This leaves a converged state
        ' bit-for-bit stable between solver sweeps.
        If Not ChangedAlotDouble(M1, M_Old, 0.000001) Then
            M1 = M_Old
            If Not ChangedAlotDouble(To1, T_Old, 0.000005) Then
                To1 = T_Old
            End If
            If Not ChangedAlotDouble(T1, T_Sub, 0.000005) Then
                T1 = T_Sub
            End If
            If Not ChangedAlotDouble(Po1, Po_Old, 0.000005) Then
                Po1 = Po_Old
            End If

            If Not ChangedAlotDouble(Z1, Z_Old, 0.000005) Then
                Z1 = Z_Old
            End If
            If Not ChangedAlotDouble(GAMMA, GAMMA_Old, 0.000005) Then
                GAMMA = GAMMA_Old
            End If
        ElseIf IterLim > SolutionData.Max_Local_Iterations Then
            ' Records a non-converged local iteration for this pipe against Mach number.
            Call SetLocalIterationStrings(-Pipe, "Mach Number",
                            203, y, tol)
        End If
    End Sub

    ''' <summary>
    ''' Known stagnation pressure case. Po1 is ByVal and stays fixed, while the static state and
    ''' Mach number are solved. A heated or cooled pipe holds static T at the ambient temperature
    ''' and iterates Mach from the flow function. Otherwise the loop splits Ho1 into static enthalpy
    ''' plus kinetic energy and takes Mach from velocity over sonic speed. Both branches converge on
    ''' the relative Mach change.
    ''' </summary>
    Private Sub CalcProp_Known_Ho_Po(ByVal Pipe As Integer, ByVal mdot1 As Double,
ByVal Po1 As Double, ByRef To1 As Double, ByVal Ho1 As Double, ByRef P1 As Double,
ByRef T1 As Double, ByRef M1 As Double, ByRef Z1 As Double, ByRef GAMMA As Double)

        'This subroutine calculates all properties BASED ON GIVEN PRESSURE,
        'MASS FLOW RATE AND STAGNATION ENTHALPY Ho1


        Dim a_So As Double
        Dim Cp As Single
        Dim h1 As Double
        Dim Ho_Sub, T_Sub, M_Sub, M_Old, P_Old, Z_Sub As Double
        Dim Z_Old As Double

        Dim tol As Double
        Dim IterLim As Long

        Dim deltaP As Double
        Dim deltaT As Double
        Dim deltaM As Double
        Dim deltaZ As Double

        Dim y As Double
        Dim T2, T3, M2 As Double
        Dim T_Old, To_Old As Double
        Dim GAMMA_Old As Double
        Dim Rg As Double

        Dim Vmach As Double
        Dim area As Double
        Dim Density As Double
        Dim AutoDetectFlag As LocalAutoDetect
        Dim MassIn As Double

        T_Old = To1
        T_Sub = T1
        M_Old = M1
        P_Old = P1
        Z_Old = Z1
        GAMMA_Old = GAMMA

        mdot1 = Abs(mdot1)

        ''''''################################################################################
        Rg = PipeObj(Pipe).OutputRg(1)

        ' Start-up: stagnation temperature from Ho1 at the fixed Po1, with properties at that
        ' stagnation state.
        To1 = T_FROM_H_Arrow(Ho1, Po1, Pipe)

        Call GetProps_Cp_Gamma_Z_ASonic(Pipe, To1, Po1, Cp, GAMMA, Z1, a_So, False, 0, 0, 0, 0, False, False)
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then
            Exit Sub
        End If

        M1 = M_Trans(F_Trans(Po1, To1, mdot1, PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)), Z1, GAMMA, Rg)

        ' First static P1 and T1 from the fixed stagnation state and the first Mach estimate.
        GetPandTStatic(Pipe, Po1, To1, M1, GAMMA, Rg, P1, T1, -1)
        a_So = a_sonic(Pipe, T1, P1, Z1, GAMMA, Rg)

        h1 = Ho1 - 0.5 * (a_So * M1) ^ 2 / 25036.849038259825
        T1 = T_FROM_H_Arrow(h1, P1, Pipe)

        ' To1 is rebuilt from the static state after T1 is corrected from enthalpy, so both are
        ' consistent before the loop.
        To1 = TStag(Pipe, T1, P1, M1, GAMMA, Rg, To1)
        'Dont allow solution to use bad value
        If SolverError = SolverErrorEnum.STMCALC_ERROR Then Exit Sub

        Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, Cp, GAMMA, Z1, a_So, False, 0, 0, 0, 0, False, False)
        ' Any SolverError at or below -5 stops here, not only STMCALC_ERROR.
        If SolverError <= -5 Then
            Exit Sub
        End If
        ''''''################################################################################
        IterLim = 0
        tol = 0.000001
        AutoDetectFlag = LocalAutoDetect.DETECTION_ON

        'A heated or cooled pipe needs the area i=velocity to calculate Mach number (M=V/a)
        If PipeObj(Pipe).HeatTransferModel = HeatTransferModels.HeatTransferOn Then

            ' Static temperature is fixed at ambient for this whole loop; only To1, Mach, P1 and
            ' Z1 are updated.
            T1 = PipeObj(Pipe).AmbientTemperatureDegR
            Do
                IterLim = IterLim + 1
                M_Sub = M1
                To1 = TStag(Pipe, T1, P1, M1, GAMMA, Rg, To1)

                Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, Cp, GAMMA, Z1, a_So, False, 0, 0, 0, 0, False, False)
                'Dont allow solution to use bad value
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                    Exit Sub
                End If

                M1 = M_Trans(F_Trans(Po1, To1, mdot1, PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced)), Z1,
                             GAMMA, Rg)
                ' Static pressure follows from the fixed Po1 and the new Mach number, so each pass
                ' tightens P1 and M1 together.
                P1 = PStatic(Pipe, Po1, M1, GAMMA, Rg, To1, T1, -1)
                Z1 = Z(Pipe, P1, T1, Z1)
                ' A zero Mach number ends the loop before the relative change divides by it.
                If M1 = 0 Then
                    Exit Do
                End If
                y = Abs((M1 - M_Sub) / M1)
                If y < tol * 100 And AutoDetectLocal = LocalAutoDetect.DETECTION_ON Then
                    DetectLocalIteration(-Pipe, "Mach Number", 302,
                                         y, tol, AutoDetectFlag, MassIn)
                    If SolverError = SolverErrorEnum.GENERAL_ERROR Then
                        Exit Sub
                    End If
                    If AutoDetectFlag = LocalAutoDetect.DETECTION_OFF Then
                        Exit Do
                    End If
                End If
            Loop Until y < tol Or IterLim > SolutionData.Max_Local_Iterations
        Else
            ' Adiabatic branch: static P comes from Po1 and the current Mach, static T from the
            ' enthalpy split, then density, velocity and a new Mach number.
            Do
                IterLim = IterLim + 1
                T2 = To1
                M2 = M1
                h1 = Ho1 - 0.5 * (a_So) ^ 2 * M1 ^ 2 / 25036.849038259825
                ' P1 uses the previous pass's M1 and To1, so pressure and Mach settle together
                ' over the passes.
                P1 = PStatic(Pipe, Po1, M1, GAMMA, Rg, To1, T1, -1)
                T1 = T_FROM_H_Arrow(h1, P1, Pipe)

                Call GetProps_Cp_Gamma_Z_ASonic(Pipe, T1, P1, Cp, GAMMA, Z1, a_So, False, 0, 0, 0, 0, False, False)
                'Dont allow solution to use bad value
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                    Exit Sub
                End If
                Density = rho(Pipe, P1, T1, Rg, Z1)
                'Dont allow solution to use bad value
                If SolverError = SolverErrorEnum.STMCALC_ERROR Then
                    Exit Sub
                End If
                ' Velocity from mass flux over density, then Mach against the sonic speed of the
                ' same state, capped at 1 below.
                Vmach = mdot1 / PipeObj(Pipe).Area(diaChangeEnum.diaSolverReduced) / Density
                M1 = Vmach / a_So
                If M1 = 0 Then
                    Exit Do
                End If
                If M1 > 1 Then
                    M1 = 1
                End If
                To1 = TStag(Pipe, T1, P1, M1, GAMMA, Rg, To1)
                'Dont keep looping if to is same as before and both are above t Sonic  (Fix for bug XT_0494)
                If M1 > SONIC_MACH_NUMBER And M2 > SONIC_MACH_NUMBER And Abs(M1 - M2) < 0.0001 Then Exit Do
                If M1 = 0 Then Exit Do

                y = Abs((M1 - M2) / M1)

                If y < tol * 100 And AutoDetectLocal = LocalAutoDetect.DETECTION_ON Then
                    DetectLocalIteration(-Pipe, "Mach Number", 302,
                                         y, tol, AutoDetectFlag, MassIn)
                    If SolverError = SolverErrorEnum.GENERAL_ERROR Then
                        Exit Sub
                    End If
                    If AutoDetectFlag = LocalAutoDetect.DETECTION_OFF Then
                        Exit Do
                    End If
                End If
            Loop Until y < tol Or IterLim > SolutionData.Max_Local_Iterations _
                                Or SolverError < 0
        End If

        ' Same entry-value restore as the known static pressure case, applied to M1, To1, T1, P1,
        ' Z1 and GAMMA.
        If Not ChangedAlotDouble(M1, M_Old, 0.000001) Then
            M1 = M_Old
            If Not ChangedAlotDouble(To1, T_Old, 0.000005) Then
                To1 = T_Old
            End If
            If Not ChangedAlotDouble(T1, T_Sub, 0.000005) Then
                T1 = T_Sub
            End If
            If Not ChangedAlotDouble(P1, P_Old, 0.000005) Then
                P1 = P_Old
            End If
            If Not ChangedAlotDouble(Z1, Z_Old, 0.000005) Then
                Z1 = Z_Old
            End If
            If Not ChangedAlotDouble(GAMMA, GAMMA_Old, 0.000005) Then
                GAMMA = GAMMA_Old
            End If
        ElseIf IterLim > SolutionData.Max_Local_Iterations Then
            ' Reports the non-converged Mach iteration; both branches share this code.
            Call SetLocalIterationStrings(-Pipe, "Mach Number", 202, y, tol)
        End If
    End Sub
#End Region

End Module
