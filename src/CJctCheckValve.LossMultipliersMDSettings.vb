' Provides the check valve junction's parameter editing, its diameter-keyed multiplier table, the
' solver loss-factor update, base-area selection, the property-definition listing and the
' MD-parameter snapshot and restore. Multiplier rows go in through AddLossMultiplier_Arrow and are
' read back by the four Get*MultiplierFromDiameter functions, which scale a diameter in feet by
' lossMultDiamUnitFactor; SetLossMultDiamUnitFactor must therefore run after the table's X units
' are known. UpdateLossFactor relies on BaseAreaSqFt, which CalcBaseArea sets, and stores the
' multipliers that the CdAMultiplier, FLMultiplier and IDMultiplier properties report.
' MakeTempJctTypeMDSettings takes the snapshot that ResetJctTypeMDToTempSettings later restores or
' discards.
Option Strict Off
Option Explicit On
Imports System.Math
Imports Arro
Imports EpanetClass
Imports MSXClass
Imports TransientClass

Partial Friend Class CJctCheckValve


    ''' <summary>
    ''' Applies one parameter change and reports the outcome as a ChangeObjErrorEnum. Nearly every
    ''' branch copies the current field into a temporary, lets CommonNumbers apply ChangeCode with
    ''' the new value to that copy, and writes the field back only when the status is still
    ''' chngerrNone, so a rejected change leaves the object unchanged. A parameter that does not
    ''' belong to the current ValveInertiaModel returns chngerrParamConflict. An ID with no case
    ''' here returns chngerrInvalidParamID.
    ''' </summary>
    Public Function ChangeJctSpecificParams(ByRef PrameterID As COMPDATA.ChangeParamsEnum, ByRef ChangeCode As COMPDATA.ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As COMPDATA.ChangeObjErrorEnum
        Dim RetStatus As COMPDATA.ChangeObjErrorEnum
        ' In EXE_Mode a runtime error moves on to the next statement, so RetStatus keeps whichever
        ' value was last assigned before the failing step.
        If EXE_Mode Then On Error Resume Next
        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone
        Dim temp_int As Integer
        Dim temp_single As Single
        Select Case PrameterID
            'pipe
            Case COMPDATA.ChangeParamsEnum.prmPipeSpecialCond
                temp_int = NewIntParam
                ' Only checks the value: 0, 1 and 2 are accepted, but nothing is stored on the
                ' object.
                If temp_int = 0 Or temp_int = 1 Or temp_int = 2 Then
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                End If
            Case COMPDATA.ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 blocks any change to the optimization level, whatever
                ' value is requested.
                If Me.OptimizeFlag <> -1 Then
                    temp_int = Me.OptimizeFlag
                    CommonNumbers.ChangeIntegerValue(ChangeCode, NewIntParam, temp_int, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        ' Only levels 0, 2 and 3 are stored. A result of 1 or anything else is
                        ' rejected, and OptimizeFlag keeps its old value.
                        Select Case temp_int
                            Case 0, 2, 3
                                Me.OptimizeFlag = temp_int
                            Case Else
                                RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                End If


            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvLossValue
                ' A loss value applies only to loss types 0, 1 and 7. The other types hold their
                ' loss data elsewhere, so they report a conflict.
                Select Case Me.LossType
                    Case 0, 1, 7 'constant, factor, Kv
                        temp_single = Me.LossValueUser
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                        If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                            ' Strictly positive values are always accepted. Zero is allowed only
                            ' for loss type 1; for example, 0 with type 0 returns
                            ' chngerrParamValueInvalid, and a negative value is rejected for every
                            ' type.
                            If temp_single > 0 Then
                                Me.LossValueUser = temp_single
                            ElseIf temp_single = 0 And Me.LossType = 1 Then
                                Me.LossValueUser = temp_single
                            Else
                                RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    Case Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End Select


            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvFBArea
                ' Swing-check and translating-disk models keep separate disk-area fields, so the
                ' field that changes follows the inertia model. Any other model returns a
                ' conflict.
                Select Case Me.ValveInertiaModel
                    Case checkvalveInertiaType.SwingCheck
                        temp_single = Me.DiskAreaUser
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                        If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                            Me.DiskAreaUser = temp_single
                        Else
                            RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    Case checkvalveInertiaType.TranslatingDisk
                        temp_single = Me.DiskAreaUser_Trans
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                        If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                            Me.DiskAreaUser_Trans = temp_single
                        Else
                            RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    Case Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End Select

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvEstVelDecelerationInterval
                ' Changing the deceleration window is allowed only for the CloseOnDeceleration
                ' model. The single-field branches that follow use the same pattern, each gated by
                ' its own inertia model.
                If Me.ValveInertiaModel = checkvalveInertiaType.CloseOnDeceleration Then
                    temp_single = Me.DecelWindowSize
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.DecelWindowSize = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvFBSwingDistanceToCG
                If Me.ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                    temp_single = Me.LengthToCGUser
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.LengthToCGUser = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvCustomVelForwardCloseVelocity
                If Me.ValveInertiaModel = checkvalveInertiaType.Traditional Then
                    temp_single = Me.CloseVelocity
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.CloseVelocity = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvFBSwingInertia
                If Me.ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                    temp_single = Me.DiskInertiaUser
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.DiskInertiaUser = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvFBTransMaxLength
                If Me.ValveInertiaModel = checkvalveInertiaType.TranslatingDisk Then
                    temp_single = Me.MaxTravelLengthUser
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.MaxTravelLengthUser = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvEstVelMinVelocityToOpen
                ' Both conditions must hold: the CloseOnDeceleration model and NonDimensional
                ' performance data. Either one alone gives a conflict.
                If Me.ValveInertiaModel = checkvalveInertiaType.CloseOnDeceleration And Me.PerformanceDataType = checkvalvePerformanceDataType.NonDimensional Then
                    temp_single = Me.MinFullOpenVelocityUser
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.MinFullOpenVelocityUser = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvCustomVelPressureToOpen
                If Me.ValveInertiaModel = checkvalveInertiaType.Traditional Then
                    temp_single = Me.DeltaPressure
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.DeltaPressure = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvFBSpringConst
                Select Case Me.ValveInertiaModel
                    Case checkvalveInertiaType.SwingCheck
                        ' The swing-check spring constant can be edited only when its unit string
                        ' is recognised by UnitsExist. The translating-disk spring constant below
                        ' has no such check.
                        If UnitsExist(Me.SpringConstantUserUnits) = True Then
                            temp_single = Me.SpringConstantUser
                            CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                            If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                                Me.SpringConstantUser = temp_single
                            Else
                                RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        Else
                            RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                        End If
                    Case checkvalveInertiaType.TranslatingDisk
                        temp_single = Me.SpringConstantUser_Trans
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                        If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                            Me.SpringConstantUser_Trans = temp_single
                        Else
                            RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    Case Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End Select

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvFBTransSpringForce
                If Me.ValveInertiaModel = checkvalveInertiaType.TranslatingDisk Then
                    temp_single = Me.ValveClosedForceUser
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.ValveClosedForceUser = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvFBSwingSpringTorque
                ' The closed torque has the same gate as the swing spring constant: swing-check
                ' model and a recognised spring-constant unit.
                If Me.ValveInertiaModel = checkvalveInertiaType.SwingCheck And UnitsExist(Me.SpringConstantUserUnits) = True Then
                    temp_single = Me.ValveClosedTorqueUser
                    CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                    If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                        Me.ValveClosedTorqueUser = temp_single
                    Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                Else
                    RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case COMPDATA.ChangeParamsEnum.prmJctCheckVlvFBWeight
                Select Case Me.ValveInertiaModel
                    Case checkvalveInertiaType.SwingCheck
                        temp_single = Me.DiskWeightUser
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                        If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                            Me.DiskWeightUser = temp_single
                        Else
                            RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    Case checkvalveInertiaType.TranslatingDisk
                        temp_single = Me.DiskWeightUser_Trans
                        CommonNumbers.ChangeSingleValue(ChangeCode, NewSingleParam, temp_single, RetStatus)
                        If RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrNone Then
                            Me.DiskWeightUser_Trans = temp_single
                        Else
                            RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    Case Else
                        RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrParamConflict
                End Select
            ' Any parameter ID outside the check-valve and pipe cases above falls through to here.
            Case Else
                RetStatus = COMPDATA.ChangeObjErrorEnum.chngerrInvalidParamID
        End Select


        Return RetStatus

    End Function

    ''' <summary>
    ''' Returns InString unchanged, plus, when present, the text between the check-valve constraint
    ''' markers, appended after a run of five Eol separators. The input is not trimmed.
    ''' </summary>
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        ' LOOK FOR 5 DB SEPARATORS WHICH BOUND CUSTOM DATA EX:    ^^^^^[BLAH]^^^^^  
        If EXE_Mode Then On Error Resume Next
        Dim DBSeps As String = Eol & Eol & Eol & Eol & Eol
        Dim myCustomData As String

        RemoveNonCustomData = InString

        ' RemoveNonDBString pulls out the text bounded by the two marker lines.
        myCustomData = RemoveNonDBString("Check Valve Constraints Start", "Check Valve Constraints End", InString)

        ' The separator and extracted block are appended only when something was found, so input
        ' without the markers is returned as is.
        If Len(myCustomData) > 0 Then RemoveNonCustomData = RemoveNonCustomData & DBSeps & myCustomData

    End Function

    ''' <summary>
    ''' Appends a trimmed constraint name to a 1-based array. Empty or Nothing names are ignored and
    ''' the count is not changed.
    ''' </summary>
    Public Sub AddConstraint(ByRef Name As String)
        If EXE_Mode Then On Error Resume Next

        If Name = "" OrElse Name Is Nothing Then Exit Sub

        mvarNumConstraints = mvarNumConstraints + 1

        ' Grows the array by one slot per call and keeps the earlier names. Slot 0 is never
        ' filled.
        ReDim Preserve mvarConstraintName(mvarNumConstraints)

        mvarConstraintName(mvarNumConstraints) = Trim(Name)
    End Sub

    ''' <summary>
    ''' Appends one (Time, Trans) point to the transient series at Index.
    ''' </summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)
        If EXE_Mode Then On Error Resume Next
        Dim Ret As Integer
        With mvarTransientData(Index)
            ' The -2 argument makes column 1 start a new entry. The returned status is not
            ' checked.
            Ret = .AddXYData(Time, Trans, 1, -2, False)
        End With
    End Sub

    ''' <summary>
    ''' Adds one diameter row to the multiplier table across eight columns. The odd columns hold
    ''' multipliers, read back by the Get*FromDiameter functions (1 loss, 3 CdA, 5 FL, 7 ID); the
    ''' even columns hold the matching actual values. The first call starts the row and returns
    ''' Ret1, which every later call passes so its column joins that same row. When the optional
    ''' arguments are left out, FL values and the ID multiplier are 1 and the ID actual value is 0.
    ''' </summary>
    Public Sub AddLossMultiplier_Arrow(ByVal Diam As Single, ByVal Multiplier As Single, ByVal LossActual As Single, ByVal CdAMultiplier As Single, ByVal CdAActual As Single, Optional ByVal FLMultiplier As Single = 1.0F, Optional ByVal FLActual As Single = 1.0F, Optional ByVal IDMultiplier As Single = 1.0F, Optional ByVal IDActual As Single = 0.0F)
        If EXE_Mode Then On Error Resume Next
        Dim Ret1, Ret2 As Integer
        With mvarLossMultipliers
            'PD
            Ret1 = .AddXYData(Diam, Multiplier, 1, -2, False)
            'LTot_Actual
            Ret2 = .AddXYData(Diam, LossActual, 2, Ret1, False)
            'CdA_Mult
            Ret2 = .AddXYData(Diam, CdAMultiplier, 3, Ret1, False)
            'CdA_Actual
            Ret2 = .AddXYData(Diam, CdAActual, 4, Ret1, False)
            'FL_Mult
            Ret2 = .AddXYData(Diam, FLMultiplier, 5, Ret1, False)
            'FL_Actual
            Ret2 = .AddXYData(Diam, FLActual, 6, Ret1, False)
            'ID_Mult
            Ret2 = .AddXYData(Diam, IDMultiplier, 7, Ret1, False)
            'ID_Actual
            Ret2 = .AddXYData(Diam, IDActual, 8, Ret1, False)
        End With
    End Sub

    ''' <summary>
    ''' Recomputes the solver restriction data for this valve from the base area and the multiplier
    ''' table. For loss types 0 and 7 it also computes the piping geometry factor FP and the
    ''' adjusted XtpSolver, using the reduced diameters of the adjoining pipes. Nothing is changed
    ''' when there is no parent junction.
    ''' </summary>
    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As GlobalMod.diaChangeEnum = GlobalMod.diaChangeEnum.diaInput)
        ' ----------------------------------------------------------------------------
        ' DECLARATIONS
        ' ----------------------------------------------------------------------------
        Dim JNum As Integer
        Dim d1 As Single
        Dim d2 As Single
        Dim MaxD As Single
        Dim Kr As Single
        Dim Kc As Single
        Dim C1 As Single
        Dim C2 As Single

        ' ParentJctIndex may be negative; only its magnitude is used as the junction index.
        JNum = System.Math.Abs(ParentJctIndex)
        If JNum = 0 Then Exit Sub
        'valve not simulated
        ZetaSum = 0.0#
        ' ZetaSum and FP are reset on every call. When the base area is zero or negative, the
        ' caller sees ZetaSum 0 and FP 1.
        FP = 1.0#
        ' A non-positive base area, such as the -1 that CalcBaseArea can write, skips every
        ' multiplier lookup.
        If mvarBaseAreaSqFt > 0.0# Then
            'net area ratio used to calculate restricted area from user area and ratio
            'Calculate restricted area, Xs, for nonzero BaseArea
            With JctObj(JNum)
                ' MaxD is the diameter of a circle whose area is BaseArea divided by
                ' BaseAreaRatio. For example, 0.7854 sq ft with ratio 1 gives 1 ft, and with ratio
                ' 4 gives 0.5 ft.
                MaxD = CommonNumbers.Sqrt(4 * mvarBaseAreaSqFt / .BaseAreaRatio / PI)
            End With
            mvarLossMultiplierValue = Me.GetLossMultiplierFromDiameter(MaxD)
            ' A table result of zero or less (a getter returns 0 for negative entries) is replaced
            ' by 1, so a missing table leaves values unscaled.
            If mvarLossMultiplierValue <= 0.0# Then mvarLossMultiplierValue = 1.0#
            ' The CdA multiplier scales RestrictedAreaSqFt before it is handed to the junction
            ' through CdASolverSet.
            mvarCdAMultiplierValue = Me.GetCdAMultiplierFromDiameter(MaxD)
            If mvarCdAMultiplierValue <= 0.0# Then mvarCdAMultiplierValue = 1.0#

            'Assign adjusted cda to AreaRes
            JctObj(JNum).CdASolverSet(RestrictedAreaSqFt * mvarCdAMultiplierValue)

            mvarFLMultiplierValue = Me.GetFLMultiplierFromDiameter(MaxD)
            If mvarFLMultiplierValue <= 0.0# Then mvarFLMultiplierValue = 1.0#
            mvarIDMultiplierValue = Me.GetIDMultiplierFromDiameter(MaxD)
            If mvarIDMultiplierValue <= 0.0# Then mvarIDMultiplierValue = 1.0#

            'Xt is based on the restricted area, AreaRes
            If LossType = 0 Or LossType = 7 Then
                'adjust Cda and Xt for AreaRes, not just SelectedArea
                XtSolver = RestrictedArea * mvarCdAMultiplierValue

                ' XtpSolver starts equal to XtSolver and keeps that value unless a positive
                ' ZetaSum leads to the adjustment below.
                XtpSolver = XtSolver
                Kr = 0.0#
                Kc = 0.0#
                C1 = 0.0#
                C2 = 0.0#
                ' Both diameters default to the valve's own IDSolver. A neighbouring pipe that
                ' cannot be found therefore gives a ratio of 1 and no expansion or contraction
                ' loss from that side.
                If IDSolver > 0.0# Then
                    d1 = IDSolver
                    d2 = IDSolver
                    'd1 = upstream pipe - pipe 1
                    Dim CNumD1, CNumD2 As Integer
                    ' Pipe 1 is looked up whenever the junction has a pipe; pipe 2 is looked up
                    ' only when it has exactly two. Otherwise CNumD2 stays 0.
                    If (JctObj(JNum).NumberOfPipes >= 1) Then
                        CNumD1 = PipeIndexFromTag(JctObj(JNum).PipeNumber(1))
                    End If
                    If (JctObj(JNum).NumberOfPipes = 2) Then
                        CNumD2 = PipeIndexFromTag(JctObj(JNum).PipeNumber(2))
                    End If

                    Dim CNumU, CNumD As Integer
                    ' The pipe whose OutputFlowPipe is non-negative is taken as upstream, and the
                    ' other as downstream.
                    If PipeObj(CNumD1).OutputFlowPipe >= 0 Then
                        CNumU = CNumD1
                        CNumD = CNumD2

                    Else
                        CNumD = CNumD1
                        CNumU = CNumD2
                    End If


                    With PipeObj(CNumU)
                        ' The re-check decides which side feeds d1 (used in Kr and C2) and which
                        ' feeds d2 (used in Kc and C1). A downstream index of 0 leaves the default
                        ' IDSolver in place.
                        If .OutputFlowPipe >= 0 Then
                            'd1 is upstream "teed" pipe
                            d1 = .IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced)
                            If CNumD > 0 Then
                                d2 = PipeObj(CNumD).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced)
                            End If
                        Else
                            'd1 is downstream "real pipe" 
                            d2 = .IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced)
                            If CNumD > 0 Then
                                d1 = PipeObj(CNumD).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced)
                            End If

                        End If

                    End With


                    'pipe 1 is building pipe connected directly to CV
                    If d1 > 0.0# Then
                        ' Contraction term from the ratio r = IDSolver/d1: Kr = 0.5(1 - r²)², C2 =
                        ' 1 - r⁴. A non-positive d1 falls back to the r = 0 limits, 0.5 and 1.
                        Kr = 0.5 * (1.0# - Abs(IDSolver / d1) ^ 2) ^ 2
                        C2 = 1.0# - Abs(IDSolver / d1) ^ 4
                    Else
                        Kr = 0.5
                        C2 = 1.0#
                    End If

                    'pipe 2 connected to pipe 1
                    If d2 > 0.0# Then
                        ' Expansion term from r = IDSolver/d2: Kc = (1 - r²)², C1 = 1 - r⁴. A
                        ' non-positive d2 falls back to 1 and 1.
                        Kc = (1.0# - Abs(IDSolver / d2) ^ 2) ^ 2
                        C1 = 1.0# - Abs(IDSolver / d2) ^ 4
                    Else
                        Kc = 1.0#
                        C1 = 1.0#
                    End If
                    ' Example with IDSolver 0.5 ft and d1 = d2 = 1 ft: r² = 0.25 and r⁴ = 0.0625,
                    ' so Kr = 0.28125, Kc = 0.5625 and C2 = C1 = 0.9375. That gives ZetaSum =
                    ' 0.84375. When d1 equals d2 the C terms cancel, and equal diameters
                    ' throughout give 0.
                    ZetaSum = Kr + Kc + C2 - C1
                    ' Compute FP and Xtp
                    FP = 1.0#
                    ' With no fitting loss, FP stays 1 and XtpSolver stays equal to XtSolver.
                    If ZetaSum > 0.0# Then
                        'use inch pound units
                        Dim Q1, Nu As Single
                        'water
                        Nu = 890.0#
                        'check valve equivalent - never a rate table
                        Q1 = LossValueUser * mvarLossMultiplierValue
                        ' Q1 is the user loss value times the table multiplier. Loss type 7 is
                        ' first converted from Kv to Cv so that the formula below always receives
                        ' a Cv.
                        If LossType = 7 Then
                            Q1 = UNITS.Kv_To_Cv(Q1)
                        End If
                        'gpm
                        'for imperial, converts ft/sec to gpm
                        'gpm
                        Dim PipeD_Inches As Single
                        ' Dividing feet by 0.08333333 (1/12) gives inches; 0.5 ft becomes 6 in.
                        PipeD_Inches = IDSolver / 0.08333333
                        ' FP = 1/√(1 + ZetaSum/Nu·(Q1/D²)²) with D in inches. For example, ZetaSum
                        ' 0.84375, Q1 100 and D 6 give (100/36)² ≈ 7.716, a term ≈ 0.00732 and FP
                        ' ≈ 0.9964.
                        FP = 1.0# / (1.0# + ZetaSum / Nu * (Q1 / PipeD_Inches ^ 2) ^ 2) ^ 0.5
                        Dim dens As Single
                        dens = 1000
                        ' Adjusts XtSolver by FP² and by the upstream terms Kr + C2 with a divisor
                        ' of 1000. With FP near 1 and small terms, XtpSolver stays close to
                        ' XtSolver.
                        XtpSolver = XtSolver / FP ^ 2 / (1 + XtSolver * (Kr + C2) / dens * (Q1 / PipeD_Inches ^ 2) ^ 2)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the value only for loss types 0, 7 and 1. For any other type mvarSolverLossValue
    ''' keeps its previous value.
    ''' </summary>
    Public Sub SetSolverLossValue(ByRef NewValue As Double)
        Select Case LossType
            Case 0
                mvarSolverLossValue = NewValue
            Case 7
                mvarSolverLossValue = NewValue
            Case 1
                mvarSolverLossValue = NewValue
        End Select
    End Sub

    'Multipler table value if it is present
    'Does not include unit factor for input of mvar
    Public Function GetLossMultiplierFromDiameter(ByRef LocalDiamFt As Single) As Single
        'Use Multipliers X-Y data
        If EXE_Mode Then On Error Resume Next
        ' Reads column 1 (loss multiplier) at a diameter converted from feet to the table's X
        ' units. A result below the special-output threshold is replaced by the flag value for
        ' status 3, a negative result becomes 0, and anything else is returned as read.
        ' UpdateLossFactor later turns the 0 into 1.
        Dim RetStat As Integer
        Dim Temp As Single
        Dim D As Single

        'convert to units used in table
        D = lossMultDiamUnitFactor * LocalDiamFt
        '1st occurrence of D
        Temp = mvarLossMultipliers.GetInterpolatedValue(D, 1, True, False, 0)

        ' The threshold test comes before the negative test, so values below that threshold return
        ' the flag rather than 0.
        If Temp < GetSpecialOutputFlags(0, True) Then
            RetStat = 3
            GetLossMultiplierFromDiameter = GetSpecialOutputFlags(RetStat, False)
        ElseIf Temp < 0.0# Then
            GetLossMultiplierFromDiameter = 0.0#
        Else
            GetLossMultiplierFromDiameter = Temp
        End If

    End Function

    ''' <summary>
    ''' Same lookup and clamping as the loss multiplier, but on column 5 (FL multiplier).
    ''' </summary>
    Public Function GetFLMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single
        If EXE_Mode Then On Error Resume Next
        Dim RetStat As Integer
        Dim temp As Single
        Dim d As Single
        'convert to units used in table
        d = lossMultDiamUnitFactor * LocalDiamFt
        '1st occurrence of D
        temp = mvarLossMultipliers.GetInterpolatedValue(d, 5, True, False, 0)

        If temp < GetSpecialOutputFlags(0, True) Then
            RetStat = 3
            GetFLMultiplierFromDiameter = GetSpecialOutputFlags(RetStat, False)
        ElseIf temp < 0.0# Then
            GetFLMultiplierFromDiameter = 0.0#
        Else
            GetFLMultiplierFromDiameter = temp
        End If

    End Function

    ''' <summary>
    ''' Same lookup and clamping, on column 7 (ID multiplier).
    ''' </summary>
    Public Function GetIDMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single
        If EXE_Mode Then On Error Resume Next
        Dim RetStat As Integer
        Dim temp As Single
        Dim d As Single
        'convert to units used in table
        d = lossMultDiamUnitFactor * LocalDiamFt
        '1st occurrence of D
        temp = mvarLossMultipliers.GetInterpolatedValue(d, 7, True, False, 0)

        If temp < GetSpecialOutputFlags(0, True) Then
            RetStat = 3
            GetIDMultiplierFromDiameter = GetSpecialOutputFlags(RetStat, False)
        ElseIf temp < 0.0# Then
            GetIDMultiplierFromDiameter = 0.0#
        Else
            GetIDMultiplierFromDiameter = temp
        End If

    End Function

    'used with ID or diameter of second pipe
    Public Function GetCdAMultiplierFromDiameter(ByVal LocalDiamFt As Single) As Single
        'Use Multipliers X-Y data
        If EXE_Mode Then On Error Resume Next
        ' Same lookup and clamping, on column 3 (CdA multiplier). UpdateLossFactor applies it to
        ' both the restricted area and XtSolver.
        Dim RetStat As Integer
        Dim temp As Single
        Dim d As Single

        'convert to units used in table
        d = lossMultDiamUnitFactor * LocalDiamFt
        '1st occurrence of D
        temp = mvarLossMultipliers.GetInterpolatedValue(d, 3, True, False, 0)

        If temp < GetSpecialOutputFlags(0, True) Then
            RetStat = 3
            GetCdAMultiplierFromDiameter = GetSpecialOutputFlags(RetStat, False)
        ElseIf temp < 0.0# Then
            GetCdAMultiplierFromDiameter = 0.0#
        Else
            GetCdAMultiplierFromDiameter = temp
        End If

    End Function

    '===============================================================================================================
    '===============================================================================================================

    Public Property IDMultiplier() As Single
        Get
            ' The table value stored by UpdateLossFactor is reported only while automated sizing
            ' is in use, and even then a non-positive stored value reports as 1.
            If GlobalMod.IsAutomatedSizingUsedAny Then
                ' In an Automated Valve Sizing Calculations, return the ID multiplier from the table
                If mvarIDMultiplierValue > 0.0# Then
                    IDMultiplier = mvarIDMultiplierValue
                Else
                    IDMultiplier = 1.0#
                End If
            Else
                ' Otherwise, always return 1.0 so the actual value is used (not the table value times the actual value)
                IDMultiplier = 1.0#
            End If
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as IDMultiplier, using the FL value stored by UpdateLossFactor.
    ''' </summary>
    Public Property FLMultiplier() As Single
        Get
            If GlobalMod.IsAutomatedSizingUsedAny Then
                ' In an Automated Valve Sizing Calculations, return the F_L multiplier from the table
                If mvarFLMultiplierValue > 0.0# Then
                    FLMultiplier = mvarFLMultiplierValue
                Else
                    FLMultiplier = 1.0#
                End If
            Else
                ' Otherwise, always return 1.0 so the actual value is used (not the table value times the actual value)
                FLMultiplier = 1.0#
            End If
        End Get
        Set
        End Set
    End Property


    ''' <summary>
    ''' Follows the same rule, using the CdA value stored by UpdateLossFactor. Outside automated
    ''' sizing callers always get 1.
    ''' </summary>
    Public ReadOnly Property CdAMultiplier() As Single
        Get
            If GlobalMod.IsAutomatedSizingUsedAny Then
                ' In an Automated Valve Sizing Calculations, return the Cd*A multiplier from the table
                If mvarCdAMultiplierValue > 0.0# Then
                    CdAMultiplier = mvarCdAMultiplierValue
                Else
                    CdAMultiplier = 1.0#
                End If
            Else
                ' Otherwise, always return 1.0 so the actual value is used (not the table value times the actual value)
                CdAMultiplier = 1.0#
            End If
        End Get
    End Property


    ''' <summary>
    ''' Sets the factor that turns a diameter in feet into the table's X units. An unrecognised unit
    ''' string gives 1, so diameters are then looked up in feet. This should be refreshed whenever
    ''' the table units change, before any Get*FromDiameter call.
    ''' </summary>
    Public Sub SetLossMultDiamUnitFactor()
        With mvarLossMultipliers
            If UnitsExist(.XUnits) Then
                lossMultDiamUnitFactor = UNITS.Convert_From_Feet(.XUnits)
            Else
                lossMultDiamUnitFactor = 1.0#
            End If
        End With
    End Sub

    ''' <summary>
    ''' Derives BaseAreaSqFt in square feet from mvarBaseAreaType: an entered area (2), an entered
    ''' diameter (3), the first pipe's area (0 solver, 4 solver-reduced) or the second pipe's area
    ''' (1, 5), falling back to pipe 1 when there is only one pipe.
    ''' </summary>
    Private Sub CalcBaseArea()

        ' Does nothing while loading, so BaseAreaSqFt keeps its stored value until after the load.
        If LoadFlag Then Exit Sub

        Dim temp_single As Single
        Dim cur_area As Single
        Dim SrcPipeTag As Integer
        Dim SrcPipeIdx As Integer
        Dim CNum As Integer

        ' -1 marks "no area found". It is written to BaseAreaSqFt when the units are unknown, the
        ' pipe is missing or the type is unhandled, and UpdateLossFactor then skips its area-based
        ' work.
        temp_single = -1.0

        ' Save the current BaseAreaSqFt value
        cur_area = Me.BaseAreaSqFt

        ' Get our parent's index
        CNum = Abs(Me.ParentJctIndex)
        If CNum = 0 Then Exit Sub

        ' Set our base area based on our base area type
        Select Case Me.mvarBaseAreaType
            Case 2 ' Give BaseAreaSqFt its single value
                '   CHANGE VALUE IN CHANGE ROUTINE MUST HANDLE OTHER AREA BASES
                If UnitsExist(Me.mvarBaseAreaUnits) Then
                    temp_single = Me.mvarBaseAreaValue * UNITS.Convert_To_Feet_Squared(Me.mvarBaseAreaUnits)
                End If
            ' Treats the entered value as a diameter. For example, 0.5 ft gives π/4 × 0.25 ≈
            ' 0.19635 sq ft.
            Case 3
                'Use the given diameter to produce area
                If UnitsExist(Me.mvarBaseAreaUnits) Then
                    temp_single = (PI / 4) * (Me.mvarBaseAreaValue * UNITS.Convert_To_Feet(Me.mvarBaseAreaUnits)) ^ 2

                End If
            ' Pipe-based types clear the user value and set the units to "None", so a later switch
            ' back to types 2 or 3 finds no usable units until new ones are entered.
            Case 0, 4 'SupplyPipe, UserSupplyPipe: Give BaseAreaSqFt its pipes value
                SrcPipeTag = System.Math.Abs(JctObj(CNum).PipeNumber(1))
                SrcPipeIdx = PipeIndexFromTag(SrcPipeTag)
                If SrcPipeIdx <> 0 Then
                    If mvarBaseAreaType = 0 Then
                        temp_single = PipeObj(SrcPipeIdx).Area(diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 4 Then
                        temp_single = PipeObj(SrcPipeIdx).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If
                mvarBaseAreaValue = 0.0#
                mvarBaseAreaUnits = "None"
            ' Types 1 and 5 use pipe 2 when the junction has more than one pipe, and otherwise
            ' pipe 1.
            Case 1, 5 'SpecificPipe, UserSpecificPipe
                If JctObj(CNum).NumberOfPipes > 1 Then
                    SrcPipeTag = System.Math.Abs(JctObj(CNum).PipeNumber(2))
                Else
                    SrcPipeTag = System.Math.Abs(JctObj(CNum).PipeNumber(1))
                End If
                SrcPipeIdx = PipeIndexFromTag(SrcPipeTag)
                If SrcPipeIdx <> 0 Then
                    If mvarBaseAreaType = 1 Then
                        temp_single = PipeObj(SrcPipeIdx).Area(diaChangeEnum.diaSolver)
                    ElseIf mvarBaseAreaType = 5 Then
                        temp_single = PipeObj(SrcPipeIdx).Area(diaChangeEnum.diaSolverReduced)
                    End If
                End If
                mvarBaseAreaValue = 0.0#
                mvarBaseAreaUnits = "None"
        End Select

        ' Only change BaseAreaSqFt if the value was actually modified here
        If temp_single <> cur_area Then
            ' The property is written only when the value differs, which avoids running its setter
            ' for an unchanged area.
            Me.BaseAreaSqFt = temp_single
        End If

    End Sub

    ''' <summary>
    ''' Works as a cursor over the property-definition list. -2 resets the list. Any other negative
    ''' PrevLineNumber counts the matching entries and returns that count in PrevLineNumber. A
    ''' non-negative PrevLineNumber returns the next matching entry after it and sets PrevLineNumber
    ''' to that entry's index, or returns 0 and "" when none is left. ReturnStatus 2 matches every
    ''' status.
    ''' </summary>
    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim start_line_number As Integer
        Dim undefined_line_number As Integer

        ' The reset allocates slots 0 through 15 and sets the count to 0; entries are then used
        ' from index 1.
        If PrevLineNumber = -2 Then
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(15)
            ReDim mvarPropDefStatus(15)
            Exit Sub
        End If

        ' If we have a negative Prev value, return only the # of undefined properties
        If PrevLineNumber < 0 Then
            ' Counting mode always scans from entry 1.
            start_line_number = 1
        Else
            start_line_number = PrevLineNumber + 1
        End If

        ' A cursor already at or past the last entry ends the iteration with 0 and an empty
        ' string.
        If start_line_number > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        Else
            undefined_line_number = 0

            For i = start_line_number To mvarNumPropDefs
                ' Example with statuses [UNDEFD, defined, UNDEFD] and ReturnStatus UNDEFD: Prev 0
                ' returns entry 1 and Prev 1, the next call skips entry 2 and returns entry 3 with
                ' Prev 3, and the call after that returns 0.
                If mvarPropDefStatus(i) = ReturnStatus Or ReturnStatus = 2 Then

                    If PrevLineNumber < 0 Then
                        undefined_line_number = undefined_line_number + 1

                    Else
                        If DefinitionOnly Then
                            DefinedString = mvarPropDefString(i)
                        Else
                            If mvarPropDefStatus(i) = COMPSTAT.COMPSTAT_UNDEFD Then
                                DefinedString = mvarPropDefString(i) & " = Undefined"
                            Else
                                DefinedString = mvarPropDefString(i) & " = Defined"
                            End If
                        End If
                        PrevLineNumber = i
                        Exit For
                    End If

                ElseIf i = mvarNumPropDefs AndAlso PrevLineNumber >= 0 Then
                    ' Reached only in cursor mode when the last entry does not match, so the
                    ' caller sees end of list instead of a stale string.
                    PrevLineNumber = 0
                    DefinedString = ""
                End If
            Next i
        End If

        ' If negative Prev, just return the # of undefined properties
        If PrevLineNumber < 0 Then
            ' In counting mode the cursor is overwritten with the number of matches.
            PrevLineNumber = undefined_line_number
            DefinedString = ""
        End If

    End Sub

    ''' <summary>
    ''' Either discards the snapshot taken by MakeTempJctTypeMDSettings or rebuilds the live MD
    ''' parameters from it. All current parameters are cleared first, then each stored element is
    ''' re-applied in its stored order.
    ''' </summary>
    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next
        ' Reset the temporary MD settings to the permanent MD settings
        ' or clear the temporary MD settings only
        Dim i As Integer

        ' Clear the temporary settings
        If ClearTempOnly Then
            mvarMDStore = Nothing
        Else
            ' Else reset the temp MD store array to the permanent settings
            ClearAllJctTypeMDParams()
            ' Relies on MakeTempJctTypeMDSettings having filled mvarMDStore beforehand.
            With mvarMDStore
                For i = 1 To .NumElements
                    Me.SetJctTypeMDParam(.Element(i), True)
                Next i
            End With
        End If

    End Sub

    ''' <summary>
    ''' Snapshots the live MD parameters 1 through mvarNumMDParameters into a new CDynArray,
    ''' replacing any earlier snapshot.
    ''' </summary>
    Public Sub MakeTempJctTypeMDSettings()
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer

        ' Create a copy of the MDParameters array
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray
        With mvarMDStore
            ' The -1 argument is passed for each element as it is added, in order.
            For i = 1 To mvarNumMDParameters
                .AddElement(mvarMDParameters(i), -1)
            Next i
        End With

    End Sub

    ''' <summary>
    ''' Copies the MD parameter count and values from the shared check-valve junction type,
    ''' replacing this object's own list.
    ''' </summary>
    Public Sub TransferMDSettings()
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer

        With AllJctTypeObj.JCheckValve
            mvarNumMDParameters = .NumMDParams
            ' Sizing the array to the count gives indexes 0 through N. The copy fills 1 through N,
            ' and slot 0 stays unused.
            ReDim mvarMDParameters(mvarNumMDParameters)
            For i = 1 To mvarNumMDParameters
                mvarMDParameters(i) = .MDParam(i)
            Next
        End With
    End Sub

End Class
