' Handles the output preference form's filter, display and colour settings, where each handler
' reacts to one control and updates related controls or lists. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case on menu item names and the
' placeholder check in the filter box. Several handlers share form-level state: FormIsLoaded gates
' refreshes, LoadFlag is raised around a tab redraw, and WorkingShownParamRow records the clicked
' grid row. Resetting a parameter category runs in a fixed order: transfer the form data out,
' reset the scenario from its parent, reload the data, then redraw the active output tab.
Option Compare Text

#Region "Imports"

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

#End Region

Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

#Region "Common Form - Code Needs Modified Manually For Each Form"

#Region "Form Level Variables"

    ''' <summary>
    ''' Values run from 0 to 14 in declaration order, and genoutputMax aliases the last entry, so a
    ''' loop bounded by genoutputMax includes genoutputDetailedOptControls.
    ''' </summary>
    Private Enum genoutputOptions
        genoutputTitleFileName
        genoutputIterToler
        genoutputModFluid
        genoutputOverallPTF
        genoutputPumpDetail
        genoutputValveDetail
        genoutputControlValves
        genoutputReliefValves
        genoutputCheckValves
        genoutputValves
        genoutputThreeWayValves
        genoutputHexDetail
        genoutputTankDetail
        genoutputBalanceDetail
        genoutputDetailedOptControls
        genoutputMax = genoutputDetailedOptControls
    End Enum

#End Region

