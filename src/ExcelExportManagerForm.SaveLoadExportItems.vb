Imports OpenFileDialog = DevExpress.XtraEditors.XtraOpenFileDialog
Imports SaveFileDialog = DevExpress.XtraEditors.XtraSaveFileDialog

Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

#Region "New Saving Code"

    ''' <summary>
    ''' Rebuilds the manager's item list from the grid. All saved items are cleared first, so a grid
    ''' with only the header row saves no items. The grid is the only source of what remains.
    ''' </summary>
    Friend Sub SaveExportItems()
        GlobalMod.ExcelExportMgr.ClearAllExportItems()
        GlobalMod.ExcelExportMgr.AutoExportAfterRun = CHK_AutoExportAfterRun.Checked
        'Save Checkboxes and Option Buttons to exportManager Options
        Select Case True
            ' Select Case True takes the first checked option. If none is checked,
            ' FileLocationType keeps its previous value.
            Case OPT_NewWorkbook.Checked
                ' FileLocationType is 0 for a new workbook, 1 for a previously saved file and 2
                ' for a currently open instance. WorkBookPathName is written only for 1 and 2, so
                ' choosing a new workbook leaves the old path in the manager.
                GlobalMod.ExcelExportMgr.FileLocationType = 0
            Case OPT_PreviouslySaved.Checked
                GlobalMod.ExcelExportMgr.FileLocationType = 1
                GlobalMod.ExcelExportMgr.WorkBookPathName = LocalWorkbookPathName
            Case OPT_CurrentlyOpen.Checked
                GlobalMod.ExcelExportMgr.FileLocationType = 2
                GlobalMod.ExcelExportMgr.WorkBookPathName = CMB_ExistingInstance.AFTListSelectedNameText()
        End Select
        Dim ExcelItem As CExcelExportItem
        ' Row 0 is the header row, so data rows start at 1.
        For row As Integer = 1 To GRD_ExportObjs.Rows - 1
            ExcelItem = New CExcelExportItem
            ExcelItem.ApplyToExport = GetCheckboxCellBool(row, grdExportObjsColEnum.grdExportObjsColApply)
            ' RowData carries the ExportItemID that LoadSavedExportItems stored for the row.
            ExcelItem.ExportItemID = CInt(GRD_ExportObjs.RowData(row))
            ExcelItem.ExportType = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, row, grdExportObjsColEnum.grdExportObjsColTypeOfExport)
            ExcelItem.SourceObjectType = CType(CommonControls.GetGridCellDataInteger(GRD_ExportObjs, row, grdExportObjsColEnum.grdExportObjsColSourceObjType), COMPDATA.objtypesEnum)
            ExcelItem.ObjectText = GRD_ExportObjs.TextMatrix(row, grdExportObjsColEnum.grdExportObjsColSource)
            ExcelItem.ObjectTag = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, row, grdExportObjsColEnum.grdExportObjsColSource)
            ' GraphListName and ObjectText both take the source cell text. On load, GraphListName
            ' is what rebuilds a graph row's source.
            ExcelItem.GraphListName = GRD_ExportObjs.TextMatrix(row, grdExportObjsColEnum.grdExportObjsColSource)
            ExcelItem.ParameterID = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, row, grdExportObjsColEnum.grdExportObjsColQualifier)

            'only save in units if there are units to pick from
            Dim UnitsString As String = GRD_ExportObjs.TextMatrix(row, grdExportObjsColEnum.grdExportObjsColUnits)
            ' The codes -1000, -999, -1 and -99999 in the units cell data mean there is no real
            ' unit choice. The grid's ALL, NONE and NA constants are then saved as the plain texts
            ' "ALL", "None" and "N/A". Any other code saves the cell text unchanged.
            Select Case CommonControls.GetGridCellDataInteger(GRD_ExportObjs, row, grdExportObjsColEnum.grdExportObjsColUnits)
                Case -1000, -999, -1, -99999
                    ExcelItem.Units = ConvertALLNONENAStrings(-1, UnitsString)
                Case Else
                    ExcelItem.Units = UnitsString
            End Select
            'Change Unit Family Integer back to Null (-1)
            If ExcelItem.ParameterID = -1000 Or ExcelItem.ParameterID = -999 Or ExcelItem.ParameterID = -1 Or ExcelItem.ParameterID = -99999 Then
                ExcelItem.UnitFamily = -1
            Else
                'determine unit family
                If ExcelItem.SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal Or ExcelItem.SourceObjectType = COMPDATA.objtypesEnum.objTypeGSCVariable Then
                    'Get unit family
                    ExcelItem.UnitFamily = UNITS.GetUnitFamilyIndexFromUnitName(UnitsString)
                Else
                    'Cycle through Param List for objectType
                    Dim ParameterList As List(Of ExcelExportParameterInformation) = GetWhichParameterListToUse(CInt(ExcelItem.SourceObjectType))
                    ' If no parameter in the list matches ParameterID, UnitFamily keeps whatever
                    ' value the new item started with.
                    For Each Param As ExcelExportParameterInformation In ParameterList
                        If ExcelItem.ParameterID = Param.ParameterID Then
                            ExcelItem.UnitFamily = Param.UnitFamily
                            Exit For
                        End If
                    Next
                End If
            End If
            ' With GSC access in use, a goal or variable row is not saved under the ID shown in
            ' the grid. It is saved under the first goal or variable, in GSCManager order, that
            ' hooks to the same object tag and has the same parameter type and the same units.
            ' This lets two rows naming the same target save the same ID.
            If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse And (ExcelItem.SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal Or ExcelItem.SourceObjectType = COMPDATA.objtypesEnum.objTypeGSCVariable) Then
                If ExcelItem.SourceObjectType = COMPDATA.objtypesEnum.objTypeGSCVariable Then
                    'Find the object_tag that this variable links to so we can change the object tag to the variableID and let the improved export subroutine use this as an identifier
                    Dim TagThatTheVariableHooksTo As Integer
                    For VarPt As Integer = 1 To GSCManager.NumVariables
                        If GSCManager.VariableObj(VarPt).VariableID = ExcelItem.ObjectTag Then
                            TagThatTheVariableHooksTo = GSCManager.VariableObj(VarPt).ObjectTag
                            Exit For
                        End If
                    Next
                    For VarPt As Integer = 1 To GSCManager.NumVariables
                        ' ExcelItem.Units must already be set above, because it is part of the
                        ' match. Changing how units are converted before this point changes which
                        ' variable ID gets saved.
                        If TagThatTheVariableHooksTo = GSCManager.VariableObj(VarPt).ObjectTag And ExcelItem.ParameterID = GSCManager.VariableObj(VarPt).ParameterType And ExcelItem.Units = GSCManager.VariableObj(VarPt).VariableUserUnits Then
                            ExcelItem.ObjectTag = GSCManager.VariableObj(VarPt).VariableID
                            Exit For
                        End If
                    Next
                End If
                If ExcelItem.SourceObjectType = COMPDATA.objtypesEnum.objtypeGSCGoal Then
                    'Find the object_tag that this variable links to so we can change the object tag to the GoalID and let the improved export subroutine use this as an identifier
                    Dim TagThatTheGoalHooksTo As String
                    For GoalPt As Integer = 1 To GSCManager.NumGoals
                        If GSCManager.GoalObj(GoalPt).GoalID = ExcelItem.ObjectTag Then
                            TagThatTheGoalHooksTo = GSCManager.GoalObj(GoalPt).Object1Tag
                            Exit For
                        End If
                    Next
                    For GoalPt As Integer = 1 To GSCManager.NumGoals
                        If TagThatTheGoalHooksTo = GSCManager.GoalObj(GoalPt).Object1Tag And ExcelItem.ParameterID = GSCManager.GoalObj(GoalPt).ParameterType And ExcelItem.Units = GSCManager.GoalObj(GoalPt).GoalValueUnits Then
                            ExcelItem.ObjectTag = GSCManager.GoalObj(GoalPt).GoalID
                            Exit For
                        End If
                    Next
                End If
            End If

            ' EndCell is saved, but the load never reads it back. It is recomputed from the row
            ' instead.
            ExcelItem.SheetName = GRD_ExportObjs.TextMatrix(row, grdExportObjsColEnum.grdExportObjsColCustomSheet)
            ExcelItem.StartCell = GRD_ExportObjs.TextMatrix(row, grdExportObjsColEnum.grdExportObjsColStartCell)
            ExcelItem.EndCell = GRD_ExportObjs.TextMatrix(row, grdExportObjsColEnum.grdExportObjsColEndCell)
            ExcelItem.ExcelHeader = GetCheckboxCellBool(row, grdExportObjsColEnum.grdExportObjsColExcelHeader)
            ExcelItem.ExcelUnits = GetCheckboxCellBool(row, grdExportObjsColEnum.grdExportObjsColExcelUnits)
            ExcelItem.ExcelComments = GetCheckboxCellBool(row, grdExportObjsColEnum.grdExportObjsColExcelComments)
            GlobalMod.ExcelExportMgr.AddExportItem(ExcelItem)
        Next
    End Sub
    ''' <summary>
    ''' InputOrOutput 1 turns saved texts into grid constants, and is used on load. -1 turns grid
    ''' constants into saved texts, and is used on save. Any other value leaves the String result as
    ''' Nothing. Strings that are not one of the three pass through unchanged.
    ''' </summary>
    Private Function ConvertALLNONENAStrings(ByVal InputOrOutput As Integer, ByVal UnitsString As String) As String
        'Converts the ALL_STRING, NONE_STRING and NA_STRING to BLANKALL_ID, NONE_ID and NA_ID constants when saving and vice versa when loading
        Select Case InputOrOutput
            Case 1 ' Convert ALL_STRING to ALL_ID
                Select Case UnitsString
                    Case "ALL"
                        ConvertALLNONENAStrings = CExcelExportManager.ALL_STRING
                    Case "None"
                        ConvertALLNONENAStrings = CExcelExportManager.NONE_STRING
                    Case "N/A"
                        ConvertALLNONENAStrings = CExcelExportManager.NA_STRING
                    Case Else
                        ConvertALLNONENAStrings = UnitsString
                End Select
            Case -1 ' Convert ALL_id to ALL_String
                Select Case UnitsString
                    Case CExcelExportManager.ALL_STRING
                        ConvertALLNONENAStrings = "ALL"
                    Case CExcelExportManager.NONE_STRING
                        ConvertALLNONENAStrings = "None"
                    Case CExcelExportManager.NA_STRING
                        ConvertALLNONENAStrings = "N/A"
                    Case Else
                        ConvertALLNONENAStrings = UnitsString
                End Select
        End Select

    End Function
    ''' <summary>
    ''' Only a Checked cell counts as true. Unchecked, grayed or missing check states all give
    ''' False.
    ''' </summary>
    Private Function GetCheckboxCellBool(ByVal GridRow As Integer, ByVal GridColumn As grdExportObjsColEnum) As Boolean
        Select Case GRD_ExportObjs.GetCellCheck(GridRow, GridColumn)
            Case C1.Win.C1FlexGrid.CheckEnum.Checked
                GetCheckboxCellBool = True
            Case C1.Win.C1FlexGrid.CheckEnum.Unchecked
                GetCheckboxCellBool = False
            Case Else
                GetCheckboxCellBool = False
        End Select

    End Function
    ''' <summary>
    ''' Appends one grid row per saved item after any rows already present. LoadFlag is True only
    ''' while rows are being filled, including when the list is empty.
    ''' </summary>
    Private Sub LoadSavedExportItems()
        LoadFlag = True
        If ExcelExportMgr.GetExcelExportItemList.Count > 0 Then
            For Each Item As CExcelExportItem In ExcelExportMgr.GetExcelExportItemList
                Dim NewItemIsReportOrPFA As Boolean = False
                'Items of these Source types can never be exported! so we will not show them on the grid in the first place!
                Select Case Item.SourceObjectType
                    Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                        NewItemIsReportOrPFA = True
                    Case COMPDATA.objtypesEnum.objTypePumpSystemCurveGraph

                    Case COMPDATA.objtypesEnum.objtypeSlurrySystemCurveGraph
                        NewItemIsReportOrPFA = True
                    Case COMPDATA.objtypesEnum.objtypeGSCVariable, COMPDATA.objtypesEnum.objtypeGSCGoal
                        ' GSC goals and variables are shown only while GSCTotkenState is checked
                        ' out.
                        If GSCTotkenState = copyproStateEnum.copyproStateCheckedOut Then

                        Else
                            NewItemIsReportOrPFA = True
                        End If
                    Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                        NewItemIsReportOrPFA = True
                    Case COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.objtypesEnum.objtypeJctTransient, COMPDATA.objtypesEnum.objtypePumpTransient, COMPDATA.objtypesEnum.objtypeHexTransient, _
                    COMPDATA.objtypesEnum.objtypeValveTransient, COMPDATA.objtypesEnum.objtypeTankTransient, COMPDATA.objtypesEnum.objtypeXTSTransientGraph
                        'Pipe Transients and Joint Transients are stored in the Excel Export alaong with Pipe Internals etc do not show them as options to be exported from this manager
                        NewItemIsReportOrPFA = True
                    Case COMPDATA.objtypesEnum.objtypePipeInternal
                        'Post 200 b build exports Pipe/Joint etc Transient based graphs to Excel.
                        'in the procedure ExportPipeNetwork and ExportPipeOrJointResultsHistory in the ExportNetwork form Searchspecial(via DevX shapefile library) is polled to find pipes of particular tag.
                        'the tag is equivalent to a NODE of a pipe or joint, whereas the Object Tag is equivalent to the NODE_START or front_id of a joint.
                        'So if the user selects variables like Result points 1..10, you are no longer potentially exporting variables at the beginning of the pipe and the end of the pipe  
                        'so that the scope of the exported variables can vary given a PARAMETERID, with the net effect that ObjectTag for a pipe can change in post 200b, whereas for pipeInternals the ObjectTag is unique and constant with PARAMETERID and SOURCEOBJTYPE
                        'so than the OBJECTTAG and PARAMETERID and SOURCEOBJTYPE are required to positively identify the graph in Pipe/Joint Transients. (this was once predicated to become a pipeInternal unique graph history under V10, but this plan has been shelved
                        'Also note that the ObjectTag is stored along with SourceObjType combined in the ExcelExportMgr with the name "Beta.Pipe1[S]. with the [S] itentifying the Object Tag as the [F] symbol is use to identify the "Front_id" in a joint
                        'If the user selects a variable at the front of the pipe and then tries to export a variable at the front of the next pipe the code will be updated automatically if it exists with the ObjectTag changed 

                        '  <- PIPE_1 -> <- PIPE_2 -> 
                        '  .             .             
                        '  1[S]          1[S]
                        '  |-------------|
                        '             2[N] [F]Joint_3
                        '             |    JctTransientID
                        '             |          |  
                        '             |---------[F]Joint_3 
                        '             |            |
                        '             3[S]         |
                        '          
                        'When PIPE_1 is Deleted the EXportMgr will correct the Excel items in the drop down highligting which object was deleted. (In reality this will remove the graph as only non deleted objects are graphed
                        'The object tag for pipe 1 is [S] only unlike in SlurryExport which had a T1[T] and T1[B] entry to catch both the surface and bottom T1 graphs 

                        'the same situtation occurs with Joint Transients and Variables X1[O] and X1[N] or X1[H] and X1[C] etc

                    Case COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.objtypesEnum.objtypeTankSummary

                    Case COMPDATA.objtypesEnum.objtypePipeTransientMaxMin, COMPDATA.objtypesEnum.objtypeForceGraph, COMPDATA.objtypesEnum.objtypeTransientPipeGraph, COMPDATA.objtypesEnum.objtypeTransientJctGraph
                        NewItemIsReportOrPFA = True
                    Case COMPDATA.objtypesEnum.objtypePFAGraph
                        NewItemIsReportOrPFA = True
                End Select
                ' In spite of its name, the flag only means the item is skipped.
                If Not NewItemIsReportOrPFA Then
                    'deleted from gsc can reappear here but do not have map keys or gridrow keys etc in the gsc manager so we can't import them. 
                    'note that all other gsc variables etc will reappear readded to the grid that are in the GSC.gsd
                    'essentially if the PIPE ID no longer exists but it still exists on the exportMgr list reasonably and is fine to ignore this special case
                    'Changing this will require a large rewrite of the the GSC variable model.

                    'On the flip side if you are selecting a pipeObject variable or goal in a GSC file however  you do not have it because it is not associated with the GSC file
                    'Keep this in mind.
                    GRD_ExportObjs.Rows += 1
                    Dim CurrentRow As Integer = GRD_ExportObjs.Rows - 1
                    GRD_ExportObjs.TextMatrix(CurrentRow, 0) = CStr(CurrentRow)
                    'Might need to consider page size and how to track collected graphs here, need to build unique ID's for collected graphs
                    GRD_ExportObjs.RowData(CurrentRow) = Item.ExportItemID
                    If Item.ApplyToExport Then
                        GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                        ' The cell data mirrors the check state: -1, the Visual Basic value of
                        ' True, for checked, and 0 for unchecked. The header, units and comments
                        ' checkboxes below follow the same rule.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, CurrentRow, 1)
                    Else
                        GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, CurrentRow, 1)
                    End If
                    GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, CurrentRow, 1) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
                    GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColTypeOfExport) = CExcelExportManager.GetExportTypeFromKey(Item.ExportType)
                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, Item.ExportType, CurrentRow, grdExportObjsColEnum.grdExportObjsColTypeOfExport)
                    ' The source-type list is rebuilt for each row's export type, before that
                    ' row's source-type text is looked up.
                    BuildSourceTypeDisplaySortedList(CType(Item.ExportType, CExcelExportManager.ExportTypeEnum))
                    GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColSourceObjType) = GetSourceFromKey(CInt(Item.SourceObjectType), CType(Item.ExportType, CExcelExportManager.ExportTypeEnum))
                    CommonControls.SetGridCellDataInteger(GRD_ExportObjs, CInt(Item.SourceObjectType), CurrentRow, grdExportObjsColEnum.grdExportObjsColSourceObjType)

                    'set list source type
                    If Item.ExportType = CType(CExcelExportManager.ExportTypeEnum.GraphsAsImage, Integer) Then
                        GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColSource) = GetObjectFromKey(CType(Item.ExportType, CExcelExportManager.ExportTypeEnum), Item.SourceObjectType, Item.ObjectTag, Item.GraphListName)
                        ' For graphs, the source cell data is the position of the graph's text in
                        ' ListOfGraphItems. IndexOf gives -1 when the saved graph is not among the
                        ' graphs collected in this session.
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, ListOfGraphItems.IndexOf(GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColSource)), CurrentRow, grdExportObjsColEnum.grdExportObjsColSource)
                    Else
                        ' GSC goals and variables are shown under their converted ID. The cell
                        ' data then holds the converted ID, and a later save maps it back through
                        ' the loops in SaveExportItems.
                        If IsGSCSearch(CType(CommonControls.GetGridCellDataInteger(GRD_ExportObjs, CurrentRow, grdExportObjsColEnum.grdExportObjsColSourceObjType), COMPDATA.objtypesEnum)) Then
                            Dim convertedGoalID As Integer = ConvertObjectGSCGoalID(CType(CommonControls.GetGridCellDataInteger(GRD_ExportObjs, CurrentRow, grdExportObjsColEnum.grdExportObjsColSourceObjType), COMPDATA.objtypesEnum), Item.ObjectTag)

                            GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColSource) = GetObjectFromKey(CType(Item.ExportType, CExcelExportManager.ExportTypeEnum), Item.SourceObjectType, convertedGoalID, "")
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, convertedGoalID, CurrentRow, grdExportObjsColEnum.grdExportObjsColSource)
                        Else
                            GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColSource) = GetObjectFromKey(CType(Item.ExportType, CExcelExportManager.ExportTypeEnum), Item.SourceObjectType, Item.ObjectTag, "")
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, Item.ObjectTag, CurrentRow, grdExportObjsColEnum.grdExportObjsColSource)
                        End If
                    End If

                    ' An ObjectTag of -99999 marks an item with no object. Its qualifier and units
                    ' get NA_STRING with data -99999. On save, -99999 in either cell sends the
                    ' units through ConvertALLNONENAStrings and sets UnitFamily to -1, so the item
                    ' round-trips.
                    If Item.ObjectTag = -99999 Then
                        GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColQualifier) = CExcelExportManager.NA_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -99999, CurrentRow, grdExportObjsColEnum.grdExportObjsColQualifier)
                        GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColUnits) = CExcelExportManager.NA_STRING
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -99999, CurrentRow, grdExportObjsColEnum.grdExportObjsColUnits)
                    Else
                        ' The qualifier text is looked up with the source cell's data, not
                        ' Item.ObjectTag. For GSC items that data is the converted ID.
                        GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColQualifier) = GetOutputControlNameFromParameterID(Item.SourceObjectType, Item.ParameterID, CommonControls.GetGridCellDataInteger(GRD_ExportObjs, CurrentRow, grdExportObjsColEnum.grdExportObjsColSource))
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, Item.ParameterID, CurrentRow, grdExportObjsColEnum.grdExportObjsColQualifier)
                        'Unit Family changes such as pressure requries a combo box do deal with absolute and gage HGL/EGL.
                        'More importantly, load units into units rather than use default value of the last unit the code happened to load with!
                        Dim sUnits As String = ConvertALLNONENAStrings(1, Item.Units)
                        Dim tempint As Integer
                        Dim tempUnits As Integer
                        tempint = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, CurrentRow, grdExportObjsColEnum.grdExportObjsColSource)

                        Select Case Item.SourceObjectType
                            ' Sizing design-requirement types always get unit key 1 and keep the
                            ' saved text as it is.
                            Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, COMPDATA.objtypesEnum.objtypeSizingJctDesignReq, COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq, COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
                                tempUnits = 1
                            Case Else

                                tempUnits = GetUnitsKeyFromString(sUnits, CInt(Item.SourceObjectType), Item.ParameterID, tempint)
                                sUnits = GetUnitStringFromKey(Item.SourceObjectType, Item.ParameterID, tempUnits, tempint)
                        End Select


                        GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColUnits) = sUnits
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, tempUnits, CurrentRow, grdExportObjsColEnum.grdExportObjsColUnits)

                    End If

                    GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColCustomSheet) = Item.SheetName
                    ' Non-blank sheet names are gathered once each, and the list is kept sorted
                    ' after every addition.
                    If Not UserSheetList.Contains(Item.SheetName) And Item.SheetName <> "" Then
                        UserSheetList.Add(Item.SheetName)
                        UserSheetList.Sort()
                    End If

                    GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColStartCell) = Item.StartCell
                    ' Comment items get only the comments checkbox. Their header and units cells
                    ' are left unset.
                    If Item.ExportType <> CType(CExcelExportManager.ExportTypeEnum.Comments, Integer) Then
                        'Put a default ot the ExcelExportItem Default eg Custom usually start at header Top and Export comments, Continous should export comments and Units
                        If Item.ExcelHeader Then
                            GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelHeader) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelHeader)
                        Else
                            GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelHeader) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelHeader)
                        End If
                        GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelHeader) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter

                        If Item.ExcelUnits Then
                            GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelUnits) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelUnits)
                        Else
                            GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelUnits) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelUnits)
                        End If
                        GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelUnits) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
                        If Item.ExcelComments Then
                            GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments)
                        Else
                            GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments)
                        End If
                        GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
                    Else 'ExportType is Commnts
                        If Item.ExcelComments Then
                            GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, -1, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments)
                        Else
                            GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments)
                        End If
                        GRD_ExportObjs.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, CurrentRow, grdExportObjsColEnum.grdExportObjsColExcelComments) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
                    End If
                    ' No stored end cell as the end cell is dependent on data series count
                    GRD_ExportObjs.TextMatrix(CurrentRow, grdExportObjsColEnum.grdExportObjsColEndCell) = DetermineEndCell(CStr(CurrentRow))
                    ' The end cell is derived rather than entered, and is shaded to set it apart
                    ' from editable cells.
                    CommonControls.SetGridCellColor(GRD_ExportObjs, System.Drawing.Color.LightGray, CurrentRow, grdExportObjsColEnum.grdExportObjsColEndCell)
                End If
            Next
            ' Columns are resized only when at least one saved item existed. The
            ' type-through-sheet columns get GRIDCELLPADDING extra width.
            GRD_ExportObjs.AutoSizeCols(grdExportObjsColEnum.grdExportObjsColApply, grdExportObjsColEnum.grdExportObjsColApply, 0)
            GRD_ExportObjs.AutoSizeCols(grdExportObjsColEnum.grdExportObjsColTypeOfExport, grdExportObjsColEnum.grdExportObjsColCustomSheet, GRIDCELLPADDING)
            GRD_ExportObjs.AutoSizeCols(grdExportObjsColEnum.grdExportObjsColStartCell, grdExportObjsColEnum.grdExportObjsColComment, 0)
        End If
        LoadFlag = False
        ' Runs after LoadFlag is cleared, even when nothing was loaded.
        ColorExampleGrid()
    End Sub
    ''' <summary>
    ''' Maps a saved goal or variable ID back to an ID the grid can show. It finds the tag the saved
    ''' item hooks to, then returns the first goal or variable hooking to that tag whose ID is a key
    ''' in ObjLists for this type. If nothing matches, the Integer default 0 is returned. ObjLists
    ''' must hold an entry for ObjectType, or the dictionary lookup throws.
    ''' </summary>
    Private Function ConvertObjectGSCGoalID(ByVal ObjectType As COMPDATA.objtypesEnum, ByVal ObjectTag As Integer) As Integer
        'Because when reimporting into the export manager the Object_tag for GSC variables will be called by their presently given goal ID 
        'we need to convert the goalID to the variableID that is the same as when it is saved out to the exportmanager dat file.
        'the reason for saving out the variable ID with variables links is to conserve stability on the model, if you saved at present  
        'the variable ID would change and it would not be able to showing up as 'a deleted variable exists
        Dim True_VarDetection As String 'this variable stores a string to detect if the object tag of the goal is a pipe/joint etc.
        Dim True_VarTag As Integer 'this variable stores the object tag that the variable links to
        ' The sentinels -1, -999 and -1000 pass through unchanged. -99999 is not among them and
        ' goes through the search.
        If ObjectTag = -1 Then
            Return ObjectTag
        End If
        If ObjectTag = -999 Then
            Return ObjectTag
        End If
        If ObjectTag = -1000 Then
            Return ObjectTag
        End If
        Select Case ObjectType
            Case COMPDATA.objtypesEnum.objtypeGSCGoal
                'Find the object_tag that this goal links to so we can find the equivalnat goal and give it a goal ID (with its object tag)
                For GoalPT As Integer = 1 To GSCManager.NumGoals
                    If GSCManager.GoalObj(GoalPT).GoalID = ObjectTag Then
                        True_VarDetection = GSCManager.GoalObj(GoalPT).Object1Tag
                        Exit For
                    End If
                Next
                'Cycle through goals trying to find the equivalent goal id for the goal that we are trying to export
                For GoalPT As Integer = 1 To GSCManager.NumGoals
                    If True_VarDetection = GSCManager.GoalObj(GoalPT).Object1Tag And ObjLists(CInt(ObjectType)).ContainsKey(GSCManager.GoalObj(GoalPT).GoalID) Then
                        Return GSCManager.GoalObj(GoalPT).GoalID
                    End If
                Next
            Case COMPDATA.objtypesEnum.objTypeGSCVariable
                For VarPoint As Integer = 1 To GSCManager.NumVariables
                    If GSCManager.VariableObj(VarPoint).VariableID = ObjectTag Then
                        True_VarTag = GSCManager.VariableObj(VarPoint).ObjectTag
                        Exit For
                    End If
                Next
                For VarPoint As Integer = 1 To GSCManager.NumVariables
                    If True_VarTag = GSCManager.VariableObj(VarPoint).ObjectTag And ObjLists(CInt(ObjectType)).ContainsKey(GSCManager.VariableObj(VarPoint).VariableID) Then
                        Return GSCManager.VariableObj(VarPoint).VariableID
                    End If
                Next
        End Select
    End Function


#End Region
End Class
