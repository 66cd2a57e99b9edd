' Builds the two database grids on the sizing cost database control for one object type: the
' assignment grid, which maps objects to cost and energy databases, and the modify grid.
' Setup_Grids drives the sequence. It fills the shared CostDBs and EnergyDBs lists, builds the
' assignment header and then its rows, and sizes and formats both grids. It then derives the
' per-group "Apply All" check states from the finished modify grid, hides duration columns where
' they don't apply, and positions buttons from the final cell geometry. Several helpers read
' selectedTab rather than the objectType argument, so both must name the same tab. With Option
' Compare Text, string equality such as the database description match is case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class SizingCostDatabaseUC
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns True on the first object of the given type found to be optimized, and False if none
    ''' is or if objectType matches no case. Pipes are judged by OptimizeFlag above 1, and
    ''' junction-type objects by JctOptimizationLevel above 1.
    ''' </summary>
    Private Function ApplicableObjectsExist(ByVal objectType As dbObjectTypeEnum) As Boolean

        Select Case objectType

            Case dbObjectTypeEnum.dbPipes

                Dim pipeobject As CPipe
                ' PipeObj may hold Nothing entries, which are skipped rather than dereferenced.
                For Each pipeobject In PipeObj

                    If Not pipeobject Is Nothing Then
                        If pipeobject.OptimizeFlag > 1 Then
                            'At least 1 pipe optimized 
                            Return True
                        End If
                    End If
                Next

            Case dbObjectTypeEnum.dbPumps

                Dim NodeCount As Integer
                Dim Nodes() As Integer
                Dim ind As Integer

                'Fill Node Array
                WORKMOD.FillJctArray(GlobalMod.ObjSelectEnum.ObjSelectAll, Nodes, NodeCount, True, -1, GlobalMod.JctTypeEnum.PumpTyp)

                ' Nodes from FillJctArray is read from index 1 to NodeCount as indexes into
                ' JctObj. When NodeCount is 0 the loop is skipped and control falls through to
                ' Return False.
                For ind = 1 To NodeCount
                    If JctObj(Nodes(ind)).JctOptimizationLevel > 1 Then
                        'obj is optimized
                        Return True
                    End If
                Next

            Case dbObjectTypeEnum.dbCVs

                Dim NodeCount As Integer
                Dim Nodes() As Integer
                Dim ind As Integer

                'Fill Node Array
                WORKMOD.FillJctArray(GlobalMod.ObjSelectEnum.ObjSelectAll, Nodes, NodeCount, True, -1, GlobalMod.JctTypeEnum.CvTyp)

                For ind = 1 To NodeCount
                    If JctObj(Nodes(ind)).JctOptimizationLevel > 1 Then
                        Return True
                    End If
                Next

            Case dbObjectTypeEnum.dbJcts

                Dim NodeCount As Integer
                Dim Nodes() As Integer
                Dim ind As Integer

                'Fill Node Array
                WORKMOD.FillJctArray(GlobalMod.ObjSelectEnum.ObjSelectAll, Nodes, NodeCount, True, -1, 0)

                ' The plain junctions tab receives every junction type from FillJctArray, so the
                ' types handled on other tabs, or not edited here, are filtered out below.
                For ind = 1 To NodeCount
                    Select Case JctObj(Nodes(ind)).JctType
                        ' Optimized valves, pumps, control valves and reservoirs do not count
                        ' toward this tab's result.
                        Case GlobalMod.JctTypeEnum.CvTyp, GlobalMod.JctTypeEnum.PumpTyp, _
                            GlobalMod.JctTypeEnum.CtrlValvTyp, GlobalMod.JctTypeEnum.ReservTyp
                            'Cv, Reserv, pump, ctrl valv are not modified from grid


                        Case Else
                            If JctObj(Nodes(ind)).JctOptimizationLevel > 1 Then
                                'obj is optimized
                                Return True
                            End If
                    End Select
                Next

        End Select

        ' Reached when no case returned early, including an objectType outside the four handled
        ' values.
        Return False

    End Function

    ''' <summary>
    ''' Uses two passes over the modify grid starting at row 3. The first pass counts the cost group
    ''' and no cost group rows. The second stores each such row's check states at the index held in
    ''' that row's CDB data cell. That stored index must therefore lie between 0 and the row count.
    ''' For example, four group rows give arrays indexed 0 to 4.
    ''' </summary>
    Private Sub InitializeCheckStateArrays()

        'This sub initializes two arrays:
        ' 1) ApplyAllMultCheckStates -> stores the check state of the "Apply All" checkbox for the multiplier column, per CDB
        ' 2) ApplyAllDur... -> stores the check state of the "Apply All" checkbox for the duration column, per cost group

        Dim numMultipliers As Integer = 0
        ' Both counters rise together, so the two arrays always get the same size.
        Dim numDurations As Integer = 0

        'Get num rows of each type
        With GRD_DBModify
            Dim ind As Integer
            For ind = 3 To .Rows - 1 Step 1

                'Check if the row is a cost group or no cost group row
                If .RowData(ind) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or _
                    .RowData(ind) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then

                    'Increment counters
                    numMultipliers += 1
                    numDurations += 1
                End If

            Next ind
        End With


        'Instantiate multipliers array
        ReDim ApplyAllMultCheckStates(numMultipliers)
        ' ReDim takes an inclusive upper bound, so each array has count + 1 slots, including index
        ' 0.
        ReDim ApplyAllDurCheckStates(numDurations)

        'Loop through the best option column and assign the check state accordingly for each type
        'I used another With statement here to secure the default member (Item). This call is very slow, as it calls
        ' the guard every time. The default member returned by Item changes with mouse events and other
        ' column move events. That's why I use it here.
        With GRD_DBModify
            Dim ind As Integer
            For ind = 3 To .Rows - 1 Step 1

                'Check if the row is a cost group or no cost group row
                If .RowData(ind) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or _
                    .RowData(ind) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then

                    ' The multiplier "Apply All" check sits in the column just right of the CDB
                    ' data column.
                    ApplyAllMultCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, ind, GetGridRowSecondColForCDBData)) = .GetCellCheck(ind, GetGridRowSecondColForCDBData + 1)
                    ' The duration check state comes from the full-duration column, under the same
                    ' CDB index as the multiplier.
                    ApplyAllDurCheckStates(CommonControls.GetGridCellDataInteger(GRD_DBModify, ind, GetGridRowSecondColForCDBData)) = .GetCellCheck(ind, GetModifyGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDModifyGeneralColEnum.colDurFull))


                End If

            Next ind

        End With
    End Sub


    ''' <summary>
    ''' The order matters. Headers set the column count before rows are filled, grids are sized
    ''' before buttons are placed from cell edges, and the check-state arrays are read only after
    ''' the modify grid is complete.
    ''' </summary>
    Private Sub Setup_Grids(ByVal objectType As SizingCostDatabaseUC.dbObjectTypeEnum)

        ' Empties the current list before the field is pointed at the list GetCostDBs returns for
        ' this type.
        CostDBs.Clear()
        CostDBs = GetCostDBs(objectType)

        EnergyDBs.Clear()
        ' Energy databases are fetched for every type, but only the pump header and the EDB sizing
        ' use them.
        EnergyDBs = GetEnergyDBs()

        'Hide the panels (prevent RepaintAll)
        PNL_AssignDB.Visible = False
        ' Both panels stay hidden while the grids are rebuilt and are shown again at the end.
        PNL_ModifyDB.Visible = False

        'Setup assignment grid
        Setup_AssignmentGrid_Header(objectType, CostDBs, EnergyDBs)
        ' Relies on the header having already set the fixed rows and columns for this type.
        Setup_AssignmentGrid_Objects(objectType, CostDBs, EnergyDBs)
        CommonControls.SizeGridGeneric(GRD_DBAssignments, 20, 0, False, False)
        FormatAssignmentGrid(objectType)
        SizeAssignmentCDBCols()
        ' Only the pump grid has energy database columns to size.
        If objectType = SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps Then SizeAssignmentEDBCols()

        'Setup modify grid
        Setup_ModifyGrid_Header(objectType)
        Setup_ModifyGrid_Objects(objectType)
        CommonControls.SizeGridGeneric(GRD_DBModify, 10, 0, False, False)
        FormatModifyGrid(objectType)

        AlignGrids()
        DrawGridLines(objectType)
        DrawGridColors(objectType)

        ' Duration columns can also be hidden later by CheckForHideServiceDuration. Neither step
        ' makes them visible again.
        If AllModifyObjectsUsingFullDuration() Then HideModifyDurationCols()

        ' Must follow the modify grid build, because it reads that grid's row types and cells.
        InitializeCheckStateArrays()
        CheckForHideServiceDuration()

        ' Tests selectedTab, not objectType, so this relies on the two agreeing.
        If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps Then
            CheckForShowEDBs()
        End If
        ' Button positions are taken from the sized grids, so this must come after sizing and
        ' alignment.
        PlaceDBPanelButtons()
        PlaceUnitButtonsOnModifyGrid()

        ' Discrete scale tables are only relevant to pump and valve cost databases.
        If selectedTab = dbObjectTypeEnum.dbPumps Or selectedTab = dbObjectTypeEnum.dbCVs Then
            SetBTN_CDBDiscreteState()
        End If

        'Make the grids visible
        GRD_DBAssignments.Visible = True
        GRD_DBModify.Visible = True

        PNL_AssignDB.Visible = True
        PNL_ModifyDB.Visible = True

    End Sub

    ''' <summary>
    ''' Shows the discrete note panel only on the pump and valve tabs, and only when at least one
    ''' listed cost database uses a discrete scale table. It then rewrites the header names with or
    ''' without the "(D) " prefix.
    ''' </summary>
    Private Sub SetBTN_CDBDiscreteState()
        Dim hasDiscrete As Boolean = False
        Dim hasNonDiscrete As Boolean = False

        For Each CDB As String In CostDBs

            If isDisceteDB(CDB) Then
                hasDiscrete = True
            Else
                hasNonDiscrete = True
            End If
        Next

        If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPipes Or selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts Then
            PNL_DiscreteInfo.Visible = False
        Else
            If hasDiscrete Then

                PNL_DiscreteInfo.Visible = True
                LBL_DiscInfo.Text = "(D) = Some or All Scale Tables Treated as Discrete"
            Else
                PNL_DiscreteInfo.Visible = False
            End If
        End If


        ' Runs on every tab, so header names are refreshed even when the panel stays hidden.
        RefreshDBHeadersForDiscrete()
    End Sub

    'when DB is made discrete/nondiscrete in manager, instantly change names on grid to include (D).
    Private Sub RefreshDBHeadersForDiscrete()
        ' Writes into the same row 1 columns the header setup used, starting at
        ' MaxAssignGridGeneralCol + 1. For example, with two cost databases of which only the
        ' first is discrete, the two columns read "(D) " plus the first name and the plain second
        ' name.
        With GRD_DBAssignments
            'Default values are misleading here.  The BTN_AddCDB button Is Not yet visible/set to proper location when this Is called from setup_grid
            For i = 0 To CostDBs.Count - 1 Step 1
                .TextMatrix(1, i + MaxAssignGridGeneralCol + 1) = If(isDisceteDB(CostDBs(i)), "(D) ", "") & CostDBs(i).ToString
            Next
        End With
    End Sub

    ''' <summary>
    ''' Searches DatabaseObj from 1 to NumDatabases, and the first description match decides the
    ''' result. The pump tab checks the compressor scale table flag and every other tab checks the
    ''' valve table. A name that is not found gives False.
    ''' </summary>
    Private Function isDisceteDB(ByVal dbName As String) As Boolean
        For i = 1 To NumDatabases
            If DatabaseObj(i).Description = dbName Then
                Dim t As Integer = DatabaseObj(i).GetScaleTableFlag(If(selectedTab = dbObjectTypeEnum.dbPumps, GlobalMod.scaletableEnum.CompScaleTable, GlobalMod.scaletableEnum.CvScaleTable))
                If t = GlobalMod.scaletableEnum.DiscScaleTable Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

        Return False


    End Function
    ''' <summary>
    ''' Centres each button within its header cell with a 5-pixel margin: Left is the cell edge plus
    ''' 5 and Width is the cell width minus 10. For example, an edge at 120 and a width of 80 give
    ''' Left 125 and Width 70.
    ''' </summary>
    Private Sub PlaceDBPanelButtons()


        'Place the manager button on the header row under the Workspace column
        BTN_DBManager.Left = CInt(GRD_DBAssignments.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpRight, 0, GetAssignGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDAssignGeneralColEnum.colWkspNumber) - 0)) + 5
        BTN_DBManager.Width = CInt(GRD_DBAssignments.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpWidth, 0, GetAssignGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDAssignGeneralColEnum.colWkspNumber) - 0)) - 10
        ' On the junctions tab the manager button width is instead the workspace column's right
        ' edge plus column 1's width, minus 10.
        If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts Then
            BTN_DBManager.Width = CInt(CInt(GRD_DBAssignments.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpRight, 0, GetAssignGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDAssignGeneralColEnum.colWkspNumber) - 0)) + CInt(GRD_DBAssignments.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpWidth, 0, (0 + 1)))) - 10
        End If
        ' If the button ends up wider than the workspace column, the column is widened to fit it
        ' plus 10. Junctions are excluded from this.
        If BTN_DBManager.Width > GRD_DBAssignments.ColWidth(GetAssignGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDAssignGeneralColEnum.colWkspNumber)) And _
            Not (selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbJcts) Then
            GRD_DBAssignments.ColWidth(GetAssignGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDAssignGeneralColEnum.colWkspNumber)) = BTN_DBManager.Width + 10
        End If


        ' The add-CDB button sits in header row 1, starting 5 pixels past the column before the
        ' "All" column. Its width adds the width of the column before the "Selected" column to
        ' that edge, less 10.
        BTN_AddCDB.Left = CInt(GRD_DBAssignments.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpRight, 1, GetAssignGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDAssignGeneralColEnum.colAllCDBs) - 1)) + 5
        BTN_AddCDB.Width = CInt(CInt(GRD_DBAssignments.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpRight, 1, GetAssignGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDAssignGeneralColEnum.colAllCDBs) - 1)) + CInt(GRD_DBAssignments.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpWidth, 1, GetAssignGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDAssignGeneralColEnum.colSelectedCDBs) - 1))) - 10

        'Place the add discrete buttons on the header row under the electrical database column heading
        If selectedTab = dbObjectTypeEnum.dbPumps Then BTN_AddEDB.Left = BTN_AddCDB.Left + BTN_AddCDB.Width + 10


    End Sub


    Private Sub PlaceDiscreteButtonOnAssignGrid_DEAD()
        'this is now replaced by the mass edit database button.
        If selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbPumps Or selectedTab = SizingCostDatabaseUC.dbObjectTypeEnum.dbCVs Then

        End If
    End Sub

    ''' <summary>
    ''' Maintenance or operation costs matter if either is listed as an info-only cost type or
    ''' appears among the objective cost types. When neither applies, the four general duration
    ''' columns are hidden, and on the pipes tab the pipe duration column is hidden as well. Nothing
    ''' here makes a column visible again.
    ''' </summary>
    Private Sub CheckForHideServiceDuration()
        With GRD_DBModify

            'No costs are informational only for use in Pipe Sizing/replacement cases


            Dim OptMaintOperCostTypeFound As Boolean = False

            ' Info-only membership is enough on its own, so the objective list is only scanned
            ' when it fails.
            If Optimization.OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeMaintenance) Or _
                Optimization.OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) Then
                OptMaintOperCostTypeFound = True
            Else


                Dim index As Integer
                ' The objective cost types are read from index 1 to NumObjectiveCostTypes and the
                ' scan stops at the first match.
                For index = 1 To Optimization.OptimizationData.NumObjectiveCostTypes
                    If Optimization.OptimizationData.ObjectiveCostType(index) = optobjCostTypeEnum.optobjCostTypeMaintenance Or _
                        Optimization.OptimizationData.ObjectiveCostType(index) = optobjCostTypeEnum.optobjCostTypeOperation Then

                        OptMaintOperCostTypeFound = True
                        Exit For

                    End If
                Next index
            End If

            If OptMaintOperCostTypeFound = False Then


                'Hide the duration column if no oper or maint costs are pertinent  - this is only an option w/ pipes
                If selectedTab = dbObjectTypeEnum.dbPipes Then
                    .ColHidden(PipeGridDurCol) = True
                End If

                'Hide the appropriate columns
                .ColHidden(GetModifyGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDModifyGeneralColEnum.colDurFull)) = True
                .ColHidden(GetModifyGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDModifyGeneralColEnum.colDurPartial)) = True
                .ColHidden(GetModifyGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDModifyGeneralColEnum.colDurStart)) = True
                .ColHidden(GetModifyGridObjectColFromGeneralCol(SizingCostDatabaseUC.dbGRDModifyGeneralColEnum.colDurEnd)) = True

            End If

        End With
    End Sub


    ''' <summary>
    ''' Builds two fixed header rows, with group titles in row 0 and sub-titles or database names in
    ''' row 1. Cost database columns start at MaxAssignGridGeneralCol + 1. For example, with
    ''' MaxAssignGridGeneralCol at 3 and two cost databases, Cols is 6, the names land in columns 4
    ''' and 5, and "Cost Database" spans row 0 from column 2 to 5.
    ''' </summary>
    Private Sub Setup_AssignmentGrid_Header(ByVal objectType As dbObjectTypeEnum, ByVal CostDBs As List(Of String), ByVal EnergyDBs As List(Of String))


        With GRD_DBAssignments

            'Set up the grid
            .Visible = False
            ' Clears the previous tab's contents before the rows and columns are reset.
            .Clear()

            'Resize the grid for the main rows ad cols
            .FixedRows = 2
            .Rows = 2
            .FixedCols = 1
            .InitRENVEVIAGrid(Name, True)
            .AllowDragging = False
            ' Only fixed cells merge, so equal header text across a range shows as one spanning
            ' caption.
            .MergeCells = MergeSettings.flexMergeFixedOnly
            .HighLight = False

            .set_MergeRow(0, True)
            .set_MergeCol(0, True)
            .set_MergeCol(1, True)


            Dim CDBText As String
            Dim i As Integer


            Select Case objectType
                Case dbObjectTypeEnum.dbPipes

                    'set up Cost db headers
                    .FixedCols -= 1
                    .Cols = MaxAssignGridGeneralCol + 1 + CostDBs.Count

                    ' The caption becomes "Pipes" at optimize level 2 and "Candidate Sets"
                    ' otherwise.
                    CDBText = If(Optimization.OptimizationData.OptimizeLevel = 2, "Pipes", "Candidate Sets")
                    If CDBText.Length > 0 Then
                        .Cell(CellPropertySettings.flexcpText, 0, 0, 1, 0) = CDBText
                    End If

                    .Cell(CellPropertySettings.flexcpText, 0, 2, 0, MaxAssignGridGeneralCol + CostDBs.Count) = "Cost Database"

                    ' With no cost databases, the cell at rows 0 to 1 of column 2 is merged and
                    ' holds the placeholder text instead of "All" and "Selected".
                    If CostDBs.Count > 0 Then
                        .TextMatrix(1, 2) = "All"
                        .TextMatrix(1, 3) = "Selected"
                    Else
                        .set_MergeRow(1, True)
                        .set_MergeCol(2, True)
                        .Cell(CellPropertySettings.flexcpText, 0, 2, 1, 2) = "No Cost Databases Connected"
                    End If

                    For i = 0 To CostDBs.Count - 1 Step 1
                        .TextMatrix(1, i + MaxAssignGridGeneralCol + 1) = CostDBs(i).ToString
                    Next


                Case dbObjectTypeEnum.dbPumps

                    ' Reserves at least one energy column so the no-energy placeholder has a cell.
                    ' For example, two cost databases and no energy databases give
                    ' MaxAssignGridGeneralCol + 4 columns.
                    .Cols = MaxAssignGridGeneralCol + 1 + CostDBs.Count + If(EnergyDBs.Count > 0, EnergyDBs.Count, 1)

                    .set_MergeRow(0, True)
                    .set_MergeCol(0, True)

                    .Cell(CellPropertySettings.flexcpText, 0, 0, 1, 0) = "Compressors/Fans"

                    '*First row
                    .Cell(CellPropertySettings.flexcpText, 0, 2, 0, MaxAssignGridGeneralCol + CostDBs.Count) = "Cost Database"

                    If CostDBs.Count > 0 Then
                        .TextMatrix(1, 2) = "All"
                        .TextMatrix(1, 3) = "Selected"
                    Else
                        .set_MergeRow(1, True)
                        .set_MergeCol(2, True)
                        .Cell(CellPropertySettings.flexcpText, 0, 2, 1, 2) = "No Cost Databases Connected"
                    End If

                    'Discrete treatment
                    For i = 0 To CostDBs.Count - 1 Step 1
                        .TextMatrix(1, i + MaxAssignGridGeneralCol + 1) = If(isDisceteDB(CostDBs(i)), "(D) ", "") & CostDBs(i).ToString
                    Next

                    ' The energy caption spans row 0 from column 3 + CostDBs.Count + 1 to the last
                    ' column.
                    .Cell(CellPropertySettings.flexcpText, 0, (3 + CostDBs.Count + 1), 0, MaxAssignGridGeneralCol + CostDBs.Count + If(EnergyDBs.Count > 0, EnergyDBs.Count, 1)) = "Energy Cost Database"

                    If EnergyDBs.Count > 0 Then
                        'nothing here
                        'note that the discrete treatment should not be needed here since
                        'energy elements are not objects, therefore they are not allowed to later than mass edit.
                    Else
                        .set_MergeRow(1, True)
                        ' The energy placeholder merges rows 0 to 1 of the first energy column.
                        .set_MergeCol(3 + CostDBs.Count + 1, True)
                        .Cell(CellPropertySettings.flexcpText, 0, 3 + CostDBs.Count + 1, 1, 3 + CostDBs.Count + 1) = "No Energy Databases Connected"
                    End If
                    For i = 0 To EnergyDBs.Count - 1 Step 1
                        ' Energy names follow directly after the last cost database column.
                        .TextMatrix(1, i + MaxAssignGridGeneralCol + CostDBs.Count + 1) = EnergyDBs(i).ToString
                    Next

                Case dbObjectTypeEnum.dbCVs

                    ' Valves use the same column layout as pipes but keep one fixed column and add
                    ' the discrete prefix to names.
                    .Cols = MaxAssignGridGeneralCol + 1 + CostDBs.Count

                    .set_MergeRow(0, True)
                    .set_MergeCol(0, True)

                    .Cell(CellPropertySettings.flexcpText, 0, 0, 1, 0) = "Valves"

                    .Cell(CellPropertySettings.flexcpText, 0, 2, 0, MaxAssignGridGeneralCol + CostDBs.Count) = "Cost Database"

                    'treating as discrete has been done in the manager already... 
                    If CostDBs.Count > 0 Then
                        .TextMatrix(1, 2) = "All"
                        .TextMatrix(1, 3) = "Selected"
                    Else
                        .set_MergeRow(1, True)
                        .set_MergeCol(2, True)
                        .Cell(CellPropertySettings.flexcpText, 0, 2, 1, 2) = "No Cost Databases Connected"
                    End If

                    For i = 0 To CostDBs.Count - 1 Step 1
                        .TextMatrix(1, i + MaxAssignGridGeneralCol + 1) = If(isDisceteDB(CostDBs(i)), "(D) ", "") & CostDBs(i).ToString
                    Next

                ' Junctions label column 1 as the type column, and their database names carry no
                ' discrete prefix.
                Case dbObjectTypeEnum.dbJcts
                    .Cols = MaxAssignGridGeneralCol + 1 + CostDBs.Count

                    .set_MergeRow(0, True)
                    .set_MergeCol(0, True)

                    .Cell(CellPropertySettings.flexcpText, 0, 0, 1, 0) = "Junctions"
                    .Cell(CellPropertySettings.flexcpText, 0, 1, 1, 1) = "Junction Type"


                    .Cell(CellPropertySettings.flexcpText, 0, 2, 0, MaxAssignGridGeneralCol + CostDBs.Count) = "Cost Database"

                    If CostDBs.Count > 0 Then
                        .TextMatrix(1, 2) = "All"
                        .TextMatrix(1, 3) = "Selected"
                    Else
                        .set_MergeRow(1, True)
                        .set_MergeCol(2, True)
                        .Cell(CellPropertySettings.flexcpText, 0, 2, 1, 2) = "No Cost Databases Connected"
                    End If

                    For i = 0 To CostDBs.Count - 1 Step 1
                        .TextMatrix(1, i + MaxAssignGridGeneralCol + 1) = CostDBs(i).ToString
                    Next

            End Select
            ' Bolding is applied after all header text is in place.
            BoldAssignmentGridHeader(objectType)

        End With


    End Sub

End Class
