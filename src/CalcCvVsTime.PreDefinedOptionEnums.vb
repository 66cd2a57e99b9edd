' Fills a CV vs. open percent grid either by hand or from a predefined valve profile, and keeps
' the plotted curve in step with the grid. Choosing the predefined option hides the user-defined
' controls, resets the profile combo box to its first entry, locks it and clears the grid. A
' profile chosen in the combo box is copied into the grid, with its CV percentages scaled by the
' full-open value, and the grid rows are then replayed into the plot data. The grid handlers add
' Ctrl+V pasting while a cell is being edited, and mouse-wheel scrolling five rows at a time.
Partial Friend Class CalcCvVsTime
    Inherits System.Windows.Forms.Form

	'Type of graph the CV vs. Time is...
	Friend Enum graphtypeEnum As Integer
		graphtypeCvVsOpenPercent
		graphtypeCvVsTime
	End Enum

	'Are we divvying up the CV vs. time by closing or by opening or by both...
	Friend Enum cvtimeTypeEnum As Integer
		cvtimeBoth
		cvtimeClosing
		cvtimeOpening
	End Enum

	'Is the grid being used for CV vs OpenPct or CV vs Time...
	Friend Enum grideditEnum As Integer
		grideditCvVsOpenPct
		grideditCvVsTime
	End Enum

    ''' <summary>
    ''' One profile point list: OpenPercent(i) pairs with CVPercent(i), so both arrays are read with
    ''' the same index and must have the same length.
    ''' </summary>
    Friend Structure OpenPctProfilesValues
        Dim OpenPctProfile As OpenPctProfileEnum
        Dim Name As String
        Dim OpenPercent() As Single
        Dim CVPercent() As Single
    End Structure

    Private Sub OPT_TypePreDefined_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_PreDefined.CheckedChanged

        ' The handler also fires when the option is unchecked, so only the newly checked state
        ' rebuilds the layout.
        If OPT_Type_PreDefined.Checked = False Then
            Exit Sub
        End If

        FRM_OpenPercentType.SuspendLayout()

        'Hide the controls in the User Defined
        LBL_User_Increment.Visible = False
        TXT_User_Increment.Visible = False

        LBL_FullOpenLoss.Visible = True
        TXT_FullOpenLoss.Visible = True

        ' The label sits outside the frame, so the frame's Top and Left are added to turn the
        ' combo box's frame-relative position into form coordinates.
        LBL_FullOpenLoss.Top = cmb_PreDefinedValues.Top - LBL_FullOpenLoss.Height + FRM_OpenPercentType.Top - 9

        LBL_FullOpenLoss.Left = cmb_PreDefinedValues.Left + FRM_OpenPercentType.Left

        TXT_FullOpenLoss.Top = cmb_PreDefinedValues.Top - TXT_FullOpenLoss.Height + FRM_OpenPercentType.Top - 6

        TXT_FullOpenLoss.Left = LBL_FullOpenLoss.Left + LBL_FullOpenLoss.Width + 6

        LBL_ValveRangeability.Visible = False
        TXT_ValveRangeability.Visible = False

        BTN_FillTable.Visible = False
        LBL_TransferredInfo.Visible = False

        BTN_RangeabilityInfo.Visible = False
        BTN_EqualPercentageInfo.Visible = False

        LBL_UserDefinedInfo.Visible = False

        cmb_PreDefinedValues.Visible = True

        ' The combo box is disabled after the index is reset, so its change handler ignores later
        ' index changes until it is enabled again.
        cmb_PreDefinedValues.SelectedIndex = 0
        cmb_PreDefinedValues.Enabled = False

        TXT_FullOpenLoss.BackColor = SystemColors.Window
        TXT_FullOpenLoss.Text = ""
        TXT_User_Increment.Text = ""

        ClearCvVsOpenPctGrid()

        GRD_CvVsOpenPercent.Focus()

        ' Puts the grid cursor on the first data cell, since row 0 and column 0 hold headers.
        GRD_CvVsOpenPercent.Col = 1
        GRD_CvVsOpenPercent.Row = 1

        FRM_OpenPercentType.ResumeLayout()

    End Sub

    Private Sub cmb_PreDefinedValues_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_PreDefinedValues.SelectedIndexChanged

        ' Acts as a guard, so setting the index in code while the combo box is locked does not
        ' reload the grid.
        If cmb_PreDefinedValues.Enabled = False Then
            Exit Sub
        End If

        GRD_CvVsOpenPercent.Clear()

        SetCvVsOpenPercentGridHeaders()

        ' The profile is looked up by the combo box's selected value, not by its index.
        Dim LocalUserValuesCVVsTime As OpenPctProfilesValues = PreDefinedCVVsTimeValuesList.Item(cmb_PreDefinedValues.AFTListSelectedValue())

        For iRow As Integer = 0 To LocalUserValuesCVVsTime.OpenPercent.Length - 1

            ' The full-open value is read again on each pass, and each pass gets the same number;
            ' text that does not parse gives whatever CommonNumbers.CSingle returns.
            FullOpenCv = CommonNumbers.CSingle(TXT_FullOpenLoss.Text, False, False)

            ' Grid row iRow + 1 holds profile point iRow, because row 0 is the header row.
            GRD_CvVsOpenPercent.set_TextMatrix(iRow + 1, 1, CommonStrings.FormatStandard(CommonStrings.ToSTR(LocalUserValuesCVVsTime.OpenPercent(iRow)), True))
            ' CV percentages become absolute CVs; for example 50 percent with a full-open value of
            ' 200 gives 50 * 200 / 100 = 100.
            GRD_CvVsOpenPercent.set_TextMatrix(iRow + 1, 2, CommonStrings.FormatStandard(CommonStrings.ToSTR(LocalUserValuesCVVsTime.CVPercent(iRow) * FullOpenCv / 100), True))

        Next

        LocalPctOpen.ClearAllXYData()
        ' The plot is emptied to one Y group even when index 0 is selected, so the first entry
        ' leaves the plot blank.
        LocalPctOpen.ResetNumYGroups(1)

        If cmb_PreDefinedValues.SelectedIndex > 0 Then

            With GRD_CvVsOpenPercent

                For nRow = 1 To .Rows - 1
                    ' Rows where either cell is not numeric are skipped, so blank or partly filled
                    ' rows add no point.
                    If IsNumeric(.get_TextMatrix(nRow, 1)) = True _
                        AndAlso IsNumeric(.get_TextMatrix(nRow, 2)) = True Then
                        LocalPctOpen.AddXYData(CommonNumbers.CSingle(.get_TextMatrix(nRow, 1), False, False), CommonNumbers.CSingle(.get_TextMatrix(nRow, 2), False, False), 1, 0, False)
                    End If
                Next
            End With
        End If

    End Sub

    Private Sub GRD_CvVsOpenPercent_KeyDownEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_CvVsOpenPercent.KeyDownEdit

        ' Modifiers must equal Control exactly, so Ctrl+Shift+V does not paste.
        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
            ' Moving focus to the button first takes the grid out of cell editing before the paste
            ' writes to the grid.
            BTN_EditPctOpenGrid.Focus()
            SpecWindowPasteMultipliers(GRD_CvVsOpenPercent)
        End If

    End Sub

    Private Sub GRD_CvVsOpenPercent_MouseWheel(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_CvVsOpenPercent.MouseWheel

        With GRD_CvVsOpenPercent

            ' Scrolls up only when TopRow is 1 or more, and down only while the last row is not
            ' yet visible.
            If eventArgs.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If

        End With

    End Sub

    Private Sub GRD_CvVsTime_MouseWheel(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_CvVsTime.MouseWheel

        With GRD_CvVsTime

            If eventArgs.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf eventArgs.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With

    End Sub

End Class
