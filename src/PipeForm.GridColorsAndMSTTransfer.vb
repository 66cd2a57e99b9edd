' Colors the heat-transfer grid, maps interior-convection source text to and from indices, picks
' the insulation-count combo entry from the grid's check boxes, and copies form control values
' into a CPipe. Option Compare Text makes the string Select Case tests case-insensitive, so "user
' specified" matches "User Specified". SetVisibleHTGridRows relies on NumAppliedInsulations, which
' moves the grid's current Row and Col while it scans. TransferMSTandFrictionData always copies
' friction data but copies size and geometry only when asked; TransferInsulationData fills a
' single resistance entry.
Option Compare Text
Option Explicit On

#Region "Imports Statements"
Imports C1.Win.C1FlexGrid.Classic
#End Region

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"

#End Region

#Region "Grid Subs"
	''' <summary>
	''' Colors only for heat transfer model values 2, 5, 6 and 7; for any other model the grid keeps
	''' its existing colors.
	''' </summary>
	Private Sub SetGridBackColors()
		If Not ((CMB_HeatTransferModel.AFTListSelectedValue = 2) _
		   Or (CMB_HeatTransferModel.AFTListSelectedValue = 5) _
		   Or (CMB_HeatTransferModel.AFTListSelectedValue = 6) _
		   Or (CMB_HeatTransferModel.AFTListSelectedValue = 7)) Then Return

		Dim I, Col As Integer

		With GRD_HeatTransfer
			I = 1
			' Paints the whole of row 1 from column 0 through column 6 as one block, rather than
			' cell by cell.
			SetGridCellColor(GRD_HeatTransfer, Color.AntiqueWhite, I, 0, I, 6)

			Col = 4
			For I = 3 To 6
				' For each cell the order is: not editable gives gray, otherwise a checked box in
				' column 1 with highlighting on gives the highlight color, otherwise the window
				' color. A read-only cell therefore stays gray even in a checked row.
				If Not CellEditable(I, Col) Then
					SetGridCellColor(GRD_HeatTransfer, Color.LightGray, I, Col)
				ElseIf CBool(HighlightOn And _
				  (.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked)) Then
					SetGridCellColor(GRD_HeatTransfer, JUNCTION.GetHighlightColor, I, Col)
				Else
					SetGridCellColor(GRD_HeatTransfer, SystemColors.Window, I, Col)
				End If
			Next

			' Row 3 of column 3 is handled apart from rows 4 to 6 because it has no data-source
			' test.
			Col = 3
			I = 3
			If Not CellEditable(I, Col) Then
				SetGridCellColor(GRD_HeatTransfer, Color.LightGray, I, Col)
			ElseIf CBool(HighlightOn And _
			  (.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked)) Then
				SetGridCellColor(GRD_HeatTransfer, JUNCTION.GetHighlightColor, I, Col)
			Else
				SetGridCellColor(GRD_HeatTransfer, SystemColors.Window, I, Col)
			End If

			Col = 3
			For I = 4 To 6
				If Not CellEditable(I, Col) Then
					SetGridCellColor(GRD_HeatTransfer, Color.LightGray, I, Col)
				ElseIf KSourceIndex(GRD_HeatTransfer.TextMatrix(I, 2)) <> 0 Then
					SetGridCellColor(GRD_HeatTransfer, SystemColors.Window, I, Col)
				ElseIf CBool(HighlightOn And _
				  (.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked)) Then
					SetGridCellColor(GRD_HeatTransfer, JUNCTION.GetHighlightColor, I, Col)
				Else
					SetGridCellColor(GRD_HeatTransfer, SystemColors.Window, I, Col)
				End If
			Next

			' Row 7 of column 3 is painted only for model 7 and has no editability test.
			If (CMB_HeatTransferModel.AFTListSelectedValue = 7) Then
				Col = 3
				I = 7
				If CBool(HighlightOn And _
				  (.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked)) Then
					SetGridCellColor(GRD_HeatTransfer, JUNCTION.GetHighlightColor, I, Col)
				Else
					SetGridCellColor(GRD_HeatTransfer, SystemColors.Window, I, Col)
				End If
			End If

			' Column 5 rows 2 through 7 have no editability test, so only the highlight rule
			' applies.
			Col = 5
			For I = 2 To 7
				If CBool(HighlightOn And _
				  (.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked)) Then
					SetGridCellColor(GRD_HeatTransfer, JUNCTION.GetHighlightColor, I, Col)
				Else
					SetGridCellColor(GRD_HeatTransfer, SystemColors.Window, I, Col)
				End If
			Next

			Col = 6
			I = 2
			' Row 2 of column 6 is highlighted only when the column 2 text maps to index 0, e.g.
			' "User Specified"; "Correlation" (index 1) leaves it white even when checked.
			If CBool(HighlightOn And _
			  (.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked) And _
			  (IntConvSourceIndex(.TextMatrix(I, 2)) = 0)) Then
				SetGridCellColor(GRD_HeatTransfer, JUNCTION.GetHighlightColor, I, Col)
			Else
				SetGridCellColor(GRD_HeatTransfer, SystemColors.Window, I, Col)
			End If

			Col = 6
			I = 7
			' For model 7 this cell is always black, whatever the highlight or source state.
			If CMB_HeatTransferModel.AFTListSelectedValue = 7 Then
				SetGridCellColor(GRD_HeatTransfer, System.Drawing.Color.Black, I, Col)
			ElseIf CBool(HighlightOn And _
							 (.Cell(CellPropertySettings.flexcpChecked, I, 1) = CellCheckedSettings.flexChecked) And _
			  (IntConvSourceIndex(.TextMatrix(I, 2)) = 0)) Then
				SetGridCellColor(GRD_HeatTransfer, JUNCTION.GetHighlightColor, I, Col)
			Else
				SetGridCellColor(GRD_HeatTransfer, SystemColors.Window, I, Col)
			End If

		End With

	End Sub

	''' <summary>
	''' Index 1 gives "Correlation" and 0 gives "User Specified"; any other index leaves the result
	''' as Nothing.
	''' </summary>
	Private Function IntConvSourceText(ByRef Index As Integer) As String
		Select Case Index
			Case 1
				IntConvSourceText = "Correlation"
			Case 0
				IntConvSourceText = "User Specified"
		End Select
	End Function

	''' <summary>
	''' Inverse of IntConvSourceText. Text that matches neither entry falls through and returns 0,
	''' so callers treat unknown text the same as "User Specified".
	''' </summary>
	Private Function IntConvSourceIndex(ByRef testVal As String) As Integer
		Select Case testVal
			Case IntConvSourceText(1)
				IntConvSourceIndex = 1
			Case IntConvSourceText(0)
				IntConvSourceIndex = 0
		End Select
	End Function

	''' <summary>
	''' Combines the applied-insulation count with the RowData flags (-1 or 0) of rows 4 to 6 to
	''' choose a combo list value. Example: count 2 with RowData(4) = -1 and RowData(5) = 0 selects
	''' value 7.
	''' </summary>
	Private Sub SetVisibleHTGridRows()
		Select Case NumAppliedInsulations()
			Case 0
				' Assigning the index it already has does not raise SelectedIndexChanged, so the
				' handler is called directly to make sure its work still runs.
				If (CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(0)) Then
					CMB_NumInsulations_SelectedIndexChanged(CMB_NumInsulations, New System.EventArgs())
				Else
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(0)
				End If
			Case 1
				If (GRD_HeatTransfer.RowData(4) = -1) Then
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(4)
				Else
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(1)
				End If
			Case 2
				If ((GRD_HeatTransfer.RowData(4) = -1) And (GRD_HeatTransfer.RowData(5) = -1)) Then
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(5)
				ElseIf ((GRD_HeatTransfer.RowData(4) = -1) And (GRD_HeatTransfer.RowData(5) = 0)) Then
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(7)
				Else
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(2)
				End If
			Case 3
				If ((GRD_HeatTransfer.RowData(4) = -1) And (GRD_HeatTransfer.RowData(5) = -1) And (GRD_HeatTransfer.RowData(6) = -1)) Then
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(6)
				ElseIf ((GRD_HeatTransfer.RowData(4) = -1) And (GRD_HeatTransfer.RowData(5) = -1) And (GRD_HeatTransfer.RowData(6) = 0)) Then
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(8)
				ElseIf ((GRD_HeatTransfer.RowData(4) = -1) And (GRD_HeatTransfer.RowData(5) = 0) And (GRD_HeatTransfer.RowData(6) = 0)) Then
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(9)
				Else
					CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(3)
				End If
		End Select
	End Sub

	''' <summary>
	''' Starts at 3 and scans rows 6 down to 4 in column 1. Each unchecked row subtracts one, and
	''' the scan stops at the first checked row. Example: row 4 checked and rows 5 and 6 unchecked
	''' gives 3 - 1 - 1 = 1. A cell with no check state changes nothing. The grid's Col is left at 1
	''' and its Row at the last row visited.
	''' </summary>
	Private Function NumAppliedInsulations() As Integer
		NumAppliedInsulations = 3
		With GRD_HeatTransfer
			.Col = 1
			For I As Integer = 6 To 4 Step -1
				.Row = I
				If (.CellChecked = CellCheckedSettings.flexUnchecked) Then
					NumAppliedInsulations = NumAppliedInsulations - 1
				ElseIf (.CellChecked = CellCheckedSettings.flexChecked) Then
					Exit For
				End If
			Next
		End With
	End Function
#End Region

#Region "Other Form Procedures"
	Private Sub TransferMSTandFrictionData(ByRef LocalPipeObj As CPipe, Optional ByRef TransferMSTData As Boolean = False)
		' In EXE mode a failing conversion skips that one statement, so the property keeps its
		' earlier value and the remaining fields are still copied.
		If EXE_Mode Then On Error Resume Next

		With LocalPipeObj
			If TransferMSTData = True Then
				.ID = CommonNumbers.CSingle(TXT_InnerDiameter.Text)
				.IDUnits = CMB_InnerDiameterUnits.Text

				.WallThickness = CommonNumbers.CSingle(TXT_WallThickness.Text)
				.WallThicknessUnits = CMB_WallThicknessUnits.Text

				.ModulusElasticity = CommonNumbers.CSingle(TXT_ModulusElasticity.Text)
				.ModulusElasticityUnits = CMB_ModulusElasticityUnits.Text

				.PoissonRatio = CommonNumbers.CSingle(TXT_PoissonRatio.Text)

				.Geometry = getGeometryIndex()

				' An empty material or the "(User Specified)" entry is stored as "None".
				If Not String.IsNullOrEmpty(CMB_Material.Text) And CMB_Material.Text <> "(User Specified)" Then
					.Material = CMB_Material.Text.Trim

				Else
					.Material = "None"
				End If


				If Not String.IsNullOrEmpty(CMB_Size.Text) Then
					.Size = CMB_Size.Text.Trim
				Else
					.Size = "None"
				End If

				If Not String.IsNullOrEmpty(CMB_Type.Text) Then
					.MaterialType = CMB_Type.Text.Trim
				Else
					.MaterialType = "None"
				End If

				' Geometry 0 stores -1 and "None" for both dimensions; 1, 2 and 4 use both
				' dimensions; 3 uses only the first. A blank dimension box stores 0 with "None".
				' Any other index leaves both dimensions unchanged.
				Select Case getGeometryIndex()
					Case 0
						.NonCylinderDimension1 = -1.0
						.NonCylinderDimension2 = -1.0
						.NonCylinderDimension1Units = "None"
						.NonCylinderDimension2Units = "None"

					Case 1, 2, 4

						If Not String.IsNullOrEmpty(TXT_NonCylinder1.Text) Then
							.NonCylinderDimension1 = CommonNumbers.CSingle(TXT_NonCylinder1.Text)
							.NonCylinderDimension1Units = CMB_NonCylinder1Units.Text.Trim
						Else
							.NonCylinderDimension1 = 0.0
							.NonCylinderDimension1Units = "None"
						End If

						If Not String.IsNullOrEmpty(TXT_NonCylinder2.Text) Then
							.NonCylinderDimension2 = CommonNumbers.CSingle(TXT_NonCylinder2.Text)
							.NonCylinderDimension2Units = CMB_NonCylinder2Units.Text.Trim
						Else
							.NonCylinderDimension2 = 0.0
							.NonCylinderDimension2Units = "None"
						End If
					Case 3
						.NonCylinderDimension2 = 0.0
						.NonCylinderDimension2Units = "None"
						If Not String.IsNullOrEmpty(TXT_NonCylinder1.Text) Then
							.NonCylinderDimension1 = CommonNumbers.CSingle(TXT_NonCylinder1.Text)
							.NonCylinderDimension1Units = CMB_NonCylinder1Units.Text.Trim
						Else
							.NonCylinderDimension1 = 0.0
							.NonCylinderDimension1Units = "None"
						End If
				End Select
			End If

			.RoughnessUnits = "None"
			.RoughnessType = CMB_FrictionType.AFTListSelectedValue
			.Roughness = CommonNumbers.CSingle(TXT_Friction.Text)
			.RoughnessUnits = CMB_FrictionUnits.Text.Trim

			' Units are kept only for roughness types 0 and 10 with non-empty friction text; every
			' other case stores "None".
			Select Case .RoughnessType
				Case 0, 10
					If String.IsNullOrEmpty(TXT_Friction.Text) Then .RoughnessUnits = "None"
				Case Else
					.RoughnessUnits = "None"
			End Select

			' The database name is stored only when the database option is checked and
			' IsMSTSelected returns true.
			If OPT_FrictionDatabase_Database.Checked And IsMSTSelected() Then
				.RoughnessDB = CMB_FrictionDatabase.Text
			Else
				.RoughnessDB = "None"
			End If

		End With
	End Sub

	''' <summary>
	''' Writes to resistance entry 3. Insulation type index 0 marks it not applied; index 2 also
	''' sets the internal resistance flag.
	''' </summary>
	Private Sub TransferInsulationData(ByRef LocalPipeObj As CPipe)
		Dim InsulationNumberRow As Integer = 3 'The row in the grid containing the Insulation Information

		With LocalPipeObj
			If CMB_InsulationType.SelectedIndex = 0 Then
				.HTResistance(InsulationNumberRow).Applied = 0
				.HTResistance(InsulationNumberRow).InternalResistanceFlag = 0
			Else
				.HTResistance(InsulationNumberRow).Applied = True
				If CMB_InsulationType.SelectedIndex = 2 Then
					.HTResistance(InsulationNumberRow).InternalResistanceFlag = True
				Else
					.HTResistance(InsulationNumberRow).InternalResistanceFlag = 0
				End If

				' The source index is converted to a string and back to an integer before it is
				' stored.
				.HTResistance(InsulationNumberRow).ConductivitySourceType = CommonNumbers.CInteger(CommonStrings.ToSTR(KSourceIndex(CMB_InsulationDataSource.Text)))
				' Sources 1 and 2 set Conductivity to -1, while source 0 leaves the stored
				' conductivity as it is.
				Select Case KSourceIndex(CMB_InsulationDataSource.Text)
					Case 0
					Case 1, 2
						.HTResistance(InsulationNumberRow).Conductivity = -1.0
				End Select
				.HTResistance(InsulationNumberRow).ConductivitySourceName = CMB_InsulationDataName.Text

				.HTResistance(InsulationNumberRow).Thickness = CommonNumbers.CSingle(TXT_InsulationThickness.Text)
				' The thickness units are set on the pipe object itself, not on the resistance
				' entry.
				.ThicknessUnits = CMB_InsulationThicknessUnits.Text.Trim
			End If
		End With
	End Sub
#End Region

End Class
