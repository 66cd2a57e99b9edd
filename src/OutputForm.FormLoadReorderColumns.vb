' Builds the output window when it loads, and keeps its result grids' column order in step with
' OutputData's display-order arrays when users drag columns. Form_Load sets the icon, toolbar,
' panels, print flags and grid caption tags. It then fills GRDLST_Summary, GRDLST_JunctionOutput
' and GRDLST_JunctionConstraints so that each list index equals a summary or junction type number,
' and finally redraws any results that already exist. Each AfterDragColumn handler picks the
' parameter count and display-order array for its grid and passes them to ReorderOutputColumns,
' which shifts the array entries to match the move. The junction transient grid also handles
' double-clicks and mouse-ups, and the pipe heat transfer grid routes its diagnostic-cell button
' to its double-click handler.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports VB = Microsoft.VisualBasic

Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    Friend Sub Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim bmpForm As System.Drawing.Bitmap

        ' The window icon is made from the bitmap of the Output toolbar button's image; GetHicon
        ' turns that bitmap into an icon handle for Icon.FromHandle.
        bmpForm = New System.Drawing.Bitmap(FORMMenus.tb_Window_Output.Image)
        Me.Icon = System.Drawing.Icon.FromHandle(bmpForm.GetHicon)

        tb_ZoomGlobalTrack.EditValue = 100

        AddToolBar(StandaloneBarDockControl1, FORMMenus.tsb_Output)

        SetFonts(Me)

        ' pnlTabs is laid out by AFTPanelXpand and then fills the form; BringToFront puts it on
        ' top of the form's other controls in z-order.
        Call AFTPanelXpand.SetupPanels(pnlTabs)
        AFTPanelXpand.ExpandAllPanels(pnlTabs, False)
        pnlTabs.Dock = DockStyle.Fill
        pnlTabs.BringToFront()

        ' These four print flags are set before the first SetupPrintFormatting call; RefreshForm
        ' calls SetupPrintFormatting again later without resetting them.
        PrintFormat.PrintReference = True
        PrintFormat.PrintIgnoreEmpty = False
        PrintFormat.PrintSectionNewPage = False
        PrintFormat.PrintModelDataExtra = False
        SetupPrintFormatting()

        mvarGridTagPipe = "Pipe Output"
        mvarGridTagPipeInternal = "Axial Points"
        mvarGridTagPipeTransient = "Pipe Transient"
        mvarGridTagPipeComposition = "Pipe Composition"
        mvarGridTagPipeHeatTransfer = "Pipe Heat Transfer"
        mvarGridTagPipeOptimization = "Pipe Sizing"
        mvarGridTagPipeConstraints = "Pipe Design Requirements"
        mvarGridTagPipeDatabaseSource = "Pipe Database Source"
        mvarGridTagPipeSlurry = "Pipe Slurry"
        mvarGridTagPipeSlurryTransient = "Pipe Slurry Transient"
        mvarGridTagPipeMaxMinSummary = "Pipe Transient Max/Min Summary"

        mvarGridTagForceSummary = "Force Summary"

        mvarGridTagJct = "Junction Output"
        mvarGridTagJctTransient = "Junction Transient"
        mvarGridTagJctComposition = "Junction Composition"
        mvarGridTagJctOptimization = "Junction Sizing"
        ' Constraint captions are keyed by junction type number; 0, 17 and 9 are the same three
        ' numbers for which the junction loop further down creates JunctionConstraintsGrid
        ' instances.
        mvarGridTagJctConstraints.Add(0, "Junction Design Requirements")
        mvarGridTagJctConstraints.Add(17, "Pump Design Requirements")
        mvarGridTagJctConstraints.Add(9, "Control Valve Design Requirements")
        mvarGridTagJctDatabaseSource = "Junction Database Source"

        ' Only junction types 1 to 29 that IsJctTypeValidForApp accepts get an "Output" caption
        ' built from JunctionTypeText; slots for the other types are left unassigned.
        For eLocalJctType As Int32 = 1 To 29
            If IsJctTypeValidForApp(eLocalJctType) Then
                mvarGridTagJctAll(eLocalJctType) = JunctionTypeText(eLocalJctType) & " Output"
            End If
        Next eLocalJctType

        mvarGridTagJctMultiLoss = "Junction Losses"

        ' Indexes 1 to 8 pair a summary caption (odd) with its transient caption (even).
        ' SummaryGrid_AfterDragColumn uses the same indexes through GridTagSummary to choose a
        ' display-order array; for example, 5 selects DisplayOrderHexSum and 6 selects
        ' DisplayOrderHexTrans.
        mvarGridTagSummary(1) = "Pump Summary"
        mvarGridTagSummary(2) = "Pump Transient"
        mvarGridTagSummary(3) = "Valve Summary"
        mvarGridTagSummary(4) = "Valve Transient"
        mvarGridTagSummary(5) = "Heat Exchanger Summary"
        mvarGridTagSummary(6) = "Heat Exchanger Transient"
        mvarGridTagSummary(7) = "Tank Summary"
        mvarGridTagSummary(8) = "Tank Transient"

        GSCWarning = False

        ' Step and time counters start at zero for a freshly loaded window.
        CurrentStep = 0
        CurrentTime = 0.0

        Me.Tag = PrimaryWindowEnum.OUTPUT_WINDOW

        ' The form sits 8 pixels in from the MDI client's left and top, and is 16 pixels narrower
        ' and 80 shorter than the client area; for a 1200 by 800 client area the bounds are 8, 8,
        ' 1184, 720.
        SetBounds(8, 8, FORMMDI.ClientRectangle.Width - 16, FORMMDI.ClientRectangle.Height - 80)

        SetListTabs()

        LST_GeneralOutput.Visible = False
        LST_GeneralWarnings.Visible = False
        LST_SonicChoking.Visible = False
        LST_EventMessagesByJct.Visible = False
        LST_EventMessagesByTime.Visible = False
        LST_PFA.Visible = False

        GRD_GSCVariables.Visible = False
        GRD_GSCGoals.Visible = False

        GRD_CostReport.Visible = False

        ' A Nothing entry fills index 0 so that each summary grid added below lands at the list
        ' index equal to its eSummaryDefIndex (1 to 11). The SummaryGridIndex assignment reads the
        ' list by that index right after adding, so the list must start empty.
        GRDLST_Summary.Add(Nothing)
        For eSummaryDefIndex As Int32 = 1 To 11
            Dim newGrid As New SummaryGrid

            AddHandler newGrid.BeforeEdit, AddressOf SummaryGrid_BeforeEdit
            AddHandler newGrid.CellButtonClick, AddressOf SummaryGrid_CellButtonClick
            AddHandler newGrid.BeforeEdit, AddressOf SummaryGrid_BeforeEdit

            AddHandler newGrid.BeforeCollapse, AddressOf SummaryGrid_BeforeCollapse

            AddHandler newGrid.KeyDown, AddressOf SummaryGrid_KeyDown
            AddHandler newGrid.DoubleClick, AddressOf SummaryGrid_DoubleClick
            AddHandler newGrid.MouseDown, AddressOf SummaryGrid_MouseDown
            AddHandler newGrid.MouseUp, AddressOf SummaryGrid_MouseUp

            AddHandler newGrid.AfterDragColumn, AddressOf SummaryGrid_AfterDragColumn
            AddHandler newGrid.BeforeDragColumn, AddressOf SummaryGrid_BeforeDragColumn

            ' One fixed row and one fixed column hold the headers. AllowDragging is assigned after
            ' SetDefaultOutputGridProperties, so whatever the defaults are, each summary grid ends
            ' up allowing column drags, which the BeforeDragColumn and AfterDragColumn handlers
            ' then govern.
            newGrid.FixedCols = 1
            newGrid.FixedRows = 1
            SetDefaultOutputGridProperties(newGrid)
            newGrid.AllowDragging = AllowDraggingEnum.Columns

            GRDLST_Summary.Add(newGrid)
            GRDLST_Summary(eSummaryDefIndex).SummaryGridIndex = eSummaryDefIndex
        Next eSummaryDefIndex

        SetDefaultOutputGridProperties(GRD_CostReport)

        SetDefaultOutputGridProperties(GRD_GSCGoals)
        SetDefaultOutputGridProperties(GRD_GSCVariables)
        SetDefaultOutputGridProperties(GRD_JctComposition)
        SetDefaultOutputGridProperties(GRD_JunctionDBSource)
        SetDefaultOutputGridProperties(GRD_JunctionLoss)
        SetDefaultOutputGridProperties(GRD_JunctionTransient)
        SetDefaultOutputGridProperties(GRD_PipeComposition)
        SetDefaultOutputGridProperties(GRD_PipeConstraints)
        SetDefaultOutputGridProperties(GRD_PipeDBSource)
        SetDefaultOutputGridProperties(GRD_PipeHeatTransfer)
        SetDefaultOutputGridProperties(GRD_PipeInternal)
        SetDefaultOutputGridProperties(GRD_PipeOptOutput)
        SetDefaultOutputGridProperties(GRD_PipeOutput)
        SetDefaultOutputGridProperties(GRD_PipeSlurry)
        SetDefaultOutputGridProperties(GRD_PipeSlurryTransient)
        SetDefaultOutputGridProperties(GRD_TransientPipeMaxMin)
        SetDefaultOutputGridProperties(GRD_TransientPipeOutput)

        SetDefaultOutputGridProperties(GRD_ForceSummary)


        ' These grids get their defaults first and then have dragging switched off, so users
        ' cannot reorder their columns.
        GRD_GSCGoals.AllowDragging = AllowDraggingEnum.None
        GRD_GSCVariables.AllowDragging = AllowDraggingEnum.None
        GRD_JctComposition.AllowDragging = AllowDraggingEnum.None
        GRD_JunctionDBSource.AllowDragging = AllowDraggingEnum.None
        GRD_PipeComposition.AllowDragging = AllowDraggingEnum.None
        GRD_PipeConstraints.AllowDragging = AllowDraggingEnum.None
        GRD_PipeDBSource.AllowDragging = AllowDraggingEnum.None
        GRD_PipeHeatTransfer.AllowDragging = AllowDraggingEnum.None
        GRD_PipeInternal.AllowDragging = AllowDraggingEnum.None
        GRD_TransientPipeMaxMin.AllowDragging = AllowDraggingEnum.None
        GRD_ForceSummary.AllowDragging = AllowDraggingEnum.None

        GRD_PipeOutput.Visible = False
        GRD_PipeInternal.Visible = False
        GRD_TransientPipeOutput.Visible = False
        GRD_TransientPipeMaxMin.Visible = False
        GRD_PipeComposition.Visible = False
        GRD_PipeSlurry.Visible = False
        GRD_PipeConstraints.Visible = False
        GRD_PipeSlurryTransient.Visible = False
        GRD_PipeOptOutput.Visible = False
        GRD_PipeDBSource.Visible = False
        GRD_PipeHeatTransfer.Visible = False
        GRD_ForceSummary.Visible = False

        GRD_JunctionLoss.Visible = False
        GRD_JunctionTransient.Visible = False
        GRD_JctComposition.Visible = False
        GRD_JunctionDBSource.Visible = False


        'Junction Grids
        For eJctIndex As Int32 = 0 To 29
            Dim newJunctionOutputGrid As JunctionOutputGrid
            Dim newJunctionConstraintsGrid As JunctionConstraintsGrid
            ' Index 0 always gets an output grid, and so does each valid junction type. Other
            ' indexes get Nothing so that GRDLST_JunctionOutput stays aligned with the junction
            ' type number, provided the list starts empty.
            If eJctIndex = 0 Or IsJctTypeValidForApp(eJctIndex) Then
                'Output Grid
                newJunctionOutputGrid = New JunctionOutputGrid

                AddHandler newJunctionOutputGrid.BeforeCollapse, AddressOf JunctionOutputGrid_BeforeCollapse

                AddHandler newJunctionOutputGrid.KeyDown, AddressOf JunctionOutputGrid_KeyDown
                AddHandler newJunctionOutputGrid.DoubleClick, AddressOf JunctionOutputGrid_DoubleClick
                AddHandler newJunctionOutputGrid.MouseDown, AddressOf JunctionOutputGrid_MouseDown
                AddHandler newJunctionOutputGrid.MouseUp, AddressOf JunctionOutputGrid_MouseUp

                AddHandler newJunctionOutputGrid.AfterDragColumn, AddressOf JunctionOutputGrid_AfterDragColumn

                newJunctionOutputGrid.FixedCols = 1
                newJunctionOutputGrid.FixedRows = 1
                SetDefaultOutputGridProperties(newJunctionOutputGrid)
                newJunctionOutputGrid.AllowDragging = AllowDraggingEnum.Columns

                GRDLST_JunctionOutput.Add(newJunctionOutputGrid)
                GRDLST_JunctionOutput(eJctIndex).OutputGridIndex = eJctIndex
                ' The Tag is built from 300 plus the index, for example 317 for type 17;
                ' constraint grids below use the negative form, -317.
                GRDLST_JunctionOutput(eJctIndex).Tag = ToSTR(300 + eJctIndex)
            Else
                GRDLST_JunctionOutput.Add(Nothing)
            End If

            'Constraints
            newJunctionConstraintsGrid = New JunctionConstraintsGrid

            Select Case eJctIndex
                Case 0, 17, 9

                    AddHandler newJunctionConstraintsGrid.MouseDown, AddressOf JunctionConstraintsGrid_MouseDown

                    GRDLST_JunctionConstraints.Add(newJunctionConstraintsGrid)
                    GRDLST_JunctionConstraints(eJctIndex).ConstraintsGridIndex = eJctIndex
                    GRDLST_JunctionConstraints(eJctIndex).Tag = ToSTR(-300 - eJctIndex)
                Case Else
                    GRDLST_JunctionConstraints.Add(Nothing)
            End Select
        Next eJctIndex

        ' The directions label spans the MDI client's full width.
        LBL_Directions.Width = FORMMDI.ClientRectangle.Width

        ' All output controls are cleared once every grid exists; results already there (a run or
        ' an opened model's, shown before this window first loaded) are shown again in them.
        ClearFormOutputCtrls(0)
        ' In a single-line If, both statements after Then, separated by the colon, run only when
        ' OutputData reports output; otherwise the controls stay cleared.
        If OutputData.IsThereOutput Then ViewResults(True, False, True, -1) : ArrangeFormOutput()

    End Sub

    Sub RefreshForm()

        ' pnlTabs.Controls is in z-order, with index 0 on top. When all three panels are expanded
        ' and the order differs from P3, s2, P2, s1, P1, each BringToFront moves its control to
        ' index 0. Calling them in the order P1, s1, P2, s2, P3 therefore leaves P3 at index 0 and
        ' P1 at index 4, exactly the order tested here.
        If pnlTabs.Controls(0) Is Me.P3 And pnlTabs.Controls(1) Is Me.s2 And pnlTabs.Controls(2) Is Me.P2 _
            And pnlTabs.Controls(3) Is Me.s1 And pnlTabs.Controls(4) Is Me.P1 Then
            'Nothing for now
        Else
            If Me.P1.IsExpanded And Me.P2.IsExpanded And Me.P3.IsExpanded Then
                Me.P1.BringToFront()
                Me.s1.BringToFront()
                Me.P2.BringToFront()
                Me.s2.BringToFront()
                Me.P3.BringToFront()
            End If
        End If

        SetupPrintFormatting()
    End Sub

    ''' <summary>
    ''' Panels are laid out again on every resize with the same arguments as at load; an exception
    ''' from that layout is dropped, so resizing carries on.
    ''' </summary>
    Private Sub Form_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Try
            Call AFTPanelXpand.ExpandAllPanels(pnlTabs, False)
        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Column drags on the junction transient grid reorder OutputData.DisplayOrderJctTrans, with
    ''' NumJctTransParamsUsed as the parameter count. eventArgs.Col is the column's old index and
    ''' Position is its drop index.
    ''' </summary>
    Private Sub GRD_JunctionTransient_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_JunctionTransient.AfterDragColumn

        Dim intNewCol As Int32 = eventArgs.Col
        Dim intNewColPosition As Int32 = eventArgs.Position
        Dim localGrid As RENVEVIAGrid = eventSender

        Dim OutputCount As Int32 = OutputData.NumJctTransParamsUsed
        Dim LocalOutputOrder(OutputCount) As OutputDisplayStruct

        LocalOutputOrder = OutputData.DisplayOrderJctTrans

        ReorderOutputColumns(localGrid, intNewCol, intNewColPosition, OutputCount, LocalOutputOrder)

    End Sub

    Private Sub JunctionOutputGrid_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs)

        Dim intNewCol As Int32 = eventArgs.Col
        Dim intNewColPosition As Int32 = eventArgs.Position
        Dim localGrid As RENVEVIAGrid = eventSender

        Dim OutputCount As Int32
        Dim LocalOutputOrder() As OutputDisplayStruct

        ' Junction output grids are identified by their parent's Tag rather than their own. Any
        ' value of 0 or above selects the shared DisplayOrderJct array, while a negative value
        ' leaves without reordering.
        Select Case CInteger(localGrid.Parent.Tag, False)
            Case 0
                OutputCount = OutputData.NumJctParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderJct
            Case Is > 0
                OutputCount = OutputData.NumJctParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderJct
            Case Else
                Exit Sub
        End Select

        ReorderOutputColumns(localGrid, intNewCol, intNewColPosition, OutputCount, LocalOutputOrder)

        Dim vIndex As Int32

        ' All junction output grids share DisplayOrderJct, so after the array is reordered the
        ' same move is mirrored on each other tab's grid. A page's Tag of 0 or more gives its list
        ' index, and the source grid's page, whose Tag equals the source's parent Tag, is skipped
        ' because that grid already moved. Selection on each mirrored grid is reset to cell 0,0.
        For i As Int32 = 0 To FORMOutput.TAB_JunctionOutput.TabPages.Count - 1
            vIndex = CInteger(FORMOutput.TAB_JunctionOutput.TabPages(i).Tag, False)

            If vIndex >= 0 And vIndex <> CInteger(localGrid.Parent.Tag, False) Then
                FORMOutput.GRDLST_JunctionOutput(vIndex).ColPosition(intNewCol) = intNewColPosition
                FORMOutput.GRDLST_JunctionOutput(vIndex).Row = 0
                FORMOutput.GRDLST_JunctionOutput(vIndex).Col = 0
                FORMOutput.GRDLST_JunctionOutput(vIndex).ColSel = 0
            End If
        Next i

    End Sub

    ''' <summary>
    ''' When the pump summary grid shows the results diagnostic column (ShowResultsDiagCol = 1),
    ''' that column sits at grid column 1 and dragging it is cancelled; other summary grids allow
    ''' any drag.
    ''' </summary>
    Private Sub SummaryGrid_BeforeDragColumn(ByVal eventSender As System.Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs)
        Dim LocalGrid As RENVEVIAGrid = eventSender

        Select Case LocalGrid.Tag
            Case FORMOutput.GridTagSummary(1)
                If e.Col = 1 And OutputData.ShowResultsDiagCol = 1 Then
                    e.Cancel = True
                End If
        End Select
    End Sub

    Private Sub SummaryGrid_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs)

        Dim intNewCol As Int32 = eventArgs.Col
        Dim intNewColPosition As Int32 = eventArgs.Position
        Dim localGrid As RENVEVIAGrid = eventSender
        Dim OutputCount As Int32
        Dim LocalOutputOrder() As OutputDisplayStruct
        Dim ResultsDiagShown As Boolean = False

        ' The grid's Tag picks the parameter count and display-order array: GridTagSummary indexes
        ' 1, 3, 5 and 7 are the pump, valve, heat exchanger and tank summaries, and 2, 4, 6 and 8
        ' are their transient forms. A Tag matching none of these leaves without reordering.
        Select Case localGrid.Tag
            Case FORMOutput.GridTagSummary(1)
                OutputCount = OutputData.NumPumpSumParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderPumpSum
                If OutputData.ShowResultsDiagCol = 1 Then
                    ResultsDiagShown = True
                    ' A column dropped onto or before the diagnostic column is moved on to
                    ' position 2, so the diagnostic column stays at 1. For example, dropping pump
                    ' column 4 at position 1 shows it at 2 and reorders with NewCol = 2.
                    If intNewColPosition <= 1 Then
                        localGrid.ColPosition(intNewColPosition) = 2
                        intNewColPosition = 2
                    End If
                End If
            Case FORMOutput.GridTagSummary(3)
                OutputCount = OutputData.NumValveSumParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderValveSum
            Case FORMOutput.GridTagSummary(5)
                OutputCount = OutputData.NumHexSumParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderHexSum
            Case FORMOutput.GridTagSummary(7)
                OutputCount = OutputData.NumTankSumParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderTankSum
            Case FORMOutput.GridTagSummary(2)
                OutputCount = OutputData.NumPumpTransSumParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderPumpTrans
            Case FORMOutput.GridTagSummary(4)
                OutputCount = OutputData.NumValveTransSumParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderValveTrans
            Case FORMOutput.GridTagSummary(6)
                OutputCount = OutputData.NumHexTransSumParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderHexTrans
            Case FORMOutput.GridTagSummary(8)
                OutputCount = OutputData.NumTankTransSumParamsUsed
                ReDim LocalOutputOrder(OutputCount)
                LocalOutputOrder = OutputData.DisplayOrderTankTrans
            Case Else
                Exit Sub
        End Select

        ReorderOutputColumns(localGrid, intNewCol, intNewColPosition, OutputCount, LocalOutputOrder, ResultsDiagShown)


    End Sub

    ''' <summary>
    ''' Moves the display-order entry for the dragged grid column OldCol to NewCol by shifting each
    ''' entry in between one slot toward OldCol, then sets the moved entry's GridColumn to NewCol.
    ''' Entries with GridColumn above 0 also have GridColumn moved by one, opposite to the drag
    ''' direction. When the diagnostic column is shown, grid columns are one higher than the array's
    ''' columns, hence DiagColOffset. Grid selection is reset afterwards, but when OldCol equals
    ''' NewCol the method returns before that.
    ''' </summary>
    Private Sub ReorderOutputColumns(ByRef LocalGrid As RENVEVIAGrid, ByRef OldCol As Int32, ByVal NewCol As Int32, ByVal LocalNumParams As Int32, ByRef LocalDisplayOrderStruct() As OutputDisplayStruct, Optional ByVal IsResultsDiagShown As Boolean = False)

        Dim Col As Int32
        Dim NewVisibleColNumber As Int32
        Dim i As Int32
        Dim j As Int32
        Dim DiagColOffset As Int32
        Dim ColIncDec As Int32
        Dim TempItem As OutputDisplayStruct = New OutputDisplayStruct

        Try

            ' ColIncDec is -1 when the column moves left and +1 when it moves right; it is the
            ' step through both the array slots and the grid columns.
            If OldCol = NewCol Then
                Exit Sub
            ElseIf OldCol > NewCol Then
                ColIncDec = -1
            Else
                ColIncDec = 1
            End If

            If IsResultsDiagShown Then
                DiagColOffset = 1
            Else
                DiagColOffset = 0
            End If

            ' GetDisplayIndexFromColumn maps the grid column, less the diagnostic offset, to its
            ' slot in the display-order array; the entry there is held in TempItem while the slots
            ' in between are shifted over it.
            j = OUTPUT.GetDisplayIndexFromColumn(LocalNumParams, LocalDisplayOrderStruct, OldCol - DiagColOffset)

            TempItem = LocalDisplayOrderStruct(j)

            NewVisibleColNumber = 0

            i = j
            Col = OldCol
            j = j + DiagColOffset

            ' Worked case with no diagnostic column, moving column 2 to 4, where slots 2, 3 and 4
            ' are visible at columns 2, 3 and 4: slot 2 takes slot 3's entry, now column 2; slot 3
            ' takes slot 4's entry, now column 3; Col then reaches 4, so the saved entry goes into
            ' slot 4 as column 4.
            Do
                'swap
                LocalDisplayOrderStruct(i) = LocalDisplayOrderStruct(i + ColIncDec)
                If LocalDisplayOrderStruct(i).GridColumn > 0 Then
                    NewVisibleColNumber = NewVisibleColNumber - ColIncDec
                    LocalDisplayOrderStruct(i).GridColumn = LocalDisplayOrderStruct(i).GridColumn - ColIncDec
                End If
                i = i + ColIncDec
                Col = Col + ColIncDec
            Loop Until Col = NewCol Or Col = DiagColOffset Or Col = LocalGrid.Cols - 1 + DiagColOffset Or i + ColIncDec = 0 Or i + ColIncDec = LocalGrid.Cols - DiagColOffset

            LocalDisplayOrderStruct(i) = TempItem
            LocalDisplayOrderStruct(i).GridColumn = NewCol

        Catch ex As System.Exception
        End Try

        'Clear selection
        LocalGrid.Row = 0
        LocalGrid.Col = 0
        LocalGrid.ColSel = 0

    End Sub

    ''' <summary>
    ''' Double-click acts on the cell under the mouse when it was pressed. The top-left corner
    ''' toggles collapsing of the whole grid and reselects 0,0, a row header opens that junction's
    ''' spec form for review, a column header opens the unit change dialog for that output
    ''' parameter, and data cells do nothing.
    ''' </summary>
    Private Sub GRD_JunctionTransient_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_JunctionTransient.DoubleClick
        With GRD_JunctionTransient
            If .MouseDownRow > 0 And .MouseDownCol > 0 Then
                'Nothing here
            ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then
                'Collapse or Expand the grid
                If .GridCollapsed Then
                    ExpandEntireGrid(GRD_JunctionTransient)
                    .GridCollapsed = False
                Else
                    CollapseEntireGrid(GRD_JunctionTransient)
                    .GridCollapsed = True
                End If
                .Select(0, 0)
            ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
                Dim vRow As Int32 = .MouseDownRow
                Dim vCol As Int32 = .MouseDownCol
                ' RowData holds the junction index, whose sign Abs drops. A zero opens nothing;
                ' otherwise the workspace's current junction is set and its current pipe cleared
                ' before the spec form opens.
                Dim vJctIndex As Int32 = System.Math.Abs(GRD_JunctionTransient.RowData(vRow))
                If vJctIndex > 0 Then
                    With FORMWorkspace
                        .WorkspaceJctIndex = vJctIndex
                        .WorkspacePipeIndex = 0
                    End With
                    ShowJctSpecForm(1, True, specwinUsageEnum.specwinUsageDataReview, vJctIndex)
                End If
            ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
                Dim vRow As Int32 = .MouseDownRow
                Dim vCol As Int32 = .MouseDownCol
                Dim vJctIndex As Int32 = System.Math.Abs(GRD_JunctionTransient.RowData(vRow))
                If vJctIndex > 0 Then
                    With FORMWorkspace
                        .WorkspaceJctIndex = vJctIndex
                        .WorkspacePipeIndex = 0
                    End With
                    ShowJctSpecForm(1, True, specwinUsageEnum.specwinUsageDataReview, vJctIndex)
                End If
            ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then    'column header
                Dim vRow As Int32 = .MouseDownRow
                Dim vCol As Int32 = .MouseDownCol
                ' GetOutputParameterIndex gives -1 for a column without an output parameter, and
                ' then no dialog opens. The dialog gets the parameter index, the display-order
                ' slot for the same column and the junction tab currently selected.
                Dim vOutputIndex As Int32 = FORMOutput.GetOutputParameterIndex(objtypesEnum.objtypeJctTransient, vCol)
                If vOutputIndex <> -1 Then
                    Dim crgForm As New UnitChangeForm
                    With crgForm
                        .ObjType = 32
                        .UsesUnits = JctTransOutputParams(vOutputIndex).UsesUnits
                        .OutputParameter = vOutputIndex
                        .DisplayOrderIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumJctTransParamsUsed, OutputData.DisplayOrderJctTrans, vCol)
                        .LocalTabIndex = FORMOutput.TAB_JunctionOutput.SelectedIndex
                        .ChangeColumn = vCol
                    End With
                    'Clear selection
                    GRD_JunctionTransient.Row = 0
                    crgForm.ShowDialog(Me)
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here once the dialog returns.
                    crgForm.Dispose()
                End If
            End If
        End With
    End Sub

    Private Sub GRD_JunctionTransient_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionTransient.MouseUp
        ' The mouse Y of each release is stored in JctTopShow; a right-button release over a row
        ' header also hides the shared tooltip.
        JctTopShow = eventArgs.Y

        With GRD_JunctionTransient
            If .MouseDownCol = 0 And .MouseDownRow > 0 Then
                If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then globalToolTip.Hide()
            End If
        End With
    End Sub

    Private Sub GRD_PipeHeatTransfer_BeforeDragColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeHeatTransfer.BeforeDragColumn
        ' As with the pump summary grid, the pipe heat transfer grid keeps the diagnostic column
        ' fixed at column 1 when ShowResultsDiagCol is 1.
        If e.Col = 1 And OutputData.ShowResultsDiagCol = 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_PipeHeatTransfer_AfterDragColumn(ByVal eventSender As System.Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeHeatTransfer.AfterDragColumn

        Dim intNewCol As Int32 = e.Col
        Dim intNewColPosition As Int32 = e.Position
        Dim localGrid As RENVEVIAGrid = eventSender
        Dim OutputCount As Int32
        Dim LocalOutputOrder() As OutputDisplayStruct
        Dim ResultsDiagShown As Boolean = False

        ' Heat transfer drags reorder DisplayOrderPipeHT, with the diagnostic offset applied when
        ' that column is shown; a drop at position 1 or before is moved on to position 2, as for
        ' pump summaries.
        OutputCount = OutputData.NumPipeHTParamsUsed
        ReDim LocalOutputOrder(OutputCount)
        LocalOutputOrder = OutputData.DisplayOrderPipeHT
        If OutputData.ShowResultsDiagCol = 1 Then
            ResultsDiagShown = True
            If intNewColPosition <= 1 Then
                localGrid.ColPosition(intNewColPosition) = 2
                intNewColPosition = 2
            End If
        End If

        ReorderOutputColumns(localGrid, intNewCol, intNewColPosition, OutputCount, LocalOutputOrder, ResultsDiagShown)

    End Sub

    Private Sub GRD_PipeHeatTransfer_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeHeatTransfer.BeforeEdit
        ' Only data cells in the diagnostic column, when it is shown, can enter edit mode, and
        ' ComboList "..." gives such a cell an ellipsis button that raises CellButtonClick. Every
        ' other edit is cancelled with ComboList cleared, so no other cell keeps the button.
        If e.Col = 1 And e.Row > 0 And OutputData.ShowResultsDiagCol = 1 Then
            With GRD_PipeHeatTransfer
                .ComboList = "..."
            End With
        Else
            With GRD_PipeHeatTransfer
                .ComboList = ""
                e.Cancel = True
            End With

        End If
    End Sub

    Private Sub GRD_PipeHeatTransfer_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeHeatTransfer.CellButtonClick
        With GRD_PipeHeatTransfer
            ' The button's row and column are copied into MouseDownRow and MouseDownCol before the
            ' double-click handler is called, so that handler runs with the clicked cell as the
            ' pressed one; only column 1 calls it.
            .MouseDownRow = e.Row
            .MouseDownCol = e.Col

            If e.Col = 1 Then
                GRD_PipeHeatTransfer_DoubleClick(sender, New System.EventArgs)
            End If
        End With
    End Sub

End Class
