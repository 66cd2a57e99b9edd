' Handles the editing, validation and transfer of data for the general component junction's
' specification window, which is one part of the GeneralComponentForm partial class. The constants
' grid restricts which cells can be edited, offers a drop-down list for the unit and parameter
' rows, and rejects text that is not a number. Transfer_GenComp_Data copies the controls' current
' state into FormJctObj and its JGenComp: the loss model, multipliers, base and restricted area,
' optimization, raw data, custom-name status and design alerts. The remaining handlers enable or
' disable dependent controls, refresh the tab indicators and re-run the highlight through
' ToggleHighlightTwice after a change.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports EpanetClass
Imports EpanetClass.Enums
Imports ArrowReportData.Enums

Partial Friend Class GeneralComponentForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancels the edit and zeroes both focus trackers for column 0 or for any row whose RowData is
    ''' zero or negative. Otherwise, in column 1, it builds a drop-down list from the row's data
    ''' type; the unit rows pass the junction's current FlowType or PressureType, while the
    ''' parameter rows pass 0.
    ''' </summary>
    Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        With GRD_Constants
            If eventArgs.Col < 1 Or .RowData(eventArgs.Row) <= 0 Then
                ColOnFocusConst = 0
                RowOnFocusConst = 0
                eventArgs.Cancel = True
                Exit Sub
            End If

            ' The list is cleared first, so other columns and unmatched row types edit as plain
            ' text instead of keeping the previous row's list.
            .ComboList = ""
            If eventArgs.Col = 1 Then
                Select Case .RowData(eventArgs.Row)
                    Case GridDataType.gridDataTypeFlowParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)
                    Case GridDataType.gridDataTypeFlowUnits
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.FlowType, False, False)
                    Case GridDataType.gridDataTypePressureParameter
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), 0, False, False)
                    Case GridDataType.gridDataTypePressureUnits
                        .ComboList = GetGridPipeString(.RowData(eventArgs.Row), FormJctObj.SpecificJunctionType.PressureType, False, False)
                End Select
            End If
        End With
    End Sub

    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit
    End Sub

    ''' <summary>
    ''' Validates a typed constant before the grid accepts it. Rows 1 to 3 return early, so they are
    ''' never checked. GridRange is the hundreds part of the row's data type; for example, RowData
    ''' 305 gives Int(3.05) = 3.
    ''' </summary>
    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit
        Dim DataType As Integer
        Dim GridRange As Integer
        Dim ConstantValue As Single
        Dim vBox As String

        If eventArgs.Row < 4 Then Exit Sub

        With GRD_Constants

            If String.IsNullOrEmpty(.EditText) Then
                ' An empty entry is stored as 0. With Option Strict Off, the integer becomes the
                ' text "0".
                .EditText = 0
            Else
                ' Text that Single.TryParse cannot read raises a message and cancels the edit, so
                ' the cell keeps its editor open and the old value stays in the grid.
                If Not Single.TryParse(.EditText, ConstantValue) Then
                    vBox = "Only real numbers are allowed for constants. Please enter a new constant."

                    ShowMessage(vBox, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If

            DataType = (.RowData(eventArgs.Row))
            GridRange = CInt(Int(DataType / 100))

            eventArgs.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Passes this form to SetPipeLabels through its iCommonJunctionForm interface and then enables
    ''' both connected-pipe labels. In EXE_Mode, an error inside SetPipeLabels is skipped and the
    ''' labels are still enabled.
    ''' </summary>
    Private Sub SetConnectedPipeLabels()

        Dim tJCtObj As iCommonJunctionForm

        If EXE_Mode Then On Error Resume Next
        'need to set this before ctlfsetpipelabels
        tJCtObj = Me

        SetPipeLabels(tJCtObj, True)
        'now set the enables
        LBL_ConnectedPipe_Upstream.Enabled = True
        LBL_ConnectedPipe_Downstream.Enabled = True
    End Sub

    ''' <summary>
    ''' Puts the window into a state with no single junction: the number box, the jump button and
    ''' the pipe labels are cleared or disabled.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False

        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False

        '================================================
        ' Disable Connected Pipe Labels
        '=================================================
        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False
        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False
    End Sub

    ''' <summary>
    ''' Sends F2 to the form's KeyDown handler twice, so an F2 toggle ends in its starting state
    ''' after running twice. Nothing is sent while LoadFlag is set.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If Not LoadFlag Then
            Call GeneralComponentForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
            Call GeneralComponentForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
        End If
    End Sub

    ''' <summary>
    ''' Copies the common junction data first (passing ChangeTag through), then the
    ''' general-component fields, then the raw data, the custom-name check and the design alerts,
    ''' all into FormJctObj.
    ''' </summary>
    Private Sub Transfer_GenComp_Data(ByVal ChangeTag As Boolean)

        Dim ScenarioData As String
        Dim Ref As datasourceEnum
        Dim TempArray(5) As Single
        Dim ColIndex As Integer
        Dim RowIndex As Integer
        Dim TempStr As String = Nothing
        Dim CGenComp As CJctGenComp
        Dim cDesignAlert As AFTListItem

        ' In EXE_Mode, a failed conversion or call is skipped and the transfer goes on, so that
        ' field keeps whatever value it held before.
        If EXE_Mode Then On Error Resume Next

        Call XferCommonJctData(Me, ChangeTag)

        CGenComp = FormJctObj.JGenComp

        CGenComp.LossType = GetOption(FRM_LossModel, -1)

        Select Case CGenComp.LossType
            ' Loss types 2 and 3 do not use the typed loss value, so it is stored as zero.
            Case 2, 3
                CGenComp.LossValueUser = 0#
            Case Else
                CGenComp.LossValueUser = CSingle(TXT_Loss.Text, False, False)
        End Select

        With GRD_LossMultiplier
            FormJctObj.JGenComp.ClearAllLossMultipliers(False) 'have to clear out all the old ones out first!
            FormJctObj.JGenComp.LossMultipliers.XUnits = CMB_MultiplierDiameterUnits.Text
            ' Row 0 is the header. A row is added only when column 1 is numeric; columns 2 to 5
            ' fill TempArray(2) to TempArray(5), and indices 0 and 1 are not used.
            For RowIndex = 1 To .Rows - 1
                If IsNumeric(.TextMatrix(RowIndex, 1)) Then
                    For ColIndex = 2 To 5
                        If IsNumeric(.TextMatrix(RowIndex, ColIndex)) Then
                            TempArray(ColIndex) = CSingle(.TextMatrix(RowIndex, ColIndex), False, False)
                        Else
                            ' A blank or non-numeric multiplier cell is stored as the value from
                            ' GetSpecialOutputFlags(3, False), converted to text and then to
                            ' Single.
                            TempArray(ColIndex) = CSingle(ToSTR(GetSpecialOutputFlags(3, False)), False, False)
                        End If
                    Next ColIndex

                    FormJctObj.JGenComp.AddLossMultiplier(CSingle(.TextMatrix(RowIndex, 1), False, False), TempArray(2), TempArray(3), TempArray(4), TempArray(5))
                End If
            Next RowIndex
        End With

        CGenComp.BaseAreaUnits = "None"
        CGenComp.BaseAreaType = CMB_BaseAreaType.AFTListSelectedValue

        ' A negative selection, meaning nothing is chosen, is clamped to type 0.
        If CGenComp.BaseAreaType < 0 Then
            CGenComp.BaseAreaType = 0
        End If

        ' Only types 2 and above take a value and units from the user's text box. For example,
        ' type 2 with "3.5" stores 3.5, while types 0 and 1 store 0 with "None".
        If CGenComp.BaseAreaType >= 2 Then
            CGenComp.BaseAreaValue = CSingle(TXT_UserBaseArea.Text, False, False)
            CGenComp.BaseAreaUnits = CMB_UserBaseAreaUnits.Text
        Else
            CGenComp.BaseAreaValue = 0
            CGenComp.BaseAreaUnits = "None"
        End If

        ' An empty restricted-area box stores 0 and "None", so the units combo is ignored.
        If Not String.IsNullOrEmpty(Me.TXT_RestrictedArea.Text) Then
            CGenComp.RestrictedArea = CSingle(TXT_RestrictedArea.Text, False, False)
            CGenComp.RestrictedAreaUnits = CMB_RestrictedAreaUnits.Text
        Else
            CGenComp.RestrictedArea = 0
            CGenComp.RestrictedAreaUnits = "None"
        End If

        'Optimization data
        Call TransferOptimizationData()

        ' A pending raw-data object is applied when the overwrite mode is positive. When the
        ' stored file name differs from the global junction's copy and is not empty, the mode is
        ' set to 4 instead.
        If Not CBool((TempRawDataObj Is Nothing)) And TempRawDataOverwrite > 0 Then

            Call SetRawData(TempRawDataObj, TempRawDataOverwrite)
            ' Mode 3 updates every reference from the old file name to the new key. It must run
            ' before the next line, which overwrites RawDataFileName.
            If TempRawDataOverwrite = 3 Then COMPDATA.RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, CStr(FormJctObj.RawDataFileName), CStr(TempRawDataObj.RefKey), 0)
            FormJctObj.RawDataFileName = TempRawDataObj.RefKey

        ElseIf FormJctObj.RawDataFileName <> GlobalMod.JctObj(CurrentJctIndex).RawDataFileName And Not EmptyString(CStr(FormJctObj.RawDataFileName)) Then
            TempRawDataOverwrite = 4
        End If

        ' Only for junctions with a custom name: the current type data is built and compared
        ' against OriginalCustomData. If any field in the result is not null, CustomName is reset
        ' to "None". Outside custom-junction editing, the non-custom fields are removed before the
        ' test.
        If Not EmptyString(CStr(FormJctObj.CustomName)) Then
            ScenarioData = FormJctObj.JGenComp.BuildJctTypeData(True)
            TempStr = FormJctObj.JGenComp.BuildJctTypeScenarioData(3, 2, ScenarioData, 0, 2, OriginalCustomData, 0, 0, Ref, "", -1, 0, 0, 0)

            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then TempStr = FormJctObj.JGenComp.RemoveNonCustomData(TempStr)
            If Not AreAllFieldsNull(TempStr, 0) Then FormJctObj.CustomName = "None"

        End If

        ' All design alerts are cleared first and then re-added from the checked items as user
        ' alerts, so an item the user unchecked is dropped.
        With FormJctObj
            Call .ClearAllDesignAlerts()
            For Each cDesignAlert In LST_DesignAlerts.CheckedItems
                Call .AddDesignAlert(cDesignAlert.Value, designAlertsEnum.designAlertUser, objtypesEnum.objtypeJct)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Trims the tab caption and shows image 3 while any design alert is checked; -1 removes the
    ''' image.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Enables the user base-area entry only for the user-area and user-diameter types, loading
    ''' area or diameter units to match. The pipe-based and parent types clear and disable the
    ''' entry. The spec window and highlight are refreshed afterwards.
    ''' </summary>
    Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged

        If EXE_Mode Then On Error Resume Next

        With CMB_BaseAreaType
            ' With no selection, the units and value are cleared but their enabled state is left
            ' as it was.
            If CMB_BaseAreaType.SelectedIndex < 0 Then
                Call CMB_UserBaseAreaUnits.BindStart()
                TXT_UserBaseArea.Text = ""
            Else
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    Case BaseArea.baseareaPipeConnected
                        GoTo SkipSelectedIndex
                    Case BaseArea.baseareaPipeAssociated
                        GoTo SkipSelectedIndex
                    Case BaseArea.baseareaUser
                        CMB_UserBaseAreaUnits.Enabled = True
                        Call EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Call Load_Area_Units(CMB_UserBaseAreaUnits)
                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then .Focus()
                        End With
                    Case BaseArea.basePressureMainParent
                        GoTo SkipSelectedIndex
                    Case BaseArea.baseareaDiameterUser
                        CMB_UserBaseAreaUnits.Enabled = True
                        Call EnableTextBox(TXT_UserBaseArea, True, True, False)
                        Call Load_Diameter_Units(CMB_UserBaseAreaUnits)

                        With TXT_UserBaseArea
                            If .Enabled And .Visible Then .Focus()
                        End With
                    Case BaseArea.baseareaDiameterPipe
' This label sits inside the baseareaDiameterPipe case, so the GoTo statements above reuse its
' clear-and-disable steps.
SkipSelectedIndex:
                        Call CMB_UserBaseAreaUnits.BindStart()
                        TXT_UserBaseArea.Text = ""
                        CMB_UserBaseAreaUnits.Enabled = False
                        Call EnableTextBox(TXT_UserBaseArea, False, True, False)
                End Select
            End If
            ' BindEnd runs on every path, including the ones that never called BindStart.
            Call CMB_UserBaseAreaUnits.BindEnd()
        End With

        Call CodeBase.SetBaseAreaOnSpecWindow(Me)
        Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Selects every constraint (mode -1) and then refreshes the sizing tab indicator. Each cost
    ''' option maps to its own pair of arguments: do-not-include gives (-1, 0), report-only gives
    ''' (0, 1) and all gives (1, 2). When no option is checked, the tab is left unchanged.
    ''' </summary>
    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        ListSelect(-1, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        ' Mode 1 is passed here; the tab refresh is the same as in the select-all handler.
        ListSelect(1, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        ' Mode 0 is passed here; the tab refresh is the same as in the select-all handler.
        ListSelect(0, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    ''' <summary>
    ''' "None" means there is no connected pipe. Otherwise the label text is parsed as a pipe number
    ''' and turned into an index, and JumpToPipeIndex is set before the jump handler runs, because
    ''' that handler reads it.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger((LBL_ConnectedPipe_Downstream.Text), False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger((LBL_ConnectedPipe_Upstream.Text), False))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' The cost database controls are disabled for this option. CheckedChanged also fires when an
    ''' option is unchecked, so the tab refresh reads whichever option is currently checked.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        ' The cost database controls are enabled only when the cost data type is monetary.
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' Loads head units with mode 0. The handler also runs when the option is unchecked,
        ' because Checked is not tested.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        ' Loads pressure units with mode 1. The handler also runs when the option is unchecked,
        ' because Checked is not tested.
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next

        ' Only the option being checked does the work; the unchecking event returns here.
        If OPT_Loss_KConstant.Checked = False Then Exit Sub
        'usually we don't adjust comboboxes, but for spec windows we do
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)

        ' The fit type is changed only after loading, so opening the window keeps the stored curve
        ' fit.
        If LoadFlag = False Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        Call LossControlArrangement(Me, 0)
        ' The ampersand makes K the label's access key.
        LBL_Loss.Text = "&K:"
        ' With automated sizing, the curve tab stays visible on its first page and only the graph
        ' and parameter pages are hidden. Otherwise the whole curve tab is hidden.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_Graph.Visible = False
            TAB_ParametersAndConstants.Visible = False
            TAB_ParametersAndConstants.TabVisible = False
        Else
            TAB_Curve.Visible = False
        End If

        Call SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

        With TXT_Loss
            If .Enabled = True And .Visible Then .Focus()
        End With

        If HighlightOn = -1 Then Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Switches the window to a variable-K curve: shows the curve pages, picks page 0 under
    ''' automated sizing and page 2 otherwise, and loads the curve data and blank multiplier
    ''' headers. Unlike the constant-K handler, it does not test Checked.
    ''' </summary>
    Private Sub OPT_Loss_KVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EXE_Mode Then On Error Resume Next
        'usually we don't adjust comboboxes, but for spec windows we do
        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)

        If LoadFlag = False Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK
        TAB_Curve.Visible = True
        TAB_Curve_Graph.TabVisible = True
        TAB_ParametersAndConstants.TabVisible = True

        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
        Else
            TAB_Curve.SelectedIndex = 2
        End If

        Call LossControlArrangement(Me, 1)
        Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
        Call SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)

        With BTN_Constants
            ' The constants button gets focus and flashes only after loading and only when it can
            ' receive focus.
            If .Visible = True And .Enabled = True And LoadFlag = False Then
                .Focus()
                Call ButtonFlash(True)
            End If
        End With
        Call CommonControls.SizeGridGeneric(GRD_Constants, 10, 0, False, False)

        If HighlightOn = -1 Then Call ToggleHighlightTwice()

    End Sub

End Class
