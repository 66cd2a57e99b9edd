' Option Compare Text makes every string comparison in this file case-insensitive, including the
' placeholder check in the periodic handler. The partial class draws the parts of the animated
' pump diagram onto a Graphics object, decides which pump curve quadrants apply from the category,
' close-velocity and back-rotation settings, and lays out the transient-condition frames when a
' radio button changes. Mouse enter and leave handlers set shared hover flags (hoverValve,
' hoverImpeller, hoverTank). DrawPumpDiagramComponent reads these flags to draw dashed preview
' images of what a checkbox would change before it is checked. The remaining handlers keep related
' text, labels and the four-quadrant slider in step, and explain through message boxes why an
' option is disabled.
Option Compare Text

Partial Friend Class PumpForm
    Inherits Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Draws a pump diagram item (used for animations) to the provided graphic object.
    ''' </summary>
    Private Sub DrawPumpDiagramComponent(ByVal g As System.Drawing.Graphics, ByVal component As pumpDiagramItem, ByVal Submerged As Boolean, ByVal Fade As Boolean)
        'find appropriate items

        Dim ad As Integer = 255
        Dim pd(2) As Point

        ' When Fade is set, the three rotation items take their level from animStepRotFade and
        ' every other item takes it from animStepArrowFade. Without Fade the level stays at the
        ' full 255.
        If Fade Then
            If component = pumpDiagramItem.pumpDiagramRotForward Or component = pumpDiagramItem.pumpDiagramRotBack Or component = pumpDiagramItem.PumpDiagramRotBoth Then
                ad = animStepRotFade
            Else
                ad = animStepArrowFade
            End If
        Else
            ad = 255
        End If

        ' Only the impeller, impeller cover and valve cases draw anything. The other items fall
        ' through this Select without drawing.
        Select Case component
            Case pumpDiagramItem.pumpDiagramImpeller
                Dim img As Bitmap
                Dim x, y, w, h As Single
                ' The ratio checkbox picks the trimmed impeller image. When it is unchecked, the
                ' full-size image is used.
                If FRM_ImpellerRatio.RENVEVIAChecked Then img = impeller Else img = impellerFull

                ' The trimmed image sits at (82,29) and the full image at (72,18), 10 px right and
                ' 11 px lower. Hovering over the ratio checkbox moves the origin to the trimmed
                ' position even while the full image is chosen.
                If FRM_ImpellerRatio.RENVEVIAChecked = True Or hoverImpeller Then
                    x = 82
                    y = 29
                Else
                    x = 72
                    y = 18
                End If

                If renderAnim Then
                    'render the animatable impeller
                    If hoverImpeller And (Not FRM_ImpellerRatio.RENVEVIAChecked) Then
                        g.DrawImage(impellerFull, New Point(72, 18))
                        g.DrawImage(impellerDash, New Point(82, 29))
                    Else
                        ' w and h are the image centre in diagram coordinates. For example, a 60 x
                        ' 40 image at x=82, y=29 gives w = 30 + 82 = 112 and h = 20 + 29 = 49.
                        ' Translating there, rotating and translating back spins the image about
                        ' its own centre instead of the Graphics origin.
                        w = Math.Floor(img.Width / 2) + x
                        h = Math.Floor(img.Height / 2) + y
                        g.TranslateTransform(w, h)
                        ' Preventing back rotation forces the forward spin direction even when
                        ' isRotForward is false. The angle is animStepRot * 3 degrees, negated for
                        ' reverse rotation.
                        If isRotForward Or CHK_PreventBackRotation.Checked Then
                            g.RotateTransform(animStepRot * 3)
                        Else
                            g.RotateTransform(-animStepRot * 3)
                        End If
                        ' The rotation stays applied to g after this method returns. Anything
                        ' drawn later on the same Graphics is rotated too unless the transform is
                        ' reset.
                        g.TranslateTransform(-w, -h)
                        'render the static image
                        g.DrawImage(img, New Point(x, y))
                    End If
                Else
                    If hoverImpeller And (Not FRM_ImpellerRatio.RENVEVIAChecked) Then
                        g.DrawImage(impellerFull, New Point(72, 18))
                        g.DrawImage(impellerDash, New Point(82, 29))
                    Else
                        g.DrawImage(img, New Point(x, y))
                    End If
                End If

            Case pumpDiagramItem.pumpDiagramImpellerCover
                ' The cover is drawn only for a non-submerged pump while the tank is not hovered,
                ' so the submerged preview shows the impeller uncovered.
                If Submerged = False And hoverTank = False Then
                    ' Both the resource bitmap and its copy are disposed at the end of each call,
                    ' so no bitmap from this branch outlives the draw.
                    Using coverRes As Bitmap = My.Resources.pmpfrm_diagramImpellerCover
                        Using coverImg As New Bitmap(coverRes)
                            g.DrawImage(coverImg, New Point(0, 0))
                        End Using
                    End Using
                End If

            Case pumpDiagramItem.pumpDiagramFlowForward

            Case pumpDiagramItem.pumpDiagramFlowBack

            Case pumpDiagramItem.pumPDiagramFlowBoth

            Case pumpDiagramItem.pumpDiagramRotForward

            Case pumpDiagramItem.pumpDiagramRotBack

            Case pumpDiagramItem.PumpDiagramRotBoth

            Case pumpDiagramItem.pumpDiagramValve
                ' The dashed valve is a preview shown while the close-velocity checkbox is hovered
                ' but not yet checked. Once it is checked, the solid valve is drawn even under
                ' hover.
                If hoverValve = True And FRM_CloseVelocity.RENVEVIAChecked = False Then
                    ' The submerged valve image is chosen when the pump is submerged or the
                    ' submerged checkbox is hovered. The same rule applies to the dashed and solid
                    ' variants.
                    If hoverTank = True Or FRM_SubmergedPump.RENVEVIAChecked = True Then
                        g.DrawImage(SubValveDash, 0, 0)
                    Else
                        g.DrawImage(valveDash, New Point(0, 0))
                    End If
                Else
                    If hoverTank = True Or FRM_SubmergedPump.RENVEVIAChecked = True Then
                        g.DrawImage(SubValve, 0, 0)
                    Else
                        g.DrawImage(valve, New Point(0, 0))
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Determines which quadrant curves to consider based on the pump type selectors.
    ''' </summary>
    Private Sub GetActiveCurveQuadrants(ByRef Q1 As Boolean, ByRef Q2 As Boolean, ByRef Q2Valve As Boolean, ByRef Q3 As Boolean, ByRef Q4 As Boolean)
        ' All five flags are ByRef outputs, and each branch below assigns all of them, so the
        ' caller's earlier values never carry through.
        Q2Valve = False

        ' A PAT-category pump uses only Q3, whatever the close-velocity or back-rotation settings
        ' are.
        If OPT_Category_PAT.Checked Then
            Q1 = False
            Q2 = False
            Q2Valve = False
            Q3 = True
            Q4 = False
        Else
            ' With close velocity modelled, Q2 is always false. Reverse flow through the pump is
            ' represented by Q2Valve, or not at all.
            If FRM_CloseVelocity.RENVEVIAChecked Then
                'if close velocity exists then we must adapt our pump characteristics
                If IsNumeric(TXT_CloseVelocity.Text) Then
                    'close velocity checked and valid
                    If CDbl(TXT_CloseVelocity.Text) >= 0 Then
                        ' A close velocity of zero or more, e.g. "0.2", leaves only Q1: the check
                        ' valve closes before any reverse flow develops.
                        Q1 = True
                        Q2 = False
                        Q2Valve = False
                        Q3 = False
                        Q4 = False
                    Else
                        ' A negative close velocity, e.g. "-0.5", lets reverse flow build before
                        ' closure. It sets Q1 and Q2Valve, and Q3 and Q4 as well unless back
                        ' rotation is prevented.
                        Q1 = True
                        Q2 = False
                        Q2Valve = True
                        If CHK_PreventBackRotation.Checked Then
                            'this could make a slight difference but isn't large enough to worry about
                            'at this point we would normally use the IPUMP characteristic
                            Q3 = False
                            Q4 = False
                        Else
                            Q3 = True
                            Q4 = True
                        End If
                    End If
                Else
                    'close velocity checked and invalid
                    Q1 = True
                    Q2 = False
                    Q2Valve = False
                    Q3 = False
                    Q4 = False
                End If
            Else
                ' Without a combined check valve, normal and reverse-flow quadrants Q1 and Q2 are
                ' both active. Back-rotation quadrants Q3 and Q4 follow the checkbox.
                Q1 = True
                Q2 = True
                Q2Valve = False
                'a little tricky here, when we say no rotation normally implies no flow but can represent a back rotation modeling preference (not weird for pump sta)
                'however, it is possible to impact the 4 q model on an empirical level by selecting both flows and rotations in the Q1 region...
                'e.g. from the MOC manual, "...you always need to adjust inertias, multi-start up, and multi-trip characteristics...as well as the back rotation"
                'this choice really comes down to what else is known regarding the system/physical pump in use
                If CHK_PreventBackRotation.Checked Then
                    Q3 = False
                    Q4 = False
                Else
                    Q3 = True
                    Q4 = True
                End If
            End If
        End If
    End Sub

