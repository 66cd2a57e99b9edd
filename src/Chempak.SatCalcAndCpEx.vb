' Computes fluid properties from tabulated data and sets up CpEx mixtures. The work covers cubic
' interpolation on fixed temperature grids, inverting the vapor-pressure table to get saturation
' temperature, viscosity and conductivity with dense-fluid corrections, saturated-liquid volume
' and vapor Z lookups, reference zero-point offsets, and mixture setup and property dispatch.
' Every routine reads and writes shared module fields (T, P, TR, PR, IG1–IG4, G1–G4, L1–L4 and
' more) rather than taking arguments. Callers must set T, P or PR first and read results from
' fields afterwards, and a later call can overwrite indices that an earlier one left behind.
' AFTSetConcentrations copies pipe or junction concentrations into PERMIX and then runs
' FmxControl, CpExRecallProps and UpdateSTPConditions in that order.
Partial Module Chempak


    Private Sub TLiqGrid()

        ' Maps T to a fractional grid position, where node k sits at TLO + (k-1)*DTREF.
        Dum = 1 + (T - TLO) / DTREF
        IG2 = Int(Dum)
        Del = Dum - IG2
        ' Clamping keeps IG1..IG4 (IG2-1..IG2+2) inside nodes 1..11, so near either end the point
        ' is extrapolated rather than indexed out of range.
        If (IG2 > 9) Then IG2 = 9
        If (IG2 < 2) Then IG2 = 2
        Del = Dum - IG2
        IG1 = IG2 - 1
        IG3 = IG2 + 1
        IG4 = IG3 + 1
        Del2 = Del * Del
        Del3 = Del2 * Del
        ' These are cubic Lagrange weights for nodes at offsets -1, 0, 1 and 2, evaluated at Del,
        ' and they sum to 1; at Del=0 only G2=1, and at Del=1 only G3=1.
        G1 = (-2 * Del + 3 * Del2 - Del3) / 6
        G2 = (6 - 3 * Del - 6 * Del2 + 3 * Del3) / 6
        G3 = (6 * Del + 3 * Del2 - 3 * Del3) / 6
        G4 = (Del3 - Del) / 6

    End Sub
    Private Sub TSatCalc()

        ' PVPS holds log values at 11 nodes, assumed to increase; inputs beyond either end are
        ' pinned to TLO or TC, and TR is left unchanged on those branches.
        LPVR = CSng(Math.Log(PR))
        If (LPVR <= PVPS(1)) Then
            TSat = TLO
        ElseIf (LPVR >= PVPS(11)) Then
            TSat = TC
        Else
            Dim J As Short
            ' Finds J with PVPS(J) <= LPVR < PVPS(J+1); if no J matches, J ends at 11 and the
            ' clamp below brings it back to 9.
            For J = 1 To 10
                If (LPVR >= PVPS(J) And LPVR < PVPS(J + 1)) Then Exit For
            Next J
            IG2 = J
            If (IG2 > 9) Then IG2 = 9
            If (IG2 < 2) Then IG2 = 2
            L2 = PVPS(IG2)
            L1 = PVPS(IG2 - 1)
            L3 = PVPS(IG2 + 1)
            L4 = PVPS(IG2 + 2)
            L = LPVR
            ' AA..DD are the power-series coefficients of the same cubic Lagrange interpolant in
            ' Del used by TLiqGrid, minus L, so the root X is the fractional grid position whose
            ' interpolated log equals LPVR.
            AA = L2 - L
            BB = -L1 / 3 - L2 / 2 + L3 - L4 / 6
            CC = L1 / 2 - L2 + L3 / 2
            DD = -L1 / 6 + L2 / 2 - L3 / 2 + L4 / 6
            ' The starting guess is linear interpolation between nodes IG2 and IG2+1.
            X = (L - L2) / (L3 - L2)
            Dim I As Short
            ' Runs a fixed ten Newton steps with no convergence test.
            For I = 1 To 10
                F = AA + BB * X + CC * X * X + DD * X * X * X
                FD = BB + 2 * CC * X + 3 * DD * X * X
                X = X - F / FD
            Next I
            ' Converts the position back to temperature; for IG2=3 and X=0.25, TSat = TLO +
            ' 2.25*DTREF.
            TSat = TLO + DTREF * (X + IG2 - 1)
            TR = TSat / TC
        End If

    End Sub
    Private Sub VKCalc()

        ' Uses its own grid from 50 to 1300 in ten steps of 125, and its own IGG/GG fields, so the
        ' TLiqGrid indices survive; for T=300, Dum=3, IGG2=3, Del=0.
        Ta = 50
        DTab = (1300 - Ta) / 10
        Dum = 1 + (T - Ta) / DTab
        IGG2 = Int(Dum)
        Del = Dum - IGG2
        If (IGG2 > 9) Then IGG2 = 9
        If (IGG2 < 2) Then IGG2 = 2
        Del = Dum - IGG2
        IGG1 = IGG2 - 1
        IGG3 = IGG2 + 1
        IGG4 = IGG3 + 1
        Del2 = Del * Del
        Del3 = Del2 * Del
        GG1 = (-2 * Del + 3 * Del2 - Del3) / 6
        GG2 = (6 - 3 * Del - 6 * Del2 + 3 * Del3) / 6
        GG3 = (6 * Del + 3 * Del2 - 3 * Del3) / 6
        GG4 = (Del3 - Del) / 6

        ' VK starts as the cubic interpolation of the VKS table, and the dense-fluid term is added
        ' to it at the end.
        VK = GG1 * VKS(IGG1) + GG2 * VKS(IGG2) + GG3 * VKS(IGG3) + GG4 * VKS(IGG4)

        TrK = T / TCVK
        PrK = P / PCVK
        EhV = 1000 * MW * V
        EhVc = 1000 * MW * VCVK
        EhCv0 = MW / 1000 * Cv0
        Vred = EhV / EhVc
        ' The shape-factor correlations use Tplus capped at 2 and Vplus clamped to 0.5..2, so
        ' inputs outside those ranges reuse the edge values.
        If (TrK > 2.0) Then Tplus = 2 Else Tplus = TrK
        Vplus = Vred
        If (Vred < 0.5) Then Vplus = 0.5
        If (Vred > 2.0) Then Vplus = 2.0
        Dum1 = (EHTHS(3) + EHTHS(4) / Tplus) * (Vplus - 0.5)
        Dum2 = EHTHS(1) + EHTHS(2) * Math.Log(Tplus)
        EhTh = 1 + (OM - 0.011) * (Dum1 + Dum2)
        Dum1 = 0.288 / ZC
        Dum2 = EHPHS(3) * (Vplus + EHPHS(4)) * Math.Log(Tplus)
        Dum3 = EHPHS(1) * (Vplus + EHPHS(2))
        Dum4 = OM - 0.011
        EhPh = (1 + Dum4 * (Dum2 + Dum3)) * Dum1
        ' EhF and EhH scale temperature and density onto the reference-fluid form used by EHC, EHB
        ' and EHA.
        EhF = TCVK * EhTh / 190.4
        EhH = EhVc * EhPh / 99.2
        T0 = T / EhF
        Rh0 = 16.04 * EhH / EhV

        ' Sums nine terms whose exponents run from -1 to 5/3 in steps of 1/3.
        Eta0 = 0.0
        Dim I As Short
        For I = 1 To 9
            Eta0 = Eta0 + EHC(I) * T0 ^ ((I - 4) / 3)
        Next I

        ' VK2 and VK3 are the density-dependent parts at reduced conditions, and the next block
        ' scales them back with EhHh.
        Dum1 = EHB(3) - Math.Log(T0 / EHB(4))
        VK2 = (EHB(1) + EHB(2) * Dum1 * Dum1) * Rh0
        L1 = EHA(1) + EHA(2) / T0
        L2 = EHA(3) + EHA(4) / T0 ^ 1.5
        L3 = 6.1843 * Rh0 - 1
        L4 = EHA(5) + EHA(6) / T0 + EHA(7) / (T0 * T0)
        Dum1 = L2 * Rh0 ^ 0.1 + L3 * L4 * CommonNumbers.Sqrt(Rh0)
        VK3 = Math.Exp(L1) * (Math.Exp(Dum1) - 1) / 1000

        EhHh = EhH ^ (-0.66667) * CommonNumbers.Sqrt(16.04 * EhF / MW)
        EtaStar = Eta0 * EhHh * MW / 16.04
        VkStar = (VK2 + VK3) * EhHh

        VK = VK + VkStar

    End Sub
    Private Sub VLSatCalc(ByRef ILIQ As Short, ByRef VLSAT As Single)

        Dim I As Short
        ' ITR becomes the node just below TR; if TR exceeds every TRSAT entry, it stays 22 and is
        ' clamped to 20.
        ITR = 22
        For I = 1 To 22
            If (TR <= TRSAT(I)) Then
                ITR = I - 1
                Exit For
            End If
        Next I
        ' The clamp to 2..20 keeps IG1..IG4 within 1..22 and overwrites the IG fields set by
        ' TLiqGrid.
        If (ITR < 2) Then ITR = 2
        If (ITR > 20) Then ITR = 20

        IG2 = ITR
        IG1 = IG2 - 1
        IG3 = IG2 + 1
        IG4 = IG3 + 1
        TR1 = TRSAT(IG1)
        TR2 = TRSAT(IG2)
        TR3 = TRSAT(IG3)
        TR4 = TRSAT(IG4)
        ' ILIQ selects the fluid row of VLSATS.
        VL1 = VLSATS(ILIQ, IG1)
        VL2 = VLSATS(ILIQ, IG2)
        VL3 = VLSATS(ILIQ, IG3)
        VL4 = VLSATS(ILIQ, IG4)

        ' Four-point Lagrange interpolation on the unevenly spaced TRSAT nodes: each Nk omits its
        ' own factor and each Dk is the product of node differences, with signs adjusted, for
        ' example D2 = (TR2-TR1)(TR2-TR3)(TR2-TR4).
        N01 = TR - TR1
        N02 = TR - TR2
        N03 = TR - TR3
        N04 = TR - TR4
        N1 = N02 * N03 * N04
        N2 = N01 * N03 * N04
        N3 = N01 * N02 * N04
        N4 = N01 * N02 * N03
        D12 = TR1 - TR2
        D13 = TR1 - TR3
        D14 = TR1 - TR4
        D23 = TR2 - TR3
        D24 = TR2 - TR4
        D34 = TR3 - TR4
        D1 = D12 * D13 * D14
        D2 = -D12 * D23 * D24
        D3 = D13 * D23 * D34
        D4 = -D14 * D24 * D34
        P1 = N1 / D1
        P2 = N2 / D2
        P3 = N3 / D3
        P4 = N4 / D4
        VLSAT = P1 * VL1 + P2 * VL2 + P3 * VL3 + P4 * VL4

    End Sub
    Private Sub VMUCalc()

        Ta = 50
        DTab = (1300 - Ta) / 10
        Dum = 1 + (T - Ta) / DTab
        IGG2 = Int(Dum)
        Del = Dum - IGG2
        If (IGG2 > 9) Then IGG2 = 9
        If (IGG2 < 2) Then IGG2 = 2
        Del = Dum - IGG2
        IGG1 = IGG2 - 1
        IGG3 = IGG2 + 1
        IGG4 = IGG3 + 1
        Del2 = Del * Del
        Del3 = Del2 * Del
        GG1 = (-2 * Del + 3 * Del2 - Del3) / 6
        GG2 = (6 - 3 * Del - 6 * Del2 + 3 * Del3) / 6
        GG3 = (6 * Del + 3 * Del2 - 3 * Del3) / 6
        GG4 = (Del3 - Del) / 6

        VMU = GG1 * VMUS(IGG1) + GG2 * VMUS(IGG2) + GG3 * VMUS(IGG3) + GG4 * VMUS(IGG4)

        ' Below 200000 Pa only the tabulated value is returned, and none of the pressure
        ' correction below is applied.
        If (P < 200000.0) Then Exit Sub

        TRMU = T / TCVMU
        PRMU = P / PCVMU
        K0 = CommonNumbers.Sqrt(MW) * PCVMU ^ 0.6667 / TCVMU ^ 0.166667

        ' Dum is the low-pressure reduced-viscosity term, which FP0 and FQ0 then scale.
        Dum = ALP(2) + ALP(3) * TRMU ^ NLP + ALP(4) * Math.Exp(ALP(5) * TRMU)
        Dum = Dum + ALP(6) * Math.Exp(ALP(7) * TRMU)

        FP0 = 1
        Dum1 = Math.Abs(0.292 - ZCVMU)
        ' FP0 stays 1 unless JPL is 1 or 2.
        If (JPL = 1) Then FP0 = 1 + 30.55 * Dum1 ^ 1.72
        If (JPL = 2) Then FP0 = 1 + 30.55 * Dum1 ^ 1.72 * (0.96 + 0.1 * (TRMU - 0.7))

        FQ0 = 1
        ' FQ0 departs from 1 only for IR 17 or 37 below TRMU 12.
        If (IR = 17 And TRMU < 12) Then FQ0 = 1.28 * (1 - 0.00385 * (12 - TRMU) ^ (2 / MW))
        If (IR = 37 And TRMU < 12) Then FQ0 = 1.17 * (1 - 0.00385 * (12 - TRMU) ^ (2 / MW))

        Z1 = Dum * FP0 * FQ0

        ' Above TRMU 1, Z2 comes from the fitted A–F coefficients; otherwise it comes from the M/N
        ' correlation in PRMU. Both branches then scale VMU by YHP=Z2/Z1 and the FP and FQ
        ' corrections.
        If (TRMU > 1) Then
            AHP = AHPS(1) / TRMU * Math.Exp(AHPS(2) * TRMU ^ NHP)
            BHP = AHP * (BHPS(1) * TRMU - BHPS(2))
            CHP = CHPS(1) / TRMU * Math.Exp(CHPS(2) * TRMU ^ MHP)
            DHP = DHPS(1) / TRMU * Math.Exp(DHPS(2) * TRMU ^ PHP)
            EHP = 1.3088
            FHP = FHPS(1) * Math.Exp(FHPS(2) * TRMU ^ QHP)
            Dum1 = AHP * PRMU ^ EHP
            Dum2 = BHP * PRMU ^ FHP
            Dum3 = CHP * PRMU ^ DHP
            Z2 = Z1 * (1 + Dum1 / (Dum2 + 1 / (1 + Dum3)))
            YHP = Z2 / Z1
            FP = (1 + (FP0 - 1) / (YHP * YHP * YHP)) / FP0
            FQ = (1 + (FQ0 - 1) * (1 / YHP - 0.007 * Math.Log(YHP) ^ 4)) / FQ0
            VMU = VMU * YHP * FP * FQ
        Else
            M = 3.262 + 14.98 * PRMU ^ 5.508
            N = 1.39 + 5.746 * PRMU
            Z2 = 0.6 + 0.76 * PRMU ^ M + (1 - TRMU) * (6.99 * PRMU ^ N - 0.6)
            YHP = Z2 / Z1
            FP = (1 + (FP0 - 1) / (YHP * YHP * YHP)) / FP0
            FQ = (1 + (FQ0 - 1) * (1 / YHP - 0.007 * Math.Log(YHP) ^ 4)) / FQ0
            VMU = VMU * YHP * FP * FQ
        End If

    End Sub
    Private Sub ZEROPOINT()

