' Fills the parameter and units cells of the export grid's last row from a cell the user clicked
' in a results, GSC or sizing grid. The first Select chooses, by object type, the parameter list
' used to turn an ID into text. For output tables it also picks the display-order array; for GSC
' and sizing grids it reads the parameter ID and units directly from the clicked row or column.
' For output tables, the second Select scans the display order for the entry whose grid column
' matches the click. The result goes into columns 5 and 6 of GRD_ExportObjs' last row, so that row
' must exist before the call.
Imports EGIS.ShapeFileLib
Imports C1.Win.C1FlexGrid
Imports MATLIBARROW8Lib
Imports DevExpress.XtraEditors

Partial Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"
#End Region


#Region "Static methods"

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    '''     Set the parameter and units populated in the grid based on the
    '''     Output Display row selected
    '''     or the GSC Goal/Variable row 
    ''' </summary>
    ''' <param name="QuickGrid">  Grid containing the right clicked cell </param>
    ''' <param name="ObjectType">  Object Data type </param>
    ''' -------------------------------------------------------------------------------
    Private Sub SetParamAndUnitsFromOutput(ByRef QuickGrid As CodeBase.RENVEVIAGrid, ByVal ObjectType As COMPDATA.objtypesEnum)
        ' Only the output-table cases set DisplayOrder; the GSC and sizing cases leave it unset,
        ' which is why the second Select skips them.
        Dim DisplayOrder() As COMPDATA.OutputDisplayStruct
        Dim List As List(Of ExcelExportParameterInformation)
        Dim VariableType As Integer
        ' Each entry's GridColumn is shifted by Offset before it is compared with the clicked
        ' column; it stays 0 for every case except pump summary.
        Dim Offset As Integer = 0
        Dim Units As String

        Select Case ObjectType
            Case COMPDATA.objtypesEnum.objtypePipe
                DisplayOrder = COMPDATA.OutputData.DisplayOrderPipe
                List = PipeParameterList
            Case COMPDATA.objtypesEnum.objtypePipeInternal
                DisplayOrder = COMPDATA.OutputData.DisplayOrderPipeInternal
                List = AxialPointsParameterList
            Case COMPDATA.objtypesEnum.objtypeJct
                DisplayOrder = COMPDATA.OutputData.DisplayOrderJct
                List = JunctionParameterList
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                DisplayOrder = COMPDATA.OutputData.DisplayOrderPumpSum
                List = PumpSumParameterList
                'The PumpSum case is offset by 1 due to the Pump ID being the first column
                If COMPDATA.OutputData.ShowResultsDiagCol <> 0 Then
                    ' For example, a parameter with GridColumn 3 matches a click on column 4 while
                    ' the diagnostic column is shown.
                    Offset = 1
                End If
            Case COMPDATA.objtypesEnum.objtypeValveSummary
                DisplayOrder = COMPDATA.OutputData.DisplayOrderValveSum
                List = ValveSumParameterList
            Case COMPDATA.objtypesEnum.objtypeHexSummary
                DisplayOrder = COMPDATA.OutputData.DisplayOrderHexSum
                List = HEXSumParameterList
            Case COMPDATA.objtypesEnum.objtypeTankSummary
                DisplayOrder = COMPDATA.OutputData.DisplayOrderTankSum
                List = TankSumParameterList
            Case COMPDATA.objtypesEnum.objtypeGSCGoal
                ' The clicked grid row is used directly as the index into GoalObj, so grid row n
                ' reads goal n.
                Dim Row As Integer = QuickGrid.MouseDownRow
                Dim GoalUnits As String = GlobalMod.GSCManager.GoalObj(Row).GoalValueUnits
                VariableType = GlobalMod.GSCManager.GoalObj(Row).ParameterType
                Units = GoalUnits
                List = GSCGoalsParameterList
            Case COMPDATA.objtypesEnum.objtypeGSCVariable
                Dim Row As Integer = QuickGrid.MouseDownRow
                VariableType = GlobalMod.GSCManager.VariableObj(Row).ParameterType
                Dim Value As String
                Dim ObjIdx As Integer
                ' An ObjectType of 0 is handled as a pipe and any other value as a junction; in
                ' both branches the tag is first converted to an array index.
                If GlobalMod.GSCManager.VariableObj(Row).ObjectType = 0 Then   'Pipe
                    ObjIdx = PipeIndexFromTag(GlobalMod.GSCManager.VariableObj(Row).ObjectTag)
                    Dim Pipe As CPipe = GlobalMod.PipeObj(ObjIdx)
                    ' Value receives the text produced by this call, and that text becomes the
                    ' Units written to the export grid.
                    Pipe.GetSolverValueInUserUnits(SolverValueTypeEnum.solverValueTypeGSC, VariableType, Value, 0)
                Else                                ' Junction
                    ObjIdx = JctIndexFromTag(GlobalMod.GSCManager.VariableObj(Row).ObjectTag)
                    Dim jct As CJctCommon = GlobalMod.JctObj(ObjIdx)
                    jct.GetSolverValueInUserUnits(SolverValueTypeEnum.solverValueTypeGSC, VariableType, Value, 0)
                End If
                Units = Value
                List = GSCVariablesParameterList
            Case COMPDATA.objtypesEnum.objtypeCostReport
                DisplayOrder = COMPDATA.OutputData.DisplayOrderCostReport
                List = CostReportParameterList
            Case COMPDATA.objtypesEnum.objtypeSizingSizingTable
                DisplayOrder = COMPDATA.OutputData.DisplayOrderPipeOpt
                List = SizingTableParameterList
            Case COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq
                ' On design-requirement grids the clicked column number itself serves as the
                ' parameter ID, both for the parameter text and for the units lookup.
                VariableType = QuickGrid.MouseDownCol
                ' Data rows hold an index into PipeObj in RowData, and that pipe's number selects
                ' the parameter list; row 0 passes -1000 in place of an object number. A negative
                ' row leaves List unassigned.
                If QuickGrid.MouseDownRow > 0 Then
                    Dim PipeNum As Integer = PipeObj(CType(QuickGrid.RowData(QuickGrid.MouseDownRow), Integer)).Number
                    List = GetSizingDesignReqsParams(ObjectType, PipeNum)
                ElseIf QuickGrid.MouseDownRow = 0 Then
                    List = GetSizingDesignReqsParams(ObjectType, -1000)
                End If
                ' Units are always looked up with -1000, so they depend only on the object type
                ' and the column, not on the clicked object.
                Units = CStr(GetSizingUnitString(ObjectType, VariableType, -1000))
            Case COMPDATA.objtypesEnum.objtypeSizingJctDesignReq
                VariableType = QuickGrid.MouseDownCol
                If QuickGrid.MouseDownRow > 0 Then
                    Dim JunctionNum As Integer = JctObj(CType(QuickGrid.RowData(QuickGrid.MouseDownRow), Integer)).Number
                    List = GetSizingDesignReqsParams(ObjectType, JunctionNum)
                ElseIf QuickGrid.MouseDownRow = 0 Then
                    List = GetSizingDesignReqsParams(ObjectType, -1000)
                End If
                Units = CStr(GetSizingUnitString(ObjectType, VariableType, -1000))
            Case COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq
                VariableType = QuickGrid.MouseDownCol
                If QuickGrid.MouseDownRow > 0 Then
                    ' Pump rows are resolved through JctObj, just like junction rows.
                    Dim PumpNum As Integer = JctObj(CType(QuickGrid.RowData(QuickGrid.MouseDownRow), Integer)).Number
                    List = GetSizingDesignReqsParams(ObjectType, PumpNum)
                ElseIf QuickGrid.MouseDownRow = 0 Then
                    List = GetSizingDesignReqsParams(ObjectType, -1000)
                End If
                Units = CStr(GetSizingUnitString(ObjectType, VariableType, -1000))
            Case COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
                VariableType = QuickGrid.MouseDownCol
                If QuickGrid.MouseDownRow > 0 Then
                    ' Control valve rows are also resolved through JctObj.
                    Dim ValveNum As Integer = JctObj(CType(QuickGrid.RowData(QuickGrid.MouseDownRow), Integer)).Number
                    List = GetSizingDesignReqsParams(ObjectType, ValveNum)
                ElseIf QuickGrid.MouseDownRow = 0 Then
                    List = GetSizingDesignReqsParams(ObjectType, -1000)
                End If
                Units = CStr(GetSizingUnitString(ObjectType, VariableType, -1000))
        End Select

        Select Case ObjectType
            Case COMPDATA.objtypesEnum.objtypeGSCVariable, COMPDATA.objtypesEnum.objtypeGSCGoal, COMPDATA.objtypesEnum.objtypeSizingPipeDesignReq, COMPDATA.objtypesEnum.objtypeSizingJctDesignReq, COMPDATA.objtypesEnum.objtypeSizingPumpDesignReq, COMPDATA.objtypesEnum.objtypeSizingControlValveDesignReq
                'Already handled above
            Case Else
                Dim i As Integer
                ' Starting at index 1 means DisplayOrder(0) is never matched.
                For i = 1 To DisplayOrder.Length - 1
                    Dim DisplayStruct As COMPDATA.OutputDisplayStruct = DisplayOrder(i)
                    Dim ClickCol As Integer = Integer.MinValue
                    ' For every type except transient max/min, the clicked column is compared as
                    ' is.
                    If ObjectType <> COMPDATA.objtypesEnum.objtypePipeTransientMaxMin Then
                        ClickCol = QuickGrid.MouseDownCol
                    Else
                        'This is part of a two column object
                        'Each output row is represented on both columns
                        'so the click column may be to the right and the main output parameter may not be the same
                        If DisplayOrder(i).TransMaxMinGridCol = 0 Then
                            'This is the left side only parameter e.g. time free wave speed
                        Else
                            'What grid column is the transient max/Min parameter ??
                            Dim TransGridCol As Integer = Integer.MinValue
                            Dim j As Integer
                            ' Finds the next entry with a positive TransMaxMinGridCol, which marks
                            ' where entry i's span ends. For example, if entry i starts at column
                            ' 4 and the next positive entry is at 7, clicks on columns 4, 5 and 6
                            ' belong to entry i.
                            For j = i + 1 To DisplayOrder.Length - 1
                                TransGridCol = DisplayOrder(j).TransMaxMinGridCol
                                If TransGridCol > 0 Then
                                    Exit For
                                End If
                            Next
                            ' No later entry owns a right-hand column, so this span
                            ' is treated as open-ended to the right.
                            If TransGridCol <= 0 Then
                                'There are no more columns
                                'Remember one row is displayed in the left half columns that has no data, therefore >0
                                TransGridCol = Integer.MaxValue
                            End If
                            ' The range is half-open, so a click on TransGridCol itself belongs to
                            ' the later entry. A match redirects ClickCol to this entry's
                            ' GridColumn so the test below succeeds.
                            If QuickGrid.MouseDownCol >= DisplayStruct.TransMaxMinGridCol And QuickGrid.MouseDownCol < TransGridCol Then
                                'We are in the range of this transient parameter
                                ClickCol = DisplayStruct.GridColumn
                            End If

                        End If
                    End If
                    ' If no transient range matched, ClickCol is still Integer.MinValue and this
                    ' test fails. The first matching entry wins; if none matches, VariableType and
                    ' Units keep their defaults (0 and Nothing).
                    If DisplayStruct.GridColumn + Offset = ClickCol Then
                        VariableType = DisplayStruct.ParamID
                        Units = DisplayStruct.OutputDisplayUnits
                        Exit For
                    End If
                Next
                ' This only leaves the Case Else branch; the writes below still run for every
                ' type.
                Exit Select
        End Select

        ' GetParameterTextFromID turns the ID into text using the list chosen above, and the text
        ' is written to the newest export row.
        GRD_ExportObjs.TextMatrix(GRD_ExportObjs.Rows - 1, 5) = GetParameterTextFromID(VariableType, List)
        GRD_ExportObjs.TextMatrix(GRD_ExportObjs.Rows - 1, 6) = Units

    End Sub

#End Region

End Class
