' Event handlers for the material edit form that cancel the dialog, collapse the materials tree,
' delete an insulation data set, and edit the selected tree entry. The three selection indices
' from GetMaterialIndex, GetSizeIndex and GetTypeIndex locate the selected entry in
' PipeMaterialList, and the deepest index above zero decides which object is acted on. Edits
' change PipeMaterialList in place and set DBChanged, which the Cancel handler reads to decide
' whether to reload the list with ReadMaterialList. After an edit or deletion,
' LoadMaterialInListView refreshes the list view from the selected tree node. With Option Strict
' Off, calls on an entry held in an Object variable are bound at run time.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Math

Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Canceling with unsaved edits needs a Yes answer, and No is the default button; answering No
    ''' leaves the form open with the edits still in memory.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        'restore the database
        If DBChanged Then
            Dim result As System.Windows.Forms.DialogResult = COMMON.ShowMessage("You have made changes to the database that will discarded if you cancel. Do you want to cancel and discard these changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
            If result = System.Windows.Forms.DialogResult.Yes Then
                Call ReadMaterialList()
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        ' In EXE_Mode, errors from collapsing the tree are skipped; otherwise they are raised to
        ' the caller.
        If EXE_Mode Then On Error Resume Next
        Call ExpandEntireTree(False, TVW_Materials)

    End Sub
    Private Sub BTN_DeleteInsulationDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteInsulationDataSet.Click
        Dim DataIndex As Integer
        Dim ds As String

        Dim sb As New StringBuilder
        Dim lvw As ListView = Me.LVW_InsulationDataSets

        ' ds stays Nothing when no row is selected, so the IsNullOrEmpty test below covers both no
        ' selection and a blank data set name.
        If lvw.SelectedItems.Count > 0 Then ds = lvw.SelectedItems(0).Text
        'make sure there is something selected to delete
        If String.IsNullOrEmpty(ds) Then
            Call ShowMessage("No Insulation data set is selected. Nothing to delete.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        sb.AppendLine("Delete the following Insulation data set item?")
        sb.AppendLine()
        ' The confirmation text reads columns 0 to 2 of the selected row, so the list view needs
        ' at least three columns.
        sb.Append("Data Set= ").AppendLine(lvw.SelectedItems(0).Text)
        sb.Append("Type=     ").AppendLine(lvw.SelectedItems(0).SubItems(1).Text)
        sb.Append("Value=     ").Append(lvw.SelectedItems(0).SubItems(2).Text)
        lvw = Nothing

        Dim result As Integer = ShowMessage(sb.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
        sb.Clear()
        ' The prompt has only Yes and No buttons, so any answer other than No goes on to delete.
        If result = System.Windows.Forms.DialogResult.No Then Exit Sub

        ' The deepest selected level owns the data set. For example, MatIndex 3, SizeIndex 2 and
        ' TypeIndex 0 remove ds from size 2 of material 3.
        Dim MatIndex As Integer = CType(GetMaterialIndex(), Integer)
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        DataIndex = GetInsulationIndex()
        Dim mat As CPipeMaterial
        Dim size As CPipeSize
        Dim style As CPipeType
        Dim ok As Boolean


        'remove the data set
        If TypeIndex > 0 Then
            style = PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            ' The data set is removed by its name, ds. A False result shows an error and exits
            ' before the refresh, so DBChanged is left unchanged.
            ok = style.RemoveInsulationDataSet(ds, -1)
            style = Nothing
            If ok = False Then
                sb.Append("An unknown error occurred deleting the Insulation Data Set: ").Append(ds)
                Call ShowMessage(sb.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                sb.Clear()
                Exit Sub
            End If
        ElseIf SizeIndex > 0 Then
            size = PipeMaterialList(MatIndex).PipeSize(SizeIndex)
            ok = size.RemoveInsulationDataSet(ds, -1)
            size = Nothing
            If ok = False Then
                sb.Append("An unknown error occurred deleting the Insulation Data Set: ").Append(ds)
                Call ShowMessage(sb.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                sb.Clear()
                Exit Sub
            End If
        ElseIf MatIndex > 0 Then
            mat = PipeMaterialList(MatIndex)
            ok = mat.RemoveInsulationDataSet(ds, -1)
            mat = Nothing
            If ok = False Then
                sb.Append("An unknown error occurred deleting the Insulation Data Set: ").Append(ds)
                Call ShowMessage(sb.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                sb.Clear()
                Exit Sub
            End If
        End If

        ' The list view is rebuilt by passing the current tree node as if it had just been
        ' selected, so the deleted row disappears.
        Call LoadMaterialInListView(New TreeViewEventArgs(Me.TVW_Materials.SelectedNode))
        DBChanged = True
    End Sub

    ''' <summary>
    ''' A selected type opens MatNameForm to edit the name and dimensions. A selected material or
    ''' size opens NameForm, which only renames it.
    ''' </summary>
    Private Sub BTN_Edit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Edit.Click
        Dim result As DialogResult
        Dim frm As NameForm
        Dim matIndex As Integer
        Dim sizeIndex As Integer
        Dim typeIndex As Integer
        Dim item As Object
        Dim ok As Boolean
        Dim ErrMSg As String
        Dim caption As String

        matIndex = CType(GetMaterialIndex(), Integer)
        sizeIndex = GetSizeIndex()
        typeIndex = GetTypeIndex()

        ' item is an Object, so members such as MSTSourceDBIndex and WallThickness are looked up
        ' at run time on whichever class it holds.
        If typeIndex > 0 Then
            item = PipeMaterialList(matIndex).PipeSize(sizeIndex).PipeType(typeIndex)

            'make sure the database is writable
            If DatabaseObj(item.MSTSourceDBIndex).DBReadOnly Then ErrMSg = "This is a read-only database and cannot be edited."
            ' ErrMSg is set only for a read-only source database, so an empty message means
            ' editing may go on.
            If Not String.IsNullOrEmpty(ErrMSg) Then
                Call ShowMessage(ErrMSg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            Dim frmM As New MatNameForm
            With frmM
                .SetupMSTEdit(2)
                .TXT_Material.Text = item.MaterialName
                .TXT_Size.Text = item.SizeName
                .TXT_Type.Text = item.Name
                .Geometry = PipeMaterialList(matIndex).Geometry
                .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)

                .TXT_InnerDiameter.Text = ToSTR(item.ID)
                ' If the stored unit is not in the combo list, it is appended and then selected
                ' again, so the saved unit is shown even when it is not a standard entry.
                ok = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, item.IDUnits, False, False, False)
                If Not ok Then
                    Call .CMB_InnerDiameterUnits.AFTListAdd(item.IDUnits, -1)
                    ok = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, item.IDUnits, False, False, False)
                End If

                ' Each optional dimension is loaded only when its value is above zero and its
                ' units exist; otherwise the field keeps the form's default. And evaluates
                ' UnitsExist even when the value is zero.
                If item.NonCylinder1 > 0 And UnitsExist(item.NonCylinder1Units) Then
                    .TXT_NonCylinder1.Text = ToSTR(item.NonCylinder1)
                    ok = Change_ComboBox_ListIndex(.CMB_NonCylinder1Units, item.NonCylinder1Units, False, False, False)
                    If Not ok Then
                        Call .CMB_NonCylinder1Units.AFTListAdd(item.NonCylinder1Units, -1)
                        ok = Change_ComboBox_ListIndex(.CMB_NonCylinder1Units, item.NonCylinder1Units, False, False, False)
                    End If
                End If
                If item.NonCylinder2 > 0 And UnitsExist(item.NonCylinder2Units) Then
                    .TXT_NonCylinder2.Text = ToSTR(item.NonCylinder2)
                    ok = Change_ComboBox_ListIndex(.CMB_NonCylinder2Units, item.NonCylinder2Units, False, False, False)
                    If Not ok Then
                        Call .CMB_NonCylinder2Units.AFTListAdd(item.NonCylinder2Units, -1)
                        ok = Change_ComboBox_ListIndex(.CMB_NonCylinder2Units, item.NonCylinder2Units, False, False, False)
                    End If
                End If
                If item.WallThickness > 0 And UnitsExist(item.WallThicknessUnits) Then
                    .TXT_WallThickness.Text = ToSTR(item.WallThickness)
                    ok = Change_ComboBox_ListIndex(.CMB_WallThicknessUnits, item.WallThicknessUnits, False, False, False)
                    If Not ok Then
                        Call .CMB_WallThicknessUnits.AFTListAdd(item.WallThicknessUnits, -1)
                        ok = Change_ComboBox_ListIndex(.CMB_WallThicknessUnits, item.WallThicknessUnits, False, False, False)
                    End If
                End If

                ' On OK, every field is written back, including optional dimensions the user left
                ' unchanged, using the three-argument CSingle to parse the text.
                result = .ShowDialog
                If result = Windows.Forms.DialogResult.OK Then
                    item.Name = .TXT_Type.Text
                    ' The tree node text is updated directly, so the tree does not need to be
                    ' rebuilt to show the new name.
                    Me.TVW_Materials.SelectedNode.Text = .TXT_Type.Text
                    item.ID = CSingle(.TXT_InnerDiameter.Text, False, False)
                    item.IDUnits = .CMB_InnerDiameterUnits.Text
                    item.NonCylinder1 = CSingle(.TXT_NonCylinder1.Text, False, False)
                    item.NonCylinder1Units = .CMB_NonCylinder1Units.Text
                    item.NonCylinder2 = CSingle(.TXT_NonCylinder2.Text, False, False)
                    item.NonCylinder2Units = .CMB_NonCylinder2Units.Text
                    item.WallThickness = CSingle(.TXT_WallThickness.Text, False, False)
                    item.WallThicknessUnits = .CMB_WallThicknessUnits.Text
                    DBChanged = True
                End If
            End With

            ' The list view is refreshed whether the dialog was accepted or canceled.
            Call LoadMaterialInListView(New TreeViewEventArgs(Me.TVW_Materials.SelectedNode))

        ElseIf matIndex > 0 Or sizeIndex > 0 Then

            'get the current name of the selected entry and move the info into the name edit form
            If sizeIndex > 0 Then
                item = PipeMaterialList(matIndex).PipeSize(sizeIndex)
                caption = "New Size Name"
            ElseIf matIndex > 0 Then
                item = PipeMaterialList(matIndex)
                caption = "New Material Name"
            End If

            frm = New NameForm
            With frm
                'populate the name form data
                .Text = caption
                .LBL_Header.Text = caption & ":"
                .TXT_Name.Text = item.Name

                'show the name form
                result = .ShowDialog
                If result = Windows.Forms.DialogResult.OK Then
                    ' Materials and sizes are both renamed through RenamePipeMaterial, resolved at
                    ' run time on the object held in item.
                    item.RenamePipeMaterial(.TXT_Name.Text)
                    Me.TVW_Materials.SelectedNode.Text = .TXT_Name.Text
                    DBChanged = True
                End If
            End With
        End If
        ' Only the local reference is cleared; the entry stays in PipeMaterialList.
        item = Nothing
    End Sub

End Class
