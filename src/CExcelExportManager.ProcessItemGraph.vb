Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Partial Friend Class CExcelExportManager

#Region "   Members..."

    ' The main excel document (the file)

    ' The sheet in question

#End Region

    Private Sub ProcessExcelExportItemGraph(ByRef ExcelWorksheet As Excel.Worksheet, ByRef ExportItem As CExcelExportItem, ByVal ExportItemRow As Integer)
        Dim SheetName As String
        Dim GraphName As String = ""
        Dim i As Integer = 0
        Dim SeriesCount As Integer = 0
        Dim sStartCell As String = ""

        Dim ColNum_CellStart As Integer = 0
        Dim RowNum_CellStart As Integer = 0

        Dim RowOffset As Integer = 0
        Dim ColNum_GraphTotal As Integer = 0

        ' Convert excel addressing to R,C
        ConvertExcelCellReferenceToRC(ExportItem.StartCell, RowNum_CellStart, ColNum_CellStart, SheetName)

        ' Set the graph process flags
        FORMMDI.GraphList.GraphProcessStart(True)

        ' Find the corresponding item in the Treeview
        Dim Item As TreeNode = FindTreeNodeByText(FORMMDI.GraphList.lst_Current, ExportItem.GraphListName)

        ' Select the graph from the treeview, 
        If Item Is Nothing Then
            AddError("The graph " & ExportItem.GraphListName & " could not be found.")
            FORMMDI.GraphList.GraphProcessEnd(True, False)
            Exit Sub
        Else
            ' Setting SelectedNode can throw. That case is reported the same way as a graph that
            ' was not found.
            Try
                FORMMDI.GraphList.lst_Current.SelectedNode = Item
            Catch
                AddError("The graph " & ExportItem.GraphListName & " could not be found.")
                FORMMDI.GraphList.GraphProcessEnd(True, False)
                Exit Sub
            End Try
        End If

        ' 2) Copy it into the graph set for export
        FORMGraphData.DataGraphSet = New CGraphSet(FORMMDI.GraphList.lst_Current.SelectedNode.Tag)
        FORMGraphData.GraphParamsLoad(FORMGraphData.DataGraphSet.GetProperties())

        FORMGraphData.ShowGraph(Item.Text)

        ' Get the set of graphs to be exported
        Dim SeriesExports As New Graph.GraphExports(Item.Text, FORMGraph)

        ' --------------------------------------------------------
        ' MUST BE DONE AFTER INSTANTATION of GRAPHEXPORTS OBJECT
        ' --------------------------------------------------------
        ' Close the temporary main graph form (If we use control, it gets broke the 
        ' Next time, Since the window handle is gone, so we ALWAYS start with a new 'graph form)
        FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)

        ' Reset tabstyles (on primary window) for linewidths and symbol size
        FormGraphTabber.SetTabStyles()

        ' Set the primary window to have focus, (this makes the temporary window lose focus, 
        ' So it doesn't continue to be redrawn while being exported)
        FORMGraphData.Visible = True


        ' Set the graph process flags
        FORMMDI.GraphList.GraphProcessEnd(True, False)


        ' ===============================================================================
        ' NOTE: that when exporting with series in columns we also need to write the series variables (ParameterY).
        ' ===============================================================================
        ' Perform a series of checks to make sure data in cells is not overwritten.
        ' ===============================================================================

        SeriesExports.Reverse()

        For Each g As Graph.GraphExport In SeriesExports
            ' These flags are reset for each graph before SetProcessBools sets them from the
            ' export item.
            Dim WriteHeaders As Boolean = True
            Dim WriteUnits As Boolean = True
            Dim WriteComments As Boolean = True
            Dim writeSeriesVars As Boolean = True
            Dim RowOffsetSeries As Integer = 0
            Dim RowOffsetData As Integer
            Dim RowOffsetHeaderUnits As Integer = 0
            ' The layout is decided per graph. Blocks of different graphs can use different X
            ' layouts.
            Dim xDataInOneColumnsFlag As Boolean = True

            ' Get a master list of columns to be written and put headers in
            Dim HeaderNames As New List(Of String)
            Dim UnitNames As New List(Of String)
            Dim ChartNames As New List(Of String)

            Dim ListOfSeries = New List(Of SortedDictionary(Of Integer, PointF))

            SetProcessBools(ExportItem, WriteHeaders, WriteComments, WriteUnits, writeSeriesVars)

            ' Now get all the data for this graph
            ' and determine if the X Values of all series are in one column

            ' FIRST DetermineXLocation (one column or a column per series)
            Dim xValues As SortedList(Of Integer, List(Of Single)) = New SortedList(Of Integer, List(Of Single))

            Dim seriesvals As Boolean = False
            Dim FirstXSeriesList As New List(Of Single)


            ' The first series' X values become the reference list. If any later series has an X
            ' value not in that list, or a different number of points, every series gets its own
            ' X column. Once the flag is false,
            ' no more series are scanned. An empty first series forces per-series X columns as
            ' soon as a later series has a point.
            For Each ser As Graph.GraphExportSeries In g.Series
                If xDataInOneColumnsFlag Then
                    Dim PointCount As Integer = 0
                    For Each srs As KeyValuePair(Of Integer, PointF) In ser
                        PointCount += 1
                        Dim xnum As Integer = srs.Key
                        Dim pt As PointF = srs.Value

                        If seriesvals Then
                            If Not FirstXSeriesList.Contains(pt.X) Then
                                ' components are in different columns
                                xDataInOneColumnsFlag = False
                                Exit For
                            End If
                        Else
                            FirstXSeriesList.Add(pt.X)
                        End If
                    Next
                    If seriesvals AndAlso PointCount <> FirstXSeriesList.Count Then
                        xDataInOneColumnsFlag = False
                    End If
                    ' After the first series, the list is only compared against and no longer
                    ' extended.
                    seriesvals = True
                End If


                If WriteHeaders Then
                    ChartNames.Add(ser.Legend)
                End If

                ListOfSeries.Add(ser.GetSeriesValues())
            Next

            FirstXSeriesList.Clear()
            FirstXSeriesList = Nothing
            ' Then WRITE THE DATA, Headers, Units and comments
            ' Write the HEADERS and UNITS
            If WriteComments Or writeSeriesVars Then
                ' First Write the header (name of the series aka the numeric variable)
                HeaderNames.Add(g.ParameterX)
                HeaderNames.Add(g.ParameterY)

                If Not xDataInOneColumnsFlag Then
                    ' Add a parameter for each series
                    For j = 1 To g.Series.Count - 1
                        HeaderNames.Add(g.ParameterX)
                        HeaderNames.Add(g.Series.Item(j).ParameterY)
                    Next
                Else
                    ' Add one paraemter for each series
                    For j = 1 To g.Series.Count - 1
                        HeaderNames.Add(g.Series.Item(j).ParameterY)
                    Next
                End If

            End If

            ' Write the UNITS to a list (same as the headers for formatting)
            If WriteUnits Or writeSeriesVars Then
                ' First Write the units (name of the series aka the numeric variable)
                UnitNames.Add(g.UnitsX)
                UnitNames.Add(g.UnitsY)
                If Not xDataInOneColumnsFlag Then
                    ' Add a parameter for each series
                    For j = 1 To g.Series.Count - 1
                        UnitNames.Add(g.UnitsX)
                        UnitNames.Add(g.Series.Item(j).UnitsY)
                    Next
                Else
                    ' Add one paraemter for each series
                    For j = 1 To g.Series.Count - 1
                        UnitNames.Add(g.Series.Item(j).UnitsY)
                    Next
                End If

            End If


            ' Write the HEADERS
            If WriteHeaders Then
                ' Starting at 1 puts each legend above its series' Y column and leaves the X
                ' column blank. In per-series mode it skips over the next X column.
                Dim YHeaderCount As Integer = 1
                For Each HeaderName As String In ChartNames
                    ' Every cell is passed to CheckForCellData before it is written, so existing
                    ' content is reported before it is replaced.
                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, RowNum_CellStart, ColNum_CellStart + YHeaderCount + ColNum_GraphTotal)
                    ExcelWorksheet.Cells(RowNum_CellStart, ColNum_CellStart + YHeaderCount + ColNum_GraphTotal).Value2 = HeaderName
                    If Not xDataInOneColumnsFlag Then
                        YHeaderCount += 2
                    Else
                        YHeaderCount += 1
                    End If
                Next
                ' Each optional row that is written moves the later rows and the data down by one.
                ' RowOffsetHeaderUnits ends between 0 and 3.
                RowOffsetHeaderUnits += 1
            End If

            If WriteComments Then

                ' Then Write the series variables
                Dim YHeaderCount As Integer = 0
                For Each HeaderName As String In HeaderNames
                    ' Check for cell data overwriting
                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, RowNum_CellStart + RowOffsetHeaderUnits, ColNum_CellStart + YHeaderCount + ColNum_GraphTotal)
                    ExcelWorksheet.Cells(RowNum_CellStart + RowOffsetHeaderUnits, ColNum_CellStart + YHeaderCount + ColNum_GraphTotal).Value2 = HeaderName
                    YHeaderCount += 1
                Next Headername
                RowOffsetHeaderUnits += 1

            End If

            ' Write the UNITS
            If WriteUnits Then
                Dim YHeaderCount As Integer = 0
                For Each UnitName As String In UnitNames
                    ' Check for cell data overwriting
                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, RowNum_CellStart + RowOffsetHeaderUnits, ColNum_CellStart + YHeaderCount + ColNum_GraphTotal)
                    ExcelWorksheet.Cells(RowNum_CellStart + RowOffsetHeaderUnits, ColNum_CellStart + YHeaderCount + ColNum_GraphTotal).Value2 = UnitName
                    YHeaderCount += 1
                Next
                RowOffsetHeaderUnits += 1
            End If

            ' Write the DATA row by row
            Dim SecondPass As Boolean = False
            Dim YHeaderCount2 As Integer = 0

            For Each Series As SortedDictionary(Of Integer, PointF) In ListOfSeries
                ' Every series restarts just below the rows already written for names, variables
                ' and units, so all series begin on the same row.
                RowOffsetData = RowOffsetHeaderUnits
                For Each p As KeyValuePair(Of Integer, PointF) In Series
                    Dim Index As Integer = p.Key
                    Dim Point As PointF = p.Value

                    ' With a shared X column, only the first series writes X. Later series write
                    ' just Y, and RowOffsetSeries steps by one so each Y lands in the next column.
                    If Not xDataInOneColumnsFlag Or Not SecondPass Then
                        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, RowNum_CellStart + RowOffsetData, ColNum_CellStart + RowOffsetSeries + ColNum_GraphTotal)
                        ExcelWorksheet.Cells(RowNum_CellStart + RowOffsetData, ColNum_CellStart + RowOffsetSeries + ColNum_GraphTotal).Value2 = Point.X

                        ' Write comment into the cell
                        If writeSeriesVars Then ProcessComments(ExcelWorksheet, ExportItemRow, RowNum_CellStart + RowOffsetData, ColNum_CellStart + RowOffsetSeries + ColNum_GraphTotal, HeaderNames(YHeaderCount2), UnitNames(YHeaderCount2))
                    End If
                    ' The Y value is always one column right of the current series offset, in both
                    ' layouts.
                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, RowNum_CellStart + RowOffsetData, ColNum_CellStart + 1 + RowOffsetSeries + ColNum_GraphTotal)
                    ExcelWorksheet.Cells(RowNum_CellStart + RowOffsetData, ColNum_CellStart + 1 + RowOffsetSeries + ColNum_GraphTotal).Value2 = Point.Y

                    ' Write comment into the cell
                    If writeSeriesVars Then ProcessComments(ExcelWorksheet, ExportItemRow, RowNum_CellStart + RowOffsetData, ColNum_CellStart + 1 + RowOffsetSeries + ColNum_GraphTotal, HeaderNames(YHeaderCount2 + 1), UnitNames(YHeaderCount2 + 1))
                    RowOffsetData += 1
                Next
                If Not xDataInOneColumnsFlag Then
                    RowOffsetSeries += 2
                    YHeaderCount2 += 2
                Else
                    RowOffsetSeries += 1
                    YHeaderCount2 += 1
                End If
                SecondPass = True
            Next
            If Not xDataInOneColumnsFlag Then
                ' Each series takes an X and a Y column, and one blank column separates this graph
                ' from the next. For example, 3 series advance the start by 7 columns.
                ColNum_GraphTotal += ListOfSeries.Count * 2 + 1
            Else
                ' This is one shared X column, one Y column per series and one blank gap column.
                ' For example, 3 series advance the start by 5 columns.
                ColNum_GraphTotal += ListOfSeries.Count + 1 + 1
            End If

        Next g


    End Sub


End Class
