Option Strict Off
Option Explicit On

Imports System.Text

Partial Friend Class CJctControlValve

    'transient data or dual transient data in the Jct Edit Form- used only for singles, cylics, and sequentials

    'dual events

    'event locations for valves

    '=======================================================
    'OPTIMIZER PROPERTIES
    '=======================================================
    'optimizer support variables

    'internal solver variables

    'property coercion for definitions
    '------------------------------------------------------------------

    Public ReadOnly Property GetConstraintIndexForJunction(ByVal ConstraintName As String) As Integer
        Get
            Dim lngIndex As Integer
            Dim TempConstraint As String
            Dim i As Integer

            If EXE_Mode Then On Error Resume Next

            lngIndex = 0
            ' Indices start at 1. The first matching name wins, and 0 means no match.
            For i = 1 To mvarNumConstraints
                TempConstraint = mvarConstraintName(i)
                If TempConstraint = ConstraintName Then
                    lngIndex = i
                    Exit For
                End If
            Next i
            GetConstraintIndexForJunction = lngIndex
        End Get
    End Property
    Public Property ID() As Single
        Get
            ID = mvarID
        End Get
        Set(ByVal Value As Single)
            mvarID = Value
            ' IDSolver and the loss factor are refreshed only when the units are known. Otherwise
            ' IDSolver becomes 0 and UpdateLossFactor is not called, so the earlier ZetaSum and FP
            ' remain.
            If UnitsExist(IDUnits) = True Then
                IDSolver = CType(mvarID * Convert_To_Feet(IDUnits), Single)
                UpdateLossFactor()
            Else
                IDSolver = 0.0#
            End If
        End Set
    End Property
    Public Property IDUnits() As String
        Get
            IDUnits = mvarIDUnits
        End Get
        Set(ByVal Value As String)
            mvarIDUnits = Value
            ' This uses the stored mvarID, so setting ID and IDUnits in either order gives the
            ' same IDSolver.
            If UnitsExist(mvarIDUnits) = True Then
                IDSolver = CType(mvarID * Convert_To_Feet(IDUnits), Single)
                UpdateLossFactor()
            Else
                IDSolver = 0.0#
            End If

        End Set
    End Property
    Public ReadOnly Property NumMDParams() As Integer
        Get
            NumMDParams = mvarNumMDParameters
        End Get
    End Property

    Public ReadOnly Property MDParam(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            ' An index outside 1 to NumMDParams returns 0.
            If Index > 0 And Index <= mvarNumMDParameters Then
                MDParam = mvarMDParameters(Index)
            End If
        End Get
    End Property
    Public Property OptimizeFlag() As Integer
        Get
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next
            mvarOptimizeFlag = Value
        End Set
    End Property
    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            ' There is no bounds check here or in the other event accessors. The index must fall
            ' within the arrays as they were sized.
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
    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            RepeatTransient = CBool(mvarRepeatTransient(Index))
        End Get
        Set(ByVal Value As Boolean)
            ' True is stored as -1 and False as 0.
            mvarRepeatTransient(Index) = CType(Value, Integer)
        End Set
    End Property
    Public ReadOnly Property ConstraintName(ByVal Index As Integer) As String
        Get
            If EXE_Mode Then On Error Resume Next
            ' An index outside 1 to NumConstraints returns an empty string.
            If Index <= 0 Or Index > mvarNumConstraints Then
                ConstraintName = ""
            Else
                ConstraintName = mvarConstraintName(Index)
            End If
        End Get
    End Property
    Public ReadOnly Property NumConstraints() As Integer
        Get
            NumConstraints = mvarNumConstraints
        End Get
    End Property
    Public Sub TransientUpdate()
    End Sub
    'returns a string of text data that is the transient function
    '------------------------------------------------------------
    Public Function GetTransientTextData() As String

        Dim FirstIndex As Integer ' Index of first written dataset
        Dim NumberOfSets As Integer ' Index of last written dataset
        Dim i As Integer
        Dim j As Integer
        Dim sbTemp As New StringBuilder

        GetTransientTextData = ""
        Dim UnitsString As String

        ' mvarTransientData must hold at least indices 0 to 2. The header is written if any of the
        ' three varies, but the body below is only written when set 0 varies.
        If (mvarTransientData(0).YDataVaries() Or mvarTransientData(1).YDataVaries Or _
            mvarTransientData(2).YDataVaries) Then

            'Add the juction number
            '----------------------
            sbTemp.Append(JctObj(ParentJctIndex).NumberAndName(True) & " Transient Data:")
        End If

        'Where do we start ?
        If mvarTransientData(0).YDataVaries() Then
            If TransientSpecialCondition = SpecialConditionEnum.Ignore_Transients Then
                sbTemp.Append(vbCrLf & ControlChars.Tab & "Transient Special Condition set - transient data will be ignored")
            End If
            If PctDependentValues = DepValuesTypes.PctDependent Then
                sbTemp.Append(vbCrLf & ControlChars.Tab & "Dependent values are a percent of steady-state values")
            End If

            ' Time data and single events print only set 0. Both dual-event types also print set
            ' 1. Set 2 is only checked for the header.
            FirstIndex = 0  ' to support single, cyclic and sequential transient
            NumberOfSets = 0
            Select Case AbsoluteTime
                Case TransientTimeTypes.Time_Data
                    sbTemp.Append(vbCrLf & ControlChars.Tab & "Time Data")

                Case TransientTimeTypes.Single_Event
                    sbTemp.Append(vbCrLf & ControlChars.Tab & "Single Event Transient Data")

                Case TransientTimeTypes.Cyclic_Dual_Events
                    sbTemp.Append(vbCrLf & ControlChars.Tab & "First Event of Cyclic Dual Event Transient Data")
                    NumberOfSets = 1

                Case TransientTimeTypes.Sequential_Dual_Events
                    sbTemp.Append(vbCrLf & ControlChars.Tab & "First Event of Sequential Dual Event Transient Data")
                    NumberOfSets = 1

            End Select

            'Single, cyclic and sequential control use dataset 0 for the X values
            For j = FirstIndex To NumberOfSets

                If mvarTransientData(j).YDataVaries Then

                    'Need to add a break line between the two data sets for cyclic and sequential controls
                    If j = 1 Then
                        sbTemp.Append(vbCrLf)
                        Select Case AbsoluteTime
                            Case TransientTimeTypes.Cyclic_Dual_Events
                                sbTemp.Append(vbCrLf & ControlChars.Tab & "Second Event of Cyclic Dual Event Transient Data")
                            Case TransientTimeTypes.Sequential_Dual_Events
                                sbTemp.Append(vbCrLf & ControlChars.Tab & "Second Event of Sequential Dual Event Transient Data")
                        End Select
                    End If

                    'Skip if time data
                    '-----------------
                    If AbsoluteTime >= TransientTimeTypes.Single_Event Then
                        sbTemp.Append(vbCrLf & ControlChars.Tab & "Event Parameter: " & _
                            GetEventText(mvarEventParameter(j)))

                        'Add a line for pipe events
                        '---------------------------
                        Select Case EventParameterType(mvarEventParameter(j))
                            Case -1
                                sbTemp.Append(vbCrLf & ControlChars.Tab & "Event Location: Pipe " & _
                                              ToSTR(mvarEventFirstObject(j)))
                                ' A first location of 1 prints inlet, and any other value prints
                                ' outlet.
                                If mvarEventFirstLocation(j) = 1 Then
                                    sbTemp.Append(" inlet")
                                Else
                                    sbTemp.Append(" outlet")
                                End If
                            Case -2
                                sbTemp.Append(vbCrLf & ControlChars.Tab & "Event First Location: Pipe " & _
                                            ToSTR(mvarEventFirstObject(j)))
                                If mvarEventFirstLocation(j) = 1 Then
                                    sbTemp.Append(" inlet")
                                Else
                                    sbTemp.Append(" outlet")
                                End If
                                sbTemp.Append(vbCrLf & ControlChars.Tab & "Event Second Location: Pipe " & _
                                              ToSTR(mvarEventSecondObject(j)))
                                If mvarEventSecondLocation(j) = 1 Then
                                    sbTemp.Append(" inlet")
                                Else
                                    sbTemp.Append(" outlet")
                                End If

                            Case 1, 2, 3
                                sbTemp.Append(vbCrLf & ControlChars.Tab & "Event Location: Junction " & _
                                              ToSTR(mvarEventFirstObject(j)))
                        End Select


                        If Not mvarEventParameter(j) = TransientEventParameter.Multi_Condition_Event Then

                            sbTemp.Append(vbCrLf & ControlChars.Tab & "Event Criteria: ")

                            Select Case mvarEventParameter(j)

                                ' Parameters 0-7 and 11-31 print operator, value and units. 8 and
                                ' 9 print a valve state, and 10 the same with the flag set. Any
                                ' other parameter prints the "Event Criteria:" label with nothing
                                ' after it.
                                Case 0 To 7, 11 To 31

                                    sbTemp.Append(GetOperatorText(mvarEventOperator(j)) _
                                    & " " & ToSTR(mvarEventValue(j)) & " " _
                                    & mvarEventValueUnits(j))

                                Case 8, 9
                                    sbTemp.Append(GetValveStateText(mvarEventOperator(j), False))

                                Case 10
                                    sbTemp.Append(GetValveStateText(mvarEventOperator(j), True))

                            End Select
                        Else
                            ' The multi-condition key is "M" followed by the operator padded to
                            ' three digits. For example, operator 7 looks up "M007".
                            sbTemp.Append(GetMultiConditionEventInfo(TransientEventMultiConditionList( _
                                "M" & Format(mvarEventOperator(j), "000")), _
                                5, _
                                TransientEventSimpleList, _
                                TransientEventMultiConditionList))
                        End If
                    End If


                    'Build the line for adding the control type and
                    'related units
                    '--------------------------------------------
                    Select Case ValveType
                        Case ValveTypeEnum.FlowVlv
                            'This has the X value in units for time 
                            If ControlType = 0 Then
                                sbTemp.Append(vbCrLf & ControlChars.Tab _
                                    & "Time" & ControlChars.Tab & "Vol. Flow Rate ")

                            ElseIf ControlType = 1 Then 'must be mass flow
                                sbTemp.Append(vbCrLf & ControlChars.Tab _
                                    & "Time" & ControlChars.Tab & "Mass Flow Rate ")

                            End If
                        Case ValveTypeEnum.UpstrPresVlv, _
                            ValveTypeEnum.DnstrPresVlv
                            ' A ValveType of 0 is labelled Downstream, and any other pressure
                            ' valve is labelled Upstream.
                            If ValveType = 0 Then
                                UnitsString = "Downstream"
                            Else
                                UnitsString = "Upstream"
                            End If
                            ' A Stagnation of 0 labels energy-based values (EGL or stagnation
                            ' pressure). Any other value labels static ones (HGL or static
                            ' pressure). A ControlType other than 0 or 1 adds no label, but the
                            ' units are still appended.
                            If Stagnation = 0 Then
                                If ControlType = 0 Then
                                    sbTemp.Append(vbCrLf & ControlChars.Tab _
                                        & "Time" & ControlChars.Tab & UnitsString & " EGL ")

                                ElseIf ControlType = 1 Then
                                    sbTemp.Append(vbCrLf & ControlChars.Tab _
                                    & "Time" & ControlChars.Tab & UnitsString & " Stagnation Pressure ")
                                End If
                            Else
                                If ControlType = 0 Then
                                    sbTemp.Append(vbCrLf & ControlChars.Tab _
                                        & "Time" & ControlChars.Tab & UnitsString & " HGL ")

                                ElseIf ControlType = 1 Then
                                    sbTemp.Append(vbCrLf & ControlChars.Tab _
                                    & "Time" & ControlChars.Tab & UnitsString & " Static Pressure ")
                                End If
                            End If

                        Case ValveTypeEnum.PresRegVlv
                            If ControlType = 0 Then
                                sbTemp.Append(vbCrLf & ControlChars.Tab _
                                    & "Time" & ControlChars.Tab & "Head Loss ")

                            ElseIf ControlType = 1 Then
                                sbTemp.Append(vbCrLf & ControlChars.Tab _
                                   & "Time" & ControlChars.Tab & "Pressure Loss ")
                            End If

                    End Select

                    'Display either percent or units for y values
                    '--------------------------------------------
                    If PctDependentValues = False Then ' 0-User units
                        sbTemp.Append(AddParen(ControlUnits))
                    Else
                        sbTemp.Append(AddParen("Percent of Steady Value"))
                    End If

                    'Now add the datalines
                    '---------------------
                    For i = 1 To mvarTransientData(j).NumDataPoints
                        sbTemp.Append(vbCrLf & ControlChars.Tab _
                                & ToSTR(mvarTransientData(j).XValue(i)) & ControlChars.Tab _
                                & ToSTR(mvarTransientData(j).YValue(i, 1)))
                    Next i

                    If mvarRepeatTransient(j) <> 0 Then
                        sbTemp.Append(vbCrLf & ControlChars.Tab & "Repeat data at end")
                    End If
                End If
            Next j

        End If

        Return sbTemp.ToString

    End Function
    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, _
                                            ByRef ChangeCode As ChangeCodeEnum, _
                                            ByRef NewSingleParam As Single, _
                                            ByRef NewIntParam As Integer, _
                                            ByRef NewStringParam As String) As ChangeObjErrorEnum
        'accepts the new parameter and changes the one on the object
        'returns chngerrNone if the change was made
        'RETURNS ONLY VALID CHANGE CODES:
        '-------------------------------
        'chngerrNone
        'chngerrParamConflict
        'chngerrParameterAmbiguous
        'chngerrInvalidParamID
        'chngerrIDNotFound
        'chngerrParamValueInvalid
        '------------------------
        'PARAMETERS THAT CAN BE CHANGED, INVALID VALUES RETURNED
        'DUE TO VALUES:
        '--------------
        'chngerrEventParameterInvalid
        'chngerrComponentTypeInvalid
        'chngerrVertConflict
        'chngerrMultipleDefaultPrompt
        '-----------------------------

        If EXE_Mode Then On Error Resume Next

        Dim TempSingle As Single
        Dim TempInt As Integer
        Dim TempString As String
        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID

            Case ChangeParamsEnum.prmPipeSpecialCond
                ' This only checks that the value is 0, 1 or 2. Nothing on this object is changed.
                TempInt = NewIntParam
                Select Case TempInt
                    Case 0, 1, 2
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone
                    Case Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End Select

            Case ChangeParamsEnum.prmPipeOptLevel
                ' An OptimizeFlag of -1 blocks every change. Otherwise the change is applied to a
                ' copy, and only 0, 2 or 3 is stored, so 1 is rejected.
                If Not OptimizeFlag = -1 Then
                    TempInt = OptimizeFlag
                    ChangeIntegerValue(ChangeCode, NewIntParam, TempInt, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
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

            Case ChangeParamsEnum.prmJctCtrlValveSetting
                TempSingle = ControlValue
                ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    ' A positive setting is always accepted. A zero or negative setting is kept
                    ' only for pressure valves, and only if it converts to a positive pressure in
                    ' psia.
                    If TempSingle > 0.0# Then
                        ControlValue = TempSingle
                    Else
                        If ValveType = ValveTypeEnum.UpstrPresVlv Or ValveType = ValveTypeEnum.DnstrPresVlv Then
                            Dim lngPressure As Single

                            lngPressure = ConvertPressure(TempSingle, ControlUnits, "psia")
                            If lngPressure > 0.0# Then
                                ControlValue = TempSingle
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        Else
                            ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                End If

            Case ChangeParamsEnum.prmJctCtrlValveFullOpenLoss
                ' Full-open loss can only be changed for K factor, Cv or Kv losses, and it must be
                ' positive. Other loss types report a conflict.
                Select Case LossType
                    Case ValveLossTypeEnum.Kfactor, ValveLossTypeEnum.Cv, ValveLossTypeEnum.Kv

                        TempSingle = FullOpenLoss
                        ChangeSingleValue(ChangeCode, NewSingleParam, TempSingle, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            If TempSingle > 0.0# Then
                                FullOpenLoss = TempSingle
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If

                    Case Else

                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict

                End Select


            Case Else
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID

        End Select
    End Function
    Public Sub UpdateLossFactor(Optional ByVal diaChangeType As diaChangeEnum = diaChangeEnum.diaInput)
        'this is an important function, Note that there is a similar function
        'called UpdateValveLoss that is called when the problem is translated to OLDSI
        'the THREE must be changed all together in order to maintain consistency.- see junc cont param form
        'Case the sub is called because the Input OR the Connection has changed...


        Dim PipeTagP As Integer
        Dim PipeTag1 As Integer
        Dim PipeIndexP As Integer
        Dim PipeIndex1 As Integer
        Dim SensingDia As Single
        Dim UpstreamDia As Single
        Dim DownStreamDia As Single
        Dim XT As Single
        Dim KV As Single
        Dim KC1 As Single
        Dim KC2 As Single
        Dim KC3 As Single
        Dim KC4 As Single

        Dim V As Single
        Dim kvis As Single
        Dim JctNum As Integer
        ' The sign of ParentJctIndex is ignored here. Zero means there is no parent junction, and
        ' the earlier ZetaSum and FP are kept.
        JctNum = System.Math.Abs(ParentJctIndex)
        If JctNum = 0 Then Exit Sub

        ' These are reset before the loss type is checked. A Cv loss type, or a missing ID,
        ' therefore leaves ZetaSum 0 and FP 1, but XtSolver and XtpSolver keep whatever they held.
        ZetaSum = 0.0#
        FP = 1.0#


        If LossType = ValveLossTypeEnum.Kfactor Or LossType = ValveLossTypeEnum.Kv Then

            XtSolver = CType(FullOpenXt, Single)
            XtpSolver = XtSolver
            KC1 = 0.0#
            KC2 = 0.0#
            KC3 = 0.0#
            KC4 = 0.0#
            If IDSolver > 0.0# Then

                SensingDia = IDSolver
                UpstreamDia = IDSolver
                DownStreamDia = IDSolver
                Dim JctUp, JctDwn As Integer
                If JctObj(JctNum).NumberOfPipes >= 1 Then PipeTagP = PipeIndexFromTag(JctObj(JctNum).PipeNumber(1))
                If JctObj(JctNum).NumberOfPipes = 2 Then PipeTag1 = PipeIndexFromTag(JctObj(JctNum).PipeNumber(2))
                ' PipeTagP and PipeTag1 both start at zero. A junction with one pipe, more than
                ' two, or a pipe tag that does not resolve leaves one of them zero and exits here.
                ' FP then stays 1, ZetaSum stays 0 and XtpSolver stays equal to XtSolver.
                If PipeTagP = 0 Or PipeTag1 = 0 Then Exit Sub

                If JctObj(JctNum).NumberOfPipes = 2 Then ' only do if junc connects 2 pipes
                    'find upstream and downstream pipe referenced from junction
                    If PipeObj(PipeTagP).OutputFlowPipe >= 0.0# Then
                        JctUp = PipeTagP : JctDwn = PipeTag1 'initial guess

                    Else
                        JctUp = PipeTag1 : JctDwn = PipeTagP
                    End If
                    With PipeObj(JctUp)
                        ' When JctUp is the first pipe its flow is already known to be
                        ' non-negative. When it is the second pipe, that pipe's own sign decides
                        ' which diameter is used for sensing and which for upstream.
                        If .OutputFlowPipe >= 0.0# Then
                            SensingDia = .IDFeet(diaChangeEnum.diaSolverReduced) 'find dia of upstream of valve
                            If (JctDwn > 0) Then
                                UpstreamDia = PipeObj(JctDwn).IDFeet(diaChangeEnum.diaSolverReduced)
                            End If
                        Else
                            UpstreamDia = .IDFeet(diaChangeEnum.diaSolverReduced)
                            If (JctDwn > 0) Then
                                SensingDia = PipeObj(JctDwn).IDFeet(diaChangeEnum.diaSolverReduced)
                            End If
                        End If

                    End With

                End If

                'compute k coefficients
                'note that if continuous ,dia_sensing=upstream=downstream so factors four and five will be zero.
                If SensingDia > 0.0# Then
                    ' Example with ID = 0.5 and sensing and upstream diameters of 1.0: the ratio
                    ' squared is 0.25, KC1 = 0.28125, KC3 = 0.9375, KC2 = 0.5625 and KC4 = 0.9375.
                    ' That makes ZetaSum 0.84375. When all diameters equal IDSolver, every factor
                    ' is zero and FP stays 1.
                    KC1 = CType(0.5 * (1.0# - (IDSolver / SensingDia) ^ 2) ^ 2, Single) 'Km in function PIPFRIC
                    KC3 = CType(1.0# - (IDSolver / SensingDia) ^ 4, Single) 'Ke in function PIPFRIC
                Else
                    KC1 = 0.5
                    KC3 = 1.0#
                End If
                If UpstreamDia > 0.0# Then
                    KC2 = CType((1.0# - (IDSolver / UpstreamDia) ^ 2) ^ 2, Single) 'Km in function PIPFRIC
                    KC4 = CType(1.0# - (IDSolver / UpstreamDia) ^ 4, Single) 'Ke in function PIPFRIC
                Else
                    KC2 = 1.0#
                    KC4 = 1.0#
                End If
                ZetaSum = KC1 + KC2 + KC3 - KC4
                'compute friction factor if there is a valid zetasum value
                FP = 1.0#
                If ZetaSum > 0.0# Then

                    ' get fluid properties
                    V = 890 'this is a constant in function PIPFRIC
                    'solver retruns in lbm/ckf...
                    'note that solver returns in lbm/ckf for basic solution
                    KV = FullOpenLoss
                    ' A Kv loss is converted to Cv so that both formulas below always work from a
                    ' Cv value.
                    If LossType = ValveLossTypeEnum.Kv Then KV = Kv_To_Cv(KV)
                    ' The pipe ID is held in feet, so dividing by 0.08333333 scales by 12. For
                    ' example, 0.5 gives 6.0.
                    XT = CType(IDSolver / 0.08333333, Single) 'take dia in in and convert to ft2
                    ' Worked example: ZetaSum = 0.84375, Cv = 100 and XT = 6 give (100/36)^2 =
                    ' 7.716. Then 0.84375 / 890 * 7.716 = 0.007315, so FP = 1 / sqrt(1.007315) =
                    ' 0.99636.
                    FP = CType(1 / ((1.0# + (ZetaSum / V) * (KV / XT ^ 2) ^ 2) ^ 0.5), Single)
                    'Compute the turbulent resistance coefficient for the valve
                    'constant 1000 in next equation is a fricton constant that
                    'must be used to compute the TRC
                    'its value relates the friction zeta for valves (zetasum)
                    'to that used in pipes because most us deal with Cv's
                    'do not try to change constant below without consultation, see similar
                    'conversion that must also be made in the function INPFRIC in the solver
                    'in it, notice TVALV=TVALV/(1000.0* FP * FP)
                    'the value 1000 is obtained by computing ZETASUM that equates the
                    'equation zetasum=890.* V/VSOL *(KVSOL/XTSQ)^2 *FP^2 where ZETASUM
                    'is the loss factor received here and VSOL KVSOL and XTSQ are all constants
                    'defined within the solver.
                    V = 1000.0#
                    ' V is reset to 1000 only after FP has been worked out with 890, so these two
                    ' steps must stay in this order. Continuing the ID = 0.5, D = 1, Cv = 100
                    ' example, with XtSolver = 0.7: (100/36)^2 = 7.716, 0.7 * (0.28125 + 0.9375) /
                    ' 1000 * 7.716 = 0.00658, and 0.7 / 0.99636^2 / 1.00658 = 0.7005.
                    XtpSolver = CType(XtSolver / FP ^ 2 / (1.0# + XtSolver * (KC1 + KC3) / V * (KV / XT ^ 2) ^ 2), Single)
                End If
            End If
        End If

    End Sub
    Public Sub ReviewValveCondition(Optional ByRef CurrentTime As Single = 0.0#)

        'determine wether a valve has failed or is control regulated

        'if the valve has already failed return
        If ValveFailed Then Exit Sub

        If ValveAddedPressure Then Exit Sub

        'check to see if specialconditions is shortpipe or openpipe,if so, return
        If JctObj(ParentJctIndex).SpecialCondition <> 0 Then Exit Sub

        ' Any state other than open counts as failure. This test runs before the control check, so
        ' a closed valve is never recorded as added pressure.
        If JctObj(ParentJctIndex).GetJctState <> jctstatusEnum.jctstatusOpen Then
            ValveFailed = True
            ValveFailureTime = CurrentTime
            Exit Sub
        End If

        'the following IF is but a safety procedure
        'the code line with uppper is in a situation in which the states information
        'should not matter since the valve is control regulated- THEREFORE:
        'if the valve is control regulated upstream or downstream
        'if the valve is not control regulated upstream or downstream
        'we are interested in noting when a valve REVERTS BACK to a
        'fully closed state due to automatic control NEAR ZERO crossings
        'so this verification must be done in both cases BEFORE increasing the bov setting
        'following safety line was moved up and prior to this one.
        'see gen surge and samt in solution.cls in Arrow6.
        If JctObj(ParentJctIndex).JControlValve.AlwaysControl And JctObj(ParentJctIndex).ModelStatus = 11 Then
            ValveAddedPressure = True
            ValveFailureTime = CurrentTime
            Exit Sub
        End If


    End Sub
    Public Function GetFullOpenDP(Optional ByRef mdot As Double = 0, Optional ByVal KCorrection As Single = 1.0#) As Double
        'at the input there should be a correction value
        'arrow does not use this 1.0 in specific cases. In arrow the solver
        'optimizer uses a factor other than one to help the solver during optimization.
        'instead of defaulting it to 1, use whatever the ActivePipe is.

        ' input is in PSID...the correction factor replicates the solver

        Dim ParentPipeIndex As Integer
        Dim V1, qc, VelC As Double

        'confirm that we have the right pipe index dependent on the source/sink property
        ParentPipeIndex = 0
        If JctObj(ParentJctIndex).NumberOfPipes > 0 Then
            ParentPipeIndex = JctObj(ParentJctIndex).PipeIndex(1)
        End If

        Dim Kv, xt As Single
        Dim ControlOrFullOpenLoss As Double

        'King of imitework. CControlResp.SimplerResponse fc calls it twice
        'once to generate curve data, once to get loss. It returns a double here and
        'C++ version works that way.
        'cvKvFromTable=0, control specified by setting, loss is explicitly given
        'cvKvFromTable=1, control specified by % open, loss interpolated from table

        If ValveType = 3 AndAlso UnitsExist(ControlUnits) Then

            'valve dp is supplied up front.
            'wandered away from that later on by always trying to compute
            'based on xt and xtp, etc. This corrects that situation 3/30/2011
            GetFullOpenDP = (ConvertPressure(ControlValue, ControlUnits, "psid"))
            Exit Function
        End If

        'case control valve specified by setting
        Select Case LossType
            Case ValveLossTypeEnum.Minus_1
                GetFullOpenDP = 0
                Exit Function

            Case ValveLossTypeEnum.Cv

                If FullOpenLoss = 0 Then
                    GetFullOpenDP = 0
                    Exit Function
                Else
                    ' A Cv loss is used as given, with no xt. Only a value of exactly zero returns
                    ' early.
                    ControlOrFullOpenLoss = FullOpenLoss
                End If

            Case ValveLossTypeEnum.Kfactor
                If CvKvFromTable = 0 Then
                    Kv = FullOpenLoss : xt = FullOpenXt
                Else
                    ' With the table option the loss is read at 100 percent open, from column 1,
                    ' and xt from column 3. An xt that is not positive becomes 1. An empty table
                    ' sets Kv to -1, which leaves the loss at 0 and makes the result 0.
                    If OpenPctInfo.NumDataPoints > 0 Then
                        Kv = OpenPctInfo.GetInterpolatedValue(100, 1)
                        xt = OpenPctInfo.GetInterpolatedValue(100, 3)
                        If xt <= 0 Then xt = 1
                    Else
                        Kv = -1
                    End If
                End If
                If Kv > 0.0# Then
                    ControlOrFullOpenLoss = K_From_Cv_Or_Kv_Arrow(ParentJctIndex, mdot, Kv, xt)
                End If
            Case ValveLossTypeEnum.Kv
                If CvKvFromTable = 0 Then
                    Kv = FullOpenLoss : xt = FullOpenXt
                Else
                    If OpenPctInfo.NumDataPoints > 0 Then
                        Kv = OpenPctInfo.GetInterpolatedValue(100, 1)
                        xt = OpenPctInfo.GetInterpolatedValue(100, 3)
                        If xt <= 0 Then xt = 1
                    Else
                        Kv = -1
                    End If
                End If
                If Kv > 0.0# Then
                    ControlOrFullOpenLoss = K_From_Cv_Or_Kv_Arrow(ParentJctIndex, mdot, Kv, xt)
                End If

        End Select

        ' KCorrection scales the coefficient before density and velocity are applied. With the
        ' default of 1 the coefficient is unchanged.
        ControlOrFullOpenLoss = ControlOrFullOpenLoss * KCorrection

        'find the density of the fluid in the pipe
        Dim rho As Double
        rho = PipeObj(ParentPipeIndex).OutputRhoStatic(2)

        Select Case ValveType

            Case ValveTypeEnum.FlowVlv

                ' A flow control valve takes its flow from its own setpoint, not from mdot. Volume
                ' flow is converted to cfs. Mass flow is divided by density, so it needs rho > 0
                ' and known units.
                If ControlType = 0 Then
                    'In Control
                    If UnitsExist(ControlUnits) Then
                        qc = ControlValue * Convert_To_CFS(ControlUnits)
                    End If
                ElseIf ControlType = 1 Then

                    If UnitsExist(ControlUnits) And rho > 0.0# Then
                        qc = ControlValue * Convert_To_lbm_s(ControlUnits) / rho
                    End If
                End If

            Case Else
                If rho > 0 Then
                    ' All other valve types use mdot / rho. A non-positive rho leaves qc at 0, and
                    ' the result is then 0.
                    qc = mdot / rho
                End If
        End Select

        If qc > 0.0# And ParentPipeIndex > 0 Then
            ' The velocity uses the solver area, not the reduced diameter used in
            ' UpdateLossFactor.
            VelC = qc / PipeObj(ParentPipeIndex).Area(diaChangeEnum.diaSolver)
        End If

        If VelC > 0.0# And rho > 0.0# Then
            ' Example: a loss of 2, rho = 62.4 and VelC = 10 give 2 * 31.2 * 100 = 6240, and 6240
            ' * 0.0002158399718807119 is about 1.35. Zero or reverse flow returns 0.
            GetFullOpenDP = ControlOrFullOpenLoss * rho / 2 * VelC ^ 2 * 0.0002158399718807119
        Else
            GetFullOpenDP = 0
        End If

    End Function
    Public Function RemoveNonCustomData(ByRef InString As String) As String
        'takes a text data input string from the system database for Junction
        'Control Valve and removes all items that are not needed for the
        'custom database.

        Dim TempInt As Integer
        Dim TempString As String
        Dim ReturnString As String
        Dim SearchString As String
        Dim TabPosition As Integer
        Dim NumTabs As Integer

        If EXE_Mode Then On Error Resume Next

        ReturnString = InString
        'Skip for Cntrl State or Flow Rate Valve
        If ValveType <= 1 Then
            ' If Control is not "Set at fixed value"
            ' Flow Fraction (0.9)
            TempInt = 4
            ReturnString = NullFieldInString(ReturnString, TempInt)
        End If
        ' Option to "Always use control"
        TempInt = 5
        ReturnString = NullFieldInString(ReturnString, TempInt)
        ' Valve Type (BOV, PRV, FCV)
        TempInt = 6
        ReturnString = NullFieldInString(ReturnString, TempInt)
        ' % Dependent
        TempInt = 9
        ReturnString = NullFieldInString(ReturnString, TempInt)

        ' remove open percent values
        TempString = mvarOpenPctInfo.BuildDataSetData()
        ' NumTabs counts the commas in the open-percent dataset text, not tab characters.
        NumTabs = CountCharacterOccurence(TempString, ",")
        SearchString = vbTab & vbTab & "10"
        ' The two position steps reduce to NumTabs + 14 and NumTabs + 15. For example, with
        ' NumTabs = 3 field 17 is nulled here, and fields 19 and 20 are nulled below.
        TabPosition = 26 + NumTabs + 1
        ' 26 = preceeding commas, NumTabs = commas between LowSPEC and
        ' HighSPEC (to account for ranges like 10, ,53)
        ' 1 = comma at end of LowSPEC, HighSPEC pair
        TabPosition = TabPosition - 6 - 7 ' Amount to eliminate =
        ' Field Starting Position - #of Fields Preceding Item to Eliminate -
        ' Number of Field - 1
        TempInt = TabPosition
        ReturnString = NullFieldInString(ReturnString, TempInt)
        SearchString = vbTab & vbTab & "10"
        TabPosition = 27 + NumTabs + 1
        ' 27 = preceeding commas, NumTabs = commas between LowSPEC and
        ' HighSPEC (to account for ranges like 10, ,53)
        ' 1 = comma at end of LowSPEC, HighSPEC pair
        TabPosition = TabPosition - 6 - 7 ' Amout to eliminate =
        ' Field Starting Position - #of Fields Preceding Item to Eliminate -
        ' Number of Fields  - 1
        ' Note: When eliminating by NullFieldInString to the end of the
        ' line use "TempInt = TabPosition + 1" (to allow for comma)
        TempInt = TabPosition + 1
        ReturnString = NullFieldInString(ReturnString, TempInt)
        TempInt = TabPosition + 2
        ReturnString = NullFieldInString(ReturnString, TempInt)

        RemoveNonCustomData = ReturnString

    End Function

    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, _
                                        ByRef ReturnStatus As Integer, _
                                        ByRef DefinitionOnly As Boolean, _
                                        ByRef DefinedString As String)
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer, j As Integer, TopNum As Integer
        ' -2 resets the list to no entries, with storage for indices 0 to 10. Entries are used
        ' from index 1.
        If PrevLineNumber = -2 Then     ' Initialize the property definition system
            ' This initialization handles the storage of property coercion
            ' (or anything that might need handled that way). First, declare
            ' the module level variables NumPropDefs, PropDefString and
            ' PropDefStatus for each object.

            mvarNumPropDefs = 0
            ReDim Me.mvarPropDefString(10)
            ReDim Me.mvarPropDefStatus(10)
        Else                            ' Return next available defined string
            ' ReturnStatus = 0 return any decision variables
            ' = 1 return only defined variables
            ' = 2 return all variables
            'Parameters      Object property is a variable that is the object type
            'Named optimize  Model dependent and named in this instance.
            'IDUnits         Property
            'mvarID          Object property variable whose type is "Single"
            If PrevLineNumber < 0 Then
                TopNum = 1
            Else
                TopNum = PrevLineNumber + 1
            End If
            ' Past the last entry, PrevLineNumber is set to 0 and the string is empty, the same as
            ' at the end of iteration.
            If TopNum > mvarNumPropDefs Then
                PrevLineNumber = 0
                DefinedString = ""
                Exit Sub
            End If
            j = 0
            For i = TopNum To mvarNumPropDefs
                ' A ReturnStatus of 2 matches every entry. Otherwise the entry's status must equal
                ' ReturnStatus.
                If (Me.mvarPropDefStatus(i) = ReturnStatus Or ReturnStatus = 2) Then
                    If PrevLineNumber < 0 Then
                        j = j + 1
                    Else
                        If DefinitionOnly = True Then
                            DefinedString = Me.mvarPropDefString(i)
                        Else
                            ' A status of 0 is reported as Undefined, and any other status as
                            ' Defined.
                            If mvarPropDefStatus(i) = 0 Then
                                DefinedString = Me.mvarPropDefString(i) & " = Undefined"
                            Else ' = 1
                                DefinedString = Me.mvarPropDefString(i) & " = Defined"
                            End If
                        End If
                        ' The index found is returned in PrevLineNumber so that the next call
                        ' continues after it.
                        PrevLineNumber = i
                        Exit For
                    End If
                Else
                    ' When no later entry matches, PrevLineNumber comes back 0 and DefinedString
                    ' comes back empty. That ends the iteration.
                    If i = mvarNumPropDefs And PrevLineNumber >= 0 Then
                        PrevLineNumber = 0
                        DefinedString = ""
                    End If
                End If
            Next i
            ' In counting mode the tally is only handed back if PrevLineNumber is still negative
            ' at this point.
            If PrevLineNumber < 0 Then
                PrevLineNumber = j
                DefinedString = ""
            End If

        End If

    End Sub

End Class
