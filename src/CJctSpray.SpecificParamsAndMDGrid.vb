Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CJctSpray
	
	Public Property RepeatTransient(ByVal Index As Integer) As Boolean
		Get
			' The setter stores CInt(True), which is -1, not 1. Readers treat any nonzero value as
			' True, as the check on mvarRepeatTransient(0) in FillJctTypeMDGrid does.
			RepeatTransient = CBool(mvarRepeatTransient(Index))
		End Get
		Set(ByVal Value As Boolean)
			mvarRepeatTransient(Index) = CInt(Value)
		End Set
	End Property

	Public ReadOnly Property SprinklerCdA() As Single
		Get
			' The result grows linearly with LossValue and SpargerHoles, so zero holes gives zero.
			' The square-root term depends only on PressureUnits, through the size of one pressure
			' unit in psid. Convert_To_CFS scales it for FlowUnits.
			Return CType(LossValue * SpargerHoles * Math.Sqrt(0.013463018246059404 / (2.0! * ConvertPressure(1.0!, PressureUnits, "psid", -1.0!))) * Convert_To_CFS(FlowUnits), Single)
		End Get
	End Property

	Public ReadOnly Property SprayCdA() As Single
		Get
			' A nozzle (SprayType 0) uses one flow area and ignores SpargerHoles. Any other type
			' multiplies the area by the hole count. For example, LossValue 0.6, 10 holes and
			' FlowArea 0.01 with a conversion factor of 1 give 0.06.
			If SprayType = 0 Then
				SprayCdA = LossValue * FlowArea * Convert_To_Feet_Squared(FlowAreaUnits)
			Else
				SprayCdA = CType(LossValue * SpargerHoles * FlowArea * Convert_To_Feet_Squared(FlowAreaUnits), Single)
			End If
		End Get
	End Property
			
	
	Public Sub TransientUpdate()
	'THIS ROUTINE WAS PUT IN FOR FUTURE USE - IT IS NOT USED CURRENTLY 8/22/02
    End Sub 'TransientUpdate
	
    Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
		' Errors are suppressed only in EXE mode. In other modes they propagate to the caller.
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim TempSingle As Single
	Dim TempPressure As Single
	Dim TempInt As Integer
	
    ' The default is success. Each branch below may overwrite it with an error code.
    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone
	
	
		Select Case PrameterID
			Case COMPDATA.ChangeParamsEnum.prmPipeSpecialCond
				' Only 0 or 1 is accepted. This branch validates the value and stores nothing.
				Select Case NewIntParam
					Case 0, 1 '
                        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone
					Case Else
                        ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
				End Select
			Case COMPDATA.ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 means the parameter does not apply to this object, so any
                ' change is refused.
                If OptimizeFlag <> -1 Then
					
					' The edit works on a copy, so the field changes only after both
					' ChangeIntegerValue and the range check accept the value.
					TempInt = OptimizeFlag
					'CHECKS IF INPUT IS WITHIN LIMITS (IF APPLICABLE), ASSIGNS NEW VALUE, AND SETS OBJECT
					'CHANGED FLAG. ERROR IS RETURNED IF CHANGE IS NOT ACCEPTABLE
                    CommonNumbers.ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Select Case TempInt
                            ' Only 0, 2 and 3 can be set here. Value 5, which the grid shows as
                            ' "Sized", cannot be reached through this path.
                            Case 0, 2 To 3
                                OptimizeFlag = TempInt
                            Case Else
                                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
						
					End If
				Else 'cannot change a value that does not exist.  All valid values are for METHOD_RPT.
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
					
				End If
				
			Case COMPDATA.ChangeParamsEnum.prmJctSprayLossValue
				
                ' The loss value can be edited only for LossType 0 or 1, which the grid labels Cd
                ' constant and K constant. Variable or curve losses return a conflict.
                If LossType = 0 Or LossType = 1 Then
					TempSingle = LossValue
                    'CHECKS IF INPUT IS WITHIN LIMITS (IF APPLICABLE), ASSIGNES NEW VALUE, AND SETS OBJECT
					'CHANGED FLAG. ERROR IS RETURNED IF CHANGE IS NOT ACCEPTABLE
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        'When the type of calculation is a constant K,
                        'The loss value can be equal to zero.
                        If TempSingle > 0 Then
                            LossValue = TempSingle
                        ElseIf TempSingle = 0 And LossType = 1 Then
                            LossValue = TempSingle
                        Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
						
					End If
				Else
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
				End If
			Case COMPDATA.ChangeParamsEnum.prmJctSprayFlowArea
                ' The flow area applies only to LossType 0.
                If LossType = 0 Then
					TempSingle = FlowArea
                    'CHECKS IF INPUT IS WITHIN LIMITS (IF APPLICABLE), ASSIGNES NEW VALUE, AND SETS OBJECT
					'CHANGED FLAG. ERROR IS RETURNED IF CHANGE IS NOT ACCEPTABLE
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        If TempSingle > 0 Then
                            FlowArea = TempSingle
                        Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
						
					End If
				Else 'cannot change something if it does not exist
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
				End If
				
			Case COMPDATA.ChangeParamsEnum.prmJctSprayNumHoles
                ' The hole count can be edited for Cd constant on a sparger (SprayType 1), or for
                ' K constant with any spray type.
                If (LossType = 0 And SprayType = 1) Or LossType = 1 Then
					TempInt = SpargerHoles
                    'CHECKS IF INPUT IS WITHIN LIMITS (IF APPLICABLE), ASSIGNES NEW VALUE, AND SETS OBJECT
					'CHANGED FLAG. ERROR IS RETURNED IF CHANGE IS NOT ACCEPTABLE
                    CommonNumbers.ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' At least one hole is required.
                        If TempInt > 0 Then
                            SpargerHoles = TempInt
						Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
					End If
				Else 'cannot change something if it does not exist
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
				End If
			Case COMPDATA.ChangeParamsEnum.prmJctSprayExitPres
				
				TempSingle = ExitPressure
                'CHECKS IF INPUT IS WITHIN LIMITS (IF APPLICABLE), ASSIGNES NEW VALUE, AND SETS OBJECT
				'CHANGED FLAG. ERROR IS RETURNED IF CHANGE IS NOT ACCEPTABLE
                CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
					
                    ' A value at or below zero in the user's units can still be a valid pressure.
                    ' It is accepted when its absolute value in psia is still above zero, so only
                    ' pressures at or below absolute zero are rejected.
                    If TempSingle > 0 Then
                        ExitPressure = TempSingle
                    Else

                        'TEST FOR PRESSURE VAL GT ZERO
                        TempPressure = ConvertPressure(TempSingle, ExitPressureUnits, "psia", -1.0!)
                        If TempPressure > 0 Then
                            ExitPressure = TempSingle
                        Else
                            ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
				End If
			Case COMPDATA.ChangeParamsEnum.prmJctSprayExitTemp
                ' Without heat transfer modeling there is no exit temperature to edit, so the
                ' request is a conflict.
                If IsHeatTransferModeled() Then
					
					TempSingle = ExitTemperature
                    'CHECKS IF INPUT IS WITHIN LIMITS (IF APPLICABLE), ASSIGNES NEW VALUE, AND SETS OBJECT
					'CHANGED FLAG. ERROR IS RETURNED IF CHANGE IS NOT ACCEPTABLE
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' A value at or below zero in the user's units can still be a valid
                        ' temperature. For example, a negative Fahrenheit value is still above
                        ' zero in Rankine. It is rejected only if the Rankine value is not
                        ' positive.
                        If TempSingle > 0 Then
                            ExitTemperature = TempSingle
                        Else
                            'TEST FOR TEMP VAL GT ZERO
                            TempPressure = ConvertTemperature(TempSingle, ExitTemperatureUnits, "deg. R")
                            If TempPressure > 0 Then
                                ExitTemperature = TempSingle
                            Else
                                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
					End If
				Else 'cause can be detected because heat transfer is not modeled with the current model and model version
                    ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
				End If
			Case Else
                ChangeJctSpecificParams = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
		End Select
		
