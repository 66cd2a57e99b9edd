' Handles the heat exchanger form's reactions to choosing a custom junction type, a heat exchanger
' model, a heat-rate curve fit, or another junction to copy from. The model combo handler enables
' or disables input boxes, unit combos and labels for each group of models, then stores the chosen
' model in the combo's Tag so the next change can be compared with it. Handlers treat LoadFlag =
' True as form loading rather than a user edit, and skip or hold back work while it is set.
' Copying from another junction stages data in JctObj(0), shows a selection dialog, copies the
' result back into FormJctObj, and reloads the controls with LoadFlag raised.
Option Compare Text
Partial Class HexForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

#Region "Initialization"
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        ' In EXE_Mode, any runtime error jumps to ErrHandler, which only restores the default
        ' cursor; outside EXE_Mode errors propagate to the caller.
        If EXE_Mode Then On Error GoTo ErrHandler
        Dim X As Integer
        'ignore change if (None) if selected or if no index selected
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub 'removed zlist
        ' While the form is being loaded the list change comes from code, not the user, so nothing
        ' is applied.
        If LoadFlag Then Exit Sub
        LoadFlag = True 'want changing things in form not to affect object data
        ' A result of zero or less is treated as "not found" in the user database.
        X = GetCustomCompIndex(CMB_CustomList.Text)
        ' The flag raised just above is lowered again before leaving, so later user edits are
        ' still processed after the warning.
        If X <= 0 Then
            ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            LoadFlag = False
            Exit Sub
        End If
        LoadDataFromCustomObj(X)
        Exit Sub
