' Computes mixture properties from shared module state: Grunberg-Nissan pair terms summed into
' GnCorr, four-point grid blends of liquid properties, saturation pressures, and a PropCalc
' dispatcher that runs the Eos routine per phase and stores the results. The weighted sums over
' IG1–IG4 with G1–G4 are used only after TLiqGrid has been called in PropCalc or PropCalc2.
' PropCalc overwrites JSAT, JPH, TR and PR before each Eos call, so after it returns they hold the
' values of the last branch taken. The three saturation-pressure routines read TR, which the
' caller must set first.
Option Strict Off
Option Explicit On
Partial Module Chempak

    ''Grunberg-Nissan binary interaction parameter for total mole fraction based mixing
    Sub GrunbergNissan()

        ' IGT and JGT hold the components chosen as A and B for the pair; both left at zero means
        ' the pair gets no Grunberg-Nissan term.
        Dim IGT As Short, IGs As Short, JGT As Short

        'Calculate three parameter group Deltas
        For IGN = 1 To JMIXMAX - 1
            For JGN = IGN + 1 To JMIXMAX
                ' Resetting VG first makes every skipped pair add zero to GnCorr below.
                VG(IGN, JGN) = 0.0
                If VPAR(IGN, 19) = 1.0 Or VPAR(JGN, 19) = 1.0 Then GoTo 30
                If VPAR(IGN, 1) < 1.0 Or VPAR(JGN, 1) < 1.0 Then GoTo 30
                'Determine which is A and which is B
                'First categories
                IGT = 0
                JGT = 0
                X = VPAR(IGN, 17)
                Y = VPAR(JGN, 17)
                ' Category 2 in column 17 outranks category 3, so X=3 with Y=2 falls to the second
                ' branch and JGN becomes A. Otherwise columns 1, 2 and 3 are compared in turn, and
                ' the larger value becomes A.
                If X = 2.0 And Y <> 2.0 Then
                    IGT = IGN
                    JGT = JGN
                ElseIf X <> 2.0 And Y = 2.0 Then
                    JGT = IGN
                    IGT = JGN
                ElseIf X = 3.0 And Y <> 3.0 Then
                    IGT = IGN
                    JGT = JGN
                ElseIf X <> 3.0 And Y = 3.0 Then
                    IGT = JGN
                    JGT = IGN
                Else
                    'Now look at flag 1
                    X = VPAR(IGN, 1)
                    Y = VPAR(JGN, 1)
                    If X > Y Then
                        IGT = IGN
                        JGT = JGN
                    ElseIf X < Y Then
                        IGT = JGN
                        JGT = IGN
                    Else
                        'Flag 1 are equal then look at flag 2
                        X = VPAR(IGN, 2)
                        Y = VPAR(JGN, 2)
                        If X > Y Then
                            IGT = IGN
                            JGT = JGN
                        ElseIf X < Y Then
                            IGT = JGN
                            JGT = IGN
                        Else
                            'Flag 2 are the same so see if there is a flag 3
                            X = VPAR(IGN, 3)
                            Y = VPAR(JGN, 3)
                            If X > Y Then
                                IGT = IGN
                                JGT = JGN
                            ElseIf X < Y Then
                                IGT = JGN
                                JGT = IGN
                            Else
                                'A and B are the same compounds so do not use GN rule
                                IGT = 0
                                JGT = 0
                            End If
                        End If
                    End If
                End If
                ' Pairs equal in columns 1 to 3 and tied on category end here with VG still zero.
                If IGT = 0 And JGT = 0 Then GoTo 30
                '8 point polar parameters first for compound A (component IGT)
                IGs = IGT
                ' The flags are reset for each compound so that a value set for A cannot carry
                ' over into B's sum; IRS 78 and 134 pick their own constants, and only other
                ' category 2 compounds get the column 12 term.
                IfMethanol = 0
                IfEthanol = 0
                IfAlcohol = 0
                Select Case True
                    Case IRS(IGs) = 78
                        IfMethanol = 1
                    Case IRS(IGs) = 134
                        IfEthanol = 1
                    Case Else
                        If VPAR(IGs, 17) = 2.0 Then IfAlcohol = 1
                End Select
                IfChlorine = 0
                If VPAR(IGs, 14) > 0.0 Then IfChlorine = 1
                ' Delta is a linear sum of the group counts in VPAR columns 3 to 15; the chlorine
                ' term applies only when column 14 is positive, e.g. 2 gives 0.653-0.322=0.331.
                Delta = -0.1 * VPAR(IGs, 3) + 0.096 * VPAR(IGs, 4) + 0.204 * VPAR(IGs, 5)
                Delta = Delta + 0.433 * VPAR(IGs, 6) + 0.766 * VPAR(IGs, 7)
                Delta = Delta + 0.174 * VPAR(IGs, 8) + 0.154 * VPAR(IGs, 10)
                Delta = Delta + 0.416 * VPAR(IGs, 11) + 0.887 * IfMethanol
                Delta = Delta - 0.023 * IfEthanol - 0.443 * IfAlcohol * VPAR(IGs, 12)
                Delta = Delta + 1.046 * VPAR(IGs, 13) + IfChlorine * (0.653 - 0.161 * VPAR(IGs, 14))
                Delta = Delta - 0.116 * VPAR(IGs, 15)
                DeltaII = Delta
                '8 point polar parameters next for compound B (component JGT)
                IGs = JGT
                IfMethanol = 0
                IfEthanol = 0
                IfAlcohol = 0
                Select Case True
                    Case IRS(IGs) = 78
                        IfMethanol = 1
                    Case IRS(IGs) = 134
                        IfEthanol = 1
                    Case Else
                        If VPAR(IGs, 17) = 2.0 Then IfAlcohol = 1
                End Select
                IfChlorine = 0
                If VPAR(IGs, 14) > 0.0 Then IfChlorine = 1
                Delta = -0.1 * VPAR(IGs, 3) + 0.096 * VPAR(IGs, 4) + 0.204 * VPAR(IGs, 5)
                Delta = Delta + 0.433 * VPAR(IGs, 6) + 0.766 * VPAR(IGs, 7)
                Delta = Delta + 0.174 * VPAR(IGs, 8) + 0.154 * VPAR(IGs, 10)
                Delta = Delta + 0.416 * VPAR(IGs, 11) + 0.887 * IfMethanol
                Delta = Delta - 0.023 * IfEthanol - 0.443 * IfAlcohol * VPAR(IGs, 12)
                Delta = Delta + 1.046 * VPAR(IGs, 13) + IfChlorine * (0.653 - 0.161 * VPAR(IGs, 14))
                Delta = Delta - 0.116 * VPAR(IGs, 15)
                DeltaJJ = Delta
                'Specific corrections for formic acid
                DeltaAcid = 0.0
                ' Only the first matching case applies, and it depends on the A/B order; e.g. A
                ' category 3, B category 1 with column 1 values 4 and 6 gives
                ' -0.411+0.6074=0.1964.
                If IRS(IGT) = 70 And VPAR(JGT, 17) = 4.0 Then
                    DeltaAcid = 0.167
                ElseIf VPAR(IGT, 17) = 3.0 And VPAR(JGT, 17) < 2.0 Then
                    DeltaAcid = -0.411 + 0.06074 * (VPAR(IGT, 1) + VPAR(JGT, 1))
                ElseIf VPAR(IGT, 17) = 3.0 And VPAR(JGT, 17) = 4.0 Then
                    DeltaAcid = 1.13
                End If
                '''''''and aromatic-naphtene correction
                DeltaHC = 0.0
                ' Example: NP=6, NQ=7 gives 0.3161*1/13=0.0243, then minus 0.1188*(-1), so
                ' DeltaHC=0.1431.
                If VPAR(IGT, 18) = 1.0 And VPAR(JGT, 18) = 1.0 Then
                    NP = VPAR(IGT, 1)
                    NQ = VPAR(JGT, 1)
                    DeltaHC = 0.3161 * (NP - NQ) * (NP - NQ) / (NP + NQ)
                    DeltaHC = DeltaHC - 0.1188 * (NP - NQ)
                End If

                VG(IGN, JGN) = DeltaII + DeltaAcid - DeltaJJ + DeltaHC
                ' Pairs where both are category 1 skip to the mole-fraction scaling at 29. Pairs
                ' on the same side of category 2 are scaled toward 1 by (573-T)/275, which leaves
                ' VG unchanged at T=298 and makes it 1 at T=573. Mixed pairs keep the raw value.
                If VPAR(IGT, 17) = 1.0 And VPAR(JGT, 17) = 1.0 Then GoTo 29
                If VPAR(IGT, 17) < 2.0 And VPAR(JGT, 17) < 2.0 Then
                    VG(IGN, JGN) = 1.0 - (1.0 - VG(IGN, JGN)) * (573.0 - T) / 275.0
                    GoTo 30
                End If
                If VPAR(IGT, 17) > 1.0 And VPAR(JGT, 17) > 1.0 Then
                    VG(IGN, JGN) = 1.0 - (1.0 - VG(IGN, JGN)) * (573.0 - T) / 275.0
                    GoTo 30
                End If
