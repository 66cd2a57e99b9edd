' Writes the design-requirement constraint values for pipes or junctions from one export item into
' an Excel worksheet, starting at the item's start cell. The export type chooses the objects (one
' tagged object, or every object of the source type in tag order) and the constraint sets (the
' item's single parameter, or all output parameters from GetListOfOutputParams). Optional header
' and unit blocks push the data grid down and to the right. The headers, units, data cells and
' cell comments all reuse the same offsets, so any change to one placement must be matched in the
' others. Option Strict Off allows the late-bound Cells(...).Value2 and NumberFormat assignments.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Partial Friend Class CExcelExportManager



    ''' <summary>
    ''' ExportItemRow is not used for placement; it is only passed on to CheckForCellData and
    ''' ProcessComments with each cell written.
    ''' </summary>
    Friend Sub ProcessExcelExportItemDesignReq(ByRef ExcelWorksheet As Excel.Worksheet, ExportItem As CExcelExportItem, ExportItemRow As Int32)

        Dim TmpStr As String
        Dim P_ID As Integer, J_ID As Integer


        ' Maps object tag to object index. SortedList keeps keys in ascending tag order, and the
        ' position of an index in PosList.Values becomes that object's row offset in the header
        ' and data loops.
        Dim PosList As SortedList(Of Int32, Int32) = New SortedList(Of Int32, Int32)
        'List of selected parameters
        Dim ParameterList As List(Of Int32) = New List(Of Int32)
        ' ParameterList, UnitFamilyList and UnitList are filled together, so entry i of each
        ' describes the same constraint set. UnitList(i) is later read by the same index in the
        ' units and comment steps.
        Dim UnitFamilyList As List(Of Int32) = New List(Of Int32)
        Dim UnitList As List(Of String) = New List(Of String)


        Dim Value As Single
        Dim ObjIndex As Int32
        Dim DataCount As Int32 = 1

        'Default to no header and units columns or rows 
        'values turn to 1 if header and/or units to be exported in rows or columns 
        Dim HeaderCol As Int32 = 0
        Dim HeaderRow As Int32
        Dim UnitCol As Int32
        Dim UnitRow As Int32
        Dim HeaderStr As String
        Dim UnitStr As String
        Dim PRCount As Int32
        Dim PR As Int32
        Dim CC As CConstraintManager
        Dim SelectConstraint As Integer
        Dim ThisConstraint As Integer
        Dim AttrIdx As Integer
        Dim RowIndex As Integer
        Dim UnitFamilies As List(Of Int32)
        Dim ExcelDataTop As Integer, ExcelDataLeft As Integer
        Dim TempString As String
        Dim ConstraintValue As Single
        Dim ConstraintUnits As String
        Dim ConstraintName As String
        Dim ConstraintIndex As Integer
        Dim ConstraintParameterID As Integer
        Dim ConstraintType As Integer
        Dim cConstraintValueDBString As String
        Dim cConstraintValue As Single
        Dim oConstraintValueString As String
        Dim oConstraintValue As Single
        Dim D_RowIndex As Integer
        Dim D_ColIndex As Integer
        Dim Constraint As CConstraintManager
        Dim CommentString As String

        With ExportItem

            ' Cases 0 and 2 export one object; cases 1 and 3 export every object of the source
            ' type. Cases 0 and 1 export the item's one parameter; cases 2 and 3 export all output
            ' parameters.
            Select Case .ExportType

                Case 0

                    'Single Object and selected parameters

                    Select Case .SourceObjectType

                        Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq
                            ' A pipe index is looked up from the tag as given, while every other
                            ' source type looks up a junction index from the absolute value of the
                            ' tag. PosList is still keyed by the unmodified tag.
                            P_ID = PipeIndexFromTag(.ObjectTag)
                        Case Else
                            P_ID = JctIndexFromTag(Math.Abs(.ObjectTag))

                    End Select

                    'Single Object
                    PosList.Add(.ObjectTag, P_ID)

                    'Add selected parameters to list 
                    ParameterList.Add(.ParameterID)
                    ' Only one parameter is added here, so every later loop over ParameterList
                    ' runs exactly once for this export type.
                    UnitFamilyList.Add(.UnitFamily)
                    UnitList.Add(.Units)


                ' PosList is replaced with the list built by IOFILES, so row order follows that
                ' list's tag sort.
                Case 1

                    'Single Object type
                    PosList = IOFILES.GetSortedTagIndexList(.SourceObjectType)

                    'Add selected parameters to list 
                    ParameterList.Add(.ParameterID)
                    UnitFamilyList.Add(.UnitFamily)
                    UnitList.Add(.Units)


                ' The object is resolved the same way as in case 0, but the parameter lists are
                ' filled with every output parameter for the source type.
                Case 2

                    'All parameters for single object

                    Select Case .SourceObjectType

                        Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq
                            P_ID = PipeIndexFromTag(.ObjectTag)
                        Case Else
                            P_ID = JctIndexFromTag(Math.Abs(.ObjectTag))

                    End Select

                    'Single Object
                    PosList.Add(.ObjectTag, P_ID)

                    'Add selected parameters to list 
                    GetListOfOutputParams(.SourceObjectType, ParameterList, UnitFamilyList, UnitList)

                Case 3

                    'All Parameters all objects of same type

                    PosList = IOFILES.GetSortedTagIndexList(.SourceObjectType)
                    ' With many objects and many parameters, the output is a full grid: objects
                    ' down the rows and constraint sets across the columns.
                    GetListOfOutputParams(.SourceObjectType, ParameterList, UnitFamilyList, UnitList)


            End Select

            'Examine selected options and shift output data down and to the right
            'if units/names are to be exported

            'Get offsets for data - add columns for header and units if specified
            HeaderStr = ""
            ' Zero offsets mean the data starts exactly at the start cell when neither header nor
            ' units are requested.
            HeaderRow = 0
            HeaderCol = 0
            UnitStr = ""
            UnitRow = 0
            UnitCol = 0
            TempString = ""

            CommonStrings.ConvertExcelCellReferenceToRC(ExportItem.StartCell, D_RowIndex, D_ColIndex, TmpStr)
            ' With a header, type 0 puts the name in a column to the left of its single value
            ' (HeaderCol 1, HeaderRow 0). Other types add both a name column and a parameter
            ' header row.
            If ExportItem.ExcelHeader Then
                Select Case .ExportType
                    Case 0

                        HeaderRow = 0
                        HeaderCol = 1
                    Case Else

                        HeaderRow = 1
                        HeaderCol = 1

                End Select

            End If

            ' Units never add a column (UnitCol stays 0). For grid types they take one row below
            ' the header row. For type 0 they sit to the right of the value instead.
            If ExportItem.ExcelUnits Then
                Select Case .ExportType
                    Case 0

                        UnitRow = 0
                        UnitCol = 0

                    Case Else

                        UnitRow = 1
                        UnitCol = 0
                End Select
            End If

            If ExportItem.ExcelHeader Then
                ' DataCount is reused here as a zero-based row offset that counts objects in
                ' PosList order.
                DataCount = 0
                For Each P_ID In PosList.Values

                    Select Case .SourceObjectType
                        Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq

                            HeaderStr = PipeObj(P_ID).NumberAndName(True)

                        Case Else

                            HeaderStr = JctObj(P_ID).NumberAndName(True)
                    End Select

                    If ExportItem.ExportType = 0 Then
                        ' For type 0 there is only one object, so DataCount is 0 and this appends
                        ' the header of the single parameter.
                        HeaderStr = HeaderStr & " " & GetParameterHeaderNoUnits(.SourceObjectType, ParameterList(DataCount))
                    End If
                    CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, D_RowIndex + HeaderRow + UnitRow + DataCount, D_ColIndex)
                    ' Example: with the start cell at row 2, column 2, a grid export with header
                    ' and units places object names at rows 4, 5, … in column 2, the same rows the
                    ' data uses.
                    ExcelWorksheet.Cells(D_RowIndex + HeaderRow + UnitRow + DataCount, D_ColIndex).Value2 = HeaderStr

                    DataCount += 1

                Next

                ' Parameter headers run across the top row at the start row, one column per
                ' constraint set, beginning one column right of the name column.
                If ExportItem.ExportType <> 0 Then

                    For HeaderCount = 0 To ParameterList.Count - 1
                        Select Case ExportItem.SourceObjectType
                            Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq

                                ' The header text has three lines: the translated constraint
                                ' family name, the comparison and limit, and the constraint set
                                ' name in brackets.
                                HeaderStr = PipeConstraints.ConstraintTypeFamilyName(PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).ConstraintIndex(1))
                                HeaderStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, HeaderStr)

                                ThisConstraint = PipeConstraints.Item(PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).ConstraintIndex(1))
                                ' A negative Item value is labelled "> limit", a positive value "<
                                ' limit", and zero shows the limit with no sign.
                                If ThisConstraint < 0 Then
                                    HeaderStr = HeaderStr & vbCrLf & "> " & PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).ConstraintValue(1) & " " & PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).ConstraintUnits(1)
                                ElseIf ThisConstraint > 0 Then
                                    HeaderStr = HeaderStr & vbCrLf & "< " & PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).ConstraintValue(1) & " " & PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).ConstraintUnits(1)
                                Else
                                    HeaderStr = HeaderStr & vbCrLf & "" & PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).ConstraintValue(1) & " " & PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).ConstraintUnits(1)
                                End If
                                HeaderStr = HeaderStr & vbCrLf & "[" & PipeConstraints.ConstraintSet(ParameterList(HeaderCount)).SetName & "]"

                            Case COMPDATA.objtypesEnum.objtypeSizingJctDesignReq, COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq, COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq

                                ' The manager is chosen from the export's source type. The header
                                ' text depends only on HeaderCount, so each pass over PosList
                                ' builds the same string.
                                For Each J_ID In PosList.Values

                                    Select Case ExportItem.SourceObjectType

                                        Case COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq

                                            Constraint = Optimization.PumpConstraints

                                        Case COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
                                            Constraint = Optimization.CVConstraints

                                        Case Else
                                            Constraint = Optimization.JctConstraints

                                    End Select

                                    HeaderStr = Constraint.ConstraintTypeFamilyName(Constraint.ConstraintSet(ParameterList(HeaderCount)).ConstraintIndex(1))
                                    HeaderStr = LanguageObj.GetLangString(LangGroupEnum.langgroupCONSTRAINTS, HeaderStr)

                                    ThisConstraint = Constraint.Item(Constraint.ConstraintSet(ParameterList(HeaderCount)).ConstraintIndex(1))
                                    If ThisConstraint < 0 Then
                                        HeaderStr = HeaderStr & vbCrLf & "> " & Constraint.ConstraintSet(ParameterList(HeaderCount)).ConstraintValue(1) & " " & Constraint.ConstraintSet(ParameterList(HeaderCount)).ConstraintUnits(1)
                                    ElseIf ThisConstraint > 0 Then
                                        HeaderStr = HeaderStr & vbCrLf & "< " & Constraint.ConstraintSet(ParameterList(HeaderCount)).ConstraintValue(1) & " " & Constraint.ConstraintSet(ParameterList(HeaderCount)).ConstraintUnits(1)

                                    Else
                                        HeaderStr = HeaderStr & vbCrLf & "" & Constraint.ConstraintSet(ParameterList(HeaderCount)).ConstraintValue(1) & " " & Constraint.ConstraintSet(ParameterList(HeaderCount)).ConstraintUnits(1)

                                    End If
                                    HeaderStr = HeaderStr & vbCrLf & "[" & Constraint.ConstraintSet(ParameterList(HeaderCount)).SetName & "]"


                                Next J_ID
                        End Select

                        ' Example: with the start at column 2 and a header column, parameter 0
                        ' goes to column 3 and parameter 1 to column 4, matching the data columns.
                        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Header, ExportItemRow, D_RowIndex, D_ColIndex + HeaderCol + HeaderCount)
                        ExcelWorksheet.Cells(D_RowIndex, D_ColIndex + HeaderCol + HeaderCount).Value2 = HeaderStr

                    Next

                End If


            End If

            If ExportItem.ExcelUnits Then

                For RowIndex = 0 To ParameterList.Count - 1


                    ' Parameters with these unit strings get no unit cell. For grid types, the
                    ' column keeps its position, so the unit cell is simply left untouched.
                    Select Case UnitList(RowIndex)
                        Case "None", "N/A", "ALL" 'No unit is displayed
                            Continue For
                    End Select

                    Select Case ExportItem.ExportType
                        Case 0
                            ' Type 0 writes the unit right of the value. With a header, the start
                            ' at column 2 gives the name in 2, the value in 3 and the unit in 4;
                            ' without a header, the value is in 2 and the unit in 3.
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, D_RowIndex, D_ColIndex + HeaderCol + 1)
                            ExcelWorksheet.Cells(D_RowIndex, D_ColIndex + HeaderCol + 1).Value2 = UnitList(RowIndex)
                        Case Else

                            ' For grid types the unit row lies directly under the header row, and
                            ' RowIndex is used as the column offset so each unit lines up with its
                            ' parameter.
                            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, D_RowIndex + HeaderRow, D_ColIndex + HeaderCol + RowIndex)
                            ExcelWorksheet.Cells(D_RowIndex + HeaderRow, D_ColIndex + HeaderCol + RowIndex).Value2 = UnitList(RowIndex)

                    End Select

                Next

            End If

            ' The outer loop walks parameters, which become columns (PR); the inner loop walks
            ' objects, which become rows (AttrIdx).
            For ParCount = 0 To ParameterList.Count - 1

                DataCount = 0
                PRCount = PosList.Count - 1
                PR = ParCount
                UnitFamilies = New List(Of Int32)

                ' Runs from 0 to PosList.Count - 1, so an empty PosList writes no data cells.
                For AttrIdx = DataCount To PRCount

                    'check for cell values and keep track of change in cells
                    CommentString = ""

                    Select Case .SourceObjectType

                        Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq

                            'Constraints by column and parameter by row
                            ObjIndex = PosList.Values(AttrIdx)
                            SelectConstraint = ParameterList(ParCount)
                            ' Constraint sets are matched to a pipe by set name. Only pipes whose
                            ' FindConstraint accepts that name get a computed value.
                            ConstraintName = PipeConstraints.ConstraintSet(SelectConstraint).SetName

                            If PipeObj(ObjIndex).FindConstraint(ConstraintName) Then

                                ConstraintValue = PipeConstraints.ConstraintSet(SelectConstraint).ConstraintValue(1)
                                ConstraintUnits = PipeConstraints.ConstraintSet(SelectConstraint).ConstraintUnits(1)
                                ConstraintParameterID = PipeConstraints.ConstraintSet(SelectConstraint).ConstraintIndex(1)

                                ConstraintType = PipeConstraints.ConstraintType(PipeConstraints.ConstraintSet(SelectConstraint)(1))

                                ' The limit value and units come from the first entry of the set.
                                ' CalcConstraintValue_Arrow returns the value for this pipe in
                                ' cConstraintValue, with ConstraintUnits passed in both unit
                                ' positions.
                                CalcConstraintValue_Arrow(ConstraintType, ObjIndex, ConstraintValue, ConstraintUnits, False, ConstraintParameterID, ConstraintUnits, cConstraintValue, cConstraintValueDBString)
                                Value = cConstraintValue

                            Else

                                ' NaN marks "constraint not applied to this object". It is tested
                                ' below to blank the cell and suppress its comment.
                                Value = Single.NaN


                            End If

                        Case Else

                            ' jct init constraint

                            ObjIndex = PosList.Values(AttrIdx)

                            ConstraintIndex = ParameterList(ParCount)

                            ' The manager is chosen from each junction's own JctType, not from the
                            ' export's source type as in the header step.
                            Select Case JctObj(ObjIndex).JctType

                                Case COMPDATA.jcttypesEnum.jcttypePump

                                    CC = Optimization.PumpConstraints

                                Case COMPDATA.jcttypesEnum.jcttypeControlValve
                                    CC = Optimization.CVConstraints

                                Case Else

                                    CC = Optimization.JctConstraints

                            End Select

                            ConstraintName = CC.ConstraintSet(ConstraintIndex).SetName

                            ' AndAlso short-circuits, so NumConstraints and FindConstraint are
                            ' consulted only when the junction reports that it has constraints.
                            If JctObj(ObjIndex).SpecificJunctionType.JctHasConstraints AndAlso JctObj(ObjIndex).SpecificJunctionType.NumConstraints > 0 AndAlso JctObj(ObjIndex).SpecificJunctionType.FindConstraint(ConstraintName) Then

                                ConstraintValue = CC.ConstraintSet(ConstraintIndex).ConstraintValue(1)
                                ConstraintUnits = CC.ConstraintSet(ConstraintIndex).ConstraintUnits(1)
                                ConstraintParameterID = CC.ConstraintSet(ConstraintIndex).ConstraintIndex(1)

                                ConstraintType = CC.ConstraintType(CC.ConstraintSet(ConstraintIndex)(1))

                                CalcConstraintValue_Arrow(ConstraintType, ObjIndex, ConstraintValue, ConstraintUnits, False, ConstraintParameterID, ConstraintUnits, oConstraintValue, oConstraintValueString)
                                Value = oConstraintValue

                            Else
                                Value = Single.NaN
                            End If

                    End Select

                    ' Example: start row 2 and column 2 with header and units in a grid export
                    ' gives a data origin of row 4, column 3. The first object's first parameter
                    ' lands there.
                    ExcelDataTop = D_RowIndex + HeaderRow + UnitRow
                    ExcelDataLeft = D_ColIndex + HeaderCol + UnitCol

                    If Single.IsNaN(Value) Then

                        'If no constraint, no value
                        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, ExcelDataTop + AttrIdx, ExcelDataLeft + PR)
                        ' Writing an empty string clears any previous content, so an unapplied
                        ' constraint never leaves a stale number.
                        ExcelWorksheet.Cells(ExcelDataTop + AttrIdx, ExcelDataLeft + PR).Value2 = ""

                    Else
                        CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Units, ExportItemRow, ExcelDataTop + AttrIdx, ExcelDataLeft + PR)
                        ExcelWorksheet.Cells(ExcelDataTop + AttrIdx, ExcelDataLeft + PR).Value2 = Value
                    End If


                    ' The number format is applied to every data cell, including cells cleared
                    ' above.
                    ExcelWorksheet.Cells(ExcelDataTop + AttrIdx, ExcelDataLeft + PR).NumberFormat = EXCELNUMBERFORMAT


                    ' Each comment is labelled with the object's number and name and carries the
                    ' parameter's unit string.
                    If ExportItem.ExcelComments Then

                        P_ID = PosList.Values(AttrIdx)

                        Select Case .SourceObjectType

                            Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq

                                CommentString = PipeObj(P_ID).NumberAndName(True)

                            Case Else

                                CommentString = JctObj(P_ID).NumberAndName(True)
                        End Select

                        ' Cleared cells get no comment, so comments appear only beside actual
                        ' values.
                        If Not Single.IsNaN(Value) Then
                            ProcessComments(ExcelWorksheet, ExportItemRow, ExcelDataTop + AttrIdx, ExcelDataLeft + PR, CommentString, UnitList(ParCount))
                        End If
                    End If


                Next

            Next

        End With

    End Sub

End Class
