' Loads a tee/wye junction's settings into this form's controls, writes them back into FormJctObj,
' and keeps the three pipe-order combo boxes and the diagram highlight in step with what the user
' does. New_JctLoad first prepares FormJctObj: it copies the current junction, or for global and
' custom edits it copies JctObj(0). It then sets FillGrid to -1 and calls Load_TeeWyeData.
' Transfer_TeeWye_Data maps the controls back onto FormJctObj and runs before the status list is
' refreshed. While controls are filled by code, LoadFlag and AutoArranging are raised so the
' change handlers skip ChkCustomVal and leave the arrangement option alone. The A_, B_, C_ and
' Alpha_selected flags follow focus, mouse and drop-down events, and every change to them is
' followed by ChangeGraphics(True).
Partial Friend Class TeeWyeForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	
	Private Sub Load_TeeWyeData()
		' On Error Resume Next is on only in EXE_Mode, so a failing step is skipped instead of
		' ending the load part way.
		If EXE_Mode Then On Error Resume Next
		Dim FMI, Index1 As Integer
		Dim OkayFlag As Boolean
		Dim TestStr As String
		
		' Setting AutoArranging here stops the pipe combo SelectedIndexChanged handlers from
		' switching OPT_AutoArrange to user arrange while the code sets selections. It is cleared
		' at the end.
		AutoArranging = True
		
		Call SetupJctName(Me)
		' OriginalCustomData holds the BuildJctTypeData(True) text taken at load time. It stays
		' empty when the junction has no custom name.
		OriginalCustomData = ""
		If Not EmptyString(FormJctObj.CustomName) Then
			Call SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JTeeWye.BuildJctTypeData(True)
		End If
		Call Load_Temperature_Units(CMB_InitialTemperatureUnits)
		' The pipe lists are rebuilt only when FillGrid is -1, and New_JctLoad sets that before it
		' calls this method.
		If FillGrid = -1 Then
			' An index of 0 is the JctObj(0) working slot used for global edits, which has no
			' connected pipes, so the three combos are emptied and disabled in the Else branch.
			If CurrentJctIndex > 0 Then
				CMB_Pipes_a.BindStart()
				' Each combo gets the same items. A pipe's text is "P" plus its absolute number
				' and its value is the signed number. An empty slot becomes "N/A" with value -1,
				' but only while the list count is at most PipeAngles.Count. Example: PipeNumber
				' (5, -7, 0) with PipeAngles.Count of 2 or more gives "P5"=5, "P7"=-7, "N/A"=-1.
				For Index1 = 1 To 3
					If FormJctObj.PipeNumber(Index1) <> 0 Then
						CMB_Pipes_a.AFTListAdd(("P" & ToSTR(System.Math.Abs(FormJctObj.PipeNumber(Index1)))), FormJctObj.PipeNumber(Index1))
					ElseIf CMB_Pipes_a.AFTList.Count <= PipeAngles.Count Then 
						CMB_Pipes_a.AFTListAdd("N/A", -1)
					End If
				Next 
				CMB_Pipes_a.BindEnd()
				' Starting with no selection means the loop below makes the first real selection,
				' and the handlers exit early on a negative index.
				CMB_Pipes_a.SelectedIndex = -1
				
				
				CMB_Pipes_b.BindStart()
				For Index1 = 1 To 3
					If FormJctObj.PipeNumber(Index1) <> 0 Then
						CMB_Pipes_b.AFTListAdd(("P" & ToSTR(System.Math.Abs(FormJctObj.PipeNumber(Index1)))), FormJctObj.PipeNumber(Index1))
					ElseIf CMB_Pipes_b.AFTList.Count <= PipeAngles.Count Then 
						CMB_Pipes_b.AFTListAdd("N/A", -1)
					End If
				Next 
				CMB_Pipes_b.BindEnd()
				CMB_Pipes_b.SelectedIndex = -1
				
				CMB_Pipes_c.BindStart()
				For Index1 = 1 To 3
					If FormJctObj.PipeNumber(Index1) <> 0 Then
						CMB_Pipes_c.AFTListAdd(("P" & ToSTR(System.Math.Abs(FormJctObj.PipeNumber(Index1)))), FormJctObj.PipeNumber(Index1))
					ElseIf CMB_Pipes_c.AFTList.Count <= PipeAngles.Count Then 
						CMB_Pipes_c.AFTListAdd("N/A", -1)
					End If
				Next 
				CMB_Pipes_c.BindEnd()
				CMB_Pipes_c.SelectedIndex = -1
				
				' Slot 1 selects in combo a, slot 2 in combo b and slot 3 in combo c, matching by
				' display text. Dropping the sign lets pipe -7 match the "P7" item. OkayFlag is
				' not examined afterwards.
				For Index1 = 1 To 3
					If System.Math.Abs(FormJctObj.PipeNumber(Index1)) > 0 Then
						TestStr = ("P" & ToSTR(System.Math.Abs(FormJctObj.PipeNumber(Index1))))
						Select Case Index1
							Case 1
								OkayFlag = Change_ComboBox_ListIndex(CMB_Pipes_a, TestStr, False, False, False)
							Case 2
								OkayFlag = Change_ComboBox_ListIndex(CMB_Pipes_b, TestStr, False, False, False)
							Case 3
								OkayFlag = Change_ComboBox_ListIndex(CMB_Pipes_c, TestStr, False, False, False)
						End Select
					Else
						Select Case Index1
							Case 1
								OkayFlag = Change_ComboBox_ListIndex(CMB_Pipes_a, "N/A", False, False, False)
							Case 2
								OkayFlag = Change_ComboBox_ListIndex(CMB_Pipes_b, "N/A", False, False, False)
							Case 3
								OkayFlag = Change_ComboBox_ListIndex(CMB_Pipes_c, "N/A", False, False, False)
						End Select
					End If
				Next Index1
			Else
				
				' BindStart followed directly by BindEnd, with no adds in between, leaves each
				' list with no items.
				CMB_Pipes_a.BindStart()
				CMB_Pipes_a.BindEnd()
				CMB_Pipes_a.Enabled = False
				
				CMB_Pipes_b.BindStart()
				CMB_Pipes_b.BindEnd()
				CMB_Pipes_b.Enabled = False
				
				CMB_Pipes_c.BindStart()
				CMB_Pipes_c.BindEnd()
				CMB_Pipes_c.Enabled = False
				
			End If
		End If
		
		With FormJctObj.JTeeWye
			' A negative Rotation means the diagram follows the icon's rotation, and the sync
			' checkbox shows that. Transfer_TeeWye_Data writes -1 back when the box is checked.
			If .Rotation < 0 Then
				Rotation = FormJctObj.IconRotation
				CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Checked
			Else
				Rotation = .Rotation
				CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Unchecked
			End If
			
			' LossType 1 selects detailed and 2 selects simple. Any other value leaves both
			' options untouched.
			Select Case .LossType
				Case 1 : OPT_LossType_Detailed.Checked = True
				Case 2 : OPT_LossType_Simple.Checked = True
			End Select
			ClearOptions(FRA_Type)
			Select Case .TYType
				Case 0 : OPT_Type_Sharp.Checked = True
				Case 1 : OPT_Type_Rounded.Checked = True
				Case 2 : OPT_Type_AreaChange.Checked = True
				Case 3 : OPT_Type_Wye.Checked = True
			End Select
			TXT_Angle.Text = ToSTR(.Angle)
			
			ClearOptions(FRM_Sizing)
			' OptimizeFlag 0 maps to do-not-include and 2 to cost-report-only. For 3,
			' cost-report-only is checked only when IsAutomatedSizingUsedAny returns False.
			Select Case .OptimizeFlag
				Case 0 : OPT_IncludeCost_DoNotInclude.Checked = True
				Case 2 : OPT_IncludeCost_CostReportOnly.Checked = True
					
				Case 3 : 
					If Not IsAutomatedSizingUsedAny() Then
						OPT_IncludeCost_CostReportOnly.Checked = True
					End If
			End Select
			
			FillJctCostInfo(LST_CostsInfo, FormJctObj)
			
			' Auto arrange checks its option and runs its click handler. User arrange restores the
			' saved Flip state and labels the button from the rotation: 0 or 2 gives "Flip X", 1
			' or 3 gives "Flip Y".
			If .DiagramArrangementMode = CJctTeeWye.arrangementMode.AutoArrange Then
				OPT_AutoArrange.Checked = True
				OPT_AutoArrange_Click(Nothing, Nothing)
			Else
				OPT_UserArrange.Checked = True
				Flip = .DiagramFlipped
				Select Case Rotation
					Case 0, 2
						BTN_Flip.Text = "Flip X"
					Case 1, 3
						BTN_Flip.Text = "Flip Y"
				End Select
				ChangeGraphics(False)
			End If
		End With
		
		With FormJctObj
			' SaveDAIDs is 1-based like DesignAlertSetID. ReDim to N creates elements 0..N, and
			' element 0 is left unused.
			NumSaveDAIDs = .NumDesignAlerts
			ReDim SaveDAIDs(NumSaveDAIDs)
			For Index1 = 1 To .NumDesignAlerts
				SaveDAIDs(Index1) = .DesignAlertSetID(Index1)
			Next Index1
			DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
			
			' Only alerts whose version is 2 or higher are checked in the list. Older ones are
			' kept in SaveDAIDs but show unchecked.
			For Index1 = 1 To .NumDesignAlerts
				If .DesignAlertVersion(Index1) >= 2 Then
					' FMI below 0 means the set ID is not in the filled list, so nothing is
					' checked for it.
					FMI = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(Index1))
					If FMI >= 0 Then
						LST_DesignAlerts.SetItemChecked(FMI, True)
					End If
				End If
			Next Index1
		End With
		
		Call LoadCommonJctData(Me)
		' The automatic layout is computed only after the common data is loaded, and only for
		' detailed loss with user arrange off.
		If OPT_LossType_Detailed.Checked And Not OPT_UserArrange.Checked Then DetermineAutoArrangement()
		Call CheckOptionalDataOnTab()
		Call CheckDesignAlertsOnTab()
		
		AutoArranging = False
	End Sub
	
	''' <summary>
	''' Trims the tab caption and shows image 4 when the design factor text is anything other than
	''' exactly "1". The test compares text, so "1.0" also shows the image.
	''' </summary>
	Private Sub CheckOptionalDataOnTab()
		With TAB_Optional
			.Text = If(String.IsNullOrEmpty(TAB_Optional.Text), "", TAB_Optional.Text.Trim())
			If TXT_DesignFactorJct.Text <> "1" Then
				.ImageIndex = 4
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	Private Sub UpdateStatusList()
		If EXE_Mode Then On Error Resume Next
		' Copies the current control values into FormJctObj first, so the status list reflects
		' edits that have not been saved.
		Call Transfer_TeeWye_Data(False)
		Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)
	End Sub
	
	''' <summary>
	''' Builds FormJctObj for this window, fills the custom and same-as lists, loads the controls,
	''' and then applies read-only or no-jump restrictions based on FormUsage and the active
	''' scenario.
	''' </summary>
	Private Sub New_JctLoad()
		
		If EXE_Mode Then On Error Resume Next
		Dim Index As Integer
		BTN_Cancel.Enabled = True
        LoadFlag = True
        If CurrentJctIndex = 0 Then
            Call SetGlblEdt()
            ' Custom-junction review and global edit copy the whole JctObj(0) slot with member set
            ' 1. Other usages copy only the icon index and rotation onto FormJctObj.
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
            If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            End If
        Else
            ' Runs SetConnectedPipes(True) on the stored junction before it is copied into
            ' FormJctObj.
            Call JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' ParentJctIndex is stored as the negative of the junction index.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        Call LoadCustomData(CMB_CustomList, 7)
        Call LoadJctsIntoCombo(CMB_SameAs, 7, False, FormJctObj.Number, False, False, True, False)
        ' When the scenario manager finds a parent entry for this junction number, a "Parent
        ' Junction Data" item carrying that index is inserted at the top of the same-as list, and
        ' the list is left with nothing selected.
        Index = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If Index > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", Index)
            CMB_SameAs.SelectedIndex = -1
        End If
        ' FillGrid is set to -1 so that Load_TeeWyeData rebuilds the three pipe lists.
        FillGrid = -1
        Call Load_TeeWyeData()
        ' Review usages and any scenario flagged read-only both make the form read-only. The
        ' no-jump usage only disables the jump button.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            Call SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then 
            Call SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then 
            BTN_Jump.Enabled = False
        End If

        HighlightOn = CheckHighlight()
		' HighlightOn is read first, and then an F2 key press is passed through the form's own
		' KeyDown handler. This happens while LoadFlag is still True.
		Call TeeWyeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		LoadFlag = False
		' A default elevation is filled in only when loading left the field blank.
		If String.IsNullOrEmpty(TXT_Elevation.Text) Then
			Call SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged

        ' Any selection is cleared at once, so the list is used for display only.
        With LST_Undefined
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    Private Sub SetGlblEdt()
		TXT_JctNumber.Text = ""
		TXT_JctNumber.Enabled = False
		LBL_JctNumber.Enabled = False
		BTN_Jump.Enabled = False
	End Sub
	
	Private Sub ToggleHighlightTwice()
		Call TeeWyeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		Call TeeWyeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub
	
	Private Sub Transfer_TeeWye_Data(ByVal ChangeTag As Boolean)
		' The array bound 3 gives elements 0..3. Only 1..3 are used, one for each combo.
		Dim PipeOrder(3) As Integer
		If EXE_Mode Then On Error Resume Next
		Call XferCommonJctData(Me, ChangeTag)
		
		With FormJctObj.JTeeWye
			If OPT_Type_Sharp.Checked Then
				.TYType = 0
			ElseIf OPT_Type_Rounded.Checked Then 
				.TYType = 1
			ElseIf OPT_Type_AreaChange.Checked Then 
				.TYType = 2
			ElseIf OPT_Type_Wye.Checked Then 
				.TYType = 3
			End If
			' A checked sync box stores -1, which Load_TeeWyeData reads back as "follow the icon
			' rotation".
			If CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				.Rotation = Rotation
			Else
				.Rotation = -1
			End If
			' An angle outside 15..165 is replaced with 90, and both end values are accepted.
			' Example: "10" becomes 90, "170" becomes 90, "45" stays 45, and "165" stays 165.
			If CSingle(TXT_Angle.Text, False, False) < 15 Then
				.Angle = 90
			ElseIf CSingle(TXT_Angle.Text, False, False) > 165 Then 
				.Angle = 90
			Else
				.Angle = CSingle(TXT_Angle.Text, False, False)
			End If
			' The pipe order is written only for a real junction. Each value is the selected
			' item's signed pipe number, or -1 for "N/A".
			If CurrentJctIndex > 0 Then
				PipeOrder(1) = CMB_Pipes_a.AFTListSelectedValue()
				PipeOrder(2) = CMB_Pipes_b.AFTListSelectedValue()
				PipeOrder(3) = CMB_Pipes_c.AFTListSelectedValue()
                FormJctObj.JTeeWye.SetPipeOrder(FormJctObj, PipeOrder(1), PipeOrder(2), PipeOrder(3))
			End If
			If OPT_LossType_Simple.Checked Then
				.LossType = 2
			ElseIf OPT_LossType_Detailed.Checked Then 
				.LossType = 1
			End If
			' When the auto-arrange option is not checked, the mode is always stored as user
			' arrange.
			If OPT_AutoArrange.Checked Then
				.DiagramArrangementMode = CJctTeeWye.arrangementMode.AutoArrange
			Else
				.DiagramArrangementMode = CJctTeeWye.arrangementMode.UserArrange
			End If
			.DiagramFlipped = Flip
			
		End With
		
		' The include-cost option is written through TransferOptimizationData.
		Call TransferOptimizationData()
		
		With FormJctObj
			' The alert list is rebuilt only from checked items, and each one is added with
			' version 2. Any alert that is unchecked, including an older-version one that loading
			' left unchecked, is not added back.
			.ClearAllDesignAlerts()
			Dim tmpList As AFTListItem
			
			For Each tmpList In LST_DesignAlerts.CheckedItems
				.AddDesignAlert(tmpList.Value, 2, objtypesEnum.objtypeJct)
			Next tmpList
			
		End With
	End Sub
	
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged

        ' While the spec window is still opening, this only pumps pending messages. Otherwise the
        ' last tab refreshes the status list, and the first tab reruns the detailed-loss handler
        ' with LoadFlag raised.
        DisableTabs(TAB_Specs)
        If FORMWorkspace.OpeningSpecWindow = True Then
            System.Windows.Forms.Application.DoEvents()
        Else
            If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then
                Call UpdateStatusList()
            ElseIf TAB_Specs.SelectedIndex = 0 Then 
                If OPT_LossType_Detailed.Checked Then
                    LoadFlag = True
                    Call OPT_LossType_Detailed_CheckedChanged(Nothing, Nothing)
                    ' LoadFlag is cleared again straight after the detailed-loss handler is rerun,
                    ' so later user edits are handled normally.
                    LoadFlag = False
                End If
            End If
            Call CheckOptionalDataOnTab()
            Call CheckDesignAlertsOnTab()
        End If

    End Sub
	
	Private Sub TXT_Angle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_Angle.GotFocus
		Alpha_selected = True
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub TXT_Angle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_Angle.LostFocus
		Alpha_selected = False
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub TXT_Angle_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Angle.TextChanged
		' Text that the load code puts into the field does not trigger the custom-value check.
		If LoadFlag Then Exit Sub
		Call ChkCustomVal(CMB_CustomList)
	End Sub
	
    ''' <summary>
    ''' When none of the three include-cost options is checked, OptimizeFlag keeps its previous
    ''' value.
    ''' </summary>
    Private Sub TransferOptimizationData()
        If EXE_Mode Then On Error Resume Next

        With FormJctObj.JTeeWye
            If OPT_IncludeCost_DoNotInclude.Checked Then
                .OptimizeFlag = 0
            ElseIf OPT_IncludeCost_CostReportOnly.Checked Then 
                .OptimizeFlag = 2
            ElseIf OPT_IncludeCost_All.Checked Then 
                .OptimizeFlag = 3
            End If
        End With
    End Sub

    ''' <summary>
    ''' Trims the caption and shows image 3 while at least one design alert is checked.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab()
		With TAB_DesignAlerts
            .Text = If(String.IsNullOrEmpty(TAB_DesignAlerts.Text), "", TAB_DesignAlerts.Text.Trim())
			If LST_DesignAlerts.CheckedItems.Count > 0 Then
				.ImageIndex = 3
			Else
				.ImageIndex = -1
			End If
		End With
	End Sub
	
	Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
		Dim ExitMode As DialogResult
		Dim CostForm As CostApplyMgrForm
		
		' The cost dialog is set up with index 0, so for a real junction slot 0 is replaced with a
		' fresh copy of this form's edits. That copy is made with the whole-class member set.
		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
			JctObj(0).CopyMeFrom(FormJctObj, JunctionMemberEnum.JctWholeClass)
		End If
		CostForm = New CostApplyMgrForm
		Call CostForm.SetupForm(objtypesEnum.objtypeJct, 0)
		ExitMode = CostForm.ShowDialog(Me)
		' Only OK copies slot 0 back into FormJctObj and refreshes the cost list. Any other result
		' leaves FormJctObj as it was.
		If ExitMode = System.Windows.Forms.DialogResult.OK Then
			FormJctObj.CopyMeFrom(JctObj(0), JunctionMemberEnum.JctWholeClass)
			Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End If
		CostForm.Dispose()
	End Sub
	
	Private Sub CMB_Pipes_a_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_Pipes_a.DropDownClosed
		' A_selected tracks whether combo a is focused or hovered, and each change redraws the
		' diagram with ChangeGraphics(True).
		A_selected = False
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_a_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_a.GotFocus
		A_selected = True
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_a_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_a.MouseEnter
		A_selected = True
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_a_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_a.MouseLeave
		A_selected = False
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_b_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_Pipes_b.DropDownClosed
		' B_selected works the same way for combo b.
		B_selected = False
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_b_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_b.GotFocus
		B_selected = True
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_b_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_b.MouseEnter
		B_selected = True
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_b_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_b.MouseLeave
		B_selected = False
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_c_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_Pipes_c.DropDownClosed
		' C_selected works the same way for combo c.
		C_selected = False
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_c_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_c.GotFocus
		C_selected = True
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_c_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_c.MouseEnter
		C_selected = True
		Call ChangeGraphics(True)
	End Sub
	
	Private Sub CMB_Pipes_c_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_c.MouseLeave
		C_selected = False
		Call ChangeGraphics(True)
	End Sub
	
    Private Sub CMB_Pipes_a_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_a.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        ' A negative index exits before Tag is updated, so Tag keeps the last real selection.
        If CMB_Pipes_a.SelectedIndex < 0 Then Exit Sub
        If LoadFlag = False Then
            Call ChkCustomVal(CMB_CustomList)
        End If
        ' The three lists hold the same items, so an equal index means the same pipe. When a real
        ' pipe is picked, the combo that already showed it takes this combo's previous index from
        ' Tag, which swaps the two. Example: a=0 (P5) and b=1 (P7); choosing index 1 in a sets b
        ' to 0. "N/A" items may repeat freely.
        If CMB_Pipes_a.AFTList.Item(CMB_Pipes_a.SelectedIndex).Value <> -1 Then
            If CMB_Pipes_b.SelectedIndex = CMB_Pipes_a.SelectedIndex Then
                CMB_Pipes_b.SelectedIndex = CInteger(CStr(CMB_Pipes_a.Tag), False)
            End If
            If CMB_Pipes_c.SelectedIndex = CMB_Pipes_a.SelectedIndex Then
                CMB_Pipes_c.SelectedIndex = CInteger(CStr(CMB_Pipes_a.Tag), False)
            End If
        End If
        CMB_Pipes_a.Tag = ToSTR(CMB_Pipes_a.SelectedIndex)
        ' A pipe order changed by the user switches the arrangement to user arrange unless the
        ' load code is running.
        If AutoArranging = False Then
            If OPT_AutoArrange.Checked = True Then
                OPT_UserArrange.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does the same as combo a's handler, swapping with combos a and c.
    ''' </summary>
    Private Sub CMB_Pipes_b_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_b.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        If CMB_Pipes_b.SelectedIndex < 0 Then Exit Sub
        If LoadFlag = False Then
            Call ChkCustomVal(CMB_CustomList)
        End If
        If CMB_Pipes_b.AFTList.Item(CMB_Pipes_b.SelectedIndex).Value <> -1 Then
            If CMB_Pipes_a.SelectedIndex = CMB_Pipes_b.SelectedIndex Then
                CMB_Pipes_a.SelectedIndex = CInteger(CStr(CMB_Pipes_b.Tag), False)
            End If
            If CMB_Pipes_c.SelectedIndex = CMB_Pipes_b.SelectedIndex Then
                CMB_Pipes_c.SelectedIndex = CInteger(CStr(CMB_Pipes_b.Tag), False)
            End If
        End If
        CMB_Pipes_b.Tag = ToSTR(CMB_Pipes_b.SelectedIndex)
        If AutoArranging = False Then
            If OPT_AutoArrange.Checked = True Then
                OPT_UserArrange.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does the same as combo a's handler, swapping with combos a and b.
    ''' </summary>
    Private Sub CMB_Pipes_c_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Pipes_c.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        If CMB_Pipes_c.SelectedIndex < 0 Then Exit Sub
        If LoadFlag = False Then
            Call ChkCustomVal(CMB_CustomList)
        End If
        If CMB_Pipes_c.AFTList.Item(CMB_Pipes_c.SelectedIndex).Value <> -1 Then
            If CMB_Pipes_a.SelectedIndex = CMB_Pipes_c.SelectedIndex Then
                CMB_Pipes_a.SelectedIndex = CInteger(CStr(CMB_Pipes_c.Tag), False)
            End If
            If CMB_Pipes_b.SelectedIndex = CMB_Pipes_c.SelectedIndex Then
                CMB_Pipes_b.SelectedIndex = CInteger(CStr(CMB_Pipes_c.Tag), False)
            End If
        End If
        CMB_Pipes_c.Tag = ToSTR(CMB_Pipes_c.SelectedIndex)
        If AutoArranging = False Then
            If OPT_AutoArrange.Checked = True Then
                OPT_UserArrange.Checked = True
            End If
        End If
    End Sub

    Private Sub LBL_Pipes_a_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_Pipes_a.DoubleClick
        Dim temp As String
        Dim temp2 As Integer
        ' Empty text exits before Substring(1), which would throw on an empty string.
        If CMB_Pipes_a.Text.Length = 0 Then Exit Sub
        ' Drops the leading "P" and parses the rest. Example: "P12" gives 12, which
        ' PipeIndexFromTag turns into the jump target. A zero result exits.
        temp = CMB_Pipes_a.Text.Substring(1)
        temp2 = CInteger(temp, False)
        If temp2 = 0 Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(temp2)
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Does the same as the combo a label, for combo b's text.
    ''' </summary>
    Private Sub LBL_Pipes_b_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_Pipes_b.DoubleClick
        Dim temp As String
        Dim temp2 As Integer
        If CMB_Pipes_b.Text.Length = 0 Then Exit Sub
        temp = CMB_Pipes_b.Text.Substring(1)
        temp2 = CInteger(temp, False)
        If temp2 = 0 Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(temp2)
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Does the same as the combo a label, for combo c's text.
    ''' </summary>
    Private Sub LBL_Pipes_c_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_Pipes_c.DoubleClick
        Dim temp As String
        Dim temp2 As Integer
        If CMB_Pipes_c.Text.Length = 0 Then Exit Sub
        temp = CMB_Pipes_c.Text.Substring(1)
        temp2 = CInteger(temp, False)
        If temp2 = 0 Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(temp2)
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub
End Class
