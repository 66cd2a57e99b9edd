Imports DevExpress.XtraCharts

' A profile graph after a steady run: the two tanks' model is run as the batch run runs it, the
' Graph Results window is opened from its menu, and in its Graph Control the Profile page gets pipe
' 1 and, from the graph row's menu, static pressure in psia; the graph is generated as Generate
' generates it (the Viewer shows that button read-only, so the test calls what it runs). The graph
' holds one series along the pipe whose points are the pipe's section positions and static
' pressures from the run, also when it is generated a second time.
Public Class GraphResultsTests

    <Fact>
    Public Sub ProfileGraphShowsPressureAlongThePipe()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        ' Any message box of the run or the graph is answered as the user answers it, and noted; the
        ' run's own progress window closes itself.
        Dim dialogs As New List(Of String)
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing OrElse TypeOf f Is IterateForm Then Return
                                   dialogs.Add(f.GetType().Name & ": " & f.Text)
                                   f.DialogResult = DialogResult.Cancel
                               End Sub
        timer.Start()
        Dim pressures As Series = Nothing
        Dim pressureName As String = Nothing
        Try
            SolverTests.RunAsBatch("GraphResultsTests.aro")

            ' Window > Graph Results.
            Dim dispatch As Reflection.MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            dispatch.Invoke(FORMMDI, New Object() {FORMMDI.tb_Window_GraphResults, New DevExpress.XtraBars.ItemClickEventArgs(FORMMDI.tb_Window_GraphResults, FORMMDI.tb_Window_GraphResults.Links(0))})
            Application.DoEvents()

            With FORMGraphData
                .tab_Specs.SelectedTabPage = .tab_Profile
                Dim pipe As Integer = .chklst_ProfilePipes.AFTListGetIndex(PipeObj(1).Number)
                Assert.True(pipe >= 0, "the Graph Control lists no pipe 1 (output: " & OutputData.IsThereOutput & ")")
                .chklst_ProfilePipes.SetItemChecked(pipe, True)
                pressureName = CStr(.tvw_ProfileParameters.ParametersAndUnits.Tables(0).Select("ID = " & CInt(GraphProfileEnum.GraphProfilePressureStatic))(0)("Name"))
                PickFromGraphRowMenu(0, pressureName)
                PickFromGraphRowMenu(1, "psia")
                Assert.True(.Generate(True), String.Join(vbLf, dialogs))
                ' Generated again over the graph shown (which keeps its formatting).
                Assert.True(.Generate(True), String.Join(vbLf, dialogs))
            End With
            Application.DoEvents()
            pressures = FORMGraph.GRA_Data.Series.Cast(Of Series)().FirstOrDefault(Function(s) s.Points.Count > 0 AndAlso s.Points(0).Values.Length > 0)
        Finally
            timer.Stop()
            timer.Dispose()
        End Try

        Try
            Assert.True(pressures IsNot Nothing, "the graph holds no series: " & String.Join(vbLf, dialogs))
            Dim sections As Integer = PipeObj(1).NumCompSections
            Assert.Equal(sections + 1, pressures.Points.Count)
            For n = 0 To sections
                Assert.Equal(CDbl(InternalPipeResults(1, n).X), pressures.Points(n).NumericalArgument, 2)
                Assert.Equal(CDbl(InternalPipeResults(1, n).P), pressures.Points(n).Values(0), 2)
            Next
            Assert.Equal(PipeObj(1).OutputPressureStatic(1), pressures.Points(0).Values(0), 2)
            Assert.Equal(PipeObj(1).OutputPressureStatic(2), pressures.Points(sections).Values(0), 2)
            Assert.Equal("<" & pressureName & ">", "<" & pressures.LegendText & ">")
            ' The graph window's Select Graph Parameters button keeps its caption and hints its tooltip.
            Assert.Equal("Select &Graph Parameters...|Select Graph Parameters...", FORMGraph.tb_GR_SelectGraphData.Caption & "|" & FORMGraph.tb_GR_SelectGraphData.Hint)
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' A profile path of two pipes drawn out from the middle tank, with no flow in them, is one
    ' continuous path: the Graph Control orders it from one free end to the other.
    <Fact>
    Public Sub PathOfPipesDrawnOutwardIsContinuous()
        TestProgram.SetUpProgram()
        For Each x As Integer In {100, 500, 900}
            FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, x, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        Next
        For Each toJct As Integer In {1, 3}
            SolverTests.AddPipe(JctObj(2), JctObj(toJct))
        Next
        AutoConnectAll(False)
        Try
            Dim pipes As New List(Of Integer) From {PipeObj(1).Number, PipeObj(2).Number}
            Dim ordered As List(Of Integer) = Nothing, jcts As List(Of Integer) = Nothing, message As String = Nothing
            FORMGraphData.FindFlowPath(pipes, ordered, jcts, message)
            Assert.Equal("", message)
            Assert.Equal({JctObj(1).Number, JctObj(2).Number, JctObj(3).Number}, jcts.Skip(1).Take(3).ToArray())
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' Graph List > Add to Graph List, given its name: after the model is saved and opened again
    ' the graph is back in the Graph List, in its folder.
    <Fact>
    Public Sub SavedGraphIsInTheGraphListWhenTheModelOpens()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        FORMMDI.GraphList.menuNew("", "Pipe Pressure")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "GraphList" & Process.GetCurrentProcess().Id & ".aro")
        Try
            ProjectPathName = file
            ProjectName = file
            WriteBuildFile(0, 0, True, False, False)
            SolverTests.NewModel()
            ProjectName = file
            OldProject()
            Dim folder As TreeNode = FORMMDI.GraphList.lst_Current.Nodes(0)
            Assert.Equal("My Graphs: Pipe Pressure", folder.Text & ": " & String.Join(", ", folder.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text)))
        Finally
            OutputWindowTests.CloseSavedResults(file)
        End Try
    End Sub

    ' In the Graph Control's pump vs. system page, a point count typed past the integer range is
    ' marked invalid as any other count out of 2 to 9999 is.
    <Fact>
    Public Sub HugePointCountIsMarkedInvalid()
        TestProgram.SetUpProgram()
        ' Window > Graph Results.
        Dim dispatch As Reflection.MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        dispatch.Invoke(FORMMDI, New Object() {FORMMDI.tb_Window_GraphResults, New DevExpress.XtraBars.ItemClickEventArgs(FORMMDI.tb_Window_GraphResults, FORMMDI.tb_Window_GraphResults.Links(0))})
        Application.DoEvents()
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_PvS
            .cmb_PvSDataPoints.Text = "99999999999"
            Assert.Equal("Invalid Value", .ErrorProvider1.GetError(.cmb_PvSDataPoints))
        End With
    End Sub

    ' A compressor/fan curve window for a pump whose efficiency fit has more constants (5) than its
    ' performance fit (3): the window draws the efficiency curve beside the performance curve and
    ' the operating point.
    <Fact>
    Public Sub PumpCurveWindowDrawsALongerEfficiencyFit()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.PUMP, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        Dim pump As CJctCommon = JctObj(1)
        If pump.JPump.NumConfigs = 0 Then pump.JPump.AddPumpConfig()
        pump.JPump.CurrentConfig = 1
        With pump.JPump.PumpConfig(1)
            .CurveFitType = 1
            .NumCurveFitConsts = 3
            .CurveFitConstant(0) = 100
            .CurveFitConstant(2) = -0.01
            .EffCurveFitType = 1
            .NumEffCurveFitConsts = 5
            For n = 0 To 4
                .EffCurveFitConstant(n) = 10 - n
            Next
            .MaxGraphX = 100
            .UpdateCheckForDataExist()
        End With
        Dim window As New PumpGraphForm
        window.FormJctObj = pump
        window.LocalPumpIndex = 1
        window.ParameterSource = 1
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   If window.Visible Then window.Close()
                               End Sub
        timer.Start()
        Try
            window.ShowForm()
        Finally
            timer.Stop()
            timer.Dispose()
            SolverTests.NewModel()
        End Try
        Dim curves As List(Of Series) = window.GRA_Curve.Series.Cast(Of Series)().ToList()
        Assert.Equal(3, curves.Count)
        Assert.Equal(10.0, curves(2).Points(0).Values(0), 3)
    End Sub

    ' The compressor/fan vs. system curve page, mass flow in lbm/sec, for a pump between two tanks
    ' whose runout flow is 60 lbm/min: its end of curve is 1 lbm/sec, and it is a single pump.
    <Fact>
    Public Sub PumpEndOfCurveIsInTheChosenFlowUnits()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.PUMP, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 900, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        SolverTests.AddPipe(JctObj(1), JctObj(2))
        SolverTests.AddPipe(JctObj(2), JctObj(3))
        AutoConnectAll(False)
        With JctObj(2).JPump
            If .NumConfigs = 0 Then .AddPumpConfig()
            .CurrentConfig = 1
            .PumpConfig(1).RunoutFlowType = FlowSelectionEnum.flowSelMdot
            .PumpConfig(1).RunoutFlow = 60
            .PumpConfig(1).RunoutFlowUnits = "lbm/min"
        End With
        Try
            With FORMGraphData
                .tab_Specs.SelectedTabPage = .tab_PvS
                .ShowGraphTypes(.tab_Specs.SelectedTabPageIndex)
                .cmb_PvSCurveType.SelectedIndex = 0
                .cmb_PvSXUnits.SelectedIndex = .cmb_PvSXUnits.AFTListGetIndex("lbm/sec")
                GetType(GraphDataForm).GetMethod("SetupPumpData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMGraphData, Nothing)
                Dim pumps As Array = CType(GetType(GraphDataForm).GetField("PumpData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(FORMGraphData), Array)
                Dim pump As Object = pumps.GetValue(1)
                Assert.Equal(1.0, CDbl(pump.GetType().GetField("FlowEndOfCurve").GetValue(pump)), 4)
                ' A single (not multistage) pump, listed with the single pumps.
                Assert.Equal(-1, CInt(pump.GetType().GetField("DownstreamJctForTakeoffCalcs").GetValue(pump)))
            End With
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' The compressor/fan curve on the compressor/fan vs. system curve page, for the second of two
    ' pumps, whose runout flow is 1 lbm/sec, drawn from 0 to 3 lbm/sec: the curve stops at its end,
    ' 1 lbm/sec.
    <Fact>
    Public Sub PumpCurveStopsAtItsEndOfCurve()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.PUMP, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 900, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.PUMP, 500, 400, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        SolverTests.AddPipe(JctObj(1), JctObj(2))
        SolverTests.AddPipe(JctObj(2), JctObj(3))
        AutoConnectAll(False)
        ' The pump drawn is the second of two; the first one's runout flow is 5 lbm/sec.
        For Each pump As Integer In {2, 4}
            With JctObj(pump).JPump
                If .NumConfigs = 0 Then .AddPumpConfig()
                .CurrentConfig = 1
                .PumpConfig(1).RunoutFlowType = FlowSelectionEnum.flowSelMdot
                .PumpConfig(1).RunoutFlow = If(pump = 2, 5, 1)
                .PumpConfig(1).RunoutFlowUnits = "lbm/sec"
                .PumpConfig(1).CurveFitConstant(0) = 10
            End With
        Next
        Try
            With FORMGraphData
                .tab_Specs.SelectedTabPage = .tab_PvS
                .ShowGraphTypes(.tab_Specs.SelectedTabPageIndex)
                .cmb_PvSCurveType.SelectedIndex = 0
                .cmb_PvSXUnits.SelectedIndex = .cmb_PvSXUnits.AFTListGetIndex("lbm/sec")
                GetType(GraphDataForm).GetMethod("SetupPumpData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMGraphData, Nothing)
                ' The pump picked in the single pump list.
                .lst_PvSSinglePumps.BindStart()
                .lst_PvSSinglePumps.AFTListAdd(JctObj(4).Name, JctObj(4).Number)
                .lst_PvSSinglePumps.BindEnd()
                .lst_PvSSinglePumps.SelectedIndex = 0
                GetType(GraphDataForm).GetField("PumpCalcList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(FORMGraphData, New List(Of GraphMultiPump) From {New GraphMultiPump With {.Tag = JctObj(4).Number, .showCatalog = True}})
                .txt_PvSFlowStart.Text = "0"
                .txt_PvSFlowEnd.Text = "3"
                .cmb_PvSDataPoints.Text = "4"
                Dim curves As List(Of DevExpress.XtraCharts.Series) = .DrawMultiplePumpSystemCurveOnlyPumpsIndividual(True, False, False)
                Assert.Equal(1.0, curves.SelectMany(Function(c) c.Points.Cast(Of SeriesPoint)()).Max(Function(pt) pt.NumericalArgument), 4)
            End With
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' Opens the context menu of the profile page's first graph row, as a right click does, and
    ' clicks Text under its Parameter (0) or Units (1) item.
    Private Shared Sub PickFromGraphRowMenu(ByVal MenuItem As Integer, ByVal Text As String)
        Dim rows As DevExpress.XtraTreeList.TreeList = FORMGraphData.tvw_ProfileParameters.tvw_Params
        rows.FocusedNode = rows.Nodes(0)
        Dim menu As ContextMenuStrip = rows.ContextMenuStrip
        menu.Show(rows, New Drawing.Point(5, 5))
        Application.DoEvents()
        CType(menu.Items(MenuItem), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = Text).PerformClick()
        menu.Close()
        Application.DoEvents()
    End Sub

    ' A saved transient XTS graph with a user-specified time range of 2 to 5 seconds, loaded in the
    ' Graph Control as the Graph List loads it (a message box on the way is answered OK): the XTS
    ' page's start and stop boxes show 2 and 5.
    <Fact>
    Public Sub SavedXTSGraphTimeRangeIsLoaded()
        TestProgram.SetUpProgram()
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub() Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)?.Close()
        timer.Start()
        Dim saved As New CGraphSet
        saved.GraphType = GraphDataForm.formusageEnum.formusageTransientXTSData
        saved.FlowRateAuto = False
        saved.FlowRateStart = "2"
        saved.FlowRateEnd = "5"
        saved.XUnits = "sec"
        Try
            FORMGraphData.GraphParamsLoad(saved.GetProperties())
            Assert.Equal("2 to 5", FORMGraphData.txt_XTSTimeRangeStart.Text & " to " & FORMGraphData.txt_XTSTimeRangeStop.Text)
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    ' Graph List > Duplicate Graph copies a graph's scenario data as text and reads it back: a
    ' series tagged "Efficiency 1" whose legend reads "Pump 1 eff." keeps its tag, which puts it on
    ' the efficiency axis of a multi-scenario graph.
    <Fact>
    Public Sub DuplicatedScenarioSeriesKeepsItsTag()
        TestProgram.SetUpProgram()
        Dim series As Series = FORMGraph.GraphSeriesSwiftNew()
        series.Tag = "Efficiency 1"
        series.LegendText = "Pump 1 eff."
        Dim old As New CGraphSet, copy As New CGraphSet
        old.ScenarioData.Series.Add(New CGraphDataSeries(series))
        copy.ScenarioData.SetProperties(old.ScenarioData.GetProperties)
        Assert.Equal("Efficiency 1", CStr(copy.ScenarioData.GetAllSeries(True, False)(0).Tag))
    End Sub

    ' The corrected compressor/fan curve of the second of two pumps, each in its own pump station
    ' whose piping loss is 1 psid (first station) and 3 psid (second): each corrected point lies
    ' 3 psid below the uncorrected one, the second station's loss, not the first's.
    <Fact>
    Public Sub CorrectedPumpCurveTakesItsOwnStationsPipingLoss()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.PUMP, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 900, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.PUMP, 500, 400, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        SolverTests.AddPipe(JctObj(1), JctObj(2))
        SolverTests.AddPipe(JctObj(2), JctObj(3))
        SolverTests.AddPipe(JctObj(1), JctObj(4))
        SolverTests.AddPipe(JctObj(4), JctObj(3))
        AutoConnectAll(False)
        Dim stations As New List(Of PumpStationClass)
        For Each pump As Integer In {2, 4}
            With JctObj(pump).JPump
                If .NumConfigs = 0 Then .AddPumpConfig()
                .CurrentConfig = 1
                .PumpConfig(1).CurveFitConstant(0) = 10
            End With
            Dim station As New PumpStationClass With {.PumpJctIndex = pump, .PumpStationPipingdP = New CRawDataSet}
            station.PumpStationPipingdP.AddXYData(0, If(pump = 2, 1, 3))
            stations.Add(station)
        Next
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        EnableMisaVoFeatures = True
        Try
            With FORMGraphData
                .tab_Specs.SelectedTabPage = .tab_PvS
                .ShowGraphTypes(.tab_Specs.SelectedTabPageIndex)
                .cmb_PvSCurveType.SelectedIndex = 0
                .cmb_PvSXUnits.SelectedIndex = .cmb_PvSXUnits.AFTListGetIndex("lbm/sec")
                .cmb_PvSYUnits.SelectedIndex = .cmb_PvSYUnits.AFTListGetIndex("psid")
                GetType(GraphDataForm).GetMethod("SetupPumpData", flags).Invoke(FORMGraphData, Nothing)
                .lst_PvSSinglePumps.BindStart()
                .lst_PvSSinglePumps.AFTListAdd(JctObj(4).Name, JctObj(4).Number)
                .lst_PvSSinglePumps.BindEnd()
                .lst_PvSSinglePumps.SelectedIndex = 0
                .tvw_PVSMultiPump.AddPumps(New Dictionary(Of Integer, String) From {{JctObj(4).Number, JctObj(4).Name}})
                GetType(GraphDataForm).GetField("PumpCalcList", flags).SetValue(FORMGraphData, New List(Of GraphMultiPump) From {New GraphMultiPump With {.Tag = JctObj(4).Number, .index = 4, .showCatalog = True, .showCorrected = True}})
                GetType(GraphDataForm).GetField("PumpStationInfo", flags).SetValue(FORMGraphData, stations)
                .txt_PvSFlowStart.Text = "0"
                .txt_PvSFlowEnd.Text = "3"
                .cmb_PvSDataPoints.Text = "4"
                Dim curves As List(Of Series) = CType(GetType(GraphDataForm).GetMethod("DrawSinglePumpSystemCurveOnlyPumpComp", flags).Invoke(FORMGraphData, New Object() {True, True, False, Graph.AORPORProcessor.PumpSpeedEnum.None}), List(Of Series))
                Assert.Equal(3.0, curves(0).Points(0).Values(0) - curves(1).Points(0).Values(0), 3)
            End With
        Finally
            EnableMisaVoFeatures = False
            SolverTests.NewModel()
        End Try
    End Sub

    ' A compressor/fan curve window opened for a volume operating flow, of a pump whose curve is
    ' stored by mass flow to 100 lbm/sec, and then for a mass operating flow, of the pump's curve
    ' stored by volume flow to 100 ft3/sec, at a density of 50 lbm/ft3: the curve runs to 2 ft3/sec
    ' and to 5000 lbm/sec, shown in the preferred gal/min and lbm/hr.
    <Fact>
    Public Sub PumpCurveWindowPlotsTheCurveOnTheOperatingFlowBasis()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.PUMP, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        Dim pump As CJctCommon = JctObj(1)
        If pump.JPump.NumConfigs = 0 Then pump.JPump.AddPumpConfig()
        pump.JPump.CurrentConfig = 1
        pump.JPump.PressureUnits = "psid"
        With pump.JPump.PumpConfig(1)
            .CurveFitType = 1
            .NumCurveFitConsts = 1
            .CurveFitConstant(0) = 10
            .MaxGraphX = 100
            .UpdateCheckForDataExist()
        End With
        Dim preferred As String() = CType(ParameterData.PreferredUnits.Clone(), String())
        ParameterData.PreferredUnits(enumParameterType.Flow) = "gal/min"
        ParameterData.PreferredUnits(enumParameterType.MassFlow) = "lbm/hr"
        ParameterData.PreferredUnits(enumParameterType.Pressure) = "psid"
        Try
            For Each curveFlowType As Integer In {1, 0}
                pump.JPump.FlowType = curveFlowType
                pump.JPump.FlowUnits = If(curveFlowType = 1, "lbm/sec", "ft3/sec")
                Dim window As New PumpGraphForm With {.FormJctObj = pump, .LocalPumpIndex = 1, .ParameterSource = 0, .OperatingFlowType = 1 - curveFlowType, .OperatingDensity = 50}
                ' The window, and any message on the way (the pump has no power units), is closed.
                Dim timer As Timer = ImportPipingLayoutTests.MessageCloser(New List(Of String))
                window.ShowForm()
                timer.Stop()
                timer.Dispose()
                Assert.Equal(If(curveFlowType = 1, 2 * 448.831, 5000 * 3600), window.GRA_Curve.Series(0).Points.Cast(Of SeriesPoint)().Last().NumericalArgument, 0)
            Next
        Finally
            ParameterData.PreferredUnits = preferred
            SolverTests.NewModel()
        End Try
    End Sub

    ' Corrected compressor/fan curves drawn pump by pump when no pump station could be set up for
    ' the pump: the draw fails with a message and reports the error, where the error escaped it.
    <Fact>
    Public Sub PumpByPumpCurvesReportAPumpWithoutAStation()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.PUMP, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 900, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        SolverTests.AddPipe(JctObj(1), JctObj(2))
        SolverTests.AddPipe(JctObj(2), JctObj(3))
        AutoConnectAll(False)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        EnableMisaVoFeatures = True
        Try
            With FORMGraphData
                .tab_Specs.SelectedTabPage = .tab_PvS
                .ShowGraphTypes(.tab_Specs.SelectedTabPageIndex)
                .cmb_PvSCurveType.SelectedIndex = 0
                GetType(GraphDataForm).GetMethod("SetupPumpData", flags).Invoke(FORMGraphData, Nothing)
                .lst_PvSSinglePumps.BindStart()
                .lst_PvSSinglePumps.AFTListAdd(JctObj(2).Name, JctObj(2).Number)
                .lst_PvSSinglePumps.BindEnd()
                .lst_PvSSinglePumps.SelectedIndex = 0
                GetType(GraphDataForm).GetField("PumpCalcList", flags).SetValue(FORMGraphData, New List(Of GraphMultiPump) From {New GraphMultiPump With {.Tag = JctObj(2).Number, .showCatalog = True, .showCorrected = True}})
                GetType(GraphDataForm).GetField("PumpStationInfo", flags).SetValue(FORMGraphData, New List(Of PumpStationClass))
                .txt_PvSFlowStart.Text = "0"
                .txt_PvSFlowEnd.Text = "3"
                .cmb_PvSDataPoints.Text = "4"
                Dim failed As Boolean = False, messages As Integer = FORMGraph.ErrorMessages.Count
                .DrawMultiplePumpSystemCurveOnlyPumpsIndividual(True, True, failed)
                Assert.True(failed)
                Assert.Equal(messages + 1, FORMGraph.ErrorMessages.Count)
            End With
        Finally
            EnableMisaVoFeatures = False
            SolverTests.NewModel()
        End Try
    End Sub

End Class
