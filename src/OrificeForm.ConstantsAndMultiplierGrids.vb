' Handles the control events of the orifice junction window: dependent inputs are enabled or
' cleared, the curve-fit constants grid and the loss multiplier grid are edited, and the window is
' cancelled. Most handlers adjust control state, write the edited value into
' FormJctObj.SpecificJunctionType, then call shared routines such as FindAreaDimensions,
' UpdateLossValue or DisplaySpecWinCurveData to refresh derived results. Constants grid rows are
' told apart by their RowData codes, so BeforeEdit picks a combo list per row and AfterEdit sends
' the committed value to the matching junction property. The focus-tracking fields are set before
' an edit and cleared after it. Option Compare Text makes string comparisons in the file
' case-insensitive.
Option Compare Text

Partial Friend Class OrificeForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iSpecWinOptimization
	Implements iSpecWinCurveData

    ''' <summary>
    ''' Checking the box locks the outlet elevation: it is disabled, blanked and given the form's
    ''' cursor and background so it looks inert. Unchecking re-enables it and seeds it with the
    ''' inlet elevation, so the user starts from the same value. An indeterminate state matches
    ''' neither case and leaves the box as it was.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Cursor
                TXT_ElevationOut.BackColor = BackColor
                TXT_ElevationOut.Text = ""
            Case System.Windows.Forms.CheckState.Unchecked
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    ' Focus is requested only when the box can accept it.
                    If .Enabled And .Visible Then
                        .Focus()
                    End If
                End With
        End Select
    End Sub
    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
        ' Once executed, On Error Resume Next covers the rest of the procedure, so in EXE_Mode any
        ' failing step below is skipped and the following steps still run.
        If EXE_Mode Then
            On Error Resume Next
        End If
        With CMB_BaseAreaType
            ' BindStart is called on every path, and BindEnd after the If block always closes it.
            If .SelectedItem Is Nothing Then
                CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
            Else
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    ' For these selection values any user base area and its units are cleared and
                    ' both inputs are locked.
                    Case 0, 1, 4, 5
                        CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        EnableTextBox(TXT_UserBaseArea, False, True, False)
                    ' Value 2 takes an area with area units; an already entered flow area and its
                    ' units are copied in as a starting value.
                    Case 2
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Load_Area_Units(CMB_UserBaseAreaUnits)
                        If Not String.IsNullOrEmpty(TXT_FlowArea.Text) Then
                            TXT_UserBaseArea.Text = TXT_FlowArea.Text
                            CMB_UserBaseAreaUnits.SelectedItem = CMB_FlowAreaUnits.SelectedItem
                        End If
                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then
                                .Focus()
                            End If
                        End With
                    ' Value 3 loads diameter units instead of area units, and no flow area is
                    ' copied.
                    Case 3
                        CMB_UserBaseAreaUnits.Enabled = True
                        EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Load_Diameter_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then
                                .Focus()
                            End If
                        End With
                End Select
            End If
        End With
        ' Whatever branch ran, the area dimensions, spec window base area and loss value are
        ' recomputed from the new choice.
        CMB_UserBaseAreaUnits.BindEnd()
        FindAreaDimensions()
        SetBaseAreaOnSpecWindow(Me)
        UpdateLossValue()
        ToggleHighlightTwice()
    End Sub
    Private Sub CHK_ExitOrifice_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ExitOrifice.CheckStateChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Every control inside FRM_ExitOrifice follows the check state. Checking loads the unit
        ' lists; unchecking blanks the back pressure so no stale value remains.
        EnableControlsInContainer(Me, FRM_ExitOrifice, CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked, False, True)
        If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
            Load_Pressure_Units(CMB_BackPressureUnits)
            Load_Temperature_Units(CMB_BackTemperatureUnits)
        Else
            TXT_BackPressure.Text = ""
        End If
        FindAreaDimensions()
        UpdateLossValue()
        ' The highlight is refreshed only when HighlightOn is nonzero.
        If HighlightOn <> 0 Then
            ToggleHighlightTwice()
        End If
        ' Connected pipe labels are set only when CurrentJctIndex is positive.
        If CurrentJctIndex > 0 Then SetConnectedPipeLabels()
    End Sub
    Private Sub CMB_UserBaseAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_UserBaseAreaUnits.SelectedIndexChanged
        UpdateLossValue()
    End Sub
    ''' <summary>
    ''' Focus tracking is cleared first, then the committed cell is routed by its RowData code.
    ''' Parameter rows store the chosen type and, when it changed, write that type's preferred units
    ''' into the units row directly below (Row + 1) and store them too. For example, picking mass
    ''' flow puts PreferredUnits(5) below, and Reynolds puts "None". Parameter edits redraw curve
    ''' data modes 2 and 3; units and constants edits redraw only mode 2.
    ''' </summary>
    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        RowOnFocusConst = 0
        ColOnFocusConst = 0
        With GRD_Constants
            Select Case .RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter
                    ' The units are rewritten only when NewGridComboIndex differs from the stored
                    ' type, so picking the same type again keeps the units already chosen.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(4)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(5)
                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(3)
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End Select
                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    DisplaySpecWinCurveData(Me, FormJctObj, 3)
                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                Case GridDataType.gridDataTypePressureParameter
                    If FormJctObj.SpecificJunctionType.PressureType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.PressureType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.PressureType
                            Case PressureTypeEnum.TYPE_HGL
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(0)
                            Case PressureTypeEnum.TYPE_PRESSURE
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(11)
                        End Select
                        FormJctObj.SpecificJunctionType.PressureUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    DisplaySpecWinCurveData(Me, FormJctObj, 3)
                Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' Any code at or above GridDataTypeLossConstants is a curve-fit constant row.
                Case Is >= GridDataType.GridDataTypeLossConstants
                    With FormJctObj.SpecificJunctionType
                        ' A non-positive axis maximum is replaced by 50, so the test below always
                        ' passes and the box shows the current maximum.
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50
                        If .MaxGraphX > 0 Then
                            TXT_MaxAxisValue.Text = CommonStrings.ToSTR(.MaxGraphX)
                        End If
                    End With
                    ' The constant's index is the row code minus GridDataTypeLossConstants: a row
                    ' coded GridDataTypeLossConstants + 2 writes CurveFitConstant(2).
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text, False, False)
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Edits in column 0 or on rows whose RowData is zero or negative are cancelled, and focus
    ''' tracking is cleared.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        If eventArgs.Col < 1 Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
        Else
            ' ComboList is emptied first, so only the four parameter and units rows in column 1
            ' get a drop-down; every other editable cell is typed as plain text.
            GRD_Constants.ComboList = ""
            If eventArgs.Col = 1 Then
                With GRD_Constants
                    Select Case .RowData(eventArgs.Row)
                        Case GridDataType.gridDataTypeFlowParameter
                            GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
                        Case GridDataType.gridDataTypeFlowUnits
                            ' The units list is built from the junction's current flow type; the
                            ' type goes through a local that is stored back after the call.
                            Dim FT As Integer = FormJctObj.SpecificJunctionType.FlowType
                            Me.GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FT, False, False)
                            FormJctObj.SpecificJunctionType.FlowType = FT
                        Case GridDataType.gridDataTypePressureParameter
                            GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
                        Case GridDataType.gridDataTypePressureUnits
                            ' The same pattern as the flow units row, using the pressure type.
                            Dim PT As Integer = FormJctObj.SpecificJunctionType.PressureType
                            Me.GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), PT, False, False)
                            FormJctObj.SpecificJunctionType.PressureType = PT
                    End Select

                End With
            End If
        End If

    End Sub

    Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        ' The menu opens just under the button: x is 0 and y is the button's height.
        mEditGrid.Show(Sender, 0, CType(Sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        ' Clearing the tracked cell lets the next BeforeEdit start an edit again.
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
        ' The cell is recorded and EditCell is called only when no cell is tracked. While the
        ' values are nonzero, later BeforeEdit events skip this block until AfterEdit clears them.
        If ColOnFocus = 0 And RowOnFocus = 0 Then
            ColOnFocus = eventArgs.Col
            RowOnFocus = eventArgs.Row
            GRD_LossMultiplier.EditCell()
        End If
    End Sub

    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
        ' Only Ctrl+V with no other modifier triggers the paste. Focus moves to the edit-grid
        ' button before SpecWindowPasteMultipliers reads into the grid.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.V Then
            BTN_EditLossGrid.Focus()
            SpecWindowPasteMultipliers(GRD_LossMultiplier)
        End If
    End Sub

    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        Try
            With GRD_LossMultiplier
                ' Empty text is accepted without checks.
                If Not String.IsNullOrEmpty(.EditText) Then
                    Dim ValN As Double
                    If Not Double.TryParse(.EditText, ValN) Then
                        ShowMessage("Only real numbers are allowed. Please enter a new value.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                    Dim OutOfBounds As Boolean = False
                    ' TXT_Check holds the text so CheckParameterMagnitude can check a textbox.
                    ' Column 1 is checked as a diameter and column 2 as a multiplier. Column 3 is
                    ' checked under its header text, and only when the Cd or K constant option is
                    ' selected.
                    TXT_Check.Text = .EditText
                    Select Case eventArgs.Col
                        Case 1
                            CheckParameterMagnitude(TXT_Check, "Diameter", 0, 0, 0, 2, OutOfBounds, False)
                        Case 2
                            CheckParameterMagnitude(TXT_Check, "Multiplier", 0, 0, 0, 2, OutOfBounds, False)
                        Case 3
                            If OPT_Loss_Cd.Checked Or OPT_Loss_KConstant.Checked Then
                                CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0, 0, 0, 2, OutOfBounds, False)
                            End If
                    End Select
                    ' An out-of-range result cancels the edit, so the cell keeps its old value.
                    If OutOfBounds Then
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If
                eventArgs.Cancel = False
            End With
        Catch ex As Exception
            ShowMessage(ex, Me, "")
            eventArgs.Cancel = True
        End Try
    End Sub

    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        GetNominalID(Me)
    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        ' Scaling works on the multiplier grid with the label "diameter" and the arguments 2 and
        ' 3.
        SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
    End Sub

    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit


    End Sub

    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        ' Rows 0 to 3 skip validation and accept any text.
        If eventArgs.Row < 4 Then
            Exit Sub
        End If
        Try
            Dim K As Integer
            Dim K1 As Integer
            Dim Ktemp As Double
            With GRD_Constants
                ' A blank constant is stored as "0", so the AfterEdit conversion gets a number.
                If String.IsNullOrEmpty(.EditText) Then
                    .EditText = "0"
                Else
                    If Not Double.TryParse(.EditText, Ktemp) Then
                        ShowMessage("Only real numbers are allowed for constants. Please enter a new constant.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, Me, -1, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
                        eventArgs.Cancel = True
                        Exit Sub
                    End If
                End If
                K1 = CInt(.RowData(eventArgs.Row))
                ' K is the hundreds part of the row code, so a code of 205 gives 2.
                K = CInt(Int(K1 / 100))
                eventArgs.Cancel = False
            End With
        Catch ex As Exception
            ShowMessage(ex, Me, "")
            eventArgs.Cancel = True
        End Try

    End Sub

    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        ' The typed axis maximum is stored before the graph is redrawn with mode 0.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Any selection is removed at once while the list has items, so the list only displays
            ' entries.
            If .AFTList.Count > 0 Then
                .SelectedIndex = -1
            End If
        End With
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then UpdateStatusList() 'status tab is always the last one
        ' Optional-data and design-alert checks run on every tab change.
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        ' Each keystroke stores the new maximum; the redraw waits for BTN_UpdateGraph, which this
        ' enables.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancelling flags the form, sets the Cancel dialog result and, for a junction with a
        ' positive index, restores the design alerts saved in SaveDAIDs before closing.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        ' Clearing the notes and leaving the notes box both re-check the notes tab against the
        ' current text.
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

End Class
