' Copies what the user entered in the elbow spec window into the form's working junction object,
' commits that object to the model junction when the window closes, and keeps the window's
' controls consistent while editing. On close, UnloadJctData calls Transfer_Elbow_Data to fill
' FormJctObj.JElbow, then copies FormJctObj into JctObj(CurrentJctIndex). Leave handlers check the
' angle and R/D entries and recompute the displayed loss through UpdateLossValue. Key handlers
' stop edits of the loss boxes for elbow types whose losses come from built-in data. State is
' shared through form-level fields such as FormJctObj, CloseFormFlag, LoadFlag and the
' focus-tracking row and column.
Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Friend Class ElbowForm
    Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Writes every elbow field from the controls into FormJctObj.JElbow, using -1 when an optional
	''' numeric box is empty. ChangeTag is only passed on to XferCommonJctData.
	''' </summary>
	Private Sub Transfer_Elbow_Data(ByVal ChangeTag As Boolean)
		Dim JctTypeData As String
		Dim ElevationSource As GlobalMod.datasourceEnum
		Dim MultiplierFields(5) As Single
		Dim Index As Integer
		Dim Long1 As Integer
		Dim ScenarioData As String
		Dim ListItem As AFTListItem
		
		' In EXE_Mode a runtime error, such as text that will not convert to a number, skips only
		' the failing statement, so the affected field keeps whatever value it held before.
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		' Data common to all junction types is moved first; the elbow-specific block below then
		' fills JElbow.
		Call XferCommonJctData(Me, ChangeTag)
		
		With FormJctObj.JElbow
			
			' Each radio button maps to an ElbowType code from 0 to 5, and the later branches test
			' these codes. If no button is checked, ElbowType keeps its previous value.
			If Me.OPT_Type_Smooth.Checked Then
				.ElbowType = 0
			ElseIf Me.OPT_Type_Standard.Checked Then 
				.ElbowType = 1
			ElseIf Me.OPT_Type_Mitre.Checked Then 
				.ElbowType = 2
			ElseIf Me.OPT_Type_User.Checked Then 
				.ElbowType = 3
			ElseIf Me.OPT_Type_3K.Checked Then 
				.ElbowType = 4
			ElseIf Me.OPT_Type_EquivLength.Checked Then 
				.ElbowType = 5
			End If
			
			' The 90° option overrides the text box; otherwise TXT_Angle is parsed, for example
			' "45" gives 45.
			If Me.OPT_Angle_90.Checked Then
				.Angle = 90
			Else
				.Angle = CSingle(Me.TXT_Angle.Text, False, False)
			End If
			
			' Entered text always wins. When the box is empty, a smooth elbow (type 0) gets 0 and
			' every other type gets -1.
			If Not String.IsNullOrEmpty(Me.TXT_R_D.Text) Then
				.R_D = CSingle(Me.TXT_R_D.Text, False, False)
			ElseIf .ElbowType = 0 Then 
				.R_D = 0
			Else
				.R_D = - 1
			End If
			
			' For type 4 the three user loss fields are kept only when the combo value is 16. Any
			' other selection, or an empty box, stores -1. For example, value 16 with TXT_Loss
			' "0.3" and TXT_Loss2 empty gives 0.3 and -1.
			If .ElbowType = 4 Then
				.Darby3KLossType = Me.CMB_AltLossSelections.AFTListSelectedValue
				If .Darby3KLossType = 16 And Not String.IsNullOrEmpty(Me.TXT_Loss.Text) Then 
					.LossValueUser = CSingle(Me.TXT_Loss.Text, False, False)
				Else
					.LossValueUser = - 1
				End If
				If .Darby3KLossType = 16 And Not String.IsNullOrEmpty(Me.TXT_Loss2.Text) Then 
					.LossValueUser2 = CSingle(Me.TXT_Loss2.Text, False, False)
				Else
					.LossValueUser2 = - 1
				End If
				If .Darby3KLossType = 16 And Not String.IsNullOrEmpty(Me.TXT_Loss3.Text) Then 
					.LossValueUser3 = CSingle(Me.TXT_Loss3.Text, False, False)
				Else
					.LossValueUser3 = - 1
				End If
			' Type 5 stores the same combo value in EquivLengthLossType instead, and reads two
			' loss boxes whatever the selection is. LossValueUser3 is not written in this branch.
			ElseIf .ElbowType = 5 Then 
				.EquivLengthLossType = Me.CMB_AltLossSelections.AFTListSelectedValue
				If Not String.IsNullOrEmpty(Me.TXT_Loss.Text) Then 
					.LossValueUser = CSingle(Me.TXT_Loss.Text, False, False)
				Else
					.LossValueUser = - 1
				End If
				If Not String.IsNullOrEmpty(Me.TXT_Loss2.Text) Then 
					.LossValueUser2 = CSingle(Me.TXT_Loss2.Text, False, False)
				Else
					.LossValueUser2 = - 1
				End If
			ElseIf (.ElbowType = 0 And .R_D < 1 And .R_D >= 0.5) Then 
				.LossValueUser = - 2
			Else
				If Not String.IsNullOrEmpty(Me.TXT_Loss.Text) Then 
					.LossValueUser = CSingle(Me.TXT_Loss.Text, False, False)
				Else
					.LossValueUser = - 1
				End If
			End If
			
			' A negative combo value is clamped to 0. Only base area types 2 and 3 keep a user
			' value and its units; every other type stores 0 and "None".
			.BaseAreaUnits = "None"
			.BaseAreaType = Me.CMB_BaseAreaType.AFTListSelectedValue
			If .BaseAreaType < 0 Then
				.BaseAreaType = 0
			End If
			If .BaseAreaType = 2 Or .BaseAreaType = 3 Then 
				.BaseAreaValue = CSingle(Me.TXT_UserBaseArea.Text, False, False)
				.BaseAreaUnits = Me.CMB_UserBaseAreaUnits.Text
			Else
				.BaseAreaValue = 0
				.BaseAreaUnits = "None"
			End If
			
			' The restricted area is optional: blank text stores 0 with units "None".
			If Not String.IsNullOrEmpty(Me.TXT_RestrictedArea.Text) Then 
				.RestrictedArea = CSingle(Me.TXT_RestrictedArea.Text, False, False)
				.RestrictedAreaUnits = Me.CMB_RestrictedAreaUnits.Text
			Else
				.RestrictedArea = 0
				.RestrictedAreaUnits = "None"
			End If
			
			' The multiplier table is rebuilt on each transfer: existing entries are cleared and
			' the X units are taken from the combo. Then each grid row from 1 upward whose column
			' 1 is numeric is added; rows without a numeric column 1 are skipped.
			With Me.GRD_LossMultiplier
				Call FormJctObj.JElbow.ClearAllLossMultipliers(False)
				FormJctObj.JElbow.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
				' For example, a row "2 | 1.1 | (blank) | 1.3 | 1.4" is added with x = 2. Its
				' blank column 3 gets the value returned by GetSpecialOutputFlags(3, False),
				' passed through ToSTR and CSingle.
				For Long1 = 1 To .Rows - 1
					If IsNumeric(.TextMatrix(Long1, 1)) Then
						' MultiplierFields is sized 0 to 5 so grid columns 2–5 index it directly;
						' entries 0 and 1 are never read.
						For Index = 2 To 5
							If IsNumeric(.TextMatrix(Long1, Index)) Then
								MultiplierFields(Index) = CSingle(.TextMatrix(Long1, Index), False, False)
							Else
								MultiplierFields(Index) = CSingle(ToSTR(COMMON.GetSpecialOutputFlags(3, False)), False, False)
							End If
						Next 
						FormJctObj.JElbow.AddLossMultiplier_Arrow(CSingle(.TextMatrix(Long1, 1), False, False), MultiplierFields(2), MultiplierFields(3), MultiplierFields(4), MultiplierFields(5))
					End If
				Next 
			End With 
			
			' Optimization data is transferred after the elbow fields, inside the same With block.
			TransferOptimizationData()
			
		End With 
		
		' A junction with a custom name has its data rebuilt into scenario data. Fields that are
		' not custom are stripped unless the form is editing the custom junction itself. If any
		' field is still non-null, the custom name is reset to "None"; if all fields are null, the
		' name stays.
		If Not EmptyString(FormJctObj.CustomName) Then
			JctTypeData = FormJctObj.JElbow.BuildJctTypeData(True)
			ScenarioData = FormJctObj.JElbow.BuildJctTypeScenarioData(3, 2, JctTypeData, 0, 2, OriginalCustomData, 0, 0, ElevationSource, "", - 1, 0, 0, 0)
			If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
				ScenarioData = FormJctObj.JElbow.RemoveNonCustomData(ScenarioData)
			End If
			If Not AreAllFieldsNull(ScenarioData, 0) Then
				FormJctObj.CustomName = "None"
			End If
		End If
		
		' Design alerts are replaced rather than merged: all are cleared, then one is added per
		' checked list item, so unchecking an item removes its alert.
		With FormJctObj
			.ClearAllDesignAlerts()
			For Each ListItem In LST_DesignAlerts.CheckedItems
				.AddDesignAlert(ListItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
			Next
		End With
	End Sub
	
	''' <summary>
	''' Commits the form's edits to the model junction on close. The result stays False when
	''' DataOnCloseOK is 0 or when the save-state check returns -999; it becomes True only after the
	''' copy into JctObj.
	''' </summary>
	Private Function UnloadJctData() As Boolean
		Dim IndexArray(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean
		
		If EXE_Mode Then On Error Resume Next
		
		' Exiting here happens before any transfer, so the model junction is left untouched.
		If DataOnCloseOK = 0 Then _
			Exit Function
		
		Call Transfer_Elbow_Data(True)
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			' In normal usage, the save-state helper compares the current data with the build
			' strings recorded when the form opened. A result of -999 restores ModelSavedFlag and
			' exits before JctObj is changed.
			ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
			If ModelSavedStateAfterClose = - 999 Then
				ModelSavedStateAfterClose = ModelSavedFlag
				Exit Function
			End If
			
		End If
		
		' This comparison must run before CopyMeFrom overwrites the model junction; afterward both
		' sizes would match. GraphicsChange is set only when the junction is also selected.
		If Not (FormJctObj.ImageSize = JctObj(CurrentJctIndex).ImageSize) And JctObj(CurrentJctIndex).Selected Then _
			GraphicsChange = True
		
		JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)
		
		' The final spec transfer runs only in normal usage and after the copy, so it works on the
		' committed junction.
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then _
			Call DoFinalJctSpecXfer(CurrentJctIndex)
		
		With JctObj(CurrentJctIndex)
			' When ElevationSpecified is 2, the committed elevation and its units are stored in
			' ParameterData.
			If ParameterData.ElevationSpecified = 2 Then
				ParameterData.LastElevation = .Elevation
				ParameterData.LastElevationUnits = .ElevationUnits
			End If
		End With
		
		UnloadJctData = True
	End Function
	
	''' <summary>
	''' Sets image index 3 on the design alerts tab while any alert is checked, and clears it (-1)
	''' when none are.
	''' </summary>
	Private Sub CheckDesignAlertsOnTab()
		
		With TAB_DesignAlerts
			.Text = TAB_DesignAlerts.Text.Trim
			If LST_DesignAlerts.CheckedItems.Count > 0 Then
				.ImageIndex = 3
			Else
				.ImageIndex = - 1
			End If
			
		End With
		
	End Sub
	
	''' <summary>
	''' Base area types 0, 1, 4 and 5 clear and disable the user entry controls. Type 2 loads area
	''' units and type 3 loads diameter units; both enable the box and focus it when it is visible.
	''' With no selection the box is cleared but its enabled state is not changed.
	''' </summary>
	Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
		
		If EXE_Mode Then On Error Resume Next
		
		With Me.CMB_BaseAreaType
			If .SelectedIndex < 0 Then
				Me.CMB_UserBaseAreaUnits.BindStart()
				Me.TXT_UserBaseArea.Text = ""
			Else
				Select Case Me.CMB_BaseAreaType.AFTListSelectedValue
					Case 0, 1, 4, 5
						Me.CMB_UserBaseAreaUnits.BindStart()
						Me.TXT_UserBaseArea.Text = ""
						Me.CMB_UserBaseAreaUnits.Enabled = False
						Call EnableTextBox(Me.TXT_UserBaseArea, False, True, False)
					Case 2
						Me.CMB_UserBaseAreaUnits.Enabled = True
						Call EnableTextBox(Me.TXT_UserBaseArea, True, True, False)
						Call Load_Area_Units(Me.CMB_UserBaseAreaUnits)
						If Me.TXT_UserBaseArea.Enabled And Me.TXT_UserBaseArea.Visible Then _
							Me.TXT_UserBaseArea.Focus()
					Case 3
						Me.CMB_UserBaseAreaUnits.Enabled = True
						Call EnableTextBox(Me.TXT_UserBaseArea, True, True, False)
						Call Load_Diameter_Units(Me.CMB_UserBaseAreaUnits)
						If Me.TXT_UserBaseArea.Enabled And Me.TXT_UserBaseArea.Visible Then _
							Me.TXT_UserBaseArea.Focus()
				End Select
			End If
			
		End With
		
		' BindEnd pairs with the BindStart calls above and runs on every path, followed by the
		' base area display and loss refresh.
		Me.CMB_UserBaseAreaUnits.BindEnd()
		Call SetBaseAreaOnSpecWindow(Me)
		Call UpdateLossValue()
		Call ToggleHighlightTwice()
		
	End Sub
	
	''' <summary>
	''' All six elbow images are hidden before ChangeGraphic, so only the images it turns on stay
	''' visible. Selecting the last tab refreshes the status list, and both tab icons are rechecked
	''' on every change.
	''' </summary>
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
		
		IMG_Smooth90.Visible = False
		IMG_Smooth45.Visible = False
		IMG_Mitre90.Visible = False
		IMG_Mitre45.Visible = False
		IMG_Standard90.Visible = False
		IMG_Standard45.Visible = False
		Call ChangeGraphic()
		
		If Me.TAB_Specs.SelectedIndex = Me.TAB_Specs.TabPages.Count - 1 Then _
			Call UpdateStatusList()
		
		Call CheckOptionalDataOnTab()
		Call CheckDesignAlertsOnTab()
		
	End Sub
	
	''' <summary>
	''' Flags the optional tab with image 4 whenever the design factor text is not exactly "1".
	''' Because this is a string comparison, "1.0" is also flagged.
	''' </summary>
	Private Sub CheckOptionalDataOnTab()
		
		With TAB_Optional
			.Text = Me.TAB_Optional.Text.Trim
			If TXT_DesignFactorJct.Text <> "1" Then
				.ImageIndex = 4
			Else
				.ImageIndex = - 1
			End If
		End With
	End Sub
	
	''' <summary>
	''' Any selection is removed at once while the list has items, so no item stays selected.
	''' </summary>
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		
		With Me.LST_Undefined
			If .AFTList.Count > 0 Then _
				.SelectedIndex = - 1
		End With
	End Sub
	
	''' <summary>
	''' Checks run in order: negative first, then over 90 for mitre only, then over 180 for smooth
	''' only; other types get only the negative check. For example, 120 is rejected for a mitre and
	''' accepted for a smooth elbow. A blank box is skipped.
	''' </summary>
	Private Sub TXT_Angle_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Angle.Leave
		Dim ErrMessage As String
		Dim CloseBadFlag As Boolean
		
		CloseBadFlag = True
		
		If EXE_Mode Then On Error Resume Next
		
		Err.Clear()
		
		If Not String.IsNullOrWhiteSpace(Me.TXT_Angle.Text) Then
			If CSingle(Me.TXT_Angle.Text, False, False) < 0 Then
				ErrMessage = "Angles less than 0 degrees are not physically meaningful. Please enter a new angle that is greater than 0."
			ElseIf CSingle(Me.TXT_Angle.Text, False, False) > 90 And Me.OPT_Type_Mitre.Checked Then 
				ErrMessage = "Angles over 90 degrees are not accepted for mitre bends. Please enter a new angle that is less than 90."
			ElseIf (CSingle(Me.TXT_Angle.Text, False, False) > 180 And Me.OPT_Type_Smooth.Checked) Then 
				ErrMessage = "Angles over 180 degrees are not physically meaningful. Please enter a new angle that is less than 180."
			Else
				CloseBadFlag = False
			End If
			
			If CloseBadFlag Then
				Call ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
				' A negative angle is flipped, so -45 becomes 45. The first tab is selected so the
				' focused box is visible, and CloseFormFlag False keeps the form open.
				If CSingle(Me.TXT_Angle.Text, False, False) < 0 Then _
					Me.TXT_Angle.Text = ToSTR(- CSingle(Me.TXT_Angle.Text, False, False))
				Me.TAB_Specs.SelectedIndex = 0
				Me.TXT_Angle.Focus()
				Me.TXT_Angle.SelectionStart = 0
				Me.TXT_Angle.SelectionLength = Me.TXT_Angle.Text.Length
				CloseFormFlag = False
			Else
				Dim PipeIndex As Integer
				If Not EmptyString(Me.LBL_ConnectedPipe_Upstream.Text) Then _
					PipeIndex = PipeIndexFromTag(CInteger(Me.LBL_ConnectedPipe_Upstream.Text, False))
				' An accepted angle refreshes the displayed loss.
				Call UpdateLossValue()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Key codes 46 and 45 are the Delete and Insert keys, which are checked here on KeyDown; typed
	''' characters are checked in KeyPress. ChkCustomVal runs on every key once loading has
	''' finished. For equivalent length, Delete and Insert are blocked whatever the combo selection
	''' is.
	''' </summary>
	Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Dim ErrMessage As String
		
		If Not LoadFlag Then _
			Call ChkCustomVal(CMB_CustomList)
		
		If Me.OPT_Type_Smooth.Checked Or Me.OPT_Type_Standard.Checked Or Me.OPT_Type_Mitre.Checked Then
			If KeyCode = 46 Or KeyCode = 45 Then
				ErrMessage = "Standard bend losses cannot be modified. To enter a custom loss coefficient select the Custom type bend."
			End If
		ElseIf Me.OPT_Type_User.Checked Then 
		ElseIf Me.OPT_Type_3K.Checked Then 
			If KeyCode = 46 Or KeyCode = 45 Then
				ErrMessage = "3-K bend losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type."
			End If
		ElseIf Me.OPT_Type_EquivLength.Checked AndAlso (KeyCode = 46 Or KeyCode = 45) Then
			ErrMessage = "Equivalent Length bend losses cannot be modified. To enter custom loss coefficients select the User Defined type."
		End If
		If Not String.IsNullOrEmpty(ErrMessage) Then
			Call ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
			KeyCode = 0
			eventArgs.SuppressKeyPress = True
		End If
		
	End Sub
	
	''' <summary>
	''' Every typed character is rejected for smooth, standard and mitre elbows. For 3-K it is
	''' rejected unless the combo value is 16, and for equivalent length unless it is 3; the user
	''' type has no limit. A rejected key becomes character 0 and is marked Handled.
	''' </summary>
	Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
		Dim KeyAscii As Integer = Convert.ToInt32(eventArgs.KeyChar)
		Dim ErrMessage As String
		
		'*** Reject keypresses that make no sense ***
		
		'** Loss should not be modified on standard elbows or tees
		If Me.OPT_Type_Smooth.Checked Or Me.OPT_Type_Standard.Checked Or Me.OPT_Type_Mitre.Checked Then
			ErrMessage = "Standard bend losses cannot be modified. To enter a custom loss coefficient select the Custom type bend."
		ElseIf Me.OPT_Type_User.Checked Then 
		ElseIf Me.OPT_Type_3K.Checked Then 
			If Me.CMB_AltLossSelections.AFTListSelectedValue <> 16 Then
				ErrMessage = "3-K bend losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type."
			End If
		ElseIf Me.OPT_Type_EquivLength.Checked AndAlso Me.CMB_AltLossSelections.AFTListSelectedValue <> 3 Then
			ErrMessage = "Equivalent Length bend losses cannot be modified. To enter custom loss coefficients select the User Defined type."
		End If
		If Not String.IsNullOrEmpty(ErrMessage) Then
			Call ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Convert.ToChar(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
	''' <summary>
	''' Same as the TXT_Loss KeyDown handler, except that equivalent length puts no limit on Delete
	''' or Insert in this box.
	''' </summary>
	Private Sub TXT_Loss2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss2.KeyDown
		Dim KeyCode As Integer = e.KeyCode
		Dim Shift As Integer = e.KeyData \ &H10000
		Dim ErrMessage As String
		
		If Not LoadFlag Then _
			Call ChkCustomVal(CMB_CustomList)
		
		If Me.OPT_Type_Smooth.Checked Or Me.OPT_Type_Standard.Checked Or Me.OPT_Type_Mitre.Checked Then
			If KeyCode = 46 Or KeyCode = 45 Then
				ErrMessage = "Standard bend losses cannot be modified. To enter a custom loss coefficient select the Custom type bend."
			End If
		ElseIf Me.OPT_Type_User.Checked Then 
		ElseIf Me.OPT_Type_3K.Checked Then 
			If KeyCode = 46 Or KeyCode = 45 Then
				ErrMessage = "3-K bend losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type."
			End If
		ElseIf Me.OPT_Type_EquivLength.Checked Then
		End If
		If Not String.IsNullOrEmpty(ErrMessage) Then
			Call ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
			KeyCode = 0
			e.SuppressKeyPress = True
		End If
	End Sub
	
	''' <summary>
	''' Differs from the TXT_Loss handler in one case: equivalent length blocks every character in
	''' this box, whatever the combo selection is.
	''' </summary>
	Private Sub TXT_Loss2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss2.KeyPress
		Dim KeyAscii As Integer = Convert.ToInt32(e.KeyChar)
		Dim ErrMessage As String
		
		'*** Reject keypresses that make no sense ***
		
		'** Loss should not be modified on standard elbows or tees
		If Me.OPT_Type_Smooth.Checked Or Me.OPT_Type_Standard.Checked Or Me.OPT_Type_Mitre.Checked Then
			ErrMessage = "Standard bend losses cannot be modified. To enter a custom loss coefficient select the Custom type bend."
		ElseIf Me.OPT_Type_User.Checked Then 
		ElseIf Me.OPT_Type_3K.Checked Then 
			If Me.CMB_AltLossSelections.AFTListSelectedValue <> 16 Then
				ErrMessage = "3-K bend losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type."
			End If
		ElseIf Me.OPT_Type_EquivLength.Checked Then 
			ErrMessage = "The Adjusted Equivalent Length bend losses cannot be modified."
		End If
		If Not String.IsNullOrEmpty(ErrMessage) Then
			Call ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
			KeyAscii = 0
		End If
		e.KeyChar = Convert.ToChar(KeyAscii)
		If KeyAscii = 0 Then e.Handled = True
	End Sub
	
	''' <summary>
	''' Follows the TXT_Loss KeyDown rules exactly.
	''' </summary>
	Private Sub TXT_Loss3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss3.KeyDown
		Dim KeyCode As Integer = e.KeyCode
		Dim Shift As Integer = e.KeyData \ &H10000
		Dim ErrMessage As String
		
		If Not LoadFlag Then _
			Call ChkCustomVal(CMB_CustomList)
		
		If Me.OPT_Type_Smooth.Checked Or Me.OPT_Type_Standard.Checked Or Me.OPT_Type_Mitre.Checked Then
			If KeyCode = 46 Or KeyCode = 45 Then
				ErrMessage = "Standard bend losses cannot be modified. To enter a custom loss coefficient select the Custom type bend."
			End If
		ElseIf Me.OPT_Type_User.Checked Then 
		ElseIf Me.OPT_Type_3K.Checked Then 
			If KeyCode = 46 Or KeyCode = 45 Then
				ErrMessage = "3-K bend losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type."
			End If
		ElseIf Me.OPT_Type_EquivLength.Checked AndAlso (KeyCode = 46 Or KeyCode = 45) Then
			ErrMessage = "Equivalent Length bend losses cannot be modified. To enter custom loss coefficients select the User Defined type."
		End If
		If Not String.IsNullOrEmpty(ErrMessage) Then
			Call ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
			KeyCode = 0
			e.SuppressKeyPress = True
		End If
	End Sub
	
	''' <summary>
	''' Follows the TXT_Loss KeyPress rules exactly, including the combo values 16 and 3.
	''' </summary>
	Private Sub TXT_Loss3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss3.KeyPress
		Dim KeyAscii As Integer = Convert.ToInt32(e.KeyChar)
		Dim ErrMessage As String
		
		'*** Reject keypresses that make no sense ***
		
		'** Loss should not be modified on standard elbows or tees
		If Me.OPT_Type_Smooth.Checked Or Me.OPT_Type_Standard.Checked Or Me.OPT_Type_Mitre.Checked Then
			ErrMessage = "Standard bend losses cannot be modified. To enter a custom loss coefficient select the Custom type bend."
		ElseIf Me.OPT_Type_User.Checked Then 
		ElseIf Me.OPT_Type_3K.Checked Then 
			If Me.CMB_AltLossSelections.AFTListSelectedValue <> 16 Then
				ErrMessage = "3-K bend losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type."
			End If
		ElseIf Me.OPT_Type_EquivLength.Checked AndAlso Me.CMB_AltLossSelections.AFTListSelectedValue <> 3 Then
			ErrMessage = "Equivalent Length bend losses cannot be modified. To enter custom loss coefficients select the User Defined type."
		End If
		If Not String.IsNullOrEmpty(ErrMessage) Then
			Call ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
			KeyAscii = 0
		End If
		e.KeyChar = Convert.ToChar(KeyAscii)
		If KeyAscii = 0 Then e.Handled = True
	End Sub
	
	''' <summary>
	''' The loss box is cleared on every leave, even when R/D is blank. Values below 0.5 are
	''' rejected, and a negative entry is flipped (-2 becomes 2) so the next leave accepts it.
	''' Values of 0.5 or more recompute the loss; values over 20 are kept but trigger a warning
	''' after the recompute, for example 25.
	''' </summary>
	Private Sub TXT_R_D_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_R_D.Leave
		Dim ErrMessage As String
		Dim WarningMessage As System.Text.StringBuilder
		
		If EXE_Mode Then On Error Resume Next
		
		Err.Clear()
		
		Me.TXT_Loss.Text = ""
		If Not String.IsNullOrWhiteSpace(Me.TXT_R_D.Text) Then
			If CSingle(Me.TXT_R_D.Text, False, False) < 0.5 Then
				ErrMessage = "R/d ratios less than 0.5 are not physically meaningful. Please enter a new r/d ratio that is 0.5 or greater."
				Call ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
				If CSingle(Me.TXT_R_D.Text, False, False) < 0 Then _
					Me.TXT_R_D.Text = ToSTR(- CSingle(Me.TXT_R_D.Text, False, False))
				Me.TAB_Specs.SelectedIndex = 0
				Me.TXT_R_D.Focus()
				Me.TXT_R_D.SelectionStart = 0
				Me.TXT_R_D.SelectionLength = Me.TXT_R_D.Text.Length
				CloseFormFlag = False
			Else
				Call UpdateLossValue()
				If CSingle(Me.TXT_R_D.Text, False, False) > 20 Then
					WarningMessage = New System.Text.StringBuilder()
					WarningMessage.Append("R/d ratios greater than 20 are outside the data range used by ").Append(AFTAppName).Append(". The value returned was extrapolated.")
					Call ShowMessage(WarningMessage.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, - 1, MessageBoxDefaultButton.Button1, Nothing)
				End If
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' The loss shown depends on the base area, so it is recomputed whenever the box loses focus.
	''' </summary>
	Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
		
		Call UpdateLossValue()
	End Sub
	
	''' <summary>
	''' For the user type the loss box is left alone. For other types it is cleared and refilled
	''' only when an upstream pipe is connected: a smooth elbow with blank R/D shows nothing, one
	''' with R/D under 1 shows "func(Re)", and any other case shows Calculate_K.
	''' </summary>
	Private Sub UpdateLossValue()
		Dim LossValue As Single
		Dim PipeIndex As Integer
		If Not Me.OPT_Type_User.Checked Then
			Me.TXT_Loss.Text = ""
			If Not EmptyString(Me.LBL_ConnectedPipe_Upstream.Text) Then _
				PipeIndex = PipeIndexFromTag(CInteger(Me.LBL_ConnectedPipe_Upstream.Text, False))
			' LossValue starts at -1, so a pipe without diameter units, or a negative K, leaves
			' the box blank.
			LossValue = - 1
			If PipeIndex > 0 Then
				If Me.OPT_Type_Smooth.Checked And String.IsNullOrWhiteSpace(Me.TXT_R_D.Text) Then
					Me.TXT_Loss.Text = ""
				ElseIf Me.OPT_Type_Smooth.Checked And CSingle(Me.TXT_R_D.Text, False, False) < 1 Then
					Me.TXT_Loss.Text = "func(Re)"
				Else
					If UnitsExist(PipeObj(PipeIndex).IDUnits) Then _
						LossValue = Calculate_K(PipeIndex)
					If LossValue >= 0 Then
						Me.TXT_Loss.Text = FormatStandard(LossValue, True)
					Else
						Me.TXT_Loss.Text = ""
					End If
				End If
			End If
		End If
	End Sub
	
	Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
		mAddTime.Visible = False
		' Hides the mAddTime item, then opens the grid menu just below the button by offsetting it
		' by the button's height.
		Me.mEditGrid.Show(CType(Sender, Control), 0, CType(Sender, Button).Height)
	End Sub
	
	Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
		
		
	End Sub
	
	Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
		
		' Clears the shared focus row and column once a cell edit finishes.
		RowOnFocus = 0
		ColOnFocus = 0
		
	End Sub
	
	Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
		
	End Sub
	
	Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
		' On Ctrl+V during a cell edit, focus moves to the button before the paste, so the
		' clipboard goes through SpecWindowPasteMultipliers into the grid instead of into the cell
		' editor.
		If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
			BTN_EditLossGrid.Focus()
			Call SpecWindowPasteMultipliers(GRD_LossMultiplier)
		End If
		
	End Sub
End Class
