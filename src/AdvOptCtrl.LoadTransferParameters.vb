' Moves the advanced optimizer settings between OptimizationData and the form's controls in both
' directions. LoadAdvOptParameters reads OptimizationData.Method and OptimizeLevel to pick a tab,
' disable unused containers and set four section flags. It then fills only the flagged sections
' from the DOTCtrlData and GACtrlData records and stores each control's enum value in its Tag.
' TransferAdvOptParameters writes the controls back under the same flags, so it depends on a prior
' load having set them. The generations radio handler keeps one of two text boxes active, and
' UpdateDescription turns a tag value into the description label text.
Partial Friend Class AdvOptCtrl
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets the four section flags before any control is filled. They keep these values until the
    ''' next load and also decide which values TransferAdvOptParameters writes back. A Method
    ''' outside 1 to 9 leaves every flag True and selects no tab.
    ''' </summary>
    Private Sub LoadAdvOptParameters()
        Dim i As Integer
        Dim ValChanged As Boolean
        LoadGA = True
        LoadGradient = True
        LoadGradientDiscrete = True
        LoadContinuousPenalty = True




        ' Methods 1 to 4 use the gradient tab and never load the GA section; 5 to 9 use the GA
        ' tab. Example: Method 6 keeps LoadGradient and LoadGA True but turns off the discrete and
        ' penalty sections, so both gradient and GA fields are filled.
        Select Case OptimizationData.Method
            Case 1, 2, 3, 4

                TAB_Specs.SelectedTab = TAB_GradientMethodControl
                EnableControlsInContainer(Me, _FRM_TabFolder_1, False, False, True)
                LoadGA = False
                ' At OptimizeLevel 4, Method 4 keeps the penalty multipliers editable but disables
                ' the branch-and-bound and discretes-around controls, while Methods 1 to 3 disable
                ' FRM_Discrete entirely. At any other level both the discrete and penalty sections
                ' stay loaded.
                If OptimizationData.OptimizeLevel = 4 Then
                    If OptimizationData.Method = 4 Then
                        LoadGradientDiscrete = False
                        LoadContinuousPenalty = True
                        LBL_MaxBranchAndBoundDesignVars.Enabled = False
                        EnableTextBox(TXT_MaxBranchAndBoundDesignVars, False, False, False)
                        LBL_DiscretesAroundPenalty.Enabled = False
                        CMB_DiscretesAroundPenalty.Enabled = False
                    Else
                        EnableControlsInContainer(Me, FRM_Discrete, False, False, True)
                        LoadGradientDiscrete = False
                        LoadContinuousPenalty = False
                    End If
                End If
            ' Method 5 loads neither gradient nor penalty values. Its NDISC combo is disabled
            ' here, and because LoadGradient is False it is never filled below.
            Case 5
                TAB_Specs.SelectedTab = TAB_GeneticAlgorithmControl
                EnableControlsInContainer(Me, _FRM_TabFolder_0, False, False, True)
                LoadGradient = False
                LoadContinuousPenalty = False
                LBL_GANumDiscreteAboveOptimum.Enabled = False
                CMB_GANumDiscreteAboveOptimum.Enabled = False
            ' GA methods 6 to 8 disable the whole discrete frame but keep LoadGradient True, so
            ' the gradient fields are still filled and later saved.
            Case 6, 7, 8
                TAB_Specs.SelectedTab = TAB_GeneticAlgorithmControl
                EnableControlsInContainer(Me, FRM_Discrete, False, False, True)
                LoadGradientDiscrete = False
                LoadContinuousPenalty = False
            ' Method 9 loads the penalty multipliers but disables the branch-and-bound and
            ' discretes-around controls, the same arrangement as Method 4 at level 4.
            Case 9
                TAB_Specs.SelectedTab = TAB_GeneticAlgorithmControl
                LoadGradientDiscrete = False
                LoadContinuousPenalty = True
                LBL_MaxBranchAndBoundDesignVars.Enabled = False
                EnableTextBox(TXT_MaxBranchAndBoundDesignVars, False, False, False)
                LBL_DiscretesAroundPenalty.Enabled = False
                CMB_DiscretesAroundPenalty.Enabled = False

        End Select

        ' The two constraint tolerances load for every method, outside the flag checks. Each Tag
        ' holds the control's enum value, the kind of number UpdateDescription accepts as its Tag1
        ' index.
        TXT_ActiveConstraintTol.Text = CStr(OptimizationData.DOTCtrlData(5).ParamVal)
        TXT_ActiveConstraintTol.Tag = DOTCtrlEnum.DOTCtrlCT

        TXT_ViolatedConstraintTol.Text = CStr(OptimizationData.DOTCtrlData(6).ParamVal)
        TXT_ViolatedConstraintTol.Tag = DOTCtrlEnum.DOTCtrlCTMIN

        If LoadGradient Then
            With CMB_GradientMethod
                'fill the list with the Derivative methods
                .BindStart()
                ' The list holds two entries whose values are -1 and 0. TransferAdvOptParameters
                ' later stores whichever value is selected.
                For i = -1 To 0
                    .AFTListAdd(GetDerivativeMethodText(i, False), i)
                Next i
                .BindEnd()

                ' Only a stored value that NearLong turns into 0 selects the 0 entry; any other
                ' value selects -1.
                If NearLong(OptimizationData.DOTCtrlData(20).ParamVal, True) = 0 Then
                    .SelectedIndex = .AFTListGetIndex(0)
                Else
                    'This is necessary to avoid a select index changed event
                    .SelectedIndex = .AFTListGetIndex(-1)
                End If
            End With
            CMB_GradientMethod.Tag = DOTCtrlEnum.DOTCtrlIGRAD

            'relative finite difference interval
            TXT_RelativeFiniteDifference.Text = CStr(OptimizationData.DOTCtrlData(9).ParamVal)
            TXT_RelativeFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCH

            'absolute finite difference relative to design var
            TXT_AbsoluteFiniteDifference.Text = CStr(OptimizationData.DOTCtrlData(10).ParamVal)
            TXT_AbsoluteFiniteDifference.Tag = DOTCtrlEnum.DOTCtrlFDCHM

            'relative objective convergence
            TXT_RelativeObjConvergence.Text = CStr(OptimizationData.DOTCtrlData(8).ParamVal)
            TXT_RelativeObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDELOBJ


            'absolute objective convergence
            TXT_AbsoluteObjConvergence.Text = CStr(OptimizationData.DOTCtrlData(7).ParamVal)
            TXT_AbsoluteObjConvergence.Tag = DOTCtrlEnum.DOTCtrlDABOBJ

            'max iterations
            TXT_MaxIterations.Text = CStr(NearLong(OptimizationData.DOTCtrlData(1).ParamVal, True))
            TXT_MaxIterations.Tag = DOTCtrlEnum.DOTCtrlITMAX

            'consecutive iterations with no improvement
            TXT_ConsecutiveIterations.Text = CStr(NearLong(OptimizationData.DOTCtrlData(2).ParamVal, True))
            TXT_ConsecutiveIterations.Tag = DOTCtrlEnum.DOTCtrlITRMOP

            'max sub iterations
            TXT_MaxSubIterations.Text = CStr(NearLong(OptimizationData.DOTCtrlData(3).ParamVal, True))
            TXT_MaxSubIterations.Tag = DOTCtrlEnum.DOTCtrlJTMAX

            'consecutive subiterations with no improvement
            TXT_ConsecutiveSubIterations.Text = CStr(NearLong(OptimizationData.DOTCtrlData(4).ParamVal, True))
            TXT_ConsecutiveSubIterations.Tag = DOTCtrlEnum.DOTCtrlITRMST

            TXT_ObjScaledValue.Text = CStr(OptimizationData.DOTCtrlData(17).ParamVal)
            TXT_ObjScaledValue.Tag = DOTCtrlEnum.DOTCtrlObjScaleValue

            TXT_ConstraintScaleFactor.Text = CStr(OptimizationData.DOTCtrlData(15).ParamVal)
            TXT_ConstraintScaleFactor.Tag = DOTCtrlEnum.DOTCtrlConstraintScaleFactor

            TXT_ConstraintTolScaleFactor.Text = CStr(OptimizationData.DOTCtrlData(16).ParamVal)
            TXT_ConstraintTolScaleFactor.Tag = DOTCtrlEnum.DOTCtrlConstraintTolScaleFactor
        End If

        ' The discretes-around combo is filled with 1 through 6 before the stored count is passed
        ' to Change_ComboBox_ListIndex as text, so the list must exist first.
        If LoadGradientDiscrete Then

            'discretes around penalty
            Call FillComboNumbers(CMB_DiscretesAroundPenalty, 1, 6, 1, "", True)

            TXT_MaxBranchAndBoundDesignVars.Text = CStr(NearLong(OptimizationData.DOTCtrlData(13).ParamVal, True))
            TXT_MaxBranchAndBoundDesignVars.Tag = DOTCtrlEnum.DOTCtrlBBPENALTY


            ValChanged = Change_ComboBox_ListIndex(CMB_DiscretesAroundPenalty, CStr(NearLong(OptimizationData.DOTCtrlData(14).ParamVal, True)), False, False, False)
            CMB_DiscretesAroundPenalty.Tag = DOTCtrlEnum.DOTCtrlNDSCRT

        End If

        ' The penalty multipliers load for gradient and GA methods alike, including Methods 4 and
        ' 9, where the neighbouring discrete controls are disabled.
        If LoadContinuousPenalty Then
            'initial penalty multiplier
            TXT_InitialPenaltyMultiplier.Text = CStr(OptimizationData.DOTCtrlData(11).ParamVal)
            TXT_InitialPenaltyMultiplier.Tag = DOTCtrlEnum.DOTCtrlPENALT
            TXT_PenaltyParameterMultiplier.Text = CStr(OptimizationData.DOTCtrlData(12).ParamVal)
            TXT_PenaltyParameterMultiplier.Tag = DOTCtrlEnum.DOTCtrlPMULT

        End If

        If LoadGA Then
            ' The NDISC combo is filled only when the gradient section also loads, which among the
            ' GA methods means 6 to 9. Method 5 leaves it empty and disabled.
            If LoadGradient Then
                Call FillComboNumbers(CMB_GANumDiscreteAboveOptimum, 1, 6, 1, "", True)
                ValChanged = Change_ComboBox_ListIndex(CMB_GANumDiscreteAboveOptimum, CStr(NearLong(OptimizationData.GACtrlData(6).ParamVal, True)), False, False, False)
                CMB_GANumDiscreteAboveOptimum.Tag = GACtrlEnum.GACtrlNDISC
            End If

            ' The population choice follows a precedence: a positive multiplier in GACtrlData(1)
            ' wins, then a positive size in GACtrlData(2), otherwise the third option. Only the
            ' chosen option's text box is filled.
            If OptimizationData.GACtrlData(1).ParamVal > 0 Then
                OPT_GAPopulation0.Checked = True
                TXT_GAPopulationMultiplier.Text = CStr(NearLong(OptimizationData.GACtrlData(1).ParamVal, True))
            ElseIf OptimizationData.GACtrlData(2).ParamVal > 0 Then
                OPT_GAPopulation1.Checked = True
                TXT_GAPopulation.Text = CStr(NearLong(OptimizationData.GACtrlData(2).ParamVal, True))
            Else
                OPT_GAPopulation2.Checked = True
            End If
            TXT_GAPopulationMultiplier.Tag = GACtrlEnum.GACtrlNPOPAUTO
            TXT_GAPopulation.Tag = GACtrlEnum.GACtrlNPOP

            ' Generations follow the same precedence, index 5 before index 3. They fall back to
            ' the consecutive option with 10 when neither value is positive. The option is checked
            ' before its text is written: if the CheckedChanged handler runs, it clears the other
            ' box and may insert a default, and the loaded value then replaces that default.
            If OptimizationData.GACtrlData(5).ParamVal > 0 Then
                OPT_GAGenerations0.Checked = True
                TXT_GenerationsConsecutive.Text = CStr(NearLong(OptimizationData.GACtrlData(5).ParamVal, True))
            ElseIf OptimizationData.GACtrlData(3).ParamVal > 0 Then
                OPT_GAGenerations1.Checked = True
                TXT_Generations.Text = CStr(NearLong(OptimizationData.GACtrlData(3).ParamVal, True))
            Else
                OPT_GAGenerations0.Checked = True
                TXT_GenerationsConsecutive.Text = "10"
            End If
            TXT_GenerationsConsecutive.Tag = GACtrlEnum.GACtrlNGCNVG
            TXT_Generations.Tag = GACtrlEnum.GACtrlNGEN

            TXT_GARandomNumberSeed.Text = CStr(NearLong(OptimizationData.GACtrlData(4).ParamVal, True))
            TXT_GARandomNumberSeed.Tag = GACtrlEnum.GACtrlNRSEED

            TXT_GACrossoverRate.Text = CStr(OptimizationData.GACtrlData(7).ParamVal)
            TXT_GACrossoverRate.Tag = GACtrlEnum.GACtrlFPC

            TXT_GAMutationRate.Text = CStr(OptimizationData.GACtrlData(9).ParamVal)
            TXT_GAMutationRate.Tag = GACtrlEnum.GACtrlFPM

            TXT_GAPenaltyFactor.Text = CStr(OptimizationData.GACtrlData(10).ParamVal)
            TXT_GAPenaltyFactor.Tag = GACtrlEnum.GACtrlFPENALTY

            TXT_GABonusFactor.Text = CStr(OptimizationData.GACtrlData(11).ParamVal)
            TXT_GABonusFactor.Tag = GACtrlEnum.GACtrlFBONUS

        End If

        ' The print-level controls exist only for the gradient section. The combo lists levels 0
        ' to 7, and the stored value is used directly as the list position, which pairs with
        ' TransferAdvOptParameters saving SelectedIndex. A stored 0 leaves the box unchecked.
        If Not LoadGradient Then
            CHK_IPRINT.Enabled = False
            CMB_IPRINT.Enabled = False
        Else
            'fill print combo box
            Call FillComboNumbers(CMB_IPRINT, 0, 7, 1, "Level", True)
            If OptimizationData.DOTCtrlData(18).ParamVal > 0 Then
                CHK_IPRINT.Checked = True
                CMB_IPRINT.SelectedIndex = NearLong(OptimizationData.DOTCtrlData(18).ParamVal, True)
            End If
            CHK_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
            CMB_IPRINT.Tag = DOTCtrlEnum.DOTCtrlIPRINT
        End If


        'load debug separator
        With CMB_DebugSeparator
            ' The separator list values are 2 for tab and 0 for comma. DOTCtrlData(19) stores the
            ' value plus one, so that 0 can mean debug output is off.
            .BindStart()
            .AFTListAdd("Tab Separated", 2)
            .AFTListAdd("Comma Separated", 0)
            .BindEnd()
            ' Position 0, the first entry added, is the default shown when debug output is off.
            .SelectedIndex = 0
        End With
        If OptimizationData.DOTCtrlData(19).ParamVal > 0 Then
            CHK_TextDebug.Checked = True
            ' Example: a stored 3 becomes 2 and selects Tab Separated; a stored 1 becomes 0 and
            ' selects Comma Separated.
            CMB_DebugSeparator.SelectedIndex = CMB_DebugSeparator.AFTListGetIndex(NearLong(OptimizationData.DOTCtrlData(19).ParamVal, True) - 1)

        Else
            CHK_TextDebug.Checked = False
        End If
        CHK_TextDebug.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG
        CMB_DebugSeparator.Tag = DOTCtrlEnum.DOTCtrlOPTDEBUG
    End Sub

    ''' <summary>
    ''' Handles both generations options. CheckedChanged fires for the option being cleared as well
    ''' as the one being set, so only the now-checked sender does any work. The chosen mode's box is
    ''' enabled and given a default if empty (10 consecutive or 100 total generations). The other
    ''' box is disabled and emptied, leaving text only in the active box.
    ''' </summary>
    Private Sub OPT_GAGenerations0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GAGenerations0.CheckedChanged, OPT_GAGenerations1.CheckedChanged


        LBL_Description.Text = ""
        Dim cntrl As System.Windows.Forms.RadioButton = sender


        If cntrl.Checked = False Then

        Else
            Select Case cntrl.Name

                Case OPT_GAGenerations0.Name


                    EnableTextBox(TXT_GenerationsConsecutive, True, False, False)
                    EnableTextBox(TXT_Generations, False, False, False)
                    TXT_Generations.Text = ""


                With TXT_GenerationsConsecutive
                    If String.IsNullOrEmpty(.Text) Then .Text = CStr(10)
                    ' The text is selected and focused only when LoadFlag is False and the box is
                    ' visible and enabled. The whole text is selected so that typing replaces it.
                    If LoadFlag = False And .Visible = True And .Enabled = True Then
                        .SelectionStart = 0
                        .SelectionLength = .Text.Length
                        .Focus()
                    End If
                End With

                Case OPT_GAGenerations1.Name
                EnableTextBox(TXT_GenerationsConsecutive, False, False, False)
                    EnableTextBox(TXT_Generations, True, False, False)
                    TXT_GenerationsConsecutive.Text = ""

                With TXT_Generations
                    If String.IsNullOrEmpty(.Text) Then .Text = CStr(100)
                    If LoadFlag = False And .Visible = True And .Enabled = True Then

                        .SelectionStart = 0
                        .SelectionLength = .Text.Length
                        .Focus()
                    End If
                End With

            End Select


        End If
    End Sub

    ''' <summary>
    ''' Tag1 must be positive. TagType 0 reads DOTCtrlData and TagType 1 reads GACtrlData; any other
    ''' input leaves only the "Description: " prefix. The description functions receive the record's
    ''' ParamIndex and ParamType, not Tag1 itself.
    ''' </summary>
    Private Sub UpdateDescription(ByVal Tag1 As Integer, ByVal TagType As Integer)
        'update the description text box for the control with the given tag
        Dim TempParamIndex As Integer
        Dim TempParamType As Integer

        Dim Txt As String

        Txt = "Description: "

        If Tag1 > 0 Then
            If TagType = 0 Then 'DOT control
                TempParamIndex = OptimizationData.DOTCtrlData(Tag1).ParamIndex
                TempParamType = OptimizationData.DOTCtrlData(Tag1).ParamType
                Txt = Txt & DOTCtrlDescription(TempParamIndex, TempParamType, False)
            ElseIf TagType = 1 Then ' GA control


                TempParamIndex = OptimizationData.GACtrlData(Tag1).ParamIndex
                TempParamType = OptimizationData.GACtrlData(Tag1).ParamType
                Txt = Txt & GACtrlDescription(TempParamIndex, TempParamType)
            End If
        End If
        LBL_Description.Text = Txt
    End Sub

    ''' <summary>
    ''' Mirrors LoadAdvOptParameters and relies on the flags it set. Sections that were not loaded
    ''' are not read, so their values in OptimizationData stay as they were. The two constraint
    ''' tolerances are always written.
    ''' </summary>
    Private Sub TransferAdvOptParameters()

        OptimizationData.DOTCtrlData(5).ParamVal = CDouble(TXT_ActiveConstraintTol.Text, False, False)

        OptimizationData.DOTCtrlData(6).ParamVal = CDouble(TXT_ViolatedConstraintTol.Text, False, False)


        If LoadGradient Then

            OptimizationData.DOTCtrlData(9).ParamVal = CDouble(TXT_RelativeFiniteDifference.Text, False, False)
            OptimizationData.DOTCtrlData(10).ParamVal = CDouble(TXT_AbsoluteFiniteDifference.Text, False, False)
            OptimizationData.DOTCtrlData(8).ParamVal = CDouble(TXT_RelativeObjConvergence.Text, False, False)
            OptimizationData.DOTCtrlData(7).ParamVal = CDouble(TXT_AbsoluteObjConvergence.Text, False, False)
            OptimizationData.DOTCtrlData(1).ParamVal = CLong(TXT_MaxIterations.Text, False)
            OptimizationData.DOTCtrlData(2).ParamVal = CLong(TXT_ConsecutiveIterations.Text, False)
            OptimizationData.DOTCtrlData(3).ParamVal = CLong(TXT_MaxSubIterations.Text, False)
            OptimizationData.DOTCtrlData(4).ParamVal = CLong(TXT_ConsecutiveSubIterations.Text, False)
            OptimizationData.DOTCtrlData(17).ParamVal = CDouble(TXT_ObjScaledValue.Text, False, False)
            OptimizationData.DOTCtrlData(15).ParamVal = CDouble(TXT_ConstraintScaleFactor.Text, False, False)
            OptimizationData.DOTCtrlData(16).ParamVal = CDouble(TXT_ConstraintTolScaleFactor.Text, False, False)

            ' SelectedValue is the list value -1 or 0 added on load, stored as a Double.
            OptimizationData.DOTCtrlData(20).ParamVal = CDbl(CMB_GradientMethod.SelectedValue)

        End If


        If LoadGradientDiscrete Then

            OptimizationData.DOTCtrlData(13).ParamVal = CLong(TXT_MaxBranchAndBoundDesignVars.Text, False)

            ' The count is read from the combo's text, the same text that was matched on load.
            OptimizationData.DOTCtrlData(14).ParamVal = CLong(CMB_DiscretesAroundPenalty.Text, False)
        End If

        If LoadContinuousPenalty Then
            OptimizationData.DOTCtrlData(11).ParamVal = CDouble(TXT_InitialPenaltyMultiplier.Text, False, False)
            OptimizationData.DOTCtrlData(12).ParamVal = CDouble(TXT_PenaltyParameterMultiplier.Text, False, False)
        End If

        If LoadGA Then
            If LoadGradient Then
                OptimizationData.GACtrlData(6).ParamVal = CLong(CMB_GANumDiscreteAboveOptimum.Text, False)
            End If

            ' Cases 0, 1 and 2 correspond to the multiplier, explicit-size and neither options
            ' checked on load. Cases 1 and 2 zero GACtrlData(1) because load tests index 1 first.
            ' Example: an old multiplier of 3 with a new size of 50 stores (1)=0 and (2)=50, so
            ' the next load checks OPT_GAPopulation1 with 50.
            Select Case GetOption(FRM_Population, -1)
                Case 0
                    OptimizationData.GACtrlData(1).ParamVal = CLong(TXT_GAPopulationMultiplier.Text, False)
                Case 1
                    OptimizationData.GACtrlData(1).ParamVal = 0
                    OptimizationData.GACtrlData(2).ParamVal = CLong(TXT_GAPopulation.Text, False)
                Case 2
                    OptimizationData.GACtrlData(1).ParamVal = 0
                    OptimizationData.GACtrlData(2).ParamVal = 0
            End Select


            ' Case 0 also writes 100000 into GACtrlData(3). Because load tests index 5 first, a
            ' positive consecutive count still restores the consecutive option. Example: choosing
            ' a total of 250 generations stores (5)=0 and (3)=250, so the next load skips index 5
            ' and checks OPT_GAGenerations1 with 250.
            Select Case GetOption(FRM_Generations, -1)
                Case 0
                    OptimizationData.GACtrlData(5).ParamVal = CLong(TXT_GenerationsConsecutive.Text, False)
                    OptimizationData.GACtrlData(3).ParamVal = CDbl("100000")

                Case 1
                    OptimizationData.GACtrlData(5).ParamVal = 0
                    OptimizationData.GACtrlData(3).ParamVal = CLong(TXT_Generations.Text, False)
            End Select


            OptimizationData.GACtrlData(4).ParamVal = CLong(TXT_GARandomNumberSeed.Text, False)
            OptimizationData.GACtrlData(7).ParamVal = CDouble(TXT_GACrossoverRate.Text, False, False)
            OptimizationData.GACtrlData(9).ParamVal = CDouble(TXT_GAMutationRate.Text, False, False)
            OptimizationData.GACtrlData(10).ParamVal = CDouble(TXT_GAPenaltyFactor.Text, False, False)
            OptimizationData.GACtrlData(11).ParamVal = CDouble(TXT_GABonusFactor.Text, False, False)


        End If

        ' Without a gradient section the print level is forced to 0. Otherwise the combo position
        ' is stored, matching how load selects by position.
        If Not LoadGradient Then
            OptimizationData.DOTCtrlData(18).ParamVal = 0
        Else
            If Me.CHK_IPRINT.Checked Then
                OptimizationData.DOTCtrlData(18).ParamVal = CMB_IPRINT.SelectedIndex
            Else
                OptimizationData.DOTCtrlData(18).ParamVal = 0
            End If
        End If

        ' Stores the separator value plus one: Tab gives 3, Comma gives 1, and an unchecked box
        ' gives 0.
        If CHK_TextDebug.Checked Then
            OptimizationData.DOTCtrlData(19).ParamVal = CMB_DebugSeparator.SelectedValue + 1
        Else
            OptimizationData.DOTCtrlData(19).ParamVal = 0
        End If


    End Sub



End Class
