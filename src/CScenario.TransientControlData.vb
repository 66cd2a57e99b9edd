Option Strict Off
Option Explicit On

Imports Arro.ExcelInterface
Imports EventLogging
Imports System.IO

Partial Friend Class CScenario

    'used in finding a pipe or junction in one of the scenario Total or List collections.
    Friend Function FindObjIndexInScenarioList(ByRef ObjType As Integer, ByRef ObjTag As Integer, Optional ByRef ListType As Integer = 0) As Integer


        'ListType = 0 => search Data List collection (use in LineData activity)
        'ListType = 1 => search Data Total collection (use in ProjectData activity)

        If EXE_Mode Then On Error Resume Next

        'search the appropriate data list (Data or Total) for the passed tag value
        If ListType = 0 Then
            ' ObjType 1 is a junction and 2 is a pipe. IndexOf returns -1 when the tag is absent.
            If ObjType = 1 Then
                FindObjIndexInScenarioList = mvarScenarioJctTagsList.IndexOf(ObjTag)
            ElseIf ObjType = 2 Then
                FindObjIndexInScenarioList = mvarScenarioPipeTagsList.IndexOf(ObjTag)
            End If
        ElseIf ListType = 1 Then
            If ObjType = 1 Then
                FindObjIndexInScenarioList = mvarScenarioJctTagsTotal.IndexOf(ObjTag)
            ElseIf ObjType = 2 Then
                FindObjIndexInScenarioList = mvarScenarioPipeTagsTotal.IndexOf(ObjTag)
            End If
        Else
            ' A ListType other than 0 or 1 always reports not found.
            FindObjIndexInScenarioList = -1
        End If

    End Function 'FindObjIndexInScenarioList

    'used when a junction or pipe object previously defined in a scenario is 
    'deleted and removed from the network with no "Revert To Parent" action occuring.
    Friend Sub RemoveScenarioJctPipe(ByRef ObjType As Integer, ByRef ObjTag As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim ObjIndex As Integer

        'search the scenario Data list collections for the passed tag value
        'If it is found, remove it, regardless of the scenario type
        ObjIndex = FindObjIndexInScenarioList(ObjType, ObjTag)
        ' Tag and data lists are parallel, with one entry per index. Both must be removed together
        ' or later lookups would read another object's data.
        If ObjIndex > -1 Then
            If ObjType = 1 Then
                mvarScenarioJctTagsList.RemoveAt(ObjIndex)
                mvarScenarioJctDataList.RemoveAt(ObjIndex)
            ElseIf ObjType = 2 Then
                mvarScenarioPipeTagsList.RemoveAt(ObjIndex)
                mvarScenarioPipeDataList.RemoveAt(ObjIndex)
            End If
        End If

        'search the scenario Total collections for the passed tag value
        'if it is found remove it
        ObjIndex = FindObjIndexInScenarioList(ObjType, ObjTag, 1)
        If ObjIndex > -1 Then
            If ObjType = 1 Then
                ' The Total collections are parallel as well: tag, name and type for junctions,
                ' and tag and name for pipes.
                mvarScenarioJctTagsTotal.RemoveAt(ObjIndex)
                mvarScenarioJctNameTotal.RemoveAt(ObjIndex)
                mvarScenarioJctTypeTotal.RemoveAt(ObjIndex)
            ElseIf ObjType = 2 Then
                mvarScenarioPipeTagsTotal.RemoveAt(ObjIndex)
                mvarScenarioPipeNameTotal.RemoveAt(ObjIndex)
            End If
        End If

    End Sub 'RemoveScenarioJctPipe

    Friend Sub ChangeScenarioJctPipe(ByRef ObjType As COMPDATA.objtypesEnum, ByRef OldTag As Integer, ByRef NewTag As Integer,
                   ByRef ObjName As String, ByRef JctType As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim ObjIndex As Integer

        ObjIndex = FindObjIndexInScenarioList(ObjType, OldTag)

        ' The Data list entry is found by the old tag. The tag list and the data string are both
        ' changed at the same index, so they stay paired.
        If ObjIndex > -1 Then
            'change the tag in the scenario list collection
            If ObjType = COMPDATA.objtypesEnum.objtypeJct Then
                mvarScenarioJctTagsList(ObjIndex) = NewTag
            ElseIf ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                mvarScenarioPipeTagsList(ObjIndex) = NewTag
            End If

            'change the old tag in the data string for the scenario
            ChangeTagInDataString(ObjType, ObjIndex, OldTag, NewTag)

        End If

        ' The Total collections are searched separately from the Data list. An object can be in
        ' Total without having scenario data.
        ObjIndex = FindObjIndexInScenarioList(ObjType, OldTag, 1)

        ' An old tag of 0 that is not in the Total collections marks an object new to this
        ' scenario. It is added under its new tag, name and (for junctions) type.
        If OldTag = 0 And ObjIndex = -1 Then
            'the selected object has no tag and has not been previously added to the scenario

            If ObjType = COMPDATA.objtypesEnum.objtypeJct Then
                AddJctTagNameToList(NewTag, ObjName, JctType)
            ElseIf ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                AddPipeTagNameToList(NewTag, ObjName)
            End If
        ElseIf ObjIndex > -1 Then
            'change the tag in the scenario total collection
            If ObjType = COMPDATA.objtypesEnum.objtypeJct Then
                mvarScenarioJctTagsTotal(ObjIndex) = NewTag
            ElseIf ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                mvarScenarioPipeTagsTotal(ObjIndex) = NewTag
            End If
        End If

    End Sub 'ChangeScenarioJctPipe

    'used by the ChangeScenarioJctPipe function to change the tag in a scenario's ScenarioDataList string
    Private Sub ChangeTagInDataString(ByRef ObjType As Integer, ByRef ObjIndex As Integer, ByRef OldTag As Integer, ByRef NewTag As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim TempStr As String
        Dim StartPos As Integer
        Dim SepPos As Integer
        Dim NewStr As String

        If ObjType = 1 Then
            TempStr = mvarScenarioJctDataList.Item(ObjIndex)
        ElseIf ObjType = 2 Then
            TempStr = mvarScenarioPipeDataList.Item(ObjIndex)
        End If

        'the first section of the data string may have a "DELETED," substring at the beginning of the string
        'if true set the start position of the iteration string for where the FIND string starts from
        'if false start at the beginning of the string
        If TempStr.Substring(0, 7) = "DELETED" Then
            ' The "DELETED" prefix is followed by a comma, so the tag search starts after those 8
            ' characters.
            StartPos = 8
        Else
            StartPos = 0
        End If

        'now look for a comma
        SepPos = TempStr.IndexOf(",", StartPos)

        ' For a junction the tag is the second field of the data string, so one more comma is
        ' skipped. For example, "DELETED,a,12,x" gives StartPos 10 and SepPos 12, and the result
        ' is "DELETED,a," & NewTag & ",x". For a pipe the tag is the first field after any prefix.
        If ObjType = 1 Then
            'we now have the location of the second comma
            'we need to skip to the third comma
            StartPos = SepPos + 1
            SepPos = TempStr.IndexOf(",", StartPos)
        End If

        NewStr = ""

        'to be in the string somewhere should never occur but we will check just in case
        If StartPos > 0 Then
            ' The text before the tag is kept only when the tag does not start the string. For an
            ' undeleted pipe StartPos is 0, so the new string begins with the new tag.
            NewStr = TempStr.Substring(0, StartPos)
        End If

        'adding the new tag number and adding the rest of the string
        'just required to add the rest of the string
        NewStr = NewStr & CommonStrings.ToSTR(NewTag) & TempStr.Substring(SepPos)

        If ObjType = 1 Then
            mvarScenarioJctDataList.Item(ObjIndex) = NewStr
        ElseIf ObjType = 2 Then
            mvarScenarioPipeDataList.Item(ObjIndex) = NewStr
        End If

    End Sub
    Private Sub Class_Terminate_Renamed()

        Dim i As Integer

        ' Project fluids are held 1-based, from 1 to NumberOfProjectFluids.
        For i = 1 To ScenarioSysProps.NumberOfProjectFluids
            ScenarioSysProps.ProjectFluid(i) = Nothing
        Next i

        mvarParentFluidGroupApplied = Nothing

        ScenarioFluidGroupApplied = Nothing

        mvarParentGSCGoals = Nothing

        mvarParentGSCVariables = Nothing

        ScenarioGSCGoals = Nothing

        ScenarioGSCVariables = Nothing

    End Sub 'Class_Terminate_Renamed
    Friend Sub New()

        ' Any exception from Class_Initialize_Renamed is discarded, so construction always
        ' completes, even if initialization stopped partway.
        Try
            Class_Initialize_Renamed()

        Catch ex As Exception
            'Empty error handler
        End Try

    End Sub

#Region "Transient Control, PFA Parameters, and Summary Output Metods - Scenario Type Output and All Scenario Types"

    Private Sub BuildTransientControlData(ByRef ScenarioIndex As Integer, ByRef LocalTransientControlUDT As COMPDATA.TransientControlStyle, ByRef ErrLocation As String)

        If EXE_Mode Then On Error Resume Next

        Dim Terminate As Integer
        Dim GotLine As String
        Dim CharPos As Integer

        Terminate = 0
        CharPos = 0

        ErrLocation = ""

        ' Index 0 reads this scenario's own stored lines. Any other index reads that scenario's
        ' lines from ScenarioMgr.
        If ScenarioIndex = 0 Then
            SendDataToReadMod(5)
        Else
            ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(5)
        End If

        GetInputLine("StartTime", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        ' A key that is not found (CharPos 0) leaves the existing field value unchanged.
        If CharPos > 0 Then
            LocalTransientControlUDT.StartTime = CSingle(GotLine, True, False)
        End If

        GetInputLine("StopTime", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.StopTime = CSingle(GotLine, True, False)
        End If

        GetInputLine("TimeStep", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.TimeStep = CSingle(GotLine, True, False)
        End If

        GetInputLine("TimeUnits", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.TimeUnits = GotLine
        End If

        GetInputLine("TimeStepUnits", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.TimeStepUnits = GotLine
        End If

        ' The seconds values are derived only after both value and unit lines are read. Start and
        ' stop share TimeUnits, while the step uses TimeStepUnits. If Convert_To_seconds returned
        ' 60 for TimeUnits, a StartTime of 2 would give 120.
        LocalTransientControlUDT.StartTimeSeconds = LocalTransientControlUDT.StartTime * Convert_To_seconds(LocalTransientControlUDT.TimeUnits)
        LocalTransientControlUDT.StopTimeSeconds = LocalTransientControlUDT.StopTime * Convert_To_seconds(LocalTransientControlUDT.TimeUnits)
        LocalTransientControlUDT.TimeStepSeconds = LocalTransientControlUDT.TimeStep * Convert_To_seconds(LocalTransientControlUDT.TimeStepUnits)


        GetInputLine("Frequency", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.Frequency = CInteger(GotLine, False)
        End If

        ' For scenario type 1 the frequency is forced to 1 whatever the file says. This must
        ' follow the Frequency read so it overrides it.
        If ScenarioIndex = 0 AndAlso Me.ScenarioTypeFlag = 1 Then 'ScenarioTypeFlag
            LocalTransientControlUDT.Frequency = 1
        ElseIf ScenarioIndex > 0 AndAlso ScenarioMgr.Scenario(ScenarioIndex).ScenarioTypeFlag = 1 Then 'ScenarioTypeFlag
            LocalTransientControlUDT.Frequency = 1
        End If

        GetInputLine("TotalSteps", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.TotalTimeSteps = CInteger(GotLine, False)
        End If


        GetInputLine("DifferenceMethod", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.DifferenceMethod = CInteger(GotLine, False)
        End If

        GetInputLine("RelativeTolerance", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.RelativeTolerance = CSingle(GotLine, True, False)
        End If

        GetInputLine("AbsoluteTolerance", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.AbsoluteTolerance = CSingle(GotLine, True, False)
        End If

        GetInputLine("AbsoluteToleranceUnits", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.AbsoluteToleranceUnits = GotLine
        End If

        GetInputLine("MaxIterations", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then
            'READ_LINE could not find the requested sring. Invalid file format.
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.MaxIterations = CInteger(GotLine, False)
        End If

        GetInputLine("Relaxation", CharPos, GotLine, ErrLocation)

        If CharPos = 0 And Terminate Then  'READ_LINE could not find the requested sring. Invalid file format
            Exit Sub
        End If
        If CharPos > 0 Then
            LocalTransientControlUDT.Relaxation = CSingle(GotLine, True, False)
        End If

        If Not Terminate Then
            'the section is completely read,
            'it is OK to clear the trace file name
            ErrLocation = ""
        End If

    End Sub

    Private Sub BuildPFAParameterData(ByRef ScenarioIndex As Integer, ByRef LocalPFAParametersUDT As COMPDATA.PFAParamsStruct, ByRef ErrLocation As String)


    End Sub

    ''' <summary>
    ''' CopyLevel 0 copies every group from the parent. Levels 1 to 5 copy only the start time, stop
    ''' time, time step, frequency, or solver tolerance settings.
    ''' </summary>
    Friend Sub SetTransientControlSameAsParent(ByRef CopyLevel As Integer)

        If EXE_Mode Then On Error Resume Next

        If CopyLevel = 1 Or CopyLevel = 0 Then

            TransientControl.StartTime = mvarParentTransientControlData.StartTime
            TransientControl.TimeUnits = mvarParentTransientControlData.TimeUnits
            TransientControl.StartTimeSeconds = TransientControl.StartTime * Convert_To_seconds(TransientControl.TimeUnits)

        End If

        If CopyLevel = 2 Or CopyLevel = 0 Then

            TransientControl.StopTime = mvarParentTransientControlData.StopTime
            ' TimeUnits is shared with the start time. Copying level 2 alone replaces the units,
            ' but StartTimeSeconds keeps the value computed earlier.
            TransientControl.TimeUnits = mvarParentTransientControlData.TimeUnits
            TransientControl.StopTimeSeconds = TransientControl.StopTime * Convert_To_seconds(TransientControl.TimeUnits)

        End If

        If CopyLevel = 3 Or CopyLevel = 0 Then

            TransientControl.TimeStep = mvarParentTransientControlData.TimeStep
            TransientControl.TimeStepUnits = mvarParentTransientControlData.TimeStepUnits
            TransientControl.TimeStepSeconds = TransientControl.TimeStep * Convert_To_seconds(TransientControl.TimeStepUnits)

        End If

        If CopyLevel = 4 Or CopyLevel = 0 Then
            TransientControl.Frequency = mvarParentTransientControlData.Frequency
        End If

        If CopyLevel = 5 Or CopyLevel = 0 Then

            TransientControl.DifferenceMethod = mvarParentTransientControlData.DifferenceMethod
            TransientControl.RelativeTolerance = mvarParentTransientControlData.RelativeTolerance
            TransientControl.AbsoluteTolerance = mvarParentTransientControlData.AbsoluteTolerance
            TransientControl.AbsoluteToleranceUnits = mvarParentTransientControlData.AbsoluteToleranceUnits
            TransientControl.MaxIterations = mvarParentTransientControlData.MaxIterations
            TransientControl.Relaxation = mvarParentTransientControlData.Relaxation

        End If

    End Sub

    Friend Sub SetPFAParametersSameAsParent(ByRef CopyLevel As Integer)


    End Sub


    Friend Sub UpdateCurrentScenarioTransientControl(Optional ByRef ForceFullBuild As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        Dim XBuild As Boolean

        ' The stored lines are rebuilt from empty each time, so a value that now matches the
        ' parent no longer appears.
        mvarTransientControlData.Clear()

        XBuild = False

        ' The scenario at index 1, or a forced build, writes every value. Other scenarios store
        ' only values that differ from their parent.
        If ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            XBuild = True
        ElseIf ForceFullBuild = True Then
            XBuild = True
        End If

        If ScenarioTransientControlData.StartTime <> mvarParentTransientControlData.StartTime Or XBuild = True Then
            mvarTransientControlData.Add("StartTime", CDecimalWrite(ToSTR(ScenarioTransientControlData.StartTime)))
        End If

        If ScenarioTransientControlData.StopTime <> mvarParentTransientControlData.StopTime Or XBuild = True Then
            mvarTransientControlData.Add("StopTime", CDecimalWrite(ToSTR(ScenarioTransientControlData.StopTime)))
        End If

        If ScenarioTransientControlData.TimeStep <> mvarParentTransientControlData.TimeStep Or XBuild = True Then
            mvarTransientControlData.Add("TimeStep", CDecimalWrite(ToSTR(ScenarioTransientControlData.TimeStep)))
        End If

        If ScenarioTransientControlData.TimeUnits <> mvarParentTransientControlData.TimeUnits Or XBuild = True Then
            mvarTransientControlData.Add("TimeUnits", ScenarioTransientControlData.TimeUnits)
        End If

        If ScenarioTransientControlData.TimeStepUnits <> mvarParentTransientControlData.TimeStepUnits Or XBuild = True Then
            mvarTransientControlData.Add("TimeStepUnits", ScenarioTransientControlData.TimeStepUnits)
        End If

        ' This is set before the parent comparison, so a type 1 scenario is always compared and
        ' stored with frequency 1.
        If ScenarioTypeFlag = 1 Then
            ScenarioTransientControlData.Frequency = 1
        End If

        If ScenarioTransientControlData.Frequency <> mvarParentTransientControlData.Frequency Or XBuild = True Then
            mvarTransientControlData.Add("Frequency", CDecimalWrite(ToSTR(ScenarioTransientControlData.Frequency)))
        End If

        If ScenarioTransientControlData.TotalTimeSteps <> mvarParentTransientControlData.TotalTimeSteps Or XBuild = True Then
            ' The key "TotalSteps" matches the key read back in BuildTransientControlData, not the
            ' field name.
            mvarTransientControlData.Add("TotalSteps", CDecimalWrite(ToSTR(ScenarioTransientControlData.TotalTimeSteps)))
        End If

        If ScenarioTransientControlData.DifferenceMethod <> mvarParentTransientControlData.DifferenceMethod Or XBuild = True Then
            mvarTransientControlData.Add("DifferenceMethod", CDecimalWrite(ToSTR(ScenarioTransientControlData.DifferenceMethod)))
        End If

        If ScenarioTransientControlData.RelativeTolerance <> mvarParentTransientControlData.RelativeTolerance Or XBuild = True Then
            mvarTransientControlData.Add("RelativeTolerance", CDecimalWrite(ToSTR(ScenarioTransientControlData.RelativeTolerance)))
        End If

        If ScenarioTransientControlData.AbsoluteTolerance <> mvarParentTransientControlData.AbsoluteTolerance Or XBuild = True Then
            mvarTransientControlData.Add("AbsoluteTolerance", CDecimalWrite(ToSTR(ScenarioTransientControlData.AbsoluteTolerance)))
        End If

        If ScenarioTransientControlData.AbsoluteToleranceUnits <> mvarParentTransientControlData.AbsoluteToleranceUnits Or XBuild = True Then
            mvarTransientControlData.Add("AbsoluteToleranceUnits", ScenarioTransientControlData.AbsoluteToleranceUnits)
        End If

        If ScenarioTransientControlData.MaxIterations <> mvarParentTransientControlData.MaxIterations Or XBuild = True Then
            mvarTransientControlData.Add("MaxIterations", ToSTR(ScenarioTransientControlData.MaxIterations))
        End If

        If ScenarioTransientControlData.Relaxation <> mvarParentTransientControlData.Relaxation Or XBuild = True Then
            mvarTransientControlData.Add("Relaxation", CDecimalWrite(ToSTR(ScenarioTransientControlData.Relaxation)))
        End If

    End Sub
    Friend Sub UpdateCurrentScenarioPFAParameters(Optional ByRef ForceFullBuild As Boolean = False)
        

    End Sub

#End Region

    Friend Sub ChangeDBConnectsLines(ByRef OldName As String, ByRef NewName As String)
        If EXE_Mode Then On Error Resume Next

        Dim Key As String

        'change the file name found in the database connect lines
        For Each Key In New List(Of String)(mvarDBConnection.Keys)
            ' Only lines that contain the old name are rewritten. Other connection lines are left
            ' untouched.
            If mvarDBConnection.Item(Key).IndexOf(OldName) >= 0 Then
                mvarDBConnection.Item(Key) = ReplaceStringWithString(mvarDBConnection.Item(Key), OldName, NewName, False)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns 0 after loading, or -1 when the junction count cannot be read. In that case the
    ''' array is not redimensioned. mvarNumArchiveSets must already be set.
    ''' </summary>
    Friend Function ReadScenarioArchiveCostJctData(ByRef FileNum As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        'dimension and load the data to a 1-based array
        Dim TempLineString As String
        Dim Num1 As Integer
        Dim Num2 As Integer
        Dim ErrCode As Integer

        ReadScenarioArchiveCostJctData = 0

        'get the number of junctions written to the archive file
        NEWReadNumberOfItems(FileNum, "NumberOfArchiveCostJcts", mvarNumArchiveCostJcts, ErrCode, False)

        If ErrCode <> 0 Then
            ReadScenarioArchiveCostJctData = -1
            Exit Function
        End If
        'dim the array
        ReDim mvarCostJctArchiveData(mvarNumArchiveCostJcts, mvarNumArchiveSets)

        'Loop through the file to obtain the data
        For Num2 = 1 To mvarNumArchiveSets
            ' The lines are stored set by set: all junctions of set 1, then all of set 2. Index 0
            ' of both dimensions stays unused.
            For Num1 = 1 To mvarNumArchiveCostJcts
                TempLineString = NewLineInput(FileNum)
                mvarCostJctArchiveData(Num1, Num2) = TempLineString.Trim()
            Next Num1
        Next Num2

    End Function

    Friend Sub WriteScenarioArchiveCostPipeData(ByRef FileNum As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim Num1 As Integer
        Dim Num2 As Integer
        PrintLine(FileNum, "NumberOfArchiveCostPipes= " & ToSTR(mvarNumArchiveCostPipes))

        ' The write order must match the reader: a count line, then every pipe for set 1, then
        ' every pipe for set 2, and so on.
        For Num2 = 1 To mvarNumArchiveSets
            For Num1 = 1 To mvarNumArchiveCostPipes
                PrintLine(FileNum, mvarCostPipeArchiveData(Num1, Num2))
            Next Num1
        Next Num2

    End Sub

    ''' <summary>
    ''' The tag is the first field of each archive line, and the first matching line wins. A line
    ''' whose first field cannot be read is skipped.
    ''' </summary>
    Friend Sub GetArchiveLineForTag(ByRef ArchiveType As COMPDATA.objtypesEnum, ByRef SetNumber As Integer, ByRef TagToGet As Integer, ByRef ArciveLine As String, ByRef ReturnErrFlag As Integer)

        Dim PipeIndex As Integer
        Dim Num1 As Integer
        Dim FieldNum As Integer
        Dim Terminate As Integer
        Dim TestTag As Integer
        Dim SepType As Integer

        SepType = 0

        Select Case ArchiveType
            Case COMPDATA.objtypesEnum.objtypePipe
                PipeIndex = 0

                For Num1 = 1 To mvarNumArchivePipes
                    FieldNum = 1
                    Terminate = 0
                    GetIntegerData(mvarPipeArchiveData(Num1, SetNumber), FieldNum, SepType, TestTag, Terminate)

                    If Terminate = 0 Then
                        If TestTag = TagToGet Then
                            PipeIndex = Num1
                            Exit For
                        End If
                    End If
                Next Num1

                If PipeIndex > 0 Then
                    ReturnErrFlag = 0
                    ArciveLine = mvarPipeArchiveData(PipeIndex, SetNumber)
                Else
                    'error condition of not finding the tag wanted
                    ReturnErrFlag = 1
                    ' When the tag is not found, "None" is returned with flag 1. For other
                    ' ArchiveType values, ArciveLine and ReturnErrFlag are left as passed in.
                    ArciveLine = "None"
                End If
            Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                PipeIndex = 0

                For Num1 = 1 To mvarNumArchiveOptPipes
                    FieldNum = 1
                    Terminate = 0
                    GetIntegerData(mvarOptPipeArchiveData(Num1, SetNumber), FieldNum, SepType, TestTag, Terminate)

                    If Terminate = 0 Then
                        If TestTag = TagToGet Then
                            PipeIndex = Num1
                            Exit For
                        End If
                    End If
                Next Num1

                If PipeIndex > 0 Then
                    ReturnErrFlag = 0
                    ArciveLine = mvarOptPipeArchiveData(PipeIndex, SetNumber)
                Else
                    'error condition of not finding the tag we wanted
                    ReturnErrFlag = 1
                    ArciveLine = "None"
                End If

        End Select

    End Sub

    Friend Sub ReadScenarioCostSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef ErrLocation As String)

        If EXE_Mode Then On Error Resume Next

        Dim Terminate As Integer

        ' The section name stays set while reading and is cleared at the end.
        ErrLocation = "Scenario Cost Settings"
        Terminate = 0

        ' Scenario 1 first tries the plain heading. The numbered heading is tried only if that
        ' leaves Terminate at 0. For example, scenario 2 named Base uses "[COST SETTINGS --
        ' SCENARIO #2 -- Base]".
        If ScenarioNum = 1 Then
            NEWLoadHeadingData(FileNum, "[COST SETTINGS]", Terminate, False, False, True)
            If Terminate = 0 Then
                NEWLoadHeadingData(FileNum, "[COST SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]", Terminate, True, False, False)
            End If
        Else
            NEWLoadHeadingData(FileNum, "[COST SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]", Terminate, True, False, False)
        End If

        ' Settings are copied into mvarCostSettingsData only when a heading load reports Terminate
        ' above 0.
        If Terminate > 0 Then
            ReturnLinesStoredAsDictionary(mvarCostSettingsData)
        End If

        ErrLocation = ""

    End Sub

End Class 'CScenario
