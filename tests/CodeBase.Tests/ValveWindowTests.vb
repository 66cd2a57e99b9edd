Imports System.IO

' The valve junction windows on a model imported from EPANET. The program, set up as its start sets
' it up behind its checks, imports a small network through File > Import Piping Layout From >
' EPANET (the wizard, as ImportPipingLayoutTests drives it); a junction's window is then opened as
' the workspace double-click opens it in the Viewer, and read.
Public Class ValveWindowTests

    ' A reservoir, a pipe, a TCV, whose setting (3.5) the import stores as the valve's user loss
    ' (Cv), and an FCV. The valve window copies the valve's data into its own junction and shows Cv
    ' 3.5 with its connected pipes; the control valve window shows the FCV's flow setpoint.
    <Fact>
    Public Sub ValveWindowShowsTheImportedValvesLoss()
        Dim inp As String = String.Join(vbLf, {
            "[JUNCTIONS]", " 2	10	0	;", " 3	10	0	;", " 4	9	0	;", " 5	9	0	;", " 6	9	0	;", "",
            "[RESERVOIRS]", " 1	200	;", "",
            "[PIPES]", " 41	1	2	100	12	100	0	Open	;", " 42	3	4	100	12	100	0	Open	;", " 43	5	6	100	12	100	0	Open	;", "",
            "[VALVES]", " 35	2	3	12	TCV	3.5	0	;", " 36	4	5	12	FCV	300	0	;", "",
            "[OPTIONS]", " Units	GPM", "",
            "[COORDINATES]", " 1	0	0", " 2	100	0", " 3	200	0", " 4	300	0", " 5	400	0", " 6	500	0", "", "[END]", ""})
        Dim folder As String = ImportPipingLayoutTests.WriteFile("net.inp", inp)
        Dim messages As New List(Of String)
        Try
            ImportPipingLayoutTests.ImportThroughWizard(FORMMDI.tb_File_Import_EPANet, folder, messages)
            ImportPipingLayoutTests.CloseWizard()
            Dim tcv As Integer = Array.FindIndex(JctObj, Function(j) j IsNot Nothing AndAlso j.JctType = JunctionTypeEnum.VALVE)
            Assert.True(tcv > 0, "no valve imported; messages: " & String.Join(vbLf, messages))
            Dim f As ValveForm = CType(OpenAndRead(tcv), ValveForm)
            Assert.True(f.OPT_Loss_CvConstant.Checked, "the valve's loss model is not Cv")
            Assert.Equal("3.5", f.TXT_Loss.Text)
            Assert.Contains(PipeObj, Function(p) p IsNot Nothing AndAlso CStr(p.Number) = f.LBL_ConnectedPipe_Upstream.Text)
            ' The FCV's setting (300) is a flow in the file's units (GPM): its window shows it as the setpoint.
            Dim fcv As Integer = Array.FindIndex(JctObj, Function(j) j IsNot Nothing AndAlso j.JctType = JunctionTypeEnum.CONTROL_VALVE)
            Dim c As ControlValveForm = CType(OpenAndRead(fcv), ControlValveForm)
            Assert.Equal("300 gal/min", c.TXT_Control.Text & " " & c.CMB_ControlUnits.Text)
        Finally
            ImportPipingLayoutTests.CloseWizard()
            SolverTests.NewModel()
            Directory.Delete(folder, True)
        End Try
    End Sub

    ' The valve window and the save path copy a valve's data by writing and reading it back with the
    ' valve's data version: a valve with Cv, FD, FL and Xt, saved as SaveBuildFile writes a model and
    ' opened as the command line opens one, comes back with the same data.
    <Fact>
    Public Sub SavedValveOpensWithItsData()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.VALVE, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        With JctObj(1).JValve
            .LossType = 0 : .LossValueUser = 3.5 : .FD = 0.5 : .FL = 0.7 : .XTUser = 0.3
        End With
        Dim saved As String = JctObj(1).JValve.BuildJctTypeData(False)
        Dim file As String = Path.Combine(Path.GetTempPath(), "ValveWindowTests" & Process.GetCurrentProcess().Id & ".aro")
        Try
            ProjectPathName = file
            ProjectName = file
            WriteBuildFile(0, 0, True, False, False)
            SolverTests.NewModel()
            ProjectName = file
            OldProject()
            Assert.Equal(saved, JctObj(1).JValve.BuildJctTypeData(False))
        Finally
            SolverTests.NewModel()
            For Each f As String In Directory.GetFiles(Path.GetDirectoryName(file), Path.GetFileNameWithoutExtension(file) & ".*")
                System.IO.File.Delete(f)
            Next
        End Try
    End Sub

    ' A valve with an outlet elevation of its own shows it in its window, "Same as Inlet" unticked.
    <Fact>
    Public Sub ValveWindowShowsItsOutletElevation()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.VALVE, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        With JctObj(1)
            .SecondElevationUsed = 1 : .ElevationUnits = "feet" : .Elevation = 10 : .ElevationOut = 12
        End With
        Try
            Dim f As ValveForm = CType(OpenAndRead(1), ValveForm)
            Assert.Equal("12 False", f.TXT_ElevationOut.Text & " " & f.CHK_ElevationSame.Checked)
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' A valve whose loss multiplier table holds a loss multiplier alone (the other columns stored as
    ' missing, as the window stores empty cells) shows that multiplier and leaves the other columns
    ' blank.
    <Fact>
    Public Sub ValveWindowLeavesMissingMultipliersBlank()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.VALVE, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        With JctObj(1).JValve.LossMultipliers
            Dim row As Integer = .AddXYData(4, 1.2, 1, -2, False)
            For g As Integer = 2 To 8
                .AddXYData(4, CSng(GetSpecialOutputFlags(3)), g, row, False)
            Next
        End With
        Try
            Dim f As ValveForm = CType(OpenAndRead(1), ValveForm)
            Assert.Equal("4|1.2|||", String.Join("|", {1, 2, 4, 6, 8}.Select(Function(c) f.GRD_LossMultiplier.TextMatrix(1, c))))
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' Fill Xt From Open Percent Table on a valve whose Cv stays at 100 from 90 to 100 percent open,
    ' with a Cv entered in the first transient: the button's work ends without an exception
    ' (messages go to the batch list, as in a batch run).
    <Fact>
    Public Sub FillXtSurvivesARepeatedCvInTheOpenPercentTable()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.VALVE, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        With JctObj(1).JValve
            .AddOpenPct_Arrow(50, 80, CSng(GetSpecialOutputFlags(3)), 0.7)
            .AddOpenPct_Arrow(90, 100, CSng(GetSpecialOutputFlags(3)), 0.7)
            .AddOpenPct_Arrow(100, 100, CSng(GetSpecialOutputFlags(3)), 0.7)
        End With
        Dim click As Reflection.MethodInfo = GetType(ValveForm).GetMethod("BTN_FillXtFromOpenPctTable_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim thrown As Exception = Nothing
        Try
            BatchMode = True
            OpenAndRead(1, Sub(f)
                               Dim v As ValveForm = CType(f, ValveForm)
                               v.GRD_TransientData_FirstTransient.TextMatrix(1, 1) = "0"
                               v.GRD_TransientData_FirstTransient.TextMatrix(1, 2) = "90"
                               thrown = Record.Exception(Sub() click.Invoke(v, New Object() {v.BTN_FillXtFromOpenPctTable, EventArgs.Empty}))
                           End Sub)
            Assert.Null(thrown)
        Finally
            BatchMode = False
            SolverTests.NewModel()
        End Try
    End Sub

    ' The valve window sets up its Cv vs. time tool with the valve's open percent profile
    ' (SetUpFormBeforeLoad, as ValveForm does before showing it): the tool's open percent table
    ' lists every point of the profile and takes the last Cv as the full open Cv. Its Transfer
    ' hands back the profile type the user picked.
    <Fact>
    Public Sub CvVsTimeToolListsTheValvesOpenPercentProfile()
        TestProgram.SetUpProgram()
        Dim profile As New CRawDataSet
        profile.AddXYData(0, 0)
        profile.AddXYData(50, 20)
        profile.AddXYData(100, 80)
        Dim tool As New CalcCvVsTime
        Try
            tool.SetUpFormBeforeLoad(0, profile, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth, OpenPctProfileEnum.OpenPctProfileOptionUserDefined)
            With tool.GRD_CvVsOpenPercent
                Assert.Equal("0 0|50 20|100 80", String.Join("|", Enumerable.Range(1, 3).Select(Function(r) .TextMatrix(r, 1) & " " & .TextMatrix(r, 2))))
            End With
            Assert.Equal("80", tool.TXT_FullOpenLoss.Text)
        Finally
            tool.Dispose()
        End Try
        ' For a valve with no profile yet the user picks Equal Percentage, types the full open Cv
        ' and increment (Fill Table), then a duration and step (Create), and clicks Transfer.
        Dim made As New CalcCvVsTime
        Dim keyUp As Reflection.MethodInfo = GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            made.SetUpFormBeforeLoad(0, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth, OpenPctProfileEnum.OpenPctProfileOptionUserDefined)
            made.Show()
            made.OPT_Type_EqualPercentage.Checked = True
            For Each typed In {({made.TXT_FullOpenLoss, made.TXT_User_Increment}, made.BTN_FillTable), ({made.TXT_TransientDuration, made.TXT_TimeIncrement}, made.BTN_CreateCvVsTime)}
                typed.Item1(0).Text = "80" : typed.Item1(1).Text = "10"
                keyUp.Invoke(typed.Item1(1), New Object() {New KeyEventArgs(Keys.D0)})
                typed.Item2.PerformClick()
            Next
            made.BTN_Transfer.PerformClick()
            Assert.Equal(OpenPctProfileEnum.OpenPctProfileOptionEqualPercentage, made.OpenPctProfile)
        Finally
            made.Dispose()
        End Try
    End Sub

    ' Failure Transient, Closing Transient then Opening Transient clicked in a control valve's
    ' window: each click leaves its own transient editable and the other one not.
    <Fact>
    Public Sub FailureTransientTabEnablesItsOwnTransient()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.CONTROL_VALVE, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        Try
            Dim c As ControlValveForm = CType(OpenAndRead(1), ControlValveForm)
            Dim click As Reflection.MethodInfo = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            click.Invoke(c.TAB_FailureTransientData_ClosingTransient, New Object() {EventArgs.Empty})
            Dim closing As String = c.FRM_FailureTransientTab_ClosingTransient.Enabled & "|" & c.FRM_FailureTransientTab_OpeningTransient.Enabled
            click.Invoke(c.TAB_FailureTransientData_OpeningTransient, New Object() {EventArgs.Empty})
            Dim opening As String = c.FRM_FailureTransientTab_ClosingTransient.Enabled & "|" & c.FRM_FailureTransientTab_OpeningTransient.Enabled
            Assert.Equal("True|False", closing)
            Assert.Equal("False|True", opening)
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' Opens junction JctIndex's window as the workspace double-click in the Viewer does and returns
    ' it once loaded; a timer closes it, as the user does, after it has been shown (and after
    ' WhileOpen, when given, has run on it).
    Private Shared Function OpenAndRead(ByVal JctIndex As Integer, Optional ByVal WhileOpen As Action(Of Form) = Nothing) As Form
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
                                   If WhileOpen IsNot Nothing Then WhileOpen(f)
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
