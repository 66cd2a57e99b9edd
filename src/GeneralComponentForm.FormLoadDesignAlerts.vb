' Handles several event paths of a general component form. Choosing the resistance-curve loss
' option resets an out-of-range fit type, shows the curve tabs and redraws the curve data. The
' design alert handlers write checks back to the current junction and then call
' CheckDesignAlertsOnTab. Pipe labels show a tooltip on right-button press and hide it on release.
' On load, two build strings of FormJctObj are stored in form fields.
#Region "Imports"

Imports ARROWGRAPHOBJECTSLib
Imports CodeBase.CTLCOMPONENT
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports System.Windows.Forms
Imports JUNCTION

#End Region

Partial Friend Class GeneralComponentForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iSpecWinCurveData, iSpecWinOptimization

#Region "Controls Variables"

#End Region

#Region "Variables"

#End Region

#Region "Properties"

    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        ' In EXE_Mode, errors in this handler are skipped and execution resumes at the next
        ' statement; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        ' CheckedChanged also fires when the option is unchecked, so only the option becoming
        ' checked does any work.
        If Not OPT_Loss_ResistanceCurve.Checked Then Exit Sub
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ' LoadFlag marks setup by the form itself, so the custom-value check and the fit-type
        ' reset run only for a change made by the user.
        If Not LoadFlag Then
            ' A fit type outside the enum span from polynomial to XY interpolation is set to
            ' polynomial before the curve data is displayed below.
            If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        TAB_Curve.Visible = True
        TAB_Curve_Graph.TabVisible = True
        TAB_ParametersAndConstants.TabVisible = True
        ' The first curve tab is selected when any automated sizing is in use, and the third
        ' otherwise.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
        Else
            TAB_Curve.SelectedIndex = 2
        End If
        ' Controls are arranged for mode 1 before the curve data and multiplier headers are filled
        ' in.
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj)
        SpecWindowLoadMultiplierHeaders(Me, False, , True)
        ' The constants button gets focus and flashes only for a user change, and only when it is
        ' both visible and enabled.
        With BTN_Constants
            If .Visible And .Enabled And Not LoadFlag Then
                .Focus()
                ButtonFlash(True)
            End If
        End With
        SizeGridGeneric(GRD_Constants, , 0)
        ' ToggleHighlightTwice runs only when HighlightOn is -1.
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub
#End Region

#Region "Form Control"
    Private Sub mEditGrid_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening
        'empty event handler
    End Sub

#End Region

#Region "Graph Control"
    Private Sub GRA_Curve_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
        ' A double-click on the graph acts as the update button, but only while that button is
        ' enabled.
        If BTN_UpdateGraph.Enabled Then Call BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
    End Sub

#End Region

#Region "Grid Events"

    Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        ' The combo index is saved at close-up in NewGridComboIndex, where other handlers can read
        ' it.
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub

#End Region

