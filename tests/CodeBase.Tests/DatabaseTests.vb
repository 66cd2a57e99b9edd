Imports System.IO
Imports System.Reflection

' The Database menu's windows read the user database and the pipe material databases: the program, set
' up as its start sets it up behind its checks, gets a user database file written by the test (a fluid
' written by the program's own record builder, a material, an insulation and a valve component) and
' reads it as its start does (SetStaticDatabases, the shipped pipe material databases, ReadUserDataFile).
' Each test reads what its window reads, through the same routines.
Public Class DatabaseTests

    Private Shared Sub WithUserDatabase(ByVal body As Action)
        TestProgram.SetUpProgram()
        Dim gas As New CFluid
        gas.FluidName = "Test Gas"
        gas.FluidType = 1
        gas.TemperatureUnits = "deg. F"
        gas.MolecularWeight = 28.96
        Dim file As String = Path.Combine(Path.GetTempPath(), "DatabaseTests" & Process.GetCurrentProcess().Id & ".dat")
        System.IO.File.WriteAllLines(file, {"TEST USER DATABASE",
            "[Fluid List]", "Number= 1", gas.BuildData(),
            "[Pipe Material List]", "Number= 1", "0,Copper Tube,1 inch,Type L,1.025,inches,0.05,inches,Drawn,0,0.00006,inches",
            "[INSULATION DATA]", "Number= 1", "Mineral Wool,1,deg. F,1000,0,3,0,Btu/hr-ft-F,0,1,0.025,1,deg. F,0,2,0,1,2,None,0,1,1,0",
            AllJctTypeObj.GetCustomHeader(JunctionTypeEnum.VALVE), "Number= 1", "Gate Valve A,1"})
        Dim saved As String = UserData_FileName
        Dim PipeMat As Integer
        Try
            UserData_FileName = file
            CUSTOM.SetStaticDatabases()
            SetPipeMaterialDBConnect(PipeMat)
            CUSTOM.ReadUserDataFile()
            body()
        Finally
            UserData_FileName = saved
            CUSTOM.SetStaticDatabases()
            SetPipeMaterialDBConnect(PipeMat)
            CUSTOM.ReadUserDataFile()
            System.IO.File.Delete(file)
        End Try
    End Sub

    ' Database > Fluid Edit lists the fluid and, when it is picked, reads its record (SetUpCustomFluidData).
    <Fact>
    Public Sub FluidEditListsAndReadsTheUserDatabasesFluid()
        WithUserDatabase(Sub()
                             Dim index As Integer = CUSTOM.GetCustomFluidIndex("Test Gas")
                             Assert.True(index > 0, "the fluid is not listed")
                             Assert.Equal(1, CustomFluidObj(index).FluidType)
                             Dim picked As New CFluid
                             Dim ErrFlag As Integer
                             CUSTOM.SetUpCustomFluidData("Test Gas", picked, 0, ErrFlag)
                             Assert.Equal(0, ErrFlag)
                             Assert.Equal(28.96F, picked.MolecularWeight)
                         End Sub)
    End Sub

    ' Database > Material Edit lists the shipped material and the user's, and shows a type's data as
    ' its window reads it (late-bound).
    <Fact>
    Public Sub MaterialEditListsShippedAndUserMaterialsAndShowsAType()
        WithUserDatabase(Sub()
                             Dim names As List(Of String) = Enumerable.Range(1, NumberOfPipeMaterials).Select(Function(m) PipeMaterialList(m).Name).ToList()
                             Assert.Contains("Steel", names)
                             Dim copper As CPipeMaterial = PipeMaterialList(names.IndexOf("Copper Tube") + 1)
                             Dim MatObject As Object = copper.PipeSize(1).PipeType(1)
                             Assert.Equal("0|Copper Tube|1 inch|Type L|1.025 inches", String.Join("|", MatObject.MaterialGeometry, MatObject.MaterialName, MatObject.SizeName, MatObject.Name, MatObject.ID & " " & MatObject.IDUnits))
                         End Sub)
    End Sub

    ' Database > Material Edit: picking a material lists its name in the summary, above its sizes and types.
    <Fact>
    Public Sub MaterialEditSummaryNamesThePickedMaterial()
        WithUserDatabase(Sub()
                             Using f As New MaterialEditForm
                                 f.Show()
                                 Application.DoEvents()
                                 f.TVW_Materials.SelectedNode = f.TVW_Materials.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Copper Tube")
                                 Assert.Equal("Material= Copper Tube|All Sizes|All Types", String.Join("|", f.LST_Summary.Items.Cast(Of Object)().Take(3)))
                             End Using
                         End Sub)
    End Sub

    ' Database > Insulation Edit lists the insulation and names its first property as its units say.
    <Fact>
    Public Sub InsulationEditListsTheInsulationAndNamesItsProperties()
        WithUserDatabase(Sub()
                             Dim picked As New CInsulation
                             Dim ErrFlag As Integer
                             CUSTOM.SetUpCustomInsulationData("Mineral Wool", picked, 0, ErrFlag)
                             Assert.Equal(0, ErrFlag)
                             Assert.Equal("Thermal Conductivity (Btu/hr-ft-F)", PIPEMod.GetInsulationPropertyText(0) & " (" & picked.PropertyUnits(0) & ")")
                         End Sub)
    End Sub

    ' Database > Component Browse offers the user database and its component.
    <Fact>
    Public Sub ComponentBrowseOffersTheUserDatabaseAndItsComponent()
        WithUserDatabase(Sub()
                             Dim combo As New AFTComboBox
                             CUSTOM.LoadUserEngDBCombo(combo, 2, True)
                             Assert.Equal({"TEST USER DATABASE"}, combo.AFTList.Select(Function(o) o.Name).ToArray())
                             Assert.True(CUSTOM.GetCustomCompIndex("Gate Valve A") > 0, "the component is not listed")
                         End Sub)
    End Sub

    ' Cost Database > Save writes the whole engineering database path, also one too long for its
    ' label, so the parent is found when the file is opened again, and a junction's cost with its
    ' monetary units.
    <Fact>
    Public Sub CostDatabaseSaveWritesTheWholeEngineeringPath()
        TestProgram.SetUpProgram()
        Dim file As String = Path.Combine(Path.GetTempPath(), "CostSave" & Process.GetCurrentProcess().Id & ".cst")
        Dim eng As String = "C:\Data\" & New String("e"c, 100) & "\Engineering.dat"
        Dim costs As New CostDatabaseForm
        Dim SetField = Sub(Name As String, Value As Object) GetType(CostDatabaseForm).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(costs, Value)
        BatchMode = True
        Try
            Dim db As New CCostManager
            db.AddJctCost(file, 1, "Valve, Gate", "Gate", 10010110, "None", "None", "None", "U.S. Dollars", "None", "None", 0, 10, "None", "None")
            SetField("CostDB", db)
            SetField("CostDBFilename", file)
            SetField("EngineeringDBFilename", eng)
            costs.LBL_EngineeringFilename.Text = TrimFileName(eng, 100)
            costs.TXT_Description.Text = "Test Costs"
            GetType(CostDatabaseForm).GetMethod("BTN_Save_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(costs, {costs.BTN_Save, EventArgs.Empty})
            Assert.Contains("EngDataFileName=" & eng, System.IO.File.ReadAllLines(file))
            Assert.Contains(",Gate,10010110,U.S. Dollars,None,", System.IO.File.ReadAllText(file))
        Finally
            BatchMode = False
            costs.Dispose()
            System.IO.File.Delete(file)
        End Try
    End Sub

    ' Cost Database > Import reads a material cost workbook that leaves out the optional installation
    ' and maintenance columns, laid out as the export lays it out (units in B2 and B3, headers in row
    ' 5): the material cost it holds is imported for the engineering database's pipe.
    <Fact>
    Public Sub CostDatabaseImportTakesAWorkbookWithoutOptionalCostColumns()
        TestProgram.SetUpProgram()
        Dim eng As String = Path.Combine(Path.GetTempPath(), "ImportEng" & Process.GetCurrentProcess().Id & ".dat")
        Dim book As String = Path.Combine(Path.GetTempPath(), "ImportCosts" & Process.GetCurrentProcess().Id & ".xlsx")
        System.IO.File.WriteAllLines(eng, {"TEST ENGINEERING", DatabaseObj(1).GetDBSectionHeader(3, False), "Number= 1", "0,Steel,2 inch,STD,2.067,inches"})
        Dim xl As New Microsoft.Office.Interop.Excel.Application
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = xl.Workbooks.Add()
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = workbook.Worksheets(1)
        sheet.Cells(2, 2).Value2 = "U.S. Dollars"
        sheet.Cells(3, 2).Value2 = "feet"
        Dim rows As String()() = {New String() {"Material Name", "Size", "Type", "Material"}, New String() {"Steel", "2 inch", "STD", "12.5"}}
        For r As Integer = 0 To 1
            For c As Integer = 0 To 3
                sheet.Cells(5 + r, 1 + c).Value2 = rows(r)(c)
            Next
        Next
        workbook.SaveAs(book)
        Dim costs As New CostDatabaseForm
        Dim SetField = Sub(Name As String, Value As Object) GetType(CostDatabaseForm).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(costs, Value)
        Dim CallMethod = Sub(Name As String, Args As Object()) GetType(CostDatabaseForm).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(costs, Args)
        Dim db As New CCostManager
        BatchMode = True
        Try
            SetField("CostDB", db)
            SetField("EngineeringDBFilename", eng)
            CallMethod("LoadPipeMaterials", {})
            CallMethod("ImportMaterialsFromExcel", {book})
            Assert.Equal(1, db.NumberOfCostItems)
            Assert.Equal("Steel", db.CostItem(1).MaterialName)
            Assert.Equal(12.5F, db.CostItem(1).CostValue)
        Finally
            BatchMode = False
            costs.Dispose()
            System.IO.File.Delete(eng)
            System.IO.File.Delete(book)
        End Try
    End Sub

    ' Database Manager > Delete Section rewrites the file without the section; the heading of the
    ' section that follows is kept once.
    <Fact>
    Public Sub DatabaseManagerDeleteSectionKeepsTheNextHeadingOnce()
        TestProgram.SetUpProgram()
        Dim file As String = Path.Combine(Path.GetTempPath(), "DeleteSection" & Process.GetCurrentProcess().Id & ".dat")
        System.IO.File.WriteAllLines(file, {"TEST DATABASE", "[WORKSPACE PREFERENCES]", "Number= 1", "a", "[TOOLBOX PREFERENCES]", "Number= 1", "b"})
        Dim manager As New DatabaseManagerForm
        BatchMode = True
        Try
            Dim change As MethodInfo = GetType(DatabaseManagerForm).GetMethod("ChangeDBSectionItems", BindingFlags.NonPublic Or BindingFlags.Instance)
            change.Invoke(manager, {[Enum].ToObject(change.GetParameters()(0).ParameterType.GetElementType(), 3), file, 5})
            Assert.Equal({"TEST DATABASE", "[TOOLBOX PREFERENCES]", "Number= 1", "b"}, System.IO.File.ReadAllLines(file))
        Finally
            BatchMode = False
            manager.Dispose()
            System.IO.File.Delete(file)
        End Try
    End Sub

    ' Database > Material Edit > Graph on a property given as X-Y data (no constants) draws the data.
    <Fact>
    Public Sub MaterialEditGraphDrawsInterpolatedData()
        WithUserDatabase(Sub()
                             Dim copper As CPipeMaterial = Enumerable.Range(1, NumberOfPipeMaterials).Select(Function(m) PipeMaterialList(m)).First(Function(m) m.Name = "Copper Tube")
                             copper.TemperatureUnits = "deg. F"
                             copper.MaxTemp = 200
                             copper.PropertyUnits(1) = "Btu/hr-ft-F"
                             copper.CurveFitType(1) = 2
                             Dim table As New CRawDataSet
                             table.AddXYData(0, 200, 2)
                             table.AddXYData(200, 180, 2)
                             copper.CreateRawDataSet(table)
                             Dim seen As String = Nothing
                             Dim timer As New Timer()
                             timer.Interval = 300
                             AddHandler timer.Tick, Sub()
                                                        Dim g = TryCast(Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal), QuickGraphForm)
                                                        If g Is Nothing Then Return
                                                        seen = g.LBL_Text_1.Text & "|" & g.GRA_Curve.Series(0).Points(0).Values(0)
                                                        g.Close()
                                                    End Sub
                             BatchMode = True
                             timer.Start()
                             Try
                                 Using f As New MaterialEditForm
                                     f.Show()
                                     Application.DoEvents()
                                     f.TVW_Materials.SelectedNode = f.TVW_Materials.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Copper Tube")
                                     f.BTN_Graph.PerformClick()
                                 End Using
                             Finally
                                 timer.Stop()
                                 timer.Dispose()
                                 BatchMode = False
                             End Try
                             Assert.Equal("X-Y Interpolated Data, Thermal Conductivity (Btu/hr-ft-F) vs. Temperature (deg. F)|200", seen)
                         End Sub)
    End Sub

    ' Cost Database > Export (materials) after importing a workbook of material costs per kg: the
    ' export, in the mass units the program prefers, lists 10 U.S. Dollars per kg as that cost per
    ' lbm.
    <Fact>
    Public Sub CostDatabaseExportConvertsAMaterialCostPerWeight()
        TestProgram.SetUpProgram()
        Dim eng As String = Path.Combine(Path.GetTempPath(), "ExportEng" & Process.GetCurrentProcess().Id & ".dat")
        Dim book As String = Path.Combine(Path.GetTempPath(), "ExportCosts" & Process.GetCurrentProcess().Id & ".xlsx")
        System.IO.File.WriteAllLines(eng, {"TEST ENGINEERING", DatabaseObj(1).GetDBSectionHeader(3, False), "Number= 1", "0,Steel,2 inch,STD,2.067,inches"})
        Dim xl As New Microsoft.Office.Interop.Excel.Application
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = xl.Workbooks.Add()
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = workbook.Worksheets(1)
        sheet.Cells(2, 2).Value2 = "U.S. Dollars"
        sheet.Cells(3, 2).Value2 = "kg"
        For c As Integer = 0 To 3
            sheet.Cells(5, 1 + c).Value2 = {"Material Name", "Size", "Type", "Material"}(c)
            sheet.Cells(6, 1 + c).Value2 = {"Steel", "2 inch", "STD", "10"}(c)
        Next
        workbook.SaveAs(book)
        Dim costs As New CostDatabaseForm
        Dim CallMethod = Sub(Name As String, Args As Object()) GetType(CostDatabaseForm).GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(costs, Args)
        Dim exported As ExcelExportData = Nothing
        Dim timer As New Timer()
        timer.Interval = 300
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Modal)
                                   If f Is Nothing Then Return
                                   ' Any other message (a unit conversion's) is closed.
                                   If TypeOf f Is ExcelPipeCostExportForm Then exported = CType(GetType(ExcelPipeCostExportForm).GetField("ExportData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ExcelExportData)
                                   f.Close()
                               End Sub
        BatchMode = True
        Try
            GetType(CostDatabaseForm).GetField("CostDB", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(costs, New CCostManager)
            GetType(CostDatabaseForm).GetField("EngineeringDBFilename", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(costs, eng)
            CallMethod("LoadPipeMaterials", {})
            CallMethod("ImportMaterialsFromExcel", {book})
            ' The materials tab listed by size, then type.
            costs.OPT_Sort_MaterialSizeType.Checked = True
            timer.Start()
            CallMethod("BTN_MaterialExport_Click", {costs.BTN_MaterialExport, EventArgs.Empty})
            Assert.True(exported IsNot Nothing, "the export window did not open")
            Dim row As Object() = exported.Items.First(Function(r) CStr(r(2)) = "STD")
            Assert.Equal("lbm|4.536", ParameterData.PreferredUnits(28) & "|" & Math.Round(CSng(row(3)), 3))
        Finally
            timer.Stop()
            timer.Dispose()
            BatchMode = False
            costs.Dispose()
            System.IO.File.Delete(eng)
            System.IO.File.Delete(book)
        End Try
    End Sub

    ' Removing a later junction's costs one by one (as the cost window's delete does) removes those
    ' costs from the cost database's list, and leaves the first junction's cost in it.
    <Fact>
    Public Sub CostDatabaseRemovingAJunctionsCostsKeepsTheOtherJunctionsCost()
        TestProgram.SetUpProgram()
        Dim db As New CCostManager
        db.AddJctCost("Costs.cst", 1, "Valve, Gate", "Gate", 10010110, "None", "None", "None", "U.S. Dollars", "None", "None", 0, 10, "None", "None")
        db.AddJctCost("Costs.cst", 1, "Valve, Ball", "Ball 1", 10010110, "None", "None", "None", "U.S. Dollars", "None", "None", 0, 20, "None", "None")
        db.AddJctCost("Costs.cst", 1, "Valve, Ball", "Ball 2", 10010210, "None", "None", "None", "U.S. Dollars", "None", "None", 0, 30, "None", "None")
        db.RemoveCost(db.FindCostGroupIndex("Valve, Ball"), 10010110, True)
        db.RemoveCost(db.FindCostGroupIndex("Valve, Ball"), 10010210, True)
        Assert.Equal({"Gate"}, Enumerable.Range(1, db.NumberOfCostItems).Select(Function(i) db.CostItem(i).Name).ToArray())
    End Sub

End Class
