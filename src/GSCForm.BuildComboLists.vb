' Builds the sorted lists of junction types and leaf workspace groups that can carry goals or
' variables, and turns them into pipe-separated combo strings for the goals and variables grids.
' SetupSortedObjects has to run before any builder, because the builders read the sorted index
' arrays, counts and name lists it fills. The BeforeEdit handlers use those same lists to decide
' which goal cells may be edited. GetFirstJctIndexOfType acts as a resumable scan whose ByRef
' cursor BuildComboListGoalTags drives. The differential helpers show or hide the second-object
' columns 10 and 11 by scanning column 2 of the goals grid.
#Region "Imports"

Imports System.Math

#End Region

Partial Friend Class GSCForm
	Inherits System.Windows.Forms.Form

#Region "Variable Declarations - All forms part that follow must repeat all but userbuttons variables"

    'Variables and goals

#End Region

    ''' <summary>
    ''' Fills the pipe and junction sorted index arrays, then the group and junction-type name
    ''' lists. The name lists are 1-based with slot 0 unused, so sizing an array to NumGroups or 29
    ''' leaves room for every candidate.
    ''' </summary>
    Private Sub SetupSortedObjects()
        CommonSort.SortedObjects(COMPDATA.objtypesEnum.objtypeJct, CommonSort.sortsetEnum.sortsetTagRegistry, NumJctIndices, JctIndicesSorted, 0)
        CommonSort.SortedObjects(COMPDATA.objtypesEnum.objtypePipe, CommonSort.sortsetEnum.sortsetTagRegistry, NumPipeIndices, PipeIndicesSorted, 0)

        Dim GrpNum As Integer
        Dim SortedJctType, GroupType As Integer

        ' The group lists and their counts are only reset inside this block, so they are rebuilt
        ' only when the workspace has groups.
        If WkspGroups.NumGroups > 0 Then
            ' Range goals
            NumValidGroupMaxMinGoals = 0
            ReDim GroupsSortedValidMaxMinGoals(WkspGroups.NumGroups)
            ReDim GroupSortedMaxMinGoalTypes(WkspGroups.NumGroups)
            For GrpNum = 1 To WkspGroups.NumGroups
                ' Only leaf groups qualify; a group that contains subgroups is skipped for both
                ' range and sum goals.
                If WkspGroups(GrpNum).NumSubGroups > 0 Then Continue For

                ' Check if pipe type
                If WkspGroups(GrpNum).NumPipes > 0 And WkspGroups(GrpNum).NumJcts > 0 Then Continue For

                ' Mixed groups were already excluded above. A pipe-only group gets type code 0. A
                ' junction-only group keeps the type from GetGroupType, and only when that type is
                ' positive. Example: a group with 3 pipes and no junctions is added with type 0,
                ' while a group with 2 pipes and 4 junctions is left out here but still counted as
                ' a sum group below.
                If WkspGroups(GrpNum).NumPipes > 0 Then
                    NumValidGroupMaxMinGoals = NumValidGroupMaxMinGoals + 1
                    GroupsSortedValidMaxMinGoals(NumValidGroupMaxMinGoals) = WkspGroups(GrpNum).GroupName
                    GroupSortedMaxMinGoalTypes(NumValidGroupMaxMinGoals) = 0

                ElseIf WkspGroups(GrpNum).NumJcts > 0 Then
                    GroupType = GetGroupType(GrpNum, True)
                    If GroupType > 0 Then
                        NumValidGroupMaxMinGoals = NumValidGroupMaxMinGoals + 1
                        GroupsSortedValidMaxMinGoals(NumValidGroupMaxMinGoals) = WkspGroups(GrpNum).GroupName
                        GroupSortedMaxMinGoalTypes(NumValidGroupMaxMinGoals) = GroupType
                    End If
                End If
            Next

            ' Sorts the names and moves each paired type code with its name, so
            ' GroupSortedMaxMinGoalTypes(i) still belongs to GroupsSortedValidMaxMinGoals(i).
            ' Lists of 0 or 1 entries need no sort.
            If NumValidGroupMaxMinGoals > 1 Then Sort_String_Array_With_LongData(GroupsSortedValidMaxMinGoals, GroupSortedMaxMinGoalTypes, NumValidGroupMaxMinGoals)

            ' Sum goals
            NumValidGroupSumGoals = 0
            ReDim GroupsSortedValidSumGoals(WkspGroups.NumGroups)
            For GrpNum = 1 To WkspGroups.NumGroups
                If WkspGroups(GrpNum).NumSubGroups > 0 Then Continue For
                ' Sum goals accept any non-empty leaf group, mixed ones included.
                If WkspGroups(GrpNum).NumPipes > 0 Or WkspGroups(GrpNum).NumJcts > 0 Then
                    NumValidGroupSumGoals = NumValidGroupSumGoals + 1
                    GroupsSortedValidSumGoals(NumValidGroupSumGoals) = WkspGroups(GrpNum).GroupName
                End If
            Next
            If NumValidGroupSumGoals > 1 Then Sort_String_Array(GroupsSortedValidSumGoals, NumValidGroupSumGoals)
        End If

        ' Variables
        NumJctTypesSortedValidVariables = 0
        ' Type codes 1 to 29 are tested in turn. A type is listed when the app allows it, at least
        ' one sorted junction has that type, and the type has variables (max index >= 0). Exit For
        ' stops at the first matching junction, so each type name appears at most once. Example:
        ' junctions of types 3 and 7 that both have variables give two names.
        ReDim JctTypesSortedValidVariables(29)
        For GroupType = 1 To 29
            If IsJctTypeValidForApp(GroupType) Then
                For SortedJctType = 1 To NumJctIndices
                    Dim JctIndex = JctIndicesSorted(SortedJctType)
                    Dim JctType = GetSortedJctType(JctIndex)
                    If GetGSCVarMaxIndex(JctType) >= 0 And JctType = GroupType Then
                        NumJctTypesSortedValidVariables = NumJctTypesSortedValidVariables + 1
                        JctTypesSortedValidVariables(NumJctTypesSortedValidVariables) = JunctionTypeText(GroupType)
                        Exit For
                    End If
                Next
            End If
        Next
        If NumJctTypesSortedValidVariables > 0 Then
            ' Trims the array to the count, then sorts by display text, so the final order is
            ' alphabetical rather than by type code.
            ReDim Preserve JctTypesSortedValidVariables(NumJctTypesSortedValidVariables)
            Sort_String_Array(JctTypesSortedValidVariables, NumJctTypesSortedValidVariables)
        End If

        ' Goals
        NumJctTypesSortedValidGoals = 0
        ' Same scan as above, but a type qualifies when it has goals rather than variables.
        ReDim JctTypesSortedValidGoals(29)
        For GroupType = 1 To 29
            If IsJctTypeValidForApp(GroupType) Then
                For SortedJctType = 1 To NumJctIndices
                    Dim JctIndex = JctIndicesSorted(SortedJctType)
                    Dim JctType = GetSortedJctType(JctIndex)
                    If GetGSCGoalMaxIndex(JctType) >= 0 And JctType = GroupType Then
                        NumJctTypesSortedValidGoals = NumJctTypesSortedValidGoals + 1
                        JctTypesSortedValidGoals(NumJctTypesSortedValidGoals) = JunctionTypeText(GroupType)
                        Exit For
                    End If
                Next
            End If
        Next
        If NumJctTypesSortedValidGoals > 0 Then
            ReDim Preserve JctTypesSortedValidGoals(NumJctTypesSortedValidGoals)
            Sort_String_Array(JctTypesSortedValidGoals, NumJctTypesSortedValidGoals)
        End If

    End Sub


#Region "GridCode"


    ''' <summary>
    ''' Resizes columns 2 through 13 to fit the edited contents, with 20 as the extra-space argument
    ''' of AutoSizeCols.
    ''' </summary>
    Private Sub GRD_Goals_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Goals.AfterEdit

        With GRD_Goals
            .AutoSizeCols(2, 13, 20)
        End With

    End Sub

    ''' <summary>
    ''' Cancels edits that do not apply to the row. Nothing is blocked while LoadFlag is set or on
    ''' the header row. Cells holding "NA" are never editable.
    ''' </summary>
    Private Sub GRD_Goals_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Goals.BeforeEdit
        Dim ObjTypeGrid, JctType As Integer
        Dim ObjTag As String
        Dim GrpName As String

        If LoadFlag Then Exit Sub

        With GRD_Goals

            If eventArgs.Row = 0 Then Exit Sub
            If .TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
                eventArgs.Cancel = True
                Exit Sub
            End If

            Select Case eventArgs.Col
                ' Columns 9 and 11 are the object #1 and object #2 location cells. Column 3 names
                ' the object kind and column 4 the goal parameter text. A location may be picked
                ' only when that parameter distinguishes inlet from outlet for the object's type
                ' code.
                Case 9, 11 ' Object Location
                    ObjTag = .TextMatrix(eventArgs.Row, 3) 'Object Type
                    If ObjTag = GroupMaxMinConstant Then
                        ' For a range group the type code comes from the group name in column 8. A
                        ' name that is not in the range list gives -1.
                        ObjTypeGrid = GetGroupSortedObjTypeFromName(CStr(.TextMatrix(eventArgs.Row, 8)))
                        JctType = Optimization.GetGSCGoalIndexFromText(ObjTypeGrid, CStr(.TextMatrix(eventArgs.Row, 4)))
                        If GetGSCGoalInOutType(ObjTypeGrid, JctType) Then 'In or Out
                            'Use standard dropdown list
                            'Do nothing here
                        Else
                            ' Throw away this command
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                    ElseIf ObjTag = GroupSumConstant Then
                        eventArgs.Cancel = True
                        Exit Sub
                    ElseIf ObjTag = PipeConstant Then
                        JctType = Optimization.GetGSCGoalIndexFromText(0, CStr(.TextMatrix(eventArgs.Row, 4)))
                        If GetGSCGoalInOutType(0, JctType) Then 'In or Out
                            'Use standard dropdown list
                            'Do nothing here
                        Else
                            ' Throw away this command
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                    Else
                        ' Any other kind in column 3 is a junction type name, which is converted
                        ' to its type code.
                        GrpName = .TextMatrix(eventArgs.Row, 3)
                        ObjTypeGrid = COMPDATA.GetJctTypeFromName(GrpName)
                        JctType = Optimization.GetGSCGoalIndexFromText(ObjTypeGrid, CStr(.TextMatrix(eventArgs.Row, 4)))
                        If GetGSCGoalInOutType(ObjTypeGrid, JctType) Then 'In or Out
                            'Use standard dropdown list
                            'Do nothing here
                        Else
                            ' Throw away this command
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                    End If

                ' The operator cell is editable only on group max/min rows; every other kind is
                ' cancelled.
                Case 5 ' Operator
                    ' Only allow when Max or Min
                    With GRD_Goals
                        ObjTag = .TextMatrix(eventArgs.Row, 3)
                        If ObjTag = GroupMaxMinConstant Then
                            Exit Sub
                        Else
                            eventArgs.Cancel = True
                        End If
                    End With
                ' All other columns pass through without restriction here.
                Case Else

            End Select

        End With

    End Sub

    Private Sub GRD_Goals_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Goals.ComboCloseUp
    End Sub

    ''' <summary>
    ''' Scans JctIndicesSorted from position StartingIndex and returns the position (not the
    ''' junction index) of the first junction of JctType, or 0 when none is found. Positive entries
    ''' are checked in JctObj. Negative entries are checked in JctTagRegister only when
    ''' ForceExistenceInScenario is False. Zero entries are skipped. StartingIndex is advanced for
    ''' the next call.
    ''' </summary>
    Private Function GetFirstJctIndexOfType(ByRef JctType As Integer, ByRef ForceExistenceInScenario As Boolean, Optional ByRef StartingIndex As Integer = 1) As Integer
        Dim JctIndex As Integer
        Dim SortedJctIndex, ReturnIndex As Integer

        ReturnIndex = 0
        For SortedJctIndex = StartingIndex To NumJctIndices
            JctIndex = JctIndicesSorted(SortedJctIndex)
            If JctIndex > 0 Then
                If JctObj(JctIndex).JctType = JctType Then
                    ReturnIndex = SortedJctIndex
                    Exit For
                End If
            ElseIf JctIndex < 0 And Not ForceExistenceInScenario Then
                ' A negative entry refers to JctTagRegister at its absolute value minus one,
                ' because that register is zero-based.
                JctIndex = Abs(JctIndex)
                If JctTagRegister(JctIndex - 1).ObjJctType = JctType Then
                    ReturnIndex = SortedJctIndex
                    Exit For
                End If
            End If
        Next

        GetFirstJctIndexOfType = ReturnIndex
        ' Example with NumJctIndices = 5 and matches at positions 2 and 5: the first call returns
        ' 2 and sets the cursor to 3, and the second returns 5 and sets it to 0. If no match is
        ' found, ReturnIndex is 0 and the cursor becomes 1, so callers must stop on a 0 return as
        ' well as on a 0 cursor.
        If ReturnIndex < NumJctIndices Then
            StartingIndex = ReturnIndex + 1
        Else
            StartingIndex = 0
        End If
    End Function

    ''' <summary>
    ''' Resizes variables columns 2 through 8 after an edit.
    ''' </summary>
    Private Sub GRD_Variables_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Variables.AfterEdit

        With GRD_Variables
            .AutoSizeCols(2, 8, 20)
        End With

    End Sub

    ''' <summary>
    ''' The variables grid locks only "NA" cells. The header row and edits during loading are left
    ''' alone.
    ''' </summary>
    Private Sub GRD_Variables_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Variables.BeforeEdit

        If LoadFlag Then Exit Sub

        If eventArgs.Row = 0 Then Exit Sub

        With GRD_Variables
            If .TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
                eventArgs.Cancel = True
                Exit Sub
            End If

        End With

    End Sub

    ''' <summary>
    ''' Builds an object name-and-number combo string from the sorted arrays. An optional
    ''' NullConstant entry comes first, the object whose sorted tag equals SkipObjectTag is left
    ''' out, and junctions are filtered to JctType unless it is 0. Entries fill slots 1 to
    ''' ArrayStartIndex. Any other object type leaves the result Nothing.
    ''' </summary>
    Private Function BuildComboListVariables(ByRef ObjType As COMPDATA.objtypesEnum, Optional ByRef JctType As Integer = 0, Optional ByRef SkipObjectTag As Integer = 0, Optional ByRef AddInitialNull As Boolean = False) As String
        Dim ArrayStartIndex, ListEntryCounter As Integer
        Dim JctIndicesForCombo(), PipeIndicesForCombo() As String
        Dim JctIndex, PipeIndex As Integer

        ArrayStartIndex = 0
        ListEntryCounter = 1
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                ' NumPipeIndices + 1 slots hold the optional null entry plus every pipe. Example:
                ' 4 pipes with a null entry and one skipped tag give the null entry and 3 names,
                ' so ArrayStartIndex ends at 4.
                ReDim PipeIndicesForCombo(NumPipeIndices + 1)
                If AddInitialNull Then
                    ArrayStartIndex = ArrayStartIndex + 1
                    PipeIndicesForCombo(1) = NullConstant
                End If
                For Each PipeIndex In PipeIndicesSorted
                    ' Zero entries in the sorted array do not refer to an object and are skipped.
                    If PipeIndex <> 0 Then
                        If CommonSort.GetSortedObjTag(COMPDATA.objtypesEnum.objtypePipe, PipeIndex) <> SkipObjectTag Then
                            ArrayStartIndex = ArrayStartIndex + 1
                            PipeIndicesForCombo(ArrayStartIndex) = CommonSort.GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, PipeIndex, NumPipeIndices, PipeIndicesSorted)
                        End If
                    End If
                Next
                ReDim Preserve PipeIndicesForCombo(ArrayStartIndex)
                BuildComboListVariables = CommonControls.BuildFlexComboString(PipeIndicesForCombo, 1, ArrayStartIndex)
            Case COMPDATA.objtypesEnum.objtypeJct
                ReDim JctIndicesForCombo(NumJctIndices + 1)
                If AddInitialNull Then
                    ArrayStartIndex = ArrayStartIndex + 1
                    JctIndicesForCombo(1) = NullConstant
                End If
                For Each JctIndex In JctIndicesSorted
                    If JctIndex <> 0 Then
                        If CommonSort.GetSortedObjTag(COMPDATA.objtypesEnum.objtypeJct, JctIndex) <> SkipObjectTag Then
                            ' JctType 0 acts as a wildcard that accepts every junction type.
                            If CommonSort.GetSortedJctType(JctIndex) = JctType Or JctType = 0 Then
                                ArrayStartIndex = ArrayStartIndex + 1
                                JctIndicesForCombo(ArrayStartIndex) = CommonSort.GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, JctIndex, NumJctIndices, JctIndicesSorted)
                            End If
                        End If
                    End If
                Next
                ReDim Preserve JctIndicesForCombo(ArrayStartIndex)
                BuildComboListVariables = CommonControls.BuildFlexComboString(JctIndicesForCombo, 1, ArrayStartIndex)
        End Select

    End Function

    ''' <summary>
    ''' Builds the tag combo for the goal ID column. Pipes list every sorted pipe with no filter.
    ''' Junctions list every sorted position whose type matches, registry entries included. Groups
    ''' use the range list when JctType &gt;= 0 and the sum list when it is negative. An empty group
    ''' list leaves the result Nothing.
    ''' </summary>
    Private Function BuildComboListGoalTags(ByRef ObjType As COMPDATA.objtypesEnum, Optional ByRef JctType As Integer = 0) As String
        Dim JctIndicesForCombo() As String
        Dim PipeIndicesForCombo() As String
        Dim JctIndex, ListEntryCounter, StartingIndex As Integer

        ReDim PipeIndicesForCombo(NumPipeIndices)

        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                For JctIndex = 1 To NumPipeIndices
                    PipeIndicesForCombo(JctIndex) = CommonSort.GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypePipe, PipeIndicesSorted(JctIndex), NumPipeIndices, PipeIndicesSorted)
                Next
                BuildComboListGoalTags = CommonControls.BuildFlexComboString(PipeIndicesForCombo, 1, NumPipeIndices)
            Case COMPDATA.objtypesEnum.objtypeJct
                ListEntryCounter = 0
                StartingIndex = 1
                ReDim JctIndicesForCombo(NumJctIndices)
                ' Each pass resumes from the cursor that GetFirstJctIndexOfType updated. The loop
                ' ends on a 0 return (no further match) or a 0 cursor (the match was the last
                ' position).
                Do
                    JctIndex = GetFirstJctIndexOfType(JctType, False, StartingIndex)
                    If JctIndex > 0 Then
                        ListEntryCounter = ListEntryCounter + 1
                        ' JctIndex holds a position in the sorted array, so it is dereferenced
                        ' through JctIndicesSorted before the label is built.
                        JctIndicesForCombo(ListEntryCounter) = CommonSort.GetObjNameAndNumber(COMPDATA.objtypesEnum.objtypeJct, JctIndicesSorted(JctIndex), NumJctIndices, JctIndicesSorted)
                    End If
                Loop Until JctIndex = 0 Or StartingIndex = 0
                ReDim Preserve JctIndicesForCombo(ListEntryCounter)
                BuildComboListGoalTags = CommonControls.BuildFlexComboString(JctIndicesForCombo, 1, ListEntryCounter)
            Case COMPDATA.objtypesEnum.objtypeGroup
                If JctType >= 0 Then
                    If NumValidGroupMaxMinGoals > 0 Then
                        BuildComboListGoalTags = CommonControls.BuildFlexComboString(GroupsSortedValidMaxMinGoals, 1, NumValidGroupMaxMinGoals)
                    End If
                Else
                    If NumValidGroupSumGoals > 0 Then
                        BuildComboListGoalTags = CommonControls.BuildFlexComboString(GroupsSortedValidSumGoals, 1, NumValidGroupSumGoals)
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' Lists the variable names the app allows for the object's type in catalogue order, without
    ''' sorting. Pipes use type code 0 for the range and validity test. The array is 0-based, so
    ''' entries run from 0 to ListEntryCounter - 1.
    ''' </summary>
    Private Function BuildComboListVariableParameters(ByRef ObjType As COMPDATA.objtypesEnum, Optional ByRef JctType As Integer = 0) As String
        Dim MaxVarNumObjType, ListEntryCounter As Integer
        Dim VarNameIndex As Integer
        Dim VarNames() As String


        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                MaxVarNumObjType = GetGSCVarMaxIndex(0)
                If MaxVarNumObjType >= 0 Then
                    ListEntryCounter = 0
                    ReDim VarNames(MaxVarNumObjType + 1)
                    For VarNameIndex = 0 To MaxVarNumObjType
                        If IsValidVariableForApp(0, VarNameIndex) Then
                            VarNames(ListEntryCounter) = GetGSCVarText(JctType, VarNameIndex)
                            ListEntryCounter = ListEntryCounter + 1
                        End If
                    Next

                    BuildComboListVariableParameters = CommonControls.BuildFlexComboString(VarNames, 0, ListEntryCounter - 1)
                End If
            Case COMPDATA.objtypesEnum.objtypeJct
                MaxVarNumObjType = GetGSCVarMaxIndex(JctType)
                If MaxVarNumObjType >= 0 Then
                    ListEntryCounter = 0
                    ReDim VarNames(MaxVarNumObjType + 1)
                    For VarNameIndex = 0 To MaxVarNumObjType
                        If IsValidVariableForApp(JctType, VarNameIndex) Then
                            VarNames(ListEntryCounter) = GetGSCVarText(JctType, VarNameIndex)
                            ListEntryCounter = ListEntryCounter + 1
                        End If
                    Next

                    BuildComboListVariableParameters = CommonControls.BuildFlexComboString(VarNames, 0, ListEntryCounter - 1)
                End If

        End Select

    End Function

    ''' <summary>
    ''' Lists the allowed goal parameter names, 1-based and sorted alphabetically. Pipes and groups
    ''' with type 0 use catalogue 0, and junctions and groups with a positive type use JctType.
    ''' Everything else, such as a group passed a negative type as sum groups are in
    ''' BuildComboListGoalTags, uses catalogue -1. Example: a pipe-only range group (type 0) gets
    ''' the pipe parameter list.
    ''' </summary>
    Private Function BuildComboListGoalParameters(ByRef ObjType As COMPDATA.objtypesEnum, Optional ByRef JctType As Integer = 0) As String
        Dim MaxParamNumObjType, ListEntryCounter As Integer
        Dim ParamNameIndex As Integer
        Dim ParamNames() As String

        If ObjType = COMPDATA.objtypesEnum.objtypePipe Or (ObjType = COMPDATA.objtypesEnum.objtypeGroup And JctType = 0) Then
            MaxParamNumObjType = GetGSCGoalMaxIndex(0)
            If MaxParamNumObjType >= 0 Then
                ListEntryCounter = 0
                ReDim ParamNames(MaxParamNumObjType + 1)
                For ParamNameIndex = 0 To MaxParamNumObjType
                    If IsValidGoalForApp_Arrow(0, ParamNameIndex) Then
                        ListEntryCounter = ListEntryCounter + 1
                        ParamNames(ListEntryCounter) = GetGSCGoalText(0, ParamNameIndex)
                    End If
                Next
                CommonSort.Sort_String_Array(ParamNames, ListEntryCounter)
                BuildComboListGoalParameters = CommonControls.BuildFlexComboString(ParamNames, 1, ListEntryCounter)
            End If
        ElseIf ObjType = COMPDATA.objtypesEnum.objtypeJct Or (ObjType = COMPDATA.objtypesEnum.objtypeGroup And JctType > 0) Then
            MaxParamNumObjType = GetGSCGoalMaxIndex(JctType)
            If MaxParamNumObjType >= 0 Then
                ListEntryCounter = 0
                ReDim ParamNames(MaxParamNumObjType + 1)
                For ParamNameIndex = 0 To MaxParamNumObjType
                    If IsValidGoalForApp_Arrow(JctType, ParamNameIndex) Then
                        ListEntryCounter = ListEntryCounter + 1
                        ParamNames(ListEntryCounter) = GetGSCGoalText(JctType, ParamNameIndex)
                    End If
                Next
                CommonSort.Sort_String_Array(ParamNames, ListEntryCounter)
                BuildComboListGoalParameters = CommonControls.BuildFlexComboString(ParamNames, 1, ListEntryCounter)
            End If
        Else
            MaxParamNumObjType = GetGSCGoalMaxIndex(-1)
            If MaxParamNumObjType >= 0 Then
                ListEntryCounter = 0
                ReDim ParamNames(MaxParamNumObjType + 1)
                For ParamNameIndex = 0 To MaxParamNumObjType
                    If IsValidGoalForApp_Arrow(-1, ParamNameIndex) Then
                        ListEntryCounter = ListEntryCounter + 1
                        ParamNames(ListEntryCounter) = GetGSCGoalText(-1, ParamNameIndex)
                    End If
                Next
                CommonSort.Sort_String_Array(ParamNames, ListEntryCounter)
                BuildComboListGoalParameters = CommonControls.BuildFlexComboString(ParamNames, 1, ListEntryCounter)
            End If
        End If

    End Function

    Private Sub GRD_Variables_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Variables.ComboCloseUp

    End Sub

    ''' <summary>
    ''' Writes the running row number into column 0 of every data row, so the numbering stays 1 to
    ''' Rows - 1 in row order.
    ''' </summary>
    Private Sub ResetGridIndices(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim RowIndex As Integer

        With Grid1
            For RowIndex = 1 To .Rows - 1
                .TextMatrix(RowIndex, 0) = ToSTR(RowIndex)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns the Inlet/Outlet pair when the parameter has an in/out distinction, and otherwise
    ''' "NA", which GRD_Goals_BeforeEdit then treats as a locked cell.
    ''' </summary>
    Private Function BuildComboListGoalInOut(ByRef JctType As Integer, ByRef ParamType As Integer) As String
        If GetGSCGoalInOutType(JctType, ParamType) Then 'In or Out
            BuildComboListGoalInOut = InletConstant & "|" & OutletConstant
        Else
            BuildComboListGoalInOut = "NA"
        End If

    End Function

    ''' <summary>
    ''' GoalType 2 offers only the group kinds that currently have at least one valid group, joined
    ''' by "|", and gives an empty string when neither has any. Any other goal type offers the pipe
    ''' kind followed by each junction type name that has goals, in sorted order.
    ''' </summary>
    Private Function BuildComboListGoalObjects(ByRef GoalType As Integer) As String
        Dim TagIndex As Integer
        Dim FirstTime As Boolean

        BuildComboListGoalObjects = ""
        FirstTime = True

        Select Case GoalType
            Case 2
                If NumValidGroupMaxMinGoals > 0 Then
                    If Not FirstTime Then BuildComboListGoalObjects = BuildComboListGoalObjects & "|"
                    BuildComboListGoalObjects = BuildComboListGoalObjects & GroupMaxMinConstant
                    FirstTime = False
                End If
                If NumValidGroupSumGoals > 0 Then
                    If Not FirstTime Then BuildComboListGoalObjects = BuildComboListGoalObjects & "|"
                    BuildComboListGoalObjects = BuildComboListGoalObjects & GroupSumConstant
                    FirstTime = False
                End If
            Case Else
                If Not FirstTime Then BuildComboListGoalObjects = BuildComboListGoalObjects & "|"
                BuildComboListGoalObjects = BuildComboListGoalObjects & PipeConstant
                FirstTime = False
                For TagIndex = 1 To NumJctTypesSortedValidGoals
                    If Not FirstTime Then BuildComboListGoalObjects = BuildComboListGoalObjects & "|"
                    BuildComboListGoalObjects = BuildComboListGoalObjects & JctTypesSortedValidGoals(TagIndex)
                    FirstTime = False
                Next
        End Select
    End Function

    ''' <summary>
    ''' Linear search of the range-goal group names that returns the paired type code. It returns -1
    ''' when the name is absent, which includes every sum-only group.
    ''' </summary>
    Private Function GetGroupSortedObjTypeFromName(ByRef GroupName As String) As Integer
        Dim GroupIndex As Integer

        GetGroupSortedObjTypeFromName = -1
        For GroupIndex = 1 To NumValidGroupMaxMinGoals
            If GroupsSortedValidMaxMinGoals(GroupIndex) = GroupName Then
                GetGroupSortedObjTypeFromName = GroupSortedMaxMinGoalTypes(GroupIndex)
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Chooses the type code by the same rules as BuildComboListGoalParameters, so units match the
    ''' parameter list. The -1 branch does not pass IsDifferential and so uses its default.
    ''' </summary>
    Private Function BuildComboListGoalUnits(ByRef ObjType As COMPDATA.objtypesEnum, ByRef JctType As Integer, ByRef ParamType As Integer, Optional ByRef IsDifferential As Boolean = False) As String
        Dim UnitsType As Integer

        If ObjType = COMPDATA.objtypesEnum.objtypePipe Or (ObjType = COMPDATA.objtypesEnum.objtypeGroup And JctType = 0) Then
            UnitsType = Optimization.GetGSCGoalUnitType(0, ParamType, IsDifferential)
            BuildComboListGoalUnits = UNITS.GetGridComboUnitString(UnitsType)
        ElseIf ObjType = COMPDATA.objtypesEnum.objtypeJct Or (ObjType = COMPDATA.objtypesEnum.objtypeGroup And JctType > 0) Then
            UnitsType = Optimization.GetGSCGoalUnitType(JctType, ParamType, IsDifferential)
            BuildComboListGoalUnits = UNITS.GetGridComboUnitString(UnitsType)
        Else
            UnitsType = Optimization.GetGSCGoalUnitType(-1, ParamType)
            BuildComboListGoalUnits = UNITS.GetGridComboUnitString(UnitsType)
        End If

    End Function

    ''' <summary>
    ''' Stops at the first goal row whose column 2 holds DifferentialConstant.
    ''' </summary>
    Private Function AnyDifferentialUsed() As Boolean
        Dim RowIndex As Integer

        AnyDifferentialUsed = False
        With GRD_Goals
            For RowIndex = 1 To .Rows - 1
                If .TextMatrix(RowIndex, 2) = DifferentialConstant Then
                    AnyDifferentialUsed = True
                    Exit For
                End If
            Next
        End With

    End Function

    ''' <summary>
    ''' With any differential goal, columns 8 and 9 are labelled as object #1 and columns 10 and 11
    ''' are shown for the second object. Otherwise those two columns are hidden and the labels drop
    ''' the "#1".
    ''' </summary>
    Private Sub ShowHideDifferentialGoalColumns()
        With GRD_Goals
            If AnyDifferentialUsed() Then
                .TextMatrix(0, 8) = "Object" & vbCrLf & "#1 ID"
                .TextMatrix(0, 9) = "Object #1" & vbCrLf & "Location"

                .ColHidden(10) = False
                .ColHidden(11) = False
            Else
                .TextMatrix(0, 8) = "Object" & vbCrLf & "ID"
                .TextMatrix(0, 9) = "Object" & vbCrLf & "Location"

                .ColHidden(10) = True
                .ColHidden(11) = True
            End If
        End With
    End Sub


#End Region


End Class
