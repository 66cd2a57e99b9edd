' Drives the cost-database form's edit grids. Before a cell is edited, the row picks the drop-down
' list, built from the cost name, recurring flag, table usage and junction type held in the same
' column. After an edit, the handler marks the database unsaved and sets a per-grid changed flag.
' Opening the summary tab pushes each flagged grid back through its update routine before the
' summary tree is rebuilt. Setup routines lay out the grids, the scale-table view and the global
' multiplier grid. Helpers read material, size and type indices from the tag of the selected
' material tree node.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports GlobalMod
Imports Optimization

Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows of this grid are fixed fields and each column is one junction cost. The list offered
    ''' for a cell depends on values already entered in other rows of the same column. Returns
    ''' without action when no custom junction cost is selected (negative index), because the
    ''' junction type from TempCustomJct drives the usage, cost-per and table lists.
    ''' </summary>
    Private Sub GRD_JctCosts_BeforeEdit(ByVal eventSender As System.Object,
                                               ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_JctCosts.BeforeEdit


        Dim JctCostSelected As Integer = GetCustomJctIndex()
        Dim Jct As Integer
        If JctCostSelected < 0 Then Exit Sub
        Jct = TempCustomJct(JctCostSelected).JctType

        With GRD_JctCosts
            ' Cleared first so a list left by the previous cell never carries over to a row with
            ' no case below. Column 0 holds the row labels and is not editable.
            .ComboList = ""
            If eventArgs.Col = 0 Then Exit Sub
            ' A cell marked "NA" is locked. Rows 9 and 10 are set to "NA" by the cost-per logic
            ' below, so this check is what blocks editing them.
            If .TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then eventArgs.Cancel = True : Exit Sub
            Dim CostName, TableUsage As String
            Dim CostType As Integer

            Dim Index As Integer
            Dim CostPerMulti As Boolean
            'junction costs
            Select Case eventArgs.Row
                Case 3  'material names

                    .ComboList = CostListMaterialNames(True)

                Case 4  'material sizes
                    ' Sizes depend on the material name in row 3 of the same column, so the name
                    ' has to be set before the size is useful.
                    Index = CUSTOM.GetMatNameIndex(.TextMatrix(3, eventArgs.Col))
                    .ComboList = CostListMaterialSizes(Index)

                Case 5  'types
                    Dim matIndex, sizeIndex As Integer
                    matIndex = CUSTOM.GetMatNameIndex(.TextMatrix(3, eventArgs.Col))
                    ' Types are looked up by material (row 3) and size (row 4) together, so rows 3
                    ' to 5 form a cascade that is filled top-down.
                    sizeIndex = PipeMaterialList(matIndex).GetSizeIndex(.TextMatrix(4, eventArgs.Col))
                    .ComboList = CostListMaterialTypes(matIndex, sizeIndex)

                Case 6  'usage
                    .ComboList = TableUsageList(Jct)

                Case 2  'CostList
                    .ComboList = CostListJunction()


                Case 8  'cost per
                    CostName = .TextMatrix(2, eventArgs.Col)
                    CostPerMulti = RecurringCostItem(CostName)
                    TableUsage = .TextMatrix(6, eventArgs.Col)
                    ' With no table usage in row 6, the cost-per choices are specific to this
                    ' junction type. With a usage set, the generic list is built with junction 0
                    ' and the flag True.
                    If GetTableUsageFromText(TableUsage) = tableUsageEnum.tableUsageNone Then
                        .ComboList = CostPerListJunction(CostPerMulti, Jct, False)
                    Else
                        .ComboList = CostPerListJunction(CostPerMulti, 0, True)
                    End If
                    ' Because this runs before the edit commits, row 9 is reconciled against the
                    ' cost-per value currently in row 8. A per-item basis (-1) has no unit and
                    ' gets "NA". Otherwise a unit outside the new family is replaced by the
                    ' preferred unit for that family.
                    CostType = UnitTypeForCost(.TextMatrix(eventArgs.Row, eventArgs.Col))
                    If CostType = -1 Then
                        .TextMatrix(9, eventArgs.Col) = "NA"
                    Else
                        If Not IsUnitsInFamily(CostType, .TextMatrix(9, eventArgs.Col)) Then .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(CostType)
                    End If
                Case 9  'cost unit
                    CostType = UnitTypeForCost(.TextMatrix(8, eventArgs.Col))
                    ' A per-item cost basis has no unit family to choose from, so the edit is
                    ' cancelled.
                    If CostType = -1 Then
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                    .ComboList = GetGridComboUnitString(CostType)

                Case 12  'table
                    ' The scale-table kind follows the junction type: type 17 lists power tables,
                    ' type 9 lists Cv tables, and every other type lists size tables. In all three
                    ' cases, tables are listed only when the cost in row 2 is a size cost item.
                    ' Otherwise ComboList stays empty from the reset above.
                    If Jct = 17 Then
                        If SizeCostItem(.TextMatrix(2, eventArgs.Col)) Then
                            .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletablePower, GetTableUsageFromText(.TextMatrix(6, eventArgs.Col)))
                        End If
                    ElseIf Jct = 9 Then
                        If SizeCostItem(.TextMatrix(2, eventArgs.Col)) Then
                            .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableCv, GetTableUsageFromText(.TextMatrix(6, eventArgs.Col)))
                        End If
                    Else

                        If SizeCostItem(.TextMatrix(2, eventArgs.Col)) Then
                            .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableSize, GetTableUsageFromText(.TextMatrix(6, eventArgs.Col)))
                        End If
                    End If

                Case 13    'time tables
                    ' Time tables only make sense for recurring costs. Any other cost cancels the
                    ' edit so the cell cannot be changed.
                    If RecurringCostItem(.TextMatrix(2, eventArgs.Col)) Then
                        .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableTime, tableUsageEnum.tableUsageMultiplier)
                    Else
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
            End Select
        End With
    End Sub

    Private Sub GRD_JctCosts_MouseUp(ByVal eventSender As System.Object,
                                               ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_JctCosts.MouseUp
        ' Re-evaluated on each mouse release, so the delete button tracks whatever cell or column
        ' the click left selected.
        BTN_DeleteJctCost.Enabled = EnableDeleteCostButton(GRD_JctCosts)
    End Sub

    Private Sub GRD_MaterialCosts_AfterEdit(ByVal eventSender As System.Object,
                                                  ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MaterialCosts.AfterEdit
        ' Clearing the remembered focus cell, clearing CostDBSaved and setting MaterialGridChanged
        ' together make the summary tab reapply the material costs on its next visit.
        RowOnFocusMat = 0
        ColOnFocusMat = 0
        CostDBSaved = False
        MaterialGridChanged = True
    End Sub


    ''' <summary>
    ''' Follows the same row layout and "NA" locking as the junction grid. Pipe materials have no
    ''' usage or size-table rows here, but they do have a second unit in row 10 for recurring costs.
    ''' </summary>
    Private Sub GRD_MaterialCosts_BeforeEdit(ByVal eventSender As System.Object,
                                                  ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MaterialCosts.BeforeEdit
        With GRD_MaterialCosts
            .ComboList = ""
            If eventArgs.Col = 0 Then Exit Sub
            If .TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then eventArgs.Cancel = True : Exit Sub

            Dim CostName As String
            Dim CostType As Integer
            Dim CostPerMulti As Boolean


            Select Case eventArgs.Row
                Case 2 'CostList
                    .ComboList = CostListMaterial()

                Case 8 'cost per
                    CostName = .TextMatrix(2, eventArgs.Col)
                    CostPerMulti = RecurringCostItem(CostName)
                    ' The cost-per choices depend only on whether the cost in row 2 is recurring.
                    .ComboList = CostPerListMaterial(CostPerMulti)
                    Dim DimCostType As Integer
                    DimCostType = UnitTypeForCost(.TextMatrix(eventArgs.Row, eventArgs.Col))
                    If DimCostType = -1 Then
                        .TextMatrix(9, eventArgs.Col) = "NA"
                    Else
                        If Not IsUnitsInFamily(DimCostType, .TextMatrix(9, eventArgs.Col)) Then .TextMatrix(9, eventArgs.Col) = ParameterData.PreferredUnits(DimCostType)
                    End If

                    ' A non-recurring cost has no second unit, so row 10 is locked with "NA". A
                    ' recurring cost gets row 10 checked against the second unit family from
                    ' Unit2TypeForCost, the same way row 9 is checked against the first.
                    If CostPerMulti = False Then
                        .TextMatrix(10, eventArgs.Col) = "NA"
                    Else
                        DimCostType = Unit2TypeForCost(.TextMatrix(eventArgs.Row, eventArgs.Col))
                        If DimCostType = -1 Then
                            .TextMatrix(10, eventArgs.Col) = "NA"
                        Else
                            If Not IsUnitsInFamily(DimCostType, .TextMatrix(10, eventArgs.Col)) Then .TextMatrix(10, eventArgs.Col) = ParameterData.PreferredUnits(DimCostType)
                        End If
                    End If

                Case 9 'cost unit
                    ' Unlike the junction grid, a -1 unit type is not cancelled here. Row 9 is
                    ' already "NA" in that case, so the check at the top cancels the edit first.
                    CostType = UnitTypeForCost(.TextMatrix(8, eventArgs.Col))
                    .ComboList = GetGridComboUnitString(CostType)
                Case 10  'cost unit
                    CostType = Unit2TypeForCost(.TextMatrix(8, eventArgs.Col))
                    .ComboList = GetGridComboUnitString(CostType)

                Case 13    'time tables
                    If RecurringCostItem(.TextMatrix(2, eventArgs.Col)) Then
                        .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableTime, tableUsageEnum.tableUsageMultiplier)
                    Else
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

            End Select
        End With
    End Sub

    Private Sub GRD_MaterialCosts_MouseUp(ByVal eventSender As System.Object,
                                               ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_MaterialCosts.MouseUp
        BTN_DeleteMaterialCost.Enabled = EnableDeleteCostButton(GRD_MaterialCosts)
    End Sub

    Private Sub GRD_ScaleTable_AfterEdit(ByVal eventSender As System.Object,
                            ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.AfterEdit
        RowOnFocusScaleTable = 0
        ColOnFocusScaleTable = 0
        CostDBSaved = False

        ' LoadFlag suppresses the changed flag, so filling the grid from the database does not
        ' count as a user edit. CostDBSaved is still cleared in either case.
        If LoadFlag = False Then ScaleTableGridChanged = True

    End Sub

    Private Sub GRD_ScaleTable_BeforeEdit(ByVal eventSender As System.Object,
                                        ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.BeforeEdit

    End Sub


    ''' <summary>
    ''' DisableTabs runs before the page-specific work on every page change.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        DisableTabs(TAB_Specs)
        Select Case TAB_Specs.SelectedIndex
            Case 7
                With LVW_ScaleTables
                    ' On the scale-table page, the first list item is selected when tables exist
                    ' but the grid is still hidden.
                    If .Items.Count > 0 And GRD_ScaleTable.Visible = False Then
                        Dim LVI As ListViewItem
                        LVI = .Items.Item(0)
                        LVI.Selected = True
                    End If
                End With


            Case 8 'summary
                ' Each pending grid edit is written back before FillSummaryTree, so the summary
                ' reflects the grids rather than stale stored costs.
                If MaterialGridChanged = True Then UpdatePipeMaterialCosts()
                If JctGridChanged = True Then UpdateJunctionCosts()
                If AddLossGridChanged = True Then UpdateAddLossCosts()
                If ScaleTableGridChanged = True Then UpdateScaleTable()
                FillSummaryTree()
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the additional-loss tree from categories 1 to 7 of TempAddLossMgr, skipping empty
    ''' categories. The fittings-and-losses tab page is shown only when at least one node was added.
    ''' In EXE_Mode, errors inside are skipped rather than raised.
    ''' </summary>
    Private Sub FillAddLossTree()
        If EXE_Mode = True Then On Error Resume Next

        Dim CatIndex As Integer
        Dim LastErrorCode As Integer

        With TVW_AddLoss
            .Nodes.Clear()
            For CatIndex = 1 To 7
                If TempAddLossMgr(CatIndex).count > 0 Then
                    TempAddLossMgr(CatIndex).FillLossTree(TVW_AddLoss)
                End If
            Next

            If LastErrorCode < 0 Then
                Call WriteLog()
            Else
                If .Nodes.Count > 0 Then
                    TAB_FittingsAndLosses.PageVisible = True
                Else
                    TAB_FittingsAndLosses.PageVisible = False
                End If
            End If
        End With


    End Sub

    ''' <summary>
    ''' Builds the three cost grids with their grid types, resets the scale-table list columns, and
    ''' lays out the 4x4 global multiplier grid.
    ''' </summary>
    Private Sub SetupGridsAndTables()
        Dim Row, Col As Integer
        'pipe material costs
        SetupGrid(GRD_MaterialCosts, GridTypeEnum.gridTypePipe)
        SetupGrid(GRD_JctCosts, GridTypeEnum.gridTypeJct)
        SetupGrid(GRD_AddLossCosts, GridTypeEnum.gridTypeAddLoss)

        ' Row 12 is hidden in the material grid, and the material BeforeEdit has no case for it.
        GRD_MaterialCosts.RowHidden(12) = True

        With LVW_ScaleTables
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("Table")
            .Columns.Add("Type")
            .Columns.Add("Format")
        End With

        With GRD_GlobalMultipliers
            ' Row 0 and column 0 are headers. Rows 1 to 3 are pipe materials, junctions and
            ' fittings/losses. Columns 1 to 3 are material, installation and maintenance
            ' multipliers.
            .Cols = 4 : .Rows = 4
            .FixedAlignment(0) = 4
            .ColAlignment(0) = 1
            For Col = 1 To .Cols - 1
                .FixedAlignment(Col) = 4
                .ColAlignment(Col) = 4
            Next Col
            'define Rows
            .TextMatrix(0, 0) = "Cost Items"
            .TextMatrix(1, 0) = "Pipe Materials"
            .TextMatrix(2, 0) = "Junctions"
            .TextMatrix(3, 0) = "Fittings/Losses"
            .TextMatrix(0, 1) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & vbCrLf & "Multiplier"
            .TextMatrix(0, 2) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & vbCrLf & "Multiplier"
            .TextMatrix(0, 3) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & vbCrLf & "Multiplier"

            SetGlobalMultipliersToUnity(False)
            ' The grid is sized to its content, not the reverse. The width is the sum of the
            ' column widths plus a 5-pixel margin. For example, columns of 100, 80, 80 and 80 give
            ' 345.
            .AutoSizeCols(0, 0, .Rows - 1, .Cols - 1, 2, C1.Win.C1FlexGrid.AutoSizeFlags.None)
            .Width = 0
            For Col = 0 To .Cols - 1
                .Width = .Width + .ColumnCollection(Col).Width
            Next
            .Width = .Width + 5

            .Height = 0
            For Row = 0 To .Rows - 1
                .Height = .Height + .RowHeight(Row)
            Next Row
            .Height = .Height + 5
            ' The button is placed 5 pixels below the grid's computed height, so it moves whenever
            ' the row heights change.
            BTN_NoneGlobal.Top = .Top + .Height + 5
        End With

    End Sub

    ''' <summary>
    ''' Builds a pipe-separated ComboList string starting with the material cost type. It then
    ''' appends each cost type from installation up to enum value 3.
    ''' </summary>
    Private Function CostListMaterial() As String
        'get current cost list
        Dim CurrentCostType As optobjCostTypeEnum

        Dim OutString As String
        Dim ConCat As String = "|"
        OutString = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, True)
        For CurrentCostType = optobjCostTypeEnum.optobjCostTypeInstallation To 3
            OutString = OutString & ConCat & GetObjectiveCostTypeName(CurrentCostType, True)
        Next CurrentCostType
        CostListMaterial = OutString
    End Function


    ''' <summary>
    ''' Returns a pipe-separated list for a ComboList. Recurring costs offer time per item, time per
    ''' length and time per mass. One-off costs offer per length and per weight.
    ''' </summary>
    Private Function CostPerListMaterial(ByRef RecurringCost As Boolean) As String
        'get current cost per list
        Dim OutString As String
        Dim ConCat As String = "|"
        If RecurringCost = True Then
            OutString = GetCostPerText(costperEnum.costperTimeperItem)
            OutString = OutString & ConCat & GetCostPerText(costperEnum.costperTimeperLength)
            OutString = OutString & ConCat & GetCostPerText(costperEnum.costperTimeperMass)

        Else

            OutString = GetCostPerText(costperEnum.costperLength)
            OutString = OutString & ConCat & GetCostPerText(costperEnum.costperWeight)

        End If
        CostPerListMaterial = OutString

    End Function

    ''' <summary>
    ''' Maps the cost-per text to the unit-type code used by IsUnitsInFamily, PreferredUnits and
    ''' GetGridComboUnitString. Per item gives -1, meaning no unit. All four time-based bases share
    ''' one code. A cost-per value with no case falls through and returns the Integer default of 0,
    ''' the same code as per length.
    ''' </summary>
    Private Function UnitTypeForCost(ByRef InString As String) As Integer
        Select Case GetCostPerFromText(InString)
            Case costperEnum.costperItem
                UnitTypeForCost = -1
            Case costperEnum.costperLength
                UnitTypeForCost = 0
            Case costperEnum.costperDiameter
                UnitTypeForCost = 10
            Case costperEnum.costperWeight
                UnitTypeForCost = 28
            Case costperEnum.costperPower
                UnitTypeForCost = 9
            Case costperEnum.costperTime, costperEnum.costperTimeperItem, costperEnum.costperTimeperLength, costperEnum.costperTimeperMass
                UnitTypeForCost = 35
            Case costperEnum.costperEnergy
                UnitTypeForCost = 29
        End Select
    End Function

    Private Sub SetupScaleTable()
        Dim ColWidth As Single = 80
        Dim col, Row As Integer
        Dim Scaletable As scaletableEnum
        Dim ScaleTableIndex As Integer
        Dim TableFormat As tableUsageEnum
        ' The selected table's name is looked up to find its index, type and format. This requires
        ' a selected item whenever the list is not empty, because SelectedItems(0) is read without
        ' a check.
        If LVW_ScaleTables.Items.Count <> 0 Then
            With CostDB
                ScaleTableIndex = .GetScaleTableIndex("", LVW_ScaleTables.SelectedItems(0).Text)
                Scaletable = .GetScaleTableType(ScaleTableIndex)
                TableFormat = .GetScaleTableFormat(ScaleTableIndex)
            End With
        End If

        ' With no tables, the grid and every unit and edit control are hidden together. This
        ' leaves nothing to edit.
        If LVW_ScaleTables.Items.Count = 0 Then
            With GRD_ScaleTable
                .Clear()
                .Visible = False
                CMB_ScaleTableUnits.Visible = False
                LBL_TableUnits.Visible = False
                BTN_EditTableGrid.Visible = False
                BTN_GetNominalID.Visible = False
            End With
        Else


            With GRD_ScaleTable
                .Clear()
                .Visible = True
                CMB_ScaleTableUnits.Visible = True

                LBL_TableUnits.Visible = True
                BTN_EditTableGrid.Visible = True
                ' The nominal-ID button applies only to size tables.
                If Scaletable = GlobalMod.scaletableEnum.scaletableSize Then
                    BTN_GetNominalID.Visible = True
                Else
                    BTN_GetNominalID.Visible = False
                End If

                .Cols = 3
                ' Column 0 is then numbered 1 to Rows-1 as row labels. Columns 1 and 2 take their
                ' headers from the table type and format.
                SetGridMaxRows(GRD_ScaleTable, 1)  'dummy row
                col = 0
                For Row = 1 To .Rows - 1
                    .TextMatrix(Row, col) = ToSTR(Row)
                Next Row


                col = 1
                .TextMatrix(0, col) = CostDB.TableTypeText(Scaletable)
                col = 2
                .TextMatrix(0, col) = CostDB.TableFormatText(TableFormat)
                ' For cost-format tables, the header gains a second line with the current monetary
                ' unit text in parentheses.
                If TableFormat = tableUsageEnum.tableUsageCost Then
                    .TextMatrix(0, col) = .TextMatrix(0, col) & vbCrLf & "(" & CMB_MonetaryUnit.Text & ")"
                End If
                ' The unit drop-down is loaded with the unit family matching the table type. A
                ' type with no case here leaves the combo as it was.
                Select Case Scaletable
                    Case scaletableEnum.scaletableSize
                        Call Load_Diameter_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletablePower
                        Call Load_Power_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletableTime
                        Call Load_Time_Long_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletableCv
                        Call Load_Cv_Units(CMB_ScaleTableUnits)
                End Select
                .ColAlignment(0) = 4
                For col = 0 To .Cols - 1
                    .FixedAlignment(col) = 3
                    If col > 0 Then .ColAlignment(col) = 1
                Next col

                .AutoSizeCols(1, 2, 35)

            End With
        End If


    End Sub


    ''' <summary>
    ''' Node tags begin with a kind letter. "o" is the add-new entry and returns -1. A "t" tag
    ''' carries the type in its first field. Other kinds return 0. Only the last character of the
    ''' field is converted, so the index is read from a single character. For example, a field
    ''' ending in "4" yields 4. A tag with any other leading letter returns the Integer default 0.
    ''' </summary>
    Private Function GetTypeIndexFromSelected() As Integer
        Dim PipeTag As String
        Dim Position As Integer = 1
        Dim param As Integer = 1
        Dim InString As String
        Dim DummyLong As Integer
        Dim InChar As String
        PipeTag = TVW_Materials.SelectedNode.Tag
        InChar = PipeTag.Substring(0, 1)
        Select Case InChar
            Case "o"  'click here to add a new pipe material
                Return -1
            Case "t"  'termination
                GetStringData(PipeTag, Position, param, InString, DummyLong, True)
                Return CInteger(CommonStrings.RightX(InString, 1), False)
            Case "s"
                Return 0
            Case "m"
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Size comes from the second field of a "t" tag and the first field of an "s" tag. An "m" tag
    ''' has no size and returns 0.
    ''' </summary>
    Private Function GetSizeIndexFromSelected() As Integer
        Dim PipeTag As String
        Dim Position As Integer = 1
        Dim param As Integer = 1
        Dim InString As String
        Dim DummyLong As Integer
        Dim InChar As String
        PipeTag = TVW_Materials.SelectedNode.Tag
        InChar = PipeTag.Substring(0, 1)
        Select Case InChar
            Case "o"  'click here to add a new pipe material
                Return -1
            Case "t"  'termination
                Position = GetFieldPosition(PipeTag, param, 2, DummyLong, 1)
                GetStringData(PipeTag, Position, param, InString, DummyLong, True)
                Return CInteger(CommonStrings.RightX(InString, 1), False)

            Case "s"
                GetStringData(PipeTag, Position, param, InString, DummyLong, True)
                Return CInteger(CommonStrings.RightX(InString, 1), False)
            Case "m"
                Return 0
        End Select

    End Function
    ''' <summary>
    ''' Material comes from the third field of a "t" tag, the second field of an "s" tag and the
    ''' first field of an "m" tag. The tag fields nest as material, size, type.
    ''' </summary>
    Private Function GetMaterialIndexFromSelected() As Integer
        Dim PipeTag As String
        Dim Position As Integer = 1
        Dim param As Integer = 1
        Dim InString As String
        Dim DummyLong As Integer
        Dim InChar As String
        PipeTag = TVW_Materials.SelectedNode.Tag
        InChar = PipeTag.Substring(0, 1)
        Select Case InChar
            Case "o"  'click here to add a new pipe material
                Return -1
            Case "t"  'termination
                Position = GetFieldPosition(PipeTag, param, 3, DummyLong, 1)
                GetStringData(PipeTag, Position, param, InString, DummyLong, True)
                Return CInteger(CommonStrings.RightX(InString, 1), False)
            Case "s"
                Position = GetFieldPosition(PipeTag, param, 2, DummyLong, 1)
                GetStringData(PipeTag, Position, param, InString, DummyLong, True)
                Return CInteger(CommonStrings.RightX(InString, 1), False)
            Case "m"
                GetStringData(PipeTag, Position, param, InString, DummyLong, True)
                Return CInteger(CommonStrings.RightX(InString, 1), False)
        End Select
    End Function


End Class
