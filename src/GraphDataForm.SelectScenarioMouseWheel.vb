' Lets the user choose which scenarios feed four of the form's result views (profile, transient
' pipe, transient junction and force data), and keeps each view's label, tooltip and design-alert
' setting in step with that choice. The picks for each view are held in ScenarioIDXsSelected,
' keyed by formusageEnum. ShowSelectScenarioForm loads the scenario manager's selection from that
' list, shows SelectScenarioForm, copies the result back and rewrites the label. A change to a
' label's Text raises lbl_TextChanged, which rebuilds the tooltip from the stored indexes. Menu
' items reach the same paths through FormUsageType, and three grids scroll by a fixed step on the
' mouse wheel.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Collections.Generic
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column indexes of the force graph grid, from Plot at 0 to AmbientPressure at 9.
    ''' grdForceSetGraphColMax repeats 9, so a loop from 0 to it covers all ten columns.
    ''' </summary>
    Private Enum grdForceSetGraphColEnum
        grdForceSetGraphPlot = 0
        grdForceSetGraphPairDescription
        grdForceSetGraphColNodeType
        grdForceSetGraphColFromPipe
        grdForceSetGraphColFromLength
        grdForceSetGraphColFromStation
        grdForceSetGraphColToPipe
        grdForceSetGraphColToLength
        grdForceSetGraphColToStation
        grdForceSetGraphColAmbientPressure
        grdForceSetGraphColMax = grdForceSetGraphColAmbientPressure
    End Enum

#Region "Vars"
    ''' <summary>
    ''' The members run from 0 to formusagePFA at 10, and formusageGraphMax repeats 10. formusageAll
    ''' follows the alias as 11, and formusageSystemCurves shares 1 with formusageGraphSystemCurve.
    ''' empty is fixed at 12. Aliases share their values, so a Select Case on either name of a pair
    ''' matches both.
    ''' </summary>
    Friend Enum formusageEnum
        formusagePumpSystemCurve = 0
        formusageGraphSystemCurve
        formusageTransientWHPipeData
        formusageTransientWHJctData
        formusageGraphProfile
        formusageGraphGradeline
        formusageGraphSolutions
        formusageTransientXTSData
        formusageGraphSlurrySystemCurve
        formusageTransientWHForceData
        formusagePFA
        formusageGraphMax = formusagePFA
        formusageAll
        formusageSystemCurves = formusageGraphSystemCurve
        empty = 12
    End Enum

    Private Structure InternalPipeResultsInfo
        Dim Description As String
        Dim InletPipeOutputType As Integer
        Dim OutletPipeOutputType As Integer
    End Structure

    Private Structure JctInfo
        Dim Number As String
        Dim JctName As String
        Dim Flow As String
        Dim FlowUnits As String
        Dim ListString As String
        Dim FlowEndOfCurve As Single
        Dim Groups As List(Of CGroup)
        Dim GroupSelected As String
        Dim DownstreamJctForTakeoffCalcs As Integer
    End Structure

#End Region

    Private Sub btn_TransientJunctionsScenario_Click(sender As Object, e As EventArgs) Handles btn_TransientJunctionsScenario.Click
        ShowSelectScenarioForm(formusageEnum.formusageTransientWHJctData)

    End Sub

    Private Sub btn_ForcesScenario_Click(sender As Object, e As EventArgs) Handles btn_ForcesScenario.Click
        ShowSelectScenarioForm(formusageEnum.formusageTransientWHForceData)
    End Sub

    ''' <summary>
    ''' The manager's selection and the stored list used here are those of FormUsageType.
    ''' </summary>
    Public Sub ShowSelectScenarioForm(graphtype As formusageEnum)
        Dim SSForm As New SelectScenarioForm
        Dim i As Integer
        'set the already selected scenarios
        COMPDATA.ScenarioMgr.ClearSelectedScenarios()
        For i = 0 To ScenarioIDXsSelected(FormUsageType).Count - 1
            COMPDATA.ScenarioMgr.AddToSelectedScenarios(ScenarioIDXsSelected(FormUsageType)(i))
        Next
        ' The current scenario is added after the stored indexes, so it is in the manager's
        ' selection even when the stored list is empty or already holds it.
        COMPDATA.ScenarioMgr.AddToSelectedScenarios(COMPDATA.ScenarioMgr.CurrentNumber)
        SSForm.DisableCurrent = True
        'if modeless, then position ourselves off to the left
        If Modal = True Then
            SSForm.StartPosition = FormStartPosition.CenterScreen
        Else
            SSForm.StartPosition = FormStartPosition.Manual
            ' PointToScreen at (0,0) gives this form's client origin in screen coordinates, and
            ' the dialog's right edge is placed there. Both coordinates are then clamped at 0. For
            ' example, an origin at X=100 and a dialog 300 wide give a Left of -200, which becomes
            ' 0.
            SSForm.Top = PointToScreen(New System.Drawing.Point(0, 0)).Y
            SSForm.Left = PointToScreen(New System.Drawing.Point(0, 0)).X - SSForm.Width
            If SSForm.Top < 0 Then SSForm.Top = 0
            If SSForm.Left < 0 Then SSForm.Left = 0
        End If
        ' Only OK replaces the stored list, which is copied from the manager's 1-based selection,
        ' positions 1 to NumberOfSelectedScenarios. On Cancel the stored list stays as it was, but
        ' the label below is still rewritten.
        If SSForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ScenarioIDXsSelected(FormUsageType).Clear()
            For i = 1 To COMPDATA.ScenarioMgr.NumberOfSelectedScenarios
                ScenarioIDXsSelected(FormUsageType).Add(COMPDATA.ScenarioMgr.SelectedScenario(i))
            Next
        End If
        ' With more than one stored index the label shows a count, so three indexes give "3
        ' Scenarios". One index or none gives "Current Only". Usage types other than these four
        ' leave every label unchanged.
        If ScenarioIDXsSelected(FormUsageType).Count > 1 Then
            Select Case FormUsageType
                Case formusageEnum.formusageGraphProfile
                    lbl_ProfileScenario.Text = CStr(ScenarioIDXsSelected(FormUsageType).Count) & " Scenarios"
                Case formusageEnum.formusageTransientWHPipeData
                    lbl_TransientPipeScenarios.Text = CStr(ScenarioIDXsSelected(FormUsageType).Count) & " Scenarios"
                Case formusageEnum.formusageTransientWHJctData
                    lbl_TransientJunctionsScenario.Text = CStr(ScenarioIDXsSelected(FormUsageType).Count) & " Scenarios"
                Case formusageEnum.formusageTransientWHForceData
                    lbl_ForcesScenario.Text = CStr(ScenarioIDXsSelected(FormUsageType).Count) & " Scenarios"
            End Select
        Else
            Select Case FormUsageType
                Case formusageEnum.formusageGraphProfile
                    lbl_ProfileScenario.Text = "Current Only"
                Case formusageEnum.formusageTransientWHPipeData
                    lbl_TransientPipeScenarios.Text = "Current Only"
                Case formusageEnum.formusageTransientWHJctData
                    lbl_TransientJunctionsScenario.Text = "Current Only"
                Case formusageEnum.formusageTransientWHForceData
                    lbl_ForcesScenario.Text = "Current Only"

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Finds the usage type from the label that changed and builds its tooltip. When more than one
    ''' scenario is stored, the tooltip lists each scenario's name on its own line. Otherwise it
    ''' reads "Current Only".
    ''' </summary>
    Private Sub lbl_TextChanged(sender As Object, e As EventArgs) Handles lbl_TransientPipeScenarios.TextChanged, lbl_ProfileScenario.TextChanged, lbl_TransientJunctionsScenario.TextChanged, lbl_ForcesScenario.TextChanged
        Dim lb As Label = DirectCast(sender, Label)
        Dim tp As String = ""
        Dim graphtype As formusageEnum
        Dim si As Integer
        Select Case True
            Case lb Is lbl_TransientPipeScenarios
                graphtype = formusageEnum.formusageTransientWHPipeData
            Case lb Is lbl_TransientJunctionsScenario
                graphtype = formusageEnum.formusageTransientWHJctData
            Case lb Is lbl_ProfileScenario
                graphtype = formusageEnum.formusageGraphProfile
            Case lb Is lbl_ForcesScenario
                graphtype = formusageEnum.formusageTransientWHForceData
            Case Else
                Exit Sub
        End Select
        ' A usage type with no entry in the dictionary is treated like a single selection, not as
        ' an error.
        If ScenarioIDXsSelected.ContainsKey(graphtype) Then
            If ScenarioIDXsSelected(graphtype).Count > 1 Then
                For Each si In ScenarioIDXsSelected(graphtype)
                    tp = tp & COMPDATA.ScenarioMgr.Scenario(si).Name & vbNewLine
                Next
            Else
                tp = "Current Only"
            End If
        Else
            tp = "Current Only"
        End If
        ToolTip1.SetToolTip(lb, tp)
        ' The tooltip text also acts as the switch: design alerts are shown only when it is
        ' "Current Only", meaning at most one scenario is selected.
        Select Case True
            Case lb Is lbl_TransientPipeScenarios
                If tp = "Current Only" Then
                    tvw_TransientPipeParameters.AFTShowDesignAlerts = True
                Else
                    tvw_TransientPipeParameters.AFTShowDesignAlerts = False

                End If
            Case lb Is lbl_TransientJunctionsScenario
                If tp = "Current Only" Then
                    tvw_TransientJunctionParameters.AFTShowDesignAlerts = True
                Else
                    tvw_TransientJunctionParameters.AFTShowDesignAlerts = False
                End If
            Case lb Is lbl_ProfileScenario
                If tp = "Current Only" Then
                    tvw_ProfileParameters.AFTShowDesignAlerts = True
                    Opt_ProfileAnimateSolver.Enabled = True
                Else
                    tvw_ProfileParameters.AFTShowDesignAlerts = False
                    ' A checked solver-animation option is first moved to none, so a disabled
                    ' option is never left selected when several profile scenarios are chosen.
                    If Opt_ProfileAnimateSolver.Checked Then
                        opt_ProfileAnimateNone.Checked = True
                    End If
                    Opt_ProfileAnimateSolver.Enabled = False

                End If
            Case lb Is lbl_ForcesScenario

        End Select
    End Sub

    ''' <summary>
    ''' Sends the menu command to the button handler of the view in FormUsageType, so the menu and
    ''' the buttons share one path.
    ''' </summary>
    Private Sub mSelectScenario_Click(sender As Object, e As EventArgs) Handles mSelectScenario.Click
        Select Case FormUsageType
            Case formusageEnum.formusageGraphProfile
                btn_ProfileScenario_Click(Nothing, Nothing)
            Case formusageEnum.formusageTransientWHForceData
                btn_ForcesScenario_Click(Nothing, Nothing)
            Case formusageEnum.formusageTransientWHPipeData
                btn_TransientPipeScenarios_Click(Nothing, Nothing)
            Case formusageEnum.formusageTransientWHJctData
                btn_TransientJunctionsScenario_Click(Nothing, Nothing)
        End Select

    End Sub

    ''' <summary>
    ''' Clearing the stored list brings the view back to the current scenario only. Setting the
    ''' label to "Current Only" raises TextChanged whenever the text actually changes, and that
    ''' handler resets the tooltip and design alerts.
    ''' </summary>
    Private Sub mCurrentScenarioOnly_Click(sender As Object, e As EventArgs) Handles mCurrentScenarioOnly.Click
        Select Case FormUsageType
            Case formusageEnum.formusageGraphProfile
                ScenarioIDXsSelected(formusageEnum.formusageGraphProfile).Clear()
                lbl_ProfileScenario.Text = "Current Only"

            Case formusageEnum.formusageTransientWHForceData
                ScenarioIDXsSelected(formusageEnum.formusageTransientWHForceData).Clear()
                lbl_ForcesScenario.Text = "Current Only"
            Case formusageEnum.formusageTransientWHPipeData
                ScenarioIDXsSelected(formusageEnum.formusageTransientWHPipeData).Clear()
                lbl_TransientPipeScenarios.Text = "Current Only"
            Case formusageEnum.formusageTransientWHJctData
                ScenarioIDXsSelected(formusageEnum.formusageTransientWHJctData).Clear()
                lbl_TransientJunctionsScenario.Text = "Current Only"
        End Select
    End Sub

    Private Sub btn_ForcesComponentsIncludeFrictionHelp_Click(sender As Object, e As EventArgs) Handles btn_ForcesComponentsIncludeFrictionHelp.Click


    End Sub

    Private Sub btn_ForcesWarningHelp_Click(sender As Object, e As EventArgs) Handles btn_ForcesWarningHelp.Click

    End Sub

    Private Sub tab_Forces_VisibleChanged(sender As Object, e As EventArgs) Handles tab_Forces.VisibleChanged


    End Sub

    Private Sub GRD_ForcesGraphData_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_ForcesGraphData.MouseWheel
        With GRD_ForcesGraphData
            ' Each wheel event scrolls a fixed 3 rows whatever the Delta size, e.g. 120 or 240. Up
            ' only while TopRow is at least 1, down only while BottomRow is below the last row.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With
    End Sub
    ''' <summary>
    ''' Scrolls the same fixed three rows per wheel event, within the same bounds, as the forces
    ''' grid.
    ''' </summary>
    Private Sub GRD_GradelinePipes_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_GradelinePipes.MouseWheel
        With GRD_GradelinePipes
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With
    End Sub

    Private Sub GRD_ProfilePipes_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_ProfilePipes.MouseWheel
        With GRD_ProfilePipes
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With
    End Sub

End Class
