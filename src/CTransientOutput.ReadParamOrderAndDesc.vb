' Reads the description blocks at the front of a transient output file and turns them into lookup
' tables and record offsets used by later reads of result data. A file is either binary, with
' Single values fetched by record number, or ASCII, with lines read in sequence.
' ReadOutputParamOrder walks the parameter-order blocks after the general header and inverts each
' into an array indexed by parameter ID. From those blocks it derives NumPointsPerCalculationStep
' and StartingSumTagRecord. ReadTransWHDesc starts at StartingTransWHDescRecord and builds
' per-pipe and per-junction offsets, summary record counts and StartingStaticRecord. Both use
' shared fields such as OutFileNum, ASCIIFile and the pipe, junction and parameter counts, which
' must be set before the call; in ASCII mode each LineInput moves the shared read position, so
' blocks must be read in the order the file holds them.
Partial Class CTransientOutput

#Region "Private Functions and Subroutines"

    ''' <summary>
    ''' Reads the order blocks one after another: pipe, pipe static, junction, junction static,
    ''' pump, valve, Hex, tank and optional pipe. It then skips four blocks, reads fluid IDs and
    ''' fluid parameter IDs when the file has pure fluids, and reads two cost report blocks.
    ''' NumPointsPerCalculationStep is then the number of values per step. For example, 2 pipes with
    ''' NumParamsPerPipe 4, 3 junctions with NumParamsPerJct 2, and every other product zero give
    ''' 2*4 + 3*2 = 14.
    ''' </summary>
    Private Sub ReadOutputParamOrder()

        'Purpose: Read the order of the accumulated optional output parameters
        'Called by Open3PhaseOutputFile and Open1PhaseOutputFile
        '
        'Modification history:
        '6/21/99 Fixed bug that prevented it from ever correctly reading the Slurry parameters
        '8/9/99  Added code to read in OptCVNum and OptGenJctNum if the file was written with 
        '        those optional variables defined.

        If EXE_Mode = True Then On Error Resume Next

        ' rec is the number of the last binary record consumed. Starting at NumGeneralHeaderLines
        ' makes the first order value record NumGeneralHeaderLines + 1. In ASCII mode rec is still
        ' advanced but is never used for reading.
        Dim rec As Long
        Dim RecVal, k As Integer
        Dim CountRec As Integer

        Dim Col1Str, Col2Str, Col3Str As String
        Dim SPReadVal As Single

        ' Each positive value read is used as an index into these arrays, so it must not exceed
        ' the ReDim bound (172 here, smaller for the later blocks).
        ReDim PipeParamRecOrder(172)
        ReDim PipeParamRecOrderStatic(172)
        CountRec = 0
        rec = NumGeneralHeaderLines
        For k = 1 To NumParamsPerPipe
            If ASCIIFile = False Then
                ' Binary files store every value as a Single; it is turned into text and then into
                ' an integer through CInteger.
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                ' ASCII files hold one value per line, read strictly in file order, so the record
                ' number plays no part here.
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file
            ' A value of zero or less is neither stored nor counted, so that slot in the order
            ' array stays zero.
            If RecVal > 0 Then
                CountRec = CountRec + 1

                ' Inverts position into ID lookup: if the block holds 3, 0, 1, then
                ' PipeParamRecOrder(3) = 1 and PipeParamRecOrder(1) = 3, and CountRec ends at 2.
                PipeParamRecOrder(RecVal) = k
            End If
        Next k

        ' Moves rec past the whole block, including skipped zero entries, so the next block's
        ' binary records line up.
        rec = rec + NumParamsPerPipe
        ' A block with fewer positive entries than its size is logged, but reading continues with
        ' the next block.
        If CountRec <> NumParamsPerPipe Then WriteLog()

        CountRec = 0
        For k = 1 To NumParamsPerPipeStatic
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file
            If RecVal > 0 Then
                CountRec = CountRec + 1
                PipeParamRecOrderStatic(RecVal) = k
            End If
        Next k

        rec = rec + NumParamsPerPipeStatic
        If CountRec <> NumParamsPerPipeStatic Then WriteLog()

        ' Junction arrays are rebuilt here, and each later block reuses the same read, invert and
        ' count pattern with its own bound.
        ReDim JctParamRecOrder(66)
        ReDim JctParamRecOrderStatic(66)

        CountRec = 0

        For k = 1 To NumParamsPerJct    'Modified 6/1/2009 for thermal network modeling
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If

            If RecVal > 0 Then
                CountRec = CountRec + 1
                JctParamRecOrder(RecVal) = k
            End If
        Next k

        rec = rec + NumParamsPerJct  'Modified 6/1/2009 for thermal network modeling

        If CountRec <> NumParamsPerJct Then WriteLog()

        CountRec = 0

        For k = 1 To NumParamsPerJctStatic
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file
            If RecVal > 0 Then
                CountRec = CountRec + 1
                JctParamRecOrderStatic(RecVal) = k
            End If
        Next k

        rec = rec + NumParamsPerJctStatic
        If CountRec <> NumParamsPerJctStatic Then WriteLog()

        ' Pump, valve, Hex, tank and optional pipe blocks follow in this fixed file order;
        ' reordering these loops would misassign every later block.
        ReDim PumpParamRecOrder(47)

        CountRec = 0
        For k = 1 To NumParamsPerPump
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file
            If RecVal > 0 Then
                CountRec = CountRec + 1
                PumpParamRecOrder(RecVal) = k
            End If
        Next k

        rec = rec + NumParamsPerPump
        If CountRec <> NumParamsPerPump Then WriteLog()

        ReDim ValveParamRecOrder(24)

        CountRec = 0
        For k = 1 To NumParamsPerValve
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file
            If RecVal > 0 Then
                CountRec = CountRec + 1
                ValveParamRecOrder(RecVal) = k
            End If
        Next k

        rec = rec + NumParamsPerValve
        If CountRec <> NumParamsPerValve Then WriteLog()

        ReDim HexParamRecOrder(22)

        CountRec = 0
        For k = 1 To NumParamsPerHex
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file
            If RecVal > 0 Then
                CountRec = CountRec + 1
                HexParamRecOrder(RecVal) = k
            End If
        Next k

        rec = rec + NumParamsPerHex
        If CountRec <> NumParamsPerHex Then WriteLog()

        ReDim TankParamRecOrder(14)

        CountRec = 0
        For k = 1 To NumParamsPerTank
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file
            If RecVal > 0 Then
                CountRec = CountRec + 1
                TankParamRecOrder(RecVal) = k
            End If
        Next k

        rec = rec + NumParamsPerTank
        If CountRec <> NumParamsPerTank Then WriteLog()

        ReDim OptPipeParamRecOrder(19)

        CountRec = 0
        For k = 1 To NumParamsPerOptPipe
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file
            If RecVal > 0 Then
                CountRec = CountRec + 1
                OptPipeParamRecOrder(RecVal) = k
            End If
        Next k

        rec = rec + NumParamsPerOptPipe
        If CountRec <> NumParamsPerOptPipe Then WriteLog()

        'Skip the optional pump, control valve, general junction and slurry order blocks
        rec = rec + NumParamsPerOptPump + NumParamsPerOptCV + NumParamsPerOptGenJct + NumParamsPerSlurry
        ' Binary reads address records directly, so adding to rec is enough to skip. ASCII reads
        ' have no addressing, so the skipped lines must be read and discarded to keep the position
        ' aligned.
        If ASCIIFile = True Then
            For k = 1 To NumParamsPerOptPump + NumParamsPerOptCV + NumParamsPerOptGenJct + NumParamsPerSlurry
                Col1Str = LineInput(OutFileNum)
            Next k
        End If

        'If the thermodynamic properties need to be read, consider the effect of PureFluidIDSplitCount
        If NumPureFluidsInFile > 0 Then
            'Read in the PureFluidID
            If FileFluidSource = 2 Then
                ' Source 2 stores each fluid ID in a single record. Only sources 2 and 6 are
                ' handled; any other value leaves PureFluidID, PureFluidIDSplitCount and rec
                ' untouched, while the fluid parameter IDs below are still read.
                PureFluidIDSplitCount = 1
                ReDim PureFluidID(NumPureFluidsInFile)
                For k = 1 To NumPureFluidsInFile
                    If ASCIIFile = False Then
                        FileGet(OutFileNum, SPReadVal, rec + k)
                        PureFluidID(k) = CLong(CStr(SPReadVal))
                    Else    'ascii file
                        Col1Str = LineInput(OutFileNum)
                        PureFluidID(k) = CLong(Col1Str)
                    End If 'determine if it was a binary or ascii file
                Next
                rec = rec + NumPureFluidsInFile * PureFluidIDSplitCount
            ElseIf FileFluidSource = 6 Then
                ' Source 6 spreads each fluid ID over three consecutive records that
                ' MakeFluidIRFromStrings combines. With rec = 100, fluid 2 uses records 104, 105
                ' and 106.
                PureFluidIDSplitCount = 3
                ReDim PureFluidID(NumPureFluidsInFile)
                For k = 1 To NumPureFluidsInFile
                    If ASCIIFile = False Then
                        FileGet(OutFileNum, SPReadVal, rec + (k - 1) * PureFluidIDSplitCount + 1)
                        Col1Str = SPReadVal.ToString()
                        FileGet(OutFileNum, SPReadVal, rec + (k - 1) * PureFluidIDSplitCount + 2)
                        Col2Str = SPReadVal.ToString()
                        FileGet(OutFileNum, SPReadVal, rec + (k - 1) * PureFluidIDSplitCount + 3)
                        Col3Str = SPReadVal.ToString()
                        PureFluidID(k) = MakeFluidIRFromStrings(Col1Str, Col2Str, Col3Str)
                    Else    'ascii file
                        Col1Str = LineInput(OutFileNum)
                        Col2Str = LineInput(OutFileNum)
                        Col3Str = LineInput(OutFileNum)
                        PureFluidID(k) = MakeFluidIRFromStrings(Col1Str, Col2Str, Col3Str)
                    End If 'determine if it was a binary or ascii file
                Next
                rec = rec + NumPureFluidsInFile * PureFluidIDSplitCount
            End If

            'Read in parameters for the thermodynamic properties for pipes 
            ReDim FluidPipeParamID(NumFluidPramsPerPipe)
            ' Unlike the order blocks, these IDs are stored in the position they were read, with
            ' no inversion, no positive-value filter and no count check.
            For k = 1 To NumFluidPramsPerPipe
                If ASCIIFile = False Then
                    FileGet(OutFileNum, SPReadVal, rec + k)
                    FluidPipeParamID(k) = CInteger(CStr(SPReadVal))
                Else    'ascii file
                    Col1Str = LineInput(OutFileNum)
                    FluidPipeParamID(k) = CInteger(Col1Str)
                End If 'determine if it was a binary or ascii file
            Next
            rec = rec + NumFluidPramsPerPipe

            'Read in parameters for the thermodynamic properties for joints 
            ReDim FluidJctParamID(NumFluidPramsPerJct)
            For k = 1 To NumFluidPramsPerJct
                If ASCIIFile = False Then
                    FileGet(OutFileNum, SPReadVal, rec + k)
                    FluidJctParamID(k) = CInteger(CStr(SPReadVal))
                Else    'ascii file
                    Col1Str = LineInput(OutFileNum)
                    FluidJctParamID(k) = CInteger(Col1Str)
                End If 'determine if it was a binary or ascii file
            Next
            rec = rec + NumFluidPramsPerJct
        End If
        ' --------------------------------------------------------
        'Read in optional cost parameters in output, save for possible  cost report
        ReDim PipeParamRecOrderCostReport(14)
        ' The cost report blocks are read into their own arrays, keeping them separate from the
        ' per-step order tables.
        CountRec = 0
        For k = 1 To NumParamsPerPipeCostReport

            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If

            If RecVal > 0 Then
                CountRec = CountRec + 1
                PipeParamRecOrderCostReport(RecVal) = k
            End If
        Next
        rec = rec + NumParamsPerPipeCostReport
        If CountRec <> NumParamsPerPipeCostReport Then WriteLog()

        ReDim JctParamRecOrderCostReport(14)
        CountRec = 0
        For k = 1 To NumParamsPerJctCostReport
            If ASCIIFile = False Then
                FileGet(OutFileNum, SPReadVal, rec + k)
                RecVal = CInteger(CStr(SPReadVal))
            Else    'ascii file
                Col1Str = LineInput(OutFileNum)
                RecVal = CInteger(Col1Str)
            End If 'determine if it was a binary or ascii file

            If RecVal > 0 Then
                CountRec = CountRec + 1
                JctParamRecOrderCostReport(RecVal) = k
            End If
        Next
        ' After this line rec sits on the last description record. StartingSumTagRecord below
        ' rebuilds that total from the block sizes and adds 1 to point at the first record after
        ' them; it always counts the fluid blocks, even when NumPureFluidsInFile is zero and they
        ' were not read.
        rec = rec + NumParamsPerJctCostReport
        If CountRec <> NumParamsPerJctCostReport Then WriteLog()

        'March 2010 compute NumPointsPerCalculationStep
        NumPointsPerCalculationStep = NumPipesInFile * NumParamsPerPipe +
                                    NumJctsInFile * NumParamsPerJct +
                                    NumPumpsInFile * NumParamsPerPump +
                                    NumValvesInFile * NumParamsPerValve +
                                    NumHexsInFile * NumParamsPerHex +
                                    NumTanksInFile * NumParamsPerTank +
                                    NumGSCVariables + NumGSCGoals +
                                    NumOptPipesInFile * NumParamsPerOptPipe +
                                    NumOptPumpsInFile * NumParamsPerOptPump +
                                    NumOptCVsInFile * NumParamsPerOptCV +
                                    NumOptGenJctsInFile * NumParamsPerOptGenJct +
                                    NumPipesInFile * NumParamsPerSlurry +
                                    NumPipesInFile * NumPureFluidsInFile * NumFluidPramsPerPipe +
                                    NumJctsInFile * NumPureFluidsInFile * NumFluidPramsPerJct


        'March 2010 compute StartingSumTagRecord
        StartingSumTagRecord = NumGeneralHeaderLines +
                               NumParamsPerPipe +
                               NumParamsPerPipeStatic +
                               NumParamsPerJct +
                               NumParamsPerJctStatic +
                               NumParamsPerPump +
                               NumParamsPerValve +
                               NumParamsPerHex +
                               NumParamsPerTank +
                               NumParamsPerOptPipe +
                               NumParamsPerOptPump +
                               NumParamsPerOptCV +
                               NumParamsPerOptGenJct +
                               NumParamsPerSlurry +
                               NumPureFluidsInFile * PureFluidIDSplitCount +
                               NumFluidPramsPerPipe +
                               NumFluidPramsPerJct +
                               NumParamsPerPipeCostReport +
                               NumParamsPerJctCostReport + 1    'Changed for thermal network modeling on 06/01/2009
    End Sub

    ''' <summary>
    ''' Reads the per-pipe and per-junction description that starts at StartingTransWHDescRecord. It
    ''' accumulates two running offsets: one for where each pipe or junction's values sit within a
    ''' step, and one for where each pipe's summary records begin. It also sets StartingStaticRecord
    ''' to the record after the description.
    ''' </summary>
    Private Sub ReadTransWHDesc()

        'Purpose: Instance procedure to read in data to set the following variables:
        '   NumPointsPerTransWHStep
        '   PipeStartRec
        '   JctStartRec
        '   PipeNumComputeSec
        '   PipeTransWHOutType
        '   PipeNumOutputSections
        '   PipeSecNums
        '   JctNumTransWHParams
        '   NumWHSummaryRecPerPipe
        '   WritePressure
        '   WriteFlowUp
        '   WriteFlowDown
        '   WriteVaporVolume
        '   PipeWHSumStartRec
        'Called by: CTransientOutput.Open3PhaseOutputFile, CTransientOutput.Open1PhaseOutputFile
        '
        'Modification history:
        '   Creation: 2005-09-07

        Dim pipeIndex As Integer
        Dim TotVals As Long

        Dim GetSingleVal As Single
        ' NextRecCount is a zero-based running offset: each pipe, then each junction, starts where
        ' the previous one ended.
        Dim ThisRecCount, NextRecCount As Long
        ' CurRec is the binary record just before the block being read, advanced by each block's
        ' full size.
        Dim CurRec As Long
        Dim pipeVarCount As Long


