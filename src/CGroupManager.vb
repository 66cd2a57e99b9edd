Option Strict Off
Option Explicit On

''' <summary>
''' The list of groups (one-based): the workspace's groups (COMPDATA.WkspGroups) or the registry
''' of every group of every scenario (COMPDATA.GroupMasterRegistry). A group is known by its
''' name and type together.
''' </summary>
Friend Class CGroupManager

    Private mvarGroup() As CGroup
    Private mvarNumGroups As Integer
    Private mvarChanged As Boolean

    Friend Sub New()
        MyBase.New()
        ReDim mvarGroup(0)
    End Sub

    ''' <summary>
    ''' The number of groups, or with a group type the number of groups of that type.
    ''' </summary>
    Friend ReadOnly Property NumGroups(Optional ByVal GroupType As Integer = -1) As Integer
        Get
            Dim Index As Integer
            Dim Count As Integer
            If GroupType < 0 Then Return mvarNumGroups
            For Index = 1 To mvarNumGroups
                If mvarGroup(Index).GroupType = GroupType Then Count += 1
            Next
            Return Count
        End Get
    End Property

    Default Friend ReadOnly Property Item(ByVal Index As Integer) As CGroup
        Get
            Return mvarGroup(Index)
        End Get
    End Property

    Friend ReadOnly Property Group(ByVal Index As Integer) As CGroup
        Get
            Return mvarGroup(Index)
        End Get
    End Property

    Friend ReadOnly Property GroupObj(ByVal Index As Integer) As CGroup
        Get
            Return mvarGroup(Index)
        End Get
    End Property

    ''' <summary>
    ''' Set when a group or its members change; the graph windows reload their group lists then.
    ''' </summary>
    Friend Property Changed() As Boolean
        Get
            Return mvarChanged
        End Get
        Set(ByVal value As Boolean)
            mvarChanged = value
        End Set
    End Property

    Friend Sub ClearChangeFlag()
        mvarChanged = False
    End Sub

    ''' <summary>
    ''' The index of the group with this name (case-insensitive) and type, 0 when there is none.
    ''' </summary>
    Friend Function GetGroupNameIndex(ByVal GroupName As String, ByVal GroupType As CGroup.grouptypeEnum) As Integer
        Dim Index As Integer

        If GroupName Is Nothing Then Return 0
        For Index = 1 To mvarNumGroups
            If mvarGroup(Index).GroupType = GroupType AndAlso String.Compare(mvarGroup(Index).GroupName.Trim, GroupName.Trim, True) = 0 Then Return Index
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Adds an empty group at the end. A name already used by a group of the same type is refused
    ''' (False) when CheckDuplicateName.
    ''' </summary>
    Friend Function AddGroup(ByVal GroupName As String, ByVal GroupType As CGroup.grouptypeEnum, ByVal CheckDuplicateName As Boolean) As Boolean
        If EmptyString(GroupName) Then Return False
        If CheckDuplicateName AndAlso GetGroupNameIndex(GroupName, GroupType) > 0 Then Return False
        mvarNumGroups += 1
        ReDim Preserve mvarGroup(mvarNumGroups)
        mvarGroup(mvarNumGroups) = New CGroup
        mvarGroup(mvarNumGroups).GroupName = GroupName
        mvarGroup(mvarNumGroups).GroupType = GroupType
        mvarChanged = True
        Return True
    End Function

    Friend Function DeleteGroup(ByVal GroupName As String, ByVal GroupType As CGroup.grouptypeEnum) As Boolean
        Dim Index As Integer = GetGroupNameIndex(GroupName, GroupType)
        Dim i As Integer

        If Index = 0 Then Return False
        For i = Index To mvarNumGroups - 1
            mvarGroup(i) = mvarGroup(i + 1)
        Next
        mvarNumGroups -= 1
        ReDim Preserve mvarGroup(mvarNumGroups)
        mvarChanged = True
        Return True
    End Function

    ''' <summary>
    ''' Refused (False) when there is no such group or the new name is taken by a group of the
    ''' same type.
    ''' </summary>
    Friend Function RenameGroup(ByVal OldName As String, ByVal NewName As String, ByVal GroupType As CGroup.grouptypeEnum) As Boolean
        Dim Index As Integer = GetGroupNameIndex(OldName, GroupType)
        Dim OtherIndex As Integer

        If Index = 0 Or EmptyString(NewName) Then Return False
        OtherIndex = GetGroupNameIndex(NewName, GroupType)
        If OtherIndex > 0 And OtherIndex <> Index Then Return False
        mvarGroup(Index).GroupName = NewName
        mvarChanged = True
        Return True
    End Function

    Friend Sub ClearAllGroups()
        mvarNumGroups = 0
        ReDim mvarGroup(0)
        mvarChanged = True
    End Sub

    Friend Sub CopyMeFrom(ByRef OtherManager As CGroupManager)
        Dim Index As Integer

        ClearAllGroups()
        For Index = 1 To OtherManager.NumGroups
            If AddGroup(OtherManager(Index).GroupName, OtherManager(Index).GroupType, False) Then
                mvarGroup(mvarNumGroups).ParseData(OtherManager(Index).BuildData)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The object's one-based position in group GroupNum, 0 when it is not in it (or there is no
    ''' such group). IsTag: TagOrIndex is the object's number, else its index. CheckAllGroups (when
    ''' GroupNum is 0) looks through every group and returns the first position found.
    ''' </summary>
    Friend Function GetObjIndexInGroup(ByVal GroupNum As Integer, ByVal ObjType As COMPDATA.objtypesEnum, ByVal TagOrIndex As Integer, ByVal IsTag As Boolean, ByVal CheckAllGroups As Boolean) As Integer
        Dim Index As Integer
        Dim Position As Integer

        If GroupNum >= 1 And GroupNum <= mvarNumGroups Then
            Return mvarGroup(GroupNum).GetObjIndexInGroup(ObjType, TagOrIndex, IsTag)
        End If
        If GroupNum = 0 And CheckAllGroups Then
            For Index = 1 To mvarNumGroups
                Position = mvarGroup(Index).GetObjIndexInGroup(ObjType, TagOrIndex, IsTag)
                If Position > 0 Then Return Position
            Next
        End If
        Return 0
    End Function

    Friend Sub SetObjectIndices()
        Dim Index As Integer
        For Index = 1 To mvarNumGroups
            mvarGroup(Index).SetObjectIndices()
        Next
    End Sub

    Friend Sub ChangeObjTag(ByVal ObjType As COMPDATA.objtypesEnum, ByVal OldTag As Integer, ByVal NewTag As Integer)
        Dim Index As Integer
        For Index = 1 To mvarNumGroups
            mvarGroup(Index).ChangeObjTag(ObjType, OldTag, NewTag)
        Next
        mvarChanged = True
    End Sub

    ''' <summary>
    ''' A pipe or junction was deleted: it leaves every group, kept for UnDeleteObj.
    ''' </summary>
    Friend Sub UpdateGroupsOnPipeJctDelete(ByVal ObjType As COMPDATA.objtypesEnum, ByVal Tag As Integer, ByVal ObjIndex As Integer)
        Dim Index As Integer
        For Index = 1 To mvarNumGroups
            If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                mvarGroup(Index).RemovePipe(Tag, True)
            Else
                mvarGroup(Index).RemoveJct(Tag, True)
            End If
        Next
        mvarChanged = True
    End Sub

    Friend Sub UnDeleteObj(ByVal ObjType As COMPDATA.objtypesEnum, ByVal Tag As Integer)
        Dim Index As Integer
        For Index = 1 To mvarNumGroups
            mvarGroup(Index).UnDeleteObj(ObjType, Tag)
        Next
        mvarChanged = True
    End Sub

    Friend Sub ClearDeletedObjs()
        Dim Index As Integer
        For Index = 1 To mvarNumGroups
            mvarGroup(Index).ClearDeletedObjs()
        Next
    End Sub

    Friend Sub DeleteAndShiftScenario(ByVal DeletedScenarioIndex As Integer)
        Dim Index As Integer
        For Index = 1 To mvarNumGroups
            mvarGroup(Index).DeleteAndShiftScenario(DeletedScenarioIndex)
        Next
    End Sub

    ''' <summary>
    ''' The names of the groups of type GroupType, "|"-separated for a grid cell's combo list;
    ''' IncludeNone puts "None" first.
    ''' </summary>
    Friend Function GetGroupComboString(ByVal ObjType As COMPDATA.objtypesEnum, ByVal ObjTag As Integer, ByVal JctType As Integer, ByVal IncludeNone As Boolean, ByVal GroupType As CGroup.grouptypeEnum) As String
        Dim Names As New List(Of String)
        Dim Index As Integer

        If IncludeNone Then Names.Add("None")
        For Index = 1 To mvarNumGroups
            If mvarGroup(Index).GroupType = GroupType Then Names.Add(mvarGroup(Index).GroupName)
        Next
        Return String.Join("|", Names.ToArray())
    End Function

    ''' <summary>
    ''' Fills the combo box with the names of the groups of type GroupType (IncludeNone puts
    ''' "None" first) and selects the group the object is in.
    ''' </summary>
    Friend Sub FillGroupCombo(ByRef LocalCombo As System.Windows.Forms.ComboBox, ByVal ObjType As COMPDATA.objtypesEnum, ByVal ObjTag As Integer, ByVal JctType As Integer, ByVal IncludeNone As Boolean, ByVal GroupType As CGroup.grouptypeEnum)
        Dim Index As Integer
        Dim SelectIndex As Integer = -1

        LocalCombo.Items.Clear()
        If IncludeNone Then
            LocalCombo.Items.Add("None")
            SelectIndex = 0
        End If
        For Index = 1 To mvarNumGroups
            If mvarGroup(Index).GroupType = GroupType Then
                LocalCombo.Items.Add(mvarGroup(Index).GroupName)
                If mvarGroup(Index).GetObjIndexInGroup(ObjType, ObjTag, True) > 0 Then SelectIndex = LocalCombo.Items.Count - 1
            End If
        Next
        If SelectIndex >= 0 And SelectIndex < LocalCombo.Items.Count Then LocalCombo.SelectedIndex = SelectIndex
    End Sub

    ''' <summary>
    ''' "[GROUPS]", the number of groups, then one line per group (CGroup.BuildData).
    ''' </summary>
    Friend Sub SaveAllGroups(ByVal FileNum As Integer)
        Dim Index As Integer

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[GROUPS]")
        PrintLine(FileNum, "Number of Groups=" & ToSTR(mvarNumGroups))
        For Index = 1 To mvarNumGroups
            PrintLine(FileNum, "Group #" & ToSTR(Index) & "= " & mvarGroup(Index).BuildData)
        Next
    End Sub

    ''' <summary>
    ''' Reads back what SaveAllGroups writes, from the key lines NEWLoadHeadingData loaded under
    ''' "[GROUPS]". The groups held before are dropped.
    ''' </summary>
    Friend Sub ReadAllGroups(ByRef ErrLocation As String)
        Dim Temp As String = ""
        Dim LineNum As Integer
        Dim Count As Integer
        Dim Index As Integer
        Dim NewGroup As CGroup

        ClearAllGroups()
        GetInputLine("Number of Groups", LineNum, Temp, ErrLocation)
        If LineNum > 0 Then Count = CInteger(Temp, False)
        For Index = 1 To Count
            LineNum = 0
            GetInputLine("Group #" & ToSTR(Index), LineNum, Temp, ErrLocation)
            If LineNum > 0 Then
                NewGroup = New CGroup
                NewGroup.ParseData(Temp)
                If AddGroup(NewGroup.GroupName, NewGroup.GroupType, False) Then mvarGroup(mvarNumGroups).ParseData(Temp)
            End If
        Next
    End Sub

End Class