29:             If VPAR(IGT, 17) = 1.0 And VPAR(JGT, 17) = 1.0 Then
                    ' The scale uses the mole fraction of A, e.g. 0.4 gives 1.343-0.274=1.069.
                    VG(IGN, JGN) = VG(IGN, JGN) * (1.343 - 0.685 * PER(2, IGT))
                    GoTo 30
                End If
30:         Next
        Next

        'Calculate binary interaction parameter GnCorr
        GnCorr = 0.0
        ' Each unordered pair i<j is counted once, weighted by both PER(2,·) values, so a pair
        ' with VG zero adds nothing.
        For IGN = 1 To JMIXMAX - 1
            For JGN = IGN + 1 To JMIXMAX
                GnCorr = GnCorr + PER(2, IGN) * PER(2, JGN) * VG(IGN, JGN)
            Next
        Next

    End Sub

    ''Liquid heat capacity
    Private Sub LCPCalc()
        ' With ILCRIT=1, LCP keeps its previous value.
        If ILCRIT = 1 Then Exit Sub
        LCP = LCPS(IG1) * G1 + LCPS(IG2) * G2 + LCPS(IG3) * G3 + LCPS(IG4) * G4
        ' The blended value grows near TC, e.g. T/TC=0.9 multiplies it by 10.
        LCP = LCP / (1.0 - T / TC)
    End Sub

    ''Liquid thermal conductivity
    Private Sub LKCalc()
        LK = LKS(IG1) * G1 + LKS(IG2) * G2 + LKS(IG3) * G3 + LKS(IG4) * G4
        ' The pressure factor applies only when JLPC=1 and the reduced pressure differs from the
        ' saturation value by at least 0.1.
        If JLPC <> 1 Then Exit Sub
        PRSAT = PSat / PC
        TR = T / TC
        PR = P / PC
        If Math.Abs(PR - PRSAT) < 0.1 Then Exit Sub
        ' Example PR=1, TR=1: Dum1=0.9879 and Dum2=0.63/31=0.0203, so LK is scaled by about 1.008.
        Dum1 = 0.98 + 0.0079 * PR * TR ^ 1.4
        Dum2 = 0.63 * TR ^ 1.2 * (PR / (30.0 + PR))
        LK = LK * (Dum1 + Dum2)
    End Sub

    ''Viscosity model
    Private Sub LMUCalc()
        ' The grid interval is clamped to 1..10, so JR reaches 11 at most. Example TLO=300,
        ' DTREF=20, T=345: Dum=3.25, IR=3, T1=340, T2=360. Temperatures outside the grid
        ' extrapolate from the end interval.
        Dum = 1.0 + (T - TLO) / DTREF
        Dim IR As Short, JR As Short
        IR = Int(Dum)
        If IR < 1 Then IR = 1
        If IR > 10 Then IR = 10
        JR = IR + 1
        T1 = TLO + (IR - 1) * DTREF
        T2 = T1 + DTREF
        ' ln(mu)=A+B/T is fitted exactly through the two bracketing grid points.
        B = Math.Log(LMUS(IR) / LMUS(JR)) / (1.0 / T1 - 1.0 / T2)
        A = Math.Log(LMUS(IR)) - B / T1
        LMU = Math.Exp(A + B / T)
        If JLPC <> 1 Then Exit Sub
        If ILCRIT = 1 Then Exit Sub
        ' Near saturation, within 0.1*PC, the low-pressure value is kept.
        If Math.Abs(P - PSat) < 0.1 * PC Then Exit Sub
        TR = T / TC
        ' TR is moved off exactly 1 according to phase before the power terms are formed.
        If TR = 1.0 And JPH = 1 Then TR = 0.99
        If TR = 1.0 And JPH = 2 Then TR = 1.01
        '''Must be in supercritical region (or liq/vap interface)
        LMA = LMAS(1) + LMAS(2) / (LMAS(3) * TR ^ LMAS(4) + LMAS(5))
        LMB = LMBS(1) / ((LMBS(2) - TR ^ LMBS(3)) ^ LMBS(4) + LMBS(5))
        LMC = 0.0
        For IR = 1 To 8
            LMC = LMC + LMCS(IR) * TR ^ (IR - 1)
        Next
        ' F is the reduced excess of P over the saturation pressure, which drives both correction
        ' factors.
        F = (P - PSat) / PC
        Dum1 = 1.0 + LMB * (F / 2.118) ^ LMA
        Dum2 = 1.0 + OM * LMC * F
        LMU = LMU * Dum1 / Dum2
    End Sub

    ''Reduced Mass Density
    Private Sub LRHCalc()
        LRH = LRHS(IG1) * G1 + LRHS(IG2) * G2 + LRHS(IG3) * G3 + LRHS(IG4) * G4
    End Sub

    Private Sub P1SATCALC(ByRef P1SAT As Single)
        ' Uses module TR, not T. At TR=1 the result is PC*exp(LKA0+LKA1+LKA3), and LPR is
        ' overwritten as a side effect.
        LPR = LKA0 + LKA1 / TR + LKA2 * Math.Log(TR) + LKA3 * TR ^ 6.0
        P1SAT = PC * Math.Exp(LPR)
    End Sub
    ''Value of P2SAT Returned
    Private Sub P2SATCALC(ByRef P2SAT As Single)
        LPR = LKC0 + LKC1 / TR + LKC2 * Math.Log(TR) + LKC3 * TR ^ 6.0
        P2SAT = PC * Math.Exp(LPR)
    End Sub
    ''Value of P3SAT returned
    Private Sub P3SATCALC(ByRef P3SAT As Single)
        Dim IG As Short
        ' TW is an absolute temperature. DD runs through D1^0..D1^7, so SS is a degree-7
        ' polynomial in D1 with FFW coefficients.
        TW = TR * TQW
        D1 = 0.65 - 0.01 * (TW - 273.15)
        DD = 1.0
        SS = 0.0
        For IG = 1 To 8
            SS = SS + DD * FFW(IG)
            DD = DD * D1
        Next
        ' At TW=TQW the exponent is zero, so P3SAT equals PCW.
        SS = SS * (TQW - TW) / (100.0 * TW)
        P3SAT = PCW * Math.Exp(SS)
    End Sub

    'This code assumes ideal gas state heat capacity has already been done
    Private Sub PropCalc()
        If JCP0 = 1 Then CP0Calc()
        '''''Saturation properties
        ''''Saturated vapour cp,H,S,Gamma (at p-SAT)
        If JSAT = 1 And JPH = 2 Then GoTo 15
        ''''Saturated liquid properties v, cp,H,S (at P and p-SAT)
        If JSAT = 1 And JPH = 1 Then GoTo 10
        ''''Low pressure liquid properties only v, cp, h, s
        If JSAT <> 1 And JPH = 1 Then GoTo 20
        ''''Low pressure vapour properties only V, cp, cv, gam, H, S
        If JSAT <> 1 And JPH = 2 Then GoTo 25
        ' Any other JSAT/JPH combination returns with no outputs updated.
        Exit Sub
