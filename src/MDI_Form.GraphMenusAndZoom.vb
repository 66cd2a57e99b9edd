' Localises the graph form's menu captions and drives zoom on the diagram views, keeping the zoom
' controls on the workspace and visual forms in step with the view's scale. Both DoZoom overloads
' set DocScale on an AFTDiagram and then call ZoomEnd. ZoomEnd copies the resulting percent into
' the matching form's track, slider and zoom box. The string overload returns early for the
' custom-zoom caption without calling ZoomEnd. Option Compare Text makes every string comparison
' here case-insensitive, so Select Case, Like and <> treat "fit" the same as "Fit". The integer
' overload fills the shared Zoomvalues collection on first use.
Option Compare Text

Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports EGIS.ShapeFileLib
Imports MatLib
Imports Northwoods.Go

Imports System.Management

Partial Class MDI_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This function updates the menu texts on the graph form.
    ''' </summary>
    Friend Function UpdateGraphMenus(ByVal gr As GraphForm) As Boolean
        ' Each caption is looked up by its English text in the menus language group, and any
        ' ellipsis or colon is appended after the lookup, so the looked-up text has none. Any
        ' exception makes the method return False, and captions set before the failure keep their
        ' new text.
        Try


            gr.tb_Gr_Label.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Create Annotation", "", "", "", "") & "..."
            gr.tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Graph", "", "", "", "")
            gr.tb_gr_ShowData.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Show Data", "", "", "", "")

            gr.tb_GR_Copy.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "&Copy Graph Image", "", "", "", "")
            gr.tb_GR_CopyData.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Copy &X-Y Data", "", "", "", "")
            gr.cmFormat.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Format", "", "", "", "")
            gr.tb_gr_SaveAs.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Add Graph To List", "", "", "", "") & "..."

            gr.tb_GR_SelectGraphData.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Select &Graph Parameters", "", "", "", "") & "..."

            gr.tb_gr_LegendShowCheckMarks.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Show Check Boxes in Legend", "", "", "", "")


            gr.tb_gr_CrossHair.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Show Cross Hair", "", "", "", "")
            gr.tb_Gr_ShowJctOverlay.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Show Junction Locations", "", "", "", "")

            gr.tb_GR_Legend.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Show Legend", "", "", "", "")

            gr.tb_gr_ShowPointMarkers.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Show Point Markers", "", "", "", "")

            gr.tb_gr_ShowRangeFinder.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Show Range Finder", "", "", "", "")

            gr.tb_gr_Zoom100.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "100%", "", "", "", "")
            gr.tb_gr_Zoom100.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Zoom 100%", "", "", "", "")


            ' tb_gr_Save ends with this caption, because this assignment comes after the one near
            ' the top of the method.
            gr.tb_gr_Save.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Update Current Graph in List", "", "", "", "") & ":"
            gr.cmGraph.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Graph Options", "", "", "", "")
            gr.tb_gr_SaveOverwrite.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Replace Graph in List", "", "", "", "") & ":"
            gr.tb_gr_FormatQuick.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Quick Graph Formatting", "", "", "", "") & "..."
            gr.tb_Gr_FmtTitle.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Graph Title", "", "", "", "") & "..."
            gr.tb_Gr_FmtAxisX.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "X-Axis", "", "", "", "") & "..."
            gr.tb_gr_FmtAxisY.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Y-Axis", "", "", "", "") & "..."
            gr.tb_gr_FmtAxisY2.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Y-Axis (Secondary)", "", "", "", "") & "..."
            gr.tb_gr_FmtLegend.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Legend Location/Font Size", "", "", "", "") & "..."
            gr.tb_gr_FmtPlotLines.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Plot Lines/Legend Text", "", "", "", "") & "..."
            gr.tb_gr_FontGet.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Set Graph Font Style", "", "", "", "") & "..."
            gr.tb_ResetLast.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Reset to Last Format", "", "", "", "")
            gr.tb_ResetDefault.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Reset to Default Format", "", "", "", "")
            gr.tb_gr_FormatDetail.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Detailed Graph Formatting", "", "", "", "") & "..."


            gr.tb_gr_TimeShow.Text = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Show Time", "", "", "", "")
            gr.tb_GR_SelectGraphData.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Select Graph Parameters", "", "", "", "") & "..."

            gr.tb_Gr_Label.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Create Annotation", "", "", "", "") & "..."
            gr.tb_gr_SaveAs.ToolTipText = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "Add Graph To List", "", "", "", "") & "..."
            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function


    ''' <summary>
    ''' Applies a zoom named by a menu caption or a percent string. Preset captions set DocScale
    ''' directly. Any other text not starting with Zoom Custom is read as a percent, so "150" gives
    ''' 1.5. Text that fails to convert is swallowed, leaving DocScale unchanged while ZoomEnd still
    ''' runs.
    ''' </summary>
    Friend Sub DoZoom(ByVal Zoom As String, ByVal vw As AFTDiagram)
        Try

            Select Case Zoom

                Case "100%", "Normal Size"
                    vw.DocScale = 1.0

                Case "75%"
                    vw.DocScale = 0.75

                Case "50%"
                    vw.DocScale = 0.5

                Case "25%"
                    vw.DocScale = 0.25

                Case "Fit", "Zoom Fit..."
                    ' Fit first takes the bounds of the document's contents. It then widens them
                    ' to a rectangle from the origin reaching 10% past the right and bottom edges,
                    ' so contents ending at (500, 300) give bounds 0, 0, 550, 330. RescaleToFit
                    ' then scales the view to those bounds.
                    vw.Document.Bounds = vw.ComputeDocumentBounds()

                    vw.Document.Bounds = New RectangleF(0, 0, CSng(vw.Document.Bounds.Right + vw.Document.Bounds.Right * 0.1), CSng(vw.Document.Bounds.Bottom + vw.Document.Bounds.Bottom * 0.1))
                    vw.RescaleToFit()
                    vw.RescaleToFit()
                Case "0"
                    ' "0" shrinks the current scale by 10%, so 0.5 becomes 0.45.
                    vw.DocScale = vw.DocScale * 0.9
                Case Else
                    ' Zoom Custom... (its caption may carry the current percent) takes the percent typed in the workspace's zoom box.
                    If Zoom Like "Zoom Custom*" Then
                        If vw Is FORMWorkspace.DiagramWS Then FORMWorkspace.txtZoom.Focus() : FORMWorkspace.txtZoom.SelectAll()
                        Exit Sub
                    End If
                    Try


                        ' "2" grows the scale by 10% only while it is below 0.01. Otherwise it
                        ' falls through to the percent branch and sets the scale to 0.02.
                        If Zoom = "2" And vw.DocScale < 0.01 Then
                            vw.DocScale = vw.DocScale * 1.1

                        Else
                            vw.DocScale = CType(Zoom, Single) / 100.0
                        End If
                    Catch ex As Exception

                    End Try
            End Select

            ZoomEnd(vw)


            Try
                ' After any zoom other than Fit, a view with a selection is recentred through
                ' AFTSetCenter, and failures here are ignored. The And evaluates both sides.
                If vw.Selection.Count > 0 And Zoom <> "Fit" And Zoom <> "Zoom Fit..." Then
                    vw.AFTSetCenter(AFTDiagram.AFTSetCenterEnum.oncenter, New Point(0, 0))
                End If
            Catch ex As System.Exception

            End Try

        Catch ex As System.Exception

        End Try


    End Sub

    ''' <summary>
    ''' Steps the zoom one stop up for 1 or down for -1 through the percent stops held as values in
    ''' Zoomvalues, or resets to 100% for 0. Any other direction only refreshes the controls through
    ''' ZoomEnd.
    ''' </summary>
    Friend Sub DoZoom(ByVal direction As Integer, ByVal vw As AFTDiagram)

        ' The stops are 1 to 15 in ones, 20 to 50 in fives and 60 to 190 in tens. Only the values
        ' are searched; the keys are not read here.
        If Zoomvalues.Count = 0 Then
            Zoomvalues.Add(-26, 1)
            Zoomvalues.Add(-25, 2)
            Zoomvalues.Add(-24, 3)
            Zoomvalues.Add(-23, 4)
            Zoomvalues.Add(-22, 5)
            Zoomvalues.Add(-21, 6)
            Zoomvalues.Add(-20, 7)
            Zoomvalues.Add(-19, 8)
            Zoomvalues.Add(-18, 9)
            Zoomvalues.Add(-17, 10)
            Zoomvalues.Add(-16, 11)
            Zoomvalues.Add(-15, 12)
            Zoomvalues.Add(-14, 13)
            Zoomvalues.Add(-13, 14)
            Zoomvalues.Add(-12, 15)
            Zoomvalues.Add(-11, 20)
            Zoomvalues.Add(-10, 25)
            Zoomvalues.Add(-9, 30)
            Zoomvalues.Add(-8, 35)
            Zoomvalues.Add(-7, 40)
            Zoomvalues.Add(-6, 45)
            Zoomvalues.Add(-5, 50)
            Zoomvalues.Add(-4, 60)
            Zoomvalues.Add(-3, 70)
            Zoomvalues.Add(-2, 80)
            Zoomvalues.Add(-1, 90)
            Zoomvalues.Add(0, 100)
            Zoomvalues.Add(1, 110)
            Zoomvalues.Add(2, 120)
            Zoomvalues.Add(3, 130)
            Zoomvalues.Add(4, 140)
            Zoomvalues.Add(5, 150)
            Zoomvalues.Add(6, 160)
            Zoomvalues.Add(7, 170)
            Zoomvalues.Add(8, 180)
            Zoomvalues.Add(9, 190)

        End If

        ' For 0 the scale resets to 1.0, and since neither branch below matches, only ZoomEnd and
        ' the recentring follow.
        If direction = 0 Then
            vw.DocScale = 1.0
        End If
        Dim Maxedout As Boolean = False
        ' The current scale is rounded to a whole percent, so 0.534 gives 53.
        Dim value As Single = CInt(vw.DocScale * 100)

        If direction = 1 Then
            ' Below 1% there are no stops, so zooming in multiplies the scale by 1.1 instead.
            If vw.DocScale < 0.01 And vw.DocScale > 0 Then
                vw.DocScale = vw.DocScale * 1.1
                Maxedout = True
            Else
                ' The search starts one above the current percent and climbs to the next stop, so
                ' 53 tries 54 to 60 and sets 0.6. If it passes 200 without finding a stop it caps
                ' at 2.0, so 190 steps to 2.0.
                value += 1
                While Not Maxedout

                    If Zoomvalues.ContainsValue(CInt(value)) Then
                        vw.DocScale = value * 0.01
                        Maxedout = True

                    End If
                    If value > 200 Then
                        vw.DocScale = 2.0
                        Maxedout = True
                    End If

                    value += 1
                End While
            End If

        ElseIf direction = -1 Then
            ' At or below 1%, zooming out multiplies the scale by 0.9, so 0.01 gives 0.009.
            If vw.DocScale <= 0.01 And vw.DocScale > 0 Then
                vw.DocScale = vw.DocScale * 0.9
                Maxedout = True
            Else
                ' The search steps down to the next lower stop, so 47 finds 45 and sets 0.45, and
                ' 2 finds 1 and sets 0.01. If it passes below 0, the scale is set to 0.1.
                value -= 1

                While Not Maxedout

                    If Zoomvalues.ContainsValue(CInt(value)) Then
                        vw.DocScale = value * 0.01
                        Maxedout = True

                    End If
                    If value < 0 Then
                        vw.DocScale = 0.1
                        Maxedout = True

                    End If

                    value -= 1

                End While
            End If
        End If
        ZoomEnd(vw)


        Try
            ' With a selection, the view is recentred through AFTSetCenter, and failures are
            ' ignored.
            If vw.Selection.Count > 0 Then

                vw.AFTSetCenter(AFTDiagram.AFTSetCenterEnum.oncenter, New Point(0, 0))
            End If
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies a view's scale into the zoom controls of the form that owns it, matched by control
    ''' name. It does nothing unless both forms exist, and a view matching neither name is left
    ''' alone.
    ''' </summary>
    Friend Sub ZoomEnd(ByVal vw As GoView)
        If FORMWorkspace Is Nothing Then Exit Sub

        If FORMVisual Is Nothing Then Exit Sub
        Try
            If vw.Name = FORMWorkspace.DiagramWS.Name Then
                ' The track enable flag is held False while EditValue is written and set back True
                ' afterwards. The Catch restores the flag on both forms, so an exception does not
                ' leave it False.
                FORMWorkspace.tb_ZoomGlobalTrackEnable = False
                ' Scales under 1% show as 1 on the track. EditValue is written only when it
                ' differs from the rounded percent.
                If vw.DocScale < 0.01 Then
                    FORMWorkspace.tb_ZoomGlobalTrack.EditValue = 1

                ElseIf FORMWorkspace.tb_ZoomGlobalTrack.EditValue <> CInt(vw.DocScale * 100) Then
                    FORMWorkspace.tb_ZoomGlobalTrack.EditValue = CInt(vw.DocScale * 100)

                End If
                FORMWorkspace.tb_ZoomGlobalTrackEnable = True
                ' The zoom box and its slider under the diagram show the same percent.
                FORMWorkspace.tbZoom.Value = Math.Max(FORMWorkspace.tbZoom.Minimum, Math.Min(FORMWorkspace.tbZoom.Maximum, CInt(vw.DocScale * 100)))
                FORMWorkspace.txtZoom.Text = CStr(CInt(vw.DocScale * 100))


            ElseIf vw.Name = FORMVisual.DiagramVR.Name Then
                ' Only the track is updated for the visual form's diagram; no slider or zoom box
                ' is set for it.
                FORMVisual.tb_ZoomGlobalTrackEnable = False
                If vw.DocScale < 0.01 Then
                    FORMVisual.tb_ZoomGlobalTrack.EditValue = 1
                ElseIf FORMVisual.tb_ZoomGlobalTrack.EditValue <> CInt(vw.DocScale * 100) Then
                    FORMVisual.tb_ZoomGlobalTrack.EditValue = CInt(vw.DocScale * 100)

                End If
                FORMVisual.tb_ZoomGlobalTrackEnable = True
            End If
        Catch ex As Exception

            FORMWorkspace.tb_ZoomGlobalTrackEnable = True
            FORMVisual.tb_ZoomGlobalTrackEnable = True

        Finally


        End Try


    End Sub


End Class
