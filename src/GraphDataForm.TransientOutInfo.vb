' Handles editing in the profile and gradeline flow-path grids, switches the form between graph
' types, and keeps a per-scenario cache of transient output metadata on FORMGraph.GraphGrTransObj.
' The BeforeEdit handlers build a two-entry drop-down of a flow path's end pipes. AfterEdit reads
' the chosen entry back to reverse the path or move its common pipe, then revalidates the form.
' TransientOutInfoAdd fills five dictionaries keyed by scenario index from TransOutFile, the clear
' methods empty them, and the check functions compare cached entries against the current model and
' TransientControl. A scenario must be added before it is checked; otherwise the checks return
' "Error" or False. Option Compare Text makes the string "=" and "<>" tests below
' case-insensitive.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports VB = Microsoft.VisualBasic

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Gradeline Events"

    ''' <summary>
    ''' Builds the drop-down for an end-pipe cell of a profile flow path. The two end pipes are
    ''' always listed with the lower tag first. For example, with PipeTagFirst 7 and PipeTagLast 3,
    ''' the list is the last pipe's entry, then "|", then the first pipe's entry.
    ''' </summary>
    Private Sub GRD_PipesProfile_BeforeEdit(eventSender As Object, eventArgs As RowColEventArgs) Handles GRD_ProfilePipes.BeforeEdit

        ' Cleared first so that every early return below leaves the cell with no list, instead of
        ' the list left over from a previous row.
        GRD_ProfilePipes.ComboList = ""

        Dim ComboChar As String = "|"

        ' Columns 0 and 1 get no list, and the focus trackers are reset to 0.
        If eventArgs.Col <= 1 Then
            ColOnFocus = 0
            RowOnFocus = 0
            Return
        End If

        ' A cell whose flexcpData value is 0 gets no list and is not marked dirty.
        If GRD_ProfilePipes.Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) = 0 Then Return

        ' With no profile flow paths, there is nothing to index by row.
        If FORMGraph.GraphGrTransObj.NumProfileFlowPaths < 1 Then Return

        ' The grid row number is used directly as the flow-path index, so grid rows must line up
        ' with the object's path numbering.
        With FORMGraph.GraphGrTransObj(eventArgs.Row)
            ' A path with a single pipe gets no list, but still reaches DirtySet below.
            If .NumPipes > 1 Then
                ' Both indexes must be positive to use PipeObj names; otherwise the raw tags are
                ' shown as text through ToSTR.
                If .PipeIndexFirst > 0 And .PipeIndexLast > 0 Then
                    ' if you know the pipe indexes then use the pipe names
                    If .PipeTagFirst < .PipeTagLast Then
                        GRD_ProfilePipes.ComboList = _
                            PipeObj(.PipeIndexFirst).NumberAndName(False, 1, True) + ComboChar + _
                            PipeObj(.PipeIndexLast).NumberAndName(False, 1, True)
                    Else
                        GRD_ProfilePipes.ComboList = _
                            PipeObj(.PipeIndexLast).NumberAndName(False, 1, True) + ComboChar + _
                            PipeObj(.PipeIndexFirst).NumberAndName(False, 1, True)
                    End If
                Else
                    ' if you don't know the pipe index then just use the pipe tag
                    If .PipeTagFirst < .PipeTagLast Then
                        GRD_ProfilePipes.ComboList = _
                            ToSTR(FORMGraph.GraphGrTransObj(eventArgs.Row).PipeTagFirst) + ComboChar + _
                            ToSTR(FORMGraph.GraphGrTransObj(eventArgs.Row).PipeTagLast)
                    Else
                        GRD_ProfilePipes.ComboList = _
                            ToSTR(FORMGraph.GraphGrTransObj(eventArgs.Row).PipeTagLast) + ComboChar + _
                            ToSTR(FORMGraph.GraphGrTransObj(eventArgs.Row).PipeTagFirst)
                    End If
                End If
            End If

            ' Set whenever the early-return checks pass, even when the path had only one pipe and
            ' no list was built.
            DirtySet = True
        End With

    End Sub

    ''' <summary>
    ''' Applies a gradeline grid edit to the matching flow path. Column 0 is the selection checkbox,
    ''' column 2 picks the starting end pipe, and column 3 picks the common pipe. Exceptions are
    ''' swallowed, but ValidateMe and DirtySet still run afterwards because they sit outside the
    ''' Try.
    ''' </summary>
    Private Sub GRD_GradelinePipes_AfterEdit(eventSender As Object, eventArgs As RowColEventArgs) Handles GRD_GradelinePipes.AfterEdit
        Try
            ' Update GraphGrTransObj
            ColOnFocus = 0
            RowOnFocus = 0

            ' Column 1 and the header row carry no editable path data. Because Or evaluates both
            ' sides, both tests always run.
            If eventArgs.Col = 1 Or eventArgs.Row = 0 Then Return

            With FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row)
                Select Case eventArgs.Col
                    Case 0
                        ' The checkbox state is read from flexcpChecked rather than from the cell
                        ' text.
                        If GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) = CellCheckedSettings.flexChecked Then
                            .Selected = True
                        Else
                            .Selected = False
                        End If
                    Case 2
                        ' Choosing the current first pipe leaves the path as it is. ReverseObjects
                        ' is called only when the chosen text matches the current last pipe. For
                        ' example, with first P2 and last P9, selecting P9 triggers it.
                        If .PipeIndexFirst > 0 And .PipeIndexLast > 0 Then
                            ' if you know the pipe indexes then use the pipe names
                            If PipeObj(.PipeIndexLast).NumberAndName(False, 1, True) = GRD_GradelinePipes.TextMatrix(eventArgs.Row, eventArgs.Col) Then
                                .ReverseObjects()
                            End If
                        Else
                            ' if you don't know the pipe indexes then use the pipe tags
                            If .PipeTagLast = CInt(GRD_GradelinePipes.TextMatrix(eventArgs.Row, eventArgs.Col)) Then
                                .ReverseObjects()
                            End If
                        End If
                    ' The common pipe is toggled, not read from the cell. If the cell no longer
                    ' matches the current common pipe, the common pipe moves to the other end. For
                    ' example, with first 4, last 8 and common 4, choosing 8 sets PipeTagCommon to
                    ' 8. A common tag equal to neither end moves to PipeTagFirst.
                    Case 3
                        ' Pipe names are compared when the common pipe's index is known; otherwise
                        ' the tags are compared numerically.
                        If .PipeIndexCommon > 0 Then
                            If PipeObj(.PipeIndexCommon).NumberAndName(False, 1, True) <> GRD_GradelinePipes.TextMatrix(eventArgs.Row, eventArgs.Col) Then
                                If .PipeTagFirst = .PipeTagCommon Then
                                    .PipeTagCommon = .PipeTagLast
                                Else
                                    .PipeTagCommon = .PipeTagFirst
                                End If
                            End If
                        Else
                            If .PipeTagCommon <> CInt(GRD_GradelinePipes.TextMatrix(eventArgs.Row, eventArgs.Col)) Then
                                If .PipeTagFirst = .PipeTagCommon Then
                                    .PipeTagCommon = .PipeTagLast
                                Else
                                    .PipeTagCommon = .PipeTagFirst
                                End If
                            End If
                        End If

                End Select

            End With
        Catch ex As Exception
        End Try

        ValidateMe()
        DirtySet = True
    End Sub

    ''' <summary>
    ''' Same combo-list logic as the profile handler, but for GradelineFlowPaths. It has no
    ''' flow-path count guard; any indexing error is swallowed, leaving the list empty from the
    ''' clear just below.
    ''' </summary>
    Private Sub GRD_GradelinePipes_BeforeEdit(eventSender As Object, eventArgs As RowColEventArgs) Handles GRD_GradelinePipes.BeforeEdit
        Try
            GRD_GradelinePipes.ComboList = ""

            Dim ComboChar As String = "|"

            If eventArgs.Col <= 1 Then
                ColOnFocus = 0
                RowOnFocus = 0
                Return
            End If

            ' A cell with flexcpData equal to 0 gets no list and is not marked dirty.
            If GRD_GradelinePipes.Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) = 0 Then Return

            With FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row)
                ' Single-pipe paths get no list, but are still marked dirty at the end of the With
                ' block.
                If .NumPipes > 1 Then
                    If .PipeIndexFirst > 0 And .PipeIndexLast > 0 Then
                        ' if you know the pipe indexes then use the pipe names
                        If .PipeTagFirst < .PipeTagLast Then
                            GRD_GradelinePipes.ComboList = _
                                PipeObj(.PipeIndexFirst).NumberAndName(False, 1, True) + ComboChar + _
                                PipeObj(.PipeIndexLast).NumberAndName(False, 1, True)
                        Else
                            GRD_GradelinePipes.ComboList = _
                                PipeObj(.PipeIndexLast).NumberAndName(False, 1, True) + ComboChar + _
                                PipeObj(.PipeIndexFirst).NumberAndName(False, 1, True)
                        End If
                    Else
                        ' if you don't know the pipe index then just use the pipe tag
                        If .PipeTagFirst < .PipeTagLast Then
                            GRD_GradelinePipes.ComboList = _
                                ToSTR(FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row).PipeTagFirst) + ComboChar + _
                                ToSTR(FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row).PipeTagLast)
                        Else
                            GRD_GradelinePipes.ComboList = _
                                ToSTR(FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row).PipeTagLast) + ComboChar + _
                                ToSTR(FORMGraph.GraphGrTransObj.GradelineFlowPaths(eventArgs.Row).PipeTagFirst)
                        End If
                    End If
                End If

                DirtySet = True
            End With
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Graph Types"

    ''' <summary>
    ''' Switches the form to a graph type. It records the usage type, saves the current unit
    ''' selections, fills that type's combo boxes, restores the saved units where they still exist,
    ''' shows the matching tab page, and revalidates.
    ''' </summary>
    Friend Sub ShowGraphTypes(ByRef GraphType As Integer)

        ' Must be set before the second Select, which branches on mFormUsageType rather than on
        ' GraphType.
        mFormUsageType = GraphType
        ' Save Current Units
        Dim CurrentXLabel As String
        Dim CurrentYLabel As String
        ' Captures the target type's unit text before its combo is reloaded, so the same unit can
        ' be reselected afterwards. For example, XTS X units "sec" are saved, Load_Time_Units
        ' refills the list, and Change_ComboBox_ListIndex reselects "sec" if UnitsExist accepts
        ' it.
        Select Case GraphType
            Case formusageEnum.formusagePumpSystemCurve
                CurrentXLabel = cmb_PvSXUnits.Text
                CurrentYLabel = cmb_PvSYUnits.Text
            Case formusageEnum.formusageGraphSystemCurve
                CurrentXLabel = cmb_SystemXUnits.Text
                CurrentYLabel = cmb_SystemYUnits.Text
            Case formusageEnum.formusageTransientWHPipeData
                CurrentXLabel = cmb_TransientPipeXUnits.Text
                CurrentYLabel = cmb_TransientPipeYUnits.Text
            Case formusageEnum.formusageTransientWHJctData
                CurrentXLabel = cmb_TransientJunctionsXUnits.Text
                CurrentYLabel = cmb_TransientJunctionsYUnits.Text
            Case formusageEnum.formusageGraphProfile
                CurrentXLabel = cmb_ProfileXUnits.Text
                CurrentYLabel = cmb_ProfileYUnits.Text
            Case formusageEnum.formusageGraphGradeline
                CurrentXLabel = cmb_GradelineXUnits.Text
                CurrentYLabel = cmb_GradelineYUnits.Text
            Case formusageEnum.formusageGraphSolutions
                CurrentXLabel = cmb_SolutionsXUnits.Text
                CurrentYLabel = cmb_SolutionsYUnits.Text
            Case formusageEnum.formusageTransientXTSData
                CurrentXLabel = cmb_XTSXUnits.Text
                CurrentYLabel = cmb_XTSYUnits.Text
            Case formusageEnum.formusageGraphSlurrySystemCurve
                CurrentXLabel = cmb_SlurryXUnits.Text
                CurrentYLabel = cmb_SlurryYUnits.Text
            Case formusageEnum.formusageTransientWHForceData
                CurrentXLabel = cmb_XUnits_Forces.Text
                CurrentYLabel = cmb_YUnits_Forces.Text
        End Select

        Dim Changed As Boolean

        Select Case mFormUsageType
            Case formusageEnum.formusagePumpSystemCurve
                ' The Contains guards keep items from being duplicated when this type is shown
                ' again.
                If Not (cmb_PvSGenerationMethod.Items.Contains("Enhanced (Proportional Flow and Additive Head)")) Then cmb_PvSGenerationMethod.Items.Add("Enhanced (Proportional Flow and Additive Head)")
                If Not (cmb_PvSGenerationMethod.Items.Contains("Traditional (Equal Flow Split Through Pumps)")) Then cmb_PvSGenerationMethod.Items.Add("Traditional (Equal Flow Split Through Pumps)")
                If Not (cmb_PVSFlowType.Items.Contains("Volumetric")) Then cmb_PVSFlowType.Items.Add("Volumetric")
                If Not (cmb_PVSFlowType.Items.Contains("Mass")) Then cmb_PVSFlowType.Items.Add("Mass")
                If Not (cmb_PvSPressureType.Items.Contains("Head")) Then cmb_PvSPressureType.Items.Add("Head")
                If Not (cmb_PvSPressureType.Items.Contains("Pressure")) Then cmb_PvSPressureType.Items.Add("Pressure")
                ' Rebuilt on every show because the options depend on pump counts. Parallel and
                ' Series need more than one pump with flow, and Interstage Bleed also needs at
                ' least one multistage pair. Single is always selected afterwards.
                cmb_PvSCurveType.Items.Clear()
                cmb_PvSCurveType.Items.Add("Single")
                If NumPumpsWithFlow > 1 Then
                    cmb_PvSCurveType.Items.Add("Parallel (Composite)")
                    cmb_PvSCurveType.Items.Add("Series (Composite)")
                    If NumPumpsMultistagePairs > 0 Then
                        cmb_PvSCurveType.Items.Add("Interstage Bleed")
                    End If
                End If
                cmb_PvSCurveType.SelectedIndex = 0
                ' PVSInit limits these defaults to the first show, so later shows keep the user's
                ' method, flow and pressure choices.
                If PVSInit = False Then
                    Dim scenario As String = ""
                    ' GetAppNumber returning 6 selects the second entry of each list (Traditional,
                    ' Mass, Pressure); any other value selects the first entry.
                    If (COMMON.GetAppNumber(scenario) = 6) Then
                        cmb_PvSGenerationMethod.SelectedIndex = 1
                        cmb_PVSFlowType.SelectedIndex = 1
                        cmb_PvSPressureType.SelectedIndex = 1
                        cmb_PvSCurveType.SelectedIndex = 0
                    Else
                        cmb_PvSGenerationMethod.SelectedIndex = 0
                        cmb_PVSFlowType.SelectedIndex = 0
                        cmb_PvSPressureType.SelectedIndex = 0
                        cmb_PvSCurveType.SelectedIndex = 0
                    End If
                    PVSInit = True
                End If
            Case formusageEnum.formusageGraphSystemCurve
                If Not (cmb_SystemFlowType.Items.Contains("Volumetric")) Then cmb_SystemFlowType.Items.Add("Volumetric")
                If Not (cmb_SystemFlowType.Items.Contains("Mass")) Then cmb_SystemFlowType.Items.Add("Mass")
                If Not (cmb_SystemPressureType.Items.Contains("Head")) Then cmb_SystemPressureType.Items.Add("Head")
                If Not (cmb_SystemPressureType.Items.Contains("Pressure")) Then cmb_SystemPressureType.Items.Add("Pressure")
                If Not (cmb_SystemSearchMethod.Items.Contains("Interpolation (recommended)")) Then cmb_SystemSearchMethod.Items.Add("Interpolation (recommended)")
                If Not (cmb_SystemSearchMethod.Items.Contains("Incremental")) Then cmb_SystemSearchMethod.Items.Add("Incremental")
                Dim appName As String = ""
                ' When GetAppNumber returns 6, mass flow and pressure are forced: their combos are
                ' hidden and replaced by labels, and the unit combos are docked to fill the space.
                ' Unlike the pump case, these defaults are reapplied on every show.
                If (COMMON.GetAppNumber(appName) = 6) Then
                    cmb_SystemFlowType.SelectedIndex = 1
                    cmb_SystemPressureType.SelectedIndex = 1
                    cmb_SystemSearchMethod.SelectedIndex = 0
                    cmb_SystemFlowType.Visible = False
                    lbl_SystemFlowType.Visible = True
                    lbl_SystemFlowType.Text = "Mass Flow Rate Units:"
                    cmb_SystemPressureType.Visible = False
                    lbl_SystemPressureType.Visible = True
                    lbl_SystemPressureType.Text = "Pressure Loss Units:"
                    cmb_SystemXUnits.Dock = DockStyle.Fill
                    cmb_SystemYUnits.Dock = DockStyle.Fill
                Else
                    cmb_SystemFlowType.SelectedIndex = 0
                    cmb_SystemPressureType.SelectedIndex = 0
                    cmb_SystemSearchMethod.SelectedIndex = 0
                End If
            Case formusageEnum.formusageTransientWHPipeData
                ' Time units are reloaded on every show, then the saved X unit is reselected if it
                ' still exists.
                UNITS.Load_Time_Units(cmb_TransientPipeXUnits)
                If UnitsExist(CurrentXLabel) Then Changed = Change_ComboBox_ListIndex(cmb_TransientPipeXUnits, CurrentXLabel, False, False, False)
            Case formusageEnum.formusageTransientWHJctData
                UNITS.Load_Time_Units(cmb_TransientJunctionsXUnits)
                If UnitsExist(CurrentXLabel) Then Changed = Change_ComboBox_ListIndex(cmb_TransientJunctionsXUnits, CurrentXLabel, False, False, False)
            Case formusageEnum.formusageGraphProfile

                ' The profile grid is rebuilt before the length units are loaded.
                SetupProfileGrid()
                UNITS.Load_Length_Units(cmb_ProfileXUnits)
                If UnitsExist(CurrentXLabel) Then Changed = Change_ComboBox_ListIndex(cmb_ProfileXUnits, CurrentXLabel, False, False, False)
                lbl_ProfileXUnits.Text = "Length Units:"

                ' when we switch to this screen, reset the legend
                cmb_ProfileParameters_SelectedIndexChanged(cmb_ProfileParameters, Nothing)
                ' Same handler, called with the Y2 combo as sender so the second axis is refreshed
                ' too.
                cmb_ProfileParameters_SelectedIndexChanged(cmb_ProfileParametersY2, Nothing)

            Case formusageEnum.formusageGraphGradeline

                SetupGradelineGrid(False)
                ' Gradeline unit lists are loaded only while empty, unlike the transient cases,
                ' which reload on every show. Both axes use length units.
                If cmb_GradelineXUnits.Items.Count = 0 Then
                    UNITS.Load_Length_Units(cmb_GradelineXUnits)
                End If
                If cmb_GradelineYUnits.Items.Count = 0 Then
                    UNITS.Load_Length_Units(cmb_GradelineYUnits)
                End If
                If UnitsExist(CurrentXLabel) Then Changed = Change_ComboBox_ListIndex(cmb_GradelineXUnits, CurrentXLabel, False, False, False)
                If UnitsExist(CurrentYLabel) Then Changed = Change_ComboBox_ListIndex(cmb_GradelineYUnits, CurrentYLabel, False, False, False)
                lbl_GradelineXUnits.Text = "Length Units"
                lbl_GradelineYUnits.Text = "Gradeline Units:"

            Case formusageEnum.formusageGraphSolutions
                ' The solutions filter and parameter are reset to their first entries on every
                ' show.
                cmb_SolutionsComponentsFilter.SelectedIndex = 0
                cmb_SolutionsParameter.SelectedIndex = 0
            Case formusageEnum.formusageTransientXTSData
                UNITS.Load_Time_Units(cmb_XTSXUnits)
                If UnitsExist(CurrentXLabel) Then Changed = Change_ComboBox_ListIndex(cmb_XTSXUnits, CurrentXLabel, False, False, False)
            ' Nothing is set up here; the units captured above for this type go unused.
            Case formusageEnum.formusageGraphSlurrySystemCurve
            Case formusageEnum.formusageTransientWHForceData
                UNITS.Load_Time_Units(cmb_XUnits_Forces)
                If UnitsExist(CurrentXLabel) Then Changed = Change_ComboBox_ListIndex(cmb_XUnits_Forces, CurrentXLabel, False, False, False)
                lbl_ForcesXUnits.Text = "Time Units:"
                UNITS.Load_Force_Units(cmb_YUnits_Forces)
                If UnitsExist(CurrentYLabel) Then Changed = Change_ComboBox_ListIndex(cmb_YUnits_Forces, CurrentYLabel, False, False, False)
                ' add a none to the y2 axis combobox
                UNITS.Load_Force_Units(cmb_YUnits_ForcesY2)
                ' A "none" entry with value -1 is inserted at the top and selected, so the Y2
                ' force axis starts with no units chosen.
                cmb_YUnits_ForcesY2.AFTList.Insert(0, New AFTListItem("none", -1))
                cmb_YUnits_ForcesY2.AFTListSetSelectedItem(-1, True)

                With GRD_ForcesGraphData
                    ' The first data cell is selected only when rows exist below the header row.
                    If .Rows > 1 Then
                        .Select(1, 1)
                    End If
                End With

        End Select

        ' The tab page index is taken directly from the enum value, so tab order must match the
        ' formusageEnum numbering.
        tab_Specs.SelectedTabPageIndex = GraphType

        ' Runs after the combos are settled, so validation sees the final selections.
        ValidateMe()
    End Sub

#End Region

#Region "Sort out array confusion"

    ''' <summary>
    ''' Caches one scenario's output metadata the first time it is requested; later calls for the
    ''' same idx do nothing. The file is opened for scenario idx, and its tables are copied into the
    ''' five dictionaries under key idx.
    ''' </summary>
    Public Sub TransientOutInfoAdd(ByVal idx As Integer)

        'check if exists first:
        Dim CheckBool As Boolean = (FORMGraph.GraphGrTransObj.TransOutInfoPipes.ContainsKey(idx))
        ' Only TransOutInfoPipes is checked, so that dictionary alone decides whether a scenario
        ' counts as cached.
        If CheckBool = True Then
            ' nada
        Else
            ' then add it:
            TransOutFile.OpenFile(False, idx, False)
            ' OpenFile runs before this Try, so CloseFile in the Finally runs only once the file
            ' has opened, and it runs even if a read or Add below throws.
            Try
            ' Passing the table to the Dictionary constructor copies its entries, so the cached
            ' tag-to-position map is separate from TransOutFile's own table.
            FORMGraph.GraphGrTransObj.TransOutInfoPipes.Add(idx, New Dictionary(Of Integer, Integer)(TransOutFile.PipeTagTable))
            FORMGraph.GraphGrTransObj.TransOutInfoJcts.Add(idx, New Dictionary(Of Integer, Integer)(TransOutFile.JctTagTable))
            ' The output types and section counts are copied into new lists in file order, so a
            ' position from the pipe tag table indexes both lists.
            FORMGraph.GraphGrTransObj.TransOutInfoPipeTransWHOutType.Add(idx, New List(Of Integer)())
            FORMGraph.GraphGrTransObj.TransOutInfoPipeTransWHOutType(idx).AddRange(TransOutFile.PipeTransWHOutType)
            FORMGraph.GraphGrTransObj.PipeNumComputeSec.Add(idx, New List(Of Integer)())
            FORMGraph.GraphGrTransObj.PipeNumComputeSec(idx).AddRange(TransOutFile.PipeNumComputeSec)
            ' These five time values are what TransientOutInfoTransientCheck later compares
            ' against TransientControl.
            Dim TimeParams As New cGraphTransient.TransientInfo
            TimeParams.Frequency = TransOutFile.GetFrequencyForData()
            TimeParams.NumberOfTimeSteps = TransOutFile.GetNumberOfTimeSteps()
            TimeParams.StartTime = TransOutFile.GetStartTimeForData()
            TimeParams.StopTime = TransOutFile.GetStopTimeForData()
            TimeParams.TimeStep = TransOutFile.GetTimeStepForData()
            FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo.Add(idx, TimeParams)
            Finally
                TransOutFile.CloseFile(False)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Removes one scenario from all five dictionaries. Keys that are absent are skipped, so
    ''' clearing an uncached scenario is harmless.
    ''' </summary>
    Public Sub TranOutInfoClear(ByVal idx As Integer)

        If FORMGraph.GraphGrTransObj.TransOutInfoPipes.ContainsKey(idx) Then FORMGraph.GraphGrTransObj.TransOutInfoPipes.Remove(idx)
        If FORMGraph.GraphGrTransObj.PipeNumComputeSec.ContainsKey(idx) Then FORMGraph.GraphGrTransObj.PipeNumComputeSec.Remove(idx)
        If FORMGraph.GraphGrTransObj.TransOutInfoJcts.ContainsKey(idx) Then FORMGraph.GraphGrTransObj.TransOutInfoJcts.Remove(idx)
        If FORMGraph.GraphGrTransObj.TransOutInfoPipeTransWHOutType.ContainsKey(idx) Then FORMGraph.GraphGrTransObj.TransOutInfoPipeTransWHOutType.Remove(idx)
        If FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo.ContainsKey(idx) Then FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo.Remove(idx)

    End Sub

    ''' <summary>
    ''' Empties every scenario's cache, so the next TransientOutInfoAdd reopens the output file.
    ''' </summary>
    Public Sub TransOutInfoClear()
        FORMGraph.GraphGrTransObj.TransOutInfoPipes.Clear()
        FORMGraph.GraphGrTransObj.PipeNumComputeSec.Clear()
        FORMGraph.GraphGrTransObj.TransOutInfoJcts.Clear()
        FORMGraph.GraphGrTransObj.TransOutInfoPipeTransWHOutType.Clear()
        FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo.Clear()
    End Sub

    ''' <summary>
    ''' Returns the tags of pipes whose cached output type or section count differs from the model.
    ''' For each tag, the model pipe is found with PipeIndexFromTag and the output position through
    ''' the scenario's tag table. For example, checklist {5, 12} where pipe 12 has NSections 10 but
    ''' the file recorded 20 gives "P12". Any missing tag or scenario throws and yields "Error", so
    ''' TransientOutInfoObjectCheck should confirm presence first.
    ''' </summary>
    Public Function TransientOutInfoPipeSectionCheck(ByVal ScenarioIDX As Integer, ByVal checklist As List(Of Integer)) As String
        Try
            'what ObstuctionList functions don't give us is checking if all pipes have the right SECTIONS....whoops
            'USE FOR PSS GRAPHING ONLY...TRANSIENT MAY HAVE DIFFERENT SECTIONS FOR MULTIPLE SCENARIOS
            Dim outstring As String = ""
            For Each tag As Integer In checklist
                Dim pipeIDX As Integer = PipeIndexFromTag(tag)
                ' The value stored per tag is the pipe's position in the output lists, not its
                ' model index.
                Dim outpipeIDX As Integer = FORMGraph.GraphGrTransObj.TransOutInfoPipes(ScenarioIDX)(tag)

                ' A type mismatch lists the pipe without checking its sections; a matching type
                ' then requires equal section counts.
                If PipeObj(pipeIDX).TransientOutputType = FORMGraph.GraphGrTransObj.TransOutInfoPipeTransWHOutType(ScenarioIDX)(outpipeIDX) Then
                    If PipeObj(pipeIDX).NSections = FORMGraph.GraphGrTransObj.PipeNumComputeSec(ScenarioIDX)(outpipeIDX) Then
                    Else      ' SECTIONS DONT MATCH
                        outstring = outstring & "P" & tag & ", "
                    End If
                Else
                    outstring = outstring & "P" & tag & ", "
                End If

            Next
            ' Strips the trailing ", ", so "P5, P12, " becomes "P5, P12". An empty result means
            ' every pipe matched.
            If outstring <> "" Then
                outstring = outstring.Substring(0, outstring.Length - 2)
            End If
            Return outstring

        Catch ex As Exception
            Return "Error"
        End Try
    End Function

    ''' <summary>
    ''' True only when all five cached time parameters exactly equal the current TransientControl
    ''' values. An uncached IDX makes the lookup throw, which returns False rather than an error.
    ''' </summary>
    Public Function TransientOutInfoTransientCheck(ByVal IDX As Integer) As Boolean
        Try
            If _
                FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo(IDX).Frequency = TransientControl.Frequency And _
                FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo(IDX).NumberOfTimeSteps = TransientControl.TotalTimeSteps And _
                FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo(IDX).StartTime = TransientControl.StartTime And _
                FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo(IDX).StopTime = TransientControl.StopTime And _
                FORMGraph.GraphGrTransObj.TransOutInfoTransientInfo(IDX).TimeStep = TransientControl.TimeStep _
                Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the tags from checklist that are missing from the scenario's cached pipe or
    ''' junction table, for example "J4, J9". "Error" means an unsupported object type or an
    ''' uncached scenario, which is
    ''' different from an empty string meaning all tags are present.
    ''' </summary>
    Public Function TransientOutInfoObjectCheck(ByVal ScenarioIDX As Integer, ByVal objectType As TransObjTypeEnum, ByVal checklist As List(Of Integer)) As String
        Try
            Dim outstring As String = ""

            ' The two object types share one dictionary shape, so picking the dictionary and
            ' letter prefix up front lets a single loop serve both.
            Dim outDict As Dictionary(Of Integer, Dictionary(Of Integer, Integer))
            Dim outchar As String
            Select Case objectType
                Case TransObjTypeEnum.TransObjTypeJct
                    outDict = FORMGraph.GraphGrTransObj.TransOutInfoJcts
                    outchar = "J"
                Case TransObjTypeEnum.TransObjTypePipe
                    outDict = FORMGraph.GraphGrTransObj.TransOutInfoPipes
                    outchar = "P"
                Case Else
                    Return "Error"
            End Select

            For Each tag As Integer In checklist
                ' Looking up outDict(ScenarioIDX) throws for an uncached scenario, which is how
                ' the "Error" result for that case arises.
                If outDict(ScenarioIDX).ContainsKey(tag) Then
                    ' nada
                Else
                    outstring = outstring & outchar & tag & ", "
                End If
            Next

            ' Drops the final separator in the same way as the section check.
            If outstring <> "" Then
                outstring = outstring.Substring(0, outstring.Length - 2)
            End If
            Return outstring

        Catch ex As Exception
            Return "Error"
        End Try
    End Function

#End Region
End Class
