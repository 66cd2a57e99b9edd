' Builds an RTF text summary of the compressor or fan options chosen on the form and draws an
' animated junction diagram. LoadPumpDataList reads option buttons and text boxes and replaces the
' rich text box contents in one assignment. The animation timer advances counters stored in shared
' form fields, then always calls DrawPumpDiagram. DrawPumpDiagram layers resource bitmaps onto
' fresh copies, swaps them into the picture boxes and disposes the images they replace.
' BTN_StartStopAnim_Click toggles the animation and resets those counters, and the tick handler
' calls it to stop itself after four direction flips.
#Region "Imports"
Imports System.Text

#End Region

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Emits RTF control words: \par starts a paragraph and \b ... \b0 bolds each section heading.
    ''' The sections are model, speed (centrifugal only), slurry de-rating (only in slurry mode) and
    ''' optional settings.
    ''' </summary>
    Private Sub LoadPumpDataList()
        ' Set whenever an OPTIONAL item is written, so that "None." can be added when the section
        ' would otherwise hold only its heading.
        Dim include2ndParagraph As Boolean = False
        Dim sbText As New StringBuilder
        ' This opening brace is closed by the "}" appended just before the Rtf assignment; the
        ' text is not a complete RTF group without it.
        sbText.Append("{\rtf1\ansi")

        'MODEL
        sbText.Append("\par " & "\b " & " -" & If(OPT_Category_Fan.Checked, "FAN", "COMPRESSOR") & " MODEL- " & "\b0 \par")
        ' The category branches are exclusive; when none of centrifugal, fan or PD is checked, the
        ' model section has only its heading, whose word is COMPRESSOR for every category except
        ' fan.
        If OPT_Category_Centrifugal.Checked Then
            If OPT_Type_PumpCurve.Checked Then
                sbText.Append("\par " & " " & " " & " Compressor performance will be simulated by using the entered Compressor Curve data.")
            ElseIf OPT_Type_Sizing.Checked Then
                sbText.Append("\par " & " " & " " & " Compressor performance will be simulated by using the entered fixed flow data.")
            End If
            ' The check valve and submerged sentences are written only in the centrifugal branch;
            ' the PD branch repeats only the submerged one.
            If FRM_CloseVelocity.RENVEVIAChecked Then
                sbText.Append("\par " & " " & " " & " The check valve modeled within the compressor junction will prevent all reverse flow.")
            End If
            If FRM_SubmergedPump.RENVEVIAChecked Then
                sbText.Append("\par " & " " & " " & " The compressor junction will be modeled as a submerged centrifugal compressor.")
            End If
        ElseIf OPT_Category_Fan.Checked Then
            If OPT_Type_PumpCurve.Checked Then
                sbText.Append("\par " & " " & " " & " Fan performance will be simulated by using the entered Fan Curve data.")
            ElseIf OPT_Type_Sizing.Checked Then
                sbText.Append("\par " & " " & " " & " Fan performance will be simulated by using the entered fixed flow data.")
            End If
        ElseIf OPT_Category_PD.Checked Then
            ' An empty flow box prints "(undefined)" through the helper. The unit text comes from
            ' CMB_FlowPressureUnits.SelectedItem, so a unit must be selected.
            sbText.Append("\par " & " " & " " & " The compressor will operate with a fixed flow of " & GetTextBoxParameterTextForPumpDataList(TXT_AssignedFlowPressure) &
                          " " & CMB_FlowPressureUnits.SelectedItem.ToString & ".")
            If FRM_SubmergedPump.RENVEVIAChecked Then
                sbText.Append("\par " & " " & " " & " The compressor junction will be modeled as a submerged positive displacement compressor.")
            End If
        End If

        'SPEED
        If OPT_Category_Centrifugal.Checked Then
            sbText.Append("\par " & "\par " & "\b " & " -VARIABLE SPEED- " & "\b0 \par")
            ' With neither speed option checked, the heading is written with no sentence under it.
            If OPT_Speed_Fixed.Checked Then
                sbText.Append("\par " & " " & " " & " Compressor Speed will be fixed at " & GetTextBoxParameterTextForPumpDataList(TXT_Speed) & " percent of the compressor curve/flow rate.")
            ElseIf OPT_Speed_Variable.Checked Then
                sbText.Append("\par " & " " & " " & " Compressor speed will vary with respect to ")
                ' Maps the control option returned by GetOption for FRM_Control (called with -1)
                ' to the quantity the speed follows; only these six ControlOpts values add text.
                Select Case GetOption(FRM_Control, -1)
                    Case ControlOpts.head
                        sbText.Append("discharge head.")
                    Case ControlOpts.pressure
                        sbText.Append("discharge pressure.")
                    Case ControlOpts.flow
                        sbText.Append("volumetric flow rate.")
                    Case ControlOpts.massflow
                        sbText.Append("mass flow rate.")
                    Case ControlOpts.suctionhead
                        sbText.Append("suction head.")
                    Case ControlOpts.suctionpressure
                        sbText.Append("suction pressure.")
                End Select
            End If
        End If

        ' The whole de-rating section, heading included, is skipped when SlurryMode() returns
        ' FileMode.none.
        If SlurryMode() <> FileMode.none Then
            sbText.Append("\par " & "\par " & "\b " & " -SLURRY DE-RATING- " & "\b0 \par")
            If OPT_DeratingMethod_None.Checked Then
                sbText.Append("\par " & " " & " " & " Slurry de-rating will not be applied.")
            ElseIf OPT_DeratingMethod_HIStandard.Checked Then
                sbText.Append("\par " & " " & " " & " Slurry de-rating will be applied by using ANSI/HI standard 12.1-12.6-2016.")
            ElseIf OPT_DeratingMethod_Warman.Checked Then
                sbText.Append("\par " & " " & " " & " Slurry de-rating will be applied by using the Warman method.")
            ElseIf OPT_DeratingMethod_User.Checked Then
                sbText.Append("\par " & " " & " " & " Slurry de-rating will be applied by using user-supplied head, flow, and efficiency de-rating values.")
            End If
        End If

        'OPTIONAL
        sbText.Append("\par " & "\par " & "\b " & " -OPTIONAL- " & "\b0 \par")
        ' Parallel and series are exclusive; the count is whatever text the selected CMB_NumPumps
        ' item gives.
        If OPT_MultiplePumps_Parallel.Checked Then
            sbText.Append("\par " & " " & " " & " " & CMB_NumPumps.SelectedItem.ToString & " compressor(s) will be simulated in parallel.")
            include2ndParagraph = True
        ElseIf OPT_MultiplePumps_Series.Checked Then
            sbText.Append("\par " & " " & " " & " " & CMB_NumPumps.SelectedItem.ToString & " compressor(s) will be simulated in series.")
            include2ndParagraph = True
        End If

        ' The design factor sentence is written unless NearRealNumbers reports the entered factor
        ' as matching 1.0, with 0.99999 as its third argument; the text box value is inserted
        ' exactly as typed.
        If Not NearRealNumbers(CSingle(TXT_DesignFactorJct.Text, False, False), 1.0, 0.99999) Then
            sbText.Append("\par " & " " & " " & " A design factor of " & TXT_DesignFactorJct.Text & " is being applied to the compressor added pressure/head.")
            include2ndParagraph = True
        End If
        If CHK_ViscosityCorrection.Checked Then
            sbText.Append("\par " & " " & " " & " Viscosity corrections will be applied to the compressor calculations according to ANSI/HI 9.6.7-2015")
            include2ndParagraph = True
        End If

        If include2ndParagraph = False Then
            sbText.Append("\par " & " " & " " & " None.")
        End If

        sbText.Append("\par " & "\par")

        sbText.Append("}")

        ' Assigning Rtf replaces all earlier contents, so each call rebuilds the summary from
        ' scratch.
        TXT_PumpData.Rtf = sbText.ToString

    End Sub
    ''' <summary>
    ''' Gives the text box contents, or "(undefined)" when the text is Nothing or empty;
    ''' whitespace-only text is returned unchanged.
    ''' </summary>
    Private Function GetTextBoxParameterTextForPumpDataList(ByVal TXT As TextBox) As String

        If Not String.IsNullOrEmpty(TXT.Text) Then
            Return TXT.Text
        Else
            Return "(undefined)"
        End If

    End Function

    Private Sub TXT_CloseVelocity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_CloseVelocity.TextChanged
    End Sub

    Private Sub OPT_Trans_None_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Trans_None.CheckedChanged
    End Sub
    Private Sub OPT_Trans_vTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Trans_vTime.CheckedChanged
    End Sub
    Private Sub OPT_Trans_Trip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Trans_Trip.CheckedChanged
    End Sub
    Private Sub OPT_Trans_Startup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Trans_Startup.CheckedChanged
    End Sub
    Private Sub OPT_InertRot_Estimated_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InertRot_Estimated.CheckedChanged
    End Sub
    ''' <summary>
    ''' Starts from canEstimate = True and only clears it, so every prerequisite must pass:
    ''' efficiency data at index 0, the flow-type-specific values, BEP head with pressure units,
    ''' maximum efficiency, a numeric speed and system density units. Negative values count as not
    ''' entered.
    ''' </summary>
    Private Sub SetEstTotalRotInertiaEnableState()
        Dim canEstimate As Boolean = True
        ' The upstream pipe index is used only in the HE_Const case with specified properties,
        ' where an index of 0 or less blocks the estimate.
        Dim indexOfJunctionUpstreamPipe As Integer = FormJctObj.GetUpstreamPipeIndex
        With FormJctObj.JPump
            If .EfficiencyDataExists(0) Then
                ' Flow types other than QH and HE_Const add no flow-specific checks and go
                ' straight to the head and efficiency tests.
                Select Case .FlowType
                    Case CPump.PumpFlowOptEnums.QH
                        If Not UnitsExist(.FlowUnits) Then canEstimate = False
                    Case CPump.PumpFlowOptEnums.HE_Const
                        ' With specified properties, density and its units come from the upstream
                        ' pipe; otherwise the system-wide density is checked.
                        If SystemData.VariableProperties = CSystemData.PropertiesOpts.specified Then
                            If indexOfJunctionUpstreamPipe > 0 Then
                                With PipeObj(indexOfJunctionUpstreamPipe)
                                    If .FluidDensity < 0 Then canEstimate = False
                                    If Not UnitsExist(.FluidDensityUnits) Then canEstimate = False
                                End With
                            Else
                                canEstimate = False
                            End If
                        ElseIf SystemData.Density < 0 Or Not UnitsExist(SystemData.DensityUnits) Then
                            canEstimate = False
                        End If
                        If .BEP_Flow < 0 Or Not UnitsExist(.FlowUnits) Then canEstimate = False
                End Select

                If .BEP_DH < 0 Or Not UnitsExist(.PressureUnits) Then canEstimate = False
                If .MaxEfficiency < 0 Then canEstimate = False
            Else
                canEstimate = False
            End If
        End With
        ' The speed must be non-empty and must convert to a numeric value.
        If Not String.IsNullOrEmpty(TXT_Inert_PumpSpeed.Text) Then
            If Not IsNumeric(CSingle(TXT_Inert_PumpSpeed.Text, False, False)) Then canEstimate = False
        Else
            canEstimate = False
        End If
        If Not UnitsExist(SystemData.DensityUnits) Then canEstimate = False

        ' The two layouts move TXT_InertRot and CMB_InertRotUnits by the same 70 pixels (123/194
        ' versus 193/264), keeping them aligned. The right-shifted layout goes with
        ' LBL_EstDisableInfo being visible.
        If canEstimate = True Then
            OPT_InertRot_Estimated.Enabled = True
            ' Enabling an already checked option does not change Checked, so no CheckedChanged
            ' event is raised; the handler is called directly instead.
            If OPT_InertRot_Estimated.Checked Then OPT_InertRot_Estimated_CheckedChanged(Me, New EventArgs)
            TXT_InertRot.Left = 123
            CMB_InertRotUnits.Left = 194
            LBL_EstDisableInfo.Visible = False
        Else
            OPT_InertRot_Estimated.Enabled = False
            ' A disabled option must not stay selected. Checking the custom option raises
            ' OPT_InertRot_Custom_CheckedChanged, which makes TXT_InertRot editable and focuses
            ' it.
            If OPT_InertRot_Estimated.Checked Then
                OPT_InertRot_Custom.Checked = True
            End If
            TXT_InertRot.Left = 193
            CMB_InertRotUnits.Left = 264
            LBL_EstDisableInfo.Visible = True
        End If

    End Sub
    Private Sub OPT_InertRot_Custom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InertRot_Custom.CheckedChanged
        ' CheckedChanged also fires when the option is cleared; only the checked transition should
        ' unlock and focus the box.
        If OPT_InertRot_Custom.Checked = False Then Exit Sub
        TXT_InertRot.ReadOnly = False
        TXT_InertRot.Focus()
    End Sub

    ''' <summary>
    ''' Starting sets a 20 ms interval and restarts the 4Q highlight and cycle count. Stopping sets
    ''' 100 ms and restores every animation counter to its initial value, so the next start replays
    ''' the same sequence. Ticks while stopped still redraw, only less often.
    ''' </summary>
    Private Sub BTN_StartStopAnim_Click(sender As Object, e As EventArgs) Handles BTN_StartStopAnim.Click
        renderAnim = Not renderAnim
        If renderAnim Then
            ToolTip1.SetToolTip(BTN_StartStopAnim, "Stop Animation")
            TIM_AnimDiag.Interval = 20
            BTN_StartStopAnim.Image = animPause
            _4qRecentOptionChange = True
            _4qHiliteCycles = 0
            animCycles = 0
        Else
            ToolTip1.SetToolTip(BTN_StartStopAnim, "Start Animation")
            TIM_AnimDiag.Interval = 100
            BTN_StartStopAnim.Image = animStart
            animStepTranslate = 0
            animStepRot = 0
            ' At 250 and ascending, the first tick after a restart adds 10 to reach 260, which
            ' clamps to 255 and starts the 20-tick hold at full opacity.
            animStepArrowFade = 250
            isAscArr = True
            isArrForward = True
            animDurArrowShowHide = 0
            ' Rotation fade starts at 70, so it reaches 250 after 18 ticks, out of step with the
            ' arrow fade, and the two direction flips do not coincide.
            animStepRotFade = 70
            animDurRotShowHide = 0
            isAscRot = True
            isRotForward = True
            animStepRotTranslate = 0
            animStepSubShaftRot = 0
            animStepSubRotFade = 255
            animStepSlowRot = 0
            _4qRedBoxHilite = 0
        End If
    End Sub
    ''' <summary>
    ''' Animation counters advance only while renderAnim is True; the 4Q highlight runs next, and
    ''' the diagram is redrawn on every tick either way.
    ''' </summary>
    Private Sub TIM_AnimDiag_Tick(sender As Object, e As EventArgs) Handles TIM_AnimDiag.Tick
        'moves image translate
        If renderAnim Then
            ' animStepTranslate cycles through 0 to 12, thirteen steps.
            animStepTranslate += 1
            If animStepTranslate = 13 Then animStepTranslate = 0

            'changes rotation when opposite
            If (isArrForward = isRotForward) = False And CHK_PreventBackRotation.Checked = False Then
                animStepRot += 1
            ElseIf isArrForward = False And ConfigurationAllowsBackflow() = True And CHK_PreventBackRotation.Checked Then
                animStepSlowRot += 1
                If animStepSlowRot > 20 And animStepSlowRot < 41 Then
                    If animStepTranslate Mod 2 = 0 Then animStepRot += 1
                ElseIf animStepSlowRot <= 40 Then
                    animStepRot += 1
                End If
            Else
                animStepRot += 2
            End If
            ' Keeps animStepRot in 0 to 19; a +2 step from 19 reaches 21 and wraps to 1.
            If animStepRot >= 20 Then animStepRot -= 20


            'sets arrow fade
            If isAscArr And animDurArrowShowHide = 0 Then animStepArrowFade += 10 Else If animDurArrowShowHide = 0 Then animStepArrowFade -= 10
            If animStepArrowFade <= 5 And animDurArrowShowHide = 0 Then
                animStepArrowFade = 0
                animDurArrowShowHide = 5
                isAscArr = True
                isArrForward = Not isArrForward
                animStepSlowRot = 0
                animCycles += 1
            ElseIf animStepArrowFade >= 250 And animDurArrowShowHide = 0 Then
                animStepArrowFade = 255
                animDurArrowShowHide = 20
                isAscArr = False
            End If
            ' The hold is decremented on the same tick it is set, so a hold of 5 skips the ramp
            ' for the next four ticks.
            If animDurArrowShowHide <> 0 Then animDurArrowShowHide -= 1

            'sets rotation fade
            If isAscRot And animDurRotShowHide = 0 Then animStepRotFade += 10 Else If animDurRotShowHide = 0 Then animStepRotFade -= 10
            If animStepRotFade <= 5 And animDurRotShowHide = 0 Then
                animStepRotFade = 0
                animDurRotShowHide = 5
                isAscRot = True
                isRotForward = Not isRotForward
                animStepRotTranslate = 0
            ElseIf animStepRotFade >= 250 And animDurRotShowHide = 0 Then
                animStepRotFade = 255
                animDurRotShowHide = 20
                isAscRot = False
            End If
            If animDurRotShowHide <> 0 Then animDurRotShowHide -= 1

            'animate itemss submerged -  shaft rotate, letters fade
            If FRM_SubmergedPump.RENVEVIAChecked Or hoverTank Then
                If animStepRotTranslate > 28 Then
                    animStepRotTranslate = 0
                Else
                    animStepRotTranslate += 1
                    If animStepRotTranslate < 14 Then
                        animStepSubRotFade = Math.Floor((animStepRotTranslate / 14) * 255)
                    ElseIf animStepRotTranslate > 14 Then
                        animStepSubRotFade = Math.Floor(((29 - animStepRotTranslate) / 14) * 255)
                    Else
                        animStepSubRotFade = 255
                    End If
                End If
                If animStepSubShaftRot > 5 Then
                    animStepSubShaftRot = 0
                Else
                    animStepSubShaftRot += 1
                End If
            End If

            ' The fourth direction flip lands on tick 264, about five seconds at 20 ms; calling
            ' the click handler stops the animation and resets counters exactly as the button
            ' does.
            If animCycles > 3 Then
                animCycles = 0
                BTN_StartStopAnim_Click(Me, New EventArgs)
            End If


        Else
            ' When stopped, the submerged shaft returns to its first position with letters fully
            ' opaque.
            animStepSubShaftRot = 0
            animStepSubRotFade = 255
        End If

        'animates 4Q red box
        If renderAnim And _4qRecentOptionChange Then
            If _4qIsAsc Then
                _4qRedBoxHilite += 10
                If _4qRedBoxHilite >= 255 Then
                    _4qIsAsc = False
                    _4qRedBoxHilite = 255
                End If
            Else
                _4qRedBoxHilite -= 10
                If _4qRedBoxHilite <= 0 Then
                    _4qIsAsc = True
                    _4qRedBoxHilite = 0
                    _4qHiliteCycles += 1
                End If
            End If

        End If

        ' Redrawing here on every tick also keeps the static diagram current while the animation
        ' is off.
        DrawPumpDiagram()
    End Sub
    ''' <summary>
    ''' Draws nothing when centrifugal is selected and the first spec tab is not showing, or for
    ''' other categories unless the pump is submerged or the tank is hovered. Everything is drawn on
    ''' new bitmaps that the picture boxes take over at the end.
    ''' </summary>
    Private Sub DrawPumpDiagram()
        If OPT_Category_Centrifugal.Checked Then
            If TAB_Specs.SelectedIndex <> 0 Then Exit Sub
        Else
            If Not FRM_SubmergedPump.RENVEVIAChecked And Not hoverTank Then Exit Sub
        End If

        Dim checkSubmerged As Object = FRM_SubmergedPump.RENVEVIACheckBox.Checked

        'need to do all calcs before images show otherwise they glitch -  grr.
        Dim newMain As Bitmap

        Dim g As System.Drawing.Graphics
        Dim g1 As System.Drawing.Graphics
        Dim g2 As System.Drawing.Graphics
        Dim g3 As System.Drawing.Graphics
        ' Using disposes the loaded resource bitmap once it is copied; only the copy is drawn on
        ' and kept.
        Using blankImage As Bitmap = My.Resources.pmpfrm_diagramBlank_306x123
            newMain = New Bitmap(blankImage)
        End Using
        g1 = System.Drawing.Graphics.FromImage(newMain)

        Dim newRef As Bitmap
        ' Copying reference leaves the shared template untouched, so each frame starts from the
        ' same blank reference strip.
        newRef = New Bitmap(reference)
        g2 = System.Drawing.Graphics.FromImage(newRef)

        Dim q1_2 As Boolean
        Dim q1_4 As Boolean
        Dim q2_1 As Boolean
        Dim q2_3 As Boolean
        Dim q3_2 As Boolean

        ' The five quadrant flags start False and are read after this call; they decide both the
        ' 4Q graph shading and which flow and rotation arrows are drawn.
        GetActiveCurveQuadrants(q1_2, q1_4, q2_1, q2_3, q3_2)

        'change quadrants
        Dim old4QImage As Image = IMG_4Q.Image
        If Not OPT_HydroModel_MC.Checked = True Or OPT_Category_PAT.Checked Then

            Dim oldGraph As Bitmap
            Using graphImage As Bitmap = My.Resources.pmpfrm_graph4Q
                oldGraph = New Bitmap(graphImage)
            End Using
            g = System.Drawing.Graphics.FromImage(oldGraph)
            ' Quadrant cells are 38x35 pixels: top row at y 10, bottom row at y 46, left column at
            ' x 14, right column at x 53.
            Dim quadSize As New Size(38, 35)
            Dim q1Rectangle As New Rectangle(New Point(53, 10), quadSize)
            Dim q2Rectangle As New Rectangle(New Point(14, 10), quadSize)
            Dim q3RectangleUpper As New Rectangle(New Point(43, 10), New Size(New Point(10, quadSize.Height)))
            Dim q3RectangleLower As New Rectangle(New Point(14, 46), quadSize)
            Dim q4RectangleUpper As New Rectangle(New Point(43, 46), New Size(New Point(10, quadSize.Height)))
            Dim q4RectangleLower As New Rectangle(New Point(53, 46), quadSize)


            ' Alpha 200 in the control color dims the quadrants that are not active.
            Dim dimBrush As New SolidBrush(Color.FromArgb(200, SystemColors.Control))
            If OPT_Category_PAT.Checked = False Then
                If q1_2 = False Then g.FillRectangle(dimBrush, q1Rectangle)
                ' With q2_1 active but not q1_4, the top-left cell is trimmed by 9 to 29 pixels,
                ' ending at x 43 (14 + 29), where the red box for q2_1 begins.
                If q1_4 = False And q2_1 = False Then
                    g.FillRectangle(dimBrush, q2Rectangle)
                ElseIf q1_4 = False And q2_1 = True Then
                    q2Rectangle.Width -= 9
                    g.FillRectangle(dimBrush, q2Rectangle)
                End If
                ' The lower-left cell is trimmed the same way when q2_1 is active, so the column
                ' from x 43 stays undimmed.
                If q2_3 = False Then
                    g.FillRectangle(dimBrush, q3RectangleLower)
                ElseIf q2_1 = True Then
                    q3RectangleLower.Width -= 9
                    g.FillRectangle(dimBrush, q3RectangleLower)
                End If
                If q3_2 = False Then g.FillRectangle(dimBrush, q4RectangleLower)
            Else
                'turns all off for '4 only'
                g.FillRectangle(dimBrush, q1Rectangle)
                ' In the PAT branch the lower-left cell is the only one left undimmed.
                g.FillRectangle(dimBrush, q2Rectangle)
                g.FillRectangle(dimBrush, q4RectangleLower)
            End If

            'animate red box for quadrant change
            'draw rectangles
            Dim redBoxHighlight As Integer = _4qRedBoxHilite

            Dim myPen2 As System.Drawing.Pen = New System.Drawing.Pen(Color.FromArgb(redBoxHighlight, Color.Red), 1)
            myPen2.DashStyle = Drawing2D.DashStyle.Dash
            Dim hiLite4Q As New Rectangle(New Point(0, 0), New Size(0, 0))

            ' The first matching flag combination sets the red box. For example, q2_1 with q2_3
            ' gives x 43, width 48 (to x 91) and height 71, spanning both rows from y 10 to 81. If
            ' no combination matches, the box stays 0x0 at the origin.
            If q1_2 = True And q1_4 = False And q2_1 = False Then
                hiLite4Q.Location = New Point(53, 10)
                hiLite4Q.Size = New Size(38, 35)
            ElseIf q1_2 = True And q1_4 = True And q2_3 = False Then
                hiLite4Q.Location = New Point(14, 10)
                hiLite4Q.Size = New Size(77, 35)
            ElseIf q2_1 = True And q2_3 = False Then
                hiLite4Q.Location = New Point(43, 10)
                hiLite4Q.Size = New Size(48, 35)
            ElseIf q2_1 = True And q2_3 = True Then
                hiLite4Q.Location = New Point(43, 10)
                hiLite4Q.Size = New Size(48, 71)
            ElseIf q2_3 = True And q3_2 = True Then
                hiLite4Q.Location = New Point(14, 10)
                hiLite4Q.Size = New Size(77, 71)
            ElseIf q2_3 = True And q3_2 = False Then
                hiLite4Q.Location = New Point(14, 46)
                hiLite4Q.Size = New Size(38, 35)
            End If

            ' The pen alpha comes from _4qRedBoxHilite, so the dashed box pulses with the
            ' highlight animation.
            g.DrawRectangle(myPen2, hiLite4Q)
            myPen2.Dispose()
            dimBrush.Dispose()
            g.Dispose()

            'draw into 4Q graph diagram view
            IMG_4Q.Image = oldGraph

        ElseIf OPT_HydroModel_MC.Checked Then

            ' In the MC model the graph panel is shown only when backflow is allowed, using the
            ' dead-head image sized to manuCurveGraph.
            If ConfigurationAllowsBackflow() Then
                FRM_DiagGraph.Visible = True
                IMG_4Q.Image = My.Resources.pmpfrm_graphMCDeadhead
                IMG_4Q.Size = manuCurveGraph.Size
            Else
                FRM_DiagGraph.Visible = False
            End If

        End If
        ' Disposes only a replaced image; in the MC branch without backflow IMG_4Q keeps its
        ' image, which must not be disposed.
        If old4QImage IsNot Nothing AndAlso old4QImage IsNot IMG_4Q.Image Then old4QImage.Dispose()

        'begin drawing
        If checkSubmerged And OPT_Category_PAT.Checked = False Then
            'tank
            g1.DrawImage(tank, 0, 0)

            'pump base
            g1.DrawImage(pumpSub, 0, 0)

            ' Layers build in order: tank, pump base, then the head or gauge overlay on top.
            If OPT_SubmergedPressureType_Head.Checked Then
                g1.DrawImage(SubHGL, 0, 0)
            ElseIf OPT_SubmergedPressureType_Pressure.Checked Then
                g1.DrawImage(SubGauge, 0, 0)
            End If
        ElseIf hoverTank And Not checkSubmerged Then
            'tank
            g1.DrawImage(tankDash, 0, 0)

            'pump base
            g1.DrawImage(pumpSub, 0, 0)

        Else
            'pump base
            g1.DrawImage(pump, 0, 0)
        End If

        'rotating and flow areaas
        If OPT_Category_PAT.Checked = False Then
            ' The impeller is drawn through its own Graphics on the same bitmap, only for a
            ' centrifugal pump that is neither submerged nor under tank hover; the impeller cover
            ' follows.
            If OPT_Category_Centrifugal.Checked = True AndAlso (Not hoverTank And Not FRM_SubmergedPump.RENVEVIAChecked) Then
                Dim pumpImpeller As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newMain)
                DrawPumpDiagramComponent(pumpImpeller, PumpForm.pumpDiagramItem.pumpDiagramImpeller, checkSubmerged, False)
                pumpImpeller.Dispose()
                DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramImpellerCover, checkSubmerged, False)
            End If

            ' Forward flow alone is drawn when neither q1_4 nor q2_1 is active. If either is, the
            ' animation alternates forward and back arrows with fading (last argument True), and
            ' the static view shows both directions.
            If Not q1_4 And Not q2_1 Then
                DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramFlowForward, checkSubmerged, False)
            End If
            If q1_4 Or q2_1 Then
                If renderAnim Then
                    If isArrForward Then
                        DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramFlowForward, checkSubmerged, True)
                    Else
                        DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramFlowBack, checkSubmerged, True)
                    End If
                Else
                    DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumPDiagramFlowBoth, checkSubmerged, False)
                End If

            End If
            ' Rotation follows the same rule, but back rotation requires both q2_3 and q3_2.
            If Not q2_3 And Not q3_2 Then DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramRotForward, checkSubmerged, False)


            If q2_3 And q3_2 Then
                If renderAnim Then
                    If isRotForward Then
                        DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramRotForward, checkSubmerged, True)
                    Else
                        DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramRotBack, checkSubmerged, True)
                    End If
                Else
                    DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.PumpDiagramRotBoth, checkSubmerged, False)
                End If
            End If
        End If

        'special case for dead headed flow
        If OPT_Category_PAT.Checked Then
            ' PAT always shows back flow and back rotation, drawn statically and as not submerged.
            DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramFlowBack, False, False)
            DrawPumpDiagramComponent(g1, PumpForm.pumpDiagramItem.pumpDiagramRotBack, False, False)
        End If

        ' Drawn after the arrows, so the cover and elevation markers sit above them.
        g3 = System.Drawing.Graphics.FromImage(newMain)

        'add pump cover
        If checkSubmerged Or hoverTank Then
            g3.DrawImage(SubCover, 0, 0)
        Else
            g3.DrawImage(pumpCover, New Point(0, 0))
        End If

        'add submerged component to reference image - depending on where cursor is hovering
        If checkSubmerged Or hoverTank Then
            ' Focus or hover switches to the active marker; active reference arrows sit 2 pixels
            ' left of the inactive ones (19/21, 164/166, 280/282).
            If TXT_SubmergedPressure.Focused = True Or hoverSubPress Then
                If OPT_SubmergedPressureType_Head.Checked = True Then
                    g2.DrawImage(arrowRefActive, 19, 0)
                    g3.DrawImage(refUpperHeadActive, 0, 0)
                Else
                    ' The active gauge has no reference arrow, and the inactive gauge adds nothing
                    ' here because the base gauge is already on the diagram.
                    g3.DrawImage(SubGaugeActive, 0, 0)
                End If
            Else
                If OPT_SubmergedPressureType_Head.Checked = True Then
                    g2.DrawImage(arrowRef, 21, 0)
                    g3.DrawImage(refUpperHead, 0, 0)
                End If
            End If
            If TXT_Elevation.Focused = True Or hoverInletElev Then
                g2.DrawImage(arrowRefActive, 164, 0)
                g3.DrawImage(refUpperSubInActive, 2, 0)
            Else
                g2.DrawImage(arrowRef, 166, 0)
                g3.DrawImage(refUpperSubIn, 2, 0)
            End If
            ' The outlet marker appears only when CHK_ElevationSame is unchecked.
            If CHK_ElevationSame.Checked = False Then
                If TXT_ElevationOut.Focused = True Or hoverOutletElev Then
                    g2.DrawImage(arrowRefActive, 280, 0)
                    g3.DrawImage(refUpperOutActive, 0, 0)
                Else
                    g2.DrawImage(arrowRef, 282, 0)
                    g3.DrawImage(refUpperOut, 0, 0)
                End If
            End If
        Else
            If TXT_Elevation.Focused = True Or hoverInletElev Then
                g2.DrawImage(arrowRefActive, 19, 0)
                g3.DrawImage(refUpperInActive, 0, 0)
            Else
                g2.DrawImage(arrowRef, 21, 0)
                g3.DrawImage(refUpperIn, 0, 0)
            End If
            If CHK_ElevationSame.Checked = False Then
                If TXT_ElevationOut.Focused = True Or hoverOutletElev Then
                    g2.DrawImage(arrowRefActive, 280, 0)
                    g3.DrawImage(refUpperOutActive, 0, 0)
                Else
                    g2.DrawImage(arrowRef, 282, 0)
                    g3.DrawImage(refUpperOut, 0, 0)
                End If
            End If
        End If

        ' The valve goes on g3, above the cover, when the check valve is selected or hovered.
        If FRM_CloseVelocity.RENVEVIAChecked Or hoverValve Then DrawPumpDiagramComponent(g3, PumpForm.pumpDiagramItem.pumpDiagramValve, checkSubmerged, False)

        ' All three Graphics are released before their bitmaps are handed to the picture boxes.
        g1.Dispose()
        g2.Dispose()
        g3.Dispose()

        'Apply changes to image
        Dim oldMainImage As Image = IMG_Diagram.Image
        ' New images are assigned before the old ones are disposed, so neither picture box holds a
        ' disposed image.
        Dim oldRefImage As Image = IMG_DiagramReference.Image
        IMG_Diagram.Image = newMain
        IMG_DiagramReference.Image = newRef
        If oldMainImage IsNot Nothing Then oldMainImage.Dispose()
        If oldRefImage IsNot Nothing Then oldRefImage.Dispose()

    End Sub

End Class
