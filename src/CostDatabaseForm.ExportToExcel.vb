Partial Friend Class CostDatabaseForm
  Inherits System.Windows.Forms.Form

  ' Local constants

  'Local variables


#Region " Materials Stuff "

  Private Sub ExportMaterialsToExcel()

    Dim CurMaterialCostType As Optimization.costperEnum

    Dim i As Integer

    ' * if no materials are stored in the cost library then there is nothing to export
    If TVW_Materials.Nodes.Count = 0 Then Exit Sub

    ' determine Cost Per categories

    Dim stopnow As Boolean = False
    Dim testpretoexcel As String
    ' Only the first cost item that refers to a material is read, so its CostPer alone picks the
    ' unit shown under Length Units. For costperLength it takes PreferredUnits(0), for
    ' costperWeight PreferredUnits(28). Later material items are never looked at. If that first
    ' item is neither kind, the loop still stops and no unit text is set.
    For i = 1 To CostDB.NumberOfCostItems

      If CostDB.CostItem(i).RefersToType = COMPDATA.objtypesEnum.objtypePipe Then
        If CostDB.CostItem(i).CostPer = Optimization.costperEnum.costperLength Then
          CurMaterialCostType = Optimization.costperEnum.costperLength
          testpretoexcel = COMPDATA.ParameterData.PreferredUnits(0)
        ElseIf CostDB.CostItem(i).CostPer = Optimization.costperEnum.costperWeight Then
          CurMaterialCostType = Optimization.costperEnum.costperWeight
          testpretoexcel = COMPDATA.ParameterData.PreferredUnits(28)
        End If
        stopnow = True
      End If
      If stopnow = True Then Exit For

    Next i
    ' When the chosen unit text is not a known unit, it falls back to PreferredUnits(0), the same
    ' entry used for cost per length.
    If CommonStrings.UnitsExist(testpretoexcel) = False Then
      testpretoexcel = COMPDATA.ParameterData.PreferredUnits(0)
    End If

    '===================================================================
    ' Collect cost data into excel structure and loop through everything
    '===================================================================

    ' Setup extra column headers (default is name, amount, description)
    MaterialCostHeaders(0) = New String() {TXT_Description.Text}  ' Row 1: Title
    ' Material exports have four header rows, with the cost-per-length banner in the fourth column
    ' of row 4.
    MaterialCostHeaders(1) = New String() {"Cost Units:", DirectCast(CMB_MonetaryUnit, System.Windows.Forms.ComboBox).Text}  ' Row 2: 
    MaterialCostHeaders(2) = New String() {"Length Units:", testpretoexcel}
    MaterialCostHeaders(3) = New String() {"", "", "", "'====== COST PER UNIT LENGTH ======"}

    Dim SizeTypeMaterialCosts As ExcelExportData = New ExcelExportData(MaterialCostHeaders, MaterialCostCategories)

    '==========================================
    ' Add all material costs to Excel export data
    '==========================================

    If TVW_Materials.SelectedNode Is Nothing Then   ' no nodes selected so do the whole database
      Dim MatNum As Integer
      Dim MatName As String

      For MatNum = 0 To TVW_Materials.Nodes.Count - 1  ' for each material in the database  
        MatName = TVW_Materials.Nodes.Item(MatNum).Text

        '' start out with all sizes
        FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, AllSizes, AllTypes, False)

        '' if size consistency checked then do one by one size
        If OPT_Sort_MaterialTypeSize.Checked Then
          Dim j As Integer
          For j = 1 To NumTempMaterials
            If MaterialNamesAreEqual(MatName, TempMaterials(j).Name) Then
              Dim k As Integer  'gets all sizes of a material

              For k = 1 To TempMaterials(j).NumSizes
                FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName,
                                TempMaterials(j).PipeSize(k).Name, AllTypes, False)
              Next k

            End If
          Next j

        End If

        '' gets each size of a piece of material in the list -- also checks each type for each
        ''  size as well

        Dim SizeNum As Integer  ' index into list of sizes for the material
        Dim SizeTag, TypeTag As String
        For SizeNum = 0 To TVW_Materials.Nodes.Item(MatNum).Nodes.Count - 1

          ' In size/type order the second tree level holds sizes and the third holds types. In
          ' type/size order the two are swapped, so each tag is filled from whichever level
          ' carries it.
          If OPT_Sort_MaterialSizeType.Checked Then
            SizeTag = TVW_Materials.Nodes.Item(MatNum).Nodes.Item(SizeNum).Text
            FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, SizeTag,
                                    AllTypes, False)
          Else
            TypeTag = TVW_Materials.Nodes.Item(MatNum).Nodes.Item(SizeNum).Text

          End If

          Dim TypeNum As Integer  ' index into list of pipe types in the material database
          For TypeNum = 0 To TVW_Materials.Nodes.Item(MatNum).Nodes.Item(SizeNum).Nodes.Count - 1
            If OPT_Sort_MaterialSizeType.Checked Then
              TypeTag = TVW_Materials.Nodes.Item(MatNum).Nodes.Item(SizeNum).Nodes.Item(TypeNum).Text
            Else
              SizeTag = TVW_Materials.Nodes.Item(MatNum).Nodes.Item(SizeNum).Nodes.Item(TypeNum).Text
            End If

            ' The last argument is True only for a leaf, where both a specific size and a specific
            ' type are known. Summary rows that use AllSizes or AllTypes pass False.
            FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, SizeTag, TypeTag, True)
          Next TypeNum

        Next SizeNum

      Next MatNum

    Else  'analyze only the selected node

      Dim NodeCount As Integer
      Dim MatName As String

      ' Determine which type of node is selected
      If TVW_Materials.SelectedNode.Parent Is Nothing Then   ' this is a material level node
        MatName = TVW_Materials.SelectedNode.Text

        '' start out with all sizes
        FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, AllSizes, AllTypes, False)

        '' if size consistency checked then do one by one size
        If OPT_Sort_MaterialTypeSize.Checked Then
          Dim j As Integer
          For j = 1 To NumTempMaterials
            If MaterialNamesAreEqual(MatName, TempMaterials(j).Name) Then
              Dim k As Integer  'gets all sizes of a material

              For k = 1 To TempMaterials(j).NumSizes
                FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName,
                                        TempMaterials(j).PipeSize(k).Name, AllTypes, False)
              Next k

            End If
          Next j
        End If

        Dim SizeNum As Integer  ' index into list of sizes for the material

        Dim TypeString1 As String  ' either from the first or the second level of nodes -- depending on view mode
        Dim TypeString2 As String

        For SizeNum = 0 To TVW_Materials.SelectedNode.Nodes.Count - 1

          If OPT_Sort_MaterialSizeType.Checked Then
            TypeString1 = TVW_Materials.SelectedNode.Nodes.Item(SizeNum).Text
            FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, TypeString1, AllTypes, False)
          Else
            TypeString2 = TVW_Materials.SelectedNode.Nodes.Item(SizeNum).Text
          End If

          Dim TypeNum As Integer  ' index into list of pipe types in the material database
          For TypeNum = 0 To TVW_Materials.SelectedNode.Nodes.Item(SizeNum).Nodes.Count - 1

            If OPT_Sort_MaterialSizeType.Checked Then
              TypeString2 = TVW_Materials.SelectedNode.Nodes.Item(SizeNum).Nodes.Item(TypeNum).Text
            Else
              TypeString1 = TVW_Materials.SelectedNode.Nodes.Item(SizeNum).Nodes.Item(TypeNum).Text
            End If

            FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, TypeString1, TypeString2, True)
          Next TypeNum

        Next SizeNum

      Else  '======= This is a size or type level node =======

        ' NodeCount ends as the depth of the selected node below its material. A depth of 1 is a
        ' second-level node and 2 is a leaf.
        NodeCount = 0
        Dim RootNode As System.Windows.Forms.TreeNode
        RootNode = TVW_Materials.SelectedNode

        Do Until RootNode.Parent Is Nothing
          RootNode = RootNode.Parent
          NodeCount = NodeCount + 1
        Loop

        Select Case NodeCount

          ' This is a second-level node, a size or a type depending on the sort option. Its
          ' children are leaves, so each child gives one specific row.
          Case 1 '======= Material node is selected   
            MatName = TVW_Materials.SelectedNode.Parent.Text

            Dim SizeTag As String
            Dim TypeTag As String
            If OPT_Sort_MaterialSizeType.Checked Then
              SizeTag = TVW_Materials.SelectedNode.Text

              FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, SizeTag, AllTypes, False)
            Else
              TypeTag = TVW_Materials.SelectedNode.Text

            End If

            '' gets each size of a piece of material in the list -- also checks each type for each
            ''  size as well
            Dim SizeNum As Integer  ' index into list of sizes for the material
            For SizeNum = 0 To TVW_Materials.SelectedNode.Nodes.Count - 1
              If OPT_Sort_MaterialSizeType.Checked Then
                TypeTag = TVW_Materials.SelectedNode.Nodes.Item(SizeNum).Text
              Else
                SizeTag = TVW_Materials.SelectedNode.Nodes.Item(SizeNum).Text
              End If

              FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, SizeTag, TypeTag, True)

            Next SizeNum

          Case 2

            '' size/type node is selected for this material
            Dim TypeTag As String
            Dim SizeTag As String


            ' At depth 2 the selected node is a leaf. Its grandparent is the material, and its
            ' parent holds either the size or the type.
            MatName = TVW_Materials.SelectedNode.Parent.Parent.Text
            If OPT_Sort_MaterialSizeType.Checked Then
              SizeTag = TVW_Materials.SelectedNode.Parent.Text
              TypeTag = TVW_Materials.SelectedNode.Text

            Else
              TypeTag = TVW_Materials.SelectedNode.Parent.Text
              SizeTag = TVW_Materials.SelectedNode.Text
            End If

            FindAndAddMaterialCosts(SizeTypeMaterialCosts, CurMaterialCostType, testpretoexcel, MatName, SizeTag, TypeTag, True)

          ' Anything at depth 3 or deeper adds no rows, but the export dialog below still opens.
          Case Else  ' this shouldn't ever happen
            '' can't tell if the folder belongs to a pipe size or to a collection of material pipe
            ''  sizes and types
        End Select
      End If


    End If

    ' ============================
    ' Open Excel export dialog box
    ' ============================
    Dim DataToExcel As New ExcelPipeCostExportForm(SizeTypeMaterialCosts)
    ' The dialog opens even when no rows were added for the selection.
    DataToExcel.ShowDialog()
    DataToExcel.Dispose()
  End Sub

  Private Sub BTN_MaterialImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MaterialImport.Click
    ' Open an Excel workbook, scan through, and import the columns: diameter, in, mm, t (in), t (mm)

    Dim MaterialChooser As New OpenFileDialog
    MaterialChooser.Title = "Import"
    MaterialChooser.Filter = "Excel Workbook (*.xlsx)|*.xlsx|Excel 97-2003 Workbook (*.xls)|*.xls"

    Dim Choice As DialogResult = MaterialChooser.ShowDialog()  ' create and show dialog
    If Choice = DialogResult.OK Then
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

      ImportMaterialsFromExcel(MaterialChooser.FileName)

      ' call GC to clean-up XL mess
      GC.Collect()
      ' This blocks until the finalizers queued by the collection above have run, before the
      ' cursor is reset and the tree is refreshed.
      GC.WaitForPendingFinalizers()
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

      ' If the node were assigned back to itself, the selection would not change. Clearing it
      ' first makes the TreeView select the node again, so views that follow the selection reload
      ' with the imported materials. When nothing was selected, both assignments are Nothing.
      Dim SelectNode As System.Windows.Forms.TreeNode = TVW_Materials.SelectedNode
      TVW_Materials.SelectedNode = Nothing
      TVW_Materials.SelectedNode = SelectNode

      ' The imported materials are now in the working set but not yet saved.
      CostDBSaved = False

    Else
      ' Cancelling the file dialog leaves the tree, the selection and the saved flag untouched.
      Exit Sub
    End If

  End Sub

