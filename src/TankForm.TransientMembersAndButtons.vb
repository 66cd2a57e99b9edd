' Backs the tank junction editing form and manages the form's temporary junction copy. Transient
' members of the form interface return either the form's own first and second transient controls
' or new unparented controls. OK and Jump both commit through UnloadJctData: it validates with
' DataOnCloseOK, moves control values into FormJctObj, and then copies FormJctObj into
' JctObj(CurrentJctIndex). LoadFlag is shared state. It is set while controls are refilled so that
' the combo-box change handlers return early instead of loading again. Option Compare Text makes
' string tests such as "(None)" and "Parent Junction Data" case-insensitive.
Option Compare Text
#Region "Imports"
Imports EllipseInterface
Imports C1.Win.C1FlexGrid
Imports AnalysisServiceCore
Imports Arrow_Common
#End Region

Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

#Region "Form Specific Code"

#Region "Class Level Declarations"

	''' <summary>
	''' Declared WithEvents so that the Handles clauses below can attach to these controls.
	''' </summary>
	Public WithEvents CMB_SameAs As AFTComboBox
	Public WithEvents BTN_Jump As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents TXT_JctNumber As System.Windows.Forms.TextBox
	Public WithEvents CMB_CustomList As AFTComboBox
	Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
	Public WithEvents LBL_SameAs As System.Windows.Forms.Label
	Public WithEvents LBL_CustomList As System.Windows.Forms.Label
#End Region

	''' <summary>
	''' Returns the form's own first transient tab page, so callers working through the interface
	''' change the controls on screen.
	''' </summary>
	Public ReadOnly Property cTAB_TransientData_FirstTransient() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_FirstTransient
		Get
			Return TAB_TransientData_FirstTransient
		End Get
	End Property

	Public ReadOnly Property cFRM_TransientTab_FirstTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_FirstTransient
		Get
			Return FRM_TransientTab_FirstTransient
		End Get
	End Property

	Public ReadOnly Property cGRD_TransientData_FirstTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_FirstTransient
		Get
			Return GRD_TransientData_FirstTransient
		End Get
	End Property

	Public ReadOnly Property cBTN_EditTransGrid_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_FirstTransient
		Get
			Return BTN_EditTransGrid_FirstTransient
		End Get
	End Property

	Public ReadOnly Property cBTN_ShowGraph_FirstTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_FirstTransient
		Get
			Return BTN_ShowGraph_FirstTransient
		End Get
	End Property

	Public ReadOnly Property cCHK_RepeatTransient_FirstTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_FirstTransient
		Get
			Return CHK_RepeatTransient_FirstTransient
		End Get
	End Property

	Public ReadOnly Property cTAB_TransientData_SecondTransient() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_TransientData_SecondTransient
		Get
			Return TAB_TransientData_SecondTransient
		End Get
	End Property

	Public ReadOnly Property cFRM_TransientTab_SecondTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_TransientTab_SecondTransient
		Get
			Return FRM_TransientTab_SecondTransient
		End Get
	End Property

	Public ReadOnly Property cGRD_TransientData_SecondTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_TransientData_SecondTransient
		Get
			Return GRD_TransientData_SecondTransient
		End Get
	End Property

	Public ReadOnly Property cBTN_EditTransGrid_SecondTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditTransGrid_SecondTransient
		Get
			Return BTN_EditTransGrid_SecondTransient
		End Get
	End Property

	Public ReadOnly Property cBTN_ShowGraph_SecondTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowGraph_SecondTransient
		Get
			Return BTN_ShowGraph_SecondTransient
		End Get
	End Property

	Public ReadOnly Property cCHK_RepeatTransient_SecondTransient() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionTransientform.cCHK_RepeatTransient_SecondTransient
		Get
			Return CHK_RepeatTransient_SecondTransient
		End Get
	End Property

	''' <summary>
	''' Each read creates a new RadioButton that is not on the form, so any state set on it is not
	''' kept for the next read.
	''' </summary>
	Public ReadOnly Property cOPT_AbsoluteTransientFailure_Absolute() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Absolute
		Get
			Return New System.Windows.Forms.RadioButton()
		End Get
	End Property

	Public ReadOnly Property cOPT_AbsoluteTransientFailure_Relative() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionTransientform.cOPT_AbsoluteTransientFailure_Relative
		Get
			Return New System.Windows.Forms.RadioButton()
		End Get
	End Property

	''' <summary>
	''' All failure-transient members follow the same pattern: every call returns a new control that
	''' is not attached to this form.
	''' </summary>
	Public ReadOnly Property cTAB_FailureTransientData_ClosingTransient() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_ClosingTransient
		Get
			Return New RENVEVIATabPage()
		End Get
	End Property

	Public ReadOnly Property cFRM_FailureTransientTab_ClosingTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_ClosingTransient
		Get
			Return New System.Windows.Forms.Panel()
		End Get
	End Property

	Public ReadOnly Property cGRD_FailureTransientData_ClosingTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_ClosingTransient
		Get
			Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
		End Get
	End Property

	Public ReadOnly Property cBTN_EditFailureTransGrid_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_ClosingTransient
		Get
			Return New System.Windows.Forms.Button()
		End Get
	End Property

	Public ReadOnly Property cBTN_ShowFailureGraph_ClosingTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_ClosingTransient
		Get
			Return New System.Windows.Forms.Button()
		End Get
	End Property

	Public ReadOnly Property cTAB_FailureTransientData_OpeningTransient() As RENVEVIATabPage Implements JUNCTION.iCommonJunctionTransientform.cTAB_FailureTransientData_OpeningTransient
		Get
			Return New RENVEVIATabPage()
		End Get
	End Property

	Public ReadOnly Property cFRM_FailureTransientTab_OpeningTransient() As System.Windows.Forms.Panel Implements JUNCTION.iCommonJunctionTransientform.cFRM_FailureTransientTab_OpeningTransient
		Get
			Return New System.Windows.Forms.Panel()
		End Get
	End Property

	Public ReadOnly Property cGRD_FailureTransientData_OpeningTransient() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iCommonJunctionTransientform.cGRD_FailureTransientData_OpeningTransient
		Get
			Return New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
		End Get
	End Property

	Public ReadOnly Property cBTN_EditFailureTransGrid_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_EditFailureTransGrid_OpeningTransient
		Get
			Return New System.Windows.Forms.Button()
		End Get
	End Property

	Public ReadOnly Property cBTN_ShowFailureGraph_OpeningTransient() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionTransientform.cBTN_ShowFailureGraph_OpeningTransient
		Get
			Return New System.Windows.Forms.Button()
		End Get
	End Property

	''' <summary>
	''' Disposes the child controls as the form closes. Any exception is swallowed so that the close
	''' still completes.
	''' </summary>
	Private Sub FrmClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		Try
			CommonControls.DisposeControls(Me)
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Setting global-edit usage hides the status tab. No branch here shows the tab again if
	''' another usage is set afterwards.
	''' </summary>
	Public Property FormUsage() As GlobalMod.specwinUsageEnum
		Get
			Return mvarFormUsage
		End Get
		Set(value As GlobalMod.specwinUsageEnum)
			mvarFormUsage = value
			If mvarFormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
				TAB_Status.TabVisible = False
			End If
		End Set
	End Property

	''' <summary>
	''' This procedure is a wrapper for the transient tab status update...
	''' </summary>
	''' <remarks></remarks>
	Private Sub CheckTransientOnTab()
		' Only when the None option is checked does the status come from the first transient grid.
		' The grid data is loaded into a throwaway one-group data set, and the status is true when
		' its Y values vary. Otherwise the status is false.
		Dim EmptyRawData As CRawDataSet
		Dim TotalStatus As Boolean
		Dim TabObj As RENVEVIATabPage = TAB_Transient

		If OPT_ApplyTransient_None.Checked Then
			EmptyRawData = New CRawDataSet()
			With EmptyRawData
				.ResetNumYGroups(1)
				.XUnits = COMPDATA.ParameterData.PreferredUnits(24)
				.YUnits(1) = "None"
				.TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
				TotalStatus = .YDataVaries(1)
			End With
			EmptyRawData = Nothing
		Else
			TotalStatus = False
		End If

		' TabObj refers to TAB_Transient itself, so this line only trims the tab's own caption.
		TabObj.Text = TAB_Transient.Text.Trim()

		If TotalStatus Then
			TabObj.ImageIndex = 1
		Else
			' An ImageIndex of -1 removes the tab icon; index 1 is shown only when the transient
			' data varies.
			TabObj.ImageIndex = -1
		End If
		TabObj = Nothing
	End Sub

	''' <summary>
	''' Replaces the working copy with a fresh temporary junction of type 2. BTN_Jump_Click calls
	''' this before reloading the form for another junction of the same type.
	''' </summary>
	Private Sub SetFormObj()
		FormJctObj = Nothing
		FormJctObj = New CJctCommon()
		FormJctObj.InitializeJctType(2)
		FormJctObj.ThisIsATempObj = True
	End Sub

	Private Sub SetupReadOnly()
		BTN_OK.Visible = False
		BTN_Cancel.Text = "Close"
		BTN_Jump.Enabled = False
		CMB_SameAs.Enabled = False
		LBL_SameAs.Enabled = False
		CMB_CustomList.Enabled = False
		LBL_CustomList.Enabled = False
		' The read-only label takes the place of the hidden OK button.
		With LBL_ReadOnly
			.Left = BTN_OK.Left
			.Top = BTN_OK.Top
			.Visible = True
		End With
	End Sub

	''' <summary>
	''' Loads a custom junction into the working copy while LoadFlag suppresses the change handlers.
	''' The steps run in order: prepare the custom data, copy it into FormJctObj, snapshot
	''' OriginalCustomData, transfer optimization and transient data, and release the custom data.
	''' Load_TankData then refreshes the controls.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
		If EXE_Mode Then On Error Resume Next
		Dim CustomJctType As Integer
		Dim DefaultMagnitude As String = ""

		LoadFlag = True
		With CustomJctObj(CustomIndex)
			.SetUpCustomData(CustomJctType, DefaultMagnitude)

			FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
			' The snapshot is taken after the custom junction is applied and before the
			' optimization and transient data are transferred.
			OriginalCustomData = FormJctObj.JTank.BuildJctTypeData(True)
			FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
			TransferOptimizationData()
			TransferTransientData()
			.UnloadCustomData()
		End With
		Load_TankData()
		LoadFlag = False

		' Highlighting is refreshed against the reloaded controls only when it is on.
		If HighlightOn Then
			ToggleHighlightTwice()
		End If

	End Sub

	''' <summary>
	''' Closes without transferring any form data. For a real junction (index above 0), the design
	''' alerts saved in SaveDAIDs are put back first.
	''' </summary>
	Private Sub BTN_Cancel_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Cancel.Click
		Cancelled = True
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		SuppressClearOutput = False
		If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
		Close()
	End Sub

	''' <summary>
	''' Clearing the notes also updates the notes tab indicator, which the Leave handler does too.
	''' </summary>
	Private Sub BTN_ClearText_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_ClearText.Click
		TXT_Notes.Text = ""
		CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
	End Sub

	Private Sub TXT_Notes_Leave(eventSender As Object, eventArgs As EventArgs) Handles TXT_Notes.Leave
		CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
	End Sub

	Private Sub BTN_Help_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Help.Click
		Get_Help(614)
	End Sub

	''' <summary>
	''' Commits the current edits first. If validation fails, any pending jump target is cleared and
	''' the form stays open. Otherwise the jump target comes either from the FindFrm dialog or from
	''' a pending JumpToPipeIndex or JumpToJctIndex.
	''' </summary>
	Private Sub BTN_Jump_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Jump.Click
		Dim TheObj As New FindFrm()

		If EXE_Mode Then On Error Resume Next
		If Not UnloadJctData() Then
			JumpToJctIndex = 0
			JumpToPipeIndex = 0
			TheObj.Dispose()
			Exit Sub
		End If

		Dim BaseCaptionObjIndex As Integer = CurrentJctIndex

		With TheObj
			' The dialog is shown only when no target is pending. With a preset target it is never
			' shown, so its DialogResult stays None rather than Cancel.
			If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
				.ShowJump(Me)
				TheObj.ShowDialog(Me)
			ElseIf JumpToPipeIndex > 0 Then
				.JumpToPipeIndex = JumpToPipeIndex
				.JumpToJctIndex = 0
			ElseIf JumpToJctIndex > 0 Then
				.JumpToPipeIndex = 0
				.JumpToJctIndex = JumpToJctIndex
			End If
		End With

		' At this point the edits are already copied into JctObj. Cancel is disabled both when the
		' user cancels the jump and when the user picks the same junction.
		If TheObj.DialogResult = System.Windows.Forms.DialogResult.Cancel Or TheObj.JumpToJctIndex = BaseCaptionObjIndex Then
			BTN_Cancel.Enabled = False
			JumpToPipeIndex = 0
			JumpToJctIndex = 0
		Else
			If TheObj.JumpToJctIndex > 0 Then
				' A junction of the same type is reloaded in this form. Any other junction type,
				' or a pipe, sets DialogResult OK and closes so the caller can act on the stored
				' target.
				If JctObj(TheObj.JumpToJctIndex).JctType = JctObj(BaseCaptionObjIndex).JctType Then
					SetFormObj()
					CurrentJctIndex = TheObj.JumpToJctIndex
					FORMInput.JumpToJctIndex = CurrentJctIndex
					SelectObjectGraphics(CurrentJctIndex, False)
					New_JctLoad()
					JumpToPipeIndex = 0
					JumpToJctIndex = 0
				Else
					JumpToJctIndex = TheObj.JumpToJctIndex
					JumpToPipeIndex = TheObj.JumpToPipeIndex
					FORMInput.JumpToJctIndex = JumpToJctIndex
					SelectObjectGraphics(JumpToJctIndex, False)
					DialogResult = System.Windows.Forms.DialogResult.OK
					Close()
				End If
			Else
				JumpToJctIndex = TheObj.JumpToJctIndex
				JumpToPipeIndex = TheObj.JumpToPipeIndex
				FORMInput.JumpToPipeIndex = JumpToPipeIndex
				' Pipes are selected with a negated index, so pipe 5 is passed as -5.
				SelectObjectGraphics(-JumpToPipeIndex, False)
				DialogResult = System.Windows.Forms.DialogResult.OK
				Close()
			End If
		End If
		TheObj.Dispose()
	End Sub

	Private Sub BTN_ChangeIcon_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_ChangeIcon.Click
		ChangeJctIcon(IMG_Icon, FormJctObj)
	End Sub

	''' <summary>
	''' Copies the current cell to every data row of the same column, and only for columns 2 and 3.
	''' With Rows = 4, rows 1 to 3 receive the text and header row 0 is left unchanged.
	''' </summary>
	Private Sub BTN_MakePipesSame_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_MakePipesSame.Click
		With GRD_PipeData
			If Not (.Col = 2 Or .Col = 3) Then
				Exit Sub
			End If
			Dim Repeater As Integer
			Dim CopyText As String
			CopyText = .TextMatrix(.Row, .Col)
			For Repeater = 1 To .Rows - 1
				.TextMatrix(Repeater, .Col) = CopyText
			Next
		End With
	End Sub

	Private Sub BTN_OK_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_OK.Click
		If EXE_Mode Then On Error Resume Next
		If Not UnloadJctData() Then
			Exit Sub
		End If
		DialogResult = System.Windows.Forms.DialogResult.OK
		Close()
	End Sub

	''' <summary>
	''' Returns False, without touching JctObj, when validation aborts or the save-state check
	''' reports ERROR_RETURN. In that case Transfer_Tank_Data has already updated FormJctObj.
	''' </summary>
	Private Function UnloadJctData() As Boolean
		If EXE_Mode Then On Error Resume Next
		If DataOnCloseOK() = 0 Then
			UnloadJctData = False
			Exit Function
		End If
		Transfer_Tank_Data(True)
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
			If ModelSavedStateAfterClose = ModelSaveFlagEnum.ERROR_RETURN Then
				ModelSavedStateAfterClose = ModelSavedFlag
				UnloadJctData = False
				Exit Function
			End If
		End If
		' Not binds looser than = and tighter than And. A graphics change is flagged only when the
		' image size differs and the junction is selected.
		If Not FormJctObj.ImageSize = JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
			GraphicsChange = True
		End If
		' Copy mode 2 writes the working copy back into the real junction. Final spec transfer
		' follows only in normal usage.
		JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			DoFinalJctSpecXfer(CurrentJctIndex)
		End If
		With JctObj(CurrentJctIndex)
			' When ElevationSpecified is 2, this junction's elevation and units are stored as the
			' last ones used.
			If CompData.ParameterData.ElevationSpecified = 2 Then
				CompData.ParameterData.LastElevation = .Elevation
				CompData.ParameterData.LastElevationUnits = .ElevationUnits
			End If
		End With
		UnloadJctData = True
	End Function

	''' <summary>
	''' Ignores "(None)" and an empty selection, and the LoadFlag guard stops re-entry while loading
	''' sets the combo. An index of 0 or below is reported as not found and clears LoadFlag. On
	''' success LoadDataFromCustomObj clears it.
	''' </summary>
	Private Sub CMB_CustomList_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles CMB_CustomList.SelectedIndexChanged
		Try
			If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
			If LoadFlag Then Exit Sub
			LoadFlag = True
			Dim CustomIndex As Integer = GetCustomCompIndex(CMB_CustomList.Text)
			If CustomIndex <= 0 Then
				Call ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				LoadFlag = False
				Exit Sub
			Else
				LoadDataFromCustomObj(CustomIndex)
			End If
		Catch ex As Exception
			Call ShowMessage(ex, Me, "")
		End Try
	End Sub

	Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
		Try
			LoadDataFromCustomObj(CustomIndex)
		Catch ex As Exception
			Call ShowMessage(ex, Me, "")
		End Try
	End Sub

	''' <summary>
	''' Marks every keypress as handled, so the list can only be changed by selection.
	''' </summary>
	Private Sub CMB_SameAs_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
		e.Handled = True
	End Sub

	''' <summary>
	''' "Parent Junction Data" at list position 0 copies from the parent with tag 0. Any other entry
	''' copies from that junction by its Number, and choosing the current junction does nothing.
	''' </summary>
	Private Sub CMB_SameAs_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles CMB_SameAs.SelectedIndexChanged
		Dim OtherIndex As Integer
		Dim OtherTag As Integer
		Dim TempString As String

		If EXE_Mode Then On Error Resume Next
		If LoadFlag Then Exit Sub
		With CMB_SameAs
			TempString = .Text
			If TempString = "" Then Exit Sub

			Dim ParentDataFlag As Boolean = TempString = "Parent Junction Data"
			If ParentDataFlag And CMB_SameAs.AFTListGetIndex(CMB_SameAs.SelectedItem.value) = 0 Then
				OtherIndex = CMB_SameAs.AFTListSelectedValue()
				CopyOtherJct(OtherIndex, 0, True)
			Else
				OtherIndex = CMB_SameAs.AFTListSelectedValue()
				OtherTag = JctObj(OtherIndex).Number
				If OtherIndex = CurrentJctIndex Then Exit Sub
				CopyOtherJct(OtherIndex, OtherTag, False)
			End If
			' Clearing the selection lets the same entry be chosen again, because
			' SelectedIndexChanged fires only when the index changes.
			.SelectedIndex = -1
		End With
		If HighlightOn Then
			ToggleHighlightTwice()
		End If

	End Sub

	''' <summary>
	''' Uses JctObj(0) as the scratch slot for the same-as dialog. The current form data is copied
	''' in with mode 1, and if the dialog is not cancelled the result is read back from JctObj(0)
	''' with mode 5. The slot is rebuilt beforehand and cleared afterwards only when CurrentJctIndex
	''' is above 0; when it is 0 the slot is left in place.
	''' </summary>
	Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
		Dim FrmSame As PipeSameAsForm

		If EXE_Mode Then On Error Resume Next
		If OtherJctIndex = 0 Then Exit Sub
		' A parent copy needs a real junction, so it is refused when CurrentJctIndex is 0.
		If CopyParentData And CurrentJctIndex = 0 Then Exit Sub
		If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			JctObj(0).InitializeJctType(2)
		End If

		' The controls are pushed into FormJctObj first so that the scratch slot holds the
		' current, unsaved values.
		Transfer_Tank_Data(False)

		JctObj(0).CopyMeFrom(FormJctObj, 1)

		FrmSame = New PipeSameAsForm

		With FrmSame
			.OtherObjTag = OtherJctTag
			.OtherObjIndex = OtherJctIndex
			If CopyParentData Then
				.OtherJctType = FormJctObj.JctType
				.ShowJctSameAsParent(Me)
			Else
				.ShowJctSameAs(Me)
			End If
			If .Cancelled Then
				If CurrentJctIndex > 0 Then
					JctObj(0) = Nothing
				End If
				FrmSame = Nothing
				Exit Sub
			End If
		End With

		FrmSame = Nothing
		FormJctObj.CopyMeFrom(JctObj(0), 5)
		' LoadFlag stays set while the controls are refilled, so the combo handlers do not fire a
		' second copy.
		LoadFlag = True
		Load_TankData()
		LoadFlag = False
		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
		End If
		If HighlightOn Then
			ToggleHighlightTwice()
		End If

	End Sub

	''' <summary>
	''' Returns -1 when closing may proceed and 0 to abort. Every check runs and adds to AbortFlag,
	''' so all problems are reported in a single pass. An exception after the first assignment
	''' leaves the result at -1.
	''' </summary>
	Private Function DataOnCloseOK() As Integer
		Dim AbortFlag As Boolean
		Dim ErrorMessage As New System.Text.StringBuilder

		Try
			DataOnCloseOK = -1
			CloseFormFlag = True

			AbortFlag = False

			If CurrentJctIndex > 0 Then
				' A blank junction number is restored from the stored Number instead of being
				' validated.
				If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
					TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
				Else
					ChkJctNum(Me, AbortFlag)
				End If
			End If

			CheckSpecWinPressure(TXT_TankPressure, CMB_TankPressureUnits, "Pressure", AbortFlag, True)
			If OPT_HeatType_Temperature.Checked Then
				CheckSpecWinTemperature(TXT_TankTemperature, CMB_TankTemperatureUnits, AbortFlag)
			ElseIf OPT_HeatType_Enthalpy.Checked Then
				CheckSpecWinEnthalpy(TXT_TankTemperature, CMB_TankTemperatureUnits, AbortFlag)
			End If

			CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.MagnitudeValueTypeInteger, 0, magnitudeValueTypeEnum.MagnitudeValueTypeFloat, AbortFlag, False)

			' The warning needs a finite closed reservoir, a blank maximum pressure, transient
			' model value 3 and data in the first transient grid. It only informs the user and
			' does not abort.
			Dim HasMaxPressureValue As Boolean = OPT_ReservoirModel_FiniteClosed.Checked And String.IsNullOrEmpty(TXT_MaxPressure.Text) And CMB_TransientModel.AFTListSelectedValue = 3
			Dim TransientGridHasData As Boolean = GridHasData(GRD_TransientData_FirstTransient, 1, 1, 2, True)

			If HasMaxPressureValue And TransientGridHasData Then
				ErrorMessage.Clear()
				ErrorMessage.AppendLine("Transient relief pressure data is entered but no Limit Maximum Pressure was entered. Transient data will not be saved.")
				Call ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			End If

			' CloseFormFlag is set True at the start. If it is False after the checks, the close
			' is aborted.
			If Not CloseFormFlag Then AbortFlag = True

			If AbortFlag Then
				DataOnCloseOK = 0
			End If

		Catch ex As Exception
			Call ShowMessage(ex, Me, "")
		End Try
	End Function

	''' <summary>
	''' Pushes the controls into FormJctObj before listing its undefined items, so the list reflects
	''' unsaved edits.
	''' </summary>
	Private Sub UpdateStatusList()
		If EXE_Mode Then On Error Resume Next
		Transfer_Tank_Data(False)
		FormJctObj.ShowSpecWindowStatus(LST_Undefined)
	End Sub

	''' <summary>
	''' A double-click on the form is treated as an F2 key press.
	''' </summary>
	Private Sub TankForm_DoubleClick(eventSender As Object, eventArgs As EventArgs) Handles Me.DoubleClick
		TankForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
	End Sub

	Private Sub CHK_DefaultIconSize_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
		' Does nothing until the form has been shown, so the initial load does not change the icon
		' size selection.
		If Not isShown Then Exit Sub

		LBL_IconSize.Enabled = Not CBoolean(ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled

		' Unchecking the default option selects the workspace's junction icon size. An index
		' lookup failure is ignored.
		If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Try
				CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
			Catch ex As Exception
			End Try
		End If

	End Sub
#End Region


End Class
