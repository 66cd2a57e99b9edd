' Handles the chart's interactive parts: wheel zoom on an axis picked by hit testing, legend text
' colouring while series are drawn, the junction-label context menu and manager, the legend, text
' and time settings buttons, and the message tree that opens long explanations. A right press on a
' junction label and the click that follows share TimerRightMouseDownIdx and TimerRightMouseDown:
' MouseDown sets the tag and starts the timer, MouseClick stops it and hands the tag to the remove
' menu item through UserData. Most settings buttons change something, hide ControlForm and then
' call ClickReset. Legend, time-label and scenario-path changes loop over GetGraphs so every open
' graph stays in step.
Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

#End Region
#Region "Form Events"
    ''' <summary>
    ''' Zooms one axis per wheel notch. Which axis depends on what is under the cursor; the hit
    ''' kinds listed with empty cases leave hittype blank, so nothing zooms over them.
    ''' </summary>
    Private Sub GRA_Data_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRA_Data.MouseWheel
        Dim dimension As Double, dimensiondel As Double
        Dim loc As New Point(e.X, e.Y)

        Dim hitinfo As DevExpress.XtraCharts.ChartHitInfo = GRA_Data.CalcHitInfo(loc, True)

        Dim hittype As String = ""
        Select Case hitinfo.HitTest
            Case DevExpress.XtraCharts.ChartHitTest.AxisLabel
            Case DevExpress.XtraCharts.ChartHitTest.Axis
                ' An Axis hit is read as X when the hit object's text contains "X", and as Y
                ' otherwise.
                If hitinfo.HitObject.ToString.Contains("X") Then
                    hittype = "X"
                Else
                    hittype = "Y"
                End If
            Case DevExpress.XtraCharts.ChartHitTest.AxisTitle
            Case DevExpress.XtraCharts.ChartHitTest.AxisTickmark
            Case DevExpress.XtraCharts.ChartHitTest.ChartTitle
            Case DevExpress.XtraCharts.ChartHitTest.Gridlines
            Case DevExpress.XtraCharts.ChartHitTest.AxisLineElement
            ' Plain plot area falls back to 100-pixel margins: left of GRA_Data.Left + 100 zooms
            ' Y, the right edge zooms Y only when the secondary Y axis has a title, and the bottom
            ' band zooms X.
            Case Else
                If e.X < GRA_Data.Left + 100 Then
                    hittype = "Y"
                ElseIf e.X > GRA_Data.Width - 100 And GraphAxisY2.Title.Text <> "" Then
                    hittype = "Y"
                ElseIf e.Y > GRA_Data.Height - 100 Then
                    hittype = "X"
                End If
        End Select

        If hittype = "X" Then
            ' Each notch moves the visible span by a tenth, half at each end. For 0..100,
            ' dimensiondel is 10: a wheel-down notch gives -5..105 and a wheel-up notch gives
            ' 5..95.
            dimension = GraphAxisX.VisualRange.MaxValue - GraphAxisX.VisualRange.MinValue
            dimensiondel = dimension / 10

            If e.Delta < 0 Then
                GraphAxisX.VisualRange.MaxValue += dimensiondel / 2
                GraphAxisX.VisualRange.MinValue -= dimensiondel / 2
            Else
                GraphAxisX.VisualRange.MaxValue -= dimensiondel / 2
                GraphAxisX.VisualRange.MinValue += dimensiondel / 2
            End If
            'Full range operation
            If GraphAxisX.WholeRange.MaxValue = GraphAxisX.VisualRange.MaxValue And
                GraphAxisX.WholeRange.MinValue = GraphAxisX.VisualRange.MinValue Then
                ' Visible and whole ranges are compared as exact Doubles. Only when zooming out
                ' lands exactly on both bounds is every graph's X range switched back to Auto.
                For Each gra In GetGraphs()
                    gra.GraphAxisX.Range.Auto = True
                Next
            End If
            If Not GraphAxisX.Range.Auto Then 'Not min max back to autoscale
                ' RangeChanged and ZoomStackedGraphs are reached only while the X range is still
                ' manual.
                RangeChanged = True

                ZoomStackedGraphs()
            End If
        ElseIf hittype = "Y" Then
            ' Uses the same tenth-of-span step as the X branch, but only this graph's Y axis is
            ' touched.
            dimension = GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue
                dimensiondel = dimension / 10

                If e.Delta < 0 Then
                GraphAxisY.VisualRange.MaxValue += dimensiondel / 2
                GraphAxisY.VisualRange.MinValue -= dimensiondel / 2
                Else
                GraphAxisY.VisualRange.MaxValue -= dimensiondel / 2
                GraphAxisY.VisualRange.MinValue += dimensiondel / 2
                End If

            If GraphAxisY.WholeRange.MaxValue = GraphAxisY.VisualRange.MaxValue And
                GraphAxisY.WholeRange.MinValue = GraphAxisY.VisualRange.MinValue Then
                ' Only this graph's Y axis is returned to Auto, not the other graphs'.
                GraphAxisY.Range.Auto = True
            End If
            If GraphAxisY.Range.Auto Then 'change because multi-scenario turn on axis when autozoom 
                ' Once the Y axis is back to Auto, Zoom100 runs instead of marking the range as
                ' changed.
                Zoom100()
            Else
                RangeChanged = True
            End If
        End If
    End Sub
