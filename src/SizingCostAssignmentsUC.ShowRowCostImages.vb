' Updates the size and cost assignment grid from the workspace pipe and junction objects, and
' handles the grid's scroll and edit events. ShowRowCostImages sets one row's radio buttons and
' hatching from the object at WorkingObjIndex in PipeObj or JctObj. It uses the group objects in
' WkspGroups, found through each group column's ColData, so those column indices must be in place
' before any row is drawn. The grid's BeforeEdit handler cancels in-cell editing, and
' AreMultipleGridRowsSelected counts rows that GridSelectionArray marks as selected.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingCostAssignmentsUC
    Inherits UserControl

#Region "Globals and Constants"

    ' Translation variables

    ' for grid selection

#End Region

#Region "PrivateMethods"
    ''' <summary>
    ''' Sets every radio-button column of CurrentRow to match one object. ObjType chooses both the
    ''' column layout and the source: pipes read PipeObj, while pumps, CVs and other junction types
    ''' read JctObj at WorkingObjIndex. Group columns are matched to groups by reading WkspGroups at
    ''' the index held in each column's ColData.
    ''' </summary>
    Private Sub ShowRowCostImages(ByVal ObjType As sizecostTypeEnum, ByVal WorkingObjIndex As Integer _
        , ByVal CurrentRow As Integer)
        Dim ii, KK As Integer
        Dim CurrentGroupName As String
        Dim Index As Integer
        Dim iMinGroupIndex As Integer
        Dim iNumCombinedSizeGroups As Integer
        Dim grid As RENVEVIAGrid
        grid = GRD_SizeCostAssignments

        Select Case ObjType

            Case sizecostTypeEnum.sizecostPipes
                ' The number of common-size groups sets how many columns, starting at
                ' grdcolStartGroupNames, are pipe group columns. For example, with a start column
                ' of 4 and 3 groups, the loops below cover columns 4, 5 and 6.
                iNumCombinedSizeGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                ' A RowData of -1 means the row holds no pipe. Every column from 1 to the last is
                ' unchecked, column 0 is left as it is, and the rest of the method is skipped.
                If grid.RowData(CurrentRow) = -1 Then
                    For ii = 1 To grid.Cols - 1
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, ii)
                    Next ii
                    GoTo ExitSub
                End If

                'Individual Pipes
                If (PipeObj(WorkingObjIndex).LinkData = 0) Then
                    CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                            CurrentRow, grdcolIndidual)

                    ' Unless the pipe's optimize flag is cost-in-objective or cost-report-only,
                    ' the group columns are hatched and lose their radio buttons, so no group can
                    ' be picked for this row. Otherwise the hatching is cleared and the buttons
                    ' come back unchecked.
                    If (PipeObj(WorkingObjIndex).OptimizeFlag <> GlobalMod.optlevelEnum.optlevelCostInObjective) And _
                        (PipeObj(WorkingObjIndex).OptimizeFlag <> GlobalMod.optlevelEnum.optlevelCostReportOnly) Then

                        'If the User selects None then highlight individual pipe group column
                        If iNumCombinedSizeGroups > 0 Then
                            For ii = grdcolStartGroupNames To grdcolStartGroupNames + iNumCombinedSizeGroups - 1
                                'disable commseize columns
                                CommonControls.SetGridHatchStyle(GRD_SizeCostAssignments, System.Drawing.Drawing2D.HatchStyle.LightDownwardDiagonal, _
                                    CurrentRow, ii)

                                CommonControls.SetGridHatchForeColor(GRD_SizeCostAssignments, System.Drawing.Color.Black, CurrentRow, ii)

                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexNoCheckbox, _
                                            CurrentRow, ii)
                            Next ii
                        End If
                    Else
                        ' Hatching is cleared explicitly because a previous call may have hatched
                        ' this same row before the pipe's flag changed.
                        If iNumCombinedSizeGroups > 0 Then
                            For ii = grdcolStartGroupNames To grdcolStartGroupNames + iNumCombinedSizeGroups - 1
                                CommonControls.ClearGridHatching(GRD_SizeCostAssignments, CurrentRow, ii)
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                            CurrentRow, ii)
                            Next ii
                        End If
                    End If
                    'Group
                Else
                    ' In the group branch, each group column is cleared of hatching and checked
                    ' only when its group contains the pipe's Number. A pipe found in several
                    ' groups therefore shows several checked group columns.
                    CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                            CurrentRow, grdcolIndidual)

                    If iNumCombinedSizeGroups > 0 Then
                        For ii = grdcolStartGroupNames To grdcolStartGroupNames + iNumCombinedSizeGroups - 1
                            CommonControls.ClearGridHatching(GRD_SizeCostAssignments, CurrentRow, ii)
                            ' ColData holds the WkspGroups index for the column, not a group
                            ' number. The CInt conversion assumes that a value is present.
                            Index = CInt(grid.ColData(ii))
                            If WkspGroups(Index).IsPipeInGroup(PipeObj(WorkingObjIndex).Number) Then
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                                    CurrentRow, ii)
                                iMinGroupIndex = Index
                            Else
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                        CurrentRow, ii)
                            End If
                        Next ii
                    End If
                End If
                ' The four sizing columns act as one choice, and each case checks exactly one of
                ' them. Optimize and skip-strategy check size-object, or ignore-existing when
                ' ZeroCostIfOptIsInitial is nonzero. Achieve-goal and
                ' achieve-proportional-diameter check don't-size-include-cost. Every other flag,
                ' including the two cost flags above, checks don't-size-no-cost.
                Select Case PipeObj(WorkingObjIndex).OptimizeFlag
                    Case GlobalMod.optlevelEnum.optlevelOptimize, GlobalMod.optlevelEnum.optlevelSkipStrategy
                        If PipeObj(WorkingObjIndex).ZeroCostIfOptIsInitial = 0 Then
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                                CurrentRow, grdcolSizeObject)
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, grdcolSizeObjIgnoreExisting)
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, grdcolDontSizeIncCost)
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, grdcolDontSizeNoCost)

                        Else
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, grdcolSizeObject)
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                                CurrentRow, grdcolSizeObjIgnoreExisting)
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, grdcolDontSizeIncCost)
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, grdcolDontSizeNoCost)
                        End If

                    Case GlobalMod.optlevelEnum.optlevelAchieveGoal, GlobalMod.optlevelEnum.optlevelAchievePropDiameter
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                            CurrentRow, grdcolSizeObject)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                            CurrentRow, grdcolSizeObjIgnoreExisting)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                            CurrentRow, grdcolDontSizeIncCost)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                            CurrentRow, grdcolDontSizeNoCost)

                    Case Else
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                            CurrentRow, grdcolSizeObject)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                            CurrentRow, grdcolSizeObjIgnoreExisting)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                            CurrentRow, grdcolDontSizeIncCost)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                            CurrentRow, grdcolDontSizeNoCost)
                End Select

            ' Pumps and CVs use three bands of columns: material, installation and maintenance.
            ' Each band's first column is its None choice and the rest are group columns. The
            ' material band runs from grdcolMaterialStart to grdcolInstallationStart - 1,
            ' installation runs up to grdcolMaintenanceStart - 1, and maintenance runs to the last
            ' grid column.
            Case sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                iNumCombinedSizeGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)

                ' GetMaxCostGroup returns a group name for the material cost type, or the literal
                ' "None", which checks only the band's first column.
                CurrentGroupName = JctObj(WorkingObjIndex).GetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial)
                If CurrentGroupName = "None" Then
                    CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                            CurrentRow, grdcolMaterialStart)
                    For ii = grdcolMaterialStart + 1 To grdcolInstallationStart - 1
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, ii)
                    Next
                Else
                    ' A named group is found by comparing GroupName strings. If two groups share
                    ' that name, both columns would be checked. If no group matches, every column
                    ' in the band, None included, is left unchecked.
                    For ii = grdcolMaterialStart To grdcolInstallationStart - 1
                        ' KK is read for every column in the band, including the None column, but
                        ' it is used only for the group columns after it.
                        KK = CInt(grid.ColData(ii))
                        If ii = grdcolMaterialStart Then
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                                                       CurrentRow, ii)
                        Else
                            If WkspGroups(KK).GroupName = CurrentGroupName Then
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                                    CurrentRow, ii)
                            Else
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                    CurrentRow, ii)
                            End If
                        End If
                    Next
                End If
                ' The installation band repeats the material logic over its own column range. For
                ' example, with an installation start of 8 and a maintenance start of 11, column 8
                ' is None and columns 9 and 10 are groups.
                CurrentGroupName = JctObj(WorkingObjIndex).GetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation)
                If CurrentGroupName = "None" Then
                    CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                            CurrentRow, grdcolInstallationStart)
                    For ii = grdcolInstallationStart + 1 To grdcolMaintenanceStart - 1
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, ii)
                    Next
                Else
                    For ii = grdcolInstallationStart To grdcolMaintenanceStart - 1
                        KK = CInt(grid.ColData(ii))
                        If ii = grdcolInstallationStart Then
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                                                      CurrentRow, ii)
                        Else
                            If WkspGroups(KK).GroupName = CurrentGroupName Then
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                                    CurrentRow, ii)
                            Else
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                    CurrentRow, ii)
                            End If
                        End If
                    Next
                End If

                ' The maintenance band has no following band, so it runs to grid.Cols - 1. Any
                ' columns added after it would be treated as maintenance group columns.
                CurrentGroupName = JctObj(WorkingObjIndex).GetMaxCostGroup(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance)
                If CurrentGroupName = "None" Then
                    CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                            CurrentRow, grdcolMaintenanceStart)
                    For ii = grdcolMaintenanceStart + 1 To grid.Cols - 1
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, ii)
                    Next
                Else
                    For ii = grdcolMaintenanceStart To grid.Cols - 1
                        KK = CInt(grid.ColData(ii))
                        If ii = grdcolMaintenanceStart Then
                            CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                                                      CurrentRow, ii)
                        Else
                            If WkspGroups(KK).GroupName = CurrentGroupName Then
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, _
                                    CurrentRow, ii)
                            Else
                                CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                    CurrentRow, ii)
                            End If
                        End If
                    Next
                End If

                ' The sizing state of pumps and CVs comes from the specific junction type's flag,
                ' not from a per-object flag. Only three flag values are handled, and
                ' ignore-existing is never written here. Any other flag leaves the sizing columns
                ' in whatever state they were already in.
                Select Case JctObj(WorkingObjIndex).SpecificJunctionType.OptimizeFlag
                    Case GlobalMod.optlevelEnum.optlevelCostInObjective
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolSizeObject)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)
                    Case GlobalMod.optlevelEnum.optlevelCostReportOnly
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObject)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeIncCost)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)
                    Case GlobalMod.optlevelEnum.optlevelNone
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObject)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeNoCost)
                End Select

            ' Every other ObjType is treated as a junction type row. It uses the same -1 RowData
            ' guard and the same three-way flag mapping as pumps, but has no group bands.
            Case Else
                'JunctionTypes
                If grid.RowData(CurrentRow) = -1 Then
                    For ii = 1 To grid.Cols - 1
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, _
                                CurrentRow, ii)
                    Next ii
                    GoTo ExitSub
                End If

                Select Case JctObj(WorkingObjIndex).SpecificJunctionType.OptimizeFlag
                    Case GlobalMod.optlevelEnum.optlevelCostInObjective
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolSizeObject)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)
                    Case GlobalMod.optlevelEnum.optlevelCostReportOnly
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObject)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeIncCost)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeNoCost)
                    Case GlobalMod.optlevelEnum.optlevelNone
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolSizeObject)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexUnchecked, CurrentRow, grdcolDontSizeIncCost)
                        CommonControls.SetGridRadioButtonState(GRD_SizeCostAssignments, CellCheckedSettings.flexChecked, CurrentRow, grdcolDontSizeNoCost)
                End Select
        End Select
