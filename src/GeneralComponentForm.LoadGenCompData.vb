' Loads a general component junction into its specification window and keeps related controls in
' step with user edits. SetupFormBeforeLoad ends by calling New_JctLoad, which copies the source
' junction into FormJctObj, fills the unit and list combos, and calls Load_GenCompData to push the
' object's loss, area, multiplier, constraint, cost and design alert values into the controls.
' LoadFlag stays True across that load and is cleared only after a simulated F2 key press has
' applied the highlight colours. UpdateStatusList goes the other way, writing controls back into
' the object before listing undefined items, while constants grid edits write straight into the
' junction's curve data and redraw the graph.
Option Compare Text

#Region "Option Statements"

Option Explicit On

#End Region

Partial Friend Class GeneralComponentForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region "<<< Methods >>>"


    ''' <summary>
    ''' Checking the box clears and disables the outlet elevation, and unchecking it re-enables the
    ''' box, seeds it with the inlet elevation and colour, and focuses it if visible. The
    ''' indeterminate state matches neither case and changes nothing.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged

        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Me.Cursor
                TXT_ElevationOut.BackColor = Me.BackColor
                TXT_ElevationOut.Text = ""
            Case System.Windows.Forms.CheckState.Unchecked
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled = True And .Visible = True Then .Focus()
                End With
        End Select
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(sender As Object, e As EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The check state goes through ToSTR and CBoolean, and the icon size label and combo are
        ' enabled only when that result is False; the combo copies the label's state.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' Any error while mapping the workspace icon size to a combo index is swallowed, so
            ' the combo keeps its previous selection.
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub GeneralComponentForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim EnabledBackColor As System.Drawing.Color
        Dim DisabledBackColor As System.Drawing.Color

        ' In EXE mode a failing statement in this handler is skipped rather than raised.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        If KeyCode = 113 Then 'F2
            ' HighlightOn is held as a VB truth value, so Not toggles it between 0 and -1, which
            ' is why the test below compares with -1. The options menu is called only when the new
            ' state differs from ParameterData.Highlight.
            HighlightOn = Not HighlightOn
            If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)

            If HighlightOn = -1 Then
                ' When highlighting is on, enabled and disabled boxes share one colour. The loss
                ' box is coloured only while the constant K option is checked, and the user base
                ' area box only for base area types 2 and 3.
                EnabledBackColor = GetHighlightColor
                DisabledBackColor = EnabledBackColor
                If OPT_Loss_KConstant.Checked = True Then TXT_Loss.BackColor = EnabledBackColor
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    Case 2, 3
                        TXT_UserBaseArea.BackColor = EnabledBackColor
                End Select
            Else
                ' When highlighting is off, the window colour goes to editable boxes and the
                ' control colour to disabled ones, so the user base area box follows its Enabled
                ' state.
                EnabledBackColor = System.Drawing.SystemColors.Window
                DisabledBackColor = System.Drawing.SystemColors.Control

                TXT_Loss.BackColor = EnabledBackColor
                With TXT_UserBaseArea
                    If .Enabled = True Then
                        .BackColor = EnabledBackColor
                    Else
                        .BackColor = DisabledBackColor
                    End If
                End With
            End If
            ' The connected pipe labels use the disabled colour, which equals the highlight colour
            ' when highlighting is on.
            LBL_ConnectedPipe_Upstream.BackColor = DisabledBackColor
            LBL_ConnectedPipe_Downstream.BackColor = DisabledBackColor

            TXT_Elevation.BackColor = EnabledBackColor
            ' The outlet elevation gets the shared colour only while "same elevation" is
            ' unchecked; otherwise it stays grey even with highlighting on.
            If CHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                TXT_ElevationOut.BackColor = EnabledBackColor
            Else
                TXT_ElevationOut.BackColor = System.Drawing.SystemColors.Control
            End If
        Else
            ' Ctrl+K leaves the handler without any further action.
            If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
                Exit Sub
            ElseIf KeyCode = 116 Then 'F5
                ' F5 jumps only when more than one junction exists and the window was not opened
                ' in no-jump mode. Ctrl passes the negated current index to FindNextJct, Shift
                ' passes True as the second argument, and Ctrl+Shift does both.
                If MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                    Select Case eventArgs.Modifiers
                        Case System.Windows.Forms.Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                        Case System.Windows.Forms.Keys.Shift
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                        Case System.Windows.Forms.Keys.Shift + System.Windows.Forms.Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                        Case Else
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                    End Select

                    Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                    KeyCode = 0
                End If
            ElseIf KeyCode = 112 Then 'F1
                ' F1 opens help through the same handler as the Help button.
                Call BTN_Help_Click(BTN_Help, New System.EventArgs())
                KeyCode = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the form object and layout are set up before New_JctLoad fills the controls,
    ''' and the two grids are sized last. RawDataFileName starts as "None" and is replaced by the
    ''' junction's own value during the load.
    ''' </summary>
    Private Sub SetupFormBeforeLoad() 'Performs duties necessary before loading data or displaying form
        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        Me.ForeColor = System.Drawing.SystemColors.WindowText

        SetFormObj()

        RawDataFileName = "None"

        ArrangeForm()

        New_JctLoad()

        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)

    End Sub

    Private Sub Load_GenCompData()
        Dim MultiplierIndex As Integer
        Dim Count As Integer
        Dim Success As Boolean

        ' In EXE mode a failing step is skipped, so a partially loaded form is still shown.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        SetupJctName(Me)

        If CurrentJctIndex > 0 Then SetConnectedPipeLabels() 'Populate connected pipes
        ' OriginalCustomData stays empty unless the junction has a custom name. In that case it
        ' holds the BuildJctTypeData snapshot taken before the user makes any edit.
        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JGenComp.BuildJctTypeData(True)
        End If

        With FormJctObj.JGenComp
            ' A LossType of 0 is treated as 1, user-defined K. Type 2 checks the K option without
            ' filling the value, and type 3 calls the resistance curve handler directly so
            ' dependent controls update.
            If .LossType = 0 Then .LossType = 1

            'Specified Loss
            Select Case .LossType
                Case 1 : OPT_Loss_KConstant.Checked = True : TXT_Loss.Text = ToSTR(.LossValueUser) 'User Defined
                Case 2 : OPT_Loss_KConstant.Checked = True
                Case 3 : OPT_Loss_ResistanceCurve.Checked = True : OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs()) 'Resistance Curve
            End Select

            ' The restricted area value is shown only when its units exist and could be selected
            ' in the units combo.
            If UnitsExist(.RestrictedAreaUnits) Then
                Success = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)
                If Success Then TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
            End If

            With FormJctObj.JGenComp.LossMultipliers
                ' Only text in the scrollable cells is cleared, keeping the headers, before rows 1
                ' to NumDataPoints are refilled.
                GRD_LossMultiplier.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearScrollable, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)

                For MultiplierIndex = 1 To .NumDataPoints
                    GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 1, ToSTR(.XValue(MultiplierIndex)))
                    ' Y values at or below GetSpecialOutputFlags(0, True) show as blank cells.
                    ' Columns 2 and 4 hold Y groups 1 and 3, and columns 3 and 5 hold groups 2 and
                    ' 4. Those extra columns are written only when there is more than one Y group
                    ' and the grid is wide enough; with 4 columns, column 3 is filled but column 5
                    ' is not.
                    If .YValue(MultiplierIndex, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 2, ToSTR(.YValue(MultiplierIndex, 1)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 2, "")
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(MultiplierIndex, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 3, ToSTR(.YValue(MultiplierIndex, 2)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 3, "")
                        End If
                    End If

                    If .YValue(MultiplierIndex, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 4, ToSTR(.YValue(MultiplierIndex, 3)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 4, "")
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(MultiplierIndex, 4) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 5, ToSTR(.YValue(MultiplierIndex, 4)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(MultiplierIndex, 5, "")
                        End If
                    End If
                Next MultiplierIndex
                Success = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
            End With

            'Base Area Type
            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' The user base area is loaded only for base area types 2 and up, and only when its
            ' units are found in the combo (SelectedIndex of 0 or more).
            If .BaseAreaType >= 2 Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                End If
            End If

            'Optimization Constraints
            Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
            ' MultiplierIndex is reused here as a list position. Stored constraint names that are
            ' missing from the list are skipped.
            For Count = 1 To .NumConstraints
                MultiplierIndex = Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(Count), False, False)
                If MultiplierIndex >= 0 Then LST_Constraints.SetItemChecked(MultiplierIndex, True)
            Next Count
            ' The select all, none and invert buttons are enabled only when the constraint list
            ' has entries.
            BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
            BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
            BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)

            'Constraints section - end

            ClearOptions(FRM_Sizing)

            ' Before this mapping, ClearOptions resets the sizing frame. Flag 0 selects "do not
            ' include" and 2 selects "cost report only". Flag 3 selects report only when no
            ' automated sizing is in use anywhere, and any other value leaves every option
            ' cleared.
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If IsAutomatedSizingUsedAny() = False Then
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select

            'Data - cost information

            FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        'Warnings (Design Alerts)
        With FormJctObj
            ' SaveDAIDs keeps the junction's original design alert set IDs in slots 1 to
            ' NumDesignAlerts; ReDim sizes it one larger, so slot 0 is unused.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(.NumDesignAlerts)
            For Count = 1 To .NumDesignAlerts
                SaveDAIDs(Count) = .DesignAlertSetID(Count)
            Next Count

            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

            For Count = 1 To .NumDesignAlerts
                ' Only alerts of version 2 or higher are checked in the list, matched by set ID
                ' against each item's data. IDs that are not found are ignored.
                If .DesignAlertVersion(Count) >= 2 Then
                    MultiplierIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(Count))
                    If MultiplierIndex >= 0 Then LST_DesignAlerts.SetItemChecked(MultiplierIndex, True)
                End If
            Next
        End With

        'Common Data
        LoadCommonJctData(Me)
        ' RawDataFileName is read after LoadCommonJctData, replacing the "None" set during setup.
        RawDataFileName = FormJctObj.RawDataFileName

        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub

    Private Sub UpdateStatusList() 'Updates the list of undefined items for this form
        ' The object is updated from the controls first, so the undefined list reflects unsaved
        ' edits.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        'Update object
        Transfer_GenComp_Data(False)

        'Now check for undefined values and display
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub

    Private Sub New_JctLoad()
        Dim Index As Integer
        Dim ArrayIndex As Integer

        If EXE_Mode = True Then
            On Error Resume Next
        End If

        BTN_Cancel.Enabled = True

        ' LoadFlag stays True until the simulated F2 below has run, so handlers can tell a
        ' programmatic load from a user edit.
        LoadFlag = True

        ' Index 0 is the global edit case. Usually only the icon index and rotation are copied
        ' from JctObj(0), but custom junction review and global edit take a full copy.
        If CurrentJctIndex = 0 Then
            SetGlblEdt()

            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.IconIndex = JctObj(0).IconIndex
                FormJctObj.IconRotation = JctObj(0).IconRotation
            Else
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            End If

            If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then FormJctObj.CopyMeFrom(JctObj(0), 1)
        Else
            Index = JctObj(CurrentJctIndex).SetConnectedPipes(True) 'This must be before the copyfrom statement.
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' The specific junction type stores the negated current index as its parent index.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        LoadCustomData(CMB_CustomList, 20)
        LoadJctsIntoCombo(CMB_SameAs, 20, False, FormJctObj.Number, False, False, True, False)
        LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)
        Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Load_Diameter_Units(CMB_MultiplierDiameterUnits)
        Load_Area_Units(CMB_RestrictedAreaUnits)
        ' The parent lookup uses JctObj(CurrentJctIndex), which is element 0 in the global edit
        ' case. If a parent is found, a "Parent Junction Data" entry carrying its array index is
        ' inserted at the top, and the selection is cleared so nothing is applied automatically.
        ArrayIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If ArrayIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", ArrayIndex)
            CMB_SameAs.SelectedIndex = -1
        End If
        Load_GenCompData()

        ' Data review, custom junction review and read-only scenarios all make the form read-only.
        ' Otherwise, no-jump usage only disables the Jump button.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If

        ' The graph tab is opened instead of the grid only when there are no multiplier points and
        ' the graph tab is visible.
        If FormJctObj.JGenComp.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible Then
            TAB_Curve.SelectedIndex = 1 'tab graphic
        Else
            TAB_Curve.SelectedIndex = 0 'tab grid
        End If

        HighlightOn = CheckHighlight()

        ' The simulated F2 flips the HighlightOn value just set from CheckHighlight once, applies
        ' the matching colours, and syncs the menu when it differs from ParameterData.Highlight.
        GeneralComponentForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        LoadFlag = False

        ' A blank elevation is filled from the last elevation data used.
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
        ' The typed maximum axis value is stored on the junction before the curve is redrawn in
        ' mode 0.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)

        Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
    End Sub

#End Region

    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        ' Focus tracking for the constants grid is reset after every edit.
        RowOnFocusConst = 0
        ColOnFocusConst = 0

        With GRD_Constants
            Select Case .get_RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter
                    ' A new flow parameter writes its preferred units into the row below, or
                    ' "None" for Reynolds number, and FlowUnits is then read back from that cell.
                    ' For example, switching to mass flow puts PreferredUnits(5) under the
                    ' parameter. Both display modes 2 and 3 are redrawn.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case GlobalMod.FlowTypeEnum.TYPE_VOLFLOW
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(4))
                            Case GlobalMod.FlowTypeEnum.TYPE_MASSFLOW
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(5))
                            Case GlobalMod.FlowTypeEnum.TYPE_VELOCITY
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(3))
                            Case GlobalMod.FlowTypeEnum.TYPE_REYNOLDS
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, "None")
                        End Select
                        FormJctObj.SpecificJunctionType.FlowUnits = .get_TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 3)
                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' A change to the pressure parameter row updates nothing.
                Case GridDataType.gridDataTypePressureParameter
                Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' Rows whose data is at or above GridDataTypeLossConstants hold the curve fit
                ' constants, indexed by the offset from that base; row data equal to the base plus
                ' 2 writes constant 2. A MaxGraphX of zero or below is first set to 50 so the
                ' graph has a usable axis.
                Case Is >= GridDataType.GridDataTypeLossConstants
                    With FormJctObj.SpecificJunctionType
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50
                        If .MaxGraphX > 0 Then TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                    End With
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.get_RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text, False, False)
                    Call DisplaySpecWinCurveData(Me, FormJctObj, 2)
            End Select
        End With
    End Sub
End Class
