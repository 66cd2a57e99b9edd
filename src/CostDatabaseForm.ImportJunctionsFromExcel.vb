' Imports junction costs from the first worksheet of an Excel workbook into the form's cost
' database, and holds helpers that find cost groups, parse a material units header and build
' numeric cost IDs. The import opens the workbook read-only through Office interop and checks the
' monetary unit cell. It then finds the category columns in a header row and walks the data rows
' until a row has an empty key cell. For each row, costs in an existing junction group found by
' FindJunctionCostGroupIndex are updated, removed or added; if there is no group, new costs are
' added with IDs from GenerateCostID. Each early exit after the workbook opens closes it and quits
' Excel before returning.
Imports Microsoft.Office.Interop

Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region " Form Global Variables "
#End Region


#Region " Form Global Variables "
#End Region


#Region " Import Junctions from an Excel Spreadsheet "

    'SETUP Junction Import fields in Excel



    ' NAME:         ImportJunctionsFromExcel
    ' INPUT:        Excel Filepath
    ' OUTPUT:       none
    ' PURPOSE:      Import Junctions from an Excel Spreadsheet

    Private Sub ImportJunctionsFromExcel(ByVal FilePath As String)

        ' Starts a separate Excel instance through COM interop; the code shuts it down only
        ' through the Quit calls on its exit paths, so any new early return must also close the
        ' workbook and call Quit.
        Dim JunctionCostImportApp As New Excel.Application
        If (JunctionCostImportApp Is Nothing) Then

            COMMON.ShowMessage("Excel could not be started.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub

        End If

        ' Turning off alerts keeps Excel from raising its own dialogs, such as a save prompt when
        ' the workbook is closed, which would otherwise stall the invisible instance.
        JunctionCostImportApp.DisplayAlerts = False

        ' The third argument opens the file read-only, so the import never changes the
        ' spreadsheet; only the first worksheet is read after this.
        Dim JunctionCostImportWB As Excel.Workbook = JunctionCostImportApp.Workbooks.Open(FilePath, , True)
        Dim JunctionCostImportSheet As Excel.Worksheet = JunctionCostImportWB.Worksheets.Item(1)

        'Check Monetary Units - returns 0 if error
        Dim MonetaryUnits As String
        ' Cell B2 (row 2, column 2) must hold the monetary units for every cost on the sheet; an
        ' empty or whitespace-only cell aborts the import before anything is read.
        Dim UnitCell As Excel.Range = JunctionCostImportSheet.Cells.Item(2, 2)
        If ((UnitCell.Value Is Nothing) OrElse String.IsNullOrWhiteSpace(UnitCell.Value.ToString())) Then
            Call COMMON.ShowMessage("The selected spreadsheet is missing monetary units.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            JunctionCostImportWB.Close()
            JunctionCostImportApp.Quit()
            Exit Sub
        Else
            ' Surrounding spaces are trimmed, and this trimmed text is what new costs and the
            ' form's unit list receive.
            MonetaryUnits = UnitCell.Value.ToString().Trim()
            Const DefaultCurrencyIndex As Integer = 20
            ' GetUnitIndex is given the constant 20 with the trimmed unit text; any result below 1
            ' counts as an unrecognised unit and aborts the import before any cost is touched.
            If (GetUnitIndex(DefaultCurrencyIndex, MonetaryUnits) < 1) Then 'ERROR!
                Call COMMON.ShowMessage("The selected spreadsheet has invalid monetary units:  """ & MonetaryUnits & """", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                JunctionCostImportWB.Close()
                JunctionCostImportApp.Quit()
                Exit Sub
            End If
        End If

        'Check header
        Dim MaterialRow As Integer = JunctionCostHeaders.Length + 1

        ' Each column index stays -1 until a matching header cell is found; Excel columns are
        ' 1-based, so any found column is at least 1, and later checks use > 0 to test presence.
        Dim TypeCol, NameCol, PerCol, UnitCol1, UnitCol2, UnitCol3, UnitCol4 As Integer
        TypeCol = -1
        NameCol = -1
        PerCol = -1
        UnitCol1 = -1
        UnitCol2 = -1
        UnitCol3 = -1
        UnitCol4 = -1

        'For col 5 to the last category column (cost for columns) get string material, installation maintenance and check for duplicates
        Dim materialflag As Boolean = False
        Dim installflag As Boolean = False
        Dim maintflag As Boolean = False

        Dim curCellIndex As Integer
        Dim curCell As Excel.Range
        Dim curCellString As String

        ' This first pass checks only categories 4 to 6 for duplicates, and only from column 5 up
        ' to as many columns as there are categories; a cost header before column 5 is not part of
        ' this check.
        For curCellIndex = 5 To JunctionCostCategories.Length
            curCell = JunctionCostImportSheet.Cells.Item(MaterialRow, curCellIndex)
            ' Empty header cells are skipped; matching is an exact string comparison against the
            ' category names.
            If (curCell.Value Is Nothing) Then Continue For
            curCellString = curCell.Value.ToString
            Select Case curCellString
                Case JunctionCostCategories(4)
                    If materialflag Then
                        Call COMMON.ShowMessage("Only one Material cost can be imported.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        JunctionCostImportWB.Close()
                        JunctionCostImportApp.Quit()
                        Exit Sub
                    Else
                        materialflag = True
                    End If
                Case JunctionCostCategories(5)
                    If installflag Then
                        Call COMMON.ShowMessage("Only one Installation cost can be imported.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        JunctionCostImportWB.Close()
                        JunctionCostImportApp.Quit()
                        Exit Sub
                    Else
                        installflag = True
                    End If
                Case JunctionCostCategories(6)
                    If maintflag Then
                        Call COMMON.ShowMessage("Only one Maintenance cost can be imported.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        JunctionCostImportWB.Close()
                        JunctionCostImportApp.Quit()
                        Exit Sub
                    Else
                        maintflag = True
                    End If
            End Select
        Next curCellIndex

        Dim curCellContentsString As String
        ' The second pass maps each category name to its column across columns 1 to the number of
        ' categories; if one of the first four names appears twice, the later column wins because
        ' it overwrites the earlier index.
        For curCellIndex = 1 To JunctionCostCategories.Length
            curCell = JunctionCostImportSheet.Cells.Item(MaterialRow, curCellIndex)
            If (curCell.Value Is Nothing) Then
                Continue For
            Else
                curCellContentsString = curCell.Value.ToString

                Select Case (curCellContentsString)
                    Case (JunctionCostCategories(0))
                        TypeCol = curCellIndex
                    Case (JunctionCostCategories(1))
                        NameCol = curCellIndex
                    Case (JunctionCostCategories(2))
                        PerCol = curCellIndex
                    Case (JunctionCostCategories(3))
                        UnitCol1 = curCellIndex
                    Case (JunctionCostCategories(4))
                        UnitCol2 = curCellIndex
                    Case (JunctionCostCategories(5))
                        UnitCol3 = curCellIndex
                    Case (JunctionCostCategories(6))
                        UnitCol4 = curCellIndex
                End Select
            End If
        Next curCellIndex

        ' Type, name, cost-per and units columns are required; the three cost columns are optional
        ' and stay -1 when absent, which makes the row processing skip them.
        If (TypeCol = -1) OrElse (NameCol = -1) OrElse (PerCol = -1) OrElse (UnitCol1 = -1) Then
            Call COMMON.ShowMessage("The selected spreadsheet has an invalid format.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            JunctionCostImportWB.Close()
            JunctionCostImportApp.Quit()
            Exit Sub
        End If

        'Row by Row copy junction costs
        Do
            ' The row counter advances before reading, so the first data row is the one right
            ' after the category header row.
            MaterialRow += 1

            Dim TypeCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, TypeCol)
            Dim NameCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, NameCol)
            Dim PerCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, PerCol)
            Dim UnitsCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, UnitCol1)

            Dim JunctionType As String
            Dim RefersToName As String
            Dim CostPerType As String

            ' The first row with an empty type, name, cost-per or units cell ends the import, so
            ' rows below a gap are never read.
            If (TypeCell.Value Is Nothing OrElse NameCell.Value Is Nothing OrElse PerCell.Value Is Nothing OrElse UnitsCell.Value Is Nothing) Then
                Exit Do
            Else

                ' Only the units text is trimmed; the cost-per text is compared exactly as
                ' written, so "Item " with a trailing space fails the checks below.
                JunctionType = TypeCell.Value.ToString()
                RefersToName = NameCell.Value.ToString()
                CostPerType = PerCell.Value.ToString()
                Dim Units As String = UnitsCell.Value.ToString().Trim()
                If (String.IsNullOrWhiteSpace(JunctionType) OrElse String.IsNullOrWhiteSpace(RefersToName) OrElse String.IsNullOrWhiteSpace(CostPerType) OrElse String.IsNullOrWhiteSpace(Units)) Then
                    Exit Do
                ElseIf (Not (FindProperJunctionStrings(JunctionType, RefersToName))) Then
                Else

                    ' The cost basis depends on the junction type: assigned flow, assigned
                    ' pressure and reservoir accept only Item, pumps accept Item or Power, and
                    ' every other type accepts Item or Diameter. Item replaces the units with
                    ' None, while Power and Diameter units must be recognised by GetUnitIndex with
                    ' 9 or 10.
                    Dim CostPer As Optimization.costperEnum
                    If ((JunctionType = "Assigned Flow") Or (JunctionType = "Assigned Pressure") Or (JunctionType = "Reservoir")) Then
                        If (CostPerType = "Item") Then
                            CostPer = Optimization.costperEnum.costperItem
                            Units = "None"
                        Else
                            ' A rule violation stops the whole import at this row; cost changes
                            ' already made for earlier rows stay in the database.
                            Call COMMON.ShowMessage("Cost Per type for " & JunctionType & " " & RefersToName & " must be Item.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            JunctionCostImportWB.Close()
                            JunctionCostImportApp.Quit()
                            Exit Sub
                        End If
                    ElseIf (JunctionType = "Pump") Then
                        If ((CostPerType = "Item") Or (CostPerType = "Power")) Then
                            If (CostPerType = "Item") Then
                                CostPer = Optimization.costperEnum.costperItem
                                Units = "None"
                            ElseIf (GetUnitIndex(9, Units) > 0) Then
                                CostPer = Optimization.costperEnum.costperPower
                            Else
                                Call COMMON.ShowMessage(JunctionType & " " & RefersToName & " has invalid Power units: " & Units, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                JunctionCostImportWB.Close()
                                JunctionCostImportApp.Quit()
                                Exit Sub
                            End If
                        Else
                            Call COMMON.ShowMessage("Cost Per type for " & JunctionType & " " & RefersToName & " must be Item or Power.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            JunctionCostImportWB.Close()
                            JunctionCostImportApp.Quit()
                            Exit Sub
                        End If
                    Else
                        If ((CostPerType = "Item") Or (CostPerType = "Diameter")) Then
                            If (CostPerType = "Item") Then
                                CostPer = Optimization.costperEnum.costperItem
                                Units = "None"
                            ElseIf (GetUnitIndex(10, Units) > 0) Then
                                CostPer = Optimization.costperEnum.costperDiameter
                            Else
                                Call COMMON.ShowMessage(JunctionType & " " & RefersToName & " has invalid Diameter units: " & Units, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                JunctionCostImportWB.Close()
                                JunctionCostImportApp.Quit()
                                Exit Sub
                            End If
                        Else
                            Call COMMON.ShowMessage("Cost Per type for " & JunctionType & " " & RefersToName & " must be Item or Diameter.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            JunctionCostImportWB.Close()
                            JunctionCostImportApp.Quit()
                            Exit Sub
                        End If
                    End If

                    ' Every cost created from this sheet is a junction cost with no table and no
                    ' external file.
                    Dim ObjType As COMPDATA.objtypesEnum = COMPDATA.objtypesEnum.objtypeJct
                    Dim TableUsage As Optimization.tableUsageEnum = Optimization.tableUsageEnum.tableUsageNone
                    Dim TableValue As String = "None"
                    Dim ExternalFile As String = "None"


                    Dim CostPer2 As String
                    Dim RefersToDate As String
                    Dim CostID As Integer

                    ' The key joins type and name, e.g. type Pump and name P1 give "Pump, P1";
                    ' this combined string is both the group lookup value and the name passed to
                    ' AddJctCost for new costs.
                    Dim RefersToDuplicate = JunctionType + ", " + RefersToName
                    Dim JunctionCostGroupIndex As Integer
                    JunctionCostGroupIndex = FindJunctionCostGroupIndex(JunctionType, RefersToDuplicate)
                    ' A positive index means the junction already has a cost group, so its costs
                    ' are updated in place; otherwise each cost column with a number creates a new
                    ' cost.
                    If (JunctionCostGroupIndex > 0) Then
                        Dim JunctionCostGroup As CCostGroup = CostDB.CostGroup(JunctionCostGroupIndex)
                        Dim HasMaterialCost As Boolean = False
                        Dim HasInstallationCost As Boolean = False
                        Dim HasMaintenanceCost As Boolean = False

                        'Find Number of the same cost per to remove : loop through all costgroup, and if cost per type match with selected, check for value in excel if value, skip and leave. else delete.
                        Dim RemoveCostLst As List(Of Integer) = New List(Of Integer)
                        Dim JunctionCostIndex As Integer
                        Dim JunctionCost As CCostItem
                        ' Cost items are 1-based; each is matched to the sheet column for its cost
                        ' type, and the Has flags record which types the group already holds.
                        For JunctionCostIndex = 1 To JunctionCostGroup.NumberOfCostItems
                            JunctionCost = JunctionCostGroup.CostItem(JunctionCostIndex)
                            Dim CostInExcel As Integer = -1

                            ' Cost types other than material, installation and maintenance trigger
                            ' an assert outside EXE mode and are left untouched.
                            Select Case JunctionCost.CostType
                                Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial
                                    HasMaterialCost = True
                                    CostInExcel = UnitCol2
                                Case GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
                                    HasInstallationCost = True
                                    CostInExcel = UnitCol3
                                Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
                                    HasMaintenanceCost = True
                                    CostInExcel = UnitCol4
                                Case Else
                                    If Not EXE_Mode Then Debug.Assert(False)
                                    Continue For
                            End Select

                            ' The Has flag is set before this basis check, so an existing cost of
                            ' the same type but a different cost-per basis is neither updated nor
                            ' joined by a new one from the sheet.
                            If (JunctionCost.CostPer <> CostPer) Then
                                Continue For
                            End If

                            ' With the column present, an empty cell marks the cost for removal, a
                            ' number overwrites its value and units, and text that does not parse
                            ' as Single leaves the cost unchanged; with the column absent, the
                            ' cost is kept.
                            If (CostInExcel > 0) Then
                                Dim CostCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, CostInExcel)
                                If (CostCell.Value Is Nothing) Then
                                    Call RemoveCostLst.Add(JunctionCostIndex)
                                Else
                                    Dim CostValue As Single
                                    ' Single.TryParse reads text using the current culture's
                                    ' number format, so decimal separators in text cells must
                                    ' match the machine's settings.
                                    If (Single.TryParse(CostCell.Value.ToString, CostValue)) Then
                                        JunctionCost.CostValue = CostValue
                                        JunctionCost.DependentUnits = Units
                                    End If
                                End If
                            End If

                        Next JunctionCostIndex

                        ' Indices were collected in ascending order, so reversing makes removal
                        ' run from highest to lowest; with indices 2 and 4, item 4 is looked up
                        ' and removed before item 2 is touched.
                        RemoveCostLst.Reverse()

                        For Each IC In RemoveCostLst
                            ' Each marked cost is removed by its CostID, read from the item at the
                            ' stored index.
                            Call CostDB.RemoveCost(JunctionCostGroupIndex, JunctionCostGroup.CostItem(IC).CostID, True)
                        Next IC

                        ' A cost type is added only when the group held none of that type and the
                        ' sheet has a numeric value for it. GenerateCostID receives the pipe
                        ' object type here, so the ID ends in 01, while AddJctCost receives the
                        ' junction object type.
                        If Not (HasMaterialCost) AndAlso (UnitCol2 > 0) Then

                            Dim MaterialCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, UnitCol2)
                            If (MaterialCell.Value IsNot Nothing) Then
                                Dim MaterialCost As Single
                                If (Single.TryParse(MaterialCell.Value.ToString, MaterialCost)) Then
                                    CostPer2 = ""
                                    CostID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, CostPer, COMPDATA.objtypesEnum.objtypePipe)
                                    Call CostDB.AddJctCost(CostDBFilename, ObjType, RefersToDuplicate, CostPer2, CostID, "None", "None", "None", MonetaryUnits, Units, "None", TableUsage, MaterialCost, TableValue, ExternalFile)
                                End If
                            End If


                        End If

                        If Not (HasInstallationCost) AndAlso (UnitCol3 > 0) Then


                            Dim InstallCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, UnitCol3)
                            If (InstallCell.Value IsNot Nothing) Then
                                Dim InstallCost As Single
                                If (Single.TryParse(InstallCell.Value.ToString, InstallCost)) Then
                                    CostPer2 = ""
                                    CostID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation, CostPer, COMPDATA.objtypesEnum.objtypePipe)
                                    Call CostDB.AddJctCost(CostDBFilename, ObjType, RefersToDuplicate, CostPer2, CostID, "None", "None", "None", MonetaryUnits, Units, "None", TableUsage, InstallCost, TableValue, ExternalFile)
                                End If
                            End If
                        End If

                        If Not (HasMaintenanceCost) AndAlso (UnitCol4 > 0) Then

                            Dim MaintCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, UnitCol4)
                            If (MaintCell.Value IsNot Nothing) Then
                                Dim MaintCost As Single
                                If (Single.TryParse(MaintCell.Value.ToString, MaintCost)) Then
                                    CostPer2 = ""
                                    CostID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance, CostPer, COMPDATA.objtypesEnum.objtypePipe)
                                    Call CostDB.AddJctCost(CostDBFilename, ObjType, RefersToDuplicate, CostPer2, CostID, "None", "None", "None", MonetaryUnits, Units, "None", TableUsage, MaintCost, TableValue, ExternalFile)
                                End If
                            End If
                        End If

                    Else

                        ' With no matching group, each present cost column whose cell parses as
                        ' Single adds one new cost; blank or non-numeric cells add nothing for
                        ' that category.
                        If (UnitCol2 > 0) Then
                            Dim MaterialCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, UnitCol2)
                            If (MaterialCell.Value IsNot Nothing) Then
                                Dim MaterialCost As Single
                                If (Single.TryParse(MaterialCell.Value.ToString, MaterialCost)) Then
                                    RefersToDate = ""
                                    CostID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, CostPer, COMPDATA.objtypesEnum.objtypePipe)
                                    Call CostDB.AddJctCost(CostDBFilename, ObjType, RefersToDuplicate, RefersToDate, CostID, "None", "None", "None", MonetaryUnits, Units, "None", TableUsage, MaterialCost, TableValue, ExternalFile)
                                End If
                            End If
                        End If

                        If (UnitCol3 > 0) Then
                            Dim InstallCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, UnitCol3)
                            If (InstallCell.Value IsNot Nothing) Then
                                Dim InstallCost As Single
                                If (Single.TryParse(InstallCell.Value.ToString, InstallCost)) Then
                                    RefersToDate = ""
                                    CostID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation, CostPer, COMPDATA.objtypesEnum.objtypePipe)
                                    Call CostDB.AddJctCost(CostDBFilename, ObjType, RefersToDuplicate, RefersToDate, CostID, "None", "None", "None", MonetaryUnits, Units, "None", TableUsage, InstallCost, TableValue, ExternalFile)
                                End If
                            End If
                        End If

                        If (UnitCol4 > 0) Then
                            Dim MaintCell As Excel.Range = JunctionCostImportSheet.Cells.Item(MaterialRow, UnitCol4)
                            If (MaintCell.Value IsNot Nothing) Then
                                Dim MaintCost As Single
                                If (Single.TryParse(MaintCell.Value.ToString, MaintCost)) Then
                                    RefersToDate = ""
                                    CostID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance, CostPer, COMPDATA.objtypesEnum.objtypePipe)
                                    Call CostDB.AddJctCost(CostDBFilename, ObjType, RefersToDuplicate, RefersToDate, CostID, "None", "None", "None", MonetaryUnits, Units, "None", TableUsage, MaintCost, TableValue, ExternalFile)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Loop

        ' Only after all rows are processed does the form's monetary unit list switch to the
        ' sheet's units; early exits leave it unchanged.
        CMB_MonetaryUnit.AFTListSetSelectedItem(MonetaryUnits, True)
        JunctionCostImportWB.Close()
        JunctionCostImportApp.Quit()


        Call COMMON.ShowMessage("Cost data import has completed.", MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Exit Sub

    End Sub
#End Region

#Region " General Cost Database Methods "

    ' NAME:         FindMaterialCostGroupIndex
    ' INPUT:        MaterialName            - Material Name
    '               MaterialSize            - Material Size
    '               MaterialType            - Material Type
    ' OUTPUT:       Integer                 - Material Group Index  (0 if not found)
    ' PURPOSE:      Returns the material group index based on the name, size, & type

    Private Function FindMaterialCostGroupIndex(ByVal MaterialName As String, ByVal MaterialSize As String, ByVal MaterialType As String) As Integer


        ' Groups are scanned from 1 upward and only pipe groups are compared; the first cost item
        ' stands for the whole group, so each pipe group needs at least one item, and the first
        ' match wins.
        Dim MaterialCostGroupIndex As Integer

        ' With no groups at all, the function returns 0 at once, the same value used for no match.
        If CostDB.NumberOfCostGroups = 0 Then
            FindMaterialCostGroupIndex = 0
            Exit Function
        End If
        For MaterialCostGroupIndex = 1 To CostDB.NumberOfCostGroups
            If CostDB.CostGroup(MaterialCostGroupIndex).RefersToType <> COMPDATA.objtypesEnum.objtypePipe Then Continue For
            Dim MaterialCostItem As CCostItem

            MaterialCostItem = CostDB.CostGroup(MaterialCostGroupIndex).CostItem(1)


            ' Name, size and type go through their own comparison helpers rather than plain string
            ' equality, and all three must agree.
            If MaterialNamesAreEqual(MaterialName, MaterialCostItem.MaterialName) AndAlso MaterialSizesAreEqual(MaterialSize, MaterialCostItem.MaterialSize) AndAlso MaterialTypesAreEqual(MaterialType, MaterialCostItem.MaterialType) Then
                FindMaterialCostGroupIndex = MaterialCostGroupIndex
                Exit Function
            End If
        Next MaterialCostGroupIndex
        FindMaterialCostGroupIndex = 0
    End Function


    ' NAME:         FindJunctionCostGroupIndex
    ' INPUT:        JunctionType            - Junction Type and Name
    ' OUTPUT:       Integer                 - Material Group Index  (0 if not found)
    ' PURPOSE:      Returns the junction group index based on the name 

    Private Function FindJunctionCostGroupIndex(ByVal JunctionType As String, ByVal RefersToName As String) As Integer

        Dim JunctionCostGroupIndex As Integer

        If CostDB.NumberOfCostGroups = 0 Then
            FindJunctionCostGroupIndex = 0
            Exit Function
        End If
        ' Only junction groups are considered; the type text is turned into a junction type with
        ' GetJctTypeFromName and compared with the group's first cost item, and the first group
        ' that also matches the name is returned, 0 otherwise.
        For JunctionCostGroupIndex = 1 To CostDB.NumberOfCostGroups
            If CostDB.CostGroup(JunctionCostGroupIndex).RefersToType <> COMPDATA.objtypesEnum.objtypeJct Then Continue For
            Dim JunctionCostItem As CCostItem

            JunctionCostItem = CostDB.CostGroup(JunctionCostGroupIndex).CostItem(1)

            If COMPDATA.GetJctTypeFromName(JunctionType) = JunctionCostItem.JctType Then
                ' RefersToName here is the combined "type, name" key built by the importer, so it
                ' must equal the stored string character for character.
                If RefersToName = JunctionCostItem.RefersToName Then
                    FindJunctionCostGroupIndex = JunctionCostGroupIndex
                    Exit Function
                End If
            End If
        Next JunctionCostGroupIndex
        FindJunctionCostGroupIndex = 0
    End Function


    ' NAME:         ParseMaterialUnitsHeader
    ' INPUT:        UnitsHeader             - Units Header String
    ' OUTPUT:       MonetaryUnits           - Monetary Units
    '               CostPer                 - Cost Per
    '               CostPerUnits            - Cost Per Units
    ' PURPOSE:      Parses the units header for the material worksheet

    Private Sub ParseMaterialUnitsHeader(ByVal UnitsHeader As String, ByRef MonetaryUnits As String, ByRef CostPer As Optimization.costperEnum, ByRef CostPerUnits As String)

        ' The header is split on commas: the first part gives the monetary units and cost basis,
        ' the second gives the units in quotes; a header without a comma fails when header(1) is
        ' read.
        Dim header() As String = UnitsHeader.Split(",")

        ' The prefix is 13 characters long, so the monetary unit text starts at index 13 of the
        ' first part.
        Dim PrefixLength As Integer = "Costs are in ".Length

        Dim EndIndex As Integer = header(0).LastIndexOf("per")  '                       " per " will mark the end of the Monetary Units
        ' The length is the distance to the last "per", minus the prefix and one separating space;
        ' for "Costs are in Dollars per length", "per" is at 21, giving Substring(13, 7) =
        ' "Dollars".
        MonetaryUnits = header(0).Substring(PrefixLength, EndIndex - PrefixLength - 1).Trim
        Dim perunit() As String = header(0).Split(" ")  ' ----- gets the costper type
        ' The last space-separated word is the basis: length maps to cost per length, mass to cost
        ' per weight, and anything else asserts outside EXE mode and falls back to length.
        Dim costtype = perunit(perunit.Length - 1)

        If costtype = "length" Then
            CostPer = Optimization.costperEnum.costperLength
        ElseIf costtype = "mass" Then
            CostPer = Optimization.costperEnum.costperWeight
        Else
            If Not EXE_Mode Then Debug.Assert(False)
            CostPer = Optimization.costperEnum.costperLength
        End If

        Dim BeginIndex As Integer
        ' EndIndex here holds the first character after the opening quote and BeginIndex the last
        ' character before the closing quote; for " in 'ft'" they are 5 and 6, so NumChars is 2
        ' and "ft" is taken.
        EndIndex = header(1).IndexOf("'") + 1
        BeginIndex = header(1).LastIndexOf("'") - 1
        Dim NumChars As Integer = BeginIndex - EndIndex + 1

        CostPerUnits = header(1).Substring(EndIndex, NumChars).Trim

    End Sub

#End Region

#Region " Cost Database TypeConversion "
    ''' <summary>
    ''' The ID is built as text and converted with CInt: "10", then the cost type and the cost
    ''' basis, each padded to at least two digits, then an object code. If the cost type were 2 and
    ''' the basis 3, a junction would get "10020310", returned as 10020310.
    ''' </summary>
    Private Function GenerateCostID(CostType As GlobalMod.optobjCostTypeEnum, CostPer As Optimization.costperEnum, ObjType As COMPDATA.objtypesEnum) As Integer
        Dim Output As System.Text.StringBuilder = New System.Text.StringBuilder
        Call Output.Append("10")
        ' The format 0# pads single digits with a leading zero, so values 0 to 99 take exactly two
        ' places and the ID stays eight digits long.
        Call Output.Append(Format(CInt(CostType), "0#"))
        Call Output.Append(Format(CInt(CostPer), "0#"))
        ' Pipes and additional losses add 01, junctions and energy both add 10, so a junction ID
        ' and an energy ID with the same cost type and basis are equal.
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypeAddLoss
                Call Output.Append("01")
            Case COMPDATA.objtypesEnum.objtypeJct
                Call Output.Append("10")
            Case COMPDATA.objtypesEnum.objtypeEnergy
                Call Output.Append("10")
            Case Else
                ' Unknown object types assert outside EXE mode and still get the code 00, so a
                ' number is returned in every case.
                If Not EXE_Mode Then Debug.Assert(False)
                Call Output.Append("00")
        End Select

        Return CInt(Output.ToString)
    End Function


#End Region
End Class
