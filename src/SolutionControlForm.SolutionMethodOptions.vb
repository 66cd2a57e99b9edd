' Event handlers for the solution-control form's method options: the solution-method radio
' buttons, the increment type, the relaxation mode and a context menu that resets settings groups.
' Each solution-method handler first calls EnableControlsInContainer over FRM_Control, then
' overrides single controls and writes the explanation text. The marching-method handlers also
' call the increment-type handlers directly to refresh the step label and units combo. The
' increment-type handlers work out the chosen method again from the radio buttons instead of
' receiving it. Option Compare Text makes the menu handler's Select Case match item names without
' regard to case.
Option Compare Text

Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up the length-step field for an absolute length: it enables and refills the units combo
    ''' and picks the label from the current solution method. It does not test its own Checked
    ''' state, so it also runs when this option is being cleared, and the form keeps whatever the
    ''' last increment handler set. The solution-method handlers call it directly with a new
    ''' EventArgs after a method change.
    ''' </summary>
    Private Sub OPT_IncrementType_Absolute_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncrementType_Absolute.CheckedChanged
        'Use Solution Method controls to figure out increment

        Dim SolutionMethod As Integer
        ' The numeric codes follow the solution-method radio buttons. If none is checked,
        ' SolutionMethod keeps its default of 0 and the Else branch below applies. Example: with
        ' Mach March checked the value is 2, so the label reads Max. L&ength Step Size.
        If OPT_SolutionMethod_LengthMarch.Checked Then
            SolutionMethod = 3
        ElseIf OPT_SolutionMethod_LengthMachLimits.Checked Then
            SolutionMethod = 5
        ElseIf OPT_SolutionMethod_MachMarch.Checked Then
            SolutionMethod = 2
        ElseIf OPT_SolutionMethod_MachLengthLimits.Checked Then
            SolutionMethod = 4
        ElseIf OPT_SolutionMethod_LumpedAdiabatic.Checked Then
            SolutionMethod = 6
        ElseIf OPT_SolutionMethod_LumpedIsothermal.Checked Then
            SolutionMethod = 7
        End If

        CMB_LengthUnits.Enabled = True
        ' The combo is refilled every time this handler runs, including each direct call from a
        ' solution-method handler.
        Load_Length_Units(CMB_LengthUnits)
        ' Only codes 3 and 5 march by length. The & before e makes E the access key, and all four
        ' label wordings keep that same letter so the shortcut does not change.
        If SolutionMethod = 3 Or SolutionMethod = 5 Then 'March by Length
            LBL_LengthSegments.Text = "L&ength Step Size:"
        Else 'March by Mach
            LBL_LengthSegments.Text = "Max. L&ength Step Size:"
        End If

    End Sub

    ''' <summary>
    ''' Counterpart of the absolute handler for a segment count per pipe: the units combo is
    ''' disabled because a count has no length unit. Like that handler, it does not test Checked, so
    ''' it runs both when the option is checked and when it is cleared.
    ''' </summary>
    Private Sub OPT_IncrementType_Percentage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncrementType_Percentage.CheckedChanged
        'Use Solution Method controls to figure out increment

        Dim SolutionMethod As Integer
        If OPT_SolutionMethod_LengthMarch.Checked Then
            SolutionMethod = 3
        ElseIf OPT_SolutionMethod_LengthMachLimits.Checked Then
            SolutionMethod = 5
        ElseIf OPT_SolutionMethod_MachMarch.Checked Then
            SolutionMethod = 2
        ElseIf OPT_SolutionMethod_MachLengthLimits.Checked Then
            SolutionMethod = 4
        ElseIf OPT_SolutionMethod_LumpedAdiabatic.Checked Then
            SolutionMethod = 6
        ElseIf OPT_SolutionMethod_LumpedIsothermal.Checked Then
            SolutionMethod = 7
        End If

        CMB_LengthUnits.BindStart()
        CMB_LengthUnits.BindEnd()
        CMB_LengthUnits.Enabled = False
        ' Example: with Length March Mach Limits checked the value is 5, so the label reads
        ' S&egments Per Pipe. The Mach-marching codes 2 and 4, and any other value, get the Min.
        ' wording.
        If SolutionMethod = 3 Or SolutionMethod = 5 Then 'March by Length
            LBL_LengthSegments.Text = "S&egments Per Pipe:"
        Else 'March by Mach
            LBL_LengthSegments.Text = "Min. S&egments Per Pipe:"
        End If

    End Sub

    Private Sub OPT_Relax_Automatic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Relax_Automatic.CheckedChanged

        ' Acts only for the option being checked. The three relaxation boxes are cleared as well
        ' as disabled, so no fixed factor stays on screen in automatic mode.
        If OPT_Relax_Automatic.Checked Then
            'Disable Relaxation Controls
            TXT_FlowRelaxation.Text = ""
            TXT_FlowRelaxation.Enabled = False
            LBL_FlowRelaxation.Enabled = False

            TXT_PressureRelaxation.Text = ""
            TXT_PressureRelaxation.Enabled = False
            LBL_PressureRelaxation.Enabled = False

            TXT_ResistanceRelaxation.Text = ""
            TXT_ResistanceRelaxation.Enabled = False
            LBL_ResistanceRelaxation.Enabled = False

            '5/8/06 disable all special options
            CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Unchecked
            ' Automatic mode forces the auto-relax checkbox off and locks it; fixed mode does the
            ' reverse.
            CHK_UseAutoRelax.Enabled = False

        End If

    End Sub

    Private Sub OPT_Relax_Fixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Relax_Fixed.CheckedChanged

        ' Acts only when Fixed is selected. It overwrites the boxes with defaults each time, 0.1
        ' for flow, 0.5 for pressure and 1 for resistance, so values typed before a switch to
        ' automatic are not restored. Focus moves to the flow box before it is filled.
        If OPT_Relax_Fixed.Checked Then
            'Enable Relaxation Controls
            TXT_FlowRelaxation.Enabled = True
            LBL_FlowRelaxation.Enabled = True
            With TXT_FlowRelaxation
                If .Enabled = True And .Visible = True Then
                    .Focus()
                End If
            End With
            TXT_FlowRelaxation.Text = ToSTR(0.1)

            TXT_PressureRelaxation.Enabled = True
            LBL_PressureRelaxation.Enabled = True
            TXT_PressureRelaxation.Text = ToSTR(0.5)

            TXT_ResistanceRelaxation.Enabled = True
            LBL_ResistanceRelaxation.Enabled = True
            TXT_ResistanceRelaxation.Text = ToSTR(1)

            CHK_UseAutoRelax.Enabled = True
            CHK_UseAutoRelax.CheckState = System.Windows.Forms.CheckState.Checked

        End If

    End Sub

    ''' <summary>
    ''' Length march with Mach limits: same setup as Length March, but the Mach increment box is
    ''' also enabled and labelled as a maximum, because the explanation says steps fall back to Mach
    ''' marching when that limit is exceeded. Like every handler for a solution-method button, it
    ''' runs both when its button is checked and when it is cleared.
    ''' </summary>
    Private Sub OPT_SolutionMethod_LengthMachLimits_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_LengthMachLimits.CheckedChanged

        ' The container-wide enable must come first, because each Enabled setting after it
        ' overrides what it did to that control.
        Call EnableControlsInContainer(Me, FRM_Control, True, False, True)

        LBL_IsothermalTemperature.Enabled = False
        Call EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""

        CMB_IsothermalTemperatureUnits.Enabled = False

        CHK_AllowIsothermalPipeOverride.Enabled = False

        ' The lumped-first checkbox is re-enabled only when CalledFromMenu is True; otherwise it
        ' keeps its current state. The lumped methods always disable and uncheck it.
        If CalledFromMenu Then
            CHK_UseLumpedMethodFirst.Enabled = True
        End If

        LBL_SolutionExplanation.Text = "The Length March Method solves the governing equations by marching down each pipe " & _
                                       "in increments of constant length. This method offers the best accuracy for cases " & _
                                       "where Mach Number changes are small. It also is the least sensitive to initial conditions."
        LBL_SolutionExplanation.Text = LBL_SolutionExplanation.Text & vbCrLf & vbCrLf & _
                                       "When the length of the step results in the Maximum Mach Number Increment being exceeded, " & _
                                       "the solution method changes to the Mach March method to ensure that excessive Mach " & _
                                       "Numbers changes to do not occur across the computing section."

        OPT_IncrementType_Percentage.Enabled = True
        OPT_IncrementType_Absolute.Enabled = True
        ' If neither increment type is selected, percentage becomes the default. Setting Checked
        ' here raises that option's own CheckedChanged event.
        If OPT_IncrementType_Percentage.Checked = False And OPT_IncrementType_Absolute.Checked = False Then
            OPT_IncrementType_Percentage.Checked = True
        End If
        ' The direct call is needed because the increment option is usually already checked, so no
        ' CheckedChanged event would fire to update the label for the new method.
        If OPT_IncrementType_Percentage.Checked = True Then
            CMB_LengthUnits.Enabled = False
            Call OPT_IncrementType_Percentage_CheckedChanged(OPT_IncrementType_Percentage, New System.EventArgs())
        Else
            CMB_LengthUnits.Enabled = True
            Call OPT_IncrementType_Absolute_CheckedChanged(OPT_IncrementType_Absolute, New System.EventArgs())
        End If

        LBL_LengthSegments.Enabled = True
        TXT_LengthSegments.Enabled = True

        LBL_MachIncrement.Enabled = True
        TXT_MachIncrement.Enabled = True

        LBL_MachIncrement.Text = "Max. Mach &Number Increment:"
        ' Defaults are written only into empty boxes, so a value the user typed survives switching
        ' between methods.
        If String.IsNullOrEmpty(TXT_MachIncrement.Text) Then
            TXT_MachIncrement.Text = ".01"
        End If

        If String.IsNullOrEmpty(TXT_LengthSegments.Text) Then
            TXT_LengthSegments.Text = "2"
        End If
        ' Focus is given only when the box can take it, because the form may not be visible while
        ' options are being set.
        With TXT_LengthSegments
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same as the Mach-limits variant except that the Mach increment box is disabled. Its text is
    ''' left unchanged, so it comes back if a Mach method is chosen later.
    ''' </summary>
    Private Sub OPT_SolutionMethod_LengthMarch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_LengthMarch.CheckedChanged

        Call EnableControlsInContainer(Me, FRM_Control, True, False, True)

        LBL_IsothermalTemperature.Enabled = False
        Call EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""

        CMB_IsothermalTemperatureUnits.Enabled = False

        CHK_AllowIsothermalPipeOverride.Enabled = False

        If CalledFromMenu Then
            CHK_UseLumpedMethodFirst.Enabled = True
        End If


        LBL_SolutionExplanation.Text = "The Length March Method solves the governing equations " & _
                                        "by marching down each pipe in increments of constant length. " & _
                                        "This method offers the best accuracy for cases where Mach " & _
                                        "Number changes are small. It also is the least sensitive to " & _
                                        "initial conditions."

        OPT_IncrementType_Percentage.Enabled = True
        OPT_IncrementType_Absolute.Enabled = True
        If OPT_IncrementType_Percentage.Checked = False And OPT_IncrementType_Absolute.Checked = False Then
            OPT_IncrementType_Percentage.Checked = True
        End If
        If OPT_IncrementType_Percentage.Checked = True Then
            CMB_LengthUnits.Enabled = False
            Call OPT_IncrementType_Percentage_CheckedChanged(OPT_IncrementType_Percentage, New System.EventArgs())
        Else
            CMB_LengthUnits.Enabled = True
            Call OPT_IncrementType_Absolute_CheckedChanged(OPT_IncrementType_Absolute, New System.EventArgs())
        End If

        LBL_LengthSegments.Enabled = True
        TXT_LengthSegments.Enabled = True

        LBL_MachIncrement.Enabled = False
        TXT_MachIncrement.Enabled = False

        If String.IsNullOrEmpty(TXT_LengthSegments.Text) Then
            TXT_LengthSegments.Text = "2"
        End If
        With TXT_LengthSegments
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Passes False as the third argument of EnableControlsInContainer, unlike the marching
    ''' methods. Afterwards it sets only the isothermal and lumped-first controls, so the increment,
    ''' step and Mach controls are left as the container call set them.
    ''' </summary>
    Private Sub OPT_SolutionMethod_LumpedAdiabatic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_LumpedAdiabatic.CheckedChanged

        Call EnableControlsInContainer(Me, FRM_Control, False, False, True)

        LBL_IsothermalTemperature.Enabled = False
        Call EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""

        CMB_IsothermalTemperatureUnits.Enabled = False

        CHK_AllowIsothermalPipeOverride.Enabled = False

        CHK_UseLumpedMethodFirst.Enabled = False
        ' Unchecking as well as disabling means the lumped-first option cannot stay selected under
        ' a lumped method.
        CHK_UseLumpedMethodFirst.CheckState = System.Windows.Forms.CheckState.Unchecked

        LBL_SolutionExplanation.Text = "The Lumped Adiabatic Method ignores all heat transfer input " & _
                                       "on pipes and junction elevation changes. For most applications " & _
                                       "junction elevation effects are negligible."
        LBL_SolutionExplanation.Text = LBL_SolutionExplanation.Text & " It offers greatly reduced solution " & _
                                        "times and improved convergence."

    End Sub

    ''' <summary>
    ''' Like the adiabatic handler, but it enables the isothermal temperature box, its units and the
    ''' per-pipe override. The temperature text is neither cleared nor defaulted here, so an earlier
    ''' value is kept.
    ''' </summary>
    Private Sub OPT_SolutionMethod_LumpedIsothermal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_LumpedIsothermal.CheckedChanged

        Call EnableControlsInContainer(Me, FRM_Control, False, False, True)

        LBL_IsothermalTemperature.Enabled = True
        Call EnableTextBox(TXT_IsothermalTemperature, True, False, False)

        CMB_IsothermalTemperatureUnits.Enabled = True

        CHK_AllowIsothermalPipeOverride.Enabled = True

        CHK_UseLumpedMethodFirst.Enabled = False
        CHK_UseLumpedMethodFirst.CheckState = System.Windows.Forms.CheckState.Unchecked

        LBL_SolutionExplanation.Text = "The Lumped Isothermal Method sets all pipes to the specified " & _
                                        "termperature and ignores junction elevation changes. For most " & _
                                        "applications junction elevation effects are negligible."

        LBL_SolutionExplanation.Text = LBL_SolutionExplanation.Text & " It offers greatly reduced solution " & _
                                        "times and improved convergence."

        ' Focus moves to the temperature box only when LoadFlag is False.
        If LoadFlag = False Then
            With TXT_IsothermalTemperature
                If .Visible = True And .Enabled = True Then
                    .Focus()
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Mach march with length limits: everything the Length-Mach variant enables is enabled here
    ''' too. The Mach box label has no Max. prefix, and focus goes to the Mach increment instead of
    ''' the segment box.
    ''' </summary>
    Private Sub OPT_SolutionMethod_MachLengthLimits_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_MachLengthLimits.CheckedChanged

        Call EnableControlsInContainer(Me, FRM_Control, True, False, True)

        LBL_IsothermalTemperature.Enabled = False
        Call EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""

        CMB_IsothermalTemperatureUnits.Enabled = False

        CHK_AllowIsothermalPipeOverride.Enabled = False

        If CalledFromMenu Then
            CHK_UseLumpedMethodFirst.Enabled = True
        End If

        ' The second paragraph, about switching to length steps when the Maximum Length Step is
        ' exceeded, is what the Max./Min. step wording set by the increment handlers refers to.
        LBL_SolutionExplanation.Text = "The Mach Number March Method solves " & _
                                       "the governing equations by marching down each pipe " & _
                                       "in increments of Mach number. This method offers more " & _
                                       "accurate answers especially when Mach Numbers are " & _
                                       "high (>0.5) and when sonic choking occurs."
        LBL_SolutionExplanation.Text = LBL_SolutionExplanation.Text & vbCrLf & vbCrLf & _
                                       "When the length required to reach the specified Mach Number" & _
                                       " exceeds the Maximum Length Step criteria for a particular " & _
                                       "pipe, the solution method changes to the Length March method" & _
                                       " to ensure that length steps " & _
                                       "are not too large across the computing section."

        OPT_IncrementType_Percentage.Enabled = True
        OPT_IncrementType_Absolute.Enabled = True
        If OPT_IncrementType_Percentage.Checked = False And OPT_IncrementType_Absolute.Checked = False Then
            OPT_IncrementType_Percentage.Checked = True
        End If
        If OPT_IncrementType_Percentage.Checked = True Then
            CMB_LengthUnits.Enabled = False
            Call OPT_IncrementType_Percentage_CheckedChanged(OPT_IncrementType_Percentage, New System.EventArgs())
        Else
            CMB_LengthUnits.Enabled = True
            Call OPT_IncrementType_Absolute_CheckedChanged(OPT_IncrementType_Absolute, New System.EventArgs())
        End If

        LBL_LengthSegments.Enabled = True
        TXT_LengthSegments.Enabled = True

        LBL_MachIncrement.Enabled = True
        TXT_MachIncrement.Enabled = True

        LBL_MachIncrement.Text = "Mach &Number Increment:"
        If String.IsNullOrEmpty(TXT_MachIncrement.Text) Then
            TXT_MachIncrement.Text = ".01"
        End If

        If String.IsNullOrEmpty(TXT_LengthSegments.Text) Then
            TXT_LengthSegments.Text = "2"
        End If
        With TXT_MachIncrement
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Plain Mach march disables the increment-type options, the units combo and the segment box
    ''' without clearing their text. Because the increment handlers are not called, the segment
    ''' label keeps the wording from the last method that used it.
    ''' </summary>
    Private Sub OPT_SolutionMethod_MachMarch_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SolutionMethod_MachMarch.CheckedChanged

        Call EnableControlsInContainer(Me, FRM_Control, True, False, True)

        LBL_IsothermalTemperature.Enabled = False
        Call EnableTextBox(TXT_IsothermalTemperature, False, False, False)
        TXT_IsothermalTemperature.Text = ""

        CMB_IsothermalTemperatureUnits.Enabled = False

        CHK_AllowIsothermalPipeOverride.Enabled = False

        If CalledFromMenu Then
            CHK_UseLumpedMethodFirst.Enabled = True
        End If

        LBL_SolutionExplanation.Text = "The Mach Number March Method solves " & _
                                       "the governing equations by marching down each pipe " & _
                                       "in increments of Mach number. This method offers more " & _
                                       "accurate answers especially when Mach Numbers are " & _
                                       "high (>0.5) and when sonic choking occurs."

        OPT_IncrementType_Percentage.Enabled = False
        OPT_IncrementType_Absolute.Enabled = False

        CMB_LengthUnits.Enabled = False

        LBL_LengthSegments.Enabled = False
        TXT_LengthSegments.Enabled = False

        LBL_MachIncrement.Enabled = True
        TXT_MachIncrement.Enabled = True

        ' Set here because the Length-Mach variant renames the same label with a Max. prefix.
        LBL_MachIncrement.Text = "Mach &Number Increment:"
        If String.IsNullOrEmpty(TXT_MachIncrement.Text) Then
            TXT_MachIncrement.Text = ".01"
        End If

        With TXT_MachIncrement
            If .Enabled And .Visible Then
                .Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Resets one settings group of the current scenario to match its parent, reloads the form, and
    ''' then puts back the SolutionData reference captured at the start.
    ''' </summary>
    Private Sub cmData_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles cmData.ItemClicked


        ' The wait cursor stays until the reset and reload finish.
        Me.Cursor = Cursors.WaitCursor
        'Store the current values
        Dim OtherData As COMPDATA.SolutionInfo = SolutionData

        ' Each menu item maps to one settings-group constant, and mAllData resets every group. A
        ' name that matches no Case skips the reset, but the form is still reloaded.
        Select Case e.ClickedItem.Name
            Case mToleranceData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(SolutionForm_Tolerances)
            Case mRelaxationData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(SolutionForm_Relaxation)
            Case mMaximumIterationData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(SolutionForm_MaximumIterations)
            Case mTemperatureLimitData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(SolutionForm_TemperatureLimits)
            Case mSolutionMethodData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(SolutionForm_SolutionMethodNew)
            Case mOtherData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(SolutionForm_Other)
            Case mAdvancedData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(SolutionForm_Advanced)
            Case mAllData.Name
                ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetSettingsSameAsParent(SolutionForm_All)
        End Select

        ' SolutionData is reassigned only after this reload, so the captured value is assigned
        ' after whatever Load_SolutionData changes. Keep this order.
        Load_SolutionData()

        'Restore current values to all, except those that were taken
        SolutionData = OtherData


        Me.Cursor = Cursors.Default

        ' Focus returns to OK so the user can accept the reloaded settings straight away.
        With BTN_OK
            If .Visible = True And .Enabled = True Then .Focus()
        End With

    End Sub

End Class
