' Computes base-area ratios and valve loss factors for junctions from the module's pipe and
' junction arrays and from form inputs. It also supplies routines for the loss-multiplier grid:
' clipboard paste and copy, file import, a time offset, rescaling against a base row and header
' layout, plus text lookups for enum values and a count of cost-selected junctions. The ratio
' helpers divide a chosen area in square feet by an upstream pipe area, and CalcJctValve_K
' multiplies a loss coefficient by the square of such a ratio. Option Compare Text makes every
' string equality test in the module case-insensitive, including the flow-type text search.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Module JUNCTION

#Region "Specific Junction Helper Subroutines"
    ''' <summary>
    ''' Return the base area ratio for the given junction
    ''' NOTE: only one "Optional" argument may NOT be set
    ''' </summary>
    ''' <param name="SourceForm">Form within which ratio to be computed if supplied</param>
    ''' <param name="Junction">Junction object for which ratio to be computed if supplied</param>
    ''' <param name="Source">Indicates what is being passed in: 0=>form; else=junction</param>
    ''' <returns>base area ratio</returns>
    ''' <remarks></remarks>
    Friend Function BaseAreaRatioSpecWindow(Optional ByRef SourceForm As iCommonJunctionForm = Nothing _
                                            , Optional ByRef Junction As CJctCommon = Nothing _
                                            , Optional ByRef Source As Integer = 0) As Single

        ' In EXE_Mode, a run-time error moves on to the next statement, so a failed lookup leaves
        ' locals at their defaults instead of stopping the calculation.
        If EXE_Mode Then On Error Resume Next

        ' Starts at unity so that an unresolved upstream pipe returns 1.
        Dim JctBaseAreaRatio As Single = 1.0#
        Dim UserArea As Single
        Dim UserAreaFeet As Single
        Dim UpPipeIndex As Integer
        Dim DownPipeIndex As Integer
        Dim UpPipeNumb As Integer
        Dim DownPipeNumb As Integer
        Dim JctBaseAreaType As Integer
        Dim BaseArea As Single

        ' Source 0 reads the pipe numbers from the form's junction object and the area type from
        ' the combo box, so edits not yet stored are used. Any other value reads the stored
        ' junction.
        If Source = 0 Then
            With SourceForm.cFormJCTObj
                UpPipeNumb = .PipeNumber(1)
                DownPipeNumb = .PipeNumber(2)
                ' Pipe numbers may carry a sign, so the absolute value is looked up and both signs
                ' resolve to the same pipe.
                UpPipeIndex = PipeIndexFromTag(System.Math.Abs(UpPipeNumb))
                DownPipeIndex = PipeIndexFromTag(System.Math.Abs(DownPipeNumb))
                JctBaseAreaType = SourceForm.cCMB_BaseAreaType.AFTListSelectedValue
            End With
        Else
            With Junction
                UpPipeNumb = .PipeNumber(1)
                DownPipeNumb = .PipeNumber(2)
                UpPipeIndex = PipeIndexFromTag(System.Math.Abs(UpPipeNumb))
                DownPipeIndex = PipeIndexFromTag(System.Math.Abs(DownPipeNumb))
                JctBaseAreaType = .SpecificJunctionType.BaseAreaType
            End With
        End If

        ' An index of 0 means the upstream pipe was not resolved, so the default ratio of 1 is
        ' returned before PipeObj is touched.
        If UpPipeIndex = 0 Then Return JctBaseAreaRatio
        ' The denominator is always the upstream reduced area. UserAreaFeet starts equal to it, so
        ' any case that does not overwrite it gives exactly 1.
        BaseArea = PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInputReduced)
        UserAreaFeet = BaseArea

        Select Case JctBaseAreaType
            ' OriginalUP has no body, so the ratio is BaseArea / BaseArea = 1.
            Case baseAreaEnum.baseAreaOriginalUP
            Case baseAreaEnum.baseAreaReducedUp
                ' ReducedUp assigns the same reduced upstream area as BaseArea, so this case also
                ' yields 1.
                UserAreaFeet = PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInputReduced)
            ' OriginalDOWN reads the input downstream area and ReducedDown the reduced one.
            ' Without a downstream pipe the ratio stays 1.
            Case baseAreaEnum.baseAreaOriginalDOWN
                If DownPipeIndex > 0 Then
                    UserAreaFeet = PipeObj(DownPipeIndex).Area(diaChangeEnum.diaInput)
                End If
            Case baseAreaEnum.baseAreaReducedDown
                If DownPipeIndex > 0 Then
                    UserAreaFeet = PipeObj(DownPipeIndex).Area(diaChangeEnum.diaInputReduced)
                End If
            Case baseAreaEnum.baseAreaSpecified
                If Source = 0 Then
                    With SourceForm
                        ' The entered area is scaled into square feet by the unit factor. Example:
                        ' 0.5 entered in a unit whose factor is 1, against a BaseArea of 0.25,
                        ' gives a ratio of 2.
                        UserArea = CSingle(.cTXT_UserBaseArea.Text, False, False) * Convert_To_Feet_Squared(.cCMB_UserBaseAreaUnits.Text)
                        UserAreaFeet = UserArea
                    End With
                Else
                    With Junction.SpecificJunctionType
                        UserAreaFeet = .BaseAreaValue * Convert_To_Feet_Squared(.BaseAreaUnits)
                    End With
                End If
            Case baseAreaEnum.baseAreaSpecifiedDiameter
                If Source = 0 Then
                    With SourceForm
                        ' The entered value is a diameter: it is converted to feet, squared and
                        ' scaled to a circular area. Example: a 1 ft diameter gives 0.785398175 sq
                        ' ft, which is a ratio of 1 against a pipe of that area.
                        UserAreaFeet = 0.785398175 * (CSingle(.cTXT_UserBaseArea.Text, False, False) * Convert_To_Feet(.cCMB_UserBaseAreaUnits.Text)) ^ 2
                    End With
                Else
                    With Junction.SpecificJunctionType
                        UserAreaFeet = 0.785398175 * (.BaseAreaValue * Convert_To_Feet(.BaseAreaUnits)) ^ 2
                    End With
                End If
        End Select

        ' If BaseArea is 0, Single division gives infinity or NaN rather than raising an error.
        JctBaseAreaRatio = UserAreaFeet / BaseArea

        Return JctBaseAreaRatio
    End Function

    ''' <summary>
    ''' Returns the loss coefficient of the linked additional-loss item at the given diameter,
    ''' scaled by the square of the base area ratio. It returns 0 when there is no item or the item
    ''' reports a negative value.
    ''' </summary>
    Friend Function CalcJctValve_K(ByRef LossIndex As Integer _
                                   , ByRef PipeDiameterFeet As Single _
                                   , Optional ByRef localBaseAreaRatio As Single = 1.0!) As Object
        Dim KValve As Single

        ' A LossIndex of zero or less means no loss item is linked; the -1 sentinel then falls
        ' through to a result of 0.
        If LossIndex > 0 Then
            With AddLossMgr.AddLossItem(LossIndex)
                KValve = .CalcLossForItem(-1, PipeDiameterFeet _
                        , GetSpecialOutputFlags(3, False))
            End With
        Else
            KValve = -1
        End If
        ' The ratio enters squared. Example: K = 2 with a ratio of 0.5 returns 2 × 0.25 = 0.5, and
        ' the default ratio of 1 leaves K unchanged.
        If KValve < 0 Then CalcJctValve_K = 0 Else CalcJctValve_K = KValve * localBaseAreaRatio ^ 2

    End Function

    ''' <summary>
    ''' Gets area ratio for the junction due to base area inputs (used principally in hydrology/hydraulic scripting)
    ''' </summary>
    ''' <param name="SpecForm">form in which base area input resides</param>
    ''' <param name="UpPipeIndex">index of the upstream or main pipe</param>
    ''' <param name="DownPipeIndex">index of the downstream pipe</param>
    ''' <returns>ratio of base area to upstream pipe area (may be 1.)</returns>
    ''' <remarks>RULE: returns 1 (unity) if UpPipeIndex unknown or less than 1</remarks>
    Friend Function GetBaseAreaRatioSpecWindow(ByRef SpecForm As iCommonJunctionForm _
                                               , ByRef UpPipeIndex As Integer _
                                               , ByRef DownPipeIndex As Integer) As Single

        ' Each case overwrites the unity default only when its guard finds positive indices and
        ' areas, so an unknown pipe or a zero area returns 1. Unlike BaseAreaRatioSpecWindow, this
        ' function divides by the upstream input (not reduced) area.
        Dim JctBaseAreaRatio As Single = 1!
        Dim UserAreaFeet As Single

        Select Case SpecForm.cCMB_BaseAreaType.AFTListSelectedValue
            Case baseAreaEnum.baseAreaOriginalUP
            Case baseAreaEnum.baseAreaReducedUp
                ' Example: a reduced area of 0.2 and an input area of 0.25 give a ratio of 0.8.
                If UpPipeIndex > 0 AndAlso PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInputReduced) > 0 Then
                    JctBaseAreaRatio = PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInputReduced) _
                        / PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInput)
                End If
            Case baseAreaEnum.baseAreaOriginalDOWN
                ' And and AndAlso share precedence and group left to right, so the parenthesised
                ' area reads are evaluated only after both index tests pass.
                If UpPipeIndex > 0 And DownPipeIndex > 0 AndAlso (PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInput) > 0 _
                    And PipeObj(DownPipeIndex).Area(diaChangeEnum.diaInput) > 0) Then
                    JctBaseAreaRatio = PipeObj(DownPipeIndex).Area(diaChangeEnum.diaInput) _
                        / PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInput)
                End If
            Case baseAreaEnum.baseAreaReducedDown
                If UpPipeIndex > 0 And DownPipeIndex > 0 AndAlso (PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInputReduced) > 0 _
                    And PipeObj(DownPipeIndex).Area(diaChangeEnum.diaInputReduced) > 0) Then
                    ' The downstream reduced area is divided by the upstream input area.
                    JctBaseAreaRatio = PipeObj(DownPipeIndex).Area(diaChangeEnum.diaInputReduced) _
                        / PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInput)
                End If
            Case baseAreaEnum.baseAreaSpecified
                If UpPipeIndex > 0 AndAlso PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInput) > 0 Then
                    ' The text is converted with the selected unit into square feet before
                    ' dividing. Example: 0.5 sq ft against an upstream input area of 0.25 gives 2.
                    UserAreaFeet = CSingle(SpecForm.cTXT_UserBaseArea.Text, False, False) * Convert_To_Feet_Squared(SpecForm.cCMB_UserBaseAreaUnits.Text)
                    'NOTE: Now that both are in sq ft the user is entering the ratio
                    JctBaseAreaRatio = UserAreaFeet / PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInput)
                End If
            Case baseAreaEnum.baseAreaSpecifiedDiameter
                If UpPipeIndex > 0 AndAlso PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInput) > 0 Then
                    ' The variable named BaseArea here holds the entered diameter in feet; the
                    ' next line turns it into an area.
                    Dim BaseArea As Single = CSingle(SpecForm.cTXT_UserBaseArea.Text, False, False) * Convert_To_Feet(SpecForm.cCMB_UserBaseAreaUnits.Text)
                    UserAreaFeet = 0.785398175 * BaseArea ^ 2
                    JctBaseAreaRatio = UserAreaFeet / PipeObj(UpPipeIndex).Area(diaChangeEnum.diaInput)
                End If

        End Select

        Return JctBaseAreaRatio

    End Function

    Friend Function GetAddLossIndexFromF6ID(ByRef AddLossID As Integer) As Integer
        Dim AddLossIndex As Integer

    End Function

    ''' <summary>
    ''' Paste multipliers from clipboard into junction multiplier grid
    ''' </summary>
    ''' <param name="Grid1">junction loss multiplier grid</param>
    ''' <remarks></remarks>
    Friend Sub SpecWindowPasteMultipliers(ByRef Grid1 As Classic.C1FlexGridClassic)
        'EXISTING: DailySpecWindowPasteMultipliers()
        'NOTES:
        '- 6/8/16: Allowed only if the number of columns is correct.

        Dim ImportFileString As String
        Dim CRPos As Integer
        Dim NumRows As Integer
        Dim ImportLine As String
        Dim NumCol As Integer
        Dim Index As Integer
        Dim SourceString As String

        Err.Clear()

        ' The clipboard text is trimmed at the end, so a clipboard that is empty or holds only
        ' whitespace exits without changing the grid.
        ImportFileString = My.Computer.Clipboard.GetText

        ImportFileString = ImportFileString.TrimEnd
        If String.IsNullOrEmpty(ImportFileString) Then Exit Sub

        'Put a <CR> at the end of the last line if the line
        'does not end with a <CR>.
        If ImportFileString.Length < 2 OrElse ImportFileString.Substring(ImportFileString.Length - 2) <> vbCrLf Then
            ' Forces every line, the last included, to end in CrLf so that the CR count equals the
            ' row count. Example: "1<tab>2 CrLf 3<tab>4" gets a CrLf appended and counts 2 rows.
            ImportFileString = ImportFileString & vbCrLf
        End If

        'There is a chance that the last row does not end in a
        'CR so the CountCharacterOccurence() funciton is now
        'used to count the number of <CR> in the import data.
        NumRows = CInt(CountCharacterOccurence(ImportFileString, vbCr))

        With Grid1
            ' Moves the paste start off the fixed header row and column so that pasted data never
            ' overwrites headers.
            If .Row < .FixedRows Then .Row = .FixedRows
            If .Col < .FixedCols Then .Col = .FixedCols
        End With

        'Expand the grid if necessary to fit the new data.  But do not
        'remove any rows from the grid.
        If Grid1.Row + NumRows > Grid1.Rows Then
            ' Grows the grid so that the last pasted row, Row + NumRows - 1, exists. Example: Row
            ' 5, 10 lines and 12 rows: 15 > 12, so the grid is sized to reach row 14. Rows are
            ' never removed.
            ResetMaxGridRowsOnDataLoad(Grid1, Grid1.Row + NumRows - 1, 1, True)
        End If

        ' Only the first line is measured; its tab count plus one is taken as the column count of
        ' the whole block.
        CRPos = ImportFileString.IndexOf(vbCr)
        ImportLine = ImportFileString.Substring(0, CRPos)

        NumCol = CountCharacterOccurence(ImportLine, vbTab) + 1

        'Make sure the number of columns in the clipboard does not
        'exceed the number of columns in C1FlexGrid Grid1.
        If Grid1.Col + NumCol - 1 > Grid1.Cols - 1 Then
            ' Example: starting at column 3 with 4 columns in a 6-column grid needs column 6, but
            ' the last column is 5, so the paste is refused and nothing is written.
            Call ShowMessage("The clipboard has more columns than the grid where it is being pasted. Please reselect the data to paste.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'Set the Clipboard to the grid.  This will treat the Clipboard data
        'as a structure and will start pasting on the current grid cell.  The
        'current grid cell is set at the start of the Import action.
        With Grid1
            ' The selection is sized to the clipboard block. Assigning Clip then fills those cells
            ' from the tab- and CR-delimited text, starting at the current cell.
            .Select(.Row, .Col, .Row + NumRows - 1, .Col + NumCol - 1)
            .Clip = ImportFileString
            RemoveNonNumericInGrid(Grid1, -1, -1)
            ' Clears the selection, scrolls back to the top-left and commits any pending edit, so
            ' the grid holds the final values.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
            .FinishEditing(True)
        End With

    End Sub

    ''' <summary>
    ''' Asks for an offset in a NameForm dialog and adds it to the time values in column 1, walking
    ''' down from row 1.
    ''' </summary>
    Friend Sub SpecWindowAddTimeOffset(ByRef Grid1 As Classic.C1FlexGridClassic _
                                       , ByRef ThisForm As Form)
        'EXISTING: MAIN modAddSpecificWinTables.DailySpecialWindowAddDateTimeOffset()

        Dim OffsetForm As NameForm
        Dim CurrentRow As Integer
        Dim OffsetValue As Single
        Dim ConversionFactor As Single
        Dim NameListIndex As Integer
        Dim SearchValStr As String

        Err.Clear()

        'Show the offset form to the user.

        Cursor.Current = Cursors.Default
        OffsetForm = New NameForm
        With OffsetForm
            .Text = "Time Offset"
            .LBL_Header.Text = "Time Offset (" & ParameterData.PreferredUnits(24) & "):"
        End With

        Cursor.Current = Cursors.Default
        OffsetForm.ShowDialog()
        ' If the dialog is cancelled or the text is blank, OffsetValue stays 0 and the loop below
        ' rewrites each time unchanged.
        If OffsetForm.DialogResult = Windows.Forms.DialogResult.OK Then
            If Not String.IsNullOrEmpty(OffsetForm.TXT_Name.Text) Then
                OffsetValue = CSingle(OffsetForm.TXT_Name.Text, False, False)
            End If
        End If
        OffsetForm.Dispose()

        'DailySpecialWindowAddTimeOffset - correct time entries by the given offset
        Cursor.Current = Cursors.Default
        With Grid1
            ' The loop stops at the first empty time cell, so rows below a gap are never shifted.
            ' Example: times 0, 1, 2 with an offset of 0.5 become 0.5, 1.5, 2.5.
            For CurrentRow = 1 To .Rows - 1
                If Not String.IsNullOrEmpty(.TextMatrix(CurrentRow, 1)) Then
                    'Add the offset value to the time value.
                    .TextMatrix(CurrentRow, 1) = CSingle(.TextMatrix(CurrentRow, 1), False, False) + OffsetValue
                Else
                    Exit For
                End If
            Next CurrentRow

        End With

    End Sub


    Friend Sub SpecWindowCopyMultipliers(ByRef Grid1 As Classic.C1FlexGridClassic _
                                         , Optional ByRef SelectFixedColumn As Boolean = False _
                                         , Optional ByRef SelectFixedRow As Boolean = False)

        'EXISTING: DailySpecWindowCopyMultipliers()


        Dim Row1 As Integer
        Dim Col1 As Integer
        Dim Col2 As Integer
        Dim Row2 As Integer
        Dim HeaderString As String
        Dim Col As Integer

        Err.Clear()

        ' Column 0, the fixed row-number column, is included only when SelectFixedColumn is set;
        ' the same applies to row 0 and SelectFixedRow below.
        If SelectFixedColumn = True Then
            Col1 = 0
        Else
            Col1 = 1
        End If


        If SelectFixedRow = True Then
            Row1 = 0
        Else
            Row1 = 1
        End If

        With Grid1
            'Add the column headers if a selection starting from the fixed row is being selected.
            If Row1 = 0 Then
                'Title give to data column
                HeaderString = Non_vbCrLf_String(.TextMatrix(0, Col1))

                'Dafa column titles
                For Col = Col1 + 1 To .Cols - 1
                    ' Header texts are joined with tabs, and line breaks inside a header are
                    ' removed by Non_vbCrLf_String so each header stays in one cell when the text
                    ' is pasted back.
                    HeaderString = HeaderString & vbTab & Non_vbCrLf_String(.TextMatrix(0, Col))
                Next Col

                'Create line break as is expected by program.
                HeaderString = HeaderString & vbCr
            Else
                'Exclude adding the header row to the array if the fixed header row is not selected.
                HeaderString = ""
            End If 'Row1 = 0


            ' The data selection always starts at row 1, so the header line comes only from
            ' HeaderString. Clip returns the selected block as tab- and CR-delimited text.
            .Select(1, Col1, .Rows - 1, .Cols - 1)
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(HeaderString & .Clip)

            ' Clears the selection and scrolls back to the first data cell, as the paste routine
            ' does.
            .Row = -1
            .Col = -1
            .TopRow = 1
            .LeftCol = 1
        End With

    End Sub

    ''' <summary>
    ''' Lets the user pick a file, builds a description of the grid's columns for the format dialog,
    ''' reads the separator and header-skip choice, loads the file into the grid and then strips
    ''' non-numeric cells. A cancel at either dialog leaves the grid untouched.
    ''' </summary>
    Friend Sub SpecWindowImportMultipliers(ByRef Grid1 As Classic.C1FlexGridClassic _
                                           , Optional ByRef HelpID As Integer = 0)

        Dim ImportFile As Integer
        Dim ImportType As Integer
        Dim ImportFilePath As String
        Dim ImportFileTitle As String
        Dim ImportFilters As String
        Dim ImportInitialDir As String
        Dim ImportFormHeader As String
        Dim Row As Integer
        Dim Col As Integer
        Dim IFS As String 'Input File String
        Dim TempStr As String
        Dim Cancel As Boolean
        Dim HeaderString As String
        Dim HeaderArray() As String
        Dim NumCol As Integer
        Dim MatchString As String
        Dim MatchStringPos As Integer
        Dim SearchLoopActive As Boolean
        Dim SourceTitle As String
        Dim ImportFilePassword As String
        Dim TempReturn As Integer 'Returns T_OR_F, does not need T_OR_F type.
        Dim FormatForm As DataFormatForm
        Dim Separator As Integer
        Dim IgnoreFirstLine As Boolean
        Dim ImportResult As DialogResult

        Dim NumImportedItems As Integer

        ImportFileTitle = "Import File"
        ImportFilters = "All (*.*)|*.*|Text (*.txt)|*.txt|Data (*.dat)|*.dat|CSV (*.csv)|*.csv"
        ImportInitialDir = "*.*"

        ImportResult = DisplayOpenFileDialog(ImportFileTitle, ImportFilters, ImportInitialDir, "*.*", Nothing, Nothing)
        If ImportResult = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Any nonzero Err.Number counts as true here; the message text comes from
        ' CMDialogErrorCheck.
        If Err.Number Then
            TempStr = "The following error occurred while opening file:" & vbCrLf _
                    & vbCrLf _
                    & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
            Call ShowMessage(TempStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        If EXE_Mode Then On Error Resume Next
        ' The chosen path is read from the main form's open dialog, not from the return value.
        ImportFilePath = FORMMDI.CMDialogOpen.FileName

        ImportType = 0
        'Heading variable IFS stands for 'Import File String'
        IFS = Grid1.TextMatrix(0, 1)
        ' Column headers from column 1 onward are joined with ", " so the format dialog can show
        ' which columns the file should supply.
        For Col = 2 To Grid1.Cols - 1
            IFS = IFS & ", " & Grid1.TextMatrix(0, Col)
        Next Col

        IFS = Clean_String(IFS)

        FormatForm = New DataFormatForm

        FormatForm.ShowPumpFormat(ImportFilePath, IFS)
        FormatForm.ShowDialog()

        ' On cancel, the dialog is disposed before exiting, as on the normal path below.
        If FormatForm.DialogResult = DialogResult.Cancel Then
            FormatForm.Dispose()
            Exit Sub
        End If

        Separator = FormatForm.Separator
        IgnoreFirstLine = FormatForm.IgnoreFirstLine
        FormatForm.Dispose()

        Row = -1
        ' The import is given Grid1.Cols - 1, the last column index, together with the separator
        ' and header-skip choice taken from the format dialog.
        ImportRawDataFromFile(Grid1, ImportFilePath, ImportType, Separator, IgnoreFirstLine, Row, Grid1.Cols - 1, -1, -1, -1)
        RemoveNonNumericInGrid(Grid1, -1, -1)

    End Sub


    ''' <summary>
    ''' Finds the first row whose MultCol text is "1" and whose MultVal cell is filled, takes its
    ''' value as the reference, and rewrites every other row's MultCol as that row's MultVal divided
    ''' by the reference.
    ''' </summary>
    Friend Sub SpecWindowMultiplierScale(ByRef Grid1 As Classic.C1FlexGridClassic _
                                         , Optional ByRef BaseText As String = "cost" _
                                         , Optional ByRef MultCol As Integer = 2 _
                                         , Optional ByRef MultVal As Integer = 3)

        'EXISTING: MAIN modAddSpecificWinTables.DailySpecialWindowMultiplierScale()

        Dim Col As Integer   'Column being operated on.
        Dim Row As Integer   'Row being operated on.
        Dim ReferenceMultiplier As Single
        Dim ReferenceRow As Integer
        Dim NewValue As Single
        Dim MsgStr As System.Text.StringBuilder

        ' The reference starts below this sentinel, so a value still under it after the search
        ' means no base row was found.
        Const dblCOMP_ZERO As Single = -1E+06

        ReferenceMultiplier = dblCOMP_ZERO - 1
        'Find first base cost
        With Grid1
            For Row = 1 To .Rows - 1
                Col = MultCol
                ' The cell must read exactly "1"; text such as "1.0" does not mark a base row.
                If .TextMatrix(Row, Col) = "1" Then
                    Col = MultVal
                    If Not String.IsNullOrEmpty(.TextMatrix(Row, Col)) Then
                        ReferenceMultiplier = CSingle(.TextMatrix(Row, Col), False, False)
                        ReferenceRow = Row
                        Exit For
                    End If
                End If
            Next Row

            ' With no base row, the message explains how to mark one and no multiplier is changed.
            If ReferenceMultiplier < dblCOMP_ZERO Then
                MsgStr = New System.Text.StringBuilder
                MsgStr.Append("No base ").Append(BaseText).AppendLine(" found. Cannot calculate multipliers.")
                MsgStr.AppendLine()
                MsgStr.Append("To calculate multipliers, the data in both the ").Append(BaseText).Append(" column and the Optional data column ")
                MsgStr.Append("must be filled in. A multiplier of '1' is then entered next to the ").Append(BaseText).Append(" which is to act as ")
                MsgStr.Append("the base ").Append(BaseText).Append(". All remaining multipliers will be calculated based on this ").Append(BaseText).AppendLine(".")
                Call ShowMessage(MsgStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            'Recalculate all the multipliers
            For Row = 1 To .Rows - 1
                ' The reference row keeps its "1". Rows with an empty MultVal cell are skipped and
                ' keep their old multiplier.
                If Row <> ReferenceRow Then
                    Col = MultVal
                    If Not String.IsNullOrEmpty(.TextMatrix(Row, Col)) Then
                        ' Example: a reference of 200 and a row value of 300 give 1.5, written as
                        ' "1.50". The format keeps at least two decimals and at most five.
                        NewValue = CSingle(.TextMatrix(Row, Col), False, False) / ReferenceMultiplier
                        Col = MultCol
                        .TextMatrix(Row, Col) = Format(NewValue, "#####0.00###")
                    End If
                End If
            Next Row
        End With
    End Sub

    ''' <summary>
    ''' Switch multipliers from those based on NPS to those based on ID
    ''' </summary>
    ''' <returns>ID-based multiplier</returns>
    ''' <remarks></remarks>
    Friend Function SpecWindowIDFromNominalDiameter() As Single
        SpecWindowIDFromNominalDiameter = 1
    End Function
#End Region

    ''' <summary>
    ''' Lays out the loss-multiplier grid: column count, visibility, header texts, row numbers,
    ''' alignment, widths and optional-column colouring. It does nothing unless automated sizing is
    ''' used somewhere in the model.
    ''' </summary>
    Friend Sub SpecWindowLoadMultiplierHeaders(ByRef SourceForm As JUNCTION.iSpecWinOptimization _
                                               , Optional ByRef ShowOptionalColumn As Boolean = True _
                                               , Optional ByRef OptionalColumnHeader As String = "" _
                                               , Optional ByRef ShowCdA As Boolean = True _
                                               , Optional ByRef ShowCvData As Boolean = False _
                                               , Optional ByVal IsCvType As Boolean = False _
                                               , Optional ByVal LocalJctType As Integer = 0)
        'EXISTING: LoadMultiplierHeaders

        'ONLY LOAD THE LOSS MULTIPLIER HEADERS WHEN USING AUTOMATED DIAMETERS OPTIMIZATION.

        If Not IsAutomatedSizingUsedAny() Then Exit Sub
        Dim ColCounter As Integer

        With SourceForm.cGRD_LossMultiplier

            ' Resetting to 6 columns on every call drops any Cv columns from an earlier call; Cv
            ' mode then widens the grid to 10 and unhides columns 6 to 9.
            .Cols = 6   'Reset the column count.
            If ShowCvData = True Then
                .Cols = 10
                .ColHidden(6) = False
                .ColHidden(7) = False
                .ColHidden(8) = False
                .ColHidden(9) = False
            End If

            If ShowCdA = True Then
                .ColHidden(4) = False
                .ColHidden(5) = False
            Else
                .ColHidden(4) = True
                .ColHidden(5) = True
            End If

            If ShowOptionalColumn = True Then
                .ColHidden(3) = False
            Else
                .ColHidden(3) = True
            End If

            .TextMatrix(0, 1) = "Diameter"
            .TextMatrix(0, 2) = "Loss Mult."
            ' Valve and PRV/PSV junctions of Cv type with Cv data shown get Xt, FL and ID headers
            ' in columns 4 to 9; every other case labels columns 4 and 5 as CdA.
            Select Case LocalJctType
                Case JctCommonEnum.jctTYPE_VALVES, JctCommonEnum.jctTYPE_PRV_PSV_SCREENED_VALVE
                    If IsCvType = True And ShowCvData = True Then
                        .TextMatrix(0, 4) = "Xt Mult."
                        .TextMatrix(0, 5) = "Xt"
                        .TextMatrix(0, 6) = "FL Mult."
                        .TextMatrix(0, 7) = "FL"
                        .TextMatrix(0, 8) = "ID Mult."
                        .TextMatrix(0, 9) = "ID"
                    Else
                        .TextMatrix(0, 4) = "CdA Mult."
                        .TextMatrix(0, 5) = "CdA"
                    End If

                Case Else
                    .TextMatrix(0, 4) = "CdA Mult."
                    .TextMatrix(0, 5) = "CdA"
            End Select


            ' The loop counter runs over rows here, writing 1 through Rows - 1 into the fixed
            ' column as row numbers.
            For ColCounter = 1 To .Rows - 1
                .TextMatrix(ColCounter, 0) = ToSTR(ColCounter)
            Next ColCounter

            SetGridColAlignment(SourceForm.cGRD_LossMultiplier, TextAlignEnum.CenterCenter, 0, 1, TextAlignEnum.CenterCenter)
            For ColCounter = 1 To .Cols - 1
                ' Every data column is right-aligned and set to width 55; column 0 was centred
                ' just above.
                SetGridColAlignment(SourceForm.cGRD_LossMultiplier, TextAlignEnum.RightCenter, ColCounter, 1, TextAlignEnum.CenterCenter)
                .ColWidth(ColCounter) = 55
            Next ColCounter

            ' Columns 3 and 5, columns 7 and 9 in Cv mode, and the last column are shaded as
            ' optional, and the legend label is shown. Example: with 6 columns the last column is
            ' 5 again; with 10 it is 9.
            If ShowOptionalColumn = True Or ShowCdA = True Then
                .TextMatrix(0, 3) = OptionalColumnHeader
                .Cell(CellPropertySettings.flexcpBackColor, 1, 3, .Rows - 1, 3) = OptionalColor
                .Cell(CellPropertySettings.flexcpBackColor, 1, 5, .Rows - 1, 5) = OptionalColor

                If ShowCvData Then
                    .Cell(CellPropertySettings.flexcpBackColor, 1, 7, .Rows - 1, 7) = OptionalColor
                    .Cell(CellPropertySettings.flexcpBackColor, 1, 9, .Rows - 1, 9) = OptionalColor
                End If

                .Cell(CellPropertySettings.flexcpBackColor, 1, .Cols - 1, .Rows - 1, .Cols - 1) = OptionalColor
                SourceForm.cLBL_OptionalColor.BackColor = OptionalColor
                SourceForm.cLBL_OptionalColor.Visible = True
            Else
                SourceForm.cLBL_OptionalColor.Visible = False
            End If
            ' Sizes the row-number column to fit the numbers just written.
            .AutoSize(0)

        End With

    End Sub


    ''' <summary>
    ''' Returns text description of tank type.  Note TankType is same as Startup
    ''' condition
    ''' </summary>
    ''' <param name="TankType">type of tank</param>
    ''' <returns>text description for tank (startup condition BaseText)</returns>
    ''' <remarks></remarks>
    Friend Function GetTankTypeText(ByRef TankType As Integer) As String
        'EXISTING: MAIN modTransientStrings.GetTankTypeText()

        Select Case TankType
            ' Codes 0 to 2 map to the three texts; the summary notes that tank type and startup
            ' condition share these codes.
            Case 0 : GetTankTypeText = "Infinite"
            Case 1 : GetTankTypeText = "Finite Open"
            Case 2 : GetTankTypeText = "Finite Closed"
            Case Else

        End Select

    End Function

    ''' <summary>
    ''' Counts junctions 1 to MaxJctIndex whose OptimizeFlag is at least the cost-report-only level,
    ''' so higher levels count as well. The count is 0 whenever the main form's cost mode is
    ''' do-not-calculate.
    ''' </summary>
    Friend Function NumJunctionsWithCostSelected() As Integer
        'EXISTING: MAIN modAddSpecificWinTables.RecalculateCosts()

        'DESCRIPTION: Returns the number of junctions if cost calculation is allowed

        Dim JctCounter As Integer
        Dim NumCost As Integer


        If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcDoNotCalc Then
            NumJunctionsWithCostSelected = 0
        Else
            NumCost = 0
            For JctCounter = 1 To MaxJctIndex
                With JctObj(JctCounter).SpecificJunctionType
                    If .OptimizeFlag >= optlevelEnum.optlevelCostReportOnly Then
                        NumCost = NumCost + 1
                    End If
                End With
            Next JctCounter
            NumJunctionsWithCostSelected = NumCost
        End If
    End Function

    Friend Function GetWeirTypeText(ByVal LocalWeirType As WeirTypeEnum) As String
        'EXISTING: GetWeirTypeString

        Select Case LocalWeirType
            ' Any weir type outside the four listed returns an empty string.
            Case WeirTypeEnum.RectangularSharp : GetWeirTypeText = "Rectangular Sharp-Crested"
            Case WeirTypeEnum.VNotchSharp : GetWeirTypeText = "V-Notch Sharp-Crested"
            Case WeirTypeEnum.Cipolletti : GetWeirTypeText = "Cipolletti (1:4 ratio)"
            Case WeirTypeEnum.BroadCrested : GetWeirTypeText = "Broad-Crested"
            Case Else : GetWeirTypeText = ""
        End Select

    End Function

    Friend Function GetTurbineModelText(ByRef Index As Integer) As String
        'EXISTING: GetTurbineModelString

        Select Case Index
            ' The integer Index is matched against the turbine model enum values.
            Case TurbineModelEnum.turbineModelShutDown : GetTurbineModelText = "Shutdown - Initial Speed is Specified"
            Case TurbineModelEnum.turbineModelStartUp : GetTurbineModelText = "Startup - Initial Speed is Zero"
            Case TurbineModelEnum.turbineModelNormal : GetTurbineModelText = "Normal - Gates May Open or Close"
            Case TurbineModelEnum.turbineModelNone : GetTurbineModelText = "None"
        End Select

    End Function

    Friend Function GetWeirEquationText(ByVal LocalWeirEquation As WeirEquationEnum) As String
        Dim localWeirEquationText As String


        Select Case LocalWeirEquation
            Case WeirEquationEnum.KindsvaterCarter : GetWeirEquationText = "Kindsvater-Carter"
            Case WeirEquationEnum.Francis : GetWeirEquationText = "Francis"
        End Select


    End Function

    ''' <summary>
    ''' Searches the FlowParameterText table, rows 0 to 4 and columns 0 to 2, and returns the row
    ''' index of the first match. Column 0 is scanned for all rows before column 1. The match
    ''' ignores case under Option Compare Text, and the result is -1 when no cell matches.
    ''' </summary>
    Friend Function GetFlowTypeFromText(ByVal FlowTypeText As String) As Integer
        Dim I As Integer
        Dim J As Integer
        Dim localFlowType As Integer

        GetFlowTypeFromText = -1

        For J = 0 To 2
            For I = 0 To 4
                If FlowParameterText(I, J) = FlowTypeText Then
                    GetFlowTypeFromText = I
                    Exit Function
                End If
            Next I
        Next J

    End Function

End Module
