Option Strict Off
Option Explicit On
Partial Module Chempak
    Dim A40 As String
    'New
    Dim IR As Short
    Dim TLO As Single
    Dim THI As Single
    Dim TF As Single
    Dim TB As Single
    Dim MW As Single
    Dim Z As Single
    Dim TC As Single
    Dim PC As Single
    Dim VC As Single
    Dim OM As Single
    Dim DPM As Single
    Dim ZC As Single
    Dim DTREF As Single
    Dim R As Single
    Dim R0 As Single
    Dim G As Single
    Dim PI As Single
    Dim Num As Single
    Dim TMIN As Single
    Dim TMAX As Single
    Dim TLMAX As Single
    Dim TVMAX As Single
    Dim PMIN As Single
    Dim PMAX As Single
    Dim TCVMU As Single
    Dim PCVMU As Single
    Dim VCVMU As Single
    Dim ZCVMU As Single
    Dim TCVK As Single
    Dim PCVK As Single
    Dim VCVK As Single
    Dim ZCVK As Single
    Dim JPL As Short
    Dim JPL2 As Short
    Dim IVCRIT As Short
    Dim ILCRIT As Short
    Dim ILIQ As Short
    Dim JSAT As Short
    Dim INDIC As Short
    Dim JST As Short
    Dim JLST As Short
    Dim JINT As Short
    Dim JLV As Short
    Dim JLH As Short
    Dim JLS As Short
    Dim JVV As Short
    Dim JVH As Short
    Dim JVS As Short
    Dim JVCP As Short
    Dim JVCV As Short
    Dim JLPC As Short
    Dim JLMU As Short
    Dim JVMU As Short
    Dim JLTHRM As Short
    Dim JLK As Short
    Dim JVK As Short
    Dim JCP0 As Short
    Dim JPH As Short
    Dim JLCP As Short
    Dim JCOMP As Short
    Dim JDBM As Short
    Dim JPROPERR As Short
    Dim JSATOPT As Short
    Dim IC16 As Short
    Dim IC161 As Short
    Dim IC162 As Short
    Dim JMIXUNIT As Short
    Dim JMIXERR As Short
    Dim JMIXMAX As Short
    Dim JMIXDSKMAX As Short
    Dim IRMIX As Short
    Dim IRFMX As Short
    Dim IRFMXMAX As Short
    Dim JDB As Short
    Dim TR As Single
    Dim PR As Single
    Dim P1SAT As Single
    Dim P2SAT As Single
    Dim P3SAT As Single
    Dim P1SR As Single
    Dim P2SR As Single
    Dim P3SR As Single
    Dim T As Single
    Dim P As Single
    Dim TSat As Single
    Dim PSat As Single
    Dim V As Single
    Dim Cp As Single
    Dim Cv As Single
    Dim Ga As Single
    Dim H As Single
    Dim S As Single
    Dim Mu As Single
    Dim CpCv As Single
    Dim Lam As Single
    Dim Sg As Single
    Dim Yfact As Single
    Dim Cp0 As Single
    Dim Cv0 As Single
    Dim H0 As Single
    Dim S0 As Single
    Dim H0ZERO As Single
    Dim S0ZERO As Single
    Dim DS As Single
    Dim DH As Double
    Dim DCP As Single
    Dim DCV As Single
    Dim DHZERO As Single
    Dim DSZERO As Single
    Dim TZERO As Single
    Dim PZERO As Single
    Dim LRH As Single
    Dim LV As Single
    Dim LBE As Single
    Dim LZ As Single ' Z 1  ONLY ON THIS CALL = ZC
    Dim LCP As Single
    Dim LH As Single
    Dim LS As Single
    Dim LMU As Single
    Dim LK As Single
    Dim LPRL As Single  'PRESSURE ONLY f(LMU)
    Dim VV As Single
    Dim VCP As Single
    Dim VCV As Single
    Dim VGA As Single
    Dim VH As Single
    Dim VS As Single
    Dim VMU As Single
    Dim VK As Single
    'Gn-Zeng
    Dim GG1 As Single
    Dim GG2 As Single
    Dim GG3 As Single
    Dim GG4 As Single
    Dim G1 As Single
    Dim G2 As Single
    Dim G3 As Single
    Dim G4 As Single
    Dim DG1 As Single
    Dim DG2 As Single
    Dim DG3 As Single
    Dim DG4 As Single
    'New 04-01-98
    Dim PrStore As Single
    Dim TrStore As Single
    Dim E0 As Single
    Dim OmRat As Single
    Dim OmRatW As Single
    Dim IG1 As Short
    Dim IG2 As Short
    Dim IG3 As Short
    Dim IG4 As Short
    Dim IGG1 As Short
    Dim IGG2 As Short
    Dim IGG3 As Short
    Dim IGG4 As Short

    Dim NLP As Single
    Dim NHP As Single
    Dim MHP As Single
    Dim PHP As Single
    Dim QHP As Single
    Dim LKA0 As Single
    Dim LKA1 As Single
    Dim LKA2 As Single
    Dim LKA3 As Single
    Dim LKB0 As Single
    Dim LKB1 As Single
    Dim LKB2 As Single
    Dim LKB3 As Single
    Dim LKC0 As Single
    Dim LKC1 As Single
    Dim LKC2 As Single
    Dim LKC3 As Single
    Dim VL As Single
    Dim VZ As Single
    Dim ZL As Single
    Dim ZV As Single
    Dim IZERO As Short
    Dim JZERO As Short
    Dim JNP As Short
    Dim JNT As Short
    Dim Z1L As Single
    Dim Z2L As Single
    Dim Z3L As Single
    Dim Z1V As Single
    Dim Z2V As Single
    Dim Z3V As Single
    Dim Z1LSAT As Single
    Dim Z2LSAT As Single
    Dim Z3LSAT As Single
    Dim Z1VSAT As Single
    Dim Z2VSAT As Single
    Dim Z3VSAT As Single
    Dim V1L As Single
    Dim V2L As Single
    Dim V3L As Single
    Dim V1V As Single
    Dim V2V As Single
    Dim V3V As Single
    Dim ES1 As Single
    Dim ES2 As Single
    Dim ES3 As Single
    Dim OMR As Single
    Dim OMW As Single
    Dim RRW As Double
    Dim RW As Double
    Dim TW As Double
    Dim ERW As Double
    Dim EW As Single
    Dim PCW As Single
    Dim RCW As Single
    Dim TDW As Single
    Dim RDW As Single
    Dim SC As Single
    Dim HC As Single
    Dim TQW As Single
    Dim PW As Single
    Dim TCW As Single
    Dim Ta As Single
    Dim DTab As Single
    Dim Dum As Single
    Dim Dum1 As Single
    Dim Dum2 As Single
    Dim Dum3 As Single
    Dim Dum4 As Single
    Dim Dum5 As Single
    Dim Del As Single
    Dim Del1 As Single
    Dim Del2 As Single
    Dim Del3 As Single
    Dim U0 As Single
    Dim TDel As Single
    Dim PDel As Single
    Dim D12 As Single
    Dim D13 As Single
    Dim D14 As Single
    Dim D23 As Single
    Dim D24 As Single
    Dim D34 As Single
    Dim D1 As Single
    Dim D2 As Single
    Dim D3 As Single
    Dim D4 As Single
    Dim N01 As Single
    Dim N02 As Single
    Dim N03 As Single
    Dim N04 As Single
    Dim N1 As Single
    Dim N2 As Single
    Dim N3 As Single
    Dim N4 As Single
    Dim TLOR As Single
    Dim TMXMIN As Single
    Dim TMXMAX As Single
    Dim Sum As Single
    Dim Sum1 As Single
    Dim Sum2 As Single
    Dim Sum3 As Single
    Dim T1 As Single
    Dim T2 As Single
    Dim A As Single
    Dim B As Single
    Dim VR As Single
    Dim PB As Single
    Dim LP As Single
    Dim Frac As Single
    Dim TB0 As Single
    Dim TB2 As Single
    Dim FX As Single
    Dim FDX As Single
    Dim A0 As Single
    Dim A1 As Single
    Dim A2 As Single
    Dim A3 As Single
    Dim GnCorr As Single
    Dim Delta As Single
    Dim DeltaII As Single
    Dim DeltaJJ As Single
    Dim DeltaAcid As Single
    Dim DeltaHC As Single
    Dim NP As Single
    Dim NQ As Single
    Dim DT As Single
    Dim X As Single
    Dim XF As Single
    Dim Y As Single
    Dim QP As Single
    Dim N As Single
    Dim M As Single
    Dim AC As Single
    Dim DelG As Single
    Dim DelH As Single
    Dim PRSAT As Single
    Dim LMC As Single
    Dim LMB As Single
    Dim LMA As Single
    Dim LPR As Single
    Dim LPS As Single
    Dim LPVR As Single
    Dim SS As Single
    Dim EsLvSat As Single
    Dim EsLcpSat As Single
    Dim EsLcvSat As Single
    Dim EsLhSat As Single
    Dim EsLsSat As Single
    Dim EsLv As Single
    Dim EsLcp As Single
    Dim EsLcv As Single
    Dim EsLh As Single
    Dim EsLs As Single
    Dim EsVv As Single
    Dim EsVcp As Single
    Dim ESVCv As Single
    Dim EsVh As Single
    Dim EsVs As Single
    Dim L As Single
    Dim L1 As Single
    Dim L2 As Single
    Dim L3 As Single
    Dim L4 As Single
    Dim F As Single
    Dim FD As Single
    Dim AA As Single
    Dim BB As Single
    Dim CC As Single
    Dim DD As Single
    Dim TrK As Single
    Dim PrK As Single
    Dim EhV As Single
    Dim EhVc As Single
    Dim EhCv0 As Single
    Dim Vred As Single
    Dim Vplus As Single
    Dim Tplus As Single
    Dim EhTh As Single
    Dim EhPh As Single
    Dim EhF As Single
    Dim EhH As Single
    Dim EhHh As Single
    Dim T0 As Single
    Dim Rh0 As Single
    Dim VK2 As Single
    Dim VK3 As Single
    Dim Eta0 As Single
    Dim EtaStar As Single
    Dim VkStar As Single
    Dim P1 As Single
    Dim P2 As Single
    Dim P3 As Single
    Dim P4 As Single
    Dim TR1 As Single
    Dim TR2 As Single
    Dim TR3 As Single
    Dim TR4 As Single
    Dim VL1 As Single
    Dim VL2 As Single
    Dim VL3 As Single
    Dim VL4 As Single
    Dim TRMU As Single
    Dim PRMU As Single
    Dim K0 As Single
    Dim FP0 As Single
    Dim FQ0 As Single
    Dim FP As Single
    Dim FQ As Single
    Dim AHP As Single
    Dim BHP As Single
    Dim CHP As Single
    Dim DHP As Single
    Dim EHP As Single
    Dim FHP As Single
    Dim YHP As Single
    Dim Z1 As Single
    Dim Z2 As Single
    Dim ZV1 As Single
    Dim ZV2 As Single
    Dim ZV3 As Single
    Dim ZV4 As Single

    Dim MXNAME As String
    Dim XZ As String
    Dim ITab As Short
    Dim JTab As Short
    Dim IGN As Short
    Dim JGN As Short
    Dim IfMethanol As Short
    Dim IfEthanol As Short
    Dim IfAlcohol As Short
    Dim IfChlorine As Short
    Dim JCT As Short
    Dim ICAT As Short
    Dim JNUM As Short
    Dim JSAT2 As Short
    Dim ILC As Short
    Dim ITR As Short
    Dim FMXPER(,,) As Single
    Dim JFMXIND(,) As Single
    Dim FMXCON(,) As Single
    Dim FMXCRIT(,) As Single
    Dim FMXLK(,) As Single
    Dim FMXLCP(,) As Single
    Dim FMXLMU(,) As Single
    Dim FMXPVP(,) As Single
    Dim FMXCP0(,) As Single
    Dim FMXH0(,) As Single
    Dim FMXS0(,) As Single
    Dim FMXLRH(,) As Single
    Dim FMXSG(,) As Single
    Dim FMXVMU(,) As Single
    Dim FMXVK(,) As Single
    Dim FMXNAME() As String
    Dim IRS() As Short
    Dim PER(,) As Single
    Dim PERMIX() As Single
    Dim THMIX() As Single
    Dim MWMIX() As Single
    Dim TLOMIX() As Single
    Dim THIMIX() As Single
    Dim TCMIX() As Single
    Dim PCMIX() As Single
    Dim VCMIX() As Single
    Dim OMMIX() As Single
    Dim ZCMIX() As Single
    Dim JCTMIX() As Short
    Dim JPLMIX() As Short
    Dim JPL2MIX() As Short
    Dim YFACTMIX() As Single
    Dim MLCP(,) As Single
    Dim MLMU(,) As Single
    Dim MLTH(,) As Single
    Dim MLK(,) As Single
    Dim MPVP(,) As Single
    Dim MCP0(,) As Single
    Dim MH0(,) As Single
    Dim MS0(,) As Single
    Dim MLRH(,) As Single
    Dim MVK(,) As Single
    Dim MVMU(,) As Single

    Dim MXCP0F() As Single
    Dim MXH0F() As Single
    Dim MXS0F() As Single
    Dim ZCLK() As Single
    Dim VCLK() As Single
    Dim MXLCPF() As Single
    Dim MXLKF() As Single
    Dim MXLRHF() As Single
    Dim MXPVPF() As Single
    Dim MXLMUF() As Single
    Dim MXSGF() As Single
    Dim Phi(,) As Single
    Dim MXVMUF() As Single
    Dim MXVKF() As Single
    Dim VKS() As Single
    Dim VMUS() As Single
    Dim MXLMURED(,) As Single
    Dim MXLKRED(,) As Single
    Dim MXLRHRED(,) As Single
    Dim MXLCPRED(,) As Single
    Dim MXLMUACT(,) As Single
    Dim MXLKACT(,) As Single
    Dim MXLRHACT(,) As Single
    Dim MXLCPACT(,) As Single
    Dim DTACT As Single
    Dim TLACT As Single
    Dim DTRED As Single
    Dim TLRED As Single
    Dim VPAR(,) As Single
    Dim VG(,) As Single
    Dim FI() As Single
    Dim MaxMixComponents As Single

    Dim TPW(10) As Double
    Dim RQW(8) As Double
    Dim YW(7) As Double
    Dim YW1(7) As Double
    Dim YW2(7) As Double
    Dim RPW(8, 2) As Double
    Dim ZW(8) As Double
    Dim ZW1(8) As Double
    Dim ZW2(8) As Double
    Dim CW(10) As Single
    Dim AW(10, 7) As Single
    Dim FFW(8) As Single
    Dim D7W(8, 7) As Single
    Dim D8W(8, 7) As Single

    Dim TTAB(50) As Single
    Dim PTAB(35) As Single
    Dim LV1(50, 35) As Single
    Dim LV2(50, 35) As Single
    Dim LV3(50, 35) As Single
    Dim VZ1(50, 35) As Single
    Dim VZ2(50, 35) As Single
    Dim VZ3(50, 35) As Single
    Dim LDH1(50, 35) As Single
    Dim LDH2(50, 35) As Single
    Dim LDH3(50, 35) As Single
    Dim VDH1(50, 35) As Single
    Dim VDH2(50, 35) As Single
    Dim VDH3(50, 35) As Single
    Dim LDS1(50, 35) As Single
    Dim LDS2(50, 35) As Single
    Dim LDS3(50, 35) As Single
    Dim VDS1(50, 35) As Single
    Dim VDS2(50, 35) As Single
    Dim VDS3(50, 35) As Single
    Dim VDCP1(50, 35) As Single
    Dim VDCP2(50, 35) As Single
    Dim VDCP3(50, 35) As Single
    Dim VDCV1(50, 35) As Single
    Dim VDCV2(50, 35) As Single
    Dim VDCV3(50, 35) As Single

    Dim CP0S(11) As Single
    Dim H0S(11) As Single
    Dim S0S(11) As Single
    Dim LRHS(11) As Single
    Dim LCPS(11) As Single
    Dim LMUS(11) As Single
    Dim LKS(11) As Single
    Dim LHS(11) As Single
    Dim LSS(11) As Single
    Dim PVPS(11) As Single
    Dim SGS(11) As Single
    Dim B1(2) As Single
    Dim B2(2) As Single
    Dim B3(2) As Single
    Dim B4(2) As Single
    Dim C1S(2) As Single
    Dim C2S(2) As Single
    Dim C3S(2) As Single
    Dim C4S(2) As Single
    Dim D1S(2) As Single
    Dim D2S(2) As Single
    Dim BETA(2) As Single
    Dim GAMMA(2) As Single
    Dim TRSAT(22) As Single
    Dim VLSATS(3, 22) As Single
    Dim ZVSATS(3, 22) As Single
    Dim ILOC(4) As Short
    Dim FTS(4) As Single
    Dim FPS(4) As Single
    Dim ARR(4, 4) As Single
    Dim YY(4, 4) As Single
    Dim VR1(3) As Single
    Dim VR2(2) As Single
    Dim VR3(2) As Single
    Dim VR4(2) As Single
    Dim VR5(2) As Single
    Dim VR6(2) As Single
    Dim VR7(2) As Single
    Dim BBS(2) As Single
    Dim CCS(2) As Single
    Dim DDS(2) As Single
    Dim EES(2) As Single
    Dim DBB(2) As Single
    Dim DCC(2) As Single
    Dim DDD(2) As Single
    Dim ZZ(2) As Single
    Dim GTERM(2) As Single
    Dim ETERM(2) As Single
    Dim DFDT(2) As Single
    Dim DFDV(2) As Single
    Dim DPDV(2) As Single
    Dim DPDT(2) As Single
    Dim DVDT(2) As Single
    Dim LMAS(5) As Single
    Dim LMBS(5) As Single
    Dim LMCS(8) As Single
    Dim LRBS(5) As Single
    Dim LRB5S(3) As Single
    Dim LRCS(2) As Single
    Dim EHTHS(4) As Single
    Dim EHPHS(4) As Single
    Dim EHA(7) As Single
    Dim EHB(4) As Single
    Dim EHC(9) As Single
    Dim ALP(7) As Single
    Dim AHPS(2) As Single
    Dim BHPS(2) As Single
    Dim CHPS(2) As Single
    Dim DHPS(2) As Single
    Dim FHPS(2) As Single
    Dim DHS(3) As Double
    Dim DSS(3) As Single
    Dim DCPS(3) As Single
    Dim DCVS(3) As Single
    Dim PERTOT(2) As Single

    Private Sub RENVEVIADimArrays()
        ReDim MXCP0F(JMIXDSKMAX)
        ReDim MXH0F(JMIXDSKMAX)
        ReDim MXS0F(JMIXDSKMAX)
        ReDim ZCLK(JMIXDSKMAX)
        ReDim VCLK(JMIXDSKMAX)
        ReDim MXLCPF(JMIXDSKMAX)
        ReDim MXLKF(JMIXDSKMAX)
        ReDim MXLRHF(JMIXDSKMAX)
        ReDim MXPVPF(JMIXDSKMAX)
        ReDim MXLMUF(JMIXDSKMAX)
        ReDim MXSGF(JMIXDSKMAX)
        ReDim Phi(JMIXDSKMAX, JMIXDSKMAX)
        ReDim MXVMUF(JMIXDSKMAX)
        ReDim MXVKF(JMIXDSKMAX)
        ReDim VKS(JMIXDSKMAX)
        ReDim VMUS(JMIXDSKMAX)
        ReDim MXLMURED(JMIXDSKMAX, MaxMixComponents)
        ReDim MXLKRED(JMIXDSKMAX, MaxMixComponents)
        ReDim MXLRHRED(JMIXDSKMAX, MaxMixComponents)
        ReDim MXLCPRED(JMIXDSKMAX, MaxMixComponents)
        ReDim MXLMUACT(JMIXDSKMAX, MaxMixComponents)
        ReDim MXLKACT(JMIXDSKMAX, MaxMixComponents)
        ReDim MXLRHACT(JMIXDSKMAX, MaxMixComponents)
        ReDim MXLCPACT(JMIXDSKMAX, MaxMixComponents)
        ReDim VPAR(JMIXDSKMAX, 20)
        ReDim VG(JMIXDSKMAX, MaxMixComponents)
        ReDim FI(JMIXDSKMAX)

    End Sub

    Private Sub Eos()
        E0 = 0.001
        OmRat = OM / OMR
        OmRatW = OM / OMW
        PrStore = PR
        TrStore = TR
        If TR < 1.0 Then
            Call P1SATCALC(P1SAT)
            P1SR = P1SAT / PC
            Call P2SATCALC(P2SAT)
            P2SR = P2SAT / PC
            Call P3SATCALC(P3SAT)
            P3SR = P3SAT / PCW
        End If
        If JPH = 2 Then GoTo L1
        'Liquid phase interpolations first
        If JPL2 <= 0 Then GoTo L2
        PR = PrStore
        TR = TrStore
        Call EosInterpSetUp()
        'These need to be done in case of interpolation error
        If JLV <> 1 Then GoTo L50
        Call EosInterp(A, LV1)
        VR1(1) = A
        V1L = A
        Call EosInterp(A, LV2)
        VR1(2) = A
        V2L = A
        Call EosInterp(A, LV3)
        VR1(3) = A
        V3L = A
