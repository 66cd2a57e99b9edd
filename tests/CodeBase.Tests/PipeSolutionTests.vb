' A steady run's pipe results, as the batch run makes them (the model and run of SolverTests): air
' flows from the 50 psia tank to the 20 psia tank, its static pressure falls along the pipe, the
' pipe's outlet reaches the low tank's pressure and the air stays near the tanks' 70 deg. F.
Public Class PipeSolutionTests

    <Fact>
    Public Sub SteadyRunPipePressureFallsAlongThePipe()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        SolverTests.RunAsBatch("PipeSolutionTests.aro")

        Dim pIn As Double = PipeObj(1).OutputPressureStatic(1)
        Dim pOut As Double = PipeObj(1).OutputPressureStatic(2)
        Dim poOut As Double = PipeObj(1).OutputPressureStag(2)
        Dim tIn As Double = PipeObj(1).OutputTemperatureStag(1)
        Dim flow As Double = PipeObj(1).OutputFlowPipe
        Assert.True(pIn < 50 AndAlso pOut < pIn, "the pipe's static pressure does not fall from the 50 psia tank along the pipe: " & pIn & " to " & pOut)
        Assert.True(Math.Abs(poOut - 20) < 0.5, "the pipe's outlet stagnation pressure is not the 20 psia tank's: " & poOut)
        Assert.True(tIn > 400 AndAlso tIn < 600, "the pipe's inlet temperature is not near the tanks' 530 deg. R: " & tIn)
        Assert.True(flow > 1 AndAlso flow < 2, "the flow is not that of 100 ft of 2 in pipe between 50 and 20 psia: " & flow)

        SolverTests.NewModel()
    End Sub

End Class
