' Builds the pipe heat transfer results grid and finds topping junctions for the solver.
' DispPipeHTOutput reads the configured parameter columns from OutputData and picks the pipes
' flagged ShowInOutput. For each column it fetches per-pipe values through GetPipeHTInputVars
' (text) or GetPipeHTOutputVars (numbers) and adds them to one tab-delimited string per pipe, then
' adds those rows to the grid and sets headers, alignment and unit indexes. FindToppingJcts scans
' single-pipe junctions of type 2 or 4, resets leg status before each IsPresJctIsolated test, and
' appends each isolated junction to the shared topping arrays.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports System.Math
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab

Partial Module SolveMod

    Private Sub DispPipeHTOutput(Optional ByRef SetupTables As Boolean = True)

        Const MaxDisplayColCount As Integer = 150
        Dim ColNum(MaxDisplayColCount) As Integer
        Dim Header2LinesStr(MaxDisplayColCount) As String
        Dim i, Row, ClosedLineCount, ValCount, ValIndex As Integer
        Dim MaxPresValue, MinPresValue As Double
        Dim RowValueStr() As String
        Dim RowPipeIndex(MaxPipeIndex) As Integer
        Dim RowPipeNum(MaxPipeIndex) As String
        Dim ClosedLineIndex() As Integer
        Dim FoundUnitIndex As Integer
        Dim PipeIndex, RowCount, AllCols, ColIndex, OutputRowCount, Counter As Integer
        Dim ShowResultsDiagramColumn As Integer
        Dim TempWidth1, TempWidth2 As Integer
        Dim TextFormat As String
        Dim TabPage As RENVEVIATabPage
        Dim TempValues() As Double
        Dim TempStrValues() As String

        ShowResultsDiagramColumn = OutputData.ShowResultsDiagCol

        FORMOutput.GRD_PipeHeatTransfer.ShowButtons = ShowButtonsEnum.Always
        FORMOutput.GRD_PipeHeatTransfer.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse

        ' Both arrays are 1-based, so slot 0 is unused; each parameter's GridColumn records its
        ' position in display order.
        ReDim ColNum(OutputData.NumPipeHTParamsUsed)
        ReDim Header2LinesStr(OutputData.NumPipeHTParamsUsed)

        AllCols = 0
        For i = 1 To OutputData.NumPipeHTParamsUsed
            AllCols = AllCols + 1
            ColNum(AllCols) = OutputData.DisplayOrderPipeHT(i).ParamID
            Header2LinesStr(AllCols) = OutputData.DisplayOrderPipeHT(i).OutputDisplayUnits
            OutputData.DisplayOrderPipeHT(i).GridColumn = AllCols
        Next i

        OutputRowCount = 0
        ClosedLineCount = 0
        ' RowPipeIndex holds the pipe's Number, not its array index, and later becomes the grid
        ' row's RowData. Pipes not shown are collected as closed lines so their values can be
        ' masked during scaling.
        For Row = 1 To MaxPipeIndex
            PipeIndex = PipeIndexFromRow(Row)
            If PipeObj(PipeIndex).ShowInOutput Then
                OutputRowCount = OutputRowCount + 1
                RowPipeIndex(OutputRowCount) = PipeObj(PipeIndex).Number
                RowPipeNum(OutputRowCount) = Format(RowPipeIndex(OutputRowCount), "###0")
                If PipeObj(PipeIndex).SpecialConditionSolver = 1 Then RowPipeNum(OutputRowCount) = WorkspacePref.ClosedJctSymbol.ToString.Trim & RowPipeNum(OutputRowCount)
            Else
                ClosedLineCount = ClosedLineCount + 1
                ReDim Preserve ClosedLineIndex(ClosedLineCount)
                ClosedLineIndex(ClosedLineCount) = PipeIndex
            End If
        Next Row
        ' OutputRowCount ends one larger than the number of shown pipes, so a value of 1 means
        ' nothing to display, and the row loops below run to OutputRowCount - 1.
        OutputRowCount = OutputRowCount + 1

        ' With no parameters configured, the method returns before touching the grid.
        If AllCols = 0 Then Exit Sub

        FORMMDI.displayStatus("Preparing Output -- Pipe Heat Transfer Results")          'display message
        Application.DoEvents()
        '** Initialize the grid controls.
        With FORMOutput.GRD_PipeHeatTransfer
            .Visible = False
            .Rows = 1  'Clear any existing grid info (calling InitRENVEVIAGrid is an alternative).
            ' With no shown pipes, the grid is left hidden and disabled at one row's height.
            ' RowValueStr is only sized in the Else branch, so this exit must come before any row
            ' building.
            If OutputRowCount = 1 Then
                .Height = 15   '(Height of 1 row)
                .Enabled = False
                Exit Sub
            Else                    'If OutputRowCount = 1 Then

                ' Column 0 holds the pipe label, the optional diagram column comes next, then the
                ' parameters. For example, 5 parameters with the diagram column give 7 columns: 0
                ' is the pipe, 1 is the diagram, and 2 to 6 are the parameters.
                .Cols = AllCols + 1 + ShowResultsDiagramColumn
                .Tag = FORMOutput.GridTagPipeHeatTransfer
                .InitRENVEVIAGrid(FORMOutput.Name, True)
                ReDim RowValueStr(MaxPipeIndex)
                .Enabled = True
            End If                   'If OutputRowCount = 1 Then
        End With

        ' The grid is only moved into a new tab page when tables are being set up; otherwise it
        ' stays in its current container.
        If SetupTables = True Then

            TabPage = New RENVEVIATabPage()
            With TabPage
                .Name = "Pipe_Heat_Transfer_Table"
                .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Heat Transfer", "", "", "", "")
                .Tag = ToSTR(-6)

                .Controls.Add(FORMOutput.GRD_PipeHeatTransfer)

                .BackColor = System.Drawing.SystemColors.Control

            End With
            FORMOutput.GRD_PipeHeatTransfer.Dock = DockStyle.Fill

            'add tab for Grid
            FORMOutput.TAB_PipeOutput.TabPages.Add(TabPage)

        End If

        ' A leading tab in each row string leaves the diagram column empty, so the parameter
        ' values land one column to the right; the "Show" text is filled in later.
        If ShowResultsDiagramColumn = 1 Then
            For Row = 1 To MaxPipeIndex
                RowValueStr(Row) = ControlChars.Tab
            Next Row
        End If
        'Separate values into individual columns (display parameters), and then into 
        ' individual rows.
        For ColIndex = 1 To AllCols
            ' Values come back indexed by pipe index, but RowValueStr is indexed by ValCount.
            ' Because the row scan uses the same PipeIndexFromRow order as the earlier loop, row
            ' string n always matches RowPipeNum(n).
            If PipeHTOutputParams(ColNum(ColIndex)).TextOnlyOutput Then
                ReDim TempStrValues(MaxPipeIndex)
                ' Index 0 asks for values for every pipe from 1 to MaxPipeIndex.
                Call GetPipeHTInputVars(TempStrValues, ColNum(ColIndex), 0)
                ValCount = 0
                For Row = 1 To MaxPipeIndex
                    PipeIndex = PipeIndexFromRow(Row)
                    If PipeObj(PipeIndex).ShowInOutput Then
                        ValCount = ValCount + 1
                        RowValueStr(ValCount) = RowValueStr(ValCount) & TempStrValues(PipeIndex) & ControlChars.Tab
                    End If
                Next Row
            Else                        'If PipeHTOutputParams(ColNum(ColIndex)).TextOnlyOutput Then
                ReDim TempValues(MaxPipeIndex)
                Call GetPipeHTOutputVars(TempValues, ColNum(ColIndex), Header2LinesStr(ColIndex), 0 _
                  )
                'remove closed lines from Max and Min calculations
                For ValIndex = 1 To ClosedLineCount
                    ' Closed-line slots are overwritten before the max/min scan. These pipes are
                    ' never printed, since only ShowInOutput pipes are appended below.
                    TempValues(ClosedLineIndex(ValIndex)) = -1.0E+30
                Next ValIndex
                'obtain max and min values for scaling in scientific notation
                Call CommonNumbers.Find_MaxMin_AbsoluteValues_In_Array(TempValues, MaxPipeIndex, MinPresValue, MaxPresValue)
                ValCount = 0
                For Row = 1 To MaxPipeIndex
                    PipeIndex = PipeIndexFromRow(Row)
                    If PipeObj(PipeIndex).ShowInOutput Then

                        ValCount = ValCount + 1
                        ' Parameter 89 is always shown in scientific form with OutputData.Digits
                        ' significant digits; for example, Digits = 4 gives "0.000E+00", so
                        ' 0.0001234 prints as 1.234E-04.
                        If ColNum(ColIndex) = 89 Then
                            TextFormat = "0." & New String("0"c, OutputData.Digits - 1) & "E+00"
                            RowValueStr(ValCount) = RowValueStr(ValCount) & Format(TempValues(PipeIndex), TextFormat) & ControlChars.Tab
                        ElseIf TempValues(PipeIndex) > GetSpecialOutputFlags(0, True) Then
                            RowValueStr(ValCount) = RowValueStr(ValCount) & FormattedNumber(TempValues(PipeIndex), MinPresValue, MaxPresValue, OutputData.Digits) & ControlChars.Tab
                        Else
                            If PipeObj(PipeIndex).SolutionStatus Then
                                RowValueStr(ValCount) = RowValueStr(ValCount) & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_STATUS, _
                                 "No Solution", "", "", "", "") & ControlChars.Tab
                            Else
                                RowValueStr(ValCount) = RowValueStr(ValCount) & GetSpecialOutputText(TempValues(PipeIndex)) & ControlChars.Tab
                            End If
                        End If
                    End If              'pipe is On
                Next Row
            End If
        Next ColIndex

        ' Clears any error state left by the value gathering before the grid is filled.
        Err.Clear()

        With FORMOutput.GRD_PipeHeatTransfer
            ' Each AddItem line starts with the pipe label, then the row string, whose first tab
            ' lands in column 1. RowData keeps the pipe number so a grid row can be mapped back to
            ' its pipe.
            For RowCount = 1 To OutputRowCount - 1
                .AddItem(RowPipeNum(RowCount) & ControlChars.Tab & RowValueStr(RowCount))
                .InitCellDataStructForRow(RowCount)
                .set_RowData(RowCount, RowPipeIndex(RowCount))
            Next RowCount

            For ColIndex = 1 To AllCols
                ' Parameter columns are shifted right by one when the diagram column is present.
                .Col = ColIndex + ShowResultsDiagramColumn
                .Row = 0
                If OutputData.WrapHeaders = 0 Then
                    .Text = PipeHTOutputParams(ColNum(ColIndex)).HeaderText(Header2LinesStr(ColIndex))
                Else                        'If WrapHeaders = 0 Then
                    ' The column is sized three times: with a blank header (data width only), with
                    ' the bare name, and finally with the chosen header. If the bare name alone is
                    ' wider than the data, the three-line header is used to narrow it; otherwise
                    ' the parameter's default member builds the two-line header from the unit
                    ' string.
                    .Text = "" 'Set to blank so that AutoSizeCol works correctly.
                    .AutoSizeCol(.Col)
                    TempWidth1 = FORMOutput.GRD_PipeHeatTransfer.ColumnCollection.Item(.Col).Width
                    .Text = PipeHTOutputParams(ColNum(ColIndex)).HeaderNoUnits
                    .AutoSizeCol(.Col)
                    TempWidth2 = FORMOutput.GRD_PipeHeatTransfer.ColumnCollection.Item(.Col).Width
                    If TempWidth2 > TempWidth1 Then
                        .Text = PipeHTOutputParams(ColNum(ColIndex)).HeaderText3Lines(Header2LinesStr(ColIndex))
                    Else 'it is more space-efficient to have only 2 lines for the header, so which one is less?
                        .Text = PipeHTOutputParams(ColNum(ColIndex))(Header2LinesStr(ColIndex))
                    End If

                End If                      'If WrapHeaders = 0 Then

                .AutoSizeCol(.Col)
                If PipeHTOutputParams(ColNum(ColIndex)).TextOnlyOutput = False Then
                    SetGridColAlignment(FORMOutput.GRD_PipeHeatTransfer, TextAlignEnum.RightBottom, .Col, 1, TextAlignEnum.CenterTop)
                Else
                    SetGridColAlignment(FORMOutput.GRD_PipeHeatTransfer, TextAlignEnum.LeftBottom, .Col, 1, TextAlignEnum.CenterTop)
                End If
                'Col data is set to the unit index so that it can be used for changing the units.
                With PipeHTOutputParams(ColNum(ColIndex))
                    ' ColData holds the unit index of the displayed units so the units can be
                    ' changed later; -1 marks a parameter with no unit type.
                    If .UnitType >= 0 Then
                        FoundUnitIndex = GetUnitIndex(.UnitType, (Header2LinesStr(ColIndex)))
                    Else                    'If .UnitType >= 0 Then
                        FoundUnitIndex = -1
                    End If                  'If .UnitType >= 0 Then
                End With                'With PipeHTOutputParams(ColNum(ColIndex))
                .set_ColData(.Col, FoundUnitIndex)
            Next ColIndex

            ' ShowResultsDiagramColumn is 0 or 1, so any nonzero value counts as true here.
            If ShowResultsDiagramColumn Then
                .Col = 1
                .Row = 0
                If OutputData.WrapHeaders = 0 Then
                    .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, _
                     "Results Diagram", "", "", "", "")
                Else
                    .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, _
                       "Results", "", "", "", "") + ControlChars.NewLine + LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, _
                       "Diagram", "", "", "", "")
                End If                      'If WrapHeaders = 0 Then
                For Counter = 1 To OutputRowCount - 1
                    .set_TextMatrix(Counter, .Col, LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, _
                      "Show", "", "", "", ""))
                Next Counter
                SetGridColAlignment(FORMOutput.GRD_PipeHeatTransfer, TextAlignEnum.CenterCenter, .Col, 1, TextAlignEnum.CenterCenter)
                ' A ColData of -1 keeps the diagram column out of any unit handling.
                .set_ColData(.Col, -1)
                .AutoSizeCol(.Col)
                ' The extra 10 units on the autosized width leave room for the cell button shown
                ' with ShowButtonsEnum.Always.
                .set_ColWidth(.Col, .get_ColWidth(.Col) + 10)    'work-around to make sure the column is wide enough
                .ShowButtons = ShowButtonsEnum.Always
            End If

            .Row = 0
            .Col = 0
            .set_ColData(.Col, 0)

            .Text = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
            .AutoSizeCol(.Col)

            SetGridColAlignment(FORMOutput.GRD_PipeHeatTransfer, TextAlignEnum.CenterCenter, .Col, 1, TextAlignEnum.CenterCenter)

            ' Row and Col set to -1 leave no cell selected, and TopRow/LeftCol scroll the view
            ' back to the first data cell.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

    End Sub

    Private Sub FindToppingJcts()

        Dim LegIndex, JctIndex As Integer
        Dim IsPresIsolated, SystemCurveIsOK As Boolean

        ' Done flags are cleared first because the candidate test below skips any junction whose
        ' JctDoneStatus is set.
        For JctIndex = 1 To MaxJctIndex
            JctObj(JctIndex).JctDoneStatus = 0
        Next JctIndex

        For JctIndex = 1 To MaxJctIndex
            SystemCurveIsOK = False
            ' Only junctions with exactly one pipe, not already done and without a fixed-flow
            ' system curve qualify, and then only when JctType is 2 or 4; every other case leaves
            ' SystemCurveIsOK False.
            If JctObj(JctIndex).NumberOfPipes <> 1 Then
                'do nothing
            ElseIf (JctObj(JctIndex).JctDoneStatus) Then
                'do nothing
            ElseIf JctObj(JctIndex).SystemCurveIsFixedFlow Then
                'do nothing
            ElseIf JctObj(JctIndex).JctType = 2 Then
                SystemCurveIsOK = True
            ElseIf JctObj(JctIndex).JctType = 4 Then
                SystemCurveIsOK = True
            End If                      'If JctObj(JctIndex).NumberOfPipes <> 1
            If (SystemCurveIsOK) Then
                ' Every candidate starts from the same leg state, with closed legs marked done and
                ' all others open, so one junction's test cannot carry over into the next.
                For LegIndex = 1 To NumSolverLegObjs
                    With SolverLegObj(LegIndex)
                        If .LegType = CLegObject.legtypeEnum.legtypeClosed Then
                            .LegDoneStatus = 1
                        Else
                            .LegDoneStatus = 0
                        End If
                    End With
                Next LegIndex
                ' The test starts from the junction's only leg; if that leg is closed, the
                ' junction is not treated as isolated.
                LegIndex = JctObj(JctIndex).LegsAtJct(1)
                If SolverLegObj(LegIndex).LegDoneStatus = 0 Then
                    IsPresIsolated = IsPresJctIsolated(JctIndex, LegIndex)
                Else
                    IsPresIsolated = False
                End If
                If IsPresIsolated = True Then
                    ' NumToppingJcts is not reset here, so found junctions are appended to any
                    ' existing entries. The three arrays grow together, but only ToppingJctIndex
                    ' gets a value; the new SetToppingJctIndex and SetToppingPres slots keep their
                    ' defaults.
                    NumToppingJcts = NumToppingJcts + 1
                    ReDim Preserve ToppingJctIndex(NumToppingJcts)
                    ReDim Preserve SetToppingJctIndex(NumToppingJcts)
                    ReDim Preserve SetToppingPres(NumToppingJcts)
                    ToppingJctIndex(NumToppingJcts) = JctIndex

                End If                  'If IsPresIsolated = True Then
            End If                      'If SystemCurveIsOK Then
        Next JctIndex
    End Sub
    ''' <summary>
    ''' Fills TempStrArray by pipe index, either for one pipe (Index &gt; 0) or for pipes 1 to
    ''' MaxPipeIndex (Index 0 or less). The array must be sized to at least that index. Only
    ''' InputType 1 (pipe name) is handled; any other type leaves the array unchanged.
    ''' </summary>
    Friend Sub GetPipeHTInputVars(ByRef TempStrArray() As String, ByRef InputType As Integer, _
    ByRef Index As Integer)
        'Output pipe heat transfer info.
        Dim Row, ValueCount, EndingRow As Integer

        If Index > 0 Then
            EndingRow = Index
            ValueCount = Index
        Else                        'If Index > 0 Then
            EndingRow = MaxPipeIndex
            ValueCount = 1
        End If                      'If Index > 0 Then
        Select Case InputType
            Case 1
                For Row = ValueCount To EndingRow
                    TempStrArray(Row) = PipeObj(Row).Name
                Next Row
        End Select


    End Sub


End Module
