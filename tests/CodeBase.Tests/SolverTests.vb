Imports System.Drawing
Imports System.IO

' A steady run, as the batch run makes it (RunBatch → StartSolver): a tank at high pressure, one
' pipe and a tank at low pressure, filled with air from the program's fluid data. The run ends
' with no solver error, gives output, and air flows from the high tank to the low one: its static
' pressure falls along the pipe, the pipe's outlet reaches the low tank's pressure and the air
' stays near the tanks' 70 deg. F.
Public Class SolverTests

    <Fact>
    Public Sub SteadyRunFlowsFromHighToLowPressure()
        TestProgram.SetUpProgram()
        BuildTwoTanksModel()
        RunAsBatch("SolverTests.aro")

        Assert.Equal(SolverErrorEnum.NO_ERRORS, SolverError)
        Assert.True(File.Exists(ScenarioMgr.ActiveScenario.TransientOutputFileNameFullPath.Replace("\", "/")), "the run wrote no output file")
        Dim pIn As Double = PipeObj(1).OutputPressureStatic(1)
        Dim pOut As Double = PipeObj(1).OutputPressureStatic(2)
        Dim poOut As Double = PipeObj(1).OutputPressureStag(2)
        Dim tIn As Double = PipeObj(1).OutputTemperatureStag(1)
        Dim flow As Double = PipeObj(1).OutputFlowPipe
        Assert.True(flow > 1 AndAlso flow < 2, "the flow is not that of 100 ft of 2 in pipe from the 50 psia tank to the 20 psia tank: " & flow)
        Assert.True(pIn < 50 AndAlso pOut < pIn, "the pipe's static pressure does not fall from the 50 psia tank along the pipe: " & pIn & " to " & pOut)
        Assert.True(Math.Abs(poOut - 20) < 0.5, "the pipe's outlet stagnation pressure is not the 20 psia tank's: " & poOut)
        Assert.True(tIn > 400 AndAlso tIn < 600, "the pipe's inlet temperature is not near the tanks' 530 deg. R: " & tIn)

        NewModel()
    End Sub

    ' A run that converges on the last flow iteration the Solution Control allows is converged: with
    ' the limit set to the iterations the two tanks model needs, the run ends with no error and the
    ' same flow.
    <Fact>
    Public Sub RunConvergingOnTheLastAllowedIterationHasNoError()
        TestProgram.SetUpProgram()
        BuildTwoTanksModel()
        RunAsBatch("SolverTests.aro")
        Assert.Equal(SolverErrorEnum.NO_ERRORS, SolverError)
        Dim Needed As Integer = TotalFlowIterations
        Dim Flow As Double = PipeObj(1).OutputFlowPipe
        Dim Limit As Integer = SolutionData.MaxIterations
        NewModel()

        BuildTwoTanksModel()
        SolutionData.MaxIterations = Needed
        Try
            RunAsBatch("SolverTests.aro")
            Assert.Equal(SolverErrorEnum.NO_ERRORS, SolverError)
            Assert.Equal(Flow, PipeObj(1).OutputFlowPipe, 6)
        Finally
            SolutionData.MaxIterations = Limit
            NewModel()
        End Try
    End Sub

    ' A valve with a Cv between the two tanks: after the run, the junction's calculated CdA (what
    ' the restriction outputs divide by) is the valve's effective flow area, above zero and below
    ' the 2 in pipe's area.
    <Fact>
    Public Sub ValveWithCvHasACalculatedFlowArea()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.VALVE, 300, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        SetTank(JctObj(1), 50)
        SetTank(JctObj(2), 45)
        With JctObj(3)
            .Elevation = 0 : .ElevationUnits = "feet"
            .InitialPressure = 47 : .InitialPressureUnits = "psia" : .InitialTemperature = 70 : .InitialTemperatureUnits = "deg. F"
        End With
        With JctObj(3).JValve
            .LossType = LissTypeEnum.lissGlobal : .LossValueUser = 20 : .XTUser = 0.7
        End With
        AddPipe(JctObj(1), JctObj(3))
        AddPipe(JctObj(3), JctObj(2))
        AutoConnectAll(False)
        For j = 1 To 3
            DoFinalJctSpecXfer(j)
        Next
        SetFluidAir()
        Try
            RunAsBatch("SolverTests.aro")
            Assert.Equal(SolverErrorEnum.NO_ERRORS, SolverError)
            Dim CdA As Double = JctObj(3).CdASolver(True)
            Assert.True(CdA > 0 AndAlso CdA < Math.PI / 4 * (2 / 12) ^ 2, "the valve's calculated CdA is not a flow area within the pipe's: " & CdA)
            ' Below turbulent flow (valve Re 5000) the air's pressure downstream of a Cv 20 valve lies
            ' between zero and the 50 psia upstream.
            Dim P2 As Double = SOLVMOD2.CalcDownStream_Pressure_NonTurb(1, 2, 50, 530, 0.5, 5000, 20, 2, 0.9, 1, 0.7)
            Assert.True(P2 > 0 AndAlso P2 < 50, "the valve's downstream pressure is not below its 50 psia upstream: " & P2)
        Finally
            NewModel()
        End Try
    End Sub

    ' A relief valve whose Cv curve comes from a data set given against head (pressure type 0): the
    ' run's set-up turns each head into a pressure difference with the fluid's density, so 10 ft
    ' of a 62.4 lbm/ft3 constant density fluid is 10 * 62.4 / 144 psid.
    <Fact>
    Public Sub ReliefValveCvCurveInHeadTakesTheFluidDensity()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.RELIEF_VALVE, 300, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        Dim Data As CRawDataSet = RawDataManager(RawDataManager.CreateRawDataSet("SolverTestsCv"))
        Data.ResetNumYGroups(1)
        Data.AddXYData(0, 0, 1, 0, False)
        Data.AddXYData(10, 5, 1, 0, False)
        Dim Density As Single = SystemData.Density, Units As String = SystemData.DensityUnits, Constant As Integer = SystemData.ConstantDensity
        Try
            SystemData.ConstantDensity = 1 : SystemData.Density = 62.4 : SystemData.DensityUnits = "lbm/ft3"
            JctObj(1).RawDataFileName = "SolverTestsCv"
            With JctObj(1).JReliefValve
                .CrackPressure = 10 : .CrackPressureUnits = "psid"
                .LossType = 5 : .VariableDataType = 1 : .PressureType = 0 : .PressureUnits = "feet"
            End With
            JctObj(1).SetupInitialSolverData(analysisTypeEnum.analysisTypeSteady)
            Assert.Equal(10 * 62.4 / 144, JctObj(1).JReliefValve.RawDataSetCv.XValue(2), 3)
        Finally
            SystemData.ConstantDensity = Constant : SystemData.Density = Density : SystemData.DensityUnits = Units
            NewModel()
        End Try
    End Sub

    ' The heat transfer through a jacketed pipe whose only layer is its wall: the 2 in pipe's 0.5 in
    ' wall of 10 Btu/hr-ft-R is a shell from the 1 in inner radius out to 1.5 in, so its conductance
    ' on the inner surface is k / (r ln(1.5 / 1)).
    <Fact>
    Public Sub JacketWallConductanceIsThatOfTheWallShell()
        TestProgram.SetUpProgram()
        BuildTwoTanksModel()
        Try
            With PipeObj(1)
                .ResetPipeIDandArea()
                .ResistanceGeometry = ResistanceGeomEnum.geompipe_jacket
                .DesignFactorHeatTransfer = 1
                .UpdateHTResistanceOrder()
                .HTResistance(2).Applied = True
                .HTResistance(2).ThicknessUnits = "inches"
                .HTResistance(2).Thickness = 0.5
                .WallConductivityConstantData(2) = 10
            End With
            Dim Profile(6) As Double
            Dim U As Single, SumQSumR As Double, hInternal As Single, hExternal As Single
            SolveMod.CalcWallTemperatureProfile(1, 0, 600, 20, 500, Profile, U, SumQSumR, hInternal, hExternal, False)
            Dim Expected As Double = 10 / (1 / 12 * Math.Log(1.5))
            Assert.True(Math.Abs(U - Expected) < 0.001 * Expected, "the wall's conductance is not that of the shell from 1 in to 1.5 in: " & U & " against " & Expected)
        Finally
            NewModel()
        End Try
    End Sub

    ' The window listing the junctions without a reference pressure, set up as the run's check sets
    ' it up for a system curve and after a junction changed its state: it shows that case's message.
    <Fact>
    Public Sub PressureNotDefinedShowsTheMessageOfItsCase()
        TestProgram.SetUpProgram()
        For Each Curve As Boolean In {True, False}
            Using form As New PressureNotDefinedForm
                form.IsSystemCurve = Curve
                form.IsAfterSpecialJctChange = Not Curve
                form.Show()
                Application.DoEvents()
                Assert.Contains(If(Curve, "pump/system curve", "has changed a junction state"), form.LBL_Message.Text)
                form.Close()
            End Using
        Next
    End Sub

    ' The model: two tanks (50 and 20 psia) joined by one pipe, placed and connected as on the
    ' workspace, with air.
    Friend Shared Sub BuildTwoTanksModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        SetTank(JctObj(1), 50)
        SetTank(JctObj(2), 20)
        AddPipe(JctObj(1), JctObj(2))
        AutoConnectAll(False)
        ' What each junction window runs when its data is accepted (the junction becomes defined).
        DoFinalJctSpecXfer(1)
        DoFinalJctSpecXfer(2)
        SetFluidAir()
    End Sub

    ' The batch run: a saved model (not "Untitled"), BatchMode on, then StartSolver.
    Friend Shared Sub RunAsBatch(ByVal ModelFileName As String)
        ProjectPathName = Path.Combine(Path.GetTempPath(), ModelFileName)
        ProjectName = Path.GetFileName(ProjectPathName)
        BatchMode = True
        Try
            StartSolver()
        Finally
            BatchMode = False
        End Try
    End Sub

    ' File > New through the menu's own dispatch, so the next test starts from a clean model.
    Friend Shared Sub NewModel()
        BatchMode = False
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        Dim dispatch As Reflection.MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        dispatch.Invoke(FORMMDI, New Object() {FORMMDI.tb_File_new, New DevExpress.XtraBars.ItemClickEventArgs(FORMMDI.tb_File_new, FORMMDI.tb_File_new.Links(0))})
        Application.DoEvents()
    End Sub

    Private Shared Sub SetTank(ByVal Jct As CJctCommon, ByVal Psia As Single)
        With Jct.JTank
            .SurfacePressure = Psia
            .SurfacePressureUnits = "psia"
            .Temperature = 70
            .TemperatureUnits = "deg. F"
        End With
        Jct.Elevation = 0
        Jct.ElevationUnits = "feet"
    End Sub

    ' A pipe drawn from the centre of one junction to the centre of the other.
    Friend Shared Sub AddPipe(ByVal FromJct As CJctCommon, ByVal ToJct As CJctCommon)
        MaxPipeIndex = MaxPipeIndex + 1
        ReDim Preserve PipeObj(MaxPipeIndex)
        PipeObj(MaxPipeIndex) = New CPipe
        With PipeObj(MaxPipeIndex)
            .PipeIndex = MaxPipeIndex
            .ScenarioName = ScenarioMgr.CurrentPathName
            .Number = FindAvailPipeNum(-1)
            .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
            FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
            .GoPipe.RealLink.AddPoint(New PointF(FromJct.CenterX, FromJct.CenterY))
            .GoPipe.RealLink.AddPoint(New PointF(ToJct.CenterX, ToJct.CenterY))
            .AddLengthSegment(100, 0)
            .LengthUnits = "feet"
            .ID = 2
            .IDUnits = "inches"
            .Roughness = 0.0018
            .RoughnessUnits = "inches"
        End With
    End Sub

    ' Air as a user fluid of the program's standard database, with the program's own air data (the
    ' constants SetupDemoFluidProps loads): molecular weight, reference enthalpy, specific heat,
    ' viscosity and conductivity fits in deg. R.
    Private Shared Sub SetFluidAir()
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.NumberOfProjectFluids = 1
        SystemData.DatabaseSource = DatabaseSourceTypeEnum.Database_AFTStandard
        SystemData.StateModel = StateModelEnum.StateModelIdealGas
        SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelReference
        With SystemData.ProjectFluid(1)
            .FluidName = "Air"
            .FluidType = 1
            .MolecularWeight = 28.97
            .TemperatureUnits = "deg. R"
            .MaxTemp = 1000
            .MinTemp = 200
            .RefTemp = 540
            .RefEnthalpy = 197.83
            .RefEnthalpyUnits = "Btu/lbm"
            .SpecificHeatUnits = "Btu/lbm-R"
            .SpecificHeatConstant(0) = 0.23878
            .SpecificHeatConstant(1) = 0.000015376
            .ViscosityUnits = "lbm/s-ft"
            .ViscosityConstant(0) = 0.0000106959348
            .ViscosityConstant(1) = 0.000000022659834
            .ViscosityConstant(2) = -0.000000000018025164
            .ThermalConductivityUnits = "Btu/hr-ft-R"
            .ThermalConductivityConstant(0) = 0.013395
            .ThermalConductivityConstant(1) = 0.00001954
        End With
    End Sub

    ' A valve given by its Kv of 17 between the two tanks, with an open-percent table of Kv against
    ' flow area (0.1 in2 for each unit of Kv): after the run, the valve summary's flow area column
    ' reads the table at the valve's Kv, 1.7 in2.
    <Fact>
    Public Sub KvValveFlowAreaIsReadFromItsOpenPercentTable()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.VALVE, 300, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        SetTank(JctObj(1), 50)
        SetTank(JctObj(2), 45)
        With JctObj(3)
            .Elevation = 0 : .ElevationUnits = "feet"
            .InitialPressure = 47 : .InitialPressureUnits = "psia" : .InitialTemperature = 70 : .InitialTemperatureUnits = "deg. F"
        End With
        With JctObj(3).JValve
            .LossType = LissTypeEnum.lissKv : .LossValueUser = 17 : .XTUser = 0.7
        End With
        AddPipe(JctObj(1), JctObj(3))
        AddPipe(JctObj(3), JctObj(2))
        AutoConnectAll(False)
        For j = 1 To 3
            DoFinalJctSpecXfer(j)
        Next
        SetFluidAir()
        Try
            RunAsBatch("SolverTests.aro")
            Assert.Equal(SolverErrorEnum.NO_ERRORS, SolverError)
            With JctObj(3).JValve.OpenPctInfo
                .AddXYData(0, 0, 1) : .AddXYData(0, 0, 2, 1)
                .AddXYData(100, 100, 1) : .AddXYData(100, 10, 2, 2)
                .YUnits(2) = "inches2"
            End With
            Dim Rows() As Integer = {0, 3}, Area(1) As Double
            GetValveSumOutputVars(1, Rows, Area, 10, "inches2", 1, True, -1, False)
            Assert.Equal(1.7, Area(1), 3)
        Finally
            NewModel()
        End Try
    End Sub

End Class
