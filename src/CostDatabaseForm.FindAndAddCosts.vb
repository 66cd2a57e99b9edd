' Holds the cost database form's lookup helpers and a few small UI handlers. Material and junction
' names are matched against the in-memory tables TempMaterials and TempCustomJct. For export,
' FindAndAddMaterialCosts and FindAndAddJunctionCosts get a cost group from CostDB at the index
' the Find...CostGroupIndex functions return. GetMaterialCosts turns that group's items into
' material, installation and maintenance strings in the requested units, and the result is passed
' to ExcelExportData.AddItem. The handlers set the shared flags ScaleTableGridChanged and
' CostDBSaved, forward label clicks to button handlers, and pass Ctrl+V in the scale table to a
' paste routine.
Imports System.Windows.Forms
Imports CodeBase.Optimization
Imports C1.Win.C1FlexGrid
Imports EGIS.ShapeFileLib

Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region " Declarations "
    ''' <summary>
    ''' Row positions for the cost grid, counting from 0 in declaration order, so grdRowFixed is 0
    ''' and grdRowTimeTable is 13. grdRowMax equals that last distinct row. Inserting a member
    ''' shifts every later row and every alias tied to it.
    ''' </summary>
    Private Enum grdRowEnum As Integer
        grdRowFixed
        grdRowDescription
        grdRowCostType
        grdRowCostMaterial
        grdRowCostMaterialSize
        grdRowCostMaterialType
        grdRowCostTableUsage
        grdRowCost
        grdRowPer
        grdRowPerUnits
        grdRowPerUnits2
        grdRowMultiplier
        grdRowSizeTable
        grdRowTimeTable
        grdRowMax = grdRowTimeTable
        ' The same rows under other names the code uses.
        grdRowCostPerUnits = grdRowPerUnits
        ''' <summary>
        ''' Aliases share values (grdRowCostPerUnits and grdRowCostUnits are both grdRowPerUnits),
        ''' so a Select Case over this enum cannot tell them apart.
        ''' </summary>
        grdRowCostPerUnits2 = grdRowPerUnits2
        grdRowCostUnits = grdRowPerUnits
        grdRowMaterial = grdRowCostMaterial
        grdRowSize = grdRowCostMaterialSize
        grdRowType = grdRowCostMaterialType
        grdRowSizeScalingTable = grdRowSizeTable
        grdRowTimeScalingTable = grdRowTimeTable
        grdRowMultiplierTable = grdRowMultiplier
        grdRowUseSizeTables = grdRowCostTableUsage
        grdRowNumber = grdRowFixed
    End Enum
    ''' <summary>
    ''' Kinds of grid, valued 0, 1 and 2 in the order declared.
    ''' </summary>
    Private Enum GridTypeEnum As Integer
        gridTypePipe
        gridTypeJct
        gridTypeAddLoss
    End Enum

    ''' <summary>
    ''' Values count from 0 in declaration order, so adding a member anywhere but the end changes
    ''' every later value.
    ''' </summary>
    Private Enum costdbimageEnum As Integer
        costdbimageMaster
        costdbimageMaterialRENVEVIA
        costdbimageMaterialNetwork
        costdbimageMaterialUser
        costdbimageSizeRENVEVIA
        costdbimageSizeNetwork
        costdbimageSizeUser
        costdbimageTypeRENVEVIA
        costdbimageTypeNetwork
        costdbimageTypeUser
        costdbimageCostItem
        costdbimagePipeCost
        costdbimageJctCost
        costdbimageAddLossCost
        costdbimageFlangeCost
        costdbimageJunction
        costdbimageAddLoss
        costdbimageFlange
        costdbimageJunctionType
        costdbimageAddLossType
        costdbimageFlangeType
        costdbimagePump
    End Enum

#End Region

