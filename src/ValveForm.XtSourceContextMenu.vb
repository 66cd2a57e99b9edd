' Supports the valve form's loss and transient editing: it refreshes the design alert list, stacks
' the loss parameter controls, and switches Xt between user entry and the open percentage table.
' It also fills Xt in the active transient grid from that table and drives one shared edit menu
' for several grids and buttons. ShowContextMenu sets which menu items are visible, and
' BTN_CreateCVVS_Click relies on that to choose its action. The fill button builds a loss-to-Xt
' SortedList in which -1 means no Xt, and GetXtValueForTransientGrid reads it for each transient
' row. Option Compare Text makes string comparisons here case-insensitive, including the Select
' Case on control names.
Option Compare Text

#Region " Imports "
Imports System.Drawing
Imports System.Windows.Forms
Imports EngUnits
Imports AFT.FormControls.CommonControls
Imports AFT.FormControls
#End Region

Partial Friend Class ValveForm
	Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

	'MODULE-LEVEL DATA DECLARATIONS
	'############################################################################
	'############################################################################

#Region "Design Alerts"
    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        ' The manager is shown modally and disposed once it closes, so the list below is rebuilt
        ' only after any edits in it are finished.
        Dim DesignAlertMgr As New DesignAlertMgrFrm
        DesignAlertMgr.HideObjectList = True
        DesignAlertMgr.ShowDialog(Me)
        DesignAlertMgr.Dispose()
        ' Reload list box
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 23, True)

        ' After the list is refilled, check marks are restored from the current junction's stored
        ' alert set IDs. An ID no longer in the list gives an index below zero and is skipped.
        ' With no current junction (index 0 or less), nothing is re-checked.
        Dim NewIndex As Integer
        If CurrentJctIndex > 0 Then
            For i As Integer = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                NewIndex = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(i))
                If NewIndex >= 0 Then
                    LST_DesignAlerts.SetItemChecked(NewIndex, True)
                End If
            Next i
        End If

        ' Runs after the check marks are restored, so it sees the junction's final selection.
        CheckDesignAlertsOnTab()

    End Sub