#Region "Form Manipulation"
    Private Sub FrmClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Exceptions while disposing controls are swallowed so that the form still closes.
        Try
            CommonControls.DisposeControls(Me)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Hover event handlers for CHK"
    Private Sub FRM_CloseVelocityCHK_MouseEnter()
        ' The hover flags set and cleared here are read by DrawPumpDiagramComponent to choose
        ' dashed preview images.
        hoverValve = True
    End Sub

    Private Sub FRM_CloseVelocityCHK_MouseLeave()
        hoverValve = False
    End Sub

    Private Sub FRM_ImpellerRatioCHK_MouseEnter()
        hoverImpeller = True
    End Sub

    Private Sub FRM_ImpellerRatioCHK_MouseLeave()
        hoverImpeller = False
    End Sub

    Private Sub FRM_SubmergedCHK_MouseEnter()
    End Sub

    ''' <summary>
    ''' hoverTank drives both the submerged valve image and the omission of the impeller cover.
    ''' Leaving the checkbox clears it.
    ''' </summary>
    Private Sub FRM_SubmergedCHK_MouseLeave()
        hoverTank = False
    End Sub

    ' The check boxes of the three frames share these two handlers (AddHandler in PumpForm.FormLoadKeyDown.vb).
    Private Sub SpecwinCheckbox_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender is matched by reference against each frame's checkbox. A sender that matches
        ' none of the three is ignored.
        If sender Is FRM_CloseVelocity.RENVEVIACheckBox Then
            FRM_CloseVelocityCHK_MouseEnter()
        ElseIf sender Is FRM_ImpellerRatio.RENVEVIACheckBox Then
            FRM_ImpellerRatioCHK_MouseEnter()
        ElseIf sender Is FRM_SubmergedPump.RENVEVIACheckBox Then
            FRM_SubmergedCHK_MouseEnter()
        End If
    End Sub

    Private Sub SpecwinCheckbox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is FRM_CloseVelocity.RENVEVIACheckBox Then
            FRM_CloseVelocityCHK_MouseLeave()
        ElseIf sender Is FRM_ImpellerRatio.RENVEVIACheckBox Then
            FRM_ImpellerRatioCHK_MouseLeave()
        ElseIf sender Is FRM_SubmergedPump.RENVEVIACheckBox Then
            FRM_SubmergedCHK_MouseLeave()
        End If
    End Sub

    ''' <summary>
    ''' Each enter and leave pair sets and clears one flag, so the flag is true only while the
    ''' pointer is over that text box.
    ''' </summary>
    Private Sub TXT_Elevation_MouseEnter(sender As Object, e As EventArgs) Handles TXT_Elevation.MouseEnter
        hoverInletElev = True
    End Sub
    Private Sub TXT_Elevation_MouseLeave(sender As Object, e As EventArgs) Handles TXT_Elevation.MouseLeave
        hoverInletElev = False
    End Sub
    Private Sub TXT_ElevationOut_MouseEnter(sender As Object, e As EventArgs) Handles TXT_ElevationOut.MouseEnter
        hoverOutletElev = True
    End Sub
    Private Sub TXT_ElevationOut_MouseLeave(sender As Object, e As EventArgs) Handles TXT_ElevationOut.MouseLeave
        hoverOutletElev = False
    End Sub

    Private Sub TXT_SubmergedPressure_MouseEnter(sender As Object, e As EventArgs) Handles TXT_SubmergedPressure.MouseEnter
        hoverSubPress = True
    End Sub
    Private Sub TXT_SubmergedPressure_MouseLeave(sender As Object, e As EventArgs) Handles TXT_SubmergedPressure.MouseLeave
        hoverSubPress = False
    End Sub
