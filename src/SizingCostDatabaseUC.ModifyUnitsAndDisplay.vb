' Drives the pipe-and-cost database editing grid. It shows or hides a hover hint for disabled cost
' groups, lets the user pick multiplier and service-duration units in a modal UnitChangeForm, and
' expands or collapses the grid's group rows. Each unit button saves the current unit, opens the
' dialog and reads the chosen unit back from the dialog's label. It calls ReflectUnitChange only
' when the unit really changed. Because of Option Compare Text, string comparisons here, including
' those against "cancel", ignore case.
Option Compare Text


Imports System.Math


Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

    Private Sub GRD_DBModify_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DBModify.MouseEnterCell

        ' The pointer's cell is kept in shared fields, so other handlers can act on it after the
        ' hover.
        mouseCol = e.Col
        mouseRow = e.Row
        If selectedTab = dbObjectTypeEnum.dbPipes Then
            ' At optimization level 2 the hint never shows, whatever the row.
            If Optimization.OptimizationData.OptimizeLevel <> 2 Then
                ' Column 1 holds the enable check box, and rows 0 to 2 are never cost groups. The
                ' hint shows only for a cost-group row with no check box, a group with no pipes.
                If e.Col > 1 And e.Row > 2 Then
                    If GRD_DBModify.RowData(e.Row) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Then
                        If GRD_DBModify.GetCellCheck(e.Row, 1) = C1.Win.C1FlexGrid.CheckEnum.None Then
                            TT_DisableInfo.Active = True
                        Else
                            TT_DisableInfo.Active = False
                        End If
                    Else
                        TT_DisableInfo.Active = False
                    End If
                Else
                    TT_DisableInfo.Active = False
                End If
            Else
                TT_DisableInfo.Active = False
            End If
        Else
            TT_DisableInfo.Active = False
        End If


    End Sub
    Private Sub GRD_DBModify_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_DBModify.TextChanged


    End Sub

    Private Sub BTN_MultipliersUnits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_MultipliersUnits.Click

        Dim unitForm As New UnitChangeForm, i As Integer
        Dim partdata As Object, compdata As Object

        ' The old unit is kept so that it can be restored after a cancel and used to detect a real
        ' change.
        partdata = MultiplierUnits
        unitForm.StartPosition = FormStartPosition.CenterParent
        unitForm.FormUsage = 1
        unitForm.ObjType = -1
        unitForm.ShowDialog()

        ' The dialog returns its result as the label's text, and the text "cancel" means the user
        ' backed out.
        MultiplierUnits = unitForm.LBL_Grid.Text
        unitForm.Dispose()

        compdata = MultiplierUnits
        ' ReflectUnitChange runs only when the unit really changed, so reopening the dialog and
        ' confirming the same unit does no work.
        If partdata <> compdata And MultiplierUnits <> "cancel" Then
            ReflectUnitChange(unitChangeType.unitChangeMultipliers)
        End If
        ' The "cancel" text must not stay in MultiplierUnits, so the saved unit is put back.
        If MultiplierUnits = "cancel" Then
            MultiplierUnits = partdata
        End If


    End Sub


    Private Sub BTN_DurationUnits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DurationUnits.Click

        Dim unitForm As New UnitChangeForm, i As Integer
        Dim partdata As Object, compdata As Object

        ' This follows the same save, show, read and restore sequence as the multiplier button,
        ' for service duration.
        partdata = ServiceDurationUnits
        unitForm.Location = Me.BTN_DurationUnits.Location
        unitForm.FormUsage = 1
        unitForm.ObjType = 0
        unitForm.ShowDialog()

        ServiceDurationUnits = unitForm.LBL_Grid.Text
        unitForm.Dispose()

        compdata = ServiceDurationUnits
        If partdata <> compdata And ServiceDurationUnits <> "cancel" Then
            ReflectUnitChange(unitChangeType.unitChangeDuration)
        End If
        If ServiceDurationUnits = "cancel" Then
            ServiceDurationUnits = partdata
        End If


    End Sub


    Private Sub OPT_DisplayDBModify_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_SetDBModify_All.Click

        With Me.GRD_DBModify

            ' The loop starts at row 3 because the header rows above it are never groups.
            For i As Integer = 3 To .Rows - 1

                ' Only group header rows change state; rows inside a group follow their header.
                If .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                    .IsCollapsed(i) = False
                End If

            Next i

        End With
    End Sub

    Private Sub OPT_DisplayDBModify_CollapseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_SetDBModify_CollapseAll.Click

        With Me.GRD_DBModify
            For i As Integer = 3 To .Rows - 1
                ' On the pipes tab, cost groups with no check box (no pipes) keep their current
                ' state. Expand-all has no such filter.
                If selectedTab = dbObjectTypeEnum.dbPipes AndAlso .GetCellCheck(i, 1) = C1.Win.C1FlexGrid.CheckEnum.None Then Continue For

                ' Both cost and no-cost group rows collapse, so only their headers stay visible.
                If .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                    .IsCollapsed(i) = True
                End If
            Next i
        End With

    End Sub


End Class
