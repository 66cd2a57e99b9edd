' Decides, once per transient time step, whether each junction's next configured event should
' start, and records that start on the junction. UpdateEvents picks the event slot each junction
' may try next from its TransEventFlag. StartNewEvents_Fathom reads the live value that slot
' watches from the shared JctObj and PipeObj arrays, and TestEvent compares it with the slot's
' threshold. A slot whose parameter is eventDummy is handed to StartNewEventsMulti, which looks up
' a named compound condition and combines its simple and nested members with AND, OR or NOT,
' recursing for nested ones. A started event sets TransEventFlag, EventStartTime and TimeLastEvent
' and logs a message, which changes the slot UpdateEvents offers on later steps. The last function
' is a separate fluid property helper that turns a known property at a pressure into temperature
' and then into the property asked for.
Option Compare Text
Option Strict Off
Option Explicit On

Imports DevExpress.Data.PivotGrid
Imports EGIS.Projections
Imports System.Math
Imports MatLibArrow8V
Imports Infiltration

Partial Module SolveMod

    ''' <summary>
    ''' Tests one event slot of one junction, with NextIndex arriving 1-based (1 or 2 from
    ''' UpdateEvents), and marks the junction as being in that event only if its condition holds at
    ''' CurrentTime.
    ''' </summary>
    Friend Sub StartNewEvents_Fathom(ByRef JctIndex As Integer, ByVal NextIndex As Integer, ByRef CurrentTime As Single)

        '         fathom contained single event which may be simple or multiconditional

        Dim EventMessage As String
        Dim PipeIndex As Integer
        Dim FirstObjectIndex As Integer
        Dim FirstLocation As Integer
        Dim CurrentValue As Single
        Dim ThresholdValue As Single
        ' CurrentOperator starts at -1, which matches no case in TestEvent, so a parameter whose
        ' Case below sets nothing (eventVolFlow, eventHGL and the other empty ones) can never
        ' start the event.
        Dim CurrentOperator As Integer = -1
        Dim PriorValue As Single
        Dim DeltaValue As Single
        ' OutArray and IndexArray are only used for eventValvePercentOpen; slot 0 of each is left
        ' unused and the single valve sits in slot 1.
        Dim OutArray(0 To 1) As Double
        Dim IndexArray() As Integer

        With JctObj(JctIndex)

            ' A junction with no events, or with TransientSpecialCondition equal to 1, is skipped
            ' before any slot array is read.
            If ( _
              (.JctHasEvents = False) Or _
              (.TransientSpecialCondition = 1)) Then Exit Sub

            ' The junction's event arrays are 0-based, so the 1-based slot number is shifted down
            ' here and NextIndex + 1 restores it when the flag is stored. Because NextIndex is
            ' ByVal, the caller's value is not changed.
            NextIndex = NextIndex - 1
            ' The first object index means a pipe for pipe-based parameters and a junction for
            ' junction-based ones, so it is kept under both names; several cases below reload
            ' FirstObjectIndex from the same field.
            PipeIndex = .EventFirstObjectIndex(NextIndex)
            FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
            FirstLocation = .EventFirstLocation(NextIndex)

            '         different procedures if multiconditional or single condition

            If .EventParameter(NextIndex) <> eventEnum.eventDummy Then

                '            single condition
                '            ****************

                Select Case .EventParameter(NextIndex)

                    ' Compares absolute simulation time with the threshold, e.g. operator opGE
                    ' with threshold 1.5 fires on the first step at or after 1.5.
                    Case eventEnum.eventTime
                        CurrentValue = CurrentTime
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    ' Measures time since this junction's TimeLastEvent, which every start below
                    ' resets to CurrentTime; e.g. TimeLastEvent 2.0 and CurrentTime 2.75 give
                    ' 0.75.
                    Case eventEnum.eventTimeDiff
                        CurrentValue = CurrentTime - .TimeLastEvent
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    ' FirstLocation selects the station along the pipe whose stored output
                    ' pressure is read.
                    Case eventEnum.eventStaticPressure
                        CurrentValue = PipeObj(PipeIndex).OutputPressureStatic(FirstLocation)
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    Case eventEnum.eventStagPressure
                        CurrentValue = PipeObj(PipeIndex).OutputPressureStag(FirstLocation)
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    Case eventEnum.eventMassFlow
                        ' Mass flow is a single value per pipe, so FirstLocation plays no part
                        ' here.
                        CurrentValue = PipeObj(PipeIndex).OutputFlowPipe
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    Case eventEnum.eventVolFlow

                    Case eventEnum.eventHGL

                    Case eventEnum.eventEGL

                    Case eventEnum.eventPumpSpeed
                        ' The speed is read only when the referenced junction is of the
                        ' eventJctPumpTrip type; otherwise CurrentValue stays at its initial 0 and
                        ' is still tested against the threshold.
                        If JctObj(FirstObjectIndex).JctType = JunctionEnum.eventJctPumpTrip Then
                            CurrentValue = JctObj(FirstObjectIndex).JPump.SpeedSolver
                        End If
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    ' Valve state cases ignore the stored operator and use opSame, which rounds
                    ' both sides to whole numbers, so the threshold acts as a state code.
                    Case eventEnum.eventCheckValve
                        FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
                        If JctObj(FirstObjectIndex).JctType = JunctionEnum.eventJctCheck Then
                            CurrentValue = JctObj(FirstObjectIndex).JCheckValve.ValveState
                        End If
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = opSame

                    Case eventEnum.eventReliefValve
                        FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
                        If JctObj(FirstObjectIndex).JctType = JunctionEnum.eventJctReliefValve Then
                            CurrentValue = JctObj(FirstObjectIndex).JReliefValve.ValveState
                        End If
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = opSame

                    ' This case reads the junction through the FirstObjectIndex loaded before the
                    ' Select rather than reloading it; both come from the same field.
                    Case eventEnum.eventControlValve
                        If JctObj(FirstObjectIndex).JctType = JunctionEnum.eventJctControlValve Then
                            CurrentValue = JctObj(FirstObjectIndex).JControlValve.TransientState
                        End If
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = opSame

                    ' The junction differential is static pressure at station 2 of the junction's
                    ' pipe in slot 1 minus static pressure at station 1 of its pipe in slot 2;
                    ' e.g. readings of 500 and 420 give 80.
                    Case eventEnum.eventJctDiffPress
                        FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
                        PipeIndex = JctObj(FirstObjectIndex).PipeIndex(2)
                        PriorValue = PipeObj(PipeIndex).OutputPressureStatic(1)
                        PipeIndex = JctObj(FirstObjectIndex).PipeIndex(1)
                        DeltaValue = PipeObj(PipeIndex).OutputPressureStatic(2)
                        CurrentValue = DeltaValue - PriorValue
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    ' Same two pipe ends as the case above, using stagnation pressure instead of
                    ' static.
                    Case eventEnum.eventJctDiffStagPress
                        FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
                        PipeIndex = JctObj(FirstObjectIndex).PipeIndex(2)
                        PriorValue = PipeObj(PipeIndex).OutputPressureStag(1)
                        PipeIndex = JctObj(FirstObjectIndex).PipeIndex(1)
                        DeltaValue = PipeObj(PipeIndex).OutputPressureStag(2)
                        CurrentValue = DeltaValue - PriorValue
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    Case eventEnum.eventJctDiffHGL

                    Case eventEnum.eventJctDiffEGL

                    ' Differential between two freely chosen pipe points: first pipe and location
                    ' minus second pipe and location. Any stored location other than 1 is treated
                    ' as 2, so a stored 3 reads station 2.
                    Case eventEnum.eventPipeDiffPress
                        FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
                        If (.EventFirstLocation(NextIndex) = 1) Then FirstLocation = 1 Else FirstLocation = 2
                        DeltaValue = PipeObj(FirstObjectIndex).OutputPressureStatic(FirstLocation)
                        FirstObjectIndex = .EventSecondObjectIndex(NextIndex)
                        If (.EventSecondLocation(NextIndex) = 1) Then FirstLocation = 1 Else FirstLocation = 2
                        PriorValue = PipeObj(FirstObjectIndex).OutputPressureStatic(FirstLocation)
                        CurrentValue = DeltaValue - PriorValue
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    ' Stagnation-pressure form of the pipe differential above, with the same
                    ' 1-or-2 location mapping.
                    Case eventEnum.eventPipeDiffStagPress
                        FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
                        If (.EventFirstLocation(NextIndex) = 1) Then FirstLocation = 1 Else FirstLocation = 2
                        DeltaValue = PipeObj(FirstObjectIndex).OutputPressureStag(FirstLocation)
                        FirstObjectIndex = .EventSecondObjectIndex(NextIndex)
                        If (.EventSecondLocation(NextIndex) = 1) Then FirstLocation = 1 Else FirstLocation = 2
                        PriorValue = PipeObj(FirstObjectIndex).OutputPressureStag(FirstLocation)
                        CurrentValue = DeltaValue - PriorValue
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    Case eventEnum.eventPipeDiffHGL

                    Case eventEnum.eventPipeDiffEGL

                    Case eventEnum.eventSprayOutflow

                    Case eventEnum.eventReservoirGradeline

                    Case eventEnum.eventReservoirLiquidHeight

                    Case eventEnum.eventVelocity

                    Case eventEnum.eventReservoirSurfacePressure

                        ' Reads the tank surface pressure of the referenced junction directly,
                        ' without checking its junction type first.
                        FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
                        CurrentValue = JctObj(FirstObjectIndex).JTank.SurfacePressureSolver
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    ' The opening is fetched through GetValveSumOutputVars as a one-element
                    ' request: the valve's junction index goes in IndexArray(1) and the value
                    ' comes back in OutArray(1), narrowed to Single here. Both arrays are
                    ' re-created each time so no earlier contents carry over.
                    Case eventEnum.eventValvePercentOpen
                        FirstObjectIndex = .EventFirstObjectIndex(NextIndex)
                        ReDim OutArray(0 To 1)
                        ReDim IndexArray(0 To 1)
                        IndexArray(1) = FirstObjectIndex
                        Call GetValveSumOutputVars(1, IndexArray, OutArray, _
                          9, "Decimal", 1, True, -1, False)
                        CurrentValue = OutArray(1)
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    Case eventEnum.eventSurgeTankGradeline

                    Case eventEnum.eventSurgeTankLiquidHeight

                    ' Cv and Kv events both read the last Cv of the referenced junction, chosen by
                    ' junction type: 8, 9 and 10 read the plain, control and check valve. In
                    ' Visual Basic, Case 11 through Case 20 are separate empty branches, not a
                    ' fall-through, so only type 21 reads the relief valve and every other type
                    ' leaves CurrentValue at 0.
                    Case eventEnum.eventValveCv, eventEnum.eventValveKv
                        Select Case JctObj(FirstObjectIndex).JctType
                            Case 8
                                CurrentValue = JctObj(FirstObjectIndex).JValve.LastCv
                            Case 9
                                CurrentValue = JctObj(FirstObjectIndex).JControlValve.LastCv
                            Case 10
                                CurrentValue = JctObj(FirstObjectIndex).JCheckValve.LastCv
                            Case 11
                            Case 12
                            Case 13
                            Case 14
                            Case 15
                            Case 16
                            Case 17
                            Case 18
                            Case 19
                            Case 20
                            Case 21
                                CurrentValue = JctObj(FirstObjectIndex).JReliefValve.LastCv
                        End Select
                        ThresholdValue = .EventValueSolver(NextIndex)
                        CurrentOperator = .EventOperator(NextIndex)

                    Case eventEnum.eventReservoirLiquidVolume

                End Select

                ' A false result leaves the junction's flag and times unchanged, so the same slot
                ' is tried again on the next call.
                If (Not TestEvent(CurrentValue, ThresholdValue, CurrentOperator)) Then Exit Sub

                '      event has started

                .TransEventFlag = NextIndex + 1
                ' EventStartTime is set back from now by the amount GetEventStartTime returns for
                ' this junction and 0-based slot; e.g. CurrentTime 3.0 with an amount of 0.5 gives
                ' 2.5.
                .EventStartTime = CurrentTime - GetEventStartTime(JctIndex, NextIndex)
                .TimeLastEvent = CurrentTime
                ' The single-condition path uses the generic first/second wording only, with no
                ' pump-specific variant.
                If .TransEventFlag = 1 Then
                    EventMessage = BuildEventMessage(JctIndex, CurrentTime, "first event started")
                ElseIf .TransEventFlag = 2 Then
                    EventMessage = BuildEventMessage(JctIndex, CurrentTime, "second event started")
                End If
                .AddTransientMessage(EventMessage, CurrentTime)
                ' Leaving here means the shared start block after the With is reached only by the
                ' multi-condition path.
                Exit Sub

            Else

                '            multiple condition
                '            ******************

                If Not StartNewEventsMulti(JctIndex, NextIndex, .EventOperator(NextIndex), CurrentTime, 0) Then Exit Sub

            End If

        End With

        '      event has started

        With JctObj(JctIndex)

            ' Reached only when a compound condition held. For such slots the EventOperator field
            ' carries the compound event's number rather than a comparison operator, and
            ' StartNewEventsMulti turns it into a key such as M007.
            .TransEventFlag = NextIndex + 1
            .EventStartTime = CurrentTime - GetEventStartTime(JctIndex, NextIndex)
            .TimeLastEvent = CurrentTime
            If .TransEventFlag = 1 Then
                ' For eventJctPumpTrip junctions the wording follows the pump's TransientModel:
                ' models 2 and 3 report the first event as a trip and the second as a restart,
                ' models 4 to 6 report the first as a start and the second as a trip, and model 1
                ' keeps the generic wording.
                If .JctType <> JunctionEnum.eventJctPumpTrip Then
                    EventMessage = BuildEventMessage(JctIndex, CurrentTime, "first event started")
                Else
                    Select Case .JPump.TransientModel
                        Case 1
                            EventMessage = BuildEventMessage(JctIndex, CurrentTime, "first event started")
                        Case 2, 3
                            EventMessage = BuildEventMessage(JctIndex, CurrentTime, "tripped")
                        Case 4, 5, 6
                            EventMessage = BuildEventMessage(JctIndex, CurrentTime, "started")
                    End Select
                End If
            ElseIf .TransEventFlag = 2 Then
                If .JctType <> JunctionEnum.eventJctPumpTrip Then
                    EventMessage = BuildEventMessage(JctIndex, CurrentTime, "second event started")
                Else
                    Select Case .JPump.TransientModel
                        Case 1
                            EventMessage = BuildEventMessage(JctIndex, CurrentTime, "second event started")
                        Case 2, 3
                            EventMessage = BuildEventMessage(JctIndex, CurrentTime, "restarted")
                        Case 4, 5, 6
                            EventMessage = BuildEventMessage(JctIndex, CurrentTime, "tripped")
                    End Select
                End If
            End If
            .AddTransientMessage(EventMessage, CurrentTime)

        End With

    End Sub

    ''' <summary>
    ''' Evaluates compound condition number MultiConditionalEventID for junction JctIndex and
    ''' returns whether it holds now. Level counts nesting depth from 0 at the first call. NextIndex
    ''' is passed along unchanged and is not otherwise used. Any failure, including a missing
    ''' definition, yields False.
    ''' </summary>
    Friend Function StartNewEventsMulti(ByRef JctIndex As Integer, ByVal NextIndex As Integer, ByVal MultiConditionalEventID As Integer, ByRef CurrentTime As Single, ByVal Level As Integer) As Boolean

        '         fathom multiconditional event

        Dim MultiEvent As TransientEventMultiCondition
        ' The simple condition's Data carries the same fields the single-condition path reads from
        ' the junction's slot arrays, one condition per object.
        Dim SimpleEvent As TransientEventSimple
        Dim PipeIndex As Integer
        Dim FirstObjectIndex As Integer
        Dim FirstLocation As Integer
        Dim CurrentValue As Single
        Dim ThresholdValue As Single
        Dim CurrentOperator As Integer = -1
        Dim PriorValue As Single
        Dim DeltaValue As Single
        Dim OutArray(0 To 1) As Double
        Dim IndexArray() As Integer
        Dim ResultStatus As Boolean
        ' Holds one Boolean per member actually evaluated, in order; it is combined with the
        ' compound operator after the loop.
        Dim ResultStatusList As List(Of Boolean)
        ' First holds the key of this compound event, then is reused as the loop variable over its
        ' member names.
        Dim MulEventName As String
        Dim SimpleEventResult As Boolean

        Try

            '         get multiconditional event properties
            '         *************************************

            MulEventName = "M" + Format(MultiConditionalEventID, "000")
            ' Keys are "M" followed by the number padded to three digits, so ID 7 looks up "M007";
            ' an undefined ID returns False without evaluating anything.
            If TransientEventMultiConditionList.ContainsKey(MulEventName) Then
                MultiEvent = TransientEventMultiConditionList(MulEventName)
            Else
                Return False
            End If

            '         list containing condition results
            '         *********************************

            ResultStatusList = New List(Of Boolean)

            '         test each subcondition
            '         **********************

            For Each MulEventName In MultiEvent.Events

                '            nested multi event
                '            ******************

                If MulEventName.StartsWith("M") Then
                    ' Members whose names start with M are nested compound events. Recursion is
                    ' allowed only while Level is below 6, so the deepest evaluated call runs at
                    ' Level 6 and its nested members add nothing to the list. Val of the name
                    ' without M recovers the number, e.g. "M012" gives 12, and the recursive call
                    ' rebuilds "M012".
                    If Level < 6 Then
                        ResultStatus = StartNewEventsMulti(JctIndex,
                                                       NextIndex,
                                                       Val(MulEventName.Replace("M", "")),
                                                       CurrentTime,
                                                       Level + 1)
                        ' A nested result only goes into the list and does not trigger the early
                        ' exits below, so it counts only in the final combination.
                        ResultStatusList.Add(ResultStatus)
                    End If
                    Continue For

                    '            simple event
                    '            ************

                Else
                    ' A member name missing from the simple list is recorded as False, which fails
                    ' an AND and has no effect on OR or NOT.
                    If TransientEventSimpleList.ContainsKey(MulEventName) Then
                        SimpleEvent = TransientEventSimpleList(MulEventName)
                    Else
                        ResultStatusList.Add(False)
                        Continue For
                    End If
                End If

                ' Same readings as in StartNewEvents_Fathom, taken from the simple event's Data;
                ' PipeIndex and FirstObjectIndex again both start from the first object index.
                With SimpleEvent.Data

                    ' Any exception while reading values drops to the Catch, which sets the
                    ' operator to -1 so TestEvent returns False for this member.
                    Try

                        '              *************************
                        PipeIndex = .EventFirstObjectIndex
                        FirstObjectIndex = .EventFirstObjectIndex
                        FirstLocation = .EventFirstLocation

                        Select Case .EventParameter

                            Case eventEnum.eventTime
                                CurrentValue = CurrentTime
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventStaticPressure
                                CurrentValue = PipeObj(PipeIndex).OutputPressureStatic(FirstLocation)
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventStagPressure
                                CurrentValue = PipeObj(PipeIndex).OutputPressureStag(FirstLocation)
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventMassFlow
                                CurrentValue = PipeObj(PipeIndex).OutputFlowPipe
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventVolFlow

                            Case eventEnum.eventHGL

                            Case eventEnum.eventEGL

                            Case eventEnum.eventPumpSpeed
                                If JctObj(FirstObjectIndex).JctType = JunctionEnum.eventJctPumpTrip Then
                                    CurrentValue = JctObj(FirstObjectIndex).JPump.SpeedSolver
                                End If
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventCheckValve
                                FirstObjectIndex = .EventFirstObjectIndex
                                If JctObj(FirstObjectIndex).JctType = JunctionEnum.eventJctCheck Then
                                    CurrentValue = JctObj(FirstObjectIndex).JCheckValve.ValveState
                                End If
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = opSame

                            Case eventEnum.eventReliefValve
                                FirstObjectIndex = .EventFirstObjectIndex
                                If JctObj(FirstObjectIndex).JctType = JunctionEnum.eventJctReliefValve Then
                                    CurrentValue = JctObj(FirstObjectIndex).JReliefValve.ValveState
                                End If
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = opSame

                            Case eventEnum.eventControlValve
                                If JctObj(FirstObjectIndex).JctType = JunctionEnum.eventJctControlValve Then
                                    CurrentValue = JctObj(FirstObjectIndex).JControlValve.TransientState
                                End If
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = opSame

                            Case eventEnum.eventJctDiffPress
                                FirstObjectIndex = .EventFirstObjectIndex
                                PipeIndex = JctObj(FirstObjectIndex).PipeIndex(2)
                                PriorValue = PipeObj(PipeIndex).OutputPressureStatic(1)
                                PipeIndex = JctObj(FirstObjectIndex).PipeIndex(1)
                                DeltaValue = PipeObj(PipeIndex).OutputPressureStatic(2)
                                CurrentValue = DeltaValue - PriorValue
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventJctDiffStagPress
                                FirstObjectIndex = .EventFirstObjectIndex
                                PipeIndex = JctObj(FirstObjectIndex).PipeIndex(2)
                                PriorValue = PipeObj(PipeIndex).OutputPressureStag(1)
                                PipeIndex = JctObj(FirstObjectIndex).PipeIndex(1)
                                DeltaValue = PipeObj(PipeIndex).OutputPressureStag(2)
                                CurrentValue = DeltaValue - PriorValue
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventJctDiffHGL

                            Case eventEnum.eventJctDiffEGL

                            Case eventEnum.eventPipeDiffPress
                                FirstObjectIndex = .EventFirstObjectIndex
                                If (.EventFirstLocation = 1) Then FirstLocation = 1 Else FirstLocation = 2
                                DeltaValue = PipeObj(FirstObjectIndex).OutputPressureStatic(FirstLocation)
                                FirstObjectIndex = .EventSecondObjectIndex
                                If (.EventSecondLocation = 1) Then FirstLocation = 1 Else FirstLocation = 2
                                PriorValue = PipeObj(FirstObjectIndex).OutputPressureStatic(FirstLocation)
                                CurrentValue = DeltaValue - PriorValue
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventPipeDiffStagPress
                                FirstObjectIndex = .EventFirstObjectIndex
                                If (.EventFirstLocation = 1) Then FirstLocation = 1 Else FirstLocation = 2
                                DeltaValue = PipeObj(FirstObjectIndex).OutputPressureStag(FirstLocation)
                                FirstObjectIndex = .EventSecondObjectIndex
                                If (.EventSecondLocation = 1) Then FirstLocation = 1 Else FirstLocation = 2
                                PriorValue = PipeObj(FirstObjectIndex).OutputPressureStag(FirstLocation)
                                CurrentValue = DeltaValue - PriorValue
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventPipeDiffHGL

                            Case eventEnum.eventPipeDiffEGL

                            Case eventEnum.eventSprayOutflow

                            Case eventEnum.eventReservoirGradeline

                            Case eventEnum.eventReservoirLiquidHeight

                            Case eventEnum.eventVelocity

                            Case eventEnum.eventTimeDiff
                                ' Time since the owning junction's last event start, the same
                                ' measure eventTimeDiff uses on a single condition.
                                CurrentValue = CurrentTime - JctObj(JctIndex).TimeLastEvent
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventReservoirSurfacePressure

                                FirstObjectIndex = .EventFirstObjectIndex
                                CurrentValue = JctObj(FirstObjectIndex).JTank.SurfacePressureSolver
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            ' Same one-element valve request as in the single-condition path, with
                            ' the result in OutArray(1).
                            Case eventEnum.eventValvePercentOpen
                                FirstObjectIndex = .EventFirstObjectIndex
                                ReDim OutArray(0 To 1)
                                ReDim IndexArray(0 To 1)
                                IndexArray(1) = FirstObjectIndex
                                Call GetValveSumOutputVars(1, IndexArray, OutArray, _
                                  9, "Decimal", 1, True, -1, False)
                                CurrentValue = OutArray(1)
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventSurgeTankGradeline

                            Case eventEnum.eventSurgeTankLiquidHeight

                            ' Same junction-type mapping as the single-condition path: only types
                            ' 8, 9, 10 and 21 read a Cv value.
                            Case eventEnum.eventValveCv, eventEnum.eventValveKv
                                Select Case JctObj(FirstObjectIndex).JctType
                                    Case 8
                                        CurrentValue = JctObj(FirstObjectIndex).JValve.LastCv
                                    Case 9
                                        CurrentValue = JctObj(FirstObjectIndex).JControlValve.LastCv
                                    Case 10
                                        CurrentValue = JctObj(FirstObjectIndex).JCheckValve.LastCv
                                    Case 11
                                    Case 12
                                    Case 13
                                    Case 14
                                    Case 15
                                    Case 16
                                    Case 17
                                    Case 18
                                    Case 19
                                    Case 20
                                    Case 21
                                        CurrentValue = JctObj(FirstObjectIndex).JReliefValve.LastCv
                                End Select
                                ThresholdValue = .EventValueSolver
                                CurrentOperator = .EventOperator

                            Case eventEnum.eventReservoirLiquidVolume

                        End Select

                    Catch exData As Exception
                        ' A subcondition that cannot be read counts as not met.
                        CurrentOperator = -1
                    End Try

                End With

                '               test current simple event
                SimpleEventResult = TestEvent(CurrentValue, ThresholdValue, CurrentOperator)
                ' The compound operator decides early exits: AND returns False at the first unmet
                ' simple member, NOT returns False at the first met one, and OR stops scanning at
                ' the first met one.
                Select Case MultiEvent.Oper
                    Case TransientEventOperatorEnum.opAND
                        If Not SimpleEventResult Then
                            '               simple condition is not met so multi event can be
                            '               determined at this time.  so return status is false
                            Return False
                        End If

                        ResultStatusList.Add(SimpleEventResult)

                    Case TransientEventOperatorEnum.opOR
                        '               condition could be met by other subconditions
                        '               so simplecondition result must be stored
                        '               (add status) and cycle continues

                        ResultStatusList.Add(SimpleEventResult)

                        '               if simple is met do not go further and declare that
                        '               muli event is met

                        If SimpleEventResult Then Exit For

                    Case TransientEventOperatorEnum.opNOT
                        If SimpleEventResult Then
                            '               the multi event is not met so subsequent evaluation
                            '               can be stopped and return status is false

                            Return False
                        End If

                        ResultStatusList.Add(SimpleEventResult)
                End Select

            Next


            '         test if event is acuallu starting
            '         *********************************
            Dim TestResult As Boolean = False
            ' Worked cases: OR over [False, True] gives True, NOT over [False, False] gives True,
            ' AND over [True, False] gives False. An empty list, such as a compound event whose
            ' only members were nested ones skipped by the depth limit, gives False for every
            ' operator, as does an operator other than these three.
            If ResultStatusList.Count > 0 Then
                Select Case MultiEvent.Oper
                    Case TransientEventOperatorEnum.opAND
                        TestResult = True
                        For Each CurrentResult As Boolean In ResultStatusList
                            If Not CurrentResult Then
                                TestResult = False
                                Exit For
                            End If
                        Next
                    Case TransientEventOperatorEnum.opOR
                        For Each CurrentResult As Boolean In ResultStatusList
                            If CurrentResult Then
                                TestResult = True
                                Exit For
                            End If
                        Next
                    Case TransientEventOperatorEnum.opNOT
                        TestResult = True
                        For Each CurrentResult As Boolean In ResultStatusList
                            If CurrentResult Then
                                TestResult = False
                                Exit For
                            End If
                        Next
                End Select
            End If

            Return TestResult


        Catch ex As Exception
            '      not found
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Compares CurrentValue with ThresholdValue under the operator code; any code not listed,
    ''' including the -1 the callers use when no operator was set, gives False. The parameters are
    ''' ByRef but none is changed.
    ''' </summary>
    Friend Function TestEvent(ByRef CurrentValue As Single, ByRef ThresholdValue As Single, ByRef CurrentOperator As Integer) As Boolean

        TestEvent = False
        Select Case CurrentOperator
            Case Is = opGT
                If CurrentValue > ThresholdValue Then TestEvent = True
            Case Is = opGE
                If CurrentValue >= ThresholdValue Then TestEvent = True
            Case Is = opEQ
                ' opEQ is an exact Single comparison, so a computed value must equal the threshold
                ' exactly.
                If CurrentValue = ThresholdValue Then TestEvent = True
            Case Is = opLE
                If CurrentValue <= ThresholdValue Then TestEvent = True
            Case Is = opLT
                If CurrentValue < ThresholdValue Then TestEvent = True
            Case Is = opSame
                ' CInt rounds to the nearest integer with halves going to even: 0.6 and 1.0 both
                ' give 1 and match, while 2.5 gives 2 and 3.5 gives 4.
                If CInt(CurrentValue) = CInt(ThresholdValue) Then TestEvent = True
        End Select

    End Function

    ''' <summary>
    ''' Checks every junction from 1 to MaxJctIndex and lets each try at most one event slot per
    ''' call.
    ''' </summary>
    Friend Sub UpdateEvents(ByRef CurrentTime As Single)

        Dim i As Integer
        Dim NextIndex As Integer

        For i = 1 To MaxJctIndex
            With JctObj(i)
                ' TransEventFlag holds the 1-based slot of the last started event, or 0 when none
                ' has started; the Select turns it into the next slot to try, with 0 meaning none.
                Select Case .TransEventFlag

                    ' if none have started then msybe check to see if 
                    '  the first should start
                    Case 0
                        NextIndex = 1

                    ' if the first one has started then maybe the second
                    ' should start
                    Case 1
                        ' The second slot is offered only when AbsoluteTime is 2 or more;
                        ' otherwise a junction whose first event has started is not tested again.
                        If .AbsoluteTime >= 2 Then
                            NextIndex = 2
                        Else
                            NextIndex = 0
                        End If


                    ' if the second has started then maybe the first
                    ' should start (i.e., circle back)

                    Case 2
                        ' Returning to slot 1 needs AbsoluteTime of exactly 2, so only that
                        ' setting lets the slots alternate 1, 2, 1, 2. E.g. flag 2 with
                        ' AbsoluteTime 3 gives NextIndex 0 and nothing further starts.
                        If .AbsoluteTime = 2 Then
                            NextIndex = 1
                        Else
                            NextIndex = 0
                        End If
                    Case Else
                        NextIndex = 0
                End Select

                ' do the next thing only if the next event index
                ' is at least the first event
                If NextIndex >= 1 Then StartNewEvents_Fathom(i, NextIndex, CurrentTime)

            End With
        Next i

    End Sub

    ''' <summary>
    ''' Returns property UnknownType at pressure P1, given that property KnownType has value Known.
    ''' A known property other than type 1 is first converted to temperature with
    ''' ChempakTempFromP_Any, so every lookup works from pressure and temperature.
    ''' </summary>
    Friend Function ChempakPropertyFromP_Any(ByRef UnknownType As Integer, ByRef KnownType As Integer, ByRef P1 As Double, ByRef Known As Double) As Double

        '         if property is temperature then retrieve it
        Dim PT As Double
        ' UselessI is passed to the property call and is not read afterwards.
        Dim UselessI As Integer

        If KnownType <> 1 Then
            PT = ChempakTempFromP_Any(KnownType, Known, P1)
        Else
            PT = Known
        End If

        ' Type 1 returns the temperature itself. Types 2 and above go through
        ' Chempak.RENVEVIAGetChempakPropertyPT with P1 and that temperature. An UnknownType of 0
        ' or below matches no case, and the function returns 0.
        Select Case UnknownType

            Case 1
                ChempakPropertyFromP_Any = PT

            Case Is >= 2
                ChempakPropertyFromP_Any = Chempak.RENVEVIAGetChempakPropertyPT(UnknownType, P1, PT, 0, UselessI, 0, True, 1)

        End Select

    End Function

End Module
