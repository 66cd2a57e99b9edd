' Handles the events of the relief valve junction form, switching control groups on and off as the
' user picks a loss model, base area type, opening or closing behaviour, remote sensing, pressure
' profile or design alerts. The form's shared state guides most handlers: LoadFlag stops user-only
' work and re-entry while data is being loaded, CurrentJctIndex and JctObj give the junction being
' edited, and HighlightOn decides whether ToggleHighlightTwice runs after a change to refresh
' highlighting. The rate limit grid handlers share one layout. Data rows start at row 2, and
' columns 0 to 3 hold from-percent, to-percent, closing rate and opening rate. Text comparison is
' case-insensitive throughout, so checks such as the "(None)" and "Parent Junction Data" tests
' ignore letter case.
Option Compare Text

Imports DevExpress
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors.Controls
Imports Microsoft
Imports Northwoods

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

#Region " Local Routines "

    ''' <summary>
    ''' Fills the combo with every pipe, ordered by the pipe number rather than by its position in
    ''' PipeObj. The value stored with each item is the pipe index. With no pipes, MaxPipeIndex is
    ''' 0, NumItems stays 0 and the combo is bound empty.
    ''' </summary>
    Private Sub LoadPipeListCombo(ByRef PipeCombo As AFTComboBox)

        Dim i As Integer
        Dim j As Integer
        Dim NumItems As Integer
        Dim TempCombo(MaxPipeIndex) As Integer

        NumItems = 0
        If MaxPipeIndex > 0 Then

            NumItems = 0
            For j = 1 To MaxPipeIndex
                NumItems = NumItems + 1
                ' Slots are filled from 1, leaving slot 0 unused, so the sort and the loop below
                ' both work on entries 1 to NumItems.
                TempCombo(NumItems) = PipeObj(j).Number
            Next j

        End If

        ' Only pipe numbers are sorted. For example, numbers 7, 3, 5 at indices 1, 2, 3 sort to 3,
        ' 5, 7 and are then mapped back to indices 2, 3, 1.
        Sort_Integer_Array(TempCombo, NumItems)

        ' BindStart and BindEnd bracket the additions so the list is rebuilt as one batch.
        PipeCombo.BindStart()

        For j = 1 To NumItems
            ' The sorted array holds numbers, not indices, so each number is turned back into its
            ' PipeObj index before the item is added.
            i = PipeIndexFromTag(TempCombo(j))
            PipeCombo.AFTListAdd(PipeObj(i).NumberAndName(False, 1, False), i)
        Next j

        PipeCombo.BindEnd()


    End Sub

#End Region

#Region " Control Events "

    'These events are also coded in the proper gui form 'handles' will link
    'them without having to add addhandlers.

    'ReliefValveForm (General Tab Controls)

    Private Sub OPT_LinearLoss_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_LinearLoss.CheckedChanged

        ' CheckedChanged fires for the button being cleared as well as the one being set, so only
        ' the newly checked option does any work.
        If OPT_LinearLoss.Checked = False Then Exit Sub

        BTN_Constants.Enabled = False
        TXT_FullOpenLoss.Enabled = True
        LBL_FullOpenLoss.Enabled = True

        ' In the linear model no curve is shown, so the loss frame moves up into the loss model
        ' frame's position and the restricted area frame sits right beside the base area box.
        FRM_Loss.Top = FRM_LossModel.Top
        FRM_RestrictedArea.Left = TXT_BaseArea.Left + TXT_BaseArea.Width + 15
        TAB_Curve.Visible = False
        TAB_Curve.Enabled = False

        If HighlightOn Then Call ToggleHighlightTwice()

    End Sub

    Private Sub OPT_NonlinearLoss_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_NonlinearLoss.CheckedChanged

        If OPT_NonlinearLoss.Checked = False Then Exit Sub

        BTN_Constants.Enabled = True
        TXT_FullOpenLoss.Enabled = False
        LBL_FullOpenLoss.Enabled = False
        ' In the nonlinear model the loss frame moves below the curve tab, and the full open loss
        ' is cleared because the curve constants replace it.
        FRM_Loss.Top = TAB_Curve.Top + TAB_Curve.Height
        FRM_RestrictedArea.Left = FRM_Loss.Left + FRM_Loss.Width + 15
        TAB_Curve.Visible = True
        TXT_FullOpenLoss.Text = ""
        TAB_Curve.Enabled = True
        TAB_Curve.SelectedTab = TAB_Curve_Graph
        With BTN_Constants
            ' Focus moves and the button flashes only for a user action, not while LoadFlag shows
            ' data being loaded, so loading a junction does not take focus.
            If .Visible And .Enabled And Not LoadFlag Then
                .Focus()
                Call ButtonFlash(True)
            End If
        End With
        ' Redraws the curve for the form's junction object so the graph tab shows current data as
        ' soon as it becomes visible.
        Call DisplaySpecWinCurveData(Me, FormJctObj, 0)


        If HighlightOn Then Call ToggleHighlightTwice()


    End Sub

    Private Sub CMB_BaseAreaType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged

        If EXE_Mode Then On Error GoTo 0

        With CMB_BaseAreaType
            ' With no base area type selected, the user units are emptied and the entered value is
            ' blanked.
            If .SelectedIndex < 0 Then
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""

            Else

                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    ' Types 0, 1, 4 and 5 take no user value, so both the units and the value box
                    ' are disabled. Type 2 takes an area with area units, and type 3 takes a
                    ' diameter with diameter units.
                    Case 0, 1, 4, 5
                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        EnableTextBox(TXT_UserBaseArea, False, True, False)

                    Case 2
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Load_Area_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled AndAlso .Visible Then .Focus()
                        End With

                    Case 3
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Load_Diameter_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled AndAlso .Visible Then .Focus()
                        End With

                End Select

            End If
        End With

        ' Closes the binding opened by BindStart in the clearing branches.
        CMB_UserBaseAreaUnits.BindEnd()

        ' Pushes the chosen base area type and value through to the displayed base area.
        Call SetBaseAreaOnSpecWindow(Me)

        If HighlightOn Then Call ToggleHighlightTwice()

    End Sub

    Private Sub OPT_CloseType_Never_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_CloseType_Never.CheckedChanged

        If OPT_CloseType_Never.Checked = False Then Exit Sub

        ' With a never-closing valve the closing transient has no meaning, so its grid content is
        ' wiped before the closing controls are reconfigured.
        GRD_TransientData_ClosingTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        ConfigureReliefValveControls(False)

    End Sub

#Region " Rate Limits Grid "

    ''' <summary>
    ''' Chains the percent ranges: the to-percent typed in one row becomes the from-percent of the
    ''' next row. For example, entering 80 in row 2 column 1 sets row 3 column 0 to 80. The last
    ''' row's column 1 cannot be edited, so e.Row + 1 stays inside the grid.
    ''' </summary>
    Private Sub GRD_RateLimits_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_RateLimits.AfterEdit

        With GRD_RateLimits
            Select Case e.Col
                Case 1
                    .TextMatrix(e.Row + 1, 0) = .TextMatrix(e.Row, e.Col)
            End Select
        End With

    End Sub

    Private Sub GRD_RateLimits_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_RateLimits.BeforeEdit

        ' And binds tighter than Or here. Column 0 is always locked, and column 1 is locked only
        ' on the last row, whose to-percent is not user-set.
        If e.Col < 1 Or e.Col = 1 And e.Row = GRD_RateLimits.Rows - 1 Then e.Cancel = True
        If CHK_ApplyClosingRate.Checked = False And e.Col = 2 Then e.Cancel = True
        If CHK_ApplyOpeningRate.Checked = False And e.Col = 3 Then e.Cancel = True
        ' The percent column is locked when neither rate is applied, since the ranges would then
        ' serve no purpose.
        If CHK_ApplyClosingRate.Checked = False And CHK_ApplyOpeningRate.Checked = False And e.Col = 1 Then e.Cancel = True

    End Sub

    Private Sub CHK_ApplyClosingRate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_ApplyClosingRate.CheckedChanged

        Call SetRateGridEditColors()

    End Sub

    Private Sub CHK_ApplyOpeningRate_CheckStateChanged(sender As System.Object, e As System.EventArgs) Handles CHK_ApplyOpeningRate.CheckStateChanged

        Call SetRateGridEditColors()

    End Sub

    ''' <summary>
    ''' Keeps cell colours in step with the locks in GRD_RateLimits_BeforeEdit. Grey marks a locked
    ''' column from row 2 down, and white marks an editable one. Column 1 stops at Rows - 2 because
    ''' the last row's to-percent is never editable.
    ''' </summary>
    Private Sub SetRateGridEditColors()

        With GRD_RateLimits

            If CHK_ApplyClosingRate.Checked = False Then
                Call SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 2, .Rows - 1, 2)
            Else
                Call SetGridCellColor(GRD_RateLimits, Color.White, 2, 2, .Rows - 1, 2)
            End If

            If CHK_ApplyOpeningRate.Checked = False Then
                Call SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 3, .Rows - 1, 3)
            Else
                Call SetGridCellColor(GRD_RateLimits, Color.White, 2, 3, .Rows - 1, 3)
            End If

            If CHK_ApplyClosingRate.Checked = False And CHK_ApplyOpeningRate.Checked = False Then
                ' Guards against an empty range when the grid has only one data row.
                If .Rows > 2 Then
                    Call SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 1, .Rows - 2, 1)
                End If
            Else
                Call SetGridCellColor(GRD_RateLimits, Color.White, 2, 1, .Rows - 2, 1)
            End If

        End With

    End Sub

    Private Sub BTN_ClearRateLimitTable_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ClearRateLimitTable.Click

        Dim b As Boolean

        With CMB_NumRatePoints

            ' When the first entry is already selected, the rebuild in
            ' CMB_NumRatePoints_SelectedIndexChanged may not run, so the rate cells of the single
            ' data row are blanked directly.
            If CMB_NumRatePoints.SelectedIndex = 0 Then
                GRD_RateLimits.TextMatrix(2, 2) = ""
                GRD_RateLimits.TextMatrix(2, 3) = ""
            End If

            ' Selecting the "1" entry makes the grid rebuild through the point count combo's
            ' handler.
            b = CommonControls.Change_ComboBox_ListIndex(CMB_NumRatePoints, "1")

        End With

    End Sub

    ''' <summary>
    ''' Header rows, the read-only from-percent column and the last row's to-percent skip
    ''' validation. An empty cell is accepted, and any other text must parse as a number before the
    ''' column rules apply.
    ''' </summary>
    Private Sub GRD_RateLimits_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_RateLimits.ValidateEdit

        Dim S As String

        If e.Row < 2 Or e.Col < 1 Then Exit Sub

        With GRD_RateLimits
            If e.Row = .Rows - 1 And e.Col = 1 Then Exit Sub

            If String.IsNullOrEmpty(.EditText) = False Then
                Dim d As Double = 0.0R
                If Double.TryParse(.EditText, d) = False Then

                    S = "Only real numbers are allowed.  Please enter a new value."
                    Call ShowMessage(S, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)

                    e.Cancel = True
                    Exit Sub

                End If

                Select Case e.Col
                    Case 1

                        If .Rows = 3 Then Exit Sub

                        ' Ranges run downward: each to-percent must be below its row's
                        ' from-percent. For example, with a from-percent of 100, entering 80
                        ' passes and entering 100 is refused. Values are compared as Single.
                        If CommonNumbers.CSingle(.EditText) >= CommonNumbers.CSingle(.TextMatrix(e.Row, 0)) Then

                            S = "The To Percent value must be less than the From Percent value.  Please enter a new value."
                            Call ShowMessage(S, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)

                            e.Cancel = True
                            Exit Sub

                        End If

                        If CommonNumbers.CSingle(.EditText) <= 0 Then
                            S = "The Percentage values entered must be greater than zero. Please enter a new value."
                            Call ShowMessage(S, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                            e.Cancel = True
                            Exit Sub

                        End If

                    Case 2

                        ' Closing and opening rates are both kept strictly positive, so zero and
                        ' negative entries are refused with the edit left open.
                        If CommonNumbers.CSingle(.EditText) <= 0 Then
                            S = "The closing rates must be greater than zero. Please enter a new value."
                            Call ShowMessage(S, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                            e.Cancel = True
                            Exit Sub
                        End If

                    Case 3

                        If CommonNumbers.CSingle(.EditText) <= 0 Then

                            S = "The opening rates must be greater than zero. Please enter a new value."
                            Call ShowMessage(S, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)

                            e.Cancel = True
                            Exit Sub

                        End If

                End Select

            End If

            ' Reaching here means the text passed every check for its column, so the edit is
            ' accepted.
            e.Cancel = False

        End With

    End Sub


#End Region
    ''' <summary>
    ''' The arrow beside the constants button behaves exactly like the button itself.
    ''' </summary>
    Private Sub BTN_ConstantsArrow_Click(sender As System.Object, e As System.EventArgs) Handles BTN_ConstantsArrow.Click

        Call BTN_Constants_Click(sender, e)

    End Sub

    'Sets all DA's to true
    Private Sub BTN_DAAll_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DAAll.Click

        Call ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()

    End Sub

    'Sets all DA's to false
    Private Sub BTN_DANone_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DANone.Click

        Call ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()

    End Sub

    'INVERTS SELECTION
    Private Sub BTN_DAInvert_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DAInvert.Click

        Call ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' Opens the design alert manager as a modal dialog, then rebuilds the relief valve alert list,
    ''' since the dialog may have added or removed alert sets.
    ''' </summary>
    Private Sub BTN_DAManager_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DAManager.Click

        Dim j As Integer
        Dim pos As Integer

        Dim daMgr As CodeBase.DesignAlertMgrFrm

        daMgr = New CodeBase.DesignAlertMgrFrm()
        daMgr.HideObjectList = True
        daMgr.ShowDialog(Me)

        Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, cdaiReliefValve, True)

        If CurrentJctIndex > 0 Then
            ' Restores the current junction's checks by matching each stored set ID to a list
            ' item. A set that is no longer listed gives pos below 0 and is skipped. Each
            ' SetItemChecked call raises LST_DesignAlerts_ItemCheck, which records the usage
            ' again.
            For j = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                pos = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(j))
                If pos >= 0 Then LST_DesignAlerts.SetItemChecked(pos, True)
            Next j
        End If

        Call CheckDesignAlertsOnTab()

    End Sub

#Region "Remote Sensing"

    Private Sub CHK_RemoteSensing_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_RemoteSensing.CheckedChanged
        ' Remote sensing is enabled only once a remote pipe is selected (value above 0). Otherwise
        ' the no-pipes notice explains why the frame stays disabled.
        If CHK_RemoteSensing.Checked Then
            If CMB_RemotePipe.AFTListSelectedValue > 0 Then
                EnableControlsInContainer(Me, FRM_RemoteSensing, True, False, True)

                ' The low setpoint belongs to surge anticipation, so it is enabled only when that
                ' option is on.
                If CHK_SurgeAnticipation.Checked = True Then
                    TXT_RemoteSetpoint_Low.Enabled = True
                    CMB_RemoteSetpointUnits_Low.Enabled = True
                Else
                    TXT_RemoteSetpoint_Low.Enabled = False
                    CMB_RemoteSetpointUnits_Low.Enabled = False
                End If

                OPT_RemoteInlet.Checked = True
                LBL_DisableInfo_RemoteSensing_NoPipes.Visible = False

            Else
                LBL_DisableInfo_RemoteSensing_NoPipes.Visible = True
            End If

            ' Setpoint units follow the control type: length units for head control and pressure
            ' units for pressure control.
            If OPT_PressureControlType_Head.Checked Then
                Load_Length_Units(CMB_RemoteSetpointUnits_High)

            ElseIf OPT_PressureControlType_Pressure.Checked Then
                Load_Pressure_Units(CMB_RemoteSetpointUnits_High)
            End If

            ' A remotely sensed valve must open on pressure, so that option is forced and the snap
            ' and time options are locked.
            If Not OPT_OpenType_Pressure.Checked Then OPT_OpenType_Pressure.Checked = True

            OPT_OpenType_Snap.Enabled = False
            OPT_OpenType_Time.Enabled = False
            ' The local set pressure is disabled, cleared and greyed out because the remote
            ' setpoints take its place.
            PIC_SetPressure.Enabled = False
            PIC_SetPressure.BackColor = SystemColors.Control
            LBL_PressureControl.Enabled = False
            TXT_Pressure.Text = ""
            TXT_Pressure.Enabled = False
            CMB_PressureUnits.AFTList.Clear()
            CMB_PressureUnits.Enabled = False
        Else
            ' Turning remote sensing off restores the opening type choices, clears the remote
            ' options and units, and re-enables the local set pressure with its green indicator
            ' and matching units.
            EnableControlsInContainer(Me, FRM_OpeningType, True, False, True)
            EnableControlsInContainer(Me, FRM_RemoteSensing, False, False, True)

            OPT_RemoteInlet.Checked = False
            OPT_RemoteOutlet.Checked = False
            CHK_SurgeAnticipation.Checked = False
            CMB_RemoteSetpointUnits_High.BindStart()
            CMB_RemoteSetpointUnits_High.AFTList.Clear()
            CMB_RemoteSetpointUnits_High.BindEnd()

            PIC_SetPressure.Enabled = True
            PIC_SetPressure.BackColor = Color.Green
            LBL_PressureControl.Enabled = True
            TXT_Pressure.Enabled = True
            CMB_PressureUnits.Enabled = True

            If OPT_PressureControlType_Head.Checked Then
                Load_Length_Units(CMB_PressureUnits)

            ElseIf OPT_PressureControlType_Pressure.Checked Then
                Load_Pressure_Units(CMB_PressureUnits)
            End If

            LBL_DisableInfo_RemoteSensing_NoPipes.Visible = False
        End If

        Call SetLossVsPressureImage()
        ' Unlike most handlers here, this one refreshes highlighting without checking HighlightOn.
        Call ToggleHighlightTwice()
    End Sub

    Private Sub CHK_SurgeAnticipation_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_SurgeAnticipation.CheckedChanged
        ' Turning surge anticipation on enables the low setpoint with units that match the control
        ' type. Turning it off blanks the value and empties its units.
        If CHK_SurgeAnticipation.Checked = True Then
            TXT_RemoteSetpoint_Low.Enabled = True
            CMB_RemoteSetpointUnits_Low.Enabled = True

            If OPT_PressureControlType_Head.Checked Then
                Load_Length_Units(CMB_RemoteSetpointUnits_Low)

            ElseIf OPT_PressureControlType_Pressure.Checked Then
                Load_Pressure_Units(CMB_RemoteSetpointUnits_Low)
            End If
        Else
            TXT_RemoteSetpoint_Low.Text = ""
            TXT_RemoteSetpoint_Low.Enabled = False
            CMB_RemoteSetpointUnits_Low.Enabled = False
            CMB_RemoteSetpointUnits_Low.AFTList.Clear()
        End If

        Call ToggleHighlightTwice()
    End Sub

#End Region

#Region " Design Alert List Events "


    Private Sub LST_DesignAlerts_ItemCheck(sender As System.Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

        Dim ch As Boolean
        Dim alertIndex As Integer
        Dim setId As Integer

        ' ItemCheck fires before the checked state changes, so the new state comes from e.NewValue
        ' and not from the list.
        If e.Index < 0 Then Exit Sub

        setId = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value

        ch = CBool(e.NewValue)
        ' The item value is a set ID. Only an ID that resolves to an alert index above 0 updates
        ' the junction's alert usage.
        alertIndex = DesignAlertMgr.GetDAIndexFromSetID(setId)
        If alertIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(alertIndex, ch)
        End If
        Call CheckDesignAlertsOnTab()

    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged

        Call CheckDesignAlertsOnTab()

    End Sub

#End Region

    Private Sub LST_Profiles_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LST_Profiles.SelectedIndexChanged

        Call SetOpeningClosingRadiobuttonEnabledStates(True)
        Call SetLossVsPressureImage()

        'Surge based
        If LST_Profiles.AFTListSelectedValue = AFTPressureProfileTypes.Surge Then
            CHK_RemoteSensing.Visible = False
            FRM_RemoteSensing.Text = "Remote Sensing"
            CHK_ConstantBackpressure.Enabled = False
            CHK_SurgeAnticipation.Checked = True
            CHK_SurgeAnticipation.Visible = False
        Else
            CHK_RemoteSensing.Visible = True
            FRM_RemoteSensing.Text = ""
            CHK_ConstantBackpressure.Enabled = True
        End If

        ' The charging profile forces constant backpressure off, and the surge profile forces it
        ' on. Both lock the checkbox, while other profiles leave it free to change.
        If LST_Profiles.AFTListSelectedValue = AFTPressureProfileTypes.Charging Then
            'Nothing can be reversed for this profile
            CHK_ConstantBackpressure.Checked = False
            CHK_ConstantBackpressure.Enabled = False
        ElseIf LST_Profiles.AFTListSelectedValue = AFTPressureProfileTypes.Surge Then
            CHK_ConstantBackpressure.Checked = True
            CHK_ConstantBackpressure.Enabled = False
        Else
            CHK_ConstantBackpressure.Enabled = True
        End If

        If HighlightOn Then Call ToggleHighlightTwice()

    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged

        ' Clears any selection so the undefined list only displays items and cannot hold a
        ' selection.
        With LST_Undefined
            If .AFTList.Count > 0 Then
                .SelectedIndex = -1
            End If
        End With

    End Sub

#Region " Transients Tab Events "

    Private Sub CHK_ApplyOpeningRate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_ApplyOpeningRate.CheckedChanged


    End Sub

    Private Sub BTN_EditLossGrid_Click(sender As System.Object, e As System.EventArgs) Handles BTN_EditLossGrid.Click

        ' Hides two entries so the drop-down menu under the button offers only the grid editing
        ' commands.
        mAddTime.Visible = False
        mCvVsTime.Visible = False
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

#End Region

    Private Sub CMB_CustomList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        Dim TypeIndex As Integer
        Dim S As String
        Dim ex As Exception

        Try

            ' LoadFlag both skips this during a load and keeps the load below from re-entering
            ' through control events.
            If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
            If LoadFlag = True Then Exit Sub

            LoadFlag = True

            TypeIndex = GetCustomCompIndex(CMB_CustomList.Text)
            ' A name that does not resolve to an index above 0 is reported, and LoadFlag is
            ' released before leaving.
            If TypeIndex <= 0 Then
                S = "Could not find specified custom junction type in user database."
                Call ShowMessage(S, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                LoadFlag = False
                Exit Sub
            End If

            Call LoadDataFromCustomObj(TypeIndex)

        Catch ex
            Call ShowMessage(ex, Me, "")

        End Try

    End Sub

#Region " SameAs Combo (Top Right Corner) "

    Private Sub CMB_NumRatePoints_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CMB_NumRatePoints.SelectedIndexChanged

        ' The grid is rebuilt for the new point count. With more than one data row (Rows above 3),
        ' editing starts at the first to-percent. Otherwise it starts at the first applied rate
        ' column. Colours are then reapplied because the rebuild resets them.
        With GRD_RateLimits
            .Clear()
            Call SetUpRateLimitsGrid()

            If .Rows > 3 Then
                If CHK_ApplyClosingRate.Checked Or CHK_ApplyOpeningRate.Checked Then
                    .StartEditing(2, 1)
                End If
            Else
                If CHK_ApplyClosingRate.Checked Then
                    .StartEditing(2, 2)
                ElseIf CHK_ApplyOpeningRate.Checked Then
                    .StartEditing(2, 3)
                End If
            End If

        End With

        Call SetRateGridEditColors()

    End Sub

    Private Sub CMB_SameAs_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress

        ' Typed keys are swallowed so the combo can change only by picking a list entry.
        e.Handled = True

    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        Dim JctIndex, JctNumber As Integer
        Dim S As String

        If EXE_Mode Then On Error GoTo 0

        If LoadFlag = True Then Exit Sub
        S = CMB_SameAs.Text
        If String.IsNullOrEmpty(S) = True Then Exit Sub

        ' The parent junction entry sits at index 0 and is copied with junction number 0 and the
        ' extra flag set. Any other entry copies the chosen junction, unless it is the junction
        ' being edited.
        If S = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then

            JctIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(JctIndex, 0, True)

        Else

            JctIndex = CMB_SameAs.AFTListSelectedValue
            JctNumber = JctObj(JctIndex).Number
            If JctIndex = CurrentJctIndex Then Exit Sub

            CopyOtherJct(JctIndex, JctNumber)

        End If

        ' Clearing the selection lets the same source be chosen again later.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn Then Call ToggleHighlightTwice()

    End Sub

#End Region

    Private Sub OPT_Loss_CdAConstant_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_Loss_CdAConstant.CheckedChanged

        Dim I As Integer

        If OPT_Loss_CdAConstant.Checked = False Then Exit Sub

        ' Swaps the loss frame for the CdA frame and blanks the orifice inputs so no values from
        ' the previous model are kept.
        FRM_Loss.Visible = False
        FRM_CdALoss.Visible = True
        FRM_CdALoss.Top = FRM_LossModel.Top
        FRM_RestrictedArea.Left = TXT_BaseArea.Left + TXT_BaseArea.Width + 8

        EnableControlsInContainer(Me, FRM_RestrictedArea, True, False, True)

        TXT_OrificeEffArea.Text = ""
        TXT_OrificeCd.Text = ""
        LBL_CdAValue.Text = "Undefined"
        ' Both area sources are cleared first, so checking API526 below is a real change and
        ' raises its CheckedChanged.
        OPT_AreaSource_API526.Checked = False
        OPT_AreaSource_User.Checked = False

        LBL_PictureCv.Text = "CdA"

        With CMB_API526Designation
            .BindStart()
            ' Fills entries 0 to 13, storing each entry's own position as its value, then selects
            ' the first and shows its effective orifice value to three decimals.
            For I = 0 To 13
                .AFTListAdd(Get_API526_DesignationText(I), I)
            Next I
            .BindEnd()
            .SelectedIndex = 0
        End With

        TXT_OrificeEffArea.Text = FormatNumber(CStr(Get_API526_EffOrfDiameter(CMB_API526Designation.AFTListSelectedValue)), 3, TriState.False)

        Load_Area_Units(CMB_OrificeEffArea_Units)

        OPT_AreaSource_API526.Checked = True

        'Arrow ANS Graph tab
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.Enabled = True
            TAB_Curve.Visible = True

            TAB_Curve.Top = FRM_CdALoss.Bottom - 5
            Call ResizeLossMultipliersControlsForArrowANS(True)

            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False
            TAB_Curve.SelectedIndex = 0

            'Hide curve option tabs
            TAB_Curve.TabPages(1).Visible = False
            TAB_Curve.TabPages(2).Visible = False


        Else
            TAB_Curve.Visible = False
        End If

        'Disable Cv vs Xt grid
        GRD_Cv_Xt.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        LoadCvXtGridHeaders()
        FRM_Cv_Xt.Enabled = False

    End Sub

    Private Sub OPT_AreaSource_User_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AreaSource_User.CheckedChanged

        If OPT_AreaSource_User.Checked = False Then Exit Sub

        ' Empties the designation list, since a user-entered area has no designation.
        With CMB_API526Designation
            .BindStart()
            .BindEnd()
        End With
        LBL_API526Designation.Enabled = False
        CMB_API526Designation.Enabled = False

        ' Loads units of parameter type 1 and preselects the preferred units for that type.
        LoadUnitsInCombo(CMB_OrificeEffArea_Units, 1)
        With CMB_OrificeEffArea_Units
            .AFTListSetSelectedItem(.AFTListGetValue(ParameterData.PreferredUnits(1)), True)
        End With

        TXT_OrificeEffArea.Text = ""

        ' With the area blanked, the CdA display is recomputed from the current inputs.
        Call UpdateCdAValue()

        Call ToggleHighlightTwice()

    End Sub

#End Region

End Class
