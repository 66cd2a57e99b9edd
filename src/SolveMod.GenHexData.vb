' Fills the heat exchanger summary grid on the output form from the items in MSHexSumOutput.
' DispGenHexData first turns each used display parameter into one tab-separated text column for
' every item. It then either builds a new tab page and grid (SetupOutput True) or rewrites the
' existing rows in place. Row 0 holds the headers and column 0 the row labels, so the grid is
' NumItems + 1 rows by parameter count + 1 columns. Transient results then go to
' DispGenHexTransientData, or their tab is removed.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Module SolveMod



#Region "private"


#End Region

#Region "Display Routines"
    ''' <summary>
    ''' SetupOutput True creates the tab and sizes the grid; False only refreshes text in a grid
    ''' already built. TimeStep -1 gives the steady header "Jct". A value of 0 or more puts the time
    ''' text above it and is passed on to the value lookup.
    ''' </summary>
    Private Sub DispGenHexData(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)
        Dim j As Integer
        Dim m As Integer
        Dim InputID() As Integer
        Dim MaxVal As Double, MinVal As Double
        Dim TextName As String
        Dim i As Integer
        Dim ObjID As Integer
        Dim LastUnit() As String
        Dim TextTotal() As String
        Dim OutputVal() As Double
        Dim OutputText() As String
        Dim MSOutputVals() As Integer
        Dim NumItems As Integer
        Dim TextRow As Integer
        Dim rbgColor As System.Drawing.Color
        Dim PreviousHeaderWidth As Integer
        Dim NewHeaderWidth As Integer
        Dim UnitIndex As Integer
        Dim SummaryTab As RENVEVIATabPage

        Dim MSOutputChk As Boolean
        Dim MSFlag As Boolean

        ' Any non-zero MultiScenDisplay turns on multi-scenario mode. That mode affects the value
        ' lookup, row labels, shading and separator lines.
        If COMPDATA.OutputData.MultiScenDisplay = 0 Then
            MSOutputChk = False
            MSFlag = False
        Else
            MSOutputChk = True
            MSFlag = True
        End If

        ' Without any heat exchanger summary components nothing is built, and the transient tab
        ' handling at the end is skipped as well.
        If COMPDATA.NumberOfComponentTypes(COMPDATA.objtypesEnum.objtypeHexSummary) = 0 Then Exit Sub

        If COMPDATA.OutputData.NumHexSumParamsUsed <> 0 Then
            FORMMDI.displayStatus("Preparing Output -- Heat Exchanger Results")
            Application.DoEvents()

            ReDim InputID(COMPDATA.OutputData.NumHexSumParamsUsed)
            ReDim LastUnit(COMPDATA.OutputData.NumHexSumParamsUsed)

            ' m counts from 0 up to NumHexSumParamsUsed, so grid column i shows display-order
            ' parameter i. GridColumn records that mapping back on the display-order entry.
            For i = 1 To COMPDATA.OutputData.NumHexSumParamsUsed
                m = m + 1
                InputID(m) = COMPDATA.OutputData.DisplayOrderHexSum(i).ParamID
                LastUnit(m) = COMPDATA.OutputData.DisplayOrderHexSum(i).OutputDisplayUnits
                COMPDATA.OutputData.DisplayOrderHexSum(i).GridColumn = m
            Next i
            NumItems = MSHexSumOutput.NumItems
            If NumItems = 0 Then Exit Sub

            ' The item list is copied into a plain 1-based array because the value helpers take it
            ' in that form.
            ReDim MSOutputVals(NumItems)
            For j = 1 To NumItems
                MSOutputVals(j) = MSHexSumOutput(j)
            Next j

            ' One extra row is reserved for the header row 0. For example, 5 items give 6 grid
            ' rows.
            TextRow = NumItems + 1

            If NumItems = 0 Then Exit Sub
            ReDim TextTotal(NumItems)

            ' Each pass appends one column's cell plus a tab to every row string. After m passes a
            ' row reads "v1<tab>v2<tab>...<tab>vm<tab>".
            For i = 1 To m
                If COMPDATA.HexSumOutputParams(InputID(i)).TextOnlyOutput Then
                    ReDim OutputText(NumItems)
                    GetHexSumTextOnlyVars(NumItems, MSOutputVals, OutputText, InputID(i), -1)
                    For j = 1 To NumItems
                        TextTotal(j) = TextTotal(j) & OutputText(j) & vbTab
                    Next j
                Else
                    ReDim OutputVal(NumItems)
                    GetHexSumOutputVars(NumItems, MSOutputVals, OutputVal, InputID(i), LastUnit(i), -1, True, TimeStep, MSFlag)
                    ' The min and max of the absolute values are passed to FormattedNumber, so
                    ' every number in a column is formatted against the same range.
                    Call Find_MaxMin_AbsoluteValues_In_Array(OutputVal, NumItems, MinVal, MaxVal)


                    For j = 1 To NumItems
                        ObjID = MSOutputVals(j)
                        ' Values at or below the special-flag threshold are flag codes, not
                        ' results. They are shown as their special text instead of a number.
                        If OutputVal(j) > GetSpecialOutputFlags(0, True) Then
                            TextTotal(j) = TextTotal(j) & FormattedNumber(OutputVal(j), MinVal, MaxVal, COMPDATA.OutputData.Digits) & vbTab
                        Else
                            TextTotal(j) = TextTotal(j) & GetSpecialOutputText(OutputVal(j)) & vbTab
                        End If
                    Next j
                End If
            Next i

            Err.Clear()

            If SetupOutput Then
                With FORMOutput.TAB_GeneralOutput
                    ' The tab page takes the shared summary grid as its only control.
                    ' RemoveTabFromTabStrip later finds it by the name "Heat_Exchanger_Summary".
                    SummaryTab = New RENVEVIATabPage
                    With SummaryTab
                        .Name = "Heat_Exchanger_Summary"
                        .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Summary", "", "", "", "")
                        .Tag = FORMOutput.GridTagSummary(OutputForm.summarygridEnum.summarygridHex)
                        .Controls.Add(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex))
                        .BackColor = System.Drawing.SystemColors.Control
                    End With
                    .TabPages.Add(SummaryTab)
                End With
            End If

            With FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex)
                If SetupOutput Then
                    ' The grid stays hidden while it is being filled and is only shown again at
                    ' the end.
                    .Visible = False
                    .Clear()
                    .Tag = FORMOutput.GridTagSummary(OutputForm.summarygridEnum.summarygridHex)
                    .Dock = DockStyle.Fill
                    .InitRENVEVIAGrid(FORMOutput.Name, True)
                    ObjID = 0
                    .Rows = TextRow
                    .Cols = m + 1
                End If

                For j = 1 To NumItems
                    If SetupOutput Then
                        ' The label for column 0 is put in front of the row text. The whole
                        ' tab-separated string is then spread across columns 0 to Cols-1 of row j.
                        TextTotal(j) = GetRowTextWithSpclCondSymbol(COMPDATA.objtypesEnum.objtypeHexSummary, j, MSOutputChk, TimeStep) & vbTab & TextTotal(j)
                        .Cell(CellPropertySettings.flexcpText, j, 0, j, .Cols - 1) = TextTotal(j)
                        Call .InitCellDataStructForRow(j)
                    Else
                        ' The refresh path selects row j from column 0 to m and assigns the same
                        ' kind of string through Clip, which keeps the existing layout.
                        .Row = j
                        .RowSel = j
                        .Col = 0
                        .ColSel = m

                        .Clip = GetRowTextWithSpclCondSymbol(COMPDATA.objtypesEnum.objtypeHexSummary, j, MSOutputChk, TimeStep) & vbTab & TextTotal(j)

                    End If

                    ' RowData holds each row's object index. The separator loop below compares it
                    ' between rows to find where one object ends and the next begins.
                    .RowData(j) = MSHexSumOutput.CurrentScenarioObjIndex(j)
                Next j

                ObjID = 0
                'Alternate the grid background color by comp
                For j = 1 To NumItems

                    ' In multi-scenario mode each row's data cells take its scenario's colour;
                    ' otherwise they are reset to white. Column 0 is left as it is.
                    If MSOutputChk Then
                        rbgColor = MSOutputScenarioColor(MSHexSumOutput.MSOutScenIndex(j))
                        CommonControls.SetGridCellColor(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), rbgColor, j, 1, j, m)
                    Else
                        CommonControls.SetGridCellColor(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), System.Drawing.Color.White, j, 1, j, m)
                    End If

                    If MSOutputChk Then
                        ' ObjID starts at 0, so the first row always counts as a new object. Each
                        ' row whose object differs from the row above is marked as a subtotal and
                        ' gets a top border, which draws a line between devices.
                        If ObjID <> .RowData(j) Then

                            'create separation line between devices
                            .OutlineCol = 0
                            .OutlineBar = OutlineBarSettings.flexOutlineBarSimple
                            .IsSubtotal(j) = True
                            .DrawTopBorder(j, 0, j, m, 1)
                        Else
                            .IsSubtotal(j) = False

                        End If
                        ObjID = .RowData(j)
                    End If

                Next j

                ' A grid with only its header row has no data to show. The tab is removed and the
                ' method returns before the transient tab handling.
                If .Rows = 1 Then
                    .Visible = False
                    CommonControls.RemoveTabFromTabStrip(FORMOutput.TAB_GeneralOutput, "Heat_Exchanger_Summary")

                    Exit Sub
                End If

                .Row = 0
                .Col = 0
                If TimeStep < 0 Then
                    .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "")
                Else
                    TextName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ":"
                    TextName = TextName & vbNewLine & FORMOutput.CurrentTimeText(TimeStep, False)
                    TextName = TextName & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "")
                    .Text = TextName
                End If
                For j = 1 To m
                    .Col = j
                    .Row = 0
                    ' If headers are not wrapped, the single-line header with units is used. If
                    ' they are wrapped, the column is first autosized with a blank header to
                    ' measure the data width. Then the unit-free header is measured. When that
                    ' header is wider than the data, the three-line header is used; otherwise the
                    ' header is the parameter's default member indexed by the unit.
                    If COMPDATA.OutputData.WrapHeaders = 0 Then
                        .Text = COMPDATA.HexSumOutputParams(InputID(j)).HeaderText(LastUnit(j))
                    Else
                        .Text = ""
                        .AutoSizeCol(j)
                        PreviousHeaderWidth = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex).ColumnCollection(.Col).Width
                        .Text = COMPDATA.HexSumOutputParams(InputID(j)).HeaderNoUnits
                        .AutoSizeCol(j)
                        NewHeaderWidth = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex).ColumnCollection(.Col).Width
                        If NewHeaderWidth > PreviousHeaderWidth Then
                            .Text = COMPDATA.HexSumOutputParams(InputID(j)).HeaderText3Lines(LastUnit(j))
                        Else
                            .Text = COMPDATA.HexSumOutputParams(InputID(j))(LastUnit(j))
                        End If
                    End If
                    .AutoSizeCol(j)
                    ' Numeric columns are right-aligned and text-only columns left-aligned, with
                    ' headers centred at the top.
                    If COMPDATA.HexSumOutputParams(InputID(j)).TextOnlyOutput = False Then
                        CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), TextAlignEnum.RightBottom, j, 1, TextAlignEnum.CenterTop)
                    Else
                        CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), TextAlignEnum.LeftBottom, j, 1, TextAlignEnum.CenterTop)
                    End If
                    With COMPDATA.HexSumOutputParams(InputID(j))
                        ' ColData keeps each column's unit index, or -1 when the parameter has no
                        ' unit type (UnitType below 0).
                        If .UnitType >= 0 Then UnitIndex = GetUnitIndex(.UnitType, LastUnit(j)) Else UnitIndex = -1
                    End With
                    .ColData(j) = UnitIndex
                Next j

                If SetupOutput Then
                    If MSOutputChk Then
                        CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), TextAlignEnum.LeftBottom, 0, 1, TextAlignEnum.CenterCenter)
                    Else
                        CommonControls.SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridHex), TextAlignEnum.CenterBottom, 0, 1, TextAlignEnum.CenterCenter)
                    End If
                End If

                If MSOutputChk Then
                    Call .AutoSizeCol(0)
                    ' In multi-scenario mode the label column is widened beyond its autosized
                    ' width by AutoDetectCount.
                    .ColWidth(0) = .ColWidth(0) + AutoDetectCount
                Else
                    Call .AutoSizeCol(0)
                End If
                ' Clears the current cell and scrolls the view back to the first data row and
                ' column before the grid is shown.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1
                .Visible = True
            End With
        End If

        ' The transient tab is only built during setup, for an XTS transient analysis with no
        ' solver error. For any other analysis type, or after a solver error, any existing
        ' transient tab is removed.
        If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) And TransientSolverError = SolverErrorEnum.NO_ERRORS Then
            If SetupOutput Then DispGenHexTransientData()
        Else
            CommonControls.RemoveTabFromTabStrip(FORMOutput.TAB_GeneralOutput, "Heat_Exchanger_Transient")
        End If


    End Sub


#End Region


End Module
