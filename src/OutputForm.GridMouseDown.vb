' Builds the right-click popup menus for the output form's result grids. Each grid MouseDown
' handler passes into Global_MouseDown. That method focuses the grid, records the pressed cell in
' MouseDownRow/MouseDownCol and adjusts the selection. On a right click it then picks a menu kind
' through CreateRightClickMenu and shows or hides single items in mQuickGraphUnits, before showing
' that menu at the click point. Which items appear depends on the panel three levels above the
' grid (P1, P2 or P3), the grid's name, its Tag text or its summary index. Some handlers then use
' the returned grid to set up quick graphs for the clicked pipe row or to show a data tooltip.
' Most handlers stop early when Popup is -1.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports Northwoods.Go
Imports EGIS.ShapeFileLib
Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form
#Region "Form to Display Summary/Transient Job Data"


#Region " Mouse Down - Right Mouse is pressed - Get Co-ordinates "
    ''' <summary>
    ''' Does nothing beyond the shared Global_MouseDown handling; the grid it returns is discarded.
    ''' </summary>
    Private Sub JunctionOutputGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'process for right click popup
        'select the row clicked
        Dim GridName As String

        Global_MouseDown(sender, e)

    End Sub
    ''' <summary>
    ''' Like the junction handler above, this only forwards to Global_MouseDown and ignores the
    ''' returned grid.
    ''' </summary>
    Private Sub SummaryGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        'process for right click popup
        Global_MouseDown(sender, e)

    End Sub

    ''' <summary>
    ''' Shared handler for every output grid; returns the clicked grid, or Nothing if the sender is
    ''' not an RENVEVIAGrid or the function leaves early. It first does work that applies to every
    ''' button: focus, recording the pressed cell and hiding the note items. Only on a right click
    ''' does it change the selection and assemble the popup, branching first on the panel name, then
    ''' on the grid's name, Tag or summary index. Menu items are toggled on the shared
    ''' mQuickGraphUnits strip, so each branch must set every item it cares about, because earlier
    ''' clicks leave their visibility behind.
    ''' </summary>
    Private Function Global_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) As RENVEVIAGrid
        'Global MouseDown Sub for all Output Grids
        'This procedure deals with displaying any right-click menus
        '
        Dim JunctionNumber As Integer, GridName As String, SlurryPipeNumber As Integer
        Dim ObjType As COMPDATA.objtypesEnum
        Dim OutputParameterIndex As Integer, BackRow As Integer, ShowResultsDiagCol As Integer
        Dim GraphLocation As Point, PipeNumber As Integer, PumpGrid As Boolean, QuickGraphGrid As Boolean
        Dim Length As Single, Elev As Single, ElevGrade As Single, CumElev As Single
        Dim Unit As ToolStripItem, add As Boolean, ExcelWorksheet As String
        Dim GridFound As Boolean, GridNumber As Integer, row As Integer, col As Integer, GridTopRow As Integer
        Dim SumGrid As SummaryGrid
        ' Senders of any other type skip all processing and get Nothing back.
        If TypeOf sender Is RENVEVIAGrid Then
            Dim Grid As RENVEVIAGrid = CType(sender, RENVEVIAGrid)
            With Grid
                ' e.X and e.Y are relative to the grid, so this point is passed with the grid
                ' itself when the popup is shown.
                GraphLocation = New Point(e.X, e.Y)
                ' Focus is given to the grid itself and not to the parent form; the existing note
                ' ties focusing the parent to summary grids entering edit mode.
                .Focus()        'removed placing focus on mdi form
                'this must have been placing  form in edit mode in summary output grids - we must remove 30 Nov 2003
                .MouseDownRow = .MouseRow
                .MouseDownCol = .MouseCol
                ' The note items are hidden on every mouse down, left or right, and no branch
                ' below shows them again.
                mNoteAdd.Visible = False
                mNoteEdit.Visible = False
                mNoteCopy.Visible = False
                mNoteDelete.Visible = False
                mNoteSep.Visible = False
                'Determine which output sheet we are in
                If FORMOutput.Popup = -1 Then Exit Function

                ' A left or middle press ends here, after focus and the recorded cell have been
                ' updated.
                If e.Button = Windows.Forms.MouseButtons.Right Then

                    'This block of code makes the popup menu appear on the same row/column
                    'selection as clicked
                    GridTopRow = .TopRow
                    ' Header clicks select a whole band of data cells, with row 0 and column 0
                    ' treated as headers. Example: on a grid with Rows = 10 and Cols = 5, a right
                    ' click on column header 3 calls Select(1, 3, 9, 3). A click on the corner
                    ' selects 1,1 to 9,4. Restoring TopRow keeps the visible rows in place if
                    ' selecting scrolls the grid.
                    If .MouseCol = 0 And .MouseRow = 0 Then
                        .Select(1, 1, .Rows - 1, .Cols - 1)
                        .TopRow = GridTopRow
                    ElseIf .MouseCol = 0 And .MouseRow > 0 Then
                        .Select(.MouseRow, 1, .MouseRow, .Cols - 1)
                        .TopRow = GridTopRow
                    ElseIf .MouseCol > 0 And .MouseRow = 0 Then
                        .Select(1, .MouseCol, .Rows - 1, .MouseCol)
                        .TopRow = GridTopRow
                    Else
                        ' A right click on a data cell moves the cursor there without changing the
                        ' selection range. A cell inside an existing multi-cell selection
                        ' therefore keeps that selection, and the Copy menu kind is chosen below.
                        .Col = .MouseCol
                        .Row = .MouseRow
                    End If


                    ' The sort item carries the clicked grid in its Tag, so whatever reads that
                    ' Tag acts on this grid.
                    mSort.Tag = Grid

                    ' Every item in the popup is hidden first; the branches below and
                    ' CreateRightClickMenu decide which ones come back.
                    For Each Unit In mQuickGraphUnits.Items
                        Unit.Visible = False
                    Next Unit

                    ' The grid is expected to sit three controls below a panel named P1, P2 or P3,
                    ' for example grid, tab page, tab control, panel. Any other name matches no
                    ' case, so nothing more is done and the grid is returned.
                    GridName = .Parent.Parent.Parent.Name
                    Select Case GridName

                        Case "P1"   'Summary Output Tabs are shown on the P1 Form Panel
                            ' The letter in mProperties.Tag differs by panel: "J" for P1 and P3,
                            ' "P" for P2.
                            mProperties.Tag = "J"
                            ' add starts True and is cleared when the clicked column's parameter
                            ' has no units or is text only; it later decides whether Change Units
                            ' can show.
                            add = True
                            GridFound = False
                            PumpGrid = False
                            ' The Cost Report grid has its own table menu: a corner click passes
                            ' "CR" and sets PumpGrid. That flag is reused below only to enable the
                            ' Excel items for this grid, not for pumps.
                            Select Case .Name                                               'only have Cost Report grid on Summary Output Panels???
                                Case GRD_CostReport.Name
                                    Select Case True
                                        ' Select Case True takes the first test that is true. The
                                        ' order is row header, column header, corner, single data
                                        ' cell, and any other case, such as a multi-cell
                                        ' selection, gets the Copy menu.
                                        Case .MouseDownRow > 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Row", "J", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol > 0
                                            CreateRightClickMenu("Column", "J", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Table", "CR", Grid, e.Location)
                                            PumpGrid = True
                                        Case .MouseDownRow > 0 And .MouseDownCol > 0 And .Selection.IsSingleCell
                                            CreateRightClickMenu("Cell", "J", Grid, e.Location)
                                        Case Else
                                            CreateRightClickMenu("Copy", "J", Grid, e.Location)
                                    End Select
                                Case Else
                                    ' Read here for use below, where the Pump Summary grid shifts
                                    ' its column index by this amount before looking up the output
                                    ' parameter.
                                    ShowResultsDiagCol = OutputData.ShowResultsDiagCol
                                    Select Case True
                                        Case .MouseDownRow > 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Row", "J", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol > 0
                                            CreateRightClickMenu("Column", "J", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Table", "J", Grid, e.Location)
                                        Case .MouseDownRow > 0 And .MouseDownCol > 0 And .Selection.IsSingleCell
                                            CreateRightClickMenu("Cell", "J", Grid, e.Location)
                                        Case Else
                                            CreateRightClickMenu("Copy", "J", Grid, e.Location)
                                    End Select
                            End Select


                            ' Grids that are not SummaryGrid instances get a fixed menu: copy and
                            ' optional sort, with no graph, units or diagram items. The popup is
                            ' shown from inside this block.
                            If TypeOf Grid Is SummaryGrid = False Then
                                'hide diagram menu items - no summary report error message
                                mQuickGraph.Visible = False
                                mChangeUnits.Visible = False
                                MSortSep.Visible = False
                                ' Sorting is offered only from the header row.
                                If .MouseDownRow = 0 Then
                                    mSort.Visible = True
                                Else : mSort.Visible = False
                                End If
                                mDiagSep.Visible = False
                                mPipeHxResultsDiagram.Visible = False
                                mPumpResultsDiagram.Visible = False
                                mValveResultsDiagram.Visible = False
                                'no menu items associated with Summary reports (only one set of menu items - so hide)

                                If (.Name = GRD_GSCGoals.Name And (.Col = 7 Or .MouseDownCol = 0)) Or (.Name = GRD_GSCVariables.Name And (.Col = 4 Or .MouseDownCol = 0)) Then
                                    If .MouseDownRow = 0 Then
                                        mExcelSep.Visible = True
                                    Else : mExcelSep.Visible = False
                                    End If
                                    mExcelLinkAdd.Visible = True
                                    mExcelManage.Visible = True
                                ' PumpGrid is True here only after a corner click on the Cost
                                ' Report grid, so only that click shows the Excel items.
                                ElseIf .Name = GRD_CostReport.Name And PumpGrid Then
                                    mExcelSep.Visible = True
                                    mExcelLinkAdd.Visible = True
                                    mExcelManage.Visible = True
                                Else
                                    mExcelSep.Visible = False
                                    mExcelLinkAdd.Visible = False
                                    mExcelManage.Visible = False
                                End If
                                '5.0.0.0 Design Alerts - hide when on Output Form
                                mSepDA.Visible = False
                                mCreateDesignAlert.Visible = False
                                '
                                'Find on Workspace
                                mSepFind.Visible = False
                                mFindOnWorkspace.Visible = False
                                '5.0.0.7 show copy load
                                If .MouseDownRow = 0 Then
                                    mCopySep.Visible = True
                                ElseIf (.Name = GRD_GSCGoals.Name And (.Col = 7 Or .MouseDownCol = 0)) Or (.Name = GRD_GSCVariables.Name And (.Col = 4 Or .MouseDownCol = 0)) Then
                                    mCopySep.Visible = True
                                Else : mCopySep.Visible = False
                                End If
                                mCopy.Visible = True
                                '
                                mPropertiesSep.Visible = False  'summary reports do not have last line entry in right-click
                                mProperties.Visible = False  'summary reports do not have last line entry in right-click

                                'show Quick-graph list
                                mQuickGraphUnits.Show(Grid, GraphLocation)
                                Exit Function                   'no more manipulation here - exit the sub
                            End If
                            'process for transient summary grid reports
                            SumGrid = DirectCast(Grid, SummaryGrid)
                            mPumpResultsDiagram.Visible = False
                            mPipeHxResultsDiagram.Visible = False
                            'determine which type of grid was clicked
                            Select Case SumGrid.SummaryGridIndex
                                Case 1 To 8
                                    Select Case SumGrid.SummaryGridIndex
                                        Case 1  'ObjTypePump Summary 
                                            ObjType = COMPDATA.objtypesEnum.objtypePumpSummary
                                            ' Only data rows of the Pump Summary grid offer the
                                            ' results diagram, and its caption is set here each
                                            ' time.
                                            If .MouseDownRow > 0 Then
                                                mPumpResultsDiagram.Visible = True
                                                mPumpResultsDiagram.Text = "Compressor/Fan Results Diagram..."
                                            Else
                                                mPumpResultsDiagram.Visible = False
                                            End If
                                            GridFound = True
                                        Case 2  'ObjtypePumpTransient
                                            ObjType = COMPDATA.objtypesEnum.objtypePumpTransient
                                        Case 3  'ObjTypeValve Summary 
                                            ObjType = COMPDATA.objtypesEnum.objtypeValveSummary
                                        Case 4  'ObjTypeValveTransient
                                            ObjType = COMPDATA.objtypesEnum.objtypeValveTransient
                                        Case 5  'Heat Exchanger Summary
                                            ObjType = COMPDATA.objtypesEnum.objtypeHexSummary
                                        Case 6  'Heat Exchanger Transient
                                            ObjType = COMPDATA.objtypesEnum.objtypeHexTransient
                                        Case 7  'Tank Summary
                                            ObjType = COMPDATA.objtypesEnum.objtypeTankSummary
                                        Case 8  'Tank Transient
                                            ObjType = COMPDATA.objtypesEnum.objtypeTankTransient
                                    End Select
                                    ' A row-header click only looks up the junction for the row at
                                    ' the pointer's Y position. No quick graph setup runs and none
                                    ' of the item toggles below apply.
                                    If .MouseDownCol = 0 And .MouseDownRow > 0 Then
                                        JunctionNumber = JctObj(JUNCTION.GridPipeNumber(Grid, e.Y)).Number
                                    Else
                                        ' QuickGrid must be set before SetupQuickGraph, because
                                        ' the target column is read back through
                                        ' FORMOutput.QuickGrid right after.
                                        FORMOutput.QuickGrid = Grid
                                        PipeNumber = JUNCTION.GridPipeNumber(Grid, e.Y)

                                        If FORMOutput.SetupQuickGraph(Grid, ObjType, PipeNumber) Then
                                            Col = FORMOutput.QuickGrid.MouseDownCol 'set target column
                                            'Add Menu Item should be made invisible/disabled if the column
                                            'is not an output column
                                            'determine the index in the Pump/Valve Output parameter list
                                            Select Case SumGrid.SummaryGridIndex
                                                Case 1  'Pump Summary Grid
                                                    ' The Pump Summary grid has extra columns before its
                                                    ' output parameters, so the clicked column is
                                                    ' shifted back before the lookup. Example: with
                                                    ' ShowResultsDiagCol = 1, a click in column 4 looks
                                                    ' up parameter column 3.
                                                    OutputParameterIndex = FORMOutput.GetOutputParameterIndex(ObjType, Col - ShowResultsDiagCol)
                                                Case Else
                                                    'Get index of Output Parameter of interest
                                                    OutputParameterIndex = FORMOutput.GetOutputParameterIndex(ObjType, Col)
                                            End Select
                                            ' -1 means the clicked column is not an output
                                            ' parameter. The function returns Nothing and no popup
                                            ' is shown for this click.
                                            If OutputParameterIndex = -1 Then Exit Function
                                            'below check is just for good programming (potential problem - add internal errors)
                                            'operation is the same for all grids
                                            Select Case SumGrid.SummaryGridIndex
                                                Case 1
                                                    ' Summary grids test UsesUnits and transient grids
                                                    ' test TextOnlyOutput. Either result can clear add,
                                                    ' which keeps Change Units hidden.
                                                    If COMPDATA.PumpSumOutputParams(OutputParameterIndex).UsesUnits = False Then add = False
                                                Case 2
                                                    If COMPDATA.PumpTransSumOutputParams(OutputParameterIndex).TextOnlyOutput Then add = False
                                                Case 3
                                                    If COMPDATA.ValveSumOutputParams(OutputParameterIndex).UsesUnits = False Then add = False
                                                Case 4
                                                    If COMPDATA.ValveTransSumOutputParams(OutputParameterIndex).TextOnlyOutput Then add = False
                                                Case 5
                                                    If COMPDATA.HexSumOutputParams(OutputParameterIndex).UsesUnits = False Then add = False
                                                Case 6
                                                    If COMPDATA.HexTransSumOutputParams(OutputParameterIndex).TextOnlyOutput Then add = False
                                                Case 7
                                                    If COMPDATA.TankSumOutputParams(OutputParameterIndex).UsesUnits = False Then add = False
                                                Case 8
                                                    If COMPDATA.TankTransSumOutputParams(OutputParameterIndex).TextOnlyOutput Then
                                                        add = False
                                                    End If
                                            End Select
                                            ' Change Units shows only when the header row was
                                            ' clicked and the column's parameter carries units.
                                            If add Then
                                                If .MouseDownRow = 0 Then
                                                    mChangeUnits.Visible = True
                                                Else
                                                    mChangeUnits.Visible = False
                                                End If
                                            Else
                                                mChangeUnits.Visible = False
                                            End If
                                            ' Quick graphs exist only for transient grids (even
                                            ' indexes); summary grids may still offer sort items
                                            ' set elsewhere.
                                            Select Case SumGrid.SummaryGridIndex
                                                Case 1, 3, 5, 7
                                                    'no quick graph for these - but may have sort options
                                                    mQuickGraph.Visible = False
                                                    QuickGraphGrid = False
                                                Case 2
                                                    mQuickGraph.Visible = True
                                                    QuickGraphGrid = True
                                                Case 4
                                                    mQuickGraph.Visible = True
                                                    QuickGraphGrid = True
                                                Case 6
                                                    mQuickGraph.Visible = True
                                                    QuickGraphGrid = True
                                                Case 8
                                                    mQuickGraph.Visible = True
                                                    QuickGraphGrid = True
                                            End Select
                                        End If
                                    End If
                            End Select

                            ' Summary grids always reach this Show, whatever the index, unless
                            ' they left at the -1 parameter check.
                            mQuickGraphUnits.Show(Grid, GraphLocation)

                        ' P2 grids pick their menu kind from text in their Tag, so every grid on
                        ' this panel needs a Tag that is not Nothing, or ToString throws.
                        Case "P2"
                            mProperties.Tag = "P"
                            If e.Button = Windows.Forms.MouseButtons.Right Then
                                ' "Transient Max/Min" is tested before "Pipe Transient", so a Tag
                                ' containing both gets the "TMM" menus.
                                If .Tag.ToString.Contains("Transient Max/Min") Then
                                    Select Case True
                                        Case .MouseDownRow > 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Row", "TMM", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol > 0
                                            CreateRightClickMenu("Column", "TMM", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Table", "TMM", Grid, e.Location)
                                        Case .MouseDownRow > 0 And .MouseDownCol > 0 And .Selection.IsSingleCell
                                            CreateRightClickMenu("Cell", "TMM", Grid, e.Location)
                                        Case Else
                                            CreateRightClickMenu("Copy", "P", Grid, e.Location)
                                    End Select

                                ElseIf .Tag.ToString.Contains("Pipe Transient") Then
                                    Select Case True
                                        Case .MouseDownRow > 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Row", "TO", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol > 0
                                            CreateRightClickMenu("Column", "TO", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Table", "TO", Grid, e.Location)
                                        Case .MouseDownRow > 0 And .MouseDownCol > 0 And .Selection.IsSingleCell
                                            CreateRightClickMenu("Cell", "TO", Grid, e.Location)
                                        Case Else
                                            CreateRightClickMenu("Copy", "TO", Grid, e.Location)
                                    End Select
                                Else
                                    Select Case True
                                        Case .MouseDownRow > 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Row", "P", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol > 0
                                            CreateRightClickMenu("Column", "P", Grid, e.Location)
                                        Case .MouseDownRow = 0 And .MouseDownCol = 0
                                            CreateRightClickMenu("Table", "P", Grid, e.Location)
                                        Case .MouseDownRow > 0 And .MouseDownCol > 0 And .Selection.IsSingleCell
                                            CreateRightClickMenu("Cell", "P", Grid, e.Location)
                                        Case Else
                                            CreateRightClickMenu("Copy", "P", Grid, e.Location)
                                    End Select
                                End If
                            End If

                            ' Pipe Heat Transfer grids override the items set above. The header
                            ' row gets Change Units, sort and the sort separator. Data rows get
                            ' the pipe heat-exchange results diagram. Copy is always available.
                            If .Tag.ToString.Contains("Pipe Heat Transfer") Then
                                'hide diagram menu items - no summary report error message
                                mQuickGraph.Visible = False
                                If .MouseDownRow = 0 Then
                                    mChangeUnits.Visible = True
                                    MSortSep.Visible = True
                                Else
                                    mChangeUnits.Visible = False
                                    MSortSep.Visible = False
                                End If
                                If .MouseDownRow = 0 Then
                                    mSort.Visible = True
                                Else
                                    mSort.Visible = False
                                End If
                                mDiagSep.Visible = False
                                If .MouseDownRow > 0 Then
                                    mPipeHxResultsDiagram.Visible = True
                                Else
                                    mPipeHxResultsDiagram.Visible = False
                                End If
                                mPumpResultsDiagram.Visible = False
                                mValveResultsDiagram.Visible = False
                                'no menu items associated with Summary reports (only one set of menu items - so hide)
                                mExcelSep.Visible = False
                                mExcelLinkAdd.Visible = False
                                mExcelManage.Visible = False
                                '5.0.0.0 Design Alerts - hide when on Output Form
                                mSepDA.Visible = False
                                mCreateDesignAlert.Visible = False
                                '
                                'Find on Workspace
                                mSepFind.Visible = False
                                mFindOnWorkspace.Visible = False


                                mCopySep.Visible = True
                                mCopy.Visible = True
                                '
                                mPropertiesSep.Visible = False  'summary reports do not have last line entry in right-click
                                mProperties.Visible = False  'summary reports do not have last line entry in right-click
                            End If
                            ' The popup is shown for every P2 grid, including those whose Tag
                            ' matched none of the texts above.
                            mQuickGraphUnits.Show(Grid, GraphLocation)
                        ' P3 grids all use the "J" menus. Only tabs whose text contains "Multiple
                        ' Losses" get the extra item toggling.
                        Case "P3"
                            mProperties.Tag = "J"
                            If e.Button = Windows.Forms.MouseButtons.Right Then
                                Select Case True
                                    Case .MouseDownRow > 0 And .MouseDownCol = 0
                                        CreateRightClickMenu("Row", "J", Grid, e.Location)
                                    Case .MouseDownRow = 0 And .MouseDownCol > 0
                                        CreateRightClickMenu("Column", "J", Grid, e.Location)
                                    Case .MouseDownRow = 0 And .MouseDownCol = 0
                                        CreateRightClickMenu("Table", "J", Grid, e.Location)
                                    Case .MouseDownRow > 0 And .MouseDownCol > 0 And .Selection.IsSingleCell
                                        CreateRightClickMenu("Cell", "J", Grid, e.Location)
                                    Case Else
                                        CreateRightClickMenu("Copy", "J", Grid, e.Location)
                                End Select

                                ' DirectCast throws if the grid's parent is not an RENVEVIATabPage.
                                ' Every grid on P3 must sit directly on one.
                                If DirectCast(.Parent, RENVEVIATabPage).Text.Contains("Multiple Losses") Then
                                    'hide diagram menu items - no summary report error message
                                    mQuickGraph.Visible = False
                                    ' These toggles mirror the summary-report block on P1: no
                                    ' graph, units, diagram, Excel, design alert or find items,
                                    ' and sort only from the header row.
                                    mChangeUnits.Visible = False
                                    MSortSep.Visible = False
                                    If .MouseDownRow = 0 Then
                                        mSort.Visible = True
                                    Else
                                        mSort.Visible = False
                                    End If
                                    mDiagSep.Visible = False
                                    mPipeHxResultsDiagram.Visible = False
                                    mPumpResultsDiagram.Visible = False
                                    mValveResultsDiagram.Visible = False
                                    'no menu items associated with Summary reports (only one set of menu items - so hide)
                                    mExcelSep.Visible = False
                                    mExcelLinkAdd.Visible = False
                                    mExcelManage.Visible = False
                                    '5.0.0.0 Design Alerts - hide when on Output Form
                                    mSepDA.Visible = False
                                    mCreateDesignAlert.Visible = False
                                    '
                                    'Find on Workspace
                                    mSepFind.Visible = False
                                    mFindOnWorkspace.Visible = False
                                    If .MouseDownRow = 0 Then
                                        mCopySep.Visible = True
                                    Else : mCopySep.Visible = False
                                    End If
                                    mCopy.Visible = True
                                    '
                                    mPropertiesSep.Visible = False  'summary reports do not have last line entry in right-click
                                    mProperties.Visible = False  'summary reports do not have last line entry in right-click
                                End If
                                ' Unlike P1 and P2, the popup here is shown only inside the
                                ' right-button test, though the outer test already guarantees a
                                ' right click.
                                mQuickGraphUnits.Show(Grid, GraphLocation)
                            End If
                    End Select
                End If
            End With
            ' Reached on every path that does not exit early, including left clicks, so callers
            ' get the grid whichever button was pressed.
            Global_MouseDown = Grid
        End If
    End Function
    ''' <summary>
    ''' Slurry pipe grid: after the shared handling, a right click finds the pipe on the clicked row
    ''' and, if SetupQuickGraph accepts it, shows the pipe quick graph at the click point.
    ''' </summary>
    Private Sub GRD_PipeSlurry_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeSlurry.MouseDown

        Dim QG As Boolean, Cell As Short, ObjectType As COMPDATA.objtypesEnum, P As Point
        Dim SlurryPipeNumber As Integer
        Dim BackingParam As Integer, JunctionNumber As Integer, Row As Integer, GridName As String
        Dim GridTopRow As Integer, GridTopCol As Integer, i As Integer, j As Integer

        Dim GraphLocation As Point
        ' The returned grid is used below, so the shared handling must run first to focus it and
        ' fix the selection.
        Dim Grid As RENVEVIAGrid = Global_MouseDown(Sender, e)
        If Popup = -1 Then Exit Sub

        'process for right click popup
        'select the row clicked

        Grid.MouseDownRow = Grid.MouseRow
        Grid.MouseDownCol = Grid.MouseCol


        If e.Button = Windows.Forms.MouseButtons.Right Then
            'select row clicked on
            QuickGrid = Grid
            ' The pipe is found from the pointer's Y position. A result of 0 means no pipe is on
            ' that row, and nothing more happens.
            SlurryPipeNumber = JUNCTION.GridPipeNumber(Grid, e.Y)  'Pipe Row Clicked
            If SlurryPipeNumber = 0 Then Exit Sub
            'Set Quick Graph Parameters
            If SetupQuickGraph(Grid, COMPDATA.objtypesEnum.objtypePipe, SlurryPipeNumber) Then
                'select row ok
                ShowQuickGraph(Grid, COMPDATA.objtypesEnum.objtypePipe, e.X, e.Y)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same flow as the steady slurry grid, except that the recorded mouse-down cell is left as
    ''' Global_MouseDown set it.
    ''' </summary>
    Private Sub GRD_PipeSlurryTransient_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeSlurryTransient.MouseDown

        Dim QG As Boolean, Cell As Short, ObjectType As COMPDATA.objtypesEnum, P As Point
        Dim SlurryPipeNumber As Integer
        Dim JunctionNumber As Integer
        Dim GraphLocation As Point
        Dim Grid As RENVEVIAGrid = Global_MouseDown(Sender, e)
        If Popup = -1 Then Exit Sub

        'process for right click popup
        'select the row clicked
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'select row clicked on
            QuickGrid = Grid
            SlurryPipeNumber = JUNCTION.GridPipeNumber(Grid, e.Y)  'Pipe Row Clicked
            If SlurryPipeNumber = 0 Then Exit Sub
            'Set Quick Graph Parameters
            If SetupQuickGraph(Grid, COMPDATA.objtypesEnum.objtypePipe, SlurryPipeNumber) Then
                'select row ok that is not a junction
                ShowQuickGraph(Grid, COMPDATA.objtypesEnum.objtypePipe, e.X, e.Y)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the shared handling applies to the junction transient grid; the returned grid is not
    ''' used further.
    ''' </summary>
    Private Sub GRD_JunctionTransient_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionTransient.MouseDown
        'process for right click popup
        Dim GraphLocation As Point
        Dim Grid As RENVEVIAGrid = Global_MouseDown(Sender, e)
        If Popup = -1 Then Exit Sub

    End Sub
    ''' <summary>
    ''' Only the shared handling applies; the column offset read here is not used after the Popup
    ''' check.
    ''' </summary>
    Private Sub GRD_PipeHeatTransfer_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeHeatTransfer.MouseDown
        'process for right click popup
        Dim GraphLocation As Point
        Dim Grid As RENVEVIAGrid = Global_MouseDown(Sender, e)
        Dim ShowResultsDiagCol As Integer = OutputData.ShowResultsDiagCol
        If Popup = -1 Then Exit Sub

    End Sub
    ''' <summary>
    ''' Pipe internal grid: after the shared handling, a right click on a data cell finds the pipe
    ''' from the row's RowData. For a numeric parameter column it shows mQuickGraphUnits, with the
    ''' quick graph item offered except in column 1.
    ''' </summary>
    Private Sub GRD_PipeInternal_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeInternal.MouseDown
        Dim QG As Boolean, Cell As Integer, ObjectType As COMPDATA.objtypesEnum, P As Point
        Dim PipeNumber As Integer
        Dim Row As Integer, Col As Integer
        Dim GraphLocation As Point, OutputParameterIndex As Integer, Y As Integer, X As Integer

        ' The returned grid is not needed, because this handler works on GRD_PipeInternal
        ' directly.
        Global_MouseDown(Sender, e)
        If Popup = -1 Then Exit Sub

        'process for right click popup
        'select the row clicked

        GRD_PipeInternal.MouseDownRow = GRD_PipeInternal.MouseRow
        GRD_PipeInternal.MouseDownCol = GRD_PipeInternal.MouseCol

        If e.Button = Windows.Forms.MouseButtons.Right Then
            'select row clicked on

            If GRD_PipeInternal.MouseDownCol = 0 And GRD_PipeInternal.MouseDownRow > 0 Then Exit Sub
            QuickGrid = GRD_PipeInternal
            ' The pipe number comes from the value stored on the row and not from the Y position.
            ' A row with no RowData converts to 0 through CInt and ends the handler at the next
            ' line.
            PipeNumber = CInt(GRD_PipeInternal.RowData(GRD_PipeInternal.MouseDownRow))  'Pipe Row Clicked
            If PipeNumber = 0 Then Exit Sub
            'Set Quick Graph Parameters

            If SetupQuickGraph(GRD_PipeInternal, COMPDATA.objtypesEnum.objtypePipe, PipeNumber) Then
                'select row ok 
                Col = GRD_PipeInternal.Col
                OutputParameterIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypePipeInternal, Col)
                If OutputParameterIndex = -1 Then Exit Sub
                ' Text-only parameters cannot be graphed, so no menu is shown for them.
                If PipeInternalParams(OutputParameterIndex).TextOnlyOutput Then Exit Sub           'text format
                X = e.X
                Y = e.Y
                With mQuickGraphUnits
                    ' Column 1 gets the menu without the quick graph item.
                    If GRD_PipeInternal.MouseDownCol = 1 Then
                        mQuickGraph.Visible = False
                    Else : mQuickGraph.Visible = True
                    End If
                    mPipeHxResultsDiagram.Visible = False
                    mPumpResultsDiagram.Visible = False
                    .Show(Sender, X, Y)
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Optimisation output grid: shared handling only.
    ''' </summary>
    Private Sub GRD_PipeOptOutput_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeOptOutput.MouseDown
        Dim GraphLocation As Point
        Global_MouseDown(Sender, e)

    End Sub
    ''' <summary>
    ''' Pipe output grid: shared handling only.
    ''' </summary>
    Private Sub GRD_PipeOutput_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeOutput.MouseDown
        Dim JunctionNumber As Integer
        Dim Tab As RENVEVIATabPage
        Dim GraphLocation As Point
        Global_MouseDown(Sender, e)

    End Sub
    ''' <summary>
    ''' Popup is tested before the shared handling, so when it is -1 the grid is not even focused or
    ''' its cell recorded.
    ''' </summary>
    Private Sub GRD_TransientPipeMaxMin_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeMaxMin.MouseDown
        If Popup = -1 Then Exit Sub
        Dim JunctionNumber As Integer
        Dim Grid As RENVEVIAGrid = Global_MouseDown(Sender, e)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Only a right click on a row header shows the tooltip. The value kept in
            ' JunctionNumber is the Number of the pipe object found from the pointer's Y position,
            ' and 0 stops the handler.
            If GRD_TransientPipeMaxMin.MouseDownCol = 0 And GRD_TransientPipeMaxMin.MouseDownRow > 0 Then
                JunctionNumber = PipeObj(JUNCTION.GridPipeNumber(GRD_TransientPipeMaxMin, e.Y)).Number 'Junction Row Clicked
                If JunctionNumber = 0 Then Exit Sub
                ' The tooltip is shown against this grid for the pipe number, with the
                ' popupSelectData constant and False as its last two arguments.
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, JunctionNumber, GRD_TransientPipeMaxMin, GlobalMod.PopUpConstants.popupSelectData, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Transient pipe output grid: shared handling only; the returned grid is not used.
    ''' </summary>
    Private Sub GRD_TransientPipeOutput_MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeOutput.MouseDown
        'process for right click popup
        Dim GraphLocation As Point
        Dim Grid As RENVEVIAGrid = Global_MouseDown(Sender, e)
        If Popup = -1 Then Exit Sub
    End Sub
    ''' <summary>
    ''' After the shared handling, the form-level SliderMouseMove flag is set to True.
    ''' </summary>
    Private Sub SLD_TransientGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SLD_TransientGrid.MouseDown
        Global_MouseDown(sender, e)
        SliderMouseMove = True
    End Sub
    ''' <summary>
    ''' The Cost Report grid's special menu choices, such as the "CR" table menu and the Excel items
    ''' for a corner click, are made inside Global_MouseDown.
    ''' </summary>
    Private Sub GRD_CostReport_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_CostReport.MouseDown
        Global_MouseDown(sender, e)
    End Sub
    ''' <summary>
    ''' Excel link items for column 7 and row headers of this grid are decided inside
    ''' Global_MouseDown.
    ''' </summary>
    Private Sub GRD_GSCGoals_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_GSCGoals.MouseDown
        Global_MouseDown(sender, e)
    End Sub
    ''' <summary>
    ''' Excel link items for column 4 and row headers of this grid are decided inside
    ''' Global_MouseDown.
    ''' </summary>
    Private Sub GRD_GSCVariables_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_GSCVariables.MouseDown
        Global_MouseDown(sender, e)
    End Sub
    ''' <summary>
    ''' Junction composition grid: shared handling only.
    ''' </summary>
    Private Sub GRD_JctComposition_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JctComposition.MouseDown
        Global_MouseDown(sender, e)
    End Sub
    ''' <summary>
    ''' Junction database source grid: shared handling only.
    ''' </summary>
    Private Sub GRD_JunctionDBSource_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionDBSource.MouseDown
        Global_MouseDown(sender, e)
    End Sub
    ''' <summary>
    ''' Junction loss grid: shared handling only.
    ''' </summary>
    Private Sub GRD_JunctionLoss_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionLoss.MouseDown
        Global_MouseDown(sender, e)
    End Sub
    ''' <summary>
    ''' Pipe composition grid: shared handling only.
    ''' </summary>
    Private Sub GRD_PipeComposition_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeComposition.MouseDown
        Global_MouseDown(sender, e)
    End Sub
    ''' <summary>
    ''' Pipe constraints grid: shared handling only.
    ''' </summary>
    Private Sub GRD_PipeConstraints_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeConstraints.MouseDown
        Global_MouseDown(sender, e)
    End Sub
#End Region

#End Region

End Class
