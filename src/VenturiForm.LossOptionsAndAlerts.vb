' Handles the events of the venturi junction's specification window: the cost inclusion choice on
' the sizing tab, the choice of loss method, initial pressure units, the loss multiplier grid's
' context menu, pipe tooltips shown on right-click, design alert selection and mouse-wheel
' scrolling of two grids. The loss method handlers share one pattern. Outside loading they check
' the custom value combo and set FormJctObj's curve fit type. They then rearrange the loss
' controls, show or hide the curve tabs depending on whether automated sizing is used, and reload
' the multiplier grid headers. While LoadFlag is set those handlers only lay out controls and
' leave FormJctObj unchanged. Design alert handlers push check changes into
' JctObj(CurrentJctIndex) and finish by calling CheckDesignAlertsOnTab.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Windows
Imports EGIS.ShapeFileLib
Imports DevExpress.XtraPrinting

Partial Friend Class VenturiForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm, iSpecWinCurveData, iSpecWinOptimization

#Region "pedSpecWinVenturi "

    ' Keeps track of new combo index within the constants grid

    ' Loading flag, so we don't go through charts until we are done

    ' Whether or not a flash has been initiated

    ' Generic reference to the junction of interest within the JctObj array

    ' Variables to keep for comparison before exiting
    ' (this is the string that gets compiled for the database method )

    '--------------------------------------
    'EVENTS:
    '--------------------------------------
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        ' These three locals only carry the values passed to CheckOptimizationOnTab; what each
        ' position receives depends on the branch taken, not on the variable's name.
        Dim iStartIndex As Integer, iIniIndexOffset As Integer, iHighestIndexOffset As Integer

        ' The cost database controls are disabled before any branch runs, and none of the branches
        ' below enables them again.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        ' By position the call receives (-1, 0, count) for Do Not Include, (0, 1, count) for Cost
        ' Report Only and (1, 2, count) for All. For example, with 3 constraints selected and All
        ' checked, the call is CheckOptimizationOnTab(TAB_Sizing, 1, 2, 3). If no option is
        ' checked, no call is made.
        If OPT_IncludeCost_DoNotInclude.Checked Then
            iStartIndex = -1
            iIniIndexOffset = 0
            iHighestIndexOffset = LST_Constraints.SelectedItems.Count
            CheckOptimizationOnTab(TAB_Sizing, iStartIndex, iIniIndexOffset, iHighestIndexOffset)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            iHighestIndexOffset = 0
            iIniIndexOffset = 1
            iStartIndex = LST_Constraints.SelectedItems.Count
            CheckOptimizationOnTab(TAB_Sizing, iHighestIndexOffset, iIniIndexOffset, iStartIndex)
        ElseIf OPT_IncludeCost_All.Checked Then
            iHighestIndexOffset = 1
            iIniIndexOffset = 2
            iStartIndex = LST_Constraints.SelectedItems.Count
            CheckOptimizationOnTab(TAB_Sizing, iHighestIndexOffset, iIniIndexOffset, iStartIndex)
        End If
    End Sub


    '----------------------------------------
    'LOSS METHOD CONTROL:
    '----------------------------------------
    Private Sub OPT_Loss_Cd_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_Cd.CheckedChanged
        ' Any error raised while rearranging the form is passed to ShowMessage instead of leaving
        ' the event handler.
        Try
            If Not LoadFlag Then
                ChkCustomVal(CMB_CustomList)
            End If

            If (Not LoadFlag) Then
                ' The Cd method stores the polynomial fit type on the junction; this write happens
                ' only after loading, so opening the form keeps the saved value.
                FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
            End If

            ' Layout 0 is used by the Cd and constant K methods, while the two curve methods use
            ' layout 1.
            LossControlArrangement(Me, 0)

            LBL_Loss.Text = "Cd:"

            ' With automated sizing in use, the curve tab control stays visible on its first page
            ' and the graph and parameter pages are hidden; otherwise the whole tab control is
            ' hidden.
            If IsAutomatedSizingUsedAny() = True Then
                TAB_Curve.SelectedIndex = 0
                TAB_Curve_Graph.TabVisible = False
                TAB_Curve_ParametersAndConstants.TabVisible = False
            Else
                TAB_Curve.Visible = False
            End If

            ' Load the multiplers
            SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)

            ' Focus is only attempted when the loss box can take input in the current layout.
            With TXT_Loss
                If .Enabled And .Visible Then .Focus()
            End With
            ' HighlightOn holds -1, the integer value of True in Visual Basic, when highlighting
            ' is on; it is toggled twice after the controls have moved.
            If HighlightOn = -1 Then ToggleHighlightTwice()

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
    End Sub
    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
        Try
            If Not LoadFlag Then
                ChkCustomVal(CMB_CustomList)
            End If


            If (Not LoadFlag) Then
                FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
            End If

            LossControlArrangement(Me, 0)

            ' The ampersand makes K the label's access key; the steps are otherwise the same as
            ' for Cd, with "K" passed as the multiplier header name.
            LBL_Loss.Text = "&K:"

            If IsAutomatedSizingUsedAny() = True Then
                TAB_Curve.SelectedIndex = 0
                TAB_Curve_Graph.TabVisible = False
                TAB_Curve_ParametersAndConstants.TabVisible = False
            Else
                TAB_Curve.Visible = False
            End If

            ' Load the multiplers
            SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

            With TXT_Loss
                If .Enabled And .Visible Then .Focus()
            End With
            If HighlightOn = -1 Then ToggleHighlightTwice()

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
    End Sub
    Private Sub OPT_Loss_KVariable_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try

            If Not LoadFlag Then
                ChkCustomVal(CMB_CustomList)
            End If

            If (Not LoadFlag) Then
                ' This is the only loss method that stores the variable K fit type.
                FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK
            End If

            ' The curve tab control is always shown for this method; page 0 is chosen under
            ' automated sizing and page 2 otherwise, but the parameters and constants page is
            ' selected after the grid is sized.
            TAB_Curve.Visible = True
            If IsAutomatedSizingUsedAny() = True Then
                TAB_Curve.SelectedIndex = 0
            Else
                TAB_Curve.SelectedIndex = 2
            End If

            LossControlArrangement(Me, 1)

            ' Curve data for the junction is loaded into the window after the curve layout
            ' (arrangement 1) is in place.
            DisplaySpecWinCurveData(Me, FormJctObj, 0)

            ' Curve methods load multiplier headers with False and no loss name, unlike the Cd and
            ' K methods.
            SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)


            ' The button is focused and flashed only when the user switched the method after
            ' loading, not when the form is being filled.
            If BTN_Constants.Visible = True And BTN_Constants.Enabled = True And LoadFlag = False Then
                BTN_Constants.Focus()
                ButtonFlash(True)
            End If

            SizeGridGeneric(GRD_Constants, 10, 0, False, False)
            ' This replaces the SelectedIndex chosen above, so the parameters and constants page
            ' ends up selected in both cases.
            TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants

            If HighlightOn = -1 Then ToggleHighlightTwice()


        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try


    End Sub
    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        Try

            If Not LoadFlag Then
                ChkCustomVal(CMB_CustomList)
            End If


            If (Not LoadFlag) Then
                ' An existing fit type is kept if it lies between the polynomial and XY
                ' interpolation enum values inclusive; any other value is replaced by polynomial.
                If FormJctObj.SpecificJunctionType.CurveFitType < GlobalMod.curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
            End If

            TAB_Curve.Visible = True

            ' Unlike the constant methods, automated sizing here keeps the graph and parameters
            ' pages visible and opens on page 0.
            If IsAutomatedSizingUsedAny() = True Then
                TAB_Curve.SelectedIndex = 0
                TAB_Curve_Graph.TabVisible = True
                TAB_Curve_ParametersAndConstants.TabVisible = True
            Else
                TAB_Curve.SelectedIndex = 2
            End If

            LossControlArrangement(Me, 1)

            DisplaySpecWinCurveData(Me, FormJctObj, 0)

            SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)


            If BTN_Constants.Visible = True And BTN_Constants.Enabled = True And LoadFlag = False Then
                BTN_Constants.Focus()
                ButtonFlash(True)
            End If

            SizeGridGeneric(GRD_Constants, 10, 0, False, False)
            ' The parameters page is forced only without automated sizing, so the page 0 selection
            ' made above is kept when sizing is automated.
            If Not IsAutomatedSizingUsedAny() Then TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants

            If HighlightOn = -1 Then ToggleHighlightTwice()

        Catch ex As Exception
            ShowMessage(ex, Me, "")
        End Try
    End Sub

    '----------------------------------------
    'SIZING TAB:
    '----------------------------------------
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' Index 0 loads head units and index 1 loads pressure units into the same combo box.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub
    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub
    Private Sub mEditGrid_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Dim SelText As String

        ' The wait cursor is shown while the chosen grid action runs and reset once the Select
        ' Case finishes.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        mEditGrid.Hide()
        SelText = e.ClickedItem.Name

        ' Menu items are matched by control Name rather than by caption.
        Select Case SelText
            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_LossMultiplier)


            Case mClear.Name
                ' After clearing, headers are reloaded with the same arguments that the active
                ' loss method's handler uses, so the grid keeps matching columns.
                GRD_LossMultiplier.Clear()
                If OPT_Loss_Cd.Checked Then
                    SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)
                ElseIf OPT_Loss_KConstant.Checked Then
                    SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                Else
                    SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                End If

            Case mImport.Name
                SpecWindowImportMultipliers(GRD_LossMultiplier, 0)


            Case mCopy.Name
                SpecWindowCopyMultipliers(GRD_LossMultiplier, False, False)

            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(GRD_LossMultiplier, Me)

        End Select

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub mEditGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mEditGrid.Opening

    End Sub

    Private Sub GRA_Curve_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRA_Curve.DoubleClick
        ' Double-clicking the graph acts like the Update Graph button, but only while that button
        ' is enabled.
        If (BTN_UpdateGraph.Enabled = True) Then
            BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
        End If
    End Sub


    Private Sub LBL_DownstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        ' Right-click shows the data tooltip for the downstream pipe whose number is read from the
        ' connected pipe label. If that text is not a number, CInt throws and the exception is
        ' ignored here, so no tooltip appears.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim iObjNum As Integer

                ' added click right button to show pipe data
                iObjNum = CInt(LBL_ConnectedPipe_Downstream.Text)
                WORKMOD.globalToolTipShow(objtypesEnum.objtypePipe, iObjNum, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)

            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        ' The tooltip is hidden on release of the right button, so it stays visible only while the
        ' button is held.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        ' Same as the downstream label, except that a failed conversion or tooltip call is
        ' reported through ShowMessage.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim iObjNum As Integer
            Try

                ' added click right button to show pipe data
                iObjNum = CInt(LBL_ConnectedPipe_Upstream.Text)
                WORKMOD.globalToolTipShow(objtypesEnum.objtypePipe, iObjNum, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)

            Catch ex As Exception
                ShowMessage(ex, Me, "")
            End Try
        End If
    End Sub
    Private Sub LBL_UpstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        Dim iObjNum As Integer

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                iObjNum = LBL_ConnectedPipe_Downstream.Text

                ' The label's own text is converted with CInt and used as the pipe number for the
                ' tooltip.
                WORKMOD.globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)

            Catch ex As Exception
                ShowMessage(ex, Me, "")
            End Try
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        Dim iObjNum As Integer

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                iObjNum = LBL_ConnectedPipe_Upstream.Text


                ' As for the downstream label, the pipe number comes from this label's own text,
                ' and errors are reported.
                WORKMOD.globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)

            Catch ex As Exception
                ShowMessage(ex, Me, "")
            End Try
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            WORKMOD.globalToolTip.Hide()
        End If
    End Sub

    Private Sub GRD_Constants_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        ' The combo index is captured when the dropdown closes and kept in NewGridComboIndex for
        ' later use.
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub
#End Region

    Private Sub VenturiForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)

        SuppressClearOutput = True

        ' BuildData is called twice, differing only in the second argument, which gives a full
        ' string and one depending on output; both are snapshots of the junction as it was on
        ' entry.
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)
    End Sub

    '##ModelId=3D6FEC62026C
    Private Sub LST_DesignAlerts_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        ' ItemCheck fires before the item's state changes, so NewValue rather than the current
        ' check state tells whether the alert becomes active.
        If eventArgs.Index < 0 Then Exit Sub

        ' Each list item's Value holds a design alert set ID, which is turned into the design
        ' alert manager's index before the junction is updated.
        Dim iSetID As Integer = DirectCast(LST_DesignAlerts.Items(eventArgs.Index), AFTListItem).Value
        Dim bActive As Boolean = eventArgs.NewValue
        Dim iDAIndex As Integer = DesignAlertMgr.GetDAIndexFromSetID(iSetID)
        ' An index of zero or less is not applied to the junction, but the tab check below still
        ' runs.
        If iDAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(iDAIndex, bActive)
        End If
        CheckDesignAlertsOnTab()
    End Sub

    '##ModelId=3D6FEC63022B
    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    '##ModelId=3D6FEC63035B
    Private Sub BTN_DAAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAAll.Click
        ' ListSelect is called with -1 here, with 0 by the None button and with 1 by the Invert
        ' button, each followed by a tab check.
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    '##ModelId=3D6FEC63037A
    Private Sub BTN_DANone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DANone.Click

        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    '##ModelId=3D6FEC6303CB
    Private Sub BTN_DAInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAInvert.Click

        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DAManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAManager.Click
        Dim frm As DesignAlertMgrFrm
        ' The manager opens as a modal dialog, so the list is refilled only after it closes; the
        ' dialog is disposed explicitly because ShowDialog does not dispose it.
        frm = New DesignAlertMgrFrm
        frm.HideObjectList = True
        frm.ShowDialog(Me)
        frm.Dispose()
        ' Refilling replaces the list's items, so the junction's own alerts have to be checked
        ' again below.
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1)

        ' set the checks on current
        If CurrentJctIndex > 0 Then
            Dim idx2 As Integer
            ' Set IDs are read from 1 to NumDesignAlerts. Because SetItemChecked raises ItemCheck,
            ' each check made here also goes through the usage update in
            ' LST_DesignAlerts_ItemCheck.
            For idx2 = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                Dim idx As Integer = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(idx2))
                ' Set IDs that no longer appear in the refilled list give a negative index and are
                ' skipped.
                If idx >= 0 Then LST_DesignAlerts.SetItemChecked(idx, True)
            Next

        End If

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub GRD_Constants_MouseWheel(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_Constants.MouseWheel
        With GRD_Constants
            ' A positive Delta, meaning the wheel rolled away from the user, moves up 5 rows when
            ' the top row is 1 or more. A negative Delta moves down 5 rows while the last row is
            ' not yet visible.
            If eventArgs.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    Private Sub GRD_LossMultiplier_MouseWheel(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_LossMultiplier.MouseWheel
        With GRD_LossMultiplier
            ' Same scrolling rule as the constants grid, but in steps of 3 rows.
            If eventArgs.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 3
            ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With
    End Sub


End Class
