' Checks whether scenarios can join a multi-scenario transient graph, and builds the pump and
' control valve lists used by the graph setup pages. Scenario failures are appended to
' FORMGraph.ErrorMessages rather than raised. The pump and valve data follow the same order of
' calls. SetupPumpData filters and sorts pumps into PumpData, then UpdatePumpFlowData adds flows,
' and UpdatePumpListBox syncs the lists from that array. SetupControlValveData fills CVData and
' NumCVsThatControl in the same way for UpdateControlValveFlowData and UpdateControlValveListBox.
' Option Compare Text makes the = and <> string comparisons here case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Drawing
Imports C1.Win.C1FlexGrid

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form

#Region "Class level variables - forms components xls loaded and other giant form code"

#Region "Controls"
#End Region

#Region "Form Loads Important Variables"
#End Region

#Region "Multi Sceanrio Graph Stuff"

	''' <summary>
	''' Returns True only when scenario idx passes every check for the current FormUsageType. Each
	''' failure adds one or more messages to FORMGraph.ErrorMessages, so a caller can test many
	''' scenarios and report all problems together.
	''' </summary>
	Public Function ScenarioCheck(ByVal idx As Integer) As Boolean

		' Only the upper bound is tested here; an index above NumScenarios fails before any file
		' access.
		If idx > ScenarioMgr.NumScenarios Then
			FORMGraph.ErrorMessages.Add("One of the selected scenarios for this graph list item does not exist. " & ControlChars.NewLine & "     0 - Check the scenario list for this multi-scenario graph.")
			Return False
		End If

		' The transient output file must exist before TransientOutInfoAdd reads information for
		' this scenario.
		If FileExists(ScenarioMgr.Scenario(idx).TransientOutputFileNameFullPath) = True Then

			TransientOutInfoAdd(idx)
			' The current scenario passes even when TransientOutInfoTransientCheck fails, so only
			' other scenarios must match its transient information.
			If TransientOutInfoTransientCheck(idx) Or idx = ScenarioMgr.CurrentNumber Then
				Dim strText As String = ""
				Dim error_flag As Boolean = False
				Dim pipeidxlist As New List(Of Integer)
				Dim jctidxlist As New List(Of Integer)
				Dim count As Integer
				' Each usage type collects the pipe and junction tags the graph needs, then asks
				' the scenario's output info which are missing; a non-empty result string lists
				' the missing ones.
				Select Case FormUsageType
					Case formusageEnum.formusageGraphProfile
						' Profile graphs take their pipes and junctions from the first graph
						' object only, with indexes running from 1 to the count.
						For count = 1 To FORMGraph.GraphGrTransObj(0).NumPipes
							pipeidxlist.Add(FORMGraph.GraphGrTransObj(0).PipeIndex(count))
						Next
						For count = 1 To FORMGraph.GraphGrTransObj(0).NumJcts
							jctidxlist.Add(FORMGraph.GraphGrTransObj(0).JctTag(count))
						Next

						strText = TransientOutInfoObjectCheck(idx, TransObjTypeEnum.TransObjTypePipe, pipeidxlist)
						If strText <> "" Then
							FORMGraph.ErrorMessages.Add("Pipes do not exist in scenarios: " & ControlChars.NewLine & "     " & CStr(idx) & " - Pipes: " & strText)
							error_flag = True
						End If

						strText = TransientOutInfoObjectCheck(idx, TransObjTypeEnum.TransObjTypeJct, jctidxlist)
						If strText <> "" Then
							FORMGraph.ErrorMessages.Add("Junctions do not exist in scenarios: " & ControlChars.NewLine & "     " & CStr(idx) & " - Junctions: " & strText)
							error_flag = True
						End If

						' Section data is compared only when every pipe and junction exists;
						' error_flag is already set, so the function still returns False.
						If error_flag Then
							'do not check pipe sections if pipes or junctions do not exist
							Exit Select
						End If
						strText = TransientOutInfoPipeSectionCheck(idx, pipeidxlist)
						If strText <> "" Then
							FORMGraph.ErrorMessages.Add("Section information differs for scenarios: " & ControlChars.NewLine & "     " & CStr(idx) & " (Pipes: " & strText & ")")
							error_flag = True
						End If

					' This case has an empty body and Visual Basic cases do not fall through, so
					' force data runs no object checks and returns True once the transient check
					' passes.
					Case formusageEnum.formusageTransientWHForceData
					Case formusageEnum.formusageTransientWHJctData
						' Junction tags come from each list item's value, converted to Integer.
						For count = 0 To Me.lst_TransientJunctions.Items.Count - 1
							jctidxlist.Add(CInt(Me.lst_TransientJunctions.Items(count).value))
						Next
						strText = TransientOutInfoObjectCheck(idx, TransObjTypeEnum.TransObjTypeJct, jctidxlist)
						If strText <> "" Then
							FORMGraph.ErrorMessages.Add("Junctions do not exist in scenarios: " & ControlChars.NewLine & "     " & CStr(idx) & " - Junctions: " & strText)
							error_flag = True
						End If
					Case formusageEnum.formusageTransientWHPipeData
						' Each entry's name is parsed to a pipe number; entries naming the same
						' pipe add it only once.
						For count = 0 To Me.lst_TransientPipeSections.Items.Count - 1
							Dim LstString As String
							LstString = CStr(FindTextBeforeTabRemoveP(Me.lst_TransientPipeSections.Items(count).name))
							Dim absentflag As Boolean = False
							Dim pipeidx As Integer = CInteger(LstString, absentflag)
							If pipeidxlist.Contains(pipeidx) = False Then
								pipeidxlist.Add(pipeidx)
							End If
						Next

						' The section check runs only when all pipes exist, because sections of a
						' missing pipe cannot be compared.
						strText = TransientOutInfoObjectCheck(idx, TransObjTypeEnum.TransObjTypePipe, pipeidxlist)
						If strText <> "" Then
							FORMGraph.ErrorMessages.Add("Pipes do not exist in scenarios: " & ControlChars.NewLine & "     " & CStr(idx) & " - Pipes: " & strText)
							error_flag = True
						Else
							'don't check section if pipe does not exist in that scenario
							strText = TransientOutInfoPipeSectionCheck(idx, pipeidxlist)
							If strText <> "" Then
								FORMGraph.ErrorMessages.Add("Section information differs for scenarios: " & ControlChars.NewLine & "     " & CStr(idx) & " (Pipes: " & strText & ")")
								error_flag = True
							End If
						End If
				End Select
				If error_flag Then
					Return False
				Else
					Return True
				End If
			Else
				FORMGraph.ErrorMessages.Add("Transient information does not match for the scenarios: " & ControlChars.NewLine & "     " & CStr(idx) & "")
				Return False
			End If
		Else
			FORMGraph.ErrorMessages.Add("The output file does not exist for scenarios: " & ControlChars.NewLine & "     " & CStr(idx) & "")
			Return False
		End If

	End Function

	''' <summary>
	''' Resets both existing-scenario lists so that each holds only the current scenario number,
	''' keeping this form and FORMGraph in step.
	''' </summary>
	Public Sub SetupScenarios()
		ScenarioIDXsExisting.Clear()
		ScenarioIDXsExisting.Add(ScenarioMgr.CurrentNumber)
		FORMGraph.ScenarioIDXsExisting.Clear()
		FORMGraph.ScenarioIDXsExisting.AddRange(ScenarioIDXsExisting.ToArray)
	End Sub


#End Region

#End Region

#Region "Form Generation"

#Region "Setup Data Routines Used by Various Pages, or for later use"
	Private Sub Show_TransientForceData(ByRef ErrorFlag As Boolean, ByVal Y2 As Boolean)

	End Sub

	Private Sub Show_PFAData(ByRef ErrorFlag As Boolean)

	End Sub

	Private Sub Show_TransientPipeData(ByRef ErrorFlag As Boolean, ByVal Y2 As Boolean, ByVal ScenarioIdx As Integer, ByVal FirstScenario As Boolean)

	End Sub
	''' <summary>
	''' Removes every "P" and "J" (case-sensitive, since String.Replace ignores Option Compare),
	''' keeps the text before the first tab and converts it to Integer. For example, "P12" tab
	''' "Main" becomes "12", which gives 12.
	''' </summary>
	Function FindTextBeforeTabRemoveP(ByVal s As String) As Integer
		s = s.Replace("P", "").Replace("J", "")
        ' In EXE_Mode, a failed conversion does not raise an error.
        If EXE_Mode = True Then On Error Resume Next
        Dim Index As Integer = s.IndexOf(ControlChars.Tab)
        If Index >= 0 Then
            'seperate by tab
            Return CInt(s.Substring(0, Index).Trim)
        Else
            Return CInt(s.Trim)
        End If
    End Function
	Private Sub Show_TransientJunctionData(ByRef ErrorFlag As Boolean, ByVal Y2 As Boolean, ByVal ScenarioIdx As Integer, ByVal FirstScenario As Boolean)


	End Sub