#Region "Filter Checkbox Changed Events"

    ''' <summary>
    ''' Re-runs the output tab click handler so the parameter view reflects the new filter. The
    ''' FormIsLoaded guard stops redraws while check states are set during loading. The Other and
    ''' Outlet handlers below follow the same pattern.
    ''' </summary>
    Private Sub CHK_OutputFilter_Inlet_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_OutputFilter_Inlet.CheckStateChanged
        If FormIsLoaded = True Then TBS_OutputType_Click(TBS_OutputType, New System.EventArgs)
    End Sub

    Private Sub CHK_OutputFilter_Other_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_OutputFilter_Other.CheckStateChanged
        If FormIsLoaded = True Then TBS_OutputType_Click(TBS_OutputType, New System.EventArgs)
    End Sub

    Private Sub CHK_OutputFilter_Outlet_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_OutputFilter_Outlet.CheckStateChanged
        If FormIsLoaded = True Then TBS_OutputType_Click(TBS_OutputType, New System.EventArgs)
    End Sub

#End Region

#Region "Display Current Scenario Or Display Selected Scenarios"

    ''' <summary>
    ''' CheckedChanged fires on both the button being cleared and the one being set, so only the
    ''' newly checked button does the work. Choosing the current scenario disables every
    ''' scenario-colour and name-format control.
    ''' </summary>
    Private Sub OPT_DisplayType_CurrentScenario_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayType_CurrentScenario.CheckedChanged
        If OPT_DisplayType_CurrentScenario.Checked = False Then Exit Sub
        Dim EnVal As Boolean = False
        BTN_SelectScenarios.Enabled = EnVal
        LBL_ScenarioColor.Enabled = EnVal
        CommonControls.EnableGrid(GRD_ScenarioColors, EnVal, False)

        BTN_MoveScenario_Up.Enabled = EnVal
        BTN_MoveScenario_Down.Enabled = EnVal
        BTN_ChangeColor.Enabled = EnVal
        BTN_ResetColor.Enabled = EnVal
        BTN_ClearColors.Enabled = EnVal

        CommonControls.EnableControlsInContainer(Me, FRM_NameFormat, EnVal, False, True)
        CommonControls.EnableControlsInContainer(Me, FRM_DisplayCurrentScenario, EnVal, False, True)

    End Sub
    ''' <summary>
    ''' Turning on selected scenarios enables the same controls and forces the order-listed option.
    ''' </summary>
    Private Sub OPT_DisplayType_SelectedScenarios_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayType_SelectedScenarios.CheckedChanged
        If OPT_DisplayType_SelectedScenarios.Checked = False Then Exit Sub

        Dim EnVal As Boolean = True
        BTN_SelectScenarios.Enabled = EnVal
        LBL_ScenarioColor.Enabled = EnVal
        CommonControls.EnableGrid(GRD_ScenarioColors, EnVal, False)
        BTN_MoveScenario_Up.Enabled = EnVal
        BTN_MoveScenario_Down.Enabled = EnVal
        BTN_ChangeColor.Enabled = EnVal
        BTN_ResetColor.Enabled = EnVal
        BTN_ClearColors.Enabled = EnVal

        CommonControls.EnableControlsInContainer(Me, FRM_NameFormat, EnVal, False, True)
        CommonControls.EnableControlsInContainer(Me, FRM_DisplayCurrentScenario, EnVal, False, True)
        OPT_DisplayCurrentScenario_OrderListed.Checked = True

        ' Rows = 1 means the colour grid holds only its header row, so no scenarios are chosen yet
        ' and the selection dialog opens automatically. The Visible check keeps it from opening
        ' while the form is still loading.
        If (GRD_ScenarioColors.Rows = 1) And (Me.Visible = True) Then BTN_SelectScenarios_Click(BTN_SelectScenarios, New System.EventArgs)

    End Sub

#End Region

#Region "Pipes Selected Or All"
    Private Sub OPT_DisplayPipes_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayPipes_All.CheckedChanged
        ' In EXE mode, errors in this handler are skipped and execution continues with the next
        ' line.
        If EXE_Mode = True Then On Error Resume Next
        If OPT_DisplayPipes_All.Checked = False Then Exit Sub
        ' Refills the list with all pipes and then clears the selection, so the count label is
        ' rebuilt from the list against MaxPipeIndex.
        LoadPipesIntoListAndSelect()
        LST_ShowPipes.ClearSelected()
        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub
    Private Sub OPT_DisplayPipes_Selected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayPipes_Selected.CheckedChanged
        If EXE_Mode = True Then On Error Resume Next
        If OPT_DisplayPipes_Selected.Checked = False Then Exit Sub
        ' Drops every pipe that was not selected, so the list keeps only the chosen pipes, then
        ' clears the highlight before recounting.
        CommonControls.RemoveListBoxUnselectedItems(LST_ShowPipes)
        LST_ShowPipes.ClearSelected()
        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

#End Region

#Region "Junctions Selected Or All"
    Private Sub OPT_DisplayJcts_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_All.CheckedChanged
        If EXE_Mode = True Then On Error Resume Next
        If OPT_DisplayJcts_All.Checked = False Then Exit Sub
        LoadJctsIntoListAndSelect()
        ' Setting SelectedIndex to -1 clears the selection, which has the same effect as the
        ' ClearSelected call used for pipes.
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub
    Private Sub OPT_DisplayJcts_Selected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_Selected.CheckedChanged
        If EXE_Mode = True Then On Error Resume Next
        If OPT_DisplayJcts_Selected.Checked = False Then Exit Sub
        ' Keeps only the selected junctions, just as the pipe handler does.
        CommonControls.RemoveListBoxUnselectedItems(LST_ShowJcts)
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub
#End Region

#Region "Output Parameters Commands Menu Options"

    ''' <summary>
    ''' Maps the clicked menu item to a category code from 0 to 14; for example, the pump summary
    ''' item gives 5. An item that matches no case leaves the code at 0, the same value as all
    ''' parameters.
    ''' </summary>
    Private Sub cmParam_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmParam.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        Dim ocbuttonType As Integer
        Select Case e.ClickedItem.Name
            Case m1PipeParameters.Name : ocbuttonType = 1
            Case m2JunctionParameters.Name : ocbuttonType = 2
            Case m3PipeTransientParameters.Name : ocbuttonType = 3
            Case m4JctTransientParameters.Name : ocbuttonType = 4
            Case m5PumpSummaryParameter.Name : ocbuttonType = 5
            Case m6ValveSummaryParameters.Name : ocbuttonType = 6
            Case m7HeatExchangeSummaryParameters.Name : ocbuttonType = 7
            Case m8ReservoirSummaryParameters.Name : ocbuttonType = 8
            Case m9PipeOPtimizationParameters.Name : ocbuttonType = 9
            Case m10CostReportParameters.Name : ocbuttonType = 10
            Case m11GeneralParameters.Name : ocbuttonType = 11
            Case m12FormatAndAction.Name : ocbuttonType = 12
            Case m13JunctionDeltas.Name : ocbuttonType = 13
            Case m14SlurryParameters.Name : ocbuttonType = 14
            Case m0AllParameters.Name : ocbuttonType = 0
        End Select
        ' The form data is transferred first, the current scenario then copies its parent's
        ' settings for the chosen category, and LoadOutputData reloads the form so it shows the
        ' reset values.
        Transfer_OutputData(False)
        ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetOutputDataSameAsParent(ocbuttonType)
        LoadOutputData(False)
        ' LoadFlag stays True only for the duration of the tab redraw and is cleared straight
        ' afterward.
        LoadFlag = True
        TBS_OutputType_Click(TBS_OutputType, New System.EventArgs)
        LoadFlag = False
        Me.Cursor = Cursors.Default
        With BTN_OK
            ' Focus is moved only when the OK button can actually receive it.
            If .Visible = True And .Enabled = True Then .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Column indices 0, 1 and 2 of the shown-parameters grid: the move handle, the parameter name
    ''' and the units.
    ''' </summary>
    Private Enum outtypegridcolEnum
        outtypegridcolMoveItem
        outtypegridcolParam
        outtypegridcolUnits
    End Enum

    Private Sub GRD_OutputTypeParamsShown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_OutputTypeParamsShown.MouseUp
    End Sub
    ''' <summary>
    ''' Rows &lt;= 1 means only the header exists, and Row &lt; 1 means the header or no data row is
    ''' current; in either case there is nothing to describe.
    ''' </summary>
    Private Sub GRD_OutputTypeParamsShown_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_OutputTypeParamsShown.RowColChange
        If GRD_OutputTypeParamsShown.Rows <= 1 Then Exit Sub
        If GRD_OutputTypeParamsShown.Row < 1 Then Exit Sub
        If CHK_ShowDescriptions.Checked = True Then
            LVW_OutParamDescription.Items.Clear()
            With GRD_OutputTypeParamsShown
                ' RowData for each data row holds the parameter identifier, which selects the
                ' description to display.
                Dim OutPutParam As Integer = CInt(.RowData(GRD_OutputTypeParamsShown.Row))
                ShowOutputParamDiscription(OutPutParam)
            End With
        End If
        ' Row dragging is re-enabled on every row change, so rows remain reorderable after any
        ' code that changes this setting.
        GRD_OutputTypeParamsShown.AllowDragging = AllowDraggingEnum.Rows
    End Sub
    Private Sub GRD_OutputTypeParamsShown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_OutputTypeParamsShown.Click
        ' Remembers the clicked row so other handlers on the form can tell which shown parameter
        ' is being worked on.
        WorkingShownParamRow = GRD_OutputTypeParamsShown.Row
    End Sub

    ''' <summary>
    ''' ocbuttonNothing is -1, and the remaining members count up from 0 (pipe output) to 19
    ''' (forces). Being Friend, the enum is visible elsewhere in the assembly.
    ''' </summary>
    Friend Enum ocbuttonIconsEnum
        ocbuttonNothing = -1
        ocbuttonPipeOutput
        ocbuttonJctOutput
        ocbuttonPumps
        ocbuttonValves
        ocbuttonHEX
        ocbuttonReservoirs
        ocbuttonTankOutput
        ocbuttonCostReport
        ocbuttonPipeHT
        ocbuttonPipeTrans
        ocbuttonJctTrans
        ocbuttonPumpTrans
        ocbuttonValveTrans
        ocbuttonHEXTrans
        ocbuttonReservoirTrans
        ocbuttonTankTrans
        ocbuttonSlurryOutput
        ocbuttonSlurryTrans
        ocbuttonPipeOpt
        ocbuttonForces
    End Enum

