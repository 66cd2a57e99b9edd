Option Compare Text
Option Strict Off
Option Explicit On

Partial Class HexForm
	Inherits System.Windows.Forms.Form
Implements JUNCTION.iCommonJunctionForm
Implements JUNCTION.iSpecWinCurveData
Implements JUNCTION.iSpecWinOptimization

    'used ONLY for the display of heat rate curve data - holds the raw data that is being fitted as it is in the process of being imported,
    '  but has not yet been assigned to a junction object field, because the user has not clicked OK
	
	Private Sub CMB_Type_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Type.SelectedIndexChanged
		Const PROCNAME As String = "CMB_Type_SelectedIndexChanged"
		'data saved for selection of pipe Material/Size/type
		Dim PipeMaterial As Integer
		Dim PipeSize As Integer
		Dim PipeType As Integer
        Dim myPipeType As CPipeType
		
		'normalization variables
        Dim ID As Single
		Dim IsUnits As Boolean
		
		'UPGRADE_WARNING: On Error Resume Next causes different behavior when an exception is thrown.
		'You must determine whether resuming execution at the next line of code is valid for this case.
		If EXE_Mode Then On Error Resume Next
		
        If CMB_Type.SelectedIndex < 0 Then Exit Sub
		
		If LoadFlag = False Then
			' Skipped while loading. Otherwise the window's current values are stored on the
			' junction before the new selection replaces the inner diameter.
			Call TransferMSTandFrictionData(FormJctObj.JHeatExch, False)
		End If
		
		
		PipeMaterial = CMB_Material.SelectedItem.value
		
		' No size selected maps to size 0.
		If CMB_Size.SelectedIndex < 0 _
			    Then PipeSize = 0 _
			    Else PipeSize = CMB_Size.SelectedItem.Value
		
		If CMB_Type.SelectedIndex < 0 _
			    Then PipeType = 0 _
			    Else PipeType = CMB_Type.SelectedItem.Value
		
		' A type value of 0 means no catalog type, and the diameter box is left as the user set
		' it.
		If PipeType > 0 Then
			myPipeType = PipeMaterialList(PipeMaterial).PipeSize(PipeSize).PipeType(PipeType)
			
			'From the user's selection, calculate the inner diameter
			TXT_InnerDiameter.Text = ""
			
            ' The units list is reloaded before the preferred unit is selected, so the selection
            ' below has an entry to match.
            Load_Diameter_Units(CMB_InnerDiameterUnits)
			
            ' Shows the preferred diameter units so they match the number written below.
            IsUnits = Change_ComboBox_ListIndex(CMB_InnerDiameterUnits, ParameterData.PreferredUnits(10), False, False, False)
			
            ' Converts the catalog diameter from its own units to feet, then to the preferred
            ' diameter units. For example, if Convert_To_Feet gives feet per unit: 2 in × (1/12) ×
            ' 304.8 mm/ft = 50.8 mm.
            ID = myPipeType.ID * Convert_To_Feet((myPipeType.IDUnits)) * Convert_From_Feet(ParameterData.PreferredUnits(10)) 'to and from
			
            TXT_InnerDiameter.Text = ToSTR(ID)
			
			' Reloads the window fields from the junction after the new diameter is in place. This
			' is skipped during load.
			If LoadFlag = False Then
                LoadMSTandFrictionData(FormJctObj.JHeatExch, False, 1)
            End If

            myPipeType = Nothing
			
            ' The diameter comes from the catalog, so the box is read-only.
            Call EnableTextBox(TXT_InnerDiameter, False, False, False)
        End If
	End Sub
	
	
	'DisplayFlag - integer that determines which of three parts of the window is displayed
	'1 - grid data that corresponds to the heat rate equations
	'2 - heat rate graph ONLY
	'3 - heat rate equation ONLY
	'0 or omitted - all three of the above
	Private Sub DisplaySpecWinHeatRateCurveData(Optional ByRef DisplayFlag As Integer = 0)
		Const PROCNAME As String = "DisplaySpecWinHeatRateCurveData"
		
		Dim CurveFitType As Integer
		Dim RowCounter As Integer
		Dim TempFlowUnits As String
		Dim TempHeatRateUnits As String
		Dim DataPointIndexIntoDataSetManager As Integer
		
		Dim HasData As Boolean
		
		Dim NumConstants As Integer 'number of constants in curve fit, sent to PolyDataExists - only used if junction's curve type is polynomial
		' Holds five constants (indices 0 to 4), so NumHeatRateCurveFitConsts above 5 makes the
		' loop below index out of range.
		Dim ConstArray(4) As Single 'holds the curve fit constants, sent to PolyDataExists - only used if junction's curve type is polynomial
		
		Dim MaxAxisValue As Single
		Dim FlowType As Integer
		Dim RawDataSetObj As CRawDataSet
		
        'TotalNumberOfPoints calculates the total number of points to be graphed = T number of real data points + 1 for the extrapolated point
        Dim TotalNumberOfPoints As Integer
        With FormJctObj.JHeatExch

            Select Case .HeatRateCurveFitType
                Case 1 'polynomial
                    NumConstants = .NumHeatRateCurveFitConsts
                    For RowCounter = 0 To NumConstants - 1
                        ConstArray(RowCounter) = .HeatRateCurveFitConstant(RowCounter)
                    Next RowCounter
                    HasData = PolyDataExists(NumConstants, ConstArray)
                Case 2 'XY data
                    ' Data imported but not yet accepted with OK takes precedence over the data
                    ' set already attached by file name.
                    If Not TempHeatRawDataObj Is Nothing Then 'there is data for a new data set that the user just imported using the Form Curve Fit window
                        HasData = (TempHeatRawDataObj.NumDataPoints > 0)
                        RawDataSetObj = TempHeatRawDataObj 'save which data set we are getting data from to use in the graph
                    ElseIf Not EmptyString(.HeatRateRawDataFileName) Then 'there is a raw data set attached to the object
                        ' HasData is set without checking the point count of the stored set.
                        DataPointIndexIntoDataSetManager = RawDataManager.GetDataSetIndex(.HeatRateRawDataFileName)
                        RawDataSetObj = RawDataManager(DataPointIndexIntoDataSetManager)
                        HasData = True
                    End If
            End Select

            CurveFitType = .HeatRateCurveFitType
            MaxAxisValue = .HeatRateMaxGraphX

            ' "None" means the curve units were never set. The flow type is filled in first
            ' because the preferred flow units are looked up from it. These defaults are written
            ' back into the junction, not just shown.
            If .HeatRateFlowUnits = "None" Then
                .HeatRateFlowType = ParameterData.FlowType
            End If
            FlowType = .HeatRateFlowType
            If .HeatRateFlowUnits = "None" Then
                .HeatRateFlowUnits = GetPreferredFlowUnits(FlowType)
            End If
            TempFlowUnits = .HeatRateFlowUnits

            If .HeatRateCurveUnits = "None" Then
                .HeatRateCurveUnits = ParameterData.PreferredUnits(25)
            End If
            TempHeatRateUnits = .HeatRateCurveUnits
        End With
        If (DisplayFlag = 0 Or DisplayFlag = 3) Then
            ' The last argument is the polynomial order, one less than the number of constants.
            ' For XY data NumConstants stays 0, so -1 is passed.
            Call LoadEqnImage(FlowType, 6, CurveFitType, NumConstants - 1, True, IMG_HeatRateEquation)
        End If


        ' Zero or negative means no fixed axis maximum, shown as blank.
        If MaxAxisValue > 0 Then
			TXT_HeatRateMaxAxisValue.Text = ToSTR(MaxAxisValue)
		Else
			TXT_HeatRateMaxAxisValue.Text = ""
		End If
		
        If (DisplayFlag = 0 Or DisplayFlag = 2) Then
            'remove any points currently on the graph
            With GRA_HeatRateCurve

                .Series.Clear()


                If HasData = True Then
                    ' One more than the table maximum, for the extrapolated point.
                    TotalNumberOfPoints = COMPDATA.GeneralPref.MaxDataPointsInTables + 1

                    'draw the appropriate kind of graph
                    Select Case CurveFitType
                        Case 1
                            .DrawCurve(CurveFitType, NumConstants, ConstArray, MaxAxisValue, 0.0!, TotalNumberOfPoints, False, 0.0!, "")
                        Case 2
                            Call .DrawXYData(RawDataSetObj, 1, False, 1.0!, 1.0!, "") 'use the X column of each data point
                    End Select


                    'label the axes
                    .AxisX.Title.Text = FlowParameterText(FlowType, 1) & " (" & TempFlowUnits & ")"
                    .AxisY.Title.Text = ("Heat Rate ") & AddParen(TempHeatRateUnits, False)
                    'set the default line style and symbol shape for XYData, etc as necessary
                    .SetDefaultStyle(True, Nothing, Nothing)
                Else
                    .Series.Clear()
                End If

                ' The graph now matches the data, so updating stays off until something changes.
                BTN_HeatRateUpdateGraph.Enabled = False
            End With

        End If

        If (DisplayFlag = 0 Or DisplayFlag = 1) Then
            With GRD_HeatRateConstants
                ' Resets to the header row. Each row added afterwards gets a RowData tag, and the
                ' BeforeEdit and AfterEdit handlers switch on that tag.
                .Rows = 1
                .Clear()
                .TextMatrix(0, 0) = "Flow Parameter"
                .TextMatrix(0, 1) = FlowParameterText(FlowType, 0)
                .RowData(.Rows - 1) = GridDataType.gridDataTypeFlowParameter  'indicates that any values in this row will have the label on the left and the value on the right
                .AddItem("Flow Units" & vbTab & TempFlowUnits)
                .RowData(.Rows - 1) = GridDataType.gridDataTypeFlowUnits

                'Heat rate information
                Select Case CurveFitType
                    Case 1, 2
                        ' The fallback units only affect what is shown; the junction keeps its
                        ' stored units.
                        If Not UnitsExist(TempHeatRateUnits) Then
                            TempHeatRateUnits = ParameterData.PreferredUnits(25)
                        End If
                        .AddItem("Heat Rate Parameter" & vbTab & "Heat Rate")
                        .RowData(.Rows - 1) = GridDataType.gridDataTypePowerParameter
                        .AddItem("Heat Rate Units" & vbTab & TempHeatRateUnits)
                        .RowData(.Rows - 1) = GridDataType.gridDataTypePowerUnits
                End Select

                Select Case CurveFitType
                    Case 1
                        ' The "None" row is tagged 0, so BeforeEdit blocks editing it.
                        If NumConstants = 0 Then
                            .AddItem(vbTab + "None")
                            .RowData(.Rows - 1) = 0
                        Else
                            For RowCounter = 0 To NumConstants - 1
                                ' AfterEdit subtracts GridDataTypeLossConstants from this tag to
                                ' get the constant index, so the literal 100 has to equal that
                                ' enum value or edits land on the wrong constant.
                                .AddItem(Convert.ToChar(Asc("a") + RowCounter) & vbTab & ToSTR(ConstArray(RowCounter)))
                                .RowData(.Rows - 1) = (100 + RowCounter) 'indicates that any values in this row will have the label on the left and the value on the right
                            Next
                        End If
                End Select
                Call SizeGridGeneric(GRD_HeatRateConstants, 10, 0, False, False)

                .ColAlignment(0) = 7
                .ColAlignment(1) = 1

                'make the name and units columns and the calculate checkbox column NOT selectable
                .Cell(20, 0, 1, 0, 1) = 1
                .Cell(20, 1, 1, 1, 1) = 1
                .Cell(20, 3, 1, 3, 1) = 1
            End With
        End If


        RawDataSetObj = Nothing

    End Sub
	Private Sub GRD_HeatRateConstants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatRateConstants.BeforeEdit
		Const PROCNAME As String = "GRD_HeatRateConstants_BeforeEdit"
		
		' Clearing the focus fields marks that no cell is open for editing.
		If eventArgs.Col < 1 Or GRD_HeatRateConstants.RowData(eventArgs.Row) <= 0 Then 'if name column or name/units row is getting focus
			'turn off editing when column 0
			ColOnFocusConst = 0
			RowOnFocusConst = 0
			eventArgs.Cancel = True
			Exit Sub
		Else
			' Rows that set no list below, such as the constant rows, then edit as plain text.
			GRD_HeatRateConstants.ComboList = "" 'blank out the combo so it gets loaded with the valid list of parameters
			If eventArgs.Col = 1 Then
				With GRD_HeatRateConstants
					Select Case .RowData(eventArgs.Row)
						Case GridDataType.gridDataTypeFlowParameter
                            .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, True, False)
                        Case GridDataType.gridDataTypeFlowUnits
                            ' The units offered depend on the junction's current heat rate flow
                            ' type.
                            .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.HeatRateFlowType, False, False)
                        Case GridDataType.gridDataTypePowerParameter
                            eventArgs.Cancel = True 'heat rate parameter cannot be changed 
                        Case GridDataType.gridDataTypePowerUnits
                            .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 1, False, False)
                    End Select
                End With
            End If
        End If

    End Sub

    Private Sub GRD_HeatRateConstants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatRateConstants.AfterEdit
		Const PROCNAME As String = "GRD_HeatRateConstants_AfterEdit"
		'turn editing off after one edit
		
        RowOnFocusConst = 0 'need to do this before the combo index is set because the process of setting it calls the combo's change event, which will set RowOnFocus properly
		ColOnFocusConst = 0
		
		
		With GRD_HeatRateConstants
			Select Case .RowData(eventArgs.Row)
				Case GridDataType.gridDataTypeFlowParameter
                    ' The units row is reset to the preferred units only when the flow type really
                    ' changes, so a repeat choice keeps the user's units. The units row must sit
                    ' directly below the parameter row, as DisplaySpecWinHeatRateCurveData builds
                    ' it.
                    If FormJctObj.SpecificJunctionType.HeatRateFlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.HeatRateFlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.HeatRateFlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(4)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(5)
                        End Select
                        ' For any type other than volumetric or mass flow, the units cell is left
                        ' as it was and that text is saved.
                        FormJctObj.SpecificJunctionType.HeatRateFlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    ' Only the graph and equation are redrawn; the grid being edited is not
                    ' rebuilt.
                    Call DisplaySpecWinHeatRateCurveData(2)
                    Call DisplaySpecWinHeatRateCurveData(3) 'redisplay the formula, since the flow type changed
                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.HeatRateFlowUnits = .Text
                    Call DisplaySpecWinHeatRateCurveData(2)
                Case GridDataType.gridDataTypePowerParameter
                    Call DisplaySpecWinHeatRateCurveData(2)
                    Call DisplaySpecWinHeatRateCurveData(3) 'redisplay the formula
                Case GridDataType.gridDataTypePowerUnits
                    FormJctObj.SpecificJunctionType.HeatRateCurveUnits = .Text
                    Call DisplaySpecWinHeatRateCurveData(2)
                ' Covers every constant row, since their tags start at GridDataTypeLossConstants.
                Case Is >= GridDataType.GridDataTypeLossConstants 'editing a polynomial heat rate constant
                    With FormJctObj.SpecificJunctionType
                        ' A constant edit with no axis maximum sets 50 so the redrawn curve has a
                        ' range.
                        If .HeatRateMaxGraphX <= 0 Then
                            .HeatRateMaxGraphX = 50
                        End If
                        If .HeatRateMaxGraphX > 0 Then TXT_HeatRateMaxAxisValue.Text = ToSTR(.HeatRateMaxGraphX)
                    End With

                    FormJctObj.SpecificJunctionType.HeatRateCurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text, False, False)

                    Call DisplaySpecWinHeatRateCurveData(2)
            End Select
        End With
	End Sub

    'save text box and combobox changes
    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
		Const PROCNAME As String = "GRD_Constants_AfterEdit"
		'turn editing off after one edit
		
        RowOnFocusConst = 0 'need to do this before the combo index is set because the process of setting it calls the combo's change event, which will set RowOnFocus properly
		ColOnFocusConst = 0
		
		
		With GRD_Constants
			Select Case .RowData(eventArgs.Row)
				Case GridDataType.gridDataTypeFlowParameter
                    ' The units row is reset only when the flow type changes, and it must sit
                    ' directly below the parameter row.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(4)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(5)
                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(3)
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                ' A Reynolds number has no units.
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End Select
                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 3) 'redisplay the formula, since the flow type changed
                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 2)
                Case GridDataType.gridDataTypePressureParameter
                Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' Covers every constant row, since their tags start at GridDataTypeLossConstants.
                Case Is >= GridDataType.GridDataTypeLossConstants 'editing a polynomial curve constant
                    With FormJctObj.SpecificJunctionType
                        ' A constant edit with no axis maximum sets 50 so the redrawn curve has a
                        ' range.
                        If .MaxGraphX <= 0 Then
                            .MaxGraphX = 50
                        End If
                        If .MaxGraphX > 0 Then TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                    End With
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text, False, False)
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 2)
            End Select
        End With
	End Sub
End Class
