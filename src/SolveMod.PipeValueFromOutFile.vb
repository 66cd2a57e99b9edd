Option Compare Text

#Region "Imports"
Imports System.IO
Imports System.Math
#End Region



Partial Friend Module SolveMod

    'used to hold output where index can change depending on
    ' scenario due to some results not being displayed if not chosen

#Region "Support Transient Stuff"

    ''' <summary>
    ''' Returns the slot of the transient file for the current scenario, or 0 when none matches.
    ''' Callers then use the archive file.
    ''' </summary>
    Friend Function GetCurrentScenarioTransOutFileIndex() As Integer
        Dim i, Index As Integer
        ' Return 0 if not found
        Index = 0
        For i = 1 To MSOutputNumScenarios
            If MSOutputTransFile(i).ScenarioIndexForFile = ScenarioMgr.CurrentNumber Then
                Index = i
                Exit For
            End If
        Next i
        GetCurrentScenarioTransOutFileIndex = Index
    End Function

    ' this handles either transient or archive files
    Friend Function GetSpecificDataFromTransFile(ByRef ScenarioIndex As Integer, ByRef ObjectType As TransObjTypeEnum, ByRef ObjTag As Integer, ByRef ParameterID As Integer, Optional ByRef Time As Single = 0, Optional ByRef TimeStep As Integer = 0, Optional ByVal SuggestedIndex As Integer = 0) As Single
        Dim i, currentIndex, Index, FileError As Integer
        Dim ReturnVal As Single
        Dim TransFile As CTransientOutput
        FileError = 0
        ' see if we already have file
        currentIndex = 0
        For i = 1 To MSOutputNumScenarios
            If MSOutputScenarioIndex(i) = ScenarioIndex Then
                currentIndex = i
                Exit For
            End If
        Next i
        If currentIndex > 0 Then
            If MSOutputTransFile(currentIndex).FileIsOpen Then
                TransFile = MSOutputTransFile(currentIndex)
            Else
                ' handle case where ScenarioIndex not closed due to not displayed trans file
                currentIndex = 0
            End If
        End If
        ' A temporary file is opened when the scenario has no slot or its slot's file is closed,
        ' so callers need not open it beforehand.
        If currentIndex = 0 Then
            ' open file if not open
            TransFile = New CTransientOutput
            TransFile.OpenFile(False, ScenarioIndex, True)
            If Not TransFile.FileIsOpen Then
                ' don't report error, error defined in host app
                FileError = 1
            End If
        End If
        If FileError = 0 Then
            Index = TransFile.GetObjIndexFromTag(ObjectType, ObjTag, SuggestedIndex)
            If Index > 0 Then
                ReturnVal = TransFile.GetSingleValue(ObjectType, Index, ParameterID, Time, TimeStep, "None", True, 0)
            Else
                ' Flag 6 is returned both when the tag is absent from the file and when the file
                ' could not be opened.
                ReturnVal = GetSpecialOutputFlags(6, False)
            End If
        Else
            ReturnVal = GetSpecialOutputFlags(6, False)
        End If
        ' Only a file opened in this call is closed here. A cached multi-scenario file found above
        ' stays open for later calls.
        If FileError = 0 And currentIndex = 0 Then
            TransFile.CloseFile(False)
        End If
        TransFile = Nothing
        GetSpecificDataFromTransFile = ReturnVal
    End Function


    Friend Function GetValueFromTransFile(ByRef TransFileIndex As Integer, ByRef ObjectType As TransObjTypeEnum, ByRef ObjectIndexInFile As Integer, ByRef ParamType As Integer, ByRef TimeStep As Integer, Optional ByRef MinMaxFlag As MaxMinEnum = MaxMinEnum.MinFlag) As Single
        Dim ReturnValue As Single
        ' TransFileIndex 0 selects the archive file, and 1 to MSOutputNumScenarios selects a
        ' multi-scenario file. Any other value returns 0. TimeStep -1 asks for the max or min over
        ' all steps, chosen by MinMaxFlag.
        If TransFileIndex = 0 Then
            ' archive file results
            If TimeStep = -1 Then
                ReturnValue = TransOutFile.GetMaxMinValue(ObjectType, ObjectIndexInFile, ParamType, MinMaxFlag, True, 0, -1, -1, -1, "None", True)
            Else
                ReturnValue = TransOutFile.GetSingleValue(ObjectType, ObjectIndexInFile, ParamType, 0, TimeStep, "None", True, 0)
            End If
        ElseIf TransFileIndex > 0 And TransFileIndex <= MSOutputNumScenarios Then
            ' transient file results
            If TimeStep = -1 Then
                ReturnValue = MSOutputTransFile(TransFileIndex).GetMaxMinValue(ObjectType, ObjectIndexInFile, ParamType, MinMaxFlag, True, 0, -1, -1, -1, "None", True)
            Else
                ReturnValue = MSOutputTransFile(TransFileIndex).GetSingleValue(ObjectType, ObjectIndexInFile, ParamType, 0, TimeStep, "None", True, 0)
            End If
        End If
        GetValueFromTransFile = ReturnValue
    End Function

    ''' <summary>
    ''' Index -1 means OutputRow is a row of multi-scenario output. Otherwise OutputRow is the model
    ''' pipe index itself. On return, PipeIndex above 0 is a model index to read from, 0 means
    ''' TransValue holds the result, and -1 means suppress.
    ''' </summary>
    Private Sub GetPipeIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Integer, ByRef OutType As Integer, ByRef TimeStep As Integer, ByRef GetDataFromTransientFile As Boolean, ByRef PipeIndex As Integer, ByRef TransValue As Double)
        Dim TransIndex As Integer
        If Index = -1 Then
            PipeIndex = MSPipeOutput(OutputRow)
            TransIndex = MSOutputTransFileIndex(MSPipeOutput.MSOutScenIndex(OutputRow))
            ' Remapping is skipped when MultiScenDisplay is not 0, so PipeIndex then stays the
            ' model index taken from the output row.
            If TransIndex > 0 And GetDataFromTransientFile And COMPDATA.OutputData.MultiScenDisplay = 0 Then      ' only do if reading from transfile (when graphing cannot have multiple archives open  )
                ' Pipes are found in the transient file by their number (tag), with the model
                ' index passed as a suggestion, because the file's pipe index can differ from the
                ' model's.
                PipeIndex = GetTransFileIndexFromTag(TransIndex, TransObjTypeEnum.TransObjTypePipe, PipeObj(PipeIndex).Number, PipeIndex)
            End If
        Else
            PipeIndex = OutputRow
        End If
#Region "Transient Values"
        If PipeIndex > 0 Then
            If GetDataFromTransientFile Then
                ' this could be from a transient file or archive file if From data tips
                ' can actually only have one archive in memory for graphing
                If Index >= 0 Then
                    ' if multiscen transient file may be open
                    TransIndex = GetCurrentScenarioTransOutFileIndex()
                    If TransIndex > 0 Then
                        If MSOutputTransFile(TransIndex).FileIsOpen Then
                            ' get pipe index for trans file
                            PipeIndex = GetTransFileIndexFromTag(TransIndex, TransObjTypeEnum.TransObjTypePipe, PipeObj(PipeIndex).Number, PipeIndex)
                        Else
                            TransIndex = 0
                        End If
                    End If
                    ' this could happen from a multiscen transient output
                    If TransIndex = 0 Then
                        If TransOutFile.FileIsOpen Then
                            PipeIndex = GetTransFileIndexFromTag(0, TransObjTypeEnum.TransObjTypePipe, PipeObj(PipeIndex).Number, PipeIndex)
                        Else
                            TransIndex = -1
                        End If
                    End If
                End If
                ' TransIndex 0 reads the archive file, above 0 a multi-scenario file, and below 0
                ' gives the flag. With Index = -1, TransIndex still holds the slot found from the
                ' output row.
                If TransIndex = 0 Then
                    TransValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypePipe, PipeIndex, OutType, 0, TimeStep, "None", True, 0)
                ElseIf TransIndex > 0 Then
                    TransValue = MSOutputTransFile(TransIndex).GetSingleValue(TransObjTypeEnum.TransObjTypePipe, PipeIndex, OutType, 0, TimeStep, "None", True, 0)
                Else
                    TransValue = GetSpecialOutputFlags(3, False)
                End If
                ' PipeIndex is reset to 0 after every transient read so the caller uses TransValue
                ' instead of looking the pipe up in the model.
                PipeIndex = 0
            Else
                ' initialize transient value
                TransValue = 0.0#
                ' test if should be output based on text & scenario
                If Index = -1 Then
                    ' test if not highlighted then do not output
                    PipeIndex = MSPipeOutput.CurrentScenarioObjIndex(OutputRow)
                    ' may need to test if index text and scenario are appropriate
                    If COMPDATA.PipeOutputParams(OutType).TextOnlyOutput Then
                        ' check if same scenario
                        If MSPipeOutput.ScenIndex(OutputRow) <> ScenarioMgr.CurrentNumber Then
                            ' -1 tells the caller to suppress text-only output for a row belonging
                            ' to another scenario.
                            PipeIndex = -1
                        End If
                    End If
                End If
            End If
        Else
            ' A row without a pipe gets the flag value and no index.
            TransValue = GetSpecialOutputFlags(3, False)
            PipeIndex = 0
        End If
#End Region
    End Sub


    ' added support for optimization to get data from transient files

    Private Sub GetOptPipeIndexOrValueFromOutFile(ByRef Index As Integer, ByRef OutputRow As Integer, ByRef RowOptPipeIndex() As Integer, ByRef OutType As Integer, ByRef TimeStep As Integer, ByRef GetDataFromTransientFile As Boolean, ByRef UseArchiveStringData As Boolean, ByRef PipeIndex As Integer, ByRef TransValue As Double, ByRef ArchiveStringValue As String)
        Dim TempArchiveStringValue As String = Nothing
        Dim ErrValue As Integer = Nothing
        ' Starting from UseArchiveStringData lets the caller force the archive-text path for every
        ' output type.
        Dim OutputStatusMessages As Boolean = UseArchiveStringData
        Dim OptPipeIndex As Integer = Nothing
        Dim TransIndex As Integer = Nothing
        Dim ScenNum As Integer
        If Index = -1 Then
            PipeIndex = MSOptPipeOutput(OutputRow)
            OptPipeIndex = MSOptPipeOutput.ObjTypeIndex(OutputRow)
            TransIndex = MSOutputTransFileIndex(MSOptPipeOutput.MSOutScenIndex(OutputRow))
            ' Rows without an optimization object index can still show outputs 17 to 19, which
            ' come from stored archive text and not from a file.
            If OptPipeIndex = 0 Then
                Select Case OutType
                    Case 17, 18, 19
                        OutputStatusMessages = True
                End Select
            End If
        Else
            ' With Index >= 0, OptPipeIndex stays 0 until it is looked up by tag in a transient
            ' file below.
            PipeIndex = RowOptPipeIndex(OutputRow)
        End If
        ' A row with no object index and no archive-text output has nothing to show, so both the
        ' number and the text get their not-available values.
        If Index = -1 And OptPipeIndex = 0 And Not OutputStatusMessages Then
            TransValue = GetSpecialOutputFlags(3, False)
            PipeIndex = 0
            ArchiveStringValue = GetSpecialOutputTextNA()
            Exit Sub
        End If
        If PipeIndex > 0 Then
            If GetDataFromTransientFile And Not OutputStatusMessages Then
                ' this could be from a transient file or archive file if From data tips
                ' can actually only have one archive in memory for graphing
                If Index >= 0 Then
                    ' if multiscen transient file may be open
                    TransIndex = GetCurrentScenarioTransOutFileIndex()
                    If TransIndex > 0 Then
                        If MSOutputTransFile(TransIndex).FileIsOpen Then
                            ' get pipe index for trans file
                            OptPipeIndex = GetTransFileIndexFromTag(TransIndex, TransObjTypeEnum.TransObjTypeOptPipe, PipeObj(PipeIndex).Number, 0)
                        Else
                            TransIndex = 0
                        End If
                    End If
                    ' this could happen from a multiscen transient output
                    If TransIndex = 0 Then
                        If TransOutFile.FileIsOpen Then
                            OptPipeIndex = GetTransFileIndexFromTag(0, TransObjTypeEnum.TransObjTypeOptPipe, PipeObj(PipeIndex).Number, 0)
                        Else
                            TransIndex = -1
                        End If
                    End If
                End If
                If TransIndex = 0 Then
                    TransValue = TransOutFile.GetSingleValue(TransObjTypeEnum.TransObjTypeOptPipe, OptPipeIndex, OutType, 0, TimeStep, "None", True, 0)
                ElseIf TransIndex > 0 Then
                    TransValue = MSOutputTransFile(TransIndex).GetSingleValue(TransObjTypeEnum.TransObjTypeOptPipe, OptPipeIndex, OutType, 0, TimeStep, "None", True, 0)
                Else
                    TransValue = GetSpecialOutputFlags(3, False)
                End If
                ' As in the pipe version, 0 tells the caller the value is already in TransValue.
                PipeIndex = 0
            ElseIf OutputStatusMessages Then
                ' added support for optimization to output opt archive string type data
                ' initialize transient value
                TransValue = 0.0#
                Dim PipeNumber As Integer = PipeObj(PipeIndex).Number
                ' test if should be output based on text & scenario
                If Index = -1 Then
                    ' test if not highlighted then do not output
                    ScenNum = MSOptPipeOutput.ScenIndex(OutputRow)
                Else
                    ScenNum = ScenarioMgr.CurrentNumber
                End If
                ScenarioMgr.Scenario(ScenNum).GetArchiveLineForTag(objtypesEnum.objtypePipeOptOutput, 1, PipeNumber, TempArchiveStringValue, ErrValue)
                If ErrValue = 0 Then
                    PipeObj(PipeIndex).GetOptArchiveOutputValue(TempArchiveStringValue, OutType, ArchiveStringValue, ErrValue)

                    If ErrValue = 0 Then
                        ' PipeIndex stays above 0 when the archive text could not be parsed, so
                        ' only a successful read marks the value as returned.
                        PipeIndex = 0
                    End If
                    If OutType = 19 Then
                        ' Output 19 is numeric, so its text is moved into TransValue and
                        ' ArchiveStringValue emptied.
                        TransValue = CSingle(ArchiveStringValue, False, False)
                        ArchiveStringValue = ""
                    End If
                Else
                    ArchiveStringValue = GetSpecialOutputTextNA()
                End If
            Else
                ' initialize transient value
                TransValue = 0.0#
                ' test if should be output based on text & scenario
                If Index = -1 Then
                    ' test if not highlighted then do not output
                    PipeIndex = MSOptPipeOutput.CurrentScenarioObjIndex(OutputRow)
                    ' may need to test if index text and scenario are appropriate
                    If COMPDATA.PipeOptOutputParams(OutType).TextOnlyOutput Then
                        ' check if same scenario
                        If MSOptPipeOutput.ScenIndex(OutputRow) <> ScenarioMgr.CurrentNumber Then
                            ' -1 suppresses text-only output for a row of another scenario.
                            PipeIndex = -1
                        End If
                    End If
                End If
            End If
        Else
            TransValue = GetSpecialOutputFlags(3, False)
            PipeIndex = 0
            ArchiveStringValue = GetSpecialOutputTextNA()
        End If
    End Sub

#End Region


End Module
