' Writes the output dialog's preferences, read from the shared OutputData, as "Key= value" lines
' to a file the caller has already opened. Each report table (pipe, junction, pump, valve, hex,
' tank, pipe sizing, cost report, pipe HT) gets two lines: its parameter IDs in display order,
' then their display units. Both lines come from the same 1-based slice of one DisplayOrder array,
' so the nth unit belongs to the nth ID. Scalar options, a fixed-position flag list, colors and
' display flags follow, in the fixed order of the calls.
#Region "Imports"

Imports System.IO
Imports System.Windows.Forms
#End Region
Partial Module Dialog


    ''' <summary>
    ''' FileNum is a file number for the Visual Basic file functions, so it must already be open for
    ''' output when PrintLine uses it; nothing here opens or closes it.
    ''' </summary>
    Friend Sub SaveOutputPref(ByVal FileNum As Integer)
        'Save Output Dialog Preferences to File
        Dim i As Integer
        Dim s As String


        ' The If applies only to this statement, but once set, Resume Next stays in force for the
        ' rest of the procedure. In EXE mode a failing statement is skipped and writing continues,
        ' so a file can come out missing or partial lines. Otherwise the error goes to the caller.
        If EXE_Mode = True Then On Error Resume Next

        s = "Pipe Data Order= "
        ' The loop runs from 1 to the used count. A count of zero or less skips it and leaves just
        ' "Pipe Data Order= ". For IDs 3, 7 and 12 the line becomes "Pipe Data Order= 3,7,12".
        For i = 1 To OutputData.NumPipeParamsUsed
            ' A comma goes in only before entries after the first, so the list has no leading or
            ' trailing separator.
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderPipe(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Pipe Data Units= "
        ' This uses the same count and index as the order loop above, which keeps units aligned
        ' one-to-one with the IDs. Units are appended as text without ToSTR.
        For i = 1 To OutputData.NumPipeParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderPipe(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'Junction Summary
        s = "Junction Data Order= "
        ' The junction pair follows the same pattern but is bounded by its own count,
        ' NumJctParamsUsed.
        For i = 1 To OutputData.NumJctParamsUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderJct(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Junction Data Units= "
        For i = 1 To OutputData.NumJctParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderJct(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'Pump Summary
        s = "Pump Summary Order= "
        ' The pump summary uses NumPumpSumParamsUsed. Each table's Order and Units lines share one
        ' count, so their lengths always match.
        For i = 1 To OutputData.NumPumpSumParamsUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderPumpSum(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Pump Summary Units= "
        For i = 1 To OutputData.NumPumpSumParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderPumpSum(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'Valve Summary
        s = "Valve Summary Order= "
        For i = 1 To OutputData.NumValveSumParamsUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderValveSum(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Valve Summary Units= "
        For i = 1 To OutputData.NumValveSumParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderValveSum(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'Hex Summary
        s = "Hex Summary Order= "
        ' The hex summary follows the same two-line pattern as the other tables.
        For i = 1 To OutputData.NumHexSumParamsUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderHexSum(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Hex Summary Units= "
        For i = 1 To OutputData.NumHexSumParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderHexSum(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'Tank Summary
        s = "Tank Summary Order= "
        For i = 1 To OutputData.NumTankSumParamsUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderTankSum(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Tank Summary Units= "
        For i = 1 To OutputData.NumTankSumParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderTankSum(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'Pipe Optimization Order
        s = "Pipe Sizing Order= "
        ' Pipe sizing uses its own array, DisplayOrderPipeOpt, and its own count,
        ' NumPipeOptParamsUsed.
        For i = 1 To OutputData.NumPipeOptParamsUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderPipeOpt(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Pipe Sizing Units= "
        For i = 1 To OutputData.NumPipeOptParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderPipeOpt(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'Cost Report Order
        s = "Cost Report Order= "
        For i = 1 To OutputData.NumCostReportParamsUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderCostReport(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Cost Report Units= "
        For i = 1 To OutputData.NumCostReportParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderCostReport(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'Output Options
        PrintLine(FileNum, "Show Optimized Only= " & OutputData.ShowOptOnly)
        ' These option values are joined with &, so Visual Basic's default string conversion
        ' applies; a Boolean, for example, becomes True or False. The design alert flags below use
        ' CBooleanWrite instead.
        PrintLine(FileNum, "Highlight Optimized= " & OutputData.HighlightOpt)
        PrintLine(FileNum, "Dont Show Zero Cost= " & OutputData.DontShowZeroCost)
        PrintLine(FileNum, "Group Pipe Costs= " & OutputData.GroupPipeCosts)
        PrintLine(FileNum, "Show Subtotals Only= " & OutputData.ShowSubTotalsOnly)
        PrintLine(FileNum, "Unit Style= " & OutputData.UnitStyle)
        PrintLine(FileNum, "SubtotalNumDecimal= " & OutputData.SubtotalNumDecimal)
        PrintLine(FileNum, "ItemsNumDecimal= " & OutputData.ItemsNumDecimal)

        'HT Results Order
        s = "Pipe HT Data Order= "
        ' The heat transfer results pair follows the same pattern and is bounded by
        ' NumPipeHTParamsUsed.
        For i = 1 To OutputData.NumPipeHTParamsUsed
            If i > 1 Then s = s & ","
            s = s & ToSTR(OutputData.DisplayOrderPipeHT(i).ParamID)
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        s = "Pipe HT Data Units= "
        For i = 1 To OutputData.NumPipeHTParamsUsed
            If i > 1 Then s = s & ","
            s = s & OutputData.DisplayOrderPipeHT(i).OutputDisplayUnits
        Next i
        s = s & ""
        PrintLine(FileNum, s)

        'General Sections
        s = "General Section Options= "
        ' Values here are placed by position, not by name. Seven empty fields come first, so
        ' BalanceDetail is field 8 and DetailedOptControls field 13. Field 14 is empty and
        ' ShowThreeWayValves is field 15, making 15 fields and 14 commas. Adding or removing a
        ' comma shifts every later field.
        s = s & ","
        s = s & ","
        s = s & ","
        s = s & ","
        s = s & ","
        s = s & ","
        s = s & ","
        s = s & ToSTR(OutputData.BalanceDetail) & ","
        s = s & ToSTR(OutputData.ShowControlValves) & ","
        s = s & ToSTR(OutputData.ShowReliefValves) & ","
        s = s & ToSTR(OutputData.ShowCheckValves) & ","
        s = s & ToSTR(OutputData.ShowRegularValves) & ","
        s = s & ToSTR(OutputData.DetailedOptControls) & ","
        s = s & ","
        s = s & ToSTR(OutputData.ShowThreeWayValves)
        PrintLine(FileNum, s)

        'Wrap Headers
        PrintLine(FileNum, "Wrap Headers= " & OutputData.WrapHeaders)

        'Decimals and Display Limits
        PrintLine(FileNum, "Digits= " & OutputData.Digits)
        ' Like the other scalar options, these values are written with the default & conversion,
        ' one per line.
        PrintLine(FileNum, "Use Exponential= " & OutputData.Exponential)
        PrintLine(FileNum, "Column Alignment= " & OutputData.DecAlign)
        PrintLine(FileNum, "Magnitude Limit= " & OutputData.Limit)

        PrintLine(FileNum, "Output To Printer= " & OutputData.OutputToPrinter)
        PrintLine(FileNum, "Output To File= " & OutputData.OutputToFile)
        PrintLine(FileNum, "Auto Transfer Results= " & OutputData.AutoTransfer)
        PrintLine(FileNum, "Transfer Valve State= " & OutputData.XferValveState)
        PrintLine(FileNum, "Save Model After Transfer= " & OutputData.SaveModel)
        PrintLine(FileNum, "Analysis Title= " & OutputData.Title)
        PrintLine(FileNum, "TimeFormat= " & OutputData.TimeFormat)

        'New Attributes Added with 8.0
        PrintLine(FileNum, "DAReverseColors= " & CBooleanWrite(OutputData.DesignAlertReverseColors))
        ' ColorTranslator.ToOle turns each Color into a single OLE color integer, which ToSTR then
        ' writes as text. Each color therefore takes one number, not separate components.
        PrintLine(FileNum, "DABackColor= " & ToSTR(System.Drawing.ColorTranslator.ToOle(OutputData.DesignAlertBackColor)))
        PrintLine(FileNum, "DAForeColor= " & ToSTR(System.Drawing.ColorTranslator.ToOle(OutputData.DesignAlertForeColor)))
        PrintLine(FileNum, "GridHeaderColor= " & ToSTR(System.Drawing.ColorTranslator.ToOle(OutputData.HeaderColor)))
        PrintLine(FileNum, "GridFixedColumnColor= " & ToSTR(System.Drawing.ColorTranslator.ToOle(OutputData.FixedColColor)))
        PrintLine(FileNum, "ShowGridsBW= " & CBooleanWrite(OutputData.ShowGridsBW))
        ' ShowResultsDiagCol is formatted with ToSTR, like the numeric values above, rather than
        ' with CBooleanWrite.
        PrintLine(FileNum, "ShowResultsDiagCol= " & ToSTR(OutputData.ShowResultsDiagCol))

        'New with 8.00.1053
        PrintLine(FileNum, "MultiScenOutput= " & OutputData.MultiScenDisplay)

    End Sub

End Module
