' Loads a venturi junction's stored data into this spec window, validates the entries when the
' window closes, and handles the user's edits, such as picking a custom component, copying from
' another junction, changing flow area units, toggling highlight and jumping between junctions.
' FormJctObj holds the working copy that the controls read from and write back to. JctObj(0)
' serves as a scratch slot for the Same As copy. LoadFlag marks code-driven loads so that change
' handlers skip their user-edit logic, and CopyOtherJct wraps Load_VenturiData in it.
' FindAreaDimensions caches the upstream and downstream pipe areas that the flow area units
' handler checks against. Option Compare Text makes the string tests below, such as "(None)" and
' "Undefined", case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EstoolsImportWizardNET
Imports DevExpress.Spreadsheet
Imports DevExpress.Office.Utils
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports ArrowCommonCode
Imports C1.Win.C1FlexGrid.Classic
Imports System.IO

Partial Friend Class VenturiForm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Loads a saved custom component into the form when the user picks one; a "(None)" entry or no
    ''' selection does nothing. LoadFlag is cleared here only on the branch where the lookup fails.
    ''' </summary>
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
		Try
			If ((CMB_CustomList.Text = "(None)") Or (CMB_CustomList.SelectedIndex < 0)) Then Exit Sub

			' A load already in progress blocks re-entry, because loading custom data changes
			' controls whose own handlers would otherwise run again.
			If LoadFlag = True Then Exit Sub
			LoadFlag = True
			Dim CustomObjIndex As Integer

			CustomObjIndex = GetCustomCompIndex(CMB_CustomList.Text)
			' A returned index of zero or less means the name was not found in the user database.
			If CustomObjIndex <= 0 Then
                ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				LoadFlag = False
				Exit Sub
			End If
			LoadDataFromCustomObj(CustomObjIndex)

		Catch ex As Exception

			Call ShowMessage(ex, Me, "")

		End Try
	End Sub
    ''' <summary>
    ''' Rescales the entered flow area to square feet and keeps it no larger than the cached
    ''' upstream pipe area. For example, an upstream area of 0.2 ft² and a new area of 0.05 ft² give
    ''' a ratio label of 0.25000, while 0.3 ft² is rejected.
    ''' </summary>
    Private Sub CMB_FlowAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowAreaUnits.SelectedIndexChanged


		Dim NewFlowArea As Single
		Try


			' ChkCustomVal runs only for user-driven changes; during a programmatic load LoadFlag
			' is True and it is skipped.
			If LoadFlag = False Then ChkCustomVal(CMB_CustomList)

			NewFlowArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
			' An UpstreamPipeArea of zero, meaning no upstream pipe was found, skips the size
			' check altogether.
			If UpstreamPipeArea > 0 Then
				If NewFlowArea > UpstreamPipeArea Then
					LBL_AreaRatioUpstream.Text = "0.00000"
                    ShowMessage("Venturi area cannot be larger than the upstream pipe area.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					' The rejected value is cleared and the handler returns before
					' FindAreaDimensions, so the ratio label keeps the 0.00000 set above.
					TXT_FlowArea.Text = ""
                    CloseFormFlag = False
                    Exit Sub
				Else
					LBL_AreaRatioUpstream.Text = Format(NewFlowArea / UpstreamPipeArea, "0.00000")
				End If
			End If

			' Recomputes both pipe areas and overwrites the ratio label with FindAreaDimensions'
			' own result, which shows "Undefined" when there is no upstream pipe.
			Call FindAreaDimensions()

		Catch ex As Exception

			Call ShowMessage(ex, Me, "")

		End Try
	End Sub
    Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
		'==========================================================================================
		' Only let the user click; don't let them type in a value
		'==========================================================================================
		e.Handled = True

	End Sub

	''' <summary>
	''' Copies data from the junction picked in the Same As list. Index 0 showing "Parent Junction
	''' Data" copies from the parent with tag 0. Any other pick passes that junction's number, and
	''' picking the junction being edited does nothing. In EXE mode, errors exit silently through
	''' PROC_EXIT.
	''' </summary>
	Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

		If EXE_Mode Then On Error GoTo PROC_ERR
		If LoadFlag = True Then Exit Sub

        Dim otherIndex, otherTag As Integer
        Dim otherText As String = CMB_SameAs.Text
        If String.IsNullOrEmpty(otherText) Then Exit Sub
        If otherText = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            otherIndex = CMB_SameAs.AFTListSelectedValue()
            CopyOtherJct(otherIndex, 0, True)
        Else
            otherIndex = CMB_SameAs.AFTListSelectedValue()
            otherTag = JctObj(otherIndex).Number
            If otherIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(otherIndex, otherTag, False)
        End If

        ' Clearing the selection lets the user pick the same entry again, since a combo raises
        ' SelectedIndexChanged only when the index actually changes.
        CMB_SameAs.SelectedIndex = -1
        ' HighlightOn holds -1 (the VB True value flipped by the F2 handler) while highlighting is
        ' on.
        If HighlightOn = -1 Then Call ToggleHighlightTwice()

PROC_EXIT:
		Exit Sub

PROC_ERR:
		Resume PROC_EXIT

	End Sub
    ''' <summary>
    ''' Copies another junction's data through the PipeSameAsForm dialog, using JctObj(0) as a
    ''' scratch object. The current screen values go into FormJctObj and then into JctObj(0). After
    ''' the dialog closes without cancelling, JctObj(0) is copied back into FormJctObj and the
    ''' controls are reloaded from it.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)


        If EXE_Mode Then On Error Resume Next

        'Declare variables
        '-----------------------------------------------------------------------------------
        Dim OtherPipeForm As PipeSameAsForm

        'Trap for problems
        '-----------------------------------------------------------------------------------
        If OtherJctIndex = 0 Then Exit Sub
        ' A parent copy needs an existing junction, so a new junction (index 0) cannot use it.
        If CopyParentData = True And CurrentJctIndex = 0 Then Exit Sub

        'Set up the junction object
        '-----------------------------------------------------------------------------------
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType((JctType.jctVenturi))
        End If
        ' Pushing the on-screen values into FormJctObj first makes unsaved edits part of the
        ' object the dialog starts from.
        Call Transfer_Venturi_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, JctCompsToCopyEnum.jctCopySame)

        '-----------------------------------------------------------------------------------
        ' Ask the user which junction data should be used
        '-----------------------------------------------------------------------------------
        OtherPipeForm = New PipeSameAsForm()
        With OtherPipeForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData = True Then
                .OtherJctType = FormJctObj.JctType
                Call .ShowJctSameAsParent(Me)
            Else
                Call .ShowJctSameAs(Me)
            End If

            '----------------------------------------------------------------------------------
            ' If the form is cancelled get out.
            '----------------------------------------------------------------------------------
            If .Cancelled Then
                ' On cancel FormJctObj is left untouched, and the scratch slot is released only
                ' when it was built for an existing junction.
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                OtherPipeForm = Nothing
                Exit Sub
            End If

        End With
        OtherPipeForm = Nothing
        FormJctObj.CopyMeFrom(JctObj(0), JctCompsToCopyEnum.jctCopySame)

        '--------------------------------------------------------------------------------------
        ' Load the venturi junction data
        '--------------------------------------------------------------------------------------
        LoadFlag = True
        ' LoadFlag is held True around the reload so the change handlers fired by filling controls
        ' skip their user-edit logic, such as ChkCustomVal.
        Call Load_VenturiData()
        LoadFlag = False

        ' Releases the scratch slot in the same case as the cancel path above.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = -1 Then Call ToggleHighlightTwice()

    End Sub
	''' <summary>
	''' Returns -1 when every check passes and 0 when any check reports an error or clears
	''' CloseFormFlag. Because -1 is assigned first, an unexpected error in EXE mode shows a message
	''' and still returns -1.
	''' </summary>
	Private Function DataOnCloseOK() As Integer

		If EXE_Mode Then On Error GoTo PROC_ERR

		Dim ErrorsFound As Boolean

		DataOnCloseOK = -1

		CloseFormFlag = True
		ErrorsFound = False

		If CurrentJctIndex > 0 Then
			' A blank junction number is refilled from the stored junction; a typed one is checked
			' by ChkJctNum.
			If (TXT_JctNumber.Text = "") Then
				TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
			Else
                ChkJctNum(Me, ErrorsFound)
			End If
		End If

        If OPT_Loss_KConstant.Checked Then
            CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0.0#, magnitudeValueTypeEnum.magValueGreaterOrEqual, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
        ElseIf OPT_Loss_Cd.Checked Then
            ' The discharge coefficient must lie in the range (0, 1]; for example, 0 fails and 1.0
            ' passes.
            CheckParameterMagnitude(TXT_Loss, "Discharge Coefficent", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 1.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
        End If

        ' These boxes must be strictly greater than zero.
        CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", ErrorsFound, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrorsFound)
		' The flow area and base area boxes are checked only while enabled, so values hidden by
		' other options cannot block closing.
		If TXT_FlowArea.Enabled Then
            CheckParameterMagnitude(TXT_FlowArea, "Flow Area", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
		End If
		If TXT_UserBaseArea.Enabled Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0.0#, magnitudeValueTypeEnum.magValueGreaterThan, 0.0#, magnitudeValueTypeEnum.magValueLessOrEqual, ErrorsFound, False)
		End If

        ' A -1 from CheckRawData blocks the close through CloseFormFlag, and the overwrite flag is
        ' reset to 0.
        TempRawDataOverwrite = 0
        If Not TempRawDataObj Is Nothing Then
            CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If

		' Any step that cleared CloseFormFlag, including the raw data check, counts as an error.
		If Not CloseFormFlag Then ErrorsFound = True

		If ErrorsFound Then
			DataOnCloseOK = 0
			Exit Function
		End If

PROC_EXIT:
		Exit Function

PROC_ERR:
		Call ShowMessage(Me.Name & ": " & "DataOnCloseOK" & ": " & Err.Number & ": " & Err.Description)
		Resume PROC_EXIT

	End Function

	''' <summary>
	''' Works out the upstream and downstream pipe areas from the junction's two signed pipe
	''' numbers: positive marks upstream and negative marks downstream, with pipe slot 1 tested
	''' before slot 2. For example, PipeNumber(1) = -4 and PipeNumber(2) = 7 take the upstream area
	''' from pipe 7 and the downstream area from pipe 4. With no positive number the upstream area
	''' stays 0 and the ratio shows "Undefined".
	''' </summary>
	Private Sub FindAreaDimensions()


		If EXE_Mode Then On Error Resume Next

		Dim ConnectedPipeTag1 As Integer
		Dim ConnectedPipeTag2 As Integer
		Dim ConnectedPipeIndex1 As Integer
		Dim ConnectedPipeIndex2 As Integer
		Dim FlowArea As Single
		Dim UpstreamArea As Single
		Dim DownstreamArea As Single

		ConnectedPipeTag1 = FormJctObj.PipeNumber(1)
		ConnectedPipeTag2 = FormJctObj.PipeNumber(2)
		' The sign only encodes direction, so the absolute value is used to look up the pipe
		' index.
		ConnectedPipeIndex1 = PipeIndexFromTag(System.Math.Abs(ConnectedPipeTag1))
		ConnectedPipeIndex2 = PipeIndexFromTag(System.Math.Abs(ConnectedPipeTag2))

		FlowArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
        If ConnectedPipeTag1 > 0 Then
            UpstreamArea = PipeObj(ConnectedPipeIndex1).Area(diaChangeEnum.diaInput)
        ElseIf ConnectedPipeTag2 > 0 Then
            UpstreamArea = PipeObj(ConnectedPipeIndex2).Area(diaChangeEnum.diaInput)
        End If
        If ConnectedPipeTag1 < 0 Then
            DownstreamArea = PipeObj(ConnectedPipeIndex1).Area(diaChangeEnum.diaInput)
        ElseIf ConnectedPipeTag2 < 0 Then
            DownstreamArea = PipeObj(ConnectedPipeIndex2).Area(diaChangeEnum.diaInput)
        End If

        If UpstreamArea = 0 Then
            LBL_AreaRatioUpstream.Text = "Undefined"
        Else
            LBL_AreaRatioUpstream.Text = Format(FlowArea / UpstreamArea, "0.00000")
        End If

		' These cached areas feed the size check in the flow area units handler.
		UpstreamPipeArea = UpstreamArea
		DownstreamPipeArea = DownstreamArea

	End Sub
	''' <summary>
	''' Unchecking the default icon size enables the size combo and selects the workspace default;
	''' any failure in that lookup is ignored. The check state becomes an integer (0 unchecked, 1
	''' checked), so a checked box gives True and disables the label and combo.
	''' </summary>
	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
		LBL_IconSize.Enabled = Not CBoolean(ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If
	End Sub
    ''' <summary>
    ''' A double-click on the form acts like pressing F2.
    ''' </summary>
    Private Sub VenturiForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick

		Call VenturiForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))

	End Sub
    ''' <summary>
    ''' F2 toggles highlighting, Ctrl+K returns at once, F5 jumps to another junction, and F1 opens
    ''' help.
    ''' </summary>
    Private Sub VenturiForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        If EXE_Mode Then On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            ' Not flips the integer flag between -1 and 0.
            HighlightOn = Not HighlightOn

            ' When the form's new state differs from the global highlight setting, the main
            ' window's highlight menu handler is called.
            If HighlightOn <> COMPDATA.ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)

            Dim highlightColor As Color
            Dim noHighlightColor As Color
            ' When highlighting is on, both colors are the highlight color, so read-only labels
            ' are shaded too. When it is off, editable boxes return to Window and read-only ones
            ' to Control.
            If HighlightOn = -1 Then
                highlightColor = GetHighlightColor()
                noHighlightColor = highlightColor
                LBL_AreaRatioUpstream.BackColor = highlightColor
                If LBL_AreaRatioUpstream.Text = "Undefined" Then
                    LBL_AreaRatioUpstream.BackColor = highlightColor
                End If
                Dim selectedArea As Integer = CMB_BaseAreaType.AFTListSelectedValue()
                ' The user base area box is highlighted only for base area types 2 and 3.
                If selectedArea = 2 Or selectedArea = 3 Then TXT_UserBaseArea.BackColor = highlightColor
            Else
                highlightColor = SystemColors.Window
                noHighlightColor = SystemColors.Control
                LBL_AreaRatioUpstream.BackColor = noHighlightColor
                TXT_BaseArea.BackColor = noHighlightColor
                If TXT_UserBaseArea.Enabled Then
                    TXT_UserBaseArea.BackColor = highlightColor
                Else
                    TXT_UserBaseArea.BackColor = noHighlightColor
                End If
            End If
            LBL_ConnectedPipe_Upstream.BackColor = noHighlightColor
            LBL_ConnectedPipe_Downstream.BackColor = noHighlightColor
            TXT_Elevation.BackColor = highlightColor
            TXT_FlowArea.BackColor = highlightColor
            TXT_Loss.BackColor = highlightColor
        ElseIf eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then 'special key check for advanced edit
            Exit Sub
        ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
            Select Case eventArgs.Modifiers
                Case Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case Keys.Shift
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case Keys.Shift Or Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            KeyCode = 0
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If

    End Sub
	''' <summary>
	''' Resets the cancel flag and jump targets before the form is shown, then builds the tabs,
	''' layout and grids. RawDataFileName stays "None" until Load_VenturiData reads it from
	''' FormJctObj.
	''' </summary>
	Private Sub SetupFormBeforeLoad()

		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0
		If AFTListBoxesInitialized = False Then
			Me.ForeColor = System.Drawing.SystemColors.WindowText
		End If
		Call SetFormObj()
		RawDataFileName = "None"

		Call SetTabIconImages()

		TAB_Specs.ImageList = TabIcons

		Call ArrangeForm()
		Call New_JctLoad()
		Call SizeGridGeneric(GRD_Constants, 10, 0, False, False)
		Call SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)

	End Sub
	''' <summary>
	''' Load_VenturiData selects the saved units in these combos, so they need to be filled first.
	''' </summary>
	Private Sub Load_Units()

		Load_Area_Units(CMB_RestrictedAreaUnits)
		Load_Area_Units(CMB_FlowAreaUnits)
		Load_Temperature_Units(CMB_InitialTemperatureUnits)
		Load_Diameter_Units(CMB_MultiplierDiameterUnits)

	End Sub
	''' <summary>
	''' Copies FormJctObj into the controls in this order: name, custom combo, loss model, flow
	''' area, pipe areas, multiplier grid, base area, restricted area, constraints, cost option,
	''' design alerts and common data. OriginalCustomData keeps a snapshot of the type data only
	''' when the junction uses a custom component.
	''' </summary>
	Private Sub Load_VenturiData()

		If EXE_Mode Then On Error Resume Next

		Dim index As Integer
		Dim ccount As Integer
		Dim okFlag As Boolean

        SetupJctName(Me)

		TXT_Loss.Text = ""
		TXT_RestrictedArea.Text = ""

		If CurrentJctIndex > 0 Then SetConnectedPipeLabels()

		OriginalCustomData = ""
		If Not EmptyString(FormJctObj.CustomName) Then

			Call SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JVenturi.BuildJctTypeData(True)

		End If

		With FormJctObj.JVenturi
			TXT_FlowArea.Text = ""
			TXT_Loss.Text = ""

			' Both K types select the K-constant option, but only lossKminor fills the value. A Cd
			' value is shown only if positive, and the curve type calls its option handler
			' directly.
			Select Case .LossType
                Case GlobalMod.lossTypeEnum.losscd
                    OPT_Loss_Cd.Checked = True
                Case GlobalMod.lossTypeEnum.lossKminor
                    OPT_Loss_KConstant.Checked = True
                Case GlobalMod.lossTypeEnum.lossKcenterline
                    OPT_Loss_KConstant.Checked = True
                Case GlobalMod.lossTypeEnum.lossCurve
                    OPT_Loss_ResistanceCurve.Checked = True
            End Select

            Select Case .LossType
                Case GlobalMod.lossTypeEnum.losscd
                    If .LossValueUser > 0 Then
                        TXT_Loss.Text = ToSTR(.LossValueUser)
                    End If
                Case GlobalMod.lossTypeEnum.lossKminor
                    TXT_Loss.Text = ToSTR(.LossValueUser)
                Case GlobalMod.lossTypeEnum.lossCurve
                    OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
            End Select

            '=====================================================================================================
            ' If the raw data file is missing don't try to set to the current value.
            '=====================================================================================================

            If UnitsExist(.FlowAreaUnits) Then
                '=====================================================================================================
                ' If the raw data file is missing don't try to set to the current value.
                '=====================================================================================================
                If Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .FlowAreaUnits, False, False, False) Then
                    TXT_FlowArea.Text = ToSTR(.FlowArea)
                End If
            End If

            ' This must follow the flow area text, because FindAreaDimensions reads TXT_FlowArea.
            Call FindAreaDimensions()

            With .LossMultipliers
                ' Clearing the scrollable text first removes rows left over from a longer earlier
                ' data set.
                GRD_LossMultiplier.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)
                ' Row i holds X in column 1 and Y groups 1-4 in columns 2-5. Columns 3 and 5 are
                ' filled only when there is more than one Y group and the grid is wide enough. Y
                ' values not above the special output flag are shown blank.
                For index = 1 To .NumDataPoints
                    GRD_LossMultiplier.TextMatrix(index, 1) = ToSTR(.XValue(index))
                    If .YValue(index, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(index, 2) = ToSTR(.YValue(index, 1))
                    Else
                        GRD_LossMultiplier.TextMatrix(index, 2) = ""
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(index, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(index, 3) = ToSTR(.YValue(index, 2))
                        Else
                            GRD_LossMultiplier.TextMatrix(index, 3) = ""
                        End If
                    End If
                    If .YValue(index, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(index, 4) = ToSTR(.YValue(index, 3))
                    Else
                        GRD_LossMultiplier.TextMatrix(index, 4) = ""
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(index, 4) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(index, 5) = ToSTR(.YValue(index, 4))
                        Else
                            GRD_LossMultiplier.TextMatrix(index, 5) = ""
                        End If
                    End If
                Next index

                okFlag = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)

            End With

            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' Base area types 2 and up carry a user-entered area, which is shown only when its
            ' units match a combo entry.
            If .BaseAreaType >= 2 Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If
                End If
            End If

            '=====================================================================================================
            ' If the raw data file is missing don't try to set to the current value.
            '=====================================================================================================
            If UnitsExist(.RestrictedAreaUnits) Then
                If Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False) Then
                    TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
                End If
            End If

            'Constraint box
            If IsAutomatedSizingUsedAny() Then
                JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
                For index = 1 To .NumConstraints
                    ccount = Find_ListBox_ListIndex(LST_Constraints, .Constraint(index), False, False)
                    If ccount >= 0 Then
                        LST_Constraints.SetItemChecked(ccount, True)
                    End If
                Next index
                BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
                BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
                BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
            End If

            'Choose pipe sizing radio button based on OptimizeFlag
            Call ClearOptions(FRM_Sizing)  'Clear the radio buttons
            ' OptimizeAll falls back to cost-report-only when no automated sizing is used;
            ' otherwise no option is checked after ClearOptions.
            Select Case .OptimizeFlag

                Case specwinCostEnum.OptimizeNone
                    OPT_IncludeCost_DoNotInclude.Checked = True

                Case specwinCostEnum.OptimizeCostReport
                    OPT_IncludeCost_CostReportOnly.Checked = True

                Case specwinCostEnum.OptimizeAll
                    If Not IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If

            End Select

            'Update the cost list
            FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        'Load the design alerts
        NumSaveDAIDs = FormJctObj.NumDesignAlerts
        ' SaveDAIDs is 1-based, leaving slot 0 unused, and keeps the junction's original alert
        ' values.
        ReDim SaveDAIDs(NumSaveDAIDs)
        For index = 1 To FormJctObj.NumDesignAlerts
            SaveDAIDs(index) = FormJctObj(index)
        Next index
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        ' Only alerts with version 2 or higher are checked in the list; older ones stay in
        ' SaveDAIDs but are not checked.
        For index = 1 To FormJctObj.NumDesignAlerts
            If FormJctObj.DesignAlertVersion(index) >= 2 Then
                ccount = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, FormJctObj(index))
                If ccount >= 0 Then
                    LST_DesignAlerts.SetItemChecked(ccount, True)
                End If
            End If
        Next index

        Call LoadCommonJctData(Me)

        'Update all remaining elements in the data file tab
        RawDataFileName = FormJctObj.RawDataFileName

        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()

    End Sub
    ''' <summary>
    ''' Refreshes the sizing tab indicator whenever the constraint list changes, using whichever
    ''' cost option is selected; with none selected nothing happens.
    ''' </summary>
    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        If OPT_IncludeCost_DoNotInclude.Checked Then
            ' Each sizing option passes its own pair of values along with the checked constraint
            ' count.
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.CheckedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.CheckedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.CheckedItems.Count)
        End If

    End Sub
    ''' <summary>
    ''' Pushes the current screen values into FormJctObj first, so the undefined-items list reflects
    ''' unsaved edits.
    ''' </summary>
    Private Sub UpdateStatusList()


        If EXE_Mode Then On Error Resume Next

        'Transfer data from form to the formjctobj element
        '------------------------------------------------------------------------------
        Call Transfer_Venturi_Data(False)
        Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)

    End Sub

End Class
