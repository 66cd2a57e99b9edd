' Event handlers for a graph-data form react to component filters, select-all/none/invert buttons,
' time-range options and axis unit drop-downs across several graph tabs. Most handlers mark an
' axis title (DirtyLeftTitle, DirtyBottomTitle) or the graph settings (DirtySet) as stale and then
' call ValidateMe, so the form re-checks its inputs after each change. Selection buttons pass a
' mode number to SelectList; the XTS buttons snapshot the checklist first and compare it
' afterwards, so DirtySet only turns on when the checked items really changed. The time-range
' options show or hide their time lists and fill empty start/stop boxes with the transient run's
' times converted to the current X units. Option Compare Text makes string comparisons in this
' file case-insensitive, which affects the Select Case on slurry parameter names.
Option Compare Text
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Forms
Imports DevExpress.Utils.Design
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports DevExpress.Utils
Imports C1.Win.C1FlexGrid
Imports Northwoods.Go

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'Solutions Tab
    Private Sub cmb_SolutionsComponentsFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_SolutionsComponentsFilter.SelectedIndexChanged
        Dim starty As Integer

        ' Filter index 1 lists junctions. The component list and both unit lists are cleared first
        ' so that no pipe entries remain, and the X axis then gets a single "Junction Number"
        ' entry, which is selected as index 0.
        If cmb_SolutionsComponentsFilter.SelectedIndex = 1 Then
            starty = 0 'track were the vertical scroll bar is.

            chklst_SolutionsComponents.AFTList.Clear()
            cmb_SolutionsXUnits.AFTList.Clear()
            cmb_SolutionsYUnits.AFTList.Clear()

            Call LoadJctsIntoList(chklst_SolutionsComponents, 0, False, 0, True, False, True, True)
            cmb_SolutionsXUnits.AFTListAdd(LanguageObj.getlangstring(LangGroupEnum.langgroupGRAPH_INFO, "Junction Number", "", "", "", ""), 3)
            cmb_SolutionsXUnits.SelectedIndex = 0

            Call Load_ListBoxes()
            DirtySet = True
        End If

        ' Filter index 0 lists pipes and mirrors the junction branch. The two tests are
        ' independent, so any other index, such as -1, reloads nothing, yet ValidateMe below still
        ' runs.
        If cmb_SolutionsComponentsFilter.SelectedIndex = 0 Then
            starty = 0 'track were the vertical scroll bar is.

            chklst_SolutionsComponents.AFTList.Clear()
            cmb_SolutionsXUnits.AFTList.Clear()
            cmb_SolutionsYUnits.AFTList.Clear()

            Call LoadPipesIntoList(chklst_SolutionsComponents, True, True, False)
            cmb_SolutionsXUnits.AFTListAdd(LanguageObj.getlangstring(LangGroupEnum.langgroupGRAPH_INFO, "Pipe Number", "", "", "", ""), 3)
            cmb_SolutionsXUnits.SelectedIndex = 0

            Call Load_ListBoxes()
            DirtySet = True
        End If

        Call ValidateMe()
    End Sub

    Private Sub BTN_SelectListSelected_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_All.Click
        ' The SelectList mode matches the button: 0 for All, 2 for Invert, 1 for None, 4 for
        ' Special and 3 for Workspace. The third argument is True only while the filter shows
        ' junctions (index 1).
        Call SelectList(0, chklst_SolutionsComponents, (cmb_SolutionsComponentsFilter.SelectedIndex = 1))
        DirtySet = True
    End Sub
    Private Sub BTN_SelectListSelected_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_Invert.Click
        Call SelectList(2, chklst_SolutionsComponents, (cmb_SolutionsComponentsFilter.SelectedIndex = 1))
        DirtySet = True
    End Sub
    Private Sub BTN_SelectListSelected_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_None.Click
        Call SelectList(1, chklst_SolutionsComponents, (cmb_SolutionsComponentsFilter.SelectedIndex = 1))
        DirtySet = True
    End Sub
    Private Sub BTN_SelectListSelected_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_Special.Click
        Call SelectList(4, chklst_SolutionsComponents, (cmb_SolutionsComponentsFilter.SelectedIndex = 1))
        DirtySet = True
    End Sub
    Private Sub BTN_SelectListSelected_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SolutionsComponentsSelectListSelected_Workspace.Click
        Call SelectList(3, chklst_SolutionsComponents, (cmb_SolutionsComponentsFilter.SelectedIndex = 1))
        DirtySet = True
    End Sub

    'XTS tab
    Private Sub OPT_StartStopTimeXTSObject_AllTimes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_XTSTimeRange_AllTimes.CheckedChanged
        ' CheckedChanged fires both for the option being checked and for the one being unchecked.
        ' This guard lets only the newly checked option act, so the All/User pair never both run
        ' their bodies.
        If opt_XTSTimeRange_AllTimes.Checked = False Then Exit Sub

        tl_XTSTimes.Enabled = False
        tl_XTSTimes.Visible = False
        lbl_XTSTimes.Visible = False
        Call ValidateMe()
    End Sub
    Private Sub OPT_StartStopTimeXTSObject_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_XTSTimeRange_UserSpecified.CheckedChanged
        If opt_XTSTimeRange_UserSpecified.Checked = False Then Exit Sub
        tl_XTSTimes.Enabled = True
        tl_XTSTimes.Visible = True
        lbl_XTSTimes.Visible = True
        'Start by defaulting to the series common start/stop times
        If String.IsNullOrEmpty(txt_XTSTimeRangeStart.Text) Then
            ' The run start time is multiplied by the factor from the run's time units to the
            ' selected XTS X units. For example, a start time of 2 with a factor of 60 becomes
            ' 120.
            txt_XTSTimeRangeStart.Text = ToSTR(TransientControl.StartTime * GetConversionFactor(UnitCODES.TimeUnits, TransientControl.TimeUnits, cmb_XTSXUnits.Text))
        End If
        If String.IsNullOrEmpty(txt_XTSTimeRangeStop.Text) Then
            txt_XTSTimeRangeStop.Text = ToSTR(TransientControl.StopTime * GetConversionFactor(UnitCODES.TimeUnits, TransientControl.TimeUnits, cmb_XTSXUnits.Text))
        End If
        Call ValidateMe()
    End Sub

    Private Sub BTN_SelectListTransientXTS_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_All.Click
        ' The snapshot is taken only while the set is still clean. Once DirtySet is True, no
        ' comparison is needed, so the stored selections are left as they are.
        If DirtySet = False Then Call StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        ' Pipe-transient objects pass False as the third SelectList argument, and every other
        ' object type passes True.
        Select Case cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
            Case objtypesEnum.objtypePipeTransient
                Call SelectList(0, chklst_XTSObjects, False)
            Case Else
                Call SelectList(0, chklst_XTSObjects, True)
        End Select
        ' DirtySet becomes True only if the checked items differ from the snapshot. Pressing All
        ' on a list that is already fully checked therefore leaves the set clean.
        If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        ' Clearing SelectedIndex removes the highlighted row, so no item stays selected after a
        ' bulk change.
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    Private Sub BTN_SelectListTransientXTS_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_Invert.Click
        ' The same snapshot, select and compare sequence as the All button, using Invert mode 2.
        If DirtySet = False Then Call StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        Select Case cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
            Case objtypesEnum.objtypePipeTransient
                Call SelectList(2, chklst_XTSObjects, False)
            Case Else
                Call SelectList(2, chklst_XTSObjects, True)
        End Select
        If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    Private Sub BTN_SelectListTransientXTS_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_None.Click
        ' The same snapshot, select and compare sequence, using None mode 1.
        If DirtySet = False Then Call StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        Select Case cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
            Case objtypesEnum.objtypePipeTransient
                Call SelectList(1, chklst_XTSObjects, False)
            Case Else
                Call SelectList(1, chklst_XTSObjects, True)
        End Select
        If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    Private Sub BTN_SelectListTransientXTS_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_Special.Click
        ' The same snapshot, select and compare sequence, using Special mode 4.
        If DirtySet = False Then Call StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        Select Case cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
            Case objtypesEnum.objtypePipeTransient
                Call SelectList(4, chklst_XTSObjects, False)
            Case Else
                Call SelectList(4, chklst_XTSObjects, True)
        End Select
        If DirtySet = False Then
            DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        End If
        chklst_XTSObjects.SelectedIndex = -1
    End Sub
    Private Sub BTN_SelectListTransientXTS_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XTSObjects_Workspace.Click
        ' The same snapshot, select and compare sequence, using Workspace mode 3.
        If DirtySet = False Then Call StoreListSelections(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        Select Case cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
            Case objtypesEnum.objtypePipeTransient
                Call SelectList(3, chklst_XTSObjects, False)
            Case Else
                Call SelectList(3, chklst_XTSObjects, True)
        End Select
        If DirtySet = False Then DirtySet = CheckListSelectionChanged(chklst_XTSObjects, NumSelectedObjects, SelectedObjects)
        chklst_XTSObjects.SelectedIndex = -1
    End Sub

    Private Sub cmb_XTSParameterFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_XTSParameterFilter.SelectedIndexChanged
        Dim selectedtype As objtypesEnum
        Dim filter As Boolean

        selectedtype = cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
        ' A negative type value means no real object type is chosen. The handler then returns
        ' before reloading anything and without setting DirtySet.
        If selectedtype < 0 Then Exit Sub
        ' Filter index 0 loads the unfiltered parameter list, and any other index loads the
        ' filtered one.
        If cmb_XTSParameterFilter.SelectedIndex = 0 Then filter = False Else filter = True
        Call LoadOutputParametersIntoList(cmb_XTSParameterY, selectedtype, filter, False)
        Call LoadOutputParametersIntoList(cmb_XTSParameterY2, selectedtype, filter, False)
        ' Both Y lists are reloaded from the same source. The secondary list then gets a "(none)"
        ' entry with value -1 at the top, and -1 is passed to AFTListSetSelectedItem, so the
        ' second axis starts with no parameter after each reload.
        cmb_XTSParameterY2.AFTList.Insert(0, New AFTListItem("(none)", -1))
        cmb_XTSParameterY2.AFTListSetSelectedItem(-1, True)

        ' LoadXTSParameters runs only after the primary Y list has been refilled.
        Call LoadXTSParameters(cmb_XTSParameterY)
        Call ValidateMe()

        DirtySet = True

    End Sub

    Private Sub OPT_StartStopTimeForce_AllTimes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_StartStoptimeForce_AllTimes.CheckedChanged
        ' Only the option that became checked acts. This handler calls ResizeMe rather than
        ' ValidateMe, because hiding the time list changes the layout.
        If opt_StartStoptimeForce_AllTimes.Checked = False Then Exit Sub
        tl_ForcesTimes.Visible = False
        lbl_ForcesTimes.Visible = False
        tl_ForcesTimes.Enabled = False
        lbl_ForcesTimes.Enabled = False
        Call ResizeMe()

    End Sub
    Private Sub OPT_StartStopTimeForce_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_StartStoptimeForce_UserSpecified.CheckedChanged
        If opt_StartStoptimeForce_UserSpecified.Checked = False Then Exit Sub
        tl_ForcesTimes.Visible = True
        lbl_ForcesTimes.Visible = True
        tl_ForcesTimes.Enabled = True
        lbl_ForcesTimes.Enabled = True
        ' Start by defaulting to the series common start/stop times
        If String.IsNullOrEmpty(txt_StartTimeForce.Text) Then
            txt_StartTimeForce.Text = ToSTR(TransientControl.StartTime * GetConversionFactor(UnitCODES.TimeUnits, TransientControl.TimeUnits, cmb_XUnits_Forces.Text))
        End If
        If String.IsNullOrEmpty(txt_Stoptimeforce.Text) Then
            txt_Stoptimeforce.Text = ToSTR(TransientControl.StopTime * GetConversionFactor(UnitCODES.TimeUnits, TransientControl.TimeUnits, cmb_XUnits_Forces.Text))
        End If
        Call ResizeMe()
    End Sub

    ' Displayed force-gradeline graph will change when the user checks the Force pairs.
    Private Sub BTN_SelectGridPair_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectGridPair_All.Click
        Dim Col As Integer = 0
        ' The range form of Cell sets the check state of rows 1 through Rows-1 in column 0 in one
        ' call, so row 0 is left untouched. SetForceCheckList then carries the new check states
        ' over to the displayed force pairs.
        GRD_ForcesGraphData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 1, Col, GRD_ForcesGraphData.Rows - 1, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
        Call SetForceCheckList()
    End Sub
    Private Sub BTN_SelectGridPair_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectGridPair_Invert.Click
        Dim Col As Integer = 0
        Dim Row As Integer
        ' Each row is flipped on its own. Any state other than flexChecked counts as unchecked and
        ' becomes checked.
        For Row = 1 To GRD_ForcesGraphData.Rows - 1
            If GRD_ForcesGraphData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
                GRD_ForcesGraphData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
            Else
                GRD_ForcesGraphData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, Col, Row, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
            End If
        Next Row
        Call SetForceCheckList()
    End Sub
    Private Sub BTN_SelectGridPair_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectGridPair_None.Click
        Dim Col As Integer = 0
        ' Clears every check in column 0 from row 1 down, and then resyncs the force pairs in the
        ' same way as the All button.
        GRD_ForcesGraphData.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 1, Col, GRD_ForcesGraphData.Rows - 1, Col) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
        Call SetForceCheckList()
    End Sub

    'Display all unchecked rows in the flex grid.
    Private Sub OPT_DisplayPairs_ShowAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_DisplayPairs_ShowAll.CheckedChanged
        If opt_DisplayPairs_ShowAll.Checked = False Then Exit Sub
        ' Only the newly checked option acts. Passing False to HideGridUncheckedRows keeps
        ' unchecked rows shown, while the Applied option below passes True.
        Call HideGridUncheckedRows(GRD_ForcesGraphData, 0, False)
    End Sub
    Private Sub OPT_DisplayPairs_ShowApplied_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_DisplayPairs_ShowApplied.CheckedChanged
        If opt_DisplayPairs_ShowApplied.Checked = False Then Exit Sub
        Call HideGridUncheckedRows(GRD_ForcesGraphData, 0, True)
    End Sub

    Private Sub CMB_XUnits_PumpVsSystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_PvSXUnits.SelectedIndexChanged
        ' The bottom title is marked stale before the Nothing check, so it is flagged even when
        ' the unit list has not been built yet.
        DirtyBottomTitle = True

        If cmb_PvSXUnits.AFTList Is Nothing Then Exit Sub
        ' Pump flow data and then control valve flow data are refreshed for the new units, each
        ' followed by its list box.
        Call UpdatePumpFlowData()
        Call UpdatePumpListBox()
        Call UpdateControlValveFlowData()
        Call UpdateControlValveListBox()

        ' When the flow-range panel's selected option is 0, the automatic-range handler is invoked
        ' directly, so the automatic range is rebuilt in the new units.
        If GetOptionGD(pnl_PvSFlowRange) = 0 Then
            Call opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs)
        End If

        lbl_PvSFlowStartUnits.Text = cmb_PvSXUnits.Text
        Call ValidateMe()
    End Sub
    'Mimic code for frmPIPE.CMB_XUNITS_DrawItem(sender, e)
    Private Sub cmb_XUnits_SlurrySystem_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmb_SlurryXUnits.DrawItem
        'index 0 = mass, 1 = velocity, 2 = volumetric, 3 = inverse seconds
        e.DrawBackground()
        ' The background is drawn before this check, so a draw request with no item (index -1)
        ' still clears its area.
        If e.Index = -1 Then Exit Sub
        ' While the inverse-time label is visible, each unit name is drawn with "^-1" appended, so
        ' "s" shows as "s^-1".
        If lbl_SlurryInverseTime.Visible = True Then
            e.Graphics.DrawString(cmb_SlurryXUnits.Items(e.Index).name & "^-1", e.Font, Brushes.Black, e.Bounds.Location)
        Else
            e.Graphics.DrawString(cmb_SlurryXUnits.Items(e.Index).name, e.Font, Brushes.Black, e.Bounds.Location)
        End If
    End Sub
    Private Sub CMB_XUnits_SlurrySystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SlurryXUnits.SelectedIndexChanged
        DirtyBottomTitle = True

        Dim CurrentValue As Single
        Dim DefaultValue As Single
        Dim apicurrentvalue As String
        Dim apidefaultvalue As String
        ' Returning on -1 here avoids reading SelectedItem when the list has no selection.
        If cmb_SlurryXUnits.SelectedIndex = -1 Then Exit Sub
        lbl_SlurryStart.Text = cmb_SlurryXUnits.SelectedItem.name

        'Changes here must also be made at SLURRY.CMB_XUnits_DrawItems()
        Select Case cmb_SlurryFlowParameter.SelectedItem.name
            Case "Mass Flowrate"
                CurrentValue = SlurryMdot
                CurrentValue *= Convert_from_lbm_s(cmb_SlurryXUnits.SelectedItem.name)
                ' The default mass flow scales the current flow by SlurryVsm/SlurryV. For example,
                ' with SlurryV 10, SlurryVsm 4 and SlurryMdot 50, the default is 20 lbm/s before
                ' conversion.
                DefaultValue = SlurryVsm / SlurryV * SlurryMdot
                DefaultValue *= Convert_from_lbm_s(cmb_SlurryXUnits.SelectedItem.name)
            Case "Velocity"
                CurrentValue = SlurryV
                CurrentValue *= Convert_From_FPS(cmb_SlurryXUnits.SelectedItem.name)
                DefaultValue = SlurryVsm
                DefaultValue *= Convert_From_FPS(cmb_SlurryXUnits.SelectedItem.name)
            Case "Volumetric Flowrate"
                CurrentValue = SlurryQ
                CurrentValue *= Convert_From_CFS(cmb_SlurryXUnits.SelectedItem.name)
                DefaultValue = SlurryVsm / SlurryV * SlurryQ
                DefaultValue *= Convert_From_CFS(cmb_SlurryXUnits.SelectedItem.name)
            Case "8V/D"
                ' 8V/D has units of inverse time, so the value is divided by the seconds factor
                ' instead of multiplied. For example, SlurryV 8 with SlurryID 0.5 gives 128 per
                ' second.
                CurrentValue = 8 * SlurryV / SlurryID
                CurrentValue /= Convert_From_seconds(cmb_SlurryXUnits.SelectedItem.name)
                DefaultValue = 8 * SlurryVsm / SlurryID
                DefaultValue /= Convert_From_seconds(cmb_SlurryXUnits.SelectedItem.name)
                ' Only the start label gets the inverse suffix here, because the unit name itself
                ' has no "^-1".
                lbl_SlurryStart.Text = lbl_SlurryStart.Text & "^-1"
        End Select

        apicurrentvalue = FormattedNumber(CurrentValue, CurrentValue, CurrentValue, 4)
        apidefaultvalue = FormattedNumber(DefaultValue, DefaultValue, DefaultValue, 4)

        ' The operating point and default labels show the unrounded values, before the range
        ' adjustment below changes the variables.
        lbl_SlurryOperatingPoint.Text = apicurrentvalue & " " & cmb_SlurryXUnits.SelectedItem.name
        lbl_SlurryVsm.Text = apidefaultvalue & " " & cmb_SlurryXUnits.SelectedItem.name

        'set up defaults for graph min/max
        If CurrentValue < DefaultValue Then 'Flow to the left of default
            Call SwapSingle(DefaultValue, CurrentValue)
            If DefaultValue < 0.75 * CurrentValue Then
                DefaultValue *= 0.95
            Else
                DefaultValue *= 0.75
            End If
            CurrentValue *= 2
        Else 'Flow to the right of default
            ' The DefaultValue > 0 test keeps the ratio from dividing by zero. For example,
            ' current 22 and default 20 give a ratio of 1.1, so current becomes 30; the range then
            ' ends up as 15 to 36.
            If DefaultValue > 0 AndAlso CurrentValue / DefaultValue < 1.25 Then
                'check against default being too close to current...it is, so move default over
                CurrentValue = DefaultValue * 1.5
            End If
            DefaultValue *= 0.75
            CurrentValue *= 1.2
        End If
        ' The start box always gets the lower bound and the end box the upper bound after the
        ' adjustment.
        txt_SlurryStart.Text = FormattedNumber(DefaultValue, DefaultValue, DefaultValue, 4)
        txt_SlurryEnd.Text = FormattedNumber(CurrentValue, CurrentValue, CurrentValue, 4)
        Call ValidateMe()

    End Sub

    Private Sub CMB_XUnits_SystemCurve_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SystemXUnits.SelectedIndexChanged
        'This selction change event will occur on initialization as well as when the user changes the drop down, so there is an early exit in several calls.
        DirtyBottomTitle = True

        ' Junction flow data is converted first, then the junction list is reloaded from it, and
        ' finally the units label follows the combo text.
        Call UpdateSystemJctFlowData()
        Call Load_SystemJctsIntoList()
        LBL_SystemFlowUnits.Text = cmb_SystemXUnits.Text

        Call ValidateMe()
    End Sub

    Private Sub CMB_YUnits_EGLProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_GradelineYUnits.SelectedIndexChanged
        Call ValidateMe()
        DirtyLeftTitle = True
    End Sub
    Private Sub CMB_YUnits_Forces_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_YUnits_Forces.SelectedIndexChanged
        ' The Forces Y units change only marks the left title and does not call ValidateMe.
        DirtyLeftTitle = True
    End Sub
    Private Sub cmb_ProfileYUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_ProfileYUnits.SelectedIndexChanged
        DirtyLeftTitle = True

        Call ValidateMe()
    End Sub
    Private Sub CMB_YUnits_PumpVsSystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_PvSYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        Call ValidateMe()
    End Sub
    Private Sub CMB_YUnits_SlurrySystem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SlurryYUnits.SelectedIndexChanged
        Call ValidateMe()
        DirtyLeftTitle = True
    End Sub
    Private Sub CMB_YUnits_Solutions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SolutionsYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        Call ValidateMe()
    End Sub
    Private Sub CMB_YUnits_SystemCurve_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SystemYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        Call ValidateMe()
    End Sub
    Private Sub CMB_YUnits_TransientJct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_TransientJunctionsYUnits.SelectedIndexChanged
        DirtyLeftTitle = True
        Call ValidateMe()
    End Sub
    Private Sub CMB_YUnits_TransientPipe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_TransientPipeYUnits.SelectedIndexChanged
        ' The transient pipe Y units change only marks the left title.
        DirtyLeftTitle = True
    End Sub
    Private Sub CMB_YUnits_XTS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_XTSYUnits.SelectedIndexChanged
        ' Besides the title, an XTS unit change also marks the graph settings as changed.
        DirtyLeftTitle = True
        Call ValidateMe()
        DirtySet = True
    End Sub

    Private Sub CMB_XUnits_EGLProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_GradelineXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        Call ValidateMe()
    End Sub
    Private Sub CMB_XUnits_Forces_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_XUnits_Forces.SelectedIndexChanged
        DirtyBottomTitle = True
    End Sub

    Private Sub CMB_XUnits_ProfilePath_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ProfileXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        Call ValidateMe()
    End Sub
    Private Sub CMB_XUnits_Solutions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SolutionsXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        Call ValidateMe()
    End Sub
    Private Sub CMB_XUnits_TransientJct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_TransientJunctionsXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        ' The junction tab's user-specified time handler is called directly, with Nothing passed
        ' for sender and e, so its time-range handling runs again after a unit change.
        Call OPT_StartStopTimeJct_UserSpecified_CheckedChanged(Nothing, Nothing)
    End Sub
    Private Sub CMB_XUnits_TransientPipe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_TransientPipeXUnits.SelectedIndexChanged
        DirtyBottomTitle = True
        ' The pipe tab's user-specified time handler is called the same way, with Nothing
        ' arguments.
        Call OPT_StartStopTimePipe_UserSpecified_CheckedChanged(Nothing, Nothing)
    End Sub
    Private Sub CMB_XUnits_XTS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_XTSXUnits.SelectedIndexChanged
        ' An X units change on the XTS tab marks both the bottom title and the graph settings as
        ' changed.
        DirtyBottomTitle = True
        Call ValidateMe()
        DirtySet = True
    End Sub

End Class
