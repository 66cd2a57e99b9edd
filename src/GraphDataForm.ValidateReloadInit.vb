' Validates and prepares the graph-specification form. ValidateMe checks only the tab page that is
' currently selected in tab_Specs, puts an ErrorProvider icon on each control that fails, and
' returns False if any check fails. ErrorProvider1SetError is the helper it uses to place those
' icons. ReLoad resets the per-load UI and replays any saved parameter string. Init calls ReLoad
' first, then hides the spec tabs, rewires page handlers, applies icons and styles, and replaces
' DataGraphSet with a new CGraphSet that ValidateMe's final check reads.
Option Compare Text

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Internal Variables"

#End Region

#Region "Graph Data Form Code"

    ''' <summary>
    ''' Select Case True runs only the first Case whose test is True, so only the selected page's
    ''' checks run. Within a page every check runs even after one fails, so every bad control is
    ''' flagged in a single pass rather than one at a time.
    ''' </summary>
    Public Function ValidateMe() As Boolean

        ' While LoadingParams is set, this returns True at once and clears no existing icons, so
        ' controls changed during a load are never flagged.
        If LoadingParams Then Return True

        ' Paired with ResumeLayout at the end so that setting many error icons does not relayout
        ' the tabs after each one.
        tab_Specs.SuspendLayout()

        ' Clear removes icons left from an earlier pass, including icons on other pages, before
        ' this page's checks add new ones.
        ErrorProvider1.Clear()
        ErrorProvider1.SetIconAlignment(pnl_Apply, Windows.Forms.ErrorIconAlignment.TopRight)
        ErrorProvider1.SetIconPadding(pnl_Apply, 8)

        Dim HasError As Boolean = False
        ' Holds the result of tvw_ProfileParameters.ValidateMe so the animation check further down
        ' in the Profile case can reuse it.
        Dim ProfileParamsValid As Boolean = False

        Select Case True

            'gradeline
            Case tab_Specs.SelectedTabPage Is tab_Gradeline

                'pipes
                If cmb_GradelinePathType.SelectedIndex = 0 Then
                    ' Path type index 0 selects from the checked pipe list; any other index
                    ' selects from the grid, where a checked cell in column 0 marks a selection.
                    If chklst_GradelinePipes.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_GradelinePipes, "Pipe selection required")
                        HasError = True
                    End If
                Else
                    Dim foundselection As Boolean = False
                    ' The scan starts at row 0, so row 0 is examined here.
                    For i As Integer = 0 To GRD_GradelinePipes.Rows - 1
                        If GRD_GradelinePipes.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            foundselection = True
                        End If
                    Next
                    If Not foundselection Then
                        ErrorProvider1SetError(GRD_GradelinePipes, "Group selection required")
                        HasError = True
                    End If
                End If

                ' Transient analyses need at least one output kind. With None animation, Max
                ' unchecked and Min checked, the test is False and the page passes; only None with
                ' both boxes unchecked fails.
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH _
                    Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    If OPT_GradelineAnimateNone.Checked AndAlso Not chk_GradelineMax.Checked AndAlso Not chk_GradelineMin.Checked Then
                        HasError = True
                        ErrorProvider1SetError(OPT_GradelineAnimateNone, "Max, Min or Animation selection required.")
                        ErrorProvider1SetError(chk_GradelineMax, "Max, Min or Animation selection required.")
                    End If
                End If

                'parameters
                If chklst_GradelineParameters.CheckedItems.Count = 0 Then
                    ErrorProvider1SetError(chklst_GradelineParameters, "Parameter required")
                    HasError = True
                End If

            Case tab_Specs.SelectedTabPage Is tab_Profile

                ' The flag is set before tvw_ProfileParameters.ValidateMe runs so that call sees
                ' it. It is True only when no animation is chosen and the analysis is XTS;
                ' otherwise it is False.
                If opt_ProfileAnimateNone.Checked And (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then tvw_ProfileParameters.AFTNeedsChecks = True Else tvw_ProfileParameters.AFTNeedsChecks = False

                If tvw_ProfileParameters.ValidateMe Then
                    'good
                    ProfileParamsValid = True
                Else
                    'bad
                    HasError = True
                End If

                'pipes
                If cmb_ProfilePathType.SelectedIndex = 0 Then
                    If chklst_ProfilePipes.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_ProfilePipes, "Pipe selection required")
                        HasError = True
                    End If
                Else
                    Dim foundselection As Boolean = False
                    ' The scan starts at row 1, so row 0 of GRD_ProfilePipes is not examined.
                    For i As Integer = 1 To GRD_ProfilePipes.Rows - 1
                        If GRD_ProfilePipes.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            foundselection = True
                        End If
                    Next
                    If Not foundselection Then
                        ErrorProvider1SetError(GRD_ProfilePipes, "Group Selection required")
                        HasError = True
                    End If
                End If


                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH _
                    Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    ' Reuses ProfileParamsValid from above: with None animation and a failed
                    ' parameter tree, both the option and the Max/Min label are flagged.
                    If opt_ProfileAnimateNone.Checked And Not ProfileParamsValid Then
                        HasError = True
                        ErrorProvider1SetError(opt_ProfileAnimateNone, "Animation selection required when Max/Min/Steady-State not selected.")
                        ErrorProvider1SetError(lbl_ProfileMaxMin, "Animation selection required when Max/Min/Steady-State not selected.")
                    End If
                End If

                'solutions
            Case tab_Specs.SelectedTabPage Is tab_Solutions
                'validity of selected components

                If cmb_SolutionsComponentsFilter.SelectedIndex = 0 Then
                    ' pipes
                    lbl_SolutionsComponents.Text = "Pipes:"
                    ' The label text is rewritten on every validation so it follows the filter:
                    ' index 0 shows "Pipes:" and any other index shows "Junctions:".
                    If chklst_SolutionsComponents.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_SolutionsComponents, "Pipe Selection required")
                        HasError = True
                    End If
                Else
                    ' junctions
                    lbl_SolutionsComponents.Text = "Junctions:"
                    If chklst_SolutionsComponents.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_SolutionsComponents, "Junction selection required")
                        HasError = True
                    End If
                End If

                'parameters

                If chklst_SolutionsParameters.CheckedItems.Count = 0 Then
                    ErrorProvider1SetError(chklst_SolutionsParameters, "Parameter required")
                    HasError = True
                End If

            Case tab_Specs.SelectedTabPage Is tab_PvS


                ' Curve type indexes 1 and 2 use the multi-pump checked list. Index 0 and indexes
                ' 3 and up use the selection in the single-pump list.
                If cmb_PvSCurveType.SelectedIndex > 0 And cmb_PvSCurveType.SelectedIndex < 3 Then
                    ''set checked items in multi pump treeview
                    If chklst_PvSMultiplePumps.CheckedItems.Count = 0 Then
                        ' When the list has nothing checked, pumps checked in the tree are copied
                        ' into it by Tag, so a selection made only in the tree still meets the
                        ' requirement below.
                        For Each pmp As GraphMultiPump In tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Checked, False)
                            chklst_PvSMultiplePumps.AFTListSetCheckedItem(pmp.Tag)
                        Next
                    End If
                    If chklst_PvSMultiplePumps.CheckedItems.Count = 0 Then
                        'error
                        ErrorProvider1SetError(chklst_PvSMultiplePumps, "Pump selection required")
                        HasError = True
                    End If


                Else
                    If lst_PvSSinglePumps.SelectedItems.Count = 0 Then
                        ErrorProvider1SetError(lst_PvSSinglePumps, "Pump selection required")
                        HasError = True
                    End If
                End If

                ' The multi-pump tree is validated whatever the curve type, so it can fail the
                ' page even when the single-pump list is in use.
                If tvw_PVSMultiPump.ValidateMe Then
                    'good
                Else
                    'bad
                    HasError = True
                End If

                If HasError Then
                    'bad
                Else
                    'good

                End If

                ' Accepted point counts run from 2 to 9999. IsNumeric admits decimals and they are
                ' rounded half to even, so "1.5" becomes 2 and passes, while "9999.5" becomes
                ' 10000 and fails.
                If IsNumeric(cmb_PvSDataPoints.Text) Then
                    If Math.Round(CDbl(cmb_PvSDataPoints.Text)) < 10000 And Math.Round(CDbl(cmb_PvSDataPoints.Text)) >= 2 Then
                        'OK
                    Else
                        ErrorProvider1SetError(cmb_PvSDataPoints, "Invalid Value")
                        HasError = True
                    End If
                Else
                    ErrorProvider1SetError(cmb_PvSDataPoints, "Numeric Value Required")
                    HasError = True

                End If

                ' Called on every PvS validation, whether or not errors were found.
                ShowOrHidePVSControls()


            Case tab_Specs.SelectedTabPage Is tab_SystemCurve

                ' SelectedIndex -1 means no junction is chosen.
                If cmb_SystemJunctions.SelectedIndex = -1 Then
                    ErrorProvider1SetError(cmb_SystemJunctions, "Junction selection required")
                    HasError = True
                End If
                If IsNumeric(txt_SystemFlowStart.Text) Then
                    'ok
                Else
                    ErrorProvider1SetError(txt_SystemFlowStart, "Numeric Value required")
                    HasError = True
                End If
                If IsNumeric(txt_SystemFlowEnd.Text) Then
                    'ok
                Else
                    ErrorProvider1SetError(txt_SystemFlowEnd, "Numeric Value required")
                    HasError = True
                End If
                ' The order check runs only when both boxes are numeric. Start 100 with end 50
                ' fails, and equal values fail too, because end must be strictly greater.
                If HasError Then
                    'bad
                Else
                    'good
                    If Val(txt_SystemFlowEnd.Text) <= Val(txt_SystemFlowStart.Text) Then
                        ErrorProvider1SetError(txt_SystemFlowEnd, "Value must be greater than Start Flow")
                        HasError = True
                    End If
                End If
            Case tab_Specs.SelectedTabPage Is tab_SlurrySystem

                ' HasError can only be set inside this case, so the comparison below runs exactly
                ' when both slurry boxes passed IsNumeric.
                If IsNumeric(txt_SlurryEnd.Text) Then
                    'ok
                Else
                    ErrorProvider1SetError(txt_SlurryEnd, "Numeric Value required")
                    HasError = True
                End If
                If IsNumeric(txt_SlurryStart.Text) Then
                    'ok
                Else
                    ErrorProvider1SetError(txt_SlurryStart, "Numeric Value required")
                    HasError = True
                End If
                If HasError Then
                    'bad
                Else
                    'good
                    If CDbl(txt_SlurryEnd.Text) <= CDbl(txt_SlurryStart.Text) Then
                        ErrorProvider1SetError(txt_SlurryEnd, "Value must be greater than start value")
                        HasError = True
                    End If
                End If
                ' The data-point count follows the same 2 to 9999 rounded rule as the PvS count.
                ' It is checked even when the start/end pair failed.
                If IsNumeric(cmb_SlurryDataPoints.Text) Then
                    If Math.Round(CDbl(cmb_SlurryDataPoints.Text)) < 10000 And Math.Round(CDbl(cmb_SlurryDataPoints.Text)) >= 2 Then
                        'OK
                    Else
                        ErrorProvider1SetError(cmb_SlurryDataPoints, "Invalid Value")
                        HasError = True
                    End If
                Else
                    ErrorProvider1SetError(cmb_SlurryDataPoints, "Numeric Value Required")
                    HasError = True

                End If

            Case tab_Specs.SelectedTabPage Is tab_XTS

                ' Choosing all times skips both time boxes and the order check.
                If opt_XTSTimeRange_AllTimes.Checked Then
                    ''good
                Else
                    If IsNumeric(txt_XTSTimeRangeStart.Text) Then
                        'ok
                    Else
                        ErrorProvider1SetError(txt_XTSTimeRangeStart, "Numeric Value required")
                        HasError = True
                    End If
                    If IsNumeric(txt_XTSTimeRangeStop.Text) Then
                        'ok
                    Else
                        ErrorProvider1SetError(txt_XTSTimeRangeStop, "Numeric Value required")
                        HasError = True
                    End If
                    ' Nothing earlier in this case sets HasError, so here it reflects only the two
                    ' time boxes.
                    If HasError Then
                        ' bad
                    Else
                        'good
                        If CDbl(txt_XTSTimeRangeStop.Text) <= CDbl(txt_XTSTimeRangeStart.Text) Then
                            ErrorProvider1SetError(txt_XTSTimeRangeStop, "Value must be greater than start value")
                            HasError = True
                        End If
                    End If
                End If

                ' The empty Then branch means only an empty selection sets an error.
                If chklst_XTSObjects.CheckedItems.Count > 0 Then
                Else
                    ErrorProvider1SetError(chklst_XTSObjects, "Selection required")
                    HasError = True
                End If
            Case tab_Specs.SelectedTabPage Is tab_TransientJct
                ' A failure of the parameter tree also sets HasError, which then skips the
                ' start/stop order check below even when both times are numeric.
                If tvw_TransientJunctionParameters.ValidateMe Then
                    'good
                Else
                    'bad
                    HasError = True
                End If
                If opt_TransientJunctionsTimeAllTimes.Checked Then
                    'good
                Else
                    If IsNumeric(txt_TransientJunctionsStartTime.Text) Then
                        'ok
                    Else
                        ErrorProvider1SetError(txt_TransientJunctionsStartTime, "Numeric Value required")
                        HasError = True
                    End If
                    If IsNumeric(txt_TransientJunctionsStoptime.Text) Then
                        'ok
                    Else
                        ErrorProvider1SetError(txt_TransientJunctionsStoptime, "Numeric Value required")
                        HasError = True
                    End If
                    If HasError Then
                        ' bad
                    Else
                        'good
                        If CDbl(txt_TransientJunctionsStoptime.Text) <= CDbl(txt_TransientJunctionsStartTime.Text) Then
                            ErrorProvider1SetError(txt_TransientJunctionsStoptime, "Value must be greater than start value")
                            HasError = True
                        End If
                    End If
                End If
                ' This counts all items in the list, not checked ones, and the icon goes on the
                ' button panel rather than on the list.
                If lst_TransientJunctions.Items.Count > 0 Then
                    ' good
                Else
                    ErrorProvider1SetError(pnl_TransientJunctionsBtns, "Selection required")
                    HasError = True
                End If
            Case tab_Specs.SelectedTabPage Is tab_TransientPipe
                ' As on the junction page, a failed parameter tree suppresses the stop-after-start
                ' comparison further down.
                If tvw_TransientPipeParameters.ValidateMe Then
                    'good
                Else
                    'bad
                    HasError = True
                End If
                If opt_TransientPipeStartStoptimeAllTimes.Checked Then
                    ''good
                Else
                    If IsNumeric(txt_TransientPipeStartTime.Text) Then
                        'ok
                    Else
                        ErrorProvider1SetError(txt_TransientPipeStartTime, "Numeric Value required")
                        HasError = True
                    End If
                    If IsNumeric(txt_TransientPipeStoptime.Text) Then
                        'ok
                    Else
                        ErrorProvider1SetError(txt_TransientPipeStoptime, "Numeric Value required")
                        HasError = True
                    End If
                    If HasError Then
                        ' bad
                    Else
                        'good
                        If CDbl(txt_TransientPipeStoptime.Text) <= CDbl(txt_TransientPipeStartTime.Text) Then
                            ErrorProvider1SetError(txt_TransientPipeStoptime, "Value must be greater than start value")
                            HasError = True
                        End If
                    End If
                End If

                ' As with junctions, any item in the section list counts, and the error is shown
                ' on the selection button panel.
                If lst_TransientPipeSections.Items.Count > 0 Then
                    ' good
                Else
                    ErrorProvider1SetError(pnl_TransientPipeSelectBtns, "Selection required")
                    HasError = True
                End If

            Case tab_Specs.SelectedTabPage Is tab_PFA
                ' Any item in the selected-stations list satisfies the check, and the icon is
                ' placed on the list's panel.
                If lst_PFAPipeStationSelected.Items.Count > 0 Then
                Else
                    ErrorProvider1SetError(pnl_PFAPipeStationSelectedList, "Selection required")
                    HasError = True
                End If


            Case tab_Specs.SelectedTabPage Is tab_Forces

                ' The empty Then branch means only an empty checked list sets an error.
                If chklst_Forces.CheckedItems.Count > 0 Then
                Else
                    ErrorProvider1SetError(chklst_Forces, "Selection required")
                    HasError = True
                End If

        End Select

        ' Invalidate after ResumeLayout repaints the tab so the new icons appear right away.
        tab_Specs.ResumeLayout()
        tab_Specs.Invalidate()

        If HasError Then
            ValidateMe = False
        Else
            ' This runs only when every page check passed. If the graph set is the transient XTS
            ' data type while tab_XTS is hidden, validation fails with no icon shown. When
            ' DataGraphSet is Nothing, HasError stays False.
            If DataGraphSet IsNot Nothing Then
                If DataGraphSet.GraphType = formusageEnum.formusageTransientXTSData And tab_XTS.PageVisible = False Then HasError = True Else HasError = False
            End If
        End If

        If HasError Then
            ValidateMe = False
        Else
            ValidateMe = True
        End If

    End Function

    ''' <summary>
    ''' The padding of -32 draws the icon inside the control's top-right corner instead of beside
    ''' it, which replaces the 8 px padding used for pnl_Apply.
    ''' </summary>
    Sub ErrorProvider1SetError(ByVal ctrl As Control, ByVal errmsg As String)
        ErrorProvider1.SetIconPadding(ctrl, -32)
        ErrorProvider1.SetIconAlignment(ctrl, Windows.Forms.ErrorIconAlignment.TopRight)
        ErrorProvider1.SetError(ctrl, errmsg)

    End Sub

    ''' <summary>
    ''' ReLoad resets the visible state and replays any saved parameters; Init calls it before its
    ''' own setup.
    ''' </summary>
    Public Sub ReLoad()

        lbl_Error.Text = ""

        ' Any limit below 10000, including 0, is replaced: 5000 becomes 500000, while 20000 is
        ' kept.
        If GraphMaxTotalPoints < 10000 Then GraphMaxTotalPoints = 500000

        'profiles
        chklst_ProfilePipes.DrawMode = DrawMode.OwnerDrawVariable


        opt_DisplayPairs_ShowApplied.Image = My.Resources.aft16_showSelected
        opt_DisplayPairs_ShowAll.Image = My.Resources.aft16_showAll

        btn_Apply.Image = My.Resources.aft16_Check_Blue

        lbl_ProfileParameter.AFTCollapseButton.Visible = False
        lbl_ProfileParameter.SuppressButtonClick = True

        ' Click handlers are wired only when the form is not shown modally.
        If Me.Modal Then
        Else
            InitializeClickHandlers()
        End If

        ' Under Option Compare Text this is a text comparison; parameters are loaded only when
        ' there is saved text.
        If GraphParametersString = "" Then
            'no params
        Else
            GraphParamsLoad(GraphParametersString)
        End If

        ' scenarios
        pnl_ProfileScenario.Visible = False
        ' These panels are hidden after GraphParamsLoad, so they end up hidden whatever that call
        ' set.
        pnl_ProfileScenarios.Visible = False
        pnl_TransientJunctionsScenarios.Visible = False
        pnl_TransientJctScenario.Visible = False
        pnl_TransientPipeScenario.Visible = False
        pnl_TransientPipeScenarios.Visible = False
        pnl_ForcesScenario.Visible = False
        pnl_ForcesScenarios.Visible = False

    End Sub

    ''' <summary>
    ''' Init must call ReLoad first; the layout below then hides the spec tabs and shows the
    ''' directions label until a graph type is chosen.
    ''' </summary>
    Public Sub Init()

        Call ReLoad()

        Me.tab_Specs.Visible = False
        Me.pnlBottom.Visible = False
        Me.lbl_Directions.Visible = True
        Me.lbl_Directions.Dock = DockStyle.Fill

        ' Sets the same image ReLoad has already set, and gives the Generate menu item the same
        ' icon.
        btn_Apply.Image = My.Resources.aft16_Check_Blue
        mnuGenerate.Image = My.Resources.aft16_Check_Blue

        ''handle events

        RemoveHandler tab_PvS.VisibleChanged, AddressOf PageVisibleChanged
        ' Removing each handler before adding it keeps exactly one subscription if Init runs more
        ' than once, because RemoveHandler on an unattached handler does nothing. The page list
        ' here does not include tab_SlurrySystem.
        RemoveHandler tab_SystemCurve.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_TransientPipe.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_TransientJct.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_Profile.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_Gradeline.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_Solutions.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_XTS.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_Forces.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_PFA.VisibleChanged, AddressOf PageVisibleChanged


        AddHandler tab_PvS.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_SystemCurve.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_TransientPipe.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_TransientJct.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_Profile.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_Gradeline.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_Solutions.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_XTS.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_Forces.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_PFA.VisibleChanged, AddressOf PageVisibleChanged

        '' Set the graph page icons
        tab_PvS.Image = Graph.GraphIcons.Images(0 + GraphIconsloaded)
        ' Each page takes a fixed offset added to GraphIconsloaded: if that were 11, tab_Forces
        ' would use image 20. Junctions use offset 3 and pipes offset 2.
        tab_SystemCurve.Image = Graph.GraphIcons.Images(1 + GraphIconsloaded)
        tab_TransientJct.Image = Graph.GraphIcons.Images(3 + GraphIconsloaded)
        tab_TransientPipe.Image = Graph.GraphIcons.Images(2 + GraphIconsloaded)

        tab_Profile.Image = Graph.GraphIcons.Images(4 + GraphIconsloaded)
        tab_Gradeline.Image = Graph.GraphIcons.Images(5 + GraphIconsloaded)
        tab_Solutions.Image = Graph.GraphIcons.Images(6 + GraphIconsloaded)

        tab_XTS.Image = Graph.GraphIcons.Images(7 + GraphIconsloaded)
        tab_SlurrySystem.Image = Graph.GraphIcons.Images(8 + GraphIconsloaded)

        tab_Forces.Image = Graph.GraphIcons.Images(9 + GraphIconsloaded)
        tab_PFA.Image = Graph.GraphIcons.Images(10 + GraphIconsloaded)

        ' Shared font and form styling is applied to the whole form before the grid-specific
        ' styles below.
        CommonControls.SetFonts(Me)

        CommonControls.SetFormStyles(Me, 0)

        'control visual styles
        GRD_GradelinePipes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
        ' The Custom visual style is set first so the border and background colours that follow
        ' take effect on the grids.
        GRD_ProfilePipes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
        grd_SolutionsComponents.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
        GRD_ForcesGraphData.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom

        GRD_GradelinePipes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        GRD_ProfilePipes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        grd_SolutionsComponents.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        GRD_ForcesGraphData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle

        GRD_GradelinePipes.BackColorBkg = Color.White
        GRD_ProfilePipes.BackColorBkg = Color.White
        grd_SolutionsComponents.BackColorBkg = Color.White
        GRD_ForcesGraphData.BackColorBkg = Color.White
        Me.ForeColor = SystemColors.WindowText

        ' Reset to -1 before the new graph objects are created below.
        GraphTypeLastTime = -1

        ' A fresh CGraphSet replaces any previous one, and ValidateMe's final graph-type check
        ' reads this new object.
        DataGraphSet = New CGraphSet

        FORMGraph.GraphGrTransObj = New cGraphTransient

        ' Marked as not loaded, because the graph set and transient object were just replaced.
        Me.GraphDataLoaded = False

    End Sub


#End Region

End Class
