' Copies the graph form's current settings into the shared DataGraphSet object and returns that
' object's GetProperties result. The method first empties DataGraphSet's list collections, records
' the selected scenarios, then uses FormUsageType to pick one branch that reads only that graph
' kind's controls. After the branch it sets the analysis type and AutoRun, which every kind
' shares. DataGraphSet, ScenarioIDXsSelected and FormUsageType are form-level state, so they must
' be set before this is called. Option Compare Text makes the string Select Case tests
' case-insensitive, so a station named "inlet" matches "Inlet".
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region " GET DEFINITIONS "

    ''' <summary>
    ''' Builds the result by filling DataGraphSet field by field from the controls of the active
    ''' graph kind, then serializing it with GetProperties. Because On Error Resume Next is in
    ''' force, a statement that fails (for example, a combo with no selected item) is skipped and
    ''' execution goes on. The entry is then missing from its list, or the scalar field keeps the
    ''' value DataGraphSet already held.
    ''' </summary>
    Public Function GraphParamsSave() As String
        '.net files will become invalidated causing the form to crash in cases
        ' where some change was done on the form that affects the list of params in the combo boxes
        On Error Resume Next

        ' These collections are filled with Add below. Clearing them first stops entries from an
        ' earlier save piling up on repeated calls. MultiPumps is not cleared here; only the
        ' pump-system branch clears it.
        DataGraphSet.List1.Clear()
        DataGraphSet.List2.Clear()
        DataGraphSet.List3.Clear()
        DataGraphSet.Parameters.Clear()
        DataGraphSet.Multiparams.Clear()
        DataGraphSet.Scenarios.Clear()

        ' Scenarios are kept only when this usage type has more than one selected index. A
        ' selection of {3} leaves the list empty, while {2, 5} stores both 2 and 5.
        If ScenarioIDXsSelected.ContainsKey(FormUsageType) Then
            If ScenarioIDXsSelected(FormUsageType).Count <= 1 Then
                DataGraphSet.Scenarios.Clear()
            Else
                For Each i As Integer In ScenarioIDXsSelected(FormUsageType)
                    DataGraphSet.Scenarios.Add(i)
                Next
            End If
        End If

        ' Each branch stores its own enum value as GraphType, so the saved data records which
        ' branch produced it. The branches reuse the generic fields (List1 to List3,
        ' FlowRateStart, ShowSteadyState and others) with a different meaning per graph kind.
        Select Case FormUsageType
            Case formusageEnum.formusageGraphGradeline
                DataGraphSet.GraphType = formusageEnum.formusageGraphGradeline
                DataGraphSet.PathType = cmb_GradelinePathType.SelectedIndex
                For Each jcttagitem As AFTListItem In chklst_GradelinePipes.CheckedItems
                    DataGraphSet.List1.Add(jcttagitem.Value)
                Next
                ' The loop starts at 1, so row 0 is skipped. A row counts when the check box in
                ' column 0 is checked, and its column 1 text is what gets saved.
                For i As Integer = 1 To GRD_GradelinePipes.Rows - 1
                    If GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, i, 0) = CheckEnum.Checked Then
                        DataGraphSet.List2.Add(GRD_GradelinePipes.TextMatrix(i, 1))
                    End If
                Next
                For Each paramitem As AFTListItem In chklst_GradelineParameters.CheckedItems
                    DataGraphSet.Parameters.Add(paramitem.Value)
                Next
                ' Encodes the two check boxes as one number: both checked gives 1, max only gives
                ' 2, min only gives 3, and neither gives 0.
                If chk_GradelineMax.Checked And chk_GradelineMin.Checked Then
                    DataGraphSet.ShowMaxMin = 1
                ElseIf chk_GradelineMax.Checked Then
                    DataGraphSet.ShowMaxMin = 2
                ElseIf chk_GradelineMin.Checked Then
                    DataGraphSet.ShowMaxMin = 3
                Else
                    DataGraphSet.ShowMaxMin = 0
                End If
                ' Radio choices map to 0, 1 and 2. If none of the three is checked,
                ' ShowAnimationUsing keeps whatever value it held before.
                If OPT_GradelineAnimateNone.Checked Then
                    DataGraphSet.ShowAnimationUsing = 0
                ElseIf OPT_GradelineAnimateOutput.Checked Then
                    DataGraphSet.ShowAnimationUsing = 1
                ElseIf OPT_GradelineAnimateSolver.Checked Then
                    DataGraphSet.ShowAnimationUsing = 2
                End If
                DataGraphSet.ShowSteadyState = chk_GradelineSteadyState.Checked
                DataGraphSet.ShowDesignAlerts = chk_GradelineDesignAlerts.Checked
                DataGraphSet.XUnits = cmb_GradelineXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_GradelineYUnits.AFTListSelectedNameText
                DataGraphSet.FlowType = cmb_GradelineAnimationTimeUnits.SelectedIndex
            Case formusageEnum.formusageGraphProfile
                DataGraphSet.GraphType = formusageEnum.formusageGraphProfile
                DataGraphSet.PathType = cmb_ProfilePathType.SelectedIndex
                For Each jcttagitem As AFTListItem In chklst_ProfilePipes.CheckedItems
                    DataGraphSet.List1.Add(jcttagitem.Value)
                Next
                For i As Integer = 1 To GRD_ProfilePipes.Rows - 1
                    If GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, i, 0) = CheckEnum.Checked Then
                        ' Each checked row becomes one tab-delimited string of columns 1 to 3.
                        ' Cells "A", "B" and "C" give "A" & vbTab & "B" & vbTab & "C".
                        Dim pflow(2) As String
                        pflow(0) = GRD_ProfilePipes.TextMatrix(i, 1)
                        pflow(1) = GRD_ProfilePipes.TextMatrix(i, 2)
                        pflow(2) = GRD_ProfilePipes.TextMatrix(i, 3)
                        DataGraphSet.List2.Add(pflow(0) & vbTab & pflow(1) & vbTab & pflow(2))
                    End If
                Next
                ' Parameters receives exactly two entries here, in a fixed order: the primary Y
                ' parameter first, then the Y2 parameter.
                DataGraphSet.Parameters.Add(cmb_ProfileParameters.AFTListSelectedValue)
                DataGraphSet.Parameters.Add(cmb_ProfileParametersY2.AFTListSelectedValue)
                ' Unlike the gradeline branch, the profile stores the combo's selected index
                ' directly as ShowMaxMin.
                DataGraphSet.ShowMaxMin = cmb_ProfileMaxMin.SelectedIndex
                If opt_ProfileAnimateNone.Checked Then
                    DataGraphSet.ShowAnimationUsing = 0
                ElseIf Opt_ProfileAnimateOutput.Checked Then
                    DataGraphSet.ShowAnimationUsing = 1
                ElseIf Opt_ProfileAnimateSolver.Checked Then
                    DataGraphSet.ShowAnimationUsing = 2
                End If
                DataGraphSet.ShowSteadyState = chk_ProfileSteadyState.Checked
                DataGraphSet.ShowDesignAlerts = chk_ProfileDesignAlerts.Checked
                DataGraphSet.XUnits = cmb_ProfileXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_ProfileYUnits.AFTListSelectedNameText
                ' For profiles the Y2 units go into List3. The transient junction, pipe and force
                ' branches put their Y2 units into List2 instead.
                DataGraphSet.List3.Add(cmb_ProfileY2Units.AFTListSelectedValue)
                'GraphMultiParms saved using GetGraph function (access graphs saved from tvw_ProfileParameters )
                For Each m As GraphMultiParms In tvw_ProfileParameters.GetGraphs(True)
                    DataGraphSet.Multiparams.Add(m)
                Next
                DataGraphSet.FlowType = cmb_ProfileAnimationTimeUnits.SelectedIndex
            Case formusageEnum.formusageGraphSlurrySystemCurve
                DataGraphSet.GraphType = formusageEnum.formusageGraphSlurrySystemCurve
                'Range
                DataGraphSet.FlowRateStart = txt_SlurryStart.Text
                DataGraphSet.FlowRateEnd = txt_SlurryEnd.Text
                'Graph Options
                DataGraphSet.DataPointPerCurve = cmb_SlurryDataPoints.Text
                ' The slurry options reuse pump-curve fields: the water-curve box is stored in
                ' ShowIndividualPumpCurves and the pump-curve box in ShowEfficiencyCurve.
                DataGraphSet.ShowIndividualPumpCurves = chk_SlurryShowWaterCurve.Checked
                DataGraphSet.ShowEfficiencyCurve = chk_SlurryShowPumpCurve.Checked
                'Flow Parameter
                DataGraphSet.List1.Add(cmb_SlurryFlowParameter.SelectedItem.value)
                'Pressure Parameter
                DataGraphSet.Parameters.Add(cmb_SlurryPressureParameter.SelectedItem.value)
                'Graph Units
                DataGraphSet.XUnits = cmb_SlurryXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_SlurryYUnits.AFTListSelectedNameText
            Case formusageEnum.formusageGraphSolutions
                DataGraphSet.GraphType = formusageEnum.formusageGraphSolutions
                DataGraphSet.ComponentsFilter = cmb_SolutionsComponentsFilter.SelectedIndex
                For Each jcttagitem As AFTListItem In chklst_SolutionsComponents.CheckedItems
                    DataGraphSet.List1.Add(jcttagitem.Value)
                Next
                DataGraphSet.ParameterFilter = cmb_SolutionsParameter.SelectedIndex
                For Each paramitem As AFTListItem In chklst_SolutionsParameters.CheckedItems
                    DataGraphSet.Parameters.Add(paramitem.Value)
                Next
                DataGraphSet.XUnits = cmb_SolutionsXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_SolutionsYUnits.AFTListSelectedNameText
            Case formusageEnum.formusageGraphSystemCurve
                DataGraphSet.GraphType = formusageEnum.formusageGraphSystemCurve
                DataGraphSet.FlowType = cmb_SystemFlowType.SelectedIndex
                DataGraphSet.PressureType = cmb_SystemPressureType.SelectedIndex
                DataGraphSet.SearchMethod = cmb_SystemSearchMethod.SelectedIndex
                DataGraphSet.FlowRateStart = txt_SystemFlowStart.Text
                DataGraphSet.FlowRateEnd = txt_SystemFlowEnd.Text

                ' Only one junction is saved for a system curve: the value of the combo's selected
                ' item becomes the single List1 entry.
                DataGraphSet.List1.Add(cmb_SystemJunctions.SelectedItem.value)
                DataGraphSet.AllowValveStateChanges = chk_SystemValveStateChanges.Checked
                DataGraphSet.DataPointPerCurve = cmb_SystemDataPoints.SelectedIndex
                DataGraphSet.XUnits = cmb_SystemXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_SystemYUnits.AFTListSelectedNameText
            Case formusageEnum.formusagePumpSystemCurve
                DataGraphSet.GraphType = formusageEnum.formusagePumpSystemCurve
                DataGraphSet.CurveType = cmb_PvSCurveType.SelectedIndex
                DataGraphSet.FlowType = cmb_PVSFlowType.SelectedIndex
                DataGraphSet.PressureType = cmb_PvSPressureType.SelectedIndex
                ' Both paths store the start and end text, so switching between automatic and
                ' manual keeps the typed range; only FlowRateAuto differs.
                If opt_PvSFlowRangeAutomatic.Checked Then
                    DataGraphSet.FlowRateAuto = True
                    DataGraphSet.FlowRateStart = txt_PvSFlowStart.Text
                    DataGraphSet.FlowRateEnd = txt_PvSFlowEnd.Text
                Else
                    DataGraphSet.FlowRateAuto = False
                    DataGraphSet.FlowRateStart = txt_PvSFlowStart.Text
                    DataGraphSet.FlowRateEnd = txt_PvSFlowEnd.Text
                End If
                Dim GroupTag As String
                ' Each selected pump is saved as its value, a caret, and the GroupSelected of its
                ' PumpData entry. A pump value "J5" in group "G1" becomes "J5^G1".
                For Each itm As AFTListItem In lst_PvSSinglePumps.SelectedItems
                    GroupTag = PumpData(GetPumpDataIndexFromJctTag(itm.Value)).GroupSelected
                    DataGraphSet.List1.Add(CStr(itm.Value) & "^" & GroupTag)
                Next
                Dim MultiGroupTag As String
                ' Multiple-pump entries use the same "value^group" form but go into List2. Checked
                ' control valves go into List3 as plain values.
                For Each chkbox As AFTListItem In chklst_PvSMultiplePumps.CheckedItems
                    MultiGroupTag = PumpData(GetPumpDataIndexFromJctTag(chkbox.Value)).GroupSelected
                    DataGraphSet.List2.Add(CStr(chkbox.Value) & "^" & MultiGroupTag)
                Next
                For Each chkbox As AFTListItem In chklst_PvSControlValves.CheckedItems
                    DataGraphSet.List3.Add(chkbox.Value)
                Next
                DataGraphSet.AllowValveStateChanges = chk_PvSValveStateChanges.Checked
                DataGraphSet.GenerationMethod = cmb_PvSGenerationMethod.SelectedIndex
                DataGraphSet.ShowIndividualPumpCurves = chk_PvSShowIndividualPumpCurves.Checked
                DataGraphSet.ShowAllCompositeCombinations = chk_PvSShowCompositePumpCurves.Checked
                DataGraphSet.ShowEfficiencyCurve = chk_PvSShowCompositeEfficiencyCurve.Checked
                DataGraphSet.DataPointPerCurve = cmb_PvSDataPoints.Text
                DataGraphSet.XUnits = cmb_PvSXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_PvSYUnits.AFTListSelectedNameText
                ' MultiPumps is cleared here because the reset at the top of the method does not
                ' cover it. Every pump returned by the tree is then added.
                DataGraphSet.MultiPumps.Clear()
                For Each c As GraphMultiPump In tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.All, False)
                    DataGraphSet.MultiPumps.Add(c)
                Next
                ' Packs the two check boxes into one code: POR and AOR gives 3, POR only gives 1,
                ' AOR only gives 2, and neither gives 0.
                If chk_PVSPOR.Checked Then
                    If chk_PVSAOR.Checked Then
                        DataGraphSet.PORAOR = 3
                    Else
                        DataGraphSet.PORAOR = 1
                    End If
                Else
                    If chk_PVSAOR.Checked Then
                        DataGraphSet.PORAOR = 2
                    Else
                        DataGraphSet.PORAOR = 0
                    End If
                End If

            Case formusageEnum.formusageTransientWHForceData
                DataGraphSet.GraphType = formusageEnum.formusageTransientWHForceData
                For Each it As AFTListItem In chklst_Forces.CheckedItems
                    DataGraphSet.List1.Add(it.Value)
                Next

                ' For force graphs, FlowRateAuto carries the all-times option and
                ' FlowRateStart/End carry the time window.
                If opt_StartStoptimeForce_AllTimes.Checked = True Then
                    DataGraphSet.FlowRateAuto = True

                Else
                    DataGraphSet.FlowRateAuto = False

                End If
                ' Text that IsNumeric rejects is saved as 0, so an empty start or stop box gives a
                ' time of 0.
                If IsNumeric(txt_StartTimeForce.Text) = True Then
                    DataGraphSet.FlowRateStart = txt_StartTimeForce.Text
                Else
                    DataGraphSet.FlowRateStart = 0
                End If
                If IsNumeric(txt_Stoptimeforce.Text) = True Then
                    DataGraphSet.FlowRateEnd = txt_Stoptimeforce.Text
                Else
                    DataGraphSet.FlowRateEnd = 0
                End If
                ' The momentum check box is stored in ShowDesignAlerts and the friction check box
                ' in ShowSteadyState.
                DataGraphSet.ShowDesignAlerts = CBool(chk_ForcesComponentsMomentum.Checked)
                DataGraphSet.ShowSteadyState = (chk_ForcesComponentsFriction.Checked)
                DataGraphSet.XUnits = cmb_XUnits_Forces.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_YUnits_Forces.AFTListSelectedNameText

                DataGraphSet.List2.Add(cmb_YUnits_ForcesY2.AFTListSelectedValue)


            Case formusageEnum.formusageTransientWHJctData
                DataGraphSet.GraphType = formusageEnum.formusageTransientWHJctData
                ' Every item in the junction list is saved, not only the selected ones.
                For Each it As AFTListItem In lst_TransientJunctions.Items
                    DataGraphSet.List1.Add(it.Value)
                Next
                If opt_TransientJunctionsTimeAllTimes.Checked = True Then
                    DataGraphSet.FlowRateAuto = True
                    ' Val reads the leading number and ignores the rest, so "12.5s" gives 12.5 and
                    ' non-numeric text gives 0. Both branches store the times; only FlowRateAuto
                    ' differs.
                    DataGraphSet.FlowRateStart = Val(txt_TransientJunctionsStartTime.Text)
                    DataGraphSet.FlowRateEnd = Val(txt_TransientJunctionsStoptime.Text)
                Else
                    DataGraphSet.FlowRateAuto = False
                    DataGraphSet.FlowRateStart = Val(txt_TransientJunctionsStartTime.Text)
                    DataGraphSet.FlowRateEnd = Val(txt_TransientJunctionsStoptime.Text)
                End If
                DataGraphSet.Parameters.Add(cmb_TransientJunctionsParameter.AFTListSelectedValue)
                DataGraphSet.Parameters.Add(cmb_TransientJunctionsParameterY2.AFTListSelectedValue)
                DataGraphSet.ShowDesignAlerts = chk_TransientJunctionsDesignAlerts.Checked
                DataGraphSet.XUnits = cmb_TransientJunctionsXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_TransientJunctionsYUnits.AFTListSelectedNameText

                DataGraphSet.List2.Add(cmb_TransientJunctionsY2Units.AFTListSelectedValue)
                'GraphMultiParms saved using GetGraph (access graphs from tvw_TransientJunctionParameters)
                For Each m As GraphMultiParms In tvw_TransientJunctionParameters.GetGraphs(True)
                    DataGraphSet.Multiparams.Add(m)
                Next

            Case formusageEnum.formusageTransientWHPipeData
                DataGraphSet.GraphType = formusageEnum.formusageTransientWHPipeData
                Dim parts() As String
                Dim PipeID As String

                For Each it As AFTListItem In lst_TransientPipeSections.Items
                    ' Builds a station ID from a two-part, tab-separated name, removing "P" and
                    ' padding the number to six digits. "P12" with "Inlet" gives "pi000012", with
                    ' "Outlet" gives "pe000012", and with "3" gives "po000012s3". Names that do
                    ' not split into exactly two parts are skipped.
                    parts = it.Name.Split(vbTab)
                    PipeID = ""
                    If parts.Length = 2 Then
                        Select Case parts(1)
                            Case "Inlet"
                                PipeID = "pi" & Format(CInt(parts(0).Trim.Replace("P", "")), "000000")
                            Case "Outlet"
                                PipeID = "pe" & Format(CInt(parts(0).Trim.Replace("P", "")), "000000")
                            Case Else
                                PipeID = "po" & Format(CInt(parts(0).Trim.Replace("P", "")), "000000") & "s" & parts(1).Trim
                        End Select
                        DataGraphSet.List1.Add(PipeID)
                    End If
                Next
                If opt_TransientPipeStartStoptimeAllTimes.Checked Then
                    DataGraphSet.FlowRateAuto = True
                    DataGraphSet.FlowRateStart = Val(txt_TransientPipeStartTime.Text)
                    DataGraphSet.FlowRateEnd = Val(txt_TransientPipeStoptime.Text)
                Else
                    DataGraphSet.FlowRateAuto = False
                    DataGraphSet.FlowRateStart = Val(txt_TransientPipeStartTime.Text)
                    DataGraphSet.FlowRateEnd = Val(txt_TransientPipeStoptime.Text)

                End If
                ' As in the junction branch, Parameters holds the Y parameter then the Y2
                ' parameter, and List2 holds the Y2 units.
                DataGraphSet.Parameters.Add(cmb_TransientPipeParameters.AFTListSelectedValue)
                DataGraphSet.Parameters.Add(cmb_TransientPipeParametersY2.AFTListSelectedValue)
                DataGraphSet.ShowDesignAlerts = CHK_TransientPipeDesignAlerts.Checked
                DataGraphSet.XUnits = cmb_TransientPipeXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_TransientPipeYUnits.AFTListSelectedNameText
                DataGraphSet.List2.Add(cmb_TransientPipeYUnitsY2.AFTListSelectedValue)
                'GraphMultiParms saved using GetGraph (access graphs from tvw_TransientPipeParameters)
                For Each m As GraphMultiParms In tvw_TransientPipeParameters.GetGraphs(True)
                    DataGraphSet.Multiparams.Add(m)
                Next
            Case formusageEnum.formusageTransientXTSData
                DataGraphSet.GraphType = formusageEnum.formusageTransientXTSData
                ' PathType here comes from the combo's selected value, whereas the gradeline and
                ' profile branches use SelectedIndex.
                DataGraphSet.PathType = cmb_XTSTypes.AFTListSelectedValue
                For Each al As AFTListItem In chklst_XTSObjects.CheckedItems
                    DataGraphSet.List1.Add(al.Value)
                Next

                ' The all-times path converts the text with Val. The other path assigns the raw
                ' text, so any conversion depends on the receiving property's type.
                If opt_XTSTimeRange_AllTimes.Checked Then
                    DataGraphSet.FlowRateAuto = True
                    DataGraphSet.FlowRateStart = Val(txt_XTSTimeRangeStart.Text)
                    DataGraphSet.FlowRateEnd = Val(txt_XTSTimeRangeStop.Text)
                Else
                    DataGraphSet.FlowRateAuto = False
                    DataGraphSet.FlowRateStart = txt_XTSTimeRangeStart.Text
                    DataGraphSet.FlowRateEnd = txt_XTSTimeRangeStop.Text
                End If

                ' Only one Y parameter is added to Parameters here. Any extra series come from the
                ' XTS tree's graphs, added to Multiparams below.
                DataGraphSet.ParameterFilter = cmb_XTSParameterFilter.SelectedIndex
                DataGraphSet.Parameters.Add(cmb_XTSParameterY.AFTListSelectedValue)
                DataGraphSet.XUnits = cmb_XTSXUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_XTSYUnits.AFTListSelectedNameText
                'GraphMultiParms saved using GetGraph (access graphs from tvw_XTSParameters)
                For Each m As GraphMultiParms In tvw_XTSParameters.GetGraphs(True)
                    DataGraphSet.Multiparams.Add(m)
                Next

            Case formusageEnum.formusagePFA
                DataGraphSet.GraphType = formusageEnum.formusagePFA
                Dim parts() As String
                Dim PipeID As String
                ' Uses the same station ID encoding as the transient pipe branch ("pi", "pe" or
                ' "po…s…"), applied to every item in the selected-station list.
                For Each it As AFTListItem In lst_PFAPipeStationSelected.Items
                    parts = it.Name.Split(vbTab)
                    PipeID = ""
                    If parts.Length = 2 Then
                        Select Case parts(1)
                            Case "Inlet"
                                PipeID = "pi" & Format(CInt(parts(0).Trim.Replace("P", "")), "000000")
                            Case "Outlet"
                                PipeID = "pe" & Format(CInt(parts(0).Trim.Replace("P", "")), "000000")
                            Case Else
                                PipeID = "po" & Format(CInt(parts(0).Trim.Replace("P", "")), "000000") & "s" & parts(1).Trim
                        End Select
                        DataGraphSet.List1.Add(PipeID)
                    End If
                Next

                ' For this graph kind, XUnits holds the pressure units and YUnits holds the flow
                ' units.
                DataGraphSet.XUnits = cmb_PFAPressureUnits.AFTListSelectedNameText
                DataGraphSet.YUnits = cmb_PFAFlowUnits.AFTListSelectedNameText

        End Select
        ' These run after whichever branch was taken. If FormUsageType matches no case, the result
        ' holds only the cleared lists, any scenarios, and these two values.
        DataGraphSet.AnalysisType = FORMMDI.AnalysisType
        DataGraphSet.AutoRun = True
        Return DataGraphSet.GetProperties
    End Function

#End Region

End Class
