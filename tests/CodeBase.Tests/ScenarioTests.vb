Imports System.IO

' A scenario switch with results, through the scenario manager's own routines: a two-tank model is
' run, a child scenario is made from the base as the Scenario Manager's Create Child makes it
' (results kept), and it is loaded as the manager's Load Scenario loads it: the child shows the
' model's two junctions, defined, with the results. Last Scenario (View menu) goes back to the base
' (its junction table shown again) and then to the child again, with the model's two junctions and one pipe; the child's own upper
' tank pressure (80 psia, run again) comes back with its larger flow, the base's 50 psia with its own.
' Tools > Compare to Parent then shows the comparison window with the pressure of both, the junctions'
' elevation (a generic junction value) and the pipe's unchanged buried pipe data alike in both.
Public Class ScenarioTests

    <Fact>
    Public Sub ChildScenarioLoadsWithItsJunctionsAndLastScenarioGoesBack()
        TestProgram.SetUpProgram()
        ' The units notice the test model's fluid data brings up on each load is closed as the
        ' user does.
        Dim Closer As New Timer With {.Interval = 200}
        AddHandler Closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If TypeOf f Is GeneralOptionsForm Then f.Close() : Exit For
                                    Next
                                End Sub
        Closer.Start()
        ' The user watches the output window (it loads, with its junction grids).
        FORMMDI.SetActiveForm(FORMOutput)
        Try
            SolverTests.BuildTwoTanksModel()
            FORMMDI(ChecklistEnum.checkListDefinePipesJcts) = AreAllObjDefined()
            SolverTests.RunAsBatch("ScenarioTests" & Process.GetCurrentProcess().Id & ".aro")
            Dim Flow As Double = PipeObj(1).OutputFlowPipe

            Dim BasePath As String = ScenarioMgr.CurrentPathName
            Dim ChildPath As String = BasePath & ScenarioMgr.ScenarioPathSeparator & "High Pressure"
            ScenarioMgr.UpdateCurrentScenario(True)
            ScenarioMgr.AddScenario("High Pressure", ChildPath, BasePath, "", 0, False, False, 0, 0, False)
            Dim Child As Integer = ScenarioMgr.GetScenarioIndex(ChildPath)
            ScenarioMgr.Scenario(Child).CopyMeFrom(ScenarioMgr.Scenario(1), False)
            ScenarioMgr.SetRawDataRefForScenarios(Child)
            ScenarioMgr.Scenario(Child).CopyArchiveDataFrom(1)

            ScenarioMgr.UpdateCurrentScenario(True)
            FORMWorkspace.ClearLastView()
            ScenarioMgr.CurrentPathName = ChildPath
            ScenarioMgr.LoadNewScenario(ChildPath, False)

            Assert.Equal(ChildPath, ScenarioMgr.CurrentPathName)
            Assert.Equal(2, MaxJctIndex)
            Assert.True(AreAllObjDefined(), "the child scenario's junctions are not all defined")
            Assert.True(CBool(OutputData.IsThereOutput), "the child scenario shows no results")
            Assert.Equal(Flow, PipeObj(1).OutputFlowPipe, 6)

            ' The child's own value: its upper tank at 80 psia, run again.
            JctObj(1).JTank.SurfacePressure = 80
            DoFinalJctSpecXfer(1)
            SolverTests.RunAsBatch("ScenarioTests" & Process.GetCurrentProcess().Id & ".aro")
            Dim ChildFlow As Double = PipeObj(1).OutputFlowPipe
            Assert.True(ChildFlow > Flow, "80 psia gives no larger flow")

            FORMMDI.MNU_ViewLastScenario()
            Assert.Equal(BasePath, ScenarioMgr.CurrentPathName)
            Assert.Equal(2, MaxJctIndex)
            Assert.Equal(50, JctObj(1).JTank.SurfacePressure, 3)
            Assert.Equal(Flow, PipeObj(1).OutputFlowPipe, 6)
            ' The junction table shows the scenario's two junctions again.
            Assert.Equal(3, FORMOutput.GRDLST_JunctionOutput(0).Rows)
            ' And to the child again: its stored records still find their parent's objects, and
            ' its own tank pressure and results come back.
            FORMMDI.MNU_ViewLastScenario()
            Assert.Equal(ChildPath, ScenarioMgr.CurrentPathName)
            Assert.Equal(2, MaxJctIndex)
            Assert.Equal(1, MaxPipeIndex)
            Assert.Equal(80, JctObj(1).JTank.SurfacePressure, 3)
            Assert.Equal(ChildFlow, PipeObj(1).OutputFlowPipe, 6)
            ' Tools > Compare to Parent: its window lists the tank pressure of base and child, the
            ' elevation, and the buried pipe data the child kept from its parent.
            Dim Shown As String = ""
            AddHandler Closer.Tick, Sub()
                                        For Each f As AncestralData In Application.OpenForms.OfType(Of AncestralData).ToList()
                                            With f.AncestralDataView.GRD_AncestralData
                                                Shown = String.Join(vbLf, Enumerable.Range(0, .Rows).Select(Function(r) .TextMatrix(r, 1).Trim & "=" & .TextMatrix(r, 2) & "|" & .TextMatrix(r, 3)))
                                            End With
                                            f.Close()
                                        Next
                                    End Sub
            GetType(MDI_Form).GetMethod("Command_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMMDI, New Object() {FORMMDI.tb_Tools_MeVsParent, New DevExpress.XtraBars.ItemClickEventArgs(FORMMDI.tb_Tools_MeVsParent, FORMMDI.tb_Tools_MeVsParent.Links(0))})
            Assert.Contains("Pressure=50 psia|80 psia", Shown)
            Assert.Contains("Elevation=0 feet|0 feet", Shown)
            Assert.Contains("Buried Pipe Information=Conductivity = N/A, Soil Depth = N/A|Conductivity = N/A, Soil Depth = N/A", Shown)
        Finally
            Closer.Stop()
            SolverTests.NewModel()
            For Each f As String In Directory.GetFiles(Path.GetTempPath(), "ScenarioTests" & Process.GetCurrentProcess().Id & "*")
                File.Delete(f)
            Next
        End Try
    End Sub

    ' Tools > Scenario Comparison opens on the selection view, with the preference that hides
    ' parameters without differences. The user runs no comparison and clicks Close: the preference
    ' stays as it was.
    <Fact>
    Public Sub ComparisonClosedBeforeComparingKeepsTheDifferencePreference()
        TestProgram.SetUpProgram()
        Dim Before As Boolean = COMPDATA.GeneralPref.ScenCompareShowAllParams
        Dim Closer As New Timer With {.Interval = 200}
        AddHandler Closer.Tick, Sub()
                                    For Each f As AncestralData In Application.OpenForms.OfType(Of AncestralData).ToList()
                                        Closer.Stop()
                                        f.BTN_Close.PerformClick()
                                    Next
                                End Sub
        Closer.Start()
        Try
            COMPDATA.GeneralPref.ScenCompareShowAllParams = False
            GetType(MDI_Form).GetMethod("Command_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMMDI, New Object() {FORMMDI.tb_Tools_OpenScenarioCompare, New DevExpress.XtraBars.ItemClickEventArgs(FORMMDI.tb_Tools_OpenScenarioCompare, FORMMDI.tb_Tools_OpenScenarioCompare.Links(0))})
            Assert.False(COMPDATA.GeneralPref.ScenCompareShowAllParams, "Close saved the unshown grid's mode over the preference")
        Finally
            Closer.Stop()
            COMPDATA.GeneralPref.ScenCompareShowAllParams = Before
            IOFILES.Write_INI_GeneralPref()
        End Try
    End Sub

    ' Edit > Renumber Wizard in a child scenario, answered "Switch to Base Scenario", loads the base.
    <Fact>
    Public Sub RenumberWarningSwitchesToTheBaseScenario()
        TestProgram.SetUpProgram()
        Dim Answer As New Timer With {.Interval = 200}
        AddHandler Answer.Tick, Sub()
                                    For Each f As GeneralOptionsForm In Application.OpenForms.OfType(Of GeneralOptionsForm).ToList()
                                        If f.Text = "Renumber Options" Then f.OPT_GeneralOptions_Option2.Checked = True : f.BTN_OK.PerformClick() Else f.Close()
                                    Next
                                End Sub
        Answer.Start()
        Try
            SolverTests.BuildTwoTanksModel()
            Dim BasePath As String = ScenarioMgr.CurrentPathName
            Dim ChildPath As String = BasePath & ScenarioMgr.ScenarioPathSeparator & "Child"
            ScenarioMgr.UpdateCurrentScenario(True)
            ScenarioMgr.AddScenario("Child", ChildPath, BasePath, "", 0, False, False, 0, 0, False)
            Dim Child As Integer = ScenarioMgr.GetScenarioIndex(ChildPath)
            ScenarioMgr.Scenario(Child).CopyMeFrom(ScenarioMgr.Scenario(1), False)
            ScenarioMgr.SetRawDataRefForScenarios(Child)
            ScenarioMgr.UpdateCurrentScenario(True)
            ScenarioMgr.CurrentPathName = ChildPath
            ScenarioMgr.LoadNewScenario(ChildPath, False)
            BatchMode = True
            GetType(MDI_Form).GetMethod("RenumberWarning", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMMDI, Nothing)
            Assert.Equal(BasePath, ScenarioMgr.CurrentPathName)
        Finally
            Answer.Stop()
            SolverTests.NewModel()
        End Try
    End Sub

    ' Edit > Renumber's increment typed above the 1000 it allows, past what a 16-bit number holds,
    ' is cut back to 1000.
    <Fact>
    Public Sub RenumberIncrementAboveTheLimitIsCutTo1000()
        TestProgram.SetUpProgram()
        Dim Form As New RenumberForm()
        Try
            Form.Show()
            Form.CMB_Increment.Text = "40000"
            Assert.Equal("1000", Form.CMB_Increment.Text)
        Finally
            Form.Close()
        End Try
    End Sub

    ' Edit > Renumber Wizard with Pipes Only: a click off a slanting pipe's line, though inside the box
    ' round it, and on no junction or label, renumbers nothing.
    <Fact>
    Public Sub RenumberWizardClickBesideAPipeRenumbersNothing()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.DiagramWS.DocScale = 1
        FORMWorkspace.DiagramWS.DocPosition = New Drawing.PointF(0, 0)
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 400, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        SolverTests.AddPipe(JctObj(1), JctObj(2))
        AutoConnectAll(False)
        Dim Number As Integer = PipeObj(1).Number
        FORMMDI.MNU_EditRenumberWizard()
        Try
            FORMMDI.Renumberer.OPT_ObjectRenumber_PipesOnly.Checked = True
            FORMMDI.Renumberer.TXT_NextNumber.Text = "50"
            Dim View As Northwoods.Go.GoOverview = FORMWorkspace.DiagramRenumber
            Dim p As Drawing.Point = View.ConvertDocToView(New Drawing.PointF(450, 150))
            For Each Name As String In {"OnMouseDown", "OnMouseUp"}
                GetType(Control).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(View,
                    New Object() {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
            Next
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(View, New Object() {EventArgs.Empty})
            Assert.Equal(Number, PipeObj(1).Number)
        Finally
            FORMMDI.SetForRenumber(False)
            SolverTests.NewModel()
        End Try
    End Sub

    ' The Renumber Wizard's next number pasted with more digits than a 32-bit number holds is cut
    ' to 99999.
    <Fact>
    Public Sub RenumberWizardNextNumberPastTheLimitIsCutTo99999()
        TestProgram.SetUpProgram()
        Dim Form As New WrkspaceRenumberUC()
        Try
            Form.Show()
            Form.TXT_NextNumber.Text = "123456789012"
            Assert.Equal("99999", Form.TXT_NextNumber.Text)
        Finally
            Form.Close()
        End Try
    End Sub

    ' Tools > Compare Scenarios (custom) in a model with no pipes: the pipe list's Workspace button
    ' picks none, and the pipe list stays on the window.
    <Fact>
    Public Sub CompareWorkspacePipesWithNoPipesKeepsThePipeList()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        Dim Before, After As Boolean
        Dim Closer As New Timer With {.Interval = 300}
        AddHandler Closer.Tick, Sub()
                                    For Each f As AncestralData In Application.OpenForms.OfType(Of AncestralData).ToList()
                                        With f.AncestralDataSelect
                                            ' The objects-to-show section is opened, as its header's click opens it.
                                            .ACC_PipesJctsToShow.Expanded = True
                                            Application.DoEvents()
                                            Before = .GRD_ShowPipes.Visible
                                            .BTN_SelectPipes_Workspace.PerformClick()
                                            After = .GRD_ShowPipes.Visible
                                        End With
                                        f.Close()
                                    Next
                                End Sub
        Closer.Start()
        Try
            GetType(MDI_Form).GetMethod("Command_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMMDI, New Object() {FORMMDI.tb_CompareScen_Custom, New DevExpress.XtraBars.ItemClickEventArgs(FORMMDI.tb_CompareScen_Custom, FORMMDI.tb_CompareScen_Custom.Links(0))})
        Finally
            Closer.Stop()
            SolverTests.NewModel()
        End Try
        Assert.True(Before, "the pipe list was not shown")
        Assert.True(After, "the pipe list is gone")
    End Sub

End Class
