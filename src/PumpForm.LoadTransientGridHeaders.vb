' Drives the transient-data side of the pump specification window. It labels the two transient
' grids from the selected pump model, speed and control options, and copies grid rows into the
' junction's transient data sets for graphing. It also reconfigures the control setpoint units and
' frames, flashes the configuration button on a timer, and loads settings from a custom junction
' object. These routines share FormJctObj, the temporary junction object created by SetFormObj,
' and LoadFlag, which holds off focus moves and button flashing while data is being loaded.
' UpdateTransGraph copies header text into the graph units, so the headers must be current before
' graphing.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iCommonJunctionTransientform
	
	
	''' <summary>
	''' Writes the header row of both transient grids. The first grid is driven by the option
	''' buttons' Checked states and the second by GetOption indices, so a new model or control type
	''' has to be added to both branches. When no branch matches, as with fixed compression ratio,
	''' the column 2 header keeps whatever text it already had.
	''' </summary>
	Private Sub LoadTransientGridHeaders()
		
		Dim r, SecGridloop As Integer
		r = 0
		' Pass 0 labels the first transient grid and pass 1 the second; r is reused as the row and
		' column counter throughout.
		For SecGridloop = 0 To 1
			Select Case SecGridloop
				Case 0
					SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
					With GRD_TransientData_FirstTransient
						.Cols = 3
						
						.set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
						.set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
						
						' An option index of 0 gives headers with absolute units taken from the
						' unit combos; any other index gives "% of Steady State" headers with no
						' units.
						If GetOption(FRM_TransientData, -1) = 0 Then
							If OPT_Type_PumpCurve.Checked = True Then
								If OPT_Speed_Fixed.Checked = True Then
									.set_TextMatrix(0, 2, "Speed" & vbCrLf & "(" & "Percent" & ")")
								ElseIf OPT_Speed_Variable.Checked = True Then 
									If OPT_ControlType_DischargeHead.Checked = True Then
										' Variable-speed headers take their units from
										' CMB_ControlSetpointUnits, while the fixed flow and rise
										' types below use CMB_FlowPressureUnits.
										.set_TextMatrix(0, 2, "Disch. Head" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
									ElseIf OPT_ControlType_DischargePressure.Checked = True Then 
										.set_TextMatrix(0, 2, "Disch. Pressure" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
									ElseIf OPT_ControlType_VolumetricFlow.Checked = True Then 
										.set_TextMatrix(0, 2, "Vol. Flow" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
									ElseIf OPT_ControlType_MassFlow.Checked = True Then 
										.set_TextMatrix(0, 2, "Mass Flow" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
									ElseIf OPT_ControlType_SuctionHead.Checked = True Then 
										.set_TextMatrix(0, 2, "Suction Head" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
									ElseIf OPT_ControlType_SuctionPressure.Checked = True Then 
										.set_TextMatrix(0, 2, "Suction Pressure" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
									End If
								End If
							ElseIf OPT_Type_VolumetricFlowFixed.Checked = True Then 
								.set_TextMatrix(0, 2, "Vol. Flow" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")")
							ElseIf OPT_Type_MassFlowFixed.Checked = True Then 
								.set_TextMatrix(0, 2, "Mass Flow" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")")
							ElseIf OPT_Type_HeadRiseFixed.Checked = True Then 
								.set_TextMatrix(0, 2, "Head Rise" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")")
							ElseIf OPT_Type_PressureRiseFixed.Checked = True Then 
								.set_TextMatrix(0, 2, "Pressure Rise" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")")
							ElseIf OPT_Type_FixedCompressionRatio.Checked = True Then 
							End If
						Else
							If OPT_Type_PumpCurve.Checked = True Then
								If OPT_Speed_Fixed.Checked = True Then
									.set_TextMatrix(0, 2, "% Speed of" & vbCrLf & "Steady State")
								ElseIf OPT_Speed_Variable.Checked = True Then 
									If OPT_ControlType_DischargeHead.Checked = True Then
										.set_TextMatrix(0, 2, "% Disch. Head" & vbCrLf & "Steady State")
									ElseIf OPT_ControlType_DischargePressure.Checked = True Then 
										.set_TextMatrix(0, 2, "% Disch. Pressure" & vbCrLf & "Steady State")
									ElseIf OPT_ControlType_VolumetricFlow.Checked = True Then 
										.set_TextMatrix(0, 2, "% Vol. Flow" & vbCrLf & "Steady State")
									ElseIf OPT_ControlType_MassFlow.Checked = True Then 
										.set_TextMatrix(0, 2, "% Mass Flow" & vbCrLf & "Steady State")
									ElseIf OPT_ControlType_SuctionHead.Checked = True Then 
										.set_TextMatrix(0, 2, "% Suction Head" & vbCrLf & "Steady State")
									ElseIf OPT_ControlType_SuctionPressure.Checked = True Then 
										.set_TextMatrix(0, 2, "% Suction Pressure" & vbCrLf & "Steady State")
									End If
								End If
							ElseIf OPT_Type_VolumetricFlowFixed.Checked = True Then 
								.set_TextMatrix(0, 2, "% Vol. Flow of" & vbCrLf & "Steady State")
							ElseIf OPT_Type_MassFlowFixed.Checked = True Then 
								.set_TextMatrix(0, 2, "% Mass Flow of" & vbCrLf & "Steady State")
							ElseIf OPT_Type_HeadRiseFixed.Checked = True Then 
								.set_TextMatrix(0, 2, "% Head Rise of" & vbCrLf & "Steady State")
							ElseIf OPT_Type_PressureRiseFixed.Checked = True Then 
								.set_TextMatrix(0, 2, "% Pressure Rise of" & vbCrLf & "Steady State")
							ElseIf OPT_Type_FixedCompressionRatio.Checked = True Then 
							End If
						End If
						
						' Numbers each data row in column 0 from 1, so a grid with 11 rows gets
						' labels 1 to 10; with only the header row the loop does not run.
						For r = 1 To .Rows - 1
							.set_TextMatrix(r, 0, ToSTR(r))
						Next 
						
						' Header cells are centred at the bottom. The data point column is centred
						' and the time and value columns are right-aligned for numbers.
						.set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
						.set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
					End With
				Case 1
					SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
					With GRD_TransientData_SecondTransient
						.Cols = 3
						.set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
						.set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
						
						If GetOption(FRM_TransientData, -1) = 0 Then
							' Type indices follow the comments: 0 pump curve, 1 volumetric flow, 2
							' mass flow, 3 head rise, 4 pressure rise. Any other index leaves
							' column 2 unchanged.
							Select Case GetOption(FRM_Type, -1)
								Case 0 'Pump Curve
									Select Case GetOption(FRM_Speed, -1)
										Case 0 'Fix Speed
											.set_TextMatrix(0, 2, "Speed" & vbCrLf & "(" & "Percent" & ")")
										Case 1 'Variable Speed
											' Control indices here are 1 volumetric flow, 2 mass
											' flow, 3 discharge head, 4 discharge pressure, 5
											' suction head, 6 suction pressure, the same grouping
											' SetupVariableSpeedControls uses to pick the unit
											' list.
											Select Case GetOption(FRM_Control, -1)
												Case 3 'Discharge Head
													.set_TextMatrix(0, 2, "Disch. Head" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
												Case 4 'Discharge Pressure
													.set_TextMatrix(0, 2, "Disch. Pressure" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
												Case 1 'Volumetric Flow
													.set_TextMatrix(0, 2, "Vol. Flow" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
												Case 2 'Mass Flow
													.set_TextMatrix(0, 2, "Mass Flow" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
												Case 5 'Suction Head
													.set_TextMatrix(0, 2, "Suction Head" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
												Case 6 'Suction Pressure
													.set_TextMatrix(0, 2, "Suction Pressure" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")")
											End Select
									End Select
								Case 1 'Fixed Flow
									.set_TextMatrix(0, 2, "Vol. Flow" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")")
								Case 2 'Mass Flow
									.set_TextMatrix(0, 2, "Mass Flow" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")")
								Case 4 'Pressure Rise
									.set_TextMatrix(0, 2, "Pressure Rise" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")")
								Case 3 'Head Rise
									.set_TextMatrix(0, 2, "Head Rise" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")")
							End Select
						Else
							Select Case GetOption(FRM_Type, -1)
								Case 0 'Pump Curve
									Select Case GetOption(FRM_Speed, -1)
										Case 0 'Fix Speed
											.set_TextMatrix(0, 2, "% Speed of" & vbCrLf & "Steady State")
										Case 1 'Variable Speed
											Select Case GetOption(FRM_Control, -1)
												Case 3 'Discharge Head
													.set_TextMatrix(0, 2, "% Disch. Head" & vbCrLf & "Steady State")
												Case 4 'Discharge Pressure
													.set_TextMatrix(0, 2, "% Disch. Pressure" & vbCrLf & "Steady State")
												Case 1 'Volumetric Flow
													.set_TextMatrix(0, 2, "% Vol. Flow" & vbCrLf & "Steady State")
												Case 2 'Mass Flow
													.set_TextMatrix(0, 2, "% Mass Flow" & vbCrLf & "Steady State")
												Case 5 'Suction Head
													.set_TextMatrix(0, 2, "% Suction Head" & vbCrLf & "Steady State")
												Case 6 'Suction Pressure
													.set_TextMatrix(0, 2, "% Suction Pressure" & vbCrLf & "Steady State")
											End Select
									End Select
								Case 1 'Fixed Flow
									.set_TextMatrix(0, 2, "% Vol. Flow of" & vbCrLf & "Steady State")
								Case 2 'Mass Flow
									.set_TextMatrix(0, 2, "% Mass Flow of" & vbCrLf & "Steady State")
								Case 4 'Pressure Rise
									.set_TextMatrix(0, 2, "% Pressure Rise of" & vbCrLf & "Steady State")
								Case 3 'Head Rise
									.set_TextMatrix(0, 2, "% Head Rise of" & vbCrLf & "Steady State")
							End Select
						End If
						
						For r = 1 To .Rows - 1
							.set_TextMatrix(r, 0, ToSTR(r))
						Next 
						
						.set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
						.set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
						.set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
					End With
			End Select
		Next SecGridloop
		' Sizing runs only after both grids have their final header text, so the two-line headers
		' are measured as shown.
		SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
		SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)
		
		' Enforces a minimum width of 70 on the time and value columns only; a width of 55 becomes
		' 70 and a width of 90 is left alone.
		With GRD_TransientData_FirstTransient
			For r = 1 To .Cols - 1
				If .get_ColWidth(r) < 70 Then .set_ColWidth(r, 70)
			Next 
		End With
		
		With GRD_TransientData_SecondTransient
			For r = 1 To .Cols - 1
				If .get_ColWidth(r) < 70 Then .set_ColWidth(r, 70)
			Next 
		End With
		
	End Sub
	
	
	
	''' <summary>
	''' Rebuilds transient data set Index from its grid and graphs it: 0 uses the first grid and 1
	''' the second, and any other value does nothing.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)
		
		
		Dim r As Integer
		Select Case Index
			Case 0
				With GRD_TransientData_FirstTransient
					' Existing points are cleared first, so the data set mirrors the grid exactly
					' rather than accumulating on each call.
					FormJctObj.JPump.ClearAllTransientData(Index, False)
					For r = 1 To .Rows - 1
						' A row is added only when both time and value are numeric. Blank or
						' partly filled rows are skipped without stopping the loop, so rows 1 and
						' 3 are still used if row 2 is empty.
						If IsNumeric(.get_TextMatrix(r, 1)) = True And IsNumeric(.get_TextMatrix(r, 2)) = True Then
							FormJctObj.JPump.AddTransientData(Index, CSingle(.get_TextMatrix(r, 1), False, False), CSingle(.get_TextMatrix(r, 2), False, False))
						End If
					Next 
				End With
				
				With FormJctObj.JPump.TransientData(Index)
					' The graph is shown only when at least one row produced a point.
					If .NumDataPoints > 0 Then
						' Axis units are the grid header text verbatim, including its line break
						' and unit or percent wording.
						.XUnits = GRD_TransientData_FirstTransient.get_TextMatrix(0, 1)
						.set_YUnits(1, GRD_TransientData_FirstTransient.get_TextMatrix(0, 2))
						
						' The title is built from the junction number; for junction 5 it reads
						' "Junction J5 Transient Data".
						DisplayQuickGraphData(Me, FormJctObj.JPump.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
			Case 1
				With GRD_TransientData_SecondTransient
					FormJctObj.JPump.ClearAllTransientData(Index, False)
					For r = 1 To .Rows - 1
						If IsNumeric(.get_TextMatrix(r, 1)) = True And IsNumeric(.get_TextMatrix(r, 2)) = True Then
							FormJctObj.JPump.AddTransientData(Index, CSingle(.get_TextMatrix(r, 1), False, False), CSingle(.get_TextMatrix(r, 2), False, False))
						End If
					Next 
				End With
				
				With FormJctObj.JPump.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_TransientData_SecondTransient.get_TextMatrix(0, 1)
						.set_YUnits(1, GRD_TransientData_SecondTransient.get_TextMatrix(0, 2))
						
						DisplayQuickGraphData(Me, FormJctObj.JPump.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
		End Select
	End Sub
	
	''' <summary>
	''' Reconfigures the setpoint unit list and dependent frames for the chosen variable-speed
	''' control type: head types (3, 5), pressure types (4, 6) or flow types (1, 2).
	''' </summary>
	Private Sub SetupVariableSpeedControls()
		
		Dim Success As Boolean
		
		Dim TempCtrlSetpointUnits As String
		' The current unit text is saved before the combo list is reloaded, so the same unit can
		' be reselected if it exists in the new list.
		TempCtrlSetpointUnits = Me.CMB_ControlSetpointUnits.Text
		Select Case GetOption(FRM_Control, -1)
			Case 3, 5
				Load_Length_Units(Me.CMB_ControlSetpointUnits)
				Success = Change_ComboBox_ListIndex(Me.CMB_ControlSetpointUnits, TempCtrlSetpointUnits, False, False, False)
				Call EnableControlsInContainer(Me, Me.FRM_StagnationControl, True, False, True)
				Call EnableControlsInContainer(Me, Me.FRM_ControlExceed, True, False, True)
				' Head control relabels the stagnation and static choices as EGL and HGL; the
				' pressure case restores the original captions with their access keys.
				Me.OPT_StagnationControl_Stagnation.Text = "EGL"
				Me.OPT_StagnationControl_Static.Text = "HGL"
				Me.CMB_ControlFlowTypeSlurry.Visible = False
				Me.LBL_ControlFlowTypeSlurry.Visible = False
				Me.FRM_StagnationControl.Visible = True
			Case 4, 6
				Load_Pressure_Units(Me.CMB_ControlSetpointUnits)
				Success = Change_ComboBox_ListIndex(Me.CMB_ControlSetpointUnits, TempCtrlSetpointUnits, False, False, False)
				Call EnableControlsInContainer(Me, Me.FRM_StagnationControl, True, False, True)
				Call EnableControlsInContainer(Me, Me.FRM_ControlExceed, True, False, True)
				Me.OPT_StagnationControl_Stagnation.Text = "Stag&nation"
				Me.OPT_StagnationControl_Static.Text = "Stat&ic"
				Me.CMB_ControlFlowTypeSlurry.Visible = False
				Me.LBL_ControlFlowTypeSlurry.Visible = False
				Me.FRM_StagnationControl.Visible = True
			Case 1 'Flow
				Load_VolumetricFlowRate_Units(Me.CMB_ControlSetpointUnits)
				Success = Change_ComboBox_ListIndex(Me.CMB_ControlSetpointUnits, TempCtrlSetpointUnits, False, False, False)
				' Flow control forces the "always" exceed option before disabling the stagnation
				' and exceed frames, so the disabled frame still holds a defined choice.
				Me.OPT_ControlExceed_Always.Checked = True
				Call EnableControlsInContainer(Me, Me.FRM_StagnationControl, False, False, True)
				Call EnableControlsInContainer(Me, Me.FRM_ControlExceed, False, False, True)
				' In settling slurry mode the slurry flow-type combo takes the place of the
				' stagnation frame; otherwise the frame is shown and the combo hidden.
				If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
					Me.CMB_ControlFlowTypeSlurry.Visible = True
					Me.LBL_ControlFlowTypeSlurry.Visible = True
					Me.FRM_StagnationControl.Visible = False
				Else
					Me.CMB_ControlFlowTypeSlurry.Visible = False
					Me.LBL_ControlFlowTypeSlurry.Visible = False
					Me.FRM_StagnationControl.Visible = True
				End If
			Case 2 'Mass Flow
				Load_MassFlowRate_Units(Me.CMB_ControlSetpointUnits)
				Success = Change_ComboBox_ListIndex(Me.CMB_ControlSetpointUnits, TempCtrlSetpointUnits, False, False, False)
				Me.OPT_ControlExceed_Always.Checked = True
				Call EnableControlsInContainer(Me, Me.FRM_StagnationControl, False, False, True)
				Call EnableControlsInContainer(Me, Me.FRM_ControlExceed, False, False, True)
				If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
					Me.CMB_ControlFlowTypeSlurry.Visible = True
					Me.LBL_ControlFlowTypeSlurry.Visible = True
					Me.FRM_StagnationControl.Visible = False
				Else
					Me.CMB_ControlFlowTypeSlurry.Visible = False
					Me.LBL_ControlFlowTypeSlurry.Visible = False
					Me.FRM_StagnationControl.Visible = True
				End If
		End Select
		
		' The speed text is cleared on every call, whatever the control type.
		Me.TXT_Speed.Text = ""
		' Focus moves to the setpoint box only outside loading, and only when the box can accept
		' focus.
		If Not LoadFlag Then
			With Me.TXT_ControlSetpoint
				If .Visible And .Enabled Then .Focus()
			End With
		End If
		
	End Sub
	
	''' <summary>
	''' Setting the usage to global edit hides the status tab; setting any other value does not show
	''' it again.
	''' </summary>
	Public Property FormUsage() As specwinUsageEnum
		Get
			FormUsage = mvarFormUsage
		End Get
		Set(ByVal Value As specwinUsageEnum)
			mvarFormUsage = Value
			
			If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
				Me.TAB_Status.TabVisible = False
			End If
		End Set
	End Property
	
	'UPGRADE_WARNING: Event TIM_ButtonFlash.Tick may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
		' Each tick alternates the button colour, but the count rises only on the switch to the
		' flash colour. With NumFlashes = 3 the button flashes three times, and the seventh tick
		' resets the count, stops the timer and restores the normal colour, about 1.75 s at the
		' 250 ms interval.
		With Me.BTN_PumpConfig
			' While the button is hidden or disabled, or a load is in progress, ticks change
			' nothing but the timer keeps running.
			If .Visible = True And .Enabled = True And LoadFlag = False Then
				If ButtonFlashCount < GeneralPref.NumFlashes Then
					If .BackColor = System.Drawing.SystemColors.Control Then
						ButtonFlashCount = ButtonFlashCount + 1
						.BackColor = FlashColor
					Else
						.BackColor = System.Drawing.SystemColors.Control
					End If
				Else
					ButtonFlashCount = 0
					TIM_ButtonFlash.Enabled = False
					.BackColor = System.Drawing.SystemColors.Control
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' Starts or stops the flash timer. A NumFlashes of 0 disables flashing entirely, and every
	''' other call resets the flash count.
	''' </summary>
	Private Sub ButtonFlash(ByRef State As Boolean)
		
		If GeneralPref.NumFlashes = 0 Then Exit Sub
		
		ButtonFlashCount = 0
		With Me.TIM_ButtonFlash
			' A True request while the timer is already running falls to the else branch, which
			' stops the flashing and restores the normal colour.
			If State = True And .Enabled = False Then
				.Interval = 250
				.Enabled = True
			Else
				.Enabled = False
				Me.BTN_PumpConfig.BackColor = System.Drawing.SystemColors.Control
			End If
		End With
		
	End Sub
	
	'UPGRADE_WARNING: Event BTN_PumpConfig.LostFocus may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub BTN_PumpConfig_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PumpConfig.Leave
		' Leaving the button always stops the flash and restores its colour.
		Call ButtonFlash(False)
	End Sub
	
	''' <summary>
	''' Replaces FormJctObj with a fresh temporary junction object initialised with junction type
	''' 17; any previous object is dropped first.
	''' </summary>
	Private Sub SetFormObj()
		
		FormJctObj = Nothing
		FormJctObj = New CJctCommon
		FormJctObj.ThisIsATempObj = True
		FormJctObj.InitializeJctType(17)
		
	End Sub
	
	Private Sub UpdateStatusList()
		
		' In EXE_Mode errors in the transfer or status listing are ignored so the list is still
		' refreshed; otherwise they propagate to the caller.
		If EXE_Mode = True Then
			On Error Resume Next
		End If
		
		' The pump data transfer runs before the status is listed, so LST_Undefined reflects
		' FormJctObj after that transfer.
		Call Transfer_Pump_Data(False)
		Call FormJctObj.ShowSpecWindowStatus(Me.LST_Undefined)
	End Sub
	
	''' <summary>
	''' Switches the form to view-only. OK is hidden, Cancel becomes Close, the jump and copy-from
	''' controls are disabled, and the read-only label takes OK's place.
	''' </summary>
	Private Sub SetupReadOnly()
		
		Me.BTN_OK.Visible = False
		
		Me.BTN_Cancel.Text = "Close"
		
		Me.BTN_Jump.Enabled = False
		Me.CMB_SameAs.Enabled = False
		Me.LBL_SameAs.Enabled = False
		Me.CMB_CustomList.Enabled = False
		Me.LBL_CustomList.Enabled = False
		
		With Me.LBL_ReadOnly
			.Left = Me.BTN_OK.Left
			.Top = Me.BTN_OK.Top
			.Visible = True
		End With
		
	End Sub
	
	''' <summary>
	''' Loads FormJctObj from custom junction CustomIndex and appends one temporary raw data slot
	''' per pump configuration. Existing slots keep their data but lose their configuration link.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
		
		If EXE_Mode = True Then
			On Error Resume Next
		End If
		
		' LoadFlag stays True until the loads below finish, which holds off focus changes and
		' button flashing triggered by control updates.
		LoadFlag = True
		
		If NumTempRawData = 0 Then
			Call SetupConfigRawData()
		End If

		Dim RawDataIndex As Integer
		Dim i As Integer
		For i = 1 To NumTempRawData
			' Existing raw data entries are marked -1 so that only the slots appended below are
			' tied to the new configurations.
			mvarRawDataConfigIndex(i) = -1
		Next i
		
		Dim StartIndex As Integer
		' New slots start after the existing ones. With 2 existing sets and 3 configurations,
		' StartIndex is 3, the count becomes 5, and slots 3 to 5 map to configurations 1 to 3.
		StartIndex = NumTempRawData + 1
		
		' The NPSH reference elevation text is saved here and put back after the loads below,
		' which may overwrite it.
		Dim TempElev As String = Me.TXT_NPSHRefElevation.Text
		With COMPDATA.CustomJctObj(CustomIndex)
			.SetUpCustomData(RawDataIndex, "")
		End With
		FormJctObj.SetInternalToCustomJct(COMPDATA.CustomJctObj(CustomIndex))
		FormJctObj.CustomName = COMPDATA.CustomJctObj(CustomIndex).CustomName
		Call TransferOptimizationData()
		
		NumTempRawData = NumTempRawData + FormJctObj.JPump.NumConfigs
		' ReDim Preserve keeps existing entries while growing the four parallel arrays, which must
		' stay the same length.
		ReDim Preserve mvarTempRawDataObj(NumTempRawData)
		ReDim Preserve mvarRawDataConfigIndex(NumTempRawData)
		ReDim Preserve mvarRawDataFileName(NumTempRawData)
		ReDim Preserve mvarTempRawDataOverwrite(NumTempRawData)
		
		For i = StartIndex To NumTempRawData
			
			mvarTempRawDataObj(i) = New CRawDataSet
			
			mvarTempRawDataObj(i).ResetNumYGroups(2) 'Set up default number of Y groups
			
			RawDataIndex = i - StartIndex + 1
			mvarRawDataConfigIndex(i) = RawDataIndex
			
			' Configurations without raw data keep an empty new data set and a blank file name.
			If COMPDATA.CustomJctObj(CustomIndex).IsThereRawData(RawDataIndex) = True Then
				
				mvarRawDataFileName(i) = "None"
				' The custom object's raw data is serialised and parsed into the new set, so the
				' temporary set is built from its own copy rather than sharing the custom object's
				' instance.
				Dim temp_Loadstring As String = COMPDATA.CustomJctObj(CustomIndex).RawData(RawDataIndex).BuildDataSetData(True)
				Dim temp_LoadIndex As Integer = 1
				With mvarTempRawDataObj(i)
					.ParseDataSetData(temp_Loadstring, temp_LoadIndex, True)
					
					.RefKey = "None"
				End With
				Call SetRawData(mvarTempRawDataObj(i), 1)

				' Stores the raw data manager's set count as it stands after SetRawData.
				mvarTempRawDataObj(i).TempObjIndex = RawDataManager.NumRawDataSets
			End If
		Next i
		' The custom object's loaded data is released only after every configuration's raw data
		' has been copied out.
		Call COMPDATA.CustomJctObj(CustomIndex).UnloadCustomData()
		
		' Pump data is loaded before the current configuration and its combos, and the checkbox
		' frames are arranged last.
		Call Load_PumpData()
		Call LoadCurrentConfig()
		Call SetCurrentConfigCombos()
		Call ArrangePumpModelCheckboxFrames()

		LoadFlag = False
		
		Me.TXT_NPSHRefElevation.Text = TempElev
		
		' When highlighting is on, toggling it twice reapplies it to the freshly loaded controls.
		If HighlightOn = True Then Call ToggleHighlightTwice()
		
	End Sub
End Class
