Option Strict Off
Option Explicit On

' Members of SizingCostDatabaseUC that its pieces call:
' the per-child-row edits that ApplyEditToChildPipes applies to the pipes of a cost group on the
' Modify grid. Each is an Edit (Function(childRow As Integer) As Object) and returns Nothing.
Partial Friend Class SizingCostDatabaseUC

    ''' <summary>
    ''' The Modify grid column whose cell data holds a group row's cost group number (the index of
    ''' ApplyAllMultCheckStates and ApplyAllDurCheckStates); the apply-all multipliers check box
    ''' sits one column to its right. The cell-click code reads the same data from colCostGroup.
    ''' </summary>
    Private Function GetGridRowSecondColForCDBData() As Integer
        Return dbGRDModifyGeneralColEnum.colCostGroup
    End Function

    ''' <summary>
    ''' Greys (italic, ControlDarkDark) or restores (upright, black) cells col1 to col2 of a child
    ''' row, the styling the group rows use for values the group sets and values of their own.
    ''' </summary>
    Private Sub SetChildPipeCellsGreyed(ByVal childRow As Integer, ByVal col1 As Integer, ByVal col2 As Integer, ByVal greyed As Boolean)
        If greyed Then
            CommonControls.SetGridTextColor(GRD_DBModify, SystemColors.ControlDarkDark, childRow, col1, childRow, col2)
        Else
            CommonControls.SetGridTextColor(GRD_DBModify, Color.Black, childRow, col1, childRow, col2)
        End If
        CommonControls.SetGridCellItalic(GRD_DBModify, greyed, childRow, col1, childRow, col2)
    End Sub

    ''' <summary>
    ''' Styles a child pipe's multiplier and duration cells after its group row: greyed where the
    ''' group's apply-all box for that set is checked, its own (black) otherwise.
    ''' </summary>
    Private Function DefaultPipeItemCode(ByVal childRow As Integer) As Object
        Dim groupRow As Integer = GetModifyGridParentGroupRowIndexFromChildRowIndex(childRow)
        With GRD_DBModify
            SetChildPipeCellsGreyed(childRow, dbGRDModifyPipeColEnum.colMultMaterial, dbGRDModifyPipeColEnum.colMultLosses, .GetCellCheck(groupRow, dbGRDModifyPipeColEnum.colApplyAllMultipliers) = C1.Win.C1FlexGrid.CheckEnum.Checked)
            SetChildPipeCellsGreyed(childRow, dbGRDModifyPipeColEnum.colDurStart, dbGRDModifyPipeColEnum.colDurEnd, .GetCellCheck(groupRow, dbGRDModifyPipeColEnum.colApplyAllDuration) = C1.Win.C1FlexGrid.CheckEnum.Checked)
        End With
        Return Nothing
    End Function

    ''' <summary>
    ''' Group multipliers checked: the child's multiplier cells follow the group (greyed).
    ''' </summary>
    Private Function DefaultPipeItemCodeWrapper(ByVal childRow As Integer) As Object
        SetChildPipeCellsGreyed(childRow, dbGRDModifyPipeColEnum.colMultMaterial, dbGRDModifyPipeColEnum.colMultLosses, True)
        Return Nothing
    End Function

    ''' <summary>
    ''' Group multipliers unchecked: the child's multiplier cells are its own again (black).
    ''' </summary>
    Private Function DisablePipeItemCodeWrapper(ByVal childRow As Integer) As Object
        SetChildPipeCellsGreyed(childRow, dbGRDModifyPipeColEnum.colMultMaterial, dbGRDModifyPipeColEnum.colMultLosses, False)
        Return Nothing
    End Function

    ''' <summary>
    ''' Group duration checked: the child's start and end cells follow the group (greyed).
    ''' </summary>
    Private Function DisablePipeDurCodeWrapper(ByVal childRow As Integer) As Object
        SetChildPipeCellsGreyed(childRow, dbGRDModifyPipeColEnum.colDurStart, dbGRDModifyPipeColEnum.colDurEnd, True)
        Return Nothing
    End Function

    ''' <summary>
    ''' Group duration unchecked: the child's start and end cells are its own again (black).
    ''' </summary>
    Private Function DefaultPipeDurCodeWrapper(ByVal childRow As Integer) As Object
        SetChildPipeCellsGreyed(childRow, dbGRDModifyPipeColEnum.colDurStart, dbGRDModifyPipeColEnum.colDurEnd, False)
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives a child pipe the group's multiplier value in every multiplier column, in the grid
    ''' and in the pipe (UpdateObjectField), greyed as a value the group sets.
    ''' </summary>
    Private Function SetChildPipeMultipliers(ByVal childRow As Integer, ByVal multVal As String) As Object
        For editCol As Integer = dbGRDModifyGeneralColEnum.colLabFactors To dbGRDModifyGeneralColEnum.colRestFactors
            GRD_DBModify.TextMatrix(childRow, editCol) = multVal
            ' Columns 2 to 5 are the material, installation, maintenance and losses multipliers.
            UpdateObjectField(dbChangeType.dbModifyMultMaterial + (editCol - dbGRDModifyGeneralColEnum.colLabFactors), childRow, 0, multVal, False, "", 0)
        Next
        SetChildPipeCellsGreyed(childRow, dbGRDModifyGeneralColEnum.colLabFactors, dbGRDModifyGeneralColEnum.colRestFactors, True)
        Return Nothing
    End Function

    ''' <summary>
    ''' The group no longer sets the multipliers: the child's multiplier cells show its own values
    ''' again (black, upright).
    ''' </summary>
    Private Function FixMultStringsInGroup(ByVal childRow As Integer) As Object
        SetChildPipeCellsGreyed(childRow, dbGRDModifyGeneralColEnum.colLabFactors, dbGRDModifyGeneralColEnum.colRestFactors, False)
        Return Nothing
    End Function

    ''' <summary>
    ''' The group no longer sets the service duration: the child's start and end cells show its
    ''' own values again (black, upright).
    ''' </summary>
    Private Function FixDurationStringsInGroup(ByVal childRow As Integer) As Object
        SetChildPipeCellsGreyed(childRow, dbGRDModifyPipeColEnum.colDurStart, dbGRDModifyPipeColEnum.colDurEnd, False)
        Return Nothing
    End Function

    ''' <summary>
    ''' Clears a child pipe's own service duration: full duration (dbModifyServiceFull), 0 to
    ''' SystemLife in the grid, as the Full click does on a pipe row.
    ''' </summary>
    Private Function ClearPipeServiceDuration(ByVal childRow As Integer) As Object
        UpdateObjectField(dbChangeType.dbModifyServiceFull, childRow, 0, "", False, "", 0)
        GRD_DBModify.TextMatrix(childRow, dbGRDModifyPipeColEnum.colDurStart) = "0"
        GRD_DBModify.TextMatrix(childRow, dbGRDModifyPipeColEnum.colDurEnd) = Optimization.CostSettings.SystemLife.ToString()
        SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, childRow, dbGRDModifyPipeColEnum.colDurFull)
        SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, childRow, dbGRDModifyPipeColEnum.colDurPartial)
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives a child pipe a partial service duration with the group's default range, 0 to
    ''' SystemLife, in the grid and in the pipe.
    ''' </summary>
    Private Function AddDefaultPipeServiceDuration(ByVal childRow As Integer) As Object
        UpdateObjectField(dbChangeType.dbModifyServicePartial, childRow, 0, "", False, "", 0)
        GRD_DBModify.TextMatrix(childRow, dbGRDModifyPipeColEnum.colDurStart) = "0"
        GRD_DBModify.TextMatrix(childRow, dbGRDModifyPipeColEnum.colDurEnd) = Optimization.CostSettings.SystemLife.ToString()
        UpdateObjectField(dbChangeType.dbModifyServiceStart, childRow, 0, "0", False, "", 0)
        UpdateObjectField(dbChangeType.dbModifyServiceEnd, childRow, 0, Optimization.CostSettings.SystemLife.ToString(), False, "", 0)
        SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, childRow, dbGRDModifyPipeColEnum.colDurFull)
        SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, childRow, dbGRDModifyPipeColEnum.colDurPartial)
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies the group row's values to a child pipe, in the grid and in the pipe: the
    ''' multipliers (columns 2 to 5) when the group's apply-all multipliers box is checked, and
    ''' service start and end (columns 9 and 10) when its apply-all duration box is checked, the
    ''' same change types the cell edit uses for a pipe row.
    ''' </summary>
    Private Function ApplyChangeToMultipliersForChildPipes(ByVal childRow As Integer) As Object
        Dim groupRow As Integer = GetModifyGridParentGroupRowIndexFromChildRowIndex(childRow)
        With GRD_DBModify
            If .GetCellCheck(groupRow, dbGRDModifyPipeColEnum.colApplyAllMultipliers) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                For editCol As Integer = dbGRDModifyPipeColEnum.colMultMaterial To dbGRDModifyPipeColEnum.colMultLosses
                    .TextMatrix(childRow, editCol) = .TextMatrix(groupRow, editCol)
                    UpdateObjectField(dbChangeType.dbModifyMultMaterial + (editCol - dbGRDModifyPipeColEnum.colMultMaterial), childRow, 0, .TextMatrix(groupRow, editCol), False, "", 0)
                Next
            End If
            If .GetCellCheck(groupRow, dbGRDModifyPipeColEnum.colApplyAllDuration) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                .TextMatrix(childRow, dbGRDModifyPipeColEnum.colDurStart) = .TextMatrix(groupRow, dbGRDModifyPipeColEnum.colDurStart)
                .TextMatrix(childRow, dbGRDModifyPipeColEnum.colDurEnd) = .TextMatrix(groupRow, dbGRDModifyPipeColEnum.colDurEnd)
                UpdateObjectField(dbChangeType.dbModifyServiceStart, childRow, 0, .TextMatrix(groupRow, dbGRDModifyPipeColEnum.colDurStart), False, "", 0)
                UpdateObjectField(dbChangeType.dbModifyServiceEnd, childRow, 0, .TextMatrix(groupRow, dbGRDModifyPipeColEnum.colDurEnd), False, "", 0)
            End If
        End With
        Return Nothing
    End Function

End Class
