' Loads one valve junction's stored settings from FormJctObj.JValve into this form's controls, and
' a few shared fields, when the valve form is shown. The work runs in a fixed order. It clears the
' grids and text boxes, sets up the custom valve and exit valve, then the loss model chosen by
' ValveSource and LossType, then the loss-multiplier, percent-open and transient grids, then the
' transient start options and events, then sizing and cost, and last the design alerts and tab
' checks. Each option group is cleared with ClearOptions before one button is checked. Where code
' sets a check box directly, the matching handler is called by hand, because a programmatic change
' does not raise Click. A few stored values are changed in the model itself while loading:
' negative transient settings are set to 0, and an unresolved handbook valve with a positive user
' loss becomes a user K-constant valve. With Option Compare Text, any `=` comparison between
' strings in this file ignores case.
Option Compare Text

Partial Friend Class ValveForm

    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Fills the form from FormJctObj, which must already refer to the valve being edited. It only
    ''' writes values; it does not validate them, apart from the clamps and fallbacks noted below.
    ''' </summary>
    Private Sub Load_ValveData()

        ' In EXE_Mode a runtime error skips only the failing statement, so that control stays
        ' unfilled and loading goes on. Outside EXE_Mode the error goes to the caller.
        If EXE_Mode Then On Error Resume Next
        ' The data loops below write only rows 1 to NumDataPoints. Clearing content first stops
        ' rows from an earlier, longer curve from staying in the grid. Styles and layout are kept.
        CType(GRD_TransientData_FirstTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        CType(GRD_TransientData_SecondTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Clear(C1.Win.C1FlexGrid.ClearFlags.Content) '*** 3/12/05
        CType(GRD_PctOpen, C1.Win.C1FlexGrid.C1FlexGridBase).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        ' Only the text of the scrollable area is cleared, so the fixed header row and column of
        ' the loss multiplier grid keep their captions.
        GRD_LossMultiplier.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)

        JUNCTION.SetupJctName(CType(Me, JUNCTION.iCommonJunctionForm))
        ' The value is reset on every load, so only a custom valve gets a baseline to compare
        ' against. Any other valve keeps an empty string.
        OriginalCustomData = ""
        Dim ValveIndex As Integer
        Dim Index1 As Integer
        Dim Index2 As Integer
        Dim index5 As Integer
        Dim OK As Boolean
        Dim TmpValue As Single

        ' A non-empty CustomName is what marks the valve as custom. The same ValveSource test
        ' further down can still re-check a different source option after this.
        If CommonStrings.EmptyString(FormJctObj.CustomName) = False Then
            '** Set ValveSource to User because the valve is "Custom"
            OPT_ValveSource_User.Checked = True
            '** Set up custom valve properties
            CustomValveSetup()
            '** Save OriginalCustomData string so we can determine if it changed later.
            OriginalCustomData = FormJctObj.JValve.BuildJctTypeData(True)
        End If

        With FormJctObj.JValve
            ' An ExitType of -1 marks an exit valve. Any other value is treated as a normal valve
            ' here and again at the back-pressure block.
            If .ExitType = -1 Then
                CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            '** 1-3-07
            CHK_ExitValve_Click(CHK_ExitValve, New System.EventArgs())

            '** Set Labels
            '** If CurrentJctIndex = 0, then they have been set already
            If CurrentJctIndex > 0 Then
                ' SetConnectedPipeLabels is skipped when CurrentJctIndex is 0 or less.
                SetConnectedPipeLabels()
            End If

            ' Every entry box is blanked before the source-specific branches run. A field that no
            ' branch fills for this valve then shows empty instead of the previous junction's
            ' value.
            TXT_Loss.Text = ""
            '*** 3.19.10
            TXT_Loss2.Text = ""
            TXT_Loss3.Text = ""
            TXT_PctOpen.Text = ""
            TXT_RestrictedArea.Text = ""
            TXT_xt.Text = ""
            TXT_FD.Text = ""
            TXT_FL.Text = ""
            TXT_ID.Text = ""
            ' A SelectedIndex of -1 removes any handbook selection. The Handbook branch sets it
            ' again if the stored item is found.
            CMB_GenericValves.SelectedIndex = -1
            TXT_BackPressure.Text = ""
            TXT_BackTemperature.Text = ""

            If .ExitType = -1 Then
                ' Change_ComboBox_ListIndex reports whether the stored units were found in the
                ' list. The pressure is written only when OK is True, so a number is never shown
                ' without its units.
                OK = CommonControls.Change_ComboBox_ListIndex(CMB_BackPressureUnits, .BackPressureUnits)
                If OK Then
                    TXT_BackPressure.Text = CommonStrings.ToSTR(.BackPressure)
                End If

                ' Back temperature is filled only when heat transfer is modeled. Otherwise its
                ' box, units combo and label are disabled and left blank. Nothing here enables
                ' them again.
                If OUTPUT.IsHeatTransferModeled() Then
                    OK = CommonControls.Change_ComboBox_ListIndex(CMB_BackTemperatureUnits, .BackTemperatureUnits)
                    If OK Then
                        TXT_BackTemperature.Text = CommonStrings.ToSTR(.BackTemperature)
                    End If
                Else
                    TXT_BackTemperature.Enabled = False
                    CMB_BackTemperatureUnits.Enabled = False
                    LBL_BackTemperature.Enabled = False
                End If
            End If

            ' The loss-model option buttons are cleared first. If the stored LossType matches no
            ' case below, no loss option stays checked.
            CommonControls.ClearOptions(FRM_LossModel)

            ' This first Select only picks the source option button. The second Select fills the
            ' data for that source. A ValveSource outside the four cases leaves both untouched.
            Select Case .ValveSource
                Case GlobalMod.valveSourceEnum.valveSourceHandbook
                    OPT_ValveSource_Handbook.Checked = True
                Case GlobalMod.valveSourceEnum.valveSourceUser
                    OPT_ValveSource_User.Checked = True
                Case GlobalMod.valveSourceEnum.valveSourceDarby3K
                    OPT_ValveSource_Darby3K.Checked = True
                Case GlobalMod.valveSourceEnum.valveSourceEquivLength
                    OPT_ValveSource_EquivLength.Checked = True
            End Select

            Select Case .ValveSource
                Case GlobalMod.valveSourceEnum.valveSourceHandbook
                    ' AFTListGetIndex maps the stored AddLossIndex to a list position. The test
                    ' that follows treats a negative result as not found.
                    CMB_GenericValves.SelectedIndex = CMB_GenericValves.AFTListGetIndex(.AddLossIndex)

                    ' Fallback when the handbook entry is missing. A positive LossValueUser
                    ' changes the model itself to a user source with LossType 1 and shows that
                    ' value as a constant K. Otherwise the first list item is selected, if the
                    ' list has any items, and the source stays Handbook.
                    If CMB_GenericValves.SelectedIndex < 0 Then
                        If .LossValueUser > 0 Then
                            '** Change to User-Defined loss values
                            .ValveSource = GlobalMod.valveSourceEnum.valveSourceUser
                            OPT_ValveSource_User.Checked = True
                            .LossType = 1
                            OPT_Loss_KConstant.Checked = True
                            TXT_Loss.Text = CommonStrings.ToSTR(.LossValueUser)
                        Else
                            '** Set selection to first menu item
                            If CMB_GenericValves.AFTList.Count > 0 Then
                                CMB_GenericValves.SelectedIndex = 0
                            End If
                        End If
                    End If

                Case GlobalMod.valveSourceEnum.valveSourceUser
                    '** Set Loss Source
                    Select Case .LossType
                            '*** 10/26/05
                        Case 0
                            ' LossType values 0, 2 and 6 all check the Cv constant option. 7
                            ' checks Kv, 1 checks K and 3 checks the resistance curve. Any other
                            ' value leaves the options cleared.
                            OPT_Loss_CvConstant.Checked = True
                        Case 7
                            OPT_Loss_KvConstant.Checked = True
                        Case 1
                            OPT_Loss_KConstant.Checked = True
                        Case 2
                            OPT_Loss_CvConstant.Checked = True
                        Case 3
                            OPT_Loss_ResistanceCurve.Checked = True
                        Case 6
                            OPT_Loss_CvConstant.Checked = True
                    End Select  '** Loss Type

                    '*** 10/26/05
                    Select Case .LossType
                        ' Only Cv and Kv (0 and 7) fill the loss box here. Types 2 and 6 check the
                        ' Cv option above but get no value from this Select.
                        Case 0, 7

                            ' When a special loss type is set, TXT_Loss is left blank on purpose.
                            ' Otherwise a stored loss is shown only if it is greater than 0.
                            If .SpecialLossType > 0 Then
                            ElseIf .LossValueUser > 0 Then
                                TXT_Loss.Text = CommonStrings.ToSTR(.LossValueUser)
                            End If
                            ' A CvKvFromTable of 0 means a fixed value. Any other value means the
                            ' loss is read from the percent-open table at the stored PctOpen.
                            If .CvKvFromTable = 0 Then
                                OPT_FixedLoss.Checked = True
                            Else
                                OPT_FromOpenPctTable.Checked = True
                                ' The table path fills fields only for a positive PctOpen. The
                                ' interpolation reads the text just written, so the loss and xt
                                ' match what the user sees in the percent-open box.
                                If .PctOpen > 0 Then
                                    TXT_PctOpen.Text = CommonStrings.ToSTR(.PctOpen)
                                    '** Populate dependent fields
                                    If CommonStrings.EmptyString(TXT_PctOpen.Text) = False Then
                                        '*** 10/26/05
                                        TmpValue = FormJctObj.JValve.OpenPctInfo.GetInterpolatedValue(CommonNumbers.CSingle(TXT_PctOpen.Text), 1, True)
                                        ' Y group 1 of OpenPctInfo, interpolated at the percent
                                        ' open, gives the displayed loss. Y group 3 gives xt on
                                        ' the next lines.
                                        TXT_Loss.Text = CommonStrings.FormatStandard(TmpValue)
                                        TmpValue = FormJctObj.JValve.OpenPctInfo.GetInterpolatedValue(CommonNumbers.CSingle(TXT_PctOpen.Text), 3, True)
                                        TXT_xt.Text = CommonStrings.FormatStandard(TmpValue)
                                        ' An interpolated xt is kept only when it lies in the
                                        ' range above 0 and up to 1. For example, 0.7 stays, but 0
                                        ' or 1.2 blanks the box. A positive XTUser further down
                                        ' can still overwrite it.
                                        If CommonNumbers.CSingle(TXT_xt.Text) <= 0 Or CommonNumbers.CSingle(TXT_xt.Text) > 1 Then TXT_xt.Text = ""
                                    End If
                                End If
                            End If
                        ' For a constant K, zero is a valid value and is shown. Only a negative
                        ' LossValueUser, which means unset, blanks the box.
                        Case 1
                            '** Display loss value
                            If .LossValueUser >= 0 Then
                                TXT_Loss.Text = CommonStrings.ToSTR(.LossValueUser)
                            Else
                                TXT_Loss.Text = ""
                            End If
                        Case 3
                            ' The resistance-curve handler is called directly so its dependent
                            ' controls are set up the same way as when the user checks that
                            ' option.
                            OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())

                    End Select  '** LossType

                Case GlobalMod.valveSourceEnum.valveSourceDarby3K
                    ' For Darby 3K, only loss type 11 takes up to three user constants. Each one
                    ' is shown only when it is 0 or more, so a negative stored value leaves its
                    ' box blank.
                    CMB_AltLoss.SelectedIndex = CMB_AltLoss.AFTListGetIndex(.Darby3KLossType)
                    If .Darby3KLossType = 11 Then
                        If .LossValueUser >= 0 Then
                            TXT_Loss.Text = CommonStrings.ToSTR(.LossValueUser)
                        End If
                        If .LossValueUser2 >= 0 Then
                            TXT_Loss2.Text = CommonStrings.ToSTR(.LossValueUser2)   ' Change for new formatting
                        End If
                        '*** 3.19.10
                        If .LossValueUser3 >= 0 Then
                            TXT_Loss3.Text = CommonStrings.ToSTR(.LossValueUser3)   ' Change for new formatting
                        End If

                    End If

                Case GlobalMod.valveSourceEnum.valveSourceEquivLength
                    ' For equivalent length, only loss type 3 takes user constants, and only two
                    ' of them. Each is shown when it is 0 or more.
                    CMB_AltLoss.SelectedIndex = CMB_AltLoss.AFTListGetIndex(.EquivLengthLossType)
                    If .EquivLengthLossType = 3 Then
                        If .LossValueUser >= 0 Then
                            TXT_Loss.Text = CommonStrings.ToSTR(.LossValueUser)
                        End If
                        If .LossValueUser2 >= 0 Then
                            TXT_Loss2.Text = CommonStrings.ToSTR(.LossValueUser2)

                        End If
                    End If
            End Select

            '** Set Special Curve
            If SpecialValveCurve = True Then
                ' The check box is checked or unchecked here to match the special loss type.
                CHK_Special.Visible = True
                ' The special check box is shown and set only when SpecialValveCurve is True.
                ' Otherwise its visibility and state are left as they were.
                If .SpecialLossType > 0 Then
                    CHK_Special.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    CHK_Special.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            End If

            ' This block depends only on LossType, whatever the source. Cv and Kv valves (0 and 7)
            ' show xt, FD, FL and ID. Every other type shows the restricted area instead.
            If .LossType = 0 Or .LossType = 7 Then
                ' A positive XTUser replaces any xt interpolated above. A zero or negative value
                ' leaves the interpolated text in place.
                If .XTUser > 0 Then
                    TXT_xt.Text = CommonStrings.ToSTR(.XTUser)
                End If

                If .FD > 0 Then
                    TXT_FD.Text = CommonStrings.ToSTR(.FD)
                End If

                If .FL > 0 Then
                    TXT_FL.Text = CommonStrings.ToSTR(.FL)
                End If

                '** Set ID
                If CommonStrings.UnitsExist(.IDUnits) Then
                    ' The ID is shown only when its units exist and are found in the combo, the
                    ' same guard used for back pressure.
                    OK = CommonControls.Change_ComboBox_ListIndex(CMB_IDUnits, .IDUnits)
                    If OK Then
                        TXT_ID.Text = CommonStrings.ToSTR(.ID)
                    End If
                End If
            Else

                If CommonStrings.UnitsExist(.RestrictedAreaUnits) Then
                    OK = CommonControls.Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits)
                    If OK Then
                        TXT_RestrictedArea.Text = CommonStrings.ToSTR(.RestrictedArea)
                    End If
                End If
            End If

            With FormJctObj.JValve.LossMultipliers
                ' Row n of the grid holds data point n, with the diameter in column 1. Zero data
                ' points write nothing and leave the cleared grid empty. Any Y value at or below
                ' GetSpecialOutputFlags(0) is shown blank, not as a number.
                For Index1 = 1 To .NumDataPoints
                    GRD_LossMultiplier.TextMatrix(Index1, 1) = CommonStrings.ToSTR(.XValue(Index1))  'Diameter
                    '** Loop through Y data groups
                    If .YValue(Index1, 1) > GetSpecialOutputFlags(0) Then
                        GRD_LossMultiplier.TextMatrix(Index1, 2) = CommonStrings.ToSTR(.YValue(Index1, 1))
                    Else
                        GRD_LossMultiplier.TextMatrix(Index1, 2) = ""
                    End If

                    ' Even Y groups 2, 4, 6 and 8 go to columns 3, 5, 7 and 9. They are written
                    ' only when there is more than one Y group and the grid has that column. For
                    ' example, with Cols = 6, columns 3 and 5 are filled and columns 7 and 9 are
                    ' skipped.
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(Index1, 2) > GetSpecialOutputFlags(0) Then
                            GRD_LossMultiplier.TextMatrix(Index1, 3) = CommonStrings.ToSTR(.YValue(Index1, 2))
                        Else
                            GRD_LossMultiplier.TextMatrix(Index1, 3) = ""
                        End If
                    End If

                    ' The condition tests Y group 3, and the written value comes from Y group 3.
                    ' Columns 2, 4, 6 and 8 follow this pattern for groups 1, 3, 5 and 7.
                    If .YValue(Index1, 3) > GetSpecialOutputFlags(0) Then
                        GRD_LossMultiplier.TextMatrix(Index1, 4) = CommonStrings.ToSTR(.YValue(Index1, 3))
                    Else
                        GRD_LossMultiplier.TextMatrix(Index1, 4) = ""
                    End If

                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(Index1, 4) > GetSpecialOutputFlags(0) Then
                            GRD_LossMultiplier.TextMatrix(Index1, 5) = CommonStrings.ToSTR(.YValue(Index1, 4))
                        Else
                            GRD_LossMultiplier.TextMatrix(Index1, 5) = ""
                        End If
                    End If

                    If .YValue(Index1, 5) > GetSpecialOutputFlags(0) Then
                        GRD_LossMultiplier.TextMatrix(Index1, 6) = CommonStrings.ToSTR(.YValue(Index1, 5))
                    Else
                        GRD_LossMultiplier.TextMatrix(Index1, 6) = ""
                    End If

                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 7 Then
                        If .YValue(Index1, 6) > GetSpecialOutputFlags(0) Then
                            GRD_LossMultiplier.TextMatrix(Index1, 7) = CommonStrings.ToSTR(.YValue(Index1, 6))
                        Else
                            GRD_LossMultiplier.TextMatrix(Index1, 7) = ""
                        End If
                    End If

                    If .YValue(Index1, 7) > GetSpecialOutputFlags(0) Then
                        GRD_LossMultiplier.TextMatrix(Index1, 8) = CommonStrings.ToSTR(.YValue(Index1, 7))
                    Else
                        GRD_LossMultiplier.TextMatrix(Index1, 8) = ""
                    End If

                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 9 Then
                        If .YValue(Index1, 8) > GetSpecialOutputFlags(0) Then
                            GRD_LossMultiplier.TextMatrix(Index1, 9) = CommonStrings.ToSTR(.YValue(Index1, 8))
                        Else
                            GRD_LossMultiplier.TextMatrix(Index1, 9) = ""
                        End If
                    End If
                Next Index1

                ' The diameter units are applied after the rows are written. The OK result is not
                ' used, so units that are not found leave the combo's selection as it was.
                OK = CommonControls.Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits)
            End With


            '=== Load Base Area ===
            '** Set Base Area type
            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)

            ' A BaseAreaType of 2 or more means a user-entered base area. Its value is shown only
            ' if the stored units are found. ProcessPipeValve runs only when the units string
            ' exists, whether or not a match was found.
            If .BaseAreaType >= 2 Then
                If CommonStrings.UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = CommonControls.Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = CommonStrings.ToSTR(.BaseAreaValue)
                    End If
                    '** Process changes in base area units
                    Call ProcessPipeValve()
                End If
            End If

            '=== Load Grove FlexFlo ===
            If .GroveFlexflowUsed = True Then
                ' When Grove FlexFlo is used, its check box and frame are made visible and its
                ' units are taken from the JValve(1) entry's XUnits. When it is not used, the box
                ' is only unchecked and its visibility is left alone.
                CHK_GroveFlexFlo.Visible = True
                FRM_GroveFlexFlo.Visible = True
                CHK_GroveFlexFlo.CheckState = System.Windows.Forms.CheckState.Checked
                OK = CommonControls.Change_ComboBox_ListIndex(CMB_GroveFlexFloUnits, FormJctObj.JValve(1).XUnits)
            Else
                CHK_GroveFlexFlo.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            '** Set default Percent Open for Curve1 Start data
            TXT_PctOpen.Text = ""
            ' The percent-open box is reset and refilled from PctOpen here, whatever branch ran
            ' above, so TXT_PctOpen_Leave below always sees the stored value or blank.
            If .PctOpen > 0 Then TXT_PctOpen.Text = CommonStrings.ToSTR(.PctOpen)

            '*** GRID: PERCENTAGE OPEN ***
            With FormJctObj.JValve.OpenPctInfo
                ' The grid rows are reset to the point count before writing, the same step used
                ' for each transient grid below.
                CommonControls.ResetMaxGridRowsOnDataLoad(GRD_PctOpen, .NumDataPoints)
                ' Three Y groups go to columns 2 to 4, blank when at or below the special flag.
                ' YUnits(2) drives the flow-area units combo, which pairs it with column 3.
                For Index2 = 1 To .NumDataPoints
                    GRD_PctOpen.TextMatrix(Index2, 1) = CommonStrings.ToSTR(.XValue(Index2))
                    If .YValue(Index2, 1) > GetSpecialOutputFlags(0) Then
                        GRD_PctOpen.TextMatrix(Index2, 2) = CommonStrings.ToSTR(.YValue(Index2, 1))
                    Else
                        GRD_PctOpen.TextMatrix(Index2, 2) = ""
                    End If

                    If .YValue(Index2, 2) > GetSpecialOutputFlags(0) Then
                        GRD_PctOpen.TextMatrix(Index2, 3) = CommonStrings.ToSTR(.YValue(Index2, 2))
                    Else
                        GRD_PctOpen.TextMatrix(Index2, 3) = ""
                    End If

                    If .YValue(Index2, 3) > GetSpecialOutputFlags(0) Then
                        GRD_PctOpen.TextMatrix(Index2, 4) = CommonStrings.ToSTR(.YValue(Index2, 3))
                    Else
                        GRD_PctOpen.TextMatrix(Index2, 4) = ""
                    End If
                Next Index2
                OK = CommonControls.Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .YUnits(2))
            End With
            '*** 8/4/15
            Call TXT_PctOpen_Leave(TXT_PctOpen, New System.EventArgs())


            '*** GRID: TRANSIENT DATA ***
            Call LoadTransientGridHeaders()
            ' Indexes 0 and 1 of JValve hold the first and second transient curves, each written
            ' to its own grid.
            For Index1 = 0 To 1
                With FormJctObj.JValve(Index1)
                    Select Case Index1
                        Case 0
                            '** First Transient
                            CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .NumDataPoints)
                            For Index2 = 1 To .NumDataPoints
                                ' Time values are shown in the preferred units for parameter 24.
                                ' When the stored units differ, each X is scaled by the conversion
                                ' factor. For example, a factor of 60 turns a stored 2 into 120. Y
                                ' values are never converted.
                                If COMPDATA.ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_FirstTransient.TextMatrix(Index2, 1) = CommonStrings.ToSTR(.XValue(Index2))
                                Else
                                    GRD_TransientData_FirstTransient.TextMatrix(Index2, 1) = CommonStrings.FormatStandard(.XValue(Index2) * UNITS.GetConversionFactor(24, .XUnits, COMPDATA.ParameterData.PreferredUnits(24)))
                                End If
                                If .YValue(Index2, 1) > GetSpecialOutputFlags(0) Then
                                    GRD_TransientData_FirstTransient.TextMatrix(Index2, 2) = CommonStrings.ToSTR(.YValue(Index2, 1))
                                Else
                                    GRD_TransientData_FirstTransient.TextMatrix(Index2, 2) = ""
                                End If
                            Next Index2
                        Case 1
                            '** Second Transient
                            '*** 3/12/05
                            CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .NumDataPoints)
                            For index5 = 1 To .NumDataPoints
                                If COMPDATA.ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_SecondTransient.TextMatrix(index5, 1) = CommonStrings.ToSTR(.XValue(index5))
                                Else
                                    GRD_TransientData_SecondTransient.TextMatrix(index5, 1) = CommonStrings.FormatStandard(.XValue(index5) * UNITS.GetConversionFactor(24, .XUnits, COMPDATA.ParameterData.PreferredUnits(24)))
                                End If
                                If .YValue(index5, 1) > GetSpecialOutputFlags(0) Then
                                    GRD_TransientData_SecondTransient.TextMatrix(index5, 2) = CommonStrings.ToSTR(.YValue(index5, 1))
                                Else
                                    GRD_TransientData_SecondTransient.TextMatrix(index5, 2) = ""
                                End If
                            Next index5
                    End Select  '** Transient
                End With
                ' The inner With has ended, so RepeatTransient here is read from
                ' FormJctObj.JValve, indexed by the transient number.
                Select Case Index1
                    Case 0
                        '*** 4/28/14
                        CommonControls.SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(Index1))
                    Case 1
                        '*** 4/28/14
                        CommonControls.SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(Index1))
                End Select
            Next Index1

            ' Negative stored values are written back as 0 in the model. A -1 therefore loads as
            ' the Absolute and Time options instead of leaving the groups unchecked.
            If .PctDependentValues < 0 Then .PctDependentValues = 0
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
            If .AbsoluteTime < 0 Then .AbsoluteTime = 0
            ' All three transient option groups are cleared. A value outside the cases below then
            ' leaves its group with nothing checked.
            CommonControls.ClearOptions(FRM_TransientData)
            CommonControls.ClearOptions(FRM_ApplyTransient)
            CommonControls.ClearOptions(FRM_Event)

            Select Case .PctDependentValues
                Case 0
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case 1
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select

            ' AbsoluteTime picks how the transient starts. The event loop below also uses it to
            ' decide how many events to load.
            Select Case .AbsoluteTime
                Case 0
                    OPT_StartTransient_Time.Checked = True
                Case 1
                    OPT_StartTransient_Single.Checked = True
                Case 2
                    OPT_StartTransient_DualCyclic.Checked = True
                Case 3
                    OPT_StartTransient_DualSequential.Checked = True
            End Select

            ' Event 0 loads when AbsoluteTime is 1 or more, and event 1 only when it is 2 or more.
            ' For example, AbsoluteTime 1 (single event) fills only the first event tab.
            For Index1 = 0 To 1
                Select Case Index1
                    Case 0
                        If .AbsoluteTime >= 1 Then
                            '*** 1/18/2017
                            JUNCTION.LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                            ' The parameter combo is always reloaded for an active event. A
                            ' negative EventParameter leaves every other event field at its
                            ' default.
                            If .EventParameter(Index1) >= 0 Then
                                ValveIndex = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventParameter_FirstEvent.SelectedIndex = ValveIndex
                                End If

                                ' ValveIndex still holds the parameter's list position here.
                                ' Position 0 passes the operator to the multi-condition control as
                                ' "M" plus three digits, so operator 7 becomes "M007". ValveIndex
                                ' is then reused for the operator lookup.
                                If ValveIndex = 0 Then
                                    CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(Index1), "000")
                                End If
                                ValveIndex = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventOperator_FirstEvent.SelectedIndex = ValveIndex
                                End If
                                ' The event value is shown only when its units are found, the same
                                ' guard used for the other unit-bearing fields.
                                If CommonControls.Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(Index1)) Then
                                    TXT_EventValue_FirstEvent.Text = CommonStrings.ToSTR(.EventValue(Index1))
                                End If

                                ' Each location and object lookup sets SelectedIndex only when the
                                ' stored value is found. An unresolved value leaves that combo's
                                ' current selection.
                                ValveIndex = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventFirstLocation_FirstEvent.SelectedIndex = ValveIndex
                                End If

                                ValveIndex = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventFirstObject_FirstEvent.SelectedIndex = ValveIndex
                                End If

                                ValveIndex = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventSecondLocation_FirstEvent.SelectedIndex = ValveIndex
                                End If

                                ValveIndex = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventSecondObject_FirstEvent.SelectedIndex = ValveIndex
                                End If
                            End If
                        End If
                    ' The second event repeats the first event's steps against the second-event
                    ' controls, using index 1 of each event array.
                    Case 1
                        If .AbsoluteTime >= 2 Then
                            '*** 1/18/2017
                            JUNCTION.LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                            If .EventParameter(Index1) >= 0 Then
                                ValveIndex = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventParameter_SecondEvent.SelectedIndex = ValveIndex
                                End If

                                If ValveIndex = 0 Then
                                    CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(Index1), "000")
                                End If
                                ValveIndex = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventOperator_SecondEvent.SelectedIndex = ValveIndex
                                End If
                                If CommonControls.Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(Index1)) Then
                                    TXT_EventValue_SecondEvent.Text = CommonStrings.ToSTR(.EventValue(Index1))
                                End If

                                ValveIndex = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventFirstLocation_SecondEvent.SelectedIndex = ValveIndex
                                End If

                                ValveIndex = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventFirstObject_SecondEvent.SelectedIndex = ValveIndex
                                End If

                                ValveIndex = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventSecondLocation_SecondEvent.SelectedIndex = ValveIndex
                                End If

                                ValveIndex = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(Index1))
                                If ValveIndex >= 0 Then
                                    CMB_EventSecondObject_SecondEvent.SelectedIndex = ValveIndex
                                End If
                            End If

                        End If
                End Select
            Next Index1

            '=== AUTOMATED SIZING ===
            If IsAutomatedSizingUsedAny() Then
                ' The constraint list is rebuilt for this junction type. Each stored constraint
                ' name is checked if it appears, and names that are not in the list are ignored.
                Call Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
                For Index1 = 1 To .NumConstraints
                    Index2 = CommonControls.Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(Index1))
                    If Index2 >= 0 Then LST_Constraints.SetItemChecked(Index2, True)
                Next Index1

                '*** 9/24/04 - Move constraint code
                BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
                ' The Select All, None and Invert buttons are enabled only when the rebuilt list
                ' has any items.
                BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
                BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

            End If

            'NOTE: CODE MOVED TO LoadConstraintList

            CommonControls.ClearOptions(FRM_Sizing)
            ' OptimizeFlag 3 checks cost-report-only only when automated sizing is not used.
            ' Otherwise, like any value other than 0 or 2, it leaves the cleared sizing group with
            ' nothing checked.
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True

                Case 3
                    If Not IsAutomatedSizingUsedAny() Then OPT_IncludeCost_CostReportOnly.Checked = True
                    '*** 11/03/05 - jct option available
            End Select

            ' The cost information list is filled from the whole junction object, not just JValve.
            Call JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)


        End With  '*** FormJctObj.JValve

        '*** DESIGN ALERTS
        With FormJctObj
            ' The junction's design alert set IDs are copied into SaveDAIDs. After ReDim the array
            ' runs from 0 to NumSaveDAIDs, and only slots 1 and up are filled.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For Index1 = 1 To .NumDesignAlerts
                SaveDAIDs(Index1) = .DesignAlertSetID(Index1)
            Next Index1

            ' The checked list is refilled before any check is set, so the checks below apply to a
            ' fresh list.
            Call COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 23)
            '*** 12/14/15
            '** Loop through Design Alerts and set the appropriate Checks
            For ValveIndex = 1 To .NumDesignAlerts
                ' Only alerts with a DesignAlertVersion of 2 or more are checked. Each is found by
                ' its set ID in the item data, and IDs missing from the list are skipped.
                ' ValveIndex and Index1 are reused here as the loop counter and the result.
                If .DesignAlertVersion(ValveIndex) >= 2 Then
                    Index1 = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(ValveIndex))
                    If Index1 >= 0 Then
                        LST_DesignAlerts.SetItemChecked(Index1, True)
                    End If
                End If
            Next ValveIndex
        End With


        ' Data common to all junction types is loaded after the valve-specific fields.
        Call JUNCTION.LoadCommonJctData(Me)

        ' RawDataFileName is copied from the junction so the form holds the same file name as the
        ' model.
        RawDataFileName = FormJctObj.RawDataFileName    '*** 4-09

        ' ======== Select Correct Tab Check/Create Tags for Optional Data ======
        CheckTransientOnTab()   '*** 4/28/14
        ' The tab checks run last, after every control and RawDataFileName have been set.
        CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()
        '*** 7-09

    End Sub
End Class
