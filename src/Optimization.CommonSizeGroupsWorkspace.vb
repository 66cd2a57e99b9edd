' Maintains common size groups of pipes and the links that tie a group's pipe sizes together, and
' handles the workspace menu commands that change pipe design requirements, sizing assignments and
' group membership. A pipe's LinkData holds -1 when it is a group's head pipe, the head pipe's
' Number when it follows a head, or 0 when it is unlinked, and each group's SizeGroupPipeLinkTag
' records its head's Number. The workspace handlers turn the graph's selected pipe tags into
' PipeObj indices, show an InfoForm summary, and only on OK apply the change to each pipe and
' reload the sizing panel. SetCSGOnSinglePipe moves a pipe between groups in both the workspace
' and the active scenario, repeats the move for its dependent design case pipes, and then calls
' ResetLinksFromCustomSizeGroups in single-pipe mode to repair the links. The sizing-assignment
' and group commands leave out pipes whose OptimizeFlag is 1.
Option Explicit On

Imports ArrowGlobal.VBMath.VB6Math
Imports System.Math
Imports ArrowGlobal.VBMath
Imports ArrowGlobal
Imports ArrowGlobal.EnumsDb
Imports VB = Microsoft.VisualBasic
Imports ArrowGlobal.Design
Imports ArrowGlobal.NodeModule

Partial Module Optimization