L50:
        If JLH <> 1 Then GoTo L51
        Call EosInterp(A, LDH1)
        DHS(1) = A
        Call EosInterp(A, LDH2)
        DHS(2) = A
        Call EosInterp(A, LDH3)
        DHS(3) = A
L51:
        If JLS <> 1 Then GoTo L52
        Call EosInterp(A, LDS1)
        DSS(1) = A
        Call EosInterp(A, LDS2)
        DSS(2) = A
        Call EosInterp(A, LDS3)
        DSS(3) = A
L52:
        GoTo L5
L2:
        PR = PrStore
        TR = TrStore
        Call EosInterpSetUp()
        'These need to be done in case of interpolation
        If JLV <> 1 Then GoTo L57
        Call EosInterp(A, LV1)
        VR1(1) = A
        V1L = A
        Call EosInterp(A, LV2)
        VR1(2) = A
        V2L = A
L57:
        If JLH <> 1 Then GoTo L58
        Call EosInterp(A, LDH1)
        DHS(1) = A
        Call EosInterp(A, LDH2)
        DHS(2) = A
L58:
        If JLS <> 1 Then GoTo L4
        Call EosInterp(A, LDS1)
        DSS(1) = A
        Call EosInterp(A, LDS2)
        DSS(2) = A
L4:
        GoTo L0
