Option Compare Text
Imports EPAnet
Imports System.IO.Directory
Imports VB = Microsoft.VisualBasic
Imports GlobalMod 'for Global vars
Imports DevExpress.XtraCharts
Imports COMPDATA

Imports JUNCTION
Imports SPECWINGRID
Imports SPECDATA
Imports PUMPANDTANKDATA


Partial Friend Class PumpForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iSpecWinCurveData
	Implements iCommonJunctionTransientform

	'Temporary storage for Return arguments variables
    'Temp "New" variables to return data that does or does not go into the Junction Object

    ''' <summary>
    ''' Accepts an empty cell as is; any other text must parse as a number and pass the magnitude
    ''' check for its column before the edit is committed.
    ''' </summary>
    Private Sub GRD_EfficiencyData_ValidateEdit(eventSender As Object, eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_EfficiencyData.ValidateEdit
        Dim GridRef As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = GRD_EfficiencyData
        Dim CheckObj As Object
        Dim response As String
        Dim cancel As Boolean

        With GridRef
            If Not String.IsNullOrEmpty(.EditText) Then

                'always a number
                If Double.TryParse(.EditText, 0R) = False Then
                    response = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(response, MsgBoxStyle.OkOnly, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If

                cancel = False
                ' Converted to Single to match the valuetypeSingle check below, so digits beyond
                ' Single precision are dropped before the check.
                CheckObj = CSng(.EditText)

                ' Row 0 holds the column header, which is passed as the parameter name; cancel
                ' comes back set when the magnitude check rejects the value.
                CheckParameterMagnitudeAsValue(CheckObj, .TextMatrix(0, eventArgs.Col), 0, magnitudeValueTypeEnum.valuetypeNone, 0, magnitudeValueTypeEnum.valuetypeSingle, True, "", cancel)
                If cancel = True Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If

            End If

            ' Also reached for empty text, so clearing a cell is always accepted.
            eventArgs.Cancel = False

        End With
    End Sub

    Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click, BTN_EditLossGrid.DropdownRectangleClicked
        ' The time-offset item and its separator are hidden whenever the menu is opened from this
        ' button.
        mAddTime.Visible = False
        ToolStripSeparator1.Visible = False

        'Show edit grid menu
        mEditGrid.Show(Sender, 0, CType(Sender, Button).Height)

    End Sub

	''' <summary>
	''' Runs the chosen grid action against whichever grid is showing: the efficiency grid on the
	''' Optional tab, or the visible transient grid on the Transient tab.
	''' </summary>
	Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
		Dim GridRef As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

		Cursor = System.Windows.Forms.Cursors.WaitCursor

		' On any other tab, or with neither transient grid visible, GridRef stays Nothing.
		If TAB_Specs.SelectedTab Is TAB_Optional Then
			GridRef = GRD_EfficiencyData
		ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
			If GRD_TransientData_FirstTransient.Visible = True Then
				GridRef = GRD_TransientData_FirstTransient
			ElseIf GRD_TransientData_SecondTransient.Visible = True Then
				GridRef = GRD_TransientData_SecondTransient
			End If
		End If

		mEditGrid.Hide()

		Select Case e.ClickedItem.Name
			Case mPaste.Name
				SpecWindowPasteMultipliers(GridRef)
			Case mClear.Name
				GridRef.Clear()
			Case mImport.Name
				SpecWindowImportMultipliers(GridRef, 0)
			Case mCopy.Name
                ' And binds tighter than Or, so this reads as (first tab selected and
                ' four-quadrant) or (second tab selected and four-quadrant). VB's And and Or
                ' evaluate every operand.
                If TAB_TransientData_FirstTransient.IsSelected And TAB_TransientData_FirstTransient.Text = "Four Quadrant Data" Or TAB_TransientData_SecondTransient.IsSelected And TAB_TransientData_SecondTransient.Text = "Four Quadrant Data" Then
                    SpecWindowCopyMultipliers(GridRef, True, False)
                Else
                    SpecWindowCopyMultipliers(GridRef, False, False)
                End If
			Case mAddTime.Name
				SpecWindowAddTimeOffset(GridRef, Me)
			Case mChangeMaxDataPoints.Name
				ChangeMaxAllowedDataPoints(GridRef, Me)
        End Select

		Cursor = System.Windows.Forms.Cursors.Default

	End Sub
	''' <summary>
	''' F2 toggles highlighting of required inputs, F5 jumps between junctions, and F1 opens help.
	''' </summary>
	Private Sub PumpForm_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' KeyData keeps modifier flags above bit 16, so this gives Shift = 1, Control = 2 and Alt
        ' = 4. For example, Shift+Control+F5 = &H30074 gives 3.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim BackColor, OrigBackColor As System.Drawing.Color
        ' Errors in this handler are skipped only when EXE_Mode is True; otherwise they are
        ' raised.
        If EXE_Mode = True Then On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            ' Not 0 = -1 and Not -1 = 0, so the value flips between False and True.
            HighlightOn = Not HighlightOn

            ' The menu call runs only when this form's state and ParameterData.Highlight disagree.
            If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)

            If HighlightOn = True Then
                OrigBackColor = GetHighlightColor()
                BackColor = OrigBackColor

                Me.LBL_ConnectedPipe_Downstream.BackColor = OrigBackColor
                If FRM_SubmergedPump.RENVEVIACheckBox.CheckState = CheckState.Unchecked Then
                    Me.LBL_ConnectedPipe_Upstream.BackColor = OrigBackColor
                ElseIf FRM_SubmergedPump.RENVEVIACheckBox.CheckState = CheckState.Checked Then
                    'this color is set to gray to indicate that this upstream pipe is actually connected to atmosphere or to Elevation
                    Me.LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
                End If
                ' A pump-curve type highlights the speed and impeller selections; other types
                ' highlight the assigned flow/pressure unless periodic detailed is chosen.
                If OPT_Type_PumpCurve.Checked = True Then
                    Me.CMB_PumpConfig_RPM.BackColor = OrigBackColor
                    Me.CMB_PumpConfig_Impeller.BackColor = OrigBackColor
                ElseIf Not OPT_FixedCond_Periodic_Detailed.Checked Then
                    Me.TXT_AssignedFlowPressure.BackColor = OrigBackColor
                End If
                'Accessory Head Data
                If FRM_PDAccHead.RENVEVIAChecked = True Then
                    ' C is highlighted only for list value 0 of the pump type, and K only for list
                    ' value 0 of the fluid type; otherwise they are shown gray.
                    If CMB_AccHead_PumpType.AFTListSelectedValue = 0 Then
                        Me.TXT_AccHead_C.BackColor = OrigBackColor
                    Else
                        Me.TXT_AccHead_C.BackColor = System.Drawing.SystemColors.Control
                    End If
                    If CMB_AccHead_FluidType.AFTListSelectedValue = 0 Then
                        Me.TXT_AccHead_K.BackColor = OrigBackColor
                    Else
                        Me.TXT_AccHead_K.BackColor = System.Drawing.SystemColors.Control
                    End If
                    Me.TXT_AccHead_SpeedRPM.BackColor = OrigBackColor
                End If

                If FRM_SubmergedPump.RENVEVIACheckBox.CheckState = CheckState.Checked Then Me.TXT_SubmergedPressure.BackColor = OrigBackColor

                If FRM_CloseVelocity.RENVEVIACheckBox.CheckState = CheckState.Checked Then
                    Me.TXT_CloseVelocity.BackColor = OrigBackColor
                    Me.TXT_DeltaPressure.BackColor = OrigBackColor
                End If
                ' The event option's index sets how many event values are highlighted: 1 gives the
                ' first, 2 or more gives both.
                If GetOption(Me.FRM_Event, -1) >= 1 Then Me.TXT_EventValue_FirstEvent.BackColor = OrigBackColor
                If GetOption(Me.FRM_Event, -1) >= 2 Then Me.TXT_EventValue_SecondEvent.BackColor = OrigBackColor
                If GetOption(Me.FRM_Speed, -1) = 1 Then Me.TXT_ControlSetpoint.BackColor = OrigBackColor
                If GetOption(Me.FRM_CompressionThermodynamics, -1) = 1 Then Me.TXT_PolytropicConstant.BackColor = OrigBackColor

                'Derating setup
                If GetOption(Me.FRM_DeratingMethod, -1) = 1 Then
                    Me.TXT_DeratePercentFines.BackColor = OrigBackColor
                Else
                    Me.TXT_DeratePercentFines.BackColor = System.Drawing.SystemColors.Control
                End If
                If GetOption(Me.FRM_DeratingMethod, -1) >= 1 Then
                    'use an Impeller eff derate (Information that was input)
                    If GetOption(Me.FRM_DeratingData, -1) = 1 Then
                        Me.TXT_DerateImpellerSize.BackColor = OrigBackColor
                    End If
                    'if using a user input efficiency derating factor
                    If GetOption(Me.FRM_EffDerating, -1) = 1 Then
                        Me.TXT_EffDerating.BackColor = OrigBackColor
                    End If
                Else
                    Me.TXT_DerateImpellerSize.BackColor = System.Drawing.SystemColors.Control
                    Me.TXT_EffDerating.BackColor = System.Drawing.SystemColors.Control
                End If
                ' Only derating method 3 and above uses the three user derating factors.
                If GetOption(Me.FRM_DeratingMethod, -1) >= 3 Then
                    Me.TXT_UserHeadDerating.BackColor = OrigBackColor
                    Me.TXT_UserFlowDerating.BackColor = OrigBackColor
                    Me.TXT_UserEffDerating.BackColor = OrigBackColor
                Else
                    Me.TXT_UserHeadDerating.BackColor = System.Drawing.SystemColors.Control
                    Me.TXT_UserFlowDerating.BackColor = System.Drawing.SystemColors.Control
                    Me.TXT_UserEffDerating.BackColor = System.Drawing.SystemColors.Control
                End If

            Else

                ' With highlighting off, OrigBackColor is the normal editable color and BackColor
                ' is the gray inactive color.
                OrigBackColor = SystemColors.Window
                BackColor = SystemColors.Control

                Me.LBL_ConnectedPipe_Upstream.BackColor = BackColor
                Me.LBL_ConnectedPipe_Downstream.BackColor = BackColor
                Me.CMB_PumpConfig_RPM.BackColor = OrigBackColor
                ' The impeller selection is grayed only when the actual-impeller option is chosen
                ' and its frame is checked.
                If Me.OPT_ImpellerRatio_ActualImpeller.Checked = True And Me.FRM_ImpellerRatio.RENVEVIACheckBox.CheckState = CheckState.Checked Then
                    Me.CMB_PumpConfig_Impeller.BackColor = System.Drawing.SystemColors.Control
                Else
                    Me.CMB_PumpConfig_Impeller.BackColor = OrigBackColor
                End If

                If OPT_Type_Sizing.Checked = True Or OPT_Category_PD.Checked = True Then
                    If Not OPT_FixedCond_Periodic_Detailed.Checked Then
                        Me.TXT_AssignedFlowPressure.BackColor = OrigBackColor
                    End If
                End If

                ' Both event values are reset to the editable color whatever the event count.
                Me.TXT_EventValue_FirstEvent.BackColor = OrigBackColor
                Me.TXT_EventValue_SecondEvent.BackColor = OrigBackColor

                'Accessory Head Data
                If FRM_PDAccHead.RENVEVIAChecked = True Then
                    If CMB_AccHead_PumpType.AFTListSelectedValue = 0 Then Me.TXT_AccHead_C.BackColor = OrigBackColor
                    If CMB_AccHead_FluidType.AFTListSelectedValue = 0 Then Me.TXT_AccHead_K.BackColor = OrigBackColor
                    Me.TXT_AccHead_SpeedRPM.BackColor = OrigBackColor
                End If

                If FRM_SubmergedPump.RENVEVIACheckBox.CheckState = CheckState.Checked Then Me.TXT_SubmergedPressure.BackColor = OrigBackColor


                If Not GetOption(Me.FRM_Speed, -1) = 1 Then
                    Me.TXT_ControlSetpoint.BackColor = BackColor
                Else
                    Me.TXT_ControlSetpoint.BackColor = OrigBackColor
                End If

                If Not GetOption(Me.FRM_CompressionThermodynamics, -1) = 1 Then
                    Me.TXT_PolytropicConstant.BackColor = BackColor
                Else
                    Me.TXT_PolytropicConstant.BackColor = OrigBackColor
                End If

                'Derating setup
                If GetOption(Me.FRM_DeratingMethod, -1) = 1 Then
                    Me.TXT_DeratePercentFines.BackColor = OrigBackColor
                Else
                    Me.TXT_DeratePercentFines.BackColor = BackColor
                End If
                If GetOption(Me.FRM_DeratingMethod, -1) >= 1 Then
                    'use an Impeller eff derate (Information that was input)
                    If GetOption(Me.FRM_DeratingData, -1) = 1 Then
                        Me.TXT_DerateImpellerSize.BackColor = OrigBackColor
                    End If
                    'if using a user input efficiency derating factor
                    If GetOption(Me.FRM_EffDerating, -1) = 1 Then
                        Me.TXT_EffDerating.BackColor = OrigBackColor
                    End If
                End If
                If GetOption(Me.FRM_DeratingMethod, -1) >= 3 Then
                    Me.TXT_UserHeadDerating.BackColor = OrigBackColor
                    Me.TXT_UserFlowDerating.BackColor = OrigBackColor
                    Me.TXT_UserEffDerating.BackColor = OrigBackColor
                Else
                    Me.TXT_UserHeadDerating.BackColor = System.Drawing.SystemColors.Control
                    Me.TXT_UserFlowDerating.BackColor = System.Drawing.SystemColors.Control
                    Me.TXT_UserEffDerating.BackColor = System.Drawing.SystemColors.Control
                End If

            End If
            ' Elevation gets the highlight color when highlighting is on and the window color when
            ' it is off.
            Me.TXT_Elevation.BackColor = OrigBackColor

            ' Applied after both branches, so the close-velocity fields follow their checkbox in
            ' either highlight state.
            If FRM_CloseVelocity.RENVEVIACheckBox.CheckState = CheckState.Checked Then
                Me.TXT_CloseVelocity.BackColor = OrigBackColor
                Me.TXT_DeltaPressure.BackColor = OrigBackColor
            Else
                Me.TXT_CloseVelocity.BackColor = SystemColors.Control
                Me.TXT_DeltaPressure.BackColor = SystemColors.Control
            End If

        ElseIf eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
            Exit Sub
        ElseIf KeyCode = 116 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
            Select Case eventArgs.Modifiers
                Case System.Windows.Forms.Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False) 'go to the first junction in the sequence
                Case System.Windows.Forms.Keys.Shift
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True) 'Shift should only cycle through non-empty solution junctions
                Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True) 'Shift should only cycle through non-empty solution junctions
                Case Else
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False) 'go to the next junction in the sequence
            End Select
            BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            KeyCode = 0
        ElseIf KeyCode = 112 Then
            'F1 pops open the help window to this topic
            BTN_Help_Click(BTN_Help, New System.EventArgs()) 'get help in a new window
            KeyCode = 0
        End If
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
	Private Sub PumpForm_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		'for fonts
		SetFonts(Me)

		'no user changeable tabs on events
		For Each ctl As Control In TAB_Event.Controls
			' Top-level children are wired here, and the recursive call wires every control nested
			' under them to the same handler.
			AddHandler ctl.Click, AddressOf TAB_Event_Click
            'Recursively add handles.  We must use the same event handler subroutine
            'because transient datapage names are determined by the format of datapage names
            'for normal events.
            SyncTransientEventTabClickEvents(ctl)
        Next

		'no user changeable tabs on first tab of transient data
		For Each ctl As Control In TAB_TransientData.Controls
			AddHandler ctl.Click, AddressOf TAB_TransientData_Click
            'Recursively add handles.  We must use the same event handler subroutine because
            'Transient Data Page names are determined by the format of transient data page Names
            'for the first transient
            SyncTransientDataTabClickEvents(ctl)
        Next

        ' CheckStatus runs on any change to the impeller or speed selection and to the impeller
        ' ratio or trim text.
        AddHandler CMB_PumpConfig_Impeller.SelectedIndexChanged, AddressOf CheckStatus
        AddHandler CMB_PumpConfig_RPM.SelectedIndexChanged, AddressOf CheckStatus
        AddHandler TXT_ImpellerRatio.TextChanged, AddressOf CheckStatus
        AddHandler TXT_ImpellerTrim.TextChanged, AddressOf CheckStatus

        TAB_Specs.Height = 570 'make sure this tab is wide enough to see the table
        TAB_Curve.SelectedTab = TAB_Curve_PumpGraph

		AddHandler FRM_CloseVelocity.RENVEVIACheckBox.MouseEnter, AddressOf SpecwinCheckbox_MouseEnter
		AddHandler FRM_CloseVelocity.RENVEVIACheckBox.MouseLeave, AddressOf SpecwinCheckbox_MouseLeave
		AddHandler FRM_ImpellerRatio.RENVEVIACheckBox.MouseEnter, AddressOf SpecwinCheckbox_MouseEnter
		AddHandler FRM_ImpellerRatio.RENVEVIACheckBox.MouseLeave, AddressOf SpecwinCheckbox_MouseLeave
		AddHandler FRM_SubmergedPump.RENVEVIACheckBox.MouseEnter, AddressOf SpecwinCheckbox_MouseEnter
		AddHandler FRM_SubmergedPump.RENVEVIACheckBox.MouseLeave, AddressOf SpecwinCheckbox_MouseLeave


		'Capture the junction properties before the form populates grids and such
		'we will use it to detect any changes
		SuppressClearOutput = True 'Suppress the clearing of output results in BuildFluidString() if the flag is TRUE
		FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
		OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)
	End Sub
    ''' <summary>
    ''' Walks the whole control tree below c, so a click on a control at any depth reaches
    ''' TAB_Event_Click.
    ''' </summary>
    Private Sub SyncTransientEventTabClickEvents(ByVal c As Control)
        Dim ctl As Control
        For Each ctl In c.Controls
            AddHandler ctl.Click, AddressOf TAB_Event_Click
            'Recursively add handles.  We must use the same event handler subroutine because
            'Transient Data Page names are determined by the format of transient data page Names
            'for the first transient
            SyncTransientEventTabClickEvents(ctl)
        Next ctl
    End Sub
    ''' <summary>
    ''' Same recursion as above, for the transient data tabs and TAB_TransientData_Click.
    ''' </summary>
    Private Sub SyncTransientDataTabClickEvents(ByVal c As Control)
        Dim ctl As Control
        For Each ctl In c.Controls
            AddHandler ctl.Click, AddressOf TAB_TransientData_Click
            'Recursively add handles.  We must use the same event handler subroutine because
            'Transient Data Page names are determined by the format of transient data page Names
            'for the first transient
            SyncTransientDataTabClickEvents(ctl)
        Next ctl
    End Sub

    ''' <summary>
    ''' Prepares and fills the form from FormJctObj before it is shown. It resets the return values,
    ''' arranges the layout and loads the junction data.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()

        Me.ForeColor = System.Drawing.SystemColors.WindowText
        ' Cancelled and both jump indexes start at False and 0 on every setup, so the caller reads
        ' only values set during this showing.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        SetFormObj()

        Me.Text = "Compressor/Fan Properties"
        NumTempRawData = 0

        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ' LoadFlag stays True through ArrangeForm, New_JctLoad and the grid sizing. It is cleared
        ' only if all of them finish.
        LoadFlag = True 'Set load flag to indicate a form load is in process
        ArrangeForm()

        'load the junction object data into the form and display the form
        New_JctLoad()

        ' The button flashes only when no type option is selected and the pump has no
        ' configurations.
        If GetOption(FRM_Type, -1) = 0 And FormJctObj.JPump.NumConfigs = 0 Then
            ButtonFlash(True)
        End If

        'resize the dynamic grid for speed (2010-02-23)
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_EfficiencyData, 10, 0, False, False)

        LoadFlag = False


    End Sub



End Class