#Region "Pipe and Jct Common Size Groups"

    ''' <summary>
    ''' Rebuilds LinkData links in one of three modes: ClearAllLinks zeroes the link on every pipe
    ''' with OptimizeFlag 4 or more; SinglePipeOnly repairs only the old and new groups after one
    ''' pipe has moved; otherwise every link is cleared and rebuilt group by group.
    ''' </summary>
    Friend Sub ResetLinksFromCustomSizeGroups(Optional ByVal SinglePipeOnly As Boolean = False,
        Optional ByVal SinglePipeIndex As Integer = -1, Optional ByVal OldGroupIndex As Integer = -1,
        Optional ByVal NewGroupIndex As Integer = -1, Optional ByVal ClearAllLinks As Boolean = False)

        ' A pipe with OptimizeFlag 1 takes no part in links, so a call that names one returns
        ' before any group or pipe is touched.
        If SinglePipeIndex > 0 Then
            If PipeObj(SinglePipeIndex).OptimizeFlag = 1 Then
                Exit Sub
            End If

            Dim OrigPipeTag As Integer = PipeObj(SinglePipeIndex).Number
        End If

        'Skip re-setting links for optimization if sizing is not used. 
        If IsAutomatedSizingUsedAny() = False Then Exit Sub

        If ClearAllLinks = False Then

            If SinglePipeOnly = True Then
                If OldGroupIndex > 0 Then
                    ' Both groups' index lists are refreshed before their PipeIndex and NumPipes
                    ' values are read below.
                    WkspGroups(OldGroupIndex).SetObjectIndices()
                End If
                If NewGroupIndex > 0 Then
                    WkspGroups(NewGroupIndex).SetObjectIndices()
                End If

                Dim OldGroupPipeTag As Integer
                Dim iTempPipeIndex As Integer
                Dim iTempPipeTag As Integer

                If OldGroupIndex > 0 Then
                    OldGroupPipeTag = WkspGroups(OldGroupIndex).SizeGroupPipeLinkTag

                    ' The old group needs a new head only when the moved pipe was its head;
                    ' otherwise the remaining followers already point at a head that is still a
                    ' member.
                    If SinglePipeIndex = PipeIndexFromTag(OldGroupPipeTag) Then
                        If WkspGroups(OldGroupIndex).NumPipes > 0 Then

                            ' The first remaining member is promoted: its Number becomes the
                            ' group's link tag, its LinkData becomes -1, and every other member
                            ' without OptimizeFlag 1 is repointed to it. For example, if head pipe
                            ' 10 leaves a group whose remaining pipes are 12 and 15, pipe 12 gets
                            ' -1 and pipe 15 gets 12.
                            iTempPipeIndex = WkspGroups(OldGroupIndex).PipeIndex(1)
                            iTempPipeTag = WkspGroups(OldGroupIndex).PipeTag(1)
                            WkspGroups(OldGroupIndex).SizeGroupPipeLinkTag = iTempPipeTag
                            PipeObj(WkspGroups(OldGroupIndex).PipeIndex(1)).LinkData = -1

                            For i = 1 To WkspGroups(OldGroupIndex).NumPipes
                                If WkspGroups(OldGroupIndex).PipeIndex(i) <> iTempPipeIndex Then
                                    If PipeObj(WkspGroups(OldGroupIndex).PipeIndex(i)).OptimizeFlag <> 1 Then
                                        PipeObj(WkspGroups(OldGroupIndex).PipeIndex(i)).LinkData = iTempPipeTag
                                    End If
                                End If
                            Next i
                        End If
                    End If

                    If NewGroupIndex > 0 Then
                        ' When the new group has exactly one member, the moved pipe is made its
                        ' head and the group's link tag is set to the pipe's Number.
                        If WkspGroups(NewGroupIndex).NumPipes = 1 Then
                            WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag = PipeObj(SinglePipeIndex).Number
                            PipeObj(SinglePipeIndex).LinkData = -1
                        ElseIf WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag = 0 Then
                            iTempPipeIndex = WkspGroups(NewGroupIndex).PipeIndex(1)
                            iTempPipeTag = WkspGroups(NewGroupIndex).PipeTag(1)
                            WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag = iTempPipeTag
                            PipeObj(WkspGroups(NewGroupIndex).PipeIndex(1)).LinkData = -1

                            For i = 2 To WkspGroups(NewGroupIndex).NumPipes
                                If WkspGroups(NewGroupIndex).PipeIndex(i) <> iTempPipeIndex Then
                                    If PipeObj(WkspGroups(NewGroupIndex).PipeIndex(i)).OptimizeFlag <> 1 Then
                                        PipeObj(WkspGroups(NewGroupIndex).PipeIndex(i)).LinkData = iTempPipeTag
                                    End If
                                End If
                            Next i
                        Else
                            ' Otherwise the group already has a head and the moved pipe just
                            ' follows it; if the moved pipe is that head, its LinkData is left
                            ' alone.
                            If PipeObj(SinglePipeIndex).Number <> WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag Then
                                PipeObj(SinglePipeIndex).LinkData = WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag
                            End If
                        End If
                    Else
                        ' Leaving a group without joining another clears the pipe's link.
                        PipeObj(SinglePipeIndex).LinkData = 0
                    End If
                ElseIf NewGroupIndex > 0 Then
                    If WkspGroups(NewGroupIndex).NumPipes = 1 Then
                        WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag = PipeObj(SinglePipeIndex).Number
                        PipeObj(SinglePipeIndex).LinkData = -1
                    ElseIf WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag = 0 Then
                        iTempPipeIndex = WkspGroups(NewGroupIndex).PipeIndex(1)
                        iTempPipeTag = WkspGroups(NewGroupIndex).PipeTag(1)
                        WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag = iTempPipeTag
                        PipeObj(WkspGroups(NewGroupIndex).PipeIndex(1)).LinkData = -1

                        For i = 2 To WkspGroups(NewGroupIndex).NumPipes
                            If WkspGroups(NewGroupIndex).PipeIndex(i) <> iTempPipeIndex Then
                                If PipeObj(WkspGroups(NewGroupIndex).PipeIndex(i)).OptimizeFlag <> 1 Then
                                    PipeObj(WkspGroups(NewGroupIndex).PipeIndex(i)).LinkData = iTempPipeTag
                                End If
                            End If
                        Next i
                    Else
                        If PipeObj(SinglePipeIndex).Number <> WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag Then
                            PipeObj(SinglePipeIndex).LinkData = WkspGroups(NewGroupIndex).SizeGroupPipeLinkTag
                        End If
                    End If
                Else
                    PipeObj(SinglePipeIndex).LinkData = 0
                End If
            Else

                ' Full rebuild: links on every pipe with OptimizeFlag 4 or more are cleared first,
                ' so the LinkData = 0 test below can tell whether an earlier group in this pass
                ' has already claimed a pipe.
                For i = 1 To MaxPipeIndex
                    If PipeObj(i).OptimizeFlag >= 4 Then
                        PipeObj(i).LinkData = 0
                    End If
                Next i

                'Set links for Common Size Groups
                If GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize) > 0 Then
                    Dim HeadPipeIndex As Integer
                    Dim k As Integer

                    For i = 1 To WkspGroups.NumGroups
                        If WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then

                            WkspGroups(i).SetObjectIndices()
                            ' The group's head is chosen afresh, so HeadPipeIndex and the link tag
                            ' are reset for each group.
                            HeadPipeIndex = 0

                            'Automatic size groups are skipped, because they are suppose to be handled by
                            'the dependent design case sizing routines.
                            WkspGroups(i).SizeGroupPipeLinkTag = 0
                            For j = 1 To WkspGroups(i).NumPipes
                                k = WkspGroups(i).PipeIndex(j)
                                ' A stored PipeIndex of 0 falls back to looking the index up from
                                ' the pipe's tag; if that also gives 0, the pipe is skipped.
                                If k = 0 Then
                                    k = PipeIndexFromTag(WkspGroups(i).PipeTag(j))
                                End If

                                If k > 0 Then
                                    ' Only pipes with OptimizeFlag 4 or more are linked. The first
                                    ' unclaimed one becomes head (-1) and sets the group's link
                                    ' tag; later ones take the head's Number. A pipe already
                                    ' linked by an earlier group keeps that link, so a pipe listed
                                    ' in two groups follows only the first.
                                    If PipeObj(k).OptimizeFlag >= 4 Then
                                        If PipeObj(k).LinkData = 0 Then
                                            If HeadPipeIndex = 0 Then
                                                PipeObj(k).LinkData = -1
                                                HeadPipeIndex = k
                                                WkspGroups(i).SizeGroupPipeLinkTag = PipeObj(k).Number
                                            Else
                                                PipeObj(k).LinkData = PipeObj(HeadPipeIndex).Number
                                            End If
                                        End If
                                    End If
                                End If
                            Next j
                        End If
                    Next
                End If

            End If
        Else

            ' Clears every link on pipes with OptimizeFlag 4 or more and builds no new ones.
            For i = 1 To MaxPipeIndex
                If PipeObj(i).OptimizeFlag >= 4 Then
                    PipeObj(i).LinkData = 0
                End If
            Next i

        End If

    End Sub

    ''' <summary>
    ''' Renames the material "Steel" to "Steel - ANSI" on each pipe size range from index 1 upward;
    ''' entry 0 is not visited and other materials are left as they are.
    ''' </summary>
    Friend Sub ConvertMercuryTitanPipeMaterialsOnRangeSets()

        For i = 1 To PipeSizeRange.Length - 1
            If PipeSizeRange(i).Material = "Steel" Then
                PipeSizeRange(i).Material = "Steel - ANSI"
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the index of the first group of the given type that contains the junction's Number,
    ''' scanning from group 1, or 0 when no group does. Both arguments are ByRef but are only read.
    ''' </summary>
    Friend Function GetJctMaxCostGroupIndex(ByRef JctIndex As Integer, ByRef MaxCostType As CGroup.grouptypeEnum) As Integer

        Dim GroupIndex As Integer = 0

        With WkspGroups
            For i = 1 To .NumGroups
                If .Item(i).GroupType = MaxCostType Then
                    If .Item(i).IsJctInGroup(JctObj(JctIndex).Number) Then
                        GroupIndex = i
                        Exit For
                    End If
                End If
            Next
        End With

        Return GroupIndex

    End Function

    Friend Function GetJctMaxCostGroupName(ByRef JctIndex As Integer, ByRef MaxCostType As CGroup.grouptypeEnum) As String

        Dim GroupIndex As Integer = GetJctMaxCostGroupIndex(JctIndex, MaxCostType)

        ' The 0 result for no group is shown to the user as the text "None".
        If GroupIndex > 0 Then Return WkspGroups.Item(GroupIndex).GroupName Else Return "None"

    End Function

    ''' <summary>
    ''' Returns the index of the first common size group that contains the pipe's Number, or 0 when
    ''' none does, so a pipe listed in more than one group reports only the lowest index.
    ''' </summary>
    Friend Function GetPipeCommonSizeGroupIndex(ByRef PipeIndex As Integer) As Integer

        Dim GroupIndex As Integer = 0

        With WkspGroups
            For i = 1 To .NumGroups
                If .Item(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                    If .Item(i).IsPipeInGroup(PipeObj(PipeIndex).Number) Then
                        GroupIndex = i
                        Exit For
                    End If
                End If
            Next
        End With

        Return GroupIndex

    End Function

    Friend Function GetPipeCommonSizeGroupName(ByRef PipeIndex As Integer) As String

        Dim GroupIndex As Integer = GetPipeCommonSizeGroupIndex(PipeIndex)

        If GroupIndex > 0 Then Return WkspGroups.Item(GroupIndex).GroupName Else Return "None"

    End Function

    ''' <summary>
    ''' Counts groups of whatever type is passed in, not only common size groups;
    ''' ResetLinksFromCustomSizeGroups treats a count above 0 as a sign that links must be built.
    ''' </summary>
    Friend Function GetNumCommonSizeGroups(ByVal LocalGroupType As CGroup.grouptypeEnum) As Integer

        Dim CountGroups As Integer

        For i = 1 To WkspGroups.NumGroups
            If WkspGroups(i).GroupType = LocalGroupType Then
                CountGroups += 1
            End If
        Next

        Return CountGroups

    End Function

    ''' <summary>
    ''' Linear search over the objective cost types from 1 to NumObjectiveCostTypes; returns False
    ''' when none match, including when the count is 0.
    ''' </summary>
    Friend Function IsCostTypeUsedInSizing(ByVal LocalCostType As optobjCostTypeEnum) As Boolean

        For i = 1 To OptimizationData.NumObjectiveCostTypes
            If OptimizationData.ObjectiveCostType(i) = LocalCostType Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Menu handler that applies the design requirement named by the clicked item's Text to each
    ''' selected pipe once the user confirms.
    ''' </summary>
    Friend Sub AddDesignRequirementToPipesFromWorkspace(ByVal o As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Dim sender As RENVEVIABarButtonItem = e.Item

        'For workspace changes get pipe index from selected pipe tag and pass to routine
        Dim SelectedPipeIndices() As Integer = Graph.GetSelectedPipeTags()
        ' Each selected tag is replaced in place by the PipeObj index whose Number matches, found
        ' by linear search from index 1; a tag with no match is left unchanged.
        For i = 0 To SelectedPipeIndices.Length - 1
            For iIndex = 1 To PipeObj.Length - 1
                If PipeObj(iIndex).Number = SelectedPipeIndices(i) Then
                    SelectedPipeIndices(i) = iIndex
                    Exit For
                End If
            Next
        Next

        Dim FORMInfo As New InfoForm

        With FORMInfo
            .LBL_Question.Text = "Confirm changes to Pipe Design Requirements?" & vbCrLf & vbCrLf &
                "Note: Completing this change will cause any output results to be cleared."

            .LBL_Header.Text = "The Design Requirement '" & sender.Text & "' will be applied to the following pipes:"
            ' The preview has one entry per selected pipe, each built from NumberAndName of the
            ' converted index; its upper bound is NumSelectedPipes - 1 because the array starts at
            ' 0.
            Dim PipeOutArray(SelectedObjs.NumSelectedPipes - 1) As String
            For i = 1 To SelectedObjs.NumSelectedPipes
                PipeOutArray(i - 1) = PipeObj(SelectedPipeIndices(i - 1)).NumberAndName(True, 1, False)
            Next

            .ShowOKCancelWithArray(PipeOutArray, SelectedObjs.NumSelectedPipes - 1, True, True)
            .ShowDialog()
        End With

        ' Changes are made only on OK, one pipe at a time, and the sizing panel is reloaded once
        ' after the last pipe.
        If FORMInfo.DialogResult = System.Windows.Forms.DialogResult.OK Then

            For i = 1 To SelectedPipeIndices.Length
                SetDesignRequirementOnSinglePipe(SelectedPipeIndices(i - 1), sender.Text, True)
            Next

            FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceDesReqChanged)

        End If

    End Sub

    ''' <summary>
    ''' Menu handler that sets a new sizing option on the selected pipes, taking the new option from
    ''' the clicked item's UserData and showing old and new options for each pipe before applying.
    ''' </summary>
    Friend Sub ChangeSizingAssignmentsOnPipesFromWorkspace(ByVal o As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Dim sender As RENVEVIABarButtonItem = e.Item

        'For workspace changes get pipe index from selected pipe tag and pass to routine
        Dim SelectedPipeIndices() As Integer = Graph.GetSelectedPipeTags()

        Dim SizingCostString As String = GetSizingCostString(False)

        Dim SizingOptionString As String = ""
        'Determine new sizing option and convert to sizing option string
        Select Case sender.UserData 'UserData is integer value of sizing choice
            Case optlevelEnum.optlevelDiscrete
                SizingOptionString = "Size - Always Include in " & SizingCostString
            Case optlevelEnum.optlevelCostInObjective
                SizingOptionString = "Size - Include in " & SizingCostString & " if Size Changes"
            Case optlevelEnum.optlevelCostReportOnly
                SizingOptionString = "Do Not Size - Include in " & SizingCostString
            Case optlevelEnum.optlevelNone
                SizingOptionString = "Do Not Size - Do Not Include in " & SizingCostString
        End Select

        'For workspace changes get pipe index from selected pipe tag and pass to routine
        For i = 0 To SelectedPipeIndices.Length - 1
            For iIndex = 1 To PipeObj.Length - 1
                If PipeObj(iIndex).Number = SelectedPipeIndices(i) Then
                    SelectedPipeIndices(i) = iIndex
                    Exit For
                End If
            Next
        Next

        'The following value, NumPipeGetsZeroCost, is needed because the only way we know about protected
        'pipes (pipes which are always included in the cost off their initial size,so that the cost is
        'zero when no sizing changes happen) and pipes which have no size -specified limits (so there
        'is no way to change pipe size and cannot include in total cost) is when the total cost
        'is calculated.  Also, we do not want to be running the total cost calculation every time this
        'routine is entered.  Unless there is a way to flag these pipes BEFORE the cost is calculated,
        'we have to assume they do not get zero cost if sizing does not change.  However, for reporting
        'purposes, we do not want to include these pipes when sizing is not changed.
        Dim NumPipeGetsZeroCost As Integer = 0
        ' Pipes with OptimizeFlag 1 are counted here so the summary table can be sized to leave
        ' them out.
        For i = 0 To SelectedPipeIndices.Length - 1
            If PipeObj(SelectedPipeIndices(i)).OptimizeFlag = 1 Then
                NumPipeGetsZeroCost += 1
            End If
        Next

        'Setup FORMInfo to provide a summary of info change
        '               Pipe Number | Old Sizing Option |   New Sizing Option
        Dim OutHeadArray(3) As String
        ' Index 0 of the header array is unused, so OutHeadArray.Length - 1 gives the three
        ' columns passed to the form.
        OutHeadArray(1) = "Pipe Number"
        OutHeadArray(2) = "Old Sizing Option"
        OutHeadArray(3) = "New Sizing Option"
        ' Row 0 is unused. Rows cover the selected entries, minus the flag 1 pipes. For
        ' example, Length 5 with one flag 1 pipe gives an upper bound of 4, so rows 1 to 4 are
        ' filled.
        Dim OutArray(SelectedPipeIndices.Length - NumPipeGetsZeroCost, 3) As String

        Dim OutRow As Integer = 0

        For i = 0 To SelectedPipeIndices.Length - 1

            If PipeObj(SelectedPipeIndices(i)).OptimizeFlag = 1 Then
                'We do not want to store these values because they do not change; we have an output
                'message below which gives the info, instead.
                Continue For
            End If

            ' OutRow counts only the pipes shown, so rows stay packed from 1 when flag 1 pipes are
            ' skipped.
            OutRow += 1
            OutArray(OutRow, 1) = PipeObj(SelectedPipeIndices(i)).Number
            ' The old option is read from OptimizeFlag: 5 with ZeroCostIfOptIsInitial 0 means
            ' always include, 5 otherwise means include only if the size changes, 2 means cost
            ' without sizing, and 0 means neither; any other flag leaves the cell empty.
            Select Case PipeObj(SelectedPipeIndices(i)).OptimizeFlag
                Case 5
                    If PipeObj(SelectedPipeIndices(i)).ZeroCostIfOptIsInitial = 0 Then
                        OutArray(OutRow, 2) = "Size - Always Include in " & SizingCostString
                    Else
                        OutArray(OutRow, 2) = "Size - Include in " & SizingCostString & " if Size Changes"
                    End If
                Case 2
                    OutArray(OutRow, 2) = "Do Not Size - Include in " & SizingCostString
                Case 0
                    OutArray(OutRow, 2) = "Do Not Size - Do Not Include in " & SizingCostString
            End Select
            OutArray(OutRow, 3) = SizingOptionString

        Next

        Dim FORMInfo As New InfoForm

        With FORMInfo

            .LBL_Question.Text = "Confirm changes to Pipe Sizing Options?" & vbCrLf & vbCrLf &
                "Note: Completing this change will cause any output results to be cleared."
            .LBL_Header.Text = "The following changes will be made to Pipe Sizing Options:"
            ' GetLength(0) - 1 is the last row index, which equals the number of filled rows
            ' because row 0 is unused.
            .ShowOKCancelAsListViewWithArrays(OutHeadArray, OutHeadArray.Length - 1, OutArray, OutArray.GetLength(0) - 1, True, True)

            .ShowDialog()

        End With

        ' Flag 1 pipes are passed over again here, so only the pipes listed in the table are
        ' changed.
        If FORMInfo.DialogResult = System.Windows.Forms.DialogResult.OK Then

            For i = 0 To SelectedPipeIndices.Length - 1

                'Exclude pipes whose optimize flag is 1;
                'this is an internal value used to hold value of ZeroCostIfOptIsInitial
                If PipeObj(SelectedPipeIndices(i)).OptimizeFlag = 1 Then
                Else
                    'sender.userdata stores global constant that defines state of flag
                    SetSizingAssignmentOnSinglePipe(SelectedPipeIndices(i), sender.UserData)
                End If

            Next

            FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceSizeAssignmentsChanged)

        End If

    End Sub

    ''' <summary>
    ''' Adds the selected pipes to the common size group named by the sender. Returns OK only when a
    ''' matching group exists and the user confirms; otherwise returns Cancel, which
    ''' AddNewCSGFromWorkspace uses to remove a group it has just created.
    ''' </summary>
    Friend Function AddPipesToCSGFromWorkspace(ByVal o As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) As DialogResult

        Dim CSGToAdd As String = ""

        ' From AddNewCSGFromWorkspace, o is a temporary Bar whose Text carries the new group's
        ' name; from a menu, the clicked item's Text is the name.
        If TypeOf o Is DevExpress.XtraBars.Bar Then
            CSGToAdd = CType(o, DevExpress.XtraBars.Bar).Text
        Else
            CSGToAdd = CType(e.Item, RENVEVIABarButtonItem).Text
        End If

        For i = 1 To WkspGroups.NumGroups
            ' Name and type must both match, so a group of another type with the same name is
            ' ignored.
            If (WkspGroups(i).GroupName = CSGToAdd) And (WkspGroups(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize) Then
                ' Found it

                Dim SelectedPipeIndices() As Integer = Graph.GetSelectedPipeTags()

                For j = 0 To SelectedPipeIndices.Length - 1
                    For iIndex = 1 To PipeObj.Length - 1
                        If PipeObj(iIndex).Number = SelectedPipeIndices(j) Then
                            SelectedPipeIndices(j) = iIndex
                            Exit For
                        End If
                    Next
                Next

                Dim NewCSGPipeTuple As New List(Of Tuple(Of Integer, Integer, Integer))
                Dim NumPipeNotSizeable As Integer = 0

                For j = 0 To SelectedPipeIndices.Length - 1
                    ' Pipes with OptimizeFlag 1 are counted as not sizeable and left out of both
                    ' the table and the change.
                    If PipeObj(SelectedPipeIndices(j)).OptimizeFlag = 1 Then
                        NumPipeNotSizeable += 1
                    Else
                        ' OldCSGIndex stays -1 when the pipe is in no common size group; otherwise
                        ' it is the first such group whose PipeIndex list holds the pipe's index.
                        Dim OldCSGIndex As Integer = -1
                        'Find old group index
                        For k = 1 To WkspGroups.NumGroups
                            If WkspGroups(k).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                                For m = 1 To WkspGroups(k).NumPipes
                                    If WkspGroups(k).PipeIndex(m) = SelectedPipeIndices(j) Then
                                        OldCSGIndex = k
                                        Exit For
                                    End If
                                Next m
                                If OldCSGIndex > 0 Then Exit For
                            End If
                        Next k

                        ' Each tuple holds the pipe index, its old group index and the target
                        ' group index i, in the order SetCSGOnSinglePipe takes them.
                        NewCSGPipeTuple.Add(New Tuple(Of Integer, Integer, Integer)(SelectedPipeIndices(j), OldCSGIndex, i))
                    End If
                Next j

                'Setup InfoForm to provide a summary of info change
                '               Pipe Number | Old CSG | New CSG
                '               1           | string  |   (new CSG name)

                Dim OutHeadArray(3) As String
                OutHeadArray(1) = "Pipe Number"
                OutHeadArray(2) = "Old Group"
                OutHeadArray(3) = "New Group"
                ' Row and column 0 stay unused, as in the header array. For example, four selected
                ' pipes with one flag 1 pipe give a row bound of 3, matching the three tuples
                ' written to rows 1 to 3.
                Dim OutArray(SelectedPipeIndices.Length - NumPipeNotSizeable, 3) As String

                For j = 0 To NewCSGPipeTuple.Count - 1
                    OutArray(j + 1, 1) = PipeObj(NewCSGPipeTuple(j).Item1).Number
                    OutArray(j + 1, 2) = If(NewCSGPipeTuple(j).Item2 > 0, WkspGroups(NewCSGPipeTuple(j).Item2).GroupName, "Not in group")
                    ' GetLength(1) - 1 is 3, so the last column holds the target group's name.
                    OutArray(j + 1, OutArray.GetLength(1) - 1) = WkspGroups(NewCSGPipeTuple(j).Item3).GroupName
                Next j

                Dim FORMInfo As New InfoForm

                With FORMInfo

                    .LBL_Question.Text = "Confirm changes to Common Size Groups?" & vbCrLf & vbCrLf &
                        "Note: Completing this change will cause any output results to be cleared."

                    .LBL_Header.Text = "The following changes will be made to Common Size Groups:"
                    .ShowOKCancelAsListViewWithArrays(OutHeadArray, OutHeadArray.Length - 1, OutArray, OutArray.GetLength(0) - 1, True, True)
                    .ShowDialog()

                End With

                If FORMInfo.DialogResult = System.Windows.Forms.DialogResult.OK Then

                    ' The link colour mode is captured before the moves and passed to
                    ' ShowLinkPipesInColor afterwards so the workspace redraws link colours in the
                    ' same mode.
                    Dim TempWorkspacePipeLinkColorMode As Integer = WorkspacePipeLinkColorMode
                    For Each Pipetuple In NewCSGPipeTuple
                        SetCSGOnSinglePipe(Pipetuple.Item1, Pipetuple.Item2, Pipetuple.Item3)
                    Next Pipetuple

                    ShowLinkPipesInColor(TempWorkspacePipeLinkColorMode, False)

                    FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceCSGsChanged)

                    Return DialogResult.OK
                Else
                    Return DialogResult.Cancel
                End If

            End If

        Next i

        ' Reached only when no common size group has the requested name.
        Return DialogResult.Cancel

    End Function

    ''' <summary>
    ''' Creates a common size group from a name the user enters, registers it in the active
    ''' scenario, and then asks which selected pipes to add; cancelling that step deletes the group
    ''' again.
    ''' </summary>
    Friend Sub AddNewCSGFromWorkspace(ByVal o As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        ' In EXE_Mode, run-time errors in this routine are passed over and execution continues
        ' with the next statement.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim GrpAdded As Boolean
        Dim NewGroupName As String
        Dim NewGroupType As CGroup.grouptypeEnum

        ' The name prompt repeats until AddGroup accepts a name; cancelling the prompt leaves the
        ' routine with nothing created.
        Do
            Dim FORMName As New NameForm

            With FORMName

                .Text = "New Common Size Group"
                .LBL_Header.Text = "New Common Size Group Name"
                If Not WkspGroups Is Nothing Then
                    Dim i As Integer
                    ' The suggested name is "Group" followed by the smallest N from 1 that
                    ' GroupMasterRegistry does not report as a common size group name (a result
                    ' below 1 means not found).
                    For i = 1 To Int32.MaxValue ' Single name to be ensured to be an original group name
                        If GroupMasterRegistry.GetGroupNameIndex("Group" & i.ToString, CGroup.grouptypeEnum.grouptypeCommonSize) < 1 Then
                            Exit For
                        End If
                    Next
                    .TXT_Name.Text = "Group" & i.ToString
                Else
                    .TXT_Name.Text = "Group1"
                End If

                If .ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                NewGroupName = .TXT_Name.Text.Trim

            End With

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            NewGroupType = CGroup.grouptypeEnum.grouptypeCommonSize

            'Native Workspace Change (no undo expected)
            GrpAdded = WkspGroups.AddGroup(NewGroupName, NewGroupType, True)
            ' AddGroup returns False for a name already in use, so the user is told and the prompt
            ' is shown again.
            If GrpAdded = False Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ShowMessage("That group name already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                Exit Do
            End If

        Loop

        If GrpAdded Then
            ' The group just added is the last one, so WkspGroups(NumGroups) is it; its BuildData
            ' creates the matching group in the active scenario from this scenario onward.
            ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewGroupName, NewGroupType, True)

            Dim Temp_BarItem As New DevExpress.XtraBars.Bar
            Temp_BarItem.Text = NewGroupName
            ' If the user cancels the membership dialog, links are rebuilt and the empty group is
            ' deleted from both the workspace and the scenario, so nothing new is left behind.
            If AddPipesToCSGFromWorkspace(Temp_BarItem, e) = System.Windows.Forms.DialogResult.Cancel Then
                ResetLinksFromCustomSizeGroups()
                WkspGroups.DeleteGroup(NewGroupName, CGroup.grouptypeEnum.grouptypeCommonSize)
                ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(NewGroupName, CGroup.grouptypeEnum.grouptypeCommonSize, True, True)
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Friend Sub SelectCommonSizeGroupFromWorkspace(ByVal o As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Dim BtnItem As RENVEVIABarButtonItem = e.Item
        ' The clicked button's UserData is passed on as the group to select on the workspace.
        SelectCSGOnWorkspace(BtnItem.UserData)

    End Sub

    ''' <summary>
    ''' Moves one pipe from group iOldGrp to iNewGrp (a value of 0 or less means no group) in the
    ''' workspace and in the active scenario's group of the same name and type, then repairs links
    ''' and child scenarios. DDCRecursion marks a call made for a dependent design case pipe, which
    ''' skips the flag change, the link clearing and any further recursion.
    ''' </summary>
    Friend Sub SetCSGOnSinglePipe(ByVal iPipe As Integer,
                                         ByVal iOldGrp As Integer,
                                         ByVal iNewGrp As Integer,
                                         Optional ByVal DDCRecursion As Boolean = False,
                                         Optional ByVal PutDDCsOnUndoStack As Boolean = False)

        'If special code to make a case DDC, eliminate team option now
        If (iNewGrp > 0) AndAlso ((PipeObj(iPipe).OptimizeFlag = 2) _
            Or (PipeObj(iPipe).OptimizeFlag = 0) _
            Or (PipeObj(iPipe).OptimizeFlag = 3)) _
            AndAlso (Not DDCRecursion) Then
            ' Joining a group moves a pipe whose OptimizeFlag is 0, 2 or 3 to 5, a sized state, so
            ' it can take part in the group's links, which need a flag of 4 or more.
            PipeObj(iPipe).OptimizeFlag = 5
        End If

        If iOldGrp > 0 Then
            WkspGroups(iOldGrp).RemovePipe(PipeObj(iPipe).Number, False)
            Dim OldGroupScenarioIndex As Integer = -1
            OldGroupScenarioIndex = ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(WkspGroups(iOldGrp).GroupName, WkspGroups(iOldGrp).GroupType)
            ' A scenario group index of 0 or less means the active scenario has no such group, so
            ' only the workspace group changes.
            If OldGroupScenarioIndex > 0 Then
                ScenarioMgr.ActiveScenario.ScenarioGroup(OldGroupScenarioIndex).RemovePipe(PipeObj(iPipe).Number, False)
            End If
        End If

        If iNewGrp > 0 Then
            WkspGroups(iNewGrp).AddPipe(PipeObj(iPipe).Number)
            Dim NewGroupScenarioIndex As Integer = -1
            NewGroupScenarioIndex = ScenarioMgr.ActiveScenario.GetScenarioGroupIndex(WkspGroups(iNewGrp).GroupName, WkspGroups(iNewGrp).GroupType)
            If NewGroupScenarioIndex > 0 Then
                ScenarioMgr.ActiveScenario.ScenarioGroup(NewGroupScenarioIndex).AddPipe(PipeObj(iPipe).Number)
            End If
        Else
            ' Leaving every group clears the link here as well, even when automated sizing is off
            ' and ResetLinksFromCustomSizeGroups returns early.
            If Not DDCRecursion Then
                PipeObj(iPipe).LinkData = 0
            End If
        End If

        ' Each dependent design case pipe whose parent tag is this pipe's Number gets the same
        ' move through a recursive call with DDCRecursion set, so the recursion goes only one
        ' level deep.
        If Not DDCRecursion Then
            'DDC only case

            For Each DependentDesCasePipeIndex As Integer In GetDependentDesignCasePipeIndicesWithParentPipeTag(PipeObj(iPipe).Number)
                SetCSGOnSinglePipe(DependentDesCasePipeIndex, iOldGrp, iNewGrp, True)
                ' An undo action is recorded for each dependent pipe only when requested and when
                ' the group actually changes.
                If PutDDCsOnUndoStack = True And (iOldGrp <> iNewGrp) Then
                    UndoRedoManager.AddAction_CSGMCGSetting(SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes,
                    PipeObj(DependentDesCasePipeIndex).Number, CGroup.grouptypeEnum.grouptypeGeneral, iOldGrp, iNewGrp, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                End If
            Next
        End If

        ' Links are repaired only after both groups' membership has changed, so the refreshed
        ' index lists already show the move.
        ResetLinksFromCustomSizeGroups(True, iPipe, iOldGrp, iNewGrp, False)

        ' The same move is passed on to child scenarios, and the model is then marked as needing
        ' to be saved.
        UpdateChildScenarioGroups(CGroup.grouptypeEnum.grouptypeCommonSize, objtypesEnum.objtypePipe, PipeObj(iPipe).Number, iOldGrp, iNewGrp)
        FORMSizingPanel.SetModelSaveFlag()

    End Sub

#End Region

End Module
