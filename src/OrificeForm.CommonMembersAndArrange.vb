' Lays out and loads the orifice junction's specification form, and hands its controls and state
' to shared junction code. The interface region maps each interface member straight to a form
' control or field, so routines that only know iCommonJunctionForm, iSpecWinCurveData or
' iSpecWinOptimization can read and change this form. ArrangeForm hides and moves controls by
' sizing use, cost mode and complexity level. SetFormObj creates the temporary junction object
' that LoadDataFromCustomObj then fills from a custom junction, copying its optimization choice
' and raw curve data before the display is loaded. Button handlers open constraint, summary and
' cost dialogs, then refresh the form's lists from the results.
Imports C1.Win.C1FlexGrid


Partial Friend Class OrificeForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm, iSpecWinCurveData, iSpecWinOptimization

#Region "Interface"
	''' <summary>
	''' Forwards to the form's own setup routine so shared code can run it before the form loads.
	''' </summary>
	Public Sub cSetupFormBeforeLoad() Implements iCommonJunctionForm.cSetupFormBeforeLoad
		Call SetupFormBeforeLoad()
	End Sub

	''' <summary>
	''' The jump indexes, current index, usage and raw data file name are passed through to the
	''' form's fields, so writes through the interface change the form's own state.
	''' </summary>
	Public Property cJumpToPipeIndex As Integer Implements iCommonJunctionForm.cJumpToPipeIndex
		Get
			Return JumpToPipeIndex
		End Get
		Set(value As Integer)
			JumpToPipeIndex = value
		End Set
	End Property
	Public Property cJumpToJctIndex As Integer Implements iCommonJunctionForm.cJumpToJctIndex
		Get
			Return JumpToJctIndex
		End Get
		Set(value As Integer)
			JumpToJctIndex = value
		End Set
	End Property


	''' <summary>
	''' Each read-only control property returns the form's existing control, so callers change the
	''' live control, not a copy.
	''' </summary>
	Public ReadOnly Property cCMB_CustomList As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_CustomList
		Get
			Return CMB_CustomList
		End Get
	End Property
	Public ReadOnly Property cCMB_Name As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_Name
		Get
			Return CMB_Name
		End Get
	End Property

	Public Property cCurrentJctIndex As Integer Implements iCommonJunctionForm.cCurrentJctIndex
		Get
			Return CurrentJctIndex
		End Get
		Set(value As Integer)
			CurrentJctIndex = value
		End Set
	End Property

	Public Property cFormUsage As GlobalMod.specwinUsageEnum Implements iCommonJunctionForm.cFormUsage
		Get
			Return FormUsage
		End Get
		Set(value As GlobalMod.specwinUsageEnum)
			FormUsage = value
		End Set
	End Property

	Public Property cRawDataFileName As String Implements iCommonJunctionForm.cRawDataFileName
		Get
			Return RawDataFileName
		End Get
		Set(value As String)
			RawDataFileName = value
		End Set
	End Property

	Public ReadOnly Property cTXT_JctNumber As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_JctNumber
		Get
			Return TXT_JctNumber
		End Get
	End Property

	Public ReadOnly Property cCHK_DefaultIconSize As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DefaultIconSize
		Get
			Return CHK_DefaultIconSize
		End Get
	End Property
	Public ReadOnly Property cCHK_DisplayName As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DisplayName
		Get
			Return CHK_DisplayName
		End Get
	End Property
	Public ReadOnly Property cCHK_DisplayNumber As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_DisplayNumber
		Get
			Return CHK_DisplayNumber
		End Get
	End Property

	Public ReadOnly Property cCHK_ElevationSame As System.Windows.Forms.CheckBox Implements iCommonJunctionForm.cCHK_ElevationSame
		Get
			Return CHK_ElevationSame
		End Get
	End Property

	Public ReadOnly Property cCMB_ElevationUnits As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_ElevationUnits
		Get
			Return CMB_ElevationUnits
		End Get
	End Property

	Public ReadOnly Property cCMB_IconSize As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_IconSize
		Get
			Return CMB_IconSize
		End Get
	End Property

	Public ReadOnly Property cCMB_InitialPressureUnits As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_InitialPressureUnits
		Get
			Return CMB_InitialPressureUnits
		End Get
	End Property

	Public ReadOnly Property cCMB_InitialTemperatureUnits As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_InitialTemperatureUnits
		Get
			Return CMB_InitialTemperatureUnits
		End Get
	End Property
	''' <summary>
	''' One property serves both the curve-data and common-junction interfaces, so both sets of
	''' shared code work on the same temporary junction object that SetFormObj creates.
	''' </summary>
	Public ReadOnly Property cFormJCTObj As CodeBase.CJctCommon Implements iSpecWinCurveData.cFormJctObj, JUNCTION.iCommonJunctionForm.cFormJCTObj
		Get
			Return FormJctObj
		End Get
	End Property

	Public ReadOnly Property cFRM_Icon As System.Windows.Forms.GroupBox Implements iCommonJunctionForm.cFRM_Icon
		Get
			Return FRM_Icon
		End Get
	End Property
	Public ReadOnly Property cIMG_Icon As System.Windows.Forms.PictureBox Implements iCommonJunctionForm.cIMG_Icon
		Get
			Return IMG_Icon
		End Get
	End Property

	Public ReadOnly Property cLBL_IconSize As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_IconSize
		Get
			Return LBL_IconSize
		End Get
	End Property
	Public ReadOnly Property cLBL_InitialTemperature As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_InitialTemperature
		Get
			Return LBL_InitialTemperature
		End Get
	End Property
	''' <summary>
	''' Returns the notes tab page, so shared code addressing the specs tab through the interface
	''' acts on TAB_Notes.
	''' </summary>
	Public ReadOnly Property cTab_Specs As RENVEVIATabPage Implements iCommonJunctionForm.cTab_Specs
		Get
			Return TAB_Notes
		End Get
	End Property

	Public ReadOnly Property cTXT_DesignFactorJct As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_DesignFactorJct
		Get
			Return TXT_DesignFactorJct
		End Get
	End Property
	Public ReadOnly Property cTXT_Elevation As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Elevation
		Get
			Return TXT_Elevation
		End Get
	End Property
	Public ReadOnly Property cTXT_ElevationOut As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_ElevationOut
		Get
			Return TXT_ElevationOut
		End Get
	End Property
	Public ReadOnly Property cTXT_InitialPressure As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_InitialPressure
		Get
			Return TXT_InitialPressure
		End Get
	End Property
	Public ReadOnly Property cTXT_InitialTemperature As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_InitialTemperature
		Get
			Return TXT_InitialTemperature
		End Get
	End Property
	Public ReadOnly Property cTXT_Notes As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Notes
		Get
			Return TXT_Notes
		End Get
	End Property
	Public ReadOnly Property cOPT_InitialPressureHead As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressureHead
		Get
			Return OPT_InitialPressure_Head
		End Get
	End Property

	Public ReadOnly Property cOPT_InitialPressurePressure As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_InitialPressurePressure
		Get
			Return OPT_InitialPressure_Pressure
		End Get
	End Property
	''' <summary>
	''' Each read makes a new RadioButton that is not on the form, so shared code can set the
	''' transient and special-condition options here without changing anything the user sees.
	''' </summary>
	Public ReadOnly Property cOPT_ApplyTransientIgnore As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientIgnore
		Get
			Return New System.Windows.Forms.RadioButton()
		End Get
	End Property
	Public ReadOnly Property cOPT_ApplyTransientNone As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientNone
		Get
			Return New System.Windows.Forms.RadioButton()
		End Get
	End Property
	Public ReadOnly Property cOPT_ApplyTransientInfinitePipe As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
		Get
			Return New System.Windows.Forms.RadioButton()
		End Get
	End Property
	Public ReadOnly Property cOPT_SpecialCondition_None As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_None
		Get
			Return New System.Windows.Forms.RadioButton()
		End Get
	End Property
	Public ReadOnly Property cOPT_SpecialCondition_Alt1 As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt1
		Get
			Return New System.Windows.Forms.RadioButton()
		End Get
	End Property
	Public ReadOnly Property cOPT_SpecialCondition_Alt2 As System.Windows.Forms.RadioButton Implements iCommonJunctionForm.cOPT_SpecialCondition_Alt2
		Get
			Return New System.Windows.Forms.RadioButton()
		End Get
	End Property
	Public ReadOnly Property cCMB_BaseAreaType As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_BaseAreaType
		Get
			Return CMB_BaseAreaType
		End Get
	End Property
	Public ReadOnly Property cTXT_UserBaseArea As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_UserBaseArea
		Get
			Return TXT_UserBaseArea
		End Get
	End Property
	Public ReadOnly Property cCMB_UserBaseAreaUnits As CodeBase.AFTComboBox Implements iCommonJunctionForm.cCMB_UserBaseAreaUnits
		Get
			Return CMB_UserBaseAreaUnits
		End Get
	End Property

	Public ReadOnly Property cTXT_BaseArea As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_BaseArea
		Get
			Return TXT_BaseArea
		End Get
	End Property

	''' <summary>
	''' Also serves the optimization interface; the setter replaces the form's label field itself,
	''' not just its text.
	''' </summary>
	Public Property cLBL_ConnectedPipe_Upstream As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_ConnectedPipe_Upstream, JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Upstream
		Get
			Return LBL_ConnectedPipe_Upstream
		End Get
		Set(value As System.Windows.Forms.Label)
			LBL_ConnectedPipe_Upstream = value
		End Set
	End Property
	Public ReadOnly Property cLBL_ConnectedPipe_Downstream As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
		Get
			Return LBL_ConnectedPipe_Downstream
		End Get
	End Property
	Public ReadOnly Property cBTN_Constants As System.Windows.Forms.Button Implements iCommonJunctionForm.cBTN_Constants
		Get
			Return BTN_Constants
		End Get
	End Property
	Public ReadOnly Property cTXT_Loss As System.Windows.Forms.TextBox Implements iCommonJunctionForm.cTXT_Loss
		Get
			Return TXT_Loss
		End Get
	End Property
	Public ReadOnly Property cLBL_Loss As System.Windows.Forms.Label Implements iCommonJunctionForm.cLBL_Loss
		Get
			Return LBL_Loss
		End Get
	End Property

	Public ReadOnly Property cGRA_Curve As CodeBase.RENVEVIAGraph Implements iSpecWinCurveData.cGRA_Curve
		Get
			Return GRA_Curve
		End Get
	End Property
	''' <summary>
	''' Read and replaced by the curve-data code; LoadDataFromCustomObj also rebuilds it from custom
	''' raw data.
	''' </summary>
	Public Property cTempRawDataObj As CodeBase.CRawDataSet Implements iSpecWinCurveData.cTempRawDataObj
		Get
			Return TempRawDataObj
		End Get
		Set(value As CodeBase.CRawDataSet)
			TempRawDataObj = value
		End Set
	End Property
	Public ReadOnly Property cFRM_LossModel As System.Windows.Forms.GroupBox Implements iSpecWinCurveData.cFRM_LossModel
		Get
			Return FRM_LossModel
		End Get
	End Property
	Public ReadOnly Property cIMG_Equation As System.Windows.Forms.PictureBox Implements iSpecWinCurveData.cIMG_Equation
		Get
			Return IMG_Equation
		End Get
	End Property
	Public ReadOnly Property cTXT_MaxAxisValue As System.Windows.Forms.TextBox Implements iSpecWinCurveData.cTXT_MaxAxisValue
		Get
			Return TXT_MaxAxisValue
		End Get
	End Property
	Public ReadOnly Property cBTN_UpdateGraph As System.Windows.Forms.Button Implements iSpecWinCurveData.cBTN_UpdateGraph
		Get
			Return BTN_UpdateGraph
		End Get
	End Property
	''' <summary>
	''' The constants and loss multiplier grids are handed to the curve and optimization code as the
	''' live controls.
	''' </summary>
	Public ReadOnly Property cGRD_Constants As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinCurveData.cGRD_Constants
		Get
			Return GRD_Constants
		End Get
	End Property
	Public ReadOnly Property cGRD_LossMultiplier As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements iSpecWinOptimization.cGRD_LossMultiplier
		Get
			Return GRD_LossMultiplier
		End Get
	End Property
	Public Property cCMB_MultiplierDiameterUnits As CodeBase.AFTComboBox Implements iSpecWinOptimization.cCMB_MultiplierDiameterUnits
		Get
			Return CMB_MultiplierDiameterUnits
		End Get
		Set(value As CodeBase.AFTComboBox)
			CMB_MultiplierDiameterUnits = value
		End Set
	End Property
	Public Property cLBL_OptionalColor As System.Windows.Forms.Label Implements iSpecWinOptimization.cLBL_OptionalColor
		Get
			Return LBL_OptionalColor
		End Get
		Set(value As System.Windows.Forms.Label)
			LBL_OptionalColor = value
		End Set
	End Property
#End Region


#Region "Form Handlers"
	Private Sub FrmClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Errors from disposing controls are swallowed so the form still closes.
        Try
            Call DisposeControls(Me)
        Catch ex As Exception
        End Try
	End Sub

	Private Sub ArrangeForm()
		Dim dumi As Integer

		' Items to modify on both TRIM and JUNCTION forms
		Call SetGridMaxRows(GRD_LossMultiplier, 1)
		Call SetFormStyles(Me, 0)

		'''''''''''''''
		'''FORM CHANGES
		'''''''''''''''

		'shift elevation frame 
		LBL_ElevationIn.Visible = False
		' Only one elevation is shown, so the outlet fields and the same-elevation check box are
		' hidden and the inlet box and units move left.
		LBL_ElevationOut.Visible = False
		TXT_ElevationOut.Visible = False

		CHK_ElevationSame.Visible = False
		TXT_Elevation.Left = 18
		' Units combo sits 67 to the right of the elevation box, at 85.
		CMB_ElevationUnits.Left = 18 + 67
		' Frame height 51 leaves room for the units combo now that the outlet row is gone.
		FRM_Elevation.Height = 40 + 11 'enough room for combo box

		' With the head/pressure options hidden, the back pressure and temperature rows line up at
		' 10, with boxes at 103 and units at 170.
		OPT_BackPressureType_Head.Visible = False
		OPT_BackPressureType_Pressure.Visible = False
		LBL_BackPressure.Left = 10
		TXT_BackPressure.Left = 10 + 93
		CMB_BackPressureUnits.Left = 10 + 160
		LBL_BackTemperature.Left = 10
		TXT_BackTemperature.Left = 10 + 93
		CMB_BackTemperatureUnits.Left = 10 + 160

		FRM_ExitOrifice.Width = 275
		FRM_LossModel.Text = "Subsonic Loss Model"
		FRM_RestrictedArea.Text = "Cd&A (for Sonic Choking - Optional)"

		OPT_InitialPressure_Head.Visible = False
		OPT_InitialPressure_Pressure.Visible = False


		' With no automated sizing in use, the sizing tab becomes a Cost tab in full-cost mode or
		' is hidden otherwise; when sizing is in use the tab is hidden as well.
		If IsAutomatedSizingUsedAny() = False Then
			If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
				TAB_Sizing.Text = "Cost"
				OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
				OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
				OPT_IncludeCost_All.Visible = False
				' Hiding the include-all option frees 20 of height, so the frame shrinks by that
				' much.
				FRM_Sizing.Height = FRM_Sizing.Height - 20
				FRM_Sizing.Text = "Cost Report"
			Else
				TAB_Sizing.TabVisible = False
			End If
			' The loss multiplier tab and all constraint controls are hidden whenever no automated
			' sizing is used.
			TAB_Curve_LossMultipliers.TabVisible = False

			LST_Constraints.Visible = False
			LBL_Constraints.Visible = False
			BTN_SizingSummary.Visible = False
			BTN_Constraints.Visible = False
			BTN_SelectConstraint_All.Visible = False
			BTN_SelectConstraint_None.Visible = False
			BTN_SelectConstraint_Invert.Visible = False

			' Cost label and list move down 8, the list gets height 212 and the button sits 6
			' below its bottom edge.
			LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
			LST_CostsInfo.Top = LST_CostsInfo.Top + 8
			LST_CostsInfo.Height = 212
			BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
		Else
			TAB_Sizing.TabVisible = False
		End If

		' One tab stop at 50 for the cost info list; the returned value is not used.
		Dim tabstops() As Integer = {50}
		dumi = SetTabStopsInAFTListBox(LST_CostsInfo, tabstops)


		' At complexity 100 or more, design alerts, sizing, initial temperature and the design
		' frame are hidden.
		If ComplexityLevel >= 100 Then

			TAB_DesignAlerts.TabVisible = False
			TAB_Sizing.TabVisible = False

			LBL_InitialTemperature.Visible = False
			TXT_InitialTemperature.Visible = False
			CMB_InitialTemperatureUnits.Visible = False
			TXT_InitialPressure.Top += 5
			CMB_InitialPressureUnits.Top += 5
			' The initial pressure frame takes the display frame's height and the icon frame moves
			' to 7 below it.
			FRM_InitialPressure.Height = FRM_Display.Height

			FRM_Design.Visible = False
			FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
		End If

		' Selects the first tab so the form always opens on it.
		TAB_Specs.SelectedIndex = 0
	End Sub

	Public Property FormUsage As specwinUsageEnum
		Get
			Return mvarFormUsage
		End Get
		Set(value As specwinUsageEnum)
			mvarFormUsage = value
			' Global edit hides the status tab; setting any other usage later does not show it
			' again.
			If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then TAB_Status.Visible = False
		End Set
	End Property

