Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Imports VB = Microsoft.VisualBasic
Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Moves the display record at FromRow to ToRow in the DisplayOrder array chosen by
	''' WorkingOutputType, and shifts the rows between them one step toward FromRow. Both rows must
	''' lie within that array. A WorkingOutputType with no Case leaves the arrays and
	''' UnitsForMoveReset unchanged. Neither argument is modified.
	''' </summary>
	Private Sub MoveShownParam(ByRef FromRow As Integer, ByRef ToRow As Integer)
		Dim Dir As Integer
		
		' Holds the record being moved while the rows between FromRow and ToRow shift over it.
		Dim CacheShownParam As COMPDATA.OutputDisplayStruct
		Dim I As Integer
		
		' Equal rows return here and leave the array and UnitsForMoveReset untouched.
		If FromRow = ToRow Then Exit Sub
		'decide direction
		If FromRow < ToRow Then
			Dir = 1
		Else
			Dir = -1
		End If
		
		'keep a cached copy of the sensed record
		Select Case WorkingOutputType
			' The record must be cached before the loop, because the first step overwrites
			' FromRow. Example: FromRow 2, ToRow 5 gives Dir 1, so rows 3, 4 and 5 move to 2, 3
			' and 4, and the cached row 2 lands in 5. FromRow 5, ToRow 2 gives Dir -1, so rows 4,
			' 3 and 2 move to 5, 4 and 3, and the cached row 5 lands in 2.
			Case COMPDATA.objtypesEnum.objtypePipe
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderPipe(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					' The loop stops at ToRow - Dir, so it never reads beyond ToRow. Every slot
					' between the two rows is overwritten once, and only ToRow is left for the
					' cached record.
					COMPDATA.OutputData.DisplayOrderPipe(I) = COMPDATA.OutputData.DisplayOrderPipe(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderPipe(ToRow) = CacheShownParam
				
				' After the shift, FromRow holds the record that came in from FromRow + Dir, not
				' the moved one, so these are that neighbour's units. Every case below does the
				' same.
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderPipe(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypePipeTransient
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderPipeTrans(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderPipeTrans(I) = COMPDATA.OutputData.DisplayOrderPipeTrans(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderPipeTrans(ToRow) = CacheShownParam
				
				' Same as the pipe case: these are the units of the record now at FromRow.
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderPipeTrans(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypePipeHTOutput
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderPipeHT(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderPipeHT(I) = COMPDATA.OutputData.DisplayOrderPipeHT(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderPipeHT(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderPipeHT(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeJct
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderJct(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderJct(I) = COMPDATA.OutputData.DisplayOrderJct(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderJct(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderJct(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeJctTransient
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderJctTrans(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderJctTrans(I) = COMPDATA.OutputData.DisplayOrderJctTrans(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderJctTrans(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderJctTrans(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypePumpSummary
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderPumpSum(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderPumpSum(I) = COMPDATA.OutputData.DisplayOrderPumpSum(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderPumpSum(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderPumpSum(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypePumpTransient
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderPumpTrans(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderPumpTrans(I) = COMPDATA.OutputData.DisplayOrderPumpTrans(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderPumpTrans(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderPumpTrans(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeValveSummary
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderValveSum(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderValveSum(I) = COMPDATA.OutputData.DisplayOrderValveSum(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderValveSum(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderValveSum(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeValveTransient
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderValveTrans(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderValveTrans(I) = COMPDATA.OutputData.DisplayOrderValveTrans(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderValveTrans(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderValveTrans(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeHexSummary
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderHexSum(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderHexSum(I) = COMPDATA.OutputData.DisplayOrderHexSum(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderHexSum(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderHexSum(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeHexTransient
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderHexTrans(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderHexTrans(I) = COMPDATA.OutputData.DisplayOrderHexTrans(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderHexTrans(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderHexTrans(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeTankSummary
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderTankSum(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderTankSum(I) = COMPDATA.OutputData.DisplayOrderTankSum(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderTankSum(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderTankSum(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeTankTransient
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderTankTrans(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderTankTrans(I) = COMPDATA.OutputData.DisplayOrderTankTrans(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderTankTrans(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderTankTrans(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypePipeOptOutput
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderPipeOpt(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderPipeOpt(I) = COMPDATA.OutputData.DisplayOrderPipeOpt(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderPipeOpt(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderPipeOpt(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeCostReport
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderCostReport(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderCostReport(I) = COMPDATA.OutputData.DisplayOrderCostReport(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderCostReport(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderCostReport(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeSlurryOutput
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderSlurry(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderSlurry(I) = COMPDATA.OutputData.DisplayOrderSlurry(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderSlurry(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderSlurry(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeSlurryTransient
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderSlurryTrans(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderSlurryTrans(I) = COMPDATA.OutputData.DisplayOrderSlurryTrans(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderSlurryTrans(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderSlurryTrans(FromRow).OutputDisplayUnits
				
			Case COMPDATA.objtypesEnum.objtypeForceSet
				'keep a cached copy of the sensed record
				CacheShownParam = COMPDATA.OutputData.DisplayOrderForceSum(FromRow)
				'adjust affected records in direction of movement
				For I = FromRow To ToRow - Dir Step Dir
					COMPDATA.OutputData.DisplayOrderForceSum(I) = COMPDATA.OutputData.DisplayOrderForceSum(I + Dir)
				Next 
				'load the cached record into the freed space
				COMPDATA.OutputData.DisplayOrderForceSum(ToRow) = CacheShownParam
				
				UnitsForMoveReset = COMPDATA.OutputData.DisplayOrderForceSum(FromRow).OutputDisplayUnits
				
		End Select
	End Sub
	''' <summary>
	''' Sets OutputDisplayUnits to NewUnits on every shown parameter whose definition has UnitType
	''' equal to UnitFamily. This covers WorkingOutputType only, or the whole enum range when
	''' ChangeAllTypes is True. The grid's units column is then brought into line.
	''' </summary>
	Private Sub SetAllUnitsForFamily(ByRef UnitFamily As Integer, ByRef NewUnits As String, ByRef ChangeAllTypes As Boolean)
		Dim LocalParamID As Integer
		Dim I As Integer
		Dim ParamCounter As Integer
		Dim FromOT As COMPDATA.objtypesEnum
		Dim ToOT As COMPDATA.objtypesEnum
		
		'fix for no object exists compile error, 10.1.04
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		'Change all units in all output object types that display the given unit tyoe
		'(e.g., set pressure units to 'psig' for ALL pressure outputs, for all object types
		If ChangeAllTypes = True Then
			' With ChangeAllTypes the loop walks the numeric values of objtypesEnum from
			' objtypeJct through objtypeCostReportJcts, so which types are covered depends on the
			' enum's order. Values in that range with no Case below are passed over without
			' change.
			FromOT = COMPDATA.objtypesEnum.objtypeJct
			ToOT = COMPDATA.objtypesEnum.objtypeCostReportJcts
		Else
			FromOT = WorkingOutputType
			ToOT = WorkingOutputType
		End If
		' In EXE_Mode an error on any row resumes at the next statement, so the remaining rows and
		' types are still processed and no error reaches the caller.
		For ParamCounter = FromOT To ToOT
			Select Case ParamCounter
				Case COMPDATA.objtypesEnum.objtypePipe
					' Each DisplayOrder array is read from 1 to its used count, so a count of 0
					' skips that type. ParamID indexes the matching OutputParams table, and its
					' UnitType decides whether the units change.
					For I = 1 To COMPDATA.OutputData.NumPipeParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderPipe(I).ParamID
						If COMPDATA.PipeOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderPipe(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypePipeTransient
					For I = 1 To COMPDATA.OutputData.NumPipeTransParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderPipeTrans(I).ParamID
						If COMPDATA.PipeTransOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderPipeTrans(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypePipeHTOutput
					For I = 1 To COMPDATA.OutputData.NumPipeHTParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderPipeHT(I).ParamID
						If COMPDATA.PipeHTOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderPipeHT(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeJct
					For I = 1 To COMPDATA.OutputData.NumJctParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderJct(I).ParamID
						If COMPDATA.JctOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderJct(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeJctTransient
					For I = 1 To COMPDATA.OutputData.NumJctTransParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderJctTrans(I).ParamID
						If COMPDATA.JctTransOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderJctTrans(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypePumpSummary
					For I = 1 To COMPDATA.OutputData.NumPumpSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderPumpSum(I).ParamID
						If COMPDATA.PumpSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderPumpSum(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypePumpTransient
					For I = 1 To COMPDATA.OutputData.NumPumpTransSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderPumpTrans(I).ParamID
						If COMPDATA.PumpTransSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderPumpTrans(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeValveSummary
					For I = 1 To COMPDATA.OutputData.NumValveSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderValveSum(I).ParamID
						If COMPDATA.ValveSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderValveSum(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeValveTransient
					For I = 1 To COMPDATA.OutputData.NumValveTransSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderValveTrans(I).ParamID
						If COMPDATA.ValveTransSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderValveTrans(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeHexSummary
					For I = 1 To COMPDATA.OutputData.NumHexSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderHexSum(I).ParamID
						If COMPDATA.HexSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderHexSum(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeHexTransient
					For I = 1 To COMPDATA.OutputData.NumHexTransSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderHexTrans(I).ParamID
						If COMPDATA.HexTransSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderHexTrans(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeTankSummary
					For I = 1 To COMPDATA.OutputData.NumTankSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderTankSum(I).ParamID
						If COMPDATA.TankSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderTankSum(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeTankTransient
					For I = 1 To COMPDATA.OutputData.NumTankTransSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderTankTrans(I).ParamID
						If COMPDATA.TankTransSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderTankTrans(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypePipeOptOutput
					For I = 1 To COMPDATA.OutputData.NumPipeOptParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderPipeOpt(I).ParamID
						If COMPDATA.PipeOptOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderPipeOpt(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeCostReport
					For I = 1 To COMPDATA.OutputData.NumCostReportParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderCostReport(I).ParamID
						If COMPDATA.CostReportOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderCostReport(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeSlurryOutput
					For I = 1 To COMPDATA.OutputData.NumSlurryParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderSlurry(I).ParamID
						If COMPDATA.SlurryOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderSlurry(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeSlurryTransient
					For I = 1 To COMPDATA.OutputData.NumSlurryTransParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderSlurryTrans(I).ParamID
						If COMPDATA.SlurryTransOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderSlurryTrans(I).OutputDisplayUnits = NewUnits
					Next I
				Case COMPDATA.objtypesEnum.objtypeForceSet
					For I = 1 To COMPDATA.OutputData.NumForceSumParamsUsed
						LocalParamID = COMPDATA.OutputData.DisplayOrderForceSum(I).ParamID
						If COMPDATA.ForceSumOutputParams(LocalParamID).UnitType = UnitFamily Then COMPDATA.OutputData.DisplayOrderForceSum(I).OutputDisplayUnits = NewUnits
					Next I
			End Select
		Next ParamCounter
		
		'Code to constantly keep the units shown in the form updated per changes
		'made from the map screen
		For I = 1 To GRD_OutputTypeParamsShown.Rows - 1
			
			'change only the units of the same units family
			If GRD_OutputTypeParamsShown.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, I, 0, I, 0) = UnitFamily Then
				' Row 0 is skipped. Column 0 carries the unit family in its cell data, and column
				' 2 shows the units text. Only the rows now in this grid are refreshed, whatever
				' ChangeAllTypes is.
				GRD_OutputTypeParamsShown.TextMatrix(I, 2) = NewUnits
			End If
		Next I
	End Sub
	
	''' <summary>
	''' Saves the current row, selects WorkingShownParamRow, and then restores the saved row and its
	''' selection, so the user's position is unchanged. A WorkingShownParamRow of 0 means no row is
	''' set and returns at once.
	''' </summary>
	Private Sub ShowClearInsertRow_DEAD(ByRef ShowFlag As Boolean)
		
		Dim CacheRow As Integer
		
		If WorkingShownParamRow = 0 Then Exit Sub
		' Selecting the working row changes the current selection, so the saved row is put back
		' afterwards.
		With GRD_OutputTypeParamsShown
			CacheRow = .Row
			.Select(WorkingShownParamRow, 0, WorkingShownParamRow, .Cols - 1)
			If ShowFlag = True Then
				
			End If
			.Row = CacheRow
			.Select(CacheRow, 0, CacheRow, .Cols - 1)
		End With
		' Only a False ShowFlag clears the working row. A True ShowFlag keeps it set for the next
		' call.
		If ShowFlag = False Then WorkingShownParamRow = 0
	End Sub
	''' <summary>
	''' An index below 1 returns at once, so the 1-based parameter tables are never read at 0 or
	''' below. If WorkingOutputType matches no Case, the freshly created empty COutputParam is
	''' passed to UpdateParamDescription.
	''' </summary>
	Private Sub ShowOutputParamDiscription(ByRef LocalIndex As Integer)
		If LocalIndex <= 0 Then Exit Sub
		Dim TempOutputParam As New COutputParam
		
		Select Case WorkingOutputType
			Case COMPDATA.objtypesEnum.objtypePipe
				TempOutputParam = COMPDATA.PipeOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypePipeTransient
				TempOutputParam = COMPDATA.PipeTransOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeJct
				TempOutputParam = COMPDATA.JctOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeJctTransient
				TempOutputParam = COMPDATA.JctTransOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypePumpSummary
				TempOutputParam = COMPDATA.PumpSumOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypePumpTransient
				TempOutputParam = COMPDATA.PumpTransSumOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeValveSummary
				TempOutputParam = COMPDATA.ValveSumOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeValveTransient
				TempOutputParam = COMPDATA.ValveTransSumOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeHexSummary
				TempOutputParam = COMPDATA.HexSumOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeHexTransient
				TempOutputParam = COMPDATA.HexTransSumOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeTankSummary
				TempOutputParam = COMPDATA.TankSumOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeTankTransient
				TempOutputParam = COMPDATA.TankTransSumOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypePipeOptOutput
				TempOutputParam = COMPDATA.PipeOptOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypePipeHTOutput
				TempOutputParam = COMPDATA.PipeHTOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeCostReport
				TempOutputParam = COMPDATA.CostReportOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeSlurryOutput
				TempOutputParam = COMPDATA.SlurryOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeSlurryTransient
				TempOutputParam = COMPDATA.SlurryTransOutputParams(LocalIndex)
			Case COMPDATA.objtypesEnum.objtypeForceSet
				TempOutputParam = COMPDATA.ForceSumOutputParams(LocalIndex)
		End Select
		
		' Receives either the parameter definition at LocalIndex, or the empty instance when no
		' Case matched.
		UpdateParamDescription(TempOutputParam)
		TempOutputParam = Nothing
	End Sub
	
	''' <summary>
	''' In EXE_Mode a failed sizing step is skipped and the remaining steps still run.
	''' </summary>
	Private Sub SizeMultiScenColorGrid()
		'set the grid so that it looks pretty
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		With GRD_ScenarioColors
			' Column 1 gets a fixed width before autosizing, and column 0's width is derived
			' afterwards.
			.ColWidth(1) = 70
			.AutoSizeCol(0, 2)
			
			' Column 0 is clamped to the range 320 to 645 after autosizing. Example: an autosized
			' width of 200 becomes 320, and 900 becomes 645.
			If .ColumnCollection(0).Width < 320 Then .ColumnCollection(0).Width = 320
			If .ColumnCollection(0).Width > 645 Then .ColumnCollection(0).Width = 645
			' The grid width covers only columns 0 and 1, plus 5. With column 1 at 70 and column 0
			' at 320 this gives 395.
			.Width = .ColumnCollection(0).Width + .ColumnCollection(1).Width + 5
		End With
	End Sub
End Class
