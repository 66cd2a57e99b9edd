' Holds the branch-specific data of a pipe junction: per-pipe K factors and elevation deltas, an
' imposed boundary flow and temperature, a fluid name, sizing and cost settings, and two transient
' tables with their triggering events. The owning junction reaches it through its JBranch member,
' and ParentJctIndex points back into JctObj so some setters and error messages act on that
' junction. BuildJctTypeData and ParseJctTypeData write and read one comma-separated field order,
' and BuildJctTypeScenarioData walks the same order to compare a scenario with its parent.
' Edit-grid, pop-up, model-data and report methods show the same fields, tagging each with a
' jctbranchlistItems value, while the solver methods convert boundary flow through
' Convert_To_lbm_s and Convert_from_lbm_s. InitializeJctType must run before the per-pipe and
' transient members are used, because it allocates their arrays and data sets.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports FC = C1.Win.C1FlexGrid.Classic
Imports FG = C1.Win.C1FlexGrid

Friend Class CJctBranch
	''' <summary>
	''' Per-pipe inlet loss factors indexed from 1; InitializeJctType sizes this array and its
	''' siblings K_Out, ElevationDelta and PipeElevDeltaFt to mvarMaxNumPipes, and the accessors
	''' never touch slot 0.
	''' </summary>
	Private mvarK_In() As Single 'local copy
	Private mvarK_Out() As Single 'local copy
	Private mvarElevationDelta() As Single
	''' <summary>
	''' Flow-type code for the imposed flow; ParseJctTypeData turns a stored flowTypeVolume into
	''' flowTypeMass with the flow cleared, and only the mass case is converted by the solver
	''' methods.
	''' </summary>
	Public BoundaryFlowType As Integer
	''' <summary>
	''' Imposed flow in BoundaryFlowUnits with its sign kept as entered (the model-data header
	''' labels positive as in and negative as out); a zero value counts as no imposed flow in
	''' IsThereBoundaryFlow and ChangeJctSpecificParams.
	''' </summary>
	Public BoundaryFlow As Single 'local copy
	Public BoundaryFlowUnits As String 'local copy
	Public BoundaryTempEnthFlag As Integer 'local copy
	Public BoundaryTemperatureUnits As String 'local copy
	Public BoundaryTemperature As Single 'local copy
	Public FluidName As String 'local copy
	Public ElevationDeltaUnits As String
	''' <summary>
	''' Two transient tables: index 0 is the first transient and index 1 the second, which the
	''' report and pop-up show for the dual-event initiation modes.
	''' </summary>
	Private mvarTransientData(1) As CRawDataSet
	''' <summary>
	''' 0 means transient flow values are absolute in BoundaryFlowUnits; any other value makes them
	''' percentages of the steady flow, which SteadyTransientConsistent then compares against 100.
	''' </summary>
	Public PctDependentValues As Integer
	Private mvarTransientSpecialCondition As Integer
	''' <summary>
	''' Stored as Integer but exposed as Boolean by RepeatTransient; InitializeJctType sets both
	''' slots to xtsrepeatno and BuildJctTypeData writes the integer value.
	''' </summary>
	Private mvarRepeatTransient(1) As Integer
	''' <summary>
	''' Transient initiation mode, compared by order: values at or above
	''' transeventtimeinitiateSingleEvent are event driven, and values at or above
	''' transeventtimeinitiateCyclicDualEvents use both events and both tables.
	''' </summary>
	Public AbsoluteTime As Integer
	''' <summary>
	''' Each mvarEvent array holds the first event at index 0 and the second at index 1;
	''' InitializeJctType sets parameter, operator, locations and objects to -1, and a negative
	''' parameter is read everywhere as an undefined event.
	''' </summary>
	Private mvarEventParameter(1) As Integer 'local copy
	Private mvarEventOperator(1) As Integer 'local copy
	Private mvarEventValue(1) As Single 'local copy
	Private mvarEventValueUnits(1) As String 'local copy
	Private mvarEventFirstLocation(1) As Integer 'local copy
	Private mvarEventFirstObject(1) As Integer 'local copy
	Private mvarEventSecondLocation(1) As Integer 'local copy
	Private mvarEventSecondObject(1) As Integer 'local copy
	''' <summary>
	''' Sizing level; a value of -1 makes ChangeJctSpecificParams refuse any change to it.
	''' </summary>
	Private mvarOptimizeFlag As Integer 'local copy
	Public JctCostDBDesc As String
	'values related to stored model defaults
	Private mvarNumMDParameters As Integer
	''' <summary>
	''' 1-based list of selected model-data parameter ids in display order; mvarNumMDParameters is
	''' its live count and slot 0 is not used.
	''' </summary>
	Private mvarMDParameters() As Integer
	''' <summary>
	''' Snapshot taken by MakeTempJctTypeMDSettings and replayed by ResetJctTypeMDToTempSettings;
	''' Nothing while no snapshot is held.
	''' </summary>
	Private mvarMDStore As CDynArray
	'OK to use a CDynArray here because MD is always in the engineering units user preference
	Public JctHasPipeValues As Boolean
	Public JctHasRestrictedArea As Boolean
	Public JctHasConstraints As Boolean
	Public JctHasEvents As Boolean
	Public JctHasCostData As Boolean
	Public JctSupportsSpecialCondition As Boolean
	Public JctSupportsTransientData As Boolean
	Public JctSupportsTransientDataInOutfile As Boolean
	Public JctSupportsReferencePressure As Boolean
	Public JctDirectionalType As Boolean
	Public NumTransientDataTypes As Integer
	Public NumTransientOutput As Integer
	Public JctTypeName As String
	Public JctTypeVerNum As Integer
	Public ParentJctIndex As Integer 'for junction branches - index number of parent junction
	''' <summary>
	''' Count of connected pipes; it bounds the K_In, K_Out and ElevationDelta accessors and the
	''' per-pipe block read and written in the data string, and JctConnectionsOK resets it to the
	''' parent's pipe count.
	''' </summary>
	Public NumJctTypePipes As Integer
	''' <summary>
	''' Capacity of the per-pipe arrays, 25 from the constructor; the model-data header and fill
	''' routines emit this many per-pipe columns so rows from junctions with different pipe counts
	''' line up.
	''' </summary>
	Private mvarMaxNumPipes As Integer ' for variable pipe junctions - maximum number of pipes
	''' <summary>
	''' Number of lines FillJctTypePopUp placed in its returned array, starting at index 1.
	''' </summary>
	Public NumJctTypePopUpLines As Integer
	''' <summary>
	''' User's BoundaryFlow saved by TransferSolverValuesToUser while a solver value is shown in its
	''' place.
	''' </summary>
	Private mvarStoredBoundaryFlow As Single
	'New XTS values
	Public TransientExists As Boolean
	''' <summary>
	''' Steady boundary flow in solver units, computed by SetupInitialSolverData.
	''' </summary>
	Public SteadyFlow As Single
	'New XTS values

	'Resistance values for steady-state pressure-flow balance
	Private mvarResistanceIn() As Single
	Private mvarResistanceOut() As Single
	Public ResistanceDataExists As Boolean
	Private mvarPipeElevDeltaFt() As Single
	''' <summary>
	''' Solver-side boundary flow, seeded from SteadyFlow and overwritten by
	''' TransferXTSAndGSCValuesToSolver; GetSolverValueInUserUnits converts it back with
	''' Convert_from_lbm_s.
	''' </summary>
	Public BoundaryFlowSolver As Double
	Public StartIndex As Integer
	Private mvarEventFirstObjectIndex(1) As Integer
	Private mvarEventSecondObjectIndex(1) As Integer

	Private mvarDataOrigin(16) As String
	Private mvarDataOriginDisplay(16) As String

	''' <summary>
	''' Count of entries appended by JctConnectionsOK and JctPropertiesOK since the last reset
	''' through GetPropertyDefinedString with -2; entries start at index 1.
	''' </summary>
	Private mvarNumPropDefs As Integer
	Private mvarPropDefString() As String
	Private mvarPropDefStatus() As Integer

	''' <summary>
	''' Seeds the solver's boundary flow from the user value: both outputs start at 0 and only a
	''' mass flow with defined units is converted by Convert_To_lbm_s. For example a flow of 10 in
	''' units whose factor is 0.5 gives SteadyFlow 5, while a volume flow type, undefined units or a
	''' closed parent junction leave 0. BoundaryFlowSolver is then set equal to SteadyFlow.
	''' </summary>
	Public Sub SetupInitialSolverData(ByRef SolverType As analysisTypeEnum)

		BoundaryFlowSolver = 0
		SteadyFlow = 0
		If UnitsExist(BoundaryFlowUnits) Then
			Select Case BoundaryFlowType
				Case flowTypeMass
					SteadyFlow = BoundaryFlow * Convert_To_lbm_s(BoundaryFlowUnits)
			End Select
			If JctObj(ParentJctIndex).SpecialCondition = specjctClose Then SteadyFlow = 0
		End If
		BoundaryFlowSolver = SteadyFlow

	End Sub

	Public Sub SetupTransientData(Optional ByRef ClearMessagesFlag As Boolean = True)
	End Sub

	''' <summary>
	''' For GSC parameter 0, a non-reset call saves the user's BoundaryFlow and replaces it with the
	''' solver result in user units; a later call with ResetFlag True puts the saved value back. The
	''' calls must alternate in that order, since a second non-reset call would save the already
	''' replaced value. Other value types do nothing.
	''' </summary>
	Public Sub TransferSolverValuesToUser(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ResetFlag As Boolean = False)
		If solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeAll Or solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeGSC Then
			Select Case GSCParameter
				Case 0 'boundary flow
					If Not ResetFlag Then
						mvarStoredBoundaryFlow = BoundaryFlow
						BoundaryFlow = GetSolverValueInUserUnits(GlobalMod.solverValueTypeEnum.solverValueTypeGSC, GSCParameter)
					Else
						BoundaryFlow = mvarStoredBoundaryFlow
					End If
			End Select
		End If
	End Sub

	''' <summary>
	''' Stores a solver-side boundary flow for GSC parameter 0, in the same solver units that
	''' GetSolverValueInUserUnits converts from; any other parameter or value type is ignored.
	''' </summary>
	Public Sub TransferXTSAndGSCValuesToSolver(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ValueToSet As Single = 0)
		If solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeAll Or solverValueType = GlobalMod.solverValueTypeEnum.solverValueTypeGSC Then
			Select Case GSCParameter
				Case 0 'boundary flow
					BoundaryFlowSolver = ValueToSet
			End Select
		End If
	End Sub

	''' <summary>
	''' Converts BoundaryFlowSolver into the user's flow units through Convert_from_lbm_s, returning
	''' those units in ReturnUnits and the raw solver number in SolverValue. The XTS path answers
	''' only when TransientExists; for a volume flow type or any unmatched case the result stays 0
	''' and SolverValue keeps whatever the caller passed in.
	''' </summary>
	Public Function GetSolverValueInUserUnits(ByRef solverValueType As solverValueTypeEnum, Optional ByRef GSCParameter As Integer = 0, Optional ByRef ReturnUnits As String = "", Optional ByRef SolverValue As Single = 0) As Single
		ReturnUnits = ""
		Select Case solverValueType
			Case GlobalMod.solverValueTypeEnum.solverValueTypeXTS
				If TransientExists Then
					Select Case BoundaryFlowType
						Case flowTypeVolume
						Case flowTypeMass 'Source/sink flow is input as MASS_FLOW
							SolverValue = BoundaryFlowSolver
							GetSolverValueInUserUnits = SolverValue * Convert_from_lbm_s(BoundaryFlowUnits)
					End Select
					ReturnUnits = BoundaryFlowUnits
				End If
			Case GlobalMod.solverValueTypeEnum.solverValueTypeGSC
				Select Case GSCParameter
					Case 0 'boundary flow
						Select Case BoundaryFlowType
							Case flowTypeVolume
							Case flowTypeMass 'Source/sink flow is input as MASS_FLOW
								SolverValue = BoundaryFlowSolver
								GetSolverValueInUserUnits = SolverValue * Convert_from_lbm_s(BoundaryFlowUnits)
						End Select
						ReturnUnits = BoundaryFlowUnits
				End Select
		End Select
	End Function

	''' <summary>
	''' Default indexed property over the two transient tables; Index must be 0 or 1 because the
	''' backing array has two slots.
	''' </summary>
	Default Public Property TransientData(ByVal Index As Integer) As CRawDataSet
		Get
			TransientData = mvarTransientData(Index)
		End Get
		Set(ByVal Value As CRawDataSet)
			mvarTransientData(Index) = Value
		End Set
	End Property
	Public Property TransientSpecialCondition() As Integer
		Get
			TransientSpecialCondition = mvarTransientSpecialCondition
		End Get
		Set(ByVal Value As Integer)
			' Every assignment is mirrored to the parent junction when ParentJctIndex is positive,
			' so branch and junction hold the same transient special condition; ParseJctTypeData,
			' CopyJctTypeFrom and the grid copy all assign through this setter and therefore
			' mirror too.
			mvarTransientSpecialCondition = Value
			If ParentJctIndex > 0 Then
				JctObj(ParentJctIndex).TransientSpecialCondition = mvarTransientSpecialCondition
			End If
		End Set
	End Property

	''' <summary>
	''' Unchecked read of the per-pipe array, which InitializeJctType sizes for indices 0 to
	''' mvarMaxNumPipes.
	''' </summary>
	Public ReadOnly Property PipeElevDeltaFt(Index As Integer) As Single
		Get
			PipeElevDeltaFt = mvarPipeElevDeltaFt(Index)
		End Get
	End Property

	Public Property OptimizeFlag() As Integer 'local copy
		Get
			OptimizeFlag = mvarOptimizeFlag
		End Get
		Set(ByVal Value As Integer)
			If EXE_Mode Then On Error Resume Next
			mvarOptimizeFlag = Value
		End Set
	End Property

	''' <summary>
	''' True only when flow units are defined and the flow is nonzero; a negative flow also counts
	''' as imposed flow.
	''' </summary>
	Public ReadOnly Property IsThereBoundaryFlow() As Boolean
		Get
			If UnitsExist(BoundaryFlowUnits) And Not BoundaryFlow = 0.0# Then
				IsThereBoundaryFlow = True
			Else
				IsThereBoundaryFlow = False
			End If
		End Get
	End Property

	''' <summary>
	''' Returns the parameter id at a 1-based position, or 0 (the Integer default) when Index lies
	''' outside 1 to NumMDParams.
	''' </summary>
	Public ReadOnly Property MDParam(Index As Integer) As Integer
		Get
			If EXE_Mode Then On Error Resume Next
			If Index > 0 And Index <= mvarNumMDParameters Then MDParam = mvarMDParameters(Index)
		End Get
	End Property
	Public ReadOnly Property NumMDParams() As Integer
		Get
			NumMDParams = mvarNumMDParameters
		End Get
	End Property
	''' <summary>
	''' Reads and writes are limited to pipes 1 to NumJctTypePipes rather than the array capacity:
	''' an out-of-range read returns 0 and an out-of-range write is dropped, so the pipe count must
	''' be current (JctConnectionsOK sets it) before values for new pipes are stored.
	''' </summary>
	Public Property K_In(ByVal Index As Integer) As Single
		Get
			If EXE_Mode Then On Error Resume Next

			If Index >= 1 And Index <= NumJctTypePipes Then K_In = mvarK_In(Index)

		End Get
		Set(ByVal Value As Single)
			If EXE_Mode Then On Error Resume Next

			If Index >= 1 And Index <= NumJctTypePipes Then mvarK_In(Index) = Value

		End Set
	End Property

	''' <summary>
	''' Same 1 to NumJctTypePipes guard as K_In, so deltas for pipes beyond the connected count read
	''' as 0.
	''' </summary>
	Public Property ElevationDelta(ByVal Index As Integer) As Single
		Get
			If EXE_Mode Then On Error Resume Next

			If Index >= 1 And Index <= NumJctTypePipes Then ElevationDelta = mvarElevationDelta(Index)

		End Get
		Set(ByVal Value As Single)
			If EXE_Mode Then On Error Resume Next

			If Index >= 1 And Index <= NumJctTypePipes Then mvarElevationDelta(Index) = Value

		End Set
	End Property

	Public Property K_Out(ByVal Index As Integer) As Single
		Get
			If EXE_Mode Then On Error Resume Next

			If Index >= 1 And Index <= NumJctTypePipes Then K_Out = mvarK_Out(Index)

		End Get
		Set(ByVal Value As Single)
			If EXE_Mode Then On Error Resume Next

			If Index >= 1 And Index <= NumJctTypePipes Then mvarK_Out(Index) = Value

		End Set
	End Property

	''' <summary>
	''' Unchecked access into the two-slot event arrays, where Index 0 is the first event and 1 the
	''' second; the same rule holds for all the event properties below.
	''' </summary>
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

	Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
		Get
			EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventFirstObjectIndex(Index) = Value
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

	Public Property EventParameter(ByVal Index As Integer) As Integer
		Get
			EventParameter = mvarEventParameter(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventParameter(Index) = Value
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
	Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
		Get
			EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
		End Get
		Set(ByVal Value As Integer)
			mvarEventSecondObjectIndex(Index) = Value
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

	''' <summary>
	''' Exposes the Integer flag as Boolean: under Option Strict Off True is stored as -1 and any
	''' nonzero stored value reads back as True, so a parsed 1 also counts as repeating.
	''' </summary>
	Public Property RepeatTransient(ByVal Index As Integer) As Boolean
		Get
			RepeatTransient = mvarRepeatTransient(Index)
		End Get
		Set(ByVal Value As Boolean)
			mvarRepeatTransient(Index) = Value
		End Set
	End Property

	''' <summary>
	''' Appends one time/value point to table Index (0 or 1) through AddXYData; the table's units
	''' are left as they are.
	''' </summary>
	Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
		If EXE_Mode Then On Error Resume Next
		Dim ErrVal As Integer
		With mvarTransientData(Index)
			ErrVal = .AddXYData(Time, Trans)
		End With
	End Sub

	Public Sub TransientUpdate()

	End Sub

	''' <summary>
	''' Copies the fields whose rows are checked in column 1 of the global-edit grid from
	''' SourceJct's branch into this one, matching rows by the jctbranchlistItems value in their
	''' RowData. It returns True only when a transient table was refused for a units mismatch, after
	''' writing the reasons to the parent junction's error list; False means every checked field was
	''' applied.
	''' </summary>
	Public Function CopyJctTypeDataFromGrid(ByRef SourceJct As CJctCommon, ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Boolean

		Dim LocalBranch As CJctBranch
		If EXE_Mode Then On Error Resume Next
		Dim UseUnits As String
		Dim returnValue As Boolean
		Dim Pipe1Index As Integer
		Dim Pipe2Index As Integer
		Dim RowIndex As Integer
		returnValue = False
		LocalBranch = SourceJct.JBranch
		' Picks the units that incoming transient data must match: this branch's flow units, or
		' failing that the Y units of its own first transient table.
		UseUnits = BoundaryFlowUnits
		If Not UnitsExist(UseUnits) Then UseUnits = LocalBranch.TransientData(0).get_YUnits(1)
		' First pass: if the imposed-flow row is checked, the source's flow units are about to be
		' copied below, so they become the units to match, provided they are defined.
		For RowIndex = 0 To GEGrid.Rows - 1
			If GEGrid.get_Cell(FC.CellPropertySettings.flexcpChecked, RowIndex, 1) = FC.CellCheckedSettings.flexChecked Then
				Select Case GEGrid.get_RowData(RowIndex)
					Case jctbranchlistItems.jctbranchlistBoundaryFlow
						If UnitsExist(LocalBranch.BoundaryFlowUnits) Then
							UseUnits = LocalBranch.BoundaryFlowUnits
						End If
						Exit For
				End Select
			End If
		Next RowIndex
		' Second pass applies each checked row; the units to match were fixed by the first pass,
		' so row order here does not affect the transient checks.
		For RowIndex = 0 To GEGrid.Rows - 1
			If GEGrid.get_Cell(FC.CellPropertySettings.flexcpChecked, RowIndex, 1) = FC.CellCheckedSettings.flexChecked Then
				Select Case GEGrid.get_RowData(RowIndex)
					Case jctbranchlistItems.jctbranchlistBounaryFluid
						FluidName = LocalBranch.FluidName

					Case jctbranchlistItems.jctbranchlistBoundaryFlow
						BoundaryFlowType = LocalBranch.BoundaryFlowType
						BoundaryFlow = LocalBranch.BoundaryFlow
						BoundaryFlowUnits = LocalBranch.BoundaryFlowUnits

					Case jctbranchlistItems.jctbranchlistBounaryTemperature
						BoundaryTempEnthFlag = LocalBranch.BoundaryTempEnthFlag
						BoundaryTemperature = LocalBranch.BoundaryTemperature
						BoundaryTemperatureUnits = LocalBranch.BoundaryTemperatureUnits

					Case jctbranchlistItems.jctbranchlistKFactors
						' With equal pipe counts the values copy pipe by pipe; otherwise every
						' pipe receives the source's pipe 1 values, so a 4-pipe target copied from
						' a 3-pipe source gets source pipe 1's K factors on all four pipes.
						For Pipe2Index = 1 To NumJctTypePipes
							If NumJctTypePipes = SourceJct.NumberOfPipes Then
								Pipe1Index = Pipe2Index
							Else
								Pipe1Index = 1 'else everything will use index 1
							End If
							mvarK_In(Pipe2Index) = LocalBranch.K_In(Pipe1Index)
							mvarK_Out(Pipe2Index) = LocalBranch.K_Out(Pipe1Index)
						Next Pipe2Index

					Case jctbranchlistItems.jctbranchlistElevDelta
						For Pipe2Index = 1 To NumJctTypePipes
							If NumJctTypePipes = SourceJct.NumberOfPipes Then
								Pipe1Index = Pipe2Index
							Else
								Pipe1Index = 1 'else everything will use index 1
							End If
							mvarElevationDelta(Pipe2Index) = LocalBranch.ElevationDelta(Pipe1Index)
						Next Pipe2Index
						ElevationDeltaUnits = LocalBranch.ElevationDeltaUnits

					Case jctbranchlistItems.jctbranchlistFirstTransientData
						' Accepted when the source table's Y units equal the units chosen above or
						' are Percent; otherwise the table is left untouched, three error lines go
						' to the parent junction and the return flag is raised.
						If UseUnits <> LocalBranch.TransientData(0).get_YUnits(1) And LocalBranch.TransientData(0).get_YUnits(1) <> "Percent" Then
							With JctObj(ParentJctIndex)
								.AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & LocalBranch.TransientData(0).get_YUnits(1) & ") do not match original Source/Sink Flow units (" & UseUnits & ").")
								.AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Source/Sink Flow units")
								.AddStringToErrorArray("  -- on the Optional tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Source/Sink Flow")
							End With
							returnValue = True
						Else
							' The target table is reset before CopyMeFrom fills it, and
							' PctDependentValues travels with the table because it decides whether
							' its values are absolute or percentages.
							ClearAllTransientData(0)
							mvarTransientData(0).CopyMeFrom(LocalBranch.TransientData(0))
							PctDependentValues = LocalBranch.PctDependentValues
						End If

					Case jctbranchlistItems.jctbranchlistSecondTransientData
						If UseUnits <> LocalBranch.TransientData(1).get_YUnits(1) And LocalBranch.TransientData(1).get_YUnits(1) <> "Percent" Then
							With JctObj(ParentJctIndex)
								.AddStringToErrorArray("Junction J" & ToSTR(JctObj(ParentJctIndex).Number) & " - New transient data units (" & LocalBranch.TransientData(1).get_YUnits(1) & ") do not match original Source/Sink Flow units (" & UseUnits & ").")
								.AddStringToErrorArray("  -- Set the transient data units for J" & ToSTR(JctObj(ParentJctIndex).Number) & " by selecting the correct Source/Sink Flow units")
								.AddStringToErrorArray("  -- on the Optional tab, or by applying changes to the J" & ToSTR(JctObj(ParentJctIndex).Number) & " Source/Sink Flow")
							End With
							returnValue = True
						Else
							ClearAllTransientData(1)
							mvarTransientData(1).CopyMeFrom(LocalBranch.TransientData(1))
							PctDependentValues = LocalBranch.PctDependentValues
						End If

					Case jctbranchlistItems.jctbranchlistTransientSpecialCondition
						TransientSpecialCondition = LocalBranch.TransientSpecialCondition

					Case jctbranchlistItems.jctbranchlistRepeatTransient
						RepeatTransient(0) = LocalBranch.RepeatTransient(0)
						RepeatTransient(1) = LocalBranch.RepeatTransient(1)

					Case jctbranchlistItems.jctbranchlistAbsoluteTime
						AbsoluteTime = LocalBranch.AbsoluteTime

					Case jctbranchlistItems.jctbranchlistFirstEvent
						' Copies the eight descriptive fields of event 0; the object index arrays
						' are not part of the grid copy.
						EventParameter(0) = LocalBranch.EventParameter(0)
						EventOperator(0) = LocalBranch.EventOperator(0)
						EventValue(0) = LocalBranch.EventValue(0)
						EventValueUnits(0) = LocalBranch.EventValueUnits(0)
						EventFirstLocation(0) = LocalBranch.EventFirstLocation(0)
						EventFirstObject(0) = LocalBranch.EventFirstObject(0)
						EventSecondLocation(0) = LocalBranch.EventSecondLocation(0)
						EventSecondObject(0) = LocalBranch.EventSecondObject(0)
					Case jctbranchlistItems.jctbranchlistSecondEvent
						EventParameter(1) = LocalBranch.EventParameter(1)
						EventOperator(1) = LocalBranch.EventOperator(1)
						EventValue(1) = LocalBranch.EventValue(1)
						EventValueUnits(1) = LocalBranch.EventValueUnits(1)
						EventFirstLocation(1) = LocalBranch.EventFirstLocation(1)
						EventFirstObject(1) = LocalBranch.EventFirstObject(1)
						EventSecondLocation(1) = LocalBranch.EventSecondLocation(1)
						EventSecondObject(1) = LocalBranch.EventSecondObject(1)
				End Select
			End If
		Next
		LocalBranch = Nothing
		CopyJctTypeDataFromGrid = returnValue
	End Function

	''' <summary>
	''' Ids for the branch-specific grid rows and model-data parameters: FillJctTypeGrid tags rows
	''' with them, CopyJctTypeDataFromGrid dispatches on them, and GetJctTypeMDParamDictionary uses
	''' the same numbers 101 to 116 as literals, so the two must stay in step if values change.
	''' </summary>
	Private Enum jctbranchlistItems
		jctbranchlistSpecialCondition = 101
		jctbranchlistBoundaryFlow = 102
		jctbranchlistBounaryTemperature = 103
		jctbranchlistKFactors = 104
		jctbranchlistBounaryFluid = 105
		jctbranchlistElevDelta = 106
		jctbranchlistOptFlag = 107
		jctbranchlistCostDBDesc = 108
		jctbranchlistFirstTransientData = 109
		jctbranchlistSecondTransientData = 110
		jctbranchlistPctValues = 111
		jctbranchlistTransientSpecialCondition = 112
		jctbranchlistRepeatTransient = 113
		jctbranchlistAbsoluteTime = 114
		jctbranchlistFirstEvent = 115
		jctbranchlistSecondEvent = 116
	End Enum

	''' <summary>
	''' Builds the global-edit checklist for this branch: section headers and one checkbox row per
	''' field, showing the current value as text and tagging the row with its jctbranchlistItems id
	''' for CopyJctTypeDataFromGrid. Transient rows appear only when ShowTransientFeatures is on,
	''' and the temperature row only when heat transfer is modeled.
	''' </summary>
	Public Function FillJctTypeGrid(ByRef GEGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Parent As CJctCommon)

		If EXE_Mode Then On Error Resume Next

		Dim UseUnits As String
		Dim ChangeFlag As Boolean

		UseUnits = "Unspecified"

		With GEGrid
			Dim RowIndex As Integer
			' Walks from the last row upward so RemoveItem cannot shift rows not yet visited; the
			' inlet-elevation row is relabeled and the outlet-elevation row dropped, leaving a
			' single elevation row in column 3.
			For RowIndex = .Rows - 1 To 0 Step -1
				If .get_Cell(FC.CellPropertySettings.flexcpText, RowIndex, 3) = "Inlet Elevation" Then
					.set_TextMatrix(RowIndex, 3, "Elevation")
				ElseIf .get_Cell(FC.CellPropertySettings.flexcpText, RowIndex, 3) = "Outlet Elevation" Then
					.RemoveItem(RowIndex)
				End If
			Next RowIndex
		End With


		ChangeFlag = AddCheckBoxGridHeaderSection(GEGrid, "Loss Coefficients")
		ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "K Factor Data", "Apply New K Factor Data", 0, jctbranchlistItems.jctbranchlistKFactors))
		ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Pipe Elevation Deltas", "Apply New Pipe Elevation Deltas", 0, jctbranchlistItems.jctbranchlistElevDelta))

		If ShowTransientFeatures() Then

			ChangeFlag = AddCheckBoxGridHeaderSection(GEGrid, "Transient Data")
			' A negative event parameter means no event is defined, shown as Undefined.
			If mvarEventParameter(0) < 0 Then
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "First Event", "Undefined", 0, jctbranchlistItems.jctbranchlistFirstEvent))
			Else
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "First Event", GetEventText(EventParameter(0)), 0, jctbranchlistItems.jctbranchlistFirstEvent))
			End If
			If mvarEventParameter(1) < 0 Then
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Second Event", "Undefined", 0, jctbranchlistItems.jctbranchlistSecondEvent))
			Else
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Second Event", GetEventText(EventParameter(1)), 0, jctbranchlistItems.jctbranchlistSecondEvent))
			End If
			Select Case AbsoluteTime
				Case transeventtimeinitiateStartTime
					ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Start Time", 0, jctbranchlistItems.jctbranchlistAbsoluteTime))
				Case transeventtimeinitiateSingleEvent
					ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Single Event", 0, jctbranchlistItems.jctbranchlistAbsoluteTime))
				Case transeventtimeinitiateCyclicDualEvents
					ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Cyclic Dual Events", 0, jctbranchlistItems.jctbranchlistAbsoluteTime))
				Case transeventtimeinitiateSequentialDualEvents
					ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Transient Initiation", "Sequential Dual Events", 0, jctbranchlistItems.jctbranchlistAbsoluteTime))
			End Select
			' A table counts as present only when YDataVaries reports it; otherwise its row reads
			' None.
			If mvarTransientData(0).YDataVaries() Then
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "First Transient Data", "Apply New Transient Data", 0, jctbranchlistItems.jctbranchlistFirstTransientData))
			Else
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "First Transient Data", "None", 0, jctbranchlistItems.jctbranchlistFirstTransientData))
			End If
			If mvarTransientData(1).YDataVaries() Then
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Second Transient Data", "Apply New Transient Data", 0, jctbranchlistItems.jctbranchlistSecondTransientData))
			Else
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Second Transient Data", "None", 0, jctbranchlistItems.jctbranchlistSecondTransientData))
			End If
			If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Repeat Transient", "Yes", 0, jctbranchlistItems.jctbranchlistRepeatTransient))
			Else
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Repeat Transient", "No", 0, jctbranchlistItems.jctbranchlistRepeatTransient))
			End If
			Select Case TransientSpecialCondition
				Case transbcTempTransientNone
					ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "None", 0, jctbranchlistItems.jctbranchlistTransientSpecialCondition))
				Case transbcTempTransientIgnoreData
					ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Transient Special Condition", "Ignore Transient Data", 0, jctbranchlistItems.jctbranchlistTransientSpecialCondition))
			End Select
		End If

		ChangeFlag = AddCheckBoxGridHeaderSection(GEGrid, "Optional")

		' The common junction rows are inserted between the Optional header and the branch's own
		' optional rows.
		Parent.FillEditGridJctCommon(GEGrid, Parent)

		Select Case Parent.SpecialCondition
			Case specjctClose
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Special Condition", "Closed", 0, jctbranchlistItems.jctbranchlistSpecialCondition))
			Case specjctNone
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Special Condition", "None", 0, jctbranchlistItems.jctbranchlistSpecialCondition))
		End Select
		' An empty fluid name shows the placeholder Unspecified held in UseUnits.
		If EmptyString(FluidName) Then
			ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Fluid", UseUnits, 0, jctbranchlistItems.jctbranchlistBounaryFluid))
		Else
			ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Fluid", FluidName, 0, jctbranchlistItems.jctbranchlistBounaryFluid))
		End If


		If UnitsExist(BoundaryFlowUnits) Then
			ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Imposed Flow", ToSTR(BoundaryFlow) & " " & BoundaryFlowUnits, 0, jctbranchlistItems.jctbranchlistBoundaryFlow))
		Else
			ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Imposed Flow", "None", 0, jctbranchlistItems.jctbranchlistBoundaryFlow))
		End If

		If IsHeatTransferModeled() Then
			If UnitsExist(BoundaryTemperatureUnits) Then
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Imposed Flow Temperature", ToSTR(BoundaryTemperature) & " " & BoundaryTemperatureUnits, 0, jctbranchlistItems.jctbranchlistBounaryTemperature))
			Else
				ChangeFlag = CBool(AddCheckBoxGridRow(GEGrid, "Imposed Flow Temperature", "None", 0, jctbranchlistItems.jctbranchlistBounaryTemperature))
			End If
		End If

	End Function

	''' <summary>
	''' Checks that the first transient table starts where the steady-state input leaves off and
	''' that a repeating table ends where it starts, returning False with a message in ErrorMessage
	''' on the first problem. It returns True without touching ErrorMessage when there is no imposed
	''' flow or no first-table data, transient features are hidden, or the analysis is steady; it
	''' returns True with ErrorMessage cleared when the transient special condition is not None.
	''' </summary>
	Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
		Dim tempTime As Single
		Dim FinalTransValue As Single
		Dim InitTransValue As Single
		Dim InitSteadyValue As Single
		Dim TransMatchesSteady As Boolean
		Dim DataOK As Boolean
		DataOK = True
		TransMatchesSteady = False
		If Not UnitsExist(BoundaryFlowUnits) Or mvarTransientData(0).NumDataPoints = 0 Then GoTo CheckExit
		If Not ShowTransientFeatures() Then GoTo CheckExit
		If FORMMDI.AnalysisType = GlobalMod.analysisTypeEnum.analysisTypeSteady Then GoTo CheckExit
		ErrorMessage = ""
		If TransientSpecialCondition = transbcTempTransientNone Then
			' Expected start value: 0 for a closed junction whatever the data mode, BoundaryFlow
			' for absolute data and 100 for percent data, since percent tables are relative to the
			' steady value.
			If ParentObj.SpecialCondition = specjctClose Then
				InitSteadyValue = 0
			Else
				If PctDependentValues = 0 Then
					InitSteadyValue = BoundaryFlow
					' Absolute data must use exactly the steady-state flow units, otherwise the
					' two values cannot be compared and the check stops with a units message.
					If BoundaryFlowUnits <> TransientData(0).get_YUnits(1) Then
						DataOK = False
						ErrorMessage = "The units for source/sink flow rate differ for the steady-state " & AddParen(BoundaryFlowUnits)
						ErrorMessage = ErrorMessage & " and transient data " & AddParen(TransientData(0).get_YUnits(1)) & " for this branch. Review the input in branch junction window."
						GoTo CheckExit
					End If
				Else
					InitSteadyValue = 100
				End If
			End If
			tempTime = 0
			Select Case AbsoluteTime
				Case transeventtimeinitiateStartTime
					' For start-time initiation the table is read at the transient start time,
					' converted from seconds into the preferred units of parameter 24, the same
					' units ClearAllTransientData and InitializeJctType give the tables' X axis;
					' event-driven modes read the table at time 0.
					tempTime = TransientControl.StartTimeSeconds * GetConversionFactor(24, "seconds", ParameterData.PreferredUnits(24))
					InitTransValue = TransientData(0).GetInterpolatedValue(tempTime, 1, True, False, 0)
					' When NearRealNumbers at 0.999 finds the steady and initial transient values
					' apart, TransMatchesSteady is set True, so True here marks a mismatch: equal
					' values pass, while a steady flow of 10 against a table starting at 5 sets
					' the flag. Initiation values outside both cases skip this comparison.
					If Not NearRealNumbers(InitSteadyValue, InitTransValue, 0.999) Then
						TransMatchesSteady = True
					End If
				Case Is >= transeventtimeinitiateSingleEvent
					tempTime = 0
					InitTransValue = TransientData(0).GetInterpolatedValue(tempTime, 1, True, False, 0)
					If Not NearRealNumbers(InitSteadyValue, InitTransValue, 0.999) Then
						TransMatchesSteady = True
					End If
			End Select
			If TransMatchesSteady Then
				' The message wording depends on absolute versus percent data and on whether the
				' steady junction is closed; a closed junction with percent data expects the table
				' to start at 0%.
				If PctDependentValues = 0 Then
					If ParentObj.SpecialCondition = specjctClose Then
						ErrorMessage = "Steady-state branch is closed."
					Else
						ErrorMessage = "Steady-state branch flow is " & FormatStandard(InitSteadyValue, True) & "."
					End If
					ErrorMessage = ErrorMessage & " Initial transient branch flow is " & FormatStandard(InitTransValue, True) & "."
				Else
					If ParentObj.SpecialCondition = specjctClose Then
						ErrorMessage = "Steady-state branch is closed."
						ErrorMessage = ErrorMessage & " Initial transient branch flow percentage should be 0%."
					Else
						ErrorMessage = "Initial transient branch flow percentage should be 100%, but is specified as " & FormatStandard(InitTransValue, True) & "%."
					End If
				End If
			Else
				' Reached only when the start matched: a repeating first table must end at the
				' value it starts with, to 0.99999 closeness, and the second table is checked only
				' when the first is not repeating and AbsoluteTime is 2 or more.
				If RepeatTransient(0) Then
					InitTransValue = TransientData(0).get_YValue(1, 1)
					FinalTransValue = TransientData(0).get_YValue(TransientData(0).NumDataPoints, 1)
					If Not NearRealNumbers(InitTransValue, FinalTransValue, 0.99999#) Then
						TransMatchesSteady = True
						ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
						ErrorMessage = ErrorMessage & vbNewLine
						ErrorMessage = ErrorMessage & vbNewLine & "The first data point is " & FormatStandard(InitTransValue, True) & "."
						ErrorMessage = ErrorMessage & vbNewLine & "The last data point is " & FormatStandard(FinalTransValue, True) & "."
					End If
				ElseIf RepeatTransient(1) And AbsoluteTime >= 2 Then
					InitTransValue = TransientData(1).get_YValue(1, 1)
					FinalTransValue = TransientData(1).get_YValue(TransientData(1).NumDataPoints, 1)
					If Not NearRealNumbers(InitTransValue, FinalTransValue, 0.99999#) Then
						TransMatchesSteady = True
						ErrorMessage = "The second transient is specified to repeat, but the first and last data points are different."
						ErrorMessage = ErrorMessage & vbNewLine
						ErrorMessage = ErrorMessage & vbNewLine & "The first data point is " & FormatStandard(InitTransValue, True) & "."
						ErrorMessage = ErrorMessage & vbNewLine & "The last data point is " & FormatStandard(FinalTransValue, True) & "."
					End If
				End If
			End If
			' DataOK is the inverse of the mismatch flag.
			DataOK = Not TransMatchesSteady
		End If
CheckExit:
		SteadyTransientConsistent = DataOK
	End Function
	''' <summary>
	''' Builds a plain-text report of the transient setup, empty when neither table varies: a
	''' heading with the junction name, notes for ignored data and percent values, then for each
	''' table in play its event description, a column header and one time/value line per point. Only
	''' table 0 is listed unless AbsoluteTime selects cyclic or sequential dual events, in which
	''' case table 1 follows under its own heading.
	''' </summary>
	Public Function GetTransientTextData() As String
		Dim SB As New System.Text.StringBuilder
		Dim InitIndx As Integer
		Dim FirstIndx As Integer
		Dim LastIndx As Integer
		Dim DataIndx As Integer
		If mvarTransientData(0).YDataVaries() Or mvarTransientData(1).YDataVaries() Then
			SB.Append(JctObj(ParentJctIndex).NumberAndName(True) & " Transient Data:")
			If TransientSpecialCondition = transbcTempTransientIgnoreData Then SB.Append(vbNewLine & vbTab & "Transient Special Condition set - transient data will be ignored")
			If PctDependentValues = 1 Then SB.Append(vbNewLine & vbTab & "Dependent values are a percent of steady-state values")
			InitIndx = 0
			LastIndx = 0
			Select Case AbsoluteTime
				Case transeventtimeinitiateStartTime
					SB.Append(vbNewLine & vbTab & "Time Data")
				Case transeventtimeinitiateSingleEvent
					SB.Append(vbNewLine & vbTab & "Single Event Transient Data")
				Case transeventtimeinitiateCyclicDualEvents
					SB.Append(vbNewLine & vbTab & "First Event of Cyclic Dual Event Transient Data")
					LastIndx = 1
				Case transeventtimeinitiateSequentialDualEvents
					SB.Append(vbNewLine & vbTab & "First Event of Sequential Dual Event Transient Data")
					LastIndx = 1
			End Select
			' FirstIndx runs from 0 to LastIndx, and a table that does not vary is skipped
			' entirely, heading included.
			For FirstIndx = InitIndx To LastIndx
				With TransientData(FirstIndx)
					If .YDataVaries Then
						If FirstIndx = 1 Then
							SB.Append(vbNewLine)
							Select Case AbsoluteTime
								Case transeventtimeinitiateCyclicDualEvents
									SB.Append(vbNewLine & vbTab & "Second Event of Cyclic Dual Event Transient Data")
								Case transeventtimeinitiateSequentialDualEvents
									SB.Append(vbNewLine & vbTab & "Second Event of Sequential Dual Event Transient Data")
							End Select
						End If
						' Event details appear only for event-driven initiation;
						' EventParameterType groups the parameter by where it is measured, and
						' each group prints its own location lines.
						If AbsoluteTime >= transeventtimeinitiateSingleEvent Then
							SB.Append(vbNewLine & vbTab & "Event Parameter: " & GetEventText(mvarEventParameter(FirstIndx)))
							Select Case EventParameterType(mvarEventParameter(FirstIndx))
								Case -1 'pipe property
									SB.Append(vbNewLine & vbTab & "Event Location: Pipe " & ToSTR(mvarEventFirstObject(FirstIndx)))
									If mvarEventFirstLocation(FirstIndx) = 1 Then
										SB.Append(" inlet")
									Else
										SB.Append(" outlet")
									End If
								Case -2 'interpipe property
									SB.Append(vbNewLine & vbTab & "Event First Location: Pipe " & ToSTR(mvarEventFirstObject(FirstIndx)))
									If mvarEventFirstLocation(FirstIndx) = 1 Then
										SB.Append(" inlet")
									Else
										SB.Append(" outlet")
									End If
									SB.Append(vbNewLine & vbTab & "Event Second Location: Pipe " & ToSTR(mvarEventSecondObject(FirstIndx)))
									If mvarEventSecondLocation(FirstIndx) = 1 Then
										SB.Append(" inlet")
									Else
										SB.Append(" outlet")
									End If
								Case 1, 2, 3 'Junction property
									SB.Append(vbNewLine & vbTab & "Event Location: Junction " & ToSTR(mvarEventFirstObject(FirstIndx)))
							End Select
							' Parameter 31 is a multi-condition event: its operator selects an
							' entry whose key is M followed by the operator in three digits, so
							' operator 7 gives M007.
							If mvarEventParameter(FirstIndx) <> 31 Then
								SB.Append(vbNewLine & vbTab & "Event Criteria: ")
								Select Case (mvarEventParameter(FirstIndx))
									Case 0 To 7, 11 To 31
										SB.Append(GetOperatorText(mvarEventOperator(FirstIndx)) & " " & ToSTR(mvarEventValue(FirstIndx)) & " " & mvarEventValueUnits(FirstIndx))
									Case 8, 9 'control valve
										SB.Append(GetValveStateText(mvarEventOperator(FirstIndx), False))
									Case 10 'timed valve
										SB.Append(GetValveStateText(mvarEventOperator(FirstIndx), True))
								End Select
							Else
								SB.Append(GetMultiConditionEventInfo(TransientEventMultiConditionList("M" & Format(mvarEventOperator(FirstIndx), "000")), 5, TransientEventSimpleList, TransientEventMultiConditionList))
							End If
						End If
						' The flow column header follows the flow type, and its units are the flow
						' units for absolute data or a percent label otherwise.
						If BoundaryFlowType = flowTypeVolume Then
							SB.Append(vbNewLine & vbTab & "Time" & vbTab & "Vol. Flow Rate ")
						ElseIf BoundaryFlowType = flowTypeMass Then
							SB.Append(vbNewLine & vbTab & "Time" & vbTab & "Mass Flow Rate ")
						End If

						If PctDependentValues = 0 Then
							SB.Append(AddParen(BoundaryFlowUnits))
						Else
							SB.Append(AddParen("Percent of Steady Value"))
						End If
						' Points are 1-based; X is time and Y group 1 is the flow value.
						For DataIndx = 1 To mvarTransientData(FirstIndx).NumDataPoints
							SB.Append(vbNewLine & vbTab & ToSTR(mvarTransientData(FirstIndx).get_XValue(DataIndx)) & vbTab & ToSTR(mvarTransientData(FirstIndx).get_YValue(DataIndx, 1)))
						Next
						If mvarRepeatTransient(FirstIndx) = True Then SB.Append(vbNewLine & vbTab & "Repeat data at end")
					End If
				End With
			Next
		End If
		GetTransientTextData = SB.ToString()

	End Function

	''' <summary>
	''' Applies one bulk-change request to a branch field and returns chngerrNone on success or an
	''' error code. ChangeIntegerValue and ChangeSingleValue apply ChangeCode to the current value
	''' with NewIntParam or NewSingleParam and report their own errors in ChangeError; this method
	''' checks the outcome before storing it. An unknown parameter id returns chngerrInvalidParamID.
	''' </summary>
	Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
		If EXE_Mode Then On Error Resume Next
		Dim ChangeError As ChangeObjErrorEnum
		Dim NewSingle As Single
		Dim IntValue As Integer
		Dim TempSingle As Single
		ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrNone
		Select Case PrameterID
			Case COMPDATA.ChangeParamsEnum.prmPipeSpecialCond
				' Special condition values are only validated here: None and Close pass, anything
				' else is invalid, and no field of this class changes.
				Select Case NewIntParam
					Case specjctNone, specjctClose
						ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrNone
					Case Else
						ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
				End Select
			Case COMPDATA.ChangeParamsEnum.prmPipeOptLevel
				If OptimizeFlag <> -1 Then
					IntValue = OptimizeFlag
					ChangeIntegerValue(ChangeCode, NewIntParam, IntValue, ChangeError)
					If ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
						' Only none, cost-report-only and cost-used are accepted, so a change
						' cannot set optimizeSized; an accepted value jumps past the invalid-value
						' line below.
						Select Case IntValue
							Case optimizeNone, optimizeCostReportOnly, optimizeCostUsed
								OptimizeFlag = IntValue
								GoTo ChangeJctSpecificParamsExit
						End Select
						ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
					End If
				Else
					ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
				End If
