' Captures a DevExpress chart series as plain data and turns it into a delimited string and back.
' The constructor taking a chart Series copies its tag, legend text and points, and derives the
' PlotType flags from words in the tag. The string constructor rebuilds the same fields from text
' made by GetProperties. Fields are separated by character 19, the points inside the point field
' by character 18, and the parts of one point by "|", so no stored text may contain those
' characters. SeriesPoint does the same split and join for a single point.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native

Friend Class CGraphDataSeries

    Friend Property Display As Boolean = True
    Friend Property Sheet As String = ""
    Friend Property Cell As String = ""

    Friend Property LegendText As String
    Friend Property Tag As String
    ''' <summary>
    ''' Each flag is a distinct power of two so several can be combined; the string form holds the
    ''' integer value, so Pump Or System is written as 5.
    ''' </summary>
    <Flags()>
    Friend Enum PlotTypeEnum
        none = 0
        Pump = 1
        Composite = 2
        System = 4
        Corrected = 8
        Full = 16
        Min = 32
        Efficiency = 64
        AOR = 128
        POR = 256
    End Enum

    Friend Property PlotType As PlotTypeEnum
    Friend Class SeriesPoint
        Friend Property index As Integer
        Friend Property Argument As Double
        Friend Property Value As Double
        Friend Property EmptyValue As Boolean

        Sub New(ByVal idx As Integer, ByVal pt As DevExpress.XtraCharts.SeriesPoint)
            Me.index = idx
            Me.Argument = pt.NumericalArgument
            Me.Value = pt.Values(0)
            Me.EmptyValue = pt.IsEmpty
        End Sub

        ''' <summary>
        ''' Reads the four "|" fields in the order GetProperties writes them, using Visual Basic's
        ''' implicit conversion to Integer, Double and Boolean; fewer than four fields, or text that
        ''' does not convert, throws.
        ''' </summary>
        Sub New(ByVal str As String)
            Dim substrings() As String = str.Split("|")
            Me.index = substrings(0)
            Me.Argument = substrings(1)
            Me.Value = substrings(2)
            Me.EmptyValue = substrings(3)
        End Sub

        ''' <summary>
        ''' Example: index 2, argument 1.5, value 30 and not empty give "2|1.5|30|False"; numbers
        ''' follow the current culture's format in both directions.
        ''' </summary>
        Friend Function GetProperties() As String
            Return Me.index & "|" & Me.Argument & "|" & Me.Value & "|" & Me.EmptyValue
        End Function

        ''' <summary>
        ''' Parses the same way as the string constructor but overwrites an existing point.
        ''' </summary>
        Friend Sub SetProperties(ByVal str As String)
            Dim substrings() As String = str.Split("|")
            Me.index = substrings(0)
            Me.Argument = substrings(1)
            Me.Value = substrings(2)
            Me.EmptyValue = substrings(3)
        End Sub
    End Class

    Friend Property Points As New Dictionary(Of Integer, SeriesPoint)

    Friend Sub New(ByVal series As DevExpress.XtraCharts.Series)
        Me.Tag = series.Tag
        Me.LegendText = series.LegendText
        ' Matching is a case-insensitive substring test, so "MIN" also fires for any longer word
        ' containing it; Composite and Pump exclude each other, and a tag naming both gets only
        ' Composite.
        If Me.Tag.ToUpper.Contains("COMPOSITE") Then
            Me.PlotType = Me.PlotType Or PlotTypeEnum.Composite
        ElseIf Me.Tag.ToUpper.Contains("PUMP") Then
            Me.PlotType = Me.PlotType Or PlotTypeEnum.Pump
        End If
        If Me.Tag.ToUpper.Contains("SYSTEM") Then Me.PlotType = Me.PlotType Or PlotTypeEnum.System
        If Me.Tag.ToUpper.Contains("EFFICIENCY") Then Me.PlotType = Me.PlotType Or PlotTypeEnum.Efficiency
        If Me.Tag.ToUpper.Contains("100%") Then Me.PlotType = Me.PlotType Or PlotTypeEnum.Full
        If Me.Tag.ToUpper.Contains("MIN") Then Me.PlotType = Me.PlotType Or PlotTypeEnum.Min
        If Me.Tag.ToUpper.Contains("CORRECTED") Then Me.PlotType = Me.PlotType Or PlotTypeEnum.Corrected
        ' AOR and POR assign instead of combining, which discards every flag set above; POR is
        ' tested last, so a tag containing both ends as POR alone.
        If Me.Tag.ToUpper.Contains("AOR") Then Me.PlotType = PlotTypeEnum.AOR
        If Me.Tag.ToUpper.Contains("POR") Then Me.PlotType = PlotTypeEnum.POR

        ' Points are keyed by their position, 0 to Count - 1, which GetPointArray relies on.
        For idx As Integer = 0 To series.Points.Count - 1
            Me.Points.Add(idx, New SeriesPoint(idx, series.Points(idx)))
        Next
    End Sub

    Public Sub New(ByVal str As String)
        ' Field order is legend text, PlotType as an integer, tag, points, then the optional
        ' Display, Sheet and Cell.
        Dim substrings() As String = str.Split(Convert.ToChar(19))
        Me.LegendText = substrings(0)
        Me.PlotType = substrings(1)
        Me.Tag = substrings(2)
        Dim ptsrstrings() As String = substrings(3).Split(Convert.ToChar(18))
        For Each ptsrs As String In ptsrstrings
            ' The point field ends with a separator, so its last piece is empty and is skipped; a
            ' repeated point index makes Dictionary.Add throw.
            If ptsrs.Trim = "" Then GoTo skp
            Dim subparts() As String = ptsrs.Split("|")
            Dim runningval As New SeriesPoint(ptsrs)
            Me.Points.Add(runningval.index, runningval)
skp:
        Next
        ' A string with only four fields keeps the declared defaults of Display, Sheet and Cell.
        If substrings.Length > 4 Then Me.Display = substrings(4)
        If substrings.Length > 5 Then Me.Sheet = substrings(5)
        If substrings.Length > 6 Then Me.Cell = substrings(6)
    End Sub

    ''' <summary>
    ''' Returns an N-by-2 array, column 0 the argument and column 1 the value, looking points up by
    ''' keys 0 to Count - 1, so those keys must all be present; an empty series gives an array with
    ''' no rows.
    ''' </summary>
    Public Function GetPointArray() As Double(,)
        Dim out(Me.Points.Count - 1, 1) As Double
        For idx As Integer = 0 To Me.Points.Count - 1
            out(idx, 0) = Me.Points.Item(idx).Argument
            out(idx, 1) = Me.Points.Item(idx).Value
        Next
        Return out
    End Function

    Public Function GetProperties() As String
        Dim out As String = ""
        out &= Me.LegendText & Convert.ToChar(19)
        out &= Me.PlotType & Convert.ToChar(19)
        out &= Me.Tag & Convert.ToChar(19)
        For Each ptsrs As SeriesPoint In Me.Points.Values
            out &= ptsrs.GetProperties & Convert.ToChar(18)
        Next
        ' Closes the point field, which already ends in character 18; two points are written as
        ' point 0, character 18, point 1, character 18, character 19.
        out &= Convert.ToChar(19)
        out &= Me.Display & Convert.ToChar(19)
        out &= Me.Sheet & Convert.ToChar(19)
        out &= Me.Cell
        Return out
    End Function

End Class
