Option Strict Off
Option Explicit On

Imports System.Text

''' <summary>
''' What the junction types built on this class (area change, dead
''' end, elbow, general component, heat exchanger, orifice, known pressure, screen, separator,
''' tee/wye, venturi) share: CJctCommon holds each of them as its internal object and calls the
''' members below late bound, the same way it calls CJctBranch or CJctValve. Each type lists its
''' own fields once in ExchangeData; that one list writes the type's part of a model line, reads it
''' back, compares it for scenarios and copies one junction to another.
''' </summary>
Friend MustInherit Class CJctTypeBase

    Protected mvarParentJctIndex As Integer
    Protected mvarOptimizeFlag As Integer
    Protected mvarNumJctTypePipes As Integer
    Protected mvarMaxNumPipes As Integer
    Protected mvarJctTypeName As String = ""
    Protected mvarTransientSpecialCondition As Integer
    Protected LoadFlag As Boolean

    ' Property definitions appended by JctConnectionsOK and JctPropertiesOK and read back through
    ' GetPropertyDefinedString.
    Private mvarNumPropDefs As Integer
    Private mvarPropDefString(10) As String
    Private mvarPropDefStatus(10) As Integer

    ' Optimization constraints named for this junction.
    Private mvarConstraintName As New List(Of String)

    ''' <summary>The junction type number CJctCommon uses for this class (JctType).</summary>
    Protected MustOverride ReadOnly Property TypeNumber() As Integer

    ''' <summary>Version of the field list written by ExchangeData.</summary>
    Public MustOverride ReadOnly Property JctTypeVerNum() As Integer

    ''' <summary>Heading of this type's section in a custom junction database.</summary>
    Public MustOverride Function GetCustomHeader() As String

    ''' <summary>Sets a new junction's values.</summary>
    Protected MustOverride Sub SetDefaults()

    ''' <summary>
    ''' Lists the type's fields in file order. Fields read only when CustomJctDataOnly is False
    ''' are the ones a custom junction doesn't carry.
    ''' </summary>
    Protected MustOverride Sub ExchangeData(ByVal IO As DataIO, ByVal CustomJctDataOnly As Boolean)

#Region "Field exchange"
    ''' <summary>
    ''' Writes the fields to a comma-led string, reads them back from a line, or counts them.
    ''' </summary>
    Protected Class DataIO
        Friend Mode As Integer ' 0 write, 1 read, 2 count
        Friend SB As New StringBuilder
        Friend Line As String = ""
        Friend IPos As Integer
        Friend SepType As Integer
        Friend ErrFlag As Integer
        Friend Count As Integer

        Friend Sub Int(ByRef Value As Integer)
            Dim LocalErr As Integer
            Count += 1
            Select Case Mode
                Case 0
                    SB.Append("," & CDecimalWrite(ToSTR(Value)))
                Case 1
                    GetIntegerData(Line, IPos, SepType, Value, LocalErr)
                    If LocalErr > 0 Then ErrFlag = LocalErr
            End Select
        End Sub

        Friend Sub Sng(ByRef Value As Single)
            Dim LocalErr As Integer
            Count += 1
            Select Case Mode
                Case 0
                    SB.Append("," & CDecimalWrite(ToSTR(Value)))
                Case 1
                    GetSingleData(Line, IPos, SepType, Value, LocalErr)
                    If LocalErr > 0 Then ErrFlag = LocalErr
            End Select
        End Sub

        ''' <summary>Units and other words without commas.</summary>
        Friend Sub Word(ByRef Value As String)
            Dim LocalErr As Integer
            Dim Temp As String = ""
            Count += 1
            Select Case Mode
                Case 0
                    If Value Is Nothing Then Value = ""
                    SB.Append("," & Value.Trim)
                Case 1
                    GetStringData(Line, IPos, SepType, Temp, LocalErr, True)
                    If LocalErr = 0 Then Value = Temp
                    If LocalErr > 0 Then ErrFlag = LocalErr
            End Select
        End Sub

        ''' <summary>Names that may hold commas.</summary>
        Friend Sub Name(ByRef Value As String)
            Dim LocalErr As Integer
            Dim Temp As String = ""
            Count += 1
            Select Case Mode
                Case 0
                    If Value Is Nothing Then Value = ""
                    SB.Append("," & RemoveFluidComma(Value, "", True))
                Case 1
                    GetStringData(Line, IPos, SepType, Temp, LocalErr, True)
                    If LocalErr = 0 Then Value = AddFluidComma(Temp, True)
                    If LocalErr > 0 Then ErrFlag = LocalErr
            End Select
        End Sub

        ''' <summary>A data set (curve or table) written as its own sub-record.</summary>
        Friend Sub DataSet(ByVal Value As CRawDataSet)
            Count += 1
            Select Case Mode
                Case 0
                    SB.Append("," & Value.BuildDataSetData(True))
                Case 1
                    Value.ParseDataSetData(Line, IPos, True)
            End Select
        End Sub
    End Class

    Private Function CountFields(ByVal CustomJctDataOnly As Boolean) As Integer
        Dim IO As New DataIO
        IO.Mode = 2
        ExchangeData(IO, CustomJctDataOnly)
        Return IO.Count
    End Function
