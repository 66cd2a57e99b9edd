' Handles the valve editing window's constants grid, percent-open grid and several buttons. The
' constants grid routes each edit by the row's RowData tag. Flow and pressure parameter or unit
' rows update the junction's specific type and refresh the curve display. Rows tagged at or above
' the loss-constant tag store curve-fit coefficients. BeforeEdit chooses the combo list for a
' cell, and ValidateEdit checks the typed text before AfterEdit stores it. The OK, Cancel, Jump
' and Constants buttons either close the form, reload it for another junction or apply the
' curve-fit dialog's results.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iCommonJunctionTransientform
    Implements iSpecWinOptimization

    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        ' The constants grid's remembered focus cell is reset once an edit completes.
        RowOnFocusConst = 0
        ColOnFocusConst = 0

        With GRD_Constants

            ' RowData holds a GridDataType tag for each row rather than a position. Rows tagged
            ' zero or less are cancelled in BeforeEdit, so they never arrive here.
            Select Case .RowData(eventArgs.row)

                Case GridDataType.gridDataTypeFlowParameter

                    ' The units cell is rewritten only when the flow type really changes. The
                    ' units row must sit directly below the parameter row (row + 1); reordering
                    ' grid rows would write units into the wrong cell.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                .TextMatrix(eventArgs.row + 1, eventArgs.col) = ParameterData.PreferredUnits(4)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.row + 1, eventArgs.col) = ParameterData.PreferredUnits(5)
                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.row + 1, eventArgs.col) = ParameterData.PreferredUnits(3)
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                ' Reynolds number is dimensionless, so no preferred unit applies.
                                .TextMatrix(eventArgs.row + 1, eventArgs.col) = "None"
                        End Select
                        ' The units now shown in the grid are copied to the junction so stored and
                        ' displayed units agree.
                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.row + 1, eventArgs.col)
                    End If

                    ' A flow type change redisplays with both modes 2 and 3, while a unit change
                    ' below uses only mode 2.
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                    DisplaySpecWinCurveData(Me, FormJctObj, 3)

                Case GridDataType.gridDataTypeFlowUnits

                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                Case GridDataType.gridDataTypePressureParameter
                    ' do nothing this was done in prior section

                Case GridDataType.gridDataTypePressureUnits

                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

                ' Every coefficient row is tagged from GridDataTypeLossConstants upward, so one
                ' open-ended case catches them all.
                Case Is >= GridDataType.GridDataTypeLossConstants
                    'If we have enter a coefficient we need to compute MaxAxis value
                    'Default = 50
                    'are we dealing with a loss coefficient where is there is a coefficient entered
                    ' This foces the max axis value to default value

                    With FormJctObj.SpecificJunctionType
                        ' A zero or negative maximum is replaced by 50. The following test
                        ' therefore always passes, and the text box shows the value.
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50

                        If .MaxGraphX > 0 Then
                            TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                        End If
                    End With

                    ' The coefficient index is the row tag minus the base tag; a row tagged
                    ' GridDataTypeLossConstants + 2 writes CurveFitConstant(2). CSingle depends on
                    ' ValidateEdit having accepted only numeric text for these rows.
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.RowData(eventArgs.row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text)
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)

            End Select
        End With
    End Sub

    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        ' Column 0 holds row headers, and rows tagged zero or less are read-only. Cancelling here
        ' keeps them from being edited.
        If eventArgs.Col < 1 Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
            Exit Sub
        End If
        ' Clearing the list first gives coefficient rows, which match no case below, a plain text
        ' editor instead of the previous cell's list.
        GRD_Constants.ComboList = ""

        '--- Specify the correct combo list for the current cell ------

        If eventArgs.Col = 1 Then
            With GRD_Constants
                Select Case .RowData(eventArgs.Row)

                    Case GridDataType.gridDataTypeFlowParameter
                        GRD_Constants.ComboList = GetGridPipeString(CInt((GRD_Constants.RowData(eventArgs.Row))))

                    Case GridDataType.gridDataTypeFlowUnits
                        ' The units offered depend on the current flow type, so only units of the
                        ' chosen quantity appear.
                        Dim tempCMB As String = GetGridPipeString(CInt((GRD_Constants.RowData(eventArgs.Row))), FormJctObj.SpecificJunctionType.FlowType)
                        GRD_Constants.ComboList = tempCMB

                    Case GridDataType.gridDataTypePressureParameter
                        GRD_Constants.ComboList = GetGridPipeString(CInt((GRD_Constants.RowData(eventArgs.Row))))

                    Case GridDataType.gridDataTypePressureUnits
                        ' Pressure units are filtered by the stored pressure type in the same way
                        ' as flow units.
                        Dim tempCMB As String = GetGridPipeString(CInt((GRD_Constants.RowData(eventArgs.Row))), FormJctObj.SpecificJunctionType.PressureType)
                        GRD_Constants.ComboList = tempCMB


                End Select
            End With
        End If


    End Sub

    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit

    End Sub

    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit

        ' Rows 0 to 3 skip numeric checks, so the parameter and unit combo rows keep their text.
        ' This relies on coefficient rows starting at row 4.
        If eventArgs.Row < 4 Then Exit Sub ' no validation required

        With GRD_Constants
            ' An empty entry becomes "0", so clearing a coefficient cell stores zero instead of
            ' failing the conversion in AfterEdit.
            If String.IsNullOrEmpty(.EditText) Then .EditText = "0"

            'Make sure the entry can be converted to a double
            Dim testEdit As Double = 0
            If Not Double.TryParse(.EditText, testEdit) Then
                ShowMessage("Only real numbers are allowed for constants. Please enter a new constant.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                eventArgs.Cancel = True
                Exit Sub
            End If
            Dim loageValue As Integer = .RowData(eventArgs.Row)
            Dim coeffIndex As Integer = Int(loageValue / 100)

            eventArgs.Cancel = False
        End With
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The icon size label and combo are enabled only while the default-size box is unchecked.
        LBL_IconSize.Enabled = Not (CBoolean(ToSTR(CHK_DefaultIconSize.CheckState)))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
            Try
                ' When the default is turned off, the combo starts at the workspace's junction
                ' icon size. Any exception from the lookup is swallowed, leaving the combo
                ' unchanged.
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Setting Cancelled and a Cancel result tells the caller to discard this form's edits.
        Cancelled = True
        DialogResult = Windows.Forms.DialogResult.Cancel
        '----- Restore the message feature -------
        SuppressClearOutput = False

        ' Design alerts saved earlier are put back on the junction only when a junction index is
        ' set.
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' The notes tab indicator is refreshed now that the text is empty.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub GRD_PctOpen_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_PctOpen_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.BeforeEdit
        ' Column 0 holds row numbers and is never editable.
        If eventArgs.Col < 1 Then
            ColOnFocus = 0
            RowOnFocus = 0
            eventArgs.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub GRD_PctOpen_KeyDownEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PctOpen.KeyDownEdit


        ' Ctrl+V moves focus to the Edit Grid button, which ends the cell edit, before multiple
        ' values are pasted into the grid.
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
            Me.BTN_EditPctOpenGrid.Focus()
            SpecWindowPasteMultipliers(Me.GRD_PctOpen)
        End If

    End Sub

    Private Sub GRD_PctOpen_ValidateEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PctOpen.ValidateEdit
        With GRD_PctOpen
            ' Empty text skips all checks, so a percent-open cell can be cleared.
            If Not String.IsNullOrEmpty(.EditText) Then
                'Make sure the entry can be converted to a double
                Dim testEdit As Double = 0
                If Not Double.TryParse(.EditText, testEdit) Then
                    ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                    eventArgs.Cancel = True
                    Exit Sub
                End If

                Dim errorMSG As Boolean = False

                ' The value is copied into the TXT_CheckOpenPct text box because
                ' CheckParameterMagnitude works on a text box. errorMSG is read afterward to
                ' decide whether to reject the entry.
                TXT_CheckOpenPct.Text = .EditText

                ' The columns match the headers from LoadPctOpenGridHeaders: 1 open percent, 2 Cv
                ' or Kv, 3 flow area, 4 Xt. Any other column passes unchecked.
                Select Case eventArgs.Col
                    Case 1 'open pct
                        Call CheckParameterMagnitude(TXT_CheckOpenPct, "Open Percentage", 0, 0, 100, 0, errorMSG)

                    Case 2
                        Call CheckParameterMagnitude(TXT_CheckOpenPct, "Cv", 0, 0, 0, 2, errorMSG)
                    Case 3
                        Call CheckParameterMagnitude(TXT_CheckOpenPct, "Flow Area", 0, 0, 0, 2, errorMSG)

                    Case 4
                        Call CheckParameterMagnitude(TXT_CheckOpenPct, "Xt", 0, 1, 1, 0, errorMSG)

                End Select

                If errorMSG Then
                    eventArgs.Cancel = True
                    Exit Sub

                End If
            End If
            eventArgs.Cancel = False
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the percent-open grid's header row, column labels, widths and alignment, then lines
    ''' the side buttons up against the grid.
    ''' </summary>
    Private Sub LoadPctOpenGridHeaders()

        Dim nRow As Integer

        SetGridMaxRows(GRD_PctOpen, 1) 'set to one for headers only
        GRD_PctOpen.Cols = 5

        With GRD_PctOpen
            .TextMatrix(0, 0) = ""
            .TextMatrix(0, 1) = "Open Pct."
            ' The column 2 heading follows the loss option: Kv when the Kv constant option is
            ' checked, otherwise Cv.
            If OPT_Loss_KvConstant.Checked Then
                .TextMatrix(0, 2) = "Kv"
            Else
                .TextMatrix(0, 2) = "Cv"
            End If
            .TextMatrix(0, 3) = "Flow Area"
            .TextMatrix(0, 4) = "Xt"

            'set up the row headers (numbers in column 0)
            For nRow = 1 To .Rows - 1
                .TextMatrix(nRow, 0) = ToSTR(nRow)
            Next

            ' Only the top and bottom rows are sized here; columns 1 to 3 are then fixed at 70 and
            ' the whole grid at 305.
            SizeGridGenericTopBottomRowsOnly(GRD_PctOpen, 10, 0)

            .ColWidth(1) = 70
            .ColWidth(2) = 70
            .ColWidth(3) = 70

            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(3) = AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(4) = AlignmentSettings.flexAlignCenterBottom


            .ColAlignment(4) = AlignmentSettings.flexAlignGeneral
            .Width = 305

            'Set optional color
            .Cell(CellPropertySettings.flexcpBackColor, 1, 3, .Rows - 1, 3) = OptionalColor
        End With

        'Position "Edit Grid" button
        BTN_EditPctOpenGrid.Top = GRD_PctOpen.Top
        ' The buttons are stacked down the grid's right edge with 8-pixel gaps, each placed below
        ' the one before. A change to the grid width moves all of them.
        BTN_EditPctOpenGrid.Left = GRD_PctOpen.Left + GRD_PctOpen.Width + 8

        'Position "Show Graph" button
        BTN_ShowCVOpenPctGraph.Top = BTN_EditPctOpenGrid.Top + BTN_EditPctOpenGrid.Height + 8
        BTN_ShowCVOpenPctGraph.Left = BTN_EditPctOpenGrid.Left

        'Position "Create from table" button
        BTN_CreateCVVS.Top = BTN_ShowCVOpenPctGraph.Top + BTN_ShowCVOpenPctGraph.Height + 8
        BTN_CreateCVVS.Left = BTN_ShowCVOpenPctGraph.Left

        'Position "optional data" Label
        LBL_OpenPctOptionalData.Left = BTN_EditPctOpenGrid.Left
        ' The label shares the optional colour given to the Flow Area column, marking that column
        ' as optional data.
        LBL_OpenPctOptionalData.BackColor = OptionalColor


    End Sub

    Private Sub OPT_CvType_Click_DEAD(ByRef Index As Integer)

    End Sub
    ''' <summary>
    ''' Fills the autofill increment combo with fixed choices and preselects 10.
    ''' </summary>
    Private Sub LoadAutoFillgrid()

        Dim defaultIncrement As Integer = 10

        With CMB_AutofillGrid
            .BindStart()
            .AFTListAdd("1")
            .AFTListAdd("2")
            .AFTListAdd("5")
            .AFTListAdd("10")
            .AFTListAdd("20")
            .AFTListAdd("25")
            .BindEnd()
            .Text = CStr(defaultIncrement)

        End With

    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        ' Leaving the notes box updates the notes tab indicator to match the text.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    ''' <summary>
    ''' Shows image 1 on the transient tab when the first transient grid's Y data varies. Otherwise
    ''' the tab has no image.
    ''' </summary>
    Private Sub CheckTransientOnTab()
        'Multiple Pump two Transient tabs
        'Valves just have one, and this is always the frist one.

        Dim ObjectTab As RENVEVIATabPage = TAB_Transient
        Dim SaveMe As Boolean

        ' The grid data is examined only while the None option is checked; any other choice clears
        ' the image.
        If OPT_ApplyTransient_None.Checked Then
            Dim TempRaw As New CRawDataSet
            With TempRaw
                .ResetNumYGroups(1)
                .XUnits = ParameterData.PreferredUnits(24)
                .YUnits(1) = "None"
                ' The grid is loaded into a throwaway one-group data set so that YDataVaries can
                ' judge the values.
                .TransferDataFromGrid(GRD_TransientData_FirstTransient)
                SaveMe = .YDataVaries(1)
            End With
        Else
            SaveMe = False
        End If

        ' ObjectTab and TAB_Transient are the same tab, so this only trims its caption. An empty
        ' caption stays empty.
        ObjectTab.Text = If(String.IsNullOrEmpty(TAB_Transient.Text), "", TAB_Transient.Text.Trim)
        If SaveMe Then
            ObjectTab.ImageIndex = 1
        Else
            ObjectTab.ImageIndex = -1
        End If

    End Sub
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
BTN_Constants.Click

        '---- Callable by both Loss Constant screen and MDI toolbar ----

        If EXE_Mode Then
            ' In EXE_Mode, runtime errors in the rest of the handler are skipped rather than
            ' raised.
            On Error Resume Next
        End If

        ' The custom list value is checked only when the form is not loading.
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ButtonFlash(False)
        Dim ConstantFrm As New CurveFitConfigurationForm
        '--- Specify constants called from loss screen or main screen ----
        If CHK_Special.CheckState = CheckState.Checked And OPT_SpecialCondition_None.Checked = True Then 'this is shown only when special condition is not defined
            ConstantFrm.ShowSpecialValveData(Me)
        Else
            ConstantFrm.ShowJctData(Me)
        End If
        Dim DiagResult As System.Windows.Forms.DialogResult = ConstantFrm.ShowDialog(Me)
        Me.BringToFront()

        '--- A cancel halts the command ---

        If Not DiagResult = Windows.Forms.DialogResult.OK Then
            With TempRawDataObj
                ' On cancel, the temporary raw data object is dropped only when it is unindexed
                ' and holds no points.
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempRawDataObj = Nothing
            End With

            DisposeControls(ConstantFrm)
            Exit Sub
        End If

        'If an okay, process curve data

        ConstantFrm.XferJctDataFromForm(Me)

        '--- Redraw the screen with new loss coeff method ----

        LossControlArrangement(Me, 1)

        '--- Display Data --- 
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        ' After an OK, data is transferred, the loss controls are rearranged and the curve is
        ' redisplayed with mode 0 before the graph tab is shown.
        TAB_Curve.SelectedTab = TAB_Curve_Graph
        DisposeControls(ConstantFrm)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(554)
    End Sub
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
BTN_Jump.Click

        Dim JumpFrm As New FindFrm
        If EXE_Mode Then
            On Error Resume Next
        End If


        ' The current junction's data must unload successfully before any jump. Otherwise pending
        ' jump targets are cleared and the form stays open.
        If Not UnloadJctData Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            JumpFrm.Dispose()
            Exit Sub
        End If

        Dim CurrentIndex As Integer = CurrentJctIndex

        '----- Get JumpToIndex from a form -----
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            JumpFrm.ShowJump(Me)
            JumpFrm.ShowDialog(Me)
        Else
            If JumpToPipeIndex > 0 Then
                JumpFrm.JumpToPipeIndex = JumpToPipeIndex
                JumpFrm.JumpToJctIndex = 0
            ElseIf JumpToJctIndex > 0 Then
                JumpFrm.JumpToPipeIndex = 0
                JumpFrm.JumpToJctIndex = JumpToJctIndex
            End If
        End If

        ' Cancelling or choosing the current junction keeps this form open. Cancel is disabled
        ' because the data has already been unloaded.
        If JumpFrm.DialogResult = Windows.Forms.DialogResult.Cancel Or JumpFrm.JumpToJctIndex = CurrentIndex Then
            BTN_Cancel.Enabled = False 'can no longer abort form
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        Else
            If JumpFrm.JumpToJctIndex > 0 Then

                ' A junction of the same type reloads this form in place. A different type records
                ' the target and closes with OK so the caller performs the jump.
                If JctObj(JumpFrm.JumpToJctIndex).JctType = JctObj(CurrentIndex).JctType Then

                    SetFormObj()
                    TempRawDataObj = Nothing

                    CurrentJctIndex = JumpFrm.JumpToJctIndex
                    FORMInput.JumpToJctIndex = CurrentJctIndex
                    SelectObjectGraphics(CurrentJctIndex)
                    New_JctLoad()
                    JumpToPipeIndex = 0
                    JumpToJctIndex = 0

                Else

                    JumpToJctIndex = JumpFrm.JumpToJctIndex
                    JumpToPipeIndex = JumpFrm.JumpToPipeIndex
                    FORMInput.JumpToJctIndex = JumpToJctIndex
                    SelectObjectGraphics(JumpToJctIndex)
                    DialogResult = System.Windows.Forms.DialogResult.OK 'the jump will be done in HMX_SYS
                    Me.Close()

                End If

            Else

                JumpToJctIndex = JumpFrm.JumpToJctIndex
                JumpToPipeIndex = JumpFrm.JumpToPipeIndex
                FORMInput.JumpToPipeIndex = JumpToPipeIndex
                ' Pipes are passed as a negated index here, while junctions are passed as positive
                ' indices.
                SelectObjectGraphics(-JumpToPipeIndex)
                DialogResult = System.Windows.Forms.DialogResult.OK '(the jump will be done in HMX_SYS
                Me.Close()

            End If
        End If
        JumpFrm.Dispose()

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' OK closes the form only when the junction data unloads successfully; otherwise the form
        ' stays open for correction.
        If Not UnloadJctData Then Exit Sub

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
