' Handles the valve form's control events: right-click popups on the connected-pipe labels, loss
' model and loss source options, reduced port loss settings, alternate loss entries (3-K and
' equivalent length), transient tab syncing and the design alert list. Most handlers that touch
' the reduced port inputs finish by calling ConfigureRedPortLossModel(False), so the port settings
' are rebuilt from whatever the controls hold at that moment. LoadFlag is shared state that
' suppresses focus changes and recalculation while the form is being filled. After a handler
' changes which fields are enabled or visible, it calls ToggleHighlightTwice when HighlightOn is
' set. Option Compare Text makes this file's = and <> string comparisons case-insensitive.
Option Compare Text

Partial Class ValveForm
	Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform, JUNCTION.iSpecWinOptimization

#Region " Event Handlers "

	''' <summary>
	''' Only a right click acts. The text of LBL_ConnectedPipe_Upstream is read as the pipe number,
	''' and the popup is anchored to that label.
	''' </summary>
	Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
		If (e.Button = MouseButtons.Right) Then
			Try
				' The implicit String-to-Integer conversion throws on empty or non-numeric label
				' text. The empty Catch absorbs the error, so no popup is shown and nothing is
				' reported.
				Dim TempIndex As Integer = LBL_ConnectedPipe_Upstream.Text
				WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, TempIndex, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
			Catch ex As Exception
			End Try
		End If
	End Sub

	''' <summary>
	''' Hides the shared tooltip that the matching right-button MouseDown showed. The tooltip
	''' therefore stays up only while the button is held.
	''' </summary>
	Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
		If (e.Button = MouseButtons.Right) Then
			WORKMOD.globalToolTip.Hide()
		End If
    End Sub

	Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
		If (e.Button = MouseButtons.Right) Then
			Try
				' This conversion acts as the validity check: non-numeric text throws here, before
				' globalToolTipShow is reached. The call itself then passes the label text, which
				' is converted again.
				Dim TempIndex As Integer = LBL_ConnectedPipe_Downstream.Text
				WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, LBL_ConnectedPipe_Downstream.Text, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
			Catch ex As Exception
			End Try
		End If
	End Sub

	''' <summary>
	''' Right-button release hides the shared tooltip shown by the downstream label's MouseDown.
	''' </summary>
	Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
		If (e.Button = MouseButtons.Right) Then
			WORKMOD.globalToolTip.Hide()
		End If
    End Sub

	Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
		If (e.Button = MouseButtons.Right) Then
			Try
				' The same pattern as the downstream label: a failed conversion here skips the
				' popup entirely.
				Dim TempIndex As Integer = LBL_ConnectedPipe_Upstream.Text
				WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, LBL_ConnectedPipe_Upstream.Text, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
			Catch ex As Exception
			End Try
		End If
	End Sub

	''' <summary>
	''' Right-button release hides the popup opened by the upstream label's MouseDown.
	''' </summary>
	Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
		If (e.Button = MouseButtons.Right) Then
			WORKMOD.globalToolTip.Hide()
		End If
    End Sub

	''' <summary>
	''' Records the combo index picked when the constants grid's dropdown closes, in the form-level
	''' NewGridComboIndex field.
	''' </summary>
	Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub

	Private Sub OPT_Loss_KvConstant_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Loss_KvConstant.CheckedChanged
        ' In EXE_Mode, an error in the rest of this handler moves on to the next statement instead
        ' of propagating.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' CheckedChanged fires both for the option being checked and for it being cleared; only
        ' the checked case does any work.
        If OPT_Loss_KvConstant.Checked = True Then
            ' Skipped while LoadFlag is set, so filling the form from stored data does not run the
            ' custom-list check.
            If Not LoadFlag Then
                ChkCustomVal(CMB_CustomList)
            End If

            TAB_Curve.Left = LBL_Loss.Left
            ' With automated sizing in use, the curve tab and its graph and grids are moved and
            ' shrunk to fixed sizes. Otherwise only their Left is aligned with LBL_Loss.
            If IsAutomatedSizingUsedAny() Then
                TAB_Curve.Top = 233
                TAB_Curve.Height = 166
                GRA_Curve.Height = 102
                GRD_Constants.Height = 86
                GRD_LossMultiplier.Height = 115
            End If

            ' Hands the metric Kv model to SetLossModelFields, which sets up the loss fields for
            ' that model.
            SetLossModelFields(lossModelEnum.lossModelKv_metric)
        End If
    End Sub

	Private Sub OPT_FixedLoss_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_FixedLoss.CheckedChanged
        ' Fixed loss: the percent-open input is disabled and TXT_Loss and TXT_xt become editable.
        ' The option below does the reverse.
        If OPT_FixedLoss.Checked = True Then
            LBL_PctOpen.Enabled = False
            TXT_PctOpen.Enabled = False
            EnableTextBox(TXT_PctOpen, False, True, True)
            EnableTextBox(TXT_Loss, True, False, False)
            EnableTextBox(TXT_xt, True, False, False)
            With TXT_Loss
                ' Focus moves only when the box can take it and the form is not loading.
                If .Enabled And .Visible And LoadFlag = False Then .Focus()
            End With
            If HighlightOn = True Then ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_FromOpenPctTable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_FromOpenPctTable.CheckedChanged
        ' Table lookup by percent open: the percent-open input is enabled and TXT_Loss and TXT_xt
        ' are disabled.
        If OPT_FromOpenPctTable.Checked = True Then
            LBL_PctOpen.Enabled = True
            TXT_PctOpen.Enabled = True
            EnableTextBox(TXT_PctOpen, True, False, False)
            EnableTextBox(TXT_Loss, False, False, True)
            EnableTextBox(TXT_xt, False, False, True)
            With TXT_PctOpen
                If .Enabled And .Visible And LoadFlag = False Then
                    ' An empty percent-open value clears TXT_Loss, so no loss stays shown without
                    ' an opening to look it up from.
                    If String.IsNullOrEmpty(.Text) Then TXT_Loss.Text = ""
                    .Focus()
                End If
            End With
            If HighlightOn = True Then ToggleHighlightTwice()
        End If
    End Sub

	Private Sub CHK_AngleSame_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_AngleSame.CheckedChanged
		' Checked locks the outlet angle and leaves the inlet angle editable. Unchecked unlocks
		' the outlet angle, seeds it with the inlet value and focuses it. The Indeterminate state
		' changes neither box.
		Select Case CHK_AngleSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                EnableTextBox(TXT_OutletAngle, False, False, True)
                EnableTextBox(TXT_InletAngle, True, True, False)
            Case System.Windows.Forms.CheckState.Unchecked
                EnableTextBox(TXT_OutletAngle, True, True, False)
                TXT_OutletAngle.Text = TXT_InletAngle.Text
                With TXT_OutletAngle
                    If .Enabled And .Visible Then .Focus()
                End With ' TXT_OutletAngle
        End Select
        ' Runs for every state, so the port loss model always reflects the new angle mode.
        ConfigureRedPortLossModel(False)
    End Sub

	Private Sub CMB_RedPortType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_RedPortType.Leave
		ConfigureRedPortLossModel(False)
    End Sub

	''' <summary>
	''' Skipped during loading. The symmetry adjustment runs first, then the type image is updated,
	''' then the loss model is rebuilt from the result.
	''' </summary>
	Private Sub CMB_RedPortType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_RedPortType.SelectedIndexChanged
		If LoadFlag = False Then

			SymetricReduction()
			SetRedPortTypeImage()

			ConfigureRedPortLossModel(False)
		End If
	End Sub

	''' <summary>
	''' Hovering the small type picture shows the large one on top.
	''' </summary>
	Private Sub IMG_RedPortType_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles IMG_RedPortType.MouseEnter
		IMG_LargeRedPortType.BringToFront()
		IMG_LargeRedPortType.Visible = True
	End Sub

	''' <summary>
	''' The large picture covers the small one, so leaving the large picture is what ends the
	''' preview.
	''' </summary>
	Private Sub IMG_LargeRedPortType_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IMG_LargeRedPortType.MouseLeave
		IMG_LargeRedPortType.Visible = False
		IMG_LargeRedPortType.SendToBack()
	End Sub

    Private Sub CHK_RedPortLoss_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_RedPortLoss.CheckedChanged
        ' With the Handbook source, a base diameter of zero or less shows the generic valve
        ' message. With Handbook and a positive diameter, the message's visibility is left as it
        ' was.
        If Me.GetBaseDiameter <= 0 And OPT_ValveSource_Handbook.Checked = True Then
            LBL_GenericValveMessage.Visible = True
        ElseIf OPT_ValveSource_Handbook.Checked = False Then
            LBL_GenericValveMessage.Visible = False
        End If

        ' The units list is reloaded as area or diameter units depending on whether the port
        ' label's text contains "Area".
        If LBL_PortDia.Text.Contains("Area") Then
            Load_Area_Units(CMB_RedPortUnits)
        Else
            Load_Diameter_Units(CMB_RedPortUnits)
        End If

        ' Turning reduced port loss on makes the direct loss entry read-only, switches the source
        ' to User and enables the port diameter and the frame.
        If CHK_RedPortLoss.Checked = True Then
            EnableTextBox(TXT_Loss, False, False, True)
            OPT_ValveSource_User.Checked = True
            FRM_RedPortLoss.Enabled = True
            IMG_RedPortType.Visible = True

            EnableTextBox(TXT_PortDia, True, False, False)
            ' Setting Checked raises CHK_AngleSame_CheckedChanged only if the box was unchecked.
            ' The explicit ConfigureRedPortLossModel call that follows covers the case where it
            ' was already checked.
            CHK_AngleSame.Checked = True
            ConfigureRedPortLossModel(False)
        Else
            ' Turning reduced port loss off restores direct loss entry and locks the port
            ' diameter.
            EnableTextBox(TXT_Loss, True, False, False)
            FRM_RedPortLoss.Enabled = False
            IMG_RedPortType.Visible = False

            EnableTextBox(TXT_PortDia, False, True, True)
        End If
        If HighlightOn = True Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Leaving the port diameter box rebuilds the reduced port loss model from the new value.
    ''' </summary>
    Private Sub TXT_PortDia_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_PortDia.Leave
        ConfigureRedPortLossModel(False)
    End Sub

    ''' <summary>
    ''' Each key release in either angle box rebuilds the model, so the angles take effect while
    ''' typing rather than on leave.
    ''' </summary>
    Private Sub TXT_InletAngle_KeyUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_InletAngle.KeyUp
        ConfigureRedPortLossModel(False)
    End Sub

    Private Sub TXT_OutletAngle_KeyUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_OutletAngle.KeyUp
        ConfigureRedPortLossModel(False)
    End Sub

    ''' <summary>
    ''' Leaving the units combo rebuilds the model in the newly chosen units.
    ''' </summary>
    Private Sub CMB_RedPortUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_RedPortUnits.Leave
        ConfigureRedPortLossModel(False)
    End Sub

    Private Sub ValveForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)

        ' SuppressClearOutput is set before the snapshots are taken.
        SuppressClearOutput = True

		' The two snapshots of the junction's built data taken on entry. The second call differs
		' only in its second argument being True.
		FullBuildStringUponFormEntry = FormJctObj.BuildData(False, False)
        OutputDependentBuildStringUponEntry = FormJctObj.BuildData(False, True)
	End Sub

	''' <summary>
	''' Every grid's cell editor gets the shared mEditGrid context menu when the editor is set up.
	''' </summary>
	Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
		GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
	End Sub

	Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
		GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
	End Sub

	Private Sub GRD_PctOpen_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.SetupEditor
		GRD_PctOpen.Editor.ContextMenuStrip = mEditGrid
    End Sub

	Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
		' Keeps TAB_TransientData on the page matching the selected event. Any tab other than the
		' second event maps to the first page.
		If TAB_Event_FirstEvent.IsSelected = True Then
			TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
		ElseIf (TAB_Event_SecondEvent.IsSelected = True) Then
			TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
		Else
			TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If
    End Sub

	Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
		' The mirror of TAB_Event_Click: the transient data page drives the event tab, again
		' falling back to the first.
		If TAB_TransientData_FirstTransient.IsSelected = True Then
			TAB_Event.SelectedTab = TAB_Event_FirstEvent
		ElseIf (TAB_TransientData_SecondTransient.IsSelected = True) Then
			TAB_Event.SelectedTab = TAB_Event_SecondEvent
		Else
			TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    Private Sub TXT_Loss2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss2.KeyDown
        ' Delete and Insert do not raise KeyPress, so they are blocked here, while character keys
        ' are blocked in the KeyPress handler.
        Dim iKeyCode As Integer = e.KeyCode
        Dim iModifier As Integer

        ' Integer division by &H10000 keeps only the modifier bits of KeyData. For example, Ctrl
        ' (&H20000) plus A (&H41) is &H20041, which gives 2.
        iModifier = e.KeyData \ &H10000
        If OPT_ValveSource_Darby3K.Checked Then
            ' Under 3-K, the fields are read-only unless the User Defined 3-K type is selected.
            ' Under equivalent length, they are always read-only.
            If (iKeyCode = Keys.Delete Or iKeyCode = Keys.Insert) AndAlso CMB_AltLoss.AFTListSelectedValue <> alternateLoss3KValveEnum.user3KValve Then
                ShowMessage("3-K valve losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                iKeyCode = 0
                ' SuppressKeyPress stops the key from reaching the text box. Resetting the local
                ' iKeyCode has no effect outside this method.
                e.SuppressKeyPress = True
            End If
        ElseIf OPT_ValveSource_EquivLength.Checked Then
            If iKeyCode = Keys.Delete Or iKeyCode = Keys.Insert Then
                ShowMessage("Adjusted Equivalent Length valve losses cannot be modified.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                iKeyCode = 0
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    Private Sub TXT_Loss2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss2.KeyPress
        Dim AsciiNum As Integer
        ' Handles typed characters. Typing '5' (code 53) with a non-user 3-K type shows the
        ' warning, sets AsciiNum to 0 and marks the event handled, so nothing is inserted.
        AsciiNum = Convert.ToInt32(e.KeyChar)

        If OPT_ValveSource_Darby3K.Checked Then
            If CMB_AltLoss.AFTListSelectedValue <> alternateLoss3KValveEnum.user3KValve Then
                ShowMessage("3-K valve losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                AsciiNum = 0
            End If
        ElseIf OPT_ValveSource_EquivLength.Checked Then
            ShowMessage("Adjusted Equivalent Length valve losses cannot be modified.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            AsciiNum = 0
        End If

        ' The character is replaced with Chr(0) when the key is rejected, and Handled keeps the
        ' text box from using it.
        e.KeyChar = Convert.ToChar(AsciiNum)
        ' If we weren't able to handle the keypress, probably an invalid key entry, indicate such.
        If AsciiNum = 0 Then e.Handled = True

    End Sub

	''' <summary>
	''' Only the 3-K rule applies to the third field; the equivalent-length source does not guard
	''' it.
	''' </summary>
	Private Sub TXT_Loss3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss3.KeyDown
		Dim iKeyCode As Integer = e.KeyCode
		Dim iModifier As Integer

		iModifier = e.KeyData \ &H10000
        If OPT_ValveSource_Darby3K.Checked Then
            If (iKeyCode = Keys.Delete Or iKeyCode = Keys.Insert) AndAlso CMB_AltLoss.AFTListSelectedValue <> alternateLoss3KValveEnum.user3KValve Then
                ShowMessage("3-K valve losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                iKeyCode = 0
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

	''' <summary>
	''' The same character blocking as TXT_Loss2_KeyPress, limited to non-user 3-K types.
	''' </summary>
	Private Sub TXT_Loss3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss3.KeyPress
		Dim AsciiNum As Integer
		AsciiNum = Convert.ToInt32(e.KeyChar)

		If OPT_ValveSource_Darby3K.Checked Then
			If CMB_AltLoss.AFTListSelectedValue <> alternateLoss3KValveEnum.user3KValve Then
				ShowMessage("3-K valve losses cannot be modified. To enter custom loss coefficients select the User Defined 3-K type.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				AsciiNum = 0
			End If
		End If

		e.KeyChar = Convert.ToChar(AsciiNum)
		' If we weren't able to handle the keypress, probably an invalid key entry, indicate such.
		If AsciiNum = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Fills the loss fields for the chosen alternate loss type. All three fields are cleared
    ''' first, so a type that yields no values leaves them empty. Which table applies depends on
    ''' SystemData.AltLossFactorMethod, not on the option button that is checked.
    ''' </summary>
    Private Sub CMB_AltLoss_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_AltLoss.SelectedIndexChanged
		Dim intIndex As Integer

		TXT_Loss.Text = ""
		TXT_Loss2.Text = ""
        TXT_Loss3.Text = ""

        Dim sngK1 As Single
        Dim sngKi As Single
        Dim sngKd As Single
        Dim sngLeq As Single
        Dim sngAdjustedLeq As Single

		intIndex = CMB_AltLoss.AFTListSelectedValue
		' A negative value means nothing is selected. The fields stay cleared and the highlight
		' refresh is skipped.
		If intIndex < 0 Then
			'do nothing
		Else
			Select Case SystemData.AltLossFactorMethod
				Case alternateLossMethodEnum.alternateLossMethod3K
					Select Case intIndex
						Case alternateLoss3KValveEnum.user3KValve

							TXT_Loss.Text = ""
							TXT_Loss2.Text = ""
                            TXT_Loss3.Text = ""
                        Case Else

							' Returns K1, Ki and Kd through its ByRef arguments for the built-in
							' 3-K type, and they are shown as text.
							Darby3KLossTypeValues_Valves(intIndex, sngK1, sngKi, sngKd)
                            TXT_Loss.Text = ToSTR(sngK1)
                            TXT_Loss2.Text = ToSTR(sngKi)
                            TXT_Loss3.Text = ToSTR(sngKd)
                    End Select
                Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                    Select Case intIndex
                        Case equivLengthLossTypeValveEnum.user_Leq_Adjust
                            TXT_Loss.Text = ""
                            TXT_Loss2.Text = ""

							LBL_Loss.Text = "Equivalent Length (User):"
							LBL_EquivLength_Note.Text = "User Equivalent Length values are assumed to be based on the upstream pipe diameter and Hazen-Williams factor."

						Case Else
                            LBL_Loss.Text = "Equivalent Length (Table):"


                            ' Table equivalent lengths need an upstream pipe. An index of 0 or
                            ' less leaves both fields blank.
                            Dim indexPipe As Integer = FormJctObj.GetUpstreamPipeIndex
                            If indexPipe > 0 Then
                                'get the upstream pipe roughness
                                If PipeObj(indexPipe).RoughnessType = roughnessEnum.roughnessHW Then
                                    ' IDFeet times 12 gives inches; for example, 0.5 ft becomes 6.
                                    ' A Hazen-Williams pipe passes its own roughness as the
                                    ' factor.
                                    EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, intIndex, PipeObj(indexPipe).IDFeet(diaChangeEnum.diaSolverReduced) * 12, sngLeq, sngAdjustedLeq, PipeObj(indexPipe).Roughness)
                                Else
                                    ' Pipes with other roughness types pass 120, the C value the
                                    ' note text says is assumed.
                                    EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, intIndex, PipeObj(indexPipe).IDFeet(diaChangeEnum.diaSolverReduced) * 12, sngLeq, sngAdjustedLeq, 120)
                                End If
                                ' A negative table length shows the not-applicable text in both
                                ' fields instead of numbers.
                                If sngLeq < 0 Then 'not applicable
                                    TXT_Loss.Text = GetSpecialOutputTextNA()
                                    TXT_Loss2.Text = GetSpecialOutputTextNA()
                                Else
                                    TXT_Loss.Text = ToSTR(sngLeq)
                                    TXT_Loss2.Text = ToSTR(sngAdjustedLeq)
                                End If
                            Else
                                TXT_Loss.Text = ""
                                TXT_Loss2.Text = ""
                            End If
                            LBL_EquivLength_Note.Text = "Table Equivalent Length values are based on Schedule 40 Steel pipe diameters, and a Hazen-Williams factor of C=120. The values are adjusted for actual upstream pipe diameter and Hazen-Williams factor. If Hazen-Williams factors are not used, C=120 will be assumed."

                    End Select
            End Select

			If HighlightOn = True Then
				ToggleHighlightTwice()
			End If

		End If
    End Sub

	''' <summary>
	''' Unchecking the option exits at once, so the layout is only built when this source is chosen.
	''' </summary>
	Private Sub OPT_ValveSource_EquivLength_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ValveSource_EquivLength.CheckedChanged
		If Not OPT_ValveSource_EquivLength.Checked Then Exit Sub
		' Hides the curve, reduced port and loss source parts, empties the generic valve list and
		' loads the equivalent-length types into CMB_AltLoss. Only the equivalent-length model
		' option is then shown and checked.
		TAB_Curve.Visible = False
        CHK_RedPortLoss.Visible = False
        FRM_RedPortLoss.Visible = False
		FRM_LossSource.Visible = False
		FRM_LossModel.Height = 52
        CMB_GenericValves.Enabled = False
        CMB_GenericValves.AFTList.Clear()
        CMB_AltLoss.Enabled = True
        LoadEquivLengthLossTypeText_Valves(CMB_AltLoss)
        ClearOptions(FRM_LossModel)
        OPT_Loss_CvConstant.Visible = False
        OPT_Loss_KvConstant.Visible = False
        OPT_Loss_KConstant.Visible = False
        OPT_Loss_ResistanceCurve.Visible = False
        BTN_Constants.Visible = False

        ' Placed from the Cv option's Top even though that option is now hidden.
        OPT_Loss_EquivLength.Top = OPT_Loss_CvConstant.Top + 5
        OPT_Loss_EquivLength.Visible = True
        OPT_Loss_EquivLength.Checked = True

        ' The two rows are stacked from LBL_Loss. Labels step down by the height plus 8 and boxes
        ' by the height plus 2; for example, a Top of 100 and a Height of 13 put LBL_Loss2 at 121.
        LBL_Loss.Top = FRM_LossModel.Top + 12
        LBL_Loss.Text = "Equivalent Length (Table):"
        ' Width and Left are set, not shifted (111 wider and 115 further right than designed), so
        ' choosing this source again places them as the first time.
        LBL_Loss.Width = 147
        TXT_Loss.Top = FRM_LossModel.Top + 10
        TXT_Loss.Left = 352

        LBL_Loss2.Text = "Equivalent Length (Adjusted):"
        LBL_Loss2.Width = 141
        LBL_Loss2.Left = LBL_Loss.Left
        LBL_Loss2.Top = LBL_Loss.Top + LBL_Loss.Height + 8
        LBL_Loss2.Visible = True
        TXT_Loss2.Left = TXT_Loss.Left
        TXT_Loss2.Top = TXT_Loss.Top + TXT_Loss.Height + 2
        TXT_Loss2.Visible = True
        TXT_Loss2.BringToFront()

        LBL_EquivLengthTable_Units.Visible = True
        LBL_EquivLengthModified_Units.Visible = True
        LBL_EquivLengthModified_Units.BringToFront()

        LBL_EquivLengthTable_Units.Top = LBL_Loss.Top
        ' Each units label sits 5 pixels to the right of its text box.
        LBL_EquivLengthTable_Units.Left = TXT_Loss.Left + TXT_Loss.Width + 5
        LBL_EquivLengthModified_Units.Top = LBL_Loss2.Top
        LBL_EquivLengthModified_Units.Left = TXT_Loss2.Left + TXT_Loss2.Width + 5

        LBL_Image.Visible = False
        ' The 3-K equation image is positioned but hidden. The 3-K handler shows it at the same
        ' spot.
        IMG_3KEquation.Left = 381
        IMG_3KEquation.Top = LBL_Image.Top + 20
        IMG_3KEquation.Visible = False

        FRM_ValveDef.Visible = False
		LBL_EquivLength_Note.Visible = True
		LBL_EquivLength_Note.Left = LBL_Loss.Left
        ' The note is placed 10 pixels below the adjusted-length box, and its text is set by
        ' CMB_AltLoss_SelectedIndexChanged.
        LBL_EquivLength_Note.Top = TXT_Loss2.Top + TXT_Loss2.Height + 10

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub

	Private Sub OPT_ValveSource_Darby3K_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ValveSource_Darby3K.CheckedChanged
        ' Like the equivalent-length handler, clearing this option exits at once. The frame is
        ' made taller (135) to hold three rows, and the model options hidden by the
        ' equivalent-length layout are shown again.
        If Not OPT_ValveSource_Darby3K.Checked Then Exit Sub
		FRM_LossModel.Height = 135
        CMB_GenericValves.Enabled = False
        CMB_GenericValves.AFTList.Clear()
        CMB_AltLoss.Enabled = True
        LoadDarby3KLossTypeText_Valves(CMB_AltLoss)
        ClearOptions(FRM_LossModel)
        ' The K constant model is checked, and the Cv, Kv and curve options are shown but
        ' disabled.
        OPT_Loss_KConstant.Checked = True
        OPT_Loss_EquivLength.Visible = False
        OPT_Loss_CvConstant.Visible = True
        OPT_Loss_KvConstant.Visible = True
        OPT_Loss_KConstant.Visible = True
        OPT_Loss_ResistanceCurve.Visible = True
        BTN_Constants.Visible = True

        OPT_Loss_CvConstant.Enabled = False
		OPT_Loss_KvConstant.Enabled = False
		OPT_Loss_KvConstant.Enabled = False
		OPT_Loss_ResistanceCurve.Enabled = False

		FRM_RedPortLoss.Enabled = False
		' Clearing CHK_RedPortLoss raises its CheckedChanged only if it was checked. That handler
		' then locks the port diameter and makes TXT_Loss editable again.
		CHK_RedPortLoss.Checked = False
		CHK_RedPortLoss.Enabled = False

		LBL_Loss.Text = "K1:"

		LBL_Loss2.Text = "Ki:"
		' K1, Ki and Kd are stacked with the same spacing as the equivalent-length rows. The small
		' Left offsets shift the shorter labels.
		LBL_Loss2.Left = LBL_Loss.Left + 4
        LBL_Loss2.Top = LBL_Loss.Top + LBL_Loss.Height + 8
        LBL_Loss2.Visible = True
        TXT_Loss2.Left = TXT_Loss.Left
        TXT_Loss2.Top = TXT_Loss.Top + TXT_Loss.Height + 2
        TXT_Loss2.Visible = True

        LBL_Loss3.Text = "Kd:"
        LBL_Loss3.Left = LBL_Loss.Left + 1
        LBL_Loss3.Top = LBL_Loss2.Top + LBL_Loss2.Height + 8
        LBL_Loss3.Visible = True
        TXT_Loss3.Left = TXT_Loss2.Left
        TXT_Loss3.Top = TXT_Loss2.Top + TXT_Loss2.Height + 2
		TXT_Loss3.Visible = True

		' The 3-K equation image is shown beside the three coefficient fields.
		LBL_Image.Visible = True
		IMG_3KEquation.Left = 381
		IMG_3KEquation.Top = LBL_Image.Top + 20
		IMG_3KEquation.Visible = True

		FRM_ValveDef.Visible = False

		If HighlightOn = True Then
			ToggleHighlightTwice()
		End If
    End Sub

	Private Sub TXT_Loss_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_Loss.TextChanged
		'update the 3-Loss Loss 2 field to indicate the same loss as the first field
		If OPT_ValveSource_EquivLength.Checked And CMB_AltLoss.SelectedIndex = 3 Then
			TXT_Loss2.Text = TXT_Loss.Text
		End If
    End Sub

	''' <summary>
	''' ItemCheck fires before the item's check state changes, so e.NewValue, not the list's current
	''' state, gives the new setting.
	''' </summary>
	Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
		Dim intDAIndex As Integer
		Dim intSetID As Integer
		Dim boolUse As Boolean
		'If we're on the Design Alerts tab of a Junction
		If e.Index < 0 Then Exit Sub

		' The item's Value is a set ID, which DesignAlertMgr maps to the alert index. Only an
		' index above 0 updates the current junction.
		intSetID = DirectCast(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
		boolUse = e.NewValue
		'Get the ID of the Design Alert, this is for some reason, not stored in the List Box
		intDAIndex = DesignAlertMgr.GetDAIndexFromSetID(intSetID)

		'NOTE: This event is fired when
		'1. The item is selected;
		'2. The checkbox is clicked.
		If intDAIndex > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(intDAIndex, boolUse)

		'Set the updated text for the check boxes
		CheckDesignAlertsOnTab()

	End Sub

	''' <summary>
	''' Selecting an item also refreshes the check box text, because of the two triggers the note
	''' above describes.
	''' </summary>
	Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
		'Set the updated text for the check boxes
		CheckDesignAlertsOnTab()
	End Sub

	''' <summary>
	''' The three buttons differ only in the first argument to ListSelect: -1, 0 or 1. Each then
	''' refreshes the check box text.
	''' </summary>
	Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
		ListSelect(-1, LST_DesignAlerts, True)

        'Set the updated text for the check boxes
        CheckDesignAlertsOnTab()

	End Sub

	''' <summary>
	''' Calls ListSelect with 0, then refreshes the check box text the same way.
	''' </summary>
	Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
		ListSelect(0, LST_DesignAlerts, True)

		'Set the updated text for the check boxes
		CheckDesignAlertsOnTab()

	End Sub

	''' <summary>
	''' Calls ListSelect with 1, then refreshes the check box text the same way.
	''' </summary>
	Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
		ListSelect(1, LST_DesignAlerts, True)

        'Set the updated text for the check boxes
        CheckDesignAlertsOnTab()

    End Sub

#End Region
End Class
