' Turns a mouse click on an output grid into the description of an Excel export item, and decides
' what to do when matching items already exist. ExportItemAlreadyExists calls
' GetInfoFromGridClick, which sorts the click by row and column and maps the grid's name or tag to
' an object type. That in turn calls GetParameterIDAndTextAndUnitsText to find the clicked
' column's parameter, header text and units. The result is compared against every item in
' ExcelExportItemList, and the matching IDs can be passed to ForExistingItemsAsk, which acts on
' the ForExistingItems setting. Everything reads MouseDownRow and MouseDownCol, so the grid must
' still hold the clicked position.
Partial Friend Class CExcelExportManager

#Region "Enumerations"

    ''' <summary>
    ''' Setting read by ForExistingItemsAsk: AddNewItem adds the clicked item, SelectExisting opens
    ''' the manager on the matching items, and Ask lets the user pick either in a two-option dialog.
    ''' </summary>
    Friend Enum ExcelExportExistingItemEnum
        AddNewItem
        SelectExisting
        Ask
    End Enum
    Friend Enum ExcelExportGeneralInformationEnum
        ModelTitle
        AnalysisRunDateTime
        InputFileName
        OutputFileName
        ScenarioName
        ScenarioFullPathName
        FluidDatabase
        FluidName
        FluidPressure
        FluidTemperature
        FluidDensity
        FluidViscosity
        FluidVaporPressure
        AllGeneralAreaInformation
    End Enum
    ''' <summary>
    ''' The first six members take the values 0 to 5, and every later name is an alias of one of
    ''' them. For example, GraphImage and GraphsAsImage both equal grdExportTypeGraph (4), and
    ''' Comments equals grdExportTypeOther (5), so a comparison cannot tell an alias from its
    ''' original.
    ''' </summary>
    Friend Enum ExportTypeEnum
        grdExportTypeSingleValue
        grdExportTypeColumn
        grdExportTypeRow
        grdExportTypeTable
        grdExportTypeGraph
        grdExportTypeOther
        Column = grdExportTypeColumn
        Graph = grdExportTypeGraph
        Other = grdExportTypeOther
        Row = grdExportTypeRow
        SingleValue = grdExportTypeSingleValue
        Table = grdExportTypeTable
        GraphImage = grdExportTypeGraph
        GraphsAsImage = grdExportTypeGraph
        Comments = grdExportTypeOther
    End Enum
    Private Enum WhatDataIsOverwritten
        Data
        Header
        Units
        Comments
        GuideData
    End Enum

#End Region

#Region "Constants and Initializations"
#End Region

