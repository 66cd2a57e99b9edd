' Event handlers for a pipe editing form that keep the material, size, type, geometry, friction,
' non-cylindrical dimension, insulation and copy-from controls consistent with each other. Picking
' a material rebuilds the geometry and size lists and selects the first size, which loads the
' types, so a single material change runs through the size and type handlers in turn. The handlers
' share form state: LoadFlag and SuppressGeometryChangedEvent mute reactions while lists are
' rebuilt, HighlightOn requests a highlight refresh, and each unit combo's Tag holds its
' previously selected unit. Option Compare Text makes every literal comparison here
' case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form
	
#Region "Windows Form Designer generated code "
#End Region 
	
	''' <summary>
	''' Switches between manual entry ("(User Specified)") and database-driven size and type lists,
	''' then checks that the stored material, size and type could be found.
	''' </summary>
	Private Sub CMB_Material_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Material.SelectedIndexChanged
		
		Dim sGeometry As String = ""
		Dim PipeMaterial As Integer
		Dim I As Integer
		Dim Success As Boolean
		Dim InnerDiameterUnitText As String
		
		' In EXE_Mode a failing statement is skipped and the handler keeps going; otherwise the
		' error propagates to the caller.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		If CMB_Material.SelectedItem Is Nothing Then
			Exit Sub
		End If
		
		' The manual path empties the size and type lists, forces the friction source to
		' unspecified and makes the diameter, shape and friction boxes editable.
		If CMB_Material.text = "(User Specified)" Then
			
			'Remove all sizes
			CMB_Size.BindStart()
			CMB_Size.BindEnd()
			
			'Remove all types
			CMB_Type.BindStart()
			CMB_Type.BindEnd()
			
			CMB_Size.Enabled = False
			CMB_Type.Enabled = False
			LBL_Size.Enabled = False
			LBL_Type.Enabled = False
			
			OPT_FrictionDatabase_Unspecified.Checked = True
			OPT_FrictionDatabase_Database.Enabled = False
			CMB_FrictionDatabase.Enabled = False
			
			EnableTextBox(TXT_Friction, True, False, False)
			CMB_FrictionUnits.Enabled = True
			
			TXT_WallThickness.Text = ""
			TXT_ModulusElasticity.Text = ""
			TXT_PoissonRatio.Text = ""
			
			EnableTextBox(TXT_InnerDiameter, True, False, False)
			EnableTextBox(TXT_NonCylinder1, True, False, False)
			EnableTextBox(TXT_NonCylinder2, True, False, False)
			
			' Wall thickness, modulus and Poisson ratio can only be edited when the wavespeed is
			' calculated, since only that mode uses them.
			If OPT_Wavespeed_Calculated.Checked Then
				EnableTextBox(TXT_WallThickness, True, False, False)
				EnableTextBox(TXT_ModulusElasticity, True, False, False)
				EnableTextBox(TXT_PoissonRatio, True, False, False)
			Else
				EnableTextBox(TXT_WallThickness, False, False, False)
				EnableTextBox(TXT_ModulusElasticity, False, False, False)
				EnableTextBox(TXT_PoissonRatio, False, False, False)
			End If
			
			LoadPipeGeometries(CMB_Geometry)
			
			TXT_InnerDiameter.Text = ""
			
			' The current unit text is saved before the units list is reloaded and then
			' reselected, so the user's unit survives the reload; if it is no longer in the list,
			' the returned flag is not acted on.
			InnerDiameterUnitText = CMB_InnerDiameterUnits.Text
			Load_Diameter_Units(CMB_InnerDiameterUnits)
			Success = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, InnerDiameterUnitText, False, False, False)
			
			TXT_Friction.Text = ""
			
			' The same save, reload and reselect sequence is applied to the friction units,
			' reusing the same holder variable.
			InnerDiameterUnitText = CMB_FrictionUnits.Text
			Load_Diameter_Units(CMB_FrictionUnits)
			Success = Change_ComboBox_ListIndex(CMB_FrictionUnits, InnerDiameterUnitText, False, False, False)
			
			Load_Roughness_Text(CMB_FrictionType)
			
			If HighlightOn Then
				ToggleHighlightTwice()
			End If
			
			' Returning here keeps the database-specific steps below from running for a manual
			' pipe.
			Exit Sub
			
		Else
			OPT_FrictionDatabase_Database.Enabled = True
			CMB_FrictionDatabase.Enabled = True
		End If
		
		'Get current data (before material is changed)
		PipeMaterial = CMB_Material.AFTListSelectedValue
		
		' A positive material value narrows the geometry list to the single geometry recorded for
		' that material in PipeMaterialList.
		If PipeMaterial > 0 Then
			
			With CMB_Geometry
				
				'Preserve the current selected Geometry
				sGeometry = CMB_Geometry.AFTListSelectedNameText
				
				SuppressGeometryChangedEvent = True
				
				'Update the list of available geometries
				.BindStart()
				.AFTListAdd(GeometryText(PipeMaterialList(PipeMaterial).Geometry), PipeMaterialList(PipeMaterial).Geometry)
				.BindEnd()
				
				'Update the selected Geometry
				CMB_Geometry.AFTListSetSelectedItem(PipeMaterialList(PipeMaterial).Geometry, True)
				
				SuppressGeometryChangedEvent = False
				
			End With
			
		End If
		
		' Size becomes selectable but type stays disabled until a size is picked, because the size
		' handler is what enables the type list.
		LBL_Size.Enabled = True
		CMB_Size.Enabled = True
		LBL_Type.Enabled = False
		CMB_Type.Enabled = False
		
		' The diameter is cleared and its units list emptied, since a database size supplies its
		' own diameter.
		TXT_InnerDiameter.Text = ""
		CMB_InnerDiameterUnits.BindStart()
		CMB_InnerDiameterUnits.BindEnd()
		
		Load_User_PipeSizes()
		
		I = 0
		
		If CMB_Size.AFTList.Count > 0 Then
			' Selecting the first size lets the size handler load the matching types before the
			' type list is checked below.
			CMB_Size.SelectedItem = CMB_Size.AFTList.Item(0)
		Else
			I = -1
		End If
		
		If CMB_Type.AFTList.Count > 0 Then
			' The type handler is called directly so the chosen type's data is applied even if
			' setting the size did not change the type selection.
			CMB_Type_SelectedIndexChanged(CMB_Type, New System.EventArgs())
		Else
			I = -1
		End If
		
		If I <> -1 Then
			' The geometry handler runs only when the geometry actually changed from the one
			' preserved above, which avoids redundant recalculation.
			If CMB_Geometry.AFTListSelectedNameText <> sGeometry Then
				CMB_Geometry_SelectedIndexChanged(Nothing, Nothing)
			End If
		End If
		
		If HighlightOn Then
			ToggleHighlightTwice()
		End If
		
		'Check if the material, size, and type were not found
		If I = -1 And Not (FormPipeObj.Material = "None" Or FormPipeObj.Size = "None" Or FormPipeObj.MaterialType = "None") Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			
			Dim ErrorMessage As New StringBuilder
			ErrorMessage.AppendLine("Could not find pipe material in user database:")
			' The message's second line is indented four spaces, e.g. "    A, B, C" for material
			' A, size B and type C.
			ErrorMessage.Append(" "c, 4).Append(FormPipeObj.Material).Append(", ").Append(FormPipeObj.Size).Append(", ").AppendLine(FormPipeObj.MaterialType)
			ShowMessage(ErrorMessage, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.None, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
			' Falling back to "(User Specified)" changes the selection, which re-enters this
			' handler and takes the manual path above.
			CMB_Material.SelectedIndex = Find_ComboBox_ListIndex(CMB_Material, "(User Specified)", False, False)
			
		End If
		
	End Sub
	
	''' <summary>
	''' Converts the first non-cylindrical dimension from the previous unit (kept in Tag) to the new
	''' one, using feet as the common base, e.g. 12 with factors 1/12 and 1 becomes 1.
	''' </summary>
	Private Sub CMB_NonCylinder1Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NonCylinder1Units.SelectedIndexChanged
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim NewUnit As String
		Dim NewVal As Single
		Dim OldUnit As String
		Dim OldVal As Single
		
		With CMB_NonCylinder1Units
			
			If Not String.IsNullOrEmpty(TXT_NonCylinder1.Text) Then
				
				' Conversion happens only while IsMSTSelected is true; otherwise the number is
				' left as typed, but the Tag is still updated below.
				If IsMSTSelected() Then
					
					NewUnit = .Text
					OldUnit = CStr(.Tag)
					OldVal = CSingle(TXT_NonCylinder1.Text, False, False)
					
					' If either unit is blank, such as on the first selection when the Tag is
					' still empty, the value is cleared rather than converted with an unknown
					' factor.
					If Not String.IsNullOrEmpty(OldUnit) And Not String.IsNullOrEmpty(NewUnit) Then
						
						NewVal = OldVal * Convert_To_Feet(OldUnit) * Convert_From_Feet(NewUnit)
						TXT_NonCylinder1.Text = ToSTR(NewVal)
						
					Else
						
						TXT_NonCylinder1.Text = ""
						
					End If
					
				End If
				
			End If
			
			' Storing the current unit on every change is what lets the next change know which
			' unit to convert from.
			.Tag = .Text
			
		End With
		
		UpdateHydraulicDiameter()
		
	End Sub
	
	''' <summary>
	''' Same conversion as the first dimension's handler, applied to the second dimension and its
	''' own Tag.
	''' </summary>
	Private Sub CMB_NonCylinder2Units_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NonCylinder2Units.SelectedIndexChanged
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim NewUnit As String
		Dim NewVal As Single
		Dim OldUnit As String
		Dim OldVal As Single
		
		With CMB_NonCylinder2Units
			
			If Not String.IsNullOrEmpty(TXT_NonCylinder2.Text) Then
				
				If IsMSTSelected() Then
					
					NewUnit = .Text
					OldUnit = CStr(.Tag)
					OldVal = CSingle(TXT_NonCylinder2.Text, False, False)
					
					If Not String.IsNullOrEmpty(OldUnit) And Not String.IsNullOrEmpty(NewUnit) Then
						
						NewVal = OldVal * Convert_To_Feet(OldUnit) * Convert_From_Feet(NewUnit)
						TXT_NonCylinder2.Text = ToSTR(NewVal)
						
					Else
						
						TXT_NonCylinder2.Text = ""
						
					End If
					
				End If
				
			End If
			
			.Tag = .Text
			
		End With
		
		UpdateHydraulicDiameter()
		
	End Sub
	
	''' <summary>
	''' The selected value decides how many of grid rows 4 to 6 are shown and checked, and whether
	''' each is internal (RowData -1) or external (0).
	''' </summary>
	Private Sub CMB_NumInsulations_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NumInsulations.SelectedIndexChanged
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		'Exit if item is nothing
		If CMB_NumInsulations.SelectedItem Is Nothing Then
			Exit Sub
		End If
		
		Dim I As Integer
		
		With CMB_NumInsulations
			
			Select Case .AFTListSelectedValue
				Case 0, 1, 2, 3
					
					For I = 4 To 6
						
						GRD_HeatTransfer.RowData(I) = 0
						If CInt((I - 1) - 3) >= .AFTListSelectedValue Then
							GRD_HeatTransfer.RowHidden(I) = True
							GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexUnchecked
						Else
							GRD_HeatTransfer.RowHidden(I) = False
							GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
						End If
						
					Next I
					
					LBL_InternalInsulation.Visible = False
					
				' Values 4 to 6 are all internal, showing value-3 rows: 4 shows row 4, 5 shows
				' rows 4 and 5, and 6 shows rows 4 to 6.
				Case 4, 5, 6
					
					For I = 4 To 6
						
						If .AFTListSelectedValue = 4 Then
							If CInt(I - 1) = 3 Then
								GRD_HeatTransfer.RowData(I) = -1
							Else
								GRD_HeatTransfer.RowData(I) = 0
							End If
						ElseIf .AFTListSelectedValue = 5 Then 
							If CInt(I - 1) < 5 Then
								GRD_HeatTransfer.RowData(I) = -1
							Else
								GRD_HeatTransfer.RowData(I) = 0
							End If
						Else
							GRD_HeatTransfer.RowData(I) = -1
						End If
						
						If I - 1 - 3 >= .AFTListSelectedValue - 3 Then
							GRD_HeatTransfer.RowHidden(I) = True
							GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexUnchecked
						Else
							GRD_HeatTransfer.RowHidden(I) = False
							GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
						End If
						
					Next I
					
					LBL_InternalInsulation.Visible = True
					
				' Value 7 shows row 4 as internal and row 5 as external, and hides row 6.
				Case 7
					
					For I = 4 To 6
						
						If CInt(I - 1) = 5 Then
							GRD_HeatTransfer.RowData(I) = 0
							GRD_HeatTransfer.RowHidden(I) = True
							GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexUnchecked
						Else
							If CInt(I - 1) = 3 Then
								GRD_HeatTransfer.RowData(I) = -1
							Else
								GRD_HeatTransfer.RowData(I) = 0
							End If
							GRD_HeatTransfer.RowHidden(I) = False
							GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
						End If
						
					Next I
					
					LBL_InternalInsulation.Visible = True
					
				' Value 8 shows all three rows, with rows 4 and 5 internal and row 6 external.
				Case 8
					
					For I = 4 To 6
						
						If CInt(I - 1) <= 4 Then
							GRD_HeatTransfer.RowData(I) = -1
						Else
							GRD_HeatTransfer.RowData(I) = 0
						End If
						GRD_HeatTransfer.RowHidden(I) = False
						GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
						
					Next I
					
					LBL_InternalInsulation.Visible = True
					
				' Value 9 shows all three rows, with row 4 internal and rows 5 and 6 external; a
				' value outside 0 to 9 leaves the rows as they were.
				Case 9
					
					For I = 4 To 6
						
						If CInt(I - 1) = 3 Then
							GRD_HeatTransfer.RowData(I) = -1
						Else
							GRD_HeatTransfer.RowData(I) = 0
						End If
						GRD_HeatTransfer.RowHidden(I) = False
						GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked
						
					Next I
					
					LBL_InternalInsulation.Visible = True
					
			End Select
			
		End With
		
		With GRD_HeatTransfer
			
			' Row labels are rebuilt from RowData, so row 4 with -1 reads "Insulation #1
			' (internal)".
			For I = 4 To 6
				
				If GRD_HeatTransfer.RowData(I) = -1 Then
					.TextMatrix(I, 0) = "Insulation #" & ToSTR(I - 3) & " (internal)"
				Else
					.TextMatrix(I, 0) = "Insulation #" & ToSTR(I - 3) & " (external)"
				End If
				
			Next I
			
		End With
		
		'Reposition the LBL_InternalInsulation label
		LBL_InternalInsulation.Top = GRD_HeatTransfer.Top + GRD_HeatTransfer.Height + 6
		
		' The grid is resized and recoloured after its visible rows change.
		SizeGrid()
		SetGridBackColors()
		
	End Sub
	
	Private Sub CMB_PipeThickness_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_PipeThickness.SelectedIndexChanged
		' The sample line's height follows the thickness picked in the combo.
		Lin_Sample.Height = CInteger(CMB_PipeThickness.Text, False)
	End Sub
	
	''' <summary>
	''' Shows, hides and relabels the friction value and units according to the friction method.
	''' </summary>
	Private Sub CMB_FrictionType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FrictionType.SelectedIndexChanged
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		'Exit if changing list or no item currently exists at index
		If LoadFlag Then Exit Sub
		
		Dim FrictionType As Integer
		
		' With no method selected the form behaves as if Constant were chosen.
		If CMB_FrictionType.SelectedItem Is Nothing Then
			FrictionType = FrictionMethods.Constant
		Else
			FrictionType = CMB_FrictionType.AFTListSelectedValue
		End If
		
		' The units list is rebound on every call but refilled only for Constant (diameter units)
		' and ResistanceCoefficient (resistance units).
		CMB_FrictionUnits.BindStart()
		
		Select Case FrictionType
				
			Case FrictionMethods.Constant
				
				TXT_Friction.Visible = True
				CMB_FrictionUnits.Visible = True
				' A stored "0" is cleared so the user enters a real value instead of keeping a
				' placeholder.
				If TXT_Friction.Text = "0" Then
					TXT_Friction.Text = ""
				End If
				
				Load_Diameter_Units(CMB_FrictionUnits)
				
			Case FrictionMethods.ResistanceCoefficient
				
				TXT_Friction.Visible = True
				CMB_FrictionUnits.Visible = True
				If TXT_Friction.Text = "0" Then
					TXT_Friction.Text = ""
				End If
				
				Load_Resistance_Units(CMB_FrictionUnits)
				
			' These methods take a single number with no units, so only the value box stays
			' visible.
			Case FrictionMethods.DarcyWeisbach, FrictionMethods.GiacomelloPoggi, FrictionMethods.ExactConstant
				
				TXT_Friction.Visible = True
				If TXT_Friction.Text = "0" Then
					TXT_Friction.Text = ""
				End If
				
				CMB_FrictionUnits.Visible = False
				
			' These methods take no single friction value, so the box is emptied and hidden.
			Case FrictionMethods.None, FrictionMethods.Evett1Term, FrictionMethods.Evett2Term, FrictionMethods.Brunone, FrictionMethods.Vardy, FrictionMethods.VardyFit
				
				TXT_Friction.Text = ""
				TXT_Friction.Visible = False
				CMB_FrictionUnits.Visible = False
				
		End Select
		
		CMB_FrictionUnits.BindEnd()
		
		If HighlightOn Then
			ToggleHighlightTwice()
		End If
		
		If FrictionType <> FrictionMethods.None Then
			
			'  If the friction text box is visible and enabled then set focus to it
			With TXT_Friction
				' Focus moves only to a box that can accept it; hidden methods fail the Visible
				' test here.
				If .Enabled And .Visible Then
					.Focus()
				End If
			End With
			
		End If
		
	End Sub
	
	Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
		' Typing is swallowed so the copy source can only be chosen from the list.
		e.Handled = True
	End Sub
	
	''' <summary>
	''' Copies data into the current pipe from either the parent pipe or another pipe chosen in the
	''' list.
	''' </summary>
	Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		'Exit if changing list or no item currently exists at index
		If LoadFlag Then Exit Sub
		
		Dim ItemIndex As Integer
		Dim PipeNumber As Integer
		Dim TagText As String
		
		TagText = CMB_SameAs.Text
		
		' An empty text means nothing is selected, as after the Leave handler resets the
		' selection, so nothing is copied.
		If String.IsNullOrEmpty(TagText) Then
			Exit Sub
		End If
		
		'Check if the first item is selected
		If CMB_SameAs.SelectedItem.name = "Parent Pipe Data" Then
			
			' The parent entry carries its index as the list value, which is passed straight to
			' CopyParentData.
			ItemIndex = CMB_SameAs.AFTListSelectedValue
			CopyParentData(ItemIndex)
			
		Else
			
			' Any other entry's text is read as a pipe number and mapped to a pipe index, and
			' copying a pipe onto itself is skipped.
			PipeNumber = CInteger(TagText, False)
			ItemIndex = PipeIndexFromTag(PipeNumber)
			
			'Check if the listindex or the tag is the same as the current Pipe ID
			If ItemIndex = CurrentPipeIndex Then Exit Sub
			
			CopyOtherPipe(ItemIndex, PipeNumber)
			
		End If
		
		If HighlightOn Then
			ToggleHighlightTwice()
		End If
		
	End Sub
	
	Private Sub CMB_SameAs_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.Leave
		
		' Clearing the selection on leave makes the combo act as a one-shot action list, so
		' choosing the same source again fires again.
		CMB_SameAs.SelectedIndex = -1
		
	End Sub
	
	''' <summary>
	''' Reloads the type list for the new size and tries to keep the previously chosen type.
	''' </summary>
	Private Sub CMB_Size_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Size.SelectedIndexChanged
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim SelectedIndex As Integer
		Dim MaterialType_Renamed As String
		Dim STD_Renamed As String
		Dim XS As String
		Dim XXS As String
		Dim STDFound As Boolean
		Dim XSFound As Boolean
		Dim XXSFound As Boolean
		
		STD_Renamed = "STD"
		XS = "XS"
		XXS = "XXS"
		
		' Type becomes selectable once a size exists, which complements the material handler
		' disabling it.
		CMB_Type.Enabled = True
		LBL_Type.Enabled = True
		
		MaterialType_Renamed = CMB_Type.Text
		
		STDFound = False
		XSFound = False
		XXSFound = False
		
		' For ANSI steel the STD, XS or XXS prefix of the old type is remembered, because the
		' exact type text may not exist for the new size.
		If CMB_Material.Text = "Steel - ANSI" Then
			
			'If the type was STD, XS, or XXS, it might not be a type for another size
			If Not String.IsNullOrEmpty(MaterialType_Renamed) Then
				' "XXS" cannot match the "XS" test since its first two letters are "XX", so the
				' three prefixes never overlap.
				If VB.Left(MaterialType_Renamed, STD_Renamed.Length) = STD_Renamed Then
					STDFound = True
				ElseIf VB.Left(MaterialType_Renamed, XS.Length) = XS Then 
					XSFound = True
				ElseIf VB.Left(MaterialType_Renamed, XXS.Length) = XXS Then 
					XXSFound = True
				End If
			End If
			
		End If
		
		Load_User_PipeTypes()
		
		With CMB_Type
			
			If STDFound Then
				' A remembered prefix is looked up in the new list; otherwise the old type text is
				' searched as given.
				SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, STD_Renamed, True, False)
			ElseIf XSFound Then 
				SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, XS, True, False)
			ElseIf XXSFound Then 
				SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, XXS, True, False)
			Else
				SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, MaterialType_Renamed, False, False)
			End If
			
			If SelectedIndex >= 0 Then
				.SelectedItem = .AFTList.Item(SelectedIndex)
			' If nothing matched and nothing is selected for ANSI steel, STD is tried as a
			' default.
			ElseIf .SelectedItem Is Nothing And CMB_Material.Text = "Steel - ANSI" Then 
				SelectedIndex = Find_ComboBox_ListIndex(CMB_Type, STD_Renamed, True, False)
				If SelectedIndex >= 0 Then
					.SelectedItem = .AFTList.Item(SelectedIndex)
				End If
			End If
			
			' The last fallback is the first type, so a non-empty list never ends with no
			' selection.
			If .SelectedItem Is Nothing And .AFTList.Count > 0 Then
				.SelectedItem = .AFTList.Item(0)
			End If
			
		End With
		
	End Sub
	
	''' <summary>
	''' Revalidates the temperature entry paired with the current heat transfer model when the
	''' ambient units change: heat flux for the user-specified model, ambient temperature for other
	''' models, and nothing for None or LiquidConvection.
	''' </summary>
	Private Sub CMB_TAmbUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_TAmbUnits.SelectedIndexChanged
		
		Dim M_Changed As Boolean
		
		Select Case CMB_HeatTransferModel.AFTListSelectedValue
			Case HeatTransferModels.None, HeatTransferModels.LiquidConvection
				'No units to change
			Case HeatTransferModels.UserSpecified
				CheckSpecWinTemperature(TXT_HeatFlux, CMB_HeatFluxUnits, M_Changed)
			Case Else
				CheckSpecWinTemperature(TXT_TAmb, CMB_TAmbUnits, M_Changed)
		End Select
		
	End Sub
End Class