#Region "Initialization"
        ' When EXE_Mode is True, a failing statement is skipped and execution goes on with the
        ' next one.
        If EXE_Mode = True Then On Error Resume Next

        ' The step size is accumulated across pipes, junctions and force sets, so it must start
        ' from zero on each call.
        NumPointsPerTransWHStep = 0      'March 2010
        NextRecCount = 0

        ReDim PipeStartRec(NumPipesInFile)
        ReDim JctStartRec(NumJctsInFile)

        ReDim PipeWHSumStartRec(NumPipesInFile)

        ReDim PipeNumComputeSec(NumPipesInFile)
        ReDim PipeTransWHOutType(NumPipesInFile)
        ReDim PipeNumOutputSections(NumPipesInFile)
        ReDim PipeSecNums(NumPipesInFile, 5)
        ReDim JctNumTransWHParams(NumJctsInFile)

        ' The cavitation setting decides which values each output section holds: with model 0 only
        ' pressure and upstream flow (2 values), otherwise 4 values including downstream flow and
        ' vapor volume.
        If CavitationModelUsed = 0 Then
            WritePressure = True
            WriteFlowUp = True
            WriteFlowDown = False
            WriteVaporVolume = False
            pipeVarCount = 2
            WriteReynoldNumUp = True
            WriteReynoldNumDown = False


        Else
            WritePressure = True
            WriteFlowUp = True
            WriteFlowDown = True
            WriteVaporVolume = True
            pipeVarCount = 4
            WriteReynoldNumUp = True
            WriteReynoldNumDown = True
        End If

        ' SSLFlag 2 adds 3 values per output section here and 8 summary records per section
        ' further down.
        If SSLFlag = 2 Then pipeVarCount = pipeVarCount + 3
