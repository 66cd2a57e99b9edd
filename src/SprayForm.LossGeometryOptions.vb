' Event handlers for a spray or sprinkler junction form. The loss-model options (Cd, K fire
' sprinkler, resistance curve) set the curve fit type on the shared junction object and rearrange
' labels, visibility and positions. The geometry, pressure and cost options relabel fields, reload
' units or update the sizing tab, and the design alert list is kept in step with the current
' junction. LoadFlag gates every write to junction data and every highlight refresh, so filling
' the controls during load keeps the stored settings.
Option Strict Off
Option Explicit On
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class SprayForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iCommonJunctionTransientform
	
	Private Sub OPT_Loss_CdSpray_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_Loss_CdSpray.CheckedChanged
		' When EXE_Mode is set, errors in the rest of this handler are skipped line by line
		' instead of being raised.
		If EXE_Mode Then On Error Resume Next

		' Skipped while LoadFlag is set, so options checked by code during load do not trigger the
		' custom-list check.
		If LoadFlag = False Then Call JUNCTION.ChkCustomVal(Me.CMB_CustomList)
		
		' Clears any value typed under the previous loss model so it is not read as a discharge
		' coefficient.
		TXT_Loss.Text = ""
		' The fit type is written only outside of load, so a stored fit type survives when the
		' form checks this option on entry.
		If LoadFlag = False Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		' The labels and visibility set below run after the arrangement routine, so on any
		' property both touch, these assignments win.
		Call ConstantLossControlArrangement
		LBL_Loss.Text = "Cd (Discharge Coe&fficient):"
		LBL_Sparger.Text = "Number of Sparger Ho&les:"
		'show the sparger holes option if value is sparger hole, else hide
		If OPT_Geometry_SprayNozzle.Checked Then
			LBL_Sparger.Visible = False
			TXT_SpargerHoles.Visible = False
		Else
			LBL_Sparger.Visible = True
			TXT_SpargerHoles.Visible = True
		End If
		' Restores the flow-area controls and geometry frame that the K sprinkler handler hides.
		LBL_FlowArea.Visible = True
		TXT_FlowArea.Visible = True
		CMB_FlowAreaUnits.Visible = True
		FRM_Geometry.Visible =True
		With TXT_Loss
			' Focus is moved only when the box can take input.
			If .Visible = True And .Enabled = True Then .Focus()
		End With

		' Redraws the required-field highlight after the layout change, outside of load only.
		If HighlightOn Then ToggleHighlightTwice()
	End Sub
	
	Private Sub OPT_Loss_KFireSprinkler_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_Loss_KFireSprinkler.CheckedChanged
		If EXE_Mode Then On Error Resume Next

		If LoadFlag = False Then Call JUNCTION.ChkCustomVal(Me.CMB_CustomList)
		
		TXT_Loss.Text = ""
		' The fire sprinkler model always uses the variable-K fit, again only when not loading.
		If LoadFlag = False Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK
		Call ConstantLossControlArrangement
		LBL_Loss.Text = "K (Fire Sprinkler):"
		FRM_Geometry.Visible =False
		'just set the default to sparger if its not on sprayer
		OPT_Geometry_Sparger.Checked = True
		LBL_FlowArea.Visible = False
		TXT_FlowArea.Visible = False
		CMB_FlowAreaUnits.Visible = False
		' Guarantees at least one sprinkler. For example, a count of 0 becomes "1", while a count
		' of 4 is left alone.
		If CInteger(Me.TXT_SpargerHoles.Text, False) <= 0 Then TXT_SpargerHoles.Text = "1"
		LBL_Sparger.Visible = True
		LBL_Sparger.Text = "Number of Sprink&lers:"
		TXT_SpargerHoles.Visible = True
		' CheckedChanged fires both when this option gains its check and when it loses it. A check
		' moves the five controls 75 units left, and the later uncheck moves them 75 back, so each
		' switch pair leaves their positions unchanged.
		If OPT_Loss_KFireSprinkler.Checked = True Then
			TXT_Loss.Left = TXT_Loss.Left - 75
			TXT_SpargerHoles.Left = TXT_SpargerHoles.Left - 75
			CMB_SprinklerFlowUnits.Left = CMB_SprinklerFlowUnits.Left - 75
			CMB_SprinklerPressureUnits.Left = CMB_SprinklerPressureUnits.Left - 75
			LBL_SprinklerPer.Left = LBL_SprinklerPer.Left - 75
		Else
			TXT_Loss.Left += 75
			TXT_SpargerHoles.Left += 75
			CMB_SprinklerFlowUnits.Left += 75
			CMB_SprinklerPressureUnits.Left += 75
			LBL_SprinklerPer.Left += 75
		End If

		With TXT_Loss
			If .Visible = True And .Enabled = True Then .Focus()
		End With
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)

        ' Brings the parameters and constants tab forward so the sprinkler constants are in view.
        TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants

		If HighlightOn Then ToggleHighlightTwice()
	End Sub
	
	Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
		If EXE_Mode Then On Error Resume Next

		If LoadFlag = False Then Call JUNCTION.ChkCustomVal(Me.CMB_CustomList)
		
		TXT_Loss.Text = ""
		'insure that the initial curve method is polynomial or intropolation
		If LoadFlag = False Then
			' A fit type already in the range from polynomial to XY interpolation is kept, so a
			' curve method chosen earlier survives. Any value outside that range is reset to
			' polynomial.
			If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then _
			    FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		End If
		'always show the parameters first tab when clicking this option
		Me.TAB_Curve.SelectedIndex = 1
		' Called after the tab index is set and before the focus step, so the button's visibility
		' and enabled state are those of the variable-loss layout.
		Call VariableLossControlArrangement
		'to make it show up in the correct place after a change
		TXT_Loss.Text = ""
		With BTN_Constants
			' Focus and the button flash are skipped during load, so opening the form does not
			' steal focus or animate the button.
			If .Visible = True And .Enabled = True And LoadFlag = False Then
				.Focus()
				ButtonFlash(True)
			End If
		End With
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        ' Selects the same parameters tab again by reference after the grid has been sized.
        TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
		If HighlightOn Then ToggleHighlightTwice()
	End Sub

	Private Sub OPT_Geometry_Sparger_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_Geometry_Sparger.CheckedChanged
		' Runs on both check and uncheck, like the other option handlers, and is gated by LoadFlag
		' the same way.
		If LoadFlag = False Then Call JUNCTION.ChkCustomVal(Me.CMB_CustomList)

		' With sparger geometry, the area entered is for one hole, and the hole count box is shown
		' next to it.
		LBL_FlowArea.Text = "Single Hole Discharge &Flow Area:"
		LBL_Sparger.Visible = True
		TXT_SpargerHoles.Visible = True
		With TXT_SpargerHoles
			If .Visible = True And .Enabled = True Then .Focus()
		End With
		If HighlightOn Then ToggleHighlightTwice()
	End Sub

	Private Sub OPT_Geometry_SprayNozzle_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_Geometry_SprayNozzle.CheckedChanged
		If LoadFlag = False Then Call JUNCTION.ChkCustomVal(Me.CMB_CustomList)
        LBL_FlowArea.Text = "Discharge &Flow Area:"
        LBL_Sparger.Visible = False
        ' The hole count is cleared for nozzles. The K sprinkler handler later puts back "1" if
        ' the text reads as zero or less.
        TXT_SpargerHoles.Text = ""
		TXT_SpargerHoles.Visible = False
		If HighlightOn Then ToggleHighlightTwice()
	End Sub

	Private Sub OPT_BackPressureType_Head_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_BackPressureType_Head.CheckedChanged
		' The first argument selects the unit list: 0 is paired with the head option and 1 with
		' the pressure option, here for the back pressure combo.
		Call LoadInitialPressureUnits(0, CMB_BackPressureUnits, False)
		LBL_BackPressure.Text = "Ex&it Head (HGL):"
	End Sub

	Private Sub OPT_BackPressureType_Pressure_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_BackPressureType_Pressure.CheckedChanged
		Call LoadInitialPressureUnits(1, CMB_BackPressureUnits, False)
		LBL_BackPressure.Text = "Exit Press&ure:"
	End Sub
	
	''' <summary>
	''' The three cost handlers share the same branching and read the current checked state, not
	''' which option raised the event. The result is the same whichever one fires.
	''' </summary>
	Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
		'enable or disable everything on the costs tab
		If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
		'Sizing tab for constraints (2=all)
		If OPT_IncludeCost_DoNotInclude.Checked Then
			' Each option passes its own pair of codes along with the number of selected
			' constraints: -1 and 0 for not included, 0 and 1 for report only, and 1 and 2 for
			' all.
			CheckOptimizationOnTab(TAB_Sizing, -1, 0, (LST_Constraints.SelectedItems.Count))
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then 
			CheckOptimizationOnTab(TAB_Sizing, 0, 1, (LST_Constraints.SelectedItems.Count))
		ElseIf OPT_IncludeCost_All.Checked Then 
			CheckOptimizationOnTab(TAB_Sizing, 1, 2, (LST_Constraints.SelectedItems.Count))
		End If
	End Sub
	
	''' <summary>
	''' Same logic as the all-costs handler: the cost database controls are enabled only when the
	''' cost data type is monetary.
	''' </summary>
	Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
		'enable or disable everything on the costs tab
		If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
		'Sizing tab for constraints (1=costs)
		If OPT_IncludeCost_DoNotInclude.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, -1, 0, (LST_Constraints.SelectedItems.Count))
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then 
			CheckOptimizationOnTab(TAB_Sizing, 0, 1, (LST_Constraints.SelectedItems.Count))
		ElseIf OPT_IncludeCost_All.Checked Then 
			CheckOptimizationOnTab(TAB_Sizing, 1, 2, (LST_Constraints.SelectedItems.Count))
		End If
	End Sub
	
	Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
		'disable everything on the costs tab
		LBL_CostDBDesc.Enabled = False
		LST_CostsInfo.Enabled = False
		BTN_SetJctCost.Enabled = False
		'do not include, remove constraints and sizing tab (0=no)
		If OPT_IncludeCost_DoNotInclude.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, -1, 0, (LST_Constraints.SelectedItems.Count))
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then 
			CheckOptimizationOnTab(TAB_Sizing, 0, 1, (LST_Constraints.SelectedItems.Count))
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, (LST_Constraints.SelectedItems.Count))
        End If
	End Sub
	
	Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
		' Uses the same 0 for head and 1 for pressure convention as the back pressure options, but
		' fills the initial pressure units combo.
		Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
	End Sub

	Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
		Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
	End Sub

	Private Sub GRA_Curve_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles GRA_Curve.DoubleClick
		' A double-click on the chart takes the same path as clicking Update Graph, but only while
		' that button is enabled.
		If BTN_UpdateGraph.Enabled = True Then Call BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
	End Sub

	Private Sub SprayForm_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		SetFonts(Me)
		' SuppressClearOutput is set before the two build strings are taken.
		SuppressClearOutput = True
		' Both strings are captured on load, before any edit. The second BuildData call differs
		' only in its last argument, True, which gives the output-dependent form.
		FullBuildStringUponFormEntry = CStr(FormJctObj.BuildData(False, False))
		OutputDependentBuildStringUponEntry = CStr(FormJctObj.BuildData(False, True))
	End Sub

	'------------------------------------------------------------------------------------------
	'Transient Data and Events Changes to Sprayer Form------------------------------------
	Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
		' A right-click opens the shared edit menu at the mouse point. Cancel stops the grid from
		' also handling the press as a selection or edit start.
		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
			eventArgs.Cancel = True
		End If
	End Sub

	Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
		' Gives the in-cell editor the same menu, so a right-click while editing a cell shows it
		' too.
		GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
	End Sub

	Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
			eventArgs.Cancel = True
		End If
	End Sub

	Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
		GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
	End Sub

	Private Sub TAB_Event_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TAB_Event.Click
		' Keeps the event tabs and the transient data tabs paired. Any tab other than the second
		' falls back to the first pair.
		If TAB_Event_FirstEvent.IsSelected Then
			TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
		ElseIf TAB_Event_SecondEvent.IsSelected 
			TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
		Else
			TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
		End If
	End Sub

	Private Sub TAB_TransientData_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TAB_TransientData.Click
		If TAB_TransientData_FirstTransient.IsSelected Then
			TAB_Event.SelectedTab = TAB_Event_FirstEvent
		ElseIf TAB_TransientData_SecondTransient.IsSelected
			TAB_Event.SelectedTab = TAB_Event_SecondEvent
		Else
			TAB_Event.SelectedTab = TAB_Event_FirstEvent
		End If
	End Sub
	
	Private Sub LST_DesignAlerts_ItemCheck(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        ' An index below zero names no list item, so nothing is updated.
        If eventArgs.Index < 0 Then Exit Sub
        ' The item's Value holds a design alert set ID, which is mapped to the alert index. Only
        ' an index above zero is written to the current junction.
        Dim idx As Integer = CType(LST_DesignAlerts.Items(eventArgs.Index), AFTListItem).Value
        ' ItemCheck runs before the list applies the change, so the new state comes from NewValue:
        ' Checked gives True and Unchecked gives False.
        Dim NewState As Boolean = CType(eventArgs.NewValue, Boolean)
        Dim DAIndex As Integer = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(idx)
        If DAIndex > 0 Then
            Call JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, NewState)
        End If
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAAll.Click
        ' The first argument picks the action: -1 for all, 0 for none and 1 for invert. The tab
        ' icon is refreshed after each one.
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAManager.Click
        Dim Index As Integer
        Dim DAMgrForm As New DesignAlertMgrFrm
        DAMgrForm.HideObjectList = True
        ' The dialog is modal and is disposed as soon as it closes; the list is rebuilt
        ' afterwards, since alerts may have changed inside it.
        DAMgrForm.ShowDialog(Me)
        DAMgrForm.Dispose()
        'refresh alerts after the design alert manager
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        'add in the alerts for this junction
        If CurrentJctIndex > 0 Then
            For idx As Integer = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                ' Finds the list row whose item data matches the junction's idx-th alert (counting
                ' from 1). A negative result means that alert is not listed, and it is skipped.
                Index = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex)(idx))
                ' SetItemChecked raises ItemCheck, so each re-check also passes through the
                ' ItemCheck handler above with a new state of True.
                If Index >= 0 Then LST_DesignAlerts.SetItemChecked(Index, True)
            Next idx
        End If
        CheckDesignAlertsOnTab()
    End Sub

	Private Sub GRD_TransientData_FirstTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_FirstTransient.KeyDownEdit
		If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
			Me.BTN_EditTransGrid_FirstTransient.Focus()
			SpecWindowPasteMultipliers(GRD_TransientData_FirstTransient)
		End If
	End Sub

	Private Sub GRD_TransientData_SecondTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_SecondTransient.KeyDownEdit
		If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
			Me.BTN_EditTransGrid_SecondTransient.Focus()
			SpecWindowPasteMultipliers(GRD_TransientData_SecondTransient)
		End If
	End Sub

	'This function allows you to scroll with the mouse wheel in a grid control
	Private Sub GRD_Constants_MouseWheel(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_Constants.MouseWheel
		With GRD_Constants
			' Each wheel notch moves a fixed five rows in either direction, regardless of the
			' delta size. Scrolling down stops once the bottom row reaches the last row.
			If eventArgs.Delta > 0 And .TopRow >= 1 Then 'scroll up
				.TopRow = .TopRow - 5
			ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then 
				.TopRow = .TopRow + 5
			End If
		End With
	End Sub

	Private Sub GRD_PipeData_MouseWheel(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseWheel
		With GRD_PipeData
			' The pipe grid moves three rows per wheel notch, while the other grids move five. The
			' same bounds apply: up only from row 1 or below it, and down only until the bottom
			' row reaches the last row.
			If eventArgs.Delta > 0 And .TopRow >= 1 Then 'scroll up
				.TopRow = .TopRow - 3
			ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then 
				.TopRow = .TopRow + 3
			End If
		End With
	End Sub

	Private Sub GRD_TransientData_FirstTransient_MouseWheel(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_FirstTransient.MouseWheel
		With GRD_TransientData_FirstTransient
			' Same five-row wheel scrolling as the constants grid.
			If eventArgs.Delta > 0 And .TopRow >= 1 Then 'scroll up
				.TopRow = .TopRow - 5
			ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then 
				.TopRow = .TopRow + 5
			End If
		End With
	End Sub

    Private Sub GRD_TransientData_SecondTransient_MouseWheel(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_SecondTransient.MouseWheel
        With GRD_TransientData_SecondTransient
            ' Same five-row wheel scrolling as the first transient grid.
            If eventArgs.Delta > 0 And .TopRow >= 1 Then 'scroll up
                .TopRow = .TopRow - 5
            ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub
    'F2 toggles the highlight of the required fields; twice redraws it in the state it had.
    Private Sub ToggleHighlightTwice()
        ' Skipped during load. The two F2 presses go straight to the form's key handler, not
        ' through the keyboard.
        If Not LoadFlag Then
            OnKeyDown(New KeyEventArgs(Keys.F2))
            OnKeyDown(New KeyEventArgs(Keys.F2))
        End If
    End Sub
    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim
            ' Image 3 marks the tab while at least one alert is checked, and -1 removes the image
            ' when none are.
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
End Class
