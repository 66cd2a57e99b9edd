' Builds mixture property tables from the data of single components. FmxControl checks the inputs,
' normalizes the fractions into the PER row picked by JMIXUNIT, and then calls FmxCalc. The code
' depends on a fixed order: FmxMixArrayDef sizes the per-component arrays to JMIXMAX,
' FmxCompPropReadDisk fills them from PropRead, and FmxCalcVapPropCalc then combines them into
' 11-point mixture tables using the PER(2, ...) weights. FmxCalcYfactCalc reads MXLRHF.
' FmxPerTotalize keeps both PER rows normalized and consistent with each other. All of these
' routines share state through module-level globals.
Partial Module Chempak

#Region "ReadOnly"

#End Region

#Region "Global Variables"

#Region "Other Subroutines"

#End Region

    ''' <summary>
    ''' Computes pseudocritical constants and a Wilke-type mixing of the viscosity and conductivity
    ''' tables for each of the 11 table points. It also forms weighted averages of vapour pressure,
    ''' CP0, H0 and S0. It expects MW, R0 and OM to be set already.
    ''' </summary>
    Private Sub FmxCalcVapPropCalc()

        'Estimate viscosity propeties, TCVMU,VCVMU and PCVMU

        Dim I, J, K As Short

        Sum1 = 0.0
        Sum2 = 0.0
        Sum3 = 0.0

        For I = 1 To JMIXMAX
            Sum1 = Sum1 + (PER(2, I) * TCMIX(I))
            Sum2 = Sum2 + (PER(2, I) * ZCMIX(I))
            Sum3 = Sum3 + (PER(2, I) * VCMIX(I) * MWMIX(I))
        Next I

        TCVMU = Sum1
        ZCVMU = Sum2
        VCVMU = Sum3
        ' Critical pressure comes from Z*R0*T/V, using the volume before it is divided by MW on
        ' the next line.
        PCVMU = R0 * ZCVMU * TCVMU / VCVMU
        VCVMU = VCVMU / MW

        ' Phi is cleared over 0..11 for each table point, so it must be at least 12 by 12. Every
        ' MVMU and MWMIX value must be non-zero.
        For K = 1 To 11
            For J = 0 To 11
                For I = 0 To 11
                    Phi(I, J) = 0.0
                Next I
            Next J

            For I = 1 To JMIXMAX
                For J = 1 To JMIXMAX
                    Dum1 = 1.0 + (CommonNumbers.Sqrt(MVMU(I, K) / MVMU(J, K)) * ((MWMIX(J) / MWMIX(I)) ^ 0.25))
                    Dum2 = (8.0F * (1.0F + (MWMIX(I) / MWMIX(J))))
                    Phi(I, J) = (Dum1 * Dum1) / CommonNumbers.Sqrt(Dum2)
                Next J
            Next I

            MXVMUF(K) = 0.0
            For I = 1 To JMIXMAX
                Sum = 0
                For J = 1 To JMIXMAX
                    Sum = Sum + PER(2, J) * Phi(I, J)
                Next J

                ' Worked example: two components with equal viscosity and equal MW give Phi =
                ' (1+1)^2/sqrt(16) = 1. Sum then equals the total weight of 1, so the mixture
                ' value equals the component value.
                MXVMUF(K) = MXVMUF(K) + PER(2, I) * MVMU(I, K) / Sum
            Next I
        Next K

        Sum1 = 0.0
        Sum2 = 0.0

        ' Each pair volume is the cube of the sum of the cube roots, so dividing by 8 averages the
        ' volumes. TC is averaged with the geometric-mean pair temperature, weighted by pair
        ' volume.
        For I = 1 To JMIXMAX
            For J = 1 To JMIXMAX
                Dum1 = CommonNumbers.Sqrt(TCMIX(I) * TCMIX(J))
                Dum2 = (VCMIX(I) * MWMIX(I)) ^ 0.3333 + (VCMIX(J) * MWMIX(J)) ^ 0.3333
                Dum3 = Dum2 ^ 3
                Dum4 = PER(2, I) * PER(2, J)
                Sum1 = Sum1 + (Dum1 * Dum3 * Dum4)
                Sum2 = Sum2 + (Dum4 * Dum3)
            Next J
        Next I

        VCVK = Sum2 / 8.0F
        TCVK = Sum1 / Sum2
        ' ZC for conductivity comes from a linear correlation in OM, not from the component ZC
        ' values.
        ZCVK = 0.2905 - 0.085 * OM
        PCVK = R0 * ZCVK * TCVK / VCVK
        VCVK = VCVK / MW

        ' Phi is rebuilt from the viscosities MVMU, while the averaged property is MVK.
        For K = 1 To 11
            For J = 0 To 11
                For I = 0 To 11
                    Phi(I, J) = 0.0
                Next I
            Next J

            For I = 1 To JMIXMAX
                For J = 1 To JMIXMAX
                    Dum1 = 1.0 + CommonNumbers.Sqrt(MVMU(I, K) / MVMU(J, K)) * ((MWMIX(J) / MWMIX(I)) ^ 0.25)
                    Dum2 = 8.0F * (1.0F + (MWMIX(I) / MWMIX(J)))
                    Phi(I, J) = Dum1 * Dum1 / CommonNumbers.Sqrt(Dum2)
                Next J
            Next I

            MXVKF(K) = 0.0
            For I = 1 To JMIXMAX
                Sum = 0
                For J = 1 To JMIXMAX
                    Sum = Sum + PER(2, J) * Phi(I, J)
                Next J

                MXVKF(K) = MXVKF(K) + PER(2, I) * MVK(I, K) / Sum
            Next I
        Next K

        For J = 1 To 11
            Sum = 0.0

            For I = 1 To JMIXMAX
                Sum = Sum + PER(2, I) * MPVP(I, J)
            Next I

            MXPVPF(J) = Sum
        Next J

        ' CP0, H0 and S0 are weighted by weight times component MW and then divided by the mixture
        ' MW.
        For K = 1 To 11
            Sum = 0.0

            For I = 1 To JMIXMAX
                Sum = Sum + MCP0(I, K) * PER(2, I) * MWMIX(I)
            Next I

            MXCP0F(K) = Sum / MW
        Next K

        For K = 1 To 11
            Sum = 0.0

            For I = 1 To JMIXMAX
                Sum = Sum + MH0(I, K) * PER(2, I) * MWMIX(I)
            Next I

            MXH0F(K) = Sum / MW
        Next K

        For K = 1 To 11
            Sum = 0.0

            For I = 1 To JMIXMAX
                Sum = Sum + MS0(I, K) * PER(2, I) * MWMIX(I)
            Next I

            MXS0F(K) = Sum / MW
        Next K

    End Sub

    ''' <summary>
    ''' Takes liquid density from the 11-point MXLRHF table at T = 0.8*TC with cubic interpolation,
    ''' then computes Yfact from OM and the reduced volume. It needs TC, TLO, THI, PC, MW and OM to
    ''' be set.
    ''' </summary>
    Private Sub FmxCalcYfactCalc()

        T = 0.8 * TC
        DTREF = (THI - TLO) / 10.0F

        ' Dum is a 1-based fractional table index. For example, TLO=200, THI=400 and TC=300 give
        ' T=240, DTREF=20 and Dum=3.
        Dum = 1.0F + ((T - TLO) / DTREF)
        IG2 = Int(Dum)

        ' Out of range temperatures are handled in SUBROUTINE LININT
        ' but for cubic spline it is important to keep the indexes
        ' reasonable

        If IG2 > 9 Then IG2 = 9
        ' Clamping IG2 to 2..9 keeps IG1 at 1 or more and IG4 at 11 or less.
        If IG2 < 2 Then IG2 = 2
        Del = Dum - IG2
        IG1 = IG2 - 1
        IG3 = IG2 + 1
        IG4 = IG3 + 1

        Del2 = Del * Del
        Del3 = Del2 * Del
        ' The weights add up to 1. At Del=0 they are G2=1 and the others 0, so LRH is exactly
        ' MXLRHF(IG2).
        G1 = ((-2.0F * Del) + (3.0F * Del2) - (Del3)) / 6.0F
        G2 = (6.0F - (3.0F * Del) - (6.0F * Del2) + (3.0F * Del3)) / 6.0F
        G3 = ((6.0F * Del) + (3.0F * Del2) - (3.0F * Del3)) / 6.0F
        G4 = ((Del3) - Del) / 6.0F
        LRH = (MXLRHF(IG1) * G1) + (MXLRHF(IG2) * G2)
        LRH = LRH + (MXLRHF(IG3) * G3) + (MXLRHF(IG4) * G4)
        LV = 1.0F / LRH
        ' LV is the reciprocal of density. VR is the volume made dimensionless with PC, TC and R0.
        VR = PC * MW * LV / (R0 * TC)

        ' OMW is the OM threshold that picks which Yfact correlation is used.
        If OM > OMW Then
            Yfact = 6.68 - (4.15 * OM) + (2.8 * OM * OM) - (50.0F * VR)
        Else
            Yfact = 5.973 - (2.464 * OM) - (45.05 * VR)
        End If

    End Sub

    ''' <summary>
    ''' Marks the mixture slot IRMIX as free. It writes a name into CP18.DTR and zeroes its index
    ''' fields in CP0.DTR.
    ''' </summary>
    Private Sub FmxClearData()

        Dim IRT As Short, F As Integer

        F = FreeFile()
        FileOpen(F, "CP18.DTR", OpenMode.Random, , , 40)

        IRT = IRMIX - 1
        ' Each mixture takes 5 records of 40 bytes. For IRMIX=3, the name goes to record 12.
        IRT = 5 * IRT
        MXNAME = "not in use"
        ' Padding to 40 characters fills the whole record. The True argument writes the string at
        ' fixed length, with no length prefix.
        A40 = MXNAME & "".PadLeft(40 - MXNAME.Length)

        FilePut(F, A40, IRT + 2, True)
        FileClose(F)

        FileOpen(F, "CP0.DTR", OpenMode.Random, , , 2)

        IRT = IRMIX - 1
        ' CP0.DTR uses 6 records of 2 bytes per mixture. For IRMIX=3, the fields go to records 13
        ' to 17.
        IRT = 6 * IRT
        JCT = 0
        JPL = 0
        JPL2 = 0
        JLST = 0
        JST = 0
        FilePut(F, JCT, IRT + 1)
        FilePut(F, JPL, IRT + 2)
        FilePut(F, JPL2, IRT + 3)
        FilePut(F, JLST, IRT + 4)
        FilePut(F, JST, IRT + 5)
        FileClose(F)

    End Sub

    Private Sub FmxCompPropReadDisk()

        Dim I, J As Short

        For I = 1 To JMIXMAX

            IR = IRS(I)
            PropRead()

            MWMIX(I) = MW
            TLOMIX(I) = TLO
            THIMIX(I) = THI
            TCMIX(I) = TC
            PCMIX(I) = PC
            VCMIX(I) = VC
            OMMIX(I) = OM
            ZCMIX(I) = ZC

            JCTMIX(I) = JCT
            JPLMIX(I) = JPL
            JPL2MIX(I) = JPL2

            YFACTMIX(I) = Yfact

            For J = 1 To 11
                MLCP(I, J) = LCPS(J)
                MLMU(I, J) = LMUS(J)
                MLRH(I, J) = LRHS(J)
                MLK(I, J) = LKS(J)
                MVK(I, J) = VKS(J)
                MVMU(I, J) = VMUS(J)
                MPVP(I, J) = PVPS(J)
                MCP0(I, J) = CP0S(J)
                MH0(I, J) = H0S(J)
                MS0(I, J) = S0S(J)
            Next J

        Next I

        ' Replaces the values left over from the last component read with 999.0.
        TB = 999.0
        TF = 999.0

    End Sub

    ''' <summary>
    ''' Checks the mixture inputs. Later failing checks overwrite the error code from earlier ones,
    ''' so the last failure is the one reported. Codes are 1 for no components, 2 for a record
    ''' outside 1..1500 or inside 601..799, 4 for a negative or all-zero composition, 5 for a bad
    ''' unit and 6 for a bad mixture record.
    ''' </summary>
    Private Sub FmxControl()

        Dim I As Short

        JMIXERR = 0
        If JMIXMAX < 1 Then JMIXERR = 1

        For I = 1 To JMIXMAX
            If IRS(I) < 1 Or IRS(I) > 1500 Then
                JMIXERR = 2
            End If

            If IRS(I) > 600 And IRS(I) < 800 Then
                JMIXERR = 2
            End If
        Next I

        For I = 1 To JMIXMAX
            If PERMIX(I) < 0.0 Then JMIXERR = 4
        Next I

        If JMIXUNIT < 1 Or JMIXUNIT > 2 Then JMIXERR = 5

        If JDBM = 1 Then
            If IRMIX < IC161 Or IRMIX > IC162 Then JMIXERR = 6
        Else
            If IRFMX < 1 Or IRFMX > IRFMXMAX Then JMIXERR = 6
        End If

        ' The subroutine will return to the executive program
        ' if a fatal error has been detected.

        If JMIXERR > 0 Then Exit Sub

        ' NORMALIZE THE MOLAR COMPOSITION

        Sum = 0.0
        For I = 1 To JMIXMAX
            Sum = Sum + PERMIX(I)
        Next I

        ' A total of zero would make the division below fail, so it is reported as error 4.
        If Sum = 0.0 Then
            JMIXERR = 4
            Exit Sub
        End If

        For I = 1 To JMIXMAX
            ' For example, values of 30 and 70 become 0.3 and 0.7.
            PERMIX(I) = PERMIX(I) / Sum
        Next I

        ' SAVE THE NORMALIZED COMPOSITION OF MIXTURE

        For I = 1 To JMIXMAX
            ' Only the row picked by JMIXUNIT is written. The other row keeps its earlier
            ' contents.
            PER(JMIXUNIT, I) = PERMIX(I)
        Next I

        MXNAME = "temporary mixture"

        FmxCalc()

    End Sub

    ''' <summary>
    ''' ReDim throws away the existing contents. Indexes 1..JMIXMAX are used. The code reads columns
    ''' 1 to 11, so MaxMixComponents must be at least 11.
    ''' </summary>
    Private Sub FmxMixArrayDef() 'ClearArrayCommonBlock

        ReDim IRS(JMIXMAX)
        ReDim PER(2, JMIXMAX)
        ReDim PERMIX(JMIXMAX)
        ReDim MWMIX(JMIXMAX)
        ReDim TLOMIX(JMIXMAX)
        ReDim THIMIX(JMIXMAX)
        ReDim TCMIX(JMIXMAX)
        ReDim PCMIX(JMIXMAX)
        ReDim VCMIX(JMIXMAX)
        ReDim OMMIX(JMIXMAX)
        ReDim ZCMIX(JMIXMAX)
        ReDim JCTMIX(JMIXMAX)
        ReDim JPLMIX(JMIXMAX)
        ReDim JPL2MIX(JMIXMAX)
        ReDim YFACTMIX(JMIXMAX)

        ReDim MLCP(JMIXMAX, MaxMixComponents)
        ReDim MLMU(JMIXMAX, MaxMixComponents)
        ReDim MLTH(JMIXMAX, MaxMixComponents)
        ReDim MLK(JMIXMAX, MaxMixComponents)
        ReDim MPVP(JMIXMAX, MaxMixComponents)
        ReDim MCP0(JMIXMAX, MaxMixComponents)
        ReDim MH0(JMIXMAX, MaxMixComponents)
        ReDim MS0(JMIXMAX, MaxMixComponents)
        ReDim MLRH(JMIXMAX, MaxMixComponents) 'end of common block

        ReDim THMIX(JMIXMAX)

        ReDim MVK(JMIXMAX, MaxMixComponents)
        ReDim MVMU(JMIXMAX, MaxMixComponents)
    End Sub

    ''' <summary>
    ''' Normalizes the row picked by JMIXUNIT and derives the other row from it. Both rows end up
    ''' with a total of 1, unless the entered total is zero, in which case nothing is changed.
    ''' </summary>
    Private Sub FmxPerTotalize() '"Totalize"

        Dim I As Short

        'PerTotals is initialized and updated here
        Select Case JMIXUNIT
            Case 1 ' molar percentage;  normalize those
                PERTOT(1) = 0.0
                For I = 1 To JMIXMAX
                    PERTOT(1) = PERTOT(1) + PER(1, I)
                Next I

                If PERTOT(1) = 0.0 Then
                    Exit Select
                End If
                For I = 1 To JMIXMAX
                    PER(1, I) = PER(1, I) / PERTOT(1)
                Next I
                PERTOT(1) = 1.0

                'form the massfraction
                For I = 1 To JMIXMAX
                    ' A component with zero MW keeps its earlier PER(2, I) value.
                    If MWMIX(I) <> 0.0 Then
                        PER(2, I) = PER(1, I) / MWMIX(I)
                    End If
                Next I
                PERTOT(2) = 0.0
                For I = 1 To JMIXMAX
                    PERTOT(2) = PERTOT(2) + PER(2, I)
                Next I
                For I = 1 To JMIXMAX
                    PER(2, I) = PER(2, I) / PERTOT(2)
                Next I
                PERTOT(2) = 1.0

            Case 2 ' mass percentage;  normalize as well
                PERTOT(2) = 0.0
                For I = 1 To JMIXMAX
                    PERTOT(2) = PERTOT(2) + PER(2, I)
                Next I

                If PERTOT(2) = 0.0 Then
                    Exit Select
                End If
                For I = 1 To JMIXMAX
                    PER(2, I) = PER(2, I) / PERTOT(2)
                Next I
                PERTOT(2) = 1.0

                'form the molar percentage
                For I = 1 To JMIXMAX
                    ' For example, weights of 0.5 and 0.5 with MWMIX values of 2 and 4 give 1 and
                    ' 2. These normalize to 1/3 and 2/3.
                    PER(1, I) = PER(2, I) * MWMIX(I)
                Next I
                PERTOT(1) = 0.0
                For I = 1 To JMIXMAX
                    PERTOT(1) = PERTOT(1) + PER(1, I)
                Next I

                For I = 1 To JMIXMAX
                    PER(1, I) = PER(1, I) / PERTOT(1)
                Next I
                PERTOT(1) = 1.0

        End Select

    End Sub

#End Region

End Module
