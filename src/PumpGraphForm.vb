' Shows a modal chart of a custom compressor or fan curve against the operating point of a
' junction. ShowForm first loads the pump, its current configuration and, when any curve is stored
' as XY data, the matching raw data set into fields, then calls UpdateGraph before the dialog
' opens. UpdateGraph either converts curve-fit constants or raw points from the pump's own units
' into the preferred units or leaves them unchanged, depending on ParameterSource. It draws the
' head curve, an operating-point marker and an optional efficiency curve, then has UpdateXAxis and
' UpdateYAxis label the axes. Buttons copy, print or close the chart.
#Region " Option Statements "

Option Explicit On

#End Region 'Option Statement

Partial Friend Class PumpGraphForm

#Region " Member Variable Declarations "

	''' <summary>
	''' Junction whose JPump supplies the pump, its current configuration and the custom name shown
	''' in the title.
	''' </summary>
	Friend FormJctObj As CJctCommon
	''' <summary>
	''' Supplies RawDataSets, indexed by the pump's current configuration, when a curve is stored as
	''' XY data.
	''' </summary>
	Friend LocalCustomJctObj As CCustomJct

	''' <summary>
	''' Index into JctObj of the operating junction named in the second title line.
	''' </summary>
	Friend LocalPumpIndex As Integer
	Private LocalConfig As CPumpConfiguration

	Private LocalPump As CJctPump
	Private RawDataObj As CRawDataSet

    ''' <summary>
    ''' Operating flow and pressure are plotted as given, with no unit conversion, so they must
    ''' already be in the graph's display units.
    ''' </summary>
    Friend OperatingPressure As Single
    Friend OperatingHead As Single
	Friend OperatingFlow As Single
    ''' <summary>
    ''' Compared with CONTROLLED_UNITS.enumFlowType Volume and Mass to choose between volumetric and
    ''' mass flow units for the X axis.
    ''' </summary>
    Friend OperatingFlowType As Integer
    ''' <summary>
    ''' Used only when the pump's flow type differs from OperatingFlowType, to bridge mass and
    ''' volume flow.
    ''' </summary>
    Friend OperatingDensity As Single

	''' <summary>
	''' 0 converts everything to the preferred units; 1 keeps the pump's own units with conversion
	''' factors of 1.
	''' </summary>
	Friend ParameterSource As Integer

#End Region 'Member variables

#Region " Declarations "


	''' <summary>
	''' Tells DrawXYDataOnGraph which kind of raw data to plot.
	''' </summary>
	Private Enum dataTypeEnum
		dataTypePerformance = 1
		dataTypeNPSH = 2
		dataTypeEfficiency = 3
	End Enum

#End Region 'Enumerated Declarations