#End Region

#Region "Event Procedures for Tab (Page) Controls"
	''' <summary>
	''' Runs on every tab change. It validates and refreshes the graph types for the new page and
	''' marks the form dirty, but skips resizing and Apply state while LoadFlag is set.
	''' </summary>
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tab_Specs.SelectedPageChanged
        If FormGraphGuide Is Nothing Then
        Else
            FormGraphGuide.HideTooltips()
        End If

        lbl_Error.Visible = False

		ValidateMe()

        ShowGraphTypes((tab_Specs.SelectedTabPageIndex))

        DirtySet = True

        If LoadFlag Then Exit Sub

        ResizeMe()

        ' On the slurry page, Apply is enabled only while tl_Slurry is shown; every other page
        ' enables it.
        If tab_Specs.SelectedTabPage Is tab_SlurrySystem Then
            If tl_Slurry.Visible Then
                btn_Apply.Enabled = True
            Else
                btn_Apply.Enabled = False
            End If
        Else
            btn_Apply.Enabled = True
        End If

    End Sub

#End Region

	''' <summary>
	''' Maps Index cyclically onto fifteen palette numbers. Index 1 gives case 0 (9), Index 2 gives
	''' 12, Index 16 wraps back to 9, and Index 0 gives case 14 (11). Adding 15 before Mod keeps the
	''' case value non-negative for Index down to -13.
	''' </summary>
	Private Function GetGraphColor(ByRef Index As Integer) As Integer

		Select Case (CInt(Index - 1 + 15) Mod 15)
			Case 0
				GetGraphColor = 9
			Case 1
				GetGraphColor = 12
			Case 2
				GetGraphColor = 10
			Case 3
				GetGraphColor = 14
			Case 4
				GetGraphColor = 0
			Case 5
				GetGraphColor = 7
			Case 6
				GetGraphColor = 13
			Case 7
				GetGraphColor = 6
			Case 8
				GetGraphColor = 5
			Case 9
				GetGraphColor = 4
			Case 10
				GetGraphColor = 1
			Case 11
				GetGraphColor = 2
			Case 12
				GetGraphColor = 8
			Case 13
				GetGraphColor = 15
			Case 14
				GetGraphColor = 11
			Case 15
				GetGraphColor = 3
		End Select

    End Function

#Region " Forms Graph Data Page Utilities"

    ''' <summary>
    ''' Column alignments are set in order, so later calls overwrite earlier ones. Columns 0 to 9
    ''' start right-bottom, then column 2 becomes left-center and column 1 left-bottom.
    ''' </summary>
    Public Sub FormatForceSetGraphAlignment()
        Dim i As Integer
        For i = 0 To 9
            SetGridColAlignment(GRD_ForcesGraphData, TextAlignEnum.RightBottom, i, 1, TextAlignEnum.CenterTop)
        Next i


        SetGridColAlignment(GRD_ForcesGraphData, TextAlignEnum.LeftCenter, 2, 1, TextAlignEnum.CenterTop)

        ''pump tag is left justified
        SetGridColAlignment(GRD_ForcesGraphData, TextAlignEnum.LeftBottom, 1, 1, TextAlignEnum.CenterTop)

        ' After the For loop, i is 10, so 10 is the value passed here.
        GRD_ForcesGraphData.AutoSize(i)
    End Sub

#End Region

#Region "Force Graphing Setup"

	''' <summary>
	''' PumpData is sized to the total pump count with slot 0 unused. Only pumps with an empty
	''' JctClosedBy fill slots 1 to NumPumpsWithFlow, so later slots keep default values.
	''' </summary>
	Private Sub SetupPumpData()

		'this is triggered on page load of graph selection, or if enable multi stage pumps only checkbox is changed
		ReDim PumpData(COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.JTPUMP))

		' Pump numbers are junction tags, not positions, so they are gathered first and then
		' sorted before PumpData is filled.
		Dim PumpNumbers(COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.JTPUMP)) As Integer ' list of pump numbers from 1 up where there may be some numbers in between with pump numbers that are higher
		NumPumpsWithFlow = 0
		Dim i As Integer
		For i = 1 To COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.JTPUMP)
			Dim JctPumpRef As CJctCommon
			JctPumpRef = JctPump(i)
			With JctPumpRef
				If String.IsNullOrEmpty(.JctClosedBy) Then
					NumPumpsWithFlow = NumPumpsWithFlow + 1
					PumpNumbers(NumPumpsWithFlow) = JctPumpRef.Number
				End If
			End With
		Next i

		'sort into ascending pump order
		Dim Idx As Integer
		' Shrinking the array to the counted pumps keeps unused zero entries out of the sort. For
		' example, pumps 7, 3 and 5 with 5 closed leave 7 and 3, which fill PumpData in the order
		' 3 then 7.
		ReDim Preserve PumpNumbers(NumPumpsWithFlow)
		Call Sort_Integer_Array(PumpNumbers, NumPumpsWithFlow)
		For i = 1 To NumPumpsWithFlow
			' Each tag is turned back into a junction index, because JctObj is indexed by position
			' and not by number.
			Idx = JctIndexFromTag(PumpNumbers(i))
			With JctObj(Idx)
				PumpData(i).Number = ToSTR(PumpNumbers(i)) 'left
				PumpData(i).JctName = .Name
			End With
		Next i

		For i = 1 To NumPumpsWithFlow
            Idx = JctIndexFromTag(PumpNumbers(i))
			PumpData(i).GroupSelected = JctObj(Idx).JPump.PipingGroup
		Next

		' Flows are added last, because UpdatePumpFlowData looks up each pump by the Number string
		' set above.
		UpdatePumpFlowData()

	End Sub

	''' <summary>
	''' For pumps 1 to NumPumpsWithFlow, this reads the transient flow, builds the list text,
	''' estimates the curve end flow and classifies the multistage pairing. NumPumpsMultistagePairs
	''' is recounted from zero on each call.
	''' </summary>
	Private Sub UpdatePumpFlowData()

        NumPumpsMultistagePairs = 0
        Dim iFlowValue As Single
		Dim Idx As Integer
		Dim PumpUnits As String
		Dim count As Integer
        Dim PumpOnAtQ0 As Boolean
		Dim JctVals(MaxJctIndex) As Double
        For count = 1 To NumPumpsWithFlow
			Idx = JctIndexFromTag(CInt(PumpData(count).Number))
			With JctObj(Idx).JPump
                'Gather flow rate
				If Me.cmb_PvSXUnits.SelectedIndex >= 0 Then
					PumpUnits = Me.cmb_PvSXUnits.Text
				Else
					PumpUnits = COMPDATA.ParameterData.PreferredUnits(UnitsFlowIndex)
				End If
                ' JctVals is indexed by junction index, so the pump's flow is read from the slot
                ' Idx.
                GetJctOutputVars(JctVals, TRANSIENTJCTQ, PumpUnits, Idx, True, -1, False)
                iFlowValue = CSng(JctVals(Idx))
                If EnableMisaVoFeatures Then
                    PumpData(count).Flow = (FormattedNumber(iFlowValue, iFlowValue, iFlowValue, DefaultNumSigDigits))
                Else
                    PumpData(count).Flow = (FormattedNumber(iFlowValue, iFlowValue, iFlowValue, 6))
                End If
                PumpData(count).FlowUnits = PumpUnits
                ' List text has the form "Number  Name  (Flow Units)", and UpdatePumpListBox shows
                ' it as is.
                PumpData(count).ListString = PumpData(count).Number & "  " & PumpData(count).JctName & "  (" & PumpData(count).Flow & " " & PumpData(count).FlowUnits & ")"
                'Graphing - Runout Flow Data
                If .CurrentConfig = 0 Then
                    PumpOnAtQ0 = False
                ElseIf UnitsExist(.PumpConfig(.CurrentConfig).RunoutFlowUnits) Then
                    PumpOnAtQ0 = True
                Else
                    PumpOnAtQ0 = False
                End If

                If PumpOnAtQ0 = False Then
                    ' Without a runout flow, the curve end is 20% past the current flow; for
                    ' example, a flow of 100 gives 120.
                    PumpData(count).FlowEndOfCurve = CSng(PumpData(count).Flow * 1.2)
                Else
                    Dim PumpSpeed As Single = GetPumpSpeedLocal(Idx, False)
                    ' The runout flow is scaled by speed and impeller ratio. For example, 200 at
                    ' speed 0.9 with ratio 1 gives 180 in the runout units, which is then
                    ' converted below if those units differ. The units test is case-insensitive
                    ' under Option Compare Text.
                    PumpData(count).FlowEndOfCurve = .PumpConfig(.CurrentConfig).RunoutFlow * PumpSpeed * .ImpellerRatio
                    If .PumpConfig(.CurrentConfig).RunoutFlowUnits <> PumpUnits Then
                        ' Converted through CFS or lbm/s, with the density in the pump's first pipe
                        ' between volumetric and mass flow, as GetRunoutFlow does.
                        Dim Density As Single = SOLVMOD2.DensityStaticInPipe(JctObj(Idx).PipeIndex(1), 2, -1.0E+20)
                        If .PumpConfig(.CurrentConfig).RunoutFlowType = FlowSelectionEnum.flowSelQ Then
                            PumpData(count).FlowEndOfCurve *= UNITS.Convert_To_CFS(.PumpConfig(.CurrentConfig).RunoutFlowUnits)
                            ' Index 1 of the flow type combo takes the mass-flow branch; any other
                            ' index ends in volumetric units.
                            If cmb_PVSFlowType.SelectedIndex = 1 Then PumpData(count).FlowEndOfCurve *= Density * UNITS.Convert_from_lbm_s(PumpUnits) Else PumpData(count).FlowEndOfCurve *= UNITS.Convert_From_CFS(PumpUnits)
                        Else
                            PumpData(count).FlowEndOfCurve *= UNITS.Convert_To_lbm_s(.PumpConfig(.CurrentConfig).RunoutFlowUnits)
                            If cmb_PVSFlowType.SelectedIndex = 1 Then PumpData(count).FlowEndOfCurve *= UNITS.Convert_from_lbm_s(PumpUnits) Else PumpData(count).FlowEndOfCurve *= UNITS.Convert_From_CFS(PumpUnits) / Density
                        End If
                    End If
                End If

                'Deterine if a downstream junk exists for takeoff calcs
                If .PumpCategory = PumpCategoryIndexMultistage Then
                    ' DownstreamJctForTakeoffCalcs is -1 for pumps that are not multistage. It is
                    ' 0 for multistage pumps without a paired downstream junction, and it holds
                    ' the paired junction tag when that tag is positive.
                    If .PumpType = PumpTypeIndexConstantSpeedWithUS Then
                        PumpData(count).DownstreamJctForTakeoffCalcs = .DownstreamJctForTakeoffCalcs   ' Else then init val of 0 will prevail (i.e. no vavle grouping occurred)

                        ' Only pairs with a positive tag are counted. Because UpdatePumpListBox
                        ' lists -1 and positive entries only, multistage pumps left at 0 appear in
                        ' neither list.
                        If PumpData(count).DownstreamJctForTakeoffCalcs > 0 Then
                            NumPumpsMultistagePairs += 1
                        Else
                            PumpData(count).DownstreamJctForTakeoffCalcs = 0
                        End If
                    Else
                        PumpData(count).DownstreamJctForTakeoffCalcs = 0
                    End If
                Else
                    PumpData(count).DownstreamJctForTakeoffCalcs = -1
                End If
            End With
        Next count
    End Sub

    ''' <summary>
    ''' Builds a dictionary of list text keyed by pump number and syncs the single list, the checked
    ''' list and the tree from it. The sorted dictionary keeps entries in ascending pump order.
    ''' </summary>
    Private Sub UpdatePumpListBox()

        If PumpData Is Nothing Then Exit Sub
        Dim newlist As New Generic.SortedDictionary(Of Integer, String)
        Dim count As Integer

        'Form dictionaries based on graph selection
        For count = 1 To PumpData.Length - 1
            Dim Idx As Integer
            ' Slots past NumPumpsWithFlow were never filled by SetupPumpData, so their Number is
            ' still Nothing.
            If PumpData(count).Number Is Nothing Then
                'IDK why there would be null entries but this was happening earlier (before we only iterated up to NumPumpsWithFlow)
                Continue For
            End If
            ' Curve type index 3 lists multistage pairs as "pump/downstream junction"; every other
            ' index lists pumps that are not multistage.
            If Me.cmb_PvSCurveType.SelectedIndex <> 3 Then
                'Single Pump
                If PumpData(count).DownstreamJctForTakeoffCalcs = -1 Then
                    newlist.Add(CInt(PumpData(count).Number), PumpData(count).ListString)
                End If
            Else
                'Single Multistage Pump
                If PumpData(count).DownstreamJctForTakeoffCalcs > 0 Then
                    Idx = JctIndexFromTag(PumpData(count).DownstreamJctForTakeoffCalcs)
                    newlist.Add(CInt(PumpData(count).Number), JctObj(JctIndexFromTag(CInt(PumpData(count).Number))).NumberAndName(True, 1, False) & _
                                "/" & JctObj(Idx).NumberAndName(True, 1, False))
                End If
            End If
        Next count


		Dim prevselected As Integer = Me.lst_PvSSinglePumps.SelectedIndex

        If Me.lst_PvSSinglePumps.AFTList.Count = 0 Then
            Me.lst_PvSSinglePumps.BindStart()
            Me.lst_PvSSinglePumps.BindEnd()
        End If
        'single pumps
        UpdateAFTListBox(Me.lst_PvSSinglePumps, newlist)

        'multiple pumps
        If Me.chklst_PvSMultiplePumps.AFTList.Count = 0 Then
            Me.chklst_PvSMultiplePumps.BindStart()
            Me.chklst_PvSMultiplePumps.BindEnd()
        End If
        ' The flag is raised while the checked list changes. The ItemCheck handler is then called
        ' once directly with Nothing arguments to evaluate the final check state.
        suppressPvSMultiplePumpsCheck = True
        UpdateAFTCheckedListBox(Me.chklst_PvSMultiplePumps, newlist)
        suppressPvSMultiplePumpsCheck = False

        ' force checked changed event to check state
        chklst_PvSMultiplePumps_ItemCheck(Nothing, Nothing)

        'tvw_PVSMultiPump
        If cmb_PvSCurveType.SelectedIndex > 0 And cmb_PvSCurveType.SelectedIndex < 3 Then
            ' Curve type index 1 or 2 allows several pumps to be selected in the tree; other
            ' indexes allow one.
            Me.tvw_PVSMultiPump.SelectMultiple = True ' multi pump
        Else
            Me.tvw_PVSMultiPump.SelectMultiple = False
        End If

        tvw_PVSMultiPump.AddPumps(newlist)
        tvw_PVSMultiPump.ResizeTree()

    End Sub

    ''' <summary>
    ''' Syncs the list in place by value: existing values get new text, new values are added and
    ''' values missing from newlist are removed. For example, a list holding 1, 2 and 4 with new
    ''' keys 2 and 3 renames 2, adds 3, and deletes 1 and 4. The previously selected value is then
    ''' reselected.
    ''' </summary>
    Sub UpdateAFTListBox(ByVal lst As AFTListBox, ByVal newlist As Generic.SortedDictionary(Of Integer, String))
        'This looks for new keys in the new list and updates/inserts/deletes items as needed in the list box
        Dim prevselected As Integer = lst.AFTListSelectedValue
        'Add/update items
        Dim itemid As Integer
        For Each ValueID As Integer In newlist.Keys
            Dim idx As Integer = lst.AFTListGetIndex(ValueID)
            If idx > -1 Then
                lst.AFTListChangeNameText(idx, newlist(ValueID))
            Else
                lst.AFTListAdd(newlist(ValueID), ValueID)
            End If
        Next
        'delete extra items
        Dim removeitems As New generic.List(Of Integer)
        Dim addeditems As New generic.List(Of Integer)
        ' Values to remove are gathered first and deleted afterwards, because deleting inside this
        ' index loop would shift the remaining items.
        For count As Integer = 0 To lst.Items.Count - 1
            If newlist.ContainsKey(CInt(lst.Items(count).value)) Then
                'item alread added in the addupdate step
            Else
                removeitems.Add(CInt(lst.Items(count).value))
            End If
        Next
        'delete items from list here after done enumerating
        For Each itemid In removeitems
            lst.AFTDeleteItem(itemid)
        Next
        lst.BindEnd()

        ' set original selected item
        lst.AFTListSetSelectedItem(prevselected, True)
    End Sub

    ''' <summary>
    ''' Works like UpdateAFTListBox but also keeps check marks. Checked values are saved first, all
    ''' checks are cleared after the sync, and then only values still in the list are rechecked.
    ''' </summary>
    Public Sub UpdateAFTCheckedListBox(ByVal lst As AFTCheckedListBox, ByVal newlist As Generic.SortedDictionary(Of Integer, String))
        'This looks for new keys in the new list and updates/inserts/deletes items as needed in the list box
        Dim checkedids As New List(Of Integer)
        For Each Item As AftListItem In lst.CheckedItems
            checkedids.Add(Item.Value)
        Next
        'Add/update items
        Dim itemid As Integer
        For Each ValueID As Integer In newlist.Keys
            Dim idx As Integer = lst.AFTListGetIndex(ValueID)
            If idx > -1 Then
                lst.AFTListChangeNameText(idx, newlist(ValueID))
            Else
                lst.AFTListAdd(newlist(ValueID), ValueID)
            End If
        Next
        'delete extra items
        Dim removeitems As New generic.List(Of Integer)
        Dim addeditems As New generic.List(Of Integer)
        For count As Integer = 0 To lst.Items.Count - 1
            If newlist.ContainsKey(CInt(lst.Items(count).value)) Then
                'item alread added in the addupdate step
            Else
                removeitems.Add(CInt(lst.Items(count).value))
            End If
        Next
        'delete items from list here after done enumerating
        For Each itemid In removeitems
            lst.AFTDeleteItem(itemid)
        Next
        lst.BindEnd()
        'clear checks
        For i As Integer = 0 To lst.Items.Count - 1
            lst.SetItemChecked(i, False)
        Next
        'check
        For Each checkid As Integer In checkedids
            Dim idx As Integer = lst.AFTListGetIndex(checkid)
            If idx > -1 Then
                lst.SetItemChecked(idx, True)
            End If
        Next

    End Sub
