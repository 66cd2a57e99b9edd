Option Strict Off
Option Explicit On

Imports System.Math
Partial Friend Class CTransientOutput
	
    ' Pipe variables for what entries to write per location (part full and full)



    '-----------------------------------------------------------------------------------------
    'WriteOutputParamOrder
    '
    'This routine writes out the "OutputVariableOrder" text file that contains the order of the
    'output variables written into the binary in XStream and SuperTank.
    'This is needed for the txt2bin Program, so that it knows in what order variables are stored in the OUT file.
    '
    'Written July 23, 2010
    '-----------------------------------------------------------------------------------------
    Private Sub WriteOutputParamOrder()

        ' In EXE mode an error skips to the next statement, so a failed write leaves the offsets
        ' computed but the file short.
        If EXE_Mode Then
            On Error Resume Next
        End If

        '----------------------------------
        Dim i As Integer
        '-----------------------------------
        Dim QRecArr(172) As Integer

        'Write Pipe Transient Record Order - We need to invert our array
        For i = 1 To 172
            ' The order array maps parameter ID to record position, and 0 or less means not
            ' written. This builds the reverse, position to ID. Every position must lie within 1
            ' to 172.
            If PipeParamRecOrder(i) <= 0 Then
                'do nothing
            Else
                ' A repeated position is only logged; the later parameter ID overwrites the
                ' earlier.
                If QRecArr(PipeParamRecOrder(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(PipeParamRecOrder(i)) = i
            End If
        Next i

        ' Writes the IDs for positions 1 to NumParamsPerPipe; an unused position writes 0.
        ' Example: order(5) = 1 and order(2) = 2 writes 5 then 2.
        For i = 1 To NumParamsPerPipe
            If ASCIIFile Then
                ' Each value goes out as a Single in both modes, so one value counts as one record
                ' in the offsets.
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next

        'Write Pipe Static Record Order - We need to invert our array
        QRecArr = New Integer(172) {}
        For i = 1 To 172
            If PipeParamRecOrderStatic(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(PipeParamRecOrderStatic(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(PipeParamRecOrderStatic(i)) = i
            End If
        Next i

        For i = 1 To NumParamsPerPipeStatic
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next

        'Write Junction Transient Record Order - We need to invert our array
        QRecArr = New Integer(66) {}

        For i = 1 To 66
            If JctParamRecOrder(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(JctParamRecOrder(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(JctParamRecOrder(i)) = i
            End If
        Next i

        For i = 1 To NumParamsPerJct
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next

        'Write Junction Static Record Order - We need to invert our array
        QRecArr = New Integer(66) {}
        For i = 1 To 66
            If JctParamRecOrderStatic(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(JctParamRecOrderStatic(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(JctParamRecOrderStatic(i)) = i
            End If
        Next i

        For i = 1 To NumParamsPerJctStatic
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next

        'Write Pump Record Order - We need to invert our array
        QRecArr = New Integer(47) {}
        For i = 1 To 47
            If PumpParamRecOrder(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(PumpParamRecOrder(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(PumpParamRecOrder(i)) = i
            End If
        Next i

        For i = 1 To NumParamsPerPump
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next

        'Write Valve Record Order - We need to invert our array
        QRecArr = New Integer(24) {}
        For i = 1 To 24
            If ValveParamRecOrder(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(ValveParamRecOrder(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(ValveParamRecOrder(i)) = i
            End If
        Next i

        For i = 1 To NumParamsPerValve
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next

        'Write Hex Record Order - We need to invert our array
        QRecArr = New Integer(22) {}
        For i = 1 To 22
            If HexParamRecOrder(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(HexParamRecOrder(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(HexParamRecOrder(i)) = i
            End If
        Next i

        For i = 1 To NumParamsPerHex
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next

        'Write Tank Record Order - We need to invert our array
        QRecArr = New Integer(14) {}
        For i = 1 To 14
            If TankParamRecOrder(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(TankParamRecOrder(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(TankParamRecOrder(i)) = i
            End If
        Next i

        For i = 1 To NumParamsPerTank
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next


        'Write the Automated Sizing Pipe Parameters
        If IsAutomatedSizingUsedAny() Then
            ' Written only when automated sizing is used, yet NumParamsPerOptPipe is always summed
            ' into StartingSumTagRecord, so it must be 0 when sizing is off.
            QRecArr = New Integer(19) {}
            For i = 1 To 19
                If OptPipeParamRecOrder(i) <= 0 Then
                    'do nothing
                Else
                    If QRecArr(OptPipeParamRecOrder(i)) <> 0 Then  'should never happen
                        WriteLog()
                    End If
                    QRecArr(OptPipeParamRecOrder(i)) = i
                End If
            Next i

            For i = 1 To NumParamsPerOptPipe
                If ASCIIFile Then
                    PrintLine(OutFileNum, CSng(QRecArr(i)))
                Else
                    FilePut(OutFileNum, CSng(QRecArr(i)))
                End If
            Next
        End If

        'Slurry Params
        If (SlurryMode() = (slurrymodeEnum.slurrymodeSettling)) Then
            ' As above, NumParamsPerSlurry must be 0 unless settling slurry mode is on.
            QRecArr = New Integer(52) {}
            For i = 1 To 52
                If SlurryParamRecOrder(i) <= 0 Then
                    'do nothing
                Else
                    If QRecArr(SlurryParamRecOrder(i)) <> 0 Then   'should never happen
                        WriteLog()
                    End If
                    QRecArr(SlurryParamRecOrder(i)) = i
                End If
            Next i

            For i = 1 To NumParamsPerSlurry
                If ASCIIFile Then
                    PrintLine(OutFileNum, CSng(QRecArr(i)))
                Else
                    FilePut(OutFileNum, CSng(QRecArr(i)))
                End If
            Next
        End If

        ' With no pure fluids, the fluid property record IDs for pipes and junctions are skipped
        ' too.
        If NumPureFluidsInFile > 0 Then
            If FileFluidSource = 2 Then
                'Write the pure fluid ID's
                For i = 1 To NumPureFluidsInFile
                    If ASCIIFile Then
                        PrintLine(OutFileNum, CSng(PureFluidID(i)))
                    Else
                        FilePut(OutFileNum, CSng(PureFluidID(i)))
                    End If
                Next
            ElseIf FileFluidSource = 6 Then 'Extended Range format
                ' Three values per fluid. Each string must convert to a number or CSng fails.
                Dim A, B, C As String
                For i = 1 To NumPureFluidsInFile
                    SplitFluidIRToStrings(PureFluidID(i), A, B, C)
                    If ASCIIFile Then
                        PrintLine(OutFileNum, CSng(A))
                        PrintLine(OutFileNum, CSng(B))
                        PrintLine(OutFileNum, CSng(C))
                    Else
                        FilePut(OutFileNum, CSng(A))
                        FilePut(OutFileNum, CSng(B))
                        FilePut(OutFileNum, CSng(C))
                    End If
                Next
            End If

            'Write the fluid property record IDs for the pipes then for junctions
            For i = 1 To NumFluidPramsPerPipe
                If ASCIIFile Then
                    PrintLine(OutFileNum, CSng(FluidPipeParamID(i)))
                Else
                    FilePut(OutFileNum, CSng(FluidPipeParamID(i)))
                End If
            Next
            For i = 1 To NumFluidPramsPerJct
                If ASCIIFile Then
                    PrintLine(OutFileNum, CSng(FluidJctParamID(i)))
                Else
                    FilePut(OutFileNum, CSng(FluidJctParamID(i)))
                End If
            Next
        End If


        'Write Pipe Transient Cost Report Record Order - We need to invert our array
        QRecArr = New Integer(14) {}
        For i = 1 To 14
            If PipeParamRecOrderCostReport(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(PipeParamRecOrderCostReport(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(PipeParamRecOrderCostReport(i)) = i
            End If
        Next i

        'Write the transient cost report parameter order
        For i = 1 To NumParamsPerPipeCostReport
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next


        'Write Junction Transient Cost Report Order - We need to invert our array
        QRecArr = New Integer(14) {}
        For i = 1 To 14
            If JctParamRecOrderCostReport(i) <= 0 Then
                'do nothing
            Else
                If QRecArr(JctParamRecOrderCostReport(i)) <> 0 Then  'should never happen
                    WriteLog()
                End If
                QRecArr(JctParamRecOrderCostReport(i)) = i
            End If
        Next i

        'Write the transient cost report parameter order
        For i = 1 To NumParamsPerJctCostReport
            If ASCIIFile Then
                PrintLine(OutFileNum, CSng(QRecArr(i)))
            Else
                FilePut(OutFileNum, CSng(QRecArr(i)))
            End If
        Next


        '  Don't forget to set up some variables for the next part!
        StartingSumTagRecord = NumGeneralHeaderLines + NumParamsPerPipe + NumParamsPerPipeStatic + NumParamsPerJct + NumParamsPerJctStatic + NumParamsPerPump + NumParamsPerValve + NumParamsPerHex + NumParamsPerTank + NumParamsPerOptPipe + NumParamsPerOptPump + NumParamsPerOptCV + NumParamsPerOptGenJct + NumParamsPerSlurry + (NumPureFluidsInFile * PureFluidIDSplitCount) + NumFluidPramsPerPipe + NumFluidPramsPerJct + NumParamsPerPipeCostReport + NumParamsPerJctCostReport + 1

    End Sub
    '---------------
    'EndOf WriteOutputVariableOrder
    '--------------

    '-----------------------------------------------------------------------------------------
    'WriteStaticArea()
    '
    'This routine writes the static data area
    'mult includes: SettleSpeed and JctFraction
    '
    'Written June 13,2001
    '-----------------------------------------------------------------------------------------
    Private Sub WriteStaticArea()

        If EXE_Mode Then
            On Error Resume Next
        End If

        '------------------------------------------------------------
        Dim i As Integer
        Dim RecNum As Integer
        Dim j As Integer
        '------------------------------------------------------------
        Dim PipeArr((NumPipesInFile + 1) - 1) As Double
        Dim TempStr As String
        Dim TempInt As Integer
        Dim SetRHSPointers As Boolean
        Dim isLastPt As Boolean
        Dim HasSupportCode As Boolean
        Dim TempOutputLocation As Integer
        Dim TempLayer As Boolean
        '-----------------------------------------------

        'Set the static area start record
        RecNum = 0

        'WRITE THE PIPE STATIC INFORMATION NOW

        'Get the location
        Dim PipeStaticCount As Integer = 0
        For i = 1 To 172
            Dim p As COutputParam = PipeOutputParams(i)
            ' Each static parameter writes one block of NumPipesInFile values, pipe values in
            ' order.
            If PipeParamRecOrderStatic(i) > 0 Then
                PipeStaticCount = PipeStaticCount + 1
                RecNum = RecNum + NumPipesInFile
                TempStr = ""
                TempInt = 0
                SetRHSPointers = False
                HasSupportCode = False
                TempOutputLocation = -1
                TempLayer = False
                TempOutputLocation = 3 'SL

                ' PipeArr is filled from index 1; index 0 is never written to the file.
                GetPipeOutputVars(PipeArr, i, TempStr, TempInt, SetRHSPointers, HasSupportCode, -1, TempLayer, TempOutputLocation)
                For j = 1 To NumPipesInFile
                    If (ASCIIFile) Then
                        PrintLine(OutFileNum, CSng(PipeArr(j)))
                    Else
                        FilePut(OutFileNum, CSng(PipeArr(j)))
                    End If
                Next j
            End If
            p = Nothing
        Next i



        ' A count mismatch is only logged. StartingTransRecord uses NumParamsPerPipeStatic, so
        ' later offsets then disagree with the records written.
        If PipeStaticCount <> NumParamsPerPipeStatic Then
            WriteLog() 'this does not yet allow for everything to be here
        End If


        'WRITE THE JUNCTION STATIC INFORMATION NOW

        Dim JctArr((NumJctsInFile + 1) - 1) As Double
        Dim JctStaticCount As Integer = 0
        For i = 1 To 66
            Dim p As COutputParam = JctOutputParams(i)
            If JctParamRecOrderStatic(i) > 0 Then
                JctStaticCount = JctStaticCount + 1
                RecNum = RecNum + NumJctsInFile
                TempStr = ""
                TempInt = 0
                SetRHSPointers = False
                TempOutputLocation = -1
                isLastPt = False
                TempOutputLocation = 3 'SL

                GetJctOutputVars(JctArr, i, TempStr, TempInt, SetRHSPointers, -1, isLastPt, TempOutputLocation)
                For j = 1 To NumJctsInFile
                    If (ASCIIFile) Then
                        PrintLine(OutFileNum, CSng(JctArr(j)))
                    Else
                        FilePut(OutFileNum, CSng(JctArr(j)))
                    End If
                Next j
            End If
            p = Nothing
        Next i

        ' Same rule for junctions, checked against NumParamsPerJctStatic.
        If JctStaticCount <> NumParamsPerJctStatic Then
            WriteLog()  'this does not yet allow for everything to be here
        End If

        ' Example: 3 pipes with 4 static params and 2 junctions with 5 give 12 + 10 = 22 records
        ' after StartingStaticRecord.
        StartingTransRecord = StartingStaticRecord + (NumPipesInFile * NumParamsPerPipeStatic) + (NumJctsInFile * NumParamsPerJctStatic)


        'Computing stuff for next part
        If (OrigFileAppNum = appNumbers.appNumberImpulse Or OrigFileAppNum = appNumbers.appNumberXStream) And XTSFlag = 3 Then 'They're equal
            'WaterHammer output is in this file
            StartingTransWHRecord = StartingTransRecord + NumPointsPerCalculationStep
            ' One step of regular transient points comes first, then Int(NumTimeSteps / Frequency)
            ' + 1 waterhammer steps, so the initial step is counted. Example: 100 steps at
            ' frequency 10 gives 11 steps. Frequency must be nonzero, or the quotient is infinite
            ' and CLng overflows.
            StartingWHSummaryRecord = CLng(StartingTransWHRecord + (Int( CDbl( NumTimeSteps) / CDbl( Frequency)) + 1) * NumPointsPerTransWHStep)

            'Get NumWHSummaryRecords
            TempInt = 0
            For i = 1 To NumPipesInFile
                ' A pipe with N compute sections has N + 1 summary points. Example: 10 sections at
                ' 16 records per point give 176 records.
                TempInt = TempInt + ((PipeNumComputeSec(i) + 1) * NumWHSummaryRecPerPipe)
            Next i

            StartingDesignAlertRecord = StartingWHSummaryRecord + TempInt
            StartingForceSetMaxMinRecord = StartingDesignAlertRecord + TotalNumDARecords
            StartingCostReportRecord = StartingForceSetMaxMinRecord + (NumForceSets * NumParmsPerForceSet)

        Else
            ' With zero time steps only one step of points is written.
            If NumTimeSteps > 0 Then
                StartingCostReportRecord = (StartingTransRecord + (Int( CDbl( NumTimeSteps) / CDbl( Frequency)) + 1) * NumPointsPerCalculationStep)
            Else
                StartingCostReportRecord = (StartingTransRecord + NumPointsPerCalculationStep)
            End If

            ' With no waterhammer results the design alert and force set sections are empty, so
            ' both start where the cost report starts.
            StartingDesignAlertRecord = StartingCostReportRecord
            StartingForceSetMaxMinRecord = StartingCostReportRecord
        End If

    End Sub
    '---------------
    'EndOf WriteStaticArea
    '--------------

    '-----------------------------------------------------------------------------------------
    'WriteTransWHDesc
    '
    'This function writes out the transient waterhammer output structure
    '
    'Written January 25, 2002
    '-----------------------------------------------------------------------------------------
    Private Sub SetupAndWriteTransWHDesc()

        'Write the following information:
        'For Each Pipe
        '       Number of computational sections
        '       Number of output sections
        '       Output type: 1-Output at defined locations and 2 - Output at all locations
        '       Table of the number of output sections
        '       Table of the computational sections to be written
        'For each junction that has transient output
        '       Number of output variables at each junction
        'Flag as to whether partially full variables are to be output

        '---------------------------------
        Dim i As Integer
        Dim j As Integer
        Dim NumPipeWHPerLoc As Integer
        Dim NumPipeWHTotal As Integer
        Dim NumJctWHPerLoc As Integer
        Dim TempLoc As Long

        NumPointsPerTransWHStep = 0
        '---------------------------------

        'Here we check for the output locations
        'Initialize the start output values
        TempLoc = 0
        ' Each pipe array is later indexed by pipe index up to MaxPipeIndex, so NumPipesInFile
        ' must cover MaxPipeIndex. PipeSecNums uses columns 1 to 5.
        ReDim PipeStartRec((NumPipesInFile + 1) - 1)
        ReDim JctStartRec((NumJctsInFile + 1) - 1)
        ReDim PipeWHSumStartRec((NumPipesInFile + 1) - 1)

        ReDim PipeNumComputeSec((NumPipesInFile + 1) - 1)
        ReDim PipeTransWHOutType((NumPipesInFile + 1) - 1)
        ReDim PipeNumOutputSections((NumPipesInFile + 1) - 1)
        ReDim PipeSecNums((NumPipesInFile + 1) - 1, 5)

        ' Indexed by junction index up to MaxJctIndex.
        ReDim JctNumTransWHParams((NumJctsInFile + 1) - 1)

        'First get the entries we need, they will be the same for all pipes
        If CavitationModelUsed = 0 Then
            WritePressure = True
            WriteFlowUp = True
            WriteFlowDown = False
            WriteVaporVolume = False
            ' Without cavitation each location holds pressure and upstream flow. The Reynolds
            ' flags do not add points here, only summary records.
            NumPipeWHPerLoc = 2
            WriteReynoldNumUp = True
            WriteReynoldNumDown = False
        Else
            WritePressure = True
            WriteFlowUp = True
            WriteFlowDown = True
            WriteVaporVolume = True
            NumPipeWHPerLoc = 4
            WriteReynoldNumUp = True
            WriteReynoldNumDown = True
        End If

        'If we have an xts with support code then add three points
        If SSLFlag = 2 Then
            ' With SSLFlag 2 each location gains 3 points and each summary point gains 8 records.
            NumPipeWHPerLoc = NumPipeWHPerLoc + 3
        End If

        'Ok, now get it.
        'Write out the number of compute sections and set up output location
        For i = 1 To MaxPipeIndex
            If IsPipeDefined(i) = True Then
                PipeNumComputeSec(i) = PipeObj(i).NSections
                PipeTransWHOutType(i) = PipeObj(i).TransientOutputType
                If (ASCIIFile) Then
                    PrintLine(OutFileNum, CSng(PipeNumComputeSec(i)))
                    PrintLine(OutFileNum, CSng(PipeTransWHOutType(i)))
                Else
                    FilePut(OutFileNum, CSng(PipeNumComputeSec(i)))
                    FilePut(OutFileNum, CSng(PipeTransWHOutType(i)))
                End If
            End If
        Next i

        'PIPES
        'Write out the number of output variables at each location
        For i = 1 To MaxPipeIndex
            If IsPipeDefined(i) = True Then
                PipeNumOutputSections(i) = PipeObj(i).NumTransientOutputSections
                If (ASCIIFile) Then
                    PrintLine(OutFileNum, CSng(PipeNumOutputSections(i)))
                Else
                    FilePut(OutFileNum, CSng(PipeNumOutputSections(i)))
                End If

                'Set the start record location
                PipeStartRec(i) = TempLoc

                'Add this up information for step through
                NumPipeWHTotal = PipeObj(i).NumTransientOutputSections * NumPipeWHPerLoc

                ' One extra point per pipe for partially full output. Example: 3 output sections
                ' at 7 per location gives 21, then 22.
                If PipeOutputSupportsPartiallyFull <> 0 Then
                    NumPipeWHTotal = NumPipeWHTotal + 1
                End If

                ' TempLoc gives each pipe its offset within a waterhammer step; pipes come first,
                ' then junctions.
                TempLoc = CLng(TempLoc + NumPipeWHTotal)
                NumPointsPerTransWHStep = (NumPointsPerTransWHStep + NumPipeWHTotal)
            End If
        Next i

        For i = 1 To MaxPipeIndex
            If IsPipeDefined(i) = True Then
                For j = 1 To 5
                    PipeSecNums(i, j) = PipeObj(i).TransientOutputSectionsUser(j)
                    If (ASCIIFile) Then
                        PrintLine(OutFileNum, CSng(PipeSecNums(i, j)))
                    Else
                        FilePut(OutFileNum, CSng(PipeSecNums(i, j)))
                    End If
                Next j
            End If
        Next i

        'JUNCTIONS
        'Write out the number of output variables at each location
        For i = 1 To MaxJctIndex
            ' Every junction index writes a count, even with no transient output. A junction with
            ' output but a zero count still gets one slot.
            If JctObj(i).TransientOutput <> 0 Then
                NumJctWHPerLoc = JctObj(i).SpecificJunctionType.NumTransientOutput
                If NumJctWHPerLoc = 0 Then
                    NumJctWHPerLoc = 1
                End If
            Else
                NumJctWHPerLoc = 0
            End If
            JctNumTransWHParams(i) = NumJctWHPerLoc
            If (ASCIIFile) Then
                PrintLine(OutFileNum, CSng(NumJctWHPerLoc))
            Else
                FilePut(OutFileNum, CSng(NumJctWHPerLoc))
            End If

            'Set the start record location
            JctStartRec(i) = TempLoc
            TempLoc = TempLoc + NumJctWHPerLoc
            NumPointsPerTransWHStep = (NumPointsPerTransWHStep + NumJctWHPerLoc)
        Next i

        ' The force set values start at this offset within each step, 3 values per force set.
        ForcePartOffset = NumPointsPerTransWHStep
        NumPointsPerTransWHStep = (NumPointsPerTransWHStep + (NumForceSets * 3))

        'Now set up the WHSummary File conditions
        NumWHSummaryRecPerPipe = 0
        ' Records per summary point: 16 without cavitation, 26 with it, plus 8 when SSLFlag is 2.
        If WritePressure Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 8
        End If

        If WriteFlowUp Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        End If

        If WriteFlowDown Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        End If

        If WriteVaporVolume Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 2
        End If

        If WriteReynoldNumUp Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        End If

        If WriteReynoldNumDown Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 4
        End If

        If SSLFlag = 2 Then
            NumWHSummaryRecPerPipe = NumWHSummaryRecPerPipe + 8
        End If

        'Capture pipe output arrays for each pipe
        'Reset the temp location to zero
        TempLoc = 0
        For i = 1 To MaxPipeIndex
            If IsPipeDefined(i) = True Then
                'Set the start record location
                PipeWHSumStartRec(i) = TempLoc
                ' Offsets are relative to StartingWHSummaryRecord and use N + 1 points per pipe,
                ' as in WriteStaticArea.
                TempLoc = TempLoc + ((PipeNumComputeSec(i) + 1) * NumWHSummaryRecPerPipe)
            End If
        Next i

        'Finally set the static offset record
        StartingStaticRecord = StartingTransWHDescRecord + (NumPipesInFile * 8) + NumJctsInFile

    End Sub
    '---------------
    'EndOf WriteTransWHDesc
    '--------------

    '-----------------------------------------------------------------------------------------
    'SetupAndWriteXStreamDesc
    '-----------------------------------------------------------------------------------------
    Private Sub SetupAndWriteXStreamDesc()
    End Sub
    '---------------
    'EndOf WriteXStreamDesc
    '--------------
End Class
