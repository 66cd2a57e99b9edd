' Turns the settings on the graph data form into drawn graphs on the graph window, and string
' comparisons here are case-insensitive under Option Compare Text. The show button calls
' ShowGraph. On the profile, transient junction, transient pipe and XTS tabs, once validation
' passes, ShowGraph walks the graphs listed by that tab's tree view. Each entry is pushed back
' into the tab's combo boxes and check boxes and then drawn by ShOwGrAphSingle: the first into the
' existing graph form, each later one into a new GraphForm stacked in its multi-graph panel. Other
' tabs, or a failed validation, draw a single graph, and problems go through the graph form's
' error list and onto this form's error label.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports AFT

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Save"
    ''' <summary>
    ''' Read by the cleanup in ShOwGrAphSingle to decide whether the error label shows text: with
    ''' more than one scenario the label is left blank.
    ''' </summary>
    Friend Property DataGraphSet As CGraphSet

#End Region

    ''' <summary>
    ''' The main window is raised only after a successful show; setting TopMost to True and then
    ''' False brings it to the front without leaving it pinned above other windows.
    ''' </summary>
    Private Sub Btn_showclick(sender As Object, e As EventArgs)
        If shOwGrAph("") Then
            FORMMDI.TopMost = True
            FORMMDI.TopMost = False
        End If

    End Sub
    ''' <summary>
    ''' Each parameter is selected first and its SelectedIndexChanged handler is called directly
    ''' with no event args, so the handler's work for that parameter is done before the unit is
    ''' selected; reversing the order would pick the unit before the handler has run.
    ''' </summary>
    Public Sub SetComboBoxesProfile(param As GraphMultiParms)
        cmb_ProfileParameters.AFTListSetSelectedItem(param.Y1, True)
        cmb_ProfileParameters_SelectedIndexChanged(cmb_ProfileParameters, Nothing)
        cmb_ProfileYUnits.AFTListSetSelectedItem(param.Y1Units, True)

        cmb_ProfileParametersY2.AFTListSetSelectedItem(param.Y2, True)
        cmb_ProfileParameters_SelectedIndexChanged(cmb_ProfileParametersY2, Nothing)
        cmb_ProfileY2Units.AFTListSetSelectedItem(param.Y2Units, True)
        ' A Y2 of -1 means there is no second axis, so only the Y1 flags decide the max/min choice
        ' and the check boxes.
        If param.Y2 = -1 Then
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or
                FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                ' Max/min index mapping: 1 is both, 2 is maximum only, 3 is minimum only, 0 is
                ' neither; for example Y1Maximum True with Y1Minimum False selects 2.
                If param.Y1Maximum = True And param.Y1Minimum = True Then
                    cmb_ProfileMaxMin.SelectedIndex = 1
                ElseIf param.Y1Maximum = True Then
                    cmb_ProfileMaxMin.SelectedIndex = 2
                ElseIf param.Y1Minimum = True Then
                    cmb_ProfileMaxMin.SelectedIndex = 3
                Else
                    cmb_ProfileMaxMin.SelectedIndex = 0
                End If


                chk_ProfileSteadyState.Checked = param.Y1SteadyState

                chk_ProfileDesignAlerts.Checked = param.Y1DesignAlerts

            Else
                ' Outside the two transient analysis types the max/min choice is reset to 0 and
                ' steady state is always checked; only the design alerts flag is carried over.
                cmb_ProfileMaxMin.SelectedIndex = 0
                chk_ProfileSteadyState.Checked = True
                chk_ProfileDesignAlerts.Checked = param.Y1DesignAlerts
            End If
        Else
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or
 FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                ' With a second axis the flags are combined per kind, so a maximum on either axis
                ' plus a minimum on either axis gives 1; for example Y1Maximum with Y2Minimum
                ' selects 1.
                If (param.Y1Maximum = True Or param.Y2Maximum) And (param.Y1Minimum = True Or param.Y2Minimum) Then
                    cmb_ProfileMaxMin.SelectedIndex = 1
                ElseIf param.Y1Maximum = True Or param.Y2Maximum Then
                    cmb_ProfileMaxMin.SelectedIndex = 2
                ElseIf param.Y1Minimum = True Or param.Y2Minimum Then
                    cmb_ProfileMaxMin.SelectedIndex = 3
                Else
                    cmb_ProfileMaxMin.SelectedIndex = 0
                End If


                chk_ProfileSteadyState.Checked = param.Y1SteadyState Or param.Y2SteadyState
                chk_ProfileDesignAlerts.Checked = param.Y1DesignAlerts Or param.Y2DesignAlerts

            Else
                cmb_ProfileMaxMin.SelectedIndex = 0
                chk_ProfileSteadyState.Checked = True
                chk_ProfileDesignAlerts.Checked = param.Y1DesignAlerts Or param.Y2DesignAlerts
            End If
        End If
        ' Runs after both branches, so in a transient analysis a parameter index of 15 on either
        ' axis forces steady state on, whatever the stored flags said.
        If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or
             FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) AndAlso
            (param.Y1 = 15 Or param.Y2 = 15) Then
            chk_ProfileSteadyState.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' The design alerts box is checked if either axis wants alerts, while its Tag keeps a
    ''' two-element Boolean array with the separate Y1 and Y2 flags.
    ''' </summary>
    Public Sub SetComboBoxesTransientJct(param As GraphMultiParms)
        cmb_TransientJunctionsParameter.AFTListSetSelectedItem(param.Y1, True)
        cmb_TransientJunctionsParameter_SelectedIndexChanged(cmb_TransientJunctionsParameter, Nothing)
        cmb_TransientJunctionsYUnits.AFTListSetSelectedItem(param.Y1Units, True)

        cmb_TransientJunctionsParameterY2.AFTListSetSelectedItem(param.Y2, True)
        cmb_TransientJunctionsParameter_SelectedIndexChanged(cmb_TransientJunctionsParameterY2, Nothing)
        cmb_TransientJunctionsY2Units.AFTListSetSelectedItem(param.Y2Units, True)

        chk_TransientJunctionsDesignAlerts.Checked = param.Y1DesignAlerts Or param.Y2DesignAlerts
        chk_TransientJunctionsDesignAlerts.Tag = {param.Y1DesignAlerts, param.Y2DesignAlerts}
    End Sub
    ''' <summary>
    ''' Same order as the junction variant for both axes: parameter, then handler, then unit; the
    ''' Tag again keeps the per-axis alert flags.
    ''' </summary>
    Public Sub SetComboBoxesTransientPipe(param As GraphMultiParms)
        cmb_TransientPipeParameters.AFTListSetSelectedItem(param.Y1, True)
        cmb_TransientPipeParameters_SelectedIndexChanged(cmb_TransientPipeParameters, Nothing)
        cmb_TransientPipeYUnits.AFTListSetSelectedItem(param.Y1Units, True)

        cmb_TransientPipeParametersY2.AFTListSetSelectedItem(param.Y2, True)
        cmb_TransientPipeParameters_SelectedIndexChanged(cmb_TransientPipeParametersY2, Nothing)
        cmb_TransientPipeYUnitsY2.AFTListSetSelectedItem(param.Y2Units, True)

        CHK_TransientPipeDesignAlerts.Checked = param.Y1DesignAlerts Or param.Y2DesignAlerts
        CHK_TransientPipeDesignAlerts.Tag = {param.Y1DesignAlerts, param.Y2DesignAlerts}
    End Sub
    ''' <summary>
    ''' Both XTS axes go through the same cmb_XTSParameterY_SelectedIndexChanged handler, with the
    ''' Y2 combo passed as sender. Unlike the other variants, the check box follows only
    ''' Y1DesignAlerts, while the Tag still holds both flags.
    ''' </summary>
    Public Sub SetComboBoxesTransientXTS(param As GraphMultiParms)
        cmb_XTSParameterY.AFTListSetSelectedItem(param.Y1, True)
        cmb_XTSParameterY_SelectedIndexChanged(cmb_XTSParameterY, Nothing)
        cmb_XTSYUnits.AFTListSetSelectedItem(param.Y1Units, True)

        cmb_XTSParameterY2.AFTListSetSelectedItem(param.Y2, True)
        cmb_XTSParameterY_SelectedIndexChanged(cmb_XTSParameterY2, Nothing)
        cmb_XTSY2Units.AFTListSetSelectedItem(param.Y2Units, True)

        chk_XTSDesignAlerts.Checked = param.Y1DesignAlerts
        chk_XTSDesignAlerts.Tag = {param.Y1DesignAlerts, param.Y2DesignAlerts}
    End Sub
    ''' <summary>
    ''' Returns True after any multi-graph run even if some entries failed to draw, because the
    ''' per-entry result of ShOwGrAphSingle is discarded there. The list g collects each entry's
    ''' FormatIndex in loop order and is copied to GraphFormatIndexes at the end, while the
    ''' single-graph paths add -1.
    ''' </summary>
    Public Function ShowGraph(GraphsetName As String) As Boolean
        Dim g As List(Of Integer) = New List(Of Integer)

        If tab_Specs.SelectedTabPage Is tab_Profile Or tab_Specs.SelectedTabPage Is tab_TransientJct Or
      tab_Specs.SelectedTabPage Is tab_XTS Or tab_Specs.SelectedTabPage Is tab_TransientPipe Then
            If ValidateMe() Then
                ' Clearing the tiler's map first lets the loop rebuild it with keys 0, 1, 2 and so
                ' on, in the order of grparams.
                FORMGraph.docGraphTiler.GraphsAndChildren.Clear()
                Dim grparams As List(Of GraphMultiParms)
                If tab_Specs.SelectedTabPage Is tab_Profile Then
                    grparams = tvw_ProfileParameters.GetGraphsForDisplay
                End If
                If tab_Specs.SelectedTabPage Is tab_TransientJct Then
                    grparams = tvw_TransientJunctionParameters.GetGraphsForDisplay
                End If
                If tab_Specs.SelectedTabPage Is tab_TransientPipe Then
                    grparams = tvw_TransientPipeParameters.GetGraphsForDisplay
                End If
                If tab_Specs.SelectedTabPage Is tab_XTS Then
                    grparams = tvw_XTSParameters.GetGraphsForDisplay
                End If
                Dim FirstOne As Boolean = True
                Dim graphform As GraphForm
                Dim MH As GraphForm = FORMGraph
                Dim gcount As Integer = 0
                Dim tiler As GraphTilerUC
                Dim hold As DevExpress.XtraBars.Docking2010.Views.BaseDocument
                Dim AnimationType = FORMGraph.AnimationType
                For Each p As GraphMultiParms In grparams
                    ' The entry's settings are written into the active tab's controls before
                    ' drawing, so ShOwGrAphSingle, which calls GraphParamsSave, works from this
                    ' entry.
                    ParameterCurrent = p
                    If tab_Specs.SelectedTabPage Is tab_Profile Then
                        SetComboBoxesProfile(p)
                    End If
                    If tab_Specs.SelectedTabPage Is tab_TransientJct Then
                        SetComboBoxesTransientJct(p)
                    End If
                    If tab_Specs.SelectedTabPage Is tab_TransientPipe Then
                        SetComboBoxesTransientPipe(p)
                    End If
                    If tab_Specs.SelectedTabPage Is tab_XTS Then
                        SetComboBoxesTransientXTS(p)
                    End If
                    g.Add(p.FormatIndex)
                    ' The first entry is drawn into the current graph form and registered under
                    ' key 0; the animation type it ends up with is then copied onto every added
                    ' form.
                    If FirstOne Then
                        FirstOne = False
                        ShOwGrAphSingle(GraphsetName)
                        AnimationType = FORMGraph.AnimationType
                        FORMGraph.docGraphTiler.GraphsAndChildren.Add(0, FORMGraph)
                    Else
                        graphform = New GraphForm
                        ' The tiler and main document are captured from the first form once and
                        ' shared by all added forms.
                        If tiler Is Nothing Then
                            tiler = FORMGraph.docGraphTiler
                            hold = FORMGraph.docTabMain
                        End If
                        graphform.docGraphTiler = tiler
                        graphform.AnimationType = AnimationType
                        graphform.docTabMain = hold
                        ' Added forms are docked to the top of MH's multi-graph panel with a
                        ' starting height of 100, and ShOwGrAphSingle skips its graphset
                        ' formatting for any form docked to the top.
                        graphform.Dock = DockStyle.Top
                        graphform.BringToFront()
                        graphform.Height = 100
                        MH.pnlMultiGraph.Controls.Add(graphform)
                        ' Each added form's key is the map's count before adding; for example, the
                        ' second form gets key 1 after the first form's key 0.
                        FORMGraph.docGraphTiler.GraphsAndChildren.Add(FORMGraph.docGraphTiler.GraphsAndChildren.Count, graphform)
                        ' MH keeps the first form so it can be handed back to SetGraphForm after
                        ' the loop, and between these calls the new form is passed in. The Child
                        ' argument is the panel's control count, which is never -1, so the
                        ' single-graph routine leaves formatting to the block below.
                        SetGraphForm(graphform)
                        ShOwGrAphSingle("", MH.pnlMultiGraph.Controls.Count)
                        If GraphsetName <> "" Then
                            Dim GRASet As CGraphSet
                            Dim tNode As TreeNode = CommonControls.FindTreeNodeByText(FORMMDI.GraphList.lst_Current, GraphsetName)
                            If tNode Is Nothing Then
                            Else
                                Try
                                    ' With Option Strict Off the Tag is converted to CGraphSet at
                                    ' run time; a Tag that can't be converted throws, and the
                                    ' exception is ignored.
                                    GRASet = tNode.Tag
                                Catch ex As Exception
                                End Try
                            End If
                            ' Without a graphset the rest of this entry is skipped, so it keeps
                            ' the format it was drawn with.
                            If GRASet Is Nothing Then Continue For
                            ' Saved child formats are indexed by the panel's control count minus
                            ' 2. With 3 controls in the panel, child format 1 is applied, and only
                            ' if the list has at least 2 entries; the applied format then becomes
                            ' OriginalFormat.
                            If GRASet.Format.FormatChildList.Count > 0 And GRASet.Format.FormatChildList.Count > MH.pnlMultiGraph.Controls.Count - 2 Then
                                FORMGraph.GraphGraphset.Format.SetProperties(GRASet.Format.FormatChildList(MH.pnlMultiGraph.Controls.Count - 2).GetProperties)
                                FORMGraph.GraphGraphset.Format.ApplyProperties(FORMGraph, True)
                                ''redo format list
                                FORMGraph.GraphGraphset.OriginalFormat = FORMGraph.GraphGraphset.Format.GetProperties
                            End If
                            gcount = gcount + 1
                        End If
                    End If

                Next
                SetGraphForm(MH)
                For Each k As Integer In g
                    FORMGraph.GraphFormatIndexes.Add(k)
                Next
                Return True
            Else
                ' A failed validation on a multi-graph tab falls back to one graph, marked with
                ' format index -1.
                FORMGraph.GraphFormatIndexes.Add(-1)
                Return ShOwGrAphSingle(GraphsetName)
            End If
        Else
            FORMGraph.GraphFormatIndexes.Add(-1)
            Return ShOwGrAphSingle(GraphsetName)
        End If
    End Function
    ''' <summary>
    ''' Returns True only when SaveGraph succeeds and ShowData returns an empty string. Every exit,
    ''' including the early return on a load error and any exception, passes through Finally, which
    ''' mirrors errors on this form and resizes it.
    ''' </summary>
    Public Function ShOwGrAphSingle(GraphsetName As String, Optional Child As Integer = -1) As Boolean
        Try
            FORMGraph.ErrorMessages.Clear()
            lbl_Error.Visible = False
            ' A pending parameter load error stops drawing. A graph already shown is left as is;
            ' otherwise the name and parameters are still stored so the graphset matches the
            ' request, the error is queued and the form is cleared.
            If GraphParamsLoadError <> "" Then
                If FORMGraph.GraphExists Then
                Else
                    FORMGraph.GraphGraphset.Name = GraphsetName
                    FORMGraph.GraphGraphset.SetProperties(GraphParamsSave())
                    FORMGraph.ErrorMessages.Add(GraphParamsLoadError)
                    FORMGraph.clear(True)
                    FORMGraph.ResizeMe()
                End If
                Return False
            End If
            If SaveGraph() Then
                ' Layout is suspended while the data loads; each path below resumes it, and
                ' Finally resumes it again.
                FORMGraph.GRA_Data.SuspendLayout()
                FORMGraph.GraphGraphset.Name = GraphsetName

                FORMGraph.GraphGraphset.SetProperties(GraphParamsSave())

                ' ShowData returns an empty string on success or a message to display.
                Dim st As String = FORMGraph.ShowData
                If st = "" Then
                    FORMGraph.GraphExists = True
                    FORMGraph.pnlMultiGraph.Visible = True

                    If GraphsetName <> "" And Child = -1 Then
                        Dim GRASet As CGraphSet
                        Dim tNode As TreeNode = CommonControls.FindTreeNodeByText(FORMMDI.GraphList.lst_Current, GraphsetName)
                        If tNode Is Nothing Then
                        Else
                            Try
                                GRASet = tNode.Tag
                            Catch ex As Exception
                            End Try
                        End If
                        If GRASet IsNot Nothing Then
                            ' Only the top-level graph of a named set takes the stored set format
                            ' here. The format is applied, read back from the form, and that
                            ' result becomes OriginalFormat.
                            If FORMGraph.Dock <> DockStyle.Top Then
                                FORMGraph.GraphGraphset.Format.SetProperties(GRASet.Format.GetProperties)
                                FORMGraph.GraphGraphset.Format.ApplyProperties(FORMGraph, True)
                                FORMGraph.GraphGraphset.Format.SetProperties(FORMGraph)
                                FORMGraph.GraphGraphset.OriginalFormat = FORMGraph.GraphGraphset.Format.GetProperties
                                ''set original format
                            End If
                        End If

                    End If

                    FORMGraph.GRA_Data.ResumeLayout()
                    FORMGraph.ResizeMe()
                    ' Worked example: skipdata 2 gives "every 2nd point", 3 gives "every 3rd
                    ' point", and another value such as 5 gives "every 5th point".
                    If SkippedData Then
                        Dim suffix As String = "th"
                        If skipdata = 2 Then
                            suffix = "nd"
                        ElseIf skipdata = 3 Then
                            suffix = "rd"
                        End If
                        FORMGraph.ErrorMessages.Add("This graph is plotting every " & CStr(skipdata) & suffix & " point because of data limitations.")
                        ' The label shows the first queued message, which is this one unless
                        ' something earlier in this call already queued another.
                        FORMGraph.lblError.Text = FORMGraph.ErrorMessages.Item(0)
                    End If
                    FORMGraph.ResetJunctionSeries()
                    Return True
                Else
                    ' On a ShowData message the graphset still records the requested name and
                    ' parameters, the message is shown on the graph's label, and the graph is
                    ' cleared below.
                    FORMGraph.GraphGraphset.Name = GraphsetName
                    FORMGraph.GraphGraphset.SetProperties(GraphParamsSave())

                    FORMGraph.lblError.Text = st
                End If

                ' Reached only when ShowData returned a message, since success has already
                ' returned.
                FORMGraph.GRA_Data.ResumeLayout()
                If st = "" Then
                Else
                    FORMGraph.clear(True)
                End If

                FORMGraph.ResizeMe()

            Else
                ' When SaveGraph fails, an existing graph is kept untouched; otherwise the
                ' cancellation message is queued and the empty graph is cleared.
                If FORMGraph.GraphExists Then
                Else
                    FORMGraph.GraphGraphset.Name = GraphsetName
                    FORMGraph.GraphGraphset.SetProperties(GraphParamsSave())

                    FORMGraph.ErrorMessages.Add("The action was cancelled or there was an error loading the parameters for this graph. Please check your parameters and re-generate.")
                    FORMGraph.clear(True)

                    FORMGraph.ResizeMe()

                End If
                Return False
            End If
        Catch ex As Exception
            ' Exceptions are reported to the user, and the function then falls through to return
            ' False.
            ShowMessage(ex, Me, "")
        Finally
            If FORMGraph.ErrorMessages.Count > 0 Then
                lbl_Error.Text = ""
                ' With more than one scenario the label is shown but left blank; with one scenario
                ' it shows the first queued message.
                If DataGraphSet.Scenarios.Count > 1 Then
                    lbl_Error.Text = ""
                Else
                    lbl_Error.Text = FORMGraph.ErrorMessages.Item(0)
                End If
                lbl_Error.Visible = True
                ' On a modal form the label is moved onto the selected tab page so that it appears
                ' there.
                If Me.Modal Then
                    tab_Specs.SelectedTabPage.Controls.Add(lbl_Error)
                End If
                lbl_Error.BringToFront()
            End If

            FORMGraph.GRA_Data.ResumeLayout()
            FORMGraph.pnlMultiGraph.Visible = True

            ResizeMe()
        End Try
        Return False

    End Function
End Class
