' Manages user-defined groups in the sizing/cost assignment grid. Pipes use common size groups;
' pumps and control valves use maximum cost groups, made as a material, installation and
' maintenance group that share one name. A shared context menu, mGroupNameList, is rebuilt from
' the workspace groups of the active type, and its click handler acts on GroupNameListUse to
' rename, delete or move. Adding and renaming go through a NameForm dialog that asks again while
' the name is taken, then carry the change into the active scenario, the grid header row and the
' sort state. Moving reads the checked radio cell in a row as the current group and the chosen
' column's ColData as the target, records undo actions per object, and batches status updates
' through StatusUpdateQueued.
Partial Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl


#Region " code to manage the group name list"

    'updates the group menu availabe for remane and move
    Private Sub UpdateGroupNameMenuList()

        Dim NumGroups As Integer
        Dim GrpNum As Integer
        Dim GrpType As CGroup.grouptypeEnum

        ' The group type decides which workspace groups are listed. Pumps and control valves list
        ' only their material groups, because AddNewGroup gives the installation and maintenance
        ' groups the same name as the material group.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                GrpType = CGroup.grouptypeEnum.grouptypeCommonSize
            Case sizecostTypeEnum.sizecostPumps
                GrpType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
            Case sizecostTypeEnum.sizecostCVs
                GrpType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
        End Select

        ' The list is rebuilt from scratch each time, walking WkspGroups from 1 to NumGroups. Each
        ' item's Name is set to the group name so the click handler can read it back from
        ' ClickedItem.Name.
        With mGroupNameList
            .Items.Clear()
            'add the group names
            For GrpNum = 1 To WkspGroups.NumGroups
                If WkspGroups(GrpNum).GroupType = GrpType Then
                    .Items.Add(WkspGroups(GrpNum).GroupName)
                    .Items(.Items.Count - 1).Name = WkspGroups(GrpNum).GroupName
                End If
            Next
            ' Rename gets only the group names. Delete appends a "-" item and "Delete All". MoveTo
            ' appends a separator and "Not in Group", and that item's Name is later passed as the
            ' target group to MoveSelectedObjToNewGroup.
            Select Case GroupNameListUse
                Case groupNameListUseType.Delete
                    .Items.Add("-")
                    .Items.Add("Delete All")
                    .Items(.Items.Count - 1).Name = "Delete All"
                Case groupNameListUseType.MoveTo
                    .Items.Add(New System.Windows.Forms.ToolStripSeparator)
                    .Items.Add("Not in Group")
                    .Items(.Items.Count - 1).Name = "Not in Group"
            End Select
        End With
        FORMSizingPanel.CheckForEnableUndo()
    End Sub

    ''' <summary>
    ''' The picture acts exactly like BTN_EditGrouping. The button is passed as sender, so the
    ''' shared handler sees the button rather than the picture.
    ''' </summary>
    Private Sub PIC_EditGrouping_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_EditGrouping.Click
        'send to the code that handles the button
        BTN_EditGrouping_Click(BTN_EditGrouping, New EventArgs)
    End Sub

    ''' <summary>
    ''' Handles a click on the shared group menu according to GroupNameListUse, which the opener
    ''' sets before calling UpdateGroupNameMenuList. mRenameGroup_Click also calls this directly
    ''' with e = Nothing. That works because in single-group mode the Rename branch reads the name
    ''' from the grid and never touches e.
    ''' </summary>
    Private Sub mGroupNameList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mGroupNameList.ItemClicked

        Dim SelGrpName As String

        Select Case GroupNameListUse

            Case groupNameListUseType.Rename
                ' groupEditMenuIsSingleCSG means the menu was opened on a single group's header
                ' cell, so the name comes from the grid cell under the mouse instead of the
                ' clicked item.
                If groupEditMenuIsSingleCSG Then
                    'rename this one
                    SelGrpName = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
                    ' When this column is the one sorted under single-group sorting, its header
                    ' carries a four-character prefix, the four spaces the rename code writes
                    ' back. Substring(4) removes it, so "    Group2" becomes "Group2"; otherwise
                    ' Substring(0) keeps the whole text.
                    SelGrpName = SelGrpName.Substring(If(SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0))
                Else
                    ' For group items Name equals the group name, as set in
                    ' UpdateGroupNameMenuList.
                    SelGrpName = e.ClickedItem.Name
                End If
                RenameCommonSizeOrMaxCostGroup(SelGrpName)

            Case groupNameListUseType.Delete
                'delete this one or delete all
                If groupEditMenuIsSingleCSG Then
                    'delete this one
                    SelGrpName = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
                    ' Same prefix handling as in the Rename branch.
                    SelGrpName = SelGrpName.Substring(If(SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0))
                Else
                    'delete this one or delete all
                    SelGrpName = e.ClickedItem.Text
                End If
                ' The clicked item's Text is used, so choosing "Delete All" passes that literal
                ' string to DeleteGroup. Afterwards the displayed number of design variables is
                ' refreshed.
                DeleteGroup(SelGrpName)
                UpdateDisplayedNumDesignVariables()

            Case groupNameListUseType.MoveTo
                ' The item's Name is the target. For "Not in Group" that is the literal text,
                ' which MoveSelectedObjToNewGroup matches against the grid's header row.
                MoveSelectedObjToNewGroup(e.ClickedItem.Name)
                GRD_SizeCostAssignments.Refresh()

        End Select

        ' Runs after every use so the place buttons follow the changed groups or membership. The
        ' flag cleared next is the one BTN_MoveSelected_Click sets before showing this menu.
        Call ShowHidePlaceButtons()
        ignoreNextGridClick = False

    End Sub


