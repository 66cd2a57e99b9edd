' Copies the relief valve dialog's control values into the junction object being edited, and lays
' out that dialog. Transfer_ReliefValve_Data first writes the common junction data, then the valve
' fields through JDmg (FormJctObj.JReliefValve), calls TransferCvXtData and
' TransferOptimizationData, and then settles raw-data links, the custom name and design alerts.
' UpdateStatusList runs that transfer and then refreshes the status list. UpdateTransGraph
' rebuilds one transient table from its grid and graphs it, and ArrangeForm hides and moves
' controls. When EXE_Mode is set, a failed conversion skips only its own statement and the
' transfer carries on.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class ReliefValveForm
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' ChangeTag goes only to XferCommonJctData. The later branches depend on order: LossType must
	''' be stored before the loss value, restricted area and multiplier grid are read, and
	''' CrackPressure and ClosingType must be set before the blowdown fallback.
	''' </summary>
	Private Sub Transfer_ReliefValve_Data(ByVal ChangeTag As Boolean)

		Dim TypeData As String
		Dim AreaSourceType As datasourceEnum
		Dim Multiplier(9) As Single
		Dim i As Integer
		Dim j As Integer
		Dim TempString As String
		Dim TempAlertItem As AFTListItem
		If EXE_Mode Then On Error Resume Next

		Dim JDmg As CJctReliefValve

		XferCommonJctData(Me, ChangeTag)

		' JDmg is a local alias for FormJctObj.JReliefValve and is released near the end. If no
		' radio in a group is checked, that field keeps its previous value.
		JDmg = FormJctObj.JReliefValve
		If OPT_ValveType_Internal.Checked Then
			JDmg.ValveType = 1
		ElseIf OPT_ValveType_Exit.Checked Then 
			JDmg.ValveType = 2
		ElseIf OPT_ValveType_InlineExit.Checked Then 
			JDmg.ValveType = 3
		End If

		' Stored codes: Cv constant 0, Kv constant 7, CdA constant 12, K constant 1, resistance
		' curve 3, Cv variable 5, Kv variable 8.
		If OPT_Loss_CvConstant.Checked Then
			JDmg.LossType = 0
		ElseIf OPT_Loss_KvConstant.Checked Then 
			JDmg.LossType = 7
		ElseIf OPT_Loss_CdAConstant.Checked Then 
			JDmg.LossType = 12
		ElseIf OPT_Loss_KConstant.Checked Then 
			JDmg.LossType = 1
		ElseIf OPT_Loss_ResistanceCurve.Checked Then 
			JDmg.LossType = 3
		ElseIf OPT_Loss_CvVariable.Checked Then 
			JDmg.LossType = 5
		ElseIf OPT_Loss_KvVariable.Checked Then 
			JDmg.LossType = 8
		End If

		' FD, FL and ID start at zero and "None", so only the Cv/Kv branch below can set them.
		' Every other loss type saves zeros.
		JDmg.FD = 0
		JDmg.FL = 0
		JDmg.ID = 0
		JDmg.IDUnits = "None"
		' Curve and variable types (2, 3, 5, 8) have no single user loss value and store 0. CdA
		' (12) reads the Cd box, and the rest read TXT_Loss. An empty box stores -1, which keeps
		' it apart from a typed 0.
		Select Case JDmg.LossType
			Case 2, 3, 5, 8
				JDmg.LossValueUser = 0
			Case 12
				If Not String.IsNullOrEmpty(TXT_OrificeCd.Text) Then
					JDmg.LossValueUser = CSingle(TXT_OrificeCd.Text)
				Else
					JDmg.LossValueUser = -1
				End If
			Case Else
				If Not String.IsNullOrEmpty(TXT_Loss.Text) Then
					JDmg.LossValueUser = CSingle(TXT_Loss.Text)
				Else
					JDmg.LossValueUser = -1
				End If
		End Select

		' A user-specified area stores -1 as the API 526 designation instead of a list selection.
		If OPT_AreaSource_API526.Checked Then
			JDmg.CdADataSource = effectiveorfareaSourceEnum.API526
			JDmg.API526Designation = CMB_API526Designation.AFTListSelectedValue()
		ElseIf OPT_AreaSource_User.Checked Then 
			JDmg.CdADataSource = effectiveorfareaSourceEnum.UserSpecified
			JDmg.API526Designation = -1
		End If

		If Not String.IsNullOrEmpty(TXT_OrificeEffArea.Text) Then
			JDmg.FlowArea = CSingle(TXT_OrificeEffArea.Text)
			JDmg.FlowAreaUnits = CMB_OrificeEffArea_Units.Text
		Else
			JDmg.FlowArea = 0
			JDmg.FlowAreaUnits = "None"
		End If
		TransferCvXtData()

		' For Cv and Kv types (0, 7, 5, 8), RestrictedArea takes the xt text as a unitless value,
		' and FD, FL and ID are also read. Non-positive entries store 0. For example, xt "0.7"
		' stores 0.7 with units "None".
		If JDmg.LossType = 0 Or JDmg.LossType = 7 Or JDmg.LossType = 5 Or JDmg.LossType = 8 Then
			If CSingle(TXT_xt.Text) > 0 Then
				JDmg.RestrictedArea = CSingle(TXT_xt.Text)
			Else
				JDmg.RestrictedArea = 0
			End If
			JDmg.RestrictedAreaUnits = "None"
			If CSingle(TXT_FD.Text) > 0 Then
				JDmg.FD = CSingle(TXT_FD.Text)
			Else
				JDmg.FD = 0
			End If
			If CSingle(TXT_FL.Text) > 0 Then
				JDmg.FL = CSingle(TXT_FL.Text)
			Else
				JDmg.FL = 0
			End If
			If CSingle(TXT_ID.Text) > 0 Then
				JDmg.ID = CSingle(TXT_ID.Text)
				JDmg.IDUnits = CMB_IDUnits.Text
			Else
				JDmg.ID = 0
				JDmg.IDUnits = "None"
			End If

		ElseIf Not String.IsNullOrEmpty(TXT_RestrictedArea.Text) Then 
			' Other loss types take the optional CdA box and its units.
			JDmg.RestrictedArea = CSingle(TXT_RestrictedArea.Text)
			JDmg.RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
		Else
			JDmg.RestrictedArea = 0
			JDmg.RestrictedAreaUnits = "None"
		End If

		JDmg.CrackPressureType = 1
		If JDmg.CrackPressureType < 0 Then
			JDmg.CrackPressureType = ParameterData.PressureType
		End If

		' A pressure box that is disabled saves 0 and "None" even if it holds text.
		If Not String.IsNullOrEmpty(TXT_Pressure.Text) And TXT_Pressure.Enabled Then
			JDmg.CrackPressure = CSingle(TXT_Pressure.Text)
			JDmg.CrackPressureUnits = CMB_PressureUnits.Text
		Else
			JDmg.CrackPressure = 0
			JDmg.CrackPressureUnits = "None"
		End If

		If Not String.IsNullOrEmpty(TXT_BackPressure.Text) And TXT_BackPressure.Enabled Then
			JDmg.BackPressure = CSingle(TXT_BackPressure.Text)
			JDmg.BackPressureUnits = CMB_BackPressureUnits.Text
		Else
			JDmg.BackPressure = 0
			JDmg.BackPressureUnits = "None"
		End If

		' Opening codes are snap 0, time 1 and pressure 2. Closing adds never as 3.
		If OPT_OpenType_Snap.Checked Then
			JDmg.OpeningType = 0
		ElseIf OPT_OpenType_Time.Checked Then 
			JDmg.OpeningType = 1
		ElseIf OPT_OpenType_Pressure.Checked Then 
			JDmg.OpeningType = 2
		End If

		If OPT_CloseType_Snap.Checked Then
			JDmg.ClosingType = 0
		ElseIf OPT_CloseType_Time.Checked Then 
			JDmg.ClosingType = 1
		ElseIf OPT_CloseType_Pressure.Checked Then 
			JDmg.ClosingType = 2
		ElseIf OPT_CloseType_Never.Checked Then 
			JDmg.ClosingType = 3
		End If

		JDmg.Balanced = CBool(CHK_ConstantBackpressure.Checked)

		' With the variable-loss frame enabled, linear data (0) replaces LossValueUser set above
		' with the full-open loss. With the frame disabled, only the resistance-curve model gives
		' type 1.
		If FRM_VariableLossData.Enabled Then
			If OPT_LinearLoss.Checked Then
				JDmg.VariableDataType = 0
			ElseIf OPT_NonlinearLoss.Checked Then 
				JDmg.VariableDataType = 1
			End If
			Select Case JDmg.VariableDataType

				Case 0
					JDmg.LossValueUser = CSingle(TXT_FullOpenLoss.Text)
			End Select

		Else

			If OPT_Loss_ResistanceCurve.Checked Then
				JDmg.VariableDataType = 1
			Else
				JDmg.VariableDataType = 0
			End If

		End If

		' If no blowdown is entered and ClosingType is 3, blowdown copies the crack pressure and
		' its units. For example, a crack pressure of 150 psig gives a blowdown of 150 psig. This
		' is why crack pressure and closing type are stored first.
		If Not String.IsNullOrEmpty(TXT_BlowdownPressure.Text) And TXT_BlowdownPressure.Enabled Then
			JDmg.BlowdownPressure = CSingle(TXT_BlowdownPressure.Text)
			JDmg.BlowdownPressureUnits = CMB_BlowdownPressureUnits.Text
		ElseIf JDmg.ClosingType = 3 Then 
			JDmg.BlowdownPressure = JDmg.CrackPressure
			JDmg.BlowdownPressureUnits = JDmg.CrackPressureUnits
		Else
			JDmg.BlowdownPressure = 0
			JDmg.BlowdownPressureUnits = "None"
		End If

		If Not String.IsNullOrEmpty(TXT_Overpressure.Text) And TXT_Overpressure.Enabled Then
			JDmg.OverPressure = CSingle(TXT_Overpressure.Text)
			JDmg.OverPressureUnits = CMB_OverpressureUnits.Text
		Else
			JDmg.OverPressure = 0
			JDmg.OverPressureUnits = "None"
		End If
		JDmg.PresetProfileType = LST_Profiles.AFTListSelectedValue()

		JDmg.UseRemoteSensing = CBool(CHK_RemoteSensing.Checked)
		' A negative selection means no pipe and stores 0. Otherwise the selected value indexes
		' PipeObj, and the pipe's own Number is stored, not the list position.
		If CMB_RemotePipe.AFTListSelectedValue() < 0 Then
			JDmg.RemotePipeNumber = 0
		Else
			JDmg.RemotePipeNumber = PipeObj(CMB_RemotePipe.AFTListSelectedValue()).Number
		End If
		If OPT_RemoteInlet.Checked Then
			JDmg.RemoteLocationType = 1
		ElseIf OPT_RemoteOutlet.Checked Then 
			JDmg.RemoteLocationType = 2
		End If
		JDmg.UseSurgeAnticipation = CBool(CHK_SurgeAnticipation.Checked)

		' Unlike the pressure boxes, the setpoints are read without checking Enabled, so text in a
		' hidden box is still saved.
		If Not String.IsNullOrEmpty(TXT_RemoteSetpoint_High.Text) Then
			JDmg.RemoteSetpointHigh = CSingle(TXT_RemoteSetpoint_High.Text)
			JDmg.RemoteSetpointHighUnits = CMB_RemoteSetpointUnits_High.Text
		Else
			JDmg.RemoteSetpointHigh = 0
			JDmg.RemoteSetpointHighUnits = "None"
		End If

		If Not String.IsNullOrEmpty(TXT_RemoteSetpoint_Low.Text) Then
			JDmg.RemoteSetpointLow = CSingle(TXT_RemoteSetpoint_Low.Text)
			JDmg.RemoteSetpointLowUnits = CMB_RemoteSetpointUnits_Low.Text
		Else
			JDmg.RemoteSetpointLow = 0
			JDmg.RemoteSetpointLowUnits = "None"
		End If

		' SpecialCondition 0 gives ValveState 1, and any other value gives 0.
		If FormJctObj.SpecialCondition = 0 Then
			JDmg.ValveState = 1
		Else
			JDmg.ValveState = 0
		End If

		JDmg.BaseAreaUnits = "None"
		JDmg.BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue()
		' A missing selection (negative) falls back to type 0. Only types 2 and 3 read the user
		' base area.
		If JDmg.BaseAreaType < 0 Then JDmg.BaseAreaType = 0
		If JDmg.BaseAreaType = 2 Or JDmg.BaseAreaType = 3 Then
			JDmg.BaseAreaValue = CSingle(TXT_UserBaseArea.Text)
			JDmg.BaseAreaUnits = CMB_UserBaseAreaUnits.Text
		Else
			JDmg.BaseAreaValue = 0
			JDmg.BaseAreaUnits = "None"
		End If

		' The multiplier table is cleared and rebuilt from the grid, starting at row 1 below the
		' header. A row is kept only when column 1 is numeric. Cv/Kv constant types read columns 2
		' to 9. Other types read columns 2 to 5 and pass 1, 1, 1, 0 for the rest. A non-numeric
		' cell takes the value built from GetSpecialOutputFlags(3). Multiplier slots 0 and 1 are
		' never used.
		With GRD_LossMultiplier
			FormJctObj.JReliefValve.ClearAllLossMultipliers()
			FormJctObj.JReliefValve.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
			For i = 1 To .Rows - 1
				If IsNumeric(.TextMatrix(i, 1)) Then
					If FormJctObj.JReliefValve.LossType = 0 Or FormJctObj.JReliefValve.LossType = 7 Then
						For j = 2 To 9
							If IsNumeric(.TextMatrix(i, j)) Then
								Multiplier(j) = CSingle(.TextMatrix(i, j))
							Else
								Multiplier(j) = CSingle(ToSTR(GetSpecialOutputFlags(3)))
							End If
						Next j
						FormJctObj.JReliefValve.AddLossMultiplier_Arrow(CSingle(.TextMatrix(i, 1)), Multiplier(2), Multiplier(3), Multiplier(4), Multiplier(5), Multiplier(6), Multiplier(7), Multiplier(8), Multiplier(9))
					Else
						For j = 2 To 5
							If IsNumeric(.TextMatrix(i, j)) Then
								Multiplier(j) = CSingle(.TextMatrix(i, j))
							Else
								Multiplier(j) = CSingle(ToSTR(GetSpecialOutputFlags(3)))
							End If
						Next j
						FormJctObj.JReliefValve.AddLossMultiplier_Arrow(CSingle(.TextMatrix(i, 1)), Multiplier(2), Multiplier(3), Multiplier(4), Multiplier(5), 1, 1, 1, 0)

					End If
				End If
			Next i
		End With
		JDmg = Nothing

		TransferOptimizationData()

		' A pending raw-data object with overwrite mode above 0 is applied. Mode 3 also moves
		' every reference from the old file name to the new RefKey, so it runs before
		' RawDataFileName is replaced. The parentheses pass those properties as values, so the
		' call cannot write back into them. Otherwise a file name that differs from the stored
		' junction's gives mode 4, or -2 if the name is empty.
		If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
			SetRawData(TempRawDataObj, TempRawDataOverwrite)
			If TempRawDataOverwrite = 3 Then
				RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, (FormJctObj.RawDataFileName), (TempRawDataObj.RefKey), 0)
			End If
			FormJctObj.RawDataFileName = TempRawDataObj.RefKey
		ElseIf FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And Not EmptyString(FormJctObj.RawDataFileName) Then 
			TempRawDataOverwrite = 4
		ElseIf FormJctObj.RawDataFileName <> JctObj(CurrentJctIndex).RawDataFileName And EmptyString(FormJctObj.RawDataFileName) Then 
			TempRawDataOverwrite = -2
		End If

		' Rebuilds the type and scenario data against OriginalCustomData. Non-custom data is
		' stripped unless the form is editing a custom junction. If any field is still non-null,
		' the custom name is set to "None".
		If Not EmptyString(FormJctObj.CustomName) Then

			TypeData = FormJctObj.JReliefValve.BuildJctTypeData(True)
			TempString = FormJctObj.JReliefValve.BuildJctTypeScenarioData(3, 2, TypeData, 0, 2, OriginalCustomData, 0, 0, AreaSourceType, "", -1, 0, 0, 0)

			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
				TempString = FormJctObj.JReliefValve.RemoveNonCustomData(TempString)
			End If

			If Not AreAllFieldsNull(TempString, 0) Then FormJctObj.CustomName = "None"
		End If

		' Design alerts are cleared and re-added from the checked list items, so unchecking an
		' item removes that alert.
		With FormJctObj
			.ClearAllDesignAlerts()
			For Each TempAlertItem In LST_DesignAlerts.CheckedItems()
				.AddDesignAlert(TempAlertItem.Value, 2, objtypesEnum.objtypeJct)
			Next TempAlertItem
		End With

		Exit Sub

	End Sub

	''' <summary>
	''' Copies the form into FormJctObj with ChangeTag False, then lists the specifications still
	''' undefined in LST_Undefined. Errors are skipped only when EXE_Mode is set.
	''' </summary>
	Private Sub UpdateStatusList()

		If EXE_Mode Then On Error Resume Next

		Transfer_ReliefValve_Data(False)

		FormJctObj.ShowSpecWindowStatus(LST_Undefined)

		Exit Sub

	End Sub

	''' <summary>
	''' Index 0 uses the opening-transient grid and 1 the closing grid; any other value does
	''' nothing. The table is cleared first so it matches the grid exactly. A row counts only when
	''' both columns are numeric. Units come from header row 0 and are set, with the graph shown,
	''' only when at least one point was added.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)

		Dim i As Integer

		Select Case Index

			Case 0
				With GRD_TransientData_OpeningTransient
					FormJctObj.JReliefValve.ClearAllTransientData(Index)
					For i = 1 To .Rows - 1
						If IsNumeric(.TextMatrix(i, 1)) AndAlso IsNumeric(.TextMatrix(i, 2)) Then
							FormJctObj.JReliefValve.AddTransientData(Index, CSingle(.TextMatrix(i, 1)), CSingle(.TextMatrix(i, 2)))
						End If
					Next i
				End With
				With FormJctObj.JReliefValve.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_TransientData_OpeningTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_TransientData_OpeningTransient.TextMatrix(0, 2)
						DisplayQuickGraphData(Me, FormJctObj.JReliefValve.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
			Case 1
				With GRD_TransientData_ClosingTransient
					FormJctObj.JReliefValve.ClearAllTransientData(Index)
					For i = 1 To .Rows - 1
						If IsNumeric(.TextMatrix(i, 1)) AndAlso IsNumeric(.TextMatrix(i, 2)) Then
							FormJctObj.JReliefValve.AddTransientData(Index, CSingle(.TextMatrix(i, 1)), CSingle(.TextMatrix(i, 2)))
						End If
					Next i
				End With
				With FormJctObj.JReliefValve.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_TransientData_ClosingTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_TransientData_ClosingTransient.TextMatrix(0, 2)
						DisplayQuickGraphData(Me, FormJctObj.JReliefValve.TransientData(Index), "", "", "Junction J" & ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
		End Select

	End Sub

	''' <summary>
	''' Hides controls this junction type does not use and closes the gaps they leave. Several moves
	''' read a control's position before it is changed. For example, CloseType_Never takes
	''' Pressure's old top before Pressure moves up into the hidden Time option's slot.
	''' </summary>
	Private Sub ArrangeForm()

		Dim ReturnValue As Integer

		SetGridMaxRows(GRD_LossMultiplier, 1)
		SetFormStyles(Me, 0)

		TAB_Transient.TabVisible = False

		LBL_ElevationIn.Visible = False
		LBL_ElevationOut.Visible = False
		TXT_ElevationOut.Visible = False
		CHK_ElevationSame.Visible = False
		TXT_Elevation.Left = 18
		CMB_ElevationUnits.Left = 85
		FRM_Elevation.Height = ConvertTwipsToPixelsY(765)

		LST_Profiles.Visible = False
		LBL_TimeDataNote.Visible = False

		FRM_ClosingType.Left = FRM_OpeningType.Left
		FRM_OpeningType.Left = LST_Profiles.Left
		FRM_ClosingType.Top = FRM_ClosingType.Top + 5
		FRM_OpeningType.Top = FRM_OpeningType.Top + 5
		FRM_ClosingType.Height = FRM_ClosingType.Height - OPT_CloseType_Time.Height
		FRM_OpeningType.Height = FRM_OpeningType.Height - OPT_OpenType_Time.Height
		OPT_OpenType_Time.Visible = False
		OPT_CloseType_Time.Visible = False
		OPT_OpenType_Pressure.Top = OPT_OpenType_Time.Top
		OPT_CloseType_Never.Top = OPT_CloseType_Pressure.Top
		OPT_CloseType_Pressure.Top = OPT_CloseType_Time.Top
		FRM_ExitPressure.Top = LBL_PressureControlType.Top

		FRM_RemoteSensing.Visible = True
		CHK_RemoteSensing.Visible = True
		CHK_SurgeAnticipation.Visible = False
		LBL_RemoteSetpoint_Low.Visible = False
		TXT_RemoteSetpoint_Low.Visible = False
		CMB_RemoteSetpointUnits_Low.Visible = False
		' The low setpoint is hidden, so the setpoints frame ends 15 below the high units box. The
		' pipe picker and inlet/outlet options stack under it, and the outer frame's height
		' follows the last option.
		FRM_RemoteSetPoints.Height = CMB_RemoteSetpointUnits_High.Top + CMB_RemoteSetpointUnits_High.Height + 15
		LBL_RemotePipe.Top = FRM_RemoteSetPoints.Top + FRM_RemoteSetPoints.Height + 10
		CMB_RemotePipe.Top = FRM_RemoteSetPoints.Top + FRM_RemoteSetPoints.Height + 6
		OPT_RemoteInlet.Top = CMB_RemotePipe.Top + CMB_RemotePipe.Height + 3
		OPT_RemoteOutlet.Top = CMB_RemotePipe.Top + CMB_RemotePipe.Height + 3
		FRM_RemoteSensing.Height = OPT_RemoteInlet.Top + OPT_RemoteInlet.Height + 15
		FRM_RemoteSetPoints.Text = "Setpoints"

		' Bottom-aligns the remote sensing frame with the pressure frame, with the checkbox set 1
		' above the frame's top.
		FRM_RemoteSensing.Top = FRM_Pressure.Top + FRM_Pressure.Height - FRM_RemoteSensing.Height
		CHK_RemoteSensing.Top = FRM_RemoteSensing.Top - 1

		LBL_DisableInfo_RemoteSensing.Top = 318
		LBL_DisableInfo_RemoteSensing_NoPipes.Top = 338

		' The variable Cv/Kv options sit under the constants arrow button. The loss model frame
		' grows by that button's height plus 5 to make room.
		OPT_Loss_CvVariable.Top = BTN_ConstantsArrow.Top + BTN_ConstantsArrow.Height + 5
		OPT_Loss_KvVariable.Top = OPT_Loss_CvVariable.Top + OPT_Loss_CvVariable.Height
		FRM_VariableLossData.Top = OPT_Loss_KvVariable.Top + OPT_Loss_KvVariable.Height + 5

		FRM_LossModel.Height = FRM_LossModel.Height + BTN_ConstantsArrow.Height + 5

		OPT_Loss_ResistanceCurve.Visible = True
		OPT_Loss_CvConstant.Text = "Cv (A&NSI/ISA)"
		BTN_ConstantsArrow.Visible = True

		' Base area and restricted area frames are stacked below the resized loss model frame.
		FRM_BaseAreaType.Top = FRM_LossModel.Top + FRM_LossModel.Height + 8
		TXT_BaseArea.Top = FRM_BaseAreaType.Top + FRM_BaseAreaType.Height + 8

		FRM_RestrictedArea.Top = TXT_BaseArea.Top - 6

		FRM_LossModel.Text = "Subsonic Loss Model"
		FRM_RestrictedArea.Text = "C&dA (for Sonic Choking - Optional)"

		FRM_RateLimits.Visible = False

		OPT_InitialPressure_Head.Visible = False
		OPT_InitialPressure_Pressure.Visible = False

		OPT_SpecialCondition_Ignore.Visible = False
		FRM_Display.Height = 72
		FRM_SpecialCondition.Height = FRM_Display.Height

		TAB_Transient.TabVisible = False

		' Without automated sizing, the sizing tab becomes a cost-report tab in full-cost mode and
		' is hidden otherwise, and its constraint controls are hidden. With sizing in use, the tab
		' is also hidden.
		If IsAutomatedSizingUsedAny() = False Then

			If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
				TAB_Sizing.Text = "Cost"
				OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
				OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
				OPT_IncludeCost_All.Visible = False

				FRM_Sizing.Height = FRM_Sizing.Height - 20
				FRM_Sizing.Text = "Cost Report"
			Else
				TAB_Sizing.TabVisible = False
			End If

			LST_Constraints.Visible = False
			LBL_Constraints.Visible = False
			BTN_SizingSummary.Visible = False
			BTN_Constraints.Visible = False
			BTN_SelectConstraint_All.Visible = False
			BTN_SelectConstraint_None.Visible = False
			BTN_SelectConstraint_Invert.Visible = False
			LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
			LST_CostsInfo.Top = LST_CostsInfo.Top + 8
			LST_CostsInfo.Height = 212
			BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
			TAB_Curve_LossMultipliers.TabVisible = False
		Else
			TAB_Sizing.TabVisible = False
		End If

		ReturnValue = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer(0) {50}) '********************************************************************************************* Tab Fix
		' ComplexityLevel of 100 or more also hides remote sensing, design alerts, sizing, initial
		' temperature and the design frame, and moves the icon frame up under initial pressure.
		If ComplexityLevel >= 100 Then
			CHK_RemoteSensing.Visible = False
			FRM_RemoteSensing.Visible = False
			TAB_DesignAlerts.TabVisible = False
			TAB_Sizing.TabVisible = False

			LBL_InitialTemperature.Visible = False
			TXT_InitialTemperature.Visible = False
			CMB_InitialTemperatureUnits.Visible = False

			TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
			CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
			FRM_InitialPressure.Height = FRM_Display.Height

			FRM_Design.Visible = False
			FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
		End If

		TAB_Specs.SelectedIndex = 0

	End Sub
	''' <summary>
	''' Maps the cost option to OptimizeFlag: do not include 0, report only 2, all 3. If none is
	''' checked, the flag keeps its value. ArrangeForm can hide the "all" option, but a hidden radio
	''' that is checked is still read here.
	''' </summary>
	Private Sub TransferOptimizationData()

		If EXE_Mode Then On Error Resume Next

		With FormJctObj.JReliefValve
			If OPT_IncludeCost_DoNotInclude.Checked Then
				.OptimizeFlag = 0
			ElseIf OPT_IncludeCost_CostReportOnly.Checked Then 
				.OptimizeFlag = 2
			ElseIf OPT_IncludeCost_All.Checked Then 
				.OptimizeFlag = 3
			End If
		End With

		Exit Sub

	End Sub

End Class