L1:
        'Vapor Phase Interpolations
        If JPL2 <= 0 Then GoTo L6
        PR = PrStore
        TR = TrStore
        Call EosInterpSetUp()
        'These need to be done in case of interpolation error
        If JVV <> 1 Then GoTo L60
        Call EosInterp(A, VZ1)
        Z1V = A
        V1V = Z1V * TrStore / PrStore
        VR1(1) = V1V
        Call EosInterp(A, VZ2)
        Z2V = A
        V2V = Z2V * TrStore / PrStore
        VR1(2) = V2V
        Call EosInterp(A, VZ3)
        Z3V = A
        V3V = Z3V * TrStore / PrStore
        VR1(3) = V3V
L60:
        If JVH <> 1 Then GoTo L61
        Call EosInterp(A, VDH1)
        DHS(1) = A
        Call EosInterp(A, VDH2)
        DHS(2) = A
        Call EosInterp(A, VDH3)
        DHS(3) = A
L61:
        If JVS <> 1 Then GoTo L62
        Call EosInterp(A, VDS1)
        DSS(1) = A
        Call EosInterp(A, VDS2)
        DSS(2) = A
        Call EosInterp(A, VDS3)
        DSS(3) = A
L62:
        If JVCP <> 1 Then GoTo L7
        Call EosInterp(A, VDCP1)
        DCPS(1) = A
        Call EosInterp(A, VDCP2)
        DCPS(2) = A
        Call EosInterp(A, VDCP3)
        DCPS(3) = A
        Call EosInterp(A, VDCV1)
        DCVS(1) = A
        Call EosInterp(A, VDCV2)
        DCVS(2) = A
        Call EosInterp(A, VDCV3)
        DCVS(3) = A