#End Region

#Region "Model file and scenarios"
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        If EXE_Mode Then On Error Resume Next
        Dim IO As New DataIO
        IO.Mode = 0
        ExchangeData(IO, CustomJctDataOnly)
        BuildJctTypeData = IO.SB.ToString
    End Function

    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
        If EXE_Mode Then On Error Resume Next
        Dim IO As New DataIO
        IO.Mode = 1
        IO.Line = DataString
        IO.IPos = IPos
        IO.SepType = SepType
        LoadFlag = True
        ExchangeData(IO, CustomJctDataOnly)
        LoadFlag = False
        IPos = IO.IPos
        If IO.ErrFlag <> 0 Then ErrFlag = IO.ErrFlag
    End Sub

    ''' <summary>
    ''' Compares the scenario's fields with the parent's one by one (CompareDataString) and
    ''' returns the merged fields. ActionType 3 covers only the custom junction fields.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = VARIES_BOOLEAN, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
        Dim ErrFlag As Integer, ParentErrFlag As Integer
        Dim DataSourceFlag As datasourceEnum
        Dim ScenarioValue As String = "", ParentValue As String = ""
        Dim FieldIndex As Integer
        Dim NumFields As Integer

        BuildJctTypeScenarioData = ""
        If EXE_Mode Then On Error Resume Next

        NumFields = CountFields(ActionType = 3)
        For FieldIndex = 1 To NumFields
            GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ErrFlag, True)
            GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)
            CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioValue, ParentValue, DataSourceFlag, JctTypeDataSource, ErrFlag, ParentErrFlag, 0)
        Next FieldIndex
    End Function

    ''' <summary>Keeps the custom junction fields of a scenario string and drops the rest.</summary>
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        Dim IPos As Integer = 2
        Dim FieldIndex As Integer
        Dim Value As String = ""
        Dim ErrFlag As Integer
        Dim Result As New StringBuilder
        If EXE_Mode Then On Error Resume Next
        For FieldIndex = 1 To CountFields(True)
            GetStringData(InString, IPos, sepTypeEnum.SepTypeComma, Value, ErrFlag, False)
            If ErrFlag > 0 Then Exit For
            Result.Append("," & Value)
        Next FieldIndex
        RemoveNonCustomData = Result.ToString
    End Function

    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
        Dim Other As CJctTypeBase
        If EXE_Mode Then On Error Resume Next
        If OtherJct.JctType <> TypeNumber Then Exit Sub
        Other = TryCast(OtherJct.SpecificJunctionType, CJctTypeBase)
        If Other Is Nothing Then Exit Sub
        CopyFrom(Other)
    End Sub

    ''' <summary>Copies every field through the field list.</summary>
    Friend Sub CopyFrom(ByVal Other As CJctTypeBase)
        Dim Data As String = Other.BuildJctTypeData(False)
        Dim IO As New DataIO
        IO.Mode = 1
        IO.Line = Data
        IO.IPos = 2
        IO.SepType = sepTypeEnum.SepTypeComma
        LoadFlag = True
        ExchangeData(IO, False)
        LoadFlag = False
        mvarOptimizeFlag = Other.OptimizeFlag
    End Sub

    Public Sub CopyOptimizationData(ByRef OtherObj As Object)
        If EXE_Mode Then On Error Resume Next
        mvarOptimizeFlag = OtherObj.OptimizeFlag
    End Sub

    Public Sub TransferNonCustomJctType(ByRef CustJct As CCustomJct)
        If EXE_Mode Then On Error Resume Next
        ' The custom junction keeps its own copy; what is not part of a custom junction (the
        ' optimization flag) goes along.
        CustJct.InternalJctObj.OptimizeFlag = mvarOptimizeFlag
    End Sub
#End Region

#Region "Common junction-type protocol"
    ''' <summary>
    ''' Sets a new junction of this type. JctName, MaxNumPipes and SpcCond are outputs: the type's
    ''' name, its largest number of pipes and its special condition (none).
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        If EXE_Mode Then On Error Resume Next
        mvarJctTypeName = COMPDATA.JunctionTypeText(TypeNumber)
        mvarMaxNumPipes = MaxPipes()
        JctName = mvarJctTypeName
        MaxNumPipes = mvarMaxNumPipes
        SpcCond = 0
        mvarTransientSpecialCondition = 0
        mvarOptimizeFlag = 0
        mvarConstraintName.Clear()
        SetDefaults()
    End Sub

    Public Sub SetLoadFlagForObj(ByRef LoadFlagValue As Integer)
        LoadFlag = CBool(LoadFlagValue)
    End Sub

    Public ReadOnly Property JctTypeName() As String
        Get
            If String.IsNullOrEmpty(mvarJctTypeName) Then mvarJctTypeName = COMPDATA.JunctionTypeText(TypeNumber)
            JctTypeName = mvarJctTypeName
        End Get
    End Property

    Public Property ParentJctIndex() As Integer
        Get
            ParentJctIndex = mvarParentJctIndex
        End Get
        Set(ByVal Value As Integer)
            mvarParentJctIndex = Value
        End Set
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            mvarOptimizeFlag = Value
        End Set
    End Property

    Public Property NumJctTypePipes() As Integer
        Get
            NumJctTypePipes = mvarNumJctTypePipes
        End Get
        Set(ByVal Value As Integer)
            mvarNumJctTypePipes = Value
        End Set
    End Property

    Public Property TransientSpecialCondition() As Integer
        Get
            TransientSpecialCondition = mvarTransientSpecialCondition
        End Get
        Set(ByVal Value As Integer)
            mvarTransientSpecialCondition = Value
        End Set
    End Property

    Public Overridable Function JctHasPipeValues() As Boolean
        JctHasPipeValues = False
    End Function

    Public Overridable Sub ShiftPipeValues(ByRef FromIndex As Integer, ByRef ToIndex As Integer, Optional ByRef OtherJctIndex As Integer = -1)
    End Sub

    Public Overridable Function JctSupportsSpecialCondition() As Boolean
        JctSupportsSpecialCondition = False
    End Function

    Public Overridable ReadOnly Property JctSupportsTransientData() As Boolean
        Get
            JctSupportsTransientData = False
        End Get
    End Property

    Public Overridable ReadOnly Property LinkData() As Boolean
        Get
            LinkData = False
        End Get
    End Property

    ''' <summary>Readies the solver's copies of the user's values before a run.</summary>
    Public Overridable Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)
    End Sub

    Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
    End Sub

    Public Sub TransientUpdate()
    End Sub

#Region "Model data parameters"
    ' The parameters of this junction shown in the model data table, 1-based, in selection order.
    Private mvarNumMDParameters As Integer
    Private mvarMDParameters(0) As Integer

    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            MDParam = 0
            If Index > 0 And Index <= mvarNumMDParameters Then MDParam = mvarMDParameters(Index)
        End Get
    End Property

    ''' <summary>The common parameters: NumBefore and NumAfter entries of CommonArray from index 1.
    ''' These types add no parameters of their own between them.</summary>
    Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
        Dim LoopCnt As Integer
        If EXE_Mode Then On Error Resume Next
        mvarNumMDParameters = NumBefore + NumAfter
        ReDim mvarMDParameters(mvarNumMDParameters)
        For LoopCnt = 1 To mvarNumMDParameters
            mvarMDParameters(LoopCnt) = CommonArray(LoopCnt)
        Next LoopCnt
    End Sub

    ''' <summary>1-based position of Param, 0 when it isn't selected.</summary>
    Public Function MDParamIndex(ByRef Param As Integer) As Integer
        Dim LoopCnt As Integer
        MDParamIndex = 0
        For LoopCnt = 1 To mvarNumMDParameters
            If mvarMDParameters(LoopCnt) = Param Then Return LoopCnt
        Next LoopCnt
    End Function

    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
        Dim LoopCnt As Integer
        Dim Position As Integer = MDParamIndex(Param)
        If Selected And Position = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Position > 0 Then
            For LoopCnt = Position + 1 To mvarNumMDParameters
                mvarMDParameters(LoopCnt - 1) = mvarMDParameters(LoopCnt)
            Next LoopCnt
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If
    End Sub

    Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
        Return MDParamIndex(iMDParam) > 0
    End Function

    Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
        Dim i As Integer
        With LocalList
            For i = 0 To .AFTList.Count - 1
                .SetItemChecked(i, JctTypeMDParamIsSelected(LocalList.AFTList(i).Value))
            Next i
        End With
    End Sub

    ''' <summary>Adds the names of the type's own parameters; these types have none.</summary>
    Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As System.Collections.Generic.Dictionary(Of Integer, String))
    End Sub

    Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
    End Sub
#End Region

    Public Overridable Sub UpdateRawDataLink(ByRef OldNumber As Integer, ByRef NewNumber As Integer)
    End Sub

    Public Overridable Sub UpdateRawDataRefs(ByRef RawDataFileName As String, ByRef Number As Integer)
    End Sub

    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
        ' None of these types has a parameter the global change can reach.
        ChangeJctSpecificParams = 0
    End Function

    Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon) As Boolean
        FillJctTypeGrid = False
    End Function

    Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
        CopyJctTypeDataFromGrid = False
    End Function

    Public Overridable Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
    End Sub

    Public Overridable Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
    End Sub

    Public Overridable Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
        GetSolverValueInUserUnits = SolverValue
    End Function

    ''' <summary>Two pipes unless the type says otherwise (MinPipes, MaxPipes).</summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        JctConnectionsOK = True
        If Parent.NumberOfPipes < MinPipes() Or Parent.NumberOfPipes > MaxPipes() Then JctConnectionsOK = False
        If NumJctTypePipes <> Parent.NumberOfPipes Then NumJctTypePipes = Parent.NumberOfPipes
        AddPropertyDefinition("Pipe Connections", JctConnectionsOK)
    End Function

    Protected Overridable Function MinPipes() As Integer
        MinPipes = 2
    End Function

    Protected Overridable Function MaxPipes() As Integer
        MaxPipes = 2
    End Function

    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        JctPropertiesOK = CheckProperties(Parent)
    End Function

    ''' <summary>Adds the type's own definitions (AddPropertyDefinition) and says whether all are set.</summary>
    Protected Overridable Function CheckProperties(ByVal Parent As CJctCommon) As Boolean
        CheckProperties = True
    End Function

    Protected Sub AddPropertyDefinition(ByVal Description As String, ByVal Defined As Boolean)
        mvarNumPropDefs = mvarNumPropDefs + 1
        If mvarNumPropDefs > UBound(mvarPropDefString) Then
            ReDim Preserve mvarPropDefString(mvarNumPropDefs + 10)
            ReDim Preserve mvarPropDefStatus(mvarNumPropDefs + 10)
        End If
        mvarPropDefString(mvarNumPropDefs) = Description
        If Defined Then
            mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_COMPLETE
        Else
            mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_UNDEFINED
        End If
    End Sub

    ''' <summary>
    ''' -2 clears the list; another negative number returns the count of entries with ReturnStatus
    ''' in PrevLineNumber; 0 or more steps to the next matching entry after that line.
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        Dim StatusCount As Integer
        Dim LoopCnt As Integer
        Dim FromIndex As Integer
        If EXE_Mode Then On Error Resume Next

        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        If PrevLineNumber < 0 Then
            FromIndex = 1
        Else
            FromIndex = PrevLineNumber + 1
        End If
        If FromIndex > mvarNumPropDefs Then
            If PrevLineNumber < 0 Then
                PrevLineNumber = 0
            Else
                PrevLineNumber = 0
            End If
            DefinedString = ""
            Exit Sub
        End If

        StatusCount = 0
        For LoopCnt = FromIndex To mvarNumPropDefs
            If mvarPropDefStatus(LoopCnt) = ReturnStatus Or ReturnStatus = PROPERTY_DEFINITION_ANY Then
                If PrevLineNumber < 0 Then
                    StatusCount = StatusCount + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(LoopCnt)
                    ElseIf mvarPropDefStatus(LoopCnt) = PROPERTY_DEFINITION_UNDEFINED Then
                        DefinedString = mvarPropDefString(LoopCnt) & " = Undefined"
                    Else
                        DefinedString = mvarPropDefString(LoopCnt) & " = Defined"
                    End If
                    PrevLineNumber = LoopCnt
                    Exit Sub
                End If
            End If
        Next LoopCnt
        If PrevLineNumber < 0 Then
            PrevLineNumber = StatusCount
        Else
            PrevLineNumber = 0
        End If
        DefinedString = ""
    End Sub
