''' <summary>
''' Costs of all types are tied to either: a well, a pipe, a compressor, a compressor station, a pump, a pump station or a POI
''' </summary>
Friend Class CCostGroup
    Friend RefersToType As Integer
    Friend RefersToName As String
    Friend CostFileName As String
    Friend CostDBDesc As String
    Friend JctType As Integer
    Private mvarNumberOfGroupCostItems As Integer
    ''' <summary>
    ''' Items live at indexes 1 to mvarNumberOfGroupCostItems; slot 0 is never used, and the count,
    ''' not the array bound, is authoritative.
    ''' </summary>
    Private mvarGroupCostItem() As CCostItem
    Friend GroupStartHrs As Single
    Friend GroupEndHrs As Single

    ''' <summary>
    ''' With "%ALL%" this returns True for a matching name even when the group has no items; any
    ''' other source name needs at least one item whose CostDBDesc matches.
    ''' </summary>
    Friend Function DoesCostForObjectExist(ByRef LocalRefersToName As String, Optional ByRef DBSourceName As String = "%ALL%", Optional ByVal SkipReferToCheck As Boolean = False) As Boolean
        'called only by rcGetWellCosts()
        'each costgroup has a costDBname so different costgroups can be added to the same well w/ a different costname as def by user
        'a cost group has a subgroup of cost objects from a same database source for that well
        'this function checks if the unused costfile has data for this well, if needede to pnder is to use this costfile for this well fuel
        '"%All%" checks all so any group if found for this well is
        If EXE_Mode Then On Error Resume Next
        DoesCostForObjectExist = False
        If (SkipReferToCheck = False) Then
            If (LocalRefersToName <> RefersToName) Then Exit Function
        End If
        If (DBSourceName = "%ALL%") Then
            DoesCostForObjectExist = True
        Else
            For i As Integer = 1 To mvarNumberOfGroupCostItems
                If (mvarGroupCostItem(i).CostDBDesc = DBSourceName) Then
                    DoesCostForObjectExist = True
                    Exit For
                End If
            Next i
        End If
    End Function

    ''' <summary>
    ''' An index outside 1 to the count returns Nothing instead of raising an error.
    ''' </summary>
    Default Friend ReadOnly Property CostItem(ByVal Index As Integer) As CCostItem
        Get
            If EXE_Mode Then On Error Resume Next
            If ((Index > 0) And (Index <= mvarNumberOfGroupCostItems)) Then
                CostItem = mvarGroupCostItem(Index)
            End If
        End Get
    End Property

    Friend ReadOnly Property NumberOfCostItems() As Integer
        Get
            NumberOfCostItems = mvarNumberOfGroupCostItems
        End Get
    End Property

    ''' <summary>
    ''' Returns the flat cost item list index of the first item with this CostID, or 0 when none
    ''' matches; adding does not check for duplicate IDs.
    ''' </summary>
    Friend Function GetCostItemIndexFromGroup(ByVal CostID As Integer) As Integer
        If mvarNumberOfGroupCostItems > 0 Then
            For i As Integer = 1 To mvarNumberOfGroupCostItems
                If mvarGroupCostItem(i).CostID = CostID Then
                    GetCostItemIndexFromGroup = mvarGroupCostItem(i).Index
                    Exit Function
                End If
            Next i
        End If
        GetCostItemIndexFromGroup = 0
    End Function

    Friend Function GetCostItemIndexFromGroupFromCostType(ByVal CostType As optobjCostTypeEnum) As Integer
        If mvarNumberOfGroupCostItems > 0 Then
            For i As Integer = 1 To mvarNumberOfGroupCostItems
                If mvarGroupCostItem(i).CostType = CostType Then
                    GetCostItemIndexFromGroupFromCostType = i
                    Exit Function
                End If
            Next i
        End If
        GetCostItemIndexFromGroupFromCostType = 0
    End Function

    ''' <summary>
    ''' -9999 marks an unset time, both on items and on the group. Times are scaled to hours by
    ''' their Dependent2Units, so a StartTime of 2 with a factor of 24 gives 48 hours.
    ''' </summary>
    Friend Sub SetCostDurationHrs()
        Dim tmpStartHrs As Single
        Dim tmpEndHrs As Single
        Dim tmpHrs As Single
        If (EXE_Mode) Then On Error Resume Next
        ' Upper bound for the minimum; if no start times are set, it stays at this value and the
        ' group start is reset to -9999.
        tmpStartHrs = 10 ^ 20
        tmpEndHrs = 0
        For i As Integer = 1 To mvarNumberOfGroupCostItems
            With mvarGroupCostItem(i)
                If (.StartTime <> -9999) Then
                    tmpHrs = (.StartTime * Convert_To_hrs(.Dependent2Units))
                    If (tmpHrs < tmpStartHrs) Then tmpStartHrs = tmpHrs
                End If
                If (.StopTime <> -9999) Then
                    tmpHrs = (.StopTime * Convert_To_hrs(.Dependent2Units))
                    If (tmpHrs > tmpEndHrs) Then tmpEndHrs = tmpHrs
                End If
            End With
        Next
        If (tmpStartHrs < 10 ^ 20) Then
            GroupStartHrs = tmpStartHrs
        Else
            GroupStartHrs = -9999
        End If
        ' An end of 0 hours or less counts as no end time.
        If (tmpEndHrs > 0) Then
            GroupEndHrs = tmpEndHrs
        Else
            GroupEndHrs = -9999
        End If
    End Sub

    Private Sub Class_Initialize_Renamed()
        mvarNumberOfGroupCostItems = 0
        CostFileName = "None"
        CostDBDesc = "None"
        GroupStartHrs = -9999
        GroupEndHrs = -9999
    End Sub
    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    Private Sub Class_Terminate_Renamed()
        If (EXE_Mode) Then On Error Resume Next
        For i As Integer = mvarNumberOfGroupCostItems To 1 Step -1
            mvarGroupCostItem(i) = Nothing
        Next i
        mvarGroupCostItem = Nothing
    End Sub
    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub

    ''' <summary>
    ''' Later items shift down one slot, so item indexes above the removed one change. When the last
    ''' item is removed, the array is not shrunk and the count drops to 0.
    ''' </summary>
    Friend Sub RemoveCostItem(ByRef CostID As Integer)
        Dim CostItemIndex As Integer
        If (EXE_Mode) Then On Error Resume Next
        CostItemIndex = GetGroupCostItemIndex(CostID)
        If (CostItemIndex = 0) Then Exit Sub
        For i As Integer = CostItemIndex To mvarNumberOfGroupCostItems - 1
            mvarGroupCostItem(i) = mvarGroupCostItem(i + 1)
        Next i
        mvarGroupCostItem(mvarNumberOfGroupCostItems) = Nothing
        mvarNumberOfGroupCostItems = (mvarNumberOfGroupCostItems - 1)
        If (mvarNumberOfGroupCostItems > 0) Then
            ReDim Preserve mvarGroupCostItem(mvarNumberOfGroupCostItems)
        End If
    End Sub

    ''' <summary>
    ''' Appends at the end, so existing indexes stay valid.
    ''' </summary>
    Friend Function AddCostItem(ByRef NewCostItem As CCostItem) As Integer
        If (EXE_Mode) Then On Error Resume Next

        AddCostItem = 0
        mvarNumberOfGroupCostItems = (mvarNumberOfGroupCostItems + 1)
        ReDim Preserve mvarGroupCostItem(mvarNumberOfGroupCostItems)
        mvarGroupCostItem(mvarNumberOfGroupCostItems) = NewCostItem
    End Function

    ''' <summary>
    ''' Each line starts with RefersToType and RefersToName, followed by the item's own data.
    ''' </summary>
    Friend Sub PrintGroupCostItems(ByRef FileNum As Integer)
        If (EXE_Mode) Then On Error Resume Next

        Dim BeginStr As String
        BeginStr = ToSTR(RefersToType)
        BeginStr = BeginStr & "," & RefersToName
        For i As Integer = 1 To mvarNumberOfGroupCostItems
            PrintLine(FileNum, BeginStr & mvarGroupCostItem(i).BuildCostItemData)
        Next i

    End Sub

    Friend Function GetGroupCostItemIndex(ByVal CostID As Integer) As Integer
        If mvarNumberOfGroupCostItems > 0 Then
            For i As Integer = 1 To mvarNumberOfGroupCostItems
                If mvarGroupCostItem(i).CostID = CostID Then
                    GetGroupCostItemIndex = i
                    Exit Function
                End If
            Next i
        End If
        GetGroupCostItemIndex = 0
    End Function
End Class
