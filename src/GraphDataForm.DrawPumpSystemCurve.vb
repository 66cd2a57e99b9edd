' Builds the pump-versus-system graph and keeps the parameter list's checked items in one unit
' type. ChkParamConsistency treats the selected, checked item as the reference and unchecks every
' other checked item whose unit type differs. DrawPumpSystemCurve picks draw helpers by curve type
' and gathers their series lists. It then orders the series through prefixed sort keys in a
' SortedDictionary, adds them to the chart, and writes pump station details into
' CurveExplanationString. AORPORProc is shared: DrawPumpSystemCurve clears it before drawing and
' ends each branch with FinalizeSeries, while processAORPOR builds its own pump entries and adds
' the finalized series directly to the chart.
Option Compare Text

Imports System
Imports System.Math
Imports System.Collections.Generic

Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Imports EGIS.ShapeFileLib

Imports AFTFluid

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changed is only ever set to True here, never reset, so the caller must clear it first; the
    ''' selected item is the reference and is never unchecked itself.
    ''' </summary>
    Private Sub ChkParamConsistency(ByRef Changed As Boolean, ByRef List1 As AFTCheckedListBox)
        Dim A As Integer
        Dim ik As Integer
        Dim x As AFTCheckedListBox
        Dim SelectedInputType As Integer

        Dim UncheckIndexList As List(Of Integer)
        Dim itemNum As Integer

        ' A single checked item cannot conflict with anything; with no selection, or an unchecked
        ' selection, there is no reference unit to compare against.
        If (List1.CheckedItems.Count = 1) Then
            Exit Sub
        End If

        If (List1.SelectedIndex = -1) Then
            Exit Sub
        End If
        If (Not List1.GetItemChecked(List1.SelectedIndex)) Then
            Exit Sub
        End If

        ' In solution-graph mode the item value indexes the pipe or junction output tables; in any
        ' other mode it indexes PipeProfileParameters, whose InletPipeOutputType then indexes
        ' PipeOutputParams.
        Select Case mFormUsageType
            Case formusageEnum.formusageGraphSolutions

                x = List1
                ik = List1.SelectedItem.Value
                ' Filter index 0 reads pipe parameters and 1 reads junction parameters; any other
                ' index leaves SelectedInputType at 0.
                Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                    Case 0
                        SelectedInputType = PipeOutputParams(ik).UnitType
                    Case 1
                        SelectedInputType = JctOutputParams(ik).UnitType
                End Select

                ' Mismatched indices are gathered first and unchecked in a second pass, so
                ' CheckedIndices is not altered while it is being enumerated. For example, if the
                ' selected item has a pressure unit type and another checked item has a
                ' temperature type, that second item is unchecked and Changed becomes True.
                UncheckIndexList = New List(Of Integer)()
                For Each itemNum In x.CheckedIndices
                    If (itemNum = x.SelectedIndex) Then
                        Continue For
                    End If

                    ik = List1.Items(itemNum).Value

                    Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                        Case 0
                            'uses UnitType instead of InputType
                            If (SelectedInputType <> PipeOutputParams(ik).UnitType) Then
                                UncheckIndexList.Add(itemNum)
                                Changed = True
                            End If

                        Case 1
                            If (SelectedInputType <> JctOutputParams(ik).UnitType) Then
                                UncheckIndexList.Add(itemNum)
                                Changed = True
                            End If
                    End Select
                Next
                For Each itemNum In UncheckIndexList
                    x.SetItemChecked(itemNum, False)
                Next

            Case Else
                x = List1
                ' In this mode the reference unit is also taken from the selected item. The loop
                ' below skips the selected index.
                ik = List1.SelectedItem.Value
                'uses UnitType instead of InputType
                SelectedInputType = PipeOutputParams(PipeProfileParameters(ik).InletPipeOutputType).UnitType
                ' Walks every position and tests the check state itself, so items can be unchecked
                ' in place as the loop goes.
                For A = 0 To x.Items.Count - 1
                    If (A <> x.SelectedIndex) Then
                        If (x.GetItemChecked(A)) Then
                            ik = List1.Items(A).Value
                            'uses UnitType instead of InputType
                            If (SelectedInputType <> PipeOutputParams(PipeProfileParameters(ik).InletPipeOutputType).UnitType) Then
                                x.SetItemChecked(A, False)
                                Changed = True
                            End If
                        End If
                    End If
                Next
        End Select

    End Sub

    ''' <summary>
    ''' ErrorFlag is passed ByRef into every draw helper and legend call, so any of them can set it
    ''' for the caller.
    ''' </summary>
    Private Sub DrawPumpSystemCurve(ByRef ErrorFlag As Boolean)
        Dim j As Integer
        Dim M() As String
        Dim PumpStationInfoString As String
        Dim I As Integer

        Dim numcurveslist As Integer
        Dim investigatedircorrected As Boolean
        Dim investigatedirMIN As Boolean
        Dim ErrStr As String

        Dim MultiPumpPointer As GraphMultiPump

        Dim SeriesComplete As List(Of List(Of DevExpress.XtraCharts.Series))
        Dim listseries As List(Of Series)
        Dim oneseries As Series
        Dim mylabel As String
        Dim singlestationInfo As GlobalMod.PumpStationClass

        Dim GraphSeriesList As SortedDictionary(Of String, Series)

        ' Defaults: corrected curves on and the MIN/corrected flag off. The branches below may
        ' overwrite these, and the final flag also decides whether pump station details are
        ' written out.
        investigatedircorrected = True
        investigatedirMIN = False
        ErrStr = ""

        'ErrStr will only be set by data consistency checks
        If (Not String.IsNullOrEmpty(ErrStr)) Then
            ErrorFlag = True
            MsgBoxtoErrorMsg(ErrStr, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, GlobalMod.AFTAppName)
            Exit Sub
        End If

        ' The valve-state option is copied to a global before any helper draws, so every curve in
        ' this pass uses the same setting.
        GlobalMod.SystemCurveValveStateChangesAllowed = CommonControls.IsCheckBoxChecked(chk_PvSValveStateChanges)

        'clear CurveExplanationString for later addition.
        '   note that this variable is global to GraphDataForm
        CurveExplanationString = ""

        'make list of SeriesLists to hold sets of series for processing
        SeriesComplete = New List(Of List(Of Series))
        ' Cleared before any helper runs, so the FinalizeSeries call at the end of each branch
        ' returns only what this pass produced.
        AORPORProc.Clear()


        ' Index 0 is the single-pump view, 1 and 2 are the multiple-pump views (split by
        ' PumpCalcList count), and 3 is the multistage view. Index 3 returns early and skips
        ' series sorting and the station report.
        Select Case cmb_PvSCurveType.SelectedIndex

            Case 0  'First case Single Pump System Curve

                'Need to find Selected Pump(s)
                Dim OnePump As GraphMultiPump = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)(0)

                'shows only if feature is enabled and checkbox is checked
                If EnableMisaVoFeatures Then
                    investigatedircorrected = OnePump.showCatalog
                Else
                    investigatedircorrected = True
                End If

                'need to set the value for AOR/POR processing
                investigatedirMIN = OnePump.showCorrected

                'System Curve (dH Pump Data and System Data)
                SeriesComplete.Add(DrawSinglePumpSystemCurveOnlySystem(investigatedircorrected, investigatedirMIN, ErrorFlag))

                'Draw the graphs for pressure Curve (Full Speed MIN speed)   
                SeriesComplete.Add(DrawSinglePumpSystemCurveOnlyPumpComp(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.None))

                'Efficiency Curve
                SeriesComplete.Add(DrawSinglePumpSystemCurveOnlyEfficiency(ErrorFlag))

                ' Full-speed and minimum-speed curves each add their own series list, and only for
                ' the options the pump has turned on.
                If OnePump.showFull Then
                    SeriesComplete.Add(DrawSinglePumpSystemCurveOnlyPumpComp(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed))
                End If
                If OnePump.ShowMin Then
                    SeriesComplete.Add(DrawSinglePumpSystemCurveOnlyPumpComp(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed))
                End If

                SeriesComplete.Add(AORPORProc.FinalizeSeries(tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)))

            Case 1, 2
                'process any number of pumps
                numcurveslist = PumpCalcList.Count
                ' A count above one uses the composite and individual-pump helpers, and exactly
                ' one falls back to the single-pump helpers. A count of zero matches neither case,
                ' so SeriesComplete stays empty.
                Select Case numcurveslist

                    Case Is > 1
                        'system curve
                        SeriesComplete.Add(DrawMultiplePumpSystemCurveOnlySystem(investigatedircorrected, investigatedirMIN, ErrorFlag))

                        'composite pump
                        SeriesComplete.Add(DrawMultiplePumpSystemCurveOnlyPumpComp(CompositeItem.showCatalog, CompositeItem.showCorrected, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.None))

                        'Multiple Pump part with AOR/POR capability.

                        If AreAnyIndividualPumpsShown(True) Then
                            investigatedirMIN = True
                        End If
                        If AreAnyIndividualPumpsShown(False) Then
                            investigatedircorrected = True
                        End If


                        If (investigatedircorrected Or investigatedirMIN) Then
                            SeriesComplete.Add(DrawMultiplePumpSystemCurveOnlyPumpsIndividual(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.None))
                        End If

                        'Efficiency Curve
                        SeriesComplete.Add(DrawMultiplePumpSystemCurveOnlyEfficiency(ErrorFlag))

                        'Draw the graphs for pressure Curve (Full Speed MIN speed)   
                        If AreAnyFullSpeedPumpsShown() Then
                            SeriesComplete.Add(DrawMultiplePumpSystemCurveOnlyPumpsIndividual(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed))
                        End If
                        'Draw the graphs for pressure Curve (Full Speed MIN speed) 
                        If AreAnyMinSpeedPumpsShown() Then
                            SeriesComplete.Add(DrawMultiplePumpSystemCurveOnlyPumpsIndividual(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed))
                        End If

                        ' The multi-pump branch finalizes over the checked pumps (second argument
                        ' True), while the single-pump paths finalize over the selected pump only.
                        SeriesComplete.Add(AORPORProc.FinalizeSeries(tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Checked, True)))


                    Case 1
                        'one pump only for AOR/POR
                        'catalog is not included as only reference (by using selected)
                        MultiPumpPointer = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, True)(0)

                        If EnableMisaVoFeatures Then
                            investigatedircorrected = MultiPumpPointer.showCatalog
                        Else
                            'set to active default from before release 7
                            investigatedircorrected = True
                        End If

                        'need to set the value for AOR/POR processing
                        investigatedirMIN = MultiPumpPointer.showCorrected

                        'System Curve (dH Pump Data and System Data)
                        SeriesComplete.Add(DrawSinglePumpSystemCurveOnlySystem(investigatedircorrected, investigatedirMIN, ErrorFlag))

                        'Draw the graphs for pressure Curve (Full Speed MIN speed)   
                        SeriesComplete.Add(DrawSinglePumpSystemCurveOnlyPumpComp(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.None))

                        'Efficiency Curve
                        SeriesComplete.Add(DrawSinglePumpSystemCurveOnlyEfficiency(ErrorFlag))

                        If MultiPumpPointer.showFull Then
                            SeriesComplete.Add(DrawSinglePumpSystemCurveOnlyPumpComp(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed))
                        End If
                        If MultiPumpPointer.ShowMin Then
                            SeriesComplete.Add(DrawSinglePumpSystemCurveOnlyPumpComp(investigatedircorrected, investigatedirMIN, ErrorFlag, Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed))
                        End If

                        SeriesComplete.Add(AORPORProc.FinalizeSeries(tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False)))

                End Select

            Case 3
                DrawSinglePumpMultiStage(ErrorFlag)
                SetDefaultLegend(ErrorFlag)
                SetDefaultLabels()
                Exit Sub

        End Select

        ' Sort keys are a category prefix plus the legend text, so enumerating the keys fixes the
        ' order series are added to the chart. Two series producing the same key make Add throw an
        ' ArgumentException.
        GraphSeriesList = New SortedDictionary(Of String, Series)

        j = 1
        For Each listseries In SeriesComplete
            If listseries IsNot Nothing Then
                For Each oneseries In listseries
                    ' The legend's colon-separated fields drive categorisation. A numeric first
                    ' field is zero-padded to nine digits, so "12:..." becomes "000000012:..." and
                    ' sorts after "000000003:..." instead of before it.
                    M = oneseries.LegendText.Split(":"c)
                    If IsNumeric(M(0)) Then
                        M(0) = Format(CInt(M(0)), "000000000")
                        oneseries.LegendText = M(0) & oneseries.LegendText.Substring(oneseries.LegendText.IndexOf(":"))
                    End If
                    '       Insert and change uncorrected to A so that they are placed first 
                    oneseries.LegendText = oneseries.LegendText.Replace("Uncorrected", "A")
                    ' Prefixes give the order: A system, B composite, C* pump variants, P POR, Q
                    ' AOR, W efficiency, then Z and ZZZZZ last. Under Option Compare Text these
                    ' string cases match without regard to case.
                    Select Case M(0).ToUpper.Trim
                        Case "SYSTEM"
                            GraphSeriesList.Add("A" & oneseries.LegendText, oneseries)
                        Case "COMPOSITE"
                            GraphSeriesList.Add("B" & oneseries.LegendText, oneseries)
                        Case "X"
                            GraphSeriesList.Add("Z" & oneseries.LegendText, oneseries)
                        Case "PUMPCORRECTIONLOSS"
                            GraphSeriesList.Add("CE" & oneseries.LegendText, oneseries)
                        Case Else
                            ' A legend with no colon yields a single field, which is then used
                            ' whole as the station string.
                            If (M.Length < 2) Then
                                PumpStationInfoString = M(0)
                            Else
                                PumpStationInfoString = M(1)
                            End If

                            ' Only the third field is appended, so for "3:Pump:Corrected" the
                            ' station string is "PumpCorrected". That gives key
                            ' "CAPumpCorrectedX000000003:Pump:Corrected", because the legend has
                            ' no AOR or POR text.
                            If M.Length > 2 Then
                                PumpStationInfoString &= M(2)
                            End If
                            ' The tests run in order and the first match wins. AOR and POR are
                            ' checked against the legend text, and CORRECTED/UNCORRECTED against
                            ' the station string built from the split taken before the
                            ' "Uncorrected" replacement.
                            If IsNumeric(M(0)) Then 'Need to check the corrected or uncorrected if it is the AOR/POR or Corrected In Future
                                If (oneseries.LegendText.Contains("AOR")) Then
                                    GraphSeriesList.Add("Q" & PumpStationInfoString & oneseries.LegendText, oneseries)

                                ElseIf (oneseries.LegendText.Contains("POR")) Then
                                    GraphSeriesList.Add("P" & PumpStationInfoString & oneseries.LegendText, oneseries)

                                ElseIf PumpStationInfoString.ToUpper.Contains("CORRECTED") Then    'Need to check the corrected or uncorrected and its active or init
                                    GraphSeriesList.Add("CA" & PumpStationInfoString & "X" & oneseries.LegendText, oneseries)

                                ElseIf oneseries.LegendText.ToUpper.Contains("MIN") Then
                                    GraphSeriesList.Add("CB" & PumpStationInfoString & oneseries.LegendText, oneseries)

                                ElseIf oneseries.LegendText.ToUpper.Contains("FULL") Then
                                    GraphSeriesList.Add("CC" & PumpStationInfoString & oneseries.LegendText, oneseries)

                                ElseIf PumpStationInfoString.ToUpper.Contains("UNCORRECTED") Then    'Need to check the corrected or uncorrected and its active or init
                                    GraphSeriesList.Add("CD" & PumpStationInfoString & "X" & oneseries.LegendText, oneseries)

                                ElseIf (oneseries.LegendText.ToUpper.Contains("PUMPCORRECTION")) Then
                                    GraphSeriesList.Add("CE" & PumpStationInfoString & "X" & oneseries.LegendText, oneseries)

                                ElseIf (oneseries.LegendText.ToUpper.Contains("EFFICIENCY")) Then
                                    GraphSeriesList.Add("WA" & PumpStationInfoString & "X" & oneseries.LegendText, oneseries)

                                Else
                                    GraphSeriesList.Add("ZZZZZ" & PumpStationInfoString & oneseries.LegendText, oneseries)
                                End If
                            Else
                                ' A non-numeric first field outside the named categories is keyed
                                ' by that field followed by the whole legend.
                                GraphSeriesList.Add(M(0) & oneseries.LegendText, oneseries)
                            End If

                    End Select
                Next
            End If
        Next

        ' Series are added in sorted-key order. A key of exactly "ZX" (a legend reading just "X"),
        ' or any key containing EFFICIENCY in any case, moves that series to the secondary Y axis.
        ' The cast throws InvalidCastException if the view is not a SwiftPlotSeriesView.
        For Each Entry As String In GraphSeriesList.Keys
            GlobalMod.FORMGraph.GRA_Data.Series.Add(GraphSeriesList.Item(Entry))
            If (Entry = "ZX") Then
                CType(CType(GlobalMod.FORMGraph.GRA_Data.Series.Item(GlobalMod.FORMGraph.GRA_Data.Series.Count - 1), Series).View, SwiftPlotSeriesView).AxisY = GlobalMod.FORMGraph.GraphAxisY2AddSwift
            ElseIf Entry.ToUpper.Contains("EFFICIENCY") Then
                CType(CType(GlobalMod.FORMGraph.GRA_Data.Series.Item(GlobalMod.FORMGraph.GRA_Data.Series.Count - 1), Series).View, SwiftPlotSeriesView).AxisY = GlobalMod.FORMGraph.GraphAxisY2AddSwift
            End If
        Next


        ' Station details are written only when the MIN/corrected flag ended up True and the app
        ' is not in EXE mode.
        If (investigatedirMIN And Not GlobalMod.EXE_Mode) Then

            For Each singlestationInfo In PumpStationInfo

                mylabel = "*** Pump Station Info ***"
                CurveExplanationString = CurveExplanationString & ControlChars.NewLine & mylabel

                ' Stations with a pump junction index of zero or below are skipped; for the
                ' others, the junction index is shown in parentheses beside the junction number.
                If (Not singlestationInfo.PumpJctIndex <= 0) Then
                    mylabel = "Pump J" & JctObj(singlestationInfo.PumpJctIndex).Number.ToString & "(" & singlestationInfo.PumpJctIndex.ToString & ") in group " & JctObj(singlestationInfo.PumpJctIndex).JPump.PipingGroup
                    CurveExplanationString = CurveExplanationString & ControlChars.NewLine & mylabel


                    mylabel = "Inlet junction J" & JctObj(singlestationInfo.InletJctIndex).Number.ToString & "(" & singlestationInfo.InletJctIndex.ToString & "), Outlet junction J" & JctObj(singlestationInfo.OutletJctIndex).Number.ToString & "(" & singlestationInfo.OutletJctIndex.ToString & ")"
                    CurveExplanationString = CurveExplanationString & ControlChars.NewLine & mylabel
                    mylabel = "Flow (graph units), Piping dH (feet), dEGL (feet), System dH (feet)"
                    CurveExplanationString = CurveExplanationString & ControlChars.NewLine & mylabel

                    ' The flow point arrays are read from index 1 through NumFlowPoints, and each
                    ' row holds flow, piping dH, dEGL and system dH.
                    For I = 1 To singlestationInfo.NumFlowPoints
                        mylabel = singlestationInfo.FlowPoint(I).ToString
                        mylabel = mylabel & ", " & singlestationInfo.PipingdH(I).ToString
                        mylabel = mylabel & ", " & singlestationInfo.dEGL(I).ToString
                        mylabel = mylabel & ", " & singlestationInfo.SystemdH(I).ToString
                        CurveExplanationString = CurveExplanationString & ControlChars.NewLine & mylabel
                    Next I


                    'Print out the Pipe Supply Pressure Calc Points
                    mylabel = "mdot (lbm/sec), dP (psid)"
                    CurveExplanationString = CurveExplanationString & ControlChars.NewLine & mylabel

                    ' Only the first Y column (YValue(I, 1)) of the piping pressure-drop data is
                    ' reported against each X value.
                    With singlestationInfo.PumpStationPipingdP
                        For I = 1 To .NumDataPoints
                            mylabel = .XValue(I).ToString
                            mylabel = mylabel & ", " & .YValue(I, 1).ToString
                            CurveExplanationString = CurveExplanationString & ControlChars.NewLine & mylabel
                        Next I
                    End With

                    'add a blank line for separator
                    CurveExplanationString = CurveExplanationString & ControlChars.NewLine
                End If
            Next
        End If

        SetDefaultLegend(ErrorFlag)

        ' The form mode is switched to the pump system curve after drawing, so a later
        ' ChkParamConsistency call takes its non-solution branch.
        mFormUsageType = formusageEnum.formusagePumpSystemCurve
        SetDefaultLabels()

        '28fev19: file info needed for details report
        GlobalMod.FORMGraph.GenerationDetails = CurveExplanationString


        'Update the View's Pair List for the selected View
        If opt_PvSFlowRangeAutomatic.Checked = True Then
            ' For the automatic flow range, the ShowAll handler is replayed with the radio button
            ' as sender so the view's pair list matches the new series.
            OPT_DisplayPairs_ShowAll_CheckedChanged(opt_PvSFlowRangeAutomatic, New EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Each pump entry has show, showAOR and showPOR set to True, its Tag taken from the list value
    ''' and its index from JctIndexFromTag. The finalized series are kept in AORPORSeries and also
    ''' added to the chart. Any exception is caught and discarded, so the caller gets no error
    ''' signal, and series added before the failure stay on the chart.
    ''' </summary>
    Public Sub processAORPOR(MultiPump As Boolean)
        Dim onejctAORPOR As GraphMultiPump
        Dim onejctAORPORs As GraphMultiPumps
        Dim pumplistitem As AFTListItem
        Try
            onejctAORPORs = New GraphMultiPumps
            ' The single-pump path fills in this first instance, while the multi-pump loop creates
            ' a fresh instance for each checked item.
            onejctAORPOR = New GraphMultiPump
            If MultiPump Then
                For Each pumplistitem In chklst_PvSMultiplePumps.CheckedItems
                    onejctAORPOR = New GraphMultiPump
                    onejctAORPOR.Tag = pumplistitem.Value
                    onejctAORPOR.index = JctIndexFromTag(onejctAORPOR.Tag)
                    onejctAORPOR.showAOR = True
                    onejctAORPOR.showPOR = True
                    onejctAORPOR.show = True
                    onejctAORPORs.Add(onejctAORPOR)

                Next
            Else
                ' In single-pump mode, only the pump selected in the single-pump list is
                ' processed.
                onejctAORPOR.Tag = lst_PvSSinglePumps.AFTListSelectedValue
                onejctAORPOR.index = JctIndexFromTag(onejctAORPOR.Tag)
                onejctAORPOR.showAOR = True
                onejctAORPOR.showPOR = True
                onejctAORPOR.show = True
                onejctAORPORs.Add(onejctAORPOR)

            End If

            AORPORSeries = AORPORProc.FinalizeSeries(onejctAORPORs)


            Dim oneseries As Series
            For Each oneseries In AORPORSeries
                GlobalMod.FORMGraph.GRA_Data.Series.Add(oneseries)
            Next
        Catch ex As Exception
        End Try

    End Sub

    '--------------------------------------------------------
    '   VARIABLES GLOBAL TO MODULE GraphDataForm
    '--------------------------------------------------------

End Class
