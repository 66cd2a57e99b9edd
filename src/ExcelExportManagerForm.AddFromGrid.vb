' Adds one row to the export list grid GRD_ExportObjs from a click in an output grid, and provides
' the lookups between object names, sentinel keys and parameter names that this needs. AddFromGrid
' first gets the source object type from the clicked grid's Name or Tag. It then gets the export
' type from the cell where the mouse went down, and fills the new row's columns left to right:
' enable check, export type, source, object, parameter, units, sheet, start and end cells, and
' three toggles. Each column holds display text plus an integer in its cell data. Object keys use
' -1 for none and -1000 for all, alongside ObjLists, the per-type map from object key to display
' name.
#Region "IMPORTS"
Imports C1.Win.C1FlexGrid.Classic
#End Region

Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

#Region "Constants"

#End Region

#Region "Routines and Functions: Module Level Variables"
    'make this a dictionary of object types and then dictionary of ExcelExportnames
#End Region


#Region "Private Routines and Functions: Object information   (used by AddFromGrid Only)"
    ''' <summary>
    ''' Turns an object display name into its integer key for the given type. The three sentinel
    ''' strings map straight to fixed keys without touching ObjLists, so they work even for a type
    ''' with no list.
    ''' </summary>
    Private Function GetKeyFromObject(ObjectType As COMPDATA.objtypesEnum, ObjectString As String) As Integer

        ' The sentinels are tested before the list lookup because they are not real entries in
        ' ObjLists for the type.
        If ObjectString = CExcelExportManager.NONE_STRING Then
            'this refers to not destroyed
            Return -1
        ElseIf ObjectString = CExcelExportManager.NA_STRING Then
            Return -99999
        ElseIf ObjectString = CExcelExportManager.ALL_STRING Then
            Return -1000
        Else
            ' Reverse lookup: IndexOfValue finds the position of the first entry whose name
            ' matches, and Keys.Item returns the key at that same position. The name must be in
            ' the type's list, and if two objects share a name, the first one's key is returned.
            Return ObjLists(ObjectType).Keys.Item(ObjLists(ObjectType).IndexOfValue(ObjectString))
        End If

    End Function

    ''' <summary>
    ''' Returns the display name of the first real object of a type, used as a default choice. Keys
    ''' are walked in list order, and any key of zero or below is skipped.
    ''' </summary>
    Private Function GetFirstObject(SourceObjectType As COMPDATA.objtypesEnum) As String

        'Handles no defined pipes, valves, jcts
        If Not ObjLists.ContainsKey(SourceObjectType) Then
            ' A type with no list and a type with an empty list both report NA rather than
            ' failing.
            Return CExcelExportManager.NA_STRING
        ElseIf ObjLists(SourceObjectType).Count = 0 Then
            Return CExcelExportManager.NA_STRING
        End If

        'the none is sorted lowest.  it may come up in list first 
        'if it is--iterate to the real object
        Dim RecordNumber As Integer
        ' Example: keys -1, 4 and 7 give the name stored under 4, because -1 is not greater than
        ' zero.
        For Each RecordNumber In ObjLists(SourceObjectType).Keys
            If RecordNumber > 0 Then
                Return ObjLists(SourceObjectType)(RecordNumber)
            End If
        Next

        ' Reached only when every key for the type is zero or negative, so callers can get Nothing
        ' here even though the list is not empty.
        Return Nothing

    End Function


#End Region

#Region "Private Routines and Functions: Added to Output"
    'this is a direct method to avoid searching 
    Private Function GetParameterOutputControlNamefromKey(SourceObjectType As COMPDATA.objtypesEnum, ParameterID As Integer) As String
        ' Maps a stored key back to display text without searching: -1 gives NONE, -999 gives NA
        ' and -1000 gives ALL.
        If ParameterID = -1 Then
            Return CExcelExportManager.NONE_STRING
        ElseIf ParameterID = -999 Then
            Return CExcelExportManager.NA_STRING
        ElseIf ParameterID = -1000 Then
            Return CExcelExportManager.ALL_STRING
        Else
            ' Any other key indexes the type's list directly, so it must be a key that exists for
            ' SourceObjectType.
            Return ObjLists(SourceObjectType)(ParameterID)
        End If
    End Function

    ''' <summary>
    ''' Appends one export definition built from the last mouse-down in QuickGrid. It reads the
    ''' grid's Name, Tag, MouseDownRow, MouseDownCol and RowData, so it must run after a click has
    ''' set those on the grid that was clicked.
    ''' </summary>
    Private Sub AddFromGrid(ByRef QuickGrid As RENVEVIAGrid)
        'maximum number of objects
        Dim CurrentMaxRow As Integer
        Dim CurrentMaxCol As Integer

        Dim CurrentMinRow As Integer
        Dim CurrentMinCol As Integer

        ' SourceObjectType starts at the enum's default value. Tag cases that assign nothing leave
        ' it there, and the objtypeBoth test below relies on what it still holds.
        Dim SourceObjectType As COMPDATA.objtypesEnum
        Dim ObjNum As Integer
        Dim ExportType As CExcelExportManager.ExportTypeEnum

        Dim CurrentMouseRow As Integer
        Dim CurrentMouseCol As Integer
        Dim CurrentRow As Integer

        Dim TargetSheetName As String
        Dim UnitString As String

        Dim ParamID As Integer
        Dim m_UnitsKey As Integer

        'current row and column in table
        CurrentMouseRow = QuickGrid.MouseRow
        CurrentMouseCol = QuickGrid.MouseCol
        '- don't want to disable
        If GlobalMod.EXE_Mode Then
            ' In EXE mode, a statement that raises an error is skipped and the rest of the row is
            ' still built. Some cells can then keep empty or default values.
            On Error Resume Next
        End If
        ' These three grids are identified by Name, and the Tag mapping below runs only for every
        ' other grid.
        If QuickGrid.Name = "GRD_GSCGoals" Then
            SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal
        ElseIf QuickGrid.Name = "GRD_GSCVariables" Then
            SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCVariable
        ElseIf QuickGrid.Name = "GRD_CostReport" Then
            SourceObjectType = COMPDATA.objtypesEnum.objtypeCostReport
        Else
            ' Most output grids are identified by their Tag, compared against the tag values held
            ' on FORMOutput.
            Select Case QuickGrid.Tag
                Case GlobalMod.FORMOutput.GridTagPipe
                    SourceObjectType = COMPDATA.objtypesEnum.objtypePipe
                Case GlobalMod.FORMOutput.GridTagPipeTransient
                    SourceObjectType = COMPDATA.objtypesEnum.objtypePipeTransient
                Case GlobalMod.FORMOutput.GridTagJctTransient
                    '#########################################################################
                    '  04918 START
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeJctTransient
                    '04918 END
                    '##########################################################################
                Case GlobalMod.FORMOutput.GridTagPipeHeatTransfer
                    SourceObjectType = COMPDATA.objtypesEnum.objtypePipeHTOutput
                Case GlobalMod.FORMOutput.GridTagForceSummary
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeForceSet
                Case GlobalMod.FORMOutput.GridTagPipeSlurry
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeSlurryOutput
                Case GlobalMod.FORMOutput.GridTagPipeSlurryTransient
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeSlurryTransient
                Case GlobalMod.FORMOutput.GridTagPipeMaxMinSummary
                    '04267I1 change to max-min
                    SourceObjectType = COMPDATA.objtypesEnum.objtypePipeTransientMaxMin
                Case GlobalMod.FORMOutput.GridTagPipeInternal
                    SourceObjectType = COMPDATA.objtypesEnum.objtypePipeInternal
                Case GlobalMod.FORMOutput.GridTagPipeOptimization
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeSizingSizingTable
                Case GlobalMod.FORMOutput.GridTagPipeConstraints
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq

                    'legacy for pipes
                Case GlobalMod.FORMOutput.GridTagPipeDatabaseSource
                    'Do Nothing 
                Case GlobalMod.FORMOutput.GridTagJctOptimization
                    'Do Nothing. Not exportable currently
                    'figure out which type of junction
                Case GlobalMod.FORMOutput.GridTagJctConstraints(0)
                    ' Junction constraint grids are told apart by the index into
                    ' GridTagJctConstraints. Index 0 is the general junction case, and the
                    ' JunctionTypeEnum values select pumps and control valves.
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeSizingJctDesignReq
                Case GlobalMod.FORMOutput.GridTagJctConstraints(JunctionTypeEnum.PUMP)
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq
                Case GlobalMod.FORMOutput.GridTagJctConstraints(JunctionTypeEnum.CONTROL_VALVE)
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
                    'Removed on 12/09/2005
                Case GlobalMod.FORMOutput.GridTagJctDatabaseSource
                    'Do Nothing 
                Case GlobalMod.FORMOutput.GridTagJct
                    SourceObjectType = COMPDATA.objtypesEnum.objtypeJct
                Case Else
                    'test for ALL----must be a faster way
                    For I As Integer = 1 To 29
                        If GlobalMod.FORMOutput(I) = QuickGrid.Tag Then
                            SourceObjectType = COMPDATA.objtypesEnum.objtypeJct
                            Exit For
                        End If
                    Next I

                    ' The summary search runs only while SourceObjectType still equals
                    ' objtypeBoth, meaning no earlier step has set another type.
                    If SourceObjectType = COMPDATA.objtypesEnum.objtypeBoth Then
                        For I As Integer = 1 To 11
                            If GlobalMod.FORMOutput.GridTagSummary(I) = QuickGrid.Tag Then
                                ' Odd indices 1, 3, 5 and 7 give the pump, valve, heat exchanger
                                ' and tank summary types, and the following even index gives the
                                ' matching transient type. Matches at 9 to 11 change nothing. The
                                ' loop does not exit early, so the last matching index wins.
                                Select Case I
                                    Case 1
                                        SourceObjectType = COMPDATA.objtypesEnum.objtypePumpSummary
                                    Case 3
                                        SourceObjectType = COMPDATA.objtypesEnum.objtypeValveSummary
                                    Case 5
                                        SourceObjectType = COMPDATA.objtypesEnum.objtypeHexSummary
                                    Case 7
                                        SourceObjectType = COMPDATA.objtypesEnum.objtypeTankSummary
                                    Case 2
                                        SourceObjectType = COMPDATA.objtypesEnum.objtypePumpTransient
                                    Case 4
                                        SourceObjectType = COMPDATA.objtypesEnum.objtypeValveTransient
                                    Case 6
                                        SourceObjectType = COMPDATA.objtypesEnum.objtypeHexTransient
                                    Case 8
                                        SourceObjectType = COMPDATA.objtypesEnum.objtypeTankTransient
                                End Select
                            End If
                        Next I
                    End If

            End Select
        End If
        '----------------------------------------------------------------
        'Set ExportType
        Select Case True
            ' Row 0 is the header row and column 0 the row header column. Clicking the corner
            ' exports the table, a column header exports a column, a row header exports a row, and
            ' a body cell exports a single value. Example: MouseDownRow 0 and MouseDownCol 5 give
            ' a column export of rows 1 to Rows-1 in column 5. If either index is negative, no
            ' case matches and ExportType keeps its default.
            Case QuickGrid.MouseDownRow = 0 And QuickGrid.MouseDownCol = 0
                'starting row for table
                CurrentMinRow = 1
                'ending row for table
                CurrentMaxRow = QuickGrid.Rows - 1
                'starting column for table
                CurrentMinCol = 1
                'ending column for table - this does not seem to be accurate
                CurrentMaxCol = QuickGrid.Cols - 1
                'these are tables
                ExportType = CExcelExportManager.ExportTypeEnum.grdExportTypeTable
            Case QuickGrid.MouseDownRow = 0 And QuickGrid.MouseDownCol > 0
                CurrentMinRow = 1
                CurrentMaxRow = QuickGrid.Rows - 1
                CurrentMinCol = QuickGrid.MouseDownCol
                CurrentMaxCol = QuickGrid.MouseDownCol
                ExportType = CExcelExportManager.ExportTypeEnum.grdExportTypeColumn
            Case QuickGrid.MouseDownRow > 0 And QuickGrid.MouseDownCol = 0
                CurrentMinRow = QuickGrid.MouseDownRow
                CurrentMaxRow = QuickGrid.MouseDownRow
                CurrentMinCol = 1
                CurrentMaxCol = QuickGrid.Cols - 1
                ExportType = CExcelExportManager.ExportTypeEnum.grdExportTypeRow
            Case QuickGrid.MouseDownRow > 0 And QuickGrid.MouseDownCol > 0
                CurrentMinRow = QuickGrid.MouseDownRow
                CurrentMaxRow = QuickGrid.MouseDownRow
                CurrentMinCol = QuickGrid.MouseDownCol
                CurrentMaxCol = QuickGrid.MouseDownCol
                ExportType = CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue
        End Select

        'Increase data set & row count
        GRD_ExportObjs.Rows = GRD_ExportObjs.Rows + 1
        ' The row just added is always the last one. Example: Rows going from 3 to 4 gives
        ' CurrentRow 3.
        CurrentRow = GRD_ExportObjs.Rows - 1

        GRD_ExportObjs.TextMatrix(CurrentRow, 0) = CStr(CurrentRow)
        ' Column 0 shows the visible row number, while RowData holds a separate export item ID
        ' issued by ExcelExportMgr, so the two can differ.
        GRD_ExportObjs.RowData(CurrentRow) = ExcelExportMgr.GetNextExportItemIDToUse

        'SELECT CHECKBOX
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, CurrentRow, 1) = CellCheckedSettings.flexChecked

        'Set Checked value
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, CurrentRow, 1)
        'SET UNCHECKED COLOR
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpPictureAlignment, CurrentRow, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter
        '--------------------------------------------------------------

        'EXPORT TYPE
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, CurrentRow, 2) = CExcelExportManager.GetExportTypeFromKey(ExportType)
        'Set Checked value
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, ExportType, CurrentRow, 2)
        '--------------------------------------------------------------
        'SOURCE
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, CurrentRow, 3) = GetSourceFromKey(SourceObjectType, ExportType)
        'Set Checked value
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, SourceObjectType, CurrentRow, 3)
        '--------------------------------------------------------------
        'OBJECT, PARAMETER

        Select Case ExportType
            ' A single cell needs a specific object number, which comes from the clicked row's
            ' RowData. The parameter and units come from the clicked output cell.
            Case CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue
                ObjNum = 0
                Select Case SourceObjectType 'export source
                    Case COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypePipeInternal, COMPDATA.objtypesEnum.objtypeSlurryOutput, COMPDATA.objtypesEnum.objtypePipeHTOutput, COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.objtypesEnum.objtypeSlurryTransient, COMPDATA.objtypesEnum.objtypePipeTransientMaxMin, COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, COMPDATA.objtypesEnum.objtypeSizingSizingTable
                        ' RowData of the clicked row is an index into PipeObj. The stored value is
                        ' that pipe's Number, not the index.
                        ObjNum = GlobalMod.PipeObj(CInt(QuickGrid.RowData(QuickGrid.MouseDownRow))).Number
                    Case COMPDATA.objtypesEnum.objtypeGSCVariable, COMPDATA.objtypesEnum.objtypeGSCGoal
                        'NEW-NEW-NEW-NEW-NEW - 
                        ObjNum = ConvertObjectGSCGoalID(SourceObjectType, CInt(QuickGrid.RowData(QuickGrid.MouseDownRow)))
                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        If GetMSValveSumOutput(QuickGrid.MouseDownRow) < 0 Then
                            ' For valve summaries the sign of ObjNum carries the
                            ' GetMSValveSumOutput test. Example: junction number 12 with a
                            ' negative result is stored as -12, and with a zero or positive result
                            ' as 12.
                            ObjNum = -GlobalMod.JctObj(CInt(QuickGrid.RowData(QuickGrid.MouseDownRow))).Number
                        Else
                            ObjNum = GlobalMod.JctObj(CInt(QuickGrid.RowData(QuickGrid.MouseDownRow))).Number
                        End If

                    Case Else
                        'jct export
                        ObjNum = GlobalMod.JctObj(CInt(QuickGrid.RowData(QuickGrid.MouseDownRow))).Number
                End Select

                ' The object text comes from GetObjectFromKey, and ObjNum goes into the cell data
                ' so later steps read the number rather than parse the text.
                GRD_ExportObjs.TextMatrix(CurrentRow, 4) = GetObjectFromKey(ExportType, SourceObjectType, ObjNum, "")
                'Set Parameter
                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, ObjNum, CurrentRow, 4)

                'in the case that a single object is selected --search for paramters
                SetParamAndUnitsFromOutput(QuickGrid, SourceObjectType)

            Case CExcelExportManager.ExportTypeEnum.grdExportTypeColumn
                ' A column covers every object, so the object is ALL with key -1000, the same key
                ' GetKeyFromObject gives the ALL string.
                GRD_ExportObjs.TextMatrix(CurrentRow, 4) = CExcelExportManager.ALL_STRING
                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, CurrentRow, 4)

                ' Goal and variable columns export every parameter and unit. Other sources take
                ' parameter and units from SetParamAndUnitsFromOutput.
                If (SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal) Or (SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCVariable) Then
                    GRD_ExportObjs.TextMatrix(CurrentRow, 5) = CExcelExportManager.ALL_STRING
                    GRD_ExportObjs.TextMatrix(CurrentRow, 6) = CExcelExportManager.ALL_STRING
                Else
                    'in the case that a single object is selected --search for paramters
                    SetParamAndUnitsFromOutput(QuickGrid, SourceObjectType)
                End If

            Case CExcelExportManager.ExportTypeEnum.grdExportTypeRow
                'GetExportSingleValue   Object  Number
                'here we will get the object number
                'export 'all' for all other types
                ObjNum = 0
                Select Case SourceObjectType 'export source
                    ' This pipe list matches the single-value one. Any type left out falls
                    ' to the JctObj lookup below.
                    Case COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypePipeInternal, COMPDATA.objtypesEnum.objtypeSlurryOutput, COMPDATA.objtypesEnum.objtypePipeHTOutput, COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.objtypesEnum.objtypeSlurryTransient, COMPDATA.objtypesEnum.objtypePipeTransientMaxMin, COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, COMPDATA.objtypesEnum.objtypeSizingSizingTable
                        ObjNum = GlobalMod.PipeObj(CInt(QuickGrid.RowData(QuickGrid.MouseDownRow))).Number
                    Case COMPDATA.objtypesEnum.objtypeGSCVariable, COMPDATA.objtypesEnum.objtypeGSCGoal
                        'NEW-NEW-NEW-NEW-NEW - 
                        ObjNum = ConvertObjectGSCGoalID(SourceObjectType, CInt(QuickGrid.RowData(QuickGrid.MouseDownRow)))
                        ' Only goal and variable rows fetch a parameter and units from the clicked
                        ' output. For every other source a row means all parameters.
                        SetParamAndUnitsFromOutput(QuickGrid, SourceObjectType)

                    Case COMPDATA.objtypesEnum.objtypeValveSummary
                        If GetMSValveSumOutput(QuickGrid.MouseDownRow) < 0 Then
                            ObjNum = -GlobalMod.JctObj(CInt(QuickGrid.RowData(QuickGrid.MouseDownRow))).Number
                        Else
                            ObjNum = GlobalMod.JctObj(CInt(QuickGrid.RowData(QuickGrid.MouseDownRow))).Number
                        End If

                    Case Else
                        'jct export
                        ObjNum = GlobalMod.JctObj(CInt(QuickGrid.RowData(QuickGrid.MouseDownRow))).Number
                End Select

                GRD_ExportObjs.TextMatrix(CurrentRow, 4) = GetObjectFromKey(ExportType, SourceObjectType, ObjNum, "")
                'Set Parameter
                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, ObjNum, CurrentRow, 4)

                ' The empty branch leaves whatever SetParamAndUnitsFromOutput wrote for goal and
                ' variable rows. Other sources get ALL for both parameter and units.
                If (SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal) Or (SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCVariable) Then
                Else
                    GRD_ExportObjs.TextMatrix(CurrentRow, 5) = CExcelExportManager.ALL_STRING
                    GRD_ExportObjs.TextMatrix(CurrentRow, 6) = CExcelExportManager.ALL_STRING
                End If

            ' A table export leaves object, parameter and units all as ALL. As for the other
            ' cases, the text in columns 5 and 6 is then turned into a parameter ID and a units
            ' key and stored as those cells' data.
            Case CExcelExportManager.ExportTypeEnum.grdExportTypeTable
                'GetExportSingleValue   Object  Number
                GRD_ExportObjs.TextMatrix(CurrentRow, 4) = CExcelExportManager.ALL_STRING
                CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1000, CurrentRow, 4)
                'GetExportSingleValue   Parameter  Text
                GRD_ExportObjs.TextMatrix(CurrentRow, 5) = CExcelExportManager.ALL_STRING
                'GetExportSingleValue   Units  Text
                GRD_ExportObjs.TextMatrix(CurrentRow, 6) = CExcelExportManager.ALL_STRING

        End Select

        'these are the only fixed parts of the output
        'Perform translation to index
        ParamID = GetParameterIDFromOutputControlName(SourceObjectType, GRD_ExportObjs.TextMatrix(CurrentRow, 5))
        'Get object number
        ObjNum = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, CurrentRow, 4)
        'Get Units String
        UnitString = GRD_ExportObjs.TextMatrix(CurrentRow, 6)
        'Get Units Key
        m_UnitsKey = GetUnitsKeyFromString(UnitString, SourceObjectType, ParamID, ObjNum)
        'Set ParamID
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, ParamID, CurrentRow, 5)
        'Set units
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, m_UnitsKey, CurrentRow, 6)

        'your already exporting from a sheet that is associated with the task manager task
        'export another task from the free export other task manager sheets. I am not including these in the 
        'standalone exports
        TargetSheetName = "Sheet1"
        ' With only the header row and the new row, the sheet defaults to Sheet1. Otherwise the
        ' new row copies the sheet of the row above. Example: Rows 4 and CurrentRow 3 copy the
        ' sheet name from row 2.
        If GRD_ExportObjs.Rows > 2 Then
            TargetSheetName = GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, CurrentRow - 1, 7)
        End If
        ' The sheet is written before the start and end cells are computed, and the end cell is
        ' computed after column 8 holds the start cell.
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, CurrentRow, 7) = TargetSheetName

        ''--------------------------------------------------------------
        ''Start Col
        GRD_ExportObjs.TextMatrix(CurrentRow, 8) = DetermineStartCell(CurrentRow)

        'same value both toggle
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, CurrentRow, 10) = C1.Win.C1FlexGrid.CheckEnum.Checked

        'The toggle items

        'Reset toggle item 1
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, CurrentRow, 10)
        'same value both toggle
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, CurrentRow, 11) = C1.Win.C1FlexGrid.CheckEnum.Checked

        'Reset toggle item 1
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, CurrentRow, 11)

        'Other value as default is lock columns toggled No
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, CurrentRow, 12) = C1.Win.C1FlexGrid.CheckEnum.Unchecked

        'The toggle items but ofr this one it is NO 0
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, CurrentRow, 12)

        'same value both toggle
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpPictureAlignment, CurrentRow, 10) = PictureAlignmentSettings.flexPicAlignCenterCenter
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpPictureAlignment, CurrentRow, 11) = PictureAlignmentSettings.flexPicAlignCenterCenter
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpPictureAlignment, CurrentRow, 12) = PictureAlignmentSettings.flexPicAlignCenterCenter

        ''End Col
        GRD_ExportObjs.TextMatrix(CurrentRow, 9) = DetermineEndCell(CStr(CurrentRow))
        ''Set grid color to end color cell
        CommonControls.SetGridCellColor(GRD_ExportObjs, Color.LightGray, CurrentRow, 9)

        'Refresh the Example grid to match settings
        If CExcelExportManager.CellIsValid(DetermineEndCell(CStr(CurrentRow))) Then
            ' The example grid is recoloured only when the computed end cell passes CellIsValid,
            ' so a row with an invalid range is added without updating the preview.
            ColorExampleGrid()
        End If

        ' Column 1 holds only a checkbox and gets no padding. The text columns 2 to 7 get
        ' GRIDCELLPADDING, and columns 8 to 13 are sized without padding.
        GRD_ExportObjs.AutoSizeCols(1, 1, 0)
        GRD_ExportObjs.AutoSizeCols(2, 7, GRIDCELLPADDING)
        GRD_ExportObjs.AutoSizeCols(8, 13, 0)

    End Sub

    ''' <summary>
    ''' Finds the output control name for a parameter ID by a linear search of ParameterList,
    ''' stopping at the first entry with that ID.
    ''' </summary>
    Private Function GetParameterTextFromID(ParameterID As Integer, ParameterList As List(Of ExcelExportParameterInformation)) As String
        Dim ParameterInfo As ExcelExportParameterInformation
        Dim FoundName As String = ""
        For Each ParameterInfo In ParameterList
            If ParameterInfo.ParameterID = ParameterID Then
                FoundName = ParameterInfo.OutputControlName
                Exit For
            End If
        Next
        ' An empty list or an ID not present gives an empty string rather than Nothing, so callers
        ' can test the result as text.
        Return FoundName
    End Function

#End Region

End Class
