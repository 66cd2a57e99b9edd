Imports System.IO

' The output window after a steady run (the run archives its results in the scenario and shows them
' from there): the pipe table lists the run's pipe with its mass flow, and the junction table both
' tanks. A model saved with its results shows them again when it is opened, as the Viewer opens it.
Public Class ResultsTests

    <Fact>
    Public Sub OutputWindowShowsTheRunsResults()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        ' The user watches the output window (it loads, with its junction grids), then runs.
        FORMMDI.SetActiveForm(FORMOutput)
        SolverTests.RunAsBatch("ResultsTests.aro")

        Assert.Equal(SolverErrorEnum.NO_ERRORS, SolverError)
        Assert.True(CBool(OutputData.IsThereOutput), "the run left no output")
        With FORMOutput.GRD_PipeOutput
            Assert.Equal(2, .Rows)
            Assert.Equal("1", .TextMatrix(1, 0).Trim())
            ' Headers wrap over lines ("Mass Flow", "Rate", "(lbm/sec)").
            Dim FlowCol As Integer = Enumerable.Range(1, .Cols - 1).First(Function(c) .TextMatrix(0, c).Replace(vbCrLf, " ").StartsWith("Mass Flow Rate"))
            Assert.Equal(PipeObj(1).OutputFlowPipe, CDbl(.TextMatrix(1, FlowCol)), 3)
        End With
        With FORMOutput.GRDLST_JunctionOutput(0)
            Assert.Equal(3, .Rows)
            Assert.Equal("1", .TextMatrix(1, 0).Trim())
            Assert.Equal("2", .TextMatrix(2, 0).Trim())
        End With

        SolverTests.NewModel()
    End Sub

    ' The pipe output's residence time (parameter 128, in seconds) is the pipe's length over the mean
    ' of its inlet and outlet velocities; the air speeds up along the pipe, so the two differ.
    <Fact>
    Public Sub ResidenceTimeUsesInletAndOutletVelocity()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        SolverTests.RunAsBatch("ResidenceTests.aro")

        Assert.Equal(SolverErrorEnum.NO_ERRORS, SolverError)
        Dim Values(1) As Double
        GetPipeOutputVars(Values, 128, "seconds", 1, False, False)
        Dim MeanVelocity As Double = (VelocityInPipe(1, 1) + VelocityInPipe(1, 2)) / 2
        Assert.True(Math.Abs(Values(1) * MeanVelocity / PipeObj(1).LengthTotalFeet - 1) < 0.0001, "the residence time is not length over the mean velocity: " & Values(1) & " s for " & PipeObj(1).LengthTotalFeet & " ft at " & MeanVelocity & " ft/s")

        SolverTests.NewModel()
    End Sub

    <Fact>
    Public Sub SavedResultsShowWhenTheModelOpens()
        TestProgram.SetUpProgram()
        FORMMDI.SetActiveForm(FORMOutput)
        SolverTests.BuildTwoTanksModel()
        SolverTests.RunAsBatch("ResultsSaved" & Process.GetCurrentProcess().Id & ".aro")
        Dim Flow As Double = PipeObj(1).OutputFlowPipe
        Dim file As String = ProjectPathName
        Try
            ' What SaveBuildFile runs once its Viewer check lets a save go ahead.
            ProjectName = file
            WriteBuildFile(0, 0, True, False, False)
            SolverTests.NewModel()
            Assert.False(CBool(OutputData.IsThereOutput))

            ProjectName = file
            OldProject()

            Assert.True(CBool(OutputData.IsThereOutput), "the opened model shows no output")
            Assert.Equal(Flow, PipeObj(1).OutputFlowPipe, 6)
            Assert.Equal(2, FORMOutput.GRD_PipeOutput.Rows)
        Finally
            SolverTests.NewModel()
            For Each f As String In Directory.GetFiles(Path.GetDirectoryName(file), Path.GetFileNameWithoutExtension(file) & "*")
                System.IO.File.Delete(f)
            Next
        End Try
    End Sub

    ' The general output's total heat transferred into the system is shown in the preferred heat-rate
    ' unit (Btu/hr here), not in the preferred flow-rate unit.
    <Fact>
    Public Sub TotalHeatTransferredShowsAHeatRateUnit()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        FORMMDI.SetActiveForm(FORMOutput)
        SolverTests.RunAsBatch("HeatTotalTests.aro")
        ' The error form as the program leaves it after "don't show again".
        Dim SavedMessageForm As GeneralOptionsForm = UNITS.UnitsConversionMessageForm
        Dim MessageForm As New GeneralOptionsForm("", "")
        MessageForm.RememberChecked = True
        UNITS.UnitsConversionMessageForm = MessageForm
        Try
            ParameterData.PreferredUnits(25) = "Btu/hr"
            SOLVMOD2.DispGenHeatTransfer()
            Dim Line As String = FORMOutput.LST_GeneralOutput.Items(FORMOutput.LST_GeneralOutput.Items.Count - 1).ToString()
            Assert.StartsWith("Total Heat Transferred Into System", Line)
            Assert.EndsWith(" Btu/hr", Line)
        Finally
            UNITS.UnitsConversionMessageForm = SavedMessageForm
            MessageForm.Dispose()
            SolverTests.NewModel()
        End Try
    End Sub

    ' Pipe output 92, the wall temperature's difference from the fluid, for the run's pipe once it has
    ' a convective heat transfer model with 100 deg. F outside: the ambient temperature less the log
    ' mean of the pipe's inlet and outlet temperatures.
    <Fact>
    Public Sub DeltaTFromWallIsGivenForAConvectivePipe()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        SolverTests.RunAsBatch("DeltaTWallTests.aro")

        Assert.Equal(SolverErrorEnum.NO_ERRORS, SolverError)
        Dim Values() As Double = {0, -1.0E+30}
        With PipeObj(1)
            .HeatTransferModel = HeatTransferModelEnum.htConvect
            .AmbientTemperatureUnits = "deg. F"
            .AmbientTemperature = 100
            GetPipeOutputVars(Values, 92, "", 1, False, False)
            Dim Expected As Double = .AmbientTemperatureDegR - CSng(GetLogMeanTemperature(.OutputPipeTemperature(1), .OutputPipeTemperature(2), .AmbientTemperatureDegR))
            Assert.Equal(Expected, Values(1), 3)
            Assert.True(Expected > 1, "no difference to the wall: " & Expected)
        End With

        SolverTests.NewModel()
    End Sub

End Class
