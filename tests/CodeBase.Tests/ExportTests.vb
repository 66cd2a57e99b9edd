Imports System.IO
Imports System.Reflection

' File > Export to PDF and File > Export Picture: the program, set up as its start sets it up behind its
' checks, holds two tanks placed as the workspace places them, with the workspace the active window. The
' menu's routine runs (MNU_FileExportPDF, MNU_FileExportPicture); the file is named as the file dialog
' names it (the page configuration's file name, which GetExportName fills when it is empty). The print
' preview exports its pages and closes: a PDF, and a JPEG picture, are written.
Public Class ExportTests

    Private Shared Function ExportWorkspace(ByVal Export As Action, ByVal Extension As String) As Byte()
        TestProgram.SetUpProgram()
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 100, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        FORMWorkspace.JunctionDragEnd(JunctionTypeEnum.TANK, 500, 100, WorkspaceForm.CtrlKeyDownEnum.None, True, Nothing, "")
        Dim file As String = Path.Combine(Path.GetTempPath(), "ExportTests" & Process.GetCurrentProcess().Id & Extension)
        Try
            PrintPageConfigs(1).Filename = file
            Export()
            Assert.True(System.IO.File.Exists(file), "no file was written")
            Assert.Equal("", PrintPageConfigs(1).Filename)
            Return System.IO.File.ReadAllBytes(file)
        Finally
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            FORMMDI.MNU_FileNew()
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Function

    <Fact>
    Public Sub ExportToPdfWritesThePdf()
        Dim bytes As Byte() = ExportWorkspace(Sub() FORMMDI.MNU_FileExportPDF(), ".pdf")
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
    End Sub

    <Fact>
    Public Sub ExportPictureWritesAJpeg()
        Dim bytes As Byte() = ExportWorkspace(Sub() FORMMDI.MNU_FileExportPicture(), ".jpg")
        Assert.Equal({&HFF, &HD8}, bytes.Take(2).ToArray())
    End Sub

    ' File > Excel Export Manager... and File > Export Output to Excel...: each menu item, clicked as the menu
    ' bar clicks it, opens its window (the export manager; the export window of the Model Data window).
    <Fact>
    Public Sub ExcelItemsOpenTheirWindows()
        TestProgram.SetUpProgram()
        Dim click As MethodInfo = GetType(DevExpress.XtraBars.BarItem).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim opened As New List(Of String)
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing Then Return
                                   opened.Add(f.GetType().Name)
                                   f.Close()
                               End Sub
        timer.Start()
        Try
            click.Invoke(FORMMDI.tb_ExcelForm, New Object() {FORMMDI.tb_ExcelForm.Links(0)})
            Application.DoEvents()
            Assert.Equal({"ExcelExportManagerForm"}, opened.ToArray())
            ' The export takes its sections from the model data or output window: off on the workspace.
            FORMMDI.SetActiveForm(FORMWorkspace)
            Assert.False(FORMMDI.tb_File_ExportOutputToExcel.Enabled OrElse FORMMDI.tb_File_saveoutputas.Enabled)
            FORMMDI.SetActiveForm(FORMInput)
            Assert.True(FORMMDI.tb_File_ExportOutputToExcel.Enabled)
            click.Invoke(FORMMDI.tb_File_ExportOutputToExcel, New Object() {FORMMDI.tb_File_ExportOutputToExcel.Links(0)})
            Application.DoEvents()
            Assert.Equal({"ExcelExportManagerForm", "PrintFormatForm"}, opened.ToArray())
        Finally
            timer.Stop()
            timer.Dispose()
            FORMMDI.SetActiveForm(FORMWorkspace)
        End Try
    End Sub

    ' A batch run that exports each scenario to a sheet of one workbook, where no scenario ran to its
    ' export, ends with no workbook open: the batch's end (FinalizeBatchRun, as the batch window
    ' calls it) shows the export report and puts the settings back as they were.
    <Fact>
    Public Sub BatchExportWithNoWorkbookEndsWithItsReport()
        TestProgram.SetUpProgram()
        Dim manager As New CExcelExportManager
        manager.FileLocationType = 0
        manager.BatchExportMode = 1
        Assert.True(manager.SetupBatchRun())
        Dim shown As New List(Of String)
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing Then Return
                                   shown.Add(f.Text)
                                   f.Close()
                               End Sub
        timer.Start()
        Try
            manager.FinalizeBatchRun()
            Assert.Equal({"Excel Export Manager Report"}, shown.ToArray())
            Assert.Equal(0, manager.FileLocationType)
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    ' File > Save Input Only As... saves the tables of the window it is clicked on (as Save Output As
    ' does): on the Model Data window those are the input, on the output window the output, so it is
    ' offered on the Model Data window only.
    <Fact>
    Public Sub SaveInputIsOfferedOnTheModelDataWindowOnly()
        TestProgram.SetUpProgram()
        Try
            FORMMDI.SetActiveForm(FORMOutput)
            Assert.False(FORMMDI.tb_File_SaveInput.Enabled)
            FORMMDI.SetActiveForm(FORMInput)
            Assert.True(FORMMDI.tb_File_SaveInput.Enabled)
        Finally
            FORMMDI.SetActiveForm(FORMWorkspace)
        End Try
    End Sub

    ' The Excel export manager's General source, whose Parameter list names "Database Sources" after
    ' "All General Area Information": the ID the grid stores for "Database Sources" names it again
    ' when the row is shown from that ID.
    <Fact>
    Public Sub ExcelGeneralDatabaseSourcesKeepsItsName()
        TestProgram.SetUpProgram()
        Dim form As New ExcelExportManagerForm
        Try
            form.SetInitialInfo()
            Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            Dim id As Object = GetType(ExcelExportManagerForm).GetMethod("GetParameterIDFromOutputControlName", flags).Invoke(form, New Object() {-9999, "Database Sources"})
            Assert.Equal("Database Sources", GetType(ExcelExportManagerForm).GetMethod("GetOutputControlNameFromParameterID", flags).Invoke(form, New Object() {CType(-9999, COMPDATA.objtypesEnum), id, 0}))
        Finally
            form.Dispose()
        End Try
    End Sub

End Class