10: 'liquid branch
        ' With JLPC=1 the Eos is first run at PSat with JSAT=2, saving EsL*Sat for the volume
        ' correction at 17.
        If JLPC <> 1 Then GoTo 11
        TR = T / TC
        PR = PSat / PC
        JSAT = 2
        JPH = 1
        PRSAT = PR
        Eos()
        EsLvSat = V
        EsLcpSat = Cp
        EsLcvSat = Cv
        EsLhSat = H
        EsLsSat = S
        ''''    Saturated Liquid computation of residual properties
11:     If JLPC <> 1 And JLTHRM <> 1 Then GoTo 12
        TR = T / TC
        PR = P / PC
        JSAT = 1
        JPH = 1
        Eos()
        EsLv = V
        EsLcp = Cp
        EsLcv = Cv
        EsLh = H
        EsLs = S

12:     '''''Saturated LIQUID transport properties at P
        TLiqGrid()
        If JLV <> 1 Then GoTo 17
        LRHCalc()
        LV = 1.0 / LRH

17:     If JLPC <> 1 Then GoTo 27
        ' The grid volume is shifted by the Eos volume difference between PSat and P, and the
        ' density is then recomputed from it.
        Dum = EsLvSat - EsLv
        LV = LV - Dum
        LRH = 1.0 / LV
