' Keeps the in-memory cost database: cost groups keyed by a comma-separated reference name, the
' cost items inside them, named scale tables and per-database global multipliers. The Read
' routines parse one file section per cost kind and pass each record to an Add function, which
' finds or creates the group, appends a CCostItem to the flat item list and registers it with the
' group. PrintAllCosts and PrintAllScaleTables write those sections back in the field order the
' readers parse. All lists are 1-based arrays bounded by their count fields, so any add or remove
' must grow, shift or shrink them together.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports System.Text
Friend Class CCostManager
    ''' <summary>
    ''' Count of live cost groups. Slots 1 to this count of mvarCostGroup are in use and slot 0 is
    ''' never filled. Loops and range checks use this count rather than the array length, because
    ''' RemoveCost can leave the array longer than the count.
    ''' </summary>
    Private mvarNumberOfCostGroups As Integer
    ''' <summary>
    ''' Groups in list and file order. Junction, fitting loss and energy groups are appended at the
    ''' end. Pipe material groups are inserted at a slot chosen from their material, size and type
    ''' indexes, which moves later groups up one slot.
    ''' </summary>
    Private mvarCostGroup() As CCostGroup
    ''' <summary>
    ''' Count of entries in mvarCostItem. Items from every group, plus KBase items that belong to no
    ''' group, share this one flat list, and each item stores its own slot number in Index.
    ''' </summary>
    Private mvarNumberOfCostItems As Integer
    ''' <summary>
    ''' Flat item list indexed from 1. A group reaches its items by flat index, which is why
    ''' RemoveCost renumbers Index after closing a gap.
    ''' </summary>
    Private mvarCostItem() As CCostItem

    ''' <summary>
    ''' Filled by SetupAvailableCosts through AddAvailableCost, one composed cost ID per slot from 1
    ''' to NumAvailableCosts; slot 0 is unused.
    ''' </summary>
    Private AvailableCosts() As Integer 'ALL Available costs!
    Private NumAvailableCosts As Integer

    ''' <summary>
    ''' Number of scale tables. The seven arrays below, from file name to the Cv flag, are parallel:
    ''' entry i of each describes table i. AddUpdateScaleTable grows all seven together, one slot at
    ''' a time.
    ''' </summary>
    Private mvarNumberOfScaleTables As Integer
    ''' <summary>
    ''' A table is identified by this file name together with its name. GetScaleTableIndex matches
    ''' on both unless it is given an empty file name.
    ''' </summary>
    Private mvarScaleTableDBFileName() As String
    Private mvarScaleTableName() As String
    ''' <summary>
    ''' Table type (size, time, power or Cv). It decides which combo lists show the table and
    ''' whether a discrete flag can be read for it.
    ''' </summary>
    Private mvarScaleTableType() As scaletableEnum
    ''' <summary>
    ''' Usage format. AddUpdateScaleTable stores Multiplier in place of None.
    ''' </summary>
    Private mvarScaleTableFormat() As tableUsageEnum
    ''' <summary>
    ''' Data of each table, filled by AddUpdateScaleTable and shown by FillScaleTableGrid one data
    ''' point per row.
    ''' </summary>
    Private mvarScaleTableData() As CRawDataSet

    ''' <summary>
    ''' Per-table flag, read and written through GetScaleTableFlag only when the table's type is
    ''' power. In the file it is the first of the two optional trailing values on a table line.
    ''' </summary>
    Private mvarPumpPowerScaleTableDescrete() As Integer
    ''' <summary>
    ''' Per-table flag, reachable through GetScaleTableFlag only when the table's type is Cv. In the
    ''' file it is the second optional trailing value.
    ''' </summary>
    Private mvarValveCVScaleTableDescrete() As Integer

    ''' <summary>
    ''' Number of databases whose multipliers were read. Each ReadDBGlobalMultipliers call that
    ''' finds a [GENERAL] block adds one, even for a file name already present.
    ''' </summary>
    Private mvarNumGlobalMultiplierDBs As Integer
    ''' <summary>
    ''' File name for each multiplier column, searched by GetGlobalMultiplierIndex.
    ''' </summary>
    Private mvarGlobalMultiplierDBFileName() As String
    ''' <summary>
    ''' Indexed by (multiplier number 1 to 10, database slot). The database slot is the last
    ''' dimension because ReDim Preserve can only resize the last dimension of a multi-dimensional
    ''' array.
    ''' </summary>
    Private mvarGlobalMultiplier(,) As Single

    ''' <summary>
    ''' Row of each property in the cost grid filled by LoadCostGrid, which gives each cost item of
    ''' a group its own column. Row 0 is the fixed header row that holds the "Cost #" titles.
    ''' </summary>
    Private Enum grdRowEnum
        grdRowFixed = 0
        grdRowDescription = 1
        grdRowCostType = 2
        grdRowCostMaterial = 3
        grdRowCostMaterialSize = 4
        grdRowCostMaterialType = 5
        grdRowCostTableUsage = 6
        grdRowCost = 7
        grdRowPer = 8
        grdRowPerUnits = 9
        grdRowPerUnits2 = 10
        grdRowMultiplier = 11
        grdRowSizeTable = 12
        grdRowTimeTable = 13

        ''' <summary>
        ''' Alias for the last data row, so the grid needs grdRowMax + 1 rows including the header.
        ''' </summary>
        grdRowMax = grdRowTimeTable
    End Enum

    '=======================================================================================
    '= Does a cost exist for the object with this RefersToName (in the given DB source)  =
    '=======================================================================================
    Friend Function DoesCostForObjectExist(ByRef RefersToName As String, Optional ByRef DBSourceName As String = "%ALL%", Optional ByVal LocalObjType As objtypesEnum = objtypesEnum.objtypeBoth) As Boolean
        ' In EXE_Mode, On Error Resume Next turns any run-time error into a jump to the next
        ' statement, so a failed call leaves its outputs at their previous values. Outside that
        ' mode, errors reach the caller. Most routines here start with the same switch.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim GroupIndex As Integer

        ' False is the result for every path that finds no group, including an empty name.
        DoesCostForObjectExist = False
        ' Lookup by the full reference name. When LocalObjType is pipe, FindCostGroupIndex can
        ' also match a group whose third field differs but passes MSTMatch.
        GroupIndex = FindCostGroupIndex(RefersToName, LocalObjType)
        ' No group with that reference means no cost, whatever DBSourceName names.
        If GroupIndex = 0 Then
            Exit Function
        End If

        ' The group's own check receives True only for pipe lookups and False for junction or both
        ' lookups. DBSourceName, "%ALL%" by default, is passed through unchanged.
        If LocalObjType = objtypesEnum.objtypePipe Then
            DoesCostForObjectExist = mvarCostGroup(GroupIndex).DoesCostForObjectExist(RefersToName, DBSourceName, True)
        Else
            DoesCostForObjectExist = mvarCostGroup(GroupIndex).DoesCostForObjectExist(RefersToName, DBSourceName, False)
        End If

    End Function

    '=======================================================================================
    '= Is this scale table used by any cost item (as a size or a time table)             =
    '=======================================================================================
    Friend Function TableIsUsed(ByRef TableName As String) As Boolean
        Dim CostItemIndex As Integer
        Dim IsUsed As Boolean = False

        ' Every item in the flat list is checked, in any group or none, including KBase items. The
        ' match is on table name only, so a name shared by tables of two databases counts as used
        ' if either is referenced. The loop stops at the first hit in either the size or the time
        ' field.
        For CostItemIndex = 1 To mvarNumberOfCostItems
            If mvarCostItem(CostItemIndex).SizeScaleTable = TableName Then
                IsUsed = True
                Exit For
            End If
            If mvarCostItem(CostItemIndex).TimeScaleTable = TableName Then
                IsUsed = True
                Exit For
            End If
        Next CostItemIndex

        Return IsUsed
    End Function

    ''' <summary>
    ''' Default property with two arguments over the discrete flags. A flag is read or written only
    ''' when the table at ScaleTableIndex has the requested type and that type is power or Cv. Every
    ''' other case reads 0 and ignores a write. For example, table 3 stored as power, asked for its
    ''' Cv flag, returns 0 and not its power flag.
    ''' </summary>
    Default Friend Property GetScaleTableFlag(ByVal ScaleTableIndex As Integer, ByVal TableType As scaletableEnum) As Integer
        Get
            Dim Flag As Integer

            ' VB's Or evaluates both comparisons. That costs nothing here because neither side
            ' touches an array, and the later branches run only with an index inside 1 to the
            ' table count.
            If ScaleTableIndex <= 0 Or ScaleTableIndex > mvarNumberOfScaleTables Then
                Flag = 0
            ElseIf mvarScaleTableType(ScaleTableIndex) = TableType And TableType = scaletableEnum.scaletablePower Then
                Flag = mvarPumpPowerScaleTableDescrete(ScaleTableIndex)
            ElseIf mvarScaleTableType(ScaleTableIndex) = TableType And TableType = scaletableEnum.scaletableCv Then
                Flag = mvarValveCVScaleTableDescrete(ScaleTableIndex)
            Else
                Flag = 0
            End If

            Return Flag
        End Get
        Set(ByVal Value As Integer)
            If ScaleTableIndex <= 0 Or ScaleTableIndex > mvarNumberOfScaleTables Then
                'Index out of range - nothing to set
            ElseIf mvarScaleTableType(ScaleTableIndex) = TableType And TableType = scaletableEnum.scaletablePower Then
                mvarPumpPowerScaleTableDescrete(ScaleTableIndex) = Value
            ElseIf mvarScaleTableType(ScaleTableIndex) = TableType And TableType = scaletableEnum.scaletableCv Then
                mvarValveCVScaleTableDescrete(ScaleTableIndex) = Value
            End If
        End Set
    End Property

    '=======================================================================================
    '= Convert the table data of KBase costs into scale tables                           =
    '=======================================================================================
    Friend Sub ConvertKBaseToScaleTables(ByRef CostDBFilename As String, ByRef FileNum As Integer)
        ' Slots 1 and 2 carry the power and Cv flags in the order AddUpdateScaleTable reads them.
        ' Both are zeroed for each converted table.
        Dim DescreteFlag(2) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim CostItemIndex As Integer
        Dim TempScaleTableData As CRawDataSet
        Dim TempScaleTableFormat As tableUsageEnum
        Dim ScaleTableName As String
        Dim TempScaleTableType As scaletableEnum
        Dim NewScaleTableIndex As Integer

        For CostItemIndex = 1 To mvarNumberOfCostItems
            With mvarCostItem(CostItemIndex)
                ' Only KBase items with a table become scale tables. The KBase readers set
                ' TableUsage 2 for table costs and 0 for single values, so single values are
                ' skipped.
                If .IsKBaseCost And Not (.TableUsage = 0) Then
                    ' The name is the first comma field of the reference name, then " - ", then
                    ' the cost type name. For a reference "Valve,Table,A" the name starts "Valve -
                    ' ". The item's SizeScaleTable is set to the same text so the item resolves to
                    ' the new table.
                    ScaleTableName = GetFieldFromReference(1, .RefersToName, sepTypeEnum.SepTypeComma)
                    ScaleTableName = ScaleTableName & " - " & GetObjectiveCostTypeNameFromID(.CostID, False)
                    .SizeScaleTable = ScaleTableName

                    ' Junction type 17 makes a power table and any other value makes a size table.
                    ' Pipe KBase items are read with JctType 0, so they always become size tables.
                    If .JctType = 17 Then
                        TempScaleTableType = scaletableEnum.scaletablePower
                    Else
                        TempScaleTableType = scaletableEnum.scaletableSize
                    End If
                    ' Converted tables always have the Cost format, so AddUpdateScaleTable's
                    ' None-to-Multiplier change never applies here.
                    TempScaleTableFormat = tableUsageEnum.tableUsageCost
                    TempScaleTableData = .KBaseCost

                    DescreteFlag(1) = 0
                    DescreteFlag(2) = 0
                    ' AddUpdateScaleTable keys on file name plus table name, so a second run for
                    ' the same file updates the same tables instead of adding copies. Two items
                    ' whose first field and cost type agree share one table, and the later item's
                    ' data is the one kept.
                    NewScaleTableIndex = AddUpdateScaleTable(CostDBFilename, ScaleTableName, TempScaleTableType, TempScaleTableFormat, TempScaleTableData, DescreteFlag)
                End If
            End With
        Next CostItemIndex

        TempScaleTableData = Nothing

    End Sub

    ''' <summary>
    ''' Maps a multiplier number to its [GENERAL] key (GetDisplayString False) or its on-screen
    ''' label (True). Numbers 1 to 6 and 8 to 10 have names. Number 7 and anything outside 1 to 10
    ''' return Nothing, and ReadDBGlobalMultipliers still passes that to GetInputLine when it loops
    ''' over all ten.
    ''' </summary>
    Friend Function GetGlobalMultiplierHeader(ByRef Index As Integer, Optional ByRef GetDisplayString As Boolean = False) As String
        Dim HeaderString As String = Nothing

        ' Keys and labels use the same numbering, so one index serves both reading the file and
        ' titling a display.
        If Not GetDisplayString Then
            Select Case Index
                Case 1
                    HeaderString = "PipeMaterialMultiplier"
                Case 2
                    HeaderString = "PipeInstallationMultiplier"
                Case 3
                    HeaderString = "PipeMaintenanceMultiplier"
                Case 4
                    HeaderString = "JctMaterialMultiplier"
                Case 5
                    HeaderString = "JctInstallationMultiplier"
                Case 6
                    HeaderString = "JctMaintenanceMultiplier"
                Case 8
                    HeaderString = "AddLossMaterialMultiplier"
                Case 9
                    HeaderString = "AddLossInstallationMultiplier"
                Case 10
                    HeaderString = "AddLossMaintenanceMultiplier"
            End Select
        Else
            Select Case Index
                Case 1
                    HeaderString = "Pipe Material Multiplier"
                Case 2
                    HeaderString = "Pipe Installation Multiplier"
                Case 3
                    HeaderString = "Pipe Maintenance Multiplier"
                Case 4
                    HeaderString = "Jct Material Multiplier"
                Case 5
                    HeaderString = "Jct Installation Multiplier"
                Case 6
                    HeaderString = "Jct Maintenance Multiplier"
                Case 8
                    HeaderString = "Fitting Loss Material Multiplier"
                Case 9
                    HeaderString = "Fitting Loss Installation Multiplier"
                Case 10
                    HeaderString = "Fitting Loss Maintenance Multiplier"
            End Select
        End If

        Return HeaderString
    End Function

    '=======================================================================================
    '= Add a new scale table (or update the values of an existing one)                   =
    '=======================================================================================
    Friend Function AddUpdateScaleTable(ByRef TableDBFileName As String, ByRef TableName As String, ByRef TableType As scaletableEnum, ByRef TableFormat As tableUsageEnum, ByRef NewRawDataObj As CRawDataSet, ByRef DescreteTableFlag() As Integer) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' A table with the same file and name reuses its slot. A result of 0 means a new table:
        ' all seven parallel arrays grow by one and the new last slot is used. For example, with 4
        ' tables and no match the arrays are grown to upper bound 5 and 5 is returned.
        AddUpdateScaleTable = GetScaleTableIndex(TableDBFileName, TableName)
        If AddUpdateScaleTable = 0 Then
            mvarNumberOfScaleTables = mvarNumberOfScaleTables + 1
            ReDim Preserve mvarScaleTableDBFileName(mvarNumberOfScaleTables)
            ReDim Preserve mvarScaleTableName(mvarNumberOfScaleTables)
            ReDim Preserve mvarScaleTableType(mvarNumberOfScaleTables)
            ReDim Preserve mvarScaleTableFormat(mvarNumberOfScaleTables)
            ReDim Preserve mvarScaleTableData(mvarNumberOfScaleTables)
            ReDim Preserve mvarPumpPowerScaleTableDescrete(mvarNumberOfScaleTables)
            ReDim Preserve mvarValveCVScaleTableDescrete(mvarNumberOfScaleTables)
            AddUpdateScaleTable = mvarNumberOfScaleTables
        End If

        mvarScaleTableDBFileName(AddUpdateScaleTable) = TableDBFileName
        mvarScaleTableName(AddUpdateScaleTable) = TableName
        mvarScaleTableType(AddUpdateScaleTable) = TableType
        'A table without a format is used as a multiplier
        If TableFormat = tableUsageEnum.tableUsageNone Then
            ' TableFormat is passed ByRef, so this change also updates the caller's variable when
            ' a variable was passed.
            TableFormat = tableUsageEnum.tableUsageMultiplier
        End If
        mvarScaleTableFormat(AddUpdateScaleTable) = TableFormat
        ' On an update, type, format, data and both flags are all replaced, never merged with the
        ' old entry.
        mvarScaleTableData(AddUpdateScaleTable) = NewRawDataObj
        ' DescreteTableFlag must have indexes 1 and 2. Element 1 goes to the power flags and
        ' element 2 to the Cv flags whatever the table's type, and GetScaleTableFlag later exposes
        ' only the one that matches the type.
        mvarPumpPowerScaleTableDescrete(AddUpdateScaleTable) = DescreteTableFlag(1)
        mvarValveCVScaleTableDescrete(AddUpdateScaleTable) = DescreteTableFlag(2)

    End Function

    '=======================================================================================
    '= Returns the list of tables of this type and format, separated by "|"              =
    '=======================================================================================
    Friend Function ListTablesInCombo(ByRef TableType As scaletableEnum, ByRef TableFormat As tableUsageEnum) As String
        Dim ScaleTableIndex As Integer
        Dim Separator As String = "|"
        Dim TableList As String = "(None)"

        ' The result always begins with "(None)". Each table with both this type and this exact
        ' format is appended after a "|" in storage order. With tables A (size, cost), B (size,
        ' multiplier) and C (size, cost), asking for size and cost gives "(None)|A|C".
        ' FillScaleTables also accepts a None format, but this list does not.
        For ScaleTableIndex = 1 To mvarNumberOfScaleTables
            If mvarScaleTableType(ScaleTableIndex) = TableType And mvarScaleTableFormat(ScaleTableIndex) = TableFormat Then
                TableList = TableList & Separator & mvarScaleTableName(ScaleTableIndex)
            End If
        Next ScaleTableIndex

        ListTablesInCombo = TableList
    End Function

    ''' <summary>
    ''' Returns Nothing for any index outside 1 to the group count, since the property's result is
    ''' never assigned then.
    ''' </summary>
    Friend ReadOnly Property CostGroup(ByVal Index As Integer) As CCostGroup
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' The group arrays are 1-based, so 0 is treated as out of range along with anything
            ' above the count.
            If Index > 0 And Index <= mvarNumberOfCostGroups Then
                CostGroup = mvarCostGroup(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing outside 1 to the item count. The index is a position in the flat list and
    ''' changes when RemoveCost closes a gap below it.
    ''' </summary>
    Friend ReadOnly Property CostItem(ByVal Index As Integer) As CCostItem
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumberOfCostItems Then
                CostItem = mvarCostItem(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Out of range, the result is never assigned and the enum's default value comes back.
    ''' </summary>
    Friend ReadOnly Property GetScaleTableType(ByVal ScaleTableIndex As Integer) As scaletableEnum
        Get
            If ScaleTableIndex > 0 And ScaleTableIndex <= mvarNumberOfScaleTables Then
                GetScaleTableType = mvarScaleTableType(ScaleTableIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same range rule as GetScaleTableType. Out of range gives the enum's default value.
    ''' </summary>
    Friend ReadOnly Property GetScaleTableFormat(ByVal ScaleTableIndex As Integer) As tableUsageEnum
        Get
            If ScaleTableIndex > 0 And ScaleTableIndex <= mvarNumberOfScaleTables Then
                GetScaleTableFormat = mvarScaleTableFormat(ScaleTableIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for an index outside 1 to the table count.
    ''' </summary>
    Friend ReadOnly Property GetScaleTableName(ByVal ScaleTableIndex As Integer) As String
        Get
            If ScaleTableIndex > 0 And ScaleTableIndex <= mvarNumberOfScaleTables Then
                GetScaleTableName = mvarScaleTableName(ScaleTableIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for an index outside 1 to the table count. FillScaleTableGrid reads the
    ''' array directly and does not go through this check.
    ''' </summary>
    Friend ReadOnly Property ScaleTableData(ByVal ScaleTableIndex As Integer) As CRawDataSet
        Get
            If ScaleTableIndex > 0 And ScaleTableIndex <= mvarNumberOfScaleTables Then
                ScaleTableData = mvarScaleTableData(ScaleTableIndex)
            End If
        End Get
    End Property

    Friend ReadOnly Property NumberOfCostGroups() As Integer
        Get
            Return mvarNumberOfCostGroups
        End Get
    End Property

    Friend ReadOnly Property NumberOfCostItems() As Integer
        Get
            Return mvarNumberOfCostItems
        End Get
    End Property

    Friend ReadOnly Property NumberOfScaleTables() As Integer
        Get
            Return mvarNumberOfScaleTables
        End Get
    End Property

    ''' <summary>
    ''' Resets the group, item and multiplier counts. The scale table count starts at 0 as an
    ''' Integer field default. The arrays stay Nothing until the first add, and ReDim Preserve
    ''' accepts a Nothing array and creates it.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        mvarNumberOfCostGroups = 0
        mvarNumberOfCostItems = 0

        mvarNumGlobalMultiplierDBs = 0

        ' The available cost list is rebuilt from scratch each time a manager is created.
        SetupAvailableCosts()

    End Sub

    ''' <summary>
    ''' A new manager is empty apart from the available cost list that the initializer builds.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' Releases every group, item and scale table reference, last slot first, then drops the
    ''' arrays. The counts are left as they were, so a count-bounded loop run afterwards would index
    ''' a Nothing array; the object should not be used after this.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        Dim GroupIndex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Remove all cost groups
        For GroupIndex = mvarNumberOfCostGroups To 1 Step -1
            'This will remove all cost groups and all cost items in this group ...
            mvarCostGroup(GroupIndex) = Nothing
        Next GroupIndex
        mvarCostGroup = Nothing

        For GroupIndex = mvarNumberOfCostItems To 1 Step -1
            'This will remove all cost items in this group but NOT all cost groups ...
            mvarCostItem(GroupIndex) = Nothing
        Next GroupIndex
        mvarCostItem = Nothing

        ' The same loop variable serves as a plain counter for groups, items and now scale tables.
        For GroupIndex = mvarNumberOfScaleTables To 1 Step -1
            'This will remove all scale tables data ...
            mvarScaleTableData(GroupIndex) = Nothing
        Next GroupIndex
        mvarScaleTableDBFileName = Nothing
        mvarScaleTableName = Nothing
        '1/4/06 This was not freed up before this day ...
        mvarScaleTableType = Nothing
        mvarScaleTableFormat = Nothing

    End Sub
    '==========================================================================================================================
    '= This assumes the cost has already been added to the CCostItem List in CCostManager and CCostGroup has index to cost
    '= item and handles removing the cost item and reindexing ...
    '== Passing bool RemoveGroup = false indicates that the group should not be removed ... 
    Friend Sub RemoveCost(ByRef GroupIndex As Integer, ByRef CostID As Integer, ByRef RemoveGroup As Boolean)
        Dim CostItemIndex As Integer
        Dim CostItemIndexFromGroup As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' An out-of-range group index leaves everything unchanged. Otherwise the flat index is
        ' asked from the group by cost ID, so the group must still list the item when this runs.
        If (GroupIndex <= 0) Or (GroupIndex > mvarNumberOfCostGroups) Then
            Exit Sub
        Else
            CostItemIndexFromGroup = mvarCostGroup(GroupIndex).GetCostItemIndexFromGroup(CostID)
            ' A flat index outside 1 to the item count skips the shifting. The group's
            ' RemoveCostItem is called afterwards either way, so the group's own list is cleared
            ' of the cost ID even when no flat item was found.
            If (CostItemIndexFromGroup <= 0) Or (CostItemIndexFromGroup > mvarNumberOfCostItems) Then
                'It does not seem to be here ... 
            Else
                'We need to reset the index values in the CostGroup object classes for those items with
                'an index value > the one we're removing.
                For CostItemIndex = CostItemIndexFromGroup To (mvarNumberOfCostItems - 1)
                    ' Every item after the removed one moves down one slot. For example, removing
                    ' item 3 of 5 moves 4 to 3 and 5 to 4, clears slot 5 and leaves a count of 4.
                    ' Each moved item's Index follows it to its new slot.
                    mvarCostItem(CostItemIndex) = mvarCostItem(CostItemIndex + 1)
                    mvarCostItem(CostItemIndex).Index = CostItemIndex
                Next CostItemIndex
                ' The vacated last slot is cleared before the count drops, so no reference
                ' survives above the count.
                mvarCostItem(mvarNumberOfCostItems) = Nothing

                '... Need to resize the array of cost item objects
                mvarNumberOfCostItems = mvarNumberOfCostItems - 1
                ' When the last item goes, the array keeps its old length with nothing in use. The
                ' zero count is what marks the list empty.
                If mvarNumberOfCostItems > 0 Then
                    ReDim Preserve mvarCostItem(mvarNumberOfCostItems)
                End If
            End If
            'If we don't find anything here then it's already been removed
            '
            '\\\\\ The next few lines should remove the item from the GROUP too ...
            '
            mvarCostGroup(GroupIndex).RemoveCostItem(CostID)
            '
            '------------------------------------------------------------------------------------------------------------------
            '. And, in those cases in which the cost group only has one cost item in it, we should react accordingly and remove
            'the cost group altogether.
            If ((mvarCostGroup(GroupIndex).NumberOfCostItems = 0) And (RemoveGroup = True)) Then
                ' Groups after the emptied one move down a slot. Removing group 2 of 4 copies 3 to
                ' 2 and 4 to 3, clears slot 4 and leaves a count of 3. This runs only when
                ' RemoveGroup is True and the group has no items left.
                For CostItemIndex = GroupIndex To (mvarNumberOfCostGroups - 1)
                    mvarCostGroup(CostItemIndex) = mvarCostGroup(CostItemIndex + 1)
                Next CostItemIndex
                mvarCostGroup(mvarNumberOfCostGroups) = Nothing

                '... Need to resize the array of cost group objects
                mvarNumberOfCostGroups = mvarNumberOfCostGroups - 1
                ' As with items, an emptied list keeps its array and relies on the zero count.
                If mvarNumberOfCostGroups > 0 Then
                    ReDim Preserve mvarCostGroup(mvarNumberOfCostGroups)
                End If
            Else
                'Do nothing ...
            End If

        End If

    End Sub
    '================================================================================================
    '= Preliminary functions for Reading/Writing/Viewing Costs     =
    '================================================================================================
    '*****************************************************************************************
    '= Note that in these PipeMat costs, we're stuck with one quirk.  We're supposed to search  =
    '= for a CostGroup which REFERS to the same type and NAME (and Material and Material size  =
    '= and Material type ... which we do).  But it is NOT possible to have a group which refers=
    '= to the same pipe size and multiple pipe sizes ... for example, 3",6",Leaky (this would  =
    '= mean that a leak in 3" and 6" pipes, of this pipe material, costs X.  So we need to put =
    '= them in different cost-groups.                                                           =
    '= Also the groups must be unique and will group not only Diam but if a PipeMat ... eg      =
    '= PipeType as well (material             =
    '. It also means that there should only EVER be one item in a cost group for pipe mat then.=
    '*****************************************************************************************
    Friend Function AddPipeMaterialCost(ByRef MaterialsObj() As CPipeMaterial, ByRef NumMatsInObj As Integer, ByRef NewCostFileName As String, ByRef NewRefersToType As Integer, ByRef NewRefersToName As String, ByRef NewName As String, ByRef NewCostID As Integer, ByRef NewMaterial As String, ByRef NewMaterialSize As String, ByRef NewMaterialType As String, ByRef NewIndependentUnits As String, ByRef NewDependentUnits As String, ByRef NewDependent2Units As String, ByRef NewTableUsage As Integer, ByRef NewCostValue As Single, ByRef NewSizeTable As String, ByRef NewTimeTable As String) As Integer
        ' Returns -2 when a reference field names no known material, size or type and does not
        ' start with ALL. Returns -1 when the ordered scan finds a group with the same material,
        ' size and type indexes. Otherwise the result is what the group's AddCostItem returns. A
        ' new group is placed so groups run by material index, then size index, then type index,
        ' with ALL entries (index 0) placed next to the specific entries of the same parent.
        Dim GroupMatIndex As Integer
        Dim GroupSizeIndex As Integer
        Dim GroupTypeIndex As Integer
        Dim Index1 As Integer
        Dim Index2 As Integer
        Dim FoundGroup As Boolean
        Dim PrevFieldString As String
        Dim NewGroupIndex As Integer
        Dim GroupIndex As Integer
        Dim TempString As String
        Dim Temp As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Stays 0 until a validation code or AddCostItem's return replaces it.
        Dim AddPipeMatCost As Integer = 0

        ' A group found for the whole reference name takes the cost directly, and no validation or
        ' ordering is done.
        NewGroupIndex = FindCostGroupIndex(NewRefersToName, objtypesEnum.objtypeBoth)

        Dim NewCostItemIndex As Integer
        Dim MatIndex As Integer = 0
        Dim SizeIndex As Integer = 0
        Dim TypeIndex As Integer = 0

        If NewGroupIndex = 0 Then

            'First, validate the 3 parts ...
            TempString = GetFieldFromReference(1, NewRefersToName, sepTypeEnum.SepTypeComma)
            ' The material index is the 1-based position of the first field's text in
            ' MaterialsObj, or 0 when absent.
            MatIndex = GetMatIndex(MaterialsObj, NumMatsInObj, TempString)
            If MatIndex = 0 Then
                ' A name that is not found is accepted only when it starts with "ALL" after
                ' ToUpperRENVEVIA. A field shorter than three characters makes Substring throw.
                If ToUpperAFT(TempString.Substring(0, 3)) <> "ALL" Then
                    AddPipeMatCost = -2 '-2=BadPipeRefersToParams
                    Return AddPipeMatCost
                End If
            End If
            ' Size is looked up only under a known material, and type only under a known size.
            ' Once one field is ALL (index 0), the later indexes stay 0 and their fields are not
            ' checked.
            If MatIndex > 0 Then
                TempString = GetFieldFromReference(2, NewRefersToName, sepTypeEnum.SepTypeComma)
                SizeIndex = MaterialsObj(MatIndex).GetSizeIndex(TempString)
                If SizeIndex = 0 Then
                    'Could be ALL pipes of this material
                    If ToUpperAFT(TempString.Substring(0, 3)) <> "ALL" Then
                        AddPipeMatCost = -2 '-2=BadPipeRefersToParams
                        Return AddPipeMatCost
                    End If
                End If
            End If
            If SizeIndex > 0 Then
                TempString = GetFieldFromReference(3, NewRefersToName, sepTypeEnum.SepTypeComma)
                TypeIndex = MaterialsObj(MatIndex).PipeSize(SizeIndex).GetTypeIndex(TempString)
                If TypeIndex = 0 Then
                    If ToUpperAFT(TempString.Substring(0, 3)) <> "ALL" Then
                        AddPipeMatCost = -2 '-2=BadPipeRefersToParams
                        Return AddPipeMatCost
                    End If
                End If
            End If

            'Ok then,  MatIndex, SizeIndex and TypeIndex are either >0 or 0 (for ALL) and valid
            'We've found no group so far with the same RefersToName
            '(1) Create group #
            mvarNumberOfCostGroups = mvarNumberOfCostGroups + 1
            ' The array grows before the scan so the shift below has a free top slot. The
            ' duplicate path shrinks it back.
            ReDim Preserve mvarCostGroup(mvarNumberOfCostGroups)

            '(2) Note that the groups MUST be unique.  Therefore, we might need to insert this one (BY NAME) later than the end of the current list ...
            If mvarNumberOfCostGroups = 1 Then
                mvarCostGroup(mvarNumberOfCostGroups) = New CCostGroup
                NewGroupIndex = mvarNumberOfCostGroups
            Else

                'Be sure to restrict these to PipeMaterialGroups ... so it does not find one that ressembles it!
                Index1 = 1
                TempString = GetFieldFromReference(Index1, NewRefersToName, sepTypeEnum.SepTypeComma)
                ' Index1 is the field level being compared (1 material, 2 size, 3 type) and Index2
                ' is the new cost's index at that level. The same material lookup as above is
                ' repeated here.
                MatIndex = GetMatIndex(MaterialsObj, NumMatsInObj, TempString)
                Index2 = MatIndex
                ' A new group whose material is ALL goes at the end, after every specific
                ' material.
                If MatIndex = 0 Then
                    NewGroupIndex = mvarNumberOfCostGroups
                Else
                    ' 11/6/08 While we were debugging the full output for the pipe material cost functions, we noticed that the GROUPS of the output were not sorted correctly.
                    ' It turns out that there is a bug here which stops us from finding that proper place to put ths NEW group from inserting at the correct location.
                    ' Comparing the GroupIndex to the place to insert to a Mat/Size/Type == -1 revealed the bug.

                    '.. Start the process at 1 .. we CAN do better than insert as the first index since NONE of these groups might yet refer to this material ...
                    NewGroupIndex = 1

                    '. Now, find the PROPER group index to insert this one at ...
                    For GroupIndex = (mvarNumberOfCostGroups - 1) To 1 Step -1
                        FoundGroup = False
                        Do
                            TempString = GetFieldFromReference(Index1, mvarCostGroup(GroupIndex).RefersToName, sepTypeEnum.SepTypeComma)
                            If Index1 = 1 Then
                                GroupMatIndex = GetMatIndex(MaterialsObj, NumMatsInObj, TempString)
                                Temp = GroupMatIndex
                            ElseIf Index1 = 2 Then
                                ' A size comparison only means something if this group's material
                                ' is the one matched at level 1. Otherwise Temp becomes -1, which
                                ' every new index (0 or more) exceeds, so the new group lands
                                ' right after this one.
                                PrevFieldString = GetFieldFromReference(Index1 - 1, mvarCostGroup(GroupIndex).RefersToName, sepTypeEnum.SepTypeComma)
                                If GetMatIndex(MaterialsObj, NumMatsInObj, PrevFieldString) <> GroupMatIndex Then
                                    Temp = -1
                                Else
                                    GroupSizeIndex = MaterialsObj(GroupMatIndex).GetSizeIndex(TempString)
                                    Temp = GroupSizeIndex
                                End If
                            ElseIf Index1 = 3 Then
                                ' The same guard at level 3, using the size matched at level 2.
                                PrevFieldString = GetFieldFromReference(Index1 - 1, mvarCostGroup(GroupIndex).RefersToName, sepTypeEnum.SepTypeComma)
                                If MaterialsObj(GroupMatIndex).GetSizeIndex(PrevFieldString) <> GroupSizeIndex Then
                                    Temp = -1
                                Else
                                    GroupTypeIndex = MaterialsObj(GroupMatIndex).PipeSize(GroupSizeIndex).GetTypeIndex(TempString)
                                    Temp = GroupTypeIndex
                                End If
                            End If

                            ' Requiring Index2 > 0 keeps two ALL entries from counting as equal. A
                            ' new 0 against a stored 0 falls through to the Index2 = 0 branch and
                            ' is inserted before the group.
                            If (Index2 = Temp) And (Index2 > 0) Then
                                If Index1 = 1 Then
                                    Index1 = Index1 + 1
                                    Index2 = SizeIndex
                                ElseIf Index1 = 2 Then
                                    Index1 = Index1 + 1
                                    Index2 = TypeIndex
                                Else
                                    'We found the duplicate ... so exit
                                    mvarNumberOfCostGroups = mvarNumberOfCostGroups - 1
                                    ReDim Preserve mvarCostGroup(mvarNumberOfCostGroups)
                                    AddPipeMatCost = -1
                                    Return AddPipeMatCost
                                End If
                            Else
                                ' Example: existing groups with material indexes 2 and 5, and a
                                ' new material index 3. At group 2, 3 < 5, so slot 2 is recorded.
                                ' At group 1, 3 > 2, so NewGroupIndex becomes 2 and the insert
                                ' moves the material-5 group to slot 3, giving the order 2, 3, 5.
                                If Index2 > Temp Then
                                    NewGroupIndex = GroupIndex + 1
                                    GoTo InsertGroup
                                ElseIf Index2 = 0 Then
                                    ' An ALL value at the current level sorts before the specific
                                    ' entries of the same parent, so the new group takes this
                                    ' group's slot and this group moves up.
                                    NewGroupIndex = GroupIndex
                                    GoTo InsertGroup
                                Else
                                    ' The new group sorts before this one. The slot is remembered
                                    ' and the scan moves to the next lower group without changing
                                    ' level.
                                    FoundGroup = True
                                    NewGroupIndex = GroupIndex
                                End If
                            End If
                        Loop Until FoundGroup
                    Next GroupIndex
                End If

' Reached by a jump from the scan, by falling out of it, or directly when the new material is ALL.
InsertGroup:
                '>> SO , at this point, NewGroupIndex shows where to insert this one ... GroupCostIndex between 1 and (mvarNumberOfCostGroups -1 )
                For GroupIndex = mvarNumberOfCostGroups - 1 To NewGroupIndex Step -1
                    ' Groups from NewGroupIndex up to the old last slot move up one, which frees
                    ' NewGroupIndex. When NewGroupIndex equals the new count, the loop runs zero
                    ' times and the insert is a plain append.
                    mvarCostGroup(GroupIndex + 1) = mvarCostGroup(GroupIndex)
                Next GroupIndex
                ' The moved group now lives one slot higher, so this slot gets a fresh CCostGroup
                ' instead of sharing that object.
                mvarCostGroup(NewGroupIndex) = Nothing
                mvarCostGroup(NewGroupIndex) = New CCostGroup
            End If
        Else
            'We've found a group with the same REfers to Name .. add to this same group ...
            NewCostItemIndex = mvarCostGroup(NewGroupIndex).GetGroupCostItemIndex(NewCostID)
        End If

        'NewCostItemIndex <= 0 if this is a new cost item; else > 0
        '
        '................... Now add this cost info to the system .....................................................
        '........... Add data to CCostItem .....................
        mvarNumberOfCostItems = mvarNumberOfCostItems + 1
        ' The item is always appended at the end of the flat list, whatever slot its group took.
        ReDim Preserve mvarCostItem(mvarNumberOfCostItems)
        mvarCostItem(mvarNumberOfCostItems) = New CCostItem
        With mvarCostItem(mvarNumberOfCostItems)
            .Index = mvarNumberOfCostItems
            ' Records the group's slot at the time of adding.
            .GroupIndex = NewGroupIndex
            .CostFileName = NewCostFileName
            ' CostDBIndex is derived from CostDBDesc on the next line, so the description must be
            ' set first.
            .CostDBDesc = GetConnectedDBDesc(NewCostFileName)
            .CostDBIndex = GetDBIndex(.CostDBDesc)
            .RefersToType = NewRefersToType
            .RefersToName = NewRefersToName
            .JctType = 0
            .Name = NewName
            .CostID = NewCostID
            .CostType = GetObjectiveCostTypeFromID(NewCostID)
            .CostPer = GetCostPerFromID(NewCostID)
            .UsedByJct = DoesCostApplyTo(NewCostID, 1)
            .UsedByPipe = DoesCostApplyTo(NewCostID, 2)
            .IndependentUnits = NewIndependentUnits
            .DependentUnits = NewDependentUnits
            .CostValue = NewCostValue
            .MaterialName = NewMaterial
            .MaterialSize = NewMaterialSize
            .MaterialType = NewMaterialType
            .TableUsage = NewTableUsage
            .Dependent2Units = NewDependent2Units
            .SizeScaleTable = NewSizeTable
            .TimeScaleTable = NewTimeTable
        End With
        '........... Add data to CCostGroup .........................................................................
        With mvarCostGroup(NewGroupIndex)
            'This does not change as cost items are added (by def of group)
            .CostFileName = NewCostFileName
            .CostDBDesc = GetConnectedDBDesc(NewCostFileName)
            .RefersToType = NewRefersToType
            .RefersToName = NewRefersToName
            .JctType = 0

            'This does change as cost items are added - add it here ...
            AddPipeMatCost = .AddCostItem(mvarCostItem(mvarNumberOfCostItems))
        End With

        Return AddPipeMatCost

    End Function
    '=======================================================================================
    '= This sets up all of the available costs for our costs                             =
    '=======================================================================================
    Private Sub AddAvailableCost(ByRef CostType As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Grows the list by one and stores the ID in the new last slot. Duplicates are not
        ' checked.
        NumAvailableCosts = NumAvailableCosts + 1
        ReDim Preserve AvailableCosts(NumAvailableCosts)
        AvailableCosts(NumAvailableCosts) = CostType
    End Sub
    '=======================================================================================
    '= This returns the index (into CCostManager's cost group obj arrays)for Equality     =
    '= of RefersToName ONLY (no reference to Type which is No. Matl, Etc).             =
    '= Also no check of CCostItem's List.                    =
    '=======================================================================================
    Friend Function FindCostGroupIndex(ByRef CostRefersToName As String, Optional ByVal LocalObjType As objtypesEnum = objtypesEnum.objtypeBoth) As Integer

        ' Returns the first group, scanning from slot 1 up, whose reference name equals
        ' CostRefersToName exactly. For pipe lookups whose third field contains STD or XS, it also
        ' accepts a group whose first two fields agree after case conversion and whose third
        ' passes MSTMatch. Empty slots are skipped, and 0 means no match.
        Dim TempName As String
        Dim TempName1 As String
        Dim TempName2 As String
        Dim TempName3 As String
        Dim GroupIndex As Integer
        Dim IsXSSTD As Boolean = False
        Dim STDMatchString1 As String = Nothing
        Dim STDMatchString2 As String = Nothing
        Dim STDMatchString3 As String = Nothing
        Dim RefersToIndex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Initialize the STD matching strings 1,2 and 3. Only if we need to ...
        'If cost group is a search and find for STD/XS/XXS pipes, then check boolean individually.  Only search on non-STD parts
        If LocalObjType = objtypesEnum.objtypePipe Then

            ' The three fields are split only for pipe lookups. For junction or both lookups, only
            ' the exact name comparison can match.
            RefersToIndex = 1
            STDMatchString1 = ToUpperAFT(GetFieldFromReference(RefersToIndex, CostRefersToName, sepTypeEnum.SepTypeComma))

            RefersToIndex = 2
            STDMatchString2 = ToUpperAFT(GetFieldFromReference(RefersToIndex, CostRefersToName, sepTypeEnum.SepTypeComma))

            RefersToIndex = 3
            ' Only a third field containing STD or XS turns on the field-by-field comparison. For
            ' example "Steel, 6, Sched 40" can only be found by its exact name.
            STDMatchString3 = ToUpperAFT(GetFieldFromReference(RefersToIndex, CostRefersToName, sepTypeEnum.SepTypeComma))

            'Compare for the normal approach to finding XS/XXS/STD pipes... named in a certain way.
            If STDMatchString3.IndexOf("STD") >= 0 Then
                IsXSSTD = True
            ElseIf STDMatchString3.IndexOf("XS") >= 0 Then 'compare for "XS"
                IsXSSTD = True
            ElseIf STDMatchString3.IndexOf("XXS") >= 0 Then
                IsXSSTD = True
            End If

        End If

        'NOTE: Due to the way Pipe data is structured, a cost attached to a pipe may be named "ID xxx XX XXXXX vs Diameter xxx XX XXXXX" each having meaning to the user, but both describing the same pipe
        'The code below matches by the respective fields of information, each delimited by commas
        For GroupIndex = 1 To mvarNumberOfCostGroups

            ' Both tests run for each group before the next group is tried, so a looser match in
            ' an earlier slot wins over an exact match in a later slot.
            If Not (mvarCostGroup(GroupIndex) Is Nothing) Then

                'First check if the cost reference name we are importing matches the name of a costgroup already made. Return the index if matched.
                If mvarCostGroup(GroupIndex).RefersToName = CostRefersToName Then

                    FindCostGroupIndex = GroupIndex
                    Exit Function

                ElseIf LocalObjType = objtypesEnum.objtypePipe And IsXSSTD Then 'Compare other-diameter name match for pipes

                    RefersToIndex = 1
                    TempName1 = GetFieldFromReference(RefersToIndex, mvarCostGroup(GroupIndex).RefersToName, sepTypeEnum.SepTypeComma)

                    ' Each stored field is passed through the same case helper as the search
                    ' fields before comparing, so the first two fields differ only in letter case
                    ' at most.
                    If ToUpperAFT(TempName1) = STDMatchString1 Then

                        RefersToIndex = 2
                        TempName2 = GetFieldFromReference(RefersToIndex, mvarCostGroup(GroupIndex).RefersToName, sepTypeEnum.SepTypeComma)

                        If ToUpperAFT(TempName2) = STDMatchString2 Then

                            RefersToIndex = 3
                            TempName3 = GetFieldFromReference(RefersToIndex, mvarCostGroup(GroupIndex).RefersToName, sepTypeEnum.SepTypeComma)

                            TempName = ToUpperAFT(TempName3)

                            ' The first two fields must be equal after ToUpperRENVEVIA, and the
                            ' third is left to MSTMatch.
                            If MSTMatch(STDMatchString3, TempName) Then

                                ' The first group that passes all three field tests is returned,
                                ' and later groups are not examined.
                                FindCostGroupIndex = GroupIndex
                                Exit Function

                            End If
                        End If
                    End If
                End If
            End If
        Next GroupIndex

        'If not found, return the index value 0
        FindCostGroupIndex = 0

    End Function
    Friend Sub LoadListView(ByRef LocalListView As ListView, ByRef CostRefersToType As Integer, ByRef CostRefersToName As String)

        Dim GroupIndex As Integer
        Dim ItemIndex As Integer
        Dim FirstGroup As Integer
        Dim LastGroup As Integer
        Dim TempName As String
        Dim TempCost As String
        Dim NewL As ListViewItem
        Dim FindAllGroups As Boolean
        Dim Index1 As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Rows are cleared first, then the columns are rebuilt. An empty reference name lists
        ' every group of CostRefersToType, with leading columns that show the reference fields.
        ' Any other name lists only the group it finds.
        LocalListView.Items.Clear()

        If String.IsNullOrEmpty(CostRefersToName) Then
            ' All groups from 1 to the count, with the extra leading columns.
            FirstGroup = 1
            LastGroup = mvarNumberOfCostGroups
            FindAllGroups = True
        Else
            FirstGroup = FindCostGroupIndex(CostRefersToName, objtypesEnum.objtypeBoth)
            LastGroup = FirstGroup
            ' A name that finds no group gives FirstGroup 1 and LastGroup 0, so the loop below
            ' runs zero times and the list stays empty.
            If FirstGroup = 0 Then
                FirstGroup = 1
            End If
            FindAllGroups = False
        End If

        'Set the column headers first ...
        With LocalListView.Columns
            .Clear()
            ' Type 2 adds material, size and type columns split from the reference name. Type 1
            ' adds junction type and junction name. Other types, and single-group listings, get
            ' only the four shared columns.
            If FindAllGroups And CostRefersToType = 2 Then
                .Add("Material")
                .Add("Size")
                .Add("Mat Type")
            ElseIf FindAllGroups And CostRefersToType = 1 Then
                .Add("Jct Type")
                .Add("Jct Name")
            End If
            .Add("Name")
            .Add("Cost Type")
            .Add("Value")
            .Add("Per")
        End With

        For GroupIndex = FirstGroup To LastGroup
            With CostGroup(GroupIndex)
                ' Groups of another type are skipped, so a single found group of another type also
                ' shows nothing.
                If .RefersToType = CostRefersToType Then
                    For ItemIndex = 1 To .NumberOfCostItems
                        If FindAllGroups And CostRefersToType = 2 Then
                            Index1 = 1
                            TempName = GetFieldFromReference(Index1, .RefersToName, sepTypeEnum.SepTypeComma)
                            NewL = LocalListView.Items.Add(TempName)
                            Index1 = 2
                            ' Cells are located through the column collection by column name
                            ' rather than by a fixed position, so the same assignments serve the
                            ' layouts with and without leading columns.
                            NewL.SubItems(LocalListView.Columns.Item("Size").Index).Text = GetFieldFromReference(Index1, .RefersToName, sepTypeEnum.SepTypeComma)
                            Index1 = 3
                            NewL.SubItems(LocalListView.Columns.Item("Mat Type").Index).Text = GetFieldFromReference(Index1, .RefersToName, sepTypeEnum.SepTypeComma)
                            NewL.SubItems(LocalListView.Columns.Item("Name").Index).Text = .CostItem(ItemIndex).Name
                        ElseIf FindAllGroups And CostRefersToType = 1 Then
                            Index1 = 1
                            TempName = GetFieldFromReference(Index1, .RefersToName, sepTypeEnum.SepTypeComma)
                            NewL = LocalListView.Items.Add(TempName)
                            Index1 = 2
                            NewL.SubItems(LocalListView.Columns.Item("Jct Name").Index).Text = GetFieldFromReference(Index1, .RefersToName, sepTypeEnum.SepTypeComma)
                            NewL.SubItems(LocalListView.Columns.Item("Name").Index).Text = .CostItem(ItemIndex).Name
                        Else
                            ' Without leading columns, the row's first cell is the cost name
                            ' itself.
                            NewL = LocalListView.Items.Add(.CostItem(ItemIndex).Name)
                        End If
                        With .CostItem(ItemIndex)
                            TempCost = ToSTR(.CostValue)
                            NewL.SubItems(LocalListView.Columns.Item("Cost Type").Index).Text = GetObjectiveCostTypeNameFromID(.CostID, False)
                            NewL.SubItems(LocalListView.Columns.Item("Value").Index).Text = TempCost
                            NewL.SubItems(LocalListView.Columns.Item("Per").Index).Text = .DependentUnits
                            ' The Tag holds the cost ID as text, so a selected row can be traced
                            ' back to its cost within the group.
                            NewL.Tag = ToSTR(.CostID)
                        End With
                    Next ItemIndex
                End If
            End With
        Next GroupIndex

    End Sub
    ''' <summary>
    ''' Declared without a return type, so it returns Object holding an Integer. Option Strict Off
    ''' lets callers compare and assign it as a number.
    ''' </summary>
    Private Function GetMatIndex(ByRef MaterailsObj() As CPipeMaterial, ByRef NumMatsInObj As Integer, ByRef MatName As String)
        Dim MatIndex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Returns the first 1-based position whose Name equals MatName exactly, or 0 when none
        ' does, including when NumMatsInObj is 0.
        GetMatIndex = 0

        For MatIndex = 1 To NumMatsInObj
            If MatName = MaterailsObj(MatIndex).Name Then
                GetMatIndex = MatIndex
                Exit Function
            End If
        Next MatIndex

    End Function

    Friend Sub PrintCostGroupDebug(Optional ByRef LocalCostGroup As Integer = 0)

        Dim GroupIndex As Integer
        Dim ItemIndex As Integer
        Dim LocalNumberGroups As Integer
        Dim LocalFirstGroup As Integer

        If LocalCostGroup = 0 Then
            LocalFirstGroup = 1
            LocalNumberGroups = mvarNumberOfCostGroups
        Else
            LocalFirstGroup = LocalCostGroup
            LocalNumberGroups = LocalCostGroup
        End If

        For GroupIndex = LocalFirstGroup To LocalNumberGroups
            With mvarCostGroup(GroupIndex)
                For ItemIndex = 1 To .NumberOfCostItems
                Next ItemIndex
            End With
        Next GroupIndex

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------------
    '=======================================================================================
    '= Note that the scale tables don't support only certain scale tables for fluids but =
    '= will support just a fluid name which again requires writing the fluid name in  =
    '= the 1st field of the data set (?Should this be under optionals?).  Also, we   =
    '= need to be sure that we write the diam/Name/value3,value4, of the fluid as the     =
    '= xtra (extra) data as with other raw datasets.
    '=======================================================================================
    Friend Sub ReadAllScaleTables(ByRef CostDBFilename As String, ByRef FileNum As Integer, ByRef IsEncryptFile As Boolean, Optional ByRef DBIndex As Integer = 0)
        ' Indexed 1 and 2, reused for every line and reset from each line's trailing values.
        Dim DescreteFlag(2) As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ErrCode As Integer
        Dim Index As Integer = 1
        Dim ScaleTableIndex As Integer
        Dim TempScaleTableData As CRawDataSet
        Dim Delimit As Integer = 0
        Dim TempScaleTableFormat As tableUsageEnum
        Dim ScaleTableName As String
        Dim TempScaleTableType As scaletableEnum
        Dim NumData As Integer
        Dim ErrString As String
        Dim LineS As String

        'First, find the unique header for the scale tables...
        'Get the FIRST item type ... so that you can use the expected file header
        ErrString = DatabaseObj(1).GetDBSectionHeader(14, False) '14 = scale tables block

        ' A missing section sets ErrCode, and the routine returns without touching the tables.
        FindHeading(FileNum, ErrString, ErrCode, False, IsEncryptFile)

        If ErrCode <> 0 Then
            Exit Sub
        End If

        '.. Read the # of items & items ... 
        ReadNumberOfItems(FileNum, "Number", NumData, ErrCode, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        '.. Read each item ...
        For ScaleTableIndex = 1 To NumData
            If IsEncryptFile Then
                'Returns the decrypted line of characters
                LineS = GetEncryptLine(FileNum, 1, ErrCode)
            Else
                ' Each table takes one line. Encrypted files go through GetEncryptLine instead of
                ' LineInput.
                LineS = LineInput(FileNum) 'read from file
            End If
            ' Index is the read position in LineS, and each Get call moves it past the field it
            ' consumes, so the fields must be read in file order.
            Index = 1

            '1: Name
            GetStringData(LineS, Index, Delimit, ScaleTableName, ErrCode, True)
            ' AddFluidComma here is paired with RemoveFluidComma in PrintAllScaleTables, so a name
            ' survives a write and a re-read unchanged.
            ScaleTableName = AddFluidComma(ScaleTableName, True)

            '2: TableType
            GetIntegerData(LineS, Index, Delimit, NumData, ErrCode)
            ' Option Strict Off lets the Integer be assigned to the enum without a cast.
            TempScaleTableType = NumData

            '3: TableUsage
            GetIntegerData(LineS, Index, Delimit, NumData, ErrCode)
            If NumData = 0 Then
                NumData = tableUsageEnum.tableUsageMultiplier 'this is converted to another format
            End If
            TempScaleTableFormat = NumData

            '4:Table values (any number of values)
            TempScaleTableData = New CRawDataSet
            ' The data set parses its own variable-length values from the current position and
            ' leaves Index at the first optional flag.
            TempScaleTableData.ParseDataSetData(LineS, Index, True)
            '.................................
            'Additional possible data: A. Power and B. CV Valve discrete flags
            '.................
            GetIntegerData(LineS, Index, Delimit, NumData, ErrCode)
            ' When reading a flag fails, the flag defaults to 0, so lines without the two trailing
            ' values still load.
            If ErrCode = 0 Then
                DescreteFlag(1) = NumData
            Else
                DescreteFlag(1) = 0
            End If

            GetIntegerData(LineS, Index, Delimit, NumData, ErrCode)
            If ErrCode = 0 Then
                DescreteFlag(2) = NumData
            Else
                DescreteFlag(2) = 0
            End If

            '1-5: Add to the list of costs (or update existing values to the same values)
            NumData = AddUpdateScaleTable(CostDBFilename, ScaleTableName, TempScaleTableType, TempScaleTableFormat, TempScaleTableData, DescreteFlag)
            TempScaleTableData = Nothing
        Next ScaleTableIndex

        'If we're reading multiple DB's then mark the scale tables block as connected ...
        If (DBIndex > 0) Then
            With DatabaseObj(DBIndex)

                If .IsDBFieldConnected(14) = False Then
                    .InitTempFields()
                    .SetTempField(14, CDatabaseObject.dbFieldStatusEnum.dbFieldConnected)
                    .TransferTempFields()
                End If

            End With
        End If

    End Sub
    '=======================================================================================
    '= Remove all Cost Items from a CostGroup                             =
    '=======================================================================================
    Friend Sub RemoveAllCostItemsFromGroup(ByRef GroupIndex As Integer)
        Dim GroupCostItemIndex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Out-of-range indexes and empty group slots are ignored.
        If (GroupIndex <= 0) Or (GroupIndex > mvarNumberOfCostGroups) Then
            Exit Sub
        End If
        If mvarCostGroup(GroupIndex) Is Nothing Then
            Exit Sub
        End If

        'Remove each Cost item
        With mvarCostGroup(GroupIndex)
            ' Counts down from the group's last item and passes False, so the group survives even
            ' when empty. Each RemoveCost call also shifts the flat item list, which is why items
            ' are named by cost ID rather than by flat index.
            For GroupCostItemIndex = .NumberOfCostItems To 1 Step -1
                'Remove
                RemoveCost(GroupIndex, .CostItem(GroupCostItemIndex).CostID, False)
            Next GroupCostItemIndex
        End With

    End Sub
    Private Sub SetupAvailableCosts()
        If EXE_Mode Then
            On Error Resume Next
        End If

        'We will be only setting up a certain list of available costs
        NumAvailableCosts = 0
        ReDim AvailableCosts(1)

        Dim CostType As Integer
        Dim ObjTypeBase As Integer
        ' Each entry is 10000000 plus an object base plus two further terms. The first node entry
        ' is 10000000 + 10000 + 100 + 11 = 10010111. Twelve IDs are added: three under base 10000,
        ' four under 20000 and five under 30000.
        Dim ConstantBase As Integer = 10000000

        'Available costs will be ... Nodes
        ObjTypeBase = 10000
        ' 10010111 ends in "11", which DoesCostApplyTo reads as applying to both junctions and
        ' pipes. An ID ending "+ 1" ends in "01", which applies to pipes only.
        CostType = ConstantBase + ObjTypeBase + 100 + 11
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 300 + 1
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 400 + 1
        AddAvailableCost(CostType)

        'Available costs will be ... Tanks
        ObjTypeBase = 20000
        CostType = ConstantBase + ObjTypeBase + 100 + 11
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 300 + 1
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 500 + 1
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 400 + 1
        AddAvailableCost(CostType)

        'Available costs will be ... Pumps
        ObjTypeBase = 30000
        CostType = ConstantBase + ObjTypeBase + 100 + 11
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 200 + 11
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 300 + 1
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 900 + 1
        AddAvailableCost(CostType)
        CostType = ConstantBase + ObjTypeBase + 800 + 1
        AddAvailableCost(CostType)

    End Sub

#Region "C1 Grid Related Functions"

    Friend Sub FillScaleTableGrid(ByRef LocalGrid As C1FlexGridClassic, ByRef ScaleTableIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ColIndex As Integer
        Dim RowIndex As Integer

        With LocalGrid
            'Assume that the data volume (X and Y range sizes) will already be set.
            For RowIndex = 1 To mvarScaleTableData(ScaleTableIndex).NumDataPoints
                ' Row r holds data point r. Column 1 gets the X value and column c+1 gets the c-th
                ' Y group. ScaleTableIndex is not range-checked here, so it must name an existing
                ' table, and the grid must already have enough rows and columns.
                .TextMatrix(RowIndex, 1) = ToSTR(mvarScaleTableData(ScaleTableIndex).XValue(RowIndex))
                For ColIndex = 1 To mvarScaleTableData(ScaleTableIndex).NumYGroups
                    ' Only Y values strictly above the value returned by GetSpecialOutputFlags(0,
                    ' True) are printed.
                    If mvarScaleTableData(ScaleTableIndex).YValue(RowIndex, ColIndex) > GetSpecialOutputFlags(0, True) Then
                        .TextMatrix(RowIndex, ColIndex + 1) = ToSTR(mvarScaleTableData(ScaleTableIndex).YValue(RowIndex, ColIndex))
                    Else
                        'Special flag values are shown as empty cells
                        .TextMatrix(RowIndex, ColIndex + 1) = ""
                    End If

                Next ColIndex
            Next RowIndex

        End With

    End Sub

#End Region

    '======================================================================================================
    '= The tables are same named tables only if they are in the same DB ...
    '= We first search by Db then by Name
    '======================================================================================================
    Friend Function GetScaleTableIndex(ByRef TableDBFileName As String, ByRef TableName As String) As Integer
        Dim ScaleTableIndex As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' With an empty file name, the first table with this name wins, whatever its file. For
        ' example, with "Steel" in file A at slot 2 and in file B at slot 5, ("", "Steel") gives 2
        ' and ("B", "Steel") gives 5.
        If String.IsNullOrEmpty(TableDBFileName) Then
            For ScaleTableIndex = 1 To mvarNumberOfScaleTables
                'NOTE: we grab the first one with the same name (not always the same Db ref.)
                If mvarScaleTableName(ScaleTableIndex) = TableName Then
                    Return ScaleTableIndex
                End If
            Next ScaleTableIndex
        Else
            ' With a file name, both file and table name must match. A table of the same name in
            ' another file is not returned.
            For ScaleTableIndex = 1 To mvarNumberOfScaleTables
                If mvarScaleTableDBFileName(ScaleTableIndex) = TableDBFileName Then
                    If mvarScaleTableName(ScaleTableIndex) = TableName Then
                        Return ScaleTableIndex
                    End If
                End If
            Next ScaleTableIndex
        End If

        '... Else 0 indicates it was not found ...
        GetScaleTableIndex = 0

    End Function
    Friend Function GetGlobalMultiplierIndex(ByRef DBFilename As String) As Integer
        Dim Index As Integer

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Returns the first slot with this file name. A file read twice has two slots, and only
        ' the first is found.
        For Index = 1 To mvarNumGlobalMultiplierDBs
            If mvarGlobalMultiplierDBFileName(Index) = DBFilename Then
                GetGlobalMultiplierIndex = Index
                Exit Function
            End If
        Next Index

        'else
        GetGlobalMultiplierIndex = 0

    End Function

    Friend Function GetGlobalMultiplierValue(ByRef MultType As globalmultEnum, ByRef DBIndex As Integer) As Single

        ' MultType must be 1 to 10 and DBIndex an existing slot. Otherwise the Single result stays
        ' 0, not the default multiplier of 1 that ReadDBGlobalMultipliers stores.
        If (CInt(MultType) > 0) And (CInt(MultType) <= 10) And (DBIndex > 0) And (DBIndex <= mvarNumGlobalMultiplierDBs) Then
            GetGlobalMultiplierValue = mvarGlobalMultiplier(MultType, DBIndex)
        End If

    End Function

    Friend Sub LoadCostGrid(ByRef LocalGrid As C1FlexGridClassic, ByRef CostRefersToType As Integer, ByRef CostRefersToName As String)

        ' First function to display cost data
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ColIndex As Integer
        Dim GroupIndex As Integer
        Dim LastGroup As Integer
        Dim FindAllGroups As Boolean
        Dim TempCost As String
        Dim ItemIndex As Integer
        Dim FirstGroup As Integer

        'Only continue if we find match, else leave costs items are zero...
        If String.IsNullOrEmpty(CostRefersToName) Then
            ' An empty name lists every group of the requested type.
            FirstGroup = 1
            LastGroup = mvarNumberOfCostGroups
            FindAllGroups = True
        ElseIf CostRefersToName = "NA" Then
            ' "NA" gives FirstGroup 1 and LastGroup 0, so the loop runs zero times and the grid
            ' keeps only its fixed column.
            FirstGroup = 1
            LastGroup = 0
            FindAllGroups = False
        Else
            ' Any other name lists the one group it finds. A name with no group gives the same
            ' empty range as "NA".
            FirstGroup = FindCostGroupIndex(CostRefersToName, objtypesEnum.objtypeBoth)
            LastGroup = FirstGroup
            If FirstGroup = 0 Then
                FirstGroup = 1
            End If
            FindAllGroups = False
        End If

        ' The grid is reduced to its fixed column before any group is drawn.
        LocalGrid.Cols = 1 'reset the count

        '---- all specific costs with a given name as the refers to name and many costs can apply to a single group... so for example pipe mat costs
        '---- will be listed together under a groups as they all share the same REFERSTONAME same reftotype etc)
        For GroupIndex = FirstGroup To LastGroup

            With CostGroup(GroupIndex)

                ' A group of another RefersToType adds no columns.
                If .RefersToType = CostRefersToType Then

                    ' One column per cost item, plus the fixed column 0.
                    LocalGrid.Cols = .NumberOfCostItems + 1

                    For ItemIndex = 1 To .NumberOfCostItems

                        With .CostItem(ItemIndex)

                            ' Cost item k of the group fills grid column k, one row per grdRowEnum
                            ' entry.
                            ColIndex = ItemIndex
                            LocalGrid.TextMatrix(0, ColIndex) = "Cost #" & ToSTR(ColIndex)
                            LocalGrid.TextMatrix(grdRowEnum.grdRowDescription, ColIndex) = .Name

                            ' TempCost also feeds the RecurringCostItem test for the time table
                            ' row further down.
                            TempCost = GetObjectiveCostTypeNameFromID(.CostID, True)

                            'Data for the rows of the Grid are in this order
                            LocalGrid.TextMatrix(grdRowEnum.grdRowCostType, ColIndex) = TempCost

                            ' Empty material, size and type fields, and empty unit fields, show
                            ' "NA" rather than a blank cell.
                            If Not EmptyString(.MaterialName) Then
                                LocalGrid.TextMatrix(grdRowEnum.grdRowCostMaterial, ColIndex) = .MaterialName
                            Else
                                LocalGrid.TextMatrix(grdRowEnum.grdRowCostMaterial, ColIndex) = "NA"
                            End If

                            If Not EmptyString(.MaterialSize) Then
                                LocalGrid.TextMatrix(grdRowEnum.grdRowCostMaterialSize, ColIndex) = .MaterialSize
                            Else
                                LocalGrid.TextMatrix(grdRowEnum.grdRowCostMaterialSize, ColIndex) = "NA"
                            End If

                            If Not EmptyString(.MaterialType) Then
                                LocalGrid.TextMatrix(grdRowEnum.grdRowCostMaterialType, ColIndex) = .MaterialType
                            Else
                                LocalGrid.TextMatrix(grdRowEnum.grdRowCostMaterialType, ColIndex) = "NA"
                            End If

                            ' The usage row shows the text that GetTableUsageText returns for the
                            ' item's TableUsage.
                            LocalGrid.TextMatrix(grdRowEnum.grdRowCostTableUsage, ColIndex) = GetTableUsageText(.TableUsage)

                            If Not EmptyString(.DependentUnits) Then
                                LocalGrid.TextMatrix(grdRowEnum.grdRowPerUnits, ColIndex) = .DependentUnits
                            Else
                                LocalGrid.TextMatrix(grdRowEnum.grdRowPerUnits, ColIndex) = "NA"
                            End If

                            If Not EmptyString(.Dependent2Units) Then
                                LocalGrid.TextMatrix(grdRowEnum.grdRowPerUnits2, ColIndex) = .Dependent2Units
                            Else
                                LocalGrid.TextMatrix(grdRowEnum.grdRowPerUnits2, ColIndex) = "NA"
                            End If

                            'Based upon the type, list the Data

                            Select Case .TableUsage

                                ' A single value shows CostValue in the Cost row and "NA" as
                                ' multiplier.
                                Case tableUsageEnum.tableUsageNone  'This is a single value item

                                    LocalGrid.TextMatrix(grdRowEnum.grdRowPer, ColIndex) = GetCostPerTextFromID(.CostID)
                                    LocalGrid.TextMatrix(grdRowEnum.grdRowMultiplier, ColIndex) = "NA"
                                    LocalGrid.TextMatrix(grdRowEnum.grdRowCost, ColIndex) = ToSTR(.CostValue)

                                Case tableUsageEnum.tableUsageMultiplier

                                    LocalGrid.TextMatrix(grdRowEnum.grdRowPer, ColIndex) = GetCostPerTextFromID(.CostID)
                                    LocalGrid.TextMatrix(grdRowEnum.grdRowMultiplier, ColIndex) = "NA"
                                    LocalGrid.TextMatrix(grdRowEnum.grdRowCost, ColIndex) = ToSTR(.CostValue)

                                ' For cost tables the stored value is shown in the Multiplier row
                                ' and the Cost row reads "NA". The Per row is filled only for
                                ' time-per-item costs.
                                Case tableUsageEnum.tableUsageCost

                                    If GetCostPerFromID(.CostID) = costperEnum.costperTimeperItem Then
                                        LocalGrid.TextMatrix(grdRowEnum.grdRowPer, ColIndex) = GetCostPerTextFromID(.CostID)
                                    Else
                                        LocalGrid.TextMatrix(grdRowEnum.grdRowPer, ColIndex) = "NA"
                                    End If

                                    LocalGrid.TextMatrix(grdRowEnum.grdRowMultiplier, ColIndex) = ToSTR(.CostValue)
                                    LocalGrid.TextMatrix(grdRowEnum.grdRowCost, ColIndex) = "NA"

                            End Select

                            'Add the table type

                            If .TableUsage = tableUsageEnum.tableUsageNone Then

                                ' Single values have no size table. Otherwise an empty table name
                                ' shows "(None)", the same text FillScaleTables puts first in its
                                ' combo.
                                LocalGrid.TextMatrix(grdRowEnum.grdRowSizeTable, ColIndex) = "NA"

                            ElseIf EmptyString(.SizeScaleTable) Then

                                LocalGrid.TextMatrix(grdRowEnum.grdRowSizeTable, ColIndex) = "(None)"

                            Else
                                LocalGrid.TextMatrix(grdRowEnum.grdRowSizeTable, ColIndex) = .SizeScaleTable
                            End If

                            'The Time Table only applies to recurring costs
                            If Not RecurringCostItem(TempCost) Then
                                ' Whether a time table applies is decided from the cost type name,
                                ' not from the ID directly.
                                LocalGrid.TextMatrix(grdRowEnum.grdRowTimeTable, ColIndex) = "NA"
                            ElseIf EmptyString(.TimeScaleTable) Then
                                LocalGrid.TextMatrix(grdRowEnum.grdRowTimeTable, ColIndex) = "(None)"
                            Else
                                LocalGrid.TextMatrix(grdRowEnum.grdRowTimeTable, ColIndex) = .TimeScaleTable
                            End If

                            ' ColData tags the column as "g", the group slot, "-id" and the cost
                            ' ID, so an edit in this column can be traced back to its group and
                            ' cost.
                            LocalGrid.ColData(ColIndex) = "g" & ToSTR(GroupIndex) & "-id" & ToSTR(.CostID)
                            LocalGrid.ColWidth(ColIndex) = 160
                            LocalGrid.ColAlignment(ColIndex) = AlignmentSettings.flexAlignRightCenter
                            LocalGrid.FixedAlignment(ColIndex) = AlignmentSettings.flexAlignCenterCenter

                        End With

                    Next ItemIndex

                End If

            End With
        Next GroupIndex
    End Sub

    Friend Sub PrintAllCosts(ByRef FileNum As Integer)
        'This gets all costs - print them then when being read, use the server function to add them all together ... 
        'NOTE: Pipe mat costs should be unique as a set.  The (whole) COSTMATNAME should be unique then.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NumCosts As Integer
        Dim GroupIndex As Integer

        'Count the junction costs that we have first to see if there are any at all ...
        NumCosts = 0
        ' Four passes, for RefersToType 1, 2, 5 and 8. Each pass first counts items so the
        ' "Number=" line under the section header is correct, and skips the section when the count
        ' is 0. Sections 11, 12, 13 and 15 are the ones the junction, pipe material, fitting loss
        ' and energy readers search for. KBase items belong to no group and are not written.
        For GroupIndex = 1 To mvarNumberOfCostGroups
            If mvarCostGroup(GroupIndex).RefersToType = 1 Then
                NumCosts = NumCosts + mvarCostGroup(GroupIndex).NumberOfCostItems
            End If
        Next GroupIndex

        If NumCosts > 0 Then
            PrintLine(FileNum, "")
            PrintLine(FileNum, DatabaseObj(1).GetDBSectionHeader(11, False))
            PrintLine(FileNum, "Number= " & ToSTR(NumCosts))
            For GroupIndex = 1 To mvarNumberOfCostGroups
                'Note that this prints all the cost items of the group
                If mvarCostGroup(GroupIndex).RefersToType = 1 Then
                    ' The group writes all of its items, so the count above sums item counts, not
                    ' groups.
                    mvarCostGroup(GroupIndex).PrintGroupCostItems(FileNum)
                End If
            Next GroupIndex
        End If

        'Count # pipe material costs ..
        NumCosts = 0
        For GroupIndex = 1 To mvarNumberOfCostGroups
            If mvarCostGroup(GroupIndex).RefersToType = 2 Then
                NumCosts = NumCosts + mvarCostGroup(GroupIndex).NumberOfCostItems
            End If
        Next GroupIndex

        If NumCosts > 0 Then
            PrintLine(FileNum, "")
            PrintLine(FileNum, DatabaseObj(1).GetDBSectionHeader(12, False))
            PrintLine(FileNum, "Number= " & ToSTR(NumCosts))
            For GroupIndex = 1 To mvarNumberOfCostGroups
                If mvarCostGroup(GroupIndex).RefersToType = 2 Then
                    mvarCostGroup(GroupIndex).PrintGroupCostItems(FileNum)
                End If
            Next GroupIndex
        End If

        'Count # fitting loss costs ..
        NumCosts = 0
        For GroupIndex = 1 To mvarNumberOfCostGroups
            If mvarCostGroup(GroupIndex).RefersToType = 5 Then
                NumCosts = NumCosts + mvarCostGroup(GroupIndex).NumberOfCostItems
            End If
        Next GroupIndex

        If NumCosts > 0 Then
            PrintLine(FileNum, "")
            PrintLine(FileNum, DatabaseObj(1).GetDBSectionHeader(13, False))
            PrintLine(FileNum, "Number= " & ToSTR(NumCosts))
            For GroupIndex = 1 To mvarNumberOfCostGroups
                If mvarCostGroup(GroupIndex).RefersToType = 5 Then
                    mvarCostGroup(GroupIndex).PrintGroupCostItems(FileNum)
                End If
            Next GroupIndex
        End If

        'Count # energy costs ..
        NumCosts = 0
        For GroupIndex = 1 To mvarNumberOfCostGroups
            If mvarCostGroup(GroupIndex).RefersToType = 8 Then
                NumCosts = NumCosts + mvarCostGroup(GroupIndex).NumberOfCostItems
            End If
        Next GroupIndex

        If NumCosts > 0 Then
            PrintLine(FileNum, "")
            PrintLine(FileNum, DatabaseObj(1).GetDBSectionHeader(15, False))
            PrintLine(FileNum, "Number= " & ToSTR(NumCosts))
            For GroupIndex = 1 To mvarNumberOfCostGroups
                If mvarCostGroup(GroupIndex).RefersToType = 8 Then
                    mvarCostGroup(GroupIndex).PrintGroupCostItems(FileNum)
                End If
            Next GroupIndex
        End If

    End Sub

    Friend Sub PrintAllScaleTables(ByRef FileNum As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Write the data out here ...
        If mvarNumberOfScaleTables > 0 Then
            Dim Index As Integer
            Dim LineS As String

            PrintLine(FileNum, "")
            PrintLine(FileNum, DatabaseObj(1).GetDBSectionHeader(14, False))
            PrintLine(FileNum, "Number= " & ToSTR(mvarNumberOfScaleTables))

            ' One line per table: name, type, format, data set, power flag and Cv flag, in the
            ' order ReadAllScaleTables parses them.
            For Index = 1 To mvarNumberOfScaleTables
                ' RemoveFluidComma undoes the AddFluidComma applied to the name when it was read.
                LineS = RemoveFluidComma(mvarScaleTableName(Index), "", True)
                LineS = LineS & "," & ToSTR(mvarScaleTableType(Index))
                LineS = LineS & "," & ToSTR(mvarScaleTableFormat(Index))
                ' The data set builds its own field list, which CRawDataSet.ParseDataSetData reads
                ' back on the next load.
                LineS = LineS & "," & mvarScaleTableData(Index).BuildDataSetData(True)
                LineS = LineS & "," & ToSTR(mvarPumpPowerScaleTableDescrete(Index))
                LineS = LineS & "," & ToSTR(mvarValveCVScaleTableDescrete(Index))

                PrintLine(FileNum, LineS)
            Next Index

        End If

    End Sub

    '=======================================================================================
    '= Read all pipe material costs from a cost database file                            =
    '=======================================================================================
    Friend Sub ReadAllPipeMaterialCosts(ByRef MaterailsObj() As CPipeMaterial, ByRef NumMatsInObj As Integer, ByRef CostDBFilename As String, ByRef FileNum As Integer, ByRef ConvertCostsToInternalUnits As Boolean, ByRef DBType As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ErrCode As Integer
        Dim ErrString As String
        Dim ItemIndex As Integer
        Dim Index As Integer = 1
        Dim IsEncryptFile As Boolean
        Dim InputFound As Integer
        Dim TempCostItem As CCostItem
        Dim QualifierIndex As Integer
        Dim NewCostID As Integer
        Dim NewCostValue As Single
        Dim NewDependent2Units As String
        Dim NewDependentUnits As String
        Dim NewIndependentUnits As String
        Dim NewMaterial As String
        Dim NewMaterialSize As String
        Dim NewMaterialType As String
        Dim NewName As String
        Dim NewSizeTable As String
        Dim NewTableUsage As Integer
        Dim NewTimeTable As String
        Dim NumLinesRead As Integer
        Dim IsTableCost As Boolean
        Dim NewRefersToName As String
        Dim NewCostIndex As Integer
        Dim CostConversion As Single
        Dim Delimit As Integer = 0
        Dim NumData As Integer
        Dim TempInt As Integer
        Dim TempSingle As Single
        Dim TempString As String
        Dim LineS As String
        Dim MessageText As StringBuilder

        'DB type 3 is an encrypted file
        Select Case DBType
            Case 3
                IsEncryptFile = True
            Case Else
                IsEncryptFile = False
        End Select

        ' With conversion on, the factor comes from the file's [GENERAL] block. No block gives 1.
        ' A CostType other than 10 gives 1, and 10 is assumed when the key is absent. Otherwise
        ' MonetaryUnits must belong to unit family 20; a unit outside it shows a warning and gives
        ' 1. Every cost value read below is multiplied by the factor, so 0.5 turns a stored 200
        ' into 100.
        If ConvertCostsToInternalUnits Then
            TempString = "[GENERAL]"
            LoadHeadingData(FileNum, TempString, NumLinesRead, False, IsEncryptFile)
            ' No lines under [GENERAL] means the file carries no currency data, and values are
            ' kept as read.
            If NumLinesRead = 0 Then
                CostConversion = 1
            Else
                GetInputLine("CostType", InputFound, TempString, ErrString)
                If InputFound = 0 Then
                    TempInt = 10
                Else
                    TempInt = CInteger(TempString, False)
                End If
                If TempInt <> 10 Then
                    CostConversion = 1
                Else
                    GetInputLine("MonetaryUnits", InputFound, TempString, ErrString)
                    ' The warning names the file and the unit and uses a single OK button. Loading
                    ' goes on with a factor of 1.
                    If Not IsUnitsInFamily(20, TempString) Then
                        MessageText = New StringBuilder()
                        MessageText.AppendLine("Error opening the following cost database:")
                        MessageText.AppendLine()
                        MessageText.AppendLine(CostDBFilename)
                        MessageText.AppendLine()
                        MessageText.Append("The monetary unit of ").Append(TempString).AppendLine(" was not found in your unit database.")
                        ShowMessage(MessageText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        CostConversion = 1
                    Else
                        CostConversion = Convert_To_USDollars(TempString)
                    End If
                End If
            End If
        Else
            CostConversion = 1
        End If

        ' Section 12 holds pipe material costs. Without it nothing is read.
        TempString = DatabaseObj(1).GetDBSectionHeader(12, False)
        FindHeading(FileNum, TempString, ErrCode, False, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        ReadNumberOfItems(FileNum, "Number", NumData, ErrCode, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        ' NumData is reused for qualifier counts in the KBase branch. The For bound was fixed at
        ' loop entry, so the number of lines read is unaffected.
        For ItemIndex = 1 To NumData
            If IsEncryptFile Then
                LineS = GetEncryptLine(FileNum, 1, ErrCode)
            Else
                LineS = LineInput(FileNum)
            End If
            Index = 1

            Select Case DBType
                ' Types 2 and 3 share one layout: index, material, size, type, name, cost ID,
                ' three unit strings, table usage, value, size table and time table.
                Case 2, 3
                    GetIntegerData(LineS, Index, Delimit, NewCostIndex, ErrCode)
                    GetStringData(LineS, Index, Delimit, NewMaterial, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewMaterialSize, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewMaterialType, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewName, ErrCode, True)
                    NewName = AddFluidComma(NewName, True)
                    GetIntegerData(LineS, Index, Delimit, NewCostID, ErrCode)
                    GetStringData(LineS, Index, Delimit, NewIndependentUnits, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewDependentUnits, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewDependent2Units, ErrCode, True)
                    GetIntegerData(LineS, Index, Delimit, NewTableUsage, ErrCode)
                    GetSingleData(LineS, Index, Delimit, NewCostValue, ErrCode)
                    ' The conversion factor applies only to this single value, not to scale table
                    ' data.
                    NewCostValue = NewCostValue * CostConversion
                    GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                    NewSizeTable = AddFluidComma(TempString, True)
                    GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                    NewTimeTable = AddFluidComma(TempString, True)

                    ' The reference name joins the three fields with ", ", the comma-separated
                    ' form that AddPipeMaterialCost splits with GetFieldFromReference to look up
                    ' material, size and type.
                    NewRefersToName = NewMaterial & ", " & NewMaterialSize & ", " & NewMaterialType
                    ErrCode = AddPipeMaterialCost(MaterailsObj, NumMatsInObj, CostDBFilename, 2, NewRefersToName, NewName, NewCostID, NewMaterial, NewMaterialSize, NewMaterialType, NewIndependentUnits, NewDependentUnits, NewDependent2Units, NewTableUsage, NewCostValue, NewSizeTable, NewTimeTable)

                ' Type 4 lines are KBase costs and bypass AddPipeMaterialCost. The item is built
                ' here and appended to the flat list only, in no group, so PrintAllCosts and the
                ' group-based views do not include it.
                Case 4
                    'KBase cost
                    TempCostItem = New CCostItem
                    With TempCostItem
                        ' The first and third integers are read and dropped. The second is the
                        ' reference type and the fourth the object tag.
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        .RefersToType = TempInt
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        .ObjTag = TempInt
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        .CostID = TempInt
                        GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                        .RefersToName = TempString
                        GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                        ' The three strings are joined with "," and no space, unlike the ", " used
                        ' for types 2 and 3.
                        .RefersToName = .RefersToName & "," & TempString
                        ' A middle string of "SingleItem" means one value. Anything else means a
                        ' table follows the qualifiers.
                        If TempString = "SingleItem" Then
                            IsTableCost = False
                        Else
                            IsTableCost = True
                        End If
                        GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                        .RefersToName = .RefersToName & "," & TempString

                        .ClearAllQualifiers()
                        ' A qualifier count, then that many (integer, single, string) groups, each
                        ' handed to AddQualifier in file order.
                        GetIntegerData(LineS, Index, Delimit, NumData, ErrCode)
                        For QualifierIndex = 1 To NumData
                            GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                            GetSingleData(LineS, Index, Delimit, TempSingle, ErrCode)
                            GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                            .AddQualifier(TempInt, TempSingle, TempString)
                        Next QualifierIndex

                        ' Table costs parse their data into KBaseCost and get TableUsage 2, which
                        ' makes ConvertKBaseToScaleTables turn them into scale tables. Single
                        ' values get TableUsage 0. The conversion factor is not applied on this
                        ' path.
                        If IsTableCost Then
                            .KBaseCost.ParseDataSetData(LineS, Index, True)
                            .CostValue = -9999
                            .TableUsage = 2
                        Else
                            GetSingleData(LineS, Index, Delimit, TempSingle, ErrCode)
                            .CostValue = TempSingle
                            .TableUsage = 0
                        End If
                    End With

                    ' Appended exactly as the grouped costs are, so Index, set below, equals the
                    ' slot.
                    mvarNumberOfCostItems = mvarNumberOfCostItems + 1
                    ReDim Preserve mvarCostItem(mvarNumberOfCostItems)
                    mvarCostItem(mvarNumberOfCostItems) = TempCostItem
                    ' Only the local variable is cleared; the list slot keeps the item.
                    TempCostItem = Nothing

                    With mvarCostItem(mvarNumberOfCostItems)
                        ' Marks the item so ConvertKBaseToScaleTables picks it up.
                        .IsKBaseCost = True
                        .Index = mvarNumberOfCostItems
                        .CostFileName = CostDBFilename
                        .CostDBDesc = GetConnectedDBDesc(CostDBFilename)
                        .CostDBIndex = GetDBIndex(.CostDBDesc)
                        .JctType = 0
                        .CostType = GetObjectiveCostTypeFromID(.CostID)
                        .CostPer = GetCostPerFromID(.CostID)
                        .UsedByJct = DoesCostApplyTo(.CostID, 1)
                        .UsedByPipe = DoesCostApplyTo(.CostID, 2)
                        ' Units come from the parsed KBase data: X units for the independent side
                        ' and the first Y group's units for the dependent side.
                        .IndependentUnits = .KBaseCost.XUnits
                        .DependentUnits = .KBaseCost.YUnits(1)
                    End With
            End Select
        Next ItemIndex

    End Sub

    '=======================================================================================
    '= Read all junction costs from a cost database file                                 =
    '=======================================================================================
    Friend Sub ReadAllJctCosts(ByRef TempCustomJct() As CCustomJct, ByRef NumTempCustomJct As Integer, ByRef CostDBFilename As String, ByRef FileNum As Integer, ByRef ConvertCostsToInternalUnits As Boolean, ByRef DBType As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ErrCode As Integer
        Dim ErrString As String
        Dim ItemIndex As Integer
        Dim Index As Integer = 1
        Dim IsEncryptFile As Boolean
        Dim InputFound As Integer
        Dim TempCostItem As CCostItem
        Dim QualifierIndex As Integer
        Dim NewCostID As Integer
        Dim NewCostValue As Single
        Dim NewDependent2Units As String
        Dim NewDependentUnits As String
        Dim NewIndependentUnits As String
        Dim NewMaterial As String
        Dim NewMaterialSize As String
        Dim NewMaterialType As String
        Dim NewName As String
        Dim NewSizeTable As String
        Dim NewTableUsage As Integer
        Dim NewTimeTable As String
        Dim NumLinesRead As Integer
        Dim IsTableCost As Boolean
        Dim NewRefersToName As String
        Dim NewCostIndex As Integer
        Dim CostConversion As Single
        Dim Delimit As Integer = 0
        Dim NumData As Integer
        Dim TempInt As Integer
        Dim TempCostID As Integer
        Dim TempSingle As Single
        Dim TempString As String
        Dim LineS As String

        'DB type 3 is an encrypted file
        Select Case DBType
            Case 3
                IsEncryptFile = True
            Case Else
                IsEncryptFile = False
        End Select

        ' Same [GENERAL] rules as the pipe material reader, except that the monetary unit goes to
        ' Convert_To_USDollars without the unit-family check or warning.
        If ConvertCostsToInternalUnits Then
            TempString = "[GENERAL]"
            LoadHeadingData(FileNum, TempString, NumLinesRead, False, IsEncryptFile)
            If NumLinesRead = 0 Then
                CostConversion = 1
            Else
                GetInputLine("CostType", InputFound, TempString, ErrString)
                If InputFound = 0 Then
                    TempInt = 10
                Else
                    TempInt = CInteger(TempString, False)
                End If
                If TempInt <> 10 Then
                    CostConversion = 1
                Else
                    GetInputLine("MonetaryUnits", InputFound, TempString, ErrString)
                    ' No check against the unit database here, unlike the pipe material reader.
                    CostConversion = Convert_To_USDollars(TempString)
                End If
            End If
        Else
            CostConversion = 1
        End If

        ' Section 11 holds junction costs. Without it nothing is read.
        TempString = DatabaseObj(1).GetDBSectionHeader(11, False)
        FindHeading(FileNum, TempString, ErrCode, False, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        ReadNumberOfItems(FileNum, "Number", NumData, ErrCode, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        For ItemIndex = 1 To NumData
            If IsEncryptFile Then
                LineS = GetEncryptLine(FileNum, 1, ErrCode)
            Else
                LineS = LineInput(FileNum)
            End If
            Index = 1

            Select Case DBType
                Case 2, 3
                    ' Same field order as pipe material lines, except that two reference strings
                    ' come before material, size and type.
                    GetIntegerData(LineS, Index, Delimit, NewCostIndex, ErrCode)
                    GetStringData(LineS, Index, Delimit, NewRefersToName, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                    ' The reference name is "<first>, <second>", and AddJctCost reads its first
                    ' field as the junction type name.
                    NewRefersToName = NewRefersToName & ", " & TempString
                    GetStringData(LineS, Index, Delimit, NewMaterial, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewMaterialSize, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewMaterialType, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewName, ErrCode, True)
                    NewName = AddFluidComma(NewName, True)
                    GetIntegerData(LineS, Index, Delimit, NewCostID, ErrCode)
                    GetStringData(LineS, Index, Delimit, NewIndependentUnits, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewDependentUnits, ErrCode, True)
                    GetStringData(LineS, Index, Delimit, NewDependent2Units, ErrCode, True)
                    GetIntegerData(LineS, Index, Delimit, NewTableUsage, ErrCode)
                    GetSingleData(LineS, Index, Delimit, NewCostValue, ErrCode)
                    NewCostValue = NewCostValue * CostConversion
                    GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                    NewSizeTable = AddFluidComma(TempString, True)
                    GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                    NewTimeTable = AddFluidComma(TempString, True)

                    ' Every type 2 or 3 junction cost is added with reference type 1.
                    ErrCode = AddJctCost(CostDBFilename, 1, NewRefersToName, NewName, NewCostID, NewMaterial, NewMaterialSize, NewMaterialType, NewIndependentUnits, NewDependentUnits, NewDependent2Units, NewTableUsage, NewCostValue, NewSizeTable, NewTimeTable)

                Case 4
                    'KBase cost
                    TempCostItem = New CCostItem
                    With TempCostItem
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        .RefersToType = TempInt
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        ' Only reference type 1 carries the extra junction-type integer, so every
                        ' later field sits one position further on for that case.
                        If .RefersToType = 1 Then
                            GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                            .JctType = TempInt
                        End If
                        GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                        .ObjTag = TempInt
                        GetIntegerData(LineS, Index, Delimit, TempCostID, ErrCode)
                        .CostID = TempCostID
                        GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                        .RefersToName = TempString
                        GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                        .RefersToName = .RefersToName & "," & TempString
                        If TempString = "SingleItem" Then
                            IsTableCost = False
                        Else
                            IsTableCost = True
                        End If
                        GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                        .RefersToName = .RefersToName & "," & TempString

                        .ClearAllQualifiers()
                        GetIntegerData(LineS, Index, Delimit, NumData, ErrCode)
                        For QualifierIndex = 1 To NumData
                            GetIntegerData(LineS, Index, Delimit, TempInt, ErrCode)
                            GetSingleData(LineS, Index, Delimit, TempSingle, ErrCode)
                            GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
                            .AddQualifier(TempInt, TempSingle, TempString)
                        Next QualifierIndex

                        If IsTableCost Then
                            .KBaseCost.ParseDataSetData(LineS, Index, True)
                            .CostValue = -9999
                            .TableUsage = 2
                        Else
                            GetSingleData(LineS, Index, Delimit, TempSingle, ErrCode)
                            .CostValue = TempSingle
                            .TableUsage = 0
                        End If
                    End With

                    ' As in the pipe material reader, the KBase item joins the flat list only and
                    ' gets no group.
                    mvarNumberOfCostItems = mvarNumberOfCostItems + 1
                    ReDim Preserve mvarCostItem(mvarNumberOfCostItems)
                    mvarCostItem(mvarNumberOfCostItems) = TempCostItem
                    TempCostItem = Nothing

                    With mvarCostItem(mvarNumberOfCostItems)
                        .IsKBaseCost = True
                        .Index = mvarNumberOfCostItems
                        .CostFileName = CostDBFilename
                        .CostDBDesc = GetConnectedDBDesc(CostDBFilename)
                        .CostDBIndex = GetDBIndex(.CostDBDesc)
                        .CostType = GetObjectiveCostTypeFromID(.CostID)
                        .CostPer = GetCostPerFromID(.CostID)
                        .UsedByJct = DoesCostApplyTo(.CostID, 1)
                        .UsedByPipe = DoesCostApplyTo(.CostID, 2)
                        .IndependentUnits = .KBaseCost.XUnits
                        .DependentUnits = .KBaseCost.YUnits(1)
                    End With
            End Select
        Next ItemIndex

    End Sub

    '=======================================================================================
    '= Read all fitting loss costs from a cost database file                             =
    '=======================================================================================
    Friend Sub ReadAllAddLossCosts(ByRef CostDBFilename As String, ByRef FileNum As Integer, ByRef ConvertCostsToInternalUnits As Boolean, ByRef IsEncryptFile As Boolean)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ErrCode As Integer
        Dim ErrString As String
        Dim Index As Integer = 1
        Dim InputFound As Integer
        Dim ItemIndex As Integer
        Dim NewCostID As Integer
        Dim NewCostValue As Single
        Dim NewDependent2Units As String
        Dim NewDependentUnits As String
        Dim NewIndependentUnits As String
        Dim NewMaterial As String
        Dim NewMaterialSize As String
        Dim NewMaterialType As String
        Dim NewName As String
        Dim NewSizeTable As String
        Dim NewTableUsage As Integer
        Dim NewTimeTable As String
        Dim NumLinesRead As Integer
        Dim NewRefersToName As String
        Dim NewCostIndex As Integer
        Dim CostConversion As Single
        Dim Delimit As Integer = 0
        Dim TempInt As Integer
        Dim TempString As String
        Dim LineS As String

        ' Same [GENERAL] rules as ReadAllJctCosts. The caller supplies IsEncryptFile directly, and
        ' every record uses one layout whatever the database type.
        If ConvertCostsToInternalUnits Then
            TempString = "[GENERAL]"
            LoadHeadingData(FileNum, TempString, NumLinesRead, False, IsEncryptFile)
            If NumLinesRead = 0 Then
                CostConversion = 1
            Else
                GetInputLine("CostType", InputFound, TempString, ErrString)
                If InputFound = 0 Then
                    TempInt = 10
                Else
                    TempInt = CInteger(TempString, False)
                End If
                If TempInt <> 10 Then
                    CostConversion = 1
                Else
                    GetInputLine("MonetaryUnits", InputFound, TempString, ErrString)
                    CostConversion = Convert_To_USDollars(TempString)
                End If
            End If
        Else
            CostConversion = 1
        End If

        ' Section 13 holds fitting loss costs. Without it nothing is read.
        TempString = DatabaseObj(1).GetDBSectionHeader(13, False)
        FindHeading(FileNum, TempString, ErrCode, False, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        ReadNumberOfItems(FileNum, "Number", TempInt, ErrCode, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        ' TempInt is only the loop bound here, fixed when the For starts.
        For ItemIndex = 1 To TempInt
            If IsEncryptFile Then
                LineS = GetEncryptLine(FileNum, 1, ErrCode)
            Else
                LineS = LineInput(FileNum)
            End If
            Index = 1

            GetIntegerData(LineS, Index, Delimit, NewCostIndex, ErrCode)
            ' The reference name is one string, used whole as the group key.
            GetStringData(LineS, Index, Delimit, NewRefersToName, ErrCode, True)
            GetStringData(LineS, Index, Delimit, NewMaterial, ErrCode, True)
            GetStringData(LineS, Index, Delimit, NewMaterialSize, ErrCode, True)
            GetStringData(LineS, Index, Delimit, NewMaterialType, ErrCode, True)
            GetStringData(LineS, Index, Delimit, NewName, ErrCode, True)
            NewName = AddFluidComma(NewName, True)
            GetIntegerData(LineS, Index, Delimit, NewCostID, ErrCode)
            GetStringData(LineS, Index, Delimit, NewIndependentUnits, ErrCode, True)
            GetStringData(LineS, Index, Delimit, NewDependentUnits, ErrCode, True)
            GetStringData(LineS, Index, Delimit, NewDependent2Units, ErrCode, True)
            GetIntegerData(LineS, Index, Delimit, NewTableUsage, ErrCode)
            GetSingleData(LineS, Index, Delimit, NewCostValue, ErrCode)
            ' Each value is scaled by the same conversion factor before it is stored.
            NewCostValue = NewCostValue * CostConversion
            GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
            NewSizeTable = AddFluidComma(TempString, True)
            GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
            NewTimeTable = AddFluidComma(TempString, True)

            ' Each cost is added with reference type 5, the type PrintAllCosts writes under
            ' section 13.
            ErrCode = AddAddLossCost(CostDBFilename, 5, NewRefersToName, NewName, NewCostID, NewMaterial, NewMaterialSize, NewMaterialType, NewIndependentUnits, NewDependentUnits, NewDependent2Units, NewTableUsage, NewCostValue, NewSizeTable, NewTimeTable)
        Next ItemIndex

    End Sub

    '=======================================================================================
    '= Read the global multipliers of a cost database                                    =
    '=======================================================================================
    Friend Sub ReadDBGlobalMultipliers(ByRef CostDBFilename As String, ByRef FileNum As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ErrString As String
        Dim InputFound As Integer = 0
        Dim MultIndex As Integer
        Dim NumLinesRead As Integer
        Dim HeaderKey As String
        Dim TempString As String

        ' A positive FileNum loads the [GENERAL] block from that file. Otherwise the line count of
        ' heading data loaded earlier is used. With no lines, nothing is recorded for this file.
        If FileNum > 0 Then
            TempString = "[GENERAL]"
            LoadHeadingData(FileNum, TempString, NumLinesRead, False, False)
        Else
            NumLinesRead = GetNumLinesRead()
        End If

        If NumLinesRead = 0 Then
            Exit Sub
        End If

        ' One new database slot per call. ReDim Preserve keeps earlier columns because only the
        ' last dimension grows.
        mvarNumGlobalMultiplierDBs = mvarNumGlobalMultiplierDBs + 1
        ReDim Preserve mvarGlobalMultiplierDBFileName(mvarNumGlobalMultiplierDBs)
        mvarGlobalMultiplierDBFileName(mvarNumGlobalMultiplierDBs) = CostDBFilename
        ReDim Preserve mvarGlobalMultiplier(10, mvarNumGlobalMultiplierDBs)

        ' Each of the ten multipliers starts at 1 and is replaced only when its key is present. A
        ' file that lists only PipeMaterialMultiplier stores the parsed value at number 1 and 1
        ' for the other nine.
        For MultIndex = 1 To 10
            'Default multiplier is 1
            mvarGlobalMultiplier(MultIndex, mvarNumGlobalMultiplierDBs) = 1
            HeaderKey = GetGlobalMultiplierHeader(MultIndex, False)
            ' The key comes from GetGlobalMultiplierHeader with GetDisplayString False, the same
            ' names used in the file.
            GetInputLine(HeaderKey, InputFound, TempString, ErrString)
            If InputFound > 0 Then
                mvarGlobalMultiplier(MultIndex, mvarNumGlobalMultiplierDBs) = CSingle(TempString, False, False)
            End If
        Next MultIndex

    End Sub

    '=======================================================================================
    '= Add a junction cost to its cost group (creating the group if needed)              =
    '=======================================================================================
    Friend Function AddJctCost(ByRef NewCostFileName As String, ByRef NewRefersToType As Integer, ByRef NewRefersToName As String, ByRef NewName As String, ByRef NewCostID As Integer, ByRef NewMaterial As String, ByRef NewMaterialSize As String, ByRef NewMaterialType As String, ByRef NewIndependentUnits As String, ByRef NewDependentUnits As String, ByRef NewDependent2Units As String, ByRef NewTableUsage As Integer, ByRef NewCostValue As Single, ByRef NewSizeTable As String, ByRef NewTimeTable As String) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NewGroupIndex As Integer

        AddJctCost = 0
        ' Matched by the full reference name; with the both lookup type only an exact match
        ' counts. A new group is appended at the end with no ordering, unlike pipe material
        ' groups.
        NewGroupIndex = FindCostGroupIndex(NewRefersToName, objtypesEnum.objtypeBoth)

        Dim NewCostItemIndex As Integer
        ' The new group is created empty; its fields are filled after the item is built.
        If NewGroupIndex = 0 Then
            mvarNumberOfCostGroups = mvarNumberOfCostGroups + 1
            ReDim Preserve mvarCostGroup(mvarNumberOfCostGroups)
            mvarCostGroup(mvarNumberOfCostGroups) = New CCostGroup
            NewGroupIndex = mvarNumberOfCostGroups
        Else
            NewCostItemIndex = mvarCostGroup(NewGroupIndex).GetGroupCostItemIndex(NewCostID)
        End If

        Dim JctType As Integer
        Dim JctTypeName As String

        'The first field of the reference name is the junction type
        JctTypeName = GetFieldFromReference(1, NewRefersToName, sepTypeEnum.SepTypeComma)
        ' The junction type comes from the first reference field, for example "Pump" in "Pump,
        ' P1", and is stored on both the new item and the group.
        JctType = GetJctTypeFromName(JctTypeName)

        mvarNumberOfCostItems = mvarNumberOfCostItems + 1
        ReDim Preserve mvarCostItem(mvarNumberOfCostItems)
        mvarCostItem(mvarNumberOfCostItems) = New CCostItem
        With mvarCostItem(mvarNumberOfCostItems)
            .Index = mvarNumberOfCostItems
            .GroupIndex = NewGroupIndex
            .CostFileName = NewCostFileName
            .CostDBDesc = GetConnectedDBDesc(NewCostFileName)
            .CostDBIndex = GetDBIndex(.CostDBDesc)
            .RefersToType = NewRefersToType
            .RefersToName = NewRefersToName
            .JctType = JctType
            .Name = NewName
            .CostID = NewCostID
            .CostType = GetObjectiveCostTypeFromID(NewCostID)
            .CostPer = GetCostPerFromID(NewCostID)
            .UsedByJct = DoesCostApplyTo(NewCostID, 1)
            .UsedByPipe = DoesCostApplyTo(NewCostID, 2)
            .DependentUnits = NewDependentUnits
            .IndependentUnits = NewIndependentUnits
            .CostValue = NewCostValue
            .MaterialName = NewMaterial
            .MaterialSize = NewMaterialSize
            .MaterialType = NewMaterialType
            .TableUsage = NewTableUsage
            .Dependent2Units = NewDependent2Units
            .SizeScaleTable = NewSizeTable
            .TimeScaleTable = NewTimeTable
        End With

        With mvarCostGroup(NewGroupIndex)
            .CostFileName = NewCostFileName
            .CostDBDesc = GetConnectedDBDesc(NewCostFileName)
            .RefersToType = NewRefersToType
            .RefersToName = NewRefersToName
            .JctType = JctType
            ' Group fields are rewritten with the same values on every add. The function returns
            ' AddCostItem's result.
            AddJctCost = .AddCostItem(mvarCostItem(mvarNumberOfCostItems))
        End With

    End Function

    '=======================================================================================
    '= Add a fitting loss cost to its cost group (creating the group if needed)          =
    '=======================================================================================
    Friend Function AddAddLossCost(ByRef NewCostFileName As String, ByRef NewRefersToType As Integer, ByRef NewRefersToName As String, ByRef NewName As String, ByRef NewCostID As Integer, ByRef NewMaterial As String, ByRef NewMaterialSize As String, ByRef NewMaterialType As String, ByRef NewIndependentUnits As String, ByRef NewDependentUnits As String, ByRef NewDependent2Units As String, ByRef NewTableUsage As Integer, ByRef NewCostValue As Single, ByRef NewSizeTable As String, ByRef NewTimeTable As String) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NewGroupIndex As Integer

        AddAddLossCost = 0
        ' Same find-or-append group rule as AddJctCost.
        NewGroupIndex = FindCostGroupIndex(NewRefersToName, objtypesEnum.objtypeBoth)

        Dim NewCostItemIndex As Integer
        If NewGroupIndex = 0 Then
            mvarNumberOfCostGroups = mvarNumberOfCostGroups + 1
            ReDim Preserve mvarCostGroup(mvarNumberOfCostGroups)
            mvarCostGroup(mvarNumberOfCostGroups) = New CCostGroup
            NewGroupIndex = mvarNumberOfCostGroups
        Else
            NewCostItemIndex = mvarCostGroup(NewGroupIndex).GetGroupCostItemIndex(NewCostID)
        End If

        mvarNumberOfCostItems = mvarNumberOfCostItems + 1
        ReDim Preserve mvarCostItem(mvarNumberOfCostItems)
        mvarCostItem(mvarNumberOfCostItems) = New CCostItem

        ' Never assigned, so the group's JctType becomes 0, the same value the item gets.
        Dim JctType As Integer
        With mvarCostItem(mvarNumberOfCostItems)
            .Index = mvarNumberOfCostItems
            .GroupIndex = NewGroupIndex
            .CostFileName = NewCostFileName
            .CostDBDesc = GetConnectedDBDesc(NewCostFileName)
            .CostDBIndex = GetDBIndex(.CostDBDesc)
            .RefersToType = NewRefersToType
            .RefersToName = NewRefersToName
            .JctType = 0
            .Name = NewName
            .CostID = NewCostID
            .CostType = GetObjectiveCostTypeFromID(NewCostID)
            .CostPer = GetCostPerFromID(NewCostID)
            ' Fitting loss items are marked as used by neither junctions nor pipes, while the
            ' other Add functions ask DoesCostApplyTo.
            .UsedByJct = False
            .UsedByPipe = False
            .DependentUnits = NewDependentUnits
            .IndependentUnits = NewIndependentUnits
            .CostValue = NewCostValue
            .SizeScaleTable = NewSizeTable
            .TimeScaleTable = NewTimeTable
            .MaterialName = NewMaterial
            .MaterialSize = NewMaterialSize
            .MaterialType = NewMaterialType
            .TableUsage = NewTableUsage
            .Dependent2Units = NewDependent2Units
        End With

        With mvarCostGroup(NewGroupIndex)
            .CostFileName = NewCostFileName
            .CostDBDesc = GetConnectedDBDesc(NewCostFileName)
            .RefersToType = NewRefersToType
            .RefersToName = NewRefersToName
            ' This is the unassigned local, so the group gets 0.
            .JctType = JctType
            AddAddLossCost = .AddCostItem(mvarCostItem(mvarNumberOfCostItems))
        End With

    End Function
    ''' <summary>
    ''' Declared without a return type, so the result is Object holding a Boolean. Any ObjType other
    ''' than 1 or 2 returns False.
    ''' </summary>
    Private Function DoesCostApplyTo(ByRef LocalCostID As Integer, ByRef ObjType As Integer)
        'Assume a cost type = 2 numbers; the 1st # = the object type, 2ns the variable type.  This is determined in the respective pipe/jct/pump/tank costs
        'form ... the deal is that BOTH variable types or ... 1=A SINGLE item 2=a function of DIAMETER (for pipe mat costs)
        'levels/volumes/areas/head/flow rate ... vs (for jct costs) or just a variable cost (pumps) or costs which are not a
        'function of any single varable at all but are instead a constant (Tanks).  So these 2nd level variables can be
        'mixed and matched.  The 1st level variable (the obj type) is where we store a little less data in our CCostItem object
        'so we dont' have to store the cost applies to each object type.

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim CostType As String

        ' Takes the last two decimal digits of the ID. Junctions (ObjType 1) need the tens digit
        ' to be 1, and pipes (ObjType 2) need the units digit to be 1. Example: 10010111 ends in
        ' "11" and applies to both, while 10010301 ends in "01" and applies to pipes only. A
        ' one-digit ID gives Substring a negative start and raises an error.
        CostType = ToSTR(LocalCostID).Substring(ToSTR(LocalCostID).Length - 2)
        DoesCostApplyTo = False
        If ObjType = 1 Then
            'this is a node
            If CostType.Substring(0, 1) = "1" Then
                DoesCostApplyTo = True
            End If
        ElseIf ObjType = 2 Then
            If CostType.Substring(CostType.Length - 1) = "1" Then
                DoesCostApplyTo = True
            End If
        End If
    End Function

#Region "C1 Grid Related Functions"

    Friend Sub FillScaleTables(ByRef Combo1 As AFTComboBox, ByRef TableType As scaletableEnum, ByRef TableFormat As tableUsageEnum)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim DisplayedValue As String
        Dim ScaleTableIndex As Integer
        Dim StoreLastValue As Boolean

        ' The visible text is remembered only when an entry is selected, so the same table can be
        ' selected again after the list is rebuilt.
        With Combo1
            DisplayedValue = ""
            If .SelectedIndex >= 0 Then
                If Not EmptyString(.Text) Then
                    DisplayedValue = .Text
                End If
            End If
            .BindStart()
            .BindEnd()
            ' "(None)" is always entry 0.
            .AFTListAdd("(None)", -1)

            'And ... Set up some costing items like option-type menu items ...
            For ScaleTableIndex = 1 To mvarNumberOfScaleTables
                ' A table is listed when its type matches and its format either matches or is
                ' None.
                If mvarScaleTableType(ScaleTableIndex) = TableType Then
                    If ((mvarScaleTableFormat(ScaleTableIndex) = TableFormat) Or (mvarScaleTableFormat(ScaleTableIndex) = tableUsageEnum.tableUsageNone)) Then
                        .AFTListAdd(mvarScaleTableName(ScaleTableIndex), -1)
                    End If
                End If
            Next ScaleTableIndex

            ' Entry 0 is selected first, so "(None)" stays selected when the earlier text is
            ' absent or not found again.
            .SelectedIndex = 0 'this sets the selected index to (none)

            ' Change_ComboBox_ListIndex looks up the remembered text in the rebuilt list.
            If Not String.IsNullOrEmpty(DisplayedValue) Then
                'Reselect the value that was displayed before
                StoreLastValue = Change_ComboBox_ListIndex(Combo1, DisplayedValue, False, False, False)
            End If
        End With

    End Sub
#End Region

    Friend Sub RenameScaleTable(ByRef TableDBFileName As String, ByRef OldScaleTableName As String, ByRef NewScaleTableName As String)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim CostItemIndex As Integer
        Dim ScaleTableIndex As Integer

        ' The lookup is by name alone, taking the first match in any file. Nothing happens if no
        ' table has the old name.
        ScaleTableIndex = GetScaleTableIndex("", OldScaleTableName)
        If ScaleTableIndex > 0 Then
            mvarScaleTableName(ScaleTableIndex) = NewScaleTableName
            For CostItemIndex = 1 To mvarNumberOfCostItems
                With mvarCostItem(CostItemIndex)
                    'If two different names - rename those as well ...
                    If .SizeScaleTable = OldScaleTableName Then
                        ' Cost items that name the old table in their size or time field are
                        ' renamed too, so TableIsUsed and the grid keep finding the table.
                        .SizeScaleTable = NewScaleTableName
                    End If
                    If .TimeScaleTable = OldScaleTableName Then
                        .TimeScaleTable = NewScaleTableName
                    End If
                End With
            Next CostItemIndex
        End If

    End Sub
    '==================================================================================================================
    '= Note that these are scale tables and thus are not available as cost variable formats so we must exclude them  =
    '= from the list of cost variable formats.                                                                        =
    '==================================================================================================================
    Friend Function TableFormatText(ByRef TableFormat As tableUsageEnum) As String
        ' Formats other than these three return Nothing.
        Select Case TableFormat
            Case tableUsageEnum.tableUsageNone
                TableFormatText = "None"
            Case tableUsageEnum.tableUsageMultiplier
                TableFormatText = "Multiplier"
            Case tableUsageEnum.tableUsageCost
                TableFormatText = "Cost"
        End Select

    End Function
    '===========================================================================================
    '= Return the index of a table format, given the corresponding text                 =
    '===========================================================================================
    Friend Function TableFormatIndexFromText(ByRef InString As String) As tableUsageEnum
        Dim NoteTypeIndex As tableUsageEnum

        TableFormatIndexFromText = -1
        ' A For over an enum steps through each underlying value from None to Cost. The first
        ' value whose text equals InString is returned, and -1 when none matches.
        For NoteTypeIndex = tableUsageEnum.tableUsageNone To tableUsageEnum.tableUsageCost
            If TableFormatText(NoteTypeIndex) = InString Then
                TableFormatIndexFromText = NoteTypeIndex
                Exit Function
            End If
        Next NoteTypeIndex

    End Function
    '===========================================================================================
    '= Return the index of a table type, given the corresponding text                 =
    '===========================================================================================
    Friend Function TableTypeIndexFromText(ByRef InString As String) As scaletableEnum
        Dim NoteTypeIndex As scaletableEnum

        TableTypeIndexFromText = -1
        ' Tries each value from Size to Cv against TableTypeText. Only the exact text matches, so
        ' "Diam" gives -1 and "Diameter" gives the size type.
        For NoteTypeIndex = scaletableEnum.scaletableSize To scaletableEnum.scaletableCv
            If TableTypeText(NoteTypeIndex) = InString Then
                TableTypeIndexFromText = NoteTypeIndex
                Exit Function
            End If
        Next NoteTypeIndex

    End Function
    Friend Function TableTypeText(ByRef TableType As scaletableEnum) As String
        ' Types other than these four return Nothing.
        Select Case TableType
            Case scaletableEnum.scaletableSize
                TableTypeText = "Diameter"
            Case scaletableEnum.scaletableTime
                TableTypeText = "Time"
            Case scaletableEnum.scaletablePower
                TableTypeText = "Power"
            Case scaletableEnum.scaletableCv
                TableTypeText = "Cv Valve"
        End Select
    End Function

    Friend Sub DeleteScaleTable(ByRef TableDBFileName As String, ByRef ScaleTableName As String)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ScaleTableIndex As Integer

        ' The lookup is by name alone, taking the first match. The last table's entries are copied
        ' into the freed slot and the count drops by one, so table order changes: deleting table 2
        ' of 5 puts table 5 at slot 2 and leaves 4 tables.
        ScaleTableIndex = GetScaleTableIndex("", ScaleTableName)
        If ScaleTableIndex > 0 Then
            'Removes the scaletable from the list by moving the last one into its place
            mvarScaleTableDBFileName(ScaleTableIndex) = mvarScaleTableDBFileName(mvarNumberOfScaleTables)
            mvarScaleTableName(ScaleTableIndex) = mvarScaleTableName(mvarNumberOfScaleTables)
            mvarScaleTableType(ScaleTableIndex) = mvarScaleTableType(mvarNumberOfScaleTables)
            mvarScaleTableFormat(ScaleTableIndex) = mvarScaleTableFormat(mvarNumberOfScaleTables)
            ' The data is copied into the object already at this slot with CopyMeFrom, rather than
            ' by assigning the last slot's reference.
            mvarScaleTableData(ScaleTableIndex).CopyMeFrom(mvarScaleTableData(mvarNumberOfScaleTables))
            mvarPumpPowerScaleTableDescrete(ScaleTableIndex) = mvarPumpPowerScaleTableDescrete(mvarNumberOfScaleTables)
            mvarValveCVScaleTableDescrete(ScaleTableIndex) = mvarValveCVScaleTableDescrete(mvarNumberOfScaleTables)

            ' Once the count drops, the last slot lies outside every count-bounded loop.
            mvarNumberOfScaleTables = mvarNumberOfScaleTables - 1
            ReDim Preserve mvarScaleTableDBFileName(mvarNumberOfScaleTables)
            ReDim Preserve mvarScaleTableName(mvarNumberOfScaleTables)
            ReDim Preserve mvarScaleTableType(mvarNumberOfScaleTables)
            ReDim Preserve mvarScaleTableFormat(mvarNumberOfScaleTables)
            ReDim Preserve mvarScaleTableData(mvarNumberOfScaleTables)
        End If

    End Sub

    '=======================================================================================
    '= Add an energy cost to its cost group (creating the group if needed)               =
    '=======================================================================================
    Friend Function AddEnergyCost(ByRef NewCostFileName As String, ByRef NewRefersToType As Integer, ByRef NewFormatType As Integer, ByRef NewRefersToName As String, ByRef NewName As String, ByRef NewCostID As Integer, ByRef NewIndependentUnits As String, ByRef NewDependentUnits As String, ByRef StartStopTimeUnits As String, ByRef NewTableUsage As Integer, ByRef NewCostValue As Single, ByRef NewStartTime As Single, ByRef NewStopTime As Single, ByRef NewSizeTable As String, ByRef NewTimeTable As String) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NewGroupIndex As Integer

        AddEnergyCost = 0
        ' Same find-or-append group rule as AddJctCost.
        NewGroupIndex = FindCostGroupIndex(NewRefersToName, objtypesEnum.objtypeBoth)

        Dim NewCostItemIndex As Integer
        If NewGroupIndex = 0 Then
            mvarNumberOfCostGroups = mvarNumberOfCostGroups + 1
            ReDim Preserve mvarCostGroup(mvarNumberOfCostGroups)
            mvarCostGroup(mvarNumberOfCostGroups) = New CCostGroup
            NewGroupIndex = mvarNumberOfCostGroups
        Else
            NewCostItemIndex = mvarCostGroup(NewGroupIndex).GetGroupCostItemIndex(NewCostID)
        End If

        mvarNumberOfCostItems = mvarNumberOfCostItems + 1
        ReDim Preserve mvarCostItem(mvarNumberOfCostItems)
        mvarCostItem(mvarNumberOfCostItems) = New CCostItem
        With mvarCostItem(mvarNumberOfCostItems)
            ' Energy items set DataVersion 1 and FormatType, which the other Add functions leave
            ' unset.
            .DataVersion = 1
            .FormatType = NewFormatType
            .Index = mvarNumberOfCostItems
            .GroupIndex = NewGroupIndex
            .CostFileName = NewCostFileName
            ' The database description is the reference name itself, not the GetConnectedDBDesc
            ' value the other Add functions use, and CostDBIndex is derived from it.
            .CostDBDesc = NewRefersToName
            .CostDBIndex = GetDBIndex(.CostDBDesc)
            .RefersToType = NewRefersToType
            .RefersToName = NewRefersToName
            .Name = NewName
            .CostID = NewCostID
            .CostType = GetObjectiveCostTypeFromID(NewCostID)
            .CostPer = GetCostPerFromID(NewCostID)
            .UsedByJct = DoesCostApplyTo(NewCostID, 1)
            .UsedByPipe = DoesCostApplyTo(NewCostID, 2)
            .IndependentUnits = NewIndependentUnits
            .DependentUnits = NewDependentUnits
            ' Dependent2Units holds the units of StartTime and StopTime here.
            .Dependent2Units = StartStopTimeUnits
            .CostValue = NewCostValue
            ' Material, size and type are set to "None", not left empty, so the grid shows "None"
            ' in those rows.
            .MaterialName = "None"
            .MaterialSize = "None"
            .MaterialType = "None"
            .TableUsage = NewTableUsage
            .SizeScaleTable = NewSizeTable
            .TimeScaleTable = NewTimeTable
            .StartTime = NewStartTime
            .StopTime = NewStopTime
        End With

        With mvarCostGroup(NewGroupIndex)
            .CostFileName = NewCostFileName
            .CostDBDesc = NewRefersToName
            .RefersToType = NewRefersToType
            .RefersToName = NewRefersToName
            AddEnergyCost = .AddCostItem(mvarCostItem(mvarNumberOfCostItems))
        End With

    End Function

    '=======================================================================================
    '= Read all energy costs from a cost database file                                   =
    '=======================================================================================
    Friend Sub ReadAllEnergyCosts(ByRef CostDBFilename As String, ByRef FileNum As Integer, ByRef ConvertCostsToInternalUnits As Boolean, ByRef IsEncryptFile As Boolean)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ErrCode As Integer
        Dim ErrString As String
        Dim ItemIndex As Integer
        Dim Index As Integer = 1
        Dim InputFound As Integer
        Dim NewCostID As Integer
        Dim NewCostValue As Single
        Dim FileRefersToType As Integer
        Dim NewDependentUnits As String
        Dim NewFormatType As Integer
        Dim NewIndependentUnits As String
        Dim NewName As String
        Dim NewSizeTable As String
        Dim StartStopTimeUnits As String
        Dim NewStartTime As Single
        Dim NewStopTime As Single
        Dim NewTableUsage As Integer
        Dim NewTimeTable As String
        Dim NumLinesRead As Integer
        Dim NewRefersToName As String
        Dim NewCostIndex As Integer
        Dim CostConversion As Single
        Dim Delimit As Integer = 0
        Dim TempInt As Integer
        Dim TempString As String
        Dim LineS As String

        ' Same conversion pattern as the other readers, except that CostType is converted without
        ' first checking InputFound.
        If ConvertCostsToInternalUnits Then
            TempString = "[GENERAL]"
            LoadHeadingData(FileNum, TempString, NumLinesRead, False, IsEncryptFile)
            If NumLinesRead = 0 Then
                CostConversion = 1
            Else
                GetInputLine("CostType", InputFound, TempString, ErrString)
                TempInt = CInteger(TempString, False)
                If TempInt <> 10 Then
                    CostConversion = 1
                Else
                    GetInputLine("MonetaryUnits", InputFound, TempString, ErrString)
                    CostConversion = Convert_To_USDollars(TempString)
                End If
            End If
        Else
            CostConversion = 1
        End If

        ' Section 15 holds energy costs. Without it nothing is read.
        TempString = DatabaseObj(1).GetDBSectionHeader(15, False)
        FindHeading(FileNum, TempString, ErrCode, False, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        ReadNumberOfItems(FileNum, "Number", TempInt, ErrCode, IsEncryptFile)
        If ErrCode <> 0 Then
            Exit Sub
        End If

        ' TempInt is the loop bound, fixed when the For starts.
        For ItemIndex = 1 To TempInt
            If IsEncryptFile Then
                LineS = GetEncryptLine(FileNum, 1, ErrCode)
            Else
                LineS = LineInput(FileNum)
            End If
            Index = 1

            ' Layout: index, reference name, reference type, format type, name, cost ID,
            ' independent units, dependent units, start/stop time units, table usage, value, size
            ' table, time table, start time and stop time.
            GetIntegerData(LineS, Index, Delimit, NewCostIndex, ErrCode)
            GetStringData(LineS, Index, Delimit, NewRefersToName, ErrCode, True)
            GetIntegerData(LineS, Index, Delimit, FileRefersToType, ErrCode)
            GetIntegerData(LineS, Index, Delimit, NewFormatType, ErrCode)
            GetStringData(LineS, Index, Delimit, NewName, ErrCode, True)
            NewName = AddFluidComma(NewName, True)
            GetIntegerData(LineS, Index, Delimit, NewCostID, ErrCode)
            GetStringData(LineS, Index, Delimit, NewIndependentUnits, ErrCode, True)
            GetStringData(LineS, Index, Delimit, NewDependentUnits, ErrCode, True)
            GetStringData(LineS, Index, Delimit, StartStopTimeUnits, ErrCode, True)
            GetIntegerData(LineS, Index, Delimit, NewTableUsage, ErrCode)
            GetSingleData(LineS, Index, Delimit, NewCostValue, ErrCode)
            NewCostValue = NewCostValue * CostConversion
            GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
            NewSizeTable = AddFluidComma(TempString, True)
            GetStringData(LineS, Index, Delimit, TempString, ErrCode, True)
            NewTimeTable = AddFluidComma(TempString, True)
            GetSingleData(LineS, Index, Delimit, NewStartTime, ErrCode)
            GetSingleData(LineS, Index, Delimit, NewStopTime, ErrCode)

            ' Added with reference type 8, the type PrintAllCosts writes under section 15.
            ErrCode = AddEnergyCost(CostDBFilename, 8, NewFormatType, NewRefersToName, NewName, NewCostID, NewIndependentUnits, NewDependentUnits, StartStopTimeUnits, NewTableUsage, NewCostValue, NewStartTime, NewStopTime, NewSizeTable, NewTimeTable)
        Next ItemIndex

    End Sub

End Class
