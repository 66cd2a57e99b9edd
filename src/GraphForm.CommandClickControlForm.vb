' Runs the graph's toolbar and context-menu commands and shows option panels in a borderless
' floating window that closes itself once another application comes to the foreground.
' CommandClick hides the graph guide unless the guide item was clicked and deactivates helper
' forms. It then runs the clicked item's action and, except after selecting graph data, refreshes
' junction series, checks changes and formats stacked graphs. LoadControlForm moves a panel into
' ControlForm, sizes and places the window, and hooks PanelFormVisibleChanged. That handler starts
' the focus-polling timer while the window is shown and returns the panel to this control when it
' hides. GetNodeMaxorMin scans a series node's point children for the largest or smallest first
' value.
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard

Partial Class GraphForm
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Dispatches on the clicked item through Select Case True, so each Case compares identity with
    ''' e.Item and the first matching Case wins; items with empty Cases just fall through to the
    ''' shared refresh at the end.
    ''' </summary>
    Private Sub CommandClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim selectGraphData As Boolean = False
        Dim item As BarItem = e.Item
        ' The first pass hides the graph guide for every item except the guide button itself, so
        ' clicking the guide never closes it here.
        Select Case True

            Case item Is tb_gr_GraphGuide
            Case Else : If Graph.FormGraphGuide IsNot Nothing Then Graph.FormGraphGuide.HideAndAnimate()

        End Select
        FORMMDI.DeactivateHelperForms(True)
        Select Case True


            Case item Is tb_gr_ShowPointMarkers
                ShowPoints(tb_gr_ShowPointMarkers.Checked, False)
            Case item Is tb_GR_SelectGraphData
                ' The flag makes the method return before the trailing refresh, leaving the
                ' data-selection state untouched.
                selectGraphData = True
                ' Save, save-as, overwrite and data selection act on the first graph returned by
                ' GetGraphs, not necessarily on this instance.
                Dim Graf As GraphForm = GetGraphs()(0)
                Graf.SelectGraphData()

            Case item Is tb_GR_Copy
                FORMMDI.MNU_EditCopy()
            Case item Is tb_GR_CopyData, item Is tb_gr_CopyDataMenu, item Is cmCopyData
                ' The copy-data items place tab-separated text from CopyGraphDataToStr on the
                ' clipboard.
                My.Computer.Clipboard.SetText(GRAPHICS.CopyGraphDataToStr(Nothing, Nothing, vbTab))
            Case item Is tb_gr_CopyDataandHeaders
                My.Computer.Clipboard.SetText(GRAPHICS.CopyGraphDataToStr(Nothing, Nothing, vbTab))
            Case item Is tb_gr_ShowData
                ' The toggle reads the panel's actual visibility rather than the button, then lets
                ' the button's Checked state drive the panel, splitter and list together, so they
                ' cannot drift apart.
                If panelData.Visible Then
                    tb_gr_ShowData.Checked = False

                Else
                    tb_gr_ShowData.Checked = True
                End If
                panelData.Visible = tb_gr_ShowData.Checked
                Splitter2.Visible = tb_gr_ShowData.Checked
                lstData.Visible = tb_gr_ShowData.Checked
                ShowDataPointData(True)
                Splitter2.BringToFront()
                Splitter2.BackColor = SystemColors.Control
            Case item Is tb_Gr_Label
                CreateAnnotation(e.Link)
            Case item Is tb_Gr_ShowJctOverlay
                ShowJunctionLabels(tb_Gr_ShowJctOverlay.Checked)
            Case item Is tb_GR_Legend
                CheckLegend(CType(item, RENVEVIABarButtonItem).Checked)

            Case item Is tb_gr_SaveAs
                Dim graf As GraphForm
                graf = GetGraphs()(0)
                ' A blank or whitespace-only name from the new-graph prompt cancels the whole
                ' save-as.
                Dim ret As String = FORMMDI.GraphList.menuNew("", "")
                If ret.Trim <> "" Then
                    Dim restore As String = ""
                    graf.GraphGraphset.Name = ret
                    graf.saveGraph(restore)
                    ' OriginalFormat captured here is the snapshot that tb_ResetLast later
                    ' restores, so it must be taken after the rename and save.
                    graf.GraphGraphset.OriginalFormat = graf.GraphGraphset.Format.GetProperties
                    FormGraphTabber.SetTabStyles()
                    graf.saveGraph(restore)
                    ' Marks the model as changed without discarding its output.
                    ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
                End If


            Case item Is tb_gr_Save
                Dim graf As GraphForm
                graf = GetGraphs()(0)
                Dim restore As String = ""
                graf.saveGraph(restore)
                graf.saveGraph(restore)
                ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
            Case item Is tb_gr_SaveOverwrite
                Dim graf As GraphForm = GetGraphs()(0)
                ' Only a level-1 node, a graph under a group node, can be overwritten; its
                ' parent's text becomes the group and its position the index. A root node or no
                ' selection does nothing.
                Dim node = FORMMDI.GraphList.lst_Current.SelectedNode
                If node Is Nothing Then
                Else
                    If node.Level = 1 Then
                        ' The selected node's CGraphSet first takes this graph's properties and
                        ' format; the graph then adopts the node's name, group and index so both
                        ' describe the same entry.
                        CType(node.Tag, CGraphSet).SetProperties(graf.GraphGraphset.GetProperties)
                        CType(node.Tag, CGraphSet).Format.SetProperties(Me)
                        CType(node.Tag, CGraphSet).Index = node.Index
                        CType(node.Tag, CGraphSet).Group = node.Parent.Text
                        graf.GraphGraphset.Name = node.Text
                        graf.GraphGraphset.Group = node.Parent.Text
                        graf.GraphGraphset.Index = node.Index
                        graf.GraphPropertiesChanged(GraphGraphset)
                        FORMMDI.GraphList.GraphStateLoadList(node.Text)
                        Dim restore As String = ""
                        graf.saveGraph(restore)
                        graf.GraphGraphset.OriginalFormat = graf.GraphGraphset.Format.GetProperties
                        FormGraphTabber.SetTabStyles()
                        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
                    End If
                End If


            Case item Is tb_gr_LegendShowCheckMarks
                GRA_Data.Legend.UseCheckBoxes = tb_gr_LegendShowCheckMarks.Checked
            Case item Is tb_gr_CrossHair
                ' With the button unchecked the crosshair is forced on and then turned off just
                ' below, so the result is always off. With it checked the crosshair state flips
                ' and the button mirrors it, e.g. on becomes off and unchecked.
                If tb_gr_CrossHair.Checked = False Then GRA_Data.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.True
                If GRA_Data.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.True Then
                    GRA_Data.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.False
                    tb_gr_CrossHair.Checked = False
                Else
                    GRA_Data.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.True
                    tb_gr_CrossHair.Checked = True
                End If
            Case item Is tb_gr_ShowRangeFinder
                If RangeControl1.Visible Then
                    RangeControl1.Visible = False
                    tb_gr_ShowRangeFinder.Checked = False

                Else
                    RangeControl1.Visible = True
                    tb_gr_ShowRangeFinder.Checked = True
                End If
            Case item Is tb_gr_Zoom100
                Zoom100()

            Case item Is cmFormat


            Case item Is tb_gr_FontGet
                ' Only the chosen family and style are applied; each area keeps its own current
                ' size, and the legend takes its size from the secondary Y axis title.
                Dim FDialog As New FontDialog
                FDialog.Font = GraphHeader.Font
                If FDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    GraphSetFonts(GraphAreaEnum.Header, New Font(FDialog.Font.FontFamily.Name, GraphHeader.Font.Size, FDialog.Font.Style))
                    GraphSetFonts(GraphAreaEnum.XAxis, New Font(FDialog.Font.FontFamily.Name, GraphAxisX.Title.Font.Size, FDialog.Font.Style))
                    GraphSetFonts(GraphAreaEnum.YAxis, New Font(FDialog.Font.FontFamily.Name, GraphAxisY.Title.Font.Size, FDialog.Font.Style))
                    GraphSetFonts(GraphAreaEnum.YAxis2, New Font(FDialog.Font.FontFamily.Name, GraphAxisY2.Title.Font.Size, FDialog.Font.Style))
                    GraphSetFonts(GraphAreaEnum.Legend, New Font(FDialog.Font.FontFamily.Name, GraphAxisY2.Title.Font.Size, FDialog.Font.Style))

                End If

            Case item Is tb_gr_DeleteAnnot
                ' Deletion needs both an Annotation as the current graph object and a Yes answer;
                ' afterwards the stale reference is cleared.
                If TypeOf currentGraphObject Is Annotation Then
                    Dim anotation As Annotation = CType(currentGraphObject, Annotation)
                    If ShowMessage("Are you sure you want to delete this annotation?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                        GRA_Data.Annotations.Remove(anotation)
                        currentGraphObject = Nothing
                    End If
                End If


            Case item Is tb_ResetDefault
                ' cmGraphObject.Text names the area to reset, as set by tb_gr_Series below with
                ' "Series"; any other text resets nothing.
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


            Case item Is tb_ResetLast
                ' Reapplies the format snapshot recorded at the last save or overwrite.
                GraphGraphset.Format.SetProperties(GraphGraphset.OriginalFormat)
                GraphGraphset.Format.ApplyProperties(Me, True)

            Case item Is tb_gr_Series
                cmGraphObject.Text = "Series"
                ' Modal dialog; it is disposed explicitly after it closes.
                Dim formatSeries As New GraphFmtSeries
                formatSeries.StartPosition = FormStartPosition.CenterScreen
                formatSeries.SetSeries(GRA_Data)
                formatSeries.ShowDialog()
                formatSeries.Dispose()
            Case item Is tb_Gr_FmtTitle
                SetupFormatMenu(GraphAreaEnum.Header, False)
                LoadControlForm(pnlTextScale, True, False)


            Case item Is tb_Gr_FmtAxisX
                SetupFormatMenu(GraphAreaEnum.XAxis, False)
                LoadControlForm(pnlTextScale, True, True)

            Case item Is tb_gr_FmtAxisY
                SetupFormatMenu(GraphAreaEnum.YAxis, False)
                LoadControlForm(pnlTextScale, True, True)

            Case item Is tb_gr_FmtPlotLines
                SetupFormatMenu(GraphAreaEnum.Series, True)
            Case item Is tb_gr_BackColor
                Dim newcolor As New ColorDialog
                newcolor.Color = GraphBackColor
                newcolor.FullOpen = True
                If newcolor.ShowDialog = Windows.Forms.DialogResult.OK Then GraphBackColor = newcolor.Color
            Case item Is tb_gr_FmtLegend
                SetupFormatMenu(GraphAreaEnum.Legend, False)
                LoadControlForm(pnlLegendPop, False, True)
            Case item Is tb_gr_FormatDetail
                ' Pages 3, 2 and 0 are removed from highest to lowest index so each removal cannot
                ' shift the position of a page still to be removed.
                Dim DialogTitle As New ChartWizard(CType(GRA_Data, Object))
                Dim group As WizardGroup = DialogTitle.Groups.Item(0)
                group.UnregisterPage(group.Pages.Item(3))
                group.UnregisterPage(group.Pages.Item(2))
                group.UnregisterPage(group.Pages.Item(0))
                DialogTitle.ShowDialog()
            Case item Is tb_gr_showhide
            Case item Is tb_gr_FormatQuick
                MenuFormatEasy()
            Case item Is tb_gr_AddNewTab
                FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
                'copy graph point data
            Case item Is cmData
            Case item Is tb_gr_CopyPoint
                ' Level-1 nodes carry a SeriesPoint in Tag, and their parents carry the Series.
                ' Any failure is swallowed and nothing is copied.
                Try
                    If lstData.SelectedNode Is Nothing Then
                    ElseIf lstData.SelectedNode.Level = 1 Then
                        Dim curpoint = TryCast(lstData.SelectedNode.Tag, SeriesPoint)
                        Dim Argument As String = curpoint.Argument.ToString
                        Dim Dependent As String = curpoint.Values(0).ToString
                        Clipboard.SetText(Argument & vbTab & Dependent)
                    End If
                Catch ex As Exception
                End Try
            Case item Is tb_gr_FindMaximum
                Try
                    ' From a point node the search runs over its parent series; from a series node
                    ' it runs over its own children. AfterSelect is then invoked directly so the
                    ' display updates as if the user had clicked the found node.
                    If lstData.SelectedNode Is Nothing Then
                    ElseIf lstData.SelectedNode.Level = 1 Then

                        lstData.SelectedNode = GetNodeMaxorMin(CType(lstData.SelectedNode.Parent, TreeNode), True)
                    Else
                        lstData.SelectedNode = GetNodeMaxorMin(CType(lstData.SelectedNode, TreeNode), True)
                    End If
                    lstData_AfterSelect(lstData, New TreeViewEventArgs(lstData.SelectedNode, TreeViewAction.ByMouse))

                Catch ex As Exception
                End Try
            Case item Is tb_gr_FindMinimum
                Try
                    If lstData.SelectedNode Is Nothing Then
                    Else
                        If lstData.SelectedNode.Level = 1 Then

                            lstData.SelectedNode = GetNodeMaxorMin(CType(lstData.SelectedNode.Parent, TreeNode), False)
                        Else
                            lstData.SelectedNode = GetNodeMaxorMin(CType(lstData.SelectedNode, TreeNode), False)

                        End If
                        lstData_AfterSelect(lstData, New TreeViewEventArgs(lstData.SelectedNode, TreeViewAction.ByMouse))
                    End If
                Catch ex As Exception
                End Try

            Case item Is tb_gr_CreateAnnotationforPoint
                CreateAnnotationfromPoint()
            Case item Is tb_gr_CopySeries
                Try
                    If lstData.SelectedNode Is Nothing Then
                    Else
                        ' The wait cursor is restored in Finally, so it also resets when copying
                        ' fails.
                        Cursor = Cursors.WaitCursor
                        Dim CurSeries As Series
                        If lstData.SelectedNode.Level = 1 Then
                            CurSeries = CType(lstData.SelectedNode.Parent.Tag, Series)
                        Else
                            CurSeries = CType(lstData.SelectedNode.Tag, Series)
                        End If
                        Dim stVal As String = GRAPHICS.CopyGraphDataToStr(GRA_Data, CurSeries, vbTab)
                        Clipboard.SetText(stVal)
                    End If
                Catch ex As Exception
                Finally
                    Cursor = Cursors.Default
                End Try
            Case item Is tbtest

            Case item Is tb_gr_FmtAxisY2
                SetupFormatMenu(GraphAreaEnum.YAxis2, False)
                cmGraphObjectsi.ShowPopup(Cursor.Position)
            Case item Is tb_gr_GraphGuide
                ' Leaving here skips the trailing refresh for the guide button, matching the first
                ' Select that left the guide open.
                Exit Sub
            Case item Is tb_gr_LegendDirection
                If GRA_Data.Legend.Direction = LegendDirection.LeftToRight Then
                    GRA_Data.Legend.Direction = LegendDirection.TopToBottom
                Else
                    GRA_Data.Legend.Direction = LegendDirection.LeftToRight
                End If
            Case item Is tb_gr_ExportExcel
                Export(GRA_Data, "D:\graph.xls")
            Case item Is tb_gr_LegendDirection
            Case item Is tb_gr_Font
                LoadControlForm(pnlFont)


            Case item Is cmGraph, item Is cmGraphObject
            Case item Is tb_gr_LegendAlign
                LoadControlForm(pnlLegendPop)
            Case item Is tb_gr_Text
                LoadControlForm(pnlText)
            Case item Is tb_gr_Scale
                LoadControlForm(pnlScale)
            Case item Is cmAnnot


        End Select
        ' Every other command ends with the same refresh sequence, so new commands get it
        ' automatically.
        If selectGraphData Then
            Exit Sub
        Else
            ResetJunctionSeries()
            CheckChanges()
            FormatStackedGraphs()
        End If


    End Sub

    ''' <summary>
    ''' Backing field for the floating window that hosts option panels; LoadControlForm and the
    ''' focus timer both expect it to be set.
    ''' </summary>
    Friend Property ControlForm As Form
        Get
            Return Me._ControlForm
        End Get
        Set(Form As Form)
            _ControlForm = Form
        End Set
    End Property
    ''' <summary>
    ''' Shows a panel in ControlForm, either centered over this control or placed just above the
    ''' mouse pointer, with ShowScale choosing the tall or short layout of the text-and-scale panel.
    ''' </summary>
    Public Sub LoadControlForm(ByVal ctrl As Panel, Optional ByVal Center As Boolean = False, Optional ByVal ShowScale As Boolean = True)
        ' Removing before adding keeps exactly one subscription however often panels are loaded.
        RemoveHandler ControlForm.VisibleChanged, AddressOf PanelFormVisibleChanged
        AddHandler ControlForm.VisibleChanged, AddressOf PanelFormVisibleChanged
        ControlForm.ShowInTaskbar = False
        ControlForm.Text = FORMMDI.Text
        ' With scale options the panel is 140 high and the reset button sits at 111; without them
        ' 90 and 62, so the button stays at the bottom.
        If ctrl Is pnlTextScale Then
            If ShowScale = True Then
                ctrl.Height = 140
                btnResetDefaultsText.Top = 111
                Me.pnlScale.Visible = True
            Else
                ctrl.Height = 90
                btnResetDefaultsText.Top = 62
                Me.pnlScale.Visible = False
            End If
            ' pnlFont is one shared panel that is reparented into whichever host panel is being
            ' shown.
            If Me.pnlFontSizeTextScale.Contains(Me.pnlFont) Then
            Else
                Me.pnlFontSizeTextScale.Controls.Add(Me.pnlFont)
            End If
        ElseIf ctrl Is pnlLegendPop Then
            ' Scenario-path options appear only when at least two scenarios exist, and the font
            ' panel grows from 244 to 300 to make room.
            If ScenarioIDXsExisting.Count < 2 Then
                Me.chkShowScenarioPath.Visible = False
                Me.chkHiLiteScenarioPath.Visible = False
                Me.pnlFont.Height = 244
            Else
                Me.chkShowScenarioPath.Visible = True
                Me.chkHiLiteScenarioPath.Visible = True
                Me.pnlFont.Height = 300
            End If
            If Me.pnlFontSizeLegend.Controls.Contains(Me.pnlFont) Then
            Else
                Me.pnlFontSizeLegend.Controls.Add(Me.pnlFont)
            End If
        ElseIf ctrl Is pnlTimeOptions Then
            ' Time options are loaded from the current legend visibility and animation label font
            ' size each time they open.
            Me.chkShowTime.Checked = (Me.GRA_Data.Legend.Visibility = DevExpress.Utils.DefaultBoolean.True)
            Me.tblTime.Value = CInt(Me.lblAnimation.Font.SizeInPoints)
            Me.lblFontTime.Text = CStr(CInt(Me.lblAnimation.Font.SizeInPoints))
        End If
        ' Adding the panel to ControlForm takes it out of its current parent, since a WinForms
        ' control has only one parent; the window is then sized to fit it exactly.
        ControlForm.Controls.Add(ctrl)
        ControlForm.ClientSize = ctrl.Size
        ctrl.BorderStyle = BorderStyle.FixedSingle
        ctrl.Location = New Point(0, 0)


        ControlForm.FormBorderStyle = FormBorderStyle.None
        ControlForm.BackColor = Color.White
        ControlForm.StartPosition = FormStartPosition.Manual
        If Center = True Then
            ' For example, Left 100, Width 800 and a panel 300 wide give x = 100 + 400 − 150 = 350.
            Dim xloc As Integer = CInt((Me.Left + (Me.Width / 2)) - (ctrl.Width / 2))
            Dim yloc As Integer = CInt((Me.Top + (Me.Height / 2)) - (ctrl.Height / 2))
            ControlForm.Location = New Point(xloc, yloc)
        Else
            ' The panel's bottom-left corner lands at the pointer, so the window opens above it; a
            ' negative top is clamped to the screen edge on the next line.
            ControlForm.Location = New Point(Cursor.Position.X, Cursor.Position.Y - (ctrl.Height))
        End If
        If ControlForm.Top < 0 Then ControlForm.Top = 0
        ctrl.Visible = True
        ControlForm.TopMost = True
        ControlForm.Show()
        ControlForm.BringToFront()
    End Sub


    ''' <summary>
    ''' Every tick reads the foreground window's title through Win32. ControlForm was given the main
    ''' form's title, so the floating window itself counts as part of the application. Any other
    ''' non-empty title hides it.
    ''' </summary>
    Private Sub TIM_Focus_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TIM_Focus.Tick
        'http://support.microsoft.com/kb/318802
        Try
            Dim hw As IntPtr = CommonControls.GetForegroundWindow()
            If hw.Equals(IntPtr.Zero) = False Then
                Dim sz As Integer = CommonControls.GetWindowTextLength(hw)
                ' Capacity is the text length plus one for the terminating null the native call
                ' writes.
                Dim windowname As New System.Text.StringBuilder("", sz + 1)
                If sz > 0 Then
                    CommonControls.GetWindowTextW(hw, windowname, windowname.Capacity)
                End If
                If FORMMDI.Text = windowname.ToString Or windowname.ToString = "" Then
                Else
                    ControlForm.Visible = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' While the window is visible the timer polls every 300 ms. On hiding, its first child, the
    ''' loaded panel, is hidden and moved back into this control so it can be shown again later, and
    ''' polling stops.
    ''' </summary>
    Public Sub PanelFormVisibleChanged(ByVal o As Object, ByVal e As System.EventArgs)
        Dim ctrlForm As Form = CType(o, Form)
        If ctrlForm.Visible Then
            Me.TIM_Focus.Interval = 300
            Me.TIM_Focus.Start()
        Else
            If ctrlForm.Controls.Count > 0 Then
                Dim o2 = ctrlForm.Controls(0)
                o2.Visible = False
                Me.Controls.Add(o2)
            End If
            Me.TIM_Focus.Stop()

        End If

    End Sub
    ''' <summary>Find the maximum or minimum value in data series.</summary>
    ''' <param name="node">node containing series data.</param>
    ''' <param name="DoMax">Get maximum if DoMax is true; otherwise get minimum</param>
    ''' <returns>Node containing max or min</returns>
    ''' <remarks>Returns nothing if there is no data in series.
    ''' </remarks>
    Friend Function GetNodeMaxorMin(ByVal node As TreeNode, ByVal DoMax As Boolean) As TreeNode
        ' Max starts at Double.MinValue and Min at Double.MaxValue, so the first point sets both.
        ' Comparisons are strict, so ties keep the earliest node: values 3, 7, 7, 2 give the
        ' second node as maximum and the fourth as minimum. With no children, Nothing is returned.
        Dim NodeMax As TreeNode = Nothing
        Dim Max As Double = Double.MinValue
        Dim NodeMin As TreeNode = Nothing
        Dim Min As Double = Double.MaxValue
        ' Every child's Tag must hold a SeriesPoint, otherwise CType throws; the callers in
        ' CommandClick catch and ignore that.
        For Each curnode As TreeNode In node.Nodes
            Dim point As SeriesPoint = CType(curnode.Tag, SeriesPoint)
            If point.Values(0) > Max Then
                NodeMax = curnode
                Max = point.Values(0)
            End If
            If point.Values(0) < Min Then
                NodeMin = curnode
                Min = point.Values(0)
            End If
        Next
        If DoMax Then
            GetNodeMaxorMin = NodeMax
        Else
            GetNodeMaxorMin = NodeMin
        End If
    End Function


End Class
