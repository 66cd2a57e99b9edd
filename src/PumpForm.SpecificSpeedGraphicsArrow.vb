' Handles the smaller interactions of a pump input form: messages explaining disabled options,
' stacking of model frames, Ctrl+V paste and wheel scrolling on the data grids, a legend marker
' override for the curve charts, and a hover popup. The numeric core estimates specific speed at
' the best efficiency point from the junction's pump data and the speed typed on the form,
' returning dimensionless, US and metric values. Another routine places the four quadrant
' operating-point trackbar from the current configuration, a stored tested point or the
' steady-state output. A nested arrow class collects shape, colour and brush state through its
' setters and then paints straight or circular arrows onto a supplied Graphics surface.
Option Compare Text

Imports System.Drawing.Drawing2D

Partial Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform


#Region " Junction Data Input Form Code "

    Private Sub LBL_wInertDisableInfo_Click(sender As Object, e As EventArgs) Handles LBL_wInertDisableInfo.Click
        ' Both transient options disabled means reverse flow or the positive displacement model is
        ' the cause; if either option is still enabled, only startup can be off, which this form
        ' ties to a controlled pump.
        If Not OPT_Trans_Startup.Enabled And Not OPT_Trans_Trip.Enabled Then
            If OPT_Category_PD.Checked Then
                COMMON.ShowMessage("Trip and Startup transient events are not available with the positive displacement model.", MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                COMMON.ShowMessage("Trip and Startup transient events are not available while using the Standard Pump Curve while reverse flow is possible. Please try a Four Quadrant Curve or prevent reverse flow with a Combined Check Valve (Close Velocity >= 0) to enable these events.", MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Else
            COMMON.ShowMessage("Startup transient event is not available for a controlled pump.", MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    Private Sub BTN_Category_PAT_Temp_Click(sender As Object, e As EventArgs) Handles BTN_Category_PAT_Temp.Click
        COMMON.ShowMessage("The Pump as Turbine model is currently unavailable. This model will be coming soon in a future maintenance release of Fabrikam Impulse.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' Bore, rod length and stroke each redraw the periodic flow graph only when the box loses
    ''' focus, not on every keystroke.
    ''' </summary>
    Private Sub TXT_Bore_LostFocus(sender As Object, e As EventArgs) Handles TXT_Bore.LostFocus
        UpdatePeriodicFlowGraph()
    End Sub

    Private Sub TXT_RodLength_LostFocus(sender As Object, e As EventArgs) Handles TXT_RodLength.LostFocus
        UpdatePeriodicFlowGraph()
    End Sub

    Private Sub TXT_Stroke_LostFocus(sender As Object, e As EventArgs) Handles TXT_Stroke.LostFocus
        UpdatePeriodicFlowGraph()
    End Sub

    ''' <summary>
    ''' Only the centrifugal category restacks its frames, each 3 pixels below the one above, so a
    ''' height change in an upper frame pushes the rest down; other categories keep their current
    ''' layout.
    ''' </summary>
    Private Sub ArrangePumpModelCheckboxFrames()
        If OPT_Category_Centrifugal.Checked Then
            FRM_Stagnation.Top = FRM_Type.Bottom + 3
            FRM_CompressionThermodynamics.Top = FRM_Stagnation.Bottom + 3
            FRM_CloseVelocity.Top = FRM_CompressionThermodynamics.Bottom + 3
        End If
    End Sub
#End Region

#Region " Four Quad Code "
    ''' <summary>
    ''' Selecting four quadrant mode enlarges the frames only while the 4Q option is checked; a
    ''' selected call with that option unchecked changes nothing. Deselecting always collapses them
    ''' to the short heights and restacks.
    ''' </summary>
    Private Sub SetFourQuadrantModelFrameHeight(ByVal Selected As Boolean)
        If Selected Then
            If OPT_HydroModel_4Q.Checked Then
                GroupBox1.Height = 111
                FRM_HydroModel.Height = 164
                ArrangePumpModelCheckboxFrames()
            End If
        Else
            GroupBox1.Height = 22
            FRM_HydroModel.Height = 75
            ArrangePumpModelCheckboxFrames()
        End If
    End Sub

    Private Sub SetFourQuadrantModelEnableState()

    End Sub

    ''' <summary>
    ''' Returns {dimensionless, US, metric} specific speed. It returns {0,0,0} when stages or trim
    ''' ratio are not positive, and Nothing when there is no efficiency data, when mass flow has no
    ''' fluid density, or when the calculation throws.
    ''' </summary>
    Private Function GetCalculatedEstimatedSpecificSpeed(ByVal NumberOfStages As Integer, Optional ByVal DiameterTrimRatio As Single = 1.0F) As List(Of Single)
        Dim BEPFlow As Single, BEPHead As Single
        Dim SpecificSpeeds As List(Of Single) = Nothing
        Dim Density As Single
        Dim MaxEfficiency As Single
        Dim LocalDensity As Single
        Dim Flow As Single
        Dim FlowUnits As String
        Dim HeadPerStage As Single
        Dim HeadUnits As String
        Dim FourQuadInfo As FourQuadEntryInfo
        Dim PumpSpeed As Single
        Dim MassFlow As Single
        Dim SpeedRatio As Single
        Dim USSpecificSpeed As Single
        Dim MetricSpecificSpeed As Single
        Dim DimensionlessSpecificSpeed As Single

        If DiameterTrimRatio <= 0 Or NumberOfStages <= 0 Then
            SpecificSpeeds = New List(Of Single)(New Single() {0, 0, 0})
        Else
            With FormJctObj.JPump
                If .EfficiencyDataExists(0) Then
                    Select Case .FlowType
                        ' Flow type 0 is volumetric and is only converted to gal/min; type 1 is
                        ' mass flow and needs a density to turn into volume.
                        Case 0
                            BEPFlow = .BEP_Flow * UNITS.GetConversionFactor(4, .FlowUnits, "gal/min")
                        Case 1
                            ' With variable properties the density comes from the pump's upstream
                            ' pipe; otherwise the system-wide fluid density is used, which exists
                            ' only if its units are defined.
                            If COMPDATA.SystemData.VariableProperties = 1 Then
                                With GlobalMod.PipeObj(FormJctObj.GetUpstreamPipeIndex)
                                    Density = .FluidDensity * UNITS.GetConversionFactor(8, .FluidDensityUnits, "lbm/ft3")
                                End With
                            Else
                                If Not CommonStrings.UnitsExist(COMPDATA.SystemData.DensityUnits) Then
                                    COMMON.ShowMessage("A fluid must be defined in order to select a four quadrant model with performance curves using mass flow rate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                                    Return SpecificSpeeds
                                End If
                                Density = COMPDATA.SystemData.Density * UNITS.GetConversionFactor(8, COMPDATA.SystemData.DensityUnits, "lbm/ft3")
                            End If
                            MassFlow = .BEP_Flow * UNITS.GetConversionFactor(5, .FlowUnits, "lbm/sec")
                            ' Mass flow in lbm/sec divided by density in lbm/ft3 gives ft3/sec,
                            ' which is then expressed in gal/min so both flow types reach the next
                            ' step in the same units.
                            BEPFlow = MassFlow / Density * UNITS.GetConversionFactor(4, "ft3/sec", "gal/min")
                    End Select
                    ' Pressure type 1 head is taken unchanged; type 0 is converted to feet,
                    ' matching the "feet" units assumed below.
                    Select Case .PressureType
                        Case 1
                            BEPHead = .BEP_DH
                        Case 0
                            BEPHead = .BEP_DH * UNITS.GetConversionFactor(0, .PressureUnits, "feet")
                    End Select
                    MaxEfficiency = .MaxEfficiency
                Else
                    ' -1 marks that no best-efficiency data exist; no specific speed can be
                    ' calculated, so Nothing is returned.
                    BEPFlow = -1
                    BEPHead = -1
                    MaxEfficiency = -1
                    Return SpecificSpeeds
                End If
            End With

            FourQuadInfo = New FourQuadEntryInfo

            Try
                ' A pump speed that cannot be parsed is caught by the handler below.
                FourQuadInfo.LoadInfoInto4QInfoObj(FormJctObj, Convert.ToSingle(TXT_Inert_PumpSpeed.Text), FourQuadSSOPOnEntry)
                PumpSpeed = CommonNumbers.CSingle(TXT_Inert_PumpSpeed.Text, False, False)
                LocalDensity = Density
                ' With the speed ratio fixed at 1, the flow and head scaling below leaves the
                ' best-efficiency values unchanged.
                SpeedRatio = 1
                Flow = BEPFlow
                ' Specific speed is defined per stage, so total head is split evenly across the
                ' stages.
                HeadPerStage = BEPHead / NumberOfStages
                Flow *= SpeedRatio
                HeadPerStage = HeadPerStage * SpeedRatio ^ 2
                FlowUnits = "gal/min"
                HeadUnits = "feet"
                ' Flow goes gal/min to cfs to m3/sec and head goes feet to meters, so the formula
                ' below gives the metric value first.
                Flow = Flow * UNITS.Convert_To_CFS(FlowUnits) * UNITS.Convert_From_CFS("m3/sec")
                HeadPerStage = HeadPerStage * UNITS.Convert_To_Feet(HeadUnits) * UNITS.Convert_From_Feet("meters")
                ' Example: 1800 rpm, 0.1 m3/sec, 30 m per stage gives 1800 × 0.3162 / 12.82 ≈ 44.4
                ' metric, 44.4 / 52.919 ≈ 0.839 dimensionless, and 0.839 × 2733.016 ≈ 2293 US.
                MetricSpecificSpeed = PumpSpeed * Flow ^ 0.5 / HeadPerStage ^ 0.75
                DimensionlessSpecificSpeed = MetricSpecificSpeed / 52.919
                USSpecificSpeed = DimensionlessSpecificSpeed * 2733.016
                SpecificSpeeds = New List(Of Single)(New Single() {DimensionlessSpecificSpeed, USSpecificSpeed, MetricSpecificSpeed})
            Catch ex As Exception
                ' After this message SpecificSpeeds is still Nothing, so the caller gets Nothing.
                COMMON.ShowMessage(ex, Me, "An error was encountered while calculating specific speed. Cannot automatically select a Four Quadrant dataset." & vbCrLf & "Please select 'User Specified' and click 'Specify Model...' to see the available Four Quadrant datasets.")
            End Try
        End If
        Return SpecificSpeeds
    End Function

    Private Sub LoadFourQuadDataSetToFormJctObj(ByVal iFourQuadData As Object)

    End Sub

#End Region

#Region " Displaying popups "
    ''' <summary>
    ''' Anchors the shared popup to the given control, replaces its label text and shows it at a
    ''' fixed 265 by 34 size.
    ''' </summary>
    Private Sub ShowPopupMessage(Message As String, Control As Control, AnchorType As DevExpress.Utils.Win.PopupToolWindowAnchor)

        FLY_InfoPopup.OwnerControl = Control
        FLY_InfoPopup.Options.AnchorType = AnchorType
        LBL_InfoPopup.Text = Message
        FLY_InfoPopup.Width = 265
        FLY_InfoPopup.Height = 34
        FLY_InfoPopup.ShowBeakForm()

    End Sub

#End Region

#Region " Trackbar "
    ''' <summary>
    ''' A MaxX of 0 means "take the graph maximum from the current configuration" when one is
    ''' selected and larger than 1.
    ''' </summary>
    Private Sub SetSSOPValueOnTrackbar(Optional ByVal MaxX As Double = 0)
        If MaxX = 0 AndAlso FormJctObj.JPump.CurrentConfig > 0 AndAlso FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).MaxGraphX > 1 Then
            MaxX = FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).MaxGraphX
        End If
        Dim OPValue As Double
        Dim JctIndices() As Integer
        Dim OutputValues() As Double
        With FormJctObj.JPump
            ' Example: MaxX 350 gives a maximum of 350 and a starting point of 175. A MaxX of 1 or
            ' less gives a maximum of 100 but a starting point of Floor(MaxX / 2), e.g. 0 for MaxX
            ' 0.
            If FormJctObj.JPump.CurrentConfig > 0 Then
                If MaxX > 1 Then
                    TRK_4QOP.Maximum = CInt(MaxX)
                Else
                    TRK_4QOP.Maximum = 100
                End If
                OPValue = Math.Floor(MaxX / 2)
            Else
                OPValue = 1
                TRK_4QOP.Value = 1
            End If
            ' A stored tested operating point, with -1 meaning none, replaces the default whenever
            ' it fits within the trackbar maximum.
            If .FourQuadEntry_TransformTestedOP <> -1 AndAlso Not (TRK_4QOP.Maximum < .FourQuadEntry_TransformTestedOP) Then
                OPValue = .FourQuadEntry_TransformTestedOP
                TRK_4QOP.Value = CInt(.FourQuadEntry_TransformTestedOP)
            End If
        End With
        ' In steady-state mode the thumb moves only when solver output exists and the pending flag
        ' is set; otherwise it keeps any value set above.
        If FourQuadSSOPOnEntry Then
            If COMPDATA.OutputData.IsThereOutput And SetTrackbarToSSOP Then
                ' The arrays are sized 0 to 1 and only index 1 is filled, holding this junction's
                ' index and its returned flow.
                ReDim JctIndices(1)
                ReDim OutputValues(1)
                JctIndices(1) = FormJctObj.JctIndex
                ' Volumetric or mass flow output is requested to match the pump's flow type, in
                ' the pump's own flow units, so it lines up with the trackbar scale.
                SolveMod.GetPumpSumOutputVars(1, JctIndices, OutputValues, If(FormJctObj.JPump.FlowType = 0, GlobalMod.pumpsumOutputEnum.pumpsumVolFlow, GlobalMod.pumpsumOutputEnum.pumpsumMassFlow), FormJctObj.JPump.FlowUnits, 0, False, True, -1, False)
                ' A steady flow below 1 or above the trackbar maximum falls back to mid-range
                ' instead of placing the thumb near zero or out of range.
                If Convert.ToDouble(OutputValues(1)) < 1 OrElse CInt(FormatNumber(OutputValues(1), 2)) > TRK_4QOP.Maximum Then
                    TRK_4QOP.Value = CInt(Math.Floor(TRK_4QOP.Maximum / 2))
                Else
                    TRK_4QOP.Value = CInt(FormatNumber(OutputValues(1), 2))
                End If
                ' Clearing the flag means the thumb moves to the steady-state point only once and
                ' later calls leave the user's position alone.
                SetTrackbarToSSOP = False
            End If
        ElseIf OPValue > TRK_4QOP.Maximum Then
            TRK_4QOP.Value = CInt(Math.Floor(TRK_4QOP.Maximum / 2))
        Else
            TRK_4QOP.Value = CInt(OPValue)
        End If
    End Sub
#End Region

#Region " Flowchart popup condition checks "
    Private Sub OPT_HydroModel_4Q_Automatic_MouseHover(sender As Object, e As EventArgs) Handles OPT_HydroModel_4Q_Automatic.MouseHover
        ' The popup opens on hover only while automatic selection is checked. It shows whatever
        ' text was last placed in it, and it is not reopened if already visible.
        If OPT_HydroModel_4Q_Automatic.Checked Then
            If Not FLY_InfoPopup.IsPopupOpen Then FLY_InfoPopup.ShowBeakForm()
        End If
    End Sub

    Private Sub OPT_HydroModel_4Q_Automatic_MouseLeave(sender As Object, e As EventArgs) Handles OPT_HydroModel_4Q_Automatic.MouseLeave
        FLY_InfoPopup.HideBeakForm()
    End Sub

#End Region

#Region " Grid Paste Functionality "
    Private Sub GRD_EfficiencyData_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles GRD_EfficiencyData.PreviewKeyDown
        ' The Modifiers test requires exactly Control, so Ctrl+Shift+V or Ctrl+Alt+V does not
        ' trigger this paste.
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            ' Focus moves to the edit button before pasting, taking it off the grid and its cell
            ' editor while the paste writes into the grid.
            BTN_EditLossGrid.Focus()
            JUNCTION.SpecWindowPasteMultipliers(GRD_EfficiencyData)
        End If
    End Sub

    Private Sub GRD_TransientData_FirstTransient_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_FirstTransient.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTransGrid_FirstTransient.Focus()
            JUNCTION.SpecWindowPasteMultipliers(GRD_TransientData_FirstTransient)
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_SecondTransient.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTransGrid_SecondTransient.Focus()
            JUNCTION.SpecWindowPasteMultipliers(GRD_TransientData_SecondTransient)
        End If
    End Sub


#End Region

#Region " Mouse Wheel Scroll "

    Private Sub GRD_Constants_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_Constants.MouseWheel
        With GRD_Constants
            ' The wheel scrolls 5 rows at a time; it moves up only when the top row is past the
            ' first, and down only while the last row is not yet visible.
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' This grid scrolls 2 rows per wheel notch instead of 5, under the same top and bottom limits
    ''' as the other grids.
    ''' </summary>
    Private Sub GRD_EfficiencyData_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_EfficiencyData.MouseWheel
        With GRD_EfficiencyData
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 2
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 2
            End If
        End With
    End Sub
    Private Sub GRD_TransientData_FirstTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_TransientData_FirstTransient.MouseWheel
        With GRD_TransientData_FirstTransient
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub
    Private Sub GRD_TransientData_SecondTransient_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_TransientData_SecondTransient.MouseWheel
        With GRD_TransientData_SecondTransient
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow -= 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows - 1 Then
                .TopRow += 5
            End If
        End With
    End Sub

#End Region

#Region " Enhanced User Interaction "
    Private Sub LBL_FixedSpeedDisableInfo_Click(sender As Object, e As EventArgs) Handles LBL_FixedSpeedDisableInfo.Click
        Dim Message As String = "Controlled Pump cannot be used when Four Quadrant Curve is selected."
        ' Unlike the other messages here, no owner window is passed.
        COMMON.ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' One handler serves all four charts, so axis scale changes on any of them go through the same
    ''' shared routine.
    ''' </summary>
    Private Sub QG_AxisScaleChanged(sender As Object, e As DevExpress.XtraCharts.AxisScaleChangedEventArgs) Handles GRA_Curve.AxisScaleChanged, GRA_NPSHR.AxisScaleChanged, GRA_Efficiency.AxisScaleChanged, GRA_Periodic.AxisScaleChanged
        CommonControls.QuickGraphAxisChangedEvent(sender, e)
    End Sub

#End Region

    ''' <summary>
    ''' Because Option Compare Text is set, the legend text match ignores case. Series with other
    ''' legend texts keep their default marker.
    ''' </summary>
    Private Sub GRA_Head_CustomDrawSeries(sender As Object, e As DevExpress.XtraCharts.CustomDrawSeriesEventArgs) Handles GRA_Curve.CustomDrawSeries, GRA_Efficiency.CustomDrawSeries
        ' The indication of the 4Q Curve section of the SPC graph is not drawn using the default line
        ' This function absorbs the drawing of the line in the legend object entry that indicates the 4Q curve and replaces it with a rectangle of the same scale and height.

        If e.LegendText <> "SPC" And e.LegendText <> "4QC" Then Exit Sub
        Dim myImg As Bitmap
        Dim rc As New Rectangle(0, 0, 20, 3)

        ' The bitmap matches the 20 by 3 rectangle, so the marker is a solid bar in the series'
        ' legend colour.
        myImg = New Bitmap(20, 3)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(myImg)
            Using myFillColor As Brush = New SolidBrush(e.LegendDrawOptions.Color)
                g.FillRectangle(myFillColor, rc)
            End Using
        End Using

        e.LegendMarkerImage = myImg
        ' Disposal of the bitmap passes to the chart, so it is not disposed here.
        e.DisposeLegendMarkerImage = True
    End Sub

    Private Sub LBL_turbine_TurbineRPM_Click(sender As Object, e As EventArgs) Handles LBL_PAT_TurbineSpeed.Click

    End Sub


    Private Enum dataTypeEnum
        dataTypePerformance
        dataTypeNPSH
        dataTypeEfficiency
    End Enum

    Private Enum pumpDiagramItem
        pumpDiagramFlowForward
        pumpDiagramFlowBack
        pumPDiagramFlowBoth

        pumpDiagramRotForward
        PumpDiagramRotBoth
        pumpDiagramRotBack

        pumpDiagramValve
        pumpDiagramImpeller
        pumpDiagramImpellerCover
    End Enum

    ''' <summary>
    ''' Holds the state for one arrow: tail rectangle, head polygon, colour, brushes, thickness and
    ''' type. The setters fill that state and DrawArrow paints from it. The tail must be set before
    ''' the gradient SetArrowColor because the gradient rectangle is built from it.
    ''' </summary>
    Friend Class GraphicsArrow

        Friend Enum ArrowGradientOrientationEnum
            arrowOrientLeftToRight
            arrowOrientRightToLeft
        End Enum

        Friend Enum ArrowTypeEnum
            arrowTypeStraight
            arrowTypeCircle
        End Enum

        ''' <summary>
        ''' Solid colour: turns the gradient off and builds one brush with the given alpha for both
        ''' tail and head.
        ''' </summary>
        Public Sub SetArrowColor(ByVal colorIn As Color, Optional ByVal alphaIn As Integer = 255)

            arrColor = colorIn
            If alphaIn > 255 Then
                arrColorAlpha = 255
            ElseIf alphaIn < 0 Then
                arrColorAlpha = 0
            End If
            arrColorAlpha = alphaIn

            gradient = False
            'Set brush color and alpha channel
            brush = New SolidBrush(Color.FromArgb(alphaIn, arrColor))
        End Sub

        Public Sub SetArrowColor(ByVal color1In As Color, ByVal color2In As Color, ByVal gradientType As Drawing2D.LinearGradientMode, ByVal gradientorientation As ArrowGradientOrientationEnum, Optional ByVal alphaIn As Integer = 255)

            ' The solid head colour is the second colour for left-to-right and the first
            ' otherwise, so the head takes the gradient's end colour.
            If gradientorientation = ArrowGradientOrientationEnum.arrowOrientLeftToRight Then
                arrColor = color2In
            Else
                arrColor = color1In
            End If
            If alphaIn > 255 Then
                arrColorAlpha = 255
            ElseIf alphaIn < 0 Then
                arrColorAlpha = 0
            End If
            arrColorAlpha = alphaIn

            gradient = True
            ' The gradient spans the tail enlarged by 2 pixels on the top and left and 3 on the
            ' bottom and right. Example: a tail at (10,20) sized 40×6 gives a gradient box at
            ' (8,18) sized 45×11.
            gradBrush = New LinearGradientBrush(New Rectangle(New Point(arrTail.X - 2, arrTail.Y - 2), New Size(arrTail.Width + 5, arrTail.Height + 5)), color1In, color2In, gradientType)
            'set brush color and alpha channel
            brush = New SolidBrush(Color.FromArgb(alphaIn, arrColor))

        End Sub

        Public Sub SetArrowTail(ByVal tailIn As Rectangle)
            arrTail = tailIn
        End Sub
        Public Sub SetArrowHead(ByVal P1 As Point, ByVal P2 As Point, ByVal P3 As Point)
            arrHead(0) = P1
            arrHead(1) = P2
            arrHead(2) = P3
        End Sub
        Public Sub SetThickness(ByVal thicknessIn As Integer)
            thickness = thicknessIn
        End Sub
        Public Sub SetArrowType(ByVal arrTypeIn As ArrowTypeEnum)
            arrowType = arrTypeIn
        End Sub
        ''' <summary>
        ''' rotationDegree is scaled by 3 before use, and it only affects circle arrows; Dashed,
        ''' numArrowTails and DashSpacing matter to both types.
        ''' </summary>
        Public Sub DrawArrow(ByVal graphicsObj As System.Drawing.Graphics, Optional ByVal Dashed As Boolean = False, Optional ByVal numArrowTails As Integer = -1, Optional ByVal DashSpacing As Integer = -1, Optional ByVal rotationDegree As Integer = 1)
            Dim i As Integer
            'Draw Straight arrow
            If arrowType = ArrowTypeEnum.arrowTypeStraight Then
                'Draw arrow tail
                If Dashed Then
                    'Set default values if necessary
                    If DashSpacing <= 0 Then
                        'If the dash spacing is not set or set to 0 or less then default to use with of the arrow tail
                        DashSpacing = arrTail.Width
                    End If
                    ' With defaults and a 10-pixel-wide tail at X 0, dashes fall at X 10, 20 … 60:
                    ' the loop runs numArrowTails + 1 times and shifts before each fill.
                    If numArrowTails <= 0 Then
                        numArrowTails = 5
                    End If
                    'Draw dashes
                    For i = 0 To numArrowTails
                        ' The stored tail rectangle itself is moved, so after the call it stays
                        ' shifted by (numArrowTails + 1) × DashSpacing.
                        arrTail.X = arrTail.X + DashSpacing
                        ' Dashes always use the solid brush; only the unbroken tail uses the
                        ' gradient.
                        graphicsObj.FillRectangle(brush, arrTail)
                    Next
                Else
                    If gradient Then
                        graphicsObj.FillRectangle(gradBrush, arrTail)
                    Else
                        graphicsObj.FillRectangle(brush, arrTail)
                    End If
                End If
                'Draw Arrow shape
                graphicsObj.FillPolygon(brush, arrHead)
            ElseIf arrowType = ArrowTypeEnum.arrowTypeCircle Then
                ' For circle arrows the head is filled first, so the ring is drawn over it.
                graphicsObj.FillPolygon(brush, arrHead)
                Dim circlePen As Pen
                If gradient Then
                    circlePen = New Pen(gradBrush)
                Else
                    circlePen = New Pen(brush)
                End If
                If Dashed Then
                    circlePen.DashStyle = Drawing2D.DashStyle.Dash
                Else
                    circlePen.DashStyle = Drawing2D.DashStyle.Solid
                End If
                circlePen.Width = thickness

                ' The rotation pivots on the tail rectangle's centre; halves are floored, so an
                ' odd width of 21 puts the centre 10 pixels in.
                Dim centerX As Single = Math.Floor(arrTail.Width / 2) + arrTail.X
                Dim centerY As Single = Math.Floor(arrTail.Height / 2) + arrTail.Y
                graphicsObj.TranslateTransform(centerX, centerY)
                ' Example: rotationDegree 10 turns the ring 30 degrees. On a round tail this only
                ' moves where the dashes fall.
                graphicsObj.RotateTransform(rotationDegree * 3)
                graphicsObj.TranslateTransform(-centerX, -centerY)
                graphicsObj.DrawEllipse(circlePen, arrTail)
                ' The reverse translate, rotate and translate cancels the rotation, so later
                ' drawing on the same Graphics is not turned.
                graphicsObj.TranslateTransform(centerX, centerY)
                graphicsObj.RotateTransform(rotationDegree * -3)
                graphicsObj.TranslateTransform(-centerX, -centerY)
            End If
        End Sub

#Region " Variable Declaration "
        ''' <summary>
        ''' Chooses the straight or circle branch in DrawArrow; left unset it is arrowTypeStraight,
        ''' the enum's first value.
        ''' </summary>
        Private arrowType As ArrowTypeEnum
        Private arrHead() As Point
        ''' <summary>
        ''' Bounds of the straight tail, the dash template and the circle's ellipse. Dashed drawing
        ''' moves it, and the gradient box is sized from it.
        ''' </summary>
        Private arrTail As Rectangle
        ''' <summary>
        ''' Holds the solid colour used for the head. In gradient mode it is the end colour chosen
        ''' by the orientation.
        ''' </summary>
        Private arrColor As Color
        Private arrColorAlpha As Integer
        ''' <summary>
        ''' Fills the head and any dashed or solid non-gradient tail; replaced on every
        ''' SetArrowColor call.
        ''' </summary>
        Private brush As Brush
        ''' <summary>
        ''' Pen width for the circle ring only; straight arrows ignore it.
        ''' </summary>
        Private thickness As Integer
        Private gradBrush As Brush
        ''' <summary>
        ''' Set by the colour setters to pick gradBrush over brush for solid tails and ring
        ''' outlines.
        ''' </summary>
        Private gradient As Boolean
#End Region

    End Class

End Class
