' Event handlers for the pump form that keep its derating, head-correction, graph, connected-pipe,
' transient-tab, design-alert and category/type controls consistent with each other. Most option
' handlers do nothing unless their option has just become checked. They then switch whole frames
' on or off with EnableControlsInContainer, reset dependent options, and call sibling handlers
' directly where a Checked assignment might raise no event. Pump data is read through
' FormJctObj.JPump, while design-alert choices are written to JctObj(CurrentJctIndex) and followed
' by CheckDesignAlertsOnTab. LoadFlag gates graph redraws, focus changes and option defaults.
Option Compare Text
Option Explicit On

Imports Arrow.Utilities.Utils
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid
Imports AFT.UnitsChart
Imports DevExpress.XtraCharts
Imports AFT.Units

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form

    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

#Region "HighlightControl Control Level Events"

    ''' <summary>
    ''' Acts only when Warman head correction becomes checked. It then chooses between basing the
    ''' correction on BEP and locking out the BEP controls, depending on whether efficiency data
    ''' exists and on what FRM_Type and FRM_Viscosity report.
    ''' </summary>
    Private Sub OPT_HeadCorrection_WarmanDerating_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_HeadCorrection_WarmanDerating.CheckedChanged
        If OPT_HeadCorrection_WarmanDerating.Checked = False Then Exit Sub
        With FormJctObj.JPump
            Dim PFlag As Boolean
            ' CurrentConfig is an integer used as a Boolean, so any nonzero value counts as True.
            ' When it is 0, PFlag keeps its default False and the Else branch runs.
            If .CurrentConfig Then
                PFlag = .PumpConfig(.CurrentConfig).EfficiencyDataExists()
            End If
            ' And does not short-circuit, so both GetOption calls run even when PFlag is False.
            ' The BEP branch needs all three conditions at once.
            If PFlag = True And GetOption(FRM_Type, -1) = 0 And Not GetOption(FRM_Viscosity, -1) = 9 Then
                OPT_HeadCorrection_AssumeFlowAtBEP.Enabled = False
                OPT_HeadCorrection_BaseCorrectionOnBEP.Checked = True
                ' Called directly so the BEP flow controls are rearranged even if the Calculated
                ' option's checked state did not change and raised no event.
                OPT_BEPFlow_Calculated_CheckedChanged(OPT_BEPFlow_Calculated, New System.EventArgs)
            Else
                ' Warman is already checked at this point, so this assignment changes nothing and
                ' raises no further CheckedChanged.
                OPT_HeadCorrection_WarmanDerating.Checked = True
                OPT_HeadCorrection_BaseCorrectionOnBEP.Enabled = False
                EnableControlsInContainer(Me, FRM_BEPFlow, False, False, True)
            End If

        End With
        ' Called last so highlighting reflects the enabled states set above.
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Has no Checked guard, so it runs on uncheck as well as check. The derating method handlers
    ''' also call it directly after checking this option.
    ''' </summary>
    Private Sub OPT_EffDerating_EffSameAsHead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EffDerating_EffSameAsHead.CheckedChanged
        EnableTextBox(TXT_EffDerating, False, True, True)
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Enables the efficiency derating box for user entry. Focus is only attempted when the box is
    ''' visible and enabled, because a hidden or disabled control cannot take focus.
    ''' </summary>
    Private Sub OPT_EffDerating_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EffDerating_UserSpecified.CheckedChanged
        EnableTextBox(TXT_EffDerating, True, False, False)
        With TXT_EffDerating
            If .Visible And .Enabled Then .Focus()
        End With
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Selecting the HI standard method enables the derating data frame, disables the user factor
    ''' frame and turns on the percent-fines inputs. The fines text is reset to "0" every time,
    ''' which discards any earlier entry.
    ''' </summary>
    Private Sub OPT_DeratingMethod_HIStandard_CheckedChanged(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles OPT_DeratingMethod_HIStandard.CheckedChanged
        If OPT_DeratingMethod_HIStandard.Checked = False Then
            Exit Sub
        End If
        CommonControls.EnableControlsInContainer(Me, Me.FRM_DeratingData, True, True, False)
        CommonControls.EnableControlsInContainer(Me, Me.FRM_UserDeratingFactors, False, False, True)
        With LBL_DeratePercentFines
            .Enabled = True
        End With
        With LBL_DeratePercentFinesUnits
            .Enabled = True
        End With
        CommonControls.EnableTextBox(TXT_DeratePercentFines, True, False, False)
        TXT_DeratePercentFines.Text = "0"

        ' Linking impeller size to the pump curve is offered only for the centrifugal category.
        ' Any other category is forced to Specify.
        If OPT_Category_Centrifugal.Checked = True Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = True
        Else
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If
        ' Falls back to LinkToPumpCurve only when GetOption reports a value below zero for the
        ' frame. For non-centrifugal categories Specify has just been checked above, so this
        ' fallback applies only when the frame still reports nothing selected.
        If GetOption(FRM_DeratingData, -1) < 0 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Checked = True
        End If
        EnableControlsInContainer(Me, FRM_EffDerating, True, True, False)
        OPT_EffDerating_EffSameAsHead.Checked = True
        ' EffSameAsHead may already be checked, and setting it again raises no event. The direct
        ' call makes sure the efficiency text box is disabled either way.
        Call OPT_EffDerating_EffSameAsHead_CheckedChanged(OPT_EffDerating_EffSameAsHead, New System.EventArgs())
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Choosing no derating disables and clears the derating data options, disables both the
    ''' efficiency and user-factor frames, and returns efficiency derating to same-as-head.
    ''' </summary>
    Private Sub OPT_DeratingMethod_None_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DeratingMethod_None.CheckedChanged
        If OPT_DeratingMethod_None.Checked = False Then
            Exit Sub
        End If
        CommonControls.EnableControlsInContainer(Me, FRM_DeratingData, False, False, True)
        ClearOptions(FRM_DeratingData)
        EnableControlsInContainer(Me, FRM_EffDerating, False, False, True)
        EnableControlsInContainer(Me, FRM_UserDeratingFactors, False, False, True)
        OPT_EffDerating_EffSameAsHead.Checked = True
        Call OPT_EffDerating_EffSameAsHead_CheckedChanged(OPT_EffDerating_EffSameAsHead, New System.EventArgs())
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Mirrors the HI standard handler, except that the percent-fines label, units and box are
    ''' disabled and the fines text is left unchanged.
    ''' </summary>
    Private Sub OPT_DeratingMethod_Warman_CheckedChanged(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles OPT_DeratingMethod_Warman.CheckedChanged
        If OPT_DeratingMethod_Warman.Checked = False Then
            Exit Sub
        End If
        EnableControlsInContainer(Me, FRM_DeratingData, True, True, False)
        EnableControlsInContainer(Me, FRM_UserDeratingFactors, False, False, True)
        LBL_DeratePercentFines.Enabled = False
        LBL_DeratePercentFinesUnits.Enabled = False
        EnableTextBox(TXT_DeratePercentFines, False, True, True)
        If OPT_Category_Centrifugal.Checked = True Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = True
        Else
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If
        If GetOption(FRM_DeratingData, -1) < 0 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Checked = True
        End If
        EnableControlsInContainer(Me, FRM_EffDerating, True, True, False)
        OPT_EffDerating_EffSameAsHead.Checked = True
        Call OPT_EffDerating_EffSameAsHead_CheckedChanged(OPT_EffDerating_EffSameAsHead, New System.EventArgs())
        ToggleHighlightTwice()
    End Sub


    ''' <summary>
    ''' With the impeller linked to the pump curve, the impeller size label, text box and units
    ''' combo are all disabled.
    ''' </summary>
    Private Sub OPT_DeratingImpellerLink_LinkToPumpCurve_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles OPT_DeratingImpellerLink_LinkToPumpCurve.CheckedChanged
        If OPT_DeratingImpellerLink_LinkToPumpCurve.Checked = False Then
            Exit Sub
        End If
        LBL_DerateImpellerSize.Enabled = False
        EnableTextBox(TXT_DerateImpellerSize, False, True, True)
        CMB_DerateImpellerSizeUnits.Enabled = False
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Specifying impeller size re-enables its label, box and units and moves focus to the box when
    ''' it can take it.
    ''' </summary>
    Private Sub OPT_DeratingImpellerLink_Specify_CheckedChanged(ByVal sender As System.Object, _
       ByVal e As System.EventArgs) Handles OPT_DeratingImpellerLink_Specify.CheckedChanged
        If OPT_DeratingImpellerLink_Specify.Checked = False Then
            Exit Sub
        End If
        LBL_DerateImpellerSize.Enabled = True
        EnableTextBox(TXT_DerateImpellerSize, True, False, False)
        CMB_DerateImpellerSizeUnits.Enabled = True
        With TXT_DerateImpellerSize
            If .Visible And .Enabled Then .Focus()
        End With
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' A double-click on the chart acts like its Update Graph button, but only while that button is
    ''' enabled. The efficiency and NPSHR charts below follow the same rule.
    ''' </summary>
    Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
        If BTN_UpdateGraph_Pump.Enabled Then _
            BTN_UpdateGraph_Pump_Click(BTN_UpdateGraph_Pump, New System.EventArgs)
    End Sub

    Private Sub GRA_Efficiency_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Efficiency.DoubleClick
        If BTN_UpdateGraph_Efficiency.Enabled Then _
            BTN_UpdateGraph_Efficiency_Click(BTN_UpdateGraph_Efficiency, New System.EventArgs)
    End Sub

    Private Sub GRA_NPSHR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_NPSHR.DoubleClick
        If BTN_UpdateGraph_NPSHR.Enabled Then _
            BTN_UpdateGraph_NPSHR_Click(BTN_UpdateGraph_NPSHR, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' A right-button press shows the data popup for the downstream pipe whose ID is displayed in
    ''' the connected-pipe label. Assigning Text to an Integer relies on implicit conversion, since
    ''' Option Strict is not on. Non-numeric text, such as an empty label, throws, and the empty
    ''' Catch then shows nothing.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim TempID As Integer
                TempID = LBL_ConnectedPipe_Downstream.Text
                globalToolTipShow(objtypesEnum.objtypePipe, TempID, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Releasing the right button hides the global tooltip, so the popup stays up only while the
    ''' button is held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Same as the downstream label, using the upstream connected-pipe ID. A conversion failure is
    ''' swallowed.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim TempID As Integer
                TempID = LBL_ConnectedPipe_Upstream.Text
                globalToolTipShow(objtypesEnum.objtypePipe, TempID, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hides the popup opened by the upstream MouseDown.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Right-clicking the ID label itself opens the same pipe popup. A failed integer conversion
    ''' skips the popup through the Catch.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim TempID As Integer
                TempID = LBL_ConnectedPipe_Downstream.Text
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Upstream counterpart of the handler above.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim TempID As Integer
                TempID = LBL_ConnectedPipe_Upstream.Text
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Choosing user derating disables and clears the derating data options, disables the
    ''' efficiency frame and enables only the user derating factor inputs.
    ''' </summary>
    Private Sub OPT_DeratingMethod_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DeratingMethod_User.CheckedChanged
        EnableControlsInContainer(Me, FRM_DeratingData, False, False, True)
        ClearOptions(FRM_DeratingData)
        EnableControlsInContainer(Me, FRM_EffDerating, False, False, True)
        EnableControlsInContainer(Me, FRM_UserDeratingFactors, True, True, False)
        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' A right mouse press opens the mEditGrid menu at the cursor. Setting Cancel stops the grid
    ''' from also running its own mouse-down handling.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Attaching the same menu to the cell editor makes right-click inside an active edit show the
    ''' grid menu too.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

#End Region

#Region "Controls Validation"

    ''' <summary>
    ''' Keeps TAB_TransientData in step with the event tab: first to first and second to second. For
    ''' inertial data it picks whichever transient tab is captioned "Four Quadrant Data", checking
    ''' the first tab first. If neither has that caption, the selection is left as it was.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event.Click

        If TAB_Event_FirstEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        ElseIf TAB_Event_InertialData.IsSelected Then
            ' Matching is done on caption text, and Option Compare Text makes it case-insensitive.
            ' Renaming these captions breaks the pairing.
            If TAB_TransientData_FirstTransient.Text = "Four Quadrant Data" Then
                TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            ElseIf TAB_TransientData_SecondTransient.Text = "Four Quadrant Data" Then
                TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
            End If
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If
    End Sub

    ''' <summary>
    ''' Reverse sync from the transient tab to the event tab. For example, if the first transient
    ''' tab reads "Start Data" and the first event tab is not captioned "Start Event", the second
    ''' event tab is selected.
    ''' </summary>
    Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click

        If TAB_TransientData_FirstTransient.IsSelected Then
            If TAB_TransientData_FirstTransient.Text = "Four Quadrant Data" Then
                TAB_Event.SelectedTab = TAB_Event_InertialData
            ElseIf TAB_TransientData_FirstTransient.Text = "Start Data" Then
                If TAB_Event_FirstEvent.Text = "Start Event" Then
                    TAB_Event.SelectedTab = TAB_Event_FirstEvent
                Else
                    TAB_Event.SelectedTab = TAB_Event_SecondEvent
                End If
            Else
                TAB_Event.SelectedTab = TAB_Event_FirstEvent
            End If
        ElseIf TAB_TransientData_SecondTransient.IsSelected Then
            If TAB_TransientData_SecondTransient.Text = "Four Quadrant Data" Then
                TAB_Event.SelectedTab = TAB_Event_InertialData
            Else
                TAB_Event.SelectedTab = TAB_Event_SecondEvent
            End If
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If


    End Sub

    ''' <summary>
    ''' Clicking inside the first transient frame applies the same caption rule as selecting that
    ''' tab.
    ''' </summary>
    Private Sub FRM_TransientTab_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_TransientTab_FirstTransient.Click
        If TAB_TransientData_FirstTransient.Text = "Four Quadrant Data" Then
            TAB_Event.SelectedTab = TAB_Event_InertialData
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    Private Sub BTN_EstimateInertia_Click_DEAD(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Opens the compare menu just below the button: x 0 and y equal to the button height place it
    ''' at the button's bottom-left corner. The cast requires the sender to be a Button.
    ''' </summary>
    Private Sub BTN_Compare4Quad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mForQuadCompare.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub
    ''' <summary>
    ''' Same menu placement for the second transient tab's compare button.
    ''' </summary>
    Private Sub BTN_Compare4Quad_SecondTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mForQuadCompare.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub
    Private Sub CompareHeadToFourQuad_DEAD()
    End Sub
    Private Sub CompareEffPowerToFourQuad_DEAD()
    End Sub

    Private Sub CompareUserCurveToFourQuad_DEAD(ByVal CompareType As Integer)
    End Sub
    Private Sub mForQuadCompare_ItemClicked_DEAD(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
    End Sub

#End Region

#Region "Controls Level Changes Event"

    ''' <summary>
    ''' Redraws the pump curve graph only when LoadFlag is False and a configuration is selected
    ''' (CurrentConfig above 0).
    ''' </summary>
    Private Sub PumpModelTabInput_Changed()
        If LoadFlag = False And FormJctObj.JPump.CurrentConfig > 0 Then
            UpdatePumpCurveGraph(0)
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the list's checked state changes, so the new state is read from
    ''' e.NewValue. CBool maps Unchecked (0) to False and Checked (1) or Indeterminate (2) to True.
    ''' The item's Value is a set ID, and only a mapped index above 0 updates the junction.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        If e.Index < 0 Then Exit Sub
        Dim setID As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        Dim NewState = CBool(e.NewValue)
        Dim modnum As Integer = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(setID)
        If modnum > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(modnum, NewState)
        End If

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Select-all, none and invert each pass a mode to ListSelect and then recheck the alerts on
    ''' the tab.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' The manager dialog is modal and is disposed by Using. The list is then refilled and each
    ''' alert stored on the junction (indexed from 1) is re-checked; IDs not found in the list (-1)
    ''' are skipped. SetItemChecked raises ItemCheck, so each restored item passes through
    ''' LST_DesignAlerts_ItemCheck again.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim index As Integer
        Dim selectedidx As Integer
        Using alertsetIDS As New DesignAlertMgrFrm
            alertsetIDS.HideObjectList = True
            alertsetIDS.ShowDialog(Me)
        End Using
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 21, True)
        If CurrentJctIndex > 0 Then
            For index = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                selectedidx = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex)(index))
                If selectedidx >= 0 Then
                    LST_DesignAlerts.SetItemChecked(selectedidx, True)
                End If
            Next
        End If
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' For a fixed compression ratio, the assigned value is relabelled and the flow/pressure units
    ''' combo goes through BindStart and BindEnd with nothing bound between them before being
    ''' hidden. Stagnation is forced to static, with the stagnation option disabled. ChkCustomVal
    ''' runs only when LoadFlag is False.
    ''' </summary>
    Private Sub OPT_Type_FixedCompressionRatio_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles OPT_Type_FixedCompressionRatio.CheckedChanged
        If OPT_Type_FixedCompressionRatio.Checked = False Then Exit Sub
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        LBL_AssignedFlowPressure.Text = "&Compression Ratio:"
        CMB_FlowPressureUnits.BindStart()
        CMB_FlowPressureUnits.BindEnd()
        CMB_FlowPressureUnits.Visible = False
        Load_Percent_Units(CMB_NominalEfficiencyUnits, False)
        EnableControlsInContainer(Me, FRM_Stagnation, True, True, True)
        OPT_Stagnation_Stagnation.Enabled = False
        OPT_Stagnation_Static.Checked = True
    End Sub

    ''' <summary>
    ''' Sizing mode rearranges the model tab, forces volumetric flow and a fixed speed of 100,
    ''' clears the control setpoint and hides the piping group. When SSLEnabled is set and GetOption
    ''' reports at least 1 for FRM_DeratingMethod, the impeller link is forced to Specify.
    ''' </summary>
    Private Sub OPT_Type_Sizing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Sizing.CheckedChanged
        If OPT_Type_Sizing.Checked = False Then Exit Sub
        ArrangePumpModelTab(True)
        OPT_Type_VolumetricFlowFixed.Checked = True
        FRM_CloseVelocity.RENVEVIACheckBox.Checked = False
        Load_Percent_Units(CMB_NominalEfficiencyUnits, False)
        CMB_FlowTypeSlurry.Visible = False
        OPT_Type_FixedCompressionRatio.Visible = True
        EnableControlsInContainer(Me, FRM_Speed, False, False, True)
        LBL_Speed.Enabled = False
        OPT_Speed_Fixed.Checked = True
        TXT_Speed.Text = ToSTR(100)
        TXT_ControlSetpoint.Text = ""
        If SSLEnabled = True And GetOption(FRM_DeratingMethod, -1) >= 1 Then
            OPT_DeratingImpellerLink_LinkToPumpCurve.Enabled = False
            OPT_DeratingImpellerLink_Specify.Checked = True
        End If
        With TXT_AssignedFlowPressure
            If .Enabled And .Visible Then .Focus()
        End With
        FRM_PipingGroup.Visible = False
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Unchecking only restores the default back colour. Checking highlights the option, selects
    ''' stagnation and aligns the thermodynamics frame with FRM_Type, 7 pixels below FRM_Stagnation.
    ''' When LoadFlag is False it also focuses and flashes the config button and defaults the type
    ''' to pump curve.
    ''' </summary>
    Private Sub OPT_Category_Centrifugal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Category_Centrifugal.CheckedChanged
        If OPT_Category_Centrifugal.Checked = False Then
            OPT_Category_Centrifugal.BackColor = System.Drawing.SystemColors.Control
        Else
            OPT_Category_Centrifugal.BackColor = System.Drawing.Color.LightYellow
            OPT_Stagnation_Stagnation.Checked = True

            Call UpdateLabelText()
            FRM_CompressionThermodynamics.Visible = True
            FRM_CompressionThermodynamics.Left = FRM_Type.Left
            FRM_CompressionThermodynamics.Top = FRM_Stagnation.Top + FRM_Stagnation.Height + 7
            OPT_Type_FixedCompressionRatio.Enabled = True
            FRM_CloseVelocity.Visible = True
            ArrangePumpModelTab(True)
            FRM_PumpSizing.Text = "Compressor Sizing"
            FRM_NumParallelPumps.Visible = True
            With BTN_PumpConfig
                If .Visible = True And .Enabled = True And LoadFlag = False Then
                    .Focus()
                    ButtonFlash(True)
                End If
            End With
            OPT_UpstreamJct.Checked = False
            OPT_DownstreamJct.Checked = False
            PNL_PumpDiagram.Visible = True
            If LoadFlag = False Then OPT_Type_PumpCurve.Checked = True
            If HighlightOn = -1 Then ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Checking Fan highlights it, selects static stagnation, hides the close-velocity and
    ''' thermodynamics frames and disables the fixed compression ratio type. Focus and flashing
    ''' again happen only when LoadFlag is False.
    ''' </summary>
    Private Sub OPT_Category_Fan_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Category_Fan.CheckedChanged
        If OPT_Category_Fan.Checked = False Then
            OPT_Category_Fan.BackColor = System.Drawing.SystemColors.Control
        Else
            OPT_Category_Fan.BackColor = System.Drawing.Color.LightYellow

            OPT_Stagnation_Static.Checked = True
            Call UpdateLabelText()
            ArrangePumpModelTab(True)
            FRM_CompressionThermodynamics.Visible = True
            FRM_CompressionThermodynamics.Left = FRM_Type.Left
            FRM_CompressionThermodynamics.Top = FRM_Type.Top + FRM_Type.Height + 7
            FRM_CloseVelocity.Visible = False
            FRM_CompressionThermodynamics.Visible = False

            With BTN_PumpConfig
                If .Visible = True And .Enabled = True And LoadFlag = False Then
                    .Focus()
                    ButtonFlash(True)
                End If
            End With
            OPT_Type_FixedCompressionRatio.Enabled = False
        End If
    End Sub

#End Region

End Class
