' Loads the advanced optimizer settings held in OptimizationData into this user control's text
' boxes, combo boxes and option buttons, and handles two check boxes that turn print output and
' text debug output on or off. Each control gets a display value and a Tag naming the parameter
' entry it mirrors. For several shared controls, OptimizationData.Method decides whether that
' entry comes from DOTCtrlData, GACtrlData or PSCtrlData. Loading can also write defaults back
' into the data when population settings are not positive. The two check box handlers do nothing
' while LoadFlag is set; otherwise they write the print level or debug flag into DOTCtrlData.
Imports C1.Win.C1FlexGrid
Imports EngrCalcs
Partial Friend Class SizingMethodAdvancedOptionsUC
    Inherits UserControl

#Region "Arrange Values"
    ''' <summary>
    ''' Fills every advanced-option control from OptimizationData and tags it with the enum member
    ''' of the entry it shows. The same control can be tagged with a DOTCtrlEnum, GACtrlEnum or
    ''' PSCtrlEnum member depending on the method, so code that reads a Tag must also know which
    ''' array it indexes.
    ''' </summary>
    Private Sub ArrangeControlValuesAndTags()

        ' Both gradient option buttons carry the same IGRAD tag, because they choose between
        ' values of one parameter. Their Checked state is not set in this routine.
        OPT_GradientMethodForward.Tag = Optimization.DOTCtrlEnum.DOTCtrlIGRAD
        OPT_GradientMethodCentral.Tag = Optimization.DOTCtrlEnum.DOTCtrlIGRAD
        TXT_RelativeFiniteDifference.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCH).ParamVal)
        TXT_RelativeFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCH
        TXT_AbsoluteFiniteDifference.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlFDCHM).ParamVal)
        TXT_AbsoluteFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCHM

        ' Count-type parameters go through NearLong(..., True) before CStr. Real-valued tolerances
        ' and multipliers are shown with plain CStr.
        TXT_MaxIterations.Text = CStr(NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITMAX).ParamVal, True))
        TXT_MaxIterations.Tag = DOTCtrlEnum.DOTCtrlITMAX

        TXT_ConsecutiveIterations.Text = CStr(NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMOP).ParamVal, True))
        TXT_ConsecutiveIterations.Tag = DOTCtrlEnum.DOTCtrlITRMOP
        TXT_RelativeObjConvergence.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDELOBJ).ParamVal)
        TXT_RelativeObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDELOBJ
        TXT_AbsoluteObjConvergence.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDABOBJ).ParamVal)
        TXT_AbsoluteObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDABOBJ
        TXT_MaxSubIterations.Text = CStr(NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlJTMAX).ParamVal, True))
        TXT_MaxSubIterations.Tag = DOTCtrlEnum.DOTCtrlJTMAX
        TXT_ConsecutiveSubIterations.Text = CStr(NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlITRMST).ParamVal, True))
        TXT_ConsecutiveSubIterations.Tag = DOTCtrlEnum.DOTCtrlITRMST

        TXT_MaxBranchAndBoundDesignVars.Text = CStr(NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlBBPENALTY).ParamVal, True))
        TXT_MaxBranchAndBoundDesignVars.Tag = DOTCtrlEnum.DOTCtrlBBPENALTY

        ' The combo is positioned from the text of the stored count rather than by assigning Text
        ' or SelectedIndex directly.
        Call Change_ComboBox_ListIndex(CMB_DiscretesAroundPenalty, CStr(NearLong(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlNDSCRT).ParamVal, True)), False, False, False)
        CMB_DiscretesAroundPenalty.Tag = DOTCtrlEnum.DOTCtrlNDSCRT

        TXT_InitialPenaltyMultiplier.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlPENALT).ParamVal)
        TXT_InitialPenaltyMultiplier.Tag = DOTCtrlEnum.DOTCtrlPENALT
        TXT_PenaltyParameterMultiplier.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlPMULT).ParamVal)
        TXT_PenaltyParameterMultiplier.Tag = DOTCtrlEnum.DOTCtrlPMULT

        TXT_DiscInitialMultiplier.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDiscInitialPenaltyMult).ParamVal)
        TXT_DiscInitialMultiplier.Tag = DOTCtrlEnum.DOTCtrlDiscInitialPenaltyMult
        TXT_SUMultAdditional.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlDiscMultOnAdditionalIter).ParamVal)
        TXT_SUMultAdditional.Tag = DOTCtrlEnum.DOTCtrlDiscMultOnAdditionalIter

        ' The violated-constraint tolerance has a separate entry for each optimizer family. The
        ' Select decides which array and enum feed the text box and its tag. A method that matches
        ' none of the cases leaves both the text and the tag unchanged.
        Select Case OptimizationData.Method
            Case Optimization.OptimizationMethodEnum.NLP, Optimization.OptimizationMethodEnum.SQP, Optimization.OptimizationMethodEnum.ADS, Optimization.OptimizationMethodEnum.InteriorPoint
                TXT_ViolatedConstraintTol.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlCTMIN).ParamVal)
                TXT_ViolatedConstraintTol.Tag = DOTCtrlEnum.DOTCtrlCTMIN
            Case Optimization.OptimizationMethodEnum.NLPQL, Optimization.OptimizationMethodEnum.GA, Optimization.OptimizationMethodEnum.GAHybrid, Optimization.OptimizationMethodEnum.NelderMead, Optimization.OptimizationMethodEnum.NLPQLHybrid
                TXT_ViolatedConstraintTol.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlCTMIN).ParamVal)
                TXT_ViolatedConstraintTol.Tag = GACtrlEnum.GACtrlCTMIN
            Case Optimization.OptimizationMethodEnum.ParticleSwarm
                TXT_ViolatedConstraintTol.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlViolatedConstraintTol).ParamVal)
                TXT_ViolatedConstraintTol.Tag = PSCtrlEnum.PSCtrlViolatedConstraintTol
        End Select

        TXT_ActiveConstraintTol.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlCT).ParamVal)
        TXT_ActiveConstraintTol.Tag = DOTCtrlEnum.DOTCtrlCT

        ' The three scaling fields use the same method grouping as the tolerance above. DOT-family
        ' methods read DOTCtrlData, and the NLPQL/GA/Nelder-Mead group reads GACtrlData.
        Select Case OptimizationData.Method
            Case Optimization.OptimizationMethodEnum.NLP, Optimization.OptimizationMethodEnum.SQP, Optimization.OptimizationMethodEnum.ADS, Optimization.OptimizationMethodEnum.InteriorPoint

                TXT_ObjScaledValue.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlObjScaleValue).ParamVal)
                TXT_ObjScaledValue.Tag = DOTCtrlEnum.DOTCtrlObjScaleValue
                TXT_ConstraintScaleFactor.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintScaleFactor).ParamVal)
                TXT_ConstraintScaleFactor.Tag = DOTCtrlEnum.DOTCtrlConstraintScaleFactor
                TXT_ConstraintTolScaleFactor.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor).ParamVal)
                TXT_ConstraintTolScaleFactor.Tag = DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor
            Case Optimization.OptimizationMethodEnum.NLPQL, Optimization.OptimizationMethodEnum.GA, Optimization.OptimizationMethodEnum.GAHybrid, Optimization.OptimizationMethodEnum.NelderMead, Optimization.OptimizationMethodEnum.NLPQLHybrid
                TXT_ObjScaledValue.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlDesiredObjectScaledFactor).ParamVal)
                TXT_ObjScaledValue.Tag = GACtrlEnum.GACtrlDesiredObjectScaledFactor
                TXT_ConstraintScaleFactor.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlCommonDesignReqScaleFactor).ParamVal)
                TXT_ConstraintScaleFactor.Tag = GACtrlEnum.GACtrlCommonDesignReqScaleFactor
                TXT_ConstraintTolScaleFactor.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlViolatedTolDesignReqScaleFactor).ParamVal)
                TXT_ConstraintTolScaleFactor.Tag = GACtrlEnum.GACtrlViolatedTolDesignReqScaleFactor
            ' For any other method, such as ParticleSwarm, a field is filled from DOTCtrlData only
            ' if it is blank. Text and tag set by an earlier call are kept.
            Case Else
                If TXT_ObjScaledValue.Text = "" Then
                    TXT_ObjScaledValue.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlObjScaleValue).ParamVal)
                    TXT_ObjScaledValue.Tag = DOTCtrlEnum.DOTCtrlObjScaleValue
                End If
                If TXT_ConstraintScaleFactor.Text = "" Then
                    TXT_ConstraintScaleFactor.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintScaleFactor).ParamVal)
                    TXT_ConstraintScaleFactor.Tag = DOTCtrlEnum.DOTCtrlConstraintScaleFactor
                End If
                If TXT_ConstraintTolScaleFactor.Text = "" Then
                    TXT_ConstraintTolScaleFactor.Text = CStr(OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor).ParamVal)
                    TXT_ConstraintTolScaleFactor.Tag = DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor
                End If
        End Select
        ' The discrete-count combo is filled before the method Select, so every branch below
        ' selects from the same list.
        FillComboNumbers(CMB_GANumDiscreteAboveOptimum, 1, 6, 1, "", True)
        Select Case OptimizationData.Method
            Case Optimization.OptimizationMethodEnum.GA, Optimization.OptimizationMethodEnum.GAHybrid, Optimization.OptimizationMethodEnum.NelderMead, Optimization.OptimizationMethodEnum.NLPQL, Optimization.OptimizationMethodEnum.NLPQLHybrid
                CMB_GANumDiscreteAboveOptimum.Tag = GACtrlEnum.GACtrlNDISC
                Call Change_ComboBox_ListIndex(CMB_GANumDiscreteAboveOptimum, CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNDISC).ParamVal, True)), False, False, False)

                ' GA-family methods tag the multiplier and population boxes with the GA entries.
                ' ParticleSwarm uses the PS entries in the branch below.
                TXT_GAPopulationMultiplier.Tag = GACtrlEnum.GACtrlNPOPAUTO
                TXT_GAPopulation.Tag = GACtrlEnum.GACtrlNPOP
                ' A multiplier that is zero or negative becomes 3. A population that rounds to
                ' zero or less becomes 100. Both defaults are written back into OptimizationData,
                ' not just displayed.
                If Not (OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOPAUTO).ParamVal > 0) Then
                    OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOPAUTO).ParamVal = 3
                End If
                If NearLong(OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOP).ParamVal, True) <= 0 Then
                    OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOP).ParamVal = 100
                End If
                ' Picks the population option button. If both settings hold their defaults (3 and
                ' 100), OPT_GAPopulation2 is checked. A non-default multiplier takes precedence:
                ' with multiplier 2 and population 250, OPT_GAPopulation0 is checked, the
                ' multiplier box shows "2" and the population box shows "100".
                If OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOPAUTO).ParamVal = 3 And NearLong(OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOP).ParamVal, True) = 100 Then
                    OPT_GAPopulation2.Checked = True
                    TXT_GAPopulationMultiplier.Text = "3"
                    TXT_GAPopulation.Text = "100"
                ElseIf OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal <> 3 Then
                    OPT_GAPopulation0.Checked = True
                    TXT_GAPopulationMultiplier.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal)
                    TXT_GAPopulation.Text = "100"
                ElseIf NearLong(OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOP).ParamVal, True) <> 100 Then
                    OPT_GAPopulation1.Checked = True
                    TXT_GAPopulationMultiplier.Text = "3"
                    TXT_GAPopulation.Text = CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO + 1).ParamVal, True))
                End If
                TXT_GARandomNumberSeed.Text = CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNRSEED).ParamVal, True))
                TXT_GARandomNumberSeed.Tag = Optimization.GACtrlEnum.GACtrlNRSEED
            ' ParticleSwarm follows the same defaulting and option-button rules as the GA branch,
            ' using PSCtrlData entries and the PS seed value.
            Case Optimization.OptimizationMethodEnum.ParticleSwarm
                CMB_GANumDiscreteAboveOptimum.Tag = PSCtrlEnum.PSCtrlNumDiscrete
                Call Change_ComboBox_ListIndex(CMB_GANumDiscreteAboveOptimum, CStr(NearLong(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlNumDiscrete).ParamVal, True)), False, False, False)

                TXT_GAPopulationMultiplier.Tag = PSCtrlEnum.PSCtrlUserSpecPopMult
                TXT_GAPopulation.Tag = PSCtrlEnum.PSCtrlnPointsInPop
                If Not (OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlUserSpecPopMult).ParamVal > 0) Then
                    OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlUserSpecPopMult).ParamVal = 3
                End If
                If NearLong(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlnPointsInPop).ParamVal, True) <= 0 Then
                    OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlnPointsInPop).ParamVal = 100
                End If
                If OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlUserSpecPopMult).ParamVal = 3 And NearLong(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlnPointsInPop).ParamVal, True) = 100 Then
                    OPT_GAPopulation2.Checked = True
                    TXT_GAPopulationMultiplier.Text = "3"
                    TXT_GAPopulation.Text = "100"
                ElseIf OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlUserSpecPopMult).ParamVal <> 3 Then
                    OPT_GAPopulation0.Checked = True
                    TXT_GAPopulationMultiplier.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlUserSpecPopMult).ParamVal)
                    TXT_GAPopulation.Text = "100"
                ElseIf NearLong(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlnPointsInPop).ParamVal, True) <> 100 Then
                    OPT_GAPopulation1.Checked = True
                    TXT_GAPopulationMultiplier.Text = "3"
                    TXT_GAPopulation.Text = CStr(NearLong(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlnPointsInPop).ParamVal, True))
                End If
                TXT_GARandomNumberSeed.Text = CStr(NearLong(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlSeedValue).ParamVal, True))
                TXT_GARandomNumberSeed.Tag = PSCtrlEnum.PSCtrlSeedValue
            ' For other methods, the GA population fields are loaded only when either population
            ' box is still blank. The whole GA block, including tags and the seed, is skipped once
            ' both boxes hold text.
            Case Else
                ' Or evaluates both blank checks. Either box being empty is enough to reload all
                ' of these fields.
                If TXT_GAPopulationMultiplier.Text = "" Or TXT_GAPopulation.Text = "" Then
                    CMB_GANumDiscreteAboveOptimum.Tag = GACtrlEnum.GACtrlNDISC
                    Call Change_ComboBox_ListIndex(CMB_GANumDiscreteAboveOptimum, CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNDISC).ParamVal, True)), False, False, False)
                    TXT_GAPopulationMultiplier.Tag = GACtrlEnum.GACtrlNPOPAUTO
                    TXT_GAPopulation.Tag = GACtrlEnum.GACtrlNPOP
                    If Not (OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOPAUTO).ParamVal > 0) Then
                        OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOPAUTO).ParamVal = 3
                    End If
                    If NearLong(OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOP).ParamVal, True) <= 0 Then
                        OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOP).ParamVal = 100
                    End If
                    If OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOPAUTO).ParamVal = 3 And NearLong(OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOP).ParamVal, True) = 100 Then
                        OPT_GAPopulation2.Checked = True
                        TXT_GAPopulationMultiplier.Text = "3"
                        TXT_GAPopulation.Text = "100"
                    ElseIf OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal <> 3 Then
                        OPT_GAPopulation0.Checked = True
                        TXT_GAPopulationMultiplier.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO).ParamVal)
                        TXT_GAPopulation.Text = "100"
                    ElseIf NearLong(OptimizationData.GACtrlData(Optimization.GACtrlEnum.GACtrlNPOP).ParamVal, True) <> 100 Then
                        OPT_GAPopulation1.Checked = True
                        TXT_GAPopulationMultiplier.Text = "3"
                        TXT_GAPopulation.Text = CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNPOPAUTO + 1).ParamVal, True))
                    End If
                    TXT_GARandomNumberSeed.Text = CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNRSEED).ParamVal, True))
                    TXT_GARandomNumberSeed.Tag = Optimization.GACtrlEnum.GACtrlNRSEED
                End If
        End Select
        ' Crossover, mutation and generation settings are always read from GACtrlData, whatever
        ' method is selected.
        TXT_GACrossoverRate.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlFPC).ParamVal)
        TXT_GACrossoverRate.Tag = GACtrlEnum.GACtrlFPC
        TXT_GACrossoverDistribution.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlCrossoverDistribution).ParamVal)
        TXT_GACrossoverDistribution.Tag = GACtrlEnum.GACtrlCrossoverDistribution
        TXT_GAMutationRate.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlFPM).ParamVal)
        TXT_GAMutationRate.Tag = GACtrlEnum.GACtrlFPM
        TXT_GAMutationDistribution.Text = CStr(OptimizationData.GACtrlData(GACtrlEnum.GACtrlMutationDistribution).ParamVal)
        TXT_GAMutationDistribution.Tag = GACtrlEnum.GACtrlMutationDistribution
        TXT_GenerationsConsecutive.Text = CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGCNVG).ParamVal, True))
        TXT_GenerationsConsecutive.Tag = GACtrlEnum.GACtrlNGCNVG
        TXT_Generations.Text = CStr(NearLong(OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGEN).ParamVal, True))
        TXT_Generations.Tag = GACtrlEnum.GACtrlNGEN
        ' A positive consecutive-generation count selects the convergence option. Otherwise a
        ' positive generation limit selects the fixed-generations option. If neither is positive,
        ' the convergence option is checked and the box shows "10", but that value is not written
        ' back to GACtrlData here.
        If OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGCNVG).ParamVal > 0 Then
            OPT_GAGenerations0.Checked = True
        ElseIf OptimizationData.GACtrlData(GACtrlEnum.GACtrlNGEN).ParamVal > 0 Then
            OPT_GAGenerations1.Checked = True
        Else
            OPT_GAGenerations0.Checked = True
            TXT_GenerationsConsecutive.Text = "10"
        End If
        ' Particle swarm coefficients and convergence settings are always loaded from PSCtrlData,
        ' even when another method is active.
        TXT_PSInertia.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlInertia).ParamVal)
        TXT_PSInertia.Tag = PSCtrlEnum.PSCtrlInertia
        TXT_PSTrustInSelf.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlTrustInSelfC1).ParamVal)
        TXT_PSTrustInSelf.Tag = PSCtrlEnum.PSCtrlTrustInSelfC1
        TXT_PSTrustInSwarm.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlTrustInSwarmC2).ParamVal)
        TXT_PSTrustInSwarm.Tag = PSCtrlEnum.PSCtrlTrustInSwarmC2

        ' These iteration counts are shown with CStr alone, without NearLong, so a stored value
        ' appears exactly as held.
        TXT_PSConvMaxIters.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlnMaxIters).ParamVal)
        TXT_PSConvMaxIters.Tag = PSCtrlEnum.PSCtrlnMaxIters
        TXT_PSConvMinIters.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlMinIters).ParamVal)
        TXT_PSConvMinIters.Tag = PSCtrlEnum.PSCtrlMinIters
        TXT_PSConvConsecIter.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlNumConsecutiveItersForConvergence).ParamVal)
        TXT_PSConvConsecIter.Tag = PSCtrlEnum.PSCtrlNumConsecutiveItersForConvergence
        TXT_PSConvRelTol.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlConvRelTol).ParamVal)
        TXT_PSConvRelTol.Tag = PSCtrlEnum.PSCtrlConvRelTol
        TXT_PSConvAbsTol.Text = CStr(OptimizationData.PSCtrlData(PSCtrlEnum.PSCtrlConvAbsTol).ParamVal)
        TXT_PSConvAbsTol.Tag = PSCtrlEnum.PSCtrlConvAbsTol

    End Sub


