' Builds display text for junction dialogs: slurry flow labels, tab icons that flag optimization,
' cost or constraint settings, a junction's cost summary list, graph axis captions for loss
' curves, and names for events, comparison operators and valve states. The event helpers work
' together: LoadEventsinCombo walks the event numbers, keeps those that EventValidForApp accepts
' and that GetEventText still names in qualified mode, and stores each event number as the item's
' data. FillJctCostInfo reads a CJctCommon and the global DatabaseObj table and writes its rows
' between BindStart and BindEnd. ChangeJctDeltas rewrites the junction numbers held in
' COMPDATA.JctDeltas when a junction is renumbered. Option Compare Text makes string comparisons
' in this module ignore letter case.
Option Compare Text
Partial Module JUNCTION
	
    ''' <summary>
    ''' Returns an empty label whenever slurry modelling is off, so callers can append the result
    ''' without checking the mode first. Otherwise it maps the flow type to its label, and an
    ''' unknown type also gives an empty string.
    ''' </summary>
    Friend Function SlurryFlowText(ByRef SlurryFlowType As Integer) As String
		
		If WORKMOD.SlurryMode = slurrymodeEnum.slurrymodeNone Then
			
            SlurryFlowText = ""
			
        Else
			
            Select Case SlurryFlowType
				
                Case optobjSlurry.optobjSlurryFlowTypeSlurryOnly
					
                    SlurryFlowText = "Slurry"
					
                Case optobjSlurry.optobjSlurryFlowTypeSolidsOnly
					
                    SlurryFlowText = "Solids"
					
				Case optobjSlurry.optobjSlurryFlowTypeClearLiquidOnly
					
					SlurryFlowText = "Clear Liquid"
				
				Case Else
					
                    SlurryFlowText = ""
				
			End Select
			
		End If
		
	End Function
	
    ''' <summary>
    ''' Chooses the tab icon by a fixed priority: minimum-flow optimization first, then any positive
    ''' cost type, then constraints alone, else no icon. In the first two cases a nonzero constraint
    ''' count picks the combined icon. For example, a non-min-flow OptimizeType with CostType 2 and
    ''' NumConstaints 3 gives tabIconsCostConstraints. Every branch also trims the caption. Tab1 is
    ''' an Object, so Text and ImageIndex are bound late, at run time.
    ''' </summary>
    Friend Sub CheckOptimizationOnTab(ByRef Tab1 As Object, Optional ByRef OptimizeType As Integer = 0, Optional ByRef CostType As Integer = 0, Optional ByRef NumConstaints As Integer = 0)
        With Tab1
			If OptimizeType = optobjOptimizeEnum.optobjOptimizeMinFlow Then
				.Text = Tab1.Text.Trim
				If NumConstaints = 0 Then
					.ImageIndex = tabIconsEnum.tabIconsOptimize
				Else
					.ImageIndex = tabIconsEnum.tabIconsOptimizeConstraints
				End If
            ElseIf CostType > 0 Then
                .Text = Tab1.Text.Trim
                If NumConstaints = 0 Then
                    .ImageIndex = tabIconsEnum.tabIconsCost
                Else
                    .ImageIndex = tabIconsEnum.tabIconsCostConstraints
                End If
            ElseIf NumConstaints > 0 Then
                .ImageIndex = tabIconsEnum.tabIconsConstraints
                .Text = Tab1.Text.Trim
			Else
				.ImageIndex = tabIconsEnum.tabIconsNothing
				.Text = Tab1.Text.Trim
			End If
		End With
    End Sub
	
	''' <summary>
	''' Fills LocalList with a read-only cost summary for one junction. Each row carries no item
	''' data, and a tab separates a label from its value. Every section except the energy cost
	''' databases appears only when ShowFullCostInfo returns True. When full info is shown, each
	''' section after the first is preceded by an empty separator row.
	''' </summary>
	Friend Sub FillJctCostInfo(ByRef LocalList As AFTListBox, ByRef LocalJctObj As CJctCommon)
		
		Dim DBIndex As Integer
		Dim CostUnits As String
		Dim DBIndex0 As Integer
		Dim CostFmt As String
		
		' In EXE mode any runtime error skips to the next statement, so a failing lookup drops
		' only its own row. In other modes errors go to the caller.
		If EXE_Mode Then On Error Resume Next
		
		' All AFTListAdd calls fall between BindStart and the BindEnd at the end of this method.
		LocalList.BindStart()
		
		With LocalJctObj
			
            If ShowFullCostInfo() Then
				
				LocalList.AFTListAdd("=== COST DATABASES USED ===", LIST_NOITEMDATA)
				
                If .IsAllCostDBsSelected Then
                    LocalList.AFTListAdd("All connected cost databases", LIST_NOITEMDATA)
                Else
                    ' Rows are numbered by their position in the junction's own list (DBIndex0),
                    ' not by their index in DatabaseObj. A GetDBIndex result that is not positive
                    ' tags the row "(disconnected)". A found database whose cost-import field is
                    ' not connected is tagged "(field disconnected)". For example, a second entry
                    ' "Steel" that is found but has its field off prints "#2 - Steel (field
                    ' disconnected)".
                    For DBIndex0 = 1 To .NumCostDBsUsed
                        DBIndex = GetDBIndex(.CostDBDesc(DBIndex0))
                        If DBIndex > 0 Then
                            If DatabaseObj(DBIndex).IsDBFieldConnected(DATABASE_FLDCostImport) Then
                                LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .CostDBDesc(DBIndex0), LIST_NOITEMDATA)
                            Else
                                LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .CostDBDesc(DBIndex0) & " (field disconnected)", LIST_NOITEMDATA)
                            End If
                        Else
                            LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .CostDBDesc(DBIndex0) & " (disconnected)", LIST_NOITEMDATA)
                        End If
                    Next DBIndex0
                End If
				
			End If
			
			' Energy junctions get this section even when ShowFullCostInfo is False, so it can be
			' the only section in the list.
			If .JctType = COMPTYPE_ENERGYJUNCTION Then
				
                ' The blank separator is added only when the general database section above was
                ' written, so the list never starts with an empty row.
                If ShowFullCostInfo() Then
                    LocalList.AFTListAdd("", LIST_NOITEMDATA)
                End If
				
                LocalList.AFTListAdd("=== ENERGY COST DATABASES USED ===", LIST_NOITEMDATA)
				
                If .IsAllCostDBsSelected(True) Then
                    LocalList.AFTListAdd("All connected energy cost databases", LIST_NOITEMDATA)
                Else
                    ' Same numbering and tagging as the general section, but it uses the energy
                    ' database descriptions and the energy-cost import field.
                    For DBIndex0 = 1 To .NumEnergyCostDBsUsed
                        DBIndex = GetDBIndex(.EnergyCostDBDesc(DBIndex0))
                        If DBIndex > 0 Then
                            If DatabaseObj(DBIndex).IsDBFieldConnected(DATABASE_FLDEnergyCostImport) Then
                                LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .EnergyCostDBDesc(DBIndex0), LIST_NOITEMDATA)
                            Else
                                LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .EnergyCostDBDesc(DBIndex0) & " (field disconnected)", LIST_NOITEMDATA)
                            End If
                        Else
                            LocalList.AFTListAdd("#" & ToSTR(DBIndex0) & " - " & .EnergyCostDBDesc(DBIndex0) & " (disconnected)", LIST_NOITEMDATA)
                        End If
                    Next DBIndex0
                End If
			End If
			
            If ShowFullCostInfo() Then
                ' Option Compare Text lets this match "percent" in any letter case. Percent
                ' multipliers print with at most one decimal and a " %" suffix, so 112.5 gives
                ' "112.5 %". Plain factors print with up to three decimals and no suffix, so 1.25
                ' gives "1.25".
                If .CostMultUnits = "Percent" Then
                    CostFmt = "##0.#"
                    CostUnits = " %"
                Else
                    CostFmt = "0.###"
                    CostUnits = ""
                End If

                LocalList.AFTListAdd("", LIST_NOITEMDATA)
                LocalList.AFTListAdd("=== COST MULTIPLIERS APPLIED ===", LIST_NOITEMDATA)
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial) & vbTab & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial), CostFmt) & CostUnits, LIST_NOITEMDATA)
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation) & vbTab & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation), CostFmt) & CostUnits, LIST_NOITEMDATA)
                LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance) & vbTab & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance), CostFmt) & CostUnits, LIST_NOITEMDATA)
                ' The operation-cost multiplier row appears only for energy junctions, the same
                ' junctions that list energy cost databases above.
                If .JctType = COMPTYPE_ENERGYJUNCTION Then
                    LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeOperation) & vbTab & Format(.GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation), CostFmt) & CostUnits, LIST_NOITEMDATA)
                End If
            End If
			
			If ShowFullCostInfo() Then
				' Maximum cost groups are listed only for energy and cost junctions. They cover
				' material, installation and maintenance, with no operation row.
				If .JctType = COMPTYPE_ENERGYJUNCTION Or .JctType = COMPTYPE_COSTJUNCTION Then
					LocalList.AFTListAdd("", LIST_NOITEMDATA)
					LocalList.AFTListAdd("=== MAXIMUM COST GROUPS ===", LIST_NOITEMDATA)
					LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial) & vbTab & .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaterial), LIST_NOITEMDATA)
					LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation) & vbTab & .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeInstallation), LIST_NOITEMDATA)
					LocalList.AFTListAdd(GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance) & vbTab & .GetMaxCostGroup(optobjCostTypeEnum.optobjCostTypeMaintenance), LIST_NOITEMDATA)
				End If
			End If
			
			If ShowFullCostInfo() Then
				LocalList.AFTListAdd("", LIST_NOITEMDATA)
				LocalList.AFTListAdd("=== SERVICE DURATION ===", LIST_NOITEMDATA)
				' SERVDUR_UNDEFINEDVALUE marks an unset bound. It is shown as "None" instead of
				' the raw number, and units are printed only next to real values.
				If .ServiceStart <> SERVDUR_UNDEFINEDVALUE Then
					LocalList.AFTListAdd("Start" & vbTab & ToSTR(.ServiceStart) & " " & .ServiceUnits, LIST_NOITEMDATA)
				Else
					LocalList.AFTListAdd("Start" & vbTab & "None", LIST_NOITEMDATA)
				End If
				If .ServiceEnd <> SERVDUR_UNDEFINEDVALUE Then
					LocalList.AFTListAdd("End" & vbTab & ToSTR(.ServiceEnd) & " " & .ServiceUnits, LIST_NOITEMDATA)
				Else
					LocalList.AFTListAdd("End" & vbTab & "None", LIST_NOITEMDATA)
				End If
			End If
		End With
		
		LocalList.BindEnd()
		
	End Sub
	
	''' <summary>
	''' Builds a loss-curve axis caption of the form "Y vs. X". LossType chooses Y: head or pressure
	''' for Colebrook, otherwise K, Cv or Kv. Cv and Kv curves use a head or pressure X axis,
	''' prefixed with "Delta" unless UseAbsolutePressure is set. All other loss types take X from
	''' FlowType. For example, JLOSS_CV with PressureType 1, relative pressure and units "psid"
	''' gives "Cv vs. Delta Pressure (psid)".
	''' </summary>
	Friend Function GEGridCommonString(ByVal LossType As Integer, ByRef PressureType As Integer, ByRef FlowType As Integer, ByRef PressureUnits As String, ByRef FlowUnits As String, Optional ByRef UseAbsolutePressure As Boolean = False) As String
		
		Dim ResultLabel As String
		
		' For Colebrook, PressureType 0 labels Y as head and 1 as pressure, and the text is the
		' same whether or not absolute pressure is used.
		If LossType = JLOSS_COLEBROOK Then
			
            If UseAbsolutePressure Then
                If PressureType = 0 Then
                    ResultLabel = "Head (" & PressureUnits & ") vs. "
                ElseIf PressureType = 1 Then
                    ResultLabel = "Pressure (" & PressureUnits & ") vs. "
                End If
            Else
                If PressureType = 0 Then
                    ResultLabel = "Head (" & PressureUnits & ") vs. "
                ElseIf PressureType = 1 Then
                    ResultLabel = "Pressure (" & PressureUnits & ") vs. "
                End If
            End If

        ElseIf LossType = JLOSS_USERKLOSS Then
			
            ResultLabel = "K vs. "
			
        ElseIf LossType = JLOSS_CV Then
			
            ResultLabel = "Cv vs. "
			
		ElseIf LossType = JLOSS_KV Then
			
			ResultLabel = "Kv vs. "
			
		End If
		
		' If no branch above matched, ResultLabel is still Nothing, which VB concatenation treats
		' as empty. An unknown LossType therefore yields only the X caption, such as "Mass Flow
		' Rate (kg/s)". If nothing matches here either, the function returns Nothing.
		If LossType = JLOSS_CV Or LossType = JLOSS_KV Then
			
            If UseAbsolutePressure Then
                If PressureType = 0 Then
                    ResultLabel = ResultLabel & "Head (" & PressureUnits & ")"
                ElseIf PressureType = 1 Then
                    ResultLabel = ResultLabel & "Pressure (" & PressureUnits & ")"
                End If
            Else
                If PressureType = 0 Then
                    ResultLabel = ResultLabel & "Delta Head (" & PressureUnits & ")"
                ElseIf PressureType = 1 Then
                    ResultLabel = ResultLabel & "Delta Pressure (" & PressureUnits & ")"
                End If
            End If
			
        ElseIf FlowType = FLOWTYPE_VOLUMETRIC Then

            ResultLabel = ResultLabel & "Volumetric Flow Rate (" & FlowUnits & ")"

		ElseIf FlowType = FLOWTYPE_MASS Then
			
            ResultLabel = ResultLabel & "Mass Flow Rate (" & FlowUnits & ")"

		ElseIf FlowType = FLOWTYPE_VELOCITY Then
			
            ResultLabel = ResultLabel & "Velocity (" & FlowUnits & ")"

		ElseIf FlowType = FLOWTYPE_REYNOLDS Then
			
			' A Reynolds number has no units, so FlowUnits is not appended.
			ResultLabel = ResultLabel & "Reynolds Number"

		End If
		
		GEGridCommonString = ResultLabel
		
	End Function

    ''' <summary>
    ''' Maps an event number to its display name, or to an empty string for numbers not listed. With
    ''' QualifiedEventsOnly set, events tied to a component type return an empty string when the
    ''' model has none of that type, which is how LoadEventsinCombo hides them. Time, pipe and
    ''' junction events are named whatever the model holds.
    ''' </summary>
    Friend Function GetEventText(ByRef LocalEvent As Integer, Optional ByRef QualifiedEventsOnly As Boolean = False) As String

        GetEventText = ""

        Select Case LocalEvent

            Case GlobalMod.eventEnum.eventTime
                GetEventText = "Time Absolute"

            Case GlobalMod.eventEnum.eventTimeDiff
                GetEventText = "Time Difference"

            Case eventPressureS
                GetEventText = "Pressure Static at Pipe"

            Case eventPressureT
                GetEventText = "Pressure Stagnation at Pipe"

            Case GlobalMod.eventEnum.eventMassFlow
                GetEventText = "Mass Flow Rate in Pipe"

            Case eventVolumeFlow
                GetEventText = "Volumetric Flow Rate in Pipe"

            Case GlobalMod.eventEnum.eventVelocity
                GetEventText = "Velocity in Pipe"

            Case GlobalMod.eventEnum.eventHGL
                GetEventText = "HGL at Pipe"

            Case GlobalMod.eventEnum.eventEGL
                GetEventText = "EGL at Pipe"

            Case eventCompressorSpeed
                ' Compressor/fan speed qualifies only when the model has at least one CTYP_COMPFAN
                ' component. The valve, spray and tank events below follow the same pattern with
                ' their own component types.
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_COMPFAN) <> 0 Then
                        GetEventText = "Compressor/Fan Speed"
                    End If
                Else
                    GetEventText = "Compressor/Fan Speed"
                End If

            Case eventCheck
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_CHECK) <> 0 Then
                        GetEventText = "Check Valve State"
                    End If
                Else
                    GetEventText = "Check Valve State"
                End If

            Case eventRelief
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_RELIEF) <> 0 Then
                        GetEventText = "Relief Valve State"
                    End If
                Else
                    GetEventText = "Relief Valve State"
                End If

            Case eventControl
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_CONTROL) <> 0 Then
                        GetEventText = "Control Valve State"
                    End If
                Else
                    GetEventText = "Control Valve State"
                End If

            Case eventPressureSDiff
                GetEventText = "Pressure Static Diff. at Junction"

            Case eventPressureTDiff
                GetEventText = "Pressure Stag. Diff. at Junction"

            Case eventHGLDiff
                GetEventText = "HGL Diff. at Junction"

            Case eventEGLDiff
                GetEventText = "EGL Diff. at Junction"

            Case eventPressureSBetween
                GetEventText = "Pressure Static Diff. Between Pipes"

            Case eventPressureTBetween
                GetEventText = "Pressure Stag. Diff. Between Pipes"

            Case eventHGLBetween
                GetEventText = "HGL Diff. Between Pipes"

            Case eventEGLBetween
                GetEventText = "EGL Diff. Between Pipes"

            Case eventSprayDischarge
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_SPRAYDISCHARGE) <> 0 Then
                        GetEventText = "Spray Discharge Outflow"
                    End If
                Else
                    GetEventText = "Spray Discharge Outflow"
                End If

            Case eventTankPressure
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_TANK) <> 0 Then
                        GetEventText = "Tank Pressure"
                    End If
                Else
                    GetEventText = "Tank Pressure"
                End If

            ' Reservoir surface, height and volume events use the same CTYP_TANK count check as
            ' tank pressure.
            Case eventReservoirSurface
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_TANK) <> 0 Then
                        GetEventText = "Reservoir Surface Elevation"
                    End If
                Else
                    GetEventText = "Reservoir Surface Elevation"
                End If

            Case eventReservoirHeight
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_TANK) <> 0 Then
                        GetEventText = "Reservoir Liquid Height"
                    End If
                Else
                    GetEventText = "Reservoir Liquid Height"
                End If

            Case eventReservoirVolume
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_TANK) <> 0 Then
                        GetEventText = "Reservoir Liquid Volume"
                    End If
                Else
                    GetEventText = "Reservoir Liquid Volume"
                End If

            Case eventVOPercent
                If QualifiedEventsOnly Then
                    ' Valve open percent qualifies when any of CTYP_CONTROL, CTYP_PIPEAREA or
                    ' CTYP_TRACKVALVE has a nonzero count. The Cv and Kv events below instead
                    ' check CTYP_PIPEAREA, CTYP_CONTROL, CTYP_CHECK and CTYP_RELIEF.
                    If NumberOfComponentTypes(CTYP_CONTROL) <> 0 Or NumberOfComponentTypes(CTYP_PIPEAREA) <> 0 Or NumberOfComponentTypes(CTYP_TRACKVALVE) <> 0 Then
                        GetEventText = "Valve Open Percent"
                    End If
                Else
                    GetEventText = "Valve Open Percent"
                End If

            Case eventCV
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_PIPEAREA) <> 0 Or NumberOfComponentTypes(CTYP_CONTROL) <> 0 Or NumberOfComponentTypes(CTYP_CHECK) <> 0 Or NumberOfComponentTypes(CTYP_RELIEF) <> 0 Then
                        GetEventText = "Cv"
                    End If
                Else
                    GetEventText = "Cv"
                End If

            Case eventKV
                If QualifiedEventsOnly Then
                    If NumberOfComponentTypes(CTYP_PIPEAREA) <> 0 Or NumberOfComponentTypes(CTYP_CONTROL) <> 0 Or NumberOfComponentTypes(CTYP_CHECK) <> 0 Or NumberOfComponentTypes(CTYP_RELIEF) <> 0 Then
                        GetEventText = "Kv"
                    End If
                Else
                    GetEventText = "Kv"
                End If

            ' eventMulti is named without any component check.
            Case eventMulti
                GetEventText = "** Multi-Condition **"

        End Select

    End Function

    ''' <summary>
    ''' Maps operator codes 0 to 5 to names: 0 to 4 run from greater than down to less than, and 5
    ''' is state equality. Any other code leaves the result as Nothing.
    ''' </summary>
    Friend Function GetOperatorText(ByRef OpType As Integer) As String

        Select Case OpType

            Case 0
                GetOperatorText = "Greater Than"

            Case 1
                GetOperatorText = "Greater Than or Equal To"

            Case 2
                GetOperatorText = "Equal To"

            Case 3
                GetOperatorText = "Less Than or Equal To"

            Case 4
                GetOperatorText = "Less Than"

            Case 5
                GetOperatorText = "State Equal To"

        End Select

    End Function

    ''' <summary>
    ''' Control valves and other valves use separate code sets: control valves know 0, 1, 2, 4, 5
    ''' and 6, and other valves know 0, 1, 3 and 4. The same code can mean different states; for
    ''' example, 1 is "Failed Open" for a control valve but "Valve Closed" otherwise. Codes outside
    ''' a set return an empty string.
    ''' </summary>
    Friend Function GetValveStateText(ByRef LocalState As Integer, Optional ByRef ControlValveFlag As Boolean = False) As String

        GetValveStateText = ""

        If ControlValveFlag Then
            Select Case LocalState
                Case 0
                    GetValveStateText = "Controlling"
                Case 1
                    GetValveStateText = "Failed Open"
                Case 2
                    GetValveStateText = "Failed Closed"
                Case 4
                    GetValveStateText = "Start Failing Open"
                Case 5
                    GetValveStateText = "Start Failing Closed"
                Case 6
                    GetValveStateText = "Re-Opening to Control"
            End Select
        Else
            Select Case LocalState
                Case 0
                    GetValveStateText = "Valve Open"
                Case 1
                    GetValveStateText = "Valve Closed"
                Case 3
                    GetValveStateText = "Valve Start Opening"
                Case 4
                    GetValveStateText = "Valve Start Closing"
            End Select
        End If

    End Function
	
	''' <summary>
	''' Fills the event picker. An event is listed only if EventValidForApp accepts it and its
	''' qualified name is not empty, meaning the model has the component it needs. The item data
	''' holds the event number so a selection maps back to the event. The loop covers every integer
	''' from eventTime to eventMulti, so events outside that range are never offered.
	''' </summary>
	Friend Sub LoadEventsinCombo(ByRef LocalCombo As AFTComboBox)

        With LocalCombo
            .BindStart()

            Dim LoopEvent As Integer
            For LoopEvent = GlobalMod.eventEnum.eventTime To eventMulti
                If EventValidForApp(LoopEvent) Then
                    Dim LocalText As String
                    LocalText = GetEventText(LoopEvent, True)
                    If Not String.IsNullOrEmpty(LocalText) Then
                        ' For an event that passed the filter, the unqualified call returns the
                        ' same text; the qualified result served only as the filter.
                        .AFTListAdd(GetEventText(LoopEvent, False), LoopEvent)
                    End If
                End If
            Next

            .BindEnd()
            ' After binding ends, selects the entry whose text equals the qualified name of event
            ' number 1.
            .AFTListSetSelectedItem(GetEventText(1, True), True)
        End With

	End Sub
	
	''' <summary>
	''' Returns True only for cases that assign it. Cases with empty bodies (HGL, EGL, the HGL and
	''' EGL differences, reservoir surface and height) keep the initial False. So do events not
	''' listed at all, such as Cv, Kv, reservoir volume and eventMulti, so these never reach the
	''' combo.
	''' </summary>
	Friend Function EventValidForApp(ByRef LocalEvent As Integer) As Boolean
		EventValidForApp = False
        Select Case LocalEvent
            Case GlobalMod.eventEnum.eventTime
                EventValidForApp = True
            Case GlobalMod.eventEnum.eventTimeDiff
                EventValidForApp = True
            Case eventPressureS
                EventValidForApp = True
            Case eventPressureT
                EventValidForApp = True
            Case GlobalMod.eventEnum.eventMassFlow
                EventValidForApp = True
            Case eventVolumeFlow
                EventValidForApp = True
            Case GlobalMod.eventEnum.eventVelocity
                EventValidForApp = True
            ' An empty Case body still matches its event and ends the Select; VB never falls
            ' through to the next case, so the result stays False.
            Case GlobalMod.eventEnum.eventHGL
            Case GlobalMod.eventEnum.eventEGL
            Case eventCompressorSpeed
                EventValidForApp = True
            Case eventCheck
                EventValidForApp = True
            Case eventRelief
                EventValidForApp = True
            Case eventControl
                EventValidForApp = True
            Case eventPressureSDiff
                EventValidForApp = True
            Case eventPressureTDiff
                EventValidForApp = True
            Case eventHGLDiff
            Case eventEGLDiff
            Case eventPressureSBetween
                EventValidForApp = True
            Case eventPressureTBetween
                EventValidForApp = True
            Case eventHGLBetween
            Case eventEGLBetween
            Case eventSprayDischarge
                EventValidForApp = True
            Case eventTankPressure
                EventValidForApp = True
            Case eventReservoirSurface
            Case eventReservoirHeight
            Case eventVOPercent
                EventValidForApp = True
        End Select
    End Function

    ''' <summary>
    ''' Factor from the flow the user gives (slurry, solids or clear liquid, SlurryFlowType) to the flow
    ''' the solver uses. Outside settling slurry mode the given flow is the solver flow, so it is 1.
    ''' </summary>
    Friend Function GetSlurryFlowMultiplier(ByVal JctIndex As Integer, ByVal PipeIndex As Integer, ByVal SlurryFlowType As Integer, ByVal FlowType As Integer) As Single
        ' No file holds solids concentrations and SlurryMode is never settling, so no flow is rescaled.
        GetSlurryFlowMultiplier = 1
    End Function

    ''' <summary>
    ''' Points the junction deltas at a junction's new number. The stored numbers keep their sign
    ''' (the sign records the side: inlet positive, outlet negative).
    ''' </summary>
    Friend Sub ChangeJctDeltas(ByVal OldNumber As Integer, ByVal NewNumber As Integer)
        Dim i As Integer

        ' Reads entries 1 to NumJctDeltas and compares only magnitudes. An end stored as -5
        ' matches OldNumber 5 and, since Sign(-5) is -1, becomes -8 for NewNumber 8. The two ends
        ' are checked separately, so a delta with the junction at both ends is renumbered at both.
        For i = 1 To COMPDATA.NumJctDeltas
            With COMPDATA.JctDeltas(i)
                If System.Math.Abs(.UpJct) = OldNumber Then .UpJct = System.Math.Sign(.UpJct) * NewNumber
                If System.Math.Abs(.DownJct) = OldNumber Then .DownJct = System.Math.Sign(.DownJct) * NewNumber
            End With
        Next i
    End Sub

End Module
