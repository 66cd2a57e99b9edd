Imports System.Drawing

' File > Save Graph As on a profile graph after a steady run (made as GraphResultsTests makes it):
' the picture holds the chart, the colour of the pressure line among its pixels, not a blank panel.
Public Class GraphPictureTests

    <Fact>
    Public Sub SavedGraphPictureShowsTheGraph()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        Try
            SolverTests.RunAsBatch("GraphPictureTests.aro")
            GenerateProfileGraph()
            Application.DoEvents()
            Dim line As Color = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().First(Function(s) s.Points.Count > 0).View.Color

            Dim picture As Bitmap = CType(FORMGraph.GraphGetImage(Imaging.ImageFormat.Bmp), Bitmap)

            Dim found As Boolean = False
            For x As Integer = 0 To picture.Width - 1
                For y As Integer = 0 To picture.Height - 1
                    If picture.GetPixel(x, y).ToArgb() = line.ToArgb() Then found = True : Exit For
                Next
                If found Then Exit For
            Next
            Assert.True(found, "the picture holds no pressure line")
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

    ' Window > Graph Results, the Graph Control's Profile page with pipe 1 and static pressure, Generate.
    Friend Shared Sub GenerateProfileGraph()
        FORMMDI.SetActiveForm(FormGraphTabber)
        Application.DoEvents()
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(.chklst_ProfilePipes.AFTListGetIndex(PipeObj(1).Number), True)
            Dim rows As DevExpress.XtraTreeList.TreeList = .tvw_ProfileParameters.tvw_Params
            rows.FocusedNode = rows.Nodes(0)
            rows.ContextMenuStrip.Show(rows, New Point(5, 5))
            Dim name As String = CStr(.tvw_ProfileParameters.ParametersAndUnits.Tables(0).Select("ID = " & CInt(GraphProfileEnum.GraphProfilePressureStatic))(0)("Name"))
            CType(rows.ContextMenuStrip.Items(0), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = name).PerformClick()
            rows.ContextMenuStrip.Close()
            Assert.True(.Generate(True))
        End With
    End Sub

End Class

' Graph Results > Quick Graph Formatting on the same kind of graph: the Series list holds one entry
' for each series of the graph, by its legend text, and Escape closes the window.
Public Class GraphFormattingTests

    <Fact>
    Public Sub QuickFormattingListsTheSeriesAndEscapeCloses()
        TestProgram.SetUpProgram()
        SolverTests.BuildTwoTanksModel()
        Try
            SolverTests.RunAsBatch("GraphFormattingTests.aro")
            GraphPictureTests.GenerateProfileGraph()
            Dim expected As String() = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Select(Function(s) s.LegendText).ToArray()
            Dim listed As String() = Nothing
            Dim open As Boolean = True
            Dim timer As New Timer() With {.Interval = 300}
            AddHandler timer.Tick, Sub()
                                       Dim f As GraphFormattingForm = Application.OpenForms.OfType(Of GraphFormattingForm)().FirstOrDefault(Function(o) o.Modal)
                                       If f Is Nothing OrElse listed IsNot Nothing Then Return
                                       listed = f.LST_Series.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
                                       GetType(Form).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {Keys.Escape})
                                       open = f.Visible
                                       If open Then f.Close()
                                   End Sub
            timer.Start()
            FORMGraph.MenuFormatEasy()
            timer.Stop()
            timer.Dispose()

            Assert.NotEmpty(expected)
            Assert.Equal(expected, listed)
            Assert.False(open, "Escape left the window open")
        Finally
            SolverTests.NewModel()
        End Try
    End Sub

End Class
