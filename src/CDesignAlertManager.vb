''' <summary>
''' Holds the design alert sets in a 1-based array with NumDesignAlertSets as the count; slot 0 is
''' never filled. Sets are found by index, by name or by DASetID. Only the ID stays the same across
''' deletes and moves, which is why pipes and junctions store IDs.
''' </summary>
Friend Class CDesignAlertManager
#Region "Major Components"
    ''' <summary>
    ''' Also the upper bound of DesignAlertSet after a create or delete.
    ''' </summary>
    Friend NumDesignAlertSets As Integer
    Friend NextDesignAlertID As Integer
    Friend DesignAlertSet() As CDesignAlertSet
#End Region

#Region "Update Information"
    'This Function creates a new management set in the manager
    Friend Function CreateNewDASet(ByVal NewSetName As String, ByVal NewSetObjType As objtypesEnum, ByVal NewSetAction As CDesignAlertSet.actiontypeEnum) As Integer
        ' Any exception lands in the empty Catch and the function returns 0, which callers read
        ' the same as no set.
        Try
            ' Zero means no ID has been handed out yet, so it is rebuilt as one past the largest
            ' existing ID.
            If NextDesignAlertID = 0 Then GetNextDASetID()

            'Redim the management set array to hold one more set
            NumDesignAlertSets = NumDesignAlertSets + 1
            ' The array grows by one slot per new set; slot 0 is never used.
            ReDim Preserve DesignAlertSet(NumDesignAlertSets)

            'Add the new set
            DesignAlertSet(NumDesignAlertSets) = New CDesignAlertSet
            With DesignAlertSet(NumDesignAlertSets)
                ' The ID is taken before the increment. Each new set gets a value no other set
                ' holds as long as NextDesignAlertID stays above every existing ID.
                .DASetID = NextDesignAlertID
                .DASetName = NewSetName
                .DASetObjType = NewSetObjType
                .ActionType = NewSetAction
            End With

            'Increment the unique ID number for the new set
            NextDesignAlertID = NextDesignAlertID + 1

            'return index of new set
            Return NumDesignAlertSets

        Catch ex As System.Exception
        End Try
    End Function

    'This function retrieves the next available ID number for a new set
    Friend Function GetNextDASetID() As Integer
        'Initialize
        NextDesignAlertID = 0

        'look for the largest DASetID in the existing sets
        For i As Integer = 1 To NumDesignAlertSets
            ' Example: sets with IDs 3 and 7 give 8; an empty manager gives 1.
            If DesignAlertSet(i).DASetID > NextDesignAlertID Then
                NextDesignAlertID = DesignAlertSet(i).DASetID
            End If
        Next

        'This next ID is one more than the largest existing
        NextDesignAlertID = NextDesignAlertID + 1

        Return NextDesignAlertID
    End Function

    'This function returns the index of the desired set based on its name string
    Friend Function GetDAIndexFromName(ByVal LocalDAName As String) As Integer
        'Capture the requested name in all upper case for single result per set
        Dim UCaseDAName As String = ToUpperAFT(LocalDAName)

        'Look for the passed name in the existing set name
        For i As Integer = 1 To NumDesignAlertSets
            ' Comparison ignores case via ToUpperAFT, and the first match wins if two sets share a
            ' name. Returning 0 means not found, since valid indexes start at 1.
            If ToUpperAFT(DesignAlertSet(i).DASetName) = UCaseDAName Then
                Return i
            End If
        Next

        'If no match was found, return nothing
        Return 0
    End Function

    'This function returns a DA set index from its set ID
    Friend Function GetDAIndexFromSetID(ByVal LocalDASetID As Integer) As Integer
        'Look for the passed name in the existing set name
        For i As Integer = 1 To NumDesignAlertSets
            ' Returning 0 means no set has this ID.
            If DesignAlertSet(i).DASetID = LocalDASetID Then
                Return i
            End If
        Next

        'If no match was found, return nothing
        Return 0
    End Function

    ''' <summary>
    ''' Removing shifts each later set down one slot, so any index held for those sets is stale
    ''' afterwards; set IDs do not change. Pipes and junctions still holding the ID keep it until
    ''' ReMapAllObjectsAndSets drops IDs it cannot find.
    ''' </summary>
    Friend Sub DeleteDesignAlert(ByVal DAIndex As Integer)
        'Test for invalid input
        If DAIndex <= 0 Or DAIndex > NumDesignAlertSets Then Exit Sub

        'Remove the alert
        For i As Integer = DAIndex To NumDesignAlertSets - 1
            DesignAlertSet(i) = DesignAlertSet(i + 1)
        Next

        'Reset the number
        NumDesignAlertSets = NumDesignAlertSets - 1
        ' After the shift the last slot duplicates the one before it. Trimming drops it and keeps
        ' the upper bound equal to the count.
        ReDim Preserve DesignAlertSet(NumDesignAlertSets)
    End Sub
#End Region

#Region "UI Update"
    ''' <summary>
    ''' The order of these values must match the order the images are added below. The tree code
    ''' also uses plain numbers into the same list, e.g. 5 is daimagelistPipe and 12 is
    ''' daimagelistForce.
    ''' </summary>
    Private Enum daimagelistEnum As Integer
        daimagelistBlackTirangle
        daimagelistMultiRedTriangle
        daimagelistRedTriangle

        daimagelistGears

        daimagelistMultiPipes
        daimagelistPipe
        daimagelistMultiJct
        daimagelistJunction
        daimagelistPump
        daimagelistValve
        daimagelistHeatExchanger
        daimagelistTank
        daimagelistForce
    End Enum
    'fill da area in tree view
    Friend Sub FillDesignAlertTreeView(ByRef LocalTreeView As TreeView, Optional ByVal UpdateOnlySetIndex As Integer = -1)

        'Add the images
        Dim DesignAlertImageList As New ImageList
        If DesignAlertImageList.Images.Count = 0 Then
            DesignAlertImageList.Images.Add(My.Resources.DesignAlertBlack)
            DesignAlertImageList.Images.Add(My.Resources.DesignAlertRedMulti)
            DesignAlertImageList.Images.Add(My.Resources.DesignAlertRed)
            DesignAlertImageList.Images.Add(My.Resources.Gears_Meshed_Gold)
            DesignAlertImageList.Images.Add(My.Resources.OptSumry_LinkedPipes)
            DesignAlertImageList.Images.Add(My.Resources.OptSumry_Pipe)
            DesignAlertImageList.Images.Add(My.Resources.COSTDB_JunctionType)
            DesignAlertImageList.Images.Add(My.Resources.OptSumry_Junction)
            DesignAlertImageList.Images.Add(My.Resources.ocPumps)
            DesignAlertImageList.Images.Add(My.Resources.ocValves)
            DesignAlertImageList.Images.Add(My.Resources.ocHEX)
            DesignAlertImageList.Images.Add(My.Resources.ocTankOutput)
            DesignAlertImageList.Images.Add(My.Resources.ocForces16)
        End If

        'Make the treeview invisible
        LocalTreeView.Visible = False

        'Intitialize
        Dim StartIndex As Integer
        Dim EndIndex As Integer
        ' A full fill rebuilds the nodes and assigns the image list. A single-set fill reuses the
        ' existing set node and image list, so it needs an earlier full fill.
        If UpdateOnlySetIndex < 0 Then
            'Clear the tree completely
            LocalTreeView.Nodes.Clear()

            'Assign the images
            Dim OldImageList As ImageList = LocalTreeView.ImageList
            LocalTreeView.ImageList = DesignAlertImageList
            If OldImageList IsNot Nothing AndAlso OldImageList IsNot DesignAlertImageList Then OldImageList.Dispose()

            'Assign contol variables to update the full tree view
            StartIndex = 1
            EndIndex = NumDesignAlertSets
        Else
            'Assign contol variables to update one set
            DesignAlertImageList.Dispose()
            StartIndex = UpdateOnlySetIndex
            EndIndex = UpdateOnlySetIndex
        End If

        'Add all elements for each set
        Dim SetNode As TreeNode = Nothing
        Dim SetKey As String
        Dim ParentKey As String
        Dim ParamHeadKey As String
        Dim ParamItemKey As String
        Dim ObjHeadKey As String
        Dim ObjItemKey As String
        Dim ParamIndex As Integer
        Dim ParamString As String
        Dim ObjIndex As Integer
        Dim ObjectIndex As Integer
        Dim ObjName As String
        Dim ParamHeadNode As TreeNode
        For SetIndex As Integer = StartIndex To EndIndex

            'Find the control keys
            SetKey = "da" & SetIndex.ToString
            ' Node keys are built from the set's index ("da2", "da2-p3", "da2-phead", "da2-o1",
            ' "da2-ohead"). After a delete or move the indexes shift, so do a full fill before
            ' updating one set by index.
            If UpdateOnlySetIndex < 0 Then
                'Add the set node
                SetNode = CommonControls.AddNodeToTreeView(LocalTreeView, "", SetKey, DesignAlertSet(SetIndex).DASetName, daimagelistEnum.daimagelistBlackTirangle, Nothing)
            Else
                'Get the stored setnode so the set data can be added
                SetNode = CommonControls.FindTreeNodeByNameKey(LocalTreeView, SetKey)

                'Blank out all elements in the set
                SetNode.Nodes.Clear()
            End If

            'Add the desired parameters
            If DesignAlertSet(SetIndex).NumDesignAlertParams = 1 Then
                'Only one parameter, set it directly under the set node
                ParamIndex = 1

                'Capture parameter key and string
                ParamItemKey = SetKey & "-p" & ParamIndex.ToString
                ' Exactly one parameter goes right under the set node. Zero parameters take the
                ' other branch and show a "Parameters (0 ...)" head with no children.
                ParamString = DesignAlertSet(SetIndex).DesignAlertParam(ParamIndex).GetDisplayString

                'Add the single parameter node
                CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ParamItemKey, ParamString, daimagelistEnum.daimagelistRedTriangle, SetNode)
            Else
                'Multiple parameters, hang them from a parameter head
                ParamHeadKey = SetKey & "-phead"
                ParamString = "Parameters (" & DesignAlertSet(SetIndex).NumDesignAlertParams.ToString
                Select Case DesignAlertSet(SetIndex).DASetObjType
                    Case objtypesEnum.objtypePipe : ParamString = ParamString & " pipe parameters)"
                    Case objtypesEnum.objtypeJct : ParamString = ParamString & " junction parameters)"
                    Case objtypesEnum.objtypePumpSummary : ParamString = ParamString & " compressor/fan parameters)"
                    Case objtypesEnum.objtypeValveSummary : ParamString = ParamString & " valve parameters)"
                    Case objtypesEnum.objtypeHexSummary : ParamString = ParamString & " heat exchanger parameters)"
                    Case objtypesEnum.objtypeTankSummary : ParamString = ParamString & " tank parameters)"
                    Case objtypesEnum.objtypeForceSet : ParamString = ParamString & " force parameters)"
                End Select

                'add the parameter head node
                ParamHeadNode = CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ParamHeadKey, ParamString, daimagelistEnum.daimagelistMultiRedTriangle, SetNode)

                'add nodes for each parameter
                For ParamIndex = 1 To DesignAlertSet(SetIndex).NumDesignAlertParams

                    'Find the key
                    ParamItemKey = SetKey & "-p" & ParamIndex.ToString

                    'Find the display string
                    ParamString = DesignAlertSet(SetIndex).DesignAlertParam(ParamIndex).GetDisplayString

                    'Add the tree item
                    CommonControls.AddNodeToTreeView(LocalTreeView, ParamHeadKey, ParamItemKey, ParamString, daimagelistEnum.daimagelistRedTriangle, ParamHeadNode)
                Next
            End If

            'looking for the objects and alerts
            If DesignAlertSet(SetIndex).NumObjectsListed() <> 0 Then

                'more than one, add them with an object head
                If DesignAlertSet(SetIndex).NumObjectsListed = 1 Then
                    'Only one object, don't bury it in the tree
                    ObjIndex = 1

                    'Capture keys
                    ObjItemKey = SetKey & "-o" & ObjIndex.ToString
                    ' Turns the position in the set's own list into the model index used by
                    ' PipeObj and JctObj.
                    ObjectIndex = DesignAlertSet(SetIndex).GetObjectIndexInList(ObjIndex)
                    If ObjectIndex > 0 Then

                        'Find the object name and icon
                        Select Case DesignAlertSet(SetIndex).DASetObjType
                            Case objtypesEnum.objtypePipe
                                ObjName = PipeObj(ObjectIndex).NumberAndName(True, 1, True)
                                ' The image numbers follow daimagelistEnum (5 pipe, 7 junction, 8
                                ' pump, 9 valve, 10 heat exchanger, 11 tank). Summary types are
                                ' junctions, so their names come from JctObj.
                                CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjItemKey, ObjName, 5, SetNode)
                            Case objtypesEnum.objtypeJct
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjItemKey, ObjName, 7, SetNode)
                            Case objtypesEnum.objtypePumpSummary
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjItemKey, ObjName, 8, SetNode)
                            Case objtypesEnum.objtypeValveSummary
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjItemKey, ObjName, 9, SetNode)
                            Case objtypesEnum.objtypeHexSummary
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjItemKey, ObjName, 10, SetNode)
                            Case objtypesEnum.objtypeTankSummary
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjItemKey, ObjName, 11, SetNode)
                        End Select
                    End If
                Else
                    'Bury the objects under their own node
                    ObjHeadKey = SetKey & "-ohead"
                    ObjName = "Applied To (" & DesignAlertSet(SetIndex).NumObjectsListed.ToString
                    Select Case DesignAlertSet(SetIndex).DASetObjType
                        Case objtypesEnum.objtypePipe : ObjName = ObjName & " pipes)"
                            ' ParamHeadNode is reused here as the object head, and the object
                            ' nodes below hang from it.
                            ParamHeadNode = CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjHeadKey, ObjName, 4, SetNode)
                        Case objtypesEnum.objtypeJct : ObjName = ObjName & " junctions)"
                            ParamHeadNode = CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjHeadKey, ObjName, 6, SetNode)
                        Case objtypesEnum.objtypePumpSummary : ObjName = ObjName & " compressors/fans)"
                            ParamHeadNode = CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjHeadKey, ObjName, 8, SetNode)
                        Case objtypesEnum.objtypeValveSummary : ObjName = ObjName & " valves)"
                            ParamHeadNode = CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjHeadKey, ObjName, 9, SetNode)
                        Case objtypesEnum.objtypeHexSummary : ObjName = ObjName & " heat exchangers)"
                            ParamHeadNode = CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjHeadKey, ObjName, 10, SetNode)
                        Case objtypesEnum.objtypeTankSummary : ObjName = ObjName & " tanks)"
                            ParamHeadNode = CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjHeadKey, ObjName, 11, SetNode)
                        Case objtypesEnum.objtypeForceSet : ObjName = ObjName & " force sets)"
                            ParamHeadNode = CommonControls.AddNodeToTreeView(LocalTreeView, SetKey, ObjHeadKey, ObjName, 12, SetNode)
                    End Select

                    'Add each object
                    For ObjIndex = 1 To DesignAlertSet(SetIndex).NumObjectsListed

                        'Capture keys
                        ObjItemKey = SetKey & "-o" & ObjIndex.ToString
                        ObjectIndex = DesignAlertSet(SetIndex).GetObjectIndexInList(ObjIndex)
                        Select Case DesignAlertSet(SetIndex).DASetObjType
                            Case objtypesEnum.objtypePipe
                                ObjName = PipeObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, ObjHeadKey, ObjItemKey, ObjName, 5, ParamHeadNode)
                            Case objtypesEnum.objtypeJct
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, ObjHeadKey, ObjItemKey, ObjName, 7, ParamHeadNode)
                            Case objtypesEnum.objtypePumpSummary
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, ObjHeadKey, ObjItemKey, ObjName, 8, ParamHeadNode)
                            Case objtypesEnum.objtypeValveSummary
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, ObjHeadKey, ObjItemKey, ObjName, 9, ParamHeadNode)
                            Case objtypesEnum.objtypeHexSummary
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, ObjHeadKey, ObjItemKey, ObjName, 10, ParamHeadNode)
                            Case objtypesEnum.objtypeTankSummary
                                ObjName = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                CommonControls.AddNodeToTreeView(LocalTreeView, ObjHeadKey, ObjItemKey, ObjName, 11, ParamHeadNode)
                        End Select
                    Next
                End If
            End If
        Next

        'Turn the treeview back visible
        LocalTreeView.Visible = True

        'set the node selected only if doing a full update
        If UpdateOnlySetIndex < 0 Then
            LocalTreeView.SelectedNode = Nothing
        Else
            ' SetNode.Name is the "da<n>" key, so the refreshed set is selected again.
            CommonControls.HighlightCurrentNode(LocalTreeView, SetNode.Name)
        End If
    End Sub

    'fill da area in multidisciplinary list
    Friend Sub FillDesignAlertMDList(ByRef LocalList As ListBox, ByVal ShowObjType As objtypesEnum, Optional ByVal UpdateOnlySetIndex As Integer = -1, Optional ByVal ClearList As Boolean = True)
        'Indentation/numbering prefixes
        Const ParamPrefix As String = " |---- "
        ' Set names have no prefix, set-level rows use ParamPrefix and items under a head use
        ' ObjPrefix, which gives three indent levels.
        Const ObjPrefix As String = "        |---- "
        Dim StartIndex As Integer
        Dim EndIndex As Integer
        Dim SetIndex As Integer
        Dim ParamString As String
        Dim ParamIndex As Integer
        Dim ObjIndex As Integer
        Dim ObjectIndex As Integer

        'Blank out the display
        LocalList.Visible = False

        'Set the start and stop indices
        If UpdateOnlySetIndex < 0 Then
            'clear the box if doing a full update
            If ClearList Then LocalList.Items.Clear()

            StartIndex = 1
            ' Only sets of ShowObjType are added. With ClearList False a caller can append several
            ' types to one list. Single-set mode never clears, so its rows are appended.
            EndIndex = NumDesignAlertSets
        Else
            'Reset the start and stop indices to force an update of one set
            StartIndex = UpdateOnlySetIndex
            EndIndex = UpdateOnlySetIndex
        End If

        'Add all elements for each set
        For SetIndex = StartIndex To EndIndex

            'make sure it is the right object type
            If DesignAlertSet(SetIndex).DASetObjType = ShowObjType Then

                'add to list, indent the set items if showing all types
                LocalList.Items.Add(DesignAlertSet(SetIndex).DASetName)

                'add the desired parameters
                If DesignAlertSet(SetIndex).NumDesignAlertParams = 1 Then
                    'only one parameter, just stuff it
                    ParamIndex = 1
                    ParamString = DesignAlertSet(SetIndex).DesignAlertParam(ParamIndex).GetDisplayString
                    LocalList.Items.Add(ParamPrefix & ParamString)
                Else
                    'multiple parameters, number them
                    ParamString = "Parameters (" & DesignAlertSet(SetIndex).NumDesignAlertParams.ToString
                    Select Case DesignAlertSet(SetIndex).DASetObjType
                        Case objtypesEnum.objtypePipe : ParamString = ParamString & " pipe parameters)"
                        Case objtypesEnum.objtypeJct : ParamString = ParamString & " junction parameters)"
                        Case objtypesEnum.objtypePumpSummary : ParamString = ParamString & " compressor/fan parameters)"
                        Case objtypesEnum.objtypeValveSummary : ParamString = ParamString & " valve parameters)"
                        Case objtypesEnum.objtypeHexSummary : ParamString = ParamString & " heat exchanger parameters)"
                        Case objtypesEnum.objtypeTankSummary : ParamString = ParamString & " tank parameters)"
                        Case objtypesEnum.objtypeForceSet : ParamString = ParamString & " force parameters)"
                    End Select
                    LocalList.Items.Add(ParamPrefix & ParamString)
                    For ParamIndex = 1 To DesignAlertSet(SetIndex).NumDesignAlertParams
                        ParamString = DesignAlertSet(SetIndex).DesignAlertParam(ParamIndex).GetDisplayString
                        LocalList.Items.Add(ObjPrefix & ParamString)
                    Next
                End If

                'add the desired objects and alerts
                If DesignAlertSet(SetIndex).NumObjectsListed() <> 0 Then

                    'more than one, add them with an object head
                    If DesignAlertSet(SetIndex).NumObjectsListed = 1 And False Then
                        'Only one object, don't bury it in the list
                        ObjIndex = 1
                        ObjectIndex = DesignAlertSet(SetIndex).GetObjectIndexInList(ObjIndex)
                        If ObjectIndex > 0 Then
                            Select Case DesignAlertSet(SetIndex).DASetObjType
                                Case objtypesEnum.objtypePipe
                                    ParamString = PipeObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypeJct
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypePumpSummary
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypeValveSummary
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypeHexSummary
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypeTankSummary
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                            End Select
                            LocalList.Items.Add(ParamPrefix & ParamString)
                        End If
                    Else
                        'hang the list of objects from a head
                        ParamString = "Applied To (" & DesignAlertSet(SetIndex).NumObjectsListed.ToString
                        Select Case DesignAlertSet(SetIndex).DASetObjType
                            Case objtypesEnum.objtypePipe : ParamString = ParamString & " pipes)"
                            Case objtypesEnum.objtypeJct : ParamString = ParamString & " junctions)"
                            Case objtypesEnum.objtypePumpSummary : ParamString = ParamString & " compressors/fans)"
                            Case objtypesEnum.objtypeValveSummary : ParamString = ParamString & " valves)"
                            Case objtypesEnum.objtypeHexSummary : ParamString = ParamString & " heat exchangers)"
                            Case objtypesEnum.objtypeTankSummary : ParamString = ParamString & " tanks)"
                            Case objtypesEnum.objtypeForceSet : ParamString = ParamString & " force sets)"
                        End Select
                        LocalList.Items.Add(ParamPrefix & ParamString)

                        'add the objects indented from there
                        For ObjIndex = 1 To DesignAlertSet(SetIndex).NumObjectsListed
                            'gather the object name
                            ObjectIndex = DesignAlertSet(SetIndex).GetObjectIndexInList(ObjIndex)
                            Select Case DesignAlertSet(SetIndex).DASetObjType
                                Case objtypesEnum.objtypePipe
                                    ParamString = PipeObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypeJct
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypePumpSummary
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypeValveSummary
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypeHexSummary
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                                Case objtypesEnum.objtypeTankSummary
                                    ParamString = JctObj(ObjectIndex).NumberAndName(True, 1, True)
                            End Select
                            LocalList.Items.Add(ObjPrefix & ParamString)
                        Next
                    End If
                End If
            End If
        Next

        'Turn the listbox back visible
        LocalList.Visible = True

    End Sub

    ''' <summary>
    ''' ObjType -2 lists every set. ShowCommonJctItemsAlso adds plain junction sets to another
    ''' type's list.
    ''' </summary>
    Friend Sub FillDesignAlertCheckedList(ByRef LocalCheckedList As AFTCheckedListBox, ByRef ObjType As Integer, Optional ByVal ShowCommonJctItemsAlso As Boolean = False)

        'Start the checklist filling activity
        LocalCheckedList.BindStart()

        'Fill the list
        For DASetIndex As Integer = 1 To NumDesignAlertSets
            'If right type, add it to the list
            If ObjType = -2 Or ObjType = CInt(DesignAlertSet(DASetIndex).DASetObjType) Or (ShowCommonJctItemsAlso And DesignAlertSet(DASetIndex).DASetObjType = objtypesEnum.objtypeJct) Then

                'create a new list item
                Dim NewListItem As New AFTListItem

                'Set the display text
                Dim NewDisplayText As String
                NewDisplayText = DesignAlertSet(DASetIndex).DASetName
                If DesignAlertSet(DASetIndex).NumDesignAlertParams = 1 Then
                    NewDisplayText = NewDisplayText & " (" & DesignAlertSet(DASetIndex).DesignAlertParam(1).GetDisplayString & ")"
                Else
                    ' Example: set "A" with 3 parameters shows as "A (3 parameters)".
                    NewDisplayText = NewDisplayText & " (" & DesignAlertSet(DASetIndex).NumDesignAlertParams & " parameters)"
                End If
                ' The item value set next is the DASetID, not the index, so checked items keep
                ' pointing at the same set after a move or delete.
                NewListItem.Name = NewDisplayText

                'Set the value
                NewListItem.Value = DesignAlertSet(DASetIndex).DASetID

                'Add it to the listbox
                LocalCheckedList.AFTList.Add(NewListItem)

            End If
        Next

        'End the checklist filling activity
        LocalCheckedList.BindEnd()

    End Sub

