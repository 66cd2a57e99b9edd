' Event handlers that keep the genetic-algorithm and DOT parameter controls of the sizing-options
' panel in step with the shared OptimizationData arrays, indexed as GACtrlData(n) and
' DOTCtrlData(n). Most text boxes follow one pattern: Enter calls UpdateDescription(sender,
' False), and Leave calls CheckParameterValuesOkayOnLeave with the bounds for that field.
' Radio-button pairs enable one text box of a pair and disable the other, fill in a default value
' and write the choice into GACtrlData. Combo and radio handlers return at once while LoadFlag is
' set, so filling the controls from data does not write back into the data. The nav-bar handlers
' forward expand and collapse to the SizingMethodUC on FORMSizingPanel, and the defaults buttons
' reset the data and then reload the controls from it.
Option Explicit On

Partial Class SizingMethodAdvancedOptionsUC
    Inherits System.Windows.Forms.UserControl

    '----------------------------------------------------------------
    '----------------------------------------------------------------

#Region "Control Event Routines - DOT Parameters"

#Region "GA Generations and Population"
    ''' <summary>
    ''' Chooses the "consecutive generations" mode: enables TXT_GenerationsConsecutive and disables
    ''' TXT_Generations, the reverse of OPT_GAGenerations1_CheckedChanged. It handles only the
    ''' Checked side, because the partner button's handler covers the other state.
    ''' </summary>
    Private Sub OPT_GAGenerations0_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAGenerations0.CheckedChanged
        Dim ParamError As Boolean = False

        ' Clears the help text, because the focus may be about to move to the newly enabled box.
        LBL_Description.Text = ""
        If OPT_GAGenerations0.Checked Then
            TXT_GenerationsConsecutive.Enabled = True
            TXT_Generations.Enabled = False
            With TXT_GenerationsConsecutive
                ' An existing entry is kept. Only an empty box is seeded, from the stored
                ' GACtrlData(5) value when it is positive, otherwise from 10. For example, a
                ' stored value of 0 or -1 gives "10".
                If String.IsNullOrEmpty(.Text) Then
                    If OptimizationData.GACtrlData(5).ParamVal > 0 Then
                        .Text = CStr(OptimizationData.GACtrlData(5).ParamVal)
                    Else
                        .Text = CStr(10)
                    End If
                End If
                ' Focus is skipped during loading so that populating the panel does not pull the
                ' focus around. Selecting the whole text lets the next keystroke replace the
                ' value.
                If Not LoadFlag And .Visible And .Enabled Then
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    .Focus()
                End If
            End With
            ' Validates at once rather than waiting for Leave, so a seeded or kept value is
            ' checked as soon as this mode is picked.
            CheckParameterValuesOkayOnLeave(TXT_GenerationsConsecutive, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of OPT_GAGenerations0_CheckedChanged for the total-generations mode. It seeds
    ''' from GACtrlData(3) when positive, otherwise from 100.
    ''' </summary>
    Private Sub OPT_GAGenerations1_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAGenerations1.CheckedChanged
        If OPT_GAGenerations1.Checked Then
            TXT_GenerationsConsecutive.Enabled = False
            TXT_Generations.Enabled = True
            With TXT_Generations
                If String.IsNullOrEmpty(.Text) Then
                    If OptimizationData.GACtrlData(3).ParamVal > 0 Then
                        .Text = CStr(OptimizationData.GACtrlData(3).ParamVal)
                    Else
                        .Text = CStr(100)
                    End If
                End If
                If Not LoadFlag And .Visible And .Enabled Then
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    .Focus()
                End If
            End With
            CheckParameterValuesOkayOnLeave(TXT_Generations, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
        End If
    End Sub

    ''' <summary>
    ''' Population as a multiplier: enables TXT_GAPopulationMultiplier and disables
    ''' TXT_GAPopulation, seeding from GACtrlData(1) when positive, otherwise from 3.
    ''' </summary>
    Private Sub OPT_GAPopulation0_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAPopulation0.CheckedChanged
        Dim ParamError As Object = False

        If OPT_GAPopulation0.Checked Then
            TXT_GAPopulationMultiplier.Enabled = True
            TXT_GAPopulation.Enabled = False
            With TXT_GAPopulationMultiplier
                If String.IsNullOrEmpty(.Text) Then
                    If OptimizationData.GACtrlData(1).ParamVal <= 0 Then
                        .Text = CStr(3)
                    Else
                        .Text = CStr(OptimizationData.GACtrlData(1).ParamVal)
                    End If
                End If
                If Not LoadFlag And .Visible And .Enabled Then
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    .Focus()
                End If
            End With
            ' The GACtrlData index used for the parameter name comes from the text box's Tag, so
            ' the Tag must hold a convertible integer index or CInt throws. ParamError is read
            ' after the call to decide whether to store the value.
            CommonControls.CheckParameterMagnitude(TXT_GAPopulationMultiplier, OptimizationData.GACtrlData(CInt(TXT_GAPopulationMultiplier.Tag)).ParamName, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, ParamError, False)
            ' Multiplier and absolute population are exclusive. Storing one zeroes the other, so a
            ' valid multiplier of 3 gives GACtrlData(1)=3 and GACtrlData(2)=0.
            If Not ParamError Then
                OptimizationData.GACtrlData(1).ParamVal = CommonNumbers.CLong(TXT_GAPopulationMultiplier.Text, False)
                OptimizationData.GACtrlData(2).ParamVal = 0
            Else
                ' On a failed check nothing is stored, and the focus returns to the box so the
                ' value can be corrected.
                TXT_GAPopulationMultiplier.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Absolute-population mode, the mirror of OPT_GAPopulation0_CheckedChanged. Unlike that
    ''' handler, it seeds an empty box with the fixed 100 instead of a stored value.
    ''' </summary>
    Private Sub OPT_GAPopulation1_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAPopulation1.CheckedChanged
        Dim ParamError As Object = False

        If OPT_GAPopulation1.Checked Then
            LBL_Description.Text = ""
            TXT_GAPopulationMultiplier.Enabled = False
            TXT_GAPopulation.Enabled = True
            With TXT_GAPopulation
                If String.IsNullOrEmpty(.Text) Then
                    .Text = CStr(100)
                End If
                If Not LoadFlag And .Visible And .Enabled Then
                    .SelectionStart = 0
                    .SelectionLength = .Text.Length
                    .Focus()
                End If
            End With
            CommonControls.CheckParameterMagnitude(TXT_GAPopulation, OptimizationData.GACtrlData(CInt(TXT_GAPopulation.Tag)).ParamName, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, ParamError, False)
            ' A valid entry such as 250 gives GACtrlData(1)=0 and GACtrlData(2)=250, the opposite
            ' zeroing to the multiplier mode.
            If Not ParamError Then
                OptimizationData.GACtrlData(1).ParamVal = 0
                OptimizationData.GACtrlData(2).ParamVal = CommonNumbers.CLong(TXT_GAPopulation.Text, False)
            Else
                TXT_GAPopulation.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Third population choice: both boxes are disabled and both GACtrlData(1) and GACtrlData(2)
    ''' are set to 0. It has no LoadFlag guard, so it writes even while loading.
    ''' </summary>
    Private Sub OPT_GAPopulation2_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GAPopulation2.CheckedChanged
        If OPT_GAPopulation2.Checked Then
            LBL_Description.Text = ""
            TXT_GAPopulationMultiplier.Enabled = False
            TXT_GAPopulation.Enabled = False
            OptimizationData.GACtrlData(1).ParamVal = 0
            OptimizationData.GACtrlData(2).ParamVal = 0
        End If
    End Sub
#End Region

#Region "Debug Routines"
    ''' <summary>
    ''' Each debug control shows its description on Enter (False) and passes True on Leave. The
    ''' True/False pair is the same convention the text boxes use.
    ''' </summary>
    Private Sub CHK_IPRINT_Enter(sender As Object, e As EventArgs) Handles CHK_IPRINT.Enter
        Dim ThisControl As Control = CType(sender, Control)
        UpdateDescription(sender, False)
    End Sub

    Private Sub CHK_IPRINT_Leave(sender As Object, e As EventArgs) Handles CHK_IPRINT.Leave
        UpdateDescription(sender, True)
    End Sub

    Private Sub CHK_TextDebug_Enter(sender As Object, e As EventArgs) Handles CHK_TextDebug.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub CHK_TextDebug_Leave(sender As Object, e As EventArgs) Handles CHK_TextDebug.Leave
        UpdateDescription(sender, True)
    End Sub

    Private Sub CMB_DebugSeparator_Enter(sender As Object, e As EventArgs) Handles CMB_DebugSeparator.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub CMB_DebugSeparator_Leave(sender As Object, e As EventArgs) Handles CMB_DebugSeparator.Leave
        UpdateDescription(sender, True)
    End Sub

    ''' <summary>
    ''' The stored value is the list's SelectedValue plus one, so 0 can mean "text debug off". For
    ''' example, SelectedValue 0 with CHK_TextDebug checked stores 1, and an unchecked box stores 0
    ''' whatever is selected.
    ''' </summary>
    Private Sub CMB_DebugSeparator_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_DebugSeparator.SelectedIndexChanged
        If LoadFlag Then Return

        If CHK_TextDebug.Checked Then
            ' SelectedValue is typed Object, so the addition is resolved at run time and needs a
            ' numeric value in the bound list.
            OptimizationData.DOTCtrlData(19).ParamVal = CMB_DebugSeparator.SelectedValue + 1
        Else
            OptimizationData.DOTCtrlData(19).ParamVal = 0
        End If
    End Sub