#End Region

#Region " Junctions (Fittings) Stuff "

  Private Sub ExportJunctionsToExcel()

    '============================================================================
    ' find how many junctions are stored in the cost library
    '   if zero then no cost library defined
    '============================================================================

    If TVW_Junctions.Nodes.Count = 0 Then
      Exit Sub
    End If

    Dim JunctionCosts As ExcelExportData

    ' Setup extra column headers (default is name, amount, description)

    JunctionCostHeaders(0) = New String() {TXT_Description.Text}
    JunctionCostHeaders(1) = New String() {"Cost Units:", CMB_MonetaryUnit.Text}
    ' Junction exports have three header rows, with the cost-value banner in the fifth column of
    ' the last row.
    JunctionCostHeaders(2) = New String() {"", "", "", "", "'============ COST VALUE============ "}

    ' Open junction costs
    JunctionCosts = New ExcelExportData(JunctionCostHeaders, JunctionCostCategories)

    '=========================================================================================
    ' Add all junction costs to Excel export data
    '=========================================================================================

    If TVW_Junctions.SelectedNode Is Nothing Then  ' no nodes selected so execute on whole database
      Dim NodeIdx As Integer
      Dim TypeIdx As Integer
      Dim JunctionType As String
      Dim SelectNodeName As String
      For NodeIdx = 0 To TVW_Junctions.Nodes.Count - 1
        JunctionType = TVW_Junctions.Nodes.Item(NodeIdx).Text

        ' False adds the row for the whole junction type. True, passed in the inner loop, adds one
        ' row for each specific item under it.
        FindAndAddJunctionCosts(JunctionCosts, JunctionType, SelectNodeName, False)

        For TypeIdx = 0 To TVW_Junctions.Nodes.Item(NodeIdx).Nodes.Count - 1

          SelectNodeName = TVW_Junctions.Nodes.Item(NodeIdx).Nodes.Item(TypeIdx).Text
          FindAndAddJunctionCosts(JunctionCosts, JunctionType, SelectNodeName, True)
        Next TypeIdx

      Next NodeIdx

    Else  ' analyze only selected node

      ' Determine which type of node is selected
      If TVW_Junctions.SelectedNode.Parent Is Nothing Then
        ' Parent level type is selected
        Dim JunctionType As String
        JunctionType = TVW_Junctions.SelectedNode.Text

        Dim SelectNodeName As String
        FindAndAddJunctionCosts(JunctionCosts, JunctionType, SelectNodeName, False)

        Dim SelectNodeIdx As Integer
        For SelectNodeIdx = 0 To TVW_Junctions.SelectedNode.Nodes.Count - 1

          SelectNodeName = TVW_Junctions.SelectedNode.Nodes.Item(SelectNodeIdx).Text
          FindAndAddJunctionCosts(JunctionCosts, JunctionType, SelectNodeName, True)

        Next SelectNodeIdx

      Else  ' child level is selected
        Dim RootNode As System.Windows.Forms.TreeNode = TVW_Junctions.SelectedNode
        Dim JunctionSelect As String
        JunctionSelect = TVW_Junctions.SelectedNode.Parent.Text
        Dim JunctionSpecific As String
        JunctionSpecific = TVW_Junctions.SelectedNode.Text
        FindAndAddJunctionCosts(JunctionCosts, JunctionSelect, JunctionSpecific, True)  ' specific item has been specified
      End If


    End If

    ' open data to excel
    Dim DataToExcel As New ExcelPipeCostExportForm(JunctionCosts)
    DataToExcel.ShowDialog()
    DataToExcel.Dispose()

  End Sub


#End Region


End Class
