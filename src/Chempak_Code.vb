' Fills the module-level state that the rest of Chempak reads, so SETUP must run before any code
' that uses these globals. First it assigns fixed constants and array-size values. It then reads
' CPUC.DTR strictly in order: each group of coefficients comes after a header value, which is read
' into XZ and overwritten by the next one. It derives a few arrays from those coefficients and
' closes the file. Finally it loads 24 tables of 50 by 35 from binary files (VZ, LV, LDH, LDS,
' VDH, VDS, VDCP and VDCV, each in versions 1 to 3), all with the same record layout.
Partial Module Chempak


    ''' <summary>
    ''' All file names are relative, so they resolve against the process's current directory. A
    ''' missing or short file raises an exception out of SETUP, and any globals assigned before that
    ''' point keep their new values.
    ''' </summary>
    Public Sub SETUP()
        ' FreeFile is called once, and the same number serves every file, because each file is
        ' closed before the next one is opened.
        Dim FileNum As Integer
        Dim K As Int16
        Dim L As Int16
        ' open input file and read data
        FileNum = FreeFile()
        'mathematical constants
        PI = 3.1415927
        ' Standard gravity in metres per second squared.
        G = 9.80665

        'const used by array sizes and other things.
        Num = 800
        ' IC161 and IC162 are derived from IC16, giving 1001 and 1500, so changing IC16 moves both
        ' of them.
        JNUM = 665
        IC16 = 1000
        IC161 = IC16 + 1
        IC162 = IC16 + 500

        JSAT2 = 1
        JSAT = 1
        'Used in old program to set Ltab and VLtab (both large) -
        JPH = 1
        MaxMixComponents = 100
        ' These match the 35 PTAB entries and 50 TTAB entries read below and the 50 by 35 shape of
        ' the tables. Both are set again before the table loads.
        JNP = 35
        JNT = 50


        ' OMR is used only below, to blend the LKA and LKB coefficients into LKC.
        OMR = 0.3978
        OMW = 0.344


        ' Input reads delimited values one after another, so each call must match the file's
        ' layout exactly. Adding, dropping or reordering a read shifts every value after it into
        ' the wrong variable.
        FileOpen(FileNum, "CPUC.DTR", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Input(FileNum, XZ)
        Input(FileNum, B1(1))
        Input(FileNum, B1(2))
        Input(FileNum, B2(1))
        Input(FileNum, B2(2))
        Input(FileNum, B3(1))
        Input(FileNum, B3(2))
        Input(FileNum, B4(1))
        Input(FileNum, B4(2))
        Input(FileNum, C1S(1))
        Input(FileNum, C1S(2))
        Input(FileNum, C2S(1))
        Input(FileNum, C2S(2))
        Input(FileNum, C3S(1))
        Input(FileNum, C3S(2))
        Input(FileNum, C4S(1))
        Input(FileNum, C4S(2))
        Input(FileNum, D1S(1))
        Input(FileNum, D1S(2))
        Input(FileNum, D2S(1))
        Input(FileNum, D2S(2))
        Input(FileNum, BETA(1))
        Input(FileNum, BETA(2))
        Input(FileNum, GAMMA(1))
        Input(FileNum, GAMMA(2))

        Input(FileNum, XZ)
        Input(FileNum, RRW)
        Input(FileNum, EW)
        Input(FileNum, PCW)
        Input(FileNum, RCW)
        Input(FileNum, TDW)
        Input(FileNum, RDW)
        Input(FileNum, TQW)


        Input(FileNum, XZ)
        ' Exactly 8 values follow this header, so the loop count is tied to the file content.
        For K = 1 To 8
            Input(FileNum, CW(K))
        Next K

        Input(FileNum, XZ)
        ' Rows are read one at a time, with L changing fastest, so the file holds 10 groups of 7
        ' values for AW(K,1..7).
        For K = 1 To 10
            For L = 1 To 7
                Input(FileNum, AW(K, L))
            Next L
        Next K

        Input(FileNum, XZ)
        For K = 1 To 8
            Input(FileNum, FFW(K))
        Next K

        Input(FileNum, XZ)
        For K = 1 To 50
            Input(FileNum, TTAB(K))
        Next K

        Input(FileNum, XZ)
        For K = 1 To 35
            Input(FileNum, PTAB(K))
        Next K

        Input(FileNum, XZ)
        For K = 1 To 22
            Input(FileNum, TRSAT(K))
        Next K

        ' There are three blocks, each with its own header. Within a block the 22 points alternate
        ' between a VLSATS value and a ZVSATS value.
        For L = 1 To 3
            Input(FileNum, XZ)
            For K = 1 To 22
                Input(FileNum, VLSATS(L, K))
                Input(FileNum, ZVSATS(L, K))
            Next K
        Next L

        Input(FileNum, XZ)
        Input(FileNum, LKA0)
        Input(FileNum, LKA1)
        Input(FileNum, LKA2)
        Input(FileNum, LKA3)
        Input(FileNum, LKB0)
        Input(FileNum, LKB1)
        Input(FileNum, LKB2)
        Input(FileNum, LKB3)


        ' The LM arrays sit under one header (5, 5 and 8 values), and the LR arrays under the next
        ' (4, 3 and 2 values).
        Input(FileNum, XZ)
        For K = 1 To 5
            Input(FileNum, LMAS(K))
        Next K
        For K = 1 To 5
            Input(FileNum, LMBS(K))
        Next K
        For K = 1 To 8
            Input(FileNum, LMCS(K))
        Next K
        Input(FileNum, XZ)
        For K = 1 To 4
            Input(FileNum, LRBS(K))
        Next K
        For K = 1 To 3
            Input(FileNum, LRB5S(K))
        Next K
        For K = 1 To 2
            Input(FileNum, LRCS(K))
        Next K
        ' These five EH arrays (4, 4, 9, 7 and 4 values) share a single header, so their counts
        ' must add up to 28 values in the file.
        Input(FileNum, XZ)
        For K = 1 To 4
            Input(FileNum, EHTHS(K))
        Next K
        For K = 1 To 4
            Input(FileNum, EHPHS(K))
        Next K
        For K = 1 To 9
            Input(FileNum, EHC(K))
        Next K
        For K = 1 To 7
            Input(FileNum, EHA(K))
        Next K
        For K = 1 To 4
            Input(FileNum, EHB(K))
        Next K

        ' Scalar values (NLP, NHP, MHP, PHP, QHP) are interleaved between the coefficient pairs,
        ' so they cannot be moved to the end of the read sequence.
        Input(FileNum, XZ)
        For K = 1 To 7
            Input(FileNum, ALP(K))
        Next K
        Input(FileNum, NLP)
        For K = 1 To 2
            Input(FileNum, AHPS(K))
        Next K
        Input(FileNum, NHP)
        For K = 1 To 2
            Input(FileNum, BHPS(K))
        Next K
        For K = 1 To 2
            Input(FileNum, CHPS(K))
        Next K
        Input(FileNum, MHP)
        For K = 1 To 2
            Input(FileNum, DHPS(K))
        Next K
        Input(FileNum, PHP)
        For K = 1 To 2
            Input(FileNum, FHPS(K))
        Next K
        Input(FileNum, QHP)


        ' These low-index seed entries are fixed in code and not read from any file. Other entries
        ' of these arrays are not assigned here.
        RQW(1) = 1
        RPW(1, 1) = 1
        RPW(1, 2) = 1
        TPW(1) = 1
        YW(1) = 1
        YW1(1) = 0
        YW1(2) = 1
        YW2(1) = 0
        YW2(2) = 0
        YW2(3) = 2


        ' Only rows 3 to 8 are filled, and rows 1, 2, 9 and 10 stay untouched. D7W = (K-1)*AW and
        ' D8W = (K-1)(K-2)*AW. For example, K=4 gives D7W = 3*AW(4,L) and D8W = 6*AW(4,L).
        For K = 3 To 8
            For L = 1 To 7
                D7W(K, L) = (K - 1) * AW(K, L)
                D8W(K, L) = (K - 2) * D7W(K, L)
            Next L
        Next K

        ' This depends on TQW read above. For example, TQW = 2 gives TCW = 500.
        TCW = 1000 / TQW

        ' Each LKC term is LKA plus OMR times LKB. For example, LKA0 = 1 and LKB0 = 2 give 1 +
        ' 0.3978*2 = 1.7956.
        LKC0 = LKA0 + OMR * LKB0
        LKC1 = LKA1 + OMR * LKB1
        LKC2 = LKA2 + OMR * LKB2
        LKC3 = LKA3 + OMR * LKB3

        ' The text file must be closed here, because FileNum is reused for the random-access files
        ' that follow.
        FileClose(FileNum)


        ' setup some common variables
        JNP = 35
        JNT = 50

        ' Opened in Random mode with 4-byte records. FileGet reads one record per call into A,
        ' which is then copied into the table cell.
        FileOpen(FileNum, "VZ1.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ' Records are 1-based and stored row by row: row K, column L is record 35*(K-1)+L.
                ' For example, K=2 and L=3 give record 38, and the last cell (50,35) is record
                ' 1750.
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VZ1(K, L) = A
            Next
        Next
        FileClose(FileNum)

        ' This block and every later one repeat the same layout and loop, differing only in the
        ' file name and target array. A file with a different shape or record size would be read
        ' into the wrong cells.
        FileOpen(FileNum, "VZ2.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VZ2(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VZ3.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VZ3(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "LV1.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LV1(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "LV2.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LV2(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "LV3.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LV3(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "LDH1.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LDH1(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "LDH2.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LDH2(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "LDH3.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LDH3(K, L) = A
            Next
        Next
        FileClose(FileNum)


        FileOpen(FileNum, "LDS1.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LDS1(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "LDS2.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LDS2(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "LDS3.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                LDS3(K, L) = A
            Next
        Next
        FileClose(FileNum)

        ' From here on the VDH, VDS, VDCP and VDCV tables are loaded, in versions 1 to 3 each,
        ' with the same record formula.
        FileOpen(FileNum, "VDH1.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDH1(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDH2.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDH2(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDH3.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDH3(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDS1.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDS1(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDS2.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDS2(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDS3.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDS3(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDCP1.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDCP1(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDCP2.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDCP2(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDCP3.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDCP3(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDCV1.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDCV1(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDCV2.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDCV2(K, L) = A
            Next
        Next
        FileClose(FileNum)

        FileOpen(FileNum, "VDCV3.DTR", OpenMode.Random, OpenAccess.Default, OpenShare.Default, 4)
        For K = 1 To JNT
            For L = 1 To JNP
                ILC = JNP * (K - 1) + L
                FileGet(FileNum, A, ILC)
                VDCV3(K, L) = A
            Next
        Next
        ' SETUP returns nothing; all of its results live only in the module-level variables it
        ' assigned.
        FileClose(FileNum)


    End Sub


End Module