L7:
        GoTo L5
L6:
        PR = PrStore
        TR = TrStore
        Call EosInterpSetUp()
        If JVV <> 1 Then GoTo L65
        Call EosInterp(A, VZ1)
        Z1V = A
        V1V = Z1V * TrStore / PrStore
        VR1(1) = V1V
        Call EosInterp(A, VZ2)
        Z2V = A
        V2V = Z2V * TrStore / PrStore
        VR1(2) = V2V
L65:
        If JVH <> 1 Then GoTo L66
        Call EosInterp(A, VDH1)
        DHS(1) = A
        Call EosInterp(A, VDH2)
        DHS(2) = A
L66:
        If JVS <> 1 Then GoTo L8
        Call EosInterp(A, VDS1)
        DSS(1) = A
        Call EosInterp(A, VDS2)
        DSS(2) = A
L8:
        If JVCP <> 1 Then GoTo L0
        Call EosInterp(A, VDCP1)
        DCPS(1) = A
        Call EosInterp(A, VDCP2)
        DCPS(2) = A
        Call EosInterp(A, VDCV1)
        DCVS(1) = A
        Call EosInterp(A, VDCV2)
        DCVS(2) = A
L0:
        Select Case JPH
            Case 1
                If JLV = 1 Then
                    VL = ES1 * V1L + ES2 * V2L
                    ZL = VL * PR / TR
                    V = R0 * TC * VL / (MW * PC)
                    Z = ZL
                End If
            Case 2
                If JVV = 1 Then
                    ZV = ES1 * Z1V + ES2 * Z2V
                    VV = ZV * TR / PR
                    V = R0 * TC * VV / (MW * PC)
                    Z = ZV
                End If
        End Select
        DH = ES1 * DHS(1) + ES2 * DHS(2)
        DS = ES1 * DSS(1) + ES2 * DSS(2)
        DCV = ES1 * DCVS(1) + ES2 * DCVS(2)
        DCP = ES1 * DCPS(1) + ES2 * DCPS(2)
        GoTo L12
