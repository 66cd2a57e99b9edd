' Sets up one of two event-condition rows on a transient junction form so that only the inputs
' that suit a chosen event type are shown and populated. The routine calls
' CommonControls.HideAllControlsinFrame on the frame, then discards any multi-condition panel left
' in it by an earlier call. It then turns back on the operator, value, units and object controls
' for the chosen slot, handing each combo to shared loaders for operators, valve states, units,
' locations, pipes and junctions. Junction lists get their first entry preselected when they are
' not empty, and valve-state lists get a fixed state value preselected. The multi-condition type
' instead builds a new panel inside the frame and exposes its tree through the frame's Tag.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Partial Module JUNCTION

    ''' <summary>
    ''' LocalEvent picks the layout and Index picks the control set: 0 drives the FirstEvent
    ''' controls and 1 the SecondEvent controls. Any other Index shows no slot controls, though the
    ''' multi-condition panel is still built. None of the ByRef parameters is reassigned here, so
    ''' callers see only the side effects on the form and the frame. LocalFrame is both the
    ''' container that gets hidden and the host for the multi-condition panel.
    ''' </summary>
    Friend Sub LoadFieldsforEvent(ByVal LocalEvent As eventEnum, ByRef LocalFrame As Control, ByRef LocalForm As iCommonJunctionTransientform, ByRef Index As Integer)

        ' When EXE_Mode is True, a failure in any step, such as a loader throwing or an
        ' out-of-range SelectedIndex, is skipped and execution moves on to the next statement, so
        ' the layout can come out only partly set up. When EXE_Mode is False, errors propagate to
        ' the caller as usual.
        If EXE_Mode Then On Error Resume Next

        ' Has two roles: first it holds a panel found in the frame from an earlier call so that
        ' panel can be removed, and in the multi-condition branch it holds the newly created
        ' panel. Option Strict Off is what lets the later assignment from a Control reference
        ' compile without an explicit cast.
        Dim E_Image As EventPanel_UC
        Dim tempString As String
        Dim bReturn As Boolean

        ' Hiding comes first because every branch below only ever sets controls Visible = True,
        ' apart from the Cv/Kv units combo. Without this reset, fields from a previously chosen
        ' event type would stay on screen next to the new ones.
        CommonControls.HideAllControlsinFrame(LocalForm, LocalFrame)

        ' The scan only records a match; it does not remove it inside the loop, because changing
        ' the Controls collection while For Each is enumerating it would invalidate the
        ' enumerator. If the frame somehow held several panels, each match overwrites the variable
        ' and only the last one found is removed below.
        For Each ctl As Control In LocalFrame.Controls
            If TypeOf ctl Is EventPanel_UC Then
                E_Image = ctl
            End If
        Next

        ' When no panel is present the variable is still Nothing and this block is skipped.
        ' Removing the panel from the frame before calling Dispose detaches it from its parent,
        ' and Dispose then releases its window handle and child controls, so repeated calls do not
        ' pile up panels.
        If E_Image IsNot Nothing Then
            LocalFrame.Controls.Remove(E_Image)
            E_Image.Dispose()
        End If

        With LocalForm
            ' Done before the event-type dispatch for every event type: the parameter combo and
            ' its label for the slot become visible again after the blanket hide, and the slot's
            ' value text box is emptied. As a result a value typed for the previous event type
            ' never carries over to the new one.
            Select Case Index
                Case 0
                    .cCMB_EventParameter_FirstEvent.Visible = True
                    .cLBL_EventParameter_FirstEvent.Visible = True
                    .cTXT_EventValue_FirstEvent.Text = ""
                Case 1
                    .cCMB_EventParameter_SecondEvent.Visible = True
                    .cLBL_EventParameter_SecondEvent.Visible = True
                    .cTXT_EventValue_SecondEvent.Text = ""
            End Select

            ' Each case below follows the same pattern for its slot: it shows the operator label
            ' and combo, the value label and text box, and the units combo, loads the matching
            ' lists, and then sets up the object label and combo. The cases differ in the unit
            ' family, the object label text, and whether the object list comes from pipes or from
            ' a filtered junction list.
            Select Case LocalEvent
                ' Both time-based event types share this layout. It is the only
                ' non-multi-condition case with no object selector, so the event is defined by
                ' operator, value and a unit from the unitsTIME01 family alone.
                Case eventEnum.eventTime, eventEnum.eventTimeDiff '***************************************************************TIME EVENT
                    Select Case Index
                        Case 0  'FIRST EVENT
                            .cLBL_Operator_FirstEvent.Visible = True
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            ' Here the operator combo is made visible before it is loaded, while
                            ' most other branches load first and show afterwards. Each branch
                            ' reloads the combo it shows, so switching event types refreshes the
                            ' operator list rather than reusing whatever was there.
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' The units combo is loaded with the time unit family. The final
                            ' Change_ComboBox_ListIndex step further down works on this freshly
                            ' loaded list.
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsTIME01)
                        Case 1  'SECOND EVENT
                            .cLBL_Operator_SecondEvent.Visible = True
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            ' Same sequence as the first slot, aimed at the SecondEvent controls,
                            ' so both rows of a two-event condition can be set up independently by
                            ' calling the routine once per Index.
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsTIME01)
                    End Select

                ' Both pressure event types are pipe based. Besides operator, value and
                ' unitsFTHOLD units, they need a pipe and a location on that pipe, so the location
                ' combo is loaded ahead of the pipe list.
                Case eventEnum.eventStaticPressure, eventEnum.eventStagPressure '******************************PRESSURE EVENTS
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsFTHOLD)
                            ' The location combo belongs to the pipe selector: each pipe-based
                            ' branch fills it right before labelling the object as a pipe, and the
                            ' differential-pipe branches fill a second one for the second pipe.
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            ' The shared object label is relabelled for each event type because
                            ' the same label serves pipes, pumps and junctions. Writing the text
                            ' every time keeps it correct whatever the previous call set.
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' The pipe list is loaded with True as its flag in every pipe branch.
                            ' Unlike the junction branches, no item is explicitly selected here,
                            ' so the pipe combo keeps whatever selection the loader leaves.
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsFTHOLD)
                            ' The second slot uses its own location and pipe combos, so loading
                            ' them does not disturb a selection already made for the first event.
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select

                ' Mass-flow events use the same pipe-plus-location layout as the pressure events.
                ' Only the unit family passed to LoadUnitsInCombo changes, to unitsFLOWM.
                Case eventEnum.eventMassFlow '****************************************************MASS FLOW EVENT
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            ' Changing this unit family is the only thing that separates this
                            ' branch from the pressure branch for slot 0, so a new pipe-based
                            ' quantity can copy this block and swap in its own unit type.
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsFLOWM)
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsFLOWM)
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select

                ' The volumetric-flow event repeats the pipe-based layout with the unitsFLOWQ
                ' family. The spray junction event further down uses that family too, but with a
                ' junction selector.
                Case eventEnum.eventVolFlow '****************************************************VOLUMETRIC FLOW EVENT
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsFLOWQ)
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Slot 0 of the volumetric-flow event ends here; slot 1 below mirrors
                            ' it exactly on the SecondEvent controls.
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)

                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsFLOWQ)
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select

                ' The velocity event is another pipe-based layout, using the unitsVEL02 unit
                ' family for its value.
                Case eventEnum.eventVelocity '****************************************************VELOCITY EVENT
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsVEL02)
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsVEL02)
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select

                ' HGL and EGL share one case because both take a length value from unitsLENGTH01
                ' together with a pipe and a location; the junction and reservoir gradeline
                ' branches further down use the same unit family.
                Case eventEnum.eventHGL, eventEnum.eventEGL '****************************************************HGL, EGL EVENT
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsLENGTH01)
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsLENGTH01)
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                    End Select

                    '****************************************************PUMP SPDEVENT

                Case eventEnum.eventPumpSpeed
                    ' The pump-speed event swaps the pipe selector for a junction list filtered to
                    ' pumps. No location combo is loaded, because the event refers to the junction
                    ' as a whole.
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsSPEED)
                            ' The label text is set before the label is made visible here, the
                            ' reverse of the pipe branches. Both orders end in the same state,
                            ' since nothing is drawn between the two statements.
                            .cLBL_EventFirstObject_FirstEvent.Text = "Pump:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Apart from the combo, only the junction type differs among the
                            ' single-type junction loads in this routine; the remaining arguments
                            ' False, 0, True, False, True, False are identical. The
                            ' differential-junction branches are the exception and pass True in
                            ' four places.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypePump, False, 0, True, False, True, False)
                            ' Preselection is guarded by the item count, so a model with no pumps
                            ' leaves the combo without a selection instead of assigning index 0 to
                            ' an empty list. With three pumps loaded, the first pump becomes
                            ' selected.
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsSPEED)
                            .cLBL_EventFirstObject_SecondEvent.Text = "Pump:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypePump, False, 0, True, False, True, False)
                            ' Same guarded preselection for the second slot, reading the count
                            ' from the SecondEvent combo's own AFTList.
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                    '****************************************************VALVE SPDEVENT

                Case eventEnum.eventCheckValve
                    ' Valve-state events reuse the operator combo to hold a list of states instead
                    ' of comparison operators. No value text box or units combo is shown, because
                    ' the condition is fully described by the state and the junction.
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            ' The second argument to LoadValveStatesinCombo is False for check and
                            ' relief valves and True only in the control-valve branch, so the list
                            ' handed back can differ between those valve families.
                            LoadValveStatesinCombo(.cCMB_EventOperator_FirstEvent, False)
                            ' AFTListGetIndex looks up the list position of the entry whose stored
                            ' value is 1, and that position becomes the selection. If the states
                            ' were stored in a different order, this still lands on the same
                            ' state, because the lookup goes by value and not by position.
                            .cCMB_EventOperator_FirstEvent.SelectedIndex = .cCMB_EventOperator_FirstEvent.AFTListGetIndex(1)
                            ' A negative result means no entry carried the requested value, for
                            ' example when the loaded list does not contain it. Falling back to
                            ' index 0 ensures a state is always selected; this runs after the
                            ' lookup assignment, which may already have left the index at -1.
                            If .cCMB_EventOperator_FirstEvent.SelectedIndex < 0 Then .cCMB_EventOperator_FirstEvent.SelectedIndex = 0

                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Check-valve junctions are filtered with the same argument pattern as
                            ' the pump list. The guarded preselection that follows picks the first
                            ' check valve when at least one exists.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeCheckValve, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            LoadValveStatesinCombo(.cCMB_EventOperator_SecondEvent, False)
                            .cCMB_EventOperator_SecondEvent.SelectedIndex = .cCMB_EventOperator_SecondEvent.AFTListGetIndex(1)
                            If .cCMB_EventOperator_SecondEvent.SelectedIndex < 0 Then .cCMB_EventOperator_SecondEvent.SelectedIndex = 0

                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeCheckValve, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                ' Relief valves share the check-valve layout. The only differences are the
                ' junction filter and the default state, which is looked up by value 0 rather than
                ' 1.
                Case eventEnum.eventReliefValve
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            LoadValveStatesinCombo(.cCMB_EventOperator_FirstEvent, False)
                            ' Relief valves are defaulted to the state stored with value 0. As
                            ' with the other valve states, a failed lookup is caught by the
                            ' fallback to index 0 on the next line.
                            .cCMB_EventOperator_FirstEvent.SelectedIndex = .cCMB_EventOperator_FirstEvent.AFTListGetIndex(0)
                            If .cCMB_EventOperator_FirstEvent.SelectedIndex < 0 Then .cCMB_EventOperator_FirstEvent.SelectedIndex = 0

                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeReliefValve, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            LoadValveStatesinCombo(.cCMB_EventOperator_SecondEvent, False)
                            .cCMB_EventOperator_SecondEvent.SelectedIndex = .cCMB_EventOperator_SecondEvent.AFTListGetIndex(0)
                            If .cCMB_EventOperator_SecondEvent.SelectedIndex < 0 Then .cCMB_EventOperator_SecondEvent.SelectedIndex = 0

                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeReliefValve, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                ' Control valves use the same valve-state layout, but the state list is loaded
                ' with True and the default state is the one stored with value 1.
                Case eventEnum.eventControlValve
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            ' True here is the only difference from the check- and relief-valve
                            ' state loads, and it is applied consistently to both slots.
                            LoadValveStatesinCombo(.cCMB_EventOperator_FirstEvent, True)
                            .cCMB_EventOperator_FirstEvent.SelectedIndex = .cCMB_EventOperator_FirstEvent.AFTListGetIndex(1)
                            If .cCMB_EventOperator_FirstEvent.SelectedIndex < 0 Then .cCMB_EventOperator_FirstEvent.SelectedIndex = 0

                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeControlValve, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            LoadValveStatesinCombo(.cCMB_EventOperator_SecondEvent, True)
                            .cCMB_EventOperator_SecondEvent.SelectedIndex = .cCMB_EventOperator_SecondEvent.AFTListGetIndex(1)
                            If .cCMB_EventOperator_SecondEvent.SelectedIndex < 0 Then .cCMB_EventOperator_SecondEvent.SelectedIndex = 0

                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeControlValve, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                    '************************************************** DIFFERENTIAL JUNCTION PRESSURE EVENT
                Case eventEnum.eventJctDiffPress, eventEnum.eventJctDiffStagPress
                    ' Both junction-differential pressure events use unitsPDIFF and a single
                    ' junction selector drawn from TypeAllJunction. No location combo is loaded,
                    ' because the object is a junction rather than a pipe.
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsPDIFF) ' "Pressure Units Difference"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' With TypeAllJunction, the fifth, sixth, seventh and eighth arguments
                            ' are all True, unlike the single-type loads, which pass True only in
                            ' the fifth and seventh. Both junction-differential cases use this
                            ' same pattern.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeAllJunction, False, 0, True, True, True, True)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsPDIFF) ' 'Pressure Units Difference'
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeAllJunction, False, 0, True, True, True, True)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                    '************************************************** DIFFERENTIAL JUNCTION HGL EVENT
                Case eventEnum.eventJctDiffHGL, eventEnum.eventJctDiffEGL
                    ' The junction HGL/EGL differential mirrors the junction pressure-differential
                    ' layout, but takes its value in unitsLENGTH01, the same family used by the
                    ' pipe HGL/EGL and reservoir gradeline events.
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsLENGTH01) '"Elevation Units"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeAllJunction, False, 0, True, True, True, True)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsLENGTH01) '"Elevation Units"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeAllJunction, False, 0, True, True, True, True)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                    '************************************************** DIFFERENTIAL PIPE PRESSURE EVENT
                Case eventEnum.eventPipeDiffPress, eventEnum.eventPipeDiffStagPress
                    ' Pipe differentials need two pipes, so this case is the only kind besides the
                    ' pipe HGL/EGL differential that fills and shows the Second object label and
                    ' combo. Each pipe gets its own location combo, so the two ends of the
                    ' comparison can be chosen independently.
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsPDIFF) ' "Pressure Units Difference"
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            ' The label reads "First Pipe:" here rather than "Pipe:", matching the
                            ' "Second Pipe:" label set for the second selector a few lines below.
                            .cLBL_EventFirstObject_FirstEvent.Text = "First Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                            ' The second location combo is loaded before the second pipe list, in
                            ' the same order as for the first pipe. This keeps the two pipe and
                            ' location pairs symmetrical for the form.
                            LoadLocationsinCombo(.cCMB_EventSecondLocation_FirstEvent)
                            .cLBL_EventSecondObject_FirstEvent.Visible = True
                            .cLBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
                            .cCMB_EventSecondObject_FirstEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventSecondObject_FirstEvent, True)
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsPDIFF) ' 'Pressure Units Difference'
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "First Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                            ' In the second slot, both pipe selectors and both location combos are
                            ' the SecondEvent versions, so a two-event condition can compare four
                            ' different pipe positions.
                            LoadLocationsinCombo(.cCMB_EventSecondLocation_SecondEvent)
                            .cLBL_EventSecondObject_SecondEvent.Visible = True
                            .cLBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
                            .cCMB_EventSecondObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventSecondObject_SecondEvent, True)
                    End Select

                    '************************************************** DIFFERENTIAL PIPE HGL EVENT
                Case eventEnum.eventPipeDiffHGL, eventEnum.eventPipeDiffEGL
                    ' The pipe HGL/EGL differential is laid out exactly like the pipe pressure
                    ' differential, apart from the unitsLENGTH01 unit family.
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsLENGTH01) '"Elevation Units"
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_FirstEvent)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "First Pipe:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_FirstEvent, True)
                            LoadLocationsinCombo(.cCMB_EventSecondLocation_FirstEvent)
                            .cLBL_EventSecondObject_FirstEvent.Visible = True
                            .cLBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
                            .cCMB_EventSecondObject_FirstEvent.Visible = True
                            ' Neither pipe combo gets a preselected item in this routine, so both
                            ' selections are left as the pipe loader sets them.
                            LoadPipesIntoCombo(.cCMB_EventSecondObject_FirstEvent, True)
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsLENGTH01) '"Elevation Units"
                            LoadLocationsinCombo(.cCMB_EventFirstLocation_SecondEvent)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "First Pipe:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventFirstObject_SecondEvent, True)
                            LoadLocationsinCombo(.cCMB_EventSecondLocation_SecondEvent)
                            .cLBL_EventSecondObject_SecondEvent.Visible = True
                            .cLBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
                            .cCMB_EventSecondObject_SecondEvent.Visible = True
                            LoadPipesIntoCombo(.cCMB_EventSecondObject_SecondEvent, True)
                    End Select

                ' The spray outflow event takes a volumetric-flow value with a junction filtered
                ' to TypeSpray. It combines the unit family of the pipe flow event with the
                ' junction-selector pattern.
                Case eventEnum.eventSprayOutflow '****************************************************SPRAY
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsFLOWQ)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Spray junctions use the standard single-type argument pattern, and
                            ' the count-guarded preselection that follows leaves the combo
                            ' unselected when the model has no spray junctions.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeSpray, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsFLOWQ)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeSpray, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                ' Gradeline and liquid height share one case because both take a length value in
                ' unitsLENGTH01 from a reservoir junction.
                Case eventEnum.eventReservoirGradeline, eventEnum.eventReservoirLiquidHeight '****************************************************RESERVOIR GRADELINE - LIQ HGT


                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsLENGTH01) '"Elevation Units"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Only reservoir junctions are listed. The three reservoir cases below
                            ' use the same filter and arguments and differ only in the unit family
                            ' loaded into the units combo.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeReservoir, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsLENGTH01) '"Elevation Units"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeReservoir, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                ' The liquid-volume event uses the reservoir selector with the unitsVOLUME family.
                Case eventEnum.eventReservoirLiquidVolume '****************************************************RESERVOIR LIQ VOL
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsVOLUME)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeReservoir, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsVOLUME)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeReservoir, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                ' Reservoir surface pressure uses unitsFTHOLD, the same unit family as the pipe
                ' static and stagnation pressure events, but with a reservoir junction as its
                ' object.
                Case eventEnum.eventReservoirSurfacePressure  '****************************************************RESERVOIR SURFACE PRESSURE
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsFTHOLD)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Same reservoir filter as the gradeline and volume cases, so
                            ' switching among reservoir event types reloads an identical junction
                            ' list into the combo.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeReservoir, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsFTHOLD)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeReservoir, False, 0, True, False, True, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                ' The valve percent-open event lists three junction families in one combo, with
                ' unitsSPEED as the unit family for its value.
                Case eventEnum.eventValvePercentOpen  '****************************************************VALVE PERCENT OPEN
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            .cCMB_EventValueUnits_FirstEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_FirstEvent, UnitTypeEnum.unitsSPEED)
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' Three loader calls fill one combo with control valves, valves of
                            ' type TypeValveCV and PRVs, in that order. Only this first call
                            ' passes True as the seventh argument; the two that follow pass False,
                            ' and otherwise the arguments are the same.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeControlValve, False, 0, True, False, True, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeValveCV, False, 0, True, False, False, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypePRV, False, 0, True, False, False, False)
                            ' The guard counts the combined list, so a model with, for example, no
                            ' control valves but two PRVs still gets its first listed junction
                            ' selected.
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            .cCMB_EventValueUnits_SecondEvent.Visible = True
                            LoadUnitsInCombo(.cCMB_EventValueUnits_SecondEvent, UnitTypeEnum.unitsSPEED)
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            ' The second slot repeats the three-family load in the same order and
                            ' with the same True-then-False pattern in the seventh argument.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeControlValve, False, 0, True, False, True, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeValveCV, False, 0, True, False, False, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypePRV, False, 0, True, False, False, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                ' Cv and Kv events take a plain number: the value text box is shown but no units
                ' list is loaded. The junction list combines four valve families, again with True
                ' only on the first call's seventh argument.
                Case eventEnum.eventValveCv, eventEnum.eventValveKv  '****************************************************CV and KV
                    Select Case Index
                        Case 0
                            .cLBL_Operator_FirstEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_FirstEvent)
                            .cCMB_EventOperator_FirstEvent.Visible = True
                            .cLBL_EventValue_FirstEvent.Visible = True
                            .cTXT_EventValue_FirstEvent.Visible = True
                            ' This is the only place in the routine that sets a control's Visible
                            ' to False. The units combo was already hidden by the blanket hide,
                            ' and setting it again states outright that these events have no unit
                            ' selection.
                            .cCMB_EventValueUnits_FirstEvent.Visible = False
                            .cLBL_EventFirstObject_FirstEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_FirstEvent.Visible = True
                            .cCMB_EventFirstObject_FirstEvent.Visible = True
                            ' The four valve families are added in the order TypeValveCV, control
                            ' valve, check valve, relief valve. The preselection below therefore
                            ' picks the first entry of the combined list.
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeValveCV, False, 0, True, False, True, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeControlValve, False, 0, True, False, False, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeCheckValve, False, 0, True, False, False, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_FirstEvent, JctTypesEnum.TypeReliefValve, False, 0, True, False, False, False)
                            If .cCMB_EventFirstObject_FirstEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_FirstEvent.SelectedIndex = 0
                        Case 1
                            .cLBL_Operator_SecondEvent.Visible = True
                            LoadOperatorsinCombo(.cCMB_EventOperator_SecondEvent)
                            .cCMB_EventOperator_SecondEvent.Visible = True
                            .cLBL_EventValue_SecondEvent.Visible = True
                            .cTXT_EventValue_SecondEvent.Visible = True
                            ' The second slot also hides its units combo, so a Cv/Kv condition in
                            ' either row shows only operator, value and junction.
                            .cCMB_EventValueUnits_SecondEvent.Visible = False
                            .cLBL_EventFirstObject_SecondEvent.Text = "Junction:"
                            .cLBL_EventFirstObject_SecondEvent.Visible = True
                            .cCMB_EventFirstObject_SecondEvent.Visible = True
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeValveCV, False, 0, True, False, True, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeControlValve, False, 0, True, False, False, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeCheckValve, False, 0, True, False, False, False)
                            LoadJctsIntoCombo(.cCMB_EventFirstObject_SecondEvent, JctTypesEnum.TypeReliefValve, False, 0, True, False, False, False)
                            If .cCMB_EventFirstObject_SecondEvent.AFTList.Count > 0 Then .cCMB_EventFirstObject_SecondEvent.SelectedIndex = 0
                    End Select

                ' The multi-condition event replaces the per-slot fields with a composite panel,
                ' and its setup does not depend on Index. Any panel from a previous call has
                ' already been removed and disposed at the top of the routine, so at most one
                ' panel is added here per call.
                Case eventEnum.eventMultiCondition '****************************************************MULTICONDITION
                    ' E_Image is reused to hold the new panel. The inner With block below switches
                    ' the leading dot from LocalForm to the panel, while LocalFrame is still
                    ' referenced by name.
                    E_Image = New EventPanel_UC
                    With E_Image
                        .Dock = DockStyle.Bottom
                        ' The panel docks to the bottom of the frame and takes the frame height
                        ' minus 36 pixels, leaving a band at the top for the controls above it.
                        ' For a frame 300 pixels tall the panel is 264 pixels tall. A frame
                        ' shorter than 36 pixels would give a negative height.
                        .Height = LocalFrame.Height - 36
                        ' The padding is 9 pixels on the left and 6 on the top, right and bottom,
                        ' which insets the panel's children from the frame edges.
                        .Padding = New Padding(9, 6, 6, 6)
                        ' LoadEvents runs before the panel is added to the frame, so the panel is
                        ' populated while it is still detached and shows up already filled.
                        .LoadEvents()
                        ' Adding the panel to LocalFrame.Controls is what lets the removal scan at
                        ' the top of the routine find and dispose it on the next call.
                        LocalFrame.Controls.Add(E_Image)
                        ' Storing the panel's EventMultiCondition_UCTree in the frame's Tag makes
                        ' it reachable from anything that holds the frame. This is the only branch
                        ' that writes to Tag.
                        LocalFrame.Tag = .EventMultiCondition_UCTree
                    End With
            End Select

            ' This step runs after every event type, so for slots 0 and 1
            ' Change_ComboBox_ListIndex is always given the slot's units combo in the state the
            ' branch above left it. That includes types such as the valve-state events, which do
            ' not load units in this call, and Cv/Kv, whose units combo is hidden. The Boolean it
            ' returns goes into bReturn.
            Select Case Index
                Case 0
                    ' tempString is passed with its declared default because none of the branches
                    ' above assigns it. The three False flags are the same for both slots.
                    bReturn = Change_ComboBox_ListIndex(.cCMB_EventValueUnits_FirstEvent, tempString, False, False, False)
                Case 1
                    bReturn = Change_ComboBox_ListIndex(.cCMB_EventValueUnits_SecondEvent, tempString, False, False, False)
            End Select

        End With

    End Sub

End Module
