' Event handlers for an orifice junction editing form. They open a curve-fit dialog and flash its
' button on a timer, jump to another junction or pipe, and copy data from another junction or a
' custom type. They also recompute area ratios against the connected pipes and validate inputs
' before an OK close. LoadFlag is the shared guard that several handlers test so they stay idle
' while data is being loaded. UnloadJctData must succeed before either OK or a jump closes the
' form. FindAreaDimensions stores the pipe areas in form fields that the flow-area units handler
' later compares against.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iSpecWinOptimization

#Region "Event Handlers"
    ''' <summary>
    ''' Stops any flashing and opens the curve-fit dialog preloaded with this form's junction data.
    ''' On OK it copies the results back, rearranges the loss controls and redraws the curve graph.
    ''' </summary>
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click

        ' In EXE_Mode any runtime error moves on to the next statement, so the handler always
        ' reaches its dialog disposal.
        If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        ButtonFlash(False)

        Dim AnotherFrm As New CurveFitConfigurationForm
        AnotherFrm.ShowJctData(Me, False)
        Dim Result As System.Windows.Forms.DialogResult = AnotherFrm.ShowDialog(Me)
        Me.BringToFront()
        Select Case Result
            Case Windows.Forms.DialogResult.OK
                AnotherFrm.XferJctDataFromForm(Me)
                LossControlArrangement(CType(Me, iCommonJunctionForm), 1)
                DisplaySpecWinCurveData(Me, FormJctObj, 0)
                TAB_Curve.SelectedTab = TAB_Curve_Graph

            Case Else
                ' On cancel, a temporary raw data set whose index and point count are both zero
                ' holds nothing, so it is dropped. A set with any points is kept.
                If TempRawDataObj.TempObjIndex = 0 And _
                 TempRawDataObj.NumDataPoints = 0 Then TempRawDataObj = Nothing

        End Select

        DisposeControls(AnotherFrm)
    End Sub
    ''' <summary>
    ''' Each tick swaps between Control and FlashColor, counting only swaps to FlashColor. With
    ''' NumFlashes = 3, ticks 1, 3 and 5 flash, ticks 2 and 4 restore, and tick 6 resets the count,
    ''' stops the timer and restores the colour. While the button is hidden or disabled, or LoadFlag
    ''' is set, ticks change nothing but the timer keeps running.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        Dim TheButton As System.Windows.Forms.Button = BTN_Constants
        With TheButton
            If .Visible And .Enabled Then
                If Not LoadFlag Then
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
            End If
        End With
    End Sub
    ''' <summary>
    ''' State True starts the timer only if it is not already running. Every other call stops it and
    ''' restores the button colour. When NumFlashes is zero it returns before touching the count,
    ''' the timer or the colour.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)

        If GeneralPref.NumFlashes = 0 Then Exit Sub

        ButtonFlashCount = 0
        With TIM_ButtonFlash
            If State And Not .Enabled Then
                ' Each tick is one half of a flash, so one flash takes 500 ms.
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                BTN_Constants.BackColor = System.Drawing.SystemColors.Control
            End If
        End With
    End Sub
    ''' <summary>
    ''' Leaving the button cancels the flash.
    ''' </summary>
    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ButtonFlash(False)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(530)
    End Sub
    ''' <summary>
    ''' The target comes either from a pending JumpToJctIndex or JumpToPipeIndex (set by the F5
    ''' handler) or from the find dialog. A junction of the same type is reloaded into this form. A
    ''' junction of another type, or a pipe, closes the form with OK and leaves the jump indices
    ''' set.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        ' Not good design.  This routine can be RE-ENTERED which is bad.

        Dim SourceJctIndex As Integer
        Dim AnotherFrm As New FindFrm

        If EXE_Mode Then On Error Resume Next

        ' If the current entries cannot be saved, the jump is abandoned and any pending target is
        ' cleared.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            DisposeControls(AnotherFrm)
            Exit Sub
        End If

        ' The source index is kept to detect a jump to itself and to compare junction types.
        SourceJctIndex = CurrentJctIndex

        ' The dialog appears only when nothing is pending. Otherwise the pending target is copied
        ' into the find form, so the code below reads the target from one place on every path.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            ' Show the search form modally, then GET TARGET of the jump

            AnotherFrm.ShowJump(Me)
            AnotherFrm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            AnotherFrm.JumpToPipeIndex = JumpToPipeIndex
            AnotherFrm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            AnotherFrm.JumpToPipeIndex = 0
            AnotherFrm.JumpToJctIndex = JumpToJctIndex
        End If

        ' A cancelled dialog, or a jump to the junction already shown, ends here with all pending
        ' indices cleared.
        If AnotherFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or (AnotherFrm.JumpToJctIndex = SourceJctIndex) Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            DisposeControls(AnotherFrm)
            Exit Sub
        End If

        If AnotherFrm.JumpToJctIndex > 0 Then
            ' This form can display the target, so it is reloaded in place.
            If JctObj(AnotherFrm.JumpToJctIndex).JctType = JctObj(SourceJctIndex).JctType Then
                ' SetFormObj runs before CurrentJctIndex changes, so it still works on the source
                ' junction. New_JctLoad then loads the target.
                SetFormObj()
                TempRawDataObj = Nothing
                CurrentJctIndex = AnotherFrm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                ' The indices stay set so the form's caller can open the form matching the
                ' target's type.
                JumpToJctIndex = AnotherFrm.JumpToJctIndex
                JumpToPipeIndex = AnotherFrm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                MyBase.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            JumpToJctIndex = AnotherFrm.JumpToJctIndex
            JumpToPipeIndex = AnotherFrm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' The pipe index is passed to SelectObjectGraphics negated, whereas junction indices
            ' are passed as they are.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            MyBase.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        DisposeControls(AnotherFrm)
    End Sub
    ''' <summary>
    ''' The form closes only when UnloadJctData accepts the entries.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then Exit Sub
        MyBase.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
    ''' <summary>
    ''' Reads both area ratios from their labels and R/D from its text box. Returns 0 when either
    ''' ratio is zero or when neither the sharp nor the round type is checked.
    ''' </summary>
    Private Function Calculate_K() As Single

        If EXE_Mode Then On Error Resume Next

        Dim AreaRatioUpstream As Single
        Dim AreaRatioDownstream As Single
        Dim R_D As Single

        AreaRatioUpstream = CSingle(LBL_AreaRatioUpstream.Text, False, False)
        ' For an exit orifice the downstream ratio is set to a tiny nonzero value. This lets the
        ' zero test below pass while the loss function still sees a ratio near zero.
        If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
            AreaRatioDownstream = 1.0E-10
        Else
            AreaRatioDownstream = CSingle(LBL_AreaRatioDownstream.Text, False, False)
        End If
        R_D = CSingle(TXT_R_D.Text, False, False)

        Calculate_K = 0
        If AreaRatioUpstream = 0 Or AreaRatioDownstream = 0 Then Exit Function

        If OPT_OrificeType_Sharp.Checked Then
            Calculate_K = K_Orifice_SquareEdged(AreaRatioUpstream, AreaRatioDownstream, BaseAreaRatioSpecWindow(Me, Nothing, 0))
        ElseIf OPT_OrificeType_Round.Checked Then
            Calculate_K = K_Orifice_RoundEdge(AreaRatioUpstream, AreaRatioDownstream, R_D, BaseAreaRatioSpecWindow(Me, Nothing, 0))
        End If

    End Function
    ''' <summary>
    ''' Loads the chosen custom junction type, ignoring "(None)", an empty selection and calls made
    ''' during a load. With Option Compare Text the "(None)" test is case-insensitive.
    ''' </summary>
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next

        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        If LoadFlag Then Exit Sub
        ' LoadFlag is raised before the lookup and lowered here only when the lookup fails.
        LoadFlag = True

        Dim i As Integer = GetCustomCompIndex(Me.CMB_CustomList.Text)

        If i <= 0 Then
            ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            LoadFlag = False
            Exit Sub
        End If

        LoadDataFromCustomObj(i)

    End Sub

    ''' <summary>
    ''' The interface entry point skips the checks of the list handler and loads the given custom
    ''' index directly.
    ''' </summary>
    Friend Sub ShowCustomJctEdit(ByRef CustomIndex As Integer) Implements iCommonJunctionForm.cShowCustomJctEdit

        ' Called from iCommonJunctionForm interface...
        If EXE_Mode Then On Error Resume Next

        LoadDataFromCustomObj(CustomIndex)

    End Sub
    ''' <summary>
    ''' Recomputes the flow area in square feet from either an area or a diameter entry, then checks
    ''' it against the stored pipe areas. For a diameter entry with a factor of 1 and an entry of 2,
    ''' the area is 4·π/4 ≈ 3.1416. Against an upstream pipe area of 6.2832 the label shows 0.50000.
    ''' </summary>
    Private Sub CMB_FlowAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowAreaUnits.SelectedIndexChanged
        Dim Found As Boolean = False
        Dim SsMsg As String
        Dim NewArea As Single

        ' Chk for customization
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        If CMB_FlowAreaUnits.SelectedItem Is Nothing Then Exit Sub

        If OPT_FlowAreaType_Area.Checked Then
            NewArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
        ElseIf OPT_FlowAreaType_Diameter.Checked Then
            NewArea = Convert_To_Feet(CMB_FlowAreaUnits.Text) ^ 2 * CSingle(TXT_FlowArea.Text, False, False) ^ 2 * 3.1415927 / 4
        End If

        ' A pipe area of zero leaves that ratio label untouched and skips the size check.
        If UpstreamPipeArea > 0 Then
            If NewArea > UpstreamPipeArea Then
                SsMsg = "Orifice area cannot be larger than the upstream pipe area."
                LBL_AreaRatioUpstream.Text = "0.00000"
                Found = True
            Else
                LBL_AreaRatioUpstream.Text = Format(NewArea / UpstreamPipeArea, "0.00000")
            End If
        End If

        ' After an upstream failure the downstream check is skipped, so only one message is shown.
        If Not Found Then
            If DownstreamPipeArea > 0 Then
                If NewArea > DownstreamPipeArea Then
                    SsMsg = "Orifice area cannot be larger than the downstream pipe area."
                    LBL_AreaRatioDownstream.Text = "0.00000"
                    Found = True
                Else
                    LBL_AreaRatioDownstream.Text = Format(NewArea / DownstreamPipeArea, "0.00000")
                End If
            End If
        End If

        ' For non-user orifice types, the loss and flow area entries are cleared. Clearing
        ' CloseFormFlag then makes DataOnCloseOK report failure.
        If Found Then
            If Not OPT_OrificeType_User.Checked Then
                TXT_Loss.Text = ""
                TXT_FlowArea.Text = ""
            End If
            ShowMessage(SsMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            CloseFormFlag = False
        Else
            UpdateLossValue()
        End If

    End Sub
    ''' <summary>
    ''' Typed keys are swallowed, so the list can only be changed by selecting an item.
    ''' </summary>
    Private Sub CMB_SameAs_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        e.Handled = True
    End Sub
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim OtherJctIndex As Integer
        Dim OtherJctTag As Integer
        Dim SameAsText As String

        If EXE_Mode Then On Error Resume Next
        If LoadFlag Then Exit Sub

        SameAsText = CMB_SameAs.Text
        If String.IsNullOrEmpty(SameAsText) Then Exit Sub

        ' Only the first list entry, with this text, means copy from the parent junction.
        If SameAsText = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            ' Get parent junction data here

            OtherJctIndex = CMB_SameAs.AFTListSelectedValue()
            CopyOtherJct(OtherJctIndex, 0, True)
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue()
            OtherJctTag = JctObj(OtherJctIndex).Number

            ' Choosing the junction being edited copies nothing.
            If OtherJctIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If

        ' The selection is cleared so the same item can be picked again. When the list is left
        ' blank, the empty-text check above stops the handler.
        CMB_SameAs.SelectedIndex = -1

        ' Added 4.47 ... this may be slow !!!
        If HighlightOn = True Then ToggleHighlightTwice()

    End Sub
    ''' <summary>
    ''' JctObj(0) serves as a scratch junction. The form's current values go into FormJctObj and
    ''' then into slot 0, where the same-as dialog edits them. On acceptance, slot 0 is copied back
    ''' into FormJctObj and the form is reloaded. In edit mode slot 0 is cleared afterwards on both
    ''' the cancel and the accept path.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)


        If EXE_Mode Then On Error Resume Next
        If OtherJctIndex = 0 Then Exit Sub
        ' Copying from a parent requires an existing junction, that is, edit mode.
        If CopyParentData Then
            If CurrentJctIndex = 0 Then Exit Sub
        End If

        ' Slot 0 is rebuilt whenever a junction is being edited or the slot is empty. When
        ' CurrentJctIndex is 0 and the slot exists, it is reused.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            With JctObj(0)
                .InitializeJctType(12)
            End With
        End If

        ' The form's entries must be moved into FormJctObj before it is copied, or the dialog
        ' would start from stale data.
        Transfer_Orifice_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        Dim PipeSameAsFrm As PipeSameAsForm
        PipeSameAsFrm = New PipeSameAsForm
        With PipeSameAsFrm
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
                PipeSameAsFrm = Nothing
                Exit Sub
            End If

        End With
        PipeSameAsFrm = Nothing

        FormJctObj.CopyMeFrom(JctObj(0), 5)

        'Needed to reload for sizing data and for user loss data
        LoadFlag = True
        Load_OrificeData()
        LoadFlag = False

        If CurrentJctIndex > 0 Then JctObj(0) = Nothing

        ' Added 4.47 ... this may be slow !!!
        If HighlightOn = True Then ToggleHighlightTwice()

    End Sub
    ''' <summary>
    ''' Returns -1 when every check passes and 0 otherwise. Each check is given ControlWasSpawned.
    ''' The result is 0 when ControlWasSpawned ends True or when CloseFormFlag ends False.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer

        If EXE_Mode Then On Error Resume Next

        Dim ControlWasSpawned As Boolean = False


        Dim ErrorFlag As Integer = -1
        ' CloseFormFlag starts True. Handlers such as the flow-area units handler and the raw data
        ' step below set it False on failure.
        CloseFormFlag = True

        ' Specific checks
        If CurrentJctIndex > 0 Then
            ' Edit mode only
            If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, ControlWasSpawned)
            End If
        End If

        ' Exit pressure and temperature are checked only while their entry is enabled.
        If TXT_BackPressure.Enabled Then
            CheckSpecWinPressure(TXT_BackPressure, CMB_BackPressureUnits, _
            "Exit Pressure", ControlWasSpawned, OPT_BackPressureType_Pressure.Checked)
            CheckSpecWinTemperature(TXT_BackTemperature, _
            CMB_BackTemperatureUnits, ControlWasSpawned)
        End If

        CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0, POSITIVE, _
        0, NO_MAX, ControlWasSpawned, False)

        ' The loss field is checked with different bounds depending on whether it holds a K
        ' constant or a discharge coefficient.
        If OPT_Loss_KConstant.Checked Then
            CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0, ZERO, _
             0, NO_MAX, ControlWasSpawned, False)
        ElseIf OPT_Loss_Cd.Checked Then
            CheckParameterMagnitude(TXT_Loss, "Discharge Coefficent", 0, POSITIVE, _
             1, NO_MAX, ControlWasSpawned, False)
        End If

        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, _
        "Initial Pressure", ControlWasSpawned, OPT_InitialPressure_Pressure.Checked)

        CheckSpecWinTemperature(TXT_InitialTemperature, _
        CMB_InitialTemperatureUnits, ControlWasSpawned)

        If TXT_FlowArea.Enabled Then
            CheckParameterMagnitude(TXT_FlowArea, "Flow Area", 0, _
             POSITIVE, 0, NO_MAX, ControlWasSpawned, False)
            ' The flow-area leave handler is rerun only if no earlier step has already cleared
            ' CloseFormFlag.
            If CloseFormFlag Then TXT_FlowArea_Leave(TXT_FlowArea, New System.EventArgs())
        End If

        If TXT_R_D.Enabled Then
            CheckParameterMagnitude(TXT_R_D, "R/D Ratio", 0, _
             POSITIVE, 0.5, ZERO, ControlWasSpawned, False)
        End If

        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, POSITIVE, 0, NO_MAX, ControlWasSpawned, False)

        If TXT_UserBaseArea.Enabled Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0, _
             POSITIVE, 0, NO_MAX, ControlWasSpawned, False)
        End If

        ' CheckRawData reports -1 through TempRawDataOverwrite when the form must stay open. The
        ' value is then reset to 0.
        TempRawDataOverwrite = 0
        If Not TempRawDataObj Is Nothing Then
            CheckRawData(TempRawDataObj, "variable loss raw data set", _
             TempRawDataOverwrite, FormJctObj.Number)
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If

        ' Both failure signals are folded into ControlWasSpawned so a single test sets the result.
        If Not CloseFormFlag Then ControlWasSpawned = True

        If ControlWasSpawned Then ErrorFlag = 0


        DataOnCloseOK = ErrorFlag
    End Function

    ''' <summary>
    ''' A positive pipe number gives an upstream area and a negative one a downstream area, with
    ''' pipe 1 preferred for each role. The locals shadow the form fields of the same names and are
    ''' written back to them at the end. For example, a flow area of 0.25 against an upstream area
    ''' of 1.0 shows 0.25000.
    ''' </summary>
    Private Sub FindAreaDimensions()

        If EXE_Mode Then On Error Resume Next

        Dim FlowArea As Single
        Dim UpstreamPipeArea As Single
        Dim DownstreamPipeArea As Single

        Dim UpPipeNumber As Integer = FormJctObj.PipeNumber(1)
        Dim DnPipeNumber As Integer = FormJctObj.PipeNumber(2)
        Dim UpPipeIndex As Integer = PipeIndexFromTag(Math.Abs(UpPipeNumber))
        Dim DnPipeIndex As Integer = PipeIndexFromTag(Math.Abs(DnPipeNumber))
        ' Determine influence of both pipes
        If OPT_FlowAreaType_Area.Checked Then
            FlowArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
        ElseIf OPT_FlowAreaType_Diameter.Checked Then
            FlowArea = Convert_To_Feet(CMB_FlowAreaUnits.Text) ^ 2 * CSingle(TXT_FlowArea.Text, False, False) ^ 2 * 3.1415927 / 4
        End If
        If UpPipeNumber > 0 Then
            UpstreamPipeArea = PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInputReduced)
        ElseIf DnPipeNumber > 0 Then
            UpstreamPipeArea = PipeObj(DnPipeIndex).Area(diaChangeEnum.diaInputReduced)
        End If
        If UpPipeNumber < 0 Then
            DownstreamPipeArea = PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInputReduced)
        ElseIf DnPipeNumber < 0 Then
            DownstreamPipeArea = PipeObj(DnPipeIndex).Area(diaChangeEnum.diaInputReduced)
        End If

        If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' For an exit orifice, a huge downstream area makes the downstream ratio effectively
            ' zero and the geometry read "Different Areas".
            DownstreamPipeArea = 1.0E+10
        End If


        ' Areas within ±1% count as straight pipe. With an upstream area of 1.0, a downstream area
        ' of 1.005 is "Straight Pipe", while 1.02 gives "Different Areas" because 1.0 < 0.99 ×
        ' 1.02 = 1.0098.
        If UpstreamPipeArea = 0 Or DownstreamPipeArea = 0 Then
            LBL_PipeGeometry.Text = "Undefined"
        ElseIf UpstreamPipeArea < 0.99 * DownstreamPipeArea Or _
            UpstreamPipeArea > 1.01 * DownstreamPipeArea Then
            LBL_PipeGeometry.Text = "Different Areas"
        Else
            LBL_PipeGeometry.Text = "Straight Pipe"
        End If

        If UpstreamPipeArea = 0 Then
            LBL_AreaRatioUpstream.Text = "Undefined"
        Else
            LBL_AreaRatioUpstream.Text = Format(FlowArea / UpstreamPipeArea, "0.00000")
        End If
        If DownstreamPipeArea = 0 Then
            LBL_AreaRatioDownstream.Text = "Undefined"
        Else
            LBL_AreaRatioDownstream.Text = Format(FlowArea / DownstreamPipeArea, "0.00000")
        End If

        Me.UpstreamPipeArea = UpstreamPipeArea
        Me.DownstreamPipeArea = DownstreamPipeArea


    End Sub

    ''' <summary>
    ''' The icon size controls are enabled only when the default size is off. Turning it off
    ''' preselects the workspace junction icon size, and any error in doing so is ignored.
    ''' </summary>
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the form does the same as pressing F2.
    ''' </summary>
    Private Sub OrificeForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        OrificeForm_KeyDown(Me, New KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub
    ''' <summary>
    ''' F2 toggles highlighting of required or undefined inputs. F5, when allowed, jumps to another
    ''' junction, with the modifier keys choosing how FindNextJct searches. F1 opens help.
    ''' </summary>
    Private Sub OrificeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If EXE_Mode Then On Error Resume Next
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            HighlightOn = Not HighlightOn
            'Added 4.47 ... this may be slow !!!
            If HighlightOn = COMPDATA.ParameterData.Highlight = False Then FORMMDI.MNU_OptionsHighlight(True)
            Dim LightBackColor, DarkBackColor As System.Drawing.Color

            ' When highlighting is on, only fields that need attention get the highlight colour.
            ' For the user orifice type that is the loss field; otherwise it is any geometry or
            ' ratio label reading "Undefined".
            If HighlightOn = True Then
                LightBackColor = GetHighlightColor()
                DarkBackColor = LightBackColor
                If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Unchecked Then LBL_ConnectedPipe_Downstream.BackColor = LightBackColor
                If OPT_OrificeType_Round.Checked Then TXT_R_D.BackColor = LightBackColor
                If Not OPT_OrificeType_User.Checked Then
                    If LBL_PipeGeometry.Text = "Undefined" Then LBL_PipeGeometry.BackColor = LightBackColor
                    If LBL_AreaRatioUpstream.Text = "Undefined" Then LBL_AreaRatioUpstream.BackColor = LightBackColor
                    If LBL_AreaRatioDownstream.Text = "Undefined" Then LBL_AreaRatioDownstream.BackColor = LightBackColor
                Else
                    TXT_Loss.BackColor = LightBackColor
                End If

                If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
                    TXT_BackPressure.BackColor = LightBackColor
                    If IsHeatTransferModeled() Then TXT_BackTemperature.BackColor = LightBackColor
                End If

            Else
                ' When highlighting is off, editable fields return to Window and read-only labels
                ' to Control.
                LightBackColor = System.Drawing.SystemColors.Window
                DarkBackColor = System.Drawing.SystemColors.Control
                TXT_R_D.BackColor = LightBackColor
                LBL_PipeGeometry.BackColor = DarkBackColor
                LBL_AreaRatioUpstream.BackColor = DarkBackColor
                LBL_AreaRatioDownstream.BackColor = DarkBackColor
                TXT_BaseArea.BackColor = DarkBackColor

                TXT_Loss.BackColor = LightBackColor

                If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
                    TXT_BackPressure.BackColor = LightBackColor
                    If IsHeatTransferModeled() Then
                        TXT_BackTemperature.BackColor = LightBackColor
                    Else
                        TXT_BackTemperature.BackColor = DarkBackColor
                    End If
                    With TXT_UserBaseArea
                        If .Enabled = True Then
                            .BackColor = LightBackColor
                        Else
                            .BackColor = DarkBackColor
                        End If
                    End With
                Else
                    TXT_BackPressure.BackColor = DarkBackColor
                    TXT_BackTemperature.BackColor = DarkBackColor
                End If
            End If

            ' These four assignments apply whether highlighting was just turned on or off.
            LBL_ConnectedPipe_Upstream.BackColor = DarkBackColor
            LBL_ConnectedPipe_Downstream.BackColor = DarkBackColor
            TXT_Elevation.BackColor = LightBackColor
            TXT_FlowArea.BackColor = LightBackColor
        Else

            ' Ctrl+K is ignored by this handler.
            If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then Exit Sub

            ' Jumping needs more than one junction and a form usage that allows jumps. The pending
            ' JumpToJctIndex makes BTN_Jump_Click skip its dialog.
            If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And (FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump) Then
                Select Case eventArgs.Modifiers
                    Case System.Windows.Forms.Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                    Case System.Windows.Forms.Keys.Shift
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                    Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                    Case Else
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                End Select
                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                KeyCode = 0
            ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
                BTN_Help_Click(BTN_Help, New System.EventArgs())
                KeyCode = 0
            End If
        End If
    End Sub
#End Region
End Class
