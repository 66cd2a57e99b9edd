' Event handlers and checks for a junction form that edits pump, compressor or fan data, working
' on the copy held in FormJctObj. Curve raw data sets live in the parallel 1-based arrays
' mvarTempRawDataObj, mvarRawDataConfigIndex, mvarRawDataFileName and mvarTempRawDataOverwrite,
' sized by NumTempRawData. mvarRawDataConfigIndex links each set to a configuration number, or
' holds -1 once that configuration is deleted. LoadFlag is set while the form reloads itself so
' that the combo handlers ignore those changes. Leaving the form by OK or by a jump first needs
' UnloadJctData to succeed. DataOnCloseOK runs every field check and returns -1 when all pass and
' 0 when any fails.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports EngUnits
Imports CodeBase.COMMON
Imports CodeBase.CompCurveDb
Imports CodeBase.JUNCTION

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iCommonJunctionTransientform


    ''' <summary>
    ''' Opens the optimization dialog modally and then rebuilds both the pump list and the
    ''' constraint list, because the dialog may change them. Checked constraints are saved by name
    ''' first and re-checked afterwards.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim i, ItemCount As Integer, ItemArray(1) As String
        Dim optimizationcriteria As PumpOptimizationForm
        Dim newlistname As String
        If EXE_Mode Then
            ' Errors are resumed only when EXE_Mode is set; otherwise they propagate. The other
            ' handlers here use the same guard.
            On Error Resume Next
        End If

        optimizationcriteria = New PumpOptimizationForm
        optimizationcriteria.ShowDialog((Me))

        ' The selected name is read before LoadPumpList rebuilds the list, so it can be found
        ' again by name afterwards.
        newlistname = LST_PumpList.Text
        Call LoadPumpList(LST_PumpList)

        If Not String.IsNullOrEmpty(newlistname) Then
            LST_PumpList.SelectedIndex = Find_ListBox_ListIndex(LST_PumpList, newlistname, False, False)
            ' A negative index means the name is no longer in the rebuilt list. No message is
            ' shown when the list came back empty.
            If LST_PumpList.SelectedIndex < 0 And LST_PumpList.AFTList.Count > 0 Then
                ShowMessage("Compressor List " & newlistname & " was deleted. No List is currently specified for this pump.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End If

        'save all the constraints selections
        With LST_Constraints
            ' ItemArray is used from index 1 and slot 0 stays unused. For example, if items 0 and
            ' 2 are checked, ItemArray(1) and ItemArray(2) hold their names and ItemCount ends at
            ' 2.
            ItemCount = 0
            For i = 0 To .AFTList.Count - 1 Step 1
                If .GetItemChecked(i) Then
                    ItemCount += 1
                    ReDim Preserve ItemArray(ItemCount)
                    ItemArray(ItemCount) = LST_Constraints.AFTList.Item(i).Name
                End If
            Next i
        End With
        ' Reloading clears the check marks, which is why the names were captured above.
        Call PumpConstraints.LoadConstraintList(LST_Constraints, -2)
        BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
        BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
        If ItemCount > 0 Then
            For i = 1 To ItemCount Step 1
                ' Saved names that are missing from the reloaded list are skipped rather than
                ' added back.
                If ItemIsInList(LST_Constraints, ItemArray(i)) Then
                    SelectItemInList(LST_Constraints, ItemArray(i), 0, True)
                End If
            Next
        End If

    End Sub

    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim SummaryForm As OptSummaryForm
        SummaryForm = New OptSummaryForm
        SummaryForm.ShowDialog(Me)

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click

        Get_Help(613)

    End Sub

    ''' <summary>
    ''' Commits the current data and then moves to another junction or pipe. The target is either
    ''' chosen in FindFrm or, if JumpToPipeIndex or JumpToJctIndex is already nonzero, taken from
    ''' those values without showing the dialog.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim FindForm As New FindFrm
        Dim formjctindex As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' If UnloadJctData refuses the data, any pending jump target is cleared and the form stays
        ' on the current junction.
        If UnloadJctData() = False Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            FindForm.Dispose()
            Exit Sub
        End If

        ' The index of the junction being edited is kept to detect a jump to itself and to compare
        ' junction types.
        formjctindex = CurrentJctIndex

        ' When both preset targets are set, the pipe takes precedence. On the preset paths the
        ' dialog is never shown, so its DialogResult is not Cancel.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            FindForm.ShowJump(Me)
            FindForm.ShowDialog((Me))
        ElseIf JumpToPipeIndex > 0 Then
            FindForm.JumpToPipeIndex = JumpToPipeIndex
            FindForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindForm.JumpToPipeIndex = 0
            FindForm.JumpToJctIndex = JumpToJctIndex
        End If

        ' A cancelled dialog or a jump to the same junction leaves the form open. Cancel is
        ' disabled because UnloadJctData has already run.
        If FindForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or FindForm.JumpToJctIndex = formjctindex Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        Else
            If FindForm.JumpToJctIndex > 0 Then
                ' A target of the same junction type is loaded into this same form in place. Any
                ' other type makes the form close with OK, leaving the target in JumpToJctIndex
                ' and FORMInput.
                If JctObj(FindForm.JumpToJctIndex).JctType = JctObj(formjctindex).JctType Then

                    ' These two calls run while CurrentJctIndex still points at the junction being
                    ' left.
                    Call SetFormObj()

                    Call SetupConfigRawData()

                    CurrentJctIndex = FindForm.JumpToJctIndex
                    FORMInput.JumpToJctIndex = CurrentJctIndex
                    Call WORKMOD.SelectObjectGraphics(CurrentJctIndex, False)
                    Call New_JctLoad()
                    JumpToPipeIndex = 0
                    JumpToJctIndex = 0
                Else

                    JumpToJctIndex = FindForm.JumpToJctIndex
                    JumpToPipeIndex = FindForm.JumpToPipeIndex
                    FORMInput.JumpToJctIndex = JumpToJctIndex
                    Call WORKMOD.SelectObjectGraphics(JumpToJctIndex, False)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                JumpToJctIndex = FindForm.JumpToJctIndex
                JumpToPipeIndex = FindForm.JumpToPipeIndex
                FORMInput.JumpToPipeIndex = JumpToPipeIndex
                ' Pipes are passed to SelectObjectGraphics as negative indexes, while junctions
                ' are passed as positive ones.
                Call WORKMOD.SelectObjectGraphics(-JumpToPipeIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
        ' FindForm is disposed here on every path that gets past the early exit, which disposes it
        ' itself.
        FindForm.Dispose()

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' The form closes only when the data unloads successfully; otherwise it stays open for
        ' correction.
        If UnloadJctData() = False Then
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Edits the curve configurations in CurveFitConfigurationForm and then remaps the raw data
    ''' sets onto the resulting configuration numbers.
    ''' </summary>
    Private Sub BTN_PumpConfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PumpConfig.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim ConfigResult As System.Windows.Forms.DialogResult
        Dim i, ii, RawDataSetIndex As Integer
        Dim ConfigForm As CurveFitConfigurationForm
        ButtonFlash(False)

        ' The raw data arrays are built on first use so that existing configurations have slots to
        ' map.
        If NumTempRawData = 0 Then
            Call Me.SetupConfigRawData()
        End If

        ConfigForm = New CurveFitConfigurationForm
        ' Only the centrifugal category is treated as a compressor; every other category is
        ' configured as a fan.
        If OPT_Category_Centrifugal.Checked Then
            ConfigForm.PumpCompType = CurveFitConfigurationForm.pumpcomptypeEnum.pumpcomptypeCompressor
        Else
            ConfigForm.PumpCompType = CurveFitConfigurationForm.pumpcomptypeEnum.pumpcomptypeFan
        End If
        ConfigForm.ShowPumpData(FormJctObj, Me)
        With ConfigForm
            ConfigResult = .ShowDialog(Me)
            Me.BringToFront()
            ' Any result other than OK discards the dialog's work, and FormJctObj is left as it
            ' was.
            If ConfigResult <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            .XferPumpDataFromForm(FormJctObj)

            ' Sets whose configuration was deleted (NewConfigNumber returns 0) are marked -1.
            ' DataOnCloseOK later flags these with -2.
            For i = 1 To NumTempRawData
                If mvarRawDataConfigIndex(i) > 0 Then
                    If .NewConfigNumber(mvarRawDataConfigIndex(i)) = 0 Then
                        mvarRawDataConfigIndex(i) = -1
                    End If
                End If
            Next i

            ' Each final configuration i either reuses the slot tied to its original number,
            ' releasing the old object, or, if it is new (original index 0), gets a slot appended
            ' to all four arrays with file name "None". Example: slots 1 and 2 hold configurations
            ' 1 and 2, and the user deletes 1 and adds one. Slot 1 becomes -1, slot 2 is remapped
            ' to configuration 1, and a new slot 3 takes configuration 2.
            For i = 1 To .NumConfigs
                If .OrigainalConfigIndex(i) > 0 Then

                    RawDataSetIndex = 0
                    For ii = 1 To NumTempRawData
                        If mvarRawDataConfigIndex(ii) = .OrigainalConfigIndex(i) Then
                            RawDataSetIndex = ii
                            Exit For
                        End If
                    Next ii

                    If RawDataSetIndex > 0 Then
                        mvarTempRawDataObj(RawDataSetIndex) = Nothing
                    End If
                Else
                    NumTempRawData = NumTempRawData + 1
                    ReDim Preserve mvarTempRawDataObj(NumTempRawData)
                    ReDim Preserve mvarRawDataConfigIndex(NumTempRawData)
                    ReDim Preserve mvarRawDataFileName(NumTempRawData)
                    ReDim Preserve mvarTempRawDataOverwrite(NumTempRawData)
                    RawDataSetIndex = NumTempRawData
                    mvarRawDataFileName(NumTempRawData) = "None"
                End If

                mvarTempRawDataObj(RawDataSetIndex) = .ConfigRawData(i)
                mvarRawDataConfigIndex(RawDataSetIndex) = i
            Next i

            ' A lone configuration is made the current one.
            If FormJctObj.JPump.NumConfigs = 1 Then
                FormJctObj.JPump.CurrentConfig = 1
            End If

            Call SetCurrentConfigCombos()
            Call ConfigForm.Close()
            SetStagnationEnabled()
            TAB_Curve.SelectedTab = TAB_Curve_PumpGraph
        End With

    End Sub

    Private Sub CHK_ViscosityCorrection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ViscosityCorrection.CheckStateChanged

    End Sub

    ''' <summary>
    ''' The transient grid headers show the setpoint units, so they are rebuilt whenever the units
    ''' change.
    ''' </summary>
    Private Sub CMB_ControlSetpointUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ControlSetpointUnits.SelectedIndexChanged
        LoadTransientGridHeaders()

    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim LoadIndex As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The "(None)" entry and a cleared selection load nothing.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub

        ' Values are copied from the database only when the user picks a different entry outside a
        ' form reload.
        If FormJctObj.CustomName = CMB_CustomList.Text Then
            'already loaded

        ElseIf LoadFlag = True Then   'not being reset by the user
            'just leave it as it is

        Else
            'get new user values
            LoadIndex = GetCustomCompIndex(CMB_CustomList.Text)
            ' An index of zero or less means the name was not found in the user database, so the
            ' form keeps its values.
            If LoadIndex <= 0 Then
                ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            Call LoadDataFromCustomObj(LoadIndex)
        End If


    End Sub

    Private Sub CMB_FlowPressureUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowPressureUnits.SelectedIndexChanged
        ' Only user changes are passed on; changes made while the form is loading are ignored.
        If Not LoadFlag Then
            JUNCTION.ChkCustomVal(CMB_CustomList)
        End If

    End Sub

    Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
        ' Typed keys are swallowed so an entry can only be chosen from the list.
        e.Handled = True
    End Sub


    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim i, CopyTag As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If


        ' Ignored during reloads, including the reload that CopyOtherJct performs after a copy.
        If LoadFlag Then Exit Sub

        If String.IsNullOrEmpty(CMB_SameAs.Text) Then Exit Sub

        ' Parent data is copied only when "Parent Junction Data" sits at list position 0. This
        ' path passes tag 0 and the parent flag.
        If CMB_SameAs.Text = "Parent Junction Data" And CMB_SameAs.AFTListGetIndex(CMB_SameAs.SelectedItem.value) = 0 Then
            'only allow copy all from routing node in case of CMB_SameAs(0)
            i = CMB_SameAs.AFTListSelectedValue()
            CopyOtherJct(i, 0, True)
        Else
            i = CMB_SameAs.AFTListSelectedValue()
            CopyTag = JctObj(i).Number
            ' Copying a junction onto itself is ignored.
            If i = CurrentJctIndex Then Exit Sub
            CopyOtherJct(i, CopyTag)
        End If
        ' Clearing the selection lets the same entry be picked again. The change event this raises
        ' exits at the empty-text test.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = -1 Then Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Uses JctObj(0) as a scratch junction. It is seeded with the form's current data, then
    ''' PipeSameAsForm is shown with the other junction's index and tag. If accepted, the scratch
    ''' data replaces FormJctObj and the form reloads.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, Optional ByRef CopyParentData As Boolean = False)
        Dim JctSameAsForm As PipeSameAsForm
        Dim i As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Index 0 is the scratch slot itself, so it is never accepted as a source.
        If OtherJctIndex = 0 Then Exit Sub

        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

        ' When CurrentJctIndex is 0 an existing slot 0 is reused; otherwise it is rebuilt fresh.
        ' The cleanup code frees it only in the same case.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(17)
        End If
        Call Transfer_Pump_Data(False)
        JctObj(0).CopyMeFrom(FormJctObj, 5)


        JctSameAsForm = New PipeSameAsForm
        With JctSameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel, FormJctObj and the raw data are left untouched.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then
                    JctObj(0) = Nothing
                End If
                JctSameAsForm = Nothing
                Exit Sub
            End If
        End With
        JctSameAsForm = Nothing


        ' The old raw data sets are released and the count is reset. SetupConfigRawData below then
        ' rebuilds them for the copied configurations.
        For i = 1 To NumTempRawData
            mvarTempRawDataObj(i) = Nothing
        Next i
        NumTempRawData = 0

        FormJctObj.CopyMeFrom(JctObj(0), 5)

        ' LoadFlag makes the combo change handlers skip the events fired while the copied data is
        ' loaded.
        LoadFlag = True
        Load_PumpData()
        LoadCurrentConfig()
        SetCurrentConfigCombos()
        SetupConfigRawData()
        LoadFlag = False


        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
        End If
        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Every check runs even after an earlier one fails. abortFlag is passed to each check and
    ''' tested at the end, and CloseFormFlag is cleared by the raw data loop.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        Dim i As Integer
        Dim ErrMsg As String
        If EXE_Mode Then
            On Error Resume Next
        End If

        DataOnCloseOK = -1
        CloseFormFlag = True
        Dim abortFlag As Boolean
        'General Data

        If CurrentJctIndex > 0 Then
            ' An empty number is restored from the stored junction instead of being checked.
            If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, abortFlag)
            End If
        End If
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", abortFlag, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, abortFlag)

        CheckParameterMagnitude(TXT_NominalEfficiency, "Nominal Efficiency", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 100.0#, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, abortFlag, False)

        ' A fixed compression ratio is checked against 1; the other types are checked against 0.
        If OPT_Type_FixedCompressionRatio.Checked Then
            CheckParameterMagnitude(TXT_AssignedFlowPressure, "Compression Ratio", 1, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, 0.0#, GlobalMod.magnitudeValueTypeEnum.NO_BOUND_CHECK, abortFlag, False)
        Else
            CheckParameterMagnitude(TXT_AssignedFlowPressure, "Compressor Flow/Pressure", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, 0.0#, GlobalMod.magnitudeValueTypeEnum.NO_BOUND_CHECK, abortFlag, False)
        End If


        CheckParameterMagnitude(TXT_PolytropicConstant, "Polytropic Constant", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 0.0#, GlobalMod.magnitudeValueTypeEnum.NO_BOUND_CHECK, abortFlag, False)

        ' The setpoint is checked only for speed option 1. Control options 1 and 2 are checked as
        ' a positive flow, 4 and 6 as a pressure in the selected units, and any other option is
        ' not checked.
        If GetOption(FRM_Speed, -1) = 1 Then
            Select Case GetOption(FRM_Control, -1) 'List Control Options

                Case 1, 2
                    CheckParameterMagnitude(TXT_ControlSetpoint, "Flow", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 0.0#, GlobalMod.magnitudeValueTypeEnum.NO_BOUND_CHECK, abortFlag, False)
                Case 4, 6
                    CheckSpecWinPressure(TXT_ControlSetpoint, CMB_ControlSetpointUnits, "Control Pressure", abortFlag, True)
            End Select
        End If

        CheckParameterMagnitude(TXT_Speed, "Speed", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 0.0#, GlobalMod.magnitudeValueTypeEnum.NO_BOUND_CHECK, abortFlag, False)

        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 0.0#, GlobalMod.magnitudeValueTypeEnum.NO_BOUND_CHECK, abortFlag, False)


        i = GetOption(FRM_Control, -1) 'List Control Options
        ' Control options 5 and 6 are rejected when the submerged pump box is checked.
        If (i = 5 Or i = 6) And FRM_SubmergedPump.RENVEVIACheckBox.CheckState = CheckState.Checked Then
            ErrMsg = "Cannot have a controlled suction pressure or head on a submerged pump."
            Cursor.Current = Cursors.Default
            ShowMessage(ErrMsg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            abortFlag = True
        End If


        ' Each set's overwrite flag starts at 0, and sets for deleted configurations get -2.
        ' Others go through CheckRawData, labelled by category. A -1 result stops the loop, so
        ' with three sets where set 2 returns -1, set 3 is never checked and the function returns
        ' 0.
        For i = 1 To NumTempRawData
            Me.mvarTempRawDataOverwrite(i) = 0
            If Me.mvarRawDataConfigIndex(i) = -1 Then
                Me.mvarTempRawDataOverwrite(i) = -2
            ElseIf Not Me.mvarTempRawDataObj(i) Is Nothing Then
                If OPT_Category_Fan.Checked = True Then
                    Call CheckRawData(Me.mvarTempRawDataObj(i), "fan curve raw data set", Me.mvarTempRawDataOverwrite(i), FormJctObj.Number)
                Else
                    Call CheckRawData(Me.mvarTempRawDataObj(i), "compressor curve raw data set", Me.mvarTempRawDataOverwrite(i), FormJctObj.Number)
                End If
                If Me.mvarTempRawDataOverwrite(i) = -1 Then
                    Me.mvarTempRawDataOverwrite(i) = 0
                    CloseFormFlag = False
                    Exit For
                End If
            End If
        Next i

        ' Derating method 1 checks percent fines up to 100, and method 3 checks three positive
        ' factors with a 1.0 bound. The efficiency derating factor is checked for any method of 1
        ' or more.
        If GetOption(FRM_DeratingMethod, -1) >= 1 Then
            If GetOption(FRM_DeratingMethod, -1) = 1 Then
                CheckParameterMagnitude(TXT_DeratePercentFines, "Slurry Percent Fines", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, 100.0#, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, abortFlag, False)
            ElseIf GetOption(FRM_DeratingMethod, -1) = 3 Then
                CheckParameterMagnitude(TXT_UserHeadDerating, "User Head De-Rating", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 1.0#, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, abortFlag, False)
                CheckParameterMagnitude(TXT_UserFlowDerating, "User Flow De-Rating", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 1.0#, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, abortFlag, False)
                CheckParameterMagnitude(TXT_UserEffDerating, "User Efficiency De-Rating", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 1.0#, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, abortFlag, False)
            End If
            If GetOption(FRM_EffDerating, -1) = 1 Then
                CheckParameterMagnitude(TXT_EffDerating, "User-Specified Efficiency De-Rating Factor", 0, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_ZERO, 1.0#, GlobalMod.magnitudeValueTypeEnum.VALID_GREATER_THAN_OR_EQUAL_TO_ZERO, abortFlag, False)
            End If
        End If

        ' A stop in the raw data loop counts as a failed check.
        If CloseFormFlag = False Then
            abortFlag = True
        End If

        If abortFlag = True Then DataOnCloseOK = 0

    End Function

    Private Sub PumpForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' A double click on the form acts like pressing F2.
        Call PumpForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
    End Sub

    ''' <summary>
    ''' Resets the motor/VFD efficiency grid to five columns with two-line headers and numbers the
    ''' rows in column 0. The data cells are coloured with OptionalColor, and the legend label uses
    ''' the same colour.
    ''' </summary>
    Private Sub LoadEffGridHeaders()
        Dim r As Integer
        SetGridMaxRows(GRD_EfficiencyData, 1)
        With GRD_EfficiencyData
            .Clear()
            .Cols = 5

            .TextMatrix(0, 0) = ""
            .TextMatrix(0, 1) = "Motor" & vbCrLf & "Power"
            .TextMatrix(0, 2) = "Motor" & vbCrLf & "Eff. (%)"
            .TextMatrix(0, 3) = "VFD" & vbCrLf & "Power"
            .TextMatrix(0, 4) = "VFD" & vbCrLf & "Eff. (%)"


            For r = 1 To (.Rows - 1)
                .TextMatrix(r, 0) = ToSTR(r)
            Next r

            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            ' Data columns are right-aligned, while their headers are centred.
            For r = 1 To (.Cols - 1)
                .ColAlignment(r) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
                .FixedAlignment(r) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            Next r

            .AutoSize(0)

            'Mod 3/7/12 -- changed optionalcolor to read only cells so curve database checker will agree that the cells are optional
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 1, .Rows - 1, 4) = OptionalColor
        End With
        LBL_OptionalColor.BackColor = OptionalColor
    End Sub


    Private Sub GRD_EfficiencyData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EfficiencyData.AfterEdit

        ' Clearing the recorded cell lets the next BeforeEdit record a new one.
        Me.RowOnFocusEff = 0
        Me.ColOnFocusEff = 0

    End Sub

    Private Sub GRD_EfficiencyData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EfficiencyData.BeforeEdit
        ' Column 0 holds row numbers, so edits there are cancelled.
        If eventArgs.Col < 1 Then
            Me.ColOnFocusEff = 0
            Me.RowOnFocusEff = 0
            eventArgs.Cancel = True
        ElseIf Me.ColOnFocusEff = 0 And Me.RowOnFocusEff = 0 Then
            Me.ColOnFocusEff = eventArgs.Col
            Me.RowOnFocusEff = eventArgs.Row
        End If

    End Sub

    Private Sub GRD_EfficiencyData_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_EfficiencyData.BeforeMouseDown
        ' A right click shows the mEditGrid menu in place of the grid's default handling.
        If e.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_EfficiencyData_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_EfficiencyData.SetupEditor
        ' The in-cell editor gets the same menu, so a right click works while a cell is being
        ' edited.
        GRD_EfficiencyData.Editor.ContextMenuStrip = mEditGrid
    End Sub

End Class
