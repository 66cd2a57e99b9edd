Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts

''' <summary>
''' The graph formatting panel of the Graphs side page (also shown as a dialog from the menus).
''' It shows the titles, legend and series of the graph in focus (FORMGraphChild) and applies
''' changes to it. Picking a series flashes it on the graph for a moment.
''' </summary>
Partial Friend Class GraphFormattingForm
    Inherits System.Windows.Forms.Form

    Private Loading As Boolean
    Private HighlitSeries As Series
    Private HighlitColor As Color
    Private HighlitTicks As Integer

    Private ReadOnly Property Chart As ChartControl
        Get
            If FORMGraphChild Is Nothing OrElse FORMGraphChild.IsDisposed Then Return Nothing
            Return FORMGraphChild.GRA_Data
        End Get
    End Property

    Private Sub GraphFormattingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        reInit()
    End Sub

    ''' <summary>
    ''' Reloads the panel from the graph in focus.
    ''' </summary>
    Friend Sub reInit()
        Dim ch As ChartControl = Chart

        TimHighliteStop()
        Loading = True
        Try
            lblStacked.Visible = (lblStacked.Tag IsNot Nothing AndAlso CBool(lblStacked.Tag))
            LST_Series.Items.Clear()
            If ch Is Nothing Then
                TXT_Title.Text = ""
                TXT_XAxisTitle.Text = ""
                TXT_YAxisTitle.Text = ""
                CHK_Legend.Checked = False
                Me.Enabled = False
                Exit Sub
            End If
            Me.Enabled = True

            If ch.Titles.Count > 0 Then TXT_Title.Text = ch.Titles(0).Text Else TXT_Title.Text = ""
            If TypeOf ch.Diagram Is XYDiagram Then
                With CType(ch.Diagram, XYDiagram)
                    TXT_XAxisTitle.Text = .AxisX.Title.Text
                    TXT_YAxisTitle.Text = .AxisY.Title.Text
                End With
            End If
            CHK_Legend.Checked = (ch.Legend.Visibility <> DevExpress.Utils.DefaultBoolean.False)
            For i As Integer = 0 To ch.Series.Count - 1
                ' A series is known by the text of its legend entry (the graph's series carry no name).
                LST_Series.Items.Add(If(String.IsNullOrEmpty(ch.Series(i).LegendText), ch.Series(i).Name, ch.Series(i).LegendText))
            Next
        Finally
            Loading = False
        End Try
    End Sub

    ''' <summary>Escape closes the window when it is shown as a dialog.</summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape AndAlso Me.Modal Then
            Me.Close()
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>Reloads the panel after the graph list changed.</summary>
    Friend Sub reInitAll()
        reInit()
    End Sub

    ''' <summary>Fits the controls to the width of the panel.</summary>
    Friend Sub ResizeMe()
        Dim w As Integer = Math.Max(120, Me.ClientSize.Width - 16)
        For Each c As Control In New Control() {lblStacked, TXT_Title, TXT_XAxisTitle, TXT_YAxisTitle, LST_Series}
            c.Width = w
        Next
    End Sub

    Private Sub GraphFormattingForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeMe()
    End Sub

    Private Sub BTN_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Apply.Click
        Dim ch As ChartControl = Chart
        If ch Is Nothing Then Exit Sub

        TimHighliteStop()
        If ch.Titles.Count = 0 Then
            If TXT_Title.Text.Trim.Length > 0 Then
                Dim t As New ChartTitle
                t.Text = TXT_Title.Text.Trim
                ch.Titles.Add(t)
            End If
        Else
            ch.Titles(0).Text = TXT_Title.Text.Trim
        End If
        If TypeOf ch.Diagram Is XYDiagram Then
            With CType(ch.Diagram, XYDiagram)
                .AxisX.Title.Text = TXT_XAxisTitle.Text.Trim
                .AxisY.Title.Text = TXT_YAxisTitle.Text.Trim
            End With
        End If
        If CHK_Legend.Checked Then
            ch.Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
        Else
            ch.Legend.Visibility = DevExpress.Utils.DefaultBoolean.False
        End If
        If LST_Series.SelectedIndex >= 0 AndAlso LST_Series.SelectedIndex < ch.Series.Count Then
            Dim s As Series = ch.Series(LST_Series.SelectedIndex)
            If TypeOf s.View Is LineSeriesView Then CType(s.View, LineSeriesView).LineStyle.Thickness = CInt(NUD_Thickness.Value)
        End If
        ch.Refresh()
    End Sub

    Private Sub LST_Series_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_Series.SelectedIndexChanged
        Dim ch As ChartControl = Chart
        If Loading Or ch Is Nothing Then Exit Sub
        If LST_Series.SelectedIndex < 0 Or LST_Series.SelectedIndex >= ch.Series.Count Then Exit Sub

        Dim s As Series = ch.Series(LST_Series.SelectedIndex)
        If TypeOf s.View Is LineSeriesView Then
            NUD_Thickness.Value = Math.Max(NUD_Thickness.Minimum, Math.Min(NUD_Thickness.Maximum, CType(s.View, LineSeriesView).LineStyle.Thickness))
        End If

        ' Flash the series so the user sees which one it is.
        TimHighliteStop()
        HighlitSeries = s
        HighlitColor = s.View.Color
        HighlitTicks = 0
        TimHighlite.Enabled = True
    End Sub

    Private Sub TimHighlite_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimHighlite.Tick
        If HighlitSeries Is Nothing Then
            TimHighlite.Enabled = False
            Exit Sub
        End If
        HighlitTicks += 1
        If HighlitTicks Mod 2 = 1 Then
            HighlitSeries.View.Color = Color.Yellow
        Else
            HighlitSeries.View.Color = HighlitColor
        End If
        If HighlitTicks >= 6 Then TimHighliteStop()
    End Sub

    ''' <summary>
    ''' Stops the flashing of a series and gives it back its colour; called before the graph in
    ''' focus changes.
    ''' </summary>
    Friend Sub TimHighliteStop()
        TimHighlite.Enabled = False
        If HighlitSeries IsNot Nothing Then
            Try
                HighlitSeries.View.Color = HighlitColor
            Catch ex As Exception
            End Try
            HighlitSeries = Nothing
        End If
    End Sub

    Private Sub BTN_SeriesColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SeriesColor.Click
        Dim ch As ChartControl = Chart
        If ch Is Nothing Then Exit Sub
        If LST_Series.SelectedIndex < 0 Or LST_Series.SelectedIndex >= ch.Series.Count Then Exit Sub

        TimHighliteStop()
        Dim s As Series = ch.Series(LST_Series.SelectedIndex)
        Using dlg As New ColorDialog
            dlg.Color = s.View.Color
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            s.View.Color = dlg.Color
        End Using
        ch.Refresh()
    End Sub

End Class
