' Writes solver results for a single export item into an Excel worksheet, in one of two forms:
' transient values at each time step for pipes or junctions, or internal pipe values at each axial
' point. Both routines follow the same path. The item's ExportType picks one object or a
' tag-sorted tag-to-index list of objects, and one parameter or a list of parameters held as three
' parallel lists. The start cell gives the origin; then come optional object-name and
' parameter-name headers, an optional units row, and a block of values with one row per step or
' point and one column per parameter. Each object's rows are stacked beneath those of the previous
' object, and every cell write is preceded by CheckForCellData for that same cell.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Partial Friend Class CExcelExportManager

    ' This module contains part of the methods for class: CEXCELEXPORTMANAGER

    Friend Sub ProcessExcelExportItemXTS(ByRef ExcelWorksheet As Microsoft.Office.Interop.Excel.Worksheet, _
                                         ByVal ExportItem As CExcelExportItem, _
                                         ByVal ExportItemRow As Integer)
        ' ********************************************************************************
        ' This processes commands to
        '   transient time-step versus distance 
        ' ********************************************************************************

        Dim TempData() As Single
        Dim HeaderIndex As Integer
        Dim DataIndex As Integer
        Dim ColumnIndex As Integer
        Dim ObjectCounter As Integer
        Dim ParameterCounter As Integer
        Dim StartRow As String
        Dim StartRowNum As Integer
        Dim StartColNum As Integer
        Dim DisplayText As String
        Dim CellText As String
        Dim OutputValue As String
        Dim TextOnlyExportItem As Boolean
        Dim ObjectIndex As Integer
        Dim DataCount As Integer
        Dim ExtraText As String
        Dim ExportTypeValue As Integer
        ' Held at 1 and passed unchanged to GetRangeExcelExportValues for every object and
        ' parameter.
        Dim UnitSystemIndex As Integer = 1
        Dim RowCount As Integer
        Dim ColCount As Integer
        Dim TargetCellRow As Integer
        Dim TargetCellCol As Integer
        ' Keyed by object tag, so objects are written in ascending tag order; each value is the
        ' index used with PipeObj or JctObj below.
        Dim SortList As New SortedList(Of Integer, Integer)
        ' These three lists are filled together, so position k in each describes the k-th exported
        ' parameter, which becomes the k-th value column.
        Dim ObjectParam As New List(Of int32)
        Dim ObjectOutputUnits As New List(Of Integer)
        Dim ParamUnitsString As New List(Of String)
        Dim ObjectName As String

        With ExportItem

            ' Types 0 and 2 export one object and types 1 and 3 the list built by
            ' GetSortedTagIndexList; types 0 and 1 export the item's one parameter and types 2 and
            ' 3 the list from GetListOfOutputParams. Any other value leaves both lists empty, so
            ' nothing is written.
            Select Case .ExportType

                Case 0
                    ' Transient pipe and slurry types resolve the tag through the pipe table.
                    ' Other types resolve the absolute tag through the junction table, while the
                    ' signed tag is kept as the sort key.
                    Select Case .SourceObjectType
                        Case COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.objtypesEnum.objtypeSlurryTransient
                            ObjectIndex = WORKMOD.PipeIndexFromTag(.ObjectTag)

                        Case Else
                            ObjectIndex = WORKMOD.JctIndexFromTag(System.Math.Abs(.ObjectTag))
                    End Select
                    ' Only one Add happens in this branch, so SortedList's exception on a
                    ' duplicate key cannot arise here.
                    SortList.Add(.ObjectTag, ObjectIndex)
                    ObjectParam.Add(.ParameterID)
                    ObjectOutputUnits.Add(.UnitFamily)
                    ParamUnitsString.Add(.Units)


                Case 1
                    SortList = GetSortedTagIndexList(.SourceObjectType)
                    ObjectParam.Add(.ParameterID)
                    ObjectOutputUnits.Add(.UnitFamily)
                    ParamUnitsString.Add(.Units)

                Case 2
                    Select Case .SourceObjectType
                        Case COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.objtypesEnum.objtypeSlurryTransient
                            ObjectIndex = WORKMOD.PipeIndexFromTag(.ObjectTag)
                        Case Else
                            ObjectIndex = WORKMOD.JctIndexFromTag(System.Math.Abs(.ObjectTag))
                    End Select
                    SortList.Add(.ObjectTag, ObjectIndex)
                    GetListOfOutputParams(.SourceObjectType, ObjectParam, ObjectOutputUnits, ParamUnitsString, ExportTypeValue)

                Case 3
                    SortList = GetSortedTagIndexList(.SourceObjectType)
                    GetListOfOutputParams(.SourceObjectType, ObjectParam, ObjectOutputUnits, ParamUnitsString, ExportTypeValue)

            End Select

            ExtraText = ""

            ObjectCounter = 0
            ParameterCounter = 0
            ObjectName = ""
            HeaderIndex = 0
            ColumnIndex = 0

            ' Turns the item's start cell reference into numeric row and column; every cell
            ' position below is an offset from these two numbers.
            ConvertExcelCellReferenceToRC(ExportItem.StartCell, StartRowNum, StartColNum, StartRow)

            ' A header reserves one row above the data for parameter names (ObjectCounter) and one
            ' column to the left for object and step names (ParameterCounter).
            If ExportItem.ExcelHeader = True Then
                ObjectCounter = 1
                ParameterCounter = 1
            End If

            ' A units row adds one more row between the parameter names and the data; ColumnIndex
            ' stays 0, so units never shift columns.
            If ExportItem.ExcelUnits = True Then
                HeaderIndex = 1
                ColumnIndex = 0
            End If

            ' In this loop DataCount counts the objects already labelled, so each object's name
            ' block starts (TotalTimeSteps + 1) * DataCount rows lower. The data loop uses the
            ' same arithmetic, which keeps names and values on the same rows.
            If ExportItem.ExcelHeader = True Then
                DataCount = 0
                ' ObjectIndex is reused as the loop variable here, replacing the index set by the
                ' ExportType selection.
                For Each ObjectIndex In SortList.Values
                    For DataIndex = 0 To COMPDATA.TransientControl.TotalTimeSteps
                        Select Case ExportItem.SourceObjectType
                            Case COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.objtypesEnum.objtypeSlurryTransient
                                ObjectName = CType(GlobalMod.PipeObj(ObjectIndex), CPipe).NumberAndName(True, 1, False)
                            Case COMPDATA.objtypesEnum.objtypeValveTransient
                                Dim strANDvalvePipe As String
                                If GlobalMod.JctObj(ObjectIndex).JctType = COMPDATA.ComponentTypeEnum.cmptypeValve Then
                                    ' For a valve junction, the sign of the item's ObjectTag picks
                                    ' the connected pipe shown after the name: a negative tag uses
                                    ' PipeNumber(3), otherwise PipeNumber(2), written as a space
                                    ' and a bracketed "P" with the absolute pipe number.
                                    If .ObjectTag < 0 Then
                                        strANDvalvePipe = " " & CommonStrings.AddBrackets("P" & CommonStrings.ToSTR(System.Math.Abs(GlobalMod.JctObj(ObjectIndex).PipeNumber(3))), False)
                                    Else
                                        strANDvalvePipe = " " & CommonStrings.AddBrackets("P" & CommonStrings.ToSTR(System.Math.Abs(GlobalMod.JctObj(ObjectIndex).PipeNumber(2))), False)
                                    End If
                                Else
                                    strANDvalvePipe = ""
                                End If
                                ObjectName = CType(GlobalMod.JctObj(ObjectIndex), CJctCommon).NumberAndName(True, 1, False) & strANDvalvePipe
                            Case Else
                                ObjectName = CType(GlobalMod.JctObj(ObjectIndex), CJctCommon).NumberAndName(True, 1, False)

                        End Select
                        ' Each row label gets its step number, 0 on an object's first row up to
                        ' TotalTimeSteps on its last.
                        ObjectName += " (" & CStr(DataIndex) & ")"
                        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, _
                                         ExportItemRow, _
                                         StartRowNum + ObjectCounter + HeaderIndex + DataIndex + (COMPDATA.TransientControl.TotalTimeSteps + 1) * DataCount, _
                                         StartColNum)
                        ExcelWorksheet.Cells(StartRowNum + ObjectCounter + HeaderIndex + DataIndex + (COMPDATA.TransientControl.TotalTimeSteps + 1) * DataCount, _
                                             StartColNum).Value2 = ObjectName
                    Next DataIndex
                    DataCount += 1
                Next
                ' Parameter names go in the start row, one column per parameter, shifted right by
                ' ParameterCounter past the name column.
                For HeaderCounter As Integer = 0 To ObjectParam.Count - 1
                    CellText = GetParameterHeaderNoUnits(ExportItem.SourceObjectType, ObjectParam.Item(HeaderCounter))

                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, StartRowNum, StartColNum + ParameterCounter + HeaderCounter)
                    ExcelWorksheet.Cells(StartRowNum, StartColNum + ParameterCounter + HeaderCounter).Value2 = CellText
                Next
            End If

            If ExportItem.ExcelUnits = True Then
                For HeaderCounter As Integer = 0 To ObjectParam.Count - 1
                    ' The unit texts "None", "N/A" and "ALL" leave the units cell untouched; any
                    ' other text is written above its parameter's column.
                    Select Case ParamUnitsString.Item(HeaderCounter)
                        Case "None", "N/A"

                        Case "ALL"

                        Case Else
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, _
                                             StartRowNum + ObjectCounter, StartColNum + ParameterCounter + HeaderCounter)
                            ExcelWorksheet.Cells(StartRowNum + ObjectCounter, StartColNum + ParameterCounter + HeaderCounter).Value2 = _
                                ParamUnitsString(HeaderCounter)
                    End Select
                Next
            End If

            ' Values are written parameter by parameter, and within each parameter object by
            ' object, so one column is filled top to bottom across all object blocks before the
            ' next column starts.
            For ParameterCounterOrdinal As Integer = 0 To ObjectParam.Count - 1

                ' Text-only parameters skip the numeric fetch below and take each cell's text from
                ' GetStringExcelExportValue instead.
                TextOnlyExportItem = CheckExportTextOnlyType(.SourceObjectType, ObjectParam(ParameterCounterOrdinal))

                For ObjectCounterOrdinal As Integer = 0 To SortList.Count - 1

                    ' OutputValue is cleared once per object. The Error text set below holds for
                    ' every time step of the object; a marker's text holds for its own step only.
                    OutputValue = ""

                    If TextOnlyExportItem = False Then
                        ' Passes the object's tag (key) and table index (value) and fills TempData
                        ' with per-step values, which the loop below reads at indices 1 to
                        ' TotalTimeSteps + 1. DataCount is read back afterward, and -1 or -2 is
                        ' treated as a failed fetch.
                        GetRangeExcelExportValues(UnitSystemIndex, _
                                                  .SourceObjectType, SortList.Keys(ObjectCounterOrdinal), _
                                                  SortList.Values(ObjectCounterOrdinal), ObjectParam(ParameterCounterOrdinal), _
                                                  TempData, DataCount, ParamUnitsString(ParameterCounterOrdinal), False, True)

                        Select Case DataCount
                            Case -2, -1

                                OutputValue = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Error", "", "", "", "")

                        End Select
                    End If

                    For DataIndex = 1 To COMPDATA.TransientControl.TotalTimeSteps + 1

                        RowCount = DataIndex - 1
                        ' Despite its name this is a row offset, because each earlier object
                        ' occupies TotalTimeSteps + 1 rows. With 10 steps, the object at ordinal 2
                        ' starts 22 rows below the first.
                        ColCount = (COMPDATA.TransientControl.TotalTimeSteps + 1) * ObjectCounterOrdinal
                        TargetCellRow = StartRowNum + ObjectCounter + HeaderIndex + RowCount + ColCount
                        TargetCellCol = StartColNum + ParameterCounter + ColumnIndex + ParameterCounterOrdinal

                        If TextOnlyExportItem = False Then
                            ' Values not above the threshold from GetSpecialOutputFlags are
                            ' markers, and GetSpecialOutputText turns them into text that is
                            ' written instead of the number.
                            If Not (TempData(DataIndex) > GetSpecialOutputFlags(0, True)) Then
                                OutputValue = GetSpecialOutputText(TempData(DataIndex))
                            ElseIf DataCount >= 0 Then
                                OutputValue = ""
                            End If
                        End If

                        ' The order of precedence is marker or error text first, then the
                        ' text-only value, and otherwise the raw number from TempData.
                        If OutputValue.Length > 0 Then
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, TargetCellRow, TargetCellCol)
                            ExcelWorksheet.Cells(TargetCellRow, TargetCellCol).Value2 = OutputValue
                        ElseIf TextOnlyExportItem = True Then

                            DisplayText = GetStringExcelExportValue(.SourceObjectType, SortList.Keys(ObjectCounterOrdinal), SortList.Values(ObjectCounterOrdinal), ObjectParam(ParameterCounterOrdinal), DataIndex)
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, TargetCellRow, TargetCellCol)
                            ExcelWorksheet.Cells(TargetCellRow, TargetCellCol).Value2 = DisplayText
                        Else
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, TargetCellRow, TargetCellCol)
                            ExcelWorksheet.Cells(TargetCellRow, TargetCellCol).Value2 = TempData(DataIndex)
                        End If
                        ' EXCELNUMBERFORMAT is applied to every data cell, whichever of the three
                        ' kinds of value was written.
                        ExcelWorksheet.Cells(TargetCellRow, TargetCellCol).NumberFormat = EXCELNUMBERFORMAT

                        ' With comments on, each data cell gets a label made of the object name,
                        ' parameter name, step number and elapsed time, which is passed to
                        ' ProcessComments along with the parameter's unit text.
                        If .ExcelComments = True Then
                            ObjectIndex = SortList.Values(ObjectCounterOrdinal)
                            Select Case .SourceObjectType

                                ' This pipe list also includes the steady pipe, heat-transfer and
                                ' slurry output types; every other type is named from the junction
                                ' table.
                                Case COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypePipeHTOutput, _
                                     COMPDATA.objtypesEnum.objtypeSlurryOutput, COMPDATA.objtypesEnum.objtypePipeTransient, _
                                     COMPDATA.objtypesEnum.objtypeSlurryTransient
                                    ObjectName = DirectCast(PipeObj(ObjectIndex), CPipe).NumberAndName(True, 1, False)

                                Case Else
                                    ObjectName = DirectCast(JctObj(ObjectIndex), CJctCommon).NumberAndName(True, 1, False)

                                    ' Same suffix rule as the header: it applies only to the valve
                                    ' transient type on a junction that is actually a valve, and
                                    ' the item's tag sign chooses the pipe.
                                    If .SourceObjectType = COMPDATA.objtypesEnum.objtypeValveTransient And _
                                        JctObj(ObjectIndex).JctType = COMPDATA.ComponentTypeEnum.cmptypeValve Then
                                        If .ObjectTag < 0 Then
                                            ExtraText = " " & CommonStrings.AddBrackets("P" & CommonStrings.ToSTR(System.Math.Abs(GlobalMod.JctObj(ObjectIndex).PipeNumber(3))), False)
                                        Else
                                            ExtraText = " " & CommonStrings.AddBrackets("P" & CommonStrings.ToSTR(System.Math.Abs(GlobalMod.JctObj(ObjectIndex).PipeNumber(2))), False)
                                        End If
                                    Else
                                        ExtraText = ""
                                    End If
                                    ObjectName = DirectCast(JctObj(ObjectIndex), CJctCommon).NumberAndName(True, 1, False) & ExtraText

                            End Select

                            ObjectName = ObjectName & " " & GetParameterHeaderNoUnits(.SourceObjectType, ObjectParam(ParameterCounterOrdinal))
                            ' With TimeStep 0.5 and DataIndex 3, the label ends "(3) (1.5 ",
                            ' followed by TimeStepUnits and ")".
                            ObjectName = ObjectName & " (" & CStr(DataIndex) & ")" & _
                                " (" & CStr(DataIndex * COMPDATA.TransientControl.TimeStep) & " " & COMPDATA.TransientControl.TimeStepUnits & ")"

                            ProcessComments(ExcelWorksheet, ExportItemRow, TargetCellRow, _
                                            TargetCellCol, ObjectName, ParamUnitsString(ParameterCounterOrdinal))
                        End If

                    Next DataIndex

                Next ObjectCounterOrdinal

            Next ParameterCounterOrdinal

        End With


    End Sub


    ''' <summary>
    ''' Lays out internal pipe results along each pipe: a pipe with N result segments gets N + 1
    ''' rows for points 0 to N, and each parameter gets one column. Pipes with different segment
    ''' counts therefore get blocks of different heights, so row offsets are running sums rather
    ''' than products.
    ''' </summary>
    Friend Sub ProcessExcelExportItemAxialPoints(ByRef ExcelWorksheet As Microsoft.Office.Interop.Excel.Worksheet, _
                                                 ByVal ExportItem As CExcelExportItem, _
                                                 ByVal ExportItemRow As Integer)

        ' DataIndex, DataCount and ColCount are Long, so row sums passed to CheckForCellData are
        ' cast back to Integer.
        Dim TempData() As Double
        Dim HeaderIndex As Integer
        Dim DataIndex As Long
        Dim ColumnIndex As Integer
        Dim ObjectCounter As Integer
        Dim ParameterCounter As Integer
        Dim StartRow As String
        Dim StartRowNum As Integer
        Dim StartColNum As Integer
        Dim CellText As String
        Dim OutputValue As String
        Dim TextOnlyExportItem As Boolean
        Dim ObjectIndex As Integer
        Dim DataCount As Long
        Dim ExtraText As String
        Dim ExportTypeValue As Integer
        Dim RowCount As Integer
        Dim ColCount As Long
        Dim TargetCellRow As Integer
        Dim TargetCellCol As Integer
        Dim SortList As New SortedList(Of Integer, Integer)
        Dim ObjectParam As New List(Of int32)
        Dim ObjectOutputUnits As New List(Of Integer)
        Dim ParamUnitsString As New List(Of String)
        Dim ObjectName As String
        Dim CommentName As String

        With ExportItem

            Select Case .ExportType

                ' A single-object item of any type other than objtypePipeInternal leaves the
                ' routine before anything is written; types 1 and 3 do not check the source type
                ' here.
                Case 0
                    Select Case .SourceObjectType
                        Case COMPDATA.objtypesEnum.objtypePipeInternal
                            ObjectIndex = WORKMOD.PipeIndexFromTag(.ObjectTag)
                        Case Else
                            Exit Sub
                    End Select
                    SortList.Add(.ObjectTag, ObjectIndex)
                    ObjectParam.Add(.ParameterID)
                    ObjectOutputUnits.Add(.UnitFamily)
                    ParamUnitsString.Add(.Units)


                Case 1
                    SortList = GetSortedTagIndexList(.SourceObjectType)
                    ObjectParam.Add(.ParameterID)
                    ObjectOutputUnits.Add(.UnitFamily)
                    ParamUnitsString.Add(.Units)

                Case 2
                    Select Case .SourceObjectType
                        Case COMPDATA.objtypesEnum.objtypePipeInternal
                            ObjectIndex = WORKMOD.PipeIndexFromTag(.ObjectTag)
                        Case Else
                            Exit Sub
                    End Select
                    SortList.Add(.ObjectTag, ObjectIndex)
                    GetListOfOutputParams(.SourceObjectType, ObjectParam, ObjectOutputUnits, ParamUnitsString, ExportTypeValue)

                Case 3
                    SortList = GetSortedTagIndexList(.SourceObjectType)
                    GetListOfOutputParams(.SourceObjectType, ObjectParam, ObjectOutputUnits, ParamUnitsString, ExportTypeValue)

            End Select

            ExtraText = ""

            ObjectCounter = 0
            ParameterCounter = 0
            ObjectName = ""
            HeaderIndex = 0
            ColumnIndex = 0

            ConvertExcelCellReferenceToRC(ExportItem.StartCell, StartRowNum, StartColNum, StartRow)

            If ExportItem.ExcelHeader = True Then
                ObjectCounter = 1
                ParameterCounter = 1
            End If

            If ExportItem.ExcelUnits = True Then
                HeaderIndex = 1
                ColumnIndex = 0
            End If

            ' DataCount here is a running row offset, the total rows of the pipes already
            ' labelled. With the start cell in row 5 and both header and units on, a pipe with 4
            ' segments fills rows 7 to 11 labelled "-- 0" to "-- 4", and a following pipe with 2
            ' segments fills rows 12 to 14.
            If ExportItem.ExcelHeader = True Then
                DataCount = 0
                For Each ObjectIndex In SortList.Values

                    For DataIndex = 0 To SolveMod.ActualPipeResultsSegments(ObjectIndex)
                        Select Case ExportItem.SourceObjectType
                            Case COMPDATA.objtypesEnum.objtypePipeInternal
                                ObjectName = CType(GlobalMod.PipeObj(ObjectIndex), CPipe).NumberAndName(True, 1, False)
                        End Select
                        ObjectName = ObjectName & " -- " & DataIndex.ToString
                        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, _
                                         ExportItemRow, CType(StartRowNum + ObjectCounter + HeaderIndex + DataIndex + DataCount, Integer), StartColNum)
                        ExcelWorksheet.Cells(StartRowNum + ObjectCounter + HeaderIndex + DataIndex + DataCount, _
                                             StartColNum).Value2 = ObjectName
                    Next DataIndex
                    DataCount += SolveMod.ActualPipeResultsSegments(ObjectIndex) + 1
                Next
                For HeaderCounter As Integer = 0 To ObjectParam.Count - 1
                    CellText = GetParameterHeaderNoUnits(ExportItem.SourceObjectType, ObjectParam.Item(HeaderCounter))

                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, StartRowNum, StartColNum + ParameterCounter + HeaderCounter)
                    ExcelWorksheet.Cells(StartRowNum, StartColNum + ParameterCounter + HeaderCounter).Value2 = CellText
                Next
            End If

            If ExportItem.ExcelUnits = True Then
                For HeaderCounter As Integer = 0 To ObjectParam.Count - 1
                    Select Case ParamUnitsString.Item(HeaderCounter)
                        Case "None", "N/A"

                        Case "ALL"

                        Case Else
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, StartRowNum + ObjectCounter, StartColNum + ParameterCounter + HeaderCounter)
                            ExcelWorksheet.Cells(StartRowNum + ObjectCounter, StartColNum + ParameterCounter + HeaderCounter).Value2 = ParamUnitsString(HeaderCounter)
                    End Select
                Next
            End If

            For ParameterCounterOrdinal As Integer = 0 To ObjectParam.Count - 1

                TextOnlyExportItem = CheckExportTextOnlyType(.SourceObjectType, ObjectParam(ParameterCounterOrdinal))
                ' ColCount is a row offset. It restarts at 0 for each parameter, so every
                ' parameter column lines up with the same pipe rows as the header.
                ColCount = 0

                For ObjectCounterOrdinal As Integer = 0 To SortList.Count - 1

                    OutputValue = ""

                    ' DataCount now holds this pipe's segment count N, and TempData is sized N + 1
                    ' so that indices 1 to N + 1 read below exist.
                    DataCount = SolveMod.ActualPipeResultsSegments(SortList.Values(ObjectCounterOrdinal))

                    ReDim TempData(DataCount + 1)

                    If TextOnlyExportItem = False Then
                        ' Fills TempData for this pipe and parameter, given the parameter's unit
                        ' text and the segment count. DataCount is checked afterward, and -1 or -2
                        ' yields the localized Error text.
                        GetPipeInternalVars(TempData, ObjectParam(ParameterCounterOrdinal), ParamUnitsString(ParameterCounterOrdinal), SortList.Values(ObjectCounterOrdinal), DataCount)

                        Select Case DataCount
                            Case -2, -1

                                OutputValue = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Error", "", "", "", "")

                        End Select
                    End If

                    For DataIndex = 1 To DataCount + 1

                        RowCount = DataIndex - 1
                        ' Row = start + header and units offsets + point offset within the pipe +
                        ' rows of earlier pipes; column = start + name column + parameter ordinal.
                        TargetCellRow = StartRowNum + ObjectCounter + HeaderIndex + RowCount + ColCount
                        TargetCellCol = StartColNum + ParameterCounter + ColumnIndex + ParameterCounterOrdinal

                        If TextOnlyExportItem = False Then
                            ' Unlike the transient routine, any ordinary value clears OutputValue
                            ' here, so marker text never carries over from one point to the next.
                            If Not (TempData(DataIndex) > GetSpecialOutputFlags(0, True)) Then
                                OutputValue = GetSpecialOutputText(TempData(DataIndex))
                            Else
                                OutputValue = ""
                            End If
                        End If

                        If OutputValue.Length > 0 Then
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, TargetCellRow, TargetCellCol)
                            ExcelWorksheet.Cells(TargetCellRow, TargetCellCol).Value2 = OutputValue
                        Else
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Data, ExportItemRow, TargetCellRow, TargetCellCol)
                            ExcelWorksheet.Cells(TargetCellRow, TargetCellCol).Value2 = TempData(DataIndex)
                        End If
                        ExcelWorksheet.Cells(TargetCellRow, TargetCellCol).NumberFormat = EXCELNUMBERFORMAT

                        If .ExcelComments = True Then
                            ObjectIndex = SortList.Values(ObjectCounterOrdinal)
                            Select Case .SourceObjectType


                                Case COMPDATA.objtypesEnum.objtypePipeInternal
                                    CommentName = DirectCast(PipeObj(ObjectIndex), CPipe).NumberAndName(True, 1, False)

                            End Select

                            CommentName = CommentName & " " & GetParameterHeaderNoUnits(.SourceObjectType, ObjectParam(ParameterCounterOrdinal))
                            ' The point number is DataIndex - 1, so it matches the "-- i" label in
                            ' the header column, with point 0 on the pipe's first row.
                            CommentName = CommentName & " -- " & (DataIndex - 1).ToString
                            ProcessComments(ExcelWorksheet, ExportItemRow, TargetCellRow, _
                                            TargetCellCol, CommentName, ParamUnitsString(ParameterCounterOrdinal))
                        End If

                    Next DataIndex

                    ' Advances by the segment count from SolveMod rather than the DataCount
                    ' returned by the fetch, so the next pipe starts on exactly the row where its
                    ' header labels were written.
                    ColCount = ColCount + SolveMod.ActualPipeResultsSegments(SortList.Values(ObjectCounterOrdinal)) + 1

                Next ObjectCounterOrdinal

            Next ParameterCounterOrdinal

        End With

    End Sub

    Private Sub ProcessExcelExportItemMaxMinSummary(ByRef ExcelWorksheet As Microsoft.Office.Interop.Excel.Worksheet, _
                                                    ByVal ExportItem As CExcelExportItem, _
                                                    ByVal ExportItemRow As Integer)

    End Sub

    Private Sub ProcessExcelExportItemMaxMinDetailed(ByRef ExcelWorksheet As Microsoft.Office.Interop.Excel.Worksheet, _
                                                     ByVal ExportItem As CExcelExportItem, _
                                                     ByVal ExportItemRow As Integer)

    End Sub


End Class
