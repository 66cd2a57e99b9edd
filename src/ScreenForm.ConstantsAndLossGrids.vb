' Handles events on the junction specification window for user costs, elevation, base area type,
' the loss constants grid, the loss multiplier grid, the curve graph, notes and tab captions. Most
' handlers write a control edit into the shared working object FormJctObj and then ask the
' JUNCTION module to redraw curve data, cost lists or captions, so FormJctObj holds the pending
' edits until the window closes. The cost dialog and the curve fit dialog are modal, and their
' results are copied back only when they return OK. Each grid keeps a pair of row and column focus
' fields that BeforeEdit sets and AfterEdit clears. The constants grid uses each row's RowData
' code to decide which junction field the row feeds.
Option Compare Text

#Region " Option Statements "

Option Explicit On

#End Region

Partial Friend Class ScreenForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region " Form Members - Common "

#End Region

#Region " Form Members - Spec Window "

#Region " Tab_Computations - Frame_UserDefinedCosts - Control_Button_SetCost "

    'SET COSTS... BUTTON
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim NewCostForm As CostApplyMgrForm
        Dim FormResult As DialogResult

        'COPY CONTROL DATA TO FORM VARIABLE
        If CurrentJctIndex > 0 Then
            ' For an existing junction (index above zero), slot 0 of JctObj is rebuilt as a fresh
            ' object of the same junction type and filled from FormJctObj. The cost dialog, which
            ' is set up for slot 0, then edits that staging copy rather than the form object. With
            ' index 0 the slot is used as it stands.
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        NewCostForm = New CostApplyMgrForm
        ' The index 0 passed here matches the staging slot filled above.
        NewCostForm.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
        FormResult = NewCostForm.ShowDialog(Me)
        ' Only OK copies the edited slot back into FormJctObj and refreshes the cost list. Any
        ' other result leaves the form object untouched, and the dialog is disposed on both paths.
        If FormResult = Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        CommonControls.DisposeControls(NewCostForm)
    End Sub

#End Region

#Region " Tab_Parameters - Frame_JunctionAttributes - Check_Same_Elevation "

    'SAME ELEV
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        ' CheckState 1 is checked and 0 is unchecked. The indeterminate state (2) matches neither
        ' case and leaves the outlet box as it is. When checked, the outlet box is blanked and
        ' coloured like the form so it reads as inactive. When unchecked, it is reopened and
        ' seeded with the inlet elevation so both start equal.
        Select Case CHK_ElevationSame.CheckState
            Case 1 'SAME ELEVATION
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Me.Cursor
                TXT_ElevationOut.BackColor = Me.BackColor
                TXT_ElevationOut.Text = ""
            Case 0 'NOT SAME ELEVATION
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled And .Visible Then .Focus()
                End With
        End Select
    End Sub

#End Region

