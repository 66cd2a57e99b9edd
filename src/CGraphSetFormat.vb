Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts

''' <summary>
''' The format of a graph: the header and axis titles, the auto-scale choices and the text
''' annotations placed on the chart. SetProperties takes them from a graph window (or reads them
''' back from the text GetProperties wrote), ApplyProperties puts them on a graph window. A
''' multi-graph layout keeps the format of each of its graphs in FormatChildList; the Keep*,
''' Prev* and New* fields carry titles and units across a regeneration of those graphs.
''' </summary>
Friend Class CGraphSetFormat

    Private Const FieldSep As String = "|"
    Private Const ListSep As String = "^"

    Friend GraphFormatIndex As Integer
    Friend AutoScaleX As Boolean = True
    Friend AutoScaleY As Boolean = True
    Friend AutoScaleY2 As Boolean = True
    Friend HeaderText As String = ""
    Friend XTitle As String = ""
    Friend YTitle As String = ""
    Friend Y2Title As String = ""
    Friend Annotations As New List(Of Annotation)
    Friend FormatChildList As New List(Of CGraphSetFormat)

    '   -- Used while a multi-graph layout is regenerated --
    Friend KeepHeader As String = ""
    Friend KeepX As String = ""
    Friend KeepY As String = ""
    Friend KeepY2 As String = ""
    Friend PrevGraphType As Integer
    Friend PrevXUnits As String = ""
    Friend PrevYUnits As String = ""
    Friend PrevY2Units As String = ""
    Friend PrevXParm As String = ""
    Friend PrevYParm As String = ""
    Friend PrevY2Parm As String = ""
    Friend NewXUnits As String = ""
    Friend NewYUnits As String = ""
    Friend NewY2Units As String = ""
    Friend NewXParm As String = ""
    Friend NewYParm As String = ""
    Friend NewY2Parm As String = ""

    ''' <summary>
    ''' A text annotation of a graph: its text, where it points (axis values) and its look.
    ''' New Annotation("") gives the default look; otherwise the text of GetProperties.
    ''' </summary>
    Friend Class Annotation
        Friend Name As String = ""
        Friend Text As String = ""
        Friend AnchorX As Double
        Friend AnchorY As Double
        Friend ShapeKind As ShapeKind = ShapeKind.Rectangle
        Friend ConnectorStyle As AnnotationConnectorStyle = AnnotationConnectorStyle.Line
        Friend BackColor As System.Drawing.Color = System.Drawing.Color.White
        Friend TextColor As System.Drawing.Color = System.Drawing.Color.Black
        Friend BorderColor As System.Drawing.Color = System.Drawing.Color.Black
        Friend BorderThickness As Integer = 1

        Friend Sub New(ByVal Properties As String)
            Dim Parts() As String

            If String.IsNullOrEmpty(Properties) Then Exit Sub
            Parts = Properties.Split("~"c)
            Try
                Name = Unescape(Parts(0))
                Text = Unescape(Parts(1))
                AnchorX = Val(Parts(2))
                AnchorY = Val(Parts(3))
                ShapeKind = CType(CInt(Parts(4)), ShapeKind)
                ConnectorStyle = CType(CInt(Parts(5)), AnnotationConnectorStyle)
                BackColor = System.Drawing.Color.FromArgb(CInt(Parts(6)))
                TextColor = System.Drawing.Color.FromArgb(CInt(Parts(7)))
                BorderColor = System.Drawing.Color.FromArgb(CInt(Parts(8)))
                BorderThickness = CInt(Parts(9))
            Catch ex As Exception
                ' A short or damaged entry keeps the defaults for the fields it lacks.
            End Try
        End Sub

        Friend Sub New(ByVal Source As TextAnnotation)
            Name = Source.Name
            Text = Source.Text
            ShapeKind = Source.ShapeKind
            ConnectorStyle = Source.ConnectorStyle
            BackColor = Source.BackColor
            TextColor = Source.TextColor
            BorderColor = Source.Border.Color
            BorderThickness = Source.Border.Thickness
            If TypeOf Source.AnchorPoint Is PaneAnchorPoint Then
                AnchorX = CDbl(Val(CType(Source.AnchorPoint, PaneAnchorPoint).AxisXCoordinate.AxisValue))
                AnchorY = CDbl(Val(CType(Source.AnchorPoint, PaneAnchorPoint).AxisYCoordinate.AxisValue))
            End If
        End Sub

        Friend Function GetProperties() As String
            Return Escape(Name) & "~" & Escape(Text) & "~" & AnchorX.ToString(System.Globalization.CultureInfo.InvariantCulture) & "~" &
                AnchorY.ToString(System.Globalization.CultureInfo.InvariantCulture) & "~" & CInt(ShapeKind).ToString & "~" &
                CInt(ConnectorStyle).ToString & "~" & BackColor.ToArgb.ToString & "~" & TextColor.ToArgb.ToString & "~" &
                BorderColor.ToArgb.ToString & "~" & BorderThickness.ToString
        End Function

        ''' <summary>
        ''' Adds the annotation to the chart, anchored at its axis values.
        ''' </summary>
        Friend Sub AddTo(ByVal Chart As ChartControl)
            Dim ant As TextAnnotation = Chart.Annotations.AddTextAnnotation(Name, Text)
            Dim Anchor As New PaneAnchorPoint

            ant.ShapeKind = ShapeKind
            ant.ConnectorStyle = ConnectorStyle
            ant.BackColor = BackColor
            ant.TextColor = TextColor
            ant.Border.Color = BorderColor
            ant.Border.Thickness = BorderThickness
            Anchor.AxisXCoordinate.AxisValue = AnchorX
            Anchor.AxisYCoordinate.AxisValue = AnchorY
            ant.AnchorPoint = Anchor
        End Sub
    End Class

    Private Shared Function Escape(ByVal Text As String) As String
        If Text Is Nothing Then Return ""
        Return Uri.EscapeDataString(Text)
    End Function

    Private Shared Function Unescape(ByVal Text As String) As String
        If Text Is Nothing Then Return ""
        Return Uri.UnescapeDataString(Text)
    End Function

    ''' <summary>
    ''' The format as one line of text; SetProperties(String) reads it back. Child formats follow
    ''' in brackets-free form, each escaped as a whole.
    ''' </summary>
    Friend Function GetProperties() As String
        Dim Fields As New List(Of String)
        Dim AnnotationTexts As New List(Of String)
        Dim ChildTexts As New List(Of String)

        Fields.Add(GraphFormatIndex.ToString)
        Fields.Add(AutoScaleX.ToString)
        Fields.Add(AutoScaleY.ToString)
        Fields.Add(AutoScaleY2.ToString)
        Fields.Add(Escape(HeaderText))
        Fields.Add(Escape(XTitle))
        Fields.Add(Escape(YTitle))
        Fields.Add(Escape(Y2Title))
        For Each ant As Annotation In Annotations
            AnnotationTexts.Add(Escape(ant.GetProperties))
        Next
        Fields.Add(String.Join(ListSep, AnnotationTexts.ToArray()))
        For Each Child As CGraphSetFormat In FormatChildList
            ChildTexts.Add(Escape(Child.GetProperties))
        Next
        Fields.Add(String.Join(ListSep, ChildTexts.ToArray()))
        Return String.Join(FieldSep, Fields.ToArray())
    End Function

    ''' <summary>
    ''' Reads what GetProperties wrote; an empty text gives the default format.
    ''' </summary>
    Friend Sub SetProperties(ByVal Properties As String)
        Dim Fields() As String

        Annotations.Clear()
        FormatChildList.Clear()
        AutoScaleX = True
        AutoScaleY = True
        AutoScaleY2 = True
        HeaderText = ""
        XTitle = ""
        YTitle = ""
        Y2Title = ""
        If String.IsNullOrEmpty(Properties) Then Exit Sub
        Fields = Properties.Split(FieldSep.Chars(0))
        Try
            GraphFormatIndex = CInt(Fields(0))
            AutoScaleX = CBool(Fields(1))
            AutoScaleY = CBool(Fields(2))
            AutoScaleY2 = CBool(Fields(3))
            HeaderText = Unescape(Fields(4))
            XTitle = Unescape(Fields(5))
            YTitle = Unescape(Fields(6))
            Y2Title = Unescape(Fields(7))
            If Fields(8) <> "" Then
                For Each Item As String In Fields(8).Split(ListSep.Chars(0))
                    Annotations.Add(New Annotation(Unescape(Item)))
                Next
            End If
            If Fields(9) <> "" Then
                For Each Item As String In Fields(9).Split(ListSep.Chars(0))
                    Dim Child As New CGraphSetFormat
                    Child.SetProperties(Unescape(Item))
                    FormatChildList.Add(Child)
                Next
            End If
        Catch ex As Exception
            ' Fields missing from an older or damaged text keep their defaults.
        End Try
    End Sub

    ''' <summary>
    ''' Takes the format from a graph window: its titles, auto-scale choices and annotations
    ''' (those named TEMP... are the window's own and are left out).
    ''' </summary>
    Friend Sub SetProperties(ByVal GraphWindow As GraphForm)
        If GraphWindow Is Nothing Then Exit Sub
        AutoScaleX = GraphWindow.AutoScaleX
        AutoScaleY = GraphWindow.AutoScaleY
        AutoScaleY2 = GraphWindow.AutoScaleY2
        HeaderText = GraphWindow.GraphHeader.Text
        XTitle = GraphWindow.GraphAxisX.Title.Text
        YTitle = GraphWindow.GraphAxisY.Title.Text
        Y2Title = GraphWindow.GraphAxisY2.Title.Text
        Annotations.Clear()
        For Each ant As Object In GraphWindow.GRA_Data.Annotations
            If TypeOf ant Is TextAnnotation AndAlso Not CStr(ant.Name).ToUpper.StartsWith("TEMP") Then
                Annotations.Add(New Annotation(CType(ant, TextAnnotation)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the format on a graph window. IncludeTitles: the stored titles replace the window's
    ''' (empty stored titles leave them).
    ''' </summary>
    Friend Sub ApplyProperties(ByVal GraphWindow As GraphForm, ByVal IncludeTitles As Boolean)
        If GraphWindow Is Nothing Then Exit Sub
        GraphWindow.AutoScaleX = AutoScaleX
        GraphWindow.AutoScaleY = AutoScaleY
        GraphWindow.AutoScaleY2 = AutoScaleY2
        If IncludeTitles Then
            If HeaderText <> "" Then GraphWindow.GraphHeader.Text = HeaderText
            If XTitle <> "" Then GraphWindow.GraphAxisX.Title.Text = XTitle
            If YTitle <> "" Then GraphWindow.GraphAxisY.Title.Text = YTitle
            If Y2Title <> "" Then GraphWindow.GraphAxisY2.Title.Text = Y2Title
        End If
        AnnotationsAdd(GraphWindow)
    End Sub

    ''' <summary>
    ''' Adds the stored annotations to the graph window's chart.
    ''' </summary>
    Friend Sub AnnotationsAdd(ByVal GraphWindow As GraphForm)
        Dim Chart As ChartControl

        If GraphWindow Is Nothing Then Exit Sub
        Chart = GraphWindow.GRA_Data
        For Each ant As Annotation In Annotations
            ant.AddTo(Chart)
        Next
    End Sub

End Class
