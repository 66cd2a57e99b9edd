Imports System.Drawing

' The branch, spray discharge and pump windows. The program, set up as its start sets it up behind its
' checks, gets a tank, a branch and a spray discharge placed as the workspace places them and pipes
' 5 (tank to branch) and 7 (branch to spray) drawn as it draws them; each window, opened as the
' workspace double-click opens it in the Viewer, shows its connected pipes and the spray its loss
' model. A pump with a HEAD curve imported from an EPANET file shows its curve in its window. A heat
' exchanger with a tube configuration shows its tube material (a catalog one or "(User Specified)"),
' inner diameter and units. A check valve's and a general component's window show the basis area for the loss model.
Public Class JunctionWindowTests

    <Fact>
    Public Sub ImportedPumpWindowDrawsItsCurve()
        Dim inp As String = String.Join(vbLf, {
            "[JUNCTIONS]", " 2	10	0	;", "", "[RESERVOIRS]", " 1	200	;", "",
            "[PUMPS]", " 21	1	2	HEAD 1	;", "", "[CURVES]", " 1	0	300", " 1	500	250", " 1	1000	150", "",
            "[OPTIONS]", " Units	GPM", "", "[COORDINATES]", " 1	0	0", " 2	100	0", "", "[END]", ""})
        Dim folder As String = ImportPipingLayoutTests.WriteFile("pump.inp", inp)
        Try
            ImportPipingLayoutTests.ImportThroughWizard(FORMMDI.tb_File_Import_EPANet, folder, New List(Of String))
            ImportPipingLayoutTests.CloseWizard()
            Dim pump As Integer = Array.FindIndex(JctObj, Function(j) j IsNot Nothing AndAlso j.JctType = JunctionTypeEnum.PUMP)
            Dim f As PumpForm = CType(OpenAndRead(pump), PumpForm)
            Dim points = f.GRA_Curve.Series(0).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)()
            Assert.Equal({"0:300", "500:250", "1000:150"}, points.Select(Function(pt) pt.NumericalArgument & ":" & pt.Values(0)).ToArray())
        Finally
            SolverTests.NewModel()
            IO.Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub BranchWindowListsItsConnectedPipes()
        PlaceTankBranchSpray()
        Try
            Dim f As BranchForm = CType(OpenAndRead(2), BranchForm)
            Assert.Equal({"5 In", "7 Out"}, PipeRows(f.GRD_PipeData, 2))
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' A branch whose transient starts on an event at the tank (its liquid height) still names the
    ' tank once the tank is renumbered.
    <Fact>
    Public Sub BranchEventFollowsTheRenumberedTank()
        PlaceTankBranchSpray()
        Try
            With JctObj(2).JBranch
                .JctHasEvents = True
                .AbsoluteTime = TransientTypeEnum.TransientTypeSingleEvent
                .EventParameter(0) = eventEnum.eventReservoirLiquidHeight
                .EventFirstObject(0) = JctObj(1).Number
            End With
            JctObj(1).Number = 10
            Assert.Equal(10, JctObj(2).JBranch.EventFirstObject(0))
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub SprayWindowShowsItsLossModelAndPipe()
        PlaceTankBranchSpray()
        JctObj(3).JSpray.LossType = JunctionLossModelName.JctCdSpray
        JctObj(3).JSpray.LossValue = 0.5
        Try
            Dim f As SprayForm = CType(OpenAndRead(3), SprayForm)
            Assert.True(f.OPT_Loss_CdSpray.Checked)
            Assert.Equal("0.5", f.TXT_Loss.Text)
            Assert.Equal({"7 In"}, PipeRows(f.GRD_PipeData, 1))
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub HeatExchangerWindowShowsItsTubeMaterial()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        For j As Integer = 1 To 2
            FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.HEAT_EXCH, 200 * j, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
            With JctObj(j).JHeatExch
                .LossType = 4 : .TubeID = 1.049 : .TubeIDUnits = "inches" : .TubeLengthPerPass = 10 : .TubeLengthUnits = "feet"
            End With
        Next
        JctObj(2).JHeatExch.TubeMaterial = "Steel" : JctObj(2).JHeatExch.TubeSize = "1 inch" : JctObj(2).JHeatExch.TubeType = "STD (schedule 40)"
        Try
            For Each material As String In {"(User Specified)", "Steel"}
                Dim f As HexForm = CType(OpenAndRead(If(material = "Steel", 2, 1)), HexForm)
                Assert.Equal(material & " 1.049 inches 10 feet", String.Join(" ", f.CMB_Material.Text, f.TXT_InnerDiameter.Text, f.CMB_InnerDiameterUnits.Text, f.TXT_Length.Text, f.CMB_LengthUnits.Text))
            Next
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub CheckValveWindowShowsItsBasisArea()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.CHECK_VALVE, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        JctObj(1).JCheckValve.BaseAreaType = BaseAreaTypeEnum.baseareaDownstream
        Try
            Assert.Equal("Downstream Pipe", CType(OpenAndRead(1), CheckValveForm).CMB_BaseAreaType.Text)
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub BasisAreaListsShowTheirChoice()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.GENCOMP, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.HEAT_EXCH, 300, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.ELBOW, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        JctObj(1).JGenComp.BaseAreaType = BaseAreaTypeEnum.baseareaDownstream
        Try
            Assert.Equal("Downstream Pipe", CType(OpenAndRead(1), GeneralComponentForm).CMB_BaseAreaType.Text)
            ' The heat exchanger and the elbow show the first type.
            Assert.Equal("Upstream Pipe", CType(OpenAndRead(2), HexForm).CMB_BaseAreaType.Text)
            Assert.Equal("Upstream Pipe", CType(OpenAndRead(3), ElbowForm).CMB_BaseAreaType.Text)
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub VenturiWindowShowsItsLoss()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.VENTURI, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        JctObj(1).JVenturi.LossType = GlobalMod.lossTypeEnum.lossKminor
        JctObj(1).JVenturi.LossValueUser = 0.7
        Try
            Dim f As VenturiForm = CType(OpenAndRead(1), VenturiForm)
            Assert.True(f.OPT_Loss_KConstant.Checked)
            Assert.Equal("0.7", f.TXT_Loss.Text)
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    Private Shared Sub PlaceTankBranchSpray()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 300, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.SPRAY, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        AddPipe(5, JctObj(1), JctObj(2))
        AddPipe(7, JctObj(2), JctObj(3))
        AutoConnectAll(False)
    End Sub

    ' Rows 1 to Count of a window's pipe table as "pipe direction", in pipe order.
    Private Shared Function PipeRows(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Count As Integer) As String()
        Return Enumerable.Range(1, Count).Select(Function(r) Grid.TextMatrix(r, 0) & " " & Grid.TextMatrix(r, 1)).OrderBy(Function(t) t).ToArray()
    End Function

    ' A pipe numbered Number drawn from the centre of one junction to the centre of the other.
    Private Shared Sub AddPipe(ByVal Number As Integer, ByVal FromJct As CJctCommon, ByVal ToJct As CJctCommon)
        MaxPipeIndex = MaxPipeIndex + 1
        ReDim Preserve PipeObj(MaxPipeIndex)
        PipeObj(MaxPipeIndex) = New CPipe
        With PipeObj(MaxPipeIndex)
            .PipeIndex = MaxPipeIndex
            .ScenarioName = ScenarioMgr.CurrentPathName
            .Number = Number
            .GoPipe.AFTPipe = PipeObj(MaxPipeIndex)
            FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
            .GoPipe.RealLink.AddPoint(New PointF(FromJct.CenterX, FromJct.CenterY))
            .GoPipe.RealLink.AddPoint(New PointF(ToJct.CenterX, ToJct.CenterY))
        End With
    End Sub

    ' Opens junction JctIndex's window as the workspace double-click in the Viewer does and returns
    ' it once loaded; it is closed from a timer, as the user closes it.
    Private Shared Function OpenAndRead(ByVal JctIndex As Integer) As Form
        Dim shown As Form = Nothing
        Dim read As Form = Nothing
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing Then Return
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   read = f
                                   f.DialogResult = DialogResult.Cancel
                               End Sub
        FORMWorkspace.WorkspaceJctIndex = JctIndex
        FORMWorkspace.WorkspacePipeIndex = 0
        timer.Start()
        Try
            OpenSpecWindow(0.0!, 0.0!, specwinUsageEnum.specwinUsageDataReview)
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return read
    End Function

End Class
