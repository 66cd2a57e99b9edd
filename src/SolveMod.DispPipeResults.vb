' Builds the pipe results area of the output form: a main pipe grid, an axial-point grid,
' transient, heat-transfer, sizing, constraint and database-source tabs, and a per-fluid
' composition grid when the model has more than one pure fluid. Values are gathered one parameter
' at a time into tab-separated row strings. Each row string is then prefixed with its pipe label
' and loaded into the C1 FlexGrid controls held on FORMOutput. Row order and RowData come from
' MSPipeOutput, while the chosen columns and their units come from OutputData.DisplayOrderPipe.
' SetupOutput decides whether tab pages and header text are created and whether the grids repaint
' while they fill.
Option Compare Text

#Region "Imports"
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
#End Region

#Region "SolveMod"
Partial Module SolveMod

#Region "DispPipeResults"

    ''' <summary>
    ''' SetupOutput True clears the output controls, creates tab pages, writes the header text and
    ''' lets the grids draw while they fill. False holds drawing off until each grid is complete. A
    ''' TimeStep below zero gives a plain "Pipe" corner header. A TimeStep of zero or more puts that
    ''' step's time text above it, and the same TimeStep is passed to every value lookup.
    ''' </summary>
    Private Sub DispPipeResults(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Int32 = -1)

        Dim DisplayColumn As Int32
        Dim TempArray() As Double
        Dim j As Int32
        ' Counts the parameters that get a column in the main grid. It is reset to zero and reused
        ' as the composition grid's column count.
        Dim i As Int32 = 0
        Dim FirstScen As Int32
        Dim NumItemsWAlias As Int32
        Dim Node As Int32
        Dim UseMultiScen As Boolean
        Dim UseUnits() As String
        Dim DispParamID() As Int32
        Dim HeaderLine() As String
        Dim RowLine() As String
        Dim MaxGridRows As Int32
        Dim DispMult As Single
        Dim TempIndex As Int32
        Dim Temp_Array() As String
        Dim Comp_Array() As String
        Dim DispScreenObjIndex As Int32
        Dim RowIndex As Int32
        Dim TextW As Int32
        Dim HeadW As Int32
        Dim ThisFluidIndex As Int32
        Dim ScenarioIndex As Int32
        Dim ArchiveString As String
        Dim ArchiveLine As String
        Dim ArchiveValue As String
        Dim ArchiveError As Int32
        Dim ArchiveRg As Single
        Dim DispUnits As String
        Dim DispParamID2 As Int32
        Dim PureFluidID() As Int32
        Dim MultiScen As Boolean
        Dim JctFlow() As Double
        Dim MaxAbsValue As Double
        Dim MinAbsValue As Double
        Dim ScenarioColor As System.Drawing.Color
        Dim GridTab As RENVEVIATabControl
        Dim GridTabPage As RENVEVIATabPage


        ' Output control group 2 is cleared only on a setup pass, so a refresh pass leaves that
        ' group as it is.
        If SetupOutput Then
            FORMOutput.ClearFormOutputCtrls(2)
        End If

        ' Both flags always hold the same value. Any nonzero MultiScenDisplay turns on scenario
        ' colouring, group borders and the wider label column, and MultiScen is also passed to the
        ' value lookups.
        If OutputData.MultiScenDisplay = 0 Then
            MultiScen = False
            UseMultiScen = False
        Else
            MultiScen = True
            UseMultiScen = True
        End If

        ' With no pipe parameters chosen, the main and axial-point grids are skipped and control
        ' drops to the transient, sizing, database-source and composition sections below.
        If OutputData.NumPipeParamsUsed = 0 Then 'No results to put into output
        Else
            FORMMDI.displayStatus("Preparing Output -- Pipe Results")
            Application.DoEvents()

            ' The arrays are 1-based and sized for every chosen parameter, so entries beyond i
            ' stay empty when some parameters are excluded.
            ReDim DispParamID(OutputData.NumPipeParamsUsed)
            ReDim UseUnits(OutputData.NumPipeParamsUsed)

            ' Compacts the display order into main-grid columns and records each parameter's
            ' column in GridColumn, with 0 meaning no column. Example: a display order of 4, 56,
            ' 10 gives DispParamID(1)=4 and DispParamID(2)=10, with GridColumn values 1, 0 and 2.
            For j = 1 To OutputData.NumPipeParamsUsed
                Select Case OutputData.DisplayOrderPipe(j).ParamID
                    Case 56, 57
                        'Flow results from Pipes already stored in Fluid Pipe
                        'junctions, so no need to store them here
                        OutputData.DisplayOrderPipe(j).GridColumn = 0 'No Fluid Pipe junction results used

                    ' These parameter IDs get no column in the main grid either.
                    Case 116, 117, 118, 119, 120, 122
                        OutputData.DisplayOrderPipe(j).GridColumn = 0

                    Case Else 'Keep track of the valid Pipe objects
                        i = i + 1
                        DispParamID(i) = OutputData.DisplayOrderPipe(j).ParamID
                        UseUnits(i) = OutputData.DisplayOrderPipe(j).OutputDisplayUnits
                        OutputData.DisplayOrderPipe(j).GridColumn = i
                End Select
            Next j
            ' When there are no pipe rows the whole routine ends here, so the transient, sizing,
            ' database-source and composition sections are not reached either.
            NumItemsWAlias = MSPipeOutput.NumItems

            If NumItemsWAlias = 0 Then
                Exit Sub
            End If

            ' One header row plus one row per pipe.
            MaxGridRows = NumItemsWAlias + 1

            ' Parameters were chosen but every one was excluded, so only the main and axial grids
            ' are skipped and the later sections still run.
            If i = 0 Then
                GoTo ShowTransientResults
            End If

            With FORMOutput.GRD_PipeOutput
                .Tag = FORMOutput.GridTagPipe
                .Dock = DockStyle.Fill

                ' The grid is reinitialised only when TimeStep is zero or below. The font is
                ' captured before the call and put back afterwards, so the grid keeps the font it
                ' had.
                If TimeStep <= 0 Then
                    Dim OriginalFont As System.Drawing.Font = .Font

                    .InitRENVEVIAGrid(FORMOutput.Name, True)

                    .Font = OriginalFont
                End If

                ' On a refresh pass drawing is switched off here and switched back on once the
                ' rows are filled, so the grid does not repaint as each row is added.
                If SetupOutput Then
                    .Redraw = RedrawSettings.flexRDDirect
                Else
                    .Redraw = RedrawSettings.flexRDNone
                End If

                ' Only the header row is kept here; the pipe rows are appended one at a time with
                ' AddItem below.
                .Rows = 1

                ' A grid with only its header row is shrunk, disabled and left, and the routine
                ' ends.
                If MaxGridRows = 1 Then
                    .Height = 15
                    .Enabled = False
                    Exit Sub
                Else
                    ReDim RowLine(NumItemsWAlias)
                    ' Column 0 holds the pipe label, so the grid needs one column more than the
                    ' parameter count.
                    .Cols = i + 1
                    .Enabled = True
                End If
            End With

            ' On a setup pass the main grid and the axial-point grid each go on a new tab page.
            ' The Tag strings "0" and "-1" set these pages apart from the composition (-2),
            ' constraint (-3) and database-source (-5) pages added later. The tab control is
            ' hidden here and is not shown again in this routine.
            If SetupOutput Then
                GridTab = FORMOutput.TAB_PipeOutput
                GridTab.Visible = False
                GridTabPage = New RENVEVIATabPage
                GridTabPage.Name = "Pipe_Output_Table"
                GridTabPage.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipes", "", "", "", "") 'Pipe Output
                GridTabPage.Tag = ToSTR(0)
                GridTabPage.Controls.Add(FORMOutput.GRD_PipeOutput)
                GridTabPage.BackColor = SystemColors.Control
                GridTab.TabPages.Add(GridTabPage)

                ' Create the Axial Points tab page
                GridTabPage = New RENVEVIATabPage
                GridTabPage.Name = "Axial_Points_Table"
                GridTabPage.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Axial Points", "", "", "", "") 'Axial Points
                GridTabPage.Tag = ToSTR(-1)
                GridTabPage.Controls.Add(FORMOutput.GRD_PipeInternal)
                FORMOutput.GRD_PipeInternal.Dock = DockStyle.Fill
                GridTab.TabPages.Add(GridTabPage)

                GridTab = Nothing
            End If

            ' Builds each row's text column by column. Every cell is followed by a tab, so a row
            ' reads "v1<tab>v2<tab>" after this loop, and the pipe label is prefixed to it later.
            For Node = 1 To i
                ' Text-only parameters come from the input values and are appended as they are,
                ' with no number formatting.
                If PipeOutputParams(DispParamID(Node)).TextOnlyOutput Then
                    ReDim Temp_Array(NumItemsWAlias)
                    GetPipeInputVars(Temp_Array, DispParamID(Node), -1, 0, -1)
                    For DispScreenObjIndex = 1 To NumItemsWAlias
                        RowLine(DispScreenObjIndex) = RowLine(DispScreenObjIndex) & Temp_Array(DispScreenObjIndex) & vbTab
                    Next
                Else
                    'Preload TempArray with data
                    ReDim TempArray(NumItemsWAlias)
                    ' Numeric values are fetched in the column's display units, for the given time
                    ' step and scenario mode.
                    GetPipeOutputVars(TempArray, DispParamID(Node), UseUnits(Node), -1, False, True, TimeStep, MultiScen, 3)

                    ' Find the max and min absolute values of TempArray and return them into the variables MaxAbsValue and MinAbsValue
                    CommonNumbers.Find_MaxMin_AbsoluteValues_In_Array(TempArray, NumItemsWAlias, MaxAbsValue, MinAbsValue)

                    ' FormattedNumber receives the column's largest and smallest absolute values,
                    ' so how a cell is formatted can depend on the range of its whole column.
                    For DispScreenObjIndex = 1 To NumItemsWAlias
                        ' Parameter 89 is written in scientific notation with OutputData.Digits
                        ' significant digits. For Digits = 4 the format string is "0.000E+00".
                        If DispParamID(Node) = 89 Then
                            ArchiveString = "0." & New String("0"c, OutputData.Digits - 1) & "E+00"
                            RowLine(DispScreenObjIndex) = RowLine(DispScreenObjIndex) & Format(TempArray(DispScreenObjIndex), ArchiveString) & vbTab
                        Else
                            ' Values above GetSpecialOutputFlags(0, True) are real results. Values
                            ' at or below it are flag codes, which GetSpecialOutputText turns into
                            ' text.
                            If TempArray(DispScreenObjIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                RowLine(DispScreenObjIndex) = RowLine(DispScreenObjIndex) & CommonNumbers.FormattedNumber(TempArray(DispScreenObjIndex), MaxAbsValue, MinAbsValue, OutputData.Digits) & vbTab
                            Else
                                RowLine(DispScreenObjIndex) = RowLine(DispScreenObjIndex) & COMMON.GetSpecialOutputText(TempArray(DispScreenObjIndex)) & vbTab
                            End If
                        End If
                    Next
                End If
            Next Node

            ' Resets the Err object before the rows are added to the grid.
            Err.Clear()

            With FORMOutput.GRD_PipeOutput

                For DispScreenObjIndex = 1 To NumItemsWAlias
                    ' The pipe label, with any special-condition symbol, becomes column 0. RowData
                    ' keeps the row's CurrentScenarioObjIndex, and the grouping pass below
                    ' compares it between neighbouring rows.
                    RowLine(DispScreenObjIndex) = GetRowTextWithSpclCondSymbol(COMPDATA.objtypesEnum.objtypePipe, DispScreenObjIndex, MultiScen, TimeStep) & vbTab & RowLine(DispScreenObjIndex)
                    'Fill grid with stored results
                    .AddItem(RowLine(DispScreenObjIndex))
                    .InitCellDataStructForRow(DispScreenObjIndex)
                    .RowData(DispScreenObjIndex) = MSPipeOutput.CurrentScenarioObjIndex(DispScreenObjIndex)
                Next

                'Set up title for grid
                .Row = 0
                .Col = 0


                ' A negative TimeStep means no time step. Otherwise the corner cell shows three
                ' lines: "Time:", the step's time text, then "Pipe".
                If TimeStep < 0 Then
                    .TextMatrix(0, 0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
                Else
                    Dim TextString As String

                    TextString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ":"

                    TextString = TextString & vbCrLf & FORMOutput.CurrentTimeText(TimeStep, False) & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")

                    .TextMatrix(0, 0) = TextString

                End If

            End With

            For DisplayColumn = 1 To i

                With FORMOutput.GRD_PipeOutput

                    .Col = DisplayColumn
                    .Row = 0

                    ' Headers are written only on a setup pass. On a refresh the existing header
                    ' text stays and only the column width is refitted.
                    If SetupOutput And OutputData.WrapHeaders = 0 Then

                        .Text = PipeOutputParams(DispParamID(DisplayColumn)).HeaderText(UseUnits(DisplayColumn))

                    ElseIf SetupOutput Then

                        'Create single line header for auto length
                        .Text = ""
                        ' For wrapped headers, HeadW is the width the data alone needs, measured
                        ' with an empty header, and TextW is the width of the header without
                        ' units. When the header is wider than the data, the three-line header is
                        ' used so the title does not widen the column. Otherwise the parameter's
                        ' default header form is used.
                        .AutoSizeCol(DisplayColumn)
                        HeadW = FORMOutput.GRD_PipeOutput.ColumnCollection(.Col).Width

                        .Text = PipeOutputParams(DispParamID(DisplayColumn)).HeaderNoUnits()
                        .AutoSizeCol(DisplayColumn)
                        TextW = FORMOutput.GRD_PipeOutput.ColumnCollection(.Col).Width

                        If TextW > HeadW Then
                            .Text = PipeOutputParams(DispParamID(DisplayColumn)).HeaderText3Lines(UseUnits(DisplayColumn))
                        Else
                            .Text = PipeOutputParams(DispParamID(DisplayColumn))(UseUnits(DisplayColumn))
                        End If

                    End If
                    ' Refits the column to its final header and data.
                    .AutoSizeCol(DisplayColumn)

                End With

            Next DisplayColumn

            With FORMOutput.GRD_PipeOutput
                .Row = 0
                .Col = 0
                ' In multi-scenario mode column 0 is left aligned and widened by AutoDetectCount
                ' beyond its fitted width. Otherwise it is centred.
                If UseMultiScen Then
                    SetGridColAlignment(FORMOutput.GRD_PipeOutput, TextAlignEnum.LeftBottom, 0, 1, TextAlignEnum.CenterCenter)
                    .AutoSizeCol(0)
                    .ColWidth(0) += AutoDetectCount
                Else
                    SetGridColAlignment(FORMOutput.GRD_PipeOutput, TextAlignEnum.CenterBottom, 0, 1, TextAlignEnum.CenterCenter)
                    .AutoSizeCol(0)
                End If
            End With

            For DisplayColumn = 1 To i
                'Save unit index in grid column data
                If Not PipeOutputParams(DispParamID(DisplayColumn)).TextOnlyOutput Then
                    ' Numeric columns are right aligned and text-only columns left aligned, while
                    ' the header row uses CenterTop.
                    SetGridColAlignment(FORMOutput.GRD_PipeOutput, TextAlignEnum.RightBottom, DisplayColumn, 1, TextAlignEnum.CenterTop)
                Else
                    SetGridColAlignment(FORMOutput.GRD_PipeOutput, TextAlignEnum.LeftBottom, DisplayColumn, 1, TextAlignEnum.CenterTop)
                End If

                With PipeOutputParams(DispParamID(DisplayColumn))
                    ' A parameter with a negative UnitType has no units, so -1 is stored instead
                    ' of a unit index.
                    If .UnitType >= 0 Then
                        TempIndex = UNITS.GetUnitIndex(.UnitType, UseUnits(DisplayColumn)) 'New unit used in display
                    Else
                        TempIndex = -1
                    End If
                End With

                FORMOutput.GRD_PipeOutput.ColData(DisplayColumn) = TempIndex


            Next DisplayColumn

            'Add scenario color highlighting
            FirstScen = 0
            ' Each data row's cells in columns 1 to i get its scenario colour in multi-scenario
            ' mode, or white otherwise.
            For DispScreenObjIndex = 1 To NumItemsWAlias
                If UseMultiScen Then
                    ScenarioColor = MSOutputScenarioColor(MSPipeOutput.MSOutScenIndex(DispScreenObjIndex))
                    SetGridCellColor(FORMOutput.GRD_PipeOutput, ScenarioColor, DispScreenObjIndex, 1, DispScreenObjIndex, i)
                Else
                    SetGridCellColor(FORMOutput.GRD_PipeOutput, System.Drawing.Color.White, DispScreenObjIndex, 1, DispScreenObjIndex, i)
                End If
                If UseMultiScen Then
                    'subtotal by scenario

                    If FirstScen <> FORMOutput.GRD_PipeOutput.RowData(DispScreenObjIndex) Then
                        ' A row whose RowData differs from the row above starts a new group. It is
                        ' marked as a subtotal row on an outline in column 0 and gets a top border
                        ' across all columns. FirstScen starts at 0, so row 1 starts a group
                        ' unless its RowData is 0. Example: RowData values 3, 3, 5 mark rows 1 and
                        ' 3.
                        FORMOutput.GRD_PipeOutput.OutlineCol = 0
                        FORMOutput.GRD_PipeOutput.OutlineBar = OutlineBarSettings.flexOutlineBarSimple

                        FORMOutput.GRD_PipeOutput.IsSubtotal(DispScreenObjIndex) = True

                        FORMOutput.GRD_PipeOutput.DrawTopBorder(DispScreenObjIndex, 0, DispScreenObjIndex, i, 1)
                    Else
                        FORMOutput.GRD_PipeOutput.IsSubtotal(DispScreenObjIndex) = False
                    End If

                    FirstScen = CInt(FORMOutput.GRD_PipeOutput.RowData(DispScreenObjIndex))
                End If
            Next DispScreenObjIndex

            With FORMOutput.GRD_PipeOutput
                ' Clears the selection and scrolls back to the first data row and column.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1
            End With

            ' Turns drawing back on after a refresh pass, matching the flexRDNone set before the
            ' rows were filled.
            If Not SetupOutput Then
                FORMOutput.GRD_PipeOutput.Redraw = RedrawSettings.flexRDDirect
            End If

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Display the Pipe Interpolation Points
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            FORMMDI.displayStatus("Preparing Output -- Pipe Axial Points")
            Application.DoEvents()
            ' The axial-point grid is filled only when the main grid was built; the no-parameter
            ' and all-excluded paths skip it.
            FillPipeAxialPointGrid(True)

        End If

' Reached by the jump when no main-grid column exists; the main-grid path also falls through to
' this point.
ShowTransientResults:
        ' Transient pipe results are built only for the transient analysis type with no solver
        ' error, and only on a setup pass. When either condition fails, the transient tab is
        ' removed and its grid hidden.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS And TransientSolverError = SolverErrorEnum.NO_ERRORS Then
            If SetupOutput Then
                Solver3.DispPipeTransientResults()
            End If
        Else
            RemoveTabFromTabStrip(FORMOutput.TAB_PipeOutput, "Pipe_Transient_Results")
            FORMOutput.GRD_TransientPipeOutput.Visible = False
        End If

        ' Heat-transfer and automated-sizing outputs are left to their own routines.
        If OUTPUT.IsHeatTransferModeled() Then
            DispPipeHTOutput(SetupOutput)
        End If

        If IsAutomatedSizingUsedAny() Then
            DispPipeOptOutput()
        End If

        If IsAutomatedSizingUsedAny() Then
            ' The constraint tab is added whenever constraint sets exist, on setup and refresh
            ' passes alike. It is removed again if the filled grid has fewer than two rows or
            ' columns, meaning no data beyond the header row and label column.
            If Optimization.PipeConstraints.NumConstraintSets > 0 Then
                GridTab = FORMOutput.TAB_PipeOutput
                GridTabPage = New RENVEVIATabPage
                GridTabPage.Name = "Pipe_Constraints"
                GridTabPage.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupOPTIMIZATION, "Pipe Design Requirements", "", "", "", "")
                GridTabPage.Tag = ToSTR(-3)
                GridTabPage.BackColor = SystemColors.Control
                GridTabPage.Controls.Add(FORMOutput.GRD_PipeConstraints)
                FORMOutput.GRD_PipeConstraints.Dock = DockStyle.Fill
                GridTab.TabPages.Add(GridTabPage)
                GridTab = Nothing

                Optimization.DispPipeConstraintOutput(PipeIndexFromRow)

                With FORMOutput.GRD_PipeConstraints
                    If .Rows < 2 Or .Cols < 2 Then
                        RemoveTabFromTabStrip(FORMOutput.TAB_PipeOutput, "Pipe_Constraints")
                        .Visible = False
                    End If
                End With
            Else
                FORMOutput.GRD_PipeConstraints.Visible = False
            End If
        End If

        If IsAutomatedSizingUsedAny() Then
            ' The same PipeIndexFromRow mapping is passed to the sizing checks and the
            ' database-source display.
            Optimization.CheckLimitingPipeSizes(PipeIndexFromRow)
        End If

        ' The database-source tab page is created only on a setup pass, but its grid is refilled
        ' on every pass.
        If SetupOutput Then
        GridTab = FORMOutput.TAB_PipeOutput
        GridTabPage = New RENVEVIATabPage
        GridTabPage.Name = "Database_Sources"
        GridTabPage.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Database Sources", "", "", "", "")
        GridTabPage.Tag = ToSTR(-5)
        GridTabPage.Controls.Add(FORMOutput.GRD_PipeDBSource)
        GridTabPage.BackColor = SystemColors.Control
        FORMOutput.GRD_PipeDBSource.Dock = DockStyle.Fill
        GridTab.TabPages.Add(GridTabPage)
        GridTab = Nothing
        End If

        Optimization.DisplayPipeDBSources(PipeIndexFromRow)

        With FORMOutput.GRD_PipeDBSource
            ' Fewer than two rows or columns means the grid holds nothing beyond its header, so
            ' its tab is removed.
            If .Rows < 2 Or .Cols < 2 Then
                RemoveTabFromTabStrip(FORMOutput.TAB_PipeOutput, "Database_Sources")
                .Visible = False
            End If
        End With

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Display the Pipe Composition Results
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        i = 0
        ' The composition grid starts hidden and is laid out only when there is more than one pure
        ' fluid.
        FORMOutput.GRD_PipeComposition.Visible = False

        If NumberOfPureFluids > 1 Then
            FORMMDI.displayStatus("Preparing Output -- Pipe Composition Results")
            Application.DoEvents()

            NumItemsWAlias = MSPipeOutput.NumItems

            ' A zero pipe count ends the routine here as well.
            If NumItemsWAlias = 0 Then
                Exit Sub
            End If

            MaxGridRows = NumItemsWAlias + 1

            ReDim RowLine(NumItemsWAlias)
            ' The upper bound is 7 * NumberOfPureFluids + 2, which gives 16 for two fluids.
            ReDim HeaderLine(7 * NumberOfPureFluids + 2)
            ReDim DispParamID(7 * NumberOfPureFluids + 2)
            ReDim PureFluidID(7 * NumberOfPureFluids + 2)
            ReDim UseUnits(7 * NumberOfPureFluids + 2)

            HeaderLine(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")

            ' Each chosen pipe parameter adds zero or more composition columns. Parameter 114 adds
            ' one text column; parameter 4 adds a total plus one column per fluid; parameters 56,
            ' 57 and 123 to 126 add one column per fluid; any other parameter adds none.
            For Node = 1 To OutputData.NumPipeParamsUsed
                ' Parameter 114 is a unitless text column taken from the input values. A row that
                ' would otherwise stay empty gets a single space, so that later columns are still
                ' preceded by a tab and stay aligned.
                If OutputData.DisplayOrderPipe(Node).ParamID = 114 Then
                    i = i + 1
                    HeaderLine(i) = PipeOutputParams(OutputData.DisplayOrderPipe(Node).ParamID).HeaderNoUnits
                    DispParamID(i) = OutputData.DisplayOrderPipe(Node).ParamID
                    PureFluidID(i) = 0
                    UseUnits(i) = CStr(-1)

                    ReDim Comp_Array(NumItemsWAlias)
                    GetPipeInputVars(Comp_Array, DispParamID(i), -1, 0, -1)
                    For DispScreenObjIndex = 1 To NumItemsWAlias
                        If Not String.IsNullOrEmpty(RowLine(DispScreenObjIndex)) Then
                            RowLine(DispScreenObjIndex) = RowLine(DispScreenObjIndex) & vbTab & Comp_Array(DispScreenObjIndex)
                        ElseIf Not String.IsNullOrEmpty(Comp_Array(DispScreenObjIndex)) Then
                            RowLine(DispScreenObjIndex) = Comp_Array(DispScreenObjIndex)
                        Else
                            RowLine(DispScreenObjIndex) = " "
                        End If
                    Next
                Else
                    ThisFluidIndex = 0
                    DispParamID2 = OutputData.DisplayOrderPipe(Node).ParamID
                    DispUnits = OutputData.DisplayOrderPipe(Node).OutputDisplayUnits

                    ' ThisFluidIndex 0 is the total column and 1 to NumberOfPureFluids are the
                    ' per-fluid columns. Parameters without a total move the index to 1 first. An
                    ' unsupported parameter pushes it past the last fluid, so the loop ends
                    ' without adding a column.
                    Do While ThisFluidIndex <= NumberOfPureFluids
                        Select Case DispParamID2
                            Case 4
                                ReDim TempArray(NumItemsWAlias)
                                GetPipeOutputVars(TempArray, DispParamID2, DispUnits, -1, False, True, TimeStep, MultiScen, 3)

                                ' For each fluid, the pipe value is multiplied by that fluid's
                                ' parameter 56 value from the fluid-pipe junction data. If either
                                ' factor is a flag, the junction flag replaces the value when the
                                ' junction value is the flag; otherwise the pipe's own flag is
                                ' kept.
                                If ThisFluidIndex > 0 Then
                                    ReDim JctFlow(NumItemsWAlias)
                                    GetFluidPipeJctOutputValues(JctFlow, TransObjTypeEnum.TransObjTypeFluidPipeInfo, 56, ThisFluidIndex, -1, TimeStep, MultiScen)

                                    For RowIndex = 1 To NumItemsWAlias
                                        If TempArray(RowIndex) > COMMON.GetSpecialOutputFlags(0, True) And JctFlow(RowIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                            TempArray(RowIndex) = TempArray(RowIndex) * JctFlow(RowIndex)

                                            ' For standard or normal flow units, the product is
                                            ' also scaled by the fluid's Rg_Prop over the pipe's
                                            ' Rg. Example: a product of 10 with Rg_Prop 2 and pipe
                                            ' Rg 4 gives 5.
                                            If UNITS.IsStdNormFlow(DispUnits) <> 0 Then
                                                ' In multi-scenario mode 1, the pipe's Rg is read
                                                ' from its scenario's archive line, found by the
                                                ' row's object tag. A failed lookup, a failed read,
                                                ' or an Rg of zero or less stores flag 3 instead.
                                                If OutputData.MultiScenDisplay = 1 Then
                                                    ScenarioIndex = MSOutputScenarioIndex(MSPipeOutput.MSOutScenIndex(RowIndex))
                                                    ScenarioMgr.Scenario(ScenarioIndex).GetArchiveLineForTag(COMPDATA.objtypesEnum.objtypePipe, 1, MSPipeOutput.ObjTag(RowIndex), ArchiveLine, ArchiveError)

                                                    If ArchiveError = 0 Then
                                                        PipeObj(1).GetArchiveOutputValue(ArchiveLine, -1, ArchiveValue, ArchiveError)

                                                        If ArchiveError = 0 Then
                                                            ArchiveRg = CommonNumbers.CSingle(ArchiveValue, False, False)

                                                            If ArchiveRg > 0 Then
                                                                TempArray(RowIndex) = TempArray(RowIndex) * Rg_Prop(ThisFluidIndex) / ArchiveRg
                                                            Else
                                                                TempArray(RowIndex) = COMMON.GetSpecialOutputFlags(3, False)
                                                            End If
                                                        Else
                                                            TempArray(RowIndex) = COMMON.GetSpecialOutputFlags(3, False)
                                                        End If
                                                    Else
                                                        TempArray(RowIndex) = COMMON.GetSpecialOutputFlags(3, False)
                                                    End If
                                                Else
                                                    ' Outside that mode, the Rg output of the pipe
                                                    ' object whose index equals the row index is used.
                                                    TempArray(RowIndex) = TempArray(RowIndex) * Rg_Prop(ThisFluidIndex) / PipeObj(RowIndex).OutputRg(1)
                                                End If
                                            End If
                                        Else
                                            If JctFlow(RowIndex) <= COMMON.GetSpecialOutputFlags(0, True) Then
                                                TempArray(RowIndex) = JctFlow(RowIndex)
                                            End If
                                        End If
                                    Next RowIndex
                                End If

                            ' Parameters 56 and 57 have no total column. Junction values are
                            ' scaled by the Convert_From_decimal factor for the display units, and
                            ' flag values pass through unchanged.
                            Case 56
                                If ThisFluidIndex = 0 Then
                                    ThisFluidIndex = 1
                                End If

                                ReDim TempArray(NumItemsWAlias)
                                ReDim JctFlow(NumItemsWAlias)
                                GetFluidPipeJctOutputValues(JctFlow, TransObjTypeEnum.TransObjTypeFluidPipeInfo, 56, ThisFluidIndex, -1, TimeStep, MultiScen)
                                DispMult = UNITS.Convert_From_decimal(DispUnits)

                                For RowIndex = 1 To NumItemsWAlias
                                    If JctFlow(RowIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                        TempArray(RowIndex) = DispMult * JctFlow(RowIndex)
                                    Else
                                        TempArray(RowIndex) = JctFlow(RowIndex)
                                    End If
                                Next RowIndex

                            Case 57
                                If ThisFluidIndex = 0 Then
                                    ThisFluidIndex = 1
                                End If

                                ReDim TempArray(NumItemsWAlias)
                                ReDim JctFlow(NumItemsWAlias)
                                GetFluidPipeJctOutputValues(JctFlow, TransObjTypeEnum.TransObjTypeFluidPipeInfo, 57, ThisFluidIndex, -1, TimeStep, MultiScen)
                                DispMult = UNITS.Convert_From_decimal(DispUnits)

                                For RowIndex = 1 To NumItemsWAlias
                                    If JctFlow(RowIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                        TempArray(RowIndex) = DispMult * JctFlow(RowIndex)
                                    Else
                                        TempArray(RowIndex) = JctFlow(RowIndex)
                                    End If
                                Next RowIndex

                            ' Values are converted to DispUnits by ConvertTemperature, and flags
                            ' are left as they are.
                            Case 123, 124
                                If ThisFluidIndex = 0 Then
                                    ThisFluidIndex = 1
                                End If

                                ReDim TempArray(NumItemsWAlias)
                                GetFluidPipeJctOutputValues(TempArray, TransObjTypeEnum.TransObjTypeFluidPipeInfo, DispParamID2, ThisFluidIndex, -1, TimeStep, MultiScen)

                                For RowIndex = 1 To NumItemsWAlias
                                    If TempArray(RowIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                        TempArray(RowIndex) = UNITS.ConvertTemperature(CSng(TempArray(RowIndex)), "", DispUnits)
                                    End If
                                Next RowIndex

                            ' Temperature differences are multiplied by the
                            ' Convert_From_DeltaRankine factor for the display units, and flags
                            ' are left as they are.
                            Case 125, 126
                                If ThisFluidIndex = 0 Then
                                    ThisFluidIndex = 1
                                End If

                                ReDim TempArray(NumItemsWAlias)
                                GetFluidPipeJctOutputValues(TempArray, TransObjTypeEnum.TransObjTypeFluidPipeInfo, DispParamID2, ThisFluidIndex, -1, TimeStep, MultiScen)
                                DispMult = UNITS.Convert_From_DeltaRankine(DispUnits)

                                For RowIndex = 1 To NumItemsWAlias
                                    If TempArray(RowIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                        TempArray(RowIndex) = DispMult * TempArray(RowIndex)
                                    End If
                                Next RowIndex

                            Case Else
                                ThisFluidIndex = NumberOfPureFluids + 1
                        End Select

                        ' A column is added only while the fluid index is in range. Its header has
                        ' three lines: the parameter name, then "Total" or the fluid alias with
                        ' its first letter in upper case (so "water" becomes "Water"), then the
                        ' units in parentheses.
                        If ThisFluidIndex <= NumberOfPureFluids Then
                            i = i + 1

                            If ThisFluidIndex = 0 Then
                                HeaderLine(i) = PipeOutputParams(DispParamID2).HeaderNoUnits & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Total", "", "", "", "") & vbCrLf & "(" & DispUnits & ")"
                            Else
                                ArchiveString = PureFluidNameAlias(ThisFluidIndex)
                                Mid(ArchiveString, 1, 1) = ToUpperAFT(ArchiveString.Substring(0, 1))
                                HeaderLine(i) = PipeOutputParams(DispParamID2).HeaderNoUnits & vbCrLf & ArchiveString & vbCrLf & "(" & DispUnits & ")"
                            End If

                            DispParamID(i) = DispParamID2
                            PureFluidID(i) = ThisFluidIndex
                            UseUnits(i) = DispUnits

                            ' The range is taken over this column's values after the per-fluid
                            ' scaling, so each column is formatted against its own values.
                            CommonNumbers.Find_MaxMin_AbsoluteValues_In_Array(TempArray, NumItemsWAlias, MaxAbsValue, MinAbsValue)

                            For DispScreenObjIndex = 1 To NumItemsWAlias
                                ' Here the tab goes before each new cell, and only when the row
                                ' already has text, so rows carry no trailing tab as main-grid
                                ' rows do.
                                If Not String.IsNullOrEmpty(RowLine(DispScreenObjIndex)) Then
                                    RowLine(DispScreenObjIndex) = RowLine(DispScreenObjIndex) & vbTab
                                End If

                                If TempArray(DispScreenObjIndex) > COMMON.GetSpecialOutputFlags(0, True) Then
                                    RowLine(DispScreenObjIndex) = RowLine(DispScreenObjIndex) & CommonNumbers.FormattedNumber(TempArray(DispScreenObjIndex), MaxAbsValue, MinAbsValue, OutputData.Digits)
                                Else
                                    RowLine(DispScreenObjIndex) = RowLine(DispScreenObjIndex) & COMMON.GetSpecialOutputText(TempArray(DispScreenObjIndex))
                                End If
                            Next

                            ThisFluidIndex = ThisFluidIndex + 1
                        End If
                    Loop
                End If
            Next Node

            ' Unlike the main grid, this grid is reinitialised on every pass without keeping its
            ' font, and all of its rows are created before any text is written.
            With FORMOutput.GRD_PipeComposition
                .Tag = FORMOutput.GridTagPipeComposition
                .Dock = DockStyle.Fill
                .InitRENVEVIAGrid(FORMOutput.Name, True)

                If SetupOutput Then
                    .Redraw = RedrawSettings.flexRDDirect
                Else
                    .Redraw = RedrawSettings.flexRDNone
                End If

                .Rows = MaxGridRows

                If MaxGridRows = 1 Then
                    .Height = 225
                    .Enabled = False
                End If

                ' Column 0 holds the pipe label, so the grid needs one column more than the
                ' composition column count.
                .Cols = i + 1
                .Enabled = True

                For DispScreenObjIndex = 1 To NumItemsWAlias
                    ' The pipe label is prefixed, and the whole tab-separated line is assigned to
                    ' the cell range spanning the row's columns.
                    RowLine(DispScreenObjIndex) = GetRowTextWithSpclCondSymbol(COMPDATA.objtypesEnum.objtypePipe, DispScreenObjIndex, MultiScen, TimeStep) & vbTab & RowLine(DispScreenObjIndex)
                    'Fill grid with stored results
                    .Cell(CellPropertySettings.flexcpText, DispScreenObjIndex, 0, DispScreenObjIndex, .Cols - 1) = RowLine(DispScreenObjIndex)
                    .InitCellDataStructForRow(DispScreenObjIndex)
                    .RowData(DispScreenObjIndex) = MSPipeOutput.CurrentScenarioObjIndex(DispScreenObjIndex)
                Next

                .Row = 0
                .Col = 0

                ' The composition tab page, with Tag "-2", is created only on a setup pass.
                If SetupOutput Then
                    GridTab = FORMOutput.TAB_PipeOutput
                    GridTabPage = New RENVEVIATabPage
                    GridTabPage.Name = "Composition"
                    GridTabPage.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Composition", "", "", "", "")
                    GridTabPage.Tag = ToSTR(-2)
                    GridTabPage.Controls.Add(FORMOutput.GRD_PipeComposition)
                    GridTabPage.BackColor = SystemColors.Control
                    FORMOutput.GRD_PipeComposition.Dock = DockStyle.Fill
                    GridTab.TabPages.Add(GridTabPage)
                    GridTab = Nothing
                End If

                'Set up title for grid
                If TimeStep < 0 Then
                    .TextMatrix(0, 0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
                Else
                    Dim TextString As String

                    TextString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ":"

                    TextString = TextString & vbCrLf & FORMOutput.CurrentTimeText(TimeStep, False) & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")

                    .TextMatrix(0, 0) = TextString
                End If

                ' Headers are rewritten on every pass here, from the HeaderLine entries built
                ' above.
                For DisplayColumn = 1 To i
                    .Col = DisplayColumn
                    .Row = 0
                    .Text = HeaderLine(DisplayColumn)
                    .AutoSizeCol(DisplayColumn)
                Next DisplayColumn

                .Col = 0
                ' Column 0 alignment, column alignment, the unit-index ColData and the scenario
                ' grouping below follow the same rules as in the main grid.
                If UseMultiScen Then
                    SetGridColAlignment(FORMOutput.GRD_PipeComposition, TextAlignEnum.LeftBottom, 0, 1, TextAlignEnum.CenterCenter)
                    .AutoSizeCol(0)
                    .ColWidth(0) += AutoDetectCount
                Else
                    SetGridColAlignment(FORMOutput.GRD_PipeComposition, TextAlignEnum.CenterBottom, 0, 1, TextAlignEnum.CenterCenter)
                    .AutoSizeCol(0)
                End If

                For DisplayColumn = 1 To i
                    'Save unit index in grid column data
                    If Not PipeOutputParams(DispParamID(DisplayColumn)).TextOnlyOutput Then
                        SetGridColAlignment(FORMOutput.GRD_PipeComposition, TextAlignEnum.RightBottom, DisplayColumn, 1, TextAlignEnum.CenterTop)
                    Else
                        SetGridColAlignment(FORMOutput.GRD_PipeComposition, TextAlignEnum.LeftBottom, DisplayColumn, 1, TextAlignEnum.CenterTop)
                    End If

                    With PipeOutputParams(DispParamID(DisplayColumn))
                        If .UnitType >= 0 Then
                            TempIndex = UNITS.GetUnitIndex(.UnitType, UseUnits(DisplayColumn)) 'New unit used in display
                        Else
                            TempIndex = -1
                        End If
                    End With

                    .ColData(DisplayColumn) = TempIndex
                Next DisplayColumn

                'Add scenario color highlighting
                FirstScen = 0
                For DispScreenObjIndex = 1 To NumItemsWAlias
                    If UseMultiScen Then
                        ScenarioColor = MSOutputScenarioColor(MSPipeOutput.MSOutScenIndex(DispScreenObjIndex))
                        SetGridCellColor(FORMOutput.GRD_PipeComposition, ScenarioColor, DispScreenObjIndex, 1, DispScreenObjIndex, i)
                    Else
                        SetGridCellColor(FORMOutput.GRD_PipeComposition, System.Drawing.Color.White, DispScreenObjIndex, 1, DispScreenObjIndex, i)
                    End If
                    If UseMultiScen Then
                        'subtotal by scenario

                        If FirstScen <> .RowData(DispScreenObjIndex) Then
                            .OutlineCol = 0
                            .OutlineBar = OutlineBarSettings.flexOutlineBarSimple

                            .IsSubtotal(DispScreenObjIndex) = True

                            .DrawTopBorder(DispScreenObjIndex, 0, DispScreenObjIndex, i, 1)
                        Else
                            .IsSubtotal(DispScreenObjIndex) = False
                        End If

                        FirstScen = CInt(.RowData(DispScreenObjIndex))
                    End If
                Next DispScreenObjIndex

                ' Clears the selection and scrolls back to the first data row and column.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1
            End With

            ' Drawing resumes once a refresh pass has filled the composition grid.
            If Not SetupOutput Then
                FORMOutput.GRD_PipeComposition.Redraw = RedrawSettings.flexRDDirect
            End If
        End If

    End Sub

#End Region

End Module

#End Region