#End Region
        ' Subtracting one lets CurRec + index address a block's first record when the index is 1.
        CurRec = StartingTransWHDescRecord - 1   'CurRec minus one because indexing starts at 1

#Region "Pipe Compute and Output"
        For pipeIndex = 1 To NumPipesInFile

            If ASCIIFile = False Then

                ' Compute section count and output type are interleaved per pipe: pipe 3 uses
                ' CurRec + 5 and CurRec + 6.
                FileGet(OutFileNum, GetSingleVal, CurRec + pipeIndex * 2 - 1)
                PipeNumComputeSec(pipeIndex) = CInteger(CStr(GetSingleVal))
                FileGet(OutFileNum, GetSingleVal, CurRec + pipeIndex * 2)
                PipeTransWHOutType(pipeIndex) = CInteger(CStr(GetSingleVal))

            Else
                Dim StrVal As String
                StrVal = LineInput(OutFileNum)
                PipeNumComputeSec(pipeIndex) = CInteger(StrVal)

                Dim Temp As String
                Temp = LineInput(OutFileNum)
                PipeTransWHOutType(pipeIndex) = CInteger(Temp)
            End If
        Next
        CurRec = CurRec + NumPipesInFile * 2

        For pipeIndex = 1 To NumPipesInFile

            'Read output sections
            If ASCIIFile = False Then
                FileGet(OutFileNum, GetSingleVal, CurRec + pipeIndex)
                PipeNumOutputSections(pipeIndex) = CInteger(CStr(GetSingleVal))
            Else
                Dim StrVal As String
                StrVal = LineInput(OutFileNum)
                PipeNumOutputSections(pipeIndex) = CInteger(StrVal)
            End If


            ' With 3 output sections, pipeVarCount 2 and partial-full support, ThisRecCount is 7,
            ' so pipe 1 starts at offset 0 and pipe 2 at offset 7.
            PipeStartRec(pipeIndex) = NextRecCount
            'Calculation of starting record reference alg
            ThisRecCount = PipeNumOutputSections(pipeIndex) * pipeVarCount
            ' PipeOutputSupportsPartiallyFull adds one volume value per pipe, regardless of its
            ' section count.
            If PipeOutputSupportsPartiallyFull Then ThisRecCount = ThisRecCount + 1 'Add an extra record for volume
            NextRecCount = NextRecCount + ThisRecCount
            NumPointsPerTransWHStep = NumPointsPerTransWHStep + ThisRecCount   'March 2010 compute NumPointsPerTransWHStep
        Next
        CurRec = CurRec + NumPipesInFile
