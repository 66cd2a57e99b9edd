' Lays out and drives the cost-assignment controls of the sizing grid: buttons and a drop-down
' menu that move the selected grid rows between sizing and cost options, and a combo editor that
' picks a cost group for pump and control-valve cells. SetupCostOptionButtons labels and places
' the buttons against grid column edges for the active object type. The button handlers loop over
' the selected rows and send each change through SetCostAssignmentOnObject, which records an undo
' action and then applies the new flag. Each grid row maps to a PipeObj or JctObj index through
' RowData, and StatusUpdateQueued lets a batch defer SetOptControlStatus to a single call at its
' end.
Imports C1.Win.C1FlexGrid.Classic

Partial Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Sizes the button holder and places and labels the option buttons so they line up with grid
    ''' columns. Call it after the grid columns are laid out, because every position here is read
    ''' from the live column edges.
    ''' </summary>
    Private Sub SetupCostOptionButtons()

        ' The holder's width is the right edge of the column just before the first option column.
        ' For example, if that column has left 100 and width 50, the holder is 150 wide. Tab 0
        ' measures against grdcolIndidual and the other tabs against grdcolMaterialStart.
        Select Case TBS_SizeCostAssignmentsType.SelectedIndex
            Case 0
                FRM_MoveButtonHolder.Width = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolIndidual - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolIndidual - 1))
            Case 1
                FRM_MoveButtonHolder.Width = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolMaterialStart - 1))
            Case 2
                FRM_MoveButtonHolder.Width = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolMaterialStart - 1))
            Case 3
                FRM_MoveButtonHolder.Width = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, 0, grdcolMaterialStart - 1))
        End Select
        Dim SizeCostAssigText As String
        ' The type word shared by all button captions; it is fetched once so every label uses the
        ' same text.
        SizeCostAssigText = GetSizingCostString(True)
        ' Pipes get four buttons, including the size-changes one, starting at the grdcolIndidual
        ' column. CVs, junctions and pumps hide that button and get three buttons starting at the
        ' material column.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                Me.BTN_SizeChanges.Visible = True
                Me.BTN_AlwaysInclude.Text = "Always" & vbCrLf & "Include in " & SizeCostAssigText
                Me.BTN_SizeChanges.Text = "Include in " & SizeCostAssigText & vbCrLf & "if Size Changes"
                Me.BTN_IncludeNoSize.Text = "Include" & vbCrLf & "in " & SizeCostAssigText
                Me.BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include in " & SizeCostAssigText
                ' The label's right edge sits 3 pixels left of the material column. With column
                ' left 200 and label width 60, Left is 200 - 60 - 3 = 137.
                Me.LBL_MoveTo.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - Me.LBL_MoveTo.Width - 3)
                ' Buttons are chained left to right with 3-pixel gaps. With AlwaysInclude at 103
                ' and width 80, SizeChanges lands at 186. If SizeChanges is also 80 wide,
                ' IncludeNoSize lands at 103 + 80 + 80 + 6 = 269.
                Me.BTN_AlwaysInclude.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolIndidual - 1) + 3)
                Me.BTN_SizeChanges.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + 3)
                Me.BTN_IncludeNoSize.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + Me.BTN_SizeChanges.Width + 6)
                Me.BTN_NoInclude.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + Me.BTN_SizeChanges.Width + Me.BTN_IncludeNoSize.Width + 9)
            Case sizecostTypeEnum.sizecostCVs
                Me.BTN_SizeChanges.Visible = False
                Me.BTN_AlwaysInclude.Text = "Include in " & SizeCostAssigText & vbCrLf & "Report and Sizing"
                Me.BTN_IncludeNoSize.Text = "Include in" & vbCrLf & SizeCostAssigText & " Report Only"
                Me.BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include " & SizeCostAssigText
                Me.LBL_MoveTo.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - Me.LBL_MoveTo.Width - 3)
                ' With SizeChanges hidden, the chain skips its width, so the third button closes
                ' up behind the second with 3-pixel gaps.
                Me.BTN_AlwaysInclude.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3)
                Me.BTN_IncludeNoSize.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + 3)
                Me.BTN_NoInclude.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + Me.BTN_IncludeNoSize.Width + 6)
            Case sizecostTypeEnum.sizecostJcts
                Me.BTN_SizeChanges.Visible = False
                Me.BTN_AlwaysInclude.Text = "Include in " & SizeCostAssigText & vbCrLf & "Report and Sizing"
                Me.BTN_IncludeNoSize.Text = "Include in" & vbCrLf & SizeCostAssigText & " Report Only"
                Me.BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include " & SizeCostAssigText
                Me.LBL_MoveTo.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - Me.LBL_MoveTo.Width - 3)
                Me.BTN_AlwaysInclude.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3)
                Me.BTN_IncludeNoSize.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + 3)
                Me.BTN_NoInclude.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + Me.BTN_IncludeNoSize.Width + 6)

            Case sizecostTypeEnum.sizecostPumps
                Me.BTN_SizeChanges.Visible = False
                Me.BTN_AlwaysInclude.Text = "Include in " & SizeCostAssigText & vbCrLf & "Report and Sizing"
                Me.BTN_IncludeNoSize.Text = "Include in" & vbCrLf & SizeCostAssigText & " Report Only"
                Me.BTN_NoInclude.Text = "Do Not" & vbCrLf & "Include " & SizeCostAssigText
                Me.LBL_MoveTo.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) - Me.LBL_MoveTo.Width - 3)
                Me.BTN_AlwaysInclude.Left = CInt(GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, 0, grdcolMaterialStart - 1) + 3)
                Me.BTN_IncludeNoSize.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + 3)
                Me.BTN_NoInclude.Left = CInt(Me.BTN_AlwaysInclude.Left + Me.BTN_AlwaysInclude.Width + Me.BTN_IncludeNoSize.Width + 6)
        End Select
    End Sub

    ''' <summary>
    ''' Opens the group-name menu just below the given button, converting the button's client origin
    ''' to screen coordinates.
    ''' </summary>
    Private Sub ShowCSGButtonMenu(BTN As DevExpress.XtraEditors.DropDownButton)

        Dim menuLocation As Point

        menuLocation = Nothing
        menuLocation = BTN.PointToScreen(menuLocation)
        ' Moves the point down by the button height so the menu appears under the button rather
        ' than over it.
        menuLocation.Y = menuLocation.Y + BTN.Height
        ' Shows, hides and shows again at the same point, so the menu ends up displayed at that
        ' location.
        mGroupNameList.Show(menuLocation)
        mGroupNameList.Hide()
        mGroupNameList.Show(menuLocation)
    End Sub

    ''' <summary>
    ''' Same placement as ShowCSGButtonMenu, but fixed to BTN_MoveSelected and the edit-grouping
    ''' menu.
    ''' </summary>
    Private Sub ShowEditCSGButtonMenu()

        Dim menuLocation As Point

        menuLocation = Nothing
        menuLocation = BTN_MoveSelected.PointToScreen(menuLocation)
        menuLocation.Y = menuLocation.Y + BTN_MoveSelected.Height
        mEditGrouping.Show(menuLocation)
        mEditGrouping.Hide()
        mEditGrouping.Show(menuLocation)
    End Sub

    Private Sub SetupEditSizeCostMenus()

        'Sets the enabled\disabled status of the menu itemized based on selection status of the grid.

        'Allow the click event handler to do other stuff later
        ignoreNextGridClick = True

        ' Pipes show all four move targets. Every other type hides the size-changes item, since
        ' only pipes tell the two auto-size variants apart.
        Select Case ActiveSizeCostObjType
            Case sizecostTypeEnum.sizecostPipes
                mAutoAlwaysInclude.Text = "Move Selected to: Auto Size - Always Include"
                mAutoSizeChanges.Text = "Move Selected to: Auto Size - Include if Size Changes"
                mAutoSizeChanges.Visible = True
                mDoNotSizeInclude.Text = "Move Selected to: Do Not Size - Include"
                mDoNotSizeNotInclude.Text = "Move Selected to: Do Not Size - Do Not Include"
                ' Items are only usable when grid rows are selected, because every item acts on
                ' the current selection.
                If RowsAreSelected() Then
                    mAutoAlwaysInclude.Enabled = True
                    mAutoSizeChanges.Enabled = True
                    mDoNotSizeInclude.Enabled = True
                    mDoNotSizeNotInclude.Enabled = True
                Else
                    mAutoAlwaysInclude.Enabled = False
                    mAutoSizeChanges.Enabled = False
                    mDoNotSizeInclude.Enabled = False
                    mDoNotSizeNotInclude.Enabled = False
                End If
            Case Else
                mAutoAlwaysInclude.Text = "Move Selected to: Auto Size - Always Include"
                mAutoSizeChanges.Visible = False
                mDoNotSizeInclude.Text = "Move Selected to: Do Not Size - Include"
                mDoNotSizeNotInclude.Text = "Move Selected to: Do Not Size - Do Not Include"
                If RowsAreSelected() Then
                    mAutoAlwaysInclude.Enabled = True
                    mDoNotSizeInclude.Enabled = True
                    mDoNotSizeNotInclude.Enabled = True
                Else
                    mAutoAlwaysInclude.Enabled = False
                    mDoNotSizeInclude.Enabled = False
                    mDoNotSizeNotInclude.Enabled = False
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Applies the chosen menu target to every selected grid row. These menu actions set the flags
    ''' directly instead of calling SetCostAssignmentOnObject, so no undo action is added on this
    ''' path.
    ''' </summary>
    Private Sub mEditSizeCostOptions_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditSizeCostOptions.ItemClicked

        Dim iObj As Integer

        Dim indx As Integer
        ' Rows below index 3 are not object rows and are never touched by the loops below.
        Dim startingGridIndex As Integer = 3

        'Find out what was clicked
        Select Case e.ClickedItem.Name
            Case mAutoAlwaysInclude.Name
                ' RowData of each selected row holds the index into PipeObj or JctObj for the
                ' active type.
                For indx = startingGridIndex To GRD_SizeCostAssignments.Rows - 1
                    If GridSelectionArray(indx) Then
                        iObj = CInt(GRD_SizeCostAssignments.RowData(indx))
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPipes
                                ' For pipes, both auto-size choices use optlevelDiscrete.
                                ' ZeroCostIfOptIsInitial tells them apart: 0 here for always
                                ' include, and -1 under the size-changes item.
                                PipeObj(iObj).OptimizeFlag = optlevelEnum.optlevelDiscrete
                                PipeObj(iObj).ZeroCostIfOptIsInitial = 0
                                FORMSizingPanel.SetModelSaveFlag()
                                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, iObj, indx)
                            Case Else
                                ' Junction types have no discrete level; always include for them
                                ' means their cost counts in the objective.
                                JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostInObjective
                                FORMSizingPanel.SetModelSaveFlag()
                                ShowRowCostImages(sizecostTypeEnum.sizecostJcts, iObj, indx)
                        End Select
                        GRD_SizeCostAssignments.Refresh()
                    End If
                Next
            Case mAutoSizeChanges.Name
                For indx = startingGridIndex To GRD_SizeCostAssignments.Rows - 1
                    If GridSelectionArray(indx) Then
                        iObj = CInt(GRD_SizeCostAssignments.RowData(indx))
                        ' Only pipes are changed by this item, which matches the menu setup hiding
                        ' it for every other type.
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPipes
                                PipeObj(iObj).OptimizeFlag = optlevelEnum.optlevelDiscrete
                                PipeObj(iObj).ZeroCostIfOptIsInitial = -1
                                FORMSizingPanel.SetModelSaveFlag()
                                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, iObj, indx)
                        End Select
                        GRD_SizeCostAssignments.Refresh()
                    End If
                Next
            Case mDoNotSizeInclude.Name
                For indx = startingGridIndex To GRD_SizeCostAssignments.Rows - 1
                    If GridSelectionArray(indx) Then
                        iObj = CInt(GRD_SizeCostAssignments.RowData(indx))
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPipes
                                PipeObj(iObj).OptimizeFlag = optlevelEnum.optlevelCostReportOnly
                                ' Re-applies the pipe's current group, read back from its own
                                ' index, so that others flagged earlier join the same group, as
                                ' the trailing note says.
                                SetCSGOnSinglePipe(iObj, GetGroupIndexFromPipeIndex(iObj), -1, False, False) 'Make sure any previously flagged others are in this group as well
                                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, iObj, indx)
                            Case Else
                                JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
                                FORMSizingPanel.SetModelSaveFlag()
                                ShowRowCostImages(sizecostTypeEnum.sizecostJcts, iObj, indx)
                        End Select
                        GRD_SizeCostAssignments.Refresh()
                    End If
                Next
            Case mDoNotSizeNotInclude.Name
                For indx = startingGridIndex To GRD_SizeCostAssignments.Rows - 1
                    If GridSelectionArray(indx) Then
                        iObj = CInt(GRD_SizeCostAssignments.RowData(indx))
                        Select Case ActiveSizeCostObjType
                            Case sizecostTypeEnum.sizecostPipes
                                PipeObj(iObj).OptimizeFlag = optlevelEnum.optlevelNone
                                SetCSGOnSinglePipe(iObj, GetGroupIndexFromPipeIndex(iObj), -1, False, False) 'Make sure any previously flagged others are in this group as well
                                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, iObj, indx)
                            Case Else
                                JctObj(iObj).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelNone
                                FORMSizingPanel.SetModelSaveFlag()
                                ShowRowCostImages(sizecostTypeEnum.sizecostJcts, iObj, indx)
                        End Select
                        GRD_SizeCostAssignments.Refresh()
                    End If
                Next
        End Select
        ' Clears the flag that SetupEditSizeCostMenus set before the menu was used.
        ignoreNextGridClick = False
    End Sub

    ''' <summary>
    ''' Prepares the cost-group combo before a grid cell is edited. It remembers the cell in
    ''' FilledRow and FilledCol so that CMB_CostGroupEditor_SelectionChangeCommitted can write back
    ''' to the same cell.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SizeCostAssignments.SetupEditor

        FilledRow = e.Row
        FilledCol = e.Col

        Dim i As Integer, JctType As JunctionTypeEnum

        i = CInt(GRD_SizeCostAssignments.RowData(e.Row))
        With CMB_CostGroupEditor
            ' The list is cleared first, so any junction type other than pump or control valve
            ' gets an empty combo.
            .Items.Clear()

            i = CInt(GRD_SizeCostAssignments.RowData(e.Row))
            JctType = JctObj(i).JctType
            ' Only positive junction types with a non-negative object index get a list. Pumps and
            ' control valves each draw from their own material max-cost group type.
            If JctType > 0 And i >= 0 Then

                Select Case JctType
                    Case JunctionTypeEnum.PUMP
                        COMPDATA.WkspGroups.FillGroupCombo(CMB_CostGroupEditor, COMPDATA.objtypesEnum.objtypeJct, JctObj(i).Number, JctType, True, CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                    Case JunctionTypeEnum.CONTROL_VALVE
                        COMPDATA.WkspGroups.FillGroupCombo(CMB_CostGroupEditor, COMPDATA.objtypesEnum.objtypeJct, JctObj(i).Number, JctType, True, CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)

                End Select

            End If
        End With

    End Sub

    ''' <summary>
    ''' Swallowing every key leaves mouse selection from the list as the only way to change the
    ''' value.
    ''' </summary>
    Private Sub CMB_CostGroupEditor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CMB_CostGroupEditor.KeyDown

        'Do not allow any key action other than selecting options
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Writes the picked group to the junction for the cost type of the edited column, then shows
    ''' the name in the cell.
    ''' </summary>
    Private Sub CMB_CostGroupEditor_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_CostGroupEditor.SelectionChangeCommitted

        Dim iRow As Integer, iCol As Integer, sCSGName As String, i As Integer
        iRow = FilledRow
        iCol = FilledCol
        sCSGName = CMB_CostGroupEditor.SelectedItem
        i = CInt(GRD_SizeCostAssignments.RowData(iRow))
        ' Only the start columns of material, installation and maintenance change the junction.
        ' For any other column, only the cell text is updated.
        Select Case iCol

            Case grdcolMaterialStart : JctObj(i).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, sCSGName)
            Case grdcolInstallationStart : JctObj(i).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, sCSGName)
            Case grdcolMaintenanceStart : JctObj(i).SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, sCSGName)
        End Select

        GRD_SizeCostAssignments.TextMatrix(FilledRow, iCol) = sCSGName
        ' Widens the column to fit the newly written name.
        GRD_SizeCostAssignments.AutoSizeCol(iCol, 20)

    End Sub

    ''' <summary>
    ''' The arrow part of the split button does the same as a plain click. Passing Nothing is
    ''' harmless because the click handler ignores its arguments.
    ''' </summary>
    Private Sub BTN_RenameGroup_ArrowButtonClick(sender As Object, e As EventArgs) Handles BTN_RenameGroup.ArrowButtonClick
        BTN_RenameGroup_Click(Nothing, Nothing)
    End Sub

    Private Sub BTN_RenameGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RenameGroup.Click

        ' The menu mode is set to Rename first, then the name list is rebuilt and opened under
        ' this button.
        GroupNameListUse = groupNameListUseType.Rename
        UpdateGroupNameMenuList()
        ShowCSGButtonMenu(BTN_RenameGroup)

    End Sub

    ''' <summary>
    ''' Moves every selected row to always include: pipes become discrete, while other types get
    ''' cost in objective.
    ''' </summary>
    Private Sub BTN_AlwaysInclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AlwaysInclude.Click

        ' Queues the status update so each SetCostAssignmentOnObject call skips its own
        ' SetOptControlStatus. The single call after the loop does that work once for the whole
        ' batch.
        StatusUpdateQueued = True
        Dim iObj As Integer
        Dim i As Integer
        Dim startingGridIndex As Integer = 3

        For i = startingGridIndex To GRD_SizeCostAssignments.Rows - 1
            If GridSelectionArray(i) Then
                iObj = CInt(GRD_SizeCostAssignments.RowData(i))
                SetCostAssignmentOnObject(iObj, i, If(Me.ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, optlevelEnum.optlevelDiscrete, optlevelEnum.optlevelCostInObjective))
            End If
        Next
        GRD_SizeCostAssignments.Refresh()
        ' Closes the undo set, so the actions added for each row can be undone together.
        UndoRedoManager.FinalizeUndoSet(False)
        SetOptControlStatus()
        StatusUpdateQueued = False
    End Sub

    ''' <summary>
    ''' For pipes, optlevelCostInObjective maps to assignment index 2 in SetCostAssignmentOnObject,
    ''' which is the size-changes option. The button is hidden for other types.
    ''' </summary>
    Private Sub BTN_SizeChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SizeChanges.Click

        StatusUpdateQueued = True
        Dim iObj As Integer
        Dim i As Integer
        Dim startingGridIndex As Integer = 3

        For i = startingGridIndex To GRD_SizeCostAssignments.Rows - 1
            If GridSelectionArray(i) Then
                iObj = CInt(GRD_SizeCostAssignments.RowData(i))
                SetCostAssignmentOnObject(iObj, i, optlevelEnum.optlevelCostInObjective)
            End If
        Next
        GRD_SizeCostAssignments.Refresh()
        UndoRedoManager.FinalizeUndoSet(False)
        SetOptControlStatus()
        StatusUpdateQueued = False
    End Sub

    ''' <summary>
    ''' Moves the selected rows to include in the report without sizing, using the same batch and
    ''' undo pattern as BTN_AlwaysInclude_Click.
    ''' </summary>
    Private Sub BTN_IncludeNoSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_IncludeNoSize.Click

        StatusUpdateQueued = True
        Dim iObj As Integer
        Dim i As Integer
        Dim startingGridIndex As Integer = 3

        For i = startingGridIndex To GRD_SizeCostAssignments.Rows - 1
            If GridSelectionArray(i) Then
                iObj = CInt(GRD_SizeCostAssignments.RowData(i))
                SetCostAssignmentOnObject(iObj, i, optlevelEnum.optlevelCostReportOnly)
            End If
        Next
        GRD_SizeCostAssignments.Refresh()
        UndoRedoManager.FinalizeUndoSet(False)
        SetOptControlStatus()
        StatusUpdateQueued = False

    End Sub

    ''' <summary>
    ''' Moves the selected rows to neither sized nor included, using the same batch and undo
    ''' pattern.
    ''' </summary>
    Private Sub BTN_NoInclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NoInclude.Click

        StatusUpdateQueued = True
        Dim iObj As Integer
        Dim i As Integer
        Dim startingGridIndex As Integer = 3

        For i = startingGridIndex To GRD_SizeCostAssignments.Rows - 1
            If GridSelectionArray(i) Then
                iObj = CInt(GRD_SizeCostAssignments.RowData(i))
                SetCostAssignmentOnObject(iObj, i, optlevelEnum.optlevelNone)
            End If
        Next
        GRD_SizeCostAssignments.Refresh()
        UndoRedoManager.FinalizeUndoSet(False)
        SetOptControlStatus()
        StatusUpdateQueued = False

    End Sub

    ''' <summary>
    ''' Changes one object's assignment and records it for undo. Both old and new states are turned
    ''' into indexes: 1 is always include, 2 is pipe include-if-size-changes, 3 is report only and 4
    ''' is none. When the indexes match, it exits before touching the undo stack.
    ''' </summary>
    Private Sub SetCostAssignmentOnObject(ByVal iObj As Integer, ByVal iRow As Integer, ByVal NewAssignment As optlevelEnum)

        'Changes the Cost Assignment for a single optimizable object
        'Handle undo-redo

        Dim newAssignmentIndex As Integer
        ' Stays 0 if the current flag matches none of the cases below.
        Dim OldAssignmentInt As Integer
        ' A marker telling the undo action that no group name was captured. It is replaced only
        ' when a pipe moves from a sized state to an unsized one.
        Dim oldCsgName As String = "!!NOCHANGE!!"

        'This subroutine takes pains to not add an action to the undo stack
        'if the assignment is not changing. It also returns early if the assignment
        'is not changing

        Select Case NewAssignment

            Case optlevelEnum.optlevelDiscrete
                newAssignmentIndex = 1
            Case optlevelEnum.optlevelCostInObjective
                ' Pipes keep index 2 for cost in objective, apart from discrete at 1. For
                ' junctions, cost in objective is their always-include state, so it shares index
                ' 1.
                newAssignmentIndex = If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, 2, 1)
            Case optlevelEnum.optlevelCostReportOnly
                newAssignmentIndex = 3
            Case optlevelEnum.optlevelNone
                newAssignmentIndex = 4

        End Select

        Dim CurrentAssignment As Object = If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, PipeObj(iObj).OptimizeFlag, JctObj(iObj).SpecificJunctionType.OptimizeFlag)

        If CurrentAssignment = optlevelEnum.optlevelDiscrete Then
            If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
                ' A discrete pipe with a nonzero ZeroCostIfOptIsInitial counts as
                ' include-if-size-changes. For example, a discrete pipe with -1 asked to take cost
                ' in objective gives old 2 and new 2, so nothing happens.
                If PipeObj(iObj).ZeroCostIfOptIsInitial <> 0 Then
                    OldAssignmentInt = 2
                Else
                    OldAssignmentInt = 1
                End If
            End If
        ElseIf CurrentAssignment = optlevelEnum.optlevelCostInObjective Then
            OldAssignmentInt = 1
        ElseIf CurrentAssignment = optlevelEnum.optlevelCostReportOnly Then
            OldAssignmentInt = 3
        ElseIf CurrentAssignment = optlevelEnum.optlevelNone Then
            OldAssignmentInt = 4
        End If

        'If we aren't changing anything, quit now
        If OldAssignmentInt = newAssignmentIndex Then Exit Sub

        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            ' A move from index 1 or 2 to index 3 or 4 records the pipe's current group from its
            ' grid row, so undo can put the pipe back in it. A group index of 0 or below is saved
            ' as the "**-1**" marker.
            If OldAssignmentInt < 3 And newAssignmentIndex > 2 Then

                Dim newCsgNumber As Integer = GetCurrentCSGIndexFromGrid(iRow)
                If newCsgNumber > 0 Then
                    oldCsgName = COMPDATA.WkspGroups(newCsgNumber).GroupName
                Else
                    oldCsgName = "**-1**"
                End If

            End If
        End If

        ' The undo action is added before the change is applied, so it stores the old index. It
        ' identifies the object by its Number, not its array index.
        UndoRedoManager.AddAction_SizeOptions(ActiveSizeCostObjType, If(ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes, PipeObj(iObj).Number, JctObj(iObj).Number), OldAssignmentInt, newAssignmentIndex, oldCsgName, UndoRedoMgr.ActionSetTypeEnum.actionSetSizeOptions)

        If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            ' Pipes go through SetSizingAssignmentOnSinglePipe. Junctions have their flag set
            ' directly and the model marked as needing a save.
            SetSizingAssignmentOnSinglePipe(iObj, NewAssignment)
        Else
            JctObj(iObj).SpecificJunctionType.OptimizeFlag = NewAssignment
            FORMSizingPanel.SetModelSaveFlag()
        End If

        ' Redraws the row's cost images and refreshes the undo button state after the change.
        ShowRowCostImages(ActiveSizeCostObjType, iObj, iRow)
        FORMSizingPanel.CheckForEnableUndo()

        ' During a button batch, StatusUpdateQueued is True and the caller runs
        ' SetOptControlStatus once after the loop.
        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If
    End Sub

End Class
