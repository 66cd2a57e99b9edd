' Locks or unlocks the advanced sizing-option controls according to a shared panel lock flag,
' shows parameter help text as fields gain focus, and checks and stores numeric entries as they
' lose focus. Each parameter textbox's Tag holds a value of one of three control enums. The type
' of that enum picks the OptimizationData table (DOT, GA or PS control data) that supplies the
' description and receives the value, and its integer value is the row index. Enter handlers call
' UpdateDescription; Leave handlers call CheckParameterValuesOkayOnLeave, which checks the text,
' stores the parsed number, resets the description and puts focus back on error. The two filter
' radio buttons record the common-methods-only preference and pass it on to the SizingMethodUC
' found in the sizing panel.
Imports System.Windows.Forms

Partial Friend Class SizingMethodAdvancedOptionsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Method matters only in the locking branch, where it decides how the constraint inputs are
    ''' locked; the unlock branch ignores it and unlocks everything.
    ''' </summary>
    Friend Sub LockStatusChanged(ByVal Method As Optimization.optMethodEnum)

        ' The flag at index 5 chooses between the lock branch and the unlock branch.
        If Optimization.OptimizationData.PanelLockStatus(5) Then

            ' Each frame is locked only if it is currently enabled, so frames already disabled are
            ' left untouched; the unlock branch passes the same arguments except False first.
            If FRM_GradientCalculation.Enabled = True Then CommonControls.LockControlsInContainer(Me.FRM_GradientCalculation, True, True, True)
            If FRM_Population.Enabled = True Then CommonControls.LockControlsInContainer(Me.FRM_Population, True, True, True)
            If FRM_SizingLevelConvergence.Enabled = True Then CommonControls.LockControlsInContainer(Me.FRM_SizingLevelConvergence, True, True, True)
            If FRM_Iterations.Enabled = True Then CommonControls.LockControlsInContainer(Me.FRM_Iterations, True, True, True)
            If FRM_GAControl.Enabled = True Then CommonControls.LockControlsInContainer(Me.FRM_GAControl, True, True, True)
            If FRM_GAConvergence.Enabled = True Then CommonControls.LockControlsInContainer(Me.FRM_GAConvergence, True, True, True)

            ' For the GA family of methods only the seed and violated-constraint tolerance boxes
            ' become read-only and FRM_Constraints is not locked; every other method locks the
            ' whole constraints frame instead.
            Select Case Method

                Case Optimization.optMethodEnum.optMethodGA,
                     Optimization.optMethodEnum.optMethodGAWithContinuousMMFD,
                     Optimization.optMethodEnum.optMethodGAWithContinuousSQP,
                     Optimization.optMethodEnum.optMethodGAWithContinuousSLP,
                     Optimization.optMethodEnum.optMethodGAWithContinuousMPM
                    Me.TXT_GARandomNumberSeed.ReadOnly = True
                    Me.TXT_ViolatedConstraintTol.ReadOnly = True

                Case Else

                    If FRM_Constraints.Enabled = True Then CommonControls.LockControlsInContainer(Me.FRM_Constraints, True, True, True)

            End Select

            ' A disabled branch-and-bound box is left as it is; an enabled one is made read-only
            ' rather than disabled.
            If Me.TXT_MaxBranchAndBoundDesignVars.Enabled = True Then Me.TXT_MaxBranchAndBoundDesignVars.ReadOnly = True
            ' The combo is switched to DropDown style before being disabled; the unlock branch
            ' restores DropDownList and re-enables it, so both properties must be changed together
            ' in each branch.
            If Me.CMB_DiscretesAroundPenalty.Enabled = True Then
                Me.CMB_DiscretesAroundPenalty.DropDownStyle = ComboBoxStyle.DropDown
                Me.CMB_DiscretesAroundPenalty.Enabled = False
            End If

            If FRM_SUContinuousPenalties.Enabled Then CommonControls.LockControlsInContainer(Me.FRM_SUContinuousPenalties, True, True, True)
            If FRM_SUDiscretePenalties.Enabled Then CommonControls.LockControlsInContainer(Me.FRM_SUDiscretePenalties, True, True, True)

            ' The scaling frame is locked only when it is both visible and enabled.
            If FRM_Scaling.Visible And FRM_Scaling.Enabled Then CommonControls.LockControlsInContainer(Me.FRM_Scaling, True, True, True)

            ' The method filter group is locked regardless of its current enabled state.
            CommonControls.LockControlsInContainer(Me.GRP_MethodFilter, True, True, True)

        Else

            ' Unlocking runs on every frame without checking Enabled, including FRM_Constraints
            ' and FRM_Scaling, whatever the method or visibility.
            CommonControls.LockControlsInContainer(Me.FRM_GradientCalculation, False, True, True)
            CommonControls.LockControlsInContainer(Me.FRM_Population, False, True, True)
            CommonControls.LockControlsInContainer(Me.FRM_SizingLevelConvergence, False, True, True)
            CommonControls.LockControlsInContainer(Me.FRM_Iterations, False, True, True)
            CommonControls.LockControlsInContainer(Me.FRM_GAControl, False, True, True)
            CommonControls.LockControlsInContainer(Me.FRM_GAConvergence, False, True, True)

            ' These plain properties were set directly in the lock branch, so they are reset
            ' directly here rather than through LockControlsInContainer.
            Me.TXT_GARandomNumberSeed.ReadOnly = False
            Me.TXT_ViolatedConstraintTol.ReadOnly = False
            Me.TXT_MaxBranchAndBoundDesignVars.ReadOnly = False
            Me.CMB_DiscretesAroundPenalty.DropDownStyle = ComboBoxStyle.DropDownList
            Me.CMB_DiscretesAroundPenalty.Enabled = True

            CommonControls.LockControlsInContainer(Me.FRM_SUContinuousPenalties, False, True, True)
            CommonControls.LockControlsInContainer(Me.FRM_SUDiscretePenalties, False, True, True)
            CommonControls.LockControlsInContainer(Me.FRM_Constraints, False, True, True)

            CommonControls.LockControlsInContainer(Me.FRM_Scaling, False, True, True)

            CommonControls.LockControlsInContainer(Me.GRP_MethodFilter, False, True, True)

            ' Layout is rearranged only after unlocking; the lock branch leaves the arrangement as
            ' it is.
            Call ArrangeAdvancedOptionControls()

        End If

    End Sub

    ''' <summary>
    ''' Builds "Description: " plus the ParamDescription of the row named by the control's Tag and
    ''' routes it to one of two labels, resetting the other to "Description:". The Tag must be set,
    ''' since its type is read; a Tag of any other type leaves only the prefix. With IsLeaving True
    ''' the lookup is skipped, so the chosen label shows just the prefix. Example: entering
    ''' TXT_PSInertia with a PSCtrlEnum tag puts that PS row's description in
    ''' LBL_AdvancedDescription and resets LBL_Description.
    ''' </summary>
    Private Sub UpdateDescription(ByRef sender As Object, Optional ByVal IsLeaving As Boolean = False)

        Dim ctl As System.Windows.Forms.Control = sender
        Dim Description As String = "Description: "

        'Change description at top of tab
        If Not IsLeaving Then

            ' The enum type of the Tag selects the table, and CInt of the Tag is the row index
            ' into it.
            If ctl.Tag.GetType = GetType(Optimization.DOTCtrlEnum) Then
                Description = Description & Optimization.OptimizationData.DOTCtrlData(CInt(ctl.Tag)).ParamDescription
            ElseIf ctl.Tag.GetType = GetType(Optimization.GACtrlEnum) Then
                Description = Description & Optimization.OptimizationData.GACtrlData(CInt(ctl.Tag)).ParamDescription
            ElseIf ctl.Tag.GetType = GetType(Optimization.PSCtrlEnum) Then
                Description = Description & Optimization.OptimizationData.PSCtrlData(CInt(ctl.Tag)).ParamDescription
            End If

        End If

        ' The listed gradient, debug and population controls report to LBL_Description; every
        ' other control reports to LBL_AdvancedDescription.
        Select Case ctl.Name
            Case OPT_GradientMethodCentral.Name, OPT_GradientMethodForward.Name, _
                 TXT_RelativeFiniteDifference.Name, TXT_AbsoluteFiniteDifference.Name, _
                 CHK_TextDebug.Name, CMB_DebugSeparator.Name, _
                 CMB_GANumDiscreteAboveOptimum.Name, OPT_GAPopulation0.Name, OPT_GAPopulation1.Name, OPT_GAPopulation2.Name, _
                 TXT_GAPopulationMultiplier.Name, TXT_GAPopulation.Name
                Me.LBL_Description.Text = Description
                Me.LBL_AdvancedDescription.Text = "Description:"
            Case Else
                Me.LBL_Description.Text = "Description:"
                Me.LBL_AdvancedDescription.Text = Description
        End Select

    End Sub

    ''' <summary>
    ''' Validates the textbox text against the given bounds through CheckParameterMagnitude, which
    ''' reports through ParamError. Only when no error is reported is the text parsed, as Double if
    ''' IsDouble and otherwise with CLong, and written into the ParamVal of the row chosen by the
    ''' Tag's enum type and value. If the Tag is of none of the three enum types, nothing is checked
    ''' or stored.
    ''' </summary>
    Private Sub CheckParameterValuesOkayOnLeave(ByRef sender As Object, _
                                                ByVal MinValue As Single, ByVal MinValueType As magnitudeValueTypeEnum, _
                                                ByVal MaxValue As Single, ByVal MaxValueType As magnitudeValueTypeEnum, _
                                                ByVal IsDouble As Boolean)

        Dim ctl As System.Windows.Forms.TextBox = sender
        Dim ParamError As Boolean
        ' LocalOptional is passed as the last argument of the magnitude check; it is True only for
        ' the two GA population fields.
        Dim LocalOptional As Boolean

        If ctl.Tag.GetType = GetType(Optimization.DOTCtrlEnum) Then

            Call CommonControls.CheckParameterMagnitude(ctl, Optimization.OptimizationData.DOTCtrlData(CInt(ctl.Tag)).ParamName, _
                                                     MinValue, MinValueType, MaxValue, MaxValueType, ParamError, False)

            If ParamError = False Then

                If IsDouble Then
                    Optimization.OptimizationData.DOTCtrlData(CInt(ctl.Tag)).ParamVal = CommonNumbers.CDouble(ctl.Text)
                Else
                    Optimization.OptimizationData.DOTCtrlData(CInt(ctl.Tag)).ParamVal = CommonNumbers.CLong(ctl.Text)
                End If

            End If

        ElseIf ctl.Tag.GetType = GetType(Optimization.GACtrlEnum) Then

            LocalOptional = False

            ' Both the automatic and the explicit population entries are checked with the last
            ' argument True; every other GA field passes False.
            If ctl.Tag = Optimization.GACtrlEnum.GACtrlNPOPAUTO Or ctl.Tag = Optimization.GACtrlEnum.GACtrlNPOP Then
                LocalOptional = True
            Else
                LocalOptional = False
            End If

            Call CommonControls.CheckParameterMagnitude(ctl, Optimization.OptimizationData.GACtrlData(CInt(ctl.Tag)).ParamName, _
                                                     MinValue, MinValueType, MaxValue, MaxValueType, ParamError, LocalOptional)

            If ParamError = False Then

                If IsDouble Then
                    Optimization.OptimizationData.GACtrlData(CInt(ctl.Tag)).ParamVal = CommonNumbers.CDouble(ctl.Text)
                Else
                    Optimization.OptimizationData.GACtrlData(CInt(ctl.Tag)).ParamVal = CommonNumbers.CLong(ctl.Text)
                End If

                ' After a population size is stored, GA row 1 is set to 0.
                If ctl.Tag = Optimization.GACtrlEnum.GACtrlNPOP And ParamError = False Then
                    Optimization.OptimizationData.GACtrlData(1).ParamVal = 0
                End If

                ' Storing this GA field also sets GA row 3, here to the string "100000".
                If ctl.Tag = Optimization.GACtrlEnum.GACtrlNGCNVG Then
                    Optimization.OptimizationData.GACtrlData(3).ParamVal = "100000"
                End If

            End If

        ElseIf ctl.Tag.GetType = GetType(Optimization.PSCtrlEnum) Then

            Call CommonControls.CheckParameterMagnitude(ctl, Optimization.OptimizationData.PSCtrlData(CInt(ctl.Tag)).ParamName, _
                                                         MinValue, MinValueType, MaxValue, MaxValueType, ParamError, False)

            If ParamError = False Then

                If IsDouble Then
                    Optimization.OptimizationData.PSCtrlData(CInt(ctl.Tag)).ParamVal = CommonNumbers.CDouble(ctl.Text)
                Else
                    Optimization.OptimizationData.PSCtrlData(CInt(ctl.Tag)).ParamVal = CommonNumbers.CLong(ctl.Text)
                End If

            End If

        End If

        ' The description is reset after every leave, whether or not the value passed.
        Call Me.UpdateDescription(ctl, True)

        ' On a failed check, focus returns to the textbox so the bad entry stays in front of the
        ' user, and nothing was written to the table.
        If ParamError = True Then ctl.Focus()

    End Sub

    ''' <summary>
    ''' Each Enter handler shows the help text for the field that has just gained focus.
    ''' </summary>
    Private Sub TXT_PSInertia_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PSInertia.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSInertia_Leave(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles TXT_PSInertia.Leave
        ' Every Leave handler in this file passes the same arguments: a lower bound of 0 marked
        ' magnitudeGreaterThan, an upper value of 0 marked magnitudeNoMinimum, and Double parsing.
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_PSTrustInSelf_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PSTrustInSelf.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSTrustInSelf_Leave(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles TXT_PSTrustInSelf.Leave
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_PSTrustInSwarm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PSTrustInSwarm.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSTrustInSwarm_Leave(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles TXT_PSTrustInSwarm.Leave
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_PSConvMaxIters_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PSConvMaxIters.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSConvMaxIters_Leave(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles TXT_PSConvMaxIters.Leave
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_PSConvMinIters_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PSConvMinIters.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSConvMinIters_Leave(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles TXT_PSConvMinIters.Leave
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_PSConvConsecIter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PSConvConsecIter.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_PSConvConsecIter_Leave(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles TXT_PSConvConsecIter.Leave
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    ''' <summary>
    ''' The GA crossover and mutation fields follow the same Enter and Leave pattern as the PS
    ''' fields above.
    ''' </summary>
    Private Sub TXT_GACrossoverDistribution_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles TXT_GACrossoverDistribution.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_GACrossoverDistribution_Leave(ByVal sender As Object, _
                                                  ByVal e As System.EventArgs) Handles TXT_GACrossoverDistribution.Leave
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    Private Sub TXT_GAMutationDistribution_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles TXT_GAMutationDistribution.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_GAMutationDistribution_Leave(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) Handles TXT_GAMutationDistribution.Leave
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    ''' <summary>
    ''' TXT_SUMultAdditional uses the same Enter and Leave pattern and the same bounds as the other
    ''' fields.
    ''' </summary>
    Private Sub TXT_SUMultAdditional_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_SUMultAdditional.Enter
        Call Me.UpdateDescription(sender, False)
    End Sub

    Private Sub TXT_SUMultAdditional_Leave(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles TXT_SUMultAdditional.Leave
        Call CheckParameterValuesOkayOnLeave(sender, 0, magnitudeValueTypeEnum.magnitudeGreaterThan, _
                                             0, magnitudeValueTypeEnum.magnitudeNoMinimum, True)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when a button is cleared and when it is set, so only the newly
    ''' checked button acts. LoadFlag suppresses the change while the control is being loaded.
    ''' </summary>
    Private Sub OPT_ShowAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ShowAll.CheckedChanged
        If OPT_ShowAll.Checked = False Then Exit Sub
        If LoadFlag Then Exit Sub
        Optimization.OptimizationData.ShowOnlyCommonSizingMethods = False
        ' The search runs recursively through Panel1 for a control named "SizingMethodUC"; if none
        ' is found, only the shared flag changes.
        Dim SizingPanels() As Control = GlobalMod.FORMSizingPanel.SplitContainerControl1.Panel1.Controls.Find("SizingMethodUC", True)
        If SizingPanels.Length > 0 Then
            Dim Ctl As SizingMethodUC = CType(SizingPanels(0), SizingMethodUC)
            Ctl.MethodFilterTypeChanged(False)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors OPT_ShowAll_CheckedChanged but stores True and passes True, so the method list is
    ''' filtered to common methods.
    ''' </summary>
    Private Sub OPT_ShowCommon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ShowCommon.CheckedChanged
        If OPT_ShowCommon.Checked = False Then Exit Sub
        If LoadFlag Then Exit Sub
        Optimization.OptimizationData.ShowOnlyCommonSizingMethods = True
        Dim SizingPanels() As Control = GlobalMod.FORMSizingPanel.SplitContainerControl1.Panel1.Controls.Find("SizingMethodUC", True)
        If SizingPanels.Length > 0 Then
            Dim Ctl As SizingMethodUC = CType(SizingPanels(0), SizingMethodUC)
            Ctl.MethodFilterTypeChanged(True)
        End If
    End Sub

End Class
