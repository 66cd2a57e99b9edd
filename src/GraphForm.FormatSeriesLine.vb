' Styles DevExpress chart series as they are added to the graph, choosing colour, dash pattern,
' thickness and legend text from each series' Tag string and the current graph type.
' FormatSeriesLine handles ordinary line views and swift-plot views, taking a fallback colour from
' the chart palette at the series' position and passing it through GetColorforSeries. For tagged
' pump system curves, or graph type -1, when EnableMisaVoFeatures is set, it hands the series to
' SetSpecialFormat instead. SetSpecialFormat uses a fixed colour table from LoadSpecialFormats and
' per-pump keyword indexes held in PumpColorIndexes. It loads that table itself on first use, and
' alternates system-curve colours through the shared SystemPlotToggle.
Option Explicit On

Option Strict On
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts

Imports System.Web

Imports DevExpress.Utils.Frames
Imports DevExpress.XtraTab
Imports System.Data.OleDb
Imports System.Math
Imports DevExpress.Spreadsheet

Imports EGIS.ShapeFileLib
Imports EGIS.Controls
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors.Popup
Imports System.Windows.Forms.MenuItem
Imports DevExpress.XtraCharts.Native

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Formats one series. icount is used only to pick the palette fallback colour, so it must be a
    ''' valid index into the palette array fetched for the chart's series count, or the array access
    ''' throws.
    ''' </summary>
    Public Sub FormatSeriesLine(icount As Integer, dss As DevExpress.XtraCharts.Series)
        ' Line views get full marker and line styling here; every other view goes to the Else
        ' branch, which treats it as a SwiftPlotSeriesView.
        If TypeOf (dss.View) Is LineSeriesView Then

            Dim View1 As LineSeriesView = CType(dss.View, LineSeriesView)
            Dim entries() As PaletteEntry = GRA_Data.GetPaletteEntries(GRA_Data.Series.Count)
            Dim clr As Color
            ' The palette colour at icount is only a fallback. GetColorforSeries receives the tag,
            ' or an empty string when there is none, and returns the colour actually used.
            If IsNothing(dss.Tag) Then
                clr = GetColorforSeries("", entries(icount).Color)
            Else
                clr = GetColorforSeries(dss.Tag.ToString, entries(icount).Color)
            End If

            View1.Color = clr
            View1.LineMarkerOptions.Color = clr
            View1.LineMarkerOptions.BorderColor = clr
            View1.LineMarkerOptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
            View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
            View1.LineMarkerOptions.Kind = MarkerKind.Circle
            View1.LineMarkerOptions.Size = 6
            ' Marker colour, kind and size are set even though markers are hidden, so turning
            ' MarkerVisibility on later shows circles in the series colour.
            View1.MarkerVisibility = DevExpress.Utils.DefaultBoolean.False

            If IsNothing(dss.Tag) Then
            Else

                dss.LegendText = dss.Tag.ToString
                ' Tag matching is a case-insensitive substring test. For example, a tag such as
                ' "Max HGL" on a gradeline or profile graph with ShowAnimationUsing above zero
                ' becomes dashed, while untagged series keep the solid line set above.
                If ((dss.Tag.ToString.ToUpper.Contains("MIN") Or dss.Tag.ToString.ToUpper.Contains("MAX")) And (GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageGraphGradeline Or GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageGraphProfile) AndAlso GraphGraphset.ShowAnimationUsing > 0) Then
                    View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
                End If
                If (dss.Tag.ToString.ToUpper.Contains("100%") And GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve) Then
                    View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
                End If

            End If
            View1.LineStyle.Thickness = 2
        Else
            ' An untagged non-line series gets no styling at all and does not update lasttag. A
            ' tagged series goes to SetSpecialFormat when EnableMisaVoFeatures is on and the graph
            ' is a pump system curve or has type -1.
            If dss.Tag Is Nothing Then
            ElseIf GlobalMod.EnableMisaVoFeatures And (GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve Or GraphGraphset.GraphType = -1) Then
                SetSpecialFormat(dss)
            Else
                ' This cast throws InvalidCastException if the view is neither a line view nor a
                ' swift-plot view.
                Dim View1 As SwiftPlotSeriesView = CType(dss.View, SwiftPlotSeriesView)

                Dim entries() As PaletteEntry = GRA_Data.GetPaletteEntries(GRA_Data.Series.Count)
                Dim clr As Color
                If IsNothing(dss.Tag) Then
                    clr = GetColorforSeries("", entries(icount).Color)
                Else
                    clr = GetColorforSeries(dss.Tag.ToString, entries(icount).Color)
                End If
                View1.Color = clr
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                View1.LineStyle.Thickness = 2
                View1.Antialiasing = True

                If IsNothing(dss.Tag) Then
                Else
                    dss.LegendText = dss.Tag.ToString
                    ' With more than one scenario present, the MIN/MAX dashing is skipped, so min
                    ' and max series stay solid.
                    If ScenarioIDXsExisting.Count > 1 Then 'PWMODLIMIT
                        'do nothing
                    ElseIf ((dss.Tag.ToString.ToUpper.Contains("MIN") Or dss.Tag.ToString.ToUpper.Contains("MAX")) And (GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageGraphGradeline Or GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageGraphProfile) AndAlso GraphGraphset.ShowAnimationUsing > 0) Then
                        View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
                    End If
                    ' These pump-system-curve keyword checks run in order, and each later match
                    ' overwrites the colour. A tag containing both "BLEED OPEN" and "AOR"
                    ' therefore ends up dashed but red; "BLEED OPEN" is the only keyword here that
                    ' also changes the dash style.
                    If (dss.Tag.ToString.ToUpper.Contains("BLEED OPEN") And GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve) Then
                        View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
                        View1.Color = Color.Gray
                    End If
                    If (dss.Tag.ToString.ToUpper.Contains("BLEED OPERATION") And GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve) Then
                        View1.Color = Color.Blue
                    End If
                    If (dss.Tag.ToString.ToUpper.Contains("DISCHARGE OPERATION") And GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve) Then
                        View1.Color = Color.Green
                    End If
                    If (dss.Tag.ToString.ToUpper.Contains("AOR") And GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve) Then
                        View1.Color = Color.Red
                    End If
                    If (dss.Tag.ToString.ToUpper.Contains("POR") And GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusagePumpSystemCurve) Then
                        View1.Color = Color.Blue
                    End If

                End If
            End If

            ' lasttag changes only for tagged non-line series, including those styled by
            ' SetSpecialFormat; line views never change it.
            If IsNothing(dss.Tag) Then
            Else
                lasttag = dss.Tag.ToString
            End If
        End If

    End Sub


    ''' <summary>
    ''' The outer key is the part of a tag before its last " - ", or an empty string for the default
    ''' set. Each inner list maps upper-case keywords to SpecialFormats keys, which SetSpecialFormat
    ''' uses to pick a pump's colour.
    ''' </summary>
    Friend Property PumpColorIndexes As SortedList(Of String, SortedList(Of String, Integer))
        Get
            Return Me._PumpColorIndexes
        End Get
        Set(ByVal value As SortedList(Of String, SortedList(Of String, Integer)))
            Me._PumpColorIndexes = value
        End Set
    End Property
    ''' <summary>
    ''' Fills SpecialFormats with fixed colours under integer keys 1 to 16. SetSpecialFormat looks
    ''' colours up by these keys, so any key it reads must be among them.
    ''' </summary>
    Public Sub LoadSpecialFormats()
        ' Clearing first lets the table be reloaded without adding keys that already exist.
        SpecialFormats.Clear()

        SpecialFormats.Add(1, Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(62, Byte), Integer)))
        SpecialFormats.Add(2, Color.FromArgb(CType(CType(144, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(135, Byte), Integer)))
        SpecialFormats.Add(3, Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(199, Byte), Integer)))
        SpecialFormats.Add(4, Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(58, Byte), Integer)))
        SpecialFormats.Add(5, Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(209, Byte), Integer)))
        SpecialFormats.Add(6, Color.FromArgb(CType(CType(161, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(48, Byte), Integer)))
        SpecialFormats.Add(7, Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(246, Byte), Integer)))
        SpecialFormats.Add(8, Color.FromArgb(CType(CType(79, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(43, Byte), Integer)))

        SpecialFormats.Add(9, Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(134, Byte), Integer)))
        SpecialFormats.Add(10, Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(37, Byte), Integer)))

        SpecialFormats.Add(11, Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(42, Byte), Integer), CType(CType(134, Byte), Integer)))
        SpecialFormats.Add(12, Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(120, Byte), Integer)))

        SpecialFormats.Add(13, Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(120, Byte), Integer)))
        SpecialFormats.Add(14, Color.FromArgb(CType(CType(105, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(70, Byte), Integer)))

        SpecialFormats.Add(15, Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(39, Byte), Integer)))
        SpecialFormats.Add(16, Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(147, Byte), Integer)))

    End Sub


    ''' <summary>
    ''' Expects a non-null Tag and a SwiftPlotSeriesView, as the FormatSeriesLine branch that calls
    ''' it guarantees.
    ''' </summary>
    Public Sub SetSpecialFormat(ByRef dss As DevExpress.XtraCharts.Series)
        If SpecialFormats.Count = 0 Then LoadSpecialFormats() 'doesn't seem like a sensible place to have a latent action here

        Dim ptypei As Integer
        Dim key As String
        Dim View1 As SwiftPlotSeriesView = CType(dss.View, SwiftPlotSeriesView)
        View1.Antialiasing = True

        dss.LegendText = dss.Tag.ToString
        Dim curve = dss.Tag.ToString
        ' Only the text from the last hyphen onward is matched, hyphen included. For example,
        ' "Pump 2 - Corrected" becomes "- Corrected", so words in the pump name don't trigger
        ' curve styles.
        If curve.Contains("-") Then curve = curve.Substring(curve.LastIndexOf("-"))

        ' ptypei of -1 means no pump colour was found. The key 2 colour, thickness 2 and
        ' DashDotDot are defaults that stay unless a keyword check below changes them.
        ptypei = -1
            dss.View.Color = SpecialFormats.Item(2)
            View1.LineStyle.Thickness = 2
            View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.DashDotDot
            Dim descriptor As String  ' used only when GraphTyoe = formusagePumpSystemCurves to extract part before the " - " hyphen
            Dim attrib As String   'part of tag befire the - hyphen
            Dim kindsIndex As SortedList(Of String, Integer)
            ' Any failure in this lookup, such as no PumpColorIndexes entry for the prefix or the
            ' property being unset, is swallowed and leaves ptypei at -1.
            Try
                If GraphGraphset.GraphType = -1 Then
                    attrib = dss.Tag.ToString
                    If attrib Is Nothing Then attrib = ""
                    descriptor = ""
                    If attrib.Contains(" - ") Then
                        ' For graph type -1, the keyword list is chosen by the tag prefix before
                        ' the last " - "; for example, "Pump A - Efficiency" uses
                        ' PumpColorIndexes("Pump A"). Other graph types always use the "" list.
                        kindsIndex = PumpColorIndexes(attrib.Substring(0, attrib.LastIndexOf(" - ")))
                        attrib = attrib.Substring(attrib.LastIndexOf(" - "))
                    Else
                        kindsIndex = PumpColorIndexes("")
                    End If

                Else
                    kindsIndex = PumpColorIndexes("")
                End If
                For Each key In kindsIndex.Keys
                    ' The first key found in the upper-cased curve text wins, in the list's sorted
                    ' key order; keys not in upper case never match.
                    If curve.ToUpper.Contains(key) Then
                        ptypei = kindsIndex.Item(key)
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Only the first matching branch in this chain applies, and "100%" and "MIN" just
            ' restate the defaults. "CORRECTED" and "EFFICIENCY" need a pump colour found above,
            ' and that ptypei must be one of the loaded keys 1 to 16. A "Corrected" curve with no
            ' pump colour keeps the defaults, since "CORRECTED" does not contain "CORRECTION".
            If curve.ToUpper.Contains("100%") Then ' this is a system curve, I think in the "100% Pumped Operation"
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.DashDotDot
                View1.LineStyle.Thickness = 2
                dss.View.Color = SpecialFormats.Item(2)
            ElseIf curve.ToUpper.Contains("MIN") Then ' this is a system curve, I think in the "100% Pumped Operation"
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.DashDotDot
                View1.LineStyle.Thickness = 2
                dss.View.Color = SpecialFormats.Item(2)
            ElseIf curve.ToUpper.Contains("CORRECTED") And ptypei > 0 Then ' this is a pump curve, corrected to current speed
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                View1.LineStyle.Thickness = 3
                dss.View.Color = SpecialFormats.Item(ptypei)
            ElseIf curve.ToUpper.Contains("EFFICIENCY") And ptypei > 0 Then ' this is a pump curve, corrected to current speed
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.DashDot
                View1.LineStyle.Thickness = 2
                dss.View.Color = SpecialFormats.Item(ptypei)
            ElseIf curve.ToUpper.Contains("CORRECTION") Then ' key curve, crossing minimum flow of one pump to avoid bocking flow, Introduction of additional pump to get to a new system flow, maybe with efficiency fringe
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                View1.LineStyle.Thickness = 2
                dss.View.Color = SpecialFormats.Item(1)
            End If
            ' These checks are independent of the chain above and of each other, so later matches
            ' override earlier styling. For example, curve text containing both "AOR" and "SYSTEM"
            ' ends solid, thickness 3, in a system colour.
            If curve.ToUpper.Contains("AOR") Then
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
                View1.LineStyle.Thickness = 2
                View1.Color = SpecialFormats.Item(4)
                dss.View.Color = SpecialFormats.Item(4)
            End If
            If curve.ToUpper.Contains("POR") Then
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
                View1.LineStyle.Thickness = 2
                View1.Color = SpecialFormats.Item(6)
                dss.View.Color = SpecialFormats.Item(6)
            End If
            If curve.ToUpper.Contains("SYSTEM") Then
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                View1.LineStyle.Thickness = 3
                ' SystemPlotToggle flips between 0 and 1 on each system curve, so successive
                ' system curves take keys 4 and 5 in turn. It keeps its value between calls, so
                ' the starting colour depends on how many system curves were styled before.
                View1.Color = SpecialFormats.Item(4 + SystemPlotToggle)
                If SystemPlotToggle = 0 Then
                    SystemPlotToggle = 1
                Else
                    SystemPlotToggle = 0
                End If
            End If
            ' Composite curves always end with key 7, overriding any AOR, POR or SYSTEM colour set
            ' above.
            If curve.ToUpper.Contains("COMPOSITE") Then
                View1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Solid
                View1.LineStyle.Thickness = 3
                View1.Color = SpecialFormats.Item(7)
            End If
    End Sub
End Class
