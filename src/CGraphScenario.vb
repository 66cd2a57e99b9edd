''' <summary>
''' Holds one scenario, made of a path and the data series taken from a chart, and converts it both
''' to chart series and to a single string. AddAllSeries snapshots each series of a chart
''' collection, and GetAllSeries builds fresh chart series from that stored data through
''' GlobalMod.FORMGraph. GetProperties writes the path up to the first ";" and then each
''' CGraphDataSeries string, each ended by character 20. SetProperties clears the scenario before
''' parsing, so it replaces the contents rather than merging.
''' </summary>
Friend Class CGraphScenario
    Friend ScenarioFullPath As String = ""
    Friend Property Series As New List(Of CGraphDataSeries) '  stores data series for each scenario


    ''' <summary>
    ''' Mid is 1-based and LastIndexOf 0-based, so adding 2 starts right after the last "/": for
    ''' "a/b/c", LastIndexOf gives 3 and Mid from position 5 returns "c".
    ''' </summary>
    Friend ReadOnly Property ScenarioName As String
        Get
            If Me.ScenarioFullPath.Contains("/") Then
                Return Mid(Me.ScenarioFullPath, Me.ScenarioFullPath.LastIndexOf("/") + 2)
            Else
                Return Me.ScenarioFullPath
            End If
        End Get
    End Property


    Friend Sub clear()
        ScenarioFullPath = ""
        Series.Clear()
    End Sub

    ''' <summary>
    ''' Appends to the series already held; call clear first to replace them.
    ''' </summary>
    Friend Sub AddAllSeries(graph As DevExpress.XtraCharts.SeriesCollection, prnt As CGraphSet)

        For Each ser As DevExpress.XtraCharts.Series In graph

            Dim dataser As New CGraphDataSeries(ser)

            Series.Add(dataser)

        Next

    End Sub

    Friend Function GetAllSeries(ByVal IncludeHidden As Boolean, ByVal IncludeScenarioName As Boolean) As List(Of DevExpress.XtraCharts.Series)
        Dim out As New List(Of DevExpress.XtraCharts.Series)
        For Each dataser As CGraphDataSeries In Me.Series
            Dim addgraphSeries As DevExpress.XtraCharts.Series = GlobalMod.FORMGraph.GraphSeriesSwiftNew()
            ' With IncludeScenarioName, both legend text and tag get the scenario name as a
            ' prefix, for example "Run1 - Pump".
            If IncludeScenarioName Then
                addgraphSeries.LegendText = Me.ScenarioName & " - " & dataser.LegendText
                addgraphSeries.Tag = Me.ScenarioName & " - " & dataser.Tag
            Else
                addgraphSeries.LegendText = dataser.LegendText
                addgraphSeries.Tag = dataser.Tag
            End If
            'adds the series points for the scenario
            For Each pt As CGraphDataSeries.SeriesPoint In dataser.Points.Values
                ' Empty points are passed with NaN as the value; the AOR/POR test here is
                ' case-sensitive, unlike the tag matching in CGraphDataSeries, and those points
                ' pass False as the last argument.
                If pt.EmptyValue Then
                    GlobalMod.FORMGraph.GraphSeriesAddPoint(addgraphSeries, pt.Argument, Single.NaN, True)
                ElseIf dataser.Tag.Contains("AOR") Or dataser.Tag.Contains("POR") Then
                    GlobalMod.FORMGraph.GraphSeriesAddPoint(addgraphSeries, pt.Argument, pt.Value, False)
                Else
                    GlobalMod.FORMGraph.GraphSeriesAddPoint(addgraphSeries, pt.Argument, pt.Value, True)
                End If
            Next

            ' A chart series is built for every stored series; those with Display set to False are
            ' dropped here unless IncludeHidden is set.
            If IncludeHidden Then
                out.Add(addgraphSeries)
            Else
                If dataser.Display Then
                    out.Add(addgraphSeries)
                End If
            End If
        Next
        Return out
    End Function

    Friend Function GetProperties() As String
        Dim out As String = ""

        ' Semicolons in the path become character 21, so the first ";" marks the end of the path;
        ' SetProperties turns them back.
        out &= Me.ScenarioFullPath.Replace(";", Convert.ToChar(21)) & ";"


        For Each dataser As CGraphDataSeries In Me.Series
            out &= dataser.GetProperties & Convert.ToChar(20)
        Next
        Return out
    End Function

    Public Sub SetProperties(ByVal st As String)
        If st Is Nothing Then st = ""
        ' Clearing first means that null, blank or unparsable input leaves an empty scenario.
        Me.clear()
        Dim substrings() As String
        If st.Trim = "" Then Return
        Try
            substrings = st.Split(";")
        Catch ex As Exception

        End Try

        'get the legendtext and plottype for each series
        Try
            If substrings.Length >= 1 Then
                Me.ScenarioFullPath = substrings(0).Replace(Convert.ToChar(21), ";")
            End If
        Catch ex As Exception

        End Try
        Dim seriesstrings() As String
        Try
            ' With no ";" in the input there is only one piece, seriesstrings stays Nothing, and
            ' only the path is set.
            If substrings.Length >= 2 Then
                ' All text after the first ";" is read as series data.
                seriesstrings = String.Join(";", substrings, 1, substrings.Length - 1).Split(Convert.ToChar(20))
            End If
        Catch ex As Exception

        End Try
        Try
            ' Series are parsed in turn; an exception ends the loop silently and keeps the series
            ' added before it.
            If seriesstrings Is Nothing Then Exit Sub
            For Each ser As String In seriesstrings
                If ser.Trim = "" Then GoTo skp
                Dim dataser As New CGraphDataSeries(ser)
                ' Restored series keep their stored tag; one stored without a tag takes its legend
                ' text.
                If dataser.Tag = "" Then dataser.Tag = dataser.LegendText

                Series.Add(dataser)
skp:
            Next
        Catch ex As Exception

        End Try

    End Sub


End Class
