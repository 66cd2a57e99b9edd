' Loads one compound's stored data from fixed-record random-access files into module-level
' variables, with the compound chosen by the module-level index IR, and derives the values later
' calculations need. PropRead does the full load: it reads the category and flags first and goes
' on only for a stable compound. It then fills the coefficient arrays, derives the weights ES1 to
' ES3 and the temperature and pressure limits, and for category 16 replaces the transport critical
' constants. PropRead2 is a lighter load: the temperature range, critical temperature and six
' coefficient sets. PSatCalc turns the vapor pressure coefficients into a saturation pressure at
' the current T, so PVPS, PC and T must be set before it is called.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module Chempak
#Region "   Subroutines"
    Private Sub PropRead()
        Dim I As Short
        Dim Ptr As Short
        Dim ifc As Integer
        ' One file number from FreeFile serves every file in turn, and each file is closed before
        ' the next one is opened on that number.
        ifc = FreeFile()
        ' CP0.DTR uses 2-byte records, while every other file here uses 4-byte records read
        ' through A.
        FileOpen(ifc, "CP0.DTR", OpenMode.Random, , , 2)
        ' Each compound owns six consecutive 1-based records, so for IR = 3 Ptr is 12 and ICAT
        ' comes from record 13. Ptr is a Short, so IR must keep every record offset in this module
        ' within 32767.
        Ptr = 6 * (IR - 1)
        FileGet(ifc, ICAT, Ptr + 1)
        JCT = ICAT
        FileGet(ifc, JPL, Ptr + 2)
        FileGet(ifc, JPL2, Ptr + 3)
        FileGet(ifc, JLST, Ptr + 4)
        ' The rest of the load runs only when JST is 1. For any other value only these five flags
        ' change, and every other variable keeps the previous compound's values.
        FileGet(ifc, JST, Ptr + 5)
        FileClose(ifc)
        'IS COMPOUND STABLE? IF NOT ABORT FETCH OF DATA
        If JST = 1 Then
            'READ CRITICAL PROPERTIES, TEMP VALUES, AND SOME PROPERTY VAPOR PRESSURE PRAMETERS
            FileOpen(ifc, "CP1.DTR", OpenMode.Random, , , 4)
            ' Thirteen records per compound; records 9, 11, 12 and 13 are not read here.
            Ptr = 13 * (IR - 1)
            FileGet(ifc, A, Ptr + 1)
            MW = A
            FileGet(ifc, A, Ptr + 2)
            TLO = A
            FileGet(ifc, A, Ptr + 3)
            THI = A
            FileGet(ifc, A, Ptr + 4)
            TF = A
            FileGet(ifc, A, Ptr + 5)
            TB = A
            FileGet(ifc, A, Ptr + 6)
            TC = A
            FileGet(ifc, A, Ptr + 7)
            PC = A
            FileGet(ifc, A, Ptr + 8)
            VC = A
            FileGet(ifc, A, Ptr + 10)
            DPM = A
            ' Dipole moments below 0.01 are stored as exactly zero.
            If DPM < 0.01 Then
                DPM = 0
            End If
            FileClose(ifc)
            'READ LIQUID DENSITY PARAMETERS
            FileOpen(ifc, "CP2.DTR", OpenMode.Random, , , 4)
            ' This table and the ten that follow share one layout: eleven records per compound,
            ' read into elements 1 to 11 of the target array. For IR = 2, records 12 to 22 are
            ' read.
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                LRHS(I) = A
            Next I
            FileClose(ifc)
            'READ CONSTANTS FOR CP EQUATION
            FileOpen(ifc, "CP3.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                LCPS(I) = A
            Next I
            FileClose(ifc)
            'READ CONSTANTS FOR MU EQUATION
            FileOpen(ifc, "CP5.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                LMUS(I) = A
            Next I
            FileClose(ifc)
            'READ CONSTANTS FOR k EQUATION
            FileOpen(ifc, "CP4.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                LKS(I) = A
            Next I
            FileClose(ifc)
            'READ PROPERTY VAPOR PRESSURE PARAMETERS
            FileOpen(ifc, "CP7.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                PVPS(I) = A
            Next I
            FileClose(ifc)
            'READ CONSTANTS FOR VISCOSITY EQUATION
            FileOpen(ifc, "CP30.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                VMUS(I) = A
            Next I
            FileClose(ifc)
            'READ CONSTANTS FOR CONDUCTIVITY EQUATION
            FileOpen(ifc, "CP31.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                VKS(I) = A
            Next I
            FileClose(ifc)
            'READ PARAMETERS FOR CP0 EQUATION
            FileOpen(ifc, "CP8A.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                CP0S(I) = A
            Next I
            FileClose(ifc)
            'READ PARAMETERS FOR H0  EQUATION
            FileOpen(ifc, "CP8B.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                H0S(I) = A
            Next I
            FileClose(ifc)
            'READ PARAMETERS FOR S0  EQUATION
            FileOpen(ifc, "CP8C.DTR", OpenMode.Random, , , 4)
            Ptr = 11 * (IR - 1)
            For I = 1 To 11
                FileGet(ifc, A, Ptr + I)
                S0S(I) = A
            Next I
            FileClose(ifc)
            'READ ZEROS PARAMETERS FOR COMPOUND (IF APPLICABLE)
            If ICAT <= 13 Then
                FileOpen(ifc, "ZERO.DTR", OpenMode.Random, , , 4)
                Ptr = 6 * (IR - 1)
                FileGet(ifc, TZERO, Ptr + 1)
                FileGet(ifc, PZERO, Ptr + 2)
                FileGet(ifc, H0ZERO, Ptr + 3)
                FileGet(ifc, S0ZERO, Ptr + 4)
                FileGet(ifc, DHZERO, Ptr + 5)
                FileGet(ifc, DSZERO, Ptr + 6)
                FileClose(ifc)
            End If
            'CALCULATE REDUCED TEMPERATURE AT TLO
            R0 = 8314.39
            ' Dividing R0 by the molar mass gives a gas constant per unit mass.
            R = R0 / MW
            ' DTREF is a tenth of the tabulated range; TLO 200 and THI 700 give 50.
            DTREF = (THI - TLO) / 10
            'LOCATE TABLE NUMBERS FOR ES2 AND ES3 BY CALCULATING TO FOR T=0.7*TC
            T = 0.7 * TC
            PSatCalc()
            ' -0.434294 is -1/ln 10, so OM is minus the base-10 log of PSat/PC at 0.7 TC, less 1.
            ' A ratio of 0.1 gives OM = 0.
            OM = -0.434294 * Log(PSat / PC) - 1
            'LOCATE TABLE NUMBER FOR ES1 BY SETTING TO AT T=0.8*TC
            T = 0.8 * TC
            TLiqGrid()
            ' LRHCalc gives LRH at 0.8 TC, and its reciprocal LV feeds VR, a dimensionless group
            ' that enters Yfact.
            LRHCalc()
            LV = 1 / LRH
            VR = PC * LV * MW / (R0 * TC)
            If Math.Abs(OM) > 0.344 Then
                Yfact = 6.68 - 4.15 * OM + 2.8 * OM * OM - 50 * VR
            Else
                Yfact = 5.973 - 2.464 * OM - 45.05 * VR
            End If
            ' When JPL2 is 0 there are two weights summing to one and ES3 is zero. Any other value
            ' adds Yfact as ES3 and takes its share out of ES2, so ES1 + ES2 + ES3 still equals 1.
            Select Case JPL2
                Case 0
                    ES2 = OM / OMR
                    ES1 = 1 - ES2
                    ES3 = 0
                Case Else
                    ES3 = Yfact
                    ES2 = OM / OMR - Yfact * OMW / OMR
                    ES1 = 1 - ES2 - ES3
            End Select
            ' The TC, PC, VC and ZC copies ending in VMU and VK start as the compound's own
            ' critical values and are overwritten only for category 16 below.
            ZC = PC * VC * MW / (R0 * TC)
            TCVMU = TC
            PCVMU = PC
            VCVMU = VC
            ZCVMU = ZC
            TCVK = TC
            PCVK = PC
            VCVK = VC
            ZCVK = ZC
            'READ ZERO POINT HEAT OF FORMATION CONSTANTS
            If ICAT >= 16 Then ZEROPOINT()
            ' For categories below 14 and category 17, TVMAX is 1300 unless TC is higher, and PMAX
            ' is 20 PC. PMIN stays 100 unless TLO is below TC and the saturation pressure there is
            ' lower; a PSat of 40 gives PMIN 40.
            If ICAT < 14 Or ICAT = 17 Then
                TVMAX = 1300
                TLMAX = TC
                If TLMAX > TVMAX Then
                    TVMAX = TLMAX
                End If
                PMAX = 20 * PC
                TMIN = TLO
                T = TLO
                PMIN = 100
                If T < TC Then
                    PSatCalc()
                    PMIN = PSat
                End If
                If PMIN > 100 Then
                    PMIN = 100
                End If
            End If
            ' Categories 14 and 15 get only a temperature range, and their pressure limits are
            ' left untouched.
            If ICAT = 14 Or ICAT = 15 Then
                TMAX = THI
                TMIN = TLO
            End If
            ' Same limits as above, except TLMAX comes from THI rather than TC.
            If ICAT = 16 Then
                TVMAX = 1300
                TLMAX = THI
                If TVMAX < TLMAX Then
                    TVMAX = TLMAX
                End If
                PMAX = 20 * PC
                TMIN = TLO
                T = TLO
                PMIN = 100
                If T < TC Then
                    PSatCalc()
                    PMIN = PSat
                End If
                If PMIN > 100 Then
                    PMIN = 100
                End If
            End If
            'READ PSEUDO-CRITICAL PROPERTIES FOR HYDROCARBON MIXTURES
            If ICAT = 16 Then
                FileOpen(ifc, "CP21.DTR", OpenMode.Random, , , 4)
                ' CP21 holds twenty records per entry, counted from IC16, so IR must exceed IC16.
                ' IR = IC16 + 2 gives Ptr 20 and reads records 25 to 32.
                Ptr = (IR - IC16 - 1) * 20
                FileGet(ifc, TCVMU, Ptr + 5)
                FileGet(ifc, PCVMU, Ptr + 6)
                FileGet(ifc, VCVMU, Ptr + 7)
                FileGet(ifc, ZCVMU, Ptr + 8)
                FileGet(ifc, TCVK, Ptr + 9)
                FileGet(ifc, PCVK, Ptr + 10)
                FileGet(ifc, VCVK, Ptr + 11)
                FileGet(ifc, ZCVK, Ptr + 12)
                FileClose(ifc)
            End If
        End If
    End Sub
    ''' <summary>
    ''' JST is read but never tested, so this load runs whatever the stability flag. From CP1 it
    ''' takes only TLO, THI and TC.
    ''' </summary>
    Private Sub PropRead2()
        Dim I As Short
        Dim Ptr As Short
        Dim ifc As Integer
        'READ THE GDATA FILE
        ifc = FreeFile()
        FileOpen(ifc, "CP0.DTR", OpenMode.Random, , , 2)
        Ptr = 6 * (IR - 1)
        FileGet(ifc, JLST, Ptr + 4)
        FileGet(ifc, JST, Ptr + 5)
        FileClose(ifc)
        'DATA FROM CP1.DAT (CRITICAL PROPERTIES)
        FileOpen(ifc, "CP1.DTR", OpenMode.Random, , , 4)
        Ptr = 13 * (IR - 1)
        FileGet(ifc, A, Ptr + 2)
        TLO = A
        FileGet(ifc, A, Ptr + 3)
        THI = A
        FileGet(ifc, A, Ptr + 6)
        TC = A
        FileClose(ifc)
        'READ LIQUID DENSITY PARAMETERS (CP2.DAT)
        FileOpen(ifc, "CP2.DTR", OpenMode.Random, , , 4)
        Ptr = 11 * (IR - 1)
        For I = 1 To 11
            FileGet(ifc, A, Ptr + I)
            LRHS(I) = A
        Next
        FileClose(ifc)
        'READ CP PARAMETERS (CP3.DAT)
        FileOpen(ifc, "CP3.DTR", OpenMode.Random, , , 4)
        Ptr = 11 * (IR - 1)
        For I = 1 To 11
            FileGet(ifc, A, Ptr + I)
            LCPS(I) = A
        Next
        FileClose(ifc)
        'READ VISCOSITY PARAMETERS
        FileOpen(ifc, "CP5.DTR", OpenMode.Random, , , 4)
        Ptr = 11 * (IR - 1)
        For I = 1 To 11
            FileGet(ifc, A, Ptr + I)
            LMUS(I) = A
        Next
        FileClose(ifc)
        'READ CONDUCTIVITY PARAMETERS
        FileOpen(ifc, "CP4.DTR", OpenMode.Random, , , 4)
        Ptr = 11 * (IR - 1)
        For I = 1 To 11
            FileGet(ifc, A, Ptr + I)
            LKS(I) = A
        Next
        FileClose(ifc)
        'READ HEAT OF FORMATION CONSTANTS
        FileOpen(ifc, "CP9.DTR", OpenMode.Random, , , 4)
        Ptr = 11 * (IR - 1)
        For I = 1 To 11
            FileGet(ifc, A, Ptr + I)
            LHS(I) = A
        Next
        ' The first heat-of-formation coefficient is forced to zero whatever the file holds; the
        ' entropy set below is treated the same way.
        LHS(1) = 0
        FileClose(ifc)
        'READ S0 VALUES FROM CP10
        FileOpen(ifc, "CP10.DTR", OpenMode.Random, , , 4)
        Ptr = 11 * (IR - 1)
        For I = 1 To 11
            FileGet(ifc, A, Ptr + I)
            LSS(I) = A
        Next
        LSS(1) = 0
        FileClose(ifc)
        R0 = 8314.39
        'CALCULATE REDUCED TEMPERATRE SPACING REQUIRED FOR TLO
        DTREF = (THI - TLO) / 10
        ' The limits come straight from the tabulated range, and no pressure limits are derived
        ' here.
        TMAX = THI
        TMIN = TLO
        TLMAX = THI
    End Sub
    ''' <summary>
    ''' After TLiqGrid runs for the current T, LPS blends four PVPS entries picked by IG1 to IG4
    ''' with weights G1 to G4. LPS is ln(PSat/PC), so an LPS of 0 gives PSat equal to PC.
    ''' </summary>
    Private Sub PSatCalc()
        TLiqGrid()
        LPS = PVPS(IG1) * G1 + PVPS(IG2) * G2 + PVPS(IG3) * G3 + PVPS(IG4) * G4
        PSat = PC * Exp(LPS)
    End Sub
    Private Sub Revisions()
    End Sub
#End Region
End Module
