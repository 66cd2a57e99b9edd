' Handles mouse presses on the design-requirement application grid and turns checkbox changes into
' constraints added to or removed from pipes, pumps, control valves or junctions, depending on
' ActiveDesignReqObjType. For pipes the grid is grouped: parent rows have RowData 0, pipe rows
' carry a nonzero computation index, and rows labelled "*Dependent Design Case" form subgroups
' inside a section. GetSectionParentRowIndex and GetNextSectionRowIndex find group boundaries, and
' SetParentRowCheckbox recomputes a parent's tri-state box from the pipe rows beneath it. Each
' data cell's stored string "checked" or "unchecked" records the state last pushed to the model.
' DRA_MouseRow, DRA_MouseCol and SectionCheckBoxSetting are read but not set in these methods, so
' they must already hold the pressed cell and its prior box state when MouseDown runs.
Imports System.Math
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid


Partial Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The pressed cell comes from DRA_MouseRow and DRA_MouseCol rather than from e; e is used only
    ''' for the region test and the lock icon position.
    ''' </summary>
    Private Sub GRD_DesignReqApplication_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_DesignReqApplication.MouseDown
        Dim i As Integer
        Dim iDDCRow As Integer
        Dim SectionIsChecked As Boolean

        ' This No Pipe test runs before the region and bounds checks, so it reads column 0 of
        ' whatever row DRA_MouseRow holds.
        If ActiveDesignReqObjType = constraintTypeEnum.constraintPipes Then   ''  when grid is set to show No Pipes then don't assign any requirement to it
            If CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, 0) = "No Pipe" Then GoTo EndGridClick
        End If

        ' Presses outside the grid's valid region are ignored entirely.
        If GRAPHICS.GridClickedInValidRegion(GRD_DesignReqApplication, e.X, e.Y) = False Then Return

        ' While the panel lock flag at index 3 is set, no requirement changes; the lock icon is
        ' placed 7 pixels right of and 7 pixels above the press point.
        If Optimization.OptimizationData.PanelLockStatus(3) = True Then
            mouseX_Apply = e.X + 7
            mouseY_Apply = e.Y - 7
            ShowLockNearMouse(gridTypeEnum.gridApplication)
        Else
            ' Row 0 is the header, and indexes past the last row or column are dropped, so the
            ' RowData and ConstraintSet lookups below always use a real cell.
            If DRA_MouseRow = 0 Then GoTo EndGridClick
            If DRA_MouseRow > GRD_DesignReqApplication.Rows - 1 Then GoTo EndGridClick
            If DRA_MouseCol > GRD_DesignReqApplication.Cols - 1 Then GoTo EndGridClick

            ' In a pipe grid, pressing column 0 of a parent row unhides the rows after it up to
            ' the next row whose RowData is 0; for example a parent at row 4, pipes at 5 and 6 and
            ' a label at 7 unhides rows 5 and 6.
            If ActiveDesignReqObjType = constraintTypeEnum.constraintPipes AndAlso DRA_MouseCol = 0 Then
                Dim RENVEVIAGrid = GRD_DesignReqApplication

                If RENVEVIAGrid.RowData(DRA_MouseRow) = 0 Then 'if this is a parent row
                    iDDCRow = DRA_MouseRow + 1
                    For i = iDDCRow To RENVEVIAGrid.Rows - 1
                        If RENVEVIAGrid.RowData(i) <> 0 Then    ''  Dependent Design Case
                            RENVEVIAGrid.RowHidden(i) = False
                        Else
                            Exit For
                        End If
                    Next
                End If


                ' After a manual expand the grid matches none of the three display options, so all
                ' three are cleared.
                OPT_DisplayDRApplication_All.Checked = False
                OPT_DisplayDRApplication_Selected.Checked = False
                OPT_DisplayDRApplication_CollapseAll.Checked = False
            End If
            ' Column 0 holds labels only, so no requirement is applied from it.
            If DRA_MouseCol = 0 Then GoTo GridClickDone

            ' RowData holds the row's computation index: nonzero for an item row, 0 for a parent
            ' or subgroup label row.
            Dim ComputationIndex As Integer = GRD_DesignReqApplication.RowData(DRA_MouseRow)

            Select Case ActiveDesignReqObjType
                Case constraintTypeEnum.constraintPipes
                    Dim ParentSectionSet As Boolean
                    Dim DDCStartRow As Integer
                    Dim DDCEndRow As Integer
                    Dim ParentSectionRow As Integer

                    Dim ConstraintSetName As String
                    Dim grd = GRD_DesignReqApplication
                    ParentSectionSet = False

                    ' A requirement is applied only when the visible box differs from the stored
                    ' string, which is then updated, so a press that leaves the box unchanged does
                    ' nothing.
                    If ComputationIndex > 0 Then

                        ConstraintSetName = Optimization.PipeConstraints.ConstraintSet(DRA_MouseCol).SetName
                        If grd.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexChecked And CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, DRA_MouseCol) <> "checked" Then
                            CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "checked", DRA_MouseRow, DRA_MouseCol)
                            Optimization.SetDesignRequirementOnSinglePipe(ComputationIndex, Optimization.PipeConstraints.ConstraintSet(DRA_MouseCol).SetName, True)
                        ElseIf grd.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexUnchecked And CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, DRA_MouseCol) <> "unchecked" Then
                            CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "unchecked", DRA_MouseRow, DRA_MouseCol)
                            Optimization.SetDesignRequirementOnSinglePipe(ComputationIndex, Optimization.PipeConstraints.ConstraintSet(DRA_MouseCol).SetName, False)
                        End If

                        ' A pipe inside a subgroup refreshes that subgroup's header;
                        ' GetSectionParentRowIndex returns -1 when the nearest parent above is a
                        ' section header, so that step is skipped. The section's tri-state box is
                        ' then recomputed from all its pipe rows.
                        ParentSectionRow = GetSectionParentRowIndex(DRA_MouseRow, ApplyGridParentRowTypeEnum.ParentRowDDC)
                        If ParentSectionRow > 0 Then CommonControls.SetHeaderRowByColumn(GRD_DesignReqApplication, ParentSectionRow, DRA_MouseCol)

                        SetParentRowCheckbox(GetSectionParentRowIndex(DRA_MouseRow, ApplyGridParentRowTypeEnum.ParentRowCSG), DRA_MouseCol)
                    End If

                    If ComputationIndex = 0 Then   'user has clicked on the parent row of the pipe section
                        If CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, 0) = "No Pipe" Then GoTo GridClickDone

                        ' The new state comes from SectionCheckBoxSetting: grayed or checked
                        ' becomes unchecked and unchecked becomes checked, so a partly checked
                        ' section is cleared by the first press.
                        If SectionCheckBoxSetting = CellCheckedSettings.flexTSGrayed Then
                            grd.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexTSUnchecked
                            SectionIsChecked = False
                        ElseIf SectionCheckBoxSetting = CellCheckedSettings.flexTSChecked Then
                            grd.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexTSUnchecked
                            SectionIsChecked = False
                        ElseIf SectionCheckBoxSetting = CellCheckedSettings.flexTSUnchecked Then
                            grd.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexTSChecked
                            SectionIsChecked = True
                        End If


                        ' The range runs from the row after the pressed parent through the row
                        ' GetNextSectionRowIndex returns, the next section header or the last row;
                        ' a header at row 3 with the next header at 9 gives rows 4 to 9.
                        DDCStartRow = DRA_MouseRow + 1
                        DDCEndRow = GetNextSectionRowIndex(DRA_MouseRow, ApplyGridParentRowTypeEnum.ParentRowCSG)


                        For i = DDCStartRow To DDCEndRow
                            ' Subgroup label rows take the same tri-state value as the pressed
                            ' row; they have no computation index to apply.
                            If grd.TextMatrix(i, 0) = "         *Dependent Design Case" Then
                                If SectionCheckBoxSetting = CellCheckedSettings.flexTSGrayed Then
                                    grd.Cell(CellPropertySettings.flexcpChecked, i, DRA_MouseCol) = CellCheckedSettings.flexTSUnchecked
                                ElseIf SectionCheckBoxSetting = CellCheckedSettings.flexTSChecked Then
                                    grd.Cell(CellPropertySettings.flexcpChecked, i, DRA_MouseCol) = CellCheckedSettings.flexTSUnchecked
                                ElseIf SectionCheckBoxSetting = CellCheckedSettings.flexTSUnchecked Then
                                    grd.Cell(CellPropertySettings.flexcpChecked, i, DRA_MouseCol) = CellCheckedSettings.flexTSChecked
                                End If

                            Else
                                ' A pipe row changes only when its box disagrees with the new
                                ' section state, and its stored string and model entry change with
                                ' it, so pipes already in the target state are not reapplied.
                                ComputationIndex = GRD_DesignReqApplication.RowData(i)
                                ConstraintSetName = Optimization.PipeConstraints.ConstraintSet(DRA_MouseCol).SetName
                                If grd.Cell(CellPropertySettings.flexcpChecked, i, DRA_MouseCol) = CellCheckedSettings.flexChecked And SectionIsChecked = False Then
                                    grd.Cell(CellPropertySettings.flexcpChecked, i, DRA_MouseCol) = CellCheckedSettings.flexUnchecked
                                    CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "unchecked", i, DRA_MouseCol)
                                    Optimization.SetDesignRequirementOnSinglePipe(ComputationIndex, ConstraintSetName, False)
                                ElseIf grd.Cell(CellPropertySettings.flexcpChecked, i, DRA_MouseCol) = CellCheckedSettings.flexUnchecked And SectionIsChecked = True Then
                                    grd.Cell(CellPropertySettings.flexcpChecked, i, DRA_MouseCol) = CellCheckedSettings.flexChecked
                                    CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "checked", i, DRA_MouseCol)
                                    Optimization.SetDesignRequirementOnSinglePipe(ComputationIndex, ConstraintSetName, True)
                                End If
                            End If
                        Next i
                        ' When the pressed parent is itself a subgroup label, the enclosing
                        ' section's box is recomputed, since only part of that section may have
                        ' changed.
                        If grd.TextMatrix(DRA_MouseRow, 0) = "         *Dependent Design Case" Then
                            SetParentRowCheckbox(GetSectionParentRowIndex(DRA_MouseRow, ApplyGridParentRowTypeEnum.ParentRowCSG), DRA_MouseCol)
                        End If
                    End If

                ' For pumps, column c maps straight to pump constraint set c, and the row's
                ' computation index selects the junction object in JctObj.
                Case constraintTypeEnum.constraintPumps
                    Dim PumpName As String = Optimization.PumpConstraints.ConstraintSet(DRA_MouseCol).SetName
                    If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexChecked And CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, DRA_MouseCol) <> "checked" Then
                        CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "checked", DRA_MouseRow, DRA_MouseCol)
                        JctObj(ComputationIndex).JPump.AddConstraint(PumpName)
                        ' Every model change sets the save flag so the model is marked as
                        ' modified.
                        FORMSizingPanel.SetModelSaveFlag()
                    ElseIf GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexUnchecked And CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, DRA_MouseCol) <> "unchecked" Then
                        CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "unchecked", DRA_MouseRow, DRA_MouseCol)
                        ' Removal needs the constraint's position in the junction's list, found by
                        ' set name before RemoveConstraint is called.
                        i = (JctObj(ComputationIndex).JPump.GetConstraintIndexForJunction(PumpName))
                        JctObj(ComputationIndex).JPump.RemoveConstraint(PumpName, i)
                        FORMSizingPanel.SetModelSaveFlag()
                    End If

                Case constraintTypeEnum.constraintCVs
                    ' Control valves follow the pump pattern, with column c mapping to
                    ' control-valve constraint set c.
                    Dim CVName As String = Optimization.CVConstraints.ConstraintSet(DRA_MouseCol).SetName

                    If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexChecked And CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, DRA_MouseCol) <> "checked" Then
                        CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "checked", DRA_MouseRow, DRA_MouseCol)
                        JctObj(ComputationIndex).JControlValve.AddConstraint(CVName)
                        FORMSizingPanel.SetModelSaveFlag()
                    ElseIf GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexUnchecked And CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, DRA_MouseCol) <> "unchecked" Then
                        CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "unchecked", DRA_MouseRow, DRA_MouseCol)
                        i = JctObj(ComputationIndex).JControlValve.GetConstraintIndexForJunction(CVName)
                        JctObj(ComputationIndex).JControlValve.RemoveConstraint(CVName, i)
                        FORMSizingPanel.SetModelSaveFlag()
                    End If

                Case constraintTypeEnum.constraintJcts
                    ' Junction grids carry an extra leading column, so columns 0 and 1 are skipped
                    ' and column c maps to junction constraint set c - 1; column 3, for example,
                    ' uses set 2.
                    If DRA_MouseCol <= 1 Then GoTo EndGridClick    'column 0 is the junction label, this column is not an attribute constraint
                    Dim ConstraintSetName As String = Optimization.JctConstraints.ConstraintSet(DRA_MouseCol - 1).SetName
                    If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexChecked And CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, DRA_MouseCol) <> "checked" Then

                        CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "checked", DRA_MouseRow, DRA_MouseCol)
                        JctObj(ComputationIndex).SpecificJunctionType.AddConstraint(ConstraintSetName)
                        FORMSizingPanel.SetModelSaveFlag()
                    ElseIf GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) <> CellCheckedSettings.flexNoCheckbox Then
                        If GRD_DesignReqApplication.Cell(CellPropertySettings.flexcpChecked, DRA_MouseRow, DRA_MouseCol) = CellCheckedSettings.flexUnchecked And CommonControls.GetGridCellDataString(GRD_DesignReqApplication, DRA_MouseRow, DRA_MouseCol) <> "unchecked" Then
                            CommonControls.SetGridCellDataString(GRD_DesignReqApplication, "unchecked", DRA_MouseRow, DRA_MouseCol)
                            i = JctObj(ComputationIndex).SpecificJunctionType.GetConstraintIndexForJunction(ConstraintSetName)
                            ' Removal happens only when the lookup returns 1 or more; otherwise
                            ' the handler exits without setting the save flag, though the cell
                            ' string already reads "unchecked".
                            If i >= 1 Then
                                JctObj(ComputationIndex).SpecificJunctionType.RemoveConstraint(ConstraintSetName, i)
                                FORMSizingPanel.SetModelSaveFlag()
                            Else
                                GoTo EndGridClick
                            End If
                        End If
                    End If
            End Select