L5:
        Select Case JPH
            Case 1
                If JLV = 1 Then
                    VL = ES1 * V1L + ES2 * V2L + ES3 * V3L
                    ZL = VL * PrStore / TrStore
                    V = R0 * TC * VL / (MW * PC)
                    Z = ZL
                End If
            Case 2
                If JVV = 1 Then
                    ZV = ES1 * Z1V + ES2 * Z2V + ES3 * Z3V
                    VV = ZV * TrStore / PrStore
                    V = R0 * TC * VV / (MW * PC)
                    Z = ZV
                End If
        End Select
        DH = ES1 * DHS(1) + ES2 * DHS(2) + ES3 * DHS(3)
        DS = ES1 * DSS(1) + ES2 * DSS(2) + ES3 * DSS(3)
        DCV = ES1 * DCVS(1) + ES2 * DCVS(2) + ES3 * DCVS(3)
        DCP = ES1 * DCPS(1) + ES2 * DCPS(2) + ES3 * DCPS(3)

L12:
        H = R * TC * DH + H0 + DHZERO
        S = R * DS + S0 + DSZERO - R * Math.Log(P / PZERO)
        If JVCP <> 1 Then GoTo L13
        Cv = R * DCV + Cv0
        Cp = R * DCP + Cp0
        CpCv = Cp / Cv
