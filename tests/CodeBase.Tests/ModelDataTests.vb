Imports System.IO
Imports System.Reflection

' The Model Data window and the options dialog. The program, set up as its start sets it up behind its
' checks, opens a model of two tanks joined by a pipe; the main window's Model Data button (handed to
' Command_Click as the menu bar hands it) switches to the window, which lists the pipe by its number
' and name in the pipe grid and each junction by its number in the grid of its junction type.
' Tools > Options opens the options dialog, and OK applies a changed option to the preference it edits.
Public Class ModelDataTests

    Private Shared Sub ClickMenu(ByVal Item As DevExpress.XtraBars.BarItem)
        Dim dispatch As MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            dispatch.Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
        Application.DoEvents()
    End Sub

    ' The grid row whose row data is the object's index, or -1.
    Private Shared Function RowOf(ByVal Grid As RENVEVIAGrid, ByVal Index As Integer) As Integer
        For r = Grid.FixedRows To Grid.Rows - 1
            If Grid.get_RowData(r) IsNot Nothing AndAlso CInt(Grid.get_RowData(r)) = Index Then Return r
        Next
        Return -1
    End Function

    <Fact>
    Public Sub ModelDataWindowListsPipesAndJunctions()
        TestProgram.SetUpProgram()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ModelDataTests")
        Directory.CreateDirectory(folder)
        ProjectName = Path.Combine(folder, "Two tanks.aro")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(StartForm).Assembly.Location), "Data", "Two tanks.aro"), ProjectName, True)
        Try
            Call OldProject()
            Assert.Equal(2, MaxJctIndex)
            Assert.Equal(1, MaxPipeIndex)

            ClickMenu(FORMMDI.tb_Window_ModelData)
            Assert.Equal(PrimaryWindowEnum.MODEL_DATA_WINDOW, FORMMDI.PrimaryWindowActive)

            For p = 1 To MaxPipeIndex
                Dim Grid As RENVEVIAGrid = FORMInput.GRD_PipeInput
                Dim Row As Integer = RowOf(Grid, p)
                Assert.True(Row > 0, "pipe " & PipeObj(p).Name & " is not listed")
                Assert.Equal(CStr(PipeObj(p).Number), Grid.TextMatrix(Row, 0))
                Assert.Equal(PipeObj(p).Name, Grid.TextMatrix(Row, 1))
            Next
            For j = 1 To MaxJctIndex
                Dim Grid As RENVEVIAGrid = FORMInput.GRDLST_JunctionInput(JctObj(j).JctType)
                Dim Row As Integer = RowOf(Grid, j)
                Assert.True(Row > 0, "junction " & JctObj(j).Name & " is not listed")
                Assert.Equal(CStr(JctObj(j).Number), Grid.TextMatrix(Row, 0))
                Assert.Equal(COMPDATA.JunctionTypeText(JctObj(j).JctType), Grid.TextMatrix(0, 0))
                Assert.Contains(Grid.Parent, FORMInput.TAB_MDJunctions.TabPages.Cast(Of Control)())
            Next
        Finally
            ' The program is left with a new, empty model, as File > New leaves it.
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            ClickMenu(FORMMDI.tb_File_new)
        End Try
    End Sub

    ' The bill of materials groups the pipes that have no material by their diameter: the one pipe of
    ' the model is listed under its own diameter, as one segment.
    <Fact>
    Public Sub BillOfMaterialsListsAPipeWithoutMaterialByItsDiameter()
        TestProgram.SetUpProgram()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ModelDataTests")
        Directory.CreateDirectory(folder)
        ProjectName = Path.Combine(folder, "Two tanks.aro")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(StartForm).Assembly.Location), "Data", "Two tanks.aro"), ProjectName, True)
        Try
            Call OldProject()
            Assert.Equal("None", PipeObj(1).Material)
            Dim List As New ListBox
            LoadBillOfMaterials(List, True, False)
            Dim Lines As List(Of String) = List.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToList()
            Dim At As Integer = Lines.IndexOf("Diameter: " & CommonStrings.ToSTR(PipeObj(1).ID) & " " & PipeObj(1).IDUnits & " (unspecified material)")
            Assert.True(At > 0, "the pipe's diameter is not listed: " & String.Join(" | ", Lines))
            Assert.Equal("Number of Pipe Segments= 1", Lines(At + 1))
        Finally
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            ClickMenu(FORMMDI.tb_File_new)
        End Try
    End Sub

    <Fact>
    Public Sub OptionsDialogAppliesAChangedOption()
        TestProgram.SetUpProgram()
        Dim Before As Integer = GeneralPref.ConfirmClearOutput
        Dim Shown As Boolean
        Dim Timer As New Timer()
        Timer.Interval = 500
        AddHandler Timer.Tick, Sub()
                                   Dim f As UserOptionsForm = Application.OpenForms.OfType(Of UserOptionsForm)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   Timer.Stop()
                                   Shown = True
                                   ' The first page (General > Show and Confirm) is up; its confirm box is flipped and OK pressed.
                                   Dim Page As OptionsGenShow = f.PNL_Page.Controls.OfType(Of OptionsGenShow)().First()
                                   Page.CHK_Confirm.Checked = Not Page.CHK_Confirm.Checked
                                   f.BTN_OK.PerformClick()
                               End Sub
        Timer.Start()
        Try
            ClickMenu(FORMMDI.tb_Tools_Options)
        Finally
            Timer.Stop()
            Timer.Dispose()
        End Try
        Dim After As Integer = GeneralPref.ConfirmClearOutput

        ' The preference and its stored copy are put back as they were.
        GeneralPref.ConfirmClearOutput = Before
        Write_INI_GeneralPref()

        Assert.True(Shown, "the options dialog was not shown")
        Assert.Equal(If(Before <> 0, 0, 1), After)
    End Sub

    ' File > Export to PDF (the print preview's pages) with the Model Data tab shown: the pipe grid's header
    ' cells past its parameter count are drawn too, so the PDF has pages.
    <Fact>
    Public Sub ModelDataExportsItsPagesToPdf()
        TestProgram.SetUpProgram()
        ProjectName = Path.Combine(Path.GetTempPath(), "ModelDataPdf.aro")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(StartForm).Assembly.Location), "Data", "Two tanks.aro"), ProjectName, True)
        Dim pdf As String = Path.ChangeExtension(ProjectName, ".pdf")
        Try
            Call OldProject()
            ClickMenu(FORMMDI.tb_Window_ModelData)
            PrintPageConfigs(2).Filename = pdf
            FORMMDI.MNU_FileExportPDF()
            Assert.Matches("/Count [1-9]", File.ReadAllText(pdf))
        Finally
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            ClickMenu(FORMMDI.tb_File_new)
            For Each f As String In Directory.GetFiles(Path.GetTempPath(), "ModelDataPdf*")
                File.Delete(f)
            Next
        End Try
    End Sub

End Class