#End Region

#Region "Data convert"
    'This function converts and adds one oldstyle DA to the new manager, returning its index
    Friend Function ConvertAndAddOldDA(ByVal OldParam As Integer, ByVal OldMaxMin As Integer, ByVal OldVlaue As Single, ByVal OldUnits As String) As Integer
        Dim NewDAName As String
        Dim NewDAIndex As Integer
        ' OldMaxMin 1 means Max; any other value is taken as Min.
        If OldMaxMin = 1 Then
            NewDAName = "Max "
        Else
            NewDAName = "Min "
        End If
        ' A negative OldParam picks a slurry output parameter by its absolute value, e.g. -3 uses
        ' SlurryOutputParams(3).
        If OldParam >= 0 Then
            NewDAName = NewDAName & StripAvgMaxMinWords(PipeOutputParams(OldParam).OutputCtrlName)
        Else
            NewDAName = NewDAName & StripAvgMaxMinWords(SlurryOutputParams(System.Math.Abs(OldParam)).OutputCtrlName)
        End If
        If UnitsExist(OldUnits) Then
            NewDAName = NewDAName & " " & OldVlaue.ToString & " " & OldUnits
        Else
            NewDAName = NewDAName & " " & OldVlaue.ToString
            OldUnits = "None"
        End If

        'Create the new DA set
        NewDAIndex = DesignAlertMgr.GetDAIndexFromName(NewDAName)
        ' An old alert whose built name already exists (ignoring case) reuses that set and adds no
        ' parameter, so repeated old alerts fold into one set. This works on the global
        ' DesignAlertMgr.
        If NewDAIndex = 0 Then
            NewDAIndex = DesignAlertMgr.CreateNewDASet(NewDAName, objtypesEnum.objtypePipe, CDesignAlertSet.actiontypeEnum.actiontypeAll_AND)

            'Add the parameter
            With DesignAlertMgr.DesignAlertSet(NewDAIndex)
                .AddDAParameter(OldParam, OldMaxMin, OldVlaue, OldUnits)
            End With
        End If

        Return NewDAIndex
    End Function
