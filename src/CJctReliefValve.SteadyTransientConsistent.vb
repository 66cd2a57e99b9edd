Option Strict Off
Option Explicit On

Partial Friend Class CJctReliefValve

    'loss type of user-defined or valve-specified

    'user defined value
    'base area specification
    'transient dependent values (cv, kv, k, etc.)
    'are transient dependent values entered as absolute (percent = false) or
    'as percentages of the full-open value?
    'user-specified loss multipliers
    'returned from GetVarsCount when QueryInfoOrder = 2
    'returned from GetVarIndices when QueryInfoOrder = 2
    'copy of mvarMDParameters for Transfer

    Public Function SteadyTransientConsistent(ByRef ParentObj As CJctCommon, ByRef ErrorMessage As String) As Boolean
        'This determines wether the specified valve closure condition is consistent
        'with the initial and final dependent variables specifications. If not
        'consistent, SteadyTransientConsistent -> 0, error mesg -> ErrorMessage
        'and the calling form will present tem with a choice.
        Dim Answer, UserValue, Transient1, Transient2 As Single
        Dim solver1 As Single
        Dim settingsWrong As Boolean = False

        SteadyTransientConsistent = True

        If mvarUserLossValue < 0 Then Exit Function

        If ParentObj.SpecialCondition = 5 Then Exit Function
        'if transient data is zero then no check in necessary
        If ParentObj.SpecialCondition = 2 And mvarTransientData(1).NumDataPoints = 0 Then Exit Function
        If ParentObj.SpecialCondition = 0 And mvarTransientData(0).NumDataPoints = 0 Then Exit Function
        'if this is a steady state solution then don't bother
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then Exit Function
        'don't bother if closing valve
        If ParentObj.SpecialCondition = 0 Then Exit Function
        ' The early exits above return True and leave the caller's ErrorMessage as it was. It is
        ' cleared only when a check is really made.
        ErrorMessage = ""
        'don't bother checking consistency if transient is valve specified
        If TransientSpecialCondition = 0 Then
            'Determine the value that dependent values should equal to be
            'consistent.
            If ParentObj.SpecialCondition = 0 Then 'then final transient state is closure
                'such that either a) the percentage is 0, or mvarUserLossValue = 0 if not specifying loss as percentage.
                If LossType = 0 Then
                    Answer = 0
                ElseIf LossType = 7 Then
                    Answer = 0
                ElseIf LossType = 1 Then
                    Answer = -1
                End If
                ' PctDependentValues is an Integer compared with False, so 0 means absolute values
                ' and any other value means percentages of full open.
                If PctDependentValues = False Then
                    UserValue = mvarUserLossValue
                Else
                    UserValue = 100
                End If
            Else
                If PctDependentValues = False Then
                    Answer = mvarUserLossValue
                Else
                    Answer = 100
                End If
            End If
            'is interpolation of the appropriate transient part equal to the answer?
            If ParentObj.SpecialCondition = 2 Then
                ' Set 1 is checked when SpecialCondition is 2, otherwise set 0. The value
                ' interpolated at 0 is what the messages report as the initial transient value.
                solver1 = TransientData(1).GetInterpolatedValue(0, 1, True, False, 0)
            Else
                solver1 = TransientData(0).GetInterpolatedValue(0, 1, True, False, 0)
            End If
            If NearRealNumbers(Answer, solver1, 0.999) = False Then settingsWrong = True
            'transient two values must be adjusted if percentages were used and the
            'loss were dependent on transient two.
            If settingsWrong Then
                If PctDependentValues = False Then
                    If ParentObj.SpecialCondition = 0 Then
                        'valve is closed
                        ErrorMessage = "Steady-state valve state is closed."
                    Else
                        If LossType = 0 Then
                            ErrorMessage = "Steady-state Cv is " & FormatStandard(Answer, True) & "."
                        ElseIf LossType = 7 Then
                            ErrorMessage = "Steady-state Kv is " & FormatStandard(Answer, True) & "."
                        ElseIf LossType = 1 Then
                            ErrorMessage = "Steady-state K Factor is " & FormatStandard(Answer, True) & "."
                        End If
                    End If
                    If LossType = 0 Then
                        ErrorMessage = ErrorMessage & " Initial transient Cv is " & FormatStandard(solver1, True) & "."
                    ElseIf LossType = 7 Then
                        ErrorMessage = ErrorMessage & " Initial transient Kv is " & FormatStandard(solver1, True) & "."
                    ElseIf LossType = 1 Then
                        ErrorMessage = ErrorMessage & " Initial transient K Factor is " & FormatStandard(solver1, True) & "."
                    End If
                Else
                    If ParentObj.SpecialCondition = 0 Then
                        'valve is closed
                        ErrorMessage = "Steady-state valve state is closed."
                        If LossType = 0 Then
                            ErrorMessage = ErrorMessage & " Initial transient Cv percentage should be 0%."
                        ElseIf LossType = 7 Then
                            ErrorMessage = ErrorMessage & " Initial transient Kv percentage should be 0%."
                        ElseIf LossType = 1 Then
                            ErrorMessage = ErrorMessage & " Initial transient K Factor percentage should be set to -1 to represent a closed valve."
                        End If
                    Else
                        If LossType = 0 Then
                            ErrorMessage = "Initial transient Cv percentage should be 100%, but is specified as " & FormatStandard(solver1, True) & "%."
                        ElseIf LossType = 7 Then
                            ErrorMessage = "Initial transient Kv percentage should be 100%, but is specified as " & FormatStandard(solver1, True) & "%."
                        ElseIf LossType = 1 Then
                            ErrorMessage = "Initial transient K Factor percentage should be 100%, but is specified as " & FormatStandard(solver1, True) & "%."
                        End If
                    End If
                End If
            Else
                'check the last transient value
                If ParentObj.SpecialCondition = 2 Then
                    ' YValue is 1-based here, so NumDataPoints indexes the last point of the
                    ' chosen set.
                    solver1 = TransientData(1).YValue(TransientData(1).NumDataPoints, 1)
                Else
                    solver1 = TransientData(0).YValue(TransientData(0).NumDataPoints, 1)
                End If
                If NearRealNumbers(UserValue, solver1, 0.999) = False Then settingsWrong = True
                If settingsWrong Then
                    If PctDependentValues = False Then
                        If ParentObj.SpecialCondition = 0 Then
                            'valve is closed
                            If LossType = 0 Then
                                ErrorMessage = "Full-open valve Cv is " & FormatStandard(UserValue, True) & "."
                                ErrorMessage = ErrorMessage & " Final opening transient Cv is " & FormatStandard(solver1, True) & "."
                            ElseIf LossType = 7 Then
                                ErrorMessage = "Full-open valve Kv is " & FormatStandard(UserValue, True) & "."
                                ErrorMessage = ErrorMessage & " Final opening transient Kv is " & FormatStandard(solver1, True) & "."
                            ElseIf LossType = 1 Then
                                ErrorMessage = "Full-open valve K Factor is " & FormatStandard(UserValue, True) & "."
                                ErrorMessage = ErrorMessage & " Final opening transient K Factor is " & FormatStandard(solver1, True) & "."
                            End If
                        End If
                        ErrorMessage = ErrorMessage & " These values must match."
                    Else
                        If ParentObj.SpecialCondition = 0 Then
                            'valve is closed
                            If LossType = 0 Then
                                ErrorMessage = ErrorMessage & " Final transient Cv percentage should be 100%, but is specified as " & FormatStandard(solver1, True) & "%."
                            ElseIf LossType = 7 Then
                                ErrorMessage = ErrorMessage & " Final transient Kv percentage should be 100%, but is specified as " & FormatStandard(solver1, True) & "%."
                            ElseIf LossType = 1 Then
                                ErrorMessage = ErrorMessage & " Final transient K Factor percentage should be 100%, but is specified as " & FormatStandard(solver1, True) & "%."
                            End If
                        Else
                            If LossType = 0 Then
                                ErrorMessage = "Final transient Cv percentage should be 0%, but is specified as " & FormatStandard(solver1, True) & "%."
                            ElseIf LossType = 7 Then
                                ErrorMessage = "Final transient Kv percentage should be 0%, but is specified as " & FormatStandard(solver1, True) & "%."
                            ElseIf LossType = 1 Then
                                ErrorMessage = "Final transient K Factor percentage should be -1, but is specified as " & FormatStandard(solver1, True) & "."
                            End If
                        End If
                    End If
                Else
                    'if the repeat transient box is checked then check for equality
                    'with the first and last value of the transient
                    If (RepeatTransient(0)) Then
                        ' Repeat is checked only on set 0, with a tighter tolerance than the
                        ' steady comparisons, so a repeating transient must start and end on the
                        ' same value.
                        Transient1 = TransientData(0).YValue(1, 1)
                        Transient2 = TransientData(0).YValue(TransientData(0).NumDataPoints, 1)
                        If NearRealNumbers(Transient1, Transient2, 0.99999) = False Then
                            settingsWrong = True
                            ErrorMessage = "The first transient is specified to repeat, but the first and last data points are different."
                            ErrorMessage = ErrorMessage & vbCrLf
                            ErrorMessage = ErrorMessage & vbCrLf & "The first data point is " & FormatStandard(Transient1, True) & "."
                            ErrorMessage = ErrorMessage & vbCrLf & "The last data point is " & FormatStandard(Transient2, True) & "."
                        End If
                    End If
                End If
            End If
            ' Only reached when TransientSpecialCondition is 0. Otherwise the default True set at
            ' the top stands.
            SteadyTransientConsistent = Not settingsWrong
        End If

    End Function

    Public Function GetLossMultiplierFromDiameter(ByRef LocalDiamFt As Single) As Single
        'This function takes as an input diameter in feet and provides as
        'an output the interpolated loss multiplier.
        Dim unitInterpVelHead As Single
        ' In EXE_Mode errors are skipped, so a failed lookup does not raise here.
        If EXE_Mode Then On Error Resume Next
        ' The diameter arrives in feet and is scaled into the X units of the multiplier table,
        ' e.g. a factor of 12 turns 0.5 ft into 6. The factor is 0 until SetLossMultDiamUnitFactor
        ' runs, so every lookup would then be made at diameter 0.
        unitInterpVelHead = lossMultDiamUnitFactor * LocalDiamFt
        Dim multiplier As Single = mvarLossMultipliers.GetInterpolatedValue(unitInterpVelHead, 1, True, False, 0)
        ' Values below the special-output threshold are returned as the flag from
        ' GetSpecialOutputFlags(3). This test must stay ahead of the negative clamp below, or such
        ' flags would come back as 0.
        If multiplier < GetSpecialOutputFlags(0, True) Then
            GetLossMultiplierFromDiameter = GetSpecialOutputFlags(3, False)
        Else
            If multiplier < 0 Then
                GetLossMultiplierFromDiameter = 0
            Else
                GetLossMultiplierFromDiameter = multiplier
            End If
        End If

    End Function

    Public Sub SetLossMultDiamUnitFactor()
        Dim RawData As CRawDataSet
        RawData = mvarLossMultipliers
        If UnitsExist(RawData.XUnits) Then
            lossMultDiamUnitFactor = Convert_From_Feet(RawData.XUnits)
        Else
            ' Without units the table's X values are taken as feet.
            lossMultDiamUnitFactor = 1
        End If
        RawData = Nothing
    End Sub

    Private Sub CalcBaseArea()
        Dim pipeIndex, JctIndex, localPipeTag As Integer
        Dim calculatedArea, userArea As Single

        ' While LoadFlag is set the stored base area is left unchanged.
        If LoadFlag Then Exit Sub

        ' -1 stays when the units are not recognised, the connected pipe is not found, or the type
        ' is outside 0 to 5, and it is then stored as the base area.
        calculatedArea = -1
        userArea = Me.BaseAreaSqFt
        ' The sign of ParentJctIndex and of pipe numbers is dropped. An index of 0 leaves the base
        ' area unchanged.
        JctIndex = System.Math.Abs(ParentJctIndex)
        If JctIndex = 0 Then GoTo ErrorTrap

        'retrieve pipe number and find index via a tag seek if a flow reference property is
        'to be used. Otherwise set pipeIndex to the passed index
        Select Case mvarBaseAreaType
            Case 2
                If UnitsExist(mvarBaseAreaUnits) Then
                    calculatedArea = mvarBaseAreaValue * Convert_To_Feet_Squared(mvarBaseAreaUnits)
                End If
            Case 3
                If UnitsExist(mvarBaseAreaUnits) Then
                    ' Area from a diameter: 0.785398175 is pi/4, so a 2 ft diameter gives about
                    ' 3.1416 sq ft.
                    calculatedArea = 0.785398175 * (mvarBaseAreaValue * Convert_To_Feet(mvarBaseAreaUnits)) ^ 2
                End If
            Case 0, 4
                ' Types 0 and 4 take the area of the first connected pipe, 0 at diaSolver and 4 at
                ' diaSolverReduced.
                localPipeTag = System.Math.Abs(JctObj(JctIndex).PipeNumber(1))
                pipeIndex = PipeIndexFromTag(localPipeTag)
                If pipeIndex <> 0 Then
                    If (mvarBaseAreaType = 0) Then
                        calculatedArea = PipeObj(pipeIndex).Area(diaChangeEnum.diaSolver)
                    ElseIf (mvarBaseAreaType = 4) Then
                        calculatedArea = PipeObj(pipeIndex).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If
                ' The area now comes from a pipe, so the user value and units are cleared.
                mvarBaseAreaValue = 0
                mvarBaseAreaUnits = "None"
            Case 1, 5
                ' Types 1 and 5 use the second connected pipe, falling back to the first when only
                ' one pipe is attached.
                If JctObj(JctIndex).NumberOfPipes > 1 Then
                    localPipeTag = System.Math.Abs(JctObj(JctIndex).PipeNumber(2))
                Else
                    localPipeTag = System.Math.Abs(JctObj(JctIndex).PipeNumber(1))
                End If
                pipeIndex = PipeIndexFromTag(localPipeTag)
                If pipeIndex <> 0 Then
                    If (mvarBaseAreaType = 1) Then
                        calculatedArea = PipeObj(pipeIndex).Area(diaChangeEnum.diaSolver)
                    ElseIf (mvarBaseAreaType = 5) Then
                        calculatedArea = PipeObj(pipeIndex).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If
                mvarBaseAreaValue = 0
                mvarBaseAreaUnits = "None"
        End Select

        ' Assigned only when the value differs from the current base area.
        If calculatedArea <> userArea Then Me.BaseAreaSqFt = calculatedArea
