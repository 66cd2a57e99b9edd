' Edits insulation data sets, deletes material, size or type entries, and expands the material
' tree in the pipe material editor. The edit and delete handlers both find their target from the
' tree's selected node. A positive type index picks a type, otherwise a positive size index picks
' a size, otherwise the material is used, and all three are looked up in the shared
' PipeMaterialList array. Both handlers stop with a warning when the target comes from a read-only
' source, then change the in-memory objects, reload the GUI from them and set the shared DBChanged
' flag. When EXE_Mode is set, the edit and expand handlers run under On Error Resume Next.
Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Edits the insulation data set selected in LVW_InsulationDataSets, for whichever material,
    ''' size or type is selected in the tree. The old description is kept as ID and passed to
    ''' ModifyInsulationDataSet to identify the set, so the description itself can be changed in the
    ''' dialog. Nothing is modified unless the dialog returns OK.
    ''' </summary>
    Private Sub BTN_EditInsulationDataSet_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As System.EventArgs) _
            Handles BTN_EditInsulationDataSet.Click
        Dim ID As String
        Dim DataOK As Boolean
        Dim Material_Index As Integer
        Dim InsulationIndex As Integer
        Dim UnitsText, DatabaseText As String
        Dim Description As String
        Dim Thickness As Single
        Dim Type_Index, Size_Index As Integer
        Dim DResult As System.Windows.Forms.DialogResult
        Dim Temp As Integer
        Dim SearchObj As Object
        Dim MatNameD As MatNameForm = Nothing

        ' The indexes are read before error handling is switched on, so a failure here is raised
        ' even in EXE_Mode.
        Material_Index = GetMaterialIndex()
        Size_Index = GetSizeIndex()
        Type_Index = GetTypeIndex()
        InsulationIndex = GetInsulationIndex()

        ' In EXE_Mode any later runtime error in this handler is skipped and execution continues
        ' with the next statement.
        If EXE_Mode Then On Error Resume Next

        If Me.LVW_InsulationDataSets.SelectedItems.Count = 0 Then
            ShowMessage("First select a Insulation data set to change.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Only source type 2 is accepted; any other value stops here with the read-only warning.
        If GetInsulationSourceType() <> 2 Then
            ShowMessage("This Insulation data set cannot be changed because it is from a read-only file.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' The deepest selected level wins. SearchObj is late bound, so the same insulation members
        ' are called on whichever object is picked.
        If Type_Index > 0 Then
            SearchObj = PipeMaterialList(Material_Index).PipeSize(Size_Index).PipeType(Type_Index)
        ElseIf Size_Index > 0 Then
            SearchObj = PipeMaterialList(Material_Index).PipeSize(Size_Index)
        Else
            SearchObj = PipeMaterialList(Material_Index)
        End If

        ' The description is captured before the dialog can change it, because it is the key used
        ' later to find the data set to modify.
        ID = SearchObj.InsulationDescription(InsulationIndex)


        MatNameD = New MatNameForm
        With MatNameD
            .SetupMSTEdit(5)

            ' The name boxes are filled by walking up from the selected node, one Parent per
            ' level, so the node depth must agree with the index level chosen above.
            If Type_Index > 0 Then
                .TXT_Type.Text = Me.TVW_Materials.SelectedNode.Text
                .TXT_Size.Text = Me.TVW_Materials.SelectedNode.Parent.Text
                .TXT_Material.Text = Me.TVW_Materials.SelectedNode.Parent.Parent.Text
                .TXT_InnerDiameter.Text = ToSTR(SearchObj.ID)
                ' When the stored units are not in the combo list, they are added and the
                ' selection is tried again, so units that are not listed still show as selected.
                DataOK = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, SearchObj.IDUnits, False, False, False)
                If Not DataOK Then
                    .CMB_InnerDiameterUnits.AFTListAdd(SearchObj.IDUnits, -1)
                    DataOK = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, SearchObj.IDUnits, False, False, False)
                End If
            ElseIf Size_Index > 0 Then
                .TXT_Size.Text = Me.TVW_Materials.SelectedNode.Text
                .TXT_Material.Text = Me.TVW_Materials.SelectedNode.Parent.Text
            Else
                .TXT_Material.Text = Me.TVW_Materials.SelectedNode.Text
            End If

            ' Unlike the unit combos, this result is not checked, so a database name missing from
            ' the list is not added.
            Temp = Change_ComboBox_ListIndex(.CMB_InsulationDatabase, SearchObj.InsulationDatabase(InsulationIndex), False, False, False)

            .TXT_InsulationThickness.Text = ToSTR(SearchObj.InsulationThickness(InsulationIndex))
            ' Selecting the whole thickness text lets the user overwrite it by typing.
            .TXT_InsulationThickness.SelectionStart = 0
            .TXT_InsulationThickness.SelectionLength = .TXT_InsulationThickness.Text.Length

            .TXT_InsulationDescription.Text = SearchObj.InsulationDescription(InsulationIndex)

            Temp = Change_ComboBox_ListIndex(.CMB_InsulationThicknessUnits, SearchObj.InsulationThicknessUnits(InsulationIndex), False, False, False)

            ' This uses the same add-then-reselect fallback as the inner diameter units.
            If Temp = 0 Then
                .CMB_InsulationThicknessUnits.AFTListAdd(SearchObj.InsulationThicknessUnits(InsulationIndex), -1)
                Temp = Change_ComboBox_ListIndex(.CMB_InsulationThicknessUnits, SearchObj.InsulationThicknessUnits(InsulationIndex), False, False, False)
            End If

            DResult = MatNameD.ShowDialog
        End With
        ' Any result other than OK, such as Cancel, disposes the dialog and leaves the data set
        ' unchanged.
        If DResult <> Windows.Forms.DialogResult.OK Then
            MatNameD.Dispose()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The values are copied out before the dialog is disposed, and the description is passed
        ' through Clean_String first.
        With MatNameD
            Thickness = CSingle(.TXT_InsulationThickness.Text, False, False)
            UnitsText = .CMB_InsulationThicknessUnits.Text
            DatabaseText = .CMB_InsulationDatabase.Text
            Description = Clean_String(.TXT_InsulationDescription.Text)
        End With
        MatNameD.Dispose()

        'Modify Insulation data set in object
        DataOK = SearchObj.ModifyInsulationDataSet(ID, Description, Thickness, UnitsText, DatabaseText)

        ' The selected row is updated from the dialog values. Column 0 holds the description,
        ' subitem 1 the database and subitem 2 the thickness.
        With LVW_InsulationDataSets.SelectedItems.Item(0)
            .Text = Description 'Update the list view item
            .SubItems(1).Text = DatabaseText
            ' When UnitsExist accepts the units text, subitem 2 shows the thickness, a space and
            ' the units; otherwise it shows the thickness alone.
            If UnitsExist(UnitsText) Then
                .SubItems(2).Text = ToSTR(Thickness) & " " & UnitsText
            Else
                .SubItems(2).Text = ToSTR(Thickness)
            End If
        End With


        'The simplest approach for now is to make changes in memory go through Load() before updating the GUI
        'which we often will need to do anyway.
        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))

        ' The wait cursor is restored only on this path; the earlier exits return before it is
        ' set.
        Cursor.Current = Cursors.Default

        DBChanged = True

    End Sub

    ''' <summary>
    ''' Deletes the selected type, size or material after checking the source database and asking
    ''' for confirmation. For a material, every size that can be removed is deleted, and the
    ''' material entry goes only if no sizes remain. Afterwards the tree is reloaded and the parent
    ''' of the deleted item is selected.
    ''' </summary>
    Private Sub BTN_Delete_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As System.EventArgs) _
            Handles BTN_Delete.Click

        Dim MessageString As String
        Dim DResult As System.Windows.Forms.DialogResult
        Dim DummyObj As Object
        Dim i As Integer
        Dim Material_Index, Size_Index, Type_Index As Integer
        Dim Temp As Integer
        Dim MSEE As CPipeSize
        Dim MSE As CPipeMaterial

        Material_Index = GetMaterialIndex()
        Size_Index = GetSizeIndex()
        Type_Index = GetTypeIndex()

        With Me.TVW_Materials
            If Type_Index > 0 Then
                DummyObj = PipeMaterialList(Material_Index).PipeSize(Size_Index).PipeType(Type_Index)
                ' Source types 1 and 7 get the internal-database message, and 3 and 4 get the
                ' network-database message. Any other type leaves the message unset here.
                Select Case DatabaseObj(DummyObj.MSTSourceDBIndex).DBSourceType
                    Case 1, 7
                        MessageString = "This Type item is contained in a read-only internal AFT database and cannot be deleted."
                    Case 3, 4
                        MessageString = "This Type item is contained in a read-only network database and cannot be deleted."
                End Select

                ' DBReadOnly replaces any earlier message, so the read-only flag blocks deletion
                ' whatever the source type.
                If DatabaseObj(DummyObj.MSTSourceDBIndex).DBReadOnly Then
                    'This means item came from a user owned, read-only file
                    MessageString = "This Type item is contained in a read-only database and cannot be deleted."
                End If

                ' A non-empty message means the item is blocked. Otherwise MessageString is reused
                ' below for the confirmation prompt.
                If Not String.IsNullOrEmpty(MessageString) Then
                    ShowMessage(MessageString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                Dim TypeDeleteSB As New System.Text.StringBuilder
                TypeDeleteSB.AppendLine("Delete the following database item?")
                TypeDeleteSB.AppendLine()
                ' A type node sits two levels below its material, so Parent.Parent gives the
                ' material name and Parent gives the size name.
                TypeDeleteSB.Append("Material= ").AppendLine(.SelectedNode.Parent.Parent.Text)
                TypeDeleteSB.Append("Size=     ").AppendLine(.SelectedNode.Parent.Text)
                TypeDeleteSB.Append("Type=     ").AppendLine(.SelectedNode.Text)
                MessageString = TypeDeleteSB.ToString
            ElseIf Size_Index > 0 Then
                DummyObj = PipeMaterialList(Material_Index).PipeSize(Size_Index)

                MessageString = ""
                Select Case DatabaseObj(DummyObj.MSTSourceDBIndex).DBSourceType
                    Case 1, 7
                        MessageString = "This Size item is contained in a read-only internal AFT database and cannot be deleted."
                    Case 3, 4
                        MessageString = "This Size item is contained in a read-only network database and cannot be deleted."
                End Select

                If DatabaseObj(DummyObj.MSTSourceDBIndex).DBReadOnly Then
                    'This means item came from a user owned, read-only file
                    MessageString = "This Size item is contained in a read-only database and cannot be deleted."
                End If

                If Not String.IsNullOrEmpty(MessageString) Then
                    ShowMessage(MessageString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                Dim SizeDeleteSB As New System.Text.StringBuilder
                SizeDeleteSB.AppendLine("Delete the following database items?")
                SizeDeleteSB.AppendLine()
                SizeDeleteSB.Append("Material= ").AppendLine(.SelectedNode.Parent.Text)
                SizeDeleteSB.Append("Size=     ").AppendLine(.SelectedNode.Text)
                SizeDeleteSB.AppendLine("Type=      All Types that are not read-only")
                MessageString = SizeDeleteSB.ToString
            ElseIf Material_Index > 0 Then
                DummyObj = PipeMaterialList(Material_Index)

                MessageString = ""
                Select Case DatabaseObj(DummyObj.MSTSourceDBIndex).DBSourceType
                    Case 1, 7
                        MessageString = "This Material item is contained in a read-only internal AFT database and cannot be deleted."
                    Case 3, 4
                        MessageString = "This Material item is contained in a read-only network database and cannot be deleted."
                End Select

                If DatabaseObj(DummyObj.MSTSourceDBIndex).DBReadOnly Then
                    'This means item came from a user owned, read-only file
                    MessageString = "This Material item is contained in a read-only database and cannot be deleted."
                End If

                If Not String.IsNullOrEmpty(MessageString) Then
                    ShowMessage(MessageString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                Dim MatDeleteSB As New System.Text.StringBuilder
                MatDeleteSB.AppendLine("Delete the following database items?")
                MatDeleteSB.AppendLine()
                MatDeleteSB.Append("Material= ").AppendLine(.SelectedNode.Text)
                MatDeleteSB.AppendLine("Size=     All Sizes that are not read-only")
                MatDeleteSB.AppendLine("Type=      All Types that are not read-only")
                MessageString = MatDeleteSB.ToString

            End If
        End With

        ' Button2 makes No the default, so pressing Enter cancels the deletion.
        DResult = ShowMessage(MessageString, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)

        If DResult = System.Windows.Forms.DialogResult.No Then
            DummyObj = Nothing
            Exit Sub
        End If

        If Type_Index > 0 Then
            MSEE = PipeMaterialList(Material_Index).PipeSize(Size_Index)

            ' The type is removed by name with argument 2. A result of 0 is reported as an error
            ' and the handler exits without reloading or setting DBChanged.
            Temp = MSEE.RemoveType(MSEE.PipeType(Type_Index).Name, 2)

            If Temp = 0 Then
                MessageString = "An unknown error occurred deleting the Type: " & Me.TVW_Materials.SelectedNode.Text
                ShowMessage(MessageString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            MSEE = Nothing

        ElseIf Size_Index > 0 Then
            MSE = PipeMaterialList(Material_Index)

            ' The size is removed by name, with the same 0-means-failure handling as the type
            ' branch.
            Temp = MSE.RemoveSize(MSE.PipeSize(Size_Index).Name, 2)

            If Temp = 0 Then
                MessageString = "An unknown error occurred deleting the Size: " & Me.TVW_Materials.SelectedNode.Text
                ShowMessage(MessageString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            MSE = Nothing

        ElseIf Material_Index > 0 Then 'Only happens for a User Modified material
            MSE = PipeMaterialList(Material_Index)

            ' Each pass removes PipeSize(i); a size that cannot be removed is skipped, so the
            ' loop ends once every remaining size has been tried.
            i = 1
            While MSE.NumSizes >= i
                Temp = MSE.RemoveSize(MSE.PipeSize(i).Name, 2)
                If Temp = 0 Then i = i + 1
            End While

            ' The material entry is removed only once all its sizes are gone; if any size could
            ' not be removed, the material stays with the sizes that are left.
            If MSE.NumSizes = 0 Then
                ' Later entries move down one slot, then the last slot is cleared and the array
                ' shrinks. For example, with 4 materials and index 2 deleted, slot 2 takes slot 3,
                ' slot 3 takes slot 4, slot 4 is cleared, the count becomes 3, and ReDim Preserve
                ' keeps slots 0 to 3.
                For i = Material_Index To NumberOfPipeMaterials - 1
                    PipeMaterialList(i) = PipeMaterialList(i + 1)
                Next i

                PipeMaterialList(NumberOfPipeMaterials) = Nothing
                NumberOfPipeMaterials = NumberOfPipeMaterials - 1
                ReDim Preserve PipeMaterialList(NumberOfPipeMaterials)
            End If
            MSE = Nothing
        End If

        ' The reload runs before reselecting, so the selection is made against the rebuilt tree.
        LoadUserMaterial()

        If Type_Index > 0 Then
            ' After a type is deleted, the same material and size indexes are read again and the
            ' size is selected by name with an empty type name.
            MSEE = PipeMaterialList(Material_Index).PipeSize(Size_Index)
            SelectMST(MSEE.MaterialName, MSEE.Name, "")
            MSEE = Nothing

        ElseIf Size_Index > 0 Then
            MSE = PipeMaterialList(Material_Index)
            SelectMST(MSE.Name, "", "")
            MSE = Nothing

        Else
            ' After a material is deleted, the root node is selected and expanded, because the
            ' deleted material's position may no longer hold it.
            With Me.TVW_Materials.Nodes(0)
                'Make sure node is expanded to show first level nodes
                .TreeView.SelectedNode = Me.TVW_Materials.Nodes(0)
                .Expand()
            End With
        End If

        DummyObj = Nothing

        DBChanged = True

    End Sub


    Private Sub BTN_ExpandNode_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As System.EventArgs) _
            Handles BTN_ExpandNode.Click

        ' As in the edit handler, EXE_Mode skips runtime errors raised by the expand call.
        If EXE_Mode Then On Error Resume Next

        ExpandTreeView(True, Me.TVW_Materials)

    End Sub

    Private Sub BTN_ExpandTree_Click(
        ByVal eventSender As Object,
        ByVal eventArgs As System.EventArgs) _
            Handles BTN_ExpandTree.Click

        ' Errors from expanding the whole tree are likewise skipped in EXE_Mode.
        If EXE_Mode Then On Error Resume Next

        ExpandEntireTree(True, Me.TVW_Materials)

    End Sub

End Class
