' Drives the numbered directions panel of the pipe-editing form and the choice between entering
' new pipe data and copying data from an existing pipe. Directions_SetupForNextStep stores the
' step in StepNumber, restyles the direction labels and number pictures, and starts a flash that
' the timer tick handler plays out, leaving the current step highlighted. The option-button and
' combo handlers choose step 2 or 3 depending on whether an existing pipe is picked, filling
' GRD_SpecificPipeChanges from that pipe, and CheckForStepFour moves on to step 4 once grid
' properties and target pipes are both checked. LoadFlag makes handlers skip their work during
' programmatic changes. MakeNumberImageLists must run before any step setup, because the step code
' reads image indexes 0 to 5.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic
Partial Class GlobalPipeForm
    Inherits System.Windows.Forms.Form

#Region " Step-wise Directions Code "

#Region " Variables "
#End Region

    ''' <summary>
    ''' Steps 1 to 5 are the meaningful values, and step 3 highlights both the 3a and 3b labels and
    ''' pictures. Any other value, such as 0, leaves every label regular and blue and every picture
    ''' disabled. Each heading label borrows its font family and size from its matching body label,
    ''' so only the style changes.
    ''' </summary>
    Private Sub Directions_SetupForNextStep(ByVal StepNumberIn As Integer)
        'Put Everything Back The Way it was before
        StepNumber = StepNumberIn
        ' Bold (1) plus Underline (4) gives 5, which equals Bold Or Underline because the flag
        ' bits do not overlap.
        LBL_Directions1.Font = New Font(LBL_Directions1_Body.Font.Name, LBL_Directions1_Body.Font.Size, If(StepNumberIn = 1, CType(FontStyle.Bold + FontStyle.Underline, FontStyle), CType(FontStyle.Regular, FontStyle)))
        LBL_Directions1.ForeColor = If(StepNumberIn = 1, CurrentStepColorLabel, Color.Blue)
        LBL_Directions2.Font = New Font(LBL_Directions2_Body.Font.Name, LBL_Directions2_Body.Font.Size, If(StepNumberIn = 2, CType(FontStyle.Bold + FontStyle.Underline, FontStyle), CType(FontStyle.Regular, FontStyle)))
        LBL_Directions2.ForeColor = If(StepNumberIn = 2, CurrentStepColorLabel, Color.Blue)
        LBL_Directions3a.Font = New Font(LBL_Directions3_Body.Font.Name, LBL_Directions3_Body.Font.Size, If(StepNumberIn = 3, CType(FontStyle.Bold + FontStyle.Underline, FontStyle), CType(FontStyle.Regular, FontStyle)))
        LBL_Directions3a.ForeColor = If(StepNumberIn = 3, CurrentStepColorLabel, Color.Blue)
        LBL_Directions3b.Font = New Font(LBL_Directions3_Body.Font.Name, LBL_Directions3_Body.Font.Size, If(StepNumberIn = 3, CType(FontStyle.Bold + FontStyle.Underline, FontStyle), CType(FontStyle.Regular, FontStyle)))
        LBL_Directions3b.ForeColor = If(StepNumberIn = 3, CurrentStepColorLabel, Color.Blue)
        LBL_Directions4.Font = New Font(LBL_Directions4_Body.Font.Name, LBL_Directions4_Body.Font.Size, If(StepNumberIn = 4, CType(FontStyle.Bold + FontStyle.Underline, FontStyle), CType(FontStyle.Regular, FontStyle)))
        LBL_Directions4.ForeColor = If(StepNumberIn = 4, CurrentStepColorLabel, Color.Blue)
        LBL_Directions5.Font = New Font(LBL_Directions5_Body.Font.Name, LBL_Directions5_Body.Font.Size, If(StepNumberIn = 5, CType(FontStyle.Bold + FontStyle.Underline, FontStyle), CType(FontStyle.Regular, FontStyle)))
        LBL_Directions5.ForeColor = If(StepNumberIn = 5, CurrentStepColorLabel, Color.Blue)
        ' Image indexes run one per picture rather than one per step, so step 3 uses indexes 2 and
        ' 3, and steps 4 and 5 use indexes 4 and 5.
        PIC_1.Image = If(StepNumberIn = 1, EnabledNumberImages(0), DisabledNumberImages(0))
        PIC_2.Image = If(StepNumberIn = 2, EnabledNumberImages(1), DisabledNumberImages(1))
        PIC_3a.Image = If(StepNumberIn = 3, EnabledNumberImages(2), DisabledNumberImages(2))
        PIC_3b.Image = If(StepNumberIn = 3, EnabledNumberImages(3), DisabledNumberImages(3))
        PIC_4.Image = If(StepNumberIn = 4, EnabledNumberImages(4), DisabledNumberImages(4))
        PIC_5.Image = If(StepNumberIn = 5, EnabledNumberImages(5), DisabledNumberImages(5))
        'Behavior for the flyouts
        If FLY_Directions.IsPopupOpen Then
            ' The number pictures show only while the directions flyout is open at the time of
            ' this call, and they are hidden otherwise.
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
        'Conditional Messaging
        If StepNumberIn = 2 Then
            ' The step 2 hint depends on which pipe-type option is checked, so it tells the user
            ' either to fill in the property window or to pick a source pipe.
            If OPT_PipeTypes_New.Checked Then
                LBL_Directions2_Body.Text = "Fill out the desired inputs" & vbNewLine & "in the pipe property " & vbNewLine & "window" & vbNewLine & "('Select Pipe Data')"
            Else
                LBL_Directions2_Body.Text = "Choose the desired pipe" & vbNewLine & "to copy data from" & vbNewLine & "in the pipe drop down " & vbNewLine & "list"
            End If
        End If
        'Flash the current directions step to call attention to it being the current directions step
        FlashCurrentStep()
    End Sub

    ''' <summary>
    ''' The order of each list must match PIC_1, PIC_2, PIC_3a, PIC_3b, PIC_4, PIC_5, because the
    ''' step code indexes both lists by that position.
    ''' </summary>
    Private Sub MakeNumberImageLists()
        'Make the enabled and disabled number image lists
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

