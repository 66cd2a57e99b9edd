' Builds the merged scenario and parent data string for a spray junction type, and keeps its
' master/detail parameter list. BuildJctTypeScenarioData walks the scenario and parent strings
' field by field in a fixed ValueOrder sequence and passes each pair to CompareDataString.
' Variable-length fields go through CompareVariableDataString, and two raw data blocks go through
' ScenarioMgr.BuildRawDataScenarioData, with TempStr carried through all of them and returned at
' the end. Every reader is handed the same IPos and ParentPos variables, so the order of steps
' must match the layout of both strings. SetMDDefaults builds the parameter list from the
' jctspraylistItems codes, ConvertI4MDParam maps older stored codes onto them, and
' ReorderPipeValues moves per-pipe values after the parent junction's pipes change order.
Option Strict Off
Option Explicit On

Partial Friend Class CJctSpray

    ''' <summary>
    ''' Master/detail parameter codes for this junction type, numbered 101 to 127; SetMDDefaults
    ''' stores nine of them and ConvertI4MDParam maps older stored codes onto them.
    ''' </summary>
    Private Enum jctspraylistItems
        jctspraySpecialCondition = 101
        jctspraySprayType = 102
        jctsprayLossType = 103
        jctsprayLossValue = 104
        jctsprayCurveParams = 105
        jctsprayLossConstants = 106
        jctsprayExitPressure = 107
        jctsprayExitTemperature = 108
        jctsprayFlowArea = 109
        jctsprayKFactors = 110
        jctspraySprinkler = 111
        jctsprayNumHoles = 112
        jctsprayPipeKFactors = 113
        jctsprayElevDelta = 114
        jctsprayOptFlag = 115
        jctsprayOptConstraint = 116
        jctsprayCostDBDesc = 117

        jctsprayFirstTransientData = 118
        jctspraySecondTransientData = 119
        jctsprayPctValues = 120
        jctsprayTransientSpecialCondition = 121
        jctsprayRepeatTransient = 122
        jctsprayAbsoluteTime = 123
        jctsprayFirstEvent = 124
        jctspraySecondEvent = 125

        jctsprayCdA = 126
        jctsprayRefDensity = 127
    End Enum


