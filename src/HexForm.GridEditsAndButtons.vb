' Handles the edits, button clicks and tab changes of a junction specification window. Values
' typed into the constants, heat-rate and loss-multiplier grids are checked as real numbers before
' the grid keeps them. Dropdown lists for constant rows are built from each row's data type.
' Buttons open the curve-fit dialog, move to another junction or pipe, or close the window with a
' DialogResult the caller can read. Shared form state links the handlers: LoadFlag mutes some of
' them while the form loads, FormJctObj holds the junction being edited,
' JumpToJctIndex/JumpToPipeIndex carry a pending jump, and ButtonFlashCount works with the flash
' timer.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EPANETLib
Imports Microsoft.Msdn.Samples.FindAndReplace
Imports EXTERNAL

Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

#Region "Events"

    ''' <summary>
    ''' Column 0 and rows whose RowData is zero or negative cannot be edited: the edit is cancelled
    ''' and the focus trackers are reset. For other cells the dropdown depends on the row's data
    ''' type, and only in column 1. Units rows pass the junction's flow or pressure type to
    ''' GetGridPipeString, and parameter rows pass 0.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        Select Case True
            Case (eventArgs.Col < 1) Or (GRD_Constants.RowData(eventArgs.Row) <= 0)
                ColOnFocusConst = 0
                RowOnFocusConst = 0
                eventArgs.Cancel = True
            Case Else
                With GRD_Constants
                    ' Cleared first so that other columns, and row types not matched below, edit
                    ' as free text instead of keeping the last cell's dropdown.
                    .ComboList = ""
                    Select Case eventArgs.Col
                        Case 1
                            Select Case .RowData(eventArgs.Row)
                                Case GridDataType.gridDataTypeFlowParameter
                                    GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
                                Case GridDataType.gridDataTypeFlowUnits
                                    GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.FlowType, False, False)
                                Case GridDataType.gridDataTypePressureParameter
                                    GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
                                Case GridDataType.gridDataTypePressureUnits
                                    GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.PressureType, False, False)
                            End Select
                    End Select
                End With
        End Select
    End Sub

    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit

        Select Case True
            ' Rows 0 to 3 are accepted with no check, and Cancel keeps its default.
            Case eventArgs.Row < 4
            Case Else
                With GRD_Constants
                    ' Only allow user to enter in numbers
                    If Len(.EditText) = 0 Then
                        ' An emptied cell is stored as zero. For example, deleting "2.5" leaves
                        ' "0" in the cell.
                        .EditText = CStr(0)
                    ElseIf Not Double.TryParse(.EditText, 0) Then
                        ShowMessage("Only real numbers are allowed for constants. Please enter a new constant.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        ' Cancelling rejects the edit so the user must enter a new value. The text
                        ' is not changed.
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                    Dim lngGridIndex As Integer = .RowData(eventArgs.Row)
                    Dim lngCurveIndex As Integer = Int(lngGridIndex / 100)
                    eventArgs.Cancel = False

                End With
        End Select

    End Sub

    ''' <summary>
    ''' Copies the maximum axis value into the junction object and then redraws the curve graph from
    ''' it.
    ''' </summary>
    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click

        With FormJctObj.SpecificJunctionType
            .MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        End With

        DisplaySpecWinCurveData(Me, FormJctObj, 0)

    End Sub

    ''' <summary>
    ''' Uses the same rules as the constants grid: the header rows pass, empty text becomes "0", and
    ''' text that is not a number is rejected.
    ''' </summary>
    Private Sub GRD_HeatRateConstants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_HeatRateConstants.ValidateEdit

        Select Case True
            Case eventArgs.Row < 4
            Case Else
                With GRD_HeatRateConstants
                    ' Only allow user to enter in numbers
                    If Len(.EditText) = 0 Then
                        .EditText = CStr(0)
                    ElseIf Not Double.TryParse(.EditText, 0) Then
                        ShowMessage("Only real numbers are allowed for constants. Please enter a new constant.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                    Dim lngGridIndex As Integer = .RowData(eventArgs.Row)
                    Dim lngCurveIndex As Integer = Int(lngGridIndex / 100)
                    eventArgs.Cancel = False

                End With
        End Select

    End Sub

    ''' <summary>
    ''' Any selection is cleared at once while the list holds items, so the list only displays
    ''' entries.
    ''' </summary>
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Drops the edit menu under the button. The y offset equals the button height, so the menu
    ''' opens at the button's bottom-left corner. The add-time item is hidden for this menu.
    ''' </summary>
    Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        mAddTime.Visible = False
        mEditGrid.Show(Sender, 0, CType(Sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Chooses the action by the clicked item's name. Clear removes everything, headers included,
    ''' so headers are reloaded for the current loss model: option 1 adds a "K" column, option 0
    ''' loads none, and any other option loads the plain headers. The grid is then resized.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_LossMultiplier)
            Case mClear.Name
                GRD_LossMultiplier.Clear()
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0                  'Form is undefined, do nothing
                    Case 1                  'Losses are calculated from K values
                        SpecWindowLoadMultiplierHeaders(Me, True, "K", False, False, False, 0)
                    Case Else               'Losses are calculated from multipliers 
                        SpecWindowLoadMultiplierHeaders(Me, False, "", False, False, False, 0)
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

    ''' <summary>
    ''' Fills the friction database combo with the data sets of the selected material, size and
    ''' type. If any of the three selected values is zero or negative, the method exits and leaves
    ''' the combo as it is. Items are added between BindStart and BindEnd, and then the type's
    ''' default data set is selected.
    ''' </summary>
    Private Sub LoadFrictionDatabase()

        Dim intPipeTypeIndex As Integer
        Dim intMatlIndex = CInt(CMB_Material.SelectedItem.value)
        Dim intListIndexChanged As Integer
        Dim intSizeIndex = CInt(CMB_Size.SelectedItem.value)
        Dim intTypeIndex = CInt(CMB_Type.SelectedItem.value)
        If intMatlIndex <= 0 Or intSizeIndex <= 0 Or intTypeIndex <= 0 Then Exit Sub

        CMB_FrictionDatabase.BindStart()

        With COMPDATA.PipeMaterialList(intMatlIndex) _
        .PipeSize(intSizeIndex) _
        .PipeType(intTypeIndex)

            ' The data sets are 1-based, and each description is stored with its index as the item
            ' value. If the count is zero, no items are added.
            For intPipeTypeIndex = 1 To .NumFrictionDataSets(-1, -1)
                CMB_FrictionDatabase.AFTListAdd(.FrictionDescription(intPipeTypeIndex), intPipeTypeIndex)
            Next
            intListIndexChanged = Change_ComboBox_ListIndex(CMB_FrictionDatabase, .FrictionDataSetDefault, False, False, False)
        End With

        CMB_FrictionDatabase.BindEnd()
    End Sub

    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        ' After a cell is committed, no cell is treated as having focus.
        RowOnFocus = 0 : ColOnFocus = 0
    End Sub

    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
    End Sub

    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
        ' Only Ctrl+V with no other modifier is caught. For example, Ctrl+Shift+V does not match.
        ' Focus moves to the edit button first, which ends the cell edit, and then the clipboard
        ' is pasted into the grid.
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
            BTN_EditLossGrid.Focus()
            SpecWindowPasteMultipliers(GRD_LossMultiplier)
        End If
    End Sub

    ''' <summary>
    ''' Empty text is accepted unchanged here, unlike the constants grids, which turn it into "0".
    ''' Text that is not a number is rejected. A numeric value is copied into TXT_Check so
    ''' CheckParameterMagnitude can test it: column 1 as a diameter, column 2 as a multiplier, and
    ''' column 3 only under loss model option 1, named by its header text. If blnError comes back
    ''' set, the edit is cancelled.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        Dim blnError As Boolean
        With GRD_LossMultiplier
            If Len(.EditText) = 0 Then GoTo NoError
            If Not Double.TryParse(.EditText, 0) Then
                ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
                Exit Sub
            End If

            blnError = False
            TXT_Check.Text = .EditText
            Select Case eventArgs.Col
                Case 1
                    CheckParameterMagnitude(TXT_Check, "Diameter", 0, magnitudeValueTypeEnum.GreaterThan, 0, magnitudeValueTypeEnum.LessThanOrEqualTo, blnError, False)
                Case 2
                    CheckParameterMagnitude(TXT_Check, "Multiplier", 0, magnitudeValueTypeEnum.GreaterThan, 0, magnitudeValueTypeEnum.LessThanOrEqualTo, blnError, False)
                Case 3
                    Select Case GetOption(FRM_LossModel, -1)
                        Case 0 'Do nothing, form is undefined
                        Case 1
                            CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0, magnitudeValueTypeEnum.GreaterThan, 0, magnitudeValueTypeEnum.LessThanOrEqualTo, blnError, False)
                        Case Else
                    End Select
            End Select
            If blnError Then
                eventArgs.Cancel = True
                Exit Sub
            End If

' Reached straight from the empty-text test, so empty cells skip every magnitude check.
NoError:
            eventArgs.Cancel = False

        End With

    End Sub

    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        GetNominalID(Me)
    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        SpecWindowMultiplierScale(GRD_LossMultiplier, "cost", 2, 3)
    End Sub

    ''' <summary>
    ''' The status list is rebuilt only when the status tab is the one now selected. The
    ''' optional-data and design-alert tab icons are refreshed on every tab change.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        If TAB_Status.IsSelected Then UpdateStatusList()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = TAB_Optional.Text.Trim
            ' Icon 4 marks the Optional tab as holding non-default data. This is a string
            ' comparison, so "1.0" counts as changed even though it equals 1. Icon -1 removes the
            ' marker.
            If CBool(TXT_DesignFactorJct.Text <> "1") Or CBool(OPT_SpecialCondition_NoHeatTransfer.Checked) Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Empty text is allowed. Otherwise the value must parse, and the text is rewritten in the
    ''' form's number format. Under the explicit friction model or the Hazen-Williams model, the
    ''' value must be above zero. Under any other model, zero is allowed but a negative value is
    ''' rejected. The model-specific checks come first so their messages take priority over the
    ''' general negative-value message.
    ''' </summary>
    Private Sub TXT_Friction_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Friction.Leave
        Dim TestSingle As Single
        Dim strMsg As String

        With TXT_Friction
            If Len(.Text) = 0 Then Exit Sub
            If Not Single.TryParse(.Text, TestSingle) Then
                strMsg = "Only real numbers are allowed for pipe roughness values. Please enter a new roughness."
                TXT_Friction_Leave_Error(strMsg, TestSingle)
                Exit Sub
            End If
            .Text = ToSTR(CSingle(.Text, False, False))
            ' TestSingle still holds the value parsed before the text was rewritten. The
            ' comparison is made with late binding on the selected item's Value.
            If (TestSingle <= 0) And (CMB_FrictionType.SelectedItem.Value = frictionModels.frictionExplicit) Then
                strMsg = "Negative or zero friction factor values are not accepted. Please enter a new friction factor that has a positive value."
                TXT_Friction_Leave_Error(strMsg, TestSingle)
                Exit Sub
            End If
            If (TestSingle <= 0) And (CMB_FrictionType.SelectedItem.Value = frictionModels.frictionHW) Then
                strMsg = "Negative or zero Hazen-Williams factors factor values are not accepted. Please enter a new Hazen-Williams factor that has a positive value."
                TXT_Friction_Leave_Error(strMsg, TestSingle)
                Exit Sub
            End If
            If TestSingle < 0 Then
                strMsg = "Negative roughness values are not physically meaningful. Please select a new roughness value."
                TXT_Friction_Leave_Error(strMsg, TestSingle)
                Exit Sub
            End If
        End With

    End Sub

    ''' <summary>
    ''' Shows the message and then offers a replacement value. A negative input is replaced by its
    ''' absolute value, so -0.002 becomes 0.002. Zero is cleared, and so is text that would not
    ''' parse, since a failed TryParse leaves TestSingle at 0. The text is selected so that typing
    ''' replaces it, and CloseFormFlag is left False.
    ''' </summary>
    Private Sub TXT_Friction_Leave_Error(ByVal msg As String, ByRef TestSingle As Single)

        ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        With TXT_Friction
            If TestSingle < 0 Then
                .Text = ToSTR(-TestSingle)
            Else
                .Text = ""
            End If

            ' Focus is returned only to a box that is enabled and visible.
            If .Enabled = True And .Visible Then .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        CloseFormFlag = False
    End Sub

    Private Sub TXT_InnerDiameter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InnerDiameter.TextChanged

        Dim sngAddLoss As Single
        Dim sngDia As Single
        Dim strUnits As String
        Dim sngDiaFeet As Single

        ' Skipped while loading, for empty text, and for non-positive diameters.
        If LoadFlag Then Exit Sub
        If Len(TXT_InnerDiameter.Text) = 0 Then Exit Sub

        sngDia = CSingle(TXT_InnerDiameter.Text, False, False)
        If sngDia <= 0.0# Then
            Exit Sub
        Else 'Update InnerDiameter
            strUnits = CMB_InnerDiameterUnits.Text.Trim
            ' Multiplies by the factor from Convert_To_Feet and divides by 0.08333333 (one
            ' twelfth), which is the same as multiplying by 12.
            sngDiaFeet = CSng(Convert_To_Feet(strUnits) * sngDia / 0.08333333)
            ' For example, if f_t returned 0.015, then 1.5 + 14 × 0.015 = 1.71, which the "Fixed"
            ' format shows with two decimals as "1.71".
            sngAddLoss = 1.5 + 14 * f_t(sngDiaFeet)
            TXT_AddLoss.Text = Format(sngAddLoss, "Fixed")
        End If

    End Sub

    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        ' Runs on every keystroke and only stores the value. The graph is redrawn when the update
        ' button is clicked.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        ' Marks the dialog as cancelled. It restores the design alerts saved for the current
        ' junction, when there is one, before closing.
        Cancelled = True
        Me.DialogResult = DialogResult.Cancel
        SuppressClearOutput = False
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Me.Close()

    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click

        ChangeJctIcon(IMG_Icon, FormJctObj)

    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' Clears the notes and refreshes the notes tab marker to match the now-empty text.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click

        ' Errors are trapped only in EXE_Mode. Otherwise they reach the caller.
        If EXE_Mode Then On Error GoTo BTN_Constants_Click_Error

        Dim response As DialogResult

        ' The custom list is checked only when the form is not loading. Flashing stops before the
        ' curve-fit dialog opens modally, filled with this form's data.
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)

        ButtonFlash(False)
        Dim FRM_Curve As New CurveFitConfigurationForm
        FRM_Curve.ShowJctData(Me, False)
        response = FRM_Curve.ShowDialog(Me)
        Me.BringToFront()

        If response <> DialogResult.OK Then
            ' When the dialog is not accepted, a temporary raw-data object with index 0 and no
            ' data points is dropped. The dialog is disposed on both paths.
            With TempRawDataObj
                If (.TempObjIndex = 0) And (.NumDataPoints = 0) Then
                    TempRawDataObj = Nothing
                End If
            End With
            DisposeControls(FRM_Curve)
            Exit Sub
        End If

        ' Accepted data is copied back, the loss controls are arranged for mode 1, the curve is
        ' redrawn, and the graph tab is shown.
        FRM_Curve.XferJctDataFromForm(Me)
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        Me.TAB_Curve.SelectedTab = Me.TAB_Curve_Graph
        DisposeControls(FRM_Curve)
        Exit Sub

BTN_Constants_Click_Error:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Me.Text)
        ' Resume Next carries on with the statement after the one that failed, so the handler does
        ' not stop at the error.
        Resume Next

    End Sub

    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick

        Dim Button As Button

        ' When tab index 1 is selected, the heat-rate constants button flashes. Otherwise the
        ' constants button flashes.
        If TAB_Specs.SelectedIndex = 1 Then
            'select first tab for heat rate
            Button = BTN_HeatRateConstants
        Else
            Button = BTN_Constants
        End If

        With Button
            ' Nothing changes while the button is hidden or disabled, or while the form loads. The
            ' timer keeps running through these times.
            If (.Visible = True) And (.Enabled = True) And LoadFlag = False Then
                ' The count rises only when the color turns to FlashColor. With NumFlashes = 3,
                ' six ticks alternate the colors, and the seventh tick resets the color and stops
                ' the timer. At 250 ms per tick this takes 1.75 s.
                If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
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
    ''' Does nothing when NumFlashes is 0. Passing True starts the 250 ms timer only if it is
    ''' stopped. Any other call stops the timer and restores the color of both buttons, so passing
    ''' True while the timer is running also stops it.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)

        If COMPDATA.GeneralPref.NumFlashes = 0 Then Exit Sub
        ButtonFlashCount = 0

        With TIM_ButtonFlash
            If State = True And Not .Enabled Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                BTN_Constants.BackColor = SystemColors.Control
                BTN_HeatRateConstants.BackColor = SystemColors.Control
            End If
        End With

    End Sub

    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ' Flashing stops as soon as focus leaves the constants button.
        ButtonFlash(False)
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(524)
    End Sub

    ''' <summary>
    ''' Jumps to another junction or pipe after the current data is unloaded. If unloading fails,
    ''' the pending targets are cleared and the form stays. With no pending target, the Find dialog
    ''' asks for one. Otherwise the pending target is loaded into Find, and the pipe target takes
    ''' precedence.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim intOldJct As Integer
        Dim Find As New FindFrm

        If EXE_Mode Then On Error GoTo BTN_Jump_Click_err

        'first clean data from current form
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Find.Dispose()
            Exit Sub
        End If

        'new form pointers
        intOldJct = CurrentJctIndex

        'get jump index
        If (JumpToPipeIndex = 0) And (JumpToJctIndex = 0) Then
            ' The user picks the target here. When this branch is skipped, Find is never shown and
            ' its DialogResult stays None, so only the same-junction test below can stop the jump.
            Find.ShowJump(Me)
            Find.ShowDialog(Me)
        Else
            If JumpToPipeIndex > 0 Then
                Find.JumpToPipeIndex = JumpToPipeIndex
                Find.JumpToJctIndex = 0
            ElseIf JumpToJctIndex > 0 Then
                Find.JumpToPipeIndex = 0
                Find.JumpToJctIndex = JumpToJctIndex
            End If
        End If

        'check that the jct is different...........................
        If (Find.DialogResult = DialogResult.Cancel) Or Find.JumpToJctIndex = intOldJct Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            Find.Dispose()
            Exit Sub
        End If

        'now it's time to search....................................
        If Find.JumpToJctIndex > 0 Then

            'new junction
            If GlobalMod.JctObj(Find.JumpToJctIndex).JctType = GlobalMod.JctObj(intOldJct).JctType Then

                'save previous form cost data
                SetFormObj()
                'Erase curves caches
                TempRawDataObj = Nothing
                TempHeatRawDataObj = Nothing

                ' display the next junction
                CurrentJctIndex = Find.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                Call New_JctLoad()

                'reset jct jump index
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else 'change form type
                'erase FormJctObj by reloading
                JumpToJctIndex = Find.JumpToJctIndex
                JumpToPipeIndex = Find.JumpToPipeIndex
                GlobalMod.FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                Find.Dispose()
                Me.DialogResult = DialogResult.OK
                Me.Close()
                Exit Sub
            End If
        Else
            'undefined pipe jump
            JumpToJctIndex = Find.JumpToJctIndex
            JumpToPipeIndex = Find.JumpToPipeIndex
            GlobalMod.FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' The pipe index is passed negated, while the junction selections above pass positive
            ' indexes.
            SelectObjectGraphics(0 - JumpToPipeIndex, False)
            Find.Dispose()
            Me.DialogResult = DialogResult.OK
            Me.Close()
            Exit Sub
        End If

        Find.Dispose()
        Exit Sub

BTN_Jump_Click_err:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Me.Text)
        Resume Next

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error GoTo BTN_OK_Click_Error
        ' The form stays open when UnloadJctData returns False.
        If UnloadJctData() = False Then Exit Sub

        Me.DialogResult = DialogResult.OK
        Me.Close()
        Exit Sub

BTN_OK_Click_Error:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Me.Text)
        Resume Next

    End Sub

    Private Sub BTN_HeatRateConstants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_HeatRateConstants.Leave
        ButtonFlash(False)
    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Loads the form from the custom junction entry at CustomIndex. Errors are trapped only in
    ''' EXE_Mode.
    ''' </summary>
    Friend Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)

        If EXE_Mode Then On Error GoTo ShowCustomJctEdit_Error

        LoadDataFromCustomObj(CustomIndex)
        Exit Sub

ShowCustomJctEdit_Error:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Me.Text)
        Resume Next

    End Sub

    ''' <summary>
    ''' Lets callers that hold the form as iCommonJunctionForm reach the Friend method.
    ''' </summary>
    Private Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
        Me.ShowCustomJctEdit(CustomIndex)
    End Sub

#End Region

    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim
            ' Icon 3 marks the Design Alerts tab when any alert is checked. Icon -1 removes the
            ' marker.
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
End Class
