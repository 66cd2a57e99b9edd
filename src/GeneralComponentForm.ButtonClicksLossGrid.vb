' Event handlers for a junction specification dialog: they rebuild the optimization constraint
' list, edit and validate the loss-multiplier grid, assign costs, run the curve-fit setup, flash
' the constants button, jump to other junctions or pipes, copy data from another junction, and
' check the data before closing. FormJctObj holds the data being edited, and JctObj(0) is a
' scratch slot that is filled from it with CopyMeFrom, handed to a child dialog, and copied back
' when that dialog succeeds. LoadFlag is set while controls are filled from code, so change
' handlers that check it do nothing during loading. OK and Jump both call UnloadJctData first and
' stop if it returns False.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class GeneralComponentForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Opens the optimization dialog, then keeps the names of the checked constraints, reloads the
    ''' list with every item unchecked, and checks again only the names that still exist. For
    ''' example, if items 2 and 5 were checked, ConstraintsOn(1) and ConstraintsOn(2) hold their
    ''' names and item ends at 2.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim item As Integer
        Dim OptFrm As GeneralJunctionOptimizationForm
        Dim CurrentListIndex As Integer
        ' ConstraintsOn is used from index 1; slot 0 is never filled, and item counts the names
        ' stored.
        Dim ConstraintsOn(1) As String

        ' With EXE_Mode set, any runtime error is skipped and execution carries on at the next
        ' statement.
        If EXE_Mode Then On Error Resume Next

        OptFrm = New GeneralJunctionOptimizationForm
        OptFrm.ShowDialog(Me)

        'Check if any constraints have been selected,(to display later if any returning to this screen)
        With LST_Constraints
            item = 0
            For CurrentListIndex = 0 To .AFTList.Count - 1
                If .GetItemChecked(CurrentListIndex) Then
                    item = item + 1
                    ' Grows the array by one slot for each checked entry and keeps the names
                    ' already stored.
                    ReDim Preserve ConstraintsOn(item)
                    ConstraintsOn(item) = LST_Constraints.AFTList.Item(CurrentListIndex).Name
                End If
            Next CurrentListIndex
        End With

        'fill list of jct optimization constraints - initialize as not checked
        JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
        ' These three buttons are enabled only when the reloaded list has at least one entry.
        BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

        'check selected constraints
        If item > 0 Then
            For CurrentListIndex = 1 To item
                ' A name that the reload no longer lists is dropped without notice.
                If ItemIsInList(LST_Constraints, ConstraintsOn(CurrentListIndex)) Then
                    'do select without checking box
                    SelectItemInList(LST_Constraints, ConstraintsOn(CurrentListIndex), 0, True)
                End If
            Next
        End If
    End Sub

    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim SumFrm As New OptSummaryForm
        SumFrm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Hides the mAddTime entry for this menu and opens the menu just under the button, offset by
    ''' the button's height.
    ''' </summary>
    Private Sub BTN_EditLossGrid_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        mAddTime.Visible = False
        mEditGrid.Show(Sender, 0, CType(Sender, Button).Height)
    End Sub

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        ' The menu is hidden before the chosen action runs, and the wait cursor covers work such
        ' as pasting or importing.
        Cursor.Current = Cursors.WaitCursor
        mEditGrid.Hide()
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_LossMultiplier)
            Case mClear.Name
                GRD_LossMultiplier.Clear()

                ' After a clear, the headers follow the loss model option: 0 gives Cv, 7 gives Kv
                ' and 1 gives K. Any other option, including -1, loads headers with the second
                ' argument False and no coefficient name.
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0 'Cv
                        SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, False, False, 0)
                    Case 7 'Kv
                        SpecWindowLoadMultiplierHeaders(Me, True, "Kv", True, False, False, 0)
                    Case 1 'K
                        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                    Case Else
                        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                End Select

                SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)
            Case mImport.Name
                SpecWindowImportMultipliers(GRD_LossMultiplier, 0)
            Case mCopy.Name
                SpecWindowCopyMultipliers(GRD_LossMultiplier, False, False)
            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(GRD_LossMultiplier, Me)
        End Select
    End Sub

    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        GetNominalID(Me)
    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
    End Sub

    ''' <summary>
    ''' When an existing junction is edited, slot 0 is rebuilt as a fresh object of the same type
    ''' and filled from FormJctObj with mode 9, so the cost manager, which is set up for index 0,
    ''' works on a copy. When CurrentJctIndex is 0, slot 0 is used as it stands. Only OK copies the
    ''' result back and refreshes the cost list.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim ResultOK As System.Windows.Forms.DialogResult
        Dim NewJctCostFrm As CostApplyMgrForm

        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        NewJctCostFrm = New CostApplyMgrForm
        NewJctCostFrm.SetupForm(objtypesEnum.objtypeJct, 0)
        ResultOK = NewJctCostFrm.ShowDialog(Me)

        If ResultOK = System.Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        ' The cost form is disposed whichever way the dialog ended.
        NewJctCostFrm.Dispose()
    End Sub

    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object,
                                             ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        ' Setting both values to zero marks that no edit is in progress, so the next BeforeEdit
        ' starts the editor again.
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object,
                                              ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
        ' While a cell is recorded, later BeforeEdit events do not call EditCell again. The first
        ' event records the cell and opens the editor itself.
        If ColOnFocus = 0 And RowOnFocus = 0 Then
            ColOnFocus = eventArgs.Col
            RowOnFocus = eventArgs.Row
            GRD_LossMultiplier.EditCell()
        End If
    End Sub

    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object,
              ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit

        ' The modifier test is an equality, so only plain Ctrl+V pastes; Ctrl+Shift+V does not
        ' match.
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
            'need to take focus out of grid first, so that text of cell is
            'updated in array at RowColEdit after this sub...
            BTN_EditLossGrid.Focus()
            SpecWindowPasteMultipliers(GRD_LossMultiplier)
        End If
    End Sub

    ''' <summary>
    ''' Empty text is accepted with no checks. Text that Single.TryParse rejects shows a message and
    ''' cancels the edit. A number is then range-checked by column through CheckParameterMagnitude,
    ''' which sets CancelEvent on failure. For example, "abc" is refused at parse, while "2.5" in
    ''' column 1 is checked as a diameter.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        Dim CancelEvent As Boolean
        Dim InvalidMessage As String
        Dim TestSng As Single

        With GRD_LossMultiplier
            If Not String.IsNullOrEmpty(.EditText) Then
                If Not Single.TryParse(.EditText, TestSng) Then
                    InvalidMessage = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(InvalidMessage, MessageBoxButtons.OK, vbExclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If

                CancelEvent = False
                ' CheckParameterMagnitude works on a text box, so the edit text is copied into
                ' TXT_Check before each check.
                TXT_Check.Text = .EditText

                Select Case eventArgs.Col
                    Case 1 'Diameter
                        CheckParameterMagnitude(TXT_Check, "Diameter", 0, 0, 0, 2, CancelEvent, False)
                    Case 2, 4 'Multiplier
                        CheckParameterMagnitude(TXT_Check, "Multiplier", 0, 0, 0, 2, CancelEvent, False)
                    Case 3 'Kc or beta
                        'beta values are not valid for this range
                        Select Case GetOption(FRM_LossModel, -1)
                            ' Column 3 is checked only for loss model options 0, 1 and 7, the Cv,
                            ' K and Kv cases above, with the label taken from header row 0. Other
                            ' options accept any number.
                            Case 0, 1, 7
                                CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0, 0, 0, 2, CancelEvent, False)
                        End Select
                    Case 5 'theta
                        ' Theta takes its label from header row 0 of column 5. Column 4 shares the
                        ' multiplier check with column 2, and columns not listed get no range
                        ' check.
                        CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 5), 0, 1, 0, 2, CancelEvent, False)
                End Select

                If CancelEvent = True Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If

            ' Reached for empty text or when every check has passed.
            eventArgs.Cancel = False
        End With
    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Any selection made in this list is cleared at once whenever it has items, so the
            ' user cannot keep an entry selected.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        ' Each cost option passes its own pair of values, with the count of selected constraints.
        ' If none of the three options is checked, nothing is updated.
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        ' The status list is refreshed only when the last tab becomes active. The optional-data
        ' and design-alert indicators are refreshed on every tab change.
        If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then UpdateStatusList()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub CheckOptionalDataOnTab()

        With TAB_Optional
            .Text = TAB_Optional.Text.Trim

            ' The test compares strings, so "1.0" or " 1" count as different from "1" and set the
            ' indicator, just as a closed special condition does.
            If TXT_DesignFactorJct.Text <> "1" Or OPT_SpecialCondition_Closed.Checked Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With

    End Sub

    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        ' The graph is not redrawn here; enabling the button lets the user apply the new maximum.
        BTN_UpdateGraph.Enabled = True
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Marks the form as cancelled. For an existing junction it puts back the design alerts
        ' held in SaveDAIDs, then closes.
        Cancelled = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    ''' <summary>
    ''' Custom values are checked only when no load is in progress, and any flashing is stopped
    ''' first. If the curve-fit dialog is not confirmed, the temporary raw data object is released
    ''' when it holds nothing (index 0 and no points). On OK the data is moved back, the loss
    ''' controls are rearranged, the curve is shown again and the graph tab is selected.
    ''' </summary>
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        If EXE_Mode Then On Error Resume Next

        Dim ResultOK As System.Windows.Forms.DialogResult
        Dim CurveFitFrm As CurveFitConfigurationForm

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        ButtonFlash(False)

        CurveFitFrm = New CurveFitConfigurationForm
        CurveFitFrm.ShowJctData(Me, False)
        ResultOK = CurveFitFrm.ShowDialog(Me)
        ' Brings this form back to the front once the modal curve-fit dialog has returned.
        Me.BringToFront()

        If ResultOK <> System.Windows.Forms.DialogResult.OK Then
            With TempRawDataObj
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then
                    TempRawDataObj = Nothing
                End If
            End With
            DisposeControls(CurveFitFrm)
            Exit Sub
        End If

        CurveFitFrm.XferJctDataFromForm(Me)
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)
        TAB_Curve.SelectedTab = TAB_Curve_Graph
        DisposeControls(CurveFitFrm)
    End Sub

    ''' <summary>
    ''' Each tick switches the button colour. The count goes up only when the flash colour is
    ''' applied, so one flash takes two ticks. With NumFlashes = 3 and the 250 ms interval, ticks 1
    ''' to 6 alternate, and tick 7 finds the count at 3, resets it and stops the timer, about 1.75 s
    ''' in all. While the button is hidden or disabled, or during loading, ticks change nothing.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        With BTN_Constants
            If .Visible And .Enabled And Not LoadFlag Then
                If ButtonFlashCount < GeneralPref.NumFlashes Then
                    If .BackColor = SystemColors.Control Then
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                Else
                    ButtonFlashCount = 0
                    TIM_ButtonFlash.Enabled = False
                    .BackColor = SystemColors.Control
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Does nothing when NumFlashes is 0. It starts the timer only when State is True and the timer
    ''' is not already running. Any other call, including True while running, stops the timer and
    ''' restores the normal colour. In every case except NumFlashes = 0 the count is reset.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)
        If GeneralPref.NumFlashes = 0 Then Exit Sub

        ButtonFlashCount = 0
        With TIM_ButtonFlash
            If State And Not .Enabled Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                BTN_Constants.BackColor = SystemColors.Control
            End If
        End With
    End Sub

    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ButtonFlash(False)
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(518)
    End Sub

    ''' <summary>
    ''' The jump goes ahead only if UnloadJctData succeeds; if not, pending jump targets are
    ''' cleared. With no pending target, the find dialog is shown; otherwise the pending pipe or
    ''' junction index is handed to it without showing it. Cancel, or picking the current junction,
    ''' keeps the form open. A junction of the same type is loaded in place. A different type, or a
    ''' pipe, is stored as the jump target and the form closes with OK.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim JumpForm As New FindFrm
        Dim Idx As Integer

        If EXE_Mode Then On Error Resume Next

        If UnloadJctData() = False Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            JumpForm.Dispose()
            Exit Sub
        End If

        Idx = CurrentJctIndex

        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            JumpForm.ShowJump(Me)
            JumpForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            JumpForm.JumpToPipeIndex = JumpToPipeIndex
            JumpForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            JumpForm.JumpToPipeIndex = 0
            JumpForm.JumpToJctIndex = JumpToJctIndex
        End If

        ' When the dialog was not shown, its DialogResult is not Cancel, so only the target index
        ' decides this branch.
        If JumpForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or
            JumpForm.JumpToJctIndex = Idx Then

            ' The form stays open after its data has been unloaded, and Cancel is disabled from
            ' then on.
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0

        ElseIf JumpForm.JumpToJctIndex > 0 Then
            ' With the same junction type the controls can be reloaded in this form, so it does
            ' not have to close and reopen.
            If JctObj(JumpForm.JumpToJctIndex).JctType = JctObj(Idx).JctType Then
                'same jct type, don't close form - there's been enough number crunching...
                Call SetFormObj()
                TempRawDataObj = Nothing

                CurrentJctIndex = JumpForm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)

                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                JumpToJctIndex = JumpForm.JumpToJctIndex
                JumpToPipeIndex = JumpForm.JumpToPipeIndex

                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)

                DialogResult = DialogResult.OK
                Me.Close()
            End If
        Else
            JumpToJctIndex = JumpForm.JumpToJctIndex
            JumpToPipeIndex = JumpForm.JumpToPipeIndex

            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipes are passed to SelectObjectGraphics as negative indexes, while junctions are
            ' passed as positive ones.
            SelectObjectGraphics(-JumpToPipeIndex, False)

            DialogResult = DialogResult.OK
            Me.Close()
        End If
        JumpForm.Dispose()

    End Sub

    ''' <summary>
    ''' The form closes with OK only when UnloadJctData accepts the data.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next

        If UnloadJctData() = False Then
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit

        If EXE_Mode Then On Error Resume Next
        LoadDataFromCustomObj(CustomIndex)
    End Sub

    ''' <summary>
    ''' Ignores "(None)", no selection, or a load already in progress. LoadFlag is raised before the
    ''' lookup so changes made from code do not come back here. It is lowered here only when the
    ''' custom type is not found.
    ''' </summary>
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim CustomNum As Integer

        If EXE_Mode Then On Error Resume Next

        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        If LoadFlag Then Exit Sub

        LoadFlag = True
        CustomNum = GetCustomCompIndex(CMB_CustomList.Text)

        If CustomNum <= 0 Then
            ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, vbExclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            LoadFlag = False
            Exit Sub
        End If

        LoadDataFromCustomObj(CustomNum)
    End Sub

    Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Marks every key press as handled so typing cannot change the selection; only picking
        ' from the list does.
        e.Handled = True
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim Other_Index As Integer
        Dim Other_num As Integer
        Dim Selected As String

        If EXE_Mode Then On Error Resume Next
        If LoadFlag Then Exit Sub

        Selected = CMB_SameAs.Text
        If String.IsNullOrEmpty(Selected) Then Exit Sub

        ' The parent entry counts only when its text matches and it sits at index 0. Picking the
        ' current junction itself is ignored.
        If Selected = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            'jct is same as the parent jct data
            Other_Index = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(Other_Index, 0, True)
        Else
            Other_Index = CMB_SameAs.AFTListSelectedValue
            Other_num = JctObj(Other_Index).Number

            If Other_Index = CurrentJctIndex Then Exit Sub
            CopyOtherJct(Other_Index, Other_num, False)
        End If
        ' Resetting the selection lets the same entry be picked again. The change event this
        ' raises finds empty text and exits early.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = TriState.True Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Index 0 is ignored, and copying parent data needs a junction that is already stored. Slot 0
    ''' is rebuilt with type 20 when an existing junction is edited or the slot is empty. The
    ''' current form data is moved in with mode 5, and the same-as dialog works on that slot. If the
    ''' dialog is cancelled the slot is released, for an existing junction only. Otherwise the slot
    ''' is copied back into FormJctObj and the controls are reloaded.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim SameAsFrm As PipeSameAsForm

        If EXE_Mode Then On Error Resume Next
        If OtherJctIndex = 0 Then Exit Sub

        'now, add jct data to the genjct data if same as some other jct (or the parent pipe)
        If CopyParentData = True And CurrentJctIndex = 0 Then Exit Sub

        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(20)
        End If

        ' Moves the control values into FormJctObj first, so the copy into slot 0 includes unsaved
        ' edits.
        Transfer_GenComp_Data(False)

        JctObj(0).CopyMeFrom(FormJctObj, 5)   'to store settings from current label

        SameAsFrm = New PipeSameAsForm
        With SameAsFrm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            If .Cancelled Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                SameAsFrm = Nothing
                Exit Sub
            End If
        End With

        SameAsFrm = Nothing

        FormJctObj.CopyMeFrom(JctObj(0), 5)

        ' LoadFlag is held while the controls are refilled, so change handlers that check it
        ' ignore updates made from code.
        LoadFlag = True
        Load_GenCompData()
        LoadFlag = False

        ' Slot 0 is released only for an existing junction; when CurrentJctIndex is 0 it is left
        ' as it is.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = TriState.True Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Returns TriState.True or TriState.False as an Integer. Every check runs even after an
    ''' earlier one fails, and each can set CancelClose. For a stored junction, a blank number box
    ''' gets the stored number back, and a filled one is validated. If CheckRawData reports that raw
    ''' data would be overwritten, CloseFormFlag is cleared, and that also makes the result False.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        Dim CancelClose As Boolean

        If EXE_Mode Then On Error Resume Next

        DataOnCloseOK = TriState.True
        CloseFormFlag = True
        CancelClose = False

        If CurrentJctIndex > 0 Then
            'if this is a jct that has already been entered into the database, make sure
            'Number textbox didn't somehow get cleared out
            If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, CancelClose)
            End If
        End If

        'check loss factor value
        CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0, 0, 0, 2, CancelClose, False)
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", CancelClose, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, CancelClose)

        'check design factor
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, 1, 0, 2, CancelClose, False)

        ' The base area is checked only while its text box is enabled.
        If TXT_UserBaseArea.Enabled Then CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0, 1, 0, 2, CancelClose, False)
        CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0, 1, 0, 2, CancelClose, False)

        TempRawDataOverwrite = TriState.False
        If Not TempRawDataObj Is Nothing Then
            CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            If TempRawDataOverwrite = TriState.True Then
                TempRawDataOverwrite = TriState.False
                CloseFormFlag = False
            End If
        End If

        If CloseFormFlag = False Then CancelClose = True
        If CancelClose Then DataOnCloseOK = TriState.False

    End Function


    ''' <summary>
    ''' A double-click is handled as if F2 had been pressed, through the form's KeyDown handler.
    ''' </summary>
    Private Sub GeneralComponentForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        GeneralComponentForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
    End Sub
End Class
