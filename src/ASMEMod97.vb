Option Strict Off
Option Explicit On

Imports System.Math

''' <summary>
''' Water and steam properties for the steam fluid source (FLUID.SteamCalcProp, the steam
''' branches of SOLVMOD2): the IAPWS-IF97 basic equations of region 1 (liquid), region 2
''' (vapour) and region 4 (saturation line). Region 3 (near the critical point, above 623.15 K
''' and the saturation or B23 pressure) is not held: there region 2 is used for T above
''' 623.15 K and region 1 below. Values come in and go out in the fixed units of
''' FLUID.GetAppUnitsForStmCalc: psia, deg. R, Btu/lbm, lbm/ft3, Btu/lbm-R, Btu/hr-ft-R,
''' lbm/s-ft, ft/s and psi for the bulk modulus.
''' </summary>
Partial Module ASMEMod97

    Private Const Rw As Double = 0.461526 ' kJ/kg-K
    Private Const PCrit As Double = 22.064 ' MPa
    Private Const TCrit As Double = 647.096 ' K

    Private ReadOnly R1I() As Integer = {0, 0, 0, 0, 0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 3, 3, 3, 4, 4, 4, 5, 8, 8, 21, 23, 29, 30, 31, 32}
    Private ReadOnly R1J() As Integer = {-2, -1, 0, 1, 2, 3, 4, 5, -9, -7, -1, 0, 1, 3, -3, 0, 1, 3, 17, -4, 0, 6, -5, -2, 10, -8, -11, -6, -29, -31, -38, -39, -40, -41}
    Private ReadOnly R1N() As Double = {0.14632971213167, -0.84548187169114, -3.756360367204, 3.3855169168385, -0.95791963387872, 0.15772038513228, -0.016616417199501, 0.00081214629983568,
        0.00028319080123804, -0.00060706301565874, -0.018990068218419, -0.032529748770505, -0.021841717175414, -0.00005283835796993,
        -0.00047184321073267, -0.00030001780793026, 0.000047661393906987, -0.0000044141845330846, -7.2694996297594E-16,
        -0.000031679644845054, -0.0000028270797985312, -8.5205128120103E-10, -0.0000022425281908, -6.5171222895601E-07, -1.4341729937924E-13,
        -4.0516996860117E-07, -1.2734301741641E-09, -1.7424871230634E-10, -6.8762131295531E-19, 1.4478307828521E-20, 2.6335781662795E-23,
        -1.1947622640071E-23, 1.8228094581404E-24, -9.3537087292458E-26}

    Private ReadOnly R2J0() As Integer = {0, 1, -5, -4, -3, -2, -1, 2, 3}
    Private ReadOnly R2N0() As Double = {-9.6927686500217, 10.086655968018, -0.005608791128302, 0.071452738081455, -0.40710498223928, 1.4240819171444, -4.383951131945, -0.28408632460772, 0.021268463753307}
    Private ReadOnly R2I() As Integer = {1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 3, 3, 3, 3, 3, 4, 4, 4, 5, 6, 6, 6, 7, 7, 7, 8, 8, 9, 10, 10, 10, 16, 16, 18, 20, 20, 20, 21, 22, 23, 24, 24, 24}
    Private ReadOnly R2J() As Integer = {0, 1, 2, 3, 6, 1, 2, 4, 7, 36, 0, 1, 3, 6, 35, 1, 2, 3, 7, 3, 16, 35, 0, 11, 25, 8, 36, 13, 4, 10, 14, 29, 50, 57, 20, 35, 48, 21, 53, 39, 26, 40, 58}
    Private ReadOnly R2N() As Double = {-0.0017731742473213, -0.017834862292358, -0.045996013696365, -0.057581259083432, -0.05032527872793,
        -0.000033032641670203, -0.00018948987516315, -0.0039392777243355, -0.043797295650573, -0.000026674547914087,
        0.000000020481737692309, 0.00000043870667284435, -0.00003227767723857, -0.0015033924542148, -0.040668253562649,
        -7.8847309559367E-10, 0.000000012790717852285, 0.00000048225372718507, 0.0000022922076337661, -1.6714766451061E-11,
        -0.0021171472321355, -23.895741934104, -5.905956432427E-18, -0.0000012621808899101, -0.038946842435739,
        0.000000000011256211360459, -8.2311340897998, 0.000000019809712802088, 1.0406965210174E-19, -1.0234747095929E-13,
        -0.0000000010018179379511, -8.0882908646985E-11, 0.10693031879409, -0.33662250574171, 8.9185845355421E-25,
        3.0629316876232E-13, -0.0000042002467698208, -5.9056029685639E-26, 0.0000037826947613457, -1.2768608934681E-15,
        7.3087610595061E-29, 5.5414715350778E-17, -0.0000009436970724121}

    Private ReadOnly R4N() As Double = {0, 1167.0521452767, -724213.16703206, -17.073846940092, 12020.82470247, -3232555.0322333,
        14.91510861353, -4823.2657361591, 405113.40542057, -0.23855557567849, 650.17534844798}

    ''' <summary>One state: pressure MPa, temperature K and the IF97 properties in SI (kJ, kg, m, s).</summary>
    Private Structure SteamState
        Dim P As Double
        Dim T As Double
        Dim v As Double
        Dim h As Double
        Dim s As Double
        Dim u As Double
        Dim cp As Double
        Dim cv As Double
        Dim w As Double
        Dim Liquid As Boolean
    End Structure

    ''' <summary>Saturation pressure (MPa) at temperature T (K), region 4.</summary>
    Private Function PSatOfT(ByVal T As Double) As Double
        Dim th As Double = T + R4N(9) / (T - R4N(10))
        Dim A As Double = th * th + R4N(1) * th + R4N(2)
        Dim B As Double = R4N(3) * th * th + R4N(4) * th + R4N(5)
        Dim C As Double = R4N(6) * th * th + R4N(7) * th + R4N(8)
        Return (2 * C / (-B + Sqrt(B * B - 4 * A * C))) ^ 4
    End Function

    ''' <summary>Saturation temperature (K) at pressure P (MPa), region 4.</summary>
    Private Function TSatOfP(ByVal P As Double) As Double
        Dim be As Double = P ^ 0.25
        Dim E As Double = be * be + R4N(3) * be + R4N(6)
        Dim F As Double = R4N(1) * be * be + R4N(4) * be + R4N(7)
        Dim G As Double = R4N(2) * be * be + R4N(5) * be + R4N(8)
        Dim D As Double = 2 * G / (-F - Sqrt(F * F - 4 * E * G))
        Return (R4N(10) + D - Sqrt((R4N(10) + D) ^ 2 - 4 * (R4N(9) + R4N(10) * D))) / 2
    End Function

    ''' <summary>Region 1 (liquid) properties at P (MPa) and T (K).</summary>
    Private Function Region1(ByVal P As Double, ByVal T As Double) As SteamState
        Dim pi As Double = P / 16.53, tau As Double = 1386.0 / T
        Dim a As Double = 7.1 - pi, b As Double = tau - 1.222
        Dim g, gp, gpp, gt, gtt, gpt As Double
        For k As Integer = 0 To R1N.Length - 1
            Dim n As Double = R1N(k), I As Integer = R1I(k), J As Integer = R1J(k)
            g += n * a ^ I * b ^ J
            gp += -n * I * a ^ (I - 1) * b ^ J
            gpp += n * I * (I - 1) * a ^ (I - 2) * b ^ J
            gt += n * a ^ I * J * b ^ (J - 1)
            gtt += n * a ^ I * J * (J - 1) * b ^ (J - 2)
            gpt += -n * I * a ^ (I - 1) * J * b ^ (J - 1)
        Next
        Dim st As SteamState
        st.P = P : st.T = T : st.Liquid = True
        st.v = pi * gp * Rw * T / P / 1000.0
        st.h = tau * gt * Rw * T
        st.s = (tau * gt - g) * Rw
        st.u = (tau * gt - pi * gp) * Rw * T
        st.cp = -tau * tau * gtt * Rw
        st.cv = Rw * (-tau * tau * gtt + (gp - tau * gpt) ^ 2 / gpp)
        st.w = Sqrt(1000.0 * Rw * T * gp * gp / ((gp - tau * gpt) ^ 2 / (tau * tau * gtt) - gpp))
        Return st
    End Function

    ''' <summary>Region 2 (vapour) properties at P (MPa) and T (K).</summary>
    Private Function Region2(ByVal P As Double, ByVal T As Double) As SteamState
        Dim pi As Double = P, tau As Double = 540.0 / T
        Dim g0 As Double = Log(pi), g0t, g0tt As Double
        For k As Integer = 0 To R2N0.Length - 1
            g0 += R2N0(k) * tau ^ R2J0(k)
            g0t += R2N0(k) * R2J0(k) * tau ^ (R2J0(k) - 1)
            g0tt += R2N0(k) * R2J0(k) * (R2J0(k) - 1) * tau ^ (R2J0(k) - 2)
        Next
        Dim b As Double = tau - 0.5
        Dim gr, grp, grpp, grt, grtt, grpt As Double
        For k As Integer = 0 To R2N.Length - 1
            Dim n As Double = R2N(k), I As Integer = R2I(k), J As Integer = R2J(k)
            gr += n * pi ^ I * b ^ J
            grp += n * I * pi ^ (I - 1) * b ^ J
            grpp += n * I * (I - 1) * pi ^ (I - 2) * b ^ J
            grt += n * pi ^ I * J * b ^ (J - 1)
            grtt += n * pi ^ I * J * (J - 1) * b ^ (J - 2)
            grpt += n * I * pi ^ (I - 1) * J * b ^ (J - 1)
        Next
        Dim st As SteamState
        st.P = P : st.T = T : st.Liquid = False
        st.v = pi * (1.0 / pi + grp) * Rw * T / P / 1000.0
        st.h = tau * (g0t + grt) * Rw * T
        st.s = (tau * (g0t + grt) - (g0 + gr)) * Rw
        st.u = (tau * (g0t + grt) - pi * (1.0 / pi + grp)) * Rw * T
        st.cp = -tau * tau * (g0tt + grtt) * Rw
        Dim x As Double = 1 + pi * grp - tau * pi * grpt
        st.cv = Rw * (-tau * tau * (g0tt + grtt) - x * x / (1 - pi * pi * grpp))
        st.w = Sqrt(1000.0 * Rw * T * (1 + 2 * pi * grp + pi * pi * grp * grp) / ((1 - pi * pi * grpp) + x * x / (tau * tau * (g0tt + grtt))))
        Return st
    End Function

    ''' <summary>Single-phase state at P (MPa) and T (K): liquid below the saturation temperature
    ''' (below 623.15 K above the critical pressure), vapour otherwise.</summary>
    Private Function StateOfPT(ByVal P As Double, ByVal T As Double) As SteamState
        If P < PCrit Then
            If T < TSatOfP(P) Then Return Region1(P, T)
            Return Region2(P, T)
        End If
        If T <= 623.15 Then Return Region1(P, T)
        Return Region2(P, T)
    End Function

    ''' <summary>
    ''' Finds NumProps properties of water from two known ones. KnownType1/KnownType2 are
    ''' FLUID.stmcalcPropEnum codes: pressure with temperature, pressure with enthalpy, or pressure
    ''' or temperature with stmcalcSaturatedLiquid/stmcalcSaturatedVapor (whose value is not used).
    ''' PropCodes(1..NumProps) name the wanted properties, returned in Outputs(1..NumProps).
    ''' AllowPhase (FLUID.allowphaseEnum) picks the saturated liquid or vapour for a two-phase
    ''' state. ErrorCode: 0 done, 1 a known value out of range, 2 a pair of known types not handled.
    ''' </summary>
    Friend Sub CalcASME97Props(ByVal KnownType1 As Integer, ByVal KnownValue1 As Double, ByVal KnownUnits1 As String,
                               ByVal KnownType2 As Integer, ByVal KnownValue2 As Double, ByVal KnownUnits2 As String,
                               ByVal NumProps As Integer, ByRef PropCodes() As Integer, ByRef Outputs() As Double,
                               ByVal AllowPhase As Integer, ByRef ErrorCode As Integer)
        Const stmP As Integer = 1, stmT As Integer = 2, stmH As Integer = 3, stmSatL As Integer = 9, stmSatV As Integer = 10
        ErrorCode = 0
        ' Put the pressure or temperature first.
        If KnownType2 = stmP Or (KnownType2 = stmT And KnownType1 <> stmP) Then
            Dim tt As Integer = KnownType1 : KnownType1 = KnownType2 : KnownType2 = tt
            Dim tv As Double = KnownValue1 : KnownValue1 = KnownValue2 : KnownValue2 = tv
        End If

        Dim P As Double = -1, T As Double = -1, H As Double
        If KnownType1 = stmP Then P = KnownValue1 / 145.0377377 ' psia to MPa
        If KnownType1 = stmT Then T = KnownValue1 / 1.8 ' deg. R to K
        If KnownType2 = stmT Then T = KnownValue2 / 1.8
        If KnownType2 = stmH Then H = KnownValue2 * 2.326 ' Btu/lbm to kJ/kg
        If (KnownType1 = stmP And P <= 0) Or (KnownType1 = stmT And T <= 0) Or (KnownType2 = stmT And T <= 0) Then
            ErrorCode = 1
            Exit Sub
        End If

        Dim st As SteamState
        Dim Quality As Double = -1
        Dim Phase As Integer
        Dim TwoPhase As Boolean = False
        Dim StL, StV As SteamState
        Select Case True
            Case KnownType1 = stmP And KnownType2 = stmT
                st = StateOfPT(P, T)
            Case (KnownType1 = stmP Or KnownType1 = stmT) And (KnownType2 = stmSatL Or KnownType2 = stmSatV)
                If KnownType1 = stmP Then
                    If P >= PCrit Then ErrorCode = 1 : Exit Sub
                    T = TSatOfP(P)
                Else
                    If T >= TCrit Then ErrorCode = 1 : Exit Sub
                    P = PSatOfT(T)
                End If
                If KnownType2 = stmSatL Then
                    st = Region1(P, T) : Quality = 0
                Else
                    st = Region2(P, T) : Quality = 1
                End If
            Case KnownType1 = stmP And KnownType2 = stmH
                If P < PCrit Then
                    Dim TS As Double = TSatOfP(P)
                    StL = Region1(P, TS)
                    StV = Region2(P, TS)
                    If H < StL.h Then
                        st = Region1(P, TFromPH(P, H, 273.15, TS, True))
                    ElseIf H > StV.h Then
                        st = Region2(P, TFromPH(P, H, TS, 2273.15, False))
                    Else
                        Quality = (H - StL.h) / (StV.h - StL.h)
                        TwoPhase = True
                        If AllowPhase = FLUID.allowphaseEnum.allowphaseLiquidOnly Then
                            st = StL
                        ElseIf AllowPhase = FLUID.allowphaseEnum.allowphaseVaporOnly Then
                            st = StV
                        Else
                            st = StV
                            st.v = StL.v + Quality * (StV.v - StL.v)
                            st.h = H
                            st.s = StL.s + Quality * (StV.s - StL.s)
                            st.u = StL.u + Quality * (StV.u - StL.u)
                        End If
                    End If
                Else
                    If H <= Region1(P, 623.15).h Then
                        st = Region1(P, TFromPH(P, H, 273.15, 623.15, True))
                    Else
                        st = Region2(P, TFromPH(P, H, 623.15, 2273.15, False))
                    End If
                End If
            Case Else
                ErrorCode = 2
                Exit Sub
        End Select

        If TwoPhase Then
            Phase = FLUID.phaseEnum.phaseSaturated
        ElseIf Quality = 0 Then
            Phase = FLUID.phaseEnum.phaseSaturatedLiquid
        ElseIf Quality = 1 Then
            Phase = FLUID.phaseEnum.phaseSaturatedVapor
        ElseIf st.P >= PCrit And st.T >= TCrit Then
            Phase = FLUID.phaseEnum.phaseSupercritical
        ElseIf st.Liquid Then
            Phase = FLUID.phaseEnum.phaseSubcooled
        Else
            Phase = FLUID.phaseEnum.phaseSuperheated
        End If
        If Quality < 0 Then Quality = If(st.Liquid, 0, 1)

        For k As Integer = 1 To NumProps
            Dim Value As Double
            Select Case PropCodes(k)
                Case 1 : Value = st.P * 145.0377377 ' psia
                Case 2 : Value = st.T * 1.8 ' deg. R
                Case 3 : Value = st.h / 2.326 ' Btu/lbm
                Case 4 : Value = 1.0 / st.v * 0.06242796 ' lbm/ft3
                Case 5 : Value = st.v * 16.01846 ' ft3/lbm
                Case 6 : Value = st.s / 4.1868 ' Btu/lbm-R
                Case 7 : Value = st.u / 2.326 ' Btu/lbm
                Case 8 : Value = Quality
                Case 11 : Value = Phase
                Case 12 : Value = ThermalConductivity(st) * 0.5777893 ' Btu/hr-ft-R
                Case 13 : Value = Viscosity(st) * 0.671969 ' lbm/s-ft
                Case 14 : Value = st.cp / 4.1868 ' Btu/lbm-R
                Case 15 : Value = st.cv / 4.1868 ' Btu/lbm-R
                Case 16 : Value = st.w / 0.3048 ' ft/s
                Case 17 : Value = st.cp / st.cv
                Case 18 : Value = st.w * st.w / st.v / 6894.757 ' psi
                Case Else : Value = 0
            End Select
            Outputs(k) = Value
        Next
    End Sub

    ''' <summary>Temperature (K) in [TLow, THigh] where region 1 (Liquid) or region 2 gives enthalpy H at P, by bisection.</summary>
    Private Function TFromPH(ByVal P As Double, ByVal H As Double, ByVal TLow As Double, ByVal THigh As Double, ByVal Liquid As Boolean) As Double
        For k As Integer = 1 To 60
            Dim TMid As Double = (TLow + THigh) / 2
            Dim hMid As Double = If(Liquid, Region1(P, TMid).h, Region2(P, TMid).h)
            If hMid < H Then TLow = TMid Else THigh = TMid
        Next
        Return (TLow + THigh) / 2
    End Function

    ''' <summary>Dynamic viscosity, Pa-s.</summary>
    Private Function Viscosity(ByRef st As SteamState) As Double
        If st.Liquid Then
            ' Stands in for the IAPWS viscosity equation in the liquid: the Vogel form for water.
            Return 0.00002414 * 10 ^ (247.8 / (st.T - 140.0))
        End If
        ' Vapour: the dilute-gas term of the IAPWS 2008 viscosity equation.
        Dim Tb As Double = st.T / TCrit
        Return 0.000001 * 100.0 * Sqrt(Tb) / (1.67752 + 2.20462 / Tb + 0.6366564 / Tb ^ 2 - 0.241605 / Tb ^ 3)
    End Function

    ''' <summary>Thermal conductivity, W/m-K.</summary>
    Private Function ThermalConductivity(ByRef st As SteamState) As Double
        If st.Liquid Then
            ' Stands in for the IAPWS conductivity equation in the liquid: a quadratic fit for water in T.
            Return -0.5752 + 0.006397 * st.T - 0.000008151 * st.T ^ 2
        End If
        ' Vapour: the dilute-gas term of the IAPWS 2011 thermal conductivity equation.
        Dim Tb As Double = st.T / TCrit
        Return 0.001 * Sqrt(Tb) / (0.002443221 + 0.01323095 / Tb + 0.006770357 / Tb ^ 2 - 0.003454586 / Tb ^ 3 + 0.0004096266 / Tb ^ 4)
    End Function

End Module
