' Builds a transient profile graph of one or two variables along pipe paths, then draws it once
' for each transient scenario. Show_TransientProfileOnPath checks the form's selections and turns
' either the checked end pipes (through FindFlowPath) or the checked grid groups into flow paths
' on GlobalMod.FORMGraph.GraphGrTransObj. It then scans the path for design alerts, sets up the
' axes and thins the data when the point count is large. For each scenario it opens
' GlobalMod.TransOutFile, fills the ProfilePlots list and calls PlotProfile before closing the
' file again. With Option Compare Text, string comparisons with = in this file ignore case.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ErrorFlag is set True on every failure path, after a message box is shown. CalcNumPlotsOnly
    ''' makes the validation failures exit without passing through CleanUp, and it ends the run
    ''' after the first scenario's plot list is built, before anything is drawn.
    ''' </summary>
    Private Sub Show_TransientProfileOnPath(ByRef ErrorFlag As Boolean, Optional ByRef CalcNumPlotsOnly As Boolean = False)
        '----------------------------------------------------
        'Purpose: Show profile of variables along a path of pipes
        '    specified either by end pipes or by pipe list on grid.
        '
        'Inputs:
        '   Variables specifying which pipes, nodes and 
        '   which variable values to plot

        Dim NumGroups As Integer
        ' Also handed to FindFlowPath to fill; a non-empty value after that call means no path
        ' could be built between the end pipes.
        Dim error_string As String
        Dim NumPoints As Integer
        Dim FlowPathIndex As Integer
        Dim i As Integer
        Dim j As Integer
        ' PipeTagList holds the checked end pipes, while PipeTagList_All and JctTagList receive
        ' the full path's pipes and junctions from FindFlowPath. All three stay empty when the
        ' path comes from the grid.
        Dim PipeTagList As New List(Of Integer)
        Dim PipeTagList_All As New List(Of Integer)
        Dim JctTagList As New List(Of Integer)
        Dim FlowPathCriterion As GlobalMod.GraphProfileEnum

        'Ensure data skipping goes back to one (for now)
        ' Starting from 1 makes the thinning test below use the full point count on each call,
        ' rather than building on the step left by a previous graph.
        skipdata = 1

        ErrorFlag = False

        ' Index 0 of the path type combo defines the path by end pipes in the checked list, and
        ' index 1 defines it by groups chosen on GRD_ProfilePipes. The two message endings differ
        ' only in wording, depending on whether only the plot count is wanted.
        If cmb_ProfilePathType.SelectedIndex = 0 And chklst_ProfilePipes.CheckedItems.Count = 0 Then
            'tell the user to select a pipe for profiles option.
            error_string = "At least one pipe must be selected."
            If CalcNumPlotsOnly = False Then
                error_string &= " Cannot produce graph."
            Else
                error_string &= " Cannot create Graph."
            End If
            MsgBoxtoErrorMsg(error_string, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            ErrorFlag = True
            ' When only counting plots, the sub exits here without reaching CleanUp, so
            ' TransOutFile.CloseFile is not called on this path.
            If CalcNumPlotsOnly = False Then
                GoTo CleanUp
            Else
                Exit Sub
            End If
        End If

        If Me.cmb_ProfileParameters.SelectedIndex = -1 Then
            'Tell the user to select a parameter.
            error_string = "No parameters are specified."
            If CalcNumPlotsOnly = False Then
                error_string &= " Cannot produce graph."
            Else
                error_string &= " Cannot create Graph."
            End If
            MsgBoxtoErrorMsg(error_string, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            ErrorFlag = True
            If CalcNumPlotsOnly = False Then
                GoTo CleanUp
            Else
                Exit Sub
            End If
        End If

        'Make sure groups are selected on the grid
        If (cmb_ProfilePathType.SelectedIndex = 1) And (NumberOfSelectedItemsInGrid(GRD_ProfilePipes, 0) = 0) Then
            error_string = "No groups were selected for plotting."
            If CalcNumPlotsOnly = False Then
                error_string &= " Cannot produce graph."
            Else
                error_string &= " Cannot create Graph."
            End If
            MsgBoxtoErrorMsg(error_string, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            ErrorFlag = True
            If CalcNumPlotsOnly = False Then
                GoTo CleanUp
            Else
                Exit Sub
            End If
        Else
            ErrorFlag = False
        End If

        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                'Defining path by end pipes
                'find all pipes on the flow path between the "End Pipes"
                GetPipeListFromList(chklst_ProfilePipes, PipeTagList)

                ' FindFlowPath fills PipeTagList_All with the pipes between the chosen end pipes
                ' and JctTagList with the junctions along them, and it reports failure through
                ' error_string.
                FindFlowPath(PipeTagList, PipeTagList_All, JctTagList, error_string, False, Nothing)
                If Not (String.IsNullOrEmpty(error_string)) Then
                    ErrorFlag = True
                    MsgBoxtoErrorMsg(error_string, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                    If CalcNumPlotsOnly = True Then Exit Sub
                    GoTo CleanUp
                Else
                    FlowPathIndex = 0
                    ' Flow path 0 is reused for end-pipe mode, so it is cleared before its pipes
                    ' and junctions are loaded again.
                    GlobalMod.FORMGraph.GraphGrTransObj(FlowPathIndex).Clear()
                    For i = 1 To PipeTagList.Count
                        GlobalMod.FORMGraph.GraphGrTransObj(FlowPathIndex).AddPipe(PipeTagList_All(i))
                    Next
                    ' The first pipe of the path becomes the common pipe for flow path 0.
                    GlobalMod.FORMGraph.GraphGrTransObj(FlowPathIndex).PipeTagCommon = PipeTagList_All(1)
                    ' This loop adds one more junction than the pipe loop adds pipes.
                    For i = 1 To PipeTagList.Count + 1
                        GlobalMod.FORMGraph.GraphGrTransObj(FlowPathIndex).AddJct(JctTagList(i))
                    Next
                End If

            Case Else
        End Select

        ' The selected parameter's value serves as the Y1 variable, used both by the design-alert
        ' scan and by SetupGraph.
        FlowPathCriterion = CInt(cmb_ProfileParameters.SelectedItem.Value)

        Dim profilePipeVariable As GlobalMod.transFilePipeEnum
        ' A value above -1 means a Y2 variable was chosen. Otherwise -1 is kept in
        ' profilePipeVariable as the no-Y2 marker, and that marker gates the Y2 alert scan below.
        If cmb_ProfileParametersY2.AFTListSelectedValue() > -1 Then
            'Y2
            profilePipeVariable = CInt(cmb_ProfileParametersY2.SelectedItem.Value)
        Else
            profilePipeVariable = -1
        End If

        'Get max and min values for variables
        'Checks both plot axes

        Dim MaxValueAlongPath As Single
        Dim MinValueAlongPath As Single
        Dim pipeIdx As Integer

        Dim maxexists As Boolean = False
        Dim minexists As Boolean = False

        'Reset design alert on/off status
        MaxDesignAlertExistsY1 = False
        MaxDesignAlertDescriptionY1 = ""

        MinDesignAlertExistsY1 = False
        MinDesignAlertDescriptionY1 = ""

        MaxDesignAlertExistsY2 = False
        MaxDesignAlertDescriptionY2 = ""

        MinDesignAlertExistsY2 = False
        MinDesignAlertDescriptionY2 = ""


        ' The module-level alert flags and descriptions above are cleared on every call, so alerts
        ' from a previous graph never carry over when the alerts box is unchecked or no alert is
        ' found.
        If chk_ProfileDesignAlerts.CheckState = CheckState.Checked Then


            ' When the path comes from the grid, PipeTagList is never filled, so this loop runs
            ' zero times and the Y1 alert flags stay False.
            For j = 1 To PipeTagList.Count
                pipeIdx = PipeIndexFromTag(PipeTagList_All(j))
                ' maxexists latches once True, so later pipes are not asked again. The description
                ' then keeps the text from the first pipe along the path that reported a max
                ' alert.
                If maxexists = False Then maxexists = PipeObj(pipeIdx).DesignAlertExists_FathomArrow(FlowPathCriterion, GlobalMod.MaxMinEnum.MaxFlag, MaxValueAlongPath, MaxDesignAlertDescriptionY1)

                If MaxDesignAlertExistsY1 = False AndAlso maxexists Then MaxDesignAlertExistsY1 = True
                If minexists = False Then minexists = PipeObj(pipeIdx).DesignAlertExists_FathomArrow(FlowPathCriterion, GlobalMod.MaxMinEnum.MinFlag, MinValueAlongPath, MinDesignAlertDescriptionY1)
                If MinDesignAlertExistsY1 = False AndAlso minexists = True Then MinDesignAlertExistsY1 = True
                ' Scanning stops once both kinds are found. For example, if pipe 2 has the max
                ' alert and pipe 4 the min alert, the loop ends at pipe 4.
                If maxexists And minexists Then Exit For
            Next

            ' Clearing here ensures that no description survives when no pipe along the path
            ' reported that alert.
            If maxexists = False Then MaxDesignAlertDescriptionY1 = ""
            If minexists = False Then MinDesignAlertDescriptionY1 = ""
            ' The latches are reset so that the Y2 scan starts fresh.
            maxexists = False
            minexists = False

            'Y2
            If (profilePipeVariable <> -1) Then
                For j = 1 To PipeTagList.Count
                    pipeIdx = PipeIndexFromTag(PipeTagList_All(j))
                    If maxexists = False Then maxexists = PipeObj(pipeIdx).DesignAlertExists_FathomArrow(profilePipeVariable, GlobalMod.MaxMinEnum.MaxFlag, MaxValueAlongPath, MaxDesignAlertDescriptionY2)
                    If MaxDesignAlertExistsY2 = False AndAlso maxexists Then MaxDesignAlertExistsY2 = True
                    If minexists = False Then minexists = PipeObj(pipeIdx).DesignAlertExists_FathomArrow(profilePipeVariable, GlobalMod.MaxMinEnum.MinFlag, MinValueAlongPath, MinDesignAlertDescriptionY2)
                    If MinDesignAlertExistsY2 = False AndAlso minexists = True Then MinDesignAlertExistsY2 = True
                    If maxexists And minexists Then Exit For
                Next
            End If

            ' These lines run even when no Y2 variable is set; the latches are then False, so both
            ' Y2 descriptions are simply cleared again.
            If maxexists = False Then MaxDesignAlertDescriptionY2 = ""
            If minexists = False Then MinDesignAlertDescriptionY2 = ""
        End If

        'Setup X and y axis labels

        With GlobalMod.FORMGraph.GraphGrTransObj
            'Y1
            'Force Y1 to units of first item in list
            'if they didn't select a unit in the designer
            If cmb_ProfileYUnits.SelectedIndex = -1 And cmb_ProfileYUnits.Items.Count > 0 Then
                cmb_ProfileYUnits.SelectedIndex = 0
            End If
            ' After the default above, a unit is selected unless the unit list is empty, in which
            ' case the axis label is "None".
            If cmb_ProfileYUnits.SelectedIndex >= 0 Then
                'Get the display measure for yunits
                Dim YAxis1 As String = CStr(cmb_ProfileYUnits.SelectedItem.name)

                ' The final False tells SetupGraph that this is the Y1 axis.
                .SetupGraph(FlowPathCriterion, cmb_ProfileXUnits.SelectedItem.name, YAxis1, False)
            Else
                Dim YAxis1 As String = "None"
                .SetupGraph(FlowPathCriterion, cmb_ProfileXUnits.SelectedItem.name, YAxis1, False)
            End If

            'Y2
            'Force Y2 to units of first item in list
            'if they didn't select a unit in the designer
            If cmb_ProfileY2Units.SelectedIndex = -1 And cmb_ProfileY2Units.Items.Count > 0 Then
                cmb_ProfileY2Units.SelectedIndex = 0
            End If
            ' Y2 is set up the same way and with True as the last argument, even when
            ' profilePipeVariable is -1.
            If cmb_ProfileY2Units.SelectedIndex >= 0 Then
                'Get the display measure for yunits
                Dim YAxis2 As String = CStr(cmb_ProfileY2Units.SelectedItem.name)

                'Y1 is set, now set Y2
                .SetupGraph(profilePipeVariable, cmb_ProfileXUnits.SelectedItem.name, YAxis2, True)
            Else
                Dim YAxis2 As String = "None"
                .SetupGraph(profilePipeVariable, cmb_ProfileXUnits.SelectedItem.name, YAxis2, True)
            End If
        End With

        With GlobalMod.FORMGraph.GraphGrTransObj
            ' ProfileGroups is rebuilt on every call, so groups from the previous graph are
            ' dropped.
            .ProfileGroups.Clear()

            Select Case cmb_ProfilePathType.SelectedIndex

                Case 0
                    'if path defined by pipes, there is only one group of one profile
                    '   If user selected min and max, then there are two profiles. 
                    .ProfileGroups.Add(0)
                    ' End-pipe mode has a single group, flow path 0, added above.
                    NumGroups = 0
                    .NumStaticPlots = 0
                    ' MaxMin index 1 means both max and min, giving two plots that both map to
                    ' flow path 0; any other nonzero index gives one plot. Without max/min,
                    ' animation or steady state each give one plot. If none of these is chosen,
                    ' NumGroups stays 0 and NumProfilePlots is not set here.
                    If cmb_ProfileMaxMin.SelectedIndex > 0 Then     'max and/or min were selected
                        Select Case cmb_ProfileMaxMin.SelectedIndex
                            Case 1      'max and min
                                NumGroups += 2
                                .NumProfilePlots = NumGroups
                                For i = 1 To NumGroups
                                    .ProfileFlowPathIndexForPlot(i) = 0
                                Next
                                j = 0
                                If .ProfileFlowPaths(j).NumPipes = 1 Then
                                    ' The group name is "Pipe N" for a one-pipe path and "Pipe
                                    ' first - last" otherwise, for example "Pipe 3 - 8". The word
                                    ' itself comes from the language table.
                                    .ProfileFlowPaths(j).GroupName = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTag(1))
                                Else
                                    .ProfileFlowPaths(j).GroupName = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTagFirst) & " - " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTagLast)
                                End If
                            Case Else   'max or min or animate
                                NumGroups += 1
                                .NumProfilePlots = NumGroups
                                i = 1
                                .ProfileFlowPathIndexForPlot(i) = 0
                                j = 0
                                If .ProfileFlowPaths(j).NumPipes = 1 Then
                                    .ProfileFlowPaths(j).GroupName = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTag(1))
                                Else
                                    .ProfileFlowPaths(j).GroupName = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTagFirst) & " - " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTagLast)
                                End If
                        End Select
                    ElseIf opt_ProfileAnimateNone.Checked = False Then
                        NumGroups += 1
                        .NumProfilePlots = NumGroups
                        i = 1
                        .ProfileFlowPathIndexForPlot(i) = 0
                        j = 0
                        If .ProfileFlowPaths(j).NumPipes = 1 Then
                            .ProfileFlowPaths(j).GroupName = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTag(1))
                        Else
                            .ProfileFlowPaths(j).GroupName = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTagFirst) & " - " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTagLast)
                        End If
                    ElseIf chk_ProfileSteadyState.Checked = True Then
                        NumGroups += 1
                        .NumProfilePlots = NumGroups
                        i = 1
                        .ProfileFlowPathIndexForPlot(i) = 0
                        j = 0
                        If .ProfileFlowPaths(j).NumPipes = 1 Then
                            .ProfileFlowPaths(j).GroupName = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTag(1))
                        Else
                            .ProfileFlowPaths(j).GroupName = LanguageObj.GetLangString(GlobalMod.LangGroupEnum.langgroupGENERAL, "Pipe") & " " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTagFirst) & " - " & CommonStrings.ToSTR(.ProfileFlowPaths(j).PipeTagLast)
                        End If
                    End If

                    ' End-pipe mode counts points over the full pipe list, whereas grid mode uses
                    ' the longest of its flow paths.
                    NumPoints = GetNumPointsInFlowPath(PipeTagList_All)
                    .NumProfilePoints = NumPoints

                Case 1
                    ' Each checked row is saved with its column 2 and column 3 text so that these
                    ' can be written back after SetupProfileGrid.
                    Dim gridrowindexes As New List(Of Tuple(Of Integer, String, String))
                    For i = 0 To GRD_ProfilePipes.Rows - 1
                        ' Unlike the counting loops further down, this scan includes row 0.
                        If GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                            gridrowindexes.Add(New Tuple(Of Integer, String, String)(i, GRD_ProfilePipes.Cell(CellPropertySettings.flexcpText, i, 2, i, 2), GRD_ProfilePipes.Cell(CellPropertySettings.flexcpText, i, 3, i, 3)))
                        End If
                    Next

                    SetupProfileGrid()
                    With GRD_ProfilePipes

                        For Each entry In gridrowindexes
                            .Cell(CellPropertySettings.flexcpChecked, entry.Item1, 0, entry.Item1, 0) = CellCheckedSettings.flexChecked
                            .Cell(CellPropertySettings.flexcpText, entry.Item1, 2, entry.Item1, 2) = entry.Item2
                            .Cell(CellPropertySettings.flexcpText, entry.Item1, 3, entry.Item1, 3) = entry.Item3

                            ' The grid row number is used directly as the flow path index into
                            ' GraphGrTransObj.
                            With GlobalMod.FORMGraph.GraphGrTransObj(entry.Item1)
                                If .NumPipes > 1 Then
                                    ' When both end pipes have indexes, the match uses the pipe's
                                    ' number-and-name text. Otherwise the column 2 text is
                                    ' compared as a pipe tag, and CInt raises an error if that
                                    ' text is not numeric.
                                    If .PipeIndexFirst > 0 And .PipeIndexLast > 0 Then
                                        ' This name match ignores case. When the pipe named in
                                        ' column 2 is the path's last pipe, ReverseObjects is
                                        ' called for that path.
                                        If GlobalMod.PipeObj(.PipeIndexLast).NumberAndName(False, 1, True) = GRD_ProfilePipes.TextMatrix(entry.Item1, 2) Then
                                            .ReverseObjects()
                                        End If
                                    ElseIf .PipeTagLast = CInt(GRD_ProfilePipes.TextMatrix(entry.Item1, 2)) Then
                                        .ReverseObjects()
                                    End If
                                End If
                                ' Column 3 names the common pipe. If it does not match the current
                                ' common pipe, the common pipe moves to the other end of the path:
                                ' from the first pipe to the last, or otherwise to the first.
                                If .PipeIndexCommon > 0 Then
                                    If GlobalMod.PipeObj(.PipeIndexCommon).NumberAndName(False, 1, True) <> GRD_ProfilePipes.TextMatrix(entry.Item1, 3) Then
                                        If .PipeTagFirst = .PipeTagCommon Then
                                            .PipeTagCommon = .PipeTagLast
                                        Else
                                            .PipeTagCommon = .PipeTagFirst
                                        End If
                                    End If
                                ElseIf .PipeTagCommon <> CInt(GRD_ProfilePipes.TextMatrix(entry.Item1, 3)) Then
                                    If .PipeTagFirst = .PipeTagCommon Then
                                        .PipeTagCommon = .PipeTagLast
                                    Else
                                        .PipeTagCommon = .PipeTagFirst
                                    End If
                                End If
                            End With

                        Next
                    End With


                    'Count the number of groups
                    NumGroups = NumberOfSelectedItemsInGrid(GRD_ProfilePipes, 0)
                    .NumStaticPlots = 0
                    If cmb_ProfileMaxMin.SelectedIndex > 0 Then    'max and/or min were selected
                        Select Case cmb_ProfileMaxMin.SelectedIndex
                            Case 1      'max and min
                                ' Each checked row gets a max plot and a min plot. For example,
                                ' with rows 2 and 5 checked, NumGroups goes from 2 to 4: plots 1
                                ' and 2 map to row 2, and plots 3 and 4 map to row 5.
                                NumGroups = 2 * NumGroups
                                .NumProfilePlots = NumGroups
                                j = 0

                                With GRD_ProfilePipes
                                    ' Row 0 is skipped here, and plot slots are numbered from 1.
                                    For i = 1 To .Rows - 1
                                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                            j += 2
                                            GlobalMod.FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(j - 1) = i
                                            GlobalMod.FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(j) = i
                                            GlobalMod.FORMGraph.GraphGrTransObj.ProfileGroups.Add(i)
                                        End If
                                    Next
                                    'Note: each group only appears once in .ProfileGroups, but .ProfileFlowPathIndexForPlot() stores the information for both max and min curves
                                End With
                            Case Else
                                .NumProfilePlots = NumGroups
                                j = 0
                                With GRD_ProfilePipes
                                    For i = 1 To .Rows - 1
                                        If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                            j += 1
                                            GlobalMod.FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(j) = i
                                            GlobalMod.FORMGraph.GraphGrTransObj.ProfileGroups.Add(i)
                                        End If
                                    Next
                                End With
                        End Select
                        ' Points are sized to the longest checked flow path and the offsets are
                        ' set up; both steps also run after the If block, for every branch.
                        NumPoints = .GetMaxPointsInAnyProfileFlowPath()
                        .NumProfilePoints = NumPoints
                        .SetupProfileOffsets()
                    ElseIf opt_ProfileAnimateNone.Checked = False Then
                        .NumProfilePlots = NumGroups
                        j = 0
                        With GRD_ProfilePipes
                            For i = 1 To .Rows - 1
                                If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                    j += 1
                                    GlobalMod.FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(j) = i
                                    GlobalMod.FORMGraph.GraphGrTransObj.ProfileGroups.Add(i)
                                End If
                            Next
                        End With
                    ElseIf chk_ProfileSteadyState.Checked = True Then
                        ' Steady state adds one plot beyond the group count.
                        .NumProfilePlots = NumGroups + 1
                        j = 0
                        With GRD_ProfilePipes
                            For i = 1 To .Rows - 1
                                If .Cell(CellPropertySettings.flexcpChecked, i, 0, i, 0) = CellCheckedSettings.flexChecked Then
                                    j += 1
                                    GlobalMod.FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(j) = i
                                    GlobalMod.FORMGraph.GraphGrTransObj.ProfileGroups.Add(i)
                                End If
                            Next
                        End With
                    End If
                    NumPoints = .GetMaxPointsInAnyProfileFlowPath()
                    .NumProfilePoints = NumPoints
                    .SetupProfileOffsets()
            End Select
        End With
        ' Reset before the thinning test so that a previous graph's setting does not remain.
        SkippedData = False

        ' The data is thinned when groups times points exceeds GraphMaxTotalPoints. For example,
        ' with 2 groups of 3000 points and a limit of 5000, 6000 > 5000 gives skipdata = Int(6000
        ' / 5000) + 1 = 2, which leaves 3000 points. With NumGroups at 0 the product is 0, so no
        ' thinning occurs.
        If ((CDbl(NumGroups * NumPoints) / CDbl(skipdata)) > GraphMaxTotalPoints) Then
            skipdata = Int(CDbl(NumGroups * NumPoints) / CDbl(GraphMaxTotalPoints)) + 1
        End If
        ' Keeps the step at least one.
        If skipdata < 1 Then
            skipdata = 1
        End If
        If skipdata > 1 Then
            SkippedData = True
        End If
        GlobalMod.FORMGraph.GraphGrTransObj.SkipData = skipdata


        ' ScenarioIDXsExisting is emptied before SetupScenarios runs, and each scenario index left
        ' in it gets its own pass below.
        ScenarioIDXsExisting.Clear()
        SetupScenarios()

        Dim TransientScenario As Integer

        ' AnimationPlots is cleared once for the whole run, not once per scenario.
        GlobalMod.FORMGraph.GraphGrTransObj.AnimationPlots.Clear()

        ' The output file is opened at the start of each pass and stays open until PlotProfile has
        ' been called; every exit from the pass closes it.
        For Each TransientScenario In ScenarioIDXsExisting
            'Read the Transient output file up to current time
            GlobalMod.TransOutFile.OpenFile(False, TransientScenario, False)

            With GlobalMod.FORMGraph

                ' ProfilePlots is rebuilt for each scenario from the form's options.
                .GraphGrTransObj.ProfilePlots.Clear()

                ' paramValMaxMin is always the first entry and is not counted: NumProfilePlots
                ' becomes the list count minus one, which replaces the group-based count set
                ' earlier.
                .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValMaxMin)
                If Opt_ProfileAnimateOutput.Checked Then
                    .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValAnimateOutfile)
                End If
                ' MaxMin index 1 adds both max and min, index 2 adds max only, and index 3 adds
                ' min only.
                If cmb_ProfileMaxMin.SelectedIndex = 1 Then
                    .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValMax)
                    .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValMin)
                End If
                If cmb_ProfileMaxMin.SelectedIndex = 2 Then
                    .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValMax)
                End If
                If cmb_ProfileMaxMin.SelectedIndex = 3 Then
                    .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValMin)
                End If
                If Me.chk_ProfileSteadyState.Checked = True Then
                    .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValSteadyState)
                End If
                ' Both design-alert curves follow the single alerts checkbox.
                .GraphGrTransObj.ProfilePlotMaxDesignAlert = (chk_ProfileDesignAlerts.CheckState = CheckState.Checked)
                If .GraphGrTransObj.ProfilePlotMaxDesignAlert Then .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValDesignAlertMax)
                .GraphGrTransObj.ProfilePlotMinDesignAlert = (chk_ProfileDesignAlerts.CheckState = CheckState.Checked)
                If .GraphGrTransObj.ProfilePlotMinDesignAlert Then .GraphGrTransObj.ProfilePlots.Add(ParamValEnum.paramValDesignAlertMin)
                'to allow for Badges, DR Type, and safety factors on profile plots, these plot ID's would need to be added.

                .GraphGrTransObj.NumProfilePlots = .GraphGrTransObj.ProfilePlots.Count - 1

                ' Zero means only the uncounted first entry is present, so no curve type was
                ' chosen.
                If .GraphGrTransObj.NumProfilePlots = 0 Then
                    ErrorFlag = True
                    error_string = "You need to select a Parameter (Max/Min, Animation, Steady-State) to show a graph."
                    MsgBoxtoErrorMsg(error_string, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                    GoTo CleanUp
                End If

                ' When only counting plots, the first scenario's list is enough: the file is
                ' closed and the sub ends before any plotting.
                If CalcNumPlotsOnly = True Then GlobalMod.TransOutFile.CloseFile(False) : Exit Sub

                ' Draws the curves listed in ProfilePlots for this scenario while its output file
                ' is open.
                .GraphGrTransObj.PlotProfile(0, 0, True, Nothing, 0)
            End With

            GlobalMod.TransOutFile.CloseFile(False)
        Next


        ' The legend and axis labels are set once, after every scenario has been plotted.
        SetDefaultLegend(ErrorFlag)
        'Fix axes
        SetDefaultLabels()

        Exit Sub


' Shared exit for failures. It closes the output file, which has not yet been opened when a
' validation check jumps here.
CleanUp:
        GlobalMod.TransOutFile.CloseFile(False)
        Exit Sub

subError:
        'error in this subroutine
        GlobalMod.TransOutFile.CloseFile(False)
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
        Resume CleanUp
    End Sub

End Class
