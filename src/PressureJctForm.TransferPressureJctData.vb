' Copies the pressure junction form's controls into the junction object and handles the events
' that keep the form's tabs, grids and lists consistent. Transfer_PressureJct_Data runs the common
' junction transfer first, then fills FormJctObj.JPresKnown, calls the optimization and transient
' transfers, resets the custom name when the data departs from it, and rebuilds the design alerts.
' The start-transient option handlers share PreviousType to decide how much of the event tab
' layout to rebuild. Both transient grids share the mEditGrid menu, whose actions go to whichever
' grid is visible.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DevExpress.XtraSpreadsheet.Commands
Imports System.Windows.Forms
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports ArrowMathLibrary

Partial Friend Class PressureJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Writes every control on the form into FormJctObj, in a fixed order: common junction data,
    ''' pressure junction data, optimization, transient, custom name check, then design alerts. The
    ''' custom name check must come after the data is written, because it builds its strings from
    ''' JPresKnown.
    ''' </summary>
    Private Sub Transfer_PressureJct_Data(ByVal ChangeTag As Boolean)

        Dim DataString As String
        Dim DataSource As GlobalMod.datasourceEnum
        Dim Index As Integer
        Dim ScenarioBuildString As String
        Dim xListItem As AFTListItem


        ' Only in EXE_Mode does a failing conversion (for example non-numeric text in
        ' TXT_Pressure) skip to the next statement; otherwise the error leaves the sub partway
        ' through the transfer.
        If EXE_Mode Then On Error Resume Next

        XferCommonJctData(CType(Me, iCommonJunctionForm), ChangeTag)

        With FormJctObj.JPresKnown
            ' unique data
            If Not String.IsNullOrEmpty(CMB_Fluid.Text) Then
                .FluidName = CMB_Fluid.Text
            Else
                .FluidName = "None"
            End If
            If Not String.IsNullOrEmpty(TXT_Pressure.Text) Then
                .Pressure = CSingle(TXT_Pressure.Text, False, False)
                .PressureUnits = CMB_PressureUnits.Text
                ' since it will no longer be tied to the grid via a data link, transfer the
                '   tag when a pressure is entered in the static box
                FormJctObj.InitialPressureType = 1
                FormJctObj.InitialPressure = CSingle(TXT_Pressure.Text, False, False)
                FormJctObj.InitialPressureUnits = CMB_PressureUnits.Text
            Else
                .Pressure = 0.0#
                .PressureUnits = "None"
                ' The initial pressure type is set to 1 in both branches, so an empty pressure box
                ' stores an initial pressure of 0 with "None" units.
                FormJctObj.InitialPressureType = 1
                FormJctObj.InitialPressure = 0.0#
                FormJctObj.InitialPressureUnits = "None"
            End If
            If Not String.IsNullOrEmpty(TXT_Temperature.Text) Then
                .Temperature = CSingle(TXT_Temperature.Text, False, False)
                .TemperatureUnits = CMB_TemperatureUnits.Text
            Else
                .Temperature = 0.0#
                .TemperatureUnits = "None"
            End If
            ' Checked is stored as -1 and unchecked as 0, the integer values of VB True and False.
            If CHK_BalanceEnergy.CheckState = CheckState.Checked Then
                .BalanceEnergy = -1
            Else
                .BalanceEnergy = 0
            End If

            If CHK_BalanceConcentration.CheckState = CheckState.Checked Then
                .BalanceConcentration = -1
            Else
                .BalanceConcentration = 0
            End If
            ' If neither stagnation option is checked, Stagnation keeps whatever value it already
            ' had.
            If OPT_Stagnation_Stagnation.Checked Then
                .Stagnation = specwinPressureJctConditions.PercW_Stagnation '0
            ElseIf OPT_Stagnation_Static.Checked Then
                .Stagnation = specwinPressureJctConditions.PercW_Static '1
            End If
            If Not String.IsNullOrEmpty(TXT_CdA.Text) Then
                .RestrictedArea = CSingle(TXT_CdA.Text, False, False)
                .RestrictedAreaUnits = CMB_CdAUnits.Text
            Else
                .RestrictedArea = 0.0#
                .RestrictedAreaUnits = "None"
            End If
            ' Moving the grid's current cell to row 1, column 0 lets GRD_PipeData.Text read that
            ' cell, and it also leaves the grid's current cell there after the transfer.
            GRD_PipeData.Col = 0
            GRD_PipeData.Row = 1
            ' When the first row's column 0 is empty or "0", both K arrays keep their earlier
            ' contents. Row 0 is the header, so grid row N fills K_In(N) and K_Out(N): a grid with
            ' Rows = 4 fills indices 1 to 3.
            If Not (String.IsNullOrEmpty(GRD_PipeData.Text) Or GRD_PipeData.Text = "0") Then
                For Index = 1 To GRD_PipeData.Rows - 1
                    .K_In(Index) = CSingle(GRD_PipeData.get_TextMatrix(Index, PressureJctCols.colJK_InValue), False, False)
                Next Index

                For Index = 1 To GRD_PipeData.Rows - 1
                    .K_Out(Index) = CSingle(GRD_PipeData.get_TextMatrix(Index, PressureJctCols.colJK_OutValue), False, False)
                Next
            End If
        End With
        TransferOptimizationData()

        ' unique data - transient names and headers for graph; need to set in transfer subs
        TransferTransientData()

        ' Only junctions that carry a custom name are checked against their custom data.
        If Not EmptyString(FormJctObj.CustomName) Then
            DataString = FormJctObj.JPresKnown.BuildJctTypeData(True)
            ScenarioBuildString = FormJctObj.JPresKnown.BuildJctTypeScenarioData(3, 2, DataString, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            ' Non-custom data is removed from the scenario string unless the form is editing the
            ' custom junction itself.
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctEdit Then
            Else
                ScenarioBuildString = FormJctObj.JPresKnown.RemoveNonCustomData(ScenarioBuildString)
            End If

            ' When AreAllFieldsNull reports that fields remain in the scenario string, the
            ' junction's data no longer matches the custom entry, so the link is cleared by
            ' setting the name to "None".
            If Not AreAllFieldsNull(ScenarioBuildString, 0) Then
                FormJctObj.CustomName = "None"
            End If

        End If


        ' Clearing first and re-adding only the checked items means the junction ends with exactly
        ' the alerts checked in the list; each item's Value is its alert set ID.
        With FormJctObj
            .ClearAllDesignAlerts()
            For Each xListItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(xListItem.Value, 2, objtypesEnum.objtypeJct)
            Next
        End With

    End Sub

    ' assign the icon of the tab based on whether there are design alerts
    Private Sub CheckDesignAlertsOnTab()

        ' The tab caption is trimmed and the icon becomes image 3 when at least one alert is
        ' checked, or no image (-1) when none are.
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
    ''' Copies the current cell of GRD_PipeData into every data row of the same column.
    ''' </summary>
    Private Sub BTN_MakePipesSame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakePipesSame.Click
        Dim Row As Integer
        Dim Value As String

        With GRD_PipeData
            ' Columns to the left of colJK_InValue are skipped, so only the loss factor columns
            ' are filled. For example, with the current cell at row 2 of the K_In column holding
            ' "0.5", rows 1 to Rows-1 of that column all become "0.5".
            If .Col < PressureJctCols.colJK_InValue Then Exit Sub
            Value = .get_TextMatrix(.Row, .Col)

            For Row = 1 To .Rows - 1
                .set_TextMatrix(Row, .Col, Value)
            Next Row
        End With

    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Any selection in this list is cleared at once, so while it has items the list only
            ' displays entries.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged

        ' The status list is refreshed only when its tab is the one being shown; the three tab
        ' icon checks run on every page change.
        If TAB_Status.IsSelected Then
            UpdateStatusList()
        End If

        CheckTransientOnTab()

        CheckOptionalDataOnTab()

        CheckDesignAlertsOnTab()

    End Sub

    ' ******************************************************************************
    '   CMB_EventParameter_FirstEvent_SelectedIndexChanged()
    '
    '   This routine controls the combo box options
    '******************************************************************************
    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged

        With CMB_EventParameter_FirstEvent
            ' SelectedIndex is -1 while the combo is empty or cleared, so no event fields are
            ' loaded then; the last argument, 0 here and 1 in the second-event handler, tells
            ' LoadFieldsforEvent which event is meant.
            If (.SelectedIndex >= 0) Then
                ' point to associated data
                LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue, FRM_EventTab_FirstEvent, Me, 0)

            End If
        End With

    End Sub

    ' ******************************************************************************
    '   CMB_EventParameter_SecondEvent_SelectedIndexChanged()
    '
    '   This routine controls the combo box options
    '******************************************************************************
    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged

        With CMB_EventParameter_SecondEvent
            If (.SelectedIndex >= 0) Then
                ' point to associated data
                LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue, FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With

    End Sub

    Private Sub TAB_FirstEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
    End Sub

    Private Sub TAB_SecondEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
    End Sub

    Private Sub TAB_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
    End Sub

    Private Sub TAB_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
    End Sub

    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click

        ' The shared grid menu opens at the button's left edge, just below it.
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click

        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        Dim GridToUse As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        ' The menu does not record which grid opened it; the first transient grid is used whenever
        ' it is visible, and the second only when it is not.
        If GRD_TransientData_FirstTransient.Visible = True Then
            GridToUse = GRD_TransientData_FirstTransient
        Else
            GridToUse = GRD_TransientData_SecondTransient
        End If

        ' The menu is hidden before the action runs, so dialogs opened by import or paste are not
        ' covered by it.
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GridToUse)
            Case mClear.Name
                ' Clearing the content also removes the header text, so the headers are loaded
                ' again right after.
                GridToUse.Clear(ClearFlags.Content)
                LoadTransientGridHeaders()
            Case mImport.Name
                SpecWindowImportMultipliers(GridToUse, 0)
            Case mCopy.Name
                SpecWindowCopyMultipliers(GridToUse, False, False)
            Case mAddTime.Name
                SpecWindowAddTimeOffset(GridToUse, Me)
            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(GridToUse, Me)
        End Select

        ' The wait cursor set at the start is restored only here, after the chosen action returns.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Edits are cancelled in every column to the left of TransientCols.Value, leaving only the
    ''' value columns editable.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit

        ' dont allow to edit the label columns
        If e.Col < TransientCols.Value Then e.Cancel = True

    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit

        ' dont allow to edit the label columns
        If e.Col < TransientCols.Value Then e.Cancel = True

    End Sub

    ''' <summary>
    ''' An empty entry is accepted, so a cell can be cleared. Text that IsNumeric rejects, such as
    ''' "abc", shows a message and sets e.Cancel so the editor stays open; "2.5" or "1e3" is
    ''' accepted.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim msg As String
        With GRD_TransientData_FirstTransient
            If Not String.IsNullOrEmpty(.EditText) Then
                If Not IsNumeric(.EditText) Then
                    msg = "Only real numbers are allowed. Please enter a new value."
                    Common.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            e.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Same check as the first transient grid, applied to the second transient grid.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        Dim msg As String
        With GRD_TransientData_SecondTransient
            If Not String.IsNullOrEmpty(.EditText) Then
                If Not IsNumeric(.EditText) Then
                    msg = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            e.Cancel = False
        End With

    End Sub

    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ShowGraph_FirstTransient.Click

        ' The graph is drawn for the first transient's data; the second button passes ETransient2.
        UpdateTransGraph(ETransType.ETransient1)

    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_ShowGraph_SecondTransient.Click

        UpdateTransGraph(ETransType.ETransient2)

    End Sub

    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged

        ' In a radio button group CheckedChanged fires both on the option being cleared and on the
        ' one being set, so switching between absolute and relative reloads the headers twice.
        LoadTransientGridHeaders()

    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged

        LoadTransientGridHeaders()

    End Sub

    ''' <summary>
    ''' The cost database label, list and button are enabled only when the cost data type is
    ''' monetary.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        ' show db desc only if option != none because displaying db desc is the same as including it in one design point analysis
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        ' The tab state is chosen from whichever cost option is checked, not from the sender, so
        ' the handlers for the cleared and the newly set option both end with the call that
        ' matches the new choice.
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        ' show db desc only if option != none because displaying db desc is the same as including it in one design point analysis
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    ''' <summary>
    ''' Choosing not to include cost always disables the cost database controls, whatever the cost
    ''' data type.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' show db desc only if option != none because displaying db desc is the same as including it in one design point analysis
        ' don't show db desc
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    ''' <summary>
    ''' Both stagnation options refresh the static property message and the grid headers.
    ''' </summary>
    Private Sub OPT_Stagnation_Stagnation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Stagnation_Stagnation.CheckedChanged
        SetStaticPropMessage()
        LoadTransientGridHeaders()

    End Sub

    Private Sub OPT_Stagnation_Static_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Stagnation_Static.CheckedChanged
        SetStaticPropMessage()
        LoadTransientGridHeaders()
    End Sub

    ' This code controls whether the first and second event tabs are visible
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        ' Code messes up if you reselect dual option
        If PreviousType <> 3 Then

            ' Coming from the time option, the first event frame was never filled, so its controls
            ' are hidden, its combo is reloaded and the frame, combo and label are shown.
            If PreviousType = EnablePropType.EtypeTime Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            ' Any earlier type at or below EtypeSingle gets a freshly reset second event frame;
            ' the first frame is kept when coming from single.
            If PreviousType <= EnablePropType.EtypeSingle Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            ' The dual layout shows both event tabs and the second transient tab, labels them
            ' First and Second, and selects the first of each.
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        PreviousType = 3
        If HighlightOn Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Same layout rebuild as dual cyclic; PreviousType is set to the same 3, so the two dual
    ''' options count as one layout.
    ''' </summary>
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        ' Code messes up if you reselect dual option
        If PreviousType <> 3 Then

            If PreviousType = EnablePropType.EtypeTime Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            If PreviousType <= EnablePropType.EtypeSingle Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        PreviousType = 3
        If HighlightOn Then ToggleHighlightTwice()


    End Sub

    ''' <summary>
    ''' Reselecting single does nothing to the layout; coming from time also resets the first event
    ''' frame.
    ''' </summary>
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        If PreviousType <> EnablePropType.EtypeSingle Then
            If PreviousType = EnablePropType.EtypeTime Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            ' The single layout hides the second event and second transient tabs and drops the
            ' First prefix from the remaining captions.
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
        End If
        PreviousType = EnablePropType.EtypeSingle
        If HighlightOn Then ToggleHighlightTwice()


    End Sub

    ''' <summary>
    ''' The time option hides the whole event tab control and the second transient tab, with no
    ''' check of the previous type.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = EnablePropType.EtypeTime
        If HighlightOn Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' The fonts are set and two build strings from FormJctObj are captured once on load, before
    ''' the user changes anything.
    ''' </summary>
    Private Sub PressureJctForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        SuppressClearOutput = True
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

    End Sub
    '
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        'Right Mouse Click
        If e.Button = MouseButtons.Right Then
            ' A right click opens the shared grid menu at the pointer, and cancelling the event
            ' stops the grid from also handling that mouse press.
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        ' The cell editor gets the same menu, so right-clicking inside an open edit box shows the
        ' grid actions instead of the default text menu.
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    '
    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        'Right Mouse Click
        If e.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Keeps the transient data tab in step with the event tab: the second event shows the second
    ''' transient, and any other selection falls back to the first.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
        If TAB_Event_FirstEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If
    End Sub

    ''' <summary>
    ''' The reverse of TAB_Event_Click: the selected transient tab picks the matching event tab,
    ''' with the first as the fallback.
    ''' </summary>
    Private Sub TAB_TransientData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
        If TAB_TransientData_FirstTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_TransientData_SecondTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    '----------------------------------------------------------------
    '
    '   Checklist Design Alerts List Box Item Check
    '----------------------------------------------------------------
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

        Dim xListItem As AFTListItem
        Dim AlertSetID As Integer
        Dim DAIndex As Integer

        ' A negative index carries no list item, so nothing is updated.
        If e.Index < 0 Then Exit Sub
        xListItem = CType(LST_DesignAlerts.Items(e.Index), AFTListItem)
        AlertSetID = xListItem.Value

        ' The alert set ID is mapped to its design alert index; a result of 0 or below means no
        ' match, and then the junction is not updated.
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(AlertSetID)
        ' The change goes to JctObj(CurrentJctIndex) with the new check state taken from the event
        ' arguments, not from FormJctObj.
        If DAIndex > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, e.NewValue)

        CheckDesignAlertsOnTab()

    End Sub
    '
    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged

        ' ItemCheck is raised before CheckedItems changes, so the icon is checked again here once
        ' the list has settled.
        CheckDesignAlertsOnTab()

    End Sub

    '
    '   Checklist Design Alerts All Button
    '---------------------------------------------------------------
    '
    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_DAAll.Click

        ' After ListSelect changes the check states, the tab icon is refreshed to match.
        ListSelect(ListSelectEnum.EListSelectAll, LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()

    End Sub

    '
    '   Checklist Design Alerts None Button
    '------------------------------------------------------------------
    '
    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_DANone.Click

        ' After all alerts are unchecked, the icon refresh removes the tab image.
        ListSelect(ListSelectEnum.EListSelectNone, LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()

    End Sub

    '
    '   Checklist Design Alerts Invert Button
    '------------------------------------------------------------------
    '
    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_DAInvert.Click

        ' Inverting can turn an empty list into a full one or the reverse, so the icon is
        ' refreshed afterwards.
        ListSelect(ListSelectEnum.EListSelectInvert, LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()

    End Sub

    '
    '   Checklist Design Alerts Manager Button
    '------------------------------------------------------------------
    '
    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_DAManager.Click

        Dim Index As Integer
        Dim ListIndex As Integer
        Dim MyDesignAlertForm As New DesignAlertMgrFrm

        ' The manager runs as a modal dialog without its object list and is disposed before the
        ' list is refilled from DesignAlertMgr.
        MyDesignAlertForm.HideObjectList = True
        MyDesignAlertForm.ShowDialog(Me)
        MyDesignAlertForm.Dispose()
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        ' Refilling clears the check marks, so they are restored from the alert set IDs stored on
        ' the current junction. IDs that are no longer in the list (index below 0) are skipped.
        ' With no current junction (index 0 or below) the list stays unchecked.
        If CurrentJctIndex > 0 Then
            For Index = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                ListIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(Index))
                If ListIndex >= 0 Then LST_DesignAlerts.SetItemChecked(ListIndex, True)
            Next Index
        End If

        CheckDesignAlertsOnTab()

    End Sub


    '
    '   Calculate Temperature
    '---------------------------------------------------------------
    '
    Private Sub OPT_HeatType_Temperature_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OPT_HeatType_Temperature.CheckedChanged

        If OPT_HeatType_Temperature.Checked = False Then
        End If

    End Sub

End Class
