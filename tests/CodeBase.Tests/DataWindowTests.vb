Imports System.Drawing
Imports System.IO
Imports System.Reflection

' The Model Data window and the tank and check valve windows. The program, set up as its start sets it
' up behind its checks, opens the two-tank model (written by the save path) or gets junctions placed
' and pipes drawn as the workspace places and draws them. The Model Data window shows a changed pipe
' when it is shown again; the tank window shows the tank's pressure and temperature and, opened for
' editing, keeps a pressure typed and confirmed with OK and takes the other tank's pressure through
' Copy Data From Jct.; the check valve
' window, opened as the workspace double-click opens it in the Viewer, is read-only and shows its
' connected pipes and Cv; the pipe window, opened the same way, shows the pipe's material and geometry.
Public Class DataWindowTests

    Private Shared Sub ClickMenu(ByVal Item As DevExpress.XtraBars.BarItem)
        Dim dispatch As MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        dispatch.Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Application.DoEvents()
    End Sub

    Private Shared Sub OpenTwoTanks()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "DataWindowTests" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(folder)
        ProjectName = Path.Combine(folder, "Two tanks.aro")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(StartForm).Assembly.Location), "Data", "Two tanks.aro"), ProjectName, True)
        OldProject()
    End Sub

    Private Shared Sub NewModel()
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        ClickMenu(FORMMDI.tb_File_new)
    End Sub

    <Fact>
    Public Sub ModelDataWindowShowsAChangeWhenShownAgain()
        TestProgram.SetUpProgram()
        OpenTwoTanks()
        Try
            ClickMenu(FORMMDI.tb_Window_ModelData)
            Assert.Equal("Name", FORMInput.GRD_PipeInput.TextMatrix(0, 1))
            Assert.Equal("feet", FORMInput.GRDLST_JunctionInput(JunctionTypeEnum.TANK).TextMatrix(1, 2))

            ' The pipe is renamed as a data change renames it, and the window is shown again.
            ClickMenu(FORMMDI.tb_Window_Workspace)
            PipeObj(1).Name = "Renamed Pipe"
            ModelChangeEffect(0)
            ClickMenu(FORMMDI.tb_Window_ModelData)
            Assert.Equal("Renamed Pipe", FORMInput.GRD_PipeInput.TextMatrix(1, 1))
            Assert.Equal("Name", FORMInput.GRD_PipeInput.TextMatrix(0, 1))
        Finally
            NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub TankWindowShowsTheTanksPressureAndTemperature()
        TestProgram.SetUpProgram()
        OpenTwoTanks()
        Try
            Dim f As TankForm = CType(OpenAndRead(1), TankForm)
            Assert.Equal("50", f.TXT_TankPressure.Text)
            Assert.Equal("psia", f.CMB_TankPressureUnits.Text)
            Assert.Equal("70", f.TXT_TankTemperature.Text)
            ' Under gravitational acceleration the elevation is no distance to a centerline.
            Assert.Equal("Ele&vation", f.FRM_Elevation.Text)
        Finally
            NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub TankWindowOKKeepsTheTypedPressure()
        TestProgram.SetUpProgram()
        OpenTwoTanks()
        Try
            ' The window opened for editing; the user types a pressure and clicks OK (a window
            ' still open a tick later is cancelled).
            Dim clicked As Boolean = False
            Dim timer As New Timer()
            timer.Interval = 500
            AddHandler timer.Tick, Sub()
                                       Dim f As TankForm = Application.OpenForms.OfType(Of TankForm)().FirstOrDefault()
                                       If f Is Nothing Then Return
                                       If clicked Then f.DialogResult = DialogResult.Cancel : Return
                                       clicked = True
                                       f.TXT_TankPressure.Text = "65"
                                       f.BTN_OK.PerformClick()
                                   End Sub
            FORMWorkspace.WorkspaceJctIndex = 1
            FORMWorkspace.WorkspacePipeIndex = 0
            timer.Start()
            OpenSpecWindow(0.0!, 0.0!, specwinUsageEnum.specwinUsageNormal)
            timer.Stop()
            timer.Dispose()
            Assert.Equal(65, JctObj(1).JTank.SurfacePressure, 3)
        Finally
            NewModel()
        End Try
    End Sub

    ' With output on screen, a typed pressure, OK and No at "Changing the model will clear the
    ' current output" (BatchMode answers no): the window stays open and the tank keeps its pressure.
    <Fact>
    Public Sub TankWindowKeepsThePressureWhenTheUserKeepsTheOutput()
        TestProgram.SetUpProgram()
        OpenTwoTanks()
        Dim before As Double = JctObj(1).JTank.SurfacePressure
        Dim closed As Boolean = True
        Try
            Dim clicked As Boolean = False
            Dim timer As New Timer()
            timer.Interval = 500
            AddHandler timer.Tick, Sub()
                                       Dim f As TankForm = Application.OpenForms.OfType(Of TankForm)().FirstOrDefault()
                                       If f Is Nothing Then Return
                                       If clicked Then closed = False : f.DialogResult = DialogResult.Cancel : Return
                                       clicked = True
                                       f.TXT_TankPressure.Text = "65"
                                       OutputData.IsThereOutput = 1
                                       GeneralPref.ConfirmClearOutput = 1
                                       BatchMode = True
                                       f.BTN_OK.PerformClick()
                                       BatchMode = False
                                   End Sub
            FORMWorkspace.WorkspaceJctIndex = 1
            FORMWorkspace.WorkspacePipeIndex = 0
            timer.Start()
            OpenSpecWindow(0.0!, 0.0!, specwinUsageEnum.specwinUsageNormal)
            timer.Stop()
            timer.Dispose()
            Assert.False(closed, "OK closed the window")
            Assert.Equal(before, JctObj(1).JTank.SurfacePressure, 3)
        Finally
            BatchMode = False
            OutputData.IsThereOutput = 0
            NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub TankWindowCopiesThePressureOfAnotherTank()
        TestProgram.SetUpProgram()
        OpenTwoTanks()
        Try
            ' In the lower tank's window the user picks the upper tank under Copy Data From Jct.,
            ' ticks Pressure in the window that comes up and clicks OK there.
            Dim picked As Boolean = False, ticked As Boolean = False
            Dim shownPressure As String = "", concentration As String = ""
            ' The upper tank balances energy but not concentration.
            JctObj(1).JTank.BalanceEnergy = -1 : JctObj(1).JTank.BalanceConcentration = 0
            Dim timer As New Timer()
            timer.Interval = 500
            AddHandler timer.Tick, Sub()
                                       Dim same As PipeSameAsForm = Application.OpenForms.OfType(Of PipeSameAsForm)().FirstOrDefault()
                                       If same IsNot Nothing Then
                                           If ticked Then Return
                                           ticked = True
                                           With same.GRD_SpecificPipeChanges
                                               For r As Integer = 0 To .Rows - 1
                                                   If .TextMatrix(r, 3) = "Pressure" Then .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, r, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                                                   If .TextMatrix(r, 3) = "Concentration balance" Then concentration = .TextMatrix(r, 4)
                                               Next
                                           End With
                                           same.BTN_OK.PerformClick()
                                           Return
                                       End If
                                       Dim f As TankForm = Application.OpenForms.OfType(Of TankForm)().FirstOrDefault()
                                       If f Is Nothing Then Return
                                       If Not picked Then
                                           picked = True
                                           f.BeginInvoke(Sub() f.CMB_SameAs.SelectedIndex = f.CMB_SameAs.AFTListGetIndex(1))
                                           Return
                                       End If
                                       shownPressure = f.TXT_TankPressure.Text
                                       f.DialogResult = DialogResult.Cancel
                                   End Sub
            FORMWorkspace.WorkspaceJctIndex = 2
            FORMWorkspace.WorkspacePipeIndex = 0
            timer.Start()
            OpenSpecWindow(0.0!, 0.0!, specwinUsageEnum.specwinUsageNormal)
            timer.Stop()
            timer.Dispose()
            Assert.Equal("50", shownPressure)
            Assert.Equal("OFF", concentration)
        Finally
            NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub CheckValveWindowShowsItsValveReadOnly()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.CHECK_VALVE, 300, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, False, "", "")
        AddPipe(5, JctObj(1), JctObj(2))
        AddPipe(7, JctObj(2), JctObj(3))
        AutoConnectAll(False)
        JctObj(2).JCheckValve.LossType = checkvalveLossTypeOptions.CVConstant
        JctObj(2).JCheckValve.LossValueUser = 42
        Try
            Dim f As CheckValveForm = CType(OpenAndRead(2), CheckValveForm)
            Assert.False(f.BTN_OK.Visible)
            Assert.True(f.LBL_ReadOnly.Visible)
            Assert.Equal("Close", f.BTN_Cancel.Text)
            Assert.Equal("5", f.LBL_ConnectedPipe_Upstream.Text)
            Assert.Equal("7", f.LBL_ConnectedPipe_Downstream.Text)
            Assert.True(f.OPT_Loss_Cv.Checked)
            Assert.Equal("42", f.TXT_Loss.Text)
        Finally
            NewModel()
        End Try
    End Sub

    <Fact>
    Public Sub PipeWindowShowsThePipesMaterialAndGeometry()
        TestProgram.SetUpProgram()
        OpenTwoTanks()
        Try
            Dim f As PipeForm = CType(OpenAndRead(0, 1), PipeForm)
            Assert.Equal("(User Specified)", f.CMB_Material.Text)
            Assert.Equal("Cylindrical Pipe", f.CMB_Geometry.Text)
            Assert.Equal("2", f.TXT_InnerDiameter.Text)
            Assert.Equal("inches", f.CMB_InnerDiameterUnits.Text)
        Finally
            NewModel()
        End Try
    End Sub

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

    ' Opens junction JctIndex's (or pipe PipeIndex's) window as the workspace double-click in the Viewer does and returns
    ' it once loaded; it is closed from a timer, as the user closes it, after its fields are read.
    Private Shared Function OpenAndRead(ByVal JctIndex As Integer, Optional ByVal PipeIndex As Integer = 0) As Form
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
        FORMWorkspace.WorkspacePipeIndex = PipeIndex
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
