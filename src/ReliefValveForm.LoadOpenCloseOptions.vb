' Event handlers for the relief valve form react to option buttons, check boxes, grids and labels
' by reshaping the form's controls and writing a few choices back into FormJctObj. LoadFlag is the
' shared guard: while it is set, several handlers skip focus changes, custom-value checks,
' curve-fit clamping and raw-data resets. Most option handlers then call
' ConfigureReliefValveControls and, where units or curve settings change,
' JUNCTION.DisplaySpecWinCurveData to redraw from FormJctObj. The Load handler makes the valve
' images transparent and, as its last steps, stores two BuildData snapshots of the junction.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Windows.Forms.DataGridView
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization


    ''' <summary>
    ''' Switches the form to resistance-curve loss mode, and does so only when the option becomes
    ''' checked. It forces the nonlinear loss option on, shows the curve tabs, hides the fixed-loss
    ''' frames, resets the transient settings and clears their grids, and picks the curve tab
    ''' according to whether automated sizing is in use.
    ''' </summary>
    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        ' Errors are ignored only in EXE_Mode; in any other mode a failure in this handler raises
        ' normally.
        If EXE_Mode Then On Error Resume Next
        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)

        If OPT_Loss_ResistanceCurve.Checked Then
            If Not LoadFlag Then
                ' Outside loading, any curve fit type outside the Polynomial to XYInterpolation
                ' range is reset to Polynomial, so the curve display below always gets a supported
                ' fit type. A type already inside that range is kept.
                If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
            End If
            OPT_NonlinearLoss.Checked = True
            BTN_ConstantsArrow.Visible = True
            BTN_ConstantsArrow.Enabled = True
            TXT_FullOpenLoss.Enabled = False
            LBL_FullOpenLoss.Enabled = False
            TAB_Curve.Top = 19
            TAB_Curve.Visible = True
            ' The full-open loss box is disabled in curve mode, so its text is emptied rather than
            ' left showing a stale value.
            TXT_FullOpenLoss.Text = ""
            TAB_Curve.Enabled = True
            With BTN_ConstantsArrow
                ' Focus and the button flash are applied only on a user change, never while the
                ' form is loading.
                If .Visible And .Enabled And Not LoadFlag Then
                    .Focus()
                    ButtonFlash(True)
                End If
            End With
            ' Curve mode carries no transient data, so the transient option is set to none and
            ' both opening and closing grids are cleared before their containers are disabled.
            OPT_ApplyTransient_None.Checked = True
            GRD_TransientData_OpeningTransient.Clear()
            GRD_TransientData_ClosingTransient.Clear()
            Call EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)
            Call EnableControlsInContainer(Me, FRM_TransientData, False, False, True)
            TAB_Curve.Visible = True
            TAB_Curve_Graph.TabVisible = True
            TAB_Curve_ParametersAndConstants.TabVisible = True
            FRM_Loss.Visible = False
            FRM_CdALoss.Visible = False
            ' Places the restricted-area frame 8 pixels past the right edge of the base-area box;
            ' for example, Left 100 and Width 80 give Left 188.
            FRM_RestrictedArea.Left = TXT_BaseArea.Left + TXT_BaseArea.Width + 8
            Call EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)
            ' With automated sizing, the loss-multiplier tab is shown with the taller layout
            ' (Shorten False), which keeps the Top of 19 set above.
            If IsAutomatedSizingUsedAny() Then
                TAB_Curve.SelectedTab = TAB_Curve_LossMultipliers
                Call ResizeLossMultipliersControlsForArrowANS(False)
            Else
                TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
            End If
            JUNCTION.LossControlArrangement(Me, 1)
            JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 0)
            JUNCTION.SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
            ' The focus and flash step is repeated after the curve data and header loads, so the
            ' arrow button is focused after those calls have run.
            With BTN_ConstantsArrow
                If .Visible And .Enabled And Not LoadFlag Then
                    .Focus()
                    ButtonFlash(True)
                End If
            End With
            Call SizeGridGeneric(GRD_Constants, 10, 0, False, False)
            ' Re-selects the parameters tab after the display calls, but only when automated
            ' sizing is unused, so the multiplier tab chosen above is left as it is.
            If Not IsAutomatedSizingUsedAny() Then TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
            If HighlightOn Then ToggleHighlightTwice()
            ' Only cell content is cleared; LoadCvXtGridHeaders then writes the header row again,
            ' and the frame is disabled because Cv/Xt data is not used in this mode.
            GRD_Cv_Xt.Clear(ClearFlags.Content)
            LoadCvXtGridHeaders()
            FRM_Cv_Xt.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Sets one of two fixed layouts for the loss-multiplier controls. The grid height and the rows
    ''' of controls under it move together by the same amount: grid 103 versus 126 and unit label
    ''' 116 versus 139, a 23-pixel shift in both cases. Only the Shorten branch sets TAB_Curve.Top
    ''' (to 200); the False branch leaves Top to the caller.
    ''' </summary>
    Private Sub ResizeLossMultipliersControlsForArrowANS(ByVal Shorten As Boolean)
        If Shorten Then
            TAB_Curve.Top = 200
            TAB_Curve.Height = 195
            GRD_LossMultiplier.Height = 103
            LBL_MultiplierDiameterUnits.Top = 116
            CMB_MultiplierDiameterUnits.Top = 113
            LBL_OptionalColor.Top = 113
            BTN_EditLossGrid.Top = 139
            BTN_GetNominalID.Top = 139
            BTN_ScaleMultiplier.Top = 139
        Else
            TAB_Curve.Height = 228
            GRD_LossMultiplier.Height = 126
            LBL_MultiplierDiameterUnits.Top = 139
            CMB_MultiplierDiameterUnits.Top = 136
            LBL_OptionalColor.Top = 136
            BTN_EditLossGrid.Top = 152
            BTN_GetNominalID.Top = 177
            BTN_ScaleMultiplier.Top = 177
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever Checked changes, including when this option is cleared, so the transient grid
    ''' headers are reloaded for either choice.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged

        Call LoadTransientGridHeaders()

    End Sub
    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged

        Call LoadTransientGridHeaders()

    End Sub
    ''' <summary>
    ''' Passes 0 for head and 1 for pressure to fill the initial-pressure unit list; it runs on
    ''' every Checked change, not only when checked.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged

        JUNCTION.LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)

    End Sub
    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged

        JUNCTION.LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)

    End Sub

    ''' <summary>
    ''' The cost list, its label and the set-cost button are enabled only when the cost data type is
    ''' monetary. The following chain is shared with the other two cost handlers, and it reads the
    ''' current button states rather than the sender.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If


        ' Each option passes its own fixed pair of codes (-1,0), (0,1) or (1,2), together with the
        ' number of selected constraints; if none of the three options is checked, no call is
        ' made.
        If OPT_IncludeCost_DoNotInclude.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If


        If OPT_IncludeCost_DoNotInclude.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    ''' <summary>
    ''' Excluding cost disables the cost controls whatever the cost data type is, including when
    ''' this handler runs because the option is being cleared.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged

        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False


        If OPT_IncludeCost_DoNotInclude.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            Call JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub


    Private Sub mEditGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening

    End Sub

    ''' <summary>
    ''' A right-click shows the pipe popup for the pipe number shown in the downstream
    ''' connected-pipe label. CInt throws when that text is not a number, for example when it is
    ''' empty, and the empty Catch then leaves no popup shown.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If


    End Sub

    ''' <summary>
    ''' Hides the popup on right-button release, so the popup stays up only while the button is
    ''' held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If

    End Sub


    ''' <summary>
    ''' Same as the downstream label, but uses the upstream connected-pipe label for both the number
    ''' and the anchor.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Right-clicking the number label itself gives the same popup as its caption label.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Same popup behaviour as the caption label for the upstream pipe.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Refills the pressure illustration list in a fixed order, so list index 0 to 8 matches
    ''' resource suffix 00 to 08. It also sets the picture shown on each of the three valve type
    ''' buttons.
    ''' </summary>
    Private Sub LoadImages()

        With IMG_PressureIllustrations
            .Images.Clear()
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations00)
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations01)
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations02)
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations03)
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations04)
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations05)
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations06)
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations07)
            .Images.Add(My.Resources.ValveRelief_Impulse_PressureIllustrations08)
        End With

        With OPT_ValveType_Exit
            .Image = My.Resources.ValveRelief_Impulse_ValveType_Exit
        End With
        With OPT_ValveType_InlineExit
            .Image = My.Resources.ValveRelief_Impulse_ValveType_InlineExit
        End With
        With OPT_ValveType_Internal
            .Image = My.Resources.ValveRelief_Impulse_ValveType_Internal
        End With
    End Sub

    ''' <summary>
    ''' Sets fonts and then makes the pixels of one fixed RGB colour (255,174,201) transparent in
    ''' the three valve type images and the pressure illustration. Each bitmap is cast from the
    ''' control's current Image, changed, and assigned back to that control.
    ''' </summary>
    Private Sub ReliefValveForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Call SetFonts(Me)


        Dim outBMP_ValveType_Internal As Bitmap = CType(OPT_ValveType_Internal.Image, Drawing.Bitmap)
        Dim outBMP_ValveType_Exit As Bitmap = CType(OPT_ValveType_Exit.Image, Drawing.Bitmap)
        Dim outBMP_ValveType_InlineExit As Bitmap = CType(OPT_ValveType_InlineExit.Image, Drawing.Bitmap)
        Dim outBMP_PressureIllustration As Bitmap = CType(PIC_PressureIllustration.Image, Drawing.Bitmap)
        outBMP_ValveType_Internal.MakeTransparent(System.Drawing.Color.FromArgb(255, 174, 201))
        OPT_ValveType_Internal.Image = outBMP_ValveType_Internal
        outBMP_ValveType_Exit.MakeTransparent(System.Drawing.Color.FromArgb(255, 174, 201))
        OPT_ValveType_Exit.Image = outBMP_ValveType_Exit
        outBMP_ValveType_InlineExit.MakeTransparent(System.Drawing.Color.FromArgb(255, 174, 201))
        OPT_ValveType_InlineExit.Image = outBMP_ValveType_InlineExit
        outBMP_PressureIllustration.MakeTransparent(System.Drawing.Color.FromArgb(255, 174, 201))
        PIC_PressureIllustration.Image = outBMP_PressureIllustration

        If HighlightOn Then ToggleHighlightTwice()


        ' Set before the build snapshots are taken and left set when loading ends.
        SuppressClearOutput = True

        ' Both snapshots are taken last, after the load-time changes in this handler, and differ
        ' only in the second BuildData argument.
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

    End Sub


    ''' <summary>
    ''' A right-click opens the edit menu at the mouse point. Cancelling the event stops the grid
    ''' from also handling the click, so the current cell selection does not move.
    ''' </summary>
    Private Sub GRD_TransientData_ClosingTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_ClosingTransient.BeforeMouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Attaches the same menu to the active cell editor, so a right-click while a cell is being
    ''' edited shows this menu as well.
    ''' </summary>
    Private Sub GRD_TransientData_ClosingTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_ClosingTransient.SetupEditor

        GRD_TransientData_ClosingTransient.Editor.ContextMenuStrip = mEditGrid

    End Sub

    Private Sub GRD_TransientData_OpeningTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_OpeningTransient.BeforeMouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If

    End Sub
    Private Sub GRD_TransientData_OpeningTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_OpeningTransient.SetupEditor

        GRD_TransientData_OpeningTransient.Editor.ContextMenuStrip = mEditGrid

    End Sub
    Private Sub FRM_RestrictedArea_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_RestrictedArea.Enter

    End Sub

    ''' <summary>
    ''' In head mode every pressure-related unit list gets length units; both branches of the
    ''' constant-backpressure test load the same lists. The remote setpoint lists are reloaded only
    ''' when their features are checked, and the back-pressure list only for the exit and
    ''' inline-exit valve types.
    ''' </summary>
    Private Sub OPT_PressureControlType_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_PressureControlType_Head.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)

        If CHK_ConstantBackpressure.Checked Then
            Call Load_Length_Units(CMB_PressureUnits)
            Call Load_Length_Units(CMB_OverpressureUnits)
            Call Load_Length_Units(CMB_BlowdownPressureUnits)
        Else
            Call Load_Length_Units(CMB_PressureUnits)
            Call Load_Length_Units(CMB_OverpressureUnits)
            Call Load_Length_Units(CMB_BlowdownPressureUnits)

        End If

        If CHK_RemoteSensing.Checked Then
            Call Load_Length_Units(CMB_RemoteSetpointUnits_High)

        End If
        If CHK_SurgeAnticipation.Checked Then
            Call Load_Length_Units(CMB_RemoteSetpointUnits_Low)
        End If

        If OPT_ValveType_Exit.Checked Or OPT_ValveType_InlineExit.Checked Then
            Call Load_Length_Units(CMB_BackPressureUnits)
        End If


        ConfigureReliefValveControls(False)

        ' PressureType is taken from the head button's state rather than the sender, so the head
        ' and pressure handlers store the same value whichever one runs.
        If OPT_PressureControlType_Head.Checked Then
            FormJctObj.JReliefValve.PressureType = 0
        Else
            FormJctObj.JReliefValve.PressureType = 1
        End If

        JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 0)

        ' The ampersand marks the access key, so Alt+A moves to the exit-head field.
        LBL_BackPressure.Text = "Exit He&ad (HGL):"
        If HighlightOn Then ToggleHighlightTwice()

    End Sub

    Private Sub OPT_PressureControlType_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_PressureControlType_Pressure.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not LoadFlag Then JUNCTION.ChkCustomVal(CMB_CustomList)

        ' With constant backpressure, set, overpressure and blowdown use absolute pressure units;
        ' without it they use differential pressure units.
        If CHK_ConstantBackpressure.Checked Then
            Call Load_Pressure_Units(CMB_PressureUnits)
            Call Load_Pressure_Units(CMB_OverpressureUnits)
            Call Load_Pressure_Units(CMB_BlowdownPressureUnits)
        Else
            Call Load_PressureDifferential_Units(CMB_PressureUnits)
            Call Load_PressureDifferential_Units(CMB_OverpressureUnits)
            Call Load_PressureDifferential_Units(CMB_BlowdownPressureUnits)

        End If

        If CHK_RemoteSensing.Checked Then
            Call Load_Pressure_Units(CMB_RemoteSetpointUnits_High)
        End If
        If CHK_SurgeAnticipation.Checked Then
            Call Load_Pressure_Units(CMB_RemoteSetpointUnits_Low)
        End If

        If OPT_ValveType_Exit.Checked Or OPT_ValveType_InlineExit.Checked Then
            Call Load_Pressure_Units(CMB_BackPressureUnits)
        End If

        ConfigureReliefValveControls(False)

        If OPT_PressureControlType_Head.Checked Then

            FormJctObj.JReliefValve.PressureType = 0

        Else
            FormJctObj.JReliefValve.PressureType = 1

        End If

        JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 0)
        ' Alt+U is the access key in pressure mode.
        LBL_BackPressure.Text = "Exit Press&ure:"

        If HighlightOn Then ToggleHighlightTwice()

    End Sub
    ''' <summary>
    ''' A double-click on the graph does the same as the Update Graph button, but only while that
    ''' button is enabled.
    ''' </summary>
    Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GRA_Curve.DoubleClick
        If BTN_UpdateGraph.Enabled Then
            BTN_UpdateGraph_Click(BTN_UpdateGraph, New EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Pressure-driven opening has no opening transient table, so its content is cleared; headers
    ''' stay. SetRemoteSensing runs on every Checked change of this option, checked or cleared.
    ''' </summary>
    Private Sub OPT_OpenType_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_OpenType_Pressure.CheckedChanged

        If OPT_OpenType_Pressure.Checked Then
            GRD_TransientData_OpeningTransient.Clear(ClearFlags.Content)
            ConfigureReliefValveControls(False)

        Else

        End If
        Call SetRemoteSensing()
    End Sub
    ''' <summary>
    ''' Snap opening also clears the opening transient content. The time-based option below keeps
    ''' the table's data.
    ''' </summary>
    Private Sub OPT_OpenType_Snap_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_OpenType_Snap.CheckedChanged

        If OPT_OpenType_Snap.Checked Then
            GRD_TransientData_OpeningTransient.Clear(ClearFlags.Content)
            ConfigureReliefValveControls(False)

        Else

        End If

    End Sub
    Private Sub OPT_OpenType_Time_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_OpenType_Time.CheckedChanged

        If OPT_OpenType_Time.Checked Then
            ConfigureReliefValveControls(False)


        Else

        End If

    End Sub
    ''' <summary>
    ''' Pressure-driven closing clears the closing transient content, in the same way as the
    ''' matching opening option.
    ''' </summary>
    Private Sub OPT_CloseType_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_CloseType_Pressure.CheckedChanged

        If OPT_CloseType_Pressure.Checked Then
            GRD_TransientData_ClosingTransient.Clear(ClearFlags.Content)
            ConfigureReliefValveControls(False)


        Else

        End If

    End Sub
    ''' <summary>
    ''' Snap closing clears the closing transient content as well; time-based closing keeps it.
    ''' </summary>
    Private Sub OPT_CloseType_Snap_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_CloseType_Snap.CheckedChanged

        If OPT_CloseType_Snap.Checked Then
            GRD_TransientData_ClosingTransient.Clear(ClearFlags.Content)
            ConfigureReliefValveControls(False)


        Else

        End If

    End Sub
    Private Sub OPT_CloseType_Time_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_CloseType_Time.CheckedChanged

        If OPT_CloseType_Time.Checked Then
            ConfigureReliefValveControls(False)

        Else

        End If

    End Sub

    ''' <summary>
    ''' Outside loading, and only in nonlinear-loss mode, any loaded raw data is dropped: an empty
    ''' CRawDataSet replaces it, "None" is written to the file name on both the junction object and
    ''' the form, and the curve view is redrawn.
    ''' </summary>
    Private Sub CHK_ConstantBackpressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ConstantBackpressure.CheckedChanged

        If Not LoadFlag Then
            If OPT_NonlinearLoss.Checked Then
                TempRawDataObj = New CRawDataSet
                FormJctObj.RawDataFileName = "None"
                RawDataFileName = "None"
                JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 0)

            End If
            ' Remote sensing is offered only with constant backpressure; turning that off also
            ' clears the remote sensing box before it is disabled.
            If CHK_ConstantBackpressure.Checked Then

                CHK_RemoteSensing.Enabled = True
            Else
                With CHK_RemoteSensing
                    .Checked = False
                    .Enabled = False
                End With
            End If
        End If
        ' This handler passes True to ConfigureReliefValveControls, while the option handlers
        ' above pass False. SetRemoteSensing runs afterwards, so it sees the remote sensing state
        ' set above.
        ConfigureReliefValveControls(True)
        Call SetRemoteSensing()

    End Sub


End Class