#Region " Routines "

    ''' <summary>
    ''' Rebuilds every series, the title and the axis labels from LocalConfig and LocalPump, so
    ''' SetupPumpObjects must have run first.
    ''' </summary>
    Private Sub UpdateGraph(Optional ByRef DataType As Integer = 1)

        'APPLICATION SUMMARY
        ' Purpose:      Updates displayed data and the Graph
        ' What It Does: Puts the data on the Graph

        If EXE_Mode Then On Error Resume Next

        Dim NewTitle As String

        Dim NewSeries As DevExpress.XtraCharts.Series
        Dim NewSeriesIndex As Integer

        Dim PressureUnitsConvFact As Single
        Dim FlowRateConversionFactor As Single
        Dim PowerConversionFactor As Single

        Dim RunoutFlow As Single

        Dim ShowXValue As Single

        Dim XDataArray() As Single
        Dim YDataArray() As Single

        Dim TempArray() As Single
        Dim index As Integer
        Dim NumberOfPoints As Integer

        ' One more than the table preference, passed to DrawCurveOnGraph as the number of points
        ' to sample.
        NumberOfPoints = 1 + COMPDATA.GeneralPref.MaxDataPointsInTables
        GRA_Curve.SetDefaultStyle(True, Nothing, Nothing)

        Dim DesiredFlowType As String
        Dim DesiredHeadType As String
        Dim DesiredPowerType As String
        ' Target units are the preferred units when ParameterSource is 0, otherwise the pump's own
        ' flow, pressure and power units.
        If Me.ParameterSource = 0 Then

            ' grab the Flow Type from the preferences, differentiate b/w Volume and Mass
            If (OperatingFlowType = CInt(CONTROLLED_UNITS.enumFlowType.Volume)) Then
                DesiredFlowType = COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.Flow))
            ElseIf (OperatingFlowType = CInt(CONTROLLED_UNITS.enumFlowType.Mass)) Then
                DesiredFlowType = COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.MassFlow))
            End If

            DesiredHeadType = COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.Pressure))

            If LocalPump.PowerType = 1 Then
                DesiredPowerType = COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.FanPower))
            ElseIf LocalPump.PowerType = 0 Then
                DesiredPowerType = COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.HydPower))
            End If
        Else
            DesiredFlowType = LocalPump.FlowUnits
            DesiredHeadType = LocalPump.PressureUnits
            DesiredPowerType = LocalPump.PowerUnits
        End If

        RunoutFlow = 0


        If Me.ParameterSource = 0 Then
            ' Factor from pump pressure units to the target, found by converting a value of 1.
            PressureUnitsConvFact = UNITS.ConvertPressure(1.0!, LocalPump.PressureUnits, DesiredHeadType, -1)

            ' For disambiguation between volumetric and mass flow, we need to distinguish in the code below as well.
            If (OperatingFlowType = CInt(CONTROLLED_UNITS.enumFlowType.Mass)) Then
                If LocalPump.FlowType = 1 Then
                    FlowRateConversionFactor = UNITS.GetConversionFactor(enumParameterType.MassFlow, LocalPump.FlowUnits, DesiredFlowType)
                ElseIf LocalPump.FlowType = 0 Then
                    FlowRateConversionFactor = Me.OperatingDensity * UNITS.Convert_To_CFS(LocalPump.FlowUnits) * UNITS.Convert_from_lbm_s(DesiredFlowType)
                End If
            ElseIf (OperatingFlowType = CInt(CONTROLLED_UNITS.enumFlowType.Volume)) Then
                If LocalPump.FlowType = 1 Then
                    ' Reverse bridge: pump mass units to lbm/s, divided by density to reach cubic
                    ' feet per second, then to the target volume unit.
                    FlowRateConversionFactor = UNITS.Convert_To_lbm_s(LocalPump.FlowUnits) * UNITS.Convert_From_CFS(DesiredFlowType) / Me.OperatingDensity
                Else
                    FlowRateConversionFactor = UNITS.GetConversionFactor(enumParameterType.Flow, LocalPump.FlowUnits, DesiredFlowType)
                End If
            End If


            If LocalPump.PowerType = 1 Then
                PowerConversionFactor = UNITS.GetConversionFactor(enumParameterType.FanPower, LocalPump.PowerUnits, DesiredPowerType)
            ElseIf LocalPump.PowerType = 0 Then
                PowerConversionFactor = UNITS.GetConversionFactor(enumParameterType.HydPower, LocalPump.PowerUnits, DesiredPowerType)
            End If
        ElseIf Me.ParameterSource = 1 Then
            PressureUnitsConvFact = 1
            FlowRateConversionFactor = 1
            PowerConversionFactor = 1
        End If

        ' Runout stays 0 when not set, which later makes the marker use the axis range instead.
        If LocalConfig.RunoutFlow > 0 Then
            RunoutFlow = LocalConfig.RunoutFlow * FlowRateConversionFactor
        End If

        ' X extent of the sampled curve, scaled into target flow units.
        ShowXValue = LocalConfig.MaxGraphX * FlowRateConversionFactor

        ReDim TempArray(LocalConfig.NumEffCurveFitConsts - 1)
        ReDim TempArray(LocalConfig.NumNPSHCurveFitConsts - 1)
        ' The last ReDim sets the size used by the performance loop below.
        ReDim TempArray(LocalConfig.NumCurveFitConsts - 1)

        ' After clearing, the head curve drawn next is expected at index 0, which the styling
        ' below and MaxHeadInGraph rely on.
        GRA_Curve.Series.Clear()

        Select Case LocalConfig.CurveFitType

            Case 1 'Calculated Curve
                For index = 0 To LocalConfig.NumCurveFitConsts - 1
                    ' Rescales polynomial coefficients: if y is the sum of c_i x^i, new x is k x
                    ' and new y is p y, each c_i becomes p c_i / k^i. With p = 3, k = 2 and c_2 =
                    ' 4, the new c_2 is 3 * 4 / 4 = 3.
                    TempArray(index) = CSng((LocalConfig.CurveFitConstant(index) * PressureUnitsConvFact) / (FlowRateConversionFactor ^ index))
                Next index
                DrawCurveOnGraph(GRA_Curve, GlobalMod.curvefittypeEnums.PERF, LocalConfig.NumCurveFitConsts, TempArray, ShowXValue, 0, NumberOfPoints, False, RunoutFlow, "")

            Case 2 'XY Data
                ' Raw points get the same flow and pressure factors, passed to DrawXYDataOnGraph.
                DrawXYDataOnGraph(GRA_Curve, RawDataObj, dataTypeEnum.dataTypePerformance, False, FlowRateConversionFactor, PressureUnitsConvFact, "")
        End Select

        GRA_Curve(0).LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
        GRA_Curve(0).LineStyle.Thickness = 2
        GRA_Curve(0).Color = Color.Red

        ' Marker series: a short horizontal stub ending at the operating point, then a short
        ' vertical drop below it.
        NewSeries = New DevExpress.XtraCharts.Series("New", DevExpress.XtraCharts.ViewType.Line)

        ReDim XDataArray(2)
        ReDim YDataArray(2)
        ' Stub starts 3% of runout flow to the left, or 5% of the current X range when no runout
        ' is set; a runout of 1000 gives a start at OperatingFlow minus 30.
        If RunoutFlow > 0 Then
            XDataArray(0) = CSng(OperatingFlow - (0.03 * RunoutFlow))
        Else
            XDataArray(0) = CSng(OperatingFlow - (0.05 * (GRA_Curve.AxisX.WholeRange.MaxValue - GRA_Curve.AxisX.WholeRange.MinValue)))
        End If


        YDataArray(0) = Me.OperatingPressure
        XDataArray(1) = OperatingFlow
        YDataArray(1) = Me.OperatingPressure

        XDataArray(2) = OperatingFlow
        ' Drop length is 5% of the highest head on the performance series, so with a peak of 200
        ' the line ends 10 below the operating pressure.
        YDataArray(2) = CSng(OperatingPressure - (0.05 * Me.MaxHeadInGraph))


        For index = 0 To XDataArray.Length - 1
            NewSeries.Points.Add(New DevExpress.XtraCharts.SeriesPoint(XDataArray(index), New Double() {YDataArray(index)}))
        Next

        NewSeriesIndex = GRA_Curve.Series.Add(NewSeries)

        GRA_Curve(NewSeriesIndex).LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
        GRA_Curve(NewSeriesIndex).LineStyle.Thickness = 2
        GRA_Curve(NewSeriesIndex).Color = Color.Black
        GRA_Curve(NewSeriesIndex).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False

        ' Efficiency uses the same coefficient rescaling with the power factor and is drawn with
        ' the secondary flag set; it is then styled as the last series added.
        If LocalConfig.EfficiencyDataExists Then

            'Efficiency Data
            Select Case LocalConfig.EffCurveFitType

                Case 1 'Calculated Curve
                    ReDim TempArray(LocalConfig.NumEffCurveFitConsts - 1)
                    For index = 0 To LocalConfig.NumEffCurveFitConsts - 1
                        TempArray(index) = CSng((LocalConfig.EffCurveFitConstant(index) * PowerConversionFactor) / (FlowRateConversionFactor ^ index))
                    Next index
                    DrawCurveOnGraph(GRA_Curve, GlobalMod.curvefittypeEnums.PERF, LocalConfig.NumEffCurveFitConsts, TempArray, ShowXValue, 0, NumberOfPoints, True, RunoutFlow, "")

                Case 2 'XY Data
                    DrawXYDataOnGraph(GRA_Curve, RawDataObj, dataTypeEnum.dataTypeEfficiency, True, FlowRateConversionFactor, PowerConversionFactor, "")
            End Select

            GRA_Curve(GRA_Curve.Series.Count - 1).LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            GRA_Curve(GRA_Curve.Series.Count - 1).LineStyle.Thickness = 2
            GRA_Curve(GRA_Curve.Series.Count - 1).Color = Color.Yellow
        End If

        ' assign the graph title
        Dim TempJctIndex As Integer
        Dim OperatingTitle As String
        TempJctIndex = LocalPumpIndex
        NewTitle = "Custom Pump: " & FormJctObj.CustomName
        OperatingTitle = "Operating Pump: " & JctObj(TempJctIndex).NumberAndName(True, 1, False)

        ' Title rule: both lines when their combined length is at most 80; a custom line over 80
        ' is cut to 80; otherwise only the custom line. For lengths 50 and 40 the title is the
        ' custom line alone.
        If NewTitle.Length + OperatingTitle.Length <= 80 Then
            NewTitle = NewTitle & vbLf & OperatingTitle
        ElseIf NewTitle.Length > 80 Then
            NewTitle = NewTitle.Substring(0, 80)
        End If

        GRA_Curve.Titles.Item(0).Text = NewTitle
        UpdateXAxis()
        UpdateYAxis()

        ' The best fit is passed the axis ranges as they stand after all series were added; the
        ' legend is hidden after this, overriding UpdateYAxis, which shows it when efficiency data
        ' exists.
        FormatGraphVisualsBestFit(GRA_Curve, True, CDbl(GRA_Curve.AxisX.WholeRange.MinValue), CDbl(GRA_Curve.AxisX.WholeRange.MaxValue), CDbl(GRA_Curve.AxisY.WholeRange.MinValue), CDbl(GRA_Curve.AxisY.WholeRange.MaxValue), Double.NaN, Double.NaN, 10)


        'Legend
        GRA_Curve.Legend.Visibility = DevExpress.Utils.DefaultBoolean.False

    End Sub

    ''' <summary>
    ''' Sets the X axis title to the flow parameter text plus the same target flow unit UpdateGraph
    ''' used.
    ''' </summary>
    Private Sub UpdateXAxis()

        'APPLICATION SUMMARY
        ' Purpose:      mimics quick graph form updatexaxis code
        ' What It Does: updates the x axis for performance pump graph

        With GRA_Curve.AxisX

            .Title.Text = JUNCTION.FlowParameterText(OperatingFlowType, 0)

            If ParameterSource = 0 Then
                ' grab the Flow Type from the preferences, differentiate b/w Volume and Mass
                If (OperatingFlowType = CInt(CONTROLLED_UNITS.enumFlowType.Volume)) Then
                    ' Any flow type other than Volume is labelled with mass flow units.
                    .Title.Text = .Title.Text & " (" & COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.Flow)) & ")"
                Else
                    .Title.Text = .Title.Text & " (" & COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.MassFlow)) & ")"
                End If
            Else
                .Title.Text = .Title.Text & " (" & LocalPump.FlowUnits & ")"

            End If
        End With

    End Sub

    ''' <summary>
    ''' Labels the primary axis with pressure and, when efficiency data exists, the secondary axis
    ''' with efficiency and power units, then turns the legend on and renames the first series.
    ''' </summary>
    Private Sub UpdateYAxis()

        'APPLICATION SUMMARY
        ' Purpose:      mimics quick form updateyaxis code
        ' What It Does: updates the y axis for performance effeciency pump graph

        With GRA_Curve
            If ParameterSource = 0 Then
                .AxisY.Title.Text = JUNCTION.PressureParameterText(LocalPump.PressureType, -1, 0, False) & " " & CommonStrings.AddParen(COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.Pressure)), False)
            Else
                ' FormJctObj.JPump is the object LocalPump was set to, so this is the pump's own
                ' pressure unit.
                .AxisY.Title.Text = JUNCTION.PressureParameterText(LocalPump.PressureType, -1, 0, False) & " " & CommonStrings.AddParen(FormJctObj.JPump.PressureUnits, False)
            End If
            If LocalConfig.EfficiencyDataExists Then
                .AxisY2.Title.Text = JUNCTION.EfficiencyParameterText(LocalPump.PowerType, 0)
                If ParameterSource = 0 Then

                    If (LocalPump.PowerType = 1) Then
                        .AxisY2.Title.Text = .AxisY2.Title.Text & " " & CommonStrings.AddParen(COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.FanPower)), False)
                    Else
                        .AxisY2.Title.Text = .AxisY2.Title.Text & " " & CommonStrings.AddParen(COMPDATA.ParameterData.PreferredUnits(CInt(enumParameterType.HydPower)), False)
                    End If

                ElseIf ParameterSource = 1 Then
                    .AxisY2.Title.Text = .AxisY2.Title.Text & " " & CommonStrings.AddParen(LocalPump.PowerUnits, False)
                End If

                .Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
                .Series.Item(0).Name = JUNCTION.PressureParameterText(LocalPump.PressureType, 0, 1, False)
                .Series.Item(0).Name = JUNCTION.EfficiencyParameterText(LocalPump.PowerType, 1)
            End If
        End With

    End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        Me.Close()
    End Sub

    Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click

        ' Copies the chart as a bitmap to the clipboard.
        Clipboard.SetImage(GRA_Curve.GetBitmap())
    End Sub

    Private Sub BTN_CustomGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CustomGraph.Click


    End Sub

    ''' <summary>
    ''' Title bar text is fixed here whatever pump is shown.
    ''' </summary>
    Private Sub PumpGraphForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        CommonControls.SetFonts(Me)
        Me.Text = "Compressor/Fan Curve"
    End Sub

    Private Sub PumpGraphForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Keys modifier flags occupy the bits from &H10000 up, so integer division yields Shift as
        ' 1, Control as 2 and Alt as 4, added together.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000



        If EXE_Mode Then On Error Resume Next

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
        End If
    End Sub

    Private Sub BTN_PrintGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_PrintGraph.Click
        ' Prints the chart with no export.
        PrintGeneralGraph(GRA_Curve, PrinterMod.ExportEnum.none)

    End Sub

    ''' <summary>
    ''' Must run before UpdateGraph, which reads all three fields.
    ''' </summary>
    Private Sub SetupPumpObjects()

        'Gather all the global variables needed to update the graph

        LocalConfig = Nothing
        LocalConfig = New CPumpConfiguration
        With FormJctObj.JPump
            ' Takes the configuration selected by CurrentConfig; the curve fit types and constants
            ' read later come from it.
            LocalConfig = .PumpConfig(.CurrentConfig)

        End With

        LocalPump = Nothing
        LocalPump = New CJctPump
        LocalPump = FormJctObj.JPump

        ' Raw data is fetched only when some curve is XY data (type 2); otherwise RawDataObj keeps
        ' its previous value.
        If LocalConfig.CurveFitType = 2 Or LocalConfig.NPSHCurveFitType = 2 Or LocalConfig.EffCurveFitType = 2 Then

            RawDataObj = New CRawDataSet
            RawDataObj = LocalCustomJctObj.RawDataSets(LocalPump.CurrentConfig)

        End If




    End Sub

    Friend Sub ShowForm()

        'APPLICATION SUMMARY
        ' Purpose:      Run the form, initializing the variables
        ' What It Does: assign all of the module exe object variables to local variables

        If EXE_Mode Then On Error Resume Next

        'need to change the cursor
        Dim HoldCursor As System.Windows.Forms.Cursor

        ' The wait cursor covers setup and drawing only; it is restored before the modal dialog
        ' opens.
        HoldCursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        SetupPumpObjects()

        Me.UpdateGraph(CInt(dataTypeEnum.dataTypePerformance))

        System.Windows.Forms.Cursor.Current = HoldCursor

        ' Blocks until the user closes the form.
        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Largest Y value on series 0 from its second point on, starting at 0, so it returns 0 when
    ''' series 0 has fewer than two points or only non-positive values.
    ''' </summary>
    Private Function MaxHeadInGraph() As Single

        Dim index As Integer
        Dim Temp As Single = 0.0!


        With Me.GRA_Curve.Series.Item(0)
            For index = 1 To .Points.Count - 1
                If .Points(index).Values(0) > Temp Then
                    Temp = CSng(.Points(index).Values(0))
                End If
            Next
        End With

        Return Temp


    End Function

    ''' <summary>
    ''' Axis rescaling is handled by the shared QuickGraphAxisChangedEvent.
    ''' </summary>
    Private Sub QG_AxisScaleChanged(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.AxisScaleChangedEventArgs) Handles GRA_Curve.AxisScaleChanged
        QuickGraphAxisChangedEvent(sender, e)

    End Sub

#End Region 'Routines

End Class
