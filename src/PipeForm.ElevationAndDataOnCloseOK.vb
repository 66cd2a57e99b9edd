' Checks the pipe form's inputs before it may close, handles edits on the intermediate-elevation
' grid, and works out the pipe diameter and flow area for an additional-loss form. DataOnCloseOK
' runs a fixed sequence of checks. A failed check either clears the form-level CloseFormFlag or is
' tracked in SpecWinError, and either one turns its result from -1 into 0. IntermediateElevDataOK
' and CheckHydraulicDiameterForInternalInsulation are helpers it calls for segment lengths and
' insulation thickness. The grid handlers share RowOnFocus and ColOnFocus: BeforeEdit records the
' first edited cell and AfterEdit resets both. FindCurrentPipeDia reads the geometry fields chosen
' by getGeometryIndex and fills labels on the AddLossPipeForm it is given.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form
	
	'UPGRADE WARNING: Event CHK_UsePipeElev.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub CHK_UsePipeElev_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_UsePipeElev.CheckStateChanged
		
		
		
	End Sub
	'UPGRADE WARNING: Event CMB_ElevationUnits.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub CMB_ElevationUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ElevationUnits.SelectedIndexChanged
		

	End Sub
	'UPGRADE WARNING: Event CMB_NumIntermediateElevations.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub CMB_NumIntermediateElevations_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NumIntermediateElevations.SelectedIndexChanged
		
		
	End Sub
	'UPGRADE WARNING: Event GRD_PipeElev.AfterEdit may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub GRD_PipeElev_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeElev.AfterEdit
		Dim Index As Integer
		
		' Clearing both focus fields lets the next BeforeEdit record a fresh cell.
		RowOnFocus = 0
		ColOnFocus = 0
		
		' In point-to-point mode the last grid row can't be edited, because BeforeEdit cancels
		' edits there, so after any edit it is refilled from LengthRemainder.
		If OPT_PointToPoint.Checked Then
			With GRD_PipeElev
				' Index is fixed at 0, so the last row always shows the zeroth remainder entry.
				Index = 0
				.set_TextMatrix(.Rows - 1, 1, CommonStrings.FormatStandard(LengthRemainder(Index), True))
			End With
		End If
		
	End Sub
	
	'UPGRADE WARNING: Event GRD_PipeElev.BeforeEdit may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub GRD_PipeElev_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeElev.BeforeEdit
		
		With GRD_PipeElev
			' Edits on the last row are cancelled and the focus record is cleared, which keeps
			' that row under code control.
			If eventArgs.Row = .Rows - 1 Then
				ColOnFocus = 0
				RowOnFocus = 0
				eventArgs.Cancel = True
				Exit Sub
			Else
				
				' Zero in both fields means nothing is recorded, so only the first cell edited
				' since the last AfterEdit is kept.
				If ColOnFocus = 0 And RowOnFocus = 0 Then
					ColOnFocus = eventArgs.Col
					RowOnFocus = eventArgs.Row
				End If
				
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' A right-click opens the mEditGrid menu at the mouse position and cancels the grid's own
	''' handling of the press.
	''' </summary>
	Private Sub GRD_PipeElev_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_PipeElev.BeforeMouseDown
		If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
			mEditGrid.Show(sender, e.X, e.Y)
			e.Cancel = True
		End If
	End Sub
	''' <summary>
	''' The result is 0 when CloseFormFlag ends False or SpecWinError ends True. The steps guarded
	''' by CloseFormFlag run only while nothing earlier has failed, so the order of the checks
	''' decides which ones still run.
	''' </summary>
	Private Function DataOnCloseOK() As Integer
		'************************************************************
		'This Function makes sure the data entered is acceptable
		'If unacceptable data were entered then DataOnCloseOK = 0
		'If no errors were present then DataOnCloseOK = - 1
		'************************************************************
		
		Dim msg As String
		Dim Index As Integer
		Dim Cancel As Boolean
		Dim SpecWinError As Boolean
		Dim InsulLossError As Boolean
		
		' In EXE_Mode a runtime error skips the failing statement and checking goes on with the
		' next one.
		If EXE_Mode Then On Error Resume Next
		
		'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
		'Unload the form if possible
		'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
		
		DataOnCloseOK = -1
		
		' Checking starts from a passing state, and each failed check below clears CloseFormFlag.
		CloseFormFlag = True
		SpecWinError = False
		
		' The pipe number is checked only for a positive CurrentPipeIndex, by calling its Leave
		' handler directly as if focus had left the box.
		If (Not (CurrentPipeIndex <= 0)) Then
			TXT_PipeNumber_Leave(TXT_PipeNumber, New System.EventArgs())
		End If
		
		If CloseFormFlag Then CheckParameterMagnitude(TXT_Length, "Pipe Length", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
		
		If CloseFormFlag Then TXT_InnerDiameter_Leave(TXT_InnerDiameter, New System.EventArgs())
		
		If CloseFormFlag Then TXT_Friction_Leave(TXT_Friction, New System.EventArgs())
		
		
		' The magnitude checks from here run regardless of CloseFormFlag and share SpecWinError.
		' The arguments are a lower bound with its comparison kind, then an upper bound with its
		' kind, where None means no upper limit. Design factors must be above 0; the area ratio
		' may be 0.
		CheckParameterMagnitude(TXT_DesignFactorPipe, "Design Factor", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
		
		CheckParameterMagnitude(TXT_DesignFactorPipeLosses, "Design Factor", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
		
		CheckParameterMagnitude(TXT_DesignFactorHeatTransfer, "Design Factor", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
		
		CheckParameterMagnitude(TXT_HTAreaRatio, "Heat Transfer Area Ratio", 0, magnitudeValueTypeEnum.GTE_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
		
		' Wall and material properties are checked only when the user supplies the wavespeed
		' inputs.
		If OPT_Wavespeed_User.Checked Then
			
			CheckParameterMagnitude(TXT_WallThickness, "Wall Thickness", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
			
			CheckParameterMagnitude(TXT_ModulusElasticity, "Modulus of Elasticity", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
			
			CheckParameterMagnitude(TXT_PoissonRatio, "Poisson Ratio", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)

			CheckParameterMagnitude(TXT_RockSoilModRigidity, "Modulus of Rigidity", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
		End If
		
		If CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Percent full must lie between 0 and 100 inclusive.
			CheckParameterMagnitude(TXT_PartiallyFull, "Percent Full Initially", 0, magnitudeValueTypeEnum.GTE_Value, 100, magnitudeValueTypeEnum.LTE_Value, SpecWinError, False)
		End If
		
		' This combination blocks closing whatever values are entered.
		If CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked And CHK_UsePipeElev.CheckState = System.Windows.Forms.CheckState.Checked Then
			msg = "Partially filled pipe methods only work accurately with straight pipes. Intermediate elevations cannot be accurately modeled at the same time."
			ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			CloseFormFlag = False
		End If
		
		If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked Then
			' The scaling factor must satisfy 0 ≤ factor < 100, because FindCurrentPipeDia
			' multiplies the diameter by (100 − factor)/100. A factor of 100 would give a zero
			' diameter.
			CheckParameterMagnitude(TXT_ScalingFactor, "Scaling Factor", 0, magnitudeValueTypeEnum.GTE_Value, 100, magnitudeValueTypeEnum.LT_Value, SpecWinError, False)
		End If
		
		CheckParameterMagnitude(TXT_ParallelPipes, "Number of Parallel Pipes", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
		
		'Make sure no elevation is negative
		Index = IntermediateElevDataOK
		' A positive index is the first grid row whose remaining length is negative; -1 means no
		' problem or elevations are off.
		If (Index > 0) Then
			msg = "Negative lengths on intermediate elevations not allowed. The length of pipe for elevation #" & ToSTR(Index) & " is negative. Please adjust the total pipe length or the other intermediate pipe lengths."
			ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			CloseFormFlag = False
		End If
		
		'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
		'Check to see if pipe diameter > 0
		'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
		
		If CloseFormFlag Then
			' The geometry checks run only if nothing has failed so far, and the total-losses
			' field is checked first through its Leave handler.
			TXT_TotalLosses_Leave(TXT_TotalLosses, New System.EventArgs())
			
			' Index 0 is a round pipe, 1 a round annulus, 2 a generic annulus given by area and
			' perimeter, 3 a coil and 4 a rectangular duct.
			Select Case getGeometryIndex()
				Case 0
					'round pipe
					CheckParameterMagnitude(TXT_InnerDiameter, "Pipe Diameter", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
				Case 1
					'Check to make sure outer pipe is larger
					'round annulus
					CheckParameterMagnitude(TXT_NonCylinder1, "Outer Pipe ID", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
					CheckParameterMagnitude(TXT_NonCylinder2, "Inner Pipe OD", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
					' Both sizes are converted to feet before they are compared, so their units
					' may differ. Equal sizes are rejected as well: an outer ID of 2 in against an
					' inner OD of 0.2 ft (2.4 in) fails.
					If (Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False) <= Convert_To_Feet(CMB_NonCylinder2Units.Text) * CSingle(TXT_NonCylinder2.Text, False, False)) Then
						msg = "Outer Pipe inner diameter must be greater than the Inner Pipe outer diameter."
						ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
						CloseFormFlag = False
					End If
				Case 2
					'generic annulus
					CheckParameterMagnitude(TXT_NonCylinder1, "Flow Area", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
					CheckParameterMagnitude(TXT_NonCylinder2, "Wetted Perimeter", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
				Case 3
					CheckParameterMagnitude(TXT_NonCylinder1, "Coil Diameter", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
					
					'check to make sure D <= Dc
					If (Convert_To_Feet(CMB_InnerDiameterUnits.Text) * CSingle(TXT_InnerDiameter.Text, False, False) >= Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)) Then
						' Reached when the tube diameter in feet is equal to or larger than the
						' coil diameter in feet.
						msg = "A tube diameter greater than a coil diameter is not physically meaningful. Please select a tube diameter that is smaller than the coil diameter."
						ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
						CloseFormFlag = False
					End If
					
				Case 4
					'rectangular
					CheckParameterMagnitude(TXT_NonCylinder1, "Duct Width", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
					CheckParameterMagnitude(TXT_NonCylinder2, "Duct Height", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
			End Select
			
			'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
			'Check to see if insulation thicknesses and pipe dimensions are
			'compatible
			'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
			
			InsulLossError = False
			
			' Insulation is treated as internal in two cases: heat transfer models 2, 5, 6 or 7
			' with more than three insulation entries, or otherwise insulation type 2. The Nothing
			' test skips the type check when no item is selected.
			If ((CMB_HeatTransferModel.AFTListSelectedValue = 2 Or CMB_HeatTransferModel.AFTListSelectedValue = 5 Or CMB_HeatTransferModel.AFTListSelectedValue = 6 Or CMB_HeatTransferModel.AFTListSelectedValue = 7) And CMB_NumInsulations.AFTListSelectedValue > 3) Then
				InsulLossError = True
			Else
				If Not CMB_InsulationType.SelectedItem Is Nothing Then
					If CMB_InsulationType.AFTListSelectedValue = 2 Then
						InsulLossError = True
					End If
				End If
			End If
			
			' This check runs only for a positive CurrentPipeIndex. Cancel stays False when
			' InsulLossError is False, so no message appears then.
			If (Not (CurrentPipeIndex <= 0)) Then
				If InsulLossError Then
					CheckHydraulicDiameterForInternalInsulation(Cancel)
				End If
				If Cancel Then
					msg = "The internal insulation thickness entered is greater than the inside pipe dimensions. Please change the internal insulation thickness."
					ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					CloseFormFlag = False
				End If
			End If
			
			'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
			'Check to make sure scaling and internal insulation are not being used
			'at the same time.
			'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
			
			If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked And InsulLossError Then
				' Scaling and internal insulation can't be used together, since both change the
				' inside size of the pipe.
				msg = "Cannot model internal insulation and pipe scaling at the same time."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				CloseFormFlag = False
			End If
		End If
		
		'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
		'Check Spec Win Error
		'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
		If CMB_HeatTransferModel.AFTListSelectedValue = 3 Or CMB_HeatTransferModel.AFTListSelectedValue = 4 Or Not CloseFormFlag Or SpecWinError Then
		Else
			' The temperature check is skipped for models 3 and 4 and once anything has failed.
			' Model 1 checks the heat-flux field; other models check the ambient temperature.
			If CMB_HeatTransferModel.AFTListSelectedValue = 1 Then 'Heat Flux
				CheckSpecWinTemperature(TXT_HeatFlux, CMB_HeatFluxUnits, SpecWinError)
			Else
				CheckSpecWinTemperature(TXT_TAmb, CMB_TAmbUnits, SpecWinError)
			End If
		End If
		
		If CMB_HeatTransferModel.AFTListSelectedValue = 6 Then
			If OPT_TracingPowerTurns.Checked Then
				' For model 6 with the power/turns option, turns may be zero but power must be
				' positive.
				CheckParameterMagnitude(TXT_TracingFluxTurns, "Turns", 0, magnitudeValueTypeEnum.GTE_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
				CheckParameterMagnitude(TXT_TracingPower, "Power", 0, magnitudeValueTypeEnum.GT_Value, 0, magnitudeValueTypeEnum.None, SpecWinError, False)
			End If
		End If
		
		
		' A cleared CloseFormFlag is folded into SpecWinError, so a single test sets the result.
		If CloseFormFlag = True Then
		Else
			SpecWinError = True
		End If
		
		If SpecWinError = True Then
			DataOnCloseOK = 0
		End If
		
		
	End Function
	
	''' <summary>
	''' Scans column 1 of grid rows 1 through count+1, one row more than the chosen number of
	''' intermediate elevations. With 2 elevations it reads rows 1 to 3. It returns the first row
	''' whose value is below zero, and -1 if none is negative or elevations are unchecked.
	''' </summary>
	Private Function IntermediateElevDataOK() As Integer
		
		'************************************************************
		'This function ensures that data on Intermediate elevations are OK
		'
		'Errors return the index of the elevation with the problem, otherwise
		'non-error returns -1
		'************************************************************
		
		Dim LenRemaining As Single
		Dim I As Integer
		
		IntermediateElevDataOK = -1
		
		If CHK_UsePipeElev.CheckState = System.Windows.Forms.CheckState.Checked Then
			
			For I = 1 To CInteger(CMB_NumIntermediateElevations.Text, False) + 1
				LenRemaining = CSingle(GRD_PipeElev.get_TextMatrix(I, 1), False, False)
				If LenRemaining < 0 Then
					IntermediateElevDataOK = I
					Exit For
				End If
			Next I
		End If
		
		
	End Function
	
	' 06/07/11
	Private Sub CheckHydraulicDiameterForInternalInsulation(ByRef ErrorFlag As Boolean)
		' Sets ErrorFlag when internal insulation, taken off both sides, would use up the flow
		' passage. It first totals the insulation thickness in feet, then subtracts twice that
		' total from the geometry's dimensions.
		Dim IntLossesFt As Single
		Dim I As Integer
		Dim HydDiaFt As Single
		Dim OuterDiameterFeet As Single
		Dim InnerDiameterFeet As Single
		
		' The caller sees False unless a check below fails.
		ErrorFlag = False
		
		If EXE_Mode Then On Error Resume Next
		
		IntLossesFt = 0
		
		'Compute total internal insulation losses in feet
		If CMB_HeatTransferModel.AFTListSelectedValue = 2 Or CMB_HeatTransferModel.AFTListSelectedValue = 5 Or CMB_HeatTransferModel.AFTListSelectedValue = 6 Or CMB_HeatTransferModel.AFTListSelectedValue = 7 Then
			' Rows 3 to 5 of GRD_HeatTransfer hold insulation layers, and a row counts only when
			' its row data is -1. Its thickness in column 4 uses the units text in row 1, column
			' 4. Layers of 0.5 in and 0.25 in give 0.0625 ft.
			For I = 3 To 5
				With GRD_HeatTransfer
					If .get_RowData(I) = -1 Then
						IntLossesFt = IntLossesFt + CSingle(.get_TextMatrix(I, 4), False, False) * Convert_To_Feet(.get_TextMatrix(1, 4).Trim)
					End If
				End With
			Next I
		Else
			If CMB_InsulationType.AFTListSelectedValue = 2 Then
				' With other models, the single thickness box counts only for insulation type 2.
				' The value is formatted and parsed again, then scaled to feet.
				IntLossesFt = CSingle(ToSTR(CSingle(TXT_InsulationThickness.Text, False, False)), False, False) * Convert_To_Feet(CMB_InsulationThicknessUnits.Text.Trim)
			End If
		End If
		
		' Tech / Insulation
		Select Case getGeometryIndex()
			' For round pipe and coil, the inner diameter loses twice the thickness. With a 0.5 ft
			' ID, 0.0625 ft of insulation leaves 0.375 ft and passes, while 0.25 ft leaves 0 and
			' fails. An empty diameter box skips the check.
			Case 0, 3
				'round pipe
				If (Not String.IsNullOrEmpty(TXT_InnerDiameter.Text)) Then
					InnerDiameterFeet = (Convert_To_Feet(CMB_InnerDiameterUnits.Text.Trim) * CSingle(ToSTR(CSingle(TXT_InnerDiameter.Text, False, False)), False, False)) - (2.0 * IntLossesFt)
					If InnerDiameterFeet <= 0.0 Then ErrorFlag = True
				End If
				
			Case 1
				'round annulus
				OuterDiameterFeet = Convert_To_Feet(CMB_NonCylinder1Units.Text.Trim) * CSingle(TXT_NonCylinder1.Text, False, False)
				OuterDiameterFeet = OuterDiameterFeet - (2.0 * IntLossesFt)
				InnerDiameterFeet = Convert_To_Feet(CMB_NonCylinder2Units.Text.Trim) * CSingle(TXT_NonCylinder2.Text, False, False)
				' InnerDiameterFeet is reused to hold the gap between the reduced outer ID and the
				' inner pipe OD; the gap must stay above zero.
				InnerDiameterFeet = OuterDiameterFeet - InnerDiameterFeet
				If InnerDiameterFeet <= 0.0 Then ErrorFlag = True
				
			' The generic annulus has no dimension check, so ErrorFlag stays False.
			Case 2
				'generic annulus
				
			Case 4
				'rectangular duct
				OuterDiameterFeet = Convert_To_Feet(CMB_NonCylinder1Units.Text.Trim) * CSingle(TXT_NonCylinder1.Text, False, False)
				InnerDiameterFeet = Convert_To_Feet(CMB_NonCylinder2Units.Text.Trim) * CSingle(TXT_NonCylinder2.Text, False, False)
				
				' Width and height each lose twice the thickness, and either one reaching zero or
				' less flags the error.
				OuterDiameterFeet = OuterDiameterFeet - (2.0 * IntLossesFt)
				InnerDiameterFeet = InnerDiameterFeet - (2.0 * IntLossesFt)
				
				'Find Hydraulic Diameter without internal insulation thickness
				HydDiaFt = (2 * OuterDiameterFeet * InnerDiameterFeet) / (OuterDiameterFeet + InnerDiameterFeet)
				
				If OuterDiameterFeet <= 0.0 Or InnerDiameterFeet <= 0.0 Then ErrorFlag = True
		End Select
	End Sub
	''' <summary>
	''' Reloads the local additional-loss data behind a wait cursor when the form isn't loading and
	''' saved loss text exists. DiameterChangeFlag is cleared in every case.
	''' </summary>
	Private Sub DiaChngEffect()
		If Not LoadFlag And Not String.IsNullOrEmpty(TempLossDataString) Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			LoadAddLossLocal()
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End If
		DiameterChangeFlag = False
	End Sub
	''' <summary>
	''' Returns the diameter in feet through PipeDiameterFeet. When ShowAddLossFormText is True it
	''' also writes the diameter, the area and the diameter in feet to alForm. Areas are shown in
	''' ParameterData.PreferredUnits(1), except the generic annulus, which shows the entered area in
	''' its own units.
	''' </summary>
	Private Sub FindCurrentPipeDia(ByVal alForm As AddLossPipeForm, ByRef PipeDiameterFeet As Single, Optional ByRef ShowAddLossFormText As Boolean = True)
		'**********************************************************
		'This sub-routine determines the cross sectional area of pipe
		'at the current location on the pipe
		'**********************************************************
		
		Dim PipeInnerDiameter As Single
		Dim UnitsString As String
		Dim DisplayUnits As String
		Dim PipeArea As Single
		Dim UWidth As Single
		Dim UHeight As Single
		Dim UWidthUnits As String
		Dim UHeightUnits As String
		Dim UArea As Single
		Dim UAreaUnits As String
		
		' In EXE_Mode a failed conversion is skipped and the values stay at their defaults.
		If EXE_Mode Then On Error Resume Next
		
		Select Case getGeometryIndex()
			Case 0, 3
				If (Not String.IsNullOrEmpty(TXT_InnerDiameter.Text)) Then
					If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked Then 'the pipe is scaled
						If (Not String.IsNullOrEmpty(TXT_ScalingFactor.Text)) Then
							' Scaling shrinks the diameter by the given percentage: a 4 in
							' diameter with factor 25 becomes 3 in. An empty factor leaves it
							' unscaled, and the scaled value also feeds PipeDiameterFeet.
							PipeInnerDiameter = (CSingle(TXT_InnerDiameter.Text, False, False) * (100 - CSingle(TXT_ScalingFactor.Text, False, False))) / 100
						Else
							PipeInnerDiameter = CSingle(TXT_InnerDiameter.Text, False, False)
						End If
					Else
						PipeInnerDiameter = CSingle(TXT_InnerDiameter.Text, False, False)
					End If
					'Compute the inner diameter area of the pipe
					UnitsString = CMB_InnerDiameterUnits.Text.Trim
					DisplayUnits = ParameterData.PreferredUnits(1)
					
					' The area in square feet is pi/4 times the diameter in feet, squared, then
					' converted to display units. A 0.5 ft diameter gives about 0.19635 sq ft.
					PipeArea = 0.785398175 * ((PipeInnerDiameter * Convert_To_Feet(UnitsString)) ^ 2) '(0.785398175 = pi/4)
					PipeArea = PipeArea * Convert_From_Feet_Squared(DisplayUnits)
					
					'Compute the inner diameter in feet
					PipeDiameterFeet = Convert_To_Feet(UnitsString) * PipeInnerDiameter
					
				End If
				
			' The annulus area is pi/4 times the outer diameter squared minus the inner diameter
			' squared. The diameter reported is the unscaled inner-diameter field.
			Case 1
				If (Not String.IsNullOrEmpty(TXT_InnerDiameter.Text)) Then
					'Compute the inner diameter
					UWidth = CSingle(TXT_NonCylinder1.Text, False, False)
					UWidthUnits = CMB_NonCylinder1Units.Text.Trim
					UHeight = CSingle(TXT_NonCylinder2.Text, False, False)
					UHeightUnits = CMB_NonCylinder2Units.Text.Trim
					
					DisplayUnits = ParameterData.PreferredUnits(1)
					
					'Compute the area
					PipeArea = 0.785398175 * (((UWidth * Convert_To_Feet(UWidthUnits)) ^ 2) - ((UHeight * Convert_To_Feet(UHeightUnits)) ^ 2)) '(0.785398175 = pi/4)
					PipeArea = PipeArea * Convert_From_Feet_Squared(DisplayUnits)
					
					'11-9-06 new code for use with AddLossShapeForm
					PipeInnerDiameter = CSingle(TXT_InnerDiameter.Text, False, False)
					UnitsString = CMB_InnerDiameterUnits.Text.Trim
					PipeDiameterFeet = Convert_To_Feet(UnitsString) * PipeInnerDiameter
				End If
				
			Case 2
				'generic annulus
				
				UArea = CSingle(TXT_NonCylinder1.Text, False, False)
				UAreaUnits = CMB_NonCylinder1Units.Text.Trim
				
				' The generic annulus area is used as entered, with no unit conversion.
				PipeArea = UArea
				DisplayUnits = UAreaUnits
				If (Not String.IsNullOrEmpty(TXT_InnerDiameter.Text)) Then
					PipeInnerDiameter = CSingle(TXT_InnerDiameter.Text, False, False)
					UnitsString = CMB_InnerDiameterUnits.Text.Trim
					PipeDiameterFeet = Convert_To_Feet(UnitsString) * PipeInnerDiameter
				End If
				
			Case 4
				'rectangular
				
				If (Not String.IsNullOrEmpty(TXT_InnerDiameter.Text)) Then
					UWidth = CSingle(TXT_NonCylinder1.Text, False, False)
					UWidthUnits = CMB_NonCylinder1Units.Text.Trim
					UHeight = CSingle(TXT_NonCylinder2.Text, False, False)
					UHeightUnits = CMB_NonCylinder2Units.Text.Trim
					
					DisplayUnits = ParameterData.PreferredUnits(1)
					
					' The rectangle area is width times height in square feet: 2 ft by 0.5 ft
					' gives 1 sq ft.
					PipeArea = UWidth * Convert_To_Feet(UWidthUnits) * UHeight * Convert_To_Feet(UHeightUnits)
					PipeArea = PipeArea * Convert_From_Feet_Squared(DisplayUnits)
					
					PipeInnerDiameter = CSingle(TXT_InnerDiameter.Text, False, False)
					UnitsString = CMB_InnerDiameterUnits.Text.Trim
					PipeDiameterFeet = Convert_To_Feet(UnitsString) * PipeInnerDiameter
				End If
		End Select
		'11-9-06 add following check, IF/Then
		If ShowAddLossFormText Then
			' If a case left values unset, for example because the diameter box was empty, the
			' labels show zero and no units. PipeDiameterFeet then keeps the value the caller
			' passed in.
			alForm.LBL_PipeDiameter.Text = FormattedNumber(PipeInnerDiameter, PipeInnerDiameter, PipeInnerDiameter, OutputData.Digits) & " " & UnitsString
			alForm.LBL_BaseArea.Text = FormattedNumber(PipeArea, PipeArea, PipeArea, OutputData.Digits) & " " & DisplayUnits
			'New code - 10/31/06
			alForm.LBL_Diameter_Feet.Text = ToSTR(PipeDiameterFeet)
			alForm.PipeDiameter = PipeDiameterFeet
			'End new code
		End If
		
	End Sub
End Class
