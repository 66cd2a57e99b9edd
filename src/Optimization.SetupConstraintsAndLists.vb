' Builds and refreshes the flat constraint list used by automated sizing and optimization, and
' fills list controls with pipe size ranges, pump lists, control valve lists and linkable
' components. SetupConstraints expands each named constraint set on pipes, control valves, pumps
' and general junctions into one entry per set parameter, stored in parallel module arrays indexed
' 1 to NumConstraints. UpdateConstraintValues later reads those arrays to compute current values
' and write feasibility back into each pipe's or junction's status table. SetupConstraints
' therefore has to run first, since it also sizes ConstraintValue. The remaining routines pick
' cost report units, decide whether full cost information is shown, and read general optimization
' values back from an archive string.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Optimization
	
	'Pipe size ranges for projects (Design variables)
	
	'Control valves list
	
	'Pump lists
	
	'Cost settings
	
	'General automatic optimization information
	
    'boolean constraints used in automated sizing/optimization
	
	'Initial unoptimized information used to compare optimized solutuion with, upper bound for constraints, and for optimize
	'level N

    'Flags whether the following enumeration sets the errlevel

	Private Sub SetupConstraints()
		
		' ***************************************************************
		' .Purpose       Setup the list of constraints for automatic optimization
		'               Summarize all constraint data, current, upper, and lower bounds,
		'               for report generation
		'
		' ***************************************************************
		Dim i As Integer
		Dim m As Integer
		Dim jj As Integer
		Dim ConstraintIndex As Integer
		Dim ConstraintSetParamIndex As Integer
		
		' The count doubles as the write cursor for every parallel array below: it is incremented
		' first, then each array is written at that index, so entries start at 1.
		NumConstraints = 0
		
		' With no design variables the arrays are left at whatever size they had, and
		' NumConstraints stays 0, so UpdateConstraintValues returns at once.
		If NumDesignVariables = 0 Then Exit Sub
		
		' The arrays are oversized to a fixed upper bound of 100000 so entries can be appended
		' without resizing and are trimmed at the end; more entries than that would raise an index
		' error.
		ReDim ConstraintInputValues(100000)
		ReDim ConstraintPointer(100000)
		ReDim ConstraintType(100000)
		ReDim ConstraintInputUserUnits(100000)
		ReDim ConstraintPointerObjType(100000)
		ReDim ConstraintPointerObjSetNum(100000)
		ReDim ConstraintPointerObjSetParam(100000)
		' The widest parameter count of any pipe set is passed to each pipe's reset, so its status
		' table can hold any set's parameters.
		Dim NumConstraintParamsPerSet As Integer = PipeConstraints.GetMaxParamPerSet
		Dim ConstraintSetIndex As Integer
		
		Dim PipeIndex As Long
		Dim buffer As String
		
		For PipeIndex = 1 To MaxPipeIndex
			' Every pipe's status table is reset, including pipes with no constraints.
			PipeObj(PipeIndex).ResetContinousConstraintStatus(NumConstraintParamsPerSet)
			For i = 1 To PipeObj(PipeIndex).NumConstraints
				buffer = PipeObj(PipeIndex).ConstraintName(i)
				' A result of 0 means the name matches no defined set, and that constraint name is
				' skipped without adding entries.
				ConstraintSetIndex = PipeConstraints.GetConstraintSetIndex(buffer)
				If ConstraintSetIndex > 0 Then

                    With PipeConstraints.ConstraintSet(ConstraintSetIndex)
                        For ConstraintSetParamIndex = 1 To .NumConstraintParams
                            m = .ConstraintIndex(ConstraintSetParamIndex)
                            ' An open pipe (empty PipeClosedBy) gets every parameter of the set; a
                            ' closed pipe gets only those whose constraint is marked valid when
                            ' closed. Example: three parameters with only the second valid when
                            ' closed give three entries on an open pipe and one on a closed pipe.
                            If (Len(PipeObj(PipeIndex).PipeClosedBy) = 0) Or
                                (PipeConstraints.ConstraintValidClosed(m) = True) Then

                                NumConstraints = NumConstraints + 1

                                'This part is the link between the constraint in the constraint list, and the constraint it is associated with
                                ConstraintPointer(NumConstraints) = PipeIndex
                                ' The type comes through the set parameter's global constraint
                                ' index, the same index held in m.
                                ConstraintType(NumConstraints) = PipeConstraints.ConstraintType(.ConstraintIndex(ConstraintSetParamIndex))

                                ' The stored input value is the one returned by
                                ' GetConstraintInputValue from the set's value and units; the unit
                                ' string itself is also kept in ConstraintInputUserUnits.
                                ConstraintInputValues(NumConstraints) = GetConstraintInputValue(ConstraintType(NumConstraints), .ConstraintValue(ConstraintSetParamIndex), .ConstraintUnits(ConstraintSetParamIndex))

                                'This portion of the code stores information to speed writing of optimization batch file
                                ConstraintInputUserUnits(NumConstraints) = .ConstraintUnits(ConstraintSetParamIndex)
                                ' The -1 tag is what sends this entry's feasibility into PipeObj
                                ' rather than JctObj in UpdateConstraintValues.
                                ConstraintPointerObjType(NumConstraints) = -1 'Indicates constrait pointed to a pipe, -1 = infinite unconstrained boundary
                                ' The set number i and the parameter index together address one
                                ' cell of the owning object's ContinousConstraintStatus table.
                                ConstraintPointerObjSetNum(NumConstraints) = i
                                ConstraintPointerObjSetParam(NumConstraints) = ConstraintSetParamIndex 'This indicates which parameter of the constraint set is associated with the constraint

                            End If
                        Next ConstraintSetParamIndex
                    End With

                End If
			Next i
		Next PipeIndex
		
		NumConstraintParamsPerSet = CVConstraints.GetMaxParamPerSet
		Dim ControlValveIndex As Long
		Dim JctIndex As Long

		' Each control valve is mapped from its Number tag to its JctObj index, so both the
		' pointer and the status reset target the general junction array.
		For ControlValveIndex = 1 To NumberOfComponentTypes(9)
			JctIndex = JctIndexFromTag(JctControlValve(ControlValveIndex).Number)
			JctObj(JctIndex).ResetContinousConstraintStatus(NumConstraintParamsPerSet)
			For i = 1 To JctControlValve(ControlValveIndex).JControlValve.NumConstraints
				buffer = JctControlValve(ControlValveIndex).JControlValve.ConstraintName(i)
				ConstraintSetIndex = CVConstraints.GetConstraintSetIndex(buffer)
				If ConstraintSetIndex > 0 Then
                    With CVConstraints.ConstraintSet(ConstraintSetIndex)
                        For ConstraintSetParamIndex = 1 To .NumConstraintParams
                            ' Unlike pipes, there is no closed-state filter here: every parameter
                            ' of a matched set becomes an entry.
                            NumConstraints = NumConstraints + 1
                            'This part is the link
                            'between the constraint
                            'in the constraint list,
                            'and the constraint it is
                            'associated with
                            ConstraintPointer(NumConstraints) = JctIndex
                            ConstraintType(NumConstraints) = CVConstraints.ConstraintType(.ConstraintIndex(ConstraintSetParamIndex))
                            ConstraintInputValues(NumConstraints) = GetConstraintInputValue(ConstraintType(NumConstraints), .ConstraintValue(ConstraintSetParamIndex), .ConstraintUnits(ConstraintSetParamIndex))
                            'This portion of the code stores information to speed writing of optimization batch file
                            ConstraintInputUserUnits(NumConstraints) = .ConstraintUnits(ConstraintSetParamIndex)
                            ' Any tag of 0 or more routes feasibility to JctObj in
                            ' UpdateConstraintValues; 9 also records the component type.
                            ConstraintPointerObjType(NumConstraints) = 9
                            ConstraintPointerObjSetNum(NumConstraints) = i
                            ConstraintPointerObjSetParam(NumConstraints) = ConstraintSetParamIndex 'This indicates which parameter of the constraint set is associated with the constraint
                        Next ConstraintSetParamIndex
                    End With
                End If
			Next i
		Next ControlValveIndex
		
		NumConstraintParamsPerSet = PumpConstraints.GetMaxParamPerSet
		Dim PumpIndex As Long
		' Pumps follow the control valve pattern, looked up by Number tag and tagged with type 17.
		For PumpIndex = 1 To NumberOfComponentTypes(17)
			JctIndex = JctIndexFromTag(JctPump(PumpIndex).Number)
			JctObj(JctIndex).ResetContinousConstraintStatus(NumConstraintParamsPerSet)
			For i = 1 To JctPump(PumpIndex).JPump.NumConstraints
				buffer = JctPump(PumpIndex).JPump.ConstraintName(i)
				ConstraintSetIndex = PumpConstraints.GetConstraintSetIndex(buffer)
				If ConstraintSetIndex > 0 Then

                    With PumpConstraints.ConstraintSet(ConstraintSetIndex)
                        For ConstraintSetParamIndex = 1 To .NumConstraintParams
                            NumConstraints = NumConstraints + 1
                            'This part is the link
                            'between the constraint
                            'in the constraint list,
                            'and the constraint it is
                            'associated with
                            ConstraintPointer(NumConstraints) = JctIndex
                            ConstraintType(NumConstraints) = PumpConstraints.ConstraintType(.ConstraintIndex(ConstraintSetParamIndex))
                            ConstraintInputValues(NumConstraints) = GetConstraintInputValue(ConstraintType(NumConstraints), .ConstraintValue(ConstraintSetParamIndex), .ConstraintUnits(ConstraintSetParamIndex))
                            'This portion of the code stores information to speed writing of optimization batch file
                            ConstraintInputUserUnits(NumConstraints) = .ConstraintUnits(ConstraintSetParamIndex)
                            ' Like the valve tag, 17 is at least 0, so pump feasibility is written
                            ' to JctObj.
                            ConstraintPointerObjType(NumConstraints) = 17
                            ConstraintPointerObjSetNum(NumConstraints) = i
                            ConstraintPointerObjSetParam(NumConstraints) = ConstraintSetParamIndex 'This indicates which parameter of the constraint set is associated with the constraint
                        Next ConstraintSetParamIndex

                    End With

				End If
			Next i
		Next PumpIndex
		
		
		NumConstraintParamsPerSet = JctConstraints.GetMaxParamPerSet
		Dim JunctionSpecificTypeIndex As Integer
		' Every junction is visited directly by its JctObj index, and only those flagged
		' JctUsesGeneralConstraints take part; no tag lookup is needed.
		For JunctionSpecificTypeIndex = 1 To MaxJctIndex
			With JctObj(JunctionSpecificTypeIndex) 'Conventional junctions are in 1st object position
				If .JctUsesGeneralConstraints Then
					' The reset width here comes from JctConstraints, not from the pump or valve
					' definitions.
					JctObj(JunctionSpecificTypeIndex).ResetContinousConstraintStatus(NumConstraintParamsPerSet)
					With .SpecificJunctionType
						For i = 1 To .NumConstraints
							' Constraint names for these junctions are read from
							' SpecificJunctionType.
							ConstraintSetIndex = JctConstraints.GetConstraintSetIndex(.ConstraintName(i))
							If ConstraintSetIndex > 0 Then
                                With JctConstraints.ConstraintSet(ConstraintSetIndex)
                                    For ConstraintSetParamIndex = 1 To .NumConstraintParams
                                        NumConstraints = NumConstraints + 1
                                        'This part is the link between the constraint in the constraint list,
                                        'and the constraint it is associated with
                                        ConstraintPointer(NumConstraints) = JunctionSpecificTypeIndex
                                        ConstraintType(NumConstraints) = JctConstraints.ConstraintType(.ConstraintIndex(ConstraintSetParamIndex))
                                        ConstraintInputValues(NumConstraints) = GetConstraintInputValue(ConstraintType(NumConstraints), .ConstraintValue(ConstraintSetParamIndex), .ConstraintUnits(ConstraintSetParamIndex))
                                        'This portion of the code stores information to speed writing of optimization batch file
                                        ConstraintInputUserUnits(NumConstraints) = .ConstraintUnits(ConstraintSetParamIndex)
                                        ' A tag of 0 marks general junction entries; being at
                                        ' least 0, they are still routed to JctObj.
                                        ConstraintPointerObjType(NumConstraints) = 0
                                        ConstraintPointerObjSetNum(NumConstraints) = i
                                        ConstraintPointerObjSetParam(NumConstraints) = ConstraintSetParamIndex 'This indicates which parameter of the constraint set is associated with the constraint

                                    Next ConstraintSetParamIndex
                                End With
                            End If
                        Next i
					End With
				End If
			End With
		Next JunctionSpecificTypeIndex

        ' A negative MaxInitialCost leaves out the system cost constraint. Zero or more adds
        ' exactly one entry, always after every component entry.
        If CostSettings.MaxInitialCost >= 0 Then
            NumConstraints = NumConstraints + 1
            'Note, because the constraint here is associated with a general constraint value
            'this condition does not need to be set
            ConstraintPointer(NumConstraints) = 0
            ' The -2 tag matches neither the pipe branch (-1) nor the junction branch (0 or more)
            ' in UpdateConstraintValues, so this entry gets a value but no status write-back;
            ' pointer 0 names no object.
            ConstraintPointerObjType(NumConstraints) = -2
            ConstraintType(NumConstraints) = ConstraintTypeEnum.optconstraintsysmaxcost
            ConstraintPointerObjSetNum(NumConstraints) = 0
            ConstraintPointerObjSetParam(NumConstraints) = 0
            ' The limit is stored as entered, without passing through GetConstraintInputValue, and
            ' its units are kept alongside it.
            ConstraintInputValues(NumConstraints) = CostSettings.MaxInitialCost
            'This portion of the code stores information to speed writing of optimization batch file
            ConstraintInputUserUnits(NumConstraints) = CostSettings.MaxInitialCostUnits
        End If

        ' Preserve keeps the built entries while trimming the arrays to the real count.
        ' ConstraintValue is redimensioned without Preserve, so it is cleared to zeros at the same
        ' size.
        If NumConstraints > 0 Then
            ReDim Preserve ConstraintInputValues(NumConstraints)
            ReDim Preserve ConstraintPointer(NumConstraints)
            ReDim Preserve ConstraintType(NumConstraints)
            ReDim ConstraintValue(NumConstraints)
            ReDim Preserve ConstraintInputUserUnits(NumConstraints)
            ReDim Preserve ConstraintPointerObjType(NumConstraints)
            ReDim Preserve ConstraintPointerObjSetNum(NumConstraints)
            ReDim Preserve ConstraintPointerObjSetParam(NumConstraints)
        Else
            ReDim Preserve ConstraintInputValues(1)
            ReDim Preserve ConstraintPointer(1)
            ReDim Preserve ConstraintType(1)
            ReDim ConstraintValue(1)
            ReDim Preserve ConstraintInputUserUnits(1)
            ReDim Preserve ConstraintPointerObjType(1)
            ReDim Preserve ConstraintPointerObjSetNum(1)
            ReDim Preserve ConstraintPointerObjSetParam(1)
        End If

    End Sub
	
	''' <summary>
	''' Items are added between BindStart and BindEnd with their 1-based range index as item data,
	''' and SelectedIndex -1 leaves nothing selected.
	''' </summary>
	Friend Sub LoadPipeSizeRangeList(ByRef SourceControl As AFTListBox)
		
		' ***************************************************************
		' .Purpose       Loads the pipe size range list
		'
		' .Pass          SourceControl     combo box
		'
		' ***************************************************************
		Dim i As Integer
		
        SourceControl.BindStart()
        For i = 1 To NumberOfProjectPipeSizeRanges
            SourceControl.AFTListAdd(PipeSizeRange(i).Name, i)
        Next i
        SourceControl.BindEnd()
        SourceControl.SelectedIndex = -1
		
	End Sub
	
	''' <summary>
	''' This follows the same pattern as the size range list, using pump list names and their
	''' indexes.
	''' </summary>
	Friend Sub LoadPumpList(ByRef SourceControl As AFTListBox)
		
		' ***************************************************************
		' .Purpose       Loads the pump list list
		'
		' .Pass          SourceControl     combo box
		'
		' ***************************************************************
		Dim i As Integer
		
        SourceControl.BindStart()
        For i = 1 To NumberOfProjectPumpLists
            SourceControl.AFTListAdd(PumpLists(i).ListName, i)
        Next i
        SourceControl.BindEnd()
        SourceControl.SelectedIndex = -1
		
	End Sub
	
	''' <summary>
	''' This follows the same pattern as the size range list, using control valve list names and
	''' their indexes.
	''' </summary>
	Friend Sub LoadCVList(ByRef SourceControl As AFTListBox)
		
		' ***************************************************************
		' .Purpose       Loads the control valve list list
		'
		' .Pass          SourceControl     combo box
		'
		' ***************************************************************
		Dim i As Integer
		
        SourceControl.BindStart()
        For i = 1 To NumberOfProjectCVLists
            SourceControl.AFTListAdd(CVLists(i).ListName, i)
        Next i
        SourceControl.BindEnd()
        SourceControl.SelectedIndex = -1
		
	End Sub
	
	''' <summary>
	''' Only pipes whose LinkData is -1 are offered. They are listed sorted by pipe number, with
	''' that number as item data rather than the storage index.
	''' </summary>
	Friend Sub LoadPipeLinkList(ByRef SourceControl As AFTComboBox)
		
		' ***************************************************************
		' .Purpose       Loads the pipe link list
		'
		' .Pass          SourceControl     combo box
		'
		' ***************************************************************
		Dim i As Integer
		Dim Index As Integer
		Dim TextBuffer() As Integer
		Dim NumPickIndex As Integer
		
		
		NumPickIndex = 0
		
		' In EXE_Mode a failing statement is skipped, so a bad lookup yields a shorter list rather
		' than an error.
		If EXE_Mode Then On Error Resume Next
		
		If MaxPipeIndex > 0 Then
			' The buffer is sized for every pipe and later shrunk to the number actually picked.
			ReDim TextBuffer(MaxPipeIndex)
			For Index = 1 To MaxPipeIndex
				If PipeObj(Index).LinkData = -1 Then
					NumPickIndex = NumPickIndex + 1
					TextBuffer(NumPickIndex) = PipeObj(Index).Number
				End If
			Next Index
		End If
		
		If NumPickIndex > 0 Then
			ReDim Preserve TextBuffer(NumPickIndex)
			' The sort orders by pipe number, not storage order. Example: picks 12, 3 and 7 are
			' listed as 3, 7, 12.
			Sort_Integer_Array(TextBuffer, NumPickIndex)
		End If
		
        SourceControl.BindStart()
        SourceControl.BindEnd()

		For i = 1 To NumPickIndex
			' Each number is mapped back to its storage index only to fetch the display text.
			Index = PipeIndexFromTag(TextBuffer(i))
            SourceControl.AFTListAdd(PipeObj(Index).NumberAndName(False, 1, False), TextBuffer(i))
		Next i
		
	End Sub
	
	''' <summary>
	''' This mirrors the pipe link list for pumps with LinkData -1, using junction numbers and
	''' JctObj display text.
	''' </summary>
	Friend Sub LoadPumpLinkList(ByRef SourceControl As AFTComboBox)
		
		' ***************************************************************
		' .Purpose       Loads the pump link list
		'
		' .Pass          SourceControl     combo box
		'
		' ***************************************************************
		Dim Index As Integer
		Dim i As Integer
		Dim TextBuffer() As Integer
		Dim NumPickIndex As Integer
		
		
		NumPickIndex = 0
		
		If EXE_Mode Then On Error Resume Next
		
		If NumberOfComponentTypes(17) > 0 Then
			ReDim TextBuffer(NumberOfComponentTypes(17))
			For Index = 1 To NumberOfComponentTypes(17)
				If JctPump(Index).JPump.LinkData = -1 Then
					NumPickIndex = NumPickIndex + 1
					TextBuffer(NumPickIndex) = JctPump(Index).Number
				End If
			Next Index
		End If
		
		If NumPickIndex > 0 Then
			ReDim Preserve TextBuffer(NumPickIndex)
			Sort_Integer_Array(TextBuffer, NumPickIndex)
		End If
		
        SourceControl.BindStart()
        SourceControl.BindEnd()

		For i = 1 To NumPickIndex
			Index = JctIndexFromTag(TextBuffer(i))
            SourceControl.AFTListAdd(JctObj(Index).NumberAndName(False, 1, False), TextBuffer(i))
		Next i
		
	End Sub
	
	''' <summary>
	''' This mirrors the pipe link list for control valves with LinkData -1, using junction numbers
	''' and JctObj display text.
	''' </summary>
	Friend Sub LoadCVLinkList(ByRef SourceControl As AFTComboBox)
		
		' ***************************************************************
		' .Purpose       Loads the pressure control valve link list
		'
		' .Pass          SourceControl     combo box
		'
		' ***************************************************************
		Dim Index As Integer
		Dim i As Integer
		Dim TextBuffer() As Integer
		Dim NumPickIndex As Integer
		
		
		NumPickIndex = 0

        If EXE_Mode Then On Error Resume Next

        If NumberOfComponentTypes(9) > 0 Then

            ReDim TextBuffer(NumberOfComponentTypes(9))
            For Index = 1 To NumberOfComponentTypes(9)
                If JctControlValve(Index).JControlValve.LinkData = -1 Then
                    NumPickIndex = NumPickIndex + 1
                    TextBuffer(NumPickIndex) = JctControlValve(Index).Number
                End If

            Next Index

        End If

        If NumPickIndex > 0 Then
            ReDim Preserve TextBuffer(NumPickIndex)
            Sort_Integer_Array(TextBuffer, NumPickIndex)
        End If

        SourceControl.BindStart()
        SourceControl.BindEnd()

        For i = 1 To NumPickIndex
            Index = JctIndexFromTag(TextBuffer(i))
            SourceControl.AFTListAdd(JctObj(Index).NumberAndName(False, 1, False), TextBuffer(i))
        Next i
		
	End Sub
	
	''' <summary>
	''' The scan runs from last to first, so when names repeat the highest index is returned. A name
	''' with no match returns 0, which is never a valid range index.
	''' </summary>
	Friend Function GetPipeSizeRangeNumber(ByRef PipeSizeRangeName As String) As Integer
		
		Dim i As Integer
		
		For i = NumberOfProjectPipeSizeRanges To 1 Step -1
			If PipeSizeRangeName = PipeSizeRange(i).Name Then
				GetPipeSizeRangeNumber = i
				Exit Function
			End If
		Next i
		
		GetPipeSizeRangeNumber = 0
		
	End Function
	
	Friend Sub SetUserCostReportUnits()
		
		
		Dim CostDataType As optobjCategoryEnum
		Dim CostType As optobjCostTypeEnum
		Dim i As Integer
		
		If EXE_Mode Then On Error Resume Next

        ' The report starts from the units of the first cost report column, in display order, that
        ' uses units; if no column does, it stays "None".
        Dim UserUnits As String = "None"
        For i = 1 To OutputData.NumCostReportParamsUsed
            If CostReportOutputParams(OutputData.DisplayOrderCostReport(i).ParamID).UsesUnits Then
                UserUnits = OutputData.DisplayOrderCostReport(i).OutputDisplayUnits
                Exit For
            End If
        Next i
		
		
		' Automated sizing takes the objective category from OptimizationData, otherwise from
		' CostSettings; only the first cost type entry is considered.
		If IsAutomatedSizingUsedAny = True Then
			
			CostDataType = OptimizationData.ObjectiveCategory
			CostType = OptimizationData.ObjectiveCostType(1)
			
		Else
			
			CostDataType = CostSettings.CostDataType
			CostType = CostSettings.CostType(1)
			
		End If
		
		' Units outside the family that matches the cost kind are dropped to "None": monetary 20,
		' flow volume 2, inner surface 1, pipe or pipe-plus-fluid weight 28. Other engineering
		' cost types keep the column's units unchecked.
		If UnitsExist(UserUnits) Then
			Select Case CostDataType
				
				Case optobjCategoryEnum.optobjCatMonetary
					
					If Not IsUnitsInFamily(20, UserUnits) Then
						UserUnits = "None"
					End If
					
				Case optobjCategoryEnum.optobjCatEngineering
					Select Case CostType
                        Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                            If Not IsUnitsInFamily(2, UserUnits) Then
                                UserUnits = "None"
                            End If
                        Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                            If Not IsUnitsInFamily(1, UserUnits) Then
                                UserUnits = "None"
                            End If
                        Case optobjCostTypeEnum.optobjCostTypePipeWeight, optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                            If Not IsUnitsInFamily(28, UserUnits) Then
                                UserUnits = "None"
                            End If
                    End Select
			End Select
		End If
		
		' Missing or rejected units fall back to the preferred units of the same family. Example:
		' a monetary objective whose first column shows non-monetary units ends up with
		' PreferredUnits(20). A case matched by neither Select leaves "None".
		If Not UnitsExist(UserUnits) Then
			Select Case CostDataType
				
				Case optobjCategoryEnum.optobjCatMonetary
					
					UserUnits = ParameterData.PreferredUnits(20)
					
				Case optobjCategoryEnum.optobjCatEngineering
					Select Case CostType
                        Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                            UserUnits = ParameterData.PreferredUnits(2)
                        Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                            UserUnits = ParameterData.PreferredUnits(1)
                        Case optobjCostTypeEnum.optobjCostTypePipeWeight, optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                            UserUnits = ParameterData.PreferredUnits(28)
                    End Select
			End Select
		End If
		
		CostSettings.UserCostUnits = UserUnits
		
	End Sub
	
	''' <summary>
	''' Full cost information is shown in full cost calculation mode, or whenever automated sizing
	''' is used, even outside that mode.
	''' </summary>
	Friend Function ShowFullCostInfo() As Boolean
		
		If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
			ShowFullCostInfo = True
		ElseIf IsAutomatedSizingUsedAny = True Then 
			ShowFullCostInfo = True
		Else
			ShowFullCostInfo = False
		End If
		
	End Function
	
	''' <summary>
	''' Each read advances StringPos, so the call order alone decides which field each value lands
	''' in: design variable count, constraint count, continuous objective, scale factor, initial
	''' feasibility, then initial objective.
	''' </summary>
	Friend Sub UnarchiveGeneralOptInfo(ByRef ArchiveString As String)
		
        ' *** Do not modify this function ***

		' ***************************************************************
		' .Purpose       Unarchives general optimization information
		' ***************************************************************
		
		
		Dim StringEOF As Integer
		Dim StringPos As Integer
		Dim iData As Integer

        Dim dData As Double
        Dim bData As Boolean
        Dim sData As Single
		StringPos = 1
		
		
		' In EXE_Mode a failing read does not stop the later reads.
		If EXE_Mode Then On Error Resume Next
		
        READMOD.GetIntegerData(ArchiveString, StringPos, 0, iData, StringEOF)
        NumDesignVariables = iData
		
		'Blank line here for future use
		
        READMOD.GetIntegerData(ArchiveString, StringPos, 0, iData, StringEOF)
        NumConstraints = iData

        READMOD.GetDoubleData(ArchiveString, StringPos, 0, dData, StringEOF)
        ContinuousObjective = dData
		
        READMOD.GetSingleData(ArchiveString, StringPos, 0, sData, StringEOF)
        OptimizationData.ObjScaleFactor = sData
		
        READMOD.GetBooleanData(ArchiveString, StringPos, 0, bData, StringEOF)
        InitialObjectiveFeasible = bData

        READMOD.GetDoubleData(ArchiveString, StringPos, 0, dData, StringEOF)
        InitialObjectiveValue = dData

	End Sub
	
	''' <summary>
	''' Three paths: optimize mode at level 4 or above recomputes every entry; goal seek mode sets
	''' values by method; any other mode changes nothing.
	''' </summary>
	Friend Sub UpdateConstraintValues()
		' ***************************************************************
		' .Purpose       Update the values of the active constraints
		'                This is called when a solution or iteration is successful, at guess, or at
		'                the solveset.
		' ***************************************************************
		Dim i As Integer
		Dim ConstraintFeasible As Integer
		
		' Returning on an empty list also keeps the goal seek branch from writing
		' ConstraintValue(1) when there are no entries.
		If NumConstraints = 0 Then Exit Sub
		
        If OptimizationData.OptimizeLevel >= 4 And OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then

            For i = 1 To NumConstraints
                ' CalcConstraintValue_Arrow fills ConstraintValue(i) and a feasibility flag from
                ' the entry's type, pointer, input value and units.
                CalcConstraintValue_Arrow(ConstraintType(i), ConstraintPointer(i), ConstraintInputValues(i), ConstraintInputUserUnits(i),
                                      True, -1, "None",
                                      ConstraintValue(i), ConstraintFeasible, True)
                ' Feasibility is written back only after a successful solution (status 1) and
                ' above level 4; at exactly level 4 only the values are refreshed.
                If CurrentOptimizationStatus = 1 And OptimizationData.OptimizeLevel > 4 Then 'Solution succeeded
                    'Get feasibility from constraints
                    If ConstraintPointerObjType(i) = -1 Then 'Pipe constraint
                        ' The status cell is addressed by the set number and parameter index
                        ' recorded in SetupConstraints, on the pipe whose index is the pointer.
                        PipeObj(ConstraintPointer(i)).ContinousConstraintStatus(ConstraintPointerObjSetNum(i), ConstraintPointerObjSetParam(i)) = ConstraintFeasible
                    ElseIf ConstraintPointerObjType(i) >= 0 Then 'Junction constraint
                        ' Entries tagged 0 or more write into the junction at the pointer index;
                        ' the system cost entry (-2) is skipped.
                        JctObj(ConstraintPointer(i)).ContinousConstraintStatus(ConstraintPointerObjSetNum(i), ConstraintPointerObjSetParam(i)) = ConstraintFeasible
                    End If
                End If
            Next i

        ElseIf OptimizationUse = OptimizationUseEnum.OptimizationUseGSC Then

			Select Case GoalSeekMethod
				
				' The secant method uses only the first slot: -1 when the solver did not fail, 1
				' when it did.
				Case GoalSeekMethodEnum.GoalSeekMethodEnumSecant
					
					If SolverFailed = 0 Then
						ConstraintValue(1) = - 1
					Else
						ConstraintValue(1) = 1
					End If
					
				Case GoalSeekMethodEnum.GoalSeekMethodEnumBeta
					
					' After the beta method update, a failed solve overwrites every entry with 1,
					' whatever the update set.
					UpdateGSCBetaMethodConstraints(False)
					
					If SolverFailed <> 0 Then
						'Always infeasible
						For i = 1 To NumConstraints
							ConstraintValue(i) = 1
						Next i
                    End If

            End Select

        End If

    End Sub

End Module
