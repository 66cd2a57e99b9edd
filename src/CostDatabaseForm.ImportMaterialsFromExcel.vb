' Imports pipe material costs from the first worksheet of an Excel workbook into the cost
' database. Cell B2 gives the monetary unit and B3 the pipe measurement unit, and B3 decides
' whether costs are per length or per mass. A header row is then scanned. It must hold name,
' density and thermal conductivity columns, and it may hold one column each for material,
' installation and maintenance cost. Data rows are read until one lacks a property value. Each
' material either updates the cost items of its existing group or receives new costs through
' AddPipeMaterialCost. Every check that fails after the workbook is open closes it and quits Excel
' before returning.
Imports Microsoft.Office.Interop

Partial Friend Class CostDatabaseForm
    Inherits Form

    ''' <summary>
    ''' Expects MaterialCostCategories to hold at least six entries, since indexes 0 to 5 are used.
    ''' Header positions depend on MaterialCostHeaders.Length. The database is changed row by row,
    ''' so a later exit keeps the rows already imported.
    ''' </summary>
    Private Sub ImportMaterialsFromExcel(ByVal FilePath As String)

        Dim XLApp As New Excel.Application
        If XLApp Is Nothing Then
            ShowMessage("Excel could not be started.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return
        End If
        ' With alerts off, Excel does not raise dialogs during open and close that could block the
        ' automated session.
        XLApp.DisplayAlerts = False
        ' The workbook is opened read-only, and every Close call below discards it without saving.
        Dim xlWB As Excel.Workbook = XLApp.Workbooks.Open(FilePath, ReadOnly:=True)

        ' COM worksheet collections are 1-based, so index 1 is the first sheet.
        Dim xlWS As Excel.Worksheet = xlWB.Worksheets(1)
        Dim xlRange As Excel.Range = xlWS.Cells(2, 2) 'B2

        ' An empty cell returns Nothing for Value, and whitespace-only text counts as missing too.
        If xlRange.Value Is Nothing OrElse String.IsNullOrWhiteSpace(xlRange.Value.ToString) Then
            ShowMessage("The selected spreadsheet is missing monetary units.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            xlWB.Close()
            XLApp.Quit()
            Return
        End If
        Dim s2 As String = xlRange.Value.ToString.Trim()
        ' GetUnitIndex results below 1 are treated as not found, so valid units have indexes from
        ' 1 upward.
        If GetUnitIndex(UnitGroupsEnum.DollarLikeUnits, s2) < 1 Then
            ShowMessage("The selected spreadsheet has invalid monetary units:  """ & s2 & """", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            xlWB.Close()
            XLApp.Quit()
            Return
        End If

        xlRange = xlWS.Cells(3, 2) 'B3
        If xlRange.Value Is Nothing OrElse String.IsNullOrWhiteSpace(xlRange.Value.ToString) Then
            ShowMessage("The selected spreadsheet is missing pipe measurement units.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            xlWB.Close()
            XLApp.Quit()
            Return
        End If
        Dim s3 As String = xlRange.Value.ToString.Trim()
        ' This placeholder unit is passed as the third unit argument on every AddPipeMaterialCost
        ' call.
        Dim s4 As String = "None"
        Dim CostPer1 As Optimization.costperEnum
        Dim CostPer2 As Optimization.costperEnum
        ' Length units are tested first, so a unit found in both groups is treated as a length.
        ' CostPer1 is the basis for material and installation costs. CostPer2, a per-time rate, is
        ' used only when new maintenance costs are generated.
        If GetUnitIndex(UnitGroupsEnum.LengthUnits, s3) > 0 Then
            CostPer1 = Optimization.costperEnum.costperLength
            CostPer2 = Optimization.costperEnum.costperTimeperLength
        ElseIf GetUnitIndex(UnitGroupsEnum.MassUnits, s3) > 0 Then
            CostPer1 = Optimization.costperEnum.costperWeight
            CostPer2 = Optimization.costperEnum.costperTimeperMass
        Else
            ShowMessage("The selected spreadsheet has invalid pipe measurement units:  """ & s3 & """", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            xlWB.Close()
            XLApp.Quit()
            Return
        End If

        ' This is the header row. For example, if MaterialCostHeaders has 3 entries, headers are
        ' read from row 4 and data starts at row 5.
        Dim RowIndex As Integer = MaterialCostHeaders.Length + 1 'the starting row after the preamble of units and blank row
        'find entries for each material cost category (optional and only one per spreadsheet)
        Dim colIDX_MatlCost As Integer = -1
        Dim colIDX_InstallCost As Integer = -1
        Dim colIDX_MtceCost As Integer = -1
        'additionally, 100% of the following material properties are currently regarded as REQUIRED fields in this import process
        'find entries for each material property category (required and only one per spreadsheet)
        Dim colIDX_MatlName As Integer = -1
        Dim colIDX_MatlDensity As Integer = -1
        Dim colIDX_MatlThermalCond As Integer = -1

        Dim HasMatlCost As Boolean = False
        Dim HasInstallCost As Boolean = False
        Dim HasMtceCost As Boolean = False

        ' Only columns 4 up to MaterialCostCategories.Length are checked for duplicate cost
        ' headers. With six categories that is columns 4 to 6, and a duplicate in a column outside
        ' this range is not caught.
        For ColIDX As Integer = 4 To MaterialCostCategories.Length
            Dim xlCell As Excel.Range = xlWS.Cells(RowIndex, ColIDX)
            If xlCell.Value Is Nothing Then Continue For
            Dim CurCategoryString As String = xlCell.Value.ToString()
            Select Case CurCategoryString
                Case MaterialCostCategories(3)
                    If HasMatlCost Then
                        ShowMessage("Only one Material cost can be imported.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        xlWB.Close()
                        XLApp.Quit()
                        Return
                    Else
                        HasMatlCost = True
                    End If
                Case MaterialCostCategories(4)
                    If HasInstallCost Then
                        ShowMessage("Only one Installation cost can be imported.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        xlWB.Close()
                        XLApp.Quit()
                        Return
                    Else
                        HasInstallCost = True
                    End If
                Case MaterialCostCategories(5)
                    If HasMtceCost Then
                        ShowMessage("Only one Maintenance cost can be imported.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        xlWB.Close()
                        XLApp.Quit()
                        Return
                    Else
                        HasMtceCost = True
                    End If
            End Select
        Next
        'go through entire categories list in case there is no Header in a given column leading to a blank category
        For Idx As Integer = 1 To MaterialCostCategories.Length
            ' The whole range is scanned again to record columns, so headers may sit in any of
            ' these columns in any order. If a property header repeats, the last column wins. A
            ' header past column MaterialCostCategories.Length is never found.
            Dim xlCell As Excel.Range = xlWS.Cells(RowIndex, Idx)
            If xlCell.Value Is Nothing Then Continue For
            Dim CategoryString As String = xlCell.Value.ToString
            Select Case CategoryString
                Case MaterialCostCategories(0)
                    colIDX_MatlName = Idx
                Case MaterialCostCategories(1)
                    colIDX_MatlDensity = Idx
                Case MaterialCostCategories(2)
                    colIDX_MatlThermalCond = Idx
                Case MaterialCostCategories(3)
                    colIDX_MatlCost = Idx
                Case MaterialCostCategories(4)
                    colIDX_InstallCost = Idx
                Case MaterialCostCategories(5)
                    colIDX_MtceCost = Idx
            End Select
        Next

        'check to make sure the file was filled out using the prescribed format
        If colIDX_MatlName = -1 OrElse colIDX_MatlDensity = -1 _
            OrElse colIDX_MatlThermalCond = -1 Then
            ' Cost columns are optional, but a missing property column rejects the file before
            ' anything is imported.
            ShowMessage("The selected spreadsheet has an invalid format.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            xlWB.Close()
            XLApp.Quit()
            Return
        End If

        'supposedly all of the columns are present and in the right places.  Time to import those values.
        'Although this method of reading in the cost data saves memory by avoiding arrays and reading by row,
        'performance benefits are not sufficient to adjust this method until the other 2 import processes are tweaked.

        'start at the row one after the header
        Do
            ' The index is incremented before reading, so the first pass reads the row just below
            ' the headers.
            RowIndex = RowIndex + 1
            Dim MatlRange As Excel.Range = xlWS.Cells(RowIndex, colIDX_MatlName)
            Dim DensityRange As Excel.Range = xlWS.Cells(RowIndex, colIDX_MatlDensity)
            Dim KtRange As Excel.Range = xlWS.Cells(RowIndex, colIDX_MatlThermalCond)
            'end of the table should be marked by a "no value" cell in the first column/row
            If MatlRange.Value Is Nothing OrElse DensityRange.Value Is Nothing Then
                ' The first row with an empty name, density or conductivity cell ends the import.
                ' A blank row partway down hides every row after it.
                Exit Do
                'or better yet, a MaterialName is absolutely required in this loop (before it should be saved)
            ElseIf KtRange.Value Is Nothing Then
                Exit Do
            End If

            ' Cell values are used as text, so a number is kept as Excel's formatting of it rather
            ' than as a parsed value.
            Dim MatlString As String = MatlRange.Value.ToString
            Dim DensityString As String = DensityRange.Value.ToString
            Dim KtString As String = KtRange.Value.ToString
            If String.IsNullOrWhiteSpace(MatlString) OrElse String.IsNullOrWhiteSpace(DensityString) _
                OrElse String.IsNullOrWhiteSpace(KtString) Then Exit Do

            'avoid "short-circuit" duplicate material problem here by checking for proper pre-existing string match
            If Not FindProperMaterialStrings(MatlString, DensityString, KtString) Then Continue Do

            ' A row that fails FindProperMaterialStrings is skipped and the loop continues, unlike
            ' an empty row, which stops it.
            Dim ObjectType As COMPDATA.objtypesEnum = COMPDATA.objtypesEnum.objtypePipe
            ' Builds a reference such as "Steel, 7850, 45" from the three property strings joined
            ' by comma and space.
            Dim ObjectRef As String = MatlString & ", " & DensityString & ", " & KtString
            Dim BasisOfCost As String = "None"
            Dim AddnlDesc As String = "None"
            Dim TableUsage As Optimization.tableUsageEnum = Optimization.tableUsageEnum.tableUsageNone 'table has no data anyway

            ' A result above 0 selects an existing group, whose items are updated. Any other
            ' result takes the new-material branch.
            Dim CostGroupIDX As Integer = FindMaterialCostGroupIndex(MatlString, DensityString, KtString)

            If CostGroupIDX > 0 Then
                Dim CostGroup As CCostGroup = CostDB.CostGroup(CostGroupIDX)

                Dim HasMatlGrpCost As Boolean = False, HasInstallGrpCost As Boolean = False, HasMtceGrpCost As Boolean = False

                Dim CostIDXList As New List(Of Integer)
                ' Cost items are 1-based within the group.
                For i As Integer = 1 To CostGroup.NumberOfCostItems
                    Dim cItem As CCostItem = CostGroup(i)

                    ' The value stays -1 when the sheet has no column for the item's type, and the
                    ' item is then left unchanged. Items of other cost types are skipped entirely.
                    Dim ColIDX_ItemCostValue As Integer = -1
                    Select Case cItem.CostType
                        Case optobjCostTypeEnum.optobjCostTypeMaterial
                            HasMatlGrpCost = True
                            ColIDX_ItemCostValue = colIDX_MatlCost
                        Case optobjCostTypeEnum.optobjCostTypeInstallation
                            HasInstallGrpCost = True
                            ColIDX_ItemCostValue = colIDX_InstallCost
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            HasMtceGrpCost = True
                            ColIDX_ItemCostValue = colIDX_MtceCost
                        Case Else
                            Continue For
                    End Select
                    'only process the item categories (cost cases) that match the make of the current spreadsheet type
                    If cItem.CostPer <> CostPer1 Then Continue For

                    ' Only items whose CostPer equals CostPer1 get here, and that includes
                    ' maintenance items. The Has*GrpCost flags were already set above, so a type
                    ' present with another basis still blocks adding a new cost of that type
                    ' below.
                    If ColIDX_ItemCostValue > 0 Then
                        Dim ImportCostRange As Excel.Range = xlWS.Cells(RowIndex, ColIDX_ItemCostValue)
                        ' An empty cell marks the item for removal. A cell that does not parse as
                        ' Single leaves the item untouched.
                        If ImportCostRange.Value Is Nothing Then
                            'not sure this is the best tactic
                            CostIDXList.Add(i)
                        Else
                            Dim newValue As Single
                            If Single.TryParse(ImportCostRange.Value.ToString, newValue) Then
                                ' Only the value and the dependent unit are replaced. The item's
                                ' monetary unit is not changed to s2.
                                cItem.CostValue = newValue
                                cItem.DependentUnits = s3
                            End If
                        End If
                    End If
                Next
                'remove any entry relationships that do not exist in the excel file to bring
                'this material into alignment with what is present in the import file.
                CostIDXList.Reverse()
                ' Indexes were collected in ascending order and reversed, so removal runs from the
                ' highest index down. This keeps the lower indexes still in the list aimed at the
                ' same items if removal shifts later items down.
                For Each CostIDX As Integer In CostIDXList
                    CostDB.RemoveCost(CostGroupIDX, CostGroup(CostIDX).CostID, True)
                Next

                'Even if these loops execute, there is a chance that the excel cost does not exist at a given row/column.
                'Right now that just means that any cost not available does not get imported.
                'Values that previously existed for that cost element will be retained.
                If Not HasMatlGrpCost AndAlso colIDX_MatlCost > 0 Then
                    ' A material cost is added only when the group had no material item of any
                    ' basis and the sheet has a material cost column. An empty or non-numeric cell
                    ' adds nothing.
                    Dim ImportCostRange As Global.Microsoft.Office.Interop.Excel.Range = xlWS.Cells(RowIndex, colIDX_MatlCost)
                    If ImportCostRange.Value IsNot Nothing Then
                        Dim newValue As Single
                        If Single.TryParse(ImportCostRange.Value.ToString, newValue) Then
                            Dim MatlCostElemID As String = ""
                            ' The ID is derived from cost type, basis and object type, and it is
                            ' passed together with an empty element ID.
                            Dim CostID As Integer = GenerateCostID(optobjCostTypeEnum.optobjCostTypeMaterial, CostPer1, COMPDATA.objtypesEnum.objtypePipe)
                            CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ObjectType, ObjectRef, MatlCostElemID, CostID, MatlString, DensityString, KtString, s2, s3, s4, TableUsage, newValue, BasisOfCost, AddnlDesc)
                        End If
                    End If
                End If
                ' Follows the same rule as the material case, but for installation cost, still on
                ' the CostPer1 basis.
                If Not HasInstallGrpCost AndAlso colIDX_InstallCost > 0 Then
                    Dim ImportCostRange As Global.Microsoft.Office.Interop.Excel.Range = xlWS.Cells(RowIndex, colIDX_InstallCost)
                    If ImportCostRange.Value IsNot Nothing Then
                        Dim newValue As Single
                        If Single.TryParse(ImportCostRange.Value.ToString, newValue) Then
                            Dim InstallCostElemID As String = ""
                            Dim CostID As Integer = GenerateCostID(optobjCostTypeEnum.optobjCostTypeInstallation, CostPer1, COMPDATA.objtypesEnum.objtypePipe)
                            CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ObjectType, ObjectRef, InstallCostElemID, CostID, MatlString, DensityString, KtString, s2, s3, s4, TableUsage, newValue, BasisOfCost, AddnlDesc)
                        End If
                    End If
                End If
                ' Maintenance costs are generated on the CostPer2 basis, so the per-time rate is
                ' used only for newly added maintenance items.
                If Not HasMtceGrpCost AndAlso colIDX_MtceCost > 0 Then
                    Dim ImportCostRange As Global.Microsoft.Office.Interop.Excel.Range = xlWS.Cells(RowIndex, colIDX_MtceCost)
                    If ImportCostRange.Value IsNot Nothing Then
                        Dim newValue As Single
                        If Single.TryParse(ImportCostRange.Value.ToString, newValue) Then
                            Dim MtceCostElemID As String = ""
                            ' This ID differs from the material and installation IDs through both
                            ' the cost type and the CostPer2 basis.
                            Dim CostID As Integer = GenerateCostID(optobjCostTypeEnum.optobjCostTypeMaintenance, CostPer2, COMPDATA.objtypesEnum.objtypePipe)
                            CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ObjectType, ObjectRef, MtceCostElemID, CostID, MatlString, DensityString, KtString, s2, s3, s4, TableUsage, newValue, BasisOfCost, AddnlDesc)
                        End If
                    End If
                End If

            Else 'adding a brand new material and running through every column with data

                ' A new material gets one cost entry for each cost column whose cell parses as
                ' Single. A row with no numeric cost cells adds nothing to the database.
                Dim ImportCostRange As Global.Microsoft.Office.Interop.Excel.Range
                If colIDX_MatlCost > 0 Then
                    ImportCostRange = xlWS.Cells(RowIndex, colIDX_MatlCost)
                    If ImportCostRange.Value IsNot Nothing Then
                        Dim newValue As Single
                        If Single.TryParse(ImportCostRange.Value.ToString, newValue) Then
                            Dim MatlCostElemID As String = ""
                            ' The same ID and argument pattern is used in the existing-group
                            ' branch, so a material gets identical fields whichever branch adds
                            ' it.
                            Dim CostID As Integer = GenerateCostID(optobjCostTypeEnum.optobjCostTypeMaterial, CostPer1, COMPDATA.objtypesEnum.objtypePipe)
                            CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ObjectType, ObjectRef, MatlCostElemID, CostID, MatlString, DensityString, KtString, s2, s3, s4, TableUsage, newValue, BasisOfCost, AddnlDesc)
                        End If
                    End If
                End If
                If colIDX_InstallCost > 0 Then
                    ImportCostRange = xlWS.Cells(RowIndex, colIDX_InstallCost)
                    If ImportCostRange.Value IsNot Nothing Then
                        Dim newValue As Single
                        If Single.TryParse(ImportCostRange.Value.ToString, newValue) Then
                            Dim InstallCostElemID As String = ""
                            Dim CostID As Integer = GenerateCostID(optobjCostTypeEnum.optobjCostTypeInstallation, CostPer1, COMPDATA.objtypesEnum.objtypePipe)
                            CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ObjectType, ObjectRef, InstallCostElemID, CostID, MatlString, DensityString, KtString, s2, s3, s4, TableUsage, newValue, BasisOfCost, AddnlDesc)
                        End If
                    End If
                End If
                If colIDX_MtceCost > 0 Then
                    ImportCostRange = xlWS.Cells(RowIndex, colIDX_MtceCost)
                    If ImportCostRange.Value IsNot Nothing Then
                        Dim newValue As Single
                        If Single.TryParse(ImportCostRange.Value.ToString, newValue) Then
                            Dim MtceCostElemID As String = ""
                            ' As in the existing-group branch, only maintenance uses the CostPer2
                            ' basis.
                            Dim CostID As Integer = GenerateCostID(optobjCostTypeEnum.optobjCostTypeMaintenance, CostPer2, COMPDATA.objtypesEnum.objtypePipe)
                            CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ObjectType, ObjectRef, MtceCostElemID, CostID, MatlString, DensityString, KtString, s2, s3, s4, TableUsage, newValue, BasisOfCost, AddnlDesc)
                        End If
                    End If
                End If

            End If
        Loop

        ' The form's monetary unit selection is set to the spreadsheet's unit only after all rows
        ' are processed.
        CMB_MonetaryUnit.AFTListSetSelectedItem(s2, True)

        ' The workbook is closed before quitting, so Excel is not left holding the file.
        xlWB.Close()

        XLApp.Quit()

        ' This message appears whenever the loop ends, even if no row produced a cost.
        ShowMessage("Cost data import has completed.", MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

End Class
