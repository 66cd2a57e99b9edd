' Reads junction-type settings from a separator-delimited data string into the flow-known,
' general-component and pressure-known parts of a junction object, and builds difference strings
' comparing a scenario's junction-type data against its parent's. Each parser moves the shared
' cursor IPos through the string by reading fields with GetIntegerData, GetSingleData and
' GetStringData, so the read order must match the field order exactly: one missing or extra read
' shifts every later field. The Build functions walk the scenario and parent strings in lockstep
' with two cursors, IPos and ParentPos, and gather the output of each field comparison into one
' DifferenceString that they return. When EXE_Mode is set, On Error Resume Next lets a failing
' step be skipped so that parsing or comparing carries on.
Option Strict Off
Option Explicit On


Partial Module ImpulseImport
#Region "Private Methods"
#Region "Parsing and Building Impulse Data"

    ''' <summary>
    ''' Fills LocalJctObj.JFlowKnown from DataString starting at IPos, in this fixed order: flow
    ''' settings, transient and periodic settings, two event definitions, two transient data sets,
    ''' then the reference-pressure fields. ErrFlag is handed to every reader, so any of them may
    ''' set it.
    ''' </summary>
    Private Sub ParseJctTypeDataFlowKnown(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, _
                                          ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, _
                                          ByRef ErrFlag As Integer)
        ' Once errors are ignored, a field that fails to read leaves the scratch local with its
        ' previous value, and that stale value is then stored in the object.
        If (EXE_Mode) Then
            On Error Resume Next
        End If
        ' DataValue, DataSingle and DataString1 are scratch values that each read overwrites
        ' before its assignment.
        Dim i, DataValue As Integer
        Dim DataSingle As Single
        Dim DataString1 As String
        With LocalJctObj.JFlowKnown
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .FlowType = DataValue
            GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
            .Flow = DataSingle
            GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
            .FlowUnits = DataString1
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .Position = DataValue
            GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
            .LossValue = DataSingle
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .PctDependentValues = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .TransientSpecialCondition = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            ' Each RepeatTransient flag is stored as a Boolean: 0 gives False, and any nonzero
            ' value such as 1 or -1 gives True.
            .RepeatTransient(0) = (DataValue <> 0)
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .RepeatTransient(1) = (DataValue <> 0)
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .AbsoluteTime = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .Periodic = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .ChoppedSine = DataValue
            GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
            .Frequency = DataSingle
            GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
            .Amplitude = DataSingle
            GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
            .AmplitudeUnits = DataString1
            ' Two events, index 0 then index 1, each with eight fields in this order: parameter,
            ' operator, value, value units, first location, first object, second location, second
            ' object.
            For i = 0 To 1
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                ' Event parameter codes 20 and 21 are stored as 26 and 27, and every other code
                ' passes through unchanged; for example, a read of 21 stores 27 and a read of 5
                ' stores 5.
                If (DataValue = 20) Then
                    DataValue = 26
                ElseIf (DataValue = 21) Then
                    DataValue = 27
                End If
                .EventParameter(i) = DataValue
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventOperator(i) = DataValue
                GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                .EventValue(i) = DataSingle
                GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
                .EventValueUnits(i) = DataString1
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventFirstLocation(i) = DataValue
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventFirstObject(i) = DataValue
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventSecondLocation(i) = DataValue
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventSecondObject(i) = DataValue
            Next i
            ' Each transient set is cleared before ParseDataSetData reads its block from the same
            ' string at IPos, set 0 before set 1. The reads that follow continue from IPos as
            ' these calls leave it.
            .ClearAllTransientData(0, False, 1)
            .TransientData(0).ParseDataSetData(DataString, IPos, True)
            .ClearAllTransientData(1, False, 1)
            .TransientData(1).ParseDataSetData(DataString, IPos, True)
            ' The reference-pressure fields come last: use flag, type, value, then units.
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .UseReferencePressure = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .ReferencePressureType = DataValue
            GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
            .ReferencePressure = DataSingle
            GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
            .ReferencePressureUnits = DataString1
        End With
    End Sub
    ''' <summary>
    ''' Compares general-component junction data field by field between ScenarioString and
    ''' ParentString. It compares nine fixed fields, where the ninth is a counter that
    ''' SetCounterFieldInfo processes. It then compares a variable-length list with
    ''' CompareVariableDataString, and after that four more fixed fields. DifferenceString collects
    ''' the output of every comparison and is returned.
    ''' </summary>
    Private Function BuildJctTypeScenarioDataGenComp(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, _
                                                     ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, _
                                                     ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
                                                     Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, _
                                                     Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, _
                                                     Optional ByRef ParentDataVer As Integer = 0) As String
        If (EXE_Mode) Then
            On Error Resume Next
        End If
        Dim ScenarioString1, ParentString1 As String
        Dim DifferenceString As String = ""
        Dim i, ErrFlag As Integer
        Dim ScenarioErrFlag, ParentErrFlag As Integer
        Dim NumScenarioItems, NumParentItems As Integer
        Dim ValueMin As Integer
        Dim EventCategoryDescriptor As datasourceEnum
        ' The first nine fields sit in the positions where ParseJctTypeDataGenComp reads
        ' GenCompType through NumCurveFitConsts, so the ninth field is the curve-fit constant
        ' count.
        For i = 1 To 9
            GetStringData(ScenarioString, IPos, SepType, ScenarioString1, ScenarioErrFlag, True)
            GetStringData(ParentString, ParentPos, SepType, ParentString1, ParentErrFlag, True)
            ' SetCounterFieldInfo receives both strings and both cursors together with
            ' NumScenarioItems, NumParentItems and ValueMin, which the comparisons after it then
            ' use. For fields 1 to 8, ValueMin is reset to 0.
            If (i = 9) Then
                Call SetCounterFieldInfo(ActionType, 1, NumScenarioItems, IPos, ScenarioString, NumParentItems, ParentPos, ParentString, SepType, ScenarioString1, _
                                         ParentString1, ScenarioErrFlag, ValueMin, 0)
            Else
                ValueMin = 0
            End If
            ' Scenario and parent values are read at the same field position on each pass, so IPos
            ' and ParentPos must stay in step for the comparisons to pair the right fields.
            Call CompareDataString(ActionType, DifferenceString, ScenarioString1, ParentString1, EventCategoryDescriptor, JctTypeDataSource, _
                                   ScenarioErrFlag, ParentErrFlag, ValueMin)
        Next i
        ' ErrFlag is set to 2010 just before the call and passed as the value for this
        ' variable-length block.
        ErrFlag = 2010
        ' The list lengths come from the counter field handled above. The four fixed fields after
        ' this call are read from wherever this call leaves IPos and ParentPos.
        Call CompareVariableDataString(ActionType, 1, ErrFlag, 1, DifferenceString, NumScenarioItems, IPos, ScenarioString, NumParentItems, ParentPos, _
                                       ParentString, SepType, _
                                       JctTypeDataSource, ScenarioName, ValueMin, False, -999)
        ' The last four fixed fields line up with LossValueUser, BaseAreaType, BaseAreaValue and
        ' BaseAreaUnits in the parser, and each is compared with a ValueMin of 0.
        For i = 11 To 14
            GetStringData(ScenarioString, IPos, SepType, ScenarioString1, ScenarioErrFlag, True)
            GetStringData(ParentString, ParentPos, SepType, ParentString1, ParentErrFlag, True)
            Call CompareDataString(ActionType, DifferenceString, ScenarioString1, ParentString1, EventCategoryDescriptor, JctTypeDataSource, _
                                   ScenarioErrFlag, ParentErrFlag, 0)
        Next i
        BuildJctTypeScenarioDataGenComp = DifferenceString
    End Function
    ''' <summary>
    ''' Reads general-component data into LocalJctObj.JGenComp, but only when OrigJctType is 20. For
    ''' any other value, no field is read and IPos does not move.
    ''' </summary>
    Private Sub ParseJctTypeDataGenComp(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, _
                                        ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, _
                                        ByRef OrigJctType As Integer, ByRef ErrFlag As Integer)
        If (EXE_Mode) Then
            On Error Resume Next
        End If
        Dim i, DataValue As Integer
        Dim DataSingle As Single
        Dim DataString1 As String
        With LocalJctObj.JGenComp
            ' The load flag is set to -1 around the reads and set back to 0 afterwards for every
            ' OrigJctType. When EXE_Mode is set, a failed read still reaches that reset.
            .SetLoadFlagForObj(-1)
            Select Case OrigJctType
                Case 20
                    GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                    .GenCompType = DataValue
                    GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                    .LossType = DataValue
                    GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                    .PressureType = DataValue
                    GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
                    .PressureUnits = DataString1
                    GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                    .FlowType = DataValue
                    GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
                    .FlowUnits = DataString1
                    GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                    .MaxGraphX = DataSingle
                    GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                    .CurveFitType = DataValue
                    GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                    ' NumCurveFitConsts sets how many constants follow. For example, 3 reads
                    ' indices 0, 1 and 2, while 0 or a negative count reads none and goes straight
                    ' on to LossValueUser.
                    .NumCurveFitConsts = DataValue
                    For i = 0 To (.NumCurveFitConsts - 1)
                        GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                        .CurveFitConstant(i) = DataSingle
                    Next i
                    GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                    .LossValueUser = DataSingle
                    GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                    .BaseAreaType = DataValue
                    GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                    .BaseAreaValue = DataSingle
                    GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
                    .BaseAreaUnits = DataString1
            End Select
        End With
        ' The load flag is reset outside the With block, so it runs after the Select Case whatever
        ' OrigJctType was.
        LocalJctObj.JGenComp.SetLoadFlagForObj(0)
    End Sub
    ''' <summary>
    ''' Compares pressure-known junction data between scenario and parent. Unless ActionType is 3,
    ''' it first compares the per-pipe arrays, then compares thirty fixed fields in pairs, then
    ''' compares two transient data blocks through ScenarioMgr.BuildRawDataScenarioData. Every
    ''' result is appended to the returned DifferenceString.
    ''' </summary>
    Private Function BuildJctTypeScenarioDataPressureKnown(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, _
                                                           ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, _
                                                           ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
                                                           Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, _
                                                           Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, _
                                                           Optional ByRef ParentDataVer As Integer = 0) As String
        If (EXE_Mode) Then
            On Error Resume Next
        End If
        Dim ScenarioString1, ParentString1 As String
        Dim DifferenceString As String = ""
        Dim ScenarioErrFlag, ParentErrFlag As Integer
        Dim i, ErrFlag, NumPipes As Integer
        Dim EventCategoryDescriptor As datasourceEnum
        ' When ActionType is 3, the pipe-array comparison is skipped entirely, so both cursors go
        ' straight to the fixed fields.
        If (ActionType <> 3) Then
            '  Do the sizes of the pipe arrays match?
            ErrFlag = 401
            ' A negative scenario pipe count whose magnitude equals the parent count is replaced
            ' by the parent count. For example, -3 against 3 gives 3, while -3 against 4 stays -3.
            If (NumScenarioPipes < 0 And Math.Abs(NumScenarioPipes) = NumParentPipes) Then
                NumPipes = NumParentPipes
            Else
                NumPipes = NumScenarioPipes
            End If
            Call CompareVariableDataString(ActionType, 1, ErrFlag, 3, DifferenceString, NumPipes, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, _
                                           JctTypeDataSource, ScenarioName, 0, False, -999)
        End If
        ' These thirty fields match what ParseJctTypeDataPressureKnown reads between the pipe
        ' block and the transient sets: fourteen scalar fields, then two events of eight fields
        ' each.
        For i = 2 To 31
            GetStringData(ScenarioString, IPos, SepType, ScenarioString1, ScenarioErrFlag, True)
            GetStringData(ParentString, ParentPos, SepType, ParentString1, ParentErrFlag, True)
            Call CompareDataString(ActionType, DifferenceString, ScenarioString1, ParentString1, EventCategoryDescriptor, JctTypeDataSource, _
                                   ScenarioErrFlag, ParentErrFlag, 0)
        Next i
        'Do the starting and ending pressure transient parameters match?
        ErrFlag = 32
        ' The first call covers the block that the parser reads into TransientData(0), and the
        ' second call covers TransientData(1). Each returned fragment is appended in that order,
        ' and ErrFlag is set to 32 and then 33 beforehand.
        ScenarioString1 = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, _
                                                               EventCategoryDescriptor, JctTypeDataSource, ScenarioName)
        DifferenceString = DifferenceString & ScenarioString1
        ErrFlag = 33
        ScenarioString1 = ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, _
                                                               EventCategoryDescriptor, JctTypeDataSource, ScenarioName)
        DifferenceString = DifferenceString & ScenarioString1
        BuildJctTypeScenarioDataPressureKnown = DifferenceString
    End Function
    ''' <summary>
    ''' Fills LocalJctObj.JPresKnown from DataString at IPos. When CustomJctDataOnly is False, the
    ''' string must begin with one triple per pipe for pipes 1 to NumJctTypePipes: K_In, K_Out and
    ''' ElevationDelta. For example, two pipes means six singles. When CustomJctDataOnly is True,
    ''' that block is neither expected nor read.
    ''' </summary>
    Private Sub ParseJctTypeDataPressureKnown(ByRef LocalJctObj As CJctCommon, ByRef DataString As String, ByRef IPos As Integer, _
                                              ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, _
                                              ByRef ErrFlag As Integer)
        If (EXE_Mode) Then
            On Error Resume Next
        End If
        Dim i, DataValue As Integer
        Dim DataSingle As Single
        Dim DataString1 As String
        With LocalJctObj.JPresKnown
            If (Not CustomJctDataOnly) Then
                For i = 1 To .NumJctTypePipes
                    GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                    .K_In(i) = DataSingle
                    GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                    .K_Out(i) = DataSingle
                    GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                    .ElevationDelta(i) = DataSingle
                Next i
            End If
            ' After the pipe block come stagnation, pressure, pressure units and elevation-change
            ' units. From PctDependentValues onward, the field order matches the flow-known
            ' parser.
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .Stagnation = DataValue
            GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
            .Pressure = DataSingle
            GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
            .PressureUnits = DataString1
            GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
            .ElevationDeltaUnits = DataString1
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .PctDependentValues = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .TransientSpecialCondition = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            ' As in the flow-known parser, any nonzero integer makes the RepeatTransient flag
            ' True.
            .RepeatTransient(0) = (DataValue <> 0)
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .RepeatTransient(1) = (DataValue <> 0)
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .AbsoluteTime = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .Periodic = DataValue
            GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
            .ChoppedSine = DataValue
            GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
            .Frequency = DataSingle
            GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
            .Amplitude = DataSingle
            GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
            .AmplitudeUnits = DataString1
            For i = 0 To 1
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                ' Codes 20 and 21 are remapped to 26 and 27 here as well, so both junction types
                ' store event parameters the same way.
                If (DataValue = 20) Then
                    DataValue = 26
                ElseIf (DataValue = 21) Then
                    DataValue = 27
                End If
                .EventParameter(i) = DataValue
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventOperator(i) = DataValue
                GetSingleData(DataString, IPos, SepType, DataSingle, ErrFlag)
                .EventValue(i) = DataSingle
                GetStringData(DataString, IPos, SepType, DataString1, ErrFlag, True)
                .EventValueUnits(i) = DataString1
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventFirstLocation(i) = DataValue
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventFirstObject(i) = DataValue
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventSecondLocation(i) = DataValue
                GetIntegerData(DataString, IPos, SepType, DataValue, ErrFlag)
                .EventSecondObject(i) = DataValue
            Next i
            ' Both transient sets are cleared and then parsed in order 0 then 1. Unlike the
            ' flow-known parser, no reference-pressure fields follow them.
            .ClearAllTransientData(0, False, 1)
            .TransientData(0).ParseDataSetData(DataString, IPos, True)
            .ClearAllTransientData(1, False, 1)
            .TransientData(1).ParseDataSetData(DataString, IPos, True)
        End With
    End Sub
#End Region

#End Region

End Module
