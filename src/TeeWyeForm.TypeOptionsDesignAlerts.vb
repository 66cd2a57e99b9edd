' Handles the tee/wye junction dialog's option buttons, labels, lists and buttons, keeping the
' geometry diagram, the highlights and the junction's design-alert usage in step with what is
' selected. The four geometry-type handlers each move PNL_Chevron to their own fixed Top and
' re-show FLY_Chevron, and the two loss-model handlers show or hide the type and arrangement
' flyouts and rerun the type handlers to place the chevron. The cost-inclusion handlers enable the
' cost controls and pass a three-number code to JUNCTION.CheckOptimizationOnTab, while the
' design-alert handlers write check states into JctObj(CurrentJctIndex) and then call
' CheckDesignAlertsOnTab. The shared LoadFlag field keeps ChkCustomVal and
' DetermineAutoArrangement from running while the form is being filled, and Flip and AutoArranging
' govern arrangement changes.
Partial Friend Class TeeWyeForm
	Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm

#Region "Wye Properties"

    ''' <summary>
    ''' The four type handlers differ only in the chevron offset: Sharp 101, Rounded 173, AreaChange
    ''' 246, Wye 314. The popup is hidden before the panel moves and shown again after it, so the
    ''' move happens while the popup is down.
    ''' </summary>
    Private Sub OPT_Type_AreaChange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_AreaChange.CheckedChanged
        ' CheckedChanged fires for the button losing the check as well as the one gaining it, so
        ' only the newly checked button gets past here. In the simple loss model the chevron is
        ' kept hidden because this exit skips ShowPopup.
        If OPT_Type_AreaChange.Checked = False Or OPT_LossType_Simple.Checked = True Then Exit Sub
        FLY_Chevron.HidePopup(True)
        PNL_Chevron.Top = 246
        FLY_Chevron.ShowPopup()

		ChangeGraphics(False)

		'HANDLE CASE OF CUSTOM VALUE - ONLY CALLED UPON USER CLICK
		If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
	End Sub

    ''' <summary>
    ''' Same steps as the area-change handler, with the chevron panel placed at Top 173.
    ''' </summary>
    Private Sub OPT_Type_Rounded_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Rounded.CheckedChanged
        If OPT_Type_Rounded.Checked = False Or OPT_LossType_Simple.Checked = True Then Exit Sub
        FLY_Chevron.HidePopup(True)
        PNL_Chevron.Top = 173
        FLY_Chevron.ShowPopup()

		ChangeGraphics(False)

		'HANDLE CASE OF CUSTOM VALUE - ONLY CALLED UPON USER CLICK
		If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
	End Sub

    ''' <summary>
    ''' Same steps as the area-change handler, with the chevron panel placed at Top 101.
    ''' </summary>
    Private Sub OPT_Type_Sharp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Sharp.CheckedChanged
        If OPT_Type_Sharp.Checked = False Or OPT_LossType_Simple.Checked = True Then Exit Sub
        FLY_Chevron.HidePopup(True)
        PNL_Chevron.Top = 101
        FLY_Chevron.ShowPopup()

		ChangeGraphics(False)

		'HANDLE CASE OF CUSTOM VALUE - ONLY CALLED UPON USER CLICK
		If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
	End Sub

    ''' <summary>
    ''' Same steps as the area-change handler, with the chevron panel placed at Top 314.
    ''' </summary>
    Private Sub OPT_Type_Wye_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Type_Wye.CheckedChanged
        If OPT_Type_Wye.Checked = False Or OPT_LossType_Simple.Checked = True Then Exit Sub
        FLY_Chevron.HidePopup(True)
        PNL_Chevron.Top = 314
        FLY_Chevron.ShowPopup()

		ChangeGraphics(False)

		'HANDLE CASE OF CUSTOM VALUE - ONLY CALLED UPON USER CLICK
		If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
	End Sub

    ''' <summary>
    ''' The three cost-inclusion handlers share this logic. The cost database label, list and button
    ''' are enabled only when CostSettings.CostDataType is monetary.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        ' The branch is picked from which button is checked now, not from which one fired, so the
        ' handler gives the same result whether it runs for the button gaining the check or the
        ' one losing it. The codes sent are (-1,0,0) for do-not-include, (0,1,0) for report-only
        ' and (1,2,0) for all.
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    ''' <summary>
    ''' Identical to the include-all handler; either one may run when the selection moves between
    ''' these options.
    ''' </summary>
    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    ''' <summary>
    ''' Disables the cost controls whether this button is gaining or losing the check. Only the
    ''' other two handlers re-enable them, and only for monetary cost data.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    ''' <summary>
    ''' Runs on uncheck too, so switching between head and pressure calls LoadInitialPressureUnits
    ''' twice, once with mode 0 and once with mode 1, both filling CMB_InitialPressureUnits.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' ChkCustomVal sits before the Checked test, so it also runs when this button loses its check.
    ''' </summary>
    Private Sub OPT_LossType_Detailed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_LossType_Detailed.CheckedChanged
        'HANDLE CASE OF CUSTOM VALUE - ONLY CALLED UPON USER CLICK
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        If OPT_LossType_Detailed.Checked = True Then
            FLY_Type.ShowPopup()
            FLY_Arrangement.ShowPopup()
            PNL_AngleFlyoutSpace.Visible = True
            LBL_SimpleModel.Visible = False
            ' Each type handler exits unless its own button is checked and the simple model is
            ' off. Calling all four therefore repositions and re-shows the chevron only for the
            ' selected type, and that handler also calls ChkCustomVal again outside loading. The
            ' handlers never read sender or e, so Nothing is passed.
            OPT_Type_Rounded_CheckedChanged(Nothing, Nothing)
            OPT_Type_Sharp_CheckedChanged(Nothing, Nothing)
            OPT_Type_AreaChange_CheckedChanged(Nothing, Nothing)
            OPT_Type_Wye_CheckedChanged(Nothing, Nothing)

            OPT_AutoArrange.Enabled = True
            ' With user arrangement, the diagram is left as it is and a warning is shown instead.
            ' In Global Edit, the warning text says the arrangement cannot be set there.
            If OPT_UserArrange.Checked = True Then
                LBL_ArrangeWarning.Visible = True
                If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                    LBL_ArrangeWarning.Text = "Arrangement cannot be specified in Global Edit. Please revisit junctions individually to configure the diagram."
                Else
                    LBL_ArrangeWarning.Text = "User arrangement is selected. Please ensure that the diagram below matches the system design. Click 'Auto' to have " & GlobalMod.AFTAppName & " find the best arrangement (this may change the current layout)."
                End If
            Else
                ' With auto arrangement, the arrangement is recomputed only outside loading, so a
                ' freshly loaded junction keeps its stored layout. The diagram is redrawn either
                ' way.
                If LoadFlag = False Then DetermineAutoArrangement()
                ChangeGraphics(False)
            End If


            SetLossModelHighlight()
        End If
    End Sub

    ''' <summary>
    ''' Reverses the detailed handler: it hides the type, arrangement and chevron flyouts and the
    ''' arrangement warning, and shows the simple-model label. It does nothing further when this
    ''' button is losing the check.
    ''' </summary>
    Private Sub OPT_LossType_Simple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_LossType_Simple.CheckedChanged
        'HANDLE CASE OF CUSTOM VALUE - ONLY CALLED UPON USER CLICK
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        If OPT_LossType_Simple.Checked = True Then
            FLY_Type.HidePopup()
            FLY_Arrangement.HidePopup()
            PNL_AngleFlyoutSpace.Visible = False
            LBL_SimpleModel.Visible = True
            FLY_Chevron.HidePopup()

            SetLossModelHighlight()
            LBL_ArrangeWarning.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A right-button press shows the pipe tooltip for the ID typed in CMB_Pipes_a. The
    ''' Text-to-Integer conversion throws for empty or non-numeric text, and the empty Catch then
    ''' skips the tooltip without any message.
    ''' </summary>
    Private Sub LBL_Pipes_a_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_a.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim PipeID As Integer = CMB_Pipes_a.Text
                globalToolTipShow(objtypesEnum.objtypePipe, PipeID, LBL_Pipes_a, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hiding on release means the tooltip stays up only while the right button is held.
    ''' </summary>
    Private Sub LBL_Pipes_a_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_a.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Same as the pipe-a label, reading the ID from CMB_Pipes_b.
    ''' </summary>
    Private Sub LBL_Pipes_b_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_b.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim PipeID As Integer = CMB_Pipes_b.Text
                globalToolTipShow(objtypesEnum.objtypePipe, PipeID, LBL_Pipes_b, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_Pipes_b_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_b.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Same as the pipe-a label, reading the ID from CMB_Pipes_c.
    ''' </summary>
    Private Sub LBL_Pipes_c_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_c.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim PipeID As Integer = CMB_Pipes_c.Text
                globalToolTipShow(objtypesEnum.objtypePipe, PipeID, LBL_Pipes_c, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_Pipes_c_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_c.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Fonts are applied first. The two BuildData snapshots are then taken before any edit and kept
    ''' in the UponEntry fields; the calls differ only in their second argument.
    ''' </summary>
    Private Sub TeeWyeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'SET ALL LABELS TO USER DEFINED FONTS
        CommonControls.SetFonts(Me)

        SuppressClearOutput = True
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)
    End Sub

    ''' <summary>
    ''' Only list value 5 enables the maximum K entry. Any other value disables it and clears its
    ''' text, so an old entry is not kept.
    ''' </summary>
    Private Sub CMB_TansKCalc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_TansKCalc.SelectedIndexChanged
        If CMB_TansKCalc.AFTListSelectedValue() = 5 Then
            Me.LBL_MaxKValue.Enabled = True
            Me.TXT_MaxKValue.Enabled = True
        Else
            Me.LBL_MaxKValue.Enabled = False
            Me.TXT_MaxKValue.Enabled = False
            Me.TXT_MaxKValue.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the list's check state changes, so the new state comes from
    ''' e.NewValue rather than from the list.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        'HANDLE NO ITEM CASE - CAN ALWAYS SELECT ALL
        If e.Index < 0 Then Exit Sub
        'VALUE WILL BE SET ID, NOT ARRAY INDEX
        Dim DesignAlertSetID As Integer = CType(LST_DesignAlerts.Items.Item(e.Index), AFTListItem).Value
        Dim DesignAlertIndex As Integer
        Dim CheckStatus As Boolean = CBool(e.NewValue)
        'SET NEW VALUE IN OBJECT
        DesignAlertIndex = DesignAlertMgr.GetDAIndexFromSetID(DesignAlertSetID)
        ' An index of zero or below is taken as a set ID with no design alert, and the junction is
        ' left unchanged. CheckDesignAlertsOnTab still runs afterwards.
        If DesignAlertIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DesignAlertIndex, CheckStatus)
        End If
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' ListSelect is called with -1 by the All button, 0 by None and 1 by Invert. The tab check is
    ''' redone after each call.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        Call ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        Call ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        Call ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' The manager dialog is modal and disposed right after it closes. The list is then refilled,
    ''' so earlier check marks are rebuilt from the junction's own stored alerts.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim I As Integer
        Dim J As Integer
        Dim DAMgrForm As New DesignAlertMgrFrm

        DAMgrForm.HideObjectList = True
        DAMgrForm.ShowDialog(Me)
        DAMgrForm.Dispose()
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        ' The junction's alerts are read through its default indexer from 1 to NumDesignAlerts. A
        ' J below zero means that alert is no longer in the refilled list, and it is skipped.
        If CurrentJctIndex > 0 Then
            For I = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                J = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex)(I))
                If J >= 0 Then
                    LST_DesignAlerts.SetItemChecked(J, True)
                End If
            Next
        End If
        Call CheckDesignAlertsOnTab()
    End Sub

	''' <summary>
	''' The selected model's label gets the Info colour and a single border, and its option button
	''' gets a twice-lightened Info tint. The other model's label and button go back to Control with
	''' no border.
	''' </summary>
	Private Sub SetLossModelHighlight()
		If OPT_LossType_Detailed.Checked = True Then
            LBL_Simple.BackColor = System.Drawing.SystemColors.Control
			LBL_Simple.BorderStyle = System.Windows.Forms.BorderStyle.None
            LBL_Detailed.BackColor = System.Drawing.SystemColors.Info
			LBL_Detailed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            OPT_LossType_Detailed.BackColor = ControlPaint.LightLight(ControlPaint.LightLight(System.Drawing.SystemColors.Info))
            OPT_LossType_Simple.BackColor = System.Drawing.SystemColors.Control
		Else
            LBL_Simple.BackColor = System.Drawing.SystemColors.Info
			LBL_Simple.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            LBL_Detailed.BackColor = System.Drawing.SystemColors.Control
			LBL_Detailed.BorderStyle = System.Windows.Forms.BorderStyle.None
            OPT_LossType_Detailed.BackColor = System.Drawing.SystemColors.Control
            OPT_LossType_Simple.BackColor = ControlPaint.LightLight(ControlPaint.LightLight(System.Drawing.SystemColors.Info))
        End If

    End Sub

    ''' <summary>
    ''' The checked type's button gets the Info colour and its label turns bold, while the other
    ''' three revert to Control and regular. If no type is checked, nothing changes. Each label's
    ''' new Font is built from its current one, which keeps family and size.
    ''' </summary>
    Private Sub SetModelTypeHighlight()
        If OPT_Type_Sharp.Checked = True Then
            OPT_Type_Sharp.BackColor = System.Drawing.SystemColors.Info
            OPT_Type_Rounded.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_AreaChange.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_Wye.BackColor = System.Drawing.SystemColors.Control
            LBL_TypeSharp.Font = New System.Drawing.Font(LBL_TypeSharp.Font, FontStyle.Bold)
            LBL_TypeRound.Font = New System.Drawing.Font(LBL_TypeRound.Font, FontStyle.Regular)
            LBL_TypeAreaChange.Font = New System.Drawing.Font(LBL_TypeAreaChange.Font, FontStyle.Regular)
            LBL_TypeWye.Font = New System.Drawing.Font(LBL_TypeWye.Font, FontStyle.Regular)
        ElseIf OPT_Type_Rounded.Checked = True Then
            OPT_Type_Sharp.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_Rounded.BackColor = System.Drawing.SystemColors.Info
            OPT_Type_AreaChange.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_Wye.BackColor = System.Drawing.SystemColors.Control
            LBL_TypeSharp.Font = New System.Drawing.Font(LBL_TypeSharp.Font, FontStyle.Regular)
            LBL_TypeRound.Font = New System.Drawing.Font(LBL_TypeRound.Font, FontStyle.Bold)
            LBL_TypeAreaChange.Font = New System.Drawing.Font(LBL_TypeAreaChange.Font, FontStyle.Regular)
            LBL_TypeWye.Font = New System.Drawing.Font(LBL_TypeWye.Font, FontStyle.Regular)
        ElseIf OPT_Type_AreaChange.Checked = True Then
            OPT_Type_Sharp.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_Rounded.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_AreaChange.BackColor = System.Drawing.SystemColors.Info
            OPT_Type_Wye.BackColor = System.Drawing.SystemColors.Control
            LBL_TypeSharp.Font = New System.Drawing.Font(LBL_TypeSharp.Font, FontStyle.Regular)
            LBL_TypeRound.Font = New System.Drawing.Font(LBL_TypeRound.Font, FontStyle.Regular)
            LBL_TypeAreaChange.Font = New System.Drawing.Font(LBL_TypeAreaChange.Font, FontStyle.Bold)
            LBL_TypeWye.Font = New System.Drawing.Font(LBL_TypeWye.Font, FontStyle.Regular)
        ElseIf OPT_Type_Wye.Checked = True Then
            OPT_Type_Sharp.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_Rounded.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_AreaChange.BackColor = System.Drawing.SystemColors.Control
            OPT_Type_Wye.BackColor = System.Drawing.SystemColors.Info
            LBL_TypeSharp.Font = New System.Drawing.Font(LBL_TypeSharp.Font, FontStyle.Regular)
            LBL_TypeRound.Font = New System.Drawing.Font(LBL_TypeRound.Font, FontStyle.Regular)
            LBL_TypeAreaChange.Font = New System.Drawing.Font(LBL_TypeAreaChange.Font, FontStyle.Regular)
            LBL_TypeWye.Font = New System.Drawing.Font(LBL_TypeWye.Font, FontStyle.Bold)
        End If
    End Sub

    ''' <summary>
    ''' Setting Checked raises CheckedChanged only when the value actually changes. The direct call
    ''' makes the chevron and diagram update even when Sharp was already checked; when it was not,
    ''' the handler runs twice with the same result.
    ''' </summary>
    Private Sub LBL_TypeSharp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_TypeSharp.Click
        OPT_Type_Sharp.Checked = True
        OPT_Type_Sharp_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same as the sharp label, for the rounded type.
    ''' </summary>
    Private Sub LBL_TypeRound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_TypeRound.Click
        OPT_Type_Rounded.Checked = True
        OPT_Type_Rounded_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same as the sharp label, for the area-change type.
    ''' </summary>
    Private Sub LBL_TypeAreaChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_TypeAreaChange.Click
        OPT_Type_AreaChange.Checked = True
        OPT_Type_AreaChange_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same as the sharp label, for the wye type.
    ''' </summary>
    Private Sub LBL_TypeWye_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_TypeWye.Click
        OPT_Type_Wye.Checked = True
        OPT_Type_Wye_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Flip toggles on every click and the diagram is redrawn. The auto option is replaced by user
    ''' arrangement only while AutoArranging is False, so a flip made during auto arrangement leaves
    ''' the auto option in place.
    ''' </summary>
    Private Sub BTN_Flip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Flip.Click
        Flip = Not Flip
        ChangeGraphics(False)
        'BY WAY OF FLIP WE ARE NOW USER ARRANGING
        If AutoArranging = False AndAlso OPT_AutoArrange.Checked Then OPT_UserArrange.Checked = True
    End Sub
End Class
