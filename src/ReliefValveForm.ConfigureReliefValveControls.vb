' Keeps the relief valve form's controls in step with the chosen valve type, pressure control
' type, back pressure setting, and opening and closing modes. Two double-click handlers turn a
' connected pipe label's text into a pipe index and reuse the jump button handler to move to that
' pipe. ConfigureReliefValveControls reads the current radio and check states and derives labels,
' unit lists, enabled and coloured fields, visible transient tabs and a default loss option. Its
' sections run in order: the closing option is read for the rate limits before the
' pressure-opening branch can force it. At the end it rebuilds the transient grid headers, reloads
' the selected profile's grid and restores highlighting. With Option Compare Text, string
' comparisons in this file ignore case, so a label reading "none" or "NONE" also counts as "None".
Option Compare Text

Partial Friend Class ReliefValveForm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Leaves only the opening transient frame editable: its frame is enabled and the closing frame
  ''' is disabled in the same click.
  ''' </summary>
  Private Sub TAB_TransientData_OpeningTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_OpeningTransient.Click

    FRM_TransientTab_OpeningTransient.Enabled = True
    FRM_TransientTab_ClosingTransient.Enabled = False

  End Sub

  ''' <summary>
  ''' Double-clicking the downstream pipe label jumps to that pipe unless the label shows "None", in
  ''' which case nothing happens.
  ''' </summary>
  Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(sender As Object, e As EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick

    If LBL_ConnectedPipe_Downstream.Text = "None" Then
      Exit Sub
    End If

    ' The label holds a pipe tag number, which PipeIndexFromTag maps to an index. JumpToPipeIndex
    ' is assigned before the jump handler is called, so the value is in place when that handler
    ' runs.
    JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
    BTN_Jump_Click(BTN_Jump, New EventArgs())
  End Sub

  ''' <summary>
  ''' Upstream counterpart of the downstream handler, with the same "None" guard and the same
  ''' tag-to-index jump.
  ''' </summary>
  Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(sender As Object, e As EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
    If LBL_ConnectedPipe_Upstream.Text = "None" Then
      Exit Sub
    End If

    JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
    BTN_Jump_Click(BTN_Jump, New EventArgs())
  End Sub

  ''' <summary>
  ''' Rebuilds the dependent controls from the current selections. When LoadUnits is False, labels
  ''' and enabled states are refreshed but the three unit combo boxes keep their lists. When True,
  ''' the lists are reloaded to match the head or pressure choice.
  ''' </summary>
  Private Sub ConfigureReliefValveControls(Optional ByVal LoadUnits As Boolean = False)

    ' An internal valve calls the exit pressure frame helper with one flag pattern, and any other
    ' valve type calls it with the other.
    If OPT_ValveType_Internal.Checked Then
      Call EnableControlsInContainer(Me, FRM_ExitPressure, False, False, True)
    Else
      Call EnableControlsInContainer(Me, FRM_ExitPressure, True, False, False)
    End If

    ' The remote sensing frame is only acted on when the box is unchecked; when it is checked,
    ' this method leaves the frame as it is.
    If Not CHK_RemoteSensing.Checked Then
      Call EnableControlsInContainer(Me, FRM_RemoteSensing, False, False, True)
    End If

    If CHK_ConstantBackpressure.Checked Then
      'Constant Back Pressure
      LBL_PressureControl.Text = "Set Pressure:"
      ' With constant back pressure the labels carry no dH or dP suffix, and the pressure option
      ' loads absolute pressure units rather than differential ones.
      LBL_OverPressure.Text = "Overpressure:"
      LBL_BlowdownPressure.Text = "Blowdown Pressure:"

      If LoadUnits Then
        If OPT_PressureControlType_Head.Checked Then
          ' Head control puts length units in all three combos. If neither head nor pressure is
          ' checked, no list is reloaded.
          Call Load_Length_Units(CMB_PressureUnits)
          Call Load_Length_Units(CMB_OverpressureUnits)
          Call Load_Length_Units(CMB_BlowdownPressureUnits)
        ElseIf OPT_PressureControlType_Pressure.Checked Then
          Call Load_Pressure_Units(CMB_PressureUnits)
          Call Load_Pressure_Units(CMB_OverpressureUnits)
          Call Load_Pressure_Units(CMB_BlowdownPressureUnits)
        End If
      End If

    Else
      'Not Constant Back Pressure
      If OPT_PressureControlType_Head.Checked Then
        ' The labels use an Else, so anything other than head gets the "(dP)" suffix, while the
        ' unit reload below needs the pressure option to be checked explicitly. For example, with
        ' back pressure off and pressure control on, the labels end in "(dP)" and, when LoadUnits
        ' is True, the combos get differential pressure units.
        LBL_PressureControl.Text = "Set Pressure (dH):"
        LBL_OverPressure.Text = "Overpressure (dH):"
        LBL_BlowdownPressure.Text = "Blowdown Pressure (dH):"
      Else
        LBL_PressureControl.Text = "Set Pressure (dP):"
        LBL_OverPressure.Text = "Overpressure (dP):"
        LBL_BlowdownPressure.Text = "Blowdown Pressure (dP):"
      End If

      If LoadUnits Then
        If OPT_PressureControlType_Head.Checked Then
          Call Load_Length_Units(CMB_PressureUnits)
          Call Load_Length_Units(CMB_OverpressureUnits)
          Call Load_Length_Units(CMB_BlowdownPressureUnits)
        ElseIf OPT_PressureControlType_Pressure.Checked Then
          Call Load_PressureDifferential_Units(CMB_PressureUnits)
          Call Load_PressureDifferential_Units(CMB_OverpressureUnits)
          Call Load_PressureDifferential_Units(CMB_BlowdownPressureUnits)
        End If
      End If

    End If

    'Set Up Rate Limits
    If Not OPT_OpenType_Pressure.Checked And Not OPT_CloseType_Pressure.Checked Then
      ' If neither the opening nor the closing mode is pressure-driven, the rate limits frame gets
      ' False as its second flag. Choosing either pressure mode switches that flag to True.
      Call EnableControlsInContainer(Me, FRM_RateLimits, True, False, True)
    Else
      Call EnableControlsInContainer(Me, FRM_RateLimits, True, True, True)
    End If

    If Not OPT_OpenType_Pressure.Checked Then
      ' When opening is not pressure-driven, the opening rate box is unchecked and locked. The
      ' rate grid is also cleared and rebuilt with its setup and edit colours, so any rows already
      ' entered are discarded.
      CHK_ApplyOpeningRate.Checked = False
      CHK_ApplyOpeningRate.Enabled = False

      GRD_RateLimits.Clear()
      Call SetUpRateLimitsGrid()
      Call SetRateGridEditColors()

    Else
      CHK_ApplyOpeningRate.Enabled = True

    End If

    If Not OPT_CloseType_Pressure.Checked Then
      ' The closing rate box is unchecked and locked the same way, but this side leaves the rate
      ' grid untouched.
      CHK_ApplyClosingRate.Checked = False
      CHK_ApplyClosingRate.Enabled = False

    Else
      CHK_ApplyClosingRate.Enabled = True

    End If

    If Not OPT_OpenType_Time.Checked And Not OPT_CloseType_Time.Checked Then
      ' The time data note is shown whenever either the opening or the closing mode is time-based.
      LBL_TimeDataNote.Visible = False
    Else
      LBL_TimeDataNote.Visible = True
    End If

    'Set Up Relief Valve Loss Section
    If OPT_OpenType_Snap.Checked Then
      ' Snap opening lets the user choose snap, time or never closing. The pressure closing
      ' option's enabled state is not changed in this branch, so it keeps whatever state it
      ' already had.
      OPT_CloseType_Snap.Enabled = True
      OPT_CloseType_Time.Enabled = True
      OPT_CloseType_Never.Enabled = True

      If OPT_CloseType_Snap.Checked Then
        ' Snap closing uses the blowdown pressure, shown by the blue marker. Overpressure is
        ' greyed out, and its marker is reset to the system control colour.
        LBL_BlowdownPressure.Enabled = True
        PIC_Blowdown.BackColor = Color.Blue
        TXT_BlowdownPressure.Enabled = True
        CMB_BlowdownPressureUnits.Enabled = True

        LBL_OverPressure.Enabled = False
        PIC_Overpressure.BackColor = Color.FromKnownColor(KnownColor.Control)
        TXT_Overpressure.Enabled = False
        CMB_OverpressureUnits.Enabled = False

        LBL_BlowdownPressure.Enabled = True
        TXT_BlowdownPressure.Enabled = True
        CMB_BlowdownPressureUnits.Enabled = True

        ' The constant loss options and the resistance curve are offered here. The two variable
        ' options are disabled because they are only offered in the pressure-closing cases.
        OPT_Loss_CvConstant.Enabled = True
        OPT_Loss_KvConstant.Enabled = True
        OPT_Loss_KConstant.Enabled = True
        OPT_Loss_CdAConstant.Enabled = True

        OPT_Loss_ResistanceCurve.Enabled = True
        OPT_Loss_CvVariable.Enabled = False
        OPT_Loss_KvVariable.Enabled = False

        Call EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

        'Loss Data Frames
        If Not OPT_Loss_CvConstant.Checked And Not OPT_Loss_KvConstant.Checked And Not OPT_Loss_KConstant.Checked And Not OPT_Loss_ResistanceCurve.Checked And Not OPT_Loss_CdAConstant.Checked Then
          ' If no constant or curve option is checked, the loss frame is shown, the curve tab is
          ' hidden and Cv constant is chosen. For example, coming from a pressure mode with Cv
          ' variable selected, nothing in this set is checked, so it falls back to Cv constant.
          FRM_Loss.Visible = True
          ' The tab is reached through a Control reference so that Control.Visible is the member
          ' being set.
          CType(TAB_Curve, Control).Visible = False
          OPT_Loss_CvConstant.Checked = True
        End If

        'Transient Tabs
        TAB_TransientData_OpeningTransient.TabVisible = True
        TAB_TransientData_ClosingTransient.TabVisible = True
        ' Both transient tabs stay available, and the opening one is brought to the front.
        TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

        'Apply Transient Group Box
        Call EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)

        ' In this case the transient data frame gets the same flag pattern as the apply-transient
        ' frame above it, both with False first.
        Call EnableControlsInContainer(Me, FRM_TransientData, False, False, True)

        ' Every closing branch ends with this call, after its enabled states and default loss
        ' option are set, so the image reflects the final selection.
        Call SetLossVsPressureImage()

      ElseIf OPT_CloseType_Time.Checked Then
        ' Snap opening with time closing sets up the fields like snap closing does. The difference
        ' is in the transient section, where only the closing tab is shown.
        LBL_BlowdownPressure.Enabled = True
        PIC_Blowdown.BackColor = Color.Blue
        TXT_BlowdownPressure.Enabled = True
        CMB_BlowdownPressureUnits.Enabled = True

        LBL_OverPressure.Enabled = False
        PIC_Overpressure.BackColor = Color.FromKnownColor(KnownColor.Control)
        TXT_Overpressure.Enabled = False
        CMB_OverpressureUnits.Enabled = False

        OPT_Loss_CvConstant.Enabled = True
        OPT_Loss_KvConstant.Enabled = True
        OPT_Loss_KConstant.Enabled = True
        OPT_Loss_CdAConstant.Enabled = True

        OPT_Loss_ResistanceCurve.Enabled = True
        OPT_Loss_CvVariable.Enabled = False
        OPT_Loss_KvVariable.Enabled = False

        Call EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

        'Loss Data Frames
        If Not OPT_Loss_CvConstant.Checked And Not OPT_Loss_KvConstant.Checked And Not OPT_Loss_KConstant.Checked And Not OPT_Loss_ResistanceCurve.Checked And Not OPT_Loss_CdAConstant.Checked Then
          FRM_Loss.Visible = True
          CType(TAB_Curve, Control).Visible = False
          OPT_Loss_CvConstant.Checked = True
        End If

        'Transient Tabs
        TAB_TransientData_OpeningTransient.TabVisible = False
        TAB_TransientData_ClosingTransient.TabVisible = True
        ' The opening tab is hidden here, so the closing tab is selected to avoid leaving a hidden
        ' tab current.
        TAB_TransientData.SelectedTab = TAB_TransientData_ClosingTransient

        'Apply Transient Group Box
        Call EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)

        ' Because the closing transient is time-driven, both transient frames get True as their
        ' first flag.
        Call EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

        Call SetLossVsPressureImage()

      ElseIf OPT_CloseType_Pressure.Checked Then
        ' Pressure closing enables both the overpressure field (red marker) and the blowdown field
        ' (blue marker).
        LBL_BlowdownPressure.Enabled = True
        PIC_Blowdown.BackColor = Color.Blue
        TXT_BlowdownPressure.Enabled = True
        CMB_BlowdownPressureUnits.Enabled = True

        LBL_OverPressure.Enabled = True
        PIC_Overpressure.BackColor = Color.Red
        TXT_Overpressure.Enabled = True
        CMB_OverpressureUnits.Enabled = True

        ' Only the variable loss options fit pressure closing, so the constant options and the
        ' curve are disabled and the variable loss frame is enabled.
        OPT_Loss_CvConstant.Enabled = False
        OPT_Loss_KvConstant.Enabled = False
        OPT_Loss_KConstant.Enabled = False
        OPT_Loss_CdAConstant.Enabled = False

        OPT_Loss_ResistanceCurve.Enabled = False
        OPT_Loss_CvVariable.Enabled = True
        OPT_Loss_KvVariable.Enabled = True

        Call EnableControlsInContainer(Me, FRM_VariableLossData, True, False, False)

        'Loss Data Frames
        If Not OPT_Loss_CvVariable.Checked And Not OPT_Loss_KvVariable.Checked Then
          ' If neither variable option is checked, the loss frame is hidden and Cv variable is
          ' chosen. The curve tab appears unless linear loss is checked; for example, with linear
          ' loss off, the tab becomes visible.
          FRM_Loss.Visible = False
          If OPT_LinearLoss.Checked Then
            CType(TAB_Curve, Control).Visible = False
          Else
            CType(TAB_Curve, Control).Visible = True
          End If
          OPT_Loss_CvVariable.Checked = True
        End If

        'Transient Tabs
        TAB_TransientData_OpeningTransient.TabVisible = True
        TAB_TransientData_ClosingTransient.TabVisible = True
        TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

        'Apply Transient Group Box
        Call EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)

        Call EnableControlsInContainer(Me, FRM_TransientData, False, False, True)

        Call SetLossVsPressureImage()

      ElseIf OPT_CloseType_Never.Checked Then
        ' A valve that never closes has no blowdown or overpressure input, so both fields are
        ' disabled and both markers are reset to the control colour.
        LBL_BlowdownPressure.Enabled = False
        PIC_Blowdown.BackColor = Color.FromKnownColor(KnownColor.Control)
        TXT_BlowdownPressure.Enabled = False
        CMB_BlowdownPressureUnits.Enabled = False

        LBL_OverPressure.Enabled = False
        PIC_Overpressure.BackColor = Color.FromKnownColor(KnownColor.Control)
        TXT_Overpressure.Enabled = False
        CMB_OverpressureUnits.Enabled = False

        OPT_Loss_CvConstant.Enabled = True
        OPT_Loss_KvConstant.Enabled = True
        OPT_Loss_KConstant.Enabled = True
        OPT_Loss_CdAConstant.Enabled = True

        OPT_Loss_ResistanceCurve.Enabled = True
        OPT_Loss_CvVariable.Enabled = False
        OPT_Loss_KvVariable.Enabled = False

        Call EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

        'Loss Data Frames
        If Not OPT_Loss_CvConstant.Checked And Not OPT_Loss_KvConstant.Checked And Not OPT_Loss_KConstant.Checked And Not OPT_Loss_ResistanceCurve.Checked And Not OPT_Loss_CdAConstant.Checked Then
          FRM_Loss.Visible = True
          CType(TAB_Curve, Control).Visible = False
          OPT_Loss_CvConstant.Checked = True
        End If

        'Transient Tabs
        TAB_TransientData_OpeningTransient.TabVisible = True
        TAB_TransientData_ClosingTransient.TabVisible = True
        TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

        'Apply Transient Group Box
        Call EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)

        Call EnableControlsInContainer(Me, FRM_TransientData, False, False, True)

        Call SetLossVsPressureImage()

      End If

    ElseIf OPT_OpenType_Time.Checked Then
      ' Time opening offers the same three closing choices as snap opening, and it also leaves the
      ' pressure closing option's enabled state alone.
      OPT_CloseType_Snap.Enabled = True
      OPT_CloseType_Time.Enabled = True
      OPT_CloseType_Never.Enabled = True

      If OPT_CloseType_Snap.Checked Then
        LBL_BlowdownPressure.Enabled = True
        PIC_Blowdown.BackColor = Color.Blue
        TXT_BlowdownPressure.Enabled = True
        CMB_BlowdownPressureUnits.Enabled = True

        LBL_OverPressure.Enabled = False
        PIC_Overpressure.BackColor = Color.FromKnownColor(KnownColor.Control)
        TXT_Overpressure.Enabled = False
        CMB_OverpressureUnits.Enabled = False

        OPT_Loss_CvConstant.Enabled = True
        OPT_Loss_KvConstant.Enabled = True
        OPT_Loss_KConstant.Enabled = True
        OPT_Loss_CdAConstant.Enabled = True

        OPT_Loss_ResistanceCurve.Enabled = True
        OPT_Loss_CvVariable.Enabled = False
        OPT_Loss_KvVariable.Enabled = False

        Call EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

        'Loss Data Frames
        If Not OPT_Loss_CvConstant.Checked And Not OPT_Loss_KvConstant.Checked And Not OPT_Loss_KConstant.Checked And Not OPT_Loss_ResistanceCurve.Checked And Not OPT_Loss_CdAConstant.Checked Then
          FRM_Loss.Visible = True
          CType(TAB_Curve, Control).Visible = False
          OPT_Loss_CvConstant.Checked = True
        End If

        'Transient Tabs
        TAB_TransientData_OpeningTransient.TabVisible = True
        ' Time opening with snap closing shows only the opening tab. Both transient frames get
        ' True first, because the opening is time-driven.
        TAB_TransientData_ClosingTransient.TabVisible = False
        TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

        'Apply Transient Group Box
        Call EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)

        Call EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

        Call SetLossVsPressureImage()

      ElseIf OPT_CloseType_Time.Checked Then
        LBL_BlowdownPressure.Enabled = True
        PIC_Blowdown.BackColor = Color.Blue
        TXT_BlowdownPressure.Enabled = True
        CMB_BlowdownPressureUnits.Enabled = True

        LBL_OverPressure.Enabled = False
        PIC_Overpressure.BackColor = Color.FromKnownColor(KnownColor.Control)
        TXT_Overpressure.Enabled = False
        CMB_OverpressureUnits.Enabled = False

        OPT_Loss_CvConstant.Enabled = True
        OPT_Loss_KvConstant.Enabled = True
        OPT_Loss_KConstant.Enabled = True
        OPT_Loss_CdAConstant.Enabled = True

        OPT_Loss_ResistanceCurve.Enabled = True
        OPT_Loss_CvVariable.Enabled = False
        OPT_Loss_KvVariable.Enabled = False

        Call EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

        'Loss Data Frames
        If Not OPT_Loss_CvConstant.Checked And Not OPT_Loss_KvConstant.Checked And Not OPT_Loss_KConstant.Checked And Not OPT_Loss_ResistanceCurve.Checked And Not OPT_Loss_CdAConstant.Checked Then
          FRM_Loss.Visible = True
          CType(TAB_Curve, Control).Visible = False
          OPT_Loss_CvConstant.Checked = True
        End If

        'Transient Tabs
        TAB_TransientData_OpeningTransient.TabVisible = True
        ' When both opening and closing are timed, both tabs are shown and the opening one is
        ' selected first.
        TAB_TransientData_ClosingTransient.TabVisible = True
        TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

        'Apply Transient Group Box
        Call EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)

        Call EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

        Call SetLossVsPressureImage()

      ElseIf OPT_CloseType_Pressure.Checked Then
        ' Time opening with pressure closing uses the same pressure fields and variable loss
        ' options as snap opening. It shows only the opening tab, and the transient frames are
        ' enabled for the timed opening.
        LBL_BlowdownPressure.Enabled = True
        PIC_Blowdown.BackColor = Color.Blue
        TXT_BlowdownPressure.Enabled = True
        CMB_BlowdownPressureUnits.Enabled = True

        LBL_OverPressure.Enabled = True
        PIC_Overpressure.BackColor = Color.Red
        TXT_Overpressure.Enabled = True
        CMB_OverpressureUnits.Enabled = True

        OPT_Loss_CvConstant.Enabled = False
        OPT_Loss_KvConstant.Enabled = False
        OPT_Loss_KConstant.Enabled = False
        OPT_Loss_CdAConstant.Enabled = False

        OPT_Loss_ResistanceCurve.Enabled = False
        OPT_Loss_CvVariable.Enabled = True
        OPT_Loss_KvVariable.Enabled = True

        Call EnableControlsInContainer(Me, FRM_VariableLossData, True, False, False)

        'Loss Data Frames
        If Not OPT_Loss_CvVariable.Checked And Not OPT_Loss_KvVariable.Checked Then
          FRM_Loss.Visible = False
          If OPT_LinearLoss.Checked Then
            CType(TAB_Curve, Control).Visible = False
          Else
            CType(TAB_Curve, Control).Visible = True
          End If
          OPT_Loss_CvVariable.Checked = True
        End If

        'Transient Tabs
        TAB_TransientData_OpeningTransient.TabVisible = True
        TAB_TransientData_ClosingTransient.TabVisible = False
        TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

        'Apply Transient Group Box
        Call EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)

        Call EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

        Call SetLossVsPressureImage()

      ElseIf OPT_CloseType_Never.Checked Then
        ' Never closing after a time opening disables both pressure inputs and keeps the constant
        ' loss options, as in the snap case.
        LBL_BlowdownPressure.Enabled = False
        PIC_Blowdown.BackColor = Color.FromKnownColor(KnownColor.Control)
        TXT_BlowdownPressure.Enabled = False
        CMB_BlowdownPressureUnits.Enabled = False

        LBL_OverPressure.Enabled = False
        PIC_Overpressure.BackColor = Color.FromKnownColor(KnownColor.Control)
        TXT_Overpressure.Enabled = False
        CMB_OverpressureUnits.Enabled = False

        OPT_Loss_CvConstant.Enabled = True
        OPT_Loss_KvConstant.Enabled = True
        OPT_Loss_KConstant.Enabled = True
        OPT_Loss_CdAConstant.Enabled = True

        OPT_Loss_ResistanceCurve.Enabled = True
        OPT_Loss_CvVariable.Enabled = False
        OPT_Loss_KvVariable.Enabled = False

        Call EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

        'Loss Data Frames
        If Not OPT_Loss_CvConstant.Checked And Not OPT_Loss_KvConstant.Checked And Not OPT_Loss_KConstant.Checked And Not OPT_Loss_ResistanceCurve.Checked And Not OPT_Loss_CdAConstant.Checked Then
          FRM_Loss.Visible = True
          CType(TAB_Curve, Control).Visible = False
          OPT_Loss_CvConstant.Checked = True
        End If

        'Transient Tabs
        TAB_TransientData_OpeningTransient.TabVisible = True
        TAB_TransientData_ClosingTransient.TabVisible = True
        TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

        ' This second set of assignments overrides the one just above it. The final state has only
        ' the opening tab visible and selected.
        TAB_TransientData_OpeningTransient.TabVisible = True
        TAB_TransientData_ClosingTransient.TabVisible = False
        TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

        'Apply Transient Group Box
        Call EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)

        ' The opening is timed, so both transient frames get True as their first flag, even though
        ' the valve never closes.
        Call EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

        Call SetLossVsPressureImage()

      End If

    ElseIf OPT_OpenType_Pressure.Checked Then
      ' Pressure opening forces pressure closing by disabling the other closing options and
      ' checking the pressure one. The rate limits and closing rate sections above have already
      ' read the closing option's earlier value.
      OPT_CloseType_Snap.Enabled = False
      OPT_CloseType_Time.Enabled = False
      OPT_CloseType_Pressure.Enabled = True
      OPT_CloseType_Never.Enabled = False
      OPT_CloseType_Pressure.Checked = True

      ' Both overpressure and blowdown inputs are enabled, because both pressure thresholds drive
      ' the valve in this mode.
      LBL_OverPressure.Enabled = True
      PIC_Overpressure.BackColor = Color.Red
      TXT_Overpressure.Enabled = True
      CMB_OverpressureUnits.Enabled = True

      LBL_BlowdownPressure.Enabled = True
      PIC_Blowdown.BackColor = Color.Blue
      TXT_BlowdownPressure.Enabled = True
      CMB_BlowdownPressureUnits.Enabled = True

      ' Only the variable loss options are left available, matching the pressure-closing branches
      ' above.
      OPT_Loss_CvConstant.Enabled = False
      OPT_Loss_KvConstant.Enabled = False
      OPT_Loss_KConstant.Enabled = False
      OPT_Loss_CdAConstant.Enabled = False

      OPT_Loss_ResistanceCurve.Enabled = False
      OPT_Loss_ResistanceCurve.Enabled = False
      OPT_Loss_CvVariable.Enabled = True
      OPT_Loss_KvVariable.Enabled = True

      Call EnableControlsInContainer(Me, FRM_VariableLossData, True, False, False)

      'Loss Data Frames
      If Not OPT_Loss_CvVariable.Checked And Not OPT_Loss_KvVariable.Checked Then
        FRM_Loss.Visible = False
        If OPT_LinearLoss.Checked Then
          CType(TAB_Curve, Control).Visible = False
        Else
          CType(TAB_Curve, Control).Visible = True
        End If
        OPT_Loss_CvVariable.Checked = True
      End If

      'Transient Tabs
      TAB_TransientData_OpeningTransient.TabVisible = True
      TAB_TransientData_ClosingTransient.TabVisible = True
      TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

      'Apply Transient Group Box
      Call EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)

      ' Both transient frames get False first, as in the other branches where no part of the
      ' motion is timed.
      Call EnableControlsInContainer(Me, FRM_TransientData, False, False, True)

      Call SetLossVsPressureImage()

    End If

    ' When automated sizing is in use, a checked constant or curve loss option forces the curve
    ' tab to be enabled and visible. This overrides any hide done earlier in the method, such as
    ' the fallback to Cv constant.
    If IsAutomatedSizingUsedAny() Then
      If OPT_Loss_CvConstant.Checked = True Or _
         OPT_Loss_KvConstant.Checked = True Or _
         OPT_Loss_CdAConstant.Checked = True Or _
         OPT_Loss_KConstant.Checked = True Or _
         OPT_Loss_ResistanceCurve.Checked = True Then
        CType(TAB_Curve, Control).Enabled = True
        CType(TAB_Curve, Control).Visible = True
      End If
    End If

    If OPT_LinearLoss.Checked Then
      ' This method only ever disables the constants button; it does not enable it again when
      ' linear loss is off.
      BTN_Constants.Enabled = False
    End If

    'Transient Data Grids
    Call LoadTransientGridHeaders()

    'Load Saved Data Grid
    If LST_Profiles.AFTListSelectedValue() <> 0 Then
      ' The list's change handler is called again after the grid headers are rebuilt, so the saved
      ' profile's data fills the new layout. A selected value of 0 skips this reload.
      Call LST_Profiles_SelectedIndexChanged(LST_Profiles, New EventArgs())
    End If

    'If Highlighting of other items was on - turn it back on
    If HighlightOn <> 0 Then
      ' The double toggle runs only when HighlightOn is nonzero, after all the control changes
      ' above have been made.
      Call ToggleHighlightTwice()
    End If

  End Sub

End Class