#End Region

#Region "Discretes Around Penalty"
    Private Sub CMB_DiscretesAroundPenalty_Enter(sender As Object, e As EventArgs) Handles CMB_DiscretesAroundPenalty.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub CMB_DiscretesAroundPenalty_Leave(sender As Object, e As EventArgs) Handles CMB_DiscretesAroundPenalty.Leave
        UpdateDescription(sender, True)
    End Sub

    ''' <summary>
    ''' The combo's displayed text is parsed as a number and stored in DOTCtrlData(14). The list
    ''' items must therefore be numeric strings.
    ''' </summary>
    Private Sub CMB_DiscretesAroundPenalty_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_DiscretesAroundPenalty.SelectedIndexChanged
        If LoadFlag Then Return
        OptimizationData.DOTCtrlData(14).ParamVal = CommonNumbers.CLong(CMB_DiscretesAroundPenalty.Text, False)
    End Sub

    Private Sub CMB_GANumDiscreteAboveOptimum_Leave(sender As Object, e As EventArgs) Handles CMB_GANumDiscreteAboveOptimum.Leave
        UpdateDescription(sender, True)
    End Sub

    Private Sub CMB_GANumDiscreteAboveOptimum_Enter(sender As Object, e As EventArgs) Handles CMB_GANumDiscreteAboveOptimum.Enter
        UpdateDescription(sender, False)
    End Sub

    ''' <summary>
    ''' The same text-to-number pattern as the penalty combo, writing GACtrlData(6).
    ''' </summary>
    Private Sub CMB_GANumDiscreteAboveOptimum_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_GANumDiscreteAboveOptimum.SelectedIndexChanged
        If LoadFlag Then Return
        OptimizationData.GACtrlData(6).ParamVal = CommonNumbers.CLong(CMB_GANumDiscreteAboveOptimum.Text, False)
    End Sub
#End Region

#Region "Enter, Leave Events for TextBoxes"
    ''' <summary>
    ''' Every Leave handler below passes the sender with two (value, magnitude type) pairs and a
    ''' flag. The flag is True for the tolerance, rate, scale and factor boxes and False for the
    ''' count boxes: iterations, generations, population, seed and design variables. Only the
    ''' arguments differ between handlers.
    ''' </summary>
    Private Sub TXT_AbsoluteFiniteDifference_Enter(sender As Object, e As EventArgs) Handles TXT_AbsoluteFiniteDifference.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_AbsoluteFiniteDifference_Leave(sender As Object, e As EventArgs) Handles TXT_AbsoluteFiniteDifference.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_AbsoluteObjConvergence_Enter(sender As Object, e As EventArgs) Handles TXT_AbsoluteObjConvergence.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_AbsoluteObjConvergence_Leave(sender As Object, e As EventArgs) Handles TXT_AbsoluteObjConvergence.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_ActiveConstraintTol_Enter(sender As Object, e As EventArgs) Handles TXT_ActiveConstraintTol.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_ActiveConstraintTol_Leave(sender As Object, e As EventArgs) Handles TXT_ActiveConstraintTol.Leave
        ' Unlike most boxes, this one passes magnitudeNoMinimum as its first magnitude type as
        ' well as its second.
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_ConsecutiveIterations_Enter(sender As Object, e As EventArgs) Handles TXT_ConsecutiveIterations.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_ConsecutiveIterations_Leave(sender As Object, e As EventArgs) Handles TXT_ConsecutiveIterations.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_ConsecutiveSubIterations_Enter(sender As Object, e As EventArgs) Handles TXT_ConsecutiveSubIterations.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_ConsecutiveSubIterations_Leave(sender As Object, e As EventArgs) Handles TXT_ConsecutiveSubIterations.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_ConstraintScaleFactor_Enter(sender As Object, e As EventArgs) Handles TXT_ConstraintScaleFactor.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_ConstraintScaleFactor_Leave(sender As Object, e As EventArgs) Handles TXT_ConstraintScaleFactor.Leave
        ' The only pair of boxes with a second bound of 1 with magnitudeGreaterThanOrEqualTo,
        ' instead of 0 with magnitudeNoMinimum. TXT_ConstraintTolScaleFactor uses the same
        ' arguments.
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, True)
    End Sub

    Private Sub TXT_ConstraintTolScaleFactor_Enter(sender As Object, e As EventArgs) Handles TXT_ConstraintTolScaleFactor.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_ConstraintTolScaleFactor_Leave(sender As Object, e As EventArgs) Handles TXT_ConstraintTolScaleFactor.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, True)
    End Sub

    Private Sub TXT_GABonusFactor_Enter(sender As Object, e As EventArgs)
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_GABonusFactor_Leave(sender As Object, e As EventArgs)
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_GACrossoverRate_Enter(sender As Object, e As EventArgs) Handles TXT_GACrossoverRate.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_GACrossoverRate_Leave(sender As Object, e As EventArgs) Handles TXT_GACrossoverRate.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_GAMutationRate_Enter(sender As Object, e As EventArgs) Handles TXT_GAMutationRate.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_GAMutationRate_Leave(sender As Object, e As EventArgs) Handles TXT_GAMutationRate.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_GAPenaltyFactor_Enter(sender As Object, e As EventArgs)
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_GAPenaltyFactor_Leave(sender As Object, e As EventArgs)
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_GAPopulation_Enter(sender As Object, e As EventArgs) Handles TXT_GAPopulation.Enter
        UpdateDescription(sender, False)
    End Sub

    ''' <summary>
    ''' The same check runs from OPT_GAPopulation1_CheckedChanged when the mode is chosen, and again
    ''' here whenever the box loses focus.
    ''' </summary>
    Private Sub TXT_GAPopulation_Leave(sender As Object, e As EventArgs) Handles TXT_GAPopulation.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_GAPopulationMultiplier_Enter(sender As Object, e As EventArgs) Handles TXT_GAPopulationMultiplier.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_GAPopulationMultiplier_Leave(sender As Object, e As EventArgs) Handles TXT_GAPopulationMultiplier.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_GARandomNumberSeed_Enter(sender As Object, e As EventArgs) Handles TXT_GARandomNumberSeed.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_GARandomNumberSeed_Leave(sender As Object, e As EventArgs) Handles TXT_GARandomNumberSeed.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_Generations_Enter(sender As Object, e As EventArgs) Handles TXT_Generations.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_Generations_Leave(sender As Object, e As EventArgs) Handles TXT_Generations.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_GenerationsConsecutive_Enter(sender As Object, e As EventArgs) Handles TXT_GenerationsConsecutive.Enter
        UpdateDescription(sender, False)
    End Sub

    ''' <summary>
    ''' Also called from OPT_GAGenerations0_CheckedChanged with identical arguments, so the check is
    ''' the same whether it is triggered by the mode switch or by leaving the box.
    ''' </summary>
    Private Sub TXT_GenerationsConsecutive_Leave(sender As Object, e As EventArgs) Handles TXT_GenerationsConsecutive.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_InitialPenaltyMultiplier_Enter(sender As Object, e As EventArgs) Handles TXT_InitialPenaltyMultiplier.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_InitialPenaltyMultiplier_Leave(sender As Object, e As EventArgs) Handles TXT_InitialPenaltyMultiplier.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_MaxBranchAndBoundDesignVars_Enter(sender As Object, e As EventArgs) Handles TXT_MaxBranchAndBoundDesignVars.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_MaxBranchAndBoundDesignVars_Leave(sender As Object, e As EventArgs) Handles TXT_MaxBranchAndBoundDesignVars.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_MaxIterations_Enter(sender As Object, e As EventArgs) Handles TXT_MaxIterations.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_MaxIterations_Leave(sender As Object, e As EventArgs) Handles TXT_MaxIterations.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_MaxSubIterations_Enter(sender As Object, e As EventArgs) Handles TXT_MaxSubIterations.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_MaxSubIterations_Leave(sender As Object, e As EventArgs) Handles TXT_MaxSubIterations.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    Private Sub TXT_ObjScaledValue_Enter(sender As Object, e As EventArgs) Handles TXT_ObjScaledValue.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_ObjScaledValue_Leave(sender As Object, e As EventArgs) Handles TXT_ObjScaledValue.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_PenaltyParameterMultiplier_Enter(sender As Object, e As EventArgs) Handles TXT_PenaltyParameterMultiplier.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PenaltyParameterMultiplier_Leave(sender As Object, e As EventArgs) Handles TXT_PenaltyParameterMultiplier.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_RelativeFiniteDifference_Enter(sender As Object, e As EventArgs) Handles TXT_RelativeFiniteDifference.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_RelativeFiniteDifference_Leave(sender As Object, e As EventArgs) Handles TXT_RelativeFiniteDifference.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_RelativeObjConvergence_Enter(sender As Object, e As EventArgs) Handles TXT_RelativeObjConvergence.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_RelativeObjConvergence_Leave(sender As Object, e As EventArgs) Handles TXT_RelativeObjConvergence.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_ViolatedConstraintTol_Enter(sender As Object, e As EventArgs) Handles TXT_ViolatedConstraintTol.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_ViolatedConstraintTol_Leave(sender As Object, e As EventArgs) Handles TXT_ViolatedConstraintTol.Leave
        ' Like TXT_ActiveConstraintTol, this box passes magnitudeNoMinimum for both magnitude
        ' types.
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub
#End Region

#Region "Handle Selected Index Changed for Iprint"
    ''' <summary>
    ''' DOTCtrlData(18) takes the combo's SelectedIndex only when the method is 5, 6, 7, 8 or 9 and
    ''' CHK_IPRINT is checked. Every other case stores 0. For example, method 7 with the box checked
    ''' and index 2 stores 2, while method 3 stores 0 whatever is selected.
    ''' </summary>
    Private Sub CMB_IPRINT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_IPRINT.SelectedIndexChanged
        If LoadFlag Then Return

        If Not (OptimizationData.Method = 5 Or OptimizationData.Method = 6 Or
                OptimizationData.Method = 9 Or OptimizationData.Method = 8 Or
                OptimizationData.Method = 7) Then

            OptimizationData.DOTCtrlData(18).ParamVal = 0

        ElseIf CHK_IPRINT.Checked = True Then
            OptimizationData.DOTCtrlData(18).ParamVal = CMB_IPRINT.SelectedIndex
        Else
            OptimizationData.DOTCtrlData(18).ParamVal = 0
        End If
    End Sub