ErrHandler:
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
	
	''' <summary>
	''' Reconfigures the thermal inputs for the chosen model in two passes: the first Select sets
	''' fields by model group (constant heat rate, controlled temperature or enthalpy, overall heat
	''' transfer), and the second Select shows or hides the heat-rate curve tab, which only the
	''' variable heat rate model uses.
	''' </summary>
	Private Sub CMB_HeatExchangerType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_HeatExchangerType.SelectedIndexChanged
		Dim NewHexType As HexEnum
		Dim TempStr As String
		Dim Changed As Boolean
		
		' Only user-driven changes run ChkCustomVal on the custom list; changes made while loading
		' skip it.
		If LoadFlag = False Then
            ChkCustomVal(CMB_CustomList)
		End If
		
		'set form mode
        If CMB_HeatExchangerType.SelectedIndex < 0 Then Exit Sub 'removed zlist
        ' Each item's Value holds its HexEnum member, so the handler switches on the model, not on
        ' the displayed text.
        NewHexType = CMB_HeatExchangerType.SelectedItem.Value
		Select Case NewHexType
			Case HexEnum.HexHeatInConstant
				'heat rate constant
				CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
				CHK_HeatTransferSecondary.Enabled = False
				CMB_HeatTransferSecondary.Enabled = False
                LBL_HeatRate.Enabled = True
                ' Throughout this handler EnableTextBox is called with True, False, False for the
                ' box the model needs and with False, True, True for boxes it does not use.
                EnableTextBox(TXT_Thermal_HeatFlowIn, True, False, False)
                CMB_ThermalUnits_HeatFlowIn.Enabled = True
                EnableTextBox(TXT_Thermal_HeatTransferArea, False, True, True)
                EnableTextBox(TXT_Thermal_OverallHeatTransfer, False, True, True)
                EnableTextBox(TXT_Thermal_FlowRate, False, True, True)
                EnableTextBox(TXT_Thermal_SpecificHeat, False, True, True)
                EnableTextBox(TXT_Thermal_InletTemperature, False, True, True)
                EnableTextBox(TXT_Thermal_ControlledOutletTemperature, False, True, True)

                CMB_ThermalUnits_HeatTransferArea.Enabled = False
				CMB_ThermalUnits_OverallHeatTransfer.Enabled = False
				CMB_ThermalUnits_FlowRate.Enabled = False
				CMB_ThermalUnits_SpecificHeat.Enabled = False
				CMB_ThermalUnits_InletTemperature.Enabled = False
				CMB_ThermalUnits_ControlledOutletTemperature.Enabled = False
				LBL_ControlTemp.Enabled = False
				LBL_SecondFlowRate.Enabled = False
				LBL_SecondSpecificHeat.Enabled = False
				LBL_SecondInletTemp.Enabled = False
				LBL_SecondArea.Enabled = False
				LBL_SecondConvCoefficient.Enabled = False
				LBL_Secondary.Enabled = False
                With TXT_Thermal_HeatFlowIn
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
            Case HexEnum.HexControlledDischargeTempStag, HexEnum.HexControlledDischargeTempStatic, HexEnum.HexTemperatureStagRise, HexEnum.HexEnthalpyStagRise
				'controlled outlet temperature, controlled discharge temperature or constant temperature rise
				CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
				CHK_HeatTransferSecondary.Enabled = False
				CMB_HeatTransferSecondary.Enabled = False
                LBL_ControlTemp.Enabled = True 'label
                EnableTextBox(TXT_Thermal_ControlledOutletTemperature, True, False, False)
                CMB_ThermalUnits_ControlledOutletTemperature.Enabled = True
                Select Case NewHexType
					Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag
						LBL_ControlTemp.Text = "Controll&ed Outlet Temperature:"
						'Changed to Outlet temp 3/30/06
					Case HexEnum.HexTemperatureStagRise
						LBL_ControlTemp.Text = "Controll&ed Temperature Rise:"
					Case HexEnum.HexEnthalpyStagRise
						LBL_ControlTemp.Text = "Controll&ed Enthalpy Rise:"
				End Select
                'get default unit list for label
                TempStr = CMB_ThermalUnits_ControlledOutletTemperature.Text
                Select Case NewHexType
                    Case HexEnum.HexControlledDischargeTempStatic, HexEnum.HexControlledDischargeTempStag
                        Load_Temperature_Units(CMB_ThermalUnits_ControlledOutletTemperature)
                        ' Unit choice falls back in three steps: the previous unit, then the
                        ' preferred unit for this quantity, then the first list item if the list
                        ' is not empty. For example, switching from outlet temperature to enthalpy
                        ' rise loads enthalpy units; a temperature unit will not be found, so the
                        ' preferred enthalpy-rise unit is tried next.
                        Changed = Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, TempStr, False, False, False)
                        If Changed = False Then
                            Changed = Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, ParameterData.PreferredUnits(UnitsEnum.UnitsTemperature), False, False, False)
                            If Changed = False And CMB_ThermalUnits_ControlledOutletTemperature.AFTList.Count > 0 Then CMB_ThermalUnits_ControlledOutletTemperature.SelectedIndex = 0
                        End If
                    Case HexEnum.HexTemperatureStagRise
                        Load_Temperature_Units(CMB_ThermalUnits_ControlledOutletTemperature)
                        Changed = Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, TempStr, False, False, False)
                        If Changed = False Then
                            Changed = Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, ParameterData.PreferredUnits(UnitsEnum.UnitsTemperatureRise), False, False, False)
                            If Changed = False And CMB_ThermalUnits_ControlledOutletTemperature.AFTList.Count > 0 Then CMB_ThermalUnits_ControlledOutletTemperature.SelectedIndex = 0
                        End If
                    Case HexEnum.HexEnthalpyStagRise
                        Load_Enthalpy_Units(CMB_ThermalUnits_ControlledOutletTemperature)
                        Changed = Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, TempStr, False, False, False)
                        If Changed = False Then
                            Changed = Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, ParameterData.PreferredUnits(UnitsEnum.UnitsEnthalpyRise), False, False, False)
                            If Changed = False And CMB_ThermalUnits_ControlledOutletTemperature.AFTList.Count > 0 Then CMB_ThermalUnits_ControlledOutletTemperature.SelectedIndex = 0
                        End If
                End Select
                EnableTextBox(TXT_Thermal_HeatFlowIn, False, True, True)
                EnableTextBox(TXT_Thermal_HeatTransferArea, False, True, True)
                EnableTextBox(TXT_Thermal_OverallHeatTransfer, False, True, True)
                EnableTextBox(TXT_Thermal_FlowRate, False, True, True)
                EnableTextBox(TXT_Thermal_SpecificHeat, False, True, True)
                EnableTextBox(TXT_Thermal_InletTemperature, False, True, True)

                CMB_ThermalUnits_HeatFlowIn.Enabled = False
				CMB_ThermalUnits_HeatTransferArea.Enabled = False
				CMB_ThermalUnits_OverallHeatTransfer.Enabled = False
				CMB_ThermalUnits_FlowRate.Enabled = False
				CMB_ThermalUnits_SpecificHeat.Enabled = False
				CMB_ThermalUnits_InletTemperature.Enabled = False
				LBL_HeatRate.Enabled = False
				LBL_SecondFlowRate.Enabled = False
				LBL_SecondSpecificHeat.Enabled = False
				LBL_SecondInletTemp.Enabled = False
				LBL_SecondArea.Enabled = False
				LBL_SecondConvCoefficient.Enabled = False
				LBL_Secondary.Enabled = False
                With TXT_Thermal_ControlledOutletTemperature
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
            Case HexEnum.HexParallelFlow, HexEnum.HexCounterFlow, HexEnum.HexCrossFlowBothUnmixed, HexEnum.HexCrossFlowSystemMixed, HexEnum.HexCrossFlowSecondaryMixed, HexEnum.HexShellOnePassTubeTwoPass, HexEnum.HexShellTwoPassTubeFourPass
				'overall heat transfer
                EnableTextBox(TXT_Thermal_HeatFlowIn, True, False, False)
                EnableTextBox(TXT_Thermal_HeatTransferArea, True, False, False)
                EnableTextBox(TXT_Thermal_OverallHeatTransfer, True, False, False)
                EnableTextBox(TXT_Thermal_FlowRate, True, False, False)
                EnableTextBox(TXT_Thermal_SpecificHeat, True, False, False)
                EnableTextBox(TXT_Thermal_InletTemperature, True, False, False)

                CMB_ThermalUnits_HeatTransferArea.Enabled = True
				CMB_ThermalUnits_OverallHeatTransfer.Enabled = True
				CMB_ThermalUnits_FlowRate.Enabled = True
				CMB_ThermalUnits_SpecificHeat.Enabled = True
				CMB_ThermalUnits_InletTemperature.Enabled = True
				
				' The heat flow box enabled at the start of this case is disabled again here, so
				' for these models both heat flow and controlled outlet temperature end up
				' disabled.
				CMB_ThermalUnits_HeatFlowIn.Enabled = False
                EnableTextBox(TXT_Thermal_HeatFlowIn, False, True, True)
                CMB_ThermalUnits_ControlledOutletTemperature.Enabled = False
                EnableTextBox(TXT_Thermal_ControlledOutletTemperature, False, True, True)
                LBL_ControlTemp.Enabled = False
				LBL_HeatRate.Enabled = False
				LBL_SecondFlowRate.Enabled = True
				LBL_SecondSpecificHeat.Enabled = True
				LBL_SecondInletTemp.Enabled = True
				LBL_SecondArea.Enabled = True
				LBL_SecondConvCoefficient.Enabled = True
				LBL_Secondary.Enabled = True
                ' Tag still holds the previous model, because it is only updated at the end of
                ' this handler. If the previous model was already one of these heat transfer
                ' models, the secondary checkbox is left as the user set it. Otherwise it is
                ' enabled only when more than one heat exchanger type exists and CurrentJctIndex >
                ' 0; if not, it is unchecked and disabled.
                Select Case CInteger(CMB_HeatExchangerType.Tag, False)
                    Case HexEnum.HexCrossFlowBothUnmixed, HexEnum.HexCrossFlowSecondaryMixed, HexEnum.HexCrossFlowSystemMixed, HexEnum.HexCounterFlow, HexEnum.HexParallelFlow, HexEnum.HexShellOnePassTubeTwoPass, HexEnum.HexShellTwoPassTubeFourPass
                    Case Else
                        If NumberOfComponentTypes(CompEnum.CompHeatExchanger) > 1 And CurrentJctIndex > 0 Then
                            CHK_HeatTransferSecondary.Enabled = True
                        Else
                            CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
                            CHK_HeatTransferSecondary.Enabled = False
                        End If
                End Select
                With TXT_Thermal_HeatTransferArea
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
            ' Variable heat rate has no case of its own in the first Select; all of its setup
            ' happens in the second Select below.
            Case HexEnum.HexHeatInVariable 'communication interface - display tab
        End Select

        Select Case NewHexType
            Case HexEnum.HexHeatInVariable
                'communication interface
                CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_HeatTransferSecondary.Enabled = False
                CMB_HeatTransferSecondary.Enabled = False
                EnableTextBox(TXT_Thermal_HeatFlowIn, False, True, True)
                EnableTextBox(TXT_Thermal_HeatTransferArea, False, True, True)
                EnableTextBox(TXT_Thermal_OverallHeatTransfer, False, True, True)
                EnableTextBox(TXT_Thermal_FlowRate, False, True, True)
                EnableTextBox(TXT_Thermal_SpecificHeat, False, True, True)
                EnableTextBox(TXT_Thermal_InletTemperature, False, True, True)
                EnableTextBox(TXT_Thermal_ControlledOutletTemperature, False, True, True)

                CMB_ThermalUnits_HeatFlowIn.Enabled = False
				CMB_ThermalUnits_HeatTransferArea.Enabled = False
				CMB_ThermalUnits_OverallHeatTransfer.Enabled = False
				CMB_ThermalUnits_FlowRate.Enabled = False
				CMB_ThermalUnits_SpecificHeat.Enabled = False
				CMB_ThermalUnits_InletTemperature.Enabled = False
				CMB_ThermalUnits_ControlledOutletTemperature.Enabled = False
				LBL_HeatRate.Enabled = False
				LBL_ControlTemp.Enabled = False
				LBL_SecondFlowRate.Enabled = False
				LBL_SecondSpecificHeat.Enabled = False
				LBL_SecondInletTemp.Enabled = False
				LBL_SecondArea.Enabled = False
				LBL_SecondConvCoefficient.Enabled = False
				LBL_Secondary.Enabled = False
                TAB_HeatRateCurve.Visible = True
                BTN_HeatRateConstants.Visible = True
                TAB_HeatRateCurve.Enabled = True
                BTN_HeatRateConstants.Enabled = True
                ' Refreshes the curve display whenever the variable heat rate model is chosen,
                ' including while loading.
                DisplaySpecWinHeatRateCurveData(0)
                With BTN_HeatRateConstants
                    ' The colon keeps ButtonFlash inside the single-line If, so focus and flashing
                    ' happen only on user changes, never while loading.
                    If .Visible = True And .Enabled = True And Me.LoadFlag = False Then .Focus() : ButtonFlash(True)
                End With
            Case Else
                TAB_HeatRateCurve.Visible = False
                BTN_HeatRateConstants.Visible = False
                TAB_HeatRateCurve.Enabled = False
                BTN_HeatRateConstants.Enabled = False
        End Select
        ' Recording the model here is what lets the Tag check above tell a switch within the heat
        ' transfer group from a switch into it.
        CMB_HeatExchangerType.Tag = CStr(NewHexType)
        ' When highlighting is on (-1), it is toggled twice so it ends on again and is reapplied
        ' to the controls whose enabled state just changed.
        If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub
#End Region	
#Region "Control Methods"
    ''' <summary>
    ''' Shows the curve fit dialog modally for the heat rate data. On OK the data is read back from
    ''' the dialog, the curve display is refreshed and the graph tab is selected; on any other
    ''' result the form is left as it was.
    ''' </summary>
    Private Sub BTN_HeatRateConstants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_HeatRateConstants.Click
        If EXE_Mode Then On Error GoTo ErrHandler
        Dim frm As CurveFitConfigurationForm
        Dim X As System.Windows.Forms.DialogResult
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        ' Stops the flashing started when the variable heat rate model was selected.
        ButtonFlash(False)
        'form objects must be temporary because they are used in input from combo etc then destroyed
        '(can't tell that still using them
        frm = New CurveFitConfigurationForm()
        frm.ShowHexHeatRateData(Me)
        X = frm.ShowDialog(Me)
        Me.BringToFront()
        If Not X = System.Windows.Forms.DialogResult.OK Then
            ' On cancel, a temporary raw-data object with index 0 and no data points is released.
            With TempHeatRawDataObj
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempHeatRawDataObj = Nothing
            End With
            DisposeControls(frm)
            Exit Sub
        End If
        'CALCULATED STUFF
        'EXTERNAL CONTROLS - raw data
        frm.XferHexHeatRateDataFromForm(Me)
        LossControlArrangement(Me, 1)
        DisplaySpecWinHeatRateCurveData(0)
        TAB_HeatRateCurve.SelectedTab = TAB_HeatRateCurve_Graph
        DisposeControls(frm)
        Exit Sub
ErrHandler:
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
	
	''' <summary>
	''' Every keystroke is swallowed, so the list can only change through a pick, which always fires
	''' the change handler below.
	''' </summary>
	Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
		e.Handled = True
	End Sub
	
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        If EXE_Mode Then On Error GoTo ErrHandler
        Dim OtherJctIndex As Integer
        Dim OtherJctTag As Integer
        If LoadFlag Then Exit Sub
        Dim X As String = CMB_SameAs.Text
        If String.IsNullOrEmpty(X) Then Exit Sub
        ' The first entry, labelled "Parent Junction Data", copies parent data with tag 0 and the
        ' parent flag set. Any other entry is looked up in JctObj to get its junction number, and
        ' choosing the junction being edited does nothing.
        If X = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then 'Removed zlist
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue() 'Removed zlist
            CopyOtherJct(OtherJctIndex, 0, True) 'copies parent data into object 0
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue() 'Removed zlist
            OtherJctTag = JctObj(OtherJctIndex).Number
            If OtherJctIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If
        ' The selection is cleared after each copy, so the combo acts as a one-shot command and
        ' the same entry can be picked again.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = -1 Then ToggleHighlightTwice()
        Exit Sub
ErrHandler:
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' JctObj(0) serves as a staging slot. It is filled from the form, passed to the selection
    ''' dialog, and on confirmation copied back into FormJctObj. The ByRef arguments are read here
    ''' but never changed.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        If EXE_Mode Then On Error GoTo ErrHandler
        ' Index 0 is the staging slot itself, so there is no other junction to copy from.
        If OtherJctIndex = 0 Then Exit Sub
        ' Copying from a parent needs an existing junction, meaning CurrentJctIndex greater than
        ' 0.
        If CopyParentData = True And CurrentJctIndex = 0 Then Exit Sub
        'check if index not already taken in this junction
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing = True Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon()
            JctObj(0).InitializeJctType(CompEnum.CompHeatExchanger)
        End If
        'JUST_CHANGED_TO_COMPONENT
        Transfer_Hex_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, CInt(EnumObjectSetupCode.SetupFromObject))
        ' The same same-as dialog serves junctions here; the parent variant also receives the
        ' junction type through OtherJctType.
        Dim FormPipeObj As New PipeSameAsForm()
        With FormPipeObj
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData = True Then
                'TEMPORARY - PIPES CANNOT COPY FROM PARENT.
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel, FormJctObj is not touched. The staging slot is cleared only for existing
            ' junctions; with CurrentJctIndex 0 slot 0 is kept.
            If .Cancelled = True Then
                'delete the junction data if it was just entered
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                FormPipeObj = Nothing
                Exit Sub
            End If
            'NO INTERNAL CONTROLS
            'EXTERNAL CONTROLS
        End With
        FormPipeObj = Nothing

        ' The copy in this direction applies the confirmed dialog result to the junction being
        ' edited.
        FormJctObj.CopyMeFrom(JctObj(0), CInt(EnumObjectSetupCode.SetupFromObject)) 'junction gets user input

        LoadFlag = True 'want changing things in form not to affect object data
        ' Repopulating the controls raises their change events, such as the model combo handler
        ' above. With LoadFlag set, those handlers skip their user-only steps, such as
        ' ChkCustomVal and focusing the constants button.
        Load_HexData()
        LoadFlag = False
        'DELETE TEMP JUNCTION
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = -1 Then ToggleHighlightTwice()
        Exit Sub
ErrHandler:
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
#End Region

End Class
