' Event handlers for a junction screen form, all working on form-level state and the current
' junction object. Right-clicking a pipe label shows a popup for the connected pipe, and releasing
' the button hides it. On load the form records the junction's build strings. Checking a design
' alert in the list updates the current junction's alert usage. IsFlowAreaOK checks the entered
' screen area against the pipe areas and the chosen base area, and sets the area ratio label.
Option Explicit On

Partial Friend Class ScreenForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region "begin VB6 Designer Support Variables"
#End Region

    ''' <summary>
    ''' Takes the pipe number from the connected-pipe label, not from this caption. If the text is
    ''' not numeric, CInt throws, the empty Catch swallows it, and no popup appears.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If eventArgs.Button = MouseButtons.Right Then
            Try
                Dim PipeID As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, PipeID, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Hides the popup when the right button is released, so the popup shows only while the button
    ''' is held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Works like the downstream caption handler but reads the upstream connected-pipe label.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If eventArgs.Button = MouseButtons.Right Then
            Try
                Dim PipeID As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, PipeID, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub LBL_UpstreamPipe_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Right-clicking the pipe number label itself shows the same popup as right-clicking its
    ''' caption.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If eventArgs.Button = MouseButtons.Right Then
            Try
                Dim PipeID As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Upstream counterpart of the downstream number label handler.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(eventSender As Object, eventArgs As MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If eventArgs.Button = MouseButtons.Right Then
            Try
                Dim PipeID As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(eventSender As Object, eventArgs As MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Both build strings are taken before the user can edit anything, so they reflect the junction
    ''' as it stood on entry. The second call differs only in its final flag.
    ''' </summary>
    Private Sub ScreenForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CodeBase.CommonControls.SetFonts(Me)
        SuppressClearOutput = True
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)
    End Sub


    'Loss Multiplier Grid
    Private Sub GRD_LossMultiplier_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        ' Opens the edit menu at the click point and sets e.Cancel, so the grid does not also run
        ' its own right-click handling.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Attaching the menu to the active cell editor makes right-click inside a cell being edited
    ''' show the same menu.
    ''' </summary>
    Private Sub GRD_LossMultiplier_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub

    'Alerts
    Private Sub LST_DesignAlerts_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

        Dim AlertSetID As Integer
        Dim DAIndex As Integer
        Dim AddAutoDA As Boolean

        ' Guards against a negative item index.
        If e.Index < 0 Then Exit Sub

        ' Each list item carries its alert set ID in Value.
        AlertSetID = CType(LST_DesignAlerts.Items.Item(e.Index), CodeBase.AFTListItem).Value

        ' ItemCheck fires before the list's checked state changes, so the new state is read from
        ' e.NewValue. Unchecked converts to False, and Checked or Indeterminate to True.
        AddAutoDA = CType(e.NewValue, Boolean)

        ' A set ID with no matching alert gives an index of 0 or less, and the junction is left
        ' unchanged. The tab check still runs afterwards.
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(AlertSetID)
        If DAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, AddAutoDA)
        End If

        CheckDesignAlertsOnTab()
        Exit Sub

    End Sub
    Private Sub BTN_DAAll_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_DAAll.Click
        ' The All, None and Invert buttons share ListSelect and differ only in its first argument.
        CodeBase.CommonControls.ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DANone_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_DANone.Click
        CodeBase.CommonControls.ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DAInvert_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_DAInvert.Click
        CodeBase.CommonControls.ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DAManager_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_DAManager.Click

        Dim DASelected As Integer
        Dim DAIndex As Integer

        ' The manager dialog is modal, so the alert list is refilled only after it closes.
        Dim Temp_ScreenForm As New DesignAlertMgrFrm

        'Pop the Manager Modally
        Temp_ScreenForm.HideObjectList = True
        Temp_ScreenForm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        Temp_ScreenForm.Dispose()

        'Refresh the Alerts List
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        'Refresh the Automatically Added Alerts
        If CurrentJctIndex > 0 Then
            ' Re-checks every alert set attached to the current junction, counting from 1. Sets no
            ' longer in the list return -1 and are skipped. SetItemChecked raises ItemCheck when
            ' the state changes, which passes True to UpdateDesignAlertUsage.
            For DAIndex = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                DASelected = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(DAIndex))
                If DASelected >= 0 Then LST_DesignAlerts.SetItemChecked(DASelected, True)
            Next DAIndex
        End If

        CheckDesignAlertsOnTab()
    End Sub
    Private Sub LST_DesignAlerts_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub


    Private Sub CMB_UserBaseAreaUnits_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles CMB_UserBaseAreaUnits.SelectedIndexChanged
        ' Recomputes the loss whenever the base area units change.
        UpdateLossValue()
    End Sub
    Private Sub TXT_BaseArea_Leave(eventSender As Object, eventArgs As EventArgs) Handles TXT_BaseArea.Leave
        ' Recomputes the loss when the base area text box loses focus.
        UpdateLossValue()
    End Sub
    ''' <summary>
    ''' Only the standard screen type is checked; every other type returns True at once.
    ''' </summary>
    Private Function IsFlowAreaOK() As Boolean

        Dim ScreenArea As Single
        Dim DownstreamArea As Single
        Dim ErrorMessage As String

        ErrorMessage = ""

        If OPT_ScreenType_Standard.Checked = False Then
            'Passing Flow (Screen Enabled Flag is True)
            IsFlowAreaOK = True
            Exit Function
        End If

        ' Screen area in square feet is the unit factor times the entered value.
        ScreenArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CommonNumbers.CSingle(TXT_FlowArea.Text, False, False)

        Dim BaseAreaType As BaseAreaTypeEnum
        BaseAreaType = CType(CMB_BaseAreaType.AFTListSelectedValue, BaseAreaTypeEnum)

        DownstreamArea = 0.0#

        ' The base area comes from the upstream pipe, the downstream pipe, a user area, or a user
        ' diameter. A diameter is turned into an area as π/4·d², so 2 ft gives 3.1416 ft². If the
        ' units are not recognised, the area stays 0, so the area check below fails.
        Select Case BaseAreaType
            Case BaseAreaTypeEnum.baseareaUpstream
                DownstreamArea = UpstreamPipeArea
            Case BaseAreaTypeEnum.baseareaDownstream
                DownstreamArea = DownstreamPipeArea
            Case BaseAreaTypeEnum.baseareaUserArea
                If UnitsExist(CMB_UserBaseAreaUnits.Text) Then
                    DownstreamArea = CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False) * Convert_To_Feet_Squared(CMB_UserBaseAreaUnits.Text)
                End If
            Case BaseAreaTypeEnum.baseareaUserDiameter
                If UnitsExist(CMB_UserBaseAreaUnits.Text) Then
                    DownstreamArea = CSng(CSng(Math.PI / 4) * (CommonNumbers.CSingle(TXT_UserBaseArea.Text, False, False) * Convert_To_Feet(CMB_UserBaseAreaUnits.Text)) ^ 2)
                End If
        End Select

        'Check the Areas
        If (ScreenArea <= 0) Or (DownstreamArea <= 0.0#) Or (UpstreamPipeArea <= 0.0#) Or (DownstreamPipeArea <= 0.0#) Then
            ' Any area of zero or less returns False without a message.
            IsFlowAreaOK = False

        Else

            'Screen Area Must be Smaller Than the Upstream Pipe
            If ScreenArea > UpstreamPipeArea Then
                ' The upstream check comes first, so when both pipe areas are exceeded only the
                ' upstream message is shown.
                ErrorMessage = "Screen area cannot be larger than the upstream pipe area."
                'Screen Area Must be Smaller Than the Downstream Pipe
            ElseIf ScreenArea > DownstreamPipeArea Then
                ErrorMessage = "Screen area cannot be larger than the downstream pipe area."
            End If

            'Signal Error
            If ErrorMessage <> vbNullString Or DownstreamArea <= 0.0 Then
                ' On an error the ratio is reset and the cursor set back to default before the
                ' message. Loss and flow area are cleared so the user must enter them again.
                LBL_AreaRatioUpstream.Text = "0.00000"
                System.Windows.Forms.Cursor.Current = Cursors.Default
                ShowMessage(ErrorMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                TXT_Loss.Text = ""
                TXT_FlowArea.Text = ""
                IsFlowAreaOK = False

            Else

                'Set the Upstream Area Ratio Value
                LBL_AreaRatioUpstream.Text = Format(ScreenArea / DownstreamArea, "0.00000")

                ' The ratio shown is screen area over base area, so 0.5 ft² over 2 ft² displays
                ' "0.50000".
                IsFlowAreaOK = True

            End If

        End If

    End Function


    ''' <summary>
    ''' Each wheel event scrolls 5 rows whatever the delta size. Scrolling up happens only while
    ''' TopRow is at least 1, and scrolling down only while the last row is not yet visible.
    ''' </summary>
    Private Sub GRD_Constants_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Constants.MouseWheel

        With GRD_Constants
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With

    End Sub

    ''' <summary>
    ''' Uses the same rules as the constants grid, but moves 3 rows per wheel event.
    ''' </summary>
    Private Sub GRD_LossMultiplier_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_LossMultiplier.MouseWheel

        With GRD_LossMultiplier
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With

    End Sub

End Class