#End Region

    ''' <summary>
    ''' Stores the optimizer print level when output is enabled. For methods outside the NLPQL/GA
    ''' group, the print level is forced to zero.
    ''' </summary>
    Private Sub CHK_IPRINT_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_IPRINT.CheckedChanged
        ' While LoadFlag is set, the controls are being filled in code, so the handler leaves the
        ' data untouched.
        If LoadFlag Then Exit Sub

        CMB_IPRINT.Enabled = CHK_IPRINT.Checked
        ' Index 0 counts as no print level. Checking the box with index 0 selected moves the combo
        ' to index 6 as the starting level.
        If CHK_IPRINT.Checked = True And CMB_IPRINT.SelectedIndex = 0 Then
            CMB_IPRINT.SelectedIndex = 6
        End If

        Select Case OptimizationData.Method
            Case Optimization.OptimizationMethodEnum.NLPQL, Optimization.OptimizationMethodEnum.GA, Optimization.OptimizationMethodEnum.NLPQLHybrid, Optimization.OptimizationMethodEnum.NelderMead, Optimization.OptimizationMethodEnum.GAHybrid

                If CHK_IPRINT.Checked Then
                    ' The combo's SelectedIndex is stored directly as the print level, so the
                    ' order of the combo items defines the numeric levels.
                    OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = CMB_IPRINT.SelectedIndex
                Else
                    OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = 0
                End If

            ' All other methods always store 0, whatever the check box or combo shows.
            Case Else
                OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIPRINT).ParamVal = 0

        End Select
    End Sub

    ''' <summary>
    ''' Enables the debug separator combo and records the debug setting in DOTCtrlData.IDEBUG, where
    ''' 0 means off.
    ''' </summary>
    Private Sub CHK_TextDebug_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_TextDebug.CheckedChanged
        ' In EXE_Mode any runtime error in the rest of this handler is skipped, and execution
        ' continues with the next statement.
        If EXE_Mode Then
            On Error Resume Next
        End If
        If LoadFlag Then Exit Sub

        CMB_DebugSeparator.Enabled = CHK_TextDebug.Checked
        ' Checking the box with no separator selected picks the first separator, so the
        ' SelectedValue read below has an item behind it.
        If CHK_TextDebug.Checked = True And CMB_DebugSeparator.SelectedIndex = -1 Then
            CMB_DebugSeparator.SelectedIndex = 0
        End If

        Call OptimizationData.UpdateAFTDebugFileDescription()
        If CHK_TextDebug.Checked Then
            ' One is added to the separator's SelectedValue so that an enabled setting is never 0.
            ' For example, a SelectedValue of 0 is stored as 1, while an unchecked box stores 0.
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIDEBUG).ParamVal = CMB_DebugSeparator.SelectedValue + 1
        Else
            OptimizationData.DOTCtrlData(DOTCtrlEnum.DOTCtrlIDEBUG).ParamVal = 0
        End If
        ' The description is refreshed with the negated checked state, so it reflects whether
        ' debug output is now off.
        UpdateDescription(CHK_TextDebug, Not CHK_TextDebug.Checked)

    End Sub

End Class