#Region " Common Helper Functions "

    ''' <summary>
    ''' Searches name, then size within that name, then type within that size. All collections run
    ''' from 1 to their counts. A matching name with no sizes, or a matching size with no types,
    ''' ends the search with False at once instead of moving on to later entries.
    ''' </summary>
    Private Function IsValidMaterial(ByVal MaterialName As String, ByVal MaterialSize As String, ByVal MaterialType As String) As Boolean
        'Return true if material (MaterialName, MaterialSize, and MaterialType) exist in current material database (TempMaterials array)
        Dim i As Integer, j As Integer, k As Integer

        ' An empty material table can hold no match.
        If NumTempMaterials = 0 Then IsValidMaterial = False : Exit Function

        For i = 1 To NumTempMaterials
            If MaterialNamesAreEqual(MaterialName, TempMaterials(i).Name) Then
                If TempMaterials(i).NumSizes = 0 Then IsValidMaterial = False : Exit Function
                For j = 1 To TempMaterials(i).NumSizes
                    If MaterialSizesAreEqual(MaterialSize, TempMaterials(i).PipeSize(j).Name) Then
                        If TempMaterials(i).PipeSize(j).NumTypes = 0 Then IsValidMaterial = False : Exit Function
                        For k = 1 To TempMaterials(i).PipeSize(j).NumTypes
                            If MaterialTypesAreEqual(MaterialType, TempMaterials(i).PipeSize(j).PipeType(k).Name) Then
                                'found material
                                IsValidMaterial = True : Exit Function
                            End If
                        Next k
                    End If
                Next j
            End If
        Next i

        'material not found
        IsValidMaterial = False
    End Function

    ''' <summary>
    ''' Fills the three ByRef strings only from items whose CostPer equals the requested basis. A
    ''' later item of the same cost type overwrites an earlier one. Outputs not found keep whatever
    ''' the caller passed in, which is "" from both callers here.
    ''' </summary>
    Private Sub GetMaterialCosts(ByVal CostGroup As CCostGroup, ByVal CostPer As costperEnum, ByVal Units As String,
                               ByRef MaterialCost As String, ByRef InstallationCost As String,
                               ByRef MaintenanceCost As String)

        ' A missing group leaves all three outputs untouched.
        If CostGroup Is Nothing Then Exit Sub

        Dim i As Integer, NextCostItem As CCostItem, CostValue As Single
        For i = 1 To CostGroup.NumberOfCostItems
            NextCostItem = CostGroup.CostItem(i)

            CostValue = NextCostItem.CostValue
            ' The GoTo acts as a continue and jumps to the Next at the label.
            If NextCostItem.CostPer <> CostPer Then GoTo CheckNextItem

            'Convert (if necessary) costs to display in desired units
            If NextCostItem.DependentUnits <> Units Then
                If CostPer = costperEnum.costperLength Then
                    CostValue = (CostValue / Convert_To_Feet(NextCostItem.DependentUnits)) * _
                       Convert_From_Feet(Units)

                ElseIf CostPer = costperEnum.costperWeight Then
                    CostValue = (CostValue / Convert_To_lbm(NextCostItem.DependentUnits)) * _
                       Convert_From_lbm(Units)

                ElseIf CostPer = costperEnum.costperDiameter Then
                    ' Diameter is a length, so it uses the same foot-based conversion as
                    ' per-length costs.
                    CostValue = (CostValue / Convert_To_Feet(NextCostItem.DependentUnits)) * _
                       Convert_From_Feet(Units)

                ElseIf CostPer = costperEnum.costperPower Then
                    CostValue = (CostValue / CodeBase.UNITS.Convert_To_Btu_p_s(NextCostItem.DependentUnits)) * _
                       CodeBase.UNITS.Convert_From_Btu_p_s(Units)

                End If
            End If

            ' Cost types other than these three are read but dropped. ToString formats the Single
            ' with the current culture.
            Select Case NextCostItem.CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    MaterialCost = CostValue.ToString()
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    InstallationCost = CostValue.ToString()
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    MaintenanceCost = CostValue.ToString()
            End Select