#Region " CMB_BaseAreaType - Selected Index Changed "

    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
        ' In executable mode a failing line is skipped and the handler carries on, so the refresh
        ' calls at the end still run.
        If EXE_Mode Then On Error Resume Next

        'IS IT A LISTED TYPE OR A USER DEFINED ONE?
        With CMB_BaseAreaType
            ' A negative index means no listed item is selected, so the user area units are
            ' rebound and the value is cleared. The BindEnd after this If runs on every path.
            If .SelectedIndex < 0 Then
                'NO LISTED TYPE LOADED
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
            Else
                'CHECK VALUE AND SET UNITS - MUST MATCH!!
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    ' For these four discharge and source area types no user value is taken: the
                    ' box is cleared, and both it and its units combo are disabled.
                    Case JUNCTION.DirectEnum.bAreaTypeDischarge_In,
                         JUNCTION.DirectEnum.bAreaTypeDischarge_Com,
                         JUNCTION.DirectEnum.bAreaTypesource_Com,
                         JUNCTION.DirectEnum.bAreaTypeSource_In
                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        CommonControls.EnableTextBox(TXT_UserBaseArea, False, True, False)
                    ' A user-defined area unlocks both controls and loads area units. If the flow
                    ' area box has text, its value and unit index are copied across. The index
                    ' copy only lines up when both combos list the same area units in the same
                    ' order.
                    Case JUNCTION.DirectEnum.bAreaTypeUserDefinded
                        CMB_UserBaseAreaUnits.Enabled = True
                        CommonControls.EnableTextBox(TXT_UserBaseArea, True, True, False)
                        UNITS.Load_Area_Units(CMB_UserBaseAreaUnits)

                        'SET VALUE FROM FLOW AREA IF POSSIBLE
                        If Not String.IsNullOrEmpty(TXT_FlowArea.Text) Then
                            TXT_UserBaseArea.Text = TXT_FlowArea.Text
                            Me.CMB_UserBaseAreaUnits.SelectedIndex = Me.CMB_FlowAreaUnits.SelectedIndex
                        End If

                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then .Focus()
                        End With

                    ' The circle variant loads diameter units instead of area units, so the
                    ' entered number is read against diameter units. Nothing is copied from the
                    ' flow area in this case.
                    Case JUNCTION.DirectEnum.bAreaTypeUserDefindedCircle
                        CMB_UserBaseAreaUnits.Enabled = True
                        CommonControls.EnableTextBox(TXT_UserBaseArea, True, True, False)
                        UNITS.Load_Diameter_Units(CMB_UserBaseAreaUnits)

                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then .Focus()
                        End With

                End Select
            End If
            CMB_UserBaseAreaUnits.BindEnd()
        End With

        'CHECK FOR OTHER INFORMATION
        JUNCTION.SetBaseAreaOnSpecWindow(Me)
        ' These refreshes run for every selection, including no selection, after the area controls
        ' have been settled.
        UpdateLossValue()
        ToggleHighlightTwice()

    End Sub

#End Region

