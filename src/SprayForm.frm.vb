' Provides the editing dialog for one spray-type junction. Form controls are loaded into and read
' back from FormJctObj, and UnloadJctData copies it into JctObj(CurrentJctIndex) once
' DataOnCloseOK and the consistency checks pass. DataOnCloseOK also sets TempRawDataOverwrite,
' which UnloadJctData later reads to decide whether raw-data references must be updated. LoadFlag
' is set while controls are refilled so that change handlers return early instead of reacting to
' programmatic changes. Navigation to another junction or pipe goes through BTN_Jump_Click, fed
' either by its own find dialog or by JumpToJctIndex/JumpToPipeIndex preset by F5 or a grid
' double-click.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class SprayForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform


    ''' <summary>
    ''' Opens the curve fit dialog seeded from this form. On OK it pulls the dialog's settings back,
    ''' switches to loss arrangement 1, redisplays the curve data and shows the graph tab. On cancel
    ''' it only discards an empty temporary raw data object.
    ''' </summary>
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click

        Dim Response As System.Windows.Forms.DialogResult
        Dim Dlog As CurveFitConfigurationForm

        ' Errors are suppressed only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        ' Skipped while LoadFlag is set so that a programmatic load in progress does not trigger
        ' the custom value check.
        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
        End If
        ButtonFlash(False)

        'set cfit data from form data object
        Dlog = New CurveFitConfigurationForm
        With Dlog
            .ShowJctData(Me, False)
            Response = DirectCast(Dlog.ShowDialog(Me), System.Windows.Forms.DialogResult)
        End With

        Me.BringToFront()

        If Response <> System.Windows.Forms.DialogResult.OK Then
            'cancel clicked
            With TempRawDataObj
                ' A temporary data set is dropped only when it has no index and no points, so a
                ' set already holding data survives the cancel.
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then
                    TempRawDataObj = Nothing
                End If
            End With
            DisposeControls(Dlog)
            Exit Sub
        End If


        With Dlog
            ' The form must hold the dialog's data before LossControlArrangement and
            ' DisplaySpecWinCurveData run, because both work from the form's current state.
            .XferJctDataFromForm(Me)
        End With

        'set loss input option.
        LossControlArrangement(Me, 1)

        'xfer to form
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        TAB_Curve.SelectedTab = TAB_Curve_Graph
        DisposeControls(Dlog)

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(550)
    End Sub


    ''' <summary>
    ''' Commits the current data first and stays put if that fails. The target comes from the find
    ''' dialog when no index is preset, or from a JumpToPipeIndex/JumpToJctIndex set by F5 or the
    ''' pipe grid. A junction of the same type is reloaded in place; any other target leaves the
    ''' indices set and closes the form with OK.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim Dlog As New FindFrm
        Dim CurrentIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Dlog.Dispose()
            Exit Sub
        End If

        ' The current index is captured here because CurrentJctIndex is replaced later in the
        ' same-type branch.
        CurrentIndex = CurrentJctIndex

        ' if in Jump to pipe mode, set pipe indices accordingly
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            ' The dialog is shown only when nothing was preset; on the preset paths its
            ' DialogResult stays None, so only a jump to the junction already open is treated like
            ' cancel.
            Dlog.ShowJump(Me)
            Dlog.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            Dlog.JumpToPipeIndex = JumpToPipeIndex
            Dlog.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            Dlog.JumpToPipeIndex = 0
            Dlog.JumpToJctIndex = JumpToJctIndex
        End If

        If (Dlog.DialogResult = System.Windows.Forms.DialogResult.Cancel) Or (Dlog.JumpToJctIndex = CurrentIndex) Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            Dlog.Dispose()
            Exit Sub
        End If

        If Dlog.JumpToJctIndex > 0 Then
            If JctObj(Dlog.JumpToJctIndex).JctType = JctObj(CurrentIndex).JctType Then
                ' TempRawDataObj is cleared so that raw data staged for the previous junction is
                ' not carried into the one being loaded.
                SetFormObj()

                TempRawDataObj = Nothing

                CurrentJctIndex = Dlog.JumpToJctIndex

                FORMInput.JumpToJctIndex = CurrentJctIndex

                SelectObjectGraphics(CurrentJctIndex, False)

                'do the juntion load
                New_JctLoad()

                ' The indices are cleared after the in-place load so that a later jump starts from
                ' a clean state.
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                ' must be different junction type, just set flags and return ok
                JumpToJctIndex = Dlog.JumpToJctIndex
                JumpToPipeIndex = Dlog.JumpToPipeIndex

                FORMInput.JumpToJctIndex = JumpToJctIndex

                SelectObjectGraphics(JumpToJctIndex, False)

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            ' must be a pipe
            JumpToJctIndex = Dlog.JumpToJctIndex
            JumpToPipeIndex = Dlog.JumpToPipeIndex

            FORMInput.JumpToPipeIndex = JumpToPipeIndex

            ' Pipes are passed to SelectObjectGraphics as negated indices, while junctions at 126
            ' are passed as positive ones.
            SelectObjectGraphics(-JumpToPipeIndex, False)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        Dlog.Dispose()
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    ''' <summary>
    ''' The form closes only when UnloadJctData succeeds; otherwise it stays open with the user's
    ''' entries intact.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        If UnloadJctData() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs in a fixed order. It validates the form, transfers the form into FormJctObj, and in
    ''' normal usage runs the saved-state/clear-output prompt and the steady/transient consistency
    ''' check. Only then is JctObj(CurrentJctIndex) overwritten and the raw-data references updated.
    ''' Any failure before the copy returns False and leaves the stored junction unchanged.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        Dim ErrString As String
        Dim OldFileName As String
        ' Sized 0 to NumParentJcts and left all False before being passed to UpdateScenarioJct.
        Dim DeleteFlags(ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then On Error Resume Next

        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
        End If

        'copy form data from form to JctObj array
        Transfer_Spray_Data(True)

        If (FormUsage = specwinUsageEnum.specwinUsageNormal) Then
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
            ' -999 means the user cancelled the clear-output warning, so the saved state is
            ' restored and the close is refused.
            If ModelSavedStateAfterClose = -999 Then
                'user cancelled clear output warning dialog
                ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If
        End If


        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If Not FormJctObj.JSpray.SteadyTransientConsistent(FormJctObj, ErrString) Then
                ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                UnloadJctData = False
                Exit Function
            End If
        End If


        With JctObj(CurrentJctIndex)
            ' The old file name must be read before CopyMeFrom overwrites it, because the old name
            ' is still needed for the empty-name check and for ChangeRawDataRefsOnDataSetChange.
            OldFileName = .RawDataFileName
            ' Removes this junction's reference to its old file only when the file changed and the
            ' old name was not empty. Switching from file X to file Y drops the reference to X for
            ' this junction number in the current scenario.
            If Not .RawDataFileName = FormJctObj.RawDataFileName And Not EmptyString(.RawDataFileName) Then
                RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
            End If
            ' A change in YDataVaries of the first transient set forces a graphics update. An
            ' image size change forces one only when the junction is selected.
            If FormJctObj.JSpray.TransientData(0).YDataVaries(1) <> .JSpray.TransientData(0).YDataVaries(1) Then
                GraphicsChange = True
            End If
            If (Not FormJctObj.ImageSize = JctObj(CurrentJctIndex).ImageSize) And (JctObj(CurrentJctIndex).Selected) Then
                GraphicsChange = True
            End If
            .CopyMeFrom(FormJctObj, 2)
        End With

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            DoFinalJctSpecXfer(CurrentJctIndex)
        End If

        With JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, this junction's elevation and units become the
            ' remembered last-used values.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) Then
            If Not EmptyString(OldFileName) Then
                ' if new file name is empty and old file name is not, remove the
                ' old file name from the raw data files list
                TempRawDataOverwrite = 4
            End If
        End If

        ' An overwrite code of 1 from CheckRawData, or 4 set just above when the file name was
        ' cleared, updates the scenario junction and renames the existing raw-data references.
        If (TempRawDataOverwrite = 1) Or (TempRawDataOverwrite = 4) Then
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, DeleteFlags, False)

            'change any existing reference to this raw data file
            RawDataManager.ChangeRawDataRefsOnDataSetChange(JctObj(CurrentJctIndex).Number, 1, OldFileName, JctObj(CurrentJctIndex).RawDataFileName)
        End If

        UnloadJctData = True

    End Function

    ''' <summary>
    ''' Ignores the "(None)" entry, an empty selection and changes raised during a load. LoadFlag is
    ''' set before the lookup so that events fired while LoadDataFromCustomObj refills the controls
    ''' return early. A lookup result of zero or below reports an error and clears the flag.
    ''' </summary>
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        Dim CustomIndex As Integer

        Try
            If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then
                Exit Sub
            End If
            If LoadFlag Then
                Exit Sub
            End If
            LoadFlag = True
            CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)
            If CustomIndex <= 0 Then
                Call ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                LoadFlag = False
                Exit Sub
            End If
            LoadDataFromCustomObj(CustomIndex)
        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Interface entry point that loads the custom data directly, without the LoadFlag guard used
    ''' by the combo handler.
    ''' </summary>
    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
        Try
            LoadDataFromCustomObj(CustomIndex)
        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
    End Sub

    Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Swallows every keystroke so that the combo can only be changed by picking from the list.
        e.Handled = True
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        Dim OtherJctIndex, OtherJctTag As Integer
        Dim THETEXT As String

        Try
            If LoadFlag Then
                Exit Sub
            End If

            THETEXT = CMB_SameAs.Text
            If String.IsNullOrEmpty(THETEXT) Then
                Exit Sub
            End If

            ' The parent entry is recognised only at list position 0 with the matching text. Any
            ' other pick copies from that junction, except the junction being edited.
            If THETEXT = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
                OtherJctIndex = CMB_SameAs.AFTListSelectedValue
                CopyOtherJct(OtherJctIndex, 0, True)
            Else
                OtherJctIndex = CMB_SameAs.AFTListSelectedValue
                OtherJctTag = JctObj(OtherJctIndex).Number
                If OtherJctIndex = CurrentJctIndex Then Exit Sub
                CopyOtherJct(OtherJctIndex, OtherJctTag, False)
            End If

            ' Clears the selection so the combo does not keep showing the copy source and the same
            ' entry can be picked again.
            CMB_SameAs.SelectedIndex = -1
            ' Toggling twice leaves the highlight state unchanged while reapplying the highlight
            ' colours to the newly loaded data.
            If HighlightOn <> 0 Then
                ToggleHighlightTwice()
            End If

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try

    End Sub

    ''' <summary>
    ''' Uses JctObj(0) as a scratch slot. The slot is recreated as type 16 when editing a real
    ''' junction or when it is missing, filled from the current form data, and handed to
    ''' PipeSameAsForm. FormJctObj is then refilled from the slot and the controls are reloaded. The
    ''' slot is released afterwards only when CurrentJctIndex is above 0, because at 0 the slot is
    ''' the junction being edited.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)

        Dim Dlog As PipeSameAsForm

        Try
            ' Index 0 means no source was chosen. A parent copy is refused when the form itself is
            ' editing slot 0.
            If OtherJctIndex = 0 Then Exit Sub
            If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

            If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
                JctObj(0) = Nothing
                JctObj(0) = New CJctCommon
                JctObj(0).InitializeJctType(16)
            End If

            Transfer_Spray_Data(False)

            JctObj(0).CopyMeFrom(FormJctObj, 1)

            'get the input variables...
            'use the choose form
            Dlog = New PipeSameAsForm
            With Dlog

                .OtherObjTag = OtherJctTag
                .OtherObjIndex = OtherJctIndex

                If CopyParentData Then
                    .OtherJctType = FormJctObj.JctType
                    .ShowJctSameAsParent(Me)
                Else
                    .ShowJctSameAs(Me)
                End If

                ' On cancel the scratch slot is released in the same way, and the form data is
                ' left untouched.
                If .Cancelled = True Then
                    If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                    Exit Sub
                End If

            End With

            FormJctObj.CopyMeFrom(JctObj(0), 5)

            ' LoadFlag is held around the reload so that change handlers fired by refilling the
            ' controls return early instead of treating the refill as user input.
            LoadFlag = True
            Load_SprayData()
            LoadFlag = False

            If CurrentJctIndex > 0 Then
                JctObj(0) = Nothing
            End If

            If HighlightOn <> 0 Then
                ToggleHighlightTwice()
            End If

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try

    End Sub

    ' -----------------------------------------------------------------
    ' Routine: ConstantLossControlArrangement
    ' Arguments: None
    ' Hides the curve controls and shows and enables the LBLLoss,
    ' LBLFlowArea, TXTLoss, TXTFlowArea, CMBFlowArea and sparger
    ' controls and the geometry frame.
    ' -----------------------------------------------------------------
    Private Sub ConstantLossControlArrangement()

        BTN_Constants.Enabled = False
        TAB_Curve.Visible = False
        BTN_Constants.Visible = False

        LBL_Loss.Visible = True
        LBL_FlowArea.Visible = True
        TXT_Loss.Visible = True
        TXT_FlowArea.Visible = True
        CMB_FlowAreaUnits.Visible = True
        TXT_SpargerHoles.Visible = True
        LBL_Sparger.Visible = True

        LBL_Loss.Enabled = True
        LBL_FlowArea.Enabled = True
        TXT_Loss.Enabled = True
        TXT_FlowArea.Enabled = True
        CMB_FlowAreaUnits.Enabled = True
        TXT_SpargerHoles.Enabled = True
        LBL_Sparger.Enabled = True

        FRM_Geometry.Visible = True

    End Sub

    ' -----------------------------------------------------------------
    ' Routine: VariableLossControlArrangement
    ' Arguments: None
    ' Shows and enables the curve controls and the constants button and
    ' hides the LBLLoss, LBLFlowArea, TXTLoss, TXTFlowArea, CMBFlowArea
    ' and sparger controls and the geometry frame.
    ' -----------------------------------------------------------------
    Private Sub VariableLossControlArrangement()

        BTN_Constants.Enabled = True
        TAB_Curve.Visible = True
        BTN_Constants.Visible = True

        LBL_Loss.Visible = False
        LBL_FlowArea.Visible = False
        TXT_Loss.Visible = False
        TXT_FlowArea.Visible = False
        CMB_FlowAreaUnits.Visible = False
        TXT_SpargerHoles.Visible = False
        LBL_Sparger.Visible = False

        FRM_Geometry.Visible = False

    End Sub

    ' -----------------------------------------------------------------
    ' Routine: DataOnCloseOK
    ' Returns: ErrorCode (0 means failed.  Other values available for 
    ' other junction types)
    ' Performs checks on form data from general and geometry frames.
    ' -----------------------------------------------------------------
    Private Function DataOnCloseOK() As Integer

        Dim ErrFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        DataOnCloseOK = -1
        CloseFormFlag = True
        ErrFlag = False

        'Basic (validity) Checking
        If CurrentJctIndex > 0 Then
            If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, ErrFlag)
            End If
        End If
        If OPT_Loss_CdSpray.Checked Then
            CheckParameterMagnitude(TXT_Loss, "Cd", 0.0#, GlobalMod.magnitudeValueTypeEnum.GT, 1.0, GlobalMod.magnitudeValueTypeEnum.LE, ErrFlag, False)
        End If

        CheckParameterMagnitude(TXT_FlowArea, "Flow Area", 0.0#, GlobalMod.magnitudeValueTypeEnum.GT, 0.0#, GlobalMod.magnitudeValueTypeEnum.None, ErrFlag, False)
        CheckSpecWinPressure(TXT_BackPressure, CMB_BackPressureUnits, "exit pressure", ErrFlag, True)
        If IsHeatTransferModeled() Then
            CheckSpecWinTemperature(TXT_BackTemperature, CMB_BackTemperatureUnits, ErrFlag)
        End If

        ' Whether this pressure check is enforced follows the pressure option for the initial
        ' condition.
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", ErrFlag, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrFlag)


        CheckParameterMagnitude(TXT_SpargerHoles, "Number of Holes", 0.0#, GlobalMod.magnitudeValueTypeEnum.GT, 0.0#, GlobalMod.magnitudeValueTypeEnum.None, ErrFlag, False)


        'Design Factor required
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0#, GlobalMod.magnitudeValueTypeEnum.GT, 0.0#, GlobalMod.magnitudeValueTypeEnum.None, ErrFlag, False)

        'Data transfer controls
        TempRawDataOverwrite = 0

        'temp raw data must be done here!
        If Not TempRawDataObj Is Nothing Then
            CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            ' -1 from CheckRawData blocks the close and resets the code to 0, so no reference
            ' update follows.
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                CloseFormFlag = False
            End If
        End If
        If Not CloseFormFlag Then ErrFlag = True

        If ErrFlag Then
            DataOnCloseOK = 0
        End If

    End Function

    ''' <summary>
    ''' Double-clicking the form acts exactly like pressing F2, which toggles highlighting.
    ''' </summary>
    Private Sub SprayForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        SprayForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.F2))
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' Checking the default box disables the size controls. Unchecking it presets the combo to
        ' the workspace default, and any exception from setting that index is ignored, keeping the
        ' previous selection.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub SprayForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Keys modifiers sit above the low 16 bits, so dividing by 65536 yields Shift as 1,
        ' Control as 2 and Alt as 4.
        Dim Shift As Integer = eventArgs.KeyData \ 65536
        Dim Color As System.Drawing.Color
        Dim TextColor As System.Drawing.Color

        Select Case KeyCode

            Case Windows.Forms.Keys.F2
                ' VB's bitwise Not flips 0 to -1 and -1 to 0. Any other stored value, such as 1,
                ' becomes -2 and falls into the else branch, which normalises it to 0.
                HighlightOn = Not HighlightOn

                ' Keeps the MDI menu's highlight option in step when this form's state differs
                ' from the stored preference.
                If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)

                'highlight adjustment controls
                If HighlightOn = -1 Then

                    ' Only fields required by the current options are highlighted: Cd highlights
                    ' loss and area, K highlights loss only, sparger holes are highlighted unless
                    ' a resistance curve is used, and the second event value only for the dual
                    ' transient starts.
                    Color = GetHighlightColor()
                    TextColor = Color
                    If FormJctObj.NumberOfPipes = 0 Then LBL_NeededPipes.Visible = True
                    If OPT_Loss_CdSpray.Checked Then
                        TXT_Loss.BackColor = Color
                        TXT_FlowArea.BackColor = Color
                    ElseIf OPT_Loss_KFireSprinkler.Checked Then
                        TXT_Loss.BackColor = Color
                    End If
                    If OPT_Geometry_Sparger.Checked And Not OPT_Loss_ResistanceCurve.Checked Then
                        TXT_SpargerHoles.BackColor = Color
                    End If
                    If OPT_StartTransient_Single.Checked Or OPT_StartTransient_DualCyclic.Checked Or OPT_StartTransient_DualSequential.Checked Then
                        TXT_EventValue_FirstEvent.BackColor = Color
                    End If
                    If OPT_StartTransient_DualCyclic.Checked Or OPT_StartTransient_DualSequential.Checked Then
                        TXT_EventValue_SecondEvent.BackColor = Color
                    End If
                Else
                    ' Turning highlighting off clears every optional field regardless of which
                    ' options are selected.
                    HighlightOn = 0
                    Color = System.Drawing.SystemColors.Window
                    TextColor = System.Drawing.SystemColors.Control
                    LBL_NeededPipes.Visible = False
                    TXT_Loss.BackColor = Color
                    TXT_SpargerHoles.BackColor = Color
                    TXT_FlowArea.BackColor = Color
                    TXT_EventValue_FirstEvent.BackColor = Color
                    TXT_EventValue_SecondEvent.BackColor = Color

                End If
                ' Elevation and back pressure always follow the state; back temperature does so
                ' only when heat transfer is modelled.
                TXT_Elevation.BackColor = Color
                LBL_NeededPipes.BackColor = TextColor
                TXT_BackPressure.BackColor = Color
                If IsHeatTransferModeled() Then
                    TXT_BackTemperature.BackColor = Color
                End If
            Case Windows.Forms.Keys.K
                If eventArgs.Modifiers = Windows.Forms.Keys.Control Then
                    'handled in control key down event
                End If

            Case Windows.Forms.Keys.F5
                'ignore jump if custom dlog box in progress
                If MaxJctIndex > 1 Then
                    If FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                        Select Case CInt(eventArgs.Modifiers)
                            Case Windows.Forms.Keys.Control
                                JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                            Case Windows.Forms.Keys.Shift
                                JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                            Case Windows.Forms.Keys.Shift Or Windows.Forms.Keys.Control
                                JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                            Case Else
                                JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                        End Select

                        Me.BTN_Jump_Click(BTN_Jump, New System.EventArgs)
                        KeyCode = 0
                    End If
                End If
            Case Windows.Forms.Keys.F1
                Me.BTN_Help_Click(BTN_Help, New System.EventArgs)
                KeyCode = 0
        End Select

    End Sub

    ''' <summary>
    ''' Resets the cancel and jump state and calls SetFormObj before New_JctLoad fills the controls.
    ''' The grids are sized only after that load.
    ''' </summary>
    Private Sub SetupFormBeforeLoad()

        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        If Not AFTComboBoxesInitialized Then
        End If

        If Not AFTListBoxesInitialized Then
            Me.ForeColor = System.Drawing.SystemColors.WindowText
        End If

        SetFormObj()

        RawDataFileName = "None"

        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ArrangeForm()

        'do general junction load
        New_JctLoad()

        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_PipeData, 10, 0, False, False)

    End Sub

    Private Sub GRD_PipeData_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.DoubleClick

        Dim PipeNumber As Integer

        If CurrentJctIndex = 0 Then Exit Sub
        ' Acts only when editing a real junction and GridLeftShow is within the first column.
        ' RowData holds the pipe number, with 0 meaning no pipe. The number is converted to an
        ' index and sent through the preset jump path, which commits the data and closes the form.
        If GridLeftShow <= GRD_PipeData.ColWidth(0) Then
            PipeNumber = CInt(GRD_PipeData.RowData(GRD_PipeData.Row))
            If PipeNumber <> 0 Then
                JumpToPipeIndex = PipeIndexFromTag(PipeNumber)
                BTN_Jump_Click(BTN_Jump, New System.EventArgs)
            End If
        End If

    End Sub

    Private Sub GRD_PipeData_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseDown

        Dim PipeNumber As Integer

        If eventArgs.Button = MouseButtons.Right Then
            Try
                ' The popup shows only for a right-click in the first column below the header row;
                ' MouseUp hides it, and any exception here is ignored.
                If eventArgs.X < GRD_PipeData.ColWidth(0) And eventArgs.Y > GRD_PipeData.RowHeight(0) And CurrentJctIndex > 0 Then
                    PipeNumber = GridPipeNumber(GRD_PipeData, eventArgs.Y)
                    Call globalToolTipShow(objtypesEnum.objtypePipe, PipeNumber, GRD_PipeData, GlobalMod.PopUpConstants.popupSelectData, False)
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub GRD_PipeData_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseUp

        If EXE_Mode Then On Error Resume Next

        If eventArgs.Button = MouseButtons.Right Then
            GlobalToolTip.Hide()
        End If

    End Sub

    Private Sub GRD_PipeData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeData.ValidateEdit

        Dim ErrString As String
        Dim Value As Single

        With GRD_PipeData
            ' An empty cell is stored as "0" rather than rejected.
            If String.IsNullOrEmpty(.EditText) Then
                .EditText = "0"
            Else
                If Not Single.TryParse(.EditText, Value) Then
                    ErrString = "Only real numbers are allowed for loss factors. Please enter a new loss factor."
                    Call ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                ElseIf Value < 0 AndAlso (eventArgs.Col = 2 Or eventArgs.Col = 3) Then
                    ErrString = "Loss factors cannot be negative. Please enter a new loss factor."
                    Call ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            eventArgs.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Returns True as soon as any column width differs from GridWidth, the header row is not 450
    ''' high, or any data row is not 285 high; otherwise False. With matching widths, a header of
    ''' 450 and row 2 at 300, the result is True.
    ''' </summary>
    Private Function GridResize() As Object

        Dim I As Integer

        If EXE_Mode Then On Error Resume Next


        With GRD_PipeData
            GridResize = False
            For I = 0 To .Cols - 1
                If .ColWidth(I) <> GridWidth(I) Then
                    GridResize = True
                    Exit Function
                End If
            Next I

            If .RowHeight(0) <> 450 Then
                GridResize = True
                Exit Function
            End If
            For I = 1 To .Rows - 1
                If .RowHeight(I) <> 285 Then
                    GridResize = True
                    Exit Function
                End If
            Next I
        End With

    End Function

End Class