CheckNextItem:
        Next i
    End Sub

    ''' <summary>
    ''' With AddIfEmpty left at True, a row is added even when no cost was found. With False, a row
    ''' is added only if at least one of the three costs is non-blank.
    ''' </summary>
    Private Sub FindAndAddMaterialCosts(ByVal ExportData As ExcelExportData, ByVal CostPer As costperEnum, ByVal Units As String, ByVal MaterialName As String, ByVal MaterialSize As String, ByVal MaterialType As String, Optional ByVal AddIfEmpty As Boolean = True)
        Dim CostGroup As CCostGroup = CostDB.CostGroup(FindMaterialCostGroupIndex(MaterialName, MaterialSize, MaterialType))
        Dim MaterialCost As String = ""
        Dim InstallationCost As String = ""
        Dim MaintenanceCost As String = ""
        GetMaterialCosts(CostGroup, CostPer, Units, MaterialCost, InstallationCost, MaintenanceCost)
        If AddIfEmpty OrElse Not String.IsNullOrWhiteSpace(MaterialCost) OrElse Not String.IsNullOrWhiteSpace(InstallationCost) OrElse Not String.IsNullOrWhiteSpace(MaintenanceCost) Then
            ExportData.AddItem(MaterialName, MaterialSize, MaterialType, MaterialCost, InstallationCost, MaintenanceCost)
        End If
    End Sub
    ''' <summary>
    ''' Builds the lookup key as type and name joined by ", ", so "Tee" and "Main" give "Tee, Main".
    ''' The basis and units of the first cost item decide which items GetMaterialCosts keeps.
    ''' </summary>
    Private Sub FindAndAddJunctionCosts(ByVal ExportData As ExcelExportData, ByVal JunctionType As String, ByVal JunctionName As String, Optional ByVal AddIfEmpty As Boolean = True)
        Dim Junction As String = JunctionType & ", " & JunctionName
        Dim JunctionIndex As Integer = FindJunctionCostGroupIndex(JunctionType, Junction)
        Dim CostGroup As CCostGroup = CostDB.CostGroup(JunctionIndex)
        Dim MaterialCost As String = ""
        Dim InstallationCost As String = ""
        Dim MaintenanceCost As String = ""
        Dim costper As Single
        Dim perstring As String = ""
        Dim perunitstring As String = ""
        ' The Integer index is tested as a Boolean, so index 0 skips the loop and leaves costper
        ' at 0 with empty basis and unit strings.
        If JunctionIndex Then
            For I As Integer = 1 To CostGroup.NumberOfCostItems
                ' Per-item costs carry no units, so "None" is used as the unit label.
                If CostGroup.CostItem(I).CostPer = costperEnum.costperItem Then
                    costper = 1
                    perstring = "Item"
                    perunitstring = "None"
                ElseIf CostGroup.CostItem(I).CostPer = costperEnum.costperDiameter Then
                    costper = 4
                    perstring = "Diameter"
                    perunitstring = ParameterData.PreferredUnits(10)
                ElseIf CostGroup.CostItem(I).CostPer = costperEnum.costperPower Then
                    costper = 6
                    perstring = "Power"
                    perunitstring = ParameterData.PreferredUnits(9)
                ElseIf EXE_Mode = False Then
                End If
                ' A preferred unit name that UnitsExist rejects is replaced by "None", which also
                ' becomes the unit string passed to GetMaterialCosts.
                If UnitsExist(perunitstring) = False Then
                    perunitstring = "None"
                End If
                ' Only the first cost item is examined; its basis applies to the whole group.
                Exit For
            Next
        End If
        ' Called even when the index was 0; GetMaterialCosts returns without changes only if the
        ' group it gets is Nothing.
        GetMaterialCosts(CostGroup, costper, perunitstring, MaterialCost, InstallationCost, MaintenanceCost)
        If AddIfEmpty OrElse Not String.IsNullOrWhiteSpace(MaterialCost) OrElse Not String.IsNullOrWhiteSpace(InstallationCost) OrElse Not String.IsNullOrWhiteSpace(MaintenanceCost) Then
            ' Unlike materials, junction rows also carry the basis label and the unit label.
            ExportData.AddItem(JunctionType, JunctionName, perstring, perunitstring, MaterialCost, InstallationCost, MaintenanceCost)
        End If
    End Sub

    ''' <summary>
    ''' Comparison ignores surrounding spaces and letter case, so " Steel " equals "steel".
    ''' </summary>
    Private Function MaterialNamesAreEqual(ByVal Name1 As String, ByVal Name2 As String) As Boolean
        Name1 = Name1.Trim()
        Name2 = Name2.Trim()
        MaterialNamesAreEqual = String.Equals(Name1, Name2, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function MaterialSizesAreEqual(ByVal Size1 As String, ByVal Size2 As String) As Boolean
        Size1 = Size1.Trim()
        Size2 = Size2.Trim()
        MaterialSizesAreEqual = String.Equals(Size1, Size2, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Compares only the text before the first "(", so "Type A (curve)" matches "type a". A string
    ''' with no "(" is compared whole.
    ''' </summary>
    Private Function MaterialTypesAreEqual(ByVal Type1 As String, ByVal Type2 As String) As Boolean
        Type1 = Type1.Split("(")(0).Trim()
        'Don't use Pump Curve's for material type name comparisons.
        Type2 = Type2.Split("(")(0).Trim()
        MaterialTypesAreEqual = String.Equals(Type1, Type2, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' On success, rewrites the three ByRef strings to the spelling stored in TempMaterials. The
    ''' name, and then the size, are overwritten as soon as they match, so a False result can still
    ''' leave the caller's strings partly rewritten.
    ''' </summary>
    Private Function FindProperMaterialStrings(ByRef MaterialName As String, ByRef MaterialSize As String, ByRef MaterialType As String) As Boolean
        'Return true if entered material strings exist in current material database (TempMaterials array)
        Dim i As Integer, j As Integer, k As Integer

        For i = 1 To NumTempMaterials
            If MaterialNamesAreEqual(MaterialName, TempMaterials(i).Name) Then
                MaterialName = TempMaterials(i).Name
                For j = 1 To TempMaterials(i).NumSizes
                    If MaterialSizesAreEqual(MaterialSize, TempMaterials(i).PipeSize(j).Name) Then
                        MaterialSize = TempMaterials(i).PipeSize(j).Name
                        For k = 1 To TempMaterials(i).PipeSize(j).NumTypes
                            If MaterialTypesAreEqual(MaterialType, TempMaterials(i).PipeSize(j).PipeType(k).Name) Then
                                MaterialType = TempMaterials(i).PipeSize(j).PipeType(k).Name
                                'found material
                                FindProperMaterialStrings = True
                                Exit Function
                            End If
                        Next k
                    End If
                Next j
            End If
        Next i

        'material not found
        FindProperMaterialStrings = False
    End Function

    ''' <summary>
    ''' Uses the VB "=" operator rather than the trimming helpers used for materials. A type match
    ''' overwrites JunctionType with the stored text even when the name then fails to match.
    ''' </summary>
    Private Function FindProperJunctionStrings(ByRef JunctionType As String, ByRef JunctionName As String) As Boolean
        'Return true if entered junction strings exist in current junction database (TempCustomJct array)
        Dim i As Integer

        For i = 1 To NumTempCustomJcts
            If JunctionType = JunctionTypeText(TempCustomJct(i).JctType) Then
                'case is that the junction type refers to a type of junction (i.e. a tee) and not a field
                JunctionType = JunctionTypeText(TempCustomJct(i).JctType)
                If JunctionName = TempCustomJct(i).CustomName Then
                    JunctionName = TempCustomJct(i).CustomName
                    FindProperJunctionStrings = True
                    Exit Function
                End If
            End If
        Next i

        'junction not found
        FindProperJunctionStrings = False
    End Function

