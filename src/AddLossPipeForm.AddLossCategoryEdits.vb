' Handles the events for the additional-loss editor: checkboxes that refilter the category grids,
' the area-change list with its add, delete and quantity controls, and per-grid edit gating and
' validation for the loss category grids. Grid edits go through shared helpers:
' AddLoss_Grids_BeforeEdit decides whether a cell may be edited, the ValidateEdit handlers check
' the typed text, and AddLoss_Grids_AfterEdit updates the matching total-K label. The area-change
' shape and type radio buttons reload the angle or area-ratio combo and then recompute the current
' K through CurrentAC_K. Almost every handler first checks the shared LoadFlag, so setting
' controls while it is True does not start filtering or recalculation.
Partial Friend Class AddLossPipeForm
	Inherits System.Windows.Forms.Form

    Private Sub CHK_Other_User_CheckStateChanged(sender As Object, e As EventArgs) Handles CHK_Other_User.CheckStateChanged
        ' Skipping while LoadFlag is True keeps check-state changes made during setup from
        ' refiltering the grid.
        If LoadFlag = True Then Exit Sub
        FilterGrid(GRD_AddLoss_Others)

    End Sub

    Private Sub CHK_Flange_Other_CheckStateChanged(sender As Object, e As EventArgs) Handles CHK_Flange_Other.CheckStateChanged
        ' The flange grid is refiltered from both flange checkboxes, so either box changing
        ' updates the same grid.
        If LoadFlag = True Then Exit Sub
        FilterGrid(GRD_AddLoss_Flanges)

    End Sub

    Private Sub CHK_Flange_User_CheckStateChanged(sender As Object, e As EventArgs) Handles CHK_Flange_User.CheckStateChanged
        If LoadFlag = True Then Exit Sub
        FilterGrid(GRD_AddLoss_Flanges)

    End Sub


    Private Sub BTN_AddLoss_Click(sender As Object, e As EventArgs) Handles BTN_AddLoss.Click
        AddAreaChange()
    End Sub


    Private Sub BTN_DeleteLoss_Click(sender As Object, e As EventArgs) Handles BTN_DeleteLoss.Click
        ' The index is saved before removal so that the item which moves into the freed slot can
        ' be selected afterwards.
        Dim Current_Index As Integer
        Try
            Current_Index = LST_PipeLosses.SelectedIndex
            ' With no selection SelectedIndex is -1 and RemoveAt throws. The empty Catch swallows
            ' that, and the total below is still recomputed.
            LST_PipeLosses.AFTList.RemoveAt(LST_PipeLosses.SelectedIndex)
            ' Example with three items: deleting index 0 leaves two, and 0 <= 1, so the item that
            ' moved up to index 0 is selected. Deleting index 2 leaves two, and 2 > 1, so the next
            ' branch selects index 1, the new last item.
            If Current_Index <= LST_PipeLosses.AFTList.Count - 1 Then
                LST_PipeLosses.SelectedIndex = Current_Index
            ElseIf LST_PipeLosses.AFTList.Count > 0 Then
                LST_PipeLosses.SelectedIndex = LST_PipeLosses.AFTList.Count - 1
            Else
                BTN_DeleteLoss.Enabled = False
                TXT_EditQuant.Text = ""
                TXT_EditQuant.Enabled = False
                LBL_EditQuant.Enabled = False
            End If
        Catch ex As Exception

        End Try
        ' Slot 0 of mvarTotalCatK and mvarCatCount belongs to the area-change list. Recalculating
        ' here keeps LBL_TotalK_AreaChanges in step after every delete attempt.
        CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(0), mvarCatCount(0))
    End Sub


    Private Sub TXT_EditQuant_TextChanged(sender As Object, e As EventArgs) Handles TXT_EditQuant.TextChanged
        ' Only when EXE_Mode is True are runtime errors in the rest of this handler skipped.
        ' Otherwise they propagate to the caller.
        If (EXE_Mode = True) Then
            On Error Resume Next
        End If
        ' BTN_DeleteLoss.Enabled acts as the "list has items" flag. With no items, a value below 1
        ' blanks the box. With items, a value below 1 is raised to "1", so a selected entry never
        ' gets a zero quantity.
        If CInteger(TXT_EditQuant.Text, False) < 1 And BTN_DeleteLoss.Enabled = False Then
            TXT_EditQuant.Text = ""
        ElseIf CInteger(TXT_EditQuant.Text, False) < 1 And BTN_DeleteLoss.Enabled = True Then
            TXT_EditQuant.Text = "1"
        Else
            ' The text is rewritten in its integer form, so input is normalised to whatever
            ' CInteger makes of it.
            TXT_EditQuant.Text = ToSTR(CInteger(TXT_EditQuant.Text, False))
        End If
        ' This upper clamp runs after the lower one, so with items present the box ends in the
        ' range 1 to 99. For example, "150" first passes through the Else branch unchanged and
        ' then becomes "99".
        If CInteger(TXT_EditQuant.Text, False) > 99 Then
            TXT_EditQuant.Text = "99"
        End If
        ' The clamped text is applied only when a list entry is selected. The area-change total is
        ' then recomputed from the changed quantities.
        If LST_PipeLosses.SelectedItems.Count > 0 Then
            ChngQuantity(LST_PipeLosses, TXT_EditQuant.Text)
            CalcTotalKInList(LST_PipeLosses, LBL_TotalK_AreaChanges, mvarTotalCatK(0), mvarCatCount(0))
        End If
    End Sub


    Private Sub LST_PipeLosses_DoubleClick(sender As Object, e As EventArgs) Handles LST_PipeLosses.DoubleClick
        ' Double-clicking adds one to the quantity. The new text goes through
        ' TXT_EditQuant_TextChanged, so 99 plus 1 is clamped back to "99".
        TXT_EditQuant.Text = ToSTR(CInteger(TXT_EditQuant.Text, False) + 1)
    End Sub

    Private Sub GRD_AddLoss_CheckValves_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_CheckValves.AfterEdit
        ' Each AfterEdit handler passes its own grid and total label to the shared helper, so
        ' every category keeps a separate total.
        AddLoss_Grids_AfterEdit(GRD_AddLoss_CheckValves, LBL_TotalK_CheckValves)
    End Sub

    Private Sub GRD_AddLoss_EntranceExits_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_EntranceExits.AfterEdit
        AddLoss_Grids_AfterEdit(GRD_AddLoss_EntranceExits, LBL_TotalK_EntranceExits)
    End Sub

    Private Sub GRD_AddLoss_Flanges_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Flanges.AfterEdit
        AddLoss_Grids_AfterEdit(GRD_AddLoss_Flanges, LBL_TotalK_Flanges)
    End Sub

    Private Sub GRD_AddLoss_Orifices_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Orifices.AfterEdit
        AddLoss_Grids_AfterEdit(GRD_AddLoss_Orifices, LBL_TotalK_Orifices)
    End Sub

    Private Sub GRD_AddLoss_Others_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Others.AfterEdit
        AddLoss_Grids_AfterEdit(GRD_AddLoss_Others, LBL_TotalK_Others)
    End Sub

    Private Sub GRD_AddLoss_Valves_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Valves.AfterEdit
        AddLoss_Grids_AfterEdit(GRD_AddLoss_Valves, LBL_TotalK_Valves)
    End Sub

    Private Sub GRD_AddLoss_Bends_BackColorChanged(sender As Object, e As EventArgs) Handles GRD_AddLoss_Bends.BackColorChanged

    End Sub

    Private Sub GRD_AddLoss_Bends_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Bends.BeforeEdit
        ' ValidCell starts False, so the edit goes ahead only if the helper call leaves it True.
        ' The helper also receives this grid's item label, K label and component image.
        Dim ValidCell As Boolean
        AddLoss_Grids_BeforeEdit(GRD_AddLoss_Bends, LBL_ItemLoss_Bends, LBL_LossK_Bends, IMG_Component_Bends, ValidCell)
        With GRD_AddLoss_Bends
            If ValidCell <> True Then
                e.Cancel = True
            Else
                ' The empty branches allow the edit. Only columns 1 and 3 are editable, and every
                ' other column is canceled even on a valid row.
                If e.Col = 1 Then
                ElseIf e.Col = 3 Then
                Else
                    e.Cancel = True
                End If
            End If
        End With

    End Sub

	Private Sub GRD_AddLoss_CheckValves_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_CheckValves.BeforeEdit
		Dim ValidCell As Boolean
		AddLoss_Grids_BeforeEdit(GRD_AddLoss_CheckValves, LBL_ItemLoss_CheckValves, LBL_LossK_CheckValves, IMG_Component_CheckValves, ValidCell)
		With GRD_AddLoss_CheckValves
			If ValidCell <> True Then
				e.Cancel = True
			Else
				' The same gate as the bends grid applies: a valid row per the helper, and then
				' only columns 1 or 3.
				If e.Col = 1 Then
				ElseIf e.Col = 3 Then
				Else
					e.Cancel = True
				End If
			End If
		End With

	End Sub

	Private Sub GRD_AddLoss_EntranceExits_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_EntranceExits.BeforeEdit
		Dim ValidCell As Boolean
		AddLoss_Grids_BeforeEdit(GRD_AddLoss_EntranceExits, LBL_ItemLoss_EntranceExits, LBL_LossK_EntranceExits, IMG_Component_EntranceExits, ValidCell)
		With GRD_AddLoss_EntranceExits
			If ValidCell <> True Then
				e.Cancel = True
			Else
				If e.Col = 1 Then
				ElseIf e.Col = 3 Then
				Else
					e.Cancel = True
				End If
			End If
		End With

	End Sub

	Private Sub GRD_AddLoss_Flanges_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Flanges.BeforeEdit
		Dim ValidCell As Boolean
		AddLoss_Grids_BeforeEdit(GRD_AddLoss_Flanges, LBL_ItemLoss_Flanges, LBL_LossK_Flanges, IMG_Component_Flanges, ValidCell)
		With GRD_AddLoss_Flanges
			If ValidCell <> True Then
				e.Cancel = True
			Else
				If e.Col = 1 Then
				ElseIf e.Col = 3 Then
				Else
					e.Cancel = True
				End If
			End If
		End With

	End Sub

	Private Sub GRD_AddLoss_Orifices_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Orifices.BeforeEdit
		Dim ValidCell As Boolean
		AddLoss_Grids_BeforeEdit(GRD_AddLoss_Orifices, LBL_ItemLoss_Orifices, LBL_LossK_Orifices, IMG_Component_Orifices, ValidCell)
		With GRD_AddLoss_Orifices
			If ValidCell <> True Then
				e.Cancel = True
			Else
				If e.Col = 1 Then
				ElseIf e.Col = 3 Then
				Else
					e.Cancel = True
				End If
			End If
		End With

	End Sub

	Private Sub GRD_AddLoss_Others_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Others.BeforeEdit
		Dim ValidCell As Boolean
		AddLoss_Grids_BeforeEdit(GRD_AddLoss_Others, LBL_ItemLoss_Others, LBL_LossK_Others, IMG_Component_Others, ValidCell)
		With GRD_AddLoss_Others
			If ValidCell <> True Then
				e.Cancel = True
			Else
				If e.Col = 1 Then
				ElseIf e.Col = 3 Then
				Else
					e.Cancel = True
				End If
			End If
		End With

	End Sub

	Private Sub GRD_AddLoss_Valves_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLoss_Valves.BeforeEdit
		Dim ValidCell As Boolean
		AddLoss_Grids_BeforeEdit(GRD_AddLoss_Valves, LBL_ItemLoss_Valves, LBL_LossK_Valves, IMG_Component_Valves, ValidCell)
		With GRD_AddLoss_Valves
			If ValidCell <> True Then
				e.Cancel = True
			Else
				If e.Col = 1 Then
				ElseIf e.Col = 3 Then
				Else
					e.Cancel = True
				End If
			End If
		End With

	End Sub

	Private Sub GRD_AddLoss_CheckValves_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_CheckValves.ValidateEdit
		Dim msg As String
		With GRD_AddLoss_CheckValves
			' An empty entry is stored as "0" and accepted rather than rejected.
			If String.IsNullOrEmpty(.EditText) Then
				.EditText = "0"
			ElseIf IsNumeric(.EditText) = False Then
				msg = "Only real numbers are allowed for the quantity."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			ElseIf CSingle(.EditText, False, False) < 0.0! And e.Col = 1 Then
				msg = "The quantity cannot be negative."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			End If
			' Cancel is cleared explicitly so that the empty and accepted numeric cases both
			' commit the edit.
			e.Cancel = False
		End With
	End Sub

	Private Sub GRD_AddLoss_EntranceExits_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_EntranceExits.ValidateEdit
		Dim msg As String
		With GRD_AddLoss_EntranceExits
			' This uses the same rules as the check-valve grid: blank becomes "0", non-numeric
			' text is refused with a message, and negatives are refused only in column 1.
			If String.IsNullOrEmpty(.EditText) Then
				.EditText = "0"
			ElseIf IsNumeric(.EditText) = False Then
				msg = "Only real numbers are allowed for the quantity."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			ElseIf CSingle(.EditText, False, False) < 0.0! And e.Col = 1 Then
				msg = "The quantity cannot be negative."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			End If
			e.Cancel = False
		End With
	End Sub

	Private Sub GRD_AddLoss_Flanges_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Flanges.ValidateEdit
		Dim msg As String
		With GRD_AddLoss_Flanges
			' The flange grid uses identical validation, so any change to the quantity rules must
			' be repeated in each category's ValidateEdit handler.
			If String.IsNullOrEmpty(.EditText) Then
				.EditText = "0"
			ElseIf IsNumeric(.EditText) = False Then
				msg = "Only real numbers are allowed for the quantity."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			ElseIf CSingle(.EditText, False, False) < 0.0! And e.Col = 1 Then
				msg = "The quantity cannot be negative."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			End If
			e.Cancel = False
		End With
	End Sub

	Private Sub GRD_AddLoss_Orifices_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Orifices.ValidateEdit
		Dim msg As String
		With GRD_AddLoss_Orifices
			' For orifices, blank input again commits as "0", and a refused edit keeps the editor
			' open because Cancel is True.
			If String.IsNullOrEmpty(.EditText) Then
				.EditText = "0"
			ElseIf IsNumeric(.EditText) = False Then
				msg = "Only real numbers are allowed for the quantity."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			ElseIf CSingle(.EditText, False, False) < 0.0! And e.Col = 1 Then
				msg = "The quantity cannot be negative."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			End If
			e.Cancel = False
		End With
	End Sub

	Private Sub GRD_AddLoss_Others_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Others.ValidateEdit
		Dim msg As String
		With GRD_AddLoss_Others
			' The other-losses grid uses the same three checks, in the same order.
			If String.IsNullOrEmpty(.EditText) Then
				.EditText = "0"
			ElseIf IsNumeric(.EditText) = False Then
				msg = "Only real numbers are allowed for the quantity."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			ElseIf CSingle(.EditText, False, False) < 0.0! And e.Col = 1 Then
				msg = "The quantity cannot be negative."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			End If
			e.Cancel = False
		End With
	End Sub

	Private Sub GRD_AddLoss_Valves_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_AddLoss_Valves.ValidateEdit
		Dim msg As String
		With GRD_AddLoss_Valves
			' The valves grid uses the same checks. IsNumeric runs before CSingle, so the
			' conversion only ever sees text that IsNumeric accepts.
			If String.IsNullOrEmpty(.EditText) Then
				.EditText = "0"
			ElseIf IsNumeric(.EditText) = False Then
				msg = "Only real numbers are allowed for the quantity."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			ElseIf CSingle(.EditText, False, False) < 0.0! And e.Col = 1 Then
				msg = "The quantity cannot be negative."
				msg = msg & " Please enter a new quantity."
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				e.Cancel = True
				Exit Sub
			End If
			e.Cancel = False
		End With
	End Sub

	Private Sub OPT_Shape_Abrupt_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Shape_Abrupt.CheckedChanged
		If LoadFlag = True Then Exit Sub
		' For an abrupt shape the angle has no role, so the angle header and combo are disabled
		' before K is recomputed. The source label names the reference used for this shape.
		LBL_AreaChangeSource.Text = "Source: Idelchik"
		LBL_AreaChangeAngleHeader.Enabled = False
		CMB_AreaChangeAngle.Enabled = False
		CMB_AreaChangeAngle.BindStart()
		CMB_AreaChangeAngle.BindEnd()
		CurrentAC_K()
	End Sub


	Private Sub OPT_Shape_Conical_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Shape_Conical.CheckedChanged
		If LoadFlag = True Then Exit Sub
		LBL_AreaChangeSource.Text = "Source: Crane"
		LBL_AreaChangeAngleHeader.Enabled = True
		CMB_AreaChangeAngle.Enabled = True
		' For a conical shape the angle list is reloaded before CurrentAC_K, so the K lookup sees
		' a filled angle combo.
		LoadACAngles()
		CurrentAC_K()
	End Sub


	Private Sub OPT_AreaChangeType_Cont_to_SmallArea_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AreaChangeType_Cont_to_SmallArea.CheckedChanged
		If LoadFlag = True Then Return
		Dim currentItem As String
		Dim itmidx As Integer
		' CheckedChanged fires for both the button being cleared and the one being set. Returning
		' when unchecked means only the newly selected type does the work, once.
		If OPT_AreaChangeType_Cont_to_SmallArea.Checked = False Then Return
		' The ratio text is captured before LoadACAreaRatio replaces the list, so the user's
		' choice can be restored if the new list contains it.
		currentItem = CMB_AreaChangeAreaRatio.Text
		LoadACAreaRatio()
		If String.IsNullOrEmpty(currentItem) = False Then
			itmidx = Find_ComboBox_ListIndex(CMB_AreaChangeAreaRatio, currentItem, False, False)
			CMB_AreaChangeAreaRatio.SelectedIndex = itmidx
			' If the old ratio is not in the new list, a contraction to a small area falls back to
			' the last ratio in the list.
			If (CMB_AreaChangeAreaRatio.SelectedIndex < 0) Then
				CMB_AreaChangeAreaRatio.SelectedIndex = CMB_AreaChangeAreaRatio.AFTList.Count - 1
			End If
		Else
			' CurrentAC_K is called directly only when no ratio text was held. The other branch
			' only reselects an item in the combo.
			CurrentAC_K()
		End If
		' The first argument to ChangeImage is the area-change type: 0 here, then 1, 2 and 3 in
		' the handlers below.
		ChangeImage(0, 0)
	End Sub


	Private Sub OPT_AreaChangeType_Exp_to_PipeArea_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AreaChangeType_Exp_to_PipeArea.CheckedChanged
		If LoadFlag = True Then Return
		Dim currentItem As String
		Dim itmidx As Integer
		If OPT_AreaChangeType_Exp_to_PipeArea.Checked = False Then Return
		currentItem = CMB_AreaChangeAreaRatio.Text
		LoadACAreaRatio()
		If String.IsNullOrEmpty(currentItem) = False Then
			itmidx = Find_ComboBox_ListIndex(CMB_AreaChangeAreaRatio, currentItem, False, False)
			CMB_AreaChangeAreaRatio.SelectedIndex = itmidx
			' An expansion to pipe area also falls back to the last list item when the previous
			' ratio is missing.
			If (CMB_AreaChangeAreaRatio.SelectedIndex < 0) Then
				CMB_AreaChangeAreaRatio.SelectedIndex = CMB_AreaChangeAreaRatio.AFTList.Count - 1
			End If
		Else
			CurrentAC_K()
		End If

		ChangeImage(1, 0)
	End Sub


	Private Sub OPT_AreaChangeType_Cont_to_PipeArea_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AreaChangeType_Cont_to_PipeArea.CheckedChanged
		If LoadFlag = True Then Return
		Dim currentItem As String
		Dim itmidx As Integer
		If OPT_AreaChangeType_Cont_to_PipeArea.Checked = False Then Return
		currentItem = CMB_AreaChangeAreaRatio.Text
		LoadACAreaRatio()
		If String.IsNullOrEmpty(currentItem) = False Then
			itmidx = Find_ComboBox_ListIndex(CMB_AreaChangeAreaRatio, currentItem, False, False)
			CMB_AreaChangeAreaRatio.SelectedIndex = itmidx
			If (CMB_AreaChangeAreaRatio.SelectedIndex < 0) Then
				' A contraction to pipe area falls back to the first list item instead of the last
				' one.
				CMB_AreaChangeAreaRatio.SelectedIndex = 0
			End If
		Else
			CurrentAC_K()
		End If

		ChangeImage(2, 0)
	End Sub


	Private Sub OPT_AreaChangeType_Exp_to_LargerArea_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AreaChangeType_Exp_to_LargerArea.CheckedChanged
		If LoadFlag = True Then Return
		Dim currentItem As String
		Dim itmidx As Integer
		If OPT_AreaChangeType_Exp_to_LargerArea.Checked = False Then Return
		currentItem = CMB_AreaChangeAreaRatio.Text
		LoadACAreaRatio()
		If String.IsNullOrEmpty(currentItem) = False Then
			itmidx = Find_ComboBox_ListIndex(CMB_AreaChangeAreaRatio, currentItem, False, False)
			CMB_AreaChangeAreaRatio.SelectedIndex = itmidx
			If (CMB_AreaChangeAreaRatio.SelectedIndex < 0) Then
				' An expansion to a larger area falls back to the first list item, in the same way
				' as a contraction to pipe area.
				CMB_AreaChangeAreaRatio.SelectedIndex = 0
			End If
		Else
			CurrentAC_K()
		End If

		ChangeImage(3, 0)
	End Sub

End Class