' The jump target closes this case, leaving ChangeError at chngerrNone.
ChangeJctSpecificParamsExit:
			Case COMPDATA.ChangeParamsEnum.prmJctBranchImposedFlow
				NewSingle = BoundaryFlow
				ChangeSingleValue(ChangeCode, NewSingleParam, NewSingle, ChangeError)
				If ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
					' A nonzero result becomes the imposed flow and takes preferred units slot 5
					' for mass flow or slot 4 otherwise when none were defined; a zero result
					' clears both flow and units, which IsThereBoundaryFlow then reads as no
					' imposed flow.
					If NewSingle <> 0.0# Then
						BoundaryFlow = NewSingle
						If Not UnitsExist(BoundaryFlowUnits) Then
							If BoundaryFlowType = flowTypeMass Then
								BoundaryFlowUnits = ParameterData.PreferredUnits(5)
							Else
								BoundaryFlowUnits = ParameterData.PreferredUnits(4)
							End If
						End If
					Else
						BoundaryFlow = 0.0#
						BoundaryFlowUnits = NONE_DEFINED
					End If
				End If
			Case COMPDATA.ChangeParamsEnum.prmJctBranchImposedTemp
				If IsHeatTransferModeled() Then
					NewSingle = BoundaryTemperature
					ChangeSingleValue(ChangeCode, NewSingleParam, NewSingle, ChangeError)
					If ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
						' A positive temperature is accepted as is; zero or below is accepted only
						' if it is still above absolute zero once converted to deg. R. For
						' instance -40 in Fahrenheit is about 419.67 deg. R and is accepted, while
						' -500 in Fahrenheit falls below zero Rankine and is rejected.
						If NewSingle > 0 Then
							BoundaryTemperature = NewSingle
						Else
							TempSingle = ConvertTemperature(NewSingle, BoundaryTemperatureUnits, "deg. R")
							If TempSingle > 0 Then
								BoundaryTemperature = NewSingle
							Else
								ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
							End If
						End If
					End If
				Else
					' Without heat transfer modeling a temperature change conflicts with the model
					' and is refused.
					ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
				End If
			Case Else
				ChangeError = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
		End Select
		ChangeJctSpecificParams = ChangeError
	End Function
	''' <summary>
	''' Returns InString with the comma-separated field at position 8 blanked by NullFieldInString;
	''' the other fields pass through unchanged.
	''' </summary>
	Public Function RemoveNonCustomData(ByRef InString As String) As String
		If EXE_Mode Then On Error Resume Next
		Dim StartPos As Integer
		RemoveNonCustomData = InString
		StartPos = 8
		RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, StartPos, GlobalMod.sepTypeEnum.SepTypeComma)
	End Function
	''' <summary>
	''' Iterates the property-definition list built by JctConnectionsOK and JctPropertiesOK, driven
	''' by PrevLineNumber. -2 resets the list to empty with room for ten entries; any other negative
	''' value returns in PrevLineNumber how many entries match ReturnStatus; 0 or more returns the
	''' next matching entry after that position in DefinedString and moves PrevLineNumber to it.
	''' When nothing further matches, PrevLineNumber comes back 0 with an empty string.
	''' </summary>
	Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
		If EXE_Mode Then On Error Resume Next
		Dim StatusCount As Integer
		Dim LoopCnt As Integer
		Dim FromIndex As Integer

		If PrevLineNumber = -2 Then
			mvarNumPropDefs = 0
			ReDim mvarPropDefString(10)
			ReDim mvarPropDefStatus(10)
			Exit Sub
		End If

		If PrevLineNumber < 0 Then
			FromIndex = 1
		Else
			FromIndex = PrevLineNumber + 1
		End If

		If FromIndex > mvarNumPropDefs Then
			PrevLineNumber = 0
			DefinedString = ""
			Exit Sub
		End If

		StatusCount = 0
		For LoopCnt = FromIndex To mvarNumPropDefs
			' PROPERTY_DEFINITION_ANY matches every entry. Example: statuses COMPLETE, UNDEFINED,
			' COMPLETE with ReturnStatus COMPLETE give a count of 2 for PrevLineNumber -1, entry 1
			' for 0, entry 3 for 1, and 0 with an empty string for 3.
			If mvarPropDefStatus(LoopCnt) = ReturnStatus Or ReturnStatus = PROPERTY_DEFINITION_ANY Then
				If PrevLineNumber < 0 Then
					StatusCount = StatusCount + 1
				Else
					' DefinitionOnly returns the bare label; otherwise the label gets = Undefined
					' or = Defined from its status.
					If DefinitionOnly Then
						DefinedString = mvarPropDefString(LoopCnt)
					Else
						If mvarPropDefStatus(LoopCnt) = PROPERTY_DEFINITION_UNDEFINED Then
							DefinedString = mvarPropDefString(LoopCnt) & " = Undefined"
						Else
							DefinedString = mvarPropDefString(LoopCnt) & " = Defined"
						End If
					End If
					PrevLineNumber = LoopCnt
					Exit For
				End If
			ElseIf LoopCnt = mvarNumPropDefs And PrevLineNumber >= 0 Then
				PrevLineNumber = 0
				DefinedString = ""
			End If
		Next LoopCnt
		If PrevLineNumber < 0 Then
			PrevLineNumber = StatusCount
			DefinedString = ""
		End If
	End Sub
	'Dataorigin is in the CJctCommon because there really isn't anything in CJctBranch that is not duplicated in CJctCommon.
	'CJctCommon handles all of the extra control variables that would otherwise have to be replicated in CJctBranch
	Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
		If EXE_Mode Then On Error Resume Next
	End Sub

	''' <summary>
	''' With ClearTempOnly it only drops the snapshot; otherwise it empties the selection and
	''' replays the snapshot through SetJctTypeMDParam, restoring the saved order. The restore path
	''' reads mvarMDStore, so MakeTempJctTypeMDSettings must have run first.
	''' </summary>
	Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		If ClearTempOnly Then
			mvarMDStore = Nothing
		Else
			ClearAllJctTypeMDParams()
			With mvarMDStore
				For LoopCnt = 1 To .NumElements
					Me.SetJctTypeMDParam(.Element(LoopCnt), True)
				Next LoopCnt
			End With
		End If
	End Sub
	''' <summary>
	''' Replaces any earlier snapshot with a fresh copy of the current selection, in order.
	''' </summary>
	Public Sub MakeTempJctTypeMDSettings()
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		mvarMDStore = Nothing
		mvarMDStore = New CDynArray
		For LoopCnt = 1 To mvarNumMDParameters
			mvarMDStore.AddElement(mvarMDParameters(LoopCnt), -1)
		Next LoopCnt
	End Sub
	''' <summary>
	''' Leaves an empty selection: count 0 and the array reset to slots 0 and 1.
	''' </summary>
	Public Sub ClearAllJctTypeMDParams()
		If EXE_Mode Then On Error Resume Next
		mvarNumMDParameters = 0
		ReDim mvarMDParameters(1)
	End Sub

	''' <summary>
	''' Writes the header text for one parameter's columns, advancing GridCol once per column and
	''' making each the grid's current column. The column count per parameter must equal the
	''' tab-separated cells FillJctTypeMDGrid appends for it: two for flow and temperature, one per
	''' possible pipe for K factors, one per pipe plus a units column for elevation deltas, and one
	''' for each other item; transient columns depend on XTSEnabled in both routines.
	''' </summary>
	Public Sub LoadJctTypeMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridCol As Integer, ByRef ParamNum As Integer)
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		With LocalGrid
			Select Case ParamNum
				Case jctbranchlistItems.jctbranchlistBoundaryFlow
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Boundary Flow" & vbNewLine & "(+ = in/- = out)"
					SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Boundary Flow" & vbNewLine & "Units"
					SetGridColAlignment(LocalGrid, FG.TextAlignEnum.LeftBottom, GridCol, 1)
				Case jctbranchlistItems.jctbranchlistBounaryTemperature
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Boundary Temperature" & vbNewLine & "(+ = in/- = out)"
					SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Boundary Temperature" & vbNewLine & "Units"
					SetGridColAlignment(LocalGrid, FG.TextAlignEnum.LeftBottom, GridCol, 1)
				Case jctbranchlistItems.jctbranchlistBounaryFluid
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Boundary Fluid" & vbNewLine & "Name"
					SetGridColAlignment(LocalGrid, FG.TextAlignEnum.LeftBottom, GridCol, 1)
				Case jctbranchlistItems.jctbranchlistKFactors
					' Columns are made for mvarMaxNumPipes pipes, not the connected count, so
					' every branch shares one column layout.
					For LoopCnt = 1 To mvarMaxNumPipes
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "(Pipe #" & ToSTR(LoopCnt) & ")" & vbNewLine & "K In, K Out"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.LeftBottom, GridCol, 1)
					Next LoopCnt
				Case jctbranchlistItems.jctbranchlistElevDelta
					For LoopCnt = 1 To mvarMaxNumPipes
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "(Pipe #" & ToSTR(LoopCnt) & ")" & vbNewLine & "Elev. Delta"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.LeftBottom, GridCol, 1)
					Next LoopCnt
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Elev. Delta" & vbNewLine & "Units"
					SetGridColAlignment(LocalGrid, FG.TextAlignEnum.LeftBottom, GridCol, 1)
				Case jctbranchlistItems.jctbranchlistFirstTransientData
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "First Transient" & vbNewLine & "Data Exists"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					End If
				Case jctbranchlistItems.jctbranchlistSecondTransientData
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Second Transient" & vbNewLine & "Data Exists"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					End If
				Case jctbranchlistItems.jctbranchlistFirstEvent
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "First" & vbNewLine & "Event"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					End If
				Case jctbranchlistItems.jctbranchlistSecondEvent
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Second" & vbNewLine & "Event"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					End If
				Case jctbranchlistItems.jctbranchlistPctValues
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Absolute" & vbNewLine & "Transient Data"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					End If
				Case jctbranchlistItems.jctbranchlistTransientSpecialCondition
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Transient" & vbNewLine & "Special Condition"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					End If
				Case jctbranchlistItems.jctbranchlistRepeatTransient
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Repeat" & vbNewLine & "Transient"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					End If
				Case jctbranchlistItems.jctbranchlistAbsoluteTime
					If XTSEnabled Then
						GridCol = GridCol + 1
						.Col = GridCol
						.Text = "Transient" & vbNewLine & "Start"
						SetGridColAlignment(LocalGrid, FG.TextAlignEnum.RightBottom, GridCol, 1)
					End If
				Case jctbranchlistItems.jctbranchlistOptFlag
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Sizing" & vbNewLine & "Level"
					SetGridColAlignment(LocalGrid, FG.TextAlignEnum.CenterBottom, GridCol, 1)
				Case jctbranchlistItems.jctbranchlistCostDBDesc
					GridCol = GridCol + 1
					.Col = GridCol
					.Text = "Jct. Cost" & vbNewLine & "Database"
					SetGridColAlignment(LocalGrid, FG.TextAlignEnum.LeftBottom, GridCol, 1)
			End Select
		End With
	End Sub
	''' <summary>
	''' Appends one row's cells for a parameter to ClipString, each prefixed with a tab; undefined
	''' values still emit empty cells so the row stays aligned with the header columns made by
	''' LoadJctTypeMDHeader.
	''' </summary>
	Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		Dim FillString As String
		Select Case ParamNum
			Case jctbranchlistItems.jctbranchlistBoundaryFlow
				If UnitsExist(BoundaryFlowUnits) Then
					ClipString = ClipString & vbTab & ToSTR(BoundaryFlow)
					ClipString = ClipString & vbTab & BoundaryFlowUnits.Trim()
				Else
					ClipString = ClipString & vbTab & vbTab
				End If
			Case jctbranchlistItems.jctbranchlistBounaryTemperature
				If UnitsExist(BoundaryTemperatureUnits) Then
					ClipString = ClipString & vbTab & ToSTR(BoundaryTemperature)
					ClipString = ClipString & vbTab & BoundaryTemperatureUnits.Trim()
				Else
					ClipString = ClipString & vbTab & vbTab
				End If
			Case jctbranchlistItems.jctbranchlistBounaryFluid
				If Not EmptyString(FluidName) Then
					ClipString = ClipString & vbTab & FluidName.Trim()
				Else
					ClipString = ClipString & vbTab
				End If
			Case jctbranchlistItems.jctbranchlistKFactors
				' Pipes beyond the parent's count get an empty cell; a filled cell reads like
				' (P12) 0.5, 1.2, with the pipe number taken as an absolute value.
				For LoopCnt = 1 To mvarMaxNumPipes
					If LoopCnt <= ParentObj.NumberOfPipes Then
						FillString = "(P" & ToSTR(System.Math.Abs(ParentObj.PipeNumber(LoopCnt))) & ")"
						FillString = FillString & " " & ToSTR(mvarK_In(LoopCnt))
						FillString = FillString & ", " & ToSTR(mvarK_Out(LoopCnt))
						ClipString = ClipString & vbTab & FillString
					Else
						ClipString = ClipString & vbTab
					End If
				Next LoopCnt
			Case jctbranchlistItems.jctbranchlistElevDelta
				For LoopCnt = 1 To mvarMaxNumPipes
					If LoopCnt <= ParentObj.NumberOfPipes Then
						FillString = "(P" & ToSTR(System.Math.Abs(ParentObj.PipeNumber(LoopCnt))) & ")"
						FillString = FillString & " " & ToSTR(mvarElevationDelta(LoopCnt))
						ClipString = ClipString & vbTab & FillString
					Else
						ClipString = ClipString & vbTab
					End If
				Next LoopCnt
				If UnitsExist(ElevationDeltaUnits) Then
					ClipString = ClipString & vbTab & ElevationDeltaUnits.Trim()
				Else
					ClipString = ClipString & vbTab
				End If
			Case jctbranchlistItems.jctbranchlistFirstTransientData
				If XTSEnabled Then
					If mvarTransientData(0).YDataVaries Then
						ClipString = ClipString & vbTab & "Yes"
					Else
						ClipString = ClipString & vbTab & "No"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistSecondTransientData
				If XTSEnabled Then
					If mvarTransientData(1).YDataVaries Then
						ClipString = ClipString & vbTab & "Yes"
					Else
						ClipString = ClipString & vbTab & "No"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistPctValues
				If XTSEnabled Then
					' The column asks whether data is absolute, so PctDependentValues 0 shows Yes.
					If PctDependentValues = 0 Then
						ClipString = ClipString & vbTab & "Yes"
					Else
						ClipString = ClipString & vbTab & "No"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistTransientSpecialCondition
				If XTSEnabled Then
					Select Case TransientSpecialCondition
						Case transbcTempTransientNone
							ClipString = ClipString & vbTab & "None"
						Case transbcTempTransientIgnoreData
							ClipString = ClipString & vbTab & "Ignore Transient"
					End Select
				End If
			Case jctbranchlistItems.jctbranchlistRepeatTransient
				If XTSEnabled Then
					If mvarRepeatTransient(0) Then
						ClipString = ClipString & vbTab & "Yes"
					Else
						ClipString = ClipString & vbTab & "No"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistAbsoluteTime
				If XTSEnabled Then
					If AbsoluteTime = transeventtimeinitiateStartTime Then
						ClipString = ClipString & vbTab & "Start Time"
					Else
						ClipString = ClipString & vbTab & "Event"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistFirstEvent
				If XTSEnabled Then
					If mvarEventParameter(0) >= 0 Then
						ClipString = ClipString & vbTab & "Exists"
					Else
						ClipString = ClipString & vbTab & "Does Not Exist"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistSecondEvent
				If XTSEnabled Then
					If mvarEventParameter(1) >= 0 Then
						ClipString = ClipString & vbTab & "Exists"
					Else
						ClipString = ClipString & vbTab & "Does Not Exist"
					End If
				End If


			Case jctbranchlistItems.jctbranchlistOptFlag
				If mvarOptimizeFlag = optimizeSized Then
					ClipString = ClipString & vbTab & "Sized"
				ElseIf mvarOptimizeFlag = optimizeCostUsed Then
					ClipString = ClipString & vbTab & "Cost in Sizing"
				ElseIf mvarOptimizeFlag = optimizeCostReportOnly Then
					ClipString = ClipString & vbTab & "Cost Report Only"
				Else
					ClipString = ClipString & vbTab & "None"
				End If
			Case jctbranchlistItems.jctbranchlistCostDBDesc
				ClipString = ClipString & vbTab & JctCostDBDesc
		End Select
	End Sub

	''' <summary>
	''' Returns the display value of one model-data parameter as an Object: usually a string, or for
	''' a varying transient table a Tuple of the label Yes - Table and the data set. Flow reads
	''' value, tab, units while temperature reads value, space, units, and both give N/A without
	''' units. Ids with no case here, and transient items when their feature switch is off, return
	''' Nothing.
	''' </summary>
	Public Function GetMDParameterValue(ByVal ParentJct As CJctCommon, ByVal ModelDataID As Integer) As Object
		If EXE_Mode Then On Error Resume Next
		Dim KFactorString As String
		Dim KFactorIndex As Integer
		Dim ElevDeltaString As String
		Dim ElevDeltaIndex As Integer
		Dim DataSet As CRawDataSet
		Dim DataSet2 As CRawDataSet
		Select Case ModelDataID
			Case jctbranchlistItems.jctbranchlistBoundaryFlow
				If UnitsExist(BoundaryFlowUnits) Then
					Return ToSTR(BoundaryFlow) & vbTab & BoundaryFlowUnits.Trim()
				Else
					Return "N/A"
				End If
			Case jctbranchlistItems.jctbranchlistBounaryTemperature
				If UnitsExist(BoundaryTemperatureUnits) Then
					Return ToSTR(BoundaryTemperature) & " " & BoundaryTemperatureUnits.Trim()
				Else
					Return "N/A"
				End If

			Case jctbranchlistItems.jctbranchlistBounaryFluid
				If Not EmptyString(FluidName) Then
					Return FluidName.Trim()
				Else
					Return "Undefined"
				End If
			Case jctbranchlistItems.jctbranchlistKFactors
				KFactorString = ""
				' Lists pipes 1 to the parent's count, one per line as (Pn) K in, K out; the
				' result is Undefined when the parent has no pipes.
				For KFactorIndex = 1 To mvarMaxNumPipes
					If KFactorIndex <= ParentJct.NumberOfPipes Then
						If KFactorIndex <> 1 Then KFactorString = KFactorString & vbNewLine
						KFactorString = KFactorString & "(P" & ToSTR(System.Math.Abs(ParentJct.PipeNumber(KFactorIndex))) & ")"
						KFactorString = KFactorString & " " & ToSTR(mvarK_In(KFactorIndex))
						KFactorString = KFactorString & ", " & ToSTR(mvarK_Out(KFactorIndex))
					End If
				Next KFactorIndex
				If KFactorString = "" Then KFactorString = "Undefined"
				GetMDParameterValue = KFactorString
			Case jctbranchlistItems.jctbranchlistElevDelta
				ElevDeltaString = ""
				For ElevDeltaIndex = 1 To mvarMaxNumPipes
					If ElevDeltaIndex <= ParentJct.NumberOfPipes Then
						If ElevDeltaIndex <> 1 Then ElevDeltaString = ElevDeltaString & vbNewLine
						ElevDeltaString = ElevDeltaString & "(P" & ToSTR(System.Math.Abs(ParentJct.PipeNumber(ElevDeltaIndex))) & ")"
						ElevDeltaString = ElevDeltaString & " " & ToSTR(mvarElevationDelta(ElevDeltaIndex))
					End If
				Next ElevDeltaIndex
				' Elevation units are appended on their own line in parentheses.
				If UnitsExist(ElevationDeltaUnits) Then ElevDeltaString = ElevDeltaString & vbNewLine & "(" & ElevationDeltaUnits.Trim() & ")"
				If ElevDeltaString = "" Then ElevDeltaString = "Undefined"
				GetMDParameterValue = ElevDeltaString
			Case jctbranchlistItems.jctbranchlistFirstTransientData
				If XTSEnabled Then
					If mvarTransientData(0).YDataVaries() Then
						' Before the table is returned its header columns are relabeled for a
						' three-column display of point, time and flow (volume, mass or percent of
						' steady state), and its curve type is set to XY interpolation.
						DataSet = mvarTransientData(0)
						DataSet.HeaderColumnNames.Clear()
						DataSet.HeaderColumnNames.Add("Data" & vbNewLine & "Point")
						DataSet.HeaderColumnNames.Add("Time")
						If PctDependentValues = 0 Then
							If BoundaryFlowType = flowTypeVolume Then
								DataSet.HeaderColumnNames.Add("Vol. Flow")
							Else
								DataSet.HeaderColumnNames.Add("Mass Flow")
							End If
						Else
							DataSet.HeaderColumnNames.Add("% Flow of " & vbNewLine & "Steady State")
						End If
						DataSet.CurveType = CurveFitTypeEnums.curvefittypeXYInterpolation
						GetMDParameterValue = Tuple.Create("Yes - Table", DataSet)
					Else
						GetMDParameterValue = "No"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistSecondTransientData
				If XTSEnabled Then
					If mvarTransientData(1).YDataVaries() Then
						DataSet2 = mvarTransientData(1)
						DataSet2.HeaderColumnNames.Clear()
						DataSet2.HeaderColumnNames.Add("Data" & vbNewLine & "Point")
						DataSet2.HeaderColumnNames.Add("Time")
						If PctDependentValues = 0 Then
							If BoundaryFlowType = flowTypeVolume Then
								DataSet2.HeaderColumnNames.Add("Vol. Flow")
							Else
								DataSet2.HeaderColumnNames.Add("Mass Flow")
							End If
						Else
							DataSet2.HeaderColumnNames.Add("% Flow of " & vbNewLine & "Steady State")
						End If
						DataSet2.CurveType = CurveFitTypeEnums.curvefittypeXYInterpolation
						Return Tuple.Create("Yes - Table", DataSet2)
					Else
						Return "No"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistPctValues
				If XTSEnabled Then
					If PctDependentValues = 0 Then
						GetMDParameterValue = "Yes"
					Else
						GetMDParameterValue = "No"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistTransientSpecialCondition
				If ShowTransientFeatures() Then
					Select Case TransientSpecialCondition
						Case transbcTempTransientNone
							GetMDParameterValue = "None"
						Case transbcTempTransientIgnoreData
							GetMDParameterValue = "Ignore Transient"
						Case transbcTempTransientInfinitePipe
							GetMDParameterValue = "Infinite Pipe"
						Case -1
							GetMDParameterValue = "N/A"
					End Select
				End If
			Case jctbranchlistItems.jctbranchlistRepeatTransient
				If XTSEnabled Then
					If mvarRepeatTransient(0) Then
						GetMDParameterValue = "Yes"
					Else
						GetMDParameterValue = "No"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistAbsoluteTime
				If XTSEnabled Then
					If AbsoluteTime = transeventtimeinitiateStartTime Then
						GetMDParameterValue = "Start Time"
					Else
						GetMDParameterValue = "Event"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistFirstEvent
				If XTSEnabled Then
					If mvarEventParameter(0) >= 0 Then
						GetMDParameterValue = "Exists"
					Else
						GetMDParameterValue = "Does Not Exist"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistSecondEvent
				If XTSEnabled Then
					If mvarEventParameter(1) >= 0 Then
						GetMDParameterValue = "Exists"
					Else
						GetMDParameterValue = "Does Not Exist"
					End If
				End If
			Case jctbranchlistItems.jctbranchlistOptFlag
				If mvarOptimizeFlag = optimizeSized Then
					GetMDParameterValue = "Sized"
				ElseIf mvarOptimizeFlag = optimizeCostUsed Then
					GetMDParameterValue = "Cost in Sizing"
				ElseIf mvarOptimizeFlag = optimizeCostReportOnly Then
					GetMDParameterValue = "Cost Report Only"
				Else
					GetMDParameterValue = "None"
				End If
		End Select
	End Function

	Public Function GetCustomHeader() As String
		Return "[Branch List]" 'Not translatable
	End Function
	''' <summary>
	''' Reads the fields written by BuildJctTypeData, in the same order, from DataString starting at
	''' IPos, advancing IPos and reporting failures through ErrFlag. With CustomJctDataOnly the
	''' per-pipe block and the sizing and transient blocks are skipped, matching what
	''' BuildJctTypeData leaves out in that mode. A change to the field list has to be made here, in
	''' BuildJctTypeData and in the slot counts of BuildJctTypeScenarioData together.
	''' </summary>
	Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
		If EXE_Mode Then On Error Resume Next

		Dim LoopCnt As Integer
		Dim CTemp As Integer
		Dim STemp As String
		If Not CustomJctDataOnly Then
			' Per-pipe values come as K in, K out and elevation delta for pipes 1 to
			' NumJctTypePipes, so the pipe count must already be set; data from appNumberArrow at
			' ConvertFromVer 2 carries only the two K values per pipe.
			For LoopCnt = 1 To NumJctTypePipes
				GetSingleData(DataString, IPos, SepType, mvarK_In(LoopCnt), ErrFlag)
				GetSingleData(DataString, IPos, SepType, mvarK_Out(LoopCnt), ErrFlag)
				'This is valid and correct.
				If OrigFileAppNum = appNumbers.appNumberArrow And ConvertFromVer = 2 Then
				Else
					GetSingleData(DataString, IPos, SepType, mvarElevationDelta(LoopCnt), ErrFlag)
				End If
			Next LoopCnt
		End If
		GetIntegerData(DataString, IPos, SepType, BoundaryFlowType, ErrFlag)
		GetSingleData(DataString, IPos, SepType, BoundaryFlow, ErrFlag)
		GetStringData(DataString, IPos, SepType, BoundaryFlowUnits, ErrFlag)
		' A stored volume flow type becomes mass with no units and zero flow, so a loaded branch
		' only holds mass boundary flow.
		If BoundaryFlowType = flowTypeVolume Then
			BoundaryFlowType = flowTypeMass
			BoundaryFlowUnits = NONE_DEFINED
			BoundaryFlow = 0.0#
		End If
		GetIntegerData(DataString, IPos, SepType, BoundaryTempEnthFlag, ErrFlag)
		GetSingleData(DataString, IPos, SepType, BoundaryTemperature, ErrFlag)
		GetStringData(DataString, IPos, SepType, BoundaryTemperatureUnits, ErrFlag)
		GetStringData(DataString, IPos, SepType, STemp, ErrFlag)
		' Fluid names are read back through AddFluidComma, the counterpart of the RemoveFluidComma
		' applied when writing.
		FluidName = AddFluidComma(STemp)
		GetStringData(DataString, IPos, SepType, ElevationDeltaUnits, ErrFlag)

		If Not CustomJctDataOnly Then
			GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
			GetStringData(DataString, IPos, SepType, STemp, ErrFlag)
			JctCostDBDesc = AddFluidComma(STemp)
		End If
		If Not CustomJctDataOnly Then
			GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
			' Read into a local and assigned through the property so its setter runs and mirrors
			' the value to the parent junction.
			CTemp = TransientSpecialCondition
			GetIntegerData(DataString, IPos, SepType, CTemp, ErrFlag)
			TransientSpecialCondition = CTemp
			GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
			GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
			CTemp = AbsoluteTime
			GetIntegerData(DataString, IPos, SepType, CTemp, ErrFlag)
			AbsoluteTime = CTemp
			For CTemp = 0 To 1
				GetIntegerData(DataString, IPos, SepType, mvarEventParameter(CTemp), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventOperator(CTemp), ErrFlag)
				GetSingleData(DataString, IPos, SepType, mvarEventValue(CTemp), ErrFlag)
				GetStringData(DataString, IPos, SepType, mvarEventValueUnits(CTemp), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(CTemp), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(CTemp), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(CTemp), ErrFlag)
				GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(CTemp), ErrFlag)
			Next CTemp
			' Each table is reset before ParseDataSetData reads its block, which follows directly
			' after the event fields.
			ClearAllTransientData(0)
			mvarTransientData(0).ParseDataSetData(DataString, IPos)
			ClearAllTransientData(1)
			mvarTransientData(1).ParseDataSetData(DataString, IPos)
		End If
	End Sub
	''' <summary>
	''' TerminateObject releases the table; otherwise the same object is emptied and given one Y
	''' group, the preferred time units on X and undefined Y units, the state InitializeJctType
	''' creates. Index must be 0 or 1.
	''' </summary>
	Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
		If TerminateObject Then
			mvarTransientData(Index) = Nothing
		Else
			With mvarTransientData(Index)
				.ClearAllXYData()
				.ResetNumYGroups(1)
				.XUnits = ParameterData.PreferredUnits(24)
				.set_YUnits(1, NONE_DEFINED)
			End With
		End If
	End Sub

	''' <summary>
	''' Sets up a fresh branch and reports back, through its ByRef arguments, the type name, the
	''' pipe capacity (25 from the constructor) and a special condition of None. It allocates the
	''' per-pipe arrays for indices 0 to capacity, creates both transient tables, marks both events
	''' undefined with -1, and sets transient, sizing and capability defaults. It must run before
	''' per-pipe accessors, transient methods or ParseJctTypeData are used.
	''' </summary>
	Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
		Dim LoopCnt As Integer
		If EXE_Mode Then On Error Resume Next

		JctName = JctTypeName
		MaxNumPipes = mvarMaxNumPipes
		SpcCond = specjctNone
		mvarMaxNumPipes = MaxNumPipes
		ReDim mvarK_In(mvarMaxNumPipes), mvarK_Out(mvarMaxNumPipes), mvarElevationDelta(mvarMaxNumPipes), mvarPipeElevDeltaFt(mvarMaxNumPipes)
		' The initial flow type follows the global ParameterData.FlowType; ParseJctTypeData later
		' forces a volume type to mass.
		BoundaryFlowType = ParameterData.FlowType
		BoundaryFlowUnits = NONE_DEFINED
		BoundaryTempEnthFlag = tempTypeTemperature
		BoundaryTemperatureUnits = NONE_DEFINED
		FluidName = NONE_DEFINED
		ElevationDeltaUnits = NONE_DEFINED
		For LoopCnt = 0 To 1
			mvarTransientData(LoopCnt) = New CRawDataSet
			With mvarTransientData(LoopCnt)
				.ResetNumYGroups(1)
				.XUnits = ParameterData.PreferredUnits(24)
				.set_YUnits(1, NONE_DEFINED)
			End With
			mvarEventParameter(LoopCnt) = -1
			mvarEventOperator(LoopCnt) = -1
			mvarEventValueUnits(LoopCnt) = NONE_DEFINED
			mvarEventFirstLocation(LoopCnt) = -1
			mvarEventFirstObject(LoopCnt) = -1
			mvarEventSecondLocation(LoopCnt) = -1
			mvarEventSecondObject(LoopCnt) = -1
		Next LoopCnt
		PctDependentValues = 0
		TransientSpecialCondition = transbcTempTransientNone
		mvarRepeatTransient(0) = xtsrepeatno
		mvarRepeatTransient(1) = xtsrepeatno
		AbsoluteTime = transeventtimeinitiateStartTime
		mvarOptimizeFlag = optimizeNone
		JctCostDBDesc = "NA"

		JctHasPipeValues = True
		JctHasRestrictedArea = False
		JctHasConstraints = False
		JctHasEvents = True
		JctHasCostData = True
		JctSupportsSpecialCondition = True
		JctSupportsTransientData = True
		JctSupportsTransientDataInOutfile = False
		JctSupportsReferencePressure = False
		JctDirectionalType = False
		NumTransientOutput = 0
		NumTransientDataTypes = 0
	End Sub

	''' <summary>
	''' Serializes the branch as comma-separated fields, each preceded by a comma so the result
	''' starts with one and can follow the caller's own fields. Numbers go through ToSTR and
	''' CDecimalWrite, and names have their commas removed so no value can split into two fields.
	''' The order must stay in step with ParseJctTypeData and with the slot numbering in
	''' BuildJctTypeScenarioData.
	''' </summary>
	Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String

		Dim LoopCnt As Integer
		Dim xLoopCnt As Integer
		Dim SB As New System.Text.StringBuilder()

		If EXE_Mode Then On Error Resume Next

		SB.Append("")
		If Not CustomJctDataOnly Then
			' Each pipe writes three values, so a 3-pipe branch begins with nine per-pipe fields.
			For LoopCnt = 1 To NumJctTypePipes
				SB.Append("," & CDecimalWrite(ToSTR(mvarK_In(LoopCnt))))
				SB.Append("," & CDecimalWrite(ToSTR(mvarK_Out(LoopCnt))))
				SB.Append("," & CDecimalWrite(ToSTR(mvarElevationDelta(LoopCnt))))
			Next LoopCnt
		End If
		SB.Append("," & CDecimalWrite(ToSTR(BoundaryFlowType)))
		SB.Append("," & CDecimalWrite(ToSTR(BoundaryFlow)))
		SB.Append("," & BoundaryFlowUnits.Trim())
		SB.Append("," & CDecimalWrite(ToSTR(BoundaryTempEnthFlag)))
		SB.Append("," & CDecimalWrite(ToSTR(BoundaryTemperature)))
		SB.Append("," & BoundaryTemperatureUnits.Trim())
		SB.Append("," & RemoveFluidComma(FluidName)) 'remove all commas from fluid name string
		SB.Append("," & ElevationDeltaUnits.Trim())
		If Not CustomJctDataOnly Then
			SB.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
			SB.Append("," & RemoveFluidComma(JctCostDBDesc))
		End If
		' Transient block: five settings, eight fields for each of two events, then both tables;
		' these 21 scalar fields are the slots 12 to 32 that BuildJctTypeScenarioData walks, and
		' the tables are slots 33 and 34.
		If Not CustomJctDataOnly Then
			SB.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
			SB.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
			SB.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(0))))
			SB.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(1))))
			SB.Append("," & CDecimalWrite(ToSTR(AbsoluteTime)))
			For xLoopCnt = 0 To 1
				SB.Append("," & CDecimalWrite(ToSTR(mvarEventParameter(xLoopCnt))))
				SB.Append("," & CDecimalWrite(ToSTR(mvarEventOperator(xLoopCnt))))
				SB.Append("," & CDecimalWrite(ToSTR(mvarEventValue(xLoopCnt))))
				SB.Append("," & mvarEventValueUnits(xLoopCnt).Trim())
				SB.Append("," & CDecimalWrite(ToSTR(mvarEventFirstLocation(xLoopCnt))))
				SB.Append("," & CDecimalWrite(ToSTR(mvarEventFirstObject(xLoopCnt))))
				SB.Append("," & CDecimalWrite(ToSTR(mvarEventSecondLocation(xLoopCnt))))
				SB.Append("," & CDecimalWrite(ToSTR(mvarEventSecondObject(xLoopCnt))))
			Next xLoopCnt
			SB.Append("," & mvarTransientData(0).BuildDataSetData())
			SB.Append("," & mvarTransientData(1).BuildDataSetData())
		End If
		Return SB.ToString

	End Function


	''' <summary>
	''' Builds the pop-up text lines into a 16-slot array with lines at 1 to NumJctTypePopUpLines
	''' and slot 0 unused. When TypeFlag is NextJctTypeButtonPressed every field gets a line,
	''' undefined ones shown as None or Unspecified; otherwise only fields with values are listed.
	''' The array is returned as an Object and the line count is left in NumJctTypePopUpLines for
	''' the caller.
	''' </summary>
	Public Function FillJctTypePopUp(ByVal TypeFlag As Integer, ByRef Parent As CJctCommon) As Object
		If EXE_Mode Then On Error Resume Next

		Dim UseUnits As String
		Dim Pop(15) As String
		Dim NumPopLine As Integer
		Dim EventString As String
		Dim EventTextString As String

		UseUnits = "Unspecified"

		NumPopLine = 0

		Select Case Parent.SpecialCondition
			Case specjctNone
				If TypeFlag = NextJctTypeButtonPressed Then
					NumPopLine = NumPopLine + 1
					Pop(NumPopLine) = "Special Condition: None"
				End If
			Case specjctClose
				NumPopLine = NumPopLine + 1
				Pop(NumPopLine) = "Special Condition: Closed"
		End Select

		If UnitsExist(BoundaryFlowUnits) Then
			NumPopLine = NumPopLine + 1
			Pop(NumPopLine) = "Imposed Flow= " & ToSTR(BoundaryFlow) & " " & BoundaryFlowUnits
		ElseIf TypeFlag = NextJctTypeButtonPressed Then
			NumPopLine = NumPopLine + 1
			Pop(NumPopLine) = "Imposed Flow= None"
		End If

		If UnitsExist(BoundaryTemperatureUnits) And IsHeatTransferModeled() Then
			NumPopLine = NumPopLine + 1
			Pop(NumPopLine) = "Imposed Flow Temperature= " & ToSTR(BoundaryTemperature) & " " & BoundaryTemperatureUnits
		ElseIf TypeFlag = NextJctTypeButtonPressed Then
			NumPopLine = NumPopLine + 1
			Pop(NumPopLine) = "Imposed Flow Temperature= None"
		End If

		If Not EmptyString(FluidName) Then
			NumPopLine = NumPopLine + 1
			Pop(NumPopLine) = "Imposed Flow Fluid Name= " & FluidName
		ElseIf TypeFlag = NextJctTypeButtonPressed Then
			NumPopLine = NumPopLine + 1
			Pop(NumPopLine) = "Imposed Flow Fluid Name= None"
		End If
		If ShowTransientFeatures() Then
			GenerateTransientEventStrings(mvarEventParameter, mvarEventOperator, _
				mvarEventValue, mvarEventValueUnits, _
				mvarEventFirstLocation, mvarEventFirstObject, mvarEventSecondLocation, _
				mvarEventSecondObject, EventString, EventTextString)
			' Event lines appear for the full listing, or for event-driven initiation when at
			' least one event is defined; the second event line also needs dual-event initiation
			' with a defined second event.
			If TypeFlag = NextJctTypeButtonPressed Or (AbsoluteTime >= transeventtimeinitiateSingleEvent And (mvarEventParameter(0) >= 0 Or mvarEventParameter(1) >= 0)) Then
				NumPopLine = NumPopLine + 1
				If mvarEventParameter(0) < 0 Then
					If TypeFlag = NextJctTypeButtonPressed Then
						Pop(NumPopLine) = "First Event = Unspecified"
					End If
				Else
					Pop(NumPopLine) = "First Event = " & EventString
				End If
				If (AbsoluteTime >= transeventtimeinitiateCyclicDualEvents And mvarEventParameter(1) >= 0) Or TypeFlag = NextJctTypeButtonPressed Then
					NumPopLine = NumPopLine + 1
					If mvarEventParameter(1) < 0 Then
						If TypeFlag = NextJctTypeButtonPressed Then
							Pop(NumPopLine) = "Second Event = Unspecified"
						End If
					Else
						Pop(NumPopLine) = "Second Event = " & EventTextString
					End If
				End If
			End If
			' Transient lines appear when either table varies or for the full listing; the second
			' table line needs dual-event initiation unless the full listing is requested.
			If mvarTransientData(0).YDataVaries() Or mvarTransientData(1).YDataVaries() Or TypeFlag = NextJctTypeButtonPressed Then
				NumPopLine = NumPopLine + 1
				Select Case AbsoluteTime
					Case transeventtimeinitiateStartTime
						Pop(NumPopLine) = "Transient Initiation: Start Time"
					Case transeventtimeinitiateSingleEvent
						Pop(NumPopLine) = "Transient Initiation: Single Event"
					Case transeventtimeinitiateCyclicDualEvents
						Pop(NumPopLine) = "Transient Initiation: Cyclic Dual Events"
					Case transeventtimeinitiateSequentialDualEvents
						Pop(NumPopLine) = "Transient Initiation: Sequential Dual Events"
				End Select
				NumPopLine = NumPopLine + 1
				Pop(NumPopLine) = "First Transient Data"
				If mvarTransientData(0).YDataVaries() Then
					Pop(NumPopLine) = Pop(NumPopLine) & " = Exists"
				Else
					Pop(NumPopLine) = Pop(NumPopLine) & " = Unspecified"
				End If
				If AbsoluteTime >= transeventtimeinitiateCyclicDualEvents Or TypeFlag = NextJctTypeButtonPressed Then
					NumPopLine = NumPopLine + 1
					Pop(NumPopLine) = "Second Transient Data"
					If mvarTransientData(1).YDataVaries() Then
						Pop(NumPopLine) = Pop(NumPopLine) & " = Exists"
					Else
						Pop(NumPopLine) = Pop(NumPopLine) & " = Unspecified"
					End If
				End If
				If TypeFlag = NextJctTypeButtonPressed Then
					NumPopLine = NumPopLine + 1
					Pop(NumPopLine) = "Repeat Transient= "
					If mvarRepeatTransient(0) Or mvarRepeatTransient(1) Then
						Pop(NumPopLine) = Pop(NumPopLine) & "Yes"
					Else
						Pop(NumPopLine) = Pop(NumPopLine) & "No"
					End If
				End If
				Select Case TransientSpecialCondition
					Case transbcTempTransientNone
						If TypeFlag = NextJctTypeButtonPressed Then
							NumPopLine = NumPopLine + 1
							Pop(NumPopLine) = "Transient Special Condition: None"
						End If
					Case transbcTempTransientIgnoreData
						NumPopLine = NumPopLine + 1
						Pop(NumPopLine) = "Transient Special Condition: Ignore Data"
				End Select
			End If
		End If

		If TypeFlag = NextJctTypeButtonPressed Then
			NumPopLine = NumPopLine + 1
			Pop(NumPopLine) = "K Factor Data"
		End If

		' With automated sizing the sizing level is listed; otherwise, when full cost info is
		' shown, only whether the branch is included in the cost report.
		If IsAutomatedSizingUsedAny() Then
			Select Case mvarOptimizeFlag
				Case optimizeSized
					NumPopLine = NumPopLine + 1
					Pop(NumPopLine) = "Sizing Level= Sized"
				Case optimizeCostUsed, optimizeCostReportOnly
					NumPopLine = NumPopLine + 1
					If mvarOptimizeFlag = optimizeCostUsed Then
						Pop(NumPopLine) = "Sizing Level= Cost Used in Sizing"
					Else
						Pop(NumPopLine) = "Sizing Level= Cost Report Only"
					End If
				Case Else
					NumPopLine = NumPopLine + 1
					Pop(NumPopLine) = "Sizing Level= None"
			End Select
		ElseIf ShowFullCostInfo() Then
			Select Case CInt(mvarOptimizeFlag)
				Case optimizeCostReportOnly
					NumPopLine = NumPopLine + 1
					Pop(NumPopLine) = "Cost Report= Included"
				Case Else
					NumPopLine = NumPopLine + 1
					Pop(NumPopLine) = "Cost Report= Not Included"
			End Select
		End If

		NumJctTypePopUpLines = NumPopLine


		FillJctTypePopUp = Pop

	End Function

	''' <summary>
	''' Offers the selectable model-data parameters keyed by the jctbranchlistItems numbers. Flow
	''' and temperature are offered only when ComplexityLevel is below 100, transient items only
	''' with transient features, and sizing and cost only with automated sizing; 106 is not offered
	''' here. Dictionary.Add throws on a key already present, so the dictionary passed in must not
	''' already hold these keys.
	''' </summary>
	Friend Sub GetJctTypeMDParamDictionary(ByRef LocalDictionary As System.Collections.Generic.Dictionary(Of Integer, String))
		If EXE_Mode Then On Error Resume Next
		With LocalDictionary
			.Add(101, "Special Condition")
			If ComplexityLevel < 100 Then
				.Add(102, "Boundary Flow")
				.Add(103, "Boundary Temperature")
			End If
			.Add(105, "Boundary Fluid")
			.Add(104, "Loss Factors")
			If ShowTransientFeatures() Then
				.Add(109, "First Transient Data Exists")
				.Add(110, "Second Transient Data Exists")
				.Add(111, "Absolute Transient Data")
				.Add(112, "Transient Special Condition")
				.Add(113, "Repeat Transient")
				.Add(114, "Transient Start")
				.Add(115, "First Event")
				.Add(116, "Second Event")
			End If
			If IsAutomatedSizingUsedAny() Then
				.Add(107, "Sizing Level")
				.Add(108, "Cost Database")
			End If
		End With
	End Sub

	''' <summary>
	''' A parameter is selected when MDParamIndex finds it at position 1 or later.
	''' </summary>
	Friend Function JctTypeMDParamIsSelected(ByVal iMDParam As Integer) As Boolean
		Return MDParamIndex(iMDParam) > 0
	End Function

	''' <summary>
	''' Checks each list item whose Value is in the current selection and unchecks the rest.
	''' </summary>
	Friend Sub SelectJctTypeMDParamsInListBox(ByVal LocalList As AFTCheckedListBox)
		Dim i As Integer
		With LocalList
			For i = 0 To .AFTList.Count - 1
				.SetItemChecked(i, JctTypeMDParamIsSelected(LocalList.AFTList(i).Value))
			Next i
		End With
	End Sub
	''' <summary>
	''' Adds Param at the end when selecting and absent, or removes it when deselecting and present,
	''' shifting later entries down one place; the other combinations change nothing, so duplicates
	''' cannot arise. Example: selection 101, 102, 104 with 102 deselected becomes 101, 104 and the
	''' count drops to 2.
	''' </summary>
	Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		Dim ErrCode As Integer
		ErrCode = MDParamIndex(Param)
		If Selected And ErrCode = 0 Then
			mvarNumMDParameters = mvarNumMDParameters + 1
			ReDim Preserve mvarMDParameters(mvarNumMDParameters)
			mvarMDParameters(mvarNumMDParameters) = Param
		ElseIf Not Selected And ErrCode > 0 Then
			For LoopCnt = ErrCode + 1 To mvarNumMDParameters
				mvarMDParameters(LoopCnt - 1) = mvarMDParameters(LoopCnt)
			Next LoopCnt
			mvarNumMDParameters = mvarNumMDParameters - 1
			ReDim Preserve mvarMDParameters(mvarNumMDParameters)
		End If
	End Sub

	''' <summary>
	''' Linear search over the 1-based selection, returning the position of the first match or 0
	''' when absent.
	''' </summary>
	Public Function MDParamIndex(ByRef Param As Integer) As Integer
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		MDParamIndex = 0
		For LoopCnt = 1 To mvarNumMDParameters
			If mvarMDParameters(LoopCnt) = Param Then
				MDParamIndex = LoopCnt
				Exit Function
			End If
		Next LoopCnt
	End Function

	''' <summary>
	''' Copies all branch data from another junction, only when it is a PIPE_JUNCTION: per-pipe
	''' values for the source's pipe count, the sizing flag via CopyOptimizationData, transient
	''' settings, both events and both tables. The per-pipe loop writes the arrays directly without
	''' the NumJctTypePipes guard, so this branch's arrays must hold at least the source's pipe
	''' count.
	''' </summary>
	Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)
		Dim LoopCnt As Integer
		Dim xLoopCnt As Integer
		If EXE_Mode Then On Error Resume Next
		If OtherJct.JctType = PIPE_JUNCTION Then
			Dim localBranch As CJctBranch
			localBranch = OtherJct.JBranch
			BoundaryFlowType = localBranch.BoundaryFlowType
			BoundaryFlow = localBranch.BoundaryFlow
			BoundaryFlowUnits = localBranch.BoundaryFlowUnits
			BoundaryTemperature = localBranch.BoundaryTemperature
			BoundaryTempEnthFlag = localBranch.BoundaryTempEnthFlag
			BoundaryTemperatureUnits = localBranch.BoundaryTemperatureUnits
			FluidName = localBranch.FluidName
			ElevationDeltaUnits = localBranch.ElevationDeltaUnits
			For LoopCnt = 1 To OtherJct.NumberOfPipes
				mvarK_In(LoopCnt) = localBranch.K_In(LoopCnt)
				mvarK_Out(LoopCnt) = localBranch.K_Out(LoopCnt)
				mvarElevationDelta(LoopCnt) = localBranch.ElevationDelta(LoopCnt)
			Next LoopCnt
			CopyOptimizationData(localBranch)

			PctDependentValues = localBranch.PctDependentValues
			TransientSpecialCondition = localBranch.TransientSpecialCondition
			RepeatTransient(0) = localBranch.RepeatTransient(0)
			RepeatTransient(1) = localBranch.RepeatTransient(1)
			AbsoluteTime = localBranch.AbsoluteTime
			For xLoopCnt = 0 To 1
				mvarEventParameter(xLoopCnt) = localBranch.EventParameter(xLoopCnt)
				mvarEventOperator(xLoopCnt) = localBranch.EventOperator(xLoopCnt)
				mvarEventValue(xLoopCnt) = localBranch.EventValue(xLoopCnt)
				mvarEventValueUnits(xLoopCnt) = localBranch.EventValueUnits(xLoopCnt)
				mvarEventFirstLocation(xLoopCnt) = localBranch.EventFirstLocation(xLoopCnt)
				mvarEventFirstObject(xLoopCnt) = localBranch.EventFirstObject(xLoopCnt)
				mvarEventSecondLocation(xLoopCnt) = localBranch.EventSecondLocation(xLoopCnt)
				mvarEventSecondObject(xLoopCnt) = localBranch.EventSecondObject(xLoopCnt)
				' Each table is reset before CopyMeFrom fills it from the source.
				ClearAllTransientData(xLoopCnt)
				mvarTransientData(xLoopCnt).CopyMeFrom(localBranch.TransientData(xLoopCnt))
			Next xLoopCnt
			localBranch = Nothing
		End If

	End Sub

	''' <summary>
	''' Copies only the sizing flag from the other branch.
	''' </summary>
	Public Sub CopyOptimizationData(ByRef OtherBranch As CJctBranch)
		If EXE_Mode Then On Error Resume Next
		Dim LocalBranch As CJctBranch
		LocalBranch = OtherBranch
		mvarOptimizeFlag = LocalBranch.OptimizeFlag
		LocalBranch = Nothing
	End Sub
	''' <summary>
	''' Accepts 2 to mvarMaxNumPipes connected pipes and records a Pipe Connections entry as
	''' complete or undefined in the property-definition list. It also syncs NumJctTypePipes to the
	''' parent's count even when that count is out of range, so a junction with 1 pipe fails yet
	''' still sets the count to 1. The list must have been reset through GetPropertyDefinedString
	''' with -2, since this appends into the arrays that reset allocates.
	''' </summary>
	Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
		JctConnectionsOK = True
		If Parent.NumberOfPipes < 2 Or Parent.NumberOfPipes > mvarMaxNumPipes Then JctConnectionsOK = False
		If NumJctTypePipes <> Parent.NumberOfPipes Then NumJctTypePipes = Parent.NumberOfPipes
		mvarNumPropDefs = mvarNumPropDefs + 1
		mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
		If JctConnectionsOK Then
			mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_COMPLETE
		Else
			mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_UNDEFINED
		End If
	End Function

	''' <summary>
	''' Adds an entry for each requirement that applies and returns False if any is undefined: an
	''' imposed flow temperature when the flow is positive and heat transfer is modeled, and event
	''' value units for the first event, and for the second under dual-event initiation, when
	''' EventParameterType gives 2 or less. Requirements that do not apply add no entry.
	''' </summary>
	Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
		JctPropertiesOK = True
		If BoundaryFlow > 0.0# And IsHeatTransferModeled() Then
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Imposed Flow Temperature"
			If Not UnitsExist(BoundaryTemperatureUnits) Then
				JctPropertiesOK = False
				mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_UNDEFINED
			Else
				mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_COMPLETE
			End If
		End If
		If AbsoluteTime >= transeventtimeinitiateSingleEvent And EventParameterType(EventParameter(0)) <= 2 Then
			' The first event's label is Event Value for single-event initiation and First Event
			' Value for the dual-event modes.
			If AbsoluteTime = transeventtimeinitiateSingleEvent Then
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "Event Value"
			Else
				mvarNumPropDefs = mvarNumPropDefs + 1
				mvarPropDefString(mvarNumPropDefs) = "First Event Value"
			End If
			If Not UnitsExist(EventValueUnits(0)) Then
				JctPropertiesOK = False
				mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_UNDEFINED
			Else
				mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_COMPLETE
			End If
		End If
		If AbsoluteTime >= transeventtimeinitiateCyclicDualEvents And EventParameterType(EventParameter(1)) <= 2 Then
			mvarNumPropDefs = mvarNumPropDefs + 1
			mvarPropDefString(mvarNumPropDefs) = "Second Event Value"
			If Not UnitsExist(EventValueUnits(1)) Then
				JctPropertiesOK = False
				mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_UNDEFINED
			Else
				mvarPropDefStatus(mvarNumPropDefs) = PROPERTY_DEFINITION_COMPLETE
			End If
		End If
	End Function
	''' <summary>
	''' Builds the default selection as the first NumBefore common ids, then three branch ids
	''' (special condition, boundary flow, K factors), then the next NumAfter common ids. Example:
	''' NumBefore 2 and NumAfter 1 give six entries: common 1, common 2, 101, 102, 104, common 3.
	''' </summary>
	Public Sub SetMDDefaults(ByRef CommonArray() As Integer, ByRef NumBefore As Integer, ByRef NumAfter As Integer)
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		Const NUM_SPECIFIC As Integer = 3
		mvarNumMDParameters = NumBefore + NUM_SPECIFIC + NumAfter
		ReDim mvarMDParameters(mvarNumMDParameters)
		For LoopCnt = 1 To NumBefore
			mvarMDParameters(LoopCnt) = CommonArray(LoopCnt)
		Next LoopCnt
		mvarMDParameters(NumBefore + 1) = jctbranchlistItems.jctbranchlistSpecialCondition
		mvarMDParameters(NumBefore + 2) = jctbranchlistItems.jctbranchlistBoundaryFlow
		mvarMDParameters(NumBefore + 3) = jctbranchlistItems.jctbranchlistKFactors
		For LoopCnt = 1 To NumAfter
			mvarMDParameters(NumBefore + NUM_SPECIFIC + LoopCnt) = CommonArray(NumBefore + LoopCnt)
		Next LoopCnt
	End Sub

	''' <summary>
	''' Maps an OldI4Param id onto the current enum: 101 and 102 keep their values, 103 becomes 104,
	''' 104 becomes 106, and 105 to 112 each move up by four (105 to 109 through 112 to 116); any
	''' other value passes through. Each case compares against the current enum's numbers, so
	''' changing the enum changes this mapping too.
	''' </summary>
	Public Function ConvertI4MDParam(ByVal OldI4Param As Integer) As Integer
		Select Case OldI4Param
			Case jctbranchlistItems.jctbranchlistSpecialCondition
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistSpecialCondition
			Case jctbranchlistItems.jctbranchlistBoundaryFlow
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistBoundaryFlow
			Case jctbranchlistItems.jctbranchlistBounaryTemperature
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistKFactors
			Case jctbranchlistItems.jctbranchlistKFactors
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistElevDelta
			Case jctbranchlistItems.jctbranchlistBounaryFluid
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistFirstTransientData
			Case jctbranchlistItems.jctbranchlistElevDelta
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistSecondTransientData
			Case jctbranchlistItems.jctbranchlistOptFlag
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistPctValues
			Case jctbranchlistItems.jctbranchlistCostDBDesc
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistTransientSpecialCondition
			Case jctbranchlistItems.jctbranchlistFirstTransientData
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistRepeatTransient
			Case jctbranchlistItems.jctbranchlistSecondTransientData
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistAbsoluteTime
			Case jctbranchlistItems.jctbranchlistPctValues
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistFirstEvent
			Case jctbranchlistItems.jctbranchlistTransientSpecialCondition
				ConvertI4MDParam = jctbranchlistItems.jctbranchlistSecondEvent
			Case Else
				ConvertI4MDParam = OldI4Param
		End Select
	End Function

	''' <summary>
	''' Moves per-pipe K factors and elevation delta between positions. With OtherJctIndex 0 or more
	''' it copies pipe FromIndex of that junction's branch into ToIndex here; otherwise, with both
	''' indices positive, it moves one pipe's values from FromIndex to ToIndex and slides those in
	''' between by one place; with only ToIndex positive it zeroes that pipe.
	''' </summary>
	Public Sub ShiftPipeValues(ByRef FromIndex As Integer, ByRef ToIndex As Integer, Optional ByRef OtherJctIndex As Integer = -1)
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		Dim tempClear As Single
		Dim tempKIn As Single
		Dim tempKOut As Single
		If OtherJctIndex >= 0 Then
			With JctObj(OtherJctIndex).JBranch
				mvarK_In(ToIndex) = .K_In(FromIndex)
				mvarK_Out(ToIndex) = .K_Out(FromIndex)
				mvarElevationDelta(ToIndex) = .ElevationDelta(FromIndex)
			End With
		ElseIf FromIndex > 0 And ToIndex > 0 Then
			tempKIn = mvarK_In(FromIndex)
			tempKOut = mvarK_Out(FromIndex)
			tempClear = mvarElevationDelta(FromIndex)
			' Example: from 2 to 4 moves pipes 3 and 4 down to 2 and 3 and puts old pipe 2 at 4;
			' from 4 to 2 moves 3 and 2 up to 4 and 3 and puts old pipe 4 at 2. The saved
			' temporaries keep the moved pipe's values from being overwritten by the slide.
			If FromIndex < ToIndex Then
				For LoopCnt = FromIndex To ToIndex - 1
					mvarK_In(LoopCnt) = mvarK_In(LoopCnt + 1)
					mvarK_Out(LoopCnt) = mvarK_Out(LoopCnt + 1)
					mvarElevationDelta(LoopCnt) = mvarElevationDelta(LoopCnt + 1)
				Next
			Else
				For LoopCnt = FromIndex To ToIndex + 1 Step -1
					mvarK_In(LoopCnt) = mvarK_In(LoopCnt - 1)
					mvarK_Out(LoopCnt) = mvarK_Out(LoopCnt - 1)
					mvarElevationDelta(LoopCnt) = mvarElevationDelta(LoopCnt - 1)
				Next
			End If
			mvarK_In(ToIndex) = tempKIn
			mvarK_Out(ToIndex) = tempKOut
			mvarElevationDelta(ToIndex) = tempClear
		ElseIf ToIndex > 0 Then
			mvarK_In(ToIndex) = 0
			mvarK_Out(ToIndex) = 0
			mvarElevationDelta(ToIndex) = 0
		End If
	End Sub
	''' <summary>
	''' Compares a scenario's branch data string with its parent's field by field, appending results
	''' to the returned string through CompareVariableDataString, CompareDataString and the scenario
	''' manager, and in view mode recording scenario-sourced slots through SetDataOrigin. IPos and
	''' ParentPos advance through both strings in the field order of BuildJctTypeData, so slot
	''' numbers follow that order. With compareActionNew only slots 2 to 9 are processed.
	''' </summary>
	Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, _
		ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, _
		ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, _
		Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, _
		Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

		' GV 7.0 branches are stored in specific fixed positions and not with JB_SLOT offset.
		' So any incoming pipe number < 0 needs to be converted and compared with NumParentPipes
		If EXE_Mode Then On Error Resume Next
		Dim CompareDataSource As datasourceEnum
		Dim ScenarioSpecialCondition As Integer
		Dim ParentSpecialCondition As Integer
		Dim DefaultsAreTheSame As Boolean
		Dim ScenarioDataString As String
		Dim ParentDataString As String
		Dim LocalStr As String
		Dim LoopCnt As Integer
		Dim SlotProcessing As Integer
		BuildJctTypeScenarioData = ""
		' This code to set version numbers can be removed when pre-GV files are no longer supported.
		If ScenarioAppNum < 0 Then
			' Without a scenario app number both versions take this type's version, 8 from the
			' constructor.
			ScenarioDataVer = JctTypeVerNum
			ParentDataVer = JctTypeVerNum
		End If


		If ActionType <> compareActionNew Then
			SlotProcessing = jctbranchlistItems.jctbranchlistSpecialCondition
			Dim TempInt As Integer
			' A negative scenario pipe count whose magnitude equals the parent's, such as -3 with
			' 3 parent pipes, is taken as 3; any other value, such as -3 against 4, is passed on
			' unchanged.
			If NumScenarioPipes < 0 And System.Math.Abs(NumScenarioPipes) = NumParentPipes Then
				TempInt = NumParentPipes
			Else
				TempInt = NumScenarioPipes
			End If

			' The per-pipe block is compared as two fields per pipe for app 6 data version 0 and
			' as three otherwise, the three matching the K in, K out and elevation delta that
			' BuildJctTypeData writes for each pipe.
			If ScenarioAppNum = 6 And ScenarioDataVer = 0 Then
				Call CompareVariableDataString(ActionType, 1, SlotProcessing, 2, BuildJctTypeScenarioData, TempInt, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
			Else
				Call CompareVariableDataString(ActionType, 1, SlotProcessing, 3, BuildJctTypeScenarioData, TempInt, IPos, ScenarioString, NumParentPipes, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, 0, False, -999)
			End If
		End If
		DefaultsAreTheSame = False
		' Slots 2 to 9 are flow type, flow, flow units, temperature flag, temperature, temperature
		' units, fluid name and elevation units. When slot 2's flow type, taken from the scenario
		' or from the parent if the scenario's is empty, reads 0, the scenario's flow is forced to
		' 0 and its units to None wherever the scenario supplies them.
		For LoopCnt = 2 To 9
			GetStringData(ScenarioString, IPos, SepType, ScenarioDataString, ScenarioSpecialCondition)
			GetStringData(ParentString, ParentPos, SepType, ParentDataString, ParentSpecialCondition)
			If LoopCnt = 2 Then
				If Not String.IsNullOrEmpty(ScenarioDataString) Then
					If CInteger(ScenarioDataString, False) = 0 Then DefaultsAreTheSame = True
				ElseIf Not String.IsNullOrEmpty(ParentDataString) Then
					If CInteger(ParentDataString, False) = 0 Then DefaultsAreTheSame = True
				End If
			ElseIf LoopCnt = 3 And DefaultsAreTheSame And Not String.IsNullOrEmpty(ScenarioDataString) Then
				ScenarioSpecialCondition = 0
				ScenarioDataString = "0"
			ElseIf LoopCnt = 4 And DefaultsAreTheSame And Not String.IsNullOrEmpty(ScenarioDataString) Then
				ScenarioSpecialCondition = 0
				ScenarioDataString = "None"
			End If
			CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioDataString, ParentDataString, CompareDataSource, JctTypeDataSource, _
					ScenarioSpecialCondition, ParentSpecialCondition, 0)
			If ActionType = compareActionView And CompareDataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(LoopCnt, ScenarioName)
		Next LoopCnt

		If ActionType <> compareActionNew Then
			' Slots 10 and 11 are the sizing flag and the cost database description.
			For SlotProcessing = 10 To 11
				GetStringData(ScenarioString, IPos, SepType, ScenarioDataString, ScenarioSpecialCondition)

				GetStringData(ParentString, ParentPos, SepType, ParentDataString, ParentSpecialCondition)

				CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioDataString, ParentDataString, CompareDataSource, _
						JctTypeDataSource, ScenarioSpecialCondition, ParentSpecialCondition, 0)

				If ActionType = compareActionView And CompareDataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(SlotProcessing, ScenarioName)
			Next SlotProcessing
		End If
		If ActionType <> compareActionNew Then
			' Slots 12 to 32 are the 21 transient settings and event fields.
			For SlotProcessing = 12 To 32
				GetStringData(ScenarioString, IPos, SepType, ScenarioDataString, ScenarioSpecialCondition)

				GetStringData(ParentString, ParentPos, SepType, ParentDataString, ParentSpecialCondition)

				CompareDataString(ActionType, BuildJctTypeScenarioData, ScenarioDataString, ParentDataString, CompareDataSource, _
						JctTypeDataSource, ScenarioSpecialCondition, ParentSpecialCondition, 0)

				If ActionType = compareActionView And CompareDataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(SlotProcessing, ScenarioName)
			Next SlotProcessing
		End If

		If ActionType <> compareActionNew Then
			' Slots 33 and 34 are the two transient tables, each compared as a whole by the
			' scenario manager.
			SlotProcessing = 33
			LocalStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, CompareDataSource, JctTypeDataSource, ScenarioName)
			BuildJctTypeScenarioData = BuildJctTypeScenarioData & LocalStr
			If ActionType = compareActionView And CompareDataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(SlotProcessing, ScenarioName)
		End If
		If ActionType <> compareActionNew Then
			SlotProcessing = 34
			LocalStr = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, CompareDataSource, JctTypeDataSource, ScenarioName)
			BuildJctTypeScenarioData = BuildJctTypeScenarioData & LocalStr
			If ActionType = compareActionView And CompareDataSource = GlobalMod.datasourceEnum.datasourceScenario Then SetDataOrigin(SlotProcessing, ScenarioName)
		End If

	End Function

	''' <summary>
	''' Replaces this branch's model-data selection with that of the branch held by AllJctTypeObj,
	''' keeping its order.
	''' </summary>
	Public Sub TransferMDSettings()
		If EXE_Mode Then On Error Resume Next
		Dim LoopCnt As Integer
		With AllJctTypeObj.JBranch
			mvarNumMDParameters = .NumMDParams
			ReDim mvarMDParameters(mvarNumMDParameters)
			For LoopCnt = 1 To mvarNumMDParameters
				mvarMDParameters(LoopCnt) = .MDParam(LoopCnt)
			Next
		End With
	End Sub

	''' <summary>
	''' Copies elevation deltas for pipes 1 to NumJctTypePipes into the custom junction's internal
	''' object; K factors are not transferred.
	''' </summary>
	Public Sub TransferNonCustomJctType(ByRef CustJct As CCustomJct)

		Dim Index As Integer
		If EXE_Mode Then On Error Resume Next
		For Index = 1 To NumJctTypePipes
			CustJct.InternalJctObj.ElevationDelta(Index) = mvarElevationDelta(Index) 'Arrow Internally stores in the user default system
		Next Index
	End Sub


	''' <summary>
	''' Constructor defaults: the pipe-junction type name, a 25-pipe capacity, an empty selection
	''' and type version 8, which BuildJctTypeScenarioData uses as the data version when no scenario
	''' app number is given.
	''' </summary>
	Private Sub Class_Initialize_Renamed()

		JctTypeName = JunctionTypeText(PIPE_JUNCTION)
		mvarMaxNumPipes = 25
		mvarNumMDParameters = 0
		JctTypeVerNum = 8

	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub

	Private Sub Class_Terminate_Renamed()
		mvarMDStore = Nothing
	End Sub

	''' <summary>
	''' Rearranges K factors and elevation deltas after the parent junction's pipes were reordered,
	''' given the pipe numbers in their old order. It acts only when the parent exists and still has
	''' NumOldPipes pipes, and works from a snapshot so values already moved are not read again.
	''' Example: old tags 7, 9 with the parent now listing 9 then 7 puts old pipe 1's values in slot
	''' 2 and old pipe 2's in slot 1; a tag not found leaves LoopI past the end and moves nothing.
	''' </summary>
	Public Sub ReorderPipeValues(ByRef OrigPipeTags() As Integer, ByVal NumOldPipes As Integer)
		If Not EXE_Mode Then On Error Resume Next
		If ParentJctIndex <= 0 Then Exit Sub
		'First make sure # of pipes matches JctObj
		If NumOldPipes = JctObj(ParentJctIndex).NumberOfPipes Then
			Dim LoopI As Integer
			Dim LoopJ As Integer
			Dim TempKIn(NumOldPipes) As Single
			Dim TempKOut(NumOldPipes) As Single
			Dim tempClear(NumOldPipes) As Single
			For LoopI = 1 To NumOldPipes
				TempKIn(LoopI) = mvarK_In(LoopI)
				TempKOut(LoopI) = mvarK_Out(LoopI)
				tempClear(LoopI) = mvarElevationDelta(LoopI)
			Next
			'For each one in the old order, find the new position of the os one....
			For LoopJ = 1 To NumOldPipes
				For LoopI = 1 To NumOldPipes
					If JctObj(ParentJctIndex).PipeNumber(LoopI) = OrigPipeTags(LoopJ) Then Exit For
				Next

				'This will do a move from LoopJ to LoopI but only once - if already on a lower pipe number than original, leave it alone
				If LoopI <> LoopJ And LoopI <= NumOldPipes Then
					mvarK_In(LoopI) = TempKIn(LoopJ)
					mvarK_Out(LoopI) = TempKOut(LoopJ)
					mvarElevationDelta(LoopI) = tempClear(LoopJ)
				End If
			Next
		End If
	End Sub

End Class
