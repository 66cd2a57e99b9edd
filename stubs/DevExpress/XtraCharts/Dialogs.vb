' Stand-in for DevExpress XtraCharts (namespaces DevExpress.XtraCharts.Wizard and .Designer): the
' Chart Wizard and the Chart Designer. Both are plain dialogs that let the user restyle a chart: one
' tab per wizard page, each listing the chart parts of that page with a property grid; edits show on
' the chart at once.

Namespace DevExpress.XtraCharts

    ''' <summary>The restyling dialog shared by the wizard and the designer.</summary>
    Friend Class ChartEditorForm
        Inherits Form

        Friend Sub New(ByVal caption As String, ByVal pages As IEnumerable(Of DevExpress.XtraCharts.Wizard.WizardPage))
            Text = caption
            StartPosition = FormStartPosition.CenterParent
            Size = New Size(720, 520)
            MinimizeBox = False
            ShowInTaskbar = False
            Dim tabs As New TabControl With {.Dock = DockStyle.Fill}
            For Each page In pages
                Dim tp As New TabPage(page.Text)
                Dim grid As New PropertyGrid With {.Dock = DockStyle.Fill, .ToolbarVisible = False, .HelpVisible = True}
                Dim list As New ListBox With {.Dock = DockStyle.Left, .Width = 180, .IntegralHeight = False}
                Dim parts = page.Parts()
                For Each p In parts
                    list.Items.Add(p.Key)
                Next
                AddHandler list.SelectedIndexChanged, Sub() grid.SelectedObject = If(list.SelectedIndex < 0, Nothing, parts(list.SelectedIndex).Value)
                AddHandler grid.PropertyValueChanged, Sub() page.Chart.Invalidate()
                tp.Controls.Add(grid)
                tp.Controls.Add(list)
                If list.Items.Count > 0 Then list.SelectedIndex = 0
                tabs.TabPages.Add(tp)
            Next
            Dim bottom As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
            ' Accept and cancel are both this one Close button, and every edit is applied to the
            ' chart as it is made, so closing always keeps the changes; the DevExpress Chart
            ' Wizard and Chart Designer, unlike this stub, offer a Cancel button.
            Dim ok As New Button With {.Text = "Close", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Right Or AnchorStyles.Top, .Size = New Size(88, 26)}
            ok.Location = New Point(bottom.Width - ok.Width - 10, 7)
            bottom.Controls.Add(ok)
            AcceptButton = ok
            CancelButton = ok
            Controls.Add(tabs)
            Controls.Add(bottom)
        End Sub
    End Class

    ''' <summary>A chart setting offered by the dialogs that is not a chart element of its own.</summary>
    Friend Class ChartAppearanceSettings
        Private ReadOnly _chart As ChartControl

        Friend Sub New(ByVal chart As ChartControl)
            _chart = chart
        End Sub

        Public Property PaletteName As String
            Get
                Return _chart.PaletteName
            End Get
            Set(ByVal value As String)
                _chart.PaletteName = value
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _chart.BackColor
            End Get
            Set(ByVal value As Color)
                _chart.BackColor = value
            End Set
        End Property

        Public Property CrosshairEnabled As DevExpress.Utils.DefaultBoolean
            Get
                Return _chart.CrosshairEnabled
            End Get
            Set(ByVal value As DevExpress.Utils.DefaultBoolean)
                _chart.CrosshairEnabled = value
            End Set
        End Property
    End Class

    ''' <summary>The view type of one series, changeable in the dialogs.</summary>
    Friend Class SeriesTypeSettings
        Private ReadOnly _series As Series

        Friend Sub New(ByVal series As Series)
            _series = series
        End Sub

        Public Property ViewType As ViewType
            Get
                Return _series.View.Kind
            End Get
            Set(ByVal value As ViewType)
                If value <> _series.View.Kind Then _series.ChangeView(value)
            End Set
        End Property
    End Class

    Friend Module ChartEditorParts
        Friend Function SeriesName(ByVal s As Series, ByVal i As Integer) As String
            Return If(String.IsNullOrEmpty(s.Name), "Series " & (i + 1), s.Name)
        End Function

        Friend Function AxesOf(ByVal chart As ChartControl) As List(Of KeyValuePair(Of String, Object))
            Dim l As New List(Of KeyValuePair(Of String, Object))
            Dim d = TryCast(chart.Diagram, XYDiagram2D)
            If d Is Nothing Then Return l
            For Each a In d.AllAxes()
                l.Add(New KeyValuePair(Of String, Object)(If(a.Name.Length = 0, "Axis", a.Name), a))
            Next
            Return l
        End Function
    End Module

End Namespace

Namespace DevExpress.XtraCharts.Wizard

    ''' <summary>One page of the wizard: a named set of chart parts to edit.</summary>
    Public Class WizardPage
        Private ReadOnly _text As String
        Private ReadOnly _parts As Func(Of List(Of KeyValuePair(Of String, Object)))
        Friend ReadOnly Chart As ChartControl

        Friend Sub New(ByVal chart As ChartControl, ByVal text As String, ByVal parts As Func(Of List(Of KeyValuePair(Of String, Object))))
            Me.Chart = chart
            _text = text
            _parts = parts
        End Sub

        Friend ReadOnly Property Text As String
            Get
                Return _text
            End Get
        End Property

        Friend Function Parts() As List(Of KeyValuePair(Of String, Object))
            Return _parts()
        End Function
    End Class

    ''' <summary>A group of wizard pages; pages can be taken out before the wizard is shown.</summary>
    Public Class WizardGroup
        Private ReadOnly _text As String
        Private ReadOnly _pages As New List(Of WizardPage)

        Friend Sub New(ByVal text As String, ByVal pages As IEnumerable(Of WizardPage))
            _text = text
            _pages.AddRange(pages)
        End Sub

        Friend ReadOnly Property Text As String
            Get
                Return _text
            End Get
        End Property

        Public ReadOnly Property Pages As IList(Of WizardPage)
            Get
                Return _pages.AsReadOnly()
            End Get
        End Property

        Public Sub UnregisterPage(ByVal page As WizardPage)
            _pages.Remove(page)
        End Sub
    End Class

    ''' <summary>The Chart Wizard: pages of chart settings grouped into Construction and Presentation.</summary>
    Public Class ChartWizard
        Private ReadOnly _chart As ChartControl
        Private ReadOnly _groups As New List(Of WizardGroup)

        Public Sub New(ByVal chart As Object)
            _chart = TryCast(chart, ChartControl)
            If _chart Is Nothing Then Throw New ArgumentException("The chart wizard needs a ChartControl.", NameOf(chart))
            Dim c = _chart
            _groups.Add(New WizardGroup("Construction", {
                New WizardPage(c, "Chart Type", Function() c.Series.Cast(Of Series)().Select(Function(s, i) New KeyValuePair(Of String, Object)(SeriesName(s, i), New SeriesTypeSettings(s))).ToList()),
                New WizardPage(c, "Appearance", Function() New List(Of KeyValuePair(Of String, Object)) From {New KeyValuePair(Of String, Object)("Chart", New ChartAppearanceSettings(c))}),
                New WizardPage(c, "Series", Function() c.Series.Cast(Of Series)().Select(Function(s, i) New KeyValuePair(Of String, Object)(SeriesName(s, i), CObj(s))).ToList()),
                New WizardPage(c, "Data", Function() c.Series.Cast(Of Series)().Select(Function(s, i) New KeyValuePair(Of String, Object)(SeriesName(s, i), CObj(s.View))).ToList()),
                New WizardPage(c, "Chart", Function() New List(Of KeyValuePair(Of String, Object)) From {
                    New KeyValuePair(Of String, Object)("Legend", c.Legend),
                    New KeyValuePair(Of String, Object)("Border", c.BorderOptions)})}))
            _groups.Add(New WizardGroup("Presentation", {
                New WizardPage(c, "Axes", Function() AxesOf(c)),
                New WizardPage(c, "Chart Titles", Function() c.Titles.Cast(Of ChartTitle)().Select(Function(t, i) New KeyValuePair(Of String, Object)("Title " & (i + 1), CObj(t))).ToList()),
                New WizardPage(c, "Legend", Function() New List(Of KeyValuePair(Of String, Object)) From {New KeyValuePair(Of String, Object)("Legend", c.Legend)}),
                New WizardPage(c, "Annotations", Function() c.AnnotationRepository.All().Select(Function(a, i) New KeyValuePair(Of String, Object)(If(a.Name.Length = 0, "Annotation " & (i + 1), a.Name), CObj(a))).ToList())}))
        End Sub

        Public ReadOnly Property Groups As IList(Of WizardGroup)
            Get
                Return _groups.AsReadOnly()
            End Get
        End Property

        ''' <summary>Shows the pages still registered, in order; edits apply to the chart as they are made.</summary>
        Public Function ShowDialog() As DialogResult
            Using f As New ChartEditorForm("Chart Wizard", _groups.SelectMany(Function(g) g.Pages))
                Return f.ShowDialog(_chart.FindForm())
            End Using
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraCharts.Designer

    ''' <summary>The Chart Designer: every chart part (series, views, axes, titles, legend, annotations) on one dialog.</summary>
    Public Class ChartDesigner
        Private ReadOnly _chart As ChartControl

        Public Sub New(ByVal chart As Object)
            _chart = TryCast(chart, ChartControl)
            If _chart Is Nothing Then Throw New ArgumentException("The chart designer needs a ChartControl.", NameOf(chart))
        End Sub

        Public Function ShowDialog() As DialogResult
            Dim c = _chart
            Dim pages As New List(Of DevExpress.XtraCharts.Wizard.WizardPage) From {
                New DevExpress.XtraCharts.Wizard.WizardPage(c, "Chart", Function() New List(Of KeyValuePair(Of String, Object)) From {
                    New KeyValuePair(Of String, Object)("Appearance", New ChartAppearanceSettings(c)),
                    New KeyValuePair(Of String, Object)("Legend", c.Legend),
                    New KeyValuePair(Of String, Object)("Border", c.BorderOptions)}),
                New DevExpress.XtraCharts.Wizard.WizardPage(c, "Series", Function()
                                                                             Dim l As New List(Of KeyValuePair(Of String, Object))
                                                                             For i As Integer = 0 To c.Series.Count - 1
                                                                                 l.Add(New KeyValuePair(Of String, Object)(SeriesName(c.Series(i), i), c.Series(i)))
                                                                                 l.Add(New KeyValuePair(Of String, Object)(SeriesName(c.Series(i), i) & " - view", c.Series(i).View))
                                                                             Next
                                                                             Return l
                                                                         End Function),
                New DevExpress.XtraCharts.Wizard.WizardPage(c, "Axes", Function() AxesOf(c)),
                New DevExpress.XtraCharts.Wizard.WizardPage(c, "Titles", Function() c.Titles.Cast(Of ChartTitle)().Select(Function(t, i) New KeyValuePair(Of String, Object)("Title " & (i + 1), CObj(t))).ToList()),
                New DevExpress.XtraCharts.Wizard.WizardPage(c, "Annotations", Function() c.AnnotationRepository.All().Select(Function(a, i) New KeyValuePair(Of String, Object)(If(a.Name.Length = 0, "Annotation " & (i + 1), a.Name), CObj(a))).ToList())}
            Using f As New ChartEditorForm("Chart Designer", pages)
                Return f.ShowDialog(c.FindForm())
            End Using
        End Function
    End Class

End Namespace
