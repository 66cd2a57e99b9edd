' Validates and handles the events of an advanced optimization settings dialog, a Windows form
' whose boxes hold genetic algorithm and gradient method parameters. On load it fills the controls
' through LoadAdvOptParameters while LoadFlag is set, then enables the frame that matches the
' selected tab. Entering a control shows a description looked up by the control's Tag, and leaving
' it resets the label. OK runs DataOK and calls TransferAdvOptParameters, sets DialogResult and
' closes only if DataOK passes; Cancel sets Cancelled instead. Three GA population radio buttons
' decide which of two population boxes is editable.
Partial Friend Class AdvOptCtrl
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Routines"

    ''' <summary>
    ''' Returns True unless a checked box holds bad data. Boxes are checked in groups, one group per
    ''' Load flag that is set, and a group is skipped when its flag is off.
    ''' </summary>
    Private Function DataOK() As Boolean

        ' BadData is handed to every CheckParameterMagnitude call and read after each group, so
        ' this routine depends on those calls setting it when a value fails.
        Dim BadData As Boolean = False
        DataOK = True

        'Genetic algorithm parameters
        If LoadGA Then
            ' Each box's Tag is an index into OptimizationData.GACtrlData, and the ParamName found
            ' there is passed along with the box, so Tag values must stay in range of that array.
            CheckParameterMagnitude(TXT_GAPopulation,
            OptimizationData.GACtrlData(CInt(TXT_GAPopulation.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_Generations,
                OptimizationData.GACtrlData(CInt(TXT_Generations.Tag)).ParamName, 0, 1, 0, 2, BadData)
            CheckParameterMagnitude(TXT_GARandomNumberSeed,
                OptimizationData.GACtrlData(CInt(TXT_GARandomNumberSeed.Tag)).ParamName, 0, 1, 0, 2, BadData)
            CheckParameterMagnitude(TXT_GACrossoverRate,
                OptimizationData.GACtrlData(CInt(TXT_GACrossoverRate.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_GAMutationRate,
                OptimizationData.GACtrlData(CInt(TXT_GAMutationRate.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_GAPenaltyFactor,
                OptimizationData.GACtrlData(CInt(TXT_GAPenaltyFactor.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_GABonusFactor,
            OptimizationData.GACtrlData(CInt(TXT_GABonusFactor.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_GenerationsConsecutive,
                OptimizationData.GACtrlData(CInt(TXT_GenerationsConsecutive.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_GAPopulationMultiplier,
            OptimizationData.GACtrlData(CInt(TXT_GAPopulationMultiplier.Tag)).ParamName, 0, 0, 0, 2, BadData)
        End If

        ' Stops at the first failing group, so later groups are not checked until this one is
        ' corrected.
        If BadData Then
            DataOK = False
            Exit Function
        End If

        'Gradient optimization parameters
        If LoadGradient Then
            ' Gradient boxes take their names from DOTCtrlData rather than GACtrlData, again
            ' indexed by Tag.
            CheckParameterMagnitude(TXT_MaxIterations,
            OptimizationData.DOTCtrlData(CInt(TXT_MaxIterations.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_ConsecutiveIterations,
                OptimizationData.DOTCtrlData(CInt(TXT_ConsecutiveIterations.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_MaxSubIterations,
            OptimizationData.DOTCtrlData(CInt(TXT_MaxSubIterations.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_ConsecutiveSubIterations,
                OptimizationData.DOTCtrlData(CInt(TXT_ConsecutiveSubIterations.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_AbsoluteObjConvergence,
                OptimizationData.DOTCtrlData(CInt(TXT_AbsoluteObjConvergence.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_RelativeObjConvergence,
                OptimizationData.DOTCtrlData(CInt(TXT_RelativeObjConvergence.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_RelativeFiniteDifference,
                OptimizationData.DOTCtrlData(CInt(TXT_RelativeFiniteDifference.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_AbsoluteFiniteDifference,
                OptimizationData.DOTCtrlData(CInt(TXT_AbsoluteFiniteDifference.Tag)).ParamName, 0, 0, 0, 2, BadData)

            ' These two scale factors use the argument pattern 0, 1, 1, 0, unlike the 0, 0, 0, 2
            ' or 0, 1, 0, 2 patterns used elsewhere, so they are checked by different rules from
            ' the other boxes.
            CheckParameterMagnitude(TXT_ConstraintScaleFactor,
            OptimizationData.DOTCtrlData(CInt(TXT_ConstraintScaleFactor.Tag)).ParamName, 0, 1, 1, 0, BadData)
            CheckParameterMagnitude(TXT_ConstraintTolScaleFactor,
            OptimizationData.DOTCtrlData(CInt(TXT_ConstraintTolScaleFactor.Tag)).ParamName, 0, 1, 1, 0, BadData)
        End If

        If BadData Then
            DataOK = False
            Exit Function
        End If

        'Gradient discrete optimization parameters
        If LoadGradientDiscrete Then
            ' The discrete branch-and-bound setting is its own group because it is tested under
            ' LoadGradientDiscrete and not LoadGradient.
            CheckParameterMagnitude(TXT_MaxBranchAndBoundDesignVars,
            OptimizationData.DOTCtrlData(CInt(TXT_MaxBranchAndBoundDesignVars.Tag)).ParamName, 0, 1, 0, 2, BadData)
        End If

        If BadData Then
            DataOK = False
            Exit Function
        End If

        'Continuous penalty optimization parameters
        If LoadContinuousPenalty Then
            ' The penalty multipliers are only checked when LoadContinuousPenalty is set.
            CheckParameterMagnitude(TXT_InitialPenaltyMultiplier,
            OptimizationData.DOTCtrlData(CInt(TXT_InitialPenaltyMultiplier.Tag)).ParamName, 0, 0, 0, 2, BadData)
            CheckParameterMagnitude(TXT_PenaltyParameterMultiplier,
            OptimizationData.DOTCtrlData(CInt(TXT_PenaltyParameterMultiplier.Tag)).ParamName, 0, 0, 0, 2, BadData)
        End If

        ' DataOK starts as True, so the result stays True when this last check passes.
        If BadData Then
            DataOK = False
            Exit Function
        End If

    End Function

#End Region

#Region "Events"

    Private Sub AdvOptCtrl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 reuses the Help button handler; it passes Nothing for both arguments because that
        ' handler does not read them.
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then btn_Help_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Defaults_Click(sender As Object, e As EventArgs) Handles btn_Defaults.Click
        ' OD holds what OptimizationData held before the defaults are loaded, and it is assigned
        ' back once the controls have been refilled.
        Dim OD As New OptimizationInfo
        OD = OptimizationData
        ' LoadAdvOptParameters runs after this call and before OptimizationData is set back, so
        ' the refill happens while the defaults are in place.
        LoadOptControlDefaults(OptimizationData, True, False, False, True)
        LoadAdvOptParameters()
        OptimizationData = OD
    End Sub

    Private Sub CHK_IPRINT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_IPRINT.CheckedChanged
        ' The level combo is only editable while printing is checked.
        CMB_IPRINT.Enabled = CHK_IPRINT.Checked
        ' Checking the box while the combo sits at index 0 moves it to index 6; any other
        ' selection, such as index 3, is left alone.
        If CHK_IPRINT.Checked And
           CMB_IPRINT.SelectedIndex = 0 Then CMB_IPRINT.SelectedIndex = 6
    End Sub

    Private Sub CHK_TextDebug_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_TextDebug.CheckedChanged
        ' Errors are ignored here, so setting index 0 on a combo with no items fails without a
        ' message.
        On Error Resume Next
        CMB_DebugSeparator.Enabled = CHK_TextDebug.Checked
        ' Index -1 means nothing is selected, so turning on text debug picks the first separator.
        If CHK_TextDebug.Checked And
           CMB_DebugSeparator.SelectedIndex = -1 Then CMB_DebugSeparator.SelectedIndex = 0
    End Sub

    Private Sub AdvOptCtrl_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        ' LoadFlag stays True while the controls are filled, which stops the population radio
        ' handler from moving focus during load.
        LoadFlag = True

        LoadAdvOptParameters()
        ' Called directly because no tab change happens on load, yet the frames still need their
        ' starting Enabled state.
        TAB_Specs_SelectedIndexChanged(Nothing, Nothing)
        LoadFlag = False
        Cursor = Cursors.Default
    End Sub
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged

        ' Only one of the two frames is enabled at a time: frame 0 with the gradient method tab,
        ' frame 1 with any other tab.
        If TAB_Specs.SelectedTab Is TAB_GradientMethodControl Then
            _FRM_TabFolder_1.Enabled = False
            _FRM_TabFolder_0.Enabled = True
        Else
            _FRM_TabFolder_0.Enabled = False
            _FRM_TabFolder_1.Enabled = True
        End If
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' Passes a fixed number to Get_Help; the F1 key reaches this same call.
        Get_Help(2512)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        ' On bad data the dialog stays open and nothing is transferred.
        If Not DataOK() Then Exit Sub

        ' Runs only after validation passes.
        TransferAdvOptParameters()

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
    Private Sub btn_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_Cancel.Click
        ' Cancelled is set as well as DialogResult, so code that reads either can tell the dialog
        ' was dismissed.
        Cancelled = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CHK_IPRINT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
    Handles CHK_IPRINT.Enter, CMB_DiscretesAroundPenalty.Enter, CMB_GANumDiscreteAboveOptimum.Enter, TXT_AbsoluteFiniteDifference.Enter,
        TXT_AbsoluteObjConvergence.Enter, TXT_ActiveConstraintTol.Enter, TXT_ConsecutiveIterations.Enter,
        TXT_ConstraintScaleFactor.Enter, TXT_GABonusFactor.Enter, TXT_GACrossoverRate.Enter, TXT_GAMutationRate.Enter,
        TXT_MaxBranchAndBoundDesignVars.Enter, TXT_RelativeFiniteDifference.Enter, TXT_RelativeObjConvergence.Enter, TXT_Generations.Enter,
        TXT_GARandomNumberSeed.Enter, TXT_GenerationsConsecutive.Enter, TXT_GAPenaltyFactor.Enter,
        TXT_GAPopulation.Enter, TXT_GAPopulationMultiplier.Enter, TXT_ObjScaledValue.Enter,
        TXT_ViolatedConstraintTol.Enter, TXT_InitialPenaltyMultiplier.Enter, TXT_MaxIterations.Enter, TXT_PenaltyParameterMultiplier.Enter,
        CMB_DebugSeparator.Enter, TXT_MaxSubIterations.Enter, CHK_TextDebug.Enter,
        TXT_ConsecutiveSubIterations.Enter, TXT_ConstraintTolScaleFactor.Enter

        ' The handler is shared by every control in the Handles list, so the sender is treated as
        ' a generic Control.
        Dim BoxSender As Control = eventSender

        ' Each control wired to this handler appears in exactly one case below.
        Select Case BoxSender.Name
            Case CHK_IPRINT.Name, CHK_TextDebug.Name, CMB_DebugSeparator.Name,
            CMB_DiscretesAroundPenalty.Name,
            TXT_AbsoluteFiniteDifference.Name, TXT_AbsoluteObjConvergence.Name, TXT_ActiveConstraintTol.Name, TXT_ConsecutiveIterations.Name,
            TXT_ConsecutiveSubIterations.Name, TXT_ConstraintScaleFactor.Name, TXT_ConstraintTolScaleFactor.Name, TXT_InitialPenaltyMultiplier.Name,
            TXT_MaxBranchAndBoundDesignVars.Name, TXT_MaxIterations.Name, TXT_MaxSubIterations.Name, TXT_ObjScaledValue.Name,
            TXT_PenaltyParameterMultiplier.Name, TXT_RelativeFiniteDifference.Name, TXT_RelativeObjConvergence.Name, TXT_ViolatedConstraintTol.Name
                ' The second argument is 0 for the gradient, penalty and debug controls.
                UpdateDescription(CInteger(BoxSender.Tag), 0)

            Case CMB_GANumDiscreteAboveOptimum.Name, TXT_GABonusFactor.Name, TXT_GACrossoverRate.Name, TXT_GAMutationRate.Name, TXT_GAPenaltyFactor.Name,
            TXT_GAPopulation.Name, TXT_GAPopulationMultiplier.Name, TXT_GARandomNumberSeed.Name, TXT_Generations.Name,
            TXT_GenerationsConsecutive.Name
                ' The second argument is 1 for the genetic algorithm controls; in both cases the
                ' Tag is passed as the first argument.
                UpdateDescription(CInteger(BoxSender.Tag), 1)

        End Select

    End Sub

    Private Sub CHK_IPRINT_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
    Handles CHK_IPRINT.Leave, CMB_DiscretesAroundPenalty.Leave, CMB_GANumDiscreteAboveOptimum.Leave, TXT_AbsoluteFiniteDifference.Leave,
        TXT_AbsoluteObjConvergence.Leave, TXT_ActiveConstraintTol.Leave, TXT_ConsecutiveIterations.Leave,
        TXT_ConstraintScaleFactor.Leave, TXT_GABonusFactor.Leave, TXT_GACrossoverRate.Leave, TXT_GAMutationRate.Leave,
        TXT_MaxBranchAndBoundDesignVars.Leave, TXT_RelativeFiniteDifference.Leave, TXT_RelativeObjConvergence.Leave, TXT_Generations.Leave,
        TXT_GARandomNumberSeed.Leave, TXT_GenerationsConsecutive.Leave, TXT_GAPenaltyFactor.Leave,
        TXT_GAPopulation.Leave, TXT_GAPopulationMultiplier.Leave, TXT_ObjScaledValue.Leave,
        TXT_ViolatedConstraintTol.Leave, TXT_InitialPenaltyMultiplier.Leave, TXT_MaxIterations.Leave, TXT_PenaltyParameterMultiplier.Leave,
        CMB_DebugSeparator.Leave, TXT_MaxSubIterations.Leave, CHK_TextDebug.Leave,
        TXT_ConsecutiveSubIterations.Leave, TXT_ConstraintTolScaleFactor.Leave

        ' Restores the label text once focus leaves any of the controls that set a description on
        ' Enter.
        LBL_Description.Text = "Description:"
    End Sub

    Private Sub OPT_GAPopulation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_GAPopulation0.CheckedChanged, OPT_GAPopulation2.CheckedChanged, OPT_GAPopulation1.CheckedChanged

        ' The label is emptied here, not set to "Description:" as on Leave.
        LBL_Description.Text = ""
        Dim OptionSender As RadioButton = sender

        ' CheckedChanged also fires on the button being unchecked, so only the newly checked
        ' button does the work.
        If Not OptionSender.Checked Then Exit Sub

        Select Case OptionSender.Name
            Case OPT_GAPopulation0.Name
                ' Multiplier mode: only the multiplier box is editable and the population box is
                ' cleared.
                EnableTextBox(TXT_GAPopulationMultiplier, True, False, False)
                EnableTextBox(TXT_GAPopulation, False, False, False)
                TXT_GAPopulation.Text = ""
                With TXT_GAPopulationMultiplier
                    ' An empty multiplier gets 3 so the box never holds an empty value in this
                    ' mode; the number is converted to text.
                    If String.IsNullOrEmpty(.Text) Then .Text = 3 'Needs a default value
                    ' Focus and select-all happen only on user clicks, not while the form loads or
                    ' when the box can't take focus.
                    If Not LoadFlag And .Visible And .Enabled Then
                        .SelectionStart = 0 : .SelectionLength = .Text.Length : .Focus()
                    End If
                End With

            Case OPT_GAPopulation1.Name
                ' Explicit population mode, the mirror of the case above, with 100 as the default.
                EnableTextBox(TXT_GAPopulationMultiplier, False, False, False)
                EnableTextBox(TXT_GAPopulation, True, False, False)
                TXT_GAPopulationMultiplier.Text = ""
                With TXT_GAPopulation
                    If String.IsNullOrEmpty(.Text) Then .Text = 100 'Needs a default value
                    If Not LoadFlag And .Visible And .Enabled Then
                        .SelectionStart = 0 : .SelectionLength = .Text.Length : .Focus()
                    End If
                End With

            ' The third button leaves both boxes disabled and empty.
            Case Else
                EnableTextBox(TXT_GAPopulationMultiplier, False, False, False)
                EnableTextBox(TXT_GAPopulation, False, False, False)
                TXT_GAPopulationMultiplier.Text = ""
                TXT_GAPopulation.Text = ""
        End Select

    End Sub

#End Region

End Class