#End Region

#Region "Link Management"
    Friend Sub ClearObjTagFromAllSets(ByVal ObjectTag As Integer)
        'Look for the object in each set
        For DASetIndex As Integer = 1 To NumDesignAlertSets
            DesignAlertSet(DASetIndex).RemoveObjectTag(ObjectTag)
        Next
    End Sub

    ''' <summary>
    ''' Out-of-range set indexes are ignored, and exceptions are swallowed.
    ''' </summary>
    Friend Function AddObjectTagToDASet(ByVal ObjectTag As Integer, ByVal DASetIndex As Integer)
        Try
            If DASetIndex > 0 And DASetIndex <= NumDesignAlertSets Then
                DesignAlertSet(DASetIndex).AddObjectTag(ObjectTag)
            End If
        Catch ex As System.Exception
        End Try
    End Function

    Friend Function AddObjectIndexToDASet(ByVal ObjectIndex As Integer, ByVal DASetIndex As Integer)
        Try
            If DASetIndex > 0 And DASetIndex <= NumDesignAlertSets Then
                DesignAlertSet(DASetIndex).AddObjectIndex(ObjectIndex)
            End If
        Catch ex As System.Exception
        End Try
    End Function

    Friend Sub ClearAllObjectsFromAllASets()
        For i As Integer = 1 To NumDesignAlertSets
            DesignAlertSet(i).ClearAllObjects()
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds each set's object list from the set IDs stored on pipes and junctions. Sets are
    ''' cleared first so no object is listed twice.
    ''' </summary>
    Friend Sub ReMapAllObjectsAndSets()
        'Clear out every set of its objects
        ClearAllObjectsFromAllASets()

        'Declarations
        Dim SetIndex As Integer
        Dim ObjIndex As Integer
        Dim ItemIndex As Integer
        Dim ItemCount As Integer
        ' Holds IDs that match no set, for one object at a time. ItemCount is reset per object,
        ' and entries past it are ignored.
        Dim MissingObjSets() As Long

        'Add them in for pipes
        For ObjIndex = 1 To MaxPipeIndex
            'Get rid of defective (no longer needed) sets while doing this
            ItemCount = 0
            For ItemIndex = 1 To PipeObj(ObjIndex).NumDesignAlerts
                SetIndex = DesignAlertMgr.GetDAIndexFromSetID(PipeObj(ObjIndex).DesignAlertSetID(ItemIndex))
                ' Only sets of the matching type are linked. An ID for a set of another type stays
                ' on the pipe but is not added to that set.
                If SetIndex > 0 Then
                    If DesignAlertMgr.DesignAlertSet(SetIndex).DASetObjType = objtypesEnum.objtypePipe Then
                        DesignAlertMgr.AddObjectIndexToDASet(ObjIndex, SetIndex)
                    End If
                Else
                    'Extra set index, remember to remove it
                    ItemCount += 1
                    ReDim Preserve MissingObjSets(ItemCount)
                    MissingObjSets(ItemCount) = PipeObj(ObjIndex).DesignAlertSetID(ItemIndex)
                End If
            Next
            'Now remove any sets that can't be found
            For ItemIndex = 1 To ItemCount
                ' Removal waits until after the scan, because removing during it would shift the
                ' alerts under ItemIndex.
                PipeObj(ObjIndex).RemoveDesignAlert(MissingObjSets(ItemIndex))
            Next
        Next

        'Add them in for common junctions
        For ObjIndex = 1 To MaxJctIndex
            'Get rid of defective (no longer needed) sets while doing this
            ItemCount = 0
            For ItemIndex = 1 To JctObj(ObjIndex).NumDesignAlerts
                ' Junctions are scanned once per set type, and the indexed value is used as a set
                ' ID. Missing IDs are removed in this first pass, so later passes don't meet them.
                SetIndex = DesignAlertMgr.GetDAIndexFromSetID(JctObj(ObjIndex)(ItemIndex))
                If SetIndex > 0 Then
                    If DesignAlertMgr.DesignAlertSet(SetIndex).DASetObjType = objtypesEnum.objtypeJct Then
                        DesignAlertMgr.AddObjectIndexToDASet(ObjIndex, SetIndex)
                    End If
                Else
                    'Extra set index, remember to remove it
                    ItemCount += 1
                    ReDim Preserve MissingObjSets(ItemCount)
                    MissingObjSets(ItemCount) = JctObj(ObjIndex)(ItemIndex)
                End If
            Next
            'Now remove any sets that can't be found
            For ItemIndex = 1 To ItemCount
                JctObj(ObjIndex).RemoveDesignAlert(MissingObjSets(ItemIndex))
            Next
        Next

        'Add them in for Pumps
        For ObjIndex = 1 To MaxJctIndex
            'Get rid of defective (no longer needed) sets while doing this
            ItemCount = 0
            For ItemIndex = 1 To JctObj(ObjIndex).NumDesignAlerts
                SetIndex = DesignAlertMgr.GetDAIndexFromSetID(JctObj(ObjIndex)(ItemIndex))
                If SetIndex > 0 Then
                    ' A pump summary set links only junctions whose JctType is 17. Other junctions
                    ' holding its ID keep it but are not linked.
                    If DesignAlertMgr.DesignAlertSet(SetIndex).DASetObjType = objtypesEnum.objtypePumpSummary And JctObj(ObjIndex).JctType = 17 Then
                        DesignAlertMgr.AddObjectIndexToDASet(ObjIndex, SetIndex)
                    End If
                Else
                    'Extra set index, remember to remove it
                    ItemCount += 1
                    ReDim Preserve MissingObjSets(ItemCount)
                    MissingObjSets(ItemCount) = JctObj(ObjIndex)(ItemIndex)
                End If
            Next
            'Now remove any sets that can't be found
            For ItemIndex = 1 To ItemCount
                JctObj(ObjIndex).RemoveDesignAlert(MissingObjSets(ItemIndex))
            Next
        Next


        'Add them in for Valves
        For ObjIndex = 1 To MaxJctIndex
            'Get rid of defective (no longer needed) sets while doing this
            ItemCount = 0
            For ItemIndex = 1 To JctObj(ObjIndex).NumDesignAlerts
                SetIndex = DesignAlertMgr.GetDAIndexFromSetID(JctObj(ObjIndex)(ItemIndex))
                If SetIndex > 0 Then
                    ' A valve summary set links only junctions with one of the listed JctType
                    ' values.
                    If DesignAlertMgr.DesignAlertSet(SetIndex).DASetObjType = objtypesEnum.objtypeValveSummary And (JctObj(ObjIndex).JctType = 8 Or JctObj(ObjIndex).JctType = 10 Or JctObj(ObjIndex).JctType = 21 Or JctObj(ObjIndex).JctType = 9 Or JctObj(ObjIndex).JctType = 27) Then
                        DesignAlertMgr.AddObjectIndexToDASet(ObjIndex, SetIndex)
                    End If
                Else
                    'Extra set index, remember to remove it
                    ItemCount += 1
                    ReDim Preserve MissingObjSets(ItemCount)
                    MissingObjSets(ItemCount) = JctObj(ObjIndex)(ItemIndex)
                End If
            Next
            'Now remove any sets that can't be found
            For ItemIndex = 1 To ItemCount
                JctObj(ObjIndex).RemoveDesignAlert(MissingObjSets(ItemIndex))
            Next
        Next

        'Add them in for Heat Exchangers
        For ObjIndex = 1 To MaxJctIndex
            'Get rid of defective (no longer needed) sets while doing this
            ItemCount = 0
            For ItemIndex = 1 To JctObj(ObjIndex).NumDesignAlerts
                SetIndex = DesignAlertMgr.GetDAIndexFromSetID(JctObj(ObjIndex)(ItemIndex))
                If SetIndex > 0 Then
                    If DesignAlertMgr.DesignAlertSet(SetIndex).DASetObjType = objtypesEnum.objtypeHexSummary And JctObj(ObjIndex).JctType = 15 Then
                        DesignAlertMgr.AddObjectIndexToDASet(ObjIndex, SetIndex)
                    End If
                Else
                    'Extra set index, remember to remove it
                    ItemCount += 1
                    ReDim Preserve MissingObjSets(ItemCount)
                    MissingObjSets(ItemCount) = JctObj(ObjIndex)(ItemIndex)
                End If
            Next
            'Now remove any sets that can't be found
            For ItemIndex = 1 To ItemCount
                JctObj(ObjIndex).RemoveDesignAlert(MissingObjSets(ItemIndex))
            Next
        Next

        'Add them in for Tanks
        For ObjIndex = 1 To MaxJctIndex
            'Get rid of defective (no longer needed) sets while doing this
            ItemCount = 0
            For ItemIndex = 1 To JctObj(ObjIndex).NumDesignAlerts
                SetIndex = DesignAlertMgr.GetDAIndexFromSetID(JctObj(ObjIndex)(ItemIndex))
                If SetIndex > 0 Then
                    If DesignAlertMgr.DesignAlertSet(SetIndex).DASetObjType = objtypesEnum.objtypeTankSummary And JctObj(ObjIndex).JctType = 2 Then
                        DesignAlertMgr.AddObjectIndexToDASet(ObjIndex, SetIndex)
                    End If
                Else
                    'Extra set index, remember to remove it
                    ItemCount += 1
                    ReDim Preserve MissingObjSets(ItemCount)
                    MissingObjSets(ItemCount) = JctObj(ObjIndex)(ItemIndex)
                End If
            Next
            'Now remove any sets that can't be found
            For ItemIndex = 1 To ItemCount
                JctObj(ObjIndex).RemoveDesignAlert(MissingObjSets(ItemIndex))
            Next
        Next

    End Sub

    ''' <summary>
    ''' The reverse of ReMapAllObjectsAndSets: the manager is taken as correct and every pipe and
    ''' junction list is rebuilt from it. Force sets have no case below, so they are not pushed to
    ''' any object.
    ''' </summary>
    Friend Sub RestoreObjectsToWhatIsInManager()
        'Start by clearing all DAs from ALL pipes and junctions
        For i As Integer = 1 To MaxPipeIndex
            ' Clearing first makes each object's list match the manager exactly, dropping IDs of
            ' sets no longer present.
            PipeObj(i).ClearAllDesignAlerts()
        Next
        For i As Integer = 1 To MaxJctIndex
            JctObj(i).ClearAllDesignAlerts()
        Next

        'Declare objects needed
        Dim LocalJctIndex As Integer
        Dim LocalPipeIndex As Integer

        'Run through each set in the manager
        For CurrentDASet As Integer = 1 To NumDesignAlertSets

            'run through every object entered in it
            For CurrentObjCt As Integer = 1 To DesignAlertSet(CurrentDASet).NumObjectsListed

                'Handle the appropriate object type
                Select Case DesignAlertSet(CurrentDASet).DASetObjType

                    Case objtypesEnum.objtypePipe
                        LocalPipeIndex = DesignAlertSet(CurrentDASet).GetObjectIndexInList(CurrentObjCt)
                        ' Objects are linked by DASetID, not index, so later moves and deletes
                        ' don't break the link.
                        PipeObj(LocalPipeIndex).AddDesignAlert(DesignAlertSet(CurrentDASet).DASetID, 2)

                    Case objtypesEnum.objtypeJct
                        LocalJctIndex = DesignAlertSet(CurrentDASet).GetObjectIndexInList(CurrentObjCt)
                        JctObj(LocalJctIndex).AddDesignAlert(DesignAlertSet(CurrentDASet).DASetID, 2, objtypesEnum.objtypeJct)

                    Case objtypesEnum.objtypePumpSummary
                        LocalJctIndex = DesignAlertSet(CurrentDASet).GetObjectIndexInList(CurrentObjCt)
                        JctObj(LocalJctIndex).AddDesignAlert(DesignAlertSet(CurrentDASet).DASetID, 2, objtypesEnum.objtypePumpSummary)

                    Case objtypesEnum.objtypeValveSummary
                        LocalJctIndex = DesignAlertSet(CurrentDASet).GetObjectIndexInList(CurrentObjCt)
                        JctObj(LocalJctIndex).AddDesignAlert(DesignAlertSet(CurrentDASet).DASetID, 2, objtypesEnum.objtypeValveSummary)

                    Case objtypesEnum.objtypeHexSummary
                        LocalJctIndex = DesignAlertSet(CurrentDASet).GetObjectIndexInList(CurrentObjCt)
                        JctObj(LocalJctIndex).AddDesignAlert(DesignAlertSet(CurrentDASet).DASetID, 2, objtypesEnum.objtypeHexSummary)

                    Case objtypesEnum.objtypeTankSummary
                        LocalJctIndex = DesignAlertSet(CurrentDASet).GetObjectIndexInList(CurrentObjCt)
                        JctObj(LocalJctIndex).AddDesignAlert(DesignAlertSet(CurrentDASet).DASetID, 2, objtypesEnum.objtypeTankSummary)

                End Select
            Next
        Next

    End Sub
