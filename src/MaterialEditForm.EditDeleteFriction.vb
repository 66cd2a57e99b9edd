Option Strict Off
Option Explicit On
Imports DevExpress.XtraSpreadsheet.Localization
Imports DevExpress.XtraSpreadsheet.Import.Xls
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports DevExpress.Export.Xl

Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Edits the friction data set selected in the list, on the material, size or type chosen in
	''' the tree. Only data sets whose source type is 2 can be changed; every other source is
	''' treated as a read-only file.
	''' </summary>
	Private Sub BTN_EditFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditFrictionDataSet.Click
		
		Dim mstring As String
		Dim Answer As System.Windows.Forms.DialogResult
		Dim unitsString As String
		Dim valueString As String
		Dim frictionValue As Single
		Dim i As Integer
		Dim FORM As MatNameForm
		Dim OBJ As Object
		Dim Changed2 As Boolean
		
		
		Dim materialIndex As Integer = GetMaterialIndex()
		
		Dim sizeIndex As Integer = GetSizeIndex()
		
		Dim typeIndex As Integer = GetTypeIndex()
		
		Dim frictionIndex As Integer = GetFrictionIndex()
		
		
		' In EXE_Mode any runtime error skips to the next statement, so later steps can run with
		' values left unset by a failed call.
		If EXE_Mode Then On Error Resume Next
		
		If LVW_FrictionDataSets.SelectedItems.Count = 0 Then
			mstring = "Please select a friction data set to change."
			ShowMessage(mstring, 0, MsgBoxStyle.Exclamation, Me)
			
		ElseIf Not GetFrictionSourceType() = 2 Then
			' The selection check runs first, so this message only appears when a data set is
			' actually selected.
			mstring = "This friction data set cannot be changed because it is from a read-only file."
			ShowMessage(mstring, 0, MsgBoxStyle.Exclamation, Me)
			
			'Edit friction data set
		Else
			'Get the object we want to modify
			If typeIndex > 0 Then
				' The deepest nonzero index decides the owner: a type node needs all three
				' indices, and a size node needs material and size.
				OBJ = PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex)
			ElseIf sizeIndex > 0 Then
				OBJ = PipeMaterialList(materialIndex).PipeSize(sizeIndex)
			Else
				OBJ = PipeMaterialList(materialIndex)
			End If
			
			'Get the information on the friction data set we will change
			'also sets frictionIndex value to the value it is refering to, instead of 0 for new
			mstring = OBJ.FrictionDescription(frictionIndex)
			
			
			'Setup the output form and populate it with the values from the OBJ that we are
			'changing, including the type information from the Treeview so that it displays
			'Setup the Name form to assign a name to the new data, this differs for each dialog
			FORM = New MatNameForm
			With FORM
				'Set whether editing - new or changing existing, pass the PipeMaterialID 4 for most forms
				.SetupMSTEdit(4)
				
				'Make sure that the appropriate Type information is indicated correctly including on the form
				If typeIndex > 0 Then
					' A type node is two levels below its material, so Parent.Parent is the
					' material node.
					.TXT_Type.Text = TVW_Materials.SelectedNode.Text
					.TXT_Size.Text = TVW_Materials.SelectedNode.Parent.Text
					.TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Parent.Text
					.TXT_InnerDiameter.Text = ToSTR(OBJ.ID)
					' When the stored units are not in the list, they are added and then selected
					' again, so unusual units still show.
					Changed2 = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, OBJ.IDUnits)
					If Not Changed2 Then
						.CMB_InnerDiameterUnits.AFTListAdd(OBJ.IDUnits)
						Changed2 = CommonControls.Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, OBJ.IDUnits)
					End If
				ElseIf sizeIndex > 0 Then
					.TXT_Size.Text = TVW_Materials.SelectedNode.Text
					.TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Text
				Else
					.TXT_Material.Text = TVW_Materials.SelectedNode.Text
				End If
				
				'Set up all the controls to include the current values from OBJ
				.CMB_RoughnessType.SelectedIndex = .CMB_RoughnessType.AFTListGetIndex(OBJ.FrictionModel(frictionIndex))
				.TXT_Roughness.Text = ToSTR(OBJ.FrictionValue(frictionIndex))
				' Selecting all of the roughness text lets a new value typed in replace the old
				' one.
				.TXT_Roughness.SelectionStart = 0
				.TXT_Roughness.SelectionLength = .TXT_Roughness.Text.Length
				
				.TXT_FrictionDescription.Text = OBJ.FrictionDescription(frictionIndex)
				
				If Not CommonControls.Change_ComboBox_ListIndex(.CMB_RoughnessUnits, OBJ.FrictionValueUnits(frictionIndex)) Then
					.CMB_RoughnessUnits.AFTListAdd(OBJ.FrictionValueUnits(frictionIndex))
					CommonControls.Change_ComboBox_ListIndex(.CMB_RoughnessUnits, OBJ.FrictionValueUnits(frictionIndex))
				End If
				
			End With 'FORM
			
			Answer = FORM.ShowDialog
			
			With FORM
				
				' Cancelling returns before the wait cursor is set and before anything is
				' modified.
				If CommonControls.FormWasCancelled(FORM) OrElse Not Answer = System.Windows.Forms.DialogResult.OK Then
					FORM.Dispose()
					Exit Sub
				End If
				
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				
				frictionValue = CommonNumbers.CSingle(.TXT_Roughness.Text)
				unitsString = CStr(.CMB_RoughnessUnits.Text)
				i = .CMB_RoughnessType.AFTListSelectedValue
				
				valueString = Clean_String(.TXT_FrictionDescription.Text)
				
			End With 'FORM
			FORM.Dispose()
			
			'modify the friciton data set
			Changed2 = OBJ.ModifyFrictionDataSet(mstring, valueString, frictionValue, unitsString, i)
			If Not Changed2 Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				ShowMessage("An unknown error occurred changing the Friction Data Set: " & mstring, 0, MsgBoxStyle.Exclamation, Me)
				Exit Sub
			End If
			
			' The row is updated in place first, and then the reload below rebuilds the list from
			' the stored data.
			Dim FrictionWorkSheet = LVW_FrictionDataSets.SelectedItems(0)
			
			FrictionWorkSheet.Text = valueString
			FrictionWorkSheet.SubItems(1).Text = GetRoughText(i)
			' Units are shown only if UnitsExist accepts them; otherwise the value appears with no
			' units.
			If UnitsExist(unitsString) Then
				FrictionWorkSheet.SubItems(2).Text = ToSTR(frictionValue) & " " & unitsString
			Else
				FrictionWorkSheet.SubItems(2).Text = ToSTR(frictionValue)
			End If
			
			LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
			
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			
			
			'Database has changed
			DBChanged = True
		End If
	End Sub
	
	''' <summary>
	''' Deletes the selected data set by its description text after a Yes/No confirmation.
	''' </summary>
	Private Sub BTN_DeleteFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteFrictionDataSet.Click
		
		'Delete the selected friction data set
		Dim Answer As System.Windows.Forms.DialogResult
		Dim mstring, frictionData As String
		Dim frictionIndex, materialIndex, sizeIndex, typeIndex As Integer
		Dim Changed2 As Boolean
		
		Dim b As New System.Text.StringBuilder
		
		
		'Make sure that something to delete is selected
		If LVW_FrictionDataSets.SelectedItems.Count > 0 Then
			' With no selection, frictionData stays Nothing, which the IsNullOrEmpty test treats
			' the same as an empty name.
			frictionData = LVW_FrictionDataSets.SelectedItems.Item(0).Text
		End If
		
		If String.IsNullOrEmpty(frictionData) Then 'Nothing
			mstring = "No friction data set is selected. Nothing to delete."
			ShowMessage(mstring, 0, MsgBoxStyle.Exclamation, Me)
			
		Else 'There is something that can be deleted - (index = 0 is new)
			With LVW_FrictionDataSets
				
				If EXE_Mode Then On Error Resume Next
				
				b.AppendLine("Delete the following friction data set item?")
				b.AppendLine
				b.Append("Data Set= ").AppendLine(.SelectedItems.Item(0).Text)
				b.Append("Model=     ").AppendLine(.SelectedItems.Item(0).SubItems(1).Text)
				b.Append("Value=     ").AppendLine(.SelectedItems.Item(0).SubItems(2).Text)
				' Button2 (No) is the default, so pressing Enter does not delete anything.
				Answer = ShowMessage(b.ToString, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, , System.Windows.Forms.MessageBoxDefaultButton.Button2)
				If Answer = System.Windows.Forms.DialogResult.Yes Then
					materialIndex = CInt(GetMaterialIndex())
					sizeIndex = GetSizeIndex()
					typeIndex = GetTypeIndex()
					frictionIndex = GetFrictionIndex()
					If typeIndex > 0 Then
						Changed2 = PipeMaterialList(materialIndex).PipeSize(sizeIndex).PipeType(typeIndex).RemoveFrictionDataSet(frictionData)
						If Not Changed2 Then
							' The builder still holds the confirmation text, so this error message
							' repeats the data set details before the error line.
							b.Append("An unknown error occurred deleting the Friction Data Set: ").Append(frictionData)
							mstring = b.ToString
							ShowMessage(mstring, 0, MsgBoxStyle.Exclamation, Me)
							
							Exit Sub
						End If
						
					ElseIf sizeIndex > 0 Then
						Changed2 = PipeMaterialList(materialIndex).PipeSize(sizeIndex).RemoveFrictionDataSet(frictionData)
						If Not Changed2 Then
							b.Append("An unknown error occurred deleting the Friction Data Set: ").Append(frictionData)
							mstring = b.ToString
							ShowMessage(mstring, 0, MsgBoxStyle.Exclamation, Me)
							Exit Sub
						End If
						
					ElseIf materialIndex > 0 Then
						Changed2 = PipeMaterialList(materialIndex).RemoveFrictionDataSet(frictionData)
						If Not Changed2 Then
							b.Append("An unknown error occurred deleting the Friction Data Set: ").Append(frictionData)
							mstring = b.ToString
							ShowMessage(mstring, 0, MsgBoxStyle.Exclamation, Me)
							Exit Sub
						End If
					End If
					
					LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
					
					'Database has changed
					DBChanged = True
				End If
			End With 'LVW_FrictionDataSets
		End If
	End Sub
End Class
