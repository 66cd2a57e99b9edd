Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Partial Module CommonControls
    ' The user32 calls of this module, done here over the program's own windows (there is no user32
    ' under Mono): the length and text of a window's title, the active window of the program
    ' (IntPtr.Zero when none of its windows is active), and the one message sent, LB_SETTABSTOPS,
    ' which sets a list box's tab stops (given in dialog units) as custom tab offsets in pixels.
    Friend Function GetWindowTextLength(ByVal hwnd As IntPtr) As Integer
        Dim Window As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(hwnd)
        Return If(Window Is Nothing, 0, Window.Text.Length)
    End Function
    Friend Function GetForegroundWindow() As System.IntPtr
        Return If(System.Windows.Forms.Form.ActiveForm Is Nothing, IntPtr.Zero, System.Windows.Forms.Form.ActiveForm.Handle)
    End Function
    Friend Function GetWindowTextW(ByVal hWnd As IntPtr, ByVal lpString As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
        Dim Window As System.Windows.Forms.Control = System.Windows.Forms.Control.FromHandle(hWnd)
        Dim Text As String = If(Window Is Nothing, "", Window.Text)
        If Text.Length > nMaxCount - 1 Then Text = Text.Substring(0, Math.Max(nMaxCount - 1, 0))
        lpString.Length = 0
        lpString.Append(Text)
        Return Text.Length
    End Function
    Private Function SendMessage(ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
        Dim List As System.Windows.Forms.ListBox = TryCast(System.Windows.Forms.Control.FromHandle(hWnd), System.Windows.Forms.ListBox)
        If wMsg <> &H192 OrElse List Is Nothing Then Return 0
        Dim Stops(wParam.ToInt32 - 1) As Integer
        If Stops.Length > 0 Then Marshal.Copy(lParam, Stops, 0, Stops.Length)
        Dim CharWidth As Double = TextRenderer.MeasureText("ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz", List.Font).Width / 52.0
        List.UseTabStops = True
        List.UseCustomTabOffsets = True
        List.CustomTabOffsets.Clear()
        For Each TabStop As Integer In Stops
            List.CustomTabOffsets.Add(CInt(TabStop * CharWidth / 4))
        Next
        Return 1
    End Function
    Private MsgHelpID As Integer = -1
    Function SetTabStopsInAFTListBox(ByRef LocalAFTListBox As AFTListBox, ByRef TabStops() As Integer) As Integer
        Dim ret As Integer
        Dim pinnedStops As GCHandle
        Dim pinnedStopsPointer As IntPtr
        pinnedStops = GCHandle.Alloc(TabStops, GCHandleType.Pinned)
        pinnedStopsPointer = pinnedStops.AddrOfPinnedObject
        ret = SendMessage(LocalAFTListBox.Handle, LB_SETTABSTOPS, New System.IntPtr(TabStops.Length), pinnedStopsPointer)
        pinnedStops.Free()
        SetTabStopsInAFTListBox = ret
    End Function
    Function SetTabStopsInListBox(ByRef LocalListBox As ListBox, ByRef TabStops() As Integer) As Integer
        Dim ret As Integer
        Dim pinnedStops As GCHandle
        Dim pinnedStopsPointer As IntPtr
        pinnedStops = GCHandle.Alloc(TabStops, GCHandleType.Pinned)
        pinnedStopsPointer = pinnedStops.AddrOfPinnedObject
        ret = SendMessage(LocalListBox.Handle, LB_SETTABSTOPS, New System.IntPtr(TabStops.Length), pinnedStopsPointer)
        pinnedStops.Free()
        SetTabStopsInListBox = ret
    End Function
    Function SetTabStopsInCheckedListBox(ByRef LocalAFTCheckedListBox As AFTCheckedListBox, ByRef TabStops() As Integer) As Integer
        Dim ret As Integer
        Dim pinnedStops As GCHandle
        Dim pinnedStopsPointer As IntPtr
        pinnedStops = GCHandle.Alloc(TabStops, GCHandleType.Pinned)
        pinnedStopsPointer = pinnedStops.AddrOfPinnedObject
        ret = SendMessage(LocalAFTCheckedListBox.Handle, LB_SETTABSTOPS, New System.IntPtr(TabStops.Length), pinnedStopsPointer)
        pinnedStops.Free()
        SetTabStopsInCheckedListBox = ret
    End Function
    Function GetTabStripIndexFromKey(ByRef LocalTab As TabControl, ByRef LocalKey As String) As Integer
        Dim n As Integer
        Dim outIdx As Integer
        outIdx = 0
        With LocalTab
            For n = 1 To .TabPages.Count
                If .TabPages.Item(n).Name = LocalKey Then
                    outIdx = n
                    Exit For
                End If
            Next n
        End With
        Err.Clear()
        GetTabStripIndexFromKey = outIdx
    End Function
    Sub DisplayQuickGraphData(ByRef OriginalForm As Form, ByRef LocalRawDataObj As CRawDataSet, Optional ByRef XTitle As String = "", Optional ByRef YTitle As String = "", Optional ByRef GraphTitle As String = "", Optional ByRef OverlayColumn As Integer = 0, Optional ByRef OverlayTitle As String = "", Optional ByRef Legend1 As String = "", Optional ByRef Legend2 As String = "", Optional ByVal SizeScale As Single = 1.0!, Optional ByVal MaxXVal As Single = -1, Optional ByVal MinXVal As Single = 100000, Optional ByVal MajorXTick As Single = -1, Optional ByVal MinorXTick As Single = -1)


        '****************************************************************************************
        'Draws quick graph from CRawDataSet object
        'LINE GRAPH ONLY; not XY Scatter (because as of 7/18/2017 all uses within program call for line graphs)
        'older version in Pre-07162017 verions of ArrowX
        'Bottom axis uses first column
        'left axis and first legend item use second column
        'Optional right axis and second legend time uses third column
        'Overlay options are displayed with an optional "OverlayTitle" (always second axis)
        'If Overlay column is negative, 2nd axis is ignored and both displayed in left
        'Example line option in options form executes normally with OverlayColumn value of 1 to generate a graph with 2 left axes
        'All columns past 3 are  graphed in order into the left axis
        '
        ' NOTE: OLD METHOD: Overlay Title calls for the name (if any) under the second column.. e.g. if columns are time, altitude, and airspeed, the
        ' OverlayTitle called for should be airspeed... if you want to use something for the left axis such as MACH or it is for a normal graph, the
        ' LocalRawDataObj.Colname property has the units in () at the end right now
        '****************************************************************************************

        Dim OverlayData As Boolean
        Dim MaxYVal As Double
        Dim MinYVal As Double
        Dim TitleLegendString As String
        If LocalRawDataObj.NumDataPoints > 0 Then OverlayData = True
        Dim NewGraph As New QuickGraphForm
        With NewGraph.GRA_Curve
            .Series.Clear()
            .SetDefaultStyle()
            .SetDefaultLinesStyle()
            If Not String.IsNullOrEmpty(GraphTitle) Then
                .Titles.Item(0).Visibility = DevExpress.Utils.DefaultBoolean.True
                .Titles.Item(0).Text = GraphTitle
            Else
                .Titles.Item(0).Visibility = DevExpress.Utils.DefaultBoolean.False 'might remove this later
            End If
            .Titles.Item(0).Font = New Font(.Titles.Item(0).Font.FontFamily, 12, FontStyle.Bold)


            If OverlayData Then DrawXYDataOnGraph(NewGraph.GRA_Curve, LocalRawDataObj, 1)

            'Left Axis scaling and titles
            If Not String.IsNullOrEmpty(XTitle) Then
                TitleLegendString = XTitle.Replace(vbCrLf, " ")
            Else
                TitleLegendString = LocalRawDataObj.XUnits.Replace(vbCrLf, " ")
            End If
            NewGraph.GRA_Curve.AxisX.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
            .AxisX.Title.Text = TitleLegendString
            .AxisX.Title.Font = New Font(.AxisX.Title.Font.FontFamily, 10)

            If Not String.IsNullOrEmpty(YTitle) Then
                TitleLegendString = YTitle.Replace(vbCrLf, " ")
            Else
                TitleLegendString = LocalRawDataObj.YUnits(1).Replace(vbCrLf, " ")
            End If
            NewGraph.GRA_Curve.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
            .AxisY.Title.Text = TitleLegendString
            .AxisY.Title.Font = New Font(.AxisY.Title.Font.FontFamily, 10)
            If OverlayColumn > 0 And OverlayData Then
                DrawXYDataOnGraph(NewGraph.GRA_Curve, LocalRawDataObj, OverlayColumn, True)
                NewGraph.GRA_Curve.AxisY2.Visibility = DevExpress.Utils.DefaultBoolean.True
                'Make the right axis always 0 for min value, unless there are negative values in which case just use the minimum
                If LocalRawDataObj.GetMinYValue(2) < 0 Then
                    .AxisY2.WholeRange.MinValue = LocalRawDataObj.GetMinYValue(2)
                Else
                    .AxisY2.WholeRange.MinValue = 0

                End If
                .AxisY2.WholeRange.MaxValue = LocalRawDataObj.GetMaxYValue(OverlayColumn)

                If Not String.IsNullOrEmpty(OverlayTitle) Then
                    TitleLegendString = OverlayTitle.Replace(vbCrLf, " ")
                Else
                    TitleLegendString = LocalRawDataObj.YUnits(OverlayColumn).Replace(vbCrLf, " ")
                End If
                NewGraph.GRA_Curve.AxisY2.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
                .AxisY2.Title.Text = TitleLegendString
                .AxisY2.Title.Font = .AxisY.Title.Font
                .AxisY2.Title.TextColor = .AxisY.Title.TextColor

                If Not String.IsNullOrEmpty(Legend1) Then
                    .Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
                    NewGraph.GRA_Curve.Series(0).Name = Legend1
                Else
                    .Legend.Visibility = DevExpress.Utils.DefaultBoolean.False
                End If

                If Not String.IsNullOrEmpty(Legend2) Then
                    .Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
                    NewGraph.GRA_Curve.Series(1).Name = Legend2
                Else
                    .Legend.Visibility = DevExpress.Utils.DefaultBoolean.False
                End If
            ElseIf OverlayColumn < 0 And OverlayData Then
                DrawXYDataOnGraph(NewGraph.GRA_Curve, LocalRawDataObj, System.Math.Abs(OverlayColumn))

                If Not String.IsNullOrEmpty(Legend1) Then
                    .Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
                    NewGraph.GRA_Curve.Series(0).Name = Legend1
                Else
                    .Legend.Visibility = DevExpress.Utils.DefaultBoolean.False
                End If

                If Not String.IsNullOrEmpty(Legend2) Then
                    .Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
                    NewGraph.GRA_Curve.Series(1).Name = Legend2
                Else
                    .Legend.Visibility = DevExpress.Utils.DefaultBoolean.False
                End If
            End If
            If OverlayColumn <> 0 AndAlso Math.Abs(OverlayColumn) <> 1 Then
                'loop through each data point here
                Dim n As Integer
                For n = 2 To System.Math.Abs(OverlayColumn)
                    NewGraph.GRA_Curve(n - 1).Color = GraphPreference.GraphLineColor(n - 1)
                    NewGraph.GRA_Curve(n - 1).LineStyle.Thickness = GraphPreference.GraphLineThickness(1)
                    NewGraph.GRA_Curve(n - 1).LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                    NewGraph.GRA_Curve(n - 1).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
                Next
                NewGraph.GRA_Curve.Legend.AlignmentHorizontal = DevExpress.XtraCharts.LegendAlignmentHorizontal.Center
                NewGraph.GRA_Curve.Legend.AlignmentVertical = DevExpress.XtraCharts.LegendAlignmentVertical.BottomOutside
            Else
                'normal color scale will treat it as one series for simplicity... most data will be 2 data
                NewGraph.GRA_Curve(0).Color = GraphPreference.GraphLineColor(0)
                NewGraph.GRA_Curve(0).LineStyle.Thickness = GraphPreference.GraphLineThickness(1)
                NewGraph.GRA_Curve(0).LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                NewGraph.GRA_Curve(0).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False

            End If

        End With
        'THIS IS THE KEY
        If MaxXVal > 0 Then
            NewGraph.GRA_Curve.AxisX.WholeRange.MaxValue = MaxXVal
            If MaxXVal = 360 Then NewGraph.GRA_Curve.AxisX.NumericScaleOptions.GridSpacing = 45
        End If
        If MinXVal < 100000 Then NewGraph.GRA_Curve.AxisX.WholeRange.MinValue = MinXVal
        If MajorXTick > 0 Then NewGraph.GRA_Curve.AxisX.NumericScaleOptions.GridSpacing = MajorXTick
        'eliminates side margins
        NewGraph.GRA_Curve.AxisX.WholeRange.SideMarginsValue = 0
        If SizeScale > 1 Then
            NewGraph.Width = NewGraph.Width * SizeScale
            NewGraph.Height = NewGraph.Height * SizeScale
        End If
        If LocalRawDataObj.GetMinYValue(2) IsNot Nothing Then MinYVal = LocalRawDataObj.GetMinYValue(2) Else MinYVal = Double.NaN
        If LocalRawDataObj.GetMaxYValue(2) IsNot Nothing Then MaxYVal = LocalRawDataObj.GetMaxYValue(2) Else MaxYVal = Double.NaN
        With NewGraph
            FormatGraphVisualsBestFit(.GRA_Curve, True, LocalRawDataObj.GetMinXValue, LocalRawDataObj.GetMaxXValue, LocalRawDataObj.GetMinYValue(1), LocalRawDataObj.GetMaxYValue(1), MinYVal, MaxYVal)
        End With
        NewGraph.ShowDialog()
    End Sub
    Sub DisplayMultiQuickGraphsData(ByRef OriginalForm As Form, ByVal LocalRawDataObj As List(Of CRawDataSet), ByRef TabTitleList As List(Of String), Optional ByVal XTitle As List(Of String) = Nothing, Optional ByVal YTitle As List(Of String) = Nothing, Optional ByVal GraphTitle As List(Of String) = Nothing, Optional ByVal OverlayColumn As List(Of Integer) = Nothing, Optional ByVal OverlayTitle As List(Of String) = Nothing, Optional ByVal Legend1 As List(Of String) = Nothing, Optional ByVal Legend2 As List(Of String) = Nothing, Optional ByVal SizeScale As List(Of Single) = Nothing, Optional ByVal MaxXVal As List(Of Single) = Nothing, Optional ByVal MinXVal As List(Of Single) = Nothing, Optional ByVal MajorXTick As List(Of Single) = Nothing, Optional ByVal MinorXTick As List(Of Single) = Nothing)

    End Sub
    Sub FormatGraphVisuals(ByRef GraphObject As RENVEVIAGraph, ByVal TopAndBottomVisualBuffer As Boolean, ByVal AlwaysShowZeroLevel As Boolean)
        Dim SeriesCounter As Integer
        'RESET THE GRAPH COMPLETELY FIRST
        '*********************************

        GraphObject.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.False
        GraphObject.Titles(0).EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        GraphObject.AxisX.Title.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        GraphObject.AxisY.Title.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        GraphObject.AxisY2.Title.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        GraphObject.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        GraphObject.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        GraphObject.AxisY2.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
        Dim linev As DevExpress.XtraCharts.LineSeriesView
        For SeriesCounter = 0 To GraphObject.Series.Count - 1
            If TypeOf GraphObject.Series(SeriesCounter).View Is DevExpress.XtraCharts.LineSeriesView Then
                linev = GraphObject.Series(SeriesCounter).View
                linev.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
                linev.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
            End If
        Next
        GraphObject.BorderStyle = BorderStyle.Fixed3D
        GraphObject.BackColor = SystemColors.Window 'default backcolor in VB # (C7EFC7) (highlight green-ish)
        GraphObject.AxisX.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
        GraphObject.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.True
        GraphObject.AxisY2.Title.Visibility = DevExpress.Utils.DefaultBoolean.True

        GraphObject.AxisX.Label.Font = New Font(FORMMDI.Font.FontFamily.Name, 7)
        GraphObject.AxisY.Label.Font = New Font(FORMMDI.Font.FontFamily.Name, 7)
        GraphObject.AxisY2.Label.Font = New Font(FORMMDI.Font.FontFamily.Name, 7)
        GraphObject.AxisX.Title.Font = New Font(FORMMDI.Font.FontFamily.Name, 9)
        GraphObject.AxisY.Title.Font = New Font(FORMMDI.Font.FontFamily.Name, 9)
        GraphObject.AxisY2.Title.Font = New Font(FORMMDI.Font.FontFamily.Name, 9)
        'X Axis
        GraphObject.AxisX.GridLines.Visible = True
        GraphObject.AxisY.GridLines.Visible = True
        GraphObject.AxisY2.GridLines.Visible = False
        'ELIMINATE RANGE LABEL VISIBILITY RULES FOR ALL
        GraphObject.AxisX.Label.ResolveOverlappingOptions.AllowHide = False
        GraphObject.AxisY.Label.ResolveOverlappingOptions.AllowHide = False
        GraphObject.AxisY2.Label.ResolveOverlappingOptions.AllowHide = False

        '*************X Axis
        '**********************************
        'Set View properties for X axis

        GraphObject.AxisX.GridLines.Visible = True

        GraphObject.AxisX.WholeRange.AlwaysShowZeroLevel = AlwaysShowZeroLevel

        'minor spacing
        GraphObject.AxisX.NumericScaleOptions.AutoGrid = True

        'remove side margins- restoring sides margins value to 0 for it's own range doesn't work weirdly, but the auto
        'function does... so back off the range to within 10% leaving for auto levels, and then ovveride without them
        'Setting margins automatic without fixing these settings gives "side margins may not obtain for current range (stops) settings"
        'Sometimes these issues may be fixed by again fiddling with these settings setting to not automatic first and then back with
        'revised values... prob rare though and related to datapoint weirdness
        GraphObject.AxisX.WholeRange.AutoSideMargins = 0
        GraphObject.AxisX.WholeRange.SideMarginsValue = 0
        '**********************************

        '*************Y Axis
        '**********************************
        'Set View properties for left Y-Axis

        GraphObject.AxisY.GridLines.Visible = True
        GraphObject.AxisY.WholeRange.AlwaysShowZeroLevel = AlwaysShowZeroLevel
        GraphObject.AxisY.NumericScaleOptions.AutoGrid = True

        If TopAndBottomVisualBuffer Then
            GraphObject.AxisY.WholeRange.AutoSideMargins = True
        Else
            GraphObject.AxisY.WholeRange.AutoSideMargins = 0
            GraphObject.AxisY.WholeRange.SideMarginsValue = 0
        End If
        '******************************************

        'set y2 properties by default, doesn't mean it al shows up (may be hidden depending on data loaded
        '*************Y Axis 2
        'Set View properties for right Y-Axis

        GraphObject.AxisY2.GridLines.Visible = False
        GraphObject.AxisY2.WholeRange.AlwaysShowZeroLevel = AlwaysShowZeroLevel
        GraphObject.AxisY2.NumericScaleOptions.AutoGrid = True
        If TopAndBottomVisualBuffer Then
            GraphObject.AxisY2.WholeRange.AutoSideMargins = True
        Else
            GraphObject.AxisY2.WholeRange.AutoSideMargins = 0
            GraphObject.AxisY2.WholeRange.SideMarginsValue = 0
        End If
        '******************************************

        '******************************************
    End Sub
    Sub FormatGraphVisualsManuallyTickSpacing(ByRef GraphObject As RENVEVIAGraph, ByVal AlwaysShowZeroLevel As Boolean, ByVal MajorXTick As Double, ByVal MinorXTick As Double, ByVal MajorYTick As Double, ByVal MinorYTick As Double, Optional ByVal MajorY2Tick As Double = Double.NaN, Optional ByVal MinorY2Tick As Double = Double.NaN)
        'always in manual spacing- no need to give side margins additional 10% because manual spacing can be used to always ensure peak displayed
        'always top and bottom visual buffer... sometimes not all of plot otherwise shows up
        FormatGraphVisuals(GraphObject, True, AlwaysShowZeroLevel)
        If Not Double.IsNaN(MajorXTick) And Not Double.IsNaN(MinorXTick) Then
            If MajorXTick > 0 And MinorXTick > 0 Then
                GraphObject.AxisX.NumericScaleOptions.AutoGrid = False
                GraphObject.AxisX.NumericScaleOptions.GridSpacing = MajorXTick
                'minor count = no. of intervals in which the minor ticks divide the major interval
                'If MajorXTick = MinorXTick then count = 1 if the interval were 10 then 10/10-1 = 0 meaning no minor marks
                'If MajorXTick is 10 and Minor is 5, the count is 1, because there is a number in between like y-axis (displays marks like outer grid at 5)... 10/5-1 = 1
                'This method is consistent with visual intervals for both axis generally
                GraphObject.AxisX.MinorCount = ((MajorXTick / MinorXTick) - 1)
            End If
        End If
        If Not Double.IsNaN(MajorYTick) And Not Double.IsNaN(MinorYTick) Then
            If MajorYTick > 0 And MinorYTick > 0 Then
                GraphObject.AxisY.NumericScaleOptions.AutoGrid = False
                GraphObject.AxisY.NumericScaleOptions.GridSpacing = MajorYTick
                GraphObject.AxisY.MinorCount = ((MajorYTick / MinorYTick) - 1)
            End If
        End If

        'y2 is unfortunately assumed to be same as 1 usually, overrides on top of functions can handle otherwise if needed

    End Sub

    Sub FormatGraphVisualsManuallyAxisMaxMin(ByRef GraphObject As RENVEVIAGraph, ByVal AlwaysShowZeroLevel As Boolean, ByVal MinXValue As Double, ByVal MaxXValue As Double, ByVal MinYValue As Double, ByVal MaxYValue As Double, Optional ByVal MinY2Value As Double = Double.NaN, Optional ByVal MaxY2Value As Double = Double.NaN)
        FormatGraphVisuals(GraphObject, False, AlwaysShowZeroLevel)
        'make auto = false so that no auto guesses are used like autoside margins of 10% etc
        GraphObject.AxisX.WholeRange.Auto = False
        GraphObject.AxisY.WholeRange.Auto = False
        GraphObject.AxisY2.WholeRange.Auto = False

        If Not Double.IsNaN(MinXValue) Or Not Double.IsNaN(MaxXValue) Then
            'make auto sidemargins false and create a 0 sidemargin... doesn't work automatically like y, has to be deliberate turn off and on in addition to false and 0
            GraphObject.AxisX.WholeRange.AutoSideMargins = 0
            GraphObject.AxisX.WholeRange.SideMarginsValue = 0
            If Not Double.IsNaN(MinXValue) Then GraphObject.AxisX.WholeRange.MinValue = MinXValue
            If Not Double.IsNaN(MaxXValue) Then GraphObject.AxisX.WholeRange.MaxValue = MaxXValue
        End If
        If Not Double.IsNaN(MinYValue) Or Not Double.IsNaN(MaxYValue) Then
            'make auto sidemargins false and create a 0 sidemargin... doesn't work automatically like y, has to be deliberate turn off and on in addition to false and 0
            GraphObject.AxisY.WholeRange.AutoSideMargins = 0
            GraphObject.AxisY.WholeRange.SideMarginsValue = 0
            If Not Double.IsNaN(MinYValue) Then GraphObject.AxisY.WholeRange.MinValue = MinYValue
            If Not Double.IsNaN(MaxYValue) Then GraphObject.AxisY.WholeRange.MaxValue = MaxYValue
        End If
        If Not Double.IsNaN(MinY2Value) Or Not Double.IsNaN(MaxY2Value) Then
            'make auto sidemargins false and create a 0 sidemargin... doesn't work automatically like y, has to be deliberate turn off and on in addition to false and 0
            GraphObject.AxisY2.WholeRange.AutoSideMargins = 0
            GraphObject.AxisY2.WholeRange.SideMarginsValue = 0
            If Not Double.IsNaN(MinY2Value) Then GraphObject.AxisY2.WholeRange.MinValue = MinY2Value
            If Not Double.IsNaN(MaxY2Value) Then GraphObject.AxisY2.WholeRange.MaxValue = MaxY2Value
        End If
    End Sub

    Sub DrawCurveOnGraph(ByRef GraphObject As RENVEVIAGraph, ByVal curvetype As GlobalMod.curvefittypeEnums, ByVal NumConstants As Integer, ByVal LocalConst() As Single, ByRef xMax As Single, ByRef XMin As Single, ByRef NumPoints As Integer, Optional ByVal IsOverlay As Boolean = False, Optional ByVal EndOfCurve As Single = 0.0!, Optional ByVal SeriesName As String = "")
        GraphObject.DrawCurve(curvetype, NumConstants, LocalConst, xMax, XMin, NumPoints, IsOverlay, EndOfCurve, SeriesName)
    End Sub

    Sub DrawXYDataOnGraph(ByRef GraphObject As RENVEVIAGraph, ByVal RawData As CRawDataSet, Optional ByVal YColumn As Integer = 1, Optional ByVal IsOverlay As Boolean = False, Optional ByVal XFactor As Single = 1.0F, Optional ByVal YFactor As Single = 1.0F, Optional ByVal SeriesName As String = "")
        GraphObject.DrawXYData(RawData, YColumn, IsOverlay, XFactor, YFactor, SeriesName)
    End Sub


End Module