#End Region

#Region "Force Control Valve Graphing Setup"


    ''' <summary>
    ''' Adds every counted control valve with its number as the value, then checks each one by
    ''' looking up its list text. Afterwards no item is left selected.
    ''' </summary>
    Private Sub UpdateControlValveListBox()
        Dim count As Integer
        With chklst_PvSControlValves
            .BindStart()
            For count = 1 To NumCVsThatControl
                'pressure at the control valve
                .AFTListAdd(CVData(count).ListString, CInt(CVData(count).Number))
            Next count
            .BindEnd()
            For count = 1 To NumCVsThatControl
                Dim idx As Integer = .AFTListGetIndex(CVData(count).ListString)
                .SetItemChecked(idx, True)  'Default is to have everything checked
            Next count

            .SelectedItems.Clear()
            .SelectedIndex = -1

        End With

        ' With no valves listed, both control valve panels are disabled.
        If Me.chklst_PvSControlValves.Items.Count = 0 Then
            Me.pnl_PVSControlValves.Enabled = False
            Me.pnl_PvSControlValvesDDLeft.Enabled = False
        Else
            Me.pnl_PVSControlValves.Enabled = True
            Me.pnl_PvSControlValvesDDLeft.Enabled = True
        End If

        ' The valve state changes option is enabled only when pressure or temperature control
        ' valves exist and the list is not empty.
        If COMPDATA.NumberOfComponentTypes Is Nothing Then 'Yes this happens
        ElseIf ((COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.PCV) > 0) Or (COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.TCV) > 0)) _
             And (chklst_PvSControlValves.Items.Count > 0) Then
            chk_PvSValveStateChanges.Enabled = True
			lbl_PvSValveStateChanges.Enabled = True
		Else
			chk_PvSValveStateChanges.Enabled = False
			lbl_PvSValveStateChanges.Enabled = False
		End If


	End Sub


	''' <summary>
	''' Counts control valves whose ValveType is not 3, which are not closed and whose
	''' SpecialCondition is 0. Their numbers are sorted into CVData slots 1 to NumCVsThatControl, as
	''' SetupPumpData does for pumps.
	''' </summary>
	Friend Sub SetupControlValveData()

		'Screen for control valves (exclude differential valves) not closed by cracking pressure
		NumCVsThatControl = 0

		' When no control valves exist, CVData is left as it was; NumCVsThatControl is already 0,
		' so loops over CVData do nothing.
		If COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.CONTROLVALVE) = 0 Then Exit Sub
		ReDim CVData(COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.CONTROLVALVE))
		Dim CVNumbers(COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.CONTROLVALVE)) As Integer 'list of vav numbers from 1 up where there may be some numbers in between with vav numbers that are higher
		Dim i, Idx As Integer
		For i = 1 To COMPDATA.NumberOfComponentTypes(ComponentTypeEnum.CONTROLVALVE)
			Dim JctControlValveRef As CJctCommon = JctControlValve(i)
			With JctControlValveRef
				'Exclude DVs
                'checking for valve types: pressure control valve and totalizing
                'where special condition = no cv in parallel with normally closed check valve in a pipe
				If (.JControlValve.ValveType <> 3) And String.IsNullOrEmpty(.JctClosedBy) And
                    (.SpecialCondition = 0) Then
					NumCVsThatControl = NumCVsThatControl + 1
					'do not use 1 to numberoncvs to get rid of funny numbering
					CVNumbers(NumCVsThatControl) = JctControlValveRef.Number
				End If
			End With
		Next i
		' Returning here skips the ReDim Preserve, the sort and the flow update when no valve
		' qualifies.
		If NumCVsThatControl = 0 Then Exit Sub

		'  - sort into ascending veocity order
		ReDim Preserve CVNumbers(NumCVsThatControl)
		Call Sort_Integer_Array(CVNumbers, NumCVsThatControl)
		For i = 1 To NumCVsThatControl
			Idx = JctIndexFromTag(CVNumbers(i))
			With JctObj(Idx)
                CVData(i).Number = CommonStrings.ToSTR(CVNumbers(i)) 'left
				CVData(i).JctName = .Name
			End With
		Next i

		UpdateControlValveFlowData()

	End Sub

	''' <summary>
	''' Fills flow, units and list text for each counted valve, as UpdatePumpFlowData does for
	''' pumps. It always uses six significant digits and takes its units from the system X units
	''' combo or the preferred units.
	''' </summary>
	Private Sub UpdateControlValveFlowData()

		Dim CVFlow As Single
		Dim Idx As Integer
		Dim JctUnits As String
		Dim count As Integer
		Dim JctVals(MaxJctIndex) As Double
		For count = 1 To NumCVsThatControl

			Idx = JctIndexFromTag(CInt(CVData(count).Number))
			With JctObj(Idx).JControlValve
				'Gather flow rate

				If Me.cmb_SystemXUnits.SelectedIndex >= 0 Then
					JctUnits = Me.cmb_SystemXUnits.Text
				Else
					JctUnits = COMPDATA.ParameterData.PreferredUnits(5)
				End If
                GetJctOutputVars(JctVals, TRANSIENTJCTQ, JctUnits, Idx, True, -1, False, 3)
                CVFlow = CSng(JctVals(Idx))
                CVData(count).Flow = (FormattedNumber(CVFlow, CVFlow, CVFlow, 6))
				CVData(count).FlowUnits = JctUnits
                CVData(count).ListString = CVData(count).Number & "  " & CVData(count).JctName & "  (" & CVData(count).Flow & " " & CVData(count).FlowUnits & ")"

            End With
        Next count
    End Sub

#End Region

#Region "Hydrograph Methods"

#End Region

#End Region

End Class