#End Region

#Region "Copy/Paste Elements"
    ''' <summary>
    ''' References are dropped but the array is not shrunk; the next ReDim Preserve resizes it.
    ''' </summary>
    Private Sub ClearAllDesignAlertSets()
        'Okay, clear them all out
        For i As Integer = NumDesignAlertSets To 1 Step -1
            DesignAlertSet(i) = Nothing
        Next
        NumDesignAlertSets = 0
    End Sub
    ''' <summary>
    ''' Replaces this manager's sets with copies. Each slot gets a new CDesignAlertSet, so the two
    ''' managers don't share set objects.
    ''' </summary>
    Friend Sub CopyMeFrom(ByVal OtherDAManager As CDesignAlertManager)
        'Begin by clearing all current alerts
        ClearAllDesignAlertSets()

        'Now copy over all of the sets
        For i As Integer = 1 To OtherDAManager.NumDesignAlertSets
            NumDesignAlertSets += 1
            ReDim Preserve DesignAlertSet(NumDesignAlertSets)
            DesignAlertSet(NumDesignAlertSets) = New CDesignAlertSet
            ' NextDesignAlertID is copied after the loop, so sets created here later don't reuse
            ' an ID from the source.
            DesignAlertSet(NumDesignAlertSets).CopyMeFrom(OtherDAManager.DesignAlertSet(i), False, False)
        Next

        'Finally, copy over the next available da ID
        NextDesignAlertID = OtherDAManager.NextDesignAlertID
    End Sub
#End Region

#Region "Force Support"
    Friend Sub CheckDAHitStatus(ByVal TimeStep As Long)
        'Just pass the call for force setup to each set
        For SetIndex As Integer = 1 To NumDesignAlertSets
            DesignAlertSet(SetIndex).CheckDAHitStatus(TimeStep)
        Next
    End Sub

    ''' <summary>
    ''' With OnlyForces set, only force sets are reset.
    ''' </summary>
    Friend Sub ClearAllDAHitStatus(Optional ByVal OnlyForces As Boolean = False)
        'Just cascade the call
        If OnlyForces Then
            For SetIndex As Integer = 1 To NumDesignAlertSets
                If DesignAlertSet(SetIndex).DASetObjType = objtypesEnum.objtypeForceSet Then DesignAlertSet(SetIndex).ResetAllDAHitStatus()
            Next
        Else
            For SetIndex As Integer = 1 To NumDesignAlertSets
                DesignAlertSet(SetIndex).ResetAllDAHitStatus()
            Next
        End If
    End Sub

    Friend Sub dbgPrintAllHitStatus()
        'Feed the debug print for every set
        For SetIndex As Integer = 1 To NumDesignAlertSets
            DesignAlertSet(SetIndex).dbgPrintAllHitStatus()
        Next
    End Sub

    ''' <summary>
    ''' Every set appends to the same array, using NumItemsInHitString as the running count.
    ''' </summary>
    Friend Sub GetOutputDisplayStrings(ByRef CheckObjectType As objtypesEnum, ByRef NumItemsInHitString As Integer, ByRef HitDispString() As String)
        'Feed the results from every DA set
        For SetIndex As Integer = 1 To NumDesignAlertSets
            DesignAlertSet(SetIndex).GetOutputDisplayStrings(CheckObjectType, NumItemsInHitString, HitDispString)
        Next
    End Sub
#End Region

    Friend Sub MakeAllDASetsValidForApp()
        'Run through each DA set, smack it if it doesn't contain the proper data
        Dim ValidSet As Boolean
        Dim DAParamIndex As Integer
        Dim NumCalcParams As Integer
        Dim CalcParamID As Integer
        Dim CalcLocation As Integer
        Dim TransCalcParamID As Integer
        ' Walk backwards because DeleteDesignAlert shifts every later set down one slot. Going
        ' from the end means the sets not yet checked keep their indexes.
        For DASetIndex As Integer = NumDesignAlertSets To 1 Step -1
            ' Only the first output parameter (CalcParmIndex 1) of each alert parameter is
            ' checked. One unmapped parameter removes the whole set, while a set with no
            ' parameters stays.
            ValidSet = True
            With DesignAlertSet(DASetIndex)
                'Look at all the params in this set
                For CurrentParamIndex As Integer = 1 To .NumDesignAlertParams
                    'Capture the current parameter
                    With .DesignAlertParam(CurrentParamIndex)
                        'Get the equivelent output parameter ID
                        GetCalcOutputParamIDFromAlertParam(.ObjType, .Parameter, 1, .MinMax, NumCalcParams, CalcParamID, CalcLocation, TransCalcParamID)

                        'Set the flag to indicate if it could be mapped or not
                        If CalcParamID <= 0 Or NumCalcParams = 0 Then
                            ' For example, pipe parameter -38 outside settling slurry mode returns
                            ' NumCalcParams 0, and an unlisted pipe parameter leaves CalcParamID
                            ' at -1. Either way the set is deleted.
                            ValidSet = False
                            Exit For
                        End If

                    End With
                Next
            End With

            'see if it is a valid set, delete it if not
            If Not ValidSet Then DeleteDesignAlert(DASetIndex)
        Next

    End Sub

    ''' <summary>
    ''' Maps one alert parameter to the output parameter(s) it is checked against. NumCalcParams
    ''' says how many output parameters the alert spans; call again with CalcParmIndex 1 to
    ''' NumCalcParams to get each one. Unlisted IDs leave NumCalcParams at 0 and the rest at -1.
    ''' GetDAIDFromOutputParam is the reverse map, so keep both in step when adding a parameter.
    ''' </summary>
    Friend Sub GetCalcOutputParamIDFromAlertParam(ByVal DAObjType As objtypesEnum, ByVal DAParamID As Integer, ByVal CalcParmIndex As Integer, ByVal MinMaxFlag As MaxMinEnum, ByRef NumCalcParams As Integer, ByRef CalcParamID As Integer, ByRef CalcLocation As Integer, ByRef TransCalcParamID As Integer)
        'Initialize
        NumCalcParams = 0
        CalcParamID = -1
        CalcLocation = -1
        TransCalcParamID = -1


        'This function maps from the design alert objtype/parameter ID to a upstream/downstream/thru output param ID
        Select Case DAObjType
            ' Worked pipe example: parameter 10 spans three outputs, 8 at location 1, 9 at
            ' location 2, and 14 (Max) or 15 (Min) at location 3, with 2 as the through parameter.
            ' GetDAIDFromOutputParam sends 8, 9, 14, 15 and through 2 back to 10.
            Case objtypesEnum.objtypePipe

                'Figure out the correct output parameter(s)
                Select Case DAParamID
                    Case 3
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 1
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 2
                                CalcLocation = 2
                        End Select
                        'always thru
                        TransCalcParamID = -1

                    Case 4
                        NumCalcParams = 1
                        CalcParamID = 4
                        CalcLocation = 3
                        TransCalcParamID = 5

                    Case 7
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 5
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 6
                                CalcLocation = 2
                        End Select
                        'always thru
                        TransCalcParamID = -1

                    Case 10
                        NumCalcParams = 3
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 8
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 9
                                CalcLocation = 2
                            Case 3
                                ' This is the only place MinMaxFlag changes the result.
                                If MinMaxFlag = MaxMinEnum.MinFlag Then
                                    CalcParamID = 15
                                Else
                                    CalcParamID = 14
                                End If
                                CalcLocation = 3
                        End Select
                        'always thru
                        TransCalcParamID = 2

                    Case 13
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 11
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 12
                                CalcLocation = 2
                        End Select
                        'always thru
                        TransCalcParamID = 1

                    Case 140
                        NumCalcParams = 1
                        CalcParamID = 140
                        CalcLocation = 3
                        TransCalcParamID = 3

                    Case 141
                        NumCalcParams = 1
                        CalcParamID = 141
                        CalcLocation = 3
                        TransCalcParamID = 4

                    Case 23
                        NumCalcParams = 1
                        CalcParamID = 23
                        CalcLocation = 3
                        'always thru
                        TransCalcParamID = -1

                    Case 34
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 32
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 33
                                CalcLocation = 2
                        End Select
                        'always thru
                        TransCalcParamID = -1

                    Case 37
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 35
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 36
                                CalcLocation = 2
                        End Select
                        'always thru
                        TransCalcParamID = -1

                    Case 41
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 39
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 40
                                CalcLocation = 2
                        End Select
                        'always thru
                        TransCalcParamID = -1

                    Case 44
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 42
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 43
                                CalcLocation = 2
                        End Select
                        'always thru
                        TransCalcParamID = -1

                    Case 85
                        NumCalcParams = 2
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 83
                                CalcLocation = 1
                            Case 2
                                CalcParamID = 84
                                CalcLocation = 2
                        End Select
                        'always thru
                        TransCalcParamID = -1


                    'Changing for 5.5.1 - CLOSED/OPEN
                    Case 150
                        NumCalcParams = 1
                        CalcParamID = 150
                        CalcLocation = 1
                        'always thru
                        TransCalcParamID = -1

                    Case 151
                        NumCalcParams = 1
                        CalcParamID = 151
                        CalcLocation = 2
                        'always thru
                        TransCalcParamID = -1

                    Case 164
                        NumCalcParams = 1
                        CalcParamID = 164
                        CalcLocation = 3
                        'always thru
                        TransCalcParamID = -1
                    ' Mapped only in settling slurry mode. In any other mode NumCalcParams stays
                    ' 0, so MakeAllDASetsValidForApp deletes every set using it.
                    Case -38
                        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                            NumCalcParams = 1
                            CalcParamID = -38
                            CalcLocation = 3
                            'In or out of transportation?
                            TransCalcParamID = 28
                        Else
                            NumCalcParams = 0
                        End If

                End Select

            ' For junction parameters only CalcParmIndex 1 yields an ID; other indexes leave
            ' CalcParamID at -1 while NumCalcParams is 1.
            Case objtypesEnum.objtypeJct

                'No thru element
                TransCalcParamID = -1

                Select Case DAParamID
                    Case 1   'HGL AT NODE
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 1
                                CalcLocation = 1
                        End Select
                    Case 2   'HGL EXIT LOSS; old param 6 updated to handle this
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 2
                                CalcLocation = 2
                        End Select
                    Case 3   'HL MINOR ENTRY
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 3
                                CalcLocation = 1
                        End Select
                    Case 4   'HL MINOR EXIT
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 4
                                CalcLocation = 2
                        End Select
                    Case 5   'DELTA DISSOLVE OXYGEN; old param 10
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 5
                                CalcLocation = 3
                        End Select
                    Case 6   'PRESS CH4-AIR RATIO; old param 11
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 6
                                CalcLocation = 3
                        End Select
                    Case 7   'TOTAL LOCAL HL
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 7
                                CalcLocation = 1
                        End Select
                    Case 8   'JUNCT FLOW RATE
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 8
                                CalcLocation = 2
                        End Select
                    Case 9   'ENERGY LIN.  SURFACE
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 9
                                CalcLocation = 1
                        End Select
                    Case 10   'NET ENERGY CHANGE (+ ADD - REMOVE)
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1
                                CalcParamID = 10
                                CalcLocation = 2
                        End Select
                End Select

            Case objtypesEnum.objtypePumpSummary
                'Does the param differ according to location?  No thru
                TransCalcParamID = -1
                Select Case DAParamID
                    Case 44, 42  'up or down surge tank overfill alert
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 1
                        End Select
                    Case 45, 43  'up or down surge tank underfill alert
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 2
                        End Select
                    Case 6  'Work outtput
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                        TransCalcParamID = 5
                    ' Any pump parameter not listed maps to the output parameter with the same ID
                    ' at location 3.
                    Case Else
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                End Select

            Case objtypesEnum.objtypeValveSummary
                'Does the param differ according to location?  No thru
                TransCalcParamID = -1
                Select Case DAParamID
                    Case 6  'ctrl vlv open alert
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 1
                        End Select
                    Case 17  'ctrl valv throttel alert
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 2
                        End Select
                    Case 7
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                        TransCalcParamID = 24
                    Case 23
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                        TransCalcParamID = 40
                    Case 8
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                        TransCalcParamID = 44
                    Case 9
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                        TransCalcParamID = 48
                    Case Else
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                End Select

            Case objtypesEnum.objtypeHexSummary
                'No thru
                TransCalcParamID = -1
                Select Case DAParamID
                    Case 14
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 1
                        End Select
                    Case 6
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 2
                        End Select
                    Case Else
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                End Select

            Case objtypesEnum.objtypeTankSummary
                'No thru
                TransCalcParamID = -1
                'One calculated output param per input param
                Select Case DAParamID
                    Case Else
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select
                End Select

            ' Force sets map only 2, 4, 6 and 11; anything else leaves NumCalcParams at 0 and the
            ' set counts as invalid.
            Case objtypesEnum.objtypeForceSet
                'No thru
                TransCalcParamID = -1
                'One calculated output param per input param
                Select Case DAParamID
                    Case 2, 4, 6
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select

                    Case 11             'Volume
                        NumCalcParams = 1
                        Select Case CalcParmIndex
                            Case 1 : CalcParamID = DAParamID : CalcLocation = 3
                        End Select

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Reverse of GetCalcOutputParamIDFromAlertParam: turns an output parameter ID back into the
    ''' alert parameter ID. IsTransParam selects the through table. Output IDs not listed come back
    ''' unchanged.
    ''' </summary>
    Friend Function GetDAIDFromOutputParam(ByVal DAObjType As objtypesEnum, ByVal OutputParam As Integer, ByVal IsTransParam As Boolean) As Integer

        'Determine the appropriate parameter ID
        Select Case DAObjType

            Case objtypesEnum.objtypePipe
                If IsTransParam Then
                    'Select Case out the THROUGH param id's
                    Select Case OutputParam
                        Case 8 : Return 3
                        Case 5 : Return 4
                        Case 11 : Return 7
                        Case 2 : Return 10
                        Case 1 : Return 13

                        Case 3 : Return 140
                        Case 4 : Return 141
                            'changing for 5.5.1 - CLOSED/OPEN (Through)
                        Case 28 : Return -38
                        Case Else : GetDAIDFromOutputParam = OutputParam
                    End Select
                Else
                    'Select Case out the UP/DOWN param id's
                    Select Case OutputParam
                            'Changed to handle upstanding/down standing pairs

                        Case 1, 2, 3 : GetDAIDFromOutputParam = 3
                        Case 4 : GetDAIDFromOutputParam = 4
                        Case 5, 6, 7 : GetDAIDFromOutputParam = 7
                        Case 8, 9, 14, 15 : GetDAIDFromOutputParam = 10
                        Case 11, 12 : GetDAIDFromOutputParam = 13

                        Case 140 : GetDAIDFromOutputParam = 140
                        Case 141 : GetDAIDFromOutputParam = 141

                        ' Several up/down output IDs fold into one alert ID, e.g. 32, 33 and 34
                        ' all give 34, so one alert covers both ends of the pipe.
                        Case 32, 33, 34
                            GetDAIDFromOutputParam = 34

                        Case 35, 36
                            GetDAIDFromOutputParam = 37

                        Case 39, 40
                            GetDAIDFromOutputParam = 41

                        Case 42, 43
                            GetDAIDFromOutputParam = 44

                        Case 83, 84
                            GetDAIDFromOutputParam = 85

                        'changing for 5.5.1 - CLOSED/OPEN (up/down)
                        Case -38 : GetDAIDFromOutputParam = -38

                        Case Else : GetDAIDFromOutputParam = OutputParam
                    End Select
                End If

            Case objtypesEnum.objtypeJct
                '1:1 in for out
                Select Case OutputParam
                    Case 1 : Return 1       'HGL AT NODE
                    Case 2 : Return 2       'HGL EXIT LOSS; old param 6 updated to handle this
                    Case 3 : Return 3       'HL MINOR ENTRY
                    Case 4 : Return 4       'HL MINOR EXIT
                    Case 5 : Return 5       'DELTA DISSOLVE OXYGEN; old param 10
                    Case 6 : Return 6       'PRESS CH4-AIR RATIO; old param 11
                    Case 7 : Return 7       'TOTAL LOCAL HL
                    Case 8 : Return 8       'JUNCT FLOW RATE
                    Case 9 : Return 9       'ENERGY LIN.  BELOW SURFACE
                    Case 10 : Return 10     'NET ENERGY CHANGE (+ ADD - REMOVE)
                    Case Else : Return OutputParam
                End Select

            Case objtypesEnum.objtypePumpSummary
                'Should be 1:1 in for out except for thru work
                If IsTransParam Then
                    Select Case OutputParam
                        Case 5 : GetDAIDFromOutputParam = 6
                        Case Else : GetDAIDFromOutputParam = OutputParam
                    End Select
                Else
                    Select Case OutputParam
                        Case 6 : GetDAIDFromOutputParam = 6
                        Case Else : GetDAIDFromOutputParam = OutputParam
                    End Select
                End If

            Case objtypesEnum.objtypeValveSummary
                'Should be 1:1 in for out except for thru stuff
                If IsTransParam Then
                    Select Case OutputParam
                        ' These pairs must match the TransCalcParamID values set for valve
                        ' parameters 7, 23, 8 and 9, e.g. 7 sends through 24 and 24 comes back as
                        ' 7.
                        Case 24 : Return 7
                        Case 40 : Return 23
                        Case 44 : Return 8
                        Case 48 : Return 9
                        Case Else : Return OutputParam
                    End Select
                Else
                    Select Case OutputParam
                        Case 7 : Return 7
                        Case 23 : Return 23
                        Case 8 : Return 8
                        Case 9 : Return 9
                        Case Else : Return OutputParam
                    End Select
                End If

            Case objtypesEnum.objtypeHexSummary
                '1:1 in for out
                Select Case OutputParam
                    Case Else : Return OutputParam
                End Select

            Case objtypesEnum.objtypeTankSummary
                '1:1 in for out
                Select Case OutputParam
                    Case Else : Return OutputParam
                End Select

            Case objtypesEnum.objtypeForceSet
                '1:1 in for out
                Select Case OutputParam
                    Case Else : Return OutputParam
                End Select
        End Select

    End Function