#Region " Flash Current Step "
    ''' <summary>
    ''' The counters are reset before the timer starts, so a step change during a running flash
    ''' starts a fresh set of four blinks.
    ''' </summary>
    Private Sub FlashCurrentStep()
        'Start the current step flash
        NumFlashes = 0
        FlashOn = False
        TIM_DirectionsFlash.Start()
    End Sub
    ''' <summary>
    ''' Each tick flips FlashOn, and the count rises on every off phase. Traced: ticks 1 to 8 go on,
    ''' off(1), on, off(2), on, off(3), on, off(4). At 4 the count exceeds 3, so the timer stops
    ''' after eight ticks and the current step keeps a steady highlight. Only pictures for
    ''' StepNumber ever receive the highlight colour.
    ''' </summary>
    Private Sub TIM_DirectionsFlash_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TIM_DirectionsFlash.Tick
        'Stop the flash after 4 iterations
        FlashOn = Not FlashOn
        If FlashOn = False Then NumFlashes += 1
        PIC_1.BackColor = If(StepNumber = 1, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_2.BackColor = If(StepNumber = 2, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_3a.BackColor = If(StepNumber = 3, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_3b.BackColor = If(StepNumber = 3, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_4.BackColor = If(StepNumber = 4, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
        PIC_5.BackColor = If(StepNumber = 5, If(FlashOn, CurrentStepColorImage, SystemColors.Control), SystemColors.Control)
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
#End Region
#End Region

    ''' <summary>
    ''' The pipes are keyed by their Number, so the combo lists them in pipe-number order, with a
    ''' blank entry under key 0 first. SortedList.Add throws on a duplicate key, so pipe numbers
    ''' must be unique and must not be 0. Each item's value is the pipe's index into PipeObj, not
    ''' its number.
    ''' </summary>
    Private Sub LoadExistingPipes()
        Dim temp As New SortedList(Of Integer, Tuple(Of Integer, String))
        temp.Add(0, Tuple.Create(Of Integer, String)(0, ""))
        For i = 1 To MaxPipeIndex
            temp.Add(PipeObj(i).Number, Tuple.Create(Of Integer, String)(i, PipeObj(i).NumberAndName))
        Next
        ' Sorting is turned off so the combo keeps the number order built above instead of
        ' re-sorting by display text.
        CMB_ExistingPipes.Sorted = False
        With CMB_ExistingPipes
            .BindStart()
            For Each item In temp
                .AFTListAdd(item.Value.Item2, item.Value.Item1)
            Next
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' A value of 0 comes from the blank entry and sends the user back to step 2. Any value above 0
    ''' is a PipeObj index, and that pipe's data fills the edit grid before the form moves to step
    ''' 3.
    ''' </summary>
    Private Sub CMB_ExistingPipes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_ExistingPipes.SelectedIndexChanged
        If Not LoadFlag Then
            UpdateAppliedPipes()
            If CMB_ExistingPipes.AFTListSelectedValue > 0 Then 'Same as not SelIndex=0
                'Fill Grid
                Dim retVal As Boolean = PipeObj(CMB_ExistingPipes.AFTListSelectedValue()).FillEditGrid(GRD_SpecificPipeChanges)
                SetupEditGrid()
                Directions_SetupForNextStep(3)
                LBL_GridHidden_Existing.Visible = False
            Else
                LBL_ExistingInfo.Visible = False
                LBL_GridHidden_Existing.Visible = True
                Directions_SetupForNextStep(2)
            End If
        End If
        ' The combo text is cleared under LoadFlag, so any change event raised by clearing it
        ' skips the work above.
        LoadFlag = True
        CMB_ExistingPipes.Text = ""
        LoadFlag = False
    End Sub

    Private Sub GRD_SpecificPipeChanges_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_SpecificPipeChanges.MouseEnter
        GRD_SpecificPipeChanges.Focus()
    End Sub

#Region " Counters "
    ''' <summary>
    ''' The count is the number of pipes checked in LST_Pipes as targets for the changes.
    ''' </summary>
    Private Function NumPipesAppliedSelected() As Integer
        Dim Total As Integer = LST_Pipes.CheckedItems.Count
        Return Total
    End Function
    Private Function NumPropertiesSetToApply() As Integer
        Dim NumProps As Integer = 0
        ' Rows whose RowData is 0 are not counted, so only data rows with column 1 checked add to
        ' the total.
        For II As Integer = 0 To GRD_SpecificPipeChanges.Rows - 1
            If Not GRD_SpecificPipeChanges.RowData(II) = 0 And GRD_SpecificPipeChanges.GetCellCheck(II, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                NumProps = NumProps + 1
            End If
        Next
        Return NumProps
    End Function
#End Region

    ''' <summary>
    ''' CheckedChanged fires when the option becomes checked and when it becomes unchecked. This
    ''' handler does not test Checked or LoadFlag, so it disables the combo and returns to step 2 in
    ''' both cases.
    ''' </summary>
    Private Sub OPT_PipeTypes_New_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_PipeTypes_New.CheckedChanged
        CMB_ExistingPipes.Enabled = False
        UpdateAppliedPipes()
        Directions_SetupForNextStep(2)
    End Sub

    ''' <summary>
    ''' Unlike the New handler, this one ignores changes while LoadFlag is set and acts only when
    ''' the option becomes checked. It then follows the same step 2 or step 3 choice as the combo
    ''' handler.
    ''' </summary>
    Private Sub OPT_PipeTypes_Existing_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_PipeTypes_Existing.CheckedChanged
        If LoadFlag Then Exit Sub
        If OPT_PipeTypes_Existing.Checked Then
            CMB_ExistingPipes.Enabled = True
            UpdateAppliedPipes()
            If CMB_ExistingPipes.AFTListSelectedValue > 0 Then
                Dim retVal As Boolean = PipeObj(CMB_ExistingPipes.AFTListSelectedValue()).FillEditGrid(GRD_SpecificPipeChanges)
                SetupEditGrid()
                Directions_SetupForNextStep(3)
            Else
                LBL_GridHidden_Existing.Visible = True
                Directions_SetupForNextStep(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Step 4 requires at least one checked property row and at least one checked pipe. Otherwise
    ''' the form falls back to step 3.
    ''' </summary>
    Private Sub CheckForStepFour()
        If NumPropertiesSetToApply() > 0 And NumPipesAppliedSelected() > 0 Then
            Directions_SetupForNextStep(4)
        Else
            Directions_SetupForNextStep(3)
        End If
    End Sub

    ''' <summary>
    ''' Each wheel event scrolls five rows, whatever the size of Delta. Scrolling up happens only
    ''' when the top row is not row 0, and scrolling down happens only while the last row is not yet
    ''' shown.
    ''' </summary>
    Private Sub GRD_SpecificPipeChanges_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SpecificPipeChanges.MouseWheel
        With GRD_SpecificPipeChanges
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub
End Class
