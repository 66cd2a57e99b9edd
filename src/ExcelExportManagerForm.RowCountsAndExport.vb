Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

    'This is the standard padding for each column in the grid. Making this a constant
    ' makes it easier to change the grid formatting in one place in the code for the
    ' form.

    'This function determines how many rows you should anticipate according to the output
    ' category of the CurrentGridRow passed in. NOTE: This may not be the actual number
    ' of rows that are populated, depending on what analysis type you're working with.
    Private Function NumberOfRowsToAnticipate(ByVal CurrentGridRow As Integer) As Integer
        Dim MaxIndex As Integer, NumComps As Integer, PipeIndex As Integer, SegmentLength As Single
        Dim NumOfSegmentsForThisPipe As Integer, NumSegments As Integer
        Dim NetworkIndex As Integer, I As Integer

        ' With output present, counts come from the result grids themselves. Only codes 1, 2, 11,
        ' 21, 22, 23 and 26 are handled here, and any other code returns 0.
        If OutputData.IsThereOutput Then
            'Is Output already populated for the form?
            Select Case GetGridCellDataInteger(GRD_ExportObjs, CurrentGridRow, 3)
                Case 2
                    'This is potentially the number of rows in the Pipe Hydraulic Grid...Set MaxIndex
                    ' to the actual number of rows from the grid. NOTE: The first row of the
                    ' grid is for headers and won't be included in the MaxIndex total.
                    MaxIndex = GetGridRowsOrParametersCount("Rows", FORMOutput.GRD_PipeOutput)
                Case 1
                    'This is potentially the number of rows in the Junction Grid...Set MaxIndex
                    ' to the actual number of rows from the grid. NOTE: The first row of the
                    ' grid is for headers and won't be included in the MaxIndex total.
                    MaxIndex = GetGridRowsOrParametersCount("Rows", FORMOutput.GRDLST_JunctionOutput(0))
                Case 11
                    'This is potentially the number of rows in the Pipe Internals Grid...Set MaxIndex
                    ' to the actual number of rows from the grid. NOTE: The first row of the
                    ' grid is for headers and won't be included in the MaxIndex total.
                    MaxIndex = GetGridRowsOrParametersCount("Rows", FORMOutput.GRD_PipeInternal)
                Case 21
                    'This is potentially the number of rows in the Pump Summary Grid...Set MaxIndex
                    ' to the actual number of rows from the grid. NOTE: The first row of the
                    ' grid is for headers and won't be included in the MaxIndex total.
                    MaxIndex = GetGridRowsOrParametersCount("Rows", GlobalMod.ExcelExportMgr.GetSummaryGridFromTag("Compressor/Fan Summary"))
                Case 23
                    'This is potentially the number of rows in the Valve Summary Grid...Set MaxIndex
                    ' to the actual number of rows from the grid. NOTE: The first row of the
                    ' grid is for headers and won't be included in the MaxIndex total.
                    MaxIndex = GetGridRowsOrParametersCount("Rows", GlobalMod.ExcelExportMgr.GetSummaryGridFromTag("Valve Summary"))
                Case 22
                    'This is potentially the number of rows in the Heat Exchanger Summary Grid...Set MaxIndex
                    ' to the actual number of rows from the grid. NOTE: The first row of the
                    ' grid is for headers and won't be included in the MaxIndex total.
                    MaxIndex = GetGridRowsOrParametersCount("Rows", GlobalMod.ExcelExportMgr.GetSummaryGridFromTag("Heat Exchanger Summary"))
                Case 26
                    'This is potentially the number of rows in the Tank Summary Grid...Set MaxIndex
                    ' to the actual number of rows from the grid. NOTE: The first row of the
                    ' grid is for headers and won't be included in the MaxIndex total.
                    MaxIndex = GetGridRowsOrParametersCount("Rows", GlobalMod.ExcelExportMgr.GetSummaryGridFromTag("Tank Summary"))
            End Select
        Else
            'The output for F*Pro is not populated yet. Set MaxIndex according to the analysis type.
            ' NOTE: Since there's no output yet, MaxIndex should be set according to the 'Get' function for
            ' each output type...this means that MaxIndex should actually be a 'Potential' value for the
            ' number of rows each grid will populate.
            If XTSTotkenState = copyproStateEnum.copyproStateCheckedOut And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                'NOTE: Due to the difficult nature of working with Transient data, I can only make an estimation of the max
                ' number of rows that will be populated in the grids for Transient output. If the Excel Export Manager
                ' takes too long to process a RESultS file with Transient output, this should be the first place you look.
                NumSegments = TransientControl.TotalTimeSteps + 1
                ' A value of 0 here means TotalTimeSteps was -1, so the step count is derived from
                ' the time span instead. For example, start 0 s, stop 10 s and step 0.5 s give
                ' NearLong(20) + 1 steps.
                If NumSegments = 0 Then NumSegments = CommonNumbers.NearLong((TransientControl.StopTimeSeconds - TransientControl.StartTimeSeconds) / TransientControl.TimeStepSeconds, True) + 1
                ' Only reached if both sources give 0. Forcing at least one step keeps the
                ' transient products below from collapsing to 0 rows.
                If NumSegments = 0 Then NumSegments = 1
            End If
            ' NumSegments is only set above for a checked-out transient analysis. Otherwise it
            ' stays 0, so the transient codes 31 to 36 and 38 estimate 0 rows. Any code not listed
            ' also leaves MaxIndex at 0.
            Select Case GetGridCellDataInteger(GRD_ExportObjs, CurrentGridRow, 3)
                Case 2, 27, 30, 45
                    'This is the number of rows in the Pipe Grid...Set the return value to the total number of pipes.
                    MaxIndex = MaxPipeIndex
                Case 1
                    'This is the number of rows in the Junction Grid...Set the return value to the total number of junctions.
                    MaxIndex = MaxJctIndex
                Case 11
                    'For Pipes Internals grid, the return value (number of potential rows) depends on BOTH the number
                    ' of Pipe Segments in the model AND the potential number of rows available for that segment.
                    NumSegments = -1                'Declaration...Total Number of Segments (Both One Way and Midpoint directions)
                    ' NumSegments = -1 is a sentinel meaning every pipe has the same row count,
                    ' held in NumOfSegmentsForThisPipe. Any other value is already the total
                    ' across all pipes.
                    Select Case SolutionData.SolutionMethod
                        Case 3, 4, 5
                            'Get the Root Difference. This will determine the maximum number of rows available for each pipe.
                            ' Setting this to zero will force the determination of how many rows the grid is actually going to
                            ' populate. The potential maximum number of rows will be greater than the number of rows that will
                            ' actually be populated (as long as the default root difference slider has not been altered by the user).
                            If UnitsExist(SolutionData.LengthSegmentUnits) Then
                                ' The segment length is converted to feet so that it divides
                                ' LengthTotalFeet in the same unit. For example, 50 ft segments on
                                ' a 1230 ft pipe add NearLong(24.6) rows for that pipe.
                                SegmentLength = GetConversionFactor(0, SolutionData.LengthSegmentUnits, "feet") * SolutionData.LengthSegments
                                ' Starting from 0 rather than -1 switches the result to the
                                ' per-pipe total. With no pipes it stays 0, so the estimate is 0
                                ' rather than the sentinel path.
                                NumSegments = 0
                                'Cycle through the populated pipe objects. We need to total up how many SEGMENTS are in
                                ' the current RESULTS file...
                                For PipeIndex = 1 To MaxPipeIndex
                                    NumSegments = NumSegments + CommonNumbers.NearLong(PipeObj(PipeIndex).LengthTotalFeet / SegmentLength, True)
                                Next PipeIndex
                            Else
                                ' When LengthSegments carries no units it is taken as a segment
                                ' count, giving one row per boundary. For example, 10 segments
                                ' give 11 rows per pipe.
                                NumOfSegmentsForThisPipe = CInt(SolutionData.LengthSegments + 1)
                            End If
                        Case Else
                            'For any other solution method, only two rows (process-in and process-out) are available for each pipe.
                            NumOfSegmentsForThisPipe = 2
                    End Select

                    ' This is the uniform case. For example, 2 rows per pipe times 40 pipes
                    ' estimates 80 rows.
                    If NumSegments = -1 Then
                        'Here, we are dealing with a RESultS file that has two rows OR Root Difference rows available for each pipe.
                        ' If the number of segments are SOLVED, multiply NumOfSegmentsForThisPipe times the MaxPipeIndex
                        ' to get a potential number of rows total.
                        MaxIndex = NumOfSegmentsForThisPipe * MaxPipeIndex
                    Else
                        'Here, we are dealing with a RESultS file that has different numbers of rows for each pipe, depending
                        ' on the length of the pipe and what LengthSegmentUnits were solved for in F*Pro for the project.
                        ' In this case, the NumSegments is ALREADY a potential number of rows for our grid.
                        MaxIndex = NumSegments
                    End If

                Case 21
                    'First, get the number of Compressor/Fan objects that are present.
                    NumComps = NumberOfComponentTypes(17)
                    'The return value (number of potential rows) is equal to the potential number of compressors/fans
                    ' in the COMPDATA file.
                    MaxIndex = NumComps
                ' The valve total is the sum of six component types. The transient valve case (35)
                ' must sum the same six types, or the two estimates will disagree.
                Case 23
                    'First, get the number of Valve and Regulator objects that are present.
                    NumComps = NumberOfComponentTypes(10) + NumberOfComponentTypes(9) + NumberOfComponentTypes(21) + NumberOfComponentTypes(27) _
                             + NumberOfComponentTypes(25) + NumberOfComponentTypes(8)
                    'The return value (number of potential rows) is equal to the potential number of valves in the COMPDATA file.
                    MaxIndex = NumComps
                Case 22
                    'First, get the number of Heat Exchanger/Plate Heat Exchanger objects that are present.
                    NumComps = NumberOfComponentTypes(15)
                    'The return value (number of potential rows) is equal to the potential number of heat exhangers in the COMPDATA file.
                    MaxIndex = NumComps
                Case 26
                    'First, get the number of Tank objects that are present.
                    NumComps = NumberOfComponentTypes(2)
                    'The return value (number of potential rows) is equal to the potential number of tanks in the COMPDATA file.
                    MaxIndex = NumComps
                Case 43
                    'This is the number of potential rows for the GSC Goals grid. The number of rows would potentially be
                    ' the number of GSC Goals present in COMPDATA.
                    NetworkIndex = 0
                    ' Only goals with Apply set are counted. NetworkIndex is reused here purely as
                    ' a counter, and with no goals the estimate is 0.
                    For I = 1 To GSCManager.NumGoals
                        If GSCManager.GoalObj(I).Apply Then NetworkIndex = NetworkIndex + 1
                    Next I
                    MaxIndex = NetworkIndex
                Case 42
                    'This is the number of potential rows for the GSC Variables grid. The number of rows would potentially be
                    ' the number of GSC Variables present in COMPDATA.
                    NetworkIndex = 0
                    ' Only variables with Apply set are counted, and with no variables the
                    ' estimate is 0.
                    For I = 1 To GSCManager.NumVariables
                        If GSCManager.VariableObj(I).Apply Then NetworkIndex = NetworkIndex + 1
                    Next I
                    MaxIndex = NetworkIndex
                ' Transient rows are one per object per time step. For example, 30 pipes and 21
                ' steps give 630 rows.
                Case 31, 38
                    'This is the number of potential rows for the Pipes and Slurry Pipes Transient Results grids. For transient output,
                    ' the number of potential rows would be the number of pipes multiplied by the number of time steps that are in
                    ' the RESultS file.
                    MaxIndex = MaxPipeIndex * NumSegments
                Case 32
                    'This is the number of potential rows for the Junctions Transient Results grids. For transient output,
                    ' the number of potential rows would be the number of junctions multiplied by the number of time steps
                    ' that are in the RESultS file.
                    MaxIndex = MaxJctIndex * NumSegments
                Case 33
                    'This is the number of potential rows for the Compressors/Fans Transient Results grids. For transient output,
                    ' the number of potential rows would be the number of compressors/fans multiplied by the number of time steps
                    ' that are in the RESultS file.
                    MaxIndex = NumberOfComponentTypes(17) * NumSegments
                Case 35
                    'This is the number of potential rows for the Valves Transient Results grids. For transient output,
                    ' the number of potential rows would be the number of valves multiplied by the number of time steps
                    ' that are in the RESultS file.
                    MaxIndex = (NumberOfComponentTypes(10) + NumberOfComponentTypes(9) + NumberOfComponentTypes(21) + NumberOfComponentTypes(27) _
                             + NumberOfComponentTypes(25) + NumberOfComponentTypes(8)) * NumSegments
                Case 34
                    'This is the number of potential rows for the Heat Exchangers Transient Results grids. For transient output,
                    ' the number of potential rows would be the number of heat exchangers multiplied by the number of time steps
                    ' that are in the RESultS file.
                    MaxIndex = NumberOfComponentTypes(15) * NumSegments
                Case 36
                    'This is the number of potential rows for the Tanks Transient Results grids. For transient output,
                    ' the number of potential rows would be the number of tanks multiplied by the number of time steps
                    ' that are in the RESultS file.
                    MaxIndex = NumberOfComponentTypes(2) * NumSegments
            End Select
        End If

        ' The result is an estimate for sizing the export, not the exact row count that will be
        ' written.
        NumberOfRowsToAnticipate = MaxIndex
    End Function

    'This function determines how many parameters you should anticipate according to the output
    ' category of the CurrentGridRow passed in. NOTE: This may not be the actual number
    ' of parameters that are populated, depending on the settings in the Excel Export Manager.
    Private Function NumberOfParametersToAnticipate(ByVal CurrentGridRow As Integer) As Integer
        Dim NumParams As Integer

        If OutputData.IsThereOutput Then
            'Output is already populated in F*Pro and ready to be exported.
            Select Case GetGridCellDataInteger(GRD_ExportObjs, CurrentGridRow, 3)
                Case 2
                    'Get the number of Pipe Hydraulics parameters on the grid.
                    NumParams = GetGridRowsOrParametersCount("Parameters", FORMOutput.GRD_PipeOutput)
                Case 1
                    'Get the number of Junction Hydraulics parameters on the grid.
                    NumParams = GetGridRowsOrParametersCount("Parameters", FORMOutput.GRDLST_JunctionOutput(0))
                Case 11
                    'Get the number of Pipe Internals parameters on the grid.
                    NumParams = GetGridRowsOrParametersCount("Parameters", FORMOutput.GRD_PipeInternal)
                Case 21
                    'Get the number of Pump Summary parameters on the grid.
                    NumParams = GetGridRowsOrParametersCount("Parameters", GlobalMod.ExcelExportMgr.GetSummaryGridFromTag("Compressor/Fan Summary"))
                Case 23
                    'Get the number of Valve Summary parameters on the grid.
                    NumParams = GetGridRowsOrParametersCount("Parameters", GlobalMod.ExcelExportMgr.GetSummaryGridFromTag("Valve Summary"))
                Case 22
                    'Get the number of Heat Exchanger Summary parameters on the grid.
                    NumParams = GetGridRowsOrParametersCount("Parameters", GlobalMod.ExcelExportMgr.GetSummaryGridFromTag("Heat Exchanger Summary"))
                Case 26
                    'Get the number of Tank Summary parameters on the grid.
                    NumParams = GetGridRowsOrParametersCount("Parameters", GlobalMod.ExcelExportMgr.GetSummaryGridFromTag("Tank Summary"))
            End Select
        Else
            ' Without output, counts come from the OutputData "ParamsUsed" totals. Any category
            ' code not listed here leaves NumParams at 0.
            Select Case GetGridCellDataInteger(GRD_ExportObjs, CurrentGridRow, 3)
                Case 2
                    'The number of parameters is the same as the number of pipe hydraulics variables. Set this
                    ' equal to the NumPipeParamsUsed property in COMPDATA.OutputData. In the extremely unlikely
                    ' event that somebody has chosen to show every possible variable in the grid, NumPipeParams
                    ' would equal 80.
                    NumParams = OutputData.NumPipeParamsUsed
                Case 1
                    'The number of parameters is the same as the number of junction hydraulics variables. Set
                    ' this equal to the NumJctParamsUsed property in COMPDATA.OutputData. All columns are chosen
                    ' by default in F*Pro's current Junction Hydraulics grid.
                    NumParams = OutputData.NumJctParamsUsed
                Case 11
                    'The number of parameters is the same as the number of pipe internals variables. Set
                    ' this equal to the NumPipeInternalParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumPipeInternalParamsUsed
                Case 27
                    'The number of parameters is the same as the number of Slurry Pipe hydraulics variables.
                    ' Set this equal to the NumSlurryParamsUsed property in COMPDATA.OutputData. In the
                    ' extremely unlikely event that somebody has chosen to show every possible variable in
                    ' the grid, NumSlurryParams would equal 80.
                    NumParams = OutputData.NumSlurryParamsUsed
                Case 21
                    'The number of parameters is the same as the number of Compressor/Fan summary variables.
                    ' Set this equal to the NumPumpSumParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumPumpSumParamsUsed
                Case 23
                    'The number of parameters is the same as the number of Valve summary variables. Set this
                    ' equal to the NumValveSumParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumValveSumParamsUsed
                Case 22
                    'The number of parameters is the same as the number of Heat Exchanger summary variables. Set
                    'this equal to the NumHexSumParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumHexSumParamsUsed
                Case 26
                    'The number of parameters is the same as the number of Tank summary variables. Set
                    ' this equal to the NumTankSumParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumTankSumParamsUsed
                Case 31
                    'The number of parameters is the same as the number of Pipe transient results variables. Set
                    ' this equal to the NumPipeTransParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumPipeTransParamsUsed
                Case 32
                    'The number of parameters is the same as the number of Junction transient results variables. Set
                    ' this equal to the NumJctTransParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumJctTransParamsUsed
                Case 38
                    'The number of parameters is the same as the number of Slurry Pipe transient results variables. Set
                    ' this equal to the NumSlurryTransParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumSlurryTransParamsUsed
                Case 33
                    'The number of parameters is the same as the number of Compressor/Fan transient results variables. Set
                    ' this equal to the NumPumpTransSumParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumPumpTransSumParamsUsed
                Case 35
                    'The number of parameters is the same as the number of Valve transient results variables. Set
                    ' this equal to the NumValveTransSumParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumValveTransSumParamsUsed
                Case 34
                    'The number of parameters is the same as the number of Heat Exchanger transient results variables. Set
                    ' this equal to the NumHexTransSumParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumHexTransSumParamsUsed
                Case 36
                    'The number of parameters is the same as the number of Tank transient results variables. Set
                    ' this equal to the NumTankTransSumParamsUsed property in COMPDATA.OutputData.
                    NumParams = OutputData.NumTankTransSumParamsUsed
            End Select
        End If

        NumberOfParametersToAnticipate = NumParams
    End Function

    'This function determines how many Rows or Parameters (depending on what you're passing in) is present in the passed in grid.
    Private Function GetGridRowsOrParametersCount(ByVal RowsOrParameters As String, ByVal Grid As RENVEVIAGrid) As Integer
        Dim CountToReturn As Integer
        ' Any RowsOrParameters value other than "Rows" or "Parameters" returns 0.
        Select Case RowsOrParameters
            ' The header row is excluded and the remaining rows are split evenly across the
            ' selected scenarios. For example, 31 grid rows with 3 scenarios give CInt(30 / 3) =
            ' 10. CInt rounds a fractional quotient to the nearest integer, with halves going to
            ' the even value, so 8 rows with 2 scenarios give CInt(3.5) = 4.
            Case "Rows"
                'Check to see if we're dealing with a "Dummy Grid"...A Dummy Grid was created to mimic the behavior of the grid passed
                ' into this function by supplying the required number of columns and rows for the form's grid to export. A Dummy Grid
                ' object should only be populated when the test grid cannot be located in the forms code.
                If Not Grid Is Nothing AndAlso Grid.Rows > 0 Then
                    'Set the return value to the number of actual rows in the grid.
                    If COMPDATA.ScenarioMgr.NumberOfSelectedScenarios > 1 Then
                        'If we are dealing with multiple scenarios, we need to correct the returned
                        ' count of rows so that only the number of rows for a single scenario will
                        ' be returned. This is accomplished by dividing the actual number of rows
                        ' in the grid by the number of selected scenarios. The reason we minus 1
                        ' from the number of rows is because we don't want to take header
                        ' rows into account when determing the row count value that is returned
                        ' by this function.
                        CountToReturn = CInt((Grid.Rows - 1) / COMPDATA.ScenarioMgr.NumberOfSelectedScenarios)
                    Else
                        'Here, we are dealing with only one scenario. The reason we minus 1
                        ' from the number of rows is because we don't want to take header
                        ' rows into account when determing the row count value that is returned
                        ' by this function.
                        CountToReturn = Grid.Rows - 1
                    End If
                Else
                    'Here, we are dealing with a Dummy Grid object (For output that does not have dynamic rows or
                    ' for which test grids cannot be loaded into the form).
                    'For the purposes of this function, we should assume that Dummy Grids have AT LEAST one row if
                    ' their count is zero. We do this here to increment the NextRow variable in the calling function.
                    CountToReturn = 1
                End If
            ' The first grid column is not counted as a parameter, so a grid with 12 columns
            ' reports 11. A missing or column-less grid reports 1.
            Case "Parameters"
                'Check to see if we're dealing with a "Dummy Grid"...A Dummy Grid was created to mimic the behavior of the grid passed
                ' into this function by supplying the required number of columns and rows for the form's grid to export. A Dummy Grid
                ' object should only be populated when the test grid cannot be located in the forms code.
                If Not Grid Is Nothing AndAlso Grid.Cols > 0 Then
                    'Set the return value to the number of actual Parameters (Columns) in the grid.
                    CountToReturn = Grid.Cols - 1
                Else
                    'Here, we are dealing with a Dummy Grid object (For output that does not have dynamic rows or
                    ' for which test grids cannot be loaded into the form).
                    CountToReturn = 1
                End If
        End Select
        GetGridRowsOrParametersCount = CountToReturn
    End Function

    'This function moves the Excel Cell Letter forward by the passed in number of columns based on the specified
    ' StartingExcelNotation. For instance, if you pass in Cell "A1" and specify a number of columns to add of 1
    ' to the function, the letter "B" will be returned. This function is necessary because the Range function we
    ' are using doesn't like to receive "A1:A1" for export in Excel. For now, the calling function simply adds
    ' 20 for each column we will be exporting. This may change at some point in the future if we want to
    ' get fancy with adjusting column widths and such. NOTE: It was necessary to add in the functionality to
    ' handle outputting XTS Profile data (Columns for each Profile row). This makes it possible to add more
    ' than one column to the letter notation being returned. We suspect that if more output is added to the
    ' Excel Export Manager that requires more than one column for each "row", the only way to achieve this
    ' would be by changing the calling function to pass in the number of columns as well to this function.
    Private Function GetNextColumnLetter(ByVal StartingExcelNotation As String, ByVal HowManyRowsToAdd As Integer, _
                                         ByVal HowManyColumnsToAdd As Integer) As String
        ' Worked example: "Y5" with 1 row and 3 columns added steps Y to Z, Z to AA, then AA to
        ' AB, and returns "AB6". Column letters must be upper case A to Z, because stepping relies
        ' on character codes and wraps only at "Z".
        Dim CellRightColumn As String, CellLeftNumber As String
        Dim RowNumber As Integer, RowNumberAsString As String, ColumnIndex As Integer
        Dim FirstLetter As Char, SecondLetter As Char, ThirdLetter As Char
        Dim LeftChar As Char, SplitPoint As Integer

        ' SplitPoint ends as the index of the first digit, which is also the length of the
        ' column-letter prefix.
        SplitPoint = 0

        'Move through the StartingExcelNotation character by character until we find the first
        ' number in the value.
        For Each LeftChar In StartingExcelNotation
            ' Each character is tested on its own, so the first digit of the row part ends the
            ' letter prefix.
            If Integer.TryParse(Convert.ToString(LeftChar), 0) = True Then
                'A number has been found in the StartingExcelNotation. We need to EXIT the
                ' For Each loop.
                Exit For
            End If
            'Increment the SplitPoint number
            SplitPoint = SplitPoint + 1
        Next

        'Get the current row number and CellLeftNumber (This will always be the letter for the first column
        ' in the Excel Sheet).
        RowNumberAsString = StartingExcelNotation.Substring(SplitPoint)
        RowNumber = CommonNumbers.CInteger(RowNumberAsString, False)
        ' The letters before the first digit are the starting column. For "AB12" this gives "AB"
        ' and the row string "12".
        CellLeftNumber = StartingExcelNotation.Substring(0, SplitPoint)

        'Add to the current RowNumber by passed in HowManyRowsToAdd...this is almost always going to always be ONE
        ' (moving down one row)...BUT ther are special cases that will sometimes call for adding more than one row.
        RowNumber = RowNumber + HowManyRowsToAdd

        'Move the letter(s) forward by the proper number of columns...Make CellRightColumn equal to the left number to
        ' start our loop (If that was all that we want to increment to the cell letter of, this loop will never happen,
        ' and CellRightColumn will simply get the value passed in for CellLeftNumber).
        CellRightColumn = CellLeftNumber
        ' With HowManyColumnsToAdd at 0 or below the loop does not run, and only the row changes.
        For ColumnIndex = 1 To HowManyColumnsToAdd
            Select Case True
                Case CellRightColumn.Length = 1
                    'We are dealing with a single Excel Column Letter...just add one to the letter and return
                    ' the result.
                    If CellRightColumn = "Z" Then
                        'This is a special case...We will be moving from "A" to "AA" in the case of a 3 character
                        ' string, just assume this is the case regardless.
                        CellRightColumn = "AA"
                    Else
                        'Get the next letter in the Alphabet as a string.
                        CellRightColumn = GetNextLetter(CellRightColumn)
                    End If
                ' A trailing "Z" carries into the first letter, so "AZ" becomes "BA".
                Case CellRightColumn.Length = 2
                    'We are dealing with two Excel Column Letters (from "A" to "AA" at the least).
                    ' Get the First and Second Letter and increment accordingly into a temporary
                    ' string variable before adding the temp value to the CellRightColumn value.
                    If CellRightColumn = "ZZ" Then
                        'Handle going from "AA" through "ZZ" specifically.
                        'This is a special case...We will be moving from "AA" to "AAA" in the case of a 3 character
                        ' string, just assume this is the case regardless.
                        CellRightColumn = "AAA"
                        'This column step is done, so move on to the next column to add.
                        Exit Select
                    End If
                    ' Chars of the two-letter column are taken so that each position can be
                    ' stepped on its own.
                    FirstLetter = CellRightColumn(0)
                    SecondLetter = CellRightColumn(1)

                    'Handle special cases for Upper Case Alphabet.
                    If SecondLetter = "Z" Then
                        'If we have a second Z, get the next letter in the Alphabet, and add an "A" for the second character.
                        CellRightColumn = GetNextLetter(FirstLetter) & "A"
                    Else
                        'Here, we know that the second letter is NOT "Z".
                        ' NOTE: When we get here, it only makes sense to increment the SECOND letter and leave the FIRST letter
                        ' exactly the way it is. This means that we are going from a letter such as AC to AD or from AO to AP,
                        ' for instance. Normal cases allow the programmer to simply increment the SECOND letter when we get here.
                        CellRightColumn = FirstLetter & GetNextLetter(SecondLetter)
                    End If
                Case CellRightColumn.Length = 3
                    'We are dealing with three Excel Column Letters (from "AAA" and beyond). Get the First,
                    ' Second, and Third Letter and increment accordingly into a temporary
                    ' string variable before adding the temp value to the CellRightColumn value.
                    If CellRightColumn = "XFD" Then
                        'If we get to here, I GUARANTEE you a RTE is being thrown. At present, Excel 2013 only supports a
                        ' maximum of 16384 columns. I highly doubt resetting the value here will solve the problem if we EVER
                        ' get to here...it seems unlikely we will even get close to the maximum value.
                        COMMON.ShowMessage("Excel does not allow columns past ""XFD"".", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        CellRightColumn = "XFD"
                    Else
                        'Get the three letter version of the next column letter.
                        ' This allows the possibility to check for special cases when we are getting into the second and third
                        ' characters in the array at the same time (I Know that this may sound a little confusing).
                        FirstLetter = CellRightColumn(0)
                        SecondLetter = CellRightColumn(1)
                        ThirdLetter = CellRightColumn(2)
                        'Handle special cases for consecutive upper case alphabet letters.
                        Select Case True
                            ' A double "Z" tail carries into the first letter, so "AZZ" becomes
                            ' "BAA".
                            Case SecondLetter = "Z" And ThirdLetter = "Z"
                                ' If the third letter evaluates to Z, the second character has reached the end
                                ' of its range. We also want to GetNextLetter for the FirstLetter.
                                CellRightColumn = GetNextLetter(FirstLetter) & "AA"
                            ' A single trailing "Z" carries into the middle letter, so "ABZ"
                            ' becomes "ACA".
                            Case ThirdLetter = "Z"
                                ' If we have a third Z, but the second letter is not Z, GetNextLetter for the second letter,
                                ' and add an "A" for the last possible character.
                                CellRightColumn = FirstLetter & GetNextLetter(SecondLetter) & "A"
                            Case Else
                                ' If the third letter does not equal "Z", we increment the third character and leave the
                                ' original first and second letters alone.
                                CellRightColumn = FirstLetter & SecondLetter & GetNextLetter(ThirdLetter)
                        End Select
                    End If
            End Select
        Next ColumnIndex

        'Return the CellRightColumn and RowNumber concatenated back to the original starting notation.
        GetNextColumnLetter = CellRightColumn & RowNumber
    End Function

    'This simply returns the next letter in the Alphabet for the passed in character.
    Private Function GetNextLetter(ByVal CurrentColumnLetter As Char) As Char
        Dim ASCIINum As Integer

        ' Stepping adds 1 to the character code, so only "A" to "Y" map to a next letter.
        ' Lower-case input would step past "z" into non-letter characters.
        ASCIINum = Convert.ToInt32(CurrentColumnLetter)

        ' "Z" wraps to "A", and the caller adds the carry to the letter on its left.
        If CurrentColumnLetter = "Z" Then
            GetNextLetter = Convert.ToChar("A")
        Else
            GetNextLetter = Convert.ToChar(ASCIINum + 1)
        End If

    End Function

    ''' <summary>
    ''' The handler acts only for the button that became checked. The one being unchecked also
    ''' raises CheckedChanged and is ignored.
    ''' </summary>
    Private Sub OPT_NewWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_NewWorkbook.CheckedChanged
        If OPT_NewWorkbook.Checked Then
            CheckFileAndDisplayPath()
        End If
    End Sub

    Private Sub OPT_PreviouslySaved_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_PreviouslySaved.CheckedChanged
        If OPT_PreviouslySaved.Checked Then
            CheckFileAndDisplayPath()
        End If
    End Sub

    Private Sub OPT_CurrentlyOpen_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_CurrentlyOpen.CheckedChanged
        If OPT_CurrentlyOpen.Checked Then
            ' The workbook list is refreshed first, because it may fall back to New Workbook when
            ' Excel has no open workbooks. The path display is then set for whichever option ends
            ' up checked.
            CheckAndUpdateCurrentlyOpenWorkbooks()
            CheckFileAndDisplayPath()
        End If
    End Sub

    Private Sub CMB_ExistingInstance_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_ExistingInstance.SelectedIndexChanged
    End Sub

    Private Sub CMB_ExistingInstance_DropDown(sender As Object, e As EventArgs) Handles CMB_ExistingInstance.DropDown
    End Sub

    Private Sub CheckFileAndDisplayPath()
        ' This skips all control updates while the form is still loading its saved settings.
        If LoadFlag = True Then Exit Sub

        Select Case True
            Case OPT_NewWorkbook.Checked
                ' A new workbook has no existing sheet data, so clearing is both unchecked and
                ' disabled.
                BTN_WorkBookPath.Enabled = False
                CMB_ExistingInstance.Enabled = False
                LBL_WorkbookPath.Text = ""
                CHK_ClearSheetData.Checked = False
                CHK_ClearSheetData.Enabled = False
            Case OPT_PreviouslySaved.Checked
                BTN_WorkBookPath.Enabled = True
                CMB_ExistingInstance.Enabled = False
                ' With no saved path, the clear-sheet checkbox keeps its current enabled state.
                If ExcelExportMgr.WorkBookPathName = "" Then
                    LBL_WorkbookPath.Text = "No Workbook Selected"
                Else
                    If CMB_ExistingInstance.Items.Count = 0 Then
                        LBL_WorkbookPath.Text = CommonFiles.TrimFileName(ExcelExportMgr.WorkBookPathName, 58)
                    Else
                        For Each Item As AFTListItem In CMB_ExistingInstance.Items
                            If Item.Name = GlobalMod.ExcelExportMgr.WorkBookPathName Then
                                LBL_WorkbookPath.Text = "No Workbook Selected"
                                Exit For
                            Else
                                LBL_WorkbookPath.Text = CommonFiles.TrimFileName(ExcelExportMgr.WorkBookPathName, 58)
                            End If
                        Next
                    End If
                    CHK_ClearSheetData.Enabled = True
                End If
            Case OPT_CurrentlyOpen.Checked
                BTN_WorkBookPath.Enabled = False
                CMB_ExistingInstance.Enabled = True
                LBL_WorkbookPath.Text = ""
                'CMB_ExistingInstance or the Checkboxes should be filled in at this point,
                ' but we should be ready for whatever option the user chose.
                CHK_ClearSheetData.Enabled = True
        End Select
    End Sub

    Private Sub CheckAndUpdateCurrentlyOpenWorkbooks()
        Dim WorkBookCount As Integer, ExcelApp As Microsoft.Office.Interop.Excel.Application, Workbook As Microsoft.Office.Interop.Excel.Workbook
        ' GetActiveObject throws when no Excel instance is running. That failure, like an instance
        ' with no workbooks, drops into the Catch block, which disables this option.
        Try
            'Create a reference to the active Excel Application()
            ExcelApp = CType(System.Runtime.InteropServices.Marshal.GetActiveObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
            'Retrieve all open versions of Excel
            CMB_ExistingInstance.BindStart()
            WorkBookCount = 0
            ' Names are added in Workbooks enumeration order, so an item's value is its zero-based
            ' position at the time of this refresh.
            For Each Workbook In ExcelApp.Workbooks
                'Add items to the members of the ExistingInstance ComboBox. This 
                ' reference looks at the Name of the workbook instead of the full path,
                ' as the full path cannot be accessed for newly created, but unsaved
                ' workbooks.
                Me.CMB_ExistingInstance.AFTListAdd(Workbook.Name, WorkBookCount)

                WorkBookCount = WorkBookCount + 1
            Next
            Me.CMB_ExistingInstance.BindEnd()

            ' An Excel instance with no workbooks is treated the same as no Excel at all, so both
            ' cases share the Catch path.
            If WorkBookCount = 0 Then Throw New System.Exception

            OPT_CurrentlyOpen.Enabled = True
        Catch ex As Exception
            OPT_CurrentlyOpen.Enabled = False
            CMB_ExistingInstance.Enabled = False
            ' Checking New Workbook unchecks Currently Open in the same group and runs New
            ' Workbook's CheckedChanged, which resets the path controls.
            If OPT_CurrentlyOpen.Checked = True Then OPT_NewWorkbook.Checked = True
            ' Nope, not there.
        End Try
    End Sub

    Private Sub OPT_DisplayVariables_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_DisplayVariables_All.CheckedChanged
        If LoadFlag = True Then Exit Sub
        'Show all rows OR Show only checked rows.
        'Display all rows in the grid.
        HideGridUncheckedRows(GRD_ExportObjs, 1, False)
    End Sub

    Private Sub OPT_DisplayVariables_Selected_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_DisplayVariables_Selected.CheckedChanged
        If LoadFlag = True Then Exit Sub
        'Show all rows OR Show only checked rows.
        'Display Only checked rows in the grid.
        HideGridUncheckedRows(GRD_ExportObjs, 1, True)
    End Sub

    Private Sub BTN_MoveVariable_Up_Click(sender As Object, e As EventArgs) Handles BTN_MoveVariable_Up.Click
        'Moves the currently selected grid row up a position in the grid.
        With GRD_ExportObjs
            Dim CurrentRow As Long
            CurrentRow = .Row
            ' Row 0 is the header row, so a value of 0 means no data row is selected.
            If .Row > 0 Then
                ' Row 1 is the first data row and cannot move above the header.
                If .Row > 1 Then
                    'Swap current row with the row ABOVE it.
                    .RowPosition(CurrentRow) = CurrentRow - 1
                    ' Column 0 is renumbered after the move so the sequence numbers match the new
                    ' positions.
                    .TextMatrix(CurrentRow, 0) = CurrentRow
                    .TextMatrix(CurrentRow - 1, 0) = CurrentRow - 1
                    .Row = CurrentRow - 1
                    .RowSel = CurrentRow - 1
                    .Col = 1 ' Column.
                    ' The selection spans columns 1 through 13, matching the data columns sized in
                    ' CMB_ComponentEditor_SelectedIndexChanged.
                    .ColSel = 13 'Make the Cell Range match those chosen
                    .Focus()
                Else
                    Beep()
                End If
            Else
                COMMON.ShowMessage("No row is selected for moving.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With

        'Check to see if we need to enable the Move Up and Move Down buttons.
        With GRD_ExportObjs
            ' The enable rules here are repeated in the Move Down and MouseDown handlers, so all
            ' three must be changed together.
            If .Row = 1 Then
                'Here we know that the first row is selected. The Move Up button should be disabled.
                BTN_MoveVariable_Up.Enabled = False
            Else
                BTN_MoveVariable_Up.Enabled = True
            End If

            If .Row = .Rows - 1 Then
                'Here we know that the last row is selected. The Move Down button should be disabled.
                BTN_MoveVariable_Down.Enabled = False
            Else
                BTN_MoveVariable_Down.Enabled = True
            End If

        End With
    End Sub

    Private Sub BTN_MoveVariable_Down_Click(sender As Object, e As EventArgs) Handles BTN_MoveVariable_Down.Click
        'Moves the currently selected grid row down a position in the grid.
        With GRD_ExportObjs
            Dim CurrentRow As Long
            CurrentRow = .Row
            If .Row > 0 Then
                ' The last data row is Rows - 1, so it has nothing below it to swap with.
                If .Row < .Rows - 1 Then
                    'Swap current row with the row BELOW it.
                    .RowPosition(CurrentRow) = CurrentRow + 1
                    .TextMatrix(CurrentRow, 0) = CurrentRow
                    ' Column 0 is renumbered after the move so the sequence numbers match the new
                    ' positions.
                    .TextMatrix(CurrentRow + 1, 0) = CurrentRow + 1
                    .Row = CurrentRow + 1
                    .RowSel = CurrentRow + 1
                    .Col = 1 ' Column.
                    .ColSel = 13 'Make the Cell Range match those chosen
                    .Focus()
                Else
                    Beep()
                End If
            Else
                COMMON.ShowMessage("No row is selected for moving.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With

        'Check to see if we need to enable the Move Up and Move Down buttons.
        With GRD_ExportObjs
            If .Row = 1 Then
                'Here we know that the first row is selected. The Move Up button should be disabled.
                BTN_MoveVariable_Up.Enabled = False
            Else
                BTN_MoveVariable_Up.Enabled = True
            End If

            If .Row = .Rows - 1 Then
                'Here we know that the last row is selected. The Move Down button should be disabled.
                BTN_MoveVariable_Down.Enabled = False
            Else
                BTN_MoveVariable_Down.Enabled = True
            End If

        End With
    End Sub

    ''' <summary>
    ''' The reset menu appears only for a right-click in the sheet-name column (7). ClearSelections
    ''' and the move-button updates run for every mouse button.
    ''' </summary>
    Private Sub GRD_ExportObjs_MouseDown(sender As Object, e As MouseEventArgs) Handles GRD_ExportObjs.MouseDown
        ' Check to see if the right-cleck is pressed.
        If e.Button = MouseButtons.Right Then
            Dim GridRow As Integer, GridColumn As Integer
            'Determine what Grid Cell is on the mouse coordinates of the moust event.
            GridRow = GRD_ExportObjs.MouseRow
            GridColumn = GRD_ExportObjs.MouseCol

            'Check to see if there's a valid grid row click.
            If GridRow < GRD_ExportObjs.Rows And GridRow > -1 Then
                If GridColumn = 7 Then
                    'Here we know that the click was on a valid grid row AND the click
                    ' was inside the column with the ComboBox. This is enough to let us
                    ' know that we need to display the right-click contect menu here.
                    If GridRow > 0 Then
                        ' On a data row, the menu offers that row's current sheet name as the
                        ' reset target.
                        Me.TSM_Reset.Text = "Reset all Excel Sheets to """ & Me.GRD_ExportObjs.TextMatrix(GridRow, GridColumn) & """"
                    Else
                        ' On the header row (0), the menu offers "Sheet1" as the reset target.
                        Me.TSM_Reset.Text = "Reset all Excel Sheets to ""Sheet1"""
                    End If
                    MNU_Reset.Show(GRD_ExportObjs, e.Location)
                End If
            End If

        End If
        'Clear the any AND all selections that are being sent to Excel.
        ClearSelections()

        'Check to see if we need to enable the Move Up and Move Down buttons.
        With GRD_ExportObjs
            If .Row = 1 Then
                'Here we know that the first row is selected. The Move Up button should be disabled.
                BTN_MoveVariable_Up.Enabled = False
            Else
                BTN_MoveVariable_Up.Enabled = True
            End If

            If .Row = .Rows - 1 Then
                'Here we know that the last row is selected. The Move Down button should be disabled.
                BTN_MoveVariable_Down.Enabled = False
            Else
                BTN_MoveVariable_Down.Enabled = True
            End If

        End With
    End Sub

    Private Sub CMB_Sheet_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles CMB_Sheet.KeyDown
        'When the user presses Enter and makes a choice from the ComboBox
        ' we want that choice to automatically "populate" the cell as the
        ' the user presses Enter.
        If e.KeyCode = Keys.Enter Then
            ' Enter, Leave and a selection change all write the combo text into column 7 of the
            ' current row, so the three handlers must use the same column.
            GRD_ExportObjs.TextMatrix(GRD_ExportObjs.Row, 7) = CMB_Sheet.Text
        End If
    End Sub

    Private Sub CMB_Sheet_Leave(sender As Object, e As System.EventArgs) Handles CMB_Sheet.Leave
        'When the ComboBox loses focus, set the text matrix cell to the Text
        ' in the CMB_Sheet as well.
        GRD_ExportObjs.TextMatrix(GRD_ExportObjs.Row, 7) = CMB_Sheet.Text
    End Sub

    Private Sub CMB_Sheet_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CMB_Sheet.SelectedIndexChanged
        'When the user selects a new sheet, set the text matrix cell to the selection.
        GRD_ExportObjs.TextMatrix(GRD_ExportObjs.Row, 7) = CMB_Sheet.Text
    End Sub

    Private Sub CMB_ComponentEditor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_ComponentEditor.SelectedIndexChanged
        'AutoSize the columns so they're the correct size. This needs to be done for different columns, based on the data.
        ' The numbers used for column heading will typically end up being longer than data. So, we base the column size
        ' on the heading and not the the data.
        GRD_ExportObjs.AutoSizeCols(1, 1, 0) 'Size of the "Export Checkbox Column"
        GRD_ExportObjs.AutoSizeCols(2, 7, GRIDCELLPADDING) 'Autosize to the left of the "sheet name column"
        GRD_ExportObjs.AutoSizeCols(8, 13, 0) 'Size to the right of the "sheet name column"
    End Sub

    'This checks to see that all of the data is filled in as needed, and then begins the export process for the selected tickboxes.
    Private Sub BTN_Export_Click(sender As Object, e As EventArgs) Handles BTN_ExportNow.Click
        ' The export runs only if all three checks pass, in order: form data, .out file present,
        ' then output loaded. Each failure adds scenario headers and its message, closes both
        ' lists with "DONE", and shows them together.
        Dim CanBeProcessed As Boolean = True

        'Clear all of the existing errors...We don't want our errors to build up.
        ExcelExportMgr.ClearAllErrorsAndCompletedTasks()

        'Check all of the frmOption variables and the scenario to see that the data is ready to be exported.
        If Not DataOkOnClose(True) Then
            'We've encountered an error or set of errors.
            'Handle any errors with Center Job Events...Display it here.
            ExcelExportMgr.AddScenarioHeaders()
            ' "DONE" is appended to both the error list and the completed-task list before every
            ' DisplayCombinedList call in this method.
            ExcelExportMgr.AddError("DONE")
            ExcelExportMgr.AddCompletedTask("DONE")
            ExcelExportMgr.DisplayCombinedList(Me, False)
            CanBeProcessed = False
        ElseIf Not COMPDATA.ScenarioMgr.ActiveScenario.DoesOutFileExist() Then
            'At the minimum, we should have information within the RESULTS.OUT file to export.
            ' This information should be exported so the "Needed RESULTS data" checkbox
            ' should be checked, and the data should be exported.
            'There's no output file...double-check that the output is indeed ready to be
            ' exported into Excel.
            ExcelExportMgr.AddScenarioHeaders()
            ' The .out file check comes before the in-memory output check, so a model that was
            ' never run reports the missing file first.
            ExcelExportMgr.AddError("There is no .out file for the current scenario. You need to run the model before you can export output to Excel.")
            ExcelExportMgr.AddError("DONE")
            ExcelExportMgr.AddCompletedTask("DONE")
            ExcelExportMgr.DisplayCombinedList(Me, False)
            CanBeProcessed = False
        ElseIf Not COMPDATA.OutputData.IsThereOutput Then
            ExcelExportMgr.AddScenarioHeaders()
            ExcelExportMgr.AddError("There is no output for the current scenario. You need to run the model before you can export output to Excel.")
            ExcelExportMgr.AddError("DONE")
            ExcelExportMgr.AddCompletedTask("DONE")
            ExcelExportMgr.DisplayCombinedList(Me, False)
            CanBeProcessed = False
        End If

        'Check to see if we can continue.
        If CanBeProcessed Then
            'Disable button for export
            BTN_ExportNow.Enabled = False
            'Save the export items.
            SaveExportItems()
            'Run the export.
            ExcelExportMgr.ExecuteExcelExport(Me, False, True)
            ' The export button is disabled only for the duration of the ExecuteExcelExport call.
            BTN_ExportNow.Enabled = True
        End If

        'Update the form because we most likely changed some of the open documents in this instance
        ' or another instance of Excel.
        CheckAndUpdateCurrentlyOpenWorkbooks()
    End Sub
End Class
