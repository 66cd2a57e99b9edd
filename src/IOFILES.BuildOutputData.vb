Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Color
Imports System.Math
Imports System.Windows.Forms
Imports System.Convert
Imports System.Drawing
Imports DevExpress.XtraEditors

Partial Module IOFILES


#Region "Read Methods - General"

    ''' <summary>
    ''' This reads the output display sections into LocalOutputUDT, which is updated in place. Each
    ''' report table needs both an order line of parameter IDs and a units line, paired by position.
    ''' Tables missing from the file get defaults only for ScenarioIndex -1.
    ''' </summary>
    Friend Sub BuildOutputData(ByRef ScenarioIndex As Integer, ByRef LocalOutputUDT As OutputStyle, ByRef ErrLocation As String)

        'CALLED BY: GetModelSections()
        '-------------------------------------------------------
        'Purpose: Identifies output parameters and display units
        '(Data Entry Selection Sets 1000 to 1014)
        'Go API 8.0.1
        'Utilizes new OutputDisplayStruct
        'Can be used for user variables.
        '-------------------------------------------------------

        '---+-----------------------------------------------------------------------
        'P0 | if = 0 Send message box on bad data
        '   | if = anything else, No message box, non-zero return if bad data
        '   | if < 0 Set default output params at bottom of GetUnitStyle
        '---|  Bad data ---
        'Ret| 0 ..................... Good input data
        '   | 1 thru any. Bad input data
        '---+-----------------------------------------------------------------------

        If EXE_Mode Then On Error Resume Next

        ' P0 selects the behaviour set out in the table above. It starts at 0 here.
        Dim P0 As Integer = Nothing

        Dim CurrentDataRecord As Integer
        Dim EndOfData As Integer = 0
        Dim ParamDisplayStatus As Integer = Nothing
        Dim SepChar As Integer  'Data Separation character   by default is comma
        Dim CurrPtr As Integer
        Dim FieldNum As Integer
        Dim ErrFlag As Integer
        Dim Delimiter As Char
        Dim CurrField As Integer
        Dim CurrentFieldType1 As sepTypeEnum
        Dim Flag As Boolean
        Dim ParamID As Integer
        Dim DispParamID As Integer
        Dim DispOutput As Integer
        Dim DataFld As String
        Dim EntrySentence As String
        Dim CurrentOutputParam(15) As Integer
        Dim ParamsRead As Integer
        Dim UnitParamsEnum As AllUnitParams
        Dim UnitParamsClass As AllUnitParams
        Dim ExitFor As Boolean
        Dim GroupId As Integer
        Dim DataUnits As String

        SepChar = sepTypeEnum.SepTypeComma
        CurrentDataRecord = 0

#Region "     Read Pipe Data Order"

        FieldNum = 1
        ' ErrLocation is cleared at the start, so a location left by an earlier read is not
        ' reported for this one.
        ErrLocation = ""
        ' DispOutput counts the accepted entries of the current table and is reset before each
        ' table.
        DispOutput = 0
        Dim DataLine As String = "Pipe Data Order"
        '+++++ Pipe Data
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        ' With Option Strict Off, the comparison becomes an Integer (True is -1) and is combined
        ' with P0 by a bitwise And. The exit therefore needs a missing section and a non-zero P0.
        ' With P0 at 0, a missing section goes on to the default branch.
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            ' DataLine is reused for the units section name. It is set before each GetInputLine
            ' call.
            DataLine = "Pipe Data Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub

            If CurrentDataRecord > 0 Then
                EndOfData = 0
                ' These cursors and flags are shared by every table, so each table resets them
                ' before its first read.
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderPipe(numPipeOutputParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                ' The priming read above means an order line with no IDs never enters the loop and
                ' leaves the count at 0.
                Do Until EndOfData
                    ' The unit field is read once for every ID, before the ID is checked. An ID
                    ' dropped as out of range or hidden still uses up its unit, so the two lines
                    ' stay paired by position. Example: IDs "3,99,5" with units "a,b,c" give 3
                    ' with a and 5 with c when 99 is out of range.
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    ' IDs outside 1 to numPipeOutputParams are dropped before PipeOutputParams is
                    ' indexed, which keeps that lookup within bounds. An ID is also dropped when
                    ' its unit field failed to read.
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numPipeOutputParams Then
                        ' A negative DisplayStatus marks a parameter that is not offered for
                        ' display. Its ID is dropped even though the file lists it.
                        If PipeOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                            ' The array starts at the parameter count. This table does not filter
                            ' repeated IDs, so the count can pass that size. Growing here keeps
                            ' every accepted entry.
                            If DispOutput > numPipeOutputParams Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderPipe(DispOutput)
                            End If
                            With LocalOutputUDT.DisplayOrderPipe(DispOutput)
                                .ParamID = ParamID
                                .OutputDisplayUnits = DataFld
                                ' Every entry read from the file starts with GridColumn at 0.
                                .GridColumn = 0 'Default
                            End With
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ' This trims the array so its upper bound equals the count. Slot 0 is never filled,
            ' and entries run from 1 to DispOutput. Example: two accepted IDs leave bounds 0 to 2
            ' and a count of 2. When the order line exists but the units line does not, this still
            ' runs with DispOutput at 0, so the table is left empty rather than given defaults.
            ReDim Preserve LocalOutputUDT.DisplayOrderPipe(DispOutput)
            LocalOutputUDT.NumPipeParamsUsed = DispOutput

            ' This is called after the trim and the count are set, so it works on the final list
            ' only.
            Call SetOutputParamDisplayStatus(PipeOutputParams, numPipeOutputParams, LocalOutputUDT.DisplayOrderPipe, LocalOutputUDT.NumPipeParamsUsed)

        Else 'Default
            ' A missing table gets defaults only when ScenarioIndex is -1. For any other scenario,
            ' the table already held in LocalOutputUDT is kept as it was.
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypePipe, True)
        End If

#End Region

#Region "     Read Junction Data Order"

        ' This table follows the pipe table's rules: both lines must exist, IDs pair with units by
        ' position, repeated IDs are kept, and defaults apply only for ScenarioIndex -1.
        DispOutput = 0
        '+++++ Junc Data
        DataLine = "Junction Data Order"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            DataLine = "Junction Data Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub

            If CurrentDataRecord > 0 Then
                EndOfData = 0
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderJct(numJctOutputParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Do Until EndOfData
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numJctOutputParams Then
                        If JctOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                            If DispOutput > numJctOutputParams Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderJct(DispOutput)
                            End If
                            With LocalOutputUDT.DisplayOrderJct(DispOutput)
                                .ParamID = ParamID
                                .OutputDisplayUnits = DataFld
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ReDim Preserve LocalOutputUDT.DisplayOrderJct(DispOutput)
            LocalOutputUDT.NumJctParamsUsed = DispOutput
            Call SetOutputParamDisplayStatus(JctOutputParams, numJctOutputParams, LocalOutputUDT.DisplayOrderJct, LocalOutputUDT.NumJctParamsUsed)
        Else 'Default
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeJct, True)
        End If



#End Region

#Region "     Read Pump Summary Order"

        DispOutput = 0
        '+++++ Pump Data
        DataLine = "Pump Summary Order"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            DataLine = "Pump Summary Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub

            If CurrentDataRecord > 0 Then
                EndOfData = 0
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderPumpSum(numPumpSumOutputParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Do Until EndOfData
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numPumpSumOutputParams Then
                        If PumpSumOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                            If DispOutput > numPumpSumOutputParams Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderPumpSum(DispOutput)
                            End If
                            With LocalOutputUDT.DisplayOrderPumpSum(DispOutput)
                                .ParamID = ParamID
                                .OutputDisplayUnits = DataFld
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ReDim Preserve LocalOutputUDT.DisplayOrderPumpSum(DispOutput)
            LocalOutputUDT.NumPumpSumParamsUsed = DispOutput
            Call SetOutputParamDisplayStatus(PumpSumOutputParams, numPumpSumOutputParams, LocalOutputUDT.DisplayOrderPumpSum, LocalOutputUDT.NumPumpSumParamsUsed)
        Else 'Default
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypePumpSummary, True)
        End If


#End Region

#Region "     Read Valve Summary Order"

        DispOutput = 0
        '+++++ Valve Data
        DataLine = "Valve Summary Order"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            DataLine = "Valve Summary Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub

            If CurrentDataRecord > 0 Then
                EndOfData = 0
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderValveSum(numValveSumOutputParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Do Until EndOfData
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numValveSumOutputParams Then
                        If ValveSumOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                            If DispOutput > numValveSumOutputParams Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderValveSum(DispOutput)
                            End If
                            With LocalOutputUDT.DisplayOrderValveSum(DispOutput)
                                .ParamID = ParamID
                                .OutputDisplayUnits = DataFld
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ReDim Preserve LocalOutputUDT.DisplayOrderValveSum(DispOutput)
            LocalOutputUDT.NumValveSumParamsUsed = DispOutput
            Call SetOutputParamDisplayStatus(ValveSumOutputParams, numValveSumOutputParams, LocalOutputUDT.DisplayOrderValveSum, LocalOutputUDT.NumValveSumParamsUsed)
        Else 'Default
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeValveSummary, True)
        End If

#End Region

#Region "     Read Hex Summary Order"

        DispOutput = 0
        '+++++ Hex Summary Data
        DataLine = "Hex Summary Order"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            DataLine = "Hex Summary Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub

            If CurrentDataRecord > 0 Then
                EndOfData = 0
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderHexSum(numHexSumOutputParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Do Until EndOfData
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numHexSumOutputParams Then
                        If HexSumOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                            If DispOutput > numHexSumOutputParams Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderHexSum(DispOutput)
                            End If
                            With LocalOutputUDT.DisplayOrderHexSum(DispOutput)
                                .ParamID = ParamID
                                .OutputDisplayUnits = DataFld
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ReDim Preserve LocalOutputUDT.DisplayOrderHexSum(DispOutput)
            LocalOutputUDT.NumHexSumParamsUsed = DispOutput
            Call SetOutputParamDisplayStatus(HexSumOutputParams, numHexSumOutputParams, LocalOutputUDT.DisplayOrderHexSum, LocalOutputUDT.NumHexSumParamsUsed)
        Else 'Default
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeHexSummary, True)
        End If

#End Region

#Region "     Read Tank Summary Order"

        DispOutput = 0
        '+++++ Tank Data
        DataLine = "Tank Summary Order"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            DataLine = "Tank Summary Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub

            If CurrentDataRecord > 0 Then
                EndOfData = 0
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderTankSum(numTankSumOutputParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Do Until EndOfData
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numTankSumOutputParams Then
                        If TankSumOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                            If DispOutput > numTankSumOutputParams Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderTankSum(DispOutput)
                            End If
                            With LocalOutputUDT.DisplayOrderTankSum(DispOutput)
                                .ParamID = ParamID
                                .OutputDisplayUnits = DataFld
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ReDim Preserve LocalOutputUDT.DisplayOrderTankSum(DispOutput)
            LocalOutputUDT.NumTankSumParamsUsed = DispOutput

            Call SetOutputParamDisplayStatus(TankSumOutputParams, numTankSumOutputParams, LocalOutputUDT.DisplayOrderTankSum, LocalOutputUDT.NumTankSumParamsUsed)
        Else 'Default
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeTankSummary, True)
        End If

#End Region

#Region "     Read Pipe Sizing Order"

        DispOutput = 0
        'Pipe Sizing Data
        DataLine = "Pipe Sizing Order"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            DataLine = "Pipe Sizing Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub

            If CurrentDataRecord > 0 Then
                EndOfData = 0
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderPipeOpt(numPipeOptOutParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Do Until EndOfData
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numPipeOptOutParams Then
                        If PipeOptOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                            If DispOutput > numPipeOptOutParams Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderPipeOpt(DispOutput)
                            End If
                            With LocalOutputUDT.DisplayOrderPipeOpt(DispOutput)
                                .ParamID = ParamID
                                .OutputDisplayUnits = DataFld
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ReDim Preserve LocalOutputUDT.DisplayOrderPipeOpt(DispOutput)
            LocalOutputUDT.NumPipeOptParamsUsed = DispOutput
            Call SetOutputParamDisplayStatus(PipeOptOutputParams, numPipeOptOutParams, LocalOutputUDT.DisplayOrderPipeOpt, LocalOutputUDT.NumPipeOptParamsUsed)
        Else 'Default
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypePipeOptOutput, True)
        End If

#End Region

#Region "     Read Pipe HT Data Order"

        DispOutput = 0
        'Pipe HT Data
        DataLine = "Pipe HT Data Order"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            DataLine = "Pipe HT Data Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub

            If CurrentDataRecord > 0 Then
                EndOfData = 0
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderPipeHT(numPipeHTOutputParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Do Until EndOfData
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numPipeHTOutputParams Then
                        If PipeHTOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                            If DispOutput > numPipeHTOutputParams Then
                                ReDim Preserve LocalOutputUDT.DisplayOrderPipeHT(DispOutput)
                            End If
                            With LocalOutputUDT.DisplayOrderPipeHT(DispOutput)
                                .ParamID = ParamID
                                .OutputDisplayUnits = DataFld
                                .GridColumn = 0
                            End With
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ReDim Preserve LocalOutputUDT.DisplayOrderPipeHT(DispOutput)
            LocalOutputUDT.NumPipeHTParamsUsed = DispOutput
            Call SetOutputParamDisplayStatus(PipeHTOutputParams, numPipeHTOutputParams, LocalOutputUDT.DisplayOrderPipeHT, LocalOutputUDT.NumPipeHTParamsUsed)
        Else 'Default
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypePipeHTOutput, True)
        End If

#End Region

#Region "     Read Cost Report Order"

        ' This table follows the same rules except that repeated IDs are dropped, keeping the
        ' first.
        DispOutput = 0
        'Cost RepData
        DataLine = "Cost Report Order"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            DataLine = "Cost Report Units"
            GetInputLine(DataLine, CurrentDataRecord, DataUnits, ErrLocation)
            If CurrentDataRecord = 0 And P0 Then Exit Sub
            If CurrentDataRecord > 0 Then
                EndOfData = 0
                FieldNum = 1
                ErrFlag = 0
                CurrField = 1
                ReDim LocalOutputUDT.DisplayOrderCostReport(numCostReportOutputParams)
                'Done twice - the first read initializes the loop - see Do until loop below
                GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Do Until EndOfData
                    GetStringData(DataUnits, CurrField, SepChar, DataFld, ErrFlag, True) 'dataUnits was obtained above
                    If ErrFlag = 0 And ParamID > 0 And ParamID <= numCostReportOutputParams Then
                        If CostReportOutputParams(ParamID).DisplayStatus < 0 Then
                            'not a valid param so do nothing
                        Else
                            Flag = True
                            ' Only the cost report drops repeated IDs. The first occurrence and
                            ' its unit are kept, and later copies are skipped but still use up
                            ' their unit field. The search runs over entries 1 to DispOutput for
                            ' each ID read.
                            For GroupId = 1 To DispOutput
                                If LocalOutputUDT.DisplayOrderCostReport(GroupId).ParamID = ParamID Then
                                    Flag = False
                                    Exit For
                                End If
                            Next
                            If Flag Then ' avoid duplicates
                                DispOutput = DispOutput + 1 'Total params for this object type(C1GridStatus#)
                                If DispOutput > numCostReportOutputParams Then
                                    ReDim Preserve LocalOutputUDT.DisplayOrderCostReport(DispOutput)
                                End If

                                With LocalOutputUDT.DisplayOrderCostReport(DispOutput)
                                    .ParamID = ParamID
                                    .OutputDisplayUnits = DataFld
                                    .GridColumn = 0
                                End With
                            End If
                        End If
                    End If
                    GetIntegerData(EntrySentence, FieldNum, SepChar, ParamID, EndOfData)
                Loop
            End If
            ReDim Preserve LocalOutputUDT.DisplayOrderCostReport(DispOutput)
            LocalOutputUDT.NumCostReportParamsUsed = DispOutput
            Call SetOutputParamDisplayStatus(CostReportOutputParams, numCostReportOutputParams, LocalOutputUDT.DisplayOrderCostReport, LocalOutputUDT.NumCostReportParamsUsed)
        Else 'Default
            If ScenarioIndex = -1 Then LoadOutputPrefDefaults(LocalOutputUDT, objtypesEnum.objtypeCostReport, True)
        End If

#End Region

#Region "     Read Show Optimized Only"

        ' From here on each setting is one line. A missing line leaves its field unchanged, with
        ' no default, whatever ScenarioIndex is.
        DataLine = "Show Optimized Only"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.ShowOptOnly = CInteger(EntrySentence, False)

#End Region

#Region "     Read Highlight Optimized"

        DataLine = "Highlight Optimized"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.HighlightOpt = CInteger(EntrySentence, False)

#End Region

#Region "     Read Dont Show Zero Cost"

        DataLine = "Dont Show Zero Cost"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.DontShowZeroCost = CInteger(EntrySentence, False)

#End Region

#Region "     Read Group Pipe Costs"

        DataLine = "Group Pipe Costs"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.GroupPipeCosts = CInteger(EntrySentence, False)

#End Region

#Region "     Read Show Subtotals Only"

        DataLine = "Show Subtotals Only"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.ShowSubTotalsOnly = CInteger(EntrySentence, False)

#End Region

#Region "     Read Unit Style"

        DataLine = "Unit Style"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.UnitStyle = CInteger(EntrySentence, False)

#End Region

#Region "     Read SubtotalNumDecimal"

        DataLine = "SubtotalNumDecimal"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.SubtotalNumDecimal = CInteger(EntrySentence, False)

#End Region

#Region "     Read ItemsNumDecimal"

        DataLine = "ItemsNumDecimal"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.ItemsNumDecimal = CInteger(EntrySentence, False)

#End Region

#Region "     Read General Section Options"
        'Section added 10/2014 v7.6
        DataLine = "General Section Options"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        If CurrentDataRecord > 0 Then
            ' Current values are copied in before the parse. Slots the line does not reach then
            ' hold the existing settings rather than 0.
            CurrentOutputParam(8) = LocalOutputUDT.BalanceDetail
            CurrentOutputParam(9) = LocalOutputUDT.ShowControlValves
            CurrentOutputParam(10) = LocalOutputUDT.ShowReliefValves
            CurrentOutputParam(11) = LocalOutputUDT.ShowCheckValves
            CurrentOutputParam(12) = LocalOutputUDT.ShowRegularValves
            CurrentOutputParam(13) = LocalOutputUDT.DetailedOptControls
            CurrentOutputParam(15) = LocalOutputUDT.ShowThreeWayValves
            ' ParamsRead is set to -1 before the call. The tests below use its result as the
            ' number of fields read.
            ParamsRead = -1
            ' This names the section for GetIntArray to report against. The name is cleared again
            ' on return while P0 is 0.
            ErrLocation = "General Section Options"
            GetIntArray(EntrySentence, 1, ParamsRead, CurrentOutputParam, EndOfData, ErrLocation, True)
            If ParamsRead >= 8 Then LocalOutputUDT.BalanceDetail = CurrentOutputParam(8)
            ' Nine or more fields switch on every valve type, whatever fields 9 to 12 and 15 hold.
            ' Example: a line of 8 fields changes only BalanceDetail. A line of 9 to 12 fields
            ' also shows all valves. A line of 13 or more also sets DetailedOptControls.
            If ParamsRead >= 9 Then
                'consolidate all valves in DisplayAllOutputValves
                LocalOutputUDT.ShowControlValves = True
                LocalOutputUDT.ShowReliefValves = True
                LocalOutputUDT.ShowCheckValves = True
                LocalOutputUDT.ShowRegularValves = True
                LocalOutputUDT.ShowThreeWayValves = True
            End If
            If ParamsRead >= 13 Then LocalOutputUDT.DetailedOptControls = CurrentOutputParam(13)

        End If

#End Region

#Region "     Read Wrap Headers"

        DataLine = "Wrap Headers"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.WrapHeaders = CInteger(EntrySentence, False)

#End Region

#Region "     Read Digits"

        DataLine = "Digits"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.Digits = CInteger(EntrySentence, False)

#End Region

#Region "     Read Use Exponential"

        DataLine = "Use Exponential"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.Exponential = CInteger(EntrySentence, False)

#End Region

#Region "     Column Alignment"

        DataLine = "Column Alignment"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.DecAlign = CInteger(EntrySentence, False)

#End Region

#Region "     Magnitude Limit"

        DataLine = "Magnitude Limit"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.Limit = CInteger(EntrySentence, False)

#End Region

#Region "     Output To Printer"

        DataLine = "Output To Printer"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.OutputToPrinter = CInteger(EntrySentence, False)

#End Region

#Region "     Output To File"

        DataLine = "Output To File"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.OutputToFile = CInteger(EntrySentence, False)

#End Region

#Region "     Auto Transfer Results"

        DataLine = "Auto Transfer Results"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.AutoTransfer = CInteger(EntrySentence, False)

#End Region

#Region "     Transfer Valve State"

        DataLine = "Transfer Valve State"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.XferValveState = CInteger(EntrySentence, False)

#End Region

#Region "     Save Model After Transfer"

        DataLine = "Save Model After Transfer"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.SaveModel = CInteger(EntrySentence, False)

#End Region

#Region "     Analysis Title"

        DataLine = "Analysis Title"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.Title = EntrySentence

#End Region

#Region "     Analysis Reference"

        DataLine = "Analysis Reference"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.OutputReference = CommonStrings.AddNotesCRLF(EntrySentence, "", True)

#End Region

#Region "     Time Format"

        DataLine = "TimeFormat"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.TimeFormat = EntrySentence

#End Region

#Region "     MultiScenOutput"

        DataLine = "MultiScenOutput"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.MultiScenDisplay = CInteger(EntrySentence, False)

#End Region

#Region "     DAReverseColors"

        DataLine = "DAReverseColors"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.DesignAlertReverseColors = CBoolean(EntrySentence)

#End Region

#Region "     DABackColor"

        DataLine = "DABackColor"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.DesignAlertBackColor = ColorTranslator.FromOle(CInteger(EntrySentence, False))

#End Region

#Region "     DAForeColor"

        DataLine = "DAForeColor"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.DesignAlertForeColor = ColorTranslator.FromOle(CInteger(EntrySentence, False))

#End Region

#Region "     GridHeaderColor"

        DataLine = "GridHeaderColor"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.HeaderColor = ColorTranslator.FromOle(CInteger(EntrySentence, False))

#End Region

#Region "     GridFixedColumnColor"

        DataLine = "GridFixedColumnColor"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.FixedColColor = ColorTranslator.FromOle(CInteger(EntrySentence, False))

#End Region

#Region ">    ShowGridsBW"

        DataLine = "ShowGridsBW"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.ShowGridsBW = CBoolean(EntrySentence)

#End Region

#Region ">    ShowResultsDiagCol"

        DataLine = "ShowResultsDiagCol"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.ShowResultsDiagCol = CInteger(EntrySentence, False)

#End Region


#Region ">    NFPAGroupName"

        DataLine = "NFPAGroupName"
        GetInputLine(DataLine, CurrentDataRecord, EntrySentence, ErrLocation)
        If CurrentDataRecord = 0 And P0 Then Exit Sub
        'Section in the file does not have data in the input file or at the cmdline
        If CurrentDataRecord > 0 Then LocalOutputUDT.NFPAGroupName = CommonStrings.AddFluidComma(EntrySentence, True)

#End Region

        ' Not on an Integer is bitwise, so Not 0 is -1 and counts as True. With P0 at 0,
        ' ErrLocation is cleared on every normal return, including the label set for General
        ' Section Options.
        If Not P0 Then ErrLocation = ""

    End Sub

#End Region

End Module