#Region "Private/Public Variables"
    ''' <summary>
    ''' Each of these arrays has upper bound 1, so it holds indices 0 and 1.
    ''' </summary>
    Private mvarTransientData(1) As CRawDataSet
    Private mvarRepeatTransient(1) As Integer
    Private mvarEventParameter(1) As Integer
    Private mvarEventOperator(1) As Integer
    Private mvarEventValue(1) As Single
    Private mvarEventValueUnits(1) As String
    Private mvarEventFirstLocation(1) As Integer
    Private mvarEventFirstObject(1) As Integer
    Private mvarEventSecondLocation(1) As Integer
    Private mvarEventSecondObject(1) As Integer


    'These are for Master/Detail Parameters

    Private mvarDataOrigin(40) As String
    Private mvarDataOriginDisplay(40) As String

#End Region

#Region "Scenario Functions"

    'this will be used to store the index of the objects associated with
    'this first event
    Private mvarEventFirstObjectIndex(1) As Integer 'first dimension is object type (1=Junction, 2=Pipe, 3=Pump)
    Private mvarEventSecondObjectIndex(1) As Integer 'first dimension is object type (1=Junction, 2=Pipe, 3=Pump)


    ''' <summary>
    ''' Returns the combined data string for one junction. ActionType 3 skips the pipe count, fields
    ''' 22 to 25, fields 28 to 48 and both raw data blocks; every other ActionType reads all of
    ''' them. With ActionType 4, each field whose source is the scenario is reported to
    ''' SetDataOrigin under its ValueOrder slot.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As GlobalMod.datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        ' When EXE_Mode is set, a failing call is skipped and the build continues with whatever
        ' TempStr and the positions hold at that point.
        If EXE_Mode Then On Error Resume Next
        Dim CounterField, ValueOrder As Integer
        Dim VarDataSource As GlobalMod.datasourceEnum
        Dim ScenarioValue, ParentValue As Integer
        Dim ScenarioCount, ParentCount As Integer
        Dim ScenarioStr, ParentStr As String
        Dim TempStr As String
        Dim PipeDataVersion As Integer
        Dim NumPipes As Integer

        Dim LastIteration As Boolean

        TempStr = ""

        'Check to see if this is an override.  If it is, then the app num and version should be -1
        If ScenarioAppNum < 0 Then
            ' Both versions are ByRef, so an override (negative app number) also rewrites the
            ' caller's version variables to this type's version, which the constructor sets to 8.
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        'since this object has a variable number of pipe connections, want to handle this
        '   number seperately
        If ActionType <> 3 Then
            PipeDataVersion = 1601
            ' Example: NumScenarioPipes -3 with NumParentPipes 3 gives NumPipes 3, while -2 with 3
            ' stays -2 and is passed on unchanged.
            If NumScenarioPipes < 0 And Math.Abs(NumScenarioPipes) = NumParentPipes Then
                'If the number is negative and its absolute value is the number of parent
                '   pipes (this condition occurs when a data override gets shut off, which
                '   sets the values to negative in scenario manager), then use the number of parent 
                '   pipes, not the number of scenario pipes, for the value.
                NumPipes = NumParentPipes
            Else
                NumPipes = NumScenarioPipes
            End If
            ' App number 6 with data version 0 selects mode 2 for the pipe count; every other
            ' combination uses mode 3.
            If ScenarioAppNum = 6 And ScenarioDataVer = 0 Then
                CompareVariableDataString(ActionType, 1, PipeDataVersion, 2, TempStr, NumPipes, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
            Else
                CompareVariableDataString(ActionType, 1, PipeDataVersion, 3, TempStr, NumPipes, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
            End If
        End If

        LastIteration = False
        ' Fields 2 through 10 are read as one group; field 4 can set LastIteration, which field 10
        ' then acts on.
        ValueOrder = 2

        Do
            'add data to menu string
            GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioCount, True)
            GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentCount, True)

            Select Case ValueOrder
                Case 10
                    ' Field 10 goes through SetCounterFieldInfo with ScenarioValue, ParentValue
                    ' and CounterField; the same variables are then handed to the version 1611
                    ' call after the loop, so this case must run before it.
                    SetCounterFieldInfo(ActionType, 1, ScenarioValue, IPos, ScenarioString, ParentValue, ParentPos, ParentString, SepType, ScenarioStr, ParentStr, ScenarioCount, CounterField, 0)
                    If LastIteration Then
                        ' After a zero in field 4, the scenario's field 10 is forced to the text 0
                        ' with a count of 0.
                        ScenarioCount = 0
                        ScenarioStr = "0"
                    End If
                Case 4
                    ' A zero in field 4 sets LastIteration, except for app 6 with data version 0,
                    ' where the scenario value is replaced by the text of 1 and the group carries
                    ' on. If the scenario field is empty, the parent field decides instead.
                    If Len(ScenarioStr) > 0 Then
                        If CInteger(ScenarioStr, False) = 0 Then
                            If ScenarioAppNum = 6 And ScenarioDataVer = 0 Then
                                ScenarioStr = ToSTR(1)
                            Else
                                LastIteration = True
                            End If
                        End If
                    ElseIf Len(ParentStr) > 0 Then
                        If CInteger(ParentStr, False) = 0 Then
                            LastIteration = True
                        End If
                    End If
                Case Else
                    ' Only field 10 hands a counter to CompareDataString; every other field in
                    ' this group passes 0.
                    CounterField = 0
            End Select

            CompareDataString(ActionType, TempStr, ScenarioStr, ParentStr, VarDataSource, JctTypeDataSource, ScenarioCount, ParentCount, CounterField)

            'added for data view window
            If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                ' VarDataSource is handed to CompareDataString just above and tested here, so this
                ' report must stay after that call.
                SetDataOrigin(ValueOrder, ScenarioName)
            End If

            ValueOrder += 1

        Loop Until ValueOrder > 10


        '--------------------------vers 5   stuff   not  transient data ------------------
        PipeDataVersion = 1611

        ' The version 1611 block uses the ScenarioValue, ParentValue and CounterField left from
        ' field 10, and the LastIteration flag from field 4.
        CompareVariableDataString(ActionType, 1, PipeDataVersion, 1, TempStr, ScenarioValue, IPos, ScenarioString, ParentValue, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, CounterField, LastIteration, -999)

        LastIteration = False
        ' LastIteration is cleared so the zero test at field 16 starts fresh for the second group.
        ValueOrder = 12

        Do
            'add data to menu string
            GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioCount, True)
            GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentCount, True)

            Select Case ValueOrder
                Case 16
                    ' Same zero rule as field 4: a zero in field 16 sets LastIteration, or becomes
                    ' 1 for app 6 with data version 0, and an empty scenario field defers to the
                    ' parent.
                    If Len(ScenarioStr) > 0 Then
                        If CInteger(ScenarioStr, False) = 0 Then
                            If ScenarioAppNum = 6 And ScenarioDataVer = 0 Then
                                ScenarioStr = ToSTR(1)
                            Else
                                LastIteration = True
                            End If
                        End If
                    ElseIf Len(ParentStr) > 0 Then
                        If CInteger(ParentStr, False) = 0 Then
                            LastIteration = True
                        End If
                    End If
                Case 17
                    ' After a zero in field 16, non-empty scenario fields 17 and 18 are forced to
                    ' the text 0 and None with a count of 0; an empty scenario field is left as it
                    ' is.
                    If LastIteration And Len(ScenarioStr) > 0 Then
                        ScenarioCount = 0
                        ScenarioStr = "0"
                    End If
                Case 18
                    If LastIteration And Len(ScenarioStr) > 0 Then
                        ScenarioCount = 0
                        ScenarioStr = "None"
                    End If
            End Select

            CompareDataString(ActionType, TempStr, ScenarioStr, ParentStr, VarDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)

            'added for data view window
            If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(ValueOrder, ScenarioName)
            End If

            ValueOrder += 1

        Loop Until ValueOrder > 21

        If ActionType <> 3 Then
            ' Fields 22 and 23 are read only when ActionType is not 3; field 23 refreshes
            ' ScenarioValue, ParentValue and CounterField for the version 1624 call below.
            ValueOrder = 22
            Do
                GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioCount, True)
                GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentCount, True)

                If ValueOrder = 23 Then
                    SetCounterFieldInfo(ActionType, 1, ScenarioValue, IPos, ScenarioString, ParentValue, ParentPos, ParentString, SepType, ScenarioStr, ParentStr, ScenarioCount, CounterField, 0)
                Else
                    CounterField = 0
                End If

                CompareDataString(ActionType, TempStr, ScenarioStr, ParentStr, VarDataSource, JctTypeDataSource, ScenarioCount, ParentCount, CounterField)

                If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(ValueOrder, ScenarioName)
                End If

                ValueOrder += 1

            Loop Until ValueOrder > 23

            PipeDataVersion = 1624
            ' LastIteration is passed as False here, so no zero flag from the earlier groups
            ' reaches this block.
            CompareVariableDataString(ActionType, 1, PipeDataVersion, 1, TempStr, ScenarioValue, IPos, ScenarioString, ParentValue, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, CounterField, False, -999)

            ValueOrder = 25
            Do
                GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioCount, True)
                GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentCount, True)

                CompareDataString(ActionType, TempStr, ScenarioStr, ParentStr, VarDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)

                If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(ValueOrder, ScenarioName)
                End If

                ValueOrder += 1

            Loop Until ValueOrder > 25
        End If

        ' Fields 26 and 27 are read for every ActionType.
        ValueOrder = 26
        Do
            GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioCount, True)
            GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentCount, True)

            CompareDataString(ActionType, TempStr, ScenarioStr, ParentStr, VarDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)

            If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(ValueOrder, ScenarioName)
            End If

            ValueOrder += 1

        Loop Until ValueOrder > 27

        If ActionType <> 3 Then
            ' Fields 28 to 48 are read only when ActionType is not 3.
            ValueOrder = 28
            Do
                GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioCount, True)
                GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentCount, True)

                CompareDataString(ActionType, TempStr, ScenarioStr, ParentStr, VarDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)

                If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                    SetDataOrigin(ValueOrder, ScenarioName)
                End If

                ValueOrder += 1

            Loop Until ValueOrder > 48
        End If

        If ActionType <> 3 Then
            ' Two raw data blocks follow, each read from the current positions by
            ' ScenarioMgr.BuildRawDataScenarioData and appended to TempStr; they report under
            ' origin slots 49 and 50.
            ScenarioStr = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VarDataSource, JctTypeDataSource, ScenarioName)
            TempStr &= ScenarioStr
            If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(49, ScenarioName)
            End If
        End If

        If ActionType <> 3 Then
            ScenarioStr = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, VarDataSource, JctTypeDataSource, ScenarioName)
            TempStr &= ScenarioStr
            If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(50, ScenarioName)
            End If
        End If

        ' Fields 51 to 53 close the string for every ActionType.
        ValueOrder = 51
        Do
            GetStringData(ScenarioString, IPos, SepType, ScenarioStr, ScenarioCount, True)
            GetStringData(ParentString, ParentPos, SepType, ParentStr, ParentCount, True)

            CompareDataString(ActionType, TempStr, ScenarioStr, ParentStr, VarDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)

            If ActionType = 4 And VarDataSource = datasourceEnum.datasourceScenario Then
                SetDataOrigin(ValueOrder, ScenarioName)
            End If

            ValueOrder += 1

        Loop Until ValueOrder > 53

        BuildJctTypeScenarioData = TempStr

    End Function

    ''' <summary>
    ''' Receives a slot number and a scenario name from BuildJctTypeScenarioData; the body exits
    ''' straight away, so a call leaves all state unchanged.
    ''' </summary>
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)

        If EXE_Mode Then On Error Resume Next


        Exit Sub

    End Sub

