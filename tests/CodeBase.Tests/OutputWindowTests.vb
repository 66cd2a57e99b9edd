Imports System.IO

' Results on screen: the user opens a model saved with its results and then clicks the Output tab
' (the output window loads only then, under the docking stand-in). The window shows the general
' results, the pipe table with the run's flow and the junction table, and no directions label.
Public Class OutputWindowTests

    <Fact>
    Public Sub OpenedResultsShowWhenOutputTabIsClicked()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        SolverTests.RunAsBatch("OutputWindow" & Process.GetCurrentProcess().Id & ".aro")
        Dim Flow As Double = PipeObj(1).OutputFlowPipe
        Dim file As String = ProjectPathName
        Try
            ProjectName = file
            WriteBuildFile(0, 0, True, False, False)
            SolverTests.NewModel()
            ProjectName = file
            OldProject()

            FORMMDI.SetActiveForm(FORMOutput)
            Application.DoEvents()

            With FORMOutput
                Assert.False(.LBL_Directions.Visible)
                Assert.True(.LST_GeneralOutput.Items.Count > 0)
                Assert.True(.GRD_PipeOutput.Visible AndAlso .GRD_PipeOutput.Width > 1, "pipe table not on screen")
                Assert.Equal(2, .GRD_PipeOutput.Rows)
                Dim FlowCol As Integer = Enumerable.Range(1, .GRD_PipeOutput.Cols - 1).First(Function(c) .GRD_PipeOutput.TextMatrix(0, c).Replace(vbCrLf, " ").StartsWith("Mass Flow Rate"))
                Assert.Equal(Flow, CDbl(.GRD_PipeOutput.TextMatrix(1, FlowCol)), 3)
                Assert.True(.P3.Visible, "junction table not shown")
                Assert.Equal(3, .GRDLST_JunctionOutput(0).Rows)
            End With
        Finally
            SolverTests.NewModel()
            For Each f As String In Directory.GetFiles(Path.GetDirectoryName(file), Path.GetFileNameWithoutExtension(file) & "*")
                System.IO.File.Delete(f)
            Next
        End Try
    End Sub

End Class
