#Region "Imports"
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports System.Runtime.InteropServices
Imports Northwoods.Go
#End Region

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

#Region "Graphing"

    ''' <summary>
    ''' A DataType of -1 redraws every chart from 0 to NumDataCharts-1; any other value redraws only
    ''' that chart index.
    ''' </summary>
    Private Sub UpdateGraph(Optional ByRef DataType As Integer = -1)

        'updates the current graph based on the number of Y axis data
        'sets
        '

        'datatype= the index for the chart(?)
        'startI and endI are the index range for the starting and ending chart to perform the update on

        '*************** not quite sure what this is about.  datatype should always be between (should be between 0 and (numdatacharts-1)
        Dim startI As Integer
        Dim endI As Integer
        If DataType = -1 Then
            startI = 0
            endI = NumDataCharts - 1
        Else
            startI = DataType
            endI = DataType
        End If

        'For each chart on the form,
        For CI As Integer = startI To endI
            Dim NumYDataSetsWithData As Integer = 0 'counter for how many Y axis data sets for this graph have data
            Dim ThisGraph As RENVEVIAGraph
            Dim ThisMaxGraphBox As TextBox
            Dim ShowLegend As Boolean = False
            Dim YIndex As Integer

            'count how many Y axis columns have data
            'use that number to determine whether to display a legend
            For YCI As Integer = 1 To DataChartDefinition(CI).NumYCols

                If DataExistsForColumn(DataChartDefinition(CI).YCol(YCI), 0) Then
                    NumYDataSetsWithData = NumYDataSetsWithData + 1
                    If Not DataChartDefinition(CI).YOnRight(YCI) Then
                        ShowLegend = True
                    End If
                End If

            Next

            ' A chart with no Y column data is drawn no further, is marked as having no data, and
            ' has its tab hidden below.
            If NumYDataSetsWithData > 0 Then

                'for the current chart, get the graph
                Select Case DataChartDefinition(CI).ChartOrder
                    ' ChartOrder values 0 to 5 select the matching graph and max X box. Any other
                    ' value falls back to chart 0.
                    Case 0
                        ThisGraph = GRA_Curve_0
                        ThisMaxGraphBox = TXT_MaxX_0
                    Case 1
                        ThisGraph = GRA_Curve_1
                        ThisMaxGraphBox = TXT_MaxX_1
                    Case 2
                        ThisGraph = GRA_Curve_2
                        ThisMaxGraphBox = TXT_MaxX_2
                    Case 3
                        ThisGraph = GRA_Curve_3
                        ThisMaxGraphBox = TXT_MaxX_3
                    Case 4
                        ThisGraph = GRA_Curve_4
                        ThisMaxGraphBox = TXT_MaxX_4
                    Case 5
                        ThisGraph = GRA_Curve_5
                        ThisMaxGraphBox = TXT_MaxX_5
                    Case Else
                        ThisGraph = GRA_Curve_0
                        ThisMaxGraphBox = TXT_MaxX_0
                End Select

                'clear the existing graph
                ThisGraph.Series.Clear()
                ' This resets the chart style, and the legend is shown by default. It is hidden
                ' below when the chart has only one data set.
                ThisGraph.SetDefaultStyle(True, Nothing, Nothing)
                ThisGraph.Legend.Visibility = DefaultBoolean.True

                'for each Y column in the data series in the current chart
                For YCI As Integer = 1 To DataChartDefinition(CI).NumYCols
                    Dim XCI As Integer 'column index for the x axis
                    Dim YDataI As Integer 'column index for the y axis being processed in the loop

                    XCI = DataChartDefinition(CI).XCol
                    YDataI = DataChartDefinition(CI).YCol(YCI)

                    'if we have data for this column of the curve fit constants table
                    If DataExistsForColumn(YDataI, 0) Then
                        Dim CDI As Integer

                        With ColCurveFitConstants(YDataI)

                            'get the max X axis value for this XY pair of data columns
                            If mvarMaxGraphX <= 0 Or mvarMaxGraphX > 1.0E+20 Then
                                mvarMaxGraphX = GetMaxXAxisValue(ColCurveFitConstants(YDataI).ConstVal, ColCurveFitConstants(YDataI).NumConstants, False)
                                ThisMaxGraphBox.Text = CStr(mvarMaxGraphX)
                            End If

                            'get the min X axis value for this XY pair of data columns
                            mvarMinGraphX = GetMinXAxisValue(ColCurveFitConstants(YDataI).ConstVal, ColCurveFitConstants(YDataI).NumConstants)

                            ' This is one more than the MaxDataPointsInTables preference.
                            CDI = COMPDATA.GeneralPref.MaxDataPointsInTables + 1

                            'graph the curve
                            'according to the type of curve defined for this dataset, call a different curve fitting method.
                            If DataChartDefinition(CI).YOnRight(YCI) And DataChartDefinition(CI).NumYCols > 1 Then
                                Select Case ColCurveFitConstants(YDataI).CurveFitType
                                    Case curvefittypeEnums.curvefittypePolynomial, curvefittypeEnums.curvefittypePolynomialFluid
                                        DrawCurveOnGraph(ThisGraph, ColCurveFitConstants(YDataI).CurveFitType, ColCurveFitConstants(YDataI).NumConstants, ColCurveFitConstants(YDataI).ConstVal, mvarMaxGraphX, mvarMinGraphX, CDI, DataChartDefinition(CI).YOnRight(YCI), 0, GetColDataTypeStringForCol(YDataI, False))

                                    Case curvefittypeEnums.curvefittypeXYInterpolation
                                        DrawXYDataOnGraph(ThisGraph, RawDataObj, ColYRawDataIndex(YDataI), True, 1, 1, GetColDataTypeStringForCol(YDataI, False))
                                End Select
                                If UnitsExist(ColUnits(YDataI)) Then
                                    'we're displaying units of measure on this graph
                                    ThisGraph.AxisY2.Title.Text = GetColDataTypeStringForCol(YDataI, False) & " (" & ColUnits(YDataI) & ")"
                                Else
                                    ThisGraph.AxisY2.Title.Text = GetColDataTypeStringForCol(YDataI, False)
                                End If
                                ' The right-hand axis takes the colour of the main Y axis.
                                ThisGraph.AxisY2.Color = ThisGraph.AxisY.Color

                                ' This offsets the series colour by chart so that charts do not
                                ' all start with the same colour. ChartOrder 2 gives YIndex 1, so
                                ' YCI 1 maps to case 2 (Red). ChartOrder 0 gives -1 and ChartOrder
                                ' 4 or 5 gives 3 or 4; these are clamped to 0, so YCI 1 there maps
                                ' to Blue.
                                YIndex = DataChartDefinition(CI).ChartOrder - 1
                                If YIndex < 0 Or YIndex > 2 Then
                                    YIndex = 0
                                End If

                                'set the color of the newly-graphed point
                                Select Case YCI + YIndex
                                    Case 1
                                        ' This colours the last series in the chart, which assumes
                                        ' the draw call above just added one.
                                        ThisGraph(ThisGraph.Series.Count - 1).Color = Color.Blue
                                    Case 2
                                        ThisGraph(ThisGraph.Series.Count - 1).Color = Color.Red
                                    Case 3
                                        ThisGraph(ThisGraph.Series.Count - 1).Color = Color.Green
                                    Case Else
                                        ThisGraph(ThisGraph.Series.Count - 1).Color = Color.Black
                                End Select

                            Else

                                'main Y data sets (not on the right)
                                Select Case ColCurveFitConstants(YDataI).CurveFitType
                                    Case curvefittypeEnums.curvefittypePolynomial, curvefittypeEnums.curvefittypePolynomialFluid

                                        'if we're doing fluid properties and we're about to do enthalpy vs. pressure or density vs. pressure, we need the dataobj for the x axis to allow conversion of pressure between psia and psig
                                        If ColDataType(YDataI) = colDataTypeEnum.colDataTypeDensityTable Or ColDataType(YDataI) = colDataTypeEnum.colDataTypeEnthalpyTable Then
                                            DrawCurveOnGraph(ThisGraph, ColCurveFitConstants(YDataI).CurveFitType, ColCurveFitConstants(YDataI).NumConstants, ColCurveFitConstants(YDataI).ConstVal, mvarMaxGraphX, mvarMinGraphX, CDI, False, 0, GetColDataTypeStringForCol(YDataI, True))  'don't draw the curve if it's interpolation type
                                        Else
                                            DrawCurveOnGraph(ThisGraph, ColCurveFitConstants(YDataI).CurveFitType, ColCurveFitConstants(YDataI).NumConstants, ColCurveFitConstants(YDataI).ConstVal, mvarMaxGraphX, mvarMinGraphX, CDI, False, 0, GetColDataTypeStringForCol(YDataI, False))  'don't draw the curve if it's interpolation type
                                        End If

                                    Case curvefittypeEnums.curvefittypeXYInterpolation
                                        If ColDataType(YDataI) = colDataTypeEnum.colDataTypeDensityTable Or ColDataType(YDataI) = colDataTypeEnum.colDataTypeEnthalpyTable Then
                                            DrawXYDataOnGraph(ThisGraph, RawDataObj, ColYRawDataIndex(YDataI), False, 1, 1, GetColDataTypeStringForCol(YDataI, True))
                                        Else
                                            DrawXYDataOnGraph(ThisGraph, RawDataObj, ColYRawDataIndex(YDataI), False, 1, 1, GetColDataTypeStringForCol(YDataI, False))
                                        End If

                                    Case curvefittypeEnums.curvefittypeVariableK
                                        DrawCurveOnGraph(ThisGraph, ColCurveFitConstants(YDataI).CurveFitType, ColCurveFitConstants(YDataI).NumConstants, ColCurveFitConstants(YDataI).ConstVal, mvarMaxGraphX, mvarMinGraphX, CDI, False, 0, GetColDataTypeStringForCol(YDataI, False))

                                End Select
                                ' When several columns qualify, the axis titles are set by each
                                ' one in turn, so the last qualifying column's text remains.
                                If DataChartDefinition(CI).ShowYAxisText(YCI) Or DataChartDefinition(CI).NumYCols = 1 Then  'we either have a single Y axis or we have multiple Y axes and the user set this one to show the text
                                    If UnitsExist(ColUnits(XCI)) Then
                                        ThisGraph.AxisX.Title.Text = GetColDataTypeStringForCol(XCI, False) & " (" & ColUnits(XCI) & ")"
                                    Else
                                        ThisGraph.AxisX.Title.Text = GetColDataTypeStringForCol(XCI, False)
                                    End If

                                    If UnitsExist(ColUnits(YDataI)) Then
                                        'we're displaying units of measure on this graph
                                        ThisGraph.AxisY.Title.Text = GetColDataTypeStringForCol(YDataI, False) & " (" & ColUnits(YDataI) & ")"
                                    Else
                                        ThisGraph.AxisY.Title.Text = GetColDataTypeStringForCol(YDataI, False)
                                    End If
                                End If

                                'set the color of the newly-graphed point
                                Dim numseries As Integer
                                numseries = ThisGraph.Series.Count

                                YIndex = DataChartDefinition(CI).ChartOrder - 1
                                If YIndex < 0 Or YIndex > 2 Then
                                    YIndex = 0
                                End If

                                ' The count is checked because the draw calls may add no series
                                ' for this column.
                                If numseries > 0 Then
                                    Select Case YCI + YIndex
                                        Case 1
                                            ThisGraph(numseries - 1).Color = Color.Blue
                                        Case 2
                                            ThisGraph(numseries - 1).Color = Color.Red
                                        Case 3
                                            ThisGraph(numseries - 1).Color = Color.Green
                                        Case Else
                                            ThisGraph(numseries - 1).Color = Color.Black
                                    End Select

                                End If

                            End If

                            ' Measured points are overlaid only on single Y column charts that are
                            ' not XY interpolation, because interpolation data is already plotted
                            ' as points by its line series. In fluid property mode, density and
                            ' enthalpy tables get the overlay in every case.
                            If DataChartDefinition(CI).NumYCols = 1 And Not ColCurveFitConstants(YDataI).CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation Then  'only draw data points for other than xy datasets (they are overlaid via the line series)
                                Dim DataPointCount As Integer
                                Dim DataArrayX() As Single
                                Dim DataArrayY() As Single
                                'overlay the data points on top of the curve
                                LoadDataFromGrid(XCI, YDataI, DataPointCount, DataArrayX, DataArrayY, False)
                                If DataPointCount > 0 Then
                                    ThisGraph.OverlayDataPointsOnGraph(DataPointCount, DataArrayX, DataArrayY, False)
                                End If
                            ElseIf mvarFormUsageType = CodeBase.CurveFitConfigurationForm.formusageEnum.formusageFluidProperties Then
                                If ColDataType(YDataI) = colDataTypeEnum.colDataTypeEnthalpyTable Or ColDataType(YDataI) = colDataTypeEnum.colDataTypeDensityTable Then
                                    Dim DataPointCount As Integer
                                    Dim DataArrayX() As Single
                                    Dim DataArrayY() As Single
                                    'overlay the data points on top of the curve
                                    LoadDataFromGrid(XCI, YDataI, DataPointCount, DataArrayX, DataArrayY, False)
                                    If DataPointCount > 0 Then
                                        ThisGraph.OverlayDataPointsOnGraph(DataPointCount, DataArrayX, DataArrayY, False)
                                    End If
                                End If
                            End If

                        End With

                        ' A single data set needs no legend.
                        If NumYDataSetsWithData = 1 Then
                            ThisGraph.Legend.Visibility = DefaultBoolean.False
                        End If

                        ' An empty title leaves whatever title the chart already had.
                        If DataChartDefinition(CI).Title.Length > 0 Then
                            ThisGraph.Titles(0).Text = DataChartDefinition(CI).Title
                            ThisGraph.Titles(0).Font = New Font(ThisGraph.Titles(0).Font.FontFamily.Name, 14)
                            ThisGraph.Titles(0).Visibility = DevExpress.Utils.DefaultBoolean.True
                        End If

                        ' This flag drives tab visibility below, and for pumps the hiding of chart
                        ' 0.
                        DataChartDefinition(CI).DoesChartHaveData = True
                    End If
                Next

                'for XY interpolation, change the markers to something different for each series
                If LST_CurveFitType.SelectedValue = curvefittypeEnums.curvefittypeXYInterpolation Then
                    For SI As Integer = 0 To ThisGraph.Series.Count - 1
                        'this code is specific to a certain view type which can be derived from LineSeriesView
                        'This is the only one of our views that would have an XY interpolation curveFitTypeEnum on it
                        'so this limits the casting code to just that type of series view
                        If TypeOf ThisGraph.Series(SI).View Is LineSeriesView Then
                            Dim LSV As LineSeriesView = ThisGraph.Series(SI).View
                            'it had been possible to have no markers shown in previous versions. We have to have one now.
                            LSV.MarkerVisibility = DefaultBoolean.True
                            ' The series index is used as the marker kind, so each series gets a
                            ' different marker shape.
                            LSV.LineMarkerOptions.Kind = SI
                            LSV.LineMarkerOptions.Size = 8
                            LSV.LineMarkerOptions.Color = LSV.Color
                            LSV = Nothing
                        End If
                    Next
                End If

                ThisGraph.AxisX.WholeRange.Auto = True
                ThisGraph.AxisY.WholeRange.Auto = True
                ThisGraph.AxisY2.WholeRange.Auto = True

                ' For pumps, an axis titled Percent is capped at 100 and one titled Decimal is
                ' capped at 1, and both Y minimums are 0. A range maximum that is not numeric
                ' becomes NaN.
                Select Case mvarFormUsageType
                    Case formusageEnum.formusagePump
                        Dim MaxY1 As Double 'max Y axis value for the first Y axis
                        Dim MaxY2 As Double 'max Y axis value for the 2nd Y axis

                        If ThisGraph.AxisY.Title.Text.Contains("Percent") Then
                            MaxY1 = 100
                            MaxY2 = CDbl(If(IsNumeric(ThisGraph.AxisY2.WholeRange.MaxValue), ThisGraph.AxisY2.WholeRange.MaxValue, Double.NaN))
                        ElseIf ThisGraph.AxisY.Title.Text.Contains("Decimal") Then
                            MaxY1 = 1
                            MaxY2 = CDbl(If(IsNumeric(ThisGraph.AxisY2.WholeRange.MaxValue), ThisGraph.AxisY2.WholeRange.MaxValue, Double.NaN))
                        ElseIf ThisGraph.AxisY2.Title.Text.Contains("Percent") Then
                            MaxY1 = CDbl(If(IsNumeric(ThisGraph.AxisY.WholeRange.MaxValue), ThisGraph.AxisY.WholeRange.MaxValue, Double.NaN))
                            MaxY2 = 100
                        ElseIf ThisGraph.AxisY2.Title.Text.Contains("Decimal") Then
                            MaxY1 = CDbl(If(IsNumeric(ThisGraph.AxisY.WholeRange.MaxValue), ThisGraph.AxisY.WholeRange.MaxValue, Double.NaN))
                            MaxY2 = 1
                        Else
                            MaxY1 = CDbl(If(IsNumeric(ThisGraph.AxisY.WholeRange.MaxValue), ThisGraph.AxisY.WholeRange.MaxValue, Double.NaN))
                            MaxY2 = CDbl(If(IsNumeric(ThisGraph.AxisY2.WholeRange.MaxValue), ThisGraph.AxisY2.WholeRange.MaxValue, Double.NaN))
                        End If

                        FormatGraphVisualsBestFit(ThisGraph, True, mvarMinGraphX, mvarMaxGraphX, 0, MaxY1, 0, MaxY2, 10)

                    ' Y limits come only from the first value of each point in series 0 and series
                    ' 1. They are NaN when that series does not exist.
                    Case Else
                        Dim max1 As Double
                        Dim max2 As Double
                        Dim min1 As Double
                        Dim min2 As Double

                        max1 = Double.MinValue
                        max2 = Double.MinValue
                        min1 = Double.MaxValue
                        min2 = Double.MaxValue

                        If ThisGraph.Series.Count > 0 Then
                            For JJ As Integer = 0 To ThisGraph.Series(0).Points.Count - 1
                                'process data for the select point set data
                                'determine max and min for each axis

                                If ThisGraph.Series(0).Points(JJ).Values(0) < min1 Then
                                    min1 = ThisGraph.Series(0).Points(JJ).Values(0)
                                End If
                                If ThisGraph.Series(0).Points(JJ).Values(0) > max1 Then
                                    max1 = ThisGraph.Series(0).Points(JJ).Values(0)
                                End If
                            Next
                        Else
                            min1 = Double.NaN
                            max1 = Double.NaN
                        End If

                        If ThisGraph.Series.Count > 1 Then
                            For JJ As Integer = 0 To ThisGraph.Series(1).Points.Count - 1

                                If ThisGraph.Series(1).Points(JJ).Values(0) < min2 Then
                                    min2 = ThisGraph.Series(1).Points(JJ).Values(0)
                                End If
                                If ThisGraph.Series(1).Points(JJ).Values(0) > max2 Then
                                    max2 = ThisGraph.Series(1).Points(JJ).Values(0)
                                End If
                            Next
                        Else
                            min2 = Double.NaN
                            max2 = Double.NaN
                        End If

                        FormatGraphVisualsBestFit(ThisGraph, True, mvarMinGraphX, mvarMaxGraphX, min1, max1, min2, max2, 10)
                End Select

                ThisGraph = Nothing 'release reference to avoid nastygrams

            Else 'we have no data sets for this chart

                DataChartDefinition(CI).DoesChartHaveData = False

            End If

            If DataChartDefinition(CI).DoesChartHaveData Then
                ' Chart tab pages begin at index 3, so ChartOrder 0 to 5 maps to TabPages 3 to 8.
                TAB_Data.TabPages(3 + DataChartDefinition(CI).ChartOrder).PageVisible = True
                TAB_Data.TabPages(3 + DataChartDefinition(CI).ChartOrder).Text = DataChartDefinition(CI).TabCaption
            Else
                TAB_Data.TabPages(3 + DataChartDefinition(CI).ChartOrder).PageVisible = False
            End If

        Next

        Select Case mvarFormUsageType
            Case formusageEnum.formusagePump
                'make sure we disable the first data tab if we have no data in it
                Dim hasData As Boolean

                hasData = False

                ' For pumps, when the efficiency/power chart has no data but the head/pressure
                ' chart does, chart 0 is marked empty and its tab (page 3) is hidden.
                If DataChartDefinition(GetGraphIndexForType(colDataTypeEnum.colDataTypeEffPower)).DoesChartHaveData Then
                    hasData = True
                End If

                If Not hasData Then
                    If DataChartDefinition(GetGraphIndexForType(colDataTypeEnum.colDataTypeHeadPressure)).DoesChartHaveData Then
                        DataChartDefinition(0).DoesChartHaveData = False
                        TAB_Data.TabPages(3).PageVisible = False
                    End If
                End If

                ' The Y axis on charts 0 and 1 is forced down to zero whenever auto ranging
                ' started above it.
                If GRA_Curve_0.AxisY.WholeRange.MinValue > 0 Then
                    'set the range to make sure we always go down to zero
                    GRA_Curve_0.AxisY.WholeRange.Auto = False
                    GRA_Curve_0.AxisY.WholeRange.MinValue = 0
                End If

                If GRA_Curve_1.AxisY.WholeRange.MinValue > 0 Then
                    'set the range to make sure we always go down to zero
                    GRA_Curve_1.AxisY.WholeRange.Auto = False
                    GRA_Curve_1.AxisY.WholeRange.MinValue = 0
                End If
        End Select

        ' All six update buttons are disabled after a redraw, even when only one chart was
        ' redrawn.
        BTN_UpdateGraph_0.Enabled = False
        BTN_UpdateGraph_1.Enabled = False
        BTN_UpdateGraph_2.Enabled = False
        BTN_UpdateGraph_3.Enabled = False
        BTN_UpdateGraph_4.Enabled = False
        BTN_UpdateGraph_5.Enabled = False


    End Sub

    ''' <summary>
    ''' The chart is printed as an image placed in a diagram. Its background is switched to the
    ''' window colour for the bitmap and set back afterward.
    ''' </summary>
    Private Sub BTN_PrintGraph_Click(ByVal gra As RENVEVIAGraph)

        Dim nwPrinterForm As New PrinterForm


        Dim nwDiagramPreview As New AFTDiagram

        Dim nwImage As New GoImage

        Dim oldcolor As Color

        oldcolor = gra.BackColor

        gra.BackColor = SystemColors.Window
        nwImage.Image = gra.GetBitmap
        nwImage.Top = 10
        nwImage.Left = 10

        nwDiagramPreview.Document.Add(nwImage)
        nwDiagramPreview.Margin = New System.Windows.Forms.Padding(10, 10, 10, 10)
        ' The page setup works on a clone of PrintPageConfigs(4) before ExportAs is changed.
        nwDiagramPreview.AFTPageConfiguration = PrintPageConfigs(4).Clone
        nwDiagramPreview.AFTPageConfiguration.ExportAs = ExportEnum.jpg

        nwDiagramPreview.Print()

        gra.BackColor = oldcolor
    End Sub

