' Event handlers for part of the HexForm junction window: loss-model options, design alerts,
' connected-pipe labels, unit combos and grid scrolling. The three loss-model handlers swap the
' curve tab for the tube-material and friction panels, or back. They write a curve fit type to
' FormJctObj only when LoadFlag is False, so filling the form from stored data leaves the stored
' type alone. Design alert handlers push each check change into JctObj(CurrentJctIndex) and then
' call CheckDesignAlertsOnTab. The unit combos keep the previously shown unit in Tag and convert
' the entered value through feet from that unit to the new one.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Partial Friend Class HexForm
    Inherits System.Windows.Forms.Form

    'to avoid the selected index changed event firing in some cases

    Private Sub OPT_Loss_KVariable_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
        ' On Error is armed only in EXE_Mode; otherwise a runtime error leaves the handler
        ' unhandled instead of reaching ERR1.
        If EXE_Mode Then On Error GoTo ERR1

        ' ChkCustomVal is skipped while the form is being loaded, as are the fit-type write and
        ' the button focus below.
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)

        FRM_TubeMaterial.Visible = False
        FRM_Friction.Visible = False
        TXT_BaseArea.Visible = True
        FRM_BaseAreaType.Visible = True
        If LoadFlag = False Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypeVariableK
        TAB_Curve.Visible = True
        TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True
        ' Whichever index is set here, the SelectedTab assignment near the end leaves the
        ' parameters-and-constants tab showing.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
        Else
            TAB_Curve.SelectedIndex = 2
        End If

        Call LossControlArrangement(Me, True)
        Call DisplaySpecWinCurveData(Me, FormJctObj)
        Call SpecWindowLoadMultiplierHeaders(Me, False, "", False, False, , )

        With BTN_Constants
            ' Focus and the flash happen only for a usable button outside loading, so a hidden or
            ' disabled button is never focused.
            If .Visible And .Enabled And LoadFlag = False Then
                .Focus()
                ButtonFlash(True)
            End If
        End With

        With GRD_LossMultiplier
            Call SizeGridGeneric(GRD_LossMultiplier, 10, 0)
        End With

        With GRD_Constants
            Call SizeGridGeneric(GRD_Constants, 10, 0)
        End With


        TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants
        ' This runs after all visibility changes above, so ToggleHighlightTwice sees the final set
        ' of shown controls.
        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

        Exit Sub
' Reached only when EXE_Mode armed the handler; the error text is shown and the sub ends.
ERR1:
        MsgBox(ErrorToString())

    End Sub

    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        If EXE_Mode Then On Error GoTo ERR1

        ' CheckedChanged also fires on the option being unchecked; this exit limits the body to
        ' the option that became selected.
        If OPT_Loss_ResistanceCurve.Checked = False Then GoTo RET1

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)

        FRM_TubeMaterial.Visible = False
        FRM_Friction.Visible = False
        TXT_BaseArea.Visible = True
        FRM_BaseAreaType.Visible = True

        If LoadFlag = False Then
            'this is a new addition - must check for either change over of curve type or change from
            If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then
                FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
            End If
        End If

        TAB_Curve.Visible = True
        TAB_Curve_Graph.TabVisible = True
        TAB_Curve_ParametersAndConstants.TabVisible = True
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
        Else
            TAB_Curve.SelectedIndex = 2
        End If


        Call LossControlArrangement(Me, True)
        Call DisplaySpecWinCurveData(Me, FormJctObj)
        Call SpecWindowLoadMultiplierHeaders(Me, False, "", False, False, , )
        With BTN_Constants
            If .Visible And .Enabled And LoadFlag = False Then
                .Focus()
                ButtonFlash(True)
            End If
        End With


        With GRD_LossMultiplier
            Call SizeGridGeneric(GRD_LossMultiplier, 10, 0)
        End With

        With GRD_Constants
            Call SizeGridGeneric(GRD_Constants, 10, 0)
        End With

        TAB_Curve.SelectedTab = TAB_Curve_ParametersAndConstants

        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