GridClickDone:
            ' Reached after column-0 presses and after each handled change; for pipes the
            ' shown-count label is refreshed.
            If ActiveDesignReqObjType = constraintTypeEnum.constraintPipes And DRA_MouseRow <> 0 Then
                UpdateNumberShownLabel()
            End If
        End If
EndGridClick:
    End Sub


    ''' <summary>
    ''' Scans upward from the row above iChildRow for the nearest row with RowData 0. For
    ''' ParentRowCSG, subgroup label rows are skipped so the section header is found; for
    ''' ParentRowDDC, the nearest parent must be a subgroup label or -1 is returned. Example: header
    ''' at 1, pipe 2, label 3, pipe 4: from row 4, DDC gives 3 and CSG gives 1; from row 2, DDC
    ''' gives -1.
    ''' </summary>
    Private Function GetSectionParentRowIndex(ByVal iChildRow As Integer, ByVal ParentRowType As ApplyGridParentRowTypeEnum) As Integer

        If iChildRow <= 0 Then Return -1

        For i = iChildRow - 1 To 0 Step -1
            If GRD_DesignReqApplication.RowData(i) = 0 And If(ParentRowType = ApplyGridParentRowTypeEnum.ParentRowCSG, GRD_DesignReqApplication.TextMatrix(i, 0) <> "         *Dependent Design Case", True) Then  ''  This is indeed a parent row
                If (ParentRowType = ApplyGridParentRowTypeEnum.ParentRowDDC) And GRD_DesignReqApplication.TextMatrix(i, 0) <> "         *Dependent Design Case" Then
                    Return -1
                End If
                Return i
            End If
        Next i

        Return -1

    End Function
    ''' <summary>
    ''' With no As clause the result is Object and is converted when the caller assigns it to an
    ''' Integer. Example: with a section header at 1, a subgroup label at 3 and the next header at
    ''' 5, a CSG search from row 1 returns 5 and a DDC search returns 3.
    ''' </summary>
    Private Function GetNextSectionRowIndex(ByVal iRow As Integer, ByVal ParentRowType As ApplyGridParentRowTypeEnum)

        'the parent row type can be CSG or DDC
        'starting from the input row index iRow, this function forward searches for the next parent row and returns the row index of that row if
        'a parent row is found, otherwise it returns the last row index; it returns -1 for a non-positive iRow or when pipes are not shown

        If iRow <= 0 Then Return -1
        ' Only the pipe grid is grouped into sections, so other grids always get -1.
        If ActiveDesignReqObjType <> constraintTypeEnum.constraintPipes Then Return -1

        For i = iRow + 1 To GRD_DesignReqApplication.Rows - 1
            If GRD_DesignReqApplication.RowData(i) = 0 And If(ParentRowType = ApplyGridParentRowTypeEnum.ParentRowCSG, GRD_DesignReqApplication.TextMatrix(i, 0) <> "         *Dependent Design Case", GRD_DesignReqApplication.TextMatrix(i, 0) = "         *Dependent Design Case") Then     ''  This is indeed the parent row
                Return i
            End If
        Next i
        Return GRD_DesignReqApplication.Rows - 1

    End Function
    ''' <summary>
    ''' Sets a parent row's tri-state box from the pipe rows beneath it: all checked gives checked,
    ''' some gives grayed, none gives unchecked. Three pipe rows with two checked leave ALLCb False
    ''' and SomeCB True, so the parent shows grayed. A parent with no pipe rows beneath keeps ALLCb
    ''' True and shows checked.
    ''' </summary>
    Private Sub SetParentRowCheckbox(ByVal iParentRow As Integer, ByVal iCol As Integer)
        Dim ALLCb As Boolean
        Dim SomeCB As Boolean
        Dim i As Integer

        ALLCb = True
        SomeCB = False
        Dim RENVEVIAGrid = GRD_DesignReqApplication

        i = iParentRow + 1
        ' The walk continues over pipe rows and subgroup label rows and stops at the next section
        ' header or the grid's end; label rows are not counted, so the result covers every pipe in
        ' all of the section's subgroups.
        Do While i <= RENVEVIAGrid.Rows - 1 AndAlso (Not RENVEVIAGrid.RowData(i) = 0 Or RENVEVIAGrid.TextMatrix(i, 0) = "         *Dependent Design Case")
            If RENVEVIAGrid.TextMatrix(i, 0) <> "         *Dependent Design Case" Then
                If RENVEVIAGrid.Cell(CellPropertySettings.flexcpChecked, i, iCol) = CellCheckedSettings.flexChecked Then
                    SomeCB = True
                Else
                    ALLCb = False
                End If
            End If
            i += 1
        Loop

        If ALLCb = True Then
            RENVEVIAGrid.Cell(CellPropertySettings.flexcpChecked, iParentRow, iCol) = CellCheckedSettings.flexTSChecked
        ElseIf SomeCB = True Then
            RENVEVIAGrid.Cell(CellPropertySettings.flexcpChecked, iParentRow, iCol) = CellCheckedSettings.flexTSGrayed
        Else
            RENVEVIAGrid.Cell(CellPropertySettings.flexcpChecked, iParentRow, iCol) = CellCheckedSettings.flexTSUnchecked
        End If
    End Sub

    Private Sub OPT_DisplayDRApplication_All_Click(sender As Object, e As EventArgs) Handles OPT_DisplayDRApplication_All.Click
        Dim i As Integer
        With GRD_DesignReqApplication  ''Current constraints
            Select Case ActiveDesignReqObjType
                Case constraintTypeEnum.constraintPipes
                    ' Pipe rows are both expanded and unhidden, since sections may be collapsed as
                    ' well as hidden.
                    For i = 1 To .Rows - 1
                        If CommonControls.GetGridCellDataString(GRD_DesignReqApplication, i, 0) <> "No Pipe" Then
                            .IsCollapsed(i) = False
                            .RowHidden(i) = False
                        Else
                            ' On a No Pipe row, i advances here and again at Next, so the row
                            ' after it is not expanded or unhidden in this pass.
                            i += 1
                        End If

                    Next
                ' Other grids have no groups, so only hidden rows need showing.
                Case Else
                    For i = 1 To .Rows - 1
                        .RowHidden(i) = False
                    Next
            End Select
        End With
        ' The shown-count label is refreshed after every row's visibility has been set.
        UpdateNumberShownLabel()
    End Sub

End Class
