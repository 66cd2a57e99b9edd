' Works out the bottom-right cell of the worksheet block that one row of the export grid
' GRD_ExportObjs will fill, starting from the cell reference typed in that row. DetermineEndCell
' reads the row's start reference, its header and units checkboxes, its output type code and its
' layout mode from fixed grid columns. It reduces them to a row offset and a column offset. Counts
' come either from transient, pipe and solution data read here or from NumberOfRowsToAnticipate
' and NumberOfParametersToAnticipate. The two offsets are added to the start cell's row and column
' to build the returned reference.
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet.Model
Imports System.Windows
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices

Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the end cell as column letters followed by a row number, or an empty string when the
    ''' grid row has no start cell. CurrentGridRow is a grid row index held as text, and it is
    ''' passed through CInt for every helper call, so it must hold a whole number. Each branch below
    ''' sets the two offsets. Any type and layout pair with no matching branch leaves both at zero,
    ''' so the result is built from CCod and RCod alone.
    ''' </summary>
    Friend Function DetermineEndCell(ByVal CurrentGridRow As String) As String
        Dim CurrentCell As String
        Dim EndCell As String
        ' Distance in rows from the start cell to the last row of the block. It starts at the
        ' Integer default of zero and changes only in a matched branch.
        Dim DefaultEndCellRow As Integer
        ' Distance in columns from the start cell to the last column of the block. Like the row
        ' offset, it starts at zero.
        Dim BlankColumnsCount As Integer
        Dim HasHeaderRow As Boolean
        Dim HasUnitsRow As Boolean
        Dim RCod As Integer
        Dim CCod As Integer
        Dim Ecod As String

        ' Column 8 of the grid row holds the start cell reference, and every size computed below
        ' is measured from it.
        CurrentCell = GRD_ExportObjs.get_TextMatrix(CurrentGridRow, 8)
        ' Without a start cell no block can be placed, so an empty string is returned and none of
        ' the sizing lookups run.
        If CurrentCell = "" Then
            EndCell = ""
        Else
            EndCell = ""
            ' The two checkbox flags feed every sizing branch. In most layouts each checked box
            ' adds one row and the header box also adds one column. In some fixed single-row
            ' layouts both boxes widen the block instead.
            HasHeaderRow = GetCheckboxCellBool(CInt(CurrentGridRow), grdExportObjsColEnum.grdExportObjsColExcelHeader)
            HasUnitsRow = GetCheckboxCellBool(CInt(CurrentGridRow), grdExportObjsColEnum.grdExportObjsColExcelUnits)
            ' Splits the start reference into its row number RCod and column index CCod, which the
            ' final step offsets.
            ConvertExcelCellReferenceToRC(CurrentCell, RCod, CCod, Ecod)
            ' Each of these counts is assigned only inside the output type branch that reads it.
            Dim PipeLengthSegment As Integer, LorenzOutFrequency As Integer
            ' Column 3 holds the output type code that picks the sizing rules. Column 2, read
            ' inside each branch, holds the layout mode. Modes 1 and 3 always take rows from
            ' NumberOfRowsToAnticipate, and outside the first branch modes 2 and 3 take columns
            ' from NumberOfParametersToAnticipate.
            Select Case CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 3))
                ' For these two pipe point types, modes 0 and 2 share one sizing and modes 1 and 3
                ' share another. Here the flags only widen the block: each checked box adds one
                ' column and neither adds a row.
                Case CInt(codeOPType.codeOPTypePipeAbsVelBigPointXYZ), CInt(codeOPType.codeOPTypePipeForThrustSmallPointXYZ)
                    Select Case CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 2))
                        ' The block stays on the start row, and its columns run to CCod plus the
                        ' number of checked flags. With both boxes checked, that is CCod + 2.
                        Case 0, 2
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = 0
                                BlankColumnsCount = 2
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = 0
                                BlankColumnsCount = 1
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = 0
                                BlankColumnsCount = 1
                            Else
                                DefaultEndCellRow = 0
                                BlankColumnsCount = 0
                            End If
                        ' The anticipated row count becomes a distance by subtracting 1, so 10
                        ' rows starting in row 5 end in row 14.
                        Case 1, 3
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = 2
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = 1
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = 1
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = 0
                            End If
                    End Select

                ' For these node, lump, tank and plant point types, every checked flag adds one
                ' row, giving a row offset of count - 1 + flags. Only the header flag adds a
                ' column.
                Case CInt(codeOPType.codeOPTypeLumpVolPointXYZ), CInt(codeOPType.codeOPTypeNodeConsumptionPointXYZ), CInt(codeOPType.codeOPTypeLumpLevelPointXYZ), CInt(codeOPType.codeOPTypeTankLevelPointXYZ), CInt(codeOPType.codeOPTypeNodePressurePointXYZ), CInt(codeOPType.codeOPTypeNodeHGLPointXYZ), CInt(codeOPType.codeOPTypePlantSuctionHeadPointXYZ)
                    ' LorenzOutFrequency is computed only when the token is checked out and the
                    ' analysis type is transient XTS. Otherwise it keeps its zero default, and the
                    ' row offset in modes 0 and 2 becomes the number of checked flags minus one.
                    If GlobalMod.XTSTotkenState = copyproStateEnum.copyproStateCheckedOut And GlobalMod.FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                        ' One row per time step plus one. For example, 100 steps give 101 rows,
                        ' and with both flags checked and a start in row 5 the block ends in row
                        ' 107.
                        LorenzOutFrequency = TransientControl.TotalTimeSteps + 1
                        ' A result of zero means TotalTimeSteps was -1, so the count is rebuilt
                        ' from the time span over the step. A start of 0 s, a stop of 10 s and a
                        ' 0.5 s step give NearLong of 20, hence 21 rows.
                        If LorenzOutFrequency = 0 Then
                            LorenzOutFrequency = NearLong((TransientControl.StopTimeSeconds - TransientControl.StartTimeSeconds) / TransientControl.TimeStepSeconds, True) + 1
                        End If
                        ' A count that is still zero is raised so that a zero-length span still
                        ' reserves one row.
                        If LorenzOutFrequency = 0 Then LorenzOutFrequency = 1
                    End If

                    ' Modes 0 and 2 use LorenzOutFrequency as the row count, and modes 1 and 3 use
                    ' NumberOfRowsToAnticipate. In every mode the units flag adds a row only,
                    ' while the header flag adds both a row and a column.
                    Select Case CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 2))
                        Case 0
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = LorenzOutFrequency + 1
                                BlankColumnsCount = 1
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = LorenzOutFrequency
                                BlankColumnsCount = 1
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = LorenzOutFrequency
                                BlankColumnsCount = 0
                            Else
                                DefaultEndCellRow = LorenzOutFrequency - 1
                                BlankColumnsCount = 0
                            End If
                        ' The block spans NumberOfParametersToAnticipate columns with the first at
                        ' CCod, hence the -1. A checked header adds one more column, so 4
                        ' parameters with a header end at CCod + 4.
                        Case 2
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = LorenzOutFrequency + 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = LorenzOutFrequency
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = LorenzOutFrequency
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            Else
                                DefaultEndCellRow = LorenzOutFrequency - 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            End If
                        ' Anticipated rows are combined with anticipated parameter columns, under
                        ' the same flag rules as mode 2.
                        Case 3
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            End If
                        ' Anticipated rows with a single column at CCod, widened by one only when
                        ' the header box is checked.
                        Case 1
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                BlankColumnsCount = 1
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = 1
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = 0
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = 0
                            End If
                    End Select

                ' PipeLengthSegment is the row count for modes 0 and 2. It is taken from the
                ' results when output exists and is otherwise estimated from the solution
                ' settings.
                Case CInt(codeOPType.codeOPTypePipeExtremeValue)
                    If OutputData.IsThereOutput Then
                        ' Column 4 holds the pipe tag, and PipeIndexFromTag maps it to the index
                        ' used by ActualPipeResultsSegments. The +1 makes n segments give n + 1
                        ' rows, so 20 segments give 21.
                        PipeLengthSegment = ActualPipeResultsSegments(PipeIndexFromTag(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 4))) + 1
                    Else
                        ' Without output, only solution methods 3, 4 and 5 derive a count from
                        ' segment settings. Any other method assumes 2 rows.
                        Select Case SolutionData.SolutionMethod
                            Case 3, 4, 5
                                If UnitsExist(SolutionData.LengthSegmentUnits) Then
                                    Dim LenSegFeet As Single
                                    ' The segment length is converted to feet so it divides
                                    ' LengthTotalFeet in like units. A 1000 ft pipe with 50 ft
                                    ' segments gives 21 rows.
                                    LenSegFeet = GetConversionFactor(0, SolutionData.LengthSegmentUnits, "feet") * SolutionData.LengthSegments
                                    ' The same column 4 tag selects the pipe whose LengthTotalFeet
                                    ' is divided by the segment length in feet.
                                    PipeLengthSegment = NearLong(PipeObj(PipeIndexFromTag(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 4))).LengthTotalFeet / LenSegFeet, True) + 1
                                Else
                                    ' When UnitsExist is false, LengthSegments is used directly as
                                    ' the segment count, so 20 gives 21 rows.
                                    PipeLengthSegment = SolutionData.LengthSegments + 1
                                End If
                            Case Else
                                PipeLengthSegment = 2
                        End Select
                    End If
                    ' The same row and column rules as the lump and node point types apply, with
                    ' PipeLengthSegment as the count in modes 0 and 2.
                    Select Case CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 2))
                        Case 0
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = PipeLengthSegment + 1
                                BlankColumnsCount = 1
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = PipeLengthSegment
                                BlankColumnsCount = 1
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = PipeLengthSegment
                                BlankColumnsCount = 0
                            Else
                                DefaultEndCellRow = PipeLengthSegment - 1
                                BlankColumnsCount = 0
                            End If
                        ' Mode 1 ignores PipeLengthSegment and uses the anticipated row count
                        ' instead.
                        Case 1
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                BlankColumnsCount = 1
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = 1
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = 0
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = 0
                            End If
                        Case 2
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = PipeLengthSegment + 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = PipeLengthSegment
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = PipeLengthSegment
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            Else
                                DefaultEndCellRow = PipeLengthSegment - 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            End If
                        Case 3
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            End If
                    End Select
                ' The pipes summary sizes its rows by a pipe or section count. In modes 0 and 1 it
                ' sizes its columns by a fixed output width.
                Case CInt(codeOPType.codeOPTypePipesSummaryObject)
                    Dim InitialPipeCountInOutput As Integer
                    Dim InitialColumnCountInOutput As Integer
                    Dim intPipeCount As Integer
                    Dim idxPipesSummary As Integer
                    InitialPipeCountInOutput = 0
                    InitialColumnCountInOutput = 0
                    If OutputData.IsThereOutput Then
                        ' With output present, the fixed width is 4 columns when
                        ' MaxMinTransientType is 0 and 6 otherwise. Without output it stays 0.
                        If OutputData.MaxMinTransientType = 0 Then
                            InitialColumnCountInOutput = 4
                        Else
                            InitialColumnCountInOutput = 6
                        End If
                        ' Modes 0 and 2 count the single pipe whose tag is in column 4, and every
                        ' other mode counts across all pipes.
                        Select Case GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 2)
                            Case 0, 2
                                ' With MaxMinTransientType 0 a pipe takes one row per section plus
                                ' one, so 8 sections take 9 rows. Otherwise the pipe takes a
                                ' single row.
                                If OutputData.MaxMinTransientType = 0 Then
                                    idxPipesSummary = PipeIndexFromTag(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 4))
                                    InitialPipeCountInOutput += PipeObj(idxPipesSummary).NSections + 1
                                Else
                                    InitialPipeCountInOutput = 1
                                End If
                            Case Else
                                If OutputData.MaxMinTransientType = 0 Then
                                    ' Only pipes 1 to MaxPipeIndex with ShowInOutput set are
                                    ' summed. Three shown pipes of 4, 2 and 9 sections give 5 + 3
                                    ' + 10 = 18.
                                    For intPipeCount = 1 To MaxPipeIndex
                                        If PipeObj(intPipeCount).ShowInOutput Then
                                            InitialPipeCountInOutput += PipeObj(intPipeCount).NSections + 1
                                        End If
                                    Next intPipeCount
                                Else
                                    ' With a nonzero MaxMinTransientType, each pipe index counts
                                    ' as one row, whether or not it is shown.
                                    InitialPipeCountInOutput = MaxPipeIndex
                                End If
                        End Select
                    Else
                        ' Without output, the count falls back to MaxPipeIndex and the fixed width
                        ' stays 0.
                        InitialPipeCountInOutput = MaxPipeIndex
                    End If
                    ' Row offsets are count - 1 plus one per checked flag. Columns are the fixed
                    ' width in modes 0 and 1, or the parameter count in modes 2 and 3, minus one,
                    ' plus one for a header. For example, a width of 6 with only units checked
                    ' ends at CCod + 5.
                    Select Case GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 2)
                        Case 0
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = InitialPipeCountInOutput + 1
                                BlankColumnsCount = InitialColumnCountInOutput
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = InitialPipeCountInOutput
                                BlankColumnsCount = InitialColumnCountInOutput
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = InitialPipeCountInOutput
                                BlankColumnsCount = InitialColumnCountInOutput - 1
                            Else
                                DefaultEndCellRow = InitialPipeCountInOutput - 1
                                BlankColumnsCount = InitialColumnCountInOutput - 1
                            End If
                        Case 1
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                BlankColumnsCount = InitialColumnCountInOutput
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = InitialColumnCountInOutput
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = InitialColumnCountInOutput - 1
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = InitialColumnCountInOutput - 1
                            End If
                        Case 2
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = InitialPipeCountInOutput + 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = InitialPipeCountInOutput
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = InitialPipeCountInOutput
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            Else
                                DefaultEndCellRow = InitialPipeCountInOutput - 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            End If
                        Case 3
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            End If
                    End Select
                ' For a special name sum, column 5 indexes ForceSumOutputParams, whose
                ' SpecialOptions value changes the sizing in modes 0 and 1.
                Case CInt(codeOPType.codeOPTypeSpecialNameSum)
                    ' A value of -99999 in column 4 skips all sizing and leaves both offsets at 0,
                    ' so the end cell is built from the start position.
                    If CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 4)) <> -99999 Then
                        Select Case CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 2))
                            Case 0
                                ' SpecialOptions 0 keeps the block on one row and adds one column
                                ' per checked flag. SpecialOptions 1 adds one row per checked flag
                                ' and reserves one column, plus one more for a header. Any other
                                ' SpecialOptions value leaves both offsets at 0.
                                If ForceSumOutputParams(CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 5))).SpecialOptions = 0 Then
                                    If HasHeaderRow And HasUnitsRow Then
                                        DefaultEndCellRow = 0
                                        BlankColumnsCount = 2
                                    ElseIf HasHeaderRow Then
                                        DefaultEndCellRow = 0
                                        BlankColumnsCount = 1
                                    ElseIf HasUnitsRow Then
                                        DefaultEndCellRow = 0
                                        BlankColumnsCount = 1
                                    Else
                                        DefaultEndCellRow = 0
                                        BlankColumnsCount = 0
                                    End If
                                ElseIf ForceSumOutputParams(CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 5))).SpecialOptions = 1 Then
                                    If HasHeaderRow And HasUnitsRow Then
                                        DefaultEndCellRow = 2
                                        BlankColumnsCount = 2
                                    ElseIf HasHeaderRow Then
                                        DefaultEndCellRow = 1
                                        BlankColumnsCount = 2
                                    ElseIf HasUnitsRow Then
                                        DefaultEndCellRow = 1
                                        BlankColumnsCount = 1
                                    Else
                                        DefaultEndCellRow = 0
                                        BlankColumnsCount = 1
                                    End If
                                End If
                            Case 1
                                ' Mode 1 adds the anticipated rows to the same split.
                                ' SpecialOptions 0 widens the block only for a header, while
                                ' SpecialOptions 1 starts one column wider.
                                If ForceSumOutputParams(CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 5))).SpecialOptions = 0 Then
                                    If HasHeaderRow And HasUnitsRow Then
                                        DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                        BlankColumnsCount = 1
                                    ElseIf HasHeaderRow Then
                                        DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                        BlankColumnsCount = 1
                                    ElseIf HasUnitsRow Then
                                        DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                        BlankColumnsCount = 0
                                    Else
                                        DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                        BlankColumnsCount = 0
                                    End If
                                ElseIf ForceSumOutputParams(CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 5))).SpecialOptions = 1 Then
                                    If HasHeaderRow And HasUnitsRow Then
                                        DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                        BlankColumnsCount = 2
                                    ElseIf HasHeaderRow Then
                                        DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                        BlankColumnsCount = 2
                                    ElseIf HasUnitsRow Then
                                        DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                        BlankColumnsCount = 1
                                    Else
                                        DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                        BlankColumnsCount = 1
                                    End If
                                End If
                            ' Modes 2 and 3 ignore SpecialOptions. Mode 2 keeps one row plus a row
                            ' per checked flag, and takes its columns from the parameter count.
                            Case 2
                                If HasHeaderRow And HasUnitsRow Then
                                    DefaultEndCellRow = 2
                                    BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                                ElseIf HasHeaderRow Then
                                    DefaultEndCellRow = 1
                                    BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                                ElseIf HasUnitsRow Then
                                    DefaultEndCellRow = 1
                                    BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                                Else
                                    DefaultEndCellRow = 0
                                    BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                                End If
                            Case 3
                                If HasHeaderRow And HasUnitsRow Then
                                    DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                    BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                                ElseIf HasHeaderRow Then
                                    DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                    BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                                ElseIf HasUnitsRow Then
                                    DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                    BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                                Else
                                    DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                    BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                                End If
                        End Select
                    Else
                        ' The sentinel case, where the start cell is also the end cell.
                        DefaultEndCellRow = 0
                        BlankColumnsCount = 0
                    End If
                ' All other output types share this sizing. In modes 0 and 1 it matches the
                ' special name sum with SpecialOptions 0.
                Case Else
                    Select Case CInt(GetGridCellDataInteger(GRD_ExportObjs, CInt(CurrentGridRow), 2))
                        ' Mode 4 sets nothing, so both offsets stay 0.
                        Case 4
                        Case 0
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = 0
                                BlankColumnsCount = 2
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = 0
                                BlankColumnsCount = 1
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = 0
                                BlankColumnsCount = 1
                            Else
                                DefaultEndCellRow = 0
                                BlankColumnsCount = 0
                            End If
                        Case 1
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                BlankColumnsCount = 1
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = 1
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = 0
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = 0
                            End If
                        Case 2
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = 2
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            Else
                                DefaultEndCellRow = 0
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            End If
                        Case 3
                            If HasHeaderRow And HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) + 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasHeaderRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow))
                            ElseIf HasUnitsRow Then
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow))
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            Else
                                DefaultEndCellRow = NumberOfRowsToAnticipate(CInt(CurrentGridRow)) - 1
                                BlankColumnsCount = NumberOfParametersToAnticipate(CInt(CurrentGridRow)) - 1
                            End If
                    End Select
            End Select
            ' Both offsets are added to the start position. With RCod 5, a row offset of 11 and a
            ' column offset of 2, the result is the letters for column CCod + 2 followed by 16.
            EndCell = ColumnIndexToColumnLetter(CCod + BlankColumnsCount) & CStr(RCod + DefaultEndCellRow)
        End If
        ' Assigning to the function name returns EndCell, which is empty when column 8 gave no
        ' start cell.
        DetermineEndCell = EndCell
    End Function


End Class
