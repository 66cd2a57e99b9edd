' Option Compare Text makes every string comparison here case-insensitive, including the "None"
' and "Cv"/"Kv" checks. The valve form's code turns the chosen base-area source into a base
' diameter in feet and, for a handbook valve, puts the K of the chosen valve for that diameter
' into the loss box. It also switches the loss-model controls between handbook and user-specified
' valve sources, and matches the reduced-port type to its two preview images. Other handlers keep
' only one transient or event frame enabled at a time, reselect optimization constraints and
' recheck the sizing tab. The rest plot Cv or Kv against open percent and jump to a connected
' pipe.
Option Compare Text
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts

Partial Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Both the small and large preview get the same resource for each reduced-port type. A value
    ''' that matches no case leaves both images as they were.
    ''' </summary>
    Friend Sub SetRedPortTypeImage()
        Select Case CMB_RedPortType.AFTListSelectedValue
            Case GlobalMod.RedportTypeEnum.redportAngle1
                Me.IMG_RedPortType.Image = My.Resources.RedPort_AngleValveType1
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_AngleValveType1
            Case GlobalMod.RedportTypeEnum.redportAngle2
                Me.IMG_RedPortType.Image = My.Resources.RedPort_AngleValveType2
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_AngleValveType2
            Case GlobalMod.RedportTypeEnum.redportAngle3
                Me.IMG_RedPortType.Image = My.Resources.RedPort_AngleValveType3
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_AngleValveType3
            Case GlobalMod.RedportTypeEnum.redportBallValve
                Me.IMG_RedPortType.Image = My.Resources.RedPort_BallValve
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_BallValve
            Case GlobalMod.RedportTypeEnum.redportGate1
                Me.IMG_RedPortType.Image = My.Resources.RedPort_GateValveType1
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_GateValveType1
            Case GlobalMod.RedportTypeEnum.redportGate2
                Me.IMG_RedPortType.Image = My.Resources.RedPort_GateValveType2
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_GateValveType2
            Case GlobalMod.RedportTypeEnum.redportGlobe1
                Me.IMG_RedPortType.Image = My.Resources.RedPort_GlobeValveType1
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_GlobeValveType1
            Case GlobalMod.RedportTypeEnum.redportGlobe2
                Me.IMG_RedPortType.Image = My.Resources.RedPort_GlobeValveType2
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_GlobeValveType2
            Case GlobalMod.RedportTypeEnum.redportPlug1
                Me.IMG_RedPortType.Image = My.Resources.RedPort_PlugType1
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_PlugType1
            Case GlobalMod.RedportTypeEnum.redportPlug2
                Me.IMG_RedPortType.Image = My.Resources.Redport_PlugType2
                Me.IMG_LargeRedPortType.Image = My.Resources.Redport_PlugType2
            Case GlobalMod.RedportTypeEnum.redportPlug3
                Me.IMG_RedPortType.Image = My.Resources.RedPort_PlugType3
                Me.IMG_LargeRedPortType.Image = My.Resources.RedPort_PlugType3
        End Select
    End Sub

    ''' <summary>
    ''' Returns the base diameter in feet, or -1 when no diameter can be found. It hides the generic
    ''' valve message first, and ProcessPipeValve shows the message again when the result is not
    ''' positive. No return type is declared, so the value comes back as Object and the caller turns
    ''' it into a Single.
    ''' </summary>
    Private Function GetBaseDiameter()
        Dim ReturnValue As Single

        LBL_GenericValveMessage.Visible = False

        Dim P As Integer
        Dim A_ft2 As Single
        Dim BaseAreaType As BaseAreaTypeEnum

        Try
            ' If the combo has no usable selection, the cast throws, and -1 is returned instead.
            BaseAreaType = CType(CMB_BaseAreaType.AFTListSelectedValue, BaseAreaTypeEnum)
        Catch
            Return -1
        End Try

        Select Case BaseAreaType

            Case BaseAreaTypeEnum.baseareaUpstream, BaseAreaTypeEnum.baseareaUpstreamReduced

                ' The label reads "None" when no pipe is connected upstream, so there is no pipe
                ' whose diameter can be used.
                If LBL_ConnectedPipe_Upstream.Text = "None" Then
                    Return -1
                End If
                ' The label holds the pipe's number, which PipeIndexFromTag turns into an index
                ' into PipeObj.
                P = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text))

                ' A pipe whose IDUnits is "None" gives no diameter.
                If PipeObj(P).IDUnits = "None" Then
                    Return -1
                End If

                ' The plain upstream choice takes the pipe's input diameter. The reduced choice
                ' takes its reduced input diameter.
                If BaseAreaType = BaseAreaTypeEnum.baseareaUpstream Then
                    Return PipeObj(P).IDFeet(diaChangeEnum.diaInput)
                Else
                    Return PipeObj(P).IDFeet(diaChangeEnum.diaInputReduced)
                End If


            ' Works like the upstream case, but with the downstream pipe label.
            Case BaseAreaTypeEnum.baseareaDownstream, BaseAreaTypeEnum.baseareaDownstreamReduced

                If LBL_ConnectedPipe_Downstream.Text = "None" Then
                    Return -1
                End If
                P = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text))
                If PipeObj(P).IDUnits = "None" Then
                    Return -1
                End If

                If BaseAreaType = BaseAreaTypeEnum.baseareaDownstream Then
                    Return PipeObj(P).IDFeet(diaChangeEnum.diaInput)
                Else
                    Return PipeObj(P).IDFeet(diaChangeEnum.diaInputReduced)
                End If


            Case BaseAreaTypeEnum.baseareaUserArea
                ' VB's And evaluates both sides, so the area text is converted even when the units
                ' are unknown.
                If CSingle(TXT_UserBaseArea.Text) > 0.0 And UnitsExist(CMB_UserBaseAreaUnits.Text) Then
                    A_ft2 = CSingle(TXT_UserBaseArea.Text)
                    A_ft2 = A_ft2 * Convert_To_Feet_Squared(CMB_UserBaseAreaUnits.Text)
                    ' Turns the area into the diameter of a circle with that area, D = sqrt(4A/π).
                    ' For example, A = 1 ft² gives sqrt(1.2732) ≈ 1.128 ft.
                    ReturnValue = CSng(System.Math.Sqrt((4 * A_ft2) / Math.PI))
                Else
                    ReturnValue = -1
                End If

            ' A user diameter is read from the same text box and units combo as a user area, but
            ' converted with a length factor instead of an area factor. With a factor of 1/12, an
            ' entry of 6 gives 0.5 ft.
            Case BaseAreaTypeEnum.baseareaUserDiameter
                If CSingle(TXT_UserBaseArea.Text) > 0.0 And UnitsExist(CMB_UserBaseAreaUnits.Text) Then
                    ReturnValue = CSingle(TXT_UserBaseArea.Text)
                    ReturnValue = ReturnValue * Convert_To_Feet(CMB_UserBaseAreaUnits.Text)
                Else
                    ReturnValue = -1
                End If

        End Select

        ' A base-area type that matches no case returns the default 0, which ProcessPipeValve
        ' treats like -1 because it tests for values <= 0.
        Return ReturnValue

    End Function

    ''' <summary>
    ''' Index 0 is the first transient and index 1 is the second.
    ''' </summary>
    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        UpdateTransGraph(0)

    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    ''' <summary>
    ''' The SelectedIndex guard skips loading when the combo has no selection. The last argument
    ''' tells LoadFieldsforEvent which event frame is being filled, 0 for the first.
    ''' </summary>
    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged

        With CMB_EventParameter_FirstEvent
            If .SelectedIndex >= 0 Then
                LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue, FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same as the first event, but for the second frame and index 1.
    ''' </summary>
    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged

        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue, FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only the clicked transient's frame stays enabled, so input goes to one transient at a time.
    ''' </summary>
    Private Sub TAB_TransientData_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False

    End Sub

    Private Sub TAB_TransientData_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = False
        FRM_TransientTab_SecondTransient.Enabled = True
    End Sub

    ''' <summary>
    ''' The event tabs follow the same rule: one enabled frame at a time.
    ''' </summary>
    Private Sub TAB_Event_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub

    Private Sub TAB_Event_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
        FRM_EventTab_FirstEvent.Enabled = False
        FRM_EventTab_SecondEvent.Enabled = True
    End Sub

    ''' <summary>
    ''' After every constraint is selected, the sizing tab is rechecked with an argument pair that
    ''' depends on the cost option. If no cost option is checked, no recheck is made.
    ''' </summary>
    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        CommonControls.ListSelect(-1, LST_Constraints, True)


        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    ''' <summary>
    ''' Same as the select-all handler, but ListSelect gets mode 1 to invert the current selection.
    ''' </summary>
    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        CommonControls.ListSelect(1, LST_Constraints, True)

        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    ''' <summary>
    ''' Mode 0 clears the selection. The recheck then gets a constraint count of zero.
    ''' </summary>
    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        CommonControls.ListSelect(0, LST_Constraints, True)

        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    ''' <summary>
    ''' TransferOpenPctData runs first so the graph is drawn from OpenPctInfo as it stands after the
    ''' grid's latest edits.
    ''' </summary>
    Private Sub BTN_ShowCVOpenPctGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowCVOpenPctGraph.Click
        Dim CMB_Text As String
        Dim Flag_DoNotFlipAxes As Boolean

        TransferOpenPctData()

        Dim I As Integer
        Dim Open As CRawDataSet

        Flag_DoNotFlipAxes = False

        Open = FormJctObj.JValve.OpenPctInfo
        ' Data points are 1-based. If any point's second Y value is above the value from
        ' GetSpecialOutputFlags(0, True), the flag is set, and it is never reset inside the loop.
        For I = 1 To Open.NumDataPoints
            If Open.YValue(I, 2) > GetSpecialOutputFlags(0, True) Then Flag_DoNotFlipAxes = True
        Next

        ' The grid's column-2 header decides whether the curve is labeled Cv or Kv. With any other
        ' header, no graph is shown.
        If GRD_PctOpen.TextMatrix(0, 2) = "Cv" Then

            ' With the flag set, the call passes 2 and a flow-area label in the current area units
            ' for a second series. Otherwise it passes 0 and empty labels.
            If Flag_DoNotFlipAxes Then
                CMB_Text = "Flow Area (" & CMB_FlowAreaUnits.Text & ")"
                DisplayQuickGraphData(Me, FormJctObj.JValve.OpenPctInfo, "Open Percent", "Cv", "Junction J" & ToSTR(FormJctObj.Number), 2, CMB_Text, "Cv", "Flow Area", 1, -1, 100000, -1, -1)
            Else
                DisplayQuickGraphData(Me, FormJctObj.JValve.OpenPctInfo, "Open Percent", "Cv", "Junction J" & ToSTR(FormJctObj.Number), 0, "", "", "", 1, -1, 100000, -1, -1)
            End If

        ElseIf GRD_PctOpen.TextMatrix(0, 2) = "Kv" Then

            If Flag_DoNotFlipAxes Then
                CMB_Text = "Flow Area (" & CMB_FlowAreaUnits.Text & ")"
                DisplayQuickGraphData(Me, FormJctObj.JValve.OpenPctInfo, "Open Percent", "Kv", "Junction J" & ToSTR(FormJctObj.Number), 2, CMB_Text, "Kv", "Flow Area", 1, -1, 100000, -1, -1)
            Else
                DisplayQuickGraphData(Me, FormJctObj.JValve.OpenPctInfo, "Open Percent", "Kv", "Junction J" & ToSTR(FormJctObj.Number), 0, "", "", "", 1, -1, 100000, -1, -1)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Does nothing when no pipe is connected. Otherwise it stores the pipe's index in
    ''' JumpToPipeIndex and then runs the Jump button's click handler as if the button had been
    ''' clicked.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text))
        BTN_Jump_Click(BTN_Jump, New EventArgs)
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text))
        BTN_Jump_Click(BTN_Jump, New EventArgs)
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the option is unchecked, so only the newly checked source
    ''' rebuilds the controls.
    ''' </summary>
    Private Sub OPT_ValveSource_Handbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ValveSource_Handbook.CheckedChanged
        If OPT_ValveSource_Handbook.Checked = False Then Exit Sub
        'Change Loss Box
        FRM_LossModel.Height = 135
        CMB_AltLoss.AFTList.Clear()
        CMB_AltLoss.Enabled = False
        ' Fills the generic-valve combo from the additional-losses database so ProcessPipeValve
        ' has valves to choose from.
        Load_GenericValves()
        ' With the handbook source the loss is forced to a constant K. Cv, Kv and curve options
        ' stay visible but disabled.
        ClearOptions(FRM_LossModel)
        OPT_Loss_KConstant.Checked = True
        OPT_Loss_CvConstant.Visible = True
        OPT_Loss_KvConstant.Visible = True
        OPT_Loss_KConstant.Visible = True
        OPT_Loss_ResistanceCurve.Visible = True
        BTN_Constants.Visible = True
        OPT_Loss_EquivLength.Visible = False
        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False

        OPT_Loss_CvConstant.Enabled = False
        OPT_Loss_KvConstant.Enabled = False
        OPT_Loss_KvConstant.Enabled = False
        OPT_Loss_ResistanceCurve.Enabled = False
        FRM_RedPortLoss.Enabled = False
        ' Reduced-port loss is unchecked and disabled, so it cannot be combined with a handbook
        ' valve.
        CHK_RedPortLoss.Checked = False
        CHK_RedPortLoss.Enabled = False

        LBL_Loss.Text = "K:"
        LBL_Loss2.Visible = False
        LBL_Loss3.Visible = False
        TXT_Loss2.Visible = False
        TXT_Loss3.Visible = False
        TXT_Loss.Left = 237

        FRM_ValveDef.Visible = True
        LBL_Image.Visible = False

        IMG_3KEquation.Visible = False

        CHK_RedPortLoss.Visible = True
        FRM_RedPortLoss.Visible = True

        LBL_EquivLength_Note.Visible = False
        ' Setting CheckState raises CHK_Special's CheckStateChanged when the state actually
        ' changes.
        CHK_Special.CheckState = CheckState.Unchecked

    End Sub

    ''' <summary>
    ''' Like the handbook handler, it exits unless this option is the one now checked.
    ''' </summary>
    Private Sub OPT_ValveSource_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ValveSource_User.CheckedChanged
        If OPT_ValveSource_User.Checked = False Then Exit Sub
        FRM_LossModel.Height = 135

        OPT_Loss_CvConstant.Visible = True
        OPT_Loss_KvConstant.Visible = True
        OPT_Loss_KConstant.Visible = True
        OPT_Loss_ResistanceCurve.Visible = True
        BTN_Constants.Visible = True
        OPT_Loss_EquivLength.Visible = False
        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False

        ' Empties both the alternate-loss and generic-valve lists so no handbook selection
        ' remains.
        CMB_AltLoss.AFTList.Clear()
        CMB_GenericValves.AFTList.Clear()
        CMB_GenericValves.Enabled = False
        CMB_AltLoss.Enabled = False

        FRM_ValveDef.Visible = False

        CHK_RedPortLoss.Enabled = True

        LBL_Loss.Text = "K:"
        LBL_Loss2.Visible = False
        LBL_Loss3.Visible = False
        TXT_Loss2.Visible = False
        TXT_Loss3.Visible = False
        TXT_Loss.Left = 237
        ' Every loss-model control is enabled first. The CHK_Special handler is then run directly
        ' so its current state is applied on top of that.
        EnableControlsInContainer(Me, FRM_LossModel, True, False, True)
        CHK_Special_CheckStateChanged(CHK_Special, New EventArgs())

        TAB_Curve.Visible = True
        TAB_Curve_Graph.TabVisible = False
        TAB_Curve_ParametersAndConstants.TabVisible = False


        ' Loss options are cleared and then reset to constant K, so the user source always starts
        ' from K.
        ClearOptions(FRM_LossModel)
        OPT_Loss_KConstant.Checked = True
        LBL_GenericValveMessage.Visible = False
        LBL_Image.Visible = False

        IMG_3KEquation.Visible = False

        CHK_RedPortLoss.Visible = True
        FRM_RedPortLoss.Visible = True

        LBL_EquivLength_Note.Visible = False

    End Sub

    Private Sub OPT_BackPressureType_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BackPressureType_Head.CheckedChanged

        ' Errors are skipped only in EXE_Mode. In other modes they go to the caller.
        If EXE_Mode Then On Error Resume Next

        Load_Length_Units(CMB_BackPressureUnits)
        ' The back-pressure units combo is reloaded with length units to match a head (HGL) input.
        LBL_BackPressure.Text = "Ex&it Head (HGL):"

        ' When highlighting is on, it is toggled twice so it is redrawn for the new units and
        ' label.
        If HighlightOn Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_BackPressureType_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_BackPressureType_Pressure.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        ' Same as the head option, but with pressure units and the pressure label.
        Load_Pressure_Units(CMB_BackPressureUnits)
        LBL_BackPressure.Text = "Ex&it Pressure:"


        If HighlightOn Then
            ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>The valves of the additional losses database, valued by their manager index (AddLossIndex).</summary>
    Private Sub Load_GenericValves()
        Dim LossIndex As Integer
        With CMB_GenericValves
            .BindStart()
            ' Manager items are 1-based, and only items in the valve category are added. Each
            ' entry keeps its manager index as its value, which ProcessPipeValve uses to look the
            ' item up. BindStart and BindEnd bracket the adds.
            For LossIndex = 1 To AddLossMgr.count
                If AddLossMgr.AddLossItem(LossIndex).Category = CAddLoss.addlossCatEnum.addlossCatValve Then
                    .AFTListAdd(AddLossMgr.AddLossItem(LossIndex).GetDisplayName(2, True), LossIndex)
                End If
            Next LossIndex
            .BindEnd()
            .Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' A handbook valve shows the K of the chosen valve for the base diameter; without a base
    ''' diameter the generic valve message shows instead.
    ''' </summary>
    Private Sub ProcessPipeValve()
        Dim BaseDiameter As Single
        ' Does nothing unless the handbook source is selected.
        If Not OPT_ValveSource_Handbook.Checked Then Exit Sub
        BaseDiameter = GetBaseDiameter()
        ' A result <= 0 covers both the -1 failure value and the 0 from an unmatched type.
        If BaseDiameter <= 0 Then
            LBL_GenericValveMessage.Visible = True
        ElseIf CMB_GenericValves.SelectedIndex >= 0 Then
            ' The diameter in feet from GetBaseDiameter is passed as the second argument of
            ' CalcLossForItem, and the result is written into the K box.
            TXT_Loss.Text = ToSTR(AddLossMgr.AddLossItem(CMB_GenericValves.AFTListSelectedValue).CalcLossForItem(0, BaseDiameter, 0))
        End If
    End Sub

End Class