#End Region

#Region "Transient Condition Radio Buttons"

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck. Only the newly checked option runs this
    ''' layout, and the uncheck call does nothing.
    ''' </summary>
    Private Sub OPT_FixedCond_Fixed_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_FixedCond_Fixed.CheckedChanged
        'grey out everything but the assigned flow boxes and draw lines
        If OPT_FixedCond_Fixed.Checked = True Then
            'assigned flow/pressure box

            CommonControls.EnableTextBox(TXT_AssignedFlowPressure, True)
            TXT_AssignedFlowPressure.ReadOnly = False

            ToggleHighlightTwice()

            TXT_AssignedFlowPressure.ReadOnly = False
            ' Fixed conditions take a steady flow and switch the transient option to Flow vs.
            ' Time. The label is shifted to x=102 to fit the different text, against 97 for Speed
            ' vs. Time.
            LBL_AssignedFlowPressure.Text = "Steady Flow Rate:"
            OPT_Trans_vTime.Image = New Bitmap(My.Resources.pmpfrm_transTimeFlow)
            LBL_trans_vTime.Text = "Flow vs. Time"
            LBL_trans_vTime.Left = 102

            'size boxes up and adjust for variable changes
            FRM_PeriodicGraph.Visible = False
            PNL_FixedCond_PeriodicControls.Visible = False
            FRM_PumpSizing.Height = 170
            FRM_AssignedFlowPressure.Height = 70
            If SlurryMode() Then
                FRM_AssignedFlowPressure.Width = 400
                FRM_PumpSizing.Width = 420
            Else
                FRM_AssignedFlowPressure.Width = 280
                FRM_PumpSizing.Width = 300
            End If
            ' The submerged frame is placed after the resize so that it stacks directly under the
            ' new bottom edge of the pump sizing frame.
            FRM_SubmergedPump.Top = FRM_PumpSizing.Bottom

            ' Grid headers and the graph are refreshed last, once the mode-specific labels above
            ' are set.
            LoadTransientGridHeaders()
            UpdatePeriodicFlowGraph()
        End If
    End Sub

    Private Sub OPT_FixedCond_Periodic_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_FixedCond_Periodic_Simple.CheckedChanged
        'grey out everythig but the simple inputs and draw lines
        If OPT_FixedCond_Periodic_Simple.Checked = True Then
            'use average flow

            CommonControls.EnableTextBox(TXT_AssignedFlowPressure, True)
            TXT_AssignedFlowPressure.ReadOnly = False

            ToggleHighlightTwice()

            LBL_AssignedFlowPressure.Text = "Average Flow Rate:"
            TXT_AssignedFlowPressure.ReadOnly = False
            ' This clears the "-No Fluid-" placeholder so an average flow can be typed. Because of
            ' Option Compare Text, "-no fluid-" also matches.
            If TXT_AssignedFlowPressure.Text = "-No Fluid-" Then TXT_AssignedFlowPressure.Text = ""
            LBL_trans_vTime.Text = "Speed vs. Time"
            LBL_trans_vTime.Left = 97
            OPT_Trans_vTime.Image = My.Resources.pmpfrm_transTime

            FRM_PeriodicGraph.Visible = True
            PNL_FixedCond_PeriodicControls.Visible = True
            PNL_FixedCond_PeriodicControls.BringToFront()
            ' These heights are overwritten further down, so the frames end at 218 and 118 px.
            FRM_PumpSizing.Height = 215
            FRM_AssignedFlowPressure.Height = 115
            ' The slurry nominal-flow combo is shown only in slurry mode. The periodic panel
            ' widens from 265 to 385 px to make room for it.
            CMB_FixedCond_NomFlowSlurry.Visible = CBool(SlurryMode())
            If SlurryMode() Then
                PNL_FixedCond_PeriodicControls.Width = 385
                FRM_AssignedFlowPressure.Width = 400
                FRM_PumpSizing.Width = 420
            Else
                PNL_FixedCond_PeriodicControls.Width = 265
                FRM_AssignedFlowPressure.Width = 280
                FRM_PumpSizing.Width = 300
            End If
            PNL_FixedCond_PeriodicControls.Height = 47
            FRM_AssignedFlowPressure.Height = 118
            FRM_PumpSizing.Height = 218
            ' The graph is aligned with the top of the pump sizing frame and placed 10 px to its
            ' right, so the width must be set first. A 300 px frame puts the graph 310 px right of
            ' the frame's left edge.
            FRM_PeriodicGraph.Top = FRM_PumpSizing.Top
            FRM_PeriodicGraph.Left = FRM_PumpSizing.Right + 10
            ' Settling slurry narrows the graph frame from 445 to 375 px. The chart inside stays
            ' 20 px narrower than its frame in both cases.
            If IsSettlingSlurryMode() Then
                FRM_PeriodicGraph.Width = 375
                GRA_Periodic.Width = 355
            Else
                FRM_PeriodicGraph.Width = 445
                GRA_Periodic.Width = 425
            End If

            FRM_SubmergedPump.Top = FRM_PumpSizing.Bottom

            LoadTransientGridHeaders()
            UpdatePeriodicFlowGraph()
        End If
    End Sub

    Private Sub OPT_FixedCond_Periodic_Detailed_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_FixedCond_Periodic_Detailed.CheckedChanged
        'use pipe data to determine average flow
        If OPT_FixedCond_Periodic_Detailed.Checked = True Then
            ' In detailed mode the average flow is not typed. The box is both disabled and
            ' read-only, while the bore, stroke and rod-length inputs are shown.
            CommonControls.EnableTextBox(TXT_AssignedFlowPressure, False)
            TXT_AssignedFlowPressure.ReadOnly = True
            LBL_AssignedFlowPressure.Text = "Average Flow Rate:"
            LBL_trans_vTime.Text = "Speed vs. Time"
            LBL_trans_vTime.Left = 97
            OPT_Trans_vTime.Image = My.Resources.pmpfrm_transTime
            FRM_PeriodicGraph.Visible = True
            PNL_FixedCond_PeriodicControls.Visible = True
            PNL_FixedCond_PeriodicControls.BringToFront()
            FRM_PumpSizing.Height = 215
            FRM_AssignedFlowPressure.Height = 115
            CMB_FixedCond_NomFlowSlurry.Visible = CBool(SlurryMode())
            If SlurryMode() Then
                PNL_FixedCond_PeriodicControls.Width = 385
                FRM_AssignedFlowPressure.Width = 400
                FRM_PumpSizing.Width = 420
            Else
                PNL_FixedCond_PeriodicControls.Width = 270
                FRM_AssignedFlowPressure.Width = 280
                FRM_PumpSizing.Width = 300
            End If
            ' The taller panel (120 px) makes room for the bore, stroke and rod-length rows. The
            ' pump sizing frame is then matched to the graph height so both frames line up.
            PNL_FixedCond_PeriodicControls.Height = 120
            FRM_AssignedFlowPressure.Height = 191
            FRM_PumpSizing.Height = FRM_PeriodicGraph.Height
            LBL_Bore.Visible = True
            TXT_Bore.Visible = True
            CMB_BoreUnits.Visible = True
            LBL_Stroke.Visible = True
            TXT_Stroke.Visible = True
            CMB_StrokeUnits.Visible = True
            LBL_RodLength.Visible = True
            TXT_RodLength.Visible = True
            CMB_RodLengthUnits.Visible = True
            LBL_Stroke.Visible = True
            TXT_Stroke.Visible = True
            CMB_StrokeUnits.Visible = True
            LBL_RodLength.Visible = True
            TXT_RodLength.Visible = True
            CMB_RodLengthUnits.Visible = True
            FRM_PeriodicGraph.Top = FRM_PumpSizing.Top
            FRM_PeriodicGraph.Left = FRM_PumpSizing.Right + 10
            If IsSettlingSlurryMode() Then
                FRM_PeriodicGraph.Width = 375
                GRA_Periodic.Width = 355
            Else
                FRM_PeriodicGraph.Width = 445
                GRA_Periodic.Width = 425
            End If

            FRM_SubmergedPump.Top = FRM_PumpSizing.Bottom

            LoadTransientGridHeaders()
            UpdatePeriodicFlowGraph()
        ElseIf OPT_FixedCond_Periodic_Detailed.Checked = False Then
            LBL_Bore.Visible = False
            TXT_Bore.Visible = False
            CMB_BoreUnits.Visible = False
            LBL_Stroke.Visible = False
            TXT_Stroke.Visible = False
            CMB_StrokeUnits.Visible = False
            LBL_RodLength.Visible = False
            TXT_RodLength.Visible = False
            CMB_RodLengthUnits.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Returns the largest and smallest values in Y column 1 through the ByRef arguments.
    ''' </summary>
    Private Sub GetMaxMinYValuesFromMC(data As CRawDataSet, ByRef max As Double, ByRef min As Double)
        ' The extremes are seeded with the opposite limits, so the first point read replaces both.
        ' For Y values 2, 5, 3 the result is max 5 and min 2.
        max = Double.MinValue
        min = Double.MaxValue
        Try
            ' The index runs from 0 up to and including NumDataPoints.
            For i As Integer = 0 To data.NumDataPoints
                If data.YValue(i, 1) < min Then min = data.YValue(i, 1)
                If data.YValue(i, 1) > max Then max = data.YValue(i, 1)
            Next
        Catch ex As Exception
            ' Any exception while reading points reports both results as -1.
            max = -1
            min = -1
        End Try
        ' If no point replaced the seeds, each unchanged result is reported as -1 instead of the
        ' Double limit.
        If max = Double.MinValue Then max = -1
        If min = Double.MaxValue Then min = -1

    End Sub
#End Region

    '4Q Functionality
#Region "4Q Grouped/LoadFlag Functionality"
    Private Sub TRK_4QOP_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TRK_4QOP.ValueChanged
        ' The text box mirrors the slider on every step of a drag. The model value is stored only
        ' on MouseUp, so a drag writes the model once.
        TXT_4QOP_OP.Text = TRK_4QOP.Value
    End Sub

    Private Sub TRK_4QOP_mouseup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TRK_4QOP.MouseUp
        TXT_4QOP_OP.Text = TRK_4QOP.Value
        FormJctObj.JPump.FourQuadEntry_TransformTestedOP = TRK_4QOP.Value
        ' A zero value is replaced by half the maximum, rounded down, e.g. Maximum 100 gives 50.
        ' The replacement is stored again so the model never keeps 0 from this slider.
        If TRK_4QOP.Value = 0 Then
            TXT_4QOP_OP.Text = Math.Floor(TRK_4QOP.Maximum / 2)
            TRK_4QOP.Value = CInt(Math.Floor(TRK_4QOP.Maximum / 2))
            FormJctObj.JPump.FourQuadEntry_TransformTestedOP = TRK_4QOP.Value
        End If
    End Sub

    Private Sub GRA_Curve_SelectedTabChanged(sender As Object, e As EventArgs) Handles TAB_Curve.SelectedPageChanged
        If LoadFlag = False AndAlso Not FormJctObj Is Nothing Then
        End If
    End Sub
#End Region

#Region "4Q The first of several events that control updating the speed vs time graph by updating the MC"

    Private Sub UpdatePeriodicFlowGraph()
    End Sub

    ''' <summary>
    ''' These graph updates run on Leave rather than TextChanged, so they happen once when focus
    ''' moves off a box instead of on each keystroke.
    ''' </summary>
    Private Sub TXT_FixedCond_NumHeads_Leave(sender As Object, e As EventArgs) Handles TXT_FixedCond_NumHeads.Leave
        UpdatePeriodicFlowGraph()
    End Sub

    Private Sub TXT_FixedCond_PeriodicRPM_Leave(sender As Object, e As EventArgs) Handles TXT_FixedCond_PeriodicRPM.Leave
        UpdatePeriodicFlowGraph()
    End Sub

    Private Sub CMB_NumHeads_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_NumHeads.SelectedIndexChanged
        UpdatePeriodicFlowGraph()
    End Sub

    Private Sub TXT_AssignedFlowPressure_Leave(sender As Object, e As EventArgs) Handles TXT_AssignedFlowPressure.Leave
        UpdatePeriodicFlowGraph()
    End Sub
#End Region

#Region "Transient"
    Private Sub LBL_MCDisableInfo_Click(sender As Object, e As EventArgs) Handles LBL_MCDisableInfo.Click
        ' This explains why the Standard Pump Curve trip/startup option is disabled, and names the
        ' two settings that enable it.
        MsgBox("In order to use the Standard Pump Curve on a trip or startup event, reverse flow must be prevented. This can be accomplished by selecting 'Model Combined Check Valve and Pump' and ensuring close velocity >= 0." & vbNewLine & vbNewLine & "Alternatively, a trip or startup event with a Standard Pump Curve Hydraulic Model and without a Combined Check Valve may be simulated (without inertial data) by using the 'Speed vs. Time' event.", MsgBoxStyle.Information, AFTAppName)
    End Sub

    ''' <summary>
    ''' The data goes to the clipboard from GRA_Periodic, the graph positioned by the periodic
    ''' handlers above.
    ''' </summary>
    Private Sub BTN_CopySet_Click(sender As Object, e As EventArgs) Handles BTN_CopySet.Click
        GRAPHICS.CopyGraphData(GRA_Periodic, Nothing)
    End Sub
    Private Sub BTN_CopyImage_Click(sender As Object, e As EventArgs) Handles BTN_CopyImage.Click
        GRAPHICS.CopyGraph(GRA_Periodic)
    End Sub

    ''' <summary>
    ''' The estimated-inertia handler is re-run only when that option is active, so a new unit
    ''' choice re-derives the estimate.
    ''' </summary>
    Private Sub CMB_InertRotUnits_DropDownClosed(sender As Object, e As EventArgs) Handles CMB_InertRotUnits.DropDownClosed
        'Reset estimated inertia based on user-specified rated speed and units.
        If OPT_InertRot_Estimated.Checked = True Then OPT_InertRot_Estimated_CheckedChanged(Me, New EventArgs)
    End Sub

    Private Sub TXT_Inert_PumpSpeed_LostFocus(sender As Object, e As EventArgs) Handles TXT_Inert_PumpSpeed.LostFocus
        'Update the 4Q model at end of entering RPM to avoid unnecessary updates. (This is important to prevent transient warnings when entering the intermediate value.)
        Dim rpm As Single = -1
        ' AndAlso stops at the first false test. Parsing happens only in automatic 4Q mode, and
        ' "0", "-5" or "abc" never trigger the rebuild.
        If OPT_HydroModel_4Q_Automatic.Checked AndAlso Single.TryParse(TXT_Inert_PumpSpeed.Text, rpm) AndAlso rpm > 0 Then
            OPT_HydroModel_4Q_Automatic_CheckedChanged(Nothing, Nothing)
        End If
    End Sub
    Private Sub TXT_Inert_PumpSpeed_TextChanged(sender As Object, e As EventArgs) Handles TXT_Inert_PumpSpeed.TextChanged
        ' This runs on every keystroke, so the enable states and both rated-speed labels always
        ' reflect the current text.
        SetEstTotalRotInertiaEnableState()
        ' Empty text shows "Undefined". Whitespace-only text is not empty and is copied as typed.
        If Not String.IsNullOrEmpty(TXT_Inert_PumpSpeed.Text) Then
            LBL_Visc_RatedRPM.Text = TXT_Inert_PumpSpeed.Text
        Else
            LBL_Visc_RatedRPM.Text = "Undefined"
        End If

        'Update the LBL_Trans_Startup_RatedSpeed.Text when the Rated Speed textbox is populated. The LBL must be enabled for the text modified, otherwise it will look strange. LBL Text is though so that the Rated Pump Speed can be visible to the user before enabling the option. 
        If Not String.IsNullOrEmpty(TXT_Inert_PumpSpeed.Text) Then
            LBL_Trans_Startup_RatedSpeed.Text = "(" & TXT_Inert_PumpSpeed.Text & "  rpm)"
        Else
            LBL_Trans_Startup_RatedSpeed.Text = "(Undefined)"
        End If

        ' The 4Q enable state is recomputed here on each keystroke. The costly 4Q rebuild waits
        ' for LostFocus.
        SetFourQuadrantModelEnableState()
    End Sub

    Private Sub LBL_EstDisableInfo_Click(sender As Object, e As EventArgs) Handles LBL_EstDisableInfo.Click
        ' Reasons are appended with a running number i, so the list stays consecutive whichever
        ' checks fail. Missing fluid and missing speed give "1. System fluid..." and "2. Rated
        ' Pump Speed...".
        Dim Msg As String = "The Total Rotating Inertia cannot be estimated for the following reasons:" & vbNewLine
        Dim i As Integer = 1

        Dim PipeIdx As Integer = FormJctObj.GetUpstreamPipeIndex
        With FormJctObj.JPump
            ' When VariableProperties is 1, fluid data is read from the upstream pipe, which must
            ' exist (index above 0). Otherwise it comes from the system-wide density.
            If SystemData.VariableProperties = 1 Then
                'Fluid is stored with each pipe.
                If PipeIdx > 0 Then
                    With PipeObj(PipeIdx)
                        If .FluidDensity < 0 Or Not UnitsExist(.FluidDensityUnits) Then
                            Msg = Msg & vbNewLine & i.ToString & ". System fluid must be defined."
                            i += 1
                        End If
                    End With
                Else
                    Msg = Msg & vbNewLine & i.ToString & ". An upstream pipe must be attached to this pump junction."
                    i += 1
                End If
            Else
                'Fluid is stored in SystemData.
                If SystemData.Density < 0 Or Not UnitsExist(SystemData.DensityUnits) Then
                    Msg = Msg & vbNewLine & i.ToString & ". System fluid must be defined."
                    i += 1
                End If
            End If

            'Verify pump data is entered.
            If FormJctObj.JPump.CurrentConfig <= 0 Then
                Msg = Msg & vbNewLine & i.ToString & ". Standard Pump Curve data is not entered. (click 'Enter Curve Data...')"
                i += 1
            ElseIf Not FormJctObj.JPump.EfficiencyDataExists(0) Then 'Efficiency/power required for 4Q estimate.
                Msg = Msg & vbNewLine & i.ToString & ". Standard Pump Curve efficiency/power data is not entered. (click 'Enter Curve Data...')"
                i += 1
            End If

            Dim rpm_str As String = TXT_Inert_PumpSpeed.Text
            Dim rpm As Single = 0 'Speed value is required to estimate inertia.
            ' Any parsable number passes here, including 0 or a negative value. The LostFocus
            ' handler instead requires a value above 0.
            If Not Single.TryParse(rpm_str, rpm) Then
                Msg = Msg & vbNewLine & i.ToString & ". Rated Pump Speed value is not entered."
                i += 1
            End If
        End With

        ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    Private Sub LBL_4QDisableInfo_Click(sender As Object, e As EventArgs) Handles LBL_4QDisableInfo.Click
        ' A controlled pump is reported alone and the method returns, since no data entry can
        ' enable 4Q in that case.
        If OPT_Speed_Variable.Checked Then
            Dim Msg As String = "Four Quadrant Curve cannot be used when Controlled Pump is selected."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return
        End If

        Dim Msg4Q As String = "The Four Quadrant model cannot be selected for the following reasons:" & vbNewLine
        Dim i As Integer = 1
        'Verify pump data is entered.
        If FormJctObj.JPump.CurrentConfig <= 0 Then
            Msg4Q = Msg4Q & vbNewLine & i.ToString & ". Standard Pump Curve data is not entered. (click 'Enter Curve Data...')"
            i += 1
        ElseIf Not FormJctObj.JPump.EfficiencyDataExists(0) Then 'Efficiency/power required for 4Q estimate.
            Msg4Q = Msg4Q & vbNewLine & i.ToString & ". Standard Pump Curve efficiency/power data is not entered. (click 'Enter Curve Data...')"
            i += 1
        End If

        Dim rpm_str As String = TXT_Inert_PumpSpeed.Text
        Dim rpm As Single = 0 'Speed value is required to estimate inertia.
        If Not Single.TryParse(rpm_str, rpm) Then
            Msg4Q = Msg4Q & vbNewLine & i.ToString & ". Rated Pump Speed value is not entered."
            i += 1
        End If

        ' This is the last check, so i is not advanced. The message notes the pipe is needed only
        ' for the comparison curve.
        If FormJctObj.GetUpstreamPipeIndex <= 0 Then
            Msg4Q = Msg4Q & vbNewLine & i.ToString & ". An upstream pipe must be attached to this pump junction (this is only required to draw the Four Quadrant Comparison Curve)."
        End If

        ShowMessage(Msg4Q, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub OPT_Trans_StartupSpeedShaft_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Trans_StartupSpeedShaft.CheckedChanged
        ' Each startup-speed handler returns on uncheck, so only the newly selected reference
        ' updates headers and controls.
        If OPT_Trans_StartupSpeedShaft.Checked = False Then Return
        LBL_Trans_Startup_RatedSpeed.Enabled = False

        LoadTransientGridHeaders()
        ToggleHighlightTwice()
        TXT_Trans_StartupSpeedSyncRPM.Enabled = False
        FireStartTransientRadioButtonEvents()

        TXT_Trans_StartupSpeedSyncRPM.Enabled = False
    End Sub

    Private Sub OPT_Trans_StartupSpeedRatedPump_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Trans_StartupSpeedRatedPump.CheckedChanged
        If OPT_Trans_StartupSpeedRatedPump.Checked = False Then Return
        ' Only the rated-pump reference enables the rated-speed label. Its text is refreshed here
        ' so a speed typed earlier shows at once.
        LBL_Trans_Startup_RatedSpeed.Enabled = True

        'Update the LBL_Trans_Startup_RatedSpeed.Text when the Rated Speed textbox is populated. The LBL must be enabled for the text modified, otherwise it will look strange. LBL Text is though so that the Rated Pump Speed can be visible to the user before enabling the option. 
        If Not String.IsNullOrEmpty(TXT_Inert_PumpSpeed.Text) Then
            LBL_Trans_Startup_RatedSpeed.Text = "(" & TXT_Inert_PumpSpeed.Text & "  rpm)"
        Else
            LBL_Trans_Startup_RatedSpeed.Text = "(Undefined)"
        End If

        LoadTransientGridHeaders()
        ToggleHighlightTwice()
        FireStartTransientRadioButtonEvents()
        TXT_Trans_StartupSpeedSyncRPM.Enabled = False

        TXT_Trans_StartupSpeedSyncRPM.Enabled = False

    End Sub
    Private Sub OPT_Trans_StartupSpeedSyncMotor_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Trans_StartupSpeedSyncMotor.CheckedChanged
        ' Only the synchronous-motor reference uses the sync RPM box. It is enabled and focused
        ' after the shared events fire, so entry can start directly.
        If OPT_Trans_StartupSpeedSyncMotor.Checked = False Then Return
        LBL_Trans_Startup_RatedSpeed.Enabled = False

        LoadTransientGridHeaders()
        ToggleHighlightTwice()
        FireStartTransientRadioButtonEvents()
        TXT_Trans_StartupSpeedSyncRPM.Enabled = True
        TXT_Trans_StartupSpeedSyncRPM.Focus()

    End Sub

    Private Sub BTN_Help_4Q_Click(sender As Object, e As EventArgs) Handles BTN_Help_4Q.Click
        ' Each help button shows fixed explanatory text through ShowMessage, with this form passed
        ' as the owner.
        Dim Help4QMsg As String = "Accurately accounting for operation outside the Standard Pump Curve region requires a Four Quadrant Curve. This includes operation in reverse flow and rotation, as well as past runout flow." & vbNewLine & vbNewLine & "The Standard Pump Curve can be used to estimate reverse flow in some cases, but for any significant or sustained reverse flow a Four Quadrant Curve is necessary." & vbNewLine & vbNewLine & "Typical use of a Four Quadrant model involves estimating the behavior of the pump in all regions – if reverse flow is never encountered, the Standard Pump Curve is more accurate." & vbNewLine & vbNewLine & "The ""Automatically Selected"" option uses an estimate of specific speed to choose a Four Quadrant Curve. This assumes the impeller is at maximum diameter and the pump is a single stage. It is recommended that the user visually review to verify that the selected Four Quadrant Curve qualitatively matches the Standard Pump Curve in the normal zone of operation."
        ShowMessage(Help4QMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, 1100, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    Private Sub BTN_Help_PumpBehavior_Click(sender As Object, e As EventArgs) Handles BTN_Help_PumpBehavior.Click
        Dim HelpPumpBehaviorMsg As String = "This visual representation shows the possible flow and rotation through the pump with the current settings. The indication of reverse flow or rotation in this diagram does not guarantee they will occur during the transient." & vbNewLine & vbNewLine & "Similarly, the 'Quadrants Used' or 'Hydraulic Characteristics' graphs are only a qualitative indication of which data are used during simulation."
        ShowMessage(HelpPumpBehaviorMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    Private Sub BTN_Help_TransData_Click(sender As Object, e As EventArgs) Handles BTN_Help_TransData.Click
        Dim HelpTransDataMsg As String = "The torque applied to the shaft by the Motor or Driver must be known at all speeds." & vbNewLine & vbNewLine & "Note that this is NOT pump torque, which increases unbounded." & vbNewLine & vbNewLine & "Motor or Driver torque starts at a large non-zero value, and drops to zero at maximum speed." & vbNewLine & vbNewLine & "It is most common that synchronous motor manufacturers supply torque information vs. percent of synchronous speed. Be careful with the selection of speed reference, as Rated Pump Speed is not the same as Rated Synchronous speed."
        ShowMessage(HelpTransDataMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, 1102, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    Private Sub BTN_Help_Inertia_Click(sender As Object, e As EventArgs) Handles BTN_Help_Inertia.Click
        Dim HelpInertiaMsg As String = "To accurately account for speed changes during a trip or startup, an accurate value of total rotating inertia is required." & vbNewLine & vbNewLine & "This value must include the rotating inertia of all rotating components – the motor rotor, shaft, impeller, entrained liquid, and any other connected components." & vbNewLine & vbNewLine & "If this value is not available, an estimate can be made based on statistical analysis of common pumps and motors. If the system is sensitive to speed change it is recommended to carry out sensitivity tests from double to half of the estimated inertia value."
        ShowMessage(HelpInertiaMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, 1103, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

#End Region

End Class
