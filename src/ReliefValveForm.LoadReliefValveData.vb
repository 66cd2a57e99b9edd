' Fills the relief valve junction form's controls from the junction object's relief valve data. It
' also lays out the rate-limits grid and drives a button-flash timer. Load_ReliefValveData reads
' FormJctObj.JReliefValve and copies each stored setting into option buttons, unit combos, text
' boxes and two data grids. It loads each unit list before selecting the stored units in it, and
' shows a value only when its units could be selected. It then records the design alert IDs in
' SaveDAIDs and finishes with the shared junction loading and the tab checks. The timer handler
' toggles a button's back color until the preferred number of flashes is reached.
' SetUpRateLimitsGrid builds the headers, row count and colors of the rate-limits grid from the
' number-of-points combo.
Option Strict Off
Option Explicit On
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors.Repository
Imports System.Xml.Serialization
Partial Friend Class ReliefValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' The pattern throughout is to select the stored units with Change_ComboBox_ListIndex and
    ''' write the value into its text box only when that call returns True, so a number never
    ''' appears next to a units selection it was not stored in.
    ''' </summary>
    Private Sub Load_ReliefValveData()

        Dim i As Integer
        Dim j As Integer
        Dim Changed As Boolean
        Dim UnitsStr As String

        ' In EXE_Mode any error skips to the next statement, so one failing field is left as it
        ' was and the rest of the form still loads.
        If EXE_Mode Then On Error Resume Next

        ' Only cell content is cleared, so grid formatting stays; this grid is refilled near the
        ' end of the method.
        GRD_Cv_Xt.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        SetupJctName(Me)

        ' OriginalCustomData stays empty unless the junction has a custom name, in which case it
        ' holds the data snapshot from BuildJctTypeData(True).
        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            Call SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JReliefValve.BuildJctTypeData(True)
        End If

        With FormJctObj.JReliefValve
            Select Case .ValveType
                Case JUNCTION.valvetypeEnum.Internal
                    OPT_ValveType_Internal.Checked = True
                Case JUNCTION.valvetypeEnum.exit
                    OPT_ValveType_Exit.Checked = True
                Case JUNCTION.valvetypeEnum.InlineExit
                    OPT_ValveType_InlineExit.Checked = True
            End Select

            If CurrentJctIndex > 0 Then
                Call SetConnectedPipeLabels()
            End If

            ' Every value text box is blanked first, so a field whose data or units are missing
            ' stays empty rather than keeping text from an earlier load.
            TXT_Loss.Text = ""
            TXT_Pressure.Text = ""
            TXT_BackPressure.Text = ""
            TXT_BlowdownPressure.Text = ""
            TXT_Overpressure.Text = ""
            TXT_RestrictedArea.Text = ""
            TXT_xt.Text = ""
            TXT_FD.Text = ""
            TXT_FL.Text = ""
            TXT_ID.Text = ""

            ' The frames are cleared before one button is checked from the stored type; a type
            ' with no matching case leaves nothing checked here.
            Call ClearOptions(FRM_OpeningType)
            Call ClearOptions(FRM_ClosingType)
            Select Case .OpeningType
                Case JUNCTION.OpenType.SnapOpen
                    OPT_OpenType_Snap.Checked = True
                Case JUNCTION.OpenType.SteppedOpen
                    OPT_OpenType_Time.Checked = True
                Case JUNCTION.OpenType.PressureOpen
                    OPT_OpenType_Pressure.Checked = True
            End Select
            Select Case .ClosingType
                Case JUNCTION.CloseType.SnapClose
                    OPT_CloseType_Snap.Checked = True
                Case JUNCTION.CloseType.SteppedClose
                    OPT_CloseType_Time.Checked = True
                Case JUNCTION.CloseType.PressureClose
                    OPT_CloseType_Pressure.Checked = True
                Case JUNCTION.CloseType.NeverClose
                    OPT_CloseType_Never.Checked = True
            End Select

            LST_Profiles.AFTListSetSelectedItem(.PresetProfileType, True)

            ' The unit list depends on the crack pressure type: head type loads length units, and
            ' pressure type loads pressure or pressure-differential units, chosen by the constant
            ' backpressure box as it stands before .Balanced is copied into it below. These lists
            ' must exist before the stored units are selected further down.
            If .CrackPressureType = GlobalCommon.CrackPressureTypeEnum.HeadType Then
                OPT_PressureControlType_Head.Checked = True
                Load_Length_Units(CMB_PressureUnits)
                Load_Length_Units(CMB_OverpressureUnits)
                Load_Length_Units(CMB_BlowdownPressureUnits)
            ElseIf .CrackPressureType = GlobalCommon.CrackPressureTypeEnum.PressureType Then
                OPT_PressureControlType_Pressure.Checked = True
                If CHK_ConstantBackpressure.Checked Then
                    Load_Pressure_Units(CMB_PressureUnits)
                    Load_Pressure_Units(CMB_OverpressureUnits)
                    Load_Pressure_Units(CMB_BlowdownPressureUnits)
                Else
                    Load_PressureDifferential_Units(CMB_PressureUnits)
                    Load_PressureDifferential_Units(CMB_OverpressureUnits)
                    Load_PressureDifferential_Units(CMB_BlowdownPressureUnits)
                End If
            End If

            ' ValveType is compared with the raw values 2 and 3. The preferred pressure units are
            ' selected first and then the stored back pressure units; only the second call's
            ' result decides whether the back pressure text is filled.
            If (.ValveType = 2 Or .ValveType = 3) And UnitsExist(.BackPressureUnits) Then
                UnitsStr = GetPreferredPressureUnits(COMPDATA.ParameterData.PressureType, False)
                Changed = Change_ComboBox_ListIndex(CMB_BackPressureUnits, UnitsStr, False, False, False)
                Changed = Change_ComboBox_ListIndex(CMB_BackPressureUnits, .BackPressureUnits, False, False, False)
                If Changed Then TXT_BackPressure.Text = ToSTR(.BackPressure)
            End If

            CHK_ConstantBackpressure.Checked = .Balanced

            If UnitsExist(.CrackPressureUnits) Then
                Changed = Change_ComboBox_ListIndex(CMB_PressureUnits, .CrackPressureUnits, False, False, False)
                If Changed Then TXT_Pressure.Text = ToSTR(.CrackPressure)
            End If
            ' When no overpressure units are stored, the overpressure combo takes the crack
            ' pressure units instead, but no overpressure value is written in that case.
            If UnitsExist(.OverPressureUnits) Then
                Changed = Change_ComboBox_ListIndex(CMB_OverpressureUnits, .OverPressureUnits, False, False, False)
                If Changed Then TXT_Overpressure.Text = ToSTR(.OverPressure)
            ElseIf UnitsExist(.CrackPressureUnits) Then
                Changed = Change_ComboBox_ListIndex(CMB_OverpressureUnits, .CrackPressureUnits, False, False, False)
            End If
            If UnitsExist(.BlowdownPressureUnits) Then
                ' With NeverClose neither the blowdown units combo nor its text is touched.
                If .ClosingType = JUNCTION.CloseType.NeverClose Then
                    'Leave blowdown pressure field blank
                Else
                    Changed = Change_ComboBox_ListIndex(CMB_BlowdownPressureUnits, .BlowdownPressureUnits, False, False, False)
                    If Changed Then TXT_BlowdownPressure.Text = ToSTR(.BlowdownPressure)
                End If
            End If

            CHK_RemoteSensing.Checked = .UseRemoteSensing
            ' A remote pipe tag that maps to index 0 unchecks remote sensing even when
            ' .UseRemoteSensing is True.
            j = PipeIndexFromTag(.RemotePipeNumber)
            If j = 0 Then 'this'll handle NoRemotePipe as well
                CHK_RemoteSensing.Checked = False
            Else
                CMB_RemotePipe.AFTListSetSelectedItem(PipeIndexFromTag(.RemotePipeNumber), True)
            End If

            Select Case .RemoteLocationType
                Case JUNCTION.remotelocationtypeEnum.remoteinlet
                    OPT_RemoteInlet.Checked = True
                Case JUNCTION.remotelocationtypeEnum.remoteoutlet
                    OPT_RemoteOutlet.Checked = True
            End Select

            CHK_SurgeAnticipation.Checked = .UseSurgeAnticipation
            If UnitsExist(.RemoteSetpointHighUnits) Then
                Changed = Change_ComboBox_ListIndex(CMB_RemoteSetpointUnits_High, .RemoteSetpointHighUnits, False, False, False)
                If Changed Then TXT_RemoteSetpoint_High.Text = ToSTR(.RemoteSetpointHigh)
            End If
            If UnitsExist(.RemoteSetpointLowUnits) Then
                Changed = Change_ComboBox_ListIndex(CMB_RemoteSetpointUnits_Low, .RemoteSetpointLowUnits, False, False, False)
                If Changed Then TXT_RemoteSetpoint_Low.Text = ToSTR(.RemoteSetpointLow)
            End If

            Call ClearOptions(FRM_LossModel)
            ' The constant Cv, Kv and K types show LossValueUser in TXT_Loss; K accepts zero while
            ' Cv and Kv need a positive value. For example, LossValueUser = 0 shows "0" for
            ' lossK_constant but leaves TXT_Loss blank for Kv_Constant. losstypeCv checks the same
            ' Cv-constant button but loads no value.
            Select Case .LossType
                Case JUNCTION.losstypeEnum.LossCvConstant 'Pre-v5.0 version--use 'LossValueUser
                    OPT_Loss_CvConstant.Checked = True
                    If .LossValueUser > 0.0# Then TXT_Loss.Text = ToSTR(.LossValueUser)
                Case JUNCTION.losstypeEnum.Kv_Constant
                    OPT_Loss_KvConstant.Checked = True
                    If .LossValueUser > 0.0# Then TXT_Loss.Text = ToSTR(.LossValueUser)
                Case JUNCTION.losstypeEnum.lossK_constant
                    OPT_Loss_KConstant.Checked = True
                    If .LossValueUser >= 0.0# Then TXT_Loss.Text = ToSTR(.LossValueUser)
                Case JUNCTION.losstypeEnum.losstypeCv
                    OPT_Loss_CvConstant.Checked = True
                Case JUNCTION.losstypeEnum.losstypeResistanceCurve
                    OPT_Loss_ResistanceCurve.Checked = True
                    ' The checked-changed handler is called directly right after the button is
                    ' checked.
                    OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
                Case JUNCTION.losstypeEnum.losstypeCvVariable
                    OPT_Loss_CvVariable.Checked = True
                Case JUNCTION.losstypeEnum.losstypeKvVariable
                    OPT_Loss_KvVariable.Checked = True
                Case JUNCTION.losstypeEnum.losstypeCdAConstant
                    OPT_Loss_CdAConstant.Checked = True
                    ' For CdA the same LossValueUser goes into TXT_OrificeCd instead of TXT_Loss.
                    ' The area then comes either from the API 526 designation, recomputed by
                    ' UpdateCdAValue, or from the stored flow area when its units exist.
                    If .LossValueUser > 0.0# Then TXT_OrificeCd.Text = ToSTR(.LossValueUser)

                    'Set the option buttons and grab the proper data
                    ' based on the data source.
                    Select Case .CdADataSource

                        Case effectiveorfareaSourceEnum.API526
                            OPT_AreaSource_API526.Checked = True
                            CMB_API526Designation.AFTListSetSelectedItem(.API526Designation, True)
                            Call UpdateCdAValue()

                        Case effectiveorfareaSourceEnum.UserSpecified
                            OPT_AreaSource_User.Checked = True
                            If UnitsExist(.FlowAreaUnits) Then
                                TXT_OrificeEffArea.Text = ToSTR(.FlowArea)
                                CMB_OrificeEffArea_Units.AFTListSetSelectedItem(.FlowAreaUnits, True)
                            End If
                    End Select
            End Select

            'Set the variable data type.
            Select Case .VariableDataType
                ' Linear variable data also shows LossValueUser, here as the full-open loss, so
                ' one stored value can appear in two text boxes at once.
                Case CJctReliefValve.VariableDataTypeEnum.LinearVarData
                    OPT_LinearLoss.Checked = True
                    If .LossValueUser >= 0.0# Then TXT_FullOpenLoss.Text = ToSTR(.LossValueUser)

                Case CJctReliefValve.VariableDataTypeEnum.NonlinearVarData
                    OPT_NonlinearLoss.Checked = True

            End Select

            ' For the four Cv/Kv loss types, RestrictedArea is shown in TXT_xt along with FD, FL
            ' (positive values only) and the ID (gated by its units). Every other loss type shows
            ' RestrictedArea in TXT_RestrictedArea instead, and only when its units exist.
            If .LossType = JUNCTION.losstypeEnum.LossCvConstant Or .LossType = JUNCTION.losstypeEnum.Kv_Constant Or .LossType = JUNCTION.losstypeEnum.losstypeCvVariable Or .LossType = JUNCTION.losstypeEnum.losstypeKvVariable Then
                If .RestrictedArea > 0.0# Then TXT_xt.Text = ToSTR(.RestrictedArea)
                If .FD > 0.0# Then TXT_FD.Text = ToSTR(.FD)
                If .FL > 0.0# Then TXT_FL.Text = ToSTR(.FL)
                If UnitsExist(.IDUnits) Then
                    Changed = Change_ComboBox_ListIndex(CMB_IDUnits, .IDUnits, False, False, False)
                    If Changed Then TXT_ID.Text = ToSTR(.ID)
                End If
            Else    'Even though we're not using several of these parameters, make sure we have
                'stored the proper restricted area value.
                If UnitsExist(.RestrictedAreaUnits) Then
                    Changed = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)
                    If Changed Then TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
                End If
            End If

            ' This inner With rebinds the dot to LossMultipliers until its End With, after which
            ' the dot again means JReliefValve.
            With FormJctObj.JReliefValve.LossMultipliers
                ' Only text in the scrollable area is cleared, so the fixed header cells keep
                ' their labels.
                GRD_LossMultiplier.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)
                ' Row i holds data point i, with X in column 1. Y groups 1, 3, 5 and 7 go to
                ' columns 2, 4, 6 and 8. Y groups 2, 4, 6 and 8 go to columns 3, 5, 7 and 9 only
                ' when NumYGroups > 1 and the grid has that many columns. For example, with
                ' NumYGroups = 1 the odd columns from 3 up keep the blank text left by the clear
                ' above.
                For i = 1 To .NumDataPoints
                    GRD_LossMultiplier.TextMatrix(i, 1) = ToSTR(.XValue(i))
                    ' A Y value at or below the special output flag value counts as no data and is
                    ' shown as an empty cell.
                    If .YValue(i, 1) > GetSpecialOutputFlags(0, True) Then 'specialoutputconstant
                        GRD_LossMultiplier.TextMatrix(i, 2) = ToSTR(.YValue(i, 1))
                    Else
                        GRD_LossMultiplier.TextMatrix(i, 2) = ""
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(i, 2) > GetSpecialOutputFlags(0, True) Then 'specialoutputconstant
                            GRD_LossMultiplier.TextMatrix(i, 3) = ToSTR(.YValue(i, 2))
                        Else
                            GRD_LossMultiplier.TextMatrix(i, 3) = ""
                        End If
                    End If

                    ' Columns 4, 6 and 8 are filled or blanked by the test on their own values.
                    If .YValue(i, 3) > GetSpecialOutputFlags(0, True) Then 'specialoutputconstant
                        GRD_LossMultiplier.TextMatrix(i, 4) = ToSTR(.YValue(i, 3))
                    Else
                        GRD_LossMultiplier.TextMatrix(i, 4) = ""
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(i, 4) > GetSpecialOutputFlags(0, True) Then 'specialoutputconstant
                            GRD_LossMultiplier.TextMatrix(i, 5) = ToSTR(.YValue(i, 4))
                        Else
                            GRD_LossMultiplier.TextMatrix(i, 5) = ""
                        End If
                    End If

                    If .YValue(i, 5) > GetSpecialOutputFlags(0, True) Then 'specialoutputconstant
                        GRD_LossMultiplier.TextMatrix(i, 6) = ToSTR(.YValue(i, 5))
                    Else
                        GRD_LossMultiplier.TextMatrix(i, 6) = ""
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 7 Then
                        If .YValue(i, 6) > GetSpecialOutputFlags(0, True) Then 'specialoutputconstant
                            GRD_LossMultiplier.TextMatrix(i, 7) = ToSTR(.YValue(i, 6))
                        Else
                            GRD_LossMultiplier.TextMatrix(i, 7) = ""
                        End If
                    End If

                    If .YValue(i, 7) > GetSpecialOutputFlags(0, True) Then 'specialoutputconstant
                        GRD_LossMultiplier.TextMatrix(i, 8) = ToSTR(.YValue(i, 7))
                    Else
                        GRD_LossMultiplier.TextMatrix(i, 8) = ""
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 9 Then
                        If .YValue(i, 8) > GetSpecialOutputFlags(0, True) Then 'specialoutputconstant
                            GRD_LossMultiplier.TextMatrix(i, 9) = ToSTR(.YValue(i, 8))
                        Else
                            GRD_LossMultiplier.TextMatrix(i, 9) = ""
                        End If
                    End If

                Next i
                ' The X units are selected after the rows are written; the returned flag is not
                ' used.
                Changed = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
            End With

            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            'Set the base area value--only for user specified base area or X=Q/A
            If .BaseAreaType >= CJunction.BaseAreaTypeConstant.BaseAreaTypeEnum.X_Q_A Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If
                End If
            End If

            If IsAutomatedSizingUsedAny Then

            End If

            Call ClearOptions(FRM_Sizing)
            ' OptimizeFlag 0 and 2 each check one option. Flag 3 checks cost-report-only only when
            ' automated sizing is not in use anywhere. Any other value, including 1, leaves the
            ' sizing options as ClearOptions left them.
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If Not IsAutomatedSizingUsedAny Then OPT_IncludeCost_CostReportOnly.Checked = True
            End Select

            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        With FormJctObj.JReliefValve.UserCvKv_XtInfo
            ' The row count is reset to fit NumDataPoints before writing. Column 2 has no Else
            ' branch, so a flagged value there relies on the content clear at the top to stay
            ' blank, while columns 3 and 4 are blanked explicitly.
            Call ResetMaxGridRowsOnDataLoad(GRD_Cv_Xt, .NumDataPoints, 1, True)
            For i = 1 To .NumDataPoints
                GRD_Cv_Xt.TextMatrix(i, 1) = ToSTR(.XValue(i))
                If .YValue(i, 1) > GetSpecialOutputFlags(0, True) Then GRD_Cv_Xt.TextMatrix(i, 2) = ToSTR(.YValue(i, 1))
                If .YValue(i, 2) > GetSpecialOutputFlags(0, True) Then  'specialoutputconstant
                    GRD_Cv_Xt.TextMatrix(i, 3) = ToSTR(.YValue(i, 2))
                Else
                    GRD_Cv_Xt.TextMatrix(i, 3) = ""
                End If
                If .YValue(i, 3) > GetSpecialOutputFlags(0, True) Then  'specialoutputconstant
                    GRD_Cv_Xt.TextMatrix(i, 4) = ToSTR(.YValue(i, 3))
                Else
                    GRD_Cv_Xt.TextMatrix(i, 4) = ""
                End If
            Next i
        End With

        With FormJctObj
            ' SaveDAIDs is sized with upper bound NumSaveDAIDs and filled from index 1, leaving
            ' index 0 unused; it keeps every alert ID as loaded, whatever its version.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For i = 1 To .NumDesignAlerts
                SaveDAIDs(i) = .DesignAlertSetID(i)
            Next i
            COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, CheckType.ChecksForJunctions, True)
            ' Only alerts of version 2 or higher are checked in the list, and only if their ID is
            ' found in it; older alerts are kept in SaveDAIDs but are never shown as checked.
            For i = 1 To .NumDesignAlerts
                If .DesignAlertVersion(i) >= 2 Then
                    j = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
                    If j >= 0 Then
                        LST_DesignAlerts.SetItemChecked(j, True)
                    End If
                End If
            Next i
        End With

        ' Shared junction data is loaded after the relief-valve-specific fields. The tab checks
        ' run last so they see the fully loaded state.
        Call LoadCommonJctData(Me)

        RawDataFileName = FormJctObj.RawDataFileName
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' The tick does nothing while the button is hidden, disabled or LoadFlag is set, and the timer
    ''' keeps running. A flash is counted each time the color switches to FlashColor. With
    ''' NumFlashes = 3 the third colored phase is ended by the stop branch, which also resets the
    ''' count and disables the timer for the next run.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(eventSender As System.Object, eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        With BTN_ConstantsArrow
            If .Visible And .Enabled And Not LoadFlag Then
                If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
                    If .BackColor = SystemColors.Control Then
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                Else 'stop flashing and reset backcolor
                    ButtonFlashCount = 0
                    TIM_ButtonFlash.Enabled = False
                    .BackColor = SystemColors.Control
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Row 0 is a merged fixed header, so its identical adjacent labels appear as single cells
    ''' spanning two columns. Row 1 holds the From/To/Closing/Opening captions, and data starts at
    ''' row 2.
    ''' </summary>
    Private Sub SetUpRateLimitsGrid()
        'Set up the grid.
        With GRD_RateLimits
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeFixedOnly
            .MergeRow(0) = True
            .FixedRows = 2
            .Cols = 4
            ' The row count is the number of rate points plus the two header rows, with a minimum
            ' of 3 so at least one data row exists. For example, a value of 4 gives 6 rows, with
            ' data in rows 2 to 5.
            .Rows = CInteger(CMB_NumRatePoints.Text, False) + 2
            If .Rows < 3 Then .Rows = 3
            'Add labels.
            If OPT_Loss_KvVariable.Checked Then
                .TextMatrix(0, 0) = "% Full Kv"
                .TextMatrix(0, 1) = "% Full Kv"
                .TextMatrix(0, 2) = "Max Kv change per second"
                .TextMatrix(0, 3) = "Max Kv change per second"
            Else
                .TextMatrix(0, 0) = "% Full Cv"
                .TextMatrix(0, 1) = "% Full Cv"
                .TextMatrix(0, 2) = "Max Cv change per second"
                .TextMatrix(0, 3) = "Max Cv change per second"
            End If

            .TextMatrix(1, 0) = "From"
            .TextMatrix(1, 1) = "To"
            .TextMatrix(1, 2) = "Closing"
            .TextMatrix(1, 3) = "Opening"

            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom

            ' The first data row always starts From 100 and the last row always ends To 0.
            .TextMatrix(2, 0) = "100"
            .TextMatrix(.Rows - 1, 1) = "0"
            ' The grid is sized before it is colored. The headers get the button face color, the
            ' From column and the final To cell get wheat, and the other data cells get white.
            Call SizeGridGeneric(GRD_RateLimits, 10, 0, False, False)
            Call SetGridCellColor(GRD_RateLimits, System.Drawing.SystemColors.ButtonFace, 0, 0, 1, .Cols - 1)
            Call SetGridCellColor(GRD_RateLimits, System.Drawing.Color.Wheat, 2, 0, .Rows - 1, 0)
            Call SetGridCellColor(GRD_RateLimits, System.Drawing.Color.White, 2, 1, .Rows - 1, .Cols - 1)
            Call SetGridCellColor(GRD_RateLimits, System.Drawing.Color.Wheat, .Rows - 1, 1, .Rows - 1, 1)
        End With
    End Sub

End Class