#End Region
#Region "Pipe Section Numbers"
        Dim SecDescIndex As Integer
        For pipeIndex = 1 To NumPipesInFile
            For SecDescIndex = 1 To 5

                If ASCIIFile = False Then
                    ' Five section numbers per pipe, laid out pipe by pipe: pipe 2, entry 3 is at
                    ' CurRec + 8.
                    FileGet(OutFileNum, GetSingleVal, CurRec + (pipeIndex - 1) * 5 + SecDescIndex)
                    PipeSecNums(pipeIndex, SecDescIndex) = CInteger(CStr(GetSingleVal))
                Else
                    Dim StrVal As String
                    StrVal = LineInput(OutFileNum)
                    PipeSecNums(pipeIndex, SecDescIndex) = CInteger(StrVal)
                End If

            Next
        Next
        CurRec = CurRec + NumPipesInFile * 5
#End Region
#Region "Joint"
        ' pipeIndex counts junctions in this loop.
        For pipeIndex = 1 To NumJctsInFile
            If ASCIIFile = False Then
                FileGet(OutFileNum, GetSingleVal, CurRec + pipeIndex)
                JctNumTransWHParams(pipeIndex) = CInteger(CStr(GetSingleVal)) 'March 2010 JctNumTransWHParams
            Else
                Dim StrVal As String
                StrVal = LineInput(OutFileNum)
                JctNumTransWHParams(pipeIndex) = CInteger(StrVal)
            End If
            TotVals = JctNumTransWHParams(pipeIndex)
            ' NextRecCount is not reset, so junction values follow directly after the last pipe's
            ' values within a step.
            JctStartRec(pipeIndex) = NextRecCount
            NextRecCount = NextRecCount + TotVals
            NumPointsPerTransWHStep = NumPointsPerTransWHStep + TotVals    'March 2010 compute NumPointsPerTransWHStep
        Next
        CurRec = CurRec + NumJctsInFile
