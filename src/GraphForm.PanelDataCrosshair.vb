' Links a data tree to a chart. Picking a point node in lstData attaches a single callout
' annotation to that series point, recentres any zoomed axis on it, and sets which context-menu
' items are enabled. Hovering the crosshair selects the matching tree node and rewrites each
' crosshair label as aligned title, value and units columns through FormatAnnotText.
' CurrentPointAnnotation is the shared state, and the handlers remove the previous callout before
' adding a new one or clearing it. GetGraphs gathers this graph and its sibling graphs in
' pnlMultiGraph, so crosshair redraws and panel widths carry over to all of them.
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports System.Windows.Forms

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared monospaced font, so the space padding done by FormatAnnotText lines the title and
    ''' value columns up in callouts and crosshair labels.
    ''' </summary>
    Private Shared ReadOnly PointLabelFont As New Font("Consolas", 9, FontStyle.Regular)

    Private Sub lstData_AfterSelect(ByVal sender As Object,
       ByVal e As System.Windows.Forms.TreeViewEventArgs) _
        Handles lstData.AfterSelect

        ' Clicking on a node in the list data to display.  Show annotation information if it is an annotatable data point

        If lstData.SelectedNode Is Nothing Then Exit Sub

        ' Only mouse or keyboard selections build a callout. Setting SelectedNode in code raises
        ' this event with TreeViewAction.Unknown, which skips straight to the menu-state update
        ' below.
        If e.Action = TreeViewAction.ByMouse Or e.Action = TreeViewAction.ByKeyboard Then

            ' If the callout already belongs to this node's point, the handler exits and skips the
            ' menu update too. Otherwise the old callout is removed so only one is shown.
            If CurrentPointAnnotation Is Nothing Then
            ElseIf CurrentPointAnnotation.Tag Is e.Node.Tag Then
                Exit Sub
            Else
                GRA_Data.Annotations.Remove(CurrentPointAnnotation)
                CurrentPointAnnotation = Nothing
            End If

            ' Only child nodes whose Tag is a SeriesPoint get a callout. Series nodes give Nothing
            ' here.
            Dim Pt As DevExpress.XtraCharts.SeriesPoint = (TryCast(lstData.SelectedNode.Tag, DevExpress.XtraCharts.SeriesPoint))

            If Pt IsNot Nothing Then
                Dim x = Pt.NumericalArgument
                Dim y = Pt.Values(0)

                Dim xN As Long
                Dim xD As Long

                ' xN takes the larger value and xD the smaller, both converted to Long, and the
                ' same pair formats both numbers. For example, x = 2.5 and y = 10 give xN = 10 and
                ' xD = 2, because VB rounds ties to even.
                If x > y Then
                    xN = x
                    xD = y
                Else
                    xN = y
                    xD = x
                End If

                Dim sInfoString As String = ""
                ' The parent node's Tag must be a Series with a SwiftPlotSeriesView. Its AxisY
                ' type shows whether the point is drawn on the secondary axis, which picks the Y2
                ' title.
                Dim S = CType(CType(lstData.SelectedNode.Parent.Tag, Series).View, SwiftPlotSeriesView).AxisY
                If TypeOf S Is SwiftPlotDiagramSecondaryAxisY Then
                    sInfoString = FormatAnnotText(GraphAxisX.Title.Text.Trim(), GraphAxisY2.Title.Text.Trim, "", "", FormattedNumber(x, xN, xD, COMPDATA.OutputData.Digits), FormattedNumber(y, xN, xD, COMPDATA.OutputData.Digits))
                Else
                    sInfoString = FormatAnnotText(GraphAxisX.Title.Text.Trim(), GraphAxisY.Title.Text.Trim, "", "", FormattedNumber(x, xN, xD, COMPDATA.OutputData.Digits), FormattedNumber(y, xN, xD, COMPDATA.OutputData.Digits))
                End If
                ' Tag is set to the point so the other handlers can compare the callout against a
                ' node's Tag.
                CurrentPointAnnotation = Pt.Annotations.AddTextAnnotation("temp", sInfoString)
                CurrentPointAnnotation.Font = PointLabelFont
                CurrentPointAnnotation.Padding.All = 8
                CurrentPointAnnotation.AutoSize = True
                CurrentPointAnnotation.TextAlignment = StringAlignment.Near
                CurrentPointAnnotation.Tag = Pt
                CurrentPointAnnotation.RuntimeMoving = True


                ' The casted RelativePosition receives the connector length and, further down, the
                ' angle.
                Dim relPos = CType(CurrentPointAnnotation.ShapePosition, DevExpress.XtraCharts.RelativePosition)
                relPos.ConnectorLength = 200

                ' Both spans are measured before any recentring and then reused. The Y span always
                ' comes from the primary axis, even for points on the secondary axis.
                Dim dblRangeX As Double = GraphAxisX.VisualRange.MaxValue - GraphAxisX.VisualRange.MinValue
                Dim dblRangeY As Double = GraphAxisY.VisualRange.MaxValue - GraphAxisY.VisualRange.MinValue


                ' When the axis is fully zoomed out (visual range equals whole range) it is left
                ' alone. Otherwise the window keeps its width and is centred on the point. For
                ' example, a range of 10..30 with x = 50 becomes 40..60.
                If (GraphAxisX.VisualRange.MaxValue = GraphAxisX.WholeRange.MaxValue And GraphAxisX.VisualRange.MinValue = GraphAxisX.WholeRange.MinValue) Then
                Else
                    GraphAxisX.VisualRange.MinValue = Pt.NumericalArgument - dblRangeX / 2
                    GraphAxisX.VisualRange.MaxValue = Pt.NumericalArgument + dblRangeX / 2

                End If

                If (GraphAxisY.VisualRange.MaxValue = GraphAxisY.WholeRange.MaxValue And GraphAxisY.VisualRange.MinValue = GraphAxisY.WholeRange.MinValue) Then
                Else
                    GraphAxisY.VisualRange.MinValue = Pt.Values(0) - dblRangeY / 2
                    GraphAxisY.VisualRange.MaxValue = Pt.Values(0) + dblRangeY / 2
                End If

                ' Picks the callout angle from where the point lies relative to the centre of the
                ' visible X range and the centre of the visible Y range.
                If Pt.NumericalArgument < GraphAxisX.VisualRange.MaxValue - dblRangeX / 2 Then

                    ' Quadrants: left of centre and below gives 35, left and above gives 325,
                    ' right and below gives 145, right and above gives 215. After both axes were
                    ' recentred, the point sits at the centre, so the strict comparisons fail and
                    ' 215 results.
                    If Pt.Values(0) < GraphAxisY.VisualRange.MaxValue - dblRangeY / 2 Then
                        relPos.Angle = 35
                    Else
                        relPos.Angle = 325
                    End If
                ElseIf Pt.Values(0) < GraphAxisY.VisualRange.MaxValue - dblRangeY / 2 Then

                    relPos.Angle = 145
                Else
                    relPos.Angle = 215
                End If

            End If
        End If
        ' This runs for every selection, including programmatic ones, and any exception is
        ' swallowed.
        Try

            Dim nt As TreeNode = lstData.SelectedNode

            tb_gr_CreateAnnotationforPoint.Visible = True
            tb_gr_CopyPoint.Enabled = False
            tb_gr_CopySeries.Enabled = False
            If (lstData.SelectedNode Is Nothing) Then
            Else
                tb_gr_CopySeries.Enabled = True
                ' Level 0 is a series node, so only Copy Series applies to it. Child point nodes
                ' also enable Copy Point and point annotation.
                If lstData.SelectedNode.Level = 0 Then
                    tb_gr_CreateAnnotationforPoint.Enabled = False
                Else
                    tb_gr_CopyPoint.Enabled = True
                    tb_gr_CreateAnnotationforPoint.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' The XUnits and Yunits arguments are ignored because they are rebuilt from the titles. Values
    ''' are right-aligned and titles left-aligned, each to the longer length plus one. For example,
    ''' values "1.5" and "120" become " 1.5" and " 120".
    ''' </summary>
    Public Function FormatAnnotText(ByVal Xtitle As String, ByVal Ytitle As String, ByVal XUnits As String, ByVal Yunits As String, ByVal XVal As String, ByVal YVal As String, Optional ByVal Y2units As String = "", Optional ByVal Y2Val As String = "") As String

        XUnits = GraphTitleGetUnits(Xtitle)
        Xtitle = GraphTitleGetParm(Xtitle)

        Yunits = GraphTitleGetUnits(Ytitle)
        Ytitle = GraphTitleGetParm(Ytitle)

        Dim L As Integer = XVal.Length
        If L < YVal.Length Then L = YVal.Length
        XVal = XVal.PadLeft(L + 1, " ")
        YVal = YVal.PadLeft(L + 1, " ")
        ' Y2Val is trimmed and padded to the same width even when the third line is not emitted.
        Y2Val = Y2Val.Trim.PadLeft(L + 1, " ")

        L = Xtitle.Length
        If L < Ytitle.Length Then L = Ytitle.Length
        Xtitle = Xtitle.PadRight(L + 1, " ")
        Ytitle = Ytitle.PadRight(L + 1, " ")
        Dim spaces As String = "".PadRight(L + 1, " ")

        Dim sAnnotString As String
        ' An empty Y2units gives the two-line form. Otherwise a third line puts Y2Val under the Y
        ' value, with a blank title column.
        If Y2units = "" Then
            sAnnotString = Xtitle & XVal & " " & XUnits & vbNewLine & Ytitle & YVal & " " & Yunits
        Else
            sAnnotString = Xtitle & XVal & " " & XUnits & vbNewLine & Ytitle & YVal & " " & Yunits & vbNewLine & spaces & Y2Val & " " & Y2units
        End If

        Return sAnnotString

    End Function

    Private Sub GRA_Data_CustomDrawCrosshair(sender As Object, e As CustomDrawCrosshairEventArgs) Handles GRA_Data.CustomDrawCrosshair

        ' Set the value of a data point when the crosshair hovers over it (easy to get to underlying data in a stacked graph)
        Try

            ' With no crosshair groups, node selection is skipped, but the callout is still
            ' cleared below.
            If e.CrosshairElementGroups.Count = 0 Then
            Else

                ' An empty tree has no node to select, so this jumps past the selection.
                If lstData.Nodes.Count = 0 Then GoTo Lb1

                ' The series index in GRA_Data picks the top-level node and the point index picks
                ' its child, so the tree must follow the chart's series and point order. This
                ' programmatic selection raises AfterSelect with Unknown action, which only
                ' updates the menus.
                lstData.SelectedNode = lstData.Nodes(GRA_Data.Series.IndexOf(e.CrosshairElementGroups(0).CrosshairElements(0).Series)).Nodes(e.CrosshairElementGroups(0).CrosshairElements(0).Series.Points.IndexOf(e.CrosshairElementGroups(0).CrosshairElements(0).SeriesPoint))
            End If
Lb1:

            ' Hovering the crosshair removes any callout.
            If CurrentPointAnnotation Is Nothing Then
            Else
                GRA_Data.Annotations.Remove(CurrentPointAnnotation)
                CurrentPointAnnotation = Nothing
            End If

            Dim cc As CrosshairElement
            For Each cg As CrosshairElementGroup In e.CrosshairElementGroups
                ' Only the first element of each group is reformatted.
                cc = cg.CrosshairElements(0)
                cc.LabelElement.MarkerVisible = False

                ' The label is split on "|", and parts 0 to 3 are read as X title, X value, Y
                ' title and Y value. Fewer parts throw, the Catch swallows the exception, and the
                ' remaining groups are left as they were.
                Dim ss As String() = cc.LabelElement.Text.Split("|")

                Dim x, y As Double
                ' A non-numeric part leaves x or y at 0.
                If IsNumeric(ss(1)) Then
                    x = CDouble(ss(1), False, False)
                End If

                If IsNumeric(ss(3)) Then
                    y = CDouble(ss(3), False, False)
                End If

                Dim xN As Long
                Dim xD As Long

                If x > y Then
                    xN = x
                    xD = y
                Else
                    xN = y
                    xD = x
                End If

                ss(1) = FormattedNumber(x, xN, xD, COMPDATA.OutputData.Digits)
                ss(3) = FormattedNumber(y, xN, xD, COMPDATA.OutputData.Digits)

                Dim yy As Double = 0
                Dim y2u As String = GraphTitleGetUnits(GraphAxisY2.Tag.ToString)
                Dim yP11 As String = ""
                If SameYParameterCheck() Then
                    ' Units such as "(psi)" lose their first and last characters and become "psi".
                    ' This is done only when SameYParameterCheck is true and a parenthesis is
                    ' present.
                    If y2u.Contains("(") Then
                        yP11 = y2u.Substring(1)
                        yP11 = yP11.Substring(0, yP11.Length - 1)
                    End If
                End If

                Dim yP1 As String = GraphTitleGetUnits(GraphAxisY.Tag.ToString)
                ' The primary units are stripped the same way whenever they are not blank, without
                ' checking for a parenthesis.
                If yP1.Trim = "" Then
                Else
                    yP1 = yP1.Substring(1)
                    yP1 = yP1.Substring(0, yP1.Length - 1)
                End If
                If SameYParameterCheck() Then
                    ' Converts the Y value with UNITS.ConvertValue between the two unit strings,
                    ' then shows it as a third line with the Y2 units. yy is passed as both
                    ' magnitudes to FormattedNumber.
                    yy = UNITS.ConvertValue(TransObjTypeEnum.TransObjTypePipe, ss(3), yP11, yP1)
                    cc.LabelElement.Text = FormatAnnotText(ss(0).Trim(), ss(2).Trim(), "", "", ss(1), ss(3), y2u, FormattedNumber(yy, yy, yy, COMPDATA.OutputData.Digits))
                Else
                    cc.LabelElement.Text = FormatAnnotText(ss(0).Trim(), ss(2).Trim(), "", "", ss(1), ss(3))
                End If
                cc.LabelElement.Font = PointLabelFont
                ' The header is cleared so only the reformatted label remains.
                cg.HeaderElement.Text = ""
            Next

            ' Focus goes back to the tree so the selection just made stays highlighted.
            If lstData.Visible Then lstData.Focus()

            Dim lstGraphs As List(Of GraphForm)
            lstGraphs = GetGraphs()

            Dim frm As GraphForm

            ' The other graphs are invalidated so they redraw and run their own crosshair
            ' handling.
            For Each frm In lstGraphs
                If frm Is Me Then
                Else
                    frm.GRA_Data.Invalidate()
                End If
            Next

        Catch ex As Exception
        End Try

    End Sub

    Private Sub panelData_Resize(sender As Object, e As EventArgs) Handles panelData.Resize

        ' Apply the same resizing to all other graphics on screen

        Dim frm As GraphForm

        ' Copies this panel's width to every other graph so their data panels stay the same size.
        For Each frm In GetGraphs()
            If frm Is Me Then
            Else
                frm.panelData.Width = panelData.Width
            End If
        Next

    End Sub

    Friend Function GetParentGraph() As GraphForm

        ' Checks by control name whether this graph sits inside a multi-graph panel. If so, the
        ' owning graph is three Parent levels up, and the cast needs that ancestor to be a
        ' GraphForm.
        If Parent.Name = pnlMultiGraph.Name Then
            Return CType(Parent.Controls(0).Parent.Parent.Parent, GraphForm)
        Else
            Return Me
        End If

    End Function

    Friend Function GetGraphs() As List(Of GraphForm)

        ' Looks for graphs in current form (can be in tab format)
        '   postion 1 is always the parent graph

        Dim lstGraphs As New List(Of GraphForm)

        ' A detached control has no siblings, so the list is empty.
        If Parent Is Nothing Then Return lstGraphs

        ' For a child graph, the owning graph comes first, followed by every GraphForm in the
        ' panel, this graph included.
        If Parent.Name = pnlMultiGraph.Name Then
            lstGraphs.Add(GetParentGraph())

            For Each ctl As Control In Parent.Controls
                If TypeOf ctl Is GraphForm Then lstGraphs.Add(CType(ctl, GraphForm))
            Next
            Return lstGraphs
        Else
            ' For a top-level graph, it comes first, followed by the graphs inside its own
            ' pnlMultiGraph.
            lstGraphs.Add(Me)

            For Each ctl As Control In pnlMultiGraph.Controls
                If TypeOf ctl Is GraphForm Then lstGraphs.Add(CType(ctl, GraphForm))
            Next
            Return lstGraphs
        End If

    End Function

    Private Sub panelData_VisibleChanged(sender As Object, e As EventArgs) Handles panelData.VisibleChanged
        Try
            If panelData.Visible Then
            Else
                ' Hiding the data panel removes the callout so it does not stay on the chart.
                If CurrentPointAnnotation Is Nothing Then
                Else
                    GRA_Data.Annotations.Remove(CurrentPointAnnotation)
                    CurrentPointAnnotation = Nothing
                End If

            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub lstData_MouseDown(sender As Object, e As MouseEventArgs) Handles lstData.MouseDown

        Try
            ' Get Right mouse click to do the datasi Popup Menu
            If e.Button <> MouseButtons.Right Then Exit Sub

            ' A right-click selects the node under the pointer and runs AfterSelect as a mouse
            ' action, so the callout moves there before the menu opens.
            Dim snode = lstData.GetNodeAt(e.Location)
            ' Select the node under the mouse
            If snode Is Nothing Then
            Else

                lstData.SelectedNode = snode
                lstData_AfterSelect(lstData, New TreeViewEventArgs(snode, TreeViewAction.ByMouse))

            End If


            ' Same menu rules as in AfterSelect. They run again here so the popup reflects the
            ' selection even when the click landed on empty space.
            tb_gr_CreateAnnotationforPoint.Visible = True
            tb_gr_CopyPoint.Enabled = False
            tb_gr_CopySeries.Enabled = False
            If (lstData.SelectedNode Is Nothing) Then
            Else

                tb_gr_CopySeries.Enabled = True
                If lstData.SelectedNode.Level = 0 Then
                    tb_gr_CreateAnnotationforPoint.Enabled = False
                Else
                    tb_gr_CopyPoint.Enabled = True
                    tb_gr_CreateAnnotationforPoint.Enabled = True
                End If
            End If

            ' Opens the popup at screen cursor coordinates.
            cmDatasi.ShowPopup(Cursor.Position)


        Catch ex As Exception

        End Try

    End Sub

    Private Sub lstData_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles lstData.NodeMouseClick

        ' Move annotation from node to node, unless it clicked on it twice

        If e.Button = MouseButtons.Right Then
            ' Right clicks are handled in MouseDown.
            Exit Sub
        Else

            ' With no callout, this builds one for the clicked node. Clicking the node that owns
            ' the callout toggles it off. A different node is left to AfterSelect, which moves the
            ' callout when the selection changes.
            If CurrentPointAnnotation Is Nothing Then
                Dim X1 As New System.Windows.Forms.TreeViewEventArgs(e.Node, System.Windows.Forms.TreeViewAction.ByMouse)
                lstData_AfterSelect(lstData, X1)
            ElseIf CurrentPointAnnotation.Tag Is e.Node.Tag Then
                GRA_Data.Annotations.Remove(CurrentPointAnnotation)
                CurrentPointAnnotation = Nothing
            Else
            End If

        End If


    End Sub

    Private Sub tsb_Graph_Results_MouseHover(sender As Object, e As EventArgs)
        ' Forces tsb_Graph_Results to repaint when the pointer hovers over it.
        tsb_Graph_Results.Invalidate()
    End Sub
End Class
