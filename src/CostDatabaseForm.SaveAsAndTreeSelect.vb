Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Text

Partial Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

    'Local variables

#Region "File Handling Subroutines"

    Private Sub BTN_SaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveAs.Click
        Dim NewDateFlag As Integer
        Dim DescriptionText As String
        Dim NewFileUnit As Integer
        Dim CheckIt As String
        Dim ExistingVersions() As String
        Dim ExistingDescriptions() As String
        Dim ExistingTypes() As CDatabaseObject.dbcategoryEnum
        Dim ExistingEngDataBases() As String
        Dim ExistingEngDataDescriptions() As String
        Dim i As Integer
        Dim nn As Windows.Forms.DialogResult
        Dim CancelFlag As Boolean
        Dim msg As String
        Dim test As Windows.Forms.DialogResult
        Dim errormessage As StringBuilder
        'Save current cost database information from data entry screen
        'Saves all materials, junctions, airtanks, etc...

        'First clear all output windows
        If Not DataChangedFlag Then
            ' This runs only while DataChangedFlag is False, which is until the first successful
            ' save sets it at the end of this routine. If the user cancels here, nothing is
            ' flushed or written.
            GRAPHICS.ClearOutputWindows(False, True, True, CancelFlag, False)
            If CancelFlag Then Exit Sub
        End If

        ' Pending grid edits are pushed into CostDB before anything is written. Otherwise the last
        ' edits on each tab would be missing from the file.
        If MaterialGridChanged Then
            UpdatePipeMaterialCosts()
        End If
        If JctGridChanged Then
            UpdateJunctionCosts()
        End If
        If AddLossGridChanged Then
            UpdateAddLossCosts()
        End If
        If ScaleTableGridChanged Then
            UpdateScaleTable()
        End If

        With TXT_Description
            DescriptionText = Clean_String(.Text)
            'Make sure there is a description for the data base. The description is used in the
            'binary version of the database that is saved.
            If DescriptionText = "" Then
                'No description entered.
                TAB_Specs.SelectedIndex = 0
                Call ShowMessage("Please enter a description for the database", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If .Visible And .Enabled Then .Focus()
                Exit Sub
            End If
        End With
        'Use the common dialogue control to set filename
        nn = DisplaySaveFileDialog("Save Cost Database As", "Database (*.cst)|*.cst|All Files (*.*)|*.*", ".cst", "*.cst", Me, Nothing, True)
        If nn = Windows.Forms.DialogResult.Cancel Then Exit Sub
        'Trap error
        If Err.Number <> 0 Then
            errormessage = New StringBuilder
            errormessage.AppendLine("The following error occurred while creating database:")
            errormessage.AppendLine()
            errormessage.Append(" "c, 6)
            errormessage.AppendLine(CMDialogErrorCheck(Err.Number)) 'The last error is sent here
            ShowMessage(errormessage.ToString(),
                MessageBoxButtons.OK, MessageBoxIcon.Error,
                Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        Else
            ' The filename comes from the save dialog on FORMMDI, not from the
            ' DisplaySaveFileDialog return value. The return value is only used to detect Cancel.
            CostDBFilename = FORMMDI.CMDialogSave.FileName
            ' Monetary is written as CostType 10 and non-monetary as 12. If neither option is
            ' checked, the default is 10.
            If OPT_CostType_Monetary.Checked Then
                NewDateFlag = 10
            ElseIf OPT_CostType_NonMonetary.Checked Then
                NewDateFlag = 12
            Else
                NewDateFlag = 10
            End If
            NewFileUnit = FreeFile()

            ' OpenMode.Output creates the file or truncates an existing one. Once this line runs,
            ' any previous content at this path is gone.
            FileOpen(NewFileUnit, CostDBFilename, OpenMode.Output)

            ' The layout is fixed: the description on the first line, a blank line, then the
            ' [GENERAL] key=value lines. After those come the multipliers, the cost items and the
            ' scale tables, in that order.
            PrintLine(NewFileUnit, DescriptionText) 'First line of database file is the description
            PrintLine(NewFileUnit, "")
            PrintLine(NewFileUnit, "[GENERAL]")
            ' DatabaseType is always 2 when saved from this form.
            PrintLine(NewFileUnit, "DatabaseType=" & ToSTR(2))
            PrintLine(NewFileUnit, "CostType=" & ToSTR(NewDateFlag))
            PrintLine(NewFileUnit, "Association=" & TXT_Association.Text)
            PrintLine(NewFileUnit, "EngDataFileName=" & EngineeringDBFilename)
            PrintLine(NewFileUnit, "EngDataDescription=" & EngDBDescription)
            PrintLine(NewFileUnit, "MonetaryUnits=" & CMB_MonetaryUnit.Text)
            PrintLine(NewFileUnit, "Notes=" & RemoveNotesCRLF(TXT_Notes.Text, "", True))
            'Now write non-standard multipliers if necessary
            WriteDBGlobalMultipliers(NewFileUnit)

            'Print all cost data to the file. 
            If CostDB.NumberOfCostItems > 0 Then CostDB.PrintAllCosts(NewFileUnit)
            'Write scale tables
            If CostDB.NumberOfScaleTables > 0 Then CostDB.PrintAllScaleTables(NewFileUnit)

            LBL_CostFilename.Text = CostDBFilename
            FileClose(NewFileUnit)
            CostDBSaved = True

            'Ask if you want to add it to the database lib file
            If Not DBExists(DescriptionText) And DBExists(EngDBDescription) Then 'The data base isn't in the database lib file, ask to add it
                msg = "Do you want to make this cost database available and connected? (This can also be done using the Database Manager)"
                test = ShowMessage(msg,
                                       MessageBoxButtons.YesNo, MessageBoxIcon.None,
                                       Me, -1, MessageBoxDefaultButton.Button1, Nothing) 'Ask if you want to add DB

                If test = Windows.Forms.DialogResult.Yes Then
                    ' The arrays are dimensioned (1), and only index 1 is filled. Index 0 is left
                    ' unused, and the count of 1 passed to AddFilesToDatabaseLib matches that one
                    ' entry.
                    i = 1
                    ReDim ExistingVersions(i)
                    ReDim ExistingDescriptions(i)
                    ReDim ExistingTypes(i)
                    ReDim ExistingEngDataBases(i)
                    ReDim ExistingEngDataDescriptions(i)
                    ExistingVersions(i) = CostDBFilename
                    ExistingDescriptions(i) = DescriptionText
                    ExistingTypes(i) = CDatabaseObject.dbcategoryEnum.dbcategoryCost
                    ExistingEngDataBases(i) = EngineeringDBFilename
                    ExistingEngDataDescriptions(i) = EngDBDescription
                    Call AddFilesToDatabaseLib(i, ExistingVersions, ExistingDescriptions, ExistingTypes, ExistingEngDataBases, ExistingEngDataDescriptions)
                    'Put new database information into appropriate variable in CompData
                    NumDatabases = NumDatabases + 1
                    ' ReDim Preserve grows DatabaseObj by one element and keeps the existing
                    ' entries. NumDatabases is then the index of the new entry.
                    ReDim Preserve DatabaseObj(NumDatabases)
                    DatabaseObj(NumDatabases) = New CDatabaseObject
                    ' CheckIt is a single comma-separated record handed to ParseDBInfo. Its field
                    ' order is: the leading numeric fields, description, 2, 4, engineering
                    ' description, cost file name, engineering file name.
                    CheckIt = "4," & ToSTR(11) & "," & ToSTR(1) & "," & ToSTR(12) _
                                & "," & ToSTR(1) & "," & ToSTR(13) & "," & ToSTR(1) & "," & ToSTR(14) & "," & ToSTR(1)
                    CheckIt = CheckIt & "," & DescriptionText
                    CheckIt = CheckIt & "," & ToSTR(2)
                    CheckIt = CheckIt & "," & ToSTR(4)
                    CheckIt = CheckIt & "," & EngDBDescription
                    CheckIt = CheckIt & "," & CostDBFilename
                    CheckIt = CheckIt & "," & EngineeringDBFilename

                    'Add it to DatabaseObj() variable
                    DatabaseObj(NumDatabases).ParseDBInfo(CheckIt, CostDBFilename)
                End If
            End If
            ' This is set on every successful save, whether or not the database was registered.
            ' From then on, later saves skip ClearOutputWindows.
            DataChangedFlag = True
        End If
    End Sub

#End Region


#Region "Material Cost Tab"

    private Sub OPT_Sort_MaterialSizeType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Sort_MaterialSizeType.CheckedChanged
        ' CheckedChanged fires on both radio buttons when the choice switches. The Checked test
        ' makes the tree refill only once, for the button that became checked.
        If OPT_Sort_MaterialSizeType.Checked Then FillPipeTree(0)

    End Sub

    private Sub OPT_Sort_MaterialTypeSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Sort_MaterialTypeSize.CheckedChanged
        If OPT_Sort_MaterialTypeSize.Checked Then FillPipeTree(1)

    End Sub

    ''' <summary>
    ''' Fill in cost data for the selected material, size, type from displayed data grid,
    ''' store it and move in new data.
    ''' If a branch is selected in the tree (type and or size not selected, that
    ''' is, not a leaf selected) no exchange of materials is performed.
    ''' The description of the tree and the way that it is stored depends on whether
    ''' the OPT_SizeType option is selected
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TVW_Materials_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Materials.AfterSelect
        Dim i As Integer, j As Integer, k As Integer
        Dim TempText As String
        Dim pt As CPipeType
        If Not EXE_Mode = 0 Then
            ' Errors are suppressed only when EXE_Mode is nonzero. In mode 0 they propagate.
            On Error Resume Next
        End If
        If MaterialGridChanged Then
            ' The grid still holds the previous selection's data here. It must be written back
            ' before ActiveMaterialRefersTo is replaced and the grid is reloaded below.
            Call UpdatePipeMaterialCosts()
        End If
        'Get the indices to the material, size and type indices
        i = GetTypeIndexFromSelected()
        ' Each index is 0 when that tree level is not part of the selection. The type index is
        ' only read when a size is also selected.
        k = GetSizeIndexFromSelected()
        j = GetMaterialIndexFromSelected()
        'Load selected material data
        If j > 0 Then
            ' TempText is the key for the grid load and for ActiveMaterialRefersTo. Examples:
            ' "<material>, <size>, <type>", "<material>, <size>, all types", or "<material>, all
            ' sizes, all types".
            TempText = TempMaterials(j).Name
            If k > 0 Then
                'Size is selected
                TempText = TempText & ", " & TempMaterials(j).PipeSize(k).Name
                If i > 0 Then
                    TempText = TempText & ", " & TempMaterials(j).PipeSize(k).PipeType(i).Name
                Else
                    TempText = TempText & ", all types"
                End If
            Else
                'All sizes and types
                TempText = TempText & ", all sizes, all types"
            End If
            BTN_NewMaterialCost.Enabled = True
        Else
            ' With no material selected, the key is "NA" and new costs cannot be added.
            TempText = "NA"
            BTN_NewMaterialCost.Enabled = False
        End If
        ' Delete stays off until a row is picked, because the selection is reset to row 0 below.
        BTN_DeleteMaterialCost.Enabled = False
        ' Category 2 is used for pipe materials. Junctions use 1 and fittings/losses use 5.
        CostDB.LoadCostGrid(GRD_MaterialCosts, 2, TempText)
        Call SetGridCellColors(GRD_MaterialCosts, 0)
        SetPipeMaterialComboBoxIndices()

        'Set the reference string to what was loaded
        ActiveMaterialRefersTo = TempText
        ' The flag is cleared after loading, so only edits made after this load trigger an update
        ' on the next selection change.
        MaterialGridChanged = False
        LBL_CurrentPipe.Text = "Current: " & TempText
        With GRD_MaterialCosts
            .Row = 0 : .RowSel = .Row
        End With
        'Load pipe diameter label
        If j > 0 And k > 0 And i > 0 Then
            pt = TempMaterials(j).PipeSize(k).PipeType(i)
            LBL_Diameter.Text = "Diameter = " & ToSTR(pt.ID) & " " & pt.IDUnits
            pt = Nothing
        Else
            'Can't set diameter since diameter dependent on type (and material)
            LBL_Diameter.Text = ""
        End If

        With e.Node
            ' Only the expand-one-level button depends on whether the node has children.
            If .Nodes.Count = 0 Then
                'Selected a leaf node, disable both expand one level buttons
                BTN_ExpandTree_PipeMaterials.Enabled = True
                BTN_ExpandNode_PipeMaterials.Enabled = False
                BTN_CollapseTree_PipeMaterials.Enabled = True
            Else
                'Selected a tree branch, enable both buttons
                BTN_ExpandTree_PipeMaterials.Enabled = True
                BTN_ExpandNode_PipeMaterials.Enabled = True
                BTN_CollapseTree_PipeMaterials.Enabled = True
            End If
        End With
    End Sub

    Private Sub GRD_MaterialCosts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_MaterialCosts.MouseDown
        'This code records the location of the mouse for dragging and dropping
        'purposes. The recorded information can be used in the MouseUP routine
        With GRD_MaterialCosts
            ' The cell under the mouse is stored at MouseDown so that MouseUp can tell which cell
            ' a drag started from.
            .MouseDownCol = .MouseCol
            .MouseDownRow = .MouseRow
        End With

    End Sub

#End Region

#Region "Junction Cost Tab"

    ''' <summary>
    ''' Fill in cost data for the selected junction from displayed data grid,
    ''' store it and move in new data.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TVW_Junctions_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Junctions.AfterSelect
        ' Edits for the previously shown junction are saved before ActiveJctRefersTo changes.
        If JctGridChanged Then
            UpdateJunctionCosts()
        End If
        Dim TempText As String
        Dim k As Integer
        With e.Node
            If .Nodes.Count = 0 Then
                'Selected a leaf node, disable both expand one level buttons
                BTN_ExpandTree_Junctions.Enabled = True
                BTN_ExpandNode_Junctions.Enabled = False
                BTN_CollapseTree_Junctions.Enabled = True
                BTN_JctEngData.Enabled = True
            Else
                'Selected a tree branch, enable both buttons
                BTN_ExpandTree_Junctions.Enabled = True
                BTN_ExpandNode_Junctions.Enabled = True
                BTN_CollapseTree_Junctions.Enabled = True
                BTN_JctEngData.Enabled = False
            End If
        End With
        ' For a root node this routine returns early. ActiveJctRefersTo keeps its previous value,
        ' and JctGridChanged is not reset.
        If e.Node.Parent Is Nothing Then
            'A root node is selected
            CostDB.LoadCostGrid(GRD_JctCosts, 1, "NA")
            LBL_CurrentJunction.Text = "Current: " 'Set the label of the current junction
            'Setting .Enabled to False automatically triggers grid's LostFocus event
            'This changes MSHFlexGrid_LeaveCell to be called which in turn calls GRD_JctCosts_EvaluateMSHCell
            BTN_NewJctCost.Enabled = False
            Exit Sub
        End If

        'Get the current junction index from the custom jct object.
        k = GetCustomJctIndex()
        TempText = JunctionTypeText(TempCustomJct(k).JctType) & ", " & TempCustomJct(k).CustomName
        'Set to second selection (manhole or socket) and threaded, and orifice)
        If e.Node.Tag.Substring(0, 1) = "P" Then TempText = TempText & " " & e.Node.Text

        BTN_NewJctCost.Enabled = True
        BTN_DeleteJctCost.Enabled = False
        CostDB.LoadCostGrid(GRD_JctCosts, 1, TempText)
        Call SetGridCellColors(GRD_JctCosts, 0)
        SetJunctionComboBoxIndices()

        'Set the reference string to what was loaded
        ActiveJctRefersTo = TempText
        JctGridChanged = False
        LBL_CurrentJunction.Text = "Current: " & TempText 'Set the label of the current junction
        With GRD_JctCosts
            .Row = 0 : .RowSel = .Row
        End With

        ' This overrides the leaf/branch setting above. Engineering data is available only for
        ' nodes whose Tag starts with "C".
        Me.BTN_JctEngData.Enabled = (e.Node.Tag.Substring(0, 1) = "C")

    End Sub

    Private Sub GRD_JctCosts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JctCosts.MouseDown
        'This code records the location of the mouse for dragging and dropping
        'purposes. The recorded information can be used in the MouseUP routine
        With GRD_JctCosts
            .MouseDownCol = .MouseCol
            .MouseDownRow = .MouseRow
        End With

    End Sub

#End Region

#Region "Additional Losses Cost Tab"

#Region "Scale Table Subroutines"

    Private Sub LVW_ScaleTables_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVW_ScaleTables.Click
        Dim ScaleTableName As String
        Dim TF As Integer
        'Capture if listview change so displaytable routine knows, do the same for
        'UpdateScaleTable
        If EXE_Mode <> 0 Then
            On Error Resume Next
        End If
        ' Pending edits go to the table that is still active, before ActiveScaleTable is
        ' reassigned.
        If ScaleTableGridChanged Then Call UpdateScaleTable()
        'Setup and fill grid
        Call SetupScaleTable()
        ScaleTableName = LVW_ScaleTables.SelectedItems.Item(0).Text.Trim()
        ' GetScaleTableIndex returns 0 when no table matches the name. In that case the grid is
        ' left set up but empty, and ScaleTableGridChanged is not reset.
        ActiveScaleTable = CostDB.GetScaleTableIndex("", ScaleTableName)
        If ActiveScaleTable = 0 Then
            'Error
            Exit Sub
        End If
        CostDB.FillScaleTableGrid(GRD_ScaleTable, ActiveScaleTable)
        ' This selects the first data cell, row 1 and column 1.
        GRD_ScaleTable.Select(1, 1)

        TF = Change_ComboBox_ListIndex(CMB_ScaleTableUnits, CostDB.ScaleTableData(ActiveScaleTable).XUnits, False, False, False)
        ' Only power tables use the pump discrete option, and only Cv tables use the valve option.
        ' For any other table type the whole frame is disabled.
        Select Case CostDB.GetScaleTableType(ActiveScaleTable)
            Case scaletableEnum.scaletablePower
                Call EnableControlsInContainer(Me, FRM_ANSDiscreteOptions, True, False, True)
                ' A stored value of 1 checks the box. Any other value clears it.
                If CostDB(ActiveScaleTable, scaletableEnum.scaletablePower) = 1 Then
                    CHK_PumpDiscrete.Checked = True
                Else
                    CHK_PumpDiscrete.Checked = False
                End If
                CHK_ValveDiscrete.Checked = False
                CHK_ValveDiscrete.Enabled = False
            Case scaletableEnum.scaletableCv
                Call EnableControlsInContainer(Me, FRM_ANSDiscreteOptions, True, False, True)

                CHK_PumpDiscrete.Checked = False
                CHK_PumpDiscrete.Enabled = False
                If CostDB(ActiveScaleTable, scaletableEnum.scaletableCv) = 1 Then
                    CHK_ValveDiscrete.Checked = True
                Else
                    CHK_ValveDiscrete.Checked = False
                End If
            Case Else
                Call EnableControlsInContainer(Me, FRM_ANSDiscreteOptions, False, False, True)
        End Select

        ' The flag is cleared after filling, so loading the table does not count as an edit.
        ScaleTableGridChanged = False
    End Sub

    Private Sub LVW_ScaleTables_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles LVW_ScaleTables.ColumnClick

        ' Each column click flips the ListView's item sort direction.
        If LVW_ScaleTables.Sorting = SortOrder.Ascending Then
            LVW_ScaleTables.Sorting = SortOrder.Descending
        Else
            LVW_ScaleTables.Sorting = SortOrder.Ascending
        End If
    End Sub

#End Region

    Private Sub TVW_AddLoss_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_AddLoss.AfterSelect
        Dim TempTextAddLoss As String
        Dim TempTextID As String
        Dim k As Integer

        If EXE_Mode <> 0 Then
            On Error Resume Next
        End If

        If AddLossGridChanged Then Call UpdateAddLossCosts()
        ' A root node loads an empty "NA" grid and returns before ActiveAddLossRefersTo or
        ' AddLossGridChanged change.
        If e.Node.Parent Is Nothing Then
            CostDB.LoadCostGrid(GRD_AddLossCosts, 5, "NA")
            LBL_CurrentAddLoss.Text = "Current: " 'Set the label of the current junction
            'Setting .Enabled to False automatically triggers grid's LostFocus event
            'This changes MSHFlexGrid_LeaveCell to be called which in turn calls GRD_JctCosts_EvaluateMSHCell
            BTN_NewAddLossCost.Enabled = False
            Exit Sub
        ElseIf CostDB Is Nothing Then
            Exit Sub
        Else
            'Fill in cost data for the selected junction from displayed data grid,
            'store it and move in new data.

            k = GetAddLossIndex()
            ' The cost key for a loss item is its numeric ID as text, not its name. When no item
            ' index is found, the key is "NA".
            If k > 0 Then
                TempTextID = ToSTR(TempAddLossMgr.AddLossItem(k).ID)
            Else
                TempTextID = "NA"
            End If

            BTN_NewAddLossCost.Enabled = True
            BTN_DeleteAddLossCost.Enabled = False

            CostDB.LoadCostGrid(GRD_AddLossCosts, 5, TempTextID)
            Call SetGridCellColors(GRD_AddLossCosts, 0)
            Call SetAddLossComboBoxIndices()

            'Set the reference string to what was loaded
            ActiveAddLossRefersTo = TempTextID
            AddLossGridChanged = False
            TempTextAddLoss = "Current: "
            ' Parent is never Nothing here, because root nodes returned above.
            TempTextAddLoss = TempTextAddLoss & e.Node.Parent.Text & " - " & e.Node.Text
            LBL_CurrentAddLoss.Text = TempTextAddLoss 'Set the label of the current junction
            With GRD_AddLossCosts
                .Row = 0 : .RowSel = .Row
            End With
        End If
        With e.Node
            If .Nodes.Count = 0 Then
                'Selected a leaf node, disable both expand one level buttons
                BTN_ExpandTree_FittingsLosses.Enabled = True
                BTN_ExpandNode_FittingsLosses.Enabled = False
                BTN_CollapseTree_FittingsLosses.Enabled = True
            Else
                'Selected a tree branch, enable both buttons
                BTN_ExpandTree_FittingsLosses.Enabled = True
                BTN_ExpandNode_FittingsLosses.Enabled = True
                BTN_CollapseTree_FittingsLosses.Enabled = True
            End If
        End With
    End Sub

    Private Sub GRD_AddLossCosts_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_AddLossCosts.MouseDown
        'This code records the location of the mouse for dragging and dropping
        'purposes. The recorded information can be used in the MouseUP routine
        With GRD_AddLossCosts
            .MouseDownCol = .MouseCol
            .MouseDownRow = .MouseRow
        End With

    End Sub

    Private Sub GRD_AddLossCosts_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

#End Region


#Region "Summary Tab"

    Private Sub TVW_Summary_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Summary.AfterSelect
        With e.Node
            If .Nodes.Count = 0 Then
                'Selected a leaf node, disable both expand one level buttons
                BTN_ExpandTree_Summary.Enabled = True
                BTN_ExpandNode_Summary.Enabled = False
                BTN_CollapseTree_Summary.Enabled = True
            Else
                'Selected a tree branch, enable both buttons
                BTN_ExpandTree_Summary.Enabled = True
                BTN_ExpandNode_Summary.Enabled = True
                BTN_CollapseTree_Summary.Enabled = True
            End If
        End With

    End Sub

#End Region
    Private Sub GRD_ScaleTable_BeforeMouseDown(sender As Object, e As BeforeMouseDownEventArgs) Handles GRD_ScaleTable.BeforeMouseDown
        ' Right-clicking shows the edit menu. Cancelling stops the grid from handling the click,
        ' so the selection does not move.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If
    End Sub
    Private Sub GRD_ScaleTable_SetupEditor(sender As Object, e As RowColEventArgs) Handles GRD_ScaleTable.SetupEditor
        ' The cell editor gets the same menu, so a right-click while editing shows mEditGrid
        ' instead of the editor's own menu.
        Me.GRD_ScaleTable.Editor.ContextMenuStrip = Me.mEditGrid
    End Sub
    Private Sub BTN_MaterialExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MaterialExport.Click
        ExportMaterialsToExcel()
    End Sub

End Class