#End Region

#Region "Expand/Collapse Panel Routines"
    ''' <summary>
    ''' Finds the SizingMethodUC by control name anywhere under Panel1 (searchAllChildren True) and
    ''' tells it the advanced group collapsed. If no control by that name exists, nothing happens. A
    ''' control with that name but another type would make CType throw.
    ''' </summary>
    Private Sub AdvancedControlParametersControl_GroupCollapsed(sender As Object, e As DevExpress.XtraNavBar.NavBarGroupEventArgs) Handles AdvancedControlParametersControl.GroupCollapsed

        Dim UserControls() As Control

        UserControls = FORMSizingPanel.SplitContainerControl1.Panel1.Controls.Find("SizingMethodUC", True)

        If UserControls.Length > 0 Then
            Dim TabUC As SizingMethodUC
            TabUC = CType(UserControls(0), SizingMethodUC)
            TabUC.AdvancedParamsExpandedOrContracted(False)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the collapse handler, passing True so the SizingMethodUC can react to the expanded
    ''' state.
    ''' </summary>
    Private Sub AdvancedControlParametersControl_GroupExpanded(sender As Object, e As DevExpress.XtraNavBar.NavBarGroupEventArgs) Handles AdvancedControlParametersControl.GroupExpanded

        Dim UserControls() As Control

        UserControls = FORMSizingPanel.SplitContainerControl1.Panel1.Controls.Find("SizingMethodUC", True)

        If UserControls.Length > 0 Then
            Dim TabUC As SizingMethodUC
            TabUC = CType(UserControls(0), SizingMethodUC)
            TabUC.AdvancedParamsExpandedOrContracted(True)
        End If

    End Sub

    ''' <summary>
    ''' A click anywhere on a group caption toggles that group. Changing Expanded raises the
    ''' GroupExpanded or GroupCollapsed handlers above, which pass the change on to the
    ''' SizingMethodUC.
    ''' </summary>
    Private Sub AdvancedControlParametersControl_MouseDown(sender As Object, e As MouseEventArgs) Handles AdvancedControlParametersControl.MouseDown
        Dim NavBarHI As DevExpress.XtraNavBar.NavBarHitInfo = AdvancedControlParametersControl.CalcHitInfo(e.Location)
        If NavBarHI.HitTest = DevExpress.XtraNavBar.NavBarHitTest.GroupCaption Then
            NavBarHI.Group.Expanded = Not NavBarHI.Group.Expanded
        End If

    End Sub

