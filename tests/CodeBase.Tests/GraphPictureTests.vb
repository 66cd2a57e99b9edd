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

End Class
