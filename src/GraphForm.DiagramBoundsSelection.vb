' Turns a mouse drag on the chart into a selection rectangle held within the plotting area, lets
' the user drag the legend and titles to new alignments, loads the format toolbar for the chart
' part being edited, and updates the tab icon and save buttons after edits. On mouse move,
' CalculateDiagramBounds gives the pixel area, GetLastSelectionCornerPosition holds the pointer
' inside it, and CreateRectangle builds selectionRectangle from firstSelectionCorner and
' lastSelectionCorner. Mouse up clears the Start*Drag flags and calls CheckChanges. For PFA graphs
' on a scenario that is not read-only, it then passes any dragged rectangle to ProcessManualPoints
' and resets the corners.
Imports DevExpress.XtraBars
Imports DevExpress.XtraSpreadsheet.Commands
Imports COMPDATA

Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraPrinting

Imports VB = Microsoft.VisualBasic
Imports System.Linq
Imports C1.Win.C1FlexGrid

Imports System.Reflection
Imports Northwoods.Go
Imports System.Math
Imports AFC_CL

Partial Class GraphForm
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Maps the visible axis ranges, widened by their side margins, to control pixels with
	''' DiagramToPoint on the min and max corners. The two points need not be top-left and
	''' bottom-right, so CreateRectangle puts them in order. Only a SwiftPlotDiagram is handled.
	''' </summary>
	Private Function CalculateDiagramBounds() As RectangleF
		Dim ResultRectangle As RectangleF
		Dim SwiftDiagram As SwiftPlotDiagram = TryCast(GRA_Data.Diagram, SwiftPlotDiagram)
		If SwiftDiagram IsNot Nothing Then
			Dim p1 As PointF = SwiftDiagram.DiagramToPoint(GetRangeMinValue(SwiftDiagram.AxisX.VisualRange), GetRangeMinValue(SwiftDiagram.AxisY.VisualRange)).Point
			Dim p2 As PointF = SwiftDiagram.DiagramToPoint(GetRangeMaxValue(SwiftDiagram.AxisX.VisualRange), GetRangeMaxValue(SwiftDiagram.AxisY.VisualRange)).Point
			ResultRectangle = CreateRectangle(p1, p2)
		End If
		' For any other diagram type, ResultRectangle is still the default RectangleF.
		Return ResultRectangle
	End Function

	''' <summary>
	''' Widens the lower end by the side margin so the bounds take in the padding drawn at the axis
	''' start. For example, MinValue 0 with margin 0.5 gives -0.5. CDbl needs a numeric MinValue and
	''' throws on a value it cannot convert.
	''' </summary>
	Private Function GetRangeMinValue(ByVal range As DevExpress.XtraCharts.VisualRange) As Double
		Dim minValue As Double = CDbl(range.MinValue) - range.SideMarginsValue
		Return minValue
	End Function

	''' <summary>
	''' Mirror of GetRangeMinValue. For example, MaxValue 100 with margin 0.5 gives 100.5.
	''' </summary>
	Private Function GetRangeMaxValue(ByVal range As DevExpress.XtraCharts.VisualRange) As Double
		Dim maxValue As Double = CDbl(range.MaxValue) + range.SideMarginsValue
		Return maxValue
	End Function

	''' <summary>
	''' Builds a rectangle from any two opposite corners, in any order. Corners (50,200) and (10,80)
	''' give x=10, y=80, width 40 and height 120. Corners that share an X or Y give a zero width or
	''' height. The mouse handler passes Point values, which widen to PointF.
	''' </summary>
	Friend Shared Function CreateRectangle(ByVal corner1 As PointF, ByVal corner2 As PointF) As RectangleF
		Dim x, y, width, height As Single
		x = (If(corner1.X < corner2.X, corner1.X, corner2.X))
		y = (If(corner1.Y < corner2.Y, corner1.Y, corner2.Y))
		width = Math.Abs(corner1.X - corner2.X)
		height = Math.Abs(corner1.Y - corner2.Y)
		Dim result As New RectangleF(x, y, width, height)
		Return result
	End Function

	''' <summary>
	''' Holds the pointer inside the diagram bounds. A point past the left or top edge snaps to that
	''' edge. A point past the right or bottom edge snaps to one pixel short of it, because Right
	''' and Bottom lie just outside the area. With Left 40 and Right 400, x=10 becomes 40 and x=500
	''' becomes 399. CInt rounds fractional edges to even. Point is a structure, so the caller's
	''' value stays unchanged.
	''' </summary>
	Friend Shared Function GetLastSelectionCornerPosition(ByVal p As Point, ByVal bounds As RectangleF) As Point
		If p.X < bounds.Left Then
			p.X = CInt(bounds.Left)
		ElseIf p.X > bounds.Right Then
			p.X = CInt(bounds.Right - 1)
		End If
		If p.Y < bounds.Top Then
			p.Y = CInt(bounds.Top)
		ElseIf p.Y > bounds.Bottom Then
			p.Y = CInt(bounds.Bottom - 1)
		End If
		Return p
	End Function

	''' <summary>
	''' Copies the control's current formatting into GraphGraphset.Format and compares it with
	''' OriginalFormat to set ChangedFormat and the tab icon. It then sets the enabled state and
	''' captions of the save buttons from the graph list and the selected tree node. When the
	''' control fills its host and the second graph from GetGraphs has a name, it only clears
	''' ChangedFormat and returns.
	''' </summary>
	Public Sub CheckChanges()
		If Me.Dock = DockStyle.Fill Then
			Dim GrDoc As List(Of GraphForm) = GetGraphs()

			If GrDoc.Count > 1 Then
				If GrDoc(1).GraphGraphset.Name <> "" Then
					GraphGraphset.ChangedFormat = False
					If FORMGraphFormatting.Visible Then FORMGraphFormatting.reInit()
					Return
				End If
			End If
		End If

		' The empty branch skips the format comparison for an unnamed graph docked to fill.
		If GraphGraphset.Name = "" And Me.Dock = DockStyle.Fill Then
		Else
			With GraphGraphset
				.Format.SetProperties(Me)
				Dim Change As Boolean

				' The Format values, freshly set from this control, are compared as a whole with
				' the values captured as OriginalFormat.
				If .Format.GetProperties = .OriginalFormat Then
					Change = False
				Else
					Change = True
				End If
				' An error label holding "INCLUDED", in any letter case, marks the graph as
				' changed even when the format matches.
				If lblError.Text.ToUpper.Contains("INCLUDED") Then Change = True
				If Change Then
					.ChangedFormat = True
					GraphGraphset.ChangedFormat = True
					' The icon index adds offsets to a base value. A tiled group always uses 10 +
					' GraphIconsloaded. Otherwise GraphType 2 with two scenario indexes picks
					' Images(2 + GraphIconsChanged + GraphIconsMultiScenario).
					If docGraphTiler.Graphs.Count > 0 Then
						docTabMain.Image = Graph.GraphIcons.Images(10 + Graph.GraphIconsloaded)
					Else
						If ScenarioIDXsExisting.Count > 1 Then
							docTabMain.Image = Graph.GraphIcons.Images(CInt(.GraphType) + Graph.GraphIconsChanged + Graph.GraphIconsMultiScenario)
						Else
							docTabMain.Image = Graph.GraphIcons.Images(CInt(.GraphType) + Graph.GraphIconsChanged)
						End If
					End If
					FormGraphTabber.SetTabStyles()
				Else
					.ChangedFormat = False
					GraphGraphset.ChangedFormat = False
					If docGraphTiler.Graphs.Count > 0 Then
						docTabMain.Image = Graph.GraphIcons.Images(10 + Graph.GraphIconsloaded)
					Else
						If ScenarioIDXsExisting.Count > 1 Then
							docTabMain.Image = Graph.GraphIcons.Images(CInt(GraphGraphset.GraphType) + Graph.GraphIconsloaded + Graph.GraphIconsMultiScenario)
						Else
							docTabMain.Image = Graph.GraphIcons.Images(CInt(GraphGraphset.GraphType) + Graph.GraphIconsloaded)
						End If
					End If
					FormGraphTabber.SetTabStyles()
				End If
			End With
		End If

		If FORMGraphFormatting.Visible Then
			FORMGraphFormatting.reInit()
		End If

		' The graph list is read again here because the early return above may not have run. A
		' named second graph means every graph's save buttons are locked further down.
		Dim GrList As List(Of GraphForm) = GetGraphs()
		Dim ForceFormatSave As Boolean = False
		If GrList.Count > 1 Then
			If GrList(1).GraphGraphset.Name <> "" Then
				ForceFormatSave = True
			End If
		End If
		' Holds the selected tree node's text, or "" if nothing is selected. It is appended to the
		' button captions below.
		Dim Tempstring As String = ""
		If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
		Else
			Tempstring = FORMMDI.GraphList.lst_Current.SelectedNode.Text
		End If
		' Pump system curves and type -1 graphs rebuild their scenario data from the series now on
		' the chart. If the selected node shows this graph's name, its Tag must be a CGraphSet,
		' and it gets the same rebuild so the list entry matches.
		If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve Or GraphGraphset.GraphType = -1 Then
			GraphGraphset.ScenarioData.clear()
			GraphGraphset.ScenarioData.ScenarioFullPath = ScenarioMgr.CurrentPathName
			GraphGraphset.ScenarioData.AddAllSeries(GRA_Data.Series, GraphGraphset)
			Dim SelectedNode As TreeNode = FORMMDI.GraphList.lst_Current.SelectedNode
			If Not FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
				If SelectedNode.Text = GraphGraphset.Name Then
					CType(SelectedNode.Tag, CGraphSet).ScenarioData.clear()
					CType(SelectedNode.Tag, CGraphSet).ScenarioData.ScenarioFullPath = ScenarioMgr.CurrentPathName
					CType(SelectedNode.Tag, CGraphSet).ScenarioData.AddAllSeries(GRA_Data.Series, CType(SelectedNode.Tag, CGraphSet))
				End If
			End If
		End If

		' Uses Or rather than OrElse, but the second test does not read GraphGroup, so a Nothing
		' group is still handled. The multi-scenario branch runs only when a group exists and
		' GraphType is -1.
		If docGraphTiler.GraphGroup Is Nothing Or GraphGraphset.GraphType <> -1 Then

		Else
			If docGraphTiler.GraphGroup.MultiScenario Then

				tb_gr_SaveAs.Enabled = False
				tb_gr_Save.Enabled = True
				tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Multi-Scenario Graph: " & docGraphTiler.GraphGroup.Name, "", "", "", "")
				tb_gr_SaveOverwrite.Enabled = False
				tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "")
				tb_GR_SelectGraphData.Enabled = False


				' A root-level node's Tag is cast to CGraphGroup, so the group's stored format
				' takes this control's current settings.
				Dim node As TreeNode
				node = FORMMDI.GraphList.lst_Current.SelectedNode
				If node IsNot Nothing AndAlso node.Level = 0 Then
					Dim gg As CGraphGroup
					gg = CType(node.Tag, CGraphGroup)
					gg.Format.SetProperties(Me)
				End If
				' Multi-scenario groups skip the single-graph button logic below.
				GoTo GoExit
			End If
		End If


		' A named second graph disables saving and data selection on every graph in the list, not
		' only this one.
		If ForceFormatSave Then
			For Each child As GraphForm In GrList
				child.tb_gr_SaveAs.Enabled = False
				child.tb_gr_Save.Enabled = False
				child.tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Current Graph in List", "", "", "", "")
				child.tb_gr_SaveOverwrite.Enabled = False
				child.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "")
				child.tb_GR_SelectGraphData.Enabled = False

			Next
		Else
			' When the first graph has no name, Update stays disabled. Replace is enabled only
			' when a non-root node is selected whose text differs from that graph's name. For
			' example, an unnamed graph with node "Pump A" selected gives the caption "Replace
			' Graph in List: Pump A".
			If GrList.Count > 0 Then
				If GrList(0).GraphGraphset.Name.Trim = "" Then
					tb_gr_Save.Enabled = False
					tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Current Graph in List", "", "", "", "")
					tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "") & ": "

					If FORMMDI.GraphList.lst_Current.SelectedNode Is Nothing Then
						Return
					End If
					If FORMMDI.GraphList.lst_Current.SelectedNode.Level = 0 Then Return
					If GrList(0).GraphGraphset.Name <> Tempstring Then
						tb_gr_SaveOverwrite.Enabled = True
						tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "") & ": " & Tempstring
					End If
				Else
					' A named first graph enables Update on every graph, with the selected node's
					' text in the caption.
					For Each child As GraphForm In GrList
						child.tb_gr_Save.Enabled = True
						child.tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Current Graph in List", "", "", "", "") & ": " & Tempstring

					Next
				End If

			End If
		End If
