' Resets and refills the graph-specification controls after output changes, and reacts to
' parameter and pump selections by reloading matching unit lists and marking graph parts for
' rebuilding. ReInit is the entry point: it returns early when output exists, graph data is loaded
' and workspace groups are unchanged; otherwise it reloads units, lists, grids and scenario
' selections, then sets GraphDataLoaded. The selection handlers share the Dirty* flags and
' DirtySet, setting them when a choice changes, and most end by calling ValidateMe. Option Compare
' Text makes string comparisons, such as the output tab-name test in ReInit, ignore case.
Option Compare Text
Imports AFTComboBoxNamespace
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports ArrowReports
Imports AFTCheckedListBoxNamespace
Imports DevExpress.XtraTab
Imports C1.Win.C1FlexGrid
Partial Friend Class GraphDataForm
    Inherits Form

    ''' <summary>
    ''' Pass UnloadGraphData = True to force a full reload even when nothing else has changed.
    ''' </summary>
    Public Sub ReInit(Optional UnloadGraphData As Boolean = False)

        ' The scenario panels are hidden on every call, including the early return just below.
        pnl_ProfileScenario.Visible = False
        pnl_ProfileScenarios.Visible = False
        pnl_TransientJunctionsScenarios.Visible = False
        pnl_TransientJctScenario.Visible = False
        pnl_TransientPipeScenario.Visible = False
        pnl_TransientPipeScenarios.Visible = False
        pnl_ForcesScenario.Visible = False
        pnl_ForcesScenarios.Visible = False

        ' Skips the rebuild only when all three hold: output exists, graph data is already loaded,
        ' and the workspace groups are unchanged.
        If OutputData.IsThereOutput <> 0 AndAlso GraphDataLoaded AndAlso Not WkspGroups.Changed Then Return

        '***** Windows 7 fix
        If Not TopLevel Then Me.Visible = False

        Try


            ' Clearing the flag first makes the branches below treat the form as unloaded, so a
            ' full reload follows.
            If UnloadGraphData Then GraphDataLoaded = False
            ' If output exists but nothing is loaded, the spec tabs are shown and loading
            ' continues. If output exists and data is already loaded, neither branch runs and
            ' loading also continues, because only the group change got past the early return.
            If OutputData.IsThereOutput And Not GraphDataLoaded Then
                tab_Specs.Visible = True
                pnlBottom.Visible = True
                lbl_Directions.Visible = False
            ElseIf Not GraphDataLoaded Then
                ' With no output there is nothing to graph, so only the directions label fills the
                ' form. The Exit Sub below still runs the Finally, so the form is made visible
                ' again.
                tab_Specs.Visible = False
                pnlBottom.Visible = False
                lbl_Directions.Visible = True
                lbl_Directions.Dock = DockStyle.Fill
                GraphDataLoaded = False
                Exit Sub
            End If
            GRD_ForcesGraphData.Rows = 100
            btn_Apply.Image = My.Resources.aft16_Check_Blue
            For Each tab As XtraTabPage In tab_Specs.TabPages
                tab.PageVisible = True
            Next
            tvw_ProfileParameters.GraphDatMultiGraph_Load(Nothing, Nothing)
            tvw_TransientJunctionParameters.GraphDatMultiGraph_Load(Nothing, Nothing)

            tvw_TransientPipeParameters.GraphDatMultiGraph_Load(Nothing, Nothing)
            tvw_XTSParameters.GraphDatMultiGraph_Load(Nothing, Nothing)

            lst_TransientPipeSections.BindStart()
            lst_TransientPipeSections.BindEnd()
            lst_TransientJunctions.BindStart()
            lst_TransientJunctions.BindEnd()
            ' TransientDataExists is only ever set to True here, never reset. The name test
            ' ignores case because of Option Compare Text.
            For Each tab_Output As RENVEVIATabPage In FORMOutput.TAB_PipeOutput.TabPages
                If tab_Output.Name = "Transient_MaxMin_Table" Then
                    TransientDataExists = True
                    Exit For
                End If
            Next


            Dim I As Integer = 0
            Me.ForeColor = System.Drawing.SystemColors.WindowText
            ' Marking every graph part dirty makes the next graph build regenerate its titles,
            ' legend, colors and axis instead of reusing earlier ones.
            GraphTypeLastTime = -1
            DirtyGraphTitle = True
            DirtyLeftTitle = True
            DirtyBottomTitle = True
            DirtyLegend = True
            DirtyColors = True
            DirtyYAxis = True
            GraphSetColors = False
            PropertySavedFlag = False

            ' LoadFlag stays True while the controls are filled and is cleared near the end of the
            ' Try.
            LoadFlag = True

            ArrangeForm()

            AllStationsInOutput = True

            InitializeGraphTypes()
            Load_MassFlowRate_Units(cmb_SystemXUnits)
            LBL_SystemFlowUnits.Text = cmb_SystemXUnits.Text
            Load_PressureDifferential_Units(cmb_SystemYUnits)



            Load_MassFlowRate_Units(cmb_PvSXUnits)
            lbl_PvSFlowStartUnits.Text = cmb_PvSXUnits.Text
            Load_PressureDifferential_Units(cmb_PvSYUnits)

            ' When tab 0 is visible, graph type 0 is shown and the first single pump is
            ' preselected if any exist; otherwise graph type 4 is used.
            If tab_Specs.TabPages(0).PageVisible = True Then
                ShowGraphTypes(0)
                If lst_PvSSinglePumps.Items.Count > 0 Then lst_PvSSinglePumps.SelectedIndex = 0
            Else
                ShowGraphTypes(4)
            End If
            ' Only the XTS transient analysis loads transient types. Other analyses hide tab index
            ' 7. Both branches reset the two path-type combos to index 0.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                cmb_ProfilePathType.SelectedIndex = 0
                cmb_GradelinePathType.SelectedIndex = 0
                LoadTransientTypes()
            Else
                tab_Specs.TabPages(7).PageVisible = False
                cmb_ProfilePathType.SelectedIndex = 0
                cmb_GradelinePathType.SelectedIndex = 0
            End If


            ShowOrHidePVSControls()
            ' Setting Changed to True makes the test at 128 pass, so both grid setups run on every
            ' full reload. While Changed stays True, the early return at the top cannot fire
            ' either.
            WkspGroups.Changed = True
            SizeGridGeneric(GRD_ForcesGraphData, 10, 0, False, False)

            SizeGridGeneric(GRD_GradelinePipes, 10, 0, False, False)
            SizeGridGeneric(GRD_ProfilePipes, 10, 0, False, False)

            Load_ListBoxes()
            LoadPipeProfileParameters()
            LoadPipeProfileParametersIntoList()
            PIPEMod.LoadPipesIntoList(chklst_ProfilePipes, True, True, False)

            ' DirtySet is cleared after the lists are loaded, so filling the controls does not
            ' count as a user change.
            DirtySet = False

            If WkspGroups.Changed = True Then
                SetupProfileGrid() : SetupGradelineGrid(False)
            End If
            LastUsageWasAnimation = AnimationSelected()

            LoadFlag = False
            ResumeLayout()


            lbl_TransientPipeParameterY1.AFTCollapse = True
            lbl_TransientJunctionsParameterY1.AFTCollapse = True
            lbl_ProfileParameter.AFTCollapse = True
            lbl_XTSParameters.AFTCollapse = True

            ' Clear runs first so the four Add calls below never meet a key that already exists.
            ' Each graph usage then starts with an empty scenario list, matching the "Current
            ' Only" labels.
            ScenarioIDXsSelected.Clear()

            ScenarioIDXsSelected.Add(formusageEnum.formusageGraphProfile, New List(Of Integer))
            ScenarioIDXsSelected.Add(formusageEnum.formusageTransientWHForceData, New List(Of Integer))
            ScenarioIDXsSelected.Add(formusageEnum.formusageTransientWHJctData, New List(Of Integer))
            ScenarioIDXsSelected.Add(formusageEnum.formusageTransientWHPipeData, New List(Of Integer))

            lbl_ProfileScenario.Text = "Current Only"
            lbl_TransientJunctionsScenario.Text = "Current Only"
            lbl_TransientPipeScenarios.Text = "Current Only"
            lbl_ForcesScenario.Text = "Current Only"
            ' This is reached only when the whole Try body completes. An exception jumps to the
            ' empty Catch, and the code after the Try still runs.
            GraphDataLoaded = True
            ResizeMe()

        Catch ex As Exception
        Finally
            ' Undoes the hiding done before the Try. It runs even after the Exit Sub in the
            ' no-output branch.
            If Not TopLevel Then Me.Visible = True
        End Try

        '****** Graph Type Change *******

        lbl_ProfileAnimate.Visible = False
        ' This section runs only when the Try did not exit early. It resets the profile tab to its
        ' default layout: the parameter tree and X units are visible, and the Y panels and
        ' design-alert and steady-state options are hidden.
        lbl_ProfileXUnits.Visible = True
        lbl_ProfileParameterY2.Visible = False
        lbl_ProfileParameter.Visible = False

        pnl_ProfileParameterY1.Visible = False
        pnl_ProfileParameterY2.Visible = False
        cmb_ProfileXUnits.Visible = True

        lbl_ProfileDesignAlert.Visible = False
        chk_ProfileDesignAlerts.Visible = False
        lbl_ProfileSteadyState.Visible = False
        chk_ProfileSteadyState.Visible = False
        tvw_ProfileParameters.Visible = True

        ' Only the XTS analysis shows the profile animation panel and both animation time-unit
        ' selectors; the max/min selector stays hidden in both branches.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then

            lbl_ProfileAnimate.Visible = True
            pnl_ProfileAnimate.Visible = True
            lbl_ProfileMaxMin.Visible = False
            cmb_ProfileMaxMin.Visible = False
            lbl_ProfileAnimationTimeUnits.Visible = True
            cmb_ProfileAnimationTimeUnits.Visible = True
            lbl_GradelineAnimationTimeUnits.Visible = True
            cmb_GradelineAnimationTimeUnits.Visible = True

        Else
            lbl_ProfileAnimate.Visible = False
            pnl_ProfileAnimate.Visible = False
            lbl_ProfileMaxMin.Visible = False
            cmb_ProfileMaxMin.Visible = False
            lbl_ProfileAnimationTimeUnits.Visible = False
            cmb_ProfileAnimationTimeUnits.Visible = False
            lbl_GradelineAnimationTimeUnits.Visible = False
            cmb_GradelineAnimationTimeUnits.Visible = False

        End If

        tl_Profile.AFTHeightAdjust = 1
        ' Tab index 5 is hidden on every pass that reaches this point.
        tab_Specs.TabPages(5).PageVisible = False
        ' When a graph already exists, its saved properties are loaded back into the controls,
        ' overriding the defaults set above.
        If OutputData.IsThereOutput And FORMGraph.GraphExists Then GraphParamsLoad(FORMGraph.GraphGraphset.GetProperties)
        ValidateMe()

    End Sub


    ''' <summary>
    ''' When True, the solutions-parameter handler skips its consistency check and its units reload.
    ''' </summary>
    Friend Property LoadingTab As Boolean

    ''' <summary>
    ''' Fills the combo with 14 entries: 10 through 90 in steps of 10, then 100, 125, 150, 175 and
    ''' 200. It then selects "10". Each entry's value equals its number.
    ''' </summary>
    Private Sub LoadDataPointCombo(ByRef Combo1 As AFTComboBox)
        Dim I As Integer
        With Combo1
            .BindStart()
            .AFTList.Clear()
            For I = 10 To 90 Step 10
                .AFTListAdd(ToSTR(I), I)
            Next I
            For I = 100 To 200 Step 25
                .AFTListAdd(ToSTR(I), I)
            Next I
            .SelectedIndex = Find_ComboBox_ListIndex(Combo1, "10", False, False)
            .BindEnd()
        End With
    End Sub

    Private Sub chklst_PvSMultiplePumps_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chklst_PvSMultiplePumps.ItemCheck


    End Sub

    ''' <summary>
    ''' The selection logic below has no Handles clause, so a mouse release in the list is what runs
    ''' it.
    ''' </summary>
    Private Sub chklst_PvSMultiplePumps_MouseUp(sender As Object, e As MouseEventArgs) Handles chklst_PvSMultiplePumps.MouseUp
        chklst_PvSMultiplePumps_SelectedIndexChanged(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Works out which pump-curve display options are enabled from the curve type and the number of
    ''' checked pumps. A set suppressPvSMultiplePumpsCheck flag stops all of it.
    ''' </summary>
    Private Sub chklst_PvSMultiplePumps_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        If suppressPvSMultiplePumpsCheck Then Exit Sub
        ' For results -1 and 0 the automatic flow range is forced on; for 0 the panel's options
        ' are cleared first.
        Select Case GetOptionGD(pnl_PvSFlowRange)
            Case -1
                opt_PvSFlowRangeAutomatic.Checked = True
            Case 0
                ClearOptions(pnl_PvSFlowRange)
                opt_PvSFlowRangeAutomatic.Checked = True
        End Select
        With cmb_PvSCurveType

            Select Case .SelectedIndex
                Case 1 'Flows for one pump speed
                    ' With no pump curve, the generation method resets to index 0 and all three
                    ' curve options are disabled before leaving the Select.
                    If Not PumpCurveExists() Then
                        cmb_PvSGenerationMethod.SelectedIndex = 0
                        chk_PvSShowIndividualPumpCurvesEnabled(False)
                        chk_PvSShowCompositePumpCurvesEnabled(False)
                        chk_PvSShowCompositeEfficiencyCurveEnabled(False)
                        Exit Select
                    End If
                    If CheckPumpCurvesIdentical() Then chk_PvSShowIndividualPumpCurvesEnabled(True) Else chk_PvSShowIndividualPumpCurvesEnabled(False) : chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Unchecked
                    ' This line runs after the previous one and decides the final state. The
                    ' individual option is enabled and checked only with more than one checked
                    ' pump and an existing curve; otherwise it is disabled and unchecked.
                    If chklst_PvSMultiplePumps.CheckedItems.Count > 1 And PumpCurveExists() Then chk_PvSShowIndividualPumpCurvesEnabled(True) Else chk_PvSShowIndividualPumpCurvesEnabled(False) : chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Unchecked
                    ' For example, with 3 pumps checked and individual curves checked, composite
                    ' curves are enabled only if the curves are identical. With 2 pumps, composite
                    ' curves are disabled and unchecked.
                    If chklst_PvSMultiplePumps.CheckedItems.Count > 2 And chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked Then
                        If CheckPumpCurvesIdentical() Then chk_PvSShowCompositePumpCurvesEnabled(True)
                    Else
                        chk_PvSShowCompositePumpCurvesEnabled(False)
                        chk_PvSShowCompositePumpCurves.CheckState = CheckState.Unchecked
                    End If
                    chk_PvSShowCompositeEfficiencyCurveEnabled(EfficiencyCurveExists)
                    If chk_PvSShowCompositeEfficiencyCurve.Enabled = False Then chk_PvSShowCompositeEfficiencyCurve.CheckState = CheckState.Unchecked

                Case 2 'Speeds for Single Flow
                    ' The speeds-for-single-flow case uses the same pump-count rules but skips the
                    ' missing-curve reset and the first identical-curve test.
                    If chklst_PvSMultiplePumps.CheckedItems.Count > 1 And PumpCurveExists() Then chk_PvSShowIndividualPumpCurvesEnabled(True) Else chk_PvSShowIndividualPumpCurvesEnabled(False) : chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Unchecked
                    If chklst_PvSMultiplePumps.CheckedItems.Count > 2 And chk_PvSShowIndividualPumpCurves.CheckState = CheckState.Checked Then
                        If CheckPumpCurvesIdentical() Then chk_PvSShowCompositePumpCurvesEnabled(True)
                    Else
                        chk_PvSShowCompositePumpCurvesEnabled(False)
                        chk_PvSShowCompositePumpCurves.CheckState = CheckState.Unchecked
                    End If

                    chk_PvSShowCompositeEfficiencyCurveEnabled(EfficiencyCurveExists)
                    If chk_PvSShowCompositeEfficiencyCurve.Enabled = False Then chk_PvSShowCompositeEfficiencyCurve.CheckState = CheckState.Unchecked

                    chk_PvSShowCompositeEfficiencyCurveEnabled(EfficiencyCurveExists)
                    chk_PvSShowCompositeEfficiencyCurve.Enabled = EfficiencyCurveExists()
                    If chk_PvSShowCompositeEfficiencyCurve.Enabled = False Then chk_PvSShowCompositeEfficiencyCurve.CheckState = CheckState.Unchecked

            End Select
        End With
        DirtySet = True
        ' Reruns the automatic flow-range handler so the range reflects the new pump set before
        ' validation.
        opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs)
        ValidateMe()
    End Sub
    ''' <summary>
    ''' Enabling also checks the box, and disabling unchecks it. The two helpers below only change
    ''' Enabled, so their callers uncheck the boxes themselves.
    ''' </summary>
    Sub chk_PvSShowIndividualPumpCurvesEnabled(enable As Boolean)
        chk_PvSShowIndividualPumpCurves.Enabled = enable : chk_PvSShowIndividualPumpCurves.Checked = enable
    End Sub
    Sub chk_PvSShowCompositePumpCurvesEnabled(enable As Boolean)

        chk_PvSShowCompositePumpCurves.Enabled = enable
    End Sub
    Sub chk_PvSShowCompositeEfficiencyCurveEnabled(enable As Boolean)
        chk_PvSShowCompositeEfficiencyCurve.Enabled = enable
    End Sub
    Private Sub LST_ParametersGradeline_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chklst_GradelineParameters.SelectedIndexChanged
        ' A gradeline parameter change marks the titles, legend and Y axis for rebuilding.
        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True
        DirtySet = True
    End Sub

    ''' <summary>
    ''' Shared by the Y1 and Y2 profile parameter combos; the sender decides which units combo is
    ''' reloaded.
    ''' </summary>
    Private Sub cmb_ProfileParameters_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_ProfileParameters.SelectedIndexChanged, cmb_ProfileParametersY2.SelectedIndexChanged
        Dim I As Integer
        Dim Found As Boolean
        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True

        Dim ParamCombo As AFTComboBox
        Dim UnitsCombo As AFTComboBox
        If eventSender Is cmb_ProfileParameters Then
            ParamCombo = cmb_ProfileParameters
            UnitsCombo = cmb_ProfileYUnits
        Else
            ParamCombo = cmb_ProfileParametersY2
            UnitsCombo = cmb_ProfileY2Units
        End If

        ' An empty parameter list leaves nothing to give units for, so the units list is cleared.
        If ParamCombo.Items.Count = 0 Then UnitsCombo.AFTList.Clear() : Exit Sub

        Dim UserSelect As Boolean
        UserSelect = False
        Dim Units As String
        Dim Type As Integer
        Dim OldUnits As String = UnitsCombo.Text
        With ParamCombo
            If .SelectedIndex >= 0 Then
                I = ParamCombo.SelectedItem.Value
            Else
                Exit Sub
            End If
            ' An item value of -1 carries no parameter, so the units combo is emptied and
            ' deselected.
            If I = -1 Then
                UnitsCombo.SelectedIndex = -1
                UnitsCombo.AFTList.Clear()
                Exit Sub
            End If

            Type = COMPDATA.PipeOutputParams(PipeProfileParameters(I).InletPipeOutputType).UnitType
            ' A negative unit type clears the units combo and passes "None" as the preferred unit
            ' to the loaders below.
            If Type >= 0 Then Units = ParameterData.PreferredUnits(Type) Else UnitsCombo.SelectedIndex = -1 : UnitsCombo.AFTList.Clear() : Units = "None"
            ' Water-hammer transient analysis loads the transient units list for the parameter
            ' index; other analyses load pipe units for the parameter's inlet output type.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                LoadPipeTransientGraphComboBox(UnitsCombo, I, Units)
            Else
                LoadPipeComboBox(UnitsCombo, PipeProfileParameters(I).InletPipeOutputType, Units)
            End If
        End With
        ' Tries to reselect the unit text shown before the reload. For example, if the old unit is
        ' still in the new list, it stays selected.
        Found = Change_ComboBox_ListIndex(UnitsCombo, OldUnits, False, False, False)
        DirtySet = True
        ValidateMe()
    End Sub

    ''' <summary>
    ''' With no checked parameters, only the three title and legend flags are set; DirtySet is not.
    ''' </summary>
    Private Sub LST_ParametersSelectedSolutions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chklst_SolutionsParameters.SelectedIndexChanged

        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True

        If chklst_SolutionsParameters.CheckedItems.Count = 0 Then
            Exit Sub
        End If

        Dim UserSelect As Boolean
        UserSelect = False

        Dim I As Integer
        Dim T As COMPDATA.objtypesEnum
        Dim Type As Integer
        Dim Units As String
        If Not LoadingTab Then
            ' The units list follows the selected item, and the label below uses the first checked
            ' item, so the two can refer to different parameters.
            ChkParamConsistency(UserSelect, chklst_SolutionsParameters)
            Dim OldUnits As String = cmb_SolutionsYUnits.Text

            With chklst_SolutionsParameters
                If .SelectedIndex >= 0 Then
                    I = chklst_SolutionsParameters.Items(.SelectedIndex).Value

                Else
                    Exit Sub
                End If

                ' Filter index 0 reads pipe output parameters and index 1 reads junction output
                ' parameters. The default unit comes from the display-order entry for that
                ' parameter.
                Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                    Case 0
                        Type = COMPDATA.PipeOutputParams(I).UnitType
                        T = objtypesEnum.objtypePipe
                        Dim Order As Integer = GetOutputParameterOrder(T, I)
                        Units = COMPDATA.OutputData.DisplayOrderPipe(Order).OutputDisplayUnits
                        LoadPipeComboBox(Me.cmb_SolutionsYUnits, I, Units)
                    Case 1
                        Type = COMPDATA.JctOutputParams(I).UnitType
                        T = objtypesEnum.objtypeJct
                        Dim Order As Integer = GetOutputParameterOrder(T, I)
                        Units = COMPDATA.OutputData.DisplayOrderJct(Order).OutputDisplayUnits
                        LoadJctComboBox(Me.cmb_SolutionsYUnits, I, Units)
                End Select
            End With

            Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                Case 0
                    lbl_SolutionsYUnits.Text = COMPDATA.PipeOutputParams(Me.chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName & " Units:"
                Case 1
                    lbl_SolutionsYUnits.Text = COMPDATA.JctOutputParams(Me.chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName & " Units:"
            End Select
        End If

        DirtySet = True
        ValidateMe()
    End Sub
    ''' <summary>
    ''' Shared by the Y1 and Y2 junction transient combos; the sender picks the units combo. This
    ''' handler sets DirtySet without calling ValidateMe.
    ''' </summary>
    Private Sub cmb_TransientJunctionsParameter_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_TransientJunctionsParameter.SelectedIndexChanged, cmb_TransientJunctionsParameterY2.SelectedIndexChanged
        Dim I As Integer
        Dim Type As Integer
        Dim UserSelect As Boolean
        Dim Found As Boolean
        Dim Param As AFTComboBox = CType(eventSender, AFTComboBox)
        Dim Units As AFTComboBox
        If Param Is cmb_TransientJunctionsParameter Then Units = cmb_TransientJunctionsYUnits Else Units = cmb_TransientJunctionsY2Units

        ' In EXE_Mode, any later runtime error in this handler moves on to the next statement
        ' instead of raising.
        If EXE_Mode Then
            On Error Resume Next
        End If

        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True

        ' If nothing is selected but items exist, the first item is selected automatically.
        If Param.SelectedIndex = -1 And Param.Items.Count > 0 Then Param.SelectedIndex = 0

        UserSelect = False
        Dim OldUnits As String = Units.Text

        With Param
            If .SelectedIndex >= 0 Then
                I = Param.Items(.SelectedIndex).Value
            Else
                Exit Sub
            End If
            If I = -1 Then Exit Sub
            Type = COMPDATA.JctTransGraphOutputParams(I).UnitType
            ' A unit type of -1 means there are no units to load, so the handler exits after an
            ' empty bind cycle.
            If Type = -1 Then Units.BindStart() : Units.BindEnd() : Exit Sub
            Type = COMPDATA.JctTransGraphOutputParams(I).UnitType
            ' The unit type, not a unit name, is passed to the junction loader.
            LoadJctTransientComboBox(Units, I, Type)
            Found = Change_ComboBox_ListIndex(Units, OldUnits, False, False, False)
        End With
        DirtySet = True
    End Sub

    ''' <summary>
    ''' Shared by the Y1 and Y2 transient pipe parameter combos. The current unit name is captured
    ''' before reloading and restored afterwards when it still exists.
    ''' </summary>
    Private Sub cmb_TransientPipeParameters_SelectedIndexChanged(o As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_TransientPipeParametersY2.SelectedIndexChanged, cmb_TransientPipeParameters.SelectedIndexChanged
        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True
        Dim ParamCombo As AFTComboBox
        Dim UnitsCombo As AFTComboBox
        If o Is cmb_TransientPipeParameters Then
            ParamCombo = Me.cmb_TransientPipeParameters
            UnitsCombo = cmb_TransientPipeYUnits
        Else
            ParamCombo = cmb_TransientPipeParametersY2
            UnitsCombo = Me.cmb_TransientPipeYUnitsY2
        End If
        ' An empty parameter list clears both transient pipe units combos, not only the one paired
        ' with the sender.
        If ParamCombo.Items.Count = 0 Then
            cmb_TransientPipeYUnits.AFTList.Clear()
            cmb_TransientPipeYUnitsY2.AFTList.Clear()
            Exit Sub
        End If

        Dim I As Integer
        Dim Type As Integer
        Dim HeaderNoUnits As String
        Dim UserSelect As Boolean
        Dim Units As String
        If UnitsCombo.SelectedIndex = -1 Then
            Units = ""
        Else
            Units = UnitsCombo.SelectedItem.Name
        End If
        With ParamCombo
            If .SelectedIndex > -1 Then
                I = ParamCombo.SelectedItem.Value
                If I = -1 Then
                    UnitsCombo.AFTList.Clear()
                Else

                    Type = COMPDATA.PipeTransOutputParams(I).UnitType
                    HeaderNoUnits = COMPDATA.PipeTransOutputParams(I).HeaderNoUnits
                    ' A unit type of -1 clears the list, but the loader still runs with the
                    ' parameter's header text.
                    If Type = -1 Then
                        UnitsCombo.AFTList.Clear()
                    End If
                    LoadPipeTransientGraphComboBox(UnitsCombo, I, HeaderNoUnits)
                    UserSelect = Change_ComboBox_ListIndex(UnitsCombo, Units, False, False, False)
                End If

            End If
        End With

        DirtySet = True
    End Sub

    ''' <summary>
    ''' Rebuilds the solutions parameter list for the chosen component filter.
    ''' </summary>
    Private Sub Load_ListBoxes()
        Dim I As Integer
        Dim LimitedList As Boolean
        chklst_SolutionsParameters.AFTList.Clear()
        ' Index 1 selects the limited list, which also accepts DisplayStatus 0. Index 0, and any
        ' other index, accepts only DisplayStatus above 0. For example, a parameter with status 0
        ' appears only in the limited list.
        Select Case cmb_SolutionsParameter.SelectedIndex
            Case 0
                LimitedList = False
            Case 1
                LimitedList = True
        End Select
        With cmb_SolutionsComponentsFilter


            Select Case .SelectedIndex
                Case 0
                    ' Pipe parameters 1 to 172 are scanned, and 56, 57 and 114 are always left
                    ' out. Each list item's value is the parameter index.
                    For I = 1 To 172
                        With COMPDATA.PipeOutputParams(I)
                            If .DisplayStatus > 0 Or (.DisplayStatus >= 0 And LimitedList = True) Then
                                Select Case I
                                    Case 56, 57, 114

                                    Case Else
                                        chklst_SolutionsParameters.AFTListAdd(COMPDATA.PipeOutputParams(I).OutputCtrlName, I)
                                End Select
                            End If
                        End With
                    Next

                Case 1
                    ' Junction parameters 1 to 66 are scanned, and 31, 32 and 40 are always left
                    ' out.
                    For I = 1 To 66
                        With COMPDATA.JctOutputParams(I)
                            If .DisplayStatus > 0 Or (.DisplayStatus >= 0 And LimitedList = True) Then
                                Select Case I
                                    Case 31, 32, 40
                                    Case Else
                                        chklst_SolutionsParameters.AFTListAdd(COMPDATA.JctOutputParams(I).OutputCtrlName, I)
                                End Select
                            End If
                        End With
                    Next
            End Select
        End With

    End Sub

    Private Function IsSteadyCrossplotAllowed() As Boolean

    End Function

    ''' <summary>
    ''' Makes sure one flow-range option is chosen, and recomputes the automatic range when that
    ''' option is active.
    ''' </summary>
    Private Sub LST_SinglePumps_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_PvSSinglePumps.SelectedIndexChanged
        If opt_PvSFlowRangeAutomatic.Checked = False And opt_PvSFlowRangeUser.Checked = False Then opt_PvSFlowRangeAutomatic.Checked = True
        If opt_PvSFlowRangeAutomatic.Checked = True Then opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs)
        ValidateMe()
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause. A selection index below 0 leaves DirtySet unchanged.
    ''' </summary>
    Private Sub LST_TransientXTSObjects_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        With chklst_XTSObjects
            If .SelectedIndex < 0 Then Exit Sub

        End With

        DirtySet = True

    End Sub


End Class