L13:
        PR = PrStore
        TR = TrStore

    End Sub

    Private Sub FmxCalc()
        Dim I1 As Integer
        I1 = FreeFile()
        If JMIXMAX = 1 Then
            ' IF TOTAL COMPOSITION CAN BE SINGLE PHASE CALL
            ' THIS REGARDLESS OF OTHER MIXING VARIABLES SELECTED
            ' THEY ARE NOT ALLOWED FOR SINGLE PHASE FLUIDS
            Call FmxCalcSingle()
        Else
            Call FmxPerTotalize()
            Call FmxCalcLkCrit()
            Call FmxCalcLimits()
            Call FmxCalcVapPropCalc()
            Call FmxCalcTabSetup()
            Call FmxCalcLiqPropCalc()
        End If
        Call FmxCalcJPL()
        If JDBM = 1 Then
            Call FmxPropFileSave()
        Else
            Call FmxPropSave()
        End If
    End Sub

    Friend Function RENVEVIAGetChempakPropertyPT(ByVal UnknownType As Integer, ByVal P1 As Double, ByVal T1 As Double, ByVal SpecialProperties As Integer, ByRef ErrorFlag As Integer, Optional ByRef FluidPhase As Integer = 0, Optional ByVal IncludeSolids As Boolean = True, Optional ByVal FluidIndex As Short = 1) As Double 'get a property of a pure fluid or mixture
        'The temperature is the absolute temperature in Rankine.
        'The pressure is the pressure above the vacuum.

        If ((T1 <= 0) Or (Double.IsNaN(T1))) And SpecialProperties = AFTConstants.SpecialProperties.Nothing Then T1 = 1
        If ((P1 <= 0 Or Double.IsNaN(P1))) And SpecialProperties = AFTConstants.SpecialProperties.Nothing Then P1 = 0.001
        T = CSng((T1) / 1.8)
        P = CSng((P1 / 14.50377E-05))
        JSAT = 1
        JSATOPT = 0
        If (SpecialProperties = -1) Then
            JSAT = 2
            If P1 <= 0 Then JSATOPT = 1
            If T1 <= 0 Then JSATOPT = 2
        End If
        JPROPERR = 0
        ErrorFlag = 0
        'JPH = 1,2 OR 3 = LIQ, VAP OR 2-PHASE FLUID
        JVV = 0
        JVH = 0
        JVS = 0
        JVCP = 0
        JVMU = 0
        JVK = 0
        JCP0 = 0
        JPH = 2
        Select Case UnknownType
            Case 2 : JVV = 1
            Case 3 : JVH = 1
            Case 4 : JVS = 1
            Case 5, 10 : JVCP = 1
            Case 6 : JVMU = 1
            Case 7 : JVK = 1
            Case 8 : JVV = 1
            Case 9 : JVV = 1
            Case 11 : JVCP = 1
        End Select

        JINT = CShort(COMPDATA.SystemData.InterpolationAccuracy)
        JMIXUNIT = 1
        Call CpExIndicators()

        Call CpExPropCalc()
        Select Case UnknownType
            Case 0 : RENVEVIAGetChempakPropertyPT = PSat * 14.50377E-05
            Case 1 : RENVEVIAGetChempakPropertyPT = TSat * 1.8
            Case 2
                If VV > 0 Then
                    RENVEVIAGetChempakPropertyPT = 1.0# / VV * 0.06242796548856326
                ElseIf V > 0 Then
                    RENVEVIAGetChempakPropertyPT = 1.0# / V * 0.06242796548856326
                Else
                    If LV > 0 Then
                        RENVEVIAGetChempakPropertyPT = 1.0# / LV * 0.06242796548856326
                    Else
                        RENVEVIAGetChempakPropertyPT = 1.0#
                    End If
                End If

            Case 3 : RENVEVIAGetChempakPropertyPT = VH * 0.0004299225400442615
            Case 4 : RENVEVIAGetChempakPropertyPT = VS * 0.00023884585558014526
            Case 5 : RENVEVIAGetChempakPropertyPT = VCP * 0.00023884585558014526
            Case 10 : RENVEVIAGetChempakPropertyPT = VCV * 0.00023884585558014526
            Case 8 : RENVEVIAGetChempakPropertyPT = Z
            Case 6 ' added for viscosity 6/3/2010
                If VMU > 0 Then
                    RENVEVIAGetChempakPropertyPT = VMU * 0.6719690688969898
                Else
                    RENVEVIAGetChempakPropertyPT = LMU * 0.6719690688969898

                End If
            Case 7 ' added for thermal conductivity 6/3/2010
                If VK > 0 Then
                    RENVEVIAGetChempakPropertyPT = VK * 0.5781760768583655


                Else
                    RENVEVIAGetChempakPropertyPT = LK * 0.5781760768583655

                End If
            Case 9 : RENVEVIAGetChempakPropertyPT = MW
            Case 11 : RENVEVIAGetChempakPropertyPT = VCP / VCV

        End Select
        ErrorFlag = JPROPERR

        '///limits
        If (JPROPERR = 2) Then
            If IR > 600 And IR < 751 Then 'special limit check
                SolveMod.CP_HighTemp = (THI) * 1.8
            ElseIf (JSAT = 1) Then
                SolveMod.CP_HighTemp = 2340
            ElseIf (JSAT = 2) Then
                SolveMod.CP_HighTemp = (TC) * 1.8
            End If

        End If
        If (JPROPERR = 1) Then
            SolveMod.CP_LowTemp = (TLO) * 1.8
        End If
        If (JPROPERR = 4) Then
            If (JSAT = 1) Then
                SolveMod.CP_HighPressure = (PMAX) * 0.00014503769999999999
            ElseIf (JSAT = 2) Then
                SolveMod.CP_HighPressure = (PC) * 0.00014503769999999999
            End If


        End If
        If JPROPERR = 3 Then
            SolveMod.CP_LowPressure = (PMIN) * 0.00014503769999999999
        End If

    End Function

    Friend Function RENVEVIAGetPureProperty(ByVal UnknownType As Integer, ByVal MinNum As Integer, ByVal ErrorFlag As Integer) As Double
        'read a property for a component in a mixture. the value is returned by this function.

        Select Case UnknownType
            Case 8 ' zc
            Case 9 : RENVEVIAGetPureProperty = MWMIX(MinNum)
            Case 10 ' gii
            Case 11 ' hhh
        End Select
    End Function

End Module
