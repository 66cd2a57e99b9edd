Option Strict Off
Option Explicit On

' The screen form's load, transfer and unload routines and the OK/Jump buttons and status list
' that rest on them, written after the sibling junction forms (OrificeForm, ElbowForm, VenturiForm).
Partial Friend Class ScreenForm

    ''' <summary>
    ''' Copies FormJctObj (its screen data, design alerts and common junction data) into the form's controls.
    ''' </summary>
    Private Sub Load_ScreenData()
        If EXE_Mode Then On Error Resume Next

        Dim Index1 As Integer
        Dim FMI As Integer

        Call SetupJctName(Me)

        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            Call SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JScreen.BuildJctTypeData(True)
        End If

        TXT_Loss.Text = ""
        TXT_FlowArea.Text = ""
        TXT_UserBaseArea.Text = ""
        TXT_RestrictedArea.Text = ""

        With FormJctObj.JScreen
            ' ScreenType 0 to 3 are the standard screens, in the order of CMB_StandardTypeScreens;
            ' 4 and above take the user's loss. The option's handler fills the list first.
            If .ScreenType < 4 Then
                OPT_ScreenType_Standard.Checked = True
                CMB_StandardTypeScreens.SelectedIndex = .ScreenType
            Else
                OPT_ScreenType_User.Checked = True
            End If

            If UnitsExist(.FlowAreaUnits) Then
                If Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .FlowAreaUnits, False, False, False) Then
                    If .FlowArea > 0 Then TXT_FlowArea.Text = ToSTR(.FlowArea)
                End If
            End If

            Select Case .LossType
                Case GlobalMod.lossTypeEnum.lossCurve
                    OPT_Loss_ResistanceCurve.Checked = True
                Case Else
                    OPT_Loss_KConstant.Checked = True
            End Select
            ' A standard screen's loss is worked out from its open area; a user screen shows its K.
            If .ScreenType < 4 Then
                Call UpdateLossValue()
            ElseIf .LossType <> GlobalMod.lossTypeEnum.lossCurve Then
                TXT_Loss.Text = ToSTR(.LossValueUser)
            End If

            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            If .BaseAreaType >= SpecWinBaseAreaTypeConstants.sw_USERBASEAREA Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If
                End If
            End If

            If UnitsExist(.RestrictedAreaUnits) Then
                If Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False) Then
                    If .RestrictedArea > 0 Then TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
                End If
            End If

            ' Row Index1 of the multiplier grid: the diameter, then the four multipliers that
            ' Transfer_Screen_Data reads from columns 2 to 5. Values at or below the special
            ' output flag are shown blank.
            With .LossMultipliers
                GRD_LossMultiplier.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)
                For Index1 = 1 To .NumDataPoints
                    GRD_LossMultiplier.TextMatrix(Index1, 1) = ToSTR(.XValue(Index1))
                    For FMI = 1 To 4
                        If GRD_LossMultiplier.Cols > FMI + 1 Then
                            If .YValue(Index1, FMI) > GetSpecialOutputFlags(0, True) Then
                                GRD_LossMultiplier.TextMatrix(Index1, FMI + 1) = ToSTR(.YValue(Index1, FMI))
                            Else
                                GRD_LossMultiplier.TextMatrix(Index1, FMI + 1) = ""
                            End If
                        End If
                    Next FMI
                Next Index1
                Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
            End With

            'Constraint box
            If IsAutomatedSizingUsedAny() Then
                JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
                For Index1 = 1 To .NumConstraints
                    FMI = Find_ListBox_ListIndex(LST_Constraints, .Constraint(Index1), False, False)
                    If FMI >= 0 Then
                        LST_Constraints.SetItemChecked(FMI, True)
                    End If
                Next Index1
            End If

            ' Flag 3 loads as Report Only when no automated sizing is used.
            Call ClearOptions(FRM_Optimize)
            Select Case .OptimizeFlag
                Case 0 : OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2 : OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select

            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End With

        ' Design alerts: only version 2 and later are ticked, as Transfer_Screen_Data rebuilds the
        ' object's alerts from the ticked items.
        With FormJctObj
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For Index1 = 1 To .NumDesignAlerts
                SaveDAIDs(Index1) = .DesignAlertSetID(Index1)
            Next Index1
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            For Index1 = 1 To .NumDesignAlerts
                If .DesignAlertVersion(Index1) >= 2 Then
                    FMI = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(Index1))
                    If FMI >= 0 Then
                        LST_DesignAlerts.SetItemChecked(FMI, True)
                    End If
                End If
            Next Index1
        End With

        Call LoadCommonJctData(Me)
        If CurrentJctIndex > 0 Then SetPipeLabels(CType(Me, JUNCTION.iCommonJunctionForm), True)
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Copies the form's controls back into FormJctObj: the common junction data first, then the
    ''' screen's own fields, the multiplier grid, the sizing option, raw data, custom data and alerts.
    ''' </summary>
    Private Sub Transfer_Screen_Data(ByVal ChangeTag As Boolean)
        Dim DataSource As GlobalMod.datasourceEnum
        Dim i As Integer
        Dim j As Integer
        Dim LossArray(5) As Single
        Dim CustomString As String
        Dim CustomLabel As String
        Dim aItem As AFTListItem

        If EXE_Mode Then On Error Resume Next

        JUNCTION.XferCommonJctData(Me, ChangeTag)

        With FormJctObj.JScreen
            If OPT_ScreenType_Standard.Checked Then
                .ScreenType = CMB_StandardTypeScreens.SelectedIndex
                If .ScreenType < 0 Then .ScreenType = 0
            ElseIf OPT_ScreenType_User.Checked Then
                .ScreenType = 4
            End If

            If OPT_Loss_ResistanceCurve.Checked Then
                .LossType = GlobalMod.lossTypeEnum.lossCurve
            ElseIf OPT_Loss_KConstant.Checked Then
                .LossType = GlobalMod.lossTypeEnum.lossKminor
            End If

            ' A curve takes its loss from the curve, so the single user value is stored as 0.
            If .LossType = GlobalMod.lossTypeEnum.lossCurve Then
                .LossValueUser = 0
            Else
                .LossValueUser = CSingle(TXT_Loss.Text, False, False)
            End If

            If Len(TXT_FlowArea.Text) > 0 Then
                .FlowArea = CSingle(TXT_FlowArea.Text, False, False)
                .FlowAreaUnits = CMB_FlowAreaUnits.Text
            Else
                .FlowArea = 0
                .FlowAreaUnits = "None"
            End If

            .BaseAreaUnits = "None"
            .BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue
            If .BaseAreaType < 0 Then .BaseAreaType = 0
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

            ' The multipliers are rebuilt from the grid: row 0 is the header, column 1 the
            ' diameter and columns 2 to 5 the multipliers. Rows without a numeric diameter are
            ' dropped; a non-numeric multiplier is stored as the special output flag.
            With GRD_LossMultiplier
                FormJctObj.JScreen.ClearAllLossMultipliers(False)
                FormJctObj.JScreen.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
                For i = 1 To .Rows - 1
                    If IsNumeric(.TextMatrix(i, 1)) Then
                        For j = 2 To 5
                            If IsNumeric(.TextMatrix(i, j)) Then
                                LossArray(j) = CSingle(.TextMatrix(i, j), False, False)
                            Else
                                LossArray(j) = CSingle(ToSTR(COMMON.GetSpecialOutputFlags(3, False)), False, False)
                            End If
                        Next j
                        FormJctObj.JScreen.AddLossMultiplier_Arrow(CSingle(.TextMatrix(i, 1), False, False), LossArray(2), LossArray(3), LossArray(4), LossArray(5))
                    End If
                Next i
            End With
        End With

        Call TransferOptimizationData()

        ' Pending raw data goes to the object; mode 3 first moves every reference under the old name.
        If Not TempRawDataObj Is Nothing And TempRawDataOverwrite > 0 Then
            SetRawData(TempRawDataObj, TempRawDataOverwrite)
            If TempRawDataOverwrite = 3 Then
                RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, FormJctObj.RawDataFileName, TempRawDataObj.RefKey, 0)
            End If
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey
        Else
            If (FormJctObj.RawDataFileName = JctObj(CurrentJctIndex).RawDataFileName) = False And EmptyString(FormJctObj.RawDataFileName) = False Then
                TempRawDataOverwrite = 4
            End If
        End If

        ' With a custom name, any custom field that now holds a value resets the name to "None".
        If EmptyString(FormJctObj.CustomName) = False Then
            CustomString = FormJctObj.JScreen.BuildJctTypeData(True)
            CustomLabel = FormJctObj.JScreen.BuildJctTypeScenarioData(3, 2, CustomString, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then CustomLabel = FormJctObj.JScreen.RemoveNonCustomData(CustomLabel)
            If AreAllFieldsNull(CustomLabel, False) = False Then
                FormJctObj.CustomName = "None"
            End If
        End If

        ' Alerts are cleared and rebuilt from the checked items, so unchecked alerts drop off.
        With FormJctObj
            .ClearAllDesignAlerts()
            For Each aItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(aItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
            Next aItem
        End With
    End Sub

    ''' <summary>
    ''' Moves the form's data into FormJctObj and then into JctObj(CurrentJctIndex). Returns False,
    ''' leaving the junction as it was, when the save-state check refuses (-999).
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        Dim OldRawDataFileName As String
        Dim ActiveScens(ScenarioMgr.NumParentJcts) As Boolean

        If EXE_Mode Then On Error Resume Next

        Transfer_Screen_Data(True)
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
            If ModelSavedStateAfterClose = -999 Then
                ModelSavedStateAfterClose = ModelSavedFlag
                UnloadJctData = False
                Exit Function
            End If
        End If

        With JctObj(CurrentJctIndex)
            ' The old raw data name is kept to move or drop its references below.
            OldRawDataFileName = .RawDataFileName
            If ((.RawDataFileName = FormJctObj.RawDataFileName) = False) And EmptyString(.RawDataFileName) = False Then
                Call RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
            End If
            ' The icon size is compared before the copy makes the two equal.
            If FormJctObj.ImageSize <> .ImageSize And .Selected Then
                GraphicsChange = True
            End If
            .CopyMeFrom(FormJctObj, 2)
        End With

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then Call JUNCTION.DoFinalJctSpecXfer(CurrentJctIndex)

        ' With ElevationSpecified = 2, this junction's elevation becomes the default for the next one.
        With JctObj(CurrentJctIndex)
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And EmptyString(OldRawDataFileName) = False Then
            TempRawDataOverwrite = 4
        End If
        ' Modes 1 and 4: the raw data is not in the manager yet, so the scenario copy is updated
        ' and the references move from the old name to the new one.
        If TempRawDataOverwrite = 1 Or TempRawDataOverwrite = 4 Then
            With ScenarioMgr
                .Scenario(.CurrentNumber).UpdateScenarioJct(CurrentJctIndex, ActiveScens, False)
            End With
            With JctObj(CurrentJctIndex)
                RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, OldRawDataFileName, .RawDataFileName)
            End With
        End If

        UnloadJctData = True
    End Function

    ''' <summary>Refreshes the Status tab's list of undefined items from the form's current data.</summary>
    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next
        Call Transfer_Screen_Data(False)
        Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        ' The form closes only when the data unloads successfully.
        If Not UnloadJctData() Then Exit Sub
        MyBase.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Stores the screen's data and closes with the jump target set (JumpToJctIndex or
    ''' JumpToPipeIndex), which the window's caller opens next. A target preset by a connected pipe
    ''' label is used as it is; otherwise the user picks one in the search window.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim SourceJctIndex As Integer
        Dim AnotherFrm As New FindFrm

        If EXE_Mode Then On Error Resume Next

        ' Data must unload before leaving. On failure, any preset target is cleared.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            AnotherFrm.Dispose()
            Exit Sub
        End If

        SourceJctIndex = CurrentJctIndex

        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            AnotherFrm.ShowJump(Me)
            AnotherFrm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            AnotherFrm.JumpToPipeIndex = JumpToPipeIndex
            AnotherFrm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            AnotherFrm.JumpToPipeIndex = 0
            AnotherFrm.JumpToJctIndex = JumpToJctIndex
        End If

        ' Choosing the current junction is treated as a cancel.
        If AnotherFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or (AnotherFrm.JumpToJctIndex = SourceJctIndex) Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            AnotherFrm.Dispose()
            Exit Sub
        End If

        JumpToJctIndex = AnotherFrm.JumpToJctIndex
        JumpToPipeIndex = AnotherFrm.JumpToPipeIndex
        If JumpToJctIndex > 0 Then
            FORMInput.JumpToJctIndex = JumpToJctIndex
            SelectObjectGraphics(JumpToJctIndex, False)
        Else
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipe indexes go to SelectObjectGraphics negated, junction indexes positive.
            SelectObjectGraphics(-JumpToPipeIndex, False)
        End If
        MyBase.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        AnotherFrm.Dispose()
    End Sub

End Class
