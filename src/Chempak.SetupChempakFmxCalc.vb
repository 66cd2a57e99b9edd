Partial Module Chempak

#Region "Variables"

#End Region

#Region "Public Subroutines"
    Friend Sub AFTSetPipeConcentrations(ByVal C_Local As Double(,), ByVal NPureFluids As Integer, ByVal Index As Integer, ByVal CBalance As Boolean, Optional ByVal FluidIndex As Integer = 1)

        ' IR here holds the last component read by FmxCalcLmuCalc.
        If ((IR > 600) And (IR <= 755)) Then Exit Sub
        If ((COMPDATA.SystemData.ProjectFluid(FluidIndex).FluidType <> 2) And (COMPDATA.SystemData.ProjectFluid(FluidIndex).FluidType <> 3)) Then
            Exit Sub
        End If

        If CBalance = False Then Exit Sub

        Dim I As Integer
        For I = 1 To NPureFluids
            ' Row Index of C_Local holds this pipe's fractions, one column per pure fluid from 1.
            PERMIX(I) = C_Local(Index, I)
        Next I

        'Set up the mixture properties
        FmxControl()

        'loads the mixture props from the storage arrays into working arrays
        CpExRecallProps()

    End Sub

    Friend Sub AFTSetupChempak(ByVal CPDataPath As String, ByVal PureFluidIR() As Long, ByVal NumPureFluids As Integer)

        Dim I As Integer
        Dim SavePath As String, AuxPath As Long

        'Save the current directory so we can change it back right before exiting this
        '   subroutine.
        SavePath = CurDir()

        AuxPath = 0

        'Remember not to change this directory elsewhere
        System.Environment.CurrentDirectory = CPDataPath

        ' Do program setup
        SETUP()

        IRFMXMAX = 1

        ' set max number of fluids for the maximum sized file
        If NumPureFluids < 50 Then
            ' The disk layout is sized for at least 50 fluids.
            JMIXDSKMAX = 50
        Else
            JMIXDSKMAX = NumPureFluids
        End If

        JINT = COMPDATA.SystemData.InterpolationAccuracy  ' max acceptable error in interpolation (%)
        JDBM = 2  ' reference state setting 1: h=0,s=0 for saturated liquid at -40 C,  2 : IIR standard
        JMIXUNIT = 1 ' sets English vs SI units. 1 for SI, -1 for English
        IRFMX = 1 ' set for all 1000 range, unless there is a mix with a fathom fluid in it
        JMIXMAX = NumPureFluids ' Set the number of pure-fluids



        CpExFmxDefine()

        RENVEVIADimArrays()

        FmxMixArrayDef()


        ' Prepare for looping through the selected fluids.
        For I = 1 To JMIXMAX

            ' Set the fluid type index.
            IRS(I) = PureFluidIR(I)

            ' Equal starting fractions, e.g. 4 fluids give 0.25 each, until
            ' AFTSetPipeConcentrations supplies pipe values.
            PERMIX(I) = 1.0# / JMIXMAX

        Next I


        ' Load fluid properties from the disk
        FmxCompPropReadDisk()

        If JMIXERR > 0 Then GoTo ERR1

ERR1:

        ' Change back to the original directory
        AuxPath = 0
        ' Reached whether or not JMIXERR > 0, so the directory is restored on both paths.
        System.Environment.CurrentDirectory = SavePath


        ' All done
        Exit Sub
    End Sub
#End Region