#End Region

#Region "Object Properities"

    Private Sub Class_Initialize_Renamed()
        ' Defaults are up to four pipes, no master/detail parameters yet, and type version 8,
        ' which BuildJctTypeScenarioData uses for overrides.
        JctTypeName = JunctionTypeText(16)
        mvarMaxNumPipes = 4
        mvarNumMDParameters = 0
        JctTypeVerNum = 8
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        '6/22/04 in the VB code, they don't actually set the values
        'within the mvarMDStore array. mvarMDStore is a DynArray type.  just defining
        'the parameters themselves
        'also I'm only doing the parts needed for the prog exe, not the
        'design exe (Case ModelType Is modDesign)

        If EXE_Mode Then On Error Resume Next
        Dim LoopVar As Integer
        'NumBefore is the number of mass flowrate parameters
        'NumAfter are optional parameters

        Dim NumCommon As Integer
        ' Nine parameters are specific to this junction type and sit between the leading and
        ' trailing common ones.
        NumCommon = 9

        ' Example: NumBefore 2 and NumAfter 3 give 14, and ReDim makes indices 0 to 14. Slots 1
        ' and 2 take CommonArray(1) and (2), slots 3 to 11 take the spray codes, and slots 12 to
        ' 14 take CommonArray(3) to (5). Index 0 is left unused.
        mvarNumMDParameters = NumBefore + NumCommon + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)


        For LoopVar = 1 To NumBefore
            mvarMDParameters(LoopVar) = CommonArray(LoopVar)
        Next LoopVar

        '101 through 108 were changed where did these values go?
        ' 101 to 104 are all common
        ' 108 to 107 were common as well
        ' so new 105 to 113 are still individual - leave as is
        mvarMDParameters(NumBefore + 1) = jctspraylistItems.jctspraySprayType
        mvarMDParameters(NumBefore + 2) = jctspraylistItems.jctsprayFlowArea
        mvarMDParameters(NumBefore + 3) = jctspraylistItems.jctsprayExitPressure
        mvarMDParameters(NumBefore + 4) = jctspraylistItems.jctsprayLossType
        mvarMDParameters(NumBefore + 5) = jctspraylistItems.jctsprayLossValue
        mvarMDParameters(NumBefore + 6) = jctspraylistItems.jctsprayCurveParams
        mvarMDParameters(NumBefore + 7) = jctspraylistItems.jctsprayLossConstants
        mvarMDParameters(NumBefore + 8) = jctspraylistItems.jctsprayNumHoles
        mvarMDParameters(NumBefore + 9) = jctspraylistItems.jctsprayPipeKFactors


        '114 to 117 are all common
        For LoopVar = 1 To NumAfter
            ' CommonArray must hold at least NumBefore + NumAfter entries from index 1, with the
            ' trailing ones directly after the leading ones.
            mvarMDParameters(NumBefore + NumCommon + LoopVar) = CommonArray(NumBefore + LoopVar)
        Next LoopVar

    End Sub

    ''' <summary>
    ''' Maps a stored parameter code from older files onto the current enum. Codes 108 to 119 shift
    ''' to new codes, and every other code, including 101 to 107, passes through unchanged. Example:
    ''' 108 returns 109 (flow area) and 119 returns 125 (second event).
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
        '6/22/04 dropped the add models part

        Select Case OldI4Param
            'These changed between v4 and v5, so they need to be
            'converted upon opening the file.
            Case 108
                ConvertI4MDParam = jctspraylistItems.jctsprayFlowArea
            Case 109
                ConvertI4MDParam = jctspraylistItems.jctspraySprinkler
            Case 110
                ConvertI4MDParam = jctspraylistItems.jctsprayNumHoles
            Case 111
                ConvertI4MDParam = jctspraylistItems.jctsprayPipeKFactors
            Case 112
                ConvertI4MDParam = jctspraylistItems.jctsprayFirstTransientData
            Case 113
                ConvertI4MDParam = jctspraylistItems.jctspraySecondTransientData
            Case 114
                ConvertI4MDParam = jctspraylistItems.jctsprayPctValues
            Case 115
                ConvertI4MDParam = jctspraylistItems.jctsprayTransientSpecialCondition
            Case 116
                ConvertI4MDParam = jctspraylistItems.jctsprayRepeatTransient
            Case 117
                ConvertI4MDParam = jctspraylistItems.jctsprayAbsoluteTime
            Case 118
                ConvertI4MDParam = jctspraylistItems.jctsprayFirstEvent
            Case 119
                ConvertI4MDParam = jctspraylistItems.jctspraySecondEvent
            Case Else
                ConvertI4MDParam = OldI4Param
        End Select

    End Function


    Private Sub Class_Terminate_Renamed()
        ' Releases the master/detail store reference when the object is torn down.
        mvarMDStore = Nothing
    End Sub

    ''' <summary>
    ''' Moves the per-pipe K-in, K-out and elevation-delta values so they follow their pipes after
    ''' the parent junction's pipe order changes. OrigPipeTags holds the pipe numbers in their old
    ''' order, indexed from 1, as are the value arrays.
    ''' </summary>
    Public Sub ReorderPipeValues(ByRef OrigPipeTags() As Integer, ByVal NumOldPipes As Integer)

        If Not EXE_Mode Then On Error Resume Next

        Dim ptrOld As Integer '
        Dim ptrNew As Integer '
        Dim TempK_In() As Single
        Dim TempK_Out() As Single
        Dim TempElevDelta() As Single

        'only want to reorder once
        If ParentJctIndex <= 0 Then Exit Sub

        ' Exits without changes when there is no parent junction, or when its pipe count differs
        ' from NumOldPipes, so values are moved only when both sides describe the same set of
        ' pipes.
        If NumOldPipes <> JctObj(ParentJctIndex).NumberOfPipes Then Exit Sub

        'resize the current arrays
        ReDim TempK_In(NumOldPipes), TempK_Out(NumOldPipes), TempElevDelta(NumOldPipes)

        'put old arrays into temp arrays
        For ptrOld = 1 To NumOldPipes
            ' Copies are taken first because the writes below go into the same arrays; moving in
            ' place would let an earlier move overwrite a value that has yet to be moved.
            TempK_In(ptrOld) = mvarK_In(ptrOld)
            TempK_Out(ptrOld) = mvarK_Out(ptrOld)
            TempElevDelta(ptrOld) = mvarElevationDelta(ptrOld)
        Next

        'put back into the new arrays in different order
        For ptrOld = 1 To NumOldPipes
            'find which new position matches this position
            For ptrNew = 1 To NumOldPipes
                'all these arrays follow the pipe, for now can go by pipe arrangement
                If JctObj(ParentJctIndex).PipeNumber(ptrNew) = OrigPipeTags(ptrOld) Then Exit For
            Next ptrNew
            'copy values from old array to new array
            If ptrNew <> ptrOld And ptrNew <= NumOldPipes Then
                ' If no new pipe matches, ptrNew ends at NumOldPipes + 1 and nothing is written. A
                ' pipe that keeps its position is skipped, since it already holds its value.
                ' Example: old tags 5, 7, 9 with new pipe numbers 7, 9, 5 send old slot 1 to 3,
                ' slot 2 to 1 and slot 3 to 2.
                mvarK_In(ptrNew) = TempK_In(ptrOld)
                mvarK_Out(ptrNew) = TempK_Out(ptrOld)
                mvarElevationDelta(ptrNew) = TempElevDelta(ptrOld)
            End If
        Next ptrOld

    End Sub

#End Region

End Class