End Function
	
    Public Sub UpdateLossFactor(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        ' An index of 0 or less means there is no parent junction, so the solver is not updated.
        If ParentJctIndex > 0 Then
            JctObj(ParentJctIndex).CdASolverSet(RestrictedAreaSqFt)
        End If

    End Sub

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim EndIndex As Integer

        RemoveNonCustomData = InString

        'ONE (1) is subtracted from NumCurveFitConsts to calculate where to stop removing the curve fit constants from the string (i.e. (21 + NumCurveFitConsts - 1))
        'because the value of NumCurveFitConsts was changed in mvarNumCurveFitConsts= Value, to the actual number of curve fit constants
        'for the case of lcType = ccResistance, instead of being set to the index of the last position of the last cuve fit constant.
        'This change was done Sept 2002
        EndIndex = 21 + NumCurveFitConsts - 1

        'REDUCE THE STRING TO THE FIELDS WITHIN COMPDATA:
        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, EndIndex, sepTypeEnum.SepTypeComma)

    End Function

    Public Sub AddConstraint(ByRef Name As String)
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' An empty name is ignored and the count stays the same.
        If Name = vbNullString Then
            Exit Sub
        End If

        mvarNumConstraints = mvarNumConstraints + 1

        ' Names are stored 1-based and element 0 is unused. The array grows by one slot for each
        ' add.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)

        ' The name is stored trimmed. A name already in the list is added again.
        mvarConstraintName(mvarNumConstraints) = Name.Trim

    End Sub

    Public Sub ClearConstraints()
        mvarNumConstraints = 0
        ' The count is reset to 0, so any slots left in the array are ignored.
        ReDim mvarConstraintName(1)
    End Sub

    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)

        'PrevLineNumber = -2 Is an initialization flag to clear the defines data array
        '   PrevLineNumber = 0 Means return any defined data. Setting this flag will result in
        '   the same operation as the previous dat check. DefinedDataCheck = 2
        ' Each time this function is called, PrevLineNumber = returned value of the last
        ' defined line number. Therefore increment this value by one to get the next location

        'PrevLineNumber = -1 Is an initialization flag to return the number of defined items
        'true the total number of defines strings
        ' false - total number of undefined strings
        '   ReturnStatus = 0 Means return only undefined data
        '   ReturnStatus = 1 Means Return only defined data
        '   ReturnStatus = 2 Means Return any data
        'if DefinitionOnly = false then include undefined data

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' -2 only resets the list to an empty state with room for 10 entries. No string is
        ' returned.
        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        Dim CheckCount As Integer
        Dim LineNum As Integer
        Dim FirstLineToCheck As Integer

        If PrevLineNumber < 0 Then
            FirstLineToCheck = 1
        Else
            FirstLineToCheck = PrevLineNumber + 1
        End If

        ' PrevLineNumber 0 together with an empty string tells the caller there is no more data.
        If FirstLineToCheck > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        CheckCount = 0
        For LineNum = FirstLineToCheck To mvarNumPropDefs
            ' ReturnStatus 2 matches every status.
            If mvarPropDefStatus(LineNum) = ReturnStatus Or ReturnStatus = 2 Then  'proper type of status
                ' In count mode the loop never exits early, so every matching line is counted.
                If PrevLineNumber < 0 Then
                    CheckCount = CheckCount + 1
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(LineNum)
                    Else
                        If mvarPropDefStatus(LineNum) = 0 Then
                            DefinedString = mvarPropDefString(LineNum) & " = Undefined"
                        Else
                            DefinedString = mvarPropDefString(LineNum) & " = Defined"
                        End If
                    End If
                    PrevLineNumber = LineNum
                    Exit For
                End If
            Else
                If LineNum = mvarNumPropDefs And PrevLineNumber >= 0 Then
                    'No more data of the requested type
                    PrevLineNumber = 0
                    DefinedString = ""
                End If
            End If
        Next

        ' If PrevLineNumber is still negative here, it is replaced by the match count.
        If PrevLineNumber < 0 Then
            PrevLineNumber = CheckCount
            DefinedString = ""
        End If

    End Sub

    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' This drops the snapshot and leaves the current MD parameters unchanged.
        If ClearTempOnly Then
            mvarMDStore = Nothing 'clear the array in mdstore
            Exit Sub
        End If

        ' Clearing first makes the restored set equal the snapshot exactly, with no leftover
        ' parameters.
        ClearAllJctTypeMDParams()

        Dim I As Integer

        With mvarMDStore
            For I = 1 To .NumElements
                SetJctTypeMDParam(.Element(I), True)
            Next I
        End With

    End Sub

	Public Sub  MakeTempJctTypeMDSettings()
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' The snapshot is taken before the MD dialog so that ResetJctTypeMDToTempSettings can
		' restore it.
		mvarMDStore = Nothing
		
		mvarMDStore = New CDynArray
		
		Dim I As Integer
		
		For I = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(I), -1)
		Next I
		
	End Sub

	Public Sub TransferMDSettings()
		'AN EXACT REPLICATION OF THE MD SETTINGS OF THE
		'JCTSPRAY OBJECT INTO THIS OBJECT.
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim I As Integer
		
		With AllJctTypeObj.JSpray
			mvarNumMDParameters = .NumMDParams 'number of multiple disk parameters for the object
			' ReDim without Preserve discards the old values. Index 0 stays unused.
			ReDim mvarMDParameters(mvarNumMDParameters)
			For I = 1 To mvarNumMDParameters
                mvarMDParameters(I) = .MDParam(I)
			Next I
			
		End With
		
	End Sub

	Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim I As Integer
		Dim PipeNumString As String
		
		' Every field starts with a tab. Each case writes a fixed number of fields whatever the
		' settings, so the columns line up across junctions.
		Select Case ParamNum
			Case 102 'spray type
				If SprayType = 0 Then
					ClipString = ClipString & vbTab & "Nozzle"
				Else
					ClipString = ClipString & vbTab & "Sparger"
				End If
			Case 109 'flow area
				If UnitsExist(FlowAreaUnits) Then
					ClipString = ClipString & vbTab & ToSTR(FlowArea)
                    ClipString = ClipString & vbTab & FlowAreaUnits.Trim
                Else
					' Two empty fields keep both the value column and the units column.
					ClipString = ClipString & vbTab & vbTab
				End If
			Case 107 'exit pressure
				If UnitsExist(ExitPressureUnits) Then
					ClipString = ClipString & vbTab & ToSTR(ExitPressure)
                    ClipString = ClipString & vbTab & ExitPressureUnits.Trim
                Else
					ClipString = ClipString & vbTab & vbTab
				End If
			Case 108 'exit temperature
				If UnitsExist(ExitTemperatureUnits) Then
					ClipString = ClipString & vbTab & ToSTR(ExitTemperature)
                    ClipString = ClipString & vbTab & ExitTemperatureUnits.Trim
                Else
					ClipString = ClipString & vbTab & vbTab
				End If
			Case 103 'loss type
				If LossType = 0 Then
					If LossValue > 0 Then
						ClipString = ClipString & vbTab & "Cd Constant"
					Else
						ClipString = ClipString & vbTab
					End If
				ElseIf LossType = 1 Then 
					ClipString = ClipString & vbTab & "K Constant"
				ElseIf LossType = 2 Then 
					ClipString = ClipString & vbTab & "K Variable"
				ElseIf LossType = 3 Then 
					ClipString = ClipString & vbTab & "Resistance Curve"
				End If
			Case 104 'loss value
				If LossType = 0 Then
					If LossValue > 0 Then
						ClipString = ClipString & vbTab & ToSTR(LossValue)
					Else
						ClipString = ClipString & vbTab
					End If
				ElseIf LossType = 1 Then 
					ClipString = ClipString & vbTab & ToSTR(LossValue)
				ElseIf LossType = 2 Then 
					ClipString = ClipString & vbTab & "Variable"
				ElseIf LossType = 3 Then 
					ClipString = ClipString & vbTab & "Variable"
				End If
			Case 105 'flow type
				If LossType <= 1 Then
					' Four empty fields stand in for the flow label, flow units, y label and y
					' units written for variable losses.
					ClipString = ClipString & vbTab & vbTab & vbTab & vbTab
				ElseIf LossType >= 2 Then 
					If FlowType = 0 Then
						ClipString = ClipString & vbTab & "Vol. Flow Rate"
                        ClipString = ClipString & vbTab & FlowUnits.Trim
                    ElseIf FlowType = 1 Then 
						ClipString = ClipString & vbTab & "Mass Flow Rate"
                        ClipString = ClipString & vbTab & FlowUnits.Trim
                    ElseIf FlowType = 2 Then 
						ClipString = ClipString & vbTab & "Velocity"
                        ClipString = ClipString & vbTab & FlowUnits.Trim
                    ElseIf FlowType = 3 Then 
						ClipString = ClipString & vbTab & "Reynolds No." & vbTab & "None"
					End If
					If LossType = 2 Then
						ClipString = ClipString & vbTab & "K" & vbTab & "None"
					ElseIf LossType = 3 Then 
						If PressureType = 0 Then
							ClipString = ClipString & vbTab & "Head Loss"
                            ClipString = ClipString & vbTab & PressureUnits.Trim
                        Else
							ClipString = ClipString & vbTab & "Pressure Loss"
                            ClipString = ClipString & vbTab & PressureUnits.Trim
                        End If
					End If
				End If
				
			Case 106 'curve fit
				
				If LossType <= 1 Then
					' Five empty fields match the five curve fit columns.
					ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
				Else
					If CurveFitType = 1 Or CurveFitType = -2 Then
                        'Two extra fields were added September 2002
                        For I = 0 To 4
                            ' Index 0 is included, so NumCurveFitConsts + 1 values are written and
                            ' the rest is padded with 0. For example, with 2 constants the fields
                            ' are c0, c1, c2, 0, 0.
                            If I <= NumCurveFitConsts Then
                                ClipString = ClipString & vbTab & ToSTR(mvarCurveFitConstant(I))
                            Else
                                ClipString = ClipString & vbTab & ToSTR(0)
                            End If
                        Next I

                    ElseIf CurveFitType = 2 Then 
                        For I = 0 To 4
                            ClipString = ClipString & vbTab & "XY-Data"
                        Next I
                    End If
				End If
			Case 127 'density reference correction
				Select Case RefDensityType
					Case refdensityEnum.NoCorrection
						' The trailing tab keeps the same two columns as the user-specified case.
						ClipString = ClipString & vbTab & "No Correction" & vbTab
					Case refdensityEnum.WaterAtSTP
						ClipString = ClipString & vbTab & "Water @STP" & vbTab
					Case refdensityEnum.UserSpecified
                        ClipString = ClipString & vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
				End Select
				
				
			Case 126 'restricted area
				If UnitsExist(RestrictedAreaUnits) Then
					ClipString = ClipString & vbTab & ToSTR(RestrictedArea)
					ClipString = ClipString & vbTab & RestrictedAreaUnits.Trim
				Else
					ClipString = ClipString & vbTab & vbTab
				End If
				
			Case 112 'sparger holes
				If SprayType = 0 Then
					ClipString = ClipString & vbTab
				Else
                    ClipString = ClipString & vbTab & ToSTR(SpargerHoles)
                End If
			Case 113 'K factors
				' Every junction writes mvarMaxNumPipes columns. Pipe slots past NumberOfPipes are
				' left empty.
				For I = 1 To mvarMaxNumPipes
                    'KLUDGED HERE FOR INACTIVE PIPE EFFECTS - MAY NEED TO ADDDRESS ABS ON THE PIPE NUMBER
                    'But I needed to get a resaonable value for the pipe's number.  as a negitive.
                    If I <= ParentObj.NumberOfPipes Then
                        PipeNumString = "(P" & ToSTR(Math.Abs(ParentObj.PipeNumber(I))) & ")"
                        PipeNumString = PipeNumString & " " & ToSTR(mvarK_In(I))
                        PipeNumString = PipeNumString & ", " & ToSTR(mvarK_Out(I))
                        ClipString = ClipString & vbTab & PipeNumString
                    Else
                        ClipString = ClipString & vbTab
                    End If
				Next I
			Case 114 'elevation change
				For I = 1 To mvarMaxNumPipes
                    'KLUDGED HERE FOR INACTIVE PIPE EFFECTS - MAY NEED TO ADDDRESS ABS ON THE PIPE NUMBER
                    'But I needed to get a resaonable value for the pipe's number.  as a negitive.
                    If I <= ParentObj.NumberOfPipes Then
                        PipeNumString = "(P" & ToSTR(Math.Abs(ParentObj.PipeNumber(I))) & ")"
                        PipeNumString = PipeNumString & " " & ToSTR(mvarElevationDelta(I))
                        ClipString = ClipString & vbTab & PipeNumString
                    Else
                        ClipString = ClipString & vbTab
                    End If
				Next I
                ' The units column comes after all of the pipe columns.
                If UnitsExist(ElevationDeltaUnits) Then
                    ClipString = ClipString & vbTab & ElevationDeltaUnits.Trim
                Else
                    ClipString = ClipString & vbTab
                End If
			Case 118
                ' When transient features are hidden, these cases append no field at all.
                If ShowTransientFeatures() Then
                    If mvarTransientData(0).YDataVaries(1) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
			Case 119
                If ShowTransientFeatures() Then
                    If mvarTransientData(1).YDataVaries(1) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
			Case 120
                If ShowTransientFeatures() Then
                    ' A PctDependentValues of 0 is shown as "Yes".
                    If PctDependentValues = 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
			Case 121
                If ShowTransientFeatures() Then
                    Select Case TransientSpecialCondition
                        Case 0
                            ClipString = ClipString & vbTab & "None"
                        Case 1
                            ClipString = ClipString & vbTab & "Ignore Transient"
                    End Select
                End If
			Case 122
                If ShowTransientFeatures() Then
                    If mvarRepeatTransient(0) <> 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
			Case 123
                If ShowTransientFeatures() Then
                    If AbsoluteTime = 0 Then
                        ClipString = ClipString & vbTab & "Start Time"
                    Else
                        ClipString = ClipString & vbTab & "Event"
                    End If
                End If
			Case 124
                If ShowTransientFeatures() Then
                    ' A negative event parameter means no event is set.
                    If mvarEventParameter(0) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
			Case 125
                If ShowTransientFeatures() Then
                    If mvarEventParameter(1) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
			Case 115 'optimization level
				' Any value other than 5, 3 or 2, including -1, is shown as "None".
				If mvarOptimizeFlag = 5 Then
					ClipString = ClipString & vbTab & "Sized"
				ElseIf mvarOptimizeFlag = 3 Then 
					ClipString = ClipString & vbTab & "Cost in Sizing"
				ElseIf mvarOptimizeFlag = 2 Then 
					ClipString = ClipString & vbTab & "Cost Report Only"
				Else
					ClipString = ClipString & vbTab & "None"
				End If
			Case 116 'constraints
				If mvarNumConstraints = 0 Then
					ClipString = ClipString & vbTab & "None"
				Else
                    PipeNumString = ""
					' Constraint names are joined with ", " into a single field.
					For I = 1 To mvarNumConstraints
                        If I > 1 Then
                            PipeNumString = PipeNumString & ", "
                        End If
                        PipeNumString = PipeNumString & mvarConstraintName(I)
                    Next I
                    ClipString = ClipString & vbTab & PipeNumString
                End If
			Case 117 'cost database
				ClipString = ClipString & vbTab & JctCostDBDesc
        End Select

	End Sub
End Class
