' Fills the orifice form's controls from the junction copy in FormJctObj, the reverse of
' Transfer_Orifice_Data. It first clears the orifice text boxes, then sets the option buttons and
' values for the orifice, loss, flow area, exit, base area, restricted area, loss multiplier grid,
' constraints and cost option. Next it saves and ticks the design alerts, and finally loads the
' common junction data and refreshes the tab marks. Most values are shown only when their units
' combo accepts the stored units, so a value without matching units stays blank.
Option Strict Off
Option Explicit On

' The orifice form's load routine: the reverse of Transfer_Orifice_Data, written after the sibling junction forms (VenturiForm, TeeWyeForm, DeadendForm).
Partial Friend Class OrificeForm

    ''' <summary>
    ''' Copies FormJctObj (its orifice data, design alerts and common junction data) into the form's controls.
    ''' </summary>
    Private Sub Load_OrificeData()
        ' In EXE_Mode a failing statement is skipped and loading goes on, so one bad field does
        ' not stop the rest of the form from filling.
        If EXE_Mode Then On Error Resume Next

        Dim Index1 As Integer
        Dim FMI As Integer

        Call SetupJctName(Me)

        ' Reset on every load so that a junction without a custom name keeps no custom data from
        ' an earlier load.
        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            Call SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JOrifice.BuildJctTypeData(True)
        End If

        ' All of these are cleared first because every assignment below is conditional, and a
        ' skipped value must show blank rather than stale text.
        TXT_Loss.Text = ""
        TXT_FlowArea.Text = ""
        TXT_R_D.Text = ""
        TXT_BackPressure.Text = ""
        TXT_BackTemperature.Text = ""
        TXT_UserBaseArea.Text = ""
        TXT_RestrictedArea.Text = ""

        With FormJctObj.JOrifice
            Select Case .OrificeType
                Case OrificeTypes.ot_Sharp : OPT_OrificeType_Sharp.Checked = True
                Case OrificeTypes.ot_Round : OPT_OrificeType_Round.Checked = True
                Case OrificeTypes.ot_user : OPT_OrificeType_User.Checked = True
            End Select

            Select Case .LossType
                Case OrificeLossTypes.oLoss_Cd : OPT_Loss_Cd.Checked = True
                Case OrificeLossTypes.oLoss_kconst : OPT_Loss_KConstant.Checked = True
                Case OrificeLossTypes.oLoss_ResCurve : OPT_Loss_ResistanceCurve.Checked = True
            End Select
            ' Curve loss types store 0 as the single user value, so it is shown only for the others.
            Select Case .LossType
                Case OrificeLossTypes.oLoss_ResCurve, OrificeLossTypes.oLoss_UserCurve
                Case Else
                    If .LossValueUser > 0 Then TXT_Loss.Text = ToSTR(.LossValueUser)
            End Select

            ' The flow area option's handler loads the units combo before the value is put in.
            Select Case .FlowAreaType
                Case FlowAreaTypes.fAreaTypeArea : OPT_FlowAreaType_Area.Checked = True
                Case FlowAreaTypes.fAreaTypeDiameter : OPT_FlowAreaType_Diameter.Checked = True
            End Select
            If UnitsExist(.FlowAreaUnits) Then
                ' The value goes in only when Change_ComboBox_ListIndex reports success for the
                ' stored units, so a number is never shown against the wrong units.
                If Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .FlowAreaUnits, False, False, False) Then
                    TXT_FlowArea.Text = ToSTR(.FlowArea)
                End If
            End If

            ' A negative R_D leaves the box blank.
            If .R_D >= 0 Then TXT_R_D.Text = ToSTR(.R_D)

            ' ExitType -1 is an exit orifice; the check's handler loads the back pressure and
            ' temperature units.
            If .ExitType = -1 Then
                CHK_ExitOrifice.CheckState = CheckState.Checked
                If UnitsExist(.BackPressureUnits) Then
                    If Change_ComboBox_ListIndex(CMB_BackPressureUnits, .BackPressureUnits, False, False, False) Then
                        TXT_BackPressure.Text = ToSTR(.BackPressure)
                    End If
                End If
                If IsHeatTransferModeled() Then
                    If UnitsExist(.BackTemperatureUnits) Then
                        If Change_ComboBox_ListIndex(CMB_BackTemperatureUnits, .BackTemperatureUnits, False, False, False) Then
                            TXT_BackTemperature.Text = ToSTR(.BackTemperature)
                        End If
                    End If
                End If
            Else
                CHK_ExitOrifice.CheckState = CheckState.Unchecked
            End If

            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' Only user base area types carry their own units and value.
            If .BaseAreaType >= SpecWinBaseAreaTypeConstants.sw_USERBASEAREA Then
                If UnitsExist(.BaseAreaUnits) Then
                    ' Here the index is found and assigned directly, and the value is shown only
                    ' when the units were found (index 0 or more).
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If
                End If
            End If

            If UnitsExist(.RestrictedAreaUnits) Then
                If Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False) Then
                    ' A zero or negative restricted area stays blank even when its units load.
                    If .RestrictedArea > 0 Then TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
                End If
            End If

            ' Row Index1 of the multiplier grid: the diameter, then the four multipliers that
            ' Transfer_Orifice_Data reads from columns 2 to 5. Values at or below the special
            ' output flag are shown blank.
            With .LossMultipliers
                ' Only the text of the scrollable cells is cleared, so headers stay while rows
                ' from earlier data are removed.
                GRD_LossMultiplier.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)
                For Index1 = 1 To .NumDataPoints
                    GRD_LossMultiplier.TextMatrix(Index1, 1) = ToSTR(.XValue(Index1))
                    For FMI = 1 To 4
                        ' Guards grids with fewer than five columns: with Cols = 4 only columns 2
                        ' and 3 are filled, because FMI = 3 fails 4 > 4.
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
                ' The list is rebuilt for this junction type before ticking, and stored
                ' constraints that are not in it are skipped.
                JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
                For Index1 = 1 To .NumConstraints
                    FMI = Find_ListBox_ListIndex(LST_Constraints, .Constraint(Index1), False, False)
                    If FMI >= 0 Then
                        LST_Constraints.SetItemChecked(FMI, True)
                    End If
                Next Index1
            End If

            ' Flag 3 loads as Report Only when no automated sizing is used.
            Call ClearOptions(FRM_Sizing)
            ' Flag 1 and any other value match no case, so the sizing options stay as ClearOptions
            ' left them.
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

        ' Design alerts: only version 2 and later are ticked, as Transfer_Orifice_Data rebuilds
        ' the object's alerts from the ticked items.
        With FormJctObj
            ' Every stored alert ID is kept whatever its version, unlike the ticking below, which
            ' uses only version 2 and later.
            NumSaveDAIDs = .NumDesignAlerts
            ' ReDim gives indexes 0 to NumSaveDAIDs, and only 1 upward is used.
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

        ' Loaded after the orifice data, with the tab checks last, so that they see the filled
        ' controls.
        Call LoadCommonJctData(Me)
        ' Junction zero (the shared object) keeps the "None" pipe labels that SetGlblEdt set.
        If CurrentJctIndex > 0 Then SetConnectedPipeLabels()
        Call FindAreaDimensions()
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()
    End Sub

End Class
