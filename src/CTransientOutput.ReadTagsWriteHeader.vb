Imports VB = Microsoft.VisualBasic

Partial Friend Class CTransientOutput
    'Number of lines at beginning of file that make up general info about the file
    'These lines do not contain any data set info such as pressures and flows.
    'Starting records in oul file (set in ReadObejctTagsAndIDs, used in subsequent reads)
    'Number of pipes and jct in file
    'Goal seeking variables data
    'Array of goal seeking variable tags in the order appearing in the output file
    'Array of goal seeking goal tags in the order appearing in the output file
    'Array of goals in order of goal table order (in GSCMan)

    'Runtime setting parameters $110

    'Time series run time settings

    'Optimization

    ''' <summary>
    ''' Builds tag and position tables from the tag blocks in this fixed order: pipes, junctions,
    ''' pumps, valves, hexs, tanks, goal seek variables, goals, then optimization pipes. Positions
    ''' are 1-based within each block. The binary branch addresses each record by number. The ASCII
    ''' branch reads lines in sequence, so the file must already sit at the first pipe tag, and the
    ''' block order must match the writer.
    ''' </summary>
    Private Sub ReadObjectTagsAndIDs()
        If EXE_Mode Then
            ' With Resume Next, a failed read or a repeated key skips only that statement and the
            ' loop carries on. The tables can then come back short with no error raised.
            On Error Resume Next
        End If
        Dim Counter As Integer
        Dim StatusCheck As Integer
        Dim TagRecord As Long
        ' Tags are read as Single, which holds integers exactly only up to 16,777,216. Above that,
        ' neighbouring tags can read back as the same value.
        Dim TagValue As Single
        Dim InString As String
        'Pipes
        TagRecord = StartingSumTagRecord - 1 'Start at one record ahead because the first record is for the output file header
        PipeTagTable = New Dictionary(Of Integer, Integer)
        PipeIndexTable = New Dictionary(Of Integer, Integer)
        For Counter = 1 To NumPipesInFile
            If Not ASCIIFile Then
                ' Example: StartingSumTagRecord = 56 with 10 pipes puts the pipe tags in records
                ' 56 to 65 and the first junction tag in 66.
                FileGet(OutFileNum, TagValue, TagRecord + Counter)
                ' A repeated pipe tag makes this Add throw. Under Resume Next the index table
                ' below still gets the position, while the tag table keeps the first position for
                ' that tag.
                PipeTagTable.Add(CInteger(TagValue), Counter)
                PipeIndexTable.Add(Counter, CInteger(TagValue))
            Else
                InString = LineInput(OutFileNum)
                PipeTagTable.Add(CInteger(InString), Counter)
                PipeIndexTable.Add(Counter, CInteger(InString))
            End If
        Next Counter
        TagRecord = TagRecord + NumPipesInFile
        'Joints
        JctTagTable = New Dictionary(Of Integer, Integer)
        JctIndexTable = New Dictionary(Of Integer, Integer)
        For Counter = 1 To NumJctsInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, TagValue, TagRecord + Counter)

                JctTagTable.Add(CInteger(TagValue), Counter)
                JctIndexTable.Add(Counter, CInteger(TagValue))
            Else
                InString = LineInput(OutFileNum)
                JctTagTable.Add(CInteger(InString), Counter)
                JctIndexTable.Add(Counter, CInteger(InString))
            End If
        Next Counter
        TagRecord = TagRecord + NumJctsInFile
        'Pumps
        PumpTagTable = New Dictionary(Of Integer, Integer)
        For Counter = 1 To NumPumpsInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, TagValue, TagRecord + Counter)
                PumpTagTable.Add(CInteger(TagValue), Counter)
            Else
                InString = LineInput(OutFileNum)
                PumpTagTable.Add(CInteger(InString), Counter)
            End If
        Next Counter
        TagRecord = TagRecord + NumPumpsInFile
        'Valves
        ValveTagTable = New Dictionary(Of Integer, Integer)
        For Counter = 1 To NumValvesInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, TagValue, TagRecord + Counter)
                'If the same valve tag is found again then make it's tag negitive (check valves).
                If ValveTagTable.ContainsKey(CInteger(TagValue)) Then
                    ' Only a second record per valve tag is mapped, under the negated tag, so
                    ' callers find the later record with -tag. A third record with the same tag
                    ' makes Add throw here.
                    ValveTagTable.Add(-CInteger(TagValue), Counter)
                Else
                    ValveTagTable.Add(CInteger(TagValue), Counter)
                End If
            Else
                InString = LineInput(OutFileNum)
                'If the same valve tag is found again then make it's tag negitive (check valves).
                If ValveTagTable.ContainsKey(CInteger(InString)) Then
                    ValveTagTable.Add(-CInteger(InString), Counter)
                Else
                    ValveTagTable.Add(CInteger(InString), Counter)
                End If
            End If
        Next Counter
        TagRecord = TagRecord + NumValvesInFile
        'Hexs
        HexTagTable = New Dictionary(Of Integer, Integer)
        For Counter = 1 To NumHexsInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, TagValue, TagRecord + Counter)
                HexTagTable.Add(CInteger(TagValue), Counter)
            Else
                InString = LineInput(OutFileNum)
                HexTagTable.Add(CInteger(InString), Counter)
            End If
        Next Counter
        TagRecord = TagRecord + NumHexsInFile
        'Tanks
        TankTagTable = New Dictionary(Of Integer, Integer)
        For Counter = 1 To NumTanksInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, TagValue, TagRecord + Counter)
                TankTagTable.Add(CInteger(TagValue), Counter)
            Else
                InString = LineInput(OutFileNum)
                TankTagTable.Add(CInteger(InString), Counter)
            End If
        Next Counter
        TagRecord = TagRecord + NumTanksInFile
        'Goal seeking and control variables
        ReDim GSCVariableTags(NumGSCVariables)
        ' Indexed by GSCManager variable number and holds that variable's position in the file
        ' block. Variables with no tag in the file keep 0.
        ReDim GSCVariableParamRecOrder(GSCManager.NumVariables)
        For Counter = 1 To NumGSCVariables
            If Not ASCIIFile Then 'binary file
                FileGet(OutFileNum, TagValue, TagRecord + Counter)
                GSCVariableTags(Counter) = CInteger(TagValue)
            Else 'ASCII file
                InString = LineInput(OutFileNum)
                GSCVariableTags(Counter) = CInteger(InString)
            End If
            'Now figure param record order
            For StatusCheck = 1 To GSCManager.NumVariables
                ' The first matching variable takes the position and the search stops.
                If GSCManager.VariableObj(StatusCheck).VariableID = GSCVariableTags(Counter) Then
                    GSCVariableParamRecOrder(StatusCheck) = Counter
                    Exit For
                End If
            Next StatusCheck
        Next Counter
        TagRecord = TagRecord + NumGSCVariables
        'Goals
        ReDim GSCGoalTags(NumGSCGoals)
        ReDim GSCGoalParamRecOrder(GSCManager.NumGoals)
        For Counter = 1 To NumGSCGoals
            If Not ASCIIFile Then 'binary file
                FileGet(OutFileNum, TagValue, TagRecord + Counter)
                GSCGoalTags(Counter) = CInteger(TagValue)
            Else 'ASCII file
                InString = LineInput(OutFileNum)
                GSCGoalTags(Counter) = CInteger(InString)
            End If
            'Now figure param record order
            For StatusCheck = 1 To GSCManager.NumGoals
                ' The first matching goal takes the position. Goals absent from the file keep 0 in
                ' GSCGoalParamRecOrder.
                If GSCManager.GoalObj(StatusCheck).GoalID = GSCGoalTags(Counter) Then
                    GSCGoalParamRecOrder(StatusCheck) = Counter
                    Exit For
                End If
            Next StatusCheck
        Next Counter
        TagRecord = TagRecord + NumGSCGoals
        'Optimization Pipes
        OptPipeTagTable = New Hashtable 'object tag in record position within the block of pipe tags in the output file
        For Counter = 1 To NumOptPipesInFile
            If Not ASCIIFile Then
                FileGet(OutFileNum, TagValue, TagRecord + Counter)
                OptPipeTagTable.Add(CInteger(TagValue), Counter)
            Else
                InString = LineInput(OutFileNum)
                OptPipeTagTable.Add(CInteger(InString), Counter)
            End If
        Next Counter
        TagRecord = TagRecord + NumOptPipesInFile
        'Find the starting pipe input data
        StartingPipeInputRecord = StartingSumTagRecord + NumPipesInFile + NumJctsInFile + NumPumpsInFile + _
                NumValvesInFile + NumHexsInFile + NumTanksInFile + NumGSCVariables + _
                NumGSCGoals + NumOptPipesInFile + NumOptPumpsInFile + NumOptCVsInFile + _
                NumOptGenJctsInFile
    End Sub

    ''' <summary>
    ''' Fills the general header and writes one Single per record. Readers find each setting by its
    ''' slot number, so slots must keep their numbers.
    ''' </summary>
    Private Sub SetupAndWriteHeaderInfo()
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim RecCount As Integer
        Dim RecNum As Integer
        ' Slot 0 is never written. Slots 1 to 55 map to header records 1 to 55.
        Dim SetupArray(55) As Single 'Array to hold general setup/run time configuration data


        'Set number of general header lines
        If FileVersion <= 8 Then 'Version 9 increased to 55 lines
            NumGeneralHeaderLines = 53
        Else
            NumGeneralHeaderLines = 55
        End If

        'Get Original app num and version - this is done becasue in older versions (< 5.0.13)
        'We saved the numbers as internal values instead of the enumerated constants
        OrigFileAppNum = CType(COMMON.GetAppNumber, appNumbers)
        OrigFileAppVer = CType(COMMON.GetAppVersion, Integer)

        'Save the file format version number and date/time
        SetupArray(1) = FileVersion
        SetupArray(2) = COMMON.GetAppNumber
        SetupArray(3) = COMMON.GetAppVersion
        ' The OLE Automation date is cast to Single, which keeps about seven significant digits.
        ' For present-day day counts the time of day survives only to a few minutes.
        SetupArray(4) = Now.ToOADate
        '-------------------------------------------------------------------------------------
        'Object tag information for sort indexing
        SetupArray(5) = NumPipesInFile
        SetupArray(6) = NumParamsPerPipeStatic
        SetupArray(7) = NumParamsPerPipe
        SetupArray(8) = NumJctsInFile
        SetupArray(9) = NumParamsPerJctStatic
        SetupArray(10) = NumParamsPerJct
        SetupArray(11) = NumPumpsInFile
        SetupArray(12) = NumParamsPerPump
        SetupArray(13) = NumValvesInFile
        SetupArray(14) = NumParamsPerValve
        SetupArray(15) = NumHexsInFile
        SetupArray(16) = NumParamsPerHex
        SetupArray(17) = NumTanksInFile
        SetupArray(18) = NumParamsPerTank
        SetupArray(19) = NumGSCVariables
        SetupArray(20) = NumGSCGoals
        '-------------------------------------------------------------------------------------
        'Runtime setting parameters $110
        SetupArray(21) = NumDataSets
        ' Always written as constant, whatever the solver uses.
        VarPropsSetting = fluidVariablePropertiesEnum.fluidVariablePropertiesConstant 'Property variation setting (1 = constant; 2 = variable)
        SetupArray(22) = VarPropsSetting 'Variable property setting is obsolete
        PAmbient = SystemData.PAmbientPSIA
        SetupArray(23) = PAmbient
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            'XTS for time series
            NumDataSets = CInt(TransientControl.TotalTimeSteps / TransientControl.Frequency)
            XTSFlag = 1
        ElseIf FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            NumDataSets = CInt(TransientControl.TotalTimeSteps / TransientControl.Frequency)
            ' XTSFlag is written as 1 for XTS, 3 for WH and 0 otherwise.
            XTSFlag = 3
        Else 'Steady state or function, XTS off for time series
            NumDataSets = 1
            XTSFlag = 0
        End If
        ' Replaces the value put in slot 21 earlier, because NumDataSets is only settled in the
        ' block above.
        SetupArray(21) = NumDataSets
        SetupArray(24) = XTSFlag
        If GSCEnabled And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            GSCFlag = 1
        Else
            GSCFlag = 0
        End If
        SetupArray(25) = GSCFlag
        If IsAutomatedSizingUsedAny() Then
            'OK - We're optimizing Should be one of the optimization modes
            If Optimization.OptimizationData.OptimizeLevel >= 2 Then
                SizingFlag = Optimization.OptimizationData.OptimizeLevel
            Else
                SizingFlag = 0
            End If
        Else 'No sizing just checking
            'appears that there was a check later on for the functions so why not here
            SizingFlag = FORMMDI.costcalcMode
        End If
        SetupArray(26) = SizingFlag
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            NumTimeSteps = TransientControl.TotalTimeSteps
            Frequency = TransientControl.Frequency
            DeltaTime = TransientControl.TimeStepSeconds
            StartTime = TransientControl.StartTimeSeconds
            StopTime = TransientControl.StopTimeSeconds
        ElseIf FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
            NumTimeSteps = TransientControl.TotalTimeSteps
            Frequency = TransientControl.Frequency
            DeltaTime = TransientControl.TimeStepSeconds
            StartTime = TransientControl.StartTimeSeconds
            StopTime = TransientControl.StopTimeSeconds
        Else
            ' Non-transient runs write zero steps but a frequency and time step of 1.
            NumTimeSteps = 0
            Frequency = 1
            DeltaTime = 1
            StartTime = 0
            StopTime = 0
        End If
        SetupArray(27) = NumTimeSteps
        SetupArray(28) = Frequency
        SetupArray(29) = DeltaTime
        SetupArray(30) = StartTime
        SetupArray(31) = StopTime
        '-------------------------------------------------------------------------------------
        'Optimization data
        SetupArray(32) = NumOptPipesInFile
        SetupArray(33) = NumParamsPerOptPipe
        SetupArray(34) = NumOptPumpsInFile
        SetupArray(35) = NumParamsPerOptPump
        SetupArray(36) = NumOptCVsInFile
        SetupArray(37) = NumParamsPerOptCV
        SetupArray(38) = NumOptGenJctsInFile
        SetupArray(39) = NumParamsPerOptGenJct
        '-------------------------------------------------------------------------------------
        'No slurries allowed then return zero for NumParams otherwise determine them.
        SSLFlag = SlurryMode()
        SetupArray(40) = SSLFlag
        SetupArray(41) = NumParamsPerSlurry
        SetupArray(42) = FileFluidSource
        SetupArray(43) = NumPureFluidsInFile
        SetupArray(44) = NumFluidPramsPerPipe
        SetupArray(45) = NumFluidPramsPerJct
        SetupArray(46) = NumParamsPerPipeCostReport
        SetupArray(47) = NumParamsPerJctCostReport
        ' Slot 48 is 0, 1 or 2 for the three modes. Only the table mode gives a nonzero pair
        ' count, and that count adds the extra records below.
        Select Case SystemData.AmbientPressureVariation
            Case AmbientPressureVariationEnum.ConstantPressure
                PAmbientVariation = 0
                SubZeroDensity = 0
                NumPAmbientTablePairs = 0
                SetupArray(48) = PAmbientVariation
                SetupArray(49) = SubZeroDensity
                SetupArray(50) = NumPAmbientTablePairs
            Case AmbientPressureVariationEnum.SubZeroDensity
                PAmbientVariation = 1
                SubZeroDensity = SystemData.AmbientPressSubZeroDenity_Lbm_p_ft3
                NumPAmbientTablePairs = 0
                SetupArray(48) = PAmbientVariation
                SetupArray(49) = SubZeroDensity
                SetupArray(50) = NumPAmbientTablePairs
            Case AmbientPressureVariationEnum.UseTable
                PAmbientVariation = 2
                SubZeroDensity = 0
                NumPAmbientTablePairs = SystemData.AmbientPressureTable.NumDataPoints
                SetupArray(48) = PAmbientVariation
                SetupArray(49) = SubZeroDensity
                SetupArray(50) = NumPAmbientTablePairs
        End Select
        ' These are always written as zero.
        CavitationModelUsed = 0
        PipeOutputSupportsPartiallyFull = 0
        TotalNumDARecords = 0
        NumForceSets = 0
        NumParmsPerForceSet = 0
        SetupArray(51) = CavitationModelUsed
        SetupArray(52) = PipeOutputSupportsPartiallyFull
        SetupArray(53) = TotalNumDARecords
        If FileVersion >= 9 Then
            SetupArray(54) = NumForceSets
            SetupArray(55) = NumParmsPerForceSet
        End If
        '--------------------------------------------------------------------------------------
        'add extra header records for ambient pressure lookup pairs
        If NumPAmbientTablePairs > 0 Then
            ' Each pair adds two records after the last general slot (53 or 55), X first and then
            ' Y. Example with FileVersion 9 and 3 pairs: 61 header records, with pair 1 in 56 and
            ' 57 and pair 3 in 60 and 61.
            NumGeneralHeaderLines = NumGeneralHeaderLines + NumPAmbientTablePairs * 2
            ReDim Preserve SetupArray(NumGeneralHeaderLines)
            For RecNum = 1 To NumPAmbientTablePairs
                SetupArray(NumGeneralHeaderLines - NumPAmbientTablePairs * 2 + RecNum * 2 - 1) = SystemData.AmbientPressureTable.XValueSolverUnits(RecNum)
                ' Only the first Y column of the table is written.
                SetupArray(NumGeneralHeaderLines - NumPAmbientTablePairs * 2 + RecNum * 2) = SystemData.AmbientPressureTable.YValueSolverUnits(RecNum, 1)
            Next RecNum
        End If

        For RecCount = 1 To NumGeneralHeaderLines
            ' FilePut with no record number writes at the current position, so the header goes out
            ' as consecutive Singles from wherever the file pointer stands. ASCII mode prints one
            ' value per line.
            If Not ASCIIFile Then
                'Write the data
                FilePut(OutFileNum, SetupArray(RecCount))
            Else
                PrintLine(OutFileNum, SetupArray(RecCount))
            End If
        Next
        '-------------------------------------------------------------------------------------
    End Sub


End Class
