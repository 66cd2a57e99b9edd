Imports System.Drawing
Imports System.IO

' Saving and opening a model: the program, set up as its start sets it up behind its checks, gets a
' tank and a branch placed as the workspace places them, a pipe between them, data values and a
' second scenario made by the scenario manager. The model is written by what SaveBuildFile runs once
' its Viewer check (CheckDemoFileSave, which stays in force) lets a save go ahead, File > New clears
' it, and it is opened as the command line opens it (OldProject).
' The pipe, the junctions, their data and the scenarios come back, the second scenario with its own
' transient stop time.
Public Class ModelFileTests

    <Fact>
    Public Sub SavedModelOpensWithItsPipesJunctionsDataAndScenarios()
        TestProgram.SetUpProgram()

        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        JctObj(1).Name = "Supply Tank"
        JctObj(1).Elevation = 12.5
        JctObj(1).ElevationUnits = "feet"
        JctObj(1).JTank.SurfacePressure = 50
        JctObj(1).JTank.SurfacePressureUnits = "psia"
        JctObj(2).Name = "Outlet Branch"
        JctObj(2).Elevation = 3.25
        JctObj(2).ElevationUnits = "meters"
        AddPipe(JctObj(1), JctObj(2))
        AutoConnectAll(False)
        Dim child As Integer = ScenarioMgr.CloneScenario(1, ScenarioMgr.Scenario(1).FullPath, False, "Second Case")
        Assert.True(child > 0, "the scenario manager made no second scenario")
        ' The second scenario, loaded as the scenario manager loads it, gets its own transient stop
        ' time; the base is loaded again before the save.
        Dim basePath As String = ScenarioMgr.CurrentPathName
        Dim childPath As String = ScenarioMgr.Scenario(child).FullPath
        LoadScenario(childPath)
        TransientControl.StopTime = 7.5
        LoadScenario(basePath)

        Dim expectedJcts As List(Of String) = Enumerable.Range(1, MaxJctIndex).Select(Function(j) JctText(JctObj(j))).ToList()
        Dim expectedPipes As List(Of String) = Enumerable.Range(1, MaxPipeIndex).Select(Function(p) PipeText(PipeObj(p))).ToList()
        Dim expectedScenarios As List(Of String) = ScenarioNames()

        Dim file As String = Path.Combine(Path.GetTempPath(), "ModelFileTests" & Process.GetCurrentProcess().Id & ".aro")
        Try
            ProjectPathName = file
            ProjectName = file
            WriteBuildFile(0, 0, True, False, False)
            Assert.True(ModelFileSaveSuccessful(), "the model file was not written whole")

            FORMMDI.MNU_FileNew()
            Assert.Equal(0, MaxJctIndex)

            ProjectName = file
            OldProject()

            Assert.Equal(" - " & Path.GetFileName(file), FORMMDI.Text.Substring(FORMMDI.Text.Length - Path.GetFileName(file).Length - 3))
            Assert.Equal(String.Join(vbLf, expectedScenarios), String.Join(vbLf, ScenarioNames()))
            Assert.Equal(String.Join(vbLf, expectedJcts), String.Join(vbLf, Enumerable.Range(1, MaxJctIndex).Select(Function(j) JctText(JctObj(j)))))
            Assert.Equal(String.Join(vbLf, expectedPipes), String.Join(vbLf, Enumerable.Range(1, MaxPipeIndex).Select(Function(p) PipeText(PipeObj(p)))))
            ' The second scenario reads its own transient control section back.
            LoadScenario(childPath)
            Assert.Equal(7.5, TransientControl.StopTime, 3)
        Finally
            ' File > New afterwards, answered No to "Save changes?".
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            FORMMDI.MNU_FileNew()
            For Each f As String In Directory.GetFiles(Path.GetDirectoryName(file), Path.GetFileNameWithoutExtension(file) & ".*")
                System.IO.File.Delete(f)
            Next
        End Try
    End Sub

    ' Analysis > Cost > Calculate Capital Cost on, the model is saved and opened, twice: the second
    ' save writes the KBase file name ("None") that the first open gave its scenario, and the model
    ' opens again with its junctions and pipe.
    <Fact>
    Public Sub ModelSavedWithCapitalCostsOpensAgain()
        TestProgram.SetUpProgram()

        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        AddPipe(JctObj(1), JctObj(2))
        AutoConnectAll(False)

        Dim file As String = Path.Combine(Path.GetTempPath(), "ModelFileCostTests" & Process.GetCurrentProcess().Id & ".aro")
        Try
            For Opened As Integer = 1 To 2
                FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
                ProjectPathName = file
                ProjectName = file
                WriteBuildFile(0, 0, True, False, False)
                Assert.True(ModelFileSaveSuccessful(), "the model file was not written whole")

                FORMMDI.MNU_FileNew()
                FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelCostReportOnly)
                ProjectName = file
                OldProject()

                Assert.Equal(2, MaxJctIndex)
                Assert.Equal(1, MaxPipeIndex)
            Next
        Finally
            FORMMDI.MNU_Analysis_CostCalc(optlevelEnum.optlevelNone)
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            FORMMDI.MNU_FileNew()
            For Each f As String In Directory.GetFiles(Path.GetDirectoryName(file), Path.GetFileNameWithoutExtension(file) & ".*")
                System.IO.File.Delete(f)
            Next
        End Try
    End Sub

    Private Shared Function JctText(ByVal Jct As CJctCommon) As String
        Return String.Join("|", Jct.Number, Jct.JctType, Jct.Name, Jct.Elevation, Jct.ElevationUnits, If(Jct.JctType = JunctionTypeEnum.TANK, Jct.JTank.SurfacePressure & Jct.JTank.SurfacePressureUnits, ""), Jct.NumberOfPipes, Jct.PipeNumber(1))
    End Function

    Private Shared Function PipeText(ByVal Pipe As CPipe) As String
        Return String.Join("|", Pipe.Number, Pipe.Name, JctNumber(Pipe.JctIndexAtPipeEnd(1)), JctNumber(Pipe.JctIndexAtPipeEnd(2)), Pipe.LengthTotal, Pipe.LengthUnits, Pipe.ID, Pipe.IDUnits, Pipe.Roughness, Pipe.RoughnessUnits)
    End Function

    Private Shared Function JctNumber(ByVal JctIndex As Integer) As String
        Return If(JctIndex > 0, CStr(JctObj(JctIndex).Number), "none")
    End Function

    ' Load Scenario as the scenario manager runs it; the notice that the model's results file is
    ' missing (it was never run) is closed as the user closes it.
    Private Shared Sub LoadScenario(ByVal ScenarioPath As String)
        Dim Closer As New Timer With {.Interval = 200}
        AddHandler Closer.Tick, Sub()
                                    Dim b As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.GetType().Name.Contains("MessageBox"))
                                    If b IsNot Nothing Then b.Close()
                                End Sub
        Closer.Start()
        Try
            ScenarioMgr.UpdateCurrentScenario(True)
            FORMWorkspace.ClearLastView()
            ScenarioMgr.CurrentPathName = ScenarioPath
            ScenarioMgr.LoadNewScenario(ScenarioPath, False)
        Finally
            Closer.Stop()
        End Try
    End Sub

    Private Shared Function ScenarioNames() As List(Of String)
        Return Enumerable.Range(1, ScenarioMgr.NumScenarios).Select(Function(s) ScenarioMgr.Scenario(s).FullPath).ToList()
    End Function

    ' A pipe drawn from the centre of one junction to the centre of the other.
    Private Shared Sub AddPipe(ByVal FromJct As CJctCommon, ByVal ToJct As CJctCommon)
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
            .Name = "Joining Pipe"
            .AddLengthSegment(120, 0)
            .LengthUnits = "feet"
            .ID = 2
            .IDUnits = "inches"
            .Roughness = 0.0018
            .RoughnessUnits = "inches"
        End With
    End Sub

End Class
