Option Strict Off
Option Explicit On

' The scenario manager's selection list, tag upkeep in child scenarios, output archives and the
' raw data sets inside scenario data strings.
Partial Friend Class CScenarioManager

    ' Scenario indexes picked in a selection dialog (1-based in the readers).
    Private mvarSelectedScenarios As New List(Of Integer)

#Region "Selected scenarios"
    Friend ReadOnly Property NumberOfSelectedScenarios() As Integer
        Get
            Return mvarSelectedScenarios.Count
        End Get
    End Property

    ''' <summary>The Index-th selected scenario (1 to NumberOfSelectedScenarios), 0 out of range.</summary>
    Friend ReadOnly Property SelectedScenario(ByVal Index As Integer) As Integer
        Get
            If Index >= 1 And Index <= mvarSelectedScenarios.Count Then Return mvarSelectedScenarios(Index - 1)
            Return 0
        End Get
    End Property

    Friend Sub ClearSelectedScenarios()
        mvarSelectedScenarios.Clear()
    End Sub

    ''' <summary>Adds a scenario index once; an index outside 1 to NumScenarios is ignored.</summary>
    Friend Sub AddToSelectedScenarios(ByVal ScenarioIndex As Integer)
        If ScenarioIndex < 1 Or ScenarioIndex > mvarNumScenarios Then Exit Sub
        If Not mvarSelectedScenarios.Contains(ScenarioIndex) Then mvarSelectedScenarios.Add(ScenarioIndex)
    End Sub
#End Region

