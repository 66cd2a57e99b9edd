' Sets up the advanced sizing-options user control from the shared OptimizationData, filling combo
' boxes, copying stored control parameters into check boxes, radio buttons and combos, and
' enabling, hiding or relabelling control groups by the selected method and optimize level. Load
' runs ArrangeAdvancedOptionControls first, then InitializeOptimizationData, then restores the
' central-gradient radio button and the common/all choice, with LoadFlag held True throughout.
' ArrangeAdvancedOptionControls calls ArrangeDOT, ArrangeGA_PS and ArrangeControlValuesAndTags in
' that order. Later steps overwrite enabled and visible states set by earlier ones, so reordering
' these calls changes what the user sees.
Partial Friend Class SizingMethodAdvancedOptionsUC
    Inherits System.Windows.Forms.UserControl

    Public WithEvents TXT_PSTrustInSelf As System.Windows.Forms.TextBox
    Public WithEvents LBL_PSTrustInSelf As System.Windows.Forms.Label
    Public WithEvents TXT_PSTrustInSwarm As System.Windows.Forms.TextBox
    Public WithEvents LBL_PSTrustInSwarm As System.Windows.Forms.Label
    Public WithEvents TXT_PSInertia As System.Windows.Forms.TextBox
    Public WithEvents LBL_PSInertia As System.Windows.Forms.Label
    Public WithEvents LBL_AdvancedDescription As System.Windows.Forms.Label
    Public WithEvents LBL_NumericalInfo As System.Windows.Forms.Label

    Private Sub SizingMethodAdvancedOptionsUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' LoadFlag is set before any control is touched and cleared only after the last radio
        ' button is set.
        LoadFlag = True
        ' The advanced parameter group starts collapsed on every load.
        AdvancedControlParametersGroup.Expanded = False

        ' This sets the gradient radio buttons from CDIJ before InitializeOptimizationData runs,
        ' and that routine then checks OPT_GradientMethodForward, so central is restored after it.
        ArrangeAdvancedOptionControls()

        ' None runs both the sizing and the advanced blocks of InitializeOptimizationData.
        InitializeOptimizationData(SizingParametersDefaultButtonEnum.None)
        ' Only -1 restores central; for any other stored value the forward button set by
        ' InitializeOptimizationData stays checked.
        If OptimizationData.DOTCtrlData(Optimization.DOTCtrlEnum.DOTCtrlCDIJ).ParamVal = -1 Then
            OPT_GradientMethodCentral.Checked = True
        End If

        ' The stored flag picks one of the two radio buttons, so exactly one of them ends up
        ' checked.
        If OptimizationData.ShowOnlyCommonSizingMethods Then
            OPT_ShowCommon.Checked = True
        Else
            OPT_ShowAll.Checked = True
        End If

        LoadFlag = False
    End Sub

    ''' <summary>
    ''' DefaultButtonFlag selects which block reloads: None runs both, SizingParameters only the
    ''' first, AdvancedParameters only the second; any other value leaves the controls untouched.
    ''' </summary>
    Private Sub InitializeOptimizationData(ByVal DefaultButtonFlag As SizingParametersDefaultButtonEnum)
        If DefaultButtonFlag = SizingParametersDefaultButtonEnum.None _
            OrElse DefaultButtonFlag = SizingParametersDefaultButtonEnum.SizingParameters Then

            'Algorithm Control Parameters
            CommonControls.FillComboNumbers(CMB_GANumDiscreteAboveOptimum, 1, 6, 1, "", True)
            CommonControls.FillComboNumbers(CMB_DiscretesAroundPenalty, 1, 6, 1, "", True)
            ' Forward is always checked here, replacing the choice ArrangeAdvancedOptionControls
            ' made from CDIJ, which is why Load checks CDIJ again afterwards.
            OPT_GradientMethodForward.Checked = True

            ' Each separator entry pairs its display text with a value, 2 for tab and 0 for comma.
            With CMB_DebugSeparator
                .BindStart()
                .AFTListAdd("Tab Separated", 2)
                .AFTListAdd("Comma Separated", 0)
                .BindEnd()
            End With

            ' The separator is looked up by the NearLong result minus one: a result of 3 looks up
            ' 2, the tab entry, and a result of 1 looks up 0, the comma entry.
            If OptimizationData.DOTCtrlData(Optimization.DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal > 0 Then
                CHK_TextDebug.Checked = True
                CMB_DebugSeparator.Enabled = True
                CMB_DebugSeparator.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(NearLong(OptimizationData.DOTCtrlData(Optimization.DOTCtrlEnum.DOTCtrlOPTDEBUG).ParamVal, True) - 1)
            Else
                ' A zero or negative OPTDEBUG value disables the separator but leaves its
                ' selection as it was.
                CHK_TextDebug.Checked = False
                CMB_DebugSeparator.Enabled = False
            End If

            ' Both controls carry the same DOT control enum as their tag, tying the check box and
            ' the combo to one parameter; the tags are set whichever branch ran.
            CHK_TextDebug.Tag = Optimization.DOTCtrlEnum.DOTCtrlOPTDEBUG
            CMB_DebugSeparator.Tag = Optimization.DOTCtrlEnum.DOTCtrlOPTDEBUG
        End If
        If DefaultButtonFlag = SizingParametersDefaultButtonEnum.None _
            OrElse DefaultButtonFlag = SizingParametersDefaultButtonEnum.AdvancedParameters Then
            ' The list starts at 0, so below the NearLong result is used as the index with no
            ' offset, unlike the separator lookup.
            CommonControls.FillComboNumbers(CMB_IPRINT, 0, 7, 1, "Level", True)
            Select Case OptimizationData.Method
                ' MethodPS is not in this list, so it falls through to Case Else and gets the
                ' IPRINT controls; only the Case Else branch sets the IPRINT tags.
                Case MethodEnum.MethodGAContinuousOnly, MethodEnum.MethodGA, MethodEnum.MethodHybridGA _
                        , MethodEnum.MethodPSContinuousOnly, MethodEnum.MethodHybridPS
                    CHK_IPRINT.Enabled = False
                    CMB_IPRINT.Enabled = False
                Case Else
                    If OptimizationData.DOTCtrlData(Optimization.DOTCtrlEnum.DOTCtrlIPRINT).ParamVal > 0 Then
                        CHK_IPRINT.Checked = True
                        CMB_IPRINT.SelectedIndex = NearLong(OptimizationData.DOTCtrlData(Optimization.DOTCtrlEnum.DOTCtrlIPRINT).ParamVal, True)
                        CHK_IPRINT.Enabled = True
                        CMB_IPRINT.Enabled = True
                    Else
                        ' CHK_IPRINT.Enabled is not set here, so the check box keeps whatever
                        ' enabled state it already had.
                        CHK_IPRINT.Checked = False
                        CMB_IPRINT.Enabled = False
                    End If

                    CHK_IPRINT.Tag = Optimization.DOTCtrlEnum.DOTCtrlIPRINT
                    CMB_IPRINT.Tag = Optimization.DOTCtrlEnum.DOTCtrlIPRINT
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets the gradient radio button from CDIJ only for -1 or 0; any other value leaves the
    ''' current selection. It then arranges the DOT frames, the GA/PS frames and the values and
    ''' tags, in that order.
    ''' </summary>
    Friend Sub ArrangeAdvancedOptionControls()
        If OptimizationData.DOTCtrlData(Optimization.DOTCtrlEnum.DOTCtrlCDIJ).ParamVal = -1 Then
            OPT_GradientMethodCentral.Checked = True
        ElseIf OptimizationData.DOTCtrlData(Optimization.DOTCtrlEnum.DOTCtrlCDIJ).ParamVal = 0 Then
            OPT_GradientMethodForward.Checked = True
        End If

        ArrangeDOT()
        ArrangeGA_PS()
        ArrangeControlValuesAndTags()
    End Sub 'ArrangeAdvancedOptionControls

    ''' <summary>
    ''' Enables frames by optimize level and method; ArrangeGA_PS runs afterwards and can override
    ''' several of these states.
    ''' </summary>
    Private Sub ArrangeDOT()
        ' At the Catenary level only SUMT unconstrained enables the sequential-unconstrained
        ' frame, and then with the discrete penalty controls disabled.
        If OptimizationData.OptimizeLevel = OptimizeLevelEnum.Catenary Then
            If OptimizationData.Method = MethodEnum.MethodDOTSUMTSunconstrained Then
                FRM_SequentialUnconstrainedParameters.Enabled = True
                LBL_MaxBranchAndBoundDesignVars.Enabled = False
                TXT_MaxBranchAndBoundDesignVars.Enabled = False
                LBL_DiscretesAroundPenalty.Enabled = False
                CMB_DiscretesAroundPenalty.Enabled = False
                FRM_SUContinuousPenalties.Enabled = True
                FRM_SUDiscretePenalties.Enabled = False
            Else
                FRM_SequentialUnconstrainedParameters.Enabled = False
            End If
        Else
            Select Case OptimizationData.Method
                Case MethodEnum.MethodDOTSequentialQuadraticProgramming, MethodEnum.MethodDOTBroydenFletcherGoldfarbShanno, MethodEnum.MethodDOTModifiedMethodFeasibleDirection
                    FRM_SequentialUnconstrainedParameters.Enabled = True
                    LBL_MaxBranchAndBoundDesignVars.Enabled = True
                    TXT_MaxBranchAndBoundDesignVars.Enabled = True
                    LBL_DiscretesAroundPenalty.Enabled = False
                    CMB_DiscretesAroundPenalty.Enabled = False
                    FRM_SUContinuousPenalties.Enabled = False
                    FRM_SUDiscretePenalties.Enabled = False
                Case MethodEnum.MethodDOTSUMTSunconstrained
                    FRM_SequentialUnconstrainedParameters.Enabled = True
                    LBL_MaxBranchAndBoundDesignVars.Enabled = False
                    TXT_MaxBranchAndBoundDesignVars.Enabled = False
                    LBL_DiscretesAroundPenalty.Enabled = True
                    CMB_DiscretesAroundPenalty.Enabled = True
                    FRM_SUContinuousPenalties.Enabled = True
                    FRM_SUDiscretePenalties.Enabled = True
                Case Else
                    FRM_SequentialUnconstrainedParameters.Enabled = False
            End Select
        End If

        ' For GAContinuousOnly or PS, gradient, convergence and iteration frames are off, and of
        ' the two constraint tolerances only the violated one stays editable.
        If OptimizationData.Method = Optimization.MethodEnum.MethodGAContinuousOnly _
            Or OptimizationData.Method = Optimization.MethodEnum.MethodPS Then
            FRM_GradientCalculation.Enabled = False
            FRM_SizingLevelConvergence.Enabled = False
            FRM_Iterations.Enabled = False
            FRM_Constraints.Enabled = True
            LBL_ViolatedConstraintTol.Enabled = True
            TXT_ViolatedConstraintTol.Enabled = True
            LBL_ActiveConstraintTol.Enabled = False
            TXT_ActiveConstraintTol.Enabled = False

            ' Scaling stays enabled for GAContinuousOnly but is disabled for PS.
            If OptimizationData.Method <> MethodEnum.MethodPS Then
                FRM_Scaling.Enabled = True
            Else
                FRM_Scaling.Enabled = False
            End If
        Else
            FRM_GradientCalculation.Enabled = True
            FRM_SizingLevelConvergence.Enabled = True
            ' SQP and GA both disable the iterations frame while keeping gradient and convergence
            ' enabled.
            If OptimizationData.Method = MethodEnum.MethodDOTSequentialQuadraticProgramming Or OptimizationData.Method = MethodEnum.MethodGA Then
                FRM_Iterations.Enabled = False
            Else
                FRM_Iterations.Enabled = True
            End If
            ' For SUMT unconstrained and HybridPS the penalty controls follow the level: Catenary
            ' enables only continuous penalties, any other level enables both sets.
            If OptimizationData.Method = MethodEnum.MethodDOTSUMTSunconstrained _
                Or OptimizationData.Method = MethodEnum.MethodHybridPS Then
                If OptimizationData.OptimizeLevel = OptimizeLevelEnum.Catenary Then
                    LBL_DiscretesAroundPenalty.Enabled = False
                    CMB_DiscretesAroundPenalty.Enabled = False
                    FRM_SUContinuousPenalties.Enabled = True
                    FRM_SUDiscretePenalties.Enabled = False
                Else
                    LBL_DiscretesAroundPenalty.Enabled = True
                    CMB_DiscretesAroundPenalty.Enabled = True
                    FRM_SUContinuousPenalties.Enabled = True
                    FRM_SUDiscretePenalties.Enabled = True
                End If
            Else
                LBL_DiscretesAroundPenalty.Enabled = False
                CMB_DiscretesAroundPenalty.Enabled = False
                FRM_SUContinuousPenalties.Enabled = False
                FRM_SUDiscretePenalties.Enabled = False
            End If

            FRM_Constraints.Enabled = True
            LBL_ViolatedConstraintTol.Enabled = True
            TXT_ViolatedConstraintTol.Enabled = True
            LBL_ActiveConstraintTol.Enabled = True
            TXT_ActiveConstraintTol.Enabled = True
            FRM_Scaling.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Enables, labels and hides the population, seed and GA/PS frames by method; it runs after
    ''' ArrangeDOT, so its settings win where both touch a control.
    ''' </summary>
    Private Sub ArrangeGA_PS()
        Select Case OptimizationData.Method
            Case MethodEnum.MethodGAContinuousOnly, MethodEnum.MethodGA, MethodEnum.MethodHybridGA, MethodEnum.MethodPSContinuousOnly, MethodEnum.MethodHybridPS, MethodEnum.MethodPS
                FRM_Population.Enabled = True
                LBL_GARandomNumberSeed.Enabled = True
                TXT_GARandomNumberSeed.Enabled = True
                ' GAContinuousOnly is the one population method with the discrete-above-optimum
                ' combo disabled.
                If OptimizationData.Method <> MethodEnum.MethodGAContinuousOnly Then
                    LBL_GANumDiscreteAboveOptimum.Enabled = True
                    CMB_GANumDiscreteAboveOptimum.Enabled = True
                Else
                    LBL_GANumDiscreteAboveOptimum.Enabled = False
                    CMB_GANumDiscreteAboveOptimum.Enabled = False
                End If
                ' This overrides ArrangeDOT for HybridPS: at a non-Catenary level ArrangeDOT
                ' enabled the discrete penalties, and here they are disabled again, leaving
                ' continuous penalties only.
                If OptimizationData.Method = MethodEnum.MethodHybridPS Then
                    FRM_SequentialUnconstrainedParameters.Enabled = True
                    LBL_MaxBranchAndBoundDesignVars.Enabled = False
                    TXT_MaxBranchAndBoundDesignVars.Enabled = False
                    LBL_DiscretesAroundPenalty.Enabled = False
                    CMB_DiscretesAroundPenalty.Enabled = False
                    FRM_SUContinuousPenalties.Enabled = True
                    FRM_SUDiscretePenalties.Enabled = False
                End If
                ' Only MethodPS gets the swarm labels; HybridPS and PSContinuousOnly get the
                ' genetic algorithm text and GA frames.
                If OptimizationData.Method <> MethodEnum.MethodPS Then
                    ' Three leading spaces are added to the frame text when the population panel
                    ' is locked.
                    FRM_Population.Text = If(OptimizationData.PanelLockStatus(PanelEnum.PanelPopulation), "   ", "") + "Genetic Algorithm Population Size"
                    LBL_GARandomNumberSeed.Text = "Genetic Algorithm Seed Value:"
                    FRM_GAControl.Enabled = True
                    FRM_GAConvergence.Enabled = True
                    FRM_PSConvergence.Enabled = False
                    FRM_PSParameters.Enabled = False
                Else
                    FRM_Population.Text = If(OptimizationData.PanelLockStatus(PanelEnum.PanelPopulation), "   ", "") + "Particle Swarm Population Size"
                    LBL_GARandomNumberSeed.Text = "Particle Swarm Seed Value:"
                    FRM_GAControl.Enabled = False
                    FRM_GAConvergence.Enabled = False
                    FRM_PSConvergence.Enabled = True
                    FRM_PSParameters.Enabled = True
                End If
            Case Else
                FRM_Population.Enabled = False
                FRM_GAControl.Enabled = False
                LBL_GANumDiscreteAboveOptimum.Enabled = False
                CMB_GANumDiscreteAboveOptimum.Enabled = False
                FRM_GAConvergence.Enabled = False
                FRM_PSConvergence.Enabled = False
                LBL_GARandomNumberSeed.Enabled = False
                TXT_GARandomNumberSeed.Enabled = False
                FRM_PSParameters.Enabled = False
        End Select
        ' The PS frames are hidden for every method, so the enabled states set above for them do
        ' not show.
        FRM_PSConvergence.Visible = False
        FRM_PSParameters.Visible = False
        ' Scaling is hidden for every GA/PS method, including GAContinuousOnly, where ArrangeDOT
        ' had enabled it.
        Select Case OptimizationData.Method
            Case MethodEnum.MethodGAContinuousOnly, MethodEnum.MethodGA, MethodEnum.MethodHybridGA, MethodEnum.MethodPSContinuousOnly, MethodEnum.MethodHybridPS, MethodEnum.MethodPS
                FRM_Scaling.Visible = False
            Case Else
                FRM_Scaling.Visible = True
        End Select
        ' The crossover and mutation distribution fields are hidden for every method.
        LBL_GACrossoverDistribution.Visible = False
        TXT_GACrossoverDistribution.Visible = False
        LBL_GAMutationDistribution.Visible = False
        TXT_GAMutationDistribution.Visible = False
    End Sub

End Class
