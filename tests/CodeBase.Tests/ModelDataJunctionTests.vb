Imports System.IO
Imports System.Reflection

' The Model Data window's junction tables. The two-tank model is opened, Model Data > Model Data Control
' (its toolbar button, handed to Command_Click as the menu bar hands it) picks the tank's Pressure and
' Temperature and presses OK, as a user does; the tank table then shows each tank's pressure and
' temperature under their own headings.
Public Class ModelDataJunctionTests

    Private Shared Sub ClickMenu(ByVal Item As DevExpress.XtraBars.BarItem)
        Dim dispatch As MethodInfo = GetType(MDI_Form).GetMethod("Command_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            dispatch.Invoke(FORMMDI, New Object() {Item, New DevExpress.XtraBars.ItemClickEventArgs(Item, Item.Links(0))})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
        Application.DoEvents()
    End Sub

    ' The column of the header row whose text is Heading, or -1.
    Private Shared Function ColOf(ByVal Grid As RENVEVIAGrid, ByVal Heading As String) As Integer
        For c = 0 To Grid.Cols - 1
            If Grid.TextMatrix(0, c) = Heading Then Return c
        Next
        Return -1
    End Function

    <Fact>
    Public Sub TankPressureAndTemperatureComeUnderTheirHeadings()
        TestProgram.SetUpProgram()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ModelDataJunctionTests")
        Directory.CreateDirectory(folder)
        ProjectName = Path.Combine(folder, "Two tanks.aro")
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(StartForm).Assembly.Location), "Data", "Two tanks.aro"), ProjectName, True)
        Dim Shown As Boolean
        Dim FirstTypeListed As Boolean
        Dim Timer As New Timer()
        Timer.Interval = 500
        AddHandler Timer.Tick, Sub()
                                   Dim f As InputPreferenceForm = Application.OpenForms.OfType(Of InputPreferenceForm)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   Timer.Stop()
                                   Shown = True
                                   ' It opens on the first junction type, with that type's inputs listed.
                                   FirstTypeListed = f.CMB_JunctionTypes.SelectedIndex = 0 AndAlso f.LST_JctInputs.AFTList.Count > 0
                                   f.CMB_JunctionTypes.AFTListSetSelectedItem(CInt(JunctionTypeEnum.TANK))
                                   For Each Key As Integer In {ModelKeys.iJCT_TYPE_SPRES, ModelKeys.iJCT_TYPE_TEMP}
                                       f.LST_JctInputs.SetItemChecked(f.LST_JctInputs.AFTListGetIndex(Key), True)
                                   Next
                                   f.BTN_OK.PerformClick()
                               End Sub
        Try
            Call OldProject()
            ClickMenu(FORMMDI.tb_Window_ModelData)
            Timer.Start()
            ClickMenu(FORMMDI.tb_View_ModelDataControl)
            Assert.True(Shown, "Model Data Control was not shown")
            Assert.True(FirstTypeListed, "Model Data Control opened with no junction type listed")

            Dim Grid As RENVEVIAGrid = FORMInput.GRDLST_JunctionInput(JunctionTypeEnum.TANK)
            Dim PCol As Integer = ColOf(Grid, "Pressure")
            Dim TCol As Integer = ColOf(Grid, "Temperature")
            Assert.True(PCol > 0 AndAlso TCol > 0, "no Pressure or Temperature heading: " & String.Join("|", Enumerable.Range(0, Grid.Cols).Select(Function(c) Grid.TextMatrix(0, c))))
            For r = 1 To Grid.Rows - 1
                Dim Tank As CJctCommon = JctObj(CInt(Grid.get_RowData(r)))
                Assert.Equal(ToSTR(Tank.JTank.SurfacePressure) & " " & Tank.JTank.SurfacePressureUnits, Grid.TextMatrix(r, PCol) & " " & Grid.TextMatrix(r, PCol + 1))
                Assert.Equal(ToSTR(Tank.JTank.Temperature) & " " & Tank.JTank.TemperatureUnits, Grid.TextMatrix(r, TCol) & " " & Grid.TextMatrix(r, TCol + 1))
            Next
        Finally
            Timer.Stop()
            Timer.Dispose()
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            ClickMenu(FORMMDI.tb_File_new)
        End Try
    End Sub

End Class
