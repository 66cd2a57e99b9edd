Imports System.Reflection

' The model's fluid in the System Properties window: the program, set up as its start sets it up behind
' its checks, holds a model whose fluid is air from the standard database with the ideal gas model; the
' window is opened as its menu item opens it (Command_Click, which runs MNU_AnalysisFluid). In the Viewer
' it is review-only (no OK, Cancel reads Close): it shows the standard database chosen, air as the model's
' fluid and its equation of state, and closing it leaves the model's fluid as it was.
Public Class FluidTests

    <Fact>
    Public Sub SystemPropertiesWindowShowsTheModelsFluid()
        TestProgram.SetUpProgram()

        ' The model's fluid, as the window's OK stores a standard database fluid (TransferFluid).
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "Air"
        SystemData.NumberOfProjectFluids = 1
        SystemData.DatabaseSource = DatabaseSourceTypeEnum.Database_AFTStandard
        SystemData.StateModel = StateModelEnum.StateModelIdealGas
        SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelReference

        Dim seen As String = Nothing
        Dim shown As Form = Nothing
        Dim timer As New Timer()
        timer.Interval = 500
        AddHandler timer.Tick, Sub()
                                   Dim f = TryCast(Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal), SystemPropertiesForm_Arrow)
                                   If f Is Nothing Then Return
                                   ' Read and closed on the tick after it is seen, when its load is over.
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   seen = String.Join("|", f.OPT_Database_RENVEVIAStandard.Checked, f.BTN_OK.Visible, f.BTN_Cancel.Text,
                                                      String.Join(",", f.TVW_ProjectFluids.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text)),
                                                      f.CMB_EquationOfState.Visible, f.CMB_EquationOfState.Text)
                                   f.BTN_Cancel.PerformClick()
                               End Sub
        timer.Start()
        Try
            Dim Item As DevExpress.XtraBars.BarItem = FORMMDI.tb_Analysis_SystemProperties
            GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Finally
            timer.Stop()
            timer.Dispose()
        End Try

        Assert.Equal("True|False|Close|Air|True|Ideal Gas", seen)
        Assert.Equal(1, SystemData.NumberOfProjectFluids)
        Assert.Equal("Air", SystemData.ProjectFluid(1).FluidName)
        Assert.Equal(CInt(DatabaseSourceTypeEnum.Database_AFTStandard), SystemData.DatabaseSource)
    End Sub

    ' OK in the window (hidden in the Viewer, pressed as its click runs) stores the fluid and leaves the
    ' model marked as changed, so closing it asks to save.
    <Fact>
    Public Sub SystemPropertiesOkLeavesTheModelUnsaved()
        TestProgram.SetUpProgram()
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "Air"
        SystemData.NumberOfProjectFluids = 1
        SystemData.DatabaseSource = DatabaseSourceTypeEnum.Database_AFTStandard
        SystemData.StateModel = StateModelEnum.StateModelIdealGas
        SystemData.EnthalpyModel = EnthalpyModelEnum.EnthalpyModelReference
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved

        Dim shown As Form = Nothing
        Dim timer As New Timer() With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   Dim f = TryCast(Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal), SystemPropertiesForm_Arrow)
                                   If f Is Nothing Then Return
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   timer.Stop()
                                   GetType(SystemPropertiesForm_Arrow).GetMethod("BTN_OK_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {f.BTN_OK, EventArgs.Empty})
                                   If f.Visible Then f.BTN_Cancel.PerformClick()
                               End Sub
        timer.Start()
        Try
            Dim Item As DevExpress.XtraBars.BarItem = FORMMDI.tb_Analysis_SystemProperties
            GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Finally
            timer.Stop()
            timer.Dispose()
        End Try

        Assert.Equal(DialogResult.OK, shown.DialogResult)
        Assert.NotEqual(ModelSaveFlagEnum.modelIsSaved, ModelSavedFlag)
    End Sub

    ' A model of two Chempak fluids; REFPROP is picked and its warning that the mixture information will
    ' be lost is answered No: Chempak is selected again with both fluids kept.
    <Fact>
    Public Sub DecliningTheDatabaseSwitchKeepsTheProjectFluids()
        TestProgram.SetUpProgram()
        ReDim SystemData.ProjectFluid(2)
        For i As Integer = 1 To 2
            SystemData.ProjectFluid(i) = New CFluid
            SystemData.ProjectFluid(i).FluidName = {"Water", "Ethanol"}(i - 1)
            SystemData.ProjectFluid(i).CPFluid_IR = i
        Next
        SystemData.NumberOfProjectFluids = 2
        SystemData.DatabaseSource = DatabaseSourceTypeEnum.Database_Chempak

        Dim seen As String = Nothing
        Dim shown As Form = Nothing
        Dim answer As New Timer() With {.Interval = 300}
        AddHandler answer.Tick, Sub()
                                    Dim m As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal AndAlso o IsNot shown)
                                    If m Is Nothing Then Return
                                    answer.Stop()
                                    m.Controls.OfType(Of Button)().First(Function(b) b.Text = "No").PerformClick()
                                End Sub
        Dim timer As New Timer() With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   Dim f = TryCast(Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal), SystemPropertiesForm_Arrow)
                                   If f Is Nothing Then Return
                                   If shown IsNot f Then
                                       shown = f
                                       Return
                                   End If
                                   timer.Stop()
                                   answer.Start()
                                   f.OPT_Database_RefProp.Checked = True
                                   seen = f.OPT_Database_Chempak.Checked & "|" & String.Join(",", f.TVW_ProjectFluids.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                                   f.BTN_Cancel.PerformClick()
                               End Sub
        timer.Start()
        Try
            Dim Item As DevExpress.XtraBars.BarItem = FORMMDI.tb_Analysis_SystemProperties
            GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Finally
            timer.Dispose()
            answer.Dispose()
        End Try

        Assert.Equal("True|Water,Ethanol", seen)
    End Sub

End Class
