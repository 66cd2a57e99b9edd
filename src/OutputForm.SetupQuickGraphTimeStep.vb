' Handlers and helpers for the output form's transient time-step sliders and buttons, its
' directions label, the time text for a step, the pipe number combo, quick graphs, and the
' adjustment of Goal Seek & Control parameters. Quick graph setup works in two steps:
' SetupQuickGraph reads the grid cell under the last mouse press and fills the shared fields
' QuickColumnX, QuickColumnY, QuickRowStart, QuickRowEnd and ObjectText. GetOutputParameterIndex
' then maps a grid column back to an output parameter through the OutputData display order arrays.
' Time text comes from TransientControl step settings and OutputData format choices. The Goal Seek
' & Control dialog reads SolutionData tolerances and writes the user's choice back before clearing
' the output windows.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports DevExpress.XtraEditors
Imports System.Windows.Forms

Imports System.Drawing.Printing



Partial Friend Class OutputForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Clears the drag flag first, then calls the ValueChange handler directly, so the slider's
	''' final position is handled once the drag has ended.
	''' </summary>
	Private Sub SLD_TransientGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SLD_TransientGrid.MouseUp
		SliderMouseMove = False
		Call SLD_TransientGrid_ValueChange(SLD_TransientGrid, New System.EventArgs())
	End Sub

	''' <summary>
	''' Only clears the drag flag; unlike MouseUp, it does not call the ValueChange handler.
	''' </summary>
	Private Sub SLD_TransientGrid_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SLD_TransientGrid.MouseLeave
		SliderMouseMove = False
	End Sub

	''' <summary>
	''' Acts only when State differs from the label's current visibility: showing sets text,
	''' position and width, hiding moves the label off the form, and a call that matches the current
	''' visibility changes nothing. The width is 80% of the form's, so a form 1000 wide gives a
	''' label 800 wide.
	''' </summary>
	Friend Sub ShowLabelDirections(ByRef State As Boolean) 'Sets position and caption of label directions.
		Dim Caption As String
		Dim DebugString As String, DebugFunc As String
		Dim DebugLevel As Integer

		' Debug lines are written at level 1, and only when the general debug flag is set to its
		' startup value.
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then DebugString = "In ShowLabelDirections: state = " & ToSTR(State) : DebugLevel = 1 : WriteDebugLineToFile(DebugString, False, , DebugLevel)
		With LBL_Directions
			If State And Not(.Visible) Then
				If OutputData.MultiScenDisplay = 1 Then
					'Set multi-scenario caption.
					Caption = "To see output first complete the Checklist then choose Run Model from the Analysis Menu or toolbar."
					Caption = Caption & vbCrLf & vbCrLf & "When multiple scenarios are displayed the current scenario must be run and have valid output."
					Caption = Caption & vbCrLf & "Please run the current scenario or switch to one of the scenarios for which output is available."
					If GeneralDebugFlag = gendebugEnum.gendebugStatup Then DebugFunc = "In ShowLabelDirections: setting multi-scenario caption" : DebugLevel = 1 : WriteDebugLineToFile(DebugFunc, False, , DebugLevel)
					.Text = Caption
					' In multi-scenario display the longer caption sits a quarter of the way down
					' the form; the single-scenario text is pinned near the top instead.
					.Top = Me.Height / 4
					.Width = Me.Width * 0.8
				Else
					'Set caption.
					If GeneralDebugFlag = gendebugEnum.gendebugStatup Then DebugFunc = "In ShowLabelDirections: setting single-scenario caption" : DebugLevel = 1 : WriteDebugLineToFile(DebugFunc, False, , DebugLevel)
					.Text = "To see output first complete the Checklist then choose Run Model from the Analysis Menu or toolbar."
					.Top = 8
					.Width = Me.Width * 0.8
				End If
				If GeneralDebugFlag = gendebugEnum.gendebugStatup Then DebugFunc = "In ShowLabelDirections: setting visible" : DebugLevel = 1 : WriteDebugLineToFile(DebugFunc, False, , DebugLevel)
				.Visible = True
			ElseIf Not (State) And .Visible Then 
				If GeneralDebugFlag = gendebugEnum.gendebugStatup Then DebugFunc = "In ShowLabelDirections: setting visible false" : DebugLevel = 1 : WriteDebugLineToFile(DebugFunc, False, , DebugLevel)
				.Visible = False
				' A negative Top puts the hidden label above the form's client area.
				.Top = -33
			End If
		End With

		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then DebugFunc = "Leaving ShowLabelDirections" : DebugLevel = 1 : WriteDebugLineToFile(DebugFunc, False, , DebugLevel)
	End Sub

	''' <summary>
	''' Returns True for every time when TransientFileDataType is 0. Otherwise it returns True only
	''' if localTime lies in one of the inclusive ranges from XValueSolverUnits(i) to
	''' YValueSolverUnits(i, 1). With ranges [0, 2] and [5, 6], a time of 3 gives False and a time
	''' of 5 gives True; with no data points it gives False.
	''' </summary>
	Friend Function ShowCurrentTimeInDetailedOutput(ByRef localTime As Single) As Boolean
		Dim TimeStepCount As Integer
		If TransientFileDataType = 0 Then
			ShowCurrentTimeInDetailedOutput = True
		Else
			ShowCurrentTimeInDetailedOutput = False
			With TransientFileData
				For TimeStepCount = 1 To .NumDataPoints
					If localTime >= .XValueSolverUnits(TimeStepCount) And localTime <= .YValueSolverUnits(TimeStepCount, 1) Then
						ShowCurrentTimeInDetailedOutput = True
						Exit Function
					End If
				Next TimeStepCount
			End With
		End If
	End Function

	''' <summary>
	''' Converts a step index to seconds as step × TimeStepSeconds + StartTimeSeconds. For example,
	''' step 10 with 0.01 s steps and a 0 s start gives 0.1 s. The result is then formatted by
	''' OutputData.TimeFormatIndex. ShowTimeUnits only matters in the units branch, because the
	''' three TimeDisplay branches ignore it.
	''' </summary>
	Friend Function CurrentTimeText(ByRef localTimeStep As Integer, Optional ByRef ShowTimeUnits As Boolean = False) As String
		Dim LocalString As String
		' The time is held as a Single, so long runs with tiny steps lose precision in this sum.
		Dim LocalTime As Single = localTimeStep * TransientControl.TimeStepSeconds + TransientControl.StartTimeSeconds
        Select Case OutputData.TimeFormatIndex
            Case 1 'HundredthsOfSecond
                LocalString = TimeDisplay(LocalTime, False, False, -10, TransientControl.StopTimeSeconds)
            Case 2 'hhmmssFormat
                LocalString = TimeDisplay(LocalTime, True, False, -10, TransientControl.StopTimeSeconds)
            Case 3 'hhmmssFormatWithHundredths
                LocalString = TimeDisplay(LocalTime, True, True, -10, TransientControl.StopTimeSeconds)
            Case Else 'TimeFormatUnits
                ' The seconds value is scaled into the user's chosen unit, formatted with
                ' TransientControl.TimeFormat, and stripped of trailing decimal zeroes, so a value
                ' such as 1.500 is shown without its trailing zeroes.
                LocalTime = LocalTime * Convert_From_seconds(OutputData.TimeFormat)
                LocalString = Format(LocalTime, TransientControl.TimeFormat)
                LocalString = RemoveDecimalZeroes(LocalString, True)
                If ShowTimeUnits Then LocalString = LocalString & " " & OutputData.TimeFormat
        End Select
        CurrentTimeText = LocalString
	End Function

	''' <summary>
	''' Lists only pipes flagged ShowInOutput. Each combo item shows the pipe number as text and
	''' carries the pipe's index as its data. If no pipe qualifies, the combo is hidden instead of
	''' filled.
	''' </summary>
	Friend Sub FillPipeNumbers(ByRef LocalCombo As AFTComboBox)
		Dim PipeCount As Integer
		Dim NumPipeNums As Integer = 0, PipeNums() As Integer = Nothing, PipeIndexes() As Integer = Nothing
		If MaxPipeIndex > 0 Then
			' The arrays are 1-based to match the loop, so element 0 stays unused. When
			' MaxPipeIndex is 0 they stay Nothing, and the sort is called with a count of zero.
			ReDim PipeNums(MaxPipeIndex), PipeIndexes(MaxPipeIndex)
            For PipeCount = 1 To MaxPipeIndex
                If PipeObj(PipeCount).ShowInOutput Then
                    NumPipeNums = NumPipeNums + 1
                    PipeNums(NumPipeNums) = PipeObj(PipeCount).Number
                    PipeIndexes(NumPipeNums) = PipeCount
                End If
            Next
        End If
		' The sort receives both parallel arrays and the count, so the combo entries follow the
		' array order it leaves.
		Call Sort_Integer_Array_With_IntegerData(PipeNums, PipeIndexes, NumPipeNums, False)

		With LocalCombo
			.BindStart()
			If NumPipeNums > 0 Then
                For PipeCount = 1 To NumPipeNums
                    .AFTListAdd(ToSTR(PipeNums(PipeCount)), PipeIndexes(PipeCount))
                Next
                .BindEnd()
                .SelectedIndex = 0
            Else
                .Visible = False
            End If
		End With
	End Sub

	''' <summary>
	''' Returns False for a press on a header row or column, on the time column, or on a single-row
	''' block. ObjectText and the quick columns may already be set when it returns False. Object
	''' types not listed in the Select leave ObjectText unchanged.
	''' </summary>
	Private Function SetupQuickGraph(ByRef Grid1 As RENVEVIAGrid, ByRef ObjType As COMPDATA.objtypesEnum, ByRef ObjIndex As Integer) As Boolean
		Dim GridRow As Integer
		Dim GridCol As Integer
		Dim GridRowCount As Integer
		SetupQuickGraph = False
		With Grid1
			GridRow = .MouseDownRow
			GridCol = .MouseDownCol
		End With
		If GridRow <= 0 Or GridCol <= 0 Then Exit Function
		QuickColumnX = 0 'time column is always 0 (first)
		QuickColumnY = GridCol
		If QuickColumnY = QuickColumnX Then Exit Function
		Select Case ObjType
			Case objtypesEnum.objtypePipe
				' Pipe captions and plain junction captions differ only in the last NumberAndName
				' argument; the pump, valve, heat exchanger and tank cases all add the junction
				' type text in front.
				ObjectText = "Pipe " & PipeObj(ObjIndex).NumberAndName(False, , True)
			Case objtypesEnum.objtypeJct
				ObjectText = "Junction " & JctObj(ObjIndex).NumberAndName(False, , False)
			Case objtypesEnum.objtypePumpSummary, objtypesEnum.objtypePumpTransient
				ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, , True)
			Case objtypesEnum.objtypeValveSummary, objtypesEnum.objtypeValveTransient
				ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, , True)
			Case objtypesEnum.objtypeHexSummary, objtypesEnum.objtypeHexTransient
				ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, , True)
			Case objtypesEnum.objtypeTankSummary, objtypesEnum.objtypeTankTransient
				ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, , True)
		End Select
		' The quick graph rows are the contiguous block around the clicked row whose RowData
		' equals that row's RowData.
		With Grid1
			'Find start
			GridRowCount = GridRow
			' Walks upward until a row's RowData differs or the index drops below 0. If rows 1 to
			' 3 match a click on row 3 but row 0 differs, QuickRowStart becomes 1.
			Do
				If .RowData(GridRowCount) = .RowData(GridRow) Then
					GridRowCount = GridRowCount - 1
					If GridRowCount < 0 Then Exit Do
				Else
					Exit Do
				End If
			Loop
			QuickRowStart = GridRowCount + 1
			'Find end
			GridRowCount = GridRow
			' Walks downward until a row's RowData differs or the index passes the last row. With
			' 10 rows and rows 8 and 9 matching a click on row 8, the count reaches 10, the loop
			' exits, and QuickRowEnd becomes 9.
			Do
				If .RowData(GridRowCount) = .RowData(GridRow) Then
					GridRowCount = GridRowCount + 1
					If GridRowCount + 1 > .Rows Then Exit Do
				Else
					Exit Do
				End If
			Loop
			QuickRowEnd = GridRowCount - 1
			If QuickRowStart = QuickRowEnd Then Exit Function 'ignore any QuickGraphs on the Summary rows

			.Col = GridCol 'repositions the cell under the mouse
		End With
		Return True
	End Function

	''' <summary>
	''' Returns -1 when the column maps to no parameter or the object type is not listed. Most types
	''' look up the display order entry for the column and return its ParamID. The transient max/min
	''' pipe case works differently, as explained below.
	''' </summary>
	Friend Function GetOutputParameterIndex(ByRef ObjType As COMPDATA.objtypesEnum, ByRef Column As Integer) As Integer
		Dim DisplayOrderItem As Integer
		Dim L As Integer
        Dim FoundL As Integer = -1
		Select Case ObjType
			Case objtypesEnum.objtypePipe
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumPipeParamsUsed, OutputData.DisplayOrderPipe, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderPipe(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypePipeTransient
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumPipeTransParamsUsed, OutputData.DisplayOrderPipeTrans, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderPipeTrans(DisplayOrderItem).ParamID
            ' This case ignores Column and uses QuickGrid.MouseDownCol instead. It returns the
            ' matching entry's GridColumn, not a ParamID.
            Case objtypesEnum.objtypePipeTransientMaxMin
                For L = 1 To OutputData.DisplayOrderPipeTrans.Length - 1
                    With OutputData.DisplayOrderPipeTrans(L)
                        ' Each entry with a nonzero TransMaxMinGridCol owns the columns from that
                        ' value up to, but not including, the next later entry's positive
                        ' TransMaxMinGridCol. If no such later entry exists, the range is
                        ' open-ended. For entries at columns 3, 0 and 6, a press on column 5 falls
                        ' in the first entry's range [3, 6).
                        If OutputData.DisplayOrderPipeTrans(L).TransMaxMinGridCol <> 0 Then '0 means no let's map it to a displayed grid col
                            Dim Booby As Integer = Integer.MaxValue
                            Dim DisplayOrderPipeTransNextIdx As Integer
                            For DisplayOrderPipeTransNextIdx = L + 1 To OutputData.DisplayOrderPipeTrans.Length
                                ' The loop bound reaches Length only so this test can stop it; the
                                ' last index actually read is Length - 1.
                                If DisplayOrderPipeTransNextIdx = OutputData.DisplayOrderPipeTrans.Length Then Exit For
                                Booby = OutputData.DisplayOrderPipeTrans(DisplayOrderPipeTransNextIdx).TransMaxMinGridCol
                                If Booby > 0 Then Exit For
                            Next
                            ' A 0 left by the last entry read is treated as having no upper bound.
                            If Booby = 0 Then Booby = Integer.MaxValue
                            If (QuickGrid.MouseDownCol >= .TransMaxMinGridCol And QuickGrid.MouseDownCol < Booby) Then
                                FoundL = .GridColumn
                                Exit For
                            End If
                        End If
                    End With
                Next L
            Case objtypesEnum.objtypePipeHTOutput
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumPipeHTParamsUsed, OutputData.DisplayOrderPipeHT, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderPipeHT(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypePipeOptOutput
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumPipeOptParamsUsed, OutputData.DisplayOrderPipeOpt, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderPipeOpt(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypePipeInternal
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumPipeInternalParamsUsed, OutputData.DisplayOrderPipeInternal, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderPipeInternal(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeJct
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderJct(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeJctTransient
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumJctTransParamsUsed, OutputData.DisplayOrderJctTrans, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderJctTrans(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypePumpSummary
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumPumpSumParamsUsed, OutputData.DisplayOrderPumpSum, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderPumpSum(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypePumpTransient
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumPumpTransSumParamsUsed, OutputData.DisplayOrderPumpTrans, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderPumpTrans(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeValveSummary
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumValveSumParamsUsed, OutputData.DisplayOrderValveSum, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderValveSum(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeValveTransient
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumValveTransSumParamsUsed, OutputData.DisplayOrderValveTrans, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderValveTrans(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeHexSummary
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumHexSumParamsUsed, OutputData.DisplayOrderHexSum, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderHexSum(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeHexTransient
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumHexTransSumParamsUsed, OutputData.DisplayOrderHexTrans, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderHexTrans(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeTankSummary
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumTankSumParamsUsed, OutputData.DisplayOrderTankSum, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderTankSum(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeTankTransient
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumTankTransSumParamsUsed, OutputData.DisplayOrderTankTrans, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderTankTrans(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeSlurryOutput
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumSlurryParamsUsed, OutputData.DisplayOrderSlurry, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderSlurry(DisplayOrderItem).ParamID
            Case objtypesEnum.objtypeSlurryTransient
                DisplayOrderItem = GetDisplayIndexFromColumn(OutputData.NumSlurryTransParamsUsed, OutputData.DisplayOrderSlurryTrans, Column)
                If DisplayOrderItem > 0 Then FoundL = OutputData.DisplayOrderSlurryTrans(DisplayOrderItem).ParamID
        End Select
        GetOutputParameterIndex = FoundL
	End Function

	Private Sub ChangeGSCParameters()
		' Does nothing unless Goal Seek & Control access is at the "use" level.
		If FORMMDI.gscAccess <> gscAccessEnum.gscAccessUse Then Exit Sub
		Dim ResultAns As System.Windows.Forms.DialogResult
		Dim PrevRelTol As Single
		Dim GenOptForm As GeneralOptionsForm
		Dim RelTolValue As Single
		Dim LocalString As String
		Dim FDVal As Double
		Dim NewRelTol As Single
		Dim Flag As Boolean

		' NewRelTol = -1 means no tolerance change is offered, so the dialog shows only the step
		' size option.
		If SolutionData.FlowType = 0 And SolutionData.PressureType = 0 And (SolutionData.TemperatureEnthalpyType = 0 Or Not IsHeatTransferModeled()) Then
			'No flow, pressure, temperature modeled, do not change relative tolerances
			NewRelTol = -1
		Else
			' RelTolValue starts very large so that the first tolerance actually modeled becomes
			' the minimum.
			RelTolValue = 1.0E+30
			'FLAG = True if all relative tolerances have been set the same
			'FLAG = False if any relative tolerance was reduced by change
			Flag = True
			PrevRelTol = -1
			If SolutionData.FlowType <> 0 Then
				RelTolValue = Minimum(RelTolValue, SolutionData.RelFlow)
				PrevRelTol = SolutionData.RelFlow
			End If
			If SolutionData.PressureType <> 0 Then
				RelTolValue = Minimum(RelTolValue, SolutionData.RelPressure)
				If PrevRelTol > 0 Then
					' Each active tolerance is compared with the previous active one, using
					' NearRealNumbers with the same 0.99999 argument as the other checks. Any
					' mismatch clears Flag.
					If CBool(NearRealNumbers(SolutionData.RelPressure, PrevRelTol, 0.99999#)) = False Then
						Flag = False
					End If
				End If
				PrevRelTol = SolutionData.RelPressure
			End If
			If SolutionData.TemperatureEnthalpyType <> 0 And IsHeatTransferModeled() Then
				RelTolValue = Minimum(RelTolValue, SolutionData.RelTemperatureEnthalpy)
				If PrevRelTol > 0 Then
					If CBool(NearRealNumbers(SolutionData.RelTemperatureEnthalpy, PrevRelTol, 0.99999#)) = False Then
						Flag = False
					End If
				End If
				PrevRelTol = SolutionData.RelTemperatureEnthalpy
			End If

			'make tolerances multiple of 10 to be sure that user is notified that solution tolerances are being changed
			If Flag Then
				If CBool(NearRealNumbers(RelTolValue, 0.000001#, 0.99999#)) Or RelTolValue < 0.000001# Then
					NewRelTol = -1
				ElseIf CBool(NearRealNumbers(RelTolValue, 0.00001#, 0.99999#)) Or RelTolValue < 0.00001# Then 
					NewRelTol = 0.000001
				ElseIf CBool(NearRealNumbers(RelTolValue, 0.0001#, 0.99999#)) Or RelTolValue < 0.0001# Then 
					NewRelTol = 0.00001
				Else
					NewRelTol = 0.0001
				End If
			Else
				NewRelTol = RelTolValue
			End If
		End If

		' The offered step size cycles 0.01 → 0.005 → 0.001. Any other current value, including
		' 0.001, offers 0.01.
		If CBool(NearRealNumbers(Optimization.GSCData.DOTCtrlData(9).ParamVal, 0.01#, 0.99999#)) Then
			FDVal = 0.005
		ElseIf CBool(NearRealNumbers(Optimization.GSCData.DOTCtrlData(9).ParamVal, 0.005#, 0.99999#)) Then
			FDVal = 0.001
		Else
			FDVal = 0.01
		End If
		GenOptForm = New GeneralOptionsForm()
		With GenOptForm
			.Text = "Goal Seek & Control Parameter Adjustment"
			.ShowCancel = True
			.ShowRemember = False
			.HelpID = 4002
			' The doubled ampersand makes the label show a single "&" instead of treating it as a
			' mnemonic marker.
			LocalString = "Adjustments can be made here to Solution Control Tolerances and Goal Seek && Control numerical parameters. To change these manually"
			LocalString = LocalString & " use the Solution Control window or Goal Seek && Control Manager."
			.LBL_GeneralOptions.Text = LocalString

			' With three options the combined "Change Both" choice is preselected; with one
			' option, only the step size change can be chosen.
			If NewRelTol > 0 Then
				.NumOptions = 3
				.OPT_GeneralOptions_Option1.Text = "Change Gradient Finite Difference Step Size to: " & ToSTR(FDVal)
				.OPT_GeneralOptions_Option2.Text = "Change All Solution Control Relative Tolerances to: " & ToSTR(NewRelTol)
				.OPT_GeneralOptions_Option3.Text = "Change Both"
				.OPT_GeneralOptions_Option3.Checked = True
			Else
				.NumOptions = 1
				.OPT_GeneralOptions_Option1.Text = "Change Gradient Finite Difference Step Size to: " & ToSTR(FDVal)
				.OPT_GeneralOptions_Option1.Checked = True
			End If
			.ArrangeForm(False)
			' The cursor is reset before the modal dialog so that a wait cursor is not left
			' showing while the user chooses.
			Cursor.Current = System.Windows.Forms.Cursors.Default
		End With
		ResultAns = GenOptForm.ShowDialog()
		If ResultAns = System.Windows.Forms.DialogResult.OK Then
			' OptChosen is 0-based, so 0, 1 and 2 match the first, second and third options. The
			' flow and pressure tolerances are set whether or not they are modeled; the
			' temperature/enthalpy tolerance is set only when heat transfer is modeled.
			Select Case GenOptForm.OptChosen
				Case 0
					Optimization.GSCData.DOTCtrlData(9).ParamVal = FDVal
				Case 1
					SolutionData.RelFlow = NewRelTol
					SolutionData.RelPressure = NewRelTol
					If IsHeatTransferModeled() Then
						SolutionData.RelTemperatureEnthalpy = NewRelTol
					End If
				Case 2
					Optimization.GSCData.DOTCtrlData(9).ParamVal = FDVal
					SolutionData.RelFlow = NewRelTol
					SolutionData.RelPressure = NewRelTol
					If IsHeatTransferModeled() Then
						SolutionData.RelTemperatureEnthalpy = NewRelTol
					End If
			End Select
			' The output windows are cleared only after OK, once new parameters are stored; Cancel
			' leaves both the settings and the output alone.
			Call ClearOutputWindows(False, True, False, False, False)
		End If
		' The dialog is disposed on every path that reaches the dialog, whether the user chose OK
		' or Cancel.
		GenOptForm.Dispose()
	End Sub

	Private Sub BTN_TimeStep_ToBeginning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToBeginning.Click
		With SLD_TimeStep
			.Value = .Minimum    : End With
	End Sub

	Private Sub BTN_TimeStep_ForwardOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ForwardOne.Click
		With SLD_TimeStep
			' The bound checks make the step buttons do nothing at the slider's ends.
			If .Value < .Maximum Then .Value = .Value + 1
		End With
	End Sub

	Private Sub BTN_TimeStep_BackOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_BackOne.Click
		With SLD_TimeStep
			If .Value > .Minimum Then .Value = .Value - 1
		End With
	End Sub

	Private Sub BTN_TimeStep_ToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TimeStep_ToEnd.Click
		With SLD_TimeStep
			.Value = .Maximum    : End With
	End Sub

	Private Sub BTN_TransientGrid_ToBeginning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ToBeginning.Click
		With SLD_TransientGrid
			' Setting Value alone is not relied on here; the Scroll handler is called explicitly
			' so the grid follows the jump.
			.Value = .Minimum    : Call SLD_TransientGrid_Scroll(SLD_TransientGrid, New System.EventArgs())    : End With
	End Sub

	Private Sub BTN_TransientGrid_ToEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ToEnd.Click
		With SLD_TransientGrid
			.Value = .Maximum    : Call SLD_TransientGrid_Scroll(SLD_TransientGrid, New System.EventArgs())    : End With
	End Sub

    Private Sub BTN_TransientGrid_BackOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_BackOne.Click
    End Sub

    Private Sub BTN_TransientGrid_ForwardOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TransientGrid_ForwardOne.Click
    End Sub

	Private Sub TAB_GeneralOutput_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_GeneralOutput.Click
		Call SetGeneralToTab(3)
	End Sub

	Private Sub TAB_JunctionOutput_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_JunctionOutput.Click
		Call SetJctGridToTab(3)
	End Sub

	Private Sub TAB_PipeOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_PipeOutput.Click
		Call SetPipeGridToTab(3)
	End Sub

	''' <summary>
	''' Reorders the cost report display order after the user drags a column to a new position.
	''' </summary>
	Private Sub GRD_CostReport_AfterDragColumn(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_CostReport.AfterDragColumn
        Dim GridCol As Integer = eventArgs.Col
		Dim Position As Integer = eventArgs.Position
		' The local grid variable shadows the form's control of the same name and takes it from
		' the event sender.
		Dim GRD_CostReport As RENVEVIAGrid = eventSender
        Dim NumCostReportParamsUsed As Integer = OutputData.NumCostReportParamsUsed
        Dim DisplayOrder(NumCostReportParamsUsed) As OutputDisplayStruct
        ' Arrays are reference types, so DisplayOrder now refers to the same array as
        ' OutputData.DisplayOrderCostReport. Any element changes made through it show up in that
        ' shared order.
        DisplayOrder = OutputData.DisplayOrderCostReport
        ReorderOutputColumns(GRD_CostReport, GridCol, Position, NumCostReportParamsUsed, DisplayOrder, False)
	End Sub

End Class