#If DEBUG Then
        Debug.Print("ZEROPOINT-" + IR.ToString() + (JSAT.ToString("f6")))
#End If

        ' Switches on every calculation flag so that the zero-point Eos call below computes the
        ' full property set.
        JINT = 1
        JLPC = 1
        JLV = 1
        JLH = 1
        JLS = 1
        JLMU = 1
        JLK = 1
        JVV = 1
        JVH = 1
        JVS = 1
        JVCP = 1
        JVMU = 1
        JVK = 1
        JLTHRM = 1
        JCP0 = 1
        ' TZERO is the larger of TLO and 273.15.
        If (TLO > 273.15) Then TZERO = TLO Else TZERO = 273.15
        T = TZERO
        If (T < TC) Then TLiqGrid()
        ' These are cleared before CP0Calc and then taken from its H0 and S0 results, after which
        ' H0, S0 and U0 are reset.
        H0ZERO = 0.0
        S0ZERO = 0.0
        CP0Calc()
        H0ZERO = H0
        S0ZERO = S0
        H0 = 0.0
        S0 = 0.0
        U0 = 0.0
        ' When TC is below 273.15, TZERO lies above the critical point, so a single-phase state at
        ' 101325 Pa is used. Otherwise the saturated state is used, with PZERO=PSat when T<TC and
        ' 100 Pa if not.
        If (TC < 273.15) Then
            T = TZERO
            P = 101325.0
            PZERO = P
            TR = TZERO / TC
            PR = PZERO / PC
            JSAT = 1
            JPH = 2
            Eos()
            ' The offsets are the negated Eos departures, scaled by R*TC for enthalpy and by R for
            ' entropy.
            DHZERO = -R * TC * DH
            DSZERO = -R * DS
        Else
            T = TZERO
            PZERO = 100.0
            If T < TC Then
                PSatCalc()
                P = PSat
                PZERO = PSat
            End If
            TR = TZERO / TC
            PR = PZERO / PC
            JSAT = 2
            JPH = 1
            Eos()
            DHZERO = -R * TC * DH
            DSZERO = -R * DS
            ' Fluid 38 gets a fixed extra entropy offset.
            If (IR = 38) Then DSZERO = DSZERO + 1644
        End If
    End Sub
    Private Sub ZvSatCalc(ByRef ILIQ As Short, ByRef ZVSAT As Single)

        Dim I As Short
        ITR = 22
        For I = 1 To 22
            If (TR <= TRSAT(I)) Then
                ITR = I - 1
                Exit For
            End If
        Next I
        If (ITR < 2) Then ITR = 2
        If (ITR > 20) Then ITR = 20
        IG2 = ITR
        IG1 = IG2 - 1
        IG3 = IG2 + 1
        IG4 = IG3 + 1
        TR1 = TRSAT(IG1)
        TR2 = TRSAT(IG2)
        TR3 = TRSAT(IG3)
        TR4 = TRSAT(IG4)
        ' Same interpolation as VLSatCalc, but applied to the ZVSATS row chosen by ILIQ.
        ZV1 = ZVSATS(ILIQ, IG1)
        ZV2 = ZVSATS(ILIQ, IG2)
        ZV3 = ZVSATS(ILIQ, IG3)
        ZV4 = ZVSATS(ILIQ, IG4)

        N01 = TR - TR1
        N02 = TR - TR2
        N03 = TR - TR3
        N04 = TR - TR4
        N1 = N02 * N03 * N04
        N2 = N01 * N03 * N04
        N3 = N01 * N02 * N04
        N4 = N01 * N02 * N03
        D12 = TR1 - TR2
        D13 = TR1 - TR3
        D14 = TR1 - TR4
        D23 = TR2 - TR3
        D24 = TR2 - TR4
        D34 = TR3 - TR4
        D1 = D12 * D13 * D14
        D2 = -D12 * D23 * D24
        D3 = D13 * D23 * D34
        D4 = -D14 * D24 * D34
        P1 = N1 / D1
        P2 = N2 / D2
        P3 = N3 / D3
        P4 = N4 / D4
        ZVSAT = P1 * ZV1 + P2 * ZV2 + P3 * ZV3 + P4 * ZV4


    End Sub
    Private Sub CpExControl()