#End Region
#Region "JunctionLabels"
    Private Sub tb_gr_AddToPFATable_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_gr_AddToPFATable.ItemClick
    End Sub
    ''' <summary>
    ''' Finds the series that holds pt and decodes its Tag as "&lt;P-number&gt;
    ''' &lt;INLET|OUTLET|S-number&gt;" after upper-casing and splitting on spaces. Example: tag "p12
    ''' s3" gives ("P12", "S3") and returns (12, 3, index of pt). INLET maps to section 0 and OUTLET
    ''' to that pipe's NSections. If no series contains pt, all three values stay 0.
    ''' </summary>
    Public Function FindPipeSectionForPoint(pt As DevExpress.XtraCharts.SeriesPoint) As Tuple(Of Integer, Integer, Integer)
        Dim pobjnum As Integer
        Dim psect As Integer
        Dim pidx As Integer
        Dim desstr() As String
        For Each ser As DevExpress.XtraCharts.Series In GRA_Data.Series
            If ser.Points.Contains(pt) Then
                pidx = ser.Points.IndexOf(pt)
                ' The Tag needs at least two space-separated words; a single word makes desstr(1)
                ' fail.
                desstr = ser.Tag.ToString.ToUpper.Split(New Char() {" "c})
                ' The String-to-Integer assignment relies on VB's implicit conversion, so anything
                ' left after removing "P" must be numeric or it throws.
                pobjnum = desstr(0).Replace("P", "")
                If desstr(1).Trim = "INLET" Then
                    psect = 0
                ElseIf desstr(1).Trim = "OUTLET" Then
                    psect = PipeObj(PipeIndexFromTag(pobjnum)).NSections
                Else
                    psect = desstr(1).Trim.Replace("S", "")
                End If
                Exit For
            End If
        Next
        Return New Tuple(Of Integer, Integer, Integer)(pobjnum, psect, DirectCast(pidx, Integer))
    End Function
    Private Sub tb_gr_RemoveFromPFATable_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_gr_RemoveFromPFATable.ItemClick
    End Sub
    Private Sub tb_gr_GenerationDetails_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_gr_GenerationDetails.ItemClick
        Dim frm As InfoForm = New InfoForm
        Dim detailarr() As String
        ' Each line of GenerationDetails becomes one row of the InfoForm. The array's last index
        ' is passed as the upper bound.
        detailarr = GenerationDetails.split(vbCrLf)
        frm.Text = "Graph Data Generation Details"
        frm.BTN_Help.Visible = False
        frm.ShowDataWithArray(0, 0, detailarr, detailarr.Length - 1, True, True)
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frm.Dispose()
    End Sub