27:     If JLMU = 1 Then LMUCalc()
        If JLK = 1 Then LKCalc()
        LH = EsLh
        LS = EsLs
        GoTo 30
15: 'vapour branch
        TR = T / TC
        PR = P / PC
        JSAT = 1
        JPH = 2
        ' CritCheck runs before Eos in this branch and the low-pressure liquid branch, but not in
        ' the other two.
        CritCheck()
        Eos()
        EsVv = V
        EsVcp = Cp
        ESVCv = Cv
        EsVh = H
        EsVs = S
        ' The V* outputs mirror the EsV* values just stored.
        VV = EsVv
        VCP = EsVcp
        VCV = ESVCv
        VH = EsVh
        VS = EsVs

        If JVMU = 1 Then VMUCalc()
        If JVK = 1 Then VKCalc()
        GoTo 30
20: 'liquid branch
        TR = T / TC
        PR = P / PC
        JSAT = 2
        JPH = 1
        CritCheck()
        Eos()
        EsLv = V
        EsLcp = Cp
        EsLcv = Cv
        EsLh = H
        EsLs = S
        '''''Saturated LIQUID transport properties at P
        TLiqGrid()
        If JLV <> 1 Then GoTo 22
        LRHCalc()
        LV = 1.0 / LRH

22:     If JLMU = 1 Then LMUCalc()
        If JLK = 1 Then LKCalc()
        LH = EsLh
        LS = EsLs
        GoTo 30


25: 'Vapour branch
        TR = T / TC
        PR = P / PC
        JSAT = 2
        JPH = 2
        Eos()
        EsVv = V
        EsVcp = Cp
        ESVCv = Cv
        EsVh = H
        EsVs = S
        VV = EsVv
        VCP = EsVcp
        VCV = ESVCv
        VH = EsVh
        VS = EsVs

        If JVMU = 1 Then VMUCalc()
        If JVK = 1 Then VKCalc()
30: 'CONTINUE
    End Sub

    ''' <summary>
    ''' Grid-only variant: blends the stored liquid tables and interpolates viscosity, with no Eos
    ''' call and no pressure or critical corrections.
    ''' </summary>
    Private Sub PropCalc2()
        TLiqGrid()
        If JLV <> 1 Then GoTo 30
        LRH = LRHS(IG1) * G1 + LRHS(IG2) * G2 + LRHS(IG3) * G3 + LRHS(IG4) * G4
        LV = 1.0 / LRH
30:     If JLH = 1 Then LH = LHS(IG1) * G1 + LHS(IG2) * G2 + LHS(IG3) * G3 + LHS(IG4) * G4
        If JLS = 1 Then LS = LSS(IG1) * G1 + LSS(IG2) * G2 + LSS(IG3) * G3 + LSS(IG4) * G4
        If JLMU <> 1 Then GoTo 40
        Dum = 1.0 + (T - TLO) / DTREF
        Dim IR As Short, JR As Short
        IR = Int(Dum)
        If IR < 1 Then IR = 1
        If IR > 10 Then IR = 10
        JR = IR + 1
        T1 = TLO + (IR - 1) * DTREF
        T2 = T1 + DTREF
        ' This duplicates the LMUCalc interpolation, so the two must stay in step.
        B = Math.Log(LMUS(IR) / LMUS(JR)) / (1.0 / T1 - 1.0 / T2)
        A = Math.Log(LMUS(IR)) - B / T1
        LMU = Math.Exp(A + B / T)

40:     If JLK = 1 Then LK = LKS(IG1) * G1 + LKS(IG2) * G2 + LKS(IG3) * G3 + LKS(IG4) * G4

    End Sub

End Module