#Region "Move/Rename"
    ''' <summary>
    ''' Index 0 means find the set by OldDAName, ignoring case; an unknown name does nothing. The
    ''' new name is stored as given, and name lookups return the first of any sets sharing it.
    ''' </summary>
    Friend Sub RenameDesignAlertSet(ByVal LocalDASetIndex As Integer, ByVal OldDAName As String, ByVal NewDAName As String)

        'Find index if it isn't passed
        If LocalDASetIndex = 0 Then LocalDASetIndex = GetDAIndexFromName(OldDAName)
        If LocalDASetIndex = 0 Then Exit Sub

        'Change the name
        DesignAlertSet(LocalDASetIndex).DASetName = NewDAName
    End Sub

    ''' <summary>
    ''' Swaps the set with the one Direction slots away, e.g. 3 with -1 swaps sets 3 and 2; sets in
    ''' between don't move. Requests that would leave the range return False. IDs are unchanged, but
    ''' the index-based tree keys change.
    ''' </summary>
    Friend Function MoveDesignAlertSet(ByVal LocalDASetIndex As Integer, ByVal Direction As Integer) As Boolean
        'Check for valid operation
        If LocalDASetIndex <= 0 Or LocalDASetIndex > NumDesignAlertSets Then Exit Function
        If Direction > 0 And LocalDASetIndex + Direction > NumDesignAlertSets Then Exit Function
        If Direction < 0 And LocalDASetIndex + Direction < 1 Then Exit Function

        'OK, let's do it
        Dim TempDASet As CDesignAlertSet = DesignAlertSet(LocalDASetIndex)
        DesignAlertSet(LocalDASetIndex) = DesignAlertSet(LocalDASetIndex + Direction)
        DesignAlertSet(LocalDASetIndex + Direction) = TempDASet
        Return True
    End Function
#End Region

#Region "Output File Records"
    Friend Function GetTotalDAOutputRecords() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Layout: version, set count and records per object, then each set's records appended by that
    ''' set. RecIndex starts at 0, so the first record is element 1. An exception stops writing
    ''' without an error.
    ''' </summary>
    Friend Sub GetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer)
        'Nothing to write
        If NumRecords = 0 Then Exit Sub

        Dim SetIndex As Integer
        Dim RecIndex As Integer = 0
        Try
            If NumDesignAlertSets > 0 Then
                'Header records
                RecIndex += 1
                OutFileRecs(RecIndex) = DAOutFileVersion
                RecIndex += 1
                OutFileRecs(RecIndex) = NumDesignAlertSets
                RecIndex += 1
                OutFileRecs(RecIndex) = NumOutFileRecsPerObj

                'Records for each set
                For SetIndex = 1 To NumDesignAlertSets
                    DesignAlertSet(SetIndex).GetOutFileRecArray(NumRecords, OutFileRecs, RecIndex)
                Next
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets are matched by the ID at the start of each block, so the file order need not match the
    ''' current order. Nothing is read when the manager holds no sets.
    ''' </summary>
    Friend Sub SetOutFileRecArray(ByRef NumRecords As Integer, ByRef OutFileRecs() As Integer)
        'Nothing to read
        If NumRecords = 0 Then Exit Sub

        'Start from a clean hit status
        ClearAllDAHitStatus(False)

        Dim RecIndex As Integer = 0
        Dim SetIndex As Integer
        Dim NumSets As Integer
        Dim NumRecsPerObj As Integer
        Dim SetID As Integer
        Dim FileVersion As Integer
        Dim DAIndex As Integer
        Try
            If NumDesignAlertSets > 0 Then
                'Header records
                RecIndex += 1
                FileVersion = OutFileRecs(RecIndex)
                RecIndex += 1
                ' The set count comes from the file, not from NumDesignAlertSets.
                NumSets = OutFileRecs(RecIndex)
                RecIndex += 1
                NumRecsPerObj = OutFileRecs(RecIndex)

                'Records for each set
                For SetIndex = 1 To NumSets
                    RecIndex += 1
                    ' Each set block is expected to open with the set ID.
                    SetID = OutFileRecs(RecIndex)
                    DAIndex = GetDAIndexFromSetID(SetID)
                    If DAIndex > 0 Then
                        DesignAlertSet(DAIndex).SetOutFileRecArray(NumRecords, OutFileRecs, NumRecsPerObj, RecIndex)
                    End If
                Next
            End If
        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region "File I/O"
    ''' <summary>
    ''' Written as the first header record of the output block.
    ''' </summary>
    Friend Const DAOutFileVersion As Integer = 1
    Friend Const NumOutFileRecsPerObj As Integer = 3

    ''' <summary>
    ''' Writes nothing, not even the section header, when there are no sets. With Exe_Mode on, a
    ''' failing line is skipped and saving goes on.
    ''' </summary>
    Friend Sub SaveAllDesignAlerts(ByRef FileNum As Integer, ByVal IsBuildFile As Boolean)
        If Exe_Mode Then On Error Resume Next

        'work through items, make sure there are any
        If NumDesignAlertSets = 0 Then Exit Sub

        Dim SetIndex As Integer
        Dim WholeDASet As String

        'Print the header
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[DESIGN ALERTS]")
        If IsBuildFile Then
            ' Only build files carry the next ID, and ReadAllDesignAlerts reads it only for build
            ' files.
            PrintLine(FileNum, "NextDesignAlertID =" & ToSTR(NextDesignAlertID))
        End If
        PrintLine(FileNum, "NumberOfDesignAlerts =" & ToSTR(NumDesignAlertSets))

        'Print the set of all design alerts
        For SetIndex = 1 To NumDesignAlertSets
            ' The key text, spelling included, must match the key ReadAllDesignAlerts looks for,
            ' or saved sets won't be found on load.
            WholeDASet = "Densign Alert Set " & ToSTR(SetIndex) & " =" & DesignAlertSet(SetIndex).BuildData
            PrintLine(FileNum, WholeDASet)
        Next
    End Sub


    Friend Sub ReadAllDesignAlerts(ByRef FileNum As Integer, ByVal IsBuildFile As Boolean, ByRef ErrLocation As String)
        If Exe_Mode Then On Error Resume Next

        'Declares and initializations
        Dim RecLength As Integer = 0
        ErrLocation = ""
        Dim X As String

        Dim SetIndex As Integer
        Dim NewManagerIndex As Integer
        Dim NewSetID As Integer

        ' A build file replaces all sets; any other file appends its sets to those already
        ' present.
        If IsBuildFile Then
            'Wipeout all existing Design Alert Sets and their items
            ClearAllDesignAlertSets()

            'Get the next set id
            GetInputLine("NextDesignAlertID", RecLength, X, ErrLocation)
            ' RecLength above 0 means the key was found.
            If RecLength > 0 Then NextDesignAlertID = CInteger(X, False)
        End If

        Dim NumNewAlertSets As Integer
        ' AddedDASets points to the next free slot. It moves on only when a set is kept, so the
        ' next set overwrites a rejected one.
        Dim AddedDASets As Integer
        GetInputLine("NumberOfDesignAlerts", RecLength, X, ErrLocation)
        If RecLength > 0 Then
            'save num new sets
            NumNewAlertSets = CInteger(X, False)

            'extend the array
            ReDim Preserve DesignAlertSet(NumDesignAlertSets + NumNewAlertSets)
        End If

        'Prime the new set pointer
        AddedDASets = NumDesignAlertSets + 1

        'Get Set Items
        For SetIndex = 1 To NumNewAlertSets
            GetInputLine("Densign Alert Set " & ToSTR(SetIndex), RecLength, X, ErrLocation)
            If RecLength > 0 Then

                'Create the object and read data
                DesignAlertSet(AddedDASets) = New CDesignAlertSet
                ' ParseData returning 0 is taken as success; any other value rejects the set.
                RecLength = DesignAlertSet(AddedDASets).ParseData(X)

                'Determine whether or not this design alert is a duplicate
                'If the file was successfully read, then make sure it is unique by name
                If RecLength = 0 Then

                    'See if it is already in the list
                    NewSetID = DesignAlertMgr.GetDAIndexFromName(DesignAlertSet(AddedDASets).DASetName)

                    'Add it if it's a new one
                    If NewSetID = 0 Then
                        ' A set is kept only if it parsed and no set already has its name
                        ' (ignoring case), as checked on the global DesignAlertMgr. NewSetID holds
                        ' an index here, not an ID.
                        NumDesignAlertSets = NumDesignAlertSets + 1
                        AddedDASets = AddedDASets + 1
                    End If
                End If

                'If there was an error reading the data or there is already a set by this name, delete it
                If (SetIndex = NumNewAlertSets) Then
                    ' Nothing comes after the last set to overwrite a rejected slot, so that slot
                    ' is cleared here.
                    If RecLength <> 0 Or NewSetID > 0 Then
                        DesignAlertSet(AddedDASets) = Nothing
                    End If
                End If
            End If
        Next
    End Sub

#End Region

End Class