#End Region

#Region "Optimization constraints"
    Public Function JctHasConstraints() As Boolean
        JctHasConstraints = mvarConstraintName.Count > 0
    End Function

    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarConstraintName.Count
        End Get
    End Property

    ''' <summary>1-based, as the callers count them.</summary>
    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            ConstraintName = ""
            If Index >= 1 And Index <= mvarConstraintName.Count Then ConstraintName = mvarConstraintName(Index - 1)
        End Get
    End Property

    Public ReadOnly Property Constraint(ByVal Index As Integer) As String
        Get
            Constraint = ConstraintName(Index)
        End Get
    End Property

    Public Function FindConstraint(ByRef Name As String) As Boolean
        FindConstraint = GetConstraintIndexForJunction(Name) > 0
    End Function

    Public Function GetConstraintIndexForJunction(ByRef Name As String) As Integer
        Dim i As Integer
        GetConstraintIndexForJunction = 0
        For i = 0 To mvarConstraintName.Count - 1
            If String.Equals(mvarConstraintName(i), Name, StringComparison.OrdinalIgnoreCase) Then
                Return i + 1
            End If
        Next i
    End Function

    Public Sub AddConstraint(ByRef Name As String)
        If Not FindConstraint(Name) Then mvarConstraintName.Add(Name)
    End Sub

    Public Sub RemoveConstraint(ByRef Name As String)
        Dim Index As Integer = GetConstraintIndexForJunction(Name)
        If Index > 0 Then mvarConstraintName.RemoveAt(Index - 1)
    End Sub
#End Region

#Region "Helpers for the types"
    ''' <summary>Inner diameter in feet of the junction's first connected pipe (0 when none).</summary>
    Protected Function ConnectedPipeIDFeet(ByVal diaChangeType As diaChangeEnum, Optional ByVal PipeSlot As Integer = 1) As Single
        Dim PipeIndex As Integer
        ConnectedPipeIDFeet = 0
        If EXE_Mode Then On Error Resume Next
        If mvarParentJctIndex <= 0 Then Exit Function
        PipeIndex = JctObj(mvarParentJctIndex).PipeIndex(PipeSlot)
        If PipeIndex <= 0 Then Exit Function
        ConnectedPipeIDFeet = PipeObj(PipeIndex).IDFeet(diaChangeType)
    End Function

    ''' <summary>Flow area in square feet of the junction's connected pipe (0 when none).</summary>
    Protected Function ConnectedPipeAreaFt2(ByVal diaChangeType As diaChangeEnum, Optional ByVal PipeSlot As Integer = 1) As Single
        Dim PipeIndex As Integer
        ConnectedPipeAreaFt2 = 0
        If EXE_Mode Then On Error Resume Next
        If mvarParentJctIndex <= 0 Then Exit Function
        PipeIndex = JctObj(mvarParentJctIndex).PipeIndex(PipeSlot)
        If PipeIndex <= 0 Then Exit Function
        ConnectedPipeAreaFt2 = PipeObj(PipeIndex).Area(diaChangeType)
    End Function
#End Region

End Class