#End Region
    Public Sub Export(graph As DevExpress.XtraCharts.ChartControl, filepath As String)
    End Sub

#Region "XtraChartsCustomDrawSeries"


    ''' <summary>
    ''' When GraphType is -1, legend text alternates between the two ScenarioColors each time the
    ''' scenario prefix before " - " changes. Example: tags "A - x", "A - y", "B - z" (with
    ''' CurrentScenario not "A" at the start) give index 1, 1, 2 and colours 1, 1, 0. Series without
    ''' " - " keep their colour.
    ''' </summary>
    Private Sub GRA_Data_CustomDrawSeries(sender As Object, e As DevExpress.XtraCharts.CustomDrawSeriesEventArgs) Handles GRA_Data.CustomDrawSeries
        If GraphGraphset.GraphType = -1 Then
            ' The index restarts when series 0 is drawn, so this relies on series being drawn in
            ' order. CurrentScenario is not cleared here, so the first scenario only advances the
            ' index when it differs from the last prefix seen in the previous pass.
            If e.Series Is GRA_Data.Series(0) Then
                CurrentScenarioIndex = 0
            End If
            If e.Series.Tag Is Nothing Then
                Exit Sub
            End If
            Dim tstr As String = e.Series.Tag.ToString
            If tstr.Contains(" - ") Then
                If Not CurrentScenario = tstr.Substring(0, tstr.IndexOf(" - ")) Then
                    CurrentScenario = tstr.Substring(0, tstr.IndexOf(" - "))
                    CurrentScenarioIndex += 1
                End If
                e.LegendTextColor = ScenarioColors(CurrentScenarioIndex Mod 2)
            End If
        Else
            ' Otherwise colouring applies only when more than one scenario exists. Legend series
            ' mapped to the current scenario turn blue while chkHiLiteScenarioPath is checked, and
            ' every other legend series is black.
            If ScenarioIDXsExisting.Count > 1 Then
                If e.Series.ShowInLegend Then
                    If SeriesScenarioIDX.ContainsKey(GRA_Data.Series.IndexOf(e.Series)) Then
                        If SeriesScenarioIDX(GRA_Data.Series.IndexOf(e.Series)) = ScenarioMgr.CurrentNumber And chkHiLiteScenarioPath.Checked Then
                            e.LegendTextColor = Color.Blue
                        Else
                            e.LegendTextColor = Color.Black
                        End If
                    Else
                        e.LegendTextColor = Color.Black
                    End If
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Completes the right press started in GRA_Data_MouseDown. Stopping the timer first keeps its
    ''' tick from firing after the release.
    ''' </summary>
    Private Sub GRA_Data_MouseClick(sender As Object, e As MouseEventArgs) Handles GRA_Data.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            TimerRightMouseDown.Stop()
            If TimerRightMouseDownIdx <> "" Then
                For i As Integer = 0 To JCTrects.Count - 1
                    Dim rct As Jrect = JCTrects(i)
                    If rct.rect.Contains(e.Location) Then
                        ' A label rectangle with blank text ends the search without opening a
                        ' menu.
                        If rct.text.Trim = "" Then
                            Exit For
                        End If
                        Dim point As System.Drawing.Point
                        point = Cursor.Position
                        ' The pending junction tag travels to tb_gr_RemoveJunctionLabel_Click
                        ' through the menu item's UserData. The popup opens 16 pixels right of the
                        ' cursor.
                        tb_gr_RemoveJunctionLabel.UserData = TimerRightMouseDownIdx
                        cmJunctionsi.ShowPopup(New System.Drawing.Point(Cursor.Position.X + 16, Cursor.Position.Y))
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub GRA_Data_MouseDown(sender As Object, e As MouseEventArgs) Handles GRA_Data.MouseDown
        ' A right press on a junction label keeps its tag pending: held past the timer it shows the
        ' junction's tooltip (TimerRightMouseDown_Tick), released first it opens the label menu (GRA_Data_MouseClick).
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The first rectangle containing the point with non-empty text wins.
            For Each rct As Jrect In JCTrects
                If rct.rect.Contains(e.Location) AndAlso rct.text <> "" Then
                    TimerRightMouseDownIdx = rct.text
                    TimerRightMouseDown.Start()
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub cmJunctionsi_CloseUp(sender As Object, e As EventArgs) Handles cmJunctionsi.CloseUp
        ' Closing the label menu also hides any tooltip left up by the right-press timer.
        globalToolTip.Hide()
    End Sub

    Private Sub tb_gr_RemoveJunctionLabel_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_gr_RemoveJunctionLabel.ItemClick
        ' UserData holds the junction tag text stored by GRA_Data_MouseClick, converted implicitly
        ' to Integer and mapped to an index by JctIndexFromTag.
        Dim pdata As Integer = tb_gr_RemoveJunctionLabel.UserData
        Dim cjct As Integer = JctIndexFromTag(pdata)
        For Each jlabel As JunctionLabelData In JunctionLabels
            ' Every label entry with that junction index is hidden, not just the first one.
            If jlabel.JctIndex = cjct Then jlabel.Visible = False
        Next
        AddAndResetJunctionLabels()

    End Sub

    ''' <summary>
    ''' Lists all junction labels in a checklist keyed by junction number and writes the checked
    ''' states back to JunctionLabels.
    ''' </summary>
    Private Sub tb_gr_ManageJunctionLabels_Click(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tb_gr_ManageJunctionLabels.ItemClick
        Dim ifm As New GeneralChkListForm
        With ifm
            .Text = "Manage Junction Labels"
            .LBL_GeneralCheckListHeader.Text = "Select Visible Junction Labels"
            Dim jidx As Integer
            Dim jobj As Integer
            Dim sl As New SortedList(Of Integer, Integer) 'objnum, idx 
            For i As Integer = 0 To JunctionLabels.Count - 1
                ' sl maps a junction number to its position in JunctionLabels. SortedList.Add
                ' throws on a repeated key, so each label must belong to a different junction
                ' number.
                sl.Add(JctObj(JunctionLabels(i).JctIndex).Number, i)
            Next
            For i As Integer = 0 To JunctionLabels.Count - 1
                .AddItemToList(JctObj(JunctionLabels(i).JctIndex).Number, JctObj(JunctionLabels(i).JctIndex).NumberAndName(True, 1, False), JunctionLabels(i).Visible)
            Next
            .FinializeLists()
            .ShowDialog(Me)
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                For i As Integer = 0 To .FormChkListChecked.Count - 1
                    jobj = .FormChkListChecked.Keys(i)
                    ' The dialog reports results by junction number, so sl turns each key back
                    ' into a list position. Example: number 40 stored at position 2 updates
                    ' JunctionLabels(2).
                    jidx = sl(jobj)
                    JunctionLabels(jidx).Visible = .FormChkListChecked(jobj)
                Next
            End If
        End With
        AddAndResetJunctionLabels()
    End Sub
    ''' <summary>
    ''' Saves the overlay toolbar check before rebuilding labels and restores it afterwards.
    ''' Whatever AddJunctionLabels or ResetJunctionSeries do to that check is undone.
    ''' </summary>
    Public Sub AddAndResetJunctionLabels()
        Dim pvis As Boolean
        pvis = tb_Gr_ShowJctOverlay.Checked
        AddJunctionLabels()
        ResetJunctionSeries()
        tb_Gr_ShowJctOverlay.Checked = pvis

    End Sub

#Region "Defaults"

    ''' <summary>
    ''' Maps the name of the clicked graph object held in cmGraphObject.Text to the matching
    ''' GraphReset area. Any other text resets nothing.
    ''' </summary>
    Public Sub ResetArea()
        Select Case cmGraphObject.Text
            Case "Legend"
                GraphReset(GraphAreaEnum.Legend)
            Case "AxisX"
                GraphReset(GraphAreaEnum.XAxis)
            Case "AxisY"
                GraphReset(GraphAreaEnum.YAxis)
            Case "AxisY2"
                GraphReset(GraphAreaEnum.YAxis2)

            Case "Header"
                GraphReset(GraphAreaEnum.Header)
            Case "Series"
                GraphReset(GraphAreaEnum.Series)

            Case "Graph"
                GraphReset(GraphAreaEnum.Graph)

        End Select
    End Sub
    Private Sub btnResetDefaultsText_Click(sender As Object, e As EventArgs) Handles btnResetDefaultsText.Click
        ResetArea()
        ' Hide comes before ClickReset, so the settings panel is already closed when the graph is
        ' reformatted.
        ControlForm.Hide()
        ClickReset()

    End Sub
    Private Sub btnResetDefaultsLegend_Click(sender As Object, e As EventArgs) Handles btnResetDefaultsLegend.Click
        ResetArea()
        ControlForm.Hide()
        ClickReset()

    End Sub
    Private Sub btnLegendOrientation_Click(sender As Object, e As EventArgs) Handles btnLegendOrientation.Click
        ' Toggles between the two directions; any direction other than LeftToRight becomes
        ' LeftToRight.
        If GRA_Data.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight Then
            GRA_Data.Legend.Direction = DevExpress.XtraCharts.LegendDirection.TopToBottom
        Else
            GRA_Data.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        End If
        ControlForm.Hide()
        ClickReset()
    End Sub
    ''' <summary>
    ''' Applies the legend choice and the toolbar check to every open graph, then calls ClickReset
    ''' on this graph only.
    ''' </summary>
    Public Sub CheckLegend(ByVal show As Boolean)
        Dim graphs As List(Of GraphForm) = GetGraphs()
        For Each wingraph As GraphForm In graphs
            With wingraph
                .tb_GR_Legend.Checked = show
                .GRA_Data.Legend.Visibility = If(show, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
            End With
        Next
        ClickReset()

    End Sub
    Private Sub chkShowLegend_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowLegend.CheckedChanged
        CheckLegend(chkShowLegend.Checked)

    End Sub


    Private Sub ControlBottomLine_Paint(sender As Object, e As PaintEventArgs) Handles chkShowCheckBoxes.Paint, chkShowLegend.Paint, pnlFontSizeLegend.Paint,
                                                                               pnlFontSizeTextScale.Paint, chkShowTime.Paint
        ' pnlFontSizeTextScale is also handled by ControlTopLine_Paint, so it gets both lines.
        Dim crl As Control = CType(sender, Control)
        ' The line follows the bottom of the control. pnlFontSizeTextScale gets both
        ' a top and a bottom line.
        e.Graphics.DrawLine(Pens.LightGray, crl.ClientRectangle.Left, crl.ClientRectangle.Bottom - 1, crl.ClientRectangle.Right, crl.ClientRectangle.Bottom - 1)
    End Sub
    Private Sub ControlTopLine_Paint(sender As Object, e As PaintEventArgs) Handles btnResetDefaultsLegend.Paint, btnLegendOrientation.Paint, btnResetDefaultsText.Paint,
                                                                                pnlFontSizeTextScale.Paint, btnResetDefaultTime.Paint, chkShowScenarioPath.Paint, chkHiLiteScenarioPath.Paint
        Dim crl As Control = CType(sender, Control)
        ' Draws a one-pixel light grey separator along the control's top edge.
        e.Graphics.DrawLine(Pens.LightGray, crl.ClientRectangle.Left, crl.ClientRectangle.Top, crl.ClientRectangle.Right, crl.ClientRectangle.Top)
    End Sub


    ''' <summary>
    ''' Serves both the toolbar item and the checkbox. The new state is the opposite of this graph's
    ''' lblAnimation visibility rather than the checkbox value, and it is pushed to every graph,
    ''' each of which saves its time settings.
    ''' </summary>
    Private Sub chkShowTime_CheckedChanged(sender As Object, e As EventArgs) Handles tb_gr_TimeShow.ItemClick, chkShowTime.CheckedChanged
        Dim show As Boolean = Not lblAnimation.Visible
        For Each wingraph As GraphForm In FORMGraph.GetGraphs()
            With wingraph
                .tb_gr_TimeShow.Checked = show
                .lblAnimation.Visible = show
                .TimeSettingsSave()
            End With
        Next
        ResizeMe()
    End Sub
    Private Sub btnResetDefaultTime_Click(sender As Object, e As EventArgs) Handles btnResetDefaultTime.Click
        GraphReset(GraphAreaEnum.TimeLabel)
        ControlForm.Hide()
        ClickReset()
    End Sub
    ''' <summary>
    ''' Junction series are reset first, then CheckChanges runs, then the stacked graphs are
    ''' formatted.
    ''' </summary>
    Public Sub ClickReset()
        ResetJunctionSeries()
        CheckChanges()
        FormatStackedGraphs()
    End Sub

#End Region

    Private Sub lblError_Paint(sender As Object, e As PaintEventArgs) Handles lblError.Paint
    End Sub

    Private Sub lstError_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles lstError.AfterSelect

    End Sub
    Private Sub lstError_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles lstError.NodeMouseClick
        Dim ifrm As InfoForm
        Dim tnode As TreeNode
        Dim sarr() As String
        ' A child row opens the explanation of its parent message, so the text used is always a
        ' top-level message.
        If e.Node.Level = 0 Then
            tnode = e.Node
        Else
            tnode = e.Node.Parent
        End If
        Dim s As New List(Of String)()
        s.Add("Detailed Message Description:")
        s.Add(tnode.Text)
        s.Add("")

        ' The first ten characters of the message choose the explanation. Message text shorter
        ' than ten characters makes Substring throw. "One of the" and any unmatched text add
        ' nothing after the header lines.
        Select Case tnode.Text.Substring(0, 10)
            Case "One of the"
            Case "Pipes do n"
                s.Add("The desired pipe(s) in the multi-scenario graph do not exist in some of the scenarios.")
                s.Add("    ")
                s.Add("The pipe(s) have either been deleted or the pipe number has been changed in the listed scenarios.")
                s.Add("    ")
                s.Add("If you want to display this multi-scenario graph with the pipe which do not exist, you will need to")
                s.Add("re-create each scenario. Otherwise, there is no way to display results for these pipes.")
            Case "Junctions "
                s.Add("The desired junction(s) in the multi-scenario graph do not exist in some of the scenarios. ")
                s.Add("    ")
                s.Add("The junctions(s) have either been deleted or the junction number has been changed in the listed")
                s.Add("scenarios.")
                s.Add("    ")
                s.Add("If you want to display this multi-scenario graph with the junctions which do not exist, you will")
                s.Add("need to re-create each scenario. Otherwise, there is no way to display results for these junctions.")
            Case "Section in"
                s.Add("You have used different pipe sectioning in these scenarios based on the Section Pipe windows. ")
                s.Add("This has made it difficult to compare results between certain scenarios.")
                s.Add("    ")
                s.Add("If you want to create this multi-scenario graph with all selected scenarios, you will need to ")
                s.Add("load each scenario which differs, open Section Pipes and re-section the piping to make it the ")
                s.Add("same as the other scenarios. Then rerun it.")
                s.Add("    ")
                s.Add("If you want to keep the pipe sectioning different as it is now, you cannot create the multi-scenario")
                s.Add("graph. Consider creating separate graphs for each scenario which has different sectioning.")
            Case "The output"
                s.Add("Multi-scenario graphs can only display scenarios which have previously generated Output results. ")
                s.Add("    ")
                s.Add("If you want to display this multi-scenario graph with all scenarios, you need to Load and Run")
                s.Add("each scenario which currently does not have an Output file.  Then regenerate this graph.")
                s.Add("    ")
                s.Add("If you do not want the scenarios with missing output files in this multi-scenario graph, ")
                s.Add("you need to open the Multi-Scenario (Select Scenarios) and remove each scenario from the ")
                s.Add("list of selections. Then regenerate this graph.")
            Case "The curren"
                s.Add("The selected scenarios in the displayed graph do not include the current scenario.  The current")
                s.Add("scenario was added because a multi-scenario graph cannot be displayed which does not include")
                s.Add("which scenario is currently active.")
                s.Add("    ")
                s.Add("If you want to keep the current scenario included with the selected scenarios, create or update")
                s.Add("a Graph List item.")
                s.Add("    ")
                s.Add("If you do not want the current scenario in this graph, then switch to one of the selected scenarios")
                s.Add("in the graph and regenerate the graph.")
            Case "Transient "
                s.Add("The selected scenarios in the displayed graph have differences in transient data.")
                s.Add("     ")
                s.Add("The following transient control parameters must be equal:")
                s.Add("     ")
                s.Add("   - Time Step Value")
                s.Add("   - Total Number of Time Steps")
                s.Add("   - Frequency")
                s.Add("   - Start Time")
                s.Add("   - Stop Time")
            Case "This graph"
                s.Add("Due to limitations in graphing large amounts of data, the graph has skipped some data points.")
                s.Add("")
                ' Shows the current GraphMaxTotalPoints value so the user can see the limit that
                ' caused points to be skipped.
                s.Add("Your current maximum number of datapoints per graph is: " & GraphMaxTotalPoints)
                s.Add("    ")
                s.Add("You can change this value under Tools-->User Options-->General-->Other-->Data Points per Graph.")
        End Select

        ifrm = New InfoForm
        sarr = s.ToArray
        ifrm.Text = "Multi-Scenario Graphing Message Description"
        ifrm.LBL_Header.Text = ""
        ifrm.BTN_Help.Visible = False
        ifrm.ShowDataWithArray(0, 0, sarr, sarr.Length - 1, True, True)
        ifrm.ShowDialog()
        ifrm.Dispose()

    End Sub

    Private Sub chkShowCheckBoxes_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowCheckBoxes.CheckedChanged
        ' Keeps the toolbar check mark in step with the settings checkbox.
        GRA_Data.Legend.UseCheckBoxes = chkShowCheckBoxes.Checked
        tb_gr_LegendShowCheckMarks.Checked = chkShowCheckBoxes.Checked
    End Sub

    ''' <summary>
    ''' Rebuilds SeriesScenarioIDX, then renames legend entries in every graph. When checked, a
    ''' series mapped to a scenario gets that scenario's path up to and including the last "/" in
    ''' front of its Tag, so "Base/Sub/Case" gives "Base/Sub/" plus the Tag. When unchecked, each
    ''' legend reverts to the Tag alone.
    ''' </summary>
    Private Sub chkShowScenarioPath_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowScenarioPath.CheckedChanged
        Try
            GetSeriesScenarioIndexes()
            Dim pscs As List(Of GraphForm) = GetGraphs()
            Dim spath As String
            For Each gra As GraphForm In pscs
                For i As Integer = 0 To gra.GRA_Data.Series.Count - 1
                    If i < gra.GRA_Data.Series.Count Then
                        If chkShowScenarioPath.Checked Then
                            ' This graph's SeriesScenarioIDX is looked up by series position for
                            ' every graph in the loop, so the mapping applies by position.
                            If SeriesScenarioIDX.ContainsKey(i) Then
                                spath = ScenarioMgr.Scenario(SeriesScenarioIDX(i)).FullPath
                                If spath.Contains("/") Then
                                    spath = spath.Substring(0, spath.LastIndexOf("/") + 1)
                                Else
                                    spath = ""
                                End If
                                gra.GRA_Data.Series.Item(i).LegendText = spath & gra.GRA_Data.Series.Item(i).Tag
                            End If
                        Else
                            gra.GRA_Data.Series.Item(i).LegendText = gra.GRA_Data.Series.Item(i).Tag
                        End If
                    End If
                Next
                ' After relabelling, each graph's error label handler is run, and any exception
                ' ends the whole pass silently.
                gra.lblError_textchanged(Nothing, Nothing)
            Next
        Catch ex As Exception
        End Try
    End Sub

End Class
