' Loads a control valve junction into this editing form, writes the form's control values back
' into the junction object, and handles the form's tab, grid, list and button events. New_JctLoad
' copies either the template at index 0 or the chosen junction into FormJctObj, fills the combos,
' loads the valve data and applies read-only rules. Transfer_ControlValve_Data runs the other way,
' writing valve, loss, failure, override, Xt and ID values into FormJctObj.JControlValve before
' calling the shared transfer routines. UpdateStatusList uses that transfer to refresh the
' undefined-items list. LoadFlag is shared state: while it is True, handlers that check it do
' nothing, so filling controls during load does not trigger them. GetMaxCvFromTable reads the 100
' percent row of the open-percentage grid whose layout LoadPctOpenGridHeaders sets up.
Option Compare Text

#Region "Imports"
Imports System
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
#End Region

Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform
    Private Sub New_JctLoad()
        If EXE_Mode Then
            ' In EXE_Mode, runtime errors in this routine are skipped, so later load steps still
            ' run after one fails.
            On Error Resume Next
        End If
        BTN_Cancel.Enabled = True
        ' LoadFlag stays True until after the simulated F2 key press, so handlers such as
        ' LST_CVList and ToggleHighlightTwice ignore the changes made while controls are filled.
        LoadFlag = True
        ' Index 0 is the global-edit case: number and pipe controls are blanked and disabled, and
        ' the whole object is copied from JctObj(0) only for custom junction review or global
        ' edit; otherwise only the icon index and rotation are taken.
        If CurrentJctIndex = 0 Then
            SetGlblEdt()
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
            End If
            If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then FormJctObj.CopyMeFrom(JctObj(0), 1)
        Else
            ' Connected pipes are set on the stored junction before the copy, so the copy made
            ' into FormJctObj includes them.
            JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            ' The parent index is stored negated; for example, junction index 7 is stored as -7.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If
        Call LoadUnits()
        Call LoadCustomData(CMB_CustomList, COMPDATA.objtypesEnum.objtypeJct)
        Call LoadJctsIntoCombo(CMB_SameAs, COMPDATA.objtypesEnum.objtypeJct, False, FormJctObj.Number, False, False, True, False)
        Dim NewSame As Integer
        NewSame = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        ' A positive result means a parent entry exists. It is inserted at the top of the SameAs
        ' combo with that index as its value, and the selection is cleared, so the entry is
        ' offered but not chosen.
        If NewSame > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", NewSame)
            CMB_SameAs.SelectedIndex = -1
        End If
        Call Load_ControlValveData()
        ' Review usages and scenarios whose read-only flag is above 0 lock the whole form;
        ' NormalNoJump only disables the jump button.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        Else
            If ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
                SetupReadOnly()
            ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
                BTN_Jump.Enabled = False
            End If
        End If
        HighlightOn = CheckHighlight()
        ' Sends an F2 key event through the form's own KeyDown handler after HighlightOn has been
        ' set.
        Call ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(CType(System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys)))
        LoadFlag = False
        ' Runs after LoadFlag is cleared, so change events raised while the last elevation is
        ' filled in are not suppressed.
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then Call SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub LST_CVList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_CVList.SelectedIndexChanged
        ' Ignored during load; otherwise rebuilds the custom junction combo for the chosen control
        ' valve list.
        If LoadFlag Then Exit Sub
        Call LoadCustomJcts()
    End Sub
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Any selection in this list is cleared at once whenever the list has items, so it
            ' acts as display only.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub
    Private Sub SetConnectedPipeLabels()
        Call SetPipeLabels(Me, False)
    End Sub
    ''' <summary>
    ''' Blanks and disables the controls tied to a single junction's number and connected pipes;
    ''' New_JctLoad calls it for index 0.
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
    ''' Sends the same F2 key event twice through KeyDown; skipped while loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If LoadFlag Then Exit Sub
        Call ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(CType(System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys)))
        Call ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(CType(System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys)))
    End Sub

    ''' <summary>
    ''' Reverses the load, writing control values into FormJctObj. ChangeTag is passed only to
    ''' XferCommonJctData.
    ''' </summary>
    Private Sub Transfer_ControlValve_Data(ByVal ChangeTag As Boolean)
        Dim tStr As String
        Dim updType As datasourceEnum
        Dim TempStagnationCoefficient(4) As Single
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim ScenarioStr As String
        With FormJctObj.JControlValve
            ' If none of the four valve type options is checked, ValveType keeps its previous
            ' value.
            If OPT_ValveType_PRV.Checked = True Then
                .ValveType = valvetypePRV
            ElseIf OPT_ValveType_PSV.Checked = True Then
                .ValveType = valvetypePSV
            ElseIf OPT_ValveType_FCV.Checked = True Then
                .ValveType = valvetypeFCV
            ElseIf OPT_ValveType_PDCV.Checked = True Then
                .ValveType = valvetypePDCV
            End If
            ' Only FCV lets the user pick head or pressure control; every other type is forced to
            ' pressure.
            If .ValveType = valvetypeFCV Then
                If OPT_ControlType_Head.Checked = True Then
                    .ControlType = valueTypeHEAD
                ElseIf OPT_ControlType_Pressure.Checked = True Then
                    .ControlType = valueTypePRESSURE
                End If
            Else
                .ControlType = ControlValueType.valueTypePRESSURE
            End If
            ' Blank control text stores 0 with units "None".
            If Not String.IsNullOrEmpty(TXT_Control.Text) Then
                .ControlValue = CSingle(TXT_Control.Text, False, False)
                .ControlUnits = CMB_ControlUnits.Text
            Else
                .ControlValue = 0
                .ControlUnits = "None"
            End If
            ' Depends on enum order: only valve types whose value is not above valvetypePSV take
            ' the stagnation choice.
            If .ValveType <= valvetypePSV Then
                If OPT_Stagnation_Stagnation.Checked = True Then
                    .Stagnation = JunctionStagnationType.stagnationTypeSTAGNA
                ElseIf OPT_Stagnation_Static.Checked = True Then
                    .Stagnation = JunctionStagnationType.stagnationTypeSTATIC
                End If
            End If
            ' Cv and KvConstant take either the fixed text or the table's 100 percent value; K
            ' always takes TXT_Loss. CvKvFromTable = 1 marks the table source. If the grid's 100
            ' row holds Cv 250, FullOpenLoss becomes 250; if no such row has a positive value, -1
            ' is stored.
            If OPT_Loss_None.Checked = True Then
                .LossType = GlobalSpecWin.cvlossEnum.cvlossNone
                .FullOpenLoss = 0
                .CvKvFromTable = 0
            ElseIf OPT_Loss_Cv.Checked = True Then
                .LossType = cvlossEnum.cvlossCV
                If OPT_FixedLoss.Checked = True Then
                    .FullOpenLoss = CSingle(TXT_LossSourceFixed.Text, False, False)
                    .CvKvFromTable = 0
                Else
                    .FullOpenLoss = GetMaxCvFromTable(2)
                    .CvKvFromTable = 1
                End If
            ElseIf OPT_Loss_KvConstant.Checked Then
                .LossType = cvlossEnum.cvlossKvConstant
                If OPT_FixedLoss.Checked = True Then
                    .FullOpenLoss = CSingle(TXT_LossSourceFixed.Text, False, False)
                    .CvKvFromTable = 0
                Else
                    .FullOpenLoss = GetMaxCvFromTable(2)
                    .CvKvFromTable = 1
                End If
            ElseIf OPT_Loss_K.Checked = True Then
                .LossType = GlobalSpecWin.cvlossEnum.cvlossK
                .FullOpenLoss = CSingle(TXT_Loss.Text, False, False)
                .CvKvFromTable = 0
            End If
            ' Converting a CheckState to Boolean gives False only for Unchecked; both Checked and
            ' Indeterminate become True.
            .AlwaysControl = CBool(CHK_AlwaysControl.CheckState)
            .UseDefaultFailureAction = CBool(CHK_DefaultFailure.CheckState)
            If OPT_FailureInlet_OpenFully.Checked = True Then
                .FailureActionInlet = failureactionEnum.failureactionOpenFully
            ElseIf OPT_FailureInlet_Close.Checked = True Then
                .FailureActionInlet = failureactionEnum.failureactionClose
            End If
            If OPT_FailureOutlet_OpenFully.Checked = True Then
                .FailureActionOutlet = failureactionEnum.failureactionOpenFully
            ElseIf OPT_FailureOutlet_Close.Checked = True Then
                .FailureActionOutlet = GlobalSpecWin.failureactionEnum.failureactionClose
            End If
            ' Override data is kept only when overrides are enabled; otherwise the value, units
            ' and steady flag are zeroed.
            If UseControlValveOverrides Then
                .OverrideFunction = CMB_OverrideFunction.AFTListSelectedValue
                If CHK_OverrideAtSteady.CheckState = CheckState.Checked Then
                    .OverrideAtSteady = 1
                Else
                    .OverrideAtSteady = 0
                End If
                ' Type, value and stagnation apply only to the three listed functions, and High
                ' Flow skips stagnation; any other function, including none, gets value 0 and
                ' units "None".
                Select Case .OverrideFunction
                    Case cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure, cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure, cvoverrideFunctionEnum.cvoverrideFunctionHighFlow
                        If OPT_OverrideType_Head.Checked = True Then
                            .OverrideType = ControlValueType.valueTypeHEAD
                        ElseIf OPT_OverrideType_Pressure.Checked = True Then
                            .OverrideType = ControlValueType.valueTypePRESSURE
                        End If
                        If Not String.IsNullOrEmpty(TXT_OverrideValue.Text) Then
                            .OverrideValue = CSingle(TXT_OverrideValue.Text, False, False)
                            .OverrideUnits = CMB_OverrideUnits.Text
                        Else
                            .OverrideValue = 0
                            .OverrideUnits = "None"
                        End If
                        If Not .OverrideFunction = cvoverrideFunctionEnum.cvoverrideFunctionHighFlow Then
                            If OPT_OverrideStagnation_Stagnation.Checked Then
                                .OverrideStagnation = JunctionStagnationType.stagnationTypeSTAGNA
                            ElseIf OPT_OverrideStagnation_Static.Checked Then
                                .OverrideStagnation = JunctionStagnationType.stagnationTypeSTATIC
                            End If
                        End If
                    Case Else
                        .OverrideValue = 0
                        .OverrideUnits = "None"
                End Select
            Else
                .OverrideAtSteady = 0
                .OverrideValue = 0
                .OverrideUnits = "None"
            End If
            ' For PDCV this clears FullOpenLoss after the loss block above has set it, and Xt and
            ' ID are not read.
            If .ValveType = valvetypePDCV Then
                .FullOpenLoss = 0
                .FullOpenXt = 0
            Else
                ' Xt at or below 0 is stored as 0. A table source then replaces it with column 4
                ' of the 100 percent row, which is -1 if that row has no positive value.
                If CSingle(TXT_Xt.Text, False, False) > 0 Then
                    .FullOpenXt = CSingle(TXT_Xt.Text, False, False)
                Else
                    .FullOpenXt = 0
                End If
                If .CvKvFromTable = 1 Then .FullOpenXt = GetMaxCvFromTable(4)
                If CSingle(TXT_ID.Text, False, False) > 0 Then
                    .ID = CSingle(TXT_ID.Text, False, False)
                    .IDUnits = CMB_IDUnits.Text
                Else
                    .ID = 0
                    .IDUnits = "None"
                End If
            End If
            ' Open-percentage data is transferred last, after the loss, Xt and ID fields.
            Call TransferOpenPctData()
        End With
        Call TransferOptimizationData()
        Call TransferTransientData()
        ' Design alerts are rebuilt from scratch: all are cleared, then each checked item is
        ' re-added as a recommendation, so unchecking an item removes it.
        With FormJctObj
            .ClearAllDesignAlerts()
            Dim AFTitem As AFTListItem
            For Each AFTitem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(AFTitem.Value, designAlertEnum.designAlertRecommendation, COMPDATA.objtypesEnum.objtypeJct)
            Next
        End With
        Call XferCommonJctData(Me, ChangeTag)
        ' With a custom name set, the valve data is rebuilt and compared with OriginalCustomData.
        ' Outside custom edit, non-custom fields are removed first. If any field remains non-null,
        ' CustomName is reset to "None".
        If EmptyString(FormJctObj.CustomName) = False Then
            tStr = FormJctObj.JControlValve.BuildJctTypeData(True)
            ScenarioStr = FormJctObj.JControlValve.BuildJctTypeScenarioData(3, 2, tStr, 0, 2, OriginalCustomData, 0, 0, updType, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then
                ScenarioStr = FormJctObj.JControlValve.RemoveNonCustomData(ScenarioStr)
            End If
            If AreAllFieldsNull(ScenarioStr, 1) = False Then
                FormJctObj.CustomName = "None"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds CMB_CustomList. With no list selected or optimization off, it falls back to the
    ''' full custom list. Otherwise, when automated sizing is used, it lists only the valves in the
    ''' chosen list, each valued by its custom component index.
    ''' </summary>
    Private Sub LoadCustomJcts()
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim CurrentTab As Integer
        Dim IsChanged As Integer
        Dim RVList2Index As Integer
        Dim i As Integer
        Dim OriginalCustomCV As String
        Dim msg As String

        ' The selected tab is saved here and restored once the list has been refilled.
        CurrentTab = TAB_Specs.SelectedIndex

        If LST_CVList.SelectedIndex = -1 Or OPT_Optimize_Optimize.Checked = False Then
            Call LoadCustomData(CMB_CustomList, COMPDATA.objtypesEnum.objtypeJct)
            Call SetCustomCombo(Me)
            Exit Sub
        End If

        If IsAutomatedSizingUsedAny() Then
            ' SettingOptimizationList stays True while the combo is refilled and is cleared at the
            ' end; the early exit above returns before it is set.
            SettingOptimizationList = True
            OriginalCustomCV = CMB_CustomList.Text
            CMB_CustomList.Items.Clear()
            RVList2Index = GetCVListIndex(LST_CVList.Text)
            For i = 1 To CVLists(RVList2Index).NumCVsInList
                CMB_CustomList.AFTListAdd(CVLists(RVList2Index).CVName(i), GetCustomCompIndex(CVLists(RVList2Index).CVName(i)))
            Next

            ' The previous choice is kept if it is in the new list. A return of 0 from
            ' Change_ComboBox_ListIndex means it is not found, so a warning is shown and the first
            ' item is selected. With no previous choice, the first item is selected.
            If EmptyString(OriginalCustomCV) = False And OriginalCustomCV <> "" Then
                IsChanged = Change_ComboBox_ListIndex(CMB_CustomList, OriginalCustomCV, False, False, False)
                If IsChanged = 0 Then 'If the current selected custom junction is not in the list
                    msg = "The current custom junction is not included in the control valve list selected."
                    msg = msg & vbCrLf & "  " & OriginalCustomCV
                    Call ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    CMB_CustomList.SelectedIndex = 0
                End If
            Else
                CMB_CustomList.SelectedIndex = 0
            End If
        End If
        TAB_Specs.SelectedIndex = CurrentTab
        SettingOptimizationList = False
    End Sub

    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            ' Image 3 marks the tab when any design alert is checked; -1 shows no image.
            .Text = TAB_DesignAlerts.Text.Trim
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        ' The status page refreshes the undefined list, and the transient page relabels the Cv
        ' option to Kv when the KvConstant loss type is chosen. All three tab indicators are then
        ' refreshed on every page change.
        If TAB_Status.IsSelected Then UpdateStatusList()
        If TAB_Transient.IsSelected Then
            If OPT_Loss_KvConstant.Checked Then
                OPT_TransientParameter_Cv.Text = "Kv"
            Else
                OPT_TransientParameter_Cv.Text = "Cv"
            End If
        End If
        CheckTransientOnTab()
        Call CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub UpdateStatusList()
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' The transfer is run with ChangeTag False, so the status list reflects the current
        ' control values.
        Call Transfer_ControlValve_Data(False)
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub

    Private Sub LoadAutoFillgrid()
        With CMB_AutofillGrid
            ' Fixed choices of 1, 2, 5, 10 and 25 are added between BindStart and BindEnd, with 10
            ' as the default.
            .BindStart()
            .AFTListAdd("1", -1)
            .AFTListAdd("2", -1)
            .AFTListAdd("5", -1)
            .AFTListAdd("10", -1)
            .AFTListAdd("25", -1)
            .BindEnd()
            .Text = "10"
        End With
    End Sub

    ''' <summary>
    ''' Scans from row 1, skipping the header, for the first row whose Open Pct. column reads "100"
    ''' and whose value in Column is positive. For example, rows ("100", 0) and ("100", 250) return
    ''' 250 from column 2. If no row qualifies, the result is -1.
    ''' </summary>
    Private Function GetMaxCvFromTable(Optional ByRef Column As Integer = 2) As Single
        Dim PctColumn As Integer
        Dim cv As Single
        GetMaxCvFromTable = -1
        Dim Row As Integer
        With GRD_PctOpen
            PctColumn = 1
            For Row = 1 To .Rows - 1 'Do not include header row
                If RemoveDecimalZeroes(.TextMatrix(Row, PctColumn), True) = "100" Then
                    cv = CSingle(.TextMatrix(Row, Column), False, False)
                    If cv > 0 Then
                        GetMaxCvFromTable = cv
                        Exit For
                    End If
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' When KeepData is False, content is cleared and the grid is set to 5 columns. Headers are
    ''' always rewritten, and the column 2 header follows the KvConstant option.
    ''' </summary>
    Private Sub LoadPctOpenGridHeaders(Optional ByRef KeepData As Boolean = False)
        Dim i As Integer
        Call SetGridMaxRows(GRD_PctOpen, 1)
        With GRD_PctOpen
            If KeepData = False Then
                .Clear(ClearFlags.Content)
                .Cols = 5
            End If
            .TextMatrix(0, 0) = ""
            .TextMatrix(0, 1) = "Open Pct."
            If OPT_Loss_KvConstant.Checked = True Then
                .TextMatrix(0, 2) = "Kv"
            Else
                .TextMatrix(0, 2) = "Cv"
            End If
            .TextMatrix(0, 3) = "Flow Area"
            .TextMatrix(0, 4) = "Xt"
            ' Numbers each data row in the fixed column 0.
            For i = 1 To .Rows - 1
                .TextMatrix(i, 0) = ToSTR(i)
            Next
            For i = 1 To .Cols - 1
                .TextMatrix(i, 0) = ToSTR(i)
                .FixedAlignment(i) = 4
                .ColAlignment(i) = 9
            Next
            .Width = 305
            Call SizeGridGenericTopBottomRowsOnly(GRD_PctOpen, 10, 0)
            ' The Cv/Kv column width is copied from the Open Pct. column after sizing.
            .ColWidth(2) = .ColWidth(1)
            ' Column 3 (Flow Area) is painted OptionalColor, and the legend label is given the
            ' same color.
            .Cell(CellPropertySettings.flexcpBackColor, 1, 3, .Rows - 1, 3) = OptionalColor
        End With
        LBL_OptionalColor.BackColor = OptionalColor
    End Sub

    ''' <summary>
    ''' The override combo always offers "No Override Function", plus two functions that depend on
    ''' valve type: PRV gets low inlet and high flow, PSV gets high outlet and high flow, FCV gets
    ''' low inlet and high outlet, and PDCV gets none. These match the three functions that
    ''' Transfer_ControlValve_Data handles. The first item is selected.
    ''' </summary>
    Private Sub LoadOverrideFunctions()
        If UseControlValveOverrides Then
            FRM_Override.Visible = True
            With CMB_OverrideFunction
                .BindStart()
                .AFTListAdd("No Override Function", cvoverrideFunctionEnum.cvoverrideFunctionNone)
                If OPT_ValveType_PRV.Checked Then
                    .AFTListAdd("Low Inlet Pressure", cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure)
                    .AFTListAdd("High Flowrate", cvoverrideFunctionEnum.cvoverrideFunctionHighFlow)
                ElseIf OPT_ValveType_PSV.Checked Then
                    .AFTListAdd("High Outlet Pressure", cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure)
                    .AFTListAdd("High Flowrate", cvoverrideFunctionEnum.cvoverrideFunctionHighFlow)
                ElseIf OPT_ValveType_FCV.Checked Then
                    .AFTListAdd("Low Inlet Pressure", cvoverrideFunctionEnum.cvoverrideFunctionLowInletPressure)
                    .AFTListAdd("High Outlet Pressure", cvoverrideFunctionEnum.cvoverrideFunctionHighOutletPressure)
                ElseIf OPT_ValveType_PDCV.Checked Then
                End If
                .BindEnd()
                .SelectedIndex = 0
            End With
            ' With overrides enabled, the first control transient grid is given 4 columns, and its
            ' frame and tab are resized.
            GRD_ControlTransientData_FirstTransient.Cols = 4
            FRM_ControlTransientData.Width = 320
            GRD_ControlTransientData_FirstTransient.Width = 280
            TAB_ControlTransientData.Width = 295
        End If

    End Sub
    Private Sub TAB_FailureTransientData_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_FailureTransientData_ClosingTransient.Click
        ' Each paired tab-click handler enables only the frame of the clicked page; the control
        ' transient and event tabs below follow the same pattern.
        FRM_FailureTransientTab_ClosingTransient.Enabled = True
        FRM_FailureTransientTab_OpeningTransient.Enabled = False
    End Sub
    Private Sub TAB_FailureTransientData_OpeningTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_FailureTransientData_OpeningTransient.Click
        FRM_FailureTransientTab_ClosingTransient.Enabled = False
        FRM_FailureTransientTab_OpeningTransient.Enabled = True
    End Sub
    Private Sub TAB_ControlTransientData_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_ControlTransientData_FirstTransient.Click
        FRM_ControlTransientTab_FirstTransient.Enabled = True
        FRM_ControlTransientTab_SecondTransient.Enabled = False
    End Sub
    Private Sub TAB_ControlTransientData_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_ControlTransientData_SecondTransient.Click
        FRM_ControlTransientTab_FirstTransient.Enabled = False
        FRM_ControlTransientTab_SecondTransient.Enabled = True
    End Sub
    Private Sub BTN_ShowControlGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowControlGraph_FirstTransient.Click
        ' The graph buttons pass 0 to 3 to UpdateTransGraph: first and second control transient,
        ' then closing and opening failure transient.
        Call UpdateTransGraph(0)
    End Sub
    Private Sub BTN_ShowControlGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowControlGraph_SecondTransient.Click
        Call UpdateTransGraph(1)
    End Sub
    Private Sub BTN_ShowFailureGraph_ClosingTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowFailureGraph_ClosingTransient.Click
        Call UpdateTransGraph(2)
    End Sub
    Private Sub BTN_ShowFailureGraph_OpeningTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowFailureGraph_OpeningTransient.Click
        Call UpdateTransGraph(3)
    End Sub
    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With CMB_EventParameter_FirstEvent
            ' A negative SelectedIndex skips loading fields; the last argument picks event slot 0
            ' here and 1 for the second event.
            If .SelectedIndex >= 0 Then Call LoadFieldsforEvent(CType(CMB_EventParameter_FirstEvent.AFTListSelectedValue, eventEnum), FRM_EventTab_FirstEvent, Me, 0)
        End With
    End Sub
    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                Call LoadFieldsforEvent(CType(CMB_EventParameter_SecondEvent.AFTListSelectedValue, eventEnum), FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With
    End Sub
    Private Sub TAB_Event_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub
    Private Sub TAB_Event_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
        FRM_EventTab_FirstEvent.Enabled = False
        FRM_EventTab_SecondEvent.Enabled = True
    End Sub
    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' The label holds the connected pipe number, and "None" means no pipe. Otherwise the
        ' number is mapped through PipeIndexFromTag, stored in JumpToPipeIndex, and the jump
        ' button handler is called.
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
        Call BTN_Jump_Click(BTN_Jump, New EventArgs)
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
        Call BTN_Jump_Click(BTN_Jump, New EventArgs)
    End Sub
    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        ' After selecting, the sizing tab indicator is refreshed with an argument pair chosen by
        ' cost option: (-1,0), (0,1) or (1,2), plus the selected count. If no cost option is
        ' checked, nothing is refreshed.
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
        ' The same refresh as the select-all handler, with ListSelect given 1 instead of -1.
        ListSelect(1, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub
End Class
