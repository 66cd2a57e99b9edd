' Handles three actions from the output grids: creating a design alert from a selected column,
' finding the selected pipe or junction on the workspace, and deciding whether to show the quick
' graph menu. The alert handler gathers the numeric cells in the QuickGrid selection and their
' object ids, and keeps the largest value. It then uses the grid's Tag to pick the parameter
' table, units and design alert id, opens DesignAlertMgrFrm, and redisplays results if the user
' clicks OK. The find handler turns the active grid cell into an object type and tag and passes
' them to the shared FindObjectOnWorkspace, which selects the graphic and recenters the workspace.
' ShowQuickGraph shows its menu only after the column maps to a known parameter that its type does
' not exclude.
Option Strict Off
Option Explicit On

Imports System.Math
Imports DevExpress.XtraCharts

Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------------
    Private Sub mCreateDesignAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCreateDesignAlert.Click


        ' Builds a design alert from the current QuickGrid selection, so with no grid there is
        ' nothing to read and the handler returns before touching any state.
        If QuickGrid Is Nothing Then Exit Sub

        PipeTopShow = 0 : JctTopShow = 0 : PipeTopShow = 0 : SummaryTopShow = 0

        Dim ColLoop As Integer

        Dim DAIndex As Integer
        Dim RowLoop As Integer
        Dim RowCount As Integer
        Dim ObjType As COMPDATA.objtypesEnum
        Dim True_Object_Id() As Integer
        Dim ParamName As String
        Dim ParamUnits As String
        Dim ParamIndex As Integer
        Dim UnitType As Integer
        Dim dlgResult As DialogResult
        Dim DisplayIndex As Integer
        Dim maxValue As Single
        Dim dlg1 As DesignAlertMgrFrm

        ' The selection must cover a single column because one alert targets one output parameter.
        ' The rows may span any range, and each row is one object.
        Dim selection As C1.Win.C1FlexGrid.CellRange = QuickGrid.Selection
        If selection.LeftCol <> selection.RightCol Then
            Dim msg As String = "Design Alerts can only be created for one column (or output parameter type) at a time."
            ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'Use the selected column.
        ColLoop = selection.LeftCol

        RowCount = 0
        ' Starts the running maximum far below any real result, so the first numeric cell always
        ' replaces it. For example, cells 3.2, 7.5 and 1.1 leave maxValue at 7.5, which the dialog
        ' receives as its starting value.
        maxValue = -9.0E+30F
        ' These defaults reach the dialog unchanged when the chosen parameter has no units, so a
        ' unitless parameter arrives as "None" with unit type -1.
        ParamUnits = "None"
        UnitType = -1
        'Loop over all selected rows (Pipes)
        For RowLoop = selection.TopRow To selection.BottomRow

            ' Blank and text cells are skipped entirely, so they add no object id and do not
            ' affect the maximum. RowCount counts only the numeric rows.
            If IsNumeric(QuickGrid.TextMatrix(RowLoop, ColLoop)) Then
                RowCount = RowCount + 1
                ' The array is regrown on each numeric row, and slot RowCount - 1 receives the
                ' row's object id from RowData. RowCount is passed alongside the array so the
                ' dialog knows how many entries were filled.
                ReDim Preserve True_Object_Id(RowCount)
                True_Object_Id(RowCount - 1) = QuickGrid.RowData(RowLoop)

                If CSingle(QuickGrid.TextMatrix(RowLoop, ColLoop), False, False) > maxValue Then
                    maxValue = CSingle(QuickGrid.TextMatrix(RowLoop, ColLoop), False, False)
                End If

            End If
        Next RowLoop

        ' With no numeric cell in the selection there is no value or object to attach an alert to.
        If RowCount = 0 Then Exit Sub

        ' The grid's Tag tells which output table is showing, and that decides which parameter
        ' list, display order and object kind are used to read the column.
        Select Case QuickGrid.Tag
            Case GridTagPipe
                ' Maps the grid column to an index in the pipe output parameter list. A result of
                ' -1 means the column is not a known parameter, and the handler returns without
                ' creating an alert.
                ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypePipe, ColLoop)
                If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                ' Units are looked up only for parameters that use them. The display index comes
                ' from the column's position in the pipe display order, and the units shown there
                ' are the ones the user currently sees.
                If PipeOutputParams(ParamIndex).UsesUnits Then
                    'get the units type and display units index for this parameter
                    DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeParamsUsed, OutputData.DisplayOrderPipe, ColLoop)

                    ParamUnits = OutputData.DisplayOrderPipe(DisplayIndex).OutputDisplayUnits

                    UnitType = PipeOutputParams(ParamIndex).UnitType

                End If
                ' Converts the output parameter index into a design alert id. The final False
                ' marks the steady pipe table, while the transient branches pass True. The name
                ' that follows is read at the alert id, not at the column's parameter index.
                DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypePipe, ParamIndex, False)
                ParamName = StripAvg(PipeOutputParams(DAIndex).OutputCtrlName)
                dlg1 = New DesignAlertMgrFrm
                ' Pipe branches pass 2 as the first argument and junction branches pass 1, while
                ' the summary branch passes its object type enum. The dialog is shown modally over
                ' the output form.
                dlg1.ShowDAFromOutputWindow(2, DAIndex, ParamName, maxValue, ParamUnits, UnitType, True_Object_Id, RowCount)
                dlgResult = dlg1.ShowDialog(FORMOutput)
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    ' Results are redisplayed only when the user confirms the dialog. Cancelling
                    ' leaves the grid as it was.
                    Call SolveMod.ViewResults(False, True, False, -1)
                End If

            Case GridTagPipeTransient
                ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypePipeTransient, ColLoop)
                If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                If PipeTransOutputParams(ParamIndex).UsesUnits Then
                    'get the units type and display units index for this parameter
                    DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPipeTransParamsUsed, OutputData.DisplayOrderPipeTrans, ColLoop)

                    ParamUnits = OutputData.DisplayOrderPipeTrans(DisplayIndex).OutputDisplayUnits

                    UnitType = PipeTransOutputParams(ParamIndex).UnitType

                End If
                ' Same steps as the steady pipe case, but the parameter and display lists come
                ' from the transient pipe tables. The alert id lookup is told this is a transient
                ' parameter.
                DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypePipe, ParamIndex, True)
                ParamName = StripAvg(PipeOutputParams(DAIndex).OutputCtrlName)
                dlg1 = New DesignAlertMgrFrm
                dlg1.ShowDAFromOutputWindow(2, DAIndex, ParamName, maxValue, ParamUnits, UnitType, True_Object_Id, RowCount)
                dlgResult = dlg1.ShowDialog(FORMOutput)
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    Call SolveMod.ViewResults(False, True, False, -1)
                End If

            Case GridTagJctTransient
                ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypeJctTransient, ColLoop)
                If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                If JctTransOutputParams(ParamIndex).UsesUnits Then
                    'get the units type and display units index for this parameter
                    DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumJctTransParamsUsed, OutputData.DisplayOrderJctTrans, ColLoop)

                    ParamUnits = OutputData.DisplayOrderJctTrans(DisplayIndex).OutputDisplayUnits

                    UnitType = JctTransOutputParams(ParamIndex).UnitType

                End If
                ' Junction transient columns are looked up in the transient junction lists. The
                ' alert id is requested for the junction object type with the transient flag set.
                DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypeJct, ParamIndex, True)
                ParamName = StripAvg(JctOutputParams(DAIndex).OutputCtrlName)
                dlg1 = New DesignAlertMgrFrm
                dlg1.ShowDAFromOutputWindow(1, DAIndex, ParamName, maxValue, ParamUnits, UnitType, True_Object_Id, RowCount)
                dlgResult = dlg1.ShowDialog(FORMOutput)
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    Call SolveMod.ViewResults(False, True, False, -1)
                End If

            ' These tags match a case with no body, so no dialog opens and Case Else is not
            ' reached. dlg1 stays Nothing and the final Dispose is skipped.
            Case GridTagPipeHeatTransfer
            'not available here

            Case GridTagForceSummary
            Case GridTagPipeSlurry
            Case GridTagPipeSlurryTransient
            Case GridTagPipeMaxMinSummary
            Case GridTagPipeInternal
            Case GridTagPipeOptimization
            Case GridTagPipeConstraints
            Case GridTagPipeDatabaseSource

            Case GridTagJctOptimization
            Case GridTagJctConstraints(JunctionTypeEnum.GENERAL), GridTagJctConstraints(JunctionTypeEnum.PUMP), GridTagJctConstraints(JunctionTypeEnum.CONTROL_VALVE)
            Case GridTagJctDatabaseSource

            ' Steady junction columns follow the same pattern as pipes, using the junction
            ' parameter and display order lists.
            Case GridTagJct
                ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypeJct, ColLoop)
                If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                If JctOutputParams(ParamIndex).UsesUnits Then
                    'get the units type and display units index for this parameter
                    DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, ColLoop)

                    ParamUnits = OutputData.DisplayOrderJct(DisplayIndex).OutputDisplayUnits

                    UnitType = JctOutputParams(ParamIndex).UnitType

                End If
                DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypeJct, ParamIndex, False)
                ParamName = StripAvg(JctOutputParams(DAIndex).OutputCtrlName)
                dlg1 = New DesignAlertMgrFrm
                dlg1.ShowDAFromOutputWindow(1, DAIndex, ParamName, maxValue, ParamUnits, UnitType, True_Object_Id, RowCount)
                dlgResult = dlg1.ShowDialog(FORMOutput)
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    Call SolveMod.ViewResults(False, True, False, -1)
                End If

            Case Else
                ' RowLoop is reused here as an index from 1 to 29 into Me, compared against the
                ' grid Tag. The first match handles the column with the steady junction lists and
                ' then leaves the loop.
                For RowLoop = 1 To 29
                    If Me(RowLoop) = QuickGrid.Tag Then
                        ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypeJct, ColLoop)
                        If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                        If JctOutputParams(ParamIndex).UsesUnits Then
                            'get the units type and display units index for this parameter
                            DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, ColLoop)

                            ParamUnits = OutputData.DisplayOrderJct(DisplayIndex).OutputDisplayUnits

                            UnitType = JctOutputParams(ParamIndex).UnitType

                        End If
                        DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(objtypesEnum.objtypeJct, ParamIndex, False)
                        ParamName = StripAvg(JctOutputParams(DAIndex).OutputCtrlName)
                        dlg1 = New DesignAlertMgrFrm
                        dlg1.ShowDAFromOutputWindow(1, DAIndex, ParamName, maxValue, ParamUnits, UnitType, True_Object_Id, RowCount)
                        dlgResult = dlg1.ShowDialog(FORMOutput)
                        If dlgResult = Windows.Forms.DialogResult.OK Then
                            Call SolveMod.ViewResults(False, True, False, -1)
                        End If
                        Exit For
                    End If
                Next RowLoop

                ' RowLoop now indexes GridTagSummary from 1 to 11. The matching position chooses
                ' which summary table's parameter lists and object type are used.
                For RowLoop = 1 To 11
                    If GridTagSummary(RowLoop) = QuickGrid.Tag Then
                        Select Case RowLoop
                            Case 1 'pump summary
                                ObjType = objtypesEnum.objtypePumpSummary
                                ' When the results diagram column is shown in the pump summary,
                                ' grid columns sit one to the right of the parameter columns. For
                                ' example, selected column 5 is read as column 4 before the
                                ' parameter lookup.
                                If OutputData.ShowResultsDiagCol <> 0 Then
                                    ColLoop = ColLoop - 1 'need to adjust for graph column (off by 1)
                                End If
                                ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypePumpSummary, ColLoop)
                                If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                                If PumpSumOutputParams(ParamIndex).UsesUnits Then
                                    'get the units type and display units index for this parameter
                                    DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumPumpSumParamsUsed, OutputData.DisplayOrderPumpSum, ColLoop)

                                    ParamUnits = OutputData.DisplayOrderPumpSum(DisplayIndex).OutputDisplayUnits

                                    UnitType = PumpSumOutputParams(ParamIndex).UnitType

                                End If
                                DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(ObjType, ParamIndex, False)
                                ParamName = StripAvg(PumpSumOutputParams(DAIndex).OutputCtrlName)
                            Case 3 'valve summary
                                ObjType = objtypesEnum.objtypeValveSummary
                                ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypeValveSummary, ColLoop)
                                If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                                If ValveSumOutputParams(ParamIndex).UsesUnits Then
                                    'get the units type and display units index for this parameter
                                    DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumValveSumParamsUsed, OutputData.DisplayOrderValveSum, ColLoop)

                                    ParamUnits = OutputData.DisplayOrderValveSum(DisplayIndex).OutputDisplayUnits

                                    UnitType = ValveSumOutputParams(ParamIndex).UnitType

                                End If
                                DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(ObjType, ParamIndex, False)
                                ParamName = StripAvg(ValveSumOutputParams(DAIndex).OutputCtrlName)
                            Case 5 'heat exchanger summary
                                ObjType = objtypesEnum.objtypeHexSummary
                                ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypeHexSummary, ColLoop)
                                If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                                If HexSumOutputParams(ParamIndex).UsesUnits Then
                                    'get the units type and display units index for this parameter
                                    DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumHexSumParamsUsed, OutputData.DisplayOrderHexSum, ColLoop)

                                    ParamUnits = OutputData.DisplayOrderHexSum(DisplayIndex).OutputDisplayUnits

                                    UnitType = HexSumOutputParams(ParamIndex).UnitType

                                End If
                                DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(ObjType, ParamIndex, False)
                                ParamName = StripAvg(HexSumOutputParams(DAIndex).OutputCtrlName)
                            Case 7 'tank summary
                                ObjType = objtypesEnum.objtypeTankSummary
                                ParamIndex = GetOutputParameterIndex(objtypesEnum.objtypeTankSummary, ColLoop)
                                If ParamIndex = -1 Then Exit Sub 'if it's not recognized don't set the alert
                                If TankSumOutputParams(ParamIndex).UsesUnits Then
                                    'get the units type and display units index for this parameter
                                    DisplayIndex = OUTPUT.GetDisplayIndexFromColumn(OutputData.NumTankSumParamsUsed, OutputData.DisplayOrderTankSum, ColLoop)

                                    ParamUnits = OutputData.DisplayOrderTankSum(DisplayIndex).OutputDisplayUnits

                                    UnitType = TankSumOutputParams(ParamIndex).UnitType

                                End If
                                DAIndex = DesignAlertMgr.GetDAIDFromOutputParam(ObjType, ParamIndex, False)
                                ParamName = StripAvg(TankSumOutputParams(DAIndex).OutputCtrlName)
                        End Select

                        ' The object type set by the inner Select is passed as the dialog's first
                        ' argument, so the dialog knows which summary table the alert belongs to.
                        dlg1 = New DesignAlertMgrFrm
                        dlg1.ShowDAFromOutputWindow(ObjType, DAIndex, ParamName, maxValue, ParamUnits, UnitType, True_Object_Id, RowCount)
                        dlgResult = dlg1.ShowDialog(FORMOutput)
                        If dlgResult = Windows.Forms.DialogResult.OK Then
                            Call SolveMod.ViewResults(False, True, False, -1)
                        End If
                        Exit For
                    End If
                Next RowLoop
        End Select

        ' dlg1 is created only in branches that open the dialog, so it is disposed only when one
        ' of them ran.
        If dlg1 IsNot Nothing Then dlg1.Dispose()

    End Sub

    ''' <summary>
    ''' Works only when the focused control is one of the results grids. Any other active control
    ''' makes the handler do nothing.
    ''' </summary>
    Private Sub mFindOnWorkspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mFindOnWorkspace.Click
        'find the object and zoom to it in the workspace

        If TypeOf ActiveControl Is RENVEVIAGrid Then
            Dim grid As RENVEVIAGrid = CType(ActiveControl, RENVEVIAGrid)
            Dim objInfo As Tuple(Of COMPDATA.objtypesEnum, Integer)
            ' Resolves the current cell of the grid into an object type and tag. Either part being
            ' -1 means the cell does not refer to a workspace object.
            objInfo = grid.GetObjectTypeAndTag(grid.Row, grid.Col)
            If objInfo.Item1 = CType(-1, objtypesEnum) Or objInfo.Item2 = -1 Then
                Exit Sub
            End If
            FindObjectOnWorkspace(objInfo.Item1, objInfo.Item2)
        End If

    End Sub

    ''' <summary>
    ''' Shared so other code can locate an object without an OutputForm instance. Pipes and
    ''' junctions are selected by graphic; any other type selects nothing, but the workspace is
    ''' still activated and recentered.
    ''' </summary>
    Friend Shared Sub FindObjectOnWorkspace(ByVal OBJType As objtypesEnum, ByVal tag As Integer)
        ' Errors are suppressed only when EXE_Mode is True. In other modes a failure in the
        ' lookups or workspace calls is raised to the caller.
        If EXE_Mode = True Then On Error Resume Next
        Select Case OBJType
            Case objtypesEnum.objtypePipe
                ' The pipe index is negated while the junction index is passed as is. The sign is
                ' what separates the two object kinds in this call.
                Call SelectObjectGraphics(-PipeIndexFromTag(tag), False)
            Case objtypesEnum.objtypeJct
                Call SelectObjectGraphics(JctIndexFromTag(tag), False)
        End Select

        ' The workspace must be the active form before its view is saved and recentered, so these
        ' steps run after selection and in this order.
        FORMMDI.SetActiveForm(FORMWorkspace)
        FORMWorkspace.SaveLastWorkspaceView(False) 'saves current view so zoom can be undone if necessary
        FORMWorkspace.SaveLastViewFlag = False 'don't need to save it for each selected object; will save when ChangeWorkspaceCenter is called, next
        Call ChangeWorkspaceCenter(ObjSelectEnum.ObjSelectWorkspaceSelected)
        ' Restoring the flag lets later recentering calls save the view again. Without it, future
        ' zooms could not be undone.
        FORMWorkspace.SaveLastViewFlag = True

    End Sub
    '-------------------------------------------------------------------------------------------
    Public Sub ShowQuickGraph(ByVal grd As RENVEVIAGrid, ByVal ObjType As objtypesEnum, ByVal x As Integer, ByVal y As Integer)

        ' Only columns that map to a known parameter can be graphed. A result of -1 leaves the
        ' menu hidden.
        Dim ParamIndex As Integer = GetOutputParameterIndex(ObjType, grd.Col)
        If ParamIndex = -1 Then Exit Sub

        ' Each graphable type checks its own parameter list. Some require the parameter to use
        ' units and others reject text-only output, so the menu appears only for numeric results.
        Select Case ObjType
            Case objtypesEnum.objtypeSlurryOutput, objtypesEnum.objtypeSlurryTransient
                If SlurryOutputParams(ParamIndex).UsesUnits = False Then
                    Exit Sub
                End If
            Case objtypesEnum.objtypeJctTransient, objtypesEnum.objtypeJct
                If JctTransOutputParams(ParamIndex).TextOnlyOutput = True Then
                    Exit Sub
                End If
            Case objtypesEnum.objtypePipe
                If PipeOutputParams(ParamIndex).UsesUnits = False Then
                    Exit Sub
                End If
            Case objtypesEnum.objtypePipeHTOutput
                If PipeHTOutputParams(ParamIndex).UsesUnits = False Then
                    Exit Sub
                End If
            Case objtypesEnum.objtypePipeInternal
                If PipeInternalParams(ParamIndex).TextOnlyOutput = True Then
                    Exit Sub
                End If
            Case objtypesEnum.objtypePipeTransient
                If PipeTransOutputParams(ParamIndex).TextOnlyOutput = True Then
                    Exit Sub
                End If
            Case objtypesEnum.objtypeGroup,
                 objtypesEnum.objtypeAddLoss,
                 objtypesEnum.objtypeRawData,
                 objtypesEnum.objtypeFlange_DEAD,
                 objtypesEnum.objtypeEnergy,
                 objtypesEnum.objtypeForce,
                 objtypesEnum.objtypeNodes,
                 objtypesEnum.objtypeBends,
                 objtypesEnum.objtypePipeOptOutput,
                 objtypesEnum.objtypePipeOptimization,
                 objtypesEnum.objtypeJctOptimization,
                 objtypesEnum.objtypeJctConstraint1,
                 objtypesEnum.objtypeJctConstraint2,
                 objtypesEnum.objtypePipeConstraint1,
                 objtypesEnum.objtypePipeConstraint2,
                 objtypesEnum.objtypeSummaryTables,
                 objtypesEnum.objtypePumpSummary,
                 objtypesEnum.objtypeHexSummary,
                 objtypesEnum.objtypeValveSummary,
                 objtypesEnum.objtypeCostReport,
                 objtypesEnum.objtypeProfileDatum,
                 objtypesEnum.objtypeTankSummary,
                 objtypesEnum.objtypeNonTransient,
                 objtypesEnum.objtypePointState,
                 objtypesEnum.objtypePumpTransient,
                 objtypesEnum.objtypeValveTransient,
                 objtypesEnum.objtypeTankTransient,
                 objtypesEnum.objtypePipeRangeSet

                ' These types cannot be graphed, so the menu below is not shown.
                Exit Sub
            ' A type not listed above pauses in the debugger and then falls through to showing the
            ' menu.
            Case Else
                'for debugging only
                Stop
        End Select

        ' Makes the graph and results diagram items visible each time, since this menu is shared
        ' across grids.
        mQuickGraph.Visible = True
        mPipeHxResultsDiagram.Visible = True
        mPumpResultsDiagram.Visible = True

        ' Opens the units context menu at point (x, y), measured relative to the grid that was
        ' clicked.
        Call mQuickGraphUnits.Show(grd, x, y)

    End Sub

End Class
