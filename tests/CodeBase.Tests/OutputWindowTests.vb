Imports System.IO

' Results on screen: the user opens a model saved with its results and then clicks the Output tab
' (the output window loads only then, under the docking stand-in). The window shows the general
' results, the pipe table with the run's flow and inlet temperature and the junction table, and no
' directions label.
Public Class OutputWindowTests

    <Fact>
    Public Sub OpenedResultsShowWhenOutputTabIsClicked()
        TestProgram.SetUpProgram()
        Dim file As String = OpenSavedResults()
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Application.DoEvents()

            With FORMOutput
                Assert.False(.LBL_Directions.Visible)
                Assert.True(.LST_GeneralOutput.Items.Count > 0)
                Assert.True(.GRD_PipeOutput.Visible AndAlso .GRD_PipeOutput.Width > 1, "pipe table not on screen")
                Assert.Equal(2, .GRD_PipeOutput.Rows)
                Dim FlowCol As Integer = Enumerable.Range(1, .GRD_PipeOutput.Cols - 1).First(Function(c) .GRD_PipeOutput.TextMatrix(0, c).Replace(vbCrLf, " ").StartsWith("Mass Flow Rate"))
                Assert.Equal(PipeObj(1).OutputFlowPipe, CDbl(.GRD_PipeOutput.TextMatrix(1, FlowCol)), 3)
                Assert.True(PipeObj(1).OutputFlowPipe > 1)
                ' The inlet temperatures are the run's (a pipe of normal status withholds none).
                Dim TCol As Integer = Enumerable.Range(1, .GRD_PipeOutput.Cols - 1).First(Function(c) .GRD_PipeOutput.TextMatrix(0, c).Replace(vbCrLf, " ").StartsWith("T Stag. Inlet"))
                Assert.Equal(PipeObj(1).OutputTemperatureStag(1) - 459.67, CDbl(.GRD_PipeOutput.TextMatrix(1, TCol)), 1)
                Assert.True(.P3.Visible, "junction table not shown")
                Assert.Equal(3, .GRDLST_JunctionOutput(0).Rows)
            End With
        Finally
            CloseSavedResults(file)
        End Try
    End Sub

    ' A double-click on the pipe table below its last row (no cell there) opens no units window.
    <Fact>
    Public Sub DoubleClickBelowPipeTableOpensNoUnitsWindow()
        TestProgram.SetUpProgram()
        Dim file As String = OpenSavedResults()
        Dim opened As Boolean = False
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   For Each u As UnitChangeForm In Application.OpenForms.OfType(Of UnitChangeForm)().ToList()
                                       opened = True
                                       u.Close()
                                   Next
                               End Sub
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Application.DoEvents()
            FORMOutput.GRD_PipeOutput.MouseDownRow = -1
            FORMOutput.GRD_PipeOutput.MouseDownCol = 1
            timer.Start()
            GetType(OutputForm).GetMethod("GRD_PipeOutput_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FORMOutput, New Object() {FORMOutput.GRD_PipeOutput, EventArgs.Empty})
            Assert.False(opened)
        Finally
            timer.Stop()
            timer.Dispose()
            CloseSavedResults(file)
        End Try
    End Sub

    ' Output > Sort Table By: the junction table sorted descending by its stagnation pressure loss
    ' (tank 1 loses 50 psi, -50; tank 2 19.99) lists junction 2 first, and the progress window closes.
    <Fact>
    Public Sub SortTableByClosesItsProgressWindow()
        TestProgram.SetUpProgram()
        Dim file As String = OpenSavedResults()
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Dim f As New SortOutputForm()
            f.Show()
            Application.DoEvents()
            f.OPT_JctSort_Descending.Checked = True
            f.LST_JctSort.SelectedIndex = f.LST_JctSort.FindStringExact("Pressure Loss Stagnation Total")
            f.BTN_Sort.PerformClick()
            Application.DoEvents()

            Assert.Equal("2", FORMOutput.GRDLST_JunctionOutput(0).TextMatrix(1, 0).Trim())
            Assert.Empty(Application.OpenForms.OfType(Of CancelForm)().Where(Function(c) c.Visible))
        Finally
            CloseSavedResults(file)
        End Try
    End Sub

    ' Cancel in the sort's progress window (clicked once the sort has hidden the pipe table) leaves
    ' the pipe table on screen.
    <Fact>
    Public Sub CancelledSortKeepsTheTableShown()
        TestProgram.SetUpProgram()
        Dim file As String = OpenSavedResults()
        Dim clicked As Boolean = False
        Dim clickCancel As EventHandler = Sub(sender, e)
                                              If FORMOutput.GRD_PipeOutput.Visible Then Return
                                              For Each c As CancelForm In Application.OpenForms.OfType(Of CancelForm)().Where(Function(o) o.Visible).ToList()
                                                  c.BTN_Cancel.PerformClick()
                                                  clicked = True
                                              Next
                                          End Sub
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Dim f As New SortOutputForm()
            f.Show()
            Application.DoEvents()
            f.OPT_PipeSort_Descending.Checked = True
            AddHandler FORMOutput.GRD_PipeOutput.VisibleChanged, clickCancel
            f.BTN_Sort.PerformClick()
            Application.DoEvents()

            Assert.True(clicked, "the sort's progress window was not cancelled")
            Assert.True(FORMOutput.GRD_PipeOutput.Visible, "pipe table not on screen")
        Finally
            RemoveHandler FORMOutput.GRD_PipeOutput.VisibleChanged, clickCancel
            CloseSavedResults(file)
        End Try
    End Sub

    ' File > Export to PDF (the print preview's pages) with the Output tab shown: the PDF holds the
    ' pages of the general, pipe and junction tables.
    <Fact>
    Public Sub OutputExportsItsPagesToPdf()
        TestProgram.SetUpProgram()
        Dim file As String = OpenSavedResults()
        Dim pdf As String = Path.Combine(Path.GetTempPath(), "OutputPdf" & Process.GetCurrentProcess().Id & ".pdf")
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Application.DoEvents()
            PrintPageConfigs(3).Filename = pdf
            FORMMDI.MNU_FileExportPDF()
            Assert.Matches("/Count [1-9]", System.IO.File.ReadAllText(pdf))
        Finally
            If System.IO.File.Exists(pdf) Then System.IO.File.Delete(pdf)
            CloseSavedResults(file)
        End Try
    End Sub

    ' A two-tank model run and saved with its results, then opened as the Viewer opens it.
    Friend Shared Function OpenSavedResults() As String
        SolverTests.BuildTwoTanksModel()
        SolverTests.RunAsBatch("OutputWindow" & Process.GetCurrentProcess().Id & ".aro")
        Dim file As String = ProjectPathName
        ProjectName = file
        WriteBuildFile(0, 0, True, False, False)
        SolverTests.NewModel()
        ' The Viewer opens it in a program that has run nothing: the run's solver arrays are gone.
        DH_In = Nothing
        DH_Out = Nothing
        ProjectName = file
        OldProject()
        Return file
    End Function

    Friend Shared Sub CloseSavedResults(ByVal file As String)
        SolverTests.NewModel()
        For Each f As String In Directory.GetFiles(Path.GetDirectoryName(file), Path.GetFileNameWithoutExtension(file) & "*")
            System.IO.File.Delete(f)
        Next
    End Sub

    ' The fluid lines of the general output for a fluid of the chemical property database: a pure
    ' fluid of 28.97 amu with a gas constant of 0.06855 Btu/lbm-R shows it in ft-lbf/lbm-R when
    ' those are the gas constant's preferred units.
    <Fact>
    Public Sub ChemicalDatabaseFluidShowsItsGasConstantInItsUnits()
        TestProgram.SetUpProgram()
        Dim Source = SystemData.DatabaseSource, Units As String = ParameterData.PreferredUnits(FlowPropEnum.Gas_Constant_R)
        Dim messages As New List(Of String)
        Dim timer As Timer = ImportPipingLayoutTests.MessageCloser(messages)
        Try
            SystemData.DatabaseSource = E_DBSource.Chempak
            ParameterData.PreferredUnits(FlowPropEnum.Gas_Constant_R) = "ft-lbf/lbm-R"
            NumberOfPureFluids = 1
            PureFluidNames = {"", "Air"} : PureFluidNameAlias = {"", "Air"} : Mw_Prop = {0, 28.97} : Rg_Prop = {0, 0.06855}
            FORMOutput.LST_GeneralOutput.Items.Clear()
            SOLVMOD2.DispChempakFluidInfo()
            Assert.Matches("Gas Constant =53\.3\d* ft-lbf/lbm-R$", CStr(FORMOutput.LST_GeneralOutput.Items(0)))
        Finally
            timer.Stop()
            timer.Dispose()
            SystemData.DatabaseSource = Source
            ParameterData.PreferredUnits(FlowPropEnum.Gas_Constant_R) = Units
            NumberOfPureFluids = 0
            FORMOutput.LST_GeneralOutput.Items.Clear()
        End Try
    End Sub

    ' Add Note on a cell of the pipe table, text typed in, part of it selected: Delete on the note's
    ' own menu removes that part only, and the note keeps the rest.
    <Fact>
    Public Sub NoteDeleteRemovesTheSelectionOnly()
        TestProgram.SetUpProgram()
        Dim file As String = OpenSavedResults()
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Application.DoEvents()
            FORMOutput.GRD_PipeOutput.Row = 1
            FORMOutput.GRD_PipeOutput.Col = 1
            FORMOutput.mNoteAdd.Tag = FORMOutput.GRD_PipeOutput
            FORMOutput.mNoteAdd.PerformClick()
            NoteForm.txtNote.Text = "inlet flow checked"
            NoteForm.txtNote.Select(6, 5)
            NoteForm.mDelete.PerformClick()
            Assert.Equal("inlet checked", OutputNotesMgr.NoteSelect(NoteForm.Note.NoteUniqueID).NoteText)
        Finally
            NoteForm.Hide()
            CloseSavedResults(file)
        End Try
    End Sub

    ' A right-click on a row of the GSC variables or goals table names the row's own object in the
    ' Excel export caption: variable 1 varies junction 2, variable 2 the pipe; goal 1 is on the pipe,
    ' goal 2 on the sum of a group.
    <Fact>
    Public Sub GSCRowCaptionsNameTheirObjects()
        TestProgram.SetUpProgram()
        Dim file As String = OpenSavedResults()
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Application.DoEvents()
            With GSCManager
                .VariableObj(.AddVariable()).ObjectType = JctObj(2).JctType
                .VariableObj(1).ObjectTag = JctObj(2).Number
                .VariableObj(.AddVariable()).ObjectTag = PipeObj(1).Number
            End With
            With FORMOutput.GRD_GSCVariables
                .Rows = 3
                .RowData(1) = 1
                .RowData(2) = 2
                .MouseDownCol = 0
                GetType(OutputForm).GetField("QuickGrid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(FORMOutput, FORMOutput.GRD_GSCVariables)
                Dim wording As Reflection.MethodInfo = GetType(OutputForm).GetMethod("GetWordingForExcelExportMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                .MouseDownRow = 1
                Assert.Contains(" J2 Parameters", CStr(wording.Invoke(FORMOutput, New Object() {CExcelExportManager.ExportTypeEnum.grdExportTypeRow})))
                .MouseDownRow = 2
                Assert.Contains(" P1 Parameters", CStr(wording.Invoke(FORMOutput, New Object() {CExcelExportManager.ExportTypeEnum.grdExportTypeRow})))
            End With
            With GSCManager
                .GoalObj(.AddGoal()).Object1Tag = CStr(PipeObj(1).Number)
                .GoalObj(.AddGoal()).ObjectType = -1
                .GoalObj(2).Object1Tag = "Group A"
            End With
            With FORMOutput.GRD_GSCGoals
                .Rows = 3
                .RowData(1) = 1
                .RowData(2) = 2
                .MouseDownCol = 0
                GetType(OutputForm).GetField("QuickGrid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(FORMOutput, FORMOutput.GRD_GSCGoals)
                Dim wording As Reflection.MethodInfo = GetType(OutputForm).GetMethod("GetWordingForExcelExportMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                .MouseDownRow = 1
                Assert.Contains(" P1 Parameters", CStr(wording.Invoke(FORMOutput, New Object() {CExcelExportManager.ExportTypeEnum.grdExportTypeRow})))
                .MouseDownRow = 2
                Assert.Contains(" Group Sum : Group A Parameters", CStr(wording.Invoke(FORMOutput, New Object() {CExcelExportManager.ExportTypeEnum.grdExportTypeRow})))
            End With
        Finally
            CloseSavedResults(file)
        End Try
    End Sub

End Class

' Output Control (Common toolbar): each page lists the parameters of its own object type; the pipe
' page (the first, shown on opening) and the tank summary page list theirs.
Public Class OutputControlTests

    <Fact>
    Public Sub OutputControlPagesListTheirParameters()
        TestProgram.SetUpProgram()
        Dim pipes As String = Nothing
        Dim tanks As String = Nothing
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As OutputPreferenceForm = Application.OpenForms.OfType(Of OutputPreferenceForm)().FirstOrDefault()
                                   If f Is Nothing OrElse pipes IsNot Nothing Then Return
                                   pipes = f.LBL_NumFiltered.Text
                                   f.TBS_OutputType.SelectedTab = f.TBS_OutputType.TabPages("ot" & CInt(OutputSummaryEnum.Tank))
                                   GetType(OutputPreferenceForm).GetMethod("TBS_OutputType_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f.TBS_OutputType, EventArgs.Empty})
                                   tanks = f.LBL_NumFiltered.Text
                                   f.Close()
                               End Sub
        timer.Start()
        FORMMDI.MNU_AnalysisOutput()
        timer.Stop()
        timer.Dispose()

        Assert.Matches("^[1-9][0-9]* of ", pipes)
        Assert.Matches("^[1-9][0-9]* of ", tanks)
    End Sub

    ' A click on the parameter list where no parameter is selected shows no description and raises
    ' no error.
    <Fact>
    Public Sub ParameterListClickWithNoSelection()
        TestProgram.SetUpProgram()
        Dim err As Exception = Nothing
        Dim done As Boolean = False
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As OutputPreferenceForm = Application.OpenForms.OfType(Of OutputPreferenceForm)().FirstOrDefault()
                                   If f Is Nothing OrElse done Then Return
                                   done = True
                                   f.LST_OutputTypeParameters.SelectedIndex = -1
                                   Try
                                       GetType(OutputPreferenceForm).GetMethod("LST_OutputTypeParameters_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f.LST_OutputTypeParameters, EventArgs.Empty})
                                   Catch ex As Reflection.TargetInvocationException
                                       err = ex.InnerException
                                   End Try
                                   f.Close()
                               End Sub
        timer.Start()
        FORMMDI.MNU_AnalysisOutput()
        timer.Stop()
        timer.Dispose()

        Assert.True(done)
        Assert.Null(err)
    End Sub

    ' A pressure row of the pipe page is given bar and Make Same Units is pressed; cancelling the
    ' dialog that asks how far to apply it leaves every pipe parameter's units as they were.
    <Fact>
    Public Sub CancelledMakeSameUnitsLeavesUnits()
        TestProgram.SetUpProgram()
        Dim before As String = Nothing
        Dim after As String = Nothing
        Dim units As Func(Of String) = Function() String.Join("|", Enumerable.Range(1, COMPDATA.OutputData.NumPipeParamsUsed).Select(Function(i) COMPDATA.OutputData.DisplayOrderPipe(i).OutputDisplayUnits))
        ' A second timer answers the dialog, as a timer does not tick again inside its own tick.
        Dim cancel As New Timer()
        cancel.Interval = 300
        AddHandler cancel.Tick, Sub()
                                    Dim o As GeneralOptionsForm = Application.OpenForms.OfType(Of GeneralOptionsForm)().FirstOrDefault()
                                    If o IsNot Nothing Then o.DialogResult = DialogResult.Cancel
                                End Sub
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As OutputPreferenceForm = Application.OpenForms.OfType(Of OutputPreferenceForm)().FirstOrDefault()
                                   If f Is Nothing OrElse before IsNot Nothing Then Return
                                   before = units()
                                   With f.GRD_OutputTypeParamsShown
                                       .Row = Enumerable.Range(1, .Rows - 1).First(Function(r) .TextMatrix(r, 2) = "psia")
                                       .TextMatrix(.Row, 2) = "bar"
                                   End With
                                   cancel.Start()
                                   GetType(OutputPreferenceForm).GetMethod("BTN_MakeSameUnits_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f.BTN_MakeSameUnits, EventArgs.Empty})
                                   after = units()
                                   f.Close()
                               End Sub
        timer.Start()
        FORMMDI.MNU_AnalysisOutput()
        timer.Dispose()
        cancel.Dispose()

        Assert.Contains("psia", before)
        Assert.Equal(before, after)
    End Sub

    ' Use Preferred Units with the time family unticked keeps the output's time unit (minutes, where
    ' the preferred time unit is seconds).
    <Fact>
    Public Sub UsePreferredUnitsKeepsAnUntickedTimeUnit()
        TestProgram.SetUpProgram()
        COMPDATA.ParameterData.PreferredUnits(24) = "seconds"
        COMPDATA.OutputData.TimeFormat = "minutes"
        Dim done As Boolean = False
        Dim untick As New Timer()
        untick.Interval = 300
        AddHandler untick.Tick, Sub()
                                    Dim a As ApplyUnitsForm = Application.OpenForms.OfType(Of ApplyUnitsForm)().FirstOrDefault()
                                    If a Is Nothing Then Return
                                    a.LST_Units.SetItemChecked(a.LST_Units.AFTListGetIndex(24), False)
                                    a.DialogResult = DialogResult.OK
                                End Sub
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As OutputPreferenceForm = Application.OpenForms.OfType(Of OutputPreferenceForm)().FirstOrDefault()
                                   If f Is Nothing OrElse done Then Return
                                   done = True
                                   untick.Start()
                                   GetType(OutputPreferenceForm).GetMethod("BTN_UsePreferred_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f.BTN_UsePreferred, EventArgs.Empty})
                                   f.Close()
                               End Sub
        timer.Start()
        FORMMDI.MNU_AnalysisOutput()
        timer.Dispose()
        untick.Dispose()

        Assert.True(done)
        Assert.Equal("minutes", COMPDATA.OutputData.TimeFormat)
    End Sub

End Class

' Edit > Transfer Results to Initial on a model opened with its results: answered Yes, the pipe's
' initial flow guess takes its flow and the tanks' initial pressure and temperature their results.
Public Class TransferResultsTests

    <Fact>
    Public Sub TransferResultsSetsInitialGuesses()
        TestProgram.SetUpProgram()
        Dim file As String = OutputWindowTests.OpenSavedResults()
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f IsNot Nothing Then f.DialogResult = DialogResult.Yes
                               End Sub
        Try
            timer.Start()
            FORMMDI.MNU_EditTransfer()
            timer.Stop()

            Assert.Equal(PipeObj(1).OutputFlowPipe, PipeObj(1).InitialFlow, 4)
            Assert.Equal("lbm/sec", PipeObj(1).InitialFlowUnits)
            Assert.Equal(50, JctObj(1).InitialPressure, 2)
            Assert.Equal(70, JctObj(1).InitialTemperature, 1)
        Finally
            timer.Dispose()
            OutputWindowTests.CloseSavedResults(file)
        End Try
    End Sub

End Class

' File > Save Output As on a model opened with its results, after the Output tab is clicked: the
' file holds the pipe table with the pipe's flow and the junction table, as the window shows them.
Public Class SaveOutputTests

    <Fact>
    Public Sub SavedOutputHoldsThePipeFlow()
        TestProgram.SetUpProgram()
        Dim file As String = OutputWindowTests.OpenSavedResults()
        Dim saved As String = Path.Combine(Path.GetTempPath(), "SaveOutput" & Process.GetCurrentProcess().Id & ".txt")
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Application.DoEvents()
            SaveOutputFile(saved, PrimaryWindowEnum.OUTPUT_WINDOW)

            Dim text As String = System.IO.File.ReadAllText(saved)
            Assert.Contains("*** Pipe Output Table", text)
            Assert.Contains("*** All Junction Table", text)
            Assert.Matches("\n +1 +Pipe +" & PipeObj(1).OutputFlowPipe.ToString("0.000").Replace(".", "\.") & " ", text)
        Finally
            System.IO.File.Delete(saved)
            OutputWindowTests.CloseSavedResults(file)
        End Try
    End Sub

End Class
