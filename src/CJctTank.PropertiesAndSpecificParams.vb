Option Strict Off
Option Explicit On

Partial Friend Class CJctTank


    'Transient Fields:

    'Transient Event Variables (these are used to store the event data from the GIS)


    Public Property K_Out(ByVal Index As Integer) As Single
        Get
            'EXE_Mode helps determine if errors should be
            'handled in the design stage or if they should be passed up (for the GUI).
            If EXE_Mode Then On Error Resume Next
            K_Out = 0
            ' The getter returns 0 for an out-of-range index, and the setter ignores it.
            If Index >= 1 And Index <= NumJctTypePipes Then K_Out = mvarK_Out(Index)
        End Get
        Set(ByVal Value As Single)
            'See note above.
            If EXE_Mode Then On Error Resume Next
            If Index >= 1 And Index <= NumJctTypePipes Then mvarK_Out(Index) = Value
        End Set
    End Property

    Public ReadOnly Property PipeDepth(ByVal Index As Integer) As Single
        Get
            'EXE_Mode helps determine if errors should be
            'handled in the design stage or if they should be passed up (for the GUI).

            'NOTE: If using VB, comment out the On Error statement below if 'pipe units not defined'
            '      errors (20000) are not being handled!
            If EXE_Mode Then On Error Resume Next

            Dim tempDepth As Single

            ' make sure that the DEPTHUNITS array have been set to avoid a Runtime Error
            If Index >= 1 And Index <= NumJctTypePipes And UnitsExist(DepthUnits) Then
                tempDepth = Convert_To_Feet(DepthUnits) * mvarPipeDepthElev(Index)
                ' With UsePipeElevation = 1 and a parent junction, the value is measured down
                ' from the parent's first elevation. With a factor of 1, a parent elevation of
                ' 100 and a stored 12 give 88. Without a parent, the converted value is
                ' returned unchanged.
                If UsePipeElevation = 1 Then
                    If ParentJctIndex > 0 Then
                        PipeDepth = JctObj(ParentJctIndex).JctElevation(1) - tempDepth
                    Else
                        PipeDepth = tempDepth
                    End If
                Else
                    PipeDepth = tempDepth
                End If
            Else
                PipeDepth = 0
            End If
        End Get
    End Property

    Public ReadOnly Property PipeElevFt(ByVal ConnectionIndex As Integer, Optional ByVal PipeIndex As Integer = -1, Optional ByVal UpdateElevations As Boolean = False) As Single
        Get
            'NOTE: If using VB, comment out the On Error statement below if 'pipe units not defined'
            '      errors (20000) are not being handled!
            If EXE_Mode Then On Error Resume Next

            'By default, this function uses Connection Index and a Parent Junction
            'to return the elevation of the pipe in feet
            If UpdateElevations Then SetInitialElevationData()
            Dim i As Integer

            ' A PipeIndex of 0 or less means ConnectionIndex is used directly. An out-of-range
            ' ConnectionIndex returns 0.
            If PipeIndex <= 0 Then
                If ConnectionIndex >= 1 And ConnectionIndex <= NumJctTypePipes Then
                    PipeElevFt = mvarPipeElevFt(ConnectionIndex)
                End If
            Else
                ' A positive PipeIndex looks up that pipe's position in the parent junction's
                ' pipe list and uses the position as the connection index here. This tank's
                ' per-connection arrays must therefore follow the parent's pipe order. With no
                ' parent, or no match, the result is 0.
                If ParentJctIndex > 0 Then
                    With JctObj(Me.ParentJctIndex)
                        For i = 1 To .NumberOfPipes
                            'Get the junction's index within its Parent Junction
                            'Check to see if the parent junction lists this as its connection pipe
                            If .PipeIndex(i) = PipeIndex Then
                                'If so, get the pipe elevation at that connection
                                PipeElevFt = mvarPipeElevFt(i)
                                Exit For
                            End If
                        Next i
                    End With
                End If

            End If
        End Get
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            'NOTE: If using VB, comment out the On Error statement below if 'pipe units not defined'
            '      errors (20000) are not being handled!
            If EXE_Mode Then On Error Resume Next

            mvarOptimizeFlag = Value
        End Set
    End Property

    Public ReadOnly Property PipeDepthFt(ByVal ConnectionIndex As Integer, Optional ByVal PipeIndex As Integer = -1) As Single
        Get
            'NOTE: If using VB, comment out the On Error statement below if 'pipe units not defined'
            '      errors (20000) are not being handled!
            If EXE_Mode Then On Error Resume Next

            Dim i As Integer

            If PipeIndex <= 0 Then
                If ConnectionIndex >= 1 And ConnectionIndex <= NumJctTypePipes Then
                    PipeDepthFt = mvarPipeDepthFt(ConnectionIndex)
                End If
            Else
                If ParentJctIndex > 0 Then
                    With JctObj(Me.ParentJctIndex)
                        For i = 1 To .NumberOfPipes
                            'Get the junction's index within its Parent Junction
                            'Check to see if the parent junction lists this as its connection pipe
                            If .PipeIndex(i) = PipeIndex Then
                                'If so, get the pipe depth at that connection
                                PipeDepthFt = mvarPipeDepthFt(i)
                                Exit For
                            End If
                        Next i
                    End With
                End If
            End If
        End Get
    End Property

    Public Property LiquidElevationFt(ByVal LiqLevelType As LiqLevelEnum) As Single
        Get
            ' With DifferenceMethod 0 or TankType 0 there is only one level. LiqLevelType is
            ' ignored and the stored value is returned.
            If TransientControl.DifferenceMethod = 0 Or Me.TankType = 0 Then
                LiquidElevationFt = mvarLiquidElevationFt
            Else
                Select Case LiqLevelType
                    Case LiqLevelEnum.LiqLevelInitial
                        LiquidElevationFt = mvarLiquidElevationPreviousTimeFt
                    Case LiqLevelEnum.LiqLevelHydro
                        LiquidElevationFt = mvarLiquidElevationFt
                    Case LiqLevelEnum.LiqLevelAll
                        ' LiqLevelAll has no single value to return, so it only calls WriteLog
                        ' and the result stays 0.
                        WriteLog()
                End Select
            End If
        End Get
        Set(ByVal Value As Single)
            ' In the single-level case both the previous-time and current values are written,
            ' so they never diverge.
            If TransientControl.DifferenceMethod = 0 Or Me.TankType = 0 Then
                mvarLiquidElevationPreviousTimeFt = Value
                mvarLiquidElevationFt = Value
            Else
                ' LiqLevelInitial writes the previous-time level, LiqLevelHydro writes the
                ' current level, and LiqLevelAll writes both.
                Select Case LiqLevelType
                    Case LiqLevelEnum.LiqLevelInitial
                        mvarLiquidElevationPreviousTimeFt = Value
                    Case LiqLevelEnum.LiqLevelHydro
                        mvarLiquidElevationFt = Value
                    Case LiqLevelEnum.LiqLevelAll
                        mvarLiquidElevationPreviousTimeFt = Value
                        mvarLiquidElevationFt = Value
                End Select
            End If
        End Set
    End Property

    Public Property LiquidHeightFt(ByVal LiqLevelType As LiqLevelEnum) As Single
        Get
            ' Same level rules as LiquidElevationFt, applied to the liquid height.
            If TransientControl.DifferenceMethod = 0 Or Me.TankType = 0 Then
                LiquidHeightFt = mvarLiquidHeightFt
            Else
                Select Case LiqLevelType
                    Case LiqLevelEnum.LiqLevelInitial
                        LiquidHeightFt = mvarLiquidHeightPreviousTimeFt
                    Case LiqLevelEnum.LiqLevelHydro
                        LiquidHeightFt = mvarLiquidHeightFt
                    Case LiqLevelEnum.LiqLevelAll
                        ' LiqLevelAll only calls WriteLog here, and the returned height stays
                        ' 0.
                        WriteLog()
                End Select
            End If

        End Get
        Set(ByVal Value As Single)
            If TransientControl.DifferenceMethod = 0 Or Me.TankType = 0 Then
                mvarLiquidHeightPreviousTimeFt = Value
                mvarLiquidHeightFt = Value
            Else
                Select Case LiqLevelType
                    Case LiqLevelEnum.LiqLevelInitial
                        mvarLiquidHeightPreviousTimeFt = Value
                    Case LiqLevelEnum.LiqLevelHydro
                        mvarLiquidHeightFt = Value
                    Case LiqLevelEnum.LiqLevelAll
                        mvarLiquidHeightPreviousTimeFt = Value
                        mvarLiquidHeightFt = Value
                End Select
            End If

        End Set
    End Property

    ''' <summary>
    ''' The event accessors do no bounds check. The arrays must already be dimensioned, and an
    ''' index outside them raises an error even in EXE_Mode.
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
    ''' Stored as Integer but exposed as Boolean. With Option Strict Off, True is stored as -1
    ''' and False as 0, and any nonzero stored value reads back as True.
    ''' </summary>
    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = mvarRepeatTransient(Index)
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = Value
        End Set
    End Property


    Public Property TankVolumeData() As CRawDataSet
        Get
            TankVolumeData = mvarTankVolumeData
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTankVolumeData = Value
        End Set
    End Property


    Public Sub TransientUpdate()

    End Sub

    ''' <summary>
    ''' Each branch copies the current value, lets ChangeSingleValue or ChangeIntegerValue apply
    ''' ChangeCode and the new value to the copy, and commits only if both the change and the
    ''' range check succeed. A rejected edit leaves the field untouched.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum


        Dim TempSingle As Single
        Dim TempInt As Integer
        Dim TempString As String
        Dim TempSingle2 As Single

        'EXE_Mode helps determine if errors should be
        'handled in the design stage or if they should be passed up (for the GUI).
        If EXE_Mode Then On Error Resume Next
        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
        Select Case PrameterID
            Case ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 locks the level, and any edit is refused as invalid.
                If OptimizeFlag <> -1 Then
                    TempInt = OptimizeFlag
                    ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        ' Only 0, 2 and 3 are accepted, so 1 is rejected even though it is in
                        ' range.
                        Select Case TempInt
                            Case 0, 2, 3
                                OptimizeFlag = TempInt
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case ChangeParamsEnum.prmJctTankSurfPres
                TempSingle = SurfacePressure
                ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    ' Positive values are stored directly. A zero or negative entry is kept
                    ' only if ConvertPressure gives a positive value in psia. The stored value
                    ' stays in the original units, not the converted one.
                    If TempSingle > 0 Then
                        SurfacePressure = TempSingle
                    Else
                        TempSingle2 = ConvertPressure(TempSingle, SurfacePressureUnits, "psia", -1)
                        If TempSingle2 > 0 Then
                            SurfacePressure = TempSingle
                        Else
                            ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                End If
            Case ChangeParamsEnum.prmJctTankTemp
                'The Temperature field shouldn't be settable for a tank if heat transfer is not modeled
                If OUTPUT.IsHeatTransferModeled Then
                    TempSingle = Temperature
                    ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        ' Same rule as surface pressure: a non-positive entry is kept only if
                        ' its value in deg. R is positive.
                        If TempSingle > 0 Then
                            Temperature = TempSingle
                        Else
                            TempSingle2 = ConvertTemperature(TempSingle, TemperatureUnits, "deg. R")
                            If TempSingle2 > 0 Then
                                Temperature = TempSingle
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ChangeParamsEnum.prmJctTankLiqSurfElev
                TempSingle = LiquidElevation
                ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    ' Zero is rejected along with negative elevations.
                    If TempSingle > 0 Then
                        LiquidElevation = TempSingle
                    Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If
            Case ChangeParamsEnum.prmJctTankLiqSurfType
                ' Surface type, bottom elevation and area can only be edited for a transient
                ' XTS analysis and a tank whose TankType is not 0. Otherwise the edit is a
                ' conflict.
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    If Me.TankType = 0 Then
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    Else
                        TempInt = LiquidSurfaceType
                        ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            ' Only 0 and 1 are accepted as surface types.
                            If TempInt = 0 Or TempInt = 1 Then
                                LiquidSurfaceType = TempInt
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ChangeParamsEnum.prmJctTankBottomElev
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    If Me.TankType = 0 Then
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    Else
                        TempSingle = TankElevationBottom
                        ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            ' The bottom elevation must be strictly positive.
                            If TempSingle > 0 Then
                                TankElevationBottom = TempSingle
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If
            Case ChangeParamsEnum.prmJctTankArea
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    If Me.TankType = 0 Then
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    Else
                        TempSingle = TankArea
                        ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            ' The area must be strictly positive, since 0 would leave no
                            ' nominal area.
                            If TempSingle > 0 Then
                                TankArea = TempSingle
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If
            ' Parameters that are not tank-specific are reported as invalid IDs, so callers
            ' can route them elsewhere.
            Case Else
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID
        End Select

    End Function

    'Modeled after function in CPipe
    Function RemoveNonCustomData(ByRef InString As String) As String

        Dim FirstNLFieldPos As Integer
        Dim Sep As sepTypeEnum


        'The <> field can help separate custom from non-custom data.  This function removes the input
        'data located on the same line and after a <> field.  Note that <>; is sometimes used and will
        'return data missing a field if the field following exists.

        'EXE_Mode helps determine if errors should be
        'handled in the design stage or if they should be passed up (for the GUI).
        If EXE_Mode Then On Error Resume Next

        ' The input is returned unchanged apart from what NullFieldInString does at field
        ' position 2 with comma separators.
        RemoveNonCustomData = InString
        FirstNLFieldPos = 2
        Sep = sepTypeEnum.SepTypeComma

        RemoveNonCustomData = NullFieldInString(RemoveNonCustomData, FirstNLFieldPos, Sep)
    End Function

    'Modeled after function in CPipe
    Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)

        Dim NumPropDefsFound As Integer
        Dim StartIndex As Integer
        Dim tempIndex As Integer


        'EXE_Mode helps determine if errors should be
        'handled in the design stage or if they should be passed up (for the GUI).
        If EXE_Mode Then On Error Resume Next

        'initialize the field - should be called at start of results summary
        'create arrays to store the PropDef strings and their status values

        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        'Get the coming line number to look at
        If PrevLineNumber < 0 Then
            StartIndex = 1
        Else
            StartIndex = PrevLineNumber + 1
        End If

        If StartIndex > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        'loop through properties beginning with starting array index.
        'this loop processes "All" types, which is only possible if all error conditions
        '       are also being displayed

        NumPropDefsFound = 0

        ' Each call returns at most one matching entry and leaves its index in PrevLineNumber,
        ' so the next call resumes after it. When nothing is left, PrevLineNumber becomes 0
        ' and DefinedString is empty. Callers should stop on the empty string, since 0 would
        ' restart the scan at index 1.
        For tempIndex = StartIndex To mvarNumPropDefs
            'if this property has ALL (2) or the status specified, process it
            If mvarPropDefStatus(tempIndex) = ReturnStatus Or ReturnStatus = 2 Then
                If PrevLineNumber < 0 Then
                    NumPropDefsFound = NumPropDefsFound + 1
                Else

                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(tempIndex)
                    Else
                        ' Only status 0 is reported as Undefined, so an entry with status 2
                        ' (not needed) is shown as Defined.
                        If mvarPropDefStatus(tempIndex) = 0 Then
                            DefinedString = mvarPropDefString(tempIndex) & " = " & "Undefined"
                        Else
                            DefinedString = mvarPropDefString(tempIndex) & " = " & "Defined"
                        End If
                    End If

                    PrevLineNumber = tempIndex
                    Exit For
                End If

                'if no values remain to be processed
            Else
                If tempIndex = mvarNumPropDefs And PrevLineNumber >= 0 Then
                    PrevLineNumber = 0
                    DefinedString = ""
                End If
            End If

        Next tempIndex


        ' Still negative here means count mode finished without the last-index reset, and the
        ' count is handed back in PrevLineNumber.
        If PrevLineNumber < 0 Then
            PrevLineNumber = NumPropDefsFound
            DefinedString = ""
        End If

    End Sub


    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)

        Dim i As Integer

        'MDParam definition is a status storage at record index rather than
        'storage to be picked up by run.
        'This function removes all possible multi-diameter settings.

        'EXE_Mode helps determine if errors should be
        'handled in the design stage or if they should be passed up (for the GUI).
        If EXE_Mode Then On Error Resume Next

        ' ClearTempOnly discards the snapshot without touching the current settings. A later
        ' full reset then has no store to read from.
        If ClearTempOnly Then
            'since all settings are retained as part of the mvarMDStore array
            'just kill the array to clear the temp store
            mvarMDStore = Nothing
            Exit Sub
        End If

        'removes all possible MD parameter settings
        ClearAllJctTypeMDParams()


        'then resets all of the previously set parameters in this case
        With mvarMDStore
            For i = 1 To .NumElements

                'need to use TRUE for setup (copy) and False for pickup (reset)
                Call SetJctTypeMDParam(.Element(i), True)

            Next i
        End With

    End Sub

    Public Sub MakeTempJctTypeMDSettings()

        Dim i As Integer

        'EXE_Mode helps determine if errors should be
        'handled in the design stage or if they should be passed up (for the GUI).
        If EXE_Mode Then On Error Resume Next

        ' A fresh store replaces any earlier snapshot, so only the parameters present now are
        ' restored by ResetJctTypeMDToTempSettings.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        ' mvarMDParameters is read from index 1 to mvarNumMDParameters. Index 0 is not copied.
        For i = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(CInt(i)), -1)
        Next i

    End Sub

    ''' <summary>
    ''' Sets each connection's pipe depth in feet (from PipeDepth) and its elevation, the parent
    ''' junction's first elevation less that depth.
    ''' </summary>
    Private Sub SetInitialElevationData()
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        For i = 1 To NumJctTypePipes
            mvarPipeDepthFt(i) = PipeDepth(i)
            If ParentJctIndex > 0 Then
                mvarPipeElevFt(i) = JctObj(ParentJctIndex).JctElevation(1) - mvarPipeDepthFt(i)
            End If
        Next i
    End Sub

End Class