#Region "Output scenarios"
    ''' <summary>Scenario index of the J-th output scenario in display order.</summary>
    Friend ReadOnly Property MSOutputScenarioIndex(ByVal J As Integer) As Integer
        Get
            If J >= 1 And J <= mvarNumMSOutputScenarios Then Return mvarMSOutputScenarioOrder(J)
            Return 0
        End Get
    End Property

    Friend ReadOnly Property MSOutputScenarioColor(ByVal J As Integer) As Drawing.Color
        Get
            If J >= 1 And J <= mvarNumMSOutputScenarios Then Return mvarScenario(mvarMSOutputScenarioOrder(J)).OutputDisplayColor
            Return Drawing.Color.White
        End Get
    End Property

    ''' <summary>
    ''' Name of the J-th output scenario; with UseNameFormat the output name format picks the short
    ''' name or the full path, otherwise the short name.
    ''' </summary>
    Friend ReadOnly Property MSOutputScenarioName(ByVal J As Integer, Optional ByVal UseNameFormat As Boolean = True) As String
        Get
            If J < 1 Or J > mvarNumMSOutputScenarios Then Return ""
            With mvarScenario(mvarMSOutputScenarioOrder(J))
                If UseNameFormat And MSOutputNameFormat <> outscenNameEnum.outscenNameShort Then Return .FullPath
                Return .Name
            End With
        End Get
    End Property
#End Region

#Region "Scenario tree"
    ''' <summary>Every scenario below ScenarioPath (empty list when it has none).</summary>
    Friend Function GetScenarioHierarchyDictionary(ByVal ScenarioPath As String) As List(Of String)
        If mvarScenarioHierarchyDictionary.ContainsKey(ScenarioPath) Then Return mvarScenarioHierarchyDictionary(ScenarioPath)
        Return New List(Of String)
    End Function

    ''' <summary>Position of the disconnected-scenario tag in a scenario name, -1 when absent.</summary>
    Friend Function FindDisconnectTagInName(ByVal ScenarioName As String) As Integer
        If String.IsNullOrEmpty(ScenarioName) Or String.IsNullOrEmpty(DisconnectedScenarioTag) Then Return -1
        Return ScenarioName.IndexOf(DisconnectedScenarioTag)
    End Function

    ''' <summary>Lists the scenario tree depth first, base scenario first.</summary>
    Friend Sub LoadScenariosIntoList(ByRef LocalList As AFTListBox, ByVal FillStyle As Integer)
        If EXE_Mode Then On Error Resume Next
        LocalList.BindStart()
        If mvarNumScenarios > 0 Then mvarScenario(1).LoadScenarioIntoList(LocalList, FillStyle)
        LocalList.BindEnd()
    End Sub

    Friend Sub LoadScenariosIntoList(ByRef LocalList As AFTCheckedListBox, ByVal FillStyle As Integer)
        If EXE_Mode Then On Error Resume Next
        LocalList.BindStart()
        If mvarNumScenarios > 0 Then mvarScenario(1).LoadScenarioIntoList(LocalList, FillStyle)
        LocalList.BindEnd()
    End Sub

    ''' <summary>
    ''' Swaps two sibling scenarios in the scenario list (the order the tree shows them in); the
    ''' current scenario keeps pointing at the same scenario.
    ''' </summary>
    Friend Sub SwitchScenarioOrder(ByVal FirstIndex As Integer, ByVal SecondIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        If FirstIndex < 1 Or SecondIndex < 1 Or FirstIndex > mvarNumScenarios Or SecondIndex > mvarNumScenarios Then Exit Sub
        If FirstIndex = SecondIndex Then Exit Sub

        Dim TempScenario As CScenario = mvarScenario(FirstIndex)
        mvarScenario(FirstIndex) = mvarScenario(SecondIndex)
        mvarScenario(SecondIndex) = TempScenario
        mvarScenarioNameIndexDictionary(mvarScenario(FirstIndex).FullPath) = FirstIndex
        mvarScenarioNameIndexDictionary(mvarScenario(SecondIndex).FullPath) = SecondIndex

        If mvarCurrentNumber = FirstIndex Then
            mvarCurrentNumber = SecondIndex
        ElseIf mvarCurrentNumber = SecondIndex Then
            mvarCurrentNumber = FirstIndex
        End If

        ' The parent's descendant list keeps the same order as the scenario list.
        Dim Siblings As List(Of String) = GetScenarioHierarchyDictionary(mvarScenario(FirstIndex).Parent)
        Dim PosA As Integer = Siblings.IndexOf(mvarScenario(FirstIndex).FullPath)
        Dim PosB As Integer = Siblings.IndexOf(mvarScenario(SecondIndex).FullPath)
        If PosA >= 0 And PosB >= 0 Then
            Siblings(PosA) = mvarScenario(SecondIndex).FullPath
            Siblings(PosB) = mvarScenario(FirstIndex).FullPath
        End If
    End Sub

    ''' <summary>
    ''' After a junction or pipe number changed in the scenario at ParentPath, changes it in every
    ''' scenario below (OldTag 0: an object new to those scenarios).
    ''' </summary>
    Friend Sub ChangeChildrenTags(ByVal ObjType As Integer, ByVal ParentPath As String, ByVal OldTag As Integer, ByVal NewTag As Integer, ByVal ObjName As String, ByVal JctType As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim J As Integer
        For J = 1 To mvarNumScenarios
            If IsScenarioADescendantOf(mvarScenario(J).FullPath, ParentPath) Then
                mvarScenario(J).ChangeScenarioJctPipe(CType(ObjType, COMPDATA.objtypesEnum), OldTag, NewTag, ObjName, JctType)
            End If
        Next J
    End Sub

    ''' <summary>Removes a deleted junction (1) or pipe (2) from every scenario below ParentPath.</summary>
    Friend Sub RemoveChildrenTags(ByVal ObjType As Integer, ByVal ParentPath As String, ByVal ObjTag As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim J As Integer
        For J = 1 To mvarNumScenarios
            If IsScenarioADescendantOf(mvarScenario(J).FullPath, ParentPath) Then
                mvarScenario(J).RemoveScenarioJctPipe(ObjType, ObjTag)
            End If
        Next J
    End Sub

    ''' <summary>
    ''' A new scenario uses the raw data sets its parent uses: each reference of the parent
    ''' scenario is added for the new one.
    ''' </summary>
    Friend Sub SetRawDataRefForScenarios(ByVal NewScenarioIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        If NewScenarioIndex < 1 Or NewScenarioIndex > mvarNumScenarios Then Exit Sub
        Dim ParentIndex As Integer = GetScenarioIndex(mvarScenario(NewScenarioIndex).Parent)
        If ParentIndex < 1 Then Exit Sub
        Dim SetIndex, RefIndex As Integer
        For SetIndex = 1 To COMPDATA.RawDataManager.NumRawDataSets
            With COMPDATA.RawDataManager.DataSet(SetIndex)
                For RefIndex = .NumRefObjects To 1 Step -1
                    If .RefObjectScenarioNum(RefIndex) = ParentIndex Then
                        .AddRefObj(.RefObjectTag(RefIndex), NewScenarioIndex, .RefObjectType(RefIndex))
                    End If
                Next RefIndex
            End With
        Next SetIndex
    End Sub
#End Region

#Region "Output files and archives"
    ''' <summary>
    ''' Gives the scenario a new cost database (KBase) file name: the model's name, "_" and the next
    ''' two-digit ID, with the extension of its parent's file.
    ''' </summary>
    Friend Sub GetNextKBaseFileName(ByVal ScenarioIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        If ScenarioIndex < 1 Or ScenarioIndex > mvarNumScenarios Then Exit Sub
        Dim Extension As String = ""
        Dim ParentIndex As Integer = GetScenarioIndex(mvarScenario(ScenarioIndex).Parent)
        If ParentIndex > 0 Then
            Dim ParentFile As String = mvarScenario(ParentIndex).KBaseOutputFileName
            If Not EmptyString(ParentFile) Then Extension = System.IO.Path.GetExtension(ParentFile)
        End If
        If NextKBaseFileID < 1 Then NextKBaseFileID = 1
        mvarScenario(ScenarioIndex).KBaseOutputFileName = FileNameWithoutExtension("") & "_" & NextKBaseFileID.ToString("00") & Extension
        NextKBaseFileID = NextKBaseFileID + 1
    End Sub

    ''' <summary>Deletes the transient output files of the scenarios whose data was not saved.</summary>
    Friend Sub DeleteAllUnSavedOutFiles()
        If EXE_Mode Then On Error Resume Next
        Dim J As Integer
        For J = 1 To mvarNumScenarios
            With mvarScenario(J)
                If Not .ScenarioDataSavedFlag Then
                    If .DoesOutFileExist() Then Kill(.TransientOutputFileNameFullPath)
                End If
            End With
        Next J
    End Sub

    Friend Sub ClearBatchFlag()
        Dim J As Integer
        For J = 1 To mvarNumScenarios
            mvarScenario(J).IncludeInBatchFile = False
        Next J
    End Sub

    ''' <summary>Drops the saved results of the current scenario (AllScenarios: of every scenario).</summary>
    Friend Sub ClearCurrentArchive(Optional ByVal AllScenarios As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        Dim J As Integer
        If AllScenarios Then
            For J = 1 To mvarNumScenarios
                mvarScenario(J).ClearAllArchives()
            Next J
        ElseIf mvarCurrentNumber > 0 Then
            mvarScenario(mvarCurrentNumber).ClearAllArchives()
        End If
    End Sub

    ''' <summary>
    ''' Puts the results saved in archive set ArchiveNum of the current scenario back into the
    ''' junctions and pipes (as CScenario.ArchiveData stored them, by object index). The solver
    ''' error is set to UNARCHIVE_ERROR when the scenario holds no such set. Called again with
    ''' AfterStatusSet once the model status is known, since junction output depends on it.
    ''' </summary>
    Friend Sub UnarchiveOutput(ByVal ArchiveNum As Integer, Optional ByVal AfterStatusSet As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer
        With ActiveScenario
            If ArchiveNum < 1 Or ArchiveNum > .NumArchiveSets Then
                SolverError = SolverErrorEnum.UNARCHIVE_ERROR
                Exit Sub
            End If
            For I = 1 To System.Math.Min(.NumArchiveJcts, MaxJctIndex)
                JctObj(I).UnarchiveOutput(.JctArchiveData(I, ArchiveNum))
            Next I
            If AfterStatusSet Then Exit Sub
            For I = 1 To System.Math.Min(.NumArchivePipes, MaxPipeIndex)
                PipeObj(I).UnarchiveOutput(.PipeArchiveData(I, ArchiveNum))
            Next I
            For I = 1 To System.Math.Min(.NumArchiveOptPipes, MaxPipeIndex)
                PipeObj(I).UnarchiveOptimizationOutput(.OptPipeArchiveData(I, ArchiveNum))
            Next I
            For I = 1 To System.Math.Min(.NumArchiveCostJcts, MaxJctIndex)
                JctObj(I).UnarchiveCostOutput(.CostJctArchiveData(I, ArchiveNum))
            Next I
            For I = 1 To System.Math.Min(.NumArchiveCostPipes, MaxPipeIndex)
                PipeObj(I).UnarchiveCostOutput(.CostPipeArchiveData(I, ArchiveNum))
            Next I
        End With
    End Sub
#End Region

#Region "Raw data sets in scenario strings"
    ''' <summary>
    ''' Reads one raw data set (as CRawDataSet.BuildDataSetData writes it, with or without the
    ''' reference key) from the scenario string and one from the parent string, and appends the one
    ''' to use, as a whole: ActionType 1 and 4 take the scenario's set when it is present, else the
    ''' parent's; ActionType 2 and 3 write the scenario's set only where it differs from the
    ''' parent's, else one empty field. Each field is preceded by a comma.
    ''' </summary>
    Friend Function BuildRawDataScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef DataUsed As datasourceEnum, ByRef OverallDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "") As String
        If EXE_Mode Then On Error Resume Next
        Dim ScenarioFields As String = ReadRawDataSetFields(ScenarioString, IPos, SepType)
        Dim ParentFields As String = ReadRawDataSetFields(ParentString, ParentPos, SepType)
        Dim Result As String = ""

        If ActionType = 1 Or ActionType = 4 Then
            If ScenarioFields <> "" Then
                Result = ScenarioFields
                DataUsed = datasourceEnum.datasourceScenario
            ElseIf ParentFields <> "" Then
                Result = ParentFields
                DataUsed = datasourceEnum.datasourceParent
            Else
                Result = ","
            End If
        ElseIf ActionType = 2 Or ActionType = 3 Then
            If ScenarioFields <> "" And ScenarioFields <> ParentFields Then
                Result = ScenarioFields
                DataUsed = datasourceEnum.datasourceScenario
            Else
                Result = ","
                DataUsed = datasourceEnum.datasourceParent
            End If
        End If
        If DataUsed = datasourceEnum.datasourceScenario Then OverallDataSource = datasourceEnum.datasourceScenario
        Return Result
    End Function

    ''' <summary>
    ''' The fields of the data set starting at IPos, each preceded by a comma; "" when the first
    ''' field is empty (no data set there, one field read). A set with a reference key has the curve
    ''' type as its third field, a set without one its X units.
    ''' </summary>
    Private Function ReadRawDataSetFields(ByVal DataString As String, ByRef IPos As Integer, ByVal SepType As Integer) As String
        Dim Fields As New System.Text.StringBuilder
        Dim Field As String = ""
        Dim ErrFlag As Integer
        Dim PeekPos As Integer
        Dim Field2 As String = "", Field3 As String = ""
        Dim NumY, NumPoints, I As Integer

        GetStringData(DataString, IPos, SepType, Field, ErrFlag, True)
        If ErrFlag <> 0 Or String.IsNullOrEmpty(Field) Then Return ""

        PeekPos = IPos
        GetStringData(DataString, PeekPos, SepType, Field2, ErrFlag, True)
        GetStringData(DataString, PeekPos, SepType, Field3, ErrFlag, True)

        Fields.Append("," & Field)
        If IsNumeric(Field3) Then
            'reference key, then the number of Y groups
            GetStringData(DataString, IPos, SepType, Field, ErrFlag, True)
            Fields.Append("," & Field)
        End If
        NumY = CInteger(Field, False)
        'curve type and X units
        For I = 1 To 2
            GetStringData(DataString, IPos, SepType, Field, ErrFlag, True)
            Fields.Append("," & Field)
        Next I
        For I = 1 To NumY
            GetStringData(DataString, IPos, SepType, Field, ErrFlag, True)
            Fields.Append("," & Field)
        Next I
        GetStringData(DataString, IPos, SepType, Field, ErrFlag, True)
        Fields.Append("," & Field)
        NumPoints = CInteger(Field, False)
        For I = 1 To NumPoints * (1 + NumY)
            GetStringData(DataString, IPos, SepType, Field, ErrFlag, True)
            Fields.Append("," & Field)
        Next I
        Return Fields.ToString
    End Function
#End Region

End Class
