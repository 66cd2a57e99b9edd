' Switches the valve form's layout as the user picks a loss model, a transient start type, a
' transient mode, an initial-pressure type, a cost option or the exit-valve box. The loss-model
' option handlers size and place TAB_Curve, then call SetLossModelFields, which shows, hides,
' enables and positions the controls for that model, reloads the grid headers and redraws the
' required-field highlight. LoadFlag is shared state: while it is set, the curve-fit type is left
' alone, nothing takes focus and the highlight is not redrawn. The transient start handlers use
' PreviousType (0 time, 1 single, 2 dual cyclic, 3 dual sequential) so that only event frames not
' already built get rebuilt.
Option Compare Text

#Region "IMPORTS"

Imports ArrowMod                        ' Contains main SW environment variables.
Imports WORKMOD                         ' Contains most utility functions.
Imports GlobalMod
Imports VMath

#End Region

Partial Class ValveForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LocalLossModel is passed ByRef but only read. Only three kinds of case are handled, and any
    ''' other enum value skips the Select. The grid headers are still reloaded and the highlight is
    ''' still refreshed for that value.
    ''' </summary>
    Private Sub SetLossModelFields(ByRef LocalLossModel As lossModelEnum)
        With Me
            Select Case LocalLossModel
                ' Kv metric and Specific share one layout and differ only in captions: Specific
                ' uses the Cv wording and Kv metric uses the Kv wording.
                Case lossModelEnum.lossModelKv_metric, lossModelEnum.lossModelSpecific  ' Cv or Kv constant
                    .LBL_Loss.Visible = True
                    If LocalLossModel = lossModelEnum.lossModelSpecific Then
                        .LBL_Loss.Text = "C&v:"
                        .OPT_FixedLoss.Text = "Fixe&d Cv"
                        .BTN_CreateCVVS.Text = "Create Cv/Open%..."
                        ' String.Replace is case-sensitive and ignores Option Compare Text.
                        ' Swapping the substring in place makes repeated switches toggle the menu
                        ' captions, and it does nothing if the caption already holds the target
                        ' text.
                        .mCvVsOpenPct.Text = .mCvVsOpenPct.Text.Replace("Kv", "Cv")
                        .mCvVsTime.Text = .mCvVsTime.Text.Replace("Kv", "Cv")
                    Else
                        .LBL_Loss.Text = "K&v:"
                        .OPT_FixedLoss.Text = "Fixe&d Kv"
                        .BTN_CreateCVVS.Text = "Create Kv/Open%..."
                        .mCvVsOpenPct.Text = .mCvVsOpenPct.Text.Replace("Cv", "Kv")
                        .mCvVsTime.Text = .mCvVsTime.Text.Replace("Cv", "Kv")
                    End If
                    .TXT_Loss.Visible = True
                    .FRM_LossSource.Visible = True
                    ' Set OPT_FixedLoss.Checked to True if NO option is selected.
                    If Not .OPT_FixedLoss.Checked And Not .OPT_FromOpenPctTable.Checked Then .OPT_FixedLoss.Checked = True
                    ' With the fixed source, the loss and xt text boxes get one flag pattern. When
                    ' the values come from the open-percent table, both boxes get the opposite
                    ' pattern.
                    If .OPT_FixedLoss.Checked = True Then
                        EnableTextBox(.TXT_Loss, True, False, False)
                        EnableTextBox(.TXT_xt, True, False, False)
                    Else
                        EnableTextBox(.TXT_Loss, False, False, True)
                        EnableTextBox(.TXT_xt, False, False, True)
                    End If
                    .BTN_Constants.Enabled = False
                    ' During a load the saved CurveFitType is kept. Only a user switch to this
                    ' model resets it to polynomial.
                    If Not LoadFlag Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

                    ' Under automated sizing, TAB_Curve stays visible only for the multiplier
                    ' grid: the graph and parameter tabs are hidden and page 0 is selected. The
                    ' header call passes "Cv" even in Kv mode.
                    If IsAutomatedSizingUsedAny() Then
                        .TAB_Curve.Visible = True
                        .TAB_Curve.SelectedIndex = 0
                        .TAB_Curve_Graph.TabVisible = False
                        .TAB_Curve_ParametersAndConstants.TabVisible = False
                        .GRD_LossMultiplier.ScrollBars = ScrollBars.Both
                        Call SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, True, True, 8)
                    Else
                        .TAB_Curve.Visible = False
                    End If

                    .LBL_xt.Visible = True
                    .TXT_xt.Visible = True
                    .BTN_CVInfo.Enabled = True
                    .BTN_IDInfo.Visible = True
                    .BTN_CVGuide.Visible = True
                    .LBL_ID.Visible = True
                    .LBL_IDOptional.Visible = True
                    .TXT_ID.Visible = True
                    .CMB_IDUnits.Visible = True
                    ' Controls in the restricted-area frame get False as the first flag here, and
                    ' True in the K and polynomial cases.
                    Call EnableControlsInContainer(Me, .FRM_RestrictedArea, False, False, True)
                    ' These are fixed pixel positions, with the label 2 px below the text box top.
                    ' The message sits 8 px under the text box bottom, so if TXT_Loss is 20 px
                    ' high its Top is 248 + 20 + 8 = 276.
                    .LBL_Loss.Top = 250
                    .TXT_Loss.Top = 248
                    .LBL_GenericValveMessage.Top = .TXT_Loss.Top + .TXT_Loss.Height + 8
                    .LBL_FD.Visible = True
                    .LBL_FDOptional.Visible = True
                    .TXT_FD.Visible = True
                    .LBL_FL.Visible = True
                    .LBL_FLOptional.Visible = True
                    .TXT_FL.Visible = True
                    .BTN_FLInfo.Visible = True
                    .BTN_FDInfo.Visible = True
                    .FRM_RedPortLoss.Visible = False
                    .CHK_RedPortLoss.Visible = False

                ' The K model has no loss-source frame, so the K box is always editable. The
                ' reduced-port frame is shown, and the loss fields are moved beneath it.
                Case lossModelEnum.lossModelKConstant  ' K constant
                    .LBL_Loss.Visible = True
                    .LBL_Loss.Text = "&K:"
                    .TXT_Loss.Visible = True
                    EnableTextBox(.TXT_Loss, True, False, False)
                    EnableTextBox(.TXT_xt, True, False, False)
                    .FRM_LossSource.Visible = False
                    .BTN_Constants.Enabled = False
                    If Not LoadFlag Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

                    If IsAutomatedSizingUsedAny() Then
                        .TAB_Curve.Visible = True
                        .TAB_Curve.SelectedIndex = 0
                        .TAB_Curve_Graph.TabVisible = False
                        .TAB_Curve_ParametersAndConstants.TabVisible = False
                        .GRD_LossMultiplier.ScrollBars = ScrollBars.Both
                        ' Same multiplier-grid setup as the Cv/Kv case, but with the "K" caption
                        ' and different trailing arguments.
                        Call SpecWindowLoadMultiplierHeaders(Me, True, "K", True, True, False, 0)
                    Else
                        .TAB_Curve.Visible = False
                    End If

                    .LBL_xt.Visible = False
                    .TXT_xt.Visible = False
                    .BTN_CVInfo.Enabled = False
                    .BTN_FLInfo.Visible = False
                    .BTN_FDInfo.Visible = False
                    .BTN_IDInfo.Visible = False
                    .BTN_CVGuide.Visible = False
                    .LBL_FD.Visible = False
                    .LBL_FDOptional.Visible = False
                    .TXT_FD.Visible = False
                    .LBL_FL.Visible = False
                    .LBL_FLOptional.Visible = False
                    .TXT_FL.Visible = False
                    .LBL_ID.Visible = False
                    .LBL_IDOptional.Visible = False
                    .TXT_ID.Visible = False
                    .CMB_IDUnits.Visible = False
                    Call EnableControlsInContainer(Me, .FRM_RestrictedArea, True, False, True)
                    .FRM_RedPortLoss.Visible = True
                    .CHK_RedPortLoss.Visible = True
                    ' The label goes 8 px and the text box 6 px below the reduced-port frame's
                    ' bottom. For a frame with Top 100 and Height 40, the label Top is 148, the
                    ' box Top is 146 and the message Top is 146 plus the box height plus 8.
                    .LBL_Loss.Top = .FRM_RedPortLoss.Top + .FRM_RedPortLoss.Height + 8
                    .TXT_Loss.Top = .FRM_RedPortLoss.Top + .FRM_RedPortLoss.Height + 6
                    .LBL_GenericValveMessage.Top = .TXT_Loss.Top + .TXT_Loss.Height + 8

                ' The curve-fit model hides the single loss value and enables the Constants
                ' button, which the other two cases disable.
                Case lossModelEnum.lossModelPolynomial  ' Polynomial curve-fit
                    .LBL_Loss.Visible = False
                    .TXT_Loss.Visible = False
                    .FRM_LossSource.Visible = False
                    .BTN_Constants.Enabled = True
                    ' A user switch keeps any stored fit type in the range from
                    ' curvefittypePolynomial up to, but not including, curvefittypeLast. Only a
                    ' value outside that range is replaced with polynomial.
                    If Not LoadFlag AndAlso (FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType >= curvefittypeEnums.curvefittypeLast) Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

                    .TAB_Curve.Visible = True
                    .TAB_Curve_Graph.TabVisible = True
                    .TAB_Curve_ParametersAndConstants.TabVisible = True
                    ' With automated sizing the first page is selected; otherwise page 2 opens
                    ' directly.
                    If IsAutomatedSizingUsedAny() Then
                        .TAB_Curve.SelectedIndex = 0
                    Else
                        .TAB_Curve.SelectedIndex = 2
                    End If

                    .LBL_xt.Visible = False
                    .TXT_xt.Visible = False
                    .BTN_CVInfo.Enabled = False
                    .BTN_FLInfo.Visible = False
                    .BTN_FDInfo.Visible = False
                    .BTN_IDInfo.Visible = False
                    .BTN_CVGuide.Visible = False
                    .LBL_FD.Visible = False
                    .LBL_FDOptional.Visible = False
                    .TXT_FD.Visible = False
                    .LBL_FL.Visible = False
                    .LBL_FLOptional.Visible = False
                    .TXT_FL.Visible = False
                    .LBL_ID.Visible = False
                    .LBL_IDOptional.Visible = False
                    .TXT_ID.Visible = False
                    .CMB_IDUnits.Visible = False
                    Call EnableControlsInContainer(Me, .FRM_RestrictedArea, True, False, True)

                    ' Curve data are displayed before the multiplier headers are loaded, with
                    ' False and an empty caption.
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
                    Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

                    .FRM_RedPortLoss.Visible = False
                    .CHK_RedPortLoss.Visible = False
                    ' The loss label and box are hidden in this mode but are still placed below
                    ' the loss-source frame, which is also hidden.
                    .LBL_Loss.Top = .FRM_LossSource.Top + .FRM_LossSource.Height + 8
                    .TXT_Loss.Top = .FRM_LossSource.Top + .FRM_LossSource.Height + 6
                    .LBL_GenericValveMessage.Top = .TXT_Loss.Top + .TXT_Loss.Height + 8
            End Select
            ' Both grid header loads run for every model, after the case-specific changes.
            Call LoadPctOpenGridHeaders()
            Call LoadTransientGridHeaders()
            With .BTN_Constants
                ' Among the handled models, only the polynomial case leaves BTN_Constants enabled,
                ' so focus and the flash happen only there, and never while loading.
                If .Visible And .Enabled And Not LoadFlag Then
                    .Focus()
                    Call ButtonFlash(True)
                End If
            End With
        End With
        ' This runs outside the With for every call. The redraw itself is skipped while LoadFlag
        ' is set.
        Call ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' CheckedChanged also fires when an option is unchecked. The early exit lets only the newly
    ''' selected option act. Errors are resumed past only in EXE_Mode.
    ''' </summary>
    Private Sub OPT_Loss_CvConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_CvConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_CvConstant.Checked = False Then Exit Sub
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)
        ' The curve tab is aligned with the loss label here. The K handler places it 5 px right of
        ' the loss text box.
        TAB_Curve.Left = LBL_Loss.Left
        If IsAutomatedSizingUsedAny() Then
            ' The compact curve-tab sizes are applied only under automated sizing. Otherwise the
            ' tab keeps its current size.
            TAB_Curve.Top = 233
            TAB_Curve.Height = 166
            GRA_Curve.Height = 102
            GRD_Constants.Height = 86
            GRD_LossMultiplier.Height = 115
        End If

        With Me
            ' With CHK_Special checked, this option shows the polynomial layout instead of the Cv
            ' one.
            If .CHK_Special.Checked = True Then
                Call SetLossModelFields(lossModelEnum.lossModelPolynomial)
            Else
                Call SetLossModelFields(lossModelEnum.lossModelSpecific)
            End If
        End With
    End Sub

    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_KConstant.Checked = False Then Exit Sub
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)
        TAB_Curve.Left = TXT_Loss.Right + 5
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.Top = 233
            TAB_Curve.Height = 166
            GRA_Curve.Height = 102
            GRD_Constants.Height = 86
            GRD_LossMultiplier.Height = 115
        End If
        ' The K layout positions its fields relative to FRM_RedPortLoss, and this handler places
        ' TAB_Curve before that layout is applied.
        Call SetLossModelFields(lossModelEnum.lossModelKConstant)
    End Sub

    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_ResistanceCurve.Checked = False Then Exit Sub
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)
        TAB_Curve.Left = LBL_Loss.Left
        ' The resistance curve uses a tall tab starting at the loss-model frame. Without automated
        ' sizing the tab sits 5 px lower, and GRD_LossMultiplier's height is left unchanged.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.Top = FRM_LossModel.Top
            TAB_Curve.Height = 300
            GRA_Curve.Height = 235
            GRD_Constants.Height = 215
            GRD_LossMultiplier.Height = 250
        Else
            TAB_Curve.Top = FRM_LossModel.Top + 5
            TAB_Curve.Height = 300
            GRA_Curve.Height = 235
            GRD_Constants.Height = 215
        End If
        Call SetLossModelFields(lossModelEnum.lossModelPolynomial)
    End Sub

    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        ' The work depends on the previous start type. From time (0), both event frames are
        ' rebuilt. From single (1), only the second frame is rebuilt. From dual sequential (3),
        ' only the tab captions and visibility are reset. Reselecting dual cyclic (2) does
        ' nothing.
        If PreviousType <> 2 Then
            If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            If PreviousType <= 1 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
        ' PreviousType is updated even when nothing was rebuilt, so the next handler compares
        ' against this mode.
        PreviousType = 2
        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        ' Follows the same rebuild rules as dual cyclic, with 3 as the current type. A switch
        ' between the two dual modes keeps both event frames as they are.
        If PreviousType <> 3 Then
            If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            If PreviousType <= 1 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        PreviousType = 3
        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        ' Only a switch from time mode (0) rebuilds the first event frame. The second event and
        ' second transient tabs are hidden, and the captions drop "First".
        If PreviousType <> 1 Then
            If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
        End If
        PreviousType = 1
        If HighlightOn Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        ' Time mode hides the whole event tab but clears no frames. Setting PreviousType to 0
        ' makes any later event mode rebuild them.
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = 0
        If HighlightOn Then ToggleHighlightTwice()
    End Sub
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged

        ' Absolute mode lets the user pick the xt source. Relative mode locks the frame and forces
        ' the user option before the transient headers are reloaded.
        FRM_XtSource.Enabled = True
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged

        FRM_XtSource.Enabled = False
        OPT_XtSource_User.Checked = True
        LoadTransientGridHeaders()
    End Sub
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged

        ' Head passes 0 and Pressure passes 1 to reload the initial-pressure unit list.
        Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged

        Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' The three cost handlers end the same way. The checked option picks the pair passed to
    ''' CheckOptimizationOnTab: -1/0 for do-not-include, 0/1 for report-only and 1/2 for all, along
    ''' with the count of selected constraints.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        ' Enable/Disable constraint cost info and button based upon cost category selection
        If Optimization.CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            ' The cost description, list and junction-cost button are enabled only when the cost
            ' data type is monetary.
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        ' Toggle objective category tab as appropriate
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        ' Enable/Disable constraint cost info and button based upon cost category selection
        If Optimization.CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        ' Toggle objective category tab as appropriate
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged

        ' Disable constraint cost info and button
        LBL_CostDBDesc.Enabled = False
        ' Do-not-include disables the cost controls whatever the cost data type is.
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        ' Toggle objective category tab as appropriate
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub CHK_ExitValve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_ExitValve.Click

        'Visual control that enables/disables user-input data.
        If EXE_Mode Then On Error Resume Next
        ' Checking reloads both unit lists before enabling the back-pressure and back-temperature
        ' inputs. Unchecking clears both text boxes and disables everything.
        If CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Then
            Load_Pressure_Units(CMB_BackPressureUnits)
            LBL_BackPressure.Enabled = True
            TXT_BackPressure.Enabled = True
            Load_Temperature_Units(CMB_BackTemperatureUnits)
            CMB_BackPressureUnits.Enabled = True
            LBL_BackTemperature.Enabled = True
            TXT_BackTemperature.Enabled = True
            CMB_BackTemperatureUnits.Enabled = True
        Else
            LBL_BackPressure.Enabled = False
            TXT_BackPressure.Text = ""
            TXT_BackPressure.Enabled = False

            ' BindStart and BindEnd are called as a pair with nothing bound in between, and then
            ' the combo is disabled. The 0 converts to False.
            CMB_BackPressureUnits.BindStart()
            CMB_BackPressureUnits.BindEnd()
            CMB_BackPressureUnits.Enabled = 0

            LBL_BackTemperature.Enabled = False
            TXT_BackTemperature.Text = ""
            TXT_BackTemperature.Enabled = False

            CMB_BackTemperatureUnits.BindStart()
            CMB_BackTemperatureUnits.BindEnd()
            CMB_BackTemperatureUnits.Enabled = 0
        End If
        With TXT_BackPressure
            ' Focus moves to the back-pressure box only when it ends up enabled and visible, which
            ' happens after checking.
            If .Enabled = True And .Visible = True Then .Focus()
        End With
        Call ToggleHighlightTwice()
        ' The connected pipe labels are refreshed only for a junction index above zero.
        If CurrentJctIndex <= 0 Then Exit Sub
        Call SetConnectedPipeLabels() 'called if the check status changes
    End Sub

    Private Sub GRA_Curve_DoubleClick(sender As Object, e As System.EventArgs) Handles GRA_Curve.DoubleClick
        ' A double-click on the graph acts as the Update Graph button, but only while that button
        ' is enabled.
        If BTN_UpdateGraph.Enabled = True Then Call BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
    End Sub

    Private Sub LBL_DownstreamPipe_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right-button press shows the pipe popup for the number in the downstream label. If
            ' that text is not numeric, for example empty, CInt throws, the empty Catch swallows
            ' the error and no popup appears.
            Try : Call WORKMOD.globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False) : Catch ex As Exception : End Try
        End If
    End Sub

    Private Sub LBL_DownstreamPipe_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Releasing the right button hides the popup opened on MouseDown.
            Call WORKMOD.globalToolTip.Hide()
        End If
    End Sub
    'F2 toggles the highlight of the required fields; twice redraws it in the state it had.
    Private Sub ToggleHighlightTwice()
        ' The form's OnKeyDown is called directly with F2 rather than waiting for a real key
        ' press. During a load both calls are skipped, so loads leave the highlight untouched.
        If Not LoadFlag Then
            OnKeyDown(New KeyEventArgs(Keys.F2))
            OnKeyDown(New KeyEventArgs(Keys.F2))
        End If
    End Sub
End Class
