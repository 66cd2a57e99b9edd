' Reads a relief-valve junction's type-specific settings from a delimited data string, and resets
' those settings to defaults. ParseJctTypeData moves the shared cursor IPos through the string in
' a fixed field order. It uses DataStringVersion and CustomJctDataOnly to decide which blocks are
' present, and it rewrites values from older layouts into the current form. InitializeJctType
' creates the CRawDataSet members and sets the defaults. The Clear routines then empty those
' existing objects in place, and the parser calls them just before each data set reads its own
' block. LoadFlag stays True while parsing, is set False for the closing CalcBaseArea call, and is
' then restored to its value on entry.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Friend Class CJctReliefValve
	'Public properties that describe this relief valve

	'Public properties that tell the calling application which other attributes this junction has
	
	'Public properties that are common to the Junction Classes
	
	'Private variables not exposed to the outside world
	
	Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)
		' Set when the pressure type is read as notapplicable; at the end it forces the curve-fit
		' pressure and flow types to unitless and zeroes the constants.
		Dim DiamPassed As Boolean
		Dim DData As Integer
		Dim I As Integer
		Dim TmpArea As Single
        Dim TempString As String
        Dim NumConstraints As Integer
        ' Keeps the caller's LoadFlag so it can be restored after CalcBaseArea runs at the end.
        Dim OldLoadFlag As Boolean

        ' In EXE_Mode any runtime error is skipped and parsing carries on; read problems are
        ' reported through ErrFlag instead.
        If EXE_Mode Then On Error Resume Next

        OldLoadFlag = LoadFlag
        LoadFlag = True

        'When reading and creating components due changes to components after the release of the
        'component in the operating mode need to be imposed.

        DiamPassed = False
		
		' IPos is passed by reference to every reader, so each call consumes the next field; the
		' order of these calls must match the order the fields were written in.
		Call GetIntegerData(DataString, IPos, SepType, ValveType, ErrFlag)
		Call GetIntegerData(DataString, IPos, SepType, LossType, ErrFlag)
		Call GetIntegerData(DataString, IPos, SepType, PressureType, ErrFlag)
        Call GetStringData(DataString, IPos, SepType, PressureUnits, ErrFlag, True)
        If PressureType = notapplicable Then DiamPassed = True

        Call GetIntegerData(DataString, IPos, SepType, FlowType, ErrFlag)
        Call GetStringData(DataString, IPos, SepType, FlowUnits, ErrFlag, True)
		Call GetSingleData(DataString, IPos, SepType, MaxGraphX, ErrFlag)
		Call GetIntegerData(DataString, IPos, SepType, CurveFitType, ErrFlag)
		Call GetIntegerData(DataString, IPos, SepType, NumCurveFitConsts, ErrFlag)
		' The count read just above decides how many constants follow, and they go into indices 0
		' to count-1. The array is not resized here, so it keeps its existing size, which is five
		' entries after InitializeJctType.
		For DData = 0 To NumCurveFitConsts - 1
			Call GetSingleData(DataString, IPos, SepType, mvarCurveFitConstant(DData), ErrFlag)
		Next DData
		Call GetIntegerData(DataString, IPos, SepType, ValveState, ErrFlag)
		Call GetIntegerData(DataString, IPos, SepType, CrackPressureType, ErrFlag)
		Call GetSingleData(DataString, IPos, SepType, CrackPressure, ErrFlag)
        Call GetStringData(DataString, IPos, SepType, CrackPressureUnits, ErrFlag, True)
		Call GetSingleData(DataString, IPos, SepType, BackPressure, ErrFlag)
        Call GetStringData(DataString, IPos, SepType, BackPressureUnits, ErrFlag, True)
		
		' A not-applicable crack type is turned into psiaOrft with zero crack and back pressures
		' and "None" units.
		If CrackPressureType = notapplicable Then
			CrackPressureType = psiaOrft
			CrackPressure = 0
			CrackPressureUnits = "None"
			BackPressure = 0
			BackPressureUnits = "None"
		End If
		
		' TmpArea is only a scratch Single here and is reused below for the loss value, base area
		' and diameter.
		Call GetSingleData(DataString, IPos, SepType, TmpArea, ErrFlag)
        RestrictedArea = TmpArea
        Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        RestrictedAreaUnits = TempString
		
		' Version 0 strings are upgraded here. For ValveType 1 the crack pressure is cleared. For
		' other valve types the back pressure is subtracted from the crack pressure, both first
		' converted to a common unit.
		If DataStringVersion = 0 Then
			If ValveType = 1 Then
				CrackPressure = 0
				CrackPressureUnits = "None"
			Else
				' Only crack types at or below psiaOrft in enum order are adjusted; other types
				' keep the value as read.
				If CrackPressureType <= psiaOrft Then
                    If CommonStrings.UnitsExist(CrackPressureUnits) Then
                        If CrackPressureType = psiaOrftOut Then
                            ' Both pressures go to psid, are subtracted, and the result is
                            ' converted back through the crack units; with both in psid, 100 and
                            ' 20 give 80.
                            CrackPressure = Convert_From_psid(CrackPressureUnits) * (CrackPressure * Convert_To_psid(CrackPressureUnits) - BackPressure * Convert_To_psid(BackPressureUnits))
                            CrackPressureUnits = ParameterData.PreferredUnits(PressureIDVar)
                        Else
                            CrackPressure = Convert_From_Feet(CrackPressureUnits) * (CrackPressure * Convert_To_Feet(CrackPressureUnits) - BackPressure * Convert_To_Feet(BackPressureUnits))
                            CrackPressureUnits = ParameterData.PreferredUnits(PressureVar)
                        End If
                    Else
                        ' When the stored crack units are not recognised, the crack pressure is
                        ' cleared rather than converted.
                        CrackPressure = 0
                        CrackPressureUnits = "None"
                    End If
				End If
			End If
		End If
		
		Call GetSingleData(DataString, IPos, SepType, TmpArea, ErrFlag)
        LossValueUser = TmpArea
        Call GetIntegerData(DataString, IPos, SepType, DData, ErrFlag)
        BaseAreaType = DData
        Call GetSingleData(DataString, IPos, SepType, TmpArea, ErrFlag)
        BaseAreaValue = TmpArea
        Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        BaseAreaUnits = TempString
		' The multiplier set is emptied first so points from an earlier load do not mix with the
		' parsed ones; the unit factor is then set from the new data.
		Call ClearAllLossMultipliers()
        Call mvarLossMultipliers.ParseDataSetData(DataString, IPos, True)
        Call SetLossMultDiamUnitFactor()

        ' With CustomJctDataOnly the optimisation flag, constraints and cost description are
        ' absent from the string, so skipping them keeps IPos aligned with the following fields.
        If Not CustomJctDataOnly Then
            Call GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            Call GetIntegerData(DataString, IPos, SepType, NumConstraints, ErrFlag)
            ' Each constraint name is passed through AddFluidComma before being added, and the
            ' cost description gets the same treatment.
            For I = 1 To NumConstraints
                Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
                TempString = CommonStrings.AddFluidComma(TempString, True)
                Call AddConstraint(TempString)
            Next I
            Call GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            JctCostDBDesc = CommonStrings.AddFluidComma(TempString, True)
        End If

        Call GetSingleData(DataString, IPos, SepType, FD, ErrFlag)
		Call GetSingleData(DataString, IPos, SepType, FL, ErrFlag)
		Call GetSingleData(DataString, IPos, SepType, TmpArea, ErrFlag)
        ID = TmpArea
        IDUnits = "None"
        Call GetStringData(DataString, IPos, SepType, IDUnits, ErrFlag, True)

        ' Percent-dependent values and the two rate-function tables exist only in version 3 and
        ' later strings, and only when the full junction data was written.
        If (Not CustomJctDataOnly) And (DataStringVersion >= 3) Then
            Call GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            Call GetIntegerData(DataString, IPos, SepType, DData, ErrFlag)
            TransientSpecialCondition = DData
            Call ClearAllTransientData(MaxUserOpeningRateFcn)
            Call mvarTransientData(MaxUserOpeningRateFcn).ParseDataSetData(DataString, IPos, True)
            Call ClearAllTransientData(MaxUserClosingRateFcn)
            Call mvarTransientData(MaxUserClosingRateFcn).ParseDataSetData(DataString, IPos, True)
        End If

        ' The reference density type, value and units are taken only if ErrFlag is zero after
        ' reading the type.
        Call GetIntegerData(DataString, IPos, SepType, DData, ErrFlag)
		If ErrFlag = 0 Then
			RefDensityType = DData
			Call GetSingleData(DataString, IPos, SepType, RefDensityUserValue, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, RefDensityUserUnits, ErrFlag, True)

        End If

        ' Version 4 and later strings carry opening/closing behaviour, set-point pressures and the
        ' rate table; older strings get these derived further down.
        If DataStringVersion >= 4 Then
            Call GetIntegerData(DataString, IPos, SepType, OpeningType, ErrFlag)
            Call GetIntegerData(DataString, IPos, SepType, ClosingType, ErrFlag)
            Call GetBooleanData(DataString, IPos, SepType, Balanced, ErrFlag)
            Call GetIntegerData(DataString, IPos, SepType, VariableDataType, ErrFlag)
            Call GetSingleData(DataString, IPos, SepType, OverPressure, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, OverPressureUnits, ErrFlag, True)
            Call GetSingleData(DataString, IPos, SepType, BlowdownPressure, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, BlowdownPressureUnits, ErrFlag, True)
            Call GetIntegerData(DataString, IPos, SepType, PresetProfileType, ErrFlag)
            If Not CustomJctDataOnly Then
                Call GetBooleanData(DataString, IPos, SepType, UseRemoteSensing, ErrFlag)
                Call GetIntegerData(DataString, IPos, SepType, RemotePipeNumber, ErrFlag)
                Call GetIntegerData(DataString, IPos, SepType, RemoteLocationType, ErrFlag)
            End If
            Call GetBooleanData(DataString, IPos, SepType, ApplyClosingRate, ErrFlag)
            Call GetBooleanData(DataString, IPos, SepType, ApplyOpeningRate, ErrFlag)
            Call GetIntegerData(DataString, IPos, SepType, NumberofRateDataPoints, ErrFlag)
            ' The arrays are sized to the row count, so index 0 is unused and rows fill indices 1
            ' to N; a count of 2 gives arrays of three slots.
            ReDim FromRatePercent(NumberofRateDataPoints)
            ReDim ToRatePercent(NumberofRateDataPoints)
            ReDim MaxUserOpeningRate(NumberofRateDataPoints)
            ReDim MaxUserClosingRate(NumberofRateDataPoints)
            For DData = 1 To NumberofRateDataPoints
                Call GetSingleData(DataString, IPos, SepType, FromRatePercent(DData), ErrFlag)
                Call GetSingleData(DataString, IPos, SepType, ToRatePercent(DData), ErrFlag)
                ' Within each row the closing rate is stored before the opening rate, unlike the
                ' ReDim order above.
                Call GetSingleData(DataString, IPos, SepType, MaxUserClosingRate(DData), ErrFlag)
                Call GetSingleData(DataString, IPos, SepType, MaxUserOpeningRate(DData), ErrFlag)
            Next DData
        End If

        ' This block has no version check and is read whenever the full junction data is present.
        If Not CustomJctDataOnly Then
            Call GetBooleanData(DataString, IPos, SepType, UseSurgeAnticipation, ErrFlag)
            Call GetSingleData(DataString, IPos, SepType, RemoteSetpointHigh, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, RemoteSetpointHighUnits, ErrFlag, True)
            Call GetSingleData(DataString, IPos, SepType, RemoteSetpointLow, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, RemoteSetpointLowUnits, ErrFlag, True)
            Call GetBooleanData(DataString, IPos, SepType, ApplyOpeningRate_SurgeAnticipationOnly, ErrFlag)
        End If

        ' Version 9 and later add the CdA source, API 526 designation, flow area and the Cv/Xt
        ' table, which is emptied before parsing.
        If DataStringVersion >= 9 Then
            Call GetIntegerData(DataString, IPos, SepType, DData, ErrFlag)
            CdADataSource = DData
            Call GetIntegerData(DataString, IPos, SepType, DData, ErrFlag)
            API526Designation = DData
            Call GetSingleData(DataString, IPos, SepType, mvarFlowArea, ErrFlag)
            Call GetStringData(DataString, IPos, SepType, mvarFlowAreaUnits, ErrFlag, True)
            Call ClearAllCvXtData()
            Call mvarUserCvKv_XtInfo.ParseDataSetData(DataString, IPos, True)
        End If

        ' When the pressure type was not applicable, the curve fit is treated as dimensionless:
        ' types become unitless, units "None" and all read constants zero.
        If DiamPassed Then
            PressureType = unitlessType
            PressureUnits = "None"
            FlowType = unitlessType
            FlowUnits = "None"
            For DData = 0 To NumCurveFitConsts - 1
                mvarCurveFitConstant(DData) = 0
            Next DData
        End If
		
		' Strings up to version 3 lack the version-4 fields, so defaults are derived here.
		' Blowdown pressure copies the crack pressure. Opening and closing types become a ramp
		' when their transient table has no points and a SCADA import otherwise.
		If DataStringVersion <= 3 Then
			Balanced = False
			PresetProfileType = SingleDynamicProfile
			VariableDataType = ConstantTransients
			BlowdownPressure = CrackPressure
			BlowdownPressureUnits = CrackPressureUnits
			OverPressure = 0
            OverPressureUnits = "None"
            If TransientData(0).NumDataPoints = 0 Then
                OpeningType = RampProfile
            Else
                OpeningType = ImportFromScadaFile
            End If
            If TransientData(1).NumDataPoints = 0 Then
                ClosingType = RampProfile
            Else
                ClosingType = ImportFromScadaFile
            End If
            ' Loss type 5 switches to the CSE profile and takes the over pressure from the last X
            ' point of the raw data set named by the parent junction. That lookup happens only
            ' when the junction, its file name and the manager all exist.
            If LossType = 5 Then
                VariableDataType = CseProfile
                OpeningType = 2
                ClosingType = 2
                If Not JctObj(ParentJctIndex) Is Nothing Then
                    If Not CommonStrings.EmptyString(JctObj(ParentJctIndex).RawDataFileName) Then
                        If Not RawDataManager Is Nothing Then
                            DData = RawDataManager.GetDataSetIndex(JctObj(ParentJctIndex).RawDataFileName)
                            With RawDataManager(DData)
                                OverPressure = .XValue(.NumDataPoints)
                                OverPressureUnits = .XUnits
                            End With
                        End If
                    End If
                End If
            End If
        End If

        ' Loss type 2 is rewritten as a zero-order polynomial with a zero loss value, and the
        ' parent junction is marked as not defined.
        If LossType = 2 Then
            LossType = 0 ' Convert Upstream Liquid Pressure to Zero Order Polynomial
            LossValueUser = 0
            If ParentJctIndex > 0 Then JctObj(ParentJctIndex).Defined = False
        End If

        ' A balanced valve cannot keep the close-and-cycle-open profile and falls back to a single
        ' dynamic profile.
        If PresetProfileType = closeandcycleopenprofile And Balanced Then PresetProfileType = SingleDynamicProfile

        ' CalcBaseArea runs with LoadFlag False, and the saved flag is put back afterwards.
        LoadFlag = False
        Call CalcBaseArea()
        LoadFlag = OldLoadFlag

    End Sub
	
	''' <summary>
	''' Either releases the multiplier set or empties it and resets it to two Y groups with "None"
	''' units. In both cases the multiplier value returns to 1, so no correction is applied.
	''' </summary>
	Public Sub ClearAllLossMultipliers(Optional ByRef TerminateObject As Boolean = False)
		If TerminateObject Then
			mvarLossMultipliers = Nothing
		Else
			With mvarLossMultipliers
				Call .ClearAllXYData()
				Call .ResetNumYGroups(2)
				.XUnits = "None"
				.YUnits(1) = "None"
				.YUnits(2) = "None"
			End With
		End If
		
		'Set the loss multipler to 1.0 so that no correction is made by default
		mvarLossMultiplierValue = 1
	End Sub
	
	''' <summary>
	''' Returns the type name, pipe limit and a zero special condition through the ByRef arguments,
	''' then resets every setting shown below. It creates the CRawDataSet objects that the Clear
	''' routines and the parser later work on in place.
	''' </summary>
	Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
		Dim DData As Integer
		
        If EXE_Mode Then On Error Resume Next

        LoadFlag = False

        JctName = JctTypeName
		MaxNumPipes = mvarMaxNumPipes
		SpcCond = 0
		' Reset all variables
		ValveType = 1
		LossType = None
		PressureType = ParameterData.PressureType
		PressureUnits = "None"
		FlowType = ParameterData.FlowType
		FlowUnits = "None"
		MaxGraphX = -1
		CurveFitType = 1
		NumCurveFitConsts = 5
        ' Five constants give a ReDim bound of 4, so indices 0 to 4 exist and are zeroed.
        ReDim mvarCurveFitConstant(NumCurveFitConsts - 1)
        For DData = 0 To NumCurveFitConsts - 1
            mvarCurveFitConstant(DData) = 0
        Next DData
        ValveState = fullopen
        CrackPressureType = ParameterData.PressureType
        CrackPressure = 0
        CrackPressureUnits = "None"
        BackPressure = 0
        BackPressureUnits = "None"
        RestrictedArea = 0
        RestrictedAreaUnits = "None"
        LossValueUser = 0
        mvarBaseAreaType = base_pipe_area
        mvarBaseAreaValue = 0
        mvarBaseAreaUnits = "None"
        mvarBaseAreaSqFt = 0
        IDUnits = "None"
        FD = 0
		FL = 0
		ID = 0.0#
		mvarLossMultipliers = New CRawDataSet
		With mvarLossMultipliers
			Call .ResetNumYGroups(2)
			.XUnits = "None"
			.YUnits(1) = "None"
			.YUnits(2) = "None"
		End With
        
		'Set the loss multipler to 1.0 so that no correction is made by default
		mvarLossMultiplierValue = 1
		
        mvarUserCvKv_XtInfo = New CRawDataSet
		With mvarUserCvKv_XtInfo
			Call .ResetNumYGroups(1)
			.YUnits(1) = "None"
		End With
        mvarOptimizeFlag = False
        Call ClearConstraints()
        JctCostDBDesc = "NA"
        RefDensityType = refdensityEnum.NoCorrection
		RefDensityUserUnits = "None"
		PctDependentValues = 0
		TransientSpecialCondition = 0
		mvarTransientData(MaxUserOpeningRateFcn) = New CRawDataSet
		With mvarTransientData(MaxUserOpeningRateFcn)
			Call .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(TimeVar)
            .YUnits(1) = "None"
		End With
		mvarTransientData(MaxUserClosingRateFcn) = New CRawDataSet
		With mvarTransientData(MaxUserClosingRateFcn)
			Call .ResetNumYGroups(1)
            .XUnits = ParameterData.PreferredUnits(TimeVar)
            .YUnits(1) = "None"
		End With
		AbsoluteTime = 1
		mvarRepeatTransient(MaxUserOpeningRateFcn) = False
		mvarRepeatTransient(MaxUserClosingRateFcn) = False 'Default to not repeating values
		JctHasPipeValues = False
		' These flags tell the calling application which features this junction type offers, for
		' example restricted area, constraints and cost data but no pipe values or events.
		JctHasRestrictedArea = True
		JctHasConstraints = True
		JctHasEvents = False
		JctHasCostData = True
		JctSupportsSpecialCondition = True
		JctSupportsTransientData = False
		JctSupportsTransientDataInOutfile = False
		JctSupportsReferencePressure = False
		JctDirectionalType = True
		NumTransientOutput = 0
		NumTransientDataTypes = 0
		OpeningType = ConstantTransients
		ClosingType = ConstantTransients
		PresetProfileType = SingleDynamicProfile
		Balanced = True
        VariableDataType = ConstantTransients
        OverPressure = 0
        OverPressureUnits = "None"
        BlowdownPressure = 0
        BlowdownPressureUnits = "None"
        UseRemoteSensing = False
		RemoteLocationType = CurrentProperty
		UseSurgeAnticipation = False
		RemoteSetpointHigh = 0
		RemoteSetpointHighUnits = "None"
        RemoteSetpointLow = 0
        RemoteSetpointLowUnits = "None"
        ApplyOpeningRate_SurgeAnticipationOnly = False
        CdADataSource = JUNCTION.effectiveorfareaSourceEnum.API526
        API526Designation = JUNCTION.api526DesignationEnum.D
        mvarFlowArea = 0
        mvarFlowAreaUnits = "None"
        SwitchRVToPressureControl = False
		' A single default rate row, running from 100% to 0%, is placed at index 1; index 0 of
		' each array stays unused as in the parser.
		NumberofRateDataPoints = 1
		ReDim FromRatePercent(NumberofRateDataPoints)
		ReDim ToRatePercent(NumberofRateDataPoints)
		ReDim MaxUserClosingRate(NumberofRateDataPoints)
		ReDim MaxUserOpeningRate(NumberofRateDataPoints)
		FromRatePercent(1) = 100
		ToRatePercent(1) = 0
		ApplyClosingRate = False
		ApplyOpeningRate = False
	End Sub
	
	''' <summary>
	''' Constraint names are 1-based; an index outside 1 to mvarNumConstraints is silently ignored.
	''' </summary>
	Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
		If Index > 0 And Index <= mvarNumConstraints Then mvarConstraintName(Index) = NewName
	End Sub

    ''' <summary>
    ''' The count goes to zero and the name array is reallocated with indices 0 and 1, discarding
    ''' earlier names.
    ''' </summary>
    Public Sub ClearConstraints()
        mvarNumConstraints = 0
        ReDim mvarConstraintName(1)
    End Sub

    ''' <summary>
    ''' Either drops the rate table at Index or empties it to one Y group, with the preferred time
    ''' units on X and "None" on Y.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        If TerminateObject Then
            mvarTransientData(Index) = Nothing
        Else
            With mvarTransientData(Index)
                Call .ClearAllXYData()
                Call .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(TimeVar)
                .YUnits(1) = "None"
            End With
        End If
    End Sub

	
	''' <summary>
	''' The Cv/Xt table keeps three Y groups against a Cv X value: Xt, percent opening and area,
	''' matching the rows AddCvXtDataRow writes.
	''' </summary>
	Public Sub ClearAllCvXtData(Optional ByRef TerminateObject As Boolean = False)
		If TerminateObject Then
			mvarUserCvKv_XtInfo = Nothing
		Else
			With mvarUserCvKv_XtInfo
				Call .ClearAllXYData()
				Call .ResetNumYGroups(3)
				.XUnits = "None"
				.YUnits(1) = "None"
                .YUnits(2) = "None"
                .YUnits(3) = "None"
            End With
		End If
	End Sub
    ''' <summary>
    ''' Adds one row keyed by Cv. The first call passes -2, and each later call is given the index
    ''' the previous call returned, so the percent and area values are stored alongside the Xt
    ''' value.
    ''' </summary>
    Public Sub AddCvXtDataRow(ByVal Cv As Single, ByVal Xt As Single, Optional ByVal Pct As Single = 0, Optional ByVal Area As Single = 0)
        Dim DData As Integer

        If EXE_Mode Then On Error Resume Next
        With mvarUserCvKv_XtInfo
            DData = .AddXYData(Cv, Xt, Yindex1, -2, False)
            DData = .AddXYData(Cv, Pct, Yindex2, DData, False)
            DData = .AddXYData(Cv, Area, Yindex3, DData, False)
        End With

    End Sub
    ''' <summary>
    ''' Returns the valve's own data-set object rather than a copy, so changes made by the caller
    ''' act on this valve's table.
    ''' </summary>
    Friend Function GetCvXtRawData() As CRawDataSet
        GetCvXtRawData = mvarUserCvKv_XtInfo
    End Function
End Class
