' Adds plotting, styling, scaling and export helpers to a chart control that owns a Series
' collection and a Diagram. Callers add series with DrawCurve, DrawXYData or
' OverlayDataPointsOnGraph, then style them with SetDefaultLinesStyle and SetDefaultStyle. When
' DoScale is set, SetDefaultStyle calls ScaleMe, which reads each axis range, rounds it with
' SetMinMaxVals and passes the resulting tick interval to GraphSetTicks. The AxisX, AxisY and
' AxisY2 accessors hide whether the diagram is an XYDiagram or a SwiftPlotDiagram, and AxisY2
' falls back to the shared dummyY2 field when there is no secondary axis. Both overlay-drawing
' methods share the diagram's first secondary Y axis, creating it on first use.
Option Strict Off
Option Explicit On
Imports DevExpress.XtraCharts

Partial Class RENVEVIAGraph

    ''' <summary>
    ''' Detached secondary axis returned by AxisY2 whenever the diagram has no secondary Y axis, so
    ''' styling code always has an object to write to. It is never added to a diagram in this class,
    ''' so settings written to it do not show on the chart. Its title is blanked each time it is
    ''' handed out.
    ''' </summary>
    Private dummyY2 As SecondaryAxisY = New SecondaryAxisY


    ''' <summary>
    ''' The legend is hidden and the crosshair is turned on here. SetDefaultStyle later turns the
    ''' crosshair back off.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        Legend.Visibility = DevExpress.Utils.DefaultBoolean.False
        Me.AutoLayout = False
        Me.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.True


    End Sub

    ''' <summary>
    ''' Shadows the base border style. Reads always give None and writes are discarded, so
    ''' assignments made through this class, such as the Fixed3D set in SetDefaultStyle, never
    ''' change the base control's border.
    ''' </summary>
    Public Shadows Property BorderStyle() As BorderStyle
        Get
            Return BorderStyle.None
        End Get
        Set(ByVal value As BorderStyle)

        End Set
    End Property

    ''' <summary>
    ''' When there is no diagram yet, returns the X axis of a throwaway XYDiagram, so callers get an
    ''' object whose settings are simply lost. Any other diagram type, or an exception, returns
    ''' Nothing.
    ''' </summary>
    Friend ReadOnly Property AxisX() As Axis2D
        Get
            Try
                If Diagram Is Nothing Then
                    Dim xd = New XYDiagram()
                    Return xd.AxisX
                End If
                If TypeOf Diagram Is XYDiagram Then
                    Dim xd = TryCast(Diagram, XYDiagram)
                    Return xd.AxisX
                End If
                If TypeOf Diagram Is SwiftPlotDiagram Then
                    Dim xd = TryCast(Diagram, SwiftPlotDiagram)
                    Return xd.AxisX
                End If
            Catch ex As Exception

            End Try
        End Get
    End Property

    ''' <summary>
    ''' Default indexer, so graph(i) yields series i's line view. It returns Nothing when that view
    ''' is not a LineSeriesView. An index at or past Count yields a new, unattached view. A negative
    ''' index passes the Count test, throws on Series(idx), and returns Nothing through the empty
    ''' Catch.
    ''' </summary>
    Default Friend ReadOnly Property SeriesView(ByVal idx As Integer) As LineSeriesView
        Get
            Try
                If Series.Count > idx Then
                    Return TryCast(Series(idx).View, LineSeriesView)
                Else
                    Return New LineSeriesView()
                End If
            Catch ex As Exception
            End Try
        End Get

    End Property

    ''' <summary>
    ''' Same pattern as the default indexer, but casts to PointSeriesView. An index at or past Count
    ''' returns a new LineSeriesView that belongs to no series.
    ''' </summary>
    Friend ReadOnly Property SeriesPointView(ByVal idx As Integer) As PointSeriesView
        Get
            Try
                If Series.Count > idx Then
                    Return TryCast(Series(idx).View, PointSeriesView)
                Else
                    Return New LineSeriesView()
                End If
            Catch ex As Exception
            End Try
        End Get

    End Property


    ''' <summary>
    ''' Mirrors AxisX: a throwaway XYDiagram axis when there is no diagram, Nothing for other
    ''' diagram types or on error.
    ''' </summary>
    Friend ReadOnly Property AxisY() As Axis2D
        Get
            Try
                If Diagram Is Nothing Then
                    Dim xd = New XYDiagram()
                    Return xd.AxisY
                End If

                If TypeOf Diagram Is XYDiagram Then
                    Dim xd = TryCast(Diagram, XYDiagram)
                    Return xd.AxisY
                End If

                If TypeOf Diagram Is SwiftPlotDiagram Then
                    Dim xd = TryCast(Diagram, SwiftPlotDiagram)
                    Return xd.AxisY
                End If
            Catch ex As Exception
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Only the first secondary Y axis is ever exposed. A diagram with none, a diagram of another
    ''' type, or no diagram at all (TypeOf on Nothing is False) all fall through to dummyY2.
    ''' </summary>
    Friend ReadOnly Property AxisY2() As Axis2D
        Get
            Try
                If TypeOf Diagram Is XYDiagram Then
                    Dim xd = TryCast(Diagram, XYDiagram)
                    If xd.SecondaryAxesY.Count = 0 Then
                        dummyY2.Title.Text = ""
                        Return dummyY2
                    End If
                    Return xd.SecondaryAxesY(0)
                End If
                If TypeOf Diagram Is SwiftPlotDiagram Then
                    Dim xd = TryCast(Diagram, SwiftPlotDiagram)
                    If xd.SecondaryAxesY.Count = 0 Then
                        dummyY2.Title.Text = ""
                        Return dummyY2
                    End If
                    Return xd.SecondaryAxesY(0)
                End If
                dummyY2.Title.Text = ""
                Return dummyY2
            Catch ex As Exception
            End Try

        End Get
    End Property


    ''' <summary>
    ''' xMax, XMin and NumPoints are ByRef, so the corrections made here reach the caller. The loop
    ''' runs from 0 to NumPoints - 1, which adds NumPoints points. Example: 0..10 with 11 points
    ''' gives a step of 1, and the eleventh point lands on 10.
    ''' </summary>
    Public Sub DrawCurve(ByVal curvetype As GlobalMod.curvefittypeEnums, ByVal NumConstants As Integer, ByVal LocalConst() As Single, ByRef xMax As Single, ByRef XMin As Single, ByRef NumPoints As Integer, Optional ByVal IsOverlay As Boolean = False, Optional ByVal EndOfCurve As Single = 0.0!, Optional ByVal SeriesName As String = "")

        ' Every curve starts under the fixed name "Curve Fit" and is renamed only when SeriesName
        ' is not empty.
        Dim curveSeries = New Series("Curve Fit", ViewType.Line)

        ' Repairs an empty or reversed range before spacing the points. With xMax=5 and XMin=8,
        ' XMin becomes 0, giving 0..5. With xMax=-1 and XMin=0, xMax becomes 50. With xMax=0 and
        ' XMin=0, xMax becomes 50. With xMax=-3 and XMin=2, xMax becomes 52. The repaired values
        ' flow back to the caller.
        If xMax <= XMin Then
            If xMax > 0 Then
                XMin = 0
            ElseIf xMax = -1 Then
                xMax = 50
            Else
                xMax = XMin + 50
            End If
        End If

        ' Caps the sample count at 1000, and the caller's NumPoints is reduced as well.
        If NumPoints > 1000 Then NumPoints = 1000

        ' Points are produced by repeated addition, so rounding can push the last xval slightly
        ' past xMax. The next clamp pulls it back, but only when xMax is positive.
        Dim xdelta As Single = (xMax - XMin) / (NumPoints - 1)
        Dim xval As Single = XMin
        For i As Single = 0 To NumPoints - 1
            If xval > xMax And xMax > 0 Then xval = xMax
            ' A positive EndOfCurve truncates the curve without dropping points. For 0..10 with 11
            ' points and EndOfCurve 7.5, the x values 8, 9 and 10 are all replaced by 7.5, so
            ' three points stack at the end.
            If xval > EndOfCurve And EndOfCurve > 0 Then xval = EndOfCurve

            Dim yval As Single = 0
            ' The three polynomial types evaluate sum(c(j)·x^j) over NumConstants terms. For
            ' example {1,2,3} at x=2 gives 1+4+12=17. Any curve type not listed leaves y at 0 for
            ' every point.
            Select Case curvetype
                Case GlobalMod.curvefittypeEnums.curvefittypePolynomial, GlobalMod.curvefittypeEnums.curvefittypeSpecialValve, GlobalMod.curvefittypeEnums.curvefittypePolynomialFluid
                    For jj As Integer = 0 To NumConstants - 1
                        yval = yval + LocalConst(jj) * ((xval) ^ jj)
                    Next
                ' Variable K uses at most the first three constants as a quadratic, then adds an
                ' optional fourth term. With {1,2,3,4} at x=2, the result is 17 + 4·2 = 25. With
                ' {1,2,3,4,0.5} at x=4, the result is 57 + 4·4^0.5 = 65. The power term is skipped
                ' when x is 0.
                Case GlobalMod.curvefittypeEnums.curvefittypeVariableK
                    Dim NumConst2 As Integer = NumConstants
                    If NumConst2 > 3 Then NumConst2 = 3
                    For jj As Integer = 0 To NumConst2 - 1
                        yval = yval + LocalConst(jj) * ((xval) ^ jj)
                    Next
                    If NumConstants = 4 Then yval += LocalConst(3) * xval 'QuadK
                    If NumConstants = 5 And xval <> 0 Then yval += LocalConst(3) * (xval ^ LocalConst(4)) 'quadk yokes
            End Select

            curveSeries.Points.Add(New SeriesPoint(xval, yval))

            xval += xdelta

        Next


        If Not String.IsNullOrEmpty(SeriesName) Then curveSeries.Name = SeriesName

        Me.Series.Add(curveSeries)

        ' Overlay curves are bound to the first secondary Y axis, and "YAxis2" is created if none
        ' exists. The series is added first and then bound. The diagram must be an XYDiagram here,
        ' because TryCast and CType give no other path.
        If IsOverlay Then
            Dim Y2 As SecondaryAxisY

            If (TryCast(Diagram, XYDiagram)).SecondaryAxesY.Count = 0 Then
                Y2 = New SecondaryAxisY("YAxis2")
                CType(Diagram, XYDiagram).SecondaryAxesY.Add(Y2)
            Else
                Y2 = CType(Diagram, XYDiagram).SecondaryAxesY(0)
            End If
            CType(curveSeries.View, LineSeriesView).AxisY = Y2
        End If

    End Sub

    Public Sub DrawXYData(ByVal RawData As CRawDataSet, Optional ByVal YColumn As Integer = 1, Optional ByVal IsOverlay As Boolean = False, Optional ByVal XFactor As Single = 1.0F, Optional ByVal YFactor As Single = 1.0F, Optional ByVal SeriesName As String = "")

        ' A Nothing data set removes every series already on the chart, not just the one this call
        ' would have added.
        If RawData Is Nothing Then
            Series.Clear()
            Exit Sub
        End If

        Dim xyseries As Series = New Series("", ViewType.Line)
        Dim xyview As LineSeriesView = CType(xyseries.View, LineSeriesView)

        ' Because + binds tighter than &, the default name uses the count plus one. With two
        ' existing series, the name is "Series 3".
        If String.IsNullOrWhiteSpace(SeriesName) Then
            xyseries.Name = "Series " & Me.Series.Count + 1
        Else
            xyseries.Name = SeriesName
        End If


        Dim numvalid As Integer = 0

        ' RawData rows are read from 1 to NumDataPoints. A row is kept only when its Y value is
        ' strictly above the GetSpecialOutputFlags(0, True) threshold. Rejected rows are left out
        ' entirely rather than added as empty points, so the dotted line joins straight across
        ' them.
        For idx As Integer = 1 To RawData.NumDataPoints
            If RawData.YValue(idx, YColumn) > GetSpecialOutputFlags(0, True) Then
                ' Both coordinates are scaled before plotting. For example, an X of 2.5 with
                ' XFactor 2 is plotted at 5.
                Dim xval As Single = RawData.XValue(idx) * XFactor
                Dim yval As Single = RawData.YValue(idx, YColumn) * YFactor
                Dim pt As New SeriesPoint(xval, yval)
                xyseries.Points.Add(pt)
                numvalid += 1
            End If
        Next

        ' Raw data is drawn dotted in dark blue. Overlay data gets circle markers on the shared
        ' secondary axis, created as in DrawCurve and also requiring an XYDiagram. Non-overlay
        ' data gets square markers on the primary axis.
        xyview.LineMarkerOptions.Color = Color.DarkBlue
        xyview.LineMarkerOptions.BorderColor = Color.DarkBlue
        xyview.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dot
        If IsOverlay = True Then
            xyview.LineMarkerOptions.Kind = MarkerKind.Circle
            Dim Yy As SecondaryAxisY
            If CType(Diagram, XYDiagram).SecondaryAxesY.Count = 0 Then
                Yy = New SecondaryAxisY("YAxis2")
                CType(Diagram, XYDiagram).SecondaryAxesY.Add(Yy)
            Else
                Yy = CType(Diagram, XYDiagram).SecondaryAxesY(0)
            End If
            xyview.AxisY = Yy
        Else
            xyview.LineMarkerOptions.Kind = MarkerKind.Square
        End If

        Series.Add(xyseries)

    End Sub

    ''' <summary>
    ''' Renders the chart as BMP into memory and decodes it back into an image. The stream is left
    ''' open, which Image.FromStream needs for as long as the image is used. Under Option Strict
    ''' Off, the returned Image converts to Bitmap implicitly.
    ''' </summary>
    Public Function GetBitmap() As Bitmap
        Dim Bmstrm As IO.MemoryStream = New IO.MemoryStream()
        Me.ExportToImage(Bmstrm, Imaging.ImageFormat.Bmp)
        Dim Bm As Bitmap = Image.FromStream(Bmstrm)

        Return Bm
    End Function

    ''' <summary>
    ''' Builds tab-separated rows, one for each point index, with one row per entry of the longest
    ''' series. There is no newline after the last row. If the first series has no points, every
    ''' series writes its own X column.
    ''' </summary>
    Public Function GetDataString(Optional ByVal ParentForm As Form = Nothing) As String

        ' With no series the result is an empty string, and the wait cursor is never shown.
        If Series.Count = 0 Then
            Return ""

        End If
        Cursor.Current = Cursors.WaitCursor

        ' maxcount holds the highest point index rather than a count. Series with 3 and 5 points
        ' give 4, so the row loop runs 0..4 and emits 5 rows.
        Dim maxcount As Integer = 0
        Dim maxSeriesIndex As Integer = Series.Count - 1
        Dim numberOfPoints As Integer = 0
        ' useMaxArg stays True only if every point of every series has the same X as the first
        ' series' first point; then only the first series writes an X column. Otherwise each later
        ' series writes its own X before its Y. For example, (1,a),(2,b) and (1,c),(2,d) give the
        ' rows "1 a 1 c" and "2 b 2 d", tab-separated.
        Dim useMaxArg As Boolean = Series(0).Points.Count > 0
        Dim maxArg As Double = If(useMaxArg, Series(0).Points(0).NumericalArgument, 0)
        For idx As Integer = 0 To maxSeriesIndex
            maxcount = Math.Max(maxcount, Series(idx).Points.Count - 1)
            If useMaxArg Then
                For jdx As Integer = 0 To Series(idx).Points.Count - 1
                    If Series(idx).Points(jdx).NumericalArgument <> maxArg Then
                        useMaxArg = False
                        Exit For
                    End If
                Next
            End If
        Next

        Dim result As New Text.StringBuilder()

        Dim PBF As ProgressBarForm
        ' The progress form appears only above 5000 as the highest index, that is, for at least
        ' 5002 rows. Its maximum, maxcount+1, matches the jdx+1 passed on the last row.
        If maxcount > 5000 Then
            PBF = New ProgressBarForm
            PBF.StartPosition = FormStartPosition.CenterParent
            PBF.SetUpProgressBarForm("Copying Graph Data...", "", maxcount + 1, False)
            If ParentForm Is Nothing Then
                PBF.Show()
            Else
                PBF.Show(ParentForm)
            End If
        End If
        For jdx As Integer = 0 To maxcount
            For idx As Integer = 0 To maxSeriesIndex
                ' PBF remains Nothing when no progress form was created, so these updates run only
                ' for large copies. They run once per cell, not once per row.
                If Not PBF Is Nothing Then
                    PBF.UpdateInfoLabelText("Copying Set " & idx + 1 & " of " & maxSeriesIndex + 1 & ".")
                    PBF.UpdateProgressBar(jdx + 1)
                End If
                With Series(idx)
                    ' A series shorter than the longest one pads its missing cells so later
                    ' columns stay aligned. The first series writes "x<tab>y" with no leading tab,
                    ' so its blank is a single tab. A later series writes two tabs when it has an
                    ' X column and one tab when it does not.
                    If jdx >= .Points.Count Then
                        result.Append(vbTab)
                        If idx <> 0 AndAlso Not useMaxArg Then result.Append(vbTab)
                    Else
                        If idx = 0 Then
                            result.Append(.Points(jdx).NumericalArgument & vbTab & .Points(jdx).Values(0))
                        Else
                            If Not useMaxArg Then result.Append(vbTab & .Points(jdx).NumericalArgument)
                            result.Append(vbTab & .Points(jdx).Values(0))
                        End If
                    End If
                End With
            Next
            If jdx < maxcount Then
                result.AppendLine()
            End If
        Next

        ' The progress form is closed and the cursor restored only on normal completion; an
        ' exception during the copy skips both.
        If Not PBF Is Nothing Then PBF.Close()
        Cursor.Current = Cursors.Default

        Return result.ToString

    End Function

    Friend Sub OverlayDataPointsOnGraph(ByRef NumPoints As Integer, ByRef LocalXValues() As Single, ByRef LocalYValues() As Single, ByVal ShowInLegend As Boolean)

        ' With EXE_Mode set, On Error Resume Next makes any failing statement be skipped, so a
        ' partially built series may still be added. Without EXE_Mode, errors propagate to the
        ' caller.
        If EXE_Mode Then On Error Resume Next

        '--- Draw Data on plot if requested
        Dim newseries As Series = New Series("", ViewType.Point)
        Dim pv As PointSeriesView = CType(newseries.View, PointSeriesView)
        ' The loop length comes from LocalXValues alone, so LocalYValues must be at least as long.
        ' Index 0 is always given a NaN value and is therefore not drawn; plotting starts from
        ' index 1.
        For idx As Integer = 0 To LocalXValues.Length - 1
            If idx = 0 Then
                newseries.Points.Add(New SeriesPoint(LocalXValues(idx), New Double() {Double.NaN}))
            Else
                newseries.Points.Add(New SeriesPoint(LocalXValues(idx), New Double() {LocalYValues(idx)}))
            End If
        Next

        ' Points are drawn as black crosses, and ShowInLegend decides whether the set appears in
        ' the legend.
        newseries.Visible = True
        newseries.ShowInLegend = ShowInLegend
        pv.Color = Color.Black
        pv.PointMarkerOptions.Kind = MarkerKind.Cross

        Series.Add(newseries)

    End Sub

    ''' <summary>
    ''' Restyles series as solid lines from SetIndexStart onward; a negative start means all series.
    ''' A start at or past Count does nothing.
    ''' </summary>
    Public Sub SetDefaultLinesStyle(Optional ByVal SetIndexStart As Integer = -1, Optional ByVal ChartGroupIndex As Integer = 0)

        If SetIndexStart >= Series.Count Then Exit Sub

        Dim indx0 As Integer
        If SetIndexStart < 0 Then
            indx0 = 0
        Else
            indx0 = SetIndexStart
        End If

        For jdx As Integer = indx0 To Series.Count - 1
            ' The view is handled late-bound through Object, so any view exposing Color, LineStyle
            ' and MarkerVisibility works. A view lacking one of them, such as a point view, fails
            ' at run time. Colour and thickness are looked up by the series' absolute index jdx,
            ' not by its offset from the start.
            With CType(Series(jdx).View, Object)
                .Color = GraphPreference.GraphLineColor(jdx)
                .LineStyle.Thickness = GraphPreference.GraphLineThickness(jdx)
                .LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                .MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
            End With
        Next

        Exit Sub

    End Sub

    Friend Sub SetDefaultStyle(Optional ByVal DoScale As Boolean = True, Optional ByVal MinVals() As Single = Nothing, Optional ByVal MaxVals() As Single = Nothing)

        ' With no series, nothing is styled and no scaling happens.
        If Series.Count <= 0 Then Exit Sub

        '  Style Crosshair lines

        Me.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.False

        ' Titles(0) must already exist; with an empty title collection this line throws.
        Titles(0).EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True

        Me.AxisX.Title.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        Me.AxisY.Title.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        ' When there is no real secondary axis, every AxisY2 setting in this method goes to the
        ' detached dummyY2.
        Me.AxisY2.Title.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True

        Me.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        Me.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        Me.AxisY2.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True


        For idx As Integer = 0 To Series.Count - 1
            If TypeOf Series(idx).View Is LineSeriesView Then
                With CType(Series(idx).View, LineSeriesView)
                    .EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
                    .LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                End With
            End If
        Next

        ' Goes through the shadowing BorderStyle property, whose setter discards the value.
        Me.BorderStyle = BorderStyle.Fixed3D
        Me.BackColor = SystemColors.Window
        Me.AxisX.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
        Me.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
        Me.AxisY2.Title.Visibility = DevExpress.Utils.DefaultBoolean.True

        ' Axis labels use 7-point and titles 9-point text in the family of FORMMDI's font.
        Me.AxisX.Label.Font = New System.Drawing.Font(FORMMDI.Font.FontFamily.Name, 7)
        Me.AxisY.Label.Font = New System.Drawing.Font(FORMMDI.Font.FontFamily.Name, 7)
        Me.AxisY2.Label.Font = New System.Drawing.Font(FORMMDI.Font.FontFamily.Name, 7)

        Me.AxisX.Title.Font = New System.Drawing.Font(FORMMDI.Font.FontFamily.Name, 9)
        Me.AxisY.Title.Font = New System.Drawing.Font(FORMMDI.Font.FontFamily.Name, 9)
        Me.AxisY2.Title.Font = New System.Drawing.Font(FORMMDI.Font.FontFamily.Name, 9)

        ' Zero side margins and Auto=True reset all three ranges before any explicit limits are
        ' applied below. ScaleMe then reads these ranges.
        Me.AxisX.WholeRange.SideMarginsValue = 0
        Me.AxisY.WholeRange.SideMarginsValue = 0
        Me.AxisY2.WholeRange.SideMarginsValue = 0

        Me.AxisX.WholeRange.Auto = True
        Me.AxisY.WholeRange.Auto = True
        Me.AxisY2.WholeRange.Auto = True


        ' Each array is indexed 0=X, 1=Y, 2=Y2, and must have at least three elements when
        ' supplied. A value of -1 leaves that end on auto. For example, MinVals {0,-1,-1} fixes
        ' only the X minimum at 0.
        If MinVals Is Nothing Then
        Else
            If MinVals(0) <> -1 Then Me.AxisX.WholeRange.MinValue = MinVals(0)
            If MinVals(1) <> -1 Then Me.AxisY.WholeRange.MinValue = MinVals(1)
            If MinVals(2) <> -1 Then Me.AxisY2.WholeRange.MinValue = MinVals(2)
        End If

        If MaxVals Is Nothing Then
        Else
            If MaxVals(0) <> -1 Then Me.AxisX.WholeRange.MaxValue = MaxVals(0)
            If MaxVals(1) <> -1 Then Me.AxisY.WholeRange.MaxValue = MaxVals(1)
            If MaxVals(2) <> -1 Then Me.AxisY2.WholeRange.MaxValue = MaxVals(2)
        End If

        ' Grid lines are drawn for X and Y only, so the secondary axis adds no grid of its own.
        Me.AxisX.GridLines.Visible = True
        Me.AxisY.GridLines.Visible = True
        Me.AxisY2.GridLines.Visible = False

        Me.AxisX.Label.ResolveOverlappingOptions.AllowHide = False
        Me.AxisY.Label.ResolveOverlappingOptions.AllowHide = False
        Me.AxisY2.Label.ResolveOverlappingOptions.AllowHide = False


        Me.AxisX.MinorCount = 1
        Me.AxisY.MinorCount = 1
        Me.AxisY2.MinorCount = 1


        Dim seriesindex As Integer = 0
        ' Scaling runs last, so it sees the auto or explicit ranges set above.
        If DoScale = True Then ScaleMe()
    End Sub

    Friend Sub ScaleMe()

        ' WholeRange limits are Objects and are converted to Single under Option Strict Off. A
        ' secondary range with no MinValue converts to 0.
        Dim yminT As Single = Me.AxisY.WholeRange.MinValue
        Dim ymaxT As Single = Me.AxisY.WholeRange.MaxValue
        Dim xmin As Single = Me.AxisX.WholeRange.MinValue
        Dim xmax As Single = Me.AxisX.WholeRange.MaxValue
        Dim y2minT As Single = Me.AxisY2.WholeRange.MinValue
        Dim y2maxT As Single = Me.AxisY2.WholeRange.MaxValue

        Dim xMinTick As Single
        Dim xMaxTick As Single

        Dim yMinTick As Single
        Dim yMaxTick As Single

        Dim y2MinTick As Single
        Dim y2MaxTick As Single

        ' The Single locals are passed to ByRef Double parameters, so VB widens them going in and
        ' narrows them coming back. For a linear axis, only the resulting tick interval is
        ' applied, through GraphSetTicks; the rounded limits stay in these locals.
        SetMinMaxVals(xmin, xmax, xMinTick, xMaxTick)
        SetMinMaxVals(yminT, ymaxT, yMinTick, yMaxTick)

        ' The secondary axis is rounded only when its range has a MinValue.
        If Not Me.AxisY2.WholeRange.MinValue Is Nothing Then
            SetMinMaxVals(y2minT, y2maxT, y2MinTick, y2MaxTick)
        End If


        ' A logarithmic axis gets its range set to 0..next power of ten of the rounded maximum.
        ' For example, 250 becomes 0..1000.
        If Me.AxisX.Logarithmic Then
            xmax = SetMaxLogVal(xmax)
            Me.AxisX.WholeRange.SetMinMaxValues(0, xmax)
        End If

        If Me.AxisY.Logarithmic Then
            ymaxT = SetMaxLogVal(ymaxT)
            Me.AxisY.WholeRange.SetMinMaxValues(0, ymaxT)
        End If

        If Not Me.AxisY2.WholeRange.MinValue Is Nothing AndAlso Me.AxisY2.Logarithmic Then
            y2maxT = SetMaxLogVal(y2maxT)
            Me.AxisY2.WholeRange.SetMinMaxValues(0, y2maxT)
        End If

        ' Passes the interval from SetMinMaxVals, after rounding, as the grid spacing, with one
        ' minor tick. The numbers 0, 1 and 2 are the area values matched by GraphSetTicks' cases.
        GraphSetTicks(0, 1, CommonNumbers.RoundNumber(xMaxTick, 0, 4))
        GraphSetTicks(1, 1, CommonNumbers.RoundNumber(yMaxTick, 0, 4))

        If Not Me.AxisY2.WholeRange.MinValue Is Nothing Then
            GraphSetTicks(2, 1, CommonNumbers.RoundNumber(y2MaxTick, 0, 4))
        End If

        ' For logarithmic axes, the spacing just set is overridden with spacing 1 and 10 minor
        ' ticks.
        If Me.AxisX.Logarithmic Then
            Me.AxisX.MinorCount = 10
            Me.AxisX.NumericScaleOptions.GridSpacing = 1
        End If

        If Me.AxisY.Logarithmic Then
            Me.AxisY.MinorCount = 10
            Me.AxisY.NumericScaleOptions.GridSpacing = 1
        End If

        If Not Me.AxisY2.WholeRange.MinValue Is Nothing AndAlso (Me.AxisY2.Logarithmic = True) Then
            Me.AxisY2.MinorCount = 10
            Me.AxisY2.NumericScaleOptions.GridSpacing = 1
        End If

    End Sub

    ''' <summary>
    ''' Turns off automatic side margins on all three axes; the ranges read into locals are not
    ''' written back.
    ''' </summary>
    Friend Sub ScaleMeForGrid()
        Dim yminT As Single = Me.AxisY.WholeRange.MinValue
        Dim ymaxT As Single = Me.AxisY.WholeRange.MaxValue
        Dim xmin As Single = Me.AxisX.WholeRange.MinValue
        Dim xmax As Single = Me.AxisX.WholeRange.MaxValue
        Dim y2minT As Single = Me.AxisY2.WholeRange.MinValue
        Dim y2maxT As Single = Me.AxisY2.WholeRange.MaxValue
        Me.AxisX.WholeRange.AutoSideMargins = False
        Me.AxisY.WholeRange.AutoSideMargins = False
        Me.AxisY2.WholeRange.AutoSideMargins = False

    End Sub

    ''' <summary>
    ''' Only forwards to the base handler.
    ''' </summary>
    Protected Overrides Sub OnAxisScaleChanged(ByVal e As AxisScaleChangedEventArgs)
        MyBase.OnAxisScaleChanged(e)

    End Sub

    ''' <summary>
    ''' Rounds a value from 1 up to 1e8 up to the next power of ten, and a value already on a power
    ''' of ten stays put. For example, 250 becomes 1000 and 100 stays 100. Values below 1 or above
    ''' 1e8 come back unchanged.
    ''' </summary>
    Public Function SetMaxLogVal(ByVal maxx As Single) As Single

        If maxx < 1 Then
        ElseIf maxx <= 10 Then
            maxx = 10 ^ 1
        ElseIf maxx <= 100 Then
            maxx = 10 ^ 2
        ElseIf maxx <= 1000 Then
            maxx = 10 ^ 3
        ElseIf maxx <= 10000 Then
            maxx = 10 ^ 4
        ElseIf maxx <= 100000 Then
            maxx = 10 ^ 5
        ElseIf maxx <= 1000000 Then
            maxx = 10 ^ 6
        ElseIf maxx <= 10000000 Then
            maxx = 10 ^ 7
        ElseIf maxx <= 100000000 Then
            maxx = 10 ^ 8
        End If
        Return maxx

    End Function


    ''' <summary>
    ''' On return, minVal and maxVal hold rounded axis limits, maxTick holds the major tick interval
    ''' and minT holds half that interval. Until the rr label, maxTick counts divisions instead.
    ''' Each magnitude is 10^floor(log10|v|) with v's sign: 37 gives 10, and -0.4 gives -0.1.
    ''' </summary>
    Friend Shared Sub SetMinMaxVals(ByRef minVal As Double, ByRef maxVal As Double, ByRef minT As Double, ByRef maxTick As Double)

        Dim maxAxis As Double
        Dim minAxis As Double
        Dim maxMagnitude As Double
        Dim minMagnitude As Double
        Dim maxVminV As Double
        Dim ratio As Double
        maxVminV = maxVal - minVal

        If Math.Abs(maxVal) > Math.Abs(minVal) Then
            ratio = Math.Abs(ratio / maxVal)
        Else
            ratio = Math.Abs(ratio / minVal)
        End If

        maxTick = 4
        Dim mTckd As Double
        Dim ratfa As Double

        ' And binds tighter than Or here. The branch takes non-negative data whose range exceeds
        ' its minimum, or a flat positive range, and starts the axis at 0. For min 5 and max 37,
        ' the ratio 3.7 selects 4·10=40 with 4 divisions, giving 0..40 every 10. A flat range with
        ' min=max=7 selects 8, giving 0..8 every 2.
        If maxVminV > minVal And minVal >= 0 Or (minVal = maxVal And minVal > 0) Then

            minAxis = 0
            maxMagnitude = (10 ^ Int(Math.Log(Math.Abs(maxVal)) / Math.Log(10))) * Math.Sign(maxVal)
            mTckd = Math.Abs(maxVal / maxMagnitude)
            ' A ratio of exactly 1 happens only when the value is itself a power of ten. For
            ' example, 100 gives 0..100 in 5 divisions of 20.
            If mTckd <= 1 Then
                maxAxis = maxMagnitude
                maxTick = 5
            ElseIf mTckd <= 1.2 Then
                maxAxis = 1.2 * maxMagnitude
                maxTick = 6
            ElseIf mTckd <= 1.5 Then
                maxAxis = 1.5 * maxMagnitude
                maxTick = 5
            ElseIf mTckd <= 2 Then
                maxAxis = 2 * maxMagnitude
                maxTick = 4
            ElseIf mTckd <= 3 Then
                maxAxis = 3 * maxMagnitude
                maxTick = 5
            ElseIf mTckd <= 4 Then
                maxAxis = 4 * maxMagnitude
                maxTick = 4
            ElseIf mTckd <= 5 Then
                maxAxis = 5 * maxMagnitude
                maxTick = 5
            ElseIf mTckd <= 6 Then
                maxAxis = 6 * maxMagnitude
                maxTick = 6
            ElseIf mTckd <= 8 Then
                maxAxis = 8 * maxMagnitude
                maxTick = 4
            Else
                maxAxis = 10 * maxMagnitude
                maxTick = 5
            End If
            GoTo rr
        End If

        ' Non-positive data whose range exceeds |max| pins the top at 0 and rounds the minimum
        ' outward. For min -37 and max -5, the ratio 3.7 is below 4, so the minimum becomes -40
        ' with 4 divisions, giving -40..0 every 10. Strict < tests are used here, so exactly -20
        ' rounds to -30, while branch 1 keeps 20 at 20.
        If maxVminV > Math.Abs(maxVal) And maxVal <= 0 Then

            maxAxis = 0
            minMagnitude = (10 ^ Int(Math.Log(Math.Abs(minVal)) / Math.Log(10))) * Math.Sign(minVal)
            mTckd = Math.Abs(minVal / minMagnitude)
            If mTckd < 1.2 Then
                minAxis = 1.2 * minMagnitude
                maxTick = 6
            ElseIf mTckd < 1.5 Then
                minAxis = 1.5 * minMagnitude
                maxTick = 3
            ElseIf mTckd < 2 Then
                minAxis = 2 * minMagnitude
                maxTick = 4
            ElseIf mTckd < 3 Then
                minAxis = 3 * minMagnitude
                maxTick = 6
            ElseIf mTckd < 4 Then
                minAxis = 4 * minMagnitude
                maxTick = 4
            ElseIf mTckd < 5 Then
                minAxis = 5 * minMagnitude
                maxTick = 5
            ElseIf mTckd < 6 Then
                minAxis = 6 * minMagnitude
                maxTick = 6
            ElseIf mTckd < 8 Then
                minAxis = 8 * minMagnitude
                maxTick = 4
            Else
                minAxis = 10 * minMagnitude
                maxTick = 4
            End If
            GoTo rr
        End If

        'maxVminV comes from maxVal-minVal

        maxMagnitude = (10 ^ Int(Math.Log(Math.Abs(maxVal)) / Math.Log(10))) * Math.Sign(maxVal)
        ' Both magnitudes are taken for the general case. Equal magnitudes mean the same decade
        ' and the same sign.
        minMagnitude = (10 ^ Int(Math.Log(Math.Abs(minVal)) / Math.Log(10))) * Math.Sign(minVal)
        If maxMagnitude = minMagnitude Then
            'ugh this condition, only works when the zero crosses in the center of range
            ratfa = Math.Abs(maxVal / maxMagnitude)
            If ratfa < 1.2 Then
                maxAxis = 1.2 * maxMagnitude
            ElseIf ratfa < 1.5 Then
                maxAxis = 1.5 * maxMagnitude
            ElseIf ratfa < 2 Then
                maxAxis = 2 * maxMagnitude
            ElseIf ratfa < 3 Then
                maxAxis = 3 * maxMagnitude
            ElseIf ratfa < 4 Then
                maxAxis = 4 * maxMagnitude
            ElseIf ratfa < 5 Then
                maxAxis = 5 * maxMagnitude
            ElseIf ratfa < 6 Then
                maxAxis = 6 * maxMagnitude
            ElseIf ratfa < 8 Then
                maxAxis = 8 * maxMagnitude
            Else
                maxAxis = 10 * maxMagnitude
            End If

            ' For positive data within one decade, the maximum rounds up and the minimum rounds
            ' down one step. For min 23 and max 37 with magnitude 10, the axis becomes 20..40. An
            ' exact span of 20, that is 2·magnitude, selects 4 divisions, giving steps of 5.
            If minVal > 0 Then
                ratfa = Math.Abs(minVal / minMagnitude)
                If ratfa < 1.2 Then
                    minAxis = 1 * minMagnitude
                ElseIf ratfa < 1.5 Then
                    minAxis = 1.2 * minMagnitude
                ElseIf ratfa < 2 Then
                    minAxis = 1.5 * minMagnitude
                ElseIf ratfa < 3 Then
                    minAxis = 2 * minMagnitude
                ElseIf ratfa < 4 Then
                    minAxis = 3 * minMagnitude
                ElseIf ratfa < 5 Then
                    minAxis = 4 * minMagnitude
                ElseIf ratfa < 6 Then
                    minAxis = 5 * minMagnitude
                ElseIf ratfa < 8 Then
                    minAxis = 6 * minMagnitude
                Else
                    minAxis = 8 * minMagnitude
                End If
                ' The division count depends on which multiple of maxMagnitude NearRealNumbers
                ' matches the span to; the first match in this chain wins, and 4 is used when none
                ' matches.
                Dim gggg As Object = maxAxis - minAxis

                If (CommonNumbers.NearRealNumbers(gggg, 0.2 * maxMagnitude, 0.99999)) Then
                    maxTick = 4
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 0.3 * maxMagnitude, 0.99999)) Then
                    maxTick = 6
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 0.5 * maxMagnitude, 0.99999)) Then
                    maxTick = 5
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 0.8 * maxMagnitude, 0.99999)) Then
                    maxTick = 4
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 1 * maxMagnitude, 0.99999)) Then
                    maxTick = 4
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 1.5 * maxMagnitude, 0.99999)) Then
                    maxTick = 3
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 1.8 * maxMagnitude, 0.99999)) Then
                    maxTick = 3
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 2 * maxMagnitude, 0.99999)) Then
                    maxTick = 4
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 2.5 * maxMagnitude, 0.99999)) Then
                    maxTick = 5
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 3 * maxMagnitude, 0.99999)) Then
                    maxTick = 6
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 4 * maxMagnitude, 0.99999)) Then
                    maxTick = 4
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 5 * maxMagnitude, 0.99999)) Then
                    maxTick = 5
                ElseIf (CommonNumbers.NearRealNumbers((maxAxis - minAxis), 6 * maxMagnitude, 0.99999)) Then
                    maxTick = 6
                Else
                    maxTick = 4
                End If
                GoTo rr
            Else
                ' In this same-decade branch the values share a sign. Negative pairs fall through
                ' to the last arm, where the minimum rounds outward and the maximum rounds toward
                ' zero. For -37 and -23, the axis becomes -40..-20; at rr the top is then pinned
                ' to 0, giving -40..0 every 10.
                If Math.Abs(minVal) < maxVal And maxVal > 0 Then
                    ratfa = Math.Abs(minVal / minMagnitude)
                    If ratfa < 1.2 Then
                        minAxis = 1.2 * minMagnitude
                    ElseIf ratfa < 1.5 Then
                        minAxis = 1.5 * minMagnitude
                    ElseIf ratfa < 2 Then
                        minAxis = 2 * minMagnitude
                    ElseIf ratfa < 3 Then
                        minAxis = 3 * minMagnitude
                    ElseIf ratfa < 4 Then
                        minAxis = 4 * minMagnitude
                    ElseIf ratfa < 5 Then
                        minAxis = 5 * minMagnitude
                    ElseIf ratfa < 6 Then
                        minAxis = 6 * minMagnitude
                    ElseIf ratfa < 8 Then
                        minAxis = 8 * minMagnitude
                    Else
                        minAxis = 10 * minMagnitude
                    End If

                    ' A zero-crossing axis picks its division count from the multiple of
                    ' maxMagnitude that maxAxis matches. A 1.2× match gives 12 divisions.
                    If CommonNumbers.NearRealNumbers(maxAxis, maxMagnitude, 0.99999) Then
                        maxTick = 4
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 1.2 * maxMagnitude, 0.99999) Then
                        maxTick = 12
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 1.5 * maxMagnitude, 0.99999) Then
                        maxTick = 6
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 2 * maxMagnitude, 0.99999) Then
                        maxTick = 4
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 3 * maxMagnitude, 0.99999) Then
                        maxTick = 6
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 4 * maxMagnitude, 0.99999) Then
                        maxTick = 4
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 5 * maxMagnitude, 0.99999) Then
                        maxTick = 5
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 6 * maxMagnitude, 0.99999) Then
                        maxTick = 6
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 8 * maxMagnitude, 0.99999) Then
                        maxTick = 8
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 10 * maxMagnitude, 0.99999) Then
                        maxTick = 5
                    Else
                        maxTick = 4
                    End If

                Else
                    If Math.Abs(minVal) > Math.Abs(maxVal) And maxVal > 0 Then
                        ratfa = Math.Abs(minVal / minMagnitude)
                        If ratfa < 1.2 Then
                            minAxis = 1.2 * minMagnitude
                        ElseIf ratfa < 1.5 Then
                            minAxis = 1.5 * minMagnitude
                        ElseIf ratfa < 2 Then
                            minAxis = 2 * minMagnitude
                        ElseIf ratfa < 3 Then
                            minAxis = 3 * minMagnitude
                        ElseIf ratfa < 4 Then
                            minAxis = 4 * minMagnitude
                        ElseIf ratfa < 5 Then
                            minAxis = 5 * minMagnitude
                        ElseIf ratfa < 6 Then
                            minAxis = 6 * minMagnitude
                        ElseIf ratfa < 8 Then
                            minAxis = 8 * minMagnitude
                        Else
                            minAxis = 10 * minMagnitude
                        End If
                        ' When negatives dominate, the axis is mirrored, so the top is the negated
                        ' rounded minimum.
                        maxAxis = -minAxis

                        If CommonNumbers.NearRealNumbers(maxAxis, maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 1.2 * maxMagnitude, 0.99999) Then
                            maxTick = 12
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 1.5 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 2 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 3 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 4 * maxMagnitude, 0.99999) Then
                            maxTick = 8
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 5 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 6 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 8 * maxMagnitude, 0.99999) Then
                            maxTick = 8
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 10 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        Else
                            maxTick = 4
                        End If

                    Else
                        ratfa = Math.Abs(minVal / minMagnitude)
                        If ratfa < 1.2 Then
                            minAxis = 1.2 * minMagnitude
                        ElseIf ratfa < 1.5 Then
                            minAxis = 1.5 * minMagnitude
                        ElseIf ratfa < 2 Then
                            minAxis = 2 * minMagnitude
                        ElseIf ratfa < 3 Then
                            minAxis = 3 * minMagnitude
                        ElseIf ratfa < 4 Then
                            minAxis = 4 * minMagnitude
                        ElseIf ratfa < 5 Then
                            minAxis = 5 * minMagnitude
                        ElseIf ratfa < 6 Then
                            minAxis = 6 * minMagnitude
                        ElseIf ratfa < 8 Then
                            minAxis = 8 * minMagnitude
                        Else
                            minAxis = 10 * minMagnitude
                        End If

                        ratfa = Math.Abs(maxVal / maxMagnitude)
                        If ratfa < 1.2 Then
                            maxAxis = 1 * maxMagnitude
                        ElseIf ratfa < 1.5 Then
                            maxAxis = 1.2 * maxMagnitude
                        ElseIf ratfa < 2 Then
                            maxAxis = 1.5 * maxMagnitude
                        ElseIf ratfa < 3 Then
                            maxAxis = 2 * maxMagnitude
                        ElseIf ratfa < 4 Then
                            maxAxis = 3 * maxMagnitude
                        ElseIf ratfa < 5 Then
                            maxAxis = 4 * maxMagnitude
                        ElseIf ratfa < 6 Then
                            maxAxis = 5 * maxMagnitude
                        ElseIf ratfa < 8 Then
                            maxAxis = 6 * maxMagnitude
                        Else
                            maxAxis = 8 * maxMagnitude
                        End If

                        If CommonNumbers.NearRealNumbers((minAxis - maxAxis), 0.2 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 0.3 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 0.5 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 0.8 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 1 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 1.5 * maxMagnitude, 0.99999) Then
                            maxTick = 3
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 1.8 * maxMagnitude, 0.99999) Then
                            maxTick = 3
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 2 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 2.5 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 3 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 4 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 5 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        ElseIf CommonNumbers.NearRealNumbers((minAxis - maxAxis), 6 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        Else
                            maxTick = 4
                        End If

                    End If
                End If
            End If

        Else

            ' ok these were the ones that I was forced to iterate for each
            ratfa = Math.Abs(maxVal / maxMagnitude)

            If ratfa < 1.2 Then
                maxAxis = 1.2 * maxMagnitude
            ElseIf ratfa < 1.5 Then
                maxAxis = 1.5 * maxMagnitude
            ElseIf ratfa < 2 Then
                maxAxis = 2 * maxMagnitude
            ElseIf ratfa < 3 Then
                maxAxis = 3 * maxMagnitude
            ElseIf ratfa < 4 Then
                maxAxis = 4 * maxMagnitude
            ElseIf ratfa < 5 Then
                maxAxis = 5 * maxMagnitude
            ElseIf ratfa < 6 Then
                maxAxis = 6 * maxMagnitude
            ElseIf ratfa < 8 Then
                maxAxis = 8 * maxMagnitude
            Else
                maxAxis = 10 * maxMagnitude
            End If

            ' For positive data across decades, the minimum rounds down on its own magnitude. For
            ' min 8 and max 15, the magnitudes are 1 and 10, so the axis becomes 8..20. The span
            ' of 12 matches 12·1, giving 6 divisions and steps of 2.
            If minVal > 0 Then
                ratfa = Math.Abs(minVal / minMagnitude)
                If ratfa < 1.2 Then
                    minAxis = 1 * minMagnitude
                ElseIf ratfa < 1.5 Then
                    minAxis = 1.2 * minMagnitude
                ElseIf ratfa < 2 Then
                    minAxis = 1.5 * minMagnitude
                ElseIf ratfa < 3 Then
                    minAxis = 2 * minMagnitude
                ElseIf ratfa < 4 Then
                    minAxis = 3 * minMagnitude
                ElseIf ratfa < 5 Then
                    minAxis = 4 * minMagnitude
                ElseIf ratfa < 6 Then
                    minAxis = 5 * minMagnitude
                ElseIf ratfa < 8 Then
                    minAxis = 6 * minMagnitude
                Else
                    minAxis = 8 * minMagnitude
                End If

                If CommonNumbers.NearRealNumbers(maxAxis - minAxis, 2 * minMagnitude, 0.99999) Then
                    maxTick = 4
                ElseIf CommonNumbers.NearRealNumbers(maxAxis - minAxis, 4 * minMagnitude, 0.99999) Then
                    maxTick = 4
                ElseIf CommonNumbers.NearRealNumbers(maxAxis - minAxis, 5 * minMagnitude, 0.99999) Then
                    maxTick = 5
                ElseIf CommonNumbers.NearRealNumbers(maxAxis - minAxis, 6 * minMagnitude, 0.99999) Then
                    maxTick = 6
                ElseIf CommonNumbers.NearRealNumbers(maxAxis - minAxis, 7 * minMagnitude, 0.99999) Then
                    maxTick = 7
                ElseIf CommonNumbers.NearRealNumbers(maxAxis - minAxis, 9 * minMagnitude, 0.99999) Then
                    maxTick = 3
                ElseIf CommonNumbers.NearRealNumbers(maxAxis - minAxis, 12 * minMagnitude, 0.99999) Then
                    maxTick = 6
                Else
                    maxTick = 4
                End If

            Else
                ' When positives dominate a zero-crossing range, the axis is first mirrored. For
                ' min -3 and max 37, the axis becomes -40..40, and the 4·10 match gives 4
                ' divisions. At rr the minimum is rebuilt from whole steps, ending as -10..40
                ' every 10.
                If Math.Abs(minVal) < maxVal And maxVal > 0 Then


                    minAxis = -maxAxis
                    'had to include code that checks if one value is rounded
                    If CommonNumbers.NearRealNumbers(maxAxis, maxMagnitude, 0.99999) Then
                        maxTick = 2
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 1.2 * maxMagnitude, 0.99999) Then
                        maxTick = 6
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 1.5 * maxMagnitude, 0.99999) Then
                        maxTick = 3
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 2 * maxMagnitude, 0.99999) Then
                        maxTick = 2
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 3 * maxMagnitude, 0.99999) Then
                        maxTick = 3
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 4 * maxMagnitude, 0.99999) Then
                        maxTick = 4
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 5 * maxMagnitude, 0.99999) Then
                        maxTick = 5
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 6 * maxMagnitude, 0.99999) Then
                        maxTick = 3
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 8 * maxMagnitude, 0.99999) Then
                        maxTick = 4
                    ElseIf CommonNumbers.NearRealNumbers(maxAxis, 10 * maxMagnitude, 0.99999) Then
                        maxTick = 5
                    Else

                        maxTick = 2
                    End If

                Else
                    ' When negatives dominate while the maximum is still positive, the minimum is
                    ' rounded and mirrored. For min -37 and max 3, the axis becomes -40..40. Since
                    ' 40 matches no listed multiple of magnitude 1, the default 2 divisions apply,
                    ' giving -40..40 every 20.
                    If Math.Abs(minVal) > Math.Abs(maxVal) And maxVal > 0 Then
                        ratfa = Math.Abs(minVal / minMagnitude)
                        If ratfa < 1.2 Then
                            minAxis = 1.2 * minMagnitude
                        ElseIf ratfa < 1.5 Then
                            minAxis = 1.5 * minMagnitude
                        ElseIf ratfa < 2 Then
                            minAxis = 2 * minMagnitude
                        ElseIf ratfa < 3 Then
                            minAxis = 3 * minMagnitude
                        ElseIf ratfa < 4 Then
                            minAxis = 4 * minMagnitude
                        ElseIf ratfa < 5 Then
                            minAxis = 5 * minMagnitude
                        ElseIf ratfa < 6 Then
                            minAxis = 6 * minMagnitude
                        ElseIf ratfa < 8 Then
                            minAxis = 8 * minMagnitude
                        Else
                            minAxis = 10 * minMagnitude
                        End If
                        maxAxis = -minAxis


                        If CommonNumbers.NearRealNumbers(maxAxis, maxMagnitude, 0.99999) Then
                            maxTick = 2
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 1.2 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 1.5 * maxMagnitude, 0.99999) Then
                            maxTick = 3
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 2 * maxMagnitude, 0.99999) Then
                            maxTick = 2
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 3 * maxMagnitude, 0.99999) Then
                            maxTick = 3
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 4 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 5 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 6 * maxMagnitude, 0.99999) Then
                            maxTick = 3
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 8 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers(maxAxis, 10 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        Else

                            maxTick = 2
                        End If

                    Else
                        ' Covers negative data in different decades whose range is at most |max|.
                        ' For min -150 and max -90, the axis becomes -200..-100. At rr the top is
                        ' pinned to 0, and with the default 4 divisions the result is -200..0
                        ' every 50.
                        ratfa = Math.Abs(minVal / minMagnitude)
                        If ratfa < 1.2 Then
                            minAxis = 1.2 * minMagnitude
                        ElseIf ratfa < 1.5 Then
                            minAxis = 1.5 * minMagnitude
                        ElseIf ratfa < 2 Then
                            minAxis = 2 * minMagnitude
                        ElseIf ratfa < 3 Then
                            minAxis = 3 * minMagnitude
                        ElseIf ratfa < 4 Then
                            minAxis = 4 * minMagnitude
                        ElseIf ratfa < 5 Then
                            minAxis = 5 * minMagnitude
                        ElseIf ratfa < 6 Then
                            minAxis = 6 * minMagnitude
                        ElseIf ratfa < 8 Then
                            minAxis = 8 * minMagnitude
                        Else
                            minAxis = 10 * minMagnitude
                        End If

                        ratfa = Math.Abs(maxVal / maxMagnitude)
                        If ratfa < 1.2 Then
                            maxAxis = 1 * maxMagnitude
                        ElseIf ratfa < 1.5 Then
                            maxAxis = 1.2 * maxMagnitude
                        ElseIf ratfa < 2 Then
                            maxAxis = 1.5 * maxMagnitude
                        ElseIf ratfa < 3 Then
                            maxAxis = 2 * maxMagnitude
                        ElseIf ratfa < 4 Then
                            maxAxis = 3 * maxMagnitude
                        ElseIf ratfa < 5 Then
                            maxAxis = 4 * maxMagnitude
                        ElseIf ratfa < 6 Then
                            maxAxis = 6 * maxMagnitude
                        ElseIf ratfa < 8 Then
                            maxAxis = 8 * maxMagnitude
                        Else
                            maxAxis = 10 * maxMagnitude
                        End If

                        If CommonNumbers.NearRealNumbers(minAxis - maxAxis, 2 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers(minAxis - maxAxis, 4 * maxMagnitude, 0.99999) Then
                            maxTick = 4
                        ElseIf CommonNumbers.NearRealNumbers(minAxis - maxAxis, 5 * maxMagnitude, 0.99999) Then
                            maxTick = 5
                        ElseIf CommonNumbers.NearRealNumbers(minAxis - maxAxis, 6 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        ElseIf CommonNumbers.NearRealNumbers(minAxis - maxAxis, 7 * maxMagnitude, 0.99999) Then
                            maxTick = 7
                        ElseIf CommonNumbers.NearRealNumbers(minAxis - maxAxis, 9 * maxMagnitude, 0.99999) Then
                            maxTick = 3
                        ElseIf CommonNumbers.NearRealNumbers(minAxis - maxAxis, 12 * maxMagnitude, 0.99999) Then
                            maxTick = 6
                        Else
                            maxTick = 4
                        End If

                    End If
                End If
            End If

        End If
' The rounded limits are applied and maxTick is converted from a division count to an interval.
rr:
        ' When the minimum is non-negative, the interval is (max-min)/divisions. For example,
        ' 20..40 in 4 divisions gives 5.
        If minAxis >= 0 Then
            maxTick = (maxAxis - minAxis) / maxTick

            maxVal = maxAxis
            minVal = minAxis
        Else
            ' For a crossing axis, the interval comes from the positive side alone. The minimum
            ' becomes minus the first of one to ten intervals that exceeds |minVal|. With interval
            ' 10 and data minimum -3, the minimum becomes -10. If no multiple up to ten qualifies,
            ' minVal keeps the data minimum.
            If maxAxis > 0 Then
                maxTick = maxAxis / maxTick
                maxVal = maxAxis
                For i As Integer = 1 To 10
                    If (i * maxTick > Math.Abs(minVal)) Then
                        minVal = -(i * maxTick)
                        Exit For
                    End If
                Next i
            Else
                ' An axis whose rounded top is not positive is always pinned to a maximum of 0,
                ' with the interval |minAxis|/divisions.
                maxVal = 0
                minVal = minAxis
                maxTick = Math.Abs(minAxis / maxTick)
            End If
        End If
        ' minT is half the interval, rounded and made positive.
        minT = Math.Abs(CommonNumbers.RoundNumber(maxTick / 2, 0, 4))

    End Sub

    ''' <summary>
    ''' Only an XYDiagram is configured; for any other diagram, the call does nothing. Errors are
    ''' swallowed.
    ''' </summary>
    Public Sub GraphSetTicks(ByVal area As GraphForm.GraphAreaEnum, ByVal Min As Integer, ByVal Max As Double)


        Try
            If TypeOf Diagram Is XYDiagram Then
                Select Case area
                    Case GraphForm.GraphAreaEnum.XAxis
                        ' The X spacing is written even when Max is 0. Y and Y2 skip a zero
                        ' spacing.
                        Me.AxisX.NumericScaleOptions.GridSpacing = Max
                        If (Min <= 1) Then
                            Me.AxisX.MinorCount = 1
                        Else
                            Me.AxisX.MinorCount = Min
                        End If
                    Case GraphForm.GraphAreaEnum.YAxis
                        If Max <> 0 Then Me.AxisY.NumericScaleOptions.GridSpacing = Max
                        If (Min < 1) Then
                            Me.AxisY.MinorCount = 1
                        Else
                            Me.AxisY.MinorCount = Min
                        End If
                    Case GraphForm.GraphAreaEnum.YAxis2
                        If Max <> 0 Then Me.AxisY2.NumericScaleOptions.GridSpacing = Max
                        If (Min < 1) Then
                            Me.AxisY2.MinorCount = 1
                        Else
                            Me.AxisY2.MinorCount = Min
                        End If
                End Select
                ' Whatever area was requested, the tick and grid settings of all three axes are
                ' refreshed. With no real secondary axis, the Y2 settings go to the detached
                ' dummyY2.
                Me.AxisX.Tickmarks.Length = 1
                Me.AxisX.GridLines.Visible = True
                Me.AxisX.Tickmarks.CrossAxis = True
                Me.AxisY.Tickmarks.Length = 1
                Me.AxisY.GridLines.Visible = True
                Me.AxisY.Tickmarks.CrossAxis = True
                Me.AxisY2.Tickmarks.Visible = True
                Me.AxisY2.GridLines.Visible = False
                Me.AxisY2.Tickmarks.CrossAxis = True
            End If
        Catch ex As Exception


        End Try

    End Sub

End Class
