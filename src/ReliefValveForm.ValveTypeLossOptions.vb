Option Compare Text

Imports DevExpress.XtraCharts
Imports Northwoods.Go
Imports EGIS.ShapeFileLib
Imports System.Web
Imports SharedCode
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region " Variables "
#End Region

#Region " Controls "
    Public WithEvents BTN_ConstantsArrow As System.Windows.Forms.Button
    Public WithEvents FRM_Cv_Xt As System.Windows.Forms.GroupBox
#End Region

#Region " Private Events "

    ''' <summary>
    ''' Handles a switch to the exit valve type. It rebuilds the relief valve controls, then
    ''' puts back the pressure and back pressure the user had typed, each with its unit.
    ''' </summary>
    Private Sub OPT_ValveType_Exit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OPT_ValveType_Exit.CheckedChanged

        ' Errors are skipped only in EXE_Mode. Otherwise they are raised normally.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' CheckedChanged also fires on the option being unchecked. That branch only restores
        ' the default back colour.
        If OPT_ValveType_Exit.Checked Then
            ' Light yellow marks the selected valve type. The Else branch sets it back to
            ' SystemColors.Control.
            OPT_ValveType_Exit.BackColor = Color.LightYellow

            'Reset and configure controls
            ConfigureReliefValveControls(False)

            'Load up the user's original entries in the controls
            Dim bFlag As Boolean
            Dim sBackPressure, sBackPressureUnits As String
            Dim sPressure, sOverpressure, sBlowdownPressure As String
            Dim sPressureUnits As String = "None"
            Dim sOverpressureUnits As String
            Dim sBlowdownPressureUnits As String

            sBackPressureUnits = "None"

            ' Texts and units are read before ConfigureReliefValveControls and
            ' Load_Pressure_Units run, so the user's entries can be put back once the unit
            ' lists are rebuilt.
            sBackPressure = TXT_BackPressure.Text
            sPressure = TXT_Pressure.Text
            sOverpressure = TXT_Overpressure.Text
            sBlowdownPressure = TXT_BlowdownPressure.Text

            sBackPressureUnits = CMB_BackPressureUnits.Text
            sPressureUnits = CMB_PressureUnits.Text
            sOverpressureUnits = CMB_OverpressureUnits.Text
            sBlowdownPressureUnits = CMB_BlowdownPressureUnits.Text

            ' Skipped while LoadFlag is set, so loading stored data does not run the custom
            ' entry check.
            If LoadFlag = False Then
                'Check combobox for custom entry
                Call ChkCustomVal(CMB_CustomList)
            End If

            ' The back pressure unit list is reloaded here, which is why its unit text was
            ' saved first.
            Call Load_Pressure_Units(CMB_BackPressureUnits)
            ' A value is written back only after its saved unit is reselected, so a number is
            ' never shown beside the wrong unit. If the unit cannot be selected, the text is
            ' left as the reload made it.
            bFlag = CommonControls.Change_ComboBox_ListIndex(CMB_PressureUnits, sPressureUnits, False, False, False)
            If bFlag = True Then
                TXT_Pressure.Text = sPressure
            End If

            bFlag = CommonControls.Change_ComboBox_ListIndex(CMB_BackPressureUnits, sBackPressureUnits, False, False, False)
            If bFlag = True Then
                TXT_BackPressure.Text = sBackPressure
            End If

            'Set back to Pressure Control Type to be designated as the base for now
            OPT_PressureControlType_Pressure.Checked = True
            ' Exit and inline exit valves enable the exit pressure group. The internal type
            ' passes False here instead.
            EnableControlsInContainer(Me, FRM_ExitPressure, True, False, True)

            ' Runs only when highlighting is on. It is called after all enabling and
            ' visibility changes, so it acts on the final layout.
            If HighlightOn <> 0 Then
                Call ToggleHighlightTwice()
            End If

            ' Called last because the connected pipe labels depend on the valve type just
            ' chosen.
            SetConnectedPipeLabels()

        Else
            OPT_ValveType_Exit.BackColor = SystemColors.Control
        End If

    End Sub

    ''' <summary>
    ''' Handles a switch to the inline exit valve type. Unlike the exit type, it does not call
    ''' ConfigureReliefValveControls. It turns on the back pressure controls itself and then
    ''' restores the user's pressures and units.
    ''' </summary>
    Private Sub OPT_ValveType_InlineExit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OPT_ValveType_InlineExit.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OPT_ValveType_InlineExit.Checked Then   'If user selects this type of relief valve configuration
            OPT_ValveType_InlineExit.BackColor = Color.LightYellow

            'Load up the user's original entries in the controls
            Dim bFlag As Boolean
            Dim sBackPressure, sBackPressureUnits As String
            Dim sPressure As String
            Dim sPressureUnits As String = "None"

            sBackPressureUnits = "None"

            sPressure = TXT_Pressure.Text
            sBackPressure = TXT_BackPressure.Text

            sPressureUnits = CMB_PressureUnits.Text
            sBackPressureUnits = CMB_BackPressureUnits.Text

            If LoadFlag = False Then
                Call ChkCustomVal(CMB_CustomList)
            End If

            'For Inline Exit: BackPressure is enabled and appropriate
            LBL_BackPressure.Enabled = True
            ' Back pressure applies to an inline exit, so its label, text box and unit list
            ' are turned on before EnableTextBox styles the box.
            TXT_BackPressure.Enabled = True
            CMB_BackPressureUnits.Enabled = True

            EnableTextBox(TXT_BackPressure, True, False, False)

            ' This reloads the back pressure unit list. The saved unit is reselected
            ' afterwards, and the text is restored only if that works.
            Call Load_Pressure_Units(CMB_BackPressureUnits)

            bFlag = CommonControls.Change_ComboBox_ListIndex(CMB_PressureUnits, sPressureUnits, False, False, False)

            If bFlag = True Then
                TXT_Pressure.Text = sPressure
            End If

            bFlag = CommonControls.Change_ComboBox_ListIndex(CMB_BackPressureUnits, sBackPressureUnits, False, False, False)

            If bFlag = True Then
                TXT_BackPressure.Text = sBackPressure
            End If

            'Set back to Pressure Control Type to be designated as the base for now
            OPT_PressureControlType_Pressure.Checked = True
            EnableControlsInContainer(Me, FRM_ExitPressure, True, False, True)

            If HighlightOn <> 0 Then
                Call ToggleHighlightTwice()
            End If

            SetConnectedPipeLabels()


        Else
            OPT_ValveType_InlineExit.BackColor = SystemColors.Control

        End If

    End Sub

    ''' <summary>
    ''' Handles a switch to the internal valve type. Only the set pressure and its unit are
    ''' restored, and the back pressure unit list is not reloaded.
    ''' </summary>
    Private Sub OPT_ValveType_Internal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OPT_ValveType_Internal.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OPT_ValveType_Internal.Checked Then
            OPT_ValveType_Internal.BackColor = Color.LightYellow

            'Load up the user's original entries in the controls
            Dim bFlag As Boolean
            Dim sBackPressure, sBackPressureUnits As String
            Dim sPressure, sOverpressure, sBlowdownPressure As String
            Dim sPressureUnits As String = "None"
            Dim sOverpressureUnits As String
            Dim sBlowdownPressureUnits As String

            sBackPressureUnits = "None"

            sBackPressure = TXT_BackPressure.Text
            sPressure = TXT_Pressure.Text
            sOverpressure = TXT_Overpressure.Text
            sBlowdownPressure = TXT_BlowdownPressure.Text

            sBackPressureUnits = CMB_BackPressureUnits.Text
            sPressureUnits = CMB_PressureUnits.Text
            sOverpressureUnits = CMB_OverpressureUnits.Text
            sBlowdownPressureUnits = CMB_BlowdownPressureUnits.Text

            If LoadFlag = False Then
                'Check combobox for custom entry
                Call ChkCustomVal(CMB_CustomList)
            End If

            bFlag = CommonControls.Change_ComboBox_ListIndex(CMB_PressureUnits, sPressureUnits, False, False, False)
            If bFlag = True Then
                TXT_Pressure.Text = sPressure
            End If

            'Set back to Pressure Control Type to be designated as the base for now
            OPT_PressureControlType_Pressure.Checked = True
            ' An internal valve has no exit pressure, so the exit pressure group is disabled
            ' (third argument False).
            EnableControlsInContainer(Me, FRM_ExitPressure, False, False, True)

            If HighlightOn <> 0 Then
                Call ToggleHighlightTwice()
            End If

            SetConnectedPipeLabels()

        Else
            OPT_ValveType_Internal.BackColor = SystemColors.Control

        End If

    End Sub


    ''' <summary>
    ''' Handles a switch to the constant Cv loss model. It shows the Cv inputs and the
    ''' restricted area inputs, and it clears and disables the Cv/Xt grid.
    ''' </summary>
    Private Sub OPT_Loss_CvConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OPT_Loss_CvConstant.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Unchecking the previous option also raises CheckedChanged. Only the newly checked
        ' option does the work.
        If OPT_Loss_CvConstant.Checked = False Then Exit Sub

        '----------------------------------------------------------------------------------------------------------
        If LoadFlag = False Then
            'Check combobox for custom entry
            Call ChkCustomVal(CMB_CustomList)
        End If

        ' Constant models reset the stored curve fit to polynomial, and variable models reset
        ' it to XY interpolation. While loading, the stored value is left alone.
        If LoadFlag = False Then
            'Reset the curve fit type in the structure
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

        End If

        ' Argument 0 arranges the constant loss layout. The variable Cv and Kv handlers pass
        ' 1.
        Call JUNCTION.LossControlArrangement(Me, 0)           'Arranges controls for Cv, Cv Var, K, etc
        BTN_ConstantsArrow.Enabled = False             'Don't show the Constants button for no constant K
        BTN_Constants.Visible = True              'Show CONSTANTS Button

        '=====================================================================================================
        LBL_Loss.Text = "C&v:"                                   'Display Cv/kv symbol
        LBL_FullOpenLoss.Text = "Full Open Cv:"
        LBL_PictureCv.Text = "Cv"

        FRM_Loss.Visible = True                                 'Unhide constant k frame (switch visibility at design time)
        FRM_CdALoss.Visible = False

        'Redraw the RestrictedArea frame position
        FRM_Loss.Top = FRM_LossModel.Top                         'Need to be Cv/2 level with the LossModel frame containing B-tandard interior picture
        ' The group sits 8 pixels right of the base area box. For example, Left 120 and Width
        ' 80 give Left 208.
        FRM_RestrictedArea.Left = (TXT_BaseArea.Left + TXT_BaseArea.Width + 8)    'Need to be right of the Area TXT to keep DIA/Length info from overlapping Area info

        '----------------------------------------------------------------------------------------------------------
        'DISPLAY COMMON BEHIND TAB CONTROLS
        LBL_xt.Visible = True                                     'Show fully turbulent xt
        TXT_xt.Visible = True

        BTN_CVInfo.Enabled = True                            'Show CV guide info
        BTN_FLInfo.Visible = True
        BTN_FDInfo.Visible = True
        BTN_IDInfo.Visible = True
        BTN_CvGuide.Visible = True

        'RESTRICTED AREA DISPLAY CONTROLS
        LBL_FD.Visible = True
        LBL_FDOptional.Visible = True
        TXT_FD.Visible = True
        LBL_FL.Visible = True
        LBL_FLOptional.Visible = True
        TXT_FL.Visible = True
        LBL_ID.Visible = True
        LBL_IDOptional.Visible = True
        TXT_ID.Visible = True
        CMB_IDUnits.Visible = True
        BTN_ConstantsArrow.Enabled = False

        ' Third argument False: for Cv and Kv the restricted area group is disabled. The K
        ' model passes True.
        Call EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)   'Disable all controls in the FRM_RestrictedArea, including size-related textboxes and buttons
        ' Only the exact text "0" is cleared. Other zero forms such as "0.0" are kept.
        If TXT_Loss.Text = "0" Then TXT_Loss.Text = "" 'Clear the control if they have previously typed "0" here

        ' With automated sizing, only the loss multipliers page is shown. The graph page and
        ' the parameters page are hidden.
        If IsAutomatedSizingUsedAny() Then
            'Enable Loss Multipliers too! Note that if you untick it then it disables again. If you move focus off the TAB_Curve control it ungreys it.
            TAB_Curve.Enabled = True
            TAB_Curve.Visible = True

            ResizeLossMultipliersControlsForArrowANS(True)
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False
            ' Index 0 is selected before pages 1 and 2 are hidden, so the selection does not
            ' stay on a hidden page.
            TAB_Curve.SelectedIndex = 0
            TAB_Curve.TabPages(1).Visible = False
            TAB_Curve.TabPages(2).Visible = False

        Else
            TAB_Curve.Visible = False

        End If

        'CALL SUB TO FORCE LOSS MODEL HEADERS TO CORRECT LABELS - MUST USE AT LOAD-TIME AS WELL
        Call SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, False, False, 0)

        With TXT_Loss
            ' Focus is moved only to a box that can take it. Both the enabled and the visible
            ' checks are needed.
            If .Enabled = True And .Visible = True Then .Focus()
        End With

        If HighlightOn <> 0 Then
            Call ToggleHighlightTwice()
        End If

        ' The content clear is followed by a header reload so the grid still shows its column
        ' captions. Constant models leave the Cv/Xt group disabled.
        GRD_Cv_Xt.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        Call LoadCvXtGridHeaders()
        FRM_Cv_Xt.Enabled = False

    End Sub
    ''' <summary>
    ''' Handles a switch to the constant Kv loss model. It matches the constant Cv handler apart
    ''' from the Kv labels and the way it sets up the multiplier tab.
    ''' </summary>
    Private Sub OPT_Loss_KvConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OPT_Loss_KvConstant.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OPT_Loss_KvConstant.Checked = False Then Exit Sub

        '----------------------------------------------------------------------------------------------------------
        If LoadFlag = False Then
            'Check combobox for custom entry
            Call ChkCustomVal(CMB_CustomList)
        End If

        If LoadFlag = False Then
            'Reset the curve fit type in the structure
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

        End If

        Call JUNCTION.LossControlArrangement(Me, 0)           'Arranges controls for Cv, Cv Var, K, etc
        BTN_ConstantsArrow.Enabled = False             'Don't show the Constants button for no constant K
        BTN_Constants.Visible = True              'Show CONSTANTS Button

        '=====================================================================================================
        LBL_Loss.Text = "K&v:"                                   'Display Cv/kv symbol
        LBL_FullOpenLoss.Text = "Full Open Kv:"
        LBL_PictureCv.Text = "Kv"

        FRM_Loss.Visible = True                                 'Unhide constant k frame (switch visibility at design time)
        FRM_CdALoss.Visible = False

        'Redraw the RestrictedArea frame position
        FRM_Loss.Top = FRM_LossModel.Top                         'Need to be Cv/2 level with the LossModel frame containing B-tandard interior picture
        FRM_RestrictedArea.Left = (TXT_BaseArea.Left + TXT_BaseArea.Width + 8)    'Need to be right of the Area TXT to keep DIA/Length info from overlapping Area info

        '----------------------------------------------------------------------------------------------------------
        'DISPLAY COMMON BEHIND TAB CONTROLS
        LBL_xt.Visible = True                                     'Show fully turbulent xt
        TXT_xt.Visible = True

        BTN_CVInfo.Enabled = True                            'Show CV guide info
        BTN_FLInfo.Visible = True
        BTN_FDInfo.Visible = True
        BTN_IDInfo.Visible = True
        BTN_CvGuide.Visible = True

        'RESTRICTED AREA DISPLAY CONTROLS
        LBL_FD.Visible = True
        LBL_FDOptional.Visible = True
        TXT_FD.Visible = True
        LBL_FL.Visible = True
        LBL_FLOptional.Visible = True
        TXT_FL.Visible = True
        LBL_ID.Visible = True
        LBL_IDOptional.Visible = True
        TXT_ID.Visible = True
        CMB_IDUnits.Visible = True
        BTN_ConstantsArrow.Enabled = False

        Call EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)   'Disable all controls in the FRM_RestrictedArea, including size-related textboxes and buttons
        If TXT_Loss.Text = "0" Then TXT_Loss.Text = "" 'Clear the control if they have previously typed "0" here

        ' With automated sizing, only the loss multipliers page is left visible and selected.
        If IsAutomatedSizingUsedAny() Then
            ResizeLossMultipliersControlsForArrowANS(True)
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False
            TAB_Curve_LossMultipliers.Enabled = True
            TAB_Curve.SelectedIndex = 0
            TAB_Curve.TabPages(1).Visible = False
            TAB_Curve.TabPages(2).Visible = False

        Else
            TAB_Curve.Visible = False

        End If

        'CALL SUB TO FORCE LOSS MODEL HEADERS TO CORRECT LABELS - MUST USE AT LOAD-TIME AS WELL
        Call SpecWindowLoadMultiplierHeaders(Me, True, "Kv", True, False, False, 0)

        With TXT_Loss
            If .Enabled = True And .Visible = True Then .Focus()
        End With

        If HighlightOn <> 0 Then
            Call ToggleHighlightTwice()
        End If

        GRD_Cv_Xt.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        Call LoadCvXtGridHeaders()
        FRM_Cv_Xt.Enabled = False

    End Sub

    ''' <summary>
    ''' Handles a switch to the variable Cv loss model. It shows the curve tabs, loads the curve
    ''' data, forces the linear loss option, and enables the Cv/Xt grid.
    ''' </summary>
    Private Sub OPT_Loss_CvVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OPT_Loss_CvVariable.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OPT_Loss_CvVariable.Checked = False Then Exit Sub

        '----------------------------------------------------------------------------------------------------------
        If LoadFlag = False Then
            ' Both steps are skipped while loading, so stored data is shown unchanged.
            Call ChkCustomVal(CMB_CustomList) 'Check for custom values in comboboxes

            'Reset the curve fit type in the structure
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation

        End If

        Call JUNCTION.LossControlArrangement(Me, 1)           'Arranges controls for Cv, Cv Var, K, etc
        BTN_ConstantsArrow.Enabled = False             'Don't show the Constants button for no constant K

        'Display correct loss type for the chosen loss type
        LBL_Loss.Text = "C&v:" 'Display Cv/kv symbol
        LBL_FullOpenLoss.Text = "Full Open Cv:"
        LBL_PictureCv.Text = "Cv"

        'For Linear vs Quadratic loss option
        FRM_Loss.Visible = False            'Hide the constant k frame 
        FRM_CdALoss.Visible = False         'Hide the CdA frame - CdA not applicable to variable loss coefficient
        OPT_LinearLoss.Enabled = True       'Loss multiplier must be turned on for these to show
        FRM_Loss.Visible = True             'Show the one of two frames that hold the loss multiplier

        '------------------------------------------------------------------
        '                 SHOW RESTRICTED AREA OPTIONS
        '------------------------------------------------------------------
        LBL_xt.Visible = True                         'Show fully turbulent xt
        TXT_xt.Visible = True

        BTN_CVInfo.Enabled = True                 'Show CV guide info 
        BTN_FLInfo.Visible = True
        BTN_FDInfo.Visible = True
        BTN_IDInfo.Visible = True
        BTN_CvGuide.Visible = True

        LBL_FD.Visible = True
        LBL_FDOptional.Visible = True
        TXT_FD.Visible = True
        LBL_FL.Visible = True
        LBL_FLOptional.Visible = True
        TXT_FL.Visible = True
        LBL_ID.Visible = True
        LBL_IDOptional.Visible = True
        TXT_ID.Visible = True
        CMB_IDUnits.Visible = True

        '------------------------------------------------------------------
        'GROUP FRAME CAPTION
        FRM_Cv_Xt.Text = "Valve Cv/Xt Data"

        Call EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)   'Disable all controls in the FRM_RestrictedArea, including size-related textboxes and buttons
        If TXT_Loss.Text = "0" Then TXT_Loss.Text = "" 'Clear the control if they have previously typed "0" here

        TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True

        ' Here TAB_Curve visibility follows the linear option as it stands before the forced
        ' reselection further down.
        If OPT_LinearLoss.Checked = True Then
            TAB_Curve.Visible = False
        Else
            TAB_Curve.Visible = True
        End If

        'Make the Automated sizing tab load if applicable
        If IsAutomatedSizingUsedAny() Then
            ' The loss multipliers page opens first when automated sizing is used. Otherwise
            ' the parameters and constants page opens first.
            TAB_Curve.SelectedTab = TAB_Curve_LossMultipliers
        Else
            TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        End If
        ' Called after the tab is chosen, so the curve data fills the page now in view.
        Call DisplaySpecWinCurveData(Me, FormJctObj, 0)

        'CALL SUB TO FORCE LOSS MODEL HEADERS TO CORRECT LABELS - MUST USE AT LOAD-TIME AS WELL
        Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With BTN_Constants
            ' The constants button is flashed and focused only on a user switch, never while
            ' loading.
            If .Visible = True And .Enabled = True And LoadFlag = False Then
                .Focus()
                Call ButtonFlash(True)
            End If
        End With

        'Code that forces buttons that load up the loss modifiers (linear & quadratic terms) to refresh properly with correct headers
        'It is required because an option can be checked (for eg linear) even after reloading. Therefore, even though the event triggers
        'it will not refresh the labels and gridlines on the grid control
        'This code forces change in the terms
        OPT_LinearLoss.Checked = False
        OPT_NonlinearLoss.Checked = False
        OPT_LinearLoss.Checked = True

        If HighlightOn <> 0 Then
            Call ToggleHighlightTwice()
        End If

        ' The grid is cleared and its headers rebuilt, so old Cv/Xt rows do not carry over.
        ' The group is enabled only for the variable models.
        GRD_Cv_Xt.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        Call LoadCvXtGridHeaders()
        FRM_Cv_Xt.Enabled = True

    End Sub
    ''' <summary>
    ''' Handles a switch to the variable Kv loss model. It matches the variable Cv handler apart
    ''' from the Kv labels and the group caption.
    ''' </summary>
    Private Sub OPT_Loss_KvVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OPT_Loss_KvVariable.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OPT_Loss_KvVariable.Checked = False Then Exit Sub

        '----------------------------------------------------------------------------------------------------------
        If LoadFlag = False Then
            'Check combobox for custom entry
            Call ChkCustomVal(CMB_CustomList)
        End If

        If LoadFlag = False Then
            'Reset the curve fit type in the structure
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation

        End If

        Call JUNCTION.LossControlArrangement(Me, 1)           'Arranges controls for Cv, Cv Var, K, etc
        BTN_ConstantsArrow.Enabled = False             'Don't show the Constants button for no constant K

        'Display correct loss type for the chosen loss type
        LBL_Loss.Text = "K&v:"
        LBL_FullOpenLoss.Text = "Full Open Kv:"
        LBL_PictureCv.Text = "Kv"

        'For Linear vs Quadratic loss option
        FRM_Loss.Visible = False            'Hide the constant k frame 
        FRM_CdALoss.Visible = False         'Hide the CdA frame - CdA not applicable to variable loss coefficient
        OPT_LinearLoss.Enabled = True       'Loss multiplier must be turned on for these to show
        FRM_Loss.Visible = True             'Show the one of two frames that hold the loss multiplier

        '------------------------------------------------------------------
        '                 SHOW RESTRICTED AREA OPTIONS
        '------------------------------------------------------------------
        LBL_xt.Visible = True                         'Show fully turbulent xt
        TXT_xt.Visible = True

        BTN_CVInfo.Enabled = True                 'Show CV guide info 
        BTN_FLInfo.Visible = True
        BTN_FDInfo.Visible = True
        BTN_IDInfo.Visible = True
        BTN_CvGuide.Visible = True

        LBL_FD.Visible = True
        LBL_FDOptional.Visible = True
        TXT_FD.Visible = True
        LBL_FL.Visible = True
        LBL_FLOptional.Visible = True
        TXT_FL.Visible = True
        LBL_ID.Visible = True
        LBL_IDOptional.Visible = True
        TXT_ID.Visible = True
        CMB_IDUnits.Visible = True

        '------------------------------------------------------------------
        'GROUP FRAME CAPTION
        FRM_Cv_Xt.Text = "Valve Kv/Xt Data"

        Call EnableControlsInContainer(Me, FRM_RestrictedArea, False, False, True)   'Disable all controls in the FRM_RestrictedArea, including size-related textboxes and buttons
        If TXT_Loss.Text = "0" Then TXT_Loss.Text = "" 'Clear the control if they have previously typed "0" here

        TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True

        If OPT_LinearLoss.Checked = True Then
            TAB_Curve.Visible = False
        Else
            TAB_Curve.Visible = True
        End If

        'Make the Automated sizing tab load if applicable
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedTab = TAB_Curve_LossMultipliers
        Else
            TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        End If
        Call DisplaySpecWinCurveData(Me, FormJctObj, 0)

        'CALL SUB TO FORCE LOSS MODEL HEADERS TO CORRECT LABELS - MUST USE AT LOAD-TIME AS WELL
        Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With BTN_Constants
            If .Visible = True And .Enabled = True And LoadFlag = False Then
                .Focus()
                Call ButtonFlash(True)
            End If
        End With

        'Code that forces buttons that load up the loss modifiers (linear & quadratic terms) to refresh properly with correct headers
        'It is required because an option can be checked (for eg linear) even after reloading. Therefore, even though the event triggers
        'it will not refresh the labels and gridlines on the grid control
        'This code forces change in the terms
        OPT_LinearLoss.Checked = False
        OPT_NonlinearLoss.Checked = False
        OPT_LinearLoss.Checked = True

        If HighlightOn <> 0 Then
            Call ToggleHighlightTwice()
        End If

        GRD_Cv_Xt.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        Call LoadCvXtGridHeaders()
        FRM_Cv_Xt.Enabled = True

    End Sub

    ''' <summary>
    ''' Handles a switch to the constant K loss model. It hides the xt, FL, FD and ID inputs and
    ''' their info buttons, and it enables the restricted area group.
    ''' </summary>
    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles OPT_Loss_KConstant.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If

        If OPT_Loss_KConstant.Checked = False Then Exit Sub

        '----------------------------------------------------------------------------------------------------------
        If LoadFlag = False Then
            'Check combobox for custom entry
            Call ChkCustomVal(CMB_CustomList)
        End If

        If LoadFlag = False Then
            'Reset the curve fit type in the structure
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

        End If

        Call JUNCTION.LossControlArrangement(Me, 0)           'Arranges controls for Cv, Cv Var, K, etc
        BTN_ConstantsArrow.Enabled = False             'Don't show the Constants button for no constant K
        BTN_Constants.Visible = True              'Show CONSTANTS Button
        '=====================================================================================================
        LBL_Loss.Text = "&K:"
        LBL_FullOpenLoss.Text = "Full Open K:"
        LBL_PictureCv.Text = "K"

        FRM_Loss.Visible = True                     'Unhide constant k frame (switch visibility at design time)
        FRM_CdALoss.Visible = False

        'Redraw the RestrictedArea frame position
        FRM_Loss.Top = FRM_LossModel.Top 'Need to be Cv/2 level with the LossModel frame containing B-tandard interior picture
        FRM_RestrictedArea.Left = (TXT_BaseArea.Left + TXT_BaseArea.Width + 8)    'Need to be right of the Area TXT to keep DIA/Length info from overlapping Area info

        '----------------------------------------------------------------------------------------------------------
        'DISPLAY COMMON BEHIND TAB CONTROLS
        LBL_xt.Visible = False
        TXT_xt.Visible = False

        BTN_CVInfo.Enabled = False
        BTN_FLInfo.Visible = False
        BTN_FDInfo.Visible = False
        BTN_IDInfo.Visible = False
        BTN_CvGuide.Visible = False

        'RESTRICTED AREA DISPLAY CONTROLS
        LBL_FD.Visible = False
        LBL_FDOptional.Visible = False
        TXT_FD.Visible = False
        LBL_FL.Visible = False
        LBL_FLOptional.Visible = False
        TXT_FL.Visible = False
        LBL_ID.Visible = False
        LBL_IDOptional.Visible = False
        TXT_ID.Visible = False
        CMB_IDUnits.Visible = False
        BTN_ConstantsArrow.Enabled = False

        ' Third argument True: for K the restricted area group is enabled. The Cv and Kv
        ' handlers pass False.
        Call EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)    'Enable selected controls in the FRM_RestrictedArea, excluding size-related textboxes and buttons

        'Automated sizing presentation
        If IsAutomatedSizingUsedAny() Then
            'Enable Loss Multipliers too! Note that if you untick it then it disables again. If you move focus off the TAB_Curve control it ungreys it.
            TAB_Curve.Enabled = True
            TAB_Curve.Visible = True
            ' For K the tab control is placed at a fixed top of 60, and the multiplier
            ' controls are resized with False instead of the True used for Cv.
            Me.TAB_Curve.Top = 60

            ResizeLossMultipliersControlsForArrowANS(False)
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False
            TAB_Curve.SelectedIndex = 0
            TAB_Curve.TabPages(1).Visible = False
            TAB_Curve.TabPages(2).Visible = False

        Else
            TAB_Curve.Visible = False

        End If

        'CALL SUB TO FORCE LOSS MODEL HEADERS TO CORRECT LABELS - MUST USE AT LOAD-TIME AS WELL
        Call SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

        With TXT_Loss
            If .Enabled = True And .Visible = True Then .Focus()
        End With

        If HighlightOn <> 0 Then
            Call ToggleHighlightTwice()
        End If

        ' The K model needs no Cv/Xt data. The grid is emptied, its headers are restored, and
        ' the group is disabled.
        GRD_Cv_Xt.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        Call LoadCvXtGridHeaders()
        FRM_Cv_Xt.Enabled = False

    End Sub


#End Region
End Class
