' Fills the model-data grids on the input form from the in-memory junction and pipe objects.
' FillMDGridForType fills one junction type's grid, and FillMDPipeGrid either refreshes one pipe
' row or rebuilds the pipe grid and its add-loss grid. Both use two display modes: one row per
' shown object, or an ancestor view that walks the current scenario's path, accumulates each
' level's saved record for the object and writes one coloured row per level. Slot 0 of JctObj and
' PipeObj is replaced by a scratch object for those rows. Within each object's block, the last
' row's RowData holds the object's index and scenario rows get 0, and the single-row pipe update
' reads that index back.
Option Compare Text
Option Strict Off
Option Explicit On
Imports EGIS.ShapeFileLib
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.ControlChars
Imports System.Math
Imports C1.Win.C1FlexGrid

Partial Module INPUTMOD

    ''' <summary>
    ''' Builds the whole grid for one junction type; RowFill is only passed through to each
    ''' junction's FillMDGrid, and rows are added in the order of JctSortedListByType(JctType).
    ''' </summary>
    Private Sub FillMDGridForType(ByRef JctType As Integer, ByRef LocalGrid As RENVEVIAGrid, ByVal RowFill As Integer)

        ' With On Error Resume Next, any failing statement is skipped and the routine carries on,
        ' so a partly filled grid can still be shown.
        If EXE_Mode Then On Error Resume Next
        LocalGrid.Clear()

        LocalGrid.InitRENVEVIAGrid(FORMInput.Name, True)

        ' An empty type leaves the grid cleared and hidden, and no header is loaded.
        If COMPDATA.NumberOfComponentTypes(JctType) = 0 Then
            'There are no junctions of this type to display.  
            LocalGrid.Visible = False
            Exit Sub
        End If

        Dim iJct As Integer
        Dim JctNum As Integer
        Dim FromAFTFile As Boolean
        Dim JctCount As Integer
        Dim UseSceanarioInGridLine As System.Drawing.Color
        Dim AncStr As String
        Dim FromScenarioData As String
        Dim ScenarioNum As Integer
        Dim ScenarioIndex As Integer
        Dim ScenarioJctObjData As String
        Dim CurScenarioNum As Integer
        Dim AncToParse As String
        Dim ScenPtr As Integer
        Dim DataChangeType As Integer

        Dim ScenarioNameStr As String
        Dim ScenarioName As String

        ' Passed to GetStringData as the format that splits the scenario path into one ancestor
        ' name per call.
        Dim JctSepType As Integer = 5 'Semicolon for now

        ' Handed to GetScenarioColorToUse for each ancestor row, together with that row's scenario
        ' name.
        CurScenarioNum = COMPDATA.ScenarioMgr.Generation

        JctCount = 0

        With LocalGrid
            ' Only the header row is kept, and 150 columns are reserved before any junction writes
            ' its values; SizeGridGeneric later sizes the grid to the data.
            .Rows = 1
            .Cols = 150
        End With

        If LocalGrid.Cols <= 1 Then
            LocalGrid.Visible = False
            Exit Sub
        End If

        ' Slot 0 is not a real junction (the loop skips JctNum 0), so it is rebuilt here as a
        ' temporary object of this type that receives each ancestor's parsed data.
        JctObj(0) = Nothing
        JctObj(0) = New CJctCommon
        JctObj(0).InitializeJctType(JctType)
        JctObj(0).ThisIsATempObj = True

        ' Full path of the current scenario, read segment by segment from position ScenPtr in the
        ' ancestors branch.
        AncToParse = COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).FullPath

        'Cycle through all scenarios (if any) and all current junctions of this type

        For iJct = 0 To JctSortedListByType(JctType).Count - 1
            ' The sorted list's values are junction indexes into JctObj; index 0 is the scratch
            ' slot and is skipped below.
            JctNum = JctSortedListByType(JctType).Values.Item(iJct)
            ScenarioNameStr = ""
            FromAFTFile = False
            ' Reset for every junction, because GetStringData advances ScenPtr through AncToParse.
            ScenPtr = 1
            If JctNum > 0 Then
                If JctObj(JctNum).ShowInModelData Then
                    Select Case MDPref.MDDisplayType
                        Case MDDisplayTypeEnum.mddisplaytypeCurrentOnly
                            JctCount = JctCount + 1
                            ' Writes the row numbered JctCount, so the row count equals the number
                            ' of junctions shown.
                            JctObj(JctNum).FillMDGrid(JctType, JctCount, LocalGrid, RowFill, "")
                        Case MDDisplayTypeEnum.mddisplaytypeAncentors
                            'Get the starting path length in AncToParse
                            GetStringData(AncToParse, ScenPtr, JctSepType, AncStr, DataChangeType, True)
                            ScenarioName = AncStr

                            ' ScenarioName grows by one segment per pass; for segments A, B, C the
                            ' lookups are A, then A, separator, B, then A, separator, B,
                            ' separator, C. The loop also stops early when a name is not a known
                            ' scenario.
                            Do While DataChangeType = 0
                                ScenarioNum = COMPDATA.ScenarioMgr.GetScenarioIndex(ScenarioName)
                                If ScenarioNum = 0 Then Exit Do 'There is no such scenario
                                'Read in Jct data
                                With COMPDATA.ScenarioMgr.Scenario(ScenarioNum)
                                    ' Looks up this junction's saved entry in the scenario by its
                                    ' Number; -1 means that scenario holds none.
                                    ScenarioIndex = .FindObjIndexInScenarioList(1, JctObj(JctNum).Number, 0)
                                    If ScenarioIndex > -1 Then
                                        ' Once set, this flag stays True for the remaining deeper
                                        ' levels, so every later level adds a row carrying the
                                        ' accumulated data even without its own entry.
                                        FromAFTFile = True
                                        ScenarioJctObjData = .ScenarioJctListData(ScenarioIndex, False)
                                        ' ScenarioNameStr is passed back in, so each level's
                                        ' record is merged onto what earlier ancestors supplied
                                        ' and the row shows the cumulative state at that level.
                                        FromScenarioData = COMPDATA.ScenarioMgr.BuildJctScenarioData( _
                                          4, ScenarioNameStr, ScenarioJctObjData, .Name)
                                        ScenarioNameStr = FromScenarioData
                                    End If
                                    If FromAFTFile Then
                                        ' The merged record is parsed into the scratch object, and
                                        ' it is the scratch object, not JctObj(JctNum), that
                                        ' writes the row labelled with the ancestor segment.
                                        JctObj(0).ParseData(ScenarioNameStr, False, appNumbers.appNumberCurrent, 0, -1)
                                        JctCount = JctCount + 1
                                        JctObj(0).FillMDGrid(JctType, JctCount, LocalGrid, RowFill, AncStr)

                                        'Give each scenario row a unique row data
                                        LocalGrid.set_RowData(JctCount, 0)

                                        'The following statement will turn the row background to white if there are no 
                                        'scenario colors to use.  If there are scenario colors to use then this cell will
                                        'be colored with whatever scenario color is appropriate.
                                        If MDPref.NumScenarioColors > 0 Then
                                            With LocalGrid
                                                ' An Empty colour from GetScenarioColorToUse is
                                                ' replaced by the grid's own back colour on the next
                                                ' line; column 0 is left uncoloured.
                                                UseSceanarioInGridLine = GetScenarioColorToUse(ScenarioName, CurScenarioNum)
                                                If UseSceanarioInGridLine.IsEmpty Then UseSceanarioInGridLine = .BackColor
                                                SetGridCellColor(LocalGrid, UseSceanarioInGridLine, JctCount, 1, _
                                                  JctCount, .Cols - 1)
                                            End With
                                        End If
                                    End If
                                End With
                                'Get the next level ancestor
                                GetStringData(AncToParse, ScenPtr, JctSepType, AncStr, DataChangeType, True)

                                ' Extends the name with the segment just read, so the next pass
                                ' looks up the child scenario's full name.
                                ScenarioName = ScenarioName & COMPDATA.ScenarioMgr.ScenarioPathSeparator & AncStr
                            Loop

                            ' Overwrites the 0 placed on the block's last row with the junction's
                            ' index, so only the final row of each block identifies the real
                            ' junction.
                            LocalGrid.set_RowData(JctCount, JctNum)
                            With LocalGrid
                                ' The bottom border on the block's last row visually separates one
                                ' junction's scenario rows from the next.
                                .Select(JctCount, 0, JctCount, .Cols - 1)
                                .DrawBottomBorder(JctCount, 0, JctCount, .Cols - 1, 1)
                            End With

                    End Select

                End If
            End If
        Next iJct

        ' Covers both a type whose junctions are all hidden from model data and an ancestor walk
        ' that produced no rows.
        If JctCount = 0 Then
            'Nothing to display
            LocalGrid.Visible = False
            Exit Sub
        End If

        'Put together the column headers with correct units
        AllJctTypeObj.LoadMDHeader(JctType, LocalGrid)

        'Size the grid based on the data
        With LocalGrid
            ' Row heights are set after SizeGridGeneric: 15 for every row, then 29 for the header
            ' row.
            SizeGridGeneric(LocalGrid, 10, 0, False, False)
            .set_RowHeight(-1, 15)
            .set_RowHeight(0, 29)
            ' Alignment is applied from column 1 onward; the ancestor view left-aligns because
            ' column 0 carries scenario names.
            If MDPref.MDDisplayType = MDDisplayTypeEnum.mddisplaytypeAncentors Then
                SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, 0, 1, -1)
            Else
                SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, 0, 1, -1)
            End If

            ' Puts the cursor on the first data cell only when the grid has at least one data row
            ' and one data column.
            If .Cols > 1 And .Rows > 1 Then .Select(1, 1)

        End With


    End Sub

    ''' <summary>
    ''' RowFill above 0 refreshes only that pipe-grid row and its add-loss row; 0 or less, or a
    ''' change in the pipe's add losses, rebuilds both grids from every pipe.
    ''' </summary>
    Friend Sub FillMDPipeGrid(ByRef RowFill As Integer)

        'Purpose:  Display model data in the pipe forms

        'Calling Routines:  UpdateMDF

        'Routines Called:  PipeObj.FillMDGrid

        'Date:  9/13/06 (Updated to use network lib)

        ' ***** CODE *****


        Dim PipeCount As Integer
        Dim Item As Integer
        Dim PipeIndex As Integer
        Dim FmtType As Integer
        Dim iDat As Integer
        Dim MDRow As Integer
        Dim MDCol As Integer
        Dim AncStr As String
        Dim FromScenarioData As String
        Dim DidAncFill As Boolean
        Dim ScenarioLosListData As String
        Dim ScenColor As System.Drawing.Color
        Dim AddOnly As Boolean
        Dim UseSceanarioInGridLine As Boolean
        Dim CurScenarioNum As Integer
        Dim ScenarioName As String
        Dim ScenarioNum As Integer
        Dim ScenarioIndex As Integer
        Dim ScenarioJctObjData As String
        Dim AncToParse As String
        Dim ScenPtr As Integer
        Dim DataChangeType As Integer

        'Added 10/12/06
        If EXE_Mode Then On Error Resume Next

        ' All four pipe controls stay hidden until the end, so any early exit leaves them hidden.
        FORMInput.GRD_PipeInput.Visible = False
        FORMInput.GRD_PipeLossInput.Visible = False
        FORMInput.LST_PipeDetail.Visible = False
        FORMInput.GRD_PipeElevation.Visible = False

        If RowFill > 0 Then
            'We want to update a specific row
            'Read new data into variables
            PipeIndex = FORMInput.GRD_PipeInput.get_RowData(RowFill)

            ' RowData of the row gives the PipeObj index; in the ancestor view that row must be
            ' the block's last row, the only one holding a non-zero index.
            Select Case MDPref.MDDisplayType
                Case MDDisplayTypeEnum.mddisplaytypeCurrentOnly
                    PipeObj(PipeIndex).FillMDGrid(RowFill, FORMInput.GRD_PipeInput, "")
                    SetGridCellAlignment(FORMInput.GRD_PipeInput, TextAlignEnum.CenterBottom, RowFill, 0)

                Case MDDisplayTypeEnum.mddisplaytypeAncentors
                    ' Only this last row is refreshed and labelled with the active scenario's
                    ' name; the ancestor rows above it keep their earlier contents.
                    PipeObj(PipeIndex).FillMDGrid(RowFill, FORMInput.GRD_PipeInput, COMPDATA.ScenarioMgr.ActiveScenario.Name)
                    SetGridCellAlignment(FORMInput.GRD_PipeInput, TextAlignEnum.LeftBottom, RowFill, 0)
                    Item = RowFill

                    'The following statement will turn the row background to white if there are no 
                    'scenario colors to use.  If there are scenario colors to use then this cell will
                    'be colored with whatever scenario color is appropriate.
                    With FORMInput.GRD_PipeInput
                        If MDPref.NumScenarioColors > 0 Then
                            'current data is last color
                            ScenColor = COMPDATA.MDPref.ScenarioColors(MDPref.NumScenarioColors)
                        Else
                            ScenColor = FORMInput.GRD_PipeInput.BackColor
                        End If
                        SetGridCellColor(FORMInput.GRD_PipeInput, ScenColor, Item, 1, _
                          Item, .Cols - 1)

                        ' No border under the grid's last row, matching the full rebuild, which
                        ' skips the border after the final pipe.
                        If Item < .Rows - 1 Then _
                                FORMInput.GRD_PipeInput.DrawBottomBorder( _
                                  Item, 0, Item, .Cols - 1, 1)
                    End With

            End Select

            'Fill in the rows that have already been filled to this point
            '  in the Add Loss Grid and check for intergrity
            ' But first, get the RowFill for the Add Loss Grid
            Item = CommonControls.GridRowForObjIndex(FORMInput.GRD_PipeLossInput, PipeIndex, 1)
            ' When the set of add losses changed, the column layout may no longer match, so
            ' control jumps to the full rebuild and the pipe row just written is rebuilt too.
            If DidAddLossesChange(PipeIndex) Then GoTo LBL_ADDLOSSCHANGE

            ' Item is 0 when this pipe has no row in the loss grid; nothing is added there in that
            ' case.
            If Item > 0 Then
                Select Case MDPref.MDDisplayType
                    Case MDDisplayTypeEnum.mddisplaytypeCurrentOnly
                        If PipeObj(PipeIndex).AddLossObj.NumAddLosses > 0 Then
                            FillMDPipeLossGrid( _
                                      Item, _
                                      PipeIndex, _
                                      "", _
                                      System.Drawing.Color.White, _
                                      DidAncFill)
                        Else
                            ' A pipe with no remaining add losses loses its row rather than
                            ' keeping an empty one.
                            FORMInput.GRD_PipeLossInput.RemoveItem(Item)
                        End If
                    Case MDDisplayTypeEnum.mddisplaytypeAncentors
                        If PipeObj(PipeIndex).AddLossObj.NumAddLosses > 0 Then _
                                 FillMDPipeLossGrid( _
                                           Item, _
                                           PipeIndex, _
                                           COMPDATA.ScenarioMgr.ActiveScenario.Name, _
                                           System.Drawing.Color.White, _
                                           DidAncFill)

                        'Set the addloss colors
                        With FORMInput.GRD_PipeLossInput
                            If MDPref.NumScenarioColors > 0 Then
                                'current data is last color
                                ScenColor = COMPDATA.MDPref.ScenarioColors(MDPref.NumScenarioColors)
                            Else
                                ScenColor = FORMInput.GRD_PipeLossInput.BackColor
                            End If
                            SetGridCellColor(FORMInput.GRD_PipeLossInput, ScenColor, Item, 1, _
                              Item, .Cols - 1)
                            ' Moves the cursor to the refreshed loss row.
                            .Row = Item
                            .Col = 0
                            If Item < .Rows - 1 Then _
                                     .DrawBottomBorder(Item, 1, Item, .Cols - 1, 1)
                        End With
                End Select
            End If

            FillMDPipeDetail()

            ' Item is now the loss-grid row, not the pipe-grid row, and is passed along with
            ' ScenColor set in the ancestors branch above.
            If MDPref.DataChangeType > 0 And MDPref.MDDisplayType = MDDisplayTypeEnum.mddisplaytypeAncentors Then
                'If we are displaying ancestors, then show data change
                ShowDataChangesOnGrid(FORMInput.GRD_PipeInput, RowFill, ScenColor)
                If Item > 0 Then ShowDataChangesOnGrid(FORMInput.GRD_PipeLossInput, Item, ScenColor)
            End If

            ' Re-adding the grids to their tabs and docking them restores the layout after the
            ' controls were hidden at the start.
            FORMInput.TAB_Pipes.Controls.Add(FORMInput.GRD_PipeInput)

            With FORMInput
                .GRD_PipeInput.Dock = DockStyle.Fill
                .GRD_PipeInput.Visible = True
                .TAB_FittingsAndLosses.Controls.Add(.GRD_PipeLossInput)
                .GRD_PipeLossInput.Dock = DockStyle.Fill
                .GRD_PipeLossInput.Visible = True
            End With
            FORMInput.GRD_PipeInput.AutoSizeCols()
            FORMInput.GRD_PipeLossInput.AutoSizeCols()
            ' Skips the full rebuild below, which is reached only by the jump or when RowFill is 0
            ' or less.
            Exit Sub
        End If