#Region "Functions and Subroutines"

    ''' <summary>
    ''' Returns a Boolean boxed as Object: True when at least one stored item matches the click on
    ''' all five keys (export type, object type, object index, parameter ID, units). The IDs of the
    ''' matches are appended to LocatedExportItemID, which is ByRef so the caller receives the list.
    ''' A list passed in is not cleared, so entries already in it also count toward a True result.
    ''' </summary>
    Friend Function ExportItemAlreadyExists(ByRef QuickGrid As RENVEVIAGrid, Optional ByRef LocatedExportItemID As List(Of Integer) = Nothing) As Object

        Dim ObjectIndex As Integer
        Dim ExportType As ExportTypeEnum
        Dim ObjectType As objtypesEnum
        Dim ParameterID As Integer
        Dim ParameterText As String
        Dim UnitsText As String
        Dim UnitsSelected As String

        'First, get the object index from grid click.
        GetInfoFromGridClick(QuickGrid, ExportType, ObjectType, ObjectIndex, ParameterID, ParameterText, UnitsText)

        ' Row and table clicks return ALL_VALUE converted to text, while stored items hold the
        ' matching strings. These checks map the numeric sentinels to NONE_STRING, NA_STRING or
        ' ALL_STRING so the later string comparison can succeed; any other units text is compared
        ' as it is.
        UnitsSelected = UnitsText

        If UnitsText = (-1).ToString Then
            UnitsSelected = NONE_STRING
        End If
        If UnitsText = NA_VALUE.ToString Then
            UnitsSelected = NA_STRING
        End If
        If UnitsText = ALL_VALUE.ToString Then
            UnitsSelected = ALL_STRING
        End If

        ' Creating the list here lets the loop below add to it safely when the caller omitted the
        ' argument.
        If LocatedExportItemID Is Nothing Then LocatedExportItemID = New List(Of Integer)

        'Loop through the excel export manager and determine if these values exist within the manager.
        For Each ExportItem As CExcelExportItem In ExcelExportItemList
            ' A local declared in a VB loop body without an initializer keeps its value between
            ' iterations. For the graph types the Select below never assigns it, so it stays 0,
            ' and such items match only when ObjectIndex is 0.
            Dim TestObjIndex As Integer
            ' Stored items keep only an object tag, so each tag is turned back into an index to
            ' compare with the clicked row. Pipes use the pipe lookup; every type not listed uses
            ' the junction lookup.
            Select Case ObjectType
                Case objtypesEnum.objtypePipe
                    TestObjIndex = PipeIndexFromTag(ExportItem.ObjectTag)
                Case objtypesEnum.objtypeProfileGraph, objtypesEnum.objTypePumpSystemCurveGraph, objtypesEnum.objtypeSlurrySystemCurveGraph, objtypesEnum.objtypeForceGraph, objtypesEnum.objtypePFAGraph, objtypesEnum.objtypeTransientPipeGraph, objtypesEnum.objtypeTransientJctGraph

                Case Else
                    TestObjIndex = JctIndexFromTag(ExportItem.ObjectTag)
            End Select

            ' All five conditions must hold. Units are compared as exact strings, so an item
            ' stored with different units text counts as a separate item.
            If ExportItem.ExportType = ExportType And ExportItem.SourceObjectType = ObjectType And TestObjIndex = ObjectIndex And ExportItem.ParameterID = ParameterID And ExportItem.Units = UnitsSelected Then
                LocatedExportItemID.Add(ExportItem.ExportItemID)
            End If
        Next
        If LocatedExportItemID.Count > 0 Then
            ExportItemAlreadyExists = True
        Else
            ExportItemAlreadyExists = False
        End If
    End Function

    ''' <summary>
    ''' Classifies a click on the corner header as a table, on the top header row as a column, on
    ''' the left header column as a row, and on any other cell as a single value. It then sets
    ''' ObjectType from the grid and fills the parameter outputs. For a negative row or column no
    ''' case matches, and ExportType keeps the caller's value.
    ''' </summary>
    Friend Sub GetInfoFromGridClick(ByRef QuickGrid As RENVEVIAGrid, ByRef ExportType As ExportTypeEnum, ByRef ObjectType As CodeBase.COMPDATA.objtypesEnum, ByRef ObjectIndex As Integer, ByRef ParameterIDSelected As Integer, ByRef ParameterTextSelected As String, ByRef UnitsSelected As String)

        'Export type is derived from ExportType enum
        'This data type already exists in this version, so we need to leave it alone, as it is already tied into the console
        Select Case True
            Case (QuickGrid.MouseDownRow = 0 And QuickGrid.MouseDownCol = 0)
                ExportType = ExportTypeEnum.grdExportTypeTable
            Case (QuickGrid.MouseDownRow = 0 And QuickGrid.MouseDownCol > 0)
                ExportType = ExportTypeEnum.grdExportTypeColumn
            Case (QuickGrid.MouseDownRow > 0 And QuickGrid.MouseDownCol = 0)
                ExportType = ExportTypeEnum.grdExportTypeRow
            Case (QuickGrid.MouseDownRow > 0 And QuickGrid.MouseDownCol > 0)
                ExportType = ExportTypeEnum.grdExportTypeSingleValue
        End Select

        'Next, determine the object type, and the object index (what object is it for).

        'First, if the grid is a part of Optimization, it has to have a different determination then the rest.

        If QuickGrid.Name = "GRD_GSCGoals" Then
            ' Optimization grids are identified by control name before their Tag is examined.
            ObjectType = objtypesEnum.objtypeGSCGoal
        ElseIf QuickGrid.Name = "GRD_GSCVariables" Then
            ObjectType = objtypesEnum.objtypeGSCVariable
        ElseIf QuickGrid.Name = "GRD_CostReport" Then
            ObjectType = objtypesEnum.objtypeCostReport
        Else

            ' Tags are compared with the FORMOutput tag values. Branches with no assignment, such
            ' as force summary, database source and junction optimization, leave ObjectType as the
            ' caller passed it.
            Select Case QuickGrid.Tag
                Case FORMOutput.GridTagPipe
                    ObjectType = objtypesEnum.objtypePipe
                Case FORMOutput.GridTagPipeTransient
                    ObjectType = objtypesEnum.objtypePipeTransient
                Case FORMOutput.GridTagJctTransient
                    ObjectType = objtypesEnum.objtypeJctTransient
                Case FORMOutput.GridTagPipeHeatTransfer
                    ObjectType = objtypesEnum.objtypePipeHTOutput
                Case FORMOutput.GridTagForceSummary

                Case FORMOutput.GridTagPipeSlurry
                    ObjectType = objtypesEnum.objtypeSlurryOutput
                Case FORMOutput.GridTagPipeSlurryTransient
                    ObjectType = objtypesEnum.objtypeSlurryTransient
                Case FORMOutput.GridTagPipeMaxMinSummary
                    ObjectType = objtypesEnum.objtypePipeTransientMaxMin
                Case FORMOutput.GridTagPipeInternal
                    ObjectType = objtypesEnum.objtypePipeInternal
                Case FORMOutput.GridTagPipeOptimization
                    ObjectType = objtypesEnum.objtypeSizingSizingTable
                Case FORMOutput.GridTagPipeConstraints
                    ObjectType = objtypesEnum.objtypeSizingPipeDesignReq
                Case FORMOutput.GridTagPipeDatabaseSource
                    ' this one isn't exportable

                Case FORMOutput.GridTagJctOptimization
                    ' this one isn't exportable (uses optimized pipes already, and we never optimize a junction directly)

                Case FORMOutput.GridTagJctConstraints(JunctionTypeEnum.JUNCTION)
                    ObjectType = objtypesEnum.objtypeSizingJctDesignReq
                Case FORMOutput.GridTagJctConstraints(JunctionTypeEnum.PUMP)
                    ObjectType = objtypesEnum.objtypeSizingPumpDesignReq
                Case FORMOutput.GridTagJctConstraints(JunctionTypeEnum.CONTROL_VALVE)
                    ObjectType = objtypesEnum.objtypeSizingControlValveDesignReq
                Case FORMOutput.GridTagJctDatabaseSource
                    ' this one isn't exportable
                Case FORMOutput.GridTagJct
                    ' The above if is a "hack" to solve a conflict with GridTagSummary(9)
                    ObjectType = objtypesEnum.objtypeJct

                ' The junction tags 1 to 29 are searched first, and the summary tags 1 to 11 are
                ' searched only while ObjectType equals objtypeBoth. That condition depends on the
                ' value passed in by the caller.
                Case Else
                    ' I've already checked every "special case", now
                    '    see if any objtypeSummaryTables fits the bill
                    For i = 1 To 29
                        If FORMOutput.GridTagJctAll(i) = QuickGrid.Tag Then
                            ObjectType = objtypesEnum.objtypeJct
                            Exit For
                        End If
                    Next
                    If ObjectType = objtypesEnum.objtypeBoth Then
                        For i = 1 To 11
                            If FORMOutput.GridTagSummary(i) = QuickGrid.Tag Then
                                ' This is important - we need to get the right objtypeSummaryTables for the table.
                                Select Case i
                                    Case 1
                                        ObjectType = objtypesEnum.objtypePumpSummary
                                    Case 2
                                        ObjectType = objtypesEnum.objtypePumpTransient
                                    Case 3
                                        ObjectType = objtypesEnum.objtypeValveSummary
                                    Case 4
                                        ObjectType = objtypesEnum.objtypeValveTransient
                                    Case 5
                                        ObjectType = objtypesEnum.objtypeHexSummary
                                    Case 6
                                        ObjectType = objtypesEnum.objtypeHexTransient
                                    Case 7
                                        ObjectType = objtypesEnum.objtypeTankSummary
                                    Case 8
                                        ObjectType = objtypesEnum.objtypeTankTransient
                                End Select
                            End If
                        Next
                    End If

            End Select

        End If

        'Get the object index as well
        Select Case ExportType
            ' A single value and a column both take the parameter from the clicked column and the
            ' object from the clicked row's RowData. For a column click the row is 0, so the
            ' header row's RowData entry is used.
            Case ExportTypeEnum.grdExportTypeSingleValue
                GetParameterIDAndTextAndUnitsText(QuickGrid, ObjectType, ParameterIDSelected, ParameterTextSelected, UnitsSelected)
                ObjectIndex = QuickGrid.RowData(QuickGrid.MouseDownRow)
            Case ExportTypeEnum.grdExportTypeColumn
                GetParameterIDAndTextAndUnitsText(QuickGrid, ObjectType, ParameterIDSelected, ParameterTextSelected, UnitsSelected)
                ObjectIndex = QuickGrid.RowData(QuickGrid.MouseDownRow)
            Case ExportTypeEnum.grdExportTypeRow
                ' Row and table exports cover every parameter, so ALL_VALUE is used as the ID.
                ' Because UnitsSelected is a String, ALL_VALUE is stored as its text, which
                ' ExportItemAlreadyExists maps back to ALL_STRING.
                ParameterIDSelected = CExcelExportManager.ALL_VALUE
                ParameterTextSelected = "all"
                UnitsSelected = CExcelExportManager.ALL_VALUE
                ObjectIndex = QuickGrid.RowData(QuickGrid.MouseDownRow)
            Case ExportTypeEnum.grdExportTypeTable
                ParameterIDSelected = CExcelExportManager.ALL_VALUE
                ParameterTextSelected = "all"
                UnitsSelected = CExcelExportManager.ALL_VALUE
                ' A table export refers to the whole grid rather than one object, so the index is
                ' fixed at 0.
                ObjectIndex = 0
        End Select

    End Sub

    ''' <summary>
    ''' For most types, picks the display-order array and parameter list for the object type and
    ''' finds the display entry whose grid column matches the clicked column. It returns that
    ''' entry's parameter ID and display units, and takes quoted header text from the matching
    ''' parameter. GSC goals, GSC variables and sizing design requirements are resolved straight
    ''' from their own objects or lists. When nothing matches, the ByRef outputs keep their incoming
    ''' values.
    ''' </summary>
    Private Sub GetParameterIDAndTextAndUnitsText(ByRef QuickGrid As RENVEVIAGrid, ByRef ObjectType As CodeBase.COMPDATA.objtypesEnum, ByRef ParameterIDReturned As Integer, ByRef ParameterTextReturned As String, ByRef UnitsReturned As String)

        Dim ColDisplayOrderList() As OutputDisplayStruct
        Dim ColReferenceList() As COutputParam
        Dim intColumnOffset As Integer = 0
        Dim RowIndex As Integer
        Dim TempGoalText As String
        Dim iGoalPipeIndex As Integer
        Dim iGoalGroupIndex As Integer
        Dim iGoalGroupType As Integer
        Dim intObjIndex As Integer
        Dim dblTempSolverValue As Single
        Dim strTempSolverValueUnits As String
        Dim TempParameterId As String
        Dim ColumnList As List(Of ExcelExportParameterInformation)
        Dim i As Integer

        'Determine array length
        Select Case ObjectType
            Case CodeBase.COMPDATA.objtypesEnum.objtypePipe
                ColDisplayOrderList = OutputData.DisplayOrderPipe
                ColReferenceList = PipeOutputParams
            Case objtypesEnum.objtypePipeHTOutput
                ColDisplayOrderList = OutputData.DisplayOrderPipeHT
                ColReferenceList = PipeHTOutputParams
                ' When the results diagnostic column is shown, this grid has one extra leading
                ' column. With offset 1, a display entry at GridColumn 3 matches a click in grid
                ' column 4.
                If OutputData.ShowResultsDiagCol = 1 Then intColumnOffset = 1
            Case objtypesEnum.objtypePipeInternal
                ColDisplayOrderList = OutputData.DisplayOrderPipeInternal
                ColReferenceList = PipeInternalParams
            Case objtypesEnum.objtypePipeTransientMaxMin
                ColDisplayOrderList = OutputData.DisplayOrderPipeTrans
                ColReferenceList = PipeTransOutputParams
            Case CodeBase.COMPDATA.objtypesEnum.objtypeJct
                ColDisplayOrderList = OutputData.DisplayOrderJct
                ColReferenceList = COMPDATA.JctOutputParams
            Case objtypesEnum.objtypePumpSummary
                ColDisplayOrderList = OutputData.DisplayOrderPumpSum
                ColReferenceList = PumpSumOutputParams
                If OutputData.ShowResultsDiagCol = 1 Then intColumnOffset = 1
            Case objtypesEnum.objtypeValveSummary
                ColDisplayOrderList = OutputData.DisplayOrderValveSum
                ColReferenceList = ValveSumOutputParams
            Case objtypesEnum.objtypeHexSummary
                ColDisplayOrderList = OutputData.DisplayOrderHexSum
                ColReferenceList = HexSumOutputParams
            Case objtypesEnum.objtypeTankSummary
                ColDisplayOrderList = OutputData.DisplayOrderTankSum
                ColReferenceList = TankSumOutputParams
            Case objtypesEnum.objtypeGSCGoal
                RowIndex = QuickGrid.MouseDownRow
                ' An Integer tested as a condition is True when it is nonzero, so the header row 0
                ' only sets caption text when a data column was clicked.
                If RowIndex Then
                    'the next four lines are brought over from CopyGoalRowValueToClipboard subroutine in the FORMOutput code
                    TempGoalText = GSCManager.GoalObj(RowIndex).GoalValueUnits
                    ParameterIDReturned = GSCManager.GoalObj(RowIndex).ParameterType

                    Select Case ObjectType
                        Case objtypesEnum.objtypeGSCVariable
                            ' Don't have one of these yet...
                        Case objtypesEnum.objtypeGSCGoal
                            ' The goal's object tag is looked up as a general group. Goal text is
                            ' set only when the group type is 0 or more; otherwise the incoming
                            ' text is kept and still gets quoted below.
                            iGoalPipeIndex = PipeIndexFromTag(GSCManager.GoalObj(RowIndex).Object1Tag)
                            iGoalGroupIndex = CodeBase.COMPDATA.WkspGroups.GetGroupNameIndex(GSCManager.GoalObj(RowIndex).Object1Tag, CGroup.grouptypeEnum.grouptypeGeneral)
                            iGoalGroupType = COMMON.GetGroupType(iGoalGroupIndex, True)
                            If iGoalGroupType >= 0 Then
                                ParameterTextReturned = GetGSCGoalText(iGoalGroupType, ParameterIDReturned)
                            End If
                        Case Else
                            ParameterTextReturned = GetGSCGoalText(ObjectType, ParameterIDReturned)
                    End Select

                    ' Header text is wrapped in literal double quotes, the same way as the column
                    ' headers at the end of this method.
                    ParameterTextReturned = """" & ParameterTextReturned & """"
                    UnitsReturned = TempGoalText
                Else
                    If QuickGrid.MouseDownCol > 0 Then ParameterTextReturned = "Actual Goal Values"
                End If
            Case objtypesEnum.objtypeGSCVariable
                RowIndex = QuickGrid.MouseDownRow
                If RowIndex Then
                    'the next three lines are brought over from CopyVariableRowValueToClipboard subroutine in the FORMOutput code
                    ParameterIDReturned = GSCManager.VariableObj(RowIndex).ParameterType
                    ParameterTextReturned = """" & GetGSCVarText(GSCManager.VariableObj(RowIndex).ObjectType, ParameterIDReturned) & """"

                    ' Only the units returned by the solver-value call are used. Pipes are found
                    ' by pipe tag, and every other object type is looked up as a junction.
                    Select Case GSCManager.VariableObj(RowIndex).ObjectType
                        Case CodeBase.COMPDATA.objtypesEnum.objtypePipe
                            intObjIndex = PipeIndexFromTag(GSCManager.VariableObj(RowIndex).ObjectTag)
                            PipeObj(intObjIndex).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterIDReturned, strTempSolverValueUnits, dblTempSolverValue)
                        Case Else
                            intObjIndex = JctIndexFromTag(GSCManager.VariableObj(RowIndex).ObjectTag)
                            JctObj(intObjIndex).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterIDReturned, strTempSolverValueUnits, dblTempSolverValue)
                    End Select
                    UnitsReturned = strTempSolverValueUnits
                Else
                    If QuickGrid.MouseDownCol > 0 Then ParameterTextReturned = "Values"
                End If
            Case CodeBase.COMPDATA.objtypesEnum.objtypeCostReport
                ColDisplayOrderList = OutputData.DisplayOrderCostReport
                ColReferenceList = CostReportOutputParams
            Case objtypesEnum.objtypeSizingPipeDesignReq, objtypesEnum.objtypeSizingJctDesignReq, objtypesEnum.objtypeSizingPumpDesignReq, objtypesEnum.objtypeSizingControlValveDesignReq
                ColumnList = ExcelExportManagerForm.GetSizingDesignReqsParams(ObjectType, ALL_VALUE)
                ' ColumnList is zero-based and grid column 1 is the first data column, hence the
                ' minus 1: a click in column 3 reads ColumnList(2). TempParameterId is a String,
                ' so it is converted when assigned to the Integer ID.
                TempParameterId = ColumnList(QuickGrid.MouseDownCol - 1).ParameterID
                ParameterIDReturned = TempParameterId
                ParameterTextReturned = """" & ColumnList(QuickGrid.MouseDownCol - 1).OutputControlName & """"
                UnitsReturned = ExcelExportManagerForm.GetSizingUnitString(ObjectType, TempParameterId, ALL_VALUE)
            Case CodeBase.COMPDATA.objtypesEnum.objtypeSizingSizingTable
                ColDisplayOrderList = OutputData.DisplayOrderPipeOpt
                ColReferenceList = PipeOptOutputParams
        End Select

        Select Case ObjectType
            Case objtypesEnum.objtypeGSCGoal, objtypesEnum.objtypeGSCVariable
                'Care of by previous code
            Case objtypesEnum.objtypeSizingPipeDesignReq, objtypesEnum.objtypeSizingJctDesignReq, objtypesEnum.objtypeSizingPumpDesignReq, objtypesEnum.objtypeSizingControlValveDesignReq
                'Care of by previous code
            Case Else
                ' The scan starts at index 1, so entry 0 of the display-order array is never
                ' matched.
                For i = 1 To ColDisplayOrderList.Length - 1
                    ' Starting at Integer.MinValue ensures that an entry whose span does not
                    ' contain the click cannot match the comparison below.
                    Dim TestColumnIndex As Integer = Integer.MinValue
                    If ObjectType = objtypesEnum.objtypePipeTransientMaxMin Then
                        ' In the max/min grid one parameter can cover several columns. Each entry
                        ' with a nonzero TransMaxMinGridCol starts a span that ends just before
                        ' the next positive start. For example, with starts at 2 and 5, clicks in
                        ' columns 2 to 4 map to the first entry.
                        If ColDisplayOrderList(i).TransMaxMinGridCol Then
                            Dim j As Integer
                            Dim TempColumnEnd As Integer = Integer.MinValue
                            ' The exit check runs before each read, so the loop stops just after a
                            ' positive start has been stored in TempColumnEnd.
                            For j = i + 1 To ColDisplayOrderList.Length - 1
                                If TempColumnEnd > 0 Then Exit For
                                TempColumnEnd = ColDisplayOrderList(j).TransMaxMinGridCol
                            Next j

                            ' If no later start exists, the span stays open, so every column to
                            ' its right belongs to the last entry.
                            If TempColumnEnd <= 0 Then TempColumnEnd = Integer.MaxValue

                            If QuickGrid.MouseDownCol >= ColDisplayOrderList(i).TransMaxMinGridCol And QuickGrid.MouseDownCol < TempColumnEnd Then
                                TestColumnIndex = ColDisplayOrderList(i).GridColumn

                            End If
                        End If
                    Else
                        TestColumnIndex = QuickGrid.MouseDownCol
                    End If

                    ' The first matching entry wins. If none matches, the ID and units keep the
                    ' caller's values, and the header lookup below uses that ID.
                    If ColDisplayOrderList(i).GridColumn + intColumnOffset = TestColumnIndex Then
                        ParameterIDReturned = ColDisplayOrderList(i).ParamID
                        UnitsReturned = ColDisplayOrderList(i).OutputDisplayUnits
                        Exit For
                    End If
                Next
                For Each Param As COutputParam In ColReferenceList
                    ' Entries in the parameter list may be Nothing, so they are skipped before the
                    ' ID comparison.
                    If Not Param Is Nothing AndAlso Param.ID = ParameterIDReturned Then
                        'Add quotes to the text.
                        ParameterTextReturned = """" & Param.HeaderNoUnits & """"
                        Exit For
                    End If
                Next
        End Select


    End Sub

    ''' <summary>
    ''' LocalExportItemID should hold the IDs found by ExportItemAlreadyExists. It is used by the
    ''' SelectExisting branch and by the second option of the Ask dialog.
    ''' </summary>
    Friend Sub ForExistingItemsAsk(ByRef FormExcelExportManager As ExcelExportManagerForm, ByRef QuickGrid As RENVEVIAGrid, ByRef LocalExportItemID As List(Of Integer))
        'First, check and see if we are just going to put them in or ask.
        'User should NOT be prompted to add multiple similar items to the Excel Manager
        'If the item already exists, we should ask the user what to do.
        'If the item is completely new, then we should just add the item (regardless of the above).
        Select Case ExcelExportMgr.ForExistingItems
            Case ExcelExportExistingItemEnum.AddNewItem
                'Add the item normally.
                FormExcelExportManager.SetInitialInfo(QuickGrid)
                If ExcelExportMgr.OpenWhenAdding = True Then
                    FormExcelExportManager.ShowDialog(FORMOutput)
                End If
            Case ExcelExportExistingItemEnum.SelectExisting
                'Add the item normally (it exists already, but it doesn't get clicked in the excel manager also).
                If OpenWhenAdding = True Then
                    FormExcelExportManager.SetInitialInfo(LocalExportItemID)
                    FormExcelExportManager.ShowDialog(FORMOutput)
                Else
                    ' In this case nothing is added and the manager is not shown; the user only
                    ' sees this warning.
                    ShowMessage("This item already exists in the Excel Export Manager. It will not be added because you have chosen not to open the Excel Export Manager when adding items.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                End If
            Case ExcelExportExistingItemEnum.Ask
                'Ask the user what to do.
                Dim FormMsgBox As DialogResult
                ' The dialog is set up with two choices and Cancel, with no remember or help
                ' options, and is shown modally over FORMOutput.
                Dim generalOptionsForm = New GeneralOptionsForm

                With generalOptionsForm
                    .StartPosition = FormStartPosition.CenterParent
                    .NumOptions = 2
                    .Name = "Item Exists"
                    .MinimizeBox = False
                    .MaximizeBox = False
                    .ControlBox = False
                    .ShowHelp = False
                    .ShowRemember = False
                    .ShowOnlyDontShowAgain = False
                    .ShowCancel = True
                    .ShowIcon = False
                    .ShowInTaskbar = False
                    .Text = "Item Exists"
                    .LBL_GeneralOptions.Text = "This item already exists in the Excel Export Manager. What would you like to do?"
                    .OPT_GeneralOptions_Option1.Text = "Add New Item"
                    .OPT_GeneralOptions_Option2.Text = "Select Existing"
                    FormMsgBox = .ShowDialog(FORMOutput)
                End With

                ' Only OK acts. Cancel or any other result leaves the export list unchanged.
                Select Case FormMsgBox
                    Case Windows.Forms.DialogResult.OK
                        'Where did user select?
                        Select Case generalOptionsForm.OptChosen
                            Case 0
                                FormExcelExportManager.SetInitialInfo(QuickGrid)
                                ' When the manager is not opened, SaveExportItems commits the new
                                ' item directly, so the choice still takes effect.
                                If OpenWhenAdding = True Then
                                    FormExcelExportManager.ShowDialog(FORMOutput)
                                Else
                                    'For the if not adding, just add the item to export.
                                    FormExcelExportManager.SaveExportItems()
                                End If
                            Case 1
                                FormExcelExportManager.SetInitialInfo(LocalExportItemID)
                                ' Selecting existing items always opens the manager, whatever the
                                ' OpenWhenAdding setting.
                                FormExcelExportManager.ShowDialog(FORMOutput)
                        End Select
                End Select
                ' A form shown with ShowDialog is not disposed when it closes, so it is released
                ' here explicitly.
                generalOptionsForm.Dispose()
        End Select
    End Sub

#End Region

End Class