#If DEBUG Then
        Debug.Print("CpExControl-" + IR.ToString() + "-" + JDBM.ToString())
#End If

    End Sub
    Private Sub CpExFmxDefine()

        '   dimensions arrays for numbered CpEx heat transfer fluids
        '   variables
        '   names = mixture name
        '   iper = mixture composition/mol% of pure fluid
        '   iindic = indicators for calculating properties
        '   con = mixture property constants
        '   crit = critical point constants
        '   lk = maximum nominal use temperature [k]
        '   lcp = liquid heat capacity constants
        '   l mu = liquid viscosity constants
        '   pvp = vapor pressure constants
        '   c p0 = ideal gas heat capacity constant
        '   h0 = enthalpy departure constant
        '   s0 = entropy departure constant
        '   r h o c = critical density
        '   Global reset of arrays

        ReDim FMXNAME(IRFMXMAX)
        ' ReDim without Preserve discards all earlier mixture data and sizes every array by
        ' IRFMXMAX.
        ReDim FMXPER(IRFMXMAX, JMIXMAX, 0 To 3)
        ReDim JFMXIND(IRFMXMAX, 0 To 5)
        ReDim FMXCON(IRFMXMAX, 0 To 12)
        ReDim FMXCRIT(IRFMXMAX, 0 To 12)
        ReDim FMXLK(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXLCP(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXLMU(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXPVP(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXCP0(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXH0(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXS0(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXLRH(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXSG(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXVMU(IRFMXMAX, 0 To MaxMixComponents)
        ReDim FMXVK(IRFMXMAX, 0 To MaxMixComponents)

    End Sub
    Private Sub CpExIndicators()

#If DEBUG Then
        Debug.Print("CpExIndicators-" + IR.ToString())
#End If

        '   set compound file property calculation indicators

        '   set JLTHRM
        JLTHRM = 0
        ' JLTHRM is cleared first and set only when liquid enthalpy or entropy is requested; JCP0
        ' and JVV are only raised to 1 here, never cleared.
        If (JLH = 1 Or JLS = 1) Then JLTHRM = 1

        '   set JCP0/jpvp
        If (JLH = 1 Or JLS = 1 Or JVH = 1 Or JVS = 1 Or JVCP = 1) Then JCP0 = 1

        '   set JVV
        If (JVK = 1) Then JVV = 1

    End Sub
    Private Sub CpExNewMixture()

#If DEBUG Then
        Debug.Print("MIXTUREnew-" + IR.ToString())
#End If

        Dim I As Short

        '   sets program control settings for new CpEx mixture
        For I = 1 To JMIXMAX
            ' Clears the previous composition over the old JMIXMAX before the count is replaced.
            IRS(I) = 0
            PER(1, I) = 0.0
            PER(2, I) = 0.0
        Next I

        ' JDBM chooses which mixture id is reset: IRMIX when it is 1, IRFMX otherwise.
        If (JDBM = 1) Then IRMIX = 1001 Else IRFMX = 1
        JMIXMAX = 2
        ' The default mixture has two fixed components at fractions 0.4 and 0.6, and FmxControl
        ' processes it.
        IRS(1) = 357
        IRS(2) = 161

        JMIXUNIT = 1
        PERMIX(1) = 0.4
        PERMIX(2) = 0.6

        FmxControl()

    End Sub
    Private Sub CpExPropCalc()

        '   calculate chempak properties for thermophysical or cpex fluid

        If (IR > 600 And IR < 751) Then 'gascalcs
            ' Fluid ids 601..750 go to PropCalc2, checking only the temperature range; JPROPERR
            ' flags a range problem but calculation still proceeds.
            JPROPERR = 0
            If (T < TLO) Then JPROPERR = 1
            If (T > THI) Then JPROPERR = 2
            PropCalc2()
            Exit Sub
        End If

        JPROPERR = 0

        ' JSAT 1 evaluates at the given T and P. JSAT 2 puts the state on saturation, deriving P
        ' from T when JSATOPT=1 and T from P otherwise. Any other JSAT computes nothing.
        Select Case JSAT

            Case 1

                '   liquid/single phase

                If (T < TLO) Then JPROPERR = 1
                If (T > 1300) Then JPROPERR = 2
                If (P < PMIN) Then JPROPERR = 3
                If (P > PMAX) Then JPROPERR = 4
                TR = T / TC
                PR = P / PC
                PropCalc()

            Case 2

                '   saturated liquid/vapor boundary

                If (JSATOPT = 1) Then
                    If (T < TLO) Then JPROPERR = 1
                    If (T > TC) Then JPROPERR = 2
                    TR = T / TC
                    PSatCalc()
                    P = PSat
                    PR = P / PC
                Else
                    If (P < PMIN) Then JPROPERR = 3
                    If (P > PC) Then JPROPERR = 4
                    PR = P / PC
                    TSatCalc()
                    T = TSat
                    TR = T / TC
                End If
                PropCalc()

        End Select

    End Sub
    Private Sub CpExRecallProps()

#If DEBUG Then
        Debug.Print("CpExRecallProps-", IR)
#End If

        ' With JDBM=1, pure-fluid data is read, from PropRead2 for ids 601..750; otherwise mixture
        ' data is read.
        If (JDBM = 1) Then 'oil  &  gas database
            If (IR > 600 And IR < 751) Then
                PropRead2()
            Else
                PropRead()
            End If
            Exit Sub
        End If

        FmxPropRead() 'mixture primary db

    End Sub

    Friend Sub AFTSetConcentrations(ByVal NPureFluids As Integer, _
                                 ByVal Index As Integer, _
                                 ByVal ObjType As COMPDATA.objtypesEnum, _
                                 ByVal CBalance As Boolean)

        ' Acts only for database source 2, and only when CBalance is set.
        If 2 <> COMPDATA.SystemData.DatabaseSource Then Exit Sub

        If CBalance Then
            ' If reinitialization fails, the routine returns before PERMIX is touched.
            If Not ReinitializeChempak(Index, ObjType) Then Exit Sub
            Dim SumConc As Single = 0
            For IFluid As Integer = 1 To NPureFluids
                If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                    PERMIX(IFluid) = PipeObj(Index).OutputConc(IFluid)
                Else
                    PERMIX(IFluid) = JctObj(Index).OutputConc(IFluid)
                End If
                SumConc += PERMIX(IFluid)
            Next
            ' An all-zero composition returns after PERMIX has already been overwritten, skipping
            ' the mixture update.
            If SumConc = 0 Then Exit Sub
            FmxControl()
            CpExRecallProps()
            UpdateSTPConditions(Index, ObjType)
        End If

    End Sub
End Module
