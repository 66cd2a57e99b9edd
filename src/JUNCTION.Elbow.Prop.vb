' Handles events for the elbow junction form. Right-clicking a connected-pipe label shows a pipe
' tooltip, and releasing the button hides it. Choosing an alternate loss entry fills the loss text
' boxes using the method in SystemData.AltLossFactorMethod. The design alert checklist is kept in
' step with the junction at CurrentJctIndex. The loss-multiplier grid gets a context menu and its
' own wheel scrolling.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class ElbowForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinOptimization

    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                ' Assigning label text to an Integer throws if the text is blank or not numeric.
                ' The empty Catch swallows that, so no tooltip appears.
                Dim PipeIndex As Integer = LBL_ConnectedPipe_Downstream.Text
                Call globalToolTipShow(objtypesEnum.objtypePipe, CType(LBL_ConnectedPipe_Downstream.Text, Integer), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        ' Pairs with the MouseDown handler, so the tooltip stays visible only while the right
        ' button is held.
        If e.Button = MouseButtons.Right Then globalToolTip.Hide()
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(sender As Object, e As MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                Dim PipeIndex As Integer = LBL_ConnectedPipe_Upstream.Text
                Call globalToolTipShow(objtypesEnum.objtypePipe, CType(LBL_ConnectedPipe_Upstream.Text, Integer), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(sender As Object, e As MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = MouseButtons.Right Then globalToolTip.Hide()
    End Sub

    Private Sub ElbowForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call CommonControls.SetFonts(Me)

        SuppressClearOutput = True

        ' Two build strings of the junction are recorded as the form opens. They differ only in
        ' the second BuildData argument, which is True for the output-dependent one.
        FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)

    End Sub

    Private Sub GRD_LossMultiplier_BeforeMouseDown(sender As Object, e As BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown

        If e.Button = MouseButtons.Right Then
            ' Opens mEditGrid at the click point. Setting Cancel keeps the grid from also handling
            ' the right-click as an ordinary mouse down.
            mEditGrid.Show(sender, e.X, e.Y)
            e.Cancel = True
        End If

    End Sub

    Private Sub GRD_LossMultiplier_SetupEditor(sender As Object, e As RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' Gives the cell editor the same menu, so right-clicking inside an active edit shows
        ' mEditGrid too.
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub CMB_3KSelections_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CMB_AltLossSelections.SelectedIndexChanged

        ' All three boxes are blanked first, so any case below that fills nothing leaves them
        ' empty rather than stale.
        TXT_Loss.Text = ""
        TXT_Loss2.Text = ""
        TXT_Loss3.Text = ""

        Dim KValue1 As Single
        Dim KValue2 As Single
        Dim KValue3 As Single
        Dim EqLengthValue1 As Single
        Dim EqLengthValue2 As Single

        Dim LossSelection As Integer
        Dim PipeIndex As Integer
        Dim lElbowEquivLCSelection As equivLengthLossTypeElbowEnum

        LossSelection = CMB_AltLossSelections.AFTListSelectedValue

        Select Case SystemData.AltLossFactorMethod

            Case GlobalMod.alternateLossMethodEnum.alternateLossMethod3K
                Select Case LossSelection
                    ' Under the 3K method, selection 16 leaves all three boxes blank. Every other
                    ' selection is looked up in the elbow 3K table.
                    Case 16
                        TXT_Loss.Text = ""
                        TXT_Loss2.Text = ""
                        TXT_Loss3.Text = ""
                    Case Else
                        ' Darby3KLossTypeValues_Elbows returns the three K values through its
                        ' arguments, and they are written straight into the boxes.
                        Call Darby3KLossTypeValues_Elbows(LossSelection, KValue1, KValue2, KValue3)
                        TXT_Loss.Text = KValue1 'SINGLE
                        TXT_Loss2.Text = KValue2 'SEE
                        TXT_Loss3.Text = KValue3 'N-TRANS
                End Select

            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                Select Case LossSelection
                    ' Selection 3 is the user-entered case. The boxes stay blank and the labels
                    ' switch to the user wording. Every other selection pulls a table value.
                    Case 3
                        TXT_Loss.Text = ""
                        TXT_Loss2.Text = ""

                        LBL_Loss.Text = "Equivalent Length (User):"
                        LBL_EquivLength_Note.Text = "User Equivalent Length values are assumed to be based on the upstream pipe diameter and Hazen-Williams factor."
                    Case Else
                        LBL_Loss.Text = "Equivalent Length (Table):"

                        PipeIndex = FormJctObj.GetUpstreamPipeIndex
                        ' A table value needs an upstream pipe. With no positive index, both boxes
                        ' stay empty.
                        If PipeIndex > 0 Then

                            ' For roughness type 3, the pipe's Roughness is passed as an extra
                            ' argument. Otherwise the call omits it. IDFeet times 12 gives inches,
                            ' so a 0.5 ft diameter is passed as 6.
                            If PipeObj(PipeIndex).RoughnessType = 3 Then
                                lElbowEquivLCSelection = LossSelection
                                Call EquivLengthLossTypeValues_Elbows(SystemData.AltLossFactorMethod, lElbowEquivLCSelection, PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12, EqLengthValue1, EqLengthValue2, PipeObj(PipeIndex).Roughness)
                                ' The selection travels as an enum because the callee takes one by
                                ' reference. The value it returns is copied back into
                                ' LossSelection.
                                LossSelection = lElbowEquivLCSelection
                            Else
                                lElbowEquivLCSelection = LossSelection
                                Call EquivLengthLossTypeValues_Elbows(SystemData.AltLossFactorMethod, lElbowEquivLCSelection, PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12, EqLengthValue1, EqLengthValue2)
                                LossSelection = lElbowEquivLCSelection
                            End If
                            ' A negative first value means the table has no answer for this case,
                            ' so both boxes show the special NA text instead of numbers.
                            If EqLengthValue1 < 0 Then
                                TXT_Loss.Text = GetSpecialOutputTextNA()
                                TXT_Loss2.Text = GetSpecialOutputTextNA()

                            Else
                                TXT_Loss.Text = CommonStrings.ToSTR(EqLengthValue1) 'SINGLE
                                TXT_Loss2.Text = CommonStrings.ToSTR(EqLengthValue2) 'MULTI
                            End If


                        Else
                            TXT_Loss.Text = ""
                            TXT_Loss2.Text = ""

                        End If

                        LBL_EquivLength_Note.Text = "Table Equivalent Length values are based on Schedule 40 Steel pipe diameters, and a Hazen-Williams factor of C=120. " & "The values are adjusted for actual upstream pipe diameter and Hazen-Williams factor. " & "If Hazen-Williams factors are not used, C=120 will be assumed."
                End Select

        End Select

        ToggleHighlightTwice()


    End Sub

    Private Sub BTN_AltLossInfo_Click(sender As Object, e As System.EventArgs) Handles BTN_AltLossInfo.Click

        ' Opens the help topic for the active alternate loss method. Any other method opens
        ' nothing.
        Select Case SystemData.AltLossFactorMethod

            Case GlobalMod.alternateLossMethodEnum.alternateLossMethod3K
                Call Get_Help(10607)

            Case GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_English, GlobalMod.alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                Call Get_Help(10611)
        End Select

    End Sub

    Private Sub TXT_Loss_TextChanged(sender As Object, e As System.EventArgs) Handles TXT_Loss.TextChanged
        'copy value from SEE value to n-transition value

        If OPT_Type_EquivLength.Checked And CMB_AltLossSelections.SelectedIndex = 3 Then
            ' Runs only while the equivalent-length option is checked and list position 3 is
            ' selected. Otherwise the second box is left as typed.
            TXT_Loss2.Text = TXT_Loss.Text
        End If

    End Sub


    Private Sub _FRM_TabFolder_0_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles _FRM_TabFolder_0.Paint

    End Sub

    Private Sub LST_DesignAlerts_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        Dim DesignAlertID As Integer
        Dim DesignAlertIndex As Integer

        ' A negative index refers to no item, so the event is ignored.
        If e.Index < 0 Then Exit Sub

        DesignAlertID = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value

        ' ItemCheck fires before the box actually changes, so the new state must come from
        ' e.NewValue rather than from the list.
        Dim NewState As Boolean = e.NewValue
        DesignAlertIndex = DesignAlertMgr.GetDAIndexFromSetID(DesignAlertID)
        ' Only a positive index from GetDAIndexFromSetID updates the junction. An ID that maps to
        ' zero or below changes nothing.
        If DesignAlertIndex > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DesignAlertIndex, NewState)

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(sender As Object, e As EventArgs) Handles BTN_DAAll.Click
        ' The All, None and Invert buttons pass -1, 0 and 1 respectively to ListSelect. Each then
        ' re-runs CheckDesignAlertsOnTab so the tab reflects the new checks.
        Call CommonControls.ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(sender As Object, e As EventArgs) Handles BTN_DANone.Click
        Call CommonControls.ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(sender As Object, e As EventArgs) Handles BTN_DAInvert.Click
        Call CommonControls.ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(sender As Object, e As EventArgs) Handles BTN_DAManager.Click

        Dim lResult As Integer
        Dim lCtr As Integer

        Dim dam As DesignAlertMgrFrm = New DesignAlertMgrFrm
        dam.HideObjectList = True
        ' Shown modally with this form as owner. It is disposed right after it closes, and only
        ' then is the list rebuilt.
        dam.ShowDialog(Me)
        dam.Dispose()

        ' Refilling the list drops earlier check marks, so the junction's own alert set IDs are
        ' reapplied below.
        Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        If CurrentJctIndex > 0 Then
            ' The junction's design alerts are indexed from 1 to NumDesignAlerts.
            For lCtr = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                lResult = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(lCtr))
                ' A set ID not found in the refreshed list gives -1 and is skipped. SetItemChecked
                ' raises ItemCheck, so each mark also passes through the ItemCheck handler above.
                If lResult >= 0 Then LST_DesignAlerts.SetItemChecked(lResult, True)
            Next lCtr
        End If

        Call CheckDesignAlertsOnTab()

    End Sub

    Private Sub mPaste_Click(sender As Object, e As EventArgs) Handles mPaste.Click

    End Sub

    Private Sub GRD_LossMultiplier_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_LossMultiplier.MouseWheel
        With GRD_LossMultiplier
            ' Scrolls five rows per wheel step. For example, TopRow 10 moves to 5 on an upward
            ' turn, or to 15 on a downward turn if BottomRow is still above the last row.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub


End Class
