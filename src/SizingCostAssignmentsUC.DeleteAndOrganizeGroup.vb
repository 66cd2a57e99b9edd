' Handles deleting size and cost groups from the assignments grid and the menu actions on group
' columns: sort, color and select. DeleteGroup branches on ActiveSizeCostObjType. Pipes use common
' size groups with one grid column each. Pumps and control valves use maximum cost groups, each
' spread over a material, an installation and a maintenance column. Every delete asks for
' confirmation, clears memberships read from the grid's radio buttons, deletes the groups from
' WkspGroups and the active scenario, then rebuilds the grid and sets the model save flag. The
' menu handlers read the header text under MouseRow/MouseCol and share the sort state that
' SetSortColsViaMenuItem updates before refilling the grid.
Imports C1.Win.C1FlexGrid

Partial Friend Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' GroupName is either one group's name or the literal menu text "Delete All", which selects
    ''' the bulk path in each branch. Answering No at any prompt exits before the grid is rebuilt,
    ''' so nothing changes.
    ''' </summary>
    Private Sub DeleteGroup(ByVal GroupName As String)
        ' Despite its name, this value is used as the first grid row in the loops over .Rows, so
        ' rows before index 3 are never read as object rows.
        Dim startGroupCol As Integer = 3
        Dim JctNum As Integer
        Dim PipeNum As Integer
        Dim GroupNum As Integer
        Dim NumGroups As Integer
        Dim msg As String
        Dim result As DialogResult
        Select Case ActiveSizeCostObjType 'Gui EditType
            Case sizecostTypeEnum.sizecostPipes
                ' The count of common size groups sets how many contiguous grid columns, starting
                ' at grdcolStartGroupNames, are treated as group columns.
                NumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                If GroupName = "Delete All" Then
                    msg = "Are you sure you want to delete all common size groups?"
                    result = COMMON.ShowMessage(msg, MessageBoxButtons.YesNo,
                                         MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                    If result = DialogResult.No Then Exit Sub
                    With GRD_SizeCostAssignments 'Gui MSHGRD_PipeFilters
                        ' All group names are collected before any deletion, because the later
                        ' loop deletes by name rather than by the grid's group numbers. Filling
                        ' starts at index 1, so index 0 stays unused.
                        Dim GroupName_Renamed(NumGroups) As String
                        Dim ColCounter As Integer = 0
                        ' Each group column's ColData holds the group's index into WkspGroups. For
                        ' example, with grdcolStartGroupNames = 5 and NumGroups = 3, columns 5, 6
                        ' and 7 fill names 1, 2 and 3.
                        For j = grdcolStartGroupNames To grdcolStartGroupNames + NumGroups - 1
                            GroupNum = CInt(.ColData(j))
                            ColCounter = ColCounter + 1
                            GroupName_Renamed(ColCounter) = WkspGroups(GroupNum).GroupName
                        Next
                        ' Each row's RowData holds the pipe's index into PipeObj.
                        For i = startGroupCol To .Rows - 1
                            PipeNum = CInt(.RowData(i))
                            For j = grdcolStartGroupNames To grdcolStartGroupNames + NumGroups - 1
                                GroupNum = CInt(.ColData(j))
                                ' A radio state of 1 marks the pipe's group. Exit For means only
                                ' the first checked group column in a row is acted on.
                                If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, i, j) = 1 Then
                                    WkspGroups(GroupNum).RemovePipe(PipeObj(PipeNum).Number, False)
                                    Exit For
                                End If
                            Next j
                        Next i
                        ' Link reset runs after all pipes have been removed from their groups and
                        ' before the groups themselves are deleted.
                        ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
                        For GroupNum = 1 To NumGroups
                            ' Each group is removed both from the workspace group list and through
                            ' the active scenario, so both stay consistent.
                            WkspGroups.DeleteGroup(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeCommonSize)
                            ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeCommonSize, True, True)
                        Next
                    End With
                    ' Sorting by one group, or by all groups while excluding ungrouped pipes,
                    ' refers to groups that no longer exist. Either case falls back to the
                    ' not-in-group sort and clears the sorted group and column.
                    If sortType = sortTypeEnum.sortTypeSingleGroup Then
                        sortType = sortTypeEnum.sortTypeNotInGroup
                        sortedGroup = ""
                        SortColumn = -1
                    ElseIf sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup Then
                        sortType = sortTypeEnum.sortTypeNotInGroup
                        sortedGroup = ""
                        SortColumn = -1
                    End If
                Else
                    'if we are deleting a single CSG...
                    Dim sb As New System.Text.StringBuilder
                    ' With more than one scenario, the prompt adds a warning about recreating a
                    ' group with the same name.
                    If ScenarioMgr.NumScenarios = 1 Then
                        sb.Append("Are you sure you want to delete the common size group '").Append(GroupName).AppendLine("'?")
                    Else
                        sb.AppendLine("If you delete a common size group when it is used in other scenarios, it may not be possible to recreate a group with the same name.")
                        sb.AppendLine()
                        sb.Append("Are you sure you want to delete the common size group '").Append(GroupName).AppendLine("'?")
                    End If
                    result = COMMON.ShowMessage(sb, MessageBoxButtons.YesNo,
                                               MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                    If result = DialogResult.No Then Exit Sub
                    With GRD_SizeCostAssignments 'Gui MSHGRD_PipeFilters
                        Dim ColumnNumberForGroup As Integer
                        ' The group's column is found by its header text in row 2. The text may
                        ' carry a four-space prefix, which the menu handlers below strip when that
                        ' column is the current sort column.
                        For i = grdcolStartGroupNames To grdcolStartGroupNames + NumGroups - 1
                            If (.TextMatrix(2, i) = GroupName) Or (.TextMatrix(2, i) = "    " & GroupName) Then
                                ColumnNumberForGroup = i
                                GroupNum = CType(.ColData(i), Integer)
                                Exit For
                            End If
                        Next

                        ' Only the one located column is checked per row, so no Exit For is needed
                        ' here.
                        For i = startGroupCol To .Rows - 1
                            PipeNum = CInt(.RowData(i))
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, i, ColumnNumberForGroup) = 1 Then
                                WkspGroups(GroupNum).RemovePipe(PipeObj(PipeNum).Number, False)
                            End If
                        Next i
                        ResetLinksFromCustomSizeGroups(False, -1, -1, -1, False)
                        WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeCommonSize)
                        ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeCommonSize, True, True)
                        ' A single-group sort is reset only when its column is at or to the right
                        ' of the deleted one, because removing that column changes or removes the
                        ' sorted position. The reset falls back to an ascending number sort.
                        If sortType = sortTypeEnum.sortTypeSingleGroup Then
                            If SortColumn >= ColumnNumberForGroup Then
                                sortType = sortTypeEnum.sortTypeNumber
                                sortedGroup = ""
                                SortColumn = -1
                                SortAscending = True
                            End If
                        End If
                    End With
                End If
            ' Pumps and control valves share this branch. The count comes from their material
            ' group type, and that count is also used for the installation and maintenance blocks.
            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                    NumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                Else
                    NumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                End If
                If GroupName = "Delete All" Then
                    msg = "Are you sure you want to delete all maximum cost groups?"
                    result = COMMON.ShowMessage(msg, MessageBoxButtons.YesNo,
                                         MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                    If result = DialogResult.No Then Exit Sub
                    With GRD_SizeCostAssignments 'Gui MSHGRD_PipeFilters
                        ' Delete All sets all three cost group assignments of every junction row
                        ' to "None" without reading the radio buttons.
                        For i = startGroupCol To .Rows - 1
                            JctNum = CInt(.RowData(i))
                            JctObj(JctNum).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")
                            JctObj(JctNum).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")
                            JctObj(JctNum).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")
                        Next i
                        Dim GroupName_Renamed(NumGroups + 1) As String
                        Dim ColCounter As Integer = 0
                        ' Material group columns begin one past grdcolMaterialStart. Their ColData
                        ' gives the WkspGroups index used to capture each name before deletion.
                        For j = grdcolMaterialStart + 1 To grdcolMaterialStart + NumGroups
                            ColCounter = ColCounter + 1
                            GroupNum = CInt(.ColData(j))
                            GroupName_Renamed(ColCounter) = WkspGroups(GroupNum).GroupName
                        Next
                        ' Each name is deleted under all three group types for the active object
                        ' type, in both the workspace and the active scenario.
                        For GroupNum = 1 To NumGroups
                            Select Case ActiveSizeCostObjType
                                Case sizecostTypeEnum.sizecostPumps
                                    WkspGroups.DeleteGroup(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                    WkspGroups.DeleteGroup(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                    WkspGroups.DeleteGroup(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                    ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, True, True)
                                    ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, True, True)
                                    ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, True, True)
                                Case sizecostTypeEnum.sizecostCVs
                                    WkspGroups.DeleteGroup(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                    WkspGroups.DeleteGroup(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                    WkspGroups.DeleteGroup(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                    ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, True, True)
                                    ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, True, True)
                                    ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName_Renamed(GroupNum), CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, True, True)
                            End Select
                        Next

                    End With
                Else
                    'if we are deleting a single Maximum cost group...
                    Dim sb As New System.Text.StringBuilder
                    ' As with common size groups, the prompt carries an extra warning when more
                    ' than one scenario exists.
                    If ScenarioMgr.NumScenarios = 1 Then
                        sb.Append("Are you sure you want to delete the maximum cost group '").Append(GroupName).AppendLine("'?")
                    Else
                        sb.AppendLine("If you delete a maximum cost group when it is used in other scenarios, it may not be possible to recreate it.")
                        sb.AppendLine()
                        sb.Append("Are you sure you want to delete the maximum cost group '").Append(GroupName).AppendLine("'?")
                    End If
                    result = COMMON.ShowMessage(sb, MessageBoxButtons.YesNo,
                                               MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                    If result = DialogResult.No Then Exit Sub
                    With GRD_SizeCostAssignments 'Gui MSHGRD_PipeFilters
                        Dim ColumnNumberForGroupMaterial As Integer
                        Dim ColumnNumberForGroupInstallation As Integer
                        Dim ColumnNumberForGroupMaintenance As Integer
                        ' The scan starts at grdcolMaterialStart itself, and the GroupNum > 0 test
                        ' skips columns whose ColData holds no group index.
                        For i = grdcolMaterialStart To grdcolMaterialStart + NumGroups
                            GroupNum = CInt(.ColData(i))
                            If GroupNum > 0 Then
                                If WkspGroups(GroupNum).GroupName = GroupName Then
                                    ColumnNumberForGroupMaterial = i
                                    ' Each cost block spans NumGroups + 1 columns, so a group's
                                    ' installation and maintenance columns sit at fixed offsets
                                    ' from its material column. For example, with NumGroups = 2
                                    ' and the material column at 6, installation is at 9 and
                                    ' maintenance at 12.
                                    ColumnNumberForGroupInstallation = i + NumGroups + 1
                                    ColumnNumberForGroupMaintenance = ColumnNumberForGroupInstallation + NumGroups + 1
                                    Exit For
                                End If
                            End If
                        Next i
                        For i = startGroupCol To .Rows - 1
                            JctNum = CInt(.RowData(i))
                            ' The group index is always read from the material column, so all
                            ' three membership checks below test the same WkspGroups entry.
                            GroupNum = CInt(.ColData(ColumnNumberForGroupMaterial))
                            ' Each checked cost column resets only that cost type's assignment to
                            ' "None". Membership is removed only if IsJctInGroup reports the
                            ' junction is still in the group, so a second or third checked column
                            ' does not remove it twice.
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, i, ColumnNumberForGroupMaterial) = 1 Then
                                JctObj(JctNum).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, "None")
                                If WkspGroups(GroupNum).IsJctInGroup(JctObj(JctNum).Number) Then WkspGroups(GroupNum).RemoveJct(JctObj(JctNum).Number, False)
                            End If
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, i, ColumnNumberForGroupInstallation) = 1 Then
                                JctObj(JctNum).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, "None")
                                If WkspGroups(GroupNum).IsJctInGroup(JctObj(JctNum).Number) Then WkspGroups(GroupNum).RemoveJct(JctObj(JctNum).Number, False)
                            End If
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, i, ColumnNumberForGroupMaintenance) = 1 Then
                                JctObj(JctNum).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, "None")
                                If WkspGroups(GroupNum).IsJctInGroup(JctObj(JctNum).Number) Then WkspGroups(GroupNum).RemoveJct(JctObj(JctNum).Number, False)
                            End If
                        Next i
                        ' After memberships are cleared, the group is deleted under all three cost
                        ' types for the active object type.
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPumps
                                WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                                WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                                WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                                ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, True, True)
                                ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, True, True)
                                ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, True, True)
                            Case sizecostTypeEnum.sizecostCVs
                                WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                                WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                                WkspGroups.DeleteGroup(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                                ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, True, True)
                                ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, True, True)
                                ScenarioMgr.ActiveScenario.DeleteGroupStartAtThisSceanrio(GroupName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, True, True)
                        End Select
                    End With
                End If
        End Select
        ' Reached only on confirmed deletes; rebuilding the grid drops the deleted columns, and
        ' the save flag marks the model as changed.
        SetupSizeCostGrid(ActiveSizeCostObjType)
        FORMSizingPanel.SetModelSaveFlag()
    End Sub

    ''' <summary>
    ''' The clicked item's text becomes the group name, so an item labelled "Delete All" triggers
    ''' the bulk delete.
    ''' </summary>
    Private Sub mDeleteGroup_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mDeleteGroup.DropDownItemClicked
        DeleteGroup(e.ClickedItem.Text)
    End Sub

    ''' <summary>
    ''' The split button's arrow opens the same group list as a normal click.
    ''' </summary>
    Private Sub BTN_DeleteGroup_ArrowButtonClick(sender As Object, e As EventArgs) Handles BTN_DeleteGroup.ArrowButtonClick
        BTN_DeleteGroup_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' GroupNameListUse must be set to Delete before the list is rebuilt and shown, so the shared
    ''' group-name menu knows what a pick means.
    ''' </summary>
    Private Sub BTN_DeleteGroup_Click(sender As Object, e As EventArgs) Handles BTN_DeleteGroup.Click
        GroupNameListUse = groupNameListUseType.Delete
        UpdateGroupNameMenuList()
        ShowCSGButtonMenu(Me.BTN_DeleteGroup)
    End Sub

    ''' <summary>
    ''' Acts only when the context menu was opened on a single group header. The delete is handed to
    ''' mGroupNameList_ItemClicked with no event arguments, and both flags are cleared afterward so
    ''' the next grid click is processed normally.
    ''' </summary>
    Private Sub mDeleteGroup_Click(sender As Object, e As EventArgs) Handles mDeleteGroup.Click
        If groupEditMenuIsSingleCSG = False Then Exit Sub
        GroupNameListUse = groupNameListUseType.Delete
        mGroupNameList_ItemClicked(Me, Nothing)
        groupEditMenuIsSingleCSG = False
        ignoreNextGridClick = False
    End Sub

    Private Sub mOrganizeGroup_Click(sender As Object, e As EventArgs) Handles mOrganizeGroup.Click
        If groupEditMenuIsSingleCSG = False Then Exit Sub
        ' The header text under the mouse is used as the group name.
        Dim menuString As String = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
        If SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup Then
            ' When this column is the current single-group sort column, its header carries four
            ' leading characters that are stripped here. Substring(0) in the other case returns
            ' the text unchanged.
            menuString = menuString.Substring(4)
        Else
            menuString = menuString.Substring(0)
        End If
        SetSortColsViaMenuItem(menuString)
        groupEditMenuIsSingleCSG = False
        ignoreNextGridClick = False
    End Sub

    Private Sub mOrganizeGroup_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mOrganizeGroup.DropDownItemClicked
        ' Matches the clicked text against the dropdown items, then passes that text on as the
        ' sort choice.
        For ItemCounter As Integer = 0 To mOrganizeGroup.DropDownItems.Count - 1
            If e.ClickedItem.Text = mOrganizeGroup.DropDownItems(ItemCounter).Text Then
                SetSortColsViaMenuItem(mOrganizeGroup.DropDownItems(ItemCounter).Text)
                Exit For
            End If

        Next
        ' Cleared so the next click on the grid is handled again.
        ignoreNextGridClick = False
    End Sub


    Private Sub mColorGroup_Click(sender As Object, e As EventArgs) Handles mColorGroup.Click
        If groupEditMenuIsSingleCSG = False Then Exit Sub
        ' Uses the same header-text extraction as mOrganizeGroup_Click, including stripping the
        ' sort-column prefix.
        Dim menuString As String = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
        If SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup Then
            menuString = menuString.Substring(4)
        Else
            menuString = menuString.Substring(0)
        End If
        ' A result of 0 or less means no group with that name was found, so nothing is colored.
        Dim CommonSizeGroupIndex As Integer = GetCommonSizeGroupIndex(menuString)
        If CommonSizeGroupIndex > 0 Then
            Dim TempVar As Integer = 0
            ' ShowLinkPipesInColor is always called with 0 first and then with the chosen group
            ' index. FORMWorkspace is then made the active form so the coloring can be seen.
            ShowLinkPipesInColor(TempVar, False)
            ShowLinkPipesInColor(CommonSizeGroupIndex, False)
            FORMMDI.SetActiveForm(FORMWorkspace)
        End If
        groupEditMenuIsSingleCSG = False
        ignoreNextGridClick = False
    End Sub

    Private Sub mColorGroup_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mColorGroup.DropDownItemClicked
        Dim CommonSizeGroupIndex As Integer

        ' "All" uses -1 in place of a group index, after the same preceding call with 0.
        If e.ClickedItem.Text = "All" Then
            Dim TempVar As Integer = 0
            ShowLinkPipesInColor(TempVar, False)
            TempVar = -1
            ShowLinkPipesInColor(TempVar, False)
            FORMMDI.SetActiveForm(FORMWorkspace)
            ignoreNextGridClick = False
            Exit Sub
        End If

        ' Only a clicked text that matches a dropdown item is looked up as a group name.
        For NumCounter As Integer = 0 To mColorGroup.DropDownItems.Count - 1
            If e.ClickedItem.Text = mColorGroup.DropDownItems(NumCounter).Text Then
                CommonSizeGroupIndex = GetCommonSizeGroupIndex(e.ClickedItem.Text)
                If CommonSizeGroupIndex > 0 Then
                    Dim TempVar As Integer = 0
                    ShowLinkPipesInColor(TempVar, False)
                    ShowLinkPipesInColor(CommonSizeGroupIndex, False)
                    FORMMDI.SetActiveForm(FORMWorkspace)
                End If
                Exit For
            End If
        Next
        ignoreNextGridClick = False
    End Sub

    Private Sub mSelectGroup_Click(sender As Object, e As EventArgs) Handles mSelectGroup.Click
        If groupEditMenuIsSingleCSG = False Then Exit Sub
        ' The header is read and stripped as in the other single-group menu handlers before
        ' lookup.
        Dim menuString = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
        If SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup Then
            menuString = menuString.Substring(4)
        Else
            menuString = menuString.Substring(0)
        End If
        Dim CommonSizeGroupIndex As Integer = GetCommonSizeGroupIndex(menuString)
        If CommonSizeGroupIndex > 0 Then
            ' The group's members are selected on the workspace, which is then made the active
            ' form.
            SelectCSGOnWorkspace(CommonSizeGroupIndex)
            FORMMDI.SetActiveForm(FORMWorkspace)
        End If
        groupEditMenuIsSingleCSG = False
        ignoreNextGridClick = False
    End Sub

    Private Sub mSelectGroup_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mSelectGroup.DropDownItemClicked
        Dim CommonSizeGroupIndex As Integer

        If e.ClickedItem.Text = "All" Then
            ' "All" passes -1 in place of a group index.
            SelectCSGOnWorkspace(-1)
            FORMMDI.SetActiveForm(FORMWorkspace)
            ignoreNextGridClick = False
            Exit Sub
        End If

        ' The clicked text is looked up as a group name only after it matches a listed item.
        For NumCounter As Integer = 0 To mColorGroup.DropDownItems.Count - 1
            If e.ClickedItem.Text = mColorGroup.DropDownItems(NumCounter).Text Then
                CommonSizeGroupIndex = GetCommonSizeGroupIndex(e.ClickedItem.Text)
                If CommonSizeGroupIndex > 0 Then
                    SelectCSGOnWorkspace(CommonSizeGroupIndex)
                    FORMMDI.SetActiveForm(FORMWorkspace)
                End If
                Exit For
            End If
        Next
        ignoreNextGridClick = False
    End Sub

    ''' <summary>
    ''' Three fixed labels map directly to sort types, and any other text is treated as a group
    ''' header. The direction flips only when previousSortType already equals the chosen type. For
    ''' example, starting from sort type A, a first "Not in Group" pick sets ascending and stores A;
    ''' a second sets ascending again and stores NotInGroup; a third flips the direction.
    ''' </summary>
    Private Sub SetSortColsViaMenuItem(menuString As String)
        Select Case menuString
            Case "Common Size Groups"
                If previousSortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup Then
                    SortAscending = Not SortAscending
                Else
                    SortAscending = True
                End If
                previousSortType = sortType
                sortType = sortTypeEnum.sortTypeAllGroupsExcludeNotInGroup
            Case "Pipe Grouping"
                If previousSortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup Then
                    SortAscending = Not SortAscending
                Else
                    SortAscending = True
                End If
                previousSortType = sortType
                sortType = sortTypeEnum.sortTypeAllGroupsIncludeNotInGroup
            Case "Not in Group"
                If previousSortType = sortTypeEnum.sortTypeNotInGroup Then
                    SortAscending = Not SortAscending
                Else
                    SortAscending = True
                End If
                previousSortType = sortType
                sortType = sortTypeEnum.sortTypeNotInGroup
            Case Else
                With GRD_SizeCostAssignments 'Gui MSHGRD_PipeFilters
                    ' Group headers are searched from grdcolStartGroupNames to the last column, in
                    ' plain or four-space-prefixed form. If no header matches, the sort state is
                    ' left as it was.
                    For ColCounter As Integer = grdcolStartGroupNames To .Cols - 1
                        If (.TextMatrix(2, ColCounter) = menuString) Or (.TextMatrix(2, ColCounter) = "    " & menuString) Then
                            ' Repeating a single-group sort on the same column reverses its
                            ' direction, and any other column starts ascending.
                            If previousSortType = sortTypeEnum.sortTypeSingleGroup And previousSortColumn = ColCounter Then
                                SortAscending = Not SortAscending
                            Else
                                SortAscending = True
                            End If
                            previousSortType = sortType
                            sortType = sortTypeEnum.sortTypeSingleGroup
                            ' The old SortColumn is saved before being overwritten, so the next
                            ' pick can detect a repeat.
                            previousSortColumn = SortColumn
                            SortColumn = ColCounter
                            sortedGroup = menuString
                            Exit For
                        End If
                    Next
                End With
        End Select

        ' Every sort except single-group clears the column and group name, while still remembering
        ' the previous column.
        If sortType <> sortTypeEnum.sortTypeSingleGroup Then
            previousSortColumn = SortColumn
            SortColumn = -1
            sortedGroup = ""
        End If

        ' The grid is refilled so the new sort order takes effect.
        FillCostGridObjects(True)
    End Sub


    ''' <summary>
    ''' Returns True at the first selected row at or after row 3, and False when none is selected or
    ''' the grid has no rows past row 2. GridSelectionArray must have an entry for every grid row.
    ''' </summary>
    Private Function RowsAreSelected() As Boolean
        Dim startGroupCol As Integer = 3
        Dim i As Integer
        RowsAreSelected = False

        With GRD_SizeCostAssignments 'Gui MSHGRD_PipeFilters
            For i = startGroupCol To .Rows - 1
                If GridSelectionArray(i) = True Then
                    RowsAreSelected = True
                    Exit For
                End If
            Next i
        End With
    End Function

    Private Sub ClearAllSelections_DEAD()
    End Sub

    Private Sub BTN_SizeAndCostOptions_Click(sender As Object, e As EventArgs) Handles BTN_SizeAndCostOptions.Click
        SetupEditSizeCostMenus()
        ' The options menu is rebuilt first, then shown just below the button by offsetting it by
        ' the button's height. The sender must be a Button for the cast to succeed.
        mEditSizeCostOptions.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub
End Class