ErrorTrap:
    End Sub

    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        '***************************************************************************
        '* This routine get the user defined string descriptions. The route is
        '* called in three different modes. Set PrevLineNumber = -2 to initialize
        '* other values at calling interval:
        '*      Depending on the last item on call (initialization means last
        '*      value of -2), if a return value is needed and a defined only value
        '*      is needed return the, first line with a definition in the string
        '*      DefinedString which has a matching return status to ReturnStatus.
        '*      PrevLineNumber will be set to the line number corresponding to
        '*      this return value. If no items match particular requirements, the
        '*      value of PrevLineNumber is set to zero. Otherwise, the appropriate
        '*      string is put in DefinedString and returned with the value of the
        '*      corresponding PrevLineNumber
        '* Entry parameters DefinedString & PrevLineNumber, (if = 0) calling interval
        '*                  for init
        '* Exit parameters DefinedString & PrevLineNumber
        '***************************************************************************
        Dim LCV, TempIndex, LineNumber As Integer

        If EXE_Mode Then On Error Resume Next

        ' -2 resets the list and sizes both arrays to indices 0 to 10. Entries are used from index
        ' 1.
        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        ' Any other negative value selects counting: the loop tallies matching lines, and
        ' PrevLineNumber returns the count with an empty string.
        If PrevLineNumber < 0 Then
            LineNumber = 1
        Else
            LineNumber = PrevLineNumber + 1
        End If
        ' Starting past the last line returns PrevLineNumber 0 and an empty string, which ends a
        ' walk.
        If LineNumber > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If
        TempIndex = 0
        For LCV = LineNumber To mvarNumPropDefs
            ' A ReturnStatus of 2 matches every line whatever its status.
            If mvarPropDefStatus(LCV) = ReturnStatus Or ReturnStatus = 2 Then
                If PrevLineNumber < 0 Then
                    TempIndex = TempIndex + 1
                Else
                    If DefinitionOnly = True Then
                        DefinedString = mvarPropDefString(LCV)
                    ElseIf mvarPropDefStatus(LCV) = 0 Then
                        DefinedString = mvarPropDefString(LCV) & " = Undefined"
                    Else
                        DefinedString = mvarPropDefString(LCV) & " = Defined"
                    End If
                    ' Returning this line number lets the next call resume just after it.
                    PrevLineNumber = LCV
                    Exit For
                End If
            ElseIf LCV = mvarNumPropDefs And PrevLineNumber >= 0 Then
                PrevLineNumber = 0
                DefinedString = ""
            End If
        Next LCV

        If PrevLineNumber < 0 Then
            PrevLineNumber = TempIndex
            DefinedString = ""
        End If

    End Sub

    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        'This routine restores the last Get Vars command specification
        'the input parameter determines whether or not to just Clear or to
        'set the values
        If EXE_Mode Then On Error Resume Next
        ' With ClearTempOnly only the store is dropped, and the current parameters are kept.
        If ClearTempOnly = True Then
            mvarMDStore = Nothing
        Else
            'Reset to temporary values
            ClearAllJctTypeMDParams()
            For LocIndx As Integer = 1 To mvarMDStore.NumElements
                SetJctTypeMDParam(mvarMDStore(LocIndx), True)
            Next LocIndx
        End If

    End Sub

    Public Sub MakeTempJctTypeMDSettings()
        'This routine sets up a copy of the current MD Get Vars command specification
        'into the temporary store to be used for reset within a command.
        If EXE_Mode Then On Error Resume Next
        ' The store is rebuilt from scratch, so it holds exactly the current mvarNumMDParameters
        ' entries, copied from index 1.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray
        For LocIndx As Integer = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(LocIndx), -1)
        Next LocIndx

    End Sub

    Public Sub TransferMDSettings()
        'This routine transfers the current get vars MD parameters to the
        'current object type
        Dim Jct2Jct As CJctReliefValve
        If EXE_Mode Then On Error Resume Next
        ' Parameters are copied from the shared relief valve instance in AllJctTypeObj into this
        ' object.
        Jct2Jct = AllJctTypeObj.JReliefValve
        mvarNumMDParameters = Jct2Jct.NumMDParams
        ' The array is sized to the count and filled from index 1. Index 0 is unused.
        ReDim mvarMDParameters(mvarNumMDParameters)
        For Indx As Integer = 1 To mvarNumMDParameters
            mvarMDParameters(Indx) = Jct2Jct.MDParam(Indx)
        Next Indx

        ' Releases the local reference only.
        Jct2Jct = Nothing

    End Sub


End Class