#Region " A_Specific Tabs - Kc Values - Grids And Buttons "

    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        ' The edit is finished, so the constants grid focus markers go back to zero, the same
        ' state BeforeEdit leaves when it cancels.
        RowOnFocusConst = 0
        ColOnFocusConst = 0

        With GRD_Constants 'C1FlexGridClassic
            ' RowData holds a type code for each row. Rows at or above GridDataTypeLossConstants
            ' are loss constants, and their offset from that base is the CurveFitConstant index.
            Select Case .RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter
                    'UPDATE UNITS COMBO
                    If FormJctObj.SpecificJunctionType.FlowType <> .ComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = .ComboIndex

                        'CHANGE UNITS
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(4)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(5)
                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(3)
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                ' A Reynolds number has no units, so the literal text None is
                                ' written instead of a preferred unit.
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End Select
                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    ' Curve data is redrawn with modes 2 and 3 whether or not the flow type
                    ' changed.
                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 3)

                Case GridDataType.gridDataTypeFlowUnits
                    'FLOW UNITS CHANGE
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 2)

                Case GridDataType.gridDataTypePressureParameter
                    'NOTHING HERE

                Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = GRD_Constants.Text
                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 2)

                ' Example: a row whose RowData is GridDataTypeLossConstants + 2 writes
                ' CurveFitConstant(2). A MaxGraphX of zero or less is first replaced by 50, so the
                ' max axis box shows a positive value after any constant edit.
                Case Is >= GridDataType.GridDataTypeLossConstants
                    'DEFAULT X GRAPH MAX VALUE
                    If FormJctObj.SpecificJunctionType.MaxGraphX <= 0 Then FormJctObj.SpecificJunctionType.MaxGraphX = 50
                    If FormJctObj.SpecificJunctionType.MaxGraphX > 0 Then TXT_MaxAxisValue.Text = CommonStrings.ToSTR(FormJctObj.SpecificJunctionType.MaxGraphX)
                    FormJctObj.SpecificJunctionType.CurveFitConstant(GRD_Constants.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CommonNumbers.CSingle(GRD_Constants.Text, False, False)
                    JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 2)

            End Select
        End With

    End Sub

    ''' <summary>
    ''' Column 0, and rows whose RowData is zero or less, cannot be edited. The edit is cancelled
    ''' and both focus markers are cleared.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        'CHECK FOR DATA ROW AND COLUMN BEING EDITED
        If eventArgs.Col < 1 Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
            Exit Sub
        End If

        'SET COMBOBOX
        GRD_Constants.ComboList = ""

        'CHECK IF COULD NEED A COMBO BOX IN THIS COLUMN
        If eventArgs.Col = 1 Then
            'SEE IF NEED TO SET A COMBO BOX WITH LIST (COMBOLIST)
            With GRD_Constants 'C1FlexGridClassic
                ' ComboList was cleared just above, so a list left from an earlier cell never
                ' appears on a numeric cell. Only column 1 of the four parameter and unit rows
                ' gets a pipe-delimited list. Unit lists are built for the FlowType or
                ' PressureType stored at that moment, so changing the parameter row first changes
                ' which units are offered.
                Select Case .RowData(eventArgs.Row)
                    Case GridDataType.gridDataTypeFlowParameter
                        .ComboList = JUNCTION.GetGridPipeString(CInt(GRD_Constants.RowData(eventArgs.Row)), 0, False, False)

                    Case GridDataType.gridDataTypeFlowUnits
                        .ComboList = JUNCTION.GetGridPipeString(CInt(GRD_Constants.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.FlowType, False, False)

                    Case GridDataType.gridDataTypePressureParameter
                        .ComboList = JUNCTION.GetGridPipeString(CInt(GRD_Constants.RowData(eventArgs.Row)), 0, False, False)

                        'PRESSURE UNITS
                    Case GridDataType.gridDataTypePressureUnits
                        .ComboList = JUNCTION.GetGridPipeString(CInt(GRD_Constants.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.PressureType, False, False)
                End Select
            End With
        End If
    End Sub

#End Region

#Region " BLD_LossTypes - Frame_LossMultiplier - Grids And Buttons "

    'EDIT GRID
    Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        ' The edit menu drops down from the button's lower-left corner, with an x offset of 0 and
        ' a y offset equal to the button height.
        Call mEditGrid.Show(CType(Sender, System.Windows.Forms.Control), 0, CType(Sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        ' Clearing both markers re-arms BeforeEdit for the next cell.
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
        'GUARD AGAINST RE-ENTRANCY (CAUSING RECURSION)
        If ColOnFocus = 0 And RowOnFocus = 0 Then
            ' EditCell raises BeforeEdit again. The first call records the cell and starts the
            ' editor, and the nested call finds the markers set and does nothing. The markers stay
            ' set until AfterEdit clears them.
            ColOnFocus = eventArgs.Col
            RowOnFocus = eventArgs.Row
            GRD_LossMultiplier.EditCell()
        End If
    End Sub

    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
        'HANDLE PASTE OF DATA
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
            BTN_EditLossGrid.Focus()
            JUNCTION.SpecWindowPasteMultipliers(GRD_LossMultiplier)
        End If
    End Sub

    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        Dim CancelFlag As Boolean

        Try
            With GRD_LossMultiplier
                ' Empty text is accepted without checks. Otherwise the text must parse as a Double
                ' in the current culture before any range check.
                If Not String.IsNullOrEmpty(.EditText) Then
                    If Not Double.TryParse(.EditText, Nothing) Then
                        COMMON.ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                    '2.) CHECK INPUT DATA FOR BOUNDS AND PRESENTATION
                    CancelFlag = False
                    ' The value is copied into TXT_Check because CheckParameterMagnitude tests a
                    ' text box.
                    TXT_Check.Text = .EditText
                    ' Columns 1, 2 and 4 must be non-negative. Column 3 is checked only when the
                    ' FRM_LossModel option is 0 or 1, and column 5 must be positive. Columns 3 and
                    ' 5 use their header text as the field name. A failed check sets CancelFlag,
                    ' which keeps the editor open.
                    Select Case eventArgs.Col
                        Case 1
                            'PROPERTY CHANGE IS FALSE, THIS IS A PARAMETER OF PIPE
                            CommonControls.CheckParameterMagnitude(TXT_Check, "Diameter", 0.0, magnitudeValueTypeEnum.mvFloatNonNegative, 0.0, magnitudeValueTypeEnum.mvFloatNonZeroNegInf, CancelFlag, False)

                        Case 2, 4
                            'PROPERTY CHANGE IS FALSE, THIS IS A PARAMETER OF PIPE
                            CommonControls.CheckParameterMagnitude(TXT_Check, "Multiplier", 0.0, magnitudeValueTypeEnum.mvFloatNonNegative, 0.0, magnitudeValueTypeEnum.mvFloatNonZeroNegInf, CancelFlag, False)

                        Case 3
                            'CHECK FOR GEOMETRY MODEL
                            Select Case CommonControls.GetOption(FRM_LossModel, -1)
                                Case 0, 1
                                    'PROPERTY CHANGE IS FALSE, THIS IS A PARAMETER OF PIPE
                                    CommonControls.CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0.0, magnitudeValueTypeEnum.mvFloatNonNegative, 0.0, magnitudeValueTypeEnum.mvFloatNonZeroNegInf, CancelFlag, False)
                            End Select

                        Case 5
                            'PROPERTY CHANGE IS FALSE, THIS IS A PARAMETER OF PIPE
                            CommonControls.CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 5), 0.0, magnitudeValueTypeEnum.mvFloatPositive, 0.0, magnitudeValueTypeEnum.mvFloatNonZeroNegInf, CancelFlag, False)
                    End Select
                    If CancelFlag Then
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If
                eventArgs.Cancel = False
            End With

        Catch ex As Exception
            ' Any unexpected error is shown and the edit is cancelled, so the cell keeps its old
            ' value.
            COMMON.ShowMessage(ex, Me, "")
            eventArgs.Cancel = True
        End Try

    End Sub

    'AUTO FILL NOMINAL DIAMETER
    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        JUNCTION.GetNominalID(Me)
    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        'SCALES DATA BY SPECIFIED FACTOR
        JUNCTION.SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
    End Sub

#End Region

#Region " MPD_Results - Frame_CalculationResults - Control_Grid_Constants "

    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit

    End Sub


    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        Dim ColNum As Integer
        Dim LossVar As Integer

        Try
            ' Only rows with index 4 or more are checked. An empty entry becomes 0 rather than
            ' being rejected, so clearing a loss constant sets it to zero when AfterEdit stores
            ' it. Text that is not a number cancels the edit with a message.
            If eventArgs.Row >= 4 Then
                With GRD_Constants 'C1FlexGridClassic

                    If String.IsNullOrEmpty(.EditText) Then
                        .EditText = "0"
                    Else
                        If Not Double.TryParse(.EditText, Nothing) Then
                            COMMON.ShowMessage("Only real numbers are allowed for loss factors. Please enter a new loss factor.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                    End If

                    'GET DATATYPE FROM ROWDATA
                    LossVar = CInt(.RowData(eventArgs.Row))

                    'GET COLUMN NUMBER IN GRID
                    '       THE HUNDREDS DIGIT CORRESPONDS WITH THE COLUMN IN GRID
                    ColNum = CInt(Int(LossVar / 100))

                    eventArgs.Cancel = False
                End With
            End If
        Catch ex As Exception
            COMMON.ShowMessage(ex, Me, "")
            eventArgs.Cancel = True
        End Try

    End Sub

#End Region

#Region " MPD_Results - Frame_Curve - Control_Graph - Update Chart Button - Data "

    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        'SET FORM OBJECT VALUE TO CONTROL VALUE AND REDRAW
        FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text, False, False)
        ' Mode 0 redraws the curve using the MaxGraphX value just read from the box.
        JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub

#End Region

    ''' <summary>
    ''' Tabs are disabled on every page change, before the opening check, so they stay off while the
    ''' window loads. During opening, DoEvents lets pending window messages run, and the status and
    ''' caption checks are skipped.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        'TURN OFF TABS FOR NOW - WAIT UNTIL A VALID JUNCTION DESIGNATION EXISTS
        CommonControls.DisableTabs(TAB_Specs)

        'SKIP WHILE THE WINDOW IS OPENING
        If FORMWorkspace.OpeningSpecWindow Then
            Application.DoEvents()
            Exit Sub
        End If

        'UPDATE THE STATUS LIST
        If TAB_Status.IsSelected Then UpdateStatusList()

        'UPDATE OPTIONAL DATA NEED TO HIGHLIGHT TAB CAPTION
        CheckOptionalDataOnTab()

        'UPDATE DESIGN ALERTS TO HIGHLIGHT TAB CAPTIONS
        CheckDesignAlertsOnTab()

    End Sub

    Private Sub CheckOptionalDataOnTab()

        ' The caption is trimmed. Under Option Compare Text the test is a string match, so only
        ' the exact text 1 clears the image. A design factor typed as 1.0 still shows image 4.
        With TAB_Optional
            .Text = TAB_Optional.Text.Trim
            If TXT_DesignFactorJct.Text = "1" Then
                .ImageIndex = -1
            Else
                .ImageIndex = 4
            End If
        End With

    End Sub

    ''' <summary>
    ''' Every keystroke stores the parsed value at once and enables the update button. The graph
    ''' redraws only when that button is clicked.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        'SET FORM OBJECT VALUE TO CONTROL VALUE
        FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancel marks the form cancelled and allows output clearing again. For an existing
        ' junction it also puts back the design alerts saved in SaveDAIDs before the form closes.
        Cancelled = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        GlobalMod.SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()
    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' When the list has items, any selection is cleared as soon as it is made. Setting -1
            ' can raise this event again, but the index is already -1 so nothing more changes.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        ' The notes tab caption is rechecked after clearing, the same check that runs when the
        ' notes box loses focus.
        TXT_Notes.Text = ""
        JUNCTION.CheckNotesOnTab(TAB_Notes, CStr(TXT_Notes.Text))
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        JUNCTION.CheckNotesOnTab(TAB_Notes, CStr(TXT_Notes.Text))
    End Sub

    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        Dim CurveFitForm As CurveFitConfigurationForm
        Dim FormResults As DialogResult

        If EXE_Mode Then On Error Resume Next

        ' The custom list is checked before the dialog opens, except while the form is still
        ' loading.
        If Not LoadFlag Then Call JUNCTION.ChkCustomVal(CMB_CustomList)

        'FLASH THE BUTTON
        Me.ButtonFlash(False)

        'LOAD THE FORM
        CurveFitForm = New CurveFitConfigurationForm
        ' The curve fit dialog reads junction data from this form.
        CurveFitForm.ShowJctData(Me, False)

        'SHOW THE FORM AND CHECK RESULTS - COPY DATA IF NECESSARY
        FormResults = CurveFitForm.ShowDialog(Me)
        Me.BringToFront()
        If FormResults <> Windows.Forms.DialogResult.OK Then
            'DELETE TEMP RAW DATA SET IF NO SAVE
            With TempRawDataObj
                ' On any result but OK, the temporary raw data object is dropped only when it has
                ' index 0 and no data points. The dialog is then disposed and nothing is copied.
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempRawDataObj = Nothing
            End With
            CommonControls.DisposeControls(CurveFitForm)
            Exit Sub
        End If

        'COPY DATA TO OBJECT
        CurveFitForm.XferJctDataFromForm(Me)
        ' After the dialog writes back into this form, the loss controls are rearranged and the
        ' curve is redrawn with mode 0. The graph tab is then brought forward so the new fit is in
        ' view.
        JUNCTION.LossControlArrangement(Me, 1)
        JUNCTION.DisplaySpecWinCurveData(Me, FormJctObj, 0)

        'CHANGE TO GRAPH TAB
        TAB_Curve.SelectedTab = TAB_Curve_Graph

        'DESTROY FORM
        CommonControls.DisposeControls(CurveFitForm)

    End Sub

#End Region

    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim
            ' The alerts tab gets image 3 when at least one design alert is checked, and no image
            ' otherwise.
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
End Class

#Region " Friendly Code "

#End Region
