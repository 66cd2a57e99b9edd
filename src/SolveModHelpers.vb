' Builds the transient heat-exchanger summary tab on the output form. It gathers the output
' parameters and the shown transient heat-exchanger junctions, then builds one tab-separated text
' row per junction and printed time step. It then adds those rows to the summary grid as outline
' groups, one group per junction. The grid is cleared and hidden before filling and shown again
' only at the end. The tab is removed again if no data rows were added.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraTab
Imports DevExpress.XtraTreeList
Imports System.Windows.Forms
Imports System.Drawing
Partial Module SolveMod

    ''' <summary>
    ''' Does nothing unless the model has transient heat-exchanger components and at least one of
    ''' them is marked to show in output. All arrays here are used from index 1, so element 0 stays
    ''' unused.
    ''' </summary>
    Private Sub DispGenHexTransientData()

        Dim ICase, Index, NumTypeComps, NumVarsPrinted As Integer
        Dim TimeControlIndex, TimeIncrement As Integer
        Dim ParamIDs() As Integer
        Dim El, K, Row, RowIndex, StartRow, StopRow, SpecCondAndStatusFlag As Integer
        Dim NumParamsUsed, NumOutputRowVarsPrinted, tWidth1, tWidth2 As Integer
        Dim TempJctObj As CJctCommon
        Dim RowVarText, DisplayUnits(), RowStr(), OutputRowText() As String
        Dim MaxValue, MinValue, OutputRowNumericValues() As Double
        Dim JctRow(), outChar As String
        Dim JctIntNumber() As Integer
        Dim JctElementIndex() As Integer
        Dim JctRowOutputStartIndex() As Integer
        Dim tTabPage As RENVEVIATabPage

        '***********************************************************************************************************************************************************
        'First check if any heat exchangers are defined

        NumTypeComps = COMPDATA.NumberOfComponentTypes(COMPDATA.objtypesEnum.objtypeGenHexTransient)
        If NumTypeComps = 0 Then Exit Sub

        'Second, fill up summary grid with the correct data
        ReDim ParamIDs(COMPDATA.OutputData.NumHexTransSumParamsUsed)
        ' ParamIDs and DisplayUnits are parallel arrays. Position K is grid column K, and the same
        ' K is written back into GridColumn so other code can find a parameter's column.
        ReDim DisplayUnits(COMPDATA.OutputData.NumHexTransSumParamsUsed)
        NumParamsUsed = 0
        For Index = 1 To COMPDATA.OutputData.NumHexTransSumParamsUsed
            NumParamsUsed = NumParamsUsed + 1
            ParamIDs(NumParamsUsed) = COMPDATA.OutputData.DisplayOrderHexTrans(Index).ParamID
            DisplayUnits(NumParamsUsed) = COMPDATA.OutputData.DisplayOrderHexTrans(Index).OutputDisplayUnits
            COMPDATA.OutputData.DisplayOrderHexTrans(Index).GridColumn = NumParamsUsed
        Next Index
        'Count total number of rows that will be printed
        NumVarsPrinted = 0
        ReDim JctElementIndex(NumTypeComps)
        ReDim JctIntNumber(NumTypeComps)
        ReDim JctRow(NumTypeComps)
        ReDim JctRowOutputStartIndex(NumTypeComps)
        ' Walks junctions in display-row order through JctIndexFromRow, so grid groups follow the
        ' on-screen junction order rather than storage order. The four Jct arrays stay parallel
        ' for each printed junction.
        For Index = 1 To GlobalMod.MaxJctIndex
            El = JctIndexFromRow(Index)
            TempJctObj = GlobalMod.JctObj(El)
            If (TempJctObj.ShowInOutput) And (TempJctObj.JctType = COMPDATA.objtypesEnum.objtypeGenHexTransient) Then
                NumVarsPrinted = (NumVarsPrinted + 1)
                JctElementIndex(NumVarsPrinted) = El
                JctIntNumber(NumVarsPrinted) = GlobalMod.JctObj(El).Number
                JctRow(NumVarsPrinted) = Format(JctIntNumber(NumVarsPrinted), "###0")
                ' The row tag for this junction in the current scenario. It is used below to look
                ' up per-time-step status.
                JctRowOutputStartIndex(NumVarsPrinted) = MSHexSumOutput.GetRowFromTag(GlobalMod.JctObj(El).Number, COMPDATA.ScenarioMgr.CurrentNumber)
            End If
            TempJctObj = Nothing
        Next Index
        ' This covers the case where transient heat exchangers exist but every one is hidden from
        ' output.
        If NumVarsPrinted = 0 Then Exit Sub

        With GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans))
            .Visible = False   'This is done so that each scrollbar event (.scroll) is not fired
            .Clear()
            .Tag = GlobalMod.FORMOutput.GridTagSummary(6)
            .Dock = DockStyle.Fill
            .InitRENVEVIAGrid(FORMOutput.Name, True)
        End With
        ' Number of printed time points per junction, counting time zero. For example, 100 steps
        ' with Frequency 10 gives 100 \ 10 + 1 = 11 rows per junction (times 0, 10, … 100).
        TimeIncrement = COMPDATA.TransientControl.TotalTimeSteps \ COMPDATA.TransientControl.Frequency + 1
        NumOutputRowVarsPrinted = NumVarsPrinted
        ReDim RowStr(NumOutputRowVarsPrinted * TimeIncrement)
        ' These sizes are provisional. Rows is reset to 1 later and the rows are rebuilt with
        ' AddItem.
        GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)).Cols = NumParamsUsed + 1
        GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)).Enabled = True
        GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)).Rows = NumOutputRowVarsPrinted * TimeIncrement + 1

        'First, fill Data Array for Grid.
        TimeControlIndex = 0
        ' Outer loop over printed time steps. Each pass appends one cell per parameter to every
        ' junction's row for that time.
        For ICase = 0 To COMPDATA.TransientControl.TotalTimeSteps Step COMPDATA.TransientControl.Frequency
            TimeControlIndex = (TimeControlIndex + 1)  'Index into RowStr(NumVarsPrinted+1,:)
            For Index = 1 To NumVarsPrinted
                TempJctObj = GlobalMod.JctObj(Math.Abs(JctElementIndex(Index)))
                ' Refreshes each junction's SolutionStatus for this time step. The "No Solution"
                ' branch below reads that status.
                TempJctObj.SolutionStatus = CInt(GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypeHexSummary, JctRowOutputStartIndex(Index), 60, ICase))
            Next Index

            For K = 1 To NumParamsUsed
                'I assume a maximum of 3 comparison values for each component.
                'Key into array based on what grid will read as variable 1 ,2 or 3.  But use the actual I value
                '(which are indeed the same) for the rest of the code.  - BTW, Index is just I since use of
                'GlobalMod.ActiveVar property of grid was dropped because interfered with groups array which
                'uses the active variable.
                'Do special text variable outputs here

                'My assumption is that all text only outputs are numbers
                If COMPDATA.HexTransSumOutputParams(ParamIDs(K)).TextOnlyOutput Then
                    'Get independent displayable variable information for the current section.
                    ReDim OutputRowText(NumVarsPrinted)
                    ' Text-only values are appended unformatted, one cell per junction.
                    GetHexSumTextOnlyVars(NumVarsPrinted, JctElementIndex, OutputRowText, ParamIDs(K), 0)
                    For Index = 1 To NumVarsPrinted
                        ' Rows are grouped by junction and then by time. For example, with 11 rows
                        ' per junction and Frequency 10, junction 2 at ICase 30 maps to (2-1)*11 +
                        ' 1 + 3 = 15.
                        RowIndex = (Index - 1) * TimeIncrement + 1 + (ICase \ COMPDATA.TransientControl.Frequency)
                        RowStr(RowIndex) = RowStr(RowIndex) & OutputRowText(Index) & vbTab
                    Next Index

                Else

                    '11/05/08 In following code make number of rows match number of printed jcts for
                    'Ploss not NumberOfRow(objtypeMicroCirculator)

                    'Get independent displayable variable information for the current section.
                    ReDim OutputRowNumericValues(NumVarsPrinted)
                    ' Fetches this parameter's value for every printed junction at time step
                    ' ICase, in the chosen display units.
                    GetHexSumOutputVars(NumVarsPrinted, JctElementIndex, OutputRowNumericValues, ParamIDs(K), DisplayUnits(K), 0, True, ICase, False)

                    'Find max value
                    CommonNumbers.Find_MaxMin_AbsoluteValues_In_Array(OutputRowNumericValues, NumVarsPrinted, MinValue, MaxValue)

                    For Index = 1 To NumVarsPrinted

                        El = JctElementIndex(Index)
                        RowIndex = (Index - 1) * TimeIncrement + 1 + (ICase \ COMPDATA.TransientControl.Frequency)
                        ' Values at or below the special-output threshold are flag values, not
                        ' results. They are shown as text instead of a number.
                        If OutputRowNumericValues(Index) > GetSpecialOutputFlags(0, True) Then
                            RowStr(RowIndex) = RowStr(RowIndex) & FormattedNumber(OutputRowNumericValues(Index), MinValue, MaxValue, COMPDATA.OutputData.Digits) & vbTab
                        Else

                            'It is an error status so no value is calculated for it.
                            If (GlobalMod.JctObj(El).SolutionStatus <> 0) Then
                                RowStr(RowIndex) = RowStr(RowIndex) & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, "No Solution", "", "", "", "") & vbTab
                            Else
                                RowStr(RowIndex) = RowStr(RowIndex) & GetSpecialOutputText(OutputRowNumericValues(Index)) & vbTab
                            End If

                        End If

                    Next Index
                End If
            Next K
        Next ICase
        'Second, set up display in grid.
        Err.Clear()
        ' The tab page gets the same Tag as the grid. The grid is moved onto this page.
        tTabPage = New RENVEVIATabPage
        With tTabPage
            .Name = "Heat_Exchanger_Transient"
            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupHEX_INFO, "Heat Exchanger Transient", "", "", "", "")
            .Tag = GlobalMod.FORMOutput.GridTagSummary(6)
            .Controls.Add(GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)))
            .BackColor = SystemColors.Control
        End With
        GlobalMod.FORMOutput.TAB_GeneralOutput.TabPages.Add(tTabPage)
        With GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans))
            ' Drops the provisional rows so AddItem rebuilds the body from row 1 after the header
            ' row.
            .Rows = 1
            .Cols = NumParamsUsed + 1
            .OutlineCol = 0
            .OutlineBar = OutlineBarSettings.flexOutlineBarSimple


            ' Each junction gets its own block of rows. ICase restarts at 0 and advances by
            ' Frequency per row, so the time label matches the RowStr entry being added.
            For Index = 1 To NumVarsPrinted
                ICase = 0
                StartRow = 1 + (Index - 1) * TimeIncrement
                StopRow = (Index) * TimeIncrement    'vars times printed each one
                For Row = StartRow To StopRow
                    ' A status flag of 1 or 2 prefixes the junction label with the workspace's
                    ' closed-junction symbol.
                    SpecCondAndStatusFlag = CInt(GetSpecCondAndStatus(COMPDATA.objtypesEnum.objtypeHexSummary, JctRowOutputStartIndex(Index), 61, ICase))
                    If (SpecCondAndStatusFlag = 1) Or (SpecCondAndStatusFlag = 2) Then
                        RowVarText = COMPDATA.WorkspacePref.ClosedJctSymbol.ToString.Trim
                    Else
                        RowVarText = ""
                    End If
                    RowVarText = "    " & RowVarText
                    'this first column is the element number and the status
                    .AddItem(RowVarText & JctRow(Index) & " " & AddParen(FORMOutput.CurrentTimeText(ICase, False) _
                                , False) & vbTab & RowStr(Row))
                    ' Column 0 holds the indented junction number with the time in parentheses.
                    ' The remaining tab-separated cells fill the parameter columns.
                    .InitCellDataStructForRow(Row)  'add place holders for all the user defined cell data and color settings and units
                    ' RowData keeps the junction element index so later code can map a grid row
                    ' back to its junction.
                    .RowData(.Rows - 1) = JctElementIndex(Index)
                    ' The time-zero row of each junction is marked as a subtotal. It acts as the
                    ' outline node that the later rows collapse under.
                    If ICase = 0 Then
                        .IsSubtotal(.Rows - 1) = True
                    Else
                        .IsSubtotal(.Rows - 1) = False
                    End If
                    ICase = ICase + COMPDATA.TransientControl.Frequency
                Next Row
            Next Index

            .DrawTopBorder(1, 0, 1, NumParamsUsed, 1)  'top boarder for per jct data
            ' Draws a separator above the first row of every junction block after the first. For
            ' example, 3 junctions with 11 rows each gives borders above rows 12 and 23.
            For StartRow = TimeIncrement To ((NumOutputRowVarsPrinted - 1) * TimeIncrement) Step TimeIncrement
                .DrawTopBorder(StartRow + 1, 0, StartRow + 1, NumParamsUsed, 1) 'top boarder for per jct data
            Next StartRow

            ' If no data rows were added, the tab just added is removed again.
            If .Rows = 1 Then
                CommonControls.RemoveTabFromTabStrip(FORMOutput.TAB_GeneralOutput, "Heat_Exchanger_Transient")
            Else
                .Row = 0
                .Col = 0
                outChar = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, "Heat Exchanger", "", "", "", "") & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "") & vbCrLf & AddParen(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", ""), False)
                .Text = outChar

                CommonControls.SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)), TextAlignEnum.LeftBottom, 0, 1, TextAlignEnum.CenterCenter)

                ' Column 0 is sized to the header and labels, plus an extra AutoDetectCount of
                ' width.
                .AutoSizeCol(0)
                .ColWidth(0) = .ColWidth(0) + AutoDetectCount

                'Fill in column headers
                For Index = 1 To NumParamsUsed
                    .Col = Index
                    .Row = 0
                    ' With WrapHeaders off, the header text comes from HeaderText for the column's
                    ' units.
                    If COMPDATA.OutputData.WrapHeaders = 0 Then
                        .Text = COMPDATA.HexTransSumOutputParams(ParamIDs(Index)).HeaderText(DisplayUnits(Index))
                    Else
                        ' Auto-sizes first with an empty header, which measures the width the data
                        ' needs. It then measures again with the header without units. If the bare
                        ' header would widen the column, the three-line header is used; otherwise
                        ' the default form for the units is used.
                        .Text = ""
                        .AutoSizeCol(Index)
                        tWidth1 = GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)).ColumnCollection(.Col).Width
                        .Text = COMPDATA.HexTransSumOutputParams(ParamIDs(Index)).HeaderNoUnits
                        .AutoSizeCol(Index)
                        tWidth2 = GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)).ColumnCollection(.Col).Width
                        If tWidth2 > tWidth1 Then
                            .Text = COMPDATA.HexTransSumOutputParams(ParamIDs(Index)).HeaderText3Lines(DisplayUnits(Index))
                        Else
                            .Text = COMPDATA.HexTransSumOutputParams(ParamIDs(Index))(DisplayUnits(Index))
                        End If
                    End If
                    .AutoSizeCol(Index)
                    ' Numeric columns are right-aligned and text-only columns left-aligned. Both
                    ' use a centered header.
                    If Not COMPDATA.HexTransSumOutputParams(CInt(ParamIDs(Index))).TextOnlyOutput Then
                        'Right justify all numbers
                        CommonControls.SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)), TextAlignEnum.RightBottom, Index, 1, TextAlignEnum.CenterTop)
                    Else
                        'Left justify all text
                        CommonControls.SetGridColAlignment(GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)), TextAlignEnum.LeftBottom, Index, 1, TextAlignEnum.CenterTop)
                    End If
                    Dim tmp As COutputParam = COMPDATA.HexTransSumOutputParams(ParamIDs(Index))
                    ' ColData holds the unit index for the column's display units, or -1 when the
                    ' parameter has no unit type.
                    If tmp.UnitType >= 0 Then
                        .ColData(Index) = UNITS.GetUnitIndex(tmp.UnitType, DisplayUnits(Index))
                    Else
                        .ColData(Index) = -1
                    End If
                Next Index

                ' Collapses every junction group, so only each junction's time-zero row shows at
                ' first.
                CommonControls.CollapseEntireGrid(GlobalMod.FORMOutput.GRDLST_Summary(CInt(OutputForm.summarygridEnum.summarygridHexTrans)))

                ' Clears the selection and scrolls to the top-left data cell before the grid is
                ' shown again.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1
                .Visible = True  'This is done so that each scrollbar event (.scroll) is not fired

            End If

        End With

    End Sub

End Module
