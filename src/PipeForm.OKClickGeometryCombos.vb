' Handles the pipe dialog's OK button and several of its combo boxes, moving edits from the
' working copy FormPipeObj into the model's PipeObj array and keeping the dependent controls
' consistent while the user edits. On OK, the form data is pulled into FormPipeObj and compared
' with build strings captured on entry to decide whether existing output must be cleared. A
' buried-pipe depth check follows, and only then is the pipe committed, relabelled and
' re-registered in its design alert sets. Unit combos keep the previously selected unit in their
' Tag, so a typed value can be converted when the unit changes, and the Tag is rewritten
' afterwards. A geometry change re-selects the heat-transfer model to force that handler to
' rebuild the tab, and because of Option Compare Text every string comparison in this file ignores
' case.
Option Compare Text

Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form

	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		Dim TempObj As New CPipe
		Dim Row As Integer
		Dim sMsg As String
		Dim DAIndex As Integer
		Dim pbState As Boolean
		Dim DAIndex2 As Integer
		Dim TempInt As Integer
		Dim IsPipeDefinedResult As Integer
		
		' With EXE_Mode set, runtime errors are skipped and execution carries on with the next
		' statement; otherwise they propagate to the caller.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' A DataOnCloseOK of zero makes OK do nothing, so nothing is committed and the form stays
		' open.
		If DataOnCloseOK = 0 Then Exit Sub
		
		' This runs before the comparisons and copies below so that FormPipeObj reflects what is
		' currently on the form.
		TransferPipeData(True)
		
		If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then 'Need to prompt if data changes will wipe out existing output.
			' A different output-dependent build string means the edit would invalidate results,
			' so the user is asked first; cancelling sets SuppressClearOutput and leaves the
			' dialog open with nothing committed.
			If OutputDependentBuildStringUponEntry <> FormPipeObj.BuildData(True) Then
				
				SuppressClearOutput = False
				If GRAPHICS.UserCancelCheck(False) Then
					SuppressClearOutput = True
					Exit Sub
				End If
				ModelSavedStateAfterClose = GlobalMod.ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
			ElseIf FullBuildStringUponFormEntry <> FormPipeObj.BuildData(False) Then 
				ModelSavedStateAfterClose = GlobalMod.ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
			End If
		End If
		Cursor.Current = Cursors.WaitCursor
		
		If CMB_HeatTransferModel.AFTListSelectedValue = 7 Then
			' Heat-transfer model 7 is the buried pipe model, and the snapshot lets a failed depth
			' check below restore FormPipeObj to what it was before validation.
			TempObj.CopyMeFrom(FormPipeObj, 0)
			
		End If
		
		If CMB_HeatTransferModel.AFTListSelectedValue = 7 Then
			Dim AmbOD As Single
			AmbOD = Calc_ODAmb(FormPipeObj)
			With FormPipeObj
				If UnitsExist(.PipeSoilDepthUnits) Then
					' The depth is skipped entirely when its units are not recognised; otherwise
					' the depth in feet must be at least half of AmbOD, e.g. AmbOD 2 with depth
					' 0.8 gives 0.8 < 1.0 and is rejected.
					If .HTResistance(6).Thickness * Convert_To_Feet(.PipeSoilDepthUnits) < 0.5 * AmbOD Then
						sMsg = "The buried pipe depth must be greater than the outer radius of the buried pipe and inuslation."
						ShowMessage(sMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
						' On rejection the snapshot is restored and the handler exits, so PipeObj
						' is left untouched and the dialog stays open for correction.
						FormPipeObj.CopyMeFrom(TempObj, 0)
						TempObj = Nothing
						Exit Sub
					End If
				End If
			End With
			TempObj = Nothing
		End If
		
        With PipeObj(CurrentPipeIndex)

            ' Only here, after every check has passed, is the working copy written into the
            ' model's pipe.
            .CopyMeFrom(FormPipeObj, False)
            IsPipeDefinedResult = .IsPipeDefined(True)
            UpdateObjectLabel(PipeObj(CurrentPipeIndex).GoPipe)
            .UpdateLabel(True)

            ' This pipe's number is first removed from every design alert set and then added back
            ' for each set it lists, so sets the user removed no longer contain it; with
            ' NumDesignAlerts at zero it ends up in none.
            DesignAlertMgr.ClearObjTagFromAllSets(PipeObj(CurrentPipeIndex).Number)
            For Row = 1 To PipeObj(CurrentPipeIndex).NumDesignAlerts
                DAIndex = DesignAlertMgr.GetDAIndexFromSetID(PipeObj(CurrentPipeIndex).DesignAlertSetID(Row))
                DesignAlertMgr.AddObjectIndexToDASet(CurrentPipeIndex, DAIndex)
            Next Row

            If (GraphicsChange = True And CurrentPipeIndex > 0) Then
                'don't set model status to unsolved unless change is visible on layout
                SetModelStatus(False, False, True)
                ' IsPipeDefinedResult is an Integer combined with And, so any nonzero result
                ' counts; FORMMDI(3) is recomputed from AreAllObjDefined only when it is currently
                ' False.
                If IsPipeDefinedResult And Not FORMMDI(3) Then
                    FORMMDI(3) = COMPDATA.AreAllObjDefined
                End If
            End If

            If ParameterData.UseLastPipeAsDefault Then
                ' These values are stored only when UseLastPipeAsDefault is on.
                ParameterData.LastMaterial = .Material
                ParameterData.LastSize = .Size
                ParameterData.LastType = .MaterialType
            End If

        End With

		ModelChangeEffect(0, False, False)
		
		' The pipe number recorded here is what the Same As Previous button later uses to find its
		' source pipe.
		PreviousPipeTag = PipeObj(CurrentPipeIndex).Number
		PipeObj(CurrentPipeIndex).ScenarioName = ScenarioMgr.CurrentPathName
		
		Cursor.Current = Cursors.Default
		
		' DialogResult is set before Close so the caller sees OK.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		FORMMDI.UpdateStatusBarObjectInfo(True)
		
		Me.Close()
	End Sub
	
	Private Sub BTN_SameAsPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsPrev.Click
		' The stored pipe number is mapped to its array index, and CopyOtherPipe receives both the
		' index and the number.
		CopyOtherPipe(PipeIndexFromTag(PreviousPipeTag), PreviousPipeTag)
	End Sub
	
	Private Sub BTN_SetColors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetColors.Click
		With FORMMDI.CMDialogColor
			' The dialog opens on the label's current colour; Cancel leaves the label unchanged.
			.Color = LBL_PipeColor.BackColor
			.FullOpen = True
			Select Case .ShowDialog
				Case System.Windows.Forms.DialogResult.Cancel
					Exit Sub
				Case Else
					LBL_PipeColor.BackColor = .Color
			End Select
		End With
	End Sub
	
	Private Sub CMB_FlowParameterType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowParameterType.SelectedIndexChanged
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		With CMB_FlowParameterType
			' 0 loads volumetric, 1 mass and 2 velocity flow units into the initial-flow unit
			' list; any other value leaves the list as it is.
			Select Case .AFTListSelectedValue
				Case 0
					UNITS.Load_VolumetricFlowRate_Units(CMB_InitialFlowUnits)
				Case 1
					UNITS.Load_MassFlowRate_Units(CMB_InitialFlowUnits)
				Case 2
					UNITS.Load_Velocity_Units(CMB_InitialFlowUnits)
			End Select
		End With
	End Sub
	
	Private Sub CMB_FrictionDatabase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FrictionDatabase.SelectedIndexChanged
		Dim TempPipe As CPipeType
		Dim FrictionEqIndex As Integer
		Dim Hold As Boolean
		Dim TempCode As Integer
		Dim DiameterIndex, TypeIndex As Integer
		Dim TempFriction As Single
		Dim TempFrictionUnits As String
		Dim TempFrictionModel As Integer
		
		' No friction-equation selection means there is nothing to show.
		If CMB_FrictionDatabase.SelectedIndex < 0 Then Exit Sub
		
		
		With CMB_Material
			TempCode = .AFTListSelectedValue
		End With
		' A missing size or type becomes -1, and the guard below also rejects a value of 0, so
		' database friction is shown only when material, size and type all have positive values.
		If CMB_Size.SelectedItem Is Nothing Then
			DiameterIndex = -1
		Else
			DiameterIndex = CMB_Size.AFTListSelectedValue
		End If
		If CMB_Type.SelectedItem Is Nothing Then
			TypeIndex = -1
		Else
			TypeIndex = CMB_Type.AFTListSelectedValue
		End If
		With CMB_FrictionDatabase
			FrictionEqIndex = .AFTListSelectedValue
		End With
		If (TempCode > 0) And (DiameterIndex > 0) And (TypeIndex > 0) Then
			TempPipe = PipeMaterialList(TempCode).PipeSize(DiameterIndex).PipeType(TypeIndex)
			TXT_Friction.Text = ""
			With CMB_FrictionType
				' The friction-type combo is rebuilt with the single model that the database
				' defines for this equation and then selected, and the text box is disabled
				' because the value comes from the database.
				.BindStart()
				.AFTListAdd(GetRoughText(TempPipe.FrictionModel(FrictionEqIndex)), TempPipe.FrictionModel(FrictionEqIndex))
				.BindEnd()
				CMB_FrictionType.SelectedIndex = 0
			End With
			CommonControls.EnableTextBox(TXT_Friction, False, False, False)
			' Model 0 stores a length, which is converted from its stored units to feet and then
			' into preferred unit slot 10; e.g. a stored 0.0018 in becomes 0.00015 ft and about
			' 0.0457 mm.
			If TempPipe.FrictionModel(FrictionEqIndex) = 0 Then
				TempFriction = TempPipe.FrictionValue(FrictionEqIndex) * Convert_To_Feet(TempPipe.FrictionValueUnits(FrictionEqIndex)) * Convert_From_Feet(ParameterData.PreferredUnits(10))
				TempFrictionUnits = ParameterData.PreferredUnits(10)
				' If the preferred unit is not already listed, it is appended and selected so that
				' the displayed number and its unit agree.
				If Not Change_ComboBox_ListIndex(CMB_FrictionUnits, TempFrictionUnits, False, False, False) Then
					CMB_FrictionUnits.AFTListAdd(TempFrictionUnits, -1)
					Hold = Change_ComboBox_ListIndex(CMB_FrictionUnits, TempFrictionUnits, False, False, False)
				End If
				TXT_Friction.Text = ToSTR(TempFriction)
			ElseIf TempPipe.FrictionModel(FrictionEqIndex) = 10 Then 
				' Model 10 follows the same pattern but converts through s2/ft5 into preferred
				' slot 18.
				TempFriction = TempPipe.FrictionValue(FrictionEqIndex) * Convert_To_s2_ft5(TempPipe.FrictionValueUnits(FrictionEqIndex)) * Convert_From_s2_ft5(ParameterData.PreferredUnits(18))
				TempFrictionUnits = ParameterData.PreferredUnits(18)
				If Not Change_ComboBox_ListIndex(CMB_FrictionUnits, TempFrictionUnits, False, False, False) Then
					CMB_FrictionUnits.AFTListAdd(TempFrictionUnits, -1)
					Hold = Change_ComboBox_ListIndex(CMB_FrictionUnits, TempFrictionUnits, False, False, False)
				End If
				TXT_Friction.Text = ToSTR(TempFriction)
			Else
				' Other models show the raw database value and leave the box blank when it is zero
				' or negative.
				If TempPipe.FrictionValue(FrictionEqIndex) > 0.0# Then
					TXT_Friction.Text = ToSTR(TempPipe.FrictionValue(FrictionEqIndex))
				Else
					TXT_Friction.Text = ""
				End If
			End If
			TempPipe = Nothing
			With CMB_FrictionDatabase
				If .Enabled And .Visible Then .Focus()
			End With
		End If
	End Sub
	
	Private Sub CMB_FrictionUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FrictionUnits.SelectedIndexChanged
		Dim HoldText, CurrText As String
		Dim CurrValue, ConvValue As Single
		Dim ExistCurr, ExistConv As Boolean
		
		
		With CMB_FrictionUnits
			HoldText = .Text
			' A conversion happens only for a database value on an MST selection with a non-empty
			' text; Tag holds the unit that the text is currently in.
			If OPT_FrictionDatabase_Database.Checked And IsMSTSelected And Not TXT_Friction.Text = vbNullString Then
				HoldText = .Text
				CurrText = CStr(.Tag)
				CurrValue = CSingle(TXT_Friction.Text, False, False)
				ExistCurr = UnitsExist(HoldText)
				ExistConv = UnitsExist(CurrText)
				' If the new unit is not recognised but the old one is, the old unit stays in Tag,
				' so the next valid choice still converts from the text's real unit.
				If Not ExistCurr And ExistConv Then
					HoldText = CurrText
				ElseIf ExistCurr And ExistConv Then 
					' Conversion goes through feet, e.g. 0.5 with Tag ft and new unit in gives 6.
					ConvValue = CurrValue * Convert_To_Feet(CurrText) * Convert_From_Feet(HoldText)
					TXT_Friction.Text = ToSTR(ConvValue)
				End If
			End If
			.Tag = HoldText
		End With
	End Sub
	
	Private Sub CMB_Geometry_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Geometry.SelectedIndexChanged
		Dim InVal, InIndex As Integer
		Dim prompt As String
		
		' Setting this flag lets code change the geometry without the clearing and heat-transfer
		' side effects below.
		If SuppressGeometryChangedEvent Then Exit Sub
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' The geometry fields are cleared on every change because their meaning and units depend
		' on the geometry.
		TXT_NonCylinder1.Text = ""
		TXT_NonCylinder2.Text = ""

		' The first Select enables the fields: geometry 0 uses neither, 3 uses only the first, and
		' all others use both.
		Select Case getGeometryIndex()

			Case 0
				CommonControls.EnableTextBox(TXT_NonCylinder1, False, True, False)
				CommonControls.EnableTextBox(TXT_NonCylinder2, False, True, False)
				LBL_NonCylinder1.Enabled = False
				LBL_NonCylinder2.Enabled = False
				CMB_NonCylinder1Units.Enabled = False
				CMB_NonCylinder2Units.Enabled = False

			Case 3
				CommonControls.EnableTextBox(TXT_NonCylinder1, True, True, False)
				CommonControls.EnableTextBox(TXT_NonCylinder2, False, True, False)
				LBL_NonCylinder1.Enabled = True
				LBL_NonCylinder2.Enabled = False
				CMB_NonCylinder1Units.Enabled = True
				CMB_NonCylinder2Units.Enabled = False

			Case Else
				CommonControls.EnableTextBox(TXT_NonCylinder1, True, True, False)
				CommonControls.EnableTextBox(TXT_NonCylinder2, True, True, False)
				LBL_NonCylinder1.Enabled = True
				LBL_NonCylinder2.Enabled = True
				CMB_NonCylinder1Units.Enabled = True
				CMB_NonCylinder2Units.Enabled = True

		End Select

		Select Case getGeometryIndex()

			Case 0 'cylindrical
				' The inner-diameter box stays editable only for geometries 0 and 3; for 1, 2 and
				' 4 it is disabled and labelled as hydraulic diameter.
				LBL_InnerDiameter.Text = "Inner &Diameter:"
				UNITS.Load_Diameter_Units(CMB_InnerDiameterUnits)
				CommonControls.EnableTextBox(TXT_InnerDiameter, True, False, False)

			Case 1 'annulus
				LBL_NonCylinder1.Text = "&Outer Pipe ID:"
				LBL_NonCylinder2.Text = "Inn&er Pipe OD:"
				LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
				UNITS.Load_Diameter_Units(CMB_NonCylinder1Units)
				UNITS.Load_Diameter_Units(CMB_NonCylinder2Units)
				CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)

			Case 2 'noncylindrical
				LBL_NonCylinder1.Text = "Flo&w Area:"
				LBL_NonCylinder2.Text = "W&etted Perimeter:"
				LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
				UNITS.Load_Area_Units(CMB_NonCylinder1Units)
				UNITS.Load_Diameter_Units(CMB_NonCylinder2Units)
				CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)

			Case 3 'noncircular cross section coiled-tubing
				LBL_NonCylinder1.Text = "Coil Diameter:"
				LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
				UNITS.Load_Diameter_Units(CMB_NonCylinder1Units)
				UNITS.Load_Diameter_Units(CMB_NonCylinder2Units)
				CommonControls.EnableTextBox(TXT_InnerDiameter, True, False, False)

			Case 4 'noncircular duct flow
				LBL_NonCylinder1.Text = "Duct Width:"
				LBL_NonCylinder2.Text = "Duct Height:"
				LBL_InnerDiameter.Text = "Hydraulic &Diameter:"
				UNITS.Load_Diameter_Units(CMB_NonCylinder1Units)
				UNITS.Load_Diameter_Units(CMB_NonCylinder2Units)
				CommonControls.EnableTextBox(TXT_InnerDiameter, False, False, False)
		End Select
		
		' Tag holds the previously selected geometry value; on a real change, models 2, 5, 6 and 7
		' are switched to 0 and back, because their handler ignores a selection equal to
		' LastHTModelType and would otherwise not rebuild the tab for the new geometry.
		InIndex = CInteger(CStr(CMB_Geometry.Tag), False)
		If InIndex <> CMB_Geometry.AFTListSelectedValue Then
			If CMB_HeatTransferModel.AFTListSelectedValue = 2 Then
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(0)
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(2)
			ElseIf CMB_HeatTransferModel.AFTListSelectedValue = 5 Then 
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(0)
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(5)
			ElseIf CMB_HeatTransferModel.AFTListSelectedValue = 6 Then 
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(0)
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(6)
			ElseIf CMB_HeatTransferModel.AFTListSelectedValue = 7 Then 
				CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(0)
				' Geometry value 4 cannot use the buried model, so it falls back to model 2 with a
				' message instead of returning to 7.
				If CMB_Geometry.AFTListSelectedValue = 4 Then
					prompt = "The Buried Pipe heat transfer model cannot be used with Linear Resistance Geometry. The Heat Transfer Model was set to Convective Heat Transfer."
					ShowMessage(prompt, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(2)
				Else
					CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(7)
				End If
			End If
		End If
		
		If HighlightOn Then ToggleHighlightTwice()
	End Sub
	
	Private Sub CMB_HeatTransferModel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_HeatTransferModel.SelectedIndexChanged
		Dim prompt As Object
		Dim LastNumInsulationsIndex As Integer
		Dim HTModelType As Integer
		Dim InsulationPipeColor As Integer
		Dim InsulationHaze As Integer
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		LBL_HTAreaRatio.Visible = False
		TXT_HTAreaRatio.Visible = False
		
		' Outside loading, re-selecting the current model is ignored; LastHTModelType, written at
		' the end, is what makes this check work.
		If Not LoadFlag And CMB_HeatTransferModel.AFTListSelectedValue = LastHTModelType Then Exit Sub
		If CMB_HeatTransferModel.SelectedItem Is Nothing Then Exit Sub
		
		LastNumInsulationsIndex = CMB_NumInsulations.SelectedIndex
		' Leaving one of the grid models 2, 5, 6 or 7 saves the grid's insulation data first, so
		' ConfigureHeatTransferTab cannot lose it.
		If ((LastHTModelType = 2) Or (LastHTModelType = 5) Or (LastHTModelType = 6) Or (LastHTModelType = 7)) And Not LoadFlag Then
			TransferInsulationDataFromHTGrid()
		End If
		ConfigureHeatTransferTab(CMB_HeatTransferModel.AFTListSelectedValue)
		Select Case CMB_HeatTransferModel.AFTListSelectedValue
			Case 0, 1, 3, 4
				'nothing to do
			Case 2, 5, 6
				' Entering or leaving model 6 refills the insulation-count list with True or
				' False.
				If LastHTModelType <> 6 And CMB_HeatTransferModel.AFTListSelectedValue = 6 Then
					FillComboNumInsulations(True)
				ElseIf LastHTModelType = 6 And CMB_HeatTransferModel.AFTListSelectedValue <> 6 Then 
					FillComboNumInsulations(False)
				End If
				' Outside loading, the grid is refilled whenever the previous model differs from
				' the current one; given the early exit above, the Else branch runs only while
				' LoadFlag is set and restores the earlier insulation count.
				If LastHTModelType <> 2 And LastHTModelType <> 5 And LastHTModelType <> 6 And LastHTModelType <> 7 And Not LoadFlag Then
					TransferInsulationDataToHTGrid()
				ElseIf LastHTModelType = 2 And (CMB_HeatTransferModel.AFTListSelectedValue = 5 Or CMB_HeatTransferModel.AFTListSelectedValue = 6 Or CMB_HeatTransferModel.AFTListSelectedValue = 7) Or LastHTModelType = 5 And (CMB_HeatTransferModel.AFTListSelectedValue = 2 Or CMB_HeatTransferModel.AFTListSelectedValue = 6 Or CMB_HeatTransferModel.AFTListSelectedValue = 7) Or LastHTModelType = 6 And (CMB_HeatTransferModel.AFTListSelectedValue = 2 Or CMB_HeatTransferModel.AFTListSelectedValue = 5 Or CMB_HeatTransferModel.AFTListSelectedValue = 7) Or LastHTModelType = 7 And (CMB_HeatTransferModel.AFTListSelectedValue = 2 Or CMB_HeatTransferModel.AFTListSelectedValue = 5 Or CMB_HeatTransferModel.AFTListSelectedValue = 6) Then
					TransferInsulationDataToHTGrid()
				Else
					CMB_NumInsulations.AFTListSetSelectedItem(LastNumInsulationsIndex, True)
				End If
			Case 7
				If CMB_Geometry.AFTListSelectedValue = 4 Then
					prompt = "The Buried Pipe heat transfer model cannot be used with Linear Resistance Geometry. The Heat Transfer Model was set to Convective Heat Transfer."
					ShowMessage(prompt, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
					CMB_HeatTransferModel.SelectedIndex = CMB_HeatTransferModel.AFTListGetIndex(2)
				End If
				If LastHTModelType <> 7 And Not LoadFlag Then
					TransferInsulationDataToHTGrid()
				Else
					CMB_NumInsulations.AFTListSetSelectedItem(LastNumInsulationsIndex, True)
				End If
		End Select
		If HighlightOn Then ToggleHighlightTwice()
		If IsHeatTransferModeled And Not LoadFlag Then CheckHeatTransferOnTab()
		GRD_HeatTransfer.Refresh()
		' This records the model for the change check on the next call.
		LastHTModelType = CMB_HeatTransferModel.AFTListSelectedValue
	End Sub
	
	Private Sub CheckAdditionalLossesOnTab()
		Dim EquivLength As Single
		
		' ImageIndex 0 marks the tab as holding loss data and -1 clears the mark.
		With TAB_FittingsAndLosses
			.Text = TAB_FittingsAndLosses.Text.Trim()
			' With equivalent-length methods, the mark depends on a positive total length;
			' otherwise it depends on whether the summary list has items.
			If COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English Or COMPDATA.SystemData.AltLossFactorMethod = GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric Then
				EquivLength = CSingle(TXT_EquivLength_Total.Text, False, False)
				If EquivLength > 0 Then
					.ImageIndex = 0
				Else
					.ImageIndex = -1
				End If
			ElseIf LST_Summary.Items.Count > 0 Then 
				.ImageIndex = 0
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	Private Sub CMB_InnerDiameterUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InnerDiameterUnits.SelectedIndexChanged
		Dim HoldText, CurrText As String
		Dim CurrValue, ConvValue As Single
		
		Dim NonCylinder1Feet As Single
		Dim InnerDiameterFeet As Single
		Dim prompt As String
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' An unrecognised unit exits before Tag is rewritten, so Tag keeps the last valid unit.
		If Not UnitsExist(CMB_InnerDiameterUnits.Text) Then Exit Sub
		
		' For coiled tubing (geometry 3), the tube diameter must stay below the coil diameter;
		' e.g. a tube of 2 in against a coil of 1.5 in gives 0.167 ft ≥ 0.125 ft, and the tube
		' value is cleared.
		If getGeometryIndex() = 3 And Not TXT_NonCylinder1.Text = vbNullString And Not TXT_InnerDiameter.Text = vbNullString Then
			CurrText = CMB_InnerDiameterUnits.Text
			' Under MST the text is still in the previous unit, held in Tag, so that unit is used
			' for the comparison.
			If IsMSTSelected And CStr(CMB_InnerDiameterUnits.Tag) <> "" Then CurrText = CStr(CMB_InnerDiameterUnits.Tag)
			InnerDiameterFeet = Convert_To_Feet(CurrText) * CSingle(TXT_InnerDiameter.Text, False, False)
			NonCylinder1Feet = Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)
			If InnerDiameterFeet >= NonCylinder1Feet Then
				prompt = "A tube diameter greater than a coil diameter is not physically meaningful. Please select a tube diameter that is smaller than the coil diameter."
				ShowMessage(prompt, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				With TXT_InnerDiameter
					.Text = ""
					If .Visible And .Enabled Then .Focus()
				End With
			End If
		Else
			DiaChngEffect()
		End If
		
		With CMB_InnerDiameterUnits
			If Not TXT_InnerDiameter.Text = vbNullString Then
				' For MST or the derived hydraulic-diameter geometries 1, 2 and 4, the text is
				' converted from the Tag unit to the new one, e.g. 6 in becomes 0.5 ft; if either
				' unit is blank, the value is cleared instead.
				If IsMSTSelected Or (getGeometryIndex() = 1 Or getGeometryIndex() = 2 Or getGeometryIndex() = 4) Then
					HoldText = CMB_InnerDiameterUnits.Text
					CurrText = CStr(CMB_InnerDiameterUnits.Tag)
					CurrValue = CSingle(TXT_InnerDiameter.Text, False, False)
					If CurrText <> "" And HoldText <> "" Then
						ConvValue = CurrValue * Convert_To_Feet(CurrText) * Convert_From_Feet(HoldText)
						TXT_InnerDiameter.Text = ToSTR(ConvValue)
					Else
						TXT_InnerDiameter.Text = ""
					End If
				End If
			End If
			' The Tag is updated last so that the next change converts from this unit.
			.Tag = CMB_InnerDiameterUnits.Text
		End With
	End Sub
	
	Private Sub CMB_Length_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_Length.SelectedIndexChanged
	End Sub
	
	Private Sub CMB_LinkToPipe_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_LinkToPipe.SelectedIndexChanged
		Dim SelectPipe As Integer
		Dim SizeRangeIndex As Integer
		Dim SizeRangeName As String

		If EXE_Mode Then
			On Error Resume Next
		End If
		
		With CMB_LinkToPipe
			If .SelectedIndex >= 0 Then
                ' The entry's text starts with the linked pipe's number followed by a space; that
                ' number is mapped to the pipe's array index.
                SelectPipe = CInteger(.Text.Substring(0, .Text.IndexOf(" ")), False)
                SizeRangeIndex = PipeIndexFromTag(SelectPipe)
				SizeRangeName = PipeObj(SizeRangeIndex).PipeSizeRangeName
				If Not EmptyString(SizeRangeName) Then
					' SizeRangeIndex is reused here as the list position; the linked pipe's size
					' range is selected only when that pipe has a name and it appears in
					' LST_SizeRanges.
					SizeRangeIndex = Find_ListBox_ListIndex(LST_SizeRanges, SizeRangeName, False, False)
					If SizeRangeIndex >= 0 Then
						LST_SizeRanges.SetSelected(SizeRangeIndex, True)
					End If
				End If
			End If
		End With
	End Sub
End Class
