' Manages a cost database form: it adds default cost columns to the material, junction and
' additional-loss grids, renames scale tables, computes scale-table multipliers, keeps unit
' headings current, sets the form up on load and reads pipe materials from the engineering
' database file into a temporary list. The handlers share the MaterialGridChanged, JctGridChanged,
' AddLossGridChanged and ScaleTableGridChanged flags. Renaming depends on these flags, because
' pending grid edits are written back before CostDB renames the table. LoadPipeMaterials always
' empties TempMaterials through ClearPipeMatsAndTree before refilling the 1-based TempMaterials
' array.
Option Strict Off
Option Explicit On

Partial Friend Class CostDatabaseForm
    Inherits Form

    'Temporary pipe material list (structures) that were loaded from database but are not yet saved.

    Private Sub BTN_NewAddLossCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewAddLossCost.Click
        ' Errors are ignored only when EXE_Mode is set. Otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim col As Int32

        ' Marks the grid as edited, so a later scale-table rename writes it back through
        ' UpdateAddLossCosts.
        AddLossGridChanged = True

        With GRD_AddLossCosts
            ' The new column is appended on the right, and col is its zero-based index. For
            ' example, a grid with 3 columns grows to 4, col becomes 3 and the heading reads "Cost
            ' #3".
            .Cols += 1
            col = .Cols - 1

            .TextMatrix(0, col) = "Cost #" & ToSTR(col)
            .TextMatrix(2, col) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, True)
            .TextMatrix(6, col) = GetTableUsageText(tableUsageEnum.tableUsageNone)
            .TextMatrix(8, col) = GetCostPerText(costperEnum.costperItem)
            .TextMatrix(9, col) = "NA"
            .TextMatrix(7, col) = ""
            .TextMatrix(11, col) = "NA"

            ' PipeMaterialList is indexed from 1. The new cost defaults to the first material for
            ' all sizes and types. With no materials, rows 3 to 5 become "NA".
            If NumberOfPipeMaterials > 0 Then
                .TextMatrix(3, col) = PipeMaterialList(1).Name
                .TextMatrix(4, col) = "All Sizes"
                .TextMatrix(5, col) = "All Types"
            Else
                .TextMatrix(3, col) = "NA"
                .TextMatrix(4, col) = "NA"
                .TextMatrix(5, col) = "NA"
            End If

            .TextMatrix(12, col) = "NA"
            .TextMatrix(13, col) = "NA"

            ' Each new-cost handler in this form gives its new column this same ColData tag.
            .ColData(col) = "g0-id0"
            .ColWidth(col) = GetColWidth()
            .ColAlignment(col) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
            .FixedAlignment(col) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            SetGridCellColors(GRD_AddLossCosts, col)

            .Select(1, col)
        End With

        ' The delete button's state is recomputed from the grid now that it has one more column.
        BTN_DeleteAddLossCost.Enabled = EnableDeleteCostButton(GRD_AddLossCosts)

        ' The combo box selections are resynced so they match the newly selected column.
        SetAddLossComboBoxIndices()
    End Sub

    Private Sub BTN_NewJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewJctCost.Click
        If EXE_Mode Then On Error Resume Next
        Dim col As Int32
        Dim junctiontype As Integer
        Dim index As Int32

        ' A result of -1 exits before any grid change, so JctGridChanged stays unchanged.
        index = GetCustomJctIndex()

        If index = -1 Then
            Exit Sub
        Else
            junctiontype = TempCustomJct(index).JctType
        End If

        JctGridChanged = True

        With GRD_JctCosts
            .Cols += 1
            col = .Cols - 1

            .TextMatrix(0, col) = "Cost #" & ToSTR(col)
            .TextMatrix(2, col) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, True)

            ' Junction type 17 gets "NA" in the material, size and type rows (3 to 5). Every other
            ' type gets the same defaults as an additional-loss cost.
            Select Case junctiontype
                Case 17
                    .TextMatrix(6, col) = GetTableUsageText(tableUsageEnum.tableUsageNone)
                    .TextMatrix(8, col) = GetCostPerText(costperEnum.costperItem)
                    .TextMatrix(9, col) = "NA"
                    .TextMatrix(3, col) = "NA"
                    .TextMatrix(4, col) = "NA"
                    .TextMatrix(5, col) = "NA"
                    .TextMatrix(7, col) = ""
                    .TextMatrix(11, col) = "NA"
                Case Else
                    .TextMatrix(6, col) = GetTableUsageText(tableUsageEnum.tableUsageNone)
                    .TextMatrix(8, col) = GetCostPerText(costperEnum.costperItem)
                    .TextMatrix(9, col) = "NA"
                    .TextMatrix(7, col) = ""
                    .TextMatrix(11, col) = "NA"
                    If NumberOfPipeMaterials > 0 Then
                        .TextMatrix(3, col) = PipeMaterialList(1).Name
                        .TextMatrix(4, col) = "All Sizes"
                        .TextMatrix(5, col) = "All Types"
                    Else
                        .TextMatrix(3, col) = "NA"
                        .TextMatrix(4, col) = "NA"
                        .TextMatrix(5, col) = "NA"
                    End If
            End Select

            .TextMatrix(12, col) = "NA"
            .TextMatrix(13, col) = "NA"

            .ColData(col) = "g0-id0"
            .ColWidth(col) = GetColWidth()
            .ColAlignment(col) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
            .FixedAlignment(col) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            SetGridCellColors(GRD_JctCosts, col)

            .Select(1, col)
        End With

        BTN_DeleteJctCost.Enabled = EnableDeleteCostButton(GRD_JctCosts)

        SetJunctionComboBoxIndices()
    End Sub

    Private Sub BTN_NewMaterialCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewMaterialCost.Click
        If EXE_Mode Then On Error Resume Next

        Dim col As Int32

        MaterialGridChanged = True

        With GRD_MaterialCosts

            .Cols += 1
            col = .Cols - 1

            .TextMatrix(0, col) = "Cost #" & ToSTR(col)
            .TextMatrix(2, col) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, True)
            ' Material costs default to cost per length. Row 9 holds the first preferred unit
            ' instead of "NA". Rows 3 to 6 are left at the grid's defaults.
            .TextMatrix(8, col) = GetCostPerText(costperEnum.costperLength)
            .TextMatrix(9, col) = COMPDATA.ParameterData.PreferredUnits(0)
            .TextMatrix(10, col) = "NA"
            .TextMatrix(12, col) = "NA"
            .TextMatrix(13, col) = "NA"

            .ColData(col) = "g0-id0"
            .ColWidth(col) = GetColWidth()
            .ColAlignment(col) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
            .FixedAlignment(col) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            SetGridCellColors(GRD_MaterialCosts, col)
            .Select(1, col)
        End With

        BTN_DeleteMaterialCost.Enabled = EnableDeleteCostButton(GRD_MaterialCosts)

        SetPipeMaterialComboBoxIndices()
    End Sub

    Private Sub BTN_RenameScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RenameScaleTable.Click
        If EXE_Mode Then On Error Resume Next

        Dim OldName As String
        Dim NewName As String

        ' The rename runs only when exactly one scale table is selected.
        If (LVW_ScaleTables.SelectedItems.Count <> 1) Then Exit Sub

        OldName = LVW_ScaleTables.SelectedItems.Item(0).Text
        Dim frmName As New NameForm

        With frmName
            .Text = "Rename Table"
            .TXT_Name.Text = OldName
            .LBL_Header.Text = "New Table &Name:"
            .ShowDialog(Me)

            If .DialogResult = Windows.Forms.DialogResult.OK Then
                NewName = .TXT_Name.Text.Trim()

                ' The name is checked after trimming, so a name made only of spaces is rejected
                ' and nothing is changed.
                If EmptyString(NewName) Then
                    ShowMessage("Invalid name. Please enter a different name.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Else
                    'Save changes
                    If MaterialGridChanged Then UpdatePipeMaterialCosts()
                    ' Edited cost grids are written back before the rename, so CostDB holds the
                    ' current grid data when the table name changes.
                    If JctGridChanged Then UpdateJunctionCosts()
                    If AddLossGridChanged Then UpdateAddLossCosts()

                    CostDB.RenameScaleTable("", OldName, NewName)

                    'Update Name in ListView
                    LVW_ScaleTables.SelectedItems(0).Text = NewName

                    'Now rename the table in Scale Table grids on other pages.
                    ReplaceTextInGrid(GRD_MaterialCosts, OldName, NewName)
                    ' The display grids are patched by text replacement rather than reloaded from
                    ' CostDB.
                    ReplaceTextInGrid(GRD_JctCosts, OldName, NewName)
                    ReplaceTextInGrid(GRD_AddLossCosts, OldName, NewName)
                End If
            End If
        End With
    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        ' This sentinel lies below the -1000000 threshold checked after the search. If it stays
        ' unchanged, no base row was found.
        Dim baseMult As Single = -1000001.0F
        Dim baseMultRow As Int32 'Row which contains base multiplier.
        Dim Col As Int32
        Dim msg As String
        Dim row As Int32

        With GRD_ScaleTable

            'Determine base multiplier. Search for row which has a Multiplier of 1. Then use the value in the adjacent column.
            For row = 1 To .Rows - 1
                ' Column 2 holds the multiplier and column 3 the cost. The base row is the first
                ' row whose multiplier text is exactly "1" and whose cost is non-zero, so text
                ' such as "1.00" does not count.
                Col = 2
                If .TextMatrix(row, Col) = "1" Then
                    Col = 3
                    If Not String.IsNullOrEmpty(.TextMatrix(row, Col)) AndAlso CSingle(.TextMatrix(row, Col), False, False) <> 0 Then
                        baseMult = CSingle(.TextMatrix(row, Col), False, False)
                        baseMultRow = row
                        Exit For
                    End If
                End If
            Next row

            If (baseMult < -1000000.0F) Then
                msg = "No base cost found. Cannot calculate multipliers."
                msg &= vbCrLf & vbCrLf & "To calculate multipliers, a base cost is obtained from the table row which has a multiplier of '1'"
                msg &= " in the Multiplier column and a non-zero cost in the adjacent cost column."
                ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                Exit Sub
            End If

            'Now Calculate multipliers for rest
            For row = 1 To .Rows - 1
                ' The base row is skipped, so its multiplier stays "1". Rows with an empty cost
                ' keep their old multiplier.
                If row <> baseMultRow Then
                    Col = 3
                    If Not String.IsNullOrEmpty(.TextMatrix(row, Col)) Then
                        Dim mult As Single
                        ' Each multiplier is the row's cost divided by the base cost. For example,
                        ' with a base of 200, a cost of 500 gives 2.5, shown as "2.50", and a cost
                        ' of 50 gives "0.25". The format keeps two to five decimals.
                        mult = CSingle(.TextMatrix(row, Col), False, False) / baseMult
                        Col = 2
                        .TextMatrix(row, Col) = Format(mult, "#####0.00###")
                    End If
                End If
            Next row

        End With


    End Sub

    Private Sub CMB_MonetaryUnit_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_MonetaryUnit.SelectedIndexChanged
        Dim GridHeading As String
        Dim ShortGridHeading As String
        Dim Ndx As Int32

        If EXE_Mode Then On Error Resume Next

        ' The scale-table heading uses a line break. The single-line form goes into row 7 of the
        ' three cost grids.
        GridHeading = "Cost" & vbCrLf & "(" & CMB_MonetaryUnit.Text & ")"
        ShortGridHeading = "Cost (" & CMB_MonetaryUnit.Text & ")"

        'Update all the cost grids
        GRD_MaterialCosts.TextMatrix(7, 0) = ShortGridHeading
        GRD_JctCosts.TextMatrix(7, 0) = ShortGridHeading
        GRD_AddLossCosts.TextMatrix(7, 0) = ShortGridHeading

        'Set heading on the scale table grid.
        With GRD_ScaleTable
            ' The scale-table heading changes only when that grid is visible and the selected
            ' table uses the cost format. This relies on a list item being selected while the grid
            ' is shown.
            If .Visible Then
                Ndx = CostDB.GetScaleTableIndex("", LVW_ScaleTables.SelectedItems(0).Text)
                If CostDB.GetScaleTableFormat(Ndx) = tableUsageEnum.tableUsageCost Then
                    .TextMatrix(0, 2) = GridHeading
                End If
            End If
        End With
    End Sub

    Private Sub CMB_ScaleTableUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ScaleTableUnits.SelectedIndexChanged
        Dim scaletable As scaletableEnum

        ' The list item's Tag holds the scale table type as an integer.
        scaletable = CInt(LVW_ScaleTables.SelectedItems(0).Tag)

        'Change heading to represent units displayed in grid.
        With GRD_ScaleTable
            .TextMatrix(0, 1) = CostDB.TableTypeText(scaletable) & vbCrLf & "(" & CMB_ScaleTableUnits.Text & ")"
            .AutoSizeRow(0)
        End With

        'If a table is changing on screen due to caller loading a table then no need to set the
        'flag that the table has changed because of change in units.
        'This code IS the result of units change. It should only run because of change in units not because
        'something is loading.
        If LoadFlag = False Then
            ' The change flag is set only for a user unit change, not while LoadFlag is set during
            ' a table load.
            ScaleTableGridChanged = True
        End If
    End Sub

    Private Sub CostDatabaseForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then On Error Resume Next

        SetFonts(Me)
        SetFormStyles(Me, 0)
        ' Only the material and junction grids are initialised this way. The additional-loss and
        ' scale-table grids are sized further down with SizeGridGeneric.
        GRD_MaterialCosts.InitRENVEVIAGrid(Name, False)
        GRD_JctCosts.InitRENVEVIAGrid(Name, False)

        SetMaterialIconImages()
        SetSummaryIconImages()

        ForeColor = System.Drawing.SystemColors.WindowText

        ' The viewer build hides the create and save buttons, so the database can't be created or
        ' written from this form.
        If ViewerVersion Then
            BTN_New.Visible = False
            BTN_Save.Visible = False
            BTN_SaveAs.Visible = False
        End If

        HideTabs()

        ClearOptions(_FRM_TabFolder_0)
        OPT_CostType_Monetary.Checked = True

        SetupGridsAndTables()
        ' The scale table grid starts limited to one row until a table is shown.
        SetGridMaxRows(GRD_ScaleTable, 1)

        Load_Monetary_Units(CMB_MonetaryUnit)

        'Set flag for "if a database is loaded".
        CostDBLoaded = False

        'No database loaded. Show message.
        LBL_NoDBMessage.Visible = True

        'Disable all frames until a database is loaded or user creates a new one.
        SetFrameEnable(False)

        'Indicate that the original database has been saved.
        CostDBSaved = True

        'Set flag to indicate that the data in the screen has not changed yet.
        DataChangedFlag = False


        ' The additional-loss and scale-table grids get the same generic sizing.
        SizeGridGeneric(GRD_AddLossCosts, 10, 0, False, False)

        SizeGridGeneric(GRD_ScaleTable, 10, 0, False, False)

        'Change the text -- the default name is too wide.
        CHK_PumpDiscrete.Text = "Compressor &Power"

        'If ANSI Std is used, make ANSI Std Discrete/Continuous options visible
        If IsAutomatedSizingUsedAny() Then
            ' The discrete options frame is shown only when automated sizing is used anywhere.
            FRM_ANSDiscreteOptions.Visible = True
        End If

        TAB_Specs.SelectedTab = TAB_General

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Scans the scale table list, whose second and third columns hold the table type and format.
    ''' The pump discrete check box is enabled only if a "Power" table in "Cost" format exists, and
    ''' the valve check box only if a "Cv Valve" table in "Cost" format exists. The return value is
    ''' never assigned.
    ''' </summary>
    Private Function CheckForEnableDiscreteTableOptions() As Boolean
        Dim LVI As ListViewItem
        Dim FoundVoltage As Boolean
        Dim FoundCvValve As Boolean

        FoundVoltage = False
        FoundCvValve = False
        With LVW_ScaleTables
            If .Items.Count > 0 Then
                For Each LVI In .Items
                    If LVI.SubItems(1).Text = "Power" And
                        LVI.SubItems(2).Text = "Cost" Then

                        FoundVoltage = True
                    ElseIf LVI.SubItems(1).Text = "Cv Valve" And
                        LVI.SubItems(2).Text = "Cost" Then

                        FoundCvValve = True
                    End If
                Next
            End If
        End With

        CHK_PumpDiscrete.Enabled = FoundVoltage
        CHK_ValveDiscrete.Enabled = FoundCvValve
    End Function
    Private Sub LoadPipeMaterials()
        'Function: Loads an entire engineering database (*.eng) file into CostDatabase.
        'Searches heading "PIPE MATERIALS, <Count>" then reads each set of material information.

        Dim Record As String

        Dim Count As Int32
        Dim NumberRead As Int32
        Dim ErrNum As Int32
        Dim FilePtr As Integer
        Dim ID As Single
        Dim IDUnits As String
        Dim MaterialName As String
        Dim GeometryValue As Int32
        Dim MaterialNdx As Int32
        Dim SizeNdx As Int32
        Dim TypeNdx As Int32
        Dim Size As String
        Dim PipeTypeName As String
        Dim SepType As sepTypeEnum
        Dim FoundMaterial As Boolean

        ' Outside EXE_Mode, errors jump to CloseOnError, which closes the file and rethrows the
        ' exception.
        If EXE_Mode Then On Error Resume Next Else On Error GoTo CloseOnError

        ' The temporary list is emptied first, so materials from an earlier load are not merged
        ' into this one.
        ClearPipeMatsAndTree()

        'Open engineering database save file for reading.
        FilePtr = FreeFile()
        FileOpen(FilePtr, EngineeringDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Find "PIPE MATERIALS" heading in file.
        FindHeading(FilePtr, DatabaseObj(1).GetDBSectionHeader(3, False), ErrNum, False, False)

        'If heading not found, hide the tab and exit routine.
        If ErrNum <> 0 Then
            TAB_PipeMaterials.TabVisible = False
            FileClose(FilePtr)
            Exit Sub
        End If

        'Get number of pipe materials to follow.
        ReadNumberOfItems(FilePtr, "Number", Count, ErrNum, False)

        ' A missing count or a zero count hides the pipe materials tab instead of leaving it
        ' empty.
        If ErrNum <> 0 Or Count = 0 Then
            TAB_PipeMaterials.TabVisible = False
            FileClose(FilePtr)
            Exit Sub
        End If

        'Loop through each material and read the next set of information.
        For NumberRead = 1 To Count
            Dim beginIndex As Integer = 1
            SepType = sepTypeEnum.SepTypeComma
            ' Each line is comma-separated: geometry, material name, size and pipe type name,
            ' followed by ID and ID units when a type is present. beginIndex carries the read
            ' position from one field to the next.
            Record = LineInput(FilePtr)

            GetIntegerData(Record, beginIndex, SepType, GeometryValue, ErrNum)
            GetStringData(Record, beginIndex, SepType, MaterialName, ErrNum, True)
            GetStringData(Record, beginIndex, SepType, Size, ErrNum, True)
            GetStringData(Record, beginIndex, SepType, PipeTypeName, ErrNum, True)

            'Check for material with the same name.
            FoundMaterial = False
            ' A linear search by exact name. Repeated names merge into the existing material,
            ' which keeps the geometry from its first record.
            For MaterialNdx = 1 To NumTempMaterials
                If MaterialName = TempMaterials(MaterialNdx).Name Then
                    FoundMaterial = True
                    Exit For
                End If
            Next MaterialNdx

            'If a material isn't found with the same name. Add as a new material.
            If Not FoundMaterial Then
                NumTempMaterials += 1
                ' The array grows by one and Preserve keeps the existing entries. Element 0 is
                ' never used.
                ReDim Preserve TempMaterials(NumTempMaterials)
                TempMaterials(NumTempMaterials) = New CPipeMaterial
                With TempMaterials(NumTempMaterials)
                    .Name = MaterialName
                    .Geometry = GeometryValue
                    .MSTSourceDBIndex = EngDBSourceNum
                End With
                MaterialNdx = NumTempMaterials
            End If

            If Not String.IsNullOrEmpty(PipeTypeName) Then
                'Handle Pipe materials with sizes.
                SizeNdx = TempMaterials(MaterialNdx).AddNewSize(Size)
                ' ID and its units are read only for records that name a pipe type.
                GetSingleData(Record, beginIndex, SepType, ID, ErrNum)

                GetStringData(Record, beginIndex, SepType, IDUnits, ErrNum, True)

                With TempMaterials(MaterialNdx).PipeSize(SizeNdx)
                    TypeNdx = .AddNewType(PipeTypeName)

                    ' A source index is assigned only while it is still negative, so the first
                    ' record that sets it wins.
                    If .MSTSourceDBIndex < 0 Then .MSTSourceDBIndex = EngDBSourceNum
                    With .PipeType(TypeNdx)
                        ' An ID is stored only if it is positive and the type has none yet (0 or
                        ' less, or units "None"). For example, if a type first gets 2.5 and a
                        ' later record for it has 2.6, it keeps 2.5.
                        If ID > 0 And (.ID <= 0 Or .IDUnits = "None") Then
                            .ID = ID
                            .IDUnits = IDUnits
                        End If
                        If .MSTSourceDBIndex < 0 Then .MSTSourceDBIndex = EngDBSourceNum
                    End With
                End With
            ElseIf Not String.IsNullOrEmpty(Size) Then
                'Handles plastic pipe which has different name than pipe. Steam also ?
            End If
        Next NumberRead

        FileClose(FilePtr)
        Exit Sub
CloseOnError:
        ' The error is captured before FileClose can disturb the Err state, then thrown again to
        ' the caller.
        Dim ex As Exception = Err.GetException()
        If FilePtr <> 0 Then FileClose(FilePtr)
        Throw ex
    End Sub
    Friend Sub ClearPipeMatsAndTree()
        Dim materialIndex As Int32

        If EXE_Mode Then On Error Resume Next

        TVW_Materials.Nodes.Clear()

        ' Entries are released from the top down and the count is reset to 0. The array keeps its
        ' length until the next ReDim Preserve.
        For materialIndex = NumTempMaterials To 1 Step -1
            TempMaterials(materialIndex) = Nothing
        Next
        NumTempMaterials = 0

    End Sub
    Friend Sub ClearScaleTableInfo()
        If EXE_Mode Then On Error Resume Next

        LVW_ScaleTables.Items.Clear()
        ' SetupScaleTable can set the change flag, so the flag is cleared afterwards.
        SetupScaleTable()

        'It doesn't take much to trigger a Changed = True. Change to False.
        ScaleTableGridChanged = False
    End Sub
    Friend Sub ClearAddLossAndTree()
        If EXE_Mode Then On Error Resume Next 'Ignore errors

        ' The additional-loss manager is released together with its tree.
        TempAddLossMgr = Nothing

        TVW_AddLoss.Nodes.Clear()

        'Update display to indicate no loss is selected.
        LBL_CurrentAddLoss.Text = "Current: "
        ' A new additional-loss cost needs a current loss, so the button stays disabled while none
        ' is selected.
        BTN_NewAddLossCost.Enabled = False
    End Sub
End Class
