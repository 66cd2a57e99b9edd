' Keeps the program-wide lists of simple and multi-condition transient events, and provides
' routines that copy, describe, prepare and check them. A multi-condition event refers to other
' events by key. Keys that start with "M" name other multi-condition events, and any other key
' names a simple event, so both the description and the check walk these references recursively
' with a depth limit. SetupMultiEventsForSolver must run before the consistency check, because it
' fills the pipe and junction indices and base-unit values that the check reads.
' CheckMultiEventsConsistent scans every junction, gathers problems through AddEventJctError and
' shows them all in one dialog, while GenerateTransientEventString turns a single event's data
' into display text.
Imports System.Text
Imports System.Text.RegularExpressions

Module TransientEventMod
    ''' <summary>
    ''' Global table of simple events keyed by event ID. SetupMultiEventsForSolver changes its
    ''' entries in place, and the checks and text builders below read from it.
    ''' </summary>
    Friend TransientEventSimpleList As New TransientEventSimpleCollection
    ''' <summary>
    ''' Global table of multi-condition events, keyed by "M" plus a three-digit number, the form
    ''' built by CheckMultiEventConsistent and GenerateTransientEventString.
    ''' </summary>
    Friend TransientEventMultiConditionList As New TransientEventMultiConditionCollection

    ''' <summary>
    ''' Replaces the target's contents with events rebuilt from each source event's BuildData and
    ''' keyed by its EventID, so the target holds new event objects rather than the source's own
    ''' instances.
    ''' </summary>
    Public Function CopySimpleEvents(ByVal Source As TransientEventSimpleCollection, ByVal target As TransientEventSimpleCollection)
        ' Clearing first drops keys that exist only in the old target, and it keeps Add from
        ' colliding with a leftover key.
        target.Clear()
        For Each SEvent As TransientEventSimple In Source.Values
            target.Add(SEvent.EventID, New TransientEventSimple(SEvent.BuildData))
        Next
    End Function
    ''' <summary>
    ''' Same rebuild as CopySimpleEvents, applied to multi-condition events.
    ''' </summary>
    Public Function CopyMultiConditionEvents(ByVal Source As TransientEventMultiConditionCollection, ByVal target As TransientEventMultiConditionCollection)
        target.Clear()
        For Each MEvent As TransientEventMultiCondition In Source.Values
            target.Add(MEvent.EventID, New TransientEventMultiCondition(MEvent.BuildData))
        Next
    End Function
    ''' <summary>
    ''' Builds an indented, multi-line description of a multi-condition event: its name, then for
    ''' each referenced event an optional operator line and either that event's text or a
    ''' placeholder. Lookups use the two collections passed in, not the globals, so a caller can
    ''' describe a separate copy. Nested multi-condition events are expanded by recursion while
    ''' indent is below 3; at indent 3 only their name is shown.
    ''' </summary>
    Public Function GetMultiConditionEventInfo(ByVal CEvent As TransientEventMultiCondition, ByVal indent As Integer, ByVal TransientEventSimpleListLocal As TransientEventSimpleCollection, ByVal TransientEventMultiConditionListLocal As TransientEventMultiConditionCollection) As String
        Dim TransientEventString As String = ""
        ' Indent steps are three spaces wide. Example: indent 1 gives ioffset 3, so operator lines
        ' sit at 3 spaces and entries at 6 (ioffset * 2). Indent 2 gives operator lines at 9
        ' (ioffset + 3) and entries at 12.
        Dim ioffset As Integer = (indent * 3)
        Dim oper As String = ""
        Dim sCount As Integer
        ' The name is followed by a marker character and a line break, and every nested call
        ' returns text that starts with this same kind of header.
        TransientEventString = CEvent.Name & Convert.ToChar(21) & vbCrLf
        sCount = 0
        For Each sEvent As String In CEvent.Events
            ' A blank entry becomes M0, whose numeric part is 0, so it is reported below as No
            ' Event Selected instead of being looked up.
            If sEvent.Trim = "" Then sEvent = "M0"
            Dim EventID As String = sEvent
            ' The operator text is the enum name upper-cased with "OP" removed, so a name such as
            ' OpAnd becomes AND. It comes out the same for every entry of this event.
            oper = CEvent.Oper.ToString.ToUpper.Replace("OP", "")
            ' NOT is shown before the first entry and AND NOT before each later one. AND and OR
            ' are left out before the first entry, so they appear only between entries. Any other
            ' operator name is shown before every entry.
            If oper = "NOT" Then
                If sCount > 0 Then
                    oper = "AND NOT"
                End If
            ElseIf (oper = "AND" Or oper = "OR") AndAlso sCount = 0 Then
                oper = ""
            End If
            If oper <> "" Then
                ' At the outer level, operator lines line up with ioffset; at deeper levels they
                ' are moved three more spaces in.
                If indent = 1 Then
                    TransientEventString &= "".PadLeft(ioffset) & oper & vbCrLf
                Else
                    TransientEventString &= "".PadLeft(ioffset + 3) & oper & vbCrLf
                End If
            End If
            ' The number after the first character decides whether an event was chosen. Val of
            ' "003" is 3, while "M0" gives 0 and a one-character key leaves an empty string that
            ' Val reads as 0, so both count as below 1.
            If Val(EventID.Substring(1)) < 1 Then
                TransientEventString &= "".PadLeft(ioffset * 2) & "No Event Selected" & vbCrLf
            ElseIf sEvent.StartsWith("M") Then
                ' At indent 1 or 2, a nested event is expanded at indent + 1; at indent 3, only
                ' its name is written. Because indent grows with each call, even events that refer
                ' to each other stop after a bounded depth.
                If indent < 3 Then
                    If TransientEventMultiConditionListLocal.ContainsKey(EventID) Then
                        ' The nested text already ends with a line break, so none is added here.
                        ' Only its first line gets this level's padding; its later lines carry
                        ' their own.
                        TransientEventString &= "".PadLeft(ioffset * 2) & GetMultiConditionEventInfo(TransientEventMultiConditionListLocal.Item(EventID), indent + 1, TransientEventSimpleListLocal, TransientEventMultiConditionListLocal)
                    Else
                        ' A key with no matching multi-condition event in the local collection is
                        ' shown as Event Deleted.
                        TransientEventString &= "".PadLeft(ioffset * 2) & "Event Deleted" & vbCrLf
                    End If

                Else
                    If TransientEventMultiConditionListLocal.ContainsKey(EventID) Then
                        TransientEventString &= "".PadLeft(ioffset * 2) & TransientEventMultiConditionListLocal.Item(EventID).Name & vbCrLf
                    Else
                        TransientEventString &= "".PadLeft(ioffset * 2) & "Event Deleted" & vbCrLf
                    End If

                End If
            Else
                ' Any key that does not start with M is looked up as a simple event and shown
                ' through that event's GenerateString text.
                If TransientEventSimpleListLocal.ContainsKey(EventID) Then
                    TransientEventString &= "".PadLeft(ioffset * 2) & TransientEventSimpleListLocal.Item(EventID).GenerateString & vbCrLf
                Else
                    TransientEventString &= "".PadLeft(ioffset * 2) & "Event Deleted" & vbCrLf
                End If
            End If
            ' sCount counts the entries already written, which drives the first-entry operator
            ' rules above.
            sCount += 1
        Next

        Return TransientEventString

    End Function
    ''' <summary>
    ''' Records that an event problem affects a junction. The outer dictionary is keyed by the
    ''' problem text, and each inner dictionary acts as a set of junction descriptions, with the
    ''' same string used as key and value. A repeated problem and junction pair is ignored, so each
    ''' junction is listed once per problem.
    ''' </summary>
    Public Sub AddEventJctError(ByVal EventInfo As String, ByVal JunctionInfo As String, ByRef EventJctErrors As Dictionary(Of String, Dictionary(Of String, String)))
        If EventJctErrors.ContainsKey(EventInfo) Then
            ' This junction is already recorded under this problem, so there is nothing to add.
            If EventJctErrors.Item(EventInfo).ContainsKey(JunctionInfo) Then
            Else
                EventJctErrors.Item(EventInfo).Add(JunctionInfo, JunctionInfo)
            End If
        Else
            ' First junction seen for this problem: create its set holding that one entry.
            Dim JE As New Dictionary(Of String, String)
            JE.Add(JunctionInfo, JunctionInfo)
            EventJctErrors.Add(EventInfo, JE)
        End If
    End Sub
    ''' <summary>
    ''' Checks that the simple events reachable from multi-condition event "M" plus the three-digit
    ''' ID can be resolved for the given junction, and adds each problem to EventJctErrors.
    ''' Existence of pipes and junctions is judged by the indices SetupMultiEventsForSolver fills,
    ''' so that must run first. Returns False when the multi-condition event, or a simple event it
    ''' names, is missing. Other problems are only recorded, and the result stays True.
    ''' </summary>
    Public Function CheckMultiEventConsistent(ByVal jct As CJctCommon, ByVal MultiConditionalEventID As Integer, ByVal Level As Integer, ByRef EventJctErrors As Dictionary(Of String, Dictionary(Of String, String))) As Boolean
        Dim SEvent As TransientEventSimple
        Dim sEventtxt As String
        Dim sJcttxt As String
        Dim MEvent As TransientEventMultiCondition
        ' The ID is zero-padded to three digits, so 7 becomes the key M007; an ID with no entry
        ' ends the check at once without recording anything.
        If TransientEventMultiConditionList.ContainsKey("M" & Format(MultiConditionalEventID, "000")) Then
            MEvent = TransientEventMultiConditionList.Item("M" & Format(MultiConditionalEventID, "000"))
        Else
            Return False
        End If
        sEventtxt = ""
        sJcttxt = ""
        ' sEventtxt and sJcttxt are rebuilt for each simple event, so every message names the
        ' multi-condition event, the simple event and the junction that uses them.
        For Each EventKey As String In MEvent.Events
            ' Nested keys are checked with Level + 1 while Level is below 6, so a check that
            ' starts at 0 visits at most levels 0 to 6, and cycles end. Val turns "M012" into 12
            ' once the M is removed. The nested result is not used, but its problems still land in
            ' EventJctErrors.
            If EventKey.StartsWith("M") Then
                If Level < 6 Then
                    CheckMultiEventConsistent(jct, Val(EventKey.Replace("M", "")), Level + 1, EventJctErrors)
                End If
            Else
                If TransientEventSimpleList.ContainsKey(EventKey) Then
                    SEvent = TransientEventSimpleList.Item(EventKey)
                    ' The vbCrLf divides each message into two display lines when
                    ' CheckMultiEventsConsistent lists the errors.
                    sEventtxt = "Multi-condition Event <" & MEvent.Name & "> " & vbCrLf & "     Simple Event <" & SEvent.Name & "> Error --> "
                    sJcttxt = COMPDATA.JunctionTypeText(jct.JctType) & " J" & jct.Number & " (" & jct.Name & ") "
                Else
                    sEventtxt = "Multi-condition Event <" & MEvent.Name & "> " & vbCrLf & "     Simple Event <" & EventKey & "> Error --> "
                    sJcttxt = COMPDATA.JunctionTypeText(jct.JctType) & " J" & jct.Number & " (" & jct.Name & ") "
                    ' A missing simple event is recorded under its raw key and ends the check
                    ' immediately, so later entries of this multi-condition event are not
                    ' examined.
                    AddEventJctError(sEventtxt & " Simple Event does not exist", sJcttxt, EventJctErrors)
                    Return False
                End If
                ' Each parameter kind that names a pipe or junction needs its resolved index to be
                ' above 0; anything else is reported as a missing object, using the tag stored in
                ' the event. Kinds with an empty case get no check.
                With SEvent.Data
                    ' An exception while checking one simple event, such as an index outside
                    ' JctObj, is swallowed, so the remaining entries are still checked.
                    Try
                        Select Case .EventParameter
                            Case eventEnum.eventTime
                            Case eventEnum.eventTimeDiff
                            Case eventEnum.eventStaticPressure   'Note the else condition has the fall through code
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventStagPressure    'Note the else condition has the fall through code
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventMassFlow
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventVolFlow
                            Case eventEnum.eventVelocity
                            Case eventEnum.eventHGL
                            Case eventEnum.eventEGL
                            Case eventEnum.eventPumpSpeed   'Note the else condition has the fall through code
                                If .EventFirstObjectIndex > 0 Then

                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventCheckValve  'Note the else condition has the fall through code
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventReliefValve  'Note the else condition has the fall through code
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventControlValve  'Note the else condition has the fall through code
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            ' Junction differential pressure needs the junction itself and both of
                            ' its first two pipe slots filled. A missing pipe is reported using
                            ' the junction's tag.
                            Case eventEnum.eventJctDiffPress
                                If .EventFirstObjectIndex > 0 Then
                                    If JctObj(.EventFirstObjectIndex).PipeIndex(1) > 0 Then
                                        If JctObj(.EventFirstObjectIndex).PipeIndex(2) > 0 Then
                                        Else
                                            AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                        End If
                                    Else
                                        AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                    End If
                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventJctDiffStagPress
                                If .EventFirstObjectIndex > 0 Then
                                    If JctObj(.EventFirstObjectIndex).PipeIndex(1) > 0 Then
                                        If JctObj(.EventFirstObjectIndex).PipeIndex(2) > 0 Then
                                        Else
                                            AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                        End If
                                    Else
                                        AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                    End If
                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventJctDiffHGL
                            Case eventEnum.eventJctDiffEGL
                            ' Pipe differences check the first and the second pipe separately, so
                            ' one event can add two messages.
                            Case eventEnum.eventPipeDiffPress
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                                If .EventSecondObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Pipe " & .EventSecondObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventPipeDiffStagPress
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Pipe " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                                If .EventSecondObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Pipe " & .EventSecondObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventPipeDiffHGL
                            Case eventEnum.eventPipeDiffEGL
                            Case eventEnum.eventSprayOutflow
                            Case eventEnum.eventReservoirGradeline
                            Case eventEnum.eventReservoirLiquidHeight
                            Case eventEnum.eventReservoirLiquidVolume
                            Case eventEnum.eventReservoirSurfacePressure
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventValvePercentOpen
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                            Case eventEnum.eventValveCv, eventEnum.eventValveKv
                                If .EventFirstObjectIndex > 0 Then
                                Else
                                    AddEventJctError(sEventtxt & " Junction " & .EventFirstObject & " does not exist", sJcttxt, EventJctErrors)
                                End If
                        End Select
                    Catch ex As Exception

                    End Try
                End With

            End If
        Next
        ' True only means that the multi-condition event and its simple events exist; callers read
        ' EventJctErrors for the remaining problems.
        Return True

    End Function
    ''' <summary>
    ''' Runs the full multi-condition check. It resolves event indices and values, checks each
    ''' junction that can carry events, and, if anything is wrong, shows every problem in one modal
    ''' dialog and returns False.
    ''' </summary>
    Friend Function CheckMultiEventsConsistent() As Boolean
        ' Must run before the loop, because the per-event checks read the indices it resolves from
        ' tags.
        SetupMultiEventsForSolver()
        Dim MultiEventErrors As New List(Of String)
        Dim EventJctError As New Dictionary(Of String, Dictionary(Of String, String))

        ' Junctions are visited in JctObj from index 1 through MaxJctIndex.
        For InConsistentList As Integer = 1 To MaxJctIndex

            ' Only branch, control valve, flow-known, pressure-known, pump, spray, storage tank
            ' and valve junctions are checked; every other type falls into an empty case. Each
            ' checked type is examined in two event slots.
            Select Case JctObj(InConsistentList).JctType
                Case COMPDATA.JunctionComponent.jcCap
                Case COMPDATA.JunctionComponent.jcBranch
                    With JctObj(InConsistentList).JBranch
                        If .JctHasEvents Then
                            ' When a slot's parameter is a multi-condition event, its
                            ' EventOperator holds the multi-condition ID rather than a comparison.
                            ' GenerateTransientEventString reads the ID the same way.
                            If .EventParameter(0) = eventEnum.eventMultiCondition Then
                                CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(0), 0, EventJctError)
                            End If
                            ' The second slot is checked only when AbsoluteTime is 2 or more;
                            ' otherwise only slot 0 is examined.
                            If .AbsoluteTime >= 2 Then
                                If .EventParameter(1) = eventEnum.eventMultiCondition Then
                                    CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(1), 0, EventJctError)
                                End If
                            End If
                        End If
                    End With
                Case COMPDATA.JunctionComponent.jcContract
                Case COMPDATA.JunctionComponent.jcControlValve
                    With JctObj(InConsistentList).JControlValve
                        If .JctHasEvents Then
                            If .EventParameter(0) = eventEnum.eventMultiCondition Then
                                CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(0), 0, EventJctError)
                            End If
                            If .AbsoluteTime >= 2 Then
                                If .EventParameter(1) = eventEnum.eventMultiCondition Then
                                    CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(1), 0, EventJctError)
                                End If
                            End If
                        End If
                    End With
                Case COMPDATA.JunctionComponent.jcDiversion
                Case COMPDATA.JunctionComponent.jcFan
                Case COMPDATA.JunctionComponent.jcFlowKnown
                    With JctObj(InConsistentList).JFlowKnown
                        If .JctHasEvents Then
                            If .EventParameter(0) = eventEnum.eventMultiCondition Then
                                CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(0), 0, EventJctError)
                            End If
                            If .AbsoluteTime >= 2 Then
                                If .EventParameter(1) = eventEnum.eventMultiCondition Then
                                    CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(1), 0, EventJctError)
                                End If
                            End If
                        End If
                    End With
                Case COMPDATA.JunctionComponent.jcGenJunc
                Case COMPDATA.JunctionComponent.jcH2KReservoir
                Case COMPDATA.JunctionComponent.jcHXtubes
                Case COMPDATA.JunctionComponent.jcHxShell
                Case COMPDATA.JunctionComponent.jcHXvessel
                Case COMPDATA.JunctionComponent.jcHyperion
                Case COMPDATA.JunctionComponent.jcInlet
                Case COMPDATA.JunctionComponent.jcOrifice
                Case COMPDATA.JunctionComponent.jcPresKnown
                    With JctObj(InConsistentList).JPresKnown
                        If .JctHasEvents Then
                            If .EventParameter(0) = eventEnum.eventMultiCondition Then
                                CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(0), 0, EventJctError)
                            End If
                            If .AbsoluteTime >= 2 Then
                                If .EventParameter(1) = eventEnum.eventMultiCondition Then
                                    CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(1), 0, EventJctError)
                                End If
                            End If
                        End If
                    End With
                Case COMPDATA.JunctionComponent.jcPump
                    With JctObj(InConsistentList).JPump
                        If .JctHasEvents Then
                            If .EventParameter(0) = eventEnum.eventMultiCondition Then
                                CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(0), 0, EventJctError)
                            End If
                            If .AbsoluteTime >= 2 Then
                                If .EventParameter(1) = eventEnum.eventMultiCondition Then
                                    CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(1), 0, EventJctError)
                                End If
                            End If
                        End If
                    End With
                Case COMPDATA.JunctionComponent.jcPumpDriver
                Case COMPDATA.JunctionComponent.jcReactor
                Case COMPDATA.JunctionComponent.jcReliefValve
                Case COMPDATA.JunctionComponent.jcSpray
                    With JctObj(InConsistentList).JSpray
                        If .JctHasEvents Then
                            If .EventParameter(0) = eventEnum.eventMultiCondition Then
                                CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(0), 0, EventJctError)
                            End If
                            If .AbsoluteTime >= 2 Then
                                If .EventParameter(1) = eventEnum.eventMultiCondition Then
                                    CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(1), 0, EventJctError)
                                End If
                            End If
                        End If
                    End With
                Case COMPDATA.JunctionComponent.jcStandard   'Simple Junction
                Case COMPDATA.JunctionComponent.jcStorageTank
                    With JctObj(InConsistentList).JTank
                        If .JctHasEvents Then
                            If .EventParameter(0) = eventEnum.eventMultiCondition Then
                                CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(0), 0, EventJctError)
                            End If
                            If .AbsoluteTime >= 2 Then
                                If .EventParameter(1) = eventEnum.eventMultiCondition Then
                                    CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(1), 0, EventJctError)
                                End If
                            End If
                        End If
                    End With
                Case COMPDATA.JunctionComponent.jcSurgeTank
                Case COMPDATA.JunctionComponent.jcSWVent
                Case COMPDATA.JunctionComponent.jcTeeSE
                Case COMPDATA.JunctionComponent.jcValve
                    With JctObj(InConsistentList).JValve
                        If .JctHasEvents Then
                            If .EventParameter(0) = eventEnum.eventMultiCondition Then
                                CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(0), 0, EventJctError)
                            End If
                            If .AbsoluteTime >= 2 Then
                                If .EventParameter(1) = eventEnum.eventMultiCondition Then
                                    CheckMultiEventConsistent(JctObj(InConsistentList), .EventOperator(1), 0, EventJctError)
                                End If
                            End If
                        End If
                    End With
                Case COMPDATA.JunctionComponent.jcWye
                Case Else

            End Select
        Next

        ' For each problem, its text is split at the carriage return into separate lines, followed
        ' by an indented list of the junctions it affects and a blank separator line.
        If EventJctError.Count > 0 Then
            MultiEventErrors.Add("Resolve the following Multi-condition Event issues before before running the model:")
            MultiEventErrors.Add("")
            For Each EventString As String In EventJctError.Keys
                MultiEventErrors.AddRange(EventString.Split(Chr(13)))
                MultiEventErrors.Add("")
                MultiEventErrors.Add("     Junctions affected:")
                For Each JctString As String In EventJctError.Item(EventString).Keys
                    MultiEventErrors.Add("               " & JctString)
                Next
                MultiEventErrors.Add("")
            Next
        End If

        ' The dialog is modal to the workspace form, so False is returned only after the user
        ' closes it.
        If MultiEventErrors.Count > 0 Then
            Dim rForm As New InfoForm
            With rForm
                .HideHelp()
                .Text = "Multi-Condition Event Errors"
                .LBL_Header.Text = "Errors:"
                .ShowDataWithList(0, 0, MultiEventErrors, True, True)
            End With
            rForm.StartPosition = FormStartPosition.CenterParent
            rForm.ShowDialog(FORMWorkspace)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Prepares every simple event for the solver. It turns the event's pipe or junction tags into
    ''' indices and converts its value into the base unit of its family, storing the result in
    ''' EventValueSolver. The event data is changed in place in the global list.
    ''' </summary>
    Public Sub SetupMultiEventsForSolver()
        Try
            For Each SEvent As TransientEventSimple In TransientEventSimpleList.Values
                ' Each event has its own Try, so a failure part-way through leaves that event's
                ' later fields as they were and moves on to the next event. The outer Try catches
                ' anything else raised by the loop.
                Try
                ' Parameter types -2 and -1 resolve both object tags as pipes, and 1 and 2 resolve
                ' them as junctions. Type 0 leaves the index fields unchanged.
                Select Case EventParameterType(SEvent.Data.EventParameter)
                    Case -2, -1
                        SEvent.Data.EventFirstObjectIndex = PipeIndexFromTag(SEvent.Data.EventFirstObject)
                        SEvent.Data.EventSecondObjectIndex = PipeIndexFromTag(SEvent.Data.EventSecondObject)
                    Case 0
                    Case 1, 2
                        SEvent.Data.EventFirstObjectIndex = JctIndexFromTag(SEvent.Data.EventFirstObject)
                        SEvent.Data.EventSecondObjectIndex = JctIndexFromTag(SEvent.Data.EventSecondObject)
                End Select
                ' Most kinds multiply EventValue by the factor from the event's units to the
                ' family base unit. Pressures go through ConvertPressure instead, which also takes
                ' an ambient pressure.
                Select Case SEvent.Data.EventParameter
                    Case eventEnum.eventTime, eventEnum.eventTimeDiff
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utTime, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utTime).BaseUnit)
                    Case eventEnum.eventStaticPressure, eventEnum.eventStagPressure
                        ' SolverAmbient stays -1 unless the units belong to the pressure family
                        ' and are not absolute. In that case, the ambient is taken at the event's
                        ' first pipe and location.
                        Dim SolverAmbient As Single = -1
                        If IsUnitsInFamily(CommonConstants.UNITSTYPEENUM.utPressure, SEvent.Data.EventValueUnits) Then
                            If Not IsPressAbsolute(SEvent.Data.EventValueUnits) Then
                                SolverAmbient = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, SEvent.Data.EventFirstObjectIndex, SEvent.Data.EventFirstLocation, 0.0, 0)
                            End If
                        End If
                        SEvent.Data.EventValueSolver = UNITS.ConvertPressure(SEvent.Data.EventValue, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utPressure).BaseUnit, SolverAmbient)
                    Case eventEnum.eventMassFlow
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utMassFlow, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utMassFlow).BaseUnit)
                    Case eventEnum.eventVolFlow
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utVolumeFlow, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utVolumeFlow).BaseUnit)
                    Case eventEnum.eventHGL, eventEnum.eventEGL
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utLength, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utLength).BaseUnit)
                    Case eventEnum.eventPumpSpeed
                        ' Pump speed with unrecognised units falls back to Decimal before
                        ' conversion, and the event keeps that unit afterwards.
                        If Not UnitsExist(SEvent.Data.EventValueUnits) Then
                            SEvent.Data.EventValueUnits = "Decimal"
                        End If
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utSpeed, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utSpeed).BaseUnit)
                    ' Valve-state events use the integer value of their operator as the solver
                    ' value, so EventValue plays no part for them.
                    Case eventEnum.eventCheckValve, eventEnum.eventReliefValve, eventEnum.eventControlValve
                        SEvent.Data.EventValueSolver = CInteger(CInt(SEvent.Data.EventOperator), False)
                    ' Pressure differences pass -1 as the ambient, so no ambient is looked up.
                    ' Pipe differences convert to the pressure-drop family's base unit rather than
                    ' the pressure family's.
                    Case eventEnum.eventJctDiffPress, eventEnum.eventJctDiffStagPress
                        SEvent.Data.EventValueSolver = UNITS.ConvertPressure(SEvent.Data.EventValue, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utPressure).BaseUnit, -1)
                    Case eventEnum.eventJctDiffHGL, eventEnum.eventJctDiffEGL
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utLength, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utLength).BaseUnit)
                    Case eventEnum.eventPipeDiffPress, eventEnum.eventPipeDiffStagPress
                        SEvent.Data.EventValueSolver = UNITS.ConvertPressure(SEvent.Data.EventValue, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utPressureDrop).BaseUnit, -1)
                    Case eventEnum.eventPipeDiffHGL, eventEnum.eventPipeDiffEGL
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utLength, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utLength).BaseUnit)
                    Case eventEnum.eventSprayOutflow
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utVolumeFlow, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utVolumeFlow).BaseUnit)
                    Case eventEnum.eventReservoirGradeline, eventEnum.eventReservoirLiquidHeight
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utLength, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utLength).BaseUnit)
                    Case eventEnum.eventVelocity
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utVelocity, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utVelocity).BaseUnit)
                    Case eventEnum.eventReservoirSurfacePressure
                        ' For reservoir surface pressure in gauge units, the ambient is taken at
                        ' the elevation of the junction's pipe connection selected by
                        ' EventFirstLocation.
                        Dim SolverAmbient As Single = -1
                        If IsUnitsInFamily(CommonConstants.UNITSTYPEENUM.utPressure, SEvent.Data.EventValueUnits) Then
                            If Not IsPressAbsolute(SEvent.Data.EventValueUnits) Then
                                SolverAmbient = SolveMod.GetPAmbientAt(PressureAmbientLocationEnum.UseJctIndexElevation, 0, 0, JctObj(SEvent.Data.EventFirstObjectIndex).PipeElevationFeet(SEvent.Data.EventFirstLocation), 0)
                            End If
                        End If
                        SEvent.Data.EventValueSolver = UNITS.ConvertPressure(SEvent.Data.EventValue, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utPressure).BaseUnit, SolverAmbient)
                    Case eventEnum.eventValvePercentOpen
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utSpeed, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utSpeed).BaseUnit)
                    Case eventEnum.eventSurgeTankGradeline, eventEnum.eventSurgeTankLiquidHeight
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utLength, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utLength).BaseUnit)
                    ' Cv is stored as entered, while Kv is converted to Cv, so both kinds end up
                    ' holding a Cv figure.
                    Case eventEnum.eventValveCv
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue
                    Case eventEnum.eventValveKv
                        SEvent.Data.EventValueSolver = UNITS.Kv_To_Cv(SEvent.Data.EventValue)
                    Case eventEnum.eventReservoirLiquidVolume
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue * GetConversionFactor(CommonConstants.UNITSTYPEENUM.utVolume, SEvent.Data.EventValueUnits, UnitFamily(CommonConstants.UNITSTYPEENUM.utVolume).BaseUnit)
                    ' Any other parameter keeps its entered value unconverted.
                    Case Else
                        SEvent.Data.EventValueSolver = SEvent.Data.EventValue
                End Select
                Catch exEvent As Exception
                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds display strings for a junction's two event slots: element 0 of each array becomes
    ''' str1, and element 1 becomes str2. Every array therefore needs at least two elements.
    ''' </summary>
    Friend Sub GenerateTransientEventStrings(ByVal mvarEventParameter As Integer(), ByVal mvarEventOperator As Integer(), ByVal mvarEventValue As Single(),
                              ByVal mvarEventValueUnits As String(), ByVal mvarEventFirstLocation As Integer(),
                              ByVal mvarEventFirstObject As Integer(), ByVal mvarEventSecondLocation As Integer(),
                              ByVal mvarEventSecondObject As Integer(),
                              ByRef str1 As String, ByRef str2 As String)

        ' The TransientEventData constructor takes each object before its location, which differs
        ' from this method's parameter order.
        Dim data1 As New TransientEventData(mvarEventParameter(0), mvarEventOperator(0), mvarEventValue(0),
                                            mvarEventValueUnits(0), mvarEventFirstObject(0), mvarEventFirstLocation(0),
                                            mvarEventSecondObject(0), mvarEventSecondLocation(0))

        Dim data2 As New TransientEventData(mvarEventParameter(1), mvarEventOperator(1), mvarEventValue(1),
                                            mvarEventValueUnits(1), mvarEventFirstObject(1), mvarEventFirstLocation(1),
                                            mvarEventSecondObject(1), mvarEventSecondLocation(1))

        ' The two slots are formatted independently, so one can read Unspecified while the other
        ' has full text.
        str1 = GenerateTransientEventString(data1)

        str2 = GenerateTransientEventString(data2)

    End Sub
    ''' <summary>
    ''' Produces one line of event text: parameter name, objects with Inlet or Outlet, operator,
    ''' value and units. A multi-condition event is shown by the name of the event whose ID is held
    ''' in EventOperator. Early exits give Unspecified.
    ''' </summary>
    Friend Function GenerateTransientEventString(ByVal data As TransientEventData) As String
        Dim sb As New StringBuilder


        If data.EventParameter = eventEnum.eventMultiCondition Then
            ' Here EventOperator holds the multi-condition ID, so 12 becomes the key M012; an ID
            ' with no entry is shown as deleted.
            Dim multiConditionID As String = "M" & Format(CInt(data.EventOperator), "000")
            If TransientEventMultiConditionList.ContainsKey(multiConditionID) Then
                sb.Append("Multi-Condition (" & TransientEventMultiConditionList.Item(multiConditionID).Name & ")")
            Else
                sb.Append("Multi-Condition (***Deleted***)")
            End If
            GenerateTransientEventString = sb.ToString
            Exit Function
        End If

        ' A parameter of -1, or units unknown to UnitsExist, ends early with Unspecified.
        If data.EventParameter = -1 Then
            sb.Append("Unspecified")
            GenerateTransientEventString = sb.ToString
            Exit Function
        End If

        If Not UnitsExist(data.EventValueUnits) Then
            sb.Append("Unspecified")
            GenerateTransientEventString = sb.ToString
            Exit Function
        End If

        With data
            sb.Append(JUNCTION.GetEventText(.EventParameter, True))

            ' Object parts appear only when a first object is set. Location 1 prints Inlet and 2
            ' prints Outlet; any other value adds nothing.
            If .EventFirstObject.HasValue Then
                sb.Append(" " & .EventFirstObject.ToString)

                If .EventFirstLocation > 0 Then
                    If .EventFirstLocation = 1 Then
                        sb.Append(" (Inlet)")
                    ElseIf .EventFirstLocation = 2 Then
                        sb.Append(" (Outlet)")
                    End If
                End If

                ' The second object is printed only when it is above 0.
                If .EventSecondObject > 0 Then
                    sb.Append(" and " & .EventSecondObject.ToString)
                End If
                If .EventSecondLocation > 0 Then
                    If .EventSecondLocation = 1 Then
                        sb.Append(" (Inlet)")
                    ElseIf .EventSecondLocation = 2 Then
                        sb.Append(" (Outlet)")
                    End If
                End If
            End If

            sb.Append(" " & JUNCTION.GetOperatorText(.EventOperator))
            ' Example for the removal below: a value of -1 is dropped, while -1.5 is kept because
            ' a dot follows, and -10 is kept because a digit follows.
            If .EventValue.HasValue Then
                sb.Append(" " & .EventValue.ToString)
                ' Units named None are left out of the text.
                If Not .EventValueUnits = "None" Then
                    sb.Append(" " & data.EventValueUnits)
                End If
            End If
        End With

        ' A standalone "-1" is removed, such as an unset number printed as -1. The
        ' spaces it leaves behind are then collapsed.
        GenerateTransientEventString = Regex.Replace(sb.ToString, "(?<![\w.])-1(?![\w.,])", "").Replace("  ", " ")

    End Function

End Module
