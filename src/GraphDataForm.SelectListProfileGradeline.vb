' Handles the profile pipe selection buttons (Invert, None, Special, Workspace), the gradeline
' path type combo and the gradeline animation options. Each button handler branches on
' cmb_ProfilePathType: index 0 works on the checked list chklst_ProfilePipes through SelectList,
' and index 1 works on the check boxes in column 0 of GRD_ProfilePipes, whose data rows start at
' 1. The handlers share NumSelectedObjects, SelectedObjects and DirtySet. While DirtySet is False
' they snapshot the selection before the change and compare after it, so DirtySet turns True only
' on a real change. The animation handler saves pipe and group checks, rebuilds the gradeline list
' and grid, then re-checks them by pipe index and group number.
Option Compare Text

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Data Members"

    'for storing selections at worksapce, group and special lists

#End Region

    '******************************************************************************
    'select list invert button
    Private Sub BTN_SelectListProfile_Invert_Click(sender As System.Object, e As System.EventArgs) Handles btn_ProfilePipesSelectList_Invert.Click

        ' i walks the grid's data rows from 1, because row 0 is not counted as data (Rows <= 1
        ' means empty).
        Dim i As Integer
        ' SelectedIndex 0 is the list view and 1 is the grid view; any other value skips both
        ' branches and only ValidateMe runs.
        Select Case cmb_ProfilePathType.SelectedIndex

            Case 0
                ' The snapshot is taken only while DirtySet is False. Once it is True, both store
                ' and compare are skipped, so these handlers never set it back to False.
                If Not DirtySet Then
                    CommonControls.StoreListSelections(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                End If
                SelectList(2, chklst_ProfilePipes, False)
                ' DirtySet is set from the comparison with the snapshot; inverting an empty list
                ' leaves the selection equal, so DirtySet stays False.
                If Not DirtySet Then DirtySet = CommonControls.CheckListSelectionChanged(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                ' With no data rows the handler leaves at once, so ValidateMe is not called in
                ' this case.
                If GRD_ProfilePipes.Rows <= 1 Then Exit Sub
                If Not DirtySet Then
                    ' The grid snapshot reads column 0, the same column the loop below toggles and
                    ' the comparison reads.
                    CommonControls.StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                End If
                With GRD_ProfilePipes
                    For i = 1 To GRD_ProfilePipes.Rows - 1
                        ' Only flexUnchecked cells become checked; any other state becomes
                        ' unchecked. For example, rows checked, unchecked, checked turn into
                        ' unchecked, checked, unchecked.
                        If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = _
                            C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked Then

                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                        Else
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                        End If
                    Next
                End With
                ' Compares column 0 against the snapshot taken before the loop, matching the list
                ' branch.
                If Not DirtySet Then DirtySet = CommonControls.CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)

        End Select
        ' ValidateMe runs after both branches, so the form's state is rechecked after every change
        ' the buttons make.
        ValidateMe()
    End Sub

    Private Sub BTN_SelectListProfile_None_Click(sender As System.Object, e As System.EventArgs) Handles btn_ProfilePipesSelectList_None.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If Not DirtySet Then CommonControls.StoreListSelections(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                ' Same store, change and compare order as the invert handler; only the mode passed
                ' to SelectList differs.
                SelectList(1, chklst_ProfilePipes, False)
                If Not DirtySet Then DirtySet = CommonControls.CheckListSelectionChanged(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                ' Same empty-grid guard as the invert handler; the range assignment below needs at
                ' least row 1 to exist.
                If GRD_ProfilePipes.Rows <= 1 Then Exit Sub
                ' The snapshot must be taken before the whole column range from row 1 to the last
                ' row is unchecked in one call.
                If Not DirtySet Then CommonControls.StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                ' Select None in first column from second row to last row
                GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, 1, 0, GRD_ProfilePipes.Rows - 1, 0) = CellCheckedSettings.flexUnchecked
                If Not DirtySet Then DirtySet = CommonControls.CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
        ValidateMe()
    End Sub

    Private Sub BTN_SelectListProfile_Special_Click(sender As System.Object, e As System.EventArgs) Handles btn_ProfilePipesSelectList_Special.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If Not DirtySet Then CommonControls.StoreListSelections(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                ' List branch follows the same snapshot and compare order, passing this button's
                ' mode to SelectList.
                SelectList(4, chklst_ProfilePipes, False)
                If Not DirtySet Then DirtySet = CommonControls.CheckListSelectionChanged(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                If GRD_ProfilePipes.Rows <= 1 Then Exit Sub
                If Not DirtySet Then CommonControls.StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                If Not DirtySet Then DirtySet = CommonControls.CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
        ValidateMe()
    End Sub

    Private Sub BTN_SelectListProfile_Workspace_Click(sender As System.Object, e As System.EventArgs) Handles btn_ProfilePipesSelectList_Workspace.Click
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                If Not DirtySet Then CommonControls.StoreListSelections(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
                ' List branch follows the same snapshot and compare order, passing this button's
                ' mode to SelectList.
                SelectList(3, chklst_ProfilePipes, False)
                If Not DirtySet Then DirtySet = CommonControls.CheckListSelectionChanged(chklst_ProfilePipes, NumSelectedObjects, SelectedObjects)
            Case 1
                If GRD_ProfilePipes.Rows <= 1 Then Exit Sub
                If Not DirtySet Then CommonControls.StoreGridSelections(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
                If Not DirtySet Then DirtySet = CommonControls.CheckGridSelectionChanged(GRD_ProfilePipes, 0, NumSelectedObjects, SelectedObjects, True)
        End Select
        ValidateMe()
    End Sub

    ' Repopulate the gradeline selection lists, assuming the user changes the type of GL expected.
    Private Sub OPT_GradelinePath_MultiplePaths_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cmb_GradelinePathType.SelectedIndexChanged
        ' Index 1 shows the group grid and index 0 shows the pipe list; the controls' visibility
        ' must match the chosen mode.
        Select Case cmb_GradelinePathType.SelectedIndex

            Case 1
                GRD_GradelinePipes.Visible = True
                chklst_GradelinePipes.Visible = False
                ' The Workspace and Special buttons are hidden in grid mode and shown again in
                ' list mode.
                btn_GradelineSelectList_Workspace.Visible = False
                btn_GradelineSelectList_Special.Visible = False
                ' In grid mode the design alerts box is always unchecked.
                chk_GradelineDesignAlerts.CheckState = CheckState.Unchecked
                ' The grid is rebuilt only when the workspace groups report a change; otherwise
                ' its rows and checks are kept.
                If COMPDATA.WkspGroups.Changed Then SetupGradelineGrid(False)
                ' Unlike the button handlers, a path type change marks the form dirty without any
                ' comparison.
                DirtySet = True

            Case 0
                GRD_GradelinePipes.Visible = False
                chklst_GradelinePipes.Visible = True
                btn_GradelineSelectList_Workspace.Visible = True
                btn_GradelineSelectList_Special.Visible = True
                ' The design alerts box is enabled only for the two transient analysis types; for
                ' other types its check is cleared.
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or _
                   FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    chk_GradelineDesignAlerts.Enabled = True

                Else
                    chk_GradelineDesignAlerts.CheckState = CheckState.Unchecked
                End If
                DirtySet = True
        End Select
        ValidateMe()
    End Sub

    ''' <summary>
    ''' This handler serves all three animation buttons, but only the Output and Solver buttons have
    ''' a branch, so choosing None leaves the lists and DirtySet as they are. CheckedChanged is also
    ''' raised for the button that loses its check; only the Solver branch tests Checked.
    ''' </summary>
    Private Sub OPT_ParameterGradelineCheckedChanged(sender As Object, e As EventArgs) Handles OPT_GradelineAnimateNone.CheckedChanged, OPT_GradelineAnimateSolver.CheckedChanged, OPT_GradelineAnimateOutput.CheckedChanged

        'This subroutine will call 'setupGradelineGrid change check box on or off in grid
        ' and show or hide list box.

        Dim PipeReset As Boolean
        ' i and j are reused: list positions, pipe indices, group numbers and grid rows, depending
        ' on the loop.
        Dim i, j As Integer
        ' Indexed by group number taken from each grid row's RowData; sized to NumGroups so
        ' numbers 1 to NumGroups fit.
        Dim GroupSelected() As Boolean
        ' Indexed by the pipe index held in each list item's Value, from 0 to MaxPipeIndex.
        Dim PipeSelected() As Boolean

        If sender Is OPT_GradelineAnimateOutput Then 'Animate all Profiles
            PipeReset = False


            'Save selected pipes / groups
            If Not LoadFlag Then
                ReDim PipeSelected(MaxPipeIndex)
                With chklst_GradelinePipes
                    For i = 0 To .Items.Count - 1
                        ' An item whose Value is not a valid index into PipeSelected raises an
                        ' exception that is swallowed, so that item's check is simply not saved.
                        Try
                            PipeSelected(.Items(i).Value) = .GetItemChecked(i)
                        Catch ex As Exception

                        End Try
                    Next

                End With

                'save group selections
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    ReDim GroupSelected(COMPDATA.WkspGroups.NumGroups)
                    With GRD_GradelinePipes
                        ' Each checked data row records its RowData group number; unchecked rows
                        ' leave the entry False.
                        For j = 1 To .Rows - 1
                            If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, j, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                GroupSelected(.RowData(j)) = True
                            End If
                        Next

                    End With
                End If
            End If

            'only simple profiling will have full pipe list showing
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                ' In list mode the pipes are reloaded when AllStationsInOutput is False or the
                ' list is empty. Otherwise the list is kept, PipeReset stays False and nothing is
                ' restored.
                If Me.AllStationsInOutput = False Or chklst_GradelinePipes.Items.Count = 0 Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, True)
                    SetupGradelineGrid(True)
                    PipeReset = True
                End If
            Else
                'Extendet gradeline - just show pipes that have been used
                If Me.AllStationsInOutput = False Then
                    LoadPipesIntoList(chklst_GradelinePipes, True, True, True)
                    SetupGradelineGrid(True)
                    PipeReset = True
                End If
            End If

            'Restore pipe selections if pipes where reset
            If LoadFlag = False And PipeReset = True Then
                With chklst_GradelinePipes
                    ' The loop starts at pipe index 1, so an entry saved at index 0 is never
                    ' restored.
                    For i = 1 To MaxPipeIndex
                        If PipeSelected(i) Then
                            ' AFTListGetIndex maps a pipe index to its position in the rebuilt
                            ' list; a negative result means the pipe is no longer listed and it is
                            ' skipped.
                            j = chklst_GradelinePipes.AFTListGetIndex(i)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next

                End With

                'restore group selections
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    With GRD_GradelinePipes
                        ' For each saved group every data row is scanned, and each row whose
                        ' RowData equals that group number is checked again.
                        For i = 1 To COMPDATA.WkspGroups.NumGroups
                            If GroupSelected(i) Then
                                For j = 1 To .Rows - 1
                                    If .RowData(j) = i Then .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, j, 0) =
                                                            C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                                Next
                            End If
                        Next

                    End With
                End If
            End If
            ' DirtySet is set whenever this branch runs, even when no reload happened.
            DirtySet = True
        End If

        If sender Is OPT_GradelineAnimateSolver AndAlso OPT_GradelineAnimateSolver.Checked Then 'Animate selected Profiles
            PipeReset = False


            'Save selected pipes / groups
            If Not LoadFlag Then
                ReDim PipeSelected(MaxPipeIndex)
                With chklst_GradelinePipes
                    For i = 0 To .Items.Count - 1
                        Try
                            PipeSelected(.Items(i).Value) = .GetItemChecked(i)
                        Catch ex As Exception

                        End Try
                    Next

                End With

                'save group selections
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    ReDim GroupSelected(COMPDATA.WkspGroups.NumGroups)
                    With GRD_GradelinePipes
                        For j = 1 To .Rows - 1
                            If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, j, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                                GroupSelected(.RowData(j)) = True
                            End If
                        Next

                    End With
                End If
            End If

            ' Both arms make the same calls with a final False argument, so in this branch the
            ' list and grid are always rebuilt and PipeReset is always True.
            If cmb_ProfilePathType.SelectedIndex = 0 Then
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                PipeReset = True
            Else
                LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
                SetupGradelineGrid(False)
                PipeReset = True
            End If

            'Restore pipe selections if pipes where reset
            If LoadFlag = False And PipeReset = True Then
                With chklst_GradelinePipes
                    For i = 1 To MaxPipeIndex
                        If PipeSelected(i) Then
                            j = chklst_GradelinePipes.AFTListGetIndex(i)
                            If j >= 0 Then .SetItemChecked(j, True)
                        End If
                    Next

                End With

                'restore group selections
                If COMPDATA.WkspGroups.NumGroups > 0 Then
                    With GRD_GradelinePipes
                        For i = 1 To COMPDATA.WkspGroups.NumGroups
                            If GroupSelected(i) Then
                                For j = 1 To .Rows - 1
                                    If .RowData(j) = i Then .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, j, 0) =
                                                            C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                                Next
                            End If
                        Next

                    End With
                End If
            End If
            ' Every pass through the Solver branch marks the form dirty.
            DirtySet = True
        End If

    End Sub
End Class
