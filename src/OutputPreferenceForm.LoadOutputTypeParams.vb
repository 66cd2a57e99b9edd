' Fills the output-preference form's parameter controls for one object type. LoadOutputTypeParams
' first resets the available-parameter list and tree, and also the shown-parameters grid when
' UpdateEverything is True. It then walks the selected type's full parameter table through
' LoadAvailParamsForType. When UpdateEverything is True it also replays the saved display order
' through LoadShownParamsForType to rebuild the grid row by row. LoadShownParamsForType writes one
' grid row, records the parameter ID, unit type and a units-present flag in the grid, and writes
' the units it chose back into the caller's display-order entry.
Option Strict Off
Option Explicit On
Imports ClassicControlsVBCompatible = C1.Win.C1FlexGrid.Classic

#Region "'Form'"
Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    'Previous row added to the shown grid.  Used to restore parameters deleted 
    ' from shown grid back to original positions

#Region "Load Routines"
    ''' <summary>
    ''' With UpdateEverything False, only the available-parameter side (list, tree, count labels) is
    ''' refreshed and the shown grid keeps its rows. NumAvailable starts at zero and is handed to
    ''' every LoadAvailParamsForType call; the count labels at the end compare it with the list's
    ''' item count.
    ''' </summary>
    Private Sub LoadOutputTypeParams(ByRef LocalObjType As COMPDATA.objtypesEnum, ByVal UpdateEverything As Boolean)
        'PURPOSE: Load the available set of parameters for the type, and populate the shown
        'list if necessary

        Dim LocalParamID, row, NumAvailable As Integer

        ' In EXE_Mode a failing step is skipped and execution continues with the next line;
        ' otherwise errors propagate to the caller.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' The grid is hidden only when it is about to be rebuilt, and it is shown again at the end
        ' under the same condition.
        If UpdateEverything = True Then
            GRD_OutputTypeParamsShown.Visible = False
        End If
        ' The list is hidden on every call and made visible again as the last step.
        LST_OutputTypeParameters.Visible = False
        LST_OutputTypeParameters.BindStart()
        LST_OutputTypeParameters.BindEnd()

        ' Every Case below clears the tree again, so a type without categories never keeps nodes
        ' from a previously loaded type.
        TVW_OutputTypeParameters.Nodes.Clear()
        If UpdateEverything = True Then
            With GRD_OutputTypeParamsShown
                ' Setting Rows to 1 drops every data row and keeps header row 0. Column 0 holds
                ' the MoveItem picture and unit type, column 1 the parameter name, and column 2
                ' the units.
                .Rows = 1
                .Cols = 3
                .TextMatrix(0, 1) = "Parameter"
                ' Only cost reports label the units column differently; every other type shares
                ' the "Units" header.
                If LocalObjType = COMPDATA.objtypesEnum.objtypeCostReport Then
                    .TextMatrix(0, 2) = "Table Units"
                Else
                    .TextMatrix(0, 2) = "Units"
                End If
                ' Header cell (0,0) gets -1, the same value LoadShownParamsForType stores in
                ' column 0 for a parameter that has no units.
                .Cell(ClassicControlsVBCompatible.CellPropertySettings.flexcpData, 0, 0, 0, 0) = -1

                'Editable options and such:
                .ColumnCollection(0).AllowEditing = False
                .ColumnCollection(1).AllowEditing = False
                ' Only the units column accepts edits; the picture and name columns are read-only.
                .ColumnCollection(2).AllowEditing = True
            End With
        End If

        TVW_OutputTypeParameters.Sort()
        Dim m As Integer

        Dim LocalNode As System.Windows.Forms.TreeNode

        'Load our available parameters...
        Select Case LocalObjType
            ' Pipes show the categorized tab. The tree gets one node for each of groups 1 to 12
            ' that IsOutputGroupUsed reports as used for pipes, with the group name serving as
            ' both node key and text.
            Case COMPDATA.objtypesEnum.objtypePipe
                Dim LocalObjectType As COMPDATA.objtypesEnum

                TAB_OutputTypeParameters_Categorized.TabVisible = True
                With TVW_OutputTypeParameters.Nodes
                    .Clear()

                    For m = 1 To 12
                        LocalObjectType = COMPDATA.objtypesEnum.objtypePipe
                        If IsOutputGroupUsed(m, LocalObjectType) = True Then
                            LocalNode = TVW_OutputTypeParameters.Nodes.Add(OUTPUT.GetOutputGroupName(m), OUTPUT.GetOutputGroupName(m))
                        End If
                    Next m
                End With

                ' The pipe table is walked by fixed index 1 to 172, so the loop bound must match
                ' the size of PipeOutputParams.
                For m = 1 To 172
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePipe, COMPDATA.PipeOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    ' Here m is the display position and ParamID indexes the parameter table. Grid
                    ' rows therefore follow the saved DisplayOrderPipe sequence, not table order.
                    ' With NewRow omitted it defaults to -1, so each row is appended.
                    For m = 1 To COMPDATA.OutputData.NumPipeParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderPipe(m).ParamID

                        ' DisplayOrderPipe(m) is passed ByRef, so the units LoadShownParamsForType
                        ' settles on are written back into the saved display order.
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePipe, COMPDATA.PipeOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderPipe(m))
                    Next m
                End If

            ' The transient pipe table uses the same 172-entry range as pipes but has no
            ' categorized tab or tree nodes.
            Case COMPDATA.objtypesEnum.objtypePipeTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 172
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.PipeTransOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumPipeTransParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderPipeTrans(m).ParamID

                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePipeTransient, COMPDATA.PipeTransOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderPipeTrans(m))
                    Next m
                End If

            ' PipeHTOutput uses a 30-entry table and no categories.
            Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 30
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePipeHTOutput, COMPDATA.PipeHTOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumPipeHTParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderPipeHT(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePipeHTOutput, COMPDATA.PipeHTOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderPipeHT(m))
                    Next m
                End If

            ' Junctions repeat the pipe pattern: categorized tab, group nodes 1 to 12 filtered by
            ' IsOutputGroupUsed for junctions, and a 66-entry parameter table.
            Case COMPDATA.objtypesEnum.objtypeJct
                Dim LocalObjectType As COMPDATA.objtypesEnum

                TAB_OutputTypeParameters_Categorized.TabVisible = True
                With TVW_OutputTypeParameters.Nodes
                    .Clear()

                    For m = 1 To 12
                        LocalObjectType = COMPDATA.objtypesEnum.objtypeJct
                        If IsOutputGroupUsed(m, LocalObjectType) = True Then
                            LocalNode = TVW_OutputTypeParameters.Nodes.Add(OUTPUT.GetOutputGroupName(m), OUTPUT.GetOutputGroupName(m))
                        End If
                    Next m
                End With

                For m = 1 To 66
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeJct, COMPDATA.JctOutputParams(m), NumAvailable)
                Next m
                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumJctParamsUsed

                        LocalParamID = COMPDATA.OutputData.DisplayOrderJct(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeJct, COMPDATA.JctOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderJct(m))
                    Next m
                End If


            ' Transient junctions share the 66-entry range but show no categories.
            Case COMPDATA.objtypesEnum.objtypeJctTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 66
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeJctTransient, COMPDATA.JctTransOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumJctTransParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderJctTrans(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeJctTransient, COMPDATA.JctTransOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderJctTrans(m))
                    Next m
                End If

            ' The pump summary and pump transient tables both run 1 to 47.
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 47
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.PumpSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumPumpSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderPumpSum(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePumpSummary, COMPDATA.PumpSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderPumpSum(m))
                    Next m
                End If

            ' DisplayOrderPumpTrans is paired with NumPumpTransSumParamsUsed; the count and the
            ' array must describe the same list.
            Case COMPDATA.objtypesEnum.objtypePumpTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 47
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePumpTransient, COMPDATA.PumpTransSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumPumpTransSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderPumpTrans(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePumpTransient, COMPDATA.PumpTransSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderPumpTrans(m))

                    Next m
                End If

            ' Valve summary and valve transient both use 24 entries.
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 24
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.ValveSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumValveSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderValveSum(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeValveSummary, COMPDATA.ValveSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderValveSum(m))

                    Next m
                End If

            Case COMPDATA.objtypesEnum.objtypeValveTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 24
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeValveTransient, COMPDATA.ValveTransSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumValveTransSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderValveTrans(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeValveTransient, COMPDATA.ValveTransSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderValveTrans(m))

                    Next m
                End If

            ' HexSummary and HexTransient both use 22 entries.
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 22
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.HexSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumHexSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderHexSum(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeHexSummary, COMPDATA.HexSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderHexSum(m))
                    Next m
                End If

            Case COMPDATA.objtypesEnum.objtypeHexTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 22
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeHexTransient, COMPDATA.HexTransSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumHexTransSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderHexTrans(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeHexTransient, COMPDATA.HexTransSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderHexTrans(m))
                    Next m
                End If

            ' Tank summary and tank transient both use 14 entries.
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 14
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeTankSummary, COMPDATA.TankSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumTankSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderTankSum(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeTankSummary, COMPDATA.TankSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderTankSum(m))

                    Next m
                End If


            Case COMPDATA.objtypesEnum.objtypeTankTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 14
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeTankTransient, COMPDATA.TankTransSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumTankTransSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderTankTrans(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeTankTransient, COMPDATA.TankTransSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderTankTrans(m))

                    Next m
                End If

            ' PipeOptOutput uses a 19-entry table.
            Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 19
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePipeOptOutput, COMPDATA.PipeOptOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumPipeOptParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderPipeOpt(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePipeOptOutput, COMPDATA.PipeOptOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderPipeOpt(m))

                    Next m
                End If

            ' The cost report uses 23 entries; its units column header was already set to "Table
            ' Units" during the grid reset.
            Case COMPDATA.objtypesEnum.objtypeCostReport
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 23
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeCostReport, COMPDATA.CostReportOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumCostReportParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderCostReport(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeCostReport, COMPDATA.CostReportOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderCostReport(m))

                    Next m
                End If

            ' Slurry output and slurry transient both use 52 entries.
            Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 52
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeSlurryOutput, COMPDATA.SlurryOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumSlurryParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderSlurry(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeSlurryOutput, COMPDATA.SlurryOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderSlurry(m))

                    Next m
                End If

            Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 52
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeSlurryTransient, COMPDATA.SlurryTransOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumSlurryTransParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderSlurryTrans(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeSlurryTransient, COMPDATA.SlurryTransOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderSlurryTrans(m))

                    Next m
                End If

            ' ForceSet reads ForceSumOutputParams over 16 entries. An object type with no Case
            ' here loads nothing, so the controls stay as the reset left them.
            Case COMPDATA.objtypesEnum.objtypeForceSet
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()

                For m = 1 To 16
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeForceSet, COMPDATA.ForceSumOutputParams(m), NumAvailable)
                Next m

                If UpdateEverything = True Then
                    For m = 1 To COMPDATA.OutputData.NumForceSumParamsUsed
                        LocalParamID = COMPDATA.OutputData.DisplayOrderForceSum(m).ParamID
                        LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeForceSet, COMPDATA.ForceSumOutputParams(LocalParamID), LocalParamID, COMPDATA.OutputData.DisplayOrderForceSum(m))

                    Next m
                End If

        End Select

        ' The units-present flag is recomputed for every data row after the rebuild, using the
        ' same test LoadShownParamsForType applies to each row as it is added.
        If UpdateEverything = True Then
            With GRD_OutputTypeParamsShown
                For row = 1 To .Rows - 1
                    ' A parameter without units is added with a trailing tab, so column 2 is empty
                    ' and gets 0, even though its display entry was set to "None". A row showing
                    ' preferred units gets 1.
                    If Len(.TextMatrix(row, 2)) > 0 Then
                        .Cell(ClassicControlsVBCompatible.CellPropertySettings.flexcpData, row, 2, row, 2) = 1
                    Else
                        .Cell(ClassicControlsVBCompatible.CellPropertySettings.flexcpData, row, 2, row, 2) = 0
                    End If
                Next row

                ' Making column 0 as wide as the header row height gives the picture column a
                ' square cell.
                .ColumnCollection(0).Width = .RowHeight(0)
                .ColumnCollection(1).Width = 210

                .ColumnCollection(2).Width = 110
            End With
        End If

        ' If all available parameters are listed, the text says "unfiltered". Otherwise, with 40
        ' listed out of 66, both labels read "40 of 66 parameters shown". The list tab and the
        ' tree tab labels always get the same text.
        If LST_OutputTypeParameters.Items.Count = NumAvailable Then
            LBL_NumFiltered.Text = CommonStrings.ToSTR(NumAvailable) & " of " & NumAvailable & " parameters shown (unfiltered)"
            LBL_TreeNumFiltered.Text = CommonStrings.ToSTR(NumAvailable) & " of " & NumAvailable & " parameters shown (unfiltered)"
        Else
            LBL_NumFiltered.Text = CommonStrings.ToSTR(LST_OutputTypeParameters.Items.Count) & " of " & NumAvailable & " parameters shown"
            LBL_TreeNumFiltered.Text = CommonStrings.ToSTR(LST_OutputTypeParameters.Items.Count) & " of " & NumAvailable & " parameters shown"
        End If
        ' A full reload returns to the first tab, clears the list selection and hides the four
        ' inlet/outlet/average/other filter checkboxes before the rebuilt grid is shown.
        If UpdateEverything = True Then
            TAB_OutputTypeParameters.SelectedIndex = 0
            LST_OutputTypeParameters.SelectedIndex = -1
            CHK_OutputFilter_Inlet.Visible = False
            CHK_OutputFilter_Outlet.Visible = False
            CHK_OutputFilter_Average.Visible = False
            CHK_OutputFilter_Other.Visible = False
            GRD_OutputTypeParamsShown.Visible = True
        End If
        ' The list is shown again whether or not the grid was rebuilt.
        LST_OutputTypeParameters.Visible = True
    End Sub

    ''' <summary>
    ''' The row text is tab-delimited: an empty column 0, then the name in column 1, then units in
    ''' column 2. NewRow at or below 0 appends, and the new index is returned through ByRef NewRow;
    ''' a positive NewRow inserts at that index. LocalDispOrder is ByRef, so its OutputDisplayUnits
    ''' is updated whenever the saved units are not kept.
    ''' </summary>
    Private Sub LoadShownParamsForType(ByRef LocalObjType As COMPDATA.objtypesEnum, ByRef LocalOutputObj As COutputParam, ByRef LocalParamID As Integer, ByRef LocalDispOrder As COMPDATA.OutputDisplayStruct, Optional ByRef NewRow As Integer = -1)
        Dim UnitType As Integer
        Dim LocalPreferredUnits As String
        Dim GridEntryAdd As String
        Dim LocalName As String

        ' As in LoadOutputTypeParams, errors are skipped only in EXE_Mode.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ' The grid shows OutputCtrlName as the parameter's visible name.
        LocalName = LocalOutputObj.OutputCtrlName
        ' VB's And evaluates both sides, so UnitsExist runs even for parameters that do not use
        ' units. Saved units are kept only when UnitsExist accepts them and the parameter uses
        ' units.
        If UnitsExist(LocalDispOrder.OutputDisplayUnits) And LocalOutputObj.UsesUnits = True Then
            GridEntryAdd = (Microsoft.VisualBasic.vbTab & LocalName & Microsoft.VisualBasic.vbTab & LocalDispOrder.OutputDisplayUnits)
            UnitType = LocalOutputObj.UnitType
        Else
            If LocalOutputObj.UsesUnits = True Then
                ' Otherwise a parameter that uses units falls back to PreferredUnits, indexed by
                ' its UnitType. That choice is saved into the display entry so it persists.
                LocalPreferredUnits = COMPDATA.ParameterData.PreferredUnits(LocalOutputObj.UnitType)
                GridEntryAdd = (Microsoft.VisualBasic.vbTab & LocalName & Microsoft.VisualBasic.vbTab & LocalPreferredUnits)
                LocalDispOrder.OutputDisplayUnits = LocalPreferredUnits
                UnitType = LocalOutputObj.UnitType
            Else
                ' A unitless row ends with a tab and leaves column 2 empty. Its unit type becomes
                ' -1 and its display entry records "None".
                GridEntryAdd = (Microsoft.VisualBasic.vbTab & LocalName & Microsoft.VisualBasic.vbTab)
                UnitType = -1
                LocalDispOrder.OutputDisplayUnits = "None"
            End If
        End If

        With GRD_OutputTypeParamsShown
            ' Row 0 is the header, so both 0 and the default -1 mean append. With the header plus
            ' three rows (Rows = 4), AddItem makes Rows 5 and NewRow becomes 4.
            If NewRow <= 0 Then
                .AddItem(GridEntryAdd)
                NewRow = .Rows - 1
            Else
                ' Inserting at NewRow pushes the existing row at that index and all later rows
                ' down by one.
                .AddItem(GridEntryAdd, NewRow)
            End If
            ' RowData holds the parameter ID, which maps a grid row back to its entry in the
            ' type's parameter table regardless of the row's position.
            .RowData(NewRow) = LocalParamID
            ' Column 0's cell data carries the unit type, -1 for unitless parameters, alongside
            ' the picture drawn in that cell.
            .Cell(ClassicControlsVBCompatible.CellPropertySettings.flexcpData, NewRow, 0, NewRow, 0) = UnitType

            ' Each data row shows the MoveItem image centered in column 0.
            .Cell(ClassicControlsVBCompatible.CellPropertySettings.flexcpPicture, NewRow, 0) = My.Resources.MoveItem
            .Cell(ClassicControlsVBCompatible.CellPropertySettings.flexcpPictureAlignment, NewRow, 0) = ClassicControlsVBCompatible.AlignmentSettings.flexAlignCenterCenter



            ' Column 2's cell data is 1 when units text is present and 0 when the cell is empty,
            ' the same flag the rebuild loop in LoadOutputTypeParams sets.
            If Len(.TextMatrix(NewRow, 2)) > 0 Then

                .Cell(ClassicControlsVBCompatible.CellPropertySettings.flexcpData, NewRow, 2, NewRow, 2) = 1
            Else
                .Cell(ClassicControlsVBCompatible.CellPropertySettings.flexcpData, NewRow, 2, NewRow, 2) = 0
            End If
        End With

        ' WorkingShownParamRow is left at the row just written. After a full rebuild it is the
        ' last appended row.
        WorkingShownParamRow = NewRow
    End Sub
#End Region

End Class
#End Region
