' Manages the junction specification window's constants grid, loss-multiplier grid and action
' buttons. Edits in the constants grid are written into FormJctObj.SpecificJunctionType, and the
' curve display is then refreshed through DisplaySpecWinCurveData. Entries in the loss-multiplier
' grid are checked by copying them into TXT_Check and passing that control to
' CheckParameterMagnitude. Both grids keep row/column focus markers in form fields, which are
' cleared after each edit. The Constants button opens a curve-fit dialog and copies its data back
' only on OK, while a timer flashes that button. OK, Cancel and Jump all depend on UnloadJctData
' or the saved design alerts before the form closes or reloads. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text
Partial Friend Class VenturiForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Chooses its action from the RowData code of the edited row, which is a GridDataType value
    ''' set when the grid is built.
    ''' </summary>
    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        Dim FlowType As Object
        RowOnFocusConst = 0
        ColOnFocusConst = 0
        With GRD_Constants
            Select Case .RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter
                    ' A new flow type also replaces the units cell in the row below with the
                    ' preferred unit for that type. For example, choosing mass flow writes
                    ' PreferredUnits(5), and Reynolds number writes "None". FlowUnits is then
                    ' copied from that cell so the stored units match what is shown. If the type
                    ' matches none of the four branches, the cell keeps its old text.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        FlowType = FormJctObj.SpecificJunctionType.FlowType
                        If FlowType = FlowTypeEnum.TYPE_VOLFLOW Then
                            .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(4)
                        ElseIf FlowType = FlowTypeEnum.TYPE_MASSFLOW Then
                            .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(5)
                        ElseIf FlowType = FlowTypeEnum.TYPE_VELOCITY Then
                            .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = ParameterData.PreferredUnits(3)
                        ElseIf FlowType = FlowTypeEnum.TYPE_REYNOLDS Then
                            .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End If
                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    ' Both displays are refreshed even when the flow type did not change.
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    DisplaySpecWinCurveData(Me, FormJctObj, 3)
                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' Pressure parameter edits are accepted without storing anything here.
                Case GridDataType.gridDataTypePressureParameter
                Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' Rows coded at or above GridDataTypeLossConstants hold curve-fit constants. The
                ' array index is the row code minus that base, so a row coded base + 2 writes
                ' CurveFitConstant(2).
                Case Is >= GridDataType.GridDataTypeLossConstants
                    With FormJctObj.SpecificJunctionType
                        ' Makes sure the graph axis maximum is positive, defaulting it to 50.
                        ' Setting TXT_MaxAxisValue.Text raises its TextChanged handler, which
                        ' stores the value again and enables the Update button.
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50
                        If .MaxGraphX > 0 Then TXT_MaxAxisValue.Text = CommonStrings.ToSTR(.MaxGraphX)
                    End With
                    FormJctObj.SpecificJunctionType.CurveFitConstant((.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants)) = _
                        CommonNumbers.CSingle(.Text, False, False)
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Column 0 and rows coded zero or below cannot be edited, and the focus markers are cleared as
    ''' well.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        If (eventArgs.Col < 1) Or (GRD_Constants.RowData(eventArgs.Row) <= 0) Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
            Exit Sub
        End If
        ' The combo list is cleared first, so every cell except the four column-1 parameter rows
        ' is edited as plain text.
        GRD_Constants.ComboList = ""
        Select Case eventArgs.Col
            Case 1
                With GRD_Constants
                    Select Case .RowData(eventArgs.Row)
                        Case GridDataType.gridDataTypeFlowParameter
                            .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
                        Case GridDataType.gridDataTypeFlowUnits
                            ' The current flow type is passed so that the units list matches it.
                            ' Without it, the list could offer mass units for a velocity flow.
                            .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.FlowType, False, False)
                        Case GridDataType.gridDataTypePressureParameter
                            .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
                        Case GridDataType.gridDataTypePressureUnits
                            'Special type: this cell will return a parameter-specific
                            'string associated with units.
                            .ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.PressureType, False, False)
                    End Select
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Opens the edit menu directly below the button by using the button's height as the y offset.
    ''' </summary>
    Private Sub BTN_EditLossGrid_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click

        mEditGrid.Show(CType(Sender, System.Windows.Forms.Control), 0, CType(Sender, System.Windows.Forms.Button).Height)

    End Sub
    ''' <summary>
    ''' Clears the markers so that the next BeforeEdit counts as a new edit.
    ''' </summary>
    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub
    ''' <summary>
    ''' The first BeforeEdit of an edit records the cell and starts the editor. While the markers
    ''' stay non-zero, later BeforeEdit calls do nothing until AfterEdit clears them. A cell at row
    ''' 0, column 0 looks the same as no marker.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
        If ColOnFocus = 0 And RowOnFocus = 0 Then
            ColOnFocus = eventArgs.Col
            RowOnFocus = eventArgs.Row
            GRD_LossMultiplier.EditCell()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' A right-click shows the edit menu at the mouse position and is cancelled, so the selected
    ''' range stays as it was for the menu commands.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeMouseDown(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            'Don't allow any right clicks to affect grid selections
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' The in-cell editor gets the same context menu, so right-clicking while typing offers the
    ''' same commands.
    ''' </summary>
    Private Sub GRD_LossMultiplier_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub
    ''' <summary>
    ''' Ctrl+V moves focus off the cell editor and hands the paste to SpecWindowPasteMultipliers, so
    ''' the grid handles the clipboard rather than the editor. Other keys pass through unchanged.
    ''' </summary>
    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
        If (eventArgs.Modifiers = Keys.Control) And (eventArgs.KeyCode = Keys.V) Then
            BTN_EditLossGrid.Focus()
            SpecWindowPasteMultipliers(GRD_LossMultiplier)
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' A blank entry is always accepted. Non-numeric text is rejected with a message, and a number
    ''' must then pass a range check for its column.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        With GRD_LossMultiplier
            If Not String.IsNullOrEmpty(.EditText) Then
                'ONLY CHECK IF THERE IS AN EDIT TEXT STRING (The user could attempt to blank it out).
                'Check the input string to make sure that it is a real number.
                If Not Double.TryParse(.EditText, Nothing) Then
                    Dim message As String
                    message = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
                Dim tmpBool As Boolean = False
                ' CheckParameterMagnitude works on a control, so the text is staged in TXT_Check.
                ' The check sets tmpBool to True when it rejects the value.
                TXT_Check.Text = .EditText
                'Stop any mistaken data entries by exiting before anything is changed.
                Select Case eventArgs.Col
                    ' Column 1 must be greater than zero and is reported as "Diameter".
                    Case 1
                        'X Values
                        'Check input numbers for positive/negative.
                        Dim tmpVar As System.Windows.Forms.Control = Me.TXT_Check
                        CheckParameterMagnitude(tmpVar, "Diameter", 0, magnitudeValueTypeEnum.MAG_GREATERTHAN, 0, magnitudeValueTypeEnum.MAG_NONE, tmpBool, False)
                        Me.TXT_Check = CType(tmpVar, System.Windows.Forms.TextBox)
                    ' Columns 2 and 4 must be greater than zero and are reported as "Multiplier".
                    Case 2, 4
                        Dim tmpVar As System.Windows.Forms.Control = Me.TXT_Check
                        CheckParameterMagnitude(tmpVar, "Multiplier", 0, magnitudeValueTypeEnum.MAG_GREATERTHAN, 0, magnitudeValueTypeEnum.MAG_NONE, tmpBool, False)
                        Me.TXT_Check = CType(tmpVar, System.Windows.Forms.TextBox)
                    Case 3
                        ' Column 3 is range-checked only when the Cd or K-constant loss option is
                        ' selected, and uses its header text as the label. Otherwise any real
                        ' number is accepted.
                        If Me.OPT_Loss_Cd.Checked Or Me.OPT_Loss_KConstant.Checked Then
                            Dim tmpVar As System.Windows.Forms.Control = Me.TXT_Check
                            CheckParameterMagnitude(tmpVar, .TextMatrix(0, 3), 0, magnitudeValueTypeEnum.MAG_GREATERTHAN, 0, magnitudeValueTypeEnum.MAG_NONE, tmpBool, False)
                            Me.TXT_Check = CType(tmpVar, System.Windows.Forms.TextBox)
                        End If
                    ' Column 5 allows zero, so 0 passes here, while 0 in columns 1, 2 or 4 is
                    ' rejected.
                    Case 5
                        Dim tmpVar As System.Windows.Forms.Control = Me.TXT_Check
                        CheckParameterMagnitude(tmpVar, .TextMatrix(0, 5), 0, magnitudeValueTypeEnum.MAG_GREATERTHANEQUAL, 0, magnitudeValueTypeEnum.MAG_NONE, tmpBool, False)
                        Me.TXT_Check = CType(tmpVar, System.Windows.Forms.TextBox)
                End Select
                If tmpBool Then
                    'Check for errors.  If the input is valid, then just end the error check.
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            eventArgs.Cancel = False
        End With

    End Sub
    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        GetNominalID(Me)
    End Sub
    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        ' The scaling helper gets the label "diameter" and the column numbers 2 and 3 as it
        ' expects them.
        SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
    End Sub
    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit

    End Sub
    ''' <summary>
    ''' Rows above 4 are not validated at all. An empty constant becomes "0", so a blank cell is
    ''' stored as zero rather than rejected.
    ''' </summary>
    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        Dim ConvFactor As Integer
        Dim ConstNum As Integer
        With GRD_Constants
            If eventArgs.Row < 4 Then Exit Sub
            If String.IsNullOrEmpty(.EditText) Then
                .EditText = "0" & ""

            Else

                If Not Double.TryParse(.EditText, Nothing) Then
                    Dim message As String
                    message = "Only real numbers are allowed for constants. Please enter a new constant."
                    ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If


            ConstNum = .RowData(eventArgs.Row)
            ConvFactor = Int(ConstNum / 100)
            eventArgs.Cancel = False
        End With
    End Sub
    ''' <summary>
    ''' Applies the typed axis maximum and redraws the whole display with mode 0.
    ''' </summary>
    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text, False, False)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub
    ''' <summary>
    ''' While AFTList holds items, any selection is cleared at once, so the list only displays its
    ''' entries.
    ''' </summary>
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            If .AFTList.Count > 0 Then
                .SelectedIndex = -1
            End If
        End With
    End Sub
    ''' <summary>
    ''' Each keystroke stores the value and enables the Update button, but the graph is redrawn only
    ''' when that button is clicked.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        FormJctObj.SpecificJunctionType.MaxGraphX = CommonNumbers.CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub
    ''' <summary>
    ''' Design alerts saved for the current junction are restored only when a junction is loaded,
    ''' that is, when the index is above 0. SuppressClearOutput is also reset before the form
    ''' closes.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        GlobalMod.SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' After the notes are cleared, CheckNotesOnTab refreshes the Notes tab to match the empty
    ''' text.
    ''' </summary>
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        Dim Response As System.Windows.Forms.DialogResult
        Dim ConstantsForm As CurveFitConfigurationForm
        ' In EXE_Mode, errors in this routine are skipped and execution continues at the next
        ' statement.
        If EXE_Mode Then On Error Resume Next
        ' The custom-value check runs only after the form has finished loading.
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)
        Call ButtonFlash(False)
        ConstantsForm = New CurveFitConfigurationForm
        ConstantsForm.ShowJctData(Me, False)
        Response = ConstantsForm.ShowDialog(Me)
        Me.BringToFront()
        ' On any result other than OK, a TempRawDataObj that has no index and no data points is
        ' released. On OK, the dialog's data is copied back, the loss controls are rearranged, the
        ' display is redrawn and the Graph tab is shown. The dialog is disposed on both paths.
        If Not Response = System.Windows.Forms.DialogResult.OK Then
            With TempRawDataObj
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempRawDataObj = Nothing
            End With
            Call DisposeControls(ConstantsForm)
            Exit Sub
        End If
        ConstantsForm.XferJctDataFromForm(Me)
        Call LossControlArrangement(Me, 1)
        Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
        TAB_Curve.SelectedTab = TAB_Curve_Graph
        Call DisposeControls(ConstantsForm)
    End Sub
    ''' <summary>
    ''' Ticks do nothing while the button is hidden or disabled or the form is loading, but the
    ''' timer keeps running. The count rises only on the switch to FlashColor, so NumFlashes counts
    ''' whole flashes. With NumFlashes = 3 at 250 ms, six toggling ticks and one stopping tick take
    ''' about 1.75 s.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        With BTN_Constants
            If .Visible And .Enabled And Not LoadFlag Then
                If ButtonFlashCount < GeneralPref.NumFlashes Then
                    If .BackColor = System.Drawing.SystemColors.Control Then
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                Else
                    ButtonFlashCount = 0
                    TIM_ButtonFlash.Enabled = False
                    .BackColor = System.Drawing.SystemColors.Control
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' With NumFlashes at 0 this does nothing. The timer is started only when State is True and the
    ''' timer is not already running. Every other call stops it and restores the normal colour. The
    ''' count is reset on each call.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)
        If GeneralPref.NumFlashes = 0 Then Exit Sub
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            If State = True And .Enabled = False Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                Me.BTN_Constants.BackColor = System.Drawing.SystemColors.Control
            End If
        End With
    End Sub
    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        Call ButtonFlash(False)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(556)
    End Sub
    ''' <summary>
    ''' Junction data is unloaded first, and a refused unload clears any pending jump target. A
    ''' pending pipe or junction target is handed straight to FindForm without showing it; otherwise
    ''' the Find dialog is shown.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim FindForm As FindFrm
        Dim Index As Integer
        FindForm = New FindFrm
        If EXE_Mode Then On Error Resume Next
        'First unload current data on form.  If user cancels, don't attempt a 'jump'.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            FindForm.Dispose()
            Exit Sub
        End If
        ' Kept because CurrentJctIndex is replaced when jumping to a junction of the same type.
        Index = CurrentJctIndex 'Store the junction number of the current junction.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            FindForm.ShowJump(Me)
            FindForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            FindForm.JumpToPipeIndex = JumpToPipeIndex
            FindForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindForm.JumpToPipeIndex = 0
            FindForm.JumpToJctIndex = JumpToJctIndex
        End If
        ' Cancelling or choosing the current junction disables the Cancel button and clears the
        ' targets.
        If FindForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or FindForm.JumpToJctIndex = Index Then
            Me.BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        ElseIf FindForm.JumpToJctIndex > 0 Then
            ' A junction of the same type is reloaded into this form with New_JctLoad. Any other
            ' target is recorded in FORMInput, and the form closes with OK with the target left
            ' set.
            If JctObj(FindForm.JumpToJctIndex).JctType = JctObj(Index).JctType Then
                SetFormObj()
                TempRawDataObj = Nothing
                CurrentJctIndex = FindForm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                Call SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                JumpToJctIndex = FindForm.JumpToJctIndex
                JumpToPipeIndex = FindForm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                Call SelectObjectGraphics(JumpToJctIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            JumpToJctIndex = FindForm.JumpToJctIndex
            JumpToPipeIndex = FindForm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipes are selected in the graphics by passing a negative index.
            Call SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        FindForm.Dispose()
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim PipeIntegrity() As Boolean
        ReDim PipeIntegrity(ScenarioMgr.NumParentJcts)
        If EXE_Mode Then On Error Resume Next
        ' If UnloadJctData refuses, the form stays open with its data.
        If Not UnloadJctData() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills the form from the custom junction entry at CustomIndex, and errors are skipped in
    ''' EXE_Mode.
    ''' </summary>
    Friend Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        LoadDataFromCustomObj(CustomIndex)
    End Sub
    ''' <summary>
    ''' The interface entry point simply forwards to ShowCustomJctEdit.
    ''' </summary>
    Private Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
        Call ShowCustomJctEdit(CustomIndex)
    End Sub

End Class
