' Drives the rate-limit table and several other controls on the control valve form. The table is
' built from the point-count combo box by SetUpRateLimitsGrid. SetRateGridEditColors, BeforeEdit
' and ValidateEdit all read the closing and opening check boxes, so a cell's color, whether it can
' be edited and how it is validated stay in agreement. Each data row is a percent band from From
' down to To, and AfterEdit copies each To into the next row's From, so the bands chain from 100
' down to 0. The rest keeps the event and transient tabs in step, syncs design alert check marks
' with the current junction, lays out the setpoint frame, sets up the edit-grid context menu and
' scrolls grids with the mouse wheel.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.CheckedListBox
Imports JUNCTION.cArrowFaninFlowType
Imports JUNCTION.cDesignAlert
Imports JUNCTION.cOutput
Imports JUNCTION.CValveActuators
Imports JUNCTION.Element.cControlOrificePlateSpecification
Imports JUNCTION.EnumsJunction
Imports JUNCTION.FittingLossAlphaExtensions
Imports JUNCTION.FittingLossAlphas
Imports JUNCTION.GoFileParentalityManager
Imports JUNCTION.GOValue
Imports JUNCTION.PhysicalQuantities
Imports JUNCTION.basic_conversions
Imports JUNCTION.Element.NWPoint
Imports JUNCTION.Element.Vertex
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports JUNCTION.Element

Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form

#Region "Private Enums"
    Private Enum CstGrpChngEnum
        CstGrpChngNoChange
        CstGrpChngToNewGroup
        CstGrpChngToNone
    End Enum

