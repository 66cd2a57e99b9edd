Option Strict Off
Option Explicit On

' The elbow form's load routine: the reverse of Transfer_Elbow_Data, written after the sibling junction forms (VenturiForm, TeeWyeForm, DeadendForm).
Partial Friend Class ElbowForm

    ''' <summary>
    ''' Copies FormJctObj (its elbow data, design alerts and common junction data) into the form's controls.
    ''' </summary>
    Private Sub Load_ElbowData()
        If EXE_Mode Then On Error Resume Next

        Dim Index1 As Integer
        Dim FMI As Integer

        Call SetupJctName(Me)

        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            Call SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JElbow.BuildJctTypeData(True)
        End If

        TXT_R_D.Text = ""
        TXT_Loss.Text = ""
        TXT_Loss2.Text = ""
        TXT_Loss3.Text = ""
        TXT_UserBaseArea.Text = ""
        TXT_RestrictedArea.Text = ""

        With FormJctObj.JElbow
            ' The type option's handler sets up the boxes (and fills CMB_AltLossSelections), so the
            ' values are put in after it.
            Select Case .ElbowType
                Case 0 : OPT_Type_Smooth.Checked = True
                Case 1 : OPT_Type_Standard.Checked = True
                Case 2 : OPT_Type_Mitre.Checked = True
                Case 3 : OPT_Type_User.Checked = True
                Case 4 : OPT_Type_3K.Checked = True
                Case 5 : OPT_Type_EquivLength.Checked = True
            End Select

            If .Angle = 90 Then
                OPT_Angle_90.Checked = True
            Else
                OPT_Angle_Non90.Checked = True
                TXT_Angle.Text = ToSTR(.Angle)
            End If

            ' Transfer_Elbow_Data stores a blank r/d as 0 (smooth) or -1.
            If .R_D > 0 Then
                TXT_R_D.Text = ToSTR(.R_D)
            End If

            ' Blank loss boxes are stored as -1 (and -2 for the smooth bend's computed loss).
            If .ElbowType = 4 Then
                CMB_AltLossSelections.SelectedIndex = CMB_AltLossSelections.AFTListGetIndex(.Darby3KLossType)
                If .Darby3KLossType = 16 Then
                    If .LossValueUser >= 0 Then TXT_Loss.Text = ToSTR(.LossValueUser)
                    If .LossValueUser2 >= 0 Then TXT_Loss2.Text = ToSTR(.LossValueUser2)
                    If .LossValueUser3 >= 0 Then TXT_Loss3.Text = ToSTR(.LossValueUser3)
                End If
            ElseIf .ElbowType = 5 Then
                CMB_AltLossSelections.SelectedIndex = CMB_AltLossSelections.AFTListGetIndex(.EquivLengthLossType)
                If .LossValueUser >= 0 Then TXT_Loss.Text = ToSTR(.LossValueUser)
                If .LossValueUser2 >= 0 Then TXT_Loss2.Text = ToSTR(.LossValueUser2)
            ElseIf .LossValueUser >= 0 Then
                TXT_Loss.Text = ToSTR(.LossValueUser)
            End If

            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' Only base area types 2 and above carry a user value with units.
            If .BaseAreaType >= 2 Then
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

            ' Row Index1 of the multiplier grid holds point Index1: the diameter, then the four
            ' multipliers that Transfer_Elbow_Data reads from columns 2 to 5. Values at or below
            ' the special output flag are shown blank.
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
            Call ClearOptions(FRM_Sizing)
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

        ' Design alerts: only version 2 and later are ticked, as Transfer_Elbow_Data rebuilds the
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

End Class
