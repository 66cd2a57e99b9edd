' Writes and reads a scenario's transient output file as a sequence of Single values, one per
' record. It uses fixed-length binary records through FilePut/FileGet when ASCIIFile is False, and
' one text line per value through PrintLine/LineInput otherwise. CreateAndOpenFile names a fresh
' file, opens it and writes its sections in a fixed order; OpenFile reads those sections back in
' the same order and keeps the file open only if it is complete. WriteCurrentOutput and
' WriteCostReportData append value blocks in nested parameter-then-object order, skipping
' parameters whose record-order entry is not positive. After each block they store the next file
' position in LastRecord. OutFileNum and FileIsOpen are the shared state every routine checks or
' updates.
Option Strict Off
Option Explicit On

Partial Friend Class CTransientOutput


#Region "Variable Declarations"

    '------- Begin Header Information ------------

    '------- End Header Information ------------


#End Region

    ''' <summary>
    ''' Writes three cost blocks in turn: pipe costs, junction costs, then pipe additional-loss
    ''' costs, each over cost types Material through 14. Within a block, every enabled cost type
    ''' contributes one value per object. For example, 2 enabled pipe types with 10 pipes and 3
    ''' enabled junction types with 5 junctions give 20 + 15 + 20 = 55 values.
    ''' </summary>
    Friend Sub WriteCostReportData()
        Dim JctNum As Integer, PipeNum As Integer
        Dim optObjCostType As Integer


        Dim CostValue As Single

        ' With no cost parameters enabled, nothing is written and LastRecord keeps its previous
        ' value.
        If NumParamsPerPipeCostReport + NumParamsPerJctCostReport = 0 Then Exit Sub

        ' Positions the file at the cost report's starting record, so the block lands at that
        ' fixed place whatever was written last.
        Seek(OutFileNum, StartingCostReportRecord)

        For optObjCostType = optobjCostTypeEnum.optobjCostTypeMaterial To 14

            ' A cost type is written only when its order entry is positive; types with zero or
            ' negative entries take no space in the file.
            If PipeParamRecOrderCostReport(optObjCostType) > 0 Then
                For PipeNum = 1 To MaxPipeIndex
                    CostValue = PipeObj(PipeNum).GetCostForType(optObjCostType, COMPDATA.objtypesEnum.objtypePipe)

                    If ASCIIFile = False Then

                        FilePut(OutFileNum, CostValue)
                    Else

                        PrintLine(OutFileNum, CostValue)
                    End If
                Next PipeNum
            End If
        Next optObjCostType

        For optObjCostType = optobjCostTypeEnum.optobjCostTypeMaterial To 14

            If JctParamRecOrderCostReport(optObjCostType) > 0 Then
                For JctNum = 1 To MaxJctIndex

                    CostValue = JctObj(JctNum).GetCostForType(optObjCostType)

                    If ASCIIFile = False Then
                        FilePut(OutFileNum, CostValue)
                    Else
                        PrintLine(OutFileNum, CostValue)
                    End If
                Next JctNum
            End If
        Next optObjCostType

        ' The third pass reuses the pipe enable flags from the first pass but asks each pipe for
        ' the additional-loss object type instead of the pipe itself.
        For optObjCostType = optobjCostTypeEnum.optobjCostTypeMaterial To 14

            If PipeParamRecOrderCostReport(optObjCostType) > 0 Then

                For PipeNum = 1 To MaxPipeIndex
                    CostValue = PipeObj(PipeNum).GetCostForType(optObjCostType, COMPDATA.objtypesEnum.objtypeAddLoss)

                    If ASCIIFile = False Then

                        FilePut(OutFileNum, CostValue)
                    Else

                        PrintLine(OutFileNum, CostValue)
                    End If
                Next PipeNum
            End If
        Next optObjCostType

        ' In Random mode Seek returns the number of the next record to be written, so LastRecord
        ' points just past the cost block.
        LastRecord = Seek(OutFileNum)


    End Sub
    Friend Sub WriteTransWHOutput()

        If FileIsOpen = False Then Exit Sub

    End Sub

    Friend Sub WriteXStreamOutput()

        If FileIsOpen = False Then Exit Sub


    End Sub

    ''' <summary>
    ''' Writes one value using the same binary-or-text choice that the write routines in this class
    ''' make inline.
    ''' </summary>
    Private Sub WriteRecord(ByVal Value As Single)
        If ASCIIFile = False Then
            FilePut(OutFileNum, Value)
        Else
            PrintLine(OutFileNum, Value)
        End If
    End Sub

    ''' <summary>
    ''' A RecordNum of 0 yields 0 without touching the file. In Random mode the value is fetched by
    ''' record number. In text mode Seek takes a byte position, so RecordNum is used as that
    ''' position before one line is read and converted.
    ''' </summary>
    Private Sub ReadRecord(ByVal RecordNum As Integer, ByRef TempSingle As Single)
        Dim TempLine As String

        If RecordNum = 0 Then
            TempSingle = 0
        ElseIf ASCIIFile = False Then
            FileGet(OutFileNum, TempSingle, RecordNum)

        Else
            Seek(OutFileNum, RecordNum)
            TempLine = LineInput(OutFileNum)
            TempSingle = CSingle(TempLine, False, False)

        End If
    End Sub

    Friend Sub WriteWHSummaryOutput()

    End Sub

    Friend Sub WriteXStreamSummaryOutput()

    End Sub
    ''' <summary>
    ''' Appends one time step of results in this order: pipes, junctions, pumps, valves, heat
    ''' exchangers, tanks, then GSC variables and goals, automated-sizing pipes and per-fluid pipe
    ''' and junction values. Each group is parameter-major: all objects for parameter 1, then all
    ''' objects for parameter 2. For example, 3 enabled pipe parameters over 4 pipes write 12 values
    ''' before the first junction value.
    ''' </summary>
    Friend Sub WriteCurrentOutput()
        Dim PipeIndex As Integer, JctIndex As Integer, OutputParamNum As Integer
        Dim PumpIndex As Integer, ValveIndex As Integer
        Dim HexIndex As Integer, TankIndex As Integer
        Dim OptPipeIndex As Integer, VarNum As Integer, GoalNum As Integer
        Dim PipeOutputParam As COutputParam, JctOutputParam As COutputParam
        Dim PumpOutputParam As COutputParam, ValveOutputParam As COutputParam
        Dim HexOutputParam As COutputParam, TankOutputParam As COutputParam, OptPipeOutputParam As COutputParam
        Dim PipeOutputValues() As Double, JctOutputValues() As Double, PumpOutputValues() As Double
        Dim ValveOutputValues() As Double, HexOutputValues() As Double, TankOutputValues() As Double
        Dim OptPipeOutputValues() As Double
        Dim FluidNum As Integer
        Dim PumpsWithViscCorrectionsExist As Boolean
        Dim VariableObj As CgscVariable, GoalObj As CgscGoal


        ' Without an open file the call does nothing and LastRecord is left unchanged.
        If FileIsOpen = False Then Exit Sub

        ' The array is sized once and refilled for each parameter; index 0 is unused because
        ' objects are numbered from 1.
        ReDim PipeOutputValues(NumPipesInFile)
        For OutputParamNum = 1 To 172

            PipeOutputParam = COMPDATA.PipeOutputParams(OutputParamNum)

            If PipeParamRecOrder(OutputParamNum) > 0 Then

                GetPipeOutputVars(PipeOutputValues, OutputParamNum, "", 0, False, False, -1, False, 3)

                For PipeIndex = 1 To NumPipesInFile
                    If ASCIIFile = False Then

                        ' CSng narrows each Double result, so the file only holds single
                        ' precision.
                        FilePut(OutFileNum, CSng(PipeOutputValues(PipeIndex)))
                    Else

                        PrintLine(OutFileNum, CSng(PipeOutputValues(PipeIndex)))
                    End If
                Next PipeIndex
            End If
            PipeOutputParam = Nothing
        Next OutputParamNum

        ReDim JctOutputValues(NumJctsInFile)
        For OutputParamNum = 1 To 66
            JctOutputParam = COMPDATA.JctOutputParams(OutputParamNum)

            If JctParamRecOrder(OutputParamNum) > 0 Then
                GetJctOutputVars(JctOutputValues, OutputParamNum, "", 0, False, -1, False, 3)

                For JctIndex = 1 To NumJctsInFile

                    If ASCIIFile = False Then
                        FilePut(OutFileNum, CSng(JctOutputValues(JctIndex)))
                    Else
                        PrintLine(OutFileNum, CSng(JctOutputValues(JctIndex)))
                    End If
                Next JctIndex
            End If
            JctOutputParam = Nothing
        Next OutputParamNum

        ' Equipment groups with no objects in the file are skipped entirely, parameter loops
        ' included, so they take no records.
        If NumPumpsInFile > 0 Then
            ReDim PumpOutputValues(NumPumpsInFile)
            ' Computed once and passed to every pump parameter call rather than re-evaluated per
            ' parameter.
            PumpsWithViscCorrectionsExist = ViscousPumpCorrectionsExist(0)
            For OutputParamNum = 1 To 47
                PumpOutputParam = COMPDATA.PumpSumOutputParams(OutputParamNum)
                If PumpParamRecOrder(OutputParamNum) > 0 Then

                    GetPumpSumOutputVars(CInteger(CStr(NumPumpsInFile), False), PumpObjIndex, PumpOutputValues, CType(OutputParamNum, pumpsumOutputEnum), "", 0, PumpsWithViscCorrectionsExist, False, -1, False)

                    For PumpIndex = 1 To NumPumpsInFile

                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(PumpOutputValues(PumpIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(PumpOutputValues(PumpIndex)))
                        End If
                    Next PumpIndex
                End If
                PumpOutputParam = Nothing
            Next OutputParamNum
        End If

        If NumValvesInFile > 0 Then
            ReDim ValveOutputValues(NumValvesInFile)
            For OutputParamNum = 1 To 24
                ValveOutputParam = COMPDATA.ValveSumOutputParams(OutputParamNum)

                If ValveParamRecOrder(OutputParamNum) > 0 Then
                    GetValveSumOutputVars(CInteger(CStr(NumValvesInFile), False), ValveObjIndex, ValveOutputValues, OutputParamNum, "", 0, False, -1, False)

                    For ValveIndex = 1 To NumValvesInFile

                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(ValveOutputValues(ValveIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(ValveOutputValues(ValveIndex)))
                        End If
                    Next ValveIndex
                End If
                ValveOutputParam = Nothing
            Next OutputParamNum
        End If

        If NumHexsInFile > 0 Then
            ReDim HexOutputValues(NumHexsInFile)
            For OutputParamNum = 1 To 22
                HexOutputParam = COMPDATA.HexSumOutputParams(OutputParamNum)
                If HexParamRecOrder(OutputParamNum) > 0 Then

                    GetHexSumOutputVars(CInteger(CStr(NumHexsInFile), False), HexObjIndex, HexOutputValues, OutputParamNum, "", 0, False, -1, False)

                    For HexIndex = 1 To NumHexsInFile

                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(HexOutputValues(HexIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(HexOutputValues(HexIndex)))
                        End If
                    Next HexIndex
                End If

                HexOutputParam = Nothing
            Next OutputParamNum
        End If

        If NumTanksInFile > 0 Then
            ReDim TankOutputValues(NumTanksInFile)
            For OutputParamNum = 1 To 14
                TankOutputParam = COMPDATA.TankSumOutputParams(OutputParamNum)

                If TankParamRecOrder(OutputParamNum) > 0 Then

                    GetTankSumOutputVars(CInteger(CStr(NumTanksInFile), False), TankObjIndex, TankOutputValues, OutputParamNum, "", 0, False, -1, False)

                    For TankIndex = 1 To NumTanksInFile

                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(TankOutputValues(TankIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(TankOutputValues(TankIndex)))
                        End If
                    Next TankIndex
                End If
                TankOutputParam = Nothing
            Next OutputParamNum
        End If

        ' Only variables and goals whose Apply flag is set get a record, so this group's size
        ' depends on those flags at write time.
        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then

            For VarNum = 1 To GSCManager.NumVariables
                VariableObj = GSCManager.VariableObj(VarNum)
                If VariableObj.Apply Then

                    If ASCIIFile = False Then
                        FilePut(OutFileNum, CSng(VariableObj.VariableValueSolver))
                    Else
                        PrintLine(OutFileNum, CSng(VariableObj.VariableValueSolver))
                    End If
                End If
                VariableObj = Nothing
            Next VarNum

            For GoalNum = 1 To GSCManager.NumGoals
                GoalObj = GSCManager.GoalObj(GoalNum)
                If GoalObj.Apply Then

                    If ASCIIFile = False Then
                        FilePut(OutFileNum, CSng(GoalObj.GoalActualSolver))
                    Else
                        PrintLine(OutFileNum, CSng(GoalObj.GoalActualSolver))
                    End If
                End If
                GoalObj = Nothing
            Next GoalNum
        End If

        ' The automated-sizing pipe block is written only when sizing is in use and at least one
        ' such pipe is in the file.
        If IsAutomatedSizingUsedAny() = True Then
            If NumOptPipesInFile > 0 Then
                ReDim OptPipeOutputValues(NumOptPipesInFile)
                For OutputParamNum = 1 To 19
                    OptPipeOutputParam = COMPDATA.PipeOptOutputParams(OutputParamNum)
                    If OptPipeParamRecOrder(OutputParamNum) > 0 Then

                        GetPipeOptOutputVars(NumOptPipesInFile, OptPipeObjIndex, OptPipeOutputValues, OutputParamNum, "", 0, False, False)

                        For OptPipeIndex = 1 To NumOptPipesInFile

                            If ASCIIFile = False Then
                                FilePut(OutFileNum, CSng(OptPipeOutputValues(OptPipeIndex)))
                            Else
                                PrintLine(OutFileNum, CSng(OptPipeOutputValues(OptPipeIndex)))
                            End If
                        Next OptPipeIndex
                    End If
                    OptPipeOutputParam = Nothing
                Next OutputParamNum
            End If
        End If

        ' For fluid values the fluid loop sits between parameter and object. For example, 2
        ' parameters, 3 fluids and 10 pipes give 60 values, ordered parameter 1 fluid 1 pipes
        ' 1-10, then parameter 1 fluid 2, and so on.
        If NumPureFluidsInFile > 0 Then
            ' PipeOutputValues is resized again because it is reused from the pipe block above.
            ReDim PipeOutputValues(NumPipesInFile)

            For OutputParamNum = 1 To NumFluidPramsPerPipe
                For FluidNum = 1 To NumPureFluidsInFile
                    GetFluidPipeJctOutputVars(TransObjTypeEnum.TransObjTypeFluidPipeInfo, FluidPipeParamID(OutputParamNum), FluidNum, 0, PipeOutputValues)

                    For PipeIndex = 1 To NumPipesInFile

                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(PipeOutputValues(PipeIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(PipeOutputValues(PipeIndex)))
                        End If
                    Next PipeIndex
                Next FluidNum
            Next OutputParamNum
            ReDim JctOutputValues(NumJctsInFile)
            For OutputParamNum = 1 To NumFluidPramsPerJct
                For FluidNum = 1 To NumPureFluidsInFile
                    GetFluidPipeJctOutputVars(TransObjTypeEnum.TransObjTypeFluidJctInfo, FluidJctParamID(OutputParamNum), FluidNum, 0, JctOutputValues)

                    For JctIndex = 1 To NumJctsInFile

                        If ASCIIFile = False Then
                            FilePut(OutFileNum, CSng(JctOutputValues(JctIndex)))
                        Else
                            PrintLine(OutFileNum, CSng(JctOutputValues(JctIndex)))
                        End If
                    Next JctIndex
                Next FluidNum
            Next OutputParamNum
        End If


        ' Records the position after this time step so the next write or a completeness check can
        ' use it.
        LastRecord = Seek(OutFileNum)

    End Sub

    ''' <summary>
    ''' Reads one stored value. A parameter that fails ParameterOK returns the flag from
    ''' GetSpecialOutputFlags(3, False). A closed file returns the function's default of 0.
    ''' Otherwise the time step and record number are resolved and the value is read. Conversion out
    ''' of base units happens only when ReturnInBaseUnits is False.
    ''' </summary>
    Friend Function GetSingleValue(ByRef ObjectType As TransObjTypeEnum, ByRef ObjectIndexInFile As Integer, ByRef ParamType As Integer, Optional ByRef Time As Single = 0, Optional ByRef localTimeStep As Integer = -1, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = True, Optional ByRef ObjectFluidID As Long = 0) As Single
        Dim TransientValue As Single, LocTimeStep As Integer
        Dim TempLine As String, TempRecord As Long

        If ParameterOK(ObjectType, ObjectIndexInFile, ParamType, ObjectFluidID) = False Then
                GetSingleValue = GetSpecialOutputFlags(3, False)
                Exit Function
            End If
            ' Returning here leaves the result at 0, which differs from the flag returned for an
            ' invalid parameter.
            If FileIsOpen = False Then Exit Function

            LocTimeStep = localTimeStep
            ' A negative time step, including the default of -1, means the time step nearest to
            ' Time is used instead.
            If LocTimeStep < 0 Then
                LocTimeStep = GetNearestTimeStep(Time, False)
            End If
            TempRecord = GetRecord(ObjectType, ObjectIndexInFile, ParamType, LocTimeStep, ObjectFluidID)

            'Get the transientValue.
            If ASCIIFile = False Then
                FileGet(OutFileNum, TransientValue, TempRecord)
            Else
                Seek(OutFileNum, TempRecord)
                TempLine = LineInput(OutFileNum)
                ' A blank text line reads as 0 rather than failing the conversion.
                If String.IsNullOrWhiteSpace(TempLine) = False Then
                    TransientValue = CSng(TempLine)
                Else
                    TransientValue = 0
                End If
            End If

            If ReturnInBaseUnits = True Then
                GetSingleValue = TransientValue
            Else
                GetSingleValue = CodeBase.UNITS.ConvertValue(ObjectType, TransientValue, Units, "None")
            End If
    End Function

    Friend Function GetSinglePipeTransWHValue(ByRef Param As transFilePipeEnum, ByRef PipeTag As Integer, ByRef nSec As Long, Optional ByRef Time As Single = 0, Optional ByRef localTimeStep As Long = -1, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = False) As Single


    End Function
    ''' <summary>
    ''' Fills RangeValues with one value every Frequency time steps from the start step to the end
    ''' step. A start or end step below 0 is taken from the nearest step to timeStart or timeEnd. If
    ''' the start step comes after the end step, the routine returns with NumPoints and RangeValues
    ''' unchanged.
    ''' </summary>
    Friend Sub GetRangeValues(ByRef ObjectType As TransObjTypeEnum, ByRef ObjectIndexInFile As Integer, ByRef ParamType As Integer, ByRef NumPoints As Integer, ByRef RangeValues() As Single, Optional ByRef timeStart As Single = 0, Optional ByRef timeEnd As Single = -1, Optional ByRef timeStepStart As Integer = -1, Optional ByRef timeStepEnd As Integer = -1, Optional ByRef Units As String = "None", Optional ByRef ReturnInBaseUnits As Boolean = True)

        Dim ValNum As Integer, IndexNum As Integer
        Dim TempValue As Single
        Dim TimeStepStartLoc As Integer, TimeStepEndLoc As Integer
        Dim ObjectFluidID As Long


        If ParameterOK(ObjectType, ObjectIndexInFile, ParamType, ObjectFluidID) = False Then Exit Sub
        If FileIsOpen = False Then Exit Sub

        TimeStepStartLoc = timeStepStart
        If TimeStepStartLoc < 0 Then
            TimeStepStartLoc = GetNearestTimeStep(timeStart, False)
        End If
        TimeStepEndLoc = timeStepEnd
        If TimeStepEndLoc < 0 Then
            TimeStepEndLoc = GetNearestTimeStep(timeEnd, False)
        End If

        If TimeStepStartLoc > TimeStepEndLoc Then

            Exit Sub
        End If
        ' For example, start 10, end 50 and Frequency 10 give (50 - 10) / 10 + 1 = 5 points, at
        ' steps 10, 20, 30, 40 and 50.
        NumPoints = NearLong(((TimeStepEndLoc - TimeStepStartLoc)) / Frequency + 1, False)

        ' Sized to NumPoints with element 0 unused; values go into elements 1 through NumPoints.
        ReDim RangeValues(NumPoints)

        For ValNum = 1 To NumPoints

            IndexNum = (ValNum - 1) * Frequency + TimeStepStartLoc
            ' Each point is read in base units, and the unit conversion below is applied here once
            ' per point instead of inside GetSingleValue.
            TempValue = GetSingleValue(ObjectType, ObjectIndexInFile, ParamType, 0, IndexNum, "None", True, 0)

            If ReturnInBaseUnits = True Then
                RangeValues(ValNum) = TempValue
            Else
                RangeValues(ValNum) = CodeBase.UNITS.ConvertValue(ObjectType, TempValue, Units, "None")
            End If
        Next ValNum
    End Sub


    ' CreateAndOpenFile:  Does everything necessary to create and open a file
    ' for the transient output of the active scenario.
    Friend Sub CreateAndOpenFile()


        ' Errors are suppressed only in EXE mode; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        ' Any existing handle is closed before a new file number is taken, so an earlier open file
        ' is not left dangling.
        If FileExists(CStr(COMPDATA.ScenarioMgr.ActiveScenario.TransientOutputFileNameFullPath)) = True OrElse OutFileNum > 0 Then
            CloseFile()
        End If
        OutFileNum = FreeFile()


        With COMPDATA.ScenarioMgr.ActiveScenario
            If String.IsNullOrEmpty(.TransientOutputFileName) Then
                ' Defines the name of the file
                .TransientOutputFileName = GetAvailableTransientOutputFilename()
            Else
                ' Delete any existing transient file so that it is not kept under the old name.
                If FileExists(.TransientOutputFileNameFullPath) = True Then
                    Kill(.TransientOutputFileNameFullPath)
                End If

                ' Clear the file name so that a new name is created.
                .TransientOutputFileName = ""

                ' Defines the name of the file
                .TransientOutputFileName = GetAvailableTransientOutputFilename()
            End If


            ' A file may already exist under the newly chosen name; it is removed so the new file
            ' starts empty.
            If FileExists(CStr(.TransientOutputFileNameFullPath)) = True Then
                Kill(.TransientOutputFileNameFullPath)
            End If

            If ASCIIFile = False Then
                Err.Clear()
                ' Random mode with RecordLength fixes every record at the same size, so a record
                ' number maps directly to a file offset.
                FileOpen(OutFileNum, .TransientOutputFileNameFullPath, OpenMode.Random, , , RecordLength)
                ' Error 75 is a path or file access error. The open is retried once after a short
                ' delay, and a second failure sets SolverError and leaves without marking the file
                ' open.
                If Err.Number = 75 Then
                    Delay(1)
                    Err.Clear()
                    FileOpen(OutFileNum, .TransientOutputFileNameFullPath, OpenMode.Random, , , RecordLength)
                    If Err.Number = 75 Then
                        SolverError = SolverErrorEnum.OUT_FILE_PERMISSIONS_ERROR
                        Exit Sub
                    End If
                End If
                If EXE_Mode Then On Error Resume Next
            Else
                ' Text output uses sequential Output mode, with each value written later as its
                ' own line.
                FileOpen(OutFileNum, .TransientOutputFileNameFullPath, OpenMode.Output, , , -1)
            End If

        End With


        ' The file version and scenario index are set before any section writer runs.
        FileVersion = 11
        ScenarioIndexForFile = COMPDATA.ScenarioMgr.CurrentNumber

        ' The sections are written in the order that OpenFile reads them. When a section is
        ' skipped, its start record is set to the previous section's start so the next section
        ' begins there.
        SetupOutputOrder()

        SetupAndWriteHeaderInfo()
        WriteOutputParamOrder()
        SetupAndWriteObjectTagsAndIDs()

        If FileVersion >= 11 Then
            SetupAndWriteInputData()
        Else
            StartingTransWHDescRecord = StartingPipeInputRecord
        End If

        If OrigFileAppNum = appNumbers.appNumberImpulse Then


            SetupAndWriteTransWHDesc()
        ElseIf OrigFileAppNum = appNumbers.appNumberXStream Then


            SetupAndWriteXStreamDesc()
        Else
            StartingStaticRecord = StartingTransWHDescRecord
        End If

        ' The static area is written last, after every start record before it has been fixed.
        WriteStaticArea()


        ' Both flags are set only after every section has been written.
        FileInfoExists = True
        FileIsOpen = True

    End Sub

    ' OpenFile:  opens the transient output file of a scenario.
    Friend Sub OpenFile(Optional ByRef SteadyRun As Boolean = False, Optional ByRef ScenarioIndex As Integer = -1, Optional ByRef ClearAndRereadFileInfo As Boolean = False)

        Dim ScenarioIndexLoc As Integer
        ' An already open file is kept as is, so a different ScenarioIndex is ignored until the
        ' file is closed.
        If FileIsOpen = True Then Exit Sub

        CloseFile(ClearAndRereadFileInfo)

        ' A ScenarioIndex below 1, including the default of -1, selects the current scenario.
        If ScenarioIndex < 1 Then
            ScenarioIndexLoc = COMPDATA.ScenarioMgr.CurrentNumber
        Else
            ScenarioIndexLoc = ScenarioIndex
        End If
        OutFileNum = FreeFile()

        With COMPDATA.ScenarioMgr.Scenario(ScenarioIndexLoc)
            If FileExists(CStr(.TransientOutputFileNameFullPath)) = False Then
                FileIsOpen = False
                Exit Sub
            End If

            If ASCIIFile = False Then
                FileOpen(OutFileNum, .TransientOutputFileNameFullPath, OpenMode.Random, , , RecordLength)
            Else
                ' Text files are opened for shared input, so in that mode the file is only read.
                FileOpen(OutFileNum, .TransientOutputFileNameFullPath, OpenMode.Input, , OpenShare.Shared, -1)
            End If

        End With

        ScenarioIndexForFile = ScenarioIndexLoc

        ' If the header cannot be read, the file is closed and both flags are cleared without
        ' reading further sections.
        If ReadHeaderInfo() = True Then
            ReadOutputParamOrder()
            ReadObjectTagsAndIDs()

            If FileVersion >= 11 Then

                ReadInputData()
            Else

                ' Files older than version 11 have no stored input data, so it is taken from the
                ' scenario. The description section then starts where pipe input would have
                ' started.
                GetInputDataFromScenario()
                StartingTransWHDescRecord = StartingPipeInputRecord
            End If

            If OrigFileAppNum = appNumbers.appNumberImpulse Then

                ReadTransWHDesc()
            ElseIf OrigFileAppNum = appNumbers.appNumberXStream Then


                ReadXStreamDesc()
            Else
                StartingStaticRecord = StartingTransWHDescRecord
            End If

            ' The record pointers are set up only after all descriptive sections have been read,
            ' because the data areas follow them.
            SetupStartingRecPointers()

            ' An incomplete file is closed and deleted rather than left open for reading.
            If IsFileComplete() = False Then
                CloseAndDeleteFile()
                FileInfoExists = False
                FileIsOpen = False
            Else
                FileInfoExists = True
                FileIsOpen = True
            End If
        Else
            CloseFile(ClearAndRereadFileInfo)
            FileInfoExists = False
            FileIsOpen = False
        End If
    End Sub

    ' CloseFile closes the file and erases some of the original information
    ' that was used to describe the file
    Friend Sub CloseFile(Optional ByRef ClearFileInfo As Boolean = False)
        ' An OutFileNum of 0 means no handle is held; it is reset to 0 afterward so a repeated
        ' call closes nothing.
        If OutFileNum > 0 Then
            FileClose(OutFileNum)
        End If

        OutFileNum = 0

        FileIsOpen = False

        ' File description data is cleared only on request; by default it survives the close.
        If ClearFileInfo = True Then
            ClearFileInfoData()
        End If

    End Sub

End Class
