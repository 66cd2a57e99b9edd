' Restores the graph-specification controls of GraphDataForm from a saved parameter string.
' GraphParamsLoad hands the string to DataGraphSet.SetProperties, then switches on the stored
' graph type to pick one tab and copy lists, parameters, units, time ranges and display flags from
' DataGraphSet into that tab's lists, grids, combos and check boxes. Problems are not thrown to
' the caller; they are reported as text in GraphParamsLoadError, which is cleared on entry.
' LoadingParams is raised while controls are being set and is lowered in the Finally block, which
' also clears DataGraphSet.Converted and revalidates, resizes and repaints the selected tab on
' every exit path. Option Compare Text makes every string = comparison in the file
' case-insensitive.
Option Compare Text
#Region "Imports"
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.XtraCharts
Imports System.Windows.Forms
Imports System.Security
Imports System.Security.Permissions
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
#End Region

Partial Friend Class GraphDataForm
    Inherits Form

#Region " Properties "


#End Region

#Region " Methods "
    ''' <summary>
    ''' Fills the tab for the saved graph type from s. Callers must read GraphParamsLoadError
    ''' afterwards: it stays empty on success and holds user-facing text otherwise. An analysis-type
    ''' mismatch message can be present even though loading went on, so a non-empty error does not
    ''' by itself mean the controls were left unset. The final Catch keeps exceptions from the Try
    ''' block from reaching the caller.
    ''' </summary>
    Public Sub GraphParamsLoad(ByVal s As String)
        ' Cleared first so a message from an earlier load is not reported again; later steps
        ' either replace it (the "-1" case) or append to it.
        GraphParamsLoadError = "" 'clear out the previous error, if any

        ' Exit Sub and Return inside this Try still run the Finally block, so even an empty string
        ' resets Converted and LoadingParams and triggers ValidateMe, ResizeMe and the repaint.
        Try
            'make sure something is selected before clicking Generate in the Graph Create/View form
            If s = "" Then Exit Sub

            'If graph parameter string in database is -1 the user went to convert a file which
            'couldnt be done because of errors which were outputted during the conversion.
            If s.Substring(0, 2) = "-1" Then
                ' Assigned with = rather than &=, so this is the only message returned for this
                ' case and nothing else in the string is parsed. A one-character s, such as "5",
                ' makes Substring(0, 2) throw; that lands in the Catch, which appends the same
                ' wording.
                GraphParamsLoadError = "There was an error loading the parameters for this graph. " & _
                                        "Please check your parameters and re-generate."
                Exit Sub
            End If

            ' Raised only after the two early exits; handlers that test LoadingParams see True for
            ' every control change below until the Finally block lowers it.
            LoadingParams = True

            ' Parses s into DataGraphSet; everything below reads from DataGraphSet, not from s. A
            ' parse failure goes straight to the Catch, leaving every tab as it was.
            DataGraphSet.SetProperties(s)

            ' Stores the loaded graph type in the form's usage-type field before any tab is
            ' filled.
            mFormUsageType = DataGraphSet.GraphType

            'display a message if this graph list item was created in a different analysis type
            If DataGraphSet.AnalysisType > -1 AndAlso DataGraphSet.AnalysisType <> FORMMDI.AnalysisType Then
                ' An AnalysisType of -1 or less skips the warning, so graphs saved without an
                ' analysis type load without a message. s1 and s2 stay empty if a type is not one
                ' of the three listed cases, and the message then shows an empty description.
                Dim s1 As String = "" 'description of this graph list item analysis type
                Dim s2 As String = "" 'description of the current scenario's analysis type
                ' Both transient variants map to "Transient", so a graph saved under TransientWH
                ' and opened in a TransientXTS scenario still gets the warning, with both
                ' descriptions reading "Transient".
                Select Case DataGraphSet.AnalysisType
                    Case analysisTypeEnum.analysisTypeSteady : s1 = "Steady State"
                    Case analysisTypeEnum.analysisTypeTransientWH : s1 = "Transient"
                    Case analysisTypeEnum.analysisTypeTransientXTS : s1 = "Transient"
                End Select
                Select Case FORMMDI.AnalysisType
                    Case analysisTypeEnum.analysisTypeSteady : s2 = "Steady State"
                    Case analysisTypeEnum.analysisTypeTransientWH : s2 = "Transient"
                    Case analysisTypeEnum.analysisTypeTransientXTS : s2 = "Transient"
                End Select
                ' Appended rather than assigned, and loading continues afterwards: the tab is
                ' still filled, so the caller receives both the restored controls and the warning.
                GraphParamsLoadError &= "This graph list item was created in a scenario using " & s1 & " analysis, "
                GraphParamsLoadError &= "but this scenario is using " & s2 & " analysis. "
                GraphParamsLoadError &= "You will need to re-select the parameters and re-run the graph by clicking 'Generate'. "
            End If

            ' At most one case runs per load; a graph type not listed here leaves every tab
            ' untouched, but the Finally block still runs.
            Select Case DataGraphSet.GraphType 'more info is in the proper label for specific graphtype's form
                Case formusageEnum.formusageGraphGradeline
                    ' The page is selected first so that the Finally block's invalidation targets
                    ' this tab.
                    Me.tab_Specs.SelectedTabPage = Me.tab_Gradeline

                    ' The grid is set up before any check is restored, because the restore loops
                    ' below read its row count and cell text.
                    SetupGradelineGrid(False)

                    ' PathType is used as a direct combo index; a value outside the item range
                    ' throws and ends the load through the Catch.
                    cmb_GradelinePathType.SelectedIndex = DataGraphSet.PathType

                    Dim i1, i2, i3, i4, i5 As Integer

                    'If loading from DB/creating/converting graph list files, priori to V8, the list of pipes is stored by pipe
                    'number, whereas in V8 it is stored by pipe index. Therefore, if not previously converted, tranlate the pipe 
                    'number to pipe index.

                    For i1 = 0 To Me.chklst_GradelinePipes.Items.Count - 1
                        ' All checks are cleared first so items checked by an earlier graph do not
                        ' survive into this one.
                        Me.chklst_GradelinePipes.SetItemChecked(CInt(i1), False)
                    Next

                    ' When Converted is set, each List1 entry is used as an index into PipeObj and
                    ' replaced by that pipe's Number, e.g. entry "4" becomes PipeObj(4).Number.
                    ' The check loop below then looks entries up by that number. The flag is
                    ' cleared in the Finally block.
                    If DataGraphSet.Converted = True Then
                        For i5 = 0 To DataGraphSet.List1.Count - 1
                            DataGraphSet.List1(i5) = PipeObj(DataGraphSet.List1(i5)).Number
                        Next
                    End If

                    For Each s1 As String In DataGraphSet.List1
                        Try
                            ' AFTListGetIndex maps the stored number to a list position; an entry
                            ' that cannot be converted or found raises inside this Try and is
                            ' skipped, so the rest of List1 still loads.
                            Me.chklst_GradelinePipes.SetItemChecked(Me.chklst_GradelinePipes.AFTListGetIndex(CInt(s1)), True)
                        Catch ex As Exception
                            'NOP
                        End Try
                    Next

                    'clearing the checks in the grid
                    For i2 = 1 To Me.GRD_GradelinePipes.Rows - 1
                        ' Row 0 is the header row, so clearing and matching start at row 1.
                        Me.GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, CInt(i2), 0) = CheckEnum.Unchecked
                    Next

                    For Each s1 As String In DataGraphSet.List2 'setting the checks on the selected pipes in the grid of pipes
                        For i3 = 1 To Me.GRD_GradelinePipes.Rows - 1
                            ' Matches on the text in column 1; with trimming on both sides and
                            ' case ignored, " p12 " matches "P12". Every matching row is checked,
                            ' so rows with the same text are all checked.
                            If Me.GRD_GradelinePipes.TextMatrix(i3, 1).ToUpper.Trim = s1.ToUpper.Trim Then
                                Me.GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, CInt(i3), 0) = CheckEnum.Checked
                            End If
                        Next
                    Next

                    'loading parameters
                    For i4 = 0 To Me.chklst_GradelineParameters.Items.Count - 1
                        ' Parameters are cleared and re-checked the same way as pipes, so only the
                        ' saved ones end up checked.
                        Me.chklst_GradelineParameters.SetItemChecked(CInt(i4), False)
                    Next

                    For Each s2 As String In DataGraphSet.Parameters
                        Try
                            ' Each parameter string is converted with CInt; a non-numeric or
                            ' unlisted entry is skipped by the empty Catch.
                            Me.chklst_GradelineParameters.SetItemChecked(Me.chklst_GradelineParameters.AFTListGetIndex(CInt(s2)), True)
                        Catch ex As Exception
                            'NOP
                        End Try
                    Next

                    'now set the animation information
                    If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Or (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
                        ' ShowMaxMin codes: 1 = both, 2 = max only, 3 = min only, anything else
                        ' (including 0) = neither.
                        Select Case DataGraphSet.ShowMaxMin
                            Case 1 : Me.chk_GradelineMax.Checked = True : Me.chk_GradelineMin.Checked = True
                            Case 2 : Me.chk_GradelineMax.Checked = True : Me.chk_GradelineMin.Checked = False
                            Case 3 : Me.chk_GradelineMax.Checked = False : Me.chk_GradelineMin.Checked = True
                            Case Else : Me.chk_GradelineMax.Checked = False : Me.chk_GradelineMin.Checked = False
                        End Select
                        ' There is no Case Else, so a value other than 0, 1 or 2 leaves the
                        ' animation option buttons as they were before the load.
                        Select Case DataGraphSet.ShowAnimationUsing
                            Case 0 : Me.OPT_GradelineAnimateNone.Checked = True
                            Case 1 : Me.OPT_GradelineAnimateOutput.Checked = True
                            Case 2 : Me.OPT_GradelineAnimateSolver.Checked = True
                        End Select
                        ' Only TransientWH restores the saved ShowSteadyState; a TransientXTS
                        ' graph loads with the box cleared whatever was saved.
                        Me.chk_GradelineSteadyState.Checked = False 'ALWAYS default to no showing the steady state to aid in time efficiency
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                            Me.chk_GradelineSteadyState.Checked = DataGraphSet.ShowSteadyState
                        End If
                    Else
                        ' Outside transient analysis the saved animation and max/min values are
                        ' ignored and fixed defaults are shown instead.
                        Me.chk_GradelineSteadyState.Checked = True
                        Me.chk_GradelineMax.Checked = False
                        Me.chk_GradelineMin.Checked = False
                        Me.OPT_GradelineAnimateNone.Checked = True
                    End If

                    Me.chk_GradelineDesignAlerts.Checked = DataGraphSet.ShowDesignAlerts

                    ' XUnits may hold either a list position or a unit name: IsNumeric("3") picks
                    ' the numeric call with 3, while a name such as "ft" is matched as text. The
                    ' same two-way rule is repeated for every axis below unless noted.
                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_GradelineXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_GradelineXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_GradelineYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_GradelineYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                    ' FlowType is reused here as the index of the animation time-units combo. Zero
                    ' means no saved choice, so the time units from COMPDATA.TransientControl are
                    ' selected; any other value is applied as SelectedIndex directly.
                    If DataGraphSet.FlowType = 0 Then
                        'if that value is zero then set the time units from what is first defined in compdata (transient control summary)
                        'since global things like TIME are not saved in the gradeline, make sure
                        'that the time units and value are updated when loading
                        Me.cmb_GradelineAnimationTimeUnits.AFTListSetSelectedItem(COMPDATA.TransientControl.TimeUnits, True)
                    Else
                        Me.cmb_GradelineAnimationTimeUnits.SelectedIndex = DataGraphSet.FlowType
                    End If

                Case formusageEnum.formusageGraphProfile
                    ' The grid is rebuilt right after this, before the station and grid loops
                    ' below read its rows and cells.
                    Me.tab_Specs.SelectedTabPage = Me.tab_Profile

                    'profiles, ripple transients, and pfa graphs share a common grid on the left
                    SetupProfileGrid()

                    'set animation options
                    If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Or (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH) Then
                        ' ShowMaxMin is used as a combo index; the Y1/Y2 mapping built further
                        ' down reads the same index as 0 = neither, 1 = both, 2 = max, 3 = min,
                        ' matching the gradeline codes.
                        Me.cmb_ProfileMaxMin.SelectedIndex = DataGraphSet.ShowMaxMin
                        Select Case DataGraphSet.ShowAnimationUsing
                            Case 0 : Me.opt_ProfileAnimateNone.Checked = True
                            ' A saved choice of 1 is honoured only when AllStationsInOutput or
                            ' SomeStationsInOutput is True; otherwise the solver option is
                            ' selected instead.
                            Case 1 : If Me.AllStationsInOutput Or Me.SomeStationsInOutput Then
                                    Me.Opt_ProfileAnimateOutput.Checked = True
                                Else
                                    Me.Opt_ProfileAnimateSolver.Checked = True
                                End If
                            Case 2 : Me.Opt_ProfileAnimateSolver.Checked = True
                            ' Unlike the gradeline branch, an unknown value falls back to no
                            ' animation rather than keeping the previous option.
                            Case Else : Me.opt_ProfileAnimateNone.Checked = True
                        End Select
                        Me.chk_ProfileSteadyState.Checked = False    'Default to no show steady state
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                            Me.chk_ProfileSteadyState.Checked = DataGraphSet.ShowSteadyState
                        End If
                    Else
                        ' Steady analysis gets fixed defaults, with max/min index 0 meaning
                        ' neither.
                        Me.chk_ProfileSteadyState.Checked = True
                        Me.cmb_ProfileMaxMin.SelectedIndex = 0
                        Me.opt_ProfileAnimateNone.Checked = True
                    End If

                    'profile filters
                    Me.cmb_ProfilePathType.SelectedIndex = DataGraphSet.PathType    'includes selections for process, pipeline and other

                    'If loading from DB/creating/converting graph list files, priori to V8, the list of pipes is stored by pipe
                    'number, whereas in V8 it is stored by pipe index. Therefore, if not previously converted, tranlate the pipe 
                    'number to pipe index.        
                    If DataGraphSet.Converted = True Then
                        ' The same index-to-number translation as in the gradeline branch, done
                        ' before the station loop so AFTListGetIndex receives pipe numbers.
                        For i As Integer = 0 To DataGraphSet.List1.Count - 1
                            DataGraphSet.List1(i) = PipeObj(DataGraphSet.List1(i)).Number
                        Next
                    End If

                    'clearing the checks in the grid
                    For n As Integer = 0 To Me.chklst_ProfilePipes.Items.Count - 1 'first clears out the checkboxes, CTS2-91
                        Me.chklst_ProfilePipes.SetItemChecked(CInt(n), False)
                    Next

                    'population the scenarios select
                    ScenarioIDXsSelected(FormUsageType).Clear() 'clear out current value of scenario selected boxes (other than just defaulting to current when loading)
                    ' The scenario selection is cleared first so scenarios from a previous graph
                    ' do not carry over. It is filled only when more than one scenario was saved;
                    ' with zero or one, it stays empty and the label reads "Current Only".
                    If DataGraphSet.Scenarios.Count > 1 Then
                        For Each iScenario As Integer In DataGraphSet.Scenarios
                            ScenarioIDXsSelected(FormUsageType).Add(iScenario)
                        Next
                        ' Shows the count rather than names, e.g. three saved scenarios give "3
                        ' Scenarios".
                        lbl_ProfileScenario.Text = ScenarioIDXsSelected(FormUsageType).Count & " Scenarios"
                    Else
                        lbl_ProfileScenario.Text = "Current Only"
                    End If

                    'add stations
                    Dim StationErr As Boolean = False
                    For Each s1 As String In DataGraphSet.List1
                        Try
                            ' StationErr records any entry that cannot be placed, either because
                            ' AFTListGetIndex returns -1 or because CInt or SetItemChecked throws.
                            ' It does not stop the loop.
                            Dim SelectIndex As Integer = Me.chklst_ProfilePipes.AFTListGetIndex(CInt(s1))
                            If SelectIndex = -1 Then
                                StationErr = True
                            Else
                                Me.chklst_ProfilePipes.SetItemChecked(SelectIndex, True)
                            End If
                        Catch ex As Exception
                            StationErr = True
                        End Try
                    Next

                    ' If output animation was chosen but a saved station could not be placed, the
                    ' form switches to solver animation, then clears and re-applies all checks
                    ' from List1, so the checks are set against the list as it stands after that
                    ' option change. Entries still not found are skipped silently this time.
                    If Opt_ProfileAnimateOutput.Checked And StationErr Then ' use the selected pipes.
                        Opt_ProfileAnimateSolver.Checked = True
                        For n As Integer = 0 To Me.chklst_ProfilePipes.Items.Count - 1 'first clears out the checkboxes, CTS2-91
                            Me.chklst_ProfilePipes.SetItemChecked(CInt(n), False)
                        Next
                        For Each s1 As String In DataGraphSet.List1
                            Try
                                Me.chklst_ProfilePipes.SetItemChecked(Me.chklst_ProfilePipes.AFTListGetIndex(CInt(s1)), True)
                            Catch ex As Exception
                                'NOP
                            End Try
                        Next
                    End If

                    ' Clears every grid check from row 1; a row that fails is skipped so the
                    ' remaining rows still clear.
                    For i As Integer = 1 To Me.GRD_ProfilePipes.Rows - 1
                        Try
                            Me.GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, CInt(i), 0) = CheckEnum.Unchecked
                        Catch ex As Exception
                            'NOP
                        End Try
                    Next

                    ' A List2 entry may carry extra columns separated by tabs: "P3", tab, "10",
                    ' tab, "20" checks the row whose column-1 text is "P3", writes "10" into
                    ' column 2 and "20" into column 3. An entry with fewer fields fills only the
                    ' columns present.
                    For Each s1 As String In DataGraphSet.List2
                        If s1.Contains(ControlChars.Tab) Then
                            Dim s1Array() As String = s1.Split(ControlChars.Tab)
                            For i As Integer = 0 To Me.GRD_ProfilePipes.Rows - 1
                                If Me.GRD_ProfilePipes.TextMatrix(i, 1).ToUpper.Trim = s1Array(0).ToUpper.Trim Then
                                    Me.GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, CInt(i), 0) = CheckEnum.Checked
                                    If s1Array.Length > 1 Then Me.GRD_ProfilePipes.Cell(CellPropertySettings.flexcpText, i, 2) = s1Array(1)
                                    If s1Array.Length > 2 Then Me.GRD_ProfilePipes.Cell(CellPropertySettings.flexcpText, i, 3) = s1Array(2)
                                End If
                            Next
                        Else
                            ' A plain entry only sets the check; columns 2 and 3 keep whatever
                            ' SetupProfileGrid put there.
                            For i As Integer = 0 To Me.GRD_ProfilePipes.Rows - 1
                                If Me.GRD_ProfilePipes.TextMatrix(i, 1).ToUpper.Trim = s1.ToUpper.Trim Then
                                    Me.GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, CInt(i), 0) = CheckEnum.Checked
                                End If
                            Next
                        End If
                    Next

                    'parameters
                    Try    'setting the selected parameters
                        ' Parameters(0) is the Y1 parameter. An empty Parameters list throws here
                        ' and the Catch skips the whole parameter block, leaving both combos as
                        ' they were.
                        cmb_ProfileParameters.AFTListSetSelectedItem(CInt(DataGraphSet.Parameters(0)), True)
                        If DataGraphSet.Parameters.Count > 1 Then
                            cmb_ProfileParametersY2.AFTListSetSelectedItem(CInt(DataGraphSet.Parameters(1)), True)
                        Else
                            ' With a single saved parameter, Y2 is set to -1 and
                            ' lbl_ProfileParameter is collapsed; a saved second parameter is
                            ' applied as it stands.
                            cmb_ProfileParametersY2.AFTListSetSelectedItem(-1, True)
                            Me.lbl_ProfileParameter.AFTCollapse = True
                        End If
                    Catch ex As Exception
                        'NOP
                    End Try

                    chk_ProfileDesignAlerts.Checked = DataGraphSet.ShowDesignAlerts

                    ' Axis units follow the same number-or-name rule as in the gradeline branch.
                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_ProfileXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_ProfileXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_ProfileYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_ProfileYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                    ' As for the gradeline: FlowType 0 takes the time units from
                    ' COMPDATA.TransientControl, other values are a direct index.
                    If DataGraphSet.FlowType = 0 Then
                        Me.cmb_ProfileAnimationTimeUnits.AFTListSetSelectedItem(COMPDATA.TransientControl.TimeUnits, True)
                    Else
                        Me.cmb_ProfileAnimationTimeUnits.SelectedIndex = DataGraphSet.FlowType
                    End If

                    'Multi parms to be the main repository for graph information
                    If DataGraphSet.Multiparams.Count = 0 Then
                        'parmeters:
                        '	y1    - a number that supports "toparameterstring()" 
                        '	y1Show
                        '	y1Units - a string, must include the units when available.
                        '	y1DesignAlerts - a boolean
                        '	y1SteadyState - a boolean
                        '	y1Maximum - a boolean
                        '	y1Minimum - a boolean
                        '	y2 - a number that supports "toparameterstring()" 
                        '	y2Show
                        '	y2Units - a string, must include the units when available.
                        '	y2DesignAlerts - a boolean
                        '	y2SteadyState - a boolean
                        '	y2Maximum - a boolean
                        '	y2Minimum - a boolean
                        Dim multi = New GraphMultiParms()
                        'Y1
                        multi.Y1 = cmb_ProfileParameters.AFTListSelectedValue()
                        ' This default entry is built only when no Multiparams were saved, and it
                        ' reads the control values set above, so those steps must stay ahead of
                        ' this block. Both axes start shown.
                        multi.Y1Show = True
                        multi.Y1Units = cmb_ProfileYUnits.AFTListSelectedNameText()
                        multi.Y1DesignAlerts = chk_ProfileDesignAlerts.Checked
                        multi.Y1SteadyState = chk_ProfileSteadyState.Checked
                        ' Max/min index to flags: 0 neither, 1 both, 2 max only, 3 min only. An
                        ' index outside 0 to 3, such as -1, matches no case and leaves both flags
                        ' as GraphMultiParms creates them.
                        Select Case cmb_ProfileMaxMin.SelectedIndex
                            Case 0 : multi.Y1Maximum = False : multi.Y1Minimum = False
                            Case 1 : multi.Y1Maximum = True : multi.Y1Minimum = True
                            Case 2 : multi.Y1Maximum = True : multi.Y1Minimum = False
                            Case 3 : multi.Y1Maximum = False : multi.Y1Minimum = True
                        End Select
                        'Y2
                        multi.Y2 = cmb_ProfileParametersY2.AFTListSelectedValue()
                        ' Y2 takes the same design-alert, steady-state and max/min settings as Y1;
                        ' only the parameter and units differ, and the Y2 units come from
                        ' cmb_ProfileY2Units, which this routine does not set, so they are
                        ' whatever that combo already holds.
                        multi.Y2Show = True
                        multi.Y2Units = cmb_ProfileY2Units.AFTListSelectedNameText()
                        multi.Y2DesignAlerts = chk_ProfileDesignAlerts.Checked
                        multi.Y2SteadyState = chk_ProfileSteadyState.Checked
                        Select Case cmb_ProfileMaxMin.SelectedIndex
                            Case 0 : multi.Y2Maximum = False : multi.Y2Minimum = False
                            Case 1 : multi.Y2Maximum = True : multi.Y2Minimum = True
                            Case 2 : multi.Y2Maximum = True : multi.Y2Minimum = False
                            Case 3 : multi.Y2Maximum = False : multi.Y2Minimum = True
                        End Select
                        ' Adding the default here means SetGraphs below receives at least one
                        ' entry.
                        DataGraphSet.Multiparams.Add(multi)
                    End If

                    'set the parameter tree with the graph settings
                    tvw_ProfileParameters.SetGraphs(DataGraphSet.Multiparams)

                Case formusageEnum.formusageGraphSlurrySystemCurve

                    ' Slurry system curves select a single flow parameter and a single pressure
                    ' parameter, taken from List1 and Parameters.
                    Me.tab_Specs.SelectedTabPage = Me.tab_SlurrySystem

                    ' DataPointPerCurve is written as combo text rather than selected from the
                    ' list, so a count not among the items still shows.
                    Me.cmb_SlurryDataPoints.Text = CStr(DataGraphSet.DataPointPerCurve)

                    ' The two check boxes reuse DataGraphSet fields named for pump curves:
                    ' ShowIndividualPumpCurves drives the water-curve box and ShowEfficiencyCurve
                    ' the pump-curve box.
                    Me.chk_SlurryShowWaterCurve.Checked = DataGraphSet.ShowIndividualPumpCurves
                    Me.chk_SlurryShowPumpCurve.Checked = DataGraphSet.ShowEfficiencyCurve

                    'only one flow and one pressure parameter may be selected for slurry system curves

                    For Each s1 As String In DataGraphSet.List1
                        ' Only the first entry of List1 and of Parameters is used; Exit For stops
                        ' after one. There is no Try here, so a non-numeric entry ends the whole
                        ' load through the Catch.
                        Me.cmb_SlurryFlowParameter.SelectedIndex = Me.cmb_SlurryFlowParameter.AFTListGetIndex(CInt(s1))
                        Exit For
                    Next
                    For Each s1 As String In DataGraphSet.Parameters
                        Me.cmb_SlurryPressureParameter.SelectedIndex = Me.cmb_SlurryPressureParameter.AFTListGetIndex(CInt(s1))
                        Exit For
                    Next


                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_SlurryXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_SlurryXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_SlurryYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_SlurryYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                    ' CStr formats the saved numbers in the current culture's number format.
                    Me.txt_SlurryStart.Text = CStr(DataGraphSet.FlowRateStart)
                    Me.txt_SlurryEnd.Text = CStr(DataGraphSet.FlowRateEnd)

                Case formusageEnum.formusageGraphSolutions
                    Me.tab_Specs.SelectedTabPage = Me.tab_Solutions

                    ' ComponentsFilter both sets the combo and decides below whether List1 entries
                    ' are treated as pipes (0) or junctions (any other value).
                    Me.cmb_SolutionsComponentsFilter.SelectedIndex = DataGraphSet.ComponentsFilter

                    'loading components selected
                    If DataGraphSet.Converted = True Then
                        ' For a converted graph each entry is used as an index into the pipe or
                        ' junction collection and replaced by that object's Number, e.g. "2" with
                        ' filter 1 becomes JctObj(2).Number.
                        If DataGraphSet.ComponentsFilter = 0 Then
                            For i As Integer = 0 To DataGraphSet.List1.Count - 1
                                DataGraphSet.List1(i) = CODEBASE.PipeObj(CInt(DataGraphSet.List1(i))).Number
                            Next
                        Else
                            For i As Integer = 0 To DataGraphSet.List1.Count - 1
                                DataGraphSet.List1(i) = CODEBASE.JctObj(CInt(DataGraphSet.List1(i))).Number
                            Next
                        End If
                    End If
                    For i As Integer = 0 To Me.chklst_SolutionsComponents.Items.Count - 1
                        Me.chklst_SolutionsComponents.SetItemChecked(i, False)
                    Next
                    For Each s1 As String In DataGraphSet.List1
                        Try
                            Me.chklst_SolutionsComponents.SetItemChecked(Me.chklst_SolutionsComponents.AFTListGetIndex(CInt(s1)), True)
                        Catch ex As Exception
                            'NOP
                        End Try
                    Next

                    'loading parameters filter
                    Me.cmb_SolutionsParameter.SelectedIndex = DataGraphSet.ParameterFilter

                    'loading parameters selected
                    For i As Integer = 0 To Me.chklst_SolutionsParameters.Items.Count - 1
                        Me.chklst_SolutionsParameters.SetItemChecked(i, False)
                    Next
                    For Each s1 As String In DataGraphSet.Parameters
                        Try
                            ' Each loadable parameter also becomes the selected item, so after the
                            ' loop the selection rests on the last entry of Parameters that was
                            ' found; an unfound entry throws at SetItemChecked first and does not
                            ' move it.
                            Me.chklst_SolutionsParameters.SetItemChecked(Me.chklst_SolutionsParameters.AFTListGetIndex(CInt(s1)), True)
                            Me.chklst_SolutionsParameters.SelectedIndex = Me.chklst_SolutionsParameters.AFTListGetIndex(CInt(s1))
                        Catch ex As Exception
                            'NOP
                        End Try
                    Next

                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_SolutionsXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_SolutionsXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_SolutionsYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_SolutionsYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                Case formusageEnum.formusageGraphSystemCurve
                    Me.tab_Specs.SelectedTabPage = Me.tab_SystemCurve

                    ' FlowType, PressureType and SearchMethod are direct combo indexes; an
                    ' out-of-range value throws and ends the load through the Catch.
                    Me.cmb_SystemFlowType.SelectedIndex = DataGraphSet.FlowType
                    Me.cmb_SystemPressureType.SelectedIndex = DataGraphSet.PressureType
                    Me.cmb_SystemSearchMethod.SelectedIndex = DataGraphSet.SearchMethod
                    Me.txt_SystemFlowStart.Text = CStr(DataGraphSet.FlowRateStart)
                    Me.txt_SystemFlowEnd.Text = CStr(DataGraphSet.FlowRateEnd)
                    For Each s1 As String In DataGraphSet.List1
                        ' Every List1 entry is applied to the same junction combo in stored order;
                        ' CInt of a non-numeric entry ends the load through the Catch.
                        Me.cmb_SystemJunctions.AFTListSetSelectedItem(CInt(s1), True)
                    Next
                    Me.chk_SystemValveStateChanges.Checked = DataGraphSet.AllowValveStateChanges
                    ' DataPointPerCurve is selected as a list item here, unlike the slurry and
                    ' pump-system branches, which write it as text.
                    Me.cmb_SystemDataPoints.AFTListSetSelectedItem(DataGraphSet.DataPointPerCurve, True)

                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_SystemXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_SystemXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_SystemYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_SystemYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                Case formusageEnum.formusagePumpSystemCurve

                    Me.tab_Specs.SelectedTabPage = Me.tab_PvS
                    ' CurveType is applied and its change handler is called directly, with no
                    ' sender or event arguments, so whatever that handler updates is in place
                    ' before the flow, pressure and pump lists are set.
                    Me.cmb_PvSCurveType.SelectedIndex = DataGraphSet.CurveType
                    Me.cmb_PvSCurveType_SelectedIndexChanged(Nothing, Nothing)
                    Me.cmb_PVSFlowType.SelectedIndex = DataGraphSet.FlowType
                    Me.cmb_PvSPressureType.SelectedIndex = DataGraphSet.PressureType

                    Dim loadSinglePumps As Boolean
                    ' loadSinglePumps is True only when no MultiPumps were saved; in that case the
                    ' pump entries below are also passed to SetMultiPumpItem.
                    If DataGraphSet.MultiPumps.Count > 0 Then
                        loadSinglePumps = False
                    Else
                        loadSinglePumps = True
                    End If

                    ' Separates a junction tag from a group value in List1 and List2 entries; the
                    ' one-character string splits on the caret.
                    Const DelimitrStr As String = "^"

                    For Each s1 As String In DataGraphSet.List1
                        If s1.Contains(DelimitrStr) Then
                            ' "12^2" gives tag 12 and group "2": the pump whose junction tag is 12
                            ' gets GroupSelected = "2", the single-pump list selects 12, and
                            ' SetMultiPumpItem(12) runs when no MultiPumps were saved. There is no
                            ' Try, so a bad tag ends the whole load.
                            Dim s1Array() As String = s1.Split(DelimitrStr)
                            Dim idx = GetPumpDataIndexFromJctTag(CInt(s1Array(0)))
                            PumpData(idx).GroupSelected = s1Array(1)
                            Me.lst_PvSSinglePumps.AFTListSetSelectedItem(CInt(Val(s1Array(0))), True)
                            If loadSinglePumps Then SetMultiPumpItem(CInt(s1Array(0)))
                        Else
                            ' Val reads the leading number of the entry, so "12" and "12 " both
                            ' give 12 before CInt.
                            Me.lst_PvSSinglePumps.AFTListSetSelectedItem(CInt(Val(s1)), True) 'loads single pump selection in listbox
                        End If
                    Next

                    For i As Integer = 0 To Me.chklst_PvSMultiplePumps.Items.Count - 1
                        Me.chklst_PvSMultiplePumps.SetItemChecked(i, False)
                    Next
                    ' For curve types 1 and 2 with no saved MultiPumps, the multi-pump data is
                    ' cleared and SetMultiPumpItem(0) is called before List2 is read; the same
                    ' call is repeated after the List2 loop.
                    If DataGraphSet.CurveType > 0 And DataGraphSet.CurveType < 3 And loadSinglePumps Then ' null multipumps if the curvetype is not saved
                        DataGraphSet.MultiPumps.Clear()
                        SetMultiPumpItem(0)
                    End If
                    For Each s1 As String In DataGraphSet.List2
                        If s1.Contains(DelimitrStr) Then
                            Dim s1Array() As String = s1.Split(DelimitrStr)
                            Dim idx = GetPumpDataIndexFromJctTag(CInt(s1Array(0)))
                            PumpData(idx).GroupSelected = s1Array(1)
                            ' GroupSelected is set before the list check, so a tag missing from
                            ' the multiple-pump list still updates PumpData.
                            Dim lstIdx As Integer = Me.chklst_PvSMultiplePumps.AFTListGetIndex(CInt(Val(s1Array(0))))
                            If lstIdx > -1 Then Me.chklst_PvSMultiplePumps.SetItemChecked(lstIdx, True)
                            If loadSinglePumps Then SetMultiPumpItem(CInt(s1Array(0)))
                        Else
                            ' Like the delimited branch above, a plain entry that is not in the
                            ' list is skipped.
                            Dim lstIdx As Integer = Me.chklst_PvSMultiplePumps.AFTListGetIndex(CInt(Val(s1)))
                            If lstIdx > -1 Then Me.chklst_PvSMultiplePumps.SetItemChecked(lstIdx, True) ' load multipump selection
                        End If
                    Next
                    If DataGraphSet.CurveType > 0 And DataGraphSet.CurveType < 3 And loadSinglePumps Then
                        SetMultiPumpItem(0) ' UnCheck all multipumps below
                    End If

                    'loading control valves
                    For i As Integer = 0 To Me.chklst_PvSControlValves.Items.Count - 1
                        Me.chklst_PvSControlValves.SetItemChecked(i, False)
                    Next
                    For Each s1 As String In DataGraphSet.List3
                        Try
                            ' Control valves follow the same clear-then-check pattern; unreadable
                            ' or unlisted entries are skipped.
                            Me.chklst_PvSControlValves.SetItemChecked(Me.chklst_PvSControlValves.AFTListGetIndex(CInt(s1)), True)
                        Catch ex As Exception
                            'nop
                        End Try
                    Next

                    ' Called directly once all pump and valve checks are in place, so it sees the
                    ' final checked state.
                    chklst_PvSMultiplePumps_SelectedIndexChanged(Nothing, Nothing)

                    Me.chk_PvSValveStateChanges.Checked = DataGraphSet.AllowValveStateChanges
                    Me.cmb_PvSGenerationMethod.SelectedIndex = DataGraphSet.GenerationMethod

                    ' Pump display options
                    Me.chk_PvSShowIndividualPumpCurves.Checked = DataGraphSet.ShowIndividualPumpCurves
                    Me.chk_PvSShowCompositePumpCurves.Checked = DataGraphSet.ShowAllCompositeCombinations
                    Me.chk_PvSShowCompositeEfficiencyCurve.Checked = DataGraphSet.ShowEfficiencyCurve

                    'solution technique
                    Me.cmb_PvSDataPoints.Text = CStr(DataGraphSet.DataPointPerCurve)

                    'axis units
                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_PvSXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_PvSXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_PvSYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_PvSYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                    'Flow range
                    If DataGraphSet.FlowRateAuto Then
                        ' FlowRateAuto picks automatic or user range; the start and end text are
                        ' restored either way, so choosing the user option later shows the saved
                        ' numbers.
                        Me.opt_PvSFlowRangeAutomatic.Checked = True
                    Else
                        Me.opt_PvSFlowRangeUser.Checked = True
                    End If
                    Me.txt_PvSFlowStart.Text = CStr(DataGraphSet.FlowRateStart)
                    Me.txt_PvSFlowEnd.Text = CStr(DataGraphSet.FlowRateEnd)

                    'pressure correction
                    Me.tvw_PVSMultiPump.loadPumps(DataGraphSet.MultiPumps)

                    ' Both boxes are cleared first because PORAOR sets only the ones it names: 1 =
                    ' POR, 2 = AOR, 3 = both, any other value leaves both cleared.
                    Me.chk_PVSPOR.Checked = False
                    Me.chk_PVSAOR.Checked = False

                    Select Case DataGraphSet.PORAOR
                        Case 1
                            Me.chk_PVSPOR.Checked = True
                        Case 2
                            Me.chk_PVSAOR.Checked = True
                        Case 3
                            Me.chk_PVSPOR.Checked = True
                            Me.chk_PVSAOR.Checked = True
                    End Select

                Case formusageEnum.formusageTransientWHForceData

                    Me.tab_Specs.SelectedTabPage = Me.tab_Forces

                    'begin with all checkboxes cleared
                    Me.BTN_SelectGridPair_None_Click(Nothing, Nothing)

                    'population the scenarios select
                    ScenarioIDXsSelected(FormUsageType).Clear() 'clear out current value of scenario selected boxes (other than just defaulting to current when loading)
                    ' The same scenario rule as in the profile branch: more than one saved
                    ' scenario fills the selection, otherwise the label reads "Current Only".
                    If DataGraphSet.Scenarios.Count > 1 Then
                        For Each iScenario As Integer In DataGraphSet.Scenarios
                            ScenarioIDXsSelected(FormUsageType).Add(iScenario)
                        Next
                        lbl_ForcesScenario.Text = ScenarioIDXsSelected(FormUsageType).Count & " Scenarios"
                    Else
                        lbl_ForcesScenario.Text = "Current Only"
                    End If
                    For Each s1 As String In DataGraphSet.List1
                        For i As Integer = 1 To Me.GRD_ForcesGraphData.Rows - 1
                            ' A grid row is checked when either its RowData or its column-1 text
                            ' equals the entry, so both index-style and name-style entries load;
                            ' only the first matching row is checked for each entry, and row 0 is
                            ' not scanned.
                            If Me.GRD_ForcesGraphData.RowData(i).ToString = s1 Or Me.GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpText, i, 1).ToString = s1 Then 'data stored by index but graph list is deafulting to name for display.
                                CType(Me.GRD_ForcesGraphData, C1FlexGridBase).SetCellCheck(i, 0, CheckEnum.Checked)
                                Exit For
                            End If
                        Next
                    Next

                    ' Called only after every saved grid check is set.
                    SetForceCheckList()

                    'setting the time
                    If DataGraphSet.FlowRateAuto Then
                        ' Here FlowRateAuto and FlowRateStart/FlowRateEnd carry the time range:
                        ' True selects all times, and the start and stop boxes are filled
                        ' regardless.
                        Me.opt_StartStoptimeForce_AllTimes.Checked = True
                    Else
                        Me.opt_StartStoptimeForce_UserSpecified.Checked = True
                    End If
                    Me.txt_StartTimeForce.Text = CStr(DataGraphSet.FlowRateStart)
                    Me.txt_Stoptimeforce.Text = CStr(DataGraphSet.FlowRateEnd)

                    'components filter is used as an indicator of what components are selected
                    Me.chk_ForcesComponentsMomentum.Checked = DataGraphSet.ShowDesignAlerts    'ShowMomentum
                    Me.chk_ForcesComponentsFriction.Checked = DataGraphSet.ShowSteadyState    'Showfriction

                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_XUnits_Forces.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_XUnits_Forces.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_YUnits_Forces.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_YUnits_Forces.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                    Try
                        ' Y2 units are reset to -1 first, then set from List2(0) when present; a
                        ' non-numeric List2(0) is swallowed and Y2 stays at -1.
                        Me.cmb_YUnits_ForcesY2.AFTListSetSelectedItem(-1, True)
                        If DataGraphSet.List2.Count > 0 Then
                            Me.cmb_YUnits_ForcesY2.AFTListSetSelectedItem(CInt(DataGraphSet.List2(0)), True)
                        End If
                    Catch ex As Exception
                        'NOP
                    End Try

                Case formusageEnum.formusageTransientWHJctData

                    ' Layout of both lists is suspended while junctions are added one at a time
                    ' and resumed after the loop.
                    Me.lst_TransientJunctionsSelect.SuspendLayout()
                    Me.lst_TransientJunctions.SuspendLayout()

                    'population the scenarios select
                    ScenarioIDXsSelected(FormUsageType).Clear() 'clear out current value of scenario selected boxes (other than just defaulting to current when loading)
                    ' The same scenario rule as in the profile branch.
                    If DataGraphSet.Scenarios.Count > 1 Then
                        For Each iScenario As Integer In DataGraphSet.Scenarios
                            ScenarioIDXsSelected(FormUsageType).Add(iScenario)
                        Next
                        lbl_TransientJunctionsScenario.Text = ScenarioIDXsSelected(FormUsageType).Count & " Scenarios"
                    Else
                        lbl_TransientJunctionsScenario.Text = "Current Only"
                    End If

                    Me.tab_Specs.SelectedTabPage = Me.tab_TransientJct

                    'reset the list
                    Me.lst_TransientJunctions.BindStart()
                    ' BindStart followed at once by BindEnd resets the selected-junction list
                    ' before entries are added; Tag is reset to an empty string as well.
                    Me.lst_TransientJunctions.BindEnd()
                    Me.lst_TransientJunctions.Tag = ""

                    'load data
                    For Each s1 As String In DataGraphSet.List1
                        ' Each entry is loaded by selecting it in the source list and invoking the
                        ' add-button handler, so saved junctions go through the same path as a
                        ' user click. There is no Try, so a non-numeric entry ends the load.
                        Me.lst_TransientJunctionsSelect.SelectedIndex = Me.lst_TransientJunctionsSelect.AFTListGetIndex(CInt(s1))
                        BTN_AddJunction_Click(Nothing, Nothing)
                    Next

                    ' Select first junction in list if one is available
                    If lst_TransientJunctionsSelect.Items.Count > 0 Then
                        ' After the adds, the source list's selection moves to its first item
                        ' instead of resting on the last junction added.
                        lst_TransientJunctionsSelect.SelectedIndex = 0
                    End If

                    Me.lst_TransientJunctionsSelect.ResumeLayout()
                    Me.lst_TransientJunctions.ResumeLayout()

                    'setting the flow rate option (time range) -- graphs previous to V8 stored the user-specified time in the FlowRate start/end properties, so using those here for backwards compatabiliy
                    If DataGraphSet.FlowRateAuto Then
                        Me.opt_TransientJunctionsTimeAllTimes.Checked = True
                    Else
                        Me.opt_TransientJunctionsTimeUserSpecified.Checked = True
                    End If
                    Me.txt_TransientJunctionsStartTime.Text = CStr(DataGraphSet.FlowRateStart)
                    Me.txt_TransientJunctionsStoptime.Text = CStr(DataGraphSet.FlowRateEnd)

                    Try
                        Me.cmb_TransientJunctionsParameter.AFTListSetSelectedItem(CInt(DataGraphSet.Parameters(0)), True)
                        If DataGraphSet.Parameters.Count > 1 Then
                            ' Parameters(1) of -1 means no second parameter, so the Y1 label is
                            ' collapsed; the stored entry is compared with -1 as a number.
                            If DataGraphSet.Parameters(1) = -1 Then
                                Me.lbl_TransientJunctionsParameterY1.AFTCollapse = True
                            Else
                                Me.lbl_TransientJunctionsParameterY1.AFTCollapse = False
                            End If
                            Me.cmb_TransientJunctionsParameterY2.AFTListSetSelectedItem(CInt(DataGraphSet.Parameters(1)), True)
                        Else
                            ' With only one saved parameter, the Y2 combo is set to index 0 and
                            ' the Y1 label is collapsed. An empty Parameters list throws at
                            ' Parameters(0) and skips this whole block.
                            Me.cmb_TransientJunctionsParameterY2.SelectedIndex = 0
                            Me.lbl_TransientJunctionsParameterY1.AFTCollapse = True
                        End If
                    Catch ex As Exception
                    End Try

                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_TransientJunctionsXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_TransientJunctionsXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_TransientJunctionsYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_TransientJunctionsYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If
                    Try
                        If DataGraphSet.List2.Count > 0 Then
                            ' List2(0), when present, holds the Y2 units as a number; a failure
                            ' leaves the Y2 units combo as it was.
                            Me.cmb_TransientJunctionsY2Units.AFTListSetSelectedItem(CInt(DataGraphSet.List2(0)), True)
                        End If
                    Catch ex As Exception
                        'NOP
                    End Try

                    'ckecks
                    Me.chk_TransientJunctionsDesignAlerts.Checked = DataGraphSet.ShowDesignAlerts

                    ' Multi parms to be the main repository for graph information
                    ' Data in this routine comes in using LIST1, LIST2 and PARAMETERS for the information.
                    If DataGraphSet.Multiparams.Count = 0 Or Me.lst_TransientJunctions.Items.Count = 0 Then
                        ' Unlike the other branches, Multiparams is rebuilt also when no junction
                        ' made it into the list, and it is cleared first, so saved entries are
                        ' replaced by a single Y1 entry taken from the controls just set.
                        Dim multi = New GraphMultiParms()
                        'Y1
                        multi.Y1 = cmb_TransientJunctionsParameter.AFTListSelectedValue()
                        multi.Y1Show = True
                        multi.Y1Units = cmb_TransientJunctionsYUnits.AFTListSelectedNameText()
                        multi.Y1DesignAlerts = chk_TransientJunctionsDesignAlerts.Checked
                        DataGraphSet.Multiparams.Clear()
                        DataGraphSet.Multiparams.Add(multi)
                    End If

                    'set the parameter tree with the graph settings
                    tvw_TransientJunctionParameters.SetGraphs(DataGraphSet.Multiparams)

                Case formusageEnum.formusageTransientWHPipeData

                    Me.tab_Specs.SelectedTabPage = Me.tab_TransientPipe

                    ' The list is suspended and reset, then ConvertPipeList runs before List1 is
                    ' parsed, so the entries read below are in the form it leaves.
                    Me.lst_TransientPipeSections.SuspendLayout()
                    Me.lst_TransientPipeSections.BindStart() 'reset the list
                    Me.lst_TransientPipeSections.BindEnd() 'reset the list

                    ConvertPipeList()

                    'population the scenarios select
                    ScenarioIDXsSelected(FormUsageType).Clear() 'clear out current value of scenario selected boxes (other than just defaulting to current when loading)
                    If DataGraphSet.Scenarios.Count > 1 Then
                        For Each iScenario As Integer In DataGraphSet.Scenarios
                            ScenarioIDXsSelected(FormUsageType).Add(iScenario)
                        Next
                        lbl_TransientPipeScenarios.Text = ScenarioIDXsSelected(FormUsageType).Count & " Scenarios"
                    Else
                        lbl_TransientPipeScenarios.Text = "Current Only"
                    End If
                    For Each s1 As String In DataGraphSet.List1
                        Try
                            ' Entry layout: two-character prefix, six-digit pipe tag, optional
                            ' suffix. For "AB000042-1": prefix "AB", tag 42, suffix "-1";
                            ' PipeIndexFromTag(42) is padded to six digits, e.g. 7 becomes
                            ' "000007", and the tree node tagged "AB000007-1" is looked up.
                            ' Entries shorter than eight characters throw and are skipped.
                            Dim i As Integer = CInt(s1.Substring(2, 6))
                            Dim s2 As String = s1.Substring(0, 2)
                            Dim s3 = ""
                            If s1.Length > 8 Then
                                s3 = s1.Substring(8)
                            End If
                            Dim src As String = Format(WORKMOD.PipeIndexFromTag(i), "000000")
                            Dim tvnode = CommonControls.FindTreeNodebyTag(Me.TVW_TransientPipeSelect, s2 & src & s3, False)
                            If tvnode Is Nothing Then
                                'NOP
                            Else
                                ' Only nodes found in the selection tree are added; entries with
                                ' no matching node are dropped without a message.
                                Me.AddNode(tvnode, Me.lst_TransientPipeSections)
                            End If
                        Catch ex As Exception
                            'nop
                        End Try
                    Next

                    ' Select first pipe/section in list if one is available
                    If lst_TransientPipeSections.Items.Count > 0 Then
                        lst_TransientPipeSections.SelectedIndex = 0
                    End If

                    Me.lst_TransientPipeSections.ResumeLayout()

                    'print or graph  -- graphs previous to V8 stored the user-specified time in the FlowRate start/end properties, so using those here for backwards compatabiliy
                    If DataGraphSet.FlowRateAuto Then
                        Me.opt_TransientPipeStartStoptimeAllTimes.Checked = True
                    Else
                        Me.opt_TransientPipeStartStoptimeUserSpecified.Checked = True
                    End If
                    Me.txt_TransientPipeStartTime.Text = CStr(DataGraphSet.FlowRateStart)
                    Me.txt_TransientPipeStoptime.Text = CStr(DataGraphSet.FlowRateEnd)

                    Try
                        ' The same Y1/Y2 rule as for junctions, except that with one parameter the
                        ' Y2 combo is set to -1 instead of index 0.
                        Me.cmb_TransientPipeParameters.AFTListSetSelectedItem(CInt(DataGraphSet.Parameters(0)), True)
                        If DataGraphSet.Parameters.Count > 1 Then
                            If DataGraphSet.Parameters(1) = -1 Then
                                Me.lbl_TransientPipeParameterY1.AFTCollapse = True
                            Else
                                Me.lbl_TransientPipeParameterY1.AFTCollapse = False
                            End If
                            Me.cmb_TransientPipeParametersY2.AFTListSetSelectedItem(CInt(DataGraphSet.Parameters(1)), True)
                        Else
                            Me.cmb_TransientPipeParametersY2.AFTListSetSelectedItem(-1, True)
                            Me.lbl_TransientPipeParameterY1.AFTCollapse = True
                        End If
                    Catch ex As Exception
                    End Try

                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_TransientPipeXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_TransientPipeXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_TransientPipeYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_TransientPipeYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If
                    If DataGraphSet.List2.Count > 0 Then
                        ' List2(0) is passed as stored, without CInt; with no List2 entry, item 0
                        ' is selected.
                        Me.cmb_TransientPipeYUnitsY2.AFTListSetSelectedItem(DataGraphSet.List2(0), True)
                    Else
                        Me.cmb_TransientPipeYUnitsY2.AFTListSetSelectedItem(0, True)   ' Force to NULL 
                    End If

                    Me.CHK_TransientPipeDesignAlerts.Checked = DataGraphSet.ShowDesignAlerts

                    ' Multi parms to be the main repository for graph information
                    ' Data in this routine comes in using LIST1, LIST2 and PARAMETERS for the information.
                    If DataGraphSet.Multiparams.Count = 0 Then
                        ' Built only when no Multiparams were saved; unlike the profile branch,
                        ' only Y1 fields are filled.
                        Dim multi = New GraphMultiParms()
                        'Y1
                        multi.Y1 = cmb_TransientPipeParameters.AFTListSelectedValue()
                        multi.Y1Show = True
                        multi.Y1Units = cmb_TransientPipeYUnits.AFTListSelectedNameText()
                        multi.Y1DesignAlerts = CHK_TransientPipeDesignAlerts.Checked
                        DataGraphSet.Multiparams.Add(multi)
                    End If

                    'set the parameter tree with the graph settings
                    tvw_TransientPipeParameters.SetGraphs(DataGraphSet.Multiparams)

                Case formusageEnum.formusageTransientXTSData

                    Me.tab_Specs.SelectedTabPage = Me.tab_XTS
                    ' PathType is passed here as an item value, not as a direct index as in the
                    ' gradeline and profile branches.
                    Me.cmb_XTSTypes.AFTListSetSelectedItem(DataGraphSet.PathType, True)
                    LST_TransientXTSTypes_SelectedIndexChanged(Nothing, Nothing)   'to dim the areas not to be used

                    For i As Integer = 0 To Me.chklst_XTSObjects.Items.Count - 1
                        Me.chklst_XTSObjects.SetItemChecked(i, False)
                    Next
                    For Each s1 As String In DataGraphSet.List1
                        Try
                            Me.chklst_XTSObjects.SetItemChecked(Me.chklst_XTSObjects.AFTListGetIndex(CInt(s1)), True)
                        Catch ex As Exception
                            'NOP
                        End Try
                    Next

                    'setting the time
                    If DataGraphSet.FlowRateAuto Then
                        Me.opt_XTSTimeRange_AllTimes.Checked = True
                    Else
                        Me.opt_XTSTimeRange_UserSpecified.Checked = True
                    End If
                    Me.txt_XTSTimeRangeStart.Text = CStr(DataGraphSet.FlowRateStart)
                    Me.txt_XTSTimeRangeStop.Text = CStr(DataGraphSet.FlowRateEnd)


                    'setting the parameters 

                    Me.cmb_XTSParameterFilter.SelectedIndex = DataGraphSet.ParameterFilter
                    ' The filter is applied and its handler run before cmb_XTSParameterY is set,
                    ' so the parameter combo reflects the saved filter when the saved parameter is
                    ' selected.
                    Me.cmb_XTSParameterFilter_SelectedIndexChanged(Nothing, Nothing)
                    For Each s1 As String In DataGraphSet.Parameters
                        Me.cmb_XTSParameterY.AFTListSetSelectedItem(CInt(s1), True) 'only one allowed.
                        Exit For
                    Next

                    If IsNumeric(DataGraphSet.XUnits) Then
                        Me.cmb_XTSXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        Me.cmb_XTSXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If

                    If IsNumeric(DataGraphSet.YUnits) Then
                        Me.cmb_XTSYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        Me.cmb_XTSYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                    ' Multi parms to be the main repository for graph information
                    ' Data in this routine comes in using LIST1, LIST2 and PARAMETERS for the information.
                    If DataGraphSet.Multiparams.Count = 0 Then
                        ' As for pipe data: a default Y1-only entry is added when none was saved.
                        Dim multi = New GraphMultiParms()
                        'Y1
                        multi.Y1 = cmb_XTSParameterY.AFTListSelectedValue()
                        multi.Y1Show = True
                        multi.Y1Units = cmb_XTSYUnits.AFTListSelectedNameText()
                        DataGraphSet.Multiparams.Add(multi)
                    End If

                    'set the parameter tree with the graph settings
                    tvw_XTSParameters.SetGraphs(DataGraphSet.Multiparams)

                Case formusageEnum.formusagePFA

                    Me.tab_Specs.SelectedTabPage = Me.tab_PFA

                    Me.lst_PFAPipeStationSelected.SuspendLayout()

                    Me.lst_PFAPipeStationSelected.BindStart() 'reset the list
                    Me.lst_PFAPipeStationSelected.BindEnd() 'reset the list

                    ConvertPipeList()

                    ' Uses the same entry layout and tag-to-index lookup as the pipe-data branch,
                    ' searched in tvw_PFAPipeStationSelect instead.
                    For Each s1 As String In DataGraphSet.List1
                        Try
                            Dim i As Integer = CInt(s1.Substring(2, 6))
                            Dim s2 As String = s1.Substring(0, 2)
                            Dim s3 = ""
                            If s1.Length > 8 Then
                                s3 = s1.Substring(8)
                            End If
                            Dim src As String = Format(WORKMOD.PipeIndexFromTag(i), "000000")
                            Dim tvnode = CommonControls.FindTreeNodebyTag(Me.tvw_PFAPipeStationSelect, s2 & src & s3, False)
                            If tvnode Is Nothing Then
                                'NOP
                            Else
                                Me.AddNode(tvnode, Me.lst_PFAPipeStationSelected)
                            End If
                        Catch ex As Exception
                            'nop
                        End Try
                    Next

                    ' Select first pipe/station in list if one is available
                    If lst_PFAPipeStationSelected.Items.Count > 0 Then
                        lst_PFAPipeStationSelected.SelectedIndex = 0
                    End If

                    Me.lst_PFAPipeStationSelected.ResumeLayout()

                    'pressure and flow units
                    Me.cmb_PFAPressureUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    ' XUnits holds the pressure units and YUnits the flow units here, and both are
                    ' passed as stored, without the IsNumeric split used elsewhere.
                    Me.cmb_PFAFlowUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)

            End Select

            ' Normal exit; the Finally block still runs.
            Return

        Catch ex As Exception
            ' Any exception ends the load. Controls set before the failure keep their new
            ' values. A message is appended to GraphParamsLoadError so the caller can report it.
            GraphParamsLoadError &= "There was an error loading the parameters for this graph. " & _
                                    "Please check your parameters and re-generate."
            Return

        Finally
            ' Cleared on every path, so a List1 already translated by this load is not translated
            ' again on a later load of the same DataGraphSet unless the flag is set again.
            DataGraphSet.Converted = False
            ' Lowered here rather than at the end of the Try, so handlers return to normal after
            ' an error or early exit too.
            Me.LoadingParams = False

            ' Validation and resizing run on every path, including the empty-string and "-1"
            ' exits, so the form reflects whatever state the controls were left in.
            ValidateMe()
            ResizeMe()

            ' Repaints the selected page and its first child so restored values are drawn; after
            ' an early exit the page is the one that was showing before the call.
            Me.tab_Specs.SelectedTabPage.Controls(0).Invalidate()
            Me.tab_Specs.SelectedTabPage.Invalidate()
        End Try

    End Sub


#End Region

End Class
