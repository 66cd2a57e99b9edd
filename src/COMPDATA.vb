Option Compare Text
Option Strict Off
Option Explicit On

Partial Module COMPDATA

#Region "Instance Variables"
	Friend SystemData As SystemProperties 'System properties information
	Friend MDPref As New ModelDataPref 'Model data preference structures for thermodynamic, hydraulic and particle behavior
	Friend SolutionData As SolutionInfo 'Information about the file being examined
	Friend OutputData As OutputStyle 'Used to store output style information
	''' <summary>
	''' An upper bound of 29 gives indexes 0 to 29; the toolbox routines here use 1 to 29.
	''' </summary>
	Friend ToolboxData(29) As ToolboxInfo 'Array of types iconinf for all icons on the toolbox
	Friend ParameterData As ParameterSpecs 'Data related to variable parameters
	Friend WorkspacePref As WorkspaceInfo 'Workspace properties (prefsst flavor)
	Friend GeneralPref As GeneralPrefDef 'General preference structure
	Friend SectioningData As SectioningProperties 'Model Sizing information
	Friend TransientControl As TransientControlStyle
	Friend GuideSettings As GuideSettingsStruct
    Friend PFAParameters As PFAParamsStruct
    Friend SizingPrefs As GlobalMod.sizingPreferences
    Friend ATKFMethodUndefined As Boolean
	Friend NumCustomJcts As Integer 'Number of custom junctions
	Friend CustomJctObj() As CCustomJct 'Array of custom junction objects
	Friend NumCustomFluids As Integer
	Friend CustomFluidObj() As CFluid
	Friend NumCustomInsulations As Integer
	Friend CustomInsulationObj() As CInsulation
	Friend PipeMaterialList() As CPipeMaterial
	Friend NumberOfPipeMaterials As Integer
	Friend ScenarioMgr As CScenarioManager

	Friend PipeTagRegister As CTagRegister
	Friend JctTagRegister As CTagRegister

	Friend Bookmarks As CBookmark
	Friend WkspGroups As CGroupManager
	Friend GroupMasterRegistry As CGroupManager
#End Region

#Region "Global Arrays In Common"

	'Line iteration
	Friend NumberOfComponentTypes() As Integer 'Junction types go up to 27

	'Output parameters - Now allocated by number of parameters for each particular type
	Friend PipeOutputParams() As COutputParam
	Friend JctOutputParams() As COutputParam
	Friend PipeTransOutputParams() As COutputParam
	Friend JctTransOutputParams() As COutputParam
	Friend PumpSumOutputParams() As COutputParam
	Friend HexSumOutputParams() As COutputParam
	Friend HexTransSumOutputParams() As COutputParam
	Friend ValveSumOutputParams() As COutputParam
	Friend JctTransGraphOutputParams() As COutputParam
	Friend PumpTransSumOutputParams() As COutputParam
	Friend ValveTransSumOutputParams() As COutputParam
	Friend TankSumOutputParams() As COutputParam
	Friend TankTransSumOutputParams() As COutputParam
    Friend PipeOptOutputParams() As COutputParam
    Friend CostReportOutputParams() As COutputParam
    Friend PipeHTOutputParams() As COutputParam
	Friend SlurryOutputParams() As COutputParam
	Friend SlurryTransOutputParams() As COutputParam
	Friend PipeInternalParams() As COutputParam
	Friend ForceSumOutputParams() As COutputParam

#End Region

#Region "Undo-related Global Arrays"
	Friend JctConnectNumberUndoArray() As Integer

	Friend JctDefineUndoArray() As Integer
	Friend PipeDefineUndoArray() As Integer

	Friend JctDeltas() As JctDeltaType
	Friend NumJctDeltas As Integer
#End Region

#Region "Additional Loss Coefficients"
	Friend AddLossMgr As CAddLossMgr
	Friend NumPipeLossProgramData As Integer
	Friend AddLossDefs As AddLossType
#End Region

#Region "Database-related Data"
	Friend NumDatabases As Integer
	Friend NumStaticDatabases As Integer
	Friend DatabaseObj() As CDatabaseObject
	Friend PipeCostDatabase As CCostManager
	Friend JctCostDatabase As CCostManager
    Friend AddLossCostDatabase As CCostManager
	Friend EnergyCostDatabase As CCostManager
	Friend CostScaleDatabase As CCostManager

	Friend UniquePipeSet As CUniquePipeManager
    Friend RawDataManager As CRawDataManager 'this is used for SPM and graphing
#End Region

#Region "Graphic-related Data"
    Friend AnnotationMgr As CAnnotateMgr = New CAnnotateMgr
#End Region

#Region "UI Elements"
    Friend DesignAlertMgr As New CDesignAlertManager
#End Region

#Region "Module Level Variables Subroutines and Functions"

	''' <summary>
	''' Any type that IsJctTypeValidForApp rejects is returned as BRANCH.
	''' </summary>
	Function GetJctTypeFromOtherApp(ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, _
	 ByRef OtherAppJctType As Integer) As Object

		'PURPOSE: To verify that the junction type returned is appropriate for the current application.
		'PRECONDITIONS: LOADMOD subroutines MustLoadPipe, MustLoadJnc
		'Junction type translation from previous versions
		'POSTCONDITIONS: Returns a valid junction type for the current version

		Dim TempJctType As Integer
		TempJctType = OtherAppJctType

		If IsJctTypeValidForApp(OtherAppJctType) Then
			GetJctTypeFromOtherApp = OtherAppJctType
		Else
			GetJctTypeFromOtherApp = JunctionTypeEnum.BRANCH
		End If

	End Function

	Friend Sub LoadTransientControlDefaults(ByRef LocalUDT As TransientControlStyle)
		'PURPOSE: To set the default values of a TransientControlStyle UDT
		' Called by: UpdateGlobals, InitializeWorkspace

		LocalUDT.StartTime = 0
		LocalUDT.StopTime = -1
		LocalUDT.TimeStep = 1
		' ParameterData must be loaded first. Time step units start equal to the preferred time
		' units.
		LocalUDT.TimeUnits = ParameterData.PreferredUnits(24)
		LocalUDT.TimeStepUnits = LocalUDT.TimeUnits
		LocalUDT.StartTimeSeconds = 0
		LocalUDT.StopTimeSeconds = 0
		LocalUDT.Frequency = 1
		LocalUDT.DifferenceMethod = 0
		LocalUDT.RelativeTolerance = 0.00001
		LocalUDT.AbsoluteTolerance = 0.0001
		' Absolute tolerance units are fixed to feet and are not taken from the preferred units.
		LocalUDT.AbsoluteToleranceUnits = "feet"
		LocalUDT.MaxIterations = 10000
		LocalUDT.Relaxation = 1
		LocalUDT.TotalTimeSteps = -1

	End Sub

	Friend Sub LoadPFAParameterDefaults(ByRef LocalUDT As PFAParamsStruct)
        'PURPOSE: To load the PFAParameter variables with default values
    End Sub
    ''' <summary>
    ''' Returns the junction type from the first comma-separated field. In EXE_Mode, errors are
    ''' skipped and the result stays 0.
    ''' </summary>
    Friend Function GetObjJctType(ByRef DataString As String) As Integer

		If EXE_Mode Then
			On Error Resume Next
		End If

		'PURPOSE: To get a junction type from a data string
		'LOADMOD for both Lib and GUI usage
		Dim Delim As Integer
		Dim IgnoredLength As Integer
		Dim SepTypeComma As Integer
		Dim JctTypeString As String
		GetObjJctType = 0


		SepTypeComma = sepTypeEnum.SepTypeComma

		' For lines starting with DELETED, parsing begins at position 9, past the seven-character
		' prefix and the separator after it. StartsWith is case-sensitive regardless of Option
		' Compare Text.
		If DataString.StartsWith("DELETED") Then
			Delim = 9
		Else
			Delim = 1
		End If

		GetStringData(DataString, Delim, CType(SepTypeComma, sepTypeEnum), JctTypeString, IgnoredLength, True)

		GetObjJctType = CInteger(JctTypeString, False)


	End Function

	Friend Sub LoadGeneralPrefDefaults(Optional ByRef FromStartup As Boolean = False)
		'PURPOSE: To set the default values of the GeneralPref UDT
		' CALLED BY: SetTypeDefaults, READ
		'General Interface preferences

		GeneralPref.AutoSave = 0
		GeneralPref.AutoSaveMinutes = 10
		If Not FromStartup Then
			AutoSaveObj.StopAutoSave() 'kill existing timer, if any (it will restart itself if occuring). Skipped on startup for performance.
		End If
		GeneralPref.NumBackups = 3
		GeneralPref.DefaultFolder = "None"
		GeneralPref.NumDefaultFolders = 0
        GeneralPref.DefaultFolders = Nothing

		' These flags use -1 for True and 0 for False, so at ComplexityLevel 100 or above both
		' start off.
		If ComplexityLevel >= 100 Then
			GeneralPref.SaveLastScenario = 0 'Save most recent scenario
			GeneralPref.PromptWhenOpening = 0
		Else
			GeneralPref.SaveLastScenario = -1 'Save most recent scenario
			GeneralPref.PromptWhenOpening = -1
		End If

		GeneralPref.NumDatabaseLocations = 0
        GeneralPref.DatabaseLocations = Nothing
		GeneralPref.NumBackupLocations = 0
        GeneralPref.BackupLocations = Nothing

		GeneralPref.ShowTipAtStartup = -1
		GeneralPref.NextTip = 1
		GeneralPref.NumTips = 0

		GeneralPref.ShowStartUpWindow = True

		GeneralPref.MaxDataPointsInTables = 100

		GeneralPref.ConfirmClearOutput = -1

		GeneralPref.HighlightRequired = True
		GeneralPref.HighlightColor = Color.LightCyan

		' GraphMaxTotalPoints is a module-wide setting outside GeneralPref, but it is reset along
		' with it.
		GraphMaxTotalPoints = 500000

		GeneralPref.ExtrapolateData = 0 'False (don't show)

		GeneralPref.NumFlashes = 20

		GeneralPref.ShowActivateModulesStartup = True

		GeneralPref.ShowOrthoTips = True

		GeneralPref.ShowForceSetSummaryMessage = True

		GeneralPref.GraphAnimationFilePreference = "MP4"

		GeneralPref.NFPAAccessMode = NFPAmodeEnum.NFPAmodeUnavailable

		GeneralPref.NFPAHWValue = 120
		GeneralPref.NFPAAmbientPressure = 1
		GeneralPref.NFPAAmbientPressureUnits = "atm"

		GeneralPref.LockAfterRun = False

		GeneralPref.ScenCompareShowAllObjs = True
		GeneralPref.ScenCompareShowAllParams = False
		GeneralPref.ScenCompareColorDifferences = False

	End Sub

	Friend Sub LoadGuideSettingsDefaults(Optional ByRef FromStartup As Boolean = False)
		GuideSettings.AutoShowGraphGuide = True
		SetGuideColorDefaults(GuideSettings)
	End Sub

	''' <summary>
	''' Only entries 1 to 29 are set, and entry 0 is never touched. An empty defaultcolor gives each
	''' type its own color; otherwise every listed type uses defaultcolor.
	''' </summary>
	Friend Sub LoadToolboxPrefDefaults(ByVal defaultcolor As Color)
		Dim c As Integer
		Dim useColor As Color

		useColor = defaultcolor

		'Set the default positions on the toolbox for ALL apps
		For c = 1 To 29
			ToolboxData(c).AFTDefaultIcon = 1
			Select Case c
				Case 5 ' Area Change
					ToolboxData(c).AFTPosition = 5
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 1 ' Pipe
					ToolboxData(c).AFTPosition = 1
					ToolboxData(c).AFTDefaultIcon = 8
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 10 '  Check Valve
					ToolboxData(c).AFTPosition = 10
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If

				Case 9 '  Control Valve
					ToolboxData(c).AFTPosition = 9
					ToolboxData(c).AFTDefaultIcon = 6
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Lime
					End If
				Case 11 '  Dead End
					' Toolbox position need not match the type number: Dead End, type 11, sits at
					' position 13.
					ToolboxData(c).AFTPosition = 13
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 6 '  Elbow
					ToolboxData(c).AFTPosition = 6
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 3 '  Flow Known
					ToolboxData(c).AFTPosition = 3
					ToolboxData(c).AFTDefaultIcon = 24
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.NavajoWhite
					End If
				Case 20 '  General Component
					ToolboxData(c).AFTPosition = 23
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If

				Case 15 '  Heat Exchanger
					ToolboxData(c).AFTPosition = 17
					ToolboxData(c).AFTDefaultIcon = 4
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Red
					End If
				Case 18 '  Phase Change
					ToolboxData(c).AFTPosition = 20
					ToolboxData(c).AFTDefaultIcon = 2
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If

				Case 12 '  Orifice
					ToolboxData(c).AFTPosition = 14
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 4 '  Pressure Known
					ToolboxData(c).AFTPosition = 4
					ToolboxData(c).AFTDefaultIcon = 13
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.DarkBlue
					End If
				Case 17 '  Pump
					ToolboxData(c).AFTPosition = 19
					ToolboxData(c).AFTDefaultIcon = 14
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Yellow
					End If
				Case 21 '  Relief Valve
					ToolboxData(c).AFTPosition = 11
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 2 '  Tank
					ToolboxData(c).AFTPosition = 2
					ToolboxData(c).AFTDefaultIcon = 51
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Cyan
					End If

				Case 14 '  Screen
					ToolboxData(c).AFTPosition = 16
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 16 '  Spray Head
					ToolboxData(c).AFTPosition = 18
					ToolboxData(c).AFTDefaultIcon = 5
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 7 '  Tee
					ToolboxData(c).AFTPosition = 7
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If

				Case 27 '  Three Way Valve
					ToolboxData(c).AFTPosition = 12
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 8 '  Valve
					ToolboxData(c).AFTPosition = 8
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 13 '  Venturi
					ToolboxData(c).AFTPosition = 15
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 26 '  Generic Boundary
					ToolboxData(c).AFTPosition = 22
					ToolboxData(c).AFTDefaultIcon = 3
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				Case 19 '  Solar Collector
					ToolboxData(c).AFTPosition = 21
					ToolboxData(c).AFTDefaultIcon = 2
					If Not useColor.IsEmpty Then
						ToolboxData(c).AFTDefaultColor = useColor
					Else
						ToolboxData(c).AFTDefaultColor = Color.Gainsboro
					End If
				' Unlisted entries get position 0 and icon 1, and keep whatever AFTDefaultColor
				' they already had.
				Case Else
					ToolboxData(c).AFTPosition = 0
			End Select

			'Set the default positions on the toolbox
			ToolboxData(c).AFTDefaultRotation = 0

			' Now set the Standard icon positions as equal to the AFT defaults
			ToolboxData(c).Position = ToolboxData(c).AFTPosition
			' User settings are overwritten with the defaults, so earlier user choices are
			' replaced.
			ToolboxData(c).UserDefaultIcon = ToolboxData(c).AFTDefaultIcon
			ToolboxData(c).UserDefaultRotation = ToolboxData(c).AFTDefaultRotation
			ToolboxData(c).UserDefaultColor = ToolboxData(c).AFTDefaultColor

		Next c

		' Only the pipe entry has its shortcut button and label turned on; other entries keep
		' their current flags.
		ToolboxData(1).ShowShortcutButton = True
		ToolboxData(1).ShowShortcutLabel = True
	End Sub

	''' <summary>
	''' Changes only the user color and leaves the defaults as they are. An empty color becomes
	''' white.
	''' </summary>
	Friend Sub LoadToolboxColors(ByVal c As Color)
		If c.IsEmpty Then
			c = Color.White
		End If

		Dim index As Integer

		For index = 1 To 29
			ToolboxData(index).UserDefaultColor = c
		Next

	End Sub


	''' <summary>
	''' Creates or reinitializes the junction at JctIndex. When WholeLine is not empty, its leading
	''' integer replaces the JctTypeFromString passed in. A parse error exits before any array is
	''' touched.
	''' </summary>
	Friend Sub CreateJctObject(ByRef WholeLine As String, ByRef JctIndex As Integer, ByRef JctTypeFromString As Integer, ByRef OnlyJctType As Boolean, ByRef ErrFlag As Integer)

		'Purpose: to be used to reinitialize a junction if it exists or to add a new one if it doesn't

		Dim LastCharIndex As Integer
		Dim Delim As Integer
		Dim JctTypeIndex As Integer

		LastCharIndex = 0
		Delim = 0
		If WholeLine <> vbNullString Then
			GetIntegerData(WholeLine, LastCharIndex, CType(Delim, sepTypeEnum), JctTypeFromString, ErrFlag)
			If ErrFlag Then
				Exit Sub
			End If
		End If

		' JctIndex must not exceed MaxJctIndex. Preserve keeps the junctions already stored.
		ReDim Preserve JctObj(MaxJctIndex)

		' With OnlyJctType the object already at JctIndex is kept and only retyped, so it must
		' exist.
		If Not OnlyJctType Then
			JctObj(JctIndex) = New CJctCommon
		End If

		JctObj(JctIndex).InitializeJctType(JctTypeFromString)

		'back in the GetLine, MaxJctIndex is updated as -1 (for zero base array) so that it should equal the number of structures currently defined

		If JctIndex > 0 Then

			'increment the junction counters
			NumberOfComponentTypes(JctTypeFromString) = NumberOfComponentTypes(JctTypeFromString) + 1
			' Per-type arrays are 1-based: the first junction of a type gets JctTypeIndex 1. Every
			' call with JctIndex above 0 increments the count, a retype of an existing junction
			' included. Index 0 is never registered and keeps JctTypeIndex 0.
			JctTypeIndex = NumberOfComponentTypes(JctTypeFromString)

			' Types not listed here are counted but get no per-type array entry.
			Select Case JctTypeFromString
				Case JunctionTypeEnum.AREACHANGE
					ReDim Preserve JctAreaChange(JctTypeIndex)
					JctAreaChange(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.BRANCH
					ReDim Preserve JctBranch(JctTypeIndex)
					JctBranch(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.CHECKVALVE
					ReDim Preserve JctCheckValve(JctTypeIndex)
					JctCheckValve(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.CONTROLVALVE
					ReDim Preserve JctControlValve(JctTypeIndex)
					JctControlValve(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.DEADEND
					ReDim Preserve JctDeadEnd(JctTypeIndex)
					JctDeadEnd(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.ELBOW
					ReDim Preserve JctElbow(JctTypeIndex)
					JctElbow(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.FLOWKNOWN
					ReDim Preserve JctFlowKnown(JctTypeIndex)
					JctFlowKnown(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.GENCOMP
					ReDim Preserve JctGenComp(JctTypeIndex)
					JctGenComp(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.HEATEXCHANGER
					ReDim Preserve JctHeatExch(JctTypeIndex)
					JctHeatExch(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.ORIFICE
					ReDim Preserve JctOrifice(JctTypeIndex)
					JctOrifice(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.PRESSUREKNOWN
					ReDim Preserve JctPressureKnown(JctTypeIndex)
					JctPressureKnown(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.PUMP
					ReDim Preserve JctPump(JctTypeIndex)
					JctPump(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.RELIEFVALVE
					ReDim Preserve JctReliefValve(JctTypeIndex)
					JctReliefValve(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.tank
					ReDim Preserve JctTank(JctTypeIndex)
					JctTank(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.SCREEN
					ReDim Preserve JctScreen(JctTypeIndex)
					JctScreen(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.SPRAY
					ReDim Preserve JctSpray(JctTypeIndex)
					JctSpray(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.Tee
					ReDim Preserve JctTeeWye(JctTypeIndex)
					JctTeeWye(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.THREEWAYVALVE
					ReDim Preserve JctThreeWayValve(JctTypeIndex)
					JctThreeWayValve(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.VALVE
					ReDim Preserve JctValve(JctTypeIndex)
					JctValve(JctTypeIndex) = JctObj(JctIndex)

				Case JunctionTypeEnum.VENTURI
					ReDim Preserve JctVenturi(JctTypeIndex)
					JctVenturi(JctTypeIndex) = JctObj(JctIndex)

				Case Else
					'do nothing right now
			End Select
		End If

		JctObj(JctIndex).JctIndex = JctIndex
		JctObj(JctIndex).JctTypeIndex = JctTypeIndex

		With JctObj(JctIndex)
			' Icon index and rotation are reset on every call, a retype included.
			.IconIndex = -1
			.IconRotation = -1
		End With

		' ScenarioMgr must be created before this is called.
		JctObj(JctIndex).ScenarioName = ScenarioMgr.CurrentPathName

	End Sub

	''' <summary>
	''' Same True/False swap as the junction version. Every occurrence in the line is replaced,
	''' case-sensitively.
	''' </summary>
	Friend Function ConvertA2PipeDataLine(ByVal OrigDataLine As String) As String

		Dim sTmp As String

		sTmp = OrigDataLine

		'swap strings for A2 data line older than version 3
		sTmp = sTmp.Replace("True", "-1")
		sTmp = sTmp.Replace("False", "0")

		ConvertA2PipeDataLine = sTmp
	End Function

	''' <summary>
	''' Converts an old A2 junction line. Booleans become -1 or 0, the type is remapped, and the
	''' line is rebuilt in the current field order.
	''' </summary>
	Friend Function ConvertA2JctDataLine(ByVal OrigDataLine As String) As String
		'-------------------------------------------------------------------------
		'Converted from A2 (old version)
		'-------------------------------------------------------------------------

		Dim TempStr As String
		Dim Ignored As Integer
		Dim JctType As Integer
		Dim temp As CJctCommon
		Dim OldJctType As Integer
		TempStr = OrigDataLine

		Dim LastPosition As Integer = 1 'the initial cursor position
		Const SepType As sepTypeEnum = sepTypeEnum.SepTypeComma 'The delimiter to be looking for in parsing

		'swap strings for A2 data line older than version 3
		TempStr = TempStr.Replace("True", "-1")
		TempStr = TempStr.Replace("False", "0")

		'Don't read all data in since some data types will then be out of the interface
		GetIntegerData(TempStr, LastPosition, SepType, OldJctType, Ignored) '17=general component

		'old version phase change equals 16
		JctType = ConvertA2JctType(OldJctType)

		'Go past the Current Version
		Dim Counter As Integer
		GetIntegerData(TempStr, LastPosition, SepType, Counter, Ignored) 'get rid of unit type

		' The rebuilt line starts with the new type and the second field, then the fixed fields 6
		' and 0, then the rest of the original line.
		TempStr = ToSTR(JctType) & "," & ToSTR(Counter) & ",6,0" & RightX(TempStr, LastPosition - 2) ''change data line to inside out data line, add in new pipe connection data

		'Get actual junction type from ordinal maatching function
		'Returned type will be proper for current file version
		temp = AllJctTypeObj
		Ignored = temp.SetInteralToJctType(JctType, True)

        ' The check looks for the full steam fluid name, but the replacement removes only the "
        ' (Simplified)" text.
        If TempStr.IndexOf("Steam (Simplified)") >= 0 Then
            TempStr = ReplaceStringWithString(TempStr, " (Simplified)", "", False)
        End If

		ConvertA2JctDataLine = TempStr
	End Function

	''' <summary>
	''' For example, 1 becomes tank, 16 becomes PhaseSourceSink and 17 becomes GENCOMP. Values 4 to
	''' 15 and any unknown value pass through unchanged.
	''' </summary>
	Private Function ConvertA2JctType(ByRef OrigJctType As Integer) As Integer
		Select Case OrigJctType
			Case 1
				ConvertA2JctType = JunctionTypeEnum.tank
			Case 2
				ConvertA2JctType = JunctionTypeEnum.FLOWKNOWN
			Case 3
				ConvertA2JctType = JunctionTypeEnum.BRANCH
			Case 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15
				ConvertA2JctType = OrigJctType
			Case 16 'old phase change equals 16
				ConvertA2JctType = JunctionTypeEnum.PhaseSourceSink 'change PCJ to new version 'new type is 17
			Case 17 'old version gen comp
				ConvertA2JctType = JunctionTypeEnum.GENCOMP
			Case Else
				ConvertA2JctType = OrigJctType
		End Select
	End Function

	''' <summary>
	''' Junction connections must be set before pipe connections. Diagram updates are held between
	''' BeginUpdate and EndUpdate so the whole reconnect redraws once. A full define check and a
	''' model status refresh follow the connect passes.
	''' </summary>
	Friend Sub AutoConnectAll(ByRef FastCheck As Boolean)
		Dim JctCount As Integer
		Dim PipeCount As Integer
		Dim ErrFlag As Integer

		FORMWorkspace.DiagramWS.BeginUpdate() 'produce less graphic screen updating due to the action

		For JctCount = 1 To MaxJctIndex
			ErrFlag = JctObj(JctCount).SetConnectedPipes(FastCheck)
			'NOTE: THIS HAS TO HAPPEN BEFORE the Pipes get their connections
		Next JctCount

		For PipeCount = 1 To MaxPipeIndex
			ErrFlag = PipeObj(PipeCount).SetConnectedJcts(FastCheck)
		Next PipeCount

		ErrFlag = CInt(AutoDefineAll())
		SetModelDefinedStatus(False, True)

		FORMWorkspace.DiagramWS.EndUpdate()

	End Sub

	''' <summary>
	''' Returns True only when every pipe and every junction reports defined; with no components it
	''' returns True. Every component is checked, with no early exit.
	''' </summary>
	Friend Function AutoDefineAll() As Boolean
		Dim JctCount As Integer
		Dim PipeCount As Integer
		Dim AnyUndefinedComponents As Boolean

		AnyUndefinedComponents = True
		'When this module loads the model the entire model gets defined all at once versus JctDefineDataGrid.
		'The undefined component counter does go through each individual component but only one count is made.
		For PipeCount = 1 To MaxPipeIndex
			If PipeObj(PipeCount).IsPipeDefined(False) = False Then
				AnyUndefinedComponents = False
			End If
		Next PipeCount

		For JctCount = 1 To MaxJctIndex
			' IsJctDefined returns 0 here for an undefined junction.
			If JctObj(JctCount).IsJctDefined(False, False) = 0 Then
				AnyUndefinedComponents = False
			End If
		Next JctCount

		AutoDefineAll = AnyUndefinedComponents
	End Function

	''' <summary>
	''' Walks from AnchorPipe against the flow through junctions that join exactly two pipes and are
	''' not tanks. It returns the pipe at the start of that chain and the junction before it;
	''' FirstJct is 0 when the chain starts at a pipe with no upstream junction.
	''' </summary>
	Friend Sub FirstPipeInPath(ByRef AnchorPipe As Integer, ByRef FirstPipe As Integer, ByRef FirstJct As Integer)

		'this optimizes the path chosen for the  data read-in/write-out, and calc and summaries.  This is necessary to ensure consistency in the calc of all components in the workspace.

		Dim Count As Integer
		Dim NextPipe As Integer
		Dim TempJct As Integer
		Dim TempJctIndex As Integer

		Count = AnchorPipe

		' An anchor of 0 means no pipe, so both outputs are set to 0.
		If Count = 0 Then
			FirstPipe = 0
			FirstJct = 0

		Else

			TempJct = PipeObj(Count).UpstreamJctLabel
			FirstJct = TempJct

			If TempJct = 0 Then
				FirstPipe = Count
				FirstJct = 0

			Else

				TempJctIndex = JctIndexFromTag(TempJct)

				' The walk stops at a tank or at a junction with any pipe count other than two.
				While JctObj(TempJctIndex).NumberOfPipes = 2 And JctObj(TempJctIndex).JctType <> JunctionTypeEnum.tank


					' Pipe numbers stored on a junction can be negative, so the sign is dropped
					' before the pipe index is looked up.
					NextPipe = PipeIndexFromTag(Math.Abs(JctObj(TempJctIndex).PipeNumber(1)))

					' Of the junction's two pipes, the walk takes the one it did not just come
					' from.
					If NextPipe = Count Then
						Count = PipeIndexFromTag(Math.Abs(JctObj(TempJctIndex).PipeNumber(2)))
					Else
						Count = NextPipe
					End If

					' Arriving back at the anchor means the chain is a closed loop of two-pipe
					' junctions. The anchor is returned with its downstream junction, so the walk
					' ends instead of circling.
					If Count = AnchorPipe Then
						FirstPipe = Count
						FirstJct = PipeObj(Count).DownstreamJctLabel
						Exit Sub
					End If

					TempJct = PipeObj(Count).UpstreamJctLabel
					' If the next pipe's upstream junction is the one just passed, that pipe
					' points the other way, so its downstream junction is the next step back.
					If TempJct = FirstJct Then TempJct = PipeObj(Count).DownstreamJctLabel
					FirstJct = TempJct
					If TempJct = 0 Then
						FirstPipe = Count
						FirstJct = 0
						Exit Sub
					End If

					TempJctIndex = JctIndexFromTag(TempJct)

				End While 'starting with the previous jcts

				' Reached only when the loop stopped at such a junction, which is then returned as
				' FirstJct.
				FirstPipe = Count
				FirstJct = TempJct
			End If
		End If
	End Sub 'FirstPipeinPath
#End Region

End Module
