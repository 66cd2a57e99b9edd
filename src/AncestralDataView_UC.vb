' Builds a grid that compares chosen pipe, junction and general property parameters across
' scenarios, with one row per parameter and one column per scenario. Initialize stores the
' selections and builds a ScenarioComparisonData once. It then runs InitializeGrid,
' LoadGridHeaders and LoadGridContent; the last of these marks, hides and stripes rows through
' ApplyDifferenceVisibilityMode and SetDefaultRowColors. ReloadGrid, which the toggle handlers
' call, repeats the grid steps on the same data under a new visibility mode. Each row's RowData
' holds a GrdRowTypeEnum kind, and each value cell's integer data is zero for plain text or a
' positive index into ScenarioData.RawDataSets. Coloring, difference counting and the right-click
' table view all read that state back.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors

Partial Public Class AncestralDataView_UC

    ''' <summary>
    ''' Column layout: two fixed columns for the item and parameter names, then one column per
    ''' scenario in ScenariosToCompare order. Several loops write the literal 2, or subtract 2 to
    ''' get a scenario index, so they depend on ColFirstScen being 2.
    ''' </summary>
    Private Enum GrdColEnum As Integer
        ColObject
        ColParameter
        ColFirstScen
    End Enum

    ''' <summary>
    ''' Kind of each content row, stored in RowData. Values run from -3 to 1, so rowTypeTreeHeader
    ''' is 0 and rowTypeParameter is 1; GetNumberUniqueValuesInRow tests the raw value 0 to
    ''' recognise section headers. ApplyDifferenceVisibilityMode rewrites ObjectStart rows into
    ''' NoDifferences or PreviousObjectStartNowHidden when it hides or collapses them.
    ''' </summary>
    Private Enum GrdRowTypeEnum As Integer
        rowTypeNoDifferences = -3
        rowTypePreviousObjectStartNowHidden
        rowTypeObjectStart
        rowTypeTreeHeader
        rowTypeParameter
    End Enum

    ''' <summary>
    ''' Item1 is the caption shown in header row 1. Item2 is the scenario path, which keys
    ''' ScenarioData and is compared with ScenarioMgr.CurrentPathName. The list is the caller's own
    ''' object, so the reordering and priming in Initialize also change it for the caller.
    ''' </summary>
    Private ScenariosToCompare As List(Of Tuple(Of String, String))
    ''' <summary>
    ''' Parameter ids; each is a key both into the pipe parameter name dictionary and into
    ''' IndexedData of every pipe's comparison record.
    ''' </summary>
    Private PipeParametersToShow As List(Of Integer)
    ''' <summary>
    ''' Parameter ids per junction type. LoadGridContent indexes this by the type of every junction
    ''' in JctsToShow, so it must hold a key for each such type.
    ''' </summary>
    Private JctParametersToShow As Dictionary(Of JunctionTypeEnum, List(Of Integer))
    ''' <summary>
    ''' Parameter ids per general group. LoadGeneralGroupContent indexes it with each of the four
    ''' groups, so all four keys must be present; an empty list skips a group.
    ''' </summary>
    Private GeneralParametersToShow As Dictionary(Of AncestralDataSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer))
    ''' <summary>
    ''' Pipe tags; each is turned into a PipeObj index with PipeIndexFromTag, while the tag itself
    ''' keys the comparison data.
    ''' </summary>
    Private PipesToShow As List(Of Integer)
    ''' <summary>
    ''' Only the keys are read: junction tags, visited in ascending key order.
    ''' </summary>
    Private JctsToShow As SortedList(Of Integer, Integer)

    ''' <summary>
    ''' Built once in Initialize and reused by every ReloadGrid. It holds the per-scenario records
    ''' and the RawDataSets list that positive cell integers index.
    ''' </summary>
    Private ScenarioData As ScenarioComparisonData
    ''' <summary>
    ''' One of four behaviours for parameters and objects without differences. It is set by
    ''' Initialize, by ReloadGrid or from the toggles.
    ''' </summary>
    Friend DifferenceVisibilityMode As AncestralDataSelect_UC.DifferenceVisibilityEnum = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
    ''' <summary>
    ''' Read by Initialize and the toggle handlers to decide whether ColorRows runs after a rebuild.
    ''' </summary>
    Friend ShowColors As Boolean = False

    'General
    Private PipeHeaderString, JctHeaderString As String
    ''' <summary>
    ''' Back color of the current scenario's header cell in row 1. ColorRows and
    ''' ViewDetailsToolStripMenuItem_Click find the current scenario by comparing that cell's color
    ''' with this value, so it must differ from every other header color.
    ''' </summary>
    Private CurrentScenarioColor As Color = Color.Azure

    'MousePositions for View Details Menu
    Private RightMouse As Boolean = False
    ''' <summary>
    ''' Pointer position and button come from the last MouseDown, and the cell from the last
    ''' MouseEnterCell. The Click handler uses them to place and fill the view-details menu.
    ''' </summary>
    Private MouseX As Integer = 0
    Private MouseY As Integer = 0
    Private MouseRow As Integer = 0
    Private MouseCol As Integer = 0

    ''' <summary>
    ''' Raised while TransferDifferenceVisibilityMode writes the toggles, so their Toggled handlers
    ''' do not reload the grid during initialisation.
    ''' </summary>
    Private SuppressToggleEvent As Boolean = False

    ''' <summary>
    ''' Must run before any other member, because it sets every selection field and ScenarioData.
    ''' With PrimeGrid it only adds two extra scenario entries and draws headers, leaving
    ''' ScenarioData and the content rows untouched.
    ''' </summary>
    Friend Sub Initialize(ScenariosToCompareIn As List(Of Tuple(Of String, String)), PipeParametersToShowIn As List(Of Integer), JctParametersToShowIn As Dictionary(Of JunctionTypeEnum, List(Of Integer)), GeneralParametersToShowIn As Dictionary(Of AncestralDataSelect_UC.GeneralPropertyHeaderEnum, List(Of Integer)), PipesToShowIn As List(Of Integer), JctsToShowIn As SortedList(Of Integer, Integer), DifferenceVisibilityModeIn As AncestralDataSelect_UC.DifferenceVisibilityEnum, IsAncestorTypeComparison As Boolean, Optional PrimeGrid As Boolean = False)
        Dim ScenarioToMove As Tuple(Of String, String)
        Dim CurrentScenIndex As Integer = -1
        ScenariosToCompare = ScenariosToCompareIn
        PipeParametersToShow = PipeParametersToShowIn
        JctParametersToShow = JctParametersToShowIn
        GeneralParametersToShow = GeneralParametersToShowIn
        PipesToShow = PipesToShowIn
        JctsToShow = JctsToShowIn
        ' Priming appends Primer1 and Primer2 to the caller's list, giving the grid two scenario
        ' columns with headers but no content rows.
        If PrimeGrid Then
            ScenariosToCompare.Add(Tuple.Create("Primer1", "Primer1"))
            ScenariosToCompare.Add(Tuple.Create("Primer2", "Primer2"))
            InitializeGrid()
            LoadGridHeaders()
        Else
            ' For non-ancestor comparisons the current scenario is moved to the first scenario
            ' column; ancestor comparisons keep the order they were given.
            If IsAncestorTypeComparison = False Then
                'Certain Sort Options:
                For iLoop As Integer = 0 To ScenariosToCompare.Count - 1 Step 1
                    ' The loop does not stop at a match, so if the current path appears more than
                    ' once, the last occurrence is the one moved.
                    If ScenarioMgr.CurrentPathName = ScenariosToCompare(iLoop).Item2 Then
                        CurrentScenIndex = iLoop
                    End If
                Next iLoop
                ' Shifts the entries before the current one right by one and puts the current one
                ' in front, keeping the others' relative order. For example, with A, B, C, D and C
                ' current at index 2, the list becomes C, A, B, D. Nothing moves when the current
                ' scenario is absent.
                If CurrentScenIndex > -1 Then
                    ScenarioToMove = ScenariosToCompare(CurrentScenIndex)
                    For iLoop As Integer = CurrentScenIndex To 1 Step -1
                        ScenariosToCompare(iLoop) = ScenariosToCompare(iLoop - 1)
                    Next iLoop
                    ScenariosToCompare(0) = ScenarioToMove
                End If
            End If

            ' Built after the reordering, so its scenario records and the grid's columns follow
            ' the same list.
            ScenarioData = New ScenarioComparisonData(ScenariosToCompare, PipeParametersToShow, JctParametersToShow, GeneralParametersToShow, PipesToShow, JctsToShow)
            InitializeGrid()
            LoadGridHeaders()

            DifferenceVisibilityMode = DifferenceVisibilityModeIn
            ' The same four texts are set in ReloadGrid, so a new mode needs a case in both
            ' places.
            Select Case DifferenceVisibilityMode
                Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
                    LBL_VisibilityInfo.Text = "All selected parameters and items are shown even if there are no differences."
                Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
                    LBL_VisibilityInfo.Text = "Only parameters with differences will be shown. If all chosen parameters for an item are the same, then the item will say 'No Differences'."
                Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences
                    LBL_VisibilityInfo.Text = "Only parameters with differences will be shown. If all chosen parameters for an item are the same, then the item will be hidden."
                Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
                    LBL_VisibilityInfo.Text = "All selected parameters are shown even if there are no differences. Only items with differences will be shown. If all chosen parameters for an item are the same, then the item will be hidden."
            End Select
            LBL_VisibilityInfo.Text &= vbCrLf & "Parameters containing tabular data (e.g. polynomial constants) can be viewed by right-clicking the parameter's row."

            ' LoadGridContent also applies the visibility mode. The fixed size is set afterwards,
            ' and ResizeGrid then fits the inner panels to it.
            LoadGridContent()
            Me.Size = New Size(1009, 632)
            ResizeGrid()

            ' ShowColors stays False unless a caller set it before this call.
            If ShowColors Then
                ColorRows()
            End If

            ' The toggles are synced last, with their events suppressed, so their handlers do not
            ' start a second load.
            TransferDifferenceVisibilityMode()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the existing ScenarioData under a new visibility mode, without
    ''' recomputing scenario data or resizing. The ShowColors parameter hides the field of the same
    ''' name, so only the argument decides whether ColorRows runs. The control is hidden during the
    ''' rebuild and shown again at the end.
    ''' </summary>
    Friend Sub ReloadGrid(DifferenceVisibilityModeIn As AncestralDataSelect_UC.DifferenceVisibilityEnum, ShowColors As Boolean)
        DifferenceVisibilityMode = DifferenceVisibilityModeIn
        Me.Visible = False
        Select Case DifferenceVisibilityMode
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
                LBL_VisibilityInfo.Text = "All selected parameters and items are shown even if there are no differences."
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
                LBL_VisibilityInfo.Text = "Only parameters with differences will be shown. If all chosen parameters for an item are the same, then the item will say 'No Differences'."
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences
                LBL_VisibilityInfo.Text = "Only parameters with differences will be shown. If all chosen parameters for an item are the same, then the item will be hidden."
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
                LBL_VisibilityInfo.Text = "All selected parameters are shown even if there are no differences. Only items with differences will be shown. If all chosen parameters for an item are the same, then the item will be hidden."
        End Select
        LBL_VisibilityInfo.Text &= vbCrLf & "Parameters containing tabular data (e.g. polynomial constants) can be viewed by right-clicking the parameter's row."

        ' InitializeGrid clears every row, so headers and content must be loaded again, in this
        ' order.
        InitializeGrid()
        LoadGridHeaders()
        LoadGridContent()

        If ShowColors Then
            ColorRows()
        End If

        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Resets the grid to its two fixed header rows and its fixed item and parameter columns, plus
    ''' one scrollable column per scenario. Column 0 carries the outline tree, whose nodes are the
    ''' section header rows. Merging on row 0 lets the Scenario caption span all scenario columns,
    ''' and merging on columns 0 and 1 lets Item and Parameter span both header rows.
    ''' </summary>
    Private Sub InitializeGrid()
        With GRD_AncestralData
            .Clear()
            .FixedCols = 2
            .FixedRows = 2
            .ShowButtons = ShowButtonsEnum.AbsolutePosition
            .MergeCells = MergeSettings.flexMergeFree
            .GridLines = GridStyleSettings.flexGridFlatHorz
            .OutlineCol = GrdColEnum.ColObject
            .OutlineBar = OutlineBarSettings.flexOutlineBarSymbols
            .AllowSorting = AllowSortingEnum.None
            .Rows = 2
            .Cols = 2 + ScenariosToCompare.Count
            .MergeRow(0) = True
            .MergeCol(0) = True
            .MergeCol(1) = True
            .InitRENVEVIAGrid(Me.Name, True)
        End With
    End Sub

    ''' <summary>
    ''' Fills the two fixed header rows. Row 1 shows each scenario's caption as text and keeps its
    ''' path as the cell's string data, which MouseEnterCell reads back for the tooltip. The current
    ''' scenario's cell also gets CurrentScenarioColor.
    ''' </summary>
    Private Sub LoadGridHeaders()
        Dim Rng As CellRange

        Rng = GRD_AncestralData.GetCellRange(0, GrdColEnum.ColObject, 1, GrdColEnum.ColObject)
        Rng.Data = "Item"

        Rng = GRD_AncestralData.GetCellRange(0, GrdColEnum.ColParameter, 1, GrdColEnum.ColParameter)
        Rng.Data = "Parameter"

        Rng = GRD_AncestralData.GetCellRange(0, GrdColEnum.ColFirstScen, 0, GrdColEnum.ColFirstScen + ScenariosToCompare.Count - 1)
        Rng.Data = "Scenario"
        For iCol As Integer = GrdColEnum.ColFirstScen To GrdColEnum.ColFirstScen + ScenariosToCompare.Count - 1
            ' iCol - 2 converts a grid column into the scenario's list index.
            GRD_AncestralData.TextMatrix(1, iCol) = ScenariosToCompare(iCol - 2).Item1
            SetGridCellDataString(GRD_AncestralData, ScenariosToCompare(iCol - 2).Item2, 1, iCol)
            If ScenarioMgr.CurrentPathName = ScenariosToCompare(iCol - 2).Item2 Then
                SetGridFixedBackColor(GRD_AncestralData, CurrentScenarioColor, 1, iCol)
            End If
        Next iCol

        ' Only the two header rows exist at this point, so Rows - 1 is row 1 and both header rows
        ' are centred.
        For iCol As Integer = 0 To GRD_AncestralData.Cols - 1 Step 1
            SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.CenterCenter, 0, iCol)
            SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.CenterCenter, GRD_AncestralData.Rows - 1, iCol)
        Next iCol
        SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.CenterTop, 0, GrdColEnum.ColObject)
        SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.CenterTop, 0, GrdColEnum.ColParameter)
    End Sub

    ''' <summary>
    ''' Adds one section per kind of content, in this order: pipes, junctions, then the four general
    ''' groups, each led by a bold tree header row. The general groups must come last, because
    ''' ApplyDifferenceVisibilityMode switches to reading parameter names once it meets a header
    ''' that is neither the pipe nor the junction header. The method then draws borders, applies the
    ''' visibility mode, sizes the grid and places the two toggle panels over the header.
    ''' </summary>
    Private Sub LoadGridContent()
        Dim IsGray As Boolean = False
        Dim iLoop1 As Integer = 0
        Dim iLoop2 As Integer = 0
        Dim iLoop4 As Integer
        Dim iLoop5 As Integer
        Dim iObj As Integer
        Dim AllParamDict As Dictionary(Of Integer, String)
        Dim HeaderString As String
        Dim AllJctParamDict As Dictionary(Of JunctionTypeEnum, Dictionary(Of Integer, String))
        Dim ObjTag As Integer
        Dim JunctionTypeIn As JunctionTypeEnum
        Dim JctTypeTempVar As Integer
        Dim JunctionTypeTemp As JunctionTypeEnum
        Dim iRow As Integer
        Dim iCol As Integer

        'Pipe Parameters
        If PipesToShow.Count > 0 And PipeParametersToShow.Count > 0 Then
            With GRD_AncestralData
                ' The header shows how many items were picked out of all; 12 of 40 gives " (12 of
                ' 40 compared)". The same text goes into both fixed columns so the merged row
                ' reads as one caption. It is also kept in PipeHeaderString so the header can be
                ' recognised later.
                HeaderString = " (" & PipesToShow.Count.ToString & " of " & MaxPipeIndex.ToString & " compared)"
                .AddItem("          Pipes" & HeaderString & vbTab & "          Pipes" & HeaderString)
                PipeHeaderString = "          Pipes" & HeaderString
                .MergeRow(.Rows - 1) = True
                .InitCellDataStructForRow(.Rows - 1)
                ' IsSubtotal with outline level -1 makes the row a tree node that collapses the
                ' rows below it.
                .IsSubtotal(.Rows - 1) = True
                .RowOutlineLevel(.Rows - 1) = -1
                .RowData(.Rows - 1) = GrdRowTypeEnum.rowTypeTreeHeader
                SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.LeftCenter, .Rows - 1, 0)
                SetGridCellBold(GRD_AncestralData, True, .Rows - 1, 0)
                SetGridFixedBackColor(GRD_AncestralData, Color.LightSteelBlue, .Rows - 1, 0, .Rows - 1, 1)
                SetGridCellColor(GRD_AncestralData, Color.LightSteelBlue, .Rows - 1, 0, .Rows - 1, .Cols - 1)
            End With
            ' The parameter name dictionary is fetched once and reused for every pipe row.
            AllParamDict = GeneralPipeDataObj.GetMDParamDictionary
            For Each iObj In PipesToShow
                ' Status is refreshed every fifth pipe. The percentage is floored, so 12 done of
                ' 40 shows 30%.
                If iLoop1 Mod 5 = 0 Then
                    FORMMDI.displayStatus("Loading Comparison Table - Pipes (" & Math.Floor(iLoop1 / PipesToShow.Count * 100) & "%)")
                End If
                ' LoadRowDataForObject's first parameter receives this PipeObj index and its
                ' second receives the tag.
                ObjTag = PipeIndexFromTag(iObj)

                For iLoop4 = 0 To PipeParametersToShow.Count - 1
                    ' IsGray flips on every parameter row across all objects and becomes the
                    ' AddSpace argument, so every other row's parameter name gets a leading space.
                    ' Neighbouring rows then differ in text even when one parameter is shown for
                    ' many objects. ViewDetailsToolStripMenuItem_Click accepts both spellings.
                    IsGray = Not IsGray
                    LoadRowDataForObject(ObjTag, iObj, iLoop4, IsGray, PipeMDParams:=AllParamDict)
                Next iLoop4
                iLoop1 += 1
            Next iObj
        End If

        'Junction Parameters
        If JctsToShow.Count > 0 And NumJctParamsToShowForType(JctParametersToShow, JunctionTypeEnum.All_Jct) > 0 Then
            ' The junction section is added only when there are junctions and the All_Jct sum of
            ' selected parameters over every junction type is above zero.
            With GRD_AncestralData
                HeaderString = " (" & JctsToShow.Count.ToString & " of " & MaxJctIndex.ToString & " compared)"
                .AddItem("          Junctions" & HeaderString & vbTab & "          Junctions" & HeaderString)
                JctHeaderString = "          Junctions" & HeaderString
                .MergeRow(.Rows - 1) = True
                .InitCellDataStructForRow(.Rows - 1)
                .IsSubtotal(.Rows - 1) = True
                .RowOutlineLevel(.Rows - 1) = -1
                .RowData(.Rows - 1) = GrdRowTypeEnum.rowTypeTreeHeader
                SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.LeftCenter, .Rows - 1, 0)
                SetGridCellBold(GRD_AncestralData, True, .Rows - 1, 0)
                SetGridFixedBackColor(GRD_AncestralData, Color.LightSteelBlue, .Rows - 1, 0, .Rows - 1, 1)
                SetGridCellColor(GRD_AncestralData, Color.LightSteelBlue, .Rows - 1, 0, .Rows - 1, .Cols - 1)
            End With
            ' Name dictionaries are fetched once per selected junction type.
            AllJctParamDict = New Dictionary(Of JunctionTypeEnum, Dictionary(Of Integer, String))
            For Each JunctionTypeIn In JctParametersToShow.Keys
                AllJctParamDict.Add(JunctionTypeIn, AllJctTypeObj.GetMDParamDictionary(JunctionTypeIn, 0, 0))
            Next JunctionTypeIn
            For Each iObj In JctsToShow.Keys
                If iLoop2 Mod 5 = 0 Then
                    FORMMDI.displayStatus("Loading Comparison Table - Junctions (" & Math.Floor(iLoop2 / JctsToShow.Count * 100) & "%)")
                End If
                ObjTag = JctIndexFromTag(iObj)
                ' Each junction's own type selects its parameter list. Junctions whose type has no
                ' selected parameters add no rows but still advance the progress count.
                JctTypeTempVar = JctObj(ObjTag).JctType
                JunctionTypeTemp = CType(JctTypeTempVar, JunctionTypeEnum)

                If NumJctParamsToShowForType(JctParametersToShow, JunctionTypeTemp) > 0 Then
                    For iLoop5 = 0 To JctParametersToShow(JunctionTypeTemp).Count - 1
                        IsGray = Not IsGray
                        LoadRowDataForObject(ObjTag, iObj, iLoop5, IsGray, JctMDParams:=AllJctParamDict, JctType:=JunctionTypeTemp)
                    Next iLoop5
                End If
                iLoop2 += 1
            Next iObj
        End If

        ' Each group call does nothing when its parameter list is empty.
        FORMMDI.displayStatus("Loading Comparison Table - General Properties")
        LoadGeneralGroupContent(AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSolutionControl, "Solution Control")
        LoadGeneralGroupContent(AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSystemProps, "System Properties")
        LoadGeneralGroupContent(AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSectioning, "Pipe Sectioning")
        LoadGeneralGroupContent(AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesTransientCtrl, "Transient Control")

        'Add Bottom Borders
        For iRow = 2 To GRD_AncestralData.Rows - 1 Step 1
            ' Section headers keep their blue fill. Every other row gets right borders on all
            ' columns, white fixed cells and a right-aligned parameter name.
            If Not (GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeTreeHeader) Then
                GRD_AncestralData.DrawRightBorder(iRow, GrdColEnum.ColObject, 1)
                GRD_AncestralData.DrawRightBorder(iRow, GrdColEnum.ColParameter, 1)
                For iCol = GrdColEnum.ColObject To GrdColEnum.ColParameter Step 1
                    SetGridFixedBackColor(GRD_AncestralData, Color.White, iRow, iCol)
                Next iCol
                For iCol = GrdColEnum.ColFirstScen To GRD_AncestralData.Cols - 1 Step 1
                    GRD_AncestralData.DrawRightBorder(iRow, iCol, 1)
                Next iCol
                SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.RightCenter, iRow, GrdColEnum.ColParameter)
            End If
        Next iRow

        ' Runs only after all rows exist, because it scans whole sections and relies on the row
        ' kinds set above.
        ApplyDifferenceVisibilityMode()

        FORMMDI.displayStatus("Finalizing Table View" & If(GRD_AncestralData.Rows > 15000, " (there are many rows, this may take a while)", ""))
        SizeGridGeneric(GRD_AncestralData, 10, 0, False, False)

        GRD_AncestralData.RowHeight(0) = 35
        GRD_AncestralData.RowHeight(1) = 25

        ' The two toggle panels become children of the grid, so they sit over its header area.
        GRD_AncestralData.Controls.Add(PNL_ShowDiff)
        GRD_AncestralData.Controls.Add(PNL_ShowWhenNoDiff)

        ' With more than three rows the panels line up with row 3's column left edges, otherwise
        ' with row 0's. The lefts are overwritten just below, so only the top of 20 remains from
        ' these points.
        If GRD_AncestralData.Rows > 3 Then
            PNL_ShowWhenNoDiff.Location = New Point(CInt(GRD_AncestralData.Cell(CellPropertySettings.flexcpLeft, 3, GrdColEnum.ColObject)), 20)
            PNL_ShowDiff.Location = New Point(CInt(GRD_AncestralData.Cell(CellPropertySettings.flexcpLeft, 3, GrdColEnum.ColParameter) + 25), 20)
        Else
            PNL_ShowWhenNoDiff.Location = New Point(CInt(GRD_AncestralData.Cell(CellPropertySettings.flexcpLeft, 0, GrdColEnum.ColObject)), 20)
            PNL_ShowDiff.Location = New Point(CInt(GRD_AncestralData.Cell(CellPropertySettings.flexcpLeft, 0, GrdColEnum.ColParameter) + 25), 20)
        End If

        ' Columns 0 and 1 are kept at least 220 wide, and each panel is centred over its column by
        ' subtracting 4 + 160 + 2 + 16 = 182. A 220-wide column gives Left = floor(38 / 2) = 19
        ' from the column's left edge. The AfterResizeColumn handler repeats this after the user
        ' resizes a column.
        If GRD_AncestralData.Cell(CellPropertySettings.flexcpWidth, 0, 0) < 220 Then
            GRD_AncestralData.ColWidth(0) = 220
        End If
        PNL_ShowWhenNoDiff.Left = 0 + (Math.Floor((GRD_AncestralData.Cell(CellPropertySettings.flexcpWidth, 0, 0) - (4 + 160 + 2 + 16)) / 2))

        If GRD_AncestralData.Cell(CellPropertySettings.flexcpWidth, 0, 1) < 220 Then
            GRD_AncestralData.ColWidth(1) = 220
        End If
        PNL_ShowDiff.Left = GRD_AncestralData.Cell(CellPropertySettings.flexcpLeft, 0, 1) + (Math.Floor((GRD_AncestralData.Cell(CellPropertySettings.flexcpWidth, 0, 1) - (4 + 160 + 2 + 16)) / 2))

        FORMMDI.displayStatus("Done")
    End Sub

    ''' <summary>
    ''' Adds one grid row for one parameter of one pipe or junction. iObj indexes PipeObj or JctObj
    ''' for the item label, and ObjTag keys the comparison data. JctType = -1 means a pipe; any
    ''' other value means a junction of that type. Only the object's first parameter row (iParam =
    ''' 0) carries the label and becomes an outline node at level 1 with a top border.
    ''' </summary>
    Private Sub LoadRowDataForObject(iObj As Integer, ObjTag As Integer, iParam As Integer, AddSpace As Boolean, Optional PipeMDParams As Dictionary(Of Integer, String) = Nothing, Optional JctMDParams As Dictionary(Of JunctionTypeEnum, Dictionary(Of Integer, String)) = Nothing, Optional JctType As JunctionTypeEnum = -1)
        Dim iScen As Integer
        Dim DataString As String
        Dim TempTuple As Tuple(Of String, Integer)
        Dim DataVal As Object
        Dim RSIndex As Integer
        With GRD_AncestralData
            If JctType = -1 Then
                ' AddItem splits its text on the tab: column 0 gets the label or a blank, and
                ' column 1 gets the parameter name, prefixed by a space when AddSpace is set.
                .AddItem(If(iParam = 0, PipeObj(iObj).NumberAndName(True, 1, True), "") & vbTab & If(AddSpace, " ", "") & PipeMDParams(PipeParametersToShow(iParam)))
            Else
                .AddItem(If(iParam = 0, JctObj(iObj).NumberAndName(True, 1, False), "") & vbTab & If(AddSpace, " ", "") & JctMDParams(JctType)(JctParametersToShow(JctType)(iParam)))
            End If
            .InitCellDataStructForRow(.Rows - 1)
            .RowData(.Rows - 1) = If(iParam = 0, GrdRowTypeEnum.rowTypeObjectStart, GrdRowTypeEnum.rowTypeParameter)
            'Now Add Data
            For iScen = 0 To ScenariosToCompare.Count - 1 Step 1
                ' An object whose record reads DELETED in a scenario shows NOT IN SCENARIO in that
                ' column. Its cell integer is 0, so it is compared as text.
                DataString = If(JctType = -1, ScenarioData.ScenarioData(ScenariosToCompare(iScen).Item2)(ScenarioComparisonData.ScenarioDataGroup.scnDataPipes)(ObjTag).FullDataString, ScenarioData.ScenarioData(ScenariosToCompare(iScen).Item2)(ScenarioComparisonData.ScenarioDataGroup.scnDataJcts)(ObjTag).FullDataString)
                If DataString = "DELETED" Then
                    .TextMatrix(.Rows - 1, GrdColEnum.ColFirstScen + iScen) = "NOT IN SCENARIO"
                    SetGridCellDataInteger(GRD_AncestralData, 0, .Rows - 1, GrdColEnum.ColFirstScen + iScen)
                Else
                    ' IndexedData gives Nothing, a plain value, or a Tuple of display text and raw
                    ' data set index. Nothing leaves the cell as initialised. A plain value is
                    ' shown as text with integer 0. A tuple whose RawDataSets entry is Nothing
                    ' shows Undefined; otherwise its text is shown and its index stored. The rest
                    ' of this class treats only integers above zero as raw data sets.
                    DataVal = If(JctType = -1, ScenarioData.ScenarioData(ScenariosToCompare(iScen).Item2)(ScenarioComparisonData.ScenarioDataGroup.scnDataPipes)(ObjTag).IndexedData(PipeParametersToShow(iParam)), ScenarioData.ScenarioData(ScenariosToCompare(iScen).Item2)(ScenarioComparisonData.ScenarioDataGroup.scnDataJcts)(ObjTag).IndexedData(JctParametersToShow(JctType)(iParam)))
                    If DataVal Is Nothing = False Then
                        If Not TypeOf DataVal Is Tuple(Of String, Integer) Then
                            .TextMatrix(.Rows - 1, GrdColEnum.ColFirstScen + iScen) = DataVal.ToString
                            SetGridCellDataInteger(GRD_AncestralData, 0, .Rows - 1, GrdColEnum.ColFirstScen + iScen)
                        Else
                            TempTuple = CType(DataVal, Tuple(Of String, Integer))
                            RSIndex = TempTuple.Item2
                            If ScenarioData.RawDataSets(RSIndex) Is Nothing = True Then
                                .TextMatrix(.Rows - 1, GrdColEnum.ColFirstScen + iScen) = "Undefined"
                                SetGridCellDataInteger(GRD_AncestralData, 0, .Rows - 1, GrdColEnum.ColFirstScen + iScen)
                            Else
                                .TextMatrix(.Rows - 1, GrdColEnum.ColFirstScen + iScen) = TempTuple.Item1
                                SetGridCellDataInteger(GRD_AncestralData, RSIndex, .Rows - 1, GrdColEnum.ColFirstScen + iScen)
                            End If
                        End If
                    End If
                End If
            Next iScen
            If iParam = 0 Then
                For iCol2 As Integer = 0 To GRD_AncestralData.Cols - 1
                    .DrawTopBorder(.Rows - 1, iCol2, 1)
                Next iCol2
                .IsSubtotal(.Rows - 1) = False
                .RowOutlineLevel(.Rows - 1) = 1
                SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.RightCenter, .Rows - 1, 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds one general group: a header counting the selected parameters against the current
    ''' scenario's full dictionary for that group, then one row per selected parameter id. Parameter
    ''' names and the total come from the current scenario, not from each compared scenario. Nothing
    ''' is added when the group's list is empty.
    ''' </summary>
    Private Sub LoadGeneralGroupContent(GeneralGroup As AncestralDataSelect_UC.GeneralPropertyHeaderEnum, GroupName As String)
        Dim GenPropGroupParamDict As Dictionary(Of Integer, String) = Nothing
        Dim iParam As Integer
        Dim HeaderString As String
        Dim MaxProperties As Integer
        If GeneralParametersToShow(GeneralGroup).Count > 0 Then
            With GRD_AncestralData
                Select Case GeneralGroup
                    Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSolutionControl
                        MaxProperties = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioSolutionControl.GetSolutionControlParamDictionary.Count
                    Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSystemProps
                        MaxProperties = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioSysProps.GetSysPropParamDictionary.Count
                    Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSectioning
                        MaxProperties = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioSectioningProps.GetSectioningParamDictionary.Count
                    Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesTransientCtrl
                        MaxProperties = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioTransientControl.GetTransientControlParamDictionary.Count
                End Select
                ' For example, 3 selected out of 25 reads " (3 of 25 compared)".
                HeaderString = " (" & GeneralParametersToShow(GeneralGroup).Count.ToString & " of " & MaxProperties.ToString & " compared)"
                .AddItem("          " & GroupName & HeaderString & vbTab & "          " & GroupName & HeaderString)
                .MergeRow(.Rows - 1) = True
                .InitCellDataStructForRow(.Rows - 1)
                .IsSubtotal(.Rows - 1) = True
                .RowOutlineLevel(.Rows - 1) = -1
                .RowData(.Rows - 1) = GrdRowTypeEnum.rowTypeTreeHeader
                SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.LeftCenter, .Rows - 1, 0)
                SetGridCellBold(GRD_AncestralData, True, .Rows - 1, 0)
                SetGridFixedBackColor(GRD_AncestralData, Color.LightSteelBlue, .Rows - 1, 0, .Rows - 1, 1)
                SetGridCellColor(GRD_AncestralData, Color.LightSteelBlue, .Rows - 1, 0, .Rows - 1, .Cols - 1)
            End With
            'Get MD Params Dict
            Select Case GeneralGroup
                Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSolutionControl
                    GenPropGroupParamDict = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioSolutionControl.GetSolutionControlParamDictionary
                Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSystemProps
                    GenPropGroupParamDict = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioSysProps.GetSysPropParamDictionary
                Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSectioning
                    GenPropGroupParamDict = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioSectioningProps.GetSectioningParamDictionary
                Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesTransientCtrl
                    GenPropGroupParamDict = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).GetScenarioTransientControl.GetTransientControlParamDictionary
            End Select

            Dim iLoop4 As Integer = 0
            For iParam = 0 To GeneralParametersToShow(GeneralGroup).Count - 1
                ' Progress is computed before each row is added, so the first parameter shows 0%
                ' and the display never reaches 100%.
                FORMMDI.displayStatus("Loading Comparison Table - " & GroupName & " (" & Math.Floor(iLoop4 / GeneralParametersToShow(GeneralGroup).Count * 100) & "%)")
                LoadRowDataForGeneralGroupParam(GeneralGroup, GenPropGroupParamDict, GeneralParametersToShow(GeneralGroup)(iParam))
                iLoop4 += 1
            Next iParam
        End If
    End Sub

    ''' <summary>
    ''' Adds the row for one general parameter id. Each scenario stores general data as a single
    ''' record at index 0 of its group. The row has a blank item column and is typed ObjectStart, so
    ''' each general parameter forms its own group for the visibility rules and gets a top border
    ''' and outline level 1. Values are handled as in LoadRowDataForObject, except that there is no
    ''' DELETED case.
    ''' </summary>
    Private Sub LoadRowDataForGeneralGroupParam(GeneralGroup As AncestralDataSelect_UC.GeneralPropertyHeaderEnum, GenPropGroupParams As Dictionary(Of Integer, String), iParam As Integer)
        Dim iScen As Integer
        Dim DataVal As Object
        Dim TempTuple As Tuple(Of String, Integer)
        Dim RSIndex As Integer
        Dim DataGroupIn As ScenarioComparisonData.ScenarioDataGroup
        Select Case GeneralGroup
            Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSolutionControl
                DataGroupIn = ScenarioComparisonData.ScenarioDataGroup.scnDataSolutionCtrl
            Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSystemProps
                DataGroupIn = ScenarioComparisonData.ScenarioDataGroup.scnDataSysProps
            Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesSectioning
                DataGroupIn = ScenarioComparisonData.ScenarioDataGroup.scnDataSectioning
            Case AncestralDataSelect_UC.GeneralPropertyHeaderEnum.GeneralPropertiesTransientCtrl
                DataGroupIn = ScenarioComparisonData.ScenarioDataGroup.scnDataTransientCtrl
        End Select
        With GRD_AncestralData
            .AddItem(vbTab & GenPropGroupParams(iParam))
            .InitCellDataStructForRow(.Rows - 1)
            .RowData(.Rows - 1) = GrdRowTypeEnum.rowTypeObjectStart
            For iScen = 0 To ScenariosToCompare.Count - 1 Step 1
                DataVal = ScenarioData.ScenarioData(ScenariosToCompare(iScen).Item2)(DataGroupIn)(0).IndexedData(iParam)
                If DataVal Is Nothing = False Then
                    If Not TypeOf DataVal Is Tuple(Of String, Integer) Then
                        .TextMatrix(.Rows - 1, GrdColEnum.ColFirstScen + iScen) = DataVal.ToString
                        SetGridCellDataInteger(GRD_AncestralData, 0, .Rows - 1, GrdColEnum.ColFirstScen + iScen)
                    Else
                        TempTuple = CType(DataVal, Tuple(Of String, Integer))
                        RSIndex = TempTuple.Item2
                        If ScenarioData.RawDataSets(RSIndex) Is Nothing = True Then
                            .TextMatrix(.Rows - 1, GrdColEnum.ColFirstScen + iScen) = "Undefined"
                            SetGridCellDataInteger(GRD_AncestralData, 0, .Rows - 1, GrdColEnum.ColFirstScen + iScen)
                        Else
                            .TextMatrix(.Rows - 1, GrdColEnum.ColFirstScen + iScen) = TempTuple.Item1
                            SetGridCellDataInteger(GRD_AncestralData, RSIndex, .Rows - 1, GrdColEnum.ColFirstScen + iScen)
                        End If
                    End If
                End If
            Next iScen

            For iCol2 As Integer = 0 To GRD_AncestralData.Cols - 1
                .DrawTopBorder(.Rows - 1, iCol2, 1)
            Next iCol2
            .IsSubtotal(.Rows - 1) = False
            .RowOutlineLevel(.Rows - 1) = 1
            SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.RightCenter, .Rows - 1, 0)
        End With
    End Sub

    ''' <summary>
    ''' Marks each content row by whether its scenario values differ, then hides rows and retitles
    ''' objects and sections according to DifferenceVisibilityMode. A row counts as agreeing only
    ''' when GetNumberUniqueValuesInRow returns exactly 1. The final region pass and the section
    ''' retitling read the color marks back, so these steps must run in this order.
    ''' </summary>
    Friend Sub ApplyDifferenceVisibilityMode()
        Dim bIsLoaded As Boolean
        Dim ExtremelyLightGray As Color
        Dim LightRed As Color
        Dim IsNoDifferenceText As Boolean = False

        Dim iRow As Integer
        Dim TopR As Integer
        Dim iRow2 As Integer
        Dim iRow3 As Integer
        Dim iRow4 As Integer
        Dim Rng As CellRange

        ' ExtremelyLightGray is derived from LightGreen and LightRed from Yellow. Both act as
        ' state as well as display: the parameter column is LightRed when the row's values differ
        ' and ExtremelyLightGray when they agree, and later passes compare these colors.
        ExtremelyLightGray = ControlPaint.LightLight(ControlPaint.Light(Color.LightGreen))
        LightRed = ControlPaint.LightLight(ControlPaint.LightLight(Color.Yellow))


        ' In this mode all rows stay visible; only the difference marks are set.
        If DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs Then
            'No Action Needed (default)
            For iRow = 2 To GRD_AncestralData.Rows - 1 Step 1
                If iRow Mod 5 = 0 Then
                    FORMMDI.displayStatus("Finding Differences (" & Math.Floor(iRow / GRD_AncestralData.Rows * 100) & "%)")
                End If
                If GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeTreeHeader Then
                    'Nothing
                Else
                    If GetNumberUniqueValuesInRow(iRow) = 1 Then
                        SetGridFixedBackColor(GRD_AncestralData, ExtremelyLightGray, iRow, GrdColEnum.ColParameter)
                    Else
                        SetGridFixedBackColor(GRD_AncestralData, LightRed, iRow, GrdColEnum.ColParameter)
                    End If
                End If
            Next iRow
        ElseIf DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences Then
            ' Groups rows per object, and hides a finished group when none of its rows differ. A
            ' group starts at each row whose key text is not blank and differs from the current
            ' key. For pipes and junctions the key is the item column, which is blank on later
            ' parameter rows. After a general group header the key becomes the parameter column,
            ' so each general parameter is its own group. Example: P1's Length and Diameter agree
            ' and P2's Length differs; on reaching P2's row both P1 rows are hidden and P2 stays.
            Dim objRowTop As Integer = 0
            Dim NumDiscrepantParams As Integer = 0
            Dim CurrentParamString As String = ""
            For iRow2 = 2 To GRD_AncestralData.Rows - 1 Step 1
                If iRow2 Mod 5 = 0 Then
                    FORMMDI.displayStatus("Finding Differences (" & Math.Floor(iRow2 / GRD_AncestralData.Rows * 100) & "%)")
                End If
                If GRD_AncestralData.RowData(iRow2) = GrdRowTypeEnum.rowTypeTreeHeader Then
                    ' IsNoDifferenceText is never reset, which relies on the general groups coming
                    ' after the pipe and junction sections.
                    If (GRD_AncestralData.TextMatrix(iRow2, GrdColEnum.ColObject) <> PipeHeaderString) And (GRD_AncestralData.TextMatrix(iRow2, GrdColEnum.ColObject) <> JctHeaderString) Then
                        IsNoDifferenceText = True
                    End If
                    ' A header ends the pending group, which is hidden if it had no differing row.
                    If CurrentParamString <> "" Then
                        If (NumDiscrepantParams = 0) Then
                            For iRow3 = objRowTop To (iRow2 - 1)
                                GRD_AncestralData.RowHidden(iRow3) = True
                            Next iRow3
                        End If
                    End If
                    If GRD_AncestralData.Rows < 4 Then
                    Else
                        ' If the row after the header has a new key, the group is started there
                        ' ahead of time. When CurrentParamString is still empty, the next row
                        ' starts the group instead.
                        If (iRow2 + 1 < GRD_AncestralData.Rows) AndAlso Not (GRD_AncestralData.RowData(iRow2 + 1) = GrdRowTypeEnum.rowTypeTreeHeader) Then
                            If (CurrentParamString <> "") Then
                                If GRD_AncestralData.TextMatrix(iRow2 + 1, If(IsNoDifferenceText, GrdColEnum.ColParameter, GrdColEnum.ColObject)) <> CurrentParamString Then
                                    'This ends the current parameter's section
                                    objRowTop = iRow2 + 1
                                    NumDiscrepantParams = 0
                                    CurrentParamString = GRD_AncestralData.TextMatrix(iRow2 + 1, If(IsNoDifferenceText, GrdColEnum.ColParameter, GrdColEnum.ColObject))
                                End If
                            End If
                        End If
                    End If

                Else
                    If (GRD_AncestralData.TextMatrix(iRow2, If(IsNoDifferenceText, GrdColEnum.ColParameter, GrdColEnum.ColObject)) = "") = False Then
                        If (GRD_AncestralData.TextMatrix(iRow2, If(IsNoDifferenceText, GrdColEnum.ColParameter, GrdColEnum.ColObject)) = CurrentParamString) = False Then
                            If (CurrentParamString <> "") Then
                                If (NumDiscrepantParams = 0) Then
                                    For iRow3 = objRowTop To (iRow2 - 1)
                                        GRD_AncestralData.RowHidden(iRow3) = True
                                    Next iRow3
                                End If
                            End If
                            objRowTop = iRow2
                            NumDiscrepantParams = 0
                            CurrentParamString = GRD_AncestralData.TextMatrix(iRow2, If(IsNoDifferenceText, GrdColEnum.ColParameter, GrdColEnum.ColObject))
                        End If
                    End If
                    If GetNumberUniqueValuesInRow(iRow2) = 1 Then
                        SetGridFixedBackColor(GRD_AncestralData, ExtremelyLightGray, iRow2, GrdColEnum.ColParameter)
                    Else
                        'This cell is different, add one to how many parameters are distinct in this object
                        NumDiscrepantParams += 1
                        SetGridFixedBackColor(GRD_AncestralData, LightRed, iRow2, GrdColEnum.ColParameter)
                    End If
                    ' The last row has no following header to close its group, so the group is
                    ' closed here, this time including the last row itself.
                    If (iRow2 = GRD_AncestralData.Rows - 1) And (Not (GRD_AncestralData.RowData(iRow2) = GrdRowTypeEnum.rowTypeTreeHeader)) Then
                        If (CurrentParamString <> "") Then
                            If (NumDiscrepantParams = 0) Then
                                For iRow3 = objRowTop To iRow2
                                    GRD_AncestralData.RowHidden(iRow3) = True
                                Next iRow3
                            End If
                        End If
                    End If

                End If
            Next iRow2
        Else


            ' Handles both modes that show only differing parameters: every row whose values agree
            ' is hidden. When such a row is an object's first row and the next row belongs to the
            ' same object, the first-row role and the item label move down one row. The next
            ' iteration then tests that row, so the label ends up on the first differing
            ' parameter. Example: agree, agree, differ puts the label on the third row.
            For iRow3 = 2 To GRD_AncestralData.Rows - 1 Step 1
                If iRow3 Mod 5 = 0 Then
                    FORMMDI.displayStatus("Finding Differences (" & Math.Floor(iRow3 / GRD_AncestralData.Rows * 100) & "%)")
                End If
                If GRD_AncestralData.RowData(iRow3) = GrdRowTypeEnum.rowTypeTreeHeader Then
                    ' The switch to keeping parameter names on No Differences rows happens at the
                    ' first general group header.
                    If (GRD_AncestralData.TextMatrix(iRow3, GrdColEnum.ColObject) <> PipeHeaderString) And (GRD_AncestralData.TextMatrix(iRow3, GrdColEnum.ColObject) <> JctHeaderString) Then
                        IsNoDifferenceText = True
                    End If
                Else
                    If GetNumberUniqueValuesInRow(iRow3) = 1 Then
                        SetGridFixedBackColor(GRD_AncestralData, ExtremelyLightGray, iRow3, GrdColEnum.ColParameter)
                        GRD_AncestralData.RowHidden(iRow3) = True
                        If GRD_AncestralData.RowData(iRow3) = GrdRowTypeEnum.rowTypeObjectStart Then
                            'Search for the first parameter with differences
                            If iRow3 <> GRD_AncestralData.Rows - 1 AndAlso GRD_AncestralData.RowData(iRow3 + 1) = GrdRowTypeEnum.rowTypeParameter Then
                                'Change This Row
                                GRD_AncestralData.RowData(iRow3) = GrdRowTypeEnum.rowTypePreviousObjectStartNowHidden
                                GRD_AncestralData.RowData(iRow3 + 1) = GrdRowTypeEnum.rowTypeObjectStart
                                GRD_AncestralData.TextMatrix(iRow3 + 1, GrdColEnum.ColObject) = GRD_AncestralData.TextMatrix(iRow3, GrdColEnum.ColObject)
                                For iCol2 As Integer = 0 To GRD_AncestralData.Cols - 1
                                    GRD_AncestralData.DrawTopBorder(iRow3 + 1, iCol2, 1)
                                Next iCol2
                            ElseIf DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj Then
                                ' All of this object's parameters agree and no further rows follow
                                ' it. In ShowDifferentParamsAlwaysShowObj the row is shown again
                                ' as a merged gray No Differences row. Pipe and junction rows lose
                                ' their parameter name so only the item label remains; general
                                ' rows keep the name, which is their only label. In the other mode
                                ' the row stays hidden.
                                GRD_AncestralData.RowHidden(iRow3) = False
                                GRD_AncestralData.RowData(iRow3) = GrdRowTypeEnum.rowTypeNoDifferences
                                GRD_AncestralData.MergeRow(iRow3) = True
                                If IsNoDifferenceText = False Then GRD_AncestralData.TextMatrix(iRow3, GrdColEnum.ColParameter) = ""
                                Rng = GRD_AncestralData.GetCellRange(iRow3, GrdColEnum.ColFirstScen, iRow3, GRD_AncestralData.Cols - 1)
                                Rng.Data = "No Differences"
                                SetGridFixedBackColor(GRD_AncestralData, Color.LightGray, iRow3, GrdColEnum.ColObject, iRow3, GrdColEnum.ColParameter)
                                For iCol2 As Integer = GrdColEnum.ColFirstScen To GRD_AncestralData.Cols - 1 Step 1
                                    SetGridCellColor(GRD_AncestralData, Color.LightGray, iRow3, iCol2)
                                    SetGridCellAlignment(GRD_AncestralData, TextAlignEnum.CenterCenter, iRow3, iCol2)
                                Next iCol2
                                ' The following row gets a top border so the merged row stands
                                ' apart.
                                If iRow3 + 1 < GRD_AncestralData.Rows Then
                                    For iCol2 As Integer = 0 To GRD_AncestralData.Cols - 1
                                        GRD_AncestralData.DrawTopBorder(iRow3 + 1, iCol2, 1)
                                    Next iCol2
                                End If
                            End If
                        End If
                    Else
                        ' Differing rows stay visible and keep the LightRed mark.
                        SetGridFixedBackColor(GRD_AncestralData, LightRed, iRow3, GrdColEnum.ColParameter)
                    End If
                End If
            Next iRow3
        End If

        'Set Backgrounds - Find when there are overlaping regions and when regions end
        bIsLoaded = False
        ' Colors the item column by region. A region runs from an object's first row up to the
        ' next non-parameter row. It is LightRed if any row in it has a LightRed parameter mark,
        ' else ExtremelyLightGray. Row 2 is always a section header when content exists, so
        ' scanning starts at row 3. Example: object row 10 differs and rows 11 and 12 agree; when
        ' row 13 starts the next object, rows 10 to 12 all get LightRed.
        TopR = 3
        For iRow = 3 To GRD_AncestralData.Rows - 1 Step 1
            Select Case CType(GRD_AncestralData.RowData(iRow), GrdRowTypeEnum)
                Case GrdRowTypeEnum.rowTypeParameter 'rowtype=1
                    'No need to set background; will be set when last object of the overlapping region

                Case Else
                    For iRow2 = TopR To iRow - 1 Step 1
                        If bIsLoaded = True Then
                            SetGridFixedBackColor(GRD_AncestralData, LightRed, iRow2, GrdColEnum.ColObject)
                        Else
                            SetGridFixedBackColor(GRD_AncestralData, ExtremelyLightGray, iRow2, GrdColEnum.ColObject)
                        End If
                    Next iRow2
                    'Start new region;
                    bIsLoaded = False
                    ' The last row has no successor to close its region, so an object-start last
                    ' row colors its own item cell from its own mark.
                    If iRow = GRD_AncestralData.Rows - 1 Then
                        If CType(GRD_AncestralData.RowData(iRow), GrdRowTypeEnum) = GrdRowTypeEnum.rowTypeObjectStart Then
                            If GetGridFixedBackColor(GRD_AncestralData, iRow, GrdColEnum.ColParameter) = LightRed Then
                                bIsLoaded = True
                            End If
                            If bIsLoaded = True Then
                                SetGridFixedBackColor(GRD_AncestralData, LightRed, iRow, GrdColEnum.ColObject)
                            Else
                                SetGridFixedBackColor(GRD_AncestralData, ExtremelyLightGray, iRow, GrdColEnum.ColObject)
                            End If
                        End If
                    Else
                        Select Case CType(GRD_AncestralData.RowData(iRow), GrdRowTypeEnum)
                            ' After a header, a No Differences row or a hidden former first row,
                            ' TopR is set past the end. The next coloring pass then covers nothing
                            ' until an object start sets a new top.
                            Case GrdRowTypeEnum.rowTypeNoDifferences, GrdRowTypeEnum.rowTypePreviousObjectStartNowHidden, GrdRowTypeEnum.rowTypeTreeHeader
                                TopR = GRD_AncestralData.Rows
                            Case GrdRowTypeEnum.rowTypeObjectStart
                                TopR = iRow
                        End Select
                    End If
            End Select
            'Next Loop
            If GetGridFixedBackColor(GRD_AncestralData, iRow, GrdColEnum.ColParameter) = LightRed Then
                ' The mark is checked after the region switch, so an object's own first row counts
                ' toward the region it starts.
                bIsLoaded = True
            End If
        Next iRow

        ' In the two modes that hide objects, a section header is retitled with " - No
        ' Differences" when none of its rows, hidden ones included, has a LightRed item cell.
        ' bIsAnyParameterSelected starts True for each section and turns False at the first
        ' LightRed item cell. The last section is closed after the loop.
        If DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences Or DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences Then
            Dim ParentItemRow As Integer = -1
            Dim bIsAnyParameterSelected As Boolean = True
            Dim ParentText As String = vbNullString
            For iRow4 = 2 To GRD_AncestralData.Rows - 1 Step 1
                If GRD_AncestralData.RowData(iRow4) = GrdRowTypeEnum.rowTypeTreeHeader Then
                    If ParentItemRow > -1 Then
                        If bIsAnyParameterSelected Then
                            Rng = GRD_AncestralData.GetCellRange(ParentItemRow, 0, ParentItemRow, 1)
                            Rng.Data = ParentText & " - No Differences"
                        End If
                    End If
                    bIsAnyParameterSelected = True
                    ParentText = GRD_AncestralData.TextMatrix(iRow4, 0)
                    ParentItemRow = iRow4
                Else
                    If GetGridFixedBackColor(GRD_AncestralData, iRow4, 0) = LightRed Then
                        bIsAnyParameterSelected = False
                    End If
                End If
            Next iRow4
            If ParentItemRow > -1 Then
                If bIsAnyParameterSelected Then
                    Rng = GRD_AncestralData.GetCellRange(ParentItemRow, 0, ParentItemRow, 1)
                    Rng.Data = ParentText & " - No Differences"
                End If
            End If
        End If

        ' Restripes the visible rows now that hiding is settled.
        SetDefaultRowColors()
    End Sub

    ''' <summary>
    ''' Stripes the scenario cells of visible data rows white and pale gray in turn. Only visible
    ''' rows that are neither headers nor No Differences rows advance the alternation, so the
    ''' stripes stay regular after hiding. UnColorRows calls this to remove ColorRows' tints.
    ''' </summary>
    Private Sub SetDefaultRowColors()
        Dim FirstAltColor As Boolean = True

        For iRow As Integer = 2 To GRD_AncestralData.Rows - 1 Step 1
            If Not (GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeTreeHeader) AndAlso Not (GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeNoDifferences) AndAlso Not GRD_AncestralData.RowHidden(iRow) Then
                If FirstAltColor Then
                    FirstAltColor = False
                    For iCol As Integer = 2 To (2 + ScenariosToCompare.Count) - 1
                        SetGridCellColor(GRD_AncestralData, Color.White, iRow, iCol)
                    Next iCol
                Else
                    FirstAltColor = True
                    For iCol As Integer = 2 To (2 + ScenariosToCompare.Count) - 1
                        SetGridCellColor(GRD_AncestralData, ControlPaint.LightLight(ControlPaint.LightLight(Color.LightGray)), iRow, iCol)
                    Next iCol
                End If
            End If

        Next iRow

    End Sub

    ''' <summary>
    ''' Tints each visible data row's scenario cells so that equal values share a color. Distinct
    ''' values are collected per row: raw data sets are compared with Equals and text by equality.
    ''' Each distinct value gets a color from GetNumberOfUniqueColors by its position in that list,
    ''' except the current scenario's value, which keeps the plain ParamColor. Example: current 5,
    ''' others 5 and 7 gives the list 5, 7; both 5 cells get ParamColor and the 7 cell gets the
    ''' second color.
    ''' </summary>
    Friend Sub ColorRows()
        Dim DarkParam As Boolean = True
        ' Param alternates between 210 and 190 row by row, because it starts at 190 and the first
        ' row adds 20. It is passed to GetNumberOfUniqueColors, and DarkParam also picks between
        ' two grays for ParamColor.
        Dim Param As Double = 90 + 100
        Dim iRow As Integer
        Dim iCol6 As Integer
        Dim CompDict As Dictionary(Of Object, Color)
        Dim ObjTemp As Object
        Dim CurrentScen As Object
        Dim ParamColor As Color
        Dim iColor As Integer
        Dim ListOfUniqueValues As List(Of Object)
        Dim UniqueColors As List(Of Color)
        Dim bCurrbValueInList As Boolean
        Dim ObjJ As Object
        Dim RawDataTempCurr As CRawDataSet
        Dim RawDataTempJ As CRawDataSet
        Dim iCol9 As Integer
        Dim ObjK As Object
        Dim RawDataTempK As CRawDataSet
        Dim GridColor As Color

        'Add Extra Background Color
        For iRow = 2 To GRD_AncestralData.Rows - 1

            If iRow Mod 5 = 0 Then
                FORMMDI.displayStatus("Coloring Rows (" & Math.Floor(iRow / GRD_AncestralData.Rows * 100) & "%)")
            End If
            If Not (GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeTreeHeader) AndAlso Not (GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeNoDifferences) AndAlso Not GRD_AncestralData.RowHidden(iRow) Then

                If DarkParam = True Then
                    Param += 20
                    DarkParam = False
                Else
                    Param -= 20
                    DarkParam = True
                End If
                'Is Dif
                CurrentScen = ""
                ListOfUniqueValues = New List(Of Object)
                ' White in CompDict means no tint. It is replaced below for every value other than
                ' the current scenario's.
                CompDict = New Dictionary(Of Object, Color)
                For iCol6 = 2 To 2 + ScenariosToCompare.Count - 1
                    ' A positive cell integer means a raw data set, compared by Equals with the
                    ' sets already listed; other cells are compared by their text.
                    If GetGridCellDataInteger(GRD_AncestralData, iRow, iCol6) > 0 Then
                        bCurrbValueInList = False
                        For Each ObjJ In ListOfUniqueValues
                            If TypeOf ObjJ Is CRawDataSet Then
                                RawDataTempJ = CType(ObjJ, CRawDataSet)
                                If RawDataTempJ.Equals(ScenarioData.RawDataSets(GetGridCellDataInteger(GRD_AncestralData, iRow, iCol6))) Then
                                    bCurrbValueInList = True
                                End If
                            End If
                        Next
                        If bCurrbValueInList = False Then
                            ListOfUniqueValues.Add(ScenarioData.RawDataSets(GetGridCellDataInteger(GRD_AncestralData, iRow, iCol6)))
                            CompDict.Add(ScenarioData.RawDataSets(GetGridCellDataInteger(GRD_AncestralData, iRow, iCol6)), Color.White)
                        End If

                        'CurrentScen Check => Indicate it's okay to be different
                        If GetGridFixedBackColor(GRD_AncestralData, 1, iCol6) = CurrentScenarioColor Then
                            ' The current scenario column is found by its header's
                            ' CurrentScenarioColor. When no compared scenario is current,
                            ' CurrentScen stays an empty string.
                            CurrentScen = ScenarioData.RawDataSets(GetGridCellDataInteger(GRD_AncestralData, iRow, iCol6))
                        End If
                    Else

                        If ListOfUniqueValues.Contains(GRD_AncestralData.TextMatrix(iRow, iCol6)) = False Then
                            ListOfUniqueValues.Add(GRD_AncestralData.TextMatrix(iRow, iCol6))
                            CompDict.Add(GRD_AncestralData.TextMatrix(iRow, iCol6), Color.White)
                        End If

                        If GetGridFixedBackColor(GRD_AncestralData, 1, iCol6) = CurrentScenarioColor Then
                            CurrentScen = GRD_AncestralData.TextMatrix(iRow, iCol6)
                        End If
                    End If
                Next iCol6
                'Assign Colors
                iColor = 0
                UniqueColors = GetNumberOfUniqueColors(ListOfUniqueValues.Count, Param)
                For Each ObjTemp In ListOfUniqueValues
                    If TypeOf ObjTemp Is CRawDataSet Then
                        RawDataTempCurr = CType(ObjTemp, CRawDataSet)

                        If TypeOf CurrentScen Is CRawDataSet Then
                            If RawDataTempCurr.Equals(CType(CurrentScen, CRawDataSet)) = True Then
                                'Don't Color
                            Else
                                CompDict(ObjTemp) = UniqueColors.Item(iColor)
                            End If
                        Else
                            CompDict(ObjTemp) = UniqueColors.Item(iColor)
                        End If
                    Else
                        If ObjTemp.ToString = CurrentScen.ToString Then
                            'Don't Color
                        Else
                            CompDict(ObjTemp) = UniqueColors.Item(iColor)
                        End If
                    End If
                    ' iColor advances for every listed value, including the skipped current one,
                    ' so colors follow list position.
                    iColor += 1
                Next ObjTemp

                'Set Colors
                ParamColor = If(DarkParam = True, ControlPaint.Light(Color.LightGray), ControlPaint.LightLight(Color.LightGray))
                ' Cells whose value is still White in CompDict get ParamColor, one of two grays
                ' chosen by DarkParam.
                For iCol9 = 2 To 2 + ScenariosToCompare.Count - 1
                    If GetGridCellDataInteger(GRD_AncestralData, iRow, iCol9) > 0 Then
                        'RawDataSet Version
                        For Each ObjK In CompDict.Keys
                            ' Raw data set cells are matched by scanning the keys with Equals
                            ' rather than by a dictionary lookup.
                            If TypeOf ObjK Is CRawDataSet Then
                                RawDataTempK = CType(ObjK, CRawDataSet)
                                If RawDataTempK.Equals(ScenarioData.RawDataSets(GetGridCellDataInteger(GRD_AncestralData, iRow, iCol9))) Then
                                    If CompDict(ObjK) <> Color.White Then
                                        GridColor = CompDict(ObjK)
                                        SetGridCellColor(GRD_AncestralData, GridColor, iRow, iCol9)
                                    Else
                                        SetGridCellColor(GRD_AncestralData, ParamColor, iRow, iCol9)
                                    End If
                                End If
                            End If
                        Next ObjK
                    Else
                        If CompDict(GRD_AncestralData.TextMatrix(iRow, iCol9)) <> Color.White Then
                            SetGridCellColor(GRD_AncestralData, CompDict(GRD_AncestralData.TextMatrix(iRow, iCol9)), iRow, iCol9)
                        Else
                            SetGridCellColor(GRD_AncestralData, ParamColor, iRow, iCol9)
                        End If

                    End If
                Next iCol9
            End If
        Next iRow
        FORMMDI.displayStatus("Done")
    End Sub

    Friend Sub UnColorRows()
        SetDefaultRowColors()
    End Sub

    ''' <summary>
    ''' Counts the distinct scenario values in a row, or returns -1 for a section header (RowData
    ''' 0). Raw data set cells are compared with Equals on the referenced sets, so two tables that
    ''' compare equal count once even if their display texts differ. All other cells count by exact
    ''' text, including empty text. Example: 5, 5 and NOT IN SCENARIO give 2.
    ''' </summary>
    Private Function GetNumberUniqueValuesInRow(Row As Integer) As Integer
        Dim LoadedRawDataSetIndicies As List(Of Object)
        Dim ListItem2 As Object
        Dim RawDataTemp2 As CRawDataSet

        Dim iCol7 As Integer

        If Not (GRD_AncestralData.RowData(Row) = 0) Then
            LoadedRawDataSetIndicies = New List(Of Object)
            For iCol7 = 2 To 2 + ScenariosToCompare.Count - 1
                If GetGridCellDataInteger(GRD_AncestralData, Row, iCol7) > 0 Then

                    'Search List
                    Dim bCurrbValueInList As Boolean = False
                    For Each ListItem2 In LoadedRawDataSetIndicies
                        If TypeOf ListItem2 Is CRawDataSet Then
                            RawDataTemp2 = CType(ListItem2, CRawDataSet)
                            If RawDataTemp2.Equals(ScenarioData.RawDataSets(GetGridCellDataInteger(GRD_AncestralData, Row, iCol7))) = True Then
                                bCurrbValueInList = True
                            End If
                        End If
                    Next
                    If bCurrbValueInList = False Then
                        LoadedRawDataSetIndicies.Add(ScenarioData.RawDataSets(GetGridCellDataInteger(GRD_AncestralData, Row, iCol7)))
                    End If
                Else
                    If LoadedRawDataSetIndicies.Contains(GRD_AncestralData.TextMatrix(Row, iCol7)) = False Then
                        LoadedRawDataSetIndicies.Add(GRD_AncestralData.TextMatrix(Row, iCol7))
                    End If
                End If

            Next iCol7

            'Check if there are different values
            Return LoadedRawDataSetIndicies.Count
        Else
            Return -1

        End If
    End Function

    ''' <summary>
    ''' Sizes Panel2 from the control's size. With the 1009 by 632 set in Initialize and a Panel1
    ''' height of 100, Panel2 becomes 1003 wide and 534 high.
    ''' </summary>
    Friend Sub ResizeGrid()
        Panel2.Height = Me.Size.Height - Panel1.Height + 2
        Panel2.Width = Me.Size.Width - 6
    End Sub

    ''' <summary>
    ''' Counts the selected junction parameters for one type, or for all types when JctType is
    ''' All_Jct. The dictionary is indexed directly, so an absent type raises KeyNotFoundException
    ''' rather than returning zero.
    ''' </summary>
    Friend Function NumJctParamsToShowForType(JctParametersToShowIn As Dictionary(Of JunctionTypeEnum, List(Of Integer)), JctType As JunctionTypeEnum) As Integer
        Dim NumParams As Integer
        Dim JctTypeIn As JunctionTypeEnum
        If JctType = JunctionTypeEnum.All_Jct Then
            NumParams = 0
            For Each JctTypeIn In JctParametersToShowIn.Keys
                NumParams += JctParametersToShowIn(JctTypeIn).Count
            Next JctTypeIn
            Return NumParams
        Else
            Return JctParametersToShowIn(JctType).Count
        End If

    End Function

    ''' <summary>
    ''' After any column resize, re-applies the 220 minimum width to columns 0 and 1 and recentres
    ''' the two toggle panels, using the same arithmetic as LoadGridContent.
    ''' </summary>
    Private Sub GRD_AncestralData_AfterResizeColumn1(sender As Object, e As RowColEventArgs) Handles GRD_AncestralData.AfterResizeColumn
        If GRD_AncestralData.Cell(CellPropertySettings.flexcpWidth, 0, 0) < 220 Then
            GRD_AncestralData.ColWidth(0) = 220
        End If
        PNL_ShowWhenNoDiff.Left = 0 + (Math.Floor((GRD_AncestralData.Cell(CellPropertySettings.flexcpWidth, 0, 0) - (4 + 160 + 2 + 16)) / 2))
        If GRD_AncestralData.Cell(CellPropertySettings.flexcpWidth, 0, 1) < 220 Then
            GRD_AncestralData.ColWidth(1) = 220
        End If
        PNL_ShowDiff.Left = GRD_AncestralData.Cell(CellPropertySettings.flexcpLeft, 0, 1) + (Math.Floor((GRD_AncestralData.Cell(CellPropertySettings.flexcpWidth, 0, 1) - (4 + 160 + 2 + 16)) / 2))
    End Sub

    ''' <summary>
    ''' Opens the view-details menu on a right click, but only when the row under the pointer holds
    ''' at least one raw data set. The row comes from the last MouseEnterCell and the point from the
    ''' last MouseDown, offset by the parent form's position. The row is stored in the first menu
    ''' item's Tag for ViewDetailsToolStripMenuItem_Click.
    ''' </summary>
    Private Sub GRD_AncestralData_Click(sender As Object, e As EventArgs) Handles GRD_AncestralData.Click
        If RightMouse Then
            Dim HasValues As Boolean = False
            Dim iScen As Integer
            For iScen = GrdColEnum.ColFirstScen To GrdColEnum.ColFirstScen + ScenariosToCompare.Count - 1
                If GetGridCellDataInteger(GRD_AncestralData, MouseRow, iScen) > 0 Then
                    HasValues = True
                End If
            Next iScen

            'Stupid workaround due to hover order of events
            If HasValues Then
                MNU_ViewOptions.Items(0).Tag = MouseRow
                MNU_ViewOptions.Show(New Point(MouseX + ParentForm.Left + 10, MouseY + ParentForm.Top + 32))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the button and position for the Click handler.
    ''' </summary>
    Private Sub GRD_AncestralData_MouseDown(sender As Object, e As MouseEventArgs) Handles GRD_AncestralData.MouseDown
        RightMouse = (e.Button = MouseButtons.Right)
        MouseX = e.X
        MouseY = e.Y
    End Sub

    ''' <summary>
    ''' The grid takes focus whenever the pointer enters it.
    ''' </summary>
    Private Sub GRD_AncestralData_MouseEnter(sender As Object, e As EventArgs) Handles GRD_AncestralData.MouseEnter
        GRD_AncestralData.Focus()
    End Sub

    ''' <summary>
    ''' Only section header rows, the outline nodes at level -1, are expanded.
    ''' </summary>
    Private Sub BTN_ExpandAll_Click(sender As Object, e As EventArgs) Handles BTN_ExpandAll.Click
        For iRow As Integer = 2 To GRD_AncestralData.Rows - 1
            If GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeTreeHeader Then
                GRD_AncestralData.IsCollapsed(iRow) = False
            End If
        Next iRow
    End Sub

    ''' <summary>
    ''' Only section header rows are collapsed, which folds away every item and general parameter
    ''' row under them.
    ''' </summary>
    Private Sub BTN_ContractAll_Click(sender As Object, e As EventArgs) Handles BTN_ContractAll.Click
        For iRow As Integer = 2 To GRD_AncestralData.Rows - 1
            If GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeTreeHeader Then
                GRD_AncestralData.IsCollapsed(iRow) = True
            End If
        Next iRow
    End Sub

    ''' <summary>
    ''' Over row 1 scenario headers, shows the stored scenario path as a tooltip and marks the
    ''' current scenario; elsewhere the tooltip is cleared. Every entry into a cell also records
    ''' that cell for the Click handler.
    ''' </summary>
    Private Sub GRD_AncestralData_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles GRD_AncestralData.MouseEnterCell
        If e.Row = 1 Then
            If e.Col >= GrdColEnum.ColFirstScen And e.Col <= GrdColEnum.ColFirstScen + ScenariosToCompare.Count Then
                Dim path As String = CommonControls.GetGridCellDataString(GRD_AncestralData, 1, e.Col)
                If ScenarioMgr.CurrentPathName = path Then
                    path &= " (Current Scenario)"
                End If
                TT_Info.SetToolTip(GRD_AncestralData, path)
            Else
                TT_Info.SetToolTip(GRD_AncestralData, "")
            End If
        Else
            TT_Info.SetToolTip(GRD_AncestralData, "")
        End If
        MouseRow = e.Row
        MouseCol = e.Col
    End Sub

    ''' <summary>
    ''' For each scenario column of the stored row that holds a raw data set, collects the set, the
    ''' scenario path and the displayed text split at commas, then opens them in a modal table form.
    ''' positionForCurrentScenario indexes the collected lists, not the scenario columns. With A
    ''' lacking a table, B current and C holding one, the lists are B, C and the position is 0.
    ''' </summary>
    Private Sub ViewDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewDetailsToolStripMenuItem.Click
        Dim ListOfRawDataSets As New List(Of CRawDataSet)
        Dim ListOfScenarios As New List(Of String)
        Dim ListOfMDParams As New List(Of String())
        Dim positionForCurrentScenario As Integer = 0
        Dim myRow As Integer = CInt(Me.MNU_ViewOptions.Items(0).Tag)
        Dim rawDataSetIndex As Integer
        For iScen As Integer = GrdColEnum.ColFirstScen To GrdColEnum.ColFirstScen + ScenariosToCompare.Count - 1
            rawDataSetIndex = GetGridCellDataInteger(GRD_AncestralData, myRow, iScen)
            If rawDataSetIndex > 0 Then
                ListOfRawDataSets.Add(ScenarioData.RawDataSets(rawDataSetIndex))
                ListOfScenarios.Add(ScenariosToCompare(iScen - 2).Item2)
                ' Text with at least one comma is passed as its split parts; text without commas
                ' becomes an empty array.
                If GRD_AncestralData.TextMatrix(myRow, iScen).Split(","c).Length > 1 Then
                    ListOfMDParams.Add(GRD_AncestralData.TextMatrix(myRow, iScen).Split(","c))
                Else
                    'Tab Name Cannot Have Commas
                    ListOfMDParams.Add(New String() {})
                End If

                'Current Scenario
                If GetGridFixedBackColor(GRD_AncestralData, 1, iScen) = CurrentScenarioColor Then
                    positionForCurrentScenario = ListOfRawDataSets.Count - 1
                End If

            End If
        Next iScen
        ' The parameter name may carry the leading space added by LoadRowDataForObject, so both
        ' spellings are tested. TableWidth is 2 or 3 for these two names and 1 for all others.
        Dim TabName As String = GRD_AncestralData.TextMatrix(myRow, 1)

        Dim TableWidth As Integer = 1
        If TabName = "NPSH Curve Constants" Or TabName = " NPSH Curve Constants" Then
            TableWidth = 2
        ElseIf TabName = "Efficiency/Power Curve Constants" Or TabName = " Efficiency/Power Curve Constants" Then
            TableWidth = 3
        End If

        Dim tableForm As New GeneralTableForm
        tableForm.ShowMultiTable(ListOfRawDataSets, ListOfScenarios, ListOfMDParams, positionForCurrentScenario, TabName, TableWidth)
        tableForm.ShowDialog()
        tableForm.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the grid as tab-separated text: a header line, a line of scenario captions starting
    ''' in the third column, then every section header and every visible row. No Differences rows
    ''' are written as the item label followed by the phrase. Other rows copy each column, with line
    ''' breaks inside a cell turned into commas so each grid row stays on one text line.
    ''' </summary>
    Friend Sub CopyGridToClipboard()
        Dim iRow As Integer
        Dim iCol3 As Integer
        Dim iCol4 As Integer
        Dim StringBuilder1 As System.Text.StringBuilder
        Me.Cursor = Cursors.WaitCursor

        StringBuilder1 = New System.Text.StringBuilder
        'Add Scenario Header
        StringBuilder1.Append(vbTab & "Parameter" & vbTab & "Scenario")

        'Add New Line
        StringBuilder1.Append(vbCrLf & vbTab)

        For iCol3 = GrdColEnum.ColFirstScen To GrdColEnum.ColFirstScen + ScenariosToCompare.Count - 1
            StringBuilder1.Append(vbTab & GRD_AncestralData.TextMatrix(1, iCol3))
        Next iCol3

        'Add Objects
        For iRow = 2 To GRD_AncestralData.Rows - 1 Step 1
            ' Status is updated every 50 rows.
            If iRow Mod 50 = 0 Then
                FORMMDI.displayStatus("Copying Grid - " & Math.Floor(iRow / GRD_AncestralData.Rows * 100) & "%")
            End If
            If GRD_AncestralData.RowData(iRow) = GrdRowTypeEnum.rowTypeTreeHeader Then
                'Header Row
                StringBuilder1.Append(vbCrLf & GRD_AncestralData.TextMatrix(iRow, 0))
                For iCol4 = 1 To GRD_AncestralData.Cols - 2 Step 1
                    StringBuilder1.Append(vbTab)
                Next iCol4
            Else
                If GRD_AncestralData.RowHidden(iRow) = False Then
                    StringBuilder1.Append(vbCrLf)
                    If GRD_AncestralData.TextMatrix(iRow, GrdColEnum.ColFirstScen) = "No Differences" Then
                        StringBuilder1.Append(GRD_AncestralData.TextMatrix(iRow, 0) & vbTab & "No Differences")
                        For iCol4 = 3 To GRD_AncestralData.Cols - 2 Step 1
                            StringBuilder1.Append(vbTab)
                        Next iCol4
                    Else
                        For iCol4 = 0 To GRD_AncestralData.Cols - 1 Step 1
                            StringBuilder1.Append(If(iCol4 = 0, "", vbTab) & GRD_AncestralData.TextMatrix(iRow, iCol4).Replace(vbCrLf, ","))
                        Next iCol4
                    End If

                End If
            End If
        Next iRow

        System.Windows.Forms.Clipboard.SetText(StringBuilder1.ToString)
        FORMMDI.displayStatus("Done")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the grid through ReloadGrid with the mode the toggles now select, unless
    ''' TransferDifferenceVisibilityMode is writing them.
    ''' </summary>
    Private Sub TOG_ShowCongruent_Toggled(sender As Object, e As EventArgs) Handles TOG_ShowCongruent.Toggled
        If SuppressToggleEvent Then Exit Sub
        SetDifferenceVisibilityMode()
        Me.Cursor = Cursors.WaitCursor
        ReloadGrid(DifferenceVisibilityMode, ShowColors)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub TOG_ShowObject_Toggled(sender As Object, e As EventArgs) Handles TOG_ShowObject.Toggled
        If SuppressToggleEvent Then Exit Sub
        SetDifferenceVisibilityMode()
        Me.Cursor = Cursors.WaitCursor
        ReloadGrid(DifferenceVisibilityMode, ShowColors)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Maps the two toggles to the four modes. TOG_ShowCongruent on keeps parameters whose values
    ''' agree, and TOG_ShowObject on keeps objects that have no differences.
    ''' TransferDifferenceVisibilityMode is the inverse mapping.
    ''' </summary>
    Private Sub SetDifferenceVisibilityMode()
        If TOG_ShowCongruent.IsOn Then
            'Showing Congruent Parameters
            If TOG_ShowObject.IsOn Then
                'Case 1: Show All Parameters & Show All Objects
                DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
            Else
                'Case 3: Show All Parameters & But Only Show Objects with Differences
                DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
            End If
        Else
            'Hiding Congruent Parameters
            If TOG_ShowObject.IsOn Then
                'Case 2: Show Different Parameters & Show All Objects
                DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
            Else
                'Case 4: Show Different Parameters & Hide Objects with No Differences
                DifferenceVisibilityMode = AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets both toggles from DifferenceVisibilityMode. The flag is raised around the writes, so
    ''' the Toggled handlers exit at once instead of reloading the grid.
    ''' </summary>
    Private Sub TransferDifferenceVisibilityMode()
        SuppressToggleEvent = True
        Select Case DifferenceVisibilityMode
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsAllObjs
                TOG_ShowCongruent.IsOn = True
                TOG_ShowObject.IsOn = True
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowAllParamsOnlyObjWithDifferences
                TOG_ShowCongruent.IsOn = True
                TOG_ShowObject.IsOn = False
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsAlwaysShowObj
                TOG_ShowCongruent.IsOn = False
                TOG_ShowObject.IsOn = True
            Case AncestralDataSelect_UC.DifferenceVisibilityEnum.ShowDifferentParamsOnlyObjWithDifferences
                TOG_ShowCongruent.IsOn = False
                TOG_ShowObject.IsOn = False
        End Select
        SuppressToggleEvent = False
    End Sub

End Class
