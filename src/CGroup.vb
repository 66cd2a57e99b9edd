Option Strict Off
Option Explicit On

''' <summary>
''' A named group of pipes and junctions, held by tag (the object's number), with the objects'
''' current indices after SetObjectIndices. The group type (grouptypeEnum) tells general groups
''' from common size groups and the max cost groups of sizing. Objects removed because they were
''' deleted from the model are kept aside until ClearDeletedObjs, so an undelete can put them
''' back. In the master registry a group also records the scenarios that hold it.
''' </summary>
Partial Class CGroup

    Friend GroupName As String
    Friend GroupType As grouptypeEnum
    Friend Apply As Boolean                         'Fluid groups: applied in the current scenario
    Friend SizeGroupPipeLinkTag As Integer          'Common size groups: the pipe the others follow

    Private mvarPipeTag As New List(Of Integer)
    Private mvarJctTag As New List(Of Integer)
    Private mvarPipeIndex() As Integer
    Private mvarJctIndex() As Integer
    Private mvarDeletedPipeTags As New List(Of Integer)
    Private mvarDeletedJctTags As New List(Of Integer)

    '   -- Max cost groups: the junction that sets each cost type (one-based) --
    Private mvarCostTypeJctIndex() As Integer
    Private mvarNumCostTypeJctIndex As Integer

    '   -- Master registry: the scenarios that hold this group --
    Private mvarScenarios As New List(Of Integer)
    Friend IsUsedInAllScenarios As Boolean

    Friend Sub New()
        MyBase.New()
        GroupName = ""
        GroupType = grouptypeEnum.grouptypeGeneral
        ReDim mvarPipeIndex(0)
        ReDim mvarJctIndex(0)
        ReDim mvarCostTypeJctIndex(0)
    End Sub

#Region "Members"
    Friend ReadOnly Property NumPipes() As Integer
        Get
            Return mvarPipeTag.Count
        End Get
    End Property

    Friend ReadOnly Property NumJcts() As Integer
        Get
            Return mvarJctTag.Count
        End Get
    End Property

    Friend ReadOnly Property PipeTag(ByVal Index As Integer) As Integer
        Get
            If Index < 1 Or Index > mvarPipeTag.Count Then Return 0
            Return mvarPipeTag(Index - 1)
        End Get
    End Property

    Friend ReadOnly Property JctTag(ByVal Index As Integer) As Integer
        Get
            If Index < 1 Or Index > mvarJctTag.Count Then Return 0
            Return mvarJctTag(Index - 1)
        End Get
    End Property

    ''' <summary>
    ''' The pipe's index in PipeObj (0 when it no longer exists).
    ''' </summary>
    Friend ReadOnly Property PipeIndex(ByVal Index As Integer) As Integer
        Get
            If Index < 1 Or Index > mvarPipeTag.Count Then Return 0
            If mvarPipeIndex Is Nothing OrElse mvarPipeIndex.GetUpperBound(0) < mvarPipeTag.Count Then SetObjectIndices()
            Return mvarPipeIndex(Index)
        End Get
    End Property

    Friend ReadOnly Property JctIndex(ByVal Index As Integer) As Integer
        Get
            If Index < 1 Or Index > mvarJctTag.Count Then Return 0
            If mvarJctIndex Is Nothing OrElse mvarJctIndex.GetUpperBound(0) < mvarJctTag.Count Then SetObjectIndices()
            Return mvarJctIndex(Index)
        End Get
    End Property

    ''' <summary>
    ''' Named parts of the group, listed under it in the group windows (one-based).
    ''' </summary>
    Private mvarSubGroupNames As New List(Of String)

    Friend ReadOnly Property NumSubGroups() As Integer
        Get
            Return mvarSubGroupNames.Count
        End Get
    End Property

    Friend ReadOnly Property SubGroupName(ByVal Index As Integer) As String
        Get
            If Index < 1 Or Index > mvarSubGroupNames.Count Then Return ""
            Return mvarSubGroupNames(Index - 1)
        End Get
    End Property

    Friend Function IsPipeInGroup(ByVal Tag As Integer) As Boolean
        Return mvarPipeTag.Contains(Tag)
    End Function

    Friend Function IsJctInGroup(ByVal Tag As Integer) As Boolean
        Return mvarJctTag.Contains(Tag)
    End Function

    Friend Sub AddPipe(ByVal Tag As Integer)
        If mvarPipeTag.Contains(Tag) Then Exit Sub
        mvarPipeTag.Add(Tag)
        mvarDeletedPipeTags.Remove(Tag)
        SetObjectIndices()
    End Sub

    Friend Sub AddJct(ByVal Tag As Integer)
        If mvarJctTag.Contains(Tag) Then Exit Sub
        mvarJctTag.Add(Tag)
        mvarDeletedJctTags.Remove(Tag)
        SetObjectIndices()
    End Sub

    ''' <summary>
    ''' ObjectDeleted: the pipe was deleted from the model, so it is kept for UnDeleteObj.
    ''' </summary>
    Friend Sub RemovePipe(ByVal Tag As Integer, ByVal ObjectDeleted As Boolean)
        If Not mvarPipeTag.Remove(Tag) Then Exit Sub
        If ObjectDeleted AndAlso Not mvarDeletedPipeTags.Contains(Tag) Then mvarDeletedPipeTags.Add(Tag)
        If SizeGroupPipeLinkTag = Tag Then SizeGroupPipeLinkTag = 0
        SetObjectIndices()
    End Sub

    Friend Sub RemoveJct(ByVal Tag As Integer, ByVal ObjectDeleted As Boolean)
        If Not mvarJctTag.Remove(Tag) Then Exit Sub
        If ObjectDeleted AndAlso Not mvarDeletedJctTags.Contains(Tag) Then mvarDeletedJctTags.Add(Tag)
        SetObjectIndices()
    End Sub

    ''' <summary>
    ''' Empties the group. KeepAsDeleted keeps the objects for UnDeleteObj.
    ''' </summary>
    Friend Sub ClearAllObjs(ByVal KeepAsDeleted As Boolean)
        If KeepAsDeleted Then
            mvarDeletedPipeTags.AddRange(mvarPipeTag)
            mvarDeletedJctTags.AddRange(mvarJctTag)
        End If
        mvarPipeTag.Clear()
        mvarJctTag.Clear()
        SizeGroupPipeLinkTag = 0
        SetObjectIndices()
    End Sub

    Friend Sub ClearDeletedObjs()
        mvarDeletedPipeTags.Clear()
        mvarDeletedJctTags.Clear()
    End Sub

    ''' <summary>
    ''' Puts an object back that was removed from the group when it was deleted.
    ''' </summary>
    Friend Sub UnDeleteObj(ByVal ObjType As COMPDATA.objtypesEnum, ByVal Tag As Integer)
        If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
            If mvarDeletedPipeTags.Remove(Tag) Then AddPipe(Tag)
        Else
            If mvarDeletedJctTags.Remove(Tag) Then AddJct(Tag)
        End If
    End Sub

    Friend Sub ChangeObjTag(ByVal ObjType As COMPDATA.objtypesEnum, ByVal OldTag As Integer, ByVal NewTag As Integer)
        Dim Position As Integer

        If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
            Position = mvarPipeTag.IndexOf(OldTag)
            If Position >= 0 Then mvarPipeTag(Position) = NewTag
            If SizeGroupPipeLinkTag = OldTag Then SizeGroupPipeLinkTag = NewTag
        Else
            Position = mvarJctTag.IndexOf(OldTag)
            If Position >= 0 Then mvarJctTag(Position) = NewTag
        End If
    End Sub

    ''' <summary>
    ''' Looks up the current PipeObj and JctObj indices of the tags.
    ''' </summary>
    Friend Sub SetObjectIndices()
        Dim Index As Integer

        If EXE_Mode Then On Error Resume Next
        ReDim mvarPipeIndex(mvarPipeTag.Count)
        For Index = 1 To mvarPipeTag.Count
            mvarPipeIndex(Index) = PipeIndexFromTag(mvarPipeTag(Index - 1))
        Next
        ReDim mvarJctIndex(mvarJctTag.Count)
        For Index = 1 To mvarJctTag.Count
            mvarJctIndex(Index) = JctIndexFromTag(mvarJctTag(Index - 1))
        Next
    End Sub

    ''' <summary>
    ''' The one-based position of the object in the group, 0 when it is not in it. IsTag: TagOrIndex
    ''' is the object's number, else its index in PipeObj/JctObj.
    ''' </summary>
    Friend Function GetObjIndexInGroup(ByVal ObjType As COMPDATA.objtypesEnum, ByVal TagOrIndex As Integer, ByVal IsTag As Boolean) As Integer
        Dim Tag As Integer = TagOrIndex

        If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
            If Not IsTag Then Tag = PipeObj(TagOrIndex).Number
            Return mvarPipeTag.IndexOf(Tag) + 1
        Else
            If Not IsTag Then Tag = JctObj(TagOrIndex).Number
            Return mvarJctTag.IndexOf(Tag) + 1
        End If
    End Function
#End Region

#Region "Max cost groups"
    Friend Sub ResetCostTypeJctIndex(ByVal NumCostTypes As Integer)
        If NumCostTypes < 0 Then NumCostTypes = 0
        mvarNumCostTypeJctIndex = NumCostTypes
        ReDim mvarCostTypeJctIndex(NumCostTypes)
    End Sub

    Friend ReadOnly Property NumCostTypeJctIndex() As Integer
        Get
            Return mvarNumCostTypeJctIndex
        End Get
    End Property

    ''' <summary>
    ''' The JctObj index of the junction that sets cost type CostTypeNum for the group (0 = none).
    ''' </summary>
    Friend Property CostTypeJctIndex(ByVal CostTypeNum As Integer) As Integer
        Get
            If CostTypeNum < 1 Or CostTypeNum > mvarNumCostTypeJctIndex Then Return 0
            Return mvarCostTypeJctIndex(CostTypeNum)
        End Get
        Set(ByVal value As Integer)
            If CostTypeNum < 1 Then Exit Property
            If CostTypeNum > mvarNumCostTypeJctIndex Then
                mvarNumCostTypeJctIndex = CostTypeNum
                ReDim Preserve mvarCostTypeJctIndex(CostTypeNum)
            End If
            mvarCostTypeJctIndex(CostTypeNum) = value
        End Set
    End Property

    Friend Function UsesThisJctIndex(ByVal CostTypeNum As Integer) As Integer
        Return CostTypeJctIndex(CostTypeNum)
    End Function
#End Region

#Region "Scenarios (master registry)"
    Friend Sub AddScenario(ByVal ScenarioIndex As Integer)
        If Not mvarScenarios.Contains(ScenarioIndex) Then mvarScenarios.Add(ScenarioIndex)
    End Sub

    Friend Sub RemoveScenario(ByVal ScenarioIndex As Integer)
        mvarScenarios.Remove(ScenarioIndex)
    End Sub

    Friend Sub ClearAllScenarios()
        mvarScenarios.Clear()
    End Sub

    Friend Function NumScenarios() As Integer
        Return mvarScenarios.Count
    End Function

    ''' <summary>
    ''' A scenario was deleted: it is dropped and later scenario indices move down one.
    ''' </summary>
    Friend Sub DeleteAndShiftScenario(ByVal DeletedScenarioIndex As Integer)
        Dim Index As Integer

        mvarScenarios.Remove(DeletedScenarioIndex)
        For Index = 0 To mvarScenarios.Count - 1
            If mvarScenarios(Index) > DeletedScenarioIndex Then mvarScenarios(Index) -= 1
        Next
    End Sub
#End Region

#Region "Data"
    ''' <summary>
    ''' GroupName, GroupType, NumPipes, the pipe tags, NumJcts, the junction tags,
    ''' SizeGroupPipeLinkTag, Apply; comma-separated. The scenario change lines put
    ''' "operation,name,type," in front, and rely on the name being the first field.
    ''' </summary>
    Friend Function BuildData() As String
        Dim SB As New System.Text.StringBuilder
        Dim Tag As Integer

        SB.Append(RemoveFluidComma(GroupName))
        SB.Append("," & CInt(GroupType).ToString)
        SB.Append("," & mvarPipeTag.Count.ToString)
        For Each Tag In mvarPipeTag
            SB.Append("," & Tag.ToString)
        Next
        SB.Append("," & mvarJctTag.Count.ToString)
        For Each Tag In mvarJctTag
            SB.Append("," & Tag.ToString)
        Next
        SB.Append("," & SizeGroupPipeLinkTag.ToString)
        SB.Append("," & CBooleanWrite(Apply))
        Return SB.ToString
    End Function

    Friend Sub ParseData(ByVal DataString As String)
        Dim Position As Integer = 1
        Dim ErrFlag As Integer
        Dim TempString As String = ""
        Dim TempInt As Integer
        Dim Count As Integer
        Dim Index As Integer

        GetStringData(DataString, Position, sepTypeEnum.SepTypeComma, TempString, ErrFlag, True)
        GroupName = AddFluidComma(TempString)
        GetIntegerData(DataString, Position, sepTypeEnum.SepTypeComma, TempInt, ErrFlag)
        GroupType = CType(TempInt, grouptypeEnum)
        ReadTags(DataString, Position, mvarPipeTag)
        ReadTags(DataString, Position, mvarJctTag)
        ErrFlag = 0
        GetIntegerData(DataString, Position, sepTypeEnum.SepTypeComma, TempInt, ErrFlag)
        SizeGroupPipeLinkTag = TempInt
        GetBooleanData(DataString, Position, sepTypeEnum.SepTypeComma, Apply, ErrFlag)
        SetObjectIndices()
    End Sub

    Private Sub ReadTags(ByVal DataString As String, ByRef Position As Integer, ByVal Tags As List(Of Integer))
        Dim ErrFlag As Integer
        Dim Count As Integer
        Dim Index As Integer
        Dim Tag As Integer

        Tags.Clear()
        GetIntegerData(DataString, Position, sepTypeEnum.SepTypeComma, Count, ErrFlag)
        For Index = 1 To Count
            GetIntegerData(DataString, Position, sepTypeEnum.SepTypeComma, Tag, ErrFlag)
            If Not Tags.Contains(Tag) Then Tags.Add(Tag)
        Next
    End Sub

    ''' <summary>
    ''' Applies a scenario's CHANGED line: the data (as BuildData writes it, after the line's leading
    ''' operation, name and type) lists the pipes and junctions whose membership differs from
    ''' this group, so each listed object is taken out if it is in the group and added if not.
    ''' </summary>
    Friend Sub UpdateGroupItemsWithChanges(ByVal ChangeData As String)
        Dim Changes As New CGroup
        Dim Index As Integer
        Dim Tag As Integer

        Changes.ParseData(ChangeData)
        For Index = 1 To Changes.NumPipes
            Tag = Changes.PipeTag(Index)
            If mvarPipeTag.Contains(Tag) Then mvarPipeTag.Remove(Tag) Else mvarPipeTag.Add(Tag)
        Next
        For Index = 1 To Changes.NumJcts
            Tag = Changes.JctTag(Index)
            If mvarJctTag.Contains(Tag) Then mvarJctTag.Remove(Tag) Else mvarJctTag.Add(Tag)
        Next
        SetObjectIndices()
    End Sub
#End Region

End Class
