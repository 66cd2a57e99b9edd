' Changes and copies the settings of a network junction. ChangeJctParams sends an edit request to
' one parameter by its ID. For each parameter it loads the current value into a temporary and
' passes it to the matching ChangeSingleValue, ChangeIntegerValue or ChangeStringValue helper. The
' result is written back only if LocalErr is still chngerrNone and the checks for that parameter
' pass. IDs it does not handle itself go to the junction's internal type object, which also gets
' first say on special-condition edits. CopyCostDataFrom copies cost settings from another
' junction, and dbgPrintPipeInfo checks this junction's cached pipe references against the global
' PipeObj array.
Option Strict Off
Option Explicit On

Partial Friend Class CJctCommon


    'index of PipeObj for this junction


    Public Function TransientDataExists() As Boolean
        ' When EXE_Mode is set, runtime errors are skipped instead of raised; otherwise they reach
        ' the caller.
        If EXE_Mode Then On Error Resume Next

        ' The function sets no other value, so the result is always False.
        TransientDataExists = False
    End Function

    ''' <summary>
    ''' The function returns chngerrNone on success or the first error raised. A property is
    ''' assigned only after the change helper and any checks succeed, so a failed request leaves the
    ''' junction unchanged.
    ''' </summary>
    Public Function ChangeJctParams(ByRef PrameterID As ChangeParamsEnum, _
            ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, _
            ByRef NewIntParam As Integer, ByRef NewStringParam As String) _
            As ChangeObjErrorEnum


        Dim tempSingle As Single
        Dim tempLong As Integer
        Dim tempString As String


        If EXE_Mode Then On Error Resume Next

        ' Every case must leave its outcome in LocalErr, because that is the single value returned
        ' at the end.
        Dim LocalErr As ChangeObjErrorEnum
        LocalErr = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID
            Case ChangeParamsEnum.prmPipeDesignFctAddLoss

                ' Both branches change Elevation in the same way. The edit is refused with
                ' chngerrParamNoUnits if no elevation units are set, even when the value itself
                ' was accepted.
                If JctType <> 2 Then
                    With Me
                        tempSingle = .mvarElevation
                        ChangeSingleValue(ChangeCode, NewSingleParam, tempSingle, LocalErr)
                        If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                            If UnitsExist(.mvarElevationUnits) = True Then
                                .Elevation = tempSingle
                            Else
                                LocalErr = ChangeObjErrorEnum.chngerrParamNoUnits
                            End If
                        End If
                    End With
                Else
                    ' in Reverse order, to filter error before results
                    With Me
                        If JctType = 2 Then
                            tempSingle = .mvarElevation
                            ChangeSingleValue(ChangeCode, NewSingleParam, tempSingle, LocalErr)
                            If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                                If UnitsExist(.mvarElevationUnits) = True Then
                                    .Elevation = tempSingle
                                Else
                                    LocalErr = ChangeObjErrorEnum.chngerrParamNoUnits
                                End If
                            End If
                        Else
                            LocalErr = ChangeObjErrorEnum.chngerrParamConflict
                        End If
                    End With
                End If

            Case ChangeParamsEnum.prmPipeDesignFctHT
                ' The And operates on the flag and the comparison result, so the outlet elevation
                ' can be edited only when a second elevation is in use and JctType is not 2. In
                ' every other case it is a conflict. Unlike Elevation, no units check is made
                ' here.
                If (SecondElevationUsed And (JctType <> 2)) <> 0 Then
                    ' in Reverse order, to filter error before results
                    With Me
                        tempSingle = .mvarElevationOut
                        ChangeSingleValue(ChangeCode, NewSingleParam, tempSingle, LocalErr)
                        If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                            .ElevationOut = tempSingle
                        End If
                    End With
                Else
                    LocalErr = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmPipeDesignFct
                ' in Reverse order, to filter error before results
                With Me
                    tempSingle = .DesignFactor
                    ChangeSingleValue(ChangeCode, NewSingleParam, tempSingle, LocalErr)
                    If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                        ' Zero and negative factors are refused. For example, a result of 0 gives
                        ' chngerrParamValueInvalid and the old factor is kept.
                        If tempSingle > 0.0# Then
                            .DesignFactor = tempSingle
                        Else
                            LocalErr = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                End With

            Case ChangeParamsEnum.prmPipeSpecialCond
                ' in Reverse order, to filter error before results
                With Me
                    tempLong = .mvarSpecialCondition
                    ' Special-condition edits are refused outright when the stored condition is -1
                    ' or the junction is type 11.
                    If tempLong <> -1 And .JctType <> 11 Then
                        ChangeIntegerValue(ChangeCode, NewIntParam, tempLong, LocalErr)
                        If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                            ' The new value is first passed to the type-specific handler.
                            ' SpecialCondition is assigned only if that handler also returns
                            ' chngerrNone.
                            LocalErr = .mvarInternalType.ChangeJctSpecificParams( _
                                    PrameterID, ChangeCode, NewSingleParam, _
                                    tempLong, NewStringParam)
                            If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                                .SpecialCondition = tempLong
                            End If
                        End If
                    Else
                        LocalErr = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End With
            Case ChangeParamsEnum.prmPipeName
                ' in Reverse order, to filter error before results
                With Me
                    tempString = .mvarName
                    ' Any error from the string helper is reported as chngerrParamValueInvalid,
                    ' not as the helper's own code.
                    ChangeStringValue(ChangeCode, NewStringParam, tempString, LocalErr)
                    If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                        .Name = tempString
                        ' If text slot 2 is not shown on the workspace, PutBit updates ShowNameNum
                        ' before the label is redrawn, so the new name can appear.
                        If .IsTextShownOnWksp(2) = False Then PutBit(1, 2, .ShowNameNum)
                        .UpdateJctLabel(True)
                    Else
                        LocalErr = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End With
            ' Despite the parameter ID, this case edits InitialPressure. Missing pressure units
            ' give chngerrParamValueInvalid, not chngerrParamNoUnits.
            Case ChangeParamsEnum.prmPipeInitialGuessFlowrate
                'same as temp
                ' in Reverse order, to filter error before results
                tempSingle = InitialPressure
                ChangeSingleValue(ChangeCode, NewSingleParam, tempSingle, LocalErr)
                If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                    If UnitsExist(InitialPressureUnits) = True Then
                        InitialPressure = tempSingle
                    Else
                        LocalErr = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If
            Case ChangeParamsEnum.prmJctCommInitialGuessTemperature
                'same as temp
                ' in Reverse order, to filter error before results
                tempSingle = InitialTemperature
                ' The flow is the same as for InitialPressure, but it uses the temperature value
                ' and units.
                ChangeSingleValue(ChangeCode, NewSingleParam, tempSingle, LocalErr)
                If LocalErr = ChangeObjErrorEnum.chngerrNone Then
                    If UnitsExist(InitialTemperatureUnits) = True Then
                        InitialTemperature = tempSingle
                    Else
                        LocalErr = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If
            Case Else
                ' Every other parameter ID is handled by the internal type object. The string is
                ' trimmed first, and the original integer value is passed unchanged.
                LocalErr = mvarInternalType.ChangeJctSpecificParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam.Trim)
        End Select

        ChangeJctParams = LocalErr
    End Function

    ''' <summary>
    ''' This junction's cost databases are replaced with copies of OtherJct's descriptions. Each
    ''' cost multiplier this junction tracks is set to OtherJct's value for the same type. The
    ''' maximum cost groups and service settings are copied too.
    ''' </summary>
    Private Sub CopyCostDataFrom(ByRef OtherJct As CJctCommon)
        '
        'copies various costdatabases and multipliers from another
        'jct object. Should be replaced by individual copy functions
        '
        Dim CostGpIdx As Integer
        Dim CostTypIdx As Integer
        Dim CostGpName As String
        Dim tempMult As Single


        If EXE_Mode Then On Error Resume Next
        With OtherJct
            ClearAllCostDBs(False)

            For CostGpIdx = 1 To .NumCostDBsUsed
                CostGpName = .CostDBDesc(CostGpIdx)
                AddCostDB(CostGpName, False)
            Next CostGpIdx
            ' JctType here belongs to this junction, not OtherJct. Energy cost databases are
            ' cleared and copied only for type 17.
            If JctType = 17 Then
                ClearAllCostDBs(True)
                For CostGpIdx = 1 To .NumEnergyCostDBsUsed
                    CostGpName = .EnergyCostDBDesc(CostGpIdx)
                    AddCostDB(CostGpName, True)
                Next CostGpIdx
            End If
            mvarCostMultUnits = .CostMultUnits
            ' The loop runs over this junction's own multiplier types, so a type that only
            ' OtherJct has is not copied.
            For CostTypIdx = 1 To mvarNumCostMults
                tempMult = .GetCostMult(mvarCostMultType(CostTypIdx))
                SetCostMult(mvarCostMultType(CostTypIdx), tempMult)
            Next CostTypIdx

            ' The count is reset so that the three calls below rebuild the material, installation
            ' and maintenance groups from zero.
            mvarNumMaxCostGps = 0
            SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial, _
                    .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial))
            SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation, _
                    .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation))
            SetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance, _
                    .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance))

            ServiceUnits = .ServiceUnits
            ServiceStart = .ServiceStart
            ServiceEnd = .ServiceEnd
        End With
    End Sub

    ''' <summary>
    ''' For each attached pipe, the stored pipe tag is resolved to a PipeObj index and checked
    ''' against the cached index and number. When IncludePipeObjRef is False, these checks are
    ''' skipped.
    ''' </summary>
    Public Sub dbgPrintPipeInfo(Optional ByRef IncludePipeObjRef As Boolean = True)
        'Print values kept/held for each attached pipe by this junction
        Dim errorflag As Boolean
        Dim WrongPipeNum As Boolean
        Dim PipeIdx As Integer

        Dim pIDx As Integer '--Pipe Index

        With Me
            For pIDx = 1 To .mvarNumberOfPipes


                If .mvarInternalType.JctHasPipeValues() Then

                End If

                If IncludePipeObjRef = True Then

                    PipeIdx = PipeIndexFromTag(.mvarPipeNumber(pIDx))
                    With PipeObj(PipeIdx)
                        errorflag = False
                        WrongPipeNum = False
                        ' Stored pipe numbers can carry a sign, so only the magnitude is compared.
                        ' For example, a stored -7 matches a pipe whose Number is 7.
                        If .Number <> System.Math.Abs(mvarPipeNumber(pIDx)) Then WrongPipeNum = True

                        ' errorflag marks a cached index that no longer matches the index found by
                        ' looking up the tag.
                        If PipeIdx <> mvarPipeIndex(pIDx) Then errorflag = True

                        If WrongPipeNum = True Then

                        End If
                        If errorflag = True Then

                        End If

                    End With
                End If

            Next pIDx
        End With

    End Sub


End Class