RET1:
        Exit Sub

ERR1:
        MsgBox(ErrorToString())
    End Sub

    Private Sub OPT_Loss_TubeConfiguration_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Loss_TubeConfiguration.CheckedChanged
        If EXE_Mode Then On Error GoTo ERR1

        ' Same early exit as the resistance-curve option, so only the newly checked option runs.
        If OPT_Loss_TubeConfiguration.Checked = False Then GoTo RET1

        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)

        FRM_TubeMaterial.Visible = False
        FRM_Friction.Visible = False
        TXT_BaseArea.Visible = True
        FRM_BaseAreaType.Visible = True
        ' Unlike the resistance curve, this always forces Polynomial outside loading, whatever
        ' type was stored.
        If LoadFlag = False Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial

        ' -1 hides both the loss box and the constants: the tube configuration takes neither. The
        ' fixed positions below are set after it, so they are the final ones.
        Call LossControlArrangement(Me, -1)

        ' With the curve tab and base-area controls hidden, the tube-material panel is placed at
        ' fixed coordinates and friction is stacked under it.
        TAB_Curve.Visible = False
        TXT_BaseArea.Visible = False
        FRM_BaseAreaType.Visible = False
        FRM_TubeMaterial.Top = 14
        FRM_TubeMaterial.Left = 192
        FRM_TubeMaterial.Visible = True

        ' For a tube-material panel 60 high, friction's top is 14 + 60 + 5 = 79.
        FRM_Friction.Top = FRM_TubeMaterial.Top + FRM_TubeMaterial.Height + 5
        FRM_Friction.Left = 192
        FRM_Friction.Visible = True
        ' The base-area type combo is reset to its first list item.
        CMB_BaseAreaType.Text = CMB_BaseAreaType.AFTListGetItemString(0)

        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

RET1:
        Exit Sub

