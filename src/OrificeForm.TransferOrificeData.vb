Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form
    Implements CodeBase.JUNCTION.iCommonJunctionForm
    Implements CodeBase.JUNCTION.iSpecWinCurveData
    Implements CodeBase.JUNCTION.iSpecWinOptimization

#Region "IM Junction Form Methods Section"
    ''' <summary>
    ''' Copies every control value into FormJctObj.JOrifice, then moves optimization, raw data,
    ''' custom data and design alerts. ChangeTag goes on to the common transfer.
    ''' </summary>
    Private Sub Transfer_Orifice_Data(ByVal ChangeTag As Boolean)
        'handles transfer of orifice special data to variables 
        '   which will update the form's object.
        'Call when form closes but data needs to stay.

        Dim DataSource As GlobalMod.datasourceEnum
        Dim j As Integer
        Dim i As Integer
        Dim LossArray(5) As Single
        Dim CustomString As String
        Dim CustomLabel As String
        Dim aItem As AFTListItem

        'do not suppress any errors - take this out when RELEASING
        If EXE_Mode = True Then On Error Resume Next

        ' The common junction data is transferred first, before the orifice-specific fields.
        JUNCTION.XferCommonJctData(Me, ChangeTag) 'call common junction form data transfer first, this has to do with the menu options.

        With FormJctObj.JOrifice

            'Setup entering connections
            If LBL_ConnectedPipe_Upstream.Text = "None" And (CHK_ExitOrifice.CheckState = CheckState.Checked) Then
                'Don't set the connected pipe locations - it is taken care of above.
            ElseIf (LBL_ConnectedPipe_Upstream.Text = "None") Or _
                    ((LBL_ConnectedPipe_Downstream.Text = "None") And (CHK_ExitOrifice.CheckState = CheckState.Unchecked)) Then
                'not enough pipes for junction
                'Don't set the connected pipe locations - it is taken care of above.
            ElseIf (CHK_ExitOrifice.CheckState = CheckState.Checked) Then  'exit orifice
                ' Only an exit orifice with an upstream pipe sets connected pipes here. Cases with
                ' missing pipes leave them untouched.
                FormJctObj.SetConnectedPipes(True)
            End If

            'Changes the type of orifice
            If OPT_OrificeType_Sharp.Checked Then
                .OrificeType = OrificeTypes.ot_Sharp
            ElseIf OPT_OrificeType_Round.Checked Then
                .OrificeType = OrificeTypes.ot_Round
            ElseIf OPT_OrificeType_User.Checked Then
                .OrificeType = OrificeTypes.ot_user
            End If

            If OPT_Loss_Cd.Checked Then
                .LossType = OrificeLossTypes.oLoss_Cd
            ElseIf OPT_Loss_KConstant.Checked Then
                .LossType = OrificeLossTypes.oLoss_kconst
            ElseIf OPT_Loss_ResistanceCurve.Checked Then
                .LossType = OrificeLossTypes.oLoss_ResCurve
            End If

            ' Curve loss types take their loss from the curve, so the single user value is stored
            ' as 0.
            Select Case .LossType
                Case OrificeLossTypes.oLoss_ResCurve, OrificeLossTypes.oLoss_UserCurve
                    .LossValueUser = 0
                Case Else
                    .LossValueUser = CSingle(TXT_Loss.Text, False, False)
            End Select

            If OPT_FlowAreaType_Area.Checked Then
                .FlowAreaType = FlowAreaTypes.fAreaTypeArea
            ElseIf OPT_FlowAreaType_Diameter.Checked Then
                .FlowAreaType = FlowAreaTypes.fAreaTypeDiameter
            End If
            If Len(TXT_FlowArea.Text) > 0 Then
                .FlowArea = CSingle(TXT_FlowArea.Text, False, False)
                .FlowAreaUnits = CMB_FlowAreaUnits.Text
            Else
                .FlowArea = 0
                .FlowAreaUnits = "None"
            End If
            If Len(TXT_R_D.Text) > 0 Then
                .R_D = CSingle(TXT_R_D.Text, False, False)
            Else
                ' -1 marks a blank R/D.
                .R_D = -1
            End If

            If CHK_ExitOrifice.CheckState = CheckState.Checked Then
                .ExitType = -1
                .BackPressureType = 1

                ' Len is used as a Boolean, so any non-empty text counts. When the box is blank,
                ' only the units become "None" and the BackPressure number is left as it was.
                If Len(TXT_BackPressure.Text) Then
                    .BackPressure = CSingle(TXT_BackPressure.Text, False, False)
                    .BackPressureUnits = CMB_BackPressureUnits.Text
                Else
                    .BackPressureUnits = "None"
                End If
                ' Back temperature is stored only when heat transfer is modeled. Otherwise the
                ' earlier value stays.
                If IsHeatTransferModeled() Then
                    If Len(TXT_BackTemperature.Text) Then
                        .BackTemperature = CSingle(TXT_BackTemperature.Text, False, False)
                        .BackTemperatureUnits = CMB_BackTemperatureUnits.Text
                    Else
                        .BackTemperatureUnits = "None"
                    End If
                End If
            Else
                .ExitType = 0
                .BackPressureType = 1
                .BackPressure = 0
                .BackPressureUnits = "None"
                .BackTemperature = 0
                .BackTemperatureUnits = "None"
            End If

            .BaseAreaUnits = "None"
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
            ' A negative selected value is clamped to 0.
            If .BaseAreaType < 0 Then .BaseAreaType = 0
            ' Only types at or above sw_USERBASEAREA read the user base area box. All others store
            ' 0 and "None".
            If .BaseAreaType >= SpecWinBaseAreaTypeConstants.sw_USERBASEAREA Then
                .BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
                .BaseAreaUnits = CMB_UserBaseAreaUnits.Text
            Else
                .BaseAreaValue = 0
                .BaseAreaUnits = "None"
            End If

            If Len(TXT_RestrictedArea.Text) > 0 Then
                .RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
                .RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
            Else
                .RestrictedArea = 0
                .RestrictedAreaUnits = "None"
            End If


            'get multipliers from grid to junction object
            With GRD_LossMultiplier

                ' Clearing first makes the grid replace the stored multipliers instead of
                ' appending to them.
                FormJctObj.JOrifice.ClearAllLossMultipliers(False)
                FormJctObj.JOrifice.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text

                ' Row 0 is the header. Column 1 holds the diameter and columns 2 to 5 the four
                ' multipliers, so j indexes LossArray directly and slots 0 and 1 stay unused.
                For i = 1 To .Rows - 1
                    'Is there a value in the diameter column
                    If IsNumeric(.TextMatrix(i, 1)) Then
                        For j = 2 To 5
                            'Do we have a a value or should the lable be "Input" or "Output" based on the output toggle flag?
                            If IsNumeric(.TextMatrix(i, j)) Then
                                LossArray(j) = CSingle(.TextMatrix(i, j), False, False)
                            Else
                                ' A non-numeric cell is stored as the special output flag value
                                ' from GetSpecialOutputFlags(3, False), converted to a string and
                                ' back to Single, not as zero.
                                LossArray(j) = CSingle(ToSTR(COMMON.GetSpecialOutputFlags(3, False)), False, False)
                            End If

                        Next j

                        ' Rows with no numeric diameter are skipped entirely, so partly filled
                        ' rows are dropped.
                        FormJctObj.JOrifice.AddLossMultiplier_Arrow(CSingle(.TextMatrix(i, 1), False, False), LossArray(2), LossArray(3), LossArray(4), LossArray(5))

                    End If
                Next i
            End With 'multiplier grid

        End With

        Call TransferOptimizationData()

        'Raw Data difs
        If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then 'in case it is set to 0
            SetRawData(TempRawDataObj, TempRawDataOverwrite)

            ' Mode 3 updates every reference under the old file name, so it must run before
            ' RawDataFileName is replaced with the temporary object's key.
            If TempRawDataOverwrite = 3 Then
                RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
            End If

            'You gotta do this for temp raw data type 4 too.
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        Else  'Sync up just in case a raw data was removed and then some other data type was changed.
            ' No temporary raw data is pending. Mode 4 is flagged when the form's raw data name
            ' differs from the stored junction's and is not empty.
            If (FormJctObj.RawDataFileName = JctObj(CurrentJctIndex).RawDataFileName) = False And EmptyString(FormJctObj.RawDataFileName) = False Then
                TempRawDataOverwrite = 4
            End If
        End If

        'Checks if there is custom data, then reconcile all of the custom data.
        If EmptyString(FormJctObj.CustomName) = False Then
            CustomString = FormJctObj.JOrifice.BuildJctTypeData(True) 'tells build string raw data will not be returned in the scenario case
            'as of right now I cant't find a way to add a custom label to the string, therefore they can not enter in custom data
            'without a custom label 
            CustomLabel = FormJctObj.JOrifice.BuildJctTypeScenarioData(3, 2, CustomString, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            ' Outside custom junction editing, non-custom fields are stripped before the check
            ' below.
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then CustomLabel = FormJctObj.JOrifice.RemoveNonCustomData(CustomLabel)

            ' If any custom field still holds a value, the custom name is reset to "None".
            If AreAllFieldsNull(CustomLabel, False) = False Then
                FormJctObj.CustomName = "None"
            End If
        End If

        With FormJctObj
            ' Alerts are cleared and rebuilt from the checked items, so unchecked alerts drop off.
            .ClearAllDesignAlerts()
            For Each aItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(aItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
            Next aItem
        End With

    End Sub
#End Region

    ''' <summary>
    ''' Returns False to keep the form open, either when the data check fails or when the save-state
    ''' check refuses. Returns True once the data has been copied to the junction.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        'handles exiting orifice form, and saving data.

        Dim OldRawDataFileName As String
        ' The upper bound is NumParentJcts, so the array holds NumParentJcts + 1 flags.
        Dim ActiveScens(ScenarioMgr.NumParentJcts) As Boolean

        'do not suppress any errors - take this out when RELEASING
        If EXE_Mode = True Then On Error Resume Next

        'Return value indicates if there is no problem with the data - 
        'if it returns a value of False - do not close form
        If (DataOnCloseOK() = 0) Then
            UnloadJctData = False
            Exit Function
        End If

        ' Data goes to the form object before the save-state check, because that check compares
        ' the form object with the build strings captured on entry.
        Transfer_Orifice_Data(True) 'Call when form closes but data needs to stay.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
            ' -999 means the close was refused. The saved flag is restored and False keeps the
            ' form open.
            If ModelSavedStateAfterClose = -999 Then 'Then don't close the form
                ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If
        End If

        With JctObj(CurrentJctIndex)
            ' The old name must be captured before CopyMeFrom overwrites it. Later steps use it to
            ' move or drop raw data references.
            OldRawDataFileName = .RawDataFileName  'must know old raw dtas if being replaced so you can update the raw data manager.
            ' The reference is removed only when the name changed and the old name was not empty.
            If ((.RawDataFileName = FormJctObj.RawDataFileName) = False) And EmptyString(.RawDataFileName) = False Then 'Something changed
                Call RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
            End If
            'if the image size has changed then reflect the change on the screen.
            If FormJctObj.ImageSize <> .ImageSize And .Selected Then
                GraphicsChange = True
            End If
            .CopyMeFrom(FormJctObj, 2)
        End With


        If FormUsage = specwinUsageEnum.specwinUsageNormal Then Call JUNCTION.DoFinalJctSpecXfer(CurrentJctIndex)

        'Save elevation so that it can be used as default next time
        With JctObj(CurrentJctIndex)
            ' With ElevationSpecified = 2, this junction's elevation becomes the default for the
            ' next one.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With


        ' The raw data name was removed from an existing junction, so mode 4 makes the sync below
        ' update the manager.
        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And EmptyString(OldRawDataFileName) = False Then
            TempRawDataOverwrite = 4 'changing the raw data name on an existing junction, so update the raw data.
        End If


        'If the temporary raw data has been dropped, it will not be entered into the raw data manager yet either.
        If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
            ' Modes 1 and 4 mean the raw data is not yet in the manager. The scenario copy is
            ' updated, then references move from the old name to the new one.
            With ScenarioMgr
                .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, ActiveScens, False)
            End With
            With JctObj(CurrentJctIndex)
                RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, OldRawDataFileName, .RawDataFileName)
            End With
        End If


        UnloadJctData = True

    End Function

#Region "Junction Tab Checking"

    Private Sub CheckDesignAlertsOnTab()

        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                ' Image 3 flags the tab when any alert is checked. -1 removes the image.
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With

    End Sub
#End Region

    ''' <summary>
    ''' Validates the flow area, converts it to square feet, checks it against the pipe areas and
    ''' recalculates the loss.
    ''' </summary>
    Private Sub TXT_FlowArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_FlowArea.Leave
        Dim NewValue As Single
        Dim ErrorMessage As String
        Dim FlowAreaValue As Single


        'do not suppress any errors - take this out when RELEASING
        If EXE_Mode = True Then On Error Resume Next

        'Checks if blank, if it is blank set loss to blank
        If Len(TXT_FlowArea.Text) = 0 And Not OPT_OrificeType_User.Checked Then

            ' A blank area on a standard orifice gives a loss of "0". A custom orifice keeps its
            ' loss.
            TXT_Loss.Text = "0"

            'checks if value is numeric, if not displays error dialog
        ElseIf Len(TXT_FlowArea.Text) Then

            FlowAreaValue = CSingle(TXT_FlowArea.Text, False, False)
            ' A failed conversion shows up in Err.Number, not as a thrown exception.
            If Err.Number <> 0 Then
                ErrorMessage = "Only real numbers are allowed for orifice flow areas." & " Please enter a new flow area."
                GoTo Error_Recovery

                'If value is less then zero display error message
            Else
                ' Rewrites the text in the standard number format before it is checked.
                TXT_FlowArea.Text = ToSTR(CSingle(TXT_FlowArea.Text, False, False))
                If CSingle(TXT_FlowArea.Text, False, False) <= 0 Then

                    ErrorMessage = "Negative or zero orifice flow areas are not physically meaningful. Please enter a flow area that has a positive value."
                    GoTo Error_Recovery

                    'yes, convert the units, round the value off, and set the
                    '   textbox to the converted, rounded value
                Else

                    If OPT_FlowAreaType_Area.Checked Then

                        NewValue = UNITS.Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)

                    ElseIf OPT_FlowAreaType_Diameter.Checked Then

                        ' Area from diameter is pi * (f * d)^2 / 4, where f is the unit-to-feet
                        ' factor. For example, 6 in gives (0.5 ft)^2 * 3.1415927 / 4 = about
                        ' 0.19635 ft^2.
                        NewValue = (UNITS.Convert_To_Feet(CMB_FlowAreaUnits.Text) ^ 2 * _
                                CSingle(TXT_FlowArea.Text, False, False) ^ 2 * 3.1415927) / 4

                    End If

                    'check if and calculate ratio of areas
                    If UpstreamPipeArea > 0 Then
                        ' A pipe area of 0 or less skips its check. A ratio of 0.19635 / 0.7854
                        ' shows as "0.25000".
                        If NewValue > UpstreamPipeArea Then
                            ErrorMessage = "Orifice area cannot be larger than the upstream pipe area."
                            LBL_AreaRatioUpstream.Text = "0.00000"
                            GoTo Error_Recovery
                        Else
                            LBL_AreaRatioUpstream.Text = Format(NewValue / UpstreamPipeArea, "0.00000")
                        End If
                    End If

                    If DownstreamPipeArea > 0 Then
                        If NewValue > DownstreamPipeArea Then
                            ErrorMessage = "Orifice area cannot be larger than the downstream pipe area."
                            LBL_AreaRatioDownstream.Text = "0.00000"
                            GoTo Error_Recovery
                        Else
                            LBL_AreaRatioDownstream.Text = Format(NewValue / DownstreamPipeArea, "0.00000")
                        End If
                    End If

                    ' The dimensions are refreshed before UpdateLossValue, because the loss
                    ' depends on the area just accepted.
                    Call FindAreaDimensions()
                    UpdateLossValue()

                End If

            End If 'end check number less than zero
            Exit Sub
        End If  'end check number numeric, convert units

        Exit Sub

Error_Recovery:
        ShowMessage(ErrorMessage, MsgBoxStyle.OkOnly, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        If Not OPT_OrificeType_User.Checked Then
            TXT_Loss.Text = ""
        End If


        With TXT_FlowArea
            ' A negative entry is flipped to its absolute value for editing. Zero or text that
            ' cannot be read is cleared.
            If CSingle(.Text, False, False) < 0 Then
                .Text = ToSTR(-CSingle(.Text, False, False))
            Else
                .Text = ""
            End If


            Call FindAreaDimensions()

            If .Enabled And .Visible Then
                .Focus()
            End If
            .SelectionStart = 0
            .SelectionLength = .Text.Length
        End With

        ' Clearing CloseFormFlag keeps the form open after a rejected area.
        CloseFormFlag = False

    End Sub

    Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
        Dim Keycode As Integer = eventArgs.KeyCode
        ' KeyData \ &H10000 keeps only the modifier bits above the key code.
        Dim shift As Integer = eventArgs.KeyData \ &H10000
        Dim ErrorMessage As String

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)

        'if loss type is standard, don't let the user change value
        If OPT_OrificeType_User.Checked = False And ((Keycode = Keys.Delete) Or (Keycode = Keys.Insert)) Then
            ErrorMessage = "Standard losses cannot be modified. To enter a custom loss coefficient select the Custom type orifice."
            ShowMessage(ErrorMessage, MsgBoxStyle.OkOnly, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Keycode = 0
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
        Dim Keyascii As Integer = Convert.ToInt32(eventArgs.KeyChar)

        'if loss type is standard, don't let the user change value
        Dim ErrorMessage As String
        ' Every typed character is refused unless the orifice is custom.
        If OPT_OrificeType_User.Checked = False Then
            ErrorMessage = "Standard losses cannot be modified. " & "To enter a custom loss coefficient select the Custom type orifice."

            ShowMessage(ErrorMessage, MsgBoxStyle.OkOnly, MsgBoxStyle.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Keyascii = 0
        End If

        eventArgs.KeyChar = Convert.ToChar(Keyascii)
        If Keyascii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only sharp and round orifices get a computed K, and a custom orifice keeps what was typed.
    ''' -1 means no value could be computed and blanks the box.
    ''' </summary>
    Private Sub UpdateLossValue()
        Dim LossValue As Single

        If OPT_OrificeType_Sharp.Checked Or OPT_OrificeType_Round.Checked Then
            LossValue = -1

            If UpstreamPipeArea > 0 And OPT_OrificeType_Sharp.Checked Then
                LossValue = Calculate_K()
            ElseIf UpstreamPipeArea > 0 And OPT_OrificeType_Round.Checked And Len(TXT_R_D.Text) > 0 Then
                LossValue = Calculate_K()
            End If
            If LossValue >= 0 Then
                TXT_Loss.Text = FormatStandard(LossValue, True)
            Else
                TXT_Loss.Text = ""
            End If
        End If

    End Sub

    Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
        UpdateLossValue()
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick

        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub

        ' The label shows the pipe's tag number, which is mapped to the pipe index before jumping.
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs())

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick

        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub

        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs())

    End Sub

#Region "Handles removing unwanted losses (FRALSS)"
    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        ' ListSelect takes -1 for all, 1 for invert and 0 for none. The sizing tab marker is then
        ' refreshed with the cost option (-1, 0 or 1) and the count.
        ListSelect(-1, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, CostReportOptionEnum.DoNotInclude, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, CostReportOptionEnum.IncludeErrorReport, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, CostReportOptionEnum.IncludeAll, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        ListSelect(1, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, CostReportOptionEnum.DoNotInclude, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, CostReportOptionEnum.IncludeErrorReport, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, CostReportOptionEnum.IncludeAll, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        ListSelect(0, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, CostReportOptionEnum.DoNotInclude, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, CostReportOptionEnum.IncludeErrorReport, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, CostReportOptionEnum.IncludeAll, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub


    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub
    Private Sub OPT_Loss_Cd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Loss_Cd.CheckedChanged


        'do not suppress any errors - take this out when RELEASING
        If EXE_Mode = True Then On Error Resume Next

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)

        ' A user change resets the curve fit to polynomial. Loading keeps the stored fit.
        If Not LoadFlag Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

        JUNCTION.LossControlArrangement(Me, 0)
        LBL_Loss.Text = "Cd:"

        'PUNCH IN PRESSURE RECOVERY
        If (IsAutomatedSizingUsedAny()) Then
            TAB_Curve.SelectedIndex = 0
            ' With automated sizing, only the first curve page stays visible. Without it, the
            ' whole curve tab is hidden.
            TAB_Curve.TabPages(1).Visible = False 'pressure recovery goes to zero.
            TAB_Curve.TabPages(2).Visible = False

        Else
            TAB_Curve.Visible = False
        End If
        JUNCTION.SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)

        With TXT_Loss
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With


        ' Toggling twice leaves the highlight state unchanged while it is reapplied to the
        ' rearranged controls.
        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged

        'do not suppress any errors - take this out when RELEASING
        If EXE_Mode = True Then On Error Resume Next

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        If Not LoadFlag Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        JUNCTION.LossControlArrangement(Me, 0)
        ' The ampersand makes K the label's access key.
        LBL_Loss.Text = "&K:"

        'PUNCH IN PRESSURE RECOVERY
        If (IsAutomatedSizingUsedAny()) Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve.TabPages(1).Visible = False 'pressure recovery goes to zero.
            TAB_Curve.TabPages(2).Visible = False
        Else
            TAB_Curve.Visible = False
        End If

        JUNCTION.SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

        With TXT_Loss
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With


        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

    End Sub

#End Region

End Class
