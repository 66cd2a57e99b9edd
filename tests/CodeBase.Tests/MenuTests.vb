Imports System.IO
Imports System.Reflection

' File > New from the main menu: the program, set up as its start sets it up behind its checks, holds a
' saved model with a tank in it; the menu item is clicked as the menu bar clicks it (Command_Click, which
' runs MNU_FileNew). The model becomes an untitled, empty one with its base scenario, and the closed
' model's lock file is gone.
Public Class MenuTests

    ' A click on a main menu item, as the menu bar hands it to the main window's dispatcher.
    Private Shared Sub ClickMenu(ByVal Item As DevExpress.XtraBars.BarItem)
        Dim dispatch As MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            dispatch.Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub FileNewGivesAnUntitledEmptyModel()
        TestProgram.SetUpProgram()

        ' A saved model "Tank model.aro", locked while open, with a tank placed as the workspace places it.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "MenuTests")
        Directory.CreateDirectory(folder)
        ProjectPathName = Path.Combine(folder, "Tank model.aro")
        ProjectName = ProjectPathName
        Dim lockFile As String = ProjectPathNameLocked(ProjectPathName)
        File.WriteAllText(lockFile, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        Assert.Equal(1, MaxJctIndex)
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved

        ClickMenu(FORMMDI.tb_File_new)

        Assert.Equal(0, MaxJctIndex)
        Assert.Equal(0, MaxPipeIndex)
        Assert.Equal("Untitled", ProjectName)
        Assert.EndsWith(" - Untitled", FORMMDI.Text)
        Assert.Equal(1, ScenarioMgr.NumScenarios)
        Assert.Equal("Base Scenario", ScenarioMgr.CurrentPathName)
        Assert.Equal("Base Scenario", FORMMDI.ScenarioMgrControl1.TVW_Scenarios.Nodes(0).Text)
        Assert.False(File.Exists(lockFile), "the closed model's lock file was left")
    End Sub

    ' File > Open: the file dialog opens in the current folder and lists its models (*.aro).
    <Fact>
    Public Sub FileOpenListsTheModelsOfTheFolder()
        TestProgram.SetUpProgram()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "MenuTestsOpen")
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "Tank model.aro"), "")
        Directory.SetCurrentDirectory(folder)
        Dim listed As New List(Of String)
        Dim timer As New Timer() With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   listed.AddRange(Controls(f).OfType(Of ListView)().SelectMany(Function(l) l.Items.Cast(Of ListViewItem)()).Select(Function(i) i.Text))
                                   f.Close()
                               End Sub
        timer.Start()
        Try
            ClickMenu(FORMMDI.tb_File_open)
            Assert.Contains("Tank model.aro", listed)
        Finally
            timer.Dispose()
            Directory.Delete(folder, True)
        End Try
    End Sub

    Private Shared Function Controls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ' File > Create Superfile, a file name typed in its save dialog and Save clicked: the superfile is
    ' written there, starting with its header line.
    <Fact>
    Public Sub FileSuperfileWritesThePickedFile()
        TestProgram.SetUpProgram()
        Dim file As String = Path.Combine(Path.GetTempPath(), "MenuTests" & Process.GetCurrentProcess().Id & ".asf")
        Dim timer As New Timer() With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   Controls(f).OfType(Of ComboBox)().First(Function(b) b.Text = "*.asf").Text = file
                                   Controls(f).OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                               End Sub
        timer.Start()
        Try
            FORMMDI.MNU_FileSuperfile()
            Assert.EndsWith(" SUPERFILE", System.IO.File.ReadAllLines(file)(0))
        Finally
            timer.Dispose()
            System.IO.File.Delete(file)
        End Try
    End Sub

    ' The help menus open their guides and links through LaunchApp: a program that is still running
    ' when it returns counts as launched.
    <Fact>
    Public Sub LaunchAppReportsARunningProgramAsLaunched()
        Assert.True(COMMON.LaunchApp("/bin/sleep", 0, True, "2"))
    End Sub

End Class
