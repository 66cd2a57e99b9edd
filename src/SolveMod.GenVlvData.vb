' Builds the valve summary table on the output form's general tab strip. GetMSRowIndexForSlurry
' copies the slurry output row list into a 1-based array. DispGenVlvData reads the selected valve
' parameters in display order and fetches each column's values for every valve row. It joins them
' into tab-delimited row strings and either builds a new tab page and grid or overwrites the
' existing grid rows. It then colours and groups rows by scenario, sets headers, widths, alignment
' and unit indexes, and finally adds or removes the transient valve tab. Option Compare Text makes
' string comparisons in the module case-insensitive.
Option Compare Text

Partial Module SolveMod

    '-------------------------------------------------------------------------
    ' UPDATE PROCEDURE CHANGE RECORD
    ' DATE		REASON
    ' 12/10/18  Prepare code for recent DLL and translation upgrades.
    '-------------------------------------------------------------------------
    Friend Sub GetMSRowIndexForSlurry(ByRef NumDataObjs As Integer, ByRef RowIndexArray() As Integer)

        'PURPOSE: Get the row indexes of selected objects for display in the output
        Dim row As Integer
        Dim i As Integer

        ' NumDataObjs is passed ByRef, so the caller receives the item count along with the filled
        ' array.
        NumDataObjs = MSSlurryOutput.NumItems

        ' ReDim to NumDataObjs gives indexes 0 to NumDataObjs, and only 1 to NumDataObjs are
        ' filled, so slot 0 is never set; with 3 items the array has 4 slots and uses 1 to 3. With
        ' no items the loop does not run and the single slot stays 0.
        ReDim RowIndexArray(NumDataObjs)
        For row = 1 To NumDataObjs
            RowIndexArray(row) = MSSlurryOutput(row)
        Next row

    End Sub
    ''' <summary>
    ''' When SetupOutput is True, the tab page is created and the grid is rebuilt from scratch, one
    ''' row per valve output item. When it is False, the text of rows that already exist is
    ''' rewritten in place. TimeStep is passed to the value and label lookups, and a value below 0
    ''' gives the plain "Jct" corner header instead of a time header.
    ''' </summary>
    Private Sub DispGenVlvData(Optional ByRef SetupOutput As Boolean = True, Optional ByRef TimeStep As Integer = -1)

        '**********************************************************************
        ' Purpose: To create a table showing the general output data
        '          for valves in this study.
        '
        ' Calls: GetValveSumOutputVars, GetValveSumTextOnlyVars
        '**********************************************************************

        ' UPDATE PROCEDURE CHANGE RECORD
        ' DATE		REASON
        ' 12/10/18  Prepare code for recent DLL and translation upgrades.
        '**********************************************************************

        Dim VarFValve() As Integer
        Dim i As Integer
        Dim ValveSumCol As Integer
        Dim FieldWidth As Integer

        Dim rowIdx As Integer
        Dim numValveSumOutputObjs As Integer
        Dim A_rowIdx() As Integer

        Dim NumDataObjs As Integer
        Dim col As Integer
        Dim ValveSumColText() As String
        Dim ValveSumTextOutput() As String

        Dim k As Integer
        Dim ValveSumGridRowText As String
        Dim ValveSumRowAllOutput() As String
        Dim ValveSumRowOutput() As Double
        Dim STableInfo As RENVEVIATabPage
        Dim AddedRow As C1.Win.C1FlexGrid.Row

        Dim FlagOut As Integer
        Dim MaxValue As Double
        Dim MinValue As Double

        Dim MinStringLength As Integer
        Dim colwidth1 As Integer
        Dim colwidth2 As Integer
        Dim ColCaption As String
        Dim ColWidth As Integer
        Dim AvailableValveSumWidth As Integer

        Dim rowtext As String

        Dim PrevObjectRowIndex As Integer
        Dim SumOutputToDisplay As OutputForm.summarygridEnum
        Dim SourceGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim DisplayBackColor As Color

        Dim ColumnReductionText As String
        Dim ColumnAddText As String
        Dim ColumnLastWidth As Integer
        Dim ColumnCaptionWidth As Integer
        Dim ColumnCaptionTallerThanDefault As Boolean

        Dim SpecCondFound As Boolean
        Dim DisplayText As String
        Dim ModifyGrid As Boolean
        Dim DisplayType As OutputForm.summarygridEnum
        Dim vstring As OutputForm.SummaryGrid

        ' A nonzero MultiScenDisplay sets both flags. SpecCondFound is passed to the value and
        ' row-label lookups. ModifyGrid switches on per-scenario colouring and the subtotal
        ' grouping of rows.
        If OutputData.MultiScenDisplay = 0 Then
            SpecCondFound = False
            ModifyGrid = False
        Else
            SpecCondFound = True
            ModifyGrid = True
        End If

        ' This return comes before anything else, so with no valve items even the transient tab
        ' handling at the end is skipped. With zero parameters used, only the grid is skipped.
        If MSValveSumOutput.NumItems = 0 Then Return
        If OutputData.NumValveSumParamsUsed <> 0 Then

            ' It's possible (and probably desirable) to display only variables for valves in this study,
            ' because logic has been provided to add column totals.
            ' no reason to hide it. If hid and point is clicked the init of gridata is called which sets show again to true

            'display status while preparing output information
            FORMMDI.displayStatus("Preparing Output -- Valve Results")
            ' DoEvents lets the status message repaint before the long data gathering starts.
            System.Windows.Forms.Application.DoEvents()

            'This is used in determining which variable addresses are required for output
            ReDim VarFValve(OutputData.NumValveSumParamsUsed)
            ' Both arrays are 1-based like the display order list. After the loop ValveSumCol
            ' equals NumValveSumParamsUsed, and each display entry records the grid column it
            ' occupies.
            ReDim ValveSumColText(OutputData.NumValveSumParamsUsed)
            ValveSumCol = 0

            'GET THE VARIABLES THAT WILL be DISPLAYED IN THIS FORM
            '************************************************************************
            For i = 1 To OutputData.NumValveSumParamsUsed

                ValveSumCol = ValveSumCol + 1
                VarFValve(ValveSumCol) = OutputData.DisplayOrderValveSum(i).ParamID
                ValveSumColText(ValveSumCol) = OutputData.DisplayOrderValveSum(i).OutputDisplayUnits
                OutputData.DisplayOrderValveSum(i).GridColumn = ValveSumCol
            Next

            Dim numValveSumOutputObjsTemp As Integer = MSValveSumOutput.NumItems
            If numValveSumOutputObjsTemp = 0 Then Return
            ReDim A_rowIdx(numValveSumOutputObjsTemp)
            ' A_rowIdx holds the 1-based list of output rows that is handed to both value getters.
            For rowIdx = 1 To numValveSumOutputObjsTemp : A_rowIdx(rowIdx) = MSValveSumOutput(rowIdx) : Next
            numValveSumOutputObjs = numValveSumOutputObjsTemp + 1

            'display the output
            If numValveSumOutputObjsTemp = 0 Then Return
            ' Each row string starts empty, because String.Concat treats Nothing as empty. Every
            ' column appends its cell text and a tab, so with two columns a row becomes
            ' "a<tab>b<tab>". The leading label and tab are added later, so the text lines up with
            ' grid columns 0 to ValveSumCol.
            ReDim ValveSumRowAllOutput(numValveSumOutputObjsTemp)
            For col = 1 To ValveSumCol     'columns

                ' Text-only parameters are fetched as strings and appended unchanged. All others
                ' go through the numeric path and its formatting.
                If ValveSumOutputParams(VarFValve(col)).TextOnlyOutput Then
                    ReDim ValveSumTextOutput(numValveSumOutputObjsTemp)
                    GetValveSumTextOnlyVars(numValveSumOutputObjsTemp, A_rowIdx, ValveSumTextOutput, VarFValve(col), -1, -1)
                    For rowIdx = 1 To numValveSumOutputObjsTemp 'rows
                        ValveSumRowAllOutput(rowIdx) = System.String.Concat(ValveSumRowAllOutput(rowIdx), ValveSumTextOutput(rowIdx), vbTab)
                    Next

                Else 'numeric output
                    ReDim ValveSumRowOutput(numValveSumOutputObjsTemp)
                    GetValveSumOutputVars(numValveSumOutputObjsTemp, A_rowIdx, ValveSumRowOutput, VarFValve(col), ValveSumColText(col), -1, True, TimeStep, SpecCondFound)
                    ' The column's absolute minimum and maximum are found once and passed to
                    ' FormattedNumber for every cell, together with OutputData.Digits.
                    Find_MaxMin_AbsoluteValues_In_Array(ValveSumRowOutput, numValveSumOutputObjsTemp, MinValue, MaxValue)
                    For rowIdx = 1 To numValveSumOutputObjsTemp 'rows
                        ' Values not greater than GetSpecialOutputFlags(0, True) are treated as
                        ' flag codes. They are shown as the text returned by GetSpecialOutputText
                        ' instead of a number.
                        If ValveSumRowOutput(rowIdx) > GetSpecialOutputFlags(0, True) Then
                            ValveSumRowAllOutput(rowIdx) = System.String.Concat(ValveSumRowAllOutput(rowIdx), FormattedNumber(ValveSumRowOutput(rowIdx), MinValue, MaxValue, OutputData.Digits), vbTab)
                        Else
                            ValveSumRowAllOutput(rowIdx) = System.String.Concat(ValveSumRowAllOutput(rowIdx), GetSpecialOutputText(ValveSumRowOutput(rowIdx)), vbTab)
                        End If
                    Next
                End If

            Next

            Err.Clear()
            If SetupOutput Then
                'STABLE TABPAGE TO the TAB STRIP
                '************************************************************************
                With FORMOutput.TAB_GeneralOutput
                    ' The tab page's Name "Valve_Summary" is the key that RemoveTabFromTabStrip
                    ' uses later to take the page away. The page hosts the shared valve summary
                    ' grid control.
                    STableInfo = New RENVEVIATabPage
                    With STableInfo
                        .Name = "Valve_Summary"
                        .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupVALVE_INFO, "Valve Summary", "", "", "", "")
                        .Tag = FORMOutput.GridTagSummary(OutputForm.summarygridEnum.summarygridValve)
                        .Controls.Add(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve))
                        .BackColor = System.Drawing.SystemColors.Control
                    End With
                    .TabPages.Add(STableInfo)
                End With
            End If

            With FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve)
                If SetupOutput Then
                    ' The grid stays hidden while it is rebuilt and is shown again only at the
                    ' end. An early exit on an empty grid leaves it hidden.
                    .Visible = False
                    ' This line speeds things up when there is a lot of valveSummaryData.
                    .Clear()
                    .Tag = FORMOutput.GridTagSummary(OutputForm.summarygridEnum.summarygridValve)
                    .Dock = System.Windows.Forms.DockStyle.Fill
                    .InitRENVEVIAGrid(FORMOutput.Name, True)

                    ' there can be subtotals
                    PrevObjectRowIndex = 0

                    ' Rows = 1 keeps only the header row, so each AddItem below lands on grid row
                    ' rowIdx. Cols adds one column, column 0, for the row label.
                    .Rows = 1

                    .Cols = ValveSumCol + 1
                End If 'SetupOutput

                'display everything in ValveSumOutputData
                For rowIdx = 1 To numValveSumOutputObjsTemp
                    If SetupOutput Then
                        ' if scenario then display table of sums
                        ValveSumGridRowText = System.String.Concat(GetRowTextWithSpclCondSymbol(COMPDATA.objtypesEnum.objtypeValveSummary, rowIdx, SpecCondFound, TimeStep), vbTab, ValveSumRowAllOutput(rowIdx))
                        ' Each row's cell data structure is initialised right after the row is
                        ' added, using the same index.
                        AddedRow = .AddItem(ValveSumGridRowText)
                        .InitCellDataStructForRow(rowIdx)
                    Else
                        ' In refresh mode, row rowIdx from column 0 to ValveSumCol is selected and
                        ' Clip spreads the tab-delimited text across those cells. This relies on
                        ' the rows created by an earlier setup call.
                        .Row = rowIdx
                        .RowSel = rowIdx
                        .Col = 0
                        .ColSel = ValveSumCol
                        .Clip = System.String.Concat(GetRowTextWithSpclCondSymbol(COMPDATA.objtypesEnum.objtypeValveSummary, rowIdx, SpecCondFound, TimeStep), vbTab, ValveSumRowAllOutput(rowIdx))

                    End If
                    ' RowData stores the object index of each row, and the grouping loop below
                    ' compares it between rows.
                    .RowData(rowIdx) = MSValveSumOutput.CurrentScenarioObjIndex(rowIdx)
                Next

                'this makes the background color of the data cells a different color for each scenario
                For rowIdx = 1 To numValveSumOutputObjsTemp
                    If ModifyGrid Then
                        ' Only data columns 1 to ValveSumCol are coloured. Column 0, the label
                        ' column, keeps its own look.
                        DisplayBackColor = MSOutputScenarioColor(MSValveSumOutput.MSOutScenIndex(rowIdx))
                        'logic is completely different than if scenarios not present
                        SetGridCellColor(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), DisplayBackColor, rowIdx, 1, rowIdx, ValveSumCol)
                    Else
                        SetGridCellColor(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), Color.White, rowIdx, 1, rowIdx, ValveSumCol)
                    End If
                    If ModifyGrid Then
                        ' A row whose RowData differs from the previous row's starts a new group.
                        ' It is flagged as a subtotal with a top border. For RowData 5, 5, 7, rows
                        ' 1 and 3 start groups and row 2 does not.
                        If PrevObjectRowIndex <> .RowData(rowIdx) Then
                            .OutlineCol = 0
                            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple
                            .IsSubtotal(rowIdx) = True
                            .DrawTopBorder(rowIdx, 0, rowIdx, ValveSumCol, 1)
                        Else
                            .IsSubtotal(rowIdx) = False
                        End If
                        PrevObjectRowIndex = CInt(.RowData(rowIdx))
                    End If
                Next


                ' Only the header row means no data rows were added. The tab is removed and the
                ' method exits, which also skips the transient tab handling at the end.
                If .Rows = 1 Then
                    ' remove tab
                    With FORMOutput
                        CommonControls.RemoveTabFromTabStrip(.TAB_GeneralOutput, "Valve_Summary")
                    End With
                    Exit Sub
                End If

                'set col 0 width based on longest string
                .Row = 0
                .Col = 0
                ' In time-step mode the corner header has three lines: "Time:", the current time
                ' text and "Jct".
                If TimeStep < 0 Then
                    .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", "")
                Else
                    rowtext = System.String.Concat(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", ""), ":")
                    rowtext = System.String.Concat(rowtext, vbCrLf, FORMOutput.CurrentTimeText(TimeStep, False))
                    rowtext = System.String.Concat(rowtext, vbCrLf, LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Jct", "", "", "", ""))
                    .Text = rowtext
                End If
                'fix column width(setup output)
                For col = 1 To ValveSumCol
                    .Col = col
                    .Row = 0
                    ' With WrapHeaders at 0 the single-line header with units is used. Otherwise
                    ' the column is autosized twice, once with an empty header (data width only)
                    ' and once with the header without units. If that header is wider than the
                    ' data, the three-line header is chosen. In refresh mode headers are not
                    ' rewritten, but columns are still autosized.
                    If SetupOutput And OutputData.WrapHeaders = 0 Then
                        .Text = ValveSumOutputParams(VarFValve(col)).HeaderText(ValveSumColText(col))
                    ElseIf SetupOutput Then
                        ' get the first length
                        .Text = ""
                        .AutoSizeCol(col)
                        colwidth1 = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve).ColumnCollection(.Col).Width
                        .Text = ValveSumOutputParams(VarFValve(col)).HeaderNoUnits
                        ' get the length and compare with first length 
                        .AutoSizeCol(col)
                        colwidth2 = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve).ColumnCollection(.Col).Width
                        If colwidth2 > colwidth1 Then
                            .Text = ValveSumOutputParams(VarFValve(col)).HeaderText3Lines(ValveSumColText(col))
                        Else
                            .Text = ValveSumOutputParams(VarFValve(col))(ValveSumColText(col))
                        End If
                    End If
                    ' set the width of the column auto determination of the width
                    .AutoSizeCol(col)

                    ' Numeric columns are right-aligned and text-only columns are left-aligned,
                    ' from row 1 down, with a centred header.
                    If Not ValveSumOutputParams(VarFValve(col)).TextOnlyOutput Then
                        SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                    Else
                        SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
                    End If
                    With ValveSumOutputParams(VarFValve(col))
                        ' ColData keeps the unit index for the column's unit type and display
                        ' units. It holds -1 when the parameter has no unit type.
                        If .UnitType >= 0 Then
                            FieldWidth = UNITS.GetUnitIndex(.UnitType, ValveSumColText(col))
                        Else
                            FieldWidth = -1
                        End If
                    End With

                    .ColData(col) = FieldWidth
                Next col

                If SetupOutput Then
                    ' In multi-scenario mode the label column is left-aligned to sit next to the
                    ' outline bar. Otherwise it is centred.
                    If ModifyGrid Then
                        SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                    Else
                        SetGridColAlignment(FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridValve), C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, 0, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
                    End If
                End If

                ' trying to set the width should be last because when then the autodetect of column width is using the control width
                If ModifyGrid Then
                    ' Column 0 is sized here, after its multi-line header text has been set, so
                    ' its width covers that text. In multi-scenario mode AutoDetectCount is added
                    ' on top of the autosized width.
                    .AutoSizeCol(0)
                    .ColWidth(0) += AutoDetectCount
                Else
                    .AutoSizeCol(0)
                End If

                'SCROLL the GRID to begin with just column headers in sight.
                .Row = -1
                .Col = -1
                .TopRow = 1
                .LeftCol = 1
                .Visible = True
            End With
        End If

        ' The transient tab is built only during setup, so a refresh leaves an existing one alone.
        ' In every other analysis type, or after a solver error, the "Valve_Transient" tab is
        ' removed.
        If (FORMMDI.AnalysisType = AnalysisTypeEnum.analysisTypeTransientXTS) And (TransientSolverError = SolverErrorEnum.NO_ERRORS) Then
            If SetupOutput Then
                ' DISPLAY the TRANSIENT data in another TAB
                Call DispGenVlvTransientData()
            End If
        Else
            ' remove tab
            With FORMOutput
                CommonControls.RemoveTabFromTabStrip(.TAB_GeneralOutput, "Valve_Transient")
            End With
        End If

    End Sub

End Module