#Region "Pipe Mouse Over Events"
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        ' Only the right button opens the tooltip, and the MouseUp handler hides it again on
        ' release.
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        Try
            ' The tooltip is anchored to the connected-pipe label, not to the label that was
            ' clicked. If its text is empty or not numeric, CInt throws and the handler exits
            ' without showing a tooltip.
            Dim PipeNumber As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
            globalToolTipShow(objtypesEnum.objtypePipe, PipeNumber, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
        Catch Exc As Exception
            Exit Sub
        End Try
    End Sub


    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        ' Hiding on right-button release pairs with the MouseDown handler, so the tooltip stays up
        ' only while the button is held.
        globalToolTip.Hide()
    End Sub


    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        Try
            Dim PipeNumber As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
            globalToolTipShow(objtypesEnum.objtypePipe, PipeNumber, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
        Catch Exc As Exception
            Exit Sub
        End Try
    End Sub


    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        globalToolTip.Hide()
    End Sub


    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        Try
            ' The connected-pipe label's own right-click works like the descriptive label's. Text
            ' that can't be converted to a number is caught and ignored.
            globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
        Catch Exc As Exception
            Exit Sub
        End Try
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        globalToolTip.Hide()
    End Sub



    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        Try
            globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
        Catch Exc As Exception
            Exit Sub
        End Try
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub
        globalToolTip.Hide()
    End Sub


#End Region

#Region "Form Load"
    Private Sub GeneralComponentForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        SuppressClearOutput = True
        ' BuildData is called twice on the entry state of the junction, once with the second flag
        ' False and once with it True, and each result is kept in its own field.
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

    End Sub

#End Region

#Region "text changed events, enables the OK button"

#End Region

#Region "Mouse Down Events for cascaded menus"

#End Region

#Region "Cascaded menus"
    Private Sub GRD_LossMultiplier_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        ' shows pop up menu on right click on appropriate part of document
        If e.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            ' Cancelling stops the grid from handling the right click itself once the edit menu
            ' has been shown at the cursor.
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Grid editor"
    Private Sub GRD_LossMultiplier_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' The cell editor gets the same context menu, so right-clicking inside a cell being edited
        ' shows it too.
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid

    End Sub
#End Region

#Region "Design Alerts"
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

        'manages a change in design alert construction options.

        Dim SetID As Integer
        Dim IsChecked As Boolean
        Dim DAIndex As Integer

        If e.Index < 0 Then Exit Sub
        ' Each list item carries its design alert set ID in Value, and that ID is mapped to the
        ' junction's design alert index.
        SetID = CType(LST_DesignAlerts.Items.Item(e.Index), AFTListItem).Value

        ' ItemCheck fires before the check state changes, so e.NewValue holds the state to apply
        ' and the list still shows the old state here.
        IsChecked = CBool(e.NewValue)
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(SetID)


        ' Only a positive index updates the junction, but the tab check below runs in either case.
        If DAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, IsChecked)
        End If

        CheckDesignAlertsOnTab()
        Exit Sub
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        'selects All design alerts.
        ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        'clears selection for all design alerts.
        ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        'inverts current selection for all design alerts.
        ListSelect(1, LST_DesignAlerts, True)

        Call CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DAManager_Click(sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click

        ' The manager dialog is modal and is disposed once it closes, before the list is rebuilt
        ' from its results.
        With New DesignAlertMgrFrm
            .HideObjectList = True
            .ShowDialog(Me)
            .Dispose()
        End With

        ' The list is refilled, then each of the junction's set IDs, counted from 1, is found in
        ' it and its item checked. IDs with a negative list index are skipped.
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1)

        ' The re-check loop runs only when CurrentJctIndex is above zero.
        If CurrentJctIndex > 0 Then
            For i As Integer = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                Dim index As Integer
                index = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(i))
                If index >= 0 Then LST_DesignAlerts.SetItemChecked(index, True)
            Next
        End If

        CheckDesignAlertsOnTab()
    End Sub
#End Region

#Region "Mouse Wheel Event"

    Private Sub GRD_Constants_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Constants.MouseWheel
        Dim g = GRD_Constants
        ' Each wheel notch scrolls by five rows. For example, with TopRow at 10, scrolling up sets
        ' it to 5. Scrolling up needs TopRow of at least 1, and scrolling down needs BottomRow
        ' below the row count.
        If e.Delta > 0 And g.TopRow >= 1 Then
            g.TopRow -= 5
        ElseIf e.Delta < 0 And g.BottomRow < g.Rows Then
            g.TopRow += 5
        End If
    End Sub

    ''' <summary>
    ''' Uses the same five-row wheel stepping and limits as the constants grid.
    ''' </summary>
    Private Sub GRD_LossMultiplier_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_LossMultiplier.MouseWheel
        Dim g = GRD_LossMultiplier
        If e.Delta > 0 And g.TopRow >= 1 Then
            g.TopRow -= 5
        ElseIf e.Delta < 0 And g.BottomRow < g.Rows Then
            g.TopRow += 5
        End If
    End Sub

#End Region

End Class