ERR1:
        MsgBox(ErrorToString())
    End Sub

    Private Sub mEditGrid_Opening(sender As Object, e As CancelEventArgs) Handles mEditGrid.Opening

    End Sub

    Private Sub GRA_Curve_DoubleClick(sender As Object, e As EventArgs) Handles GRA_Curve.DoubleClick
        ' Double-clicking the graph acts like the update button, but only when that button is
        ' enabled.
        If BTN_UpdateGraph.Enabled Then BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
    End Sub

    Private Sub GRD_HeatRateConstants_ComboCloseUp(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_HeatRateConstants.ComboCloseUp
        ' Both grids write the same NewGridComboIndex, so it holds the index from whichever grid's
        ' dropdown closed last.
        NewGridComboIndex = GRD_HeatRateConstants.ComboIndex
    End Sub

    Private Sub GRD_Constants_ComboCloseUp(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub

    Private Sub LBL_DownstreamPipe_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                ' With Option Strict Off the label text is converted to Integer implicitly; empty
                ' or non-numeric text throws, and the empty Catch means no tooltip appears.
                Dim TextValue As Integer = LBL_ConnectedPipe_Downstream.Text
                ' The caption label shows the tooltip for the pipe number held in the
                ' LBL_ConnectedPipe_Downstream label, anchored on that label.
                globalToolTipShow(objtypesEnum.objtypePipe, TextValue, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' The tooltip lasts only while the right button is held: shown on MouseDown, hidden on
    ''' MouseUp.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    Private Sub LBL_UpstreamPipe_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim TextValue As Integer = LBL_ConnectedPipe_Upstream.Text
                globalToolTipShow(objtypesEnum.objtypePipe, TextValue, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub LBL_UpstreamPipe_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim TextValue As Integer = LBL_ConnectedPipe_Downstream.Text
                ' The text is converted twice, once into TextValue and once by CInt; both fail on
                ' the same input, so the Catch covers either.
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim TextValue As Integer = LBL_ConnectedPipe_Upstream.Text
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        ' Checked is not tested, so this also runs when the option is unchecked. 1 loads units for
        ' pressure, and the head option passes 0.
        Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub HexForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFonts(Me)

        ' SuppressClearOutput is set before the build strings are taken.
        SuppressClearOutput = True

        ' Two snapshots of the junction's build data are stored at entry, before any edit in the
        ' form. The second call differs only in its last flag, True.
        Me.FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        Me.OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

    End Sub

#Region "Design Alert Code"

    Private Sub GRD_LossMultiplier_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The edit menu opens at the click point. Cancel stops the grid from handling the
            ' right click itself, so the selection is not moved.
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If

    End Sub

    Private Sub GRD_LossMultiplier_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' The cell editor gets the same menu, so right-clicking while a cell is being edited also
        ' shows mEditGrid.
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub


    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        Dim DAID As Integer
        Dim DAIndex As Integer
        Dim Checked As Boolean

        ' ItemCheck can report a negative index; nothing is updated then.
        If e.Index < 0 Then Exit Sub

        ' Each list item's Value is a design alert set ID; the manager maps it to an index, and a
        ' result of 0 or less skips the junction update.
        DAID = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value

        ' ItemCheck fires before the list changes, so the new state is taken from e.NewValue.
        ' CType maps Unchecked to False and both Checked and Indeterminate to True.
        Checked = CType(e.NewValue, Boolean)
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(DAID)
        If DAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, Checked)
        End If

        ' Runs while the list still holds its pre-change check states, because ItemCheck precedes
        ' the change.
        Call CheckDesignAlertsOnTab()

    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' The All, None and Invert buttons pass -1, 0 and 1 respectively as ListSelect's first
        ' argument.
        Call ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        Call ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        Call ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim ListIndex As Integer
        Dim i As Integer
        Dim DesignAlertMgrForm As New DesignAlertMgrFrm

        DesignAlertMgrForm.HideObjectList = True
        ' The manager dialog is modal, so the list is refilled only after it closes; it is then
        ' disposed.
        DesignAlertMgrForm.ShowDialog(Me)
        DesignAlertMgrForm.Dispose()

        ' Refilling the list drops its check marks, so the loop below re-checks the alerts stored
        ' on the current junction.
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 22, True)

        ' An index of 0 or less means no current junction, and the list is left unchecked. Set IDs
        ' are read 1-based up to NumDesignAlerts.
        If CurrentJctIndex > 0 Then
            For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts Step 1
                ListIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(i))
                ' A set ID not found in the list (-1) is skipped. Each SetItemChecked raises
                ' ItemCheck, which writes True back to the junction for that alert.
                If ListIndex >= 0 Then LST_DesignAlerts.SetItemChecked(ListIndex, True)
            Next i
        End If

        Call CheckDesignAlertsOnTab()

    End Sub

#End Region

    Private Sub GRA_HeatRateCurve_Click(sender As Object, e As EventArgs) Handles GRA_HeatRateCurve.Click
        ' Clicking the heat rate graph docks it to fill its container.
        GRA_HeatRateCurve.Dock = DockStyle.Fill
    End Sub

    Private Sub CMB_FrictionUnits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_FrictionUnits.SelectedIndexChanged

        Dim NewSelection As String
        Dim NewTag As String
        Dim NewBool As Boolean
        Dim FrictionValue As Single
        Dim NewFrictionValue As Single


        With CMB_FrictionUnits
            ' Tag always takes the new selection at the end (or the old unit in one case), even
            ' when no conversion happens.
            NewSelection = .Text

            ' Conversion happens only with the database friction option checked, MST selected and
            ' a non-empty friction field; otherwise only Tag is updated.
            If Me.OPT_FrictionDatabase_Database.Checked = True And Me.IsMSTSelected And Len(Me.TXT_Friction.Text) > 0 Then

                NewSelection = CMB_FrictionUnits.Text

                'retrieve the selected index text/value from the 'Tag' property
                NewTag = CMB_FrictionUnits.Tag

                'check the value in the entry field
                FrictionValue = CommonNumbers.CSingle(Me.TXT_Friction.Text, False, False)

                'test for existence of the display grid units (new units)
                NewBool = CommonStrings.UnitsExist(NewSelection)

                'test for existence of the DAI stored grid units (old units)
                Dim OldBool As Boolean = CommonStrings.UnitsExist(NewTag)

                ' If the new unit is unknown but the old one exists, only Tag keeps the old unit;
                ' the combo text itself is not changed here.
                If NewBool = False And OldBool = True Then
                    'the user has selected a non-scalable unit and there are units for that parameter - put back the default units
                    NewSelection = NewTag

                ElseIf NewBool And OldBool Then
                    ' The value goes old unit → feet → new unit. If Convert_To_Feet gives 1/12 for
                    ' the old unit and Convert_From_Feet gives 1 for the new, 12 becomes 1. If
                    ' neither unit exists, no conversion is done.
                    NewFrictionValue = FrictionValue * UNITS.Convert_To_Feet(NewTag) * UNITS.Convert_From_Feet(NewSelection)
                    Me.TXT_Friction.Text = CommonStrings.ToSTR(NewFrictionValue)

                End If
            End If

            'to avoid re-entering the changing unit text, set the tag text to reflect the new unit for the mST case
            .Tag = NewSelection

        End With


    End Sub

    Private Sub CMB_InnerDiameterUnits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_InnerDiameterUnits.SelectedIndexChanged

        Dim NewUnits As String
        Dim NewBool As Boolean
        Dim DiameterValue As Single
        Dim NewDiameterValue As Single


        If EXE_Mode Then On Error GoTo ERR1

        ' An unknown unit jumps to RET1 without updating Tag, so the next valid change converts
        ' from the last valid unit.
        If Not UnitsExist(Me.CMB_InnerDiameterUnits.Text) Then GoTo RET1

        With CMB_InnerDiameterUnits

            If Len(Me.TXT_InnerDiameter.Text) > 0 Then


                ' The diameter value is converted only when MST is selected; otherwise only Tag
                ' follows the combo.
                If Me.IsMSTSelected = True Then
                    'the diameter units MUST be restricted to ST for the mST case
                    NewUnits = CMB_InnerDiameterUnits.Text

                    'retrieve the selected index text/value from the 'Tag' property
                    Dim Tag As String = CMB_InnerDiameterUnits.Tag

                    'check the value in the entry field
                    DiameterValue = CommonNumbers.CSingle(Me.TXT_InnerDiameter.Text)

                    ' If Tag was never set, Len gives 0, and the diameter text is blanked rather
                    ' than converted.
                    If Len(Tag) > 0 And Len(NewUnits) > 0 Then
                        NewDiameterValue = DiameterValue * UNITS.Convert_To_Feet(Tag) * UNITS.Convert_From_Feet(NewUnits)
                        Me.TXT_InnerDiameter.Text = CommonStrings.ToSTR(NewDiameterValue)
                    Else
                        Me.TXT_InnerDiameter.Text = ""
                    End If

                End If

            End If

            'to avoid re-entering the changing unit text, set the tag text to reflect the new unit for the mST case
            .Tag = CMB_InnerDiameterUnits.Text

        End With

        Exit Sub

ERR1:
        ' After the message, control falls through to RET1 and exits.
        MsgBox(ErrorToString)
RET1:
        Exit Sub

    End Sub

    Private Sub GRD_Constants_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Constants.MouseWheel
        With GRD_Constants
            ' Each wheel event moves five rows, regardless of delta size. Scrolling up stops once
            ' TopRow is 0, and scrolling down stops once the last row is visible.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    Private Sub GRD_HeatRateConstants_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_HeatRateConstants.MouseWheel
        With GRD_HeatRateConstants
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    Private Sub GRD_LossMultiplier_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_LossMultiplier.MouseWheel
        With GRD_LossMultiplier
            If e.Delta > 0 And .TopRow >= 1 Then
                ' The loss multiplier grid scrolls three rows per wheel event instead of five,
                ' under the same limits.
                .TopRow -= 3
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 3
            End If
        End With
    End Sub

End Class
