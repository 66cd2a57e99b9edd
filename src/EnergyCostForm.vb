' Edits an energy cost database through two linked views: a grid of cost items, and a list of
' scaling tables whose selected table is shown in a second grid. CostDB, a CCostManager, is the
' working model. Files are read into it and copied into the controls, and on save the grids are
' copied back before it writes the file. CostDBSaved, CostDBLoaded and CostDBFromFile track the
' database, while ScaleTableGridChanged and ActiveScaleTable decide when the table grid must be
' written back. Every action that replaces or closes the database runs the same save prompt, then
' reads CostDBSaved to learn whether to go on.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class EnergyCostForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' False while the grids or tables hold edits not yet written to a file; CloseFile and the new,
	''' open and close handlers test it after prompting to decide whether to carry on.
	''' </summary>
	Private CostDBSaved As Boolean
	''' <summary>
	''' True once New or a successful open has set up a database; New and the open handlers run
	''' CloseFile only when it is set.
	''' </summary>
	Private CostDBLoaded As Boolean
	''' <summary>
	''' True when the database came from a file; the save handlers then skip the check that the
	''' description is not already used by another database.
	''' </summary>
	Private CostDBFromFile As Boolean
	''' <summary>
	''' Set when a cost item row is added and after each save; it decides whether CloseFile clears
	''' the output windows and whether saving first runs ClearOutputWindows, whose SaveNumberOK
	''' result can stop the save.
	''' </summary>
	Private DataChangedFlag As Boolean
    ''' <summary>
    ''' Path of the file being written or read; set by the open handlers and the save dialogs, and
    ''' to "None" by New.
    ''' </summary>
    Private CostDBFilename As String
	''' <summary>
	''' Working model of cost items and scale tables; New and both open handlers replace it with a
	''' fresh instance before filling it.
	''' </summary>
	Private CostDB As CCostManager
	Private ColOnFocus As Integer
	Private RowOnFocus As Integer
	''' <summary>
	''' True when the scale table grid holds edits not yet copied into CostDB; set by grid edits,
	''' unit changes and new tables, and cleared by UpdateScaleTable and whenever a table is loaded
	''' into the grid.
	''' </summary>
	Private ScaleTableGridChanged As Boolean
	''' <summary>
	''' Index in CostDB of the table shown in GRD_ScaleTable, or 0 when none; UpdateScaleTable does
	''' nothing while it is 0, which is why deleting a table resets it.
	''' </summary>
	Private ActiveScaleTable As Integer
    ''' <summary>
    ''' Column positions in GRD_EnergyCosts. DataOK, LoadEnergyCostGrid and the duplicate handler
    ''' also use the literal indices 0, 1, 5, 6 and 0 To 7, which must stay in step with these
    ''' values; grdcolMax equals the last column index.
    ''' </summary>
    Private Enum grdcolEnum
        grdcolName = 0
        grdcolCostValue = 1
        grdcolCostPerType = 2
        grdcolCostPerUnits = 3
        grdcolScaleTable = 4
        grdcolStart = 5
        grdcolStop = 6
        grdcolTimeUnits = 7
        grdcolMax = 7
    End Enum
    ''' <summary>
    ''' Display text for the two Cost Per choices; loading, transfer, BeforeEdit and ComboCloseUp
    ''' all map between these exact strings and costperEnum.
    ''' </summary>
    Private Const PerEnergyConst As String = "Energy"
    Private Const PerTimeConst As String = "Time"

    ''' <summary>
    ''' Grid text for a cost item with no scaling table; load and transfer map it to and from the
    ''' stored name "None", and deleting a table writes it into the grid in place of the table name.
    ''' </summary>
    Private Const NullConstant As String = "(None)"

    ''' <summary>
    ''' Runs the unsaved-changes prompt, then resets the scale table view. Cancel returns with
    ''' CostDBSaved still False, which every caller reads as a signal to stop; No marks the data
    ''' saved so the caller discards it; Yes runs the normal save and stops if validation or the
    ''' file dialog left the data unsaved.
    ''' </summary>
    Private Sub CloseFile()
        ' This routine closes the database if it is open; if it isn't open
        ' then this routine does nothing.
        If CostDBSaved = False Then
            Dim InputString$ = "The Cost database has been modified. Do you want to save it?"
            Select Case ShowMessage(InputString$, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Case Windows.Forms.DialogResult.Cancel
                    ' Just exit.
                    Exit Sub
                Case Windows.Forms.DialogResult.No
                    CostDBSaved = True
                    Exit Sub
                Case Else
                    ' Yes falls through to a full save, including validation and, when no file
                    ' name is set, the file dialog.
                    BTN_Save_Click(BTN_Save, New System.EventArgs)
                    If CostDBSaved = False Then Exit Sub
            End Select
        End If

        ' Reached when nothing was unsaved, or after the save succeeded or the user chose No.
        RebuildIndexes()

        ' ClearOutputWindows runs only when a cost item was added or a save happened during this
        ' session.
        If DataChangedFlag = True Then
            ClearOutputWindows(False, True, False, False, True)
        End If

        ' Empties the table list and hides the scale table grid, dropping any pending grid edits.
        ClearScaleTableInfo()

    End Sub

    ''' <summary>
    ''' Validates every cost grid row before a save and stops at the first problem with a message
    ''' and a False result. A name is required and must differ from every earlier row's name,
    ''' ignoring case and surrounding spaces, so "Peak" and " peak" clash. The cost must parse as a
    ''' Single and be above zero. Start and stop are both blank or both numeric, with start not
    ''' after stop: 8 and 8 pass, while 9 and 8 are refused.
    ''' </summary>
    Private Function DataOK() As Boolean

        ' In EXE_Mode runtime errors skip the failing statement instead of raising an exception.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Assumed valid until a rule fails; each failure exits at once, so only one message is
        ' shown.
        DataOK = True

        Dim J As Integer
        Dim InputString As String
        Dim R As Integer
        Dim StartString As String
        Dim StopString As String
        Dim TestValue As Single

        ' Check the energy cost data:
        With GRD_EnergyCosts
            ' Row 0 is the header row, so data rows run from 1.
            For R = 1 To .Rows - 1
                ' Make sure that each cost item has a name.
                If String.IsNullOrEmpty(.TextMatrix(R, 0)) = True Then
                    InputString = "Please give each energy cost item a name."
                    ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    DataOK = False
                    Exit Function
                End If
                ' Make sure name is unique:
                For J = R - 1 To 1 Step -1
                    ' Only earlier rows are compared, so each pair is checked once and the later
                    ' row of a duplicate pair triggers the message.
                    If .TextMatrix(R, 0).Trim.ToUpper = .TextMatrix(J, 0).Trim.ToUpper Then
                        InputString = "The names of the cost items must be unique."
                        ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        DataOK = False
                        Exit Function
                    End If
                Next J
                ' Check that cost value is a number.
                If Single.TryParse(.TextMatrix(R, 1), TestValue) = False Then
                    InputString = "The cost value must be a number."
                    ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    DataOK = False
                    Exit Function
                End If
                ' Check that cost value is positive.
                If CSingle(.TextMatrix(R, 1), False, False) <= 0.0! Then
                    InputString = "The cost value must be positive."
                    ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    DataOK = False
                    Exit Function
                End If
                ' Check that the start time and end time are OK (both must be numbers,
                '    or both must be missing, and the stop time must not be earlier
                '    than the start time).
                StartString = .TextMatrix(R, 5)
                StopString = .TextMatrix(R, 6)
                If String.IsNullOrEmpty(StartString) And String.IsNullOrEmpty(StopString) Then
                    ' No problem both equal blank.
                ElseIf String.IsNullOrEmpty(StartString) And Not String.IsNullOrEmpty(StopString) Then
                    InputString = "Please enter a starting time."
                    ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    DataOK = False
                    Exit Function
                ElseIf Not String.IsNullOrEmpty(StartString) And String.IsNullOrEmpty(StopString) Then
                    InputString = "Please enter an ending time."
                    ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    DataOK = False
                    Exit Function
                Else
                    ' Check they are both numbers
                    If Single.TryParse(StartString, TestValue) = False Then
                        InputString = "The start time must be a number."
                        ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        DataOK = False
                        Exit Function
                    End If
                    If Single.TryParse(StopString, TestValue) = False Then
                        InputString = "The stop time must be a number."
                        ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        DataOK = False
                        Exit Function
                    End If
                    ' Equal times pass; only a start later than the stop is refused.
                    If CSingle(StartString, False, False) > CSingle(StopString, False, False) Then
                        InputString = "The stop time must be later than the start time."
                        ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        DataOK = False
                        Exit Function
                    End If
                End If
            Next R
        End With

    End Function

    ''' <summary>
    ''' Appends one grid row per cost item in CostDB, starting from item 1. Each row is created
    ''' through the New Cost Item handler so it gets the same defaults, cell data and colouring as a
    ''' hand-made row, then overwritten with the item's values. That handler sets CostDBSaved to
    ''' False and DataChangedFlag to True, so the open handlers reset CostDBSaved after calling
    ''' this.
    ''' </summary>
    Friend Sub LoadEnergyCostGrid()
        ' This routine loads energy cost data for all cost items in the database object
        ' into the grid specifications page.

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer, J As Integer
        For I = 1 To CostDB.NumberOfCostItems()
            ' Add a row to the grid.
            BTN_NewCostItem_Click(BTN_NewCostItem, New System.EventArgs)

            ' Get correct row.
            With GRD_EnergyCosts
                ' The row just added is the last one.
                J = .Rows - 1

                .TextMatrix(J, 0) = CostDB.CostItem(I).Name
                .TextMatrix(J, grdcolEnum.grdcolCostValue) = ToSTR(CostDB.CostItem(I).CostValue)

                ' A CostPer value other than the two handled keeps the Energy text set when the
                ' row was created.
                Select Case CostDB.CostItem(I).CostPer
                    Case Optimization.costperEnum.costperEnergy
                        .TextMatrix(J, grdcolEnum.grdcolCostPerType) = PerEnergyConst
                    Case Optimization.costperEnum.costperTime
                        .TextMatrix(J, grdcolEnum.grdcolCostPerType) = PerTimeConst
                End Select
                .TextMatrix(J, grdcolEnum.grdcolCostPerUnits) = CostDB.CostItem(I).DependentUnits

                ' Negative times show as blank cells; TransferEnergyCosts stores -9999 for a blank
                ' cell, so a blank start or stop survives a save and reload.
                If CostDB.CostItem(I).StartTime >= 0 Then
                    .TextMatrix(J, grdcolEnum.grdcolStart) = ToSTR(CostDB.CostItem(I).StartTime)
                Else
                    .TextMatrix(J, grdcolEnum.grdcolStart) = ""
                End If
                If CostDB.CostItem(I).StopTime >= 0 Then
                    .TextMatrix(J, grdcolEnum.grdcolStop) = ToSTR(CostDB.CostItem(I).StopTime)
                Else
                    .TextMatrix(J, grdcolEnum.grdcolStop) = ""
                End If
                .TextMatrix(J, grdcolEnum.grdcolTimeUnits) = CostDB.CostItem(I).Dependent2Units

                ' The stored name "None" is shown as "(None)"; TransferEnergyCosts maps it back.
                If CostDB.CostItem(I).TimeScaleTable <> "None" Then
                    .TextMatrix(J, grdcolEnum.grdcolScaleTable) = CostDB.CostItem(I).TimeScaleTable
                Else
                    .TextMatrix(J, grdcolEnum.grdcolScaleTable) = NullConstant
                End If
            End With
        Next I
        ' Column widths are fitted once after all rows are filled.
        GRD_EnergyCosts.AutoSizeCols(20)

    End Sub



    ''' <summary>
    ''' Resets GRD_EnergyCosts to its header row alone, with two-line column titles. The Cost Value
    ''' title includes the text of CMB_MonetaryUnit at the time this runs, which is why New selects
    ''' the monetary unit before calling it.
    ''' </summary>
    Private Sub SetupCostGrid()
        ' This routine sets up the Energy Cost grid to a default initial state.

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim C As Integer

        With Me.GRD_EnergyCosts
            .Clear()
            ' Keeps only the fixed header row, removing every cost item row.
            .Rows = 1

            .TextMatrix(0, grdcolEnum.grdcolName) = "Item Name"
            ' VB.Chr(13) & VB.Chr(10) is a CR/LF pair that splits each title over two lines.
            .TextMatrix(0, grdcolEnum.grdcolCostValue) = "Cost Value" & VB.Chr(13) & VB.Chr(10) & _
                                                         AddParen(CMB_MonetaryUnit.Text, False)
            .TextMatrix(0, grdcolEnum.grdcolCostPerType) = "Cost" & VB.Chr(13) & VB.Chr(10) & "Per"
            .TextMatrix(0, grdcolEnum.grdcolCostPerUnits) = "Cost Per" & VB.Chr(13) & VB.Chr(10) & "Units"
            .TextMatrix(0, grdcolEnum.grdcolStart) = "Start" & VB.Chr(13) & VB.Chr(10) & "Time"
            .TextMatrix(0, grdcolEnum.grdcolStop) = "Stop" & VB.Chr(13) & VB.Chr(10) & "Time"
            .TextMatrix(0, grdcolEnum.grdcolTimeUnits) = "Start/Stop" & VB.Chr(13) & VB.Chr(10) & "Time Units"
            .TextMatrix(0, grdcolEnum.grdcolScaleTable) = "Cost Scaling" & VB.Chr(13) & _
                                                          VB.Chr(10) & "Table"

            For C = 0 To .Cols - 1
                .FixedAlignment(C) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            Next C
            .AutoSizeCols(20)

        End With
    End Sub

    ''' <summary>
    ''' Replaces the cost items in CostDB with one item per grid row, ready for the file writer.
    ''' Group 1 is emptied first, so rows deleted in the grid vanish from the saved data. Grid text
    ''' is converted back to model values: Cost Per text to costperEnum, blank times to -9999,
    ''' "(None)" to "None". DataOK is expected to have passed beforehand, because the numeric
    ''' columns go through CSingle with no further checks.
    ''' </summary>
    Private Sub TransferEnergyCosts(ByRef DBFilename As String, _
                                    ByRef DBFileDesc As String)
        ' This routine takes cost data from the grid and puts it into the database
        ' object for saving.

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Index As Integer
        Dim ItemDescription As String
        Dim ItemID As Integer
        Dim ItemValue As Single
        Dim NewID As Integer
        Dim ItemName As String
        Dim CostPerType As Optimization.costperEnum

        Dim DepUnits As String
        Dim StartTime As Single
        Dim StopTime As Single
        Dim TimeUnits As String
        Dim TableName As String
        Dim EnableTimeDependence As Integer

        With CostDB
            ' Remove all current costs from the new database.
            .RemoveAllCostItemsFromGroup(1)
        End With

        Dim I2 As Integer
        ' The same monetary unit text is passed as the item description for every cost item.
        ItemDescription = CMB_MonetaryUnit.Text

        With GRD_EnergyCosts
            For I2 = 1 To .Rows - 1
                ' Base ID 10090010, raised by 700 for Energy rows (10090710) or by 200 for Time
                ' rows (10090210). A Cost Per text matching neither constant keeps the base ID and
                ' the CostPerType left from the previous row.
                ItemID = 1009 * 10000 + 10
                ItemName = .TextMatrix(I2, grdcolEnum.grdcolName).Trim
                ItemValue = CSingle(.TextMatrix(I2, grdcolEnum.grdcolCostValue), False, False)

                Select Case .TextMatrix(I2, grdcolEnum.grdcolCostPerType)
                    Case PerEnergyConst
                        CostPerType = Optimization.costperEnum.costperEnergy
                        ItemID = ItemID + 700
                    Case PerTimeConst
                        CostPerType = Optimization.costperEnum.costperTime
                        ItemID = ItemID + 200
                End Select
                DepUnits = .TextMatrix(I2, grdcolEnum.grdcolCostPerUnits)

                ' Get start and stop times
                If String.IsNullOrEmpty(.TextMatrix(I2, grdcolEnum.grdcolStart)) = True Then
                    ' -9999 marks a missing time; LoadEnergyCostGrid shows any negative time as a
                    ' blank cell.
                    StartTime = -9999
                Else
                    StartTime = CSingle(.TextMatrix(I2, grdcolEnum.grdcolStart), False, False)
                End If
                If String.IsNullOrEmpty(.TextMatrix(I2, grdcolEnum.grdcolStop)) = True Then
                    StopTime = -9999
                Else
                    StopTime = CSingle(.TextMatrix(I2, grdcolEnum.grdcolStop), False, False)
                End If
                TimeUnits = .TextMatrix(I2, grdcolEnum.grdcolTimeUnits)

                ' A named scaling table turns time dependence on (1); "(None)" turns it off (0)
                ' and stores "None".
                If .TextMatrix(I2, grdcolEnum.grdcolScaleTable) = NullConstant Then
                    TableName = "None"
                    EnableTimeDependence = 0
                Else
                    TableName = .TextMatrix(I2, grdcolEnum.grdcolScaleTable)
                    EnableTimeDependence = 1
                End If
                Index = 1

                ' Add item to database object for saving.

                With CostDB
                    Dim TimeDependUnits As String = "None"
                    ' DBFilename and DBFileDesc are passed unchanged to every AddEnergyCost call,
                    ' along with the same fixed arguments for each row.
                    NewID = .AddEnergyCost(DBFilename, 8, Index, DBFileDesc, ItemName, ItemID, _
                                           ItemDescription, DepUnits, TimeUnits, _
                                           EnableTimeDependence, ItemValue, StartTime, StopTime, _
                                           TimeDependUnits, TableName)

                End With
            Next I2
        End With


    End Sub

    ''' <summary>
    ''' Adds a new, empty scaling table. Pending grid edits for the current table are written back
    ''' first. The user is then asked for a name until it is non-empty, accepted by EmptyString and
    ''' unused by any table; Cancel at any point exits without creating anything. The table is
    ''' created as a time-type multiplier with no data and becomes the only selected list row.
    ''' </summary>
    Private Sub BTN_AddScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddScaleTable.Click

        Dim PointsPerY(2) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Check if database is open first.
        If CostDB Is Nothing Then Exit Sub

        ' Make sure that all data on the table tab is saved.
        If ScaleTableGridChanged = True Then
            ' Must run while the old table is still active, otherwise its edits would be lost when
            ' the grid is reloaded for the new table.
            UpdateScaleTable()
        End If

        Dim tmpData As CRawDataSet
        Dim ScaleTableUsage As Optimization.tableUsageEnum
        Dim ScaleTableType As scaletableEnum
        Dim NameOK As Boolean
        Dim ScaleTableName As String
        Dim Index As Integer
        Dim NewName As NameForm
        Dim NewItem As System.Windows.Forms.ListViewItem

        ' Each refused name shows a message and opens a fresh name dialog.
        Do
            ' Get the scaling table name.
            NewName = New NameForm()
            With NewName
                .Text = "Energy Cost Scale Table"
                .LBL_Header.Text = "New Table &Name:"

            End With
            NewName.ShowDialog(Me)
            If NewName.DialogResult = Windows.Forms.DialogResult.OK Then
                ' Save the name and type.
            Else
                Exit Sub
            End If
            ScaleTableName = NewName.TXT_Name.Text.Trim()

            ScaleTableType = scaletableEnum.scaletableTime
            ScaleTableUsage = Optimization.tableUsageEnum.tableUsageMultiplier

            ' Index is looked up only for a non-empty name; for an empty name it keeps an older
            ' value, but the empty-name branch is tested first, so that value is not used.
            If String.IsNullOrEmpty(ScaleTableName) = False Then
                Index = CostDB.GetScaleTableIndex("", ScaleTableName)
            End If

            If String.IsNullOrEmpty(ScaleTableName) = True Then
                ShowMessage("You did not enter a name for the table. Please enter a name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                NameOK = False
            ElseIf EmptyString(ScaleTableName) = True Then
                ShowMessage("Invalid name. Please enter a different name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                NameOK = False
            ElseIf Index > 0 Then
                ShowMessage("That name already exists. Please enter a different name.", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                NameOK = False
            Else
                NameOK = True
            End If
        Loop Until NameOK = True

        ' Create a new table first.
        PointsPerY(1) = 0
        ' Both Y-group point counts are zero because the new table holds no data yet.
        PointsPerY(2) = 0
        tmpData = New CRawDataSet
        Index = CostDB.AddUpdateScaleTable("", ScaleTableName, ScaleTableType, ScaleTableUsage, tmpData, PointsPerY)

        With LVW_ScaleTables
            ' Unselect all previously selected items first.
            LVW_ScaleTables.SelectedItems.Clear()
            ' Build the new row for the list.
            NewItem = New System.Windows.Forms.ListViewItem
            With NewItem
                .Text = ScaleTableName
                ' The table type is kept in Tag; the units combo handler reads it back to build
                ' the X column header.
                .Tag = ScaleTableType

                ' Sub-items follow the Type and Format columns created by SetupGridsAndTables.
                .SubItems.Add(CostDB.TableTypeText(ScaleTableType))
                .SubItems.Add(CostDB.TableFormatText(ScaleTableUsage))

                .Selected = True

            End With
            ' Add new row to list.
            .Items.Add(NewItem)
        End With

        ' Runs the list click handler, which sets ActiveScaleTable to the new table, fills the
        ' grid from it and clears ScaleTableGridChanged.
        LVW_ScaleTables_Click(LVW_ScaleTables, New System.EventArgs())

        LVW_ScaleTables.Focus()

        ' Marked changed after the load so the new table's grid and units are written back on the
        ' next save or table switch.
        ScaleTableGridChanged = True

    End Sub
    ''' <summary>
    ''' Empties the table list; SetupScaleTable then finds no items and hides the scale table grid
    ''' and its controls. The changed flag is cleared without any write-back, so pending grid edits
    ''' are dropped.
    ''' </summary>
    Friend Sub ClearScaleTableInfo()

        If EXE_Mode Then
            On Error Resume Next
        End If

        LVW_ScaleTables.Items.Clear()
        SetupScaleTable()

        ScaleTableGridChanged = False


    End Sub
    ''' <summary>
    ''' Copies the scale table grid into CostDB as the data of the active table. Column 0 holds row
    ''' numbers, column 1 the X value and columns 2 onward the Y values. Rows with a blank X cell
    ''' are skipped, and a blank Y cell is stored as the value returned by GetSpecialOutputFlags(3,
    ''' False). Afterwards the database counts as unsaved and the grid as clean.
    ''' </summary>
    Private Sub UpdateScaleTable()
        ' This routine will take data in the grid and add it to the Scale Table object in
        ' the database object.

        Dim PointsPerY(2) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        If ActiveScaleTable = 0 Then
            ' No data available in grid.
            Exit Sub
        End If

        Dim NewTableData As New CRawDataSet
        Dim ScaleTableUsage As Optimization.tableUsageEnum
        Dim TableName As String
        Dim ScaleTableType As scaletableEnum

        Dim I As Integer
        Dim R As Integer
        ' Find the number of Y columns.
        Dim NumYCols As Integer
        ' Counts Y columns by scanning from the rightmost column leftwards for the first column
        ' with a numeric cell: with 5 columns and a number in column 4, NumYCols becomes 3. The
        ' scan stops once NumYCols exceeds 1; with numbers only in column 2, or none at all, it
        ' stays 1.
        NumYCols = 1
        With GRD_ScaleTable
            For I = .Cols - 1 To 2 Step -1
                For R = 1 To .Rows - 1
                    If IsNumeric(.TextMatrix(R, I)) Then
                        NumYCols = I - 1
                        Exit For
                    End If
                Next R
                If NumYCols > 1 Then Exit For
            Next I
        End With

        With NewTableData
            .ClearAllXYData()
            ' X units come from the units combo, so a units change alone is enough to need a
            ' write-back; only Y group 1 gets "Decimal" units.
            .ResetNumYGroups(NumYCols)
            .XUnits = CMB_ScaleTableUnits.Text
            .YUnits(1) = "Decimal"
        End With

        Dim XValue As Single
        Dim YValue As Single
        Dim J As Integer
        Dim Index As Integer
        Dim SequenceIndex As Integer
        Dim NewActiveTable As Integer
        With GRD_ScaleTable
            For R = 1 To .Rows - 1
                If Not String.IsNullOrEmpty(.TextMatrix(R, 1)) Then
                    XValue = CSingle(.TextMatrix(R, 1), False, False)
                    For J = 2 To NumYCols + 1
                        If String.IsNullOrEmpty(.TextMatrix(R, J)) Then
                            ' Blank Y cells get a flag value instead of being skipped, so every
                            ' row keeps one value per Y group.
                            YValue = GetSpecialOutputFlags(3, False)
                        Else
                            YValue = CSingle(.TextMatrix(R, J), False, False)
                        End If
                        ' The first Y value of a row starts a sequence in group 1 and returns its
                        ' index; further Y values of that row go into groups 2 and up, linked to
                        ' that index. For X = 10 with Y cells 1.2 and 1.5, 1.2 starts the sequence
                        ' and 1.5 joins it in group 2.
                        If J = 2 Then
                            ' Starting a new sequence.
                            Index = NewTableData.AddXYData(XValue, YValue, 1, -2, False)
                        Else
                            SequenceIndex = NewTableData.AddXYData(XValue, YValue, J - 1, Index, False)
                        End If
                    Next J
                End If
            Next R
        End With

        ' Save the table.
        TableName = CostDB.GetScaleTableName(ActiveScaleTable)
        ' Name, type and format are read back from the stored table, so only the data part differs
        ' from what CostDB already holds.
        ScaleTableType = CostDB.GetScaleTableType(ActiveScaleTable)
        ScaleTableUsage = CostDB.GetScaleTableFormat(ActiveScaleTable)
        PointsPerY(1) = 0
        PointsPerY(2) = 0
        NewActiveTable = CostDB.AddUpdateScaleTable("", TableName, ScaleTableType, ScaleTableUsage, NewTableData, PointsPerY)

        ' NOTE: Since the name stays the same, nothing needs to change in the
        ' Energy cost spec grid.
        If NewActiveTable <> ActiveScaleTable Then
        End If
        ' Writing into CostDB counts as an unsaved change to the database.
        CostDBSaved = False
        ScaleTableGridChanged = False

    End Sub
	
	''' <summary>
	''' Closes the form only when CloseFile ends with nothing unsaved; Cancel in the save prompt, or
	''' a failed save, keeps the form open.
	''' </summary>
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        CloseFile()
        If CostDBSaved = False Then Exit Sub
        Me.Close()

    End Sub
	
	''' <summary>
	''' Removes every cost item row after confirmation, with No as the default button. Only the grid
	''' changes; CostDB keeps the old items until TransferEnergyCosts replaces them on save.
	''' </summary>
	Private Sub BTN_DeleteAllCosts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteAllCosts.Click

        Dim InputString As String
        Dim Result As Windows.Forms.DialogResult
        With Me.GRD_EnergyCosts
            If .Rows > 1 Then
                InputString = "Delete all energy costs?"
                Result = ShowMessage(InputString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
                If Result = Windows.Forms.DialogResult.Yes Then
                    ' Setting Rows to 1 keeps only the header row.
                    .Rows = 1
                    CostDBSaved = False
                End If
            End If
        End With

    End Sub
	
	''' <summary>
	''' Deletes the current grid row after a confirmation that shows its name, with No as the
	''' default. Row 0 is the header, so a current row of 0 counts as no selection.
	''' </summary>
	Private Sub BTN_DeleteCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteCost.Click

        Dim InputString As String
        Dim Result As Windows.Forms.DialogResult
        Dim sb As New System.Text.StringBuilder

        With Me.GRD_EnergyCosts
            If .Row > 0 Then
                sb.Append("Delete Energy Cost ").Append(.TextMatrix(.Row, 0)).AppendLine("?")
                InputString = sb.ToString
                Result = ShowMessage(InputString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
                If Result = Windows.Forms.DialogResult.Yes Then .RemoveItem(.Row) : CostDBSaved = False
            Else
                sb.AppendLine("No row is selected for deletion.")
                InputString = sb.ToString
                Call ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With

    End Sub
	
	''' <summary>
	''' Deletes the single selected scaling table after confirmation. It is removed from CostDB and
	''' the list. Every cost item in CostDB naming it as size or time table switches to "None". In
	''' the cost grid its name becomes "(None)", so the next transfer does not refer to it.
	''' </summary>
	Private Sub BTN_DeleteScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteScaleTable.Click

        Dim I As Integer
        Dim InputString As String
        Dim Result As Windows.Forms.DialogResult
        Dim StringToCheck As String
        Dim NewItem As ListViewItem
        Dim sb As New System.Text.StringBuilder

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Make sure that an energy scale table is selected from List.
        If LVW_ScaleTables.SelectedItems.Count <> 1 Then Exit Sub

        ' Ask user if they really want to delete.
        StringToCheck = LVW_ScaleTables.SelectedItems(0).Text
        ' TableIsUsed only changes the wording of the prompt; the table can be deleted either way.
        If CostDB.TableIsUsed(StringToCheck) Then
            sb.Append("Table '").Append(StringToCheck).AppendLine("' is currently being used. Delete table?")
        Else
            sb.Append("Delete '").Append(StringToCheck).AppendLine("' table?")
        End If
        InputString = sb.ToString
        Result = ShowMessage(InputString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
        If Result = Windows.Forms.DialogResult.Yes Then
            ' Delete the table from the database.
            CostDB.DeleteScaleTable("", StringToCheck)
            ' Remove it from the list.
            LVW_ScaleTables.Items.Remove(LVW_ScaleTables.SelectedItems(0))
            ' Remove this table from all cost items that use it.
            With CostDB
                ' Cost item indices start at 1.
                For I = 1 To .NumberOfCostItems()
                    If .CostItem(I).SizeScaleTable = StringToCheck Then .CostItem(I).SizeScaleTable = "None"
                    If .CostItem(I).TimeScaleTable = StringToCheck Then .CostItem(I).TimeScaleTable = "None"
                Next I
            End With
            ' With 0, UpdateScaleTable exits at once, so leftover grid content is not written
            ' under any table. With no tables left, SetupScaleTable hides the grid; otherwise the
            ' first remaining table is selected.
            ActiveScaleTable = 0
            ' Select the first item on the list.
            If LVW_ScaleTables.Items.Count = 0 Then
                SetupScaleTable()
            Else
                With LVW_ScaleTables
                    NewItem = .Items(0)
                    NewItem.Selected = True
                End With
            End If

            ' Replace the time table with it equal to (None).
            ReplaceTextInGrid(GRD_EnergyCosts, StringToCheck, NullConstant)

        End If

    End Sub
	
	''' <summary>
	''' Copies the selected cost row into a new last row under a new, unique name. With one data row
	''' and no selection that row is copied; with several rows a selection is required. Columns 0 to
	''' 7 are copied as text, and each cell's data value is copied separately, since the grid keeps
	''' it apart from the displayed text. The name column gets a numbered suffix instead of a plain
	''' copy.
	''' </summary>
	Private Sub BTN_DuplicateCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DuplicateCost.Click

        Dim J As Integer
        Dim PerNumber As Integer
        Dim NewRow As Integer
        Dim NewPer As Integer
        Dim NewString As String
        Dim TestRow As Integer
        Dim MemberExists As Boolean
        Dim sb As New System.Text.StringBuilder

        With Me.GRD_EnergyCosts
            ' If there are no rows in the grid, then there is no reason to duplicate.
            If .Rows = 1 Then
                ShowMessage("Nothing to duplicate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            ' Row 0 as the current row is the header, so with more than one data row the source is
            ' ambiguous.
            ElseIf .Row = 0 And .Rows > 2 Then
                ' No row was selected, or more than one row was selected.
                ShowMessage("Please first select a row to duplicate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If .Row = 0 And .Rows = 2 Then
                ' Duplicate very first row
                NewPer = 1
            Else
                NewPer = .Row
            End If
            ' The new row first gets the standard defaults, then is overwritten column by column.
            BTN_NewCostItem_Click(BTN_NewCostItem, New System.EventArgs)

            NewRow = .Rows - 1

            ' Copy each column of the old row into the new row.
            For J = 0 To 7
                If J = 0 Then
                    ' We need to check that we're getting a new name.
                    NewString = .TextMatrix(NewPer, J)
                    ' Candidates Name(2), Name(3) and so on are tested against every row, the new
                    ' blank row included. MemberExists starts True and is cleared when a row
                    ' already has the candidate, so True after the scan means it is free. With
                    ' "Peak" and "Peak(2)" present, "Peak(3)" is chosen. If every candidate up to
                    ' (1000) is taken, the loop ends and Name(1000) is written; DataOK then
                    ' refuses the duplicate on save.
                    PerNumber = 2
                    Do
                        sb.Clear()
                        sb.Append(NewString).Append("(").Append(ToSTR(PerNumber)).Append(")")
                        MemberExists = True
                        For TestRow = 1 To .Rows - 1
                            If .TextMatrix(TestRow, J) = sb.ToString() Then
                                MemberExists = False
                                Exit For
                            End If
                        Next TestRow
                        If MemberExists = True Then
                            Exit Do
                        End If
                        PerNumber = PerNumber + 1
                    Loop Until PerNumber > 1000
                    .TextMatrix(NewRow, J) = sb.ToString()
                Else
                    .TextMatrix(NewRow, J) = .TextMatrix(NewPer, J)
                End If

                ' Copy the cell data
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, NewRow, J, NewRow, J) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, NewPer, J, NewPer, J)
            Next J
        End With

    End Sub
	
	''' <summary>
	''' Drops the edit menu down directly below the button.
	''' </summary>
	Private Sub BTN_EditTableGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditTableGrid.Click

        mEditGrid.Show(CType(Sender, Control), 0, CType(Sender, Button).Height)

    End Sub

    ''' <summary>
    ''' Runs the chosen edit menu action on the scale table grid under a wait cursor. The menu is
    ''' hidden first so it does not stay open over any dialog the action shows.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Cursor = Windows.Forms.Cursors.WaitCursor

        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_ScaleTable)
            Case mClear.Name
                ' Clear rebuilds the empty grid layout for the selected table.
                SetupScaleTable()
            Case mImport.Name
                SpecWindowImportMultipliers(GRD_ScaleTable, 0)
            Case mCopy.Name
                SpecWindowCopyMultipliers(GRD_ScaleTable, False, False)
                ' After copying, the current cell is moved back to the top-left corner.
                GRD_ScaleTable.Col = 0
                GRD_ScaleTable.Row = 0
            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(GRD_ScaleTable, Me)

        End Select

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(599)
    End Sub
	
	''' <summary>
	''' Starts a new, empty database. An open database goes through CloseFile; if data is still
	''' unsaved (cancel or failed save), the no-database message is shown and nothing is reset.
	''' Otherwise the form is cleared, a new CCostManager is created and its scale tables are
	''' listed, and the flags mark a new database with no file.
	''' </summary>
	Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click

        Dim InputString As String
        Dim Result As Windows.Forms.DialogResult

        ' Run the close routine.
        If CostDBLoaded = True Then
            CloseFile()
            If CostDBSaved = False Then
                LBL_NoDBMessage.Visible = True
                PNL_NoDB.Visible = True
                Exit Sub
            End If
        End If

        ' This prompt only comes into play when no database was loaded but CostDBSaved is False.
        If CostDBSaved = False Then
            InputString = "The Cost database has been modified. Do you want to save it?"
            Result = ShowMessage(InputString, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If Result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf Result = Windows.Forms.DialogResult.Yes Then
                Call BTN_Save_Click(BTN_Save, New System.EventArgs)
                If CostDBSaved = False Then Exit Sub
            End If
        End If

        SetFrameEnable(True)

        LBL_NoDBMessage.Visible = False
        PNL_NoDB.Visible = False

        LBL_CostFilename.Text = ""
        TXT_Description.Text = ""
        EnableTextBox(TXT_Description, True, False, False)
        TXT_Notes.Text = ""
        ' Picks the preferred monetary unit before SetupCostGrid, so the Cost Value header shows
        ' that unit.
        Result = CType(CInt(Change_ComboBox_ListIndex(CMB_MonetaryUnit, _
              COMPDATA.ParameterData.PreferredUnits(20), False, False, False)), Windows.Forms.DialogResult)

        ' Reset cost items.
        Call SetupCostGrid()

        ' Clear out scale table grid.
        Call ClearScaleTableInfo()


        SetupGridsAndTables()


        ' A fresh manager replaces the old one, so nothing from the previous database remains.
        CostDB = Nothing
        CostDB = New CCostManager

        ' Go ahead and load the built-in scale tables.
        LoadScaleTables()

        ' Activate the first tab page.
        TAB_Specs.SelectedIndex = 0

        With TXT_Description
            If .Enabled = True And .Visible = True Then
                .Focus()
            End If
        End With

        ' CostDBFromFile False makes the next save check that the description is not already used
        ' by another database.
        CostDBFilename = "None"

        CostDBSaved = True
        CostDBLoaded = True
        CostDBFromFile = False

    End Sub
	
	''' <summary>
	''' Appends a cost item row with defaults: Energy, the unit entries the code pairs with Energy
	''' (29) and with times (24), blank times and no scaling table. It marks the database unsaved
	''' and sets DataChangedFlag, which is why the loaders reset CostDBSaved after using it. Start
	''' and stop cells get OptionalColor, the colour Load also gives the legend label
	''' LBL_OptionalColor.
	''' </summary>
	Private Sub BTN_NewCostItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewCostItem.Click

        If EXE_Mode Then
            On Error Resume Next
        End If

        CostDBSaved = False
        DataChangedFlag = True

        Dim lastrow As Integer
        With Me.GRD_EnergyCosts
            ' Growing Rows by one adds the new row at the bottom; lastrow is its index.
            .Rows = .Rows + 1
            lastrow = .Rows - 1
            ' Set all cells equal to default values, and set the cell data so that everything
            ' is known correctly.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lastrow, grdcolEnum.grdcolName, lastrow, grdcolEnum.grdcolName) = "0"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lastrow, grdcolEnum.grdcolCostValue, lastrow, grdcolEnum.grdcolCostValue) = "0"
            .TextMatrix(lastrow, grdcolEnum.grdcolCostPerType) = PerEnergyConst
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lastrow, grdcolEnum.grdcolCostPerType, lastrow, grdcolEnum.grdcolCostPerType) = "1"
            ' Unit entry 29 goes with the Energy default, matching what BeforeEdit and
            ' ComboCloseUp use for energy costs.
            .TextMatrix(lastrow, grdcolEnum.grdcolCostPerUnits) = COMPDATA.ParameterData.PreferredUnits(29)
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lastrow, grdcolEnum.grdcolCostPerUnits, lastrow, grdcolEnum.grdcolCostPerUnits) = "1"
            .TextMatrix(lastrow, grdcolEnum.grdcolStart) = ""
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lastrow, grdcolEnum.grdcolStart, lastrow, grdcolEnum.grdcolStart) = "0"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, lastrow, grdcolEnum.grdcolStart, lastrow, grdcolEnum.grdcolStart) = OptionalColor
            .TextMatrix(lastrow, grdcolEnum.grdcolStop) = ""
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lastrow, grdcolEnum.grdcolStop, lastrow, grdcolEnum.grdcolStop) = "0"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, lastrow, grdcolEnum.grdcolStop, lastrow, grdcolEnum.grdcolStop) = OptionalColor
            .TextMatrix(lastrow, grdcolEnum.grdcolTimeUnits) = COMPDATA.ParameterData.PreferredUnits(24)
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lastrow, grdcolEnum.grdcolTimeUnits, lastrow, grdcolEnum.grdcolTimeUnits) = "1"
            .TextMatrix(lastrow, grdcolEnum.grdcolScaleTable) = NullConstant
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, lastrow, grdcolEnum.grdcolScaleTable, lastrow, grdcolEnum.grdcolScaleTable) = "1"
            Call .AutoSizeCols(20)
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the scale table list from CostDB, one row per table from index 1, with the table
    ''' type in Tag and the type and format text as sub-items, then sorts the list.
    ''' </summary>
    Private Sub LoadScaleTables()

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim NewItem As ListViewItem

        ' Add one row to list for each scale table Available
        With LVW_ScaleTables
            .Items.Clear()
            For I = 1 To CostDB.NumberOfScaleTables()
                ' Build and populate a ListItem row.
                NewItem = New ListViewItem
                With NewItem
                    .Text = CostDB.GetScaleTableName(I)
                    .Tag = CostDB.GetScaleTableType(I)

                    .SubItems.Add(CostDB.TableTypeText(CostDB.GetScaleTableType(I)))
                    .SubItems.Add(CostDB.TableFormatText(CostDB.GetScaleTableFormat(I)))
                End With
                .Items.Add(NewItem)
            Next I

            ' Resize columns
            .Columns(0).Width = 250
            .Columns(1).Width = 80
            .Columns(2).Width = 80

            .Sort()
        End With
    End Sub
	
	''' <summary>
	''' Renames the selected scaling table. Keeping the same name passes the duplicate test, because
	''' both lookups return the same index. The change goes to CostDB, the list row and every
	''' matching cell in the cost grid, so cost items keep pointing at the renamed table.
	''' </summary>
	Private Sub BTN_RenameScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RenameScaleTable.Click

        Dim NewName As NameForm
        Dim OldName As String
        Dim NewTableName As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Make sure that an energy scale table is selected from List.
        If LVW_ScaleTables.SelectedItems.Count <> 1 Then Exit Sub

        ' Empty or invalid names, and names of other existing tables, are refused.
        OldName = LVW_ScaleTables.SelectedItems(0).Text
        ' Display selected name for editing.
        NewName = New NameForm()
        With NewName
            .Text = "Rename Table"
            With .TXT_Name
                .Text = OldName
                .SelectionStart = 0
                .SelectionLength = OldName.Length
            End With
            .LBL_Header.Text = "New Table &Name:"

        End With

        ' Show the dialog.
        NewName.ShowDialog(Me)

        If NewName.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Save the name
        Else
            ' User aborted the name entry process.
            Exit Sub
        End If
        NewTableName = NewName.TXT_Name.Text.Trim()

        If EmptyString(NewTableName) = True Then
            ShowMessage("Invalid name. Please enter a different name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        ElseIf CostDB.GetScaleTableIndex("", NewTableName) > 0 AndAlso CostDB.GetScaleTableIndex("", NewTableName) <> CostDB.GetScaleTableIndex("", OldName) Then
            ShowMessage("That name already exists. Please enter a different name.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Change the name of the table in the database.
        CostDB.RenameScaleTable("", OldName, NewTableName)

        ' Change the name in the list.
        LVW_ScaleTables.SelectedItems(0).Text = NewTableName

        ' Replace the time table with it equal to NewTableName

        ReplaceTextInGrid(GRD_EnergyCosts, OldName, NewTableName)

    End Sub
	
	''' <summary>
	''' Clears the scale table list and defines its three columns; the sub-items added by
	''' LoadScaleTables and BTN_AddScaleTable_Click depend on this column order.
	''' </summary>
	Private Sub SetupGridsAndTables()

        Dim ScaleTableList As System.Windows.Forms.ListView

        ' Clear it out and add in column headers for the Scale Tables list.
        ScaleTableList = LVW_ScaleTables
        With ScaleTableList
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("Table")
            .Columns.Add("Type")
            .Columns.Add("Format")
        End With

    End Sub
	
	''' <summary>
	''' Rewrites the X column header as the table type text above the chosen units in parentheses,
	''' for the selected table whose type comes from its list row's Tag. The grid is marked changed
	''' because UpdateScaleTable saves the combo text as the table's X units.
	''' </summary>
	Private Sub CMB_ScaleTableUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ScaleTableUnits.SelectedIndexChanged

        Dim ScaleTableType As scaletableEnum
        Dim StrBuilder As New System.Text.StringBuilder

        ScaleTableType = CType(LVW_ScaleTables.SelectedItems(0).Tag, scaletableEnum)
        ' Change the units:

        With GRD_ScaleTable
            ' AppendLine puts the type on the first header line and the units in parentheses on
            ' the second.
            StrBuilder.AppendLine(CostDB.TableTypeText(ScaleTableType)).Append("(").Append(CMB_ScaleTableUnits.Text).Append(")")
            .TextMatrix(0, 1) = StrBuilder.ToString()
            .AutoSizeRow(0)
        End With

        ScaleTableGridChanged = True
    End Sub
	
	''' <summary>
	''' Prepares the form with no database open: tab frames hidden, the no-database panel shown, and
	''' flags set so that no save prompt appears. The viewer build hides New, Save and Save As.
	''' </summary>
	Private Sub EnergyCostForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If EXE_Mode Then
            On Error Resume Next
        End If

        SetFonts(Me)
        Call SetFormStyles(Me, 0)

        LBL_OptionalColor.BackColor = OptionalColor

        TAB_Specs.SelectedIndex = 0
        If ViewerVersion = True Then
            BTN_New.Visible = False
            BTN_Save.Visible = False
            BTN_SaveAs.Visible = False
        End If

        ' The scale table list columns must exist before any table can be listed.
        Call SetupGridsAndTables()

        ' Monetary units are loaded before any database exists, so New can select the preferred
        ' one.
        Call Load_Monetary_Units(CMB_MonetaryUnit)

        ' Unload global multiplier controls for now.
        LBL_Global.Visible = False
        GRD_GlobalMultipliers.Visible = False
        BTN_NoneGlobal.Visible = False

        Call SetFrameEnable(False)

        LBL_NoDBMessage.Visible = True
        PNL_NoDB.Visible = True
        CostDBLoaded = False
        CostDBSaved = True
        DataChangedFlag = False

        SizeGridGeneric(GRD_EnergyCosts, 10, 0, False, False)
        SizeGridGeneric(GRD_GlobalMultipliers, 10, 0, False, False)

    End Sub

    ''' <summary>
    ''' Shows or hides the three tab frames together; they stay hidden while no valid database is
    ''' open.
    ''' </summary>
    Private Sub SetFrameEnable(ByRef State As Boolean)
        _FRM_TabFolder_0.Visible = State
        _FRM_TabFolder_1.Visible = State
        _FRM_TabFolder_2.Visible = State
    End Sub

    ''' <summary>
    ''' A committed cell edit marks the database unsaved and refits the column widths.
    ''' </summary>
    Private Sub GRD_EnergyCosts_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EnergyCosts.AfterEdit

        RowOnFocus = 0
        ColOnFocus = 0

        ' Changed cell.
        With Me.GRD_EnergyCosts
            .AutoSizeCols(20)
        End With

        CostDBSaved = False

    End Sub

    ''' <summary>
    ''' Chooses the editor for the cell about to be edited. ComboList is emptied first so a list set
    ''' for an earlier cell does not carry over; an empty list leaves plain typing, as for the name,
    ''' cost and time columns. The header row and cells showing "NA" return before any list is set.
    ''' The scaling table list offers only time-type multiplier tables from CostDB.
    ''' </summary>
    Private Sub GRD_EnergyCosts_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EnergyCosts.BeforeEdit

        Dim StringData As String

        With Me.GRD_EnergyCosts
            ' Get comboboxes for certain columns.
            .ComboList = ""
            If eventArgs.Row = 0 Then
                ' Don't change topmost base rows.
                Exit Sub
            ElseIf .TextMatrix(eventArgs.Row, eventArgs.Col) = "NA" Then
                Exit Sub
            End If

            Select Case eventArgs.Col
                Case grdcolEnum.grdcolName, grdcolEnum.grdcolCostValue
                Case grdcolEnum.grdcolCostPerType
                    .ComboList = PerEnergyConst & "|" & PerTimeConst
                Case grdcolEnum.grdcolCostPerUnits
                    ' The units list depends on the row's Cost Per text; text matching neither
                    ' constant leaves no list.
                    StringData = .TextMatrix(eventArgs.Row, grdcolEnum.grdcolCostPerType)
                    Select Case StringData
                        Case PerEnergyConst
                            .ComboList = GetGridComboUnitString(29)
                        Case PerTimeConst
                            .ComboList = GetGridComboUnitString(24)
                    End Select
                Case grdcolEnum.grdcolStart, grdcolEnum.grdcolStop
                Case grdcolEnum.grdcolTimeUnits
                    .ComboList = GetGridComboUnitString(24)
                Case grdcolEnum.grdcolScaleTable
                    .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableTime, Optimization.tableUsageEnum.tableUsageMultiplier)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Commits a value picked from a drop-down straight into the cell. When Cost Per changes, the
    ''' units cell is reset to unit entry 29 for Energy or 24 for Time, so it matches the list
    ''' BeforeEdit will then offer. Picking the value already shown returns early and leaves the
    ''' saved state untouched.
    ''' </summary>
    Private Sub GRD_EnergyCosts_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EnergyCosts.ComboCloseUp
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Temp As String
        With Me.GRD_EnergyCosts
            If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then
                Exit Sub
            End If
            ' Save old value.
            Temp = .EditText
            .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText
            ' Cleanup from the editing value
            Select Case eventArgs.Col
                Case grdcolEnum.grdcolCostPerType
                    Select Case Temp
                        Case PerEnergyConst
                            .TextMatrix(eventArgs.Row, grdcolEnum.grdcolCostPerUnits) = COMPDATA.ParameterData.PreferredUnits(29)
                        Case PerTimeConst
                            .TextMatrix(eventArgs.Row, grdcolEnum.grdcolCostPerUnits) = COMPDATA.ParameterData.PreferredUnits(24)
                    End Select
            End Select
            GRD_EnergyCosts.AutoSizeCols(20)

        End With
        CostDBSaved = False
    End Sub

    ''' <summary>
    ''' Lays out GRD_ScaleTable for the table selected in the list, without data: three columns, row
    ''' numbers in column 0, type text over column 1, format text over column 2, and a units combo
    ''' loaded for the table type. With an empty list the grid and its units and edit controls are
    ''' hidden instead. A non-empty list needs a selected row, because the first selected item names
    ''' the table.
    ''' </summary>
    Private Sub SetupScaleTable()

        Dim C As Integer
        Dim ColWidth As Single = 80.0!
        Dim CounterRow As Integer
        Dim ScaleTableUsage As Optimization.tableUsageEnum
        Dim TableIndex As Integer
        Dim ScaleTableType As scaletableEnum

        ' Find the first selected row.
        If LVW_ScaleTables.Items.Count <> 0 Then
            With CostDB
                TableIndex = .GetScaleTableIndex("", LVW_ScaleTables.SelectedItems(0).Text)
                ScaleTableType = .GetScaleTableType(TableIndex)
                ScaleTableUsage = .GetScaleTableFormat(TableIndex)

            End With
        End If


        If LVW_ScaleTables.Items.Count = 0 Then
            With GRD_ScaleTable
                .Clear()
                .Visible = False
                Me.CMB_ScaleTableUnits.Visible = False
                Me.LBL_TableUnits.Visible = False
                Me.BTN_EditTableGrid.Visible = False
            End With
        Else
            With GRD_ScaleTable
                .Clear()
                .Visible = True
                Me.CMB_ScaleTableUnits.Visible = True
                Me.LBL_TableUnits.Visible = True
                Me.BTN_EditTableGrid.Visible = True
                ' Column 0 holds row numbers, column 1 X values and column 2 the first Y group;
                ' UpdateScaleTable reads the grid in this layout.
                .Cols = 3
                SetGridMaxRows(GRD_ScaleTable, 1)

                C = 0
                For CounterRow = 1 To .Rows - 1
                    .TextMatrix(CounterRow, C) = ToSTR(CounterRow)
                Next CounterRow

                C = 1
                .TextMatrix(0, C) = CostDB.TableTypeText(ScaleTableType)

                C = 2
                .TextMatrix(0, C) = CostDB.TableFormatText(ScaleTableUsage)
                ' Cost-type tables show the monetary unit under the format title.
                If ScaleTableUsage = Optimization.tableUsageEnum.tableUsageCost Then
                    .TextMatrix(0, C) = .TextMatrix(0, C) & vbNewLine & "(" & _
                                            CMB_MonetaryUnit.Text & ")"
                End If

                Select Case ScaleTableType
                    Case scaletableEnum.scaletableSize
                        Load_Diameter_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletablePower
                        Load_Power_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletableTime
                        Load_Time_Long_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletableCv
                        Load_Cv_Units(CMB_ScaleTableUnits)
                End Select

                .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                For C = 0 To .Cols - 1
                    .FixedAlignment(C) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop
                    If C > 0 Then
                        .ColAlignment(C) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
                    End If
                Next C
                ' Only the data columns 1 and 2 are auto-sized.
                .AutoSizeCols(1, 2, 35)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Any edit means the grid must be written back to CostDB before switching tables or saving.
    ''' </summary>
    Private Sub GRD_ScaleTable_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.AfterEdit

        ScaleTableGridChanged = True

    End Sub

    Private Sub GRD_ScaleTable_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.BeforeEdit

    End Sub

    ''' <summary>
    ''' Opens a database chosen from the registered energy cost databases. After the usual save
    ''' prompt, the form and CostDB are reset and the file's first line becomes the description. The
    ''' [GENERAL] section must give DatabaseType 5, the value the save handlers write; otherwise the
    ''' file is closed and the no-database panel shown. Association, monetary unit and notes follow,
    ''' then cost items and scale tables.
    ''' </summary>
    Private Sub BTN_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Open.Click

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim FileNum As Integer
        Dim InputString As String
        Dim Description As String
        Dim DoneOK As Boolean
        Dim NoValues As Boolean
        Dim Index As Integer
        Dim DBType As Integer
        Dim SectionCount As Integer
        Dim Result As Windows.Forms.DialogResult
        Dim DBLoadForm As DatabaseSelectionForm
        Dim TestString As String
        Dim InputRemainder As String

        ' Check if database is open first.
        If CostDBLoaded = True Then
            CloseFile()
            If CostDBSaved = False Then Exit Sub
            ' If closing saved file correctly, then variables were cleared.
        End If
        If CostDBSaved = False Then
            InputString = "The Cost database has been modified. Do you want to save it?"
            Result = ShowMessage(InputString, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If Result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf Result = Windows.Forms.DialogResult.Yes Then
                Call BTN_Save_Click(BTN_Save, New System.EventArgs)
                If CostDBSaved = False Then Exit Sub
            End If
        End If
        ' Reached when there was nothing to save or the user declined, so earlier edits are
        ' discarded.
        CostDBSaved = True

        ' Get form.
        DBLoadForm = New DatabaseSelectionForm
        With DBLoadForm
            .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost
            .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
            .LoadDBList()
            ' Turn on flag so that we won't have problems with double paints (possible restack).
            .DatabasesLoaded = True

            DBLoadForm.ShowDialog(Me)

            If DBLoadForm.DialogResult = Windows.Forms.DialogResult.OK Then
                CostDBFilename = .SelectedDBFilename
            Else
                Exit Sub
            End If
        End With

        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' Clear it out.
        Call ClearScaleTableInfo()
        Call SetupCostGrid()

        SetupGridsAndTables()

        ' Get ready to load data.
        CostDB = Nothing
        ' A new manager keeps nothing from the previous database mixed into the loaded one.
        CostDB = New CCostManager
        FileNum = FreeFile()

        LBL_CostFilename.Text = TrimFileName(CostDBFilename, 100)

        NoValues = False
        DBType = 5

        ' Start of Input Section
        FileOpen(FileNum, CostDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Description = LineInput(FileNum)
        ' Read Description
        TXT_Description.Text = Description.Trim()
        ' New passes True here while the loaders pass False; the description is the text the save
        ' handlers check with DBExists and store when registering.
        EnableTextBox(Me.TXT_Description, False, False, False)

        DoneOK = False

        InputString = "[GENERAL]"
        ' GetInputLine then looks up keys by name; a positive Index means the key was found.
        LoadHeadingData(FileNum, InputString, SectionCount, False, NoValues)
        If SectionCount > 0 Then
            InputString = "DatabaseType"
            GetInputLine(InputString, Index, TestString, InputRemainder)
            If Index > 0 Then
                If CInteger(TestString, False) = DBType Then DoneOK = True
            End If
        End If
        ' Decide if we have the right file...
        SetFrameEnable(DoneOK)
        If DoneOK = False Then
            InputString = "This is not a valid energy cost database."
            ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Cursor.Current = Windows.Forms.Cursors.Default
            FileClose(FileNum)

            LBL_NoDBMessage.Visible = True
            PNL_NoDB.Visible = True
            Exit Sub
        End If

        ' It was the right file, keep reading
        LBL_NoDBMessage.Visible = False
        PNL_NoDB.Visible = False

        InputString = "Association"
        GetInputLine(InputString, Index, TestString, InputRemainder)
        TXT_Association.Text = TestString
        InputString = "MonetaryUnits"
        GetInputLine(InputString, Index, TestString, InputRemainder)
        Result = CType(CInt(Change_ComboBox_ListIndex(CMB_MonetaryUnit, TestString, False, False, False)), Windows.Forms.DialogResult)
        InputString = "Notes"
        GetInputLine(InputString, Index, TestString, InputRemainder)
        TXT_Notes.Text = AddNotesCRLF(TestString, "", True)


        If ViewerVersion Then
            LBL_ReadOnly.Visible = True
        End If

        ' Costs are read before scale tables, the order the save handlers write them, and both
        ' reads use the same open FileNum.
        Call CostDB.ReadAllEnergyCosts(CostDBFilename, FileNum, False, NoValues)
        LoadEnergyCostGrid()

        ' Filling the grid goes through the add-row handler, so the loaded data is marked clean here.
        CostDBSaved = True

        Call CostDB.ReadAllScaleTables(CostDBFilename, FileNum, NoValues, 0)
        LoadScaleTables()

        ' Close the input file.
        FileClose(FileNum)

        ' Set LoadOK to True
        CostDBLoaded = True
        ' Marks the data as file-based, so saving skips the description uniqueness check.
        CostDBFromFile = True

        Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens any energy cost file picked through PromptForFileName instead of the registered
    ''' database list. After the name is chosen it follows the same reset, validation and reading
    ''' steps as BTN_Open_Click, so a change to the file format must be made in both handlers.
    ''' </summary>
    Private Sub BTN_OpenAny_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OpenAny.Click

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim FileNum As Integer
        Dim InputString As String
        Dim Description As String
        Dim DoneOK As Boolean
        Dim NoValues As Boolean
        Dim Index As Integer
        Dim DBType As Integer
        Dim SectionCount As Integer
        Dim Result As Windows.Forms.DialogResult
        Dim TestString As String
        Dim InputRemainder As String

        ' Check if database is open first.
        If CostDBLoaded = True Then
            CloseFile()
            If CostDBSaved = False Then Exit Sub
            ' If closing saved file correctly, then variables were cleared.
        End If
        If CostDBSaved = False Then
            InputString = "The Cost database has been modified. Do you want to save it?"
            Result = ShowMessage(InputString, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If Result = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf Result = Windows.Forms.DialogResult.Yes Then
                Call BTN_Save_Click(BTN_Save, New System.EventArgs)
                If CostDBSaved = False Then Exit Sub
            End If
        End If

        TestString = PromptForFileName(5)
        ' With no file name the form is left as it was; nothing has been reset yet.
        If EmptyString(TestString) = True Then Exit Sub
        CostDBFilename = TestString

        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' Clear it out.
        Call ClearScaleTableInfo()
        Call SetupCostGrid()

        SetupGridsAndTables()

        ' Get ready to load data.
        CostDB = Nothing
        CostDB = New CCostManager
        FileNum = FreeFile()

        LBL_CostFilename.Text = TrimFileName(CostDBFilename, 100)

        NoValues = False
        DBType = 5

        ' Start of Input Section
        FileOpen(FileNum, CostDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Description = LineInput(FileNum)
        ' Read Description
        TXT_Description.Text = Description.Trim()
        EnableTextBox(Me.TXT_Description, False, False, False)

        DoneOK = False

        InputString = "[GENERAL]"
        LoadHeadingData(FileNum, InputString, SectionCount, False, NoValues)
        If SectionCount > 0 Then
            InputString = "DatabaseType"
            GetInputLine(InputString, Index, TestString, InputRemainder)
            If Index > 0 Then
                If CInteger(TestString, False) = DBType Then DoneOK = True
            End If
        End If
        ' Decide if we have the right file...
        SetFrameEnable(DoneOK)
        If DoneOK = False Then
            InputString = "This is not a valid energy cost database."
            ShowMessage(InputString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Cursor.Current = Windows.Forms.Cursors.Default
            FileClose(FileNum)

            LBL_NoDBMessage.Visible = True
            PNL_NoDB.Visible = True
            Exit Sub
        End If

        ' It was the right file, keep reading
        LBL_NoDBMessage.Visible = False
        PNL_NoDB.Visible = False

        InputString = "Association"
        GetInputLine(InputString, Index, TestString, InputRemainder)
        TXT_Association.Text = TestString
        InputString = "MonetaryUnits"
        GetInputLine(InputString, Index, TestString, InputRemainder)
        Result = CType(CInt(Change_ComboBox_ListIndex(CMB_MonetaryUnit, TestString, False, False, False)), Windows.Forms.DialogResult)
        InputString = "Notes"
        GetInputLine(InputString, Index, TestString, InputRemainder)
        TXT_Notes.Text = AddNotesCRLF(TestString, "", True)

        If ViewerVersion Then
            LBL_ReadOnly.Visible = True
        End If

        Call CostDB.ReadAllEnergyCosts(CostDBFilename, FileNum, False, NoValues)
        LoadEnergyCostGrid()
        ' Rows added while loading marked the data unsaved; this resets it.
        CostDBSaved = True

        Call CostDB.ReadAllScaleTables(CostDBFilename, FileNum, NoValues, 0)
        LoadScaleTables()


        ' Close the input file.
        FileClose(FileNum)

        ' Set LoadOK to True
        CostDBLoaded = True
        CostDBFromFile = True

        Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Validates and writes the database to CostDBFilename, asking for a file name only when
    ''' EmptyString reports none. Steps: DataOK, an optional ClearOutputWindows check, then a
    ''' non-empty description that must be unused when the database is not from a file.
    ''' TransferEnergyCosts and any pending table write-back follow, then the text file. Any failure
    ''' returns with CostDBSaved unchanged, which CloseFile and the new and open handlers read as a
    ''' failed save.
    ''' </summary>
    Private Sub BTN_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Save.Click

        Dim SaveNumberOK As Boolean
        Dim Comment As String
        Dim FileNum As Integer
        Dim TempString As String
        Dim Result As Windows.Forms.DialogResult
        Dim msgbtn As Windows.Forms.DialogResult
        Dim sb As System.Text.StringBuilder
        Dim ErrorText As System.Text.StringBuilder
        Dim tempAddList() As String
        Dim tempAddData() As String
        Dim tempAddType() As CDatabaseObject.dbcategoryEnum
        Dim tempAddCustomType() As String
        Dim tempAddMetaString() As String
        Dim NumFiles As Integer

        ' A False result has already shown its message, so nothing more is done.
        If DataOK() = False Then

        Else

            ' Saving stops when ClearOutputWindows sets SaveNumberOK to True.
            If DataChangedFlag = False Then
                ClearOutputWindows(False, True, True, SaveNumberOK, False)
                If SaveNumberOK = True Then Exit Sub
            End If

            With TXT_Description
                TempString = Clean_String(.Text)
                If String.IsNullOrEmpty(TempString) Then
                    TAB_Specs.SelectedIndex = 0
                    ShowMessage("Please enter a description for the database.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If .Visible = True And .Enabled = True Then .Focus()
                    Exit Sub
                ElseIf CostDBFromFile = False AndAlso DBExists(TempString) <> 0 Then
                    TAB_Specs.SelectedIndex = 0
                    ShowMessage("The description entered for this database is already being used for another database. Please enter a new description.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If .Visible = True And .Enabled = True Then .Focus()
                    Exit Sub
                Else
                    ' OK. We have a viable name.
                End If
            End With

            ' Get the filename to save the file under:
            If EmptyString(CostDBFilename) = True Then
                ' Get the filename to open.
                Result = DisplaySaveFileDialog("Save Energy Cost Database As", "Database (*.ecd)|*.ecd|All Files (*.*)|*.*", ".ecd", "*.ecd", Me, Nothing, True)

                ' Err.Number is read after the dialog to catch an error raised while showing it.
                If Result = Windows.Forms.DialogResult.Cancel Then
                    ' Exit the routine, saving has been canceled.
                    Exit Sub
                ElseIf Err.Number <> 0 Then
                    ' A trappable error occurred. Exit with an error message.
                    ErrorText = New System.Text.StringBuilder
                    ErrorText.AppendLine("The following error occurred while creating database:")
                    ErrorText.AppendLine()
                    ErrorText.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
                    Call ShowMessage(ErrorText.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                Else
                    CostDBFilename = FORMMDI.CMDialogSave.FileName
                End If
            End If

            TransferEnergyCosts(CostDBFilename, TempString)

            If ScaleTableGridChanged Then
                UpdateScaleTable()
            End If

            ' Save the file.
            FileNum = FreeFile()
            ' OpenMode.Output replaces any existing file content.
            FileOpen(FileNum, CostDBFilename, OpenMode.Output)

            ' Print Input Section first.
            PrintLine(FileNum, TempString)
            ' Layout read back by the open handlers: description line, blank line, then [GENERAL]
            ' with DatabaseType=5, which loading checks, followed by Association, MonetaryUnits
            ' and Notes with line breaks removed, then the cost items and the scale tables.
            PrintLine(FileNum, "")
            PrintLine(FileNum, "[GENERAL]")
            PrintLine(FileNum, "DatabaseType=" & ToSTR(5))
            PrintLine(FileNum, "CostType=" & ToSTR(10))
            PrintLine(FileNum, "Association=" & TXT_Association.Text)
            PrintLine(FileNum, "MonetaryUnits=" & CMB_MonetaryUnit.Text)
            PrintLine(FileNum, "Notes=" & RemoveNotesCRLF(TXT_Notes.Text, "", True))


            ' Each section is written only when CostDB holds items or tables.
            If CostDB.NumberOfCostItems > 0 Then
                CostDB.PrintAllCosts(FileNum)
            End If
            If CostDB.NumberOfScaleTables > 0 Then
                ' Save the table.
                CostDB.PrintAllScaleTables(FileNum)
            End If

            ' The full path is shown here, while the open handlers show a shortened form from
            ' TrimFileName.
            LBL_CostFilename.Text = CostDBFilename

            ' Close the database to allow reloading.
            FileClose(FileNum)

            ' Set flags.
            CostDBSaved = True
            ' When this DBExists test passes, the user is offered registration of the file; the
            ' choice does not affect what was written.
            If (Not DBExists(TempString)) <> 0 Then
                Comment = "Do you want to make this energy cost database available and connected? (This can also be done using the Database Manager)"
                msgbtn = ShowMessage(Comment, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If msgbtn = Windows.Forms.DialogResult.Yes Then
                    NumFiles = 1
                    ' ReDim x(1) gives indices 0 and 1; the single entry is stored at index 1,
                    ' matching NumFiles.
                    ReDim tempAddList(NumFiles)
                    ReDim tempAddData(NumFiles)
                    ReDim tempAddType(NumFiles)
                    ReDim tempAddCustomType(NumFiles)
                    ReDim tempAddMetaString(NumFiles)
                    tempAddList(NumFiles) = CostDBFilename
                    tempAddData(NumFiles) = TempString
                    tempAddType(NumFiles) = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost
                    AddFilesToDatabaseLib(NumFiles, tempAddList, tempAddData, tempAddType, tempAddCustomType, tempAddMetaString)
                    NumDatabases = NumDatabases + 1
                    ' DatabaseObj grows by one, and the new entry is filled from a comma-separated
                    ' information line that includes the description and the file path.
                    ReDim Preserve DatabaseObj(NumDatabases)
                    DatabaseObj(NumDatabases) = New CDatabaseObject
                    ' Build the database information line.
                    sb = New System.Text.StringBuilder
                    sb.Append("2").Append(",").Append(ToSTR(15)).Append(",").Append(ToSTR(1)).Append(",").Append(ToSTR(14)).Append(",").Append(ToSTR(1))
                    sb.Append(",").Append(TempString).Append(",").Append(ToSTR(5)).Append(",").Append(ToSTR(4)).Append(",").Append(",").Append(CostDBFilename)
                    DatabaseObj(NumDatabases).ParseDBInfo(sb.ToString(), CostDBFilename)
                End If
            End If

            ' No need to recalculate
            DataChangedFlag = True

        End If

    End Sub

    ''' <summary>
    ''' Same as BTN_Save_Click except that it always asks for a file name and writes pending scale
    ''' table edits before checking the description. A change to the file layout or registration
    ''' steps must be made in both handlers.
    ''' </summary>
    Private Sub BTN_SaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveAs.Click
        Dim SaveNumberOK As Boolean
        Dim Comment As String
        Dim FileNum As Integer
        Dim TempString As String
        Dim Result As Windows.Forms.DialogResult
        Dim msgbtn As Windows.Forms.DialogResult
        Dim sb As System.Text.StringBuilder
        Dim ErrorText As System.Text.StringBuilder
        Dim tempAddList() As String
        Dim tempAddData() As String
        Dim tempAddType() As CDatabaseObject.dbcategoryEnum
        Dim tempAddCustomType() As String
        Dim tempAddMetaString() As String
        Dim NumFiles As Integer

        If DataOK() = False Then

        Else

            If DataChangedFlag = False Then
                ClearOutputWindows(False, True, True, SaveNumberOK, False)
                If SaveNumberOK = True Then Exit Sub
            End If

            ' When this write-back succeeds it clears the flag, so the later check after
            ' TransferEnergyCosts finds nothing left to write.
            If ScaleTableGridChanged Then
                UpdateScaleTable()
            End If

            ' Get the filename to save the file under:
            With TXT_Description
                TempString = Clean_String(.Text)
                If String.IsNullOrEmpty(TempString) Then
                    TAB_Specs.SelectedIndex = 0
                    ShowMessage("Please enter a description for the database.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If .Visible = True And .Enabled = True Then .Focus()
                    Exit Sub
                ElseIf CostDBFromFile = False AndAlso DBExists(TempString) <> 0 Then
                    TAB_Specs.SelectedIndex = 0
                    ShowMessage("The description entered for this database is already being used for another database. Please enter a new description.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    If .Visible = True And .Enabled = True Then .Focus()
                    Exit Sub
                Else
                    ' OK. We have a viable name.
                End If
            End With

            ' The dialog is shown every time, so the database can go to a new file even when one
            ' is already set.
            Result = DisplaySaveFileDialog("Save Energy Cost Database As", "Database (*.ecd)|*.ecd|All Files (*.*)|*.*", ".ecd", "*.ecd", Me, Nothing, True)

            If Result = Windows.Forms.DialogResult.Cancel Then
                ' Exit the routine, saving has been canceled.
                Exit Sub
            ElseIf Err.Number <> 0 Then
                ' A trappable error occurred. Exit with an error message.
                ErrorText = New System.Text.StringBuilder
                ErrorText.AppendLine("The following error occurred while creating database:")
                ErrorText.AppendLine()
                ErrorText.Append(" "c, 6).AppendLine(CMDialogErrorCheck(Err.Number))
                Call ShowMessage(ErrorText.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            Else
                CostDBFilename = FORMMDI.CMDialogSave.FileName
            End If

            TransferEnergyCosts(CostDBFilename, TempString)

            If ScaleTableGridChanged Then
                UpdateScaleTable()
            End If

            ' Save the file.
            FileNum = FreeFile()
            FileOpen(FileNum, CostDBFilename, OpenMode.Output)

            ' Print Input Section first.
            PrintLine(FileNum, TempString)
            PrintLine(FileNum, "")
            PrintLine(FileNum, "[GENERAL]")
            PrintLine(FileNum, "DatabaseType=" & ToSTR(5))
            PrintLine(FileNum, "CostType=" & ToSTR(10))
            PrintLine(FileNum, "Association=" & TXT_Association.Text)
            PrintLine(FileNum, "MonetaryUnits=" & CMB_MonetaryUnit.Text)
            PrintLine(FileNum, "Notes=" & RemoveNotesCRLF(TXT_Notes.Text, "", True))


            If CostDB.NumberOfCostItems > 0 Then
                CostDB.PrintAllCosts(FileNum)
            End If
            If CostDB.NumberOfScaleTables > 0 Then
                ' Save the table.
                CostDB.PrintAllScaleTables(FileNum)
            End If

            LBL_CostFilename.Text = CostDBFilename

            ' Close the database to allow reloading.
            FileClose(FileNum)

            ' Set flags.
            CostDBSaved = True
            If (Not DBExists(TempString)) <> 0 Then
                Comment = "Do you want to make this energy cost database available and connected? (This can also be done using the Database Manager)"
                msgbtn = ShowMessage(Comment, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If msgbtn = Windows.Forms.DialogResult.Yes Then
                    NumFiles = 1
                    ReDim tempAddList(NumFiles)
                    ReDim tempAddData(NumFiles)
                    ReDim tempAddType(NumFiles)
                    ReDim tempAddCustomType(NumFiles)
                    ReDim tempAddMetaString(NumFiles)
                    tempAddList(NumFiles) = CostDBFilename
                    tempAddData(NumFiles) = TempString
                    tempAddType(NumFiles) = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost
                    AddFilesToDatabaseLib(NumFiles, tempAddList, tempAddData, tempAddType, tempAddCustomType, tempAddMetaString)
                    NumDatabases = NumDatabases + 1
                    ReDim Preserve DatabaseObj(NumDatabases)
                    DatabaseObj(NumDatabases) = New CDatabaseObject
                    ' Build the database information line.
                    sb = New System.Text.StringBuilder
                    sb.Append("2").Append(",").Append(ToSTR(15)).Append(",").Append(ToSTR(1)).Append(",").Append(ToSTR(14)).Append(",").Append(ToSTR(1))
                    sb.Append(",").Append(TempString).Append(",").Append(ToSTR(5)).Append(",").Append(ToSTR(4)).Append(",").Append(",").Append(CostDBFilename)
                    DatabaseObj(NumDatabases).ParseDBInfo(sb.ToString(), CostDBFilename)
                End If
            End If

            ' No need to recalculate
            DataChangedFlag = True

        End If
    End Sub

    ''' <summary>
    ''' Switches the grid to the clicked table. Edits to the table still in the grid are written
    ''' back first, while ActiveScaleTable still points at it. The grid is then laid out for the new
    ''' selection, filled from CostDB, and the units combo is set to the table's X units. A selected
    ''' item is needed.
    ''' </summary>
    Private Sub LVW_ScaleTables_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LVW_ScaleTables.Click

        If EXE_Mode Then
            On Error Resume Next
        End If

        If ScaleTableGridChanged Then
            UpdateScaleTable()
        End If

        SetupScaleTable()
        Dim I As Integer
        Dim TableName As String

        TableName = LVW_ScaleTables.SelectedItems(0).Text.Trim()
        ActiveScaleTable = CostDB.GetScaleTableIndex("", TableName)

        ' A name CostDB does not know leaves the empty layout from SetupScaleTable in place.
        If ActiveScaleTable = 0 Then Exit Sub

        CostDB.FillScaleTableGrid(GRD_ScaleTable, ActiveScaleTable)

        GRD_ScaleTable.Select(1, 1)

        ' Set the output units combo box to have the correct units.
        I = CInt(Change_ComboBox_ListIndex(CMB_ScaleTableUnits, CostDB.ScaleTableData(ActiveScaleTable).XUnits, False, False, False))
        ' Cleared last, so a change event raised by setting the units combo above does not count
        ' as an edit.
        ScaleTableGridChanged = False


    End Sub

    ''' <summary>
    ''' Toggles the list between ascending and descending order on each header click.
    ''' </summary>
    Private Sub LVW_ScaleTables_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles LVW_ScaleTables.ColumnClick
        If LVW_ScaleTables.Sorting = System.Windows.Forms.SortOrder.Ascending Then
            LVW_ScaleTables.Sorting = System.Windows.Forms.SortOrder.Descending
        Else
            LVW_ScaleTables.Sorting = System.Windows.Forms.SortOrder.Ascending
        End If
    End Sub

    ''' <summary>
    ''' Right-click opens the edit menu at the pointer, and cancelling the event stops the grid's
    ''' own mouse-down handling for that click.
    ''' </summary>
    Private Sub GRD_ScaleTable_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ScaleTable.BeforeMouseDown
        If e.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' While a cell is being edited, the editor's right-click menu is the same edit menu as the
    ''' grid's.
    ''' </summary>
    Private Sub GRD_ScaleTable_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.SetupEditor
        GRD_ScaleTable.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub LBL_MonetaryUnit_Click(sender As Object, e As EventArgs) Handles LBL_MonetaryUnit.Click

    End Sub

    ''' <summary>
    ''' Scrolls five rows per wheel event: a positive Delta moves up while TopRow is at least 1, a
    ''' negative one moves down while the last row is not yet visible.
    ''' </summary>
    Private Sub GRD_EnergyCosts_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_EnergyCosts.MouseWheel
        With GRD_EnergyCosts
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub


    ''' <summary>
    ''' Same five-row wheel scrolling as the cost grid.
    ''' </summary>
    Private Sub GRD_GlobalMultipliers_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_GlobalMultipliers.MouseWheel
        With GRD_GlobalMultipliers
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same five-row wheel scrolling as the cost grid.
    ''' </summary>
    Private Sub GRD_ScaleTable_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_ScaleTable.MouseWheel
        With GRD_ScaleTable
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub
End Class
