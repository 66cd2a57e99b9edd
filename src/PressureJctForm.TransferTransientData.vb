' Turns the pressure junction form's controls into stored junction data and handles the dialog's
' buttons, keys and grid events. TransferTransientData copies two transient sets and their start
' events into FormJctObj.JPresKnown, and DataOnCloseOK checks the entered values. Navigation runs
' through JumpToJctIndex and JumpToPipeIndex, which F5, a grid double-click or BTN_Jump_Click fill
' in; BTN_Jump_Click then moves to another item or closes the form. Same As copying uses JctObj(0)
' as a scratch junction. LoadFlag is set while controls are being filled from code, so change
' handlers that check it do nothing.
Option Compare Text
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
#End Region

Partial Friend Class PressureJctForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iCommonJunctionTransientform

    ''' <summary>
    ''' Does nothing when XTSEnabled is False. Otherwise it writes transient sets 0 and 1, the value
    ''' and start modes, the Y units and the event definitions into JPresKnown, in that order,
    ''' because later steps read the modes set earlier.
    ''' </summary>
    Private Sub TransferTransientData()
        If XTSEnabled = False Then
            Exit Sub
        End If

        With FormJctObj.JPresKnown
            Dim SetIndex As Integer = 0
            Do
                ' Each set is cleared and then refilled from its own grid: set 0 from the
                ' first-transient grid and set 1 from the second.
                .ClearAllTransientData(SetIndex, False, 1)
                Select Case SetIndex
                    Case 0
                        .RS(SetIndex).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                        ' CBool on a CheckState gives False only for Unchecked (0). Checked (1)
                        ' and Indeterminate (2) both give True.
                        .RepeatTransient(SetIndex) = CBool(CHK_RepeatTransient_FirstTransient.CheckState)
                    Case 1
                        .RS(SetIndex).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                        .RepeatTransient(SetIndex) = CBool(CHK_RepeatTransient_SecondTransient.CheckState)
                End Select
                SetIndex = SetIndex + 1
            Loop While SetIndex <= 1

            ' 0 means absolute values and 1 means relative. If neither option is checked,
            ' PctDependentValues keeps its earlier value.
            If OPT_AbsoluteTransient_Absolute.Checked Then
                .PctDependentValues = 0
            ElseIf OPT_AbsoluteTransient_Relative.Checked Then
                .PctDependentValues = 1
            End If

            ' The AbsoluteTime codes are ordered so the loop below can compare them. Time (0)
            ' writes no event, Single (1) writes event 0 only, and DualCyclic (2) or
            ' DualSequential (3) write both events.
            If OPT_StartTransient_Time.Checked Then
                .AbsoluteTime = 0
            ElseIf OPT_StartTransient_Single.Checked Then
                .AbsoluteTime = 1
            ElseIf OPT_StartTransient_DualCyclic.Checked Then
                .AbsoluteTime = 2
            ElseIf OPT_StartTransient_DualSequential.Checked Then
                .AbsoluteTime = 3
            End If
            
            ' This depends on PctDependentValues being set just above. Absolute values give both
            ' sets the pressure combo's unit text, and relative values give both "Percent".
            If .PctDependentValues = 0 Then
                .RS(0).YUnits(1) = CMB_PressureUnits.Text
                .RS(1).YUnits(1) = CMB_PressureUnits.Text
            Else
                .RS(0).YUnits(1) = "Percent"
                .RS(1).YUnits(1) = "Percent"
            End If

            ' SetIndex is reused here and starts again at 0. The For loop reads the event controls
            ' for each set.
            For SetIndex = 0 To 1
                Select Case SetIndex
                    Case 0
                        ' The first event is written only when a start mode other than Time is
                        ' chosen. If it is not written, the stored event fields keep their earlier
                        ' contents.
                        If .AbsoluteTime >= 1 Then
                            .EventParameter(SetIndex) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                            ' A parameter value of 31 takes its own branch. EventValue is left
                            ' unchanged, units become "sec", and the location and object fields
                            ' get the fixed values 0, 0, -1 and -1.
                            If .EventParameter(SetIndex) = 31 Then
                                ' The control kept in the tab frame's Tag supplies the operator.
                                ' Its current ID loses its first character and is converted to an
                                ' integer, so an ID of "A7" stores 7. If Tag holds a control of
                                ' another type, the CType cast throws.
                                .EventOperator(SetIndex) = CInteger(CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1), False)
                                .EventValueUnits(SetIndex) = "sec"
                                .EventFirstLocation(SetIndex) = 0
                                .EventFirstObject(SetIndex) = 0
                                .EventSecondLocation(SetIndex) = -1
                                .EventSecondObject(SetIndex) = -1
                            Else
                                .EventOperator(SetIndex) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                                ' An empty value box stores 0 with units "None". Otherwise the
                                ' text is converted with CSingle and the trimmed unit text is
                                ' stored.
                                If Not String.IsNullOrEmpty(TXT_EventValue_FirstEvent.Text) Then
                                    .EventValue(SetIndex) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                                    .EventValueUnits(SetIndex) = CMB_EventValueUnits_FirstEvent.Text.Trim
                                Else
                                    .EventValue(SetIndex) = 0.0#
                                    .EventValueUnits(SetIndex) = "None"
                                End If
                                ' Each location or object is written only when its combo has a
                                ' selection (SelectedIndex >= 0). With no selection, the value
                                ' already stored stays in place.
                                If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then
                                    .EventFirstLocation(SetIndex) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then
                                    .EventFirstObject(SetIndex) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then
                                    .EventSecondLocation(SetIndex) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then
                                    .EventSecondObject(SetIndex) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue
                                End If
                            End If
                        End If
                    Case 1
                        ' The second event needs AbsoluteTime of 2 or more, meaning DualCyclic or
                        ' DualSequential. Apart from that it copies the first-event logic, using
                        ' the SecondEvent controls.
                        If .AbsoluteTime >= 2 Then
                            .EventParameter(SetIndex) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                            If .EventParameter(SetIndex) = 31 Then
                                .EventOperator(SetIndex) = CInteger(CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1), False)
                                .EventValueUnits(SetIndex) = "sec"
                                .EventFirstLocation(SetIndex) = 0
                                .EventFirstObject(SetIndex) = 0
                                .EventSecondLocation(SetIndex) = -1
                                .EventSecondObject(SetIndex) = -1
                            Else
                                .EventOperator(SetIndex) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                                If Not String.IsNullOrEmpty(TXT_EventValue_SecondEvent.Text) Then
                                    .EventValue(SetIndex) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                                    .EventValueUnits(SetIndex) = CMB_EventValueUnits_SecondEvent.Text.Trim
                                Else
                                    .EventValue(SetIndex) = 0.0#
                                    .EventValueUnits(SetIndex) = "None"
                                End If
                                If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then
                                    .EventFirstLocation(SetIndex) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then
                                    .EventFirstObject(SetIndex) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then
                                    .EventSecondLocation(SetIndex) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                                End If
                                If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then
                                    .EventSecondObject(SetIndex) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                                End If
                            End If
                        End If
                End Select
            Next SetIndex

            ' Global edit usage skips this step. In other usages, a positive
            ' TransientSpecialCondition is reset to 0 when both sets have no data points. For
            ' example, 2 with 0 and 0 points becomes 0, while 2 with 0 and 5 points stays 2.
            Select Case mvarFormUsage
                Case specwinUsageEnum.specwinUsageGlobalEdit
                Case Else
                    If .TransientSpecialCondition > 0 Then
                        If .RS(0).NumDataPoints = 0 And .RS(1).NumDataPoints = 0 Then
                            .TransientSpecialCondition = 0
                        End If
                    End If
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Sets the pipe-count message. With no pipes, the message shows only while highlighting is on
    ''' (HighlightOn -1 gives True). A static pressure with more than one pipe always shows its
    ''' message. Otherwise the label is hidden.
    ''' </summary>
    Private Sub SetStaticPropMessage()
        ' Errors are skipped with On Error Resume Next only when EXE_Mode is set; otherwise they
        ' propagate to the caller. Many handlers below follow this same pattern.
        If EXE_Mode Then On Error Resume Next
        If FormJctObj.NumberOfPipes = 0 Then
            LBL_NeededPipes.Text = "At least one connecting pipe is needed."
            LBL_NeededPipes.Visible = CBool(HighlightOn)
        ElseIf (OPT_Stagnation_Static.Checked And FormJctObj.NumberOfPipes > 1) Then
            LBL_NeededPipes.Text = "Only one connecting pipe is allowed when the assigned pressure is static."
            LBL_NeededPipes.Visible = True
        Else
            LBL_NeededPipes.Visible = False
        End If
    End Sub

    Private Sub GRD_PipeData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.AfterEdit
        ' Clears the row and column focus tracking once a grid edit finishes.
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    Private Sub GRD_PipeData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.BeforeEdit
        ' Columns 0 and 1 are read-only. Any edit started there is cancelled and the focus
        ' tracking is cleared.
        If eventArgs.Col < 2 Then
            ColOnFocus = 0
            RowOnFocus = 0
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancelled and DialogResult Cancel are set before the form closes. Saved design alerts
        ' are restored only for a real junction index above 0.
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
        TXT_Notes.Text = ""
        ' Runs after clearing and on leaving the notes box, so the notes tab always matches the
        ' current text.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Dialog.Get_Help(535)
    End Sub

    ''' <summary>
    ''' First saves the form data with UnloadJctData; if that fails, any pending jump is dropped and
    ''' the form stays open. The find dialog appears only when no jump is pending. Otherwise FindFrm
    ''' is given the pending pipe or junction index and is never shown, so its DialogResult keeps
    ''' its default.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim FindFrm As FindFrm = New FindFrm
        Dim OldJctIndex As Integer

        If EXE_Mode Then On Error Resume Next
        If UnloadJctData() = False Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            FindFrm.Dispose()
            Exit Sub
        End If
        OldJctIndex = CurrentJctIndex
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            FindFrm.ShowJump(Me)
            FindFrm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            FindFrm.JumpToPipeIndex = JumpToPipeIndex
            FindFrm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindFrm.JumpToPipeIndex = 0
            FindFrm.JumpToJctIndex = JumpToJctIndex
        End If

        ' No move happens if the dialog was cancelled or the target is the current junction. The
        ' pending indices are cleared and Cancel is disabled, because UnloadJctData has already
        ' succeeded above.
        If FindFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or FindFrm.JumpToJctIndex = OldJctIndex Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        Else
            If FindFrm.JumpToJctIndex > 0 Then
                ' A target of the same junction type is loaded into this open form, and the
                ' pending indices are cleared. A different type closes the form with OK and leaves
                ' JumpToJctIndex and JumpToPipeIndex set.
                If JctObj(FindFrm.JumpToJctIndex).JctType = JctObj(OldJctIndex).JctType Then
                    ' SetFormObj runs while CurrentJctIndex still points to the old junction. The
                    ' new index is assigned after it.
                    Call SetFormObj()
                    CurrentJctIndex = FindFrm.JumpToJctIndex
                    FORMInput.JumpToJctIndex = CurrentJctIndex
                    SelectObjectGraphics(CurrentJctIndex, False)
                    Call New_JctLoad()
                    JumpToPipeIndex = 0
                    JumpToJctIndex = 0
                Else
                    JumpToJctIndex = FindFrm.JumpToJctIndex
                    JumpToPipeIndex = FindFrm.JumpToPipeIndex
                    FORMInput.JumpToJctIndex = JumpToJctIndex
                    SelectObjectGraphics(JumpToJctIndex, False)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                JumpToJctIndex = FindFrm.JumpToJctIndex
                JumpToPipeIndex = FindFrm.JumpToPipeIndex
                FORMInput.JumpToPipeIndex = JumpToPipeIndex
                ' Pipes are passed to SelectObjectGraphics as negative indices and junctions as
                ' positive ones. For example, pipe 7 is passed as -7.
                SelectObjectGraphics(-JumpToPipeIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If

        FindFrm.Dispose()
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next
        ' The form closes with OK only when UnloadJctData returns True.
        If UnloadJctData() = False Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements iCommonJunctionForm.cShowCustomJctEdit
        If EXE_Mode Then On Error Resume Next
        Call LoadDataFromCustomObj(CustomIndex)
    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        ' Nothing happens for "(None)", for no selection, or while LoadFlag is set. LoadFlag is
        ' then set so that handlers which check it ignore control changes made during the custom
        ' load.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        If LoadFlag Then Exit Sub
        LoadFlag = True
        Dim SelectedIndex As Integer = GetCustomCompIndex(CMB_CustomList.Text)
        ' An index of 0 or less means the name was not found. LoadFlag is cleared again before
        ' leaving.
        If SelectedIndex <= 0 Then
            ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            LoadFlag = False
            Exit Sub
        End If
        Call LoadDataFromCustomObj(SelectedIndex)
    End Sub

    Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Marking every keypress as handled blocks typing, so the combo changes only by picking
        ' from the list.
        e.Handled = True
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim OtherJctIndex As Integer
        Dim OtherJctTag As Integer

        If EXE_Mode Then On Error Resume Next
        If LoadFlag Then Exit Sub
        If String.IsNullOrEmpty(CMB_SameAs.Text) Then Exit Sub

        ' The "Parent Junction Data" entry at index 0 copies parent data with tag 0. Any other
        ' entry copies from the chosen junction, and picking the current junction itself does
        ' nothing.
        If CMB_SameAs.Text = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            Me.CopyOtherJct(OtherJctIndex, 0, True)
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            OtherJctTag = JctObj(OtherJctIndex).Number
            If OtherJctIndex = CurrentJctIndex Then Exit Sub
            Me.CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If

        ' Resetting to -1 lets the same entry be picked again. This raises the handler once more,
        ' but that call stops at the empty-text check.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' JctObj(0) serves as scratch. The form's edits are copied into it, the Same As dialog runs
    ''' with the other junction's tag and index, and the scratch is copied back into FormJctObj
    ''' before the controls are reloaded.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, _
                                ByRef OtherJctTag As Integer, _
                                ByRef CopyParentData As Boolean)
        Dim SameAsForm As PipeSameAsForm

        If EXE_Mode Then On Error Resume Next
        ' An index of 0 means there is nothing to copy. Copying parent data also needs a real
        ' current junction.
        If OtherJctIndex = 0 Then Exit Sub
        If CopyParentData Then
            If CurrentJctIndex = 0 Then Exit Sub
        End If
        ' The scratch is rebuilt whenever an existing junction is being edited or none exists yet.
        ' When CurrentJctIndex is 0, an existing JctObj(0) is reused.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(4)
        End If
        ' The controls are transferred into FormJctObj first, so unsaved edits are part of the
        ' snapshot copied into the scratch.
        Call Transfer_PressureJct_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, 1)

        SameAsForm = New PipeSameAsForm

        With SameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel, FormJctObj is left as it was, and the scratch is released only when
            ' editing an existing junction.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                Exit Sub
            End If
        End With
        SameAsForm = Nothing

        FormJctObj.CopyMeFrom(JctObj(0), 5)

        ' Setting LoadFlag during the reload stops the SameAs and CustomList handlers from
        ' reacting to control changes made by code.
        LoadFlag = True
        Call Load_PressureJctData()
        LoadFlag = False

        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Returns -1 when every check passes and 0 when any check sets ErrorDetected. It also returns
    ''' 0 when CloseFormFlag, set True at the start, is False after the checks.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        Dim ErrorDetected As Boolean
        If EXE_Mode Then On Error Resume Next
        DataOnCloseOK = -1

        CloseFormFlag = True

        'Verify that junction number is OK 
        If CurrentJctIndex > 0 Then
            ' This applies only to existing junctions. An empty number box gets the stored
            ' junction number back, and a filled box is checked with ChkJctNum.
            If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                Call ChkJctNum(Me, ErrorDetected)
            End If
        End If


        Call CheckSpecWinPressure(TXT_Pressure, CMB_PressureUnits, "junction pressure", ErrorDetected, True)
        ' The heat field is checked as a temperature or an enthalpy, depending on the chosen
        ' option. If neither option is checked, the field is not checked.
        If OPT_HeatType_Temperature.Checked Then
            Call CheckSpecWinTemperature(TXT_Temperature, CMB_TemperatureUnits, ErrorDetected)
        ElseIf OPT_HeatType_Enthalpy.Checked Then
            Call CheckSpecWinEnthalpy(TXT_Temperature, CMB_TemperatureUnits, ErrorDetected)
        End If
        ' Design Factor and CdA go through the same magnitude check with the same bound arguments.
        ' Each can set ErrorDetected.
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0#, 1, 0.0#, 2, ErrorDetected, False)
        CheckParameterMagnitude(TXT_CdA, "CdA", 0.0#, 1, 0.0#, 2, ErrorDetected, False)
        If Not CloseFormFlag Then ErrorDetected = True


        If ErrorDetected Then DataOnCloseOK = 0

    End Function

    ''' <summary>
    ''' Transfers the controls into FormJctObj first, so the list of undefined items reflects the
    ''' current edits.
    ''' </summary>
    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next
        Call Transfer_PressureJct_Data(False)
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub
    ''' <summary>
    ''' Column widths are fixed, and each column's left edge is the previous left plus its width
    ''' plus 15. GridLeft(1) is GridLeft(0)+615, and GridLeft(4) is GridLeft(0)+3060.
    ''' </summary>
    Private Sub DimGrid()
        If EXE_Mode Then On Error Resume Next
        GridWidth(0) = 600
        GridWidth(1) = 500
        GridWidth(2) = 900
        GridWidth(3) = 1000
        GridWidth(4) = 1300
        GridLeft(0) = GRD_PipeData.Left * 15
        GridLeft(1) = GridLeft(0) + GridWidth(0) + 15
        GridLeft(2) = GridLeft(1) + GridWidth(1) + 15
        GridLeft(3) = GridLeft(2) + GridWidth(2) + 15
        GridLeft(4) = GridLeft(3) + GridWidth(3) + 15
    End Sub

    Private Sub PressureJctForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double-click on the form acts like F2 and toggles highlighting.
        Call PressureJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The label and size combo are enabled only when the default-size box is unchecked.
        ' Unchecking it also selects the workspace's size index, and any exception from that is
        ' ignored.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception
                'do nothing
            End Try
        End If

    End Sub

    Private Sub PressureJctForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim LightBackColor As System.Drawing.Color
        Dim LightLabelColor As System.Drawing.Color

        If KeyCode = System.Windows.Forms.Keys.F2 Then
            ' Not on the integer flips between 0 and -1 (Not 0 = -1). The main menu's highlight
            ' option is called whenever the new state differs from ParameterData.Highlight.
            HighlightOn = Not HighlightOn
            If HighlightOn <> ParameterData.Highlight Then
                FORMMDI.MNU_OptionsHighlight(True)
            End If
            If HighlightOn = -1 Then
                LightBackColor = GetHighlightColor()
                LightLabelColor = LightBackColor
                LBL_NeededPipes.BackColor = LightLabelColor
                ' Event value boxes are highlighted only for their start mode: the first for
                ' Single and the second for DualCyclic. Turning highlighting off resets both
                ' boxes.
                If OPT_StartTransient_Single.Checked Then
                    TXT_EventValue_FirstEvent.BackColor = LightBackColor
                End If
                If OPT_StartTransient_DualCyclic.Checked Then
                    TXT_EventValue_SecondEvent.BackColor = LightBackColor
                End If

            Else
                LightBackColor = System.Drawing.SystemColors.Window
                LightLabelColor = System.Drawing.SystemColors.Control
                TXT_EventValue_FirstEvent.BackColor = LightBackColor
                TXT_EventValue_SecondEvent.BackColor = LightBackColor
            End If
            ' The pipe message is recomputed because its zero-pipe visibility depends on
            ' HighlightOn. The temperature box is coloured only when heat transfer is modeled.
            SetStaticPropMessage()
            TXT_Elevation.BackColor = LightBackColor
            TXT_Pressure.BackColor = LightBackColor
            If IsHeatTransferModeled() Then
                TXT_Temperature.BackColor = LightBackColor
            End If
            LBL_NeededPipes.BackColor = LightLabelColor
            CMB_Fluid.BackColor = LightBackColor
        ElseIf (eventArgs.Modifiers = System.Windows.Forms.Keys.Control) And (eventArgs.KeyCode = System.Windows.Forms.Keys.K) Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F5 Then
            ' F5 works only with more than one junction and when the usage allows jumping. Ctrl
            ' negates the current index, and Shift passes True to FindNextJct. The result becomes
            ' a pending jump, so BTN_Jump_Click moves without showing the find dialog.
            If MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                Select Case eventArgs.Modifiers
                    Case Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                    Case Keys.Shift
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                    Case Keys.Control + Keys.Shift
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                    Case Else
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                End Select

                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                KeyCode = 0
            End If
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 does the same as the Help button.
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If

    End Sub

    Private Sub SetupFormBeforeLoad()
        ' Resets the cancel state and pending jumps before SetFormObj and New_JctLoad run. The
        ' grid is sized after loading, once its contents are in place.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        SetFormObj()

        Call SetTabIconImages()

        TAB_Specs.ImageList = TabIcons
        ArrangeForm()
        New_JctLoad()
        'Use SizeGridGeneric to set font sizes and set width according to 
        'new font size. 
        SizeGridGeneric(GRD_PipeData, 10, 0, False, False)
    End Sub

    Private Sub GRD_PipeData_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.DoubleClick
        Dim PipeTag As Integer

        ' Works only for an existing junction, and only when GridLeftShow falls within column 0's
        ' width. The row's RowData holds a pipe tag, and a tag of 0 is ignored. A nonzero tag
        ' becomes a pending pipe jump.
        If CurrentJctIndex = 0 Then Exit Sub

        If GridLeftShow <= GRD_PipeData.ColWidth(0) Then
            With GRD_PipeData
                PipeTag = .RowData(.Row)
            End With
            If PipeTag <> 0 Then
                JumpToPipeIndex = PipeIndexFromTag(PipeTag)
                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub GRD_PipeData_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PipeData.KeyDownEdit

    End Sub

    Private Sub GRD_PipeData_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseDown
        ' A right-click in column 0, below the header row, on an existing junction shows the popup
        ' for the pipe under the cursor. Any exception is ignored. Releasing the right button
        ' hides the popup again.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                If eventArgs.X < GRD_PipeData.ColWidth(0) And eventArgs.Y > GRD_PipeData.RowHeight(0) And CurrentJctIndex > 0 Then

                    globalToolTipShow(objtypesEnum.objtypePipe, GridPipeNumber(GRD_PipeData, eventArgs.Y), GRD_PipeData, PopUpConstants.popupSelectData, False)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub GRD_PipeData_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseUp
        If EXE_Mode Then On Error Resume Next
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub GRD_PipeData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeData.ValidateEdit
        Dim msg As String
        With GRD_PipeData
            ' An empty entry becomes "0". Non-numeric text is rejected with a message. Negative
            ' numbers are rejected only in columns 2 and 3, so "-1" is accepted in column 4 but
            ' refused in column 2.
            If String.IsNullOrEmpty(.EditText) Then
                .EditText = "0"
            ElseIf Not VB.IsNumeric(.EditText) Then
                msg = "Only real numbers are allowed for loss factors. Please enter a new loss factor."
                ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
                Exit Sub
            Else
                If CSingle(.EditText, False, False) < 0 And (eventArgs.Col = 2 Or _
                   eventArgs.Col = 3) Then
                    msg = "Loss factors cannot be negative. Please enter a new loss factor."
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
        End With

        eventArgs.Cancel = False

    End Sub


End Class
