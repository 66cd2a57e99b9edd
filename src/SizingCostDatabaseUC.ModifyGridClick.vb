' Handles clicks on the modify grid for the selected object tab, working from the stored mouseRow
' and mouseCol rather than from the event arguments. After guard checks, up to three independent
' sections may run on one click. The first reacts to the multiplier checkbox on a pipe group row,
' the second to the service-type checkbox on a pipe group row, and the third to the full/partial
' duration radio columns. The group checkbox sections compare the cell's check against
' per-cost-group caches (ApplyAllMultCheckStates, ApplyAllDurCheckStates) to detect a real toggle.
' They push the change down to child pipe rows through Edit delegates passed to
' ApplyEditToChildPipes. A normal pass ends by refreshing which cells are disabled.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports EGIS.ShapeFileLib
Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports System.Drawing
Imports DevExpress.XtraSpreadsheet.Utils
Imports DevExpress.XtraSpreadsheet.Commands
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors.Repository

Partial Friend Class SizingCostDatabaseUC
    Inherits UserControl

#Region "Grid Selection Variables"

#End Region

#Region "GRD_DBModify Events"
    ''' <summary>
    ''' Every Exit Sub below also skips the closing SetModifyGridDisableState call, so an ignored
    ''' click leaves the disable state as it was.
    ''' </summary>
    Private Sub GRD_DBModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRD_DBModify.Click
        With GRD_DBModify
            ' While the modify grid panel is locked, clicks change nothing.
            If Optimization.OptimizationData.PanelLockStatus(dbGroupModPanelEnum.dbModifyGridPanel) Then
                Exit Sub
            End If
            ' Clicks on fixed header rows or columns are ignored.
            If (mouseRow < .FixedRows) Or (mouseCol < .FixedCols) Then
                Exit Sub
            End If
            ' Guards against a stored mouse position beyond the grid's last row or column.
            If (mouseRow > .Rows - 1) Or (mouseCol > .Cols - 1) Then
                Exit Sub
            End If
            ' A row marking a group with no pipes has nothing to edit.
            If .RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                Exit Sub
            End If
            Dim result As DialogResult
            ' The multiplier checkbox applies only on the pipes tab and only on group rows, either
            ' a cost group or the no-cost-group row.
            If ((selectedTab = dbObjectTypeEnum.dbPipes) And (mouseCol = dbGRDModifyGeneralColEnum.colMults)) And _
                ((.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) Or (.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup)) Then
                ' The cache holds the last accepted check state for this cost group. If it already
                ' equals the cell's check, the click did not toggle the box and nothing is redone.
                If ApplyAllMultCheckStates(GetGridCellDataInteger(GRD_DBModify, mouseRow, dbGRDModifyGeneralColEnum.colCostGroup)) = .GetCellCheck(mouseRow, dbGRDModifyGeneralColEnum.colMults) Then
                    Exit Sub
                End If
                ' Checked means the group's multipliers will now override the child pipes. The
                ' cache is updated before the prompt, so a No answer must set it back to
                ' Unchecked.
                If .GetCellCheck(mouseRow, dbGRDModifyGeneralColEnum.colMults) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    ApplyAllMultCheckStates(GetGridCellDataInteger(GRD_DBModify, mouseRow, dbGRDModifyGeneralColEnum.colCostGroup)) = C1.Win.C1FlexGrid.CheckEnum.Checked
                    result = COMMON.ShowMessage("Applying multipliers to the group will clear any multiplier data on the group pipes. Do you want to continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If result = Windows.Forms.DialogResult.Yes Then
                        Dim defaultVal As Integer
                        ' Under Option Compare Text this comparison ignores case, so "decimal"
                        ' also gives 1. Any unit other than Percent or Decimal falls back to 100,
                        ' the percent form of a neutral multiplier.
                        If MultiplierUnits = "Percent" Then
                            defaultVal = 100
                        ElseIf MultiplierUnits = "Decimal" Then
                            defaultVal = 1
                        Else
                            defaultVal = 100
                        End If
                        ' The loop runs over every factor column from colLabFactors through
                        ' colRestFactors inclusive. It relies on those enum values being
                        ' contiguous column indexes.
                        For editCol As Integer = dbGRDModifyGeneralColEnum.colLabFactors To dbGRDModifyGeneralColEnum.colRestFactors
                            .TextMatrix(mouseRow, editCol) = defaultVal
                        Next
                        If .RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                            ' Colours the group's factor cells to show the group now owns these
                            ' values: one colour for the no-cost-group row, another for a real
                            ' cost group.
                            SetGridCellColor(GRD_DBModify, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), mouseRow, dbGRDModifyGeneralColEnum.colLabFactors, mouseRow, dbGRDModifyGeneralColEnum.colRestFactors)
                        Else
                            SetGridCellColor(GRD_DBModify, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG), mouseRow, dbGRDModifyGeneralColEnum.colLabFactors, mouseRow, dbGRDModifyGeneralColEnum.colRestFactors)
                        End If
                        ' Black, non-italic text marks the factors as directly editable group
                        ' values, the reverse of the grey italic range display used when
                        ' unchecked.
                        SetGridTextColor(GRD_DBModify, Color.Black, mouseRow, dbGRDModifyGeneralColEnum.colLabFactors, mouseRow, dbGRDModifyGeneralColEnum.colRestFactors)
                        SetGridCellItalic(GRD_DBModify, False, mouseRow, dbGRDModifyGeneralColEnum.colLabFactors, mouseRow, dbGRDModifyGeneralColEnum.colRestFactors)
                        ' The lambda captures defaultVal, so each child pipe row is reset to the
                        ' same neutral multiplier chosen above.
                        Dim pipeMultModifier As New Edit(Function(childRow) SetChildPipeMultipliers(childRow, defaultVal))
                        ApplyEditToChildPipes(mouseRow, pipeMultModifier)
                    Else
                        ' On No, both the cache and the cell are returned to Unchecked, so the
                        ' next click is again seen as a toggle.
                        ApplyAllMultCheckStates(GetGridCellDataInteger(GRD_DBModify, mouseRow, dbGRDModifyGeneralColEnum.colCostGroup)) = C1.Win.C1FlexGrid.CheckEnum.Unchecked
                        .SetCellCheck(mouseRow, mouseCol, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    End If
                Else
                    ' Unchecking hands multipliers back to the individual pipes. The group row is
                    ' expanded so its children are visible for editing.
                    ApplyAllMultCheckStates(GetGridCellDataInteger(GRD_DBModify, mouseRow, dbGRDModifyGeneralColEnum.colCostGroup)) = C1.Win.C1FlexGrid.CheckEnum.Unchecked
                    If .IsCollapsed(mouseRow) Then
                        .IsCollapsed(mouseRow) = False
                    End If
                    For editCol As Integer = dbGRDModifyGeneralColEnum.colLabFactors To dbGRDModifyGeneralColEnum.colRestFactors
                        ' Each group factor cell now shows a range string summarising its
                        ' children's values instead of a single value.
                        .TextMatrix(mouseRow, editCol) = GetRangeStringForModifyGrid(mouseRow, editCol, dbGRDModifyModifierType.modMultipliers)
                    Next
                    ' Grey italic text distinguishes the derived range display from an editable
                    ' value.
                    SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, mouseRow, dbGRDModifyGeneralColEnum.colLabFactors, mouseRow, dbGRDModifyGeneralColEnum.colRestFactors)
                    SetGridCellItalic(GRD_DBModify, True, mouseRow, dbGRDModifyGeneralColEnum.colLabFactors, mouseRow, dbGRDModifyGeneralColEnum.colRestFactors)
                    ' FixMultStringsInGroup is run on every child pipe row of this group.
                    Dim pipeMultModifier As New Edit(AddressOf FixMultStringsInGroup)
                    ApplyEditToChildPipes(mouseRow, pipeMultModifier)
                End If
            End If
            ' Same toggle pattern as the multiplier section, applied to the service-type checkbox
            ' and the duration columns.
            If ((mouseCol = dbGRDModifyGeneralColEnum.colServiceType) And (selectedTab = dbObjectTypeEnum.dbPipes)) And _
                ((.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) Or (.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup)) Then
                ' No change in the check state means the click did not toggle the box, so the
                ' handler stops here.
                If ApplyAllDurCheckStates(GetGridCellDataInteger(GRD_DBModify, mouseRow, dbGRDModifyGeneralColEnum.colCostGroup)) = .GetCellCheck(mouseRow, dbGRDModifyGeneralColEnum.colServiceType) Then
                    Exit Sub
                End If

                If .GetCellCheck(mouseRow, dbGRDModifyGeneralColEnum.colServiceType) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    ApplyAllDurCheckStates(GetGridCellDataInteger(GRD_DBModify, mouseRow, dbGRDModifyGeneralColEnum.colCostGroup)) = C1.Win.C1FlexGrid.CheckEnum.Checked
                    ' The cache was set to Checked just above, so declining must revert it along
                    ' with the cell.
                    result = COMMON.ShowMessage("Applying service duration to the group will clear any service duration data on the group pipes. Do you want to continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If result = Windows.Forms.DialogResult.Yes Then
                        If .RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                            SetGridCellColor(GRD_DBModify, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotInGroup), mouseRow, dbGRDModifyGeneralColEnum.colDurationStartCol, mouseRow, dbGRDModifyGeneralColEnum.colDurationEndCol)
                        Else
                            SetGridCellColor(GRD_DBModify, COMPDATA.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCSG), mouseRow, dbGRDModifyGeneralColEnum.colDurationStartCol, mouseRow, dbGRDModifyGeneralColEnum.colDurationEndCol)
                        End If
                        ' A group-level duration starts as the full system life: start 0, end
                        ' Optimization.CostSettings.SystemLife.
                        .TextMatrix(mouseRow, dbGRDModifyGeneralColEnum.colDurationStartCol) = "0"
                        .TextMatrix(mouseRow, dbGRDModifyGeneralColEnum.colDurationEndCol) = Optimization.CostSettings.SystemLife.ToString()

                        SetGridTextColor(GRD_DBModify, Color.Black, mouseRow, dbGRDModifyGeneralColEnum.colDurationStartCol, mouseRow, dbGRDModifyGeneralColEnum.colDurationEndCol)
                        SetGridCellItalic(GRD_DBModify, False, mouseRow, dbGRDModifyGeneralColEnum.colDurationStartCol, mouseRow, dbGRDModifyGeneralColEnum.colDurationEndCol)
                        ' Child pipes lose their own service duration data once the group governs
                        ' duration.
                        ApplyEditToChildPipes(mouseRow, New Edit(AddressOf ClearPipeServiceDuration))
                        ' A group that governs duration starts on the Full radio option, with
                        ' Partial cleared.
                        SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, dbGRDModifyGeneralColEnum.colDurFull)
                        SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, dbGRDModifyGeneralColEnum.colDurPartial)
                        ' Once every object uses full duration, the duration columns are hidden.
                        If AllModifyObjectsUsingFullDuration() Then
                            HideModifyDurationCols()
                        End If

                    Else
                        ApplyAllDurCheckStates(GetGridCellDataInteger(GRD_DBModify, mouseRow, dbGRDModifyGeneralColEnum.colCostGroup)) = C1.Win.C1FlexGrid.CheckEnum.Unchecked
                        .SetCellCheck(mouseRow, mouseCol, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    End If
                Else
                    ' Unchecking returns duration control to the child pipes. The group is
                    ' expanded and its duration cells switch to a derived range display.
                    ApplyAllDurCheckStates(GetGridCellDataInteger(GRD_DBModify, mouseRow, dbGRDModifyGeneralColEnum.colCostGroup)) = C1.Win.C1FlexGrid.CheckEnum.Unchecked
                    If .IsCollapsed(mouseRow) Then
                        .IsCollapsed(mouseRow) = False
                    End If
                    For Col As Integer = dbGRDModifyGeneralColEnum.colDurationStartCol To dbGRDModifyGeneralColEnum.colDurationEndCol
                        .TextMatrix(mouseRow, Col) = GetRangeStringForModifyGrid(mouseRow, Col, dbGRDModifyModifierType.modDuration)
                    Next
                    SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, mouseRow, dbGRDModifyGeneralColEnum.colDurationStartCol, mouseRow, dbGRDModifyGeneralColEnum.colDurationEndCol)
                    SetGridCellItalic(GRD_DBModify, True, mouseRow, dbGRDModifyGeneralColEnum.colDurationStartCol, mouseRow, dbGRDModifyGeneralColEnum.colDurationEndCol)
                    Dim pipeDurModifier As New Edit(AddressOf FixDurationStringsInGroup)
                    ApplyEditToChildPipes(mouseRow, pipeDurModifier)
                    ' flexNoCheckbox removes both radio buttons from the group row, since it no
                    ' longer has its own duration choice.
                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, mouseRow, dbGRDModifyGeneralColEnum.colDurFull)
                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, mouseRow, dbGRDModifyGeneralColEnum.colDurPartial)
                End If
            End If
            ' The Full radio column is located by mapping the general column enum to this tab's
            ' grid column. The code treats Partial as the next column (mouseCol + 1), so the two
            ' must stay adjacent.
            If mouseCol = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurFull) Then
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    If (.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) Or (.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                        ' On a group row the radio works only while the group's service-type box
                        ' is checked, meaning the group owns the duration.
                        If .GetCellCheck(mouseRow, dbGRDModifyGeneralColEnum.colServiceType) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol + 1)
                            GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) = "0"
                            GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol)) = Optimization.CostSettings.SystemLife.ToString()
                            ' Choosing Full at group level clears every child pipe's own service
                            ' duration.
                            Dim pipeDurModifier As New Edit(AddressOf ClearPipeServiceDuration)
                            ApplyEditToChildPipes(mouseRow, pipeDurModifier)
                        End If
                    Else
                        ' On a child pipe row the choice is accepted only when its parent group
                        ' does not own the duration.
                        Dim parentGroupRowIndex As Integer = GetModifyGridParentGroupRowIndexFromChildRowIndex(mouseRow)
                        If .GetCellCheck(parentGroupRowIndex, dbGRDModifyGeneralColEnum.colServiceType) <> C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            ' UpdateObjectField records the Full service choice for this row's
                            ' object before the grid cells are rewritten.
                            UpdateObjectField(dbChangeType.dbModifyServiceFull, mouseRow, 0, "", False, "", 0)
                            GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) = "0"
                            GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol)) = Optimization.CostSettings.SystemLife.ToString()
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol + 1)
                            ' The parent group's duration range strings are recomputed so its
                            ' summary reflects this child's new full-life values.
                            GRD_DBModify.TextMatrix(parentGroupRowIndex, dbGRDModifyGeneralColEnum.colDurationStartCol) = GetRangeStringForModifyGrid(parentGroupRowIndex, dbGRDModifyGeneralColEnum.colDurationStartCol, dbGRDModifyModifierType.modDuration)
                            GRD_DBModify.TextMatrix(parentGroupRowIndex, dbGRDModifyGeneralColEnum.colDurationEndCol) = GetRangeStringForModifyGrid(parentGroupRowIndex, dbGRDModifyGeneralColEnum.colDurationEndCol, dbGRDModifyModifierType.modDuration)
                        End If
                    End If
                Else
                    ' On non-pipe tabs there is no group level, so each row's object is updated
                    ' directly.
                    UpdateObjectField(dbChangeType.dbModifyServiceFull, mouseRow, 0, "", False, "", 0)
                    GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) = "0"
                    GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd)) = Optimization.CostSettings.SystemLife.ToString()
                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol + 1)
                End If
                ' Selecting Full may leave every object on full duration, in which case the
                ' duration columns are hidden.
                If AllModifyObjectsUsingFullDuration() Then
                    HideModifyDurationCols()
                End If
            ElseIf mouseCol = GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurPartial) Then
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    If (.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowCostGroup) Or (.RowData(mouseRow) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup) Then
                        If .GetCellCheck(mouseRow, dbGRDModifyGeneralColEnum.colServiceType) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol - 1)
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                            GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart)) = "0"
                            GRD_DBModify.TextMatrix(mouseRow, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurationEndCol)) = Optimization.CostSettings.SystemLife.ToString()
                            ' Choosing Partial at group level gives each child pipe a default
                            ' service duration through AddDefaultPipeServiceDuration.
                            Dim pipeDurModifier As New Edit(AddressOf AddDefaultPipeServiceDuration)
                            ApplyEditToChildPipes(mouseRow, pipeDurModifier)
                        End If
                    Else
                        Dim parentGroupRowIndex As Integer = GetModifyGridParentGroupRowIndexFromChildRowIndex(mouseRow)
                        If .GetCellCheck(parentGroupRowIndex, dbGRDModifyGeneralColEnum.colServiceType) <> C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            ' Records the Partial choice for this child pipe. Unlike the Full
                            ' path, this path leaves the duration text cells and the parent's
                            ' range strings unchanged.
                            UpdateObjectField(dbChangeType.dbModifyServicePartial, mouseRow, 0, "", False, "", 0)
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol - 1)
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                        End If
                    End If
                Else
                    UpdateObjectField(dbChangeType.dbModifyServicePartial, mouseRow, 0, "", False, "", 0)
                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, mouseRow, mouseCol - 1)
                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                End If
                ' Selecting Partial means at least one object may need editable duration columns,
                ' so they are revealed unless every object still uses full duration.
                If Not AllModifyObjectsUsingFullDuration() Then
                    RevealModifyDurationCols()
                End If
            End If
            ' Runs after any of the sections above so the enabled and disabled cells match the new
            ' check and radio states.
            SetModifyGridDisableState()
        End With
    End Sub
#End Region
End Class
