' A dialog that edits one series at a time on a chart it is given. SetSeries fills the list from
' the chart, and each change of selection calls LoadSeries to copy that series' view settings into
' the controls. ApplySeries writes the controls back to the same series. SeriesColor holds the
' colour between the colour button and ApplySeries. Loading is True while LoadSeries runs, so
' selection events are ignored during that time.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts

''' <summary>
''' The series format dialog of the graph window: picks one series of the chart given to SetSeries
''' and sets its colour, line style and thickness and its markers (shown or not, kind and size).
''' Apply changes the chart at once; OK applies and closes; Cancel leaves what was not applied.
''' </summary>
Partial Friend Class GraphFmtSeries
    Inherits System.Windows.Forms.Form

    Private Chart As ChartControl
    Private Loading As Boolean
    ''' <summary>
    ''' This is the colour picked but not yet applied. LoadSeries overwrites it, so a colour chosen
    ''' and then left behind by selecting another series is lost.
    ''' </summary>
    Private SeriesColor As Color

    ''' <summary>
    ''' Gives the dialog the chart whose series it formats and lists them; the first is selected.
    ''' </summary>
    Friend Sub SetSeries(ByVal GraphChart As ChartControl)
        Chart = GraphChart
        LST_Series.Items.Clear()
        If Chart Is Nothing Then Exit Sub
        ' List positions match Chart.Series indexes one for one, and SelectedSeries depends on
        ' that.
        For i As Integer = 0 To Chart.Series.Count - 1
            LST_Series.Items.Add(Chart.Series(i).LegendText)
        Next
        ' Setting the index raises SelectedIndexChanged, which loads the first series. If this
        ' runs before Load, the combo boxes are still empty, so Load calls LoadSeries again.
        If LST_Series.Items.Count > 0 Then LST_Series.SelectedIndex = 0
    End Sub

    Private Sub GraphFmtSeries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        CBO_LineStyle.Items.Clear()
        ' Only these five dash styles are offered.
        For Each d As DashStyle In New DashStyle() {DashStyle.Solid, DashStyle.Dash, DashStyle.Dot, DashStyle.DashDot, DashStyle.DashDotDot}
            CBO_LineStyle.Items.Add(d)
        Next
        CBO_MarkerKind.Items.Clear()
        For Each k As MarkerKind In [Enum].GetValues(GetType(MarkerKind))
            CBO_MarkerKind.Items.Add(k)
        Next
        LoadSeries()
    End Sub

    ''' <summary>The series selected in the list; Nothing when none is.</summary>
    Private ReadOnly Property SelectedSeries As Series
        Get
            If Chart Is Nothing Then Return Nothing
            ' The list was filled when SetSeries ran, so the index is checked against the chart's
            ' current series count.
            If LST_Series.SelectedIndex < 0 Or LST_Series.SelectedIndex >= Chart.Series.Count Then Return Nothing
            Return Chart.Series(LST_Series.SelectedIndex)
        End Get
    End Property

    Private Function SeriesLineStyle(ByVal s As Series) As LineStyle
        If TypeOf s.View Is LineSeriesView Then Return CType(s.View, LineSeriesView).LineStyle
        If TypeOf s.View Is SwiftPlotSeriesView Then Return CType(s.View, SwiftPlotSeriesView).LineStyle
        ' Views without a line style give Nothing, and LoadSeries then disables the style and
        ' thickness controls.
        Return Nothing
    End Function

    Private Function SeriesMarker(ByVal s As Series) As Marker
        If TypeOf s.View Is PointSeriesView Then Return CType(s.View, PointSeriesView).PointMarkerOptions
        Return Nothing
    End Function

    ''' <summary>Shows the settings of the selected series; what its view lacks is disabled.</summary>
    Private Sub LoadSeries()
        Dim s As Series = SelectedSeries
        Dim ls As LineStyle
        Dim mk As Marker

        Loading = True
        Try
            GRP_Format.Enabled = (s IsNot Nothing)
            BTN_Apply.Enabled = (s IsNot Nothing)
            If s Is Nothing Then Exit Sub

            SeriesColor = s.View.Color
            ' An empty colour cannot be shown, so the panel falls back to the control background.
            PNL_Color.BackColor = If(SeriesColor.IsEmpty, SystemColors.Control, SeriesColor)

            ls = SeriesLineStyle(s)
            CBO_LineStyle.Enabled = (ls IsNot Nothing)
            NUD_Thickness.Enabled = (ls IsNot Nothing)
            If ls IsNot Nothing Then
                CBO_LineStyle.SelectedItem = ls.DashStyle
                ' The value is clamped, because NumericUpDown throws outside its range. For
                ' example, with a range of 1 to 10, a thickness of 14 shows as 10.
                NUD_Thickness.Value = Math.Max(NUD_Thickness.Minimum, Math.Min(NUD_Thickness.Maximum, ls.Thickness))
            End If

            mk = SeriesMarker(s)
            ' Only a line view has a marker visibility switch. For other views the box just
            ' reports whether a marker exists.
            CHK_Markers.Enabled = (TypeOf s.View Is LineSeriesView)
            If TypeOf s.View Is LineSeriesView Then
                CHK_Markers.Checked = (CType(s.View, LineSeriesView).MarkerVisibility = DevExpress.Utils.DefaultBoolean.True)
            Else
                CHK_Markers.Checked = (mk IsNot Nothing)
            End If
            CBO_MarkerKind.Enabled = (mk IsNot Nothing)
            NUD_MarkerSize.Enabled = (mk IsNot Nothing)
            If mk IsNot Nothing Then
                CBO_MarkerKind.SelectedItem = mk.Kind
                NUD_MarkerSize.Value = Math.Max(NUD_MarkerSize.Minimum, Math.Min(NUD_MarkerSize.Maximum, mk.Size))
            End If
        Finally
            Loading = False
        End Try
    End Sub

    ''' <summary>Puts the settings shown on the selected series and redraws the chart.</summary>
    Private Sub ApplySeries()
        Dim s As Series = SelectedSeries
        Dim ls As LineStyle
        Dim mk As Marker

        If s Is Nothing Then Exit Sub

        ' The colour is written even when it was not changed. An empty colour is written back as
        ' empty.
        s.View.Color = SeriesColor
        ls = SeriesLineStyle(s)
        If ls IsNot Nothing Then
            ' With no dash style selected, the series keeps its current one.
            If CBO_LineStyle.SelectedItem IsNot Nothing Then ls.DashStyle = CType(CBO_LineStyle.SelectedItem, DashStyle)
            ls.Thickness = CInt(NUD_Thickness.Value)
        End If
        If TypeOf s.View Is LineSeriesView Then
            If CHK_Markers.Checked Then
                ' Only True or False is ever written, so a series whose visibility was Default
                ' becomes explicit after Apply.
                CType(s.View, LineSeriesView).MarkerVisibility = DevExpress.Utils.DefaultBoolean.True
            Else
                CType(s.View, LineSeriesView).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
            End If
        End If
        mk = SeriesMarker(s)
        If mk IsNot Nothing Then
            ' A marker given its own colour takes the new series colour with it.
            If Not mk.Color.IsEmpty Then mk.Color = SeriesColor
            ' An empty border colour stays empty. Only a border that already has its own colour
            ' follows the series colour.
            If Not mk.BorderColor.IsEmpty Then mk.BorderColor = SeriesColor
            If CBO_MarkerKind.SelectedItem IsNot Nothing Then mk.Kind = CType(CBO_MarkerKind.SelectedItem, MarkerKind)
            mk.Size = CInt(NUD_MarkerSize.Value)
        End If
        ' Refresh is called so the changed view is redrawn at once.
        Chart.Refresh()
    End Sub

    Private Sub LST_Series_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_Series.SelectedIndexChanged
        If Loading Then Exit Sub
        LoadSeries()
    End Sub

    Private Sub BTN_Color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Color.Click
        Using dlg As New ColorDialog
            dlg.FullOpen = True
            ' With an empty series colour, the dialog opens on its own default colour.
            If Not SeriesColor.IsEmpty Then dlg.Color = SeriesColor
            ' A cancelled pick leaves SeriesColor and the panel unchanged.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            SeriesColor = dlg.Color
            PNL_Color.BackColor = SeriesColor
        End Using
    End Sub

    Private Sub BTN_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Apply.Click
        ApplySeries()
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        ' The settings are applied before the dialog closes, so OK does the same as Apply followed
        ' by closing.
        ApplySeries()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
