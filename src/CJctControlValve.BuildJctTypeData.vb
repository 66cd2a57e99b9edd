' Serializes a control-valve junction's settings into one comma-separated record, builds the
' numbered text lines shown in its popup summary, copies valve settings from another junction, and
' checks connections and properties. BuildJctTypeData writes fields in a fixed order that a reader
' must consume in the same order; the CustomJctDataOnly flag drops three blocks (optimization and
' constraints, events and transient datasets, failure-percent data) from the middle of that order.
' BuildJctTypeData also changes state while it runs: it resets events and clears transient
' datasets whose unit strings are numeric. JctConnectionsOK and JctPropertiesOK each append
' entries to the shared mvarNumPropDefs, mvarPropDefString and mvarPropDefStatus list without
' resetting the counter, so the caller sets the starting count. FillJctTypePopUp returns a 1-based
' array of lines and stores how many were filled in NumJctTypePopUpLines.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class CJctControlValve

    '====================================================================================================================================================================
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String

        ' Accumulates the record; every field appended below is prefixed with its own comma.
        Dim ReportLine As System.Text.StringBuilder
        ' Loop index for constraint names, which are stored from index 1 upward.
        Dim ConstraintNum As Integer
        ' Loop index reused for the two events, the two transient datasets and, further down, the
        ' 1-based rate data points.
        Dim EventNum As Integer

        ' A new builder on each call, so repeated calls never carry text over from an earlier
        ' record.
        ReportLine = New System.Text.StringBuilder

        ' In EXE_Mode execution continues with the next statement after any runtime error, so a
        ' field whose conversion fails is left out and the record continues with the next field.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Appending an empty string leaves the builder empty, so the finished record starts with
        ' the comma of the first field.
        ReportLine.Append("")

        '00         Valve Type                          Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ValveType)))
        '20         Control Type                        Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ControlType)))
        '21         Stagnation                          Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.Stagnation)))
        '22         Control Value                       Single
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ControlValue)))
        '24         Control Units                       String
        Call ReportLine.Append("," & Me.ControlUnits.Trim)
        '26         Remote Jct                          Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.RemoteJct)))
        '27         Remote Jct In/Out                   Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.RemoteJctInOut)))
        '2B         Closed Type                         Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ClosedType)))
        '40         Valve State                         Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ValveState)))
        '5D         Loss Type                           Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.LossType)))
        '40         Full Open Loss                      Single
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.FullOpenLoss)))
        ' The open-percent dataset serializes itself through its own BuildDataSetData(True) and is
        ' inserted here as one comma-led block between the full-open loss and the optional fields.
        Call ReportLine.Append("," & Me.mvarOpenPctInfo.BuildDataSetData(True))

        ' With CustomJctDataOnly True, the optimization flag, list name, link data, constraint
        ' count, constraint names and cost description are all omitted, and the next field written
        ' is AlwaysControl.
        If CustomJctDataOnly = False Then
            '46         OptimizeFlag                        Integer
            Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarOptimizeFlag)))
            '46         CVListName                          String
            Call ReportLine.Append("," & RemoveFluidComma(Me.CVListName, "", True))
            '46         LinkData                            Integer
            Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.LinkData)))
            '46         NumConstraints                      Integer
            Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarNumConstraints)))
            ' The constraint count is written just before this loop, so a reader knows how many
            ' names follow; with zero constraints the loop writes nothing and the cost description
            ' follows the count directly.
            For ConstraintNum = 1 To Me.mvarNumConstraints
                '         constraint().name                  String
                Call ReportLine.Append("," & RemoveFluidComma(Me.mvarConstraintName(ConstraintNum), "", True))
            Next ConstraintNum
            '45         CostDBDesc                          String
            ReportLine.Append("," & RemoveFluidComma(Me.JctCostDBDesc, "", True))
        End If

        '40         AlwaysControl                       Boolean
        Call ReportLine.Append("," & CBooleanWrite(CBool(ToSTR(Me.AlwaysControl))))
        '45         UseDefaultFailureAction             Boolean
        Call ReportLine.Append("," & CBooleanWrite(CBool(ToSTR(Me.UseDefaultFailureAction))))
        '82         FailureActionInlet                  Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.FailureActionInlet)))
        '54         FailureActionOutlet                 Integer
        Call ReportLine.Append("," & CDecimalWrite(ToSTR(Me.FailureActionOutlet)))

        ' The second optional block holds the failure-percent flag, the transient special
        ' condition, the repeat flags, the initiation mode, both events and transient datasets 0
        ' and 1.
        If CustomJctDataOnly = False Then
            '44         PctDependentValues                  Integer
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.PctDependentValues)))

            '85         TransientSpecialCondition           Integer
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.TransientSpecialCondition)))

            '6C         RepeatTransient                     Integer
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarRepeatTransient(0))))
            '6D         RepeatTransient                     Integer
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarRepeatTransient(1))))

            '83         AbsoluteTime                        Integer
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.AbsoluteTime)))
            ' Each event (index 0 and 1) writes eight fields in a fixed order: parameter,
            ' operator, value, units, first location, first object, second location, second
            ' object.
            For EventNum = 0 To 1
                'if event units hold a numeric value the event is reset to unspecified
                If IsNumeric(Me.mvarEventValueUnits(EventNum)) = True Then
                    ' A numeric unit string marks the event as invalid, and it is reset in the
                    ' object itself, not only in the output; for example units "12" leave
                    ' parameter, operator, locations and objects at -1 and units at "None", while
                    ' mvarEventValue keeps its old number.
                    Me.mvarEventParameter(EventNum) = -1
                    Me.mvarEventOperator(EventNum) = -1
                    Me.mvarEventValueUnits(EventNum) = "None"
                    Me.mvarEventFirstLocation(EventNum) = -1
                    Me.mvarEventFirstObject(EventNum) = -1
                    Me.mvarEventSecondLocation(EventNum) = -1
                    Me.mvarEventSecondObject(EventNum) = -1
                End If
                '          EventParameter                   Integer
                ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarEventParameter(EventNum))))
                '          EventOperator                    Integer
                ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarEventOperator(EventNum))))
                '          EventValue                       Single
                ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarEventValue(EventNum))))

                '          EventValueUnits                  String
                ReportLine.Append("," & Me.mvarEventValueUnits(EventNum).Trim)
                '          EventFirstLocation               Integer
                '          EventFirstObject                 Integer
                ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarEventFirstLocation(EventNum))))
                ' Each location is followed directly by its object, so the two pairs come out as
                ' location, object, location, object.
                ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarEventFirstObject(EventNum))))
                '          EventSecondLocation              Integer
                '          EventSecondObject                Integer
                ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarEventSecondLocation(EventNum))))
                ' This is the last of the eight fields written for the current event.
                ReportLine.Append("," & CDecimalWrite(ToSTR(Me.mvarEventSecondObject(EventNum))))

            Next EventNum

            ' Only datasets 0 and 1 are checked here; dataset 2 is serialized later in this method
            ' without this check.
            For EventNum = 0 To 1
                ' Or does not short-circuit, so both unit strings are tested; a numeric X unit or
                ' a numeric first Y unit is enough to clear the whole dataset before it is
                ' serialized.
                If IsNumeric(Me.mvarTransientData(EventNum).XUnits) = True Or IsNumeric(Me.mvarTransientData(EventNum).YUnits(1)) = True Then
                    ' The clearing happens before BuildDataSetData below, so the record holds the
                    ' cleared dataset, and the object keeps the cleared state after the call.
                    Call Me.ClearAllTransientData(EventNum, False)
                End If
            Next EventNum
            '87         TransientData(0)               dataset
            ReportLine.Append("," & Me.mvarTransientData(0).BuildDataSetData(True))
            '87         TransientData(1)               dataset
            ReportLine.Append("," & Me.mvarTransientData(1).BuildDataSetData(True))
        End If

        '69         FullOpenXt                          Single
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.FullOpenXt)))
        '39         FD                                  Single
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.FD)))
        '3B         Fl                                  Single
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.FL)))
        '39         ID                                  Single
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ID)))
        '39*2       IDUnits                             String
        ReportLine.Append("," & Me.IDUnits.Trim)


        ' The third optional block places the failure-percent flag and transient dataset 2 between
        ' the valve sizing values and the override fields.
        If CustomJctDataOnly = False Then

            '60         PctDependentValuesFailure           Integer
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.PctDependentValuesFailure)))
            '87         TransientData(2)                    dataset
            ReportLine.Append("," & Me.mvarTransientData(2).BuildDataSetData(True))
        End If

        '3A         OverrideFunction                    Integer
        ReportLine.Append("," & CDecimalWrite(ToSTR(CInt(Me.OverrideFunction))))
        '3B         OverrideType                        Integer
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.OverrideType)))
        '3C         OverrideStagnation                  Integer
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.OverrideStagnation)))
        '3D         OverrideValue                       Single
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.OverrideValue)))
        '3E         OverrideUnits                       String
        ReportLine.Append("," & Me.OverrideUnits.Trim)
        '7B         OverrideAtSteady                    Integer
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.OverrideAtSteady)))
        '5C         CvKv                                Integer
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.CvKvFromTable)))

        'Pct  Rates
        '7C         ApplyClosingRate                    Boolean
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ApplyClosingRate)))

        ' The opening-rate flag always follows the closing-rate flag, and both come before the
        ' rate table.
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ApplyOpeningRate)))

        '97         Number of data points in rating
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.NumberofRateDataPoints)))
        ' The point count written just above tells a reader how many groups follow; each point
        ' adds four values (from percent, to percent, max closing rate, max opening rate), so 2
        ' points give 1 count field plus 8 values.
        For EventNum = 1 To Me.NumberofRateDataPoints
            '89         FromRatePercent(i)              Single
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.FromRatePercent(EventNum))))
            '89         ToRatePercent(i)                Single
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.ToRatePercent(EventNum))))
            '89         MaxUserClosingRate(i)           Single
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.MaxUserClosingRate(EventNum))))
            '89         MaxUserOpeningRate(i)           Single
            ReportLine.Append("," & CDecimalWrite(ToSTR(Me.MaxUserOpeningRate(EventNum))))

        Next

        '46         OpenPctProfile                      Integer
        ReportLine.Append("," & CDecimalWrite(ToSTR(CInt(Me.OpenPctProfile))))

        ' TransientParameter_Cv is the final field, written in every mode.
        ReportLine.Append("," & CDecimalWrite(ToSTR(Me.TransientParameter_Cv)))


        ' Returns the whole record, which starts with a comma because of the leading comma on the
        ' first field.
        BuildJctTypeData = ReportLine.ToString

    End Function
    '=====================================================================================================================================================================
    Public Function FillJctTypePopUp(ByVal TypeFlag As Integer,
                                    ByRef Parent As CJctCommon) As Object

        ' Passed to GenerateTransientEventStrings below and afterward used as the text of the
        ' first and second events.
        Dim RptStr2 As String, RptStr3 As String

        ' In EXE_Mode a runtime error skips only the failing statement, so the popup is still
        ' returned with whatever lines were already filled.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Lines are stored from index 1 upward; index 0 is never written.
        Dim RptStr() As String 'array of report lines
        Dim ValveReportCount As Integer

        Dim None As String = "Unspecified"

        ' The array has elements 0 through 30, so at most 30 lines can be stored from index 1.
        ValveReportCount = 30
        ReDim RptStr(ValveReportCount)
        ' Starting the counter at 0 makes each increment-then-write place the first line at index
        ' 1.
        ValveReportCount = 0

        'Parent
        Select Case Parent.SpecialCondition
            ' TypeFlag 2 is the detailed mode: throughout this method it adds lines for default or
            ' "None" states that are otherwise left out, as with special condition 0 here.
            Case 0

                If TypeFlag = 2 Then
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Special Condition: None"
                End If
            Case 1
                ValveReportCount = ValveReportCount + 1
                RptStr(ValveReportCount) = "Special Condition: Failed Closed"

            Case 2
                ValveReportCount = ValveReportCount + 1
                RptStr(ValveReportCount) = "Special Condition: Failed Open"

        End Select
        ' One slot is reserved here for the valve-type line; each Case below writes into that slot
        ' without incrementing, and only the control value line beneath it takes a new slot.
        ValveReportCount += 1

        'valve type
        Select Case Me.ValveType
            Case 0
                RptStr(ValveReportCount) = "Valve Type: Pressure Reducing (PRV)"

                ' The control value line is added only when UnitsExist accepts the units, so a
                ' valve with no units shows its type line alone.
                If UnitsExist(Me.ControlUnits) Then
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Control Pressure: " & ToSTR(Me.ControlValue) & " " & Me.ControlUnits
                    ' A Stagnation value of 0 reports stagnation pressure; any other value reports
                    ' static.
                    If Me.Stagnation = 0 Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & " (stagnation)"
                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & " (static)"
                    End If
                End If
            Case 1
                RptStr(ValveReportCount) = "Valve Type: Pressure Sustaining (PSV)"

                If UnitsExist(Me.ControlUnits) Then
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Control Pressure= " & ToSTR(Me.ControlValue) & " " & Me.ControlUnits
                    If Me.Stagnation = 0 Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & " (stagnation)"
                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & " (static)"
                    End If
                End If
            Case 2
                RptStr(ValveReportCount) = "Valve Type: Flow Control (FCV)"

                If UnitsExist(Me.ControlUnits) Then
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Control Flow= " & ToSTR(Me.ControlValue) & " " & Me.ControlUnits

                End If
            Case 3
                RptStr(ValveReportCount) = "Valve Type: Pressure Drop Control (PDCV)"

                If UnitsExist(Me.ControlUnits) Then
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Control Pressure Drop= " & ToSTR(Me.ControlValue) & " " & Me.ControlUnits

                End If

        End Select

        ' Pressure drop control valves (type 3) skip the always-control and failure-action lines.
        If Me.ValveType <> 3 Then


            ' A Yes answer is always listed; No appears only in detailed mode.
            If Me.AlwaysControl = True Then
                ValveReportCount += 1
                RptStr(ValveReportCount) = "Always Control (add pressure if necessary): Yes"
            ElseIf TypeFlag = 2 Then
                ValveReportCount += 1
                RptStr(ValveReportCount) = "Always Control (add pressure if necessary): No"
            End If

            ' Pressure valves (types 0 and 1) list separate upstream and downstream actions, while
            ' flow control (type 2) has a single insufficient-pressure action taken from
            ' FailureActionInlet.
            Select Case Me.ValveType
                Case 0
                    ValveReportCount += 1
                    RptStr(ValveReportCount) = "Action if Unachievable Upstream Pressure: "
                    ' A failure action of 0 means open fully; any other value is reported as
                    ' close.
                    If Me.FailureActionInlet = 0 Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Open Fully"
                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Close"
                    End If

                    ValveReportCount += 1
                    RptStr(ValveReportCount) = "Action if Unachievable Downstream Pressure: "
                    If Me.FailureActionOutlet = 0 Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Open Fully"
                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Close"
                    End If

                Case 1
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Action if Unachievable Upstream Pressure: "
                    If Me.FailureActionInlet = 0 Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Open Fully"
                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Close"
                    End If

                    ValveReportCount += 1
                    RptStr(ValveReportCount) = "Action if Unachievable Downstream Pressure: "
                    If Me.FailureActionOutlet = 0 Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Open Fully"
                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Close"
                    End If

                Case 2
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Action if Insufficient Pressure: "
                    If Me.FailureActionInlet = 0 Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Open Fully"
                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Close"
                    End If

            End Select

        End If
        ' One slot is always reserved for the full-open loss line, whatever the loss type.
        ValveReportCount = ValveReportCount + 1
        ' LossType -1 is no loss, 0 is Cv, 7 is Kv, and any other value is shown as a K factor, so
        ' LossType 1 gives "Full Open K= " followed by FullOpenLoss.
        If Me.LossType = -1 Then 'no loss

            RptStr(ValveReportCount) = "No Loss When Fully Open"
        ElseIf Me.LossType = 0 Then 'Cv
            ' CvKvFromTable only changes the label; the number shown is FullOpenLoss in both
            ' cases.
            If Me.CvKvFromTable = 0 Then
                RptStr(ValveReportCount) = "Full Open Cv= " & ToSTR(Me.FullOpenLoss)
            Else
                RptStr(ValveReportCount) = "Full Open Cv from Table = " & ToSTR(Me.FullOpenLoss)
            End If

            ' Xt is shown only for Cv and Kv losses and only in detailed mode.
            If TypeFlag = 2 Then
                ValveReportCount = ValveReportCount + 1
                RptStr(ValveReportCount) = "Xt= " & ToSTR(Me.FullOpenXt)
            End If
        ElseIf Me.LossType = 7 Then 'Kv
            If Me.CvKvFromTable = 0 Then
                RptStr(ValveReportCount) = "Full Open Kv= " & ToSTR(Me.FullOpenLoss)
            Else
                RptStr(ValveReportCount) = "Full Open Kv from Table = " & ToSTR(Me.FullOpenLoss)
            End If

            If TypeFlag = 2 Then
                ValveReportCount = ValveReportCount + 1
                RptStr(ValveReportCount) = "Xt= " & ToSTR(Me.FullOpenXt)
            End If
        Else
            RptStr(ValveReportCount) = "Full Open K= " & ToSTR(Me.FullOpenLoss) 'single k
        End If

        If TypeFlag = 2 Then

            ' The diameter line also needs valid units, so detailed mode with empty IDUnits adds
            ' no diameter line.
            If UnitsExist(Me.IDUnits) Then
                ValveReportCount = ValveReportCount + 1
                RptStr(ValveReportCount) = "Valve Diameter= " & ToSTR(Me.ID) & " " & Me.IDUnits

            End If

        End If

        If TypeFlag = 2 Then
            ValveReportCount = ValveReportCount + 1
            ' Only a heading line is added here; no open-percent values are listed after it.
            RptStr(ValveReportCount) = "Open Percentages"
        End If

        'make a call to generate Event strings

        Call GenerateTransientEventStrings(Me.mvarEventParameter, Me.mvarEventOperator, Me.mvarEventValue, Me.mvarEventValueUnits, Me.mvarEventFirstLocation, Me.mvarEventFirstObject, Me.mvarEventSecondLocation, Me.mvarEventSecondObject, RptStr2, RptStr3)

        ' The whole transient section, events and transient datasets alike, is left out unless
        ' COMPDATA.ShowTransientFeatures is True.
        If COMPDATA.ShowTransientFeatures = True Then
            'high level event 1

            If TypeFlag = 2 Or (Me.AbsoluteTime >= 1 And (Me.mvarEventParameter(0) >= 0 Or Me.mvarEventParameter(1) >= 0)) Then
                ' A negative event parameter means the event is unspecified, the same -1 that
                ' BuildJctTypeData writes when it resets an event.
                ValveReportCount = ValveReportCount + 1
                If Me.mvarEventParameter(0) < 0 Then
                    If TypeFlag = 2 Then
                        RptStr(ValveReportCount) = "First Event = Unspecified"
                    End If
                Else
                    RptStr(ValveReportCount) = "First Event = " & RptStr2
                End If

                'high level event 2
                If (Me.AbsoluteTime >= 2 And Me.mvarEventParameter(1) >= 0) Or TypeFlag = 2 Then
                    ' In normal mode the second event appears only when AbsoluteTime is 2 or more
                    ' and the second parameter is set; with AbsoluteTime 1 it is not listed.
                    ValveReportCount = ValveReportCount + 1
                    If Me.mvarEventParameter(1) < 0 Then
                        If TypeFlag = 2 Then
                            RptStr(ValveReportCount) = "Second Event = Unspecified"
                        End If
                    Else
                        RptStr(ValveReportCount) = "Second Event = " & RptStr3

                    End If
                End If
            End If
            'transientData(2) is the fail open/closed information
            If Me.mvarTransientData(0).YDataVaries(1) _
            Or Me.mvarTransientData(1).YDataVaries(1) _
            Or Me.mvarTransientData(2).YDataVaries(1) _
            Or TypeFlag = 2 Then

                ' The block runs when any of the three transient datasets has varying Y data, or
                ' in detailed mode; dataset 2 counts toward this test although only datasets 0 and
                ' 1 get their own lines.
                ValveReportCount = ValveReportCount + 1
                ' AbsoluteTime 0 to 3 maps to start time, single event, cyclic dual events and
                ' sequential dual events.
                Select Case Me.AbsoluteTime

                    Case 0
                        RptStr(ValveReportCount) = "Transient Initiation: Start Time"
                    Case 1
                        RptStr(ValveReportCount) = "Transient Initiation: Single Event"
                    Case 2
                        RptStr(ValveReportCount) = "Transient Initiation: Cyclic Dual Events"
                    Case 3
                        RptStr(ValveReportCount) = "Transient Initiation: Sequential Dual Events"
                End Select

                'First Transient Data
                ValveReportCount += 1
                RptStr(ValveReportCount) = "First Transient Data"
                ' "Exists" depends only on whether the first Y column varies, not on how many
                ' points the dataset holds.
                If Me.mvarTransientData(0).YDataVaries(1) Then
                    RptStr(ValveReportCount) = RptStr(ValveReportCount) & " = Exists"
                Else
                    RptStr(ValveReportCount) = RptStr(ValveReportCount) & " = Unspecified"
                End If

                ' The second dataset line is shown only for the dual-event modes (AbsoluteTime 2
                ' or more), or in detailed mode.
                If Me.AbsoluteTime >= 2 Or TypeFlag = 2 Then
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Second Transient Data"
                    If Me.mvarTransientData(1).YDataVaries(1) Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & " = Exists"

                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & " = Unspecified"

                    End If
                End If

                If TypeFlag = 2 Then
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Repeat Transient= "
                    ' The two repeat flags are combined with Or, so a nonzero value in either
                    ' gives Yes.
                    If Me.mvarRepeatTransient(0) Or Me.mvarRepeatTransient(1) Then
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "Yes"
                    Else
                        RptStr(ValveReportCount) = RptStr(ValveReportCount) & "No"
                    End If
                End If

                '         TransientSpecialCondition             Integer

                Select Case Me.TransientSpecialCondition

                    ' Condition 0 is listed only in detailed mode; 1 is always listed; other
                    ' values add no line.
                    Case 0
                        If TypeFlag = 2 Then
                            ValveReportCount = ValveReportCount + 1
                            RptStr(ValveReportCount) = "Transient Special Condition: None"
                        End If
                    Case 1
                        ValveReportCount = ValveReportCount + 1
                        RptStr(ValveReportCount) = "Transient Special Condition: Ignore Data"

                End Select

            End If
        End If

        'end of transient data

        'Sizing

        If IsAutomatedSizingUsedAny() = True Then
            'Optimizeflag is a pipe or junction value
            Select Case Me.mvarOptimizeFlag
                ' Sizing level comes from mvarOptimizeFlag: 5 is sized, 3 is cost used in sizing,
                ' 2 is cost report only, and any other value is None.
                Case 5
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Sizing Level= Sized"
                Case 2, 3
                    ValveReportCount = ValveReportCount + 1

                    If Me.mvarOptimizeFlag = 3 Then
                        RptStr(ValveReportCount) = "Sizing Level= Cost Used in Sizing"
                    Else
                        RptStr(ValveReportCount) = "Sizing Level= Cost Report Only"
                    End If


                Case Else
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Sizing Level= None"
            End Select
            'Print even if no constraints.
            ValveReportCount = ValveReportCount + 1
            ' The count line is added even with zero design requirements.
            RptStr(ValveReportCount) = "# Design Requirements= " & ToSTR(Me.mvarNumConstraints)
            With Me

                ' The single requirement's name is appended only when there is exactly one; with
                ' two or more, only the count is shown.
                If .NumConstraints = 1 Then RptStr(ValveReportCount) = RptStr(ValveReportCount) & " (" & Me.mvarConstraintName(1) & ")"

            End With
        ElseIf ShowFullCostInfo() Then
            ' This branch runs only when automated sizing is not in use and full cost information
            ' is shown; a flag of 2 means the cost report is included, any other value means it is
            ' not.
            Select Case Me.mvarOptimizeFlag


                Case Is = 2
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Cost Report= Included"

                Case Else
                    ValveReportCount = ValveReportCount + 1
                    RptStr(ValveReportCount) = "Cost Report= Not Included"
            End Select

        End If

        Me.NumJctTypePopUpLines = ValveReportCount

        ' The String array is returned as Object.
        FillJctTypePopUp = RptStr

    End Function
    '====================================================================================================================================================================
    Public Sub CopyJctTypeFrom(ByRef OtherJct As CJctCommon)
        ' Loop index for the two events and the three transient datasets.
        Dim Index As Integer

        ' In EXE_Mode a failing assignment is skipped and the copy continues with the remaining
        ' fields.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Only a junction whose JctType is 9 is copied from; for any other type this object is
        ' left unchanged.
        If OtherJct.JctType = 9 Then
            With OtherJct.JControlValve
                'Identifies specifics of valve type/nature of control

                '00         Valve Type                          Integer
                Me.ValveType = .ValveType
                '20         Control Type                        Integer
                Me.ControlType = .ControlType
                '21         Stagnation                          Integer
                Me.Stagnation = .Stagnation

                '22         Control Value                       Single
                Me.ControlValue = .ControlValue
                '24         Control Units                       String
                Me.ControlUnits = .ControlUnits

                '26         Remote Jct                          Integer
                Me.RemoteJct = .RemoteJct
                '27         Remote Jct In/Out                   Integer
                Me.RemoteJctInOut = .RemoteJctInOut
                '2B         Closed Type                         Integer
                Me.ClosedType = .ClosedType
                '2C         Always Control                      Boolean
                Me.AlwaysControl = .AlwaysControl

                '           Use Default Failure Action          Boolean
                Me.UseDefaultFailureAction = .UseDefaultFailureAction
                ' SetDefaultFailureActions runs after the default flag is copied but before the
                ' failure actions, so the source's inlet and outlet actions below overwrite
                ' whatever it sets.
                Call SetDefaultFailureActions()

                '31         Failure Action Inlet                Integer
                Me.FailureActionInlet = .FailureActionInlet
                '32         Failure Action Outlet               Integer
                Me.FailureActionOutlet = .FailureActionOutlet
                '40         Valve State                         Integer
                Me.ValveState = .ValveState

                'Describe Full Open Loss Characteristics
                '5D         Loss Type                           Integer
                Me.LossType = .LossType
                '87         CvKvFromTable                       Integer
                Me.CvKvFromTable = .CvKvFromTable
                '40         Full Open Loss                      Single
                Me.FullOpenLoss = .FullOpenLoss
                '50         Full Open Xt                        Single
                Me.FullOpenXt = .FullOpenXt
                '39         ID                                  Single
                Me.ID = .ID
                '39*2       IDUnits                             String
                Me.IDUnits = .IDUnits

                '57         Fd                                  Single
                Me.FD = .FD
                '0B         Fl                                  Single
                Me.FL = .FL

                'clear all existing data from our openpct information
                ClearAllOpenPctData(False)   '(not to re-initialize)

                'next set my open pct data to the data in the junctions open pct data
                Me.mvarOpenPctInfo.CopyMeFrom(.OpenPctInfo)

                '46         OpenPctProfile                      Integer
                Me.OpenPctProfile = .OpenPctProfile

                ' Optimization data is copied through CopyOptimizationData from the same source
                ' valve rather than field by field here.
                Me.CopyOptimizationData(OtherJct.JControlValve)

                '44         PctDependentValues                  Integer
                Me.PctDependentValues = .PctDependentValues
                '60         PctDependentValuesFailure           Integer
                Me.PctDependentValuesFailure = .PctDependentValuesFailure

                '85         TransientSpecialCondition           Integer
                Me.TransientSpecialCondition = .TransientSpecialCondition
                '6C         RepeatTransient                     Integer
                Me.RepeatTransient(0) = .RepeatTransient(0)
                '6D         RepeatTransient                     Integer
                Me.RepeatTransient(1) = .RepeatTransient(1)

                '83         AbsoluteTime                        Integer
                Me.AbsoluteTime = .AbsoluteTime
                ' Copied alongside the other transient settings; BuildJctTypeData writes it as the
                ' final field.
                Me.TransientParameter_Cv = .TransientParameter_Cv


                ' Events are written straight into the backing arrays for indexes 0 and 1, read
                ' from the source through its properties.
                For Index = 0 To 1
                    'start event
                    Me.mvarEventParameter(Index) = .EventParameter(Index)
                    ' Each of the eight event fields is copied for the same index, so an event is
                    ' never left half from one junction and half from the other.
                    Me.mvarEventOperator(Index) = .EventOperator(Index)
                    Me.mvarEventValue(Index) = .EventValue(Index)
                    Me.mvarEventValueUnits(Index) = .EventValueUnits(Index)
                    Me.mvarEventFirstLocation(Index) = .EventFirstLocation(Index)
                    Me.mvarEventFirstObject(Index) = .EventFirstObject(Index)

                    ' The second location and object complete the event copy for this index.
                    Me.mvarEventSecondLocation(Index) = .EventSecondLocation(Index)
                    Me.mvarEventSecondObject(Index) = .EventSecondObject(Index)

                    'end event

                Next Index

                ' All three transient datasets are copied, including dataset 2, which the popup
                ' treats as the failure information.
                For Index = 0 To 2

                    ' Each dataset is cleared before CopyMeFrom, so nothing from the old dataset
                    ' is left behind alongside the copied one.
                    Call Me.ClearAllTransientData(Index, False)
                    'Replaces the transient data for a given Event.
                    Me.mvarTransientData(Index).CopyMeFrom(.TransientData(Index))

                Next Index

                '3A         OverrideFunction                    Integer
                Me.OverrideFunction = .OverrideFunction
                '3B         OverrideType                        Integer
                Me.OverrideType = .OverrideType
                '3C         OverrideStagnation                  Integer
                Me.OverrideStagnation = .OverrideStagnation
                '3D         OverrideValue                       Single
                Me.OverrideValue = .OverrideValue
                '3E         OverrideUnits                       String
                Me.OverrideUnits = .OverrideUnits
                '7B         OverrideAtSteady                    Integer
                Me.OverrideAtSteady = .OverrideAtSteady

            End With

        End If


    End Sub

    ''' <summary>
    ''' Passes only with exactly two pipes whose numbers have opposite signs and a nonzero first
    ''' pipe; for example pipes 4 and -7 give signs 1 + (-1) = 0 and pass, while 4 and 7 sum to 2
    ''' and fail.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        'Checks if the junction has the correct parent & connection information

        JctConnectionsOK = True

        If Parent.NumberOfPipes <> 2 Then JctConnectionsOK = False
        ' The sum of signs is 0 when the numbers have opposite signs, or when both are zero.
        If Sign(Parent.PipeNumber(1)) + Sign(Parent.PipeNumber(2)) <> 0 Then JctConnectionsOK = False
        ' This rejects the both-zero case, which the sign test above lets through; pipes 0 and 0
        ' have a sign sum of 0.
        If Parent.PipeNumber(1) = 0 Then JctConnectionsOK = False
        'NumJct Type should equal NumberofPipes
        If Me.NumJctTypePipes <> Parent.NumberOfPipes Then
            ' The junction's pipe count is synced to the parent whether or not the checks pass.
            Me.NumJctTypePipes = Parent.NumberOfPipes
        End If

        ' Appends one entry to the shared property list; the counter is not reset here, so entries
        ' from other checks stay before it.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"

        If JctConnectionsOK = True Then
            ' Status 1 marks a passed check and 0 a failed one, the same convention
            ' JctPropertiesOK uses.
            mvarPropDefStatus(mvarNumPropDefs) = 1
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 0
        End If


    End Function

    ''' <summary>
    ''' Starts as True and turns False on the first failing check, while every check still adds its
    ''' own labelled entry to the shared list.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean

        'initialize counters and the minimum number of data description lines
        JctPropertiesOK = True

        ' The control setting passes when UnitsExist accepts ControlUnits; the value itself is not
        ' tested.
        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Control Setting"

        If UnitsExist(Me.ControlUnits) = False Then
            JctPropertiesOK = False
            mvarPropDefStatus(mvarNumPropDefs) = 0
        Else
            mvarPropDefStatus(mvarNumPropDefs) = 1
        End If

        ' Cv (0) and Kv (7) losses add two entries, loss value and Xt; K (1) adds only the loss
        ' value; other loss types, including -1, add no loss entries.
        If Me.LossType = 0 Then     'cv - full open values
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Loss Value"
            ' A zero full-open loss is accepted for pressure drop control valves (type 3) and
            ' fails for every other valve type.
            If Me.FullOpenLoss = 0 And Not Me.ValveType = 3 Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Full Open Xt"
            ' A zero Xt fails for every valve type, unlike the loss value above.
            If Me.FullOpenXt = 0 Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        ElseIf Me.LossType = 7 Then     'kv - full open values
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Loss Value"
            ' Same rule as for Cv: a zero Kv loss is accepted only for valve type 3.
            If Me.FullOpenLoss = 0 And Not Me.ValveType = 3 Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Full Open Xt"
            ' As with Cv, a zero Xt fails the Kv check for any valve type.
            If Me.FullOpenXt = 0 Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        ElseIf Me.LossType = 1 Then     'k - full open values
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Loss Value"
            ' For a K loss only the loss value is checked; Xt is not tested.
            If Me.FullOpenLoss = 0 And Not Me.ValveType = 3 Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If


        ' The first event's units are checked only when an event mode is active and
        ' EventParameterType for that parameter returns 2 or less; with AbsoluteTime 1 the entry
        ' is labelled "Event Value", with 2 or 3 "First Event Value".
        If Me.AbsoluteTime >= 1 And PIPEMod.EventParameterType(Me.EventParameter(0)) <= 2 Then  'valuetype
            If Me.AbsoluteTime = 1 Then
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Event Value"
            Else
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "First Event Value"
            End If

            ' Only the presence of valid units is checked, not the event value itself.
            If UnitsExist(Me.EventValueUnits(0)) = False Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' The second event is checked only in the dual-event modes (AbsoluteTime 2 or more), under
        ' the same parameter-type test as the first.
        If Me.AbsoluteTime >= 2 And PIPEMod.EventParameterType(Me.EventParameter(1)) <= 2 Then  'valuetype
            mvarNumPropDefs = mvarNumPropDefs + 1
            mvarPropDefString(mvarNumPropDefs) = "Second Event Value"
            If UnitsExist(Me.EventValueUnits(1)) = False Then
                JctPropertiesOK = False
                mvarPropDefStatus(mvarNumPropDefs) = 0
            Else
                mvarPropDefStatus(mvarNumPropDefs) = 1
            End If
        End If

        ' With any override function other than None, missing override units make the result False
        ' and add an "Override Function Information" entry; valid units add no entry.
        If Me.OverrideFunction <> GlobalMod.cvoverrideFunctionEnum.cvoverrideFunctionNone Then
            'check override function information

            If UnitsExist(Me.OverrideUnits) = False Then
                JctPropertiesOK = False
                mvarNumPropDefs = mvarNumPropDefs + 1
                mvarPropDefString(mvarNumPropDefs) = "Override Function Information"
            End If
        End If

    End Function

End Class