#End Region

#Region "Defaults Button Routines"
    ''' <summary>
    ''' After the sizing parameters are reset, OPT_ShowCommon is selected so that the common
    ''' parameter view is shown.
    ''' </summary>
    Private Sub BTN_Sizing_Defaults_Click(sender As Object, e As EventArgs) Handles BTN_Sizing_Defaults.Click
        ResetParametersToDefault(SizingParametersDefaultButtonEnum.SizingParameters)
        OPT_ShowCommon.Checked = True
    End Sub

    Private Sub BTN_Advanced_Defaults_Click(sender As Object, e As EventArgs) Handles BTN_Advanced_Defaults.Click
        ResetParametersToDefault(SizingParametersDefaultButtonEnum.AdvancedParameters)
    End Sub

    ''' <summary>
    ''' The data is reset first and the controls are initialized afterwards, so
    ''' InitializeOptimizationData works from the reset values. The layout is then rearranged to
    ''' match. The flag limits the reset to either the sizing or the advanced parameter set.
    ''' </summary>
    Private Sub ResetParametersToDefault(DefaultButtonFlag As SizingParametersDefaultButtonEnum)
        ResetDefaults(OptimizationData, DefaultButtonFlag)
        InitializeOptimizationData(DefaultButtonFlag)
        ArrangeAdvancedOptionControls()
    End Sub
#End Region

#Region "Gradient Method"
    ''' <summary>
    ''' The gradient method is stored as DOTCtrlData(20): 0 for forward differences and -1 for
    ''' central differences. Only the button being checked writes, so one click produces one store.
    ''' </summary>
    Private Sub OPT_GradientMethodForward_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GradientMethodForward.CheckedChanged
        If LoadFlag Then Return
        If OPT_GradientMethodForward.Checked Then OptimizationData.DOTCtrlData(20).ParamVal = 0
    End Sub
    Private Sub OPT_GradientMethodCentral_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_GradientMethodCentral.CheckedChanged
        If LoadFlag Then Return
        If OPT_GradientMethodCentral.Checked Then OptimizationData.DOTCtrlData(20).ParamVal = -1
    End Sub

    Private Sub TXT_PSMaxIters_Enter(sender As Object, e As EventArgs)
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSMaxIters_Leave(sender As Object, e As EventArgs)
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, False)
    End Sub

    ''' <summary>
    ''' The handler names say PSRelTol and PSAbsTol, but the Handles clauses bind them to
    ''' TXT_PSConvRelTol and TXT_PSConvAbsTol. Go by the Handles clause when tracing which box uses
    ''' which check.
    ''' </summary>
    Private Sub TXT_PSRelTol_Enter(sender As Object, e As EventArgs) Handles TXT_PSConvRelTol.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSRelTol_Leave(sender As Object, e As EventArgs) Handles TXT_PSConvRelTol.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_PSAbsTol_Enter(sender As Object, e As EventArgs) Handles TXT_PSConvAbsTol.Enter
        UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSAbsTol_Leave(sender As Object, e As EventArgs) Handles TXT_PSConvAbsTol.Leave
        CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

#End Region

#End Region

End Class
