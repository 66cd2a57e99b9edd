' Recomputes a junction valve's loss data when its diameter or solver opening changes, and holds
' the diameter-keyed multiplier table and the XT values this relies on. UpdateLossFactor derives a
' valve diameter from the base area and refreshes the loss values according to the valve source.
' It also stores the CdA, FL and ID multipliers and the solver CdA on the parent junction, and for
' loss types 0 and 7 with a positive IDSolver computes the piping terms ZetaSum, FP and XtpSolver.
' Setting OpenPctSolver interpolates new solver loss and XT values before calling UpdateLossFactor
' for the solver. AddLossMultiplier_Arrow fills mvarLossMultipliers one diameter at a time, and
' the multiplier properties fall back to 1 unless automated sizing is in use.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class CJctValve

    '---------------------------------------------------------------------------------------
    ' Procedure : UpdateLossFactor
    ' DateTime  : 9/17/2004 16:35
    ' Purpose   : Adjust the loss factor for changes in dia
    '---------------------------------------------------------------------------------------
    '
    Public Sub UpdateLossFactor(Optional ByRef diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)

        Dim DiaItem As diaChangeEnum
        Dim ParentJct As Integer
        Dim ValveDia As Single

        ' Outputs are reset first, so any early exit below leaves ZetaSum at 0 and FP at 1,
        ' meaning no piping geometry correction.
        ZetaSum = 0.0#
        FP = 1

        ' ParentJctIndex may be negative, so only its magnitude indexes JctObj; zero means the
        ' valve has no junction and nothing more is computed.
        ParentJct = Abs(ParentJctIndex)
        If ParentJct = 0 Then Exit Sub 'Deleted connection

        ' A zero or negative base area gives no usable diameter, so the method stops here with the
        ' reset outputs.
        If mvarBaseAreaSqFt <= 0.0# Then Exit Sub 'Diameter in settings data is not set (for cvkv = updating diameter in connection)

        ' For base area types 4 and 5 the input and solver requests become their reduced kinds;
        ' other change kinds, and all other base area types, keep the requested value. In this
        ' method each plain kind and its reduced kind take the same branch.
        Select Case BaseAreaType 'BaseArea is automatically updated when baseareatype changed, so change in area = diameter change
            Case 4, 5
                Select Case diaChangeType
                    Case diaChangeEnum.diaInput
                        DiaItem = diaChangeEnum.diaInputReduced
                    Case diaChangeEnum.diaSolver
                        DiaItem = diaChangeEnum.diaSolverReduced
                    Case Else
                        DiaItem = diaChangeType
                End Select
            Case Else
                DiaItem = diaChangeType
        End Select

        If ValveSource = valveSourceEnum.valveSourceHandbook Then

            ' Handbook valves take their diameter straight from the base area as a circle, d =
            ' sqrt(4A/pi); e.g. 0.7854 sq ft gives 1 ft.
            ValveDia = System.Math.Sqrt((4.0! * mvarBaseAreaSqFt) / (3.1415927))

            With JctObj(ParentJct)

                ' The add-loss lookup is cached in AddLossIndex, so the manager is queried only
                ' while it is still 0; a result of 0 or less leaves both loss values unchanged.
                If AddLossIndex = 0 Then
                    AddLossIndex = AddLossMgr.GetAddLossIndex(.JValve.AddLossID)
                End If
                If AddLossIndex > 0 Then
                    ' Input requests update the user loss value and solver requests the solver
                    ' loss value, both from the same handbook calculation at this diameter.
                    Select Case DiaItem
                        Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                            mvarUserLossValue = CalcJctValve_K(AddLossIndex, ValveDia, 1)
                        Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                            mvarSolverLossValue = CalcJctValve_K(AddLossIndex, ValveDia, 1)
                    End Select

                End If

            End With
        Else
            If ValveSource = valveSourceEnum.valveSourceEquivLength Then

                    ' Loss type 3 computes nothing here, so the stored user loss values are kept
                    ' as they are.
                    If EquivLengthLossType = 3 Then 'Darby 3K for valves

                    Else

                        Dim PropPipe As Integer
                        ' Base area types 1 and 5 take their properties from the junction's second
                        ' pipe, every other type from the first.
                        Select Case BaseAreaType
                            Case 0, 4
                                PropPipe = JctObj(ParentJct).PipeIndex(1)
                            Case 1, 5
                                PropPipe = JctObj(ParentJct).PipeIndex(2)
                            Case Else
                                PropPipe = JctObj(ParentJct).PipeIndex(1)
                        End Select
                        ' An index of 0 means the pipe has no solved index yet, so it is looked up
                        ' from the pipe's tag number instead; if that also yields 0 the loss
                        ' values are left alone.
                        If PropPipe = 0 Then
                            'unsolved pipe
                            Select Case BaseAreaType
                                Case 0, 4
                                    PropPipe = PipeIndexFromTag(JctObj(ParentJct).PipeNumber(1))
                                Case 1, 5
                                    PropPipe = PipeIndexFromTag(JctObj(ParentJct).PipeNumber(2))
                                Case Else
                                    PropPipe = PipeIndexFromTag(JctObj(ParentJct).PipeNumber(1))
                            End Select
                        End If
                        If PropPipe > 0 Then
                            Dim EqLtype As equivLengthLossTypeValveEnum
                            Dim LossUser, LossUser2 As Single
                            ' Pipe diameter is passed in inches (feet times 12), and the roughness
                            ' argument is the pipe's own roughness only when its RoughnessType is
                            ' 3, otherwise the fixed value 120.
                            If PipeObj(PropPipe).RoughnessType = 3 Then
                                ' The loss type goes through a typed copy that is written back
                                ' afterwards, so if the called routine changes EqLtype the change
                                ' is stored on the valve.
                                EqLtype = CType(EquivLengthLossType, equivLengthLossTypeValveEnum)
                                EquivLengthLossTypeValues_Valves(COMPDATA.SystemData.AltLossFactorMethod, EqLtype, (PipeObj(PropPipe).IDFeet(diaChangeEnum.diaSolverReduced) * 12), LossUser, LossUser2, PipeObj(PropPipe).Roughness)
                                EquivLengthLossType = EqLtype

                            Else
                                EqLtype = CType(EquivLengthLossType, equivLengthLossTypeValveEnum)
                                EquivLengthLossTypeValues_Valves(COMPDATA.SystemData.AltLossFactorMethod, EqLtype, (PipeObj(PropPipe).IDFeet(diaChangeEnum.diaSolverReduced) * 12), LossUser, LossUser2, 120)
                                EquivLengthLossType = EqLtype

                            End If
                            ' Both request kinds store the same pair into LossValueUser and
                            ' LossValueUser2, so the equivalent-length result does not depend on
                            ' DiaItem.
                            Select Case DiaItem
                                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                                    LossValueUser = LossUser
                                    LossValueUser2 = LossUser2
                                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                                    LossValueUser = LossUser
                                    LossValueUser2 = LossUser2

                            End Select
                        End If
                    End If

                Else

                    With JctObj(ParentJct)

                        Dim BaseAreaRatio As Single

                        BaseAreaRatio = .BaseAreaRatio
                        ' For other sources the area is first divided by the junction's
                        ' BaseAreaRatio before conversion to a diameter; e.g. 1.5708 sq ft with
                        ' ratio 2 gives 1 ft.
                        ValveDia = System.Math.Sqrt((4.0! * mvarBaseAreaSqFt) / BaseAreaRatio / 3.1415927)

                        'Calculate the Cd interpolated value for the selected dia

                        If CvKvFromTable = 1 Then

                            ' When CvKvFromTable is 1 the user loss (column 1) and user XT (column
                            ' 3) are interpolated at PctOpen; assigning XTUser also overwrites the
                            ' solver XT through its setter.
                            LossValueUser = OpenPctInfo.GetInterpolatedValue(PctOpen, 1, True, False, 0)
                            XTUser = OpenPctInfo.GetInterpolatedValue(PctOpen, 3, True, False, 0)

                        End If

                        'Set the loss multipliers using the updated dia

                        mvarLossMultiplierValue = GetLossMultiplierFromDiameter(ValveDia)
                        ' A non-positive multiplier from the diameter lookup is treated as 1, i.e.
                        ' no scaling.
                        If mvarLossMultiplierValue <= 0.0# Then mvarLossMultiplierValue = 1#

                    End With
                End If
        End If

                'Calculate the new cda solver value using open pct input value
                mvarCdAMultiplierValue = GetCdAMultiplierFromDiameter(ValveDia)
                ' The CdA, FL and ID multipliers follow the same rule as the loss multiplier: zero
                ' or negative becomes 1.
                If mvarCdAMultiplierValue <= 0.0# Then mvarCdAMultiplierValue = 1#
                ' The solver CdA is the restricted area scaled by the new CdA multiplier, e.g. 0.1
                ' sq ft times 1.2 gives 0.12; this and the multiplier steps run for every source
                ' once the early checks pass.
                JctObj(ParentJct).CdASolverSet(RestrictedAreaSqFt * mvarCdAMultiplierValue)
                mvarFLMultiplierValue = GetFLMultiplierFromDiameter(ValveDia)
                If mvarFLMultiplierValue <= 0.0# Then mvarFLMultiplierValue = 1#
                mvarIDMultiplierValue = GetIDMultiplierFromDiameter(ValveDia)
                If mvarIDMultiplierValue <= 0.0# Then mvarIDMultiplierValue = 1#

                ' Loss types 0 and 7 get the piping geometry correction: Zett1 to Zett4 from
                ' valve-to-pipe diameter ratios, then the factor FP and the corrected XtpSolver.
                If LossType = 0 Or LossType = 7 Then

                    'Based on the current open pct and the new ... calculate the new values
                    XtSolver = XT(diaChangeEnum.diaSolver) * mvarCdAMultiplierValue
                    ' XtSolver carries the CdA scaling, while XtpSolver starts as the unscaled
                    ' solver XT and keeps that value unless ZetaSum turns out positive.
                    XtpSolver = XT(diaChangeEnum.diaSolver)

                    Dim Zett1, Zett2, Zett3, Zett4 As Single
                    Dim DiaInNODESub, DiaOutNODESub As Single
                    Dim PropPipe1, PropPipe2 As Integer

                Zett1 = 0
                Zett2 = 0

                Zett3 = 0
                Zett4 = 0

                ' With no solver diameter nothing more is computed and FP stays 1. Both node
                ' diameters default to IDSolver, so a side with no pipe has a ratio of 1 and adds
                ' no loss.
                If IDSolver > 0.0# Then

                    DiaOutNODESub = IDSolver
                    DiaInNODESub = IDSolver
                    ' Pipe indices come from tag numbers here; a second pipe is looked up only
                    ' when the junction has exactly two.
                    If JctObj(ParentJct).NumberOfPipes >= 1 Then PropPipe1 = PipeIndexFromTag(JctObj(ParentJct).PipeNumber(1))
                    If JctObj(ParentJct).NumberOfPipes = 2 Then PropPipe2 = PipeIndexFromTag(JctObj(ParentJct).PipeNumber(2))
                    ' For a two-pipe junction that is not an exit, I1 is the first pipe if its
                    ' OutputFlowPipe is 0 or more, else the second. If I1's OutputFlowPipe is 0 or
                    ' more, I1 gives the outlet diameter and I2 the inlet; otherwise I1 gives the
                    ' inlet and I2 the outlet, all as reduced solver diameters.
                    If Not ExitType And JctObj(ParentJct).NumberOfPipes = 2 Then 'There is an inlet and outlet

                        Dim I1, I2 As Integer

                        If (PipeObj(PropPipe1).OutputFlowPipe) >= 0 Then
                            I1 = PropPipe1
                            I2 = PropPipe2
                        Else
                            I2 = PropPipe1
                            I1 = PropPipe2
                        End If

                        With PipeObj(I1)
                                If .OutputFlowPipe >= 0 Then
                                    DiaOutNODESub = .IDFeet(diaChangeEnum.diaSolverReduced)
                                    If I2 > 0 Then
                                        DiaInNODESub = PipeObj(I2).IDFeet(diaChangeEnum.diaSolverReduced)
                                    End If
                                Else
                                    DiaInNODESub = .IDFeet(diaChangeEnum.diaSolverReduced)
                                    If I2 > 0 Then
                                        DiaOutNODESub = PipeObj(I2).IDFeet(diaChangeEnum.diaSolverReduced)
                                    End If
                                End If

                            End With
                    ElseIf (ExitType And JctObj(ParentJct).NumberOfPipes = 1) Then 'Only one pipe

                        Dim I1, I2 As Integer

                        If (PipeObj(PropPipe1).OutputFlowPipe) >= 0 Then
                            I1 = PropPipe1
                        Else
                            I2 = PropPipe1
                        End If

                        ' For a single-pipe exit only one side is replaced by the pipe's reduced
                        ' solver diameter: the outlet when its OutputFlowPipe is 0 or more, the
                        ' inlet otherwise.
                        With PipeObj(PropPipe1)
                            If .OutputFlowPipe >= 0 Then
                                DiaOutNODESub = .IDFeet(diaChangeEnum.diaSolverReduced)
                            Else
                                DiaInNODESub = .IDFeet(diaChangeEnum.diaSolverReduced)
                            End If
                        End With

                    End If

                    ' A zero diameter on either side gives the values the formulas take at a
                    ' diameter ratio of 0: 0.5 and 1 on the outlet side, 1 and 1 on the inlet
                    ' side.
                    If DiaOutNODESub > 0 Then
                        Zett1 = 0.5 * (1 - (IDSolver / DiaOutNODESub) ^ 2) ^ 2
                        Zett2 = 1 - (IDSolver / DiaOutNODESub) ^ 4
                    Else
                        Zett1 = 0.5
                        Zett2 = 1
                    End If


                    If DiaInNODESub > 0 Then
                        Zett3 = (1 - (IDSolver / DiaInNODESub) ^ 2) ^ 2
                        Zett4 = 1 - (IDSolver / DiaInNODESub) ^ 4
                    Else
                        Zett3 = 1
                        Zett4 = 1
                    End If

                    ' A valve wider than its pipe makes the fourth-power terms negative, so all
                    ' four are clamped at 0; the squared terms cannot drop below 0 anyway.
                    If Zett1 < 0 Then Zett1 = 0
                    If Zett3 < 0 Then Zett3 = 0
                    If Zett2 < 0 Then Zett2 = 0
                    If Zett4 < 0 Then Zett4 = 0

                    ' Example: IDSolver 0.5 ft between 1 ft pipes gives Zett1 0.28125, Zett3
                    ' 0.5625 and Zett2 = Zett4 = 0.9375, so ZetaSum is 0.84375; with equal pipes
                    ' Zett2 and Zett4 cancel.
                    ZetaSum = Zett1 + Zett3 + Zett2 - Zett4
                    FP = 1.0#
                    If ZetaSum > 0.0 Then
                        Dim L As Single
                        Dim A As Single
                        Dim K As Single
                        L = 890.0#
                        ' K is the flow coefficient after the loss multiplier, converted from Kv
                        ' to Cv for loss type 7, and A is IDSolver in inches (feet divided by
                        ' 1/12).
                        K = LossValueUser * mvarLossMultiplierValue
                        If LossType = 7 Then K = Kv_To_Cv(K)
                        A = IDSolver / 0.08333333
                        ' FP = 1/sqrt(1 + ZetaSum/890 * (K/A^2)^2); continuing the example with K
                        ' 360 and A 6 in, (K/A^2)^2 is 100 and FP is about 0.956.
                        FP = 1 / ((1.0# + ((ZetaSum / L) * ((K / (A ^ 2)) ^ 2))) ^ 0.5)
                        Dim K1 As Single
                        K1 = 1000.0#
                        ' XtpSolver divides XtSolver by FP^2 and by 1 +
                        ' XtSolver*(Zett1+Zett2)/1000*(K/A^2)^2; in the example an XtSolver of 0.7
                        ' gives about 0.706.
                        XtpSolver = XtSolver / (FP ^ 2) / (1 + ((XtSolver * (Zett1 + Zett2)) / K1 * ((K / (A ^ 2)) ^ 2)))
                    End If

                End If
            End If


    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : AddLossMultiplier_Arrow
    ' DateTime  : 6/4/2004 08:09
    ' Purpose   : Add the loss multipliers for a diameter to the fitting data
    '---------------------------------------------------------------------------------------
    '
    Public Sub AddLossMultiplier_Arrow(ByVal Diam As Single, ByVal Multiplier As Single, ByVal LossActual As Single, ByVal CdAMultiplier As Single, ByVal CdAActual As Single, Optional ByVal FLMultiplier As Single = 1, Optional ByVal FLActual As Single = 1, Optional ByVal IDMultiplier As Single = 1, Optional ByVal IDActual As Single = 0)

        Dim IDX As Integer
        Dim XIDX As Integer

        ' When EXE_Mode is set, errors from the table calls are ignored and the remaining columns
        ' are still attempted.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The first call adds Diam as a new X point with the loss multiplier in column 1 and
        ' returns its index; the seven later calls attach columns 2 to 8 to that point, so column
        ' 1 must be added first. IDActual defaults to 0, the other optional values to 1.
        With mvarLossMultipliers

            ' Add the data to the crawdatset
            ' The diameter is the "X" value
            ' Then add each multiplier as a "Y" constrained to the X
            ' the Yarray index must be increasing from 1
            IDX = .AddXYData(Diam, Multiplier, 1, -2, False)
            XIDX = .AddXYData(Diam, LossActual, 2, IDX, False)
            XIDX = .AddXYData(Diam, CdAMultiplier, 3, IDX, False)
            XIDX = .AddXYData(Diam, CdAActual, 4, IDX, False)
            XIDX = .AddXYData(Diam, FLMultiplier, 5, IDX, False)
            XIDX = .AddXYData(Diam, FLActual, 6, IDX, False)
            XIDX = .AddXYData(Diam, IDMultiplier, 7, IDX, False)
            XIDX = .AddXYData(Diam, IDActual, 8, IDX, False)

        End With

    End Sub

    ''' <summary>
    ''' Returns the stored CdA multiplier only when automated sizing is in use and the value is
    ''' positive; otherwise 1, so callers can always multiply by it.
    ''' </summary>
    Public ReadOnly Property CdAMultiplier() As Single
        Get

            If IsAutomatedSizingUsedAny() Then
                If mvarCdAMultiplierValue > 0.0# Then
                    CdAMultiplier = mvarCdAMultiplierValue
                Else
                    CdAMultiplier = 1.0#
                End If
            Else
                CdAMultiplier = 1.0#
            End If

        End Get

    End Property
    ''' <summary>
    ''' Same fallback to 1 as CdAMultiplier, applied to the FL multiplier.
    ''' </summary>
    Public Property FLMultiplier() As Single
        Get

            If IsAutomatedSizingUsedAny() Then

                If mvarFLMultiplierValue > 0 Then
                    FLMultiplier = mvarFLMultiplierValue
                Else
                    FLMultiplier = 1.0#
                End If
            Else
                FLMultiplier = 1.0#
            End If

        End Get
        Set(value As Single)

        End Set

    End Property
    ''' <summary>
    ''' Same fallback to 1 as CdAMultiplier, applied to the ID multiplier.
    ''' </summary>
    Public Property IDMultiplier() As Single
        Get
            If IsAutomatedSizingUsedAny() Then

                If mvarIDMultiplierValue > 0 Then
                    IDMultiplier = mvarIDMultiplierValue
                Else
                    IDMultiplier = 1.0#
                End If
            Else
                IDMultiplier = 1.0#
            End If
        End Get
        Set(value As Single)

        End Set
    End Property

    ''' <summary>
    ''' Setting the solver open percent recomputes the solver loss and XT for loss types 0 and 7
    ''' when CvKvFromTable is 1; otherwise only the value is stored.
    ''' </summary>
    Public Property OpenPctSolver() As Single
        Get

            OpenPctSolver = mvarOpenPctSolver

        End Get

        Set(ByVal Value As Single)
            mvarOpenPctSolver = Value

            'Using the Solver Open Pct ... find the new loss value
            If LossType = 0 Or LossType = 7 Then
                If CvKvFromTable = 1 Then

                    mvarSolverLossValue = mvarOpenPctInfo.GetInterpolatedValue(mvarOpenPctSolver, 1, True, False, 0)
                    mvarXTSolver = mvarOpenPctInfo.GetInterpolatedValue(mvarOpenPctSolver, 3, True, False, 0)

                    ' The interpolation must come first, because UpdateLossFactor reads the solver
                    ' XT through XT(diaSolver) when it builds XtSolver and XtpSolver.
                    Call UpdateLossFactor(diaChangeEnum.diaSolver)
                End If
            End If


        End Set
    End Property

    ''' <summary>
    ''' Input and input-reduced return the user XT, solver and solver-reduced the solver XT; any
    ''' other value leaves the result at 0.
    ''' </summary>
    Public ReadOnly Property XT(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput) As Single
        Get

            Select Case diaChangeType
                Case diaChangeEnum.diaInput, diaChangeEnum.diaInputReduced
                    XT = mvarXTUser
                Case diaChangeEnum.diaSolver, diaChangeEnum.diaSolverReduced
                    XT = mvarXTSolver
            End Select
        End Get

    End Property

    Public Property XTUser() As Single
        Get

            XTUser = mvarXTUser

        End Get

        Set(Value As Single)

            ' Setting the user XT also resets the solver XT to the same value, so a distinct
            ' solver XT has to be assigned after this.
            mvarXTUser = Value
            mvarXTSolver = mvarXTUser

        End Set
    End Property

    ''' <summary>
    ''' Remaps old parameter numbers 108 to 121 and passes every other number through; e.g. 110
    ''' becomes 116 and 118 becomes 131. Since several outputs (110, 111, 116 to 121) are also
    ''' inputs, each old number must be converted only once: 108 converted twice ends at 116.
    ''' </summary>
    Public Function ConvertI4MDParam(ByVal OldI4Param As Integer
                                 ) As Integer

        Dim VariantList As Integer

        With Me

            Select Case OldI4Param

                Case 108
                    VariantList = 110

                Case 109
                    VariantList = 111

                Case 110
                    VariantList = 116

                Case 111
                    VariantList = 117

                Case 112
                    VariantList = 118

                Case 113
                    VariantList = 119

                Case 114
                    VariantList = 120

                Case 115
                    VariantList = 121

                Case 116
                    VariantList = 122

                Case 117
                    VariantList = 123

                Case 119
                    VariantList = 124

                Case 120
                    VariantList = 125

                Case 121
                    VariantList = 126


                Case 118
                    VariantList = 131

                Case Else
                    VariantList = OldI4Param

            End Select

            ConvertI4MDParam = VariantList

        End With

    End Function

    ''' <summary>
    ''' Members count up from 0 in declaration order, so EndOflist is 19, the number of valve types
    ''' listed before it.
    ''' </summary>
    Public Enum RedPortTypeEnum
        GateValve_Type1 = 0
        GateValve_Type2
        GlobeValve_Type1
        GlobeValve_Type2
        AngleValve_Type1
        AngleValve_Type2
        AngleValve_Type3
        LiftCheckValve_Type1
        LiftCheckValve_Type2
        StopCheckValve_Type1
        StopCheckValve_Type2
        StopCheckValve_Type3
        StopCheckValve_Type4
        StopCheckValve_Type5
        StopCheckValve_Type6
        BallValve
        PlugValve_Type1
        PlugValve_Type2
        PlugValve_Type3
        EndOflist
    End Enum

    ''' <summary>
    ''' Item numbers run without gaps from 101 to 137; the values ConvertI4MDParam returns for old
    ''' numbers fall in this range, e.g. 131 equals jctvalvelistGrove.
    ''' </summary>
    Private Enum jctvalvelistItems
        jctvalvelistSpecialCondition = 101
        jctvalvelistLossType = 102
        jctvalvelistLossValue = 103
        jctvalvelistCurveParams = 104
        jctvalvelistLossConstants = 105
        jctvalvelistExitType = 106
        jctvalvelistExitPressure = 107
        jctvalvelistExitTemperature = 108
        jctvalvelistCdA = 109
        jctvalvelistBaseArea = 110
        jctvalvelistValveSource = 111
        jctvalvelistOptFlag = 112
        jctvalvelistOptConstraint = 113
        jctvalvelistLossMultipliers = 114
        jctvalvelistCostDBDesc = 115
        jctvalvelistFirstTransientData = 116
        jctvalvelistSecondTransientData = 117
        jctvalvelistPctValues = 118
        jctvalvelistTransientSpecialCondition = 119
        jctvalvelistRepeatTransient = 120
        jctvalvelistAbsoluteTime = 121
        jctvalvelistFirstEvent = 122
        jctvalvelistSecondEvent = 123
        jctvalvelistCvKvSource = 124
        jctvalvelistOpenPct = 125
        jctvalvelistOpenPctValue = 126
        jctvalvelistFD = 127
        jctvalvelistFL = 128
        jctvalvelistID = 129
        jctvalvelistXT = 130
        jctvalvelistGrove = 131
        jctvalvelistRedPort = 132
        jctvalvelistRefDensity = 133
        jctvalvelistDarby3KLossType = 134
        jctvalvelistLossValue2 = 135
        jctvalvelistLossValue3 = 136
        jctvalvelistEquivLengthLossType = 137
    End Enum
End Class