#End Region

#Region " CHK Checked Changed "

    ''' <summary>
    ''' Any change to the discrete option marks the scale table grid as modified.
    ''' </summary>
    Private Sub CHK_PumpDiscrete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_PumpDiscrete.CheckedChanged
        ScaleTableGridChanged = True
    End Sub

    Private Sub CHK_ValveDiscrete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ValveDiscrete.CheckedChanged
        ScaleTableGridChanged = True
    End Sub

#End Region

#Region " Create / Save / Open "

    ''' <summary>
    ''' Cancelling the dialog changes nothing. After an import, a garbage collection is forced and
    ''' finalizers are awaited before the cursor is restored.
    ''' </summary>
    Private Sub BTN_JunctionImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_JunctionImport.Click
        Dim OpenD As New OpenFileDialog()
        OpenD.Title = "Import"
        OpenD.Filter = "Excel Workbook (*.xlsx)|*.xlsx|Excel 97-2003 Workbook (*.xls)|*.xls"
        Dim ReturnCode As Windows.Forms.DialogResult = OpenD.ShowDialog()
        If ReturnCode = Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            ImportJunctionsFromExcel(OpenD.FileName)
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Cursor.Current = Cursors.Default
            Dim node As TreeNode = TVW_Junctions.SelectedNode
            ' Clearing the selection and then setting it back makes the TreeView treat it as a new
            ' selection, so selection handlers run again on the imported data.
            TVW_Junctions.SelectedNode = Nothing
            TVW_Junctions.SelectedNode = node
            ' Marks the database as unsaved after the import.
            CostDBSaved = False
        End If

    End Sub

    Private Sub BTN_JunctionExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_JunctionExport.Click
        ExportJunctionsToExcel()
    End Sub

    ''' <summary>
    ''' Forwards to the button handler with Nothing for sender and args, so that handler must not
    ''' read either one.
    ''' </summary>
    Private Sub LBL_New_Click(sender As Object, e As EventArgs) Handles LBL_New.Click
        BTN_New_Click(Nothing, Nothing)
    End Sub

    Private Sub LBL_OpenAvail_Click(sender As Object, e As EventArgs) Handles LBL_OpenAvail.Click
        BTN_Open_Open_Click(Nothing, Nothing)
    End Sub

    Private Sub LBL_OpenAny_Click(sender As Object, e As EventArgs) Handles LBL_OpenAny.Click
        BTN_OpenAny_Click(Nothing, Nothing)
    End Sub

#End Region

#Region " Tab Events "

    Private Sub TAB_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
        TAB_General.Paint, _
        TAB_PipeMaterials.Paint, _
        TAB_Junctions.Paint, _
        TAB_FittingsAndLosses.Paint, _
        TAB_Flanges.Paint, _
        TAB_Insulation.Paint, _
        TAB_Operational.Paint, _
        TAB_Tables.Paint, _
        TAB_Summary.Paint

        ' Each listed tab repaints its whole surface in the system control colour.
        e.Graphics.Clear(SystemColors.Control)
    End Sub

#End Region

    Private Sub GRD_ScaleTable_KeyDownEdit(sender As Object, e As KeyEditEventArgs) Handles GRD_ScaleTable.KeyDownEdit
        ' Matches only Ctrl+V with no other modifier held, because Modifiers must equal Control
        ' exactly. Focus moves to the button first, so the grid leaves its cell editor before
        ' SpecWindowPasteMultipliers runs on GRD_ScaleTable.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTableGrid.Focus()
            SpecWindowPasteMultipliers(GRD_ScaleTable)
        End If
    End Sub
End Class
