' Handles the screen junction's entry form: it checks the flow area and r/d entries, blocks edits
' to the loss box while the standard screen type is chosen, recomputes that loss from Calculate_K,
' and switches the loss model between constant K, resistance curve and variable K. Most handlers
' run ChkCustomVal first and touch FormJctObj only when LoadFlag is False. This lets the form fill
' its controls during loading without re-checking the custom list or overwriting the stored curve
' fit type. After a layout change, the handlers redraw required-field highlighting through
' ToggleHighlightTwice. Option Compare Text makes string tests such as the "None" label checks
' ignore case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports AFT
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports Northwoods.Go
Imports QuickGraphLib
Imports QuickLib86
Imports VB = Microsoft.VisualBasic

Partial Friend Class ScreenForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shows the message first and then repairs the entry. A negative number becomes its magnitude,
	''' so -2.5 becomes 2.5, and anything else is cleared. Selecting all of the text lets the user's
	''' next keystroke replace it, and CloseFormFlag is cleared after the failed entry.
	''' </summary>
	Private Sub TXT_FlowArea_Leave_Error(ByVal msg As String)
		ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
		With TXT_FlowArea
			If (CSingle(.Text) < 0) Then
				.Text = ToSTR(-CSingle(.Text))
			Else	
				.Text = ""
			End If
			If (.Enabled And .Visible) Then .Focus()
			.SelectionStart = 0
			.SelectionLength = .Text.Length
		End With ' TXT_FlowArea
		Me.CloseFormFlag = False
	End Sub

	Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' KeyData keeps modifier flags above bit 16, so dividing by &H10000 gives 1 for Shift, 2
		' for Control and 4 for Alt, added together when keys are combined.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Dim msg As String

        Try


			If Me.LoadFlag = False Then
				With Me
					Call ChkCustomVal(.CMB_CustomList)
				End With
			End If
			
			' Delete and Insert raise no KeyPress, so they must be caught here; typed characters
			' are blocked in TXT_Loss_KeyPress.
			If Me.OPT_ScreenType_Standard.Checked Then
				
				If KeyCode = Keys.Delete Or KeyCode = Keys.Insert Then
					msg = "Standard losses cannot be modified. To enter a custom loss coefficient select the Custom type screen."
					ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					KeyCode = 0
					eventArgs.Handled = True
				End If
				
			End If
            Exit Sub

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
	End Sub

	Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
		Dim KeyAscii As Integer = Convert.ToInt32(eventArgs.KeyChar)
		Dim msg As String

        Try


			' With a standard screen, every character, Backspace included, is replaced by
			' character 0 and marked handled, so the box cannot be changed by typing and the
			' message appears on each keystroke.
			If Me.OPT_ScreenType_Standard.Checked Then
				
				msg = "Standard losses cannot be modified. To enter a custom loss coefficient select the User Specified screen type."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				KeyAscii = 0
				
			End If
			
			eventArgs.KeyChar = Convert.ToChar(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
            Exit Sub

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
	End Sub

	''' <summary>
	''' Refreshes TXT_Loss only for standard screens and leaves user-specified values alone. Kvalue
	''' starts at -1 as a "no result" mark. Screen type index 1 needs r/d, so with an empty r/d box
	''' Kvalue stays -1 and the loss box is cleared. A bad flow area or a negative result also
	''' clears it.
	''' </summary>
	Private Sub UpdateLossValue()
		If (Me.OPT_ScreenType_Standard.Checked) Then
			Dim Kvalue As Single
			If (IsFlowAreaOK()) Then
				Kvalue = -1
				If (Me.CMB_StandardTypeScreens.SelectedIndex <> 1) Then
					Kvalue = Calculate_K
				Else
					If (Not String.IsNullOrEmpty(Me.TXT_R_D.Text)) Then
						Kvalue = Calculate_K()
					End If
				End If
				If (Kvalue >= 0) Then
					Me.TXT_Loss.Text = FormatStandard(Kvalue, True)
				Else
					Me.TXT_Loss.Text = ""
				End If
			Else
				Me.TXT_Loss.Text = ""
			End If
		End If
	End Sub
	
	''' <summary>
	''' Leaving the base area box recomputes the standard loss so it always matches the current
	''' dimensions.
	''' </summary>
	Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
		UpdateLossValue()
	End Sub

	Private Sub BTN_SelectConstraint_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
		' The first argument picks the selection action (-1 for all, 0 for none, 1 for invert).
		' The cost option then picks the pair passed on: -1,0 for do not include, 0,1 for cost
		' report only and 1,2 for all, together with the new count of selected constraints.
		ListSelect(-1, Me.LST_Constraints, True)
		If Me.OPT_IncludeCost_DoNotInclude.Checked Then
			Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_CostReportOnly.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_All.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, Me.LST_Constraints.SelectedItems.Count)
		End If
    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
		ListSelect(1, Me.LST_Constraints, True)
		If Me.OPT_IncludeCost_DoNotInclude.Checked Then
			Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_CostReportOnly.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_All.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, Me.LST_Constraints.SelectedItems.Count)
		End If
    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
		ListSelect(0, Me.LST_Constraints, True)
		If Me.OPT_IncludeCost_DoNotInclude.Checked Then
			Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_CostReportOnly.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_All.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, Me.LST_Constraints.SelectedItems.Count)
		End If
    End Sub

	''' <summary>
	''' A label reading "None" has no connected pipe. Any other text is read as a pipe number,
	''' turned into an index through PipeIndexFromTag, and handed to the jump button's handler,
	''' which is called directly.
	''' </summary>
	Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
		With Me.LBL_ConnectedPipe_Downstream
			If .Text = "None" Then
                'Do nothing
            Else
                Me.JumpToPipeIndex = PipeIndexFromTag(CInteger(.Text))
                Call BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs())
            End If
		End With
	End Sub

	''' <summary>
	''' Same jump path as the downstream label, using the upstream pipe number.
	''' </summary>
	Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
		With Me.LBL_ConnectedPipe_Upstream
			If .Text = "None" Then
				'Do nothing
			Else
                Me.JumpToPipeIndex = PipeIndexFromTag(CInteger(.Text))
                Call BTN_Jump_Click(Me.BTN_Jump, New System.EventArgs())
            End If
        End With
	End Sub

	''' <summary>
	''' CheckedChanged fires both on the button being checked and on the one being unchecked, so
	''' each cost handler decides from whichever option is checked now and not from its own state.
	''' The cost database controls are enabled only when the cost data is monetary.
	''' </summary>
	Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
		If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
		If Me.OPT_IncludeCost_DoNotInclude.Checked Then
			Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_CostReportOnly.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_All.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, Me.LST_Constraints.SelectedItems.Count)
		End If
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
		If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
			LBL_CostDBDesc.Enabled = True
			LST_CostsInfo.Enabled = True
			BTN_SetJctCost.Enabled = True
		Else
			LBL_CostDBDesc.Enabled = False
			LST_CostsInfo.Enabled = False
			BTN_SetJctCost.Enabled = False
		End If
		If Me.OPT_IncludeCost_DoNotInclude.Checked Then
			Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_CostReportOnly.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_All.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, Me.LST_Constraints.SelectedItems.Count)
		End If
    End Sub

    ''' <summary>
    ''' Not including cost always disables the cost database controls, whatever the cost data type.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
		LBL_CostDBDesc.Enabled = False
		LST_CostsInfo.Enabled = False
		BTN_SetJctCost.Enabled = False
		If Me.OPT_IncludeCost_DoNotInclude.Checked Then
			Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_CostReportOnly.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, Me.LST_Constraints.SelectedItems.Count)
		ElseIf Me.OPT_IncludeCost_All.Checked Then 
			Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, Me.LST_Constraints.SelectedItems.Count)
		End If
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
		' Head and pressure load different unit lists into the same combo box, chosen by the first
		' argument (0 here, 1 below).
		Call LoadInitialPressureUnits(0, Me.CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
		Call LoadInitialPressureUnits(1, Me.CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_Loss_ConstantK_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
		' In EXE_Mode, errors inside this handler are skipped. Otherwise they stop the handler.
		If EXE_Mode Then On Error Resume Next
		
		If Me.LoadFlag = False Then
			With Me
				Call ChkCustomVal(.CMB_CustomList)
			End With 'ME
		End If
		
		' The curve fit type is reset to polynomial only after loading, so a model read from the
		' stored junction is not overwritten while the form fills.
		If Me.LoadFlag = False Then
			Me.FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
		End If
		
		Call LossControlArrangement((Me), 0)
		
		' The ampersand makes K the label's Alt mnemonic.
		Me.LBL_Loss.Text = "&K:"
		
		' During automated sizing, the curve tab control stays for its first page (multipliers),
		' with the graph and parameter pages hidden. Without sizing, the whole tab control is
		' hidden because a constant K has no curve.
		If IsAutomatedSizingUsedAny Then
			Me.TAB_Curve.SelectedIndex = 0
			Me.TAB_Curve_Graph.TabVisible = False
			Me.TAB_Curve_ParametersAndConstants.TabVisible = False
		Else
			Me.TAB_Curve.Visible = False
		End If
		
		' Screen dimensions stay editable only for standard screens, where they feed the
		' calculated K.
		If Me.OPT_ScreenType_Standard.Checked = True Then
			Call EnableControlsInContainer(Me, Me.FRM_ScreenDimensions, True, True, True)
		Else
			Call EnableControlsInContainer(Me, Me.FRM_ScreenDimensions, False, False, True)
		End If

        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

        With Me.TXT_Loss
            If (.Enabled And .Visible) Then .Focus()
        End With

        ' HighlightOn of -1 means required-field highlighting is active, so it is redrawn for the
        ' rearranged controls.
        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

    End Sub
	
	Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		
		If Me.LoadFlag = False Then
			With Me
				Call ChkCustomVal(.CMB_CustomList)
			End With 'Me
		End If
		
		If Me.LoadFlag = False Then
			' Any curve fit type from polynomial through XY interpolation is kept. A value outside
			' that range, such as variable K, falls back to polynomial.
			If (Me.FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or Me.FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation) Then
				Me.FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
			End If
		End If
		
		Me.TAB_Curve.Visible = True
		Me.TAB_Curve_Graph.TabVisible = True
		Me.TAB_Curve_ParametersAndConstants.TabVisible = True
		
		' Automated sizing opens the first curve page; otherwise the third page (index 2) is
		' shown.
		If IsAutomatedSizingUsedAny Then
			Me.TAB_Curve.SelectedIndex = 0
		Else
			Me.TAB_Curve.SelectedIndex = 2
		End If
		
		Call EnableControlsInContainer(Me, Me.FRM_ScreenDimensions, False, False, True)
		
		Call LossControlArrangement((Me), 1)
		Call DisplaySpecWinCurveData((Me), Me.FormJctObj, 0)
        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With Me.BTN_Constants
            ' Focus and the button flash happen only after loading, so opening the form does not
            ' move focus or flash the constants button.
            If (.Visible And .Enabled And Not Me.LoadFlag) Then
                .Focus()
                Call ButtonFlash(True)
            End If
        End With

        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If
    End Sub
	
	Private Sub OPT_Loss_VariableK_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		If EXE_Mode Then On Error Resume Next
		
		If Me.LoadFlag = False Then
			With Me
				Call ChkCustomVal(.CMB_CustomList)
			End With 'Me
		End If
		
		' Unlike the resistance curve handler, this one always sets variable K once loading is
		' done, whatever fit type was stored.
		If Me.LoadFlag = False Then
			Me.FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK
		End If
		
		Me.TAB_Curve.Visible = True
		Me.TAB_Curve_Graph.TabVisible = True
		Me.TAB_Curve_ParametersAndConstants.TabVisible = True
		
		If IsAutomatedSizingUsedAny Then
			Me.TAB_Curve.SelectedIndex = 0
		Else
			Me.TAB_Curve.SelectedIndex = 2
		End If
		
		Call EnableControlsInContainer(Me, Me.FRM_ScreenDimensions, False, False, True)
		
		Call LossControlArrangement((Me), 1)
        Call DisplaySpecWinCurveData((Me), Me.FormJctObj, 0)
        Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With Me.BTN_Constants
            If (.Visible And .Enabled And Not Me.LoadFlag) Then
                .Focus()
                Call ButtonFlash(True)
            End If
        End With

        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_ScreenType_Standard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ScreenType_Standard.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		
		If Me.LoadFlag = False Then
			With Me
				Call ChkCustomVal(.CMB_CustomList)
			End With 'Me
		End If
		
		' Standard screens take their loss from dimensions, so the resistance curve option is
		' disabled and the loss box is shown for the calculated K.
		Call EnableControlsInContainer(Me, Me.FRM_ScreenDimensions, True, True, True)
		
		Me.OPT_Loss_ResistanceCurve.Enabled = False
		
		Me.TXT_Loss.Visible = True
		Me.LBL_Loss.Visible = True

        ' Only screen type index 1 uses r/d, matching the test in UpdateLossValue. The box is
        ' enabled for that type and disabled for the others.
        If Me.CMB_StandardTypeScreens.SelectedIndex = 1 Then
            Call EnableTextBox(Me.TXT_R_D, True, True, False)
            Me.LBL_R_D.Enabled = True
        Else
            Call EnableTextBox(Me.TXT_R_D, False, True, True)
            Me.LBL_R_D.Enabled = False
        End If
        ' The old loss is cleared because it may belong to another screen type; it is recalculated
        ' once the dimensions are valid.
        Me.TXT_Loss.Text = ""
        Me.CMB_StandardTypeScreens.Enabled = True

		Call Load_ScreenTypes()

		' A standard screen always uses a constant K. Checking that option runs its CheckedChanged
		' handler only if it was not already checked.
		Me.OPT_Loss_KConstant.Checked = True

        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If
    End Sub
	
	Private Sub OPT_ScreenType_User_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ScreenType_User.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		
		If Me.LoadFlag = False Then
			With Me
				Call ChkCustomVal(.CMB_CustomList)
			End With 'Me
		End If

        ' User-specified screens disable the dimension frame (with different flags from the loss
        ' model handlers) and allow the resistance curve option again.
        Call EnableControlsInContainer(Me, Me.FRM_ScreenDimensions, False, True, True)

        Me.OPT_Loss_ResistanceCurve.Enabled = True
		
		Me.CMB_StandardTypeScreens.Enabled = False
        Me.CMB_StandardTypeScreens.BindStart()
        Me.CMB_StandardTypeScreens.BindEnd()

		If HighlightOn = -1 Then
			Call ToggleHighlightTwice()
		End If
	End Sub

	Private Sub mEditGrid_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
		' The menu acts only while automated sizing is in use. It is hidden before any action so
		' it does not stay on top of dialogs the actions may open.
		If IsAutomatedSizingUsedAny() Then
            Me.Cursor = Windows.Forms.Cursors.WaitCursor
            mEditGrid.Hide()

			Dim itemName As String = e.ClickedItem.Name

			If (itemName = mPaste.Name) Then
				SpecWindowPasteMultipliers(Me.GRD_LossMultiplier)

			ElseIf (itemName = mClear.Name) Then
				' After clearing, the headers are rebuilt to match the loss model option: 0 gives
				' a Cd column, 1 a K column, and any other value no named column. The grid is then
				' resized.
				Me.GRD_LossMultiplier.Clear
				Select Case GetOption(Me.FRM_LossModel, -1)
					Case 0 'Orifice 
						SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)
					Case 1 'Loss Coefficient
						SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
					Case Else
						SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
				End Select
				SizeGridGeneric(Me.GRD_LossMultiplier, 10, 0, False, False)

			ElseIf (itemName = mImport.Name) Then
				SpecWindowImportMultipliers(Me.GRD_LossMultiplier, 0)

			ElseIf (itemName = mCopy.Name) Then
				SpecWindowCopyMultipliers(Me.GRD_LossMultiplier, False, False)

			ElseIf (itemName = mChangeMaxDataPoints.Name) Then
				ChangeMaxAllowedDataPoints(Me.GRD_LossMultiplier, Me)

			End If


			' The cursor is reset here, after whichever action ran.
			Me.Cursor = Windows.Forms.Cursors.Default
		End If

	End Sub
	
	Private Sub TXT_R_D_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_R_D.Leave
		Dim R_D As single
		Dim msg as String
        Try


			' An empty r/d is allowed; with a standard screen it only clears the loss, since
			' UpdateLossValue cannot compute K without it.
			If string.IsNullOrEmpty(TXT_R_D.Text) Then
				If Me.OPT_ScreenType_Standard.Checked = True Then
					Me.TXT_Loss.Text = ""
				End If
			Else
				If Not Single.TryParse(TXT_R_D.Text, R_D) Then
					msg = "Only real numbers are allowed for r/d values. Please enter a new r/d."
					TXT_R_D_Leave_Error(msg)
					Exit Sub
				End If
				' The parsed value is written back, so an entry like "02.50" is shown as "2.5"
				' before the sign test.
				TXT_R_D.Text = R_D.ToString
                ' Zero and negative values are rejected. For -3, the error routine turns the text
                ' into 3 and selects it for correction.
                If R_D <= 0.0 Then
                    msg = "Negative or zero r/d is not physically meaningful. Please enter a r/d that has a positive value."
                    TXT_R_D_Leave_Error(msg)
                    Exit Sub
                End If

                ' Only a positive r/d reaches the recalculation.
                UpdateLossValue()

            End If
            Exit Sub

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try


    End Sub
	
	Private Sub TXT_R_D_Leave_Error(ByVal msg As String)
		ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
		Dim R_D As Single
		With TXT_R_D
			' TryParse keeps this safe on unparseable text. A negative value becomes its magnitude
			' (-0.5 becomes 0.5), while zero or unreadable text is cleared.
			If (Single.TryParse(.Text, R_D) AndAlso R_D < 0) Then
				.Text = ToSTR(-R_D)
			Else	
				.Text = ""
			End If
			If (.Enabled And .Visible) Then .Focus()
			.SelectionStart = 0
			.SelectionLength = .Text.Length
		End With ' TXT_R_D
		Me.CloseFormFlag = False
	End Sub

    Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
		' Double-clicking the graph works as a shortcut for the update button, but only while that
		' button is enabled.
		If BTN_UpdateGraph.Enabled Then BTN_UpdateGraph_Click(Me.BTN_UpdateGraph, New System.EventArgs())
	End Sub

    'F2 toggles the highlight of the required fields; twice redraws it in the state it had.
    Private Sub ToggleHighlightTwice()
        ' Skipped during loading, when the controls are still being filled.
        If Not LoadFlag Then
            ' OnKeyDown raises the form's own KeyDown event, so this follows the same path as a
            ' user pressing F2.
            OnKeyDown(New KeyEventArgs(Keys.F2))
            OnKeyDown(New KeyEventArgs(Keys.F2))
        End If
    End Sub
End Class
