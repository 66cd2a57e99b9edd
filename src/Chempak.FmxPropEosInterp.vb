Partial Module Chempak

#Region " Fluid Properties - File Handling "
    '================================================================================
    Private Sub FmxPropFileSave()
        '  Write The Fluid Properties To The Library In Disk Files
        '================================================================================
        Dim JPvt As Integer
        JPvt = FreeFile()

        ' These fixed values overwrite the module variables before writing, so every saved fluid
        ' stores 999 for TF and DPM and 1 for JST.
        TF = 999
        DPM = 999
        JST = 1
        DelH = 999
        DelG = 999
        JCT = 16

        ' Write The Integers
        FileOpen(JPvt, "CP0.DTR", OpenMode.Random, , , Len(JST))
        Dim SC As Short
        ' Each fluid owns a block of 6 integer records, 5 of them written; IRMIX = 3 uses records
        ' 13 to 17.
        SC = 6 * (IRMIX - 1)
        FilePut(JPvt, JCT, SC + 1)
        FilePut(JPvt, JPL, SC + 2)
        FilePut(JPvt, JPL2, SC + 3)
        FilePut(JPvt, JLST, SC + 4)
        FilePut(JPvt, JST, SC + 5)
        FileClose(JPvt)

        ' Write The Constants
        FileOpen(JPvt, "CP1.DTR", OpenMode.Random, , , Len(TF))
        ' Blocks of 13 records per fluid; records 11 and 13 are not written. IRMIX = 2 starts at
        ' record 14.
        SC = 13 * (IRMIX - 1)
        FilePut(JPvt, MW, SC + 1)
        FilePut(JPvt, TLO, SC + 2)
        FilePut(JPvt, THI, SC + 3)
        FilePut(JPvt, TF, SC + 4)
        FilePut(JPvt, TB, SC + 5)
        FilePut(JPvt, TC, SC + 6)
        FilePut(JPvt, PC, SC + 7)
        FilePut(JPvt, VC, SC + 8)
        FilePut(JPvt, OM, SC + 9)
        FilePut(JPvt, DPM, SC + 10)
        FilePut(JPvt, Yfact, SC + 12)
        FileClose(JPvt)

        ' Write Liquid Rackett Thermal Expansion Parameter Correlating Curve Fits
        FileOpen(JPvt, "CP2.DTR", OpenMode.Random, , , Len(A))
        ' 11 records per fluid in each fit file; IRMIX = 2 uses records 12 to 22. A is the staging
        ' value whose size sets the record length.
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXLRHF(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write Liquid Cp Correlating Curve Fits
        FileOpen(JPvt, "CP3.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXLCPF(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write Liquid K Correlating Curve Fits
        FileOpen(JPvt, "CP4.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXLKF(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write Liquid Viscosity Correlating Curve Fits
        FileOpen(JPvt, "CP5.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXLMUF(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write Liquid Surface Tension Correlating Curve Fits
        FileOpen(JPvt, "CP6.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXSGF(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write The Liquid Vapor Pressure Correlating Curve Fits
        FileOpen(JPvt, "CP7.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXPVPF(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write The Vapor Viscosity Correlating Curve Fits
        FileOpen(JPvt, "CP30.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXVMUF(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write The Vapor K Correlating Curve Fits
        FileOpen(JPvt, "CP31.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXVKF(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write The Cp0 Correlating Curve Fits
        FileOpen(JPvt, "CP8A.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXCP0F(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        '  Write H0 Correlating Curve Fits
        FileOpen(JPvt, "CP8B.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXH0F(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write S0 Correlating Curve Fits
        FileOpen(JPvt, "CP8C.DTR", OpenMode.Random, , , Len(A))
        SC = 11 * (IRMIX - 1)
        For L1 As Short = 1 To 11
            A = MXS0F(L1)
            FilePut(JPvt, A, SC + L1)
        Next L1
        FileClose(JPvt)

        ' Write The Fluid Name
        FileOpen(JPvt, "CP18.DTR", OpenMode.Random, , , 40)
        ' Five 40-character records per fluid; the name goes in the second.
        SC = 5 * (IRMIX - 1)
        ' Pads the name to exactly 40 characters; a name longer than 40 makes PadLeft throw
        ' ArgumentOutOfRangeException.
        A40 = MXNAME + ("".PadLeft(40 - MXNAME.Length))
        FilePut(JPvt, A40, SC + 2, True)
        FileClose(JPvt)

        ' Write The Vapor Liquid Equilibria Values
        FileOpen(JPvt, "CP21.DTR", OpenMode.Random, , , Len(TC))
        ' This file is indexed from IC161 rather than 1, so IRMIX = IC161 writes records 1 to 12
        ' of a 20-record block.
        SC = 20 * CShort(IRMIX - IC161)
        FilePut(JPvt, TC, SC + 1)
        FilePut(JPvt, PC, SC + 2)
        FilePut(JPvt, VC, SC + 3)
        FilePut(JPvt, ZC, SC + 4)
        FilePut(JPvt, TCVMU, SC + 5)
        FilePut(JPvt, PCVMU, SC + 6)
        FilePut(JPvt, VCVMU, SC + 7)
        FilePut(JPvt, ZCVMU, SC + 8)
        FilePut(JPvt, TCVK, SC + 9)
        FilePut(JPvt, PCVK, SC + 10)
        FilePut(JPvt, VCVK, SC + 11)
        FilePut(JPvt, ZCVK, SC + 12)
        FileClose(JPvt)

        ' Write The Mixture Components
        FileOpen(JPvt, "CP23.DTR", OpenMode.Random, , , Len(Dum))
        ' Each component takes 3 records (index and two PER values), so JMIXMAX * 3 must fit
        ' within JMIXDSKMAX or one mixture's block runs into the next.
        SC = CShort(IRMIX - IC161) * JMIXDSKMAX
        For L1 As Short = 1 To JMIXMAX
            Dim SCI As Short
            SCI = 3 * (L1 - 1)
            ' The 0.01 offset keeps the stored value just above the whole index, so truncating it
            ' back returns the same integer.
            Dum = IRS(L1) + 0.01
            FilePut(JPvt, Dum, SC + SCI + 1)
            FilePutObject(JPvt, PER(1, L1), SC + SCI + 2)
            FilePutObject(JPvt, PER(2, L1), SC + SCI + 3)
        Next L1
        FileClose(JPvt)

    End Sub

    '=====================================================================================================
    Private Sub FmxPropRead()
        ' Read The Fluid Properties For Fluid (IRFMX) From Memory
        '=====================================================================================================
        MXNAME = FMXNAME(IRFMX)
        ' Read Properties
        ICAT = JFMXIND(IRFMX, 1)
        JPL = JFMXIND(IRFMX, 2)
        JPL2 = JFMXIND(IRFMX, 3)
        JLST = JFMXIND(IRFMX, 4)
        JST = JFMXIND(IRFMX, 5)
        ' A fluid whose status is not 1 stops here, leaving the constants and fits of the
        ' previously loaded fluid in the module variables.
        If (JST <> 1) Then Exit Sub
        ' OM and Yfact are saved in FMXCON but not read back here; both are recomputed below from
        ' the vapor pressure and liquid density fits.
        MW = FMXCON(IRFMX, 1)
        TLO = FMXCON(IRFMX, 2)
        THI = FMXCON(IRFMX, 3)
        TF = FMXCON(IRFMX, 4)
        TB = FMXCON(IRFMX, 5)
        TC = FMXCON(IRFMX, 6)
        PC = FMXCON(IRFMX, 7)
        VC = FMXCON(IRFMX, 8)
        DPM = FMXCON(IRFMX, 10)
        If (DPM < 0.01) Then DPM = 0.0
        For L1 As Short = 1 To 11
            LRHS(L1) = FMXLRH(IRFMX, L1)
        Next L1
        For L1 As Short = 1 To 11
            LCPS(L1) = FMXLCP(IRFMX, L1)
        Next L1
        For L1 As Short = 1 To 11
            LMUS(L1) = FMXLMU(IRFMX, L1)
        Next L1
        For L1 As Short = 1 To 11
            LKS(L1) = FMXLK(IRFMX, L1)
        Next L1
        For L1 As Short = 1 To 11
            VMUS(L1) = FMXVMU(IRFMX, L1)
        Next L1
        For L1 As Short = 1 To 11
            VKS(L1) = FMXVK(IRFMX, L1)
        Next L1
        For L1 As Short = 1 To 11
            SGS(L1) = FMXSG(IRFMX, L1)
        Next L1

        For L1 As Short = 1 To 11
            PVPS(L1) = FMXPVP(IRFMX, L1)
        Next L1

        ' The 11 CP0 Values
        For L1 As Short = 1 To 11
            CP0S(L1) = FMXCP0(IRFMX, L1)
        Next L1

        ' The 11 H0 Values
        For L1 As Short = 1 To 11
            H0S(L1) = FMXH0(IRFMX, L1)
        Next L1

        ' The 11 S0 Values
        For L1 As Short = 1 To 11
            S0S(L1) = FMXS0(IRFMX, L1)
        Next L1

        ' Saturation Temp And Some Liquid Properties
        R0 = 8314.39
        ' R0 is in J/(kmol K); MW = 28 gives R of about 296.9.
        R = R0 / MW
        ' Ten equal steps span TLO to THI; TLO 200 and THI 400 give 20.
        DTREF = (THI - TLO) / 10.0

        ' Compute Saturation Temp At TSat=0.7TC And  OM From  Pvp Correlation
        T = 0.7 * TC
        PSatCalc()
        ' Acentric factor from its definition at Tr = 0.7; 0.434294 turns the natural log into
        ' base 10, so PSat/PC = 0.1 gives OM = 0.
        OM = -0.434294 * Math.Log(PSat / PC) - 1.0

        ' Estimate Critical Liquid Properties For  Yfact From TR=0.8
        T = 0.8 * TC
        TLiqGrid()
        LRHCalc()
        LV = 1.0 / LRH
        ' Same dimensionless group as ZC, evaluated with the liquid volume at Tr = 0.8.
        VR = PC * LV * MW / (R0 * TC)
        If (Math.Abs(OM) > 0.344) Then
            Yfact = 6.68 - 4.15 * OM + 2.8 * OM * OM - 50 * VR
        Else
            Yfact = 5.973 - 2.464 * OM - 45.05 * VR
        End If

        ' Both branches make ES1 + ES2 + ES3 equal 1; with JPL2 = 0 the third term is dropped.
        Select Case JPL2
            Case 0
                ES2 = OM / OMR
                ES1 = 1.0 - ES2
                ES3 = 0.0
            Case Else
                ES3 = Yfact
                ES2 = OM / OMR - Yfact * OMW / OMR
                ES1 = 1.0 - ES2 - ES3
        End Select

        ' FMXCRIT slots 1 to 4 are not read back; ZC is rebuilt from the constants.
        ZC = PC * VC * MW / (R0 * TC)
        TCVMU = FMXCRIT(IRFMX, 5)
        PCVMU = FMXCRIT(IRFMX, 6)
        VCVMU = FMXCRIT(IRFMX, 7)
        ZCVMU = FMXCRIT(IRFMX, 8)
        TCVK = FMXCRIT(IRFMX, 9)
        PCVK = FMXCRIT(IRFMX, 10)
        VCVK = FMXCRIT(IRFMX, 11)
        ZCVK = FMXCRIT(IRFMX, 12)

        ' Set  Max And Min Values Of T, P For Table Interpolation
        '  TVMAX = Max Temp On Vapor Grid, TLMAX = Max Temp On Liquid Grid, 
        '  same for TMIN & PMAX & PMIN

        TVMAX = 1300.0
        TLMAX = THI
        ' The vapor grid reaches at least 1300 and never ends below the liquid grid.
        If (TVMAX < TLMAX) Then TVMAX = TLMAX
        PMAX = 20.0 * PC
        TMIN = TLO
        T = TLO
        PMIN = 100.0
        ' Both statements after Then belong to the single-line If, so PMIN takes PSat only when
        ' TLO is below TC; otherwise it stays 100.
        If (T < TC) Then PSatCalc() : PMIN = PSat
        ' PMIN never exceeds 100; a PSat of 40 at TLO gives 40, a PSat of 500 is capped at 100.
        If (PMIN > 100.0) Then PMIN = 100.0

        ZEROPOINT()

    End Sub

    '=====================================================================================================

    Private Sub FmxPropSave()
        ' Save/Copy The Fluid Properties From Common To The Fluid (IRFMX) Memory Location
        '=====================================================================================================
        A40 = MXNAME + ("".PadLeft(40 - MXNAME.Length))
        FMXNAME(IRFMX) = A40

        For L1 As Short = 1 To JMIXMAX
            ' Same 0.01 offset as the disk copy.
            FMXPER(IRFMX, L1, 1) = IRS(L1) + 0.01
            FMXPER(IRFMX, L1, 2) = PER(1, L1)
            FMXPER(IRFMX, L1, 3) = PER(2, L1)
        Next L1


        ' Same fixed values as the disk save; they also overwrite the module's TF, DPM, JST, DelH
        ' and DelG.
        TF = 999
        DPM = 999
        JST = 1
        DelH = 999
        DelG = 999
        JCT = 16
        ' Store Integer Values
        JFMXIND(IRFMX, 1) = JCT
        JFMXIND(IRFMX, 2) = JPL
        JFMXIND(IRFMX, 3) = JPL2
        JFMXIND(IRFMX, 4) = JLST
        JFMXIND(IRFMX, 5) = JST

        ' Store The Scalar Constants
        FMXCON(IRFMX, 1) = MW
        FMXCON(IRFMX, 2) = TLO
        FMXCON(IRFMX, 3) = THI
        FMXCON(IRFMX, 4) = TF
        FMXCON(IRFMX, 5) = TB
        FMXCON(IRFMX, 6) = TC
        FMXCON(IRFMX, 7) = PC
        FMXCON(IRFMX, 8) = VC
        FMXCON(IRFMX, 9) = OM
        FMXCON(IRFMX, 10) = DPM
        FMXCON(IRFMX, 12) = Yfact
        ' Store The Critical Property Constants
        FMXCRIT(IRFMX, 1) = TC
        FMXCRIT(IRFMX, 2) = PC
        FMXCRIT(IRFMX, 3) = VC
        FMXCRIT(IRFMX, 4) = ZC
        FMXCRIT(IRFMX, 5) = TCVMU
        FMXCRIT(IRFMX, 6) = PCVMU
        FMXCRIT(IRFMX, 7) = VCVMU
        FMXCRIT(IRFMX, 8) = ZCVMU
        FMXCRIT(IRFMX, 9) = TCVK
        FMXCRIT(IRFMX, 10) = PCVK
        FMXCRIT(IRFMX, 11) = VCVK
        FMXCRIT(IRFMX, 12) = ZCVK
        ' Store The  Correlation Curve Fit Coeficents For Liquid K
        For L1 As Short = 1 To 11
            FMXLK(IRFMX, L1) = MXLKF(L1)
        Next L1
        ' Store The  Correlation Curve Fit Coeficents For Liquid Cp
        For L1 As Short = 1 To 11
            FMXLCP(IRFMX, L1) = MXLCPF(L1)
        Next L1
        ' Store The  Correlation Curve Fit Coeficents For Liquid Viscosity
        For L1 As Short = 1 To 11
            FMXLMU(IRFMX, L1) = MXLMUF(L1)
        Next L1

        ' Store The  Correlation Curve Fit Coeficents For Vapor Pressure
        For L1 As Short = 1 To 11
            FMXPVP(IRFMX, L1) = MXPVPF(L1)
        Next L1

        ' Store The  Correlation Curve Fit Coeficents For The Zero Point Data CP0
        For L1 As Short = 1 To 11
            FMXCP0(IRFMX, L1) = MXCP0F(L1)
        Next L1

        ' Store The  Correlation Curve Fit Coeficents For The Zero Point Data h0
        For L1 As Short = 1 To 11
            FMXH0(IRFMX, L1) = MXH0F(L1)
        Next L1

        ' Store The  Correlation Curve Fit Coeficents For The Zero Point Data S0
        For L1 As Short = 1 To 11
            FMXS0(IRFMX, L1) = MXS0F(L1)
        Next L1

        ' Store The  Correlation Curve Fit Coeficents For Liquid Modified Rackett
        For L1 As Short = 1 To 11
            FMXLRH(IRFMX, L1) = MXLRHF(L1)
        Next L1

        ' Store The  Correlation Curve Fit Coeficents Of Surface Tension
        For L1 As Short = 1 To 11
            FMXSG(IRFMX, L1) = MXSGF(L1)
        Next L1

        ' Store The  Correlation Curve Fit Coeficents For Vapor Viscosity, MUV
        For L1 As Short = 1 To 11
            FMXVMU(IRFMX, L1) = MXVMUF(L1)
        Next L1

        ' Store The  Correlation Curve Fit Coeficents For Vapor Thermal Cond., KV
        For L1 As Short = 1 To 11
            FMXVK(IRFMX, L1) = MXVKF(L1)
        Next L1

    End Sub

    '=====================================================================================================

#End Region

    Private Sub CP0Calc()
        ' Quadratic Interpolation For CP0
        '=====================================================================================================
        If (JCP0 <> 1) Then Exit Sub
        Ta = 50
        ' 11 table points from 50 to 1300, 125 apart; Dum is the 1-based fractional position, so T
        ' = 300 gives Dum = 3.
        DTab = (1300 - Ta) / 10
        Dum = 1.0 + (T - Ta) / DTab
        IGG2 = Int(Dum)
        Del = Dum - IGG2
        ' Clamping keeps IGG1 to IGG4 within 1 to 11; outside the inner range Del leaves 0 to 1
        ' and the cubic extrapolates. T = 1300 gives IGG2 = 9 and Del = 2, returning point 11.
        If (IGG2 > 9) Then IGG2 = 9
        If (IGG2 < 2) Then IGG2 = 2
        Del = Dum - IGG2
        IGG1 = IGG2 - 1
        IGG3 = IGG2 + 1
        IGG4 = IGG3 + 1
        Del2 = Del * Del
        Del3 = Del2 * Del
        ' Four-point cubic Lagrange weights for nodes at -1, 0, 1, 2 relative to IGG2; they sum to
        ' 1, and Del = 0 gives weights 0, 1, 0, 0.
        GG1 = (-2 * Del + 3 * Del2 - Del3) / 6
        GG2 = (6 - 3 * Del - 6 * Del2 + 3 * Del3) / 6
        GG3 = (6 * Del + 3 * Del2 - 3 * Del3) / 6
        GG4 = (Del3 - Del) / 6

        Cp0 = CP0S(IGG1) * GG1 + CP0S(IGG2) * GG2 + CP0S(IGG3) * GG3 + CP0S(IGG4) * GG4
        H0 = H0S(IGG1) * GG1 + H0S(IGG2) * GG2 + H0S(IGG3) * GG3 + H0S(IGG4) * GG4
        S0 = S0S(IGG1) * GG1 + S0S(IGG2) * GG2 + S0S(IGG3) * GG3 + S0S(IGG4) * GG4
        ' Ideal-gas relations: Cv0 = Cp0 - R and U0 = H0 - RT.
        Cv0 = Cp0 - R
        ' Enthalpy and entropy are measured from the reference values H0ZERO and S0ZERO.
        H0 -= H0ZERO
        S0 -= S0ZERO
        U0 = H0 - R * T

        Ga = Cp0 / Cv0

    End Sub

    Private Sub CritCheck()
        ' Check Tr=Temp/Tc And Pr=Pres/Pc To Determine If Vap/Liq Critical Property Calculation Routine Is To Be Used
        '============================================================================================================
        IVCRIT = 0
        ILCRIT = 0

        ' Within 1 percent of the critical point counts as critical; TR = 1.005 qualifies.
        TDel = Math.Abs(TR - 1.0)
        PDel = Math.Abs(PR - 1.0)
        ' With JSAT = 2 temperature alone decides; with JSAT = 1 pressure must also be within 1
        ' percent.
        If (JSAT = 2 And TDel < 0.01) Then IVCRIT = 1
        If (JSAT = 1 And TDel < 0.01 And PDel < 0.01) Then IVCRIT = 1
        ' The liquid flag depends on temperature only.
        If (TDel < 0.01) Then ILCRIT = 1

    End Sub

    Private Sub EosInterp(ByRef A As Single, ByRef YY(,) As Single)
        ' Interpolate  A = F(T,P) For JINT=1 (Default)
        ' The Variables IZERO,JZERO Contain The Data To The Lower Left Of A, And Are Used For All Array Interpolation
        ' A Is Usually TBF=F(T,P) And The Function  YY(I,J) Is The Function To Be Interpolated
        '===================================================================================================================

        If (JINT <> 1) Then GoTo LINEAR4

        Dim I, II, JJ, J As Short
        ' Reads YY at IZERO..IZERO+3 and JZERO..JZERO+3, which the setup keeps inside the table.
        For I = 0 To 3
            For J = 0 To 3
                II = IZERO + I
                JJ = JZERO + J
                ARR(I, J) = YY(II, JJ)
            Next J
        Next I

        ' Evaluate Cubic Interpolation Table 
        A = 0
        For I = 0 To 3
            For J = 0 To 3
                ' The result is the tensor product of the temperature and pressure weights.
                A = A + FTS(I) * FPS(J) * ARR(I, J)
            Next J
        Next I
        Exit Sub

LINEAR4:
        For I = 0 To 1
            For J = 0 To 1
                II = IZERO + I
                JJ = JZERO + J
                ARR(I, J) = YY(II, JJ)
            Next J
        Next I
        ' Evaluate Linear Interpolation Table 
        A = 0
        For I = 0 To 1
            For J = 0 To 1
                A = A + FTS(I) * FPS(J) * ARR(I, J)
            Next J
        Next I

    End Sub

    Private Sub EosInterpSetUp()
        '=================================================================================================================
        ' Set Up  Equation Of State Interpolation 
        ' IZERO ,ITAB,  JZERO,  JELZERO Data Points
        '=================================================================================================================

        Dim I, [IS], IP, JS, JP, J As Short
        For I = 1 To JNT
            ' Parsed as (TR < TTab(I)) = True; TTab must be ascending so ITab is the node just
            ' below TR.
            If TR < TTab(I) = True Then
                ITab = I - 1
                Exit For
            End If
        Next I

        For J = 1 To JNP
            If PR < PTab(J) = True Then
                JTab = J - 1
                Exit For
            End If
        Next J

        If (JINT <> 1) Then GoTo LINEAR2

        ' Set Up Bi-Cubic Interpolation

        ' 4 X 4 Bicubic Interpolation  TBF = Bf(T,P)
        IZERO = ITab - 1
        ' The four-node window starts one below the bracketing interval and is clamped so IZERO +
        ' 3 never exceeds JNT; JNT = 10 and ITab = 9 give nodes 7 to 10. JNT and JNP must be at
        ' least 4.
        If (IZERO < 1) Then IZERO = 1
        If (IZERO > JNT - 3) Then IZERO = JNT - 3
        JZERO = JTab - 1
        If (JZERO < 1) Then JZERO = 1
        If (JZERO > JNP - 3) Then JZERO = JNP - 3

        ' TR Fraction Of Interpolation Between IZERO,IS = IZERO +1,IP = IZERO+2 , IE= IZERO +3
        ' PR Fraction Of Interpolation Between JZERO,JS = JZERO +1,JP = JZERO+2 , JE= JZERO +3

        [IS] = IZERO + 1
        IP = [IS] + 1
        JS = JZERO + 1
        JP = JS + 1

        D12 = TTab(IZERO) - TTab([IS])
        D13 = TTab(IZERO) - TTab(IP)
        D14 = TTab(IZERO) - TTab(IZERO + 3)
        D23 = TTab([IS]) - TTab(IP)
        D24 = TTab([IS]) - TTab(IZERO + 3)
        D34 = TTab(IP) - TTab(IZERO + 3)
        ' D1 to D4 are the Lagrange denominators, each the product of differences from one node to
        ' the other three; repeated nodes would divide by zero.
        D1 = D12 * D13 * D14
        D2 = -D12 * D23 * D24
        D3 = D13 * D23 * D34
        D4 = -D14 * D24 * D34
        ' 4 Numerators
        N01 = TR - TTab(IZERO)
        N02 = TR - TTab([IS])
        N03 = TR - TTab(IP)
        N04 = TR - TTab(IZERO + 3)

        N1 = N02 * N03 * N04
        N2 = N01 * N03 * N04
        N3 = N01 * N02 * N04
        N4 = N01 * N02 * N03

        ' Temperature Interpolation Factors
        FTS(0) = N1 / D1
        FTS(1) = N2 / D2
        FTS(2) = N3 / D3
        FTS(3) = N4 / D4

        D12 = PTab(JZERO) - PTab(JS)
        D13 = PTab(JZERO) - PTab(JP)
        D14 = PTab(JZERO) - PTab(JZERO + 3)
        D23 = PTab(JS) - PTab(JP)
        D24 = PTab(JS) - PTab(JZERO + 3)
        D34 = PTab(JP) - PTab(JZERO + 3)
        D1 = D12 * D13 * D14
        D2 = -D12 * D23 * D24
        D3 = D13 * D23 * D34
        D4 = -D14 * D24 * D34
        ' 4 Numerators
        N01 = PR - PTab(JZERO)
        N02 = PR - PTab(JS)
        N03 = PR - PTab(JP)
        N04 = PR - PTab(JZERO + 3)
        N1 = N02 * N03 * N04
        N2 = N01 * N03 * N04
        N3 = N01 * N02 * N04
        N4 = N01 * N02 * N03
        FPS(0) = N1 / D1
        FPS(1) = N2 / D2
        FPS(2) = N3 / D3
        FPS(3) = N4 / D4
        Exit Sub

        ' Sets Up Linear Interpolation TPF = Bf(T,P)
LINEAR2:
        IZERO = ITab
        JZERO = JTab
        [IS] = IZERO + 1
        JS = JZERO + 1
        ' Linear weights; TTab 0.8 and 0.9 with TR 0.83 give FTS(1) = 0.3 and FTS(0) = 0.7.
        FTS(1) = (TR - TTab(IZERO)) / (TTab([IS]) - TTab(IZERO))
        FTS(0) = 1.0 - FTS(1)
        FPS(1) = (PR - PTab(JZERO)) / (PTab(JS) - PTab(JZERO))
        FPS(0) = 1.0 - FPS(1)

    End Sub

End Module
