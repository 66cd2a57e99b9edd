' Fills the pipe sizing output grid on the output form, with one row per item in MSOptPipeOutput
' and one column per configured pipe optimization parameter, and places the grid on a new tab
' page. Nothing is shown when optimization is off or GSC use is selected, or when there are no
' items or no columns. Each row is built as tab-separated text: text-only parameters come from
' GetPipeOptInputVars, and numeric ones come from GetPipeOptOutputVars, shown as formatted numbers
' or as special flag text. Headers, alignment, unit indexes, cell colours and, in multi-scenario
' mode, outline groups are then applied, with redraw kept off throughout. String comparisons in
' this file ignore case.
Option Compare Text

Partial Module SolveMod

    Private Sub DispPipeOptOutput()

        Dim ColIndex(), i As Integer
        Dim UnitsText() As String
        Dim RowText() As String
        Dim NumRows As Integer, Count As Integer
        Dim OutputUnitIndex As Integer
        Dim lasti As Integer
        Dim OutputData() As Double
        Dim OutputDataText() As String
        Dim MinFieldValue As Double, MaxFieldValue As Double
        Dim RowIndex() As Integer
        Dim Decimals As Boolean
        Dim MultiScen As Boolean
        Dim TotalCols As Integer, Col As Integer
        Dim l As Long
        Dim Row As Integer

        ' With error trapping on, a failing statement is skipped silently, so partly filled rows
        ' are possible.
        If EXE_Mode And ErrorTrap Then
            On Error Resume Next
        End If

        If Optimization.OptimizationData.OptimizeLevel = 0 Then Exit Sub
        If Optimization.OptimizationUse = Optimization.OptimizationUseEnum.OptimizationUseGSC Then Exit Sub

        ' A nonzero MultiScenDisplay switches on both decimal formatting and the multi-scenario
        ' layout together.
        If COMPDATA.OutputData.MultiScenDisplay = 0 Then
            Decimals = False
            MultiScen = False
        Else
            Decimals = True
            MultiScen = True
        End If
        ' The arrays are used from index 1. Every parameter is taken, so Count ends equal to
        ' NumPipeOptParamsUsed. GridColumn records where each parameter landed in the grid.
        ReDim ColIndex(COMPDATA.OutputData.NumPipeOptParamsUsed)
        ReDim UnitsText(COMPDATA.OutputData.NumPipeOptParamsUsed)
        For i = 1 To COMPDATA.OutputData.NumPipeOptParamsUsed
            Count = Count + 1
            ColIndex(Count) = COMPDATA.OutputData.DisplayOrderPipeOpt(i).ParamID
            UnitsText(Count) = COMPDATA.OutputData.DisplayOrderPipeOpt(i).OutputDisplayUnits
            COMPDATA.OutputData.DisplayOrderPipeOpt(i).GridColumn = Count
        Next

        NumRows = MSOptPipeOutput.NumItems
        If NumRows = 0 Then
            Exit Sub
        End If

        ReDim RowIndex(NumRows)
        For Row = 1 To NumRows
            ' RowIndex maps each grid row to the object index that the data getters read.
            RowIndex(Row) = MSOptPipeOutput.CurrentScenarioObjIndex(Row)
        Next Row
        ' This is really the grid row count including header row 0, so 5 items give 6 rows.
        TotalCols = NumRows + 1

        If Count = 0 Then
            Exit Sub
        End If

        ' DoEvents lets the status text paint before the long fill.
        FORMMDI.displayStatus("Preparing Output -- Pipe Sizing Results")
        System.Windows.Forms.Application.DoEvents()

        With FORMOutput.GRD_PipeOptOutput
            .Tag = FORMOutput.GridTagPipeOptimization
            .Dock = System.Windows.Forms.DockStyle.Fill
            .InitRENVEVIAGrid((FORMOutput.Name), True)
            ' Redraw and visibility stay off until the end, so the cell-by-cell updates are not
            ' painted.
            .Redraw = False
            .Visible = False
            .Rows = TotalCols
            ' With only the header row, the grid is shrunk and disabled, and the sub ends before
            ' any tab page is created.
            If TotalCols = 1 Then
                .Height = 15
                .Enabled = False
                Exit Sub
            Else
                .Cols = Count + 1
                .Enabled = True
            End If
        End With

        With FORMOutput.TAB_PipeOutput
            .Visible = False
            ' The grid is moved into a new tab page tagged -4, and the tab control is hidden while
            ' this happens.
            Dim pipeOptTab = New RENVEVIATabPage()
            With pipeOptTab
                .Name = "Pipe_Sized_Output_Table"
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Sizing", "", "", "", "")
                .Tag = ToSTR(-4)
                .Controls.Add(FORMOutput.GRD_PipeOptOutput)
                .BackColor = System.Drawing.SystemColors.Control
            End With
            .TabPages.Add(pipeOptTab)
        End With

        ' Each RowText entry collects one tab-terminated field per column, in column order.
        ReDim RowText(NumRows)
        For Col = 1 To Count
            If PipeOptOutputParams(ColIndex(Col)).TextOnlyOutput Then
                ReDim OutputDataText(NumRows)
                GetPipeOptInputVars(NumRows, RowIndex, OutputDataText, ColIndex(Col), -1, Decimals)
                For l = 1 To NumRows
                    RowText(l) = RowText(l) & OutputDataText(l) & vbTab
                Next l
            Else
                ReDim OutputData(NumRows)
                GetPipeOptOutputVars(NumRows, RowIndex, OutputData, ColIndex(Col), UnitsText(Col), -1, True, Decimals)
                ' The column's absolute min and max go to FormattedNumber, so every value in a
                ' column is formatted on the same scale.
                Find_MaxMin_AbsoluteValues_In_Array(OutputData, NumRows, MinFieldValue, MaxFieldValue)
                For l = 1 To NumRows
                    ' Values at or below the special flag threshold are markers, not data, and are
                    ' shown as special text.
                    If OutputData(l) > GetSpecialOutputFlags(0, True) Then
                        RowText(l) = RowText(l) & FormattedNumber((OutputData(l)), MinFieldValue, MaxFieldValue, COMPDATA.OutputData.Digits) & vbTab
                    Else
                        RowText(l) = RowText(l) & GetSpecialOutputText(OutputData(l)) & vbTab
                    End If
                Next l
            End If
        Next Col

        ' Clears any error left over from the Resume Next mode before the grid is filled.
        Err.Clear()

        With FORMOutput.GRD_PipeOptOutput
            For l = 1 To NumRows
                ' The row label, with its special-condition symbol, becomes column 0. With two
                ' parameters the string is "label, tab, A, tab, B, tab", and it is spread across
                ' cells 0 to Cols-1.
                RowText(l) = GetRowTextWithSpclCondSymbol(COMPDATA.objtypesEnum.objtypePipeOptOutput, l, Decimals, -1) & vbTab & RowText(l)
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, l, 0, l, .Cols - 1) = RowText(l)
                .InitCellDataStructForRow(l)
                ' RowData keeps the object index, which later drives the outline grouping.
                .RowData(l) = MSOptPipeOutput.CurrentScenarioObjIndex(l)
            Next l

            .Row = 0
            .Col = 0
            .ColData(0) = 0
            If LanguageObj.OutputLanguage > 0 Then
                '# Bug 6180, Technically, we shouldn't translate this, but I'm doing it rather than remove it.
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
            Else
                .Text = "Pipe"
            End If
            If COMPDATA.OutputData.WrapHeaders = 0 Then
                .RowHeight(0) = 29
            Else
                .RowHeight(0) = 43
            End If
            ' Each header is set and the column is autosized, so column widths follow both the
            ' header and the data.
            For i = 1 To Count
                .Col = i
                .Row = 0
                If COMPDATA.OutputData.WrapHeaders = 0 Then
                    .TextMatrix(0, i) = PipeOptOutputParams(ColIndex(i)).HeaderText(UnitsText(i))
                Else
                    ' With wrapping on, the column is first autosized to its data alone
                    ' (OuterWidth), then to the bare header name (InnerWidth). If the name is
                    ' wider than the data, the three-line header is used to keep the column
                    ' narrow.
                    .TextMatrix(0, i) = ""
                    .AutoSizeCol(i)
                    Dim OuterWidth = FORMOutput.GRD_PipeOptOutput.ColumnCollection(.Col).Width
                    .TextMatrix(0, i) = PipeOptOutputParams(ColIndex(i)).HeaderNoUnits
                    .AutoSizeCol(i)
                    Dim InnerWidth = FORMOutput.GRD_PipeOptOutput.ColumnCollection(.Col).Width
                    If InnerWidth > OuterWidth Then
                        .TextMatrix(0, i) = PipeOptOutputParams(ColIndex(i)).HeaderText3Lines(UnitsText(i))
                    Else
                        .TextMatrix(0, i) = PipeOptOutputParams(ColIndex(i)).HeaderText(UnitsText(i))
                    End If
                End If
                .AutoSizeCol(i)
            Next i
            .Row = 0
            .Col = 0
            If MultiScen Then
                SetGridColAlignment(FORMOutput.GRD_PipeOptOutput, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                .AutoSizeCol(0)
                ' In multi-scenario mode the label column is widened by AutoDetectCount beyond its
                ' autosized width.
                .ColWidth(0) = .ColWidth(0) + AutoDetectCount
            Else
                SetGridColAlignment(FORMOutput.GRD_PipeOptOutput, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                .AutoSizeCol(0)
            End If
            For i = 1 To Count
                ' Numeric columns are right-aligned and text columns left-aligned. ColData gets
                ' the unit index, or -1 when the parameter has a negative UnitType.
                If PipeOptOutputParams(ColIndex(i)).TextOnlyOutput = False Then
                    SetGridColAlignment(FORMOutput.GRD_PipeOptOutput, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, i, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                Else
                    SetGridColAlignment(FORMOutput.GRD_PipeOptOutput, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, i, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                End If
                If PipeOptOutputParams(ColIndex(i)).UnitType >= 0 Then
                    OutputUnitIndex = GetUnitIndex(PipeOptOutputParams(ColIndex(i)).UnitType, UnitsText(i))
                Else
                    OutputUnitIndex = -1
                End If
                .ColData(i) = OutputUnitIndex
            Next i
            ' lasti starts at 0, so the first row opens a group. For object indices 3, 3, 5, rows
            ' 1 and 3 become subtotal rows with a top border, and row 2 does not.
            lasti = 0
            For l = 1 To NumRows
                If MultiScen Then
                    SetGridCellColor(FORMOutput.GRD_PipeOptOutput, MSOutputScenarioColor(MSOptPipeOutput.MSOutScenIndex(l)), l, 1, l, Count)
                Else
                    SetGridCellColor(FORMOutput.GRD_PipeOptOutput, System.Drawing.Color.White, l, 1, l, Count)
                End If
                If MultiScen = True Then
                    If lasti <> .RowData(l) Then
                        .OutlineCol = 0
                        .OutlineBar = 2
                        .IsSubtotal(l) = True
                        .DrawTopBorder(l, 0, l, Count, 1)
                    Else
                        .IsSubtotal(l) = False
                    End If
                    lasti = .RowData(l)
                End If
            Next l
            ' Clears the current cell and scrolls to the first data cell.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

    End Sub

End Module
