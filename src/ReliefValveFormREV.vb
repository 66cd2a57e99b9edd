Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

	''' <summary>
	''' Dispatches on the row's RowData. Each units row sits directly below its parameter row, so
	''' Row + 1 addresses the units cell. The focus row and column are cleared first.
	''' </summary>
	Private Sub GRD_Constants_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
		RowOnFocusConst = 0
		ColOnFocusConst = 0

		With Me.GRD_Constants
			Select Case .RowData(eventArgs.Row)
				Case GridDataType.gridDataTypeFlowParameter
					' Units are reset only when the parameter really changes, so picking the same
					' parameter again keeps the units the user chose.
					If Me.FormJctObj.SpecificJunctionType.FlowType <> Me.NewGridComboIndex Then
						Me.FormJctObj.SpecificJunctionType.FlowType = Me.NewGridComboIndex
						Select Case Me.FormJctObj.SpecificJunctionType.FlowType
							Case FlowTypeEnum.TYPE_VOLFLOW
								.TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(4)
							Case FlowTypeEnum.TYPE_MASSFLOW
								.TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(5)
							Case FlowTypeEnum.TYPE_VELOCITY
								.TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(3)
							Case FlowTypeEnum.TYPE_REYNOLDS
								' A Reynolds number is dimensionless, so it gets no preferred
								' unit.
								.TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
						End Select
						' The model takes its units from the grid cell, so the grid and FlowUnits
						' cannot drift apart.
						Me.FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
					End If
					'UPDATE CURVE FIT DATA
					DisplaySpecWinCurveData(Me, Me.FormJctObj, 2)
					'UPDATE MAX SLIDER DATA
					DisplaySpecWinCurveData(Me, Me.FormJctObj, 3)
				Case GridDataType.gridDataTypeFlowUnits
					'UPDATE CURRENT FORM FLOW UNITS
					Me.FormJctObj.SpecificJunctionType.FlowUnits = .Text
					'UPDATE CURVE FIT DATA
					DisplaySpecWinCurveData(Me, Me.FormJctObj, 2)
				Case GridDataType.gridDataTypePressureParameter
					'IN RELIEF VALVE MODULE, THE UNITS FOR PRESSURE PARAMETER STAYED THE
					'SAME BY DEFAULT. SO MANY TIMES UNITS HAVE TO BE SET ON PARAMETER SWAP
					If Me.FormJctObj.SpecificJunctionType.PressureType <> Me.NewGridComboIndex Then
						Me.FormJctObj.SpecificJunctionType.PressureType = Me.NewGridComboIndex
						Select Case Me.FormJctObj.SpecificJunctionType.PressureType
							Case PressureTypeEnum.TYPE_HGL
								.TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(0)
							Case PressureTypeEnum.TYPE_PRESSURE
								' The preferred pressure unit depends on the constant backpressure
								' option. BeforeEdit builds the pressure lists with the same flag.
								If Me.CHK_ConstantBackpressure.Checked Then
									.TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(6)
								Else
									.TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(11)
								End If
						End Select
						Me.FormJctObj.SpecificJunctionType.PressureUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
					End If
					'UPDATE CURVE FIT DATA
					DisplaySpecWinCurveData(Me, Me.FormJctObj, 2)
					'UPDATE MAX SLIDER DATA
					DisplaySpecWinCurveData(Me, Me.FormJctObj, 3)
				Case GridDataType.gridDataTypePressureUnits
					'UPDATE CURRENT FORM PRESSURE UNITS
					Me.FormJctObj.SpecificJunctionType.PressureUnits = .Text
					'UPDATE CURVE FIT DATA
					DisplaySpecWinCurveData(Me, Me.FormJctObj, 2)
				' Every row whose RowData is at or above this base holds a loss constant. RowData
				' minus the base is the constant index, so RowData = base + 2 writes
				' CurveFitConstant(2).
				Case Is >= GridDataType.GridDataTypeLossConstants
					'it is loss constant stuff
					With Me.FormJctObj.SpecificJunctionType
						' A zero or negative axis maximum is replaced by 50 before the graph is
						' redrawn.
						If .MaxGraphX <= 0 Then
							.MaxGraphX = 50
						End If
						If .MaxGraphX > 0 Then
							'UPDATE AXIS VALUE
							Me.TXT_MaxAxisValue.Text = CommonStrings.ToSTR(.MaxGraphX)
						End If
					End With
					'UPDATE CURVE FIT DATA. SUBTRACT OUT THE DELTA VALUE
					'TO GET THE ROW NUMBER_PIPE.LOSS_TYPE
					Me.FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CommonNumbers.CSingle(Me.GRD_Constants.Text)
					'UPDATE CURVE FIT DATA
					DisplaySpecWinCurveData(Me, Me.FormJctObj, 2)
			End Select
		End With
	End Sub
	
	''' <summary>
	''' Column 0 and rows with RowData of zero or less cannot be edited. The combo list is cleared
	''' first so that a constant cell does not reuse the list from a previous parameter cell.
	''' </summary>
	Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
		If eventArgs.Col < 1 Or Me.GRD_Constants.RowData(eventArgs.Row) <= 0 Then
			ColOnFocusConst = 0
			RowOnFocusConst = 0
			eventArgs.Cancel = True
			Exit Sub
		End If
		
		'FLUSH COMBO LIST
		Me.GRD_Constants.ComboList = ""
		If eventArgs.Col = 1 Then
			With Me.GRD_Constants
				Select Case .RowData(eventArgs.Row)
					Case GridDataType.gridDataTypeFlowParameter
						.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
					Case GridDataType.gridDataTypeFlowUnits
						' The units list is built from the FlowType already stored, which
						' AfterEdit updates when the parameter changes. The parameter must
						' therefore be set before its units are edited.
						.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), Me.FormJctObj.SpecificJunctionType.FlowType, False, False)
					Case GridDataType.gridDataTypePressureParameter
						If Me.CHK_ConstantBackpressure.Checked Then
							.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, True)
						Else
							.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
						End If
					Case GridDataType.gridDataTypePressureUnits
						If Me.CHK_ConstantBackpressure.Checked Then
							.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), Me.FormJctObj.SpecificJunctionType.PressureType, False, True)
						Else
							.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), Me.FormJctObj.SpecificJunctionType.PressureType, False, False)
						End If
				End Select
			End With
		End If
	End Sub
	' ADD COMBO FUNCTIONALITY TO GRID COLUMN WHEN NOT CAUGHT BY
	' BEFOREEDIT EVENT AS REQUIRED IN WIN95/98
	Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
		' The picked index is kept here because AfterEdit needs it after the combo has closed.
		Me.NewGridComboIndex = Me.GRD_Constants.ComboIndex
	End Sub
	
	Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit
	End Sub
	
	Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
		' Rows below 4 are not checked here; only the constant rows are validated as numbers.
		If eventArgs.Row < 4 Then
			Exit Sub
		End If
		
		With Me.GRD_Constants
			Dim InputValue As Double
			' A blank constant is stored as 0 rather than rejected.
			If String.IsNullOrEmpty(.EditText) Then
				.EditText = "0"
			Else
				' Double.TryParse follows the current culture. On failure the edit is cancelled
				' and the user stays in the cell.
				If Not Double.TryParse(.EditText, InputValue) Then
					Dim msg As String = "Only real numbers are allowed for constants. Please enter a new constant."
					ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					eventArgs.Cancel = True
					Exit Sub
				End If
			End If
			'NOW CHECK OTHER LIMITATIONS OF UNITS
			Dim RowIndex As Integer = CInt((.RowData(eventArgs.Row)))
			'HOLD RowIndex
			Dim PipeIndex As Integer = Int(RowIndex / 100)
		End With
		
		'MOVE ON TO NEW CELL
		eventArgs.Cancel = False
    End Sub

	''' <summary>
	''' The full curve display, mode 0, is redrawn from the axis value in the text box.
	''' </summary>
	Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
		'UPDATE AXIS VALUE
		Me.FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(Me.TXT_MaxAxisValue.Text)
		'UPDATE CURVE FIT DATA
		DisplaySpecWinCurveData(Me, Me.FormJctObj, 0)
	End Sub
	
	'------------COMMENCE ITEM SPECIFIC TAB ROUTINES
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged

		'TURN OFF TABS TO PREVENT USER INTERACTION DURING LOAD
		'------------------------------------------------------
		DisableTabs(Me.TAB_Specs)

		'IF FORM OPEN IS IN PROGRESS, THEN EXIT
		'----------------------------------------
		If FORMWorkspace.OpeningSpecWindow Then
			' Tabs stay disabled while the window is still opening. The status, optional data and
			' alert checks run only after opening.
			System.Windows.Forms.Application.DoEvents()
			Exit Sub
		End If

		'UPDATE STATUS IF SELECTED
		'-------------------------
		If Me.TAB_Status.IsSelected Then
			UpdateStatusList()
		End If

		'UPDATE OPT DATA
		'---------------
		CheckOptionalDataOnTab()

		'UPDATE ALERTS INFO
		'------------------
		CheckDesignAlertsOnTab()

	End Sub
	
	''' <summary>
	''' Every keystroke writes MaxGraphX, but the graph is redrawn only by the Update Graph button.
	''' Enabling the button shows that a redraw is pending.
	''' </summary>
	Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged

		With Me.FormJctObj.SpecificJunctionType
			'UPDATE AXIS VALUE
			.MaxGraphX = CommonNumbers.CSingle(Me.TXT_MaxAxisValue.Text)
		End With

        Me.BTN_UpdateGraph.Enabled = True

    End Sub

	''' <summary>
	''' Nothing is copied back to JctObj on this path. Edits held in FormJctObj are dropped.
	''' </summary>
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Cancelled = True
		DialogResult = System.Windows.Forms.DialogResult.Cancel
        SuppressClearOutput = False
		If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
		Me.Close()
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        Me.TXT_Notes.Text = ""
        JUNCTION.CheckNotesOnTab(Me.TAB_Notes, (Me.TXT_Notes.Text))
    End Sub

	Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
		JUNCTION.CheckNotesOnTab(Me.TAB_Notes, (Me.TXT_Notes.Text))
	End Sub
	
	''' <summary>
	''' The errors are suppressed only in EXE_Mode. In other modes they are raised.
	''' </summary>
	Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
		Dim Response As System.Windows.Forms.DialogResult
		Dim CurveFitConfigDialog As CurveFitConfigurationForm

		If EXE_Mode Then
			On Error Resume Next
		End If

		'------------------------------------------------------------------------
		'GET CUSTOM LIST CHANGE IF LOADED FROM CUSTOM DATA AND LIST CHANGED AFTER
		'------------------------------------------------------------------------
		If Not Me.LoadFlag Then
			JUNCTION.ChkCustomVal(Me.CMB_CustomList)
		End If


		'-------------------------------------------------------------------------------
		'CHANGE CAPTION ON SPECS WINDOW BECAUSE EXECUTION WILL BE PUT ON DIALOG BOX HOLD
		'-------------------------------------------------------------------------------
		Me.ButtonFlash(False)

		'-------------------------------------------------------------------------------
		'DEFINE TEMP OBJECT THAT WILL CARRY WINDOW DATA FROM FORM TO CLASS
		'-------------------------------------------------------------------------------
		CurveFitConfigDialog = New CurveFitConfigurationForm

		'UPDATE FORM DATA TO TEMP OBJECT DATA
		'------------------------------------
		If Me.OPT_Loss_CvVariable.Checked = True Then
			' The Cv and Kv loss options both use the relief valve layout. Any other option uses
			' the generic junction layout.
			CurveFitConfigDialog.ShowReliefValveData(Me)
		ElseIf Me.OPT_Loss_KvVariable.Checked = True Then
			CurveFitConfigDialog.ShowReliefValveData(Me)
		Else
			CurveFitConfigDialog.ShowJctData(Me, False)
		End If
		Response = CurveFitConfigDialog.ShowDialog(Me)
		If Response <> System.Windows.Forms.DialogResult.OK Then

			'RESTORE ORIGINAL TEMP DATA OBJECT
			'=================================
			With Me.TempRawDataObj
				' If the dialog is cancelled and the temporary raw data set holds no points and no
				' index, it is discarded.
				If .TempObjIndex = 0 And .NumDataPoints = 0 Then
					'SANITY CHECK
					Me.TempRawDataObj = Nothing
				End If
			End With
			DisposeControls(CurveFitConfigDialog)
			Exit Sub
		End If

		'UPDATE TEMP OBJECT DATA TO FORM DATA
		'------------------------------------
        CurveFitConfigDialog.XferJctDataFromForm(Me)

        'ALL LOSS COEFFICIENTS ARE NULLIFIED IF CONDITIONS OF BOTH ZERO AND
        'NULLIFY FLOW PARAM EXIST
		Call LossControlArrangement(Me, 1)

		'-------------------------------------
		'UPDATE DISPLAY FOR ALL CURVE FIT DATA
		'-------------------------------------
		DisplaySpecWinCurveData(Me, Me.FormJctObj, 0)

        Me.TAB_Curve.SelectedTab = Me.TAB_Curve_Graph

		DisposeControls(CurveFitConfigDialog)

	End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Call Get_Help(592)
	End Sub
	
	Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
		Dim thisjumpform As FindFrm
		Dim SaveJctIndex As Integer

		thisjumpform = New FindFrm

		If EXE_Mode Then
			On Error Resume Next
		End If

		'put up dialog to see which element to jump to
		'---------------------------------------------
		If UnloadJctData = False Then
			JumpToJctIndex = 0
			JumpToPipeIndex = 0
			thisjumpform.Dispose()
			Exit Sub
		End If

		SaveJctIndex = CurrentJctIndex
		' The find dialog is shown only when the caller has not preset a target.
		If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
			Call thisjumpform.ShowJump(Me)
			thisjumpform.ShowDialog(Me)
		ElseIf JumpToPipeIndex > 0 Then
			thisjumpform.JumpToPipeIndex = JumpToPipeIndex
			thisjumpform.JumpToJctIndex = 0
		ElseIf JumpToJctIndex > 0 Then
			thisjumpform.JumpToPipeIndex = 0
			thisjumpform.JumpToJctIndex = JumpToJctIndex
		End If

		' Edits were already committed above, so Cancel is disabled. Cancelling would no longer
		' undo anything.
		If thisjumpform.DialogResult = System.Windows.Forms.DialogResult.Cancel Or thisjumpform.JumpToJctIndex = SaveJctIndex Then
			Me.BTN_Cancel.Enabled = False
			JumpToPipeIndex = 0
			JumpToJctIndex = 0
			thisjumpform.Dispose()
			Exit Sub
		Else
			If thisjumpform.JumpToJctIndex > 0 Then
				' A junction of the same type is reloaded into this same window. A different type
				' or a pipe closes the window with OK and leaves the target indices for the
				' caller.
				If JctObj(thisjumpform.JumpToJctIndex).JctType = JctObj(SaveJctIndex).JctType Then
					Call SetFormObj()
					Me.TempRawDataObj = Nothing
					CurrentJctIndex = thisjumpform.JumpToJctIndex
					FORMInput.JumpToJctIndex = CurrentJctIndex
					SelectObjectGraphics(CurrentJctIndex, False)
					New_JctLoad()

					JumpToPipeIndex = 0
					JumpToJctIndex = 0

					thisjumpform.Dispose()
					Exit Sub
				Else
					JumpToJctIndex = thisjumpform.JumpToJctIndex
					JumpToPipeIndex = thisjumpform.JumpToPipeIndex
					FORMInput.JumpToJctIndex = JumpToJctIndex
					SelectObjectGraphics(JumpToJctIndex, False)
					Me.DialogResult = System.Windows.Forms.DialogResult.OK
					Me.Close()
					thisjumpform.Dispose()
					Exit Sub
				End If
			Else
				JumpToJctIndex = thisjumpform.JumpToJctIndex
				JumpToPipeIndex = thisjumpform.JumpToPipeIndex
				FORMInput.JumpToPipeIndex = JumpToPipeIndex
				' Pipes are passed to SelectObjectGraphics with a negated index.
				SelectObjectGraphics(-JumpToPipeIndex, False)
				Me.DialogResult = System.Windows.Forms.DialogResult.OK
				Me.Close()
				thisjumpform.Dispose()
				Exit Sub
			End If
		End If
	End Sub
	
	Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
		' IMG_Icon is a WithEvents member, so it is passed through a local variable. It is then
		' assigned back in case the callee replaces the PictureBox.
		Dim tempvar As System.Windows.Forms.PictureBox
		tempvar = (Me.IMG_Icon)
		JUNCTION.ChangeJctIcon(tempvar, Me.FormJctObj)
		Me.IMG_Icon = tempvar
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		'TRANSFER ALL CONTROL VAR TO INIT INPUT
		If UnloadJctData = False Then Exit Sub
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
    ''' <summary>
    ''' Returns False and changes nothing in JctObj if validation or the save-state check fails. The
    ''' order matters: the old file name, image size and valve type are compared before CopyMeFrom
    ''' overwrites them.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        'TRANSFER ALL CONTROL VAR TO INIT INPUT
        '=======================================================================
        Dim PriorRawDataFileName As String
        ' The array is sized by NumParentJcts, so it holds NumParentJcts + 1 entries.
        Dim TestBackToAofPresenceJctDSP(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If


        'SEE IF ULTIMATE INPUT IS CORRECT BEFORE CAPTURING DATA
        '=======================================================================
        If DataOnCloseOK() = 0 Then
            UnloadJctData = False : Exit Function
        End If

        '------------------MAKE SURE CUSTOM DATA LIST IS STORED IF INDICATED
        Me.Transfer_ReliefValve_Data(True)

        'TURN NODE ON AGAIN IF OK CANCELLED AND REMEMBER IF COMPARISONS TO BE MADE FOR
        'PIPEFORMINFO
        If Me.FormUsage = specwinUsageEnum.specwinUsageNormal Then
            'REMEBER IF A PHYSICAL PROPERTY CHANGED FROM THE ORIGINAL
            Me.ModelSavedStateAfterClose = Me.FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(Me.OutputDependentBuildStringUponEntry, Me.FullBuildStringUponFormEntry)
            ' -999 aborts the close. The save flag is restored and no data is copied.
            If Me.ModelSavedStateAfterClose = -999 Then
                Me.ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If
        End If
        'REMEMBER IF COMPARISONS TO BE MADE FOR SCENARIO UPDATE DONE ON GRAPHICS
        'REFRESH SCREEN
        '======================================================================
        If Me.FormJctObj.ImageSize <> JctObj(Me.CurrentJctIndex).ImageSize And JctObj(Me.CurrentJctIndex).Selected Then
            GraphicsChange = True
        End If
        '----REMEMBER CHANGE IN FILE NAME
        '-------------------------------------------------------------------
        PriorRawDataFileName = JctObj(CurrentJctIndex).RawDataFileName
        With JctObj(CurrentJctIndex)
            ' The old raw data reference is removed only when the name changed and the old name
            ' was not empty.
            If .RawDataFileName <> Me.FormJctObj.RawDataFileName And Not EmptyString(.RawDataFileName) Then
                COMPDATA.RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, COMPDATA.ScenarioMgr.CurrentNumber)
            End If
            If .JReliefValve.ValveType <> Me.FormJctObj.JReliefValve.ValveType Then
                'REMEMBER CHANGE IN RELIEF VALVE TYPE
                '------------------------------------
                GraphicsChange = True
            End If
            'TRANSFER ALL CONTROL VAR TO INIT INPUT OF JUNCTION OBJECT
            '------------------------------------------------------------
            .CopyMeFrom(Me.FormJctObj, 2)
        End With

        'PUT FINAL VALUES INTO JCTCOL(JCTINDEX) METHOD OF OBJECT FOR INPUT+OUTPUT
        '------------------------------------------------------------------------
        If Me.FormUsage = specwinUsageEnum.specwinUsageNormal Then
            DoFinalJctSpecXfer(Me.CurrentJctIndex)
        End If

        With JctObj(CurrentJctIndex)
            ' The elevation is remembered as the next default only in specification mode 2.
            If ParameterData.ElevationSpecified = 2 Then
                'REMEMBER FOR NEXT LOAD DEFAULT
                '------------------------------
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With
        ' A raw data file that was cleared on this form forces the scenario update and reference
        ' change below, in the same way as overwrite mode 1.
        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) = True And EmptyString(PriorRawDataFileName) = False Then
            TempRawDataOverwrite = 4
        End If
        If Me.TempRawDataOverwrite = 1 Or Me.TempRawDataOverwrite = 4 Then
            With COMPDATA.ScenarioMgr
                .Scenario(.CurrentNumber).UpdateScenarioJct(Me.CurrentJctIndex, TestBackToAofPresenceJctDSP, False)
            End With
            With JctObj(CurrentJctIndex)
                COMPDATA.RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, PriorRawDataFileName, .RawDataFileName)
            End With
        End If

        'COMPLETE EXIT
        '================
        UnloadJctData = True

	End Function
	
	Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Call LoadDataFromCustomObj(CustomIndex)
		
	End Sub

End Class