#End Region

	Private Sub SetFormObj()

		' Replaces any earlier object with a fresh temporary one flagged as temporary, initialized
		' with the fixed type code 12.
		FormJctObj = Nothing
		FormJctObj = New CJctCommon
		FormJctObj.ThisIsATempObj = True
		FormJctObj.InitializeJctType(12)
	End Sub

	Private Sub TransferOptimizationData()

		' In EXE_Mode errors are skipped and execution continues with the next statement.
		If EXE_Mode = True Then On Error Resume Next
		With FormJctObj.JOrifice
			' Maps the checked cost option to OptimizeFlag; if none is checked, the flag keeps its
			' earlier value.
			If OPT_IncludeCost_DoNotInclude.Checked = True Then
				.OptimizeFlag = DO_NOT_INCLUDE
			ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
				.OptimizeFlag = COST_ONLY
			ElseIf OPT_IncludeCost_All.Checked = True Then
				.OptimizeFlag = COST_AND_SIZE
			End If
		End With
	End Sub


	''' <summary>
	''' Read-only mode leaves only a Close button and puts the read-only label where OK was.
	''' </summary>
	Private Sub SetupReadOnly()

		BTN_OK.Visible = False
		BTN_Cancel.Text = "Close"
		BTN_Jump.Enabled = False
		CMB_SameAs.Enabled = False
		LBL_SameAs.Enabled = False
		CMB_CustomList.Enabled = False
		LBL_CustomList.Enabled = False

		With LBL_ReadOnly
			.Left = BTN_OK.Left
			.Top = BTN_OK.Top
			.Visible = True
		End With
	End Sub

	''' <summary>
	''' Needs FormJctObj to exist already, so SetFormObj must have run; the wait cursor and LoadFlag
	''' are set here and cleared at the end.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
		Dim dumi As Integer
		Dim mytempdataset As String
		Dim mypointnum As Integer

		If EXE_Mode = True Then On Error Resume Next
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		LoadFlag = True

		With CustomJctObj(CustomIndex)
			' SetUpCustomData opens the custom object's data, which UnloadCustomData closes once
			' the values have been copied.
			Call .SetUpCustomData(dumi, "")
			FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))

			'Copy CustomName for displaying upstream lines connected to JU
			FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

			' store optimization data
			Call TransferOptimizationData()

			' Raw data is serialized from the custom object and parsed into a new CRawDataSet, so
			' the form works on its own copy; file name and RefKey are both set to "None".
			If CustomJctObj(CustomIndex).IsThereRawData Then
				TempRawDataObj = Nothing
				TempRawDataObj = New CRawDataSet
				FormJctObj.RawDataFileName = "None"
				mytempdataset = CustomJctObj(CustomIndex).GetRawDataSet.BuildDataSetData()
				' Parsing starts at point 1.
				mypointnum = 1
				Call TempRawDataObj.ParseDataSetData(mytempdataset, mypointnum)
				TempRawDataObj.RefKey = "None"
			End If
			.UnloadCustomData()
		End With

		' Controls are filled only after FormJctObj and TempRawDataObj are ready.
		Call Load_OrificeData()

		' Runs the flow area leave handler directly so values that depend on the flow area are
		' updated after loading, while LoadFlag is still True.
		Call TXT_FlowArea_Leave(TXT_FlowArea, New System.EventArgs())
		LoadFlag = False
		' With temporary highlighting on, toggling twice redraws the highlight for the new data.
		If HighlightOn = ON_TEMP Then
			Call ToggleHighlightTwice()
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub


	Private Sub BTN_Constraints_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Constraints.Click
		Dim i As Integer
		' Index 0 is never used; saved names start at 1, so three checked items give entries 1 to
		' 3.
		Dim mysaveditemarr() As String = {"", ""}
		Dim numsaveditems As Integer
		Dim dum1 As Integer = 0
		Dim dum2 As Integer = 0

		If EXE_Mode = True Then On Error Resume Next

		Dim myfrm As New GeneralJunctionOptimizationForm
		' The optimization dialog can change the constraints, so the list is reloaded after it
		' closes.
		myfrm.ShowDialog(Me)
		myfrm.Dispose()

		'----------------------save list state
		'save checked state
		numsaveditems = 0
		With LST_Constraints
			For i = 0 To .AFTList.Count - 1
				If .GetItemChecked(i) = True Then
					numsaveditems = numsaveditems + 1
					' Grows the array by one each time, keeping the names already saved.
					ReDim Preserve mysaveditemarr(numsaveditems)
					mysaveditemarr(numsaveditems) = LST_Constraints.AFTList(i).Name
				End If
			Next i
		End With


		'---------------------refill list
		Call JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

		'enable/disable buttons
		If LST_Constraints.AFTList.Count > 0 Then
			BTN_SelectConstraint_All.Enabled = True
			BTN_SelectConstraint_None.Enabled = True
			BTN_SelectConstraint_Invert.Enabled = True
		Else
			BTN_SelectConstraint_All.Enabled = False
			BTN_SelectConstraint_None.Enabled = False
			BTN_SelectConstraint_Invert.Enabled = False
		End If


		'----------------------reload list saved checked state
		If numsaveditems > 0 Then
			' Names saved before reloading are checked again only if they still exist, so removed
			' constraints drop out quietly.
			For i = 1 To numsaveditems
				If CommonControls.ItemIsInList(LST_Constraints, mysaveditemarr(i)) = True Then
					Call CommonControls.SelectItemInList(LST_Constraints, mysaveditemarr(i), dum1, dum2)
				End If
			Next i
		End If
	End Sub

	Private Sub BTN_SizingSummary_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click

		Dim newform As New OptSummaryForm
		newform.ShowDialog(Me)
		newform.Dispose()

	End Sub

	Private Sub BTN_SetJctCost_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
		Dim anslbl As System.Windows.Forms.DialogResult


		'workaround for apply all
		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
			JctObj(0) = New CodeBase.CJctCommon
			JctObj(0).InitializeJctType(FormJctObj.JctType)
			' Copy mode 9 is used both ways, into slot 0 and back from it.
			JctObj(0).CopyMeFrom(FormJctObj, 9)
		End If

		Dim newform As New CostApplyMgrForm
		Call newform.SetupForm(objtypesEnum.objtypeJct, 0)
		anslbl = newform.ShowDialog(Me)
		newform.Dispose()
		' Only on OK is slot 0 copied back into the form's object and the cost list refilled;
		' Cancel leaves the form unchanged.
		If anslbl = Windows.Forms.DialogResult.OK Then
			FormJctObj.CopyMeFrom(JctObj(0), 9)

			Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End If

	End Sub

End Class
