' Helper routines and classes for the program's graph windows. The module tracks which graph is
' primary and which is the child, labels stacked graphs, and turns the current pipe and junction
' selection into number lists for graphing. It rewrites stored pipe or junction numbers in saved
' graph sets when elements are renumbered. AORPORProcessor collects AOR/POR boundary points per
' pump junction while curves are built, then turns them into chart series. GraphExports,
' GraphExport and GraphExportSeries copy titles, units and visible series of a graph stack into
' plain objects for export.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Linq
Imports Northwoods.Go
Imports DevExpress.XtraCharts
Module Graph
    '------------------------------------------------------
    'variables

    Friend CurrentGraphGroups As SortedList(Of String, CGraphGroup) = New SortedList(Of String, CGraphGroup)

    ''' <summary>
    ''' Single shared instance of the cancel form, created with the module and reused rather than
    ''' recreated per graph.
    ''' </summary>
    Friend FormGraphCancel As New GraphCancel
    Friend GraphIcons As New ImageList
    Friend GraphIconsUnloaded As Integer
    Friend GraphIconsloaded As Integer
    Friend GraphIconsChanged As Integer
    Friend GraphIconsMultiScenario As Integer

    ''' <summary>
    ''' Last annotation used, kept at module level so it outlives any one graph window.
    ''' </summary>
    Friend LastAnnotation As New CGraphSetFormat.Annotation("")

    Friend SelectedWSPipeInletTags As List(Of Integer) = New List(Of Integer)
    Friend SelectedWSPipeOutletTags() As Integer
    Friend SelectedWSJunctionTags() As Integer

    Friend FormGraphGuide As GuideFormGraph
    ''' <summary>
    ''' Running counter behind FormatIndexGetNext; it only ever increases while the program runs.
    ''' </summary>
    Private FormatIndex As Integer = 0

    ''' <summary>
    ''' Pre-increments the shared counter, so the first call returns 1, the next 2, and so on.
    ''' </summary>
    Friend Function FormatIndexGetNext() As Integer
        FormatIndex = FormatIndex + 1
        Return FormatIndex
    End Function

    ''' <summary>
    ''' Returns the junction type shared by all selected junctions, but only when at least one of
    ''' them has transient output; otherwise returns -1. Tag 0 entries are skipped, and the first
    ''' differing type ends the scan at once with -1.
    ''' </summary>
    Friend Function GetSelectedJunctionsType() As GlobalMod.JunctionTypeEnum
        'Function: Returns 
        '   -1 if selections are mixed
        'Program Flow:
        '   start account type at high number
        '   loop through currently selected junctions
        '       if this is the first account, set the strtpipeacct to this account#
        '       if this is the first transient output, set the strttran to true
        '       if this is the additional Junctions, check that the actn is the same as the strtpipeacct
        '           if actn is not the same as the strtpipeacct, set nettype to -1 to indicate the selections are mixed
        '       if this is the additional Junctions, check that the tran is the same as the strttran
        '           if tran is not the same as the strttran, set nettype to -1 to indicate the selections are mixed
        Dim strtTran As Boolean
        ' -1 is the "nothing seen yet" marker, so the first non-zero tag sets the reference type
        ' and later tags are compared against it.
        Dim strtPipeAcct As GlobalMod.JunctionTypeEnum = -1

        '*** exit if there are no selected junctions
        If SelectedObjs.NumSelectedJcts() = 0 Then Return -1

        ' With nothing selected the function has already returned -1, so the loop always sees at
        ' least one tag.
        With SelectedObjs
            For Each Tag As Integer In .GetSelectedJcts
                ' A tag of 0 is skipped and neither sets nor breaks the reference type.
                If Tag = 0 Then
                    'just in case
                ElseIf strtPipeAcct = -1 Then
                    '********** First Junction                    
                    strtPipeAcct = JctObj(Tag).JctType
                    If JctObj(Tag).TransientOutput Then strtTran = True
                Else
                    '********** Not First Junction Do we still have same summation or calc type
                    If strtPipeAcct = JctObj(Tag).JctType Then
                        ' Once set, strtTran stays true, so one transient junction among the
                        ' matching ones is enough for a type to be returned.
                        If Not strtTran Then strtTran = CBool(JctObj(Tag).TransientOutput) And True
                    Else
                        ' A single junction of another type makes the selection mixed, regardless
                        ' of transient output.
                        Return -1
                    End If
                End If
            Next Tag
            ' Example: two selected junctions of the same type, only the second with transient
            ' output, return that type; if neither has transient output the result is -1.
            If strtTran Then
                Return strtPipeAcct
            Else
                Return -1
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the numbers of the selected pipes as a 0-based array in selection order. With no
    ''' pipes selected it returns a one-element array holding 0.
    ''' </summary>
    Friend Function GetSelectedPipeTags() As Integer()
        ' Starts with one element so callers never get Nothing, even for an empty selection.
        Dim overall(0) As Integer
        Dim idx As Integer
        With SelectedObjs
            If .NumSelectedPipes() > 0 Then
                ' Sized exactly to the selection count, so each selected tag has its own slot.
                ReDim overall(.NumSelectedPipes - 1)
                For Each ptag As Integer In .GetSelectedPipes
                    ' A tag of 0 leaves its slot at 0 while idx still advances, keeping later
                    ' numbers aligned with selection positions.
                    If ptag = 0 Then
                        'just in case
                    Else
                        overall(idx) = PipeObj(ptag).Number
                    End If
                    idx = idx + 1
                Next
            End If
        End With
        Return overall
    End Function

    ''' <summary>
    ''' List version of GetSelectedPipeTags. It has no tag 0 check and, for an empty selection,
    ''' returns an empty list rather than {0}.
    ''' </summary>
    Friend Function GetSelectedPipeTagsList() As List(Of Integer)
        Dim lstPipes As New List(Of Integer)
        For Each ptag As Integer In SelectedObjs.GetSelectedPipes
            lstPipes.Add(PipeObj(ptag).Number)
        Next
        Return lstPipes
    End Function

    ''' <summary>
    ''' Collects the numbers of pipes attached to the selected junctions: pipes with a positive
    ''' signed index when Outlet is true, a negative one when false. The array is 1-based; slot 0 is
    ''' always 0.
    ''' </summary>
    Friend Function GetSelectedJctPipeTags(ByVal Outlet As Boolean) As Integer()
        ' idx starts at 1, so the first matching pipe lands in overall(1).
        Dim idx As Integer = 1
        Dim overall(1) As Integer
        Dim iAvail As Integer

        ' An empty selection returns the initial two-element array {0, 0}; the same comes back
        ' when no pipe matches.
        If SelectedObjs.NumSelectedJcts() = 0 Then Return overall

        For Each tag As Integer In SelectedObjs.GetSelectedJcts
            If tag = 0 Then
            ElseIf PipeCount = 0 Then
            Else
                ' Each junction's pipe slots run 1 to NumberOfPipes. The sign of PipeIndexSigned
                ' gives direction, while PipeIndex gives the unsigned index into PipeObj.
                For iAvail = 1 To JctObj(tag).NumberOfPipes  'Check Available NumPipe Position
                    If Outlet Then
                        ' Grows the array by one per match; example: two matching outlet pipes
                        ' numbered 4 and 9 give {0, 4, 9}.
                        If JctObj(tag).PipeIndexSigned(iAvail) > 0 Then
                            ReDim Preserve overall(idx)
                            overall(idx) = PipeObj(JctObj(tag).PipeIndex(iAvail)).Number
                            idx = idx + 1
                        End If
                    Else 'Inlet Pipe
                        If JctObj(tag).PipeIndexSigned(iAvail) < 0 Then
                            ReDim Preserve overall(idx)
                            overall(idx) = PipeObj(JctObj(tag).PipeIndex(iAvail)).Number
                            idx = idx + 1
                        End If

                    End If
                Next iAvail
            End If
        Next

        Return overall
    End Function

    ''' <summary>
    ''' List version of GetSelectedJctPipeTags. It is 0-based with no placeholder slot, returns an
    ''' empty list when nothing matches, and does not check PipeCount.
    ''' </summary>
    Friend Function GetSelectedJctPipeTagsList(ByVal Outlet As Boolean) As List(Of Integer)
        Dim lstPipes As New List(Of Integer)
        Dim iAvail As Integer

        If SelectedObjs.NumSelectedJcts() = 0 Then Return lstPipes

        For Each tag As Integer In SelectedObjs.GetSelectedJcts
            If tag = 0 Then
            Else
                For iAvail = 1 To JctObj(tag).NumberOfPipes  'Check Available NumPipe Position
                    If Outlet Then
                        If JctObj(tag).PipeIndexSigned(iAvail) > 0 Then
                            lstPipes.Add(PipeObj(JctObj(tag).PipeIndex(iAvail)).Number)
                        End If
                    Else 'Inlet Pipe
                        If JctObj(tag).PipeIndexSigned(iAvail) < 0 Then
                            lstPipes.Add(PipeObj(JctObj(tag).PipeIndex(iAvail)).Number)
                        End If

                    End If
                Next iAvail
            End If
        Next

        Return lstPipes
    End Function


    ''' <summary>
    ''' Returns the numbers of the selected junctions that have transient output, in a 1-based array
    ''' whose slot 0 stays 0.
    ''' </summary>
    Friend Function GetSelectedJunctionTags() As Integer()
        ' temp stays Nothing when no selected junction has transient output, so callers get
        ' Nothing rather than an empty array.
        Dim temp() As Integer
        Dim iSelectedJctsCount As Integer = 1
        For Each Tag As Integer In SelectedObjs.GetSelectedJcts
            If Tag = 0 Then
                'just in case
            ElseIf (JctObj(Tag).TransientOutput) Then
                ' Example: qualifying junctions numbered 3 and 8 give {0, 3, 8}.
                ReDim Preserve temp(iSelectedJctsCount)
                temp(iSelectedJctsCount) = JctObj(Tag).Number
                iSelectedJctsCount = iSelectedJctsCount + 1
            End If
        Next Tag

        Return temp
    End Function

    ''' <summary>
    ''' Makes gf the primary graph. Before switching, it closes helper dialogs when a different
    ''' graph takes over, and freezes the previous primary's animation. It then refreshes the
    ''' stacked-graph labels if the formatting form exists.
    ''' </summary>
    Friend Sub SetGraphForm(ByVal gf As GraphForm)
        'this is for when the parent(primary) graph is set

        '******* exit if this primary graph is already set
        If IsNothing(FormGraphGuide) Then
        ElseIf FORMGraph Is gf Then
            'do nothing as it is already hooked up correctly
        Else
            '*** switch graphs so close open dialogs
            FORMMDI.DeactivateHelperForms(False)
        End If

        '******* Stop the animation of the currently parent(primary) graph
        If FORMGraph Is Nothing Then
            'it is not loaded, so its not in animation mode
        Else
            ' A tiled layout has its own controlling graph, and that graph's animation must be
            ' frozen too, not only the outgoing graph's.
            If FORMGraph.docGraphTiler IsNot Nothing Then
                If FORMGraph.docGraphTiler.ControllerGraph IsNot Nothing Then
                    ' A playing or paused animation becomes paused, so it can resume when its
                    ' graph is selected again; any other mode becomes stopped.
                    If FORMGraph.docGraphTiler.ControllerGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePlay Or FORMGraph.docGraphTiler.ControllerGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePause Then
                        FORMGraph.docGraphTiler.ControllerGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePause
                    Else
                        FORMGraph.docGraphTiler.ControllerGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModeStop
                    End If
                End If

            End If

            ' Same pause-or-stop rule for the outgoing graph's own animation.
            If FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePlay Or FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePause Then
                FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModePause
            Else
                FORMGraph.AnimationMode = GlobalMod.AnimationModeEnum.AnimationModeStop
            End If
        End If

        'set the new primary 
        FORMGraph = gf

        ' FORMGraph already points at gf here, and SetGraphTags reads FORMGraph.GetGraphs, so the
        ' labels describe the new primary's stack.
        If FORMGraphFormatting Is Nothing Then
            'nothing loaded
        Else
            FORMGraphFormatting.TimHighliteStop()

            FORMGraphChild = gf
            Dim enableformatchubutton As Boolean = True

            ' The Format label is shown only when gf sits in a stack of more than one graph and
            ' the formatting form is visible.
            If Graph.SetGraphTags(gf) > 1 Then
                enableformatchubutton = True
            Else
                enableformatchubutton = False
            End If

            'format child button is enabled
            If FORMGraphFormatting.Visible = False Then enableformatchubutton = False

            gf.lblFormat.Visible = enableformatchubutton

            gf.lblFormat.Invalidate()

        End If
    End Sub
    ''' <summary>
    ''' Makes gf the child graph and works out the matching primary from gf's parent chain, then
    ''' refreshes the Format label as SetGraphForm does. Any exception ends the method silently,
    ''' including the one raised when FORMGraphFormatting is Nothing.
    ''' </summary>
    Friend Sub SetGraphFormChild(ByVal gf As GraphForm)
        '*** this is for when the child(related) graph is set

        Try
            FORMGraphFormatting.TimHighliteStop()

            FORMGraphChild = gf
            ' A graph with no parent, or one hosted directly in a docking container or tiler
            ' control, is its own primary.
            If gf.Parent Is Nothing Then
                FORMGraph = gf
            ElseIf TypeOf gf.Parent Is DevExpress.XtraBars.Docking.ControlContainer Or TypeOf gf.Parent Is GraphTilerGraphUC Then
                FORMGraph = gf
            Else
                ' Otherwise the primary is taken as the control three levels up the parent chain.
                FORMGraph = gf.Parent.Parent.Parent
            End If

            '*** check for number of related graphs being >1 and formatting screen visible and show Format button
            Dim enableformatchubutton As Boolean = True

            If Graph.SetGraphTags(gf) > 1 Then
                enableformatchubutton = True
            Else
                enableformatchubutton = False
            End If

            'format child button is enabled
            If FORMGraphFormatting.Visible = False Then enableformatchubutton = False
            gf.lblFormat.Visible = enableformatchubutton
            gf.lblFormat.Invalidate()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Labels every graph in the primary's stack by its position and returns the stack size;
    ''' callers show the Format button only when the result is greater than 1.
    ''' </summary>
    Public Function SetGraphTags(ByRef gf As GraphForm) As Integer
        Dim GraphList As List(Of GraphForm) = FORMGraph.GetGraphs
        Dim idx As Integer

        ' All Format labels start hidden here; the callers re-show gf's label when needed.
        FORMGraph.lblFormat.Visible = False

        If GraphList.Count > 1 Then
            For idx = 0 To GraphList.Count - 1
                With GraphList.Item(idx)
                    .lblFormat.Visible = False
                    .GRA_Data.BorderOptions.Thickness = 3
                    ' Only gf's border is hidden; the other graphs keep a thickness-3 border that
                    ' marks them as stack members.
                    gf.GRA_Data.BorderOptions.Visibility = DevExpress.Utils.DefaultBoolean.False
                End With

                ' Index 0 is the bottom graph and numbering counts down from the top. Example with
                ' three graphs: idx 0 is "Stacked Graph 3 (Bottom)", idx 1 is "Stacked Graph 2",
                ' idx 2 is "Stacked Graph 1 (Top)". The Tag also adds a character 20 separator
                ' followed by the Y-axis title without units.
                If idx = 0 Then
                    GraphList.Item(idx).Tag = "Stacked Graph " & GraphList.Count - idx & " (Bottom) " & Convert.ToChar(20) & GraphList.Item(idx).GraphTitleStripUnits(GraphForm.GraphAreaEnum.YAxis)
                    GraphList.Item(idx).lblFormat.Text = "Stacked Graph " & GraphList.Count - idx & " (Bottom) "
                ElseIf idx = GraphList.Count - 1 Then
                    GraphList.Item(idx).Tag = "Stacked Graph " & GraphList.Count - idx & " (Top) " & Convert.ToChar(20) & GraphList.Item(idx).GraphTitleStripUnits(GraphForm.GraphAreaEnum.YAxis)
                    GraphList.Item(idx).lblFormat.Text = "Stacked Graph " & GraphList.Count - idx & " (Top) "
                Else
                    GraphList.Item(idx).Tag = "Stacked Graph " & GraphList.Count - idx & " " & Convert.ToChar(20) & GraphList.Item(idx).GraphTitleStripUnits(GraphForm.GraphAreaEnum.YAxis)
                    GraphList.Item(idx).lblFormat.Text = "Stacked Graph " & GraphList.Count - idx
                End If


            Next
        Else
            '**** don't setting format button visibility here, as at this point, FORMGraphFormatting may not be visible such as during startup
        End If

        Return GraphList.Count
    End Function
    ''' <summary>
    ''' After a pipe is renumbered from oldTag to newtag, rewrites that number in every current
    ''' graph set whose List1 holds pipe numbers. Graph types not handled here are left untouched.
    ''' </summary>
    Public Sub GraphItemsUpdatePipeTags(ByVal oldTag As Integer, ByVal newtag As Integer)
        '*** update pipe tags on graph in graph sets
        '*** update pipe tags on graph analytes

        For Each oGraphSet As CGraphSet In CurrentGraphSets
            ' Solutions graphs hold pipe numbers only when ComponentsFilter is 0, and XTS graphs
            ' only when it is 1. GraphItemsUpdateJctTags covers the opposite filter values.
            Select Case oGraphSet.GraphType
                Case GraphDataForm.formusageEnum.formusageGraphGradeline
                    UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                Case GraphDataForm.formusageEnum.formusageGraphProfile
                    UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                Case GraphDataForm.formusageEnum.formusageGraphSlurrySystemCurve
                Case GraphDataForm.formusageEnum.formusageGraphSolutions
                    If oGraphSet.ComponentsFilter = 0 Then
                        UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                    End If
                Case GraphDataForm.formusageEnum.formusageGraphSystemCurve
                Case GraphDataForm.formusageEnum.formusagePumpSystemCurve
                Case GraphDataForm.formusageEnum.formusageTransientWHForceData
                Case GraphDataForm.formusageEnum.formusageTransientWHJctData
                Case GraphDataForm.formusageEnum.formusageTransientWHPipeData
                    ' Transient pipe data entries use a padded fixed-width format, so they need
                    ' the special parser rather than a plain integer compare.
                    UpdateTagsinListTPipe(oGraphSet.List1, oldTag, newtag)
                Case GraphDataForm.formusageEnum.formusageTransientXTSData
                    If oGraphSet.ComponentsFilter = 1 Then
                        UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Junction counterpart of GraphItemsUpdatePipeTags; it rewrites junction numbers in the graph
    ''' types whose List1 holds junction numbers.
    ''' </summary>
    Public Sub GraphItemsUpdateJctTags(ByVal oldTag As Integer, ByVal newtag As Integer)
        '*** update junction tags on graph in graph sets
        '*** update junction tags on graph analytes

        For Each oGraphSet As CGraphSet In CurrentGraphSets
            Select Case oGraphSet.GraphType
                Case GraphDataForm.formusageEnum.formusageGraphGradeline
                Case GraphDataForm.formusageEnum.formusageGraphProfile
                Case GraphDataForm.formusageEnum.formusageGraphSlurrySystemCurve
                Case GraphDataForm.formusageEnum.formusageGraphSolutions
                    ' The filter conditions here are the complement of the pipe version, so each
                    ' Solutions or XTS list is updated by exactly one of the two methods.
                    If oGraphSet.ComponentsFilter > 0 Then
                        UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                    End If
                Case GraphDataForm.formusageEnum.formusageGraphSystemCurve
                    UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                Case GraphDataForm.formusageEnum.formusagePumpSystemCurve
                    UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                Case GraphDataForm.formusageEnum.formusageTransientWHForceData
                Case GraphDataForm.formusageEnum.formusageTransientWHJctData
                    UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                Case GraphDataForm.formusageEnum.formusageTransientWHPipeData
                Case GraphDataForm.formusageEnum.formusageTransientXTSData
                    If oGraphSet.ComponentsFilter <> 1 Then
                        UpdateTagsinList(oGraphSet.List1, oldTag, newtag)
                    End If
            End Select
        Next

    End Sub
    ''' <summary>
    ''' Replaces every list entry that parses as an integer equal to oldval with newval. Example:
    ''' {"12", "x", "12"} with 12→40 becomes {"40", "x", "40"}. Entries that do not parse are left
    ''' as they are.
    ''' </summary>
    Public Sub UpdateTagsinList(ByVal list As List(Of String), ByVal oldval As Integer, ByVal newval As Integer)
        Dim idx As Integer
        Dim iTest As Integer
        For idx = 0 To list.Count - 1
            Try
                ' TryParse guards the CInt below, so non-numeric entries are skipped without
                ' relying on the Catch.
                If Integer.TryParse(list.Item(idx), iTest) Then
                    If CInt(list.Item(idx)) = oldval Then
                        ' With Option Strict Off, the integer is turned into its string form when
                        ' stored.
                        list.Item(idx) = newval
                    End If
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub
    ''' <summary>
    ''' Entries are laid out as a 2-character prefix, a 6-digit zero-padded number, and an optional
    ''' suffix from position 8. Only the number part is compared and replaced, keeping prefix and
    ''' suffix. Example: "xx000012yy" with 12→7 becomes "xx000007yy".
    ''' </summary>
    Public Sub UpdateTagsinListTPipe(ByVal list As List(Of String), ByVal oldval As Integer, ByVal newval As Integer)
        'special; for Transient Pipe
        Dim idx As Integer
        Dim ptype As String = ""
        Dim pValue As String = ""
        Dim pComponent As String = ""
        For idx = 0 To list.Count - 1
            Try
                ' Entries shorter than 8 characters make Substring throw; the Catch skips such
                ' entries.
                ptype = list.Item(idx).Substring(0, 2)
                pValue = list.Item(idx).Substring(2, 6)
                pComponent = ""
                If list.Item(idx).Length > 8 Then pComponent = list.Item(idx).Substring(8)
                ' CInt ignores the zero padding, so "000012" matches oldval 12.
                If CInt(pValue) = oldval Then
                    '*** match
                    pValue = newval.ToString.PadLeft(6, "0")
                    list.Item(idx) = ptype & pValue & pComponent
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds a series' points so their X values run forward, and returns the same series object
    ''' changed in place. If anything throws, for example a NaN point arriving first with no earlier
    ''' point to copy X from, the series is returned as it was.
    ''' </summary>
    Public Function CheckAORPORSeriesOrder(ByVal series As Series) As Series
        'check that Series points are in order
        Dim pointlist As List(Of SeriesPoint)
        Try
            pointlist = New List(Of SeriesPoint)

            Dim firstx As Double = Double.MinValue
            Dim previousx As Double = Double.MinValue
            Dim currentx As Double
            Dim lastx As Double = Double.MinValue
            Dim count As Integer


            For Each point As SeriesPoint In series.Points
                ' A NaN value marks a break in the line. Its X is snapped to the previous kept
                ' point, so the break adds no horizontal jump.
                If Double.IsNaN(point.Values(0)) Then
                    If point.NumericalArgument <> pointlist.Item(pointlist.Count - 1).NumericalArgument Then
                        point.NumericalArgument = pointlist.Item(pointlist.Count - 1).NumericalArgument
                    End If
                    pointlist.Add(point)
                    previousx = point.NumericalArgument
                ElseIf point.NumericalArgument > previousx Then
                    pointlist.Add(point)
                    previousx = point.NumericalArgument
                Else
                    ' An out-of-order point goes in just before the last kept point, one step back
                    ' only. Example: X values 1, 3, 2 become 1, 2, 3. previousx stays at 3, so a
                    ' later 2.5 would also go before the 3.
                    pointlist.Insert(pointlist.Count - 1, point)
                End If
            Next

            ' The rebuilt order replaces the series' contents completely.
            series.Points.Clear()
            series.Points.AddRange(pointlist.ToArray)
            Return series
        Catch ex As Exception
            Return series
        End Try

    End Function

    '***************************************************************************************
    'class AORProcessor
    '***************************************************************************************
    Class AORPORProcessor
        ' Key = JctID

        Enum PumpSpeedEnum
            ''' <summary>
            ''' Speed selector used when building keys: None means the pump's reference curve, whose
            ''' key then follows the pump's current speed.
            ''' </summary>
            None = 0
            FullSpeed = 1
            MinSpeed = 2
        End Enum
        ''' <summary>
        ''' Per pump junction (key is the junction id as text) these hold the finalized lower/upper
        ''' AOR and POR points. Each inner dictionary is sorted by a composite string key, which
        ''' gives the point order before FinalizeSeries runs.
        ''' </summary>
        Friend Property AORPointsL As New Dictionary(Of String, SortedDictionary(Of String, SeriesPoint))
        Friend Property AORPointsU As New Dictionary(Of String, SortedDictionary(Of String, SeriesPoint))
        Friend Property PORPointsL As New Dictionary(Of String, SortedDictionary(Of String, SeriesPoint))
        Friend Property PORPointsU As New Dictionary(Of String, SortedDictionary(Of String, SeriesPoint))

        ''' <summary>
        ''' Working boundary values keyed by GetKey. The x entries give the flows of the lower/upper
        ''' AOR and POR limits, and ProcessPoints fills in the matching y entries from the curve
        ''' being drawn.
        ''' </summary>
        Private valAORLx As New SortedDictionary(Of String, Single)   ' Key = series title
        Private valAORUx As New SortedDictionary(Of String, Single)
        Private valPORLx As New SortedDictionary(Of String, Single)
        Private valPORUx As New SortedDictionary(Of String, Single)
        Private valAORLy As New SortedDictionary(Of String, Single)   ' Key = series title
        Private valAORUy As New SortedDictionary(Of String, Single)
        Private valPORLy As New SortedDictionary(Of String, Single)
        Private valPORUy As New SortedDictionary(Of String, Single)

        ''' <summary>
        ''' Four colours per family; FinalizeSeries cycles through them by index 0 to 3.
        ''' </summary>
        Private PORColors() As System.Drawing.Color = {Drawing.Color.Chocolate, Drawing.Color.DarkOrange, Drawing.Color.LightSalmon, Drawing.Color.BurlyWood}   'Brown Colors
        Private AORColors() As System.Drawing.Color = {Drawing.Color.DarkGreen, Drawing.Color.ForestGreen, Drawing.Color.LimeGreen, Drawing.Color.Lime}

        ''' <summary>
        ''' Colour cursors are fields, so the cycling continues across calls until a new processor
        ''' is made; Clear does not reset them.
        ''' </summary>
        Private nextAORColor As Integer = 0
        Private nextPORColor As Integer = 0

        Sub New()
        End Sub

        ''' <summary>
        ''' Empties all point and boundary dictionaries; colour cursors are left as they are.
        ''' </summary>
        Friend Sub Clear()
            AORPointsL.Clear()
            PORPointsL.Clear()
            AORPointsU.Clear()
            PORPointsU.Clear()
            valAORLx.Clear()
            valAORUx.Clear()
            valPORLx.Clear()
            valPORUx.Clear()
            valAORLy.Clear()
            valAORUy.Clear()
            valPORLy.Clear()
            valPORUy.Clear()
        End Sub

        '----------------------------------------------------------------------------------------
        '   Public Functions


        Public Function GetKey(ByVal JctIdX As Integer, ByVal PumpSpeed As PumpSpeedEnum, Modified As Boolean) As String
            ' expand key string to include Calc Type
            Dim KeyS As String = CStr(JctIdX)
            ' Example keys for junction 5: FullSpeed gives "5F", MinSpeed with Modified gives
            ' "5AM", None with Modified gives "5M". None without Modified gives "5F" if the pump
            ' speed is 1, otherwise "5".
            If PumpSpeed = PumpSpeedEnum.FullSpeed Then KeyS = KeyS & "F"
            If PumpSpeed = PumpSpeedEnum.MinSpeed Then KeyS = KeyS & "A"
            If Modified Then KeyS = KeyS & "M"           ' modified curves take priority over reference pump curves
            If PumpSpeed = PumpSpeedEnum.None And Not Modified Then    ' use reference pump based on pump speed
                ' A reference curve at speed 1 shares its key with the FullSpeed curve, so both
                ' read and write the same boundary entries.
                If SolveMod.GetPumpSpeed(JctIdX, False) = 1 Then
                    KeyS = KeyS & "F"
                End If
            End If
            Return KeyS
        End Function

        Friend Sub AddPump(ByVal PumpJctIndex As Integer, ByVal PumpSpeedEnm As PumpSpeedEnum, _
                            ByVal Modified As Boolean, ByVal units As String, _
                            ByVal FlowType As Integer, ByVal Speed As Single)
            Dim aorX As Single = 0

        End Sub

        ''' <summary>
        ''' Meant to be called as curve points are added to ds. It takes the last two points as a
        ''' segment (the first segment starts at 0,0). For each boundary whose X lies in that
        ''' segment, it sets the boundary's Y from CommonNumbers.Interpolate_Y. Boundaries only
        ''' exist for keys already present in valAORLx.
        ''' </summary>
        Friend Sub ProcessPoints(ByVal PumpJctIndex As Integer, ByVal ds As Series, ByVal PumpSpeed As PumpSpeedEnum, _
                            Optional ByVal Modified As Boolean = False)

            Dim dx, dy As Single

            Dim Key As String = GetKey(PumpJctIndex, PumpSpeed, Modified)
            ' Only valAORLx is checked; the other seven dictionaries are read with the same key
            ' and are assumed to hold it too, with a missing one ending in the Catch.
            If valAORLx.ContainsKey(Key) = False Then Exit Sub

            ' For a reference curve (PumpSpeed None), nothing is recorded when the pump speed is
            ' not 1 and EnableMisaVoFeatures is set.
            If PumpSpeed = PumpSpeedEnum.None And JctObj(PumpJctIndex).JPump.Speed <> 1 And EnableMisaVoFeatures Then
                Exit Sub
            End If

            Dim dx0 As Single = 0
            Dim dy0 As Single = 0
            dx = 0
            dy = 0
            Dim sFlow As Single = 0

            Try
                ' With a single point the segment runs from (0,0) to that point.
                If ds.Points.Count > 1 Then
                    dx0 = CType(ds.Points(ds.Points.Count - 2).NumericalArgument, Single)
                    dy0 = CType(ds.Points(ds.Points.Count - 2).Values(0), Single)
                Else
                    dx0 = 0
                    dy0 = 0
                End If

                ' Both ends of the range are inclusive. A boundary exactly on a shared point is
                ' matched by two neighbouring segments, and the later call wins.
                If ds.Points.Count > 0 Then
                    dx = CType(ds.Points(ds.Points.Count - 1).NumericalArgument, Single)
                    dy = CType(ds.Points(ds.Points.Count - 1).Values(0), Single)

                    'Reset AOR/POR Values at LowerPoint for Graph

                    If valAORLx(Key) >= dx0 And valAORLx(Key) <= dx Then valAORLy(Key) = CommonNumbers.Interpolate_Y(valAORLx(Key), dx0, dx, dy0, dy)
                    If valAORUx(Key) >= dx0 And valAORUx(Key) <= dx Then valAORUy(Key) = CommonNumbers.Interpolate_Y(valAORUx(Key), dx0, dx, dy0, dy)
                    If valPORLx(Key) >= dx0 And valPORLx(Key) <= dx Then valPORLy(Key) = CommonNumbers.Interpolate_Y(valPORLx(Key), dx0, dx, dy0, dy)
                    If valPORUx(Key) >= dx0 And valPORUx(Key) <= dx Then valPORUy(Key) = CommonNumbers.Interpolate_Y(valPORUx(Key), dx0, dx, dy0, dy)
                End If

            Catch ex As Exception
                'Pumptag is kaput
            End Try

        End Sub

        ''' <summary>
        ''' Turns the current boundary x/y values for one key into SeriesPoints and stores them in
        ''' the per-junction point dictionaries. Points with X or Y not above 0 are dropped, as are
        ''' points whose composite key is already stored.
        ''' </summary>
        Friend Sub FinalizePoints(ByVal PumpJctIndex As Integer, ByVal PumpSpeed As PumpSpeedEnum, Optional ByVal Modified As Boolean = False)

            Dim JctIndex As Integer
            Dim Key, pspt, strkey As String
            Dim spL, spU, spLO, spUO As SeriesPoint
            Try
                JctIndex = PumpJctIndex

                Key = GetKey(PumpJctIndex, PumpSpeed, Modified)
                ' Keys never set up for boundaries are ignored, as in ProcessPoints.
                If valAORLx.ContainsKey(Key) = False Then Exit Sub

                spL = New SeriesPoint(valAORLx(Key), New Double() {valAORLy(Key)})
                spU = New SeriesPoint(valAORUx(Key), New Double() {valAORUy(Key)})
                spLO = New SeriesPoint(valPORLx(Key), New Double() {valPORLy(Key)})
                spUO = New SeriesPoint(valPORUx(Key), New Double() {valPORUy(Key)})            ' Low and High Value for x-Axis

                ' pspt adds a speed/modified suffix to the sort key, so curves for the same pump
                ' at different speeds stay apart.
                pspt = ""
                If Modified Then pspt = "M"
                If PumpSpeed = PumpSpeedEnum.FullSpeed Then
                    pspt = pspt & "F"
                ElseIf PumpSpeed = PumpSpeedEnum.MinSpeed Then
                    pspt = pspt & "M"
                ElseIf PumpSpeed = PumpSpeedEnum.None And SolveMod.GetPumpSpeed(PumpJctIndex, False) = 1 Then
                    pspt = pspt & "F"
                End If

                ' An inner dictionary is created the first time a junction is finalized, so the
                ' Add calls below always have a target.
                If AORPointsL.ContainsKey(CStr(PumpJctIndex)) = False Then
                    'Create New Key
                    AORPointsL.Add(CStr(Math.Abs(PumpJctIndex)), New SortedDictionary(Of String, SeriesPoint))
                End If

                If AORPointsU.ContainsKey(CStr(PumpJctIndex)) = False Then
                    'Create New Key
                    AORPointsU.Add(CStr(Math.Abs(PumpJctIndex)), New SortedDictionary(Of String, SeriesPoint))
                End If

                If PORPointsL.ContainsKey(CStr(PumpJctIndex)) = False Then
                    'Create New Key
                    PORPointsL.Add(CStr(PumpJctIndex), New SortedDictionary(Of String, SeriesPoint))
                End If

                If PORPointsU.ContainsKey(CStr(PumpJctIndex)) = False Then
                    'Create New Key
                    PORPointsU.Add(CStr(PumpJctIndex), New SortedDictionary(Of String, SeriesPoint))
                End If

                ' The 20-digit zero-padded X makes string order follow numeric order for positive
                ' X within the same key. Format rounds to a whole number, so 1234.6 becomes
                ' "00000000000000001235", and two points that round to the same X keep only the
                ' first.
                strkey = "L" & Key & Format(spL.NumericalArgument, "00000000000000000000") & "L" & pspt
                ' Non-positive points are left out, so boundaries that were never interpolated (Y
                ' still 0) do not reach the graph.
                If Not AORPointsL(CStr(JctIndex)).ContainsKey(strkey) AndAlso (spL.NumericalArgument > 0 And spL.Values(0) > 0) Then
                    AORPointsL(CStr(JctIndex)).Add(strkey, spL)
                End If

                strkey = "U" & Key & Format(spU.NumericalArgument, "00000000000000000000") & "U" & pspt
                If Not AORPointsU(CStr(JctIndex)).ContainsKey(strkey) AndAlso (spU.NumericalArgument > 0 And spU.Values(0) > 0) Then
                    AORPointsU(CStr(JctIndex)).Add(strkey, spU)
                End If

                strkey = "L" & Key & Format(spLO.NumericalArgument, "00000000000000000000") & "L" & pspt
                If Not PORPointsL(CStr(JctIndex)).ContainsKey(strkey) AndAlso (spLO.NumericalArgument > 0 And spLO.Values(0) > 0) Then
                    PORPointsL(CStr(JctIndex)).Add(strkey, spLO)
                End If

                strkey = "U" & Key & Format(spUO.NumericalArgument, "00000000000000000000") & "U" & pspt
                If Not PORPointsU(CStr(JctIndex)).ContainsKey(strkey) AndAlso (spUO.NumericalArgument > 0 And spUO.Values(0) > 0) Then
                    PORPointsU(CStr(JctIndex)).Add(strkey, spUO)
                End If

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Builds the chart series for all pumps in pumplist: AOR series first, then POR. Each
        ''' pump's lower and upper points form either one series with a break between them, or two
        ''' separate series when they overlap in X. The series are then ordered by
        ''' CheckAORPORSeriesOrder.
        ''' </summary>
        Friend Function FinalizeSeries(ByVal pumplist As GraphMultiPumps) As List(Of Series)

            Dim NewSeries As New List(Of Series)

            Dim newx As Single = 0  ' serve dual purpose for series maxXs as well as newX
            Dim maxMany As Single = 0 ' dual purpose as series point number


            'Add new Series
            For Each pump As GraphMultiPump In pumplist
                ' The colour cursor still moves on for pumps that hide AOR, so each pump keeps the
                ' same colour slot whether or not its neighbours are shown.
                If pump.showAOR Then
                    Dim seccyL As Series = FORMGraph.GraphSeriesSwiftNew()
                    Dim seccyU As Series = FORMGraph.GraphSeriesSwiftNew()
                    Dim JctTag As Integer = pump.index
                    Dim JctIndex As Integer = pump.Tag

                    Dim hasOverlap As Boolean = False
                    maxMany = 0

                    ' pump.index looks up the point dictionaries; with Option Strict Off the
                    ' integer is turned into the string key. pump.Tag is used only in tags and
                    ' legend text.
                    If AORPointsL.ContainsKey(JctTag) Then
                        For Each point As SeriesPoint In AORPointsL.Item(JctTag).Values
                            FORMGraph.GraphSeriesAddPoint(seccyL, CType(point.Argument, Single), CType(point.Values(0), Single), False)
                            newx = CType(point.Argument, Single)
                            If newx > maxMany Then
                                maxMany = newx
                            End If
                        Next
                    End If

                    ' Overlap means some upper point has X below the largest lower X. Drawing them
                    ' as one line would then run back on itself, so they are split into two
                    ' series.
                    If AORPointsU.ContainsKey(JctTag) Then
                        For Each point As SeriesPoint In AORPointsU.Item(JctTag).Values
                            If point.Argument < maxMany Then
                                hasOverlap = True
                            End If
                        Next
                    End If

                    If hasOverlap Then
                        seccyL.Tag = "AOR LOWER" & JctIndex
                        seccyL.LegendText = JctIndex & ":AOR LOWER"
                        seccyU.Tag = "AOR UPPER" & JctIndex
                        seccyU.LegendText = JctIndex & ":AOR UPPER"
                        If AORPointsU.ContainsKey(JctTag) Then
                            For Each point As SeriesPoint In AORPointsU.Item(JctTag).Values
                                FORMGraph.GraphSeriesAddPoint(seccyU, CType(point.Argument, Single), CType(point.Values(0), Single), False)
                            Next
                        End If

                        CType(seccyL.View, SwiftPlotSeriesView).Color = AORColors(nextAORColor)
                        CType(seccyL.View, SwiftPlotSeriesView).LineStyle.DashStyle = DashStyle.DashDotDot
                        CType(seccyU.View, SwiftPlotSeriesView).Color = AORColors(nextAORColor)
                        CType(seccyU.View, SwiftPlotSeriesView).LineStyle.DashStyle = DashStyle.DashDotDot

                        If seccyL.Points.Count > 0 Then NewSeries.Add(seccyL)
                        If seccyU.Points.Count > 0 Then NewSeries.Add(seccyU)
                    Else
                        ' With no overlap, lower and upper points share one series and one legend
                        ' entry.
                        seccyL.Tag = "AOR" & JctIndex
                        seccyL.LegendText = JctIndex & ":AOR"
                        If AORPointsU.ContainsKey(JctTag) AndAlso AORPointsU.Item(JctTag).Count > 0 Then
                            ' The NaN point at the last lower X breaks the line between the lower
                            ' and upper runs. CheckAORPORSeriesOrder later snaps it to the
                            ' previous point's X.
                            FORMGraph.GraphSeriesAddPoint(seccyL, newx, Single.NaN, False)
                            For Each point As SeriesPoint In AORPointsU.Item(JctTag).Values
                                FORMGraph.GraphSeriesAddPoint(seccyL, CType(point.Argument, Single), CType(point.Values(0), Single), False)
                            Next
                        End If
                        CType(seccyL.View, SwiftPlotSeriesView).Color = AORColors(nextAORColor)
                        CType(seccyL.View, SwiftPlotSeriesView).LineStyle.DashStyle = DashStyle.DashDotDot
                        If seccyL.Points.Count > 0 Then NewSeries.Add(seccyL)
                    End If
                End If

                ' Four colours, so the fifth pump reuses the first pump's colour.
                nextAORColor = nextAORColor + 1
                If nextAORColor > 3 Then nextAORColor = 0
            Next


            ' POR pass, the same as the AOR pass but with the POR dictionaries, tags and colours.
            For Each pump As GraphMultiPump In pumplist
                If pump.showPOR Then
                    Dim seccyL As Series = FORMGraph.GraphSeriesSwiftNew()
                    Dim seccyU As Series = FORMGraph.GraphSeriesSwiftNew()
                    Dim JctTag As Integer = pump.index
                    Dim JctIndex As Integer = pump.Tag

                    Dim hasOverlap As Boolean = False
                    maxMany = 0

                    If PORPointsL.ContainsKey(JctTag) Then
                        For Each point As SeriesPoint In PORPointsL.Item(JctTag).Values
                            FORMGraph.GraphSeriesAddPoint(seccyL, CType(point.Argument, Single), CType(point.Values(0), Single), False)
                            newx = CType(point.Argument, Single)
                            If newx > maxMany Then
                                maxMany = newx
                            End If
                        Next
                    End If
                    If PORPointsU.ContainsKey(JctTag) Then
                        For Each point As SeriesPoint In PORPointsU.Item(JctTag).Values
                            If point.Argument < maxMany Then
                                hasOverlap = True
                            End If
                        Next
                    End If

                    If hasOverlap Then
                        seccyL.Tag = "POR LOWER" & JctIndex
                        seccyL.LegendText = JctIndex & ":POR LOWER"
                        seccyU.Tag = "POR UPPER" & JctIndex
                        seccyU.LegendText = JctIndex & ":POR UPPER"
                        If PORPointsU.ContainsKey(JctTag) Then
                            For Each point As SeriesPoint In PORPointsU.Item(JctTag).Values
                                FORMGraph.GraphSeriesAddPoint(seccyU, CType(point.Argument, Single), CType(point.Values(0), Single), False)
                            Next
                        End If
                        CType(seccyL.View, SwiftPlotSeriesView).Color = PORColors(nextPORColor)
                        CType(seccyL.View, SwiftPlotSeriesView).LineStyle.DashStyle = DashStyle.DashDotDot
                        CType(seccyU.View, SwiftPlotSeriesView).Color = PORColors(nextPORColor)
                        CType(seccyU.View, SwiftPlotSeriesView).LineStyle.DashStyle = DashStyle.DashDotDot

                        If seccyL.Points.Count > 0 Then NewSeries.Add(seccyL)
                        If seccyU.Points.Count > 0 Then NewSeries.Add(seccyU)
                    Else

                        seccyL.Tag = "POR" & JctIndex
                        seccyL.LegendText = JctIndex & ":POR"
                        If PORPointsU.ContainsKey(JctTag) AndAlso PORPointsU.Item(JctTag).Count > 0 Then
                            FORMGraph.GraphSeriesAddPoint(seccyL, newx, Single.NaN, False)
                            For Each point As SeriesPoint In PORPointsU.Item(JctTag).Values
                                FORMGraph.GraphSeriesAddPoint(seccyL, CType(point.Argument, Single), CType(point.Values(0), Single), False)
                            Next
                        End If
                        CType(seccyL.View, SwiftPlotSeriesView).Color = PORColors(nextPORColor)
                        CType(seccyL.View, SwiftPlotSeriesView).LineStyle.DashStyle = DashStyle.DashDotDot
                        If seccyL.Points.Count > 0 Then NewSeries.Add(seccyL)
                    End If
                End If

                nextPORColor = nextPORColor + 1
                If nextPORColor > 3 Then nextPORColor = 0
            Next

            'Check that the Series Points are ordered.
            Try
                ' Each series is reordered in place; an exception here stops the reordering but
                ' still returns the series built so far.
                For i = 0 To NewSeries.Count - 1
                    NewSeries(i) = Graph.CheckAORPORSeriesOrder(NewSeries(i))
                Next
            Catch ex As Exception
            End Try

            Return NewSeries
        End Function

    End Class

    ''' <summary>
    ''' Line styling bound to a key string: colour, thickness and dash style.
    ''' </summary>
    Friend Class SeriesByKey
        Friend Property Key As String
        Friend Property LineColor As Drawing.Color
        Friend LineThick As Integer = 1
        Friend LineDashStyle As DashStyle
        Public Sub New(ByVal sKey As String, ByVal sLineColor As Drawing.Color, _
             ByVal iLineThick As Integer, ByVal oLineDashStyle As DashStyle)
            Me.Key = sKey
            Me.LineColor = sLineColor
            Me.LineThick = iLineThick
            Me.LineDashStyle = oLineDashStyle
        End Sub
    End Class
    ''' <summary>
    ''' Shared default styles, one entry per key, kept for the life of the module.
    ''' </summary>
    Friend Property DefaultSeriesByKey As New List(Of SeriesByKey)

    ''' <summary>
    ''' One GraphExport per graph in the stack of the graph passed in, numbered from 1 in GetGraphs
    ''' order. ToString joins their text dumps, and returns Nothing when the stack is empty.
    ''' </summary>
    Class GraphExports
        Inherits List(Of GraphExport) ' Index would equal the actual index of the graph with the element name '
        Public Sub New(ByVal NodeName As String, ByVal graph As GraphForm)
            Dim i As Integer = 1
            ' The list position plus one equals GraphIndex, which is also stored in each exported
            ' series.
            For Each g As GraphForm In graph.GetGraphs() ' First graph graph would have index 1 and be the primary graph. 2 the child graphs.
                Me.Add(New GraphExport(NodeName, i, g))
                i += 1
            Next
        End Sub

        Public Overrides Function ToString() As String
            Dim list As String
            For Each expt As GraphExport In Me
                list &= expt.ToString & vbCrLf
            Next
            Return list
        End Function
    End Class

    ''' <summary>
    ''' Export snapshot of one graph: header and axis titles, axis parameters and units, and every
    ''' visible data series except the one named "Junctions".
    ''' </summary>
    Class GraphExport
        'Just the unique Props for exporting graph props 1/28/2017
        Friend Property GraphIndex As Integer = 0
        Friend Property Name As String = ""
        Friend Property Title As String = ""
        Friend Property TitleX As String = ""
        Friend Property TitleY As String = ""
        Friend Property TitleY2 As String = ""
        Friend Property UnitsX As String = ""
        Friend Property UnitsY As String = ""
        Friend Property UnitsY2 As String = ""
        Friend Property Series As New List(Of GraphExportSeries)
        Friend Property ParameterX As String = ""
        Friend Property ParameterY As String = ""
        Friend Property ParameterY2 As String = ""
        ''' <summary>
        ''' Titles are parsed from each axis title's text, while parameters and units come from the
        ''' axis title's Tag.
        ''' </summary>
        Public Sub New(ByVal NodeName As String, ByVal idx As Integer, ByVal graph As GraphForm)
            Name = NodeName
            GraphIndex = idx
            Title = graph.GraphHeader.Text
            TitleX = graph.GraphTitleGetParm(graph.GraphAxisX.Title.Text)
            TitleY = graph.GraphTitleGetParm(graph.GraphAxisY.Title.Text)
            TitleY2 = graph.GraphTitleGetParm(graph.GraphAxisY2.Title.Text)
            ' Grab the appropriate parameter for each Axis
            ParameterX = graph.GraphTitleGetParm(graph.GraphAxisX.Title.Tag.ToString)
            ParameterY = graph.GraphTitleGetParm(graph.GraphAxisY.Title.Tag.ToString)
            ParameterY2 = graph.GraphTitleGetParm(graph.GraphAxisY2.Title.Tag.ToString)

            'Grab the PRoper units for each Axis
            UnitsX = RemoveParens(graph.GraphTitleGetUnits(graph.GraphAxisX.Title.Tag.ToString))
            UnitsY = RemoveParens(graph.GraphTitleGetUnits(graph.GraphAxisY.Title.Tag.ToString))
            UnitsY2 = RemoveParens(graph.GraphTitleGetUnits(graph.GraphAxisY2.Title.Tag.ToString))

            ' A series drawn on the secondary Y axis is paired with the Y2 parameter and units;
            ' every other series gets the primary Y ones.
            For Each ser As DevExpress.XtraCharts.Series In graph.GRA_Data.Series ' DevExpress Series object
                ' The view cast below assumes every visible exported series uses a SwiftPlot view.
                If ser.Visible And ser.Name <> "Junctions" Then
                    If TypeOf CType(ser.View, DevExpress.XtraCharts.SwiftPlotSeriesView).AxisY Is DevExpress.XtraCharts.SwiftPlotDiagramSecondaryAxisY Then
                        Series.Add(New GraphExportSeries(GraphIndex, ser, GraphForm.GraphAreaEnum.YAxis2, ParameterX, ParameterY2, UnitsX, UnitsY2))
                    Else
                        Series.Add(New GraphExportSeries(GraphIndex, ser, GraphForm.GraphAreaEnum.YAxis, ParameterX, ParameterY, UnitsX, UnitsY))
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Trims the text, then drops at most one leading "(" and one trailing ")" separately.
        ''' "(ft)" becomes "ft" and "(ft" becomes "ft".
        ''' </summary>
        Public Function RemoveParens(ByVal str As String) As String
            str = str.Trim
            If str.Length > 0 AndAlso str.StartsWith("(") Then
                str = str.Substring(1)
            End If
            If str.Length > 0 AndAlso str.EndsWith(")") Then
                str = str.Substring(0, str.Length - 1)
            End If
            Return str
        End Function

        ''' <summary>
        ''' Plain text dump of the graph's titles and units followed by each series' dump, with a
        ''' blank line between the header and the series.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim list As String
            list &= "Node: " & Me.Name & vbCrLf
            list &= "Graph Index: " & Me.GraphIndex & vbCrLf
            list &= "Title: " & Me.Title & vbCrLf
            list &= "X: " & Me.TitleX & vbCrLf
            list &= "Y: " & Me.TitleY & vbCrLf
            list &= "Y2: " & Me.TitleY2 & vbCrLf
            list &= "Units X: " & Me.UnitsX & vbCrLf
            list &= "Units Y: " & Me.UnitsY & vbCrLf
            list &= "Units Y2: " & Me.UnitsY2 & vbCrLf & vbCrLf
            For Each s As GraphExportSeries In Me.Series
                list &= s.ToString & vbCrLf
            Next
            Return list
        End Function
    End Class

    ''' <summary>
    ''' Exported points of one series keyed by their original point index, so keys can have gaps
    ''' where points were skipped. Values are PointF, so X and Y are kept as Single.
    ''' </summary>
    Class GraphExportSeries
        Inherits SortedDictionary(Of Integer, PointF)

        Friend Property GraphIndex As Integer
        Friend Property Legend As String
        Friend Property ParameterX As String
        Friend Property ParameterY As String
        Friend Property UnitsX As String
        Friend Property UnitsY As String
        Friend Property Axis As GraphForm.GraphAreaEnum

        Public Sub New(ByVal idx As Integer, ByVal series As Series, ByVal eAxis As GraphForm.GraphAreaEnum, ByVal ParamX As String, _
                       ByVal ParamY As String, ByVal sUnitsX As String, ByVal sUnitsY As String)
            GraphIndex = idx
            Legend = series.LegendText
            Axis = eAxis
            ParameterX = ParamX
            ParameterY = ParamY
            UnitsX = sUnitsX
            UnitsY = sUnitsY
            ' Keys come from the chart's point index, so order and gaps follow the chart's series.
            For i = 0 To series.Points.Count - 1

                ' A series with no Tag exports no points at all; only the legend and axis data are
                ' kept.
                If series.Tag Is Nothing Then
                ElseIf (series.Tag.ToString.Contains("AOR") Or series.Tag.ToString.Contains("POR")) And series.Points(i).Values(0) = 0 Then
                Else
                    ' AOR/POR series drop points whose Y is exactly 0. NaN break points are kept,
                    ' because NaN is not equal to 0.
                    Me.Add(i, New PointF(series.Points(i).NumericalArgument, series.Points(i).Values(0)))
                End If

            Next
        End Sub

        ''' <summary>
        ''' Returns this object itself, not a copy, so changes made by the caller affect the series.
        ''' </summary>
        Friend Function GetSeriesValues() As SortedDictionary(Of Integer, PointF)
            Return Me
        End Function

        Public Overrides Function ToString() As String
            Dim list As String = "Graph Index: " & Me.GraphIndex & vbCrLf
            list &= "Legend: " & Me.Legend & vbCrLf
            list &= Me.UnitsX & ", " & Me.UnitsY & ", " & Me.Axis.ToString & vbCrLf
            For Each key As Integer In Me.Keys
                list &= key & ", " & Me.Item(key).ToString & vbCrLf
            Next
            Return list
        End Function


    End Class

End Module
