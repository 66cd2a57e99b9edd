' Reads a control valve junction's settings from a delimited data string, and sets the defaults
' that such a junction starts with. ParseJctTypeData walks DataString field by field: each Get
' helper receives IPos by reference, so the fields must be read in exactly the order they were
' written, with DataStringVersion deciding which blocks are present. After reading, legacy
' closed-type values are turned into failure-action settings, and the loss data is normalized.
' InitializeJctType creates the open-percent table and the three transient tables that the parse
' and clear routines later fill or reset. Constraint names are kept in a 1-based array paired with
' a separate count.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CJctControlValve
	'Stores Control Valve Data

    'control override data


    'optimization data

    'Pattern related parameters

    'Rate Profile

    'New JctType Info

    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0.0#)
        ' In EXE mode a failing field read skips to the next statement, so parsing goes on and
        ' that field keeps whatever value it had.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim TempInteger, ListCount, i, RateIndex As Integer
        Dim TempSingle As Single
        Dim TempString As String

        ' DataString is wrapped in parentheses, which makes it an expression, so even a ByRef
        ' parameter cannot write back into it. Only IPos moves forward between reads.
        GetIntegerData((DataString), IPos, SepType, ValveType, ErrFlag)
        GetIntegerData((DataString), IPos, SepType, ControlType, ErrFlag)
        GetIntegerData((DataString), IPos, SepType, Stagnation, ErrFlag)
        GetSingleData((DataString), IPos, SepType, ControlValue, ErrFlag)
        GetStringData((DataString), IPos, SepType, ControlUnits, ErrFlag, True)
        ' When ValveType is 2, ControlType is kept as read, even 0. Any other valve type with
        ' ControlType 0 becomes type 1, with value 0 and units "None".
        If ValveType = 2 Then
        ElseIf ControlType = 0 Then
            ControlType = 1
            ControlValue = 0.0#
            ControlUnits = "None"
        End If
        ' RemoteJct through FullOpenLoss follow directly in the string and are read for every
        ' version.
        GetIntegerData((DataString), IPos, SepType, RemoteJct, ErrFlag)
        GetIntegerData((DataString), IPos, SepType, RemoteJctInOut, ErrFlag)
        GetIntegerData((DataString), IPos, SepType, ClosedType, ErrFlag)
        GetIntegerData((DataString), IPos, SepType, ValveState, ErrFlag)
        GetIntegerData((DataString), IPos, SepType, LossType, ErrFlag)
        GetSingleData((DataString), IPos, SepType, FullOpenLoss, ErrFlag)
        ' ClearAllOpenPctData runs before the early exit, so it applies even when ConvertFromVer
        ' is 2.0. In that case parsing stops here and every later field keeps its prior value.
        ClearAllOpenPctData(False)
        If ConvertFromVer = 2.0# Then Exit Sub

        ' The open-percent table is parsed as one embedded data set and advances IPos past it.
        mvarOpenPctInfo.ParseDataSetData(DataString, IPos, True)

        ' When CustomJctDataOnly is set, the optimization, constraint and cost fields are absent
        ' from the string and are not read.
        If Not CustomJctDataOnly Then
            GetIntegerData((DataString), IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
            ' CVListName, each constraint name and JctCostDBDesc all pass through AddFluidComma
            ' before they are stored.
            CVListName = AddFluidComma((TempString), True)
            GetIntegerData((DataString), IPos, SepType, LinkData, ErrFlag)
            ' ListCount gives how many constraint strings follow. A count of 0 reads none, and
            ' AddConstraint ignores empty names.
            GetIntegerData((DataString), IPos, SepType, ListCount, ErrFlag)
            For i = 1 To ListCount
                GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
                AddConstraint((AddFluidComma((TempString), True)))
            Next

            GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
            JctCostDBDesc = AddFluidComma((TempString), True)

            ' Version 1 and older strings carry seven more fields here. They are read into
            ' temporaries and thrown away only to keep IPos aligned with the fields that follow.
            If DataStringVersion <= 1 Then
                GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
                GetSingleData((DataString), IPos, SepType, TempSingle, ErrFlag)
                GetSingleData((DataString), IPos, SepType, TempSingle, ErrFlag)
                GetSingleData((DataString), IPos, SepType, TempSingle, ErrFlag)
                GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
                GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
                GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
            End If
        End If

        ' Version 1 and older files hold these five fields here; later versions hold them after
        ' the version 2 block further down.
        If DataStringVersion < 2 Then
            GetSingleData((DataString), IPos, SepType, FullOpenXt, ErrFlag)
            GetSingleData((DataString), IPos, SepType, FD, ErrFlag)
            GetSingleData((DataString), IPos, SepType, FL, ErrFlag)
            GetSingleData((DataString), IPos, SepType, TempSingle, ErrFlag)
            ID = TempSingle
            ' TempString is preset to "None" before the read, so IDUnits becomes "None" if the
            ' read leaves the variable untouched.
            TempString = "None"
            GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
            IDUnits = TempString
        End If

        If DataStringVersion >= 2 Then
            ' Version 2 added the always-control flag and the explicit failure actions for inlet
            ' and outlet.
            GetBooleanData((DataString), IPos, SepType, AlwaysControl, ErrFlag)
            GetBooleanData((DataString), IPos, SepType, UseDefaultFailureAction, ErrFlag)
            GetIntegerData((DataString), IPos, SepType, FailureActionInlet, ErrFlag)
            GetIntegerData((DataString), IPos, SepType, FailureActionOutlet, ErrFlag)

            ' The defaults are applied first so that ChangeOldClosedTypeSetting, which runs after
            ' them, can overwrite them when the string still holds a legacy ClosedType.
            SetDefaultFailureActions()
            ' ClosedType values above -2 are legacy settings. After the conversion, ClosedType is
            ' -2, which marks that it has been done.
            If ClosedType > -2 Then  'Change old close type setting to Special Closed and Failure Action setting
                ChangeOldClosedTypeSetting()
            End If

            ' The event and transient blocks exist only when CustomJctDataOnly is false.
            If Not CustomJctDataOnly Then
                '*
                'Read normal operation data
                '*
                GetIntegerData((DataString), IPos, SepType, PctDependentValues, ErrFlag)
                GetIntegerData((DataString), IPos, SepType, TransientSpecialCondition, ErrFlag)
                GetIntegerData((DataString), IPos, SepType, mvarRepeatTransient(0), ErrFlag)
                GetIntegerData((DataString), IPos, SepType, mvarRepeatTransient(1), ErrFlag)
                GetIntegerData((DataString), IPos, SepType, AbsoluteTime, ErrFlag)

                ' Two events are stored at indexes 0 and 1, each as eight consecutive fields:
                ' parameter, operator, value, units, then two location and object pairs.
                For i = 0 To 1
                    'Read in event parameter and values
                    GetIntegerData((DataString), IPos, SepType, mvarEventParameter(i), ErrFlag)
                    GetIntegerData((DataString), IPos, SepType, mvarEventOperator(i), ErrFlag)
                    GetSingleData((DataString), IPos, SepType, mvarEventValue(i), ErrFlag)
                    GetStringData((DataString), IPos, SepType, mvarEventValueUnits(i), ErrFlag, True)
                    GetIntegerData((DataString), IPos, SepType, mvarEventFirstLocation(i), ErrFlag)
                    GetIntegerData((DataString), IPos, SepType, mvarEventFirstObject(i), ErrFlag)
                    GetIntegerData((DataString), IPos, SepType, mvarEventSecondLocation(i), ErrFlag)
                    GetIntegerData((DataString), IPos, SepType, mvarEventSecondObject(i), ErrFlag)
                Next
                ' If an event's units field holds a number, that event is treated as unset and
                ' restored to the same -1 and "None" values that InitializeJctType uses.
                For i = 0 To 1  'make sure events are inialized
                    If IsNumeric(mvarEventValueUnits(i)) Then
                        mvarEventParameter(i) = -1
                        mvarEventOperator(i) = -1
                        mvarEventValueUnits(i) = "None"
                        mvarEventFirstLocation(i) = -1
                        mvarEventFirstObject(i) = -1
                        mvarEventSecondLocation(i) = -1
                        mvarEventSecondObject(i) = -1
                    End If
                Next i

                '  Clear the current data
                ClearAllTransientData(0, False)

                '* Read entire transient data set
                mvarTransientData(0).ParseDataSetData(DataString, IPos, True)

                '  Clear the current data
                ClearAllTransientData(1, False)

                '* Read entire transient data set
                mvarTransientData(1).ParseDataSetData(DataString, IPos, True)
                ' A transient table whose X units or first Y units came through as a number is
                ' reset with ClearAllTransientData instead of being kept.
                For i = 0 To 1
                    If IsNumeric((mvarTransientData(i).XUnits)) Or IsNumeric(mvarTransientData(i).YUnits(1)) Then
                        'Reset the object to a known, good value
                        ClearAllTransientData(i, False)
                    End If
                Next i  'for each transient data table
            End If
        End If

        ' Read for version 2 and later. Versions below 2 read these fields in the older block above.
        If DataStringVersion >= 2 Then
        ' In version 2 and later these five fields come after the transient tables rather than
        ' after the cost description. Reading them in the wrong place would shift every field that
        ' follows.
        GetSingleData((DataString), IPos, SepType, FullOpenXt, ErrFlag)
        GetSingleData((DataString), IPos, SepType, FD, ErrFlag)
        GetSingleData((DataString), IPos, SepType, FL, ErrFlag)
        GetSingleData((DataString), IPos, SepType, TempSingle, ErrFlag)
        ID = TempSingle
        TempString = "None"
        GetStringData((DataString), IPos, SepType, TempString, ErrFlag, True)
        IDUnits = TempString
        End If

        '  Read entire transient data set for data failure operation
        If DataStringVersion >= 3 Then
            '* Read Version 3
            If Not CustomJctDataOnly Then
                ' Version 3 adds a third transient table at index 2 with its own percent-dependent
                ' flag, followed by the override settings.
                GetIntegerData((DataString), IPos, SepType, PctDependentValuesFailure, ErrFlag)
                ClearAllTransientData(2, False)
                mvarTransientData(2).ParseDataSetData(DataString, IPos, True)
            End If
            ' The override function is read into an Integer temporary and then assigned to
            ' OverrideFunction.
            GetIntegerData((DataString), IPos, SepType, TempInteger, ErrFlag)
            OverrideFunction = TempInteger
            GetIntegerData((DataString), IPos, SepType, OverrideType, ErrFlag)
            GetIntegerData((DataString), IPos, SepType, OverrideStagnation, ErrFlag)
            GetSingleData((DataString), IPos, SepType, OverrideValue, ErrFlag)
            GetStringData((DataString), IPos, SepType, OverrideUnits, ErrFlag, True)
            GetIntegerData((DataString), IPos, SepType, OverrideAtSteady, ErrFlag)
        End If
        If DataStringVersion >= 4 Then
            ' Version 4 adds three blocks in a fixed order: CvKvFromTable, then the rate data,
            ' then OpenPctProfile.
            GetIntegerData((DataString), IPos, SepType, CvKvFromTable, ErrFlag)
        End If

        '  read pressure rate miltiplier data
        If DataStringVersion >= 4 Then
            GetBooleanData((DataString), IPos, SepType, ApplyClosingRate, ErrFlag)
            GetBooleanData((DataString), IPos, SepType, ApplyOpeningRate, ErrFlag)
            GetIntegerData((DataString), IPos, SepType, NumberofRateDataPoints, ErrFlag)
            ' The arrays are sized 0 to N but filled from 1. For example, N = 2 gives three
            ' elements with index 0 unused, and the loop reads eight singles. A count of 0 reads
            ' nothing.
            ReDim FromRatePercent(0 To NumberofRateDataPoints)
            ReDim ToRatePercent(0 To NumberofRateDataPoints)
            ReDim MaxUserOpeningRate(0 To NumberofRateDataPoints)
            ReDim MaxUserClosingRate(0 To NumberofRateDataPoints)
            For RateIndex = 1 To NumberofRateDataPoints
                ' Each rate point is stored as from percent, to percent, closing rate, then
                ' opening rate. The closing rate comes before the opening rate.
                GetSingleData((DataString), IPos, SepType, FromRatePercent(RateIndex), ErrFlag)
                GetSingleData((DataString), IPos, SepType, ToRatePercent(RateIndex), ErrFlag)
                GetSingleData((DataString), IPos, SepType, MaxUserClosingRate(RateIndex), ErrFlag)
                GetSingleData((DataString), IPos, SepType, MaxUserOpeningRate(RateIndex), ErrFlag)
            Next

        End If
        'Read OpenPctProfile available starting in version 4
        If DataStringVersion >= 4 Then
            GetIntegerData((DataString), IPos, SepType, OpenPctProfile, ErrFlag)
        End If


        'Read transient parameter available starting in version 9
        If DataStringVersion >= 9 Then
            ' Versions 5 through 8 add nothing after OpenPctProfile. Version 9 appends
            ' TransientParameter_Cv.
            GetIntegerData((DataString), IPos, SepType, TransientParameter_Cv, ErrFlag)
        End If

        'Valve data checking
        If LossType = 0 And FullOpenLoss = 0.0# Then
            LossType = -1
        ElseIf LossType = 7 And FullOpenLoss = 0.0# Then
            LossType = -1
        End If

        ' Loss type 2 becomes type 0 with zero loss. If the valve has a parent junction index
        ' above 0, that junction is also flagged as not defined.
        If LossType = 2 Then
            LossType = 0
            FullOpenLoss = 0.0#
            If ParentJctIndex > 0 Then
                JctObj(ParentJctIndex).Defined = False
            End If
        ElseIf LossType = -2 Then
            LossType = 0
            CvKvFromTable = 1
        End If
    End Sub


    ''' <summary>
    ''' Index selects one of the three transient tables, 0 to 2. With TerminateObject set, the table
    ''' is released instead of reset. Otherwise it is emptied, reduced to one Y group, and given the
    ''' preferred units from ParameterData.PreferredUnits(24) for X and "None" for Y.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)
        With mvarTransientData(Index)
            If TerminateObject Then
                mvarTransientData(Index) = Nothing
            Else
                'Clear the current data
                .ClearAllXYData()
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
                If .NumYGroups = 2 Then
                    .YUnits(2) = "None"
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Appends one time/value point to the chosen transient table as group 1. The return code from
    ''' AddXYData is captured but not checked.
    ''' </summary>
    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        If EXE_Mode Then
            On Error Resume Next
        End If

        'Enter Add Point code
        Dim AddReturn As Integer
        With mvarTransientData(Index)
            AddReturn = .AddXYData(Time, Trans, 1, -2, False)
        End With
    End Sub

    ''' <summary>
    ''' Converts a legacy ClosedType into AlwaysControl and failure actions, then stores -2 so the
    ''' conversion never runs twice. Closed types -1, 0 and 1 clear AlwaysControl, and 2 sets it.
    ''' For example, ClosedType 1 with ValveType 0 gives the default action, inlet 0 and outlet 1.
    ''' </summary>
    Private Sub ChangeOldClosedTypeSetting()
        If ClosedType = -2 Then Exit Sub 'no need to change this has already been done
        ' ClosedType values outside -1 to 2 leave AlwaysControl and the failure actions unchanged,
        ' but they are still set to -2 at the end.
        Select Case ClosedType
            Case -1, 0, 1
                AlwaysControl = False
            Case 2
                AlwaysControl = True
        End Select

        Select Case ClosedType
            Case -1
                ' For closed type -1, valve types 0 and 1 get non-default actions with both sides
                ' set to 1, type 2 sets only the inlet to 1, and type 3 uses the default actions
                ' with zeros.
                Select Case ValveType
                    Case 0
                        UseDefaultFailureAction = False
                        FailureActionInlet = 1
                        FailureActionOutlet = 1
                    Case 1
                        UseDefaultFailureAction = False
                        FailureActionInlet = 1
                        FailureActionOutlet = 1
                    Case 2
                        UseDefaultFailureAction = False
                        FailureActionInlet = 1
                        FailureActionOutlet = 0
                    Case 3
                        UseDefaultFailureAction = True
                        FailureActionInlet = 0
                        FailureActionOutlet = 0
                End Select

            Case 0
                ' For closed type 0, valve types 0 and 1 get non-default actions with both sides
                ' 0, and types 2 and 3 use the default actions.
                Select Case ValveType
                    Case 0
                        UseDefaultFailureAction = False
                        FailureActionInlet = 0
                        FailureActionOutlet = 0
                    Case 1
                        UseDefaultFailureAction = False
                        FailureActionInlet = 0
                        FailureActionOutlet = 0
                    Case 2
                        UseDefaultFailureAction = True
                        FailureActionInlet = 0
                        FailureActionOutlet = 0
                    Case 3
                        UseDefaultFailureAction = True
                        FailureActionInlet = 0
                        FailureActionOutlet = 0
                End Select

            Case 1, 2
                ' Closed types 1 and 2 always use the default actions. The pairs match
                ' SetDefaultFailureActions: type 0 gives outlet 1, type 1 gives inlet 1, and type
                ' 2 gives both 0.
                Select Case ValveType
                    Case 0
                        UseDefaultFailureAction = True
                        FailureActionInlet = 0
                        FailureActionOutlet = 1
                    Case 1
                        UseDefaultFailureAction = True
                        FailureActionInlet = 1
                        FailureActionOutlet = 0
                    Case 2
                        UseDefaultFailureAction = True
                        FailureActionInlet = 0
                        FailureActionOutlet = 0
                    Case 3
                        UseDefaultFailureAction = True
                        FailureActionInlet = 0
                        FailureActionOutlet = 0
                End Select
        End Select
        ClosedType = -2
    End Sub
    ''' <summary>
    ''' With the default flag on, valve types 0 to 2 get fixed inlet and outlet actions, while other
    ''' valve types keep the values they already hold. With the flag off, only a -1 side is replaced
    ''' by 0.
    ''' </summary>
    Private Sub SetDefaultFailureActions()
        If UseDefaultFailureAction Then
            Select Case ValveType
                Case 0
                    FailureActionInlet = 0
                    FailureActionOutlet = 1
                Case 1
                    FailureActionInlet = 1
                    FailureActionOutlet = 0
                Case 2
                    FailureActionInlet = 0
                    FailureActionOutlet = 0
            End Select
        Else
            If FailureActionInlet = -1 Then FailureActionInlet = 0
            If FailureActionOutlet = -1 Then FailureActionOutlet = 0
        End If
    End Sub

    ''' <summary>
    ''' The constraint array is 1-based, so clearing it leaves a single unused slot and a count of
    ''' 0.
    ''' </summary>
    Public Sub ClearConstraints()
        mvarNumConstraints = 0
        ReDim mvarConstraintName(1)
    End Sub

    ''' <summary>
    ''' Empty or null names are skipped. A whitespace-only name is not skipped and is stored as an
    ''' empty string after Trim.
    ''' </summary>
    Public Sub AddConstraint(ByRef Name As String)

        If EXE_Mode Then
            On Error Resume Next
        End If

        If String.IsNullOrEmpty(Name) Then Exit Sub

        ' The count is raised before the resize, so the new name lands at index mvarNumConstraints
        ' and earlier names are kept.
        mvarNumConstraints = mvarNumConstraints + 1
        ReDim Preserve mvarConstraintName(mvarNumConstraints)
        mvarConstraintName(mvarNumConstraints) = Name.Trim
    End Sub

    ''' <summary>
    ''' Deletes by moving the last name into the freed slot, so order is not preserved. For example,
    ''' deleting index 1 from A, B, C leaves C, B.
    ''' </summary>
    Public Sub DeleteConstraint(ByRef Index As Integer)

        If EXE_Mode Then
            On Error Resume Next
        End If

        mvarConstraintName(Index) = mvarConstraintName(mvarNumConstraints)
        mvarNumConstraints = mvarNumConstraints - 1
        ' When the last name is removed, the array is rebuilt with one slot, matching
        ' ClearConstraints.
        If mvarNumConstraints > 0 Then
            ReDim Preserve mvarConstraintName(mvarNumConstraints)
        Else
            ReDim mvarConstraintName(1)
        End If
    End Sub

    ''' <summary>
    ''' Returns the junction type name and pipe limit through the ByRef arguments, sets SpcCond to
    ''' 0, and resets every valve field to its starting value.
    ''' </summary>
    Public Sub InitializeJctType(ByRef JctName As String, ByRef MaxNumPipes As Integer, ByRef SpcCond As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim i As Integer

        JctName = JctTypeName
        MaxNumPipes = mvarMaxNumPipes

        SpcCond = 0

        'Fill the elements
        ValveType = 0
        ControlType = ParameterData.PressureType
        Stagnation = 1 'global

        ControlValue = 0.0#
        ControlUnits = "None"

        RemoteJct = 0
        RemoteJctInOut = 1

        CurveFitType = 1
        ClosedType = -2
        AlwaysControl = True
        ' The always-control setting ends up as the default that ParameterData provides.
        AlwaysControl = ParameterData.ControlValveDefaultAlwaysControl
        UseDefaultFailureAction = True
        FailureActionInlet = 0
        FailureActionOutlet = 0
        ValveState = 0

        'Valve data
        LossType = -1
        CvKvFromTable = 0
        FullOpenLoss = 0.0#
        FullOpenXt = 0.0#
        IDUnits = "None"
        FD = 0.0#
        FL = 0.0#
        ID = 0.0#

        OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionNone
        OverrideType = ParameterData.PressureType
        ' Stagnation was set to 1 just above, so the override starts with the same setting.
        OverrideStagnation = Stagnation
        OverrideValue = 0.0#
        OverrideUnits = "None"
        OverrideState = cvoverrideStateEnum.cvoverrideStateNormal

        'Initialize Open Pct info.
        mvarOpenPctInfo = New CRawDataSet
        ' The open-percent table starts with three Y groups, and all of its units are "None".
        With mvarOpenPctInfo
            .ResetNumYGroups(3)
            .XUnits = "None"
            .YUnits(1) = "None"
            .YUnits(2) = "None"
            .YUnits(3) = "None"
        End With


        'optimization data
        mvarOptimizeFlag = 0
        CVListName = "None"
        LinkData = 0

        Call ClearConstraints()
        JctCostDBDesc = "NA"

        'Initialize Transient Data
        For i = 0 To 2
            mvarTransientData(i) = New CRawDataSet
            With mvarTransientData(i)
                'Set its presentation data
                'unitless because CVs are unitless
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
                If .NumYGroups = 2 Then .YUnits(2) = "None"
            End With
        Next i

        ' A value of -1 marks an event as unset. The parse routine restores this same state for
        ' events it rejects.
        For i = 0 To 1
            mvarEventParameter(i) = -1
            mvarEventOperator(i) = -1
            mvarEventValueUnits(i) = "None"
            mvarEventFirstLocation(i) = -1
            mvarEventFirstObject(i) = -1
            mvarEventSecondLocation(i) = -1
            mvarEventSecondObject(i) = -1
        Next i


        PctDependentValues = 0
        PctDependentValuesFailure = 0
        TransientSpecialCondition = 0
        mvarRepeatTransient(0) = 0
        mvarRepeatTransient(1) = 0 ' repeat cycles turned off
        AbsoluteTime = 0

        JctHasPipeValues = False
        JctHasRestrictedArea = False
        JctHasConstraints = True
        JctHasEvents = True
        JctHasCostData = True
        JctSupportsSpecialCondition = True
        JctSupportsTransientData = True
        JctSupportsTransientDataInOutfile = False
        JctSupportsReferencePressure = False
        JctDirectionalType = True
        NumTransientOutput = 0
        NumTransientDataTypes = 0
        ' The rate profile starts with one point at index 1, from 100 percent to 0 percent, and
        ' both rate limits are off.
        NumberofRateDataPoints = 1
        ReDim FromRatePercent(0 To NumberofRateDataPoints)
        ReDim ToRatePercent(0 To NumberofRateDataPoints)
        ReDim MaxUserClosingRate(0 To NumberofRateDataPoints)
        ReDim MaxUserOpeningRate(0 To NumberofRateDataPoints)
        FromRatePercent(1) = 100
        ToRatePercent(1) = 0
        ApplyClosingRate = False
        ApplyOpeningRate = False
    End Sub
    ''' <summary>
    ''' The pattern parameter array is reset to a single slot with a count of 0, in the same way
    ''' ClearConstraints resets constraints.
    ''' </summary>
    Public Sub ClearAllJctTypeMDParams() 'clear all pattern data
        If EXE_Mode Then
            On Error Resume Next
        End If
        mvarNumMDParameters = 0
        ReDim mvarMDParameters(1)
    End Sub

End Class