#Region "Private Subroutines"

    Private Sub FmxCalcBrock()

        ' Density via Brock and Bird method
        ' Valid for 0.4 < TR < 1.4,  Density is in g / cc

        Dim I As Short

        DT = (THI - TLO) / 10
        For I = 1 To 11
            T = TLO + (DT * (I - 1))
            TR = T / TC
            ' TR is capped at 1 so the fractional power never sees a negative base. At or above
            ' TC, density is 0.
            If TR > 1 Then TR = 1

            AC = (4.83 * OM) + 5.824
            Dum1 = 0.0004642!
            Dum2 = PC ^ 0.66667
            Dum3 = TC ^ 0.33333
            Dum4 = (0.132 * AC) - 0.279
            Dum5 = (1 - TR) ^ (11 / 9)
            Sg = Dum1 * Dum2 * Dum3 * Dum4 * Dum5 / 1000
            MXSGF(I) = Sg
        Next I

        Exit Sub

    End Sub

    Private Sub FmxCalcHakim()

        ' Density via Hakinson and Thodos method
        ' Valid for 0.6 < TR < 1.0,
        ' gives density in g/cc

        Dim I As Short

        T = 0.6 * TC
        TR = 0.6
        ' XF is anchored on the vapor pressure at TR = 0.6.
        PSatCalc()
        XF = (0.4343 * Math.Log(PSat / PC)) + (1.7 * OM) + 1.552
        DT = (THI - TLO) / 10
        For I = 1 To 10
            T = TLO + ((I - 1) * DT)
            TR = T / TC
            QP = 0.156 + (0.365 * OM) - (1.754 * XF) - (13.57 * XF * XF)
            QP = QP - (0.506 * OM * OM) + (1.287 * OM * XF)
            M = 1.21 + (0.5385 * OM) - (14.61 * XF) - (32.07 * XF * XF)
            M = M - (1.656 * OM * OM) + (22.03 * OM * XF)
            Dum1 = 0.0004642
            Dum2 = PC ^ 0.66667
            Dum3 = TC ^ 0.33333
            If Math.Abs(M) < 10 Then
                ' Beyond TC the base goes negative and the power can be NaN. NaN > 0 is false, so
                ' the Brock value stays, as it does for the 0 given when Abs(M) >= 10.
                Dum4 = (2.5 * (1 - TR)) ^ M
            Else
                Dum4 = 0
            End If
            Sg = Dum1 * Dum2 * Dum3 * QP * Dum4 / 1000
            ' Only positive results replace the FmxCalcBrock values. Point 11 is never replaced.
            If Sg > 0 Then MXSGF(I) = Sg
        Next I

        Exit Sub
    End Sub

    Private Sub FmxCalcJPL()

        Dim I As Short

        Sum = 0
        For I = 1 To JMIXMAX
            Dum1 = JPL2MIX(I)
            Dum2 = PER(2, I)
            Sum = Sum + (Dum1 * Dum2)
        Next I
        ' Example: one flagged component at mole fraction 0.05 sums to 0.05, so the mixture stays
        ' with Brock only.
        If Sum > 0.1 Then
            JPL2 = 1
            JPL = 2
        Else
            JPL2 = 0
            JPL = 1
        End If

        Exit Sub
    End Sub

    Private Sub FmxCalcLcpCalc()

        Dim I As Short, K As Short

        For K = 1 To 11

            T = (K - 1) * DTACT + TLACT

            Sum = 0
            For I = 1 To JMIXMAX
                If PER(2, I) > 0 Then
                    If T <= TMXMIN Or T >= TMXMAX Then
                        Dum = MXLCPRED(I, K)
                    Else
                        Dum = MXLCPACT(I, K)
                    End If
                    ' Mass-fraction weighting: with MW the mixture molar mass, x_i*MW_i/MW sums to
                    ' 1 over present components.
                    Sum = Sum + (PER(2, I) * Dum * MWMIX(I))
                End If
            Next I
            MXLCPF(K) = Sum / MW

        Next K
        Exit Sub
    End Sub

    Private Sub FmxCalcLimits()

        Dim I As Short

        ' Find lower and upper temperature limits
        ' If LCP is valid but LRH is not available then TLO is set by LCP
        THI = TC

        Dum = 0
        For I = 1 To JMIXMAX
            Dum = Dum + (PER(2, I) * TLOMIX(I))
        Next I
        TLO = Dum

        ' Satisfy Pressure and LCP limits
        If TLO > 0.68 * TC Then TLO = 0.68 * TC
        TLOR = TLO / TC
        JLST = 1

        If THI < TLO Then JLST = 0

        ' Make TMXMIN matched to LCP limit
        TMXMIN = 0
        TMXMAX = 1000000
        ' TMXMIN becomes the highest lower limit and TMXMAX the lowest TC among present
        ' components. This is the window in which FmxCalcTabSetup fills the ACT tables.
        For I = 1 To JMIXMAX
            If PER(2, I) > 0 Then
                If TLOMIX(I) > TMXMIN Then TMXMIN = TLOMIX(I)
                If TCMIX(I) < TMXMAX Then TMXMAX = TCMIX(I)
            End If
        Next I
        Exit Sub
    End Sub

    Private Sub FmxCalcLiqPropCalc()

        FmxCalcLkCalc()
        FmxCalcLcpCalc()
        FmxCalcLmuCalc()
        FmxCalcBrock()
        ' Hakim must follow Brock, since it only overwrites points where it yields a positive
        ' density.
        If JPL2 > 0 Then FmxCalcHakim()
        FmxCalcLrhCalc()
        FmxCalcYfactCalc()
        ' FmxCalcTbCalc overwrites IG1..IG4 left by earlier interpolation.
        FmxCalcTbCalc() ' calculate TB from the vapor pressure curve
        Exit Sub
    End Sub

    Private Sub FmxCalcLkCalc()

        Dim I As Short, J As Short, K As Short

        ' calculates the liquid thermal conductivity
        For K = 1 To 11
            T = (K - 1) * DTACT + TLACT
            If T < TMXMAX And T > TMXMIN Then
                For I = 1 To JMIXMAX
                    Sum = 0
                    For J = 1 To JMIXMAX
                        If PER(2, J) > 0 Then
                            ' Sum is the total of x_j*MW_j/rho_j, so FI(I) is component I's volume
                            ' fraction and the FI values sum to 1.
                            Sum = Sum + PER(2, J) * MWMIX(J) / MXLRHACT(J, K)
                        End If
                    Next J
                    If PER(2, I) > 0 Then
                        FI(I) = PER(2, I) * MWMIX(I) / (MXLRHACT(I, K) * Sum)
                    Else
                        FI(I) = 0
                    End If
                Next I
                Sum = 0
                For I = 1 To JMIXMAX
                    For J = 1 To JMIXMAX
                        If PER(2, I) > 0 And PER(2, J) > 0 Then
                            ' Pairs combine through a harmonic mean of their conductivities
                            ' weighted by volume fractions. The I-J and J-I terms both count.
                            Sum = Sum + 2 * FI(I) * FI(J) / (1 / MXLKACT(I, K) + 1 / MXLKACT(J, K))
                        End If
                    Next J
                Next I
                MXLKF(K) = Sum
            Else
                ' Outside the window, conductivity falls back to mass-fraction weighting of the
                ' reduced tables.
                Sum = 0
                For I = 1 To JMIXMAX
                    If PER(2, I) > 0 Then
                        Sum = Sum + PER(2, I) * MXLKRED(I, K) * MWMIX(I)
                    End If
                Next I
                MXLKF(K) = Sum / MW
            End If
        Next K

        Exit Sub
    End Sub

    Private Sub FmxCalcLkCrit()

        Dim I As Short, J As Short

        ' calculates liquid thermal conductivity critical parameters
        For I = 1 To JMIXMAX
            ' A component with fraction exactly 1 is taken as pure, and its own constants are
            ' used.
            If PERMIX(I) = 1 Then
                ZC = ZCMIX(I)
                VC = VCMIX(I)
                PC = PCMIX(I)
                TC = TCMIX(I)
                OM = OMMIX(I)
                MW = MWMIX(I)
                JPL = JPLMIX(I)
                JPL2 = JPL2MIX(I)
                Yfact = YFACTMIX(I)
                GoTo Line1
            End If
        Next I

        ' Liquid thermal conductivity method as given by Wilson
        For I = 1 To JMIXMAX
            ZCLK(I) = 0.2905 - 0.085 * OMMIX(I)
            VCLK(I) = ZCLK(I) * R0 * TCMIX(I) / PCMIX(I)
        Next I

        Sum1 = 0
        Sum2 = 0

        For I = 1 To JMIXMAX
            For J = 1 To JMIXMAX
                ' Pair volume (Vi^(1/3)+Vj^(1/3))^3. The division by 8 below makes a like pair
                ' give back Vi.
                Dum = (VCLK(I) ^ 0.3333) + (VCLK(J) ^ 0.3333)
                Dum1 = Dum ^ 3
                Sum1 = Sum1 + PER(2, I) * PER(2, J) * Dum1
                Dum2 = CommonNumbers.Sqrt(TCMIX(I) * TCMIX(J))
                Sum2 = Sum2 + PER(2, I) * PER(2, J) * Dum1 * Dum2
            Next J
        Next I

        VC = Sum1 / 8
        ' TC is a pair-volume-weighted mean of sqrt(TCi*TCj). PER(2,·) needs at least one positive
        ' fraction, or TC and PC come out non-finite.
        TC = Sum2 / Sum1
        Sum1 = 0
        Sum2 = 0

        For I = 1 To JMIXMAX
            Sum1 = Sum1 + PER(2, I) * OMMIX(I)
            Sum2 = Sum2 + PER(2, I) * MWMIX(I)
        Next I
        OM = Sum1
        MW = Sum2
        ZC = 0.2905 - 0.085 * OM
        PC = R0 * ZC * TC / VC
        ' VC leaves this routine per unit mass.
        VC = VC / MW

