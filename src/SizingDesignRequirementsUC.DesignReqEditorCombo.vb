' Lets the user edit design requirements through a shared combo box and controls which rows of the
' application grid are shown. GRD_DesignRequirements has one row per requirement, and grid row N
' maps to ConstraintSet(N) of the constraint manager for the active object type (pipes, pumps,
' control valves or junctions). When the combo closes, the code reads the row's parameter,
' location and max/min text, plus the value just picked, to find the matching constraint type
' index. It writes that index into the grid and the manager, then refreshes the dependent lists,
' headers, checkboxes, colours and the model save flag. The display handlers hide or collapse
' GRD_DesignReqApplication rows according to whether any cell in them is checked.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shows only the application rows that have at least one checked cell. Pipes are handled in
    ''' two passes, first finding each pipe group's child row range and then showing or collapsing
    ''' it; the other object types are filtered row by row.
    ''' </summary>
    Private Sub OPT_DisplayDRApplication_Selected_Click(sender As Object, e As EventArgs) Handles OPT_DisplayDRApplication_Selected.Click

        With GRD_DesignReqApplication

            Select Case ActiveDesignReqObjType

                Case constraintTypeEnum.constraintPipes

                    'if a design requirement is specified for pipe section, then expand the pipe to the last
                    'pipe of that section.   Otherwise, collapse the pipe to the first pipe since all pipes
                    'are sized independently.   If a pipe has no entries at all, then collapse it

                    Dim PipeBegin As Integer
                    Dim PipeEnd As Integer
                    Dim r As Integer
                    Dim c As Integer
                    Dim FoundPipe As Integer
                    Dim subRowCount As Integer
                    Dim PipeRowBegin() As Integer
                    Dim PipeRowEnd() As Integer
                    Dim PipeRowData() As Integer
                    Dim PipeExpand() As Boolean
                    Dim FoundPipeBegin As Boolean

                    ' Each array is indexed by group number, and there can never be more groups
                    ' than grid rows, so sizing by .Rows is always large enough.
                    ReDim PipeRowBegin(.Rows)
                    ReDim PipeRowEnd(.Rows)
                    ReDim PipeRowData(.Rows)
                    ReDim PipeExpand(.Rows)

                    subRowCount = 0
                    FoundPipe = 0

                    ' First pass: walk the rows in order and record, for each group, its header
                    ' row, its first and last child rows, and whether any child row has a checked
                    ' cell.
                    For r = 1 To (.Rows - 1)

                        ' Compares the hidden cell data string in column 0, not the displayed
                        ' text.
                        If CommonControls.GetGridCellDataString(GRD_DesignReqApplication, r, 0) = "No Pipe" Then
                            r += 1
                            Continue For
                        End If

                        ' A RowData value of 0 marks a group header row. It opens a new group,
                        ' numbered from 1, and resets the checked-cell search for that group.
                        If .RowData(r) = 0 Then
                            FoundPipeBegin = True
                            subRowCount += 1
                            FoundPipe = 0
                            PipeExpand(subRowCount) = False
                            PipeRowData(subRowCount) = r
                        ElseIf FoundPipeBegin = True Then
                            ' The row right after a header is the group's first child row.
                            ' FoundPipeBegin is cleared so that every later row is treated as an
                            ' extra child.
                            PipeRowBegin(subRowCount) = r

                            ' FoundPipe stays 1 once any child in the group has a checked cell, so
                            ' the remaining rows of the group skip the column scan.
                            If FoundPipe = 0 Then
                                For c = 1 To (.Cols - 1)

                                    If .Cell(CellPropertySettings.flexcpChecked, r, c) = CellCheckedSettings.flexChecked Then
                                        FoundPipe = 1
                                        PipeExpand(subRowCount) = True
                                    End If
                                Next c
                            End If

                            FoundPipeBegin = False
                        Else
                            ' Each further child row overwrites the end row, so the group's last
                            ' child is what remains. For a group with only one child, PipeRowEnd
                            ' stays 0 and the reveal loop below runs zero times for it.
                            PipeRowEnd(subRowCount) = r

                            If FoundPipe = 0 Then
                                For c = 1 To (.Cols - 1)

                                    If .Cell(CellPropertySettings.flexcpChecked, r, c) = CellCheckedSettings.flexChecked Then
                                        FoundPipe = 1
                                        PipeExpand(subRowCount) = True
                                    End If
                                Next c
                            End If
                        End If
                    Next r

                    ' Second pass: expand only the groups that have a checked cell. All other
                    ' groups are collapsed, whatever their earlier state.
                    For i = 1 To subRowCount
                        If PipeExpand(i) Then
                            ' Collapse state is set on the first child row recorded for the group,
                            ' not on the header row itself.
                            .IsCollapsed(PipeRowBegin(i)) = False

                            PipeBegin = (PipeRowBegin(i))
                            PipeEnd = (PipeRowEnd(i))

                            ' For example, with a header at row 1 and children at rows 2 to 4,
                            ' this loop visits rows 2, 3 and 4 and hides any of them that has no
                            ' checked cell.
                            For r = PipeBegin To PipeEnd
                                .IsCollapsed(r) = False

                                ' A row starts out hidden as each unchecked cell is tested. The
                                ' first checked cell makes it visible and stops the scan, so the
                                ' row ends visible only if some column from 1 onward is checked.
                                For c = 1 To (.Cols - 1)
                                    If .Cell(CellPropertySettings.flexcpChecked, r, c) = CellCheckedSettings.flexChecked Then
                                        .RowHidden(r) = False
                                        Exit For
                                    Else
                                        .RowHidden(r) = True
                                    End If
                                Next c
                            Next r
                        Else
                            .IsCollapsed(PipeRowBegin(i)) = True
                        End If
                    Next i

                ' The other object types have no grouping. Every data row is hidden first and then
                ' shown again if any of its cells is checked.
                Case Else        'constraintPumps, constraintCVs, constraintJcts

                    For r = 1 To (.Rows - 1)

                        .RowHidden(r) = True

                        For c = 1 To (.Cols - 1)

                            If .Cell(CellPropertySettings.flexcpChecked, r, c) = CellCheckedSettings.flexChecked Then
                                .RowHidden(r) = False
                                Exit For
                            End If
                        Next c
                    Next r

            End Select
        End With

        ' Refreshes the count label after the set of visible rows has changed.
        UpdateNumberShownLabel()
    End Sub

    ''' <summary>
    ''' Collapses every group header row except two kinds: the one whose displayed text is "Pipes
    ''' Sized Independently" and any whose column 0 cell data string is "No Pipe".
    ''' </summary>
    Private Sub OPT_DisplayDRApplication_CollapseAll_Click(sender As Object, e As EventArgs) Handles OPT_DisplayDRApplication_CollapseAll.Click

        Dim r As Integer

        With GRD_DesignReqApplication
            For r = 1 To (.Rows - 1)
                ' The first test reads the displayed text through TextMatrix, while the "No Pipe"
                ' test below reads the cell's data string.
                If (.RowData(r) = 0) And Not (.TextMatrix(r, 0) = "Pipes Sized Independently") Then
                    If CommonControls.GetGridCellDataString(GRD_DesignReqApplication, r, 0) <> "No Pipe" Then
                        .IsCollapsed(r) = True
                    End If
                End If
            Next r
        End With

        UpdateNumberShownLabel()
    End Sub

    ''' <summary>
    ''' Applies the combo's choice to the design requirement cell at FilledRow and FilledCol. The
    ''' four object types repeat the same steps against their own constraint manager.
    ''' </summary>
    Private Sub CMB_DesignReqEditor_DropDownClosed(sender As Object, e As EventArgs) Handles CMB_DesignReqEditor.DropDownClosed

        Dim InitialFilledRow As Integer
        Dim InitialFilledCol As Integer
        Dim ParamChanged As Boolean
        Dim NewParamIndex As Integer
        Dim parameterIndex As Integer
        Dim DRFilledRow As Integer

        InitialFilledRow = FilledRow
        InitialFilledCol = FilledCol
        ParamChanged = False

        With GRD_DesignRequirements
            ' A FilledRow of 0 or less means no data row is being edited, so nothing is changed
            ' and the save flag is not set.
            If FilledRow > 0 Then
                DRFilledRow = FilledRow
            Else
                Exit Sub
            End If
        End With

        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes          'for pipes

                Select Case (FilledCol)
                    ' Parameter column: the constraint type changes, so the dependent lists are
                    ' rebuilt and the stored value is reset.
                    Case grdDRColEnum.grdDRColParameter

                        With GRD_DesignRequirements
                            ' Picking the same parameter as before leaves the row as it is. This
                            ' exit also skips the header, colour and save-flag updates at the end.
                            If CMB_DesignReqEditor.SelectedItem = PreviousParameterSelection Then Exit Sub

                            ' A parameter is added to the constraint set only when the row had no
                            ' parameter before. Changing one real parameter to another reuses the
                            ' existing entry.
                            If PreviousParameterSelection = "<select parameter>" Then
                                ParamChanged = True
                            End If
                            SetLocationComboList(FilledRow, True)
                            SetMaxMinComboList(FilledRow, True)

                            ' The lookup also stores the index found in the row's column 2 cell
                            ' data. NewParamIndex then maps that index to the manager's
                            ' ConstraintType value, which is used only when a new parameter is
                            ' added.
                            parameterIndex = DetermineNewParameterTypeIndex(Optimization.PipeConstraints, FilledCol)
                            NewParamIndex = Optimization.PipeConstraints.ConstraintType(parameterIndex)

                            If ParamChanged Then
                                Optimization.PipeConstraints.ConstraintSet(FilledRow).AddConstraintParam(NewParamIndex, "", COMMON.GetSpecialOutputFlags(3, False), "")

                                ' A negative unit type in slot 1 means the parameter has no units,
                                ' so "None" is stored. Otherwise the preferred units for the
                                ' type's unit type are used.
                                If Optimization.PipeConstraints.ConstraintSet(FilledRow).ConstraintUnitType(1) < 0 Then
                                    Optimization.PipeConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = "None"
                                Else
                                    Optimization.PipeConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = CompData.ParameterData.PreferredUnits(Optimization.PipeConstraints.ConstraintUnitType(parameterIndex))
                                End If
                            End If

                            ' A new parameter invalidates the old value, so the grid's column 5
                            ' text is cleared and the model value is set to Single.MinValue.
                            GRD_DesignRequirements.TextMatrix(FilledRow, 5) = ""
                            Optimization.PipeConstraints.ConstraintSet(FilledRow).ConstraintValue(1) = Single.MinValue
                            CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, parameterIndex, FilledRow, 2)
                            SetValueUnitList(FilledRow, True)
                        End With

                    ' A change to max/min or location can select a different constraint type, so
                    ' the index is looked up again with the combo's new text in place of that
                    ' column.
                    Case grdDRColEnum.grdDRParamMaxMin
                        parameterIndex = DetermineNewParameterTypeIndex(Optimization.PipeConstraints, FilledCol)

                    Case grdDRColEnum.grdDRParamLocation
                        parameterIndex = DetermineNewParameterTypeIndex(Optimization.PipeConstraints, FilledCol)

                    ' A units change does not alter the constraint type, so the index already
                    ' stored in column 2's cell data is reused.
                    Case grdDRColEnum.grdDRColValueUnits
                        parameterIndex = CommonControls.GetGridCellDataInteger(GRD_DesignRequirements, FilledRow, 2)
                End Select

                ' The grid row doubles as the constraint set index here. The index is written back
                ' into column 2 again afterwards.
                UpdateConstraintData(Optimization.PipeConstraints, DRFilledRow, parameterIndex, FilledCol)
                CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, parameterIndex, DRFilledRow, 2)

            ' Same steps as for pipes. The one difference is that a location change also rebuilds
            ' the max/min list before the index is looked up.
            Case constraintTypeEnum.constraintPumps          'for pumps

                Select Case (FilledCol)
                    Case grdDRColEnum.grdDRColParameter

                        With GRD_DesignRequirements
                            If CMB_DesignReqEditor.SelectedItem = PreviousParameterSelection Then Exit Sub

                            If PreviousParameterSelection = "<select parameter>" Then
                                ParamChanged = True
                            End If
                            SetLocationComboList(FilledRow, True)
                            SetMaxMinComboList(FilledRow, True)

                            parameterIndex = DetermineNewParameterTypeIndex(Optimization.PumpConstraints, FilledCol)
                            NewParamIndex = Optimization.PumpConstraints.ConstraintType(parameterIndex)

                            If ParamChanged Then
                                Optimization.PumpConstraints.ConstraintSet(FilledRow).AddConstraintParam(NewParamIndex, "", COMMON.GetSpecialOutputFlags(3, False), "")

                                If Optimization.PumpConstraints.ConstraintSet(FilledRow).ConstraintUnitType(1) < 0 Then
                                    Optimization.PumpConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = "None"
                                Else
                                    Optimization.PumpConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = CompData.ParameterData.PreferredUnits(Optimization.PumpConstraints.ConstraintUnitType(parameterIndex))
                                End If


                            End If

                            GRD_DesignRequirements.TextMatrix(FilledRow, 5) = ""
                            Optimization.PumpConstraints.ConstraintSet(FilledRow).ConstraintValue(1) = Single.MinValue
                            CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, parameterIndex, FilledRow, 2)
                            SetValueUnitList(FilledRow, True)

                        End With

                    Case grdDRColEnum.grdDRParamMaxMin
                        parameterIndex = DetermineNewParameterTypeIndex(Optimization.PumpConstraints, FilledCol)

                    Case grdDRColEnum.grdDRParamLocation
                        SetMaxMinComboList(FilledRow, True)
                        parameterIndex = DetermineNewParameterTypeIndex(Optimization.PumpConstraints, FilledCol)

                    Case grdDRColEnum.grdDRColValueUnits
                        parameterIndex = CommonControls.GetGridCellDataInteger(GRD_DesignRequirements, FilledRow, 2)
                End Select


                UpdateConstraintData(Optimization.PumpConstraints, DRFilledRow, parameterIndex, FilledCol)
                CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, parameterIndex, DRFilledRow, 2)

            ' Same steps as for pipes, against the control valve constraint manager.
            Case constraintTypeEnum.constraintCVs           'for CVs

                Select Case (FilledCol)
                    Case grdDRColEnum.grdDRColParameter

                        With GRD_DesignRequirements
                            If CMB_DesignReqEditor.SelectedItem = PreviousParameterSelection Then Exit Sub

                            If PreviousParameterSelection = "<select parameter>" Then
                                ParamChanged = True
                            End If
                            SetLocationComboList(FilledRow, True)
                            SetMaxMinComboList(FilledRow, True)

                            parameterIndex = DetermineNewParameterTypeIndex(Optimization.CVConstraints, FilledCol)
                            NewParamIndex = Optimization.CVConstraints.ConstraintType(parameterIndex)

                            If ParamChanged Then
                                Optimization.CVConstraints.ConstraintSet(FilledRow).AddConstraintParam(NewParamIndex, "", COMMON.GetSpecialOutputFlags(3, False), "")

                                If Optimization.CVConstraints.ConstraintSet(FilledRow).ConstraintUnitType(1) < 0 Then
                                    Optimization.CVConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = "None"
                                Else
                                    Optimization.CVConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = CompData.ParameterData.PreferredUnits(Optimization.CVConstraints.ConstraintUnitType(parameterIndex))
                                End If


                            End If

                            GRD_DesignRequirements.TextMatrix(FilledRow, 5) = ""
                            Optimization.CVConstraints.ConstraintSet(FilledRow).ConstraintValue(1) = Single.MinValue
                            CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, parameterIndex, FilledRow, 2)
                            SetValueUnitList(FilledRow, True)
                        End With

                    Case grdDRColEnum.grdDRParamMaxMin
                        parameterIndex = DetermineNewParameterTypeIndex(Optimization.CVConstraints, FilledCol)

                    Case grdDRColEnum.grdDRParamLocation
                        parameterIndex = DetermineNewParameterTypeIndex(Optimization.CVConstraints, FilledCol)

                    Case grdDRColEnum.grdDRColValueUnits
                        parameterIndex = CommonControls.GetGridCellDataInteger(GRD_DesignRequirements, FilledRow, 2)
                End Select

                UpdateConstraintData(Optimization.CVConstraints, DRFilledRow, parameterIndex, FilledCol)
                CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, parameterIndex, DRFilledRow, 2)

            ' Same steps as for pipes, against the junction constraint manager.
            Case constraintTypeEnum.constraintJcts           'for junctions

                Select Case (FilledCol)
                    Case grdDRColEnum.grdDRColParameter

                        With GRD_DesignRequirements
                            If CMB_DesignReqEditor.SelectedItem = PreviousParameterSelection Then Exit Sub

                            If PreviousParameterSelection = "<select parameter>" Then
                                ParamChanged = True
                            End If
                            SetLocationComboList(FilledRow, True)
                            SetMaxMinComboList(FilledRow, True)

                            parameterIndex = DetermineNewParameterTypeIndex(Optimization.JctConstraints, FilledCol)
                            NewParamIndex = Optimization.JctConstraints.ConstraintType(parameterIndex)

                            If ParamChanged Then
                                Optimization.JctConstraints.ConstraintSet(FilledRow).AddConstraintParam(NewParamIndex, "", COMMON.GetSpecialOutputFlags(3, False), "")

                                If Optimization.JctConstraints.ConstraintSet(FilledRow).ConstraintUnitType(1) < 0 Then
                                    Optimization.JctConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = "None"
                                Else
                                    Optimization.JctConstraints.ConstraintSet(FilledRow).ConstraintUnits(1) = CompData.ParameterData.PreferredUnits(Optimization.JctConstraints.ConstraintUnitType(parameterIndex))
                                End If


                            End If

                            GRD_DesignRequirements.TextMatrix(FilledRow, 5) = ""
                            Optimization.JctConstraints.ConstraintSet(FilledRow).ConstraintValue(1) = Single.MinValue
                            CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, parameterIndex, FilledRow, 2)
                            SetValueUnitList(FilledRow, True)
                        End With

                    Case grdDRColEnum.grdDRParamMaxMin
                        parameterIndex = DetermineNewParameterTypeIndex(Optimization.JctConstraints, FilledCol)

                    Case grdDRColEnum.grdDRParamLocation
                        parameterIndex = DetermineNewParameterTypeIndex(Optimization.JctConstraints, FilledCol)

                    Case grdDRColEnum.grdDRColValueUnits
                        parameterIndex = CommonControls.GetGridCellDataInteger(GRD_DesignRequirements, FilledRow, 2)
                End Select

                UpdateConstraintData(Optimization.JctConstraints, DRFilledRow, parameterIndex, FilledCol)
                CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, parameterIndex, DRFilledRow, 2)

        End Select

        ' These follow-up refreshes run for every object type and column once an edit has been
        ' applied.
        UpdateDRApplicationGridHeaders()

        ' For junctions, the checkbox update is passed the row below the edited one; all other
        ' types pass the edited row itself.
        If ActiveDesignReqObjType = constraintTypeEnum.constraintJcts Then 'junctions
            ShowHideCheckboxes(FilledRow + 1, True)
        Else
            ShowHideCheckboxes(FilledRow, True)
        End If

        Call SetDRGridRowColors(FilledRow)

        ' Column widths are recomputed because the new selection can be longer than the old cell
        ' text.
        GRD_DesignRequirements.AutoSizeCols(20)

        'model has changed....save flag....
        FORMSizingPanel.SetModelSaveFlag()

    End Sub

    ''' <summary>
    ''' Every key, not only the arrow keys, is marked as handled, so the combo's own keyboard
    ''' handling never changes the selection.
    ''' </summary>
    Private Sub CMB_DesignReqEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles CMB_DesignReqEditor.KeyDown
        'Added to trap arrow keys
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Returns the first constraint type whose family name, location and max/min all match the row,
    ''' or -1 if none does. The column being edited takes its text from the combo; the other two
    ''' come from the grid row. As a side effect, the result is also stored in the row's column 2
    ''' cell data.
    ''' </summary>
    Private Function DetermineNewParameterTypeIndex(ByRef LocalConstraintObject As CConstraintManager, ByRef SelectedColumn As grdDRColEnum) As Integer
        'Function Returns the index of the requested constraint type by searching the Parameter, MaxMin and Loc. values in the requested grid row

        Dim ParamTypeText As String

        Dim ParamLocationIndex As ParamLocationEnum
        Dim MinMaxCaseValueIndex As ConstraintMinMaxEnum

        Dim ConstraintTypeIndex As Integer = -1
        Dim i As Integer

        'get param type value
        If SelectedColumn = grdDRColEnum.grdDRColParameter Then
            ' Column 2 holds the parameter text, column 3 the location and column 4 the max/min.
            ParamTypeText = CMB_DesignReqEditor.SelectedItem.ToString
        Else
            ParamTypeText = GRD_DesignRequirements.TextMatrix(FilledRow, 2)
        End If

        ' Removes a trailing parenthesised suffix together with the space before it, so "Flow
        ' (abc)" becomes "Flow". The two gradeline names keep their parentheses because those are
        ' part of the family name.
        If ParamTypeText.Contains("(") And (ParamTypeText <> "Gradeline Hydraulic (HGL)") And (ParamTypeText <> "Gradeline Energy (EGL)") Then
            ParamTypeText = ParamTypeText.Remove(ParamTypeText.IndexOf("(") - 1)
        End If

        'get min max enum value
        If SelectedColumn = grdDRColEnum.grdDRParamMaxMin Then
            MinMaxCaseValueIndex = GetConstraintMaxMinValueFromText(CMB_DesignReqEditor.SelectedItem)
        Else
            MinMaxCaseValueIndex = GetConstraintMaxMinValueFromText(GRD_DesignRequirements.TextMatrix(FilledRow, 4))
        End If

        'get location enum value
        If SelectedColumn = grdDRColEnum.grdDRParamLocation Then
            ParamLocationIndex = GetConstraintLocationValueFromText(CMB_DesignReqEditor.SelectedItem)
        Else
            ParamLocationIndex = GetConstraintLocationValueFromText(GRD_DesignRequirements.TextMatrix(FilledRow, 3))
        End If

        With LocalConstraintObject
            ' A linear search from 1 to NumConstraintTypes. The default indexed property of the
            ' manager supplies the max/min value compared for each type, and the first full match
            ' wins.
            For i = 1 To .NumConstraintTypes
                If .ConstraintTypeFamilyName(i) = ParamTypeText AndAlso .ConstraintTypeLocation(i) = ParamLocationIndex AndAlso LocalConstraintObject(i) = MinMaxCaseValueIndex Then
                    ConstraintTypeIndex = i
                    Exit For
                End If
            Next i
        End With

        ' The lookup writes its result into the grid even when it is -1.
        Call CommonControls.SetGridCellDataInteger(GRD_DesignRequirements, ConstraintTypeIndex, FilledRow, 2)

        Return ConstraintTypeIndex
    End Function

    ''' <summary>
    ''' Writes the chosen constraint type into slot 1 of the row's constraint set and sets the units
    ''' that go with it.
    ''' </summary>
    Private Sub UpdateConstraintData(ByRef LocalConstraintObject As CConstraintManager, ByRef LocalDRIndex As Integer, ByRef LocalDRTypeIndex As Integer, ByRef SelectedColumn As grdDRColEnum)

        'Update the datastructures that store the conditional logic
        With LocalConstraintObject
            ' The type index is stored before the unit type is checked below.
            .ConstraintSet(LocalDRIndex)(1) = LocalDRTypeIndex
            ' A negative unit type means the parameter has no units, so "None" is stored whichever
            ' column was edited.
            If LocalConstraintObject.ConstraintSet(LocalDRIndex).ConstraintUnitType(1) < 0 Then
                LocalConstraintObject.ConstraintSet(LocalDRIndex).ConstraintUnits(1) = "None"
            Else
                Select Case SelectedColumn
                    ' When units were the edited column, the combo's selection is taken as the new
                    ' units.
                    Case grdDRColEnum.grdDRColValueUnits
                        LocalConstraintObject.ConstraintSet(LocalDRIndex).ConstraintUnits(1) = CType(CMB_DesignReqEditor.SelectedItem, String)
                    Case Else
                        ' For any other column, the units currently shown in column 6 of the same
                        ' grid row are copied.
                        LocalConstraintObject.ConstraintSet(LocalDRIndex).ConstraintUnits(1) = GRD_DesignRequirements.TextMatrix(LocalDRIndex, 6)
                End Select
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the cursor and focus to the edited grid cell and widens its column once a selection
    ''' is committed.
    ''' </summary>
    Private Sub CMB_DesignReqEditor_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CMB_DesignReqEditor.SelectionChangeCommitted
        With GRD_DesignRequirements
            .Row = FilledRow
            .Col = FilledCol
            .AutoSizeCol(FilledCol, 20)
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Checks only the value column, and header row 0 is ignored. An empty entry is accepted, while
    ''' any other text must parse as a Double using the current culture.
    ''' </summary>
    Private Sub GRD_DesignRequirements_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles GRD_DesignRequirements.ValidateEdit
        If (e.Row = 0) Or (e.Col <> grdDRColEnum.grdDRColValue) Then
            Exit Sub
        End If

        Dim str As String
        Dim MyNumber As Double

        With GRD_DesignRequirements
            ' An empty or null edit is accepted without parsing, which leaves the value blank.
            If Not String.IsNullOrEmpty(.EditText) Then
                If Not Double.TryParse(.EditText, MyNumber) Then
                    str = "Only real numbers are allowed for Design Requirement values. Please enter a new value."
                    ShowMessage(str, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    ' The rejected text is cleared and e.Cancel is set, so the rejected text is
                    ' never committed.
                    .EditText = ""
                    e.Cancel = True

                    Exit Sub
                End If
            End If

            e.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Focuses the application grid as soon as the pointer enters it, so the user does not have to
    ''' click it first.
    ''' </summary>
    Private Sub GRD_DesignReqApplication_MouseEnter(sender As Object, e As EventArgs) Handles GRD_DesignReqApplication.MouseEnter
        With GRD_DesignReqApplication
            If Not .Focused Then
                .Focus()
            End If
        End With
    End Sub
End Class