#End Region


#Region " code to add/edit/rename a group"

    ''' <summary>
    ''' Asks for a new group name of the type implied by LocalActiveSizeCostObjType and creates the
    ''' group in WkspGroups and in the active scenario. Returns False only when the dialog is
    ''' cancelled, otherwise True once a name was accepted. For pumps and control valves the
    ''' accepted name is also used for an installation group and a maintenance group.
    ''' </summary>
    Private Function AddNewGroup(ByRef LocalActiveSizeCostObjType As sizecostTypeEnum) As Boolean

        Dim Ret As Boolean
        Dim NewName As String
        Dim grptype As CGroup.grouptypeEnum
        Dim NumType1Groups As Integer
        Dim NumType2Groups As Integer
        Dim NumType3Groups As Integer

        ' In EXE_Mode, runtime errors inside this function are skipped and execution continues at
        ' the next statement.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Each pass builds a fresh dialog. The loop repeats only when AddGroup rejects the name,
        ' so the user is asked again until an unused name is entered or the dialog is cancelled.
        Do
            Dim NF As New NameForm
            With NF
                Select Case LocalActiveSizeCostObjType
                    Case sizecostTypeEnum.sizecostPipes
                        grptype = CGroup.grouptypeEnum.grouptypeCommonSize
                        .Text = "New Common Size Group"
                        .LBL_Header.Text = "New Common Size Group Name"
                    Case sizecostTypeEnum.sizecostPumps
                        grptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                        .Text = "New Pump Maximum Cost Group"
                        .LBL_Header.Text = "New Maximum Cost Group Name"
                    Case sizecostTypeEnum.sizecostCVs
                        grptype = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                        .Text = "New Control Valve Maximum Cost Group"
                        .LBL_Header.Text = "New Maximum Cost Group Name"
                End Select

                'set a default name
                If WkspGroups IsNot Nothing Then
                    Dim i As Integer
                    Dim tempName As String
                    i = 1
                    tempName = ("Group" & i.ToString)
                    Do While GroupMasterRegistry.GetGroupNameIndex(tempName, grptype) >= 1
                        i += 1
                        tempName = ("Group" & i.ToString)
                    Loop
                    .TXT_Name.Text = "Group" & i.ToString
                Else
                    .TXT_Name.Text = "Group1"
                End If
                ' Cancel disposes the dialog before leaving, because Exit Function skips the
                ' Dispose further down.
                If NF.ShowDialog() <> DialogResult.OK Then
                    NF.Dispose()
                    AddNewGroup = False
                    Exit Function
                End If
                NewName = .TXT_Name.Text.Trim
            End With
            NF.Dispose()

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            'add the group
            Ret = WkspGroups.AddGroup(NewName, grptype, True)
            ' AddGroup returns False for a name already used by this type. The cursor is reset
            ' before the warning, and Continue Do reopens the dialog with a newly computed
            ' default.
            If Not Ret Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ShowMessage("That group name already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Continue Do
            Else
                Exit Do
            End If
        Loop

        If Ret Then
            ' The scenario group is built from the BuildData of WkspGroups(NumGroups), the group
            ' with the highest index. Each scenario call therefore follows its own AddGroup
            ' directly; doing two AddGroup calls first would give the scenario the wrong group's
            ' data.
            ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewName, grptype, True)
            ' Pumps and control valves get matching installation and maintenance groups under the
            ' same name, each paired with its own scenario call in the same order as above.
            Select Case LocalActiveSizeCostObjType

                Case sizecostTypeEnum.sizecostPumps
                    grptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall
                    Ret = WkspGroups.AddGroup(NewName, grptype, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewName, grptype, True)

                    grptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
                    Ret = WkspGroups.AddGroup(NewName, grptype, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewName, grptype, True)

                Case sizecostTypeEnum.sizecostCVs
                    grptype = CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                    Ret = WkspGroups.AddGroup(NewName, grptype, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewName, grptype, True)

                    grptype = CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
                    Ret = WkspGroups.AddGroup(NewName, grptype, True)
                    ScenarioMgr.ActiveScenario.CreateNewGroupStartAtThisSceanrio(WkspGroups(WkspGroups.NumGroups).BuildData, NewName, grptype, True)

            End Select
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        AddNewGroup = True

    End Function

    ''' <summary>
    ''' Adds a group for the active object type. Only when one was created is the grid rebuilt so
    ''' the new group column appears, and the model marked as changed.
    ''' </summary>
    Private Sub AddNewGroupFromCommand()

        If AddNewGroup(ActiveSizeCostObjType) Then
            'show it in the grid
            SetupSizeCostGrid(ActiveSizeCostObjType)
            FORMSizingPanel.SetModelSaveFlag()
        End If
        ignoreNextGridClick = False
    End Sub

    Private Sub mEditGrouping_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrouping.ItemClicked

        Select Case e.ClickedItem.Name
            ' Only the mNewGroup item is handled here; groupEditMenuIsSingleCSG is then reset
            ' because a left click may have set it.
            Case mNewGroup.Name
                AddNewGroupFromCommand()
                'it gets set when left clicking and not cstield so reset it
                groupEditMenuIsSingleCSG = False
        End Select
        ignoreNextGridClick = False
    End Sub

    ''' <summary>
    ''' The button runs the same add. The place buttons and the design-variable count are refreshed
    ''' even when the dialog was cancelled.
    ''' </summary>
    Private Sub BTN_NewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NewGroup.Click
        AddNewGroupFromCommand()
        Call ShowHidePlaceButtons()
        UpdateDisplayedNumDesignVariables()


        ignoreNextGridClick = False
    End Sub

    ''' <summary>
    ''' Renames a group of the active type through NameForm, asking again while RenameGroup reports
    ''' a taken name. It then updates sortedGroup, the grid header row 2 and, for pumps and control
    ''' valves, the installation and maintenance groups of the same name. The Using block disposes
    ''' the dialog on each Exit Sub.
    ''' </summary>
    Private Sub RenameCommonSizeOrMaxCostGroup(ByVal OldName As String)
        Dim NewName As String
        Dim RetVal As Integer
        Dim NumGroups As Integer
        Dim RowNum As Integer
        Dim ColNum As Integer
        Dim grouptype As CGroup.grouptypeEnum

        Using NF As NameForm = New NameForm

        'setup the dialog
        With NF
            ' NumGroups is filled only for pipes, where it bounds the group-name columns scanned
            ' in the grid below.
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    grouptype = CGroup.grouptypeEnum.grouptypeCommonSize
                    NumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                Case sizecostTypeEnum.sizecostPumps
                    grouptype = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                Case sizecostTypeEnum.sizecostCVs
                    grouptype = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
            End Select

            ' The text box is reset to OldName, fully selected, on every pass, so after a rejected
            ' name the user starts again from the original.
            Do
                .Text = "Rename Group"
                .LBL_Header.Text = "New Group Name"
                With .TXT_Name
                    .Text = OldName
                    .SelectionStart = 0
                    .SelectionLength = OldName.Length
                End With

                'have to decide whether to update
                NF.ShowDialog(Me)
                ' Cancel leaves with nothing changed.
                If NF.DialogResult <> DialogResult.OK Then
                    Exit Sub
                End If
                NewName = .TXT_Name.Text.Trim

                'get the new name
                RetVal = WkspGroups.RenameGroup(OldName, NewName, grouptype)
                ' RetVal 1 means the new name is already used for this type, so the dialog is
                ' shown again. Any other value ends the loop and is judged below.
                If RetVal = 1 Then
                    'name exists
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    ShowMessage("That group name already exists. Please enter a new name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Else
                    Exit Do
                End If
            Loop

            ' 3 is the unchanged-name case and ends quietly. Other values above 1 show an error.
            ' Values of 1 never reach here, and lower values fall through as a successful rename.
            If RetVal = 3 Then
                'This happens when you didn't change the group name, so just do nothing
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub

            ElseIf RetVal > 1 Then
                'other error
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ShowMessage("Error renaming group.", MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            'may have to update sorting information
            If sortType = sortTypeEnum.sortTypeSingleGroup Then
                ' When single-group sorting is keyed on the renamed group, sortedGroup must take
                ' the new name to keep matching that group.
                If OldName = sortedGroup Then
                    sortedGroup = NewName
                End If
            End If

            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    'rename in the grid as well
                    With GRD_SizeCostAssignments
                        'row for group names is 2
                        For ColNum = grdcolStartGroupNames To (grdcolStartGroupNames + NumGroups - 1)
                            ' Pipe group columns run from grdcolStartGroupNames for NumGroups
                            ' columns. The sorted column's four-character prefix is removed for
                            ' the comparison and written back with the new name, so the sort
                            ' marker stays. The scan stops at the first match.
                            If .TextMatrix(2, ColNum).Substring(If(sortType = sortTypeEnum.sortTypeSingleGroup And SortColumn = ColNum, 4, 0)) = OldName Then
                                .TextMatrix(2, ColNum) = If(sortType = sortTypeEnum.sortTypeSingleGroup And SortColumn = ColNum, "    ", "") & NewName
                                .AutoSizeCol(ColNum)
                                Exit For
                            End If
                        Next
                    End With
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    'rename in the grid as well
                    With GRD_SizeCostAssignments
                        'row for group names is 2
                        For ColNum = grdcolMaterialStart To (.Cols - 1)
                            ' For pumps and control valves every column from grdcolMaterialStart
                            ' to the last is compared without removing any prefix. Each exact
                            ' match is renamed, so the material, installation and maintenance
                            ' headers with that name all change.
                            If .TextMatrix(2, ColNum) = OldName Then
                                .TextMatrix(2, ColNum) = NewName
                                .AutoSizeCol(ColNum)
                            End If
                        Next
                    End With
            End Select

            ' Only the material group was renamed in the dialog loop. The installation and
            ' maintenance groups with the same old name are renamed here.
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPumps
                    RetVal = WkspGroups.RenameGroup(OldName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                    RetVal = WkspGroups.RenameGroup(OldName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                Case sizecostTypeEnum.sizecostCVs
                    RetVal = WkspGroups.RenameGroup(OldName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                    RetVal = WkspGroups.RenameGroup(OldName, NewName, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
            End Select
            ' The sort icon is placed again after header texts and column widths changed.
            PlaceSortIcon(True)
            FORMSizingPanel.SetModelSaveFlag()
        End With
        End Using
    End Sub

    ''' <summary>
    ''' Renaming from the dropdown uses the item Text, which for group items equals the group name.
    ''' </summary>
    Private Sub mRenameGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mRenameGroup.DropDownItemClicked
        RenameCommonSizeOrMaxCostGroup(e.ClickedItem.Text)
        ignoreNextGridClick = False
    End Sub

    ''' <summary>
    ''' Acts only when the menu was opened on a single group header. It routes through
    ''' mGroupNameList_ItemClicked in Rename mode, which takes the name from the grid cell under the
    ''' mouse.
    ''' </summary>
    Private Sub mRenameGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mRenameGroup.Click
        If Not groupEditMenuIsSingleCSG Then Return
        GroupNameListUse = groupNameListUseType.Rename
        mGroupNameList_ItemClicked(Me, Nothing)
        groupEditMenuIsSingleCSG = False
        ignoreNextGridClick = False
    End Sub

    'moves the selected thing to a new group
    Private Sub MoveObjToNewGroup(ByRef ObjectIndex As Integer, ByRef SelRow As Integer, ByRef SelCol As Integer, ByVal PutOnUndoStack As Boolean)

        ' For one object's row, the checked radio cell gives the current group index (from
        ' ColData, -1 when none is checked) and SelCol gives the target (-1 for the individual or
        ' first column). Both go to SetCSGOnSinglePipe or SetMCGOnSingleJunction. An undo action
        ' is added only when PutOnUndoStack is set and the two differ.
        Dim idx As Integer
        Dim NewGrpIdxsingle As Integer
        Dim NewGrpIdxinstall As Integer
        Dim NewGrpIdxmaint As Integer
        Dim NumMaterialGrps As Integer
        Dim NumInstallGrps As Integer
        Dim NumMaintGrps As Integer
        Dim NewGrpIdxmaterial As Integer
        Dim NewGrpIdxinstallation As Integer
        Dim NewGrpIdxmaintenance As Integer

        With GRD_SizeCostAssignments
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    'we allow only one group to be present so...
                    'get the current selected group
                    NumMaterialGrps = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                    ' NewGrpIdxmaterial here receives the group the pipe is in now, read from the
                    ' checked radio cell. It stays -1 when no group column is checked.
                    NewGrpIdxmaterial = -1
                    For idx = grdcolStartGroupNames To (grdcolStartGroupNames + NumMaterialGrps - 1)
                        If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, idx) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                            NewGrpIdxmaterial = .ColData(idx)
                            Exit For
                        Else
                            NewGrpIdxmaterial = -1
                        End If
                    Next
                    'get new group index
                    If SelCol <> grdcolIndidual Then
                        ' The grdcolIndidual column maps to -1. Any other column's ColData holds
                        ' the index of that column's group.
                        NewGrpIdxsingle = .ColData(SelCol)
                    Else
                        NewGrpIdxsingle = -1
                    End If
                    ' Both the current and the target index are passed, and PutOnUndoStack is
                    ' passed through. The undo action below uses grouptypeGeneral for pipes.
                    SetCSGOnSinglePipe(ObjectIndex, NewGrpIdxmaterial, NewGrpIdxsingle, False, PutOnUndoStack)
                    ShowRowCostImages(sizecostTypeEnum.sizecostPipes, ObjectIndex, SelRow)
                    ' Choosing the column the pipe is already in records no undo action.
                    If PutOnUndoStack And (Not NewGrpIdxsingle = NewGrpIdxmaterial) Then
                        UndoRedoManager.AddAction_CSGMCGSetting(sizecostTypeEnum.sizecostPipes, PipeObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeGeneral, NewGrpIdxmaterial, NewGrpIdxsingle, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                    End If

                ' Pumps and control valves have three bands of radio columns. Each band starts
                ' with a column that maps to -1, followed by one column per group, so a band
                ' covers count+1 columns: a material start of 5 with 2 groups covers columns 5 to
                ' 7. Each band whose range contains SelCol is handled with its own group type and
                ' cost type.
                Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs

                    If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                        NumMaterialGrps = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                        NumInstallGrps = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                        NumMaintGrps = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                        NumMaterialGrps = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                        NumInstallGrps = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                        NumMaintGrps = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                    End If

                    'check all materials for mathcing row 
                    If SelCol >= grdcolMaterialStart And SelCol <= grdcolMaterialStart + NumMaterialGrps Then
                        ' The scan includes the band's first column. The first checked cell's
                        ' ColData becomes the current material group.
                        NewGrpIdxmaterial = -1
                        For idx = grdcolMaterialStart To grdcolMaterialStart + NumMaterialGrps
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, idx) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                NewGrpIdxmaterial = .ColData(idx)
                                Exit For
                            End If
                        Next
                        'get new group index
                        If SelCol <> grdcolMaterialStart Then
                            NewGrpIdxsingle = .ColData(SelCol)
                        Else
                            NewGrpIdxsingle = -1
                        End If
                        ' The If picks the pump or control valve material group type to match the
                        ' active object type.
                        SetMCGOnSingleJunction(ObjectIndex, NewGrpIdxmaterial, NewGrpIdxsingle, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial), optobjCostTypeEnum.optobjCostTypeMaterial, False, PutOnUndoStack)
                        'setting undo
                        If PutOnUndoStack And (Not NewGrpIdxmaterial = NewGrpIdxsingle) Then
                            ' The undo action is keyed by the junction's Number, not by
                            ' ObjectIndex, the same way pipes use PipeObj.Number.
                            If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                                UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial, NewGrpIdxmaterial, NewGrpIdxsingle, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                            Else
                                UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, NewGrpIdxmaterial, NewGrpIdxsingle, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                            End If

                        End If
                    End If

                    'check all installations for mathcing row 
                    If SelCol >= grdcolInstallationStart And SelCol <= grdcolInstallationStart + NumInstallGrps Then

                        ' Same pattern for the installation band, with the installation group and
                        ' cost type.
                        NewGrpIdxinstallation = -1
                        For idx = grdcolInstallationStart To (grdcolInstallationStart + NumInstallGrps)
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, idx) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                NewGrpIdxinstallation = .ColData(idx)
                                Exit For
                            End If
                        Next

                        'get new group index
                        If SelCol <> grdcolInstallationStart Then
                            NewGrpIdxsingle = .ColData(SelCol)
                        Else
                            NewGrpIdxsingle = -1
                        End If
                        SetMCGOnSingleJunction(ObjectIndex, NewGrpIdxinstallation, NewGrpIdxsingle, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall), optobjCostTypeEnum.optobjCostTypeInstallation, False, PutOnUndoStack)
                        'setting undo
                        If PutOnUndoStack And (Not NewGrpIdxinstallation = NewGrpIdxsingle) Then
                            If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                                UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall, NewGrpIdxinstallation, NewGrpIdxsingle, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                            Else
                                UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostCVInstall, NewGrpIdxinstallation, NewGrpIdxsingle, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                            End If

                        End If
                    End If


                    'check all maintenancetallations for mathcing row 
                    If SelCol >= grdcolMaintenanceStart And SelCol <= grdcolMaintenanceStart + NumMaintGrps Then

                        ' Same pattern for the maintenance band. This scan has no Exit For, so if
                        ' several cells were checked the last one would decide.
                        NewGrpIdxmaintenance = -1
                        For idx = grdcolMaintenanceStart To (grdcolMaintenanceStart + NumMaintGrps)
                            If CommonControls.GetGridRadioButtonState(GRD_SizeCostAssignments, SelRow, idx) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                NewGrpIdxmaintenance = .ColData(idx)
                            End If
                        Next

                        'get new group index
                        If SelCol <> grdcolMaintenanceStart Then
                            NewGrpIdxsingle = .ColData(SelCol)
                        Else
                            NewGrpIdxsingle = -1
                        End If
                        SetMCGOnSingleJunction(ObjectIndex, NewGrpIdxmaintenance, NewGrpIdxsingle, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint), optobjCostTypeEnum.optobjCostTypeMaintenance, False, PutOnUndoStack)
                        'setting undo
                        If PutOnUndoStack And (Not NewGrpIdxmaintenance = NewGrpIdxsingle) Then
                            If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                                UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint, NewGrpIdxmaintenance, NewGrpIdxsingle, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                            Else
                                UndoRedoManager.AddAction_CSGMCGSetting(ActiveSizeCostObjType, JctObj(ObjectIndex).Number, CGroup.grouptypeEnum.grouptypeMaxCostCVMaint, NewGrpIdxmaintenance, NewGrpIdxsingle, UndoRedoMgr.ActionSetTypeEnum.actionSetCSGSetting)
                            End If
                        End If
                    End If
                    If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPumps Then
                        ShowRowCostImages(sizecostTypeEnum.sizecostPumps, ObjectIndex, SelRow)
                    ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostCVs Then
                        ShowRowCostImages(sizecostTypeEnum.sizecostCVs, ObjectIndex, SelRow)
                    End If
            End Select
        End With

        ' Changing a pipe's common size group can change the sort order, so the sort is marked
        ' indeterminate. The sort icon is placed again for all types.
        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            SortingIndeterminate = True
        End If
        PlaceSortIcon(True)
        ' MoveSelectedObjToNewGroup sets StatusUpdateQueued for a batch, so SetOptControlStatus
        ' runs once at the end instead of once per object.
        If Not StatusUpdateQueued Then
            Call SetOptControlStatus()
        End If

        FORMSizingPanel.SetModelSaveFlag()

    End Sub

    ''' <summary>
    ''' Moves each selected pipe row to the group whose header in row 2 matches NewGroupName. Other
    ''' object types change nothing here but still get the grid refill and undo finalization.
    ''' </summary>
    Private Sub MoveSelectedObjToNewGroup(ByRef NewGroupName As String)

        Dim i As Integer
        Dim SelRow As Integer
        Dim ObjectIndex As Integer
        Dim SelCol As Integer


        ' Queues the status update so each MoveObjToNewGroup call skips its own
        ' SetOptControlStatus.
        StatusUpdateQueued = True
        With GRD_SizeCostAssignments
            'what type are the objects
            Select Case ActiveSizeCostObjType
                Case sizecostTypeEnum.sizecostPipes
                    ' Object rows start at 3; row 2 holds the group names. RowData maps a row back
                    ' to its pipe index.
                    For SelRow = 3 To (.Rows - 1)
                        'see if the row is selected
                        If GridSelectionArray(SelRow) Then
                            ObjectIndex = .RowData(SelRow)
                            ' Only pipes whose OptimizeFlag is 5 or 1 are moved; any other
                            ' selected row is skipped.
                            If Not (PipeObj(ObjectIndex).OptimizeFlag = 5) And Not (PipeObj(ObjectIndex).OptimizeFlag = 1) Then
                                Continue For
                            Else
                                ' Header matching removes the four-character sort prefix as
                                ' elsewhere. If several columns matched, the last one would be
                                ' kept. If none matches, i keeps its value from an earlier row, or
                                ' 0 for the first.
                                For SelCol = 1 To .Cols - 1
                                    If .TextMatrix(2, SelCol).Substring(If(sortType = sortTypeEnum.sortTypeSingleGroup And SortColumn = SelCol, 4, 0)) = NewGroupName Then
                                        'this is our column
                                        i = SelCol
                                    End If
                                Next
                                'move the object to our group setting flag so that undo gets saved
                                MoveObjToNewGroup(ObjectIndex, SelRow, i, True)
                            End If
                        End If
                    Next
            End Select
        End With

        ' These run once after the loop: the cost grid is refilled, FinalizeUndoSet follows all
        ' the per-object undo actions, and undo availability is checked again.
        FillCostGridObjects(True)
        FORMSizingPanel.SetModelSaveFlag()
        Call UndoRedoManager.FinalizeUndoSet(False)
        FORMSizingPanel.CheckForEnableUndo()

        ' Status is updated once here, then the queue flag is cleared so single moves update at
        ' once again.
        Call SetOptControlStatus()
        StatusUpdateQueued = False

    End Sub

    ''' <summary>
    ''' The dropdown item's Text is the target group. Only pipes are handled; a pump selection does
    ''' nothing and control valves match no case.
    ''' </summary>
    Private Sub mAddSelectedtoGroup_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mAddSelectedtoGroup.DropDownItemClicked
        'handles adding to only common size groups

        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                MoveSelectedObjToNewGroup(e.ClickedItem.Text)
            Case sizecostTypeEnum.sizecostPumps
                'no group adding fo pumps here
        End Select
        GRD_SizeCostAssignments.Refresh()
        ignoreNextGridClick = False
    End Sub

    'add selected to menu item for single csgs
    Private Sub mAddSelectedtoGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mAddSelectedtoGroup.Click

        Dim NewGroupName As String

        If Not groupEditMenuIsSingleCSG Then Return
        ' Single-group header case: the target is the header under the mouse, with the sort prefix
        ' removed as in mGroupNameList_ItemClicked.
        NewGroupName = GRD_SizeCostAssignments.TextMatrix(MouseRow, MouseCol)
        MoveSelectedObjToNewGroup(NewGroupName.Substring(If(SortColumn = MouseCol And sortType = sortTypeEnum.sortTypeSingleGroup, 4, 0)))
        GRD_SizeCostAssignments.Refresh()
        groupEditMenuIsSingleCSG = False
        ignoreNextGridClick = False
    End Sub

    ''' <summary>
    ''' The arrow part of the split button acts the same as the main part.
    ''' </summary>
    Private Sub BTN_MoveSelected_ArrowButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_MoveSelected.ArrowButtonClick
        BTN_MoveSelected_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' MoveTo is set before rebuilding so the list ends with "Not in Group". ignoreNextGridClick is
    ''' set while the menu is open, and the menu handlers clear it again.
    ''' </summary>
    Private Sub BTN_MoveSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_MoveSelected.Click
        'only handles moving to common size groups
        GroupNameListUse = groupNameListUseType.MoveTo
        UpdateGroupNameMenuList()
        ignoreNextGridClick = True
        ShowCSGButtonMenu(BTN_MoveSelected)
    End Sub


#End Region


End Class