#End Region
#Region "Global Forces"
        ' ForcePartOffset is the count of pipe and junction values, so force values start there
        ' within a step.
        ForcePartOffset = NumPointsPerTransWHStep   'April 2017
        ' Only files with FileVersion 10 or later carry force values, three per force set.
        If FileVersion >= 10 Then
            NumPointsPerTransWHStep = NumPointsPerTransWHStep + NumForceSets * 3
        End If
#End Region
#Region "Pipe WH Summary"
        ' With cavitation model 0, FileVersion 8 and SSLFlag not 2, each entry gets pressure 8 +
        ' upstream flow 4 + upstream Reynolds 4 = 16 records.
        NumWHSummaryRecPerPipe = 0
        If WritePressure Then NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 8
        If WriteFlowUp Then NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        If WriteFlowDown Then NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        If WriteVaporVolume Then NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 2
        If FileVersion >= 8 Then
            If WriteReynoldNumUp Then NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
            If WriteReynoldNumDown Then NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        End If
        If SSLFlag = 2 Then NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 8

        NextRecCount = 0
        For pipeIndex = 1 To NumPipesInFile
            PipeWHSumStartRec(pipeIndex) = NextRecCount
            ' Each pipe gets one more summary entry than its compute section count: 10 compute
            ' sections at 16 records each take 11 * 16 = 176 records.
            NextRecCount = NextRecCount + (PipeNumComputeSec(pipeIndex) + 1) * NumWHSummaryRecPerPipe
        Next
        TotalPipeWHSumRecords = NextRecCount
        ' Each pipe took 8 description records (2 + 1 + 5) and each junction 1, so this is the
        ' record after the whole description.
        StartingStaticRecord = StartingTransWHDescRecord + NumPipesInFile * 8 + (NumJctsInFile * 1)

#End Region
    End Sub

    ''' <summary>
    ''' Its body holds no statements, so a call reads no records and changes no fields or file
    ''' position.
    ''' </summary>
    Private Sub ReadXStreamDesc()

        'Purpose: Read the order and number of pressure/extra energy and flow up/down
        '   extremes are given in the file
        'Called by CTransientOutput.Open3PhaseOutputFile, CTransientOutput.Open1PhaseOutputFile
        '
        'Modification history:
        '6/5/99  Modified code so that it works for ascii files

    End Sub

#End Region


End Class