GoExit:
	End Sub

	''' <summary>
	''' SetupFormatMenu
	''' </summary>
	Public Sub SetupFormatMenu(ByVal area As GraphAreaEnum, Optional ByVal Center As Boolean = False)

		' The scale boxes are enabled again and optional buttons hidden first, because the YAxis2
		' case can disable them and each area should start from the same state.
		txtMax.Enabled = True
		txtMin.Enabled = True
		txtMajor.Enabled = True
		txtMinor.Enabled = True

		pnlFont.Width = pnlScale.Width
		tb_gr_LegendDirection.Visible = False
		tb_gr_BackColor.Visible = False

		chkLogarithmic.Visible = False
		lblLogarithmic.Visible = False

		Select Case area
			Case GraphAreaEnum.Graph
				tb_gr_FontGet.Visible = True
				tb_gr_BackColor.Visible = True
				cmGraphObject.Text = "Graph"
			Case GraphAreaEnum.Header
				tb_gr_Text.Visible = True
				tb_gr_LegendAlign.Visible = False
				tb_gr_Scale.Visible = False
				LegendSetAlignValue()
				cmGraphObject.Text = "Header"
				' Only the text before the last line break is shown for editing, so "Flow" +
				' vbCrLf + "m3/s" shows "Flow".
				If CType(GraphHeader, ChartTitle).Text.Contains(vbCrLf) Then
					txtGr.Text = CType(GraphHeader, ChartTitle).Text.Substring(0, CType(GraphHeader, ChartTitle).Text.LastIndexOf(vbCrLf))
				Else
					txtGr.Text = CType(GraphHeader, ChartTitle).Text
				End If


				' The trackbar takes a whole number, so a 10.5 pt font rounds to even and shows 10
				' while the label keeps 10.5.
				tbL.Value = CInt(CType(GraphHeader, ChartTitle).Font.SizeInPoints)
				lblFont.Text = CType(GraphHeader, ChartTitle).Font.SizeInPoints

			Case GraphAreaEnum.Legend
				pnlFont.Width = pnlLegend.Width
				tb_gr_Text.Visible = False
				tb_gr_LegendAlign.Visible = True

				tb_gr_Scale.Visible = False
				tb_gr_LegendDirection.Visible = True
				chkShowLegend.Checked = tb_GR_Legend.Checked
				chkShowCheckBoxes.Checked = tb_gr_LegendShowCheckMarks.Checked

				LegendSetAlignValue()
				cmGraphObject.Text = "Legend"

				tbL.Value = CInt(GRA_Data.Legend.Font.SizeInPoints)
				lblFont.Text = GRA_Data.Legend.Font.SizeInPoints

				tb_gr_LegendShowCheckMarks.Visible = True
				tb_GR_Legend.Visible = True

			Case GraphAreaEnum.Series

				cmGraphObject.Text = "Series"

				' Series formatting opens a modal dialog at the cursor, or centred on the parent
				' when Center is set, instead of using the toolbar. The formatting window is
				' refreshed after the dialog closes.
				Dim dlg As New GraphFmtSeries
				If Center Then
					dlg.StartPosition = FormStartPosition.CenterParent
				Else
					dlg.StartPosition = FormStartPosition.Manual
					dlg.Location = Cursor.Position
				End If

				dlg.SetSeries(GRA_Data)
				dlg.ShowDialog()
				If FORMGraphFormatting.Visible Then FORMGraphFormatting.reInit()
			Case GraphAreaEnum.XAxis

				tb_gr_Text.Visible = True
				tb_gr_LegendAlign.Visible = False
				tb_gr_Scale.Visible = True

				cmGraphObject.Text = "AxisX"
				txtGr.Text = GraphTitleStripUnits(GraphAreaEnum.XAxis)

				tbL.Value = CInt(GraphAxisX.Title.Font.SizeInPoints)
				lblFont.Text = GraphAxisX.Title.Font.SizeInPoints
				txtMax.Text = GraphAxisX.WholeRange.MaxValue()
				txtMin.Text = GraphAxisX.WholeRange.MinValue()
				txtMajor.Text = GraphAxisX.NumericScaleOptions.GridSpacing

				txtMinor.Text = GraphAxisTickCountGet(GraphAreaEnum.XAxis)


				chkAutoScale.Enabled = True
				' The Tag records which axis the shared auto-scale checkbox governs. The
				' CheckedChanged handler is called directly so its logic runs for the value just
				' loaded.
				chkAutoScale.Tag = "X"
				chkAutoScale.Checked = GraphGraphset.Format.AutoScaleX
				AutoScaleX = GraphGraphset.Format.AutoScaleX
				chkAutoScale_CheckedChanged(Nothing, Nothing)

			Case GraphAreaEnum.YAxis

				tb_gr_Text.Visible = True
				tb_gr_LegendAlign.Visible = False
				tb_gr_Scale.Visible = True

				cmGraphObject.Text = "AxisY"
				txtGr.Text = GraphTitleStripUnits(GraphAreaEnum.YAxis)

				tbL.Value = CInt(GraphAxisY.Title.Font.SizeInPoints)
				lblFont.Text = GraphAxisY.Title.Font.SizeInPoints
				txtMax.Text = GraphAxisY.WholeRange.MaxValue()
				txtMin.Text = GraphAxisY.WholeRange.MinValue()
				txtMajor.Text = GraphAxisY.NumericScaleOptions.GridSpacing
				txtMinor.Text = GraphAxisTickCountGet(GraphAreaEnum.YAxis)

				chkAutoScale.Enabled = True
				chkAutoScale.Tag = "Y"
				chkAutoScale.Checked = GraphGraphset.Format.AutoScaleY
				AutoScaleY = GraphGraphset.Format.AutoScaleY

				' PFA graphs show the logarithmic option for the Y axis and do not call the
				' auto-scale handler here.
				If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePFA Then
					chkLogarithmic.Visible = True
					lblLogarithmic.Visible = True
				Else
					chkLogarithmic.Visible = False
					lblLogarithmic.Visible = False
					chkAutoScale_CheckedChanged(Nothing, Nothing)
				End If


			Case GraphAreaEnum.YAxis2

				tb_gr_Text.Visible = True
				tb_gr_LegendAlign.Visible = False
				tb_gr_Scale.Visible = True

				cmGraphObject.Text = "AxisY2"
				txtGr.Text = GraphTitleStripUnits(GraphAreaEnum.YAxis2)

				tbL.Value = CInt(GraphAxisY2.Title.Font.SizeInPoints)
				lblFont.Text = GraphAxisY2.Title.Font.SizeInPoints
				txtMax.Text = GraphAxisY2.WholeRange.MaxValue()
				txtMin.Text = GraphAxisY2.WholeRange.MinValue()
				txtMajor.Text = GraphAxisY2.NumericScaleOptions.GridSpacing

				txtMinor.Text = GraphAxisTickCountGet(GraphAreaEnum.YAxis2)


				chkAutoScale.Enabled = True
				chkAutoScale.Tag = "Y2"
				chkAutoScale.Checked = GraphGraphset.Format.AutoScaleY2
				AutoScaleY2 = GraphGraphset.Format.AutoScaleY2
				chkAutoScale_CheckedChanged(Nothing, Nothing)
				' When SameYParameterCheck is true, the second Y axis cannot set its own limits.
				' Auto-scale, min and max are disabled and only the major spacing stays editable.
				If SameYParameterCheck() Then
					chkAutoScale.Enabled = False
					txtMax.Enabled = False
					txtMin.Enabled = False
					txtMajor.Enabled = True
				End If

		End Select
	End Sub


	Private Sub GRA_Data_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GRA_Data.MouseMove
		' Plain hover with hot tracking on does nothing.
		If hottracking And e.Button = MouseButtons.None Then Exit Sub
		If StartLegendDrag Or StartAxisXDrag Or StartAxisY2Drag Or StartAxisYDrag Or StartTitleDrag Then
		Else
			' A selection grows only while the left button is down and a first corner exists. Each
			' move clamps the pointer to the plotting area before rebuilding the rectangle.
			If (e.Button = Windows.Forms.MouseButtons.Left) AndAlso Not firstSelectionCorner.IsEmpty Then
				lastSelectionCorner = GetLastSelectionCornerPosition(e.Location, CalculateDiagramBounds())
				If Not lastSelectionCorner.IsEmpty AndAlso firstSelectionCorner <> lastSelectionCorner Then
					selectionRectangle = CreateRectangle(firstSelectionCorner, lastSelectionCorner)
					GRA_Data.Invalidate()
				End If
			End If
		End If

		' A drag starts only after the pointer moves more than 10 pixels on either axis from
		' startpoint. From (100,100), a move to (105,112) qualifies because the Y change is 12.
		' The chart is invalidated whenever that threshold is passed, even with no drag flag set.
		If (Math.Abs(startpoint.X - e.X) > 10) Or (Math.Abs(startpoint.Y - e.Y) > 10) Then
			If e.Button = Windows.Forms.MouseButtons.Left And (StartLegendDrag Or StartAxisXDrag Or StartAxisY2Drag Or StartAxisYDrag Or StartTitleDrag) Then
				If StartLegendDrag And e.Button = Windows.Forms.MouseButtons.Left Then
					Me.Cursor = Cursors.SizeAll
					Dim hitInfo As ChartHitInfo = GRA_Data.CalcHitInfo(New Point(e.X, e.Y), True)

					' Splits the width into bands: 10 pixels at each edge for outside placement,
					' and fifths for the inner bands. With a width of 500: below 10 is
					' LeftOutside, below 200 Left, below 300 Center, below 490 Right, and the rest
					' RightOutside. Height is split the same way.
					If e.X < 10 Then
						GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
					ElseIf e.X < GRA_Data.Width / 5 * 2 Then
						GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
					ElseIf e.X < GRA_Data.Width / 5 * 3 Then
						GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
					ElseIf e.X < GRA_Data.Width - 10 Then
						GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
					Else
						GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
					End If

					If e.Y < 10 Then
						GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside
					ElseIf e.Y < GRA_Data.Height / 5 * 2 Then
						GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
					ElseIf e.Y < GRA_Data.Height / 5 * 3 Then
						GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
					ElseIf e.Y < GRA_Data.Height - 10 Then
						GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
					Else
						GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside
					End If

				End If

				If StartTitleDrag And e.Button = Windows.Forms.MouseButtons.Left Then
					Me.Cursor = Cursors.SizeAll
					' Splits the width into thirds. With a width of 600: below 200 is Near, below
					' 400 Center, otherwise Far.
					If e.X < GRA_Data.Width / 3 Then
						GraphHeader.Alignment = StringAlignment.Near
					ElseIf e.X < GRA_Data.Width / 3 * 2 Then
						GraphHeader.Alignment = StringAlignment.Center
					Else
						GraphHeader.Alignment = StringAlignment.Far
					End If
				End If

				If StartAxisXDrag And e.Button = Windows.Forms.MouseButtons.Left Then
					Me.Cursor = Cursors.SizeAll
					If e.X < GRA_Data.Width / 3 Then
						GraphAxisX.Title.Alignment = StringAlignment.Near
					ElseIf e.X < GRA_Data.Width / 3 * 2 Then
						GraphAxisX.Title.Alignment = StringAlignment.Center
					Else
						GraphAxisX.Title.Alignment = StringAlignment.Far
					End If

				End If
				If StartAxisYDrag And e.Button = Windows.Forms.MouseButtons.Left Then
					Me.Cursor = Cursors.SizeAll

					' Vertical thirds map in reverse: the top third is Far and the bottom third is
					' Near, the opposite of the horizontal mapping.
					If e.Y < GRA_Data.Height / 3 Then
						GraphAxisY.Title.Alignment = StringAlignment.Far
					ElseIf e.Y < GRA_Data.Height / 3 * 2 Then
						GraphAxisY.Title.Alignment = StringAlignment.Center
					Else
						GraphAxisY.Title.Alignment = StringAlignment.Near
					End If

				End If

				If StartAxisY2Drag And e.Button = Windows.Forms.MouseButtons.Left Then
					Me.Cursor = Cursors.SizeAll
					If e.Y < GRA_Data.Height / 3 Then
						GraphAxisY2.Title.Alignment = StringAlignment.Far
					ElseIf e.Y < GRA_Data.Height / 3 * 2 Then
						GraphAxisY2.Title.Alignment = StringAlignment.Center
					Else
						GraphAxisY2.Title.Alignment = StringAlignment.Near
					End If

				End If
			End If
			GRA_Data.Invalidate()
		End If

	End Sub

	Private Sub GRA_Data_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GRA_Data.MouseUp
		' Ends any drag, refreshes the change state and returns focus to the data list. Exceptions
		' are swallowed so the selection handling below still runs.
		Try
			globalToolTip.Hide()
			Me.Cursor = Cursors.Default

			StartLegendDrag = False
			StartAxisXDrag = False
			StartAxisYDrag = False
			StartAxisY2Drag = False
			StartTitleDrag = False

			ResetJunctionSeries()

			CheckChanges()
			If panelData.Visible Then lstData.Focus()
		Catch ex As Exception
		End Try

		' Only PFA graphs on a scenario that is not read-only use the selection.
		' ProcessManualPoints runs only if a rectangle was dragged. The corners and rectangle are
		' then cleared so the next drag starts empty. In every other case they are not reset here.
		If GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePFA And ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag = ReadOnlyScenarioFlagEnum.none Then
			AddPFARecords()
			If Not selectionRectangle.IsEmpty Then ProcessManualPoints()
			lastSelectionCorner = Point.Empty
			firstSelectionCorner = lastSelectionCorner
			selectionRectangle = Rectangle.Empty
			AnnotationsAdd()
		End If
	End Sub

End Class