' Both early exits jump to this label. It is also reached after any branch of the outer Select
' finishes.
ExitSub:
    ' This clears only the local variable; the grid control itself is untouched.
    grid = Nothing
    End Sub

    Private Function BuildRowID_DEAD(ByRef PipeOrJctType As Integer, Optional ByRef ObjIndex As Integer = -1) As String
    End Function

    Private Function GetPipeOrJctTypeFromID_DEAD(ByRef RowID As String) As Integer
    End Function

    Private Function GetObjIndexFromID_DEAD(ByRef RowID As String) As Integer
    End Function

#End Region

#Region "Event Procedures"

    ''' <summary>
    ''' After each scroll, ShowHidePlaceButtons and PlaceSortIcon(True) run again for the new scroll
    ''' position.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles GRD_SizeCostAssignments.AfterScroll
        ShowHidePlaceButtons()
        PlaceSortIcon(True)
    End Sub

    ''' <summary>
    ''' Cancel is set before any test, so the object-type check that follows can only set it again.
    ''' No cell of the grid enters edit mode through this event.
    ''' </summary>
    Private Sub GRD_SizeCostAssignments_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SizeCostAssignments.BeforeEdit
        ' Purpose : Handles a BeforeEdit event in the GRD_SizeCostAssignments.  

        e.Cancel = True
        With GRD_SizeCostAssignments
            If MouseCol = grdcolObjType Then
                e.Cancel = True
                GoTo CleanUpAndExit
            End If
        End With
CleanUpAndExit:
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' No return type is declared, so under Option Strict Off the result is an Object holding a
    ''' Boolean. GridSelectionArray must have an element for every index from 1 up to
    ''' GRD_SizeCostAssignments.Rows.
    ''' </summary>
    Private Function AreMultipleGridRowsSelected()


        Dim RowIndex As Integer
        Dim NumRows As Integer = 0
        AreMultipleGridRowsSelected = False
        ' Counts entries marked True and stops as soon as a second one is found. For example, with
        ' rows 2 and 5 marked, the count reaches 2 at row 5 and True is returned. With one or no
        ' rows marked, the loop runs to the end and False is returned.
        For RowIndex = 1 To GRD_SizeCostAssignments.Rows
            If GridSelectionArray(RowIndex) = True Then
                NumRows = NumRows + 1
            End If
            If NumRows > 1 Then
                AreMultipleGridRowsSelected = True
                Exit For
            End If
        Next
        Return AreMultipleGridRowsSelected
    End Function

#End Region

End Class
