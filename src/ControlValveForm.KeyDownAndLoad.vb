' Sets up and runs a control valve junction's property form: the icon-size checkbox, key
' shortcuts, closing, font setup and the setup done before the form is shown. F2 toggles highlight
' colouring, and which loss fields it recolours depends on the selected loss option. F5 with
' modifiers picks a neighbouring junction and reuses the Jump button handler. SetupFormBeforeLoad
' clears the cancel and jump state, builds the form, loads the junction and saves its build
' strings as they were on entry.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form

    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

#Region "Junction Common"
#Region "Form Handling Code"
	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
		' A checked box disables the label and combo. Unchecking re-enables them and sets the
		' combo to the workspace default icon size, ignoring any lookup error.
		LBL_IconSize.Enabled = Not (CBoolean(ToSTR(CHK_DefaultIconSize.CheckState)))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled
		If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
			Try
				CMB_IconSize.SelectedIndex = JUNCTION.GetWSJctIconSizeIndex(COMPDATA.WorkspacePref.JunctionIconSize)
			Catch ex As Exception

			End Try
		End If
	End Sub
    Private Sub FrmClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Any failure while disposing controls is swallowed so that closing always goes on.
            CommonControls.DisposeControls(Me)
        Catch ex As Exception

        End Try
    End Sub
	Private Sub ControlValveForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Modifier flags sit above the low 16 bits of KeyData, so Shift (&H10000) gives 1 and
		' Control (&H20000) gives 2.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Dim TextBoxBackColour As System.Drawing.Color
		Dim LabelBackColour As System.Drawing.Color
		' In EXE mode, errors in this handler are skipped and the next statement runs.
		If EXE_Mode Then On Error Resume Next
		If KeyCode = System.Windows.Forms.Keys.F2 Then
			HighlightOn = Not HighlightOn
			If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)
			' -1 is Visual Basic's True, so this branch is highlighting being switched on.
			If HighlightOn = -1 Then
				TextBoxBackColour = JUNCTION.GetHighlightColor
				LabelBackColour = TextBoxBackColour
				' With no loss model, no loss field is recoloured. Cv and Kv fields are
				' highlighted only with a fixed loss, otherwise greyed. K fields are always
				' highlighted.
				If OPT_Loss_None.Checked Then
				ElseIf OPT_Loss_Cv.Checked Or OPT_Loss_KvConstant.Checked Then
					If OPT_FixedLoss.Checked Then
						TXT_Loss.BackColor = TextBoxBackColour
						TXT_LossSourceFixed.BackColor = TextBoxBackColour
						TXT_Xt.BackColor = TextBoxBackColour
					Else
						TXT_Loss.BackColor = System.Drawing.SystemColors.Control
						TXT_LossSourceFixed.BackColor = System.Drawing.SystemColors.Control
						TXT_Xt.BackColor = System.Drawing.SystemColors.Control
					End If
				ElseIf OPT_Loss_K.Checked Then
					TXT_Loss.BackColor = TextBoxBackColour
					TXT_LossSourceFixed.BackColor = TextBoxBackColour
					TXT_Xt.BackColor = TextBoxBackColour
				End If
			Else
				TextBoxBackColour = System.Drawing.SystemColors.Window
				LabelBackColour = System.Drawing.SystemColors.Control
				TXT_Loss.BackColor = TextBoxBackColour
                If OPT_Loss_Cv.Checked Or OPT_Loss_KvConstant.Checked Then
                    ' In a single-line If, both colon-separated assignments depend on the
                    ' condition.
                    If OPT_FixedLoss.Checked Then TXT_LossSourceFixed.BackColor = TextBoxBackColour : TXT_Xt.BackColor = TextBoxBackColour
                ElseIf OPT_Loss_K.Checked Then
                    TXT_LossSourceFixed.BackColor = TextBoxBackColour
                    TXT_Xt.BackColor = TextBoxBackColour
                End If
				' Event value boxes are reset only when turning highlighting off, not coloured
				' when turning it on.
				TXT_EventValue_FirstEvent.BackColor = TextBoxBackColour
				TXT_EventValue_SecondEvent.BackColor = TextBoxBackColour
			End If
			LBL_ConnectedPipe_Upstream.BackColor = LabelBackColour
			LBL_ConnectedPipe_Downstream.BackColor = LabelBackColour
			TXT_Elevation.BackColor = TextBoxBackColour
			TXT_Control.BackColor = TextBoxBackColour
			' Override function index 0 greys the override value box in both modes.
			If CMB_OverrideFunction.SelectedIndex = 0 Then
				TXT_OverrideValue.BackColor = System.Drawing.SystemColors.Control
			Else
				TXT_OverrideValue.BackColor = TextBoxBackColour
			End If
		Else
			If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = Keys.K Then
				Exit Sub
			ElseIf KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then
				Select Case eventArgs.Modifiers
					Case Keys.Control
						JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, False)
					Case Keys.Shift
						JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, True)
					Case Keys.Shift Or Keys.Control
						JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, True)
					Case Else
						JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, False)

				End Select

				BTN_Jump_Click(BTN_Jump, New System.EventArgs())
				KeyCode = 0
			ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
				BTN_Help_Click(BTN_Help, New System.EventArgs())
				KeyCode = 0
			End If
		End If
	End Sub
	Private Sub ControlValveForm_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
		Call SetFonts(Me)
    End Sub
    Private Sub SetupFormBeforeLoad()
		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0

		SetFormObj()
		SetTabIconImages()
        ' The image list is assigned after SetTabIconImages has filled it.
        Me.TAB_Specs.ImageList = TabIcons
		ArrangeForm()


		' The override function list is filled before New_JctLoad loads the junction.
		LoadOverrideFunctions()

		New_JctLoad()

		' The rate-limit grid gets generic sizing, and the transient grids below only size their
		' top and bottom rows.
		SizeGridGeneric(GRD_RateLimits, 10, 0, False, False)

		SizeGridGenericTopBottomRowsOnly(GRD_ControlTransientData_FirstTransient, 10, 0)


		SizeGridGenericTopBottomRowsOnly(GRD_ControlTransientData_SecondTransient, 10, 0)

		SizeGridGenericTopBottomRowsOnly(GRD_FailureTransientData_ClosingTransient, 10, 0)
		SizeGridGenericTopBottomRowsOnly(GRD_FailureTransientData_OpeningTransient, 10, 0)


		SuppressClearOutput = True
		' Both build strings are taken as soon as setup ends: the full data, and the
		' output-dependent data, which differs only by the second argument.
		Me.FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
		Me.OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

	End Sub

#End Region
#End Region
End Class
