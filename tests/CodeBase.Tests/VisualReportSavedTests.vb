' The Viewer's visual report of a model saved with its results and report picks: the run's pipe
' mass flow in lbm/sec with 3 digits is picked (as the Visual Report Control's Show keeps it), the
' model is saved and opened again, and the Visual Report tab shows the pipe's label with its flow,
' by the pipe, where it stays when the report is shown again; the toolbar's Increase Font Size enlarges it,
' and its Legend lists the pick.
Public Class VisualReportSavedTests

    <Fact>
    Public Sub SavedReportPicksShowWhenTheModelOpens()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        SolverTests.RunAsBatch("VisualReportSaved" & Process.GetCurrentProcess().Id & ".aro")
        Dim file As String = ProjectPathName
        Try
            With VisualOutput
                .CurrentVRImage = 1
                .Digits = 3
                .NumPipeParams(1) = 1
                .PipeParameters(1, 1) = CInt(OP_PIPE.MassFlowRate)
                .PipeUnits(1, 1) = "lbm/sec"
            End With
            ProjectName = file
            WriteBuildFile(0, 0, True, False, False)
            SolverTests.NewModel()
            ProjectName = file
            OldProject()

            FORMMDI.SetActiveForm(FORMVisual)
            Application.DoEvents()

            Assert.Equal(3, VisualOutput.Digits)
            Assert.Equal("P1" & vbCrLf & "m'=1.32 lbm/sec", FORMVisual.LBL_ObjText(PipeObj(1).VRIndex).Text.TrimEnd())
            ' Shown again, each label stays where it was drawn, by its own pipe or junction.
            Dim at As Func(Of Integer, Drawing.PointF) = Function(i) New Drawing.PointF(FORMVisual.LBL_ObjText(i).Left, FORMVisual.LBL_ObjText(i).Top)
            Dim before As Drawing.PointF() = {at(PipeObj(1).VRIndex), at(JctObj(2).VRIndex)}
            DisplayVisualReport()
            Assert.Equal(New Drawing.PointF(PipeObj(1).XCenter, PipeObj(1).YCenter), before(0))
            Assert.Equal(before, New Drawing.PointF() {at(PipeObj(1).VRIndex), at(JctObj(2).VRIndex)})
            ' Increase Font Size on the report's toolbar: the labels are drawn one point above the report's
            ' font, the workspace font where none was picked.
            Dim inc As DevExpress.XtraBars.BarItem = FORMMDI.TB_VR_FONT_INC
            GetType(MDI_Form).GetMethod("Command_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMMDI, New Object() {inc, New DevExpress.XtraBars.ItemClickEventArgs(inc, inc.Links(0))})
            Assert.Equal(WorkspacePref.WkspFont.SizeInPoints + 1, FORMVisual.LBL_ObjText(PipeObj(1).VRIndex).Font.SizeInPoints)
            ' Legend on the same toolbar: a row names the abbreviation the label shows, its description and units.
            Dim legend As DevExpress.XtraBars.BarItem = FORMMDI.TB_VR_LEGEND
            GetType(MDI_Form).GetMethod("Command_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMMDI, New Object() {legend, New DevExpress.XtraBars.ItemClickEventArgs(legend, legend.Links(0))})
            Dim rows = CType(GetType(GoAFTLegend).GetField("TextSections", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(FORMVisual.PIC_Legend), List(Of GoAFTLegendTextSection))
            Assert.Equal("m' = Mass flow rate in pipe (lbm/sec)", rows(0).text)
        Finally
            OutputWindowTests.CloseSavedResults(file)
        End Try
    End Sub

    ' File > New after a report was shown: its labels and legend leave the Visual Report.
    <Fact>
    Public Sub NewModelClearsTheVisualReport()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        SolverTests.RunAsBatch("VisualReportNew" & Process.GetCurrentProcess().Id & ".aro")
        Dim file As String = ProjectPathName
        Try
            VisualOutput.CurrentVRImage = 1
            VisualOutput.NumPipeParams(1) = 1
            VisualOutput.PipeParameters(1, 1) = CInt(OP_PIPE.MassFlowRate)
            VisualOutput.PipeUnits(1, 1) = "lbm/sec"
            DisplayVisualReport()
            Dim shown As Northwoods.Go.GoObject() = {FORMVisual.LBL_ObjText(PipeObj(1).VRIndex), FORMVisual.PIC_Legend}
            Assert.True(shown.All(Function(o) FORMVisual.DiagramVR.Document.Contains(o)))
            SolverTests.NewModel()
            Assert.False(shown.Any(Function(o) FORMVisual.DiagramVR.Document.Contains(o)))
        Finally
            OutputWindowTests.CloseSavedResults(file)
        End Try
    End Sub

End Class