Line1:

        Exit Sub
    End Sub

    Private Sub FmxCalcLmuCalc()

        Dim I As Integer, K As Integer

        ' calculates the liquid thermal viscosity
        For K = 1 To 11

            T = (K - 1) * DTACT + TLACT

            Sum = 0
            For I = 1 To JMIXMAX
                If T < TMXMAX And T > TMXMIN Then
                    Dum = MXLMUACT(I, K)
                Else
                    Dum = MXLMURED(I, K)
                End If
                ' Log-mean viscosity, ln(mu) = sum of x_i*ln(mu_i). A component without a positive
                ' value adds nothing.
                If Dum > 0 Then Sum = Sum + PER(2, I) * Math.Log(Dum)
            Next I

            MXLMUF(K) = Math.Exp(Sum)

        Next K

        Dim FO As Integer, FN As String

        FO = FreeFile()
        FN = BuildFilePath("Cp32.dtr", 99, 9)
        FileOpen(FO, FN, OpenMode.Random, , , 4)

        'Load the properties
        For IGN = 1 To JMIXMAX
            For JGN = 1 To 20
                ' This loop leaves IR holding the last component's index, which
                ' AFTSetPipeConcentrations later tests.
                IR = (IRS(IGN))
                ' Each fluid takes 20 consecutive 4-byte records, one Single each, starting at
                ' record 20*(IR-1)+1, so IR must be at least 1.
                Dim n As Integer = (20 * (IR - 1)) + JGN
                FileGet(FO, VPAR(IGN, JGN), n)
            Next JGN
        Next IGN
        FileClose(FO)


        For K = 1 To 11

            T = (K - 1) * DTACT + TLACT

            GrunbergNissan()

            ' Adds GnCorr, as left by GrunbergNissan for this T, to the log of the mixed
            ' viscosity.
            MXLMUF(K) = Math.Exp(Math.Log(MXLMUF(K)) + GnCorr)

        Next K
    End Sub

    Private Sub FmxCalcLrhCalc()

        Dim I As Short, K As Short

        For K = 1 To 11
            T = (K - 1) * DTACT + TLACT
            Sum = 0
            For I = 1 To JMIXMAX
                If PER(2, I) > 0 Then
                    If T < TMXMAX And T > TMXMIN Then
                        Dum = MXLRHACT(I, K)
                    Else
                        Dum = MXLRHRED(I, K)
                    End If
                    ' Molar volumes add. Example: x 0.5/0.5, MW 18/46 and density 1.0/0.79 give
                    ' Sum 38.11 and density 32/38.11 = 0.84.
                    Sum = Sum + PER(2, I) * MWMIX(I) / Dum
                End If
            Next I
            MXLRHF(K) = MW / Sum
        Next K
        Exit Sub
    End Sub

    Private Sub FmxCalcSetup()

        Dim I As Short, K As Short

        ' resets various parameters to zero to avoid potential conflicts
        For K = 1 To 11
            MXLKF(K) = 0
            MXLRHF(K) = 0
            MXLCPF(K) = 0
            MXLMUF(K) = 0
            For I = 1 To JMIXMAX
                MLK(I, K) = 0
                MLRH(I, K) = 0
                MLCP(I, K) = 0
                MLMU(I, K) = 0
            Next I
        Next K
        ' Clearing IRS and PER drops the previous composition, so the next mixture must refill
        ' both.
        For I = 1 To JMIXMAX
            IRS(I) = 0
            PER(1, I) = 0
            PER(2, I) = 0
        Next I

        Exit Sub
    End Sub

    Private Sub FmxCalcSingle()

        Dim I As Short, K As Short

        ' IRS(1) is saved before the clear below and put back, leaving one component at fraction
        ' 1.
        IR = IRS(1)
        For K = 1 To 11
            MXLRHF(K) = LRHS(K)
            MXLCPF(K) = LCPS(K)
            MXLKF(K) = LKS(K)
            MXLMUF(K) = LMUS(K)
            MXSGF(K) = 0
            MXPVPF(K) = PVPS(K)
            MXCP0F(K) = CP0S(K)
            MXH0F(K) = H0S(K)
            MXS0F(K) = S0S(K)
        Next K
        MXNAME = "temporary mixture"
        For I = 1 To JMIXMAX
            IRS(I) = 0
            PER(1, I) = 0
            PER(2, I) = 0
        Next I
        IRS(1) = IR
        PER(1, 1) = 1
        PER(2, 1) = 1

        Exit Sub
    End Sub


    Private Sub FmxCalcTabSetup()

        Dim J As Short, K As Short
        Dim ILow As Short, IHigh As Short

        ' returns the property properties as a function of temperature
        ' if at multiple states, for redlich kwong function

        For K = 1 To 11
            MXLCPF(K) = 0
            MXLKF(K) = 0
            MXLRHF(K) = 0
            MXLMUF(K) = 0
        Next K

        For J = 1 To JMIXMAX
            If PER(2, J) > 0 Then
                ' calculate viscosity at TLO using RK equation
                DTREF = (TCMIX(J) - TLOMIX(J)) / 10

                ' The reduced grid runs from TLOR times this component's TC up to its TC, so point
                ' K has the same reduced temperature for every component. Example: TLOR 0.5 and TC
                ' 400 give 200, 220, ... 400.
                TLRED = TLOR * TCMIX(J)
                DTRED = (TCMIX(J) - TLRED) / 10

                For K = 1 To 11
                    T = (K - 1) * DTRED + TLRED

                    FmxCalcTProps(TLOMIX(J))

                    LK = MLK(J, IG1) * G1 + MLK(J, IG2) * G2
                    LK = LK + MLK(J, IG3) * G3 + MLK(J, IG4) * G4
                    MXLKRED(J, K) = LK

                    LRH = MLRH(J, IG1) * G1 + MLRH(J, IG2) * G2
                    LRH = LRH + MLRH(J, IG3) * G3 + MLRH(J, IG4) * G4
                    MXLRHRED(J, K) = LRH

                    LCP = MLCP(J, IG1) * G1 + MLCP(J, IG2) * G2
                    LCP = LCP + MLCP(J, IG3) * G3 + MLCP(J, IG4) * G4
                    MXLCPRED(J, K) = LCP

                    Dum = 1 + (T - TLOMIX(J)) / DTREF
                    ILow = Int(Dum)
                    ' ILow is held in 1..10 so IHigh never passes point 11. Outside that span the
                    ' fit extrapolates.
                    If ILow < 1 Then ILow = 1
                    If ILow > 10 Then ILow = 10
                    IHigh = ILow + 1

                    T1 = TLOMIX(J) + (ILow - 1) * DTREF
                    T2 = T1 + DTREF
                    ' Fits ln(mu) = A + B/T through the two bracketing table points and evaluates
                    ' it at T. Both MLMU values must be positive for the logs.
                    B = Math.Log(MLMU(J, ILow) / MLMU(J, IHigh)) / (1 / T1 - 1 / T2)
                    A = Math.Log(MLMU(J, ILow)) - B / T1
                    LMU = Math.Exp(A + B / T)
                    MXLMURED(J, K) = LMU
                Next K
            End If
        Next J

        '3) Now calculate actual data
        '   In this case the viscosity and heat capacity is interpolated
        '   at subcooled and superheated temps but not for compressed vapors.
        '   The overall effect is similar to RK estimates.
        '   It is very time consuming to make exact viscosity calculations which
        '   account for the elevated pressures above saturation pressures.

        For J = 1 To JMIXMAX
            If PER(2, J) > 0 Then
                DTREF = (TCMIX(J) - TLOMIX(J)) / 10
                ' The actual grid is the mixture's own TLO to TC range, the same for every
                ' component, so column K of the ACT tables lines up with the mixture tables.
                TLACT = TLO
                DTACT = (TC - TLACT) / 10
                For K = 1 To 11

                    T = (K - 1) * DTACT + TLACT

                    If T > TMXMIN And T < TMXMAX Then

                        FmxCalcTProps(TLOMIX(J))

                        LK = MLK(J, IG1) * G1 + MLK(J, IG2) * G2
                        LK = LK + MLK(J, IG3) * G3 + MLK(J, IG4) * G4
                        MXLKACT(J, K) = LK

                        LRH = MLRH(J, IG1) * G1 + MLRH(J, IG2) * G2
                        LRH = LRH + MLRH(J, IG3) * G3 + MLRH(J, IG4) * G4
                        MXLRHACT(J, K) = LRH

                        LCP = MLCP(J, IG1) * G1 + MLCP(J, IG2) * G2
                        LCP = LCP + MLCP(J, IG3) * G3 + MLCP(J, IG4) * G4
                        MXLCPACT(J, K) = LCP

                        Dum = 1 + (T - TLOMIX(J)) / DTREF
                        ILow = Int(Dum)
                        If ILow < 1 Then ILow = 1
                        If ILow > 10 Then ILow = 10
                        IHigh = ILow + 1

                        T1 = TLOMIX(J) + (ILow - 1) * DTREF
                        T2 = T1 + DTREF
                        B = Math.Log(MLMU(J, ILow) / MLMU(J, IHigh)) / (1 / T1 - 1 / T2)
                        A = Math.Log(MLMU(J, ILow)) - B / T1
                        LMU = Math.Exp(A + B / T)
                        MXLMUACT(J, K) = LMU
                    Else
                        MXLKACT(J, K) = 0
                        MXLRHACT(J, K) = 0
                        MXLCPACT(J, K) = 0
                        ' FmxCalcLkCalc, FmxCalcLmuCalc and FmxCalcLrhCalc test the same open
                        ' window and read the RED tables for these points.
                        MXLMUACT(J, K) = 1
                    End If
                Next K
            End If
        Next J
        Exit Sub
    End Sub

    Private Sub FmxCalcTbCalc()

        Dim IPoint As Short, IFound As Short

        'calculate TB from the vapor pressure curve

        PB = 101325
        LP = Math.Log(PB / PC)
        ' MXPVPF is compared with ln(PB/PC) and must rise with temperature. A value below its
        ' first point leaves TB at the 999 sentinel.
        If LP < MXPVPF(1) Then
            ' cant calculate tb by this method
            TB = 999
            Exit Sub
        End If
        ' If LP lies above every point, IFound stays 0, IG2 becomes 0, and TB is set to 999 below.
        For IPoint = 1 To 10
            If MXPVPF(IPoint) <= LP And LP <= MXPVPF(IPoint + 1) Then
                IFound = IPoint
                Frac = (LP - MXPVPF(IPoint)) / (MXPVPF(IPoint + 1) - MXPVPF(IPoint))
                GoTo Line1
            End If
        Next IPoint
