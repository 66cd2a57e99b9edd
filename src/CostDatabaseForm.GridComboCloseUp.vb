Partial Friend Class CostDatabaseForm
	Inherits System.Windows.Forms.Form
	
	'_____  Create a global variable to save the order in which scale tables were
	'       loaded into the CostManager.  These values will be used later to make
	'       corresponding entries in the grid combo strings.
	
	Private Sub GRD_AddLossCosts_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLossCosts.ComboCloseUp
		Dim NewSelection As String
		Dim NewUnitType As Integer
		Dim NewObjCostType As GlobalMod.optobjCostTypeEnum
		Dim NewCostPer As Optimization.costperEnum
		
		With GRD_AddLossCosts
			'   Exit if no change has been made, otherwise assign the new value to
			'   the Cost Database grid
			If .EditText = .get_TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
			NewSelection = .EditText
			.set_TextMatrix(eventArgs.Row, eventArgs.Col, .EditText)
			Select Case eventArgs.Row
				Case 2
					NewObjCostType = GetObjectiveCostTypeFromName(.get_TextMatrix(2, eventArgs.Col), True)
					NewCostPer = Optimization.GetCostPerFromText(.get_TextMatrix(8, eventArgs.Col))
					'   Determine the allowable choices restrictions on change in cost type
					Select Case NewObjCostType
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
							If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeAddLoss, NewCostPer, NewObjCostType, 0) Then
								.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperItem))
								.set_TextMatrix(9, eventArgs.Col, "NA")
								If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)")
							End If
							
							.set_TextMatrix(13, eventArgs.Col, "NA") 'Table Scale
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
							If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeAddLoss, NewCostPer, NewObjCostType, 0) Then
								.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperTime))
								.set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(35))
								If .get_TextMatrix(13, eventArgs.Col) = "NA" Then .set_TextMatrix(13, eventArgs.Col, "(None)")
							End If
					End Select
				Case 6
					NewObjCostType = GetObjectiveCostTypeFromName(.get_TextMatrix(2, eventArgs.Col), True)
					NewCostPer = Optimization.GetCostPerFromText(.get_TextMatrix(8, eventArgs.Col))
					Select Case NewObjCostType
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
							Select Case GetTableUsageFromText(.get_TextMatrix(6, eventArgs.Col))
								Case Optimization.tableUsageEnum.tableUsageNone
									.set_TextMatrix(11, eventArgs.Col, "NA")
									If .get_TextMatrix(7, eventArgs.Col) = "NA" Then .set_TextMatrix(7, eventArgs.Col, "") 'Factor
									.set_TextMatrix(12, eventArgs.Col, "NA")
									
									'typical   case entry
									If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, 0) Then
										.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperItem))
										.set_TextMatrix(9, eventArgs.Col, "NA")
									End If
								Case Optimization.tableUsageEnum.tableUsageMultiplier
									.set_TextMatrix(11, eventArgs.Col, "NA")
									If .get_TextMatrix(7, eventArgs.Col) = "NA" Then .set_TextMatrix(7, eventArgs.Col, "") 'Factor
									'   Set the cost per choice
									.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperItem))
									.set_TextMatrix(9, eventArgs.Col, "NA")
									If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)")
								Case Optimization.tableUsageEnum.tableUsageCost
									If .get_TextMatrix(11, eventArgs.Col) = "NA" Then .set_TextMatrix(11, eventArgs.Col, "1") 'Component
									If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)") 'Associated Jct
									.set_TextMatrix(7, eventArgs.Col, "NA") 'Factor
									.set_TextMatrix(8, eventArgs.Col, "NA") 'Cost per
									.set_TextMatrix(9, eventArgs.Col, "NA") 'Cost Units
							End Select
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
							Select Case GetTableUsageFromText(.get_TextMatrix(6, eventArgs.Col))
								Case Optimization.tableUsageEnum.tableUsageNone
									.set_TextMatrix(11, eventArgs.Col, "NA") 'Component
									If .get_TextMatrix(7, eventArgs.Col) = "NA" Then .set_TextMatrix(7, eventArgs.Col, "") 'Factor
									.set_TextMatrix(12, eventArgs.Col, "NA") 'Associated Jct
									
									'typical   case entry
									If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, 0) Then
										.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperTime))
										.set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(35))
									End If
								Case Optimization.tableUsageEnum.tableUsageMultiplier
									.set_TextMatrix(11, eventArgs.Col, "NA") 'Component
									If .get_TextMatrix(7, eventArgs.Col) = "NA" Then .set_TextMatrix(7, eventArgs.Col, "") 'Factor
									'   Set the cost per choice
									.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperTime))
									'   Set or keep the Cost Units
									If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, 0) Then
										.set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(35))
									End If
									If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)")
								Case Optimization.tableUsageEnum.tableUsageCost
									If .get_TextMatrix(11, eventArgs.Col) = "NA" Then .set_TextMatrix(11, eventArgs.Col, "1") 'Component
									If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)") 'Associated Jct
									.set_TextMatrix(7, eventArgs.Col, "NA") 'Factor
									.set_TextMatrix(8, eventArgs.Col, "NA") 'Cost per
									.set_TextMatrix(9, eventArgs.Col, "NA") 'Cost Units
							End Select
					End Select
				Case 8
					'   Determine the unit type for the selection
					NewUnitType = UnitTypeForCost(.get_TextMatrix(eventArgs.Row, eventArgs.Col))
					If NewUnitType = -1 Then
						'   Probably a per Item choice
						.set_TextMatrix(9, eventArgs.Col, "NA")
					Else
						'   Set or change the unit to maintain the same family of units
						If Not IsUnitsInFamily(NewUnitType, .get_TextMatrix(9, eventArgs.Col)) Then
							.set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(NewUnitType))
						End If
					End If
			End Select
		End With
		CostDBSaved = False
		AddLossGridChanged = True
		
		SetGridCellColors(GRD_AddLossCosts, eventArgs.Col)
		
		Call SetAddLossComboBoxIndices()
		
	End Sub
	
	Private Sub GRD_JctCosts_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_JctCosts.ComboCloseUp
		Dim NewSelection As String
		Dim NewUnitType As Integer
		Dim JctType As Integer
		Dim CustJctInd As Integer
		Dim NewObjCostType As GlobalMod.optobjCostTypeEnum
		Dim NewCostPer As Optimization.costperEnum
		
		'  Get the jct type
		CustJctInd = GetCustomJctIndex()
		JctType = TempCustomJct(CustJctInd).JctType
		
		With GRD_JctCosts
			'   Exit if no change has been made, otherwise assign the new value to
			'   the Cost Database grid
			If .EditText = .get_TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
			NewSelection = .EditText
			.set_TextMatrix(eventArgs.Row, eventArgs.Col, .EditText)
			Select Case eventArgs.Row
				Case 2
					NewObjCostType = GetObjectiveCostTypeFromName(.get_TextMatrix(2, eventArgs.Col), True)
					NewCostPer = Optimization.GetCostPerFromText(.get_TextMatrix(8, eventArgs.Col))
					'   Determine the allowable choices restrictions on change in cost type
					Select Case NewObjCostType
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
							If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, JctType) Then
								.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperItem))
								.set_TextMatrix(9, eventArgs.Col, "NA")
								If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)")
							End If
							
							.set_TextMatrix(13, eventArgs.Col, "NA") 'Table Scale
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
							If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, JctType) Then
								.set_TextMatrix(12, eventArgs.Col, "NA") 'Associated Pipe
								.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperTime))
								.set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(35))
								If .get_TextMatrix(13, eventArgs.Col) = "NA" Then .set_TextMatrix(13, eventArgs.Col, "(None)")
							End If
					End Select
				Case 6
					NewObjCostType = GetObjectiveCostTypeFromName(.get_TextMatrix(2, eventArgs.Col), True)
					NewCostPer = Optimization.GetCostPerFromText(.get_TextMatrix(8, eventArgs.Col))
					Select Case NewObjCostType
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
							Select Case GetTableUsageFromText(.get_TextMatrix(6, eventArgs.Col))
								Case Optimization.tableUsageEnum.tableUsageNone
									.set_TextMatrix(11, eventArgs.Col, "NA") 'Component
									If .get_TextMatrix(7, eventArgs.Col) = "NA" Then .set_TextMatrix(7, eventArgs.Col, "") 'Factor
									.set_TextMatrix(12, eventArgs.Col, "NA") 'Associated Jct
									
									'   typical case entry
									If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, JctType) Then
										.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperItem))
										.set_TextMatrix(9, eventArgs.Col, "NA")
									End If
								Case Optimization.tableUsageEnum.tableUsageMultiplier
									.set_TextMatrix(11, eventArgs.Col, "NA") 'Component
									If .get_TextMatrix(7, eventArgs.Col) = "NA" Then .set_TextMatrix(7, eventArgs.Col, "") 'Factor
									'   Set the cost per choice
									.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperItem))
									.set_TextMatrix(9, eventArgs.Col, "NA") 'Cost Units
									If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)") 'Associated Jct
								Case Optimization.tableUsageEnum.tableUsageCost
									If .get_TextMatrix(11, eventArgs.Col) = "NA" Then .set_TextMatrix(11, eventArgs.Col, "1") 'Component
									If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)") 'Associated Jct
									.set_TextMatrix(7, eventArgs.Col, "NA") 'Factor
									.set_TextMatrix(8, eventArgs.Col, "NA") 'Cost per
									.set_TextMatrix(9, eventArgs.Col, "NA") 'Cost Units
							End Select
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
							Select Case GetTableUsageFromText(.get_TextMatrix(6, eventArgs.Col))
								Case Optimization.tableUsageEnum.tableUsageNone
									.set_TextMatrix(11, eventArgs.Col, "NA") 'Component
									If .get_TextMatrix(7, eventArgs.Col) = "NA" Then .set_TextMatrix(7, eventArgs.Col, "") 'Factor
									.set_TextMatrix(12, eventArgs.Col, "NA") 'Associated Jct
									
									'typical   case entry
									If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, JctType) Then
										.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperTime))
										.set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(35))
									End If
								Case Optimization.tableUsageEnum.tableUsageMultiplier
									.set_TextMatrix(11, eventArgs.Col, "NA") 'Component
									If .get_TextMatrix(7, eventArgs.Col) = "NA" Then .set_TextMatrix(7, eventArgs.Col, "") 'Factor
									.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperTime))
									'   Set or keep the Cost Units
									If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, JctType) Then
										.set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(35))
									End If
									If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)")
								Case Optimization.tableUsageEnum.tableUsageCost
									If .get_TextMatrix(11, eventArgs.Col) = "NA" Then .set_TextMatrix(11, eventArgs.Col, "1") 'Component
									If .get_TextMatrix(12, eventArgs.Col) = "NA" Then .set_TextMatrix(12, eventArgs.Col, "(None)") 'Associated Jct
									.set_TextMatrix(7, eventArgs.Col, "NA") 'Factor
									If JctType = 17 Or JctType = 9 Then
										.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperTimeperItem))
										If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypeJct, NewCostPer, NewObjCostType, JctType) Then .set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(35))
									Else
										.set_TextMatrix(8, eventArgs.Col, "NA") 'Cost per
										.set_TextMatrix(9, eventArgs.Col, "NA") 'Cost Units
									End If
							End Select
					End Select
				Case 8
					'   Determine the unit type for the selection
					NewUnitType = UnitTypeForCost(.get_TextMatrix(eventArgs.Row, eventArgs.Col))
					If NewUnitType = -1 Then
						'   Probably a per Item choice
						.set_TextMatrix(9, eventArgs.Col, "NA")
					Else
						'   Set or change the unit to maintain the same family of units
						If Not IsUnitsInFamily(NewUnitType, .get_TextMatrix(9, eventArgs.Col)) Then
							.set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(NewUnitType))
						End If
					End If
			End Select
		End With
		CostDBSaved = False
		JctGridChanged = True
		
		SetGridCellColors(GRD_JctCosts, eventArgs.Col)
		
		Call SetJunctionComboBoxIndices()
		
	End Sub
	
	Private Sub SetJunctionComboBoxIndices()
		Dim Row As Long
		Dim Col As Long
		
		With GRD_JctCosts
			For Col = 1 To .Cols - 1
				For Row = 1 To .Rows - 1
					If IsJunctionCellCombo(Row, Col) Then
						'  Mark the cell as a combo cell
						.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CInt(Row), CInt(Col)) = 1
					Else
						.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, CInt(Row), CInt(Col)) = 0
					End If
				Next Row
			Next Col
		End With
		
	End Sub
	
	Private Sub GRD_MaterialCosts_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MaterialCosts.ComboCloseUp
		Dim NewSelection As String
		Dim NewUnitType As Integer
		Dim NewObjCostType As GlobalMod.optobjCostTypeEnum
		Dim NewCostPer As Optimization.costperEnum
		
		With GRD_MaterialCosts
			'   Exit if no change has been made, otherwise assign the new value to
			'   the Cost Database grid
			If .EditText = .get_TextMatrix(eventArgs.Row, eventArgs.Col) Then Exit Sub
			NewSelection = .EditText
			.set_TextMatrix(eventArgs.Row, eventArgs.Col, .EditText)
			Select Case eventArgs.Row
				Case 2 'Objective cost type
					'   Get the objective cost type and cost per
					NewObjCostType = GetObjectiveCostTypeFromName(.get_TextMatrix(2, eventArgs.Col), True)
					NewCostPer = Optimization.GetCostPerFromText(.get_TextMatrix(8, eventArgs.Col))
					
					'   Determine the allowable choices restrictions on change in cost type
					Select Case NewObjCostType
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
							If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypePipe, NewCostPer, NewObjCostType, 0) Then
								'   For the Material or Installation cost type
								'   Always reset the Cost per and Cost Units when any Cost Type change is selected
								.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperLength))
								If Not UNITS.IsUnitsInFamily(0, (.get_TextMatrix(9, eventArgs.Col))) Then .set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(0)) 'Cost Units
								.set_TextMatrix(10, eventArgs.Col, "NA") 'Minimum $
								.set_TextMatrix(12, eventArgs.Col, "NA") 'Associated Jct
							End If
							.set_TextMatrix(13, eventArgs.Col, "NA") 'Table Scale
						Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
							If Not Optimization.IsValidObjCost(COMPDATA.objtypesEnum.objtypePipe, NewCostPer, NewObjCostType, 0) Then
								.set_TextMatrix(8, eventArgs.Col, Optimization.GetCostPerText(Optimization.costperEnum.costperTimeperLength))
								'   If any change was made then reset Cost per choice and units
								If Not UNITS.IsUnitsInFamily(35, (.get_TextMatrix(9, eventArgs.Col))) Then .set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(35)) 'Cost Units
								If Not UNITS.IsUnitsInFamily(0, (.get_TextMatrix(10, eventArgs.Col))) Then .set_TextMatrix(10, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(0)) 'Cost Units
								If .get_TextMatrix(13, eventArgs.Col) = "NA" Then .set_TextMatrix(13, eventArgs.Col, "(None)") 'Table Scale
							End If
					End Select
				Case 8
					NewUnitType = UnitTypeForCost(.get_TextMatrix(8, eventArgs.Col)) 'UNITTYPEENUM
					If NewUnitType = -1 Then
						'   Probably a per Item choice
						.set_TextMatrix(9, eventArgs.Col, "NA") 'Cost Units
					Else
						'   Set or change the unit to maintain the same family of units
						If Not IsUnitsInFamily(NewUnitType, (.get_TextMatrix(9, eventArgs.Col))) Then .set_TextMatrix(9, eventArgs.Col, COMPDATA.ParameterData.PreferredUnits(NewUnitType)) 'Cost Units
					End If
			End Select
		End With
		CostDBSaved = False
		MaterialGridChanged = True
		
		SetGridCellColors(GRD_MaterialCosts, eventArgs.Col)
		
		SetPipeMaterialComboBoxIndices()
		
	End Sub
	
	'__________________________________________________________________________________
	Private Sub LoadScaleTables()
		Dim x As Integer
		Dim Item As System.Windows.Forms.ListViewItem
		
		Try 
			
			'_____  fill the scale table list.
			With LVW_ScaleTables
				.Items.Clear()
				For x = 1 To CostDB.NumberOfScaleTables
					Item = New System.Windows.Forms.ListViewItem
					With Item
						.Text = CostDB.GetScaleTableName(x)
						.Name = CostDB.GetScaleTableName(x)
						.Tag = CostDB.GetScaleTableType(x)
						.SubItems.Add(CostDB.TableTypeText(CostDB.GetScaleTableType(x)))
						.SubItems.Add(CostDB.TableFormatText(CostDB.GetScaleTableFormat(x)))
					End With
					
					.Items.Add(Item)
				Next x
				.Columns(0).Width = 250
				.Columns(1).Width = 80
				.Columns(2).Width = 80
				.Sort()
			End With
			
		Catch exc As System.Exception
			
		End Try
		
	End Sub
	
	Private Sub ReadDBEnergyCosts_DEAD(ByRef FileNum As Integer)
		
	End Sub
End Class
