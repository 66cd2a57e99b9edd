Option Strict Off
Option Explicit On

Partial Friend Class CJctValve

    ''' <summary>
    ''' A new valve takes two pipes, as the other two-pipe junction types set it when they are made.
    ''' </summary>
    Public Sub New()
        JctTypeName = COMPDATA.JunctionTypeText(JunctionTypeEnum.VALVE)
        mvarMaxNumPipes = 2
        ' Its data version, as the other types set theirs: the first under which ParseJctTypeData reads
        ' what BuildJctTypeData writes (FD, FL and ID after the open percent table, Xt in its own field).
        JctTypeVerNum = 3
    End Sub

    ''' <summary>
    ''' Adds one row of the percent open table: percent open and the three values of that row
    ''' (columns 1 to 3 of the open percent data set).
    ''' </summary>
    Public Sub AddOpenPct_Arrow(ByVal PercentOpen As Single, ByVal Value1 As Single, ByVal Value2 As Single, ByVal Value3 As Single)
        If EXE_Mode Then On Error Resume Next
        Dim PointIndex As Integer
        If mvarOpenPctInfo Is Nothing Then mvarOpenPctInfo = New CRawDataSet
        With mvarOpenPctInfo
            PointIndex = .AddXYData(PercentOpen, Value1, 1, 0, False)
            .AddXYData(PercentOpen, Value2, 2, PointIndex, False)
            .AddXYData(PercentOpen, Value3, 3, PointIndex, False)
        End With
    End Sub

    ''' <summary>The common parameters: NumBefore and NumAfter entries of CommonArray from index 1.</summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim LoopCnt As Integer
        If EXE_Mode Then On Error Resume Next
        mvarNumMDParameters = NumBefore + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)
        For LoopCnt = 1 To mvarNumMDParameters
            mvarMDParameters(LoopCnt) = CommonArray(LoopCnt)
        Next LoopCnt
    End Sub

    ''' <summary>
    ''' Compares the scenario's fields with the parent's in BuildJctTypeData order and returns the
    ''' merged fields. The curve fit constants and the constraint names are variable blocks led by
    ''' their counts; data sets are compared whole. ActionType 3 covers only the fields written
    ''' with CustomJctDataOnly.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As GlobalMod.datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        If EXE_Mode Then On Error Resume Next
        Dim SlotNum As Integer
        Dim CounterLoc As Integer, CounterPos As Integer, DataLocCode As Integer
        Dim TempStorage As String = ""

        If ScenarioAppNum < 0 Then
            ScenarioDataVer = JctTypeVerNum
            ParentDataVer = JctTypeVerNum
        End If

        ' Exit type through curve fit type, then the count of curve fit constants and the constants.
        CompareValveFields(ActionType, 1, 8, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)
        CompareValveCounter(ActionType, 9, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage, CounterLoc, CounterPos, DataLocCode)
        SlotNum = 1010
        CompareVariableDataString(ActionType, 1, SlotNum, 1, TempStorage, CounterLoc, IPos, ScenarioString, CounterPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DataLocCode, False, -999)

        ' Back pressure through the additional loss ID, then the loss multipliers.
        CompareValveFields(ActionType, 11, 24, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)
        CompareValveDataSet(ActionType, 25, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)

        If ActionType <> 3 Then
            ' Sizing flag, the count of constraint names and the names, the cost description.
            CompareValveFields(ActionType, 26, 26, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)
            CompareValveCounter(ActionType, 27, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage, CounterLoc, CounterPos, DataLocCode)
            SlotNum = 1028
            CompareVariableDataString(ActionType, 1, SlotNum, 1, TempStorage, CounterLoc, IPos, ScenarioString, CounterPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, DataLocCode, False, -999)
            CompareValveFields(ActionType, 29, 29, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)

            ' 5 transient settings and 2 x 8 event fields, then the two transient data sets.
            CompareValveFields(ActionType, 30, 50, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)
            CompareValveDataSet(ActionType, 51, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)
            CompareValveDataSet(ActionType, 52, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)
        End If

        ' Cv/Kv from table and percent open, the open percent data, then FD through XT source.
        CompareValveFields(ActionType, 53, 54, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)
        CompareValveDataSet(ActionType, 55, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)
        CompareValveFields(ActionType, 56, 77, IPos, ScenarioString, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, TempStorage)

        BuildJctTypeScenarioData = TempStorage

    End Function

    ''' <summary>Compares the single fields of slots FirstSlot to LastSlot.</summary>
    Private Sub CompareValveFields(ByRef ActionType As Integer, ByVal FirstSlot As Integer, ByVal LastSlot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As GlobalMod.datasourceEnum, ByRef ScenarioName As String, ByRef TempStorage As String)
        Dim ScenarioPos As Integer
        Dim Field1 As String = "", Field2 As String = ""
        Dim TempInt1 As Integer, ParentTempInt As Integer
        Dim DataSource As GlobalMod.datasourceEnum
        For ScenarioPos = FirstSlot To LastSlot
            GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
            GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
            CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, 0)
        Next ScenarioPos
    End Sub

    ''' <summary>Compares a count field and sets the counter information for the block it leads.</summary>
    Private Sub CompareValveCounter(ByRef ActionType As Integer, ByVal Slot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As GlobalMod.datasourceEnum, ByRef ScenarioName As String, ByRef TempStorage As String, ByRef CounterLoc As Integer, ByRef CounterPos As Integer, ByRef DataLocCode As Integer)
        Dim Field1 As String = "", Field2 As String = ""
        Dim TempInt1 As Integer, ParentTempInt As Integer
        Dim DataSource As GlobalMod.datasourceEnum
        GetStringData(ScenarioString, IPos, SepType, Field1, TempInt1, True)
        GetStringData(ParentString, ParentPos, SepType, Field2, ParentTempInt, True)
        SetCounterFieldInfo(ActionType, 1, CounterLoc, IPos, ScenarioString, CounterPos, ParentPos, ParentString, SepType, Field1, Field2, TempInt1, DataLocCode, 0)
        CompareDataString(ActionType, TempStorage, Field1, Field2, DataSource, JctTypeDataSource, TempInt1, ParentTempInt, DataLocCode)
    End Sub

    ''' <summary>Compares a data set written as its own sub-record.</summary>
    Private Sub CompareValveDataSet(ByRef ActionType As Integer, ByVal Slot As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef JctTypeDataSource As GlobalMod.datasourceEnum, ByRef ScenarioName As String, ByRef TempStorage As String)
        Dim DataSource As GlobalMod.datasourceEnum
        TempStorage = TempStorage & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, DataSource, JctTypeDataSource, ScenarioName)
    End Sub

    ''' <summary>Unselects every model data parameter of the valve.</summary>
    Public Sub ClearAllJctTypeMDParams()
        If EXE_Mode Then On Error Resume Next
        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub

    ''' <summary>
    ''' Copies another valve's type data by writing it and reading it back (BuildJctTypeData,
    ''' ParseJctTypeData), as the check valve does.
    ''' </summary>
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim IPos As Integer = 2
        Dim ErrFlag As Integer
        If EXE_Mode Then On Error Resume Next
        If Not TypeOf OtherJct.SpecificJunctionType Is CJctValve Then Exit Sub
        ParseJctTypeData(OtherJct.JValve.BuildJctTypeData(False), IPos, sepTypeEnum.SepTypeComma, False, JctTypeVerNum, ErrFlag)
    End Sub

End Class