#End Region

#Region "Interactivity"
    ''' <summary>
    ''' Builds the fitted equation text. The X symbol comes from column 1's data type and the Y
    ''' symbol from column 2's. A type or sub-type with no case leaves that symbol empty in the
    ''' text. For example, flow type 0 with pressure type 0 gives "dH = a + bQ + cQ^2 + dQ^3 +
    ''' eQ^4".
    ''' </summary>
    Public Function EquationString() As String

        Dim strX As String
        Dim strY As String

        Select Case ColDataType(1)
            Case colDataTypeEnum.colDataTypeVolMassFlow
                Select Case FlowType
                    Case 0
                        strX = "Q"
                    Case 1
                        strX = "m'"
                    Case 2
                        strX = "V"
                    Case 3
                        strX = "Re"
                End Select
            Case colDataTypeEnum.colDataTypeHeadPressure
                Select Case PressureType
                    Case 0
                        strX = "dH"
                    Case 1
                        strX = "dP"
                End Select
        End Select


        Select Case ColDataType(2)
            Case colDataTypeEnum.colDataTypeHeadPressure
                Select Case PressureType
                    Case 0
                        strY = "dH"
                    Case 1
                        strY = "dP"
                End Select
            Case colDataTypeEnum.colDataTypeKVariable
                strY = "K"
            Case colDataTypeEnum.colDataTypeCvVariable
                strY = "Cv"
            Case colDataTypeEnum.colDataTypeKvVariable
                strY = "Kv"
            Case colDataTypeEnum.colDataTypeHeatRate
                strY = "q"
        End Select

        If strY <> "K" Then
            EquationString = strY & " = a + b" & strX & " + c" & strX & "^2 + d" & strX & "^3 + e" & strX & "^4"
        Else
            ' K uses a power term d·X^e in place of the cubic and quartic terms.
            EquationString = strY & " = a + b" & strX & " + c" & strX & "^2 + d" & strX & "^e"
        End If

    End Function

    ' Shows the equation of the fit in IMG_Equation: for a polynomial fit only the terms up
    ' to the chosen order (order 2: a + bX + cX^2).
    Private Sub UpdateEqn()
        Dim Eqn As String = EquationString()
        Dim Parts() As String = Strings.Split(Eqn, " = ", 2)
        If Parts.Length = 2 And IsNumeric(CMB_CurveOrder.Text) And LST_CurveFitType.SelectedIndex >= 0 Then
            Select Case CInt(LST_CurveFitType.AFTListSelectedValue())
                Case curvefittypeEnums.curvefittypePolynomial
                    Dim Terms() As String = Strings.Split(Parts(1), " + ")
                    Dim Order As Integer = Math.Max(0, Math.Min(CInt(CMB_CurveOrder.Text), Terms.Length - 1))
                    ReDim Preserve Terms(Order)
                    Eqn = Parts(0) & " = " & Strings.Join(Terms, " + ")
            End Select
        End If
        Dim TextSize As SizeF
        Using g As System.Drawing.Graphics = IMG_Equation.CreateGraphics()
            TextSize = g.MeasureString(Eqn, IMG_Equation.Font)
        End Using
        Dim bmp As New Bitmap(CInt(Math.Ceiling(TextSize.Width)) + 4, CInt(Math.Ceiling(TextSize.Height)) + 2)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            g.Clear(IMG_Equation.BackColor)
            g.DrawString(Eqn, IMG_Equation.Font, Brushes.Black, 2, 1)
        End Using
        If IMG_Equation.Image IsNot Nothing Then IMG_Equation.Image.Dispose()
        IMG_Equation.Image = bmp
    End Sub

    Private Sub CMB_CurveOrder_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CurveOrder.SelectedIndexChanged

        ' Only a status of NONE changes here, and it becomes Editing. This sets
        ' mvarPumpConfigDataStatus, not the PumpConfigDataStatus used by the other handlers.
        If mvarPumpConfigDataStatus = ConfigStatus.statusNONE Then
            mvarPumpConfigDataStatus = ConfigStatus.statusEditing
        End If

        UpdateEqn()

    End Sub

    Private Sub CMB_ImpellerDia_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ImpellerDia.TextChanged

        ' An edit before the curve is done keeps the status at Editing. After the curve is done,
        ' or in View, the status becomes OtherData.
        Select Case PumpConfigDataStatus
            Case ConfigStatus.statusNONE, ConfigStatus.statusEditing
                PumpConfigDataStatus = ConfigStatus.statusEditing

            Case ConfigStatus.statusCurveDone, ConfigStatus.statusView
                PumpConfigDataStatus = ConfigStatus.statusOtherData

        End Select

    End Sub

    Private Sub CMB_ImpellerDiaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ImpellerDiaUnits.SelectedIndexChanged

        Select Case PumpConfigDataStatus
            Case ConfigStatus.statusNONE, ConfigStatus.statusEditing
                PumpConfigDataStatus = ConfigStatus.statusEditing

            Case ConfigStatus.statusCurveDone, ConfigStatus.statusView
                PumpConfigDataStatus = ConfigStatus.statusOtherData

        End Select

    End Sub

    Private Sub CMB_RPM_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_RPM.TextChanged

        Select Case PumpConfigDataStatus
            Case ConfigStatus.statusNONE, ConfigStatus.statusEditing
                PumpConfigDataStatus = ConfigStatus.statusEditing

            Case ConfigStatus.statusCurveDone, ConfigStatus.statusView
                PumpConfigDataStatus = ConfigStatus.statusOtherData

        End Select

    End Sub

    Private Sub CurveFitConfigurationForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        'required to reset the highlighting on grids
        HighlightCurrentConfig(False)

    End Sub

    Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit

        ' Only chart index 0 is redrawn after a constant is edited.
        UpdateGraph(0)

    End Sub
#End Region


End Class