LBL_ADDLOSSCHANGE:

        ' Format used by GetStringData to split the scenario path, as in FillMDGridForType.
        FmtType = 5  'Semicolon

        ' From here both grids are rebuilt from scratch, so any earlier rows and RowData values
        ' are discarded.
        FORMInput.GRD_PipeInput.Clear()

        FORMInput.GRD_PipeInput.InitRENVEVIAGrid(FORMInput.Name, True)

        CurScenarioNum = COMPDATA.ScenarioMgr.Generation

        PipeCount = 0

        With FORMInput.GRD_PipeInput
            .Rows = 1
            'Fixed 10/3/06 to include one entry for each column data
            .Cols = GeneralPipeDataObj.NumMDParams + 1
            ' Column count is set before ResetMDGridSize and the second InitRENVEVIAGrid, so both
            ' see the full parameter count.
            GeneralPipeDataObj.ResetMDGridSize(FORMInput.GRD_PipeInput)

            'Initialize the grid and hide the second column
            .InitRENVEVIAGrid(FORMInput.Name, True)
        End With

        'Set up add loss columns first
        Call SetAddLossInfo(True)

        With FORMInput.GRD_PipeLossInput
            .Clear()
            .Rows = 1
            ' NumUniqueAddLoses is read only after SetAddLossInfo has run; its column layout must
            ' exist before any pipe writes loss values.
            .Cols = NumUniqueAddLoses
            .InitRENVEVIAGrid(FORMInput.Name, True)
        End With

        'Read in all data into the appropriate grid

        PipeObj(0) = Nothing
        ' Slot 0 becomes a scratch pipe that receives each ancestor's merged record;
        ' FillMDPipeLossGrid is given index 0 to read from it.
        PipeObj(0) = New CPipe
        PipeObj(0).ThisIsATempObj = True

        AncToParse = COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber).FullPath

        ' Walks MaxPipeIndex entries of PipeSortedListForInput in order, so the list must hold at
        ' least that many values.
        For MDRow = 1 To MaxPipeIndex
            PipeIndex = PipeSortedListForInput.Values(MDRow - 1)
            'Cycle through all relevant data
            ScenarioLosListData = ""
            UseSceanarioInGridLine = False
            AddOnly = False
            ScenPtr = 1  'Starting character position in the ancestor string

            If PipeObj(PipeIndex).ShowInModelData Then
                Select Case MDPref.MDDisplayType
                    Case MDDisplayTypeEnum.mddisplaytypeCurrentOnly
                        PipeIndex = PipeSortedListForInput.Values(MDRow - 1)
                        PipeCount = PipeCount + 1
                        ' Row argument 0 is used when building, unlike the single-row refresh,
                        ' which passes the target row.
                        PipeObj(PipeIndex).FillMDGrid(0, FORMInput.GRD_PipeInput, "")
                        FillMDPipeLossGrid(0, PipeIndex, "", System.Drawing.Color.White, DidAncFill)
                        With FORMInput.GRD_PipeLossInput
                            ' The code treats the loss grid's last row as the one just written: it
                            ' keeps it tagged with the pipe index when losses were filled and
                            ' removes it otherwise.
                            If DidAncFill Then .set_RowData(.Rows - 1, PipeIndex) Else .RemoveItem(.Rows - 1)
                        End With
                    Case MDDisplayTypeEnum.mddisplaytypeAncentors
                        'Get the starting path length in AncToParse
                        GetStringData(AncToParse, ScenPtr, FmtType, AncStr, DataChangeType, True)
                        ScenarioName = AncStr

                        ' Same path walk as the junction grid: each pass looks up the longer
                        ' scenario name and stops on an unknown scenario or a non-zero
                        ' DataChangeType.
                        Do While DataChangeType = 0
                            ScenarioNum = COMPDATA.ScenarioMgr.GetScenarioIndex(ScenarioName)
                            If ScenarioNum = 0 Then Exit Do 'There is no such scenario
                            With COMPDATA.ScenarioMgr.Scenario(ScenarioNum)
                                ' Returns -1 when this scenario has no saved entry for the pipe's
                                ' Number.
                                ScenarioIndex = .FindObjIndexInScenarioList(2, PipeObj(PipeIndex).Number, 0)
                                If ScenarioIndex > -1 Then
                                    ' Stays True for every deeper level once any ancestor has an
                                    ' entry, so those levels add rows with the carried-over data.
                                    UseSceanarioInGridLine = True
                                    ScenarioJctObjData = .ScenarioPipeListData(ScenarioIndex, False)
                                    ' ScenarioLosListData is passed in and replaced by the result,
                                    ' accumulating the pipe's record level by level.
                                    FromScenarioData = COMPDATA.ScenarioMgr.BuildPipeScenarioData(4, ScenarioLosListData, ScenarioJctObjData, .Name, False, appNumbers.appNumberCurrent, 0)
                                    ScenarioLosListData = FromScenarioData
                                End If
                                If UseSceanarioInGridLine Then
                                    PipeObj(0).ParseData(ScenarioLosListData, appNumbers.appNumberCurrent, 0)
                                    PipeCount = PipeCount + 1
                                    ' Each ancestor row is written by the scratch pipe and
                                    ' labelled with the path segment; RowData 0 then marks it as a
                                    ' scenario row.
                                    PipeObj(0).FillMDGrid(0, FORMInput.GRD_PipeInput, AncStr)
                                    'Give each scenario row a unique row data
                                    FORMInput.GRD_PipeInput.set_RowData(PipeCount, 0)

                                    'This code will display scenario numbers in differnet colors
                                    If MDPref.NumScenarioColors > 0 Then

                                        With FORMInput.GRD_PipeInput
                                            ScenColor = GetScenarioColorToUse(ScenarioName, CurScenarioNum)
                                            If ScenColor.IsEmpty Then ScenColor = .BackColor
                                            SetGridCellColor(FORMInput.GRD_PipeInput, ScenColor, PipeCount, 1, _
                                              PipeCount, .Cols - 1)
                                        End With
                                    Else
                                        ' An Empty colour is passed to FillMDPipeLossGrid when no
                                        ' scenario colours are configured.
                                        ScenColor = System.Drawing.Color.Empty
                                    End If
                                End If
                            End With
                            If UseSceanarioInGridLine Then

                                'Also need to show add losses if they exist
                                FillMDPipeLossGrid(0, 0, AncStr, ScenColor, DidAncFill)

                                ' Records whether any level put add-loss data into the loss grid
                                ' for this pipe.
                                AddOnly = AddOnly Or DidAncFill
                            End If
                            'Get the next level ancestor
                            GetStringData(AncToParse, ScenPtr, FmtType, AncStr, DataChangeType, True)

                            ScenarioName = ScenarioName & COMPDATA.ScenarioMgr.ScenarioPathSeparator & AncStr
                        Loop

                        ' Tags the block's last pipe row with the real pipe index, as the
                        ' single-row refresh expects.
                        FORMInput.GRD_PipeInput.set_RowData(PipeCount, PipeIndex)

                        ' No border after the final pipe, so the grid does not end with a
                        ' separator line.
                        If MDRow <> MaxPipeIndex Then
                            With FORMInput.GRD_PipeInput
                                .DrawBottomBorder(PipeCount, 0, PipeCount, .Cols - 1, 1)
                            End With
                        End If

                        With FORMInput.GRD_PipeLossInput

                            ' With losses present, the last loss row is tagged with the pipe index
                            ' and bordered like the pipe grid.
                            If AddOnly Then
                                .set_RowData(.Rows - 1, PipeIndex)
                                If MDRow <> MaxPipeIndex Then
                                    .DrawBottomBorder(.Rows - 1, 0, _
                                        .Rows - 1, .Cols - 1, 1)
                                End If
                            Else
                                ' Otherwise trailing rows left by this pipe's levels are removed
                                ' from the bottom until row 0 or a row already tagged with an
                                ' earlier pipe's index is reached.
                                iDat = .Rows - 1
                                Do Until iDat = 0 Or .get_RowData(iDat) > 0
                                    'remove any lines behind this one
                                    .RemoveItem(iDat)
                                    iDat = iDat - 1
                                Loop
                            End If
                        End With

                End Select
            End If
        Next MDRow

        ' The loss grid, detail list and elevation grid stay hidden too, since this exit skips
        ' showing them.
        If PipeCount = 0 Then
            'There is nothing to display
            FORMInput.GRD_PipeInput.Visible = False
            Exit Sub
        End If

        ' Headers are loaded after all rows exist, so their units match the filled data.
        GeneralPipeDataObj.LoadMDHeader(FORMInput.GRD_PipeInput)

        'Size the grid based on the data
        With FORMInput.GRD_PipeInput
            .set_RowHeight(-1, 15)
            .set_RowHeight(0, 29)
            If .Rows > 1 Then
                If MDPref.MDDisplayType = MDDisplayTypeEnum.mddisplaytypeAncentors Then
                    SetGridColAlignment(FORMInput.GRD_PipeInput, TextAlignEnum.LeftBottom, 0, 1, -1)
                    ' Column 0 is aligned separately from the helper call, which starts at column
                    ' 1.
                    .set_ColAlignment(0, Classic.AlignmentSettings.flexAlignLeftBottom)
                Else
                    SetGridColAlignment(FORMInput.GRD_PipeInput, TextAlignEnum.CenterBottom, 0, 1, -1)
                    .set_ColAlignment(0, Classic.AlignmentSettings.flexAlignCenterBottom)
                End If
            End If
            .AutoSizeCols()
            ' Setting Row and Col to -1 leaves no current cell; TopRow and LeftCol scroll to the
            ' first data cell.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1

        End With

        With FORMInput.GRD_PipeLossInput

            'Load the add loss column headers
            FillPipeLossColHead()

            ' Columns 0 and 1 get ColData 1 before RemoveUnusedColumns prunes the loss grid.
            .set_ColData(0, 1)
            .set_ColData(1, 1)

            RemoveUnusedColumns(FORMInput.GRD_PipeLossInput, 0)

            ' After pruning, columns may have shifted, so each column's category and type are
            ' re-read by the key in its header cell's data and stored under the column's new
            ' position.
            For MDCol = 2 To .Cols - 1
                AddLossCats(MDCol) = AddLossCats(GetGridCellDataString(FORMInput.GRD_PipeLossInput, 0, MDCol))
                AddLossTypes(MDCol) = AddLossTypes(GetGridCellDataString(FORMInput.GRD_PipeLossInput, 0, MDCol))
            Next MDCol
            ' Recomputed from the pruned grid and used as the loss-grid width on the next rebuild.
            NumUniqueAddLoses = .Cols - 1

            'Size the grid based on the data
            .set_RowHeight(-1, 15)
            .set_RowHeight(0, 29)
            If .Rows > 1 Then
                If MDPref.MDDisplayType = MDDisplayTypeEnum.mddisplaytypeAncentors Then
                    SetGridColAlignment(FORMInput.GRD_PipeLossInput, TextAlignEnum.LeftBottom, 0, 1, _
                        TextAlignEnum.CenterCenter)
                Else
                    SetGridColAlignment(FORMInput.GRD_PipeLossInput, TextAlignEnum.CenterBottom, 0, 1, _
                        TextAlignEnum.CenterCenter)
                End If
            End If

            'Adjust for size
            .AutoSizeCols()
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1

        End With

        ' Row 0 and Nothing ask for the whole grid, unlike the single-row refresh, which passes
        ' one row and its colour.
        If MDPref.DataChangeType > 0 And MDPref.MDDisplayType = MDDisplayTypeEnum.mddisplaytypeAncentors Then

            'If we are displaying ancestors, then show data change
            ShowDataChangesOnGrid(FORMInput.GRD_PipeInput, 0, Nothing)
            ' Scrolls back to the origin after the data-change pass, replacing the earlier scroll
            ' to row 1 and column 1.
            FORMInput.GRD_PipeInput.TopRow = 0
            FORMInput.GRD_PipeInput.LeftCol = 0

            ShowDataChangesOnGrid(FORMInput.GRD_PipeLossInput, 0, Nothing)
            FORMInput.GRD_PipeLossInput.TopRow = 0
            FORMInput.GRD_PipeLossInput.LeftCol = 0
        End If

        ' The detail list and elevations are refreshed only after both grids are final.
        FillMDPipeDetail()

        FillOrHidePipeElevations()

        FORMInput.TAB_Pipes.Controls.Add(FORMInput.GRD_PipeInput)

        With FORMInput
            .GRD_PipeInput.Dock = DockStyle.Fill
            .GRD_PipeInput.Visible = True
            .TAB_FittingsAndLosses.Controls.Add(.GRD_PipeLossInput)
            .GRD_PipeLossInput.Dock = DockStyle.Fill
            .GRD_PipeLossInput.Visible = True
        End With

        ' Picks which pipe tab is shown after the rebuild; the single-row refresh returns before
        ' this and leaves the tab as it was.
        SetPipeGridToTab(2)

    End Sub

End Module