Line1:
        Select Case IFound
            ' Cases 1 and 10 shift the four-point stencil inward so IG1..IG4 stay within 1..11. TB
            ' still works out to TLO + (IFound - 1 + Frac) * DTREF when THI = TLO + 10*DTREF.
            Case 1
                T2 = TLO + DTREF
                TB = T2 + (Frac - 1) * DTREF
                IG1 = 1 : IG2 = 2 : IG3 = 3 : IG4 = 4
            Case 10
                T2 = THI - 2 * DTREF
                TB = T2 + (Frac + 1) * DTREF
                IG1 = 8 : IG2 = 9 : IG3 = 10 : IG4 = 11
            Case Else
                T2 = TLO + (IFound - 1) * DTREF
                TB = T2 + Frac * DTREF
                IG1 = IFound - 1 : IG2 = IFound : IG3 = IFound + 1 : IG4 = IFound + 2
        End Select

        ' this is used to set the referenence temperature in the mixture program
        TB2 = TLO + (IG2 - 1) * DTREF
        If IG2 < 2 Or IG2 > 9 Then TB = 999

        Exit Sub
    End Sub

    ''' <summary>
    ''' Reads the module T and DTREF, so the caller must set both first. Results are left in
    ''' IG1..IG4, G1..G4 and Del.
    ''' </summary>
    Private Sub FmxCalcTProps(ByVal LocalTLOMIX As Single)

        ' finds the points which surround the calculated temp and calculates the fraqctional
        ' distance between the points as a function of temp, this value is used for
        ' interpolation or extrapolation

        Dum = 1 + (T - LocalTLOMIX) / DTREF
        IG2 = Int(Dum)
        ' IG2 is held in 2..9 so IG1..IG4 stay within the 11 table points. A temperature past
        ' either end then gives Del outside 0..1, and the weights extrapolate.
        If IG2 > 9 Then IG2 = 9
        If IG2 < 2 Then IG2 = 2
        Del = Dum - IG2
        IG1 = IG2 - 1
        IG3 = IG2 + 1
        IG4 = IG3 + 1
        Del2 = Del * Del
        Del3 = Del2 * Del
        ' Cubic Lagrange weights for points IG1..IG4 at offsets -1, 0, 1, 2 from IG2. They always
        ' sum to 1. Example: Del = 0.5 gives -0.0625, 0.5625, 0.5625, -0.0625, and Del = 0 gives
        ' exactly point IG2.
        G1 = ((-2 * Del) + (3 * Del2) - Del3) / 6
        G2 = (6 - (3 * Del) - (6 * Del2) + (3 * Del3)) / 6
        G3 = ((6 * Del) + (3 * Del2) - (3 * Del3)) / 6
        G4 = (Del3 - Del) / 6
        Exit Sub
    End Sub


#End Region


End Module
