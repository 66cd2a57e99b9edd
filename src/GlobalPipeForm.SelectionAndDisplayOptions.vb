' Lets the user pick which pipes receive a global change and which template parameters go with it.
' The pipe-list buttons, the Select Special dialog and the display options change the checks in
' LST_Pipes, rewrite LBL_PipeCount and, in most cases, call CheckForStepFour. A template pipe in
' PipeObj(0) is either edited through PipeForm or copied from the pipe chosen in
' CMB_ExistingPipes. SetupEditGrid then has the template fill GRD_SpecificPipeChanges as an
' outline grid, and UpdateAppliedPipes empties and hides that grid again. The three outline
' options expand every group, collapse every group, or reduce each group to its ticked rows.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports DevExpress.Utils

Partial Friend Class GlobalPipeForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' If the picked text equals the cell's current text, it exits, so an unchanged pick leaves
    ''' every stored combo text alone. Otherwise the edit is committed to the cell, and the cell's
    ''' Data value decides which form-level text variable receives the new choice.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificPipeChanges.ComboCloseUp

        With GRD_SpecificPipeChanges
            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
            Dim oldtext As String = .EditText
            ' The cell is written first, so the flexcpText reads in the cases below return the new
            ' choice rather than the old one.
            .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText

            ' Only the listed combo kinds are stored. A cell whose Data matches no case still has
            ' its text changed, but no stored combo text is updated.
            Select Case .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeInitialFlowCombo
                    gePipeInitialFlowComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeShowOnWorkspaceCombo
                    gePipeShowOnWorkspaceComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeNotesCombo
                    gePipeNotesComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeDesignLimitsCombo
                    gePipeDesignLimitsComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeConstraintsCombo
                    gePipeConstraintsComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo
                    gePipeHTFluidInternalComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                    gePipeHTPipeWallComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeHTExternalCombo
                    gePipeHTExternalComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeHTExternalBuriedCombo
                    gePipeHTExternalComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo
                    gePipeHTInsulation1ComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeHTInsulation2Combo
                    gePipeHTInsulation2ComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                    gePipeHTInsulation3ComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                Case geEditGridComboBoxesEnum.gePipeCostDBCombo
                    gePipeCostDBComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
            End Select

            ' Column 1 is resized alone with an extra-space argument of 50, then columns 3 to the
            ' last are resized, so a longer pick is not clipped.
            .AutoSize(1, 1, False, 50)
            .AutoSize(3, .Cols - 1)
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Toggles the outline node at the grid's current row, not at the mouse position, so a
    ''' double-click on a row that is not current acts on the current one.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificPipeChanges.DoubleClick
        Dim g As C1FlexGridClassic
        Dim r As Integer

        g = GRD_SpecificPipeChanges

        r = g.Row

        If g.IsCollapsed(r) Then
            g.IsCollapsed(r) = False
        Else
            g.IsCollapsed(r) = True
        End If

    End Sub
    ''' <summary>
    ''' Ticking items with the mouse does not go through the buttons, so step four is checked again
    ''' here.
    ''' </summary>
    Private Sub LST_Pipes_MouseUp(sender As Object, e As MouseEventArgs) Handles LST_Pipes.MouseUp
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Only the count label is refreshed on a selection change. Step four is left to the mouse-up
    ''' handler.
    ''' </summary>
    Private Sub LST_Pipes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Pipes.SelectedIndexChanged
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub
    ''' <summary>
    ''' Reloads the full pipe list without losing the user's checks. It saves the checked positions,
    ''' reloads every pipe, and checks the saved positions again. With no pipes (MaxPipeIndex 0) it
    ''' returns before touching the list.
    ''' </summary>
    Private Sub LoadPipesIntoListAndSelect()
        Dim NumPresentlySelected As Integer
        Dim Labels() As Integer  ''Numeric array to hold item positions

        ' Only in EXE_Mode do errors in the steps below continue at the next statement. In other
        ' modes they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        With Me
            If MaxPipeIndex = 0 Then Exit Sub

            ' Counted before the reload, because SelectItemsInListFromArray needs to know how many
            ' saved entries to restore.
            NumPresentlySelected = LST_Pipes.AFTList.Count
            ' Labels starts with elements 0 and 1. SaveItemsInListToArray is then handed the array
            ' to fill with the checked positions.
            ReDim Labels(1)

            SaveItemsInListToArray(LST_Pipes, Labels, True)
            LoadPipesIntoList(LST_Pipes, False, False, False)
            SelectItemsInListFromArray(LST_Pipes, Labels, NumPresentlySelected, False)

            ' Clears the highlight left by the reload, so only the check marks show which pipes
            ' are chosen.
            LST_Pipes.SelectedItems.Clear()

            LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
        End With

    End Sub

    ''' <summary>
    ''' Starts from a fresh CPipe in PipeObj(0), so the dialog edits a blank template at index 0
    ''' rather than a real pipe. Only an OK result moves the directions to step 3 and builds the
    ''' edit grid from that template.
    ''' </summary>
    Private Sub BTN_OpenSpecWindow_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OpenSpecWindow.Click
        Dim i As Integer
        Dim InitialFlowValue As Single
        Dim InitialSeperationValue As Single
        Dim Frm As PipeForm

        With Me
            i = 0
            PipeObj(0) = Nothing

            PipeObj(0) = New CPipe
            InitialFlowValue = -1
            InitialSeperationValue = -1
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Frm = New PipeForm
            Frm.FormUsage = specwinUsageEnum.specwinUsageGlobalEdit
            Frm.CurrentPipeIndex = 0

            If Frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Call Directions_SetupForNextStep(3)
                Call SetupEditGrid()
            Else
                'Do nothing
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after either result.
            Frm.Dispose()

        End With
    End Sub

    ''' <summary>
    ''' Enables and shows the parameter controls, loads the template into the grid, and formats the
    ''' grid as an outline. It is reached after the spec window returns OK.
    ''' </summary>
    Private Sub SetupEditGrid()
        Dim ParamsExist As Boolean
        Dim i As Integer
        With Me
            BTN_SelectData_All.Enabled = True
            BTN_SelectData_None.Enabled = True
            BTN_SelectData_Invert.Enabled = True
            LBL_Parameters.Enabled = True
            BTN_ApplyChanges.Enabled = True
            OPT_ShowGEParams_All.Enabled = True
            OPT_ShowGEParams_Selected.Enabled = True
            OPT_ShowGEParams_CollapseAll.Enabled = True

            OPT_ShowGEParams_All.Checked = True

            BTN_SelectData_All.Visible = True
            BTN_SelectData_None.Visible = True
            BTN_SelectData_Invert.Visible = True
            LBL_Parameters.Visible = True

            If OPT_PipeTypes_Existing.Checked = True Then
                ' Index 0 is the template itself, so only a positive selected value names a source
                ' pipe. Otherwise the template keeps whatever the dialog left in it.
                If CMB_ExistingPipes.AFTListSelectedValue > 0 Then
                    PipeObj(0).CopyMeFrom(PipeObj(CMB_ExistingPipes.AFTListSelectedValue), 2)
                End If
            End If

            ' FillEditGrid writes the template's parameters into the grid rows. The outline
            ' formatting below is applied to those rows.
            ParamsExist = PipeObj(0).FillEditGrid(GRD_SpecificPipeChanges)

            With GRD_SpecificPipeChanges
                .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
                ' Outline merging, with symbols in column 0, gives each group a +/- node.
                ' IsCollapsed in the handlers below acts on these nodes, and the 20-wide column 0
                ' holds the symbols.
                .MergeCells = MergeSettings.flexMergeOutline
                .GridLines = GridStyleSettings.flexGridFlatHorz
                .OutlineCol = 0
                .OutlineBar = OutlineBarSettings.flexOutlineBarSymbols

                .ColWidth(0) = 20
                .AutoSizeCols(1, 1, 10)
                .AutoSizeCols(2, 2, 20)
                .AutoSizeCols(3, .Cols - 1, 5)
            End With

            OPT_ShowGEParams_All.Visible = True
            OPT_ShowGEParams_Selected.Visible = True
            OPT_ShowGEParams_CollapseAll.Visible = True

            GRD_SpecificPipeChanges.Visible = True

            GRD_SpecificPipeChanges.ColAlignment(3) = 1
            GRD_SpecificPipeChanges.ColAlignment(4) = 1

            GRD_SpecificPipeChanges.Select(0, 0)

        End With

    End Sub

    ''' <summary>
    ''' ListSelect's first argument picks the action. This handler passes -1 for All, and the
    ''' Invert, None and Workspace handlers pass 1, 0 and 2.
    ''' </summary>
    Private Sub BTN_Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_All.Click
        ListSelect(-1, LST_Pipes, True)
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
        CheckForStepFour()
    End Sub
    Private Sub BTN_Select_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Invert.Click
        ListSelect(1, LST_Pipes, True)
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
        CheckForStepFour()
    End Sub
    Private Sub BTN_Select_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_None.Click
        ListSelect(0, LST_Pipes, True)
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Copies the current checks into SelectSpecialForm and, unless the dialog was cancelled,
    ''' copies its result back. Both lists are matched by each item's object index (Value), not by
    ''' position, so the two lists may order their items differently.
    ''' </summary>
    Private Sub BTN_Select_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Special.Click
        Dim PI As Integer
        Dim objindex As Integer
        Dim i As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim Frm As SelectSpecialForm
        Frm = New SelectSpecialForm

        With Frm

            .AllowOnlyObjType = ObjectType.ePipe
            For i = 0 To (.LST_ShowPipes.AFTList.Count - 1)
                objindex = .LST_ShowPipes.AFTList.Item(i).Value
                PI = LST_Pipes.AFTListGetIndex(objindex)
                ' Items only get checked here, so the dialog's own defaults stay for pipes that
                ' are unchecked in LST_Pipes.
                If LST_Pipes.GetItemChecked(PI) = True Then .LST_ShowPipes.SetItemChecked(i, True)
            Next i

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            .ShowDialog(Me)
            If FormWasCancelled(Frm) Then
                'Do nothing
            Else
                LST_Pipes.Visible = False
                For i = 0 To (.LST_ShowPipes.AFTList.Count - 1)
                    objindex = .LST_ShowPipes.AFTList.Item(i).Value
                    PI = LST_Pipes.AFTListGetIndex(objindex)
                    ' Both outcomes are written back, so a pipe the user cleared in the dialog is
                    ' also cleared in LST_Pipes.
                    If .LST_ShowPipes.GetItemChecked(i) = True Then
                        LST_Pipes.SetItemChecked(PI, True)
                    Else
                        LST_Pipes.SetItemChecked(PI, False)
                    End If
                Next i
                LST_Pipes.SelectedItems.Clear()
                LST_Pipes.Visible = True

                LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
                CheckForStepFour()
            End If

        End With
        ' Disposed whether or not the dialog was cancelled.
        Frm.Dispose()

    End Sub

    ''' <summary>
    ''' LoadFlag stays True only while GridSelect ticks every row, and is cleared before step four
    ''' is checked. The Invert and None handlers follow the same pattern with modes 1 and 0.
    ''' </summary>
    Private Sub BTN_SelectData_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_All.Click
        LoadFlag = True
        GridSelect(-1, GRD_SpecificPipeChanges, True)
        GRD_SpecificPipeChanges.Visible = True
        LoadFlag = False
        CheckForStepFour()
    End Sub
    Private Sub BTN_SelectData_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_Invert.Click
        LoadFlag = True
        GridSelect(1, GRD_SpecificPipeChanges, True)
        GRD_SpecificPipeChanges.Visible = True
        LoadFlag = False
        CheckForStepFour()
    End Sub
    Private Sub BTN_SelectData_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_None.Click
        LoadFlag = True
        GridSelect(0, GRD_SpecificPipeChanges, True)
        GRD_SpecificPipeChanges.Visible = True
        LoadFlag = False
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the option is cleared, so that case returns at once and only
    ''' a newly chosen All reloads the list.
    ''' </summary>
    Private Sub OPT_DisplayPipes_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayPipes_All.CheckedChanged
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        If OPT_DisplayPipes_All.Checked = False Then Exit Sub

        LoadFlag = True

        LoadPipesIntoListAndSelect()

        ' Clears the highlight so no pipe looks current after the reload. The count label is then
        ' rebuilt from the checks.
        LST_Pipes.SelectedIndex = -1

        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")

        LoadFlag = False
        CheckForStepFour()
    End Sub
    ''' <summary>
    ''' Drops the unchecked pipes from the list. Choosing All again restores them through
    ''' LoadPipesIntoListAndSelect with the checks kept. Unlike All, this handler does not set
    ''' LoadFlag or call CheckForStepFour.
    ''' </summary>
    Private Sub OPT_DisplayPipes_Selected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayPipes_Selected.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        If OPT_DisplayPipes_Selected.Checked = False Then Exit Sub
        RemoveListBoxUnselectedItems(LST_Pipes)

        LST_Pipes.SelectedIndex = -1

        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub
    ''' <summary>
    ''' Expands every row below header row 0. There is no Checked test here, so the loop also runs
    ''' when this option is cleared.
    ''' </summary>
    Private Sub OPT_ShowGEParams_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_All.CheckedChanged
        Dim i As Integer

        With GRD_SpecificPipeChanges
            For i = 1 To .Rows - 1
                .IsCollapsed(i) = False
            Next i
        End With
    End Sub
    ''' <summary>
    ''' Collapses every row below the header. Like the All handler, it also runs when the option is
    ''' cleared.
    ''' </summary>
    Private Sub OPT_ShowGEParams_CollapseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_CollapseAll.CheckedChanged
        Dim i As Integer

        With GRD_SpecificPipeChanges
            For i = 1 To .Rows - 1
                .IsCollapsed(i) = True
            Next i
        End With
    End Sub
    ''' <summary>
    ''' Rows with RowData 0 close the run of rows above them, and the last row closes the final run.
    ''' Each run is then shown as only its ticked rows, or collapsed if none is ticked. For example,
    ''' with row 2 ticked and row 5 holding RowData 0, rows 1, 3 and 4 are hidden, row 2 stays
    ''' shown, and the next run starts at row 5.
    ''' </summary>
    Private Sub OPT_ShowGEParams_Selected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_Selected.CheckedChanged
        Dim Fg As C1FlexGridClassic
        Dim i As Integer
        Dim j As Integer
        Dim ChildSel As Boolean
        Dim ChildrenStartRow As Integer
        Dim ChildrenEndRow As Integer
        Dim HideRows As Boolean

        Fg = GRD_SpecificPipeChanges

        HideRows = False

        ' Row 0 is the header, so the first run starts at row 1.
        ChildrenStartRow = 1

        For i = 1 To Fg.Rows - 1

            ' A ticked row is tested first, so a ticked row other than the last never closes a run
            ' even when its RowData is 0.
            If Fg.Cell(CellPropertySettings.flexcpChecked, i, 1, i, 1) = CellCheckedSettings.flexChecked Then
                'TYPE OF ROW CHECKED
                ChildSel = True
            ElseIf (Fg.RowData(i) = 0) Or (i = Fg.Rows - 1) Then
                'LAST ROW IN GROUP
                If i = Fg.Rows - 1 Then
                    ChildrenEndRow = i
                Else
                    ChildrenEndRow = i - 1
                End If
                HideRows = True
            End If
            ' The last row always closes the final run, even when it is ticked, so a run ending in
            ' a ticked row is still processed.
            If i = Fg.Rows - 1 Then
                ChildrenEndRow = i
                HideRows = True
            End If

            If HideRows Then

                ' In a run with at least one tick, each row is hidden or shown by its own tick, so
                ' an unticked start row is hidden too. A run with no tick is instead folded at its
                ' start row's outline node.
                If ChildSel Then 'Child of Selected group type
                    'KEEP ROWS VISIBLE
                    For j = ChildrenStartRow To ChildrenEndRow
                        If Fg.Cell(CellPropertySettings.flexcpChecked, j, 1, j, 1) = CellCheckedSettings.flexUnchecked Then
                            Fg.RowHidden(j) = True
                        Else
                            Fg.RowHidden(j) = False
                        End If
                    Next j
                Else
                    'Turn off this group
                    Fg.IsCollapsed(ChildrenStartRow) = True
                End If

                ' The closing row is part of the next run, which starts at it.
                ChildrenStartRow = i
                ' Reset here so that the ticks of one run do not carry into the next run.
                HideRows = False
                ChildSel = False

            End If

        Next i

    End Sub
    ''' <summary>
    ''' Mode 2 of ListSelect is used for this button, and the count label is refreshed afterwards.
    ''' </summary>
    Private Sub BTN_Select_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Workspace.Click
        ListSelect(2, LST_Pipes, True)
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
    End Sub

    ''' <summary>
    ''' GridClickCheck handles the click on the parameter grid first. Step four is then checked
    ''' against the grid's new state.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SpecificPipeChanges.MouseClick
        GridClickCheck(GRD_SpecificPipeChanges)
        CheckForStepFour()
    End Sub

    Private Sub UpdateAppliedPipes()
        'This routine hides the parameter grid and its controls and resets the
        'pipe data selection for the chosen pipe type

        With GRD_SpecificPipeChanges
            ' Setting Rows to 0 discards every parameter row, so stale values cannot remain
            ' visible. BTN_ApplyChanges stays disabled until SetupEditGrid enables it again.
            .Rows = 0
            GRD_SpecificPipeChanges.Visible = False
        End With

        BTN_SelectData_All.Visible = False
        BTN_SelectData_Invert.Visible = False
        BTN_SelectData_None.Visible = False
        OPT_ShowGEParams_All.Visible = False
        OPT_ShowGEParams_Selected.Visible = False
        OPT_ShowGEParams_CollapseAll.Visible = False
        LBL_Parameters.Visible = False
        LBL_GridHidden_Template.Visible = True

        BTN_OpenSpecWindow.Enabled = True
        BTN_ApplyChanges.Enabled = False

        ' In New mode the grid only comes back after the spec window returns OK, so the button and
        ' its prompt are set up here.
        If OPT_PipeTypes_New.Checked = True Then
            BTN_OpenSpecWindow.Text = "Select &Pipe Data..."
            LBL_GridHidden_Template.Text = "Click 'Select Pipe Data...' to Specify Parameters"
            BTN_OpenSpecWindow.Enabled = True
            LBL_GridHidden_Template.Visible = True
            LBL_GridHidden_Existing.Visible = False
            LBL_ExistingInfo.Visible = False
            LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
        ElseIf OPT_PipeTypes_Existing.Checked = True Then
            ' In Existing mode the template is rebuilt at once from the chosen pipe, and the spec
            ' window is disabled. With no positive selection the template stays a blank CPipe and
            ' the info label is left as it was.
            PipeObj(0) = Nothing
            PipeObj(0) = New CPipe
            If OPT_PipeTypes_Existing.Checked = True Then
                If CMB_ExistingPipes.AFTListSelectedValue > 0 Then
                    PipeObj(0).CopyMeFrom(PipeObj(CMB_ExistingPipes.AFTListSelectedValue), 2)
                    LBL_ExistingInfo.Visible = True
                    LBL_ExistingInfo.Text = "Data Copied From Pipe " + CMB_ExistingPipes.AFTListSelectedNameText
                End If
            End If

            BTN_OpenSpecWindow.Enabled = False
            LBL_GridHidden_Template.Visible = False
            LBL_GridHidden_Existing.Visible = True
            LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_Pipes, MaxPipeIndex, "Selected:")
        End If

    End Sub

    ''' <summary>
    ''' Toggles the directions flyout. After either showing or hiding it, the directions are set up
    ''' again for the current StepNumber.
    ''' </summary>
    Private Sub BTN_Directions_Click(sender As Object, e As EventArgs) Handles BTN_Directions.Click
        If FLY_Directions.IsPopupOpen Then
            FLY_Directions.HidePopup(True)
        Else
            FLY_Directions.ShowPopup()
        End If

        Directions_SetupForNextStep(StepNumber)

    End Sub


End Class
