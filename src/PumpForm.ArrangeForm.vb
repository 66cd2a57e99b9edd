' Adapts the pump junction form for compressors and fans. ArrangeForm swaps images and captions,
' hides pump-only, transient, de-rating and sizing controls, and stacks frames relative to each
' other, so the order of its position steps matters. It sets LoadFlag True while it works, and the
' change handlers here skip their side effects while that flag is set. CheckTransientOnTab marks
' the transient tab with an icon when the first transient grid holds varying data.
' BTN_SetJctCost_Click edits a staged copy of the junction in slot 0 of JctObj through a cost
' dialog and copies it back only on OK.
Imports C1.Win.C1FlexGrid

Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iCommonJunctionTransientform
	
    ''' <summary>
    ''' Each Get builds a new Panel that belongs to no form, so every call returns a different empty
    ''' control and nothing set on one is kept; the other three transient properties below work the
    ''' same way.
    ''' </summary>
    Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
        Get
            Dim Failure As New System.Windows.Forms.Panel()
            Return Failure
        End Get
    End Property

    Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
        Get
            Dim Failure As New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
            Return Failure
        End Get
    End Property

    Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
        Get
            Dim Failure As New System.Windows.Forms.Button()
            Return Failure
        End Get
    End Property

    Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
        Get
            Dim Failure As New System.Windows.Forms.Button()
            Return Failure
        End Get
    End Property
	
	Private Sub ArrangeForm()
		
		' Called first so that the specific images, captions and sizes assigned below replace
		' anything the common style step sets.
		CommonControls.SetFormStyles(Me, 0)
		
		'SET DISPLAY IMAGES
		OPT_Category_Centrifugal.Image = My.Resources.Centrifugal_60x60__blue
		OPT_Category_Centrifugal.ImageAlign = Drawing.ContentAlignment.MiddleCenter
		OPT_Category_PD.Image = My.Resources.Positive_Displacement__60x60___green
		OPT_Category_PD.ImageAlign = Drawing.ContentAlignment.MiddleCenter
        OPT_Category_Fan.Image = My.Resources.Fan_Blade_5
        OPT_Category_Fan.ImageAlign = Drawing.ContentAlignment.MiddleCenter
        OPT_UpstreamJct.Image = My.Resources.Interstage_Bleed_60x60_back_Transparent
		OPT_DownstreamJct.Image = My.Resources.Interstage_Bleed_60x60_Front_Transparent
		PIC_MultiStagePump.Image = My.Resources.Interstage_Bleed_120x90_Overlay
        OPT_Type_PumpCurve.Image = My.Resources.CurveGraph_16x16_blue
        OPT_Type_PumpCurve.ImageAlign = Drawing.ContentAlignment.MiddleLeft
        OPT_Type_PumpCurve.Text = "     Pump Curve"
        OPT_Type_Sizing.Image = My.Resources.aft16_Ruler
        OPT_Type_Sizing.ImageAlign = Drawing.ContentAlignment.MiddleLeft
        OPT_Type_Sizing.Text = "     Sizing"
        LBL_Centrifugal.Text = "Centrifugal Compressor"
		LBL_PD.Text = "Positive Displacement Compressor"
        ' The PD label grows 15 pixels to fit the longer caption, and FRM_Type moves down the same
        ' 15 so the gap between them stays unchanged.
        LBL_PD.Height = LBL_PD.Height + 15
        FRM_Type.Top = FRM_Type.Top + 15
        
        ' From here until the reset at the end, change handlers such as
        ' FRM_ImpellerRatio_CheckedChanged and CMB_TorqueUnits_SelectedIndexChanged see LoadFlag
        ' and skip their user-driven work while the controls are being set.
        LoadFlag = True
		
		'HIDE UNTIL USED
		LBL_ElevationIn.Visible = False
		LBL_ElevationOut.Visible = False
		TXT_ElevationOut.Visible = False
		CHK_ElevationSame.Visible = False
		LBL_NPSHElevation.Visible = False
		TXT_NPSHRefElevation.Visible = False
		
		'SIZE AND MOVE THINGS AROUND A BIT
		TXT_Elevation.Left = 18
		CMB_ElevationUnits.Left = 85
		FRM_Elevation.Height = 51
		FRM_Elevation.Width = FRM_Pipes.Width
		

		'Compressor Mode Tab
		TAB_Specs.TabPages(0).Text = "  Compressor Mode&l "
		FRM_ImpellerRatio.Visible = False
		LBL_NominalNPSH.Visible = False
		TXT_NominalNPSH.Visible = False
		CMB_NominalNPSHUnits.Visible = False
        LBL_NominalNPSHOption.Visible = False
        TAB_Curve_NPSHRGraph.TabVisible = False
		
		FRM_CloseVelocity.Visible = True
        EnableControlsInContainer(Me, FRM_CloseVelocity, False, False, True)
		
		' hide these boxes and labels
		FRM_SubmergedPump.Visible = False
		CHK_PreventBackRotation.Visible = False
		LBL_AffinityExponent.Visible = False
		FRM_InterstageBleedFlow.Visible = False
		
		FRM_CompressionThermodynamics.Visible = True
        FRM_Stagnation.Visible = True

        LBL_InterstagePumpCurve.Visible = False

        FRM_AssignedFlowPressure.Height = 75
        ' Stacks the assigned-flow frame 10 pixels under the fixed-condition frame, then sizes the
        ' sizing frame to enclose it with a 10 pixel margin; e.g. FixedCondition Top 20 and Height
        ' 100 give Top 130, bottom 205, and PumpSizing Height 215.
        FRM_AssignedFlowPressure.Top = FRM_FixedCondition.Top + FRM_FixedCondition.Height + 10
        FRM_PumpSizing.Height = FRM_AssignedFlowPressure.Top + FRM_AssignedFlowPressure.Height + 10


        ' Compressor Control
        FRM_Stagnation.Left = FRM_Type.Left
        ' Stagnation goes 7 pixels under the type frame, and thermodynamics 7 pixels under
        ' stagnation; each line reads the Top set by the previous one, so these must stay in this
        ' order.
        FRM_Stagnation.Top = FRM_Type.Top + FRM_Type.Height + 7
        FRM_CompressionThermodynamics.Left = FRM_Type.Left
        FRM_CompressionThermodynamics.Top = FRM_Stagnation.Top + FRM_Stagnation.Height + 7


        OPT_Type_FixedCompressionRatio.Visible = True
        OPT_Type_Sizing.Left = 175

        OPT_Category_Fan.Visible = True
        ' The fan option takes over the PD option's old location, and PD with its label shifts 89
        ' pixels right to make room; the fan label gets an extra 9 pixel nudge.
        OPT_Category_Fan.Location = OPT_Category_PD.Location
		LBL_Fan.Location = LBL_PD.Location
		LBL_Fan.Left += 9
		OPT_Category_PD.Left += 89
		LBL_PD.Left += 89

        OPT_Type_PumpCurve.Text = "     Compressor Curve"
        OPT_Type_VolumetricFlowFixed.Text = "Vol&umetric Flow Rate Fixed (at Inlet)"
        TAB_Curve.TabPages(0).Text = "  Press&ure Rise  "
        FRM_Type.Text = "  Compressor Mode&l  "
		OPT_ControlType_DischargeHead.Visible = False
		OPT_ControlType_SuctionHead.Visible = False
		LBL_ControlFlowTypeSlurry.Visible = False
		CMB_ControlFlowTypeSlurry.Visible = False
		
		FRM_Control.Text = "Controlled Compressor (Variable Speed)"
		FRM_Speed.Text = "Compressor Speed"
        FRM_StagnationControl.Text = "Control Pressure Type"
        OPT_ControlExceed_ExceedsSetting.Text = "When Pressure &Exceeds Setting"
        OPT_ControlExceed_BelowSetting.Text = "When Pressure Is &Below Setting"
		LBL_Speed.Text = "The 'Speed' is the compressor speed relative to entered performance curve data. Compressors or fans operating on the entered performance curve data below should be entered as 100%. No entry is assumed to mean 100%."

		
        'Shift Pressure Type Options and Hide the Remaining Option (Head)
        OPT_ControlType_SuctionPressure.Top = OPT_ControlType_DischargePressure.Top
        OPT_ControlType_DischargePressure.Top = OPT_ControlType_DischargeHead.Top

        TAB_Transient.TabVisible = False

        TAB_Thermal.TabVisible = False
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False
        CHK_ViscosityCorrection.Visible = False
        FRM_Viscosity.Visible = False
		FRM_SpecialCondition.Width = 211
        FRM_AddEfficiencyData.Left = 479
        OPT_SpecialCondition_OffNoFlow.Width = 187
        OPT_SpecialCondition_OffWithFlow.Width = 187
        LBL_DesignFactor.Height = 28
        LBL_DesignFactor.Top = 20
        TXT_DesignFactorJct.Top = TXT_DesignFactorJct.Top + 2
        FRM_Design.Height = FRM_Design.Height + 5
        ' The icon frame sits 7 pixels under the design frame, whose height was just increased by
        ' 5; the streamlined branch later repositions it again.
        FRM_Icon.Top = FRM_Design.Top + FRM_Design.Height + 7
        FRM_NumParallelPumps.Top = FRM_Design.Top
        FRM_NumParallelPumps.Left = FRM_Display.Left
        FRM_NumParallelPumps.Width = 238
        OPT_Speed_Variable.Width = 234
        ' Efficiency data goes 7 pixels under the parallel-compressor frame, which was aligned to
        ' the design frame's Top and the display frame's Left; this overrides the Left set
        ' earlier.
        FRM_AddEfficiencyData.Top = FRM_NumParallelPumps.Top + FRM_NumParallelPumps.Height + 7
        FRM_AddEfficiencyData.Left = FRM_NumParallelPumps.Left

        FRM_NumParallelPumps.Text = "Number of Compressors at This Location"
        LBL_DesignFactor.Text = "Compressor &Added Pressure:"
        OPT_SpecialCondition_OffNoFlow.Text = "Compressor &Off No Flow"
        OPT_SpecialCondition_OffWithFlow.Text = "Compressor O&ff Flow Through"
        OPT_MultiplePumps_OnePump.Text = "On&e Compressor"
        OPT_Speed_Variable.Text = "Controlled Compressor (Variable Speed)"
        OPT_Linking_LinkBasis.Text = "&Use as a Link Basis Compressor"

        OPT_RatedConditions_BEP.Visible = False
		
		'Add Icons To Transient tabs
		TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
		TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green
		TAB_Event_InertialData.Image = My.Resources.aft16_Flag_Yellow
		TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
		TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green
		
        'transient mode disabled
        If (XTSEnabled = False) Then
            TAB_Transient.TabVisible = False
		End If
		
		'Ensure the No De-Rating Option Is Enabled and Accounted For
		OPT_DeratingMethod_None.Checked = True
        If WORKMOD.SlurryMode <> slurrymodeEnum.slurrymodeSettling Then
			TAB_DeRating.TabVisible = False
		Else
			TAB_DeRating.TabVisible = True
			TAB_DeRating.Text = "Slurry De-Rating"
			FRM_DeratingData.Visible = True
			FRM_EffDerating.Visible = True
			OPT_DeratingMethod_HIStandard.Visible = True
			OPT_DeratingMethod_Warman.Visible = True
		End If
		
		TAB_DeRating.TabVisible = False


        ' Without automated sizing, the sizing tab becomes a cost-report tab in full-cost or
        ' pump-energy cost mode and is hidden in any other mode. In both cases the constraint
        ' controls are hidden and the cost list is moved. With automated sizing, the tab is simply
        ' hidden.
        If IsAutomatedSizingUsedAny() = False Then
            ' automated sizing not available
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Or FORMMDI.costcalcMode = costcalcmodeEnum.costcalcPumpEnergy Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                ' Shrinks the frame by 20 pixels to take up the space left by the hidden third
                ' cost option.
                FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
                'COSTING NOT AVAILABLE
                TAB_Sizing.TabVisible = False
            End If

            'kill things which are not used in non-S100 mode
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            'move the others around
            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            ' Places the button 12 pixels under the cost list's new bottom, after that list's Top
            ' and Height changes are applied.
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 12
        Else
            'S100
            TAB_Sizing.TabVisible = False
        End If

		'Sizing Tab List Box Tab Stops Should be 65
        SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {65})

		'INITIALIZE DISPLAY

        TAB_Specs.SelectedIndex = 0 'make sure this one is shown
		
		'resize stuff
		FRM_Viscosity.Height = 195
		
		'''''''''''' STREAMLINING '''''''''''''''''''
		If ComplexityLevel >= 100 Then
			TAB_DesignAlerts.TabVisible = False 'No Design Factors
			TAB_Sizing.TabVisible = False 'No Interactive Cost
			
			FRM_SpecialCondition.Height = 85 'Remove Initial Conditions
			FRM_Display.Height = FRM_SpecialCondition.Height
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
			
			
			'No Icon Editting
			FRM_Design.Visible = False
			' Because the design frame is hidden, the icon frame is re-stacked 7 pixels under the
			' initial pressure frame, replacing the position computed earlier.
			FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
		End If
		
		
		LoadFlag = False
	End Sub
	
	''' <summary>
	''' Sets the transient tab icon. When FRM_ApplyTransient reports option 0, the first transient
	''' grid is loaded into a temporary one-Y-group data set, and the tab shows icon 1 only if the Y
	''' values differ. Constant values, or any other option, clear the icon with index -1.
	''' </summary>
	Private Sub CheckTransientOnTab()
		Dim tempobj As CRawDataSet
		Dim hasData As Boolean
		With TAB_Transient
			
			If CommonControls.GetOption(FRM_ApplyTransient, -1) = 0 Then
				tempobj = New CRawDataSet
				With tempobj
					.ResetNumYGroups(1)
					' X units come from preferred unit slot 24, and Y is unitless, since only the
					' variation of the values is checked.
					.XUnits = ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"
                    .TransferDataFromGrid(Me.GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                    hasData = .YDataVaries(1) 'If All Cells Are Equal Then Not Using
				End With
			Else
				hasData = False
			End If
			
			' Trims the caption, which drops the padding spaces used elsewhere for tab text.
			.Text = Trim(TAB_Transient.Text)
			
			If hasData Then
				.ImageIndex = 1
			Else
				.ImageIndex = -1
			End If
			
		End With
	End Sub


    ''' <summary>
    ''' When CurrentJctIndex is above 0, slot 0 of JctObj is rebuilt as a fresh CJctCommon of the
    ''' same junction type and filled from FormJctObj with copy mode 9. The dialog is set up on
    ''' index 0, so it edits that staged copy. On OK the copy goes back with the same mode and the
    ''' cost list is refreshed. Cancel leaves FormJctObj unchanged. When the index is 0 or less,
    ''' slot 0 is used as it stands.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim frm As CostApplyMgrForm
        Dim dlgResult As System.Windows.Forms.DialogResult
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        frm = New CostApplyMgrForm
        frm.SetupForm(objtypesEnum.objtypeJct, 0)
        dlgResult = frm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here; the
        ' result was already saved in dlgResult.
        frm.Dispose()
        If dlgResult = System.Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If

    End Sub

    ''' <summary>
    ''' When the box becomes checked outside of loading, the options are cleared and percent ratio
    ''' becomes the default. Actual impeller is enabled only if the impeller combo is visible and
    ''' the pump reports the trim usable. In that case unrecognised trim units default to the
    ''' current configuration's impeller units. ToggleHighlightTwice runs in every case, including
    ''' unchecked and during loading.
    ''' </summary>
    Private Sub FRM_ImpellerRatio_CheckedChanged() Handles FRM_ImpellerRatio.CheckedChanged
        With FRM_ImpellerRatio.RENVEVIACheckBox
            If .CheckState = CheckState.Checked Then
                If Not LoadFlag Then
                    ClearOptions(FRM_ImpellerRatio)
                End If
                If Not LoadFlag Then
                    OPT_ImpellerRatio_RatioAsPercent.Checked = True
                End If
                If CMB_PumpConfig_Impeller.Visible = False Then
                    OPT_ImpellerRatio_ActualImpeller.Enabled = False
                Else
                    If FormJctObj.JPump.ImpellerTrimOkToUse() = False Then
                        OPT_ImpellerRatio_ActualImpeller.Enabled = False
                    Else
                        OPT_ImpellerRatio_ActualImpeller.Enabled = True
                        'default the units
                        If UnitsExist(LBL_ImpellerTrimUnits.Text) = False Then
                            LBL_ImpellerTrimUnits.Text = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).ImpellerDiaUnits
                        End If
                    End If
                End If
            End If
        End With
        ToggleHighlightTwice()
    End Sub
	
	Private Sub CMB_FourQuadDataSource_DrawItem_DEAD(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
		
	End Sub
	
	Private Sub ResizeAndLayoutPumpModelFrames_Fathom()
	End Sub
	
	Private Sub CMB_FourQuadDataSource_SelectedIndexChanged_DEAD(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
	End Sub
	
	
    ''' <summary>
    ''' Rebuilds the transient grid headers for the new torque units only when not loading, so
    ''' setting the combo during form setup does not trigger a rebuild.
    ''' </summary>
    Private Sub CMB_TorqueUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_TorqueUnits.SelectedIndexChanged
        If Not LoadFlag Then
            LoadTransientGridHeaders()
        End If
	End Sub
	
	Private Sub CMB_TransientModel_SelectedIndexChanged_DEAD(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
	End Sub
End Class