#End Region

    '##########################################################################################################
    Private Sub BTN_CreateCVVS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CreateCVVS.Click
        ' Summary:
        '   Handles the Create Cv vs Time and Cv vs Open % clicks from outside of the edit grid
        '   Calls the general code in the Edit Grid which determines which context menu event to call

        Dim whichMenuItem As System.Windows.Forms.ToolStripMenuItem
        ' Which item is visible depends on the last ShowContextMenu call: the transient grids and
        ' buttons show mCvVsTime, and the open percentage grid and button show mCvVsOpenPct. The
        ' button therefore repeats whichever curve action the menu last offered.
        If mCvVsTime.Visible Then
            whichMenuItem = mCvVsTime
        Else
            whichMenuItem = mCvVsOpenPct
        End If

        ' Goes through the menu's own click handler with synthetic event arguments, so the button
        ' and the menu item share one code path.
        mEditGrid_ItemClicked(whichMenuItem, New System.Windows.Forms.ToolStripItemClickedEventArgs(whichMenuItem))

    End Sub
    Private Sub AlignOtherLossControls()
        ' Summary:
        '   First find the location and size of the label and text box for the Loss Parameters
        '   Align screen items below the Cv / Kv box

        LBL_xt.Location = New Point(LBL_Loss.Left, LBL_Loss.Bottom + 5)
        ' Each text box is placed from the bottom of the text box above it (+2), and each label
        ' from the bottom of the label above it (+10). The statements must run in this order,
        ' because each one reads positions set by the one before, starting from LBL_Loss and
        ' TXT_Loss.
        TXT_xt.Location = New Point(LBL_xt.Left + LBL_xt.Width + 8, TXT_Loss.Bottom + 2)
        ' Bottom-aligns the guide button with TXT_xt, so it spans the Cv/Kv and Xt rows to the
        ' right of the loss box.
        BTN_CVGuide.Location = New Point(TXT_Loss.Left + TXT_Loss.Width + 2, CInt(TXT_xt.Bottom - BTN_CVGuide.Height))

        LBL_FL.Location = New Point(LBL_xt.Left, LBL_xt.Bottom + 10)
        TXT_FL.Location = New Point(LBL_FL.Left + LBL_FL.Width + 8, TXT_xt.Bottom + 2)
        BTN_FLInfo.Location = New Point(TXT_FL.Left + TXT_FL.Width + 5, TXT_FL.Top)
        LBL_FLOptional.Location = New Point(BTN_FLInfo.Left + BTN_FLInfo.Width + 5, TXT_FL.Top + 3)

        LBL_FD.Location = New Point(LBL_FL.Left, LBL_FL.Bottom + 10)
        TXT_FD.Location = New Point(LBL_FD.Left + LBL_FD.Width + 8, TXT_FL.Bottom + 2)
        BTN_FDInfo.Location = New Point(TXT_FD.Left + TXT_FD.Width + 5, TXT_FD.Top)
        LBL_FDOptional.Location = New Point(BTN_FDInfo.Left + BTN_FDInfo.Width + 5, TXT_FD.Top + 3)

        ' Breaks the label-beside-box pattern: the ID label sits under TXT_FD and its text box
        ' sits under that label, with the units combo to the right of the box.
        LBL_ID.Location = New Point(TXT_FD.Left, TXT_FD.Bottom + 8)
        TXT_ID.Location = New Point(TXT_FD.Left, LBL_ID.Bottom + 8)
        CMB_IDUnits.Location = New Point(TXT_ID.Left + TXT_ID.Width + 3, TXT_ID.Top)
        ' Positioned from BTN_FDInfo rather than from TXT_ID, so the info button and its optional
        ' label follow the FD row.
        BTN_IDInfo.Location = New Point(TXT_FD.Left + TXT_FD.Width + 5, BTN_FDInfo.Bottom + 5)
        LBL_IDOptional.Location = New Point(BTN_IDInfo.Left + BTN_IDInfo.Width + 5, BTN_FDInfo.Bottom + 8)

    End Sub

    Private Sub OPT_XtSource_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_XtSource_User.CheckedChanged
        ' CheckedChanged fires on both the option losing its check and the one gaining it. Only
        ' the newly checked option repaints the grid.
        If Not OPT_XtSource_User.Checked Then Exit Sub

        'change cell background, allow them to fill in open pct
        For iCol As Integer = 1 To GRD_PctOpen.Cols - 1         ' don't include row- #'s
            ' Column 0 holds row numbers and row 0 is the header, so both loops start at 1. Column
            ' 3 holds units and keeps its colour.
            If iCol <> 3 Then  ' don't change units
                For iRow As Integer = 1 To GRD_PctOpen.Rows - 1
                    GRD_PctOpen.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, iRow, iCol) = OptionalColor
                Next iRow
            End If
        Next iCol
        ' With user-entered Xt, the table cannot be used to fill the transient grids.
        BTN_FillXtFromOpenPctTable.Enabled = False

    End Sub

    Private Sub OPT_XtSource_OpenPct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_XtSource_OpenPct.CheckedChanged
        ' Same guard as the user option: only act when this option becomes checked.
        If Not OPT_XtSource_OpenPct.Checked Then Exit Sub

        'change cell background, allow them to fill in open pct
        For iCol As Integer = 1 To GRD_PctOpen.Cols - 1         ' don't include row- #'s
            If iCol <> 3 Then  ' don't change units
                For iRow As Integer = 1 To GRD_PctOpen.Rows - 1
                    ' Cells take the highlight colour when highlighting is on and white otherwise,
                    ' marking the Xt columns as in use.
                    GRD_PctOpen.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, iRow, iCol) = If(HighlightOn, GetHighlightColor(), Color.White)
                Next iRow
            End If
        Next iCol
        BTN_FillXtFromOpenPctTable.Enabled = True

    End Sub

    ''' <summary>
    ''' Works on the grid of the selected transient tab, which has time in column 1, loss in column
    ''' 2 and Xt in column 3. The open percentage table supplies loss from column 2 and Xt from
    ''' column 4. Rows with an empty loss are skipped, and Xt cells are written only when a value is
    ''' found.
    ''' </summary>
    Private Sub BTN_FillXtFromOpenPctTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_FillXtFromOpenPctTable.Click
        ' Summary:
        '   This sub will use the open pct table to interpolate and fill the Xt field in 1st / 2nd transient time grids

        'declare variables
        Dim TransientGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim LossString1, LossString2, LossString3, XTString1, XTString2, XtString3 As String
        LossString1 = ""
        LossString2 = ""
        LossString3 = ""
        XTString1 = ""
        XTString2 = ""
        XtString3 = ""

        Select Case TAB_TransientData.SelectedIndex
            Case 0
                TransientGrid = GRD_TransientData_FirstTransient
            Case 1
                TransientGrid = GRD_TransientData_SecondTransient
        End Select

        'make sure there is something filled in in fields to prevent error for interpolate function (denominator of 0)
        If TransientGrid.TextMatrix(1, 1) = "" Or TransientGrid.TextMatrix(1, 2) = "" Then
            ' Only the first data row is checked; the message names Cv or Kv according to the
            ' selected loss option.
            Dim MsgString As String = "Transient event data for time and " & If(OPT_Loss_CvConstant.Checked, "Cv", "Kv") & " must be entered to fill Xt from open percentage table."
            ShowMessage(MsgString)
        Else

            'determine first two interpolation points - loss values
            For iRow = 1 To GRD_PctOpen.Rows - 1
                ' This scan only confirms that at least two numeric loss entries exist; the
                ' strings it collects are not used in the calculation.
                LossString2 = GRD_PctOpen.TextMatrix(iRow, 2)
                If LossString2 <> "" Then
                    If Not IsNumeric(LossString2) Then
                        Dim MsgString As String = "Loss values in Open Percentage table must be numeric."
                        ShowMessage(MsgString)
                        Exit Sub
                    End If
                    If LossString1 = "" Then
                        LossString1 = LossString2
                    Else
                        LossString3 = LossString2
                        Exit For
                    End If
                End If
            Next

            If LossString1 = "" Or LossString3 = "" Then
                Dim MsgString As String = "At least two points must be entered in the Open Percentage table in order to interpolate values."
                ShowMessage(MsgString)
                Exit Sub
            End If

            'determine second two interpolation points - fill in Xt
            'x = cv, y = xt
            For iRow = 1 To GRD_PctOpen.Rows - 1
                ' Same check for Xt in column 4. The two Xt entries need not be in the same rows
                ' as the two loss entries found above.
                XTString2 = GRD_PctOpen.TextMatrix(iRow, 4)
                If XTString2 <> "" Then
                    If Not IsNumeric(XTString2) Then
                        Dim MsgString As String = "Xt values in Open Percentage table must be numeric."
                        ShowMessage(MsgString)
                        Exit Sub
                    End If
                    If XTString1 = "" Then
                        XTString1 = XTString2
                    Else
                        XtString3 = XTString2
                        Exit For
                    End If
                End If
            Next

            If XTString1 = "" Or XtString3 = "" Then
                Dim MsgString As String = "At least two points must be entered in the Open Percentage table in order to interpolate values."
                ShowMessage(MsgString)
                Exit Sub
            End If


            ' Keys are loss values, so the list stays sorted by loss, and interpolation can step
            ' to neighbouring indices.
            Dim Loss_vs_Xt As New SortedList(Of Single, Single)


            For i As Integer = 1 To GRD_PctOpen.Rows - 1
                ' Get Loss value
                Dim strLoss As String = GRD_PctOpen.TextMatrix(i, 2)

                If strLoss <> "" Then
                    Dim strXt As String = GRD_PctOpen.TextMatrix(i, 4)

                    ' Loss values in the table must be distinct, because a repeated key cannot be
                    ' added. A row with a loss but no Xt is stored as -1, which marks it as
                    ' missing.
                    If Loss_vs_Xt.ContainsKey(CommonNumbers.CSingle(strLoss, False, False)) Then
                        Dim MsgString As String = "Loss values in Open Percentage table must be distinct."
                        ShowMessage(MsgString)
                        Exit Sub
                    End If
                    ' Any duplicate stops the whole fill before a transient cell is written.
                    Loss_vs_Xt.Add(CommonNumbers.CSingle(strLoss, False, False), If(strXt <> "", CommonNumbers.CSingle(strXt, False, False), -1))

                End If
            Next

            ' A missing result is reported once after all rows are processed, rather than once for
            ' each row.
            Dim OneWasMissingData As Boolean = False

            'check to see if anything is in that field, nothing there - can't interpolate
            For i As Integer = 1 To TransientGrid.Rows - 1
                Dim LossString As String = TransientGrid.TextMatrix(i, 2)
                If LossString = "" Then Continue For
                Dim LossValue As Single = CommonNumbers.CSingle(LossString, False, False)

                ' A transient loss not in the table is inserted as a -1 point, so it has a
                ' position between its neighbours. It stays in the list for later rows, where it
                ' is skipped like any other -1 point.
                If Not Loss_vs_Xt.ContainsKey(LossValue) Then Loss_vs_Xt.Add(LossValue, -1)

                'fill if possible
                Dim XtNewValue As String = GetXtValueForTransientGrid(Loss_vs_Xt, LossValue).ToString
                ' -1 comes back both for a gap that cannot be bridged and for any exception; those
                ' cells are left unchanged.
                If XtNewValue = "-1" Then
                    OneWasMissingData = True
                Else
                    TransientGrid.TextMatrix(i, 3) = XtNewValue
                End If
            Next

            If OneWasMissingData Then
                Dim MsgString As String = "Warning: some Xt values could not be interpolated from open percent values in table."
                ShowMessage(MsgString)
            End If
        End If
    End Sub

	''' <summary>
	''' Finds the Xt for a loss already present in the list. A stored value is returned directly.
	''' For a -1 entry, the function extrapolates from the two nearest filled points above or below
	''' when the entry is at an end of the list. Otherwise it interpolates between the nearest
	''' filled points on each side. It returns -1 when it lacks enough points, and on any exception.
	''' </summary>
	Private Function GetXtValueForTransientGrid(ByVal Loss_vs_Xt As System.Collections.Generic.SortedList(Of Single, Single), ByVal LossValue As Single) As Single
		' Summary:
		'   Called by the BTN_FillXtFromOpenPctTable click
		'   Determine Xt value from table or by interpolation

		Try

			If Loss_vs_Xt(LossValue) = -1 Then														' if no data entered for that value
				Dim iRowCurve As Integer = Loss_vs_Xt.IndexOfKey(LossValue)

				' The point is at the low end, so the two nearest filled points above it are used
				' to extrapolate downward.
				If iRowCurve = 0 Then																' First point on the curve
					Dim iAbove As Integer = -1
					Dim iAbove1 As Integer = -1

					' Get point above
					For i As Integer = 1 To Loss_vs_Xt.Count - 1
						If Loss_vs_Xt(Loss_vs_Xt.Keys(i)) = -1 Then Continue For                    'if the value is empty continue until finding a filled value
						If iAbove = -1 Then
							iAbove = i
						Else
							iAbove1 = i
							Exit For
						End If
					Next

					If iAbove <> -1 And iAbove1 <> -1 Then
						Dim x, x0, x1, y, y0, y1 As Single
						x = LossValue
						x0 = Loss_vs_Xt.Keys(iAbove)
						x1 = Loss_vs_Xt.Keys(iAbove1)
						y = -1.0
						' The y names are crossed: y1 is the Xt at x0 and y0 is the Xt at x1. The
						' formula reduces to Xt(x0) + (Xt(x1) - Xt(x0)) * (x - x0) / (x1 - x0).
						' For example, with points (10, 0.6) and (20, 0.7) and loss 5, the result
						' is 0.6 + 0.1 * -5 / 10 = 0.55.
						y0 = Loss_vs_Xt(Loss_vs_Xt.Keys(iAbove1))
						y1 = Loss_vs_Xt(Loss_vs_Xt.Keys(iAbove))

						y = y1 - ((y1 * x + y0 * x0 - y1 * x0 - y0 * x) / (x1 - x0))

						Return y
					Else
						Return -1																	' Unable to interpolate
					End If

				ElseIf iRowCurve = Loss_vs_Xt.Count - 1 Then										' Last point on the curve
					Dim iBelow As Integer = -1
					Dim iBelow1 As Integer = -1

					' Get point below
					For i As Integer = Loss_vs_Xt.Count - 2 To 0 Step -1
						If Loss_vs_Xt(Loss_vs_Xt.Keys(i)) = -1 Then Continue For
						If iBelow = -1 Then
							iBelow = i
						Else
							iBelow1 = i
							Exit For
						End If
					Next

					If iBelow <> -1 And iBelow1 <> -1 Then
						Dim x, x0, x1, y, y0, y1 As Single
						x0 = Loss_vs_Xt.Keys(iBelow1)
						x1 = Loss_vs_Xt.Keys(iBelow)
						x = LossValue
						y0 = Loss_vs_Xt(Loss_vs_Xt.Keys(iBelow1))
						y1 = Loss_vs_Xt(Loss_vs_Xt.Keys(iBelow))
						y = -1.0

						' Reduces to y1 + (y1 - y0) * (x - x1) / (x1 - x0), where x1 is the nearer
						' point. For example, with (10, 0.6) and (20, 0.7) and loss 30, the result
						' is 0.7 + 0.1 * 10 / 10 = 0.8.
						y = y1 - ((y0 * x + y1 * x1 - y1 * x - y0 * x1) / (x1 - x0))

						Return y
					Else
						Return -1																	' Unable to interpolate
					End If

				Else																				' We have a point above and below
					' Searches outward from the point, skipping -1 entries, for the nearest filled
					' neighbour on each side. If either side has none, the function gives up with
					' -1.
					Dim x0, x1, y0, y1 As Single
					x0 = -1.0 : x1 = -1.0 : y0 = -1.0 : y1 = -1.0

					' Get point below
					For i As Integer = iRowCurve - 1 To 0 Step -1
						If Loss_vs_Xt(Loss_vs_Xt.Keys(i)) <> -1 Then
							x0 = Loss_vs_Xt.Keys(i)
							y0 = Loss_vs_Xt(Loss_vs_Xt.Keys(i))
							Exit For
						End If
					Next

					' If the bottom y value couldn't be found then return -1                       ' Couldn't find a point below
					If y0 = -1 Then Return -1

					' Get point above
					For i As Integer = iRowCurve + 1 To Loss_vs_Xt.Count - 1
						If Loss_vs_Xt(Loss_vs_Xt.Keys(i)) <> -1 Then
							x1 = Loss_vs_Xt.Keys(i)
							y1 = Loss_vs_Xt(Loss_vs_Xt.Keys(i))
							Exit For
						End If
					Next
					If y1 = -1 Then Return -1														' Couldn't find a point above

					' Interpolate the value
					Return Interpolate_Y(LossValue, x0, x1, y0, y1)

				End If

			Else
				Return Loss_vs_Xt(LossValue)

			End If

		Catch ex As Exception
			Return -1.0
		End Try

	End Function
	'##########################################################################################################

	Private Sub ShowContextMenuOnButton(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditPctOpenGrid.Click, _
																											BTN_EditTransGrid_FirstTransient.Click, _
																											BTN_EditTransGrid_SecondTransient.Click, _
																											BTN_EditLossGrid.Click
		' Summary:
		'   Channels controls to all turn on and off the context menu

		ShowContextMenu(sender, e)
		' The menu items are set for this button first, then the menu opens at the button's
		' lower-left corner.
		mEditGrid.Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, System.Windows.Forms.Button).Height)

	End Sub
	''' <summary>
	''' Buttons only set which items are visible. Grids also open the menu on a right mouse-down at
	''' the cursor, and cancel the grid's own handling of that click. An unlisted sender name leaves
	''' the item visibility as it was.
	''' </summary>
	Private Sub ShowContextMenu(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRD_LossMultiplier.BeforeMouseDown, _
																	GRD_TransientData_FirstTransient.BeforeMouseDown, _
																	GRD_TransientData_SecondTransient.BeforeMouseDown, _
																	GRD_PctOpen.BeforeMouseDown, _
																	BTN_EditPctOpenGrid.DropdownRectangleClicked, _
																	BTN_EditPctOpenGrid.Click, _
																	BTN_EditTransGrid_FirstTransient.DropdownRectangleClicked, _
																	BTN_EditTransGrid_SecondTransient.DropdownRectangleClicked, _
																	BTN_EditLossGrid.DropdownRectangleClicked
		' Summary:
		'   Sets the options on the Edit Button / Context Menu

		If TypeOf sender Is System.Windows.Forms.ContextMenuStrip Then Exit Sub

		Dim TurnOnContextMenu As Boolean = False
		Select Case sender.Name
			Case "BTN_EditLossGrid"
				ToolStripSeparator1.Visible = False
				mAddTime.Visible = False
				mCvVsTime.Visible = False
				mCvVsOpenPct.Visible = False
			Case "BTN_EditPctOpenGrid"
				ToolStripSeparator1.Visible = True
				mAddTime.Visible = False
				mCvVsTime.Visible = False
				mCvVsOpenPct.Visible = True
			Case "BTN_EditTransGrid_FirstTransient", "BTN_EditTransGrid_SecondTransient"
				ToolStripSeparator1.Visible = True
				mAddTime.Visible = True
				mCvVsTime.Visible = True
				mCvVsOpenPct.Visible = False

			Case "GRD_TransientData_FirstTransient", "GRD_TransientData_SecondTransient"
				TurnOnContextMenu = True
				ToolStripSeparator1.Visible = True
				mAddTime.Visible = True
				mCvVsTime.Visible = True
				mCvVsOpenPct.Visible = False

			Case "GRD_PctOpen"
				TurnOnContextMenu = True
				ToolStripSeparator1.Visible = True
				mAddTime.Visible = False
				mCvVsTime.Visible = False
				mCvVsOpenPct.Visible = True

			Case "GRD_LossMultiplier"
				TurnOnContextMenu = True
				ToolStripSeparator1.Visible = False
				mAddTime.Visible = False
				mCvVsTime.Visible = False
				mCvVsOpenPct.Visible = False

		End Select

		If TurnOnContextMenu Then
			' This cast is reached only for the grid cases, all of which are wired to
			' BeforeMouseDown.
			Dim e2 As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs = e
			If e2.Button = Windows.Forms.MouseButtons.Right Then
				mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e2.X, e2.Y)
				e2.Cancel = True
			End If
		End If

	End Sub
#Region "GRID STUFF"
	'Custom Grid Events for Grid
	Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
		' When Ctrl+V is pressed while a cell is being edited, focus moves to the grid's edit
		' button and the paste is handled by SpecWindowPasteMultipliers rather than by the cell
		' editor. The other grids below do the same.
		If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
			BTN_EditLossGrid.Focus()
			SpecWindowPasteMultipliers(GRD_LossMultiplier)
		End If
	End Sub
	Private Sub GRD_TransientData_FirstTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_FirstTransient.KeyDownEdit
		If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
			BTN_EditTransGrid_FirstTransient.Focus()
			SpecWindowPasteMultipliers(GRD_TransientData_FirstTransient)
		End If
	End Sub
	Private Sub GRD_TransientData_SecondTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_SecondTransient.KeyDownEdit
		If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
			BTN_EditTransGrid_SecondTransient.Focus()
			SpecWindowPasteMultipliers(GRD_TransientData_SecondTransient)
		End If
	End Sub
	'custom scrolling for grids
	Private Sub GRD_TransientData_FirstTransient_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_FirstTransient.MouseWheel
		With Me.GRD_TransientData_FirstTransient
			' Each wheel notch moves 5 rows in the transient grids and 3 in the others. Scrolling
			' up needs TopRow of at least 1, and scrolling down needs the last row to be out of
			' view.
			If e.Delta > 0 And .TopRow >= 1 Then
				.TopRow -= 5
			ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
				.TopRow += 5
			End If

		End With
	End Sub
	Private Sub GRD_TransientData_SecondTransient_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientData_SecondTransient.MouseWheel
		With Me.GRD_TransientData_SecondTransient
			If e.Delta > 0 And .TopRow >= 1 Then
				.TopRow -= 5
			ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
				.TopRow += 5
			End If

		End With
	End Sub
	Private Sub GRD_PctOpen_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PctOpen.MouseWheel
		With Me.GRD_PctOpen
			If e.Delta > 0 And .TopRow >= 1 Then
				.TopRow -= 3
			ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
				.TopRow += 3
			End If

		End With
	End Sub
	Private Sub GRD_LossMultiplier_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_LossMultiplier.MouseWheel
		With Me.GRD_LossMultiplier
			If e.Delta > 0 And .TopRow >= 1 Then
				.TopRow -= 3
			ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
				.TopRow += 3
			End If
		End With
	End Sub
	Private Sub GRD_Constants_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_Constants.MouseWheel
		With Me.GRD_Constants
			If e.Delta > 0 And .TopRow >= 1 Then
				.TopRow -= 3
			ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
				.TopRow += 3
			End If
		End With
	End Sub
#End Region

	Private Sub BTN_AltLossInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AltLossInfo.Click
		' Opens help with a fixed topic number.
		Get_Help(10607)
	End Sub

End Class
