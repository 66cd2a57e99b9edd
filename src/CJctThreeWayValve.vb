' Stores and edits the data for a three-way valve junction type: percent open, one Cv or Kv value
' for each of the two split pipes, a percent-open table, loss multipliers by diameter, sizing
' constraints, and two transient tables with their event triggers. Data comes in through
' ParseJctTypeData from a comma-separated string or through CopyJctTypeDataFromGrid from another
' valve, and BuildJctTypeData writes it out in the same field order. It is shown through grid,
' pop-up and model-data routines keyed by the item IDs 101–118. When percent open changes and the
' table has points, CvKv1 and CvKv2 are re-interpolated from table columns 1 and 3, and
' UpdateSpecCond then sets the parent junction's special condition from which of them is zero. New
' must run first because it sizes the two-slot arrays, and InitializeJctType must run before use
' because it creates the data sets.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Text
''' <summary>
''' Friend scope keeps the class inside its own assembly; other code reaches an instance through a
''' junction's JThreeWayValve member, and AllJctTypeObj.JThreeWayValve serves as the shared template
''' read by TransferMDSettings.
''' </summary>
Friend Class CJctThreeWayValve
	
	''' <summary>
	''' Set only through the LossType property; SetupInitialSolverData reads it to decide whether
	''' CvKv1/CvKv2 are Cv values (0) or Kv values (anything else).
	''' </summary>
	Private mvarLossType As Integer 'cv=0 or the new Kv=7
	
	'method changed for this object from the CJctCommon model
	'the open percentage is global, and in addition to transtient data, can be used
	'to set the steady-state condition -- it is the open percent of the valve as
	'connected to pipe#1 and pipe#2.
	Public PctOpen As Single 'user's unc entered value
	'PctOpen data in openpctinfo is stored as percent:0-100
	'this grid has 5 columns:column 1 is PctOpen
	'column 2 is Cv 1 (either pipe #) with pct = 0, 3 is Cv2 with pct = 0
	'column 4 is area 1 with pct=0, 5 is Area 2 with pct = 0
	Private mvarOpenPctInfo As CRawDataSet
	''' <summary>
	''' Holds a Cv or a Kv depending on LossType, despite the trailing note; -1 marks it undefined
	''' (InitializeJctType), and the CvKv1 setter also copies it into Cv1Solver.
	''' </summary>
	Private mvarCvKv1 As Single 'holds the entered unconnected Cv value for pipe #1
	''' <summary>
	''' Same rule as mvarCvKv1 but for pipe #2, so it is Cv or Kv by LossType; the CvKv2 setter
	''' mirrors it into Cv2Solver.
	''' </summary>
	Private mvarCvKv2 As Single 'holds the entered unconnected Kv value for pipe #2
	''' <summary>
	''' Has two Y groups, filled by AddLossMultiplier: group 1 is the multiplier and group 2 the
	''' actual loss, both keyed by a diameter in the set's own XUnits.
	''' </summary>
	Private mvarLossMultipliers As CRawDataSet
	'column 1 = diameter and column 2 = multiplier
	
	'the following variables hold transient or scenario data:
	Private mvarTransientData() As CRawDataSet
	''' <summary>
	''' Shown as "Yes" under the "Absolute Transient Data" heading when it is 0 and "No" otherwise;
	''' copied along with either transient table.
	''' </summary>
	Public PctDependentValues As Integer 'transationg table values absolute or open percent dependent
	''' <summary>
	''' 0 means no special condition and 1 means ignore the transient data; the model-data text also
	''' knows 2 and -1. The property setter mirrors the value onto the parent junction.
	''' </summary>
	Private mvarTransientSpecialCondition As Integer
	''' <summary>
	''' Kept as Integer and exposed as Boolean; CInt(True) is -1 in VB, which is why
	''' GetTransientTextData tests for -1.
	''' </summary>
	Private mvarRepeatTransient() As Integer 'flags whether to repeat transient
	''' <summary>
	''' 0 is start time, 1 a single event, 2 cyclic dual events and 3 sequential dual events; event
	''' data matters once it is 1 or more, and the second event and table once it is 2 or more.
	''' </summary>
	Public AbsoluteTime As Integer 'event dependent or start time or cyclic or sequential
	''' <summary>
	''' This and the following event arrays each have slots 0 and 1, one for each event, and hold -1
	''' when undefined after InitializeJctType; a negative EventParameter is the test for "no event"
	''' throughout.
	''' </summary>
	Private mvarEventParameter() As Integer
	Private mvarEventOperator() As Integer
	Private mvarEventValue() As Single
	Private mvarEventValueUnits() As String
	Private mvarEventFirstLocation() As Integer
	Private mvarEventFirstObject() As Integer
	Private mvarEventSecondLocation() As Integer
	Private mvarEventSecondObject() As Integer
	
	''' <summary>
	''' Shown as Sized (5), Cost in Sizing (3), Cost Report Only (2) or None;
	''' ChangeJctSpecificParams accepts only 0, 2 or 3 from the user.
	''' </summary>
	Private mvarOptimizeFlag As Integer 'sizing flag
	Private mvarNumConstraints As Integer
	''' <summary>
	''' One-based list of mvarNumConstraints names; slot 0 is never read by the lookups.
	''' </summary>
	Private mvarConstraintName() As String
	Public JctCostDBDesc As String
	
	''' <summary>
	''' Count of entries in the one-based mvarMDParameters list of model-data item IDs.
	''' </summary>
	Private mvarNumMDParameters As Integer 'modeldata display parameters
	Private mvarMDParameters() As Integer
	''' <summary>
	''' Temporary copy of the model-data IDs taken by MakeTempJctTypeMDSettings and replayed by
	''' ResetJctTypeMDToTempSettings.
	''' </summary>
	Private mvarMDStore As CDynArray
	
	Public JctHasPipeValues As Boolean 'any pipe data at jct
	Public JctHasRestrictedArea As Boolean 'restricted jct area required (default=true)
	Public JctHasCostData As Boolean 'cost data for this jct (true or false)
	Public JctHasConstraints As Boolean 'design constraints for this jct (true or false)
	Public JctTypeName As String 'holds name of this junction type
	Public JctTypeVerNum As Integer 'version number for the junction data (in case modified later)
	Public JctSupportsSpecialCondition As Boolean
	Public JctHasEvents As Boolean 'jct supports events to specify transient control valve actions
	Public JctSupportsTransientData As Boolean 'jct supports transient data entry
	Public JctDirectionalType As Boolean
	'The above properties are used to define the jctcommon and detail sheets
	Public JctSupportsReferencePressure As Boolean
	''' <summary>
	''' Index of the owning junction in JctObj; 0 means no owner, so UpdateSpecCond and the
	''' TransientSpecialCondition setter skip writing to it.
	''' </summary>
	Public ParentJctIndex As Integer
	Public NumJctTypePipes As Integer 'holds number of pipes associated with this jct
	Private mvarMaxNumPipes As Integer 'holds max num pipes allowed at jct
	Public NumJctTypePopUpLines As Integer
	''' <summary>
	''' Holds the user's percent open while TransferSolverValuesToUser has swapped in the solver
	''' value, so a later call with ResetFlag can restore it.
	''' </summary>
	Private mvarStoredPctOpen As Single
	''' <summary>
	''' Count of one-based entries in mvarPropDefString/mvarPropDefStatus; reset to 0 by
	''' GetPropertyDefinedString(-2), which also sizes both arrays to slots 0..10.
	''' </summary>
	Private mvarNumPropDefs As Integer
	Private mvarPropDefString() As String
	''' <summary>
	''' 1 means the property is defined and 0 undefined; GetPropertyDefinedString filters on these
	''' values.
	''' </summary>
	Private mvarPropDefStatus() As Integer 'flags whether initial property is set
	'Transient Solver data
	Public TransientExists As Boolean
	''' <summary>
	''' Steady values are built by SetupInitialSolverData from CvKv1/CvKv2, converted so that both
	''' Cv and Kv forms exist and zeroed for closed pipes.
	''' </summary>
	Public SteadyCV1 As Single
	Public SteadyCV2 As Single
	Public SteadyKV1 As Single
	Public SteadyKV2 As Single
	Public SteadyK1 As Single
	Public SteadyK2 As Single
	''' <summary>
	''' Holds the percent open (0–100) seen by the solver; starts as PctOpen in
	''' SetupInitialSolverData.
	''' </summary>
	Public PctOpenSolver As Single 'might be calculated from SteadyK1, CV1 etc.
	Public Cv1Solver As Single
	Public Cv2Solver As Single
	Public Kv1Solver As Single
	Public Kv2Solver As Single
	Public K1Solver As Single
	Public K2Solver As Single
	''' <summary>
	''' Reset to 0 by SetupInitialSolverData for transient analysis.
	''' </summary>
	Public StartIndex As Integer
	
	'the following variables are put in by the transient results file reader
	'current form, they hold accumulated volume and mass flows for states
	Public OutputVolFlowAcc1 As Single 'open percentage gets stored in PctOpenSolver
	Public OutputMassFlowAcc1 As Single 'these two variables give the accumlated values
	Public OutputVolFlowAcc2 As Single 'for FLOW1 and FLOW2, since these will be put in
	Public OutputMassFlowAcc2 As Single 'the results file outputs for FLOW1 and FLOW2 variables
	'when they are output... need to add to this later if output structure is made much
	'more general...
	'these routines are generic as appplied to the common Junction model
	Private mvarEventFirstObjectIndex() As Integer
	Private mvarEventSecondObjectIndex() As Integer
	
	''' <summary>
	''' Slots 0..17 hold the name of the scenario a field came from; SetDataOrigin maps field
	''' positions to these slots.
	''' </summary>
	Private mvarDataOrigin() As String
	Private mvarDataOriginDisplay() As String
	
	''' <summary>
	''' Converts a diameter in feet into the loss-multiplier table's X units; 1 when that table has
	''' no recognised units.
	''' </summary>
	Private lossMultDiamUnitFactor As Single
	''' <summary>
	''' Reset to 1 whenever the loss multipliers are cleared or created; LossMultiplierValue hands
	''' it out only when sizing is used and it is positive.
	''' </summary>
	Private mvarLossMultiplierValue As Single
	''' <summary>
	''' Set to True while bulk loads run (ParseJctTypeData, CopyJctTypeDataFromGrid) and put back to
	''' the caller's value afterwards.
	''' </summary>
	Private LoadFlag As Boolean
	''' <summary>
	''' The members run 101 to 118 in order, so OpenPctInfo is 103, LossMultipliers 108 and LossType
	''' 118. The same numbers are used as grid row IDs, model-data parameter IDs, pop-up line IDs
	''' and dictionary keys elsewhere in this class.
	''' </summary>
	Private Enum jctthreewayvalvelistItems
		jctthreewayvalvelistSpecialCondition = 101
		jctthreewayvalvelistOpenPct
		jctthreewayvalvelistOpenPctInfo
		jctthreewayvalvelistCv1Value
		jctthreewayvalvelistCv2Value
		jctthreewayvalvelistOptFlag
		jctthreewayvalvelistOptConstraint
		jctthreewayvalvelistLossMultipliers
		jctthreewayvalvelistCostDBDesc
		jctthreewayvalvelistFirstTransientData
		jctthreewayvalvelistSecondTransientData
		jctthreewayvalvelistPctValues
		jctthreewayvalvelistTransientSpecialCondition
		jctthreewayvalvelistRepeatTransient
		jctthreewayvalvelistAbsoluteTime
		jctthreewayvalvelistFirstEvent
		jctthreewayvalvelistSecondEvent
		jctthreewayvalvelistLossType
		
	End Enum
	
	''' <summary>
	''' Copies from SourceJct's valve only the items whose grid row has its column 1 checkbox
	''' ticked, matching each row's RowData against the item IDs. Tables are cleared before being
	''' copied into, and Cv/Kv and the special condition are re-derived afterwards.
	''' </summary>
	Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean
		' With EXE_Mode set, a runtime error moves on to the next statement instead of raising, so
		' the loop carries on with the remaining rows; the same guard appears in most methods
		' here.
		If EXE_Mode Then On Error Resume Next
		
		Dim Found As Boolean
		
		Dim ReturnBool As Boolean
		ReturnBool = False
		
		Dim SaveLoadFlag As Boolean
		' The caller's LoadFlag is saved so it can be put back at the end whatever it was on
		' entry.
		SaveLoadFlag = LoadFlag
		LoadFlag = True
		
		Dim J As Integer
		Dim ValveObj As CJctThreeWayValve
		ValveObj = SourceJct.JThreeWayValve
		
		Dim OpenPctValueFound As Boolean
		
		' Every row is visited, so the order of checked rows does not matter; each ID is handled
		' on its own.
		For J = 0 To GEGrid.Rows - 1
			If GEGrid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, J, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
				' The IDs that FillJctTypeGrid passes to AddCheckBoxGridRow (102, 103, 110,
				' 113–118) are the enum values tested here; the special condition row (101) has no
				' case, because that condition is re-derived from Cv/Kv below.
				Select Case GEGrid.RowData(J)
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistLossType
						LossType = ValveObj.LossType
						
					' Either percent-open row sets OpenPctValueFound so that CvKv1 and CvKv2 are
					' re-interpolated after the loop from whatever table is then in place.
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistOpenPct
						PctOpen = ValveObj.PctOpen
						OpenPctValueFound = True
						
					' Clearing first leaves an empty four-group set, so the copy does not mix with
					' earlier rows.
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistOpenPctInfo
						Call ClearAllOpenPctData()
						mvarOpenPctInfo.CopyMeFrom(ValveObj.OpenPctInfo)
						OpenPctValueFound = True
						
					' The diameter factor is recomputed because the copied table can carry
					' different X units.
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistLossMultipliers
						Call ClearAllLossMultipliers()
						mvarLossMultipliers.CopyMeFrom(ValveObj.LossMultipliers)
						Call SetLossMultDiamUnitFactor()
						
					' PctDependentValues travels with either table, so ticking only the second
					' table still copies it.
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistFirstTransientData
						Call ClearAllTransientData(0)
						TransientData(0).CopyMeFrom(ValveObj.TransientData(0))
						PctDependentValues = ValveObj.PctDependentValues
						
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistSecondTransientData
						Call ClearAllTransientData(1)
						TransientData(1).CopyMeFrom(ValveObj.TransientData(1))
						PctDependentValues = ValveObj.PctDependentValues
						
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistTransientSpecialCondition
						TransientSpecialCondition = ValveObj.TransientSpecialCondition
						
					' One grid row covers both repeat flags, matching FillJctTypeGrid, which shows
					' "Yes" if either is set.
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistRepeatTransient
						RepeatTransient(0) = ValveObj.RepeatTransient(0)
						RepeatTransient(1) = ValveObj.RepeatTransient(1)
						
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistAbsoluteTime
						AbsoluteTime = ValveObj.AbsoluteTime
						
					' All eight fields of event slot 0 move together so that parameter, operator,
					' value, units and locations stay consistent.
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistFirstEvent
						EventParameter(0) = ValveObj.EventParameter(0)
						EventOperator(0) = ValveObj.EventOperator(0)
						EventValue(0) = ValveObj.EventValue(0)
						EventValueUnits(0) = ValveObj.EventValueUnits(0)
						EventFirstLocation(0) = ValveObj.EventFirstLocation(0)
						EventFirstObject(0) = ValveObj.EventFirstObject(0)
						EventSecondLocation(0) = ValveObj.EventSecondLocation(0)
						EventSecondObject(0) = ValveObj.EventSecondObject(0)
						
					Case CJctThreeWayValve.jctthreewayvalvelistItems.jctthreewayvalvelistSecondEvent
						EventParameter(1) = ValveObj.EventParameter(1)
						EventOperator(1) = ValveObj.EventOperator(1)
						EventValue(1) = ValveObj.EventValue(1)
						EventValueUnits(1) = ValveObj.EventValueUnits(1)
						EventFirstLocation(1) = ValveObj.EventFirstLocation(1)
						EventFirstObject(1) = ValveObj.EventFirstObject(1)
						EventSecondLocation(1) = ValveObj.EventSecondLocation(1)
						EventSecondObject(1) = ValveObj.EventSecondObject(1)
					Case Else
						'do nothing
				End Select
			End If
		Next J
		ValveObj = Nothing
		
		' LoadFlag is cleared while the Cv/Kv setters and UpdateSpecCond run, and then set back to
		' the saved value.
		LoadFlag = False
		
		'update cv/kv values
		If OpenPctValueFound And (PctOpen >= 0#) And (mvarOpenPctInfo.NumDataPoints > 0) Then
			' Runs only if a percent-open row was copied, PctOpen is defined (not negative) and
			' the table has points; column 1 gives pipe #1 and column 3 pipe #2. UpdateSpecCond
			' then sets the parent condition, for example CvKv1 = 0 with CvKv2 = 12 gives
			' condition 3.
			CvKv1 = OpenPctInfo.GetInterpolatedValue(PctOpen, 1, True, False, 0)
			CvKv2 = OpenPctInfo.GetInterpolatedValue(PctOpen, 3, True, False, 0)
		End If
		
		'finally, check special condition value
		Call UpdateSpecCond()
		
		'reset flag to input value
		LoadFlag = SaveLoadFlag
		
		' ReturnBool keeps the False it was given at the start.
		CopyJctTypeDataFromGrid = ReturnBool
		
	End Function
	
	
	''' <summary>
	''' Builds the copy-selection grid: a loss model header, percent open and table rows, transient
	''' rows when XTSEnabled, then the parent's common rows and the special condition. Each row
	''' carries an item ID that CopyJctTypeDataFromGrid later matches.
	''' </summary>
	Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon)
		If EXE_Mode Then On Error Resume Next
		'fill jct type sheet using C1 grid
		
		Dim ValueFound As Boolean 'cvsubscript expects only cv1..kv2
		Dim j As Integer
		
		'local variables to handle din and fsp/hgl reference pressure
		Dim DecimalSymbolIsComma As String
		DecimalSymbolIsComma = DecimalSymbol
		Dim TrialSepChar As String
		If DecimalSymbolIsComma <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
			TrialSepChar = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
		Else 'decimalsymbol = comma
			TrialSepChar = GetSepTypeCharacter(sepTypeEnum.septypeColon)
		End If
		Dim TrialString As String
		TrialString = "Unspecified"
		
		'remove "inlet elevation" from jctcommon grid data since jct types
		'don't use inlet elevations will kill off "outlet elevation" while
		'we're at it
		With GEGrid
			' Walking from the last row up lets RemoveItem delete a row without shifting rows that
			' are still to be visited.
			For j = .Rows - 1 To 0 Step -1
				If .TextMatrix(j, 3) = "Inlet Elevation" Then
					.TextMatrix(j, 3) = "Elevation"
				ElseIf .TextMatrix(j, 3) = "Outlet Elevation" Then 
					.RemoveItem((j))
				End If
			Next J
		End With
		
		' Only LossType 0 and 7 produce a loss model row; any other value leaves the header with
		' no row under it.
		ValueFound = AddCheckBoxGridHeaderSection(GEGrid, "Loss Model", 0, 0, False)
		
		Select Case LossType
			Case 0 'cv
				ValueFound = AddCheckBoxGridRow(GEGrid, "Loss Model", "Cv", 0, 118, "", False, "")
			Case 7 'kv
				ValueFound = AddCheckBoxGridRow(GEGrid, "Loss Model", "Kv", 0, 118, "", False, "")
		End Select
		
		' A negative PctOpen (the -1 set by InitializeJctType) is shown as "Unspecified" rather
		' than a number.
		If PctOpen >=  0 Then
			ValueFound = AddCheckBoxGridRow(GEGrid, "Actual Percent Open", ToSTR(PctOpen), 0, 102, "", False, "")
		Else
			ValueFound = AddCheckBoxGridRow(GEGrid, "Actual Percent Open", TrialString, 0, 102, "", False, "")
		End If
		' Always present, because the table is copied whole; ID 103 makes CopyJctTypeDataFromGrid
		' replace the target's table.
		ValueFound = AddCheckBoxGridRow(GEGrid, "Open Percentage Data", "Apply New Table", 0, 103, "", False, "")
		
		'transient section
		If XTSEnabled Then
			' Transient rows are offered only when XTSEnabled, so without it no transient item can
			' be ticked for copying.
			ValueFound = AddCheckBoxGridHeaderSection(GEGrid, "Transient Data", 0, 0, False)
			' A negative parameter means the event was never defined, since InitializeJctType sets
			' it to -1.
			If EventParameter(0) < 0 Then
				ValueFound = AddCheckBoxGridRow(GEGrid, "First Event", "Undefined", 0, 116, "", False, "")
			Else
				ValueFound = AddCheckBoxGridRow(GEGrid, "First Event", GetEventText(EventParameter(0), False), 0, 116, "", False, "")
			End If
			
			If EventParameter(1) < 0 Then
				ValueFound = AddCheckBoxGridRow(GEGrid, "Second Event", "Undefined", 0, 117, "", False, "")
			Else
				ValueFound = AddCheckBoxGridRow(GEGrid, "Second Event", GetEventText(EventParameter(1), False), 0, 117, "", False, "")
			End If
			
			' AbsoluteTime values outside 0–3 add no initiation row.
			Select Case AbsoluteTime
				Case 0
					ValueFound = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Start Time", 0, 115, "", False, "")
				Case 1
					ValueFound = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Single Event", 0, 115, "", False, "")
				Case 2
					ValueFound = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, 115, "", False, "")
				Case 3
					ValueFound = AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, 115, "", False, "")
			End Select
			
			' The row text says whether the table has data, but ticking it copies the table in
			' either case.
			If TransientData(0).YDataVaries(1) Then
				ValueFound = AddCheckBoxGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, 110, "", False, "")
			Else
				ValueFound = AddCheckBoxGridRow(GEGrid, "First Transient Data", "None", 0, 110, "", False, "")
			End If
			
			If TransientData(1).YDataVaries(1) Then
				ValueFound = AddCheckBoxGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, 111, "", False, "")
			Else
				ValueFound = AddCheckBoxGridRow(GEGrid, "Second Transient Data", "None", 0, 111, "", False, "")
			End If
			
			' One row shows "Yes" when either repeat flag is set, because the copy moves both
			' flags together.
			If (RepeatTransient(0) Or RepeatTransient(1)) Then
				ValueFound = AddCheckBoxGridRow(GEGrid, "Repeat Transient", "Yes", 0, 114, "", False, "")
			Else
				ValueFound = AddCheckBoxGridRow(GEGrid, "Repeat Transient", "No", 0, 114, "", False, "")
			End If
			
			' Values 2 and -1, which GetMDParameterValue recognises, produce no row here.
			Select Case TransientSpecialCondition
				Case 0 'no special condition for this transient
					ValueFound = AddCheckBoxGridRow(GEGrid, "No Transient Special Condition", "None", 0, 113, "", False, "")
				Case 1 'ignore junction when transient specified
					ValueFound = AddCheckBoxGridRow(GEGrid, "Ignore Transient Data", "Ignore Transient Data", 0, 113, "", False, "")
				Case Else
			End Select
			
		End If
		
		' The parent's common rows go between the "Optional" header and the special condition row.
		ValueFound = AddCheckBoxGridHeaderSection(GEGrid, "Optional", 0, 0, False)
		Call Parent.FillEditGridJctCommon(GEGrid, Parent, False)
		' Condition 0 is none, 1 all pipes closed, 3 split pipe #1 closed and 4 split pipe #2
		' closed; other values add no row.
		Select Case Parent.SpecialCondition
			Case 0
				ValueFound = AddCheckBoxGridRow(GEGrid, "Special Condition", "None", 0, 101, "", False, "")
			Case 3
				ValueFound = AddCheckBoxGridRow(GEGrid, "Special Condition", "Split Pipe #1 Closed", 0, 101, "", False, "")
			Case 4
				ValueFound = AddCheckBoxGridRow(GEGrid, "Special Condition", "Split Pipe #2 Closed", 0, 101, "", False, "")
			Case 1
				ValueFound = AddCheckBoxGridRow(GEGrid, "Special Condition", "All Pipes Closed", 0, 101, "", False, "")
		End Select
	End Function
	
	''' <summary>
	''' Linear search over slots 1..mvarNumConstraints; the first equal name wins, and
	''' ConstraintIndex is left untouched when nothing matches.
	''' </summary>
	Public Function FindConstraint(ByRef ConstraintName As String, Optional ByRef ConstraintIndex As Integer = 0) As Boolean
		'**********************************************************
		'PURPOSE: To find a named constraint and return it's index.
		'**********************************************************
		
		If EXE_Mode Then On Error Resume Next
		
		Dim J As Integer
		
		Dim ReturnBool As Boolean
		ReturnBool = False
		
		' An empty list (count 0) skips the loop and returns False.
		For J = 1 To mvarNumConstraints
			If mvarConstraintName(J) = ConstraintName Then
				ReturnBool = True
				ConstraintIndex = J
				FindConstraint = ReturnBool
				Exit Function
			End If
		Next J
		
		FindConstraint = ReturnBool
		
	End Function
	
	''' <summary>
	''' Shifts later names down over ConstraintIndex and shrinks the array by one. With A, B, C and
	''' index 2, C moves into slot 2 and J ends at 3, so slot 3 is blanked and the ReDim keeps A, C.
	''' </summary>
	Public Function RemoveConstraint(ByRef ConstraintName As String, ByRef ConstraintIndex As Integer) As Boolean
		'*********************************************************************
		'PURPOSE: To remove a constraint from the system.
		
		If EXE_Mode Then On Error Resume Next
		
		Dim J As Integer
		
		Dim ReturnBool As Boolean
		
		' When ConstraintIndex is the last slot the loop is skipped and J is still 0, so slot 0 is
		' blanked and the ReDim alone drops the last name.
		If ConstraintIndex < mvarNumConstraints Then
			For J = ConstraintIndex To mvarNumConstraints - 1
				mvarConstraintName(J) = mvarConstraintName(J + 1)
			Next J
		End If
		mvarConstraintName(J) = ""
		mvarNumConstraints = mvarNumConstraints - 1
		ReDim Preserve mvarConstraintName(mvarNumConstraints)
		
		RemoveConstraint = ReturnBool
		
	End Function
	
	
	''' <summary>
	''' Reverse lookup over the open-percent table. PctValues receives the Y column (Cv or Kv,
	''' column 1 by default, 3 for pipe #2) and CVValues the X value (percent open). The search
	''' brackets LocalCV in PctValues and interpolates the matching percents, extrapolating from the
	''' end pair when LocalCV is outside the range.
	''' </summary>
	Public Function GetOpenPctFromCV(ByRef LocalCV As Single, Optional ByRef YColumn As Integer = 1) As Single
		'**************************************************************************
		'PURPOSE: To find percent open corresponding to a given cv value.
		'  Cv return is for percent open between 0 and 50.
		'  If Cv return not found, then value return is -1.
		'0% cv is "near" 0.  Steps for valve can sometimes be 2%, therefore Cv/Cd
		'table can have 50 values between 0% and 50%.
		'NOTE: This is use to update the open percent value maintained in the opct
		'array.  That update occurs only in a fortran solve.  This routine is not
		'used for exe type solving.
		'The YColumn variable can scan at most to vlosseq of kv1 loss type.
		
		If EXE_Mode Then On Error Resume Next
		
		Dim NumYPoints As Integer
		Dim PctValues() As Single
		Dim CVValues() As Single
		Dim I As Integer
		Dim J As Integer
		Dim K As Integer
		
		' Interpolation needs at least two rows, so smaller tables return the flag value from
		' GetSpecialOutputFlags(3, False).
		If OpenPctInfo.NumDataPoints < 2 Then
			GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
			Exit Function
		End If
		' Inputs below the GetSpecialOutputFlags(0, True) threshold are treated as no value and
		' get the same not-found flag.
		If LocalCV < GetSpecialOutputFlags(0, True) Then
			GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
			Exit Function
		End If
		
		'count up good data points
		With OpenPctInfo
			' Only rows whose Y and X are both above the threshold are kept, packed one-based into
			' the two arrays, so zero-open rows drop out.
			NumYPoints = 0
			ReDim PctValues(.NumDataPoints)
			ReDim CVValues(.NumDataPoints)
			For I = 1 To .NumDataPoints
				' With an X of exactly 0% a row fails the X test; that is one way NumYPoints can
				' end up smaller than NumDataPoints.
				If (.YValue(I, YColumn) > GetSpecialOutputFlags(0, True)) And (.XValue(I) > GetSpecialOutputFlags(0, True)) Then
					NumYPoints = NumYPoints + 1
					PctValues(NumYPoints) = .YValue(I, YColumn)
					CVValues(NumYPoints) = .XValue(I)
				End If
			Next I
		End With
		
		' A second two-point check is needed because filtering can leave fewer usable rows than
		' the table holds.
		If NumYPoints < 2 Then
			GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
			Exit Function
		End If
		
		'CV and Cd seem to step by diascew two unit for NW list valve
		'so Cd and Cv seem to be non-inceasing, although a simiple funtion of
		'pct.  For ths reason, check for cv = value at each end of data , regardless
		'of jct type
		If NearRealNumbers(LocalCV, PctValues(1), 0.99999) Then
			' An input near either end value, as judged by NearRealNumbers with 0.99999, returns
			' that end's percent directly, without interpolating.
			GetOpenPctFromCV = CVValues(1)
			Exit Function
		ElseIf NearRealNumbers(LocalCV, PctValues(NumYPoints), 0.99999) Then 
			GetOpenPctFromCV = CVValues(NumYPoints)
			Exit Function
		End If
		
		'for three-way valve, need to check for increasing or decreasing data
		'due to presence of zero-area condition.  PctValues is Cv/Cd/CD or Kv
		If PctValues(1) <= PctValues(NumYPoints) Then
			'data is increasing or constant
			If LocalCV < PctValues(1) Then 'localcv less than minimum value
				'so beyond lower end of known data..
				J = 1
				K = J + 1
			ElseIf LocalCV > PctValues(NumYPoints) Then 'localcv greater than maximum value
				'so beyond upper end of known data...
				J = NumYPoints - 1
				K = J + 1
			Else 'in the middle
				J = -1
				For I = 2 To NumYPoints
					If LocalCV < PctValues(I) Then 'go to previous I value
						J = I - 1
						K = J + 1
						Exit For
					End If
				Next I
			End If
		Else
			'data is decreasing
			If LocalCV < PctValues(NumYPoints) Then 'localcv less than minimum value
				'so beyond lower end of known data..
				J = NumYPoints - 1
				K = J + 1
			ElseIf LocalCV > PctValues(1) Then 'localcv greater than maximum value
				'so beyond upper end of known data...
				J = 1
				K = J + 1
			Else 
				' Decreasing data is scanned from the end backwards. With Cv 9, 5, 2 at 10, 40,
				' 80% and LocalCV 6, I = 2 fails and I = 1 succeeds, so J = 1 and K = 2 and the
				' bracket is Cv 9–5, 10–40%.
				J = -1
				For I = NumYPoints - 1 To 1 Step -1
					If LocalCV < PctValues(I) Then 'go to previous I value
						J = I
						K = J + 1
						Exit For
					End If
				Next I
			End If
		End If
		
		' J stays -1 when the middle scan finds no bracket, and then the not-found flag is
		' returned.
		If J < 1 Then
			GetOpenPctFromCV = GetSpecialOutputFlags(3, False)
			Exit Function
		End If
		
		' Interpolate_Y receives LocalCV, the two bracketing Cv/Kv values and their two percents.
		GetOpenPctFromCV = Interpolate_Y(LocalCV, PctValues(J), PctValues(K), CVValues(J), CVValues(K))
		Exit Function
		
	End Function
	
	''' <summary>
	''' Maps a Cv or Kv to a flow area, by default using table column 1 (pipe #1 Cv/Kv) and column 2
	''' (pipe #1 area); pass 3 and 4 for pipe #2. Unlike GetOpenPctFromCV, it reverses decreasing
	''' data so that a single ascending search serves both cases.
	''' </summary>
	Public Function GetAreaFromCV(ByRef LocalCV As Single, Optional ByRef YColumn1 As Integer = 2, Optional ByRef YColumn2 As Integer = 4) As Single
		'**************************************************************************
		'PURPOSE: To find area corresponding to a given cv value.
		'  Cv return is for percent open between 0 and 50.
		'  If Cv return not found, then value return is -1.
		'0% cv is "near" 0.  Steps for valve can sometimes be 2%, therefore Cv/Cd
		'table can have 50 values between 0% and 50%.
		'NOTE: This is use to update the open percent value maintained in the opct
		'array.  That update occurs only in a fortran solve.  This routine is not
		'used for exe type solving.
		'The YColumn variable can scan at most to vlosseq of kv1 loss type.
		
		If EXE_Mode Then On Error Resume Next
		
		Dim NumYPoints As Integer
		Dim AreaValues() As Single
		Dim CVValues() As Single
		Dim I As Integer
		Dim J As Integer
		Dim K As Integer
		
		' Same guards as GetOpenPctFromCV: fewer than two table rows, or an input below the
		' threshold, returns the flag from GetSpecialOutputFlags(3, False).
		If OpenPctInfo.NumDataPoints < 2 Then
			GetAreaFromCV = GetSpecialOutputFlags(3, False)
			Exit Function
		End If
		If LocalCV < GetSpecialOutputFlags(0, True) Then
			GetAreaFromCV = GetSpecialOutputFlags(3, False)
			Exit Function
		End If
		
		'count up good data points
		With OpenPctInfo
			NumYPoints = 0
			ReDim CVValues(.NumDataPoints)
			ReDim AreaValues(.NumDataPoints)
			For I = 1 To .NumDataPoints
				' A row is kept only when both its Cv/Kv and its area are above the threshold.
				If (.YValue(I, YColumn1) > GetSpecialOutputFlags(0, True)) And (.YValue(I, YColumn2) > GetSpecialOutputFlags(0, True)) Then
					NumYPoints = NumYPoints + 1
					CVValues(NumYPoints) = .YValue(I, YColumn1)
					AreaValues(NumYPoints) = .YValue(I, YColumn2)
				End If
			Next I
		End With
		
		If NumYPoints < 2 Then
			GetAreaFromCV = GetSpecialOutputFlags(3, False)
			Exit Function
		End If
		
		'CV and Cd seem to step by diascew two unit for NW list valve
		'so Cd and Cv seem to be non-inceasing, although a simiple funtion of
		'pct.  For ths reason, check for cv = value at each end of data , regardless
		'of jct type
		If NearRealNumbers(LocalCV, CVValues(1), 0.99999) Then
			' Near-end matches return the end area directly, before any reordering.
			GetAreaFromCV = AreaValues(1)
			Exit Function
		ElseIf NearRealNumbers(LocalCV, CVValues(NumYPoints), 0.99999) Then 
			GetAreaFromCV = AreaValues(NumYPoints)
			Exit Function
		End If
		
		'CV and Cd seem to step by diascew two unit for NW list valves
		'so Cd and Cv seem to be non-inceasing, although a simple funtion of
		'pct.  For the reason, check for cv = value at each end of data , regardless
		'of jct type
		If CVValues(1) > CVValues(NumYPoints) Then
			' Reverses both arrays in place when the first Cv is larger than the last. With 5
			' points, 5 \ 2 = 2 swaps exchange 1↔5 and 2↔4, and point 3 stays where it is.
			For I = 1 To NumYPoints \ 2
				SwapSingle(CVValues(I), CVValues(NumYPoints - I + 1))
				SwapSingle(AreaValues(I), AreaValues(NumYPoints - I + 1))
			Next I
		End If
		If LocalCV < CVValues(1) Then 'localcv less than minimum value
			'so beyond lower end of known data..
			J = 1
			K = J + 1
		ElseIf LocalCV > CVValues(NumYPoints) Then 'localcv greater than maximum value
			'so beyond upper end of known data...
			J = NumYPoints - 1
			K = J + 1
		Else 
			' After the reversal the data is ascending, so the first larger value closes the
			' bracket, as in the increasing branch of GetOpenPctFromCV.
			J = -1
			For I = 2 To NumYPoints
				If LocalCV < CVValues(I) Then 'go to previous I value
					J = I - 1
					K = J + 1
					Exit For
				End If
			Next I
		End If
		
		If J < 1 Then
			GetAreaFromCV = GetSpecialOutputFlags(3, False)
			Exit Function
		End If
		
		' Interpolates the area between the bracketing points, or extrapolates from the end pair
		' when LocalCV lies outside the range.
		GetAreaFromCV = Interpolate_Y(LocalCV, CVValues(J), CVValues(K), AreaValues(J), AreaValues(K))
		Exit Function
		
	End Function
	
	
	''' <summary>
	''' Only GSC parameter 0 (percent open) is handled; ValueToSet is a fraction and is scaled by
	''' 100, so 0.35 becomes 35 before SetSolverLossValue is called.
	''' </summary>
	Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
		
		If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
			'just percent open value for now
			
			Dim SolverDoublePctOpen As Double
			
			Select Case GSCParameter
				Case 0 'percent open
					SolverDoublePctOpen = ValueToSet * 100
					SetSolverLossValue(SolverDoublePctOpen)
			End Select
		End If
		
	End Sub
	
	Public Property TransientSpecialCondition() As Integer
		Get
			TransientSpecialCondition = mvarTransientSpecialCondition
		End Get
		Set(ByVal Value As Integer)
			' The value is kept here and also pushed onto the owning junction when ParentJctIndex
			' is positive, so both objects agree.
			mvarTransientSpecialCondition = Value
			If ParentJctIndex > 0 Then
				JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
			End If
		End Set
	End Property
	
	Public Property LossMultipliers() As CRawDataSet
		Get
			LossMultipliers = mvarLossMultipliers
		End Get
		Set(ByVal Value As CRawDataSet)
			' Replacing the table refreshes the diameter unit factor, because the new set may use
			' different X units.
			mvarLossMultipliers = Value
			Call SetLossMultDiamUnitFactor()
		End Set
	End Property
	
	Public Property OptimizeFlag() As Integer
		Get
			OptimizeFlag = mvarOptimizeFlag
		End Get
		Set(ByVal Value As Integer)
			If EXE_Mode Then On Error Resume Next
			
			mvarOptimizeFlag = Value
		End Set
	End Property
	
	Public ReadOnly Property NumConstraints() As Integer
		Get
			NumConstraints = mvarNumConstraints
		End Get
	End Property
	
	''' <summary>
	''' Default property: valveObj(2) reads constraint 2. Index 0 or an index past the count returns
	''' "" instead of raising.
	''' </summary>
	Default Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
		Get
			If EXE_Mode Then On Error Resume Next
			If Index <= 0 Or Index > mvarNumConstraints Then
				ConstraintName = ""
				Exit Property
				
			End If
			ConstraintName = mvarConstraintName(Index)
		End Get
	End Property
	
	Public ReadOnly Property NumMDParams() As Integer
		Get
			NumMDParams = mvarNumMDParameters
		End Get
	End Property
	
	Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
		Get
			If EXE_Mode Then On Error Resume Next
			' Out-of-range indexes leave the result unassigned, so the property returns 0.
			If Index > 0 And Index <= mvarNumMDParameters Then
				MDParam = mvarMDParameters(Index)
			End If
		End Get
	End Property
	
	''' <summary>
	''' No range check: only 0 and 1 exist, and any other index raises IndexOutOfRangeException from
	''' the array.
	''' </summary>
	Public Property TransientData(ByVal Index As Integer) As CRawDataSet
		Get
			TransientData = mvarTransientData(Index)
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarTransientData(Index) = Value
		End Set
	End Property
	
	Public Property RepeatTransient(ByVal Index As Integer) As Boolean
		Get
			' Any non-zero stored value reads as True; writing True stores -1, via CInt.
			RepeatTransient = CBool(mvarRepeatTransient(Index))
		End Get
		Set(ByVal Value As Boolean)
			mvarRepeatTransient(Index) = CInt(Value)
		End Set
	End Property
	
	Public Property EventParameter(ByVal Index As Integer) As Integer
		Get
			EventParameter = mvarEventParameter(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventParameter(Index) = Value
		End Set
	End Property
	
	Public Property EventOperator(ByVal Index As Integer) As Integer
		Get
			EventOperator = mvarEventOperator(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventOperator(Index) = Value
		End Set
	End Property
	
	Public Property EventValue(ByVal Index As Integer) As Single
		Get
			EventValue = mvarEventValue(Index)
		End Get
		Set(ByVal Value As Single)
			mvarEventValue(Index) = Value
		End Set
	End Property
	
	Public Property EventValueUnits(ByVal Index As Integer) As String
		Get
			EventValueUnits = mvarEventValueUnits(Index)
		End Get
		Set(ByVal Value As String)
			mvarEventValueUnits(Index) = Value
		End Set
	End Property
	
	Public Property EventFirstLocation(ByVal Index As Integer) As Integer
		Get
			EventFirstLocation = mvarEventFirstLocation(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventFirstLocation(Index) = Value
		End Set
	End Property
	
	Public Property EventFirstObject(ByVal Index As Integer) As Integer
		Get
			EventFirstObject = mvarEventFirstObject(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventFirstObject(Index) = Value
		End Set
	End Property
	
	Public Property EventSecondLocation(ByVal Index As Integer) As Integer
		Get
			EventSecondLocation = mvarEventSecondLocation(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventSecondLocation(Index) = Value
		End Set
	End Property
	
	Public Property EventSecondObject(ByVal Index As Integer) As Integer
		Get
			EventSecondObject = mvarEventSecondObject(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventSecondObject(Index) = Value
		End Set
	End Property
	
	Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
		Get
			EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventFirstObjectIndex(Index) = Value
		End Set
	End Property
	
	Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
		Get
			EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventSecondObjectIndex(Index) = Value
		End Set
	End Property
	
	''' <summary>
	''' Returns the one-based index of the first name equal to ConstraintName, or 0 when none
	''' matches or the list is empty.
	''' </summary>
	Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
		Get
			If EXE_Mode Then On Error Resume Next
			Dim J As Integer
			GetConstraintIndexForJunction = 0
			For J = 1 To mvarNumConstraints
				If mvarConstraintName(J) = ConstraintName Then
					GetConstraintIndexForJunction = J
					Exit For
				End If
			Next J
		End Get
	End Property
	
	''' <summary>
	''' Outside automated sizing the multiplier is always 1; inside, a stored value of 0 or less
	''' also falls back to 1.
	''' </summary>
	Public ReadOnly Property LossMultiplierValue() As Single
		Get
			If IsAutomatedSizingUsedAny() Then
				If mvarLossMultiplierValue > 0# Then
					LossMultiplierValue = mvarLossMultiplierValue
				Else
					LossMultiplierValue = 1#
				End If
			Else
				LossMultiplierValue = 1#
			End If
		End Get
	End Property
	
	Public Property OpenPctInfo() As CRawDataSet
		Get
			OpenPctInfo = mvarOpenPctInfo
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarOpenPctInfo = Value
		End Set
	End Property
	
	Public Property CvKv1() As Single
		Get
			CvKv1 = mvarCvKv1
		End Get
		Set(ByVal Value As Single)
			mvarCvKv1 = Value
			' The solver copy is updated on every set, whatever LossType is, so Cv1Solver can hold
			' a Kv value.
			Cv1Solver = mvarCvKv1
		End Set
	End Property
	
	Public Property CvKv2() As Single
		Get
			CvKv2 = mvarCvKv2
		End Get
		Set(ByVal Value As Single)
			mvarCvKv2 = Value
			Cv2Solver = mvarCvKv2
		End Set
	End Property
	
	''' <summary>
	''' Applies one change to a valve-specific parameter and reports the outcome as a
	''' ChangeObjErrorEnum; unknown parameter IDs return chngerrInvalidParamID.
	''' </summary>
	Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
		
		If EXE_Mode Then On Error Resume Next
		
		Dim ParamError As ChangeObjErrorEnum
		ParamError = ChangeObjErrorEnum.chngerrNone
		
		Select Case PrameterID
			Case ChangeParamsEnum.prmPipeSpecialCond
				' Accepts 0, 3 or 4 and rejects all others, including 1; this branch only sets
				' ParamError.
				Select Case NewIntParam
					Case 0, 3, 4
						ParamError = ChangeObjErrorEnum.chngerrNone
					Case Else
						ParamError = ChangeObjErrorEnum.chngerrParamValueInvalid
				End Select
				
			Case ChangeParamsEnum.prmPipeOptLevel
				' A flag of -1 blocks any change. Otherwise ChangeIntegerValue works on a copy,
				' and the result is stored only if it is 0, 2 or 3.
				If OptimizeFlag <> -1 Then
					Dim FormerOptLevel As Integer
					FormerOptLevel = OptimizeFlag
					Call ChangeIntegerValue(ChangeCode, NewIntParam, FormerOptLevel, ParamError)
					If ParamError = ChangeObjErrorEnum.chngerrNone Then
						Select Case FormerOptLevel
							Case 0, 2, 3
								OptimizeFlag = FormerOptLevel
							Case Else
								ParamError = ChangeObjErrorEnum.chngerrParamValueInvalid
						End Select
					End If
				Else
					ParamError = ChangeObjErrorEnum.chngerrParamValueInvalid
				End If
				
			Case ChangeParamsEnum.prmJctThreeWayValveOpenPercentage
				Dim FormerValue As Single
				FormerValue = PctOpen
				Call ChangeSingleValue(ChangeCode, NewSingleParam, FormerValue, ParamError)
				If ParamError = ChangeObjErrorEnum.chngerrNone Then
					' A negative result is rejected and PctOpen keeps its old value.
					If FormerValue >=  0 Then
						PctOpen = FormerValue
					Else
						ParamError = ChangeObjErrorEnum.chngerrParamValueInvalid
					End If
					' The Cv/Kv values are re-interpolated even when the new value was rejected,
					' using whatever PctOpen is current, provided it is defined and the table is
					' not empty.
					If (PctOpen >= 0#) And (mvarOpenPctInfo.NumDataPoints > 0) Then
						CvKv1 = OpenPctInfo.GetInterpolatedValue(PctOpen, 1, True, False, 0)
						CvKv2 = OpenPctInfo.GetInterpolatedValue(PctOpen, 3, True, False, 0)
					End If
				End If
				
			Case Else
				ParamError = ChangeObjErrorEnum.chngerrInvalidParamID
		End Select
		
		ChangeJctSpecificParams = ParamError
		
	End Function
	
	
	''' <summary>
	''' Blanks three comma-separated fields of InString, at positions 2, 3 and 4, and returns the
	''' edited copy; InString itself is not changed here.
	''' </summary>
	Public Function RemoveNonCustomData(ByRef InString As String) As String
		
		If EXE_Mode Then On Error Resume Next
		
		Dim TrialString As String
		Dim StringPos As Integer
		
		TrialString = InString
		' StringPos is moved to 3 and the last call uses StringPos + 1, so the positions processed
		' are 2, 3 and 4.
		StringPos = 2
		TrialString = NullFieldInString(TrialString, StringPos, sepTypeEnum.SepTypeComma)
		StringPos = StringPos + 1
		TrialString = NullFieldInString(TrialString, StringPos, sepTypeEnum.SepTypeComma)
		TrialString = NullFieldInString(TrialString, StringPos + 1, sepTypeEnum.SepTypeComma)
		
		RemoveNonCustomData = TrialString
	End Function
	
	
	''' <summary>
	''' Looks up the multiplier for a pipe diameter given in feet.
	''' </summary>
	Public Function GetLossMultiplierFromDiameter(ByRef LocalDiamFt As Single) As Single
		
		If EXE_Mode Then On Error Resume Next
		
		Dim TrialValue As Single
		Dim ReturnValue As Single
		
		' The diameter is first converted into the table's own X units, so the lookup stays
		' correct whatever units the table was entered in.
		TrialValue = lossMultDiamUnitFactor * LocalDiamFt
		' Interpolates Y group 1, the multiplier, over diameter.
		TrialValue = mvarLossMultipliers.GetInterpolatedValue(TrialValue, 1, True, False, 0)
		' A result below the threshold becomes the not-found flag; other negative results are
		' clamped to 0.
		If TrialValue < GetSpecialOutputFlags(0, True) Then
			ReturnValue = GetSpecialOutputFlags(3, False)
		ElseIf TrialValue < 0.0# Then 
			ReturnValue = 0.0#
		Else
			ReturnValue = TrialValue
		End If
		GetLossMultiplierFromDiameter = ReturnValue
		
	End Function
	
	''' <summary>
	''' Must be called whenever mvarLossMultipliers or its XUnits change; the property setter, the
	''' parser and the grid copy all call it.
	''' </summary>
	Public Sub SetLossMultDiamUnitFactor()
		With mvarLossMultipliers
			If UnitsExist(.XUnits) Then
				lossMultDiamUnitFactor = Convert_From_Feet(.XUnits)
			Else
				lossMultDiamUnitFactor = 1.0#
			End If
		End With
	End Sub
	
	''' <summary>
	''' Appends one trimmed name to the end of the one-based list, growing the array by one slot.
	''' </summary>
	Public Sub AddConstraint(ByRef Name As String)
		If EXE_Mode Then On Error Resume Next
		
		' Only an exactly empty string is skipped; a name made of spaces passes this test and is
		' stored as "" after Trim.
		If Name = "" Then Exit Sub
		
		mvarNumConstraints = mvarNumConstraints + 1
		ReDim Preserve mvarConstraintName(mvarNumConstraints)
		mvarConstraintName(mvarNumConstraints) = Trim(Name)
		
	End Sub
	
	''' <summary>
	''' Adds one table row: the same Pct X value carrying pipe #1 Cv/Kv, pipe #1 area, pipe #2 Cv/Kv
	''' and pipe #2 area in Y groups 1–4.
	''' </summary>
	Public Sub AddOpenPct(ByRef Pct As Single, ByRef LocalCv1 As Single, ByRef Area1 As Single, ByRef LocalCv2 As Single, ByRef Area2 As Single)
		If EXE_Mode Then On Error Resume Next
		Dim ElementIndex As Integer
		
		With mvarOpenPctInfo
			' The first call passes -2, and each later call passes the index returned by the one
			' before, so all four values attach to the element created for Pct.
			ElementIndex = .AddXYData(Pct, LocalCv1, 1, -2, False)
			ElementIndex = .AddXYData(Pct, Area1, 2, ElementIndex, False)
			ElementIndex = .AddXYData(Pct, LocalCv2, 3, ElementIndex, False)
			ElementIndex = .AddXYData(Pct, Area2, 4, ElementIndex, False)
		End With
		
	End Sub
	
	
	''' <summary>
	''' Makes the parent's pipe list read exactly Pipe1, Pipe2, Pipe3, in that order.
	''' </summary>
	Public Sub SetPipeOrder(ByRef Parent As CJctCommon, ByRef Pipe1 As Integer, ByRef Pipe2 As Integer, ByRef Pipe3 As Integer)
		Dim ElementIndex As Integer
		Dim ReDim_N_pipes As Boolean
		
		ReDim_N_pipes = False
		
		'to modify the junction pipe information
		'the this set function happens after reading from a files and
		'in the FORTRAN solver code to make sure that #1 and #3 have
		'the same z-elevation
		
		If Parent.PipeNumber(1) <> Pipe1 Then
			' The ElseIf chain stops at the first position that differs; one mismatch is enough to
			' rebuild the whole list.
			ReDim_N_pipes = True
		ElseIf Parent.PipeNumber(2) <> Pipe2 Then 
			ReDim_N_pipes = True
		ElseIf Parent.PipeNumber(3) <> Pipe3 Then 
			ReDim_N_pipes = True
		End If
		
		If ReDim_N_pipes Then
			' All pipes are removed before being re-added, so the slot order follows the AddPipe
			' call order below.
			Call Parent.RemoveAllPipes()
			
			ElementIndex = Parent.AddPipe(Pipe1, -1, False)
			ElementIndex = Parent.AddPipe(Pipe2, -1, False)
			ElementIndex = Parent.AddPipe(Pipe3, -1, False)
		End If
		
	End Sub
	
	''' <summary>
	''' The array is left with slots 0..1, so a later AddConstraint can grow it with ReDim Preserve.
	''' </summary>
	Public Sub ClearConstraints()
		
		mvarNumConstraints = 0
		ReDim mvarConstraintName(1)
		
	End Sub
	
	''' <summary>
	''' Iterator over the property-definition list filled by JctConnectionsOK and JctPropertiesOK.
	''' PrevLineNumber selects the mode: -2 resets, other negatives count matches, and 0 or more
	''' returns the next matching entry after that index. ReturnStatus 2 matches every entry, while
	''' 0 or 1 matches that status only.
	''' </summary>
	Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
		If EXE_Mode Then On Error Resume Next
		
		Dim LocalCount As Integer
		Dim I As Integer
		
		Dim Start_I As Integer
		
		' Reset mode empties the list and sizes both arrays to slots 0..10; the check methods
		' append from slot 1.
		If PrevLineNumber = -2 Then 'initializing and returning
			mvarNumPropDefs = 0
			ReDim mvarPropDefString(10)
			ReDim mvarPropDefStatus(10)
			Exit Sub
		End If
		
		' A negative PrevLineNumber starts at 1 to count; otherwise the scan resumes after the
		' last entry returned.
		If PrevLineNumber < 0 Then
			Start_I = 1
		Else
			Start_I = PrevLineNumber + 1
		End If
		
		If Start_I > mvarNumPropDefs Then
			PrevLineNumber = 0
			DefinedString = ""
			Exit Sub
		End If
		
		LocalCount = 0
		' With statuses 1, 0, 1, 0 and ReturnStatus 0: a call with -1 returns count 2; a call with
		' 0 returns entry 2 and PrevLineNumber 2; a call with 2 returns entry 4; a call with 4
		' returns 0 and "".
		For I = Start_I To mvarNumPropDefs
			If (mvarPropDefStatus(I) = ReturnStatus) Or (ReturnStatus = 2) Then
				If PrevLineNumber < 0 Then
					LocalCount = LocalCount + 1
				Else
					If DefinitionOnly Then
						DefinedString = mvarPropDefString(I)
					Else
						If mvarPropDefStatus(I) = 0 Then
							DefinedString = mvarPropDefString(I) & " = Undefined"
						Else
							DefinedString = mvarPropDefString(I) & " = Defined"
						End If
					End If
					PrevLineNumber = I
					Exit For 'out of FOR I = loop
				End If
			ElseIf I = mvarNumPropDefs And PrevLineNumber >= 0 Then 
				' Reaching the last entry without a match ends iteration, shown by 0 and an empty
				' string.
				PrevLineNumber = 0
				DefinedString = ""
			End If
		Next I
		' In count mode the count replaces PrevLineNumber, so the caller gets the total in that
		' same argument.
		If PrevLineNumber < 0 Then
			PrevLineNumber = LocalCount
			DefinedString = ""
		End If
		
	End Sub
	
	
	''' <summary>
	''' Restores the model-data list from the copy taken by MakeTempJctTypeMDSettings; with
	''' ClearTempOnly it just discards that copy.
	''' </summary>
	Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		If ClearTempOnly Then
			mvarMDStore = Nothing
			Exit Sub
		End If
		
		' The list is emptied first, so the result is exactly the stored IDs in their stored
		' order.
		Call ClearAllJctTypeMDParams()
		
		' SetJctTypeMDParam skips IDs that are already present, so duplicates in the store are not
		' repeated in the list.
		With mvarMDStore
			For I = 1 To .NumElements
				Call SetJctTypeMDParam(.Element(I), True)
			Next I
		End With
		
	End Sub
	
	Public Sub MakeTempJctTypeMDSettings()
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		mvarMDStore = Nothing
		' A fresh CDynArray is created each time, so an earlier snapshot is replaced rather than
		' added to.
		mvarMDStore = New CDynArray
		With mvarMDStore
			For I = 1 To mvarNumMDParameters
				Call .AddElement(mvarMDParameters(I), -1)
			Next I
		End With
		
	End Sub
	
	Public Sub TransferMDSettings()
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		' The local JctObj hides the JctObj used elsewhere in this class for the length of this
		' Sub; it refers to the shared template valve.
		Dim JctObj As CJctThreeWayValve
		JctObj = AllJctTypeObj.JThreeWayValve
		mvarNumMDParameters = JctObj.NumMDParams
		ReDim mvarMDParameters(mvarNumMDParameters)
		For I = 1 To mvarNumMDParameters
			mvarMDParameters(I) = JctObj.MDParam(I)
		Next I
		JctObj = Nothing
		
	End Sub
	
	''' <summary>
	''' Appends a tab and this valve's text for model-data parameter ParamNum to ClipString, one
	''' column per call.
	''' </summary>
	Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim J As Integer
		Dim ConstraintNames As String
		
		' IDs not listed here (such as 101 or 103) append nothing, not even a tab.
		Select Case ParamNum
			Case 118
				If LossType = 0 Then
					ClipString = ClipString & vbTab & "Cv"
				ElseIf LossType = 7 Then 
					ClipString = ClipString & vbTab & "Kv"
				End If
				
			Case 102
				' An undefined value still appends a bare tab, which leaves an empty cell so later
				' values stay in their columns.
				If PctOpen >= 0 Then
					ClipString = ClipString & vbTab & ToSTR(PctOpen)
				Else
					ClipString = ClipString & vbTab
				End If
				
			Case 104
				If mvarCvKv1 >= 0 Then
					ClipString = ClipString & vbTab & ToSTR(mvarCvKv1)
				Else
					ClipString = ClipString & vbTab
				End If
				
			Case 105
				If mvarCvKv2 >= 0 Then
					ClipString = ClipString & vbTab & ToSTR(mvarCvKv2)
				Else
					ClipString = ClipString & vbTab
				End If
				
			' Transient IDs append nothing at all when XTSEnabled is off, matching
			' LoadJctTypeMDHeader, which then adds no header column.
			Case 110
				If XTSEnabled Then
					If TransientData(0).YDataVaries(1) Then
						ClipString = ClipString & vbTab & "Yes"
					Else
						ClipString = ClipString & vbTab & "No"
					End If
				End If
				
			Case 111
				If XTSEnabled Then
					If TransientData(1).YDataVaries(1) Then
						ClipString = ClipString & vbTab & "Yes"
					Else
						ClipString = ClipString & vbTab & "No"
					End If
				End If
				
			Case 112
				If XTSEnabled Then
					If PctDependentValues = 0 Then
						ClipString = ClipString & vbTab & "Yes"
					Else
						ClipString = ClipString & vbTab & "No"
					End If
				End If
				
			Case 113
				If XTSEnabled Then
					Select Case TransientSpecialCondition
						Case 0
							ClipString = ClipString & vbTab & "None"
						Case 1
							ClipString = ClipString & vbTab & "Ignore Transient"
					End Select
				End If
				
			' Only the first repeat flag is shown here, while the grid and the pop-up combine both
			' flags.
			Case 114
				If XTSEnabled Then
					If RepeatTransient(0) Then
						ClipString = ClipString & vbTab & "Yes"
					Else
						ClipString = ClipString & vbTab & "No"
					End If
				End If
				
			' Every AbsoluteTime of 1 or more is shown simply as "Event".
			Case 115
				If XTSEnabled Then
					If AbsoluteTime = 0 Then
						ClipString = ClipString & vbTab & "Start Time"
					Else
						ClipString = ClipString & vbTab & "Event"
					End If
				End If
				
			Case 116
				If XTSEnabled Then
					If EventParameter(0) >= 0 Then
						ClipString = ClipString & vbTab & "Exists"
					Else
						ClipString = ClipString & vbTab & "Does Not Exist"
					End If
				End If
				
			Case 117
				If XTSEnabled Then
					If EventParameter(1) >= 0 Then
						ClipString = ClipString & vbTab & "Exists"
					Else
						ClipString = ClipString & vbTab & "Does Not Exist"
					End If
				End If
				
			' Values other than 5, 3 or 2 read as "None".
			Case 106
				If mvarOptimizeFlag = 5 Then
					ClipString = ClipString & vbTab & "Sized"
				ElseIf mvarOptimizeFlag = 3 Then 
					ClipString = ClipString & vbTab & "Cost in Sizing"
				ElseIf mvarOptimizeFlag = 2 Then 
					ClipString = ClipString & vbTab & "Cost Report Only"
				Else
					ClipString = ClipString & vbTab & "None"
				End If
				
			Case 107
				If mvarNumConstraints = 0 Then
					ClipString = ClipString & vbTab & "None"
				Else
					ConstraintNames = ""
					For J = 1 To mvarNumConstraints
						If J > 1 Then
							ConstraintNames = ConstraintNames & ", "
						End If
						ConstraintNames = ConstraintNames & mvarConstraintName(J)
					Next J
					ClipString = ClipString & vbTab & ConstraintNames
				End If
				
			Case 109
				ClipString = ClipString & vbTab & JctCostDBDesc
				
		End Select
		
	End Sub
	
	''' <summary>
	''' Returns the display value of one model-data parameter as an Object: a string for most IDs, a
	''' Tuple of label and data set for transient tables, and Nothing for IDs not listed or for
	''' transient IDs when the feature is off.
	''' </summary>
	Public Function GetMDParameterValue(ByVal ParentJct As CJctCommon, ByVal ModelDataID As Integer) As Object
		
		Dim ConstraintNames As String
		Dim J As Integer
		Dim TrialData As CRawDataSet
		
		' There is no case for 101, 103 or 109, so those IDs return Nothing here.
		Select Case ModelDataID
			Case 118
				If LossType = 0 Then
					GetMDParameterValue = "Cv"
				ElseIf LossType = 7 Then 
					GetMDParameterValue = "Kv"
				End If
				
			Case 102
				If PctOpen >= 0 Then
					GetMDParameterValue = ToSTR(PctOpen)
				Else
					GetMDParameterValue = "Undefined"
				End If
				
			Case 104
				If mvarCvKv1 >= 0 Then
					GetMDParameterValue = ToSTR(mvarCvKv1)
				Else
					GetMDParameterValue = "N/A"
				End If
				
			Case 105
				If mvarCvKv2 >= 0 Then
					GetMDParameterValue = ToSTR(mvarCvKv2)
				Else
					GetMDParameterValue = "N/A"
				End If
				
			Case 110
				If XTSEnabled Then
					If TransientData(0).YDataVaries(1) Then
						' The headers and curve type are written onto the object returned by
						' TransientData(0) before it is wrapped in the Tuple.
						TrialData = TransientData(0)
						With TrialData.HeaderColumnNames
							.Clear()
							.Add("Data" & vbCrLf & "Point")
							.Add("Time")
							.Add("Open Pct.")
						End With
						TrialData.CurveType = curvefittypeEnums.curvefittypeXYInterpolation
						GetMDParameterValue = System.Tuple.Create(Of String, CRawDataSet)("Yes - Table", TrialData)
					Else
						GetMDParameterValue = "No"
					End If
				End If
				
				
			Case 111
				If XTSEnabled Then
					If TransientData(1).YDataVaries(1) Then
						TrialData = TransientData(1)
						With TrialData.HeaderColumnNames
							.Clear()
							.Add("Data" & vbCrLf & "Point")
							.Add("Time")
							.Add("Open Pct.")
						End With
						TrialData.CurveType = curvefittypeEnums.curvefittypeXYInterpolation
						GetMDParameterValue = System.Tuple.Create(Of String, CRawDataSet)("Yes - Table", TrialData)
					Else
						GetMDParameterValue = "No"
					End If
				End If
				
				
			Case 112
				If XTSEnabled Then
					If PctDependentValues = 0 Then
						GetMDParameterValue = "Yes"
					Else
						GetMDParameterValue = "No"
					End If
				End If
				
				
			Case 113
				' Uses ShowTransientFeatures rather than XTSEnabled, and also knows the values 2
				' (Infinite Pipe) and -1 (N/A).
				If ShowTransientFeatures() Then
					Select Case TransientSpecialCondition
						Case 0
							GetMDParameterValue = "None"
						Case 1
							GetMDParameterValue = "Ignore Transient"
						Case 2
							GetMDParameterValue = "Infinite Pipe"
						Case -1
							GetMDParameterValue = "N/A"
					End Select
				End If
				
			Case 114
				If XTSEnabled Then
					If RepeatTransient(0) Then
						GetMDParameterValue = "Yes"
					Else
						GetMDParameterValue = "No"
					End If
				End If
				
			Case 115
				If XTSEnabled Then
					If AbsoluteTime = 0 Then
						GetMDParameterValue = "Start Time"
					Else
						GetMDParameterValue = "Event"
					End If
				End If
				
			Case 116
				If XTSEnabled Then
					If EventParameter(0) >= 0 Then
						GetMDParameterValue = "Exists"
					Else
						GetMDParameterValue = "Does Not Exist"
					End If
				End If
				
			Case 117
				If XTSEnabled Then
					If EventParameter(1) >= 0 Then
						GetMDParameterValue = "Exists"
					Else
						GetMDParameterValue = "Does Not Exist"
					End If
				End If
				
			' Same wording as FillJctTypeMDGrid, so the grid and the clipboard agree.
			Case 106
				If mvarOptimizeFlag = 5 Then
					GetMDParameterValue = "Sized"
				ElseIf mvarOptimizeFlag = 3 Then 
					GetMDParameterValue = "Cost in Sizing"
				ElseIf mvarOptimizeFlag = 2 Then 
					GetMDParameterValue = "Cost Report Only"
				Else
					GetMDParameterValue = "None"
				End If
				
			Case 107
				If mvarNumConstraints = 0 Then
					GetMDParameterValue = "None"
				Else
					ConstraintNames = ""
					For J = 1 To mvarNumConstraints
						If J > 1 Then
							ConstraintNames = ConstraintNames & ", "
						End If
						ConstraintNames = ConstraintNames & mvarConstraintName(J)
					Next J
					GetMDParameterValue = ConstraintNames
				End If
				
		End Select
		
	End Function
	
	''' <summary>
	''' Adds one header column for ParamNum, advancing the caller's GridCol by reference only when a
	''' column is actually created.
	''' </summary>
	Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
		
		If EXE_Mode Then On Error Resume Next
		
		With LocalGrid
			' The IDs and XTSEnabled conditions match FillJctTypeMDGrid, so each data column has a
			' header.
			Select Case ParamNum
				Case 118
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Loss" & vbCrLf & "Model"
					Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					
				Case 102
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Percent" & vbCrLf & "Open"
					Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					
				Case 104
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Cv" & vbCrLf & "Pipe #1"
					Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					
				Case 105
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Cv" & vbCrLf & "Pipe #2"
					Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					
				' When transients are off, GridCol is left unchanged, so no empty column is
				' created.
				Case 110
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "First Transient" & vbCrLf & "Data Exists"
						Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					End If
					
				Case 111
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Second Transient" & vbCrLf & "Data Exists"
						Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					End If
					
				Case 116
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "First" & vbCrLf & "Event"
						Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					End If
					
				Case 117
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Second" & vbCrLf & "Event"
						Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					End If
					
				Case 112
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Absolute" & vbCrLf & "Transient Data"
						Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					End If
					
				Case 113
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Transient" & vbCrLf & "Special Condition"
						Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					End If
					
				Case 114
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Repeat" & vbCrLf & "Transient"
						Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					End If
					
				Case 115
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Transient" & vbCrLf & "Start"
						Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					End If
					
					
				Case 106
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Sizing" & vbCrLf & "Level"
					Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					
				Case 107
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Design" & vbCrLf & "Requirements"
					Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					
				Case 109
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Jct. Cost" & vbCrLf & "Database"
					Call SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, GridCol, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					
			End Select
		End With 'MDGRID
		
	End Sub
	
	''' <summary>
	''' Returns the one-based position of Param in the model-data list, or 0 when it is absent;
	''' SetJctTypeMDParam and JctTypeMDParamIsSelected rely on 0 meaning absent.
	''' </summary>
	Public Function MDParamIndex(ByRef Param As Integer) As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		
		MDParamIndex = 0
		For I = 1 To mvarNumMDParameters
			If Param = mvarMDParameters(I) Then
				MDParamIndex = I
				Exit For
			End If
		Next I
		
	End Function
	
	''' <summary>
	''' Adds or removes one parameter ID while keeping the list free of duplicates.
	''' </summary>
	Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim CurrentIndex As Integer
		
		Dim I As Integer
		
		CurrentIndex = MDParamIndex(Param)
		' Selecting an ID that is already present, or clearing one that is absent, changes
		' nothing.
		If Selected And CurrentIndex = 0 Then
			mvarNumMDParameters = mvarNumMDParameters + 1
			ReDim Preserve mvarMDParameters(mvarNumMDParameters)
			mvarMDParameters(mvarNumMDParameters) = Param
		ElseIf Not Selected And CurrentIndex > 0 Then 
			' Later entries shift down by one. With 101, 118, 102, removing 118 (index 2) moves
			' 102 into slot 2, and the count drops to 2.
			For I = CurrentIndex + 1 To mvarNumMDParameters
				mvarMDParameters(I - 1) = mvarMDParameters(I)
			Next I
			mvarNumMDParameters = mvarNumMDParameters - 1
			ReDim Preserve mvarMDParameters(mvarNumMDParameters)
		End If
		
	End Sub
	
	''' <summary>
	''' Adds the parameters the user may choose from, keyed by item ID. Dictionary.Add throws on a
	''' key that already exists, so LocalDictionary must not already hold these IDs.
	''' </summary>
	Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As Dictionary(Of Integer, String))
		If EXE_Mode Then On Error Resume Next
		
		With LocalDictionary
			.Add(101, "Special Condition")
			.Add(118, "Loss Model")
			.Add(102, "Open Pecentage")
			.Add(104, "Cv/Kv Pipe #1")
			.Add(105, "Cv/Kv Pipe #2")
			' Transient entries are offered only with XTSEnabled, and sizing entries only when
			' automated sizing is used; 103 and 108 are never offered.
			If XTSEnabled Then
				.Add(110, "First Transient Data Exists")
				.Add(111, "Second Transient Data Exists")
				.Add(112, "Absolute Transient Data")
				.Add(113, "Transient Special Condition")
				.Add(114, "Repeat Transient")
				.Add(115, "Transient Start")
				.Add(116, "First Event")
				.Add(117, "Second Event")
			End If
			If IsAutomatedSizingUsedAny() Then
				.Add(106, "Sizing Level")
				.Add(107, "Design Requirement List")
				.Add(109, "Cost Database")
			End If
		End With 'LocalDictionary
	End Sub
	
	''' <summary>
	''' True when the ID appears anywhere in the current model-data list.
	''' </summary>
	Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
		JctTypeMDParamIsSelected = (MDParamIndex(iMDParam) > 0)
	End Function
	
	''' <summary>
	''' Ticks each list item whose Value is in the current model-data list and clears the others.
	''' </summary>
	Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
		Dim iList As Integer
		With LocalList
			For iList = 0 To .AFTList.Count - 1
				.SetItemChecked(iList, JctTypeMDParamIsSelected(LocalList.AFTList.Item(iList).Value))
			Next iList
		End With 'LocalList
	End Sub
	
	''' <summary>
	''' Section header that names this junction type's block of data.
	''' </summary>
	Public Function GetCustomHeader() As String
		
		GetCustomHeader = "[Three Way Valve List]"
		
	End Function
	
	''' <summary>
	''' Reads fields in the exact order BuildJctTypeData writes them, advancing IPos after each.
	''' With CustomJctDataOnly the sizing and transient fields are not read; LossType is read only
	''' when DataStringVersion is 4 or more.
	''' </summary>
	Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0.0#)
		If EXE_Mode Then On Error Resume Next
		
		Dim LocalString As String
		Dim N_constraints As Integer
		Dim I As Integer
		Dim SingleTrialValue As Single
		
		Dim SavedLoadFlag As Boolean
		' The caller's LoadFlag is saved and put back at the end, because this routine may run
		' inside another bulk load.
		SavedLoadFlag = LoadFlag
		LoadFlag = True
		
		' PctOpen is a field and is read in place; the two Cv/Kv values go through a temporary so
		' that their setters also update the solver copies.
		Call GetSingleData(DataString, IPos, SepType, PctOpen, ErrFlag)
		' Reading into SingleTrialValue and then assigning CvKv1 runs the property setter, which a
		' direct read into mvarCvKv1 would skip.
		GetSingleData(DataString, IPos, SepType, SingleTrialValue, ErrFlag)
		CvKv1 = SingleTrialValue
		GetSingleData(DataString, IPos, SepType, SingleTrialValue, ErrFlag)
		CvKv2 = SingleTrialValue
		
		' Each data set is reset to its standard empty shape before it parses its own block from
		' DataString.
		Call ClearAllOpenPctData()
		Call mvarOpenPctInfo.ParseDataSetData(DataString, IPos, True)
		Call ClearAllLossMultipliers()
		Call mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)
		Call SetLossMultDiamUnitFactor()
		
		' The sizing fields come next: flag, constraint count, that many names, then the cost
		' database description.
		If Not CustomJctDataOnly Then
			Call GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
			GetIntegerData(DataString, IPos, SepType, N_constraints, ErrFlag)
			For I = 1 To N_constraints
				Call GetStringData(DataString, IPos, SepType, LocalString, ErrFlag, True)
				' AddFluidComma is applied to each name read, matching the RemoveFluidComma that
				' BuildJctTypeData applies when writing it.
				LocalString = AddFluidComma(LocalString, True)
				Call AddConstraint(LocalString)
			Next I 'END MULTI-CONSTRAINT OPTIMIZATION
			Call GetStringData(DataString, IPos, SepType, LocalString, ErrFlag, True)
			JctCostDBDesc = AddFluidComma(LocalString, True)
			
		End If
		Dim Return_eventparTrial As Integer
		
		If Not CustomJctDataOnly Then
			Call GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
			' The temporary is seeded with the current value before the read, and then assigned
			' back through the property so the parent junction is updated too.
			Return_eventparTrial = TransientSpecialCondition
			Call GetIntegerData(DataString, IPos, SepType, Return_eventparTrial, ErrFlag)
			TransientSpecialCondition = Return_eventparTrial
			Call GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
			Call GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
			Return_eventparTrial = AbsoluteTime
			Call GetIntegerData(DataString, IPos, SepType, Return_eventparTrial, ErrFlag)
			AbsoluteTime = Return_eventparTrial
			
			' Eight fields per event, slot 0 then slot 1, in the same order BuildJctTypeData
			' writes them.
			For I = 0 To 1
				Call GetIntegerData(DataString, IPos, SepType, mvarEventParameter(I), ErrFlag)
				Call GetIntegerData(DataString, IPos, SepType, mvarEventOperator(I), ErrFlag)
				Call GetSingleData(DataString, IPos, SepType, mvarEventValue(I), ErrFlag)
				Call GetStringData(DataString, IPos, SepType, mvarEventValueUnits(I), ErrFlag, True)
				Call GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(I), ErrFlag)
				Call GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(I), ErrFlag)
				Call GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(I), ErrFlag)
				Call GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(I), ErrFlag)
			Next I
			
			' Each transient table is cleared before parsing, so any old points are dropped.
			Call ClearAllTransientData(0)
			Call mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
			Call ClearAllTransientData(1)
			Call mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
		End If
		
		' Strings older than version 4 have no loss-type field, so LossType keeps its current
		' value (0 after InitializeJctType).
		If DataStringVersion >= 4 Then
			'New for version 4 valve change from just cv loss data to cv or kv loss type
			Call GetIntegerData(DataString, IPos, SepType, Return_eventparTrial, ErrFlag)
			LossType = Return_eventparTrial
		End If
		
		' Runs after Cv/Kv have been read, so the parent's special condition matches the loaded
		' values.
		Call UpdateSpecCond()
		
		LoadFlag = SavedLoadFlag
		
	End Sub
	
	''' <summary>
	''' TerminateObject releases the set; otherwise the set is emptied but kept with four Y groups,
	''' the shape AddOpenPct writes into.
	''' </summary>
	Public Sub ClearAllOpenPctData(Optional ByRef TerminateObject As Boolean = False)
		
		If TerminateObject Then
			mvarOpenPctInfo = Nothing
		Else
			' With ParentJctIndex's parent, interpolation later uses Y groups 1 and 3, so
			' resetting to four groups keeps those columns addressable.
			With mvarOpenPctInfo
				.ClearAllXYData()
				Call .ResetNumYGroups(4)
				.XUnits = "None"
				.YUnits(1) = "None"
				.YUnits(2) = "None"
				.YUnits(3) = "None"
				.YUnits(4) = "None"
			End With
		End If
		
	End Sub
	
	''' <summary>
	''' Same pattern as ClearAllOpenPctData, but with two Y groups to match AddLossMultiplier.
	''' </summary>
	Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
		
		
		If TerminateObject Then
			mvarLossMultipliers = Nothing
		Else
			With mvarLossMultipliers
				.ClearAllXYData()
				Call .ResetNumYGroups(2)
				.XUnits = "None"
				.YUnits(1) = "None"
				.YUnits(2) = "None"
			End With
		End If
		' The multiplier value is reset to 1 on both paths, so LossMultiplierValue falls back to 1
		' until a new value is stored.
		mvarLossMultiplierValue = 1.0#
		
	End Sub
	
	Public Sub TransferNonCustomJctType(ByRef CustJct As CCustomJct)
		If EXE_Mode Then On Error Resume Next
		
	End Sub
	
	''' <summary>
	''' Puts the object into its default state and returns this type's name, pipe limit and special
	''' condition (always 0) through the ByRef arguments.
	''' </summary>
	Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
		If EXE_Mode Then On Error Resume Next
		
		LoadFlag = False
		
		' JctTypeName and mvarMaxNumPipes come from Class_Initialize_Renamed, which New has
		' already run.
		JctName = JctTypeName
		MaxNumPipes = mvarMaxNumPipes
		SpcCond = 0
		
		' New data sets are created here; the Clear* methods assume they exist and only reset
		' them.
		mvarLossMultipliers = New CRawDataSet
		With mvarLossMultipliers
			Call .ResetNumYGroups(2)
			.XUnits = "None"
			.YUnits(1) = "None"
			.YUnits(2) = "None"
		End With
		mvarLossMultiplierValue = 1.0#
		
		mvarOpenPctInfo = New CRawDataSet
		With mvarOpenPctInfo
			Call .ResetNumYGroups(4)
			.XUnits = "None"
			.YUnits(1) = "None"
			.YUnits(2) = "None"
			.YUnits(3) = "None"
			.YUnits(4) = "None"
		End With
		
		' The -1 values mark percent open and both Cv/Kv values as undefined; JctPropertiesOK
		' reports them, and the displays show Unspecified or N/A.
		LossType = 0
		PctOpen = -1.0#
		CvKv1 = -1.0#
		CvKv2 = -1.0#
		mvarOptimizeFlag = 0
		Call ClearConstraints()
		JctCostDBDesc = "NA"
		Dim I As Integer
		' Both transient slots get a fresh one-group table over time, and every event field starts
		' undefined (-1, units "None").
		For I = 0 To 1
			mvarTransientData(I) = New CRawDataSet
			With mvarTransientData(I)
				Call .ResetNumYGroups(1)
				.XUnits = COMPDATA.ParameterData.PreferredUnits(24)
				.YUnits(1) = "None"
			End With
			mvarEventParameter(I) = -1
			mvarEventOperator(I) = -1
			mvarEventValueUnits(I) = "None"
			mvarEventFirstLocation(I) = -1
			mvarEventFirstObject(I) = -1
			mvarEventSecondLocation(I) = -1
			mvarEventSecondObject(I) = -1
		Next I
		
		' The TransientSpecialCondition setter also writes 0 to the parent junction if
		' ParentJctIndex is already set.
		PctDependentValues = 0
		TransientSpecialCondition = 0
		mvarRepeatTransient(0) = 0
		mvarRepeatTransient(1) = 0
		AbsoluteTime = 0
		
		' These flags describe what the common junction screens should offer for this type.
		JctHasPipeValues = False
		JctHasRestrictedArea = False
		JctHasCostData = True
		JctHasConstraints = True
		JctSupportsSpecialCondition = True
		JctSupportsTransientData = True
		JctHasEvents = True
		JctDirectionalType = False
		JctSupportsReferencePressure = False
		
	End Sub
	
	''' <summary>
	''' Appends one (time, open percent) point to transient table Index, which must be 0 or 1.
	''' </summary>
	Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
		If EXE_Mode Then On Error Resume Next
		
		Dim LocalIndex As Integer
		With mvarTransientData(Index)
			LocalIndex = .AddXYData(Time, Trans, 1, -2, False)
		End With
		
	End Sub
	
	''' <summary>
	''' TerminateObject releases table Index; otherwise the table is emptied and reset to one Y
	''' group in the preferred time units.
	''' </summary>
	Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
		
		If TerminateObject Then
			mvarTransientData(Index) = Nothing
		Else
			With mvarTransientData(Index)
				.ClearAllXYData()
				Call .ResetNumYGroups(1)
				.XUnits = COMPDATA.ParameterData.PreferredUnits(24)
				.YUnits(1) = "None"
			End With
		End If
		
	End Sub
	
	''' <summary>
	''' Out-of-range indexes are ignored; unlike AddConstraint, the new name is stored without
	''' trimming.
	''' </summary>
	Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
		If Index > 0 And Index <= mvarNumConstraints Then
			mvarConstraintName(Index) = NewName
		End If
	End Sub
	
	''' <summary>
	''' Serialises the valve as comma-prefixed fields, so the result starts with a comma. The order
	''' is: percent open, Cv/Kv 1, Cv/Kv 2, the open-percent and multiplier sets, then (unless
	''' CustomJctDataOnly) sizing fields, transient scalars, two events and two transient tables,
	''' and finally LossType.
	''' </summary>
	Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
		Dim strJctTypeData As StringBuilder = New StringBuilder
		Dim I As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		' Appending "" has no effect; each field below brings its own leading comma.
		strJctTypeData.Append("")
		
		strJctTypeData.Append("," & CDecimalWrite(ToSTR(PctOpen)))
		strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarCvKv1)))
		strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarCvKv2)))
		
		' Each data set writes its own block, which ParseDataSetData reads back in
		' ParseJctTypeData.
		strJctTypeData.Append("," & mvarOpenPctInfo.BuildDataSetData(True))
		strJctTypeData.Append("," & mvarLossMultipliers.BuildDataSetData(True))
		
		' Mirrors the CustomJctDataOnly test in ParseJctTypeData, so both sides skip the same
		' fields.
		If (Not CustomJctDataOnly) Then
			strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
			strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarNumConstraints)))
			For I = 1 To mvarNumConstraints
				strJctTypeData.Append("," & RemoveFluidComma(mvarConstraintName(I), "", True))
			Next I
			strJctTypeData.Append("," & RemoveFluidComma(JctCostDBDesc, "", True))
		End If
		
		' Five scalars (PctDependentValues, TransientSpecialCondition, both repeat flags,
		' AbsoluteTime) and then sixteen event fields make the 21 fields that scenario slots 10–30
		' walk through.
		If (Not CustomJctDataOnly) Then
			strJctTypeData.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
			strJctTypeData.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
			strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(0))))
			strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(1))))
			strJctTypeData.Append("," & CDecimalWrite(ToSTR(AbsoluteTime)))
			' The event units are written with Trim and without number conversion, since they are
			' text.
			For I = 0 To 1
				strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarEventParameter(I))))
				strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarEventOperator(I))))
				strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarEventValue(I))))
				strJctTypeData.Append("," & mvarEventValueUnits(I).Trim)
				strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarEventFirstLocation(I))))
				strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarEventFirstObject(I))))
				strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarEventSecondLocation(I))))
				strJctTypeData.Append("," & CDecimalWrite(ToSTR(mvarEventSecondObject(I))))
			Next I
			
			strJctTypeData.Append("," & mvarTransientData(0).BuildDataSetData(True))
			strJctTypeData.Append("," & mvarTransientData(1).BuildDataSetData(True))
		End If
		
		'headloss information added in version 4 of data file - 3-way valve now Cv or Kv data type
		
		strJctTypeData.Append("," & CDecimalWrite(ToSTR(LossType)))
		
		' LossType is written last in both modes, while ParseJctTypeData reads it only for
		' DataStringVersion 4 or more.
		BuildJctTypeData = strJctTypeData.ToString
		
	End Function
	
	''' <summary>
	''' Builds the pop-up summary lines as a one-based string array. TypeFlag 2 gives the full
	''' listing, including undefined and "None" items; other values list only what is set. The line
	''' count goes to NumJctTypePopUpLines.
	''' </summary>
	Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon)
		'purpose: to fill the junction type detail using a vector rather than
		'the remap string
		
		If EXE_Mode Then On Error Resume Next
		
		Dim S() As String
		Dim Num() As Integer
		Dim N_Strings As Integer
		
		'local variables to handle din and fsp/hgl reference pressure
		Dim DecimalSymbolIsComma As String
		DecimalSymbolIsComma = DecimalSymbol
		Dim TrialSepChar As String
		If DecimalSymbolIsComma <> GetSepTypeCharacter(sepTypeEnum.SepTypeComma) Then
			TrialSepChar = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)
		Else 'decimalsymbol = comma
			TrialSepChar = GetSepTypeCharacter(sepTypeEnum.septypeColon)
		End If
		Dim TrialString As String
		TrialString = "Unspecified"
		
		' N_Strings first sizes S and Num to slots 0..40, and is then reused as the running line
		' count.
		N_Strings = 40
		ReDim S(N_Strings)
		ReDim Num(N_Strings)
		
		'fill string information
		N_Strings = 0
		' Condition 0 is listed only in the full listing; conditions 1, 3 and 4 are always listed.
		Select Case Parent.SpecialCondition
			Case 0
				If TypeFlag = 2 Then
					N_Strings = N_Strings + 1
					S(N_Strings) = "Special Condition: None"
					Num(N_Strings) = 101
				End If
			Case 3
				N_Strings = N_Strings + 1
				S(N_Strings) = "Special Condition: Split Pipe #1 Closed"
				Num(N_Strings) = 101
			Case 4
				N_Strings = N_Strings + 1
				S(N_Strings) = "Special Condition: Split Pipe #2 Closed"
				Num(N_Strings) = 101
			Case 1
				N_Strings = N_Strings + 1
				S(N_Strings) = "Special Condition: All Pipes Closed"
				Num(N_Strings) = 101
		End Select
		' An undefined (negative) percent open gives no line.
		If PctOpen >=  0 Then
			N_Strings = N_Strings + 1
			S(N_Strings) = "Actual % Open= " & ToSTR(PctOpen)
			Num(N_Strings) = 102
		End If
		
		' The loss model line appears only in the full listing; any LossType other than 0 reads as
		' Kv.
		If TypeFlag = 2 Then
			N_Strings = N_Strings + 1
			If LossType = 0 Then
				S(N_Strings) = "Loss Model = Cv"
			Else
				S(N_Strings) = "Loss Model = Kv"
			End If
			Num(N_Strings) = 118
		End If
		
		' Event lines appear in the full listing, or when AbsoluteTime is 1 or more and at least
		' one event is defined.
		If (TypeFlag = 2) Or (Not ((AbsoluteTime < 1) Or ((EventParameter(0) < 0) And (EventParameter(1) < 0)))) Then
			N_Strings = N_Strings + 1
			Num(N_Strings) = 116
			If EventParameter(0) < 0 Then
				If TypeFlag = 2 Then S(N_Strings) = "First Event Undefined"
			Else
				S(N_Strings) = "First Event Defined " & AddParen(GetEventText(EventParameter(0), False), False)
			End If
			' A second event line is added only for dual-event modes (AbsoluteTime 2 or 3) or the
			' full listing.
			If (AbsoluteTime < 2) And (TypeFlag <> 2) Then
				'nothing for now
			Else 'event criteria is required
				N_Strings = N_Strings + 1
				Num(N_Strings) = 117
				If EventParameter(1) < 0 Then
					If TypeFlag = 2 Then S(N_Strings) = "Second Event Undefined"
				Else
					S(N_Strings) = "Second Event Defined " & AddParen(GetEventText(EventParameter(1), False), False)
				End If
			End If
		End If
		
		' Transient lines appear when either table has varying data, or in the full listing.
		If TransientData(0).YDataVaries(1) Or TransientData(1).YDataVaries(1) Or (TypeFlag = 2) Then
			N_Strings = N_Strings + 1
			Num(N_Strings) = 115
			Select Case AbsoluteTime
				Case 0
					S(N_Strings) = "Transient Initiation: Start Time"
				Case 1
					S(N_Strings) = "Transient Initiation: Single Event"
				Case 2
					S(N_Strings) = "Transient Initiation: Cyclic Dual Events"
				Case 3
					S(N_Strings) = "Transient Initiation: Sequential Dual Events"
			End Select
			N_Strings = N_Strings + 1
			Num(N_Strings) = 110
			S(N_Strings) = "First Transient Data"
			' When the table has data the line stays "First Transient Data"; " = None" is added
			' only when it is empty.
			If TransientData(0).YDataVaries(1) Then
			Else
				'no data in transientdata
				S(N_Strings) = S(N_Strings) & " = None"
			End If
			' The second table is listed only for dual-event modes or the full listing.
			If (AbsoluteTime > 1) Or (TypeFlag = 2) Then
				N_Strings = N_Strings + 1
				Num(N_Strings) = 111
				S(N_Strings) = "Second Transient Data"
				If TransientData(1).YDataVaries(1) Then
				Else
					'no data in transientdata
					S(N_Strings) = S(N_Strings) & " = None"
				End If
			End If
			' In the full listing the repeat line reads Yes if either repeat flag is set.
			If TypeFlag = 2 Then
				N_Strings = N_Strings + 1
				Num(N_Strings) = 114
				S(N_Strings) = "Repeat Transient= "
				If (RepeatTransient(0) Or RepeatTransient(1)) Then
					S(N_Strings) = S(N_Strings) & "Yes"
				Else
					S(N_Strings) = S(N_Strings) & "No"
				End If
			End If
			' Transient condition 1 is always listed; condition 0 only in the full listing.
			Select Case TransientSpecialCondition
				Case 0 'no special condition for this transient
					If TypeFlag = 2 Then
						N_Strings = N_Strings + 1
						Num(N_Strings) = 113
						S(N_Strings) = "No Transient Special Condition"
					End If
				Case 1 'ignore junction when transient specified
					N_Strings = N_Strings + 1
					Num(N_Strings) = 113
					S(N_Strings) = "Ignore Transient Data"
			End Select
		End If
		
		' Case 4 and Case Else both read "None"; only 5, 3 and 2 give other wording.
		If IsAutomatedSizingUsedAny() Then
			Select Case mvarOptimizeFlag
				Case 5
					N_Strings = N_Strings + 1
					Num(N_Strings) = 106
					S(N_Strings) = "Sizing Level= Sized"
				Case 2, 3
					N_Strings = N_Strings + 1
					Num(N_Strings) = 106
					If mvarOptimizeFlag = 3 Then
						S(N_Strings) = "Sizing Level= Cost Used in Sizing"
					Else
						S(N_Strings) = "Sizing Level= Cost Report Only"
					End If
				Case 4
					N_Strings = N_Strings + 1
					Num(N_Strings) = 106
					S(N_Strings) = "Sizing Level= None"
				Case Else
					N_Strings = N_Strings + 1
					Num(N_Strings) = 106
					S(N_Strings) = "Sizing Level= None"
			End Select
			' The constraint count is always shown, and the name is added only when there is
			' exactly one.
			N_Strings = N_Strings + 1
			Num(N_Strings) = 107
			S(N_Strings) = "# Design Requirements= " & ToSTR(mvarNumConstraints)
			If NumConstraints = 1 Then
				S(N_Strings) = S(N_Strings) & " (" & mvarConstraintName(1) & ")"
			End If
		Else 'no sizing in executable - just update of costing program...
			' Without sizing, only a cost-report line is possible, and it reads Included only when
			' the flag is 2.
			If ShowFullCostInfo() Then
				Select Case mvarOptimizeFlag
					Case 2 'cost report only
						N_Strings = N_Strings + 1
						Num(N_Strings) = 106
						S(N_Strings) = "Cost Report= Included"
					Case Else
						N_Strings = N_Strings + 1
						Num(N_Strings) = 106
						S(N_Strings) = "Cost Report= Not Included"
				End Select
			End If
		End If
		
		
		
		' Only S is returned; Num, which holds the item ID of each line, stays local.
		NumJctTypePopUpLines = N_Strings
		FillJctTypePopUp = S
		
	End Function
	
	''' <summary>
	''' Builds a plain-text report of the transient setup: a header with the junction name, the
	''' mode, then for each table in use its event details (when event-triggered) and its
	''' time/percent pairs. Returns "" when neither table has varying data.
	''' </summary>
	Public Function GetTransientTextData() As String
		Dim ReturnString As String
		Dim NumRepeat As Integer
		Dim J As Integer
		Dim I As Integer
		Dim FirstPoint As Integer
	
		ReturnString = ""
	
		' The header uses JctObj(ParentJctIndex), so ParentJctIndex must point at a real junction
		' whenever transient data exists.
		If (TransientData(0).YDataVaries(1)) Or (TransientData(1).YDataVaries(1)) Then
			ReturnString = JctObj(ParentJctIndex).NumberAndName(True, 1, False) & " Transient Data:"
			If TransientSpecialCondition = 1 Then
				ReturnString = ReturnString & vbCrLf & vbTab & "Transient Special Condition set - transient data will be ignored"
			End If
			' J runs from 0 to NumRepeat, and NumRepeat becomes 1 only for AbsoluteTime 2 or 3, so
			' table 1 is never printed in start-time or single-event mode.
			FirstPoint = 0 'assume the transient data starts with column 0
			NumRepeat = 0 'assume only single event data
			Select Case AbsoluteTime
				Case 0
					ReturnString = ReturnString & vbCrLf & vbTab & "Time Data"
				Case 1
					ReturnString = ReturnString & vbCrLf & vbTab & "Single Event Transient Data"
				Case 2
					ReturnString = ReturnString & vbCrLf & vbTab & "First Event of Cyclic Dual Event Transient Data"
					NumRepeat = 1
				Case 3
					ReturnString = ReturnString & vbCrLf & vbTab & "First Event of Sequential Dual Event Transient Data"
					NumRepeat = 1
			End Select
			
			' Table 1 gets a blank line and its own "Second Event" heading before its data.
			For J = FirstPoint To NumRepeat 'increment of 1 from 0 to 1 for dual event time
				If TransientData(J).YDataVaries(1) Then
					'there is transient data in this table, so print it
					If J = 1 Then
						ReturnString = ReturnString & vbCrLf
						Select Case AbsoluteTime
							Case 2
								ReturnString = ReturnString & vbCrLf & vbTab & "Second Event of Cyclic Dual Event Transient Data"
							Case 3
								ReturnString = ReturnString & vbCrLf & vbTab & "Second Event of Sequential Dual Event Transient Data"
						End Select
					End If
					
					' Event details are printed only for event-triggered modes (AbsoluteTime 1 or
					' more).
					If AbsoluteTime >= 1 Then
						'put event information out - have data for each special condition tested for
						ReturnString = ReturnString & vbCrLf & vbTab & "Event Parameter: " & GetEventText(mvarEventParameter(J), False)
						' EventParameterType -1 needs one pipe location, -2 two pipe locations,
						' and 1–3 a junction; a location of 1 prints inlet and anything else
						' prints outlet.
						Select Case EventParameterType(mvarEventParameter(J))
							Case -1 'pipe parameter
								ReturnString = ReturnString & vbCrLf & vbTab & "Event Location: Pipe " & ToSTR(EventFirstObject(J))
								If EventFirstLocation(J) = 1 Then
									ReturnString = ReturnString & " inlet"
								Else
									ReturnString = ReturnString & " outlet"
								End If
							Case -2 'pipe transient variable
								ReturnString = ReturnString & vbCrLf & vbTab & "Event First Location: Pipe " & ToSTR(EventFirstObject(J))
								If EventFirstLocation(J) = 1 Then
									ReturnString = ReturnString & " inlet"
								Else
									ReturnString = ReturnString & " outlet"
								End If
								ReturnString = ReturnString & vbCrLf & vbTab & "Event Second Location: Pipe " & ToSTR(EventSecondObject(J))
								If EventSecondLocation(J) = 1 Then
									ReturnString = ReturnString & " inlet"
								Else
									ReturnString = ReturnString & " outlet"
								End If
							Case 1, 2, 3 'junction variable
								ReturnString = ReturnString & vbCrLf & vbTab & "Event Location: Junction " & ToSTR(EventFirstObject(J))
						End Select
						
						' Parameter 31 marks a multi-condition event and takes the else branch;
						' the others print an operator and value, or a valve state for 8, 9 and
						' 10.
						If EventParameter(J) <> 31 Then
							ReturnString = ReturnString & vbCrLf & vbTab & "Event Criteria: "
							Select Case EventParameter(J)
								Case 0, 1, 2, 3, 4, 5, 6, 7, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31
									ReturnString = ReturnString & GetOperatorText(mvarEventOperator(J)) & " " & ToSTR(EventValue(J)) & " " & EventValueUnits(J)
								Case 8, 9 'open and closed actions for valve or pump
									ReturnString = ReturnString & GetValveStateText(mvarEventOperator(J), False)
								Case 10 'open and closed actions for non-return valve
									ReturnString = ReturnString & GetValveStateText(mvarEventOperator(J), True)
							End Select
						Else 'is a multiple condition event 
							' The lookup key is "M" plus the operator as three digits, so operator
							' 7 reads entry "M007".
							ReturnString = ReturnString & GetMultiConditionEventInfo(TransientEventMultiConditionList("M" & Format(EventOperator(J), "000")), 5, TransientEventSimpleList, TransientEventMultiConditionList)
						End If
					End If
					
					' The table follows as tab-separated rows of time and open percent, one per
					' data point.
					ReturnString = ReturnString & vbCrLf & vbTab & "Time" & vbTab & "Open Percent"
					For I = 1 To TransientData(J).NumDataPoints
						ReturnString = ReturnString & vbCrLf & vbTab & ToSTR(TransientData(J).XValue(I)) & vbTab & ToSTR(TransientData(J).YValue(I, 1))
					Next I
					' A stored -1 is what RepeatTransient = True writes, via CInt(True).
					If mvarRepeatTransient(J) = -1 Then ReturnString = ReturnString & vbCrLf & vbTab & "Repeat data at end"
					
				End If
			Next J
			
		End If
		
		GetTransientTextData = ReturnString
	End Function
	
	Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon, Optional ByRef CopyLevel As Integer = 0)
		
	End Sub
	
	''' <summary>
	''' Replaces this valve's sizing flag and constraint list with those of OtherValve; the names
	''' are trimmed again by AddConstraint.
	''' </summary>
	Public Sub CopyOptimizationData(ByRef OtherValve As CJctThreeWayValve)
		If EXE_Mode Then On Error Resume Next
		
		Dim N_Constraints As Integer
		Dim I As Integer
		Dim TempString As String
		
		With OtherValve
			' The list is cleared first, so the result holds exactly OtherValve's names.
			Call ClearConstraints()
			mvarOptimizeFlag = .OptimizeFlag
			N_Constraints = .NumConstraints
			For I = 1 To N_Constraints
				TempString = .ConstraintName(I)
				Call AddConstraint(TempString)
			Next I
		End With
		
	End Sub
	
	''' <summary>
	''' Returns False unless the parent has exactly three pipes, and appends a "Pipe Connections"
	''' entry to the property-definition list with status 1 or 0.
	''' </summary>
	Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
		'************************************************************************
		'PURPOSE: To verify the connections into the junction are consistent with
		'  the junction type, sort the pipes into a defined order if need be,
		'  and put out error messages if there is a problem.
		'  this function returns True if no problems are found.
		Dim ReturnBool As Boolean
		
		ReturnBool = True
		
		If Parent.NumberOfPipes <> 3 Then
			ReturnBool = False
		End If
		
		' NumJctTypePipes follows the parent's actual pipe count even when that count is not 3.
		If NumJctTypePipes <> Parent.NumberOfPipes Then
			NumJctTypePipes = Parent.NumberOfPipes
		End If
		
		' Appending assumes GetPropertyDefinedString(-2) has sized the arrays; the two check
		' methods add at most six entries to the ten slots.
		mvarNumPropDefs = mvarNumPropDefs + 1
		mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
		If ReturnBool Then
			mvarPropDefStatus(mvarNumPropDefs) = 1
		Else
			mvarPropDefStatus(mvarNumPropDefs) = 0
		End If
		
		JctConnectionsOK = ReturnBool
		
	End Function
	
	''' <summary>
	''' Appends three entries (percent open and the two Cv/Kv values) and up to two event-value
	''' entries, with status 0 for each failure; any failure makes the result False.
	''' </summary>
	Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
		
		Dim ReturnBool As Boolean
		ReturnBool = True
		
		' A negative value, such as the -1 set by InitializeJctType, counts as undefined.
		mvarNumPropDefs = mvarNumPropDefs + 1
		mvarPropDefString(mvarNumPropDefs) = "Percent Open"
		If PctOpen < 0.0# Then
			ReturnBool = False
			mvarPropDefStatus(mvarNumPropDefs) = 0
		Else
			mvarPropDefStatus(mvarNumPropDefs) = 1
		End If
		
		mvarNumPropDefs = mvarNumPropDefs + 1
		mvarPropDefString(mvarNumPropDefs) = "Cv/Kv Pipe #1"
		If CvKv1 < 0.0# Then
			ReturnBool = False
			mvarPropDefStatus(mvarNumPropDefs) = 0
		Else
			mvarPropDefStatus(mvarNumPropDefs) = 1
		End If
		
		mvarNumPropDefs = mvarNumPropDefs + 1
		mvarPropDefString(mvarNumPropDefs) = "Cv/Kv Pipe #2"
		If CvKv2 < 0.0# Then
			ReturnBool = False
			mvarPropDefStatus(mvarNumPropDefs) = 0
		Else
			mvarPropDefStatus(mvarNumPropDefs) = 1
		End If
		
		' The first event's units are checked only for event modes whose parameter type is 2 or
		' less; the entry label depends on whether the mode is single-event.
		If AbsoluteTime >= 1 And EventParameterType(EventParameter(0)) <= 2 Then
			'valve open or closed or other pumpstation parameter
			If AbsoluteTime = 1 Then
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "Event Value"
			Else
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "First Event Value"
			End If
			
			If Not UnitsExist(EventValueUnits(0)) Then
				ReturnBool = False
				mvarPropDefStatus(mvarNumPropDefs) = 0
			Else
				mvarPropDefStatus(mvarNumPropDefs) = 1
			End If
		End If
		
		' The second event is checked only in dual-event modes (AbsoluteTime 2 or more).
		If AbsoluteTime >= 2 And EventParameterType(EventParameter(1)) <= 2 Then
			'valve open or closed or other pumpstation parameter
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Second Event Value"
			
			If Not UnitsExist(EventValueUnits(1)) Then
				ReturnBool = False
				mvarPropDefStatus(mvarNumPropDefs) = 0
			Else
				mvarPropDefStatus(mvarNumPropDefs) = 1
			End If
		End If
		
		JctPropertiesOK = ReturnBool
		
	End Function
	
	''' <summary>
	''' For GSC parameter 0, swaps the solver's percent open into PctOpen, or restores the saved
	''' user value when ResetFlag is set, then re-interpolates both Cv/Kv values.
	''' </summary>
	Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
		'only for xts and/or gsc items
		If solverValueType = solverValueTypeEnum.solverValueTypeAll Or solverValueType = solverValueTypeEnum.solverValueTypeGSC Then
			'just get percent open for now
			Select Case GSCParameter
				Case 0
					'PctOpen
					If Not ResetFlag Then
						' The user's value must be saved before it is overwritten, because a later
						' reset call reads only mvarStoredPctOpen.
						mvarStoredPctOpen = PctOpen
						PctOpen = GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, GSCParameter, "", 0)
					Else
						PctOpen = mvarStoredPctOpen
					End If
					' The interpolation uses columns 1 and 3 of the table, so Cv/Kv follow the new
					' percent open.
					CvKv1 = OpenPctInfo.GetInterpolatedValue(PctOpen, 1, True, False, 0)
					CvKv2 = OpenPctInfo.GetInterpolatedValue(PctOpen, 3, True, False, 0)
			End Select
		End If
		
	End Sub
	
	''' <summary>
	''' Converts PctOpenSolver to percent. SolverValue receives the fraction and the return value
	''' the percent: 75 gives SolverValue 0.75 and a return of 75, with ReturnUnits "Percent".
	''' </summary>
	Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
		'if only one item for a given xts parameter, then only id needed for xts
		'if gsc parameter can have more than one type for junction, then gsc id is necessary
		ReturnUnits = ""
		Select Case solverValueType
			Case solverValueTypeEnum.solverValueTypeXTS
				' For XTS the value is produced only when TransientExists; otherwise the result is
				' 0 and SolverValue is left as passed in.
				If TransientExists Then
					SolverValue = PctOpenSolver / 100
					GetSolverValueInUserUnits = SolverValue * 100
					ReturnUnits = "Percent"
				End If
			Case solverValueTypeEnum.solverValueTypeGSC
				Select Case GSCParameter
					Case 0 'percent open
						SolverValue = PctOpenSolver / 100
						GetSolverValueInUserUnits = SolverValue * 100
						ReturnUnits = "Percent"
				End Select
		End Select
		
	End Function
	
	''' <summary>
	''' Walks the scenario string and the parent string field by field in step, letting
	''' CompareDataString or BuildRawDataScenarioData choose each field's source, and appends the
	''' result to LocalString. With ActionType 4, every field taken from the scenario records
	''' ScenarioName through SetDataOrigin.
	''' </summary>
	Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = - 1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String
		If EXE_Mode Then On Error Resume Next
		
		Dim I As Integer
		Dim J As Integer
		Dim ScenarioValue As String
		Dim ParentValue As String
		Dim ScenarioErrFlag As Integer
		Dim ParentErrFlag As Integer
		Dim CounterFlag As Integer
		Dim NumCounterItems As Integer
		Dim CounterPos As Integer
		Dim ReturnValue As datasourceEnum
		
		Dim LocalString As String
		LocalString = ""
		
		' A negative ScenarioAppNum means file versions are not compared, so both versions are set
		' to this type's version number.
		If ScenarioAppNum < 0 Then 'not using different rules for different file versions
			ScenarioDataVer = JctTypeVerNum
			ParentDataVer = JctTypeVerNum
		End If
		
		' Slots 1–3 are the three scalars that BuildJctTypeData writes first: percent open and the
		' two Cv/Kv values.
		For I = 1 To 3
			Call GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioErrFlag, True)
			Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)
			Call CompareDataString(ActionType, LocalString, ScenarioValue, ParentValue, ReturnValue, JctTypeDataSource, ScenarioErrFlag, ParentErrFlag, 0)
			If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(I, ScenarioName)
		Next I
		
		' Slots 4 and 5 are the open-percent and loss-multiplier data sets, each compared as a
		' whole block.
		J = 4 'pct open
		LocalString = LocalString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ReturnValue, JctTypeDataSource, ScenarioName)
		If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(J, ScenarioName)
		J = 5
		LocalString = LocalString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ReturnValue, JctTypeDataSource, ScenarioName)
		If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(J, ScenarioName)
		'for junction flows, the following only applies to order of junction variable
		'this is to maintain version control
		
		If ActionType <> 3 Then
			' Slot 6 is the sizing flag and slot 7 the constraint count; the count is handled as a
			' counter field so the variable list of names that follows can be compared.
			For I = 6 To 7
				Call GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioErrFlag, True)
				Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)
				If I = 7 Then
					Call SetCounterFieldInfo(ActionType, 1, NumCounterItems, IPos, ScenarioString, CounterPos, ParentPos, ParentString, SepType, ScenarioValue, ParentValue, ScenarioErrFlag, CounterFlag, 0)
				Else
					CounterFlag = 0
				End If
				Call CompareDataString(ActionType, LocalString, ScenarioValue, ParentValue, ReturnValue, JctTypeDataSource, ScenarioErrFlag, ParentErrFlag, CounterFlag)
				If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(I, ScenarioName)
			Next I
			' The named constraints are compared as one variable-length group by
			' CompareVariableDataString; slot 9 after them is the cost database text.
			J = 2708
			Call CompareVariableDataString(ActionType, 1, J, 1, LocalString, NumCounterItems, IPos, ScenarioString, CounterPos, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, CounterFlag, False, -999)
			For I = 9 To 9
				Call GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioErrFlag, True)
				Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)
				Call CompareDataString(ActionType, LocalString, ScenarioValue, ParentValue, ReturnValue, JctTypeDataSource, ScenarioErrFlag, ParentErrFlag, 0)
				If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(I, ScenarioName)
			Next I
		End If
		
		If ActionType <> 3 Then
			' Slots 10–30 are the 21 transient scalars and event fields, in BuildJctTypeData
			' order.
			For I = 10 To 30
				Call GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioErrFlag, True)
				Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)
				Call CompareDataString(ActionType, LocalString, ScenarioValue, ParentValue, ReturnValue, JctTypeDataSource, ScenarioErrFlag, ParentErrFlag, 0)
				If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(I, ScenarioName)
			Next I
		End If
		
		If ActionType <> 3 Then
			' Slots 31 and 32 are the two transient tables; slot 33 below is LossType. With
			' ActionType 3, only slots 1–5 and 33 are read, the same fields BuildJctTypeData
			' writes when CustomJctDataOnly is True.
			J = 31 'pct open
			LocalString = LocalString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ReturnValue, JctTypeDataSource, ScenarioName)
			If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(J, ScenarioName)
		End If
		
		If ActionType <> 3 Then
			J = 32 'pct open
			LocalString = LocalString & COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ReturnValue, JctTypeDataSource, ScenarioName)
			If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(J, ScenarioName)
		End If
		
		' The loss-type field is read for every ActionType.
		For I = 33 To 33
			Call GetStringData(ScenarioString, IPos, SepType, ScenarioValue, ScenarioErrFlag, True)
			Call GetStringData(ParentString, ParentPos, SepType, ParentValue, ParentErrFlag, True)
			Call CompareDataString(ActionType, LocalString, ScenarioValue, ParentValue, ReturnValue, JctTypeDataSource, ScenarioErrFlag, ParentErrFlag, 0)
			If ActionType = 4 And ReturnValue = datasourceEnum.datasourceScenario Then Call SetDataOrigin(I, ScenarioName)
		Next I
		
		BuildJctTypeScenarioData = LocalString
		
	End Function
	
	''' <summary>
	''' Maps a scenario field slot to its mvarDataOrigin entry; several slots share one entry when
	''' they belong to one displayed item.
	''' </summary>
	Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
		'to set the junction from the scenario source
		'will return blank if data is not from the scenario
		
		If EXE_Mode Then On Error Resume Next
		
		' Slots 7 and 8 share entry 7, the repeat flags (12, 13) share entry 14, and the first
		' (15–22) and second (23–30) events share entries 16 and 17. The tables 31 and 32 go to
		' entries 10 and 11; other slots, such as 33, record nothing.
		Select Case SlotNumber
			Case 1
				mvarDataOrigin(2) = ScenarioName
			Case 2
				mvarDataOrigin(4) = ScenarioName
			Case 3
				mvarDataOrigin(5) = ScenarioName
			Case 4
				mvarDataOrigin(3) = ScenarioName
			Case 5
				mvarDataOrigin(8) = ScenarioName
			Case 6
				mvarDataOrigin(6) = ScenarioName
			Case 7, 8
				mvarDataOrigin(7) = ScenarioName
			Case 9
				mvarDataOrigin(9) = ScenarioName
			Case 10
				mvarDataOrigin(12) = ScenarioName
			Case 11
				mvarDataOrigin(13) = ScenarioName
			Case 12, 13
				mvarDataOrigin(14) = ScenarioName
			Case 14
				mvarDataOrigin(15) = ScenarioName
			Case 15, 16, 17, 18, 19, 20, 21, 22
				mvarDataOrigin(16) = ScenarioName
			Case 23, 24, 25, 26, 27, 28, 29, 30
				mvarDataOrigin(17) = ScenarioName
			Case 31
				mvarDataOrigin(10) = ScenarioName
			Case 32
				mvarDataOrigin(11) = ScenarioName
		End Select
		
	End Sub
	
	''' <summary>
	''' Sets the fixed type facts: three pipes at most, an empty model-data list, and data version
	''' 8.
	''' </summary>
	Private Sub Class_Initialize_Renamed()
		'get the junction type name from the table in comp data
		JctTypeName = COMPDATA.JunctionTypeText(27)
		mvarMaxNumPipes = 3
		mvarNumMDParameters = 0
		JctTypeVerNum = 8
	End Sub
	
	''' <summary>
	''' Arrays are sized before Class_Initialize_Renamed runs, so every two-slot array has indexes 0
	''' and 1 before InitializeJctType fills them.
	''' </summary>
	Public Sub New()
		MyBase.New()
		ReDim mvarTransientData(1)
		ReDim mvarRepeatTransient(1)
		ReDim mvarEventParameter(1)
		ReDim mvarEventOperator(1)
		ReDim mvarEventValue(1)
		ReDim mvarEventValueUnits(1)
		ReDim mvarEventFirstLocation(1)
		ReDim mvarEventFirstObject(1)
		ReDim mvarEventSecondLocation(1)
		ReDim mvarEventSecondObject(1)
		ReDim mvarEventFirstObjectIndex(1)
		ReDim mvarEventSecondObjectIndex(1)
		' Origin arrays have slots 0..17, enough for the highest entry SetDataOrigin writes (17).
		ReDim mvarDataOrigin(17)
		ReDim mvarDataOriginDisplay(17)
		Class_Initialize_Renamed()
	End Sub
	
	''' <summary>
	''' Builds the default model-data list: NumBefore common IDs, then this type's twelve IDs, then
	''' NumAfter common IDs. With NumBefore 2 and NumAfter 1 the list has 15 entries: slots 1–2
	''' common, 3–14 the valve IDs starting with 101, and slot 15 from CommonArray(3).
	''' </summary>
	Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
		'purpose: to set the default list of junction type model data for
		'screen display in the junction or in the model data display
		'may be different depending on the valve loss type
		
		If EXE_Mode Then On Error Resume Next
		
		Dim NumDefault As Integer
		
		Dim I As Integer
		
		' The twelve defaults leave out 111 (second transient table) and the sizing IDs 106, 107
		' and 109.
		NumDefault = 12
		mvarNumMDParameters = NumBefore + NumDefault + NumAfter
		ReDim mvarMDParameters(mvarNumMDParameters)
		For I = 1 To NumBefore
			mvarMDParameters(I) = CommonArray(I)
		Next I
		mvarMDParameters(NumBefore + 1) = 101
		mvarMDParameters(NumBefore + 2) = 118
		mvarMDParameters(NumBefore + 3) = 102
		mvarMDParameters(NumBefore + 4) = 104
		mvarMDParameters(NumBefore + 5) = 105
		mvarMDParameters(NumBefore + 6) = 110
		mvarMDParameters(NumBefore + 7) = 112
		mvarMDParameters(NumBefore + 8) = 113
		mvarMDParameters(NumBefore + 9) = 114
		mvarMDParameters(NumBefore + 10) = 115
		mvarMDParameters(NumBefore + 11) = 116
		mvarMDParameters(NumBefore + 12) = 117
		' CommonArray is read one-based up to NumBefore + NumAfter, so it needs at least that many
		' entries.
		For I = 1 To NumAfter
			mvarMDParameters(NumBefore + NumDefault + I) = CommonArray(NumBefore + I)
		Next I
		
	End Sub
	
	''' <summary>
	''' Copies the user values into the steady and solver fields before a solve, converting so both
	''' Cv and Kv forms exist, closing pipes per the parent's special condition, and, for XTS,
	''' deciding whether a transient is active.
	''' </summary>
	Public Sub SetupInitialSolverData(ByRef SolverType As analysistypeEnum)
		
		' PctOpen is copied as is, so an undefined -1 reaches the solver unchanged.
		PctOpenSolver = PctOpen
		' LossType 0 means the stored values are Cv and Kv is derived; any other type treats them
		' as Kv and derives Cv.
		If mvarLossType = 0 Then
			SteadyCV1 = mvarCvKv1
			SteadyCV2 = mvarCvKv2
			SteadyKV1 = Cv_To_Kv(SteadyCV1)
			SteadyKV2 = Cv_To_Kv(SteadyCV2)
		Else
			SteadyCV1 = Kv_To_Cv(mvarCvKv1)
			SteadyCV2 = Kv_To_Cv(mvarCvKv2)
			SteadyKV1 = mvarCvKv1
			SteadyKV2 = mvarCvKv2
		End If
		'pipe loss factor is the inverse of square of velocity coeff, so
		'we set the K factor to a big number to get a small loss number
		'K1 is the inverse square of Cv
		Select Case JctObj(ParentJctIndex).SpecialCondition
			' Special condition 3 zeroes pipe #1, 4 zeroes pipe #2, and 1 zeroes both, overriding
			' the entered values.
			Case 3 'pipe#1 is closed
				SteadyCV1 = 0.0#
				SteadyKV1 = 0.0#
			Case 4 'pipe#2 is closed
				SteadyCV2 = 0.0#
				SteadyKV2 = 0.0#
			Case 1 'all pipes closed
				SteadyCV1 = 0.0#
				SteadyCV2 = 0.0#
				SteadyKV1 = 0.0#
				SteadyKV2 = 0.0#
		End Select
		Dim PipeIndex As Integer
		PipeIndex = JctObj(ParentJctIndex).PipeIndex(2)
		' A zero Cv gives K = -1; otherwise the K value is left as it was.
		If SteadyCV1 = 0.0# Then
			SteadyK1 = - 1.0#
		ElseIf PipeIndex > 0 Then 
		End If
		
		PipeIndex = JctObj(ParentJctIndex).PipeIndex(3)
		If SteadyCV2 = 0.0# Then
			SteadyK2 = - 1.0#
		ElseIf PipeIndex > 0 Then 
		End If
		
		Cv1Solver = SteadyCV1
		Cv2Solver = SteadyCV2
		Kv1Solver = SteadyKV1
		Kv2Solver = SteadyKV2
		K1Solver = SteadyK1
		K2Solver = SteadyK2
		
		' Transient setup applies only to XTS analysis; any transient special condition of 1 or
		' more turns the transient off.
		If SolverType = analysistypeEnum.analysisTypeTransientXTS Then
			'generic setting of transient data
			If TransientSpecialCondition >= 1 Then
				TransientExists = False
			Else
				TransientExists = TransientData(0).YDataVaries(1)
			End If
			StartIndex = 0
		End If
		
	End Sub
	
	Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
		'to set variables for subsequent transient advance
		'pctopensolver, cv1solver, cv2solver
	End Sub
	
	Public Sub TransientUpdate()
		'transient update happens first -
		'compute pctopensolver to be used in junction section
		'of the code
		
	End Sub
	
	''' <summary>
	''' Returns False with ErrorMessage set when, for an XTS analysis with a first transient table,
	''' the table's starting percent does not match the steady percent open, or a repeating table
	''' does not end where it started. Otherwise it returns True.
	''' </summary>
	Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
		Dim ReturnBool As Boolean
		Dim Value1 As Single
		Dim Value2 As Single
		Dim Initial_Transient_Value As Single
		Dim SteadyPctOpenValue As Single
		Dim CheckInconsistency As Boolean
		ReturnBool = True
		CheckInconsistency = False
		' An empty first table, XTS being off, or a steady analysis all skip the checks and return
		' True.
		If mvarTransientData(0).NumDataPoints = 0 Then
			'no transient data so any value is acceptable
		ElseIf Not XTSEnabled Then 
		ElseIf FORMMDI.AnalysisType = analysistypeEnum.analysisTypeSteady Then 
		Else
			ErrorMessage = ""
			' With the ignore condition set, the transient data is not checked at all.
			If TransientSpecialCondition = 0 Then 'not ignoring the transient data...
				'get initial transient pct open value
				If ParentObj.SpecialCondition = 3 Then
					' A closed pipe #1 counts as 0% open and a closed pipe #2 as 100%, whatever
					' PctOpen holds; condition 4 with a table starting at 100 passes.
					SteadyPctOpenValue = 0.0#
				ElseIf ParentObj.SpecialCondition = 4 Then 
					SteadyPctOpenValue = 100.0#
				Else
					SteadyPctOpenValue = PctOpen
				End If
				Dim TimeGetTransientData As Single
				' Start-time mode samples the table at the analysis start time, converted into the
				' table's time units; event modes sample it at time 0.
				Select Case AbsoluteTime
					Case 0
						TimeGetTransientData = COMPDATA.TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", COMPDATA.ParameterData.PreferredUnits(24))
						Initial_Transient_Value = TransientData(0).GetInterpolatedValue(TimeGetTransientData, 1, True, False, 0)
						If Not NearRealNumbers(SteadyPctOpenValue, Initial_Transient_Value, 0.999) Then
							CheckInconsistency = True
						End If
					Case Is >= 1 'if transient data exists, then get time = 0.0 transient value
						TimeGetTransientData = 0.0#
						Initial_Transient_Value = TransientData(0).GetInterpolatedValue(TimeGetTransientData, 1, True, False, 0)
						If Not NearRealNumbers(SteadyPctOpenValue, Initial_Transient_Value, 0.999) Then
							CheckInconsistency = True
						End If
				End Select
				If CheckInconsistency Then
					If ParentObj.SpecialCondition = 3 Then
						ErrorMessage = "Steady-state split flow pipe #1 is closed."
					ElseIf ParentObj.SpecialCondition = 4 Then 
						ErrorMessage = "Steady-state split flow pipe #2 is closed."
					Else
						ErrorMessage = "Steady-state actual open percentage is " & FormatStandard(SteadyPctOpenValue, True) & "."
					End If
					ErrorMessage = ErrorMessage & vbCrLf & "Initial transient open percentage is " & FormatStandard(Initial_Transient_Value, True) & "."
					ErrorMessage = "Inconsistent input." & vbCrLf & vbCrLf & ErrorMessage
				Else
					' If the first table repeats, only it is checked; the second table is checked
					' only when the first does not repeat and the mode is dual-event.
					If RepeatTransient(0) Then 'first transient table repeats
						'can have a complete repeat, though start time for table may not be zero...
						Value1 = TransientData(0).YValue(1, 1)
						Value2 = TransientData(0).YValue(TransientData(0).NumDataPoints, 1)
						If Not NearRealNumbers(Value1, Value2, 0.999) Then
							CheckInconsistency = True
							ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
							ErrorMessage = ErrorMessage & vbCrLf
							ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(Value1, True) & "."
							ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(Value2, True) & "."
						End If
					ElseIf RepeatTransient(1) And (AbsoluteTime >= 2) Then 
						'cyclic or sequential dual control junctions
						Value1 = TransientData(1).YValue(1, 1)
						Value2 = TransientData(1).YValue(TransientData(1).NumDataPoints, 1)
						If Not NearRealNumbers(Value1, Value2, 0.999) Then
							CheckInconsistency = True
							ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
							ErrorMessage = ErrorMessage & vbCrLf
							ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(Value1, True) & "."
							ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(Value2, True) & "."
						End If
					End If
				End If
				' Any mismatch found above, in start value or repeat ends, gives False.
				ReturnBool = Not CheckInconsistency
			End If
		End If
		SteadyTransientConsistent = ReturnBool
		
	End Function
	
	''' <summary>
	''' Leaves an empty list with the array at slots 0..1, ready for SetJctTypeMDParam to grow.
	''' </summary>
	Public Sub ClearAllJctTypeMDParams()
		If EXE_Mode Then On Error Resume Next
		
		'reset the current junction type MD parameter array
		mvarNumMDParameters = 0
		ReDim mvarMDParameters(1)
		
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		mvarMDStore = Nothing
	End Sub
	
	''' <summary>
	''' The garbage collector calls this, and it drops the temporary model-data copy before the base
	''' finaliser runs.
	''' </summary>
	Protected Overrides Sub Finalize()
		Class_Terminate_Renamed()
		MyBase.Finalize()
	End Sub
	
	''' <summary>
	''' Adds one diameter row carrying the multiplier in Y group 1 and the actual loss in Y group 2.
	''' </summary>
	Public Sub AddLossMultiplier(ByRef Diam As Single, ByRef Multiplier As Single, ByRef LossActual As Single)
		If EXE_Mode Then On Error Resume Next
		
		Dim LocalIndex As Integer
		With mvarLossMultipliers
			' The second call passes the index returned by the first, so both values attach to the
			' same diameter element.
			LocalIndex = .AddXYData(Diam, Multiplier, 1, -2, False)
			LocalIndex = .AddXYData(Diam, LossActual, 2, LocalIndex, False)
		End With
		
	End Sub
	
	Public Sub SetSolverLossValue(ByRef NewPctOpen As Double)
		
		'to add from the fortran solver
		'store the values in the three-way valve portion of the KSolve Array
		'in the common block
		
	End Sub
	
	''' <summary>
	''' Plain storage: changing the type does not convert CvKv1 or CvKv2, so the stored numbers are
	''' read under the new type as they stand.
	''' </summary>
	Public Property LossType() As Integer
		Get
			LossType = mvarLossType
		End Get
		Set(ByVal Value As Integer)
			mvarLossType = Value
		End Set
	End Property
	
	''' <summary>
	''' Sets the parent junction's special condition from the two Cv/Kv values: both zero gives 1,
	''' pipe #1 zero gives 3, pipe #2 zero gives 4, otherwise 0.
	''' </summary>
	Private Sub UpdateSpecCond()
		' With no parent (index 0) nothing is written.
		If ParentJctIndex = 0 Then Exit Sub
		' Only exact zeros count as closed, so undefined values of -1 leave condition 0. The index
		' is passed through Math.Abs, so a negative ParentJctIndex still addresses a junction.
		If (CvKv1 = 0.0#) And (CvKv2 = 0.0#) Then
			JctObj(Math.Abs(ParentJctIndex)).SpecialCondition = 1
		ElseIf CvKv1 = 0.0# Then 
			JctObj(Math.Abs(ParentJctIndex)).SpecialCondition = 3
		ElseIf CvKv2 = 0.0# Then 
			JctObj(Math.Abs(ParentJctIndex)).SpecialCondition = 4
		Else
			JctObj(Math.Abs(ParentJctIndex)).SpecialCondition = 0
		End If
	End Sub
	
	
	
	''' <summary>
	''' Every old ID maps to itself, because the only case is Case Else.
	''' </summary>
	Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
		'***************************************************************
		'PURPOSE: To convert an old MD parameter into a new one.
		'This Function is called only if the old file parameter is
		'deemed to be the same as the parameter with a different ID.
		
		
		Select Case OldI4Param
			Case Else
				ConvertI4MDParam = OldI4Param
		End Select
		
	End Function
End Class
