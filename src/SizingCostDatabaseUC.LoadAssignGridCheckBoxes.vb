' Sets checkbox, radio-button and text styling for two grids: GRD_DBAssignments, where each object
' row gets its cost and energy database checkboxes, and GRD_DBModify, where group rows get summary
' strings and rows are greyed or restored. Cost database boxes come from one of three sources:
' range-set data in Optimization for pipe candidate sets, the pipe object, or the junction object.
' Energy database boxes come from the junction object, and each row ends with a per-row validity
' check. On the modify grid, SetModifyGridGroupRowFields fills group rows from their children, and
' SetModifyGridDisableState pushes group exclude and duration choices down to child rows through
' ApplyEditToChildPipes. Shared state is selectedTab, the CostDBs and EnergyDBs collections, whose
' counts and order fix the checkbox column positions, and the MinimizeModifyGrid flag; Option
' Compare Text makes every string equality here, including header-to-name matching,
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports SharedCode

Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl

#Region "Modify Grid Disable State"
    ''' <summary>
    ''' Restyles every modify-grid row from index 3 to the last; rows 0 to 2 are never touched. Grey
    ''' italic ControlDarkDark text marks a cell as not in effect, and upright black text marks it
    ''' as in effect. Pipes at any optimize level other than Components use the fixed pipe column
    ''' layout and the group-to-child cascade. Every other case maps its columns through
    ''' GetModifyGridObjectColFromGeneralCol and has no cascade.
    ''' </summary>
    Private Sub SetModifyGridDisableState()

        With GRD_DBModify
            For i As Integer = 3 To .Rows - 1
                ' This test does not depend on i, so every row in one call takes the same branch.
                If selectedTab = dbObjectTypeEnum.dbPipes And Optimization.OptimizationData.OptimizeLevel <> OptimizationLevelType.Components Then
                    ' Group rows only. The exclude checkbox decides the style of columns 2 to 5
                    ' and which wrapper is applied to the child rows. Checked gives black group
                    ' cells and DefaultPipeItemCodeWrapper; unchecked gives grey cells and
                    ' DisablePipeItemCodeWrapper.
                    If .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                        If .GetCellCheck(i, dbGRDModifyPipeColEnum.colExcludeCol) = CheckEnum.Checked Then
                            CommonControls.SetGridCellItalic(GRD_DBModify, False, i, 2, i, 5)
                            CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, i, 2, i, 5)
                            'disable all child pipes row
                            ApplyEditToChildPipes(i, AddressOf DefaultPipeItemCodeWrapper)
                        Else
                            CommonControls.SetGridCellItalic(GRD_DBModify, True, i, 2, i, 5)
                            CommonControls.SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, 2, i, 5)
                            'enable all child pipes row
                            ApplyEditToChildPipes(i, AddressOf DisablePipeItemCodeWrapper)
                        End If
                        ' The duration block is independent of the exclude block above. With
                        ' DurStart checked, Start..End follow the SpecDur radio (grey when it is
                        ' checked) and children get DisablePipeDurCodeWrapper. With DurStart
                        ' unchecked, Start..End are always grey and children get
                        ' DefaultPipeDurCodeWrapper.
                        If .GetCellCheck(i, dbGRDModifyPipeColEnum.DurStartCol) = CheckEnum.Checked Then
                            If CommonControls.GetGridRadioButtonState(GRD_DBModify, i, dbGRDModifyPipeColEnum.SpecDurCol) = CellCheckedSettings.flexChecked Then
                                CommonControls.SetGridCellItalic(GRD_DBModify, True, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                                CommonControls.SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                            Else
                                CommonControls.SetGridCellItalic(GRD_DBModify, False, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                                CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                            End If
                            '               enable all child pipes row
                            ApplyEditToChildPipes(i, AddressOf DisablePipeDurCodeWrapper)
                        Else
                            CommonControls.SetGridCellItalic(GRD_DBModify, True, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                            CommonControls.SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                            'disable all child pipes row
                            ApplyEditToChildPipes(i, AddressOf DefaultPipeDurCodeWrapper)
                        End If
                    Else
                        'if row is not group row: disable duration modifier cells
                        If CommonControls.GetGridRadioButtonState(GRD_DBModify, i, dbGRDModifyPipeColEnum.SpecDurCol) = CellCheckedSettings.flexChecked Or CommonControls.GetGridRadioButtonState(GRD_DBModify, i, dbGRDModifyPipeColEnum.SpecDurCol) = CellCheckedSettings.flexNoCheckbox Then
                            ' Reached when SpecDur is checked or the row has no radio there
                            ' (flexNoCheckbox); both grey Start..End. Only an unchecked SpecDur
                            ' radio leaves a child row's duration cells black.
                            CommonControls.SetGridCellItalic(GRD_DBModify, True, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                            CommonControls.SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                        Else
                            CommonControls.SetGridCellItalic(GRD_DBModify, False, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                            CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, i, dbGRDModifyPipeColEnum.StartCol, i, dbGRDModifyPipeColEnum.EndCol)
                        End If
                    End If
                Else
                    ' A checked DurFull radio greys DurStart..DurEnd. Unchecked or absent radios
                    ' leave them black, so here flexNoCheckbox gives the opposite result from the
                    ' pipe child rows above.
                    If CommonControls.GetGridRadioButtonState(GRD_DBModify, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurFull)) = CellCheckedSettings.flexChecked Then
                        CommonControls.SetGridCellItalic(GRD_DBModify, True, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart), i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
                        CommonControls.SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart), i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
                    Else
                        CommonControls.SetGridCellItalic(GRD_DBModify, False, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart), i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
                        CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurStart), i, GetModifyGridObjectColFromGeneralCol(dbGRDModifyGeneralColEnum.colDurEnd))
                    End If
                End If
            Next i
        End With
    End Sub


#End Region

#Region "Load Assignment Grid Cost DBs"
    ''' <summary>
    ''' Cost database checkbox columns run from colSelectedCDBs + 1 to colSelectedCDBs +
    ''' CostDBs.Count; for example colSelectedCDBs = 4 with 3 databases gives columns 5, 6 and 7.
    ''' When the source reports that all databases are selected, every column is checked and the
    ''' radio buttons are left as they are. Otherwise the All radio is cleared, the Selected radio
    ''' is set, and with update False all boxes are cleared first, so only this object's databases
    ''' end up checked.
    ''' </summary>
    Private Sub LoadAssignGridCDBCheckBoxesByRow(iObject As Int32, row As Int32, Optional update As Boolean = False, Optional isCandidateSet As Boolean = False)

        ' Both radio columns are looked up once, because every loop below uses colSelectedCDBs as
        ' its base offset.
        Dim colGeneralAllCDBs As Integer = Me.GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colAllCDBs)
        Dim colGeneralSelectedCDBs As Integer = Me.GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs)
        Dim i As Integer
        Dim costDB As String
        With Me.GRD_DBAssignments

            If selectedTab = dbObjectTypeEnum.dbPipes Then 'Cost DBs are selected by default
                If isCandidateSet Then      'this is a cell where the ALL button was clicked, so select all cost DBs
                    ' A candidate set reads its selection from Optimization by iObject, not from a
                    ' pipe or junction object.
                    If Optimization.IsRangeSetAllCostDBsSelected(iObject) Then
                        For i = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                            .SetCellCheck(row, i, CheckEnum.Checked)
                        Next i
                    Else  'if 'ALL' is not used then set radio buttons and check boxes manually
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, colGeneralAllCDBs)
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, colGeneralSelectedCDBs)

                        If Not update Then
                            For i = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                                'When not update-> clear all CostDB checkboxes when updates selected pipe object
                                'If update-> checks new Selected CDB but does not clear previous CDB selection
                                'example: if two pipes selected with 1 CDB each, updating will assign both CDB selections to both pipes
                                'so clearing the current pipes CDBs before updating is necessary

                                .SetCellCheck(row, i, CheckEnum.Unchecked)
                            Next i
                        End If

                        'For CostDBs: check only INDIVIDUAL CostDB used by current pipe object
                        For Each costDB In Me.CostDBs
                            ' Each used database is matched against the header text in grid row 1;
                            ' under Option Compare Text this is case-insensitive. A used name with
                            ' no matching header checks nothing.
                            If Optimization.IsRangeSetCostDBUsed(iObject, costDB) Then
                                For i = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                                    If .TextMatrix(1, i) = costDB Then
                                        .SetCellCheck(row, i, CheckEnum.Checked)
                                    End If
                                Next i
                            End If
                        Next costDB


                    End If

                Else 'This a pipe object, could be a component
                    ' Same pattern for a plain pipe object, but it walks the pipe's own 1-based
                    ' list of used databases. With NumCostDBsUsed = 0 nothing is checked, apart
                    ' from what survives when update is True.
                    If GlobalMod.PipeObj(iObject).IsAllCostDBsSelected() Then
                        For i = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                            .SetCellCheck(row, i, CheckEnum.Checked)
                        Next i
                    Else  'if 'ALL' is not used then set radio buttons and check boxes manually
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, colGeneralAllCDBs)
                        CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, colGeneralSelectedCDBs)

                        If Not update Then
                            For i = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                                'When not update-> clear all CostDB checkboxes when updates selected pipe object
                                'If update-> checks new Selected CDB but does not clear previous CDB selection
                                'example: if two pipes selected with 1 CDB each, updating will assign both CDB selections to both pipes
                                'so clearing the current pipes CDBs before updating is necessary
                                .SetCellCheck(row, i, CheckEnum.Unchecked)
                            Next i
                        End If

                        'For CostDBs: check only INDIVIDUAL CostDB used by current pipe object

                        For j As Integer = 1 To GlobalMod.PipeObj(iObject).NumCostDBsUsed
                            ' A name is checked only when IsCostDBUsed also confirms it, and the
                            ' column is again found by header text.
                            If GlobalMod.PipeObj(iObject).IsCostDBUsed(GlobalMod.PipeObj(iObject).CostDBDesc(j)) Then
                                For k As Integer = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                                    If .TextMatrix(1, k) = GlobalMod.PipeObj(iObject).CostDBDesc(j) Then
                                        .SetCellCheck(row, k, CheckEnum.Checked)
                                    End If
                                Next k
                            End If
                        Next j

                    End If
                End If
            Else
                ' Junction path. isCandidateSet is never read for non-pipe tabs.
                If GlobalMod.JctObj(iObject).IsAllCostDBsSelected Then
                    For i = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                        .SetCellCheck(row, i, CheckEnum.Checked)
                    Next i
                Else  'if 'ALL' is not used then set radio buttons and check boxes manually
                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexUnchecked, row, colGeneralAllCDBs)
                    CommonControls.SetGridRadioButtonState(GRD_DBAssignments, CellCheckedSettings.flexChecked, row, colGeneralSelectedCDBs)
                    If Not update Then
                        For i = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                            .SetCellCheck(row, i, CheckEnum.Unchecked)
                        Next i
                    End If

                    For l As Integer = 1 To GlobalMod.JctObj(iObject).NumCostDBsUsed
                        If GlobalMod.JctObj(iObject).IsCostDBUsed(GlobalMod.JctObj(iObject).CostDBDesc(l)) Then
                            For k As Integer = colGeneralSelectedCDBs + 1 To colGeneralSelectedCDBs + Me.CostDBs.Count
                                ' Unlike the pipe paths, this matches by position, not by header
                                ' text: column k maps to CostDBs entry k − colSelectedCDBs − 1.
                                ' The first checkbox column, colSelectedCDBs + 1, maps to entry 0,
                                ' so this relies on the headers being in CostDBs order.
                                If Me.CostDBs(k - GetAssignGridObjectColFromGeneralCol(dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1) = GlobalMod.JctObj(iObject).CostDBDesc(l) Then
                                    .SetCellCheck(row, k, CheckEnum.Checked)
                                End If
                            Next k
                        End If
                    Next l
                End If
            End If
            ' Runs on every path, after all checks are set, so validation sees the final state of
            ' the row.
            CheckForInvalidCDBSelectionByRow(row)
        End With
    End Sub
#End Region

#Region "Load Assignment Grid Energy DBs"

    ''' <summary>
    ''' Energy columns are fixed at 3 + CostDBs.Count + 1 onward, directly after the cost database
    ''' columns, and are not derived from colSelectedCDBs. For example, 2 cost and 3 energy
    ''' databases give columns 6, 7 and 8. This always reads JctObj whatever selectedTab is, and no
    ''' radio buttons are set.
    ''' </summary>
    Private Sub LoadAssignGridEDBCheckBoxesByRow(iObject As Int32, row As Int32, Optional update As Boolean = False)
        Dim j As Integer

        With Me.GRD_DBAssignments
            If Not update Then 'or current Selected Energy DB will replace all selected DBs
                For j = 3 + Me.CostDBs.Count + 1 To 3 + Me.CostDBs.Count + EnergyDBs.Count
                    .SetCellCheck(row, j, CheckEnum.Unchecked)
                Next j
            End If

            'For EnergyCostDBs: check only INDIVIDUAL EnergyCostDB used by current pipe object
            For i As Integer = 1 To GlobalMod.JctObj(iObject).NumEnergyCostDBsUsed
                For j = 3 + Me.CostDBs.Count + 1 To 3 + Me.CostDBs.Count + EnergyDBs.Count
                    ' If the first used entry is "%ALL%", every energy column is checked, once for
                    ' each used entry. Otherwise only the column whose row 1 header equals entry i
                    ' is checked. With NumEnergyCostDBsUsed = 0 the outer loop never runs, so even
                    ' "%ALL%" is not tested.
                    If GlobalMod.JctObj(iObject).EnergyCostDBDesc(1) = "%ALL%" Or GlobalMod.JctObj(iObject).EnergyCostDBDesc(i) = .TextMatrix(1, j) Then
                        .SetCellCheck(row, j, CheckEnum.Checked)
                    End If
                Next j
            Next i
            ' Validation runs after the checks, so it sees the row as loaded.
            CheckForInvalidEDBSelectionByRow(row)
        End With
    End Sub
#End Region

#Region "Modify Grid Group Row"

    ''' <summary>
    ''' Fills one pipe group row from its children. It reads RowData(groupRow + 1), so a group row
    ''' must be followed by at least one more row in the grid.
    ''' </summary>
    Private Sub SetModifyGridGroupRowFields(ByVal groupRow As Integer)
        ' VB bounds are upper indices: startStringArray holds 4 entries (0 to 3) for the four
        ' multiplier columns, and endStringArray holds 2 for Start and End.
        Dim startStringArray(3), endStringArray(1) As String 'contains upstream,downstream,and geomean string
        With GRD_DBModify

            ' Empty group: the exclude and DurStart checkboxes and both duration radios are
            ' removed, and the multiplier cells plus columns 9 to 10 are hatched instead of filled
            ' with text.
            If .RowData(groupRow + 1) = dbGRDModifyPipeRowTypeEnum.rowNoPipesInGroup Then
                .SetCellCheck(groupRow, dbGRDModifyPipeColEnum.colExcludeCol, CheckEnum.None)
                CommonControls.SetGridHatchForeColor(GRD_DBModify, Color.Black, groupRow, dbGRDModifyPipeColEnum.UpstreamCol, groupRow, dbGRDModifyPipeColEnum.NomMinCol)
                CommonControls.SetGridHatchStyle(GRD_DBModify, HatchStyle.LightDownwardDiagonal, groupRow, dbGRDModifyPipeColEnum.UpstreamCol, groupRow, dbGRDModifyPipeColEnum.NomMinCol)
                .SetCellCheck(groupRow, dbGRDModifyPipeColEnum.DurStartCol, CheckEnum.None)
                CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, dbGRDModifyPipeColEnum.SpecDurCol)
                CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, dbGRDModifyPipeColEnum.FullDurCol)
                CommonControls.SetGridHatchForeColor(GRD_DBModify, Color.Black, groupRow, 9, groupRow, 10)
                CommonControls.SetGridHatchStyle(GRD_DBModify, HatchStyle.LightDownwardDiagonal, groupRow, 9, groupRow, 10)

            Else
                ' Each summary comes from GetRangeStringForModifyGrid; a " - " inside it is what
                ' triggers the restyling below.
                startStringArray(0) = GetRangeStringForModifyGrid(groupRow, dbGRDModifyPipeColEnum.UpstreamCol, dbGRDModifyModifierType.modMultipliers)
                .TextMatrix(groupRow, dbGRDModifyPipeColEnum.UpstreamCol) = startStringArray(0).ToString
                startStringArray(1) = GetRangeStringForModifyGrid(groupRow, dbGRDModifyPipeColEnum.DownStreamCol, dbGRDModifyModifierType.modMultipliers)
                .TextMatrix(groupRow, dbGRDModifyPipeColEnum.DownStreamCol) = startStringArray(1).ToString
                startStringArray(2) = GetRangeStringForModifyGrid(groupRow, dbGRDModifyPipeColEnum.GeoMeanCol, dbGRDModifyModifierType.modMultipliers)
                .TextMatrix(groupRow, dbGRDModifyPipeColEnum.GeoMeanCol) = startStringArray(2).ToString
                startStringArray(3) = GetRangeStringForModifyGrid(groupRow, dbGRDModifyPipeColEnum.NomMinCol, dbGRDModifyModifierType.modMultipliers)
                .TextMatrix(groupRow, dbGRDModifyPipeColEnum.NomMinCol) = startStringArray(3).ToString

                For Each itemString As String In startStringArray
                    ' Any one of the four strings containing " - " triggers this. Several matches
                    ' simply repeat the same restyle. The inner loop restores black upright text
                    ' on every row from groupRow + 1 to the end of the grid, not only on this
                    ' group's children.
                    If itemString.Contains(" - ") Then
                        'But if inidvidual Range Set does not contain ALL_RANGE_SET_STRING then disable Modify Grid fields
                        MinimizeModifyGrid = False
                        .SetCellCheck(groupRow, dbGRDModifyPipeColEnum.colExcludeCol, CheckEnum.Unchecked)
                        CommonControls.SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, groupRow, dbGRDModifyPipeColEnum.UpstreamCol, groupRow, dbGRDModifyPipeColEnum.NomMinCol)
                        CommonControls.SetGridCellItalic(GRD_DBModify, True, groupRow, dbGRDModifyPipeColEnum.UpstreamCol, groupRow, dbGRDModifyPipeColEnum.NomMinCol)

                        For i As Integer = groupRow + 1 To .Rows - 1
                            CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, i, dbGRDModifyPipeColEnum.UpstreamCol, i, dbGRDModifyPipeColEnum.NomMinCol)
                            CommonControls.SetGridCellItalic(GRD_DBModify, False, i, dbGRDModifyPipeColEnum.UpstreamCol, i, dbGRDModifyPipeColEnum.NomMinCol)
                        Next i
                    End If
                Next itemString

                ' Same check for the two duration summaries; a match also removes the radio
                ' buttons from the Start and End cells themselves.
                endStringArray(0) = GetRangeStringForModifyGrid(groupRow, dbGRDModifyPipeColEnum.StartCol, dbGRDModifyModifierType.modDuration)
                .TextMatrix(groupRow, dbGRDModifyPipeColEnum.StartCol) = endStringArray(0)
                endStringArray(1) = GetRangeStringForModifyGrid(groupRow, dbGRDModifyPipeColEnum.EndCol, dbGRDModifyModifierType.modDuration)
                .TextMatrix(groupRow, dbGRDModifyPipeColEnum.EndCol) = endStringArray(1)
                For Each itemString As String In endStringArray
                    If itemString.Contains(" - ") Then
                        'But if inidvidual Range Set does not contain ALL_RANGE_SET_STRING then disable Modify Grid fields
                        MinimizeModifyGrid = False
                        .SetCellCheck(groupRow, dbGRDModifyPipeColEnum.DurStartCol, CheckEnum.Unchecked)
                        CommonControls.SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, groupRow, dbGRDModifyPipeColEnum.StartCol, groupRow, dbGRDModifyPipeColEnum.EndCol)
                        CommonControls.SetGridCellItalic(GRD_DBModify, True, groupRow, dbGRDModifyPipeColEnum.StartCol, groupRow, dbGRDModifyPipeColEnum.EndCol)
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, dbGRDModifyPipeColEnum.StartCol)
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, dbGRDModifyPipeColEnum.EndCol)

                        For j As Integer = groupRow + 1 To .Rows - 1
                            CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, j, dbGRDModifyPipeColEnum.StartCol, j, dbGRDModifyPipeColEnum.EndCol)
                            CommonControls.SetGridCellItalic(GRD_DBModify, False, j, dbGRDModifyPipeColEnum.StartCol, j, dbGRDModifyPipeColEnum.EndCol)
                        Next j
                    End If
                Next itemString

                ' Runs after both restyle passes, so child rows get DefaultPipeItemCode whether or
                ' not a " - " was found.
                ApplyEditToChildPipes(groupRow, AddressOf DefaultPipeItemCode)


                ' minimizeModifyGrid is the same identifier as MinimizeModifyGrid, since VB names
                ' are case-insensitive. This method only ever clears the flag. If it arrives True
                ' and no summary contained " - ", a checked DurStart selects FullDur and clears
                ' SpecDur.
                If minimizeModifyGrid = True Then
                    If .GetCellCheck(groupRow, dbGRDModifyPipeColEnum.DurStartCol) = CheckEnum.Checked Then
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, groupRow, dbGRDModifyPipeColEnum.SpecDurCol)
                        CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, groupRow, dbGRDModifyPipeColEnum.FullDurCol)
                    End If
                End If

                ' This is the last step, so whatever ran above, an unchecked DurStart (including
                ' one unchecked at the duration step) leaves the group row without duration
                ' radios.
                If .GetCellCheck(groupRow, dbGRDModifyPipeColEnum.DurStartCol) <> CheckEnum.Checked Then
                    CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, dbGRDModifyPipeColEnum.SpecDurCol)
                    CommonControls.SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexNoCheckbox, groupRow, dbGRDModifyPipeColEnum.FullDurCol)
                End If
            End If
        End With
    End Sub
#End Region

End Class
