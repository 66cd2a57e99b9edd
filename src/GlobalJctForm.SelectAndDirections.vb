' Drives the steps of a junction-editing form: the option buttons, selection buttons,
' special-select dialog, existing-junction combo and property grid each change the junction
' checklist or the grid, and then call Directions_SetupForNextStep or CheckForStepFour.
' Directions_SetupForNextStep stores the step in StepNumber, restyles the step labels and number
' images, and restarts a timer that flashes the current step's image. CheckForStepFour moves to
' step 4 only when at least one property row and at least one junction are checked, and otherwise
' to step 3. MakeNumberImageLists must fill both image lists before any step change, because steps
' are drawn by indexing those lists 0 to 5. LoadFlag is shared state that makes the
' existing-junction handlers skip their work during programmatic changes.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GlobalJctForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, OPT_JunctionTypes_Existing_CheckedChanged exits at once and
    ''' CMB_ExistingJunctions_SelectedIndexChanged skips its work. The combo handler raises it
    ''' briefly around clearing its own text.
    ''' </summary>
    Private LoadFlag As Boolean
    Private ChangesMade As Boolean      'Whether any change was made while the form was open (as in GlobalPipeForm)
    Private ColOnFocusGEJct As Integer   'The grid cell that keeps focus while values are updated (as in GlobalPipeForm)
    Private RowOnFocusGEJct As Integer
    ''' <summary>
    ''' Last step passed to Directions_SetupForNextStep. The Directions button reapplies it, and the
    ''' flash timer reads it to choose which image to flash.
    ''' </summary>
    Private StepNumber
    ''' <summary>
    ''' Six images per list, at indices 0 to 5 for steps 1, 2, 3a, 3b, 4 and 5, filled by
    ''' MakeNumberImageLists.
    ''' </summary>
    Private EnabledNumberImages As New List(Of Bitmap)
    Private DisabledNumberImages As New List(Of Bitmap)
    ''' <summary>
    ''' FlashOn is the current phase of the flash. NumFlashes counts completed on/off cycles and is
    ''' reset by FlashCurrentStep and when the timer stops.
    ''' </summary>
    Private FlashOn As Boolean
    Private NumFlashes As Integer
    ''' <summary>
    ''' CurrentStepColorLabel is the fore color of the current step's label; the other labels are
    ''' Blue. CurrentStepColorImage is the back color of the current step's number image.
    ''' </summary>
    Private CurrentStepColorLabel As Color
    Private CurrentStepColorImage As Color

    Public WithEvents LST_Junctions As AFTCheckedListBox
    Public WithEvents GRD_SpecificJctChanges As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents CMB_JunctionTypes As AFTComboBox
    Public WithEvents OPT_JunctionTypes_Specific As RadioButton
    Public WithEvents OPT_ShowGEParams_Selected As RadioButton
    Public WithEvents LBL_JctCount As Label

    Private Enum jcttypeEnum
        jcttypeCommon
        jcttypeSpecific
        jcttypeExisting
    End Enum

    ''' <summary>
    ''' Runs only when the option becomes checked. It first expands and unhides every row, then
    ''' walks the rows in junction ranges. In a range with any checked row, unchecked rows are
    ''' hidden and checked rows shown. In a range with no checked row, the collapse flag is set on
    ''' its start row.
    ''' </summary>
    Private Sub OPT_ShowGEParams_Selected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_Selected.CheckedChanged
        Dim RowNum As Integer
        Dim JctRowNum As Integer

        Dim DoUncheck As Boolean

        'only go through all this if they're checking the box
        If OPT_ShowGEParams_Selected.Checked = 0 Then
            Exit Sub
        End If

        With GRD_SpecificJctChanges
            ' The grid is hidden while many rows change and shown again only at the end.
            .Visible = False

            'expand and show all
            For RowNum = 1 To .Rows - 1
                .IsCollapsed(RowNum) = 0
                .RowHidden(RowNum) = 0
            Next

            'check if any JctIndices are checked
            Dim JctIsChecked As Boolean = False
            Dim StartRow As Integer = 1
            Dim EndRow As Integer

            ' A range is one junction's block of rows. A row with RowData 0 is a junction number
            ' row. A range closes on the next such row or on the last row. Only an unchecked row
            ' or the last row can close it, because the checked branch never sets DoUncheck.
            For RowNum = 1 To .Rows - 1
                'if the current cell is checked , set JctIsChecked for the jct
                If .Cell(CellPropertySettings.flexcpChecked, RowNum, 1) = CellCheckedSettings.flexChecked Then
                    JctIsChecked = True
                Else
                    If CBool(.RowData(RowNum) = 0) Or RowNum = .Rows - 1 Then
                        If RowNum = .Rows - 1 Then
                            EndRow = RowNum
                        Else
                            EndRow = RowNum - 1
                        End If


                        DoUncheck = True
                    End If
                End If
                ' The last row always closes the final range, even when it is checked, so the
                ' trailing junction is processed. For example, if rows 4 to 7 form a range with
                ' only row 5 checked, row 8 (RowData 0, unchecked) closes it with EndRow 7. Rows
                ' 4, 6 and 7 are then hidden, row 5 is shown, and StartRow becomes 8.
                If RowNum = .Rows - 1 Then
                    EndRow = RowNum
                    DoUncheck = True
                End If

                'if we get to the end of a jct range, collapse/show the jcts
                If DoUncheck Then
                    If JctIsChecked Then
                        For JctRowNum = StartRow To EndRow
                            If .Cell(CellPropertySettings.flexcpChecked, JctRowNum, 1) = CellCheckedSettings.flexUnchecked Then
                                .RowHidden(JctRowNum) = True
                            Else
                                .RowHidden(JctRowNum) = False
                            End If
                        Next
                    Else
                        ' No row in the range is checked, so only the start row's collapsed state
                        ' changes and no row is hidden.
                        .IsCollapsed(StartRow) = True
                    End If
                    ' The next range starts at the row that closed this one, so the closing
                    ' junction number row is part of it.
                    StartRow = RowNum
                    'reset for the next jct
                    DoUncheck = False
                    JctIsChecked = False
                End If
            Next
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Common mode disables both combos, refreshes the applied junctions, and returns the
    ''' directions to step 2. Enabled = 0 converts to False.
    ''' </summary>
    Private Sub OPT_JunctionTypes_Common_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_JunctionTypes_Common.CheckedChanged
        CMB_JunctionTypes.Enabled = 0
        CMB_ExistingJunctions.Enabled = 0
        UpdateAppliedJcts()
        Directions_SetupForNextStep(2)
    End Sub

    ''' <summary>
    ''' Specific mode enables only the junction type combo. Enabled = 1 converts to True.
    ''' </summary>
    Private Sub OPT_JunctionTypes_Specific_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_JunctionTypes_Specific.CheckedChanged
        CMB_JunctionTypes.Enabled = 1
        CMB_ExistingJunctions.Enabled = 0
        UpdateAppliedJcts()
        Directions_SetupForNextStep(2)
    End Sub

    ''' <summary>
    ''' Each selection button follows the same order: change the checks with
    ''' CommonControls.ListSelect, refresh the count label, then re-evaluate the step. This one
    ''' passes mode -1. The count's total is GlobalMod.MaxJctIndex when Specific is chosen with
    ''' combo value 0, and COMPDATA.NumberOfComponentTypes of the combo value otherwise. Because And
    ''' does not short-circuit, the combo value is read in both cases.
    ''' </summary>
    Private Sub BTN_Select_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_All.Click
        CommonControls.ListSelect(-1, LST_Junctions, True)
        If OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, GlobalMod.MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, COMPDATA.NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Same sequence as BTN_Select_All_Click, passing mode 1 to ListSelect.
    ''' </summary>
    Private Sub BTN_Select_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_Invert.Click
        CommonControls.ListSelect(1, LST_Junctions, True)
        If OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, GlobalMod.MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, COMPDATA.NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Same sequence, passing mode 0 to ListSelect.
    ''' </summary>
    Private Sub BTN_Select_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_None.Click
        CommonControls.ListSelect(0, LST_Junctions, True)
        If OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, GlobalMod.MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, COMPDATA.NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Copies check states into the dialog and back, matching items by junction number through
    ''' AFTListGetIndex. A number missing from LST_Junctions gives an index below 0 and is skipped
    ''' in both directions.
    ''' </summary>
    Private Sub BTN_Select_Special_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_Special.Click
        Dim JctNum As Integer
        Dim LSTJctIndex As Integer

        Cursor.Current = Cursors.WaitCursor

        ' The Using block disposes the dialog however the method leaves it, including the early
        ' Exit Sub on cancel.
        Using SpecialForm = New SelectSpecialForm() With {.AllowOnlyObjType = 1}

        'go through the ListShowJcts box and have a value of checked for any that are checked in LST_Junctions
        For ListIndex As Integer = 0 To SpecialForm.LST_ShowJcts.AFTList.Count - 1
            JctNum = SpecialForm.LST_ShowJcts.AFTList(ListIndex).Value
            'get the index within LST_Junctions
            LSTJctIndex = LST_Junctions.AFTListGetIndex(JctNum)
            If LSTJctIndex >= 0 Then
                If LST_Junctions.GetItemChecked(LSTJctIndex) Then
                    SpecialForm.LST_ShowJcts.SetItemChecked(ListIndex, True)
                Else
                    SpecialForm.LST_ShowJcts.SetItemChecked(ListIndex, False)
                End If
            End If
        Next

        ' The wait cursor covers only the copy into the dialog and is cleared before the dialog is
        ' shown.
        Cursor.Current = Cursors.Default

        SpecialForm.ShowDialog()

        'return if we cancelled
        If CommonControls.FormWasCancelled(SpecialForm) Then
            Exit Sub
        End If

        ' The list is hidden while its checks change and shown again after the Using block ends.
        LST_Junctions.Visible = False
        'go through LST_ShowJcts and check the matching items in LST_Junctions
        For ListIndex As Integer = 0 To SpecialForm.LST_ShowJcts.AFTList.Count - 1
            JctNum = SpecialForm.LST_ShowJcts.AFTList(ListIndex).Value 'JctNum
            'get the index within LST_Junctions
            LSTJctIndex = LST_Junctions.AFTListGetIndex(JctNum)
            If LSTJctIndex >= 0 Then
                If SpecialForm.LST_ShowJcts.GetItemChecked(ListIndex) Then
                    LST_Junctions.SetItemChecked(LSTJctIndex, True)
                Else
                    LST_Junctions.SetItemChecked(LSTJctIndex, False)
                End If
            End If
        Next

        End Using

        LST_Junctions.Visible = True

        If OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, GlobalMod.MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, COMPDATA.NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Same sequence as the other selection buttons, passing mode 3 to ListSelect.
    ''' </summary>
    Private Sub BTN_Select_Workspace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Select_Workspace.Click
        CommonControls.ListSelect(3, LST_Junctions, True)
        If OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, GlobalMod.MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, COMPDATA.NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Grid selection buttons pass modes -1, 1 and 0 to CommonControls.GridSelect, make the grid
    ''' visible, and re-evaluate whether step 4 is reached.
    ''' </summary>
    Private Sub BTN_SelectData_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectData_All.Click
        CommonControls.GridSelect(-1, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
        CheckForStepFour()
    End Sub

    Private Sub BTN_SelectData_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectData_Invert.Click
        CommonControls.GridSelect(1, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
        CheckForStepFour()
    End Sub

    Private Sub BTN_SelectData_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectData_None.Click
        CommonControls.GridSelect(0, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Check changes from a click go through CommonControls.GridClickCheck, then the step is
    ''' re-evaluated, because step 4 depends on checked grid rows.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SpecificJctChanges.MouseClick
        CommonControls.GridClickCheck(GRD_SpecificJctChanges)
        CheckForStepFour()
    End Sub
    ''' <summary>
    ''' Toggles the directions popup, then reapplies the current step. Directions_SetupForNextStep
    ''' shows the number images only while the popup is open, so this keeps them in sync.
    ''' </summary>
    Private Sub BTN_Directions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Directions.Click
        If FLY_Directions.IsPopupOpen Then
            FLY_Directions.HidePopup(True)
        Else
            FLY_Directions.ShowPopup()
        End If
        Directions_SetupForNextStep(StepNumber)
    End Sub
    ''' <summary>
    ''' Every label and image is restyled on each call. A label is bold, underlined and in
    ''' CurrentStepColorLabel only when its step matches; all others are regular and blue. Step 3
    ''' highlights both 3a and 3b, which take their font from LBL_Directions3_Body. A step outside 1
    ''' to 5 leaves every label regular and every image disabled.
    ''' </summary>
    Private Sub Directions_SetupForNextStep(ByVal StepNumberIn As Integer)
        'Jump here if this data should change every time you change a step so that it reverts to the right values or appearance

        StepNumber = StepNumberIn
        ' A new Font is built from the family and size of the matching body label, so only the
        ' style differs between the current step and the others.
        LBL_Directions1.Font = New Drawing.Font(LBL_Directions1_Body.Font.Name, LBL_Directions1_Body.Font.Size, If(StepNumberIn = 1, FontStyle.Underline Or FontStyle.Bold, FontStyle.Regular))
        LBL_Directions1.ForeColor = If(StepNumberIn = 1, CurrentStepColorLabel, Color.Blue)

        LBL_Directions2.Font = New Drawing.Font(LBL_Directions2_Body.Font.Name, LBL_Directions2_Body.Font.Size, If(StepNumberIn = 2, FontStyle.Underline Or FontStyle.Bold, FontStyle.Regular))
        LBL_Directions2.ForeColor = If(StepNumberIn = 2, CurrentStepColorLabel, Color.Blue)

        LBL_Directions3a.Font = New Drawing.Font(LBL_Directions3_Body.Font.Name, LBL_Directions3_Body.Font.Size, If(StepNumberIn = 3, FontStyle.Underline Or FontStyle.Bold, FontStyle.Regular))
        LBL_Directions3a.ForeColor = If(StepNumberIn = 3, CurrentStepColorLabel, Color.Blue)

        LBL_Directions3b.Font = New Drawing.Font(LBL_Directions3_Body.Font.Name, LBL_Directions3_Body.Font.Size, If(StepNumberIn = 3, FontStyle.Underline Or FontStyle.Bold, FontStyle.Regular))
        LBL_Directions3b.ForeColor = If(StepNumberIn = 3, CurrentStepColorLabel, Color.Blue)

        LBL_Directions4.Font = New Drawing.Font(LBL_Directions4_Body.Font.Name, LBL_Directions4_Body.Font.Size, If(StepNumberIn = 4, FontStyle.Underline Or FontStyle.Bold, FontStyle.Regular))
        LBL_Directions4.ForeColor = If(StepNumberIn = 4, CurrentStepColorLabel, Color.Blue)

        LBL_Directions5.Font = New Drawing.Font(LBL_Directions5_Body.Font.Name, LBL_Directions5_Body.Font.Size, If(StepNumberIn = 5, FontStyle.Underline Or FontStyle.Bold, FontStyle.Regular))
        LBL_Directions5.ForeColor = If(StepNumberIn = 5, CurrentStepColorLabel, Color.Blue)

        ' Image indices follow the list order from MakeNumberImageLists; step 3 uses indices 2 and
        ' 3.
        PIC_1.Image = If(StepNumberIn = 1, EnabledNumberImages(0), DisabledNumberImages(0))
        PIC_2.Image = If(StepNumberIn = 2, EnabledNumberImages(1), DisabledNumberImages(1))
        PIC_3a.Image = If(StepNumberIn = 3, EnabledNumberImages(2), DisabledNumberImages(2))
        PIC_3b.Image = If(StepNumberIn = 3, EnabledNumberImages(3), DisabledNumberImages(3))
        PIC_4.Image = If(StepNumberIn = 4, EnabledNumberImages(4), DisabledNumberImages(4))
        PIC_5.Image = If(StepNumberIn = 5, EnabledNumberImages(5), DisabledNumberImages(5))
        If FLY_Directions.IsPopupOpen Then
            PIC_1.Visible = True
            PIC_2.Visible = True
            PIC_3a.Visible = True
            PIC_3b.Visible = True
            PIC_4.Visible = True
            PIC_5.Visible = True
        Else
            PIC_1.Visible = False
            PIC_2.Visible = False
            PIC_3a.Visible = False
            PIC_3b.Visible = False
            PIC_4.Visible = False
            PIC_5.Visible = False
        End If
        ' The step 2 body text depends on whether the Existing option is chosen, so it is
        ' rewritten each time step 2 is entered.
        If StepNumberIn = 2 Then
            If OPT_JunctionTypes_Existing.Checked Then
                LBL_Directions2_Body.Text = "Choose the desired junction" & vbCrLf & "to copy data from" & vbCrLf & "in the junction drop down " & vbCrLf & "list"
            Else
                LBL_Directions2_Body.Text = "Fill out the desired inputs" & vbCrLf & "in the junction property " & vbCrLf & "window" & vbCrLf & "('Select Junction Data')"
            End If
        End If
        ' Restarting the flash resets its counters, so each step change gets a full flash
        ' sequence.
        FlashCurrentStep()
    End Sub
    ''' <summary>
    ''' The adding order defines the indices 0 to 5 used by Directions_SetupForNextStep. This must
    ''' run before that method, or indexing the lists raises ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub MakeNumberImageLists()
        EnabledNumberImages.Add(My.Resources.aft16_Number_1)
        EnabledNumberImages.Add(My.Resources.aft16_Number_2)
        EnabledNumberImages.Add(My.Resources.aft16_Number_3a)
        EnabledNumberImages.Add(My.Resources.aft16_Number_3b)
        EnabledNumberImages.Add(My.Resources.aft16_Number_4)
        EnabledNumberImages.Add(My.Resources.aft16_Number_5)

        DisabledNumberImages.Add(My.Resources.aft16_Number_1_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_2_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_3a_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_3b_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_4_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_5_Disabled)
    End Sub

    Private Sub FlashCurrentStep()
        NumFlashes = 0
        FlashOn = False
        TIM_DirectionsFlash.Start()
    End Sub

    ''' <summary>
    ''' Each tick flips FlashOn, and NumFlashes rises on each off phase. Tick 1 is on; tick 2 is off
    ''' (1); and so on until tick 8 is off (4). Since 4 &gt; 3, the timer stops after four on
    ''' phases.
    ''' </summary>
    Private Sub TIM_DirectionsFlash_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TIM_DirectionsFlash.Tick
        FlashOn = Not FlashOn
        If Not FlashOn Then NumFlashes += 1

        PIC_1.BackColor = If(StepNumber = 1, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_2.BackColor = If(StepNumber = 2, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_3a.BackColor = If(StepNumber = 3, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_3b.BackColor = If(StepNumber = 3, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_4.BackColor = If(StepNumber = 4, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_5.BackColor = If(StepNumber = 5, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)

        ' After the timer stops, the current step's image keeps CurrentStepColorImage steadily,
        ' and all others get the control color.
        If NumFlashes > 3 Then
            FlashOn = False
            NumFlashes = 0
            TIM_DirectionsFlash.Stop()

            PIC_1.BackColor = If(StepNumber = 1, CurrentStepColorImage, SystemColors.Control)
            PIC_2.BackColor = If(StepNumber = 2, CurrentStepColorImage, SystemColors.Control)
            PIC_3a.BackColor = If(StepNumber = 3, CurrentStepColorImage, SystemColors.Control)
            PIC_3b.BackColor = If(StepNumber = 3, CurrentStepColorImage, SystemColors.Control)
            PIC_4.BackColor = If(StepNumber = 4, CurrentStepColorImage, SystemColors.Control)
            PIC_5.BackColor = If(StepNumber = 5, CurrentStepColorImage, SystemColors.Control)
        End If
    End Sub

    ''' <summary>
    ''' Fills CMB_ExistingJunctions in junction number order. Each SortedList entry is keyed by the
    ''' junction's Number and holds its JctIndex and display text, so the combo value is a JctIndex.
    ''' Key 0 holds a blank first entry with value 0. SortedList.Add throws ArgumentException if two
    ''' junctions share a Number or one has Number 0.
    ''' </summary>
    Private Sub LoadExistingJunctions()
        Dim JctIndex As Integer

        Dim ExistingJctList As SortedList(Of Integer, Tuple(Of Integer, String)) = New SortedList(Of Integer, Tuple(Of Integer, String))

        'start empty
        ExistingJctList.Add(0, Tuple.Create(0, ""))
        For JctIndex = 1 To GlobalMod.MaxJctIndex
            ExistingJctList.Add(GlobalMod.JctObj(JctIndex).Number, Tuple.Create(JctIndex, GlobalMod.JctObj(JctIndex).NumberAndName(False, 1, False)))
        Next

        ' Sorting is turned off so the number order built above is kept.
        CMB_ExistingJunctions.Sorted = False
        With CMB_ExistingJunctions
            .BindStart()
            For Each item As KeyValuePair(Of Integer, Tuple(Of Integer, String)) In ExistingJctList
                .AFTListAdd(item.Value.Item2, item.Value.Item1)
            Next
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Unchecking also raises this event, so the work runs only when the option becomes checked. A
    ''' combo value above 0 is a real junction index: its data fills the grid and the directions
    ''' move to step 3. Value 0 is the blank entry, which shows the hidden-grid label and returns to
    ''' step 2.
    ''' </summary>
    Private Sub OPT_JunctionTypes_Existing_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_JunctionTypes_Existing.CheckedChanged
        If LoadFlag Then
            Exit Sub
        End If
        If OPT_JunctionTypes_Existing.Checked Then
            CMB_JunctionTypes.Enabled = 0
            CMB_ExistingJunctions.Enabled = 1
            UpdateAppliedJcts()
            If CMB_ExistingJunctions.AFTListSelectedValue > 0 Then
                Dim DummyFlag As Boolean = GlobalMod.JctObj(CMB_ExistingJunctions.AFTListSelectedValue).FillEditGrid(GRD_SpecificJctChanges)
                SetupEditGrid()
                Directions_SetupForNextStep(3)
            Else
                LBL_GridHidden_Existing.Visible = 1
                Directions_SetupForNextStep(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The combo value is a JctIndex from LoadExistingJunctions. A selected junction fills the edit
    ''' grid and moves to step 3; the blank entry hides the info label, shows the hidden-grid label
    ''' and returns to step 2.
    ''' </summary>
    Private Sub CMB_ExistingJunctions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_ExistingJunctions.SelectedIndexChanged
        If Not LoadFlag Then
            If CMB_ExistingJunctions.AFTListSelectedValue > 0 Then
                UpdateAppliedJcts()
                Dim DummyFlag As Boolean = GlobalMod.JctObj(CMB_ExistingJunctions.AFTListSelectedValue).FillEditGrid(GRD_SpecificJctChanges)
                SetupEditGrid()
                Directions_SetupForNextStep(3)
                LBL_GridHidden_Existing.Visible = False
            Else
                LBL_ExistingInfo.Visible = False
                LBL_GridHidden_Existing.Visible = True
                Directions_SetupForNextStep(2)
            End If
        End If
        ' LoadFlag is raised while the text is cleared, so any selection event this causes skips
        ' the work above. LoadFlag always ends False here, even if it was True on entry.
        LoadFlag = True
        CMB_ExistingJunctions.Text = ""
        LoadFlag = False
    End Sub
    ''' <summary>
    ''' Focus is taken on mouse entry so wheel events reach GRD_SpecificJctChanges_MouseWheel.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_SpecificJctChanges.MouseEnter
        GRD_SpecificJctChanges.Focus()
    End Sub
    Private Function NumJctsAppliedSelected() As Integer
        With LST_Junctions
            NumJctsAppliedSelected = .CheckedItems.Count
        End With
    End Function
    ''' <summary>
    ''' Counts rows whose RowData is not 0 and whose column 1 is checked. Unlike the show-selected
    ''' handler, the loop starts at row 0.
    ''' </summary>
    Private Function NumPropertiesSetToApply() As Integer
        Dim ItemNum As Integer
        NumPropertiesSetToApply = 0
        With GRD_SpecificJctChanges
            For ItemNum = 0 To .Rows - 1
                If Not CBool(.RowData(ItemNum) = 0) Then 'not the jct #s
                    If .GetCellCheck(ItemNum, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                        NumPropertiesSetToApply += 1
                    End If
                End If
            Next
        End With
    End Function
    ''' <summary>
    ''' Step 4 needs both counts above zero. Because And does not short-circuit, both counts are
    ''' always computed.
    ''' </summary>
    Private Sub CheckForStepFour()
        If NumPropertiesSetToApply() > 0 And NumJctsAppliedSelected() > 0 Then
            Directions_SetupForNextStep(4)
        Else
            Directions_SetupForNextStep(3)
        End If

    End Sub
    ''' <summary>
    ''' Each wheel event moves TopRow by 5 rows, whatever the size of Delta. Upward scrolling needs
    ''' TopRow of at least 1; downward scrolling needs the bottom visible row to be above the last
    ''' row. For example, TopRow 10 with BottomRow 20 of 30 rows becomes 15 on a downward turn.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SpecificJctChanges.MouseWheel
        'desired functionality is to scroll the page up and down by 5 rows when mouse wheel is used above the bottom or top row
        With GRD_SpecificJctChanges
            If e.Delta > 0 And CBool(.TopRow >= 1) Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And CBool(.BottomRow < .Rows - 1) Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub
End Class
