' Fills the control valve form's controls from the valve data held in FormJctObj.JControlValve,
' and reacts when the constraint selection changes. Load_ControlValveData first clears the data
' grids. It then sets option buttons, text boxes and unit combos from the stored codes, fills the
' percent-open and transient grids row by row, and loads the event selections. Shared junction
' data, custom junctions and design alerts come next, and the tab indicators are refreshed last,
' once every control holds its loaded value. Loading writes back to the valve object in one place:
' negative transient codes are reset to zero.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm, iCommonJunctionTransientform

	'Used to load valve information
	Private Sub Load_ControlValveData()

		' In EXE_Mode any runtime error is skipped and the next statement runs, so a failed step
		' leaves its control unset while the rest of the form still loads.
		If EXE_Mode Then On Error Resume Next

		Dim B, S, FirstIndex, LastIndex As Integer
		Dim Found As Boolean
		Dim ctlunits As String
		Dim iV As Single

		' Only cell content is cleared, so values from an earlier load don't stay in rows the new
		' data doesn't cover.
		With GRD_ControlTransientData_FirstTransient
			.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
		End With
		With GRD_ControlTransientData_SecondTransient
			.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
		End With
		With GRD_FailureTransientData_ClosingTransient
			.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
		End With
		With GRD_FailureTransientData_OpeningTransient
			.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
		End With
		With GRD_PctOpen
			.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
		End With

		SetupJctName(Me)
		If CurrentJctIndex > 0 Then SetConnectedPipeLabels()

		' OriginalCustomData is filled only for a junction with a custom name, and stays empty
		' otherwise.
		OriginalCustomData = ""
		If Not EmptyString(FormJctObj.CustomName) Then
			SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JControlValve.BuildJctTypeData(True)
		End If

		With FormJctObj.JControlValve
			TXT_Control.Text = ""
			TXT_ID.Text = ""
			TXT_Xt.Text = ""
			Load_Temperature_Units(CMB_InitialTemperatureUnits)
			ClearOptions(FRM_ValveType)
			Select Case .ValveType
				Case 0
					OPT_ValveType_PRV.Checked = True
				Case 1
					OPT_ValveType_PSV.Checked = True
				Case 2
					OPT_ValveType_FCV.Checked = True
				Case 3
					OPT_ValveType_PDCV.Checked = True
			End Select
			' Stagnation versus static is read only for valve types 0 and 1; other types leave
			' these options as they were.
			If .ValveType <= 1 Then
				Select Case .Stagnation
					Case 0
						OPT_Stagnation_Stagnation.Checked = True
					Case 1
						OPT_Stagnation_Static.Checked = True
				End Select
			End If
			ClearOptions(FRM_Control)
			' Only valve type 2 reads the stored control type; every other type gets the pressure
			' option.
			If .ValveType = 2 Then
				Select Case .ControlType
					Case 0
						OPT_ControlType_Head.Checked = True
					Case 1
						OPT_ControlType_Pressure.Checked = True
				End Select
			Else
				OPT_ControlType_Pressure.Checked = True
			End If
			' For types 0, 1 and 3, the preferred pressure units are selected first and the stored
			' units after that. Found holds only the second result, so the control value appears
			' only when the stored units match a combo entry.
			If (.ValveType <= 1 Or .ValveType = 3) And UnitsExist(.ControlUnits) Then
				ctlunits = GetPreferredPressureUnits(ParameterData.PressureType, False)
				Found = Change_ComboBox_ListIndex(CMB_ControlUnits, ctlunits, False, False, False)
				Found = Change_ComboBox_ListIndex(CMB_ControlUnits, .ControlUnits, False, False, False)
				If Found Then TXT_Control.Text = ToSTR(.ControlValue)
			ElseIf .ValveType = 2 And UnitsExist(.ControlUnits) Then
				If Change_ComboBox_ListIndex(CMB_ControlUnits, .ControlUnits, False, False, False) Then TXT_Control.Text = ToSTR(.ControlValue)
			Else
				OPT_ControlType_Pressure.Checked = True
			End If
			SetCheckBox(CHK_AlwaysControl, .AlwaysControl)
			SetCheckBox(CHK_DefaultFailure, .UseDefaultFailureAction)
			' Inlet and outlet failure actions are shown only when the default failure action is
			' off. A negative code selects open fully, as does code 0.
			If Not .UseDefaultFailureAction Then
				If .FailureActionInlet >= 0 Then
					Select Case .FailureActionInlet
						Case 0
							OPT_FailureInlet_OpenFully.Checked = True
						Case 1
							OPT_FailureInlet_Close.Checked = True
					End Select
				Else
					OPT_FailureInlet_OpenFully.Checked = True
				End If
				If .FailureActionOutlet >= 0 Then
					Select Case (.FailureActionOutlet)
						Case 0
							OPT_FailureOutlet_OpenFully.Checked = True
						Case 1
							OPT_FailureOutlet_Close.Checked = True
					End Select
				Else
					OPT_FailureOutlet_OpenFully.Checked = True
				End If
			End If
			' A control type of 3 skips the whole loss section, so its controls keep whatever they
			' held before.
			If .ControlType <> 3 Then
				ClearOptions(FRM_Loss)
				TXT_Loss.Text = ""
				TXT_LossSourceFixed.Text = ""
				Select Case .LossType
					Case -1
						OPT_Loss_None.Checked = True
					Case 0
						OPT_Loss_Cv.Checked = True
					Case 7
						OPT_Loss_KvConstant.Checked = True
					Case 1
						OPT_Loss_K.Checked = True
				End Select
				Select Case .LossType
					Case 0, 7
						' The fixed-loss option is used only when CvKvFromTable is 0 and
						' FullOpenLoss is positive. For example, table flag 0 with loss 0 selects
						' the open-percent table instead, and leaves the fixed-loss box empty.
						If .CvKvFromTable = 0 And .FullOpenLoss > 0 Then
							TXT_LossSourceFixed.Text = ToSTR(.FullOpenLoss)
							OPT_FixedLoss.Checked = True
						Else
							OPT_FromOpenPctTable.Checked = True
						End If
						If .FullOpenXt > 0 Then TXT_Xt.Text = .FullOpenXt
						If UnitsExist(.IDUnits) Then
							If Change_ComboBox_ListIndex(CMB_IDUnits, .IDUnits, False, False, False) Then TXT_ID.Text = .ID
						End If
					Case 1
						TXT_Loss.Text = ToSTR(.FullOpenLoss)
				End Select
			End If

			' Headers are set before the rows are sized and filled below.
			LoadPctOpenGridHeaders(False)

			With FormJctObj.JControlValve.OpenPctInfo

				' Rows are sized to NumDataPoints and data starts at grid row 1. Column 1 takes
				' the X value and columns 2 to 4 take Y groups 1 to 3.
				ResetMaxGridRowsOnDataLoad(GRD_PctOpen, .NumDataPoints, 1, True)

				For B = 1 To .NumDataPoints
					GRD_PctOpen.set_TextMatrix(B, 1, ToSTR(.XValue(B)))
					' A Y value at or below the GetSpecialOutputFlags(0, True) threshold is shown
					' as a blank cell instead of a number.
					If .YValue(B, 1) > GetSpecialOutputFlags(0, True) Then
						GRD_PctOpen.set_TextMatrix(B, 2, ToSTR(.YValue(B, 1)))
					Else
						GRD_PctOpen.set_TextMatrix(B, 2, "")
					End If
					If .YValue(B, 2) > GetSpecialOutputFlags(0, True) Then
						GRD_PctOpen.set_TextMatrix(B, 3, ToSTR(.YValue(B, 2)))
					Else
						GRD_PctOpen.set_TextMatrix(B, 3, "")
					End If
					If .YValue(B, 3) > GetSpecialOutputFlags(0, True) Then
						GRD_PctOpen.set_TextMatrix(B, 4, ToSTR(.YValue(B, 3)))
					Else
						GRD_PctOpen.set_TextMatrix(B, 4, "")
					End If
				Next

				' The flow area units combo is set from the units of Y group 2.
				Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .YUnits(2), False, False, False)

			End With

			LoadTransientGridHeaders()

			FirstIndex = 0
			LastIndex = 1
			' B runs only over 0 and 1, so only the first and second control transient grids and
			' repeat boxes are filled here.
			For B = FirstIndex To LastIndex
				If B > 1 Then Exit For
				With .TransientData((B))
					Select Case B
						Case 0
							ResetMaxGridRowsOnDataLoad(GRD_ControlTransientData_FirstTransient, .NumDataPoints, 1, True)
							For S = 1 To .NumDataPoints
								' Time values already in the preferred time units are shown as
								' stored. Otherwise each value is multiplied by the conversion
								' factor between the two units, so a value of 2 with a factor of
								' 60 shows as 120.
								If ParameterData.PreferredUnits(ETimeVariables.evTime) = .XUnits Then
									GRD_ControlTransientData_FirstTransient.set_TextMatrix(S, 1, ToSTR(.XValue(S)))
								Else
									iV = .XValue(S) * GetConversionFactor(ETimeVariables.evTime, .XUnits,
									ParameterData.PreferredUnits(ETimeVariables.evTime))
									GRD_ControlTransientData_FirstTransient.set_TextMatrix(S, 1, FormatStandard(iV, True))
								End If
								If .YValue(S, 1) > GetSpecialOutputFlags(0, True) Then
									GRD_ControlTransientData_FirstTransient.set_TextMatrix(S, 2, ToSTR(.YValue(S, 1)))
								Else
									GRD_ControlTransientData_FirstTransient.set_TextMatrix(S, 2, "")
								End If
								' The third column is filled only when overrides are on, B is 0
								' and the data has more than one Y group. So only the first
								' transient grid can get it.
								If UseControlValveOverrides And B = 0 And .NumYGroups > 1 Then
									If .YValue(S, 2) > GetSpecialOutputFlags(0, True) Then
										GRD_ControlTransientData_FirstTransient.set_TextMatrix(S, 3, ToSTR(.YValue(S, 2)))
									Else
										GRD_ControlTransientData_FirstTransient.set_TextMatrix(S, 3, "")
									End If
								End If
							Next
						Case 1
							ResetMaxGridRowsOnDataLoad(GRD_ControlTransientData_SecondTransient, .NumDataPoints, 1, True)
							For S = 1 To .NumDataPoints
								If ParameterData.PreferredUnits(ETimeVariables.evTime) = .XUnits Then
									GRD_ControlTransientData_SecondTransient.set_TextMatrix(S, 1, ToSTR(.XValue(S)))
								Else
									iV = .XValue(S) * GetConversionFactor(ETimeVariables.evTime, .XUnits,
									ParameterData.PreferredUnits(ETimeVariables.evTime))
									GRD_ControlTransientData_SecondTransient.set_TextMatrix(S, 1, FormatStandard(iV, True))
								End If
								If .YValue(S, 1) > GetSpecialOutputFlags(0, True) Then
									GRD_ControlTransientData_SecondTransient.set_TextMatrix(S, 2, ToSTR(.YValue(S, 1)))
								Else
									GRD_ControlTransientData_SecondTransient.set_TextMatrix(S, 2, "")
								End If
								If UseControlValveOverrides And B = 0 And .NumYGroups > 1 Then
									If .YValue(S, 2) > GetSpecialOutputFlags(0, True) Then
										GRD_ControlTransientData_SecondTransient.set_TextMatrix(S, 3, ToSTR(.YValue(S, 2)))
									Else
										GRD_ControlTransientData_SecondTransient.set_TextMatrix(S, 3, "")
									End If
								End If
							Next
						Case 2
							ResetMaxGridRowsOnDataLoad(GRD_FailureTransientData_ClosingTransient, .NumDataPoints, 1, True)
							For S = 1 To .NumDataPoints
								If ParameterData.PreferredUnits(ETimeVariables.evTime) = .XUnits Then
									GRD_FailureTransientData_ClosingTransient.set_TextMatrix(S, 1, ToSTR(.XValue(S)))
								Else
									iV = .XValue(S) * GetConversionFactor(ETimeVariables.evTime, .XUnits,
									ParameterData.PreferredUnits(ETimeVariables.evTime))
									GRD_FailureTransientData_ClosingTransient.set_TextMatrix(S, 1, FormatStandard(iV, True))
								End If
								If .YValue(S, 1) > GetSpecialOutputFlags(0, True) Then
									GRD_FailureTransientData_ClosingTransient.set_TextMatrix(S, 2, ToSTR(.YValue(S, 1)))
								Else
									GRD_FailureTransientData_ClosingTransient.set_TextMatrix(S, 2, "")
								End If
								If UseControlValveOverrides And B = 0 And .NumYGroups > 1 Then
									If .YValue(S, 2) > GetSpecialOutputFlags(0, True) Then
										GRD_FailureTransientData_ClosingTransient.set_TextMatrix(S, 3, ToSTR(.YValue(S, 2)))
									Else
										GRD_FailureTransientData_ClosingTransient.set_TextMatrix(S, 3, "")
									End If
								End If
							Next
						Case 3
							ResetMaxGridRowsOnDataLoad(GRD_FailureTransientData_OpeningTransient, .NumDataPoints, 1, True)
							For S = 1 To .NumDataPoints
								If ParameterData.PreferredUnits(ETimeVariables.evTime) = .XUnits Then
									GRD_FailureTransientData_OpeningTransient.set_TextMatrix(S, 1, ToSTR(.XValue(S)))
								Else
									iV = .XValue(S) * GetConversionFactor(ETimeVariables.evTime, .XUnits,
									ParameterData.PreferredUnits(ETimeVariables.evTime))
									GRD_FailureTransientData_OpeningTransient.set_TextMatrix(S, 1, FormatStandard(iV, True))
								End If
								If .YValue(S, 1) > GetSpecialOutputFlags(0, True) Then
									GRD_FailureTransientData_OpeningTransient.set_TextMatrix(S, 2, ToSTR(.YValue(S, 1)))
								Else
									GRD_FailureTransientData_OpeningTransient.set_TextMatrix(S, 2, "")
								End If
								If UseControlValveOverrides And B = 0 And .NumYGroups > 1 Then
									If .YValue(S, 2) > GetSpecialOutputFlags(0, True) Then
										GRD_FailureTransientData_OpeningTransient.set_TextMatrix(S, 3, ToSTR(.YValue(S, 2)))
									Else
										GRD_FailureTransientData_OpeningTransient.set_TextMatrix(S, 3, "")
									End If
								End If
							Next
					End Select
				End With
				Select Case B
					Case 0
						' Each repeat check box follows the RepeatTransient flag of its own
						' transient index.
						SetCheckBox(CHK_RepeatControlTransient_FirstTransient, .RepeatTransient(B))
					Case 1
						SetCheckBox(CHK_RepeatControlTransient_SecondTransient, .RepeatTransient(B))
				End Select
			Next B

			' Negative codes are reset to 0 in the valve object itself, so the option selects
			' below always find a matching case.
			If .PctDependentValues < 0 Then .PctDependentValues = 0
			If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
			If .AbsoluteTime < 0 Then .AbsoluteTime = 0
			ClearOptions(FRM_ControlTransientData)
			ClearOptions(FRM_ApplyTransient)
			ClearOptions(FRM_Event)
			ClearOptions(FRM_FailureTransientData)
			Select Case .PctDependentValues
				Case 0
					OPT_AbsoluteTransient_Absolute.Checked = True
				Case 1
					OPT_AbsoluteTransient_Relative.Checked = True
			End Select
			Select Case .PctDependentValuesFailure
				Case 0
					OPT_AbsoluteTransientFailure_Absolute.Checked = True
				Case 1
					OPT_AbsoluteTransientFailure_Relative.Checked = True
			End Select
			Select Case .AbsoluteTime
				Case 0
					OPT_StartTransient_Time.Checked = True
				Case 1
					OPT_StartTransient_Single.Checked = True
				Case 2
					OPT_StartTransient_DualCyclic.Checked = True
				Case 3
					OPT_StartTransient_DualSequential.Checked = True
			End Select
			' The set point option is always selected on load, whatever the stored data holds.
			OPT_TransientParameter_SetPoint.Checked = True
			FirstIndex = 0
			LastIndex = 1
			For B = FirstIndex To LastIndex
				Select Case B
					Case 0
						' And binds tighter than Or, so the first event loads when AbsoluteTime is
						' at least 1 and the second when it is at least 2. For example,
						' AbsoluteTime 1 fills only the first event's controls.
						If B = 0 And .AbsoluteTime >= 1 Or B = 1 And .AbsoluteTime >= 2 Then
							LoadEventsinCombo(CMB_EventParameter_FirstEvent)

							' A negative event parameter leaves all of that event's combos
							' unselected. For each combo, a lookup result below 0 keeps its
							' current selection.
							If .EventParameter(B) >= 0 Then
								S = CMB_EventParameter_FirstEvent.AFTListGetIndex((.EventParameter(B)))
								If S >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = S
								' When the parameter maps to list index 0, the multi-condition
								' control's ID is built from the event operator padded to three
								' digits, so operator 5 gives "M005".
								If S = 0 Then
									CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format$(.EventOperator(B), "000")
								End If
								S = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(B))
								If S >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = S
								If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(B), False, False, False) Then TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(B))
								S = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(B))
								If S >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = S
								S = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(B))
								If S >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = S
								S = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(B))
								If S >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = S
								S = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(B))
								If S >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = S
							End If
						End If
					Case 1
						' Same steps as the first event, applied to the second event's controls.
						If B = 0 And .AbsoluteTime >= 1 Or B = 1 And .AbsoluteTime >= 2 Then
							LoadEventsinCombo(CMB_EventParameter_SecondEvent)
							If .EventParameter(B) >= 0 Then
								S = CMB_EventParameter_SecondEvent.AFTListGetIndex((.EventParameter(B)))
								If S >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = S
								If S = 0 Then
									CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format$(.EventOperator(B), "000")
								End If
								S = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(B))
								If S >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = S
								If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(B), False, False, False) Then TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(B))
								S = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(B))
								If S >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = S
								S = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(B))
								If S >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = S
								S = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(B))
								If S >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = S
								S = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(B))
								If S >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = S
							End If
						End If
				End Select
			Next B

			' While automated sizing is in use, the sizing options are left untouched.
			If IsAutomatedSizingUsedAny() Then
			Else
				ClearOptions(FRM_Sizing)
				' Flags 2 and 3 both select the cost-report-only option. Any other flag except 0
				' leaves the frame with nothing selected after it was cleared.
				Select Case .OptimizeFlag
					Case 0
						OPT_IncludeCost_DoNotInclude.Checked = True
					Case 2
						OPT_IncludeCost_CostReportOnly.Checked = True
					Case 3
						OPT_IncludeCost_CostReportOnly.Checked = True
				End Select
			End If

			FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End With

		LoadCommonJctData(Me)

		If Not SettingOptimizationList Then LoadCustomJcts()

		With FormJctObj
			' The junction's design alert set IDs are copied into SaveDAIDs at indexes 1 to
			' NumDesignAlerts, with index 0 unused.
			NumSaveDAIDs = .NumDesignAlerts
			ReDim SaveDAIDs(NumSaveDAIDs)
			For B = 1 To .NumDesignAlerts
				SaveDAIDs(B) = .DesignAlertSetID(B)
			Next
			' The list is filled first, then only alerts whose version is 2 or higher are checked.
			' Lower-version IDs stay in SaveDAIDs but appear unchecked.
			DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 23, True)
			For B = 1 To .NumDesignAlerts
				If .DesignAlertVersion(B) >= 2 Then
					S = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(B))
					If S >= 0 Then LST_DesignAlerts.SetItemChecked(S, True)
				End If
			Next
		End With

		' The tab indicators run after every control is loaded, so they reflect the final loaded
		' state.
		CheckTransientOnTab()
		CheckOptionalDataOnTab()
		CheckDesignAlertsOnTab()

	End Sub

	''' <summary>
	''' Each sizing option passes its own pair of numbers, together with the count of selected
	''' constraints, to CheckOptimizationOnTab. If no option is checked, nothing is called.
	''' </summary>
	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_Constraints.SelectedIndexChanged

		If OPT_IncludeCost_DoNotInclude.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_All.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
		End If
	End Sub
End Class
