Imports System.Drawing
Imports System.IO
Imports System.Reflection

' File > Import Piping Layout From > EPANET (.inp): a model of two branches and a pipe is exported
' with the program's own EPANET export, File > New empties the workspace, and the menu's own
' dispatch (Command_Click with tb_File_Import_EPANet) opens the Import Piping Layout wizard in its
' side tab. Its tab is clicked, the folder of the .inp file named, the file picked in its list
' (which previews the layout) and Import pressed. Both junctions and the pipe of the file are then
' in the model and on the workspace, joined as in the file; the wizard's Close gives the side tabs
' back, and File > New runs as after any import.
Public Class ImportLayoutTests

    <Fact>
    Public Sub WizardImportsTheJunctionsAndPipeOfAnInpFile()
        TestProgram.SetUpProgram()
        SolverTests.NewModel()

        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.BRANCH, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        JctObj(1).Elevation = 10
        JctObj(1).ElevationUnits = "feet"
        JctObj(2).Elevation = 4
        JctObj(2).ElevationUnits = "feet"
        ' A pipe drawn from the centre of one junction to the centre of the other.
        MaxPipeIndex = 1
        ReDim Preserve PipeObj(1)
        PipeObj(1) = New CPipe
        With PipeObj(1)
            .PipeIndex = 1
            .ScenarioName = ScenarioMgr.CurrentPathName
            .Number = FindAvailPipeNum(-1)
            .GoPipe.AFTPipe = PipeObj(1)
            FORMWorkspace.DiagramWS.Document.Add(.GoPipe)
            .GoPipe.RealLink.AddPoint(New PointF(JctObj(1).CenterX, JctObj(1).CenterY))
            .GoPipe.RealLink.AddPoint(New PointF(JctObj(2).CenterX, JctObj(2).CenterY))
            .AddLengthSegment(100, 0)
            .LengthUnits = "feet"
            .ID = 2
            .IDUnits = "inches"
            .Roughness = 0.0018
            .RoughnessUnits = "inches"
        End With
        AutoConnectAll(False)
        Dim jctNumbers As Integer() = {JctObj(1).Number, JctObj(2).Number}
        Dim pipeNumber As Integer = PipeObj(1).Number

        Dim folder As String = Path.Combine(Path.GetTempPath(), "ImportLayout" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "layout.inp")
        Dim messages As New List(Of String)
        Dim exported As Boolean = False
        ' Drives the EPANET export window (modal) and reads and closes every message box shown.
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal OrElse o.GetType().Name.Contains("MessageBox"))
                                   If f Is Nothing Then Return
                                   If TypeOf f Is TransferEPA Then
                                       If exported Then Return
                                       exported = True
                                       Dim w As TransferEPA = CType(f, TransferEPA)
                                       w.TXT_Path.Text = file
                                       w.BTN_Export.Enabled = True
                                       w.BeginInvoke(New MethodInvoker(AddressOf w.BTN_Export.PerformClick))
                                   Else
                                       messages.Add(String.Join("|", f.Controls.Cast(Of Control)().Select(Function(c) c.Text)) & f.Text)
                                       f.Close()
                                   End If
                               End Sub
        timer.Start()
        Dim wizard As TransferPipeLayout = Nothing
        Try
            GetType(MDI_Form).GetMethod("MNU_File_ExportEPA", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(FORMMDI, Nothing)
            Assert.True(System.IO.File.Exists(file), "no .inp file was written; messages: " & String.Join(vbLf, messages))
            SolverTests.NewModel()
            Assert.Equal(0, MaxJctIndex)

            Dim dispatch As MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
            dispatch.Invoke(FORMMDI, New Object() {FORMMDI.tb_File_Import_EPANet, New DevExpress.XtraBars.ItemClickEventArgs(FORMMDI.tb_File_Import_EPANet, FORMMDI.tb_File_Import_EPANet.Links(0))})
            Application.DoEvents()
            ' The wizard places itself in the Renumber tab of the side panel when it loads.
            wizard = FORMMDIControls.tbRenumber.Controls.OfType(Of TransferPipeLayout)().FirstOrDefault()
            Assert.True(wizard IsNot Nothing, "the Import Piping Layout wizard did not set itself up")

            ' Its tab header is clicked; then what its folder button does once a folder is chosen,
            ' and the file is picked in its list.
            FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbRenumber
            wizard.txtFolder.Text = folder
            wizard.Loadfilesintolist(False)
            wizard.lstFiles.SelectedIndex = 0
            Application.DoEvents()
            Assert.True(wizard.btn_Import.Enabled, "the file did not load; messages: " & String.Join(vbLf, messages))
            wizard.btn_Import.PerformClick()
            Application.DoEvents()

            Dim msg As String = "messages: " & String.Join(vbLf, messages)
            Assert.True(MaxJctIndex = 2, "junctions imported: " & MaxJctIndex & "; " & msg)
            Assert.True(MaxPipeIndex = 1, "pipes imported: " & MaxPipeIndex & "; " & msg)
            Assert.Equal(jctNumbers, {JctObj(1).Number, JctObj(2).Number})
            Assert.Equal(10.0, CDbl(JctObj(1).Elevation), 3)
            Assert.Same(FORMWorkspace.DiagramWS.Document, JctObj(1).GoJunction.Document)
            Assert.Same(FORMWorkspace.DiagramWS.Document, JctObj(2).GoJunction.Document)
            With PipeObj(1)
                Assert.Equal(pipeNumber & "|1|2|100|2", .Number & "|" & .UpstreamJctIndex & "|" & .DownstreamJctIndex & "|" & Math.Round(.LengthTotal, 3) & "|" & Math.Round(.ID, 3))
                Assert.Same(FORMWorkspace.DiagramWS.Document, .GoPipe.Document)
            End With

            ' The wizard's Close button gives the side tabs and the other windows back.
            wizard.btn_Cancel.PerformClick()
            Application.DoEvents()
            Assert.True(wizard.IsDisposed AndAlso FORMMDIControls.tbScenario.PageVisible AndAlso Not FORMMDIControls.tbRenumber.PageVisible AndAlso FORMInput.Enabled, "closing the wizard did not unlock the program")
        Finally
            If wizard IsNot Nothing AndAlso Not wizard.IsDisposed Then wizard.Close()
            timer.Stop()
            timer.Dispose()
            ' File > New without its save prompt: the imported model is dropped.
            SolverTests.NewModel()
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub

End Class
