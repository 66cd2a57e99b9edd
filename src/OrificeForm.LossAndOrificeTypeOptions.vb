' Event handlers for the orifice junction form. They react to the user's choice of loss model,
' orifice geometry, cost inclusion, back-pressure type and flow-area input, and they also drive
' the multiplier grid's context menu, the connected-pipe popups, r/D validation and the design
' alert list. Most option handlers follow the same sequence: unless LoadFlag is set they call
' ChkCustomVal and write to FormJctObj.SpecificJunctionType; then they rearrange TAB_Curve and the
' loss controls through shared helpers, and finally refresh highlighting when HighlightOn is set.
' LoadFlag separates programmatic population from user edits, suppressing junction writes, focus
' moves and the highlight refresh. Some handlers call other handlers directly so that dependent
' controls update even when no event fires.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Drawing.Printing

Imports C1.Win.C1FlexGrid

Imports DevExpress.Utils

Imports DevExpress.XtraCharts

Imports DevExpress.XtraEditors



Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the variable-K loss model: stores curvefittypeVariableK on the junction, shows both
    ''' curve tab pages and rebuilds the loss controls, curve display and multiplier headers.
    ''' </summary>
    Private Sub OPT_Loss_KVariable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ResponseLoc As Object

        ' With EXE_Mode set, any failing step below is skipped and the handler carries on to the
        ' remaining layout calls instead of raising.
        If EXE_Mode Then On Error Resume Next

        ' Skipped while LoadFlag is set, so the call runs only for user-driven changes, not while
        ' the form is being filled from the junction.
        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
        End If

        If Not LoadFlag Then
            ' Writing the fit type only outside loading keeps the value already stored on the
            ' junction intact when the form merely reflects it.
            With FormJctObj.SpecificJunctionType
                .CurveFitType = curvefittypeEnums.curvefittypeVariableK
            End With
        End If

        TAB_Curve.Visible = True

        TAB_Curve.TabPages(1).Visible = True
        TAB_Curve.TabPages(2).Visible = True

        ' Page 0 is selected when automated sizing is used anywhere; otherwise page 2 opens, one
        ' of the two pages just made visible.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
        Else
            TAB_Curve.SelectedIndex = 2
        End If

        ' Order matters: controls are arranged first, then curve data from FormJctObj is drawn
        ' into them, then the multiplier headers are loaded with no specific label (False, "").
        LossControlArrangement(CType(Me, iCommonJunctionForm), 1)
        DisplaySpecWinCurveData(CType(Me, iSpecWinCurveData), FormJctObj, 0)
        SpecWindowLoadMultiplierHeaders(CType(Me, iSpecWinOptimization), False, "", True, False, False, 0)

        With BTN_Constants

            ' Focus and the flash happen only for a user change and only when the button can
            ' actually take focus.
            If .Visible And .Enabled And Not LoadFlag Then
                .Focus()
                ButtonFlash(True)
            End If

        End With

        ' The constants grid is resized after the layout calls above have changed its contents.
        Call SizeGridGeneric(GRD_Constants, 10, 0, False, False)

        ' Runs only when highlighting is already on, so the highlight is reapplied to the
        ' rearranged controls.
        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Selects the resistance curve loss model. Apart from how the fit type is chosen, it follows
    ''' the same layout sequence as the variable-K handler.
    ''' </summary>
    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged

        Dim ResponseLoc As Object

        If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
        End If

        If Not LoadFlag Then
            ' Resets the fit type to polynomial only when the stored enum value lies outside the
            ' Polynomial..XYInterpolation range. Any type inside that inclusive range is kept, so
            ' re-selecting this option does not discard an existing curve fit choice.
            If (FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial) Or (FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation) Then
                With FormJctObj.SpecificJunctionType
                    .CurveFitType = curvefittypeEnums.curvefittypePolynomial
                End With
            End If
        End If

        TAB_Curve.Visible = True

        TAB_Curve.TabPages(1).Visible = True
        TAB_Curve.TabPages(2).Visible = True

        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
        Else
            TAB_Curve.SelectedIndex = 2
        End If

        LossControlArrangement(CType(Me, iCommonJunctionForm), 1)
        DisplaySpecWinCurveData(CType(Me, iSpecWinCurveData), FormJctObj, 0)
        SpecWindowLoadMultiplierHeaders(CType(Me, iSpecWinOptimization), False, "", True, False, False, 0)

        With BTN_Constants

            If .Visible And .Enabled And Not LoadFlag Then
                .Focus()
                ButtonFlash(True)
            End If

        End With


        Call SizeGridGeneric(GRD_Constants, 10, 0, False, False)

        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Round orifice: Cd and resistance-curve loss options are disabled and r/D becomes editable,
    ''' since this geometry takes its loss from r/D.
    ''' </summary>
    Private Sub OPT_OrificeType_Round_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_OrificeType_Round.CheckedChanged

        Dim RedisplayFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
        End If


        RedisplayFlag = False
        OPT_Loss_Cd.Enabled = False

        OPT_Loss_ResistanceCurve.Enabled = False

        LBL_R_D.Enabled = True
        TXT_R_D.Enabled = True

        ' The loss text is cleared before K constant is forced on, so that option's own handler
        ' starts from an empty loss value.
        TXT_Loss.Text = ""
        OPT_Loss_KConstant.Checked = True

        If Not LoadFlag Then
            ' The cursor moves to r/D only for a user change, because a round orifice needs that
            ' value next.
            With TXT_R_D
                If .Enabled And .Visible Then
                    .Focus()
                End If
            End With
        End If

        ' Calling the leave handler directly re-runs flow area processing under the new orifice
        ' type without waiting for focus to leave the box.
        TXT_FlowArea_Leave(TXT_FlowArea, New System.EventArgs())

        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Sharp orifice: r/D is disabled and emptied, the Cd and resistance-curve loss options are
    ''' disabled, and the loss is forced to the K constant model.
    ''' </summary>
    Private Sub OPT_OrificeType_Sharp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_OrificeType_Sharp.CheckedChanged

        Dim RedisplayFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
        End If

        RedisplayFlag = False
        OPT_Loss_Cd.Enabled = False
        OPT_Loss_ResistanceCurve.Enabled = False
        LBL_R_D.Enabled = False
        TXT_R_D.Enabled = False

        TXT_R_D.Text = ""

        ' A non-empty flow area is rechecked through CheckParameterMagnitude with the local
        ' RedisplayFlag. An empty one leaves nothing to compute a loss from, so the loss text is
        ' cleared.
        If Not String.IsNullOrEmpty(TXT_FlowArea.Text) Then
            Call CheckParameterMagnitude(TXT_FlowArea, "Flow Area", 0, magnitudeValueTypeEnum.magGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magLessThanOrEqualTo, RedisplayFlag, False)
        Else
            TXT_Loss.Text = ""
        End If

        OPT_Loss_KConstant.Checked = True
        TXT_FlowArea_Leave(TXT_FlowArea, New System.EventArgs())

        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' User-defined orifice: all three loss options become available and r/D is disabled and
    ''' cleared, because the loss is entered directly.
    ''' </summary>
    Private Sub OPT_OrificeType_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_OrificeType_User.CheckedChanged

        Dim RedisplayFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
        End If


        RedisplayFlag = False
        OPT_Loss_Cd.Enabled = True
        OPT_Loss_KConstant.Enabled = True
        OPT_Loss_ResistanceCurve.Enabled = True

        LBL_R_D.Enabled = False
        TXT_R_D.Enabled = False

        TXT_R_D.Text = ""

        ' The loss option's checked state does not change here, so no CheckedChanged fires.
        ' Calling the checked option's handler directly rebuilds the controls for it; when none is
        ' checked, nothing is replayed.
        If OPT_Loss_Cd.Checked Then
            OPT_Loss_Cd_CheckedChanged(OPT_Loss_Cd, New System.EventArgs())
        ElseIf OPT_Loss_KConstant.Checked Then
            OPT_Loss_KConstant_CheckedChanged(OPT_Loss_KConstant, New System.EventArgs())
        ElseIf OPT_Loss_ResistanceCurve.Checked Then
            OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
        End If

        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' The three cost handlers finish with the same dispatch on whichever cost option is currently
    ''' checked. CheckedChanged also fires on the option losing its check, so the code reads the
    ''' current state rather than trusting the sender.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

        ' The cost database description, list and set button are usable only when cost data is
        ' monetary.
        If (CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary) Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        ' Each option passes its own pair of values (-1,0), (0,1) or (1,2), together with the
        ' number of selected constraints, to CheckOptimizationOnTab.
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If

    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

        If (CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary) Then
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

        ' With costs excluded, the cost database controls are disabled whatever the cost data
        ' type.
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

    ''' <summary>
    ''' This handler has no Checked test, so it also runs when the option loses its check. The units
    ''' combo is reloaded with length units and the label reads as a head.
    ''' </summary>
    Private Sub OPT_BackPressureType_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BackPressureType_Head.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        Call Load_Length_Units(CMB_BackPressureUnits)

        LBL_BackPressure.Text = "Ex&it Head (HGL):"

        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the head option, but loads pressure units into the shared units combo.
    ''' </summary>
    Private Sub OPT_BackPressureType_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BackPressureType_Pressure.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        Call Load_Pressure_Units(CMB_BackPressureUnits)

        LBL_BackPressure.Text = "Exit Press&ure:"

        If HighlightOn = True Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_FlowAreaType_Area_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FlowAreaType_Area.CheckedChanged

        ' Returning when unchecked means only the option that became checked reloads
        ' CMB_FlowAreaUnits; the back-pressure handlers above have no such test.
        If OPT_FlowAreaType_Area.Checked = False Then Exit Sub

        Call Load_Area_Units(CMB_FlowAreaUnits)

    End Sub
    Private Sub OPT_FlowAreaType_Diameter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FlowAreaType_Diameter.CheckedChanged

        If OPT_FlowAreaType_Diameter.Checked = False Then Exit Sub

        Call Load_Diameter_Units(CMB_FlowAreaUnits)

    End Sub

   

    ''' <summary>
    ''' Dispatches the grid context menu by comparing the clicked item's name with each menu item's
    ''' name. The menu is hidden first so it does not stay on screen during slow work under the wait
    ''' cursor.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Dim Select_Name As String

        Cursor = Windows.Forms.Cursors.WaitCursor

        mEditGrid.Hide()

        Select_Name = e.ClickedItem.Name

        If Select_Name = mPaste.Name Then
            SpecWindowPasteMultipliers(Me.GRD_LossMultiplier)
        ElseIf Select_Name = mClear.Name Then
            ' After clearing, headers are reloaded with the label for the active loss model: "Cd",
            ' "K", or no specific label for the other models. The grid is then resized to the new
            ' headers.
            GRD_LossMultiplier.Clear()
            If OPT_Loss_Cd.Checked = True Then
                SpecWindowLoadMultiplierHeaders(CType(Me, iSpecWinOptimization), True, "Cd", True, False, False, 0)
            ElseIf OPT_Loss_KConstant.Checked = True Then
                SpecWindowLoadMultiplierHeaders(CType(Me, iSpecWinOptimization), True, "K", True, False, False, 0)
            Else
                SpecWindowLoadMultiplierHeaders(CType(Me, iSpecWinOptimization), False, "", True, False, False, 0)
            End If
            Call SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)
        ElseIf Select_Name = mImport.Name Then
            SpecWindowImportMultipliers(Me.GRD_LossMultiplier, 0)
        ElseIf Select_Name = mCopy.Name Then
            SpecWindowCopyMultipliers(Me.GRD_LossMultiplier, False, False)
        ElseIf Select_Name = mChangeMaxDataPoints.Name Then
            ChangeMaxAllowedDataPoints(Me.GRD_LossMultiplier, Me)
        End If

        Cursor = Windows.Forms.Cursors.Default

    End Sub

   
    ''' <summary>
    ''' Double-clicking the chart has the same effect as the update button, and only when that
    ''' button is enabled.
    ''' </summary>
    Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick

        With Me.BTN_UpdateGraph
            If .Enabled = True Then
                BTN_UpdateGraph_Click(Me.BTN_UpdateGraph, New System.EventArgs())
            End If
        End With

    End Sub

    ''' <summary>
    ''' A right press shows the data popup for the pipe whose number is in the downstream label.
    ''' CInt throws for non-numeric text such as an empty label, and the empty Catch means no popup
    ''' appears then.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)

            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Releasing the right button hides the popup opened on the press, so it stays visible only
    ''' while the button is held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)

            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Same popup behaviour as the pipe caption label, triggered from the number label itself. A
    ''' non-numeric number makes the conversion throw before the popup is requested.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim PipeNumber As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)

            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Upstream counterpart of the downstream number label handler, with the same press-to-show and
    ''' release-to-hide pairing.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim PipeNumber As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)

            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

   
    ''' <summary>
    ''' Stores the combo index chosen in the constants grid in the form-level NewGridComboIndex when
    ''' its dropdown closes.
    ''' </summary>
    Private Sub GRD_Constants_ComboCloseUp(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp

        NewGridComboIndex = GRD_Constants.ComboIndex


    End Sub

    Private Sub CHK_ExitOrifice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_ExitOrifice.CheckedChanged

    End Sub


    ''' <summary>
    ''' SuppressClearOutput is set and two BuildData snapshots are taken at load, before any edit.
    ''' The snapshots differ only in the second BuildData argument.
    ''' </summary>
    Private Sub OrificeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call SetFonts(Me)

        SuppressClearOutput = True

        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)

        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)


    End Sub

    ''' <summary>
    ''' A right press opens the grid menu at the click point. Cancelling the event stops the grid
    ''' from also acting on the press.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' The cell editor gets the same context menu, so a right-click while a cell is being edited
    ''' offers the same commands.
    ''' </summary>
    Private Sub GRD_LossMultiplier_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor

        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid

    End Sub

   
    ''' <summary>
    ''' Validates r/D when focus leaves the box. An empty box on a round orifice sets the loss to
    ''' "0"; a value in the range (0, 0.5] updates the area dimensions and then the loss.
    ''' </summary>
    Private Sub TXT_R_D_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_R_D.Leave

        If EXE_Mode Then On Error Resume Next

        Dim SI As Single
        Dim SS As String

        If String.IsNullOrEmpty(TXT_R_D.Text) And OPT_OrificeType_Round.Checked Then
            TXT_Loss.Text = "0"
        ElseIf Not String.IsNullOrEmpty(TXT_R_D.Text) Then

            ' This three-argument CSingle is the program's own conversion. The Err.Number check
            ' below only sees a failure when EXE_Mode enabled On Error Resume Next.
            SI = CSingle(TXT_R_D.Text, False, False)

            If Err.Number <> 0 Then
                SS = "Only real numbers are allowed for orifice flow areas. Please enter a new r/D value."
                GoTo Err_TXT_R_D
            End If

            ' The text is rewritten through ToSTR so the range checks below and the stored text
            ' use the same normalised number.
            TXT_R_D.Text = ToSTR(CSingle(TXT_R_D.Text, False, False))

            ' Worked cases: 0.05 passes both checks, 0 and -0.2 fail here, and 0.6 fails the 0.5
            ' limit below.
            If CSingle(TXT_R_D.Text, False, False) <= 0.0# Then
                SS = "Negative or zero orifice r/D ratios are not physically meaningful. Please enter a r/D ratio that has a positive value."
                GoTo Err_TXT_R_D
            End If

            If CSingle(TXT_R_D.Text, False, False) > 0.5 Then
                SS = "Orifice r/D ratios larger than 0.5 are not allowed. Please enter a r/D ratio greater than zero and less than or equal to 0.5."
                GoTo Err_TXT_R_D
            End If

            ' Area dimensions are recomputed before the loss, because the loss update follows the
            ' new geometry.
            FindAreaDimensions()
            UpdateLossValue()

        End If

        Exit Sub

' Failure path: after the message, the loss is cleared unless the orifice is user-defined, where
' the loss is the user's own entry.
Err_TXT_R_D:

        ShowMessage(SS, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        If Not OPT_OrificeType_User.Checked Then TXT_Loss.Text = ""

        With TXT_R_D
            ' A negative entry is replaced by its magnitude, so -0.2 becomes 0.2. Other rejected
            ' values, such as 0 or 0.6, empty the box.
            If CSingle(.Text, False, False) < 0 Then
                .Text = ToSTR(-CSingle(.Text, False, False))
            Else
                .Text = ""
            End If

            ' Dimensions are recomputed from the corrected or emptied text, so they do not keep
            ' the rejected value.
            FindAreaDimensions()

            If .Enabled And .Visible Then
                .Focus()
            End If

            ' All text is selected so the user can type over the corrected value at once.
            .SelectionStart = 0
            .SelectionLength = .Text.Length
        End With

        ' CloseFormFlag is cleared on every validation failure that reaches this path.
        CloseFormFlag = False


    End Sub

#Region "DESIGN ALERT SUBS / FUNCTION"

    ''' <summary>
    ''' ItemCheck fires before the list changes state, so the new state comes from e.NewValue rather
    ''' than from the list. Each item's Value holds a design alert set ID.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

        If e.Index < 0 Then Exit Sub

        Dim DASetID As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        Dim DAIndex As Integer
        Dim NewValue As Boolean = CBool(CInt(e.NewValue))

        'Get the index of the design alert we are after using the ID in the combobox to access the master manager
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(DASetID)

        'Update that design alert for this junction.
        If DAIndex >= 1 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, NewValue)

        CheckDesignAlertsOnTab()

    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged

        CheckDesignAlertsOnTab()

    End Sub


    ''' <summary>
    ''' ListSelect's first argument chooses the action: -1 for the All button, 0 for None and 1 for
    ''' Invert, each applied to the design alert list.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click

        ListSelect(-1, LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click

        ListSelect(0, LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Opens the design alert manager modally with its object list hidden, then rebuilds the
    ''' checked list, because the manager may have changed the available alerts.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_DAManager.Click

        Dim MI As Integer
        Dim DAManager As New DesignAlertMgrFrm

        DAManager.HideObjectList = True

        DAManager.ShowDialog(Me)
        DAManager.Dispose()

        'Fill list with all design alerts
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        ' With no current junction (index 0 or below) the list stays fully unchecked after the
        ' refill.
        If CurrentJctIndex > 0 Then

            For DIndex As Integer = 1 To JctObj(CurrentJctIndex).NumDesignAlerts

                ' A set ID not present in the rebuilt list gives -1 and is skipped. Each
                ' SetItemChecked that changes a box raises LST_DesignAlerts_ItemCheck, which
                ' writes the usage back to the junction.
                MI = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(DIndex))

                If MI >= 0 Then LST_DesignAlerts.SetItemChecked(MI, True)

            Next

        End If

        CheckDesignAlertsOnTab()

    End Sub


#End Region

    ''' <summary>
    ''' Sends F2 through the form's KeyDown handler twice. Callers use it only when HighlightOn is
    ''' set, so the two toggles end in the same state and the highlight is redrawn for the current
    ''' controls. It does nothing while loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If Not LoadFlag Then
            Call OrificeForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
            Call OrificeForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
        End If
    End Sub

    ' Takes the entries into FormJctObj and lists what is still undefined.
    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next
        ' Form entries are transferred into the junction first, so the undefined list built next
        ' reflects what is currently on screen.
        Call Transfer_Orifice_Data(False)
        Call FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub
End Class