#End Region

#Region " Design Alert Color "
    ''' <summary>
    ''' Inverse highlighting needs no colour, so the colour box and its button are disabled; the
    ''' back-colour option below enables them again.
    ''' </summary>
    Private Sub OPT_DesignAlertInverse_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DesignAlertInverse.CheckedChanged
        If OPT_DesignAlertInverse.Checked = True Then
            TXT_DesignAlertBackColor.Enabled = False
            BTN_DesignAlertSetColor.Enabled = False
        End If
    End Sub
    Private Sub OPT_DesignAlertBackColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DesignAlertBackColor.CheckedChanged
        If OPT_DesignAlertBackColor.Checked = True Then
            TXT_DesignAlertBackColor.Enabled = True
            BTN_DesignAlertSetColor.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Opens the shared colour dialog with the text box's current back colour preselected and the
    ''' custom-colour section expanded. Cancel leaves the colour unchanged, so the text box's
    ''' BackColor holds the chosen alert colour.
    ''' </summary>
    Private Sub BTN_DesignAlertSetColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DesignAlertSetColor.Click
        Try
            With FORMMDI.CMDialogColor
                .Color = TXT_DesignAlertBackColor.BackColor
                .FullOpen = True

                Dim result As System.Windows.Forms.DialogResult
                result = .ShowDialog()
                If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                TXT_DesignAlertBackColor.BackColor = .Color
            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Grid Header Color "
    ''' <summary>
    ''' Colour mode enables the header colour box and its button; black-and-white mode below
    ''' disables them.
    ''' </summary>
    Private Sub OPT_GridHeaderColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GridHeaderColor.CheckedChanged
        If OPT_GridHeaderColor.Checked = True Then
            TXT_GridHeaderColor.Enabled = True
            BTN_SetGridHeaderColor.Enabled = True
        End If
    End Sub
    Private Sub OPT_GridHeaderBW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GridHeaderBW.CheckedChanged
        If OPT_GridHeaderBW.Checked = True Then
            TXT_GridHeaderColor.Enabled = False
            BTN_SetGridHeaderColor.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Works like the design alert picker: it is seeded with the current colour, Cancel keeps that
    ''' colour, and the result is stored in the text box's BackColor.
    ''' </summary>
    Private Sub BTN_SetGridHeaderColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SetGridHeaderColor.Click
        Try
            With FORMMDI.CMDialogColor
                .Color = TXT_GridHeaderColor.BackColor
                .FullOpen = True

                Dim result As System.Windows.Forms.DialogResult
                result = .ShowDialog()
                If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                TXT_GridHeaderColor.BackColor = .Color
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Fills the combo with display text and matching numeric values between BindStart and BindEnd.
    ''' Index 1 then selects 10 as the default.
    ''' </summary>
    Private Sub Load_MaxMessage_Box()
        With CMB_MaxMessages
            .BindStart()
            .AFTListAdd("1", 1)
            .AFTListAdd("10", 10)
            .AFTListAdd("25", 25)
            .AFTListAdd("50", 50)
            .AFTListAdd("100", 100)
            .AFTListAdd("1000", 1000)
            .BindEnd()
            .SelectedIndex = 1
        End With
    End Sub

#Region " txtFilter "
    Private Sub txtFilter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.TextChanged
        ' No tab is selected while the form is being built, so the reload is skipped. Because the
        ' Enter and Leave handlers set Text, they also raise this event.
        If (TBS_OutputType.SelectedTab Is Nothing) Then Return
        LoadOutputTypeParams(GetOutputType, False)
    End Sub

    Private Sub txtFilter_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.Enter
        With txtFilter
            ' The placeholder is the localized word Filter in angle brackets. Only that exact
            ' placeholder, compared without regard to case, is cleared when the box gains focus,
            ' so typed filters survive.
            If .Text = "<" & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Filter", "", "", "", "") & ">" Then
                .Text = ""
                .ForeColor = Color.Black
            End If
        End With
    End Sub

    Private Sub txtFilter_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilter.Leave
        With txtFilter
            ' An empty box gets the gray placeholder back when focus leaves, which makes Enter's
            ' comparison match again next time.
            If .Text = "" Then
                .ForeColor = Color.Gray
                .Text = "<" & LanguageObj.GetLangString(LangGroupEnum.langgroupSTARTUP_CONTROL, "Filter", "", "", "", "") & ">"
            End If
        End With
    End Sub

#End Region


#Region "Grid Scroll Wheel"
    ''' <summary>
    ''' Each wheel event moves the grid five rows, whatever the size of Delta. Scrolling up needs
    ''' TopRow &gt;= 1, and scrolling down runs only while the last row is out of view. For example,
    ''' with 30 rows and BottomRow 20, 20 &lt; 29, so TopRow rises by 5.
    ''' </summary>
    Private Sub GRD_OutputTypeParamsShown_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_OutputTypeParamsShown.MouseWheel
        With GRD_OutputTypeParamsShown
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Uses the same five-row wheel stepping and limits for the scenario colour grid.
    ''' </summary>
    Private Sub GRD_ScenarioColors_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_ScenarioColors.MouseWheel
        With GRD_ScenarioColors
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub
#End Region

#End Region

End Class