#End Region
#Region "Form Control Routines"

    '**********************************************************
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles TAB_Event.Click
        ' Keeps the transient-data tab in step with the event tab, and any tab other than the
        ' second falls back to the first. Setting SelectedTab from code does not raise Click, so
        ' the two handlers cannot trigger each other in a loop.
        If TAB_Event_FirstEvent.IsSelected Then
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_SecondTransient
        Else
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_FirstTransient
        End If
    End Sub

    '**********************************************************
    Private Sub TAB_ControlTransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles TAB_ControlTransientData.Click
        ' Mirror of the event-tab handler: it selects the event tab that matches the transient tab
        ' now shown.
        If TAB_ControlTransientData_FirstTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_ControlTransientData_SecondTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    '**********************************************************
    Private Sub CMB_NumRatePoints_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles CMB_NumRatePoints.SelectedIndexChanged

        With GRD_RateLimits
            ' Clearing the content before the rebuild discards every value already typed. Changing
            ' the point count therefore always starts from an empty table.
            GRD_RateLimits.Clear(ClearFlags.Content)
            SetUpRateLimitsGrid()

            ' With more than one point (Rows > 3), the first editable cell is the To percent in
            ' column 1. With a single point, that row's To is fixed at 0, so editing starts in the
            ' closing or opening rate column, whichever is enabled.
            If .Rows > 3 Then
                If CHK_ApplyClosingRate.Checked Or CHK_ApplyOpeningRate.Checked Then .StartEditing(2, 1)
            Else
                If CHK_ApplyClosingRate.Checked Then
                    .StartEditing(2, 2)
                ElseIf CHK_ApplyOpeningRate.Checked Then
                    .StartEditing(2, 3)
                End If
            End If

            SetRateGridEditColors()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the layout of the rate table: two merged header rows, one data row per rate point,
    ''' and fixed 100 and 0 end values. Cell values are not cleared here; the caller does that
    ''' first.
    ''' </summary>
    Private Sub SetUpRateLimitsGrid()
        ' Set the grid up for the input values

        With GRD_RateLimits
            .MergeCells = MergeSettings.flexMergeFixedOnly
            ' Row 0 repeats each header text across two columns so that merging joins them into a
            ' single caption spanning both.
            .MergeRow(0) = True
            .FixedRows = 2 ' Default state for two headers.
            .Cols = 4
            ' Rows = point count + 2 header rows. For example, "3" gives 5 rows, with data in rows
            ' 2 to 4. A zero count leaves only the header rows.
            .Rows = CommonNumbers.CInteger(CMB_NumRatePoints.Text, False) + 2


            ' The header names Kv or Cv according to which loss option is selected.
            If OPT_Loss_KvConstant.Checked = True Then
                .TextMatrix(0, 0) = "% Full Kv"
                .TextMatrix(0, 1) = "% Full Kv"
                .TextMatrix(0, 2) = "Max Kv change per second"
                .TextMatrix(0, 3) = "Max Kv change per second"
            Else
                .TextMatrix(0, 0) = "% Full Cv"
                .TextMatrix(0, 1) = "% Full Cv"
                .TextMatrix(0, 2) = "Max Cv change per second"
                .TextMatrix(0, 3) = "Max Cv change per second"
            End If
            .TextMatrix(1, 0) = "From"
            .TextMatrix(1, 1) = "To"
            .TextMatrix(1, 2) = "Closing"
            .TextMatrix(1, 3) = "Opening"
            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(3) = AlignmentSettings.flexAlignCenterBottom

            .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
            .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
            .ColAlignment(3) = AlignmentSettings.flexAlignRightBottom

            ' Put the From and To row

            .TextMatrix(2, 0) = "100"
            ' The first From is always 100 and the last To is always 0, so the bands together
            ' cover the full range. With 3 points, row 2 From = 100 and row 4 To = 0.
            .TextMatrix(.Rows - 1, 1) = "0"

            ' Set the remaining grid format parameters:

            CommonControls.SizeGridGeneric(GRD_RateLimits, 10, 0, False, False)

            ' Header rows are shaded like buttons. The From column is painted Wheat because it is
            ' never typed into; AfterEdit fills it.
            SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 0, 0, 1, .Cols - 1)
            '3.	Third color region for the input cells.  The input cells should either be plain white 
            'if not colored by a prior amber background or a plain white color.
            SetGridCellColor(GRD_RateLimits, Color.Wheat, 2, 0, .Rows - 1, 0)
            SetGridCellColor(GRD_RateLimits, Color.White, 2, 1, .Rows - 1, .Cols - 1)
            '4.	Fourth color region is the amber colored cell at point <t, 32-bit real number> 
            'and should always be non-editible.
            SetGridCellColor(GRD_RateLimits, Color.Wheat, .Rows - 1, 1, .Rows - 1, 1)

        End With
    End Sub

    ''' <summary>
    ''' Shades disabled rate columns with the button color and enabled ones white, so the grid
    ''' matches what BeforeEdit allows. It is called after a rebuild and whenever either check box
    ''' changes.
    ''' </summary>
    Private Sub SetRateGridEditColors()
        With GRD_RateLimits

            If Not CHK_ApplyClosingRate.Checked Then
                SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 2, .Rows - 1, 2)
            Else
                SetGridCellColor(GRD_RateLimits, Color.White, 2, 2, .Rows - 1, 2)
            End If
            If Not CHK_ApplyOpeningRate.Checked Then
                SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 3, .Rows - 1, 3)
            Else
                SetGridCellColor(GRD_RateLimits, Color.White, 2, 3, .Rows - 1, 3)
            End If
            ' If neither rate is applied, the band boundaries serve no purpose, so the To cells
            ' are greyed as well. The last row is excluded because it keeps its Wheat color.
            If Not CHK_ApplyClosingRate.Checked And Not CHK_ApplyOpeningRate.Checked Then
                If .Rows > 2 Then SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 2, 1, .Rows - 2, 1)
            Else
                SetGridCellColor(GRD_RateLimits, Color.White, 2, 1, .Rows - 2, 1)
            End If

        End With
    End Sub

    Private Sub BTN_ClearRateLimitTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles BTN_ClearRateLimitTable.Click
        ' With the first combo entry already selected there is one point, so only the two rate
        ' cells of row 2 need clearing. Otherwise the point count is set back to "1" through
        ' Change_ComboBox_ListIndex.
        If CMB_NumRatePoints.SelectedIndex = 0 Then ' this is not really a true change; the rows may still be shifting
            With GRD_RateLimits
                .TextMatrix(2, 2) = ""
                .TextMatrix(2, 3) = ""
            End With
        Else
            Change_ComboBox_ListIndex(CMB_NumRatePoints, "1", False, False, False)
        End If
    End Sub

    Private Sub CHK_ApplyClosingRate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles CHK_ApplyClosingRate.CheckedChanged
        SetRateGridEditColors()
    End Sub

    Private Sub CHK_ApplyOpeningRate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles CHK_ApplyOpeningRate.CheckedChanged
        SetRateGridEditColors()
    End Sub

    ''' <summary>
    ''' A To value entered in row r becomes the From of row r+1. For example, typing 60 as row 2's
    ''' To sets row 3's From to 60. The last row's To is never edited, so e.Row + 1 stays inside the
    ''' grid.
    ''' </summary>
    Private Sub GRD_RateLimits_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
        Handles GRD_RateLimits.AfterEdit


        Select Case e.Col
            Case 1
                With GRD_RateLimits
                    .TextMatrix(e.Row + 1, 0) = .TextMatrix(e.Row, e.Col)
                End With
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Cancels editing for the From column, for the fixed last-row To, for a rate column whose
    ''' check box is off, and for the To column when neither rate is applied. This matches the
    ''' coloring in SetRateGridEditColors.
    ''' </summary>
    Private Sub GRD_RateLimits_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
        Handles GRD_RateLimits.BeforeEdit
        With GRD_RateLimits
            If e.Col < 1 Or (e.Col = 1 And e.Row = .Rows - 1) Then
                e.Cancel = True
            ElseIf Not CHK_ApplyClosingRate.Checked And e.Col = 2 Then
                e.Cancel = True
            ElseIf Not CHK_ApplyOpeningRate.Checked And e.Col = 3 Then
                e.Cancel = True
            ElseIf Not CHK_ApplyClosingRate.Checked And Not CHK_ApplyOpeningRate.Checked And e.Col = 1 Then
                e.Cancel = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Rejects an edit by setting e.Cancel, which keeps the editor open for a new value. An empty
    ''' entry is accepted without any check.
    ''' </summary>
    Private Sub GRD_RateLimits_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) _
        Handles GRD_RateLimits.ValidateEdit
        '*******************************************************************************************

        Dim Temp_message As String, SinglePct As Single
        With GRD_RateLimits
            'we do not to check for validation. Just unconditionally return
            If e.Row < 2 Or e.Col < 1 Then
                Return
            End If
            If e.Row = .Rows - 1 And e.Col = 1 Then Return ' the last cell does not become an input. 
            ' Make sure that it is a number

            If Not String.IsNullOrEmpty(.EditText) Then

                ' Text that Single.TryParse cannot read is refused before any range test.
                If Not Single.TryParse(.EditText, SinglePct) Then
                    Temp_message = "Only real numbers are allowed. "
                    Temp_message += " Please enter a new value."
                    ShowMessage(Temp_message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Return
                End If

                Select Case e.Col

                    ' The To value is compared only with the From of the same row, which AfterEdit
                    ' filled from the row above. It must be strictly lower and above zero. With
                    ' From = 60, a To of 60 or of 0 is refused, and 45 is accepted.
                    Case 1
                        If .Rows = 3 Then Return
                        If CommonNumbers.CSingle(.EditText, False, False) >=
                           CommonNumbers.CSingle(.TextMatrix(e.Row, 0), False, False) Then

                            Temp_message = "The To Percent value must be less than the From Percent value. "
                            Temp_message += " Please enter a new value."
                            ShowMessage(Temp_message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Return
                        End If

                        If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                            Temp_message = "The Percentage values entered must be greater than zero. "
                            Temp_message += " Please enter a new value."
                            ShowMessage(Temp_message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Return
                        End If
                    ' Closing and opening rates must be strictly positive. Zero and negative
                    ' entries are refused.
                    Case 2
                        If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                            Temp_message = "The closing rates must be greater than zero. "
                            Temp_message += " Please enter a new value."
                            ShowMessage(Temp_message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Return
                        End If
                    Case 3
                        If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                            Temp_message = "The opening rates must be greater than zero. "
                            Temp_message += " Please enter a new value."
                            ShowMessage(Temp_message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Return
                        End If
                End Select

            End If

            ' Reached only when the text is empty or passed every check for its column.
            e.Cancel = False

        End With

    End Sub

    Private Sub OPT_FailureInlet_OpenFully_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles OPT_FailureInlet_OpenFully.CheckedChanged
        ' CheckedChanged fires for the button being cleared as well as the one being set.
        ' Returning on the cleared one makes EnableRatesBasedOnTypesAndFailureActions run once per
        ' change.
        If OPT_FailureInlet_OpenFully.Checked = False Then Return ' this will get call twice when it is changed
        EnableRatesBasedOnTypesAndFailureActions()
    End Sub

    Private Sub OPT_FailureInlet_Close_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles OPT_FailureInlet_Close.CheckedChanged
        If OPT_FailureInlet_Close.Checked = False Then Return ' this will get call twice when it is changed
        EnableRatesBasedOnTypesAndFailureActions()
    End Sub

    Private Sub OPT_FailureOutlet_OpenFully_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles OPT_FailureOutlet_OpenFully.CheckedChanged
        If OPT_FailureOutlet_OpenFully.Checked = False Then Return ' this will get call twice when it is changed
        EnableRatesBasedOnTypesAndFailureActions()
    End Sub

    Private Sub OPT_FailureOutlet_Close_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles OPT_FailureOutlet_Close.CheckedChanged
        If OPT_FailureOutlet_Close.Checked = False Then Return ' this will get call twice when it is changed
        EnableRatesBasedOnTypesAndFailureActions()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so the new state is read from e.NewValue
    ''' rather than from the list.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) _
        Handles LST_DesignAlerts.ItemCheck
        If e.Index < 0 Then Return
        Dim SetID = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        Dim DAIndex As Integer
        ' Under Option Strict Off, the CheckState converts to Boolean: Unchecked gives False and
        ' any other state gives True.
        Dim Status As Boolean = e.NewValue
        DAIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(SetID)
        ' The usage is updated only when the item's set ID resolves to a design alert index above
        ' zero.
        If DAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, Status)
        End If
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' Each of these buttons passes a different mode code to ListSelect, then refreshes the tab
        ' through CheckDesignAlertsOnTab.
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        ' Bring up the Design Alert Manager
        Dim DA_Mgr_Frm = New DesignAlertMgrFrm
        Dim ListIndex As Integer
        DA_Mgr_Frm.HideObjectList = True
        ' The manager is shown modally and disposed once it closes. The checked list is then
        ' refilled from scratch.
        DA_Mgr_Frm.ShowDialog(Me)
        DA_Mgr_Frm.Dispose()

        'initialize the presorted Design alert list here
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, DAObjectType.Valve, True)

        ' Then fill in the alerts for the current object
        If CurrentJctIndex > 0 Then
            ' Set IDs are numbered from 1 here. SetItemChecked raises ItemCheck, so each re-check
            ' also goes through LST_DesignAlerts_ItemCheck and updates the junction's usage. IDs
            ' that are not found in the list (index -1) are skipped.
            For SetID = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                ListIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(SetID))
                If ListIndex >= 0 Then LST_DesignAlerts.SetItemChecked(ListIndex, True)
            Next SetID

        End If
        CheckDesignAlertsOnTab()
        Return
    End Sub

#End Region

#Region "CommonValve Variable Setup"
    ''' <summary>
    ''' The head/pressure choice appears only for FCV valves. The control label, text box and units
    ''' are moved down to make room for it, and the stagnation frame is hidden. Other valve types
    ''' move them back up and show the stagnation frame.
    ''' </summary>
    Private Sub ArrangeSetpointFrame()
        If OPT_ValveType_FCV.Checked Then
            ' Pressure vs Head button only available for FCV objects
            OPT_ControlType_Head.Visible = True
            OPT_ControlType_Pressure.Visible = True
            LBL_Control.Top = 58
            TXT_Control.Top = 72
            CMB_ControlUnits.Top = 72
            FRM_Stag.Visible = False
        Else
            OPT_ControlType_Head.Visible = False
            OPT_ControlType_Pressure.Visible = False
            LBL_Control.Top = 28
            TXT_Control.Top = 44
            CMB_ControlUnits.Top = 44
            FRM_Stag.Visible = True
        End If
    End Sub


    Private Sub BTN_AlwaysControlDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles BTN_AlwaysControlDefault.Click

        ' Stores the check box state as the saved default for new control valves and writes it to
        ' the INI file.
        If CHK_AlwaysControl.Checked Then
            COMPDATA.ParameterData.ControlValveDefaultAlwaysControl = True
        Else
            COMPDATA.ParameterData.ControlValveDefaultAlwaysControl = False
        End If
        Write_INI_ControlValveDefaultAlwaysControl()
    End Sub

    'UPGRADE_WARNING: Event OPT_TransientParameter.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub OPT_TransientParameter_Cv_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles OPT_TransientParameter_Cv.CheckedChanged
        ' A Cv transient can only be absolute, so Absolute is forced and Relative is disabled. The
        ' grid headers are then reloaded to match.
        If OPT_TransientParameter_Cv.Checked Then
            OPT_AbsoluteTransient_Absolute.Checked = True
            OPT_AbsoluteTransient_Relative.Enabled = False
        Else
            OPT_AbsoluteTransient_Relative.Enabled = True
        End If
        LoadTransientGridHeaders()
    End Sub

    'UPGRADE_WARNING: Event OPT_TransientParameter.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub OPT_TransientParameter_SetPoint_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles OPT_TransientParameter_SetPoint.CheckedChanged
        ' This handler tests the Cv option, not its own button, so it leaves the same state as the
        ' Cv handler whichever of the pair fires.
        If OPT_TransientParameter_Cv.Checked Then
            OPT_AbsoluteTransient_Absolute.Checked = True
            OPT_AbsoluteTransient_Relative.Enabled = False
        Else
            OPT_AbsoluteTransient_Relative.Enabled = True
        End If
        LoadTransientGridHeaders()
    End Sub

    Private Sub BTN_CreateCvOpenPct_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CreateCvOpenPct.Click
        ' Acts as if the visible one of mCvVsTime or mCvVsOpenPct had been clicked, passing it as
        ' both sender and clicked item. Which one is visible depends on the last call to
        ' ShowContextMenu.
        mEditGrid_ItemClicked(If(mCvVsTime.Visible, mCvVsTime, mCvVsOpenPct), New ToolStripItemClickedEventArgs(If(mCvVsTime.Visible, mCvVsTime, mCvVsOpenPct)))
    End Sub

    'Option 1: Show the context menu when the button is pressed and clicked on
    'Conclusion: Don't like it because UI behavior of showing the context menu when a button is pressed.
    Private Sub ShowContextMenuOnButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditFailureTransGrid_ClosingTransient.Click, BTN_EditFailureTransGrid_OpeningTransient.Click, BTN_EditControlTransGrid_FirstTransient.Click, BTN_EditControlTransGrid_SecondTransient.Click, BTN_EditLossGrid.Click
        ' ShowContextMenu first sets which menu items suit this button. The menu then opens just
        ' below the button, offset by the button's height.
        ShowContextMenu(sender, e)
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    'Option 2: Space bar or right mouse button
    'Conclusion: Not a good idea: If you right click, then what if you want to use "copy and paste".
    Private Sub ShowContextMenu(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_ControlTransientData_FirstTransient.BeforeMouseDown, GRD_PctOpen.BeforeMouseDown, BTN_EditFailureTransGrid_ClosingTransient.DropdownRectangleClicked, BTN_EditFailureTransGrid_OpeningTransient.DropdownRectangleClicked, BTN_EditControlTransGrid_FirstTransient.DropdownRectangleClicked, BTN_EditControlTransGrid_SecondTransient.DropdownRectangleClicked, GRD_ControlTransientData_SecondTransient.BeforeMouseDown, BTN_EditLossGrid.DropdownRectangleClicked, BTN_EditLossGrid.Click
        ' Sets the visibility of the menu items according to the control the event came from,
        ' which is matched by its Name through late binding. For buttons and their dropdown areas,
        ' only the items are set; the menu is shown elsewhere.
        If Not TypeOf sender Is ContextMenuStrip Then
            Dim showContext As Boolean = False
            Select Case sender.Name
                Case "BTN_EditControlTransGrid_FirstTransient", "BTN_EditControlTransGrid_SecondTransient"
                    mAddTime.Visible = True
                    mCvVsTime.Visible = False
                    mCvVsOpenPct.Visible = False
                Case "BTN_EditFailureTransGrid_ClosingTransient"
                    mAddTime.Visible = True
                    mCvVsTime.Visible = True
                    mCvVsOpenPct.Visible = False
                Case "BTN_EditFailureTransGrid_OpeningTransient"
                    mAddTime.Visible = True
                    mCvVsTime.Visible = True
                    mCvVsOpenPct.Visible = False
                Case "BTN_EditLossGrid"
                    mAddTime.Visible = False
                    mCvVsTime.Visible = False
                    mCvVsOpenPct.Visible = True
                Case "GRD_ControlTransientData_FirstTransient", "GRD_ControlTransientData_SecondTransient"
                    showContext = True
                    mAddTime.Visible = True
                    mCvVsTime.Visible = False
                    mCvVsOpenPct.Visible = False
                Case "GRD_PctOpen"
                    showContext = True
                    mAddTime.Visible = False
                    mCvVsTime.Visible = False
                    mCvVsOpenPct.Visible = True
            End Select

            ' Only the two transient grids and GRD_PctOpen set showContext. The cast to
            ' BeforeMouseDownEventArgs is therefore reached only for grid mouse-downs.
            If showContext Then
                Dim args As BeforeMouseDownEventArgs = e
                If args.Button = MouseButtons.Right Then
                    mEditGrid.Show(CType(sender, Control), args.X, args.Y)
                    ' Cancelling the mouse-down keeps the grid from also acting on the right click
                    ' once the menu is open.
                    args.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub UpdateStagnationSetpointRadioButtons()
        ' Head control uses the EGL/HGL labels, and pressure control uses Stagnation/Static. Only
        ' the captions change, not which button is checked.
        If OPT_ControlType_Head.Checked Then
            OPT_Stagnation_Stagnation.Text = "EGL"
            OPT_Stagnation_Static.Text = "HGL"
        Else
            'NOTE pressures are always static
            ' change fromhGL/pressures to static 
            OPT_Stagnation_Stagnation.Text = "Stagnation"
            OPT_Stagnation_Static.Text = "Static"
        End If
    End Sub

#End Region

    Private Sub GRD_RateLimits_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_RateLimits.KeyDownEdit
        ' Ctrl+V while a cell editor is open moves focus off the grid first, taking it out of the
        ' editor. SpecWindowPasteMultipliers then pastes into GRD_RateLimits.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then 'paste
            BTN_ClearRateLimitTable.Focus()
            JUNCTION.SpecWindowPasteMultipliers(GRD_RateLimits)
        End If
    End Sub

    Private Sub GRD_ControlTransientData_FirstTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_ControlTransientData_FirstTransient.MouseWheel
        With GRD_ControlTransientData_FirstTransient
            ' Wheel up (Delta > 0) moves the view up 5 rows while TopRow is at least 1; for
            ' example, TopRow 7 becomes 2. Wheel down moves it 5 rows down only while the last row
            ' is not yet visible.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_ControlTransientData_SecondTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_ControlTransientData_SecondTransient.MouseWheel
        With GRD_ControlTransientData_SecondTransient
            ' Same 5-row wheel scrolling as the first transient grid.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_FailureTransientData_ClosingTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_FailureTransientData_ClosingTransient.MouseWheel
        With GRD_FailureTransientData_ClosingTransient
            ' Same 5-row wheel scrolling, applied to the closing failure transient grid.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_FailureTransientData_OpeningTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_FailureTransientData_OpeningTransient.MouseWheel
        With GRD_FailureTransientData_OpeningTransient
            ' Same 5-row wheel scrolling, applied to the opening failure transient grid.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub

    Private Sub GRD_PctOpen_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_PctOpen.MouseWheel
        With GRD_PctOpen
            ' This grid scrolls 3 rows per wheel step instead of 5, with the same bounds tests.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 3
            End If
        End With
    End Sub

    Private Sub GRD_RateLimits_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_RateLimits.MouseWheel
        With GRD_RateLimits
            ' The rate table also scrolls 3 rows per step. Scrolling down stops once its last row
            ' is in view.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 3
            End If
        End With
    End Sub

End Class
