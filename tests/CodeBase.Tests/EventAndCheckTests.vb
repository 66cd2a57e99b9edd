Imports System.Reflection

' Checklist, Tools and Options jobs on the program set up as its start sets it up behind its checks.
' Windows are opened as their menu items open them (Command_Click); a timer works a modal window as a
' user does and closes it. Messages go to the batch error list (BatchMode), as in a batch run.
Public Class EventAndCheckTests

    Private Shared Sub ClickMenu(ByVal Item As DevExpress.XtraBars.BarItem)
        GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
    End Sub

    ' Runs Work on each tick with the topmost modal form until the menu's window has closed.
    Private Shared Sub WithTimer(ByVal Work As Action(Of Form), ByVal Menu As Action)
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub() Work(Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal))
        timer.Start()
        Try
            Menu()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    Private Shared Sub TwoUndefinedTanks()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
    End Sub

    Private Shared Sub NewModel()
        BatchMode = False
        FORMWorkspace.pnlUndefined.Visible = False
        FORMWorkspace.Splitter_Undefined.Visible = False
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        FORMMDI.MNU_FileNew()
    End Sub

    ' Checklist tab: double-clicking "Pipes and Junctions Defined" shows the undefined objects and the
    ' docked checklist stays.
    <Fact>
    Public Sub ChecklistStaysAfterListingUndefinedObjects()
        TestProgram.SetUpProgram()
        Try
            TwoUndefinedTanks()
            Dim uc As CheckListUC = FormChecklist.CheckListUC_OnForm
            GetType(CheckListUC).GetMethod("LBL_Check_Objects_DoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(uc, New Object() {uc.LBL_Check_Objects, EventArgs.Empty})
            Assert.True(FORMWorkspace.pnlUndefined.Visible, "the undefined objects are not shown")
            Assert.False(FormChecklist.IsDisposed, "the checklist was closed")
            Assert.True(FORMMDIControls.GroupControl1.Controls.Contains(FormChecklist), "the checklist left its tab")
        Finally
            NewModel()
        End Try
    End Sub

    ' Tools > Model Diagnostics on an undefined model says so and closes; the program goes on.
    <Fact>
    Public Sub ModelDiagnosticsOnAnUndefinedModelGivesItsMessageAndCloses()
        TestProgram.SetUpProgram()
        Try
            TwoUndefinedTanks()
            BatchMode = True
            BatchErrorArray = Nothing
            NumBatchErrorArray = 0
            ClickMenu(FORMMDI.tb_Tools_ModelDiagnostics)
            Assert.Contains("  - The model must be defined before running Model Diagnostics.", BatchErrorArray)
            Assert.False(Application.OpenForms.OfType(Of ModelDiagnostics)().Any(), "the window stayed open")
        Finally
            NewModel()
        End Try
    End Sub

    ' Tools > Model Diagnostics on a defined model lists its results by source, pipes among them.
    <Fact>
    Public Sub ModelDiagnosticsOnADefinedModelListsItsResults()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        Dim seen As String = Nothing
        Try
            WithTimer(Sub(f)
                          Dim d = TryCast(f, ModelDiagnostics)
                          If d Is Nothing OrElse d.ProgressPanel1.Visible Then Return
                          seen = String.Join("|", d.TREE_Diagnostics.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().Select(Function(n) n.GetValue(0)).Take(7))
                          d.Close()
                      End Sub, Sub() ClickMenu(FORMMDI.tb_Tools_ModelDiagnostics))
        Finally
            NewModel()
        End Try
        Assert.Equal("Solution Control|System Properties|Transient Control|Section Pipes|User Options/General|Pipes|Junctions", seen)
    End Sub

    ' View > Extended Model Check drops a pipe bend that sits on the point before it, so the pipe's
    ' line keeps no segment of zero length.
    <Fact>
    Public Sub ExtendedModelCheckDropsARepeatedPipePoint()
        TestProgram.SetUpProgram()
        Try
            SolverTests.BuildTwoTanksModel()
            With CType(PipeObj(1).GoPipe.RealLink, Northwoods.Go.GoStroke)
                .InsertPoint(1, .GetPoint(0))
            End With
            Assert.Equal(3, PipeObj(1).NumVerticies)
            BatchMode = True
            ClickMenu(FORMMDI.tb_View_ExtendedModelCheck)
            Assert.Equal(2, PipeObj(1).NumVerticies)
        Finally
            NewModel()
        End Try
    End Sub

    ' Tools > Multi Condition Events: a second event of an existing name is refused, and a new simple
    ' event shows its type under its own name.
    <Fact>
    Public Sub MultiConditionEventsRefuseADuplicateNameAndNameEventTypes()
        TestProgram.SetUpProgram()
        BatchMode = True
        Dim names As Integer = 0, clicks As Integer = 0
        Dim seen As String = Nothing
        Try
            WithTimer(Sub(f)
                          Dim nf = TryCast(f, NameForm)
                          Dim ev = TryCast(f, EventManagerForm)
                          If nf IsNot Nothing Then
                              names += 1
                              nf.TXT_Name.Text = "Alarm"
                              If names <= 2 Then nf.BTN_OK.PerformClick() Else nf.BTN_Cancel.PerformClick()
                          ElseIf ev IsNot Nothing Then
                              clicks += 1
                              If clicks <= 2 Then
                                  ' Clicked after the tick, so the name window's own loop gets the next ticks.
                                  ev.BeginInvoke(New Action(Sub() ev.BTN_AddMultiConditionEvent.PerformClick()))
                              Else
                                  ev.BTN_AddSimpleEvent.PerformClick()
                                  Dim uc As Event_UC = ev.FRM_SelectedSimpleEvent.Controls.OfType(Of Event_UC)().First()
                                  seen = names & "|" & ev.EventMultiCondition_UCTree.tvw_Events.Nodes.Count & "|" & uc.CMB_EventParameter.Text
                                  ev.BTN_Cancel.PerformClick()
                              End If
                          End If
                      End Sub, Sub() ClickMenu(FORMMDI.tb_tools_MultiConditionEvents))
        Finally
            BatchMode = False
        End Try
        Assert.Equal("3|1|Pressure Static at Pipe", seen)
    End Sub

    ' Tools > Multi Condition Events: deleting the second of four simple events selects the one that
    ' followed it, not the last.
    <Fact>
    Public Sub DeletingASimpleEventSelectsTheNextOne()
        TestProgram.SetUpProgram()
        Dim seen As String = Nothing
        WithTimer(Sub(f)
                      Dim ev = TryCast(f, EventManagerForm)
                      If ev Is Nothing Then Return
                      For i As Integer = 1 To 4
                          ev.BTN_AddSimpleEvent.PerformClick()
                      Next
                      ev.LST_SimpleEvents.SelectedIndex = 1
                      Dim following As Object = ev.LST_SimpleEvents.AFTListGetValue(2)
                      ev.BTN_DeleteSimpleEvent.PerformClick()
                      seen = CStr(ev.LST_SimpleEvents.AFTListSelectedValue() = following)
                      ev.BTN_Cancel.PerformClick()
                  End Sub, Sub() ClickMenu(FORMMDI.tb_tools_MultiConditionEvents))
        Assert.Equal("True", seen)
    End Sub

    ' Tools > Multi Condition Events: a sub-event whose list is closed with no pick stays in the tree
    ' as not selected when a simple event is then deleted.
    <Fact>
    Public Sub SubEventLeftEmptySurvivesDeletingASimpleEvent()
        TestProgram.SetUpProgram()
        Dim seen As String = Nothing
        WithTimer(Sub(f)
                      Dim ev = TryCast(f, EventManagerForm)
                      If ev Is Nothing Then Return
                      Dim tree As EventMultiCondition_UC = ev.EventMultiCondition_UCTree
                      ev.BTN_AddSimpleEvent.PerformClick()
                      ev.AddMultiConditionEvent("Empty Member")
                      ev.BTN_LinkSimpleEvent.PerformClick()
                      Dim eventNode = tree.tvw_Events.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().Last()
                      tree.tvw_Events.FocusedNode = eventNode.Nodes(0).Nodes(0)
                      GetType(EventMultiCondition_UC).GetMethod("cmbEvent_Closed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, New Object() {Nothing, Nothing})
                      ev.BTN_DeleteSimpleEvent.PerformClick()
                      eventNode = tree.tvw_Events.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().Last()
                      seen = CStr(eventNode.Nodes(0).Nodes(0).GetValue(tree.clEvent))
                      ev.BTN_Cancel.PerformClick()
                  End Sub, Sub() ClickMenu(FORMMDI.tb_tools_MultiConditionEvents))
        Assert.Equal("No Event Selected", seen)
    End Sub

    ' A junction's event text (the junction reports) keeps a negative threshold as entered.
    <Fact>
    Public Sub JunctionEventTextKeepsANegativeThreshold()
        TestProgram.SetUpProgram()
        Dim data As New TransientEventData(eventEnum.eventStaticPressure, operatorEnum.operatorLessThan, -12.5!, "psig", 1, 1)
        Assert.Equal("Pressure Static at Pipe 1 (Inlet) Less Than -12.5 psig", GenerateTransientEventString(data))
    End Sub

    ' Tools > Multi Condition Events: a simple event's text keeps a negative threshold as entered.
    <Fact>
    Public Sub SimpleEventTextKeepsANegativeThreshold()
        TestProgram.SetUpProgram()
        Dim data As New TransientEventData(eventEnum.eventStaticPressure, operatorEnum.operatorLessThan, -12.5!, "psig", 1, 1)
        Assert.EndsWith("Less Than -12.5 psig", New TransientEventSimple("S001", data, "Low").GenerateString())
    End Sub

    ' Tools > Design Alerts lists a maximum velocity alert line with the whole parameter name.
    <Fact>
    Public Sub DesignAlertLineKeepsTheWholeParameterName()
        TestProgram.SetUpProgram()
        Dim alert As New CDesignAlertItem
        alert.ObjType = COMPDATA.objtypesEnum.objtypePipe
        alert.Parameter = Enumerable.Range(0, PipeOutputParams.Length).First(Function(i) PipeOutputParams(i) IsNot Nothing AndAlso PipeOutputParams(i).OutputCtrlName = "Velocity Average")
        alert.MinMax = MaxMinEnum.MaxFlag
        alert.Value = 100
        alert.Units = "feet/sec"
        Assert.Equal("Max Velocity 100 feet/sec", alert.GetDisplayString())
    End Sub

    ' Tools > Design Alerts: a force set alert (a type the object type list leaves out) is edited
    ' and updated without a prompt, and keeps its type and parameter.
    <Fact>
    Public Sub EditedForceSetAlertKeepsItsTypeAndParameter()
        TestProgram.SetUpProgram()
        Dim DAIndex As Integer = COMPDATA.DesignAlertMgr.CreateNewDASet("Force Alert", COMPDATA.objtypesEnum.objtypeForceSet, CDesignAlertSet.actiontypeEnum.actiontypeAny_OR)
        COMPDATA.DesignAlertMgr.DesignAlertSet(DAIndex).AddDAParameter(1, -1, 100, "lbf")
        Dim seen As String = Nothing
        Try
            BatchMode = True
            BatchErrorArray = Nothing
            NumBatchErrorArray = 0
            WithTimer(Sub(f)
                          Dim d = TryCast(f, DesignAlertMgrFrm)
                          If d Is Nothing OrElse seen IsNot Nothing Then Return
                          d.TVW_ExistingDAs.SelectedNode = CommonControls.FindTreeNodeByNameKey(d.TVW_ExistingDAs, "da" & DAIndex)
                          For Each name As String In {"BTN_EditDA_Click", "BTN_UpdateAddDA_Click"}
                              GetType(DesignAlertMgrFrm).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, New Object() {d, EventArgs.Empty})
                          Next
                          With COMPDATA.DesignAlertMgr.DesignAlertSet(DAIndex)
                              seen = .DASetObjType & "|" & .NumDesignAlertParams & "|" & NumBatchErrorArray
                          End With
                          d.Close()
                      End Sub, Sub() ClickMenu(FORMMDI.tb_Tools_DesignAlerts))
        Finally
            COMPDATA.DesignAlertMgr.DeleteDesignAlert(DAIndex)
            NewModel()
        End Try
        Assert.Equal(CInt(COMPDATA.objtypesEnum.objtypeForceSet) & "|1|0", seen)
    End Sub

    ' Analysis > Calculate Cost, then Analysis > Cost Settings shows Calculate Costs.
    <Fact>
    Public Sub CostSettingsMatchTheCostMenu()
        TestProgram.SetUpProgram()
        Dim seen As String = Nothing
        ClickMenu(FORMMDI.tb_Analysis_Cost_Calculate)
        WithTimer(Sub(f)
                      Dim o = TryCast(f, OptimizationControlForm)
                      If o Is Nothing Then Return
                      seen = o.OPT_Optimize_CalculateCosts.Checked & "|" & o.OPT_Optimize_DoNotOptimize.Checked
                      o.Close()
                  End Sub, Sub() ClickMenu(FORMMDI.tb_Analysis_CostSettings))
        ClickMenu(FORMMDI.tb_Analysis_Cost_DontCalc)
        Assert.Equal("True|False", seen)
    End Sub

    ' Sizing Control (as opened when sizing is in use), sizing chosen, Default, then Cancel leaves the
    ' particle swarm settings as they were.
    <Fact>
    Public Sub SizingControlCancelKeepsTheSwarmSettings()
        TestProgram.SetUpProgram()
        OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlnPointsInPop).ParamVal = 7
        WithTimer(Sub(f)
                      Dim o = TryCast(f, OptimizationControlForm)
                      If o Is Nothing Then Return
                      o.OPT_Optimize_Discrete.Checked = True
                      o.BTN_Default.PerformClick()
                      o.BTN_Cancel.PerformClick()
                  End Sub, Sub() Call New OptimizationControlForm().ShowOptimization(FORMMDI))
        Assert.Equal(7.0, OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlnPointsInPop).ParamVal)
    End Sub

    ' Options > Modules opens the module window; its licence checks leave the Viewer's modules off.
    <Fact>
    Public Sub OptionsModulesOpensTheModuleWindow()
        TestProgram.SetUpProgram()
        Dim seen As String = Nothing
        WithTimer(Sub(f)
                      Dim m = TryCast(f, ModuleSelectForm)
                      If m Is Nothing Then Return
                      seen = m.CHK_GSC.Checked & "|" & m.CHK_GSC.Enabled
                      m.BTN_Cancel.PerformClick()
                  End Sub, Sub() ClickMenu(FORMMDI.tb_Options_Modules))
        Assert.Equal("False|False", seen)
    End Sub

    ' Help in the module window leaves the window open with the user's choices.
    <Fact>
    Public Sub ModuleWindowStaysOpenAfterHelp()
        TestProgram.SetUpProgram()
        Dim result As DialogResult = DialogResult.Abort
        WithTimer(Sub(f)
                      Dim m = TryCast(f, ModuleSelectForm)
                      If m Is Nothing Then Return
                      m.BTN_Help.PerformClick()
                      result = m.DialogResult
                      m.BTN_Cancel.PerformClick()
                  End Sub, Sub() ClickMenu(FORMMDI.tb_Options_Modules))
        Assert.Equal(DialogResult.None, result)
    End Sub

    ' Sizing's model check lists the pipe whose material is outside its candidate set, also when the
    ' pipes' rows (sorted by number: P2, P3) run in another order than the pipes (P3 added first).
    <Fact>
    Public Sub SizingCheckListsThePipeOutsideItsCandidateSet()
        TestProgram.SetUpProgram()
        Dim seen As String = Nothing
        Dim expected As String = Nothing
        Dim level As Integer = OptimizationData.OptimizeLevel
        Try
            SolverTests.BuildTwoTanksModel()
            SolverTests.AddPipe(JctObj(1), JctObj(2))
            PipeObj(1).Number = 3
            ' Sizing in use, as the sizing module sets it (the Viewer has the module off).
            GetType(MDI_Form).GetField("mvarAPS_ANS_SizingMode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(FORMMDI, aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork)
            OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize
            OptimizationData.OptimizeLevel = 4
            ReDim PipeSizeRange(1)
            PipeSizeRange(1).Name = "Steel Set"
            PipeSizeRange(1).Material = "Steel"
            NumberOfProjectPipeSizeRanges = 1
            PipeObj(1).OptimizeFlag = 1
            PipeObj(1).PipeSizeRangeName = "Steel Set"
            PipeObj(1).Material = "Copper"
            SortOutputByTag()
            expected = PipeObj(1).NumberAndName(True, 1, False)
            WithTimer(Sub(f)
                          Dim info = TryCast(f, InfoForm)
                          If info Is Nothing Then Return
                          seen = String.Join("|", info.LST_Info.Items.Cast(Of Object)().Take(2).Select(Function(o) o.ToString()))
                          info.BTN_No.PerformClick()
                      End Sub, Sub() CheckModelSetup(PipeIndexFromRow, JctIndexFromRow, True))
        Finally
            OptimizationData.OptimizeLevel = level
            NumberOfProjectPipeSizeRanges = 0
            NewModel()
        End Try
        Assert.Equal("These pipes have a different material than their assigned candidate set:|" & expected, seen)
    End Sub

    ' The Automated Sizing Assistant lists a sized junction that lacks the goal's cost type (no cost
    ' database is connected) instead of "No problems found with model.".
    <Fact>
    Public Sub SizingAssistantListsAJunctionWithoutItsCost()
        TestProgram.SetUpProgram()
        Dim seen As New List(Of String)
        Dim saved As OptimizationInfo = OptimizationData
        Dim expected As String = Nothing
        Try
            SolverTests.BuildTwoTanksModel()
            GetType(MDI_Form).GetField("mvarAPS_ANS_SizingMode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(FORMMDI, aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork)
            OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize
            OptimizationData.OptimizeLevel = 4
            OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary
            OptimizationData.NumObjectiveCostTypes = 1
            OptimizationData.ObjectiveCostType = New optobjCostTypeEnum() {0, optobjCostTypeEnum.optobjCostTypeMaterial}
            OptimizationData.InfoOnlyCostTypes = New List(Of optobjCostTypeEnum)
            JctObj(1).JTank.OptimizeFlag = 2
            expected = JctObj(1).NumberAndName(True, 1, False)
            WithTimer(Sub(f)
                          Dim info = TryCast(f, InfoForm)
                          If info Is Nothing Then Return
                          seen.AddRange(info.LST_Info.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
                          info.Close()
                      End Sub, Sub() ShowOptimizationAssistant())
        Finally
            OptimizationData = saved
            NewModel()
        End Try
        Assert.DoesNotContain("No problems found with model.", seen)
        Assert.Contains(expected & " - Material", seen)
    End Sub

    ' Sizing's model check run without its dialogs (as the Automated Sizing Assistant runs it) counts
    ' the pipe whose material is outside its candidate set in its result: the flag for it comes on top
    ' of what the check finds with that pipe not sized.
    <Fact>
    Public Sub SizingCheckWithoutDialogsCountsThePipeOutsideItsCandidateSet()
        TestProgram.SetUpProgram()
        Dim result As Integer = -1
        Dim level As Integer = OptimizationData.OptimizeLevel
        Try
            SolverTests.BuildTwoTanksModel()
            GetType(MDI_Form).GetField("mvarAPS_ANS_SizingMode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(FORMMDI, aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork)
            OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize
            OptimizationData.OptimizeLevel = 4
            ReDim PipeSizeRange(1)
            PipeSizeRange(1).Name = "Steel Set"
            PipeSizeRange(1).Material = "Steel"
            NumberOfProjectPipeSizeRanges = 1
            PipeObj(1).OptimizeFlag = 1
            PipeObj(1).PipeSizeRangeName = "Steel Set"
            PipeObj(1).Material = "Copper"
            SortOutputByTag()
            result = CheckModelSetup(PipeIndexFromRow, JctIndexFromRow, False)
            ' Less what the same check finds with the pipe not sized.
            PipeObj(1).OptimizeFlag = 0
            result -= CheckModelSetup(PipeIndexFromRow, JctIndexFromRow, False)
        Finally
            OptimizationData.OptimizeLevel = level
            NumberOfProjectPipeSizeRanges = 0
            NewModel()
        End Try
        Assert.Equal(CInt(CommonDatasets.OptOptionFlags.InvalidPipeRanges), result)
    End Sub

    ' The Size/Cost Assignments grid's grouping menu (a right click on the group columns) with the
    ' control valves shown lists the CV maximum cost group under Rename, not the common size group.
    <Fact>
    Public Sub SizeCostGroupingMenuForControlValvesListsTheirMaxCostGroup()
        TestProgram.SetUpProgram()
        Dim panel As New SizingCostAssignmentsUC
        Dim listed As String() = Nothing
        Try
            WkspGroups.AddGroup("Pipe Set", CGroup.grouptypeEnum.grouptypeCommonSize, True)
            WkspGroups.AddGroup("Valve Limit", CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial, True)
            GetType(SizingCostAssignmentsUC).GetField("ActiveSizeCostObjType", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(panel, SizingCostAssignmentsUC.sizecostTypeEnum.sizecostCVs)
            GetType(SizingCostAssignmentsUC).GetMethod("SetupEditGroupingMenus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(panel, {False})
            listed = panel.mRenameGroup.DropDownItems.Cast(Of ToolStripItem)().Select(Function(o) o.Text).ToArray()
        Finally
            panel.Dispose()
            NewModel()
        End Try
        Assert.Equal({"Valve Limit"}, listed)
    End Sub

    ' Sizing's model check counts a sized pipe whose candidate set is not in the model (renamed, say)
    ' in its result, on top of what it finds with that pipe not sized.
    <Fact>
    Public Sub SizingCheckCountsThePipeWithoutACandidateSet()
        TestProgram.SetUpProgram()
        Dim result As Integer = -1
        Dim level As Integer = OptimizationData.OptimizeLevel
        Try
            SolverTests.BuildTwoTanksModel()
            GetType(MDI_Form).GetField("mvarAPS_ANS_SizingMode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(FORMMDI, aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork)
            OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize
            OptimizationData.OptimizeLevel = 4
            PipeObj(1).OptimizeFlag = 1
            PipeObj(1).PipeSizeRangeName = "Renamed Set"
            SortOutputByTag()
            result = CheckModelSetup(PipeIndexFromRow, JctIndexFromRow, False)
            PipeObj(1).OptimizeFlag = 0
            result -= CheckModelSetup(PipeIndexFromRow, JctIndexFromRow, False)
        Finally
            OptimizationData.OptimizeLevel = level
            NewModel()
        End Try
        Assert.True(result > 0, "the pipe without a candidate set is not counted")
    End Sub

End Class
