' Loads a heat exchanger junction into its specification form through a working copy, FormJctObj.
' New_JctLoad is the entry point: it copies either the selected junction or slot 0 (used when
' CurrentJctIndex is 0) into FormJctObj, then fills the combos through LoadUnits and the other
' list loaders, and only then calls Load_HexData. That order matters because Load_HexData selects
' combo items by stored value and unit. LoadFlag is True while loading and cleared near the end,
' and ToggleHighlightTwice does nothing while it is set. UpdateStatusList goes the other way,
' moving control contents back through Transfer_Hex_Data before listing the undefined items.
Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form

    Public WithEvents LST_DesignAlerts As AFTCheckedListBox

    ''' <summary>
    ''' Pushes FormJctObj.JHeatExch fields into the controls; the thermal and loss text boxes are
    ''' blanked first so that any value a branch below does not load appears empty.
    ''' </summary>
    Private Sub Load_HexData()
        ' In EXE_Mode any runtime error is skipped and execution moves to the next statement;
        ' otherwise errors propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If
        SetupJctName(Me)

        ' Index 0 is the global edit slot, which has no connected pipes, so pipe labels are set
        ' only for a real junction.
        If CurrentJctIndex > 0 Then
            SetConnectedPipeLabels()
        End If

        TXT_Loss.Text = ""
        TXT_Thermal_HeatFlowIn.Text = ""
        TXT_Thermal_HeatTransferArea.Text = ""
        TXT_Thermal_OverallHeatTransfer.Text = ""
        TXT_Thermal_FlowRate.Text = ""
        TXT_Thermal_SpecificHeat.Text = ""
        TXT_Thermal_InletTemperature.Text = ""
        TXT_Thermal_ControlledOutletTemperature.Text = ""

        ' The snapshot is taken only for custom junctions and before any control edits, so it
        ' holds the stored type data; otherwise it stays blank.
        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JHeatExch.BuildJctTypeData(True)
        End If

        With FormJctObj.JHeatExch
            ' An unset loss type of 0 is written back as 1, so the K constant option is the
            ' default. Case 2 selects the same option but leaves TXT_Loss blank, and any value
            ' outside 1 to 4 selects nothing.
            If .LossType = 0 Then .LossType = 1
            Select Case .LossType
                Case 1
                    OPT_Loss_KConstant.Checked = True
                    ' A negative stored K value is shown as a blank box instead of a number.
                    If .LossValueUser >= 0 Then
                        TXT_Loss.Text = ToSTR(.LossValueUser)
                    Else
                        TXT_Loss.Text = ""
                    End If
                Case 2
                    OPT_Loss_KConstant.Checked = True
                Case 3
                    OPT_Loss_ResistanceCurve.Checked = True
                    ' The handler is called directly because setting Checked raises CheckedChanged
                    ' only when the value actually changes, so dependent controls would not update
                    ' if the option were already checked.
                    OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
                Case 4
                    OPT_Loss_TubeConfiguration.Checked = True
                    OPT_Loss_TubeConfiguration_CheckedChanged(OPT_Loss_TubeConfiguration, New System.EventArgs())
                    LoadTubeData()
            End Select

            ' Each text box is filled only when Change_ComboBox_ListIndex returns True for the
            ' stored units; otherwise the box stays blank from the clearing above.
            If IsHeatTransferModeled() Then
                CMB_HeatExchangerType.AFTListSetSelectedItem(.HexType, True)
                Select Case .HexType
                    Case 0
                        If Change_ComboBox_ListIndex(CMB_ThermalUnits_HeatFlowIn, .HeatRateUnits, False, False, False) Then TXT_Thermal_HeatFlowIn.Text = ToSTR(.HeatRate)
                    ' These types reuse the HeatRate field and its units as a controlled outlet
                    ' temperature.
                    Case 7, 8, 10, 11
                        If Change_ComboBox_ListIndex(CMB_ThermalUnits_ControlledOutletTemperature, .HeatRateUnits, False, False, False) Then TXT_Thermal_ControlledOutletTemperature.Text = ToSTR(.HeatRate)
                    Case 12
                    Case 1, 2, 3, 4, 5, 6, 9
                        ' A linked junction is resolved with JctIndexFromTag; if that does not
                        ' give an index above 0, the link checkbox is cleared again.
                        If .LinkThermalToHexNumber > 0 Then
                            Me.CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Checked
                            Dim TempF As Integer = JctIndexFromTag(.LinkThermalToHexNumber)
                            If TempF > 0 Then
                                Me.CMB_HeatTransferSecondary.SelectedIndex = Me.CMB_HeatTransferSecondary.AFTListGetIndex(ToSTR(TempF))
                            Else
                                Me.CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked
                            End If
                        Else
                            ' An empty BindStart/BindEnd pair leaves the link combo empty, and
                            ' only unlinked exchangers load the secondary fluid values.
                            Me.CMB_HeatTransferSecondary.BindStart()
                            Me.CMB_HeatTransferSecondary.BindEnd()
                            Me.CHK_HeatTransferSecondary.CheckState = System.Windows.Forms.CheckState.Unchecked

                            If Change_ComboBox_ListIndex(CMB_ThermalUnits_FlowRate, .SecondFlowRateUnits, False, False, False) Then TXT_Thermal_FlowRate.Text = ToSTR(.SecondFlowRate)
                            If Change_ComboBox_ListIndex(CMB_ThermalUnits_SpecificHeat, .SecondSpecificHeatUnits, False, False, False) Then TXT_Thermal_SpecificHeat.Text = ToSTR(.SecondSpecificHeat)
                            If Change_ComboBox_ListIndex(CMB_ThermalUnits_InletTemperature, .SecondInletTempUnits, False, False, False) Then TXT_Thermal_InletTemperature.Text = ToSTR(.SecondInletTemp)
                        End If
                        ' Area and overall coefficient load for both linked and unlinked types.
                        If Change_ComboBox_ListIndex(CMB_ThermalUnits_HeatTransferArea, .SecondAreaUnits, False, False, False) Then TXT_Thermal_HeatTransferArea.Text = ToSTR(.SecondArea)
                        If Change_ComboBox_ListIndex(CMB_ThermalUnits_OverallHeatTransfer, .SecondConvCoefficientUnits, False, False, False) Then TXT_Thermal_OverallHeatTransfer.Text = ToSTR(.SecondConvCoefficient)
                    Case Else
                        WriteLog()
                End Select
                TXT_DesignFactorHeatTransfer.Text = ToSTR(.DesignFactorHeatTransfer)
            End If

            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' A user base area is shown only for BaseAreaType 2 or higher, only when its units
            ' exist, and only when the unit is found in the combo.
            If .BaseAreaType >= 2 Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                End If
            End If

            With .LossMultipliers
                ' Only the scrollable cells are cleared, so the header row and column keep their
                ' text; data point n goes into grid row n.
                GRD_LossMultiplier.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)
                For PtIdx As Integer = 1 To .NumDataPoints
                    GRD_LossMultiplier.TextMatrix(PtIdx, 1) = ToSTR(.XValue(PtIdx))
                    ' Y values not above GetSpecialOutputFlags(0, True) are shown blank rather
                    ' than as numbers.
                    If .YValue(PtIdx, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(PtIdx, 2) = ToSTR(.YValue(PtIdx, 1))
                    Else
                        GRD_LossMultiplier.TextMatrix(PtIdx, 2) = ""
                    End If
                    ' A second Y column is written only when the data has more than one Y group
                    ' and the grid has more than three columns.
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(PtIdx, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(PtIdx, 3) = ToSTR(.YValue(PtIdx, 2))
                        Else
                            GRD_LossMultiplier.TextMatrix(PtIdx, 3) = ""
                        End If
                    End If
                Next
                Call Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
            End With

            ' All sizing options are cleared first, so any OptimizeFlag other than 0, 2 or 3
            ' leaves none selected.
            ClearOptions(FRM_Sizing)
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    ' With flag 3, Exit Select leaves no option checked when automated sizing is
                    ' in use.
                    If IsAutomatedSizingUsedAny() Then Exit Select
                    OPT_IncludeCost_CostReportOnly.Checked = True
            End Select

            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        With FormJctObj
            ' SaveDAIDs is a 1-based copy of the junction's alert IDs; ReDim to the count leaves
            ' index 0 unused.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            Dim DAIIdx As Integer
            For DAIIdx = 1 To .NumDesignAlerts
                SaveDAIDs(DAIIdx) = .DesignAlertSetID(DAIIdx)
            Next
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 22, True)
            ' Only alerts with version 2 or higher that are also found in the filled list get
            ' checked; others stay unchecked.
            For DAIIdx = 1 To .NumDesignAlerts
                If .DesignAlertVersion(DAIIdx) >= 2 Then
                    Dim ItemIdx As Integer = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(DAIIdx))
                    If ItemIdx >= 0 Then
                        LST_DesignAlerts.SetItemChecked(ItemIdx, True)
                    End If
                End If
            Next
        End With

        ' Common junction data is loaded after the type-specific fields.
        LoadCommonJctData(Me)

        RawDataFileName = FormJctObj.RawDataFileName

        ' When heat transfer is not modeled, the thermal frame's controls are disabled after
        ' loading so the values above stay in place.
        If IsHeatTransferModeled() = False Then Call EnableControlsInContainer(Me, FRM_HeatTransfer, False, False, True)

        ' The tab indicators run last so they see every control already filled.
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub


    Private Sub UpdateStatusList()

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Transfer_Hex_Data(False) moves control values into FormJctObj, and ShowSpecWindowStatus
        ' then lists its undefined items in LST_Undefined.
        Transfer_Hex_Data(False)
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)

    End Sub

    ''' <summary>
    ''' Fills the unit and list combos; this has to run before Load_HexData, which selects items
    ''' from these lists.
    ''' </summary>
    Private Sub LoadUnits()
        Dim ListIndex As Integer

        Load_Temperature_Units(CMB_InitialTemperatureUnits)

        Load_HeatRate_Units(CMB_ThermalUnits_HeatFlowIn)
        Load_MassFlowRate_Units(CMB_ThermalUnits_FlowRate)
        Load_Temperature_Units(CMB_ThermalUnits_InletTemperature)
        Load_SpecificHeat_Units(CMB_ThermalUnits_SpecificHeat)
        Load_ConvectionCoefficent_Units(CMB_ThermalUnits_OverallHeatTransfer)
        Load_Area_Units(CMB_ThermalUnits_HeatTransferArea)
        Load_Temperature_Units(CMB_ThermalUnits_ControlledOutletTemperature)

        Load_Diameter_Units(CMB_MultiplierDiameterUnits)
        Load_Length_Units(CMB_LengthUnits)
        Load_Diameter_Units(CMB_InnerDiameterUnits)
        Load_Roughness_Text(CMB_FrictionType)
        LoadPipeMaterialsIntoList(CMB_Material, True, False, False)

        With CMB_HeatExchangerType
            .BindStart()
            ' Only heat exchanger types 0 to 12 that HeatExchTypeUsed accepts are added, each with
            ' its type number as item data, so Load_HexData can select an item by HexType.
            For ListIndex = 0 To 12
                If HeatExchTypeUsed(ListIndex) Then
                    .AFTListAdd(HeatExchTypeText(ListIndex), ListIndex)
                End If
            Next
            .BindEnd()
            .SelectedIndex = CMB_HeatExchangerType.AFTListGetIndex(0)
        End With

    End Sub

    ''' <summary>
    ''' Prepares FormJctObj, fills the lists, loads the data, then applies read-only and highlight
    ''' state; LoadFlag is True throughout.
    ''' </summary>
    Private Sub New_JctLoad()

        Dim InitialJctIndex As Integer

        BTN_Cancel.Enabled = True

        LoadFlag = True

        ' An index of 0 means slot 0 is being edited (global edit or custom review), so no single
        ' junction's number or pipes are shown.
        If CurrentJctIndex = 0 Then
            SetGlblEdt()
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                'the global edit values on this form work wrt the use global edit values flags
                'that are on the data pages (edited in the standard spec pages)
                'at some point the temp custom junction was loaded into the global edit spot in the array
                'reload that data into the form here (common data and spec data shown on form)
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                'the values on the NONCUSTOM common form during global edit work differently
                ' no data is loaded from the common line item flags 
                ' current junction data is always shown and used to edit
                ' called processes will update all common junction data
                ' icon settings is not in a process that saves data so it is saved here because
                ' it does not come in on the array data save from the common form
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
            ' In global edit mode the whole of slot 0 is copied, overwriting the icon-only copy
            ' made above.
            If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            End If
        Else
            ' Connected pipes are set on the stored junction before it is copied into FormJctObj.
            InitialJctIndex = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' The parent index is stored as the negative of the junction index, so index 5 gives
            ' -5.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        ' The heat transfer controls are disabled before loading when heat transfer is not
        ' modeled.
        If IsHeatTransferModeled() = False Then
            FRM_HeatTransfer.Enabled = False
            LBL_DesignFactorHeatTransfer.Enabled = False
            TXT_DesignFactorHeatTransfer.Enabled = False
        End If

        Call LoadUnits()

        Call LoadCustomData(CMB_CustomList, 15)

        Call LoadJctsIntoCombo(CMB_SameAs, 15, False, FormJctObj.Number, False, False, True, False)

        Call LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        ' When a parent exists, a "Parent Junction Data" entry is put at the top with that index
        ' as item data, and the selection is cleared so nothing is chosen by default.
        Dim ParentIndex As Integer = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If ParentIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ParentIndex)
            Me.CMB_SameAs.SelectedIndex = -1
        End If

        Call Load_HexData()

        ' The review usages and read-only scenarios lock the form; the NormalNoJump usage only
        ' disables the jump button.
        If (FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
            Call SetupReadOnly()
        Else
            If ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
                Call SetupReadOnly()
            ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
                BTN_Jump.Enabled = False

            End If
        End If


        ' With no multiplier points and the parameters tab visible, the curve tab control opens on
        ' its second page.
        If FormJctObj.JHeatExch.LossMultipliers.NumDataPoints = 0 And TAB_Curve_ParametersAndConstants.TabVisible Then TAB_Curve.SelectedIndex = 1

        If IsHeatTransferModeled() = False Then
            TAB_ThermalData.TabVisible = False
        End If

        ' HighlightOn is read before the simulated F2 key. If it is -1, ToggleHighlightTwice sends
        ' F2 twice once LoadFlag is False, because it does nothing while loading.
        HighlightOn = CheckHighlight()
        HexForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        LoadFlag = False
        If HighlightOn = -1 Then Call ToggleHighlightTwice()

        ' A blank elevation gets the last elevation data through SetLastElevationData.
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
        Stop
        Resume Next
    End Sub

    ''' <summary>
    ''' Sets the connected pipe labels and enables them; this is only called for a real junction.
    ''' </summary>
    Private Sub SetConnectedPipeLabels()

        If EXE_Mode Then
            On Error Resume Next
        End If
        SetPipeLabels(Me, True)
        LBL_ConnectedPipe_Upstream.Enabled = True
        LBL_ConnectedPipe_Downstream.Enabled = True
    End Sub

    ''' <summary>
    ''' Blanks and disables the junction number, jump button and pipe labels, showing "None" for
    ''' both pipes in slot 0 editing.
    ''' </summary>
    Private Sub SetGlblEdt()

        TXT_JctNumber.Text = ""

        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False

        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False

        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False

        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False

    End Sub

    ''' <summary>
    ''' Sends F2 twice only after loading has finished.
    ''' </summary>
    Private Sub ToggleHighlightTwice()

        If Not LoadFlag Then
            HexForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
            HexForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        End If
    End Sub

End Class
