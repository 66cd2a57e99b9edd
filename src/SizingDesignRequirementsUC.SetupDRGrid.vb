' Builds and maintains the design-requirements grid, plus border drawing for the related
' application grid, on a sizing panel. SetupDRGrid hides the define and assign panels and resets
' GRD_DesignRequirements to a seven-column header row. It calls AddDRItemToGrid for each
' constraint set of the chosen object type, then applies alignment and borders and shows the
' panels again. BeforeEdit refuses edits while the sizing panel is locked, in the Name column, or
' past the parameter column while the placeholder is shown. AfterEdit writes an edited Value back
' into the constraint set whose index equals the grid row. SetValueUnitList fills either the Units
' cell or the shared combo editor from the parameter's unit type.
Option Explicit On

Imports EGIS.ShapeFileLib
Imports EGIS.ShapeFileZoomableLib

Imports C1.Win.C1FlexGrid.Classic

Imports Northwoods.Go

Imports System.IO.Path
Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Header cells get right borders and a style -2 bottom border. Junction rows get borders on
    ''' columns 0 and 1. Pipes and every other type get the same borders on column 0 only, so the
    ''' pipe branch and the Else branch draw identical lines.
    ''' </summary>
    Private Sub DrawDRApplicationGridLines(ByVal objectType As constraintTypeEnum)
        With GRD_DesignReqApplication
            Dim Row As Integer
            Dim Col As Integer

            For Col = 0 To .Cols - 1
                .DrawRightBorder(0, Col, 1)
                .DrawBottomBorder(0, Col, -2)
            Next

            If (objectType = constraintTypeEnum.constraintPipes) Then
                .DrawRightBorder(0, 0, 1)
            End If

            For Row = 1 To .Rows - 1
                If (objectType = constraintTypeEnum.constraintJcts) Then
                    .DrawRightBorder(Row, 0, 1)
                    .DrawRightBorder(Row, 1, 1)

                    .DrawBottomBorder(Row, 0, 1)
                    .DrawBottomBorder(Row, 1, 1)
                ElseIf (objectType = constraintTypeEnum.constraintPipes) Then
                    .DrawRightBorder(Row, 0, 1)
                    .DrawBottomBorder(Row, 0, 1)
                Else
                    .DrawBottomBorder(Row, 0, 1)
                    .DrawRightBorder(Row, 0, 1)
                End If
            Next Row
        End With
    End Sub
    Private Sub DrawDRGridLines(ByVal objectType As constraintTypeEnum)
        With GRD_DesignRequirements
            Dim Row As Integer
            Dim Col As Integer

            ' The header corner cell (column 0) is skipped for the -2 bottom border, because the
            ' row loop below gives it a width-1 bottom border like every other column-0 cell.
            For Col = 0 To .Cols - 1
                .DrawRightBorder(0, Col, 1)
                If Col <> 0 Then
                    .DrawBottomBorder(0, Col, -2)
                End If
            Next

            For Row = 0 To .Rows - 1
                .DrawBottomBorder(Row, 0, 1)
            Next Row
        End With
    End Sub
    Private Sub LoadPipesIntoListAndSelect()
        If EXE_Mode Then On Error Resume Next
    End Sub
    Private Sub LoadJctsIntoListAndSelect(ByVal JType As Integer)
    End Sub
    Private Sub UpdateObjTotalLabel()
    End Sub
    Private Sub CMB_DesignReqParams_SelectedIndexChanged_DEAD(sender As Object, e As EventArgs)

        If LoadFlag Then Exit Sub

    End Sub
    Private Sub SetupDRGrid(ByRef LocalObjectType As constraintTypeEnum)

        Dim I As Integer
        ' Both panels stay hidden while the grid is rebuilt and are shown again at the end of this
        ' method.
        PNL_DefineDR.Visible = False
        PNL_AssignDR.Visible = False

        With GRD_DesignRequirements
            .InitRENVEVIAGrid(Name, True)
            ' The grid stays hidden until SetDRGridAlignment sets Visible to True, so the rebuild
            ' is not painted one step at a time.
            .Visible = False
            .Clear()
            ' Clearing to zero rows and then adding one row leaves exactly the header row.
            ' Constraint set N therefore ends up at grid row N, which AfterEdit relies on.
            .Rows = 0
            .AddItem("")
            .InitCellDataStructForRow(.Rows - 1)
            .FixedRows = 1
            .FixedCols = 1
            ' Column 0 is the fixed row-header column. Columns 1 to 6 hold Name, Parameter,
            ' Location, Max/Min, Value and Units.
            .Cols = 7

            Dim Row As Integer
            Dim Col As Integer

            Row = 0
            .TextMatrix(0, 1) = "Name"
            .TextMatrix(0, 2) = "Parameter"
            .TextMatrix(0, 3) = "Location"
            .TextMatrix(0, 4) = "Max/Min"
            .TextMatrix(0, 5) = "Value"
            .TextMatrix(0, 6) = "Units"
            SetGridCellBold(GRD_DesignRequirements, True, Row, 0, Row, 6)
            ' Parameter, Location, Max/Min and Units share one combo editor, so its items must be
            ' refilled for the row being edited (SetValueUnitList does this for Units). Name and
            ' Value keep plain text editing.
            .ColumnCollection(2).Editor = CMB_DesignReqEditor
            .ColumnCollection(3).Editor = CMB_DesignReqEditor
            .ColumnCollection(4).Editor = CMB_DesignReqEditor
            .ColumnCollection(6).Editor = CMB_DesignReqEditor
        End With

        ' Only junction sets pass True as the last AddDRItemToGrid argument. Any other type value
        ' adds no rows and leaves just the header.
        Select Case LocalObjectType
            Case constraintTypeEnum.constraintPipes
                If PipeConstraints.NumConstraintSets > 0 Then
                    With GRD_DesignRequirements
                        For I = 1 To PipeConstraints.NumConstraintSets
                            AddDRItemToGrid(PipeConstraints, I, True, False)
                        Next I
                    End With
                End If
            Case constraintTypeEnum.constraintPumps
                With GRD_DesignRequirements
                    If PumpConstraints.NumConstraintSets > 0 Then
                        For I = 1 To PumpConstraints.NumConstraintSets
                            AddDRItemToGrid(PumpConstraints, I, True, False)
                        Next I
                    End If
                End With
            Case constraintTypeEnum.constraintCVs
                With GRD_DesignRequirements
                    If CVConstraints.NumConstraintSets > 0 Then
                        For I = 1 To CVConstraints.NumConstraintSets
                            AddDRItemToGrid(CVConstraints, I, True, False)
                        Next I
                    End If
                End With
            Case constraintTypeEnum.constraintJcts
                With GRD_DesignRequirements
                    If JctConstraints.NumConstraintSets > 0 Then
                        For I = 1 To JctConstraints.NumConstraintSets
                            AddDRItemToGrid(JctConstraints, I, True, True)
                        Next I
                    End If
                End With
        End Select

        ' Alignment runs before borders and is also the step that makes the grid visible. It
        ' clears the current cell, so the delete button is disabled to match the empty selection.
        SetDRGridAlignment()
        DrawDRGridLines(LocalObjectType)
        BTN_DeleteDR.Enabled = False
        PNL_DefineDR.Visible = True
        PNL_AssignDR.Visible = True

    End Sub
    ''' <summary>
    ''' An unselected row is repainted in the window colour. If it still shows the parameter
    ''' placeholder, its parameter text turns red and columns 3 to 6 are shaded with the control
    ''' colour, matching BeforeEdit's refusal to edit those cells.
    ''' </summary>
    Private Sub SetDRGridRowColors(ByRef DRIndex As Integer)

        Dim Selected As Boolean
        Dim DRStatus As Boolean = True

        Selected = GRD_DesignRequirements.IsSelected(DRIndex)
        If (Not Selected) Then
            SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.Window, DRIndex, 0, DRIndex, GRD_DesignRequirements.Cols - 1)

            If GRD_DesignRequirements.TextMatrix(DRIndex, 2) = "<select parameter>" Then
                SetGridTextColor(GRD_DesignRequirements, System.Drawing.Color.Red, DRIndex, 2)

                SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.Control, DRIndex, 3, DRIndex, 6)
            Else
                SetGridTextColor(GRD_DesignRequirements, System.Drawing.SystemColors.WindowText, DRIndex, 2)
                SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.Window, DRIndex, 3, DRIndex, 6)
            End If

        ElseIf Selected = DRStatus Then
            SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.ActiveCaption, DRIndex, 0, DRIndex, GRD_DesignRequirements.Cols - 1)
            SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.ActiveCaption, DRIndex, 2)
        End If

    End Sub
    Private Sub SetDRGridAlignment()

        Dim Col As Integer

        With GRD_DesignRequirements
            ' Draws a width-1 bottom border under header columns 0 to 6.
            .DrawBottomBorder(0, 0, 0, 6, 1)
            ' Column 0 is centred, columns 1 to 4 and 6 are left-aligned, and Value (column 5) is
            ' right-aligned. Every call passes CenterCenter as its last argument.
            SetGridColAlignment(GRD_DesignRequirements, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            For Col = 1 To 4
                SetGridColAlignment(GRD_DesignRequirements, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            Next
            SetGridColAlignment(GRD_DesignRequirements, C1.Win.C1FlexGrid.TextAlignEnum.RightCenter, 5, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            SetGridColAlignment(GRD_DesignRequirements, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, 6, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)

            .AutoSizeCols(0, 6, 20)
            .TopRow = 0

            ' Moving the cursor to cell (0,0) and then to (-1,-1) leaves the grid with no current
            ' cell, so no row starts out selected.
            .Row = 0
            .Col = 0

            .Row = -1
            .Col = -1

            ' Sorting stays off because reordering rows would break the row-equals-set-index
            ' mapping that AfterEdit uses to find a constraint set.
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .Visible = True
        End With

    End Sub
    Private Sub GRD_DesignRequirements_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignRequirements.AfterEdit

        ' A locked sizing panel cancels the edit before any constraint value is written.
        If OptimizationData.PanelLockStatus(OptimizationPanelEnum.Sizing_Design) Then
            e.Cancel = True
            Return
        End If

        Dim Row As Integer
        With GRD_DesignRequirements
            ' Header edits (row 0) are ignored. Any other row number is used directly as the
            ' constraint set index.
            If e.Row > 0 Then
                Row = e.Row
            Else
                Exit Sub
            End If
        End With

        ' Only the Value column is written back here. Edits in other columns only reach the header
        ' refresh and resize below.
        Select Case e.Col

            Case 5
                Select Case ActiveDesignReqObjType
                    Case constraintTypeEnum.constraintPipes

                        ' An empty Value cell is stored as Single.MinValue. Any other text is
                        ' converted, so entering 12.5 in row 3 sets
                        ' PipeConstraints.ConstraintSet(3).ConstraintValue(1) to 12.5. The other
                        ' object types below follow the same pattern.
                        If String.IsNullOrEmpty(GRD_DesignRequirements.TextMatrix(Row, 5)) Then
                            PipeConstraints.ConstraintSet(Row).ConstraintValue(1) = Single.MinValue
                        Else
                            PipeConstraints.ConstraintSet(Row).ConstraintValue(1) = CSingle(GRD_DesignRequirements.TextMatrix(Row, 5), False, False)
                        End If
                        ' Marks the model as needing a save after the stored value changes.
                        FORMSizingPanel.SetModelSaveFlag()

                    Case constraintTypeEnum.constraintPumps

                        If String.IsNullOrEmpty(GRD_DesignRequirements.TextMatrix(Row, 5)) Then
                            PumpConstraints.ConstraintSet(Row).ConstraintValue(1) = Single.MinValue
                        Else
                            PumpConstraints.ConstraintSet(Row).ConstraintValue(1) = CSingle(GRD_DesignRequirements.TextMatrix(Row, 5), False, False)
                        End If
                        FORMSizingPanel.SetModelSaveFlag()

                    Case constraintTypeEnum.constraintCVs

                        If String.IsNullOrEmpty(GRD_DesignRequirements.TextMatrix(Row, 5)) Then
                            CVConstraints.ConstraintSet(Row).ConstraintValue(1) = Single.MinValue
                        Else
                            CVConstraints.ConstraintSet(Row).ConstraintValue(1) = CSingle(GRD_DesignRequirements.TextMatrix(Row, 5), False, False)
                        End If
                        FORMSizingPanel.SetModelSaveFlag()

                    Case constraintTypeEnum.constraintJcts


                        If String.IsNullOrEmpty(GRD_DesignRequirements.TextMatrix(Row, 5)) Then
                            JctConstraints.ConstraintSet(Row).ConstraintValue(1) = Single.MinValue
                        Else
                            JctConstraints.ConstraintSet(Row).ConstraintValue(1) = CSingle(GRD_DesignRequirements.TextMatrix(Row, 5), False, False)
                        End If
                        FORMSizingPanel.SetModelSaveFlag()
                End Select

        End Select
        ' The application grid headers are refreshed after every edit that passes the guards
        ' above, not only Value edits.
        UpdateDRApplicationGridHeaders()

        ' Only columns 1 to 6 are resized, so the row-header column keeps its width.
        GRD_DesignRequirements.AutoSizeCols(1, 6, 20)

        GRD_DesignRequirements.Refresh()


    End Sub
    Private Sub GRD_DesignRequirements_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignRequirements.BeforeEdit

        ' During loading, edits go through before the lock check, so filling cells in code is
        ' never cancelled here.
        If LoadFlag Then Return

        If OptimizationData.PanelLockStatus(OptimizationPanelEnum.Sizing_Design) Then
            e.Cancel = True
            Return
        End If

        If e.Row = 0 Then
            Return
        End If

        With GRD_DesignRequirements
            ' Until a parameter is picked, Location, Max/Min, Value and Units (columns 3 to 6)
            ' cannot be edited. Both sides of And are evaluated.
            If .TextMatrix(e.Row, 2) = "<select parameter>" And e.Col >= 3 Then
                e.Cancel = True
                Return

            End If
        End With

        Select Case e.Col

            ' The Name column (1) is always read-only in the grid.
            Case 1
                e.Cancel = True

        End Select
    End Sub

    Private Function SetValueUnitList(ByVal irow As Integer,
                                      Optional OnlySetDefaultText As Boolean = False) As Boolean

        ' The current column is saved, moved to Units (6) while the list is built, and restored at
        ' the end.
        Dim SavedCol As Integer = GRD_DesignRequirements.Col
        GRD_DesignRequirements.Col = 6
        Dim ParameterIndex As Integer

        ' The parameter index comes from the integer cell data stored in column 2, not from its
        ' visible text.
        ParameterIndex = GetGridCellDataInteger(GRD_DesignRequirements, irow, 2)

        Select Case ActiveDesignReqObjType
            Case constraintTypeEnum.constraintPipes

                ' In default-text mode, the Units cell written is in row FilledRow, not irow. A
                ' negative unit type means the parameter has no units and gets the not-applicable
                ' location text; otherwise it gets the preferred unit for that type.
                If (OnlySetDefaultText) Then
                    If PipeConstraints.ConstraintUnitType(ParameterIndex) < 0 Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = GetParamLocationText(ParamLocationEnum.NA)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = ParameterData.PreferredUnits(PipeConstraints.ConstraintUnitType(ParameterIndex))
                    End If
                Else

                    ' Otherwise the shared combo editor is refilled: a negative unit type leaves
                    ' NAConstant as its single item, and any other value loads all units of that
                    ' type.
                    CMB_DesignReqEditor.Items.Clear()
                    If PipeConstraints.ConstraintUnitType(ParameterIndex) < 0 Then
                        CMB_DesignReqEditor.Items.Add(NAConstant)
                    Else
                        LoadUnitsInCombo(CMB_DesignReqEditor, PipeConstraints.ConstraintUnitType(ParameterIndex))
                    End If
                End If
            Case constraintTypeEnum.constraintPumps
                If (OnlySetDefaultText) Then
                    If PumpConstraints.ConstraintUnitType(ParameterIndex) < 0 Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = GetParamLocationText(ParamLocationEnum.NA)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = ParameterData.PreferredUnits(PumpConstraints.ConstraintUnitType(ParameterIndex))
                    End If
                Else
                    CMB_DesignReqEditor.Items.Clear()
                    If PumpConstraints.ConstraintUnitType(ParameterIndex) < 0 Then
                        CMB_DesignReqEditor.Items.Add(NAConstant)
                    Else
                        LoadUnitsInCombo(CMB_DesignReqEditor, PumpConstraints.ConstraintUnitType(ParameterIndex))
                    End If
                End If

            Case constraintTypeEnum.constraintCVs
                If (OnlySetDefaultText) Then
                    If CVConstraints.ConstraintUnitType(ParameterIndex) < 0 Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = GetParamLocationText(ParamLocationEnum.NA)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = ParameterData.PreferredUnits(CVConstraints.ConstraintUnitType(ParameterIndex))
                    End If
                Else

                    CMB_DesignReqEditor.Items.Clear()
                    If CVConstraints.ConstraintUnitType(ParameterIndex) < 0 Then
                        CMB_DesignReqEditor.Items.Add(NAConstant)
                    Else
                        LoadUnitsInCombo(CMB_DesignReqEditor, CVConstraints.ConstraintUnitType(ParameterIndex))
                    End If
                End If
            Case constraintTypeEnum.constraintJcts
                If (OnlySetDefaultText) Then
                    If JctConstraints.ConstraintUnitType(ParameterIndex) < 0 Then
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = GetParamLocationText(ParamLocationEnum.NA)
                    Else
                        GRD_DesignRequirements.TextMatrix(FilledRow, 6) = ParameterData.PreferredUnits(JctConstraints.ConstraintUnitType(ParameterIndex))
                    End If
                Else

                    CMB_DesignReqEditor.Items.Clear()
                    If JctConstraints.ConstraintUnitType(ParameterIndex) < 0 Then
                        CMB_DesignReqEditor.Items.Add(NAConstant)
                    Else
                        LoadUnitsInCombo(CMB_DesignReqEditor, JctConstraints.ConstraintUnitType(ParameterIndex))
                    End If
                End If

        End Select


        ' Restores the column saved at entry. No return value is assigned, so the function returns
        ' the Boolean default.
        GRD_DesignRequirements.Col = SavedCol

    End Function
End Class
