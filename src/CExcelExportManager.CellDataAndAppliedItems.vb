' Part of the Excel export manager. It turns cost export parameter IDs into cost-type codes, and
' composite costs into sums of several lookups. It reports cell overwrites in two ways: against
' what a worksheet already held, and against what earlier export items wrote in this run, using a
' per-sheet list of written addresses in CollisionOverwriteList. ProcessComments writes cell
' comments and calls CheckForCellData before replacing a comment, so that list also tracks comment
' writes. The remaining members read per-object-type parameter tables for text-only flags and
' unit-free headers, renumber object tags in export items, and get or set which items are applied.
Option Strict Off
Option Explicit On

Imports DevExpress.Spreadsheet
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO

Partial Friend Class CExcelExportManager

    ' ********************************************************************************************************
    ' ******************************     Private Class Data         Start     ******************************
    ' ********************************************************************************************************

    'These are for displaying "None", "N/A" and "All" for Export Parameter names

    ' ********************************************************************************************************
    ' ******************************     Private Class Data           End     ******************************
    ' ********************************************************************************************************


    ' ********************************************************************************************************
    ' ******************************    PRIVATE PROTECTED METHODS     Start     ******************************
    ' ********************************************************************************************************

    Private Function GetCostValueForExcel(ByVal ExportParamID As Integer, ByVal SourceObjectType As COMPDATA.objtypesEnum,
                                          ByVal ExportObjTag As Integer, ByVal ExportObjIndex As Integer, ByVal TransFileIndex As Integer, ByVal TimeStep As Integer) As Single
        ' Only the single-type cases set this. The composite cases (12, 16, 17) return early, and
        ' an unmatched ExportParamID leaves it at the enum default of zero, which is then passed
        ' to the final lookup.
        Dim RequestedCostType As optobjCostTypeEnum

        ' Each case maps one export parameter ID either to a single cost type, fetched by the one
        ' lookup at the end, or to a sum of several lookups with the same object, file and time
        ' step.
        Select Case ExportParamID
            Case 10
                RequestedCostType = optobjCostTypeEnum.optobjCostTypeMaterial
            Case 11
                RequestedCostType = optobjCostTypeEnum.optobjCostTypeInstallation
            Case 12
                ' Sums the lookups for literal codes 1 and 2. Exit Function is needed so the
                ' single-type lookup at the bottom does not overwrite this sum with a lookup for
                ' an unset cost type.
                GetCostValueForExcel = GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 1, TimeStep) +
                            GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 2, TimeStep)
                Exit Function
            Case 13
                RequestedCostType = optobjCostTypeEnum.optobjCostTypeMaintenance
            Case 14
                RequestedCostType = optobjCostTypeEnum.optobjCostTypeDowntime
            Case 15
                RequestedCostType = optobjCostTypeEnum.optobjCostTypeOperation
            Case 16
                ' Sums the lookups for codes 3, 9 and 4, then exits for the same reason as case
                ' 12.
                GetCostValueForExcel = GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 3, TimeStep) +
                            GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 9, TimeStep) +
                            GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 4, TimeStep)
                Exit Function
            Case 17
                ' Makes the same five calls as cases 12 and 16 together (1+2 then 3+9+4), so its
                ' result equals the case 12 value plus the case 16 value for the same inputs.
                GetCostValueForExcel = GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 1, TimeStep) +
                       GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 2, TimeStep) +
                       GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 3, TimeStep) +
                       GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 9, TimeStep) +
                       GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, 4, TimeStep)
                Exit Function
            Case 20
                ' IDs 20 to 23 take the same single-lookup path as the monetary types; only the
                ' requested type differs.
                RequestedCostType = optobjCostTypeEnum.optobjCostTypeFlowVolume
            Case 21
                RequestedCostType = optobjCostTypeEnum.optobjCostTypeInnerSurface
            Case 22
                RequestedCostType = optobjCostTypeEnum.optobjCostTypePipeWeight
            Case 23
                RequestedCostType = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
        End Select

        'Get normal "Cost" into return variable
        GetCostValueForExcel = GetSingleExcelExportValue(TransFileIndex, SourceObjectType, ExportObjTag, ExportObjIndex, RequestedCostType, TimeStep)
    End Function


    ''' <summary>
    ''' Makes two independent checks for one cell about to be written. The first, gated by
    ''' ShowSheetCellOverwrites, reports content already in the sheet. The second always runs and
    ''' reports cells already written earlier in this run. The second also records the address, so
    ''' callers must call this before every write they want tracked.
    ''' </summary>
    Private Sub CheckForCellData(ByVal ExcelWorkbookName As String, ByRef ExcelWorksheet As Excel.Worksheet, ByVal OverwrittenData As WhatDataIsOverwritten,
                                ByVal ExcelExportItemRow As Integer, ByVal ExcelRow As Integer, ByVal ExcelColumn As Integer)

        ' This address string is used both in the messages and as the collision key, so every
        ' write to the same row and column maps to the same entry whatever kind of output it is.
        Dim CellString As String = CommonStrings.BuildExcelA1String(ExcelRow, ExcelColumn)
        Dim ExistingCellData As String
        Dim TempWorksheetCollisionList As List(Of String)

        ' With Option Strict Off, Value2 is converted to String. An empty cell yields Nothing,
        ' which VB's string comparison treats as equal to "", so empty cells are not reported.
        ' Comment output is reported whenever this is reached, because the caller only invokes it
        ' when a comment already exists.
        If ShowSheetCellOverwrites Then
            'Get the cell data
            ExistingCellData = ExcelWorksheet.Cells(ExcelRow, ExcelColumn).Value2
            'If the cell isn't empty or comments is being output
            If ExistingCellData <> "" Or OverwrittenData = WhatDataIsOverwritten.Comments Then
                ' The message names the kind of output. Guide output carries no export row number
                ' because it is not tied to a single export item.
                Select Case OverwrittenData
                    Case WhatDataIsOverwritten.Data
                        AddError("Excel Export Row " & ExcelExportItemRow & " data output overwrote the data in cell " & Chr(34) & CellString & Chr(34) & _
                                 " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                    Case WhatDataIsOverwritten.Header
                        AddError("Excel Export Row " & ExcelExportItemRow & " header output overwrote the data in cell " & Chr(34) & CellString & Chr(34) & _
                                 " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                    Case WhatDataIsOverwritten.Units
                        AddError("Excel Export Row " & ExcelExportItemRow & " units output overwrote the data in cell " & Chr(34) & CellString & Chr(34) & _
                                 " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                    Case WhatDataIsOverwritten.Comments
                        AddError("Excel Export Row " & ExcelExportItemRow & " comment output overwrote the comments in cell " & Chr(34) & CellString & Chr(34) & _
                                 " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                    Case WhatDataIsOverwritten.GuideData
                        AddError("Excel Export Guide output overwrote the data in cell " & Chr(34) & CellString & Chr(34) & _
                                 " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                End Select
            End If
        End If

        'Update the collision table for current items
        'Make a list for the worksheet if it isn't there
        If Not CollisionOverwriteList.ContainsKey(ExcelWorksheet.Name) Then
            ' Creates the sheet's list on first use. The dictionary is keyed only by worksheet
            ' name, so same-named sheets in different workbooks share one list.
            TempWorksheetCollisionList = New List(Of String)
            CollisionOverwriteList.Add(ExcelWorksheet.Name, TempWorksheetCollisionList)
        End If

        'Check the list
        If CollisionOverwriteList(ExcelWorksheet.Name).Contains(CellString) Then
            ' A hit means some earlier write in this run (data, header, units, comment or guide)
            ' recorded this address. Because the key ignores the output kind, a header landing
            ' where data went is caught too.
            Select Case OverwrittenData
                Case WhatDataIsOverwritten.Data
                    AddError("Excel Export Row " & ExcelExportItemRow & " data output overwrote the data from a previous export item in cell " & Chr(34) & CellString & Chr(34) & _
                             " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                Case WhatDataIsOverwritten.Header
                    AddError("Excel Export Row " & ExcelExportItemRow & " header output overwrote the data from a previous export item in cell " & Chr(34) & CellString & Chr(34) & _
                             " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                Case WhatDataIsOverwritten.Units
                    AddError("Excel Export Row " & ExcelExportItemRow & " units output overwrote the data from a previous export item in cell " & Chr(34) & CellString & Chr(34) & _
                             " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                Case WhatDataIsOverwritten.Comments
                    AddError("Excel Export Row " & ExcelExportItemRow & " comment output overwrote the data from a previous export item in cell " & Chr(34) & CellString & Chr(34) & _
                             " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
                Case WhatDataIsOverwritten.GuideData
                    AddError("Excel Export Guide output overwrote the data from a previous export item in cell " & Chr(34) & CellString & Chr(34) & _
                             " in Excel Workbook " & Chr(34) & ExcelWorkbookName & Chr(34) & " on Sheet " & Chr(34) & ExcelWorksheet.Name & Chr(34) & ".")
            End Select
        Else
            ' Only first writes are recorded, so each address appears at most once per sheet list
            ' and later writes keep hitting the branch above.
            CollisionOverwriteList(ExcelWorksheet.Name).Add(CellString)
        End If

    End Sub

    Private Sub ProcessComments(ByVal ExcelWorksheet As Excel.Worksheet, ByVal ExportItemRow As Integer, ByVal ExcelRow As Integer, ByVal ExcelColumn As Integer,
                                      ByVal Parameter As String, ByVal Units As String)
        ' Builds the comment text from the parameter name, adding the units unless they are empty
        ' or one of the None/N/A/All placeholders. For example, Parameter "Velocity" with Units
        ' "m/s" gives "Velocity in m/s", while Units equal to NA_STRING leaves just "Velocity".
        Dim CommentString As String = Parameter
        Select Case Units
            Case NONE_STRING, NA_STRING, ALL_STRING
            Case ""
            Case Else
                CommentString += " in " & Units
        End Select

        'Send an error if there is a comment
        If ExcelWorksheet.Cells(ExcelRow, ExcelColumn).Comment IsNot Nothing Then
            CheckForCellData(ExcelWorkbook.Name, ExcelWorksheet, WhatDataIsOverwritten.Comments, ExportItemRow, ExcelRow, ExcelColumn)
            ExcelWorksheet.Cells(ExcelRow, ExcelColumn).ClearComments()
        End If
        ' Runs for every call. A cell with no prior comment gets the comment without any overwrite
        ' or collision check.
        ExcelWorksheet.Cells(ExcelRow, ExcelColumn).AddComment(CommentString)

    End Sub

    ''' <summary>
    ''' Results are returned through the ByRef flags. Parameters turn on when either headers or
    ''' units are requested, and stay off only when both are off. For example, ExcelHeader False
    ''' with ExcelUnits True gives headers False, parameters True and units True. Comments are
    ''' independent of the other three.
    ''' </summary>
    Private Sub SetProcessBools(ByRef ExportItem As CExcelExportItem, ByRef NeedToProcessHeaders As Boolean, ByRef NeedToProcessParameters As Boolean,
                                         ByRef NeedToProcessUnits As Boolean, ByRef NeedToProcessComments As Boolean)
        'First, if we need to process headers, we ALWAYS need to process parameters! Never allow the user to output units without params.
        If ExportItem.ExcelHeader = True Then
            NeedToProcessHeaders = True
            NeedToProcessParameters = True
        Else
            NeedToProcessHeaders = False
            NeedToProcessParameters = False
        End If

        ' This block must come after the header block: it can only turn parameters on, never off,
        ' so the header block's False does not cancel a True set here.
        If ExportItem.ExcelUnits = True Then
            NeedToProcessUnits = True
            NeedToProcessParameters = True
        Else
            NeedToProcessUnits = False
        End If

        If ExportItem.ExcelComments = True Then
            NeedToProcessComments = True
        Else
            NeedToProcessComments = False
        End If
    End Sub

    ''' <summary>
    ''' Tells whether a parameter produces text rather than a number. It reads the TextOnlyOutput
    ''' flag from the table for the source object type, indexed by parameter ID.
    ''' </summary>
    Private Function CheckExportTextOnlyType(ByVal SourceObjectType As COMPDATA.objtypesEnum, ByVal ParameterIDToGet As Integer) As Boolean
        Select Case ParameterIDToGet
            ' The -1, N/A and All IDs are placeholders with no table entry. They count as
            ' text-only, and returning here keeps them from being used as indexes.
            Case -1, NA_VALUE, ALL_VALUE
                Return True
            Case Else
                Select Case SourceObjectType
                    Case COMPDATA.objtypesEnum.objtypePipe
                        Return PipeOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                        Return PipeHTOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypePipeInternal
                        Return PipeInternalParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                        Return SlurryOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeJct ' steady state output
                        Return JctOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypePumpSummary
                        Return PumpSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        Return ValveSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeHexSummary
                        Return HexSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeTankSummary
                        Return TankSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypePipeTransient
                        Return PipeTransOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                        Return SlurryTransOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeJctTransient
                        Return JctTransOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypePumpTransient
                        Return PumpTransSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeValveTransient
                        Return ValveTransSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeHexTransient
                        Return HexTransSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeTankTransient
                        Return TankTransSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeForceSet
                        Return ForceSumOutputParams(ParameterIDToGet).TextOnlyOutput
                    Case COMPDATA.objtypesEnum.objtypeSizingSizingTable
                        Return PipeOptOutputParams(ParameterIDToGet).TextOnlyOutput
                    ' Additional-loss items and both cost report types read the same cost report
                    ' table.
                    Case COMPDATA.objtypesEnum.objtypeAddLoss,
                         COMPDATA.objtypesEnum.objtypeCostReportPipes,
                         COMPDATA.objtypesEnum.objtypeCostReportJcts
                        Return CostReportOutputParams(ParameterIDToGet).TextOnlyOutput
                End Select
        End Select

        ' Reached for any object type not listed above, for example objtypePipeTransientMaxMin,
        ' which the header lookup below does handle. Such types count as numeric.
        Return False
    End Function


    ''' <summary>
    ''' Reads the header text without units from the same per-type tables as
    ''' CheckExportTextOnlyType, indexed by parameter ID.
    ''' </summary>
    Private Function GetParameterHeaderNoUnits(ByVal SourceObjectType As COMPDATA.objtypesEnum, ByVal ParameterIDToGet As Integer) As String
        Select Case ParameterIDToGet
            ' Placeholder IDs give an empty string rather than Nothing, so callers can tell them
            ' apart from an unlisted object type.
            Case -1, NA_VALUE, ALL_VALUE
                Return ""
            Case Else
                Select Case SourceObjectType
                    Case COMPDATA.objtypesEnum.objtypePipe
                        Return PipeOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                        Return PipeHTOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypePipeInternal
                        Return PipeInternalParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                        Return SlurryOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeJct ' steady state output
                        Return JctOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypePumpSummary
                        Return PumpSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        Return ValveSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeHexSummary
                        Return HexSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeTankSummary
                        Return TankSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    ' The max/min pipe transient output shares the pipe transient table, so the
                    ' same parameter ID yields the same header.
                    Case COMPDATA.objtypesEnum.objtypePipeTransient,
                         COMPDATA.objtypesEnum.objtypePipeTransientMaxMin
                        Return PipeTransOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                        Return SlurryTransOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeJctTransient
                        Return JctTransOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypePumpTransient
                        Return PumpTransSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeValveTransient
                        Return ValveTransSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeHexTransient
                        Return HexTransSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeTankTransient
                        Return TankTransSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeForceSet
                        Return ForceSumOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeSizingSizingTable
                        Return PipeOptOutputParams(ParameterIDToGet).HeaderNoUnits
                    ' The two cost report types and additional loss share one table, as in the
                    ' text-only check.
                    Case COMPDATA.objtypesEnum.objtypeCostReportPipes
                        Return CostReportOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeCostReportJcts
                        Return CostReportOutputParams(ParameterIDToGet).HeaderNoUnits
                    Case COMPDATA.objtypesEnum.objtypeAddLoss
                        Return CostReportOutputParams(ParameterIDToGet).HeaderNoUnits
                End Select
        End Select
        ' Returned for object types with no table here. Callers that concatenate or compare the
        ' result get Nothing, not "".
        Return Nothing
    End Function

    ' ********************************************************************************************************
    ' ******************************    PRIVATE PROTECTED METHODS       End     ******************************
    ' ********************************************************************************************************


    ' ********************************************************************************************************
    ' ******************************  GENERAL OBJECT INTERFACE OPERATIONS Start  ******************************
    ' ********************************************************************************************************

    Friend Function GetSummaryGridFromTag(ByVal Tag As String) As OutputForm.SummaryGrid
        ' Linear scan of the output form's summary grids, skipping empty slots. It returns the
        ' first grid whose Tag matches, so if two grids share a tag the earlier one wins, and
        ' Nothing if none match.
        For Each FORMGrid As OutputForm.SummaryGrid In FORMOutput.GRDLST_Summary
            If FORMGrid IsNot Nothing Then
                If FORMGrid.Tag = Tag Then
                    Return FORMGrid
                End If
            End If
        Next
        Return Nothing
    End Function

#Region "Member Functions"
    ' ********************************************************************************************************
    ' ******************************       MEMBER FUNCTIONS             Start     ******************************
    ' ********************************************************************************************************
    Default Friend ReadOnly Property ExcelExportItem(ByVal Index As Integer) As CExcelExportItem
        Get
            ' Out-of-range or negative indexes skip the assignment, so the property returns
            ' Nothing and callers must check for it before use.
            If Index >= 0 And Index < ExcelExportItemList.Count Then
                'Return or Set the collection member data
                ExcelExportItem = ExcelExportItemList.Item(Index)
            End If
        End Get
    End Property


    Friend Sub ChangeObjTag(ByRef ObjType As COMPDATA.objtypesEnum, ByRef OldTag As Integer, ByRef NewTag As Integer)

        ' Errors are suppressed only when EXE_Mode is set. Otherwise an error in the loop
        ' propagates to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        ' Check all of the export items
        For i = 0 To ExcelExportItemList.Count - 1
            Dim ExportItem As CExcelExportItem = ExcelExportItemList(i)
            ' Renumbers items whose source object has the same tag numbering as ObjType. Pipes
            ' match only a pipe change. Junction output and the pump, heat exchanger, valve and
            ' tank summaries all match a junction change. For example, changing junction tag 5 to
            ' 12 moves a PumpSummary item with tag 5 to 12. Items of other types are never
            ' touched.
            Select Case ExportItem.SourceObjectType
                Case COMPDATA.objtypesEnum.objtypePipe
                    If ObjType = COMPDATA.objtypesEnum.objtypePipe Then
                        If ExportItem.ObjectTag = OldTag Then ExportItem.ObjectTag = NewTag
                    End If
                Case COMPDATA.objtypesEnum.objtypeJct, COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.objtypesEnum.objtypeHexSummary,
                     COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.objtypesEnum.objtypeTankSummary
                    If ObjType = COMPDATA.objtypesEnum.objtypeJct Then
                        If ExportItem.ObjectTag = OldTag Then ExportItem.ObjectTag = NewTag
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Accepts exactly the six types that ChangeObjTag renumbers. Any other type, including the
    ''' transient and cost report types, returns False.
    ''' </summary>
    Friend Function IsValidExcelExportTable(ByVal TableType As COMPDATA.objtypesEnum) As Boolean

        Select Case TableType
            Case COMPDATA.objtypesEnum.objtypePipe,
                 COMPDATA.objtypesEnum.objtypeJct,
                 COMPDATA.objtypesEnum.objtypePumpSummary,
                 COMPDATA.objtypesEnum.objtypeHexSummary,
                 COMPDATA.objtypesEnum.objtypeValveSummary,
                 COMPDATA.objtypesEnum.objtypeTankSummary
                Return True
            Case Else
                Return False
        End Select
    End Function

    'Returns a copy of the list of applied export item ids. We need to return a copy of this variable or we get strange results
    'when trying to modify the ID list.  Otherwise, the list is just a pointer to the actual ID list internal to the object.
    Friend Function GetListofAppliedItemIDs() As List(Of Integer)
        ' Builds a new list in item order with each applied item's ID, so changes the caller makes
        ' to it do not reach the items. Repeated IDs in the item list appear repeated here.
        Dim templist As New List(Of Integer)

        For Each item As CExcelExportItem In ExcelExportItemList
            If item.ApplyToExport Then
                templist.Add(item.ExportItemID)
            End If
        Next

        Return templist
    End Function

    'Sets the export items that are applied based on the IDs that are in the passed list. The passed list is considered ground truth.
    Friend Function SetAppliedItemIDsFromList(ByVal LocalIDList As List(Of Integer))
        ' Every item is set, either on or off, so items whose ID is absent are cleared, and IDs in
        ' the list that match no item are ignored. Passing Nothing fails at Contains. Feeding back
        ' a list from GetListofAppliedItemIDs restores that exact applied state.
        For Each ExportItem As CExcelExportItem In ExcelExportItemList
            If LocalIDList.Contains(ExportItem.ExportItemID) Then
                ExportItem.ApplyToExport = True
            Else
                ExportItem.ApplyToExport = False
            End If
        Next
    End Function

    Friend Sub ClearAllApplyFlags()
        ' Same result as SetAppliedItemIDsFromList with an empty list: no item stays applied.
        For Each ExportItem As CExcelExportItem In ExcelExportItemList
            ExportItem.ApplyToExport = False
        Next
    End Sub

    ' ********************************************************************************************************
    ' ******************************       MEMBER FUNCTIONS               End     ******************************
    ' ********************************************************************************************************
#End Region

End Class
