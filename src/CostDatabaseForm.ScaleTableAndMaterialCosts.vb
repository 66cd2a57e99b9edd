' Handles the cost database form's scale-table and material-cost editing: grid contents are
' written back into the CostDB cost manager by UpdateScaleTable and UpdatePipeMaterialCosts. Each
' of those two routines sets CostDBSaved to False and clears its own grid-changed flag once the
' grid is committed. The button handlers add and delete scale tables, delete junction, material
' and additional-loss cost items, fill in a diameter from the pipe-material dialog, and start a
' new cost database. Adding a table commits pending scale-table edits first. Deleting a table sets
' ActiveScaleTable to 0, so write-backs stop until another table is loaded. CostDBSaved is shared
' with the close and new handlers, which offer to save when it is False and the read-only label is
' hidden.
#Region "Imports"
Imports System.IO
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid.Classic
Imports EGIS.ShapeFileLib
Imports ArrowViewer.Arrow
Imports ArrowCustomDB
Imports ArrowGRA
Imports ArrowSIZ
Imports ArrowWRD
#End Region

Partial Friend Class CostDatabaseForm
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the GRD_ScaleTable grid into the active scale table of CostDB. Column 1 holds the x
    ''' key and columns 2 onward hold the y values. The whole dataset is rebuilt from the grid and
    ''' passed to AddUpdateScaleTable together with the discrete pump and valve flags.
    ''' </summary>
    Private Sub UpdateScaleTable()

        ' Index 1 is the pump discrete flag and index 2 is the valve flag; index 0 is not set
        ' here. Assigning False stores 0.
        Dim pumpTable(2) As Integer

        Dim newID As Integer
        Dim ID1 As Integer
        ' nlines defaults to 1, so a grid with no numeric y data still gets one y group.
        Dim nlines As Integer = 1
        Dim RawData As CRawDataSet
        Dim tableName As String
        Dim scaletableType As scaletableEnum
        Dim scaletableFormat As tableUsageEnum
        Dim I, J, K As Integer
        Dim Key, value As Single

        ' In EXE_Mode, errors while scanning the grid are skipped; On Error GoTo 0 below restores
        ' normal error handling before the dataset is rebuilt.
        If EXE_Mode Then On Error Resume Next

        ' With no active table there is nothing to write back; BTN_DeleteScaleTable_Click sets
        ' this to 0.
        If ActiveScaleTable = 0 Then Exit Sub
        RawData = New CRawDataSet

        'Figure out number of independent variables on input

        For J = GRD_ScaleTable.Cols - 1 To 2 Step -1
            For I = 1 To GRD_ScaleTable.Rows - 1
                If IsNumeric(GRD_ScaleTable.TextMatrix(I, J)) Then
                    nlines = J - 1
                    Exit For
                End If
            Next I
            ' Once a column beyond 2 has data the count is final. If only column 2 has data,
            ' nlines stays 1 and the loop ends at J = 2 anyway.
            If nlines > 1 Then Exit For
        Next J

        On Error GoTo 0

        'Clear the RawData dataset and set the number of arrays to the number of y variables
        With RawData
            ' Starts from an empty dataset with nlines y groups, so rows deleted from the grid do
            ' not survive in the table.
            .ClearAllXYData()
            .ResetNumYGroups(nlines)
            .XUnits = CMB_ScaleTableUnits.Text
            .YUnits(1) = "Decimal"
        End With

        'Repopulate the RawData data set from the revised scale table in GRD_ScaleTable
        Dim s As String
        With GRD_ScaleTable
            For I = 1 To .Rows - 1

                ' Rows whose key cell is empty are skipped entirely, including any y values typed
                ' in them.
                If Not String.IsNullOrEmpty(.TextMatrix(I, 1)) Then

                    s = .TextMatrix(I, 1)
                    Key = CommonNumbers.CSingle(s, False, False)

                    For J = 2 To nlines + 1
                        If String.IsNullOrEmpty(.TextMatrix(I, J)) Then
                            ' A blank y cell takes whatever GetSpecialOutputFlags(3, False)
                            ' returns rather than zero.
                            value = GetSpecialOutputFlags(3, False)    'Assume composite loss coefficient argument if it is blank
                        Else
                            s = .TextMatrix(I, J)
                            value = CommonNumbers.CSingle(s, False, False)
                        End If

                        ' The first y value of a row creates the point in group 1. Its returned ID
                        ' (ID1) links the remaining y values of the same row (groups 2 to nlines)
                        ' to that point. K is not read afterwards.
                        If J = 2 Then
                            ID1 = RawData.AddXYData(Key, value, 1, -2, False)
                        Else
                            K = RawData.AddXYData(Key, value, J - 1, ID1, False)
                        End If
                    Next J
                End If
            Next I
        End With


        ' Name, type and format are read back from the existing table, so AddUpdateScaleTable
        ' replaces its data without renaming or retyping it.
        tableName = CostDB.GetScaleTableName(ActiveScaleTable)              'Update the RawData into the scale table
        scaletableType = CostDB.GetScaleTableType(ActiveScaleTable)
        scaletableFormat = CostDB.GetScaleTableFormat(ActiveScaleTable)
        pumpTable(1) = False
        ' The pump flag is set only for power tables and the valve flag only for Cv tables. Each
        ' also needs automated sizing in use and the matching discrete checkbox both enabled and
        ' checked. VB's And evaluates every operand.
        If scaletableType = scaletableEnum.scaletablePower Then
            If IsAutomatedSizingUsedAny() And CHK_PumpDiscrete.Enabled And CHK_PumpDiscrete.Checked Then
                pumpTable(1) = 1
            End If
        End If
        pumpTable(2) = False
        If scaletableType = scaletableEnum.scaletableCv Then
            If IsAutomatedSizingUsedAny() And CHK_ValveDiscrete.Enabled And CHK_ValveDiscrete.Checked Then
                pumpTable(2) = 1
            End If
        End If
        newID = CostDB.AddUpdateScaleTable("", tableName, scaletableType,
                                           scaletableFormat, RawData, pumpTable)
        If newID <> ActiveScaleTable Then

        End If
        ' Marks the database unsaved and the grid as committed, so BTN_AddScaleTable_Click will
        ' not write it again.
        CostDBSaved = False
        ScaleTableGridChanged = False

    End Sub

	''' <summary>
	''' Rebuilds the cost items of the material named by ActiveMaterialRefersTo from the columns of
	''' GRD_MaterialCosts. All existing items in that cost group are removed first, then each valid
	''' column is re-added through AddPipeMaterialCost. A column that fails is reported and is
	''' absent from the database afterwards.
	''' </summary>
	Private Sub UpdatePipeMaterialCosts()

		Dim oldMaterial As String
		Dim stringMat As String
		Dim strID As String
		Dim nominalid, idx As Integer
		Dim validItem As Boolean
        Dim warningMsg As String
        Dim k As Integer
        Dim newMaterialID As Integer

        Dim numDiameters As Integer
        Dim oldDiameter, oldMonetaryUnits, oldCostPer, oldMaterialSource, oldEquation, oldReference As String
        Dim gridMonetaryUnits, monetaryUnit As String


		' No material selected means there is no group to write to.
		If Len(ActiveMaterialRefersTo) = 0 Then
			Exit Sub
		End If

        ' Diameter, cost-per and old monetary units are passed as "None" and numDiameters as 0 for
        ' every column; only the material source is overwritten per column.
        oldDiameter = "None"        'Set the old starting values for the old material
        oldMonetaryUnits = "None"
        oldCostPer = "None"
        oldMaterialSource = "None"
        numDiameters = 0

        'Find out if any material with this ID have been added to the cost DB
        idx = CostDB.FindCostGroupIndex(ActiveMaterialRefersTo, COMPDATA.objtypesEnum.objtypeBoth)
        ' FindCostGroupIndex gives a value above 0 only when the group exists. idx is also
        ' compared with each column's nominal id below, so a column tagged with a different id is
        ' skipped.
        If idx > 0 Then

            'Remove this material from the CostDB
            CostDB.RemoveAllCostItemsFromGroup(idx)

        End If

        For J As Integer = 1 To GRD_MaterialCosts.Cols - 1

            ' ColData holds a tag string. When it contains "-id", the characters from index 1 up
            ' to just before "-id" are parsed as an integer. Example: a tag "x12-id" gives k = 3
            ' and Substring(1, 2) = "12", so nominalid = 12. Untagged columns keep nominalid 0 and
            ' are not skipped.
            stringMat = GRD_MaterialCosts.ColData(J)
            k = stringMat.IndexOf("-id")
            nominalid = 0
            If k >= 0 Then nominalid = CommonNumbers.CInteger(stringMat.Substring(1, k - 1), False)
            If nominalid <> 0 And nominalid <> idx Then Continue For


			' validItem starts True and any failed check below clears it; an empty specification
			' name in row 1 does not invalidate the column.
			validItem = True

            'Check that the specification name has been specified

            If String.IsNullOrEmpty(GRD_MaterialCosts.TextMatrix(1, J)) Then
                oldMaterial = ""
            Else
                oldMaterial = GRD_MaterialCosts.TextMatrix(1, J).Trim()
            End If


            'Check the objective type:

            Dim od As optobjCostTypeEnum
            ' Rows used are 2 objective type, 7 monetary scale factor, 8 cost-per, 9 monetary
            ' units, 10 material source, 12 equation and 13 reference. A 0 from either lookup
            ' means the text was not recognised.
            od = GetObjectiveCostTypeFromName(GRD_MaterialCosts.TextMatrix(2, J), True)              'Get the objective type
            If od = 0 Then validItem = False             'If a valid objective was not selected, invalidate this item


            'Check that a numeric has been specified for the monetary scale factor
            Dim oldMonetaryScaleFactor As Single
            If IsNumeric(GRD_MaterialCosts.TextMatrix(7, J)) Then
                oldMonetaryScaleFactor = CommonNumbers.CSingle(GRD_MaterialCosts.TextMatrix(7, J), False, False)
            Else
                validItem = False               'If the monetary scale factor was invalid, invalidate this item
            End If

            'Check that a good value for the cost-per was specified

            Dim costType As costperEnum
            costType = GetCostPerFromText(GRD_MaterialCosts.TextMatrix(8, J))
            If costType = 0 Then
                validItem = False
            End If

            'Check that the monetary units and material source have been specified

            gridMonetaryUnits = GRD_MaterialCosts.TextMatrix(9, J).Trim()
            If String.IsNullOrEmpty(gridMonetaryUnits) Then validItem = False

            oldMaterialSource = GRD_MaterialCosts.TextMatrix(10, J).Trim()
            If String.IsNullOrEmpty(oldMaterialSource) Then validItem = False


            monetaryUnit = CMB_MonetaryUnit.Text.Trim()
            oldEquation = GRD_MaterialCosts.TextMatrix(12, J).Trim()
            ' Empty, "(None)" and "NA" are all stored as "None", the same marker passed for the
            ' other unused fields.
            If oldEquation = "" Or oldEquation = "(None)" Or oldEquation = "NA" Then
                oldEquation = "None"
            End If

            oldReference = GRD_MaterialCosts.TextMatrix(13, J).Trim()
            If oldReference = "" Or oldReference = "(None)" Or oldReference = "NA" Then
                oldReference = "None"
            End If

            If validItem Then
                ' Example: objective type 3 and cost-per 2 give "10" & "03" & "02" & "01" =
                ' "10030201", so newMaterialID = 10030201. The "0#" format pads each part to two
                ' digits.
                strID = "10"                        'Make the costitem ID as follows: "10" + 0# + optobjtype + costtype + 01
                strID = strID + Format(od, "0#")
                strID = strID + Format(costType, "0#")
                strID = strID + "01"
                newMaterialID = CInt(strID)

                ' The returned status overwrites the proposed ID, and the code treats 0 as
                ' success, -1 as a duplicate and -2 as an invalid material, size or type. -999 is
                ' set locally for columns that failed validation.
                newMaterialID = CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, 2, ActiveMaterialRefersTo, oldMaterial,
                    newMaterialID, oldDiameter, oldMonetaryUnits, oldCostPer, monetaryUnit, gridMonetaryUnits,
                    oldMaterialSource, numDiameters, oldMonetaryScaleFactor, oldEquation, oldReference)

            Else
                newMaterialID = -999
            End If

            ' Case 0 leaves warningMsg unset because no message is shown for a successful add.
            Select Case newMaterialID
                Case 0

                Case -1
                    warningMsg = "it was a duplicate cost item."
                Case -2
                    warningMsg = "the material, size or type designation was invalid."
                Case -999
                    warningMsg = "the data for the cost item was either invalid or incomplete."
                Case Else
                    warningMsg = "of an unknown error adding cost item."
            End Select

            ' One message is shown per failed column, and the loop continues with the next column.
            If newMaterialID <> 0 Then
                warningMsg = "A cost item for the previous material was not added because " & warningMsg
                warningMsg &= vbNewLine & vbNewLine & "Please reselect the previous material and reenter the data as needed."
                ShowMessage(warningMsg, MessageBoxButtons.OK, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Next J


        ' Clearing MaterialGridChanged marks the grid as committed; deleting a material column
        ' sets it True again.
        CostDBSaved = False
        MaterialGridChanged = False


    End Sub

    ''' <summary>
    ''' Commits pending scale-table edits, then asks for the new table's name, type and format until
    ''' the name is valid and unused. It then creates an empty table, adds it to LVW_ScaleTables as
    ''' the only selected item and loads it.
    ''' </summary>
    Private Sub BTN_AddScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddScaleTable.Click
        Dim tableUsage As tableUsageEnum
        Dim scaletabletype As scaletableEnum
        Dim unique As Integer
        Dim newtable As String
        Dim done As Boolean
        Dim newID As Integer
        Dim anItem As ListViewItem
        Dim pumpTable(2) As Integer

        If CostDB Is Nothing Then
            Exit Sub
        End If

        ' Writes the current table's edits before the new table becomes active, since the grid is
        ' reloaded for the new selection.
        If ScaleTableGridChanged = True Then
            UpdateScaleTable()
        End If

        Do
            Dim tempScaleTableForm As New ScaleTableForm()
            tempScaleTableForm.ShowDialog(Owner:=Me)

            ' Any result other than OK cancels the whole add without creating anything.
            If tempScaleTableForm.DialogResult = DialogResult.OK Then
            Else
                tempScaleTableForm.Dispose()
                Exit Sub
            End If

            newtable = tempScaleTableForm.TXT_Name.Text.Trim()

            If tempScaleTableForm.OPT_TableType_Diameter.Checked Then
                scaletabletype = scaletableEnum.scaletableSize
            ElseIf tempScaleTableForm.OPT_TableType_Time.Checked Then
                scaletabletype = scaletableEnum.scaletableTime
            ElseIf tempScaleTableForm.OPT_TableType_Power.Checked Then
                scaletabletype = scaletableEnum.scaletablePower
            ElseIf tempScaleTableForm.OPT_TableType_Cv.Checked Then
                scaletabletype = scaletableEnum.scaletableCv
            End If
            If tempScaleTableForm.OPT_TableFormat_Multiplier.Checked Then
                tableUsage = tableUsageEnum.tableUsageMultiplier
            ElseIf tempScaleTableForm.OPT_TableFormat_Cost.Checked Then
                tableUsage = tableUsageEnum.tableUsageCost
            End If
            tempScaleTableForm.Dispose()

            ' GetScaleTableIndex returns a value above 0 when a table with this name already
            ' exists. The lookup is skipped for an empty name, which is rejected first below.
            If Not String.IsNullOrEmpty(newtable) Then
                unique = CostDB.GetScaleTableIndex("", newtable)
            End If

            If String.IsNullOrEmpty(newtable) Then
                done = False
                ShowMessage("You did not enter a name for the table. Please enter a name.",
                    MessageBoxButtons.OK, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf EmptyString(newtable) Then
                done = False
                ShowMessage("Invalid name. Please enter a different name.",
                    MessageBoxButtons.OK, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf unique > 0 Then
                done = False
                ShowMessage("That name already exists. Please enter a different name.",
                    MessageBoxButtons.OK, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                done = True
            End If

        Loop Until done

        ' Same pump and valve discrete flag rules as in UpdateScaleTable.
        pumpTable(1) = False
        If scaletabletype = scaletableEnum.scaletablePower Then
            If IsAutomatedSizingUsedAny() And CHK_PumpDiscrete.Enabled And CHK_PumpDiscrete.Checked Then
                pumpTable(1) = 1
            End If
        End If
        pumpTable(2) = False
        If scaletabletype = scaletableEnum.scaletableCv Then
            If IsAutomatedSizingUsedAny() And CHK_ValveDiscrete.Enabled And CHK_ValveDiscrete.Checked Then
                pumpTable(2) = 1
            End If
        End If

        ' The table starts with an empty dataset; its rows come from the grid on a later commit.
        Dim table1 As New CRawDataSet
        newID = CostDB.AddUpdateScaleTable("", newtable, scaletabletype,
            tableUsage, table1, pumpTable)
        CostDBSaved = False

        With LVW_ScaleTables
            .SelectedItems.Clear()

            anItem = New ListViewItem()
            With anItem
                .Text = newtable
                ' Tag holds the table type; the two subitems show the type and format text.
                .Tag = scaletabletype
                .SubItems.Add(CostDB.TableTypeText(scaletabletype))
                .SubItems.Add(CostDB.TableFormatText(tableUsage))
                .Selected = True
            End With
            .Items.Add(anItem)
            anItem = Nothing
        End With

        ' Invoking the list's click handler loads the newly selected table into the grid.
        LVW_ScaleTables_Click(LVW_ScaleTables, New System.EventArgs())
        LVW_ScaleTables.Focus()


        CheckForEnableDiscreteTableOptions()
        ' Setting this True makes the next commit write the grid into the new table even if it was
        ' never edited.
        ScaleTableGridChanged = True


    End Sub

    ''' <summary>
    ''' Offers to save an unsaved database, or only warns that changes are discarded when it is
    ''' read-only. Cancel, or a save that leaves CostDBSaved False, keeps the form open. Otherwise
    ''' the in-memory lists are cleared, the sizing panel is reloaded and the form closes.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        Dim warning As String
        Dim response As DialogResult

        If CostDBSaved = False And LBL_ReadOnly.Visible = False Then             'If cost DB has been modified, ask if it should be saved
            warning = "The Cost database has been modified. Do you want to save it?"
            response = ShowMessage(warning, MessageBoxButtons.YesNoCancel, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)


            If response = Windows.Forms.DialogResult.Cancel Then    'Cancel the closing of the form
                Exit Sub
            ElseIf response = Windows.Forms.DialogResult.Yes Then   'Save the Cost DB
                ' BTN_Save_Click is expected to set CostDBSaved True on success; if it stays
                ' False, the save counts as cancelled.
                BTN_Save_Click(BTN_Save, New System.EventArgs())
                If CostDBSaved = False Then                         'If the save was canceled, then cancel the closing of the form
                    Exit Sub
                End If
            End If

        ElseIf LBL_ReadOnly.Visible = True Then
            warning = "Any changes made to the read-only file will be discarded."
            response = ShowMessage(warning, MessageBoxButtons.OK, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

        ' Indexes are rebuilt and output windows cleared before the form's lists are emptied, on
        ' each path that gets past the save prompt.
        RebuildIndexes()

        If DataChangedFlag Then
            ClearOutputWindows(False, True, False, False, True)
        End If

        ClearPipeMatsAndTree()
        ClearCustJctsAndTree()
        ClearAddLossAndTree()
        ClearScaleTableInfo()

        FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceCostDBsChanged)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks the grid changed and moves the cursor to row 0 with RowSel equal to Row, so no range
    ''' stays selected. In EXE_Mode, errors are skipped.
    ''' </summary>
    Private Sub BTN_DeleteAddLossCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteAddLossCost.Click
        If EXE_Mode Then On Error Resume Next
        DeleteCostItems(GRD_AddLossCosts)
        AddLossGridChanged = True

        With GRD_AddLossCosts
            .Row = 0
            .RowSel = .Row
        End With


    End Sub

    ''' <summary>
    ''' Same pattern as the additional-loss delete; JctGridChanged records that the grid now differs
    ''' from the committed data.
    ''' </summary>
    Private Sub BTN_DeleteJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteJctCost.Click
        If EXE_Mode Then On Error Resume Next
        DeleteCostItems(GRD_JctCosts)           'Delete the cost item from the cost DB and the spec grid
        JctGridChanged = True                   'Mark the cost DB as modified

        'Set the current cell to be the first row in the col
        With GRD_JctCosts
            .Row = 0
            .RowSel = .Row
        End With

    End Sub

    ''' <summary>
    ''' The delete button stays disabled after the deletion. MaterialGridChanged is cleared again by
    ''' UpdatePipeMaterialCosts when the grid is committed.
    ''' </summary>
    Private Sub BTN_DeleteMaterialCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteMaterialCost.Click
        If EXE_Mode Then On Error Resume Next
        DeleteCostItems(GRD_MaterialCosts)      'Delete the cost item from the cost DB and the spec grid
        BTN_DeleteMaterialCost.Enabled = False
        MaterialGridChanged = True                    'Mark the cost DB as modified
        'Set the current cell to be the first row
        With GRD_MaterialCosts
            .Row = 0
            .RowSel = .Row
        End With
    End Sub

    ''' <summary>
    ''' Deletes the single selected scale table after confirmation, with No as the default button
    ''' and a stronger warning when TableIsUsed reports it in use. References to the table are
    ''' cleared from cost items and replaced in the three cost grids. The first remaining table, if
    ''' any, is then loaded.
    ''' </summary>
    Private Sub BTN_DeleteScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteScaleTable.Click
        Dim response As DialogResult, anItem As ListViewItem
        Dim warning As String
        Dim name As String
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        ' Nothing happens unless exactly one table is selected.
        If LVW_ScaleTables.SelectedItems.Count <> 1 Then Exit Sub
        name = LVW_ScaleTables.SelectedItems(0).Text

        If CostDB.TableIsUsed(name) Then
            warning = "Table '" & name & "' is currently used as a scale table for some junctions or materials."
            warning &= " Delete table?"
            response = ShowMessage(warning, MessageBoxButtons.YesNo, MsgBoxStyle.Exclamation, Me, -1,
                MessageBoxDefaultButton.Button2, Nothing)
        Else
            warning = "Delete '" & name & "' table?"
            response = ShowMessage(warning, MessageBoxButtons.YesNo, MsgBoxStyle.Exclamation, Me, -1,
                MessageBoxDefaultButton.Button2, Nothing)
        End If

        If response <> DialogResult.Yes Then
            Exit Sub
        End If

        'Remove the reference to the deleted table from the cost database
        CostDB.DeleteScaleTable("", name)
        CostDBSaved = False
        LVW_ScaleTables.Items.Remove(LVW_ScaleTables.SelectedItems(0))

        'Update costs database based on any deleted scale tables
        With CostDB
            ' Each cost item whose size or time scale table names the deleted table is reset to
            ' "None"; cost items are indexed from 1.
            For I = 1 To .NumberOfCostItems         'Clear out any references to the table in all the cost items 
                If .CostItem(I).SizeScaleTable = name Then
                    .CostItem(I).SizeScaleTable = "None"
                End If
                If .CostItem(I).TimeScaleTable = name Then
                    .CostItem(I).TimeScaleTable = "None"
                End If
            Next I
        End With
        ' With ActiveScaleTable at 0, UpdateScaleTable returns at once, so the deleted table's
        ' grid cannot be written back before another table is loaded.
        ActiveScaleTable = 0         'reset the active table to 0

        ' When no table remains, SetupScaleTable resets the scale-table area. Otherwise the first
        ' table is selected and loaded through the list's click handler.
        If LVW_ScaleTables.Items.Count = 0 Then
            SetupScaleTable()
        Else
            With LVW_ScaleTables
                anItem = .Items(0)
                anItem.Selected = True                                      'And load the specs for the first scale table
                anItem = Nothing
            End With
            LVW_ScaleTables_Click(LVW_ScaleTables, New System.EventArgs())
        End If

        ' The grids show "(None)" where the cost items now hold "None".
        ReplaceTextInGrid(GRD_MaterialCosts, name, "(None)")          'Replace the deleted table name with "(None)"
        ReplaceTextInGrid(GRD_JctCosts, name, "(None)")               'Replace the deleted table name with "(None)"
        ReplaceTextInGrid(GRD_AddLossCosts, name, "(None)")           'Replace the deleted table name with "(None)"

        ' Re-evaluates the discrete options because the set of tables has changed.
        CheckForEnableDiscreteTableOptions()

    End Sub

    ''' <summary>
    ''' Drops the edit menu directly below the button by offsetting it by the button's height.
    ''' </summary>
    Private Sub BTN_EditTableGrid_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditTableGrid.Click
        mEditGrid.Show(Sender, 0, CType(Sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Runs the chosen grid edit under a wait cursor; the menu is hidden first so it does not stay
    ''' open during longer operations such as import.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                'Paste in rows of multipliers

                SpecWindowPasteMultipliers(GRD_ScaleTable)

            ' Clears every cell from row 1 and column 1 onward, leaving the header row and column
            ' 0 in place.
            Case mClear.Name
                'Clear all multipliers

                GRD_ScaleTable.Cell(CellPropertySettings.flexcpText, 1, 1, GRD_ScaleTable.Rows - 1, GRD_ScaleTable.Cols - 1) = ""

            Case mImport.Name
                'Import a table of multipliers

                SpecWindowImportMultipliers(GRD_ScaleTable, 0)

            Case mCopy.Name
                'Copy the current multiplier table to the clipboard
                SpecWindowCopyMultipliers(GRD_ScaleTable, False, False)
                ' After copying, the cursor moves to the top-left cell.
                GRD_ScaleTable.Col = 0
                GRD_ScaleTable.Row = 0

            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(GRD_ScaleTable, Me)

        End Select

        Me.Cursor = Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Resets the global multipliers to unity; BTN_New_Click calls the same routine with False.
    ''' </summary>
    Private Sub BTN_NoneGlobal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NoneGlobal.Click
        SetGlobalMultipliersToUnity(True)
    End Sub

    ''' <summary>
    ''' Fills the current cell of the scale table's key column with an inner diameter chosen in
    ''' DiameterForm, converted to the table's units when they differ. Requires the cursor in column
    ''' 1 and at least one pipe material.
    ''' </summary>
    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        Dim valueText As String
        Dim ID As System.Windows.Forms.DialogResult
        Dim temp As Single
        Dim response As DialogResult        'How they responded to the question
        Dim diameterForm As DiameterForm


        If GRD_ScaleTable.Col <> 1 Then
            valueText = "The cursor must be in the diameter column in order to insert a diameter."
            response = ShowMessage(valueText, MessageBoxButtons.OK, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        If COMPDATA.NumberOfPipeMaterials = 0 Then
            'Give a warning that they need to have a material in the DB
            valueText = "There are no materials in the pipe material database from which to choose." &
                " Cannot select a nominal diameter."
            response = ShowMessage(valueText, MessageBoxButtons.OK, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub

        Else
            '   Add a material to the GRD_Materials screen and have it sort
            diameterForm = New DiameterForm
            diameterForm.LoadUserMats()

        End If

        With diameterForm
            .LoadUserMats()
            ' Preselects "Steel - ANSI" when the combo contains it, otherwise the first entry if
            ' there is one.
            If Change_ComboBox_ListIndex(.CMB_Material, "Steel - ANSI", False, False, False) = False Then
                If .CMB_Material.AFTList.Count > 0 Then .CMB_Material.SelectedIndex = 0
            End If

            .ShowDiameter()
            ID = .ShowDialog

            If ID = Windows.Forms.DialogResult.OK Then
                If CMB_ScaleTableUnits.Text = .CMB_InnerDiameterUnits.Text Then
                    GRD_ScaleTable.Text = .TXT_InnerDiameter.Text
                Else
                    ' The entered diameter is multiplied by Convert_To_Feet of the dialog's units
                    ' and Convert_From_Feet of the table's units, then formatted with
                    ' FormatStandard. When the unit names match, the text is copied unchanged.
                    temp = Convert_From_Feet(CMB_ScaleTableUnits.Text) * Convert_To_Feet(.CMB_InnerDiameterUnits.Text)
                    temp = temp * (CommonNumbers.CSingle(.TXT_InnerDiameter.Text, False, False))
                    GRD_ScaleTable.Text = FormatStandard(temp, True)
                End If
            End If
        End With
        diameterForm.Dispose()

    End Sub

    ''' <summary>
    ''' Offers to save pending changes, then clears all lists and grids and asks for an engineering
    ''' database. If one is chosen, it sets up an empty cost database named "None" and marked saved.
    ''' Pending scale-table grid edits count as changes here, unlike in BTN_Close_Click.
    ''' </summary>
    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click
        Dim I As Integer
        Dim s As String
        Dim response As DialogResult     'How they responded to the question
        Dim wasModified As Boolean
        Dim err As Integer


        ' Kept so CostDBSaved can be restored if the engineering-database prompt fails.
        wasModified = CostDBSaved

        If CostDBLoaded Then
            If ((CostDBSaved = False) Or (ScaleTableGridChanged = True)) And LBL_ReadOnly.Visible = False Then             'If cost DB has been modified, ask if it should be saved
                s = "The Cost database has been modified. Do you want to save it?"
                response = ShowMessage(s, MessageBoxButtons.YesNoCancel, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                If response = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                ElseIf response = Windows.Forms.DialogResult.Yes Then      'Write the file
                    BTN_Save_Click(BTN_Save, New System.EventArgs())
                    ' Either a save that left the database unsaved or a cancelled save stops the
                    ' new database from being created.
                    If CostDBSaved = False Then
                        'Cancel the closing of the Cost DB
                        Exit Sub
                    ElseIf SaveCanceled Then
                        Exit Sub
                    End If
                End If
            End If

            ' Any uncommitted scale-table edits are discarded here, so they are never written into
            ' the new database.
            ScaleTableGridChanged = False
        End If


        ClearPipeMatsAndTree()
        ClearCustJctsAndTree()
        ClearAddLossAndTree()
        ClearScaleTableInfo()

        TVW_Summary.Nodes.Clear()   'Clear the tree
        SetupGridsAndTables()       'Clear the spec grids, fill in default values, clear the scale table windows
        SetGlobalMultipliersToUnity(False)

        PromptForEngDB(EngineeringDBFilename, True, err)     'If the database is empty, open the select screen or update
        ' err = 1 from PromptForEngDB stops the setup. The saved flag is restored and the
        ' no-database label is shown, but the lists and grids cleared above stay cleared.
        If err = 1 Then
            CostDBSaved = wasModified
            LBL_NoDBMessage.Visible = True
            Exit Sub
        End If

        ' Tab pages from index 1 on are made visible, then HideTabs decides which to hide again;
        ' page 0 is not touched.
        For I = 1 To TAB_Specs.TabPages.Count - 1
            TAB_Specs.TabPages.Item(I).PageVisible = True
        Next I

        HideTabs()
        LBL_NoDBMessage.Visible = False
        SetFrameEnable(True)


        'Engineering database name 
        LBL_EngineeringFilename.Text = EngineeringDBFilename
        EngDBDescription = GetDBName(EngineeringDBFilename, False)
        LBL_EngineeringDescription.Text = EngDBDescription
        ' EngDBSourceNum is looked up from the description, not from the filename.
        EngDBSourceNum = GetDBIndex(EngDBDescription)

        'Customized database name 
        TXT_Description.Text = ""
        EnableTextBox(TXT_Description, True, True, False)
        TXT_Notes.Text = ""

        ClearOptions(_FRM_TabFolder_0)          'Note: we have to deal with the new MIB tab folder object
        OPT_CostType_Monetary.Checked = True

        LoadPipeMaterials()

        ClearOptions(FRM_Sort)                  'Clear the sort by options on the other sort tab
        OPT_Sort_MaterialSizeType.Checked = True

        LoadJctsInDB()
        FillJctTree()

        ' Pipe materials and junctions are loaded before the cost manager is replaced, while
        ' additional losses and scale tables are loaded from the fresh CCostManager.
        CostDB = Nothing                       'Clear out the Cost DB object
        CostDB = New CCostManager           'Refresh the cost database objects
        LoadAddLosses()     'Fill the additional loss window from the cost DB info
        FillAddLossTree()
        LoadScaleTables()
        CostDBFilename = "None"
        ' The new database counts as saved and loaded, so closing it without edits raises no save
        ' prompt.
        CostDBSaved = True
        CostDBLoaded = True
        TAB_Specs.SelectedTab = TAB_General       'Start by showing the general tab
        PNL_Info.Visible = False
        BTN_Save.Enabled = True
        BTN_SaveAs.Enabled = True

    End Sub

    ''' <summary>
    ''' Empties the junction tree and releases each temporary custom junction. Entries 1 to
    ''' NumTempCustomJcts are set to Nothing from the top down and the count is reset to 0; with a
    ''' count of 0 the loop does nothing. The close and new handlers both call it.
    ''' </summary>
    Friend Sub ClearCustJctsAndTree()

        If EXE_Mode Then On Error Resume Next
        TVW_Junctions.Nodes.Clear()
        LBL_CurrentJunction.Text = "Current: "
        BTN_NewJctCost.Enabled = False

        For I As Integer = NumTempCustomJcts To 1 Step -1
            TempCustomJct(I) = Nothing
        Next I
        NumTempCustomJcts = 0
    End Sub

End Class
